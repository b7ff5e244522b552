' Keeps the application's shared fonts and colors in one holder that cannot be instantiated, so
' controls read one palette from these shared fields. Several entries copy others: some button
' colors, the tooltip colors and TooltipFont reuse earlier values. Shared field initializers run
' in declaration order, so each alias must stay below its source. Color is a structure, so an
' alias holds a copy taken at type initialization and does not follow later assignments to its
' source. TooltipFont and DefaultFont, however, refer to the same Font object.
Imports System.Drawing
Imports System.Drawing.Text

Namespace weltaTro

''' <summary>
''' Stores the style components.
''' </summary>
Public NotInheritable Class Styles

    'Default
    Public Shared DefaultFont As Font = New Font("Verdana", 9, FontStyle.Regular)
    Public Shared DefaultBackgroundColor As Color = Color.FromArgb(250, 250, 250)
    Public Shared DisabledBackgroundColor As Color = Color.FromArgb(240, 240, 240)
    Public Shared DisabledBorderColor As Color = Color.FromArgb(212, 212, 212)
    Public Shared DefaultBorderColor As Color = Color.FromArgb(154, 156, 161)
    Public Shared DefaultFontColor As Color = Color.FromArgb(68, 68, 68)
    Public Shared DisabledFontColor As Color = Color.FromArgb(173, 173, 173)
    Public Shared PlaceholderFontColor As Color = Color.FromArgb(186, 186, 186)
    ''' <summary>
    ''' Uses the same RGB as TextBoxBorderColorError but is a separate field, so either can be
    ''' changed without affecting the other.
    ''' </summary>
    Public Shared ErrorFontColor As Color = Color.FromArgb(231, 76, 60)
    Public Shared DisabledCheckBoxFontColor As Color = Color.FromArgb(152, 152, 152)

    'Startup Form
    Public Shared HighliteMenuColor As Color = Color.FromArgb(227, 240, 252)

    ''' <summary>
    ''' Initialized from DisabledBorderColor and DisabledFontColor declared above; moving these
    ''' lines above their sources would leave them with an empty color.
    ''' </summary>
    Public Shared ButtonBorderColorDisabled As Color = DisabledBorderColor
    Public Shared ButtonFontColorDisabled As Color = DisabledFontColor

    Public Shared ButtonBackgroundColorDefault As Color = Color.FromArgb(250, 250, 250)
    Public Shared ButtonHighlitedColorDefault As Color = Color.FromArgb(0, 120, 215)
    Public Shared ButtonBorderColorDefault As Color = Color.FromArgb(122, 122, 122)
    Public Shared ButtonFontColorDefault As Color = DefaultFontColor

    Public Shared ButtonBackgroundColorRed As Color = Color.FromArgb(226, 24, 54)
    Public Shared ButtonHighlitedColorRed As Color = Color.FromArgb(245, 50, 79)
    Public Shared ButtonFontColorRed As Color = Color.White

    Public Shared ButtonBackgroundColorSelected As Color = Color.FromArgb(68, 68, 68)
    Public Shared ButtonFontColorSelected As Color = Color.White

    Public Shared ButtonHighlitedColorImage As Color = Color.FromArgb(227, 240, 252)

    'Text Box
    Public Shared TextBoxBorderColorWarning As Color = Color.FromArgb(255, 191, 39)
    Public Shared TextBoxBorderColorError As Color = Color.FromArgb(231, 76, 60)

    'Differences
    Public Shared DifferenceBackColorEntered As Color = Color.FromArgb(255, 213, 215)
    Public Shared DifferenceBackColorValid As Color = Color.FromArgb(255, 247, 160)

    'ToolTipp
    Public Shared TooltipFont As Font = DefaultFont
    Public Shared TootipBackgroundColor As Color = Color.FromArgb(255, 255, 255)
    Public Shared TootipFontColor As Color = DefaultFontColor
    Public Shared TootipBorderColor As Color = DefaultBorderColor

    'StatusColors
    Public Shared officialColor As Color = Color.FromArgb(141, 203, 253)
    Public Shared personalColor As Color = Color.FromArgb(117, 219, 121)
    Public Shared unassignedColor As Color = Color.FromArgb(255, 212, 112)
    ''' <summary>
    ''' Same RGB as the three status colors above but with alpha 100 out of 255, which gives
    ''' translucent highlight variants.
    ''' </summary>
    Public Shared officialColorHL As Color = Color.FromArgb(100, 141, 203, 253)
    Public Shared personalColorHL As Color = Color.FromArgb(100, 117, 219, 121)
    Public Shared unassignedColorHL As Color = Color.FromArgb(100, 255, 212, 112)

    'Private CC to avoid instantiation
    Private Sub New()
    End Sub
End Class

End Namespace
