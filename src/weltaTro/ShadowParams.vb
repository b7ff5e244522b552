' Copies an Office ShadowFormat into plain properties and writes those values back onto another
' ShadowFormat. The shadow's fore color is held as a nested ColorParams. Tri-state and enum
' settings are stored as Integer and cast back to their Office types when applied.
Imports Microsoft.Office.Core
Imports System.Drawing

Namespace weltaTro
Public Class ShadowParams

    Public Property Blur As Single

    Public Property ForeColor As ColorParams

    Public Property Obscured As Integer

    Public Property OffsetX As Single

    Public Property OffsetY As Single

    Public Property RotateWithShape As Integer

    Public Property Size As Single

    Public Property Style As Integer

    Public Property Transparency As Single

    Public Property Type As Integer

    Public Property Visible As Integer

    Public Sub New()
        Me.Blur = 0.0!
        ' ForeColor starts as a default ColorParams, so ApplyParams can call into it even if
        ' PickUpParams was never run.
        Me.ForeColor = New ColorParams()
        Me.Obscured = MsoTriState.msoFalse
        Me.OffsetX = 0.0!
        Me.OffsetY = 0.0!
        Me.RotateWithShape = MsoTriState.msoFalse
        Me.Size = 0.0!
        Me.Style = MsoShadowStyle.msoShadowStyleInnerShadow
        Me.Transparency = 0.0!
        Me.Type = -2
        Me.Visible = MsoTriState.msoFalse
    End Sub

    Public Sub PickUpParams(ByVal mShadowFormat As ShadowFormat)
        ' One Try covers every read, so the first failure ends the copy and leaves the later
        ' properties at their previous values.
        Try
            Me.Blur = mShadowFormat.Blur
            ' A new ColorParams replaces the old one instead of updating it in place.
            Me.ForeColor = New ColorParams(mShadowFormat.ForeColor)
            Me.Obscured = CInt(mShadowFormat.Obscured)
            Me.OffsetX = mShadowFormat.OffsetX
            Me.OffsetY = mShadowFormat.OffsetY
            Me.RotateWithShape = CInt(mShadowFormat.RotateWithShape)
            Me.Size = mShadowFormat.Size
            Me.Style = CInt(mShadowFormat.Style)
            Me.Transparency = mShadowFormat.Transparency
            Me.Type = CInt(mShadowFormat.Type)
            Me.Visible = CInt(mShadowFormat.Visible)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ApplyParams(ByVal mShadowFormat As ShadowFormat)
        ' The writes run in order inside one Try, so a failure, such as in the fore color, skips
        ' every setting after it. Type is not written back.
        Try
            mShadowFormat.Blur = Me.Blur
            Me.ForeColor.ApplyParams(mShadowFormat.ForeColor)
            mShadowFormat.Obscured = CType(Me.Obscured, MsoTriState)
            mShadowFormat.OffsetX = Me.OffsetX
            mShadowFormat.OffsetY = Me.OffsetY
            mShadowFormat.RotateWithShape = CType(Me.RotateWithShape, MsoTriState)
            mShadowFormat.Size = Me.Size
            mShadowFormat.Style = CType(Me.Style, MsoShadowStyle)
            mShadowFormat.Transparency = Me.Transparency
            mShadowFormat.Visible = CType(Me.Visible, MsoTriState)
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
