Imports System.Text.RegularExpressions
Imports weltaTro.HelperFunctions

Namespace weltaTro

''' <summary>
''' Line (row) in the raw TOC with different utility functionalities
''' </summary>
Public Class TOCLine

    Public Enum LineStatuses
        Changed     'Linked with change
        Unchanged   'Linked without changes
        New_         'Not linked but new
    End Enum

    Public Enum LineTypes
        ''' <summary>
        ''' Empty has the implicit value 0.
        ''' </summary>
        Empty
        Heading = 1
        Normal = 2
    End Enum

    Property lineStatus As LineStatuses
    Property lversion As Integer
    Property line As String
    Property lineType As LineTypes
    Property headingNumber As List(Of Integer) = New List(Of Integer)
    Property headingLevel As Integer
    Property headingTitle As String = ""
    Property isControl As Boolean = False
    Property pageNumber As Integer = 0
    Property linkAnchor1 As String = ""
    Property linkAnchor2 As String = ""
    Property linkedBookmark As String = ""
    Property changeID As String = ""
    Property originalID As String = ""
    Property assignedChangeID As String = ""
    Property position As Integer
    Property usedAsDefault As Boolean = True
    Property pageNumberInString As String = ""

    Public Sub New(cline As String, cposition As Integer, cis_control As Boolean, ctoc As TOC)
        line = cline
        position = cposition
        lineStatus = LineStatuses.New_
        isControl = cis_control
        ' The parsing steps run only for TOC lines. Empty lines keep their default heading, title
        ' and page values.
        If Not ctoc.isTOCLine(line) Then
            lineType = LineTypes.Empty
        Else
            setPageNumberInString()
            setHeadingNumbers()
            setTitle()
            ' If no number comes before the first tab, setHeadingNumbers adds a single 0, so the
            ' line becomes Normal.
            If headingNumber.First > 0 Then
                lineType = LineTypes.Heading
            Else
                lineType = LineTypes.Normal
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the page number in string of the mathc of the current page number
    ''' </summary>
    Private Sub setPageNumberInString()
        ' Captures from the first tab that is followed by a digit to the end of the line. For
        ' example "1.2\tTitle\t12" gives "12".
        Dim regex_result As MatchCollection = Regex.Matches(line, "\t(\d+.*)$")
        If regex_result.Count > 0 Then
            pageNumberInString = regex_result(0).Groups(1).Value
        End If
    End Sub

    ''' <summary>
    ''' Checks if the page number defers from the one in string
    ''' </summary>
    ''' <returns></returns>
    Public Function PageCorrespondsString() As Boolean
        If parsePageNumber(pageNumberInString) = pageNumber Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sets heading number based on the string
    ''' </summary>
    Private Sub setHeadingNumbers()
        ' Captures the digits and dots before the first tab. For example "1.2\tTitle\t12" gives
        ' "1.2". When there is no match, headingLevel is left unchanged.
        Dim regex_result As MatchCollection = Regex.Matches(line, "^([\d\.]*)\t")
        If regex_result.Count > 0 Then
            headingNumber = splitHeadingNumbers(regex_result(0).Groups(1).Value)
        Else
            headingNumber.Add(0)
            Return
        End If

        headingLevel = 0
        If headingNumber.Count = 1 Then
            If headingNumber(0) = 0 Then
                headingLevel = 1                             'default heading
                Return
            End If
        End If

        'all other headings
        For Each number In headingNumber

            If number = 0 Then
                Exit For
            End If
            headingLevel += 1
        Next
    End Sub

    ''' <summary>
    ''' Sets the heading title onto the string
    ''' </summary>
    Private Sub setTitle()
        ' The greedy match runs from the first tab to the last tab, so a title that contains tabs
        ' is kept whole.
        Dim regex_result As MatchCollection = Regex.Matches(line, "\t(.*)\t")
        If regex_result.Count > 0 Then
            headingTitle = regex_result(0).Groups(1).Value
        End If
    End Sub

    ''' <summary>
    ''' Replaces the page number in the string with the new page number
    ''' </summary>
    Public Sub setPageNumber()
        Dim regex_result As MatchCollection = Regex.Matches(line, "\t[^\t]*$")
        ' A line without a tab is left unchanged.
        If regex_result.Count > 0 Then
            Dim start_pos As Integer = regex_result(0).Index + 1
            line = line.Substring(0, start_pos) + CStr(pageNumber)
        End If
    End Sub

    ''' <summary>
    ''' Sets the link between bookmark and line so that the page number can be changed at the end
    ''' </summary>
    ''' <param name="bookmark_records"></param>
    ''' <returns></returns>
    Public Function setLinkedBookmarkName(bookmark_records As BookmarkRecords) As Boolean
        If bookmark_records Is Nothing Then
            Return False
        End If
        ' pagenumberFormula uses the same concatenation of the anchors, so both must stay in step.
        linkedBookmark = linkAnchor1 + linkAnchor2
        Dim bookmark_changed = bookmark_records.BookmarkChanged(linkedBookmark, headingTitle)
        'update change
        If bookmark_changed <> "" Then
            changeID = bookmark_changed
            lineStatus = LineStatuses.Changed
            usedAsDefault = False
        Else
            'update empty default in bookmark
            bookmark_records.AddUnchangedLine(linkedBookmark, headingTitle)
            changeID = ""
            lineStatus = LineStatuses.Unchanged
        End If
        Return True
    End Function

    ''' <summary>
    ''' void, removes togglebutton from line
    ''' </summary>
    Public Sub removeToggleButton()
        line = line.Replace(TogglebuttonText, "")
    End Sub

    ''' <summary>
    ''' void, updates page number and bookmark data
    ''' </summary>
    ''' <param name="cpagenumber"></param>
    ''' <param name="bookmark_records"></param>
    Public Sub updateLine(cpagenumber As Integer, bookmark_records As BookmarkRecords, cchangeID As String, coriginalId As String)
        pageNumber = cpagenumber
        changeID = cchangeID
        originalID = coriginalId
        ' A change ID assigned earlier overrides the one passed in.
        If assignedChangeID <> "" Then
            changeID = assignedChangeID
        End If

        ' The page number and IDs above are stored for every line. Only Heading lines are linked
        ' and have their text rewritten.
        If Not isTOCLine() Then
            Return
        End If

        If lineType = LineTypes.Normal Then
            Return
        End If

        ' Without bookmark records, the line text keeps its old page number.
        If Not setLinkedBookmarkName(bookmark_records) Then
            Return
        End If

        setPageNumber()
    End Sub

    ''' <summary>
    ''' void, resets the changeID to only the changeID
    ''' </summary>
    Public Sub resetChangeID()
        If changeID = "" Then
            Return
        End If
        changeID = parseHeadingLine(changeID).level
    End Sub

    ''' <summary>
    ''' void, marks the assignedChangeID as not linked
    ''' </summary>
    Public Sub markAsNotLinked()
        ' lineStatus and assignedChangeID are left as they are.
        usedAsDefault = True
        changeID = ""
    End Sub

    ''' <summary>
    ''' returns bool, true only if change ID is set in line
    ''' </summary>
    ''' <returns></returns>
    Public Function ChangeIDSet() As Boolean
        If changeID <> "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' returns bool, true only the line is a toc line
    ''' </summary>
    ''' <returns></returns>
    Public Function isTOCLine() As Boolean
        Return lineType = LineTypes.Heading Or lineType = LineTypes.Normal
    End Function

    ''' <summary>
    ''' a string representing the page number (Using the anchors)
    ''' </summary>
    ''' <returns></returns>
    Public Function pagenumberFormula() As String
        ' For example, anchors "A" and "1" give "{TC $A1;w12}".
        Return "{TC $" + linkAnchor1 + linkAnchor2 + ";w12}"
    End Function

End Class

End Namespace
