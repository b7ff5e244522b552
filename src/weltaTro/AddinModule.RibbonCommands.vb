' Reorders the slides of the active PowerPoint presentation in three ways: ascending by the number
' in each slide's tagged number shape, reversed, or shuffled. It also removes those numbers and
' opens the help and about dialogs. Sort, reverse and randomize can each be run from its own click
' handler, or from one gallery handler that first checks a license and then picks the command by
' the selected index. Reverse-sort runs SortAsc and then ReverseOrder, so the reversal only
' happens if the sort succeeds. The slide-walking methods fetch the presentation, the slide
' collection and each slide or shape as separate COM objects, and release each one in its own
' Finally block, innermost first.
Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Namespace weltaTro
Partial Public Class AddinModule
  Inherits AddinExpress.MSO.ADXAddinModule

    '------------------------------
    Public Function FindDuplicates() As Dictionary(Of Integer, String)
        ' Keys are 1-based slide positions and values are the text of that slide's tagged number
        ' shape. Add rejects a repeated key, so a second tagged shape on the same slide throws
        ' ArgumentException out of the loops, after the Finally blocks have released what was
        ' fetched.
        Dim oNumberSlides As New Dictionary(Of Integer, String)
        Dim objPres As PowerPoint.Presentation = PowerPointApp.ActivePresentation
        Dim slide As PowerPoint.Slide
        Dim shp As PowerPoint.Shape

        Try
            Dim slides As PowerPoint.Slides = objPres.Slides
            Try
                For i As Integer = 1 To slides.Count
                    slide = slides.Item(i)
                    Try
                        Dim shapes As PowerPoint.Shapes = slide.Shapes
                        Try
                            For j As Integer = 1 To shapes.Count
                                shp = shapes.Item(j)
                                Try
                                    ' Only shapes tagged as the number shape are collected; every
                                    ' other shape is released without being read.
                                    If shp.Tags(enumTagNames.sNUMBER_TYPE) = enumTagValues.sNUMBER_TYPE Then
                                        Dim frame As PowerPoint.TextFrame = shp.TextFrame
                                        Try
                                            Dim range As PowerPoint.TextRange = frame.TextRange
                                            Try
                                                oNumberSlides.Add(i, range.Text)
                                            Finally
                                                If range IsNot Nothing Then Marshal.ReleaseComObject(range)
                                            End Try
                                        Finally
                                            If frame IsNot Nothing Then Marshal.ReleaseComObject(frame)
                                        End Try
                                    End If
                                Finally
                                    If shp IsNot Nothing Then Marshal.ReleaseComObject(shp)
                                End Try
                            Next
                        Finally
                            If shapes IsNot Nothing Then Marshal.ReleaseComObject(shapes)
                        End Try
                    Finally
                        If slide IsNot Nothing Then Marshal.ReleaseComObject(slide)
                    End Try
                Next
            Finally
                If slides IsNot Nothing Then Marshal.ReleaseComObject(slides)
            End Try
        Finally
            If objPres IsNot Nothing Then Marshal.ReleaseComObject(objPres)
        End Try

        ' Keeps each entry whose text also occurs on another slide, comparing every pair, so the
        ' cost grows with the square of the count. For slides 1:"3", 2:"5", 3:"3" the result is
        ' {1:"3", 3:"3"}. Slides with no tagged shape never appear.
        Return oNumberSlides.Where(Function(x) oNumberSlides.Where(Function(y) y.Value = x.Value).Count() > 1).ToDictionary(Function(y) y.Key, Function(y) y.Value)
    End Function

    ''' <summary>
    ''' Sorts the slides in place by the number in each slide's number shape, using an insertion
    ''' sort built from adjacent MoveTo calls. It returns False without moving anything when some
    ''' slide lacks a number shape, and True after sorting.
    ''' </summary>
    Public Function SortAsc() As Boolean
        AppInit()
        Dim number_count As Integer = 0
        Dim objPres As PowerPoint.Presentation = PowerPointApp.ActivePresentation
        Try
            Dim Slides As PowerPoint.Slides = objPres.Slides
            Try
                ' This first pass only counts the slides for which GetNumberShape finds a shape,
                ' so the passes below can read shape text without meeting a missing shape.
                For k As Integer = 1 To Slides.Count
                    Dim objSlide As PowerPoint.Slide = Slides.Item(k)
                    Try
                        If GetNumberShape(objSlide) IsNot Nothing Then
                            number_count += 1
                        End If
                    Finally
                        If objSlide IsNot Nothing Then Marshal.ReleaseComObject(objSlide)
                    End Try
                Next
                ' DoEvents lets pending window messages be processed, so the host stays responsive
                ' while these COM loops run.
                Call System.Windows.Forms.Application.DoEvents()
                ' number_count reaches Slides.Count only when every slide has a number shape. An
                ' empty presentation passes with 0 of 0, and the loops below then do nothing.
                If number_count < Slides.Count Then
                    Call MsgBox(My.Resources.NoNumbersOnSomeSlides, MsgBoxStyle.Information, GetHelperValue(2930))
                    Return False
                End If

                Dim j As Integer
                Dim i As Integer
                Dim s1 As String
                Dim s2 As String
                ' Outer j grows the sorted prefix by one slide; inner i walks that slide
                ' leftwards, comparing positions i and i-1. Trace for numbers 3,1,2: j=2 moves 1
                ' before 3, giving 1,3,2; j=3 moves 2 before 3, giving 1,2,3; then i=2 compares 2
                ' with 1 and leaves it.
                For j = 2 To Slides.Count
                    For i = j To 2 Step -1
                        ' Slides are fetched again by position on every step, because MoveTo
                        ' changes which slide sits at each index.
                        Dim slide1 As PowerPoint.Slide = Slides.Item(i)
                        Try
                            Dim shape1 As PowerPoint.Shape = GetNumberShape(slide1)
                            Try
                                Dim frame1 As PowerPoint.TextFrame = shape1.TextFrame
                                Try
                                    Dim range1 As PowerPoint.TextRange = frame1.TextRange
                                    Try
                                        s1 = range1.Text
                                    Finally
                                        If range1 IsNot Nothing Then Marshal.ReleaseComObject(range1)
                                    End Try
                                Finally
                                    If frame1 IsNot Nothing Then Marshal.ReleaseComObject(frame1)
                                End Try
                            Finally
                                If shape1 IsNot Nothing Then Marshal.ReleaseComObject(shape1)
                            End Try

                            Dim slide2 As PowerPoint.Slide = Slides.Item(i - 1)
                            Try
                                Dim shape2 As PowerPoint.Shape = GetNumberShape(slide2)
                                Try
                                    Dim frame2 As PowerPoint.TextFrame = shape2.TextFrame
                                    Try
                                        Dim range2 As PowerPoint.TextRange = frame2.TextRange
                                        Try
                                            s2 = range2.Text
                                        Finally
                                            If range2 IsNot Nothing Then Marshal.ReleaseComObject(range2)
                                        End Try
                                    Finally
                                        If frame2 IsNot Nothing Then Marshal.ReleaseComObject(frame2)
                                    End Try
                                Finally
                                    If shape2 IsNot Nothing Then Marshal.ReleaseComObject(shape2)
                                End Try
                            Finally
                                If slide2 IsNot Nothing Then Marshal.ReleaseComObject(slide2)
                            End Try

                            ' The pattern comes from resources, and Val reads the leading number
                            ' of the first match, so "12" gives 12. n1 belongs to position i and
                            ' n2 to position i-1.
                            Dim rg1 = New Regex(My.Resources.NumberingTextPattern)
                            Dim n1 As Integer = CInt(Val(rg1.Match(s1).Value))
                            Dim n2 As Integer = CInt(Val(rg1.Match(s2).Value))
                            ' Moves slide i one place left when the number in its text is below
                            ' its neighbour's. The slide that was at i-1 then sits at i.
                            If n1 < n2 Then
                                ' Equal numbers are never swapped, so slides with the same number
                                ' keep their relative order. The inner loop does not stop after a
                                ' non-swap; it still compares all the way down to position 2.
                                slide1.MoveTo(i - 1)
                            End If
                            Call System.Windows.Forms.Application.DoEvents()
                        Finally
                            If slide1 IsNot Nothing Then Marshal.ReleaseComObject(slide1)
                        End Try
                    Next
                    Call System.Windows.Forms.Application.DoEvents()
                Next
            Finally
                If Slides IsNot Nothing Then Marshal.ReleaseComObject(Slides)
            End Try
        Finally
            If objPres IsNot Nothing Then Marshal.ReleaseComObject(objPres)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reverses the order by moving each slide, from position 2 to the end, to position 1. For
    ''' A,B,C, moving B gives B,A,C, and then moving C gives C,B,A. With zero or one slide the loop
    ''' does not run.
    ''' </summary>
    Public Sub ReverseOrder()
        Dim objPres = PowerPointApp.ActivePresentation
        Try
            Dim Slides = objPres.Slides
            Try
                Dim SlideDisplayOrder As Integer
                For SlideDisplayOrder = 2 To Slides.Count
                    ' SlideDisplayOrder still points at the next unmoved slide, because each
                    ' MoveTo(1) only shifts the slides that lie before it.
                    Dim objSlide = Slides.Item(SlideDisplayOrder)
                    Try
                        objSlide.MoveTo(1)
                        Call System.Windows.Forms.Application.DoEvents()
                    Finally
                        If objSlide IsNot Nothing Then Marshal.ReleaseComObject(objSlide)
                    End Try
                Next SlideDisplayOrder
            Finally
                If Slides IsNot Nothing Then Marshal.ReleaseComObject(Slides)
            End Try
        Finally
            If objPres IsNot Nothing Then Marshal.ReleaseComObject(objPres)
        End Try
    End Sub

