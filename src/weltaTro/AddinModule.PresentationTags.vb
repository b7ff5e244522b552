' Stores the add-in's per-presentation settings as string tags on PowerPoint's active
' presentation, and finds or removes shapes on a slide by tag or name. Each setter writes one
' named tag and each getter reads it back, parsing it and falling back to a fixed default when the
' tag is empty. Many of the newer pairs route through SetValue and GetValue, while the older ones
' repeat the same tag access inline. Presentation, Tags, Shapes and Shape wrappers obtained here
' are released with Marshal.ReleaseComObject once used. The exceptions are the shape
' ShapeTaggedWith returns and presentations passed in by callers. The optional delete flag on the
' setters writes an empty value rather than removing the tag, so a read after a delete yields the
' getter's default.
#Region "Imports"

Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports Newtonsoft.Json


#End Region

Namespace weltaTro
Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "Common PowerPoint routines"

    '************************
    Public Sub SetStartNumber(ByVal lStartNumber As Long, Optional ByVal bDelete As Boolean = False)
        ' Tags.Add replaces the value of an existing tag with the same name, so repeated calls
        ' overwrite the stored start number. bDelete writes an empty string, which GetStartNumber
        ' turns into 1. ActivePresentation is read before the Try, so with no presentation open
        ' the error escapes with nothing yet to release.
        Dim oPres As Microsoft.Office.Interop.PowerPoint.Presentation = Me.PowerPointApp.ActivePresentation
        Try
            Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oPres.Tags
            Try
                If bDelete = True Then
                    oTags.Add(m_cnstSTART_NUMBER_NAME, "")
                Else
                    oTags.Add(m_cnstSTART_NUMBER_NAME, CStr(lStartNumber))
                End If
            Finally
                ' The inner Finally releases the Tags wrapper before the outer one releases the
                ' presentation, so neither reference is left held even when Add throws.
                If oTags IsNot Nothing Then
                    Marshal.ReleaseComObject(oTags)
                End If
            End Try
        Finally
            If oPres IsNot Nothing Then
                Marshal.ReleaseComObject(oPres)
            End If
        End Try
    End Sub

    '****************************************************************************************
    'Purpose: Returns start number. Default 1
    '****************************************************************************************
    Public Function GetStartNumber() As Long
        Dim lStartNum As Long
        Dim sTemp As String

        ' The raw tag is read inside the COM scope; parsing happens only after both wrappers are
        ' released.
        Dim oPres As Microsoft.Office.Interop.PowerPoint.Presentation = Me.PowerPointApp.ActivePresentation
        Try
            Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oPres.Tags
            Try
                sTemp = oTags.Item(m_cnstSTART_NUMBER_NAME)
            Finally
                If oTags IsNot Nothing Then
                    Marshal.ReleaseComObject(oTags)
                End If
            End Try
        Finally
            If oPres IsNot Nothing Then
                Marshal.ReleaseComObject(oPres)
            End If
        End Try

        ' An empty value, whether never set or cleared with bDelete, gives 1. Otherwise CLng
        ' converts the text, so a tag of "12" yields 12, and non-numeric text makes CLng throw.
        If sTemp.Length > 0 Then
            lStartNum = CLng(sTemp)
        Else
            lStartNum = 1
        End If

        Return lStartNum
    End Function

    '************************
    Public Sub SetHighNumber(ByVal lHighNumber As Long, Optional ByVal bDelete As Boolean = False)
        ' Same pattern as SetStartNumber but under the high-number tag; a cleared tag reads back
        ' as 0 rather than 1.
        Dim oPres As Microsoft.Office.Interop.PowerPoint.Presentation = Me.PowerPointApp.ActivePresentation
        Try
            Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oPres.Tags
            Try
                If bDelete = True Then
                    oTags.Add(m_cnstHIGH_NUMBER_NAME, "")
                Else
                    oTags.Add(m_cnstHIGH_NUMBER_NAME, CStr(lHighNumber))
                End If
            Finally
                If oTags IsNot Nothing Then
                    Marshal.ReleaseComObject(oTags)
                End If
            End Try
        Finally
            If oPres IsNot Nothing Then
                Marshal.ReleaseComObject(oPres)
            End If
        End Try
    End Sub

    '****************************************************************************************
    'Purpose: Returns highest number set in slide. Default 0
    '****************************************************************************************
    Public Function GetHighNumber() As Long
        Dim lHighNumber As Long
        Dim sTemp As String

        Dim oPres As Microsoft.Office.Interop.PowerPoint.Presentation = Me.PowerPointApp.ActivePresentation
        Try
            Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oPres.Tags
            Try
                sTemp = oTags.Item(m_cnstHIGH_NUMBER_NAME)
            Finally
                If oTags IsNot Nothing Then
                    Marshal.ReleaseComObject(oTags)
                End If
            End Try
        Finally
            If oPres IsNot Nothing Then
                Marshal.ReleaseComObject(oPres)
            End If
        End Try

        ' Empty means 0 here, unlike GetStartNumber's 1, so a presentation with neither tag
        ' reports a start of 1 and a high of 0.
        If sTemp.Length > 0 Then
            lHighNumber = CLng(sTemp)
        Else
            lHighNumber = 0
        End If

        Return lHighNumber
    End Function

