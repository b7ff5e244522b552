' Holds the shared constants for bt_NumberBurner: its name and version, a demo switch with a
' limit, and the key strings and values used to tag items. All are Const, so their values are
' copied into the code that uses them, and changing one means rebuilding that code.
Namespace weltaTro

    Public Class Consts
        Public Const sMyName As String = "bt_NumberBurner"
        Public Const sLastEditDate As String = ""
        Public Const sVersionNumber As String = "2.0.1"

        ''' <summary>
        ''' The demo switch and its limit sit together; being Const, turning demo mode on needs a
        ''' rebuild.
        ''' </summary>
        Public Const bDemoMode As Boolean = False
        Public Const lDemoLimit As Long = 5

        'tags
        Public Const sTouchedTagName As String = "bt_Touched"
        Public Const sTouchedTagValue As String = "YES"

        ''' <summary>
        ''' Each constant ending in TagName or TagValue is a literal key or value. Renaming one
        ''' stops matching anything tagged under the old string.
        ''' </summary>
        Public Const sSlideNumberShapeTagName As String = "bt_SlideNumber"
        Public Const sSlideNumberShapeTagValue As String = "Number"

        ''' <summary>
        ''' Unlike the bt_ keys, this is a shape name, not a tag key.
        ''' </summary>
        Public Const sStandardPageShapeName As String = "Slide Number Placeholder"

        Public Const sPresHighNumberTagName As String = "bt_HighNumber"
        Public Const sPresStartNumberTagName As String = "bt_StartNumber"
        Public Const sPresNumberPrefixTagName As String = "bt_NumberPrefix"
        Public Const sPresNumberLenghtTagName As String = "bt_NumberLenght"
        Public Const sPresNumberSuffixTagName As String = "bt_NumberSuffix"
        Public Const sPresNumberColorTagName As String = "bt_NumberColor"
        Public Const sShapeAlign As String = "bt_ShapeAlign"
        Public Const sShapeParams As String = "bt_ShapeParams"

        ''' <summary>
        ''' Indent keys come in pairs per anchor corner, one per edge measured from. The
        ''' bottom-center anchor has only a bottom key.
        ''' </summary>
        Public Const sIndentTopLeft_Top As String = "bt_IndentTopLeft_Top"
        Public Const sIndentTopLeft_Left As String = "bt_IndentTopLeft_Left"
        Public Const sIndentTopRight_Top As String = "bt_IndentTopRight_Top"
        Public Const sIndentTopRight_Right As String = "bt_IndentTopRight_Right"
        Public Const sIndentBottomLeft_Bottom As String = "bt_IndentBottomLeft_Bottom"
        Public Const sIndentBottomLeft_Left As String = "bt_IndentBottomLeft_Left"
        Public Const sIndentBottomCenter_Bottom As String = "bt_IndentBottomCenter_Bottom"
        Public Const sIndentBottomRight_Bottom As String = "bt_IndentBottomRight_Bottom"
        Public Const sIndentBottomRight_Right As String = "bt_IndentBottomRight_Right"
        Public Const sShapeFont As String = "bt_ShapeFont"
        Public Const sDateTagName As String = "bt_Date"
        Public Const sPresTagName As String = "bt_PresName"

    End Class

End Namespace