#Region "Not used but needing saving"

    ''' <summary>
    ''' Returns sMin with every occurrence of each character of sSub removed, ignoring case through
    ''' CompareMethod.Text. StrSub("Hello", "lo") removes "l" to give "Heo", then "o" to give "He".
    ''' </summary>
    Public Function StrSub(sMin As String, sSub As String) As String
        Dim i As Long
        StrSub = sMin
        For i = 1 To Len(sSub)
            StrSub = Replace(StrSub, Mid(sSub, i, 1), vbNullString, 1, -1, CompareMethod.Text)
        Next i
    End Function

    ''' <summary>
    ''' Shuffles by making twice as many random single-slide moves as there are slides, each taking
    ''' the slide at one random position to another random position; 5 slides means 10 moves.
    ''' </summary>
    Public Sub RandomizeSlides()
        Dim iSlidesTotal As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim iMovesTotal As Integer
        Dim objPres As PowerPoint.Presentation = PowerPointApp.ActivePresentation
        Try
            Dim slides As PowerPoint.Slides = objPres.Slides
            Try
                iSlidesTotal = slides.Count
                iMovesTotal = 2 * iSlidesTotal
                For k = 1 To iMovesTotal
                    ' Randomize reseeds the generator from the system timer before every move.
                    Randomize()
                    ' Rnd returns a value in [0, 1), so Int(n * Rnd() + 1) falls in 1..n; the "- 1
                    ' + 1" leaves that range unchanged.
                    i = CInt(Int((iSlidesTotal - 1 + 1) * Rnd() + 1))
                    j = CInt(Int((iSlidesTotal - 1 + 1) * Rnd() + 1))
                    Dim slide As PowerPoint.Slide = slides.Item(i)
                    slide.MoveTo(j)
                    Marshal.ReleaseComObject(slide)
                Next k
            Finally
                If slides IsNot Nothing Then Marshal.ReleaseComObject(slides)
            End Try
        Finally
            If objPres IsNot Nothing Then Marshal.ReleaseComObject(objPres)
        End Try
    End Sub

    ''' <summary>
    ''' Returns sPrefix with every occurrence of the resource SlideNumberDesignator replaced by the
    ''' character with code 182. sPrefix itself is not changed despite being ByRef.
    ''' </summary>
    Public Function PrefixSubstitutions(ByRef sPrefix As String) As String
        PrefixSubstitutions = Replace(sPrefix, My.Resources.SlideNumberDesignator, Chr(182))
    End Function