#End Region

#Region "Series Numbering Animation"


    '************************
    Public Sub SetNumberColor(ByVal lNumberColor As Integer, Optional ByVal bDelete As Boolean = False)
        ' The color is kept as the decimal text of a signed Integer, for example -6703919 for the
        ' default in GetNumberColor. bDelete clears it so the getter falls back to that default.
        Dim oPres As Microsoft.Office.Interop.PowerPoint.Presentation = Me.PowerPointApp.ActivePresentation
        Try
            Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oPres.Tags
            Try
                If bDelete = True Then
                    oTags.Add(m_cnstCOLOR_NAME, "")
                Else
                    oTags.Add(m_cnstCOLOR_NAME, CStr(lNumberColor))
                End If
            Finally
                If oTags IsNot Nothing Then
                    Marshal.ReleaseComObject(oTags)
                End If
            End Try
        Finally
            If oPres IsNot Nothing Then
                Marshal.ReleaseComObject(oPres)
            End If
        End Try
    End Sub

    '****************************************************************************************
    'Purpose: Returns Text Color
    '****************************************************************************************
    Public Function GetNumberColor() As Integer
        Dim sTemp As String
        Dim lNumberColor As Integer

        Dim oPres As Microsoft.Office.Interop.PowerPoint.Presentation = Me.PowerPointApp.ActivePresentation
        Try
            Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oPres.Tags
            Try
                sTemp = oTags.Item(m_cnstCOLOR_NAME)
            Finally
                If oTags IsNot Nothing Then
                    Marshal.ReleaseComObject(oTags)
                End If
            End Try
        Finally
            If oPres IsNot Nothing Then
                Marshal.ReleaseComObject(oPres)
            End If
        End Try

        If sTemp.Length > 0 Then
            ' CLng parses the stored text and the result narrows implicitly to Integer. Values
            ' written by SetNumberColor fit because they started as an Integer.
            lNumberColor = CLng(sTemp)
        Else
            ' FromArgb with three arguments sets alpha to 255, so ToArgb packs 0xFF99B4D1, which
            ' read as a signed Integer is -6703919.
            lNumberColor = System.Drawing.Color.FromArgb(153, 180, 209).ToArgb
        End If

        Return lNumberColor
    End Function

    '************************
    Public Sub SetNumberPrefix(ByVal sNumberPrefix As String, Optional ByVal bDelete As Boolean = False)
        ' The prefix is stored verbatim. bDelete stores an empty string, which GetNumberPrefix
        ' hands back unchanged.
        Dim oPres As Microsoft.Office.Interop.PowerPoint.Presentation = Me.PowerPointApp.ActivePresentation
        Try
            Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oPres.Tags
            Try
                If bDelete = True Then
                    oTags.Add(m_cnstPREFIX_NAME, "")
                Else
                    oTags.Add(m_cnstPREFIX_NAME, sNumberPrefix)
                End If
            Finally
                If oTags IsNot Nothing Then
                    Marshal.ReleaseComObject(oTags)
                End If
            End Try
        Finally
            If oPres IsNot Nothing Then
                Marshal.ReleaseComObject(oPres)
            End If
        End Try
    End Sub
    '******************************************
    'Purpose: Returns number prefix
    '******************************************
    Public Function GetNumberPrefix() As String
        Dim sNumberPrefix As String

        Dim oPres As Microsoft.Office.Interop.PowerPoint.Presentation = Me.PowerPointApp.ActivePresentation
        Try
            Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oPres.Tags
            Try
                sNumberPrefix = oTags.Item(m_cnstPREFIX_NAME)
            Finally
                If oTags IsNot Nothing Then
                    Marshal.ReleaseComObject(oTags)
                End If
            End Try
        Finally
            If oPres IsNot Nothing Then
                Marshal.ReleaseComObject(oPres)
            End If
        End Try

        ' No default is applied: the prefix comes back exactly as the tag reads, with no
        ' substitution.
        Return sNumberPrefix
    End Function


    '************************
    Public Sub SetNumberSuffix(ByVal sNumberSuffix As String, Optional ByVal bDelete As Boolean = False)
        ' Same verbatim storage as SetNumberPrefix, under the suffix tag.
        Dim oPres As Microsoft.Office.Interop.PowerPoint.Presentation = Me.PowerPointApp.ActivePresentation
        Try
            Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oPres.Tags
            Try
                If bDelete = True Then
                    oTags.Add(m_cnstSUFFIX_NAME, "")
                Else
                    oTags.Add(m_cnstSUFFIX_NAME, sNumberSuffix)
                End If
            Finally
                If oTags IsNot Nothing Then
                    Marshal.ReleaseComObject(oTags)
                End If
            End Try
        Finally
            If oPres IsNot Nothing Then
                Marshal.ReleaseComObject(oPres)
            End If
        End Try
    End Sub

    '****************************************************************************************
    'Purpose: Returns number suffix
    '****************************************************************************************
    Public Function GetNumberSuffix() As String
        Dim sNumberSuffix As String

        Dim oPres As Microsoft.Office.Interop.PowerPoint.Presentation = Me.PowerPointApp.ActivePresentation
        Try
            Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oPres.Tags
            Try
                sNumberSuffix = oTags.Item(m_cnstSUFFIX_NAME)
            Finally
                If oTags IsNot Nothing Then
                    Marshal.ReleaseComObject(oTags)
                End If
            End Try
        Finally
            If oPres IsNot Nothing Then
                Marshal.ReleaseComObject(oPres)
            End If
        End Try

        Return sNumberSuffix
    End Function

