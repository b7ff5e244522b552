Namespace weltaTro

''' <summary>
''' The bookmarks that TOC lines are linked to
''' </summary>
Public Class BookmarkRecords

    Property bookmarks As List(Of Bookmark) = New List(Of Bookmark)

    ''' <summary>
    ''' Links the named bookmark to a TOC heading. Returns the text the bookmark refers to when it
    ''' differs from the heading title, else "" (also when there is no such bookmark).
    ''' </summary>
    ''' <param name="bookmark_name"></param>
    ''' <param name="heading_title"></param>
    ''' <returns></returns>
    Public Function BookmarkChanged(bookmark_name As String, heading_title As String) As String
        Dim bookmark As Bookmark = bookmarks.Find(Function(b) b.name = bookmark_name)
        If bookmark Is Nothing Then
            Return ""
        End If
        bookmark.foundLink = True
        If String.IsNullOrEmpty(bookmark.refersTo) OrElse bookmark.refersTo = heading_title Then
            Return ""
        End If
        Return bookmark.refersTo
    End Function

    ''' <summary>
    ''' void, a linked heading without change: an empty default text of the bookmark becomes the
    ''' heading title
    ''' </summary>
    ''' <param name="bookmark_name"></param>
    ''' <param name="heading_title"></param>
    Public Sub AddUnchangedLine(bookmark_name As String, heading_title As String)
        Dim bookmark As Bookmark = bookmarks.Find(Function(b) b.name = bookmark_name)
        If bookmark Is Nothing Then
            Return
        End If
        bookmark.foundLink = True
        If String.IsNullOrEmpty(bookmark.defaultText) Then
            bookmark.defaultText = heading_title
        End If
    End Sub

End Class

End Namespace
