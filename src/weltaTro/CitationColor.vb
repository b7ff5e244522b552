' Stores an integer color code with a type label and splits the code into red, green and blue
' channel values.
Imports weltaTro

Namespace weltaTro

Public Class CitationColor

    Public Property color_code As Integer
    Public Property red As Integer
    Public Property green As Integer
    Public Property blue As Integer
    Public Property type As String

    Public Sub New()

    End Sub

    Public Sub New(ccolor_code As Integer, [ctype] As String)
        color_code = ccolor_code
        type = [ctype]

        getCodeComponents(color_code)
    End Sub

    Public Sub getCodeComponents(ccolor_code As Integer)
        ' The lowest byte becomes red and the highest of the three becomes blue, so 0x123456 gives
        ' red 86, green 52 and blue 18.
        Dim hex_color_string = Hex$(ccolor_code).PadLeft(6, "0")

        red = Integer.Parse(hex_color_string.Substring(4, 2), System.Globalization.NumberStyles.HexNumber)
        green = Integer.Parse(hex_color_string.Substring(2, 2), System.Globalization.NumberStyles.HexNumber)
        blue = Integer.Parse(hex_color_string.Substring(0, 2), System.Globalization.NumberStyles.HexNumber)
    End Sub

End Class

End Namespace