#End Region

#Region "Common setup and info routines"

    '*****************************************
    Public Sub SetValue(ByVal valueName As String, ByVal value As String, Optional ByVal bDelete As Boolean = False)

        ' Generic writer used by the font, alignment, shape-parameter, number-length and indent
        ' setters. valueName is the tag name and value is stored as given.
        Dim oPres As Microsoft.Office.Interop.PowerPoint.Presentation = Me.PowerPointApp.ActivePresentation
        Try
            Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oPres.Tags
            Try
                If bDelete = True Then
                    oTags.Add(valueName, "")
                Else
                    oTags.Add(valueName, value)
                End If
            Finally
                If oTags IsNot Nothing Then
                    Marshal.ReleaseComObject(oTags)
                End If
            End Try
        Finally
            If oPres IsNot Nothing Then
                Marshal.ReleaseComObject(oPres)
            End If
        End Try

    End Sub

    '*********************************
    Public Function GetValue(ByVal valueName As String) As String
        Dim value As String

        ' Generic reader behind the typed getters below. It returns the raw tag text and leaves
        ' parsing and defaults to each caller.
        Dim oPres As Microsoft.Office.Interop.PowerPoint.Presentation = Me.PowerPointApp.ActivePresentation
        Try
            Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oPres.Tags
            Try
                value = oTags.Item(valueName)
            Finally
                If oTags IsNot Nothing Then
                    Marshal.ReleaseComObject(oTags)
                End If
            End Try
        Finally
            If oPres IsNot Nothing Then
                Marshal.ReleaseComObject(oPres)
            End If
        End Try

        Return value
    End Function

    '********************************
    Public Sub SetFontName(ByVal value As String, Optional ByVal bDelete As Boolean = False)

        ' The font name is stored as plain text and GetFontName returns it unparsed, so a cleared
        ' value reads back empty.
        SetValue(m_cnstFONT_NAME_NAME, value, bDelete)

    End Sub

    '********************************
    Public Function GetFontName() As String
        Return GetValue(m_cnstFONT_NAME_NAME)
    End Function

    '********************************
    Public Sub SetShapeAlign(ByVal value As Integer, Optional ByVal bDelete As Boolean = False)

        SetValue(m_cnstSHAPE_ALIGN_NAME, CStr(value), bDelete)

    End Sub

    '********************************
    Public Function GetShapeAlign() As Integer
        Dim align As Integer

        ' TryParse fails on empty or non-numeric text, so both an unset and a cleared alignment
        ' read as 4, while a tag of "2" gives 2.
        If Not Integer.TryParse(GetValue(m_cnstSHAPE_ALIGN_NAME), align) Then
            align = 4
        End If

        Return align
    End Function

    '********************************
    Public Sub SetShapeParams(ByVal value As ShapeParams, Optional ByVal bDelete As Boolean = False)

        ' Or evaluates both sides, which causes no problem here because neither side dereferences
        ' value. A Nothing value and a delete both store an empty string, which GetShapeParams
        ' treats as absent.
        If value Is Nothing Or bDelete = True Then
            SetValue(m_cnstSHAPE_PARAMS_NAME, "", bDelete)
        Else
            SetValue(m_cnstSHAPE_PARAMS_NAME, value.Serialize, bDelete)
        End If

    End Sub

    '********************************
    Public Function GetShapeParams() As ShapeParams
        Dim value As ShapeParams
        Dim str As String

        str = GetValue(m_cnstSHAPE_PARAMS_NAME)

        ' An empty tag means no saved parameters, so a fresh ShapeParams is built from the active
        ' presentation instead.
        If str = "" Then
            Dim oPres As Microsoft.Office.Interop.PowerPoint.Presentation = Me.PowerPointApp.ActivePresentation
            Try
                value = New ShapeParams(oPres)
            Finally
                ' The presentation wrapper is released as soon as the constructor returns. Any use
                ' ShapeParams makes of oPres must therefore happen during construction, since a
                ' kept reference would be invalid after release.
                If oPres IsNot Nothing Then
                    Marshal.ReleaseComObject(oPres)
                End If
            End Try
        Else
            ' A Nothing result from Deserialize falls back to the same presentation-based
            ' construction as the empty case. The function thus returns a ShapeParams object
            ' whenever the reads and the constructor succeed.
            value = ShapeParams.Deserialize(str)

            If value Is Nothing Then
                Dim oPres As Microsoft.Office.Interop.PowerPoint.Presentation = Me.PowerPointApp.ActivePresentation
                Try
                    value = New ShapeParams(oPres)
                Finally
                    If oPres IsNot Nothing Then
                        Marshal.ReleaseComObject(oPres)
                    End If
                End Try
            End If
        End If

        Return value
    End Function

    '********************************
    Public Sub SetNumberLenght(ByVal value As Integer, Optional ByVal bDelete As Boolean = False)

        ' The length is stored as text via CStr and read back by GetNumberLenght through TryParse.
        SetValue(m_cnstNUMBER_LENGHT_NAME, CStr(value), bDelete)

    End Sub

    '********************************
    Public Function GetNumberLenght() As Integer
        Dim numberLength As Integer

        ' An unset, cleared or unparsable length reads as 0.
        If Not Integer.TryParse(GetValue(m_cnstNUMBER_LENGHT_NAME), numberLength) Then
            numberLength = 0
        End If

        Return numberLength
    End Function

