' Stand-in for PowerPoint's object model (Microsoft.Office.Interop.PowerPoint), written for this project, in memory: a shape's fill.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.PowerPoint

    Public Class FillFormat
        Friend Sub New()
        End Sub

        Public ReadOnly Property ForeColor As New ColorFormat()
        Public ReadOnly Property BackColor As New ColorFormat()
        Public Property Transparency As Single
        Public Property Visible As MsoTriState = MsoTriState.msoFalse
        Public Property RotateWithObject As MsoTriState = MsoTriState.msoTrue
        Public Property TextureAlignment As Integer
        Public Property TextureHorizontalScale As Single = 1
        Public Property TextureVerticalScale As Single = 1
        Public Property TextureOffsetX As Single
        Public Property TextureOffsetY As Single
        Public Property TextureTile As MsoTriState = MsoTriState.msoTrue

        ' Set by the fill methods below.
        Public ReadOnly Property Type As MsoFillType = MsoFillType.msoFillSolid
        Public ReadOnly Property Pattern As Integer
        Public ReadOnly Property GradientColorType As MsoGradientColorType
        Public ReadOnly Property GradientStyle As Integer
        Public ReadOnly Property GradientVariant As Integer
        Public ReadOnly Property GradientDegree As Single
        Public ReadOnly Property PresetGradientType As Integer
        Public ReadOnly Property TextureType As MsoTextureType
        Public ReadOnly Property TextureName As String = ""
        Public ReadOnly Property PresetTexture As Integer

        Public Sub Solid()
            _Type = MsoFillType.msoFillSolid
        End Sub

        Public Sub Background()
            _Type = MsoFillType.msoFillBackground
        End Sub

        Public Sub Patterned(pattern As Integer)
            _Type = MsoFillType.msoFillPatterned
            _Pattern = pattern
        End Sub

        ''' <summary>
        ''' Only the fill type changes here; PowerPoint loads the picture into the fill, but this
        ''' stub neither reads nor keeps it.
        ''' </summary>
        Public Sub UserPicture(pictureFile As String)
            If Not System.IO.File.Exists(pictureFile) Then Throw New System.IO.FileNotFoundException("The picture file was not found.", pictureFile)
            _Type = MsoFillType.msoFillPicture
        End Sub

        Public Sub OneColorGradient(style As Integer, gradientVariant As Integer, degree As Single)
            SetGradient(MsoGradientColorType.msoGradientOneColor, style, gradientVariant)
            _GradientDegree = degree
        End Sub

        Public Sub TwoColorGradient(style As Integer, gradientVariant As Integer)
            SetGradient(MsoGradientColorType.msoGradientTwoColors, style, gradientVariant)
        End Sub

        Public Sub PresetGradient(style As Integer, gradientVariant As Integer, presetGradientType As Integer)
            SetGradient(MsoGradientColorType.msoGradientPresetColors, style, gradientVariant)
            _PresetGradientType = presetGradientType
        End Sub

        ''' <summary>
        ''' Only the settings and the path are kept; unlike PowerPoint, the texture image itself is
        ''' never loaded.
        ''' </summary>
        Public Sub UserTextured(textureFile As String)
            If Not System.IO.File.Exists(textureFile) Then Throw New System.IO.FileNotFoundException("The texture file was not found.", textureFile)
            _Type = MsoFillType.msoFillTextured
            _TextureType = MsoTextureType.msoTextureUserDefined
            _TextureName = textureFile
        End Sub

        Public Sub PresetTextured(presetTexture As Integer)
            _Type = MsoFillType.msoFillTextured
            _TextureType = MsoTextureType.msoTexturePreset
            _PresetTexture = presetTexture
        End Sub

        Private Sub SetGradient(colorType As MsoGradientColorType, style As Integer, gradientVariant As Integer)
            _Type = MsoFillType.msoFillGradient
            _GradientColorType = colorType
            _GradientStyle = style
            _GradientVariant = gradientVariant
        End Sub

        ' Copies every fill setting onto target (Shape.PickUp and Shape.Apply).
        Friend Sub CopyTo(target As FillFormat)
            target.ForeColor.RGB = ForeColor.RGB
            target.BackColor.RGB = BackColor.RGB
            target.Transparency = Transparency
            target.Visible = Visible
            target.RotateWithObject = RotateWithObject
            target.TextureAlignment = TextureAlignment
            target.TextureHorizontalScale = TextureHorizontalScale
            target.TextureVerticalScale = TextureVerticalScale
            target.TextureOffsetX = TextureOffsetX
            target.TextureOffsetY = TextureOffsetY
            target.TextureTile = TextureTile
            target._Type = _Type
            target._Pattern = _Pattern
            target._GradientColorType = _GradientColorType
            target._GradientStyle = _GradientStyle
            target._GradientVariant = _GradientVariant
            target._GradientDegree = _GradientDegree
            target._PresetGradientType = _PresetGradientType
            target._TextureType = _TextureType
            target._TextureName = _TextureName
            target._PresetTexture = _PresetTexture
        End Sub
    End Class

End Namespace
