Namespace weltaTro

''' <summary>
''' The raw TOC whose lines TOCLine parses
''' </summary>
Public Class TOC

    ''' <summary>
    ''' returns bool, true only if the line holds text; blank lines are the Empty lines of the TOC
    ''' </summary>
    ''' <param name="line"></param>
    ''' <returns></returns>
    Public Function isTOCLine(line As String) As Boolean
        Return Not String.IsNullOrWhiteSpace(line)
    End Function

End Class

End Namespace