#End Region

#Region "Frame indent setup and info"

    '********************************
    Public Sub SetIndentTopLeft_Top(ByVal value As Decimal, Optional ByVal bDelete As Boolean = False)

        ' CStr formats the Decimal with the current culture, and the getter parses under the
        ' current culture too. Values round-trip only when both calls run under the same number
        ' format.
        SetValue(m_cnstINDENT_TOP_LEFT_TOP_NAME, CStr(value), bDelete)

    End Sub

    '********************************
    Public Function GetIndentTopLeft_Top() As Decimal
        Dim indentTop As Decimal

        ' Empty or unparsable text yields 0. TryParse also accepts group separators, so "1,5"
        ' written under a comma-decimal culture parses to 15 under a culture where the comma
        ' groups thousands.
        If Not Decimal.TryParse(GetValue(m_cnstINDENT_TOP_LEFT_TOP_NAME), indentTop) Then
            indentTop = 0
        End If

        Return indentTop
    End Function

    '********************************
    Public Sub SetIndentTopLeft_Left(ByVal value As Decimal, Optional ByVal bDelete As Boolean = False)

        SetValue(m_cnstINDENT_TOP_LEFT_LEFT_NAME, CStr(value), bDelete)

    End Sub

    '********************************
    Public Function GetIndentTopLeft_Left() As Decimal
        Dim indentLeft As Decimal

        ' Same parsing and 0 default as GetIndentTopLeft_Top; each indent pair differs only in its
        ' tag name.
        If Not Decimal.TryParse(GetValue(m_cnstINDENT_TOP_LEFT_LEFT_NAME), indentLeft) Then
            indentLeft = 0
        End If

        Return indentLeft
    End Function

    '********************************
    Public Sub SetIndentTopRight_Top(ByVal value As Decimal, Optional ByVal bDelete As Boolean = False)

        SetValue(m_cnstINDENT_TOP_RIGHT_TOP_NAME, CStr(value), bDelete)

    End Sub

    '********************************
    Public Function GetIndentTopRight_Top() As Decimal
        Dim indentTop As Decimal

        If Not Decimal.TryParse(GetValue(m_cnstINDENT_TOP_RIGHT_TOP_NAME), indentTop) Then
            indentTop = 0
        End If

        Return indentTop
    End Function

    '********************************
    Public Sub SetIndentTopRight_Right(ByVal value As Decimal, Optional ByVal bDelete As Boolean = False)

        SetValue(m_cnstINDENT_TOP_RIGHT_RIGHT_NAME, CStr(value), bDelete)

    End Sub

    '********************************
    Public Function GetIndentTopRight_Right() As Decimal
        Dim indentRight As Decimal

        ' A cleared right indent reads as 0, the same as one never set.
        If Not Decimal.TryParse(GetValue(m_cnstINDENT_TOP_RIGHT_RIGHT_NAME), indentRight) Then
            indentRight = 0
        End If

        Return indentRight
    End Function

    '********************************
    Public Sub SetIndentBottomLeft_Bottom(ByVal value As Decimal, Optional ByVal bDelete As Boolean = False)

        SetValue(m_cnstINDENT_BOTTOM_LEFT_BOTTOM_NAME, CStr(value), bDelete)

    End Sub

    '********************************
    Public Function GetIndentBottomLeft_Bottom() As Decimal
        Dim indentBottom As Decimal

        If Not Decimal.TryParse(GetValue(m_cnstINDENT_BOTTOM_LEFT_BOTTOM_NAME), indentBottom) Then
            indentBottom = 0
        End If

        Return indentBottom
    End Function

    '********************************
    Public Sub SetIndentBottomLeft_Left(ByVal value As Decimal, Optional ByVal bDelete As Boolean = False)

        SetValue(m_cnstINDENT_BOTTOM_LEFT_LEFT_NAME, CStr(value), bDelete)

    End Sub

    '********************************
    Public Function GetIndentBottomLeft_Left() As Decimal
        Dim indentLeft As Decimal

        ' Like the other indent getters, this cannot tell a stored 0 from a missing or unparsable
        ' value.
        If Not Decimal.TryParse(GetValue(m_cnstINDENT_BOTTOM_LEFT_LEFT_NAME), indentLeft) Then
            indentLeft = 0
        End If

        Return indentLeft
    End Function

    '********************************
    Public Sub SetIndentBottomCenter_Bottom(ByVal value As Decimal, Optional ByVal bDelete As Boolean = False)

        SetValue(m_cnstINDENT_BOTTOM_CENTER_BOTTOM_NAME, CStr(value), bDelete)

    End Sub

    '********************************
    Public Function GetIndentBottomCenter_Bottom() As Decimal
        Dim indentBottom As Decimal

        If Not Decimal.TryParse(GetValue(m_cnstINDENT_BOTTOM_CENTER_BOTTOM_NAME), indentBottom) Then
            indentBottom = 0
        End If

        Return indentBottom
    End Function

    '********************************
    Public Sub SetIndentBottomRight_Bottom(ByVal value As Decimal, Optional ByVal bDelete As Boolean = False)

        SetValue(m_cnstINDENT_BOTTOM_RIGHT_BOTTOM_NAME, CStr(value), bDelete)

    End Sub

    '********************************
    Public Function GetIndentBottomRight_Bottom() As Decimal
        Dim indentBottom As Decimal

        ' Empty text fails TryParse, so a cleared bottom indent comes back as 0.
        If Not Decimal.TryParse(GetValue(m_cnstINDENT_BOTTOM_RIGHT_BOTTOM_NAME), indentBottom) Then
            indentBottom = 0
        End If

        Return indentBottom
    End Function

    '********************************
    Public Sub SetIndentBottomRight_Right(ByVal value As Decimal, Optional ByVal bDelete As Boolean = False)

        SetValue(m_cnstINDENT_BOTTOM_RIGHT_RIGHT_NAME, CStr(value), bDelete)

    End Sub

    '********************************
    Public Function GetIndentBottomRight_Right() As Decimal
        Dim indentRight As Decimal

        If Not Decimal.TryParse(GetValue(m_cnstINDENT_BOTTOM_RIGHT_RIGHT_NAME), indentRight) Then
            indentRight = 0
        End If

        Return indentRight
    End Function

