' Keeps a detached copy of an Office ColorFormat's settings in plain properties, so a color can be
' read from one format and written to another. PickUpParams reads the properties from a live
' ColorFormat and ApplyParams writes them back. Both constructors start from the same defaults.
Imports MSO = Microsoft.Office.Core
Imports System.Drawing

Namespace weltaTro
Public Class ColorParams

    Public Property ObjectThemeColor As Integer

    Public Property RGB As Integer

    Public Property SchemeColor As Integer

    Public Property TintAndShade As Single

    Public Property Type As Integer

    Public Sub New()
        Me.ObjectThemeColor = MSO.MsoThemeColorIndex.msoNotThemeColor
        ' The default color is the OLE value of RGB(153, 180, 209), stored in the same ARGB form
        ' that PickUpParams produces.
        Me.RGB = System.Drawing.ColorTranslator.FromOle(Information.RGB(153, 180, 209)).ToArgb()
        Me.SchemeColor = 0
        Me.TintAndShade = 0.0!
        Me.Type = 1
    End Sub

    Public Sub New(ByVal mColorFormat As MSO.ColorFormat)
        Me.ObjectThemeColor = MSO.MsoThemeColorIndex.msoNotThemeColor
        Me.RGB = System.Drawing.ColorTranslator.FromOle(Information.RGB(153, 180, 209)).ToArgb()
        Me.SchemeColor = 0
        Me.TintAndShade = 0.0!
        Me.Type = 1
        ' Defaults are set first, so any property that PickUpParams fails to read keeps its
        ' default.
        Me.PickUpParams(mColorFormat)
    End Sub

    Public Sub PickUpParams(ByVal mColorFormat As MSO.ColorFormat)
        ' The outer Try stops at the first failed read, and every later property keeps its earlier
        ' value. The theme color has its own Try, so a failure there does not block the RGB,
        ' scheme and tint reads.
        Try
            Me.Type = CInt(mColorFormat.Type)
            Try
                Me.ObjectThemeColor = CInt(mColorFormat.ObjectThemeColor)
            Catch ex As Exception
            End Try
            Me.RGB = System.Drawing.ColorTranslator.FromOle(mColorFormat.RGB).ToArgb()
            Me.SchemeColor = mColorFormat.SchemeColor
            Me.TintAndShade = mColorFormat.TintAndShade
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each write has its own Try, so one rejected property does not stop the others. Type is read
    ''' by PickUpParams but is not written here.
    ''' </summary>
    Public Sub ApplyParams(ByVal mColorFormat As MSO.ColorFormat)
        Try
            Try
                mColorFormat.ObjectThemeColor = CType(Me.ObjectThemeColor, MSO.MsoThemeColorIndex)
            Catch ex As Exception
            End Try
            Try
                mColorFormat.RGB = System.Drawing.ColorTranslator.FromOle(Me.RGB).ToArgb()
            Catch ex As Exception
            End Try
            Try
                mColorFormat.SchemeColor = Me.SchemeColor
            Catch ex As Exception
            End Try
            Try
                mColorFormat.TintAndShade = Me.TintAndShade
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
