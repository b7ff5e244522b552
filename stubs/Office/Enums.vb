' Stand-in for Office's object model (Microsoft.Office.Core), written for this project, in memory: enumerations.
Namespace Microsoft.Office.Core

    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
    End Enum

    ''' <summary>
    ''' These numbers differ from Office, where msoPlaceholder is 14 and msoTextBox is 17.
    ''' </summary>
    Public Enum MsoShapeType
        msoPlaceholder = 1
        msoTextBox = 2
    End Enum

    Public Enum MsoTextOrientation
        msoTextOrientationHorizontal = 1
    End Enum

    Public Enum MsoThemeColorIndex
        msoNotThemeColor = 0
    End Enum

    Public Enum MsoShadowStyle
        msoShadowStyleInnerShadow = 1
        msoShadowStyleOuterShadow = 2
    End Enum

    Public Enum MsoFillType
        msoFillBackground = 1
        msoFillGradient = 2
        msoFillMixed = 3
        msoFillPatterned = 4
        msoFillPicture = 5
        msoFillSolid = 6
        msoFillTextured = 7
    End Enum

    Public Enum MsoGradientColorType
        msoGradientOneColor = 1
        msoGradientTwoColors = 2
        msoGradientPresetColors = 3
    End Enum

    Public Enum MsoTextureType
        msoTexturePreset = 1
        msoTextureUserDefined = 2
    End Enum

End Namespace
