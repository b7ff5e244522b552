Namespace weltaTro

''' <summary>
''' A heading line as parseHeadingLine reads it
''' </summary>
Public Class HeadingLine

    Property level As String = ""   'The text before the first tab, for example "1.2"

End Class

End Namespace
