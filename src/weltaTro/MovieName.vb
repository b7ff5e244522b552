' Derives display and identifier strings for a movie from a space-separated file name, each
' beginning with BT_Movie_. movieName keeps the spaces, movieString drops them and turns dots into
' underscores, and movieNameNoNumber leaves out the trailing parts. The FileInfo constructor also
' sets extension, while the string constructor leaves it unset and skips a leading "_" part.
Imports System.IO
Imports weltaTro

Namespace weltaTro
''' <summary>
''' Converts a filename into a movie name and movie string
''' </summary>
Public Class MovieName

    Public Property extension As String
    Public Property movieName As String
    Public Property movieString As String
    Public Property movieNameNoNumber As String

    Public Sub New(cfile As FileInfo)
        Dim name_parts = cfile.Name.Split({" "}, StringSplitOptions.None)
        extension = cfile.Extension
        'build up movie name
        movieNameNoNumber = name_parts(0)
        ' Takes every part except the last. For "Intro Clip 01.mp4" this gives "Intro Clip",
        ' movieName "BT_Movie_Intro Clip 01.mp4" and, once the extension is removed below,
        ' movieString "BT_Movie_IntroClip01".
        For i = 1 To name_parts.Length - 2
            movieNameNoNumber += " " + name_parts(i)
        Next
        movieString = "BT_Movie_"
        movieName = "BT_Movie_"
        For Each part In name_parts
            movieName += part + " "
            movieString += part.Replace(".", "_")
        Next
        movieName = movieName.Substring(0, movieName.Length - 1)
        If extension <> "" Then movieString = movieString.Replace(extension.Replace(".", "_"), "")
    End Sub

    Public Sub New(cfileName As String)
        Dim name_parts = cfileName.Split({" "}, StringSplitOptions.None)
        'check for disabeled startup
        Dim isdisabled As Boolean = False
        If name_parts(0) = "_" Then
            'disabled
            isdisabled = True
        End If

        'build up movie name
        Dim start_pos As Integer = 0
        If isdisabled Then
            start_pos = 1
        End If
        movieName = "BT_Movie_"
        movieString = "BT_Movie_"
        For i = start_pos To name_parts.Length - 3
            movieName += name_parts(i) + " "
            movieString += name_parts(i).Replace(".", "_")
        Next
        ' Index 9 skips the BT_Movie_ prefix and the extra 1 drops the trailing space. At least
        ' one part must come before the last two, otherwise the length is negative and Substring
        ' throws.
        movieNameNoNumber = movieName.Substring(9, movieName.Length - 9 - 1)
        movieName = "BT_Movie_" + movieNameNoNumber + " " + name_parts(name_parts.Length - 2) + " " + name_parts(name_parts.Length - 1)
    End Sub

End Class

End Namespace
