' Stores a named integer color code and splits it into red, green and blue channels; the
' parameterless constructor leaves the code and channels at zero.
Namespace weltaTro

Public Class ProtocolColor

    Public Property name As String
    Public Property color_code As Integer
    Public Property red As Integer
    Public Property green As Integer
    Public Property blue As Integer

    Public Sub New()

    End Sub

    Public Sub New(ccolor_code As Integer)
        color_code = ccolor_code
        getCodeComponents(color_code)
    End Sub

    Public Sub getCodeComponents(ccolor_code As Integer)
        ' Padding to six hex digits lets small codes slice correctly: 255 becomes "0000FF", which
        ' gives red 255 and green and blue 0.
        Dim hex_color_string = Hex$(ccolor_code).PadLeft(6, "0")

        red = Integer.Parse(hex_color_string.Substring(4, 2), System.Globalization.NumberStyles.HexNumber)
        green = Integer.Parse(hex_color_string.Substring(2, 2), System.Globalization.NumberStyles.HexNumber)
        blue = Integer.Parse(hex_color_string.Substring(0, 2), System.Globalization.NumberStyles.HexNumber)
    End Sub

End Class

End Namespace
