Namespace weltaTro

''' <summary>
''' Class for a bookmark object.
''' </summary>
Public Class Bookmark

    ''' <summary>
    ''' Plain data holder. foundLink starts False until a TOC heading is linked.
    ''' </summary>
    Property name As String             'The name of the bookmark
    Property refersTo As String         'The text the bookmark is currently overwritting
    Property defaultText As String      'The default text, if one can set one
    Property foundLink As Boolean = False 'True, if the bookmark is linked to a TOC-heading

    ''' <summary>
    ''' Reinitiates the bookmark in regards to "refersTo"
    ''' </summary>
    Public Sub resetRefersto()
        ' If defaultText was never set, refersTo becomes Nothing.
        refersTo = defaultText
    End Sub

    ''' <summary>
    ''' Returns a simple copy of a given bookmark
    ''' </summary>
    ''' <returns>The copied bookmark</returns>
    Public Function copyBookmark() As Bookmark
        ' Copies all four properties. The strings are immutable, so changing the copy never alters
        ' the original.
        Dim copy As Bookmark = New Bookmark()
        copy.name = name
        copy.refersTo = refersTo
        copy.defaultText = defaultText
        copy.foundLink = foundLink
        Return copy
    End Function

End Class

End Namespace
