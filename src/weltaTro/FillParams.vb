' Copies the fill settings of a PowerPoint FillFormat into plain properties and later writes them
' onto a FillFormat again. PickUpParams reads the colours, fill type, transparency and visibility
' first, then only the gradient or texture group that matches the fill type. ApplyParams writes
' the shared values and then picks one fill-setting call based on Type. ApplyParams uses whatever
' PickUpParams stored, or the constructor defaults if it was never called. Most COM reads and
' writes sit in their own Try, so a property the current fill type rejects keeps its earlier value
' instead of stopping the copy.
Imports System
Imports System.Drawing
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.PowerPoint
Namespace weltaTro
    Public Class FillParams
        ''' <summary>
        ''' Colours are stored as System.Drawing ARGB integers rather than the OLE values PowerPoint
        ''' reports.
        ''' </summary>
        Public Property BackColor As Integer
        Public Property ForeColor As Integer
        Public Property GradientColorType As Integer
        Public Property GradientDegree As Single
        Public Property GradientStyle As Integer
        Public Property GradientVariant As Integer
        Public Property Pattern As Integer
        Public Property PresetGradientType As Integer
        Public Property PresetTexture As Integer
        Public Property RotateWithObject As Integer
        Public Property TextureAlignment As Integer
        Public Property TextureHorizontalScale As Single
        Public Property TextureName As String
        Public Property TextureOffsetX As Single
        Public Property TextureOffsetY As Single
        Public Property TextureTile As Integer
        Public Property TextureType As Integer
        Public Property TextureVerticalScale As Single
        Public Property Transparency As Single
        ''' <summary>
        ''' Holds the fill kind as an Integer. The constructor value -2 matches none of the branches
        ''' in ApplyParams, so only the colour, transparency and visibility writes take effect.
        ''' </summary>
        Public Property [Type] As Integer
        Public Property Visible As Integer
        Public Sub New()
            ' Color.Transparent.ToArgb is &H00FFFFFF: white with zero alpha.
            BackColor = Color.Transparent.ToArgb()
            ForeColor = Color.Transparent.ToArgb()
            PresetTexture = -2
            TextureName = String.Empty
            GradientDegree = 0
            TextureOffsetX = 0
            TextureOffsetY = 0
            TextureVerticalScale = 1
            [Type] = -2
        End Sub

        ''' <summary>
        ''' Every property not read here keeps its constructor value or its value from an earlier
        ''' call. Because of this, one instance reused across shapes can carry stale gradient or
        ''' texture values.
        ''' </summary>
        Public Sub PickUpParams(mFillFormat As FillFormat)
            ' If one of the first six reads throws, the outer Catch drops the rest silently, and
            ' the assignments already made stay in place.
            Try
                ' FromOle reads the OLE value in BGR order. For example, 255 (&H0000FF) becomes
                ' red with full alpha, and ToArgb then gives &HFFFF0000.
                Me.BackColor =ColorTranslator.FromOle( mFillFormat.BackColor.RGB ).ToArgb
                Me.ForeColor = ColorTranslator.FromOle(mFillFormat.ForeColor.RGB).ToArgb
                Me.Pattern = mFillFormat.Pattern
                Me.Type = mFillFormat.Type
                Me.Transparency = mFillFormat.Transparency
                Me.Visible = mFillFormat.Visible
                CheckType()
                ' Gradient properties are read only for gradient fills. Each one has its own Try,
                ' so a failing property does not skip the ones after it.
                If Me.Type = MsoFillType.msoFillGradient Then
                    Try

                        Me.GradientColorType = mFillFormat.GradientColorType
                    Catch ex As Exception

                    End Try
                    Try

                        Me.GradientDegree = mFillFormat.GradientDegree
                    Catch ex As Exception

                    End Try
                    Try

                        Me.GradientStyle = mFillFormat.GradientStyle
                    Catch ex As Exception

                    End Try
                    Try

                        Me.GradientVariant = mFillFormat.GradientVariant
                    Catch ex As Exception

                    End Try
                    Try

                        Me.PresetGradientType = mFillFormat.PresetGradientType
                    Catch ex As Exception

                    End Try
                End If
                ' RotateWithObject and PresetTexture are read for every fill type. A fill that
                ' does not support them leaves the previous value.
                Try

                    Me.RotateWithObject = mFillFormat.RotateWithObject
                Catch ex As Exception

                End Try
                Try

                    Me.PresetTexture = mFillFormat.PresetTexture
                Catch ex As Exception

                End Try
                ' Texture properties are read only for textured fills, one Try per property as in
                ' the gradient group.
                If Me.Type = MsoFillType.msoFillTextured Then
                    Try

                        Me.TextureType = mFillFormat.TextureType
                    Catch ex As Exception

                    End Try
                    Try

                        Me.TextureAlignment = mFillFormat.TextureAlignment
                    Catch ex As Exception

                    End Try
                    Try

                        Me.TextureHorizontalScale = mFillFormat.TextureHorizontalScale
                    Catch ex As Exception

                    End Try
                    Try

                        Me.TextureOffsetX = mFillFormat.TextureOffsetX
                    Catch ex As Exception

                    End Try
                    Try

                        Me.TextureOffsetY = mFillFormat.TextureOffsetY
                    Catch ex As Exception

                    End Try
                    Try

                        Me.TextureTile = mFillFormat.TextureTile
                    Catch ex As Exception

                    End Try
                    Try

                        Me.TextureVerticalScale = mFillFormat.TextureVerticalScale
                    Catch ex As Exception

                    End Try
                    Try

                        Me.TextureName = mFillFormat.TextureName
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
            End Try
        End Sub

        Private Sub CheckType()
            Select Case Me.Type
                Case MsoFillType.msoFillBackground
                Case MsoFillType.msoFillGradient
                Case MsoFillType.msoFillMixed
                Case MsoFillType.msoFillPatterned
                Case MsoFillType.msoFillPicture
                Case MsoFillType.msoFillSolid
                Case MsoFillType.msoFillTextured
            End Select
        End Sub

        ''' <summary>
        ''' Writes the shared values first, then at most one branch sets the fill kind. The outer
        ''' Catch swallows any failure that is not caught inside.
        ''' </summary>
        Public Sub ApplyParams(mFillFormat As FillFormat)
            Try
                mFillFormat.BackColor.RGB =ColorTranslator.FromOle( Me.BackColor  ).ToArgb    
                mFillFormat.ForeColor.RGB =ColorTranslator.FromOle(  Me.ForeColor  ).ToArgb    
                mFillFormat.Transparency = Me.Transparency
                mFillFormat.Visible = Me.Visible

                ' A Type that matches no branch leaves the target's current fill kind unchanged.
                If Me.Type = MsoFillType.msoFillPatterned Then
                    mFillFormat.Patterned(Me.Pattern)
                ElseIf Me.Type = MsoFillType.msoFillSolid Then
                    mFillFormat.Solid()
                ElseIf Me.Type = MsoFillType.msoFillBackground Then
                    mFillFormat.Background()
                ElseIf Me.Type = MsoFillType.msoFillPicture Then
                    mFillFormat.UserPicture("")
                ElseIf Me.Type = MsoFillType.msoFillGradient Then
                    ' A one-colour gradient passes GradientDegree, while a two-colour gradient
                    ' ignores it. Any other GradientColorType goes to PresetGradient, including
                    ' the default 0 left when the read failed.
                    If Me.GradientColorType = MsoGradientColorType.msoGradientOneColor Then
                        mFillFormat.OneColorGradient(Me.GradientStyle, Me.GradientVariant, Me.GradientDegree)
                    ElseIf Me.GradientColorType = MsoGradientColorType.msoGradientTwoColors Then
                        mFillFormat.TwoColorGradient(Me.GradientStyle, Me.GradientVariant)
                    Else
                        mFillFormat.PresetGradient(Me.GradientStyle, Me.GradientVariant, Me.PresetGradientType)
                    End If
                ElseIf Me.Type = MsoFillType.msoFillTextured Then
                    ' A user-defined texture is loaded by TextureName, and a preset texture by
                    ' PresetTexture.
                    If Me.TextureType = MsoTextureType.msoTextureUserDefined Then
                        mFillFormat.UserTextured(Me.TextureName)
                    ElseIf Me.TextureType = MsoTextureType.msoTexturePreset Then
                        mFillFormat.PresetTextured(Me.PresetTexture)
                    Else
                        ' Any other TextureType makes no fill-setting call. Offset, tiling, scale
                        ' and alignment are copied onto whatever texture the target already has,
                        ' each in its own Try so that one rejected value does not block the
                        ' others.
                        Try
                            mFillFormat.TextureOffsetX = Me.TextureOffsetX
                        Catch ex As Exception
                        End Try
                        Try
                            mFillFormat.TextureOffsetY = Me.TextureOffsetY
                        Catch ex As Exception
                        End Try
                        Try
                            mFillFormat.TextureTile = Me.TextureTile
                        Catch ex As Exception
                        End Try
                        Try
                            mFillFormat.TextureVerticalScale = Me.TextureVerticalScale
                        Catch ex As Exception
                        End Try
                        Try
                            mFillFormat.TextureHorizontalScale = Me.TextureHorizontalScale
                        Catch ex As Exception
                        End Try
                        Try
                            mFillFormat.TextureAlignment = Me.TextureAlignment
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Catch ex As Exception


            End Try
        End Sub
    End Class
End Namespace
