Imports System.Text.RegularExpressions

Namespace weltaTro

''' <summary>
''' Helpers shared by the TOC lines and the settings
''' </summary>
Public Module HelperFunctions

    Public Const BTApplicationTitle As String = "weltaTro"    'Title of the message boxes

    Public Const TogglebuttonText As String = "[+]"     'Text of the toggle button in a line

    ''' <summary>
    ''' returns the number at the start of the string, 0 if it does not start with one
    ''' </summary>
    ''' <param name="page_number"></param>
    ''' <returns></returns>
    Public Function parsePageNumber(page_number As String) As Integer
        Dim result As Integer = 0
        Dim regex_result As Match = Regex.Match(If(page_number, ""), "^\d+")
        If regex_result.Success Then
            Integer.TryParse(regex_result.Value, result)
        End If
        Return result
    End Function

    ''' <summary>
    ''' returns the numbers of a heading number such as "1.2"; a part that is not a number is 0
    ''' </summary>
    ''' <param name="heading_numbers"></param>
    ''' <returns></returns>
    Public Function splitHeadingNumbers(heading_numbers As String) As List(Of Integer)
        Dim numbers As List(Of Integer) = New List(Of Integer)
        For Each part As String In If(heading_numbers, "").Split("."c)
            Dim number As Integer = 0
            Integer.TryParse(part, number)
            numbers.Add(number)
        Next
        Return numbers
    End Function

    ''' <summary>
    ''' returns the heading line with its level, the text before the first tab
    ''' </summary>
    ''' <param name="heading_line"></param>
    ''' <returns></returns>
    Public Function parseHeadingLine(heading_line As String) As HeadingLine
        Dim result As HeadingLine = New HeadingLine()
        result.level = If(heading_line, "").Split(ControlChars.Tab)(0).Trim()
        Return result
    End Function

End Module

End Namespace