#End Region


#Region "Button Handler"


    ''' <summary>
    ''' After a Yes answer, the numbers are deleted, SetHighNumber is called with 0 and False, and
    ''' UNTouchPresentation runs on the active presentation, in that order. A No answer changes
    ''' nothing. OnDeleteClick repeats the same steps under a different dialog title.
    ''' </summary>
    Public Sub DoDelete()
        If MsgBox(My.Resources.wantstoreverttopreaddinnumbers2, MsgBoxStyle.YesNo, GetHelperValue(1154)) = MsgBoxResult.No Then Exit Sub
        DeleteNumbers()
        SetHighNumber(0, False)
        Dim thisPres = PowerPointApp.ActivePresentation
        Try
            UNTouchPresentation(thisPres)
        Finally
            If thisPres IsNot Nothing Then Marshal.ReleaseComObject(thisPres)
        End Try
    End Sub

#End Region


#Region "ribbon Handlers"
    Private Sub OnSortAscClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean)
        ' The completion message appears only when SortAsc returns True; when SortAsc refuses, it
        ' has already shown its own message.
        If SortAsc() Then Call MsgBox(My.Resources.sort_complete, MsgBoxStyle.Information, GetHelperValue(2930))
    End Sub

    Private Sub OnReverseSortClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean)
        If Not SortAsc() Then Exit Sub 'sort so they are in order, then simply run the reverseorder.
        Call ReverseOrder()
        Call MsgBox(GetHelperValue(4746), MsgBoxStyle.Information, GetHelperValue(2930))
    End Sub

    Private Sub OnRandomizeClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean)
        ' Randomize and reverse-order read no number shapes, so unlike the sort commands they run
        ' on any presentation.
        Call RandomizeSlides()
        Call MsgBox(My.Resources.randomize_complete, MsgBoxStyle.Information, GetHelperValue(2930))
    End Sub

    Private Sub OnReverseOrderClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean)
        Call ReverseOrder()
        Call MsgBox(My.Resources.reverse_complete, MsgBoxStyle.Information, GetHelperValue(2930))
    End Sub

    Private Sub OnBurnerClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles AdxRibbonButton1.OnClick
        LaunchNumberBurnerForm()
    End Sub

    Private Sub OnDeleteClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean)
        If MsgBox(My.Resources.wantstoreverttopreaddinnumbers2, MsgBoxStyle.YesNo, My.Resources.SlideNumbersTitle) = MsgBoxResult.No Then Exit Sub
        DeleteNumbers()
        SetHighNumber(0, False)
        Dim thisPres = PowerPointApp.ActivePresentation
        Try
            UNTouchPresentation(thisPres)
        Finally
            If thisPres IsNot Nothing Then Marshal.ReleaseComObject(thisPres)
        End Try
    End Sub


    Private Sub OnAboutClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles AdxRibbonButtonAbout.OnClick
        'displays version number and about dialog
        Call New About().ShowDialog()
    End Sub
    Private Sub OnHelpClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles AdxRibbonButtonHelp.OnClick
        ShowHelp()
    End Sub


    '---------------
    'Sort submenu on ribbon.  only makes change if selection is made.
    Private Sub OnLicenseCheck(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal option_selected As String, ByVal selectedId As Integer) Handles AdxRibbonGallery1.OnAction
        ' The validation key, the registry path and the value name are all obtained through
        ' GetHelperValue.
        Dim validationKey As String = CStr(GetHelperValue(2020))
        Dim storedLicense As String = String.Empty
        Dim key2 As Microsoft.Win32.RegistryKey = Nothing
        Try
            ' A failure to open the key is swallowed, leaving key2 as Nothing, so it is treated
            ' like a missing key and the first license constructor is used.
            key2 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CStr(GetHelperValue(2184)), False)
        Catch ex As Exception
        End Try
        If key2 IsNot Nothing Then
            Dim valueNames As List(Of String) = New List(Of String)(key2.GetValueNames())
            ' A stored license is assumed only when the named value exists and is of binary kind;
            ' any other kind leaves storedLicense empty.
            If valueNames IsNot Nothing AndAlso valueNames.Count > 0 AndAlso valueNames.IndexOf(CStr(GetHelperValue(2320))) >= 0 AndAlso key2.GetValueKind(CStr(GetHelperValue(2320))) = Microsoft.Win32.RegistryValueKind.Binary Then
                storedLicense = CStr(GetHelperValue(2346))
            End If
            key2.Close()
            key2.Dispose()
        End If

        Dim license As LogicNP.CryptoLicensing.CryptoLicense = Nothing
        ' An empty storedLicense builds the license from a code obtained through GetHelperValue.
        ' Otherwise the license is set to registry storage and loaded before its Status is
        ' checked.
        If String.IsNullOrEmpty(storedLicense) Then
            license = New LogicNP.CryptoLicensing.CryptoLicense(CStr(GetHelperValue(2484)), validationKey)
        Else
            license = New LogicNP.CryptoLicensing.CryptoLicense(LogicNP.CryptoLicensing.LicenseStorageMode.ToRegistry, CStr(GetHelperValue(2362)), validationKey)
            license.Load()
        End If

        If license.Status = LogicNP.CryptoLicensing.LicenseStatus.Valid Then
            ' Ids 0 to 3 run the same steps as the sort, reverse-sort, randomize and reverse-order
            ' handlers; any other id does nothing.
            Select Case selectedId
                Case 0
                    If SortAsc() Then Call MsgBox(My.Resources.sort_complete, MsgBoxStyle.Information, GetHelperValue(2930))
                Case 1
                    If Not SortAsc() Then Exit Sub
                    Call ReverseOrder()
                    Call MsgBox(GetHelperValue(4746), MsgBoxStyle.Information, GetHelperValue(2930))
                Case 2
                    Call RandomizeSlides()
                    Call MsgBox(My.Resources.randomize_complete, MsgBoxStyle.Information, GetHelperValue(2930))
                Case 3
                    Call ReverseOrder()
                    Call MsgBox(My.Resources.reverse_complete, MsgBoxStyle.Information, GetHelperValue(2930))
            End Select
        Else
            ' When the license is not valid, no slide is moved, and the button and gallery
            ' returned by GetRibbonButton and GetGallery are disabled.
            GetRibbonButton.Enabled = False
            GetGallery.Enabled = False
        End If
    End Sub

#End Region

End Class
End Namespace