#End Region

#Region "Tag based shape routines"

    Public Sub TouchPresentation(ByVal oPres As Microsoft.Office.Interop.PowerPoint.Presentation)

        ' Works on the presentation the caller passes in and releases only the Tags wrapper it
        ' obtains, so the caller keeps ownership of oPres. The touch tag receives its fixed
        ' constant value.
        Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oPres.Tags
        Try
            oTags.Add(m_cnstTOUCH_NAME, m_cnstTOUCH_VALUE)
        Finally
            If oTags IsNot Nothing Then
                Marshal.ReleaseComObject(oTags)
            End If
        End Try
    End Sub

    Public Sub UNTouchPresentation(ByVal oPres As Microsoft.Office.Interop.PowerPoint.Presentation)

        ' Clears the same tag by writing an empty string, undoing TouchPresentation on that
        ' presentation.
        Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oPres.Tags
        Try
            oTags.Add(m_cnstTOUCH_NAME, "")
        Finally
            If oTags IsNot Nothing Then
                Marshal.ReleaseComObject(oTags)
            End If
        End Try
    End Sub

    '****************************************************************************************
    'Purpose: Returns shape tagged by user provided name and value, otherwise returns nothing
    '****************************************************************************************
    Public Function ShapeTaggedWith(ByVal oSld As Microsoft.Office.Interop.PowerPoint.Slide, ByVal sTagName As String, ByVal sTagValue As String) As Microsoft.Office.Interop.PowerPoint.Shape
        Dim oShp As Microsoft.Office.Interop.PowerPoint.Shape
        Dim oShps As Microsoft.Office.Interop.PowerPoint.Shapes 'To store the shapes collection
        Dim sRecievedTagValue As String

        '***************************
        'Checking the shapes for the given name tag
        '***************************
        oShps = oSld.Shapes
        ' Shapes are scanned in collection order from index 1 to Count, and the first match wins.
        oShp = Nothing
        sRecievedTagValue = ""
        Try
            For i = 1 To oShps.Count
                oShp = oShps.Item(i)

                Dim oTags As Microsoft.Office.Interop.PowerPoint.Tags = oShp.Tags
                Try
                    ' Each shape's value for sTagName is read separately. A shape whose value is
                    ' empty matches only when sTagValue is empty too.
                    sRecievedTagValue = oTags.Item(sTagName)
                Finally
                    If oTags IsNot Nothing Then
                        Marshal.ReleaseComObject(oTags)
                    End If
                End Try

                ' The comparison ignores case through ToUpper on both sides; a Nothing sTagValue
                ' would throw here.
                If sRecievedTagValue.ToUpper = sTagValue.ToUpper Then
                    ' The matched shape is returned without release, so the caller owns that
                    ' wrapper and must release it. The Finally still releases the Shapes
                    ' collection on this path.
                    Return oShp
                End If

                ' Non-matching shapes are released before the next index is fetched, so only the
                ' returned shape stays referenced.
                If oShp IsNot Nothing Then
                    Marshal.ReleaseComObject(oShp)
                End If
            Next
        Finally
            If oShps IsNot Nothing Then
                Marshal.ReleaseComObject(oShps)
            End If
        End Try
        ' Reached when no shape matches, including a slide with no shapes, where the loop body
        ' never runs.
        Return Nothing
    End Function

#End Region

    '****************************************************************************************
    'Purpose: Removes the standard PowerPoint slide number shape
    '****************************************************************************************
    Public Sub RemoveStandardPageNumber(ByVal oSld As Microsoft.Office.Interop.PowerPoint.Slide)
        Dim oShps As Microsoft.Office.Interop.PowerPoint.Shapes
        Dim oShp As Microsoft.Office.Interop.PowerPoint.Shape

        ' Shapes are matched by name prefix with StartsWith, which is case-sensitive.
        oShps = oSld.Shapes

        oShp = Nothing

        Try
            For i As Integer = 1 To oShps.Count
                oShp = oShps.Item(i)
                If oShp.Name.StartsWith(m_cnstSLIDE_NUMBER_NAME) Then

                    '*** Delete the shape
                    oShp.Delete()
                    ' The wrapper is released right after Delete, since nothing else uses it.
                    Marshal.ReleaseComObject(oShp)

                    ' Only the first matching shape is deleted. Stopping also matters because the
                    ' For bound was fixed at the starting Count: continuing after a delete would
                    ' skip the shifted next shape and run past the last index.
                    Exit For
                End If
                ' Non-matching shapes are released before moving to the next index.
                Marshal.ReleaseComObject(oShp)
            Next
        Finally
            ' Released in Finally so the collection reference is dropped even when Delete or a
            ' name read throws.
            If oShps IsNot Nothing Then
                Marshal.ReleaseComObject(oShps)
            End If
        End Try
    End Sub

End Class
End Namespace
