Imports System.Reflection
Imports weltaTro
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>
''' The two other numbering dialogs, NumberBurnerNew and the older NumberBurner, driven through
''' their own controls. Each test opens a dialog as LaunchNumberBurnerForm does once its licence
''' check passes (AppInit, then the dialog); open forms are closed afterwards.
''' </summary>
Public Class NumberBurnerTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test and disposes it afterwards, so every
    ''' form a test left open is disposed before the next test starts.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The list is copied first because disposing a form removes it from Application.OpenForms
        ' while the loop is still walking it.
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Dispose()
        Next
    End Sub

    ' ---- helpers ----

    Private Shared Function Open(Of T As {Form, New})(ByVal addin As AddinModule) As T
        ' AppInit runs before the dialog is constructed, in the same order the launcher uses.
        addin.AppInit()
        Dim dlg As New T()
        ' Show raises Load at once; DoEvents then handles posted messages, such as the Shown
        ' event, so the dialog has settled before the test touches its controls.
        dlg.Show()
        Application.DoEvents()
        Return dlg
    End Function

    ''' <summary>Picks the corner and margins (inches) and numbers the slides from the given start.</summary>
    Private Shared Sub Number(ByVal dlg As NumberBurnerNew, ByVal start As Integer, ByVal corner As RadioButton, ByVal dist1 As Decimal, ByVal dist2 As Decimal)
        ' The corner is checked before the margins because switching corners reloads edDist1 and
        ' edDist2 with that corner's own margins (see NewSwitchingCornersKeepsEachCornersMargins),
        ' which would overwrite values set earlier.
        corner.Checked = True
        dlg.edDist1.Value = dist1
        dlg.edDist2.Value = dist2
        dlg.txtStartingSlide.Value = start
        ' PerformClick runs the button's click handler synchronously, so the slides are numbered
        ' when this returns.
        dlg.btnNumber.PerformClick()
    End Sub

    Private Shared Function NumberShape(ByVal addin As AddinModule, ByVal slide As Integer) As PowerPoint.Shape
        ' Uses the same GetNumberShape lookup as NumberTexts, so position and font are checked on
        ' the very shape whose text the other tests read.
        Return addin.GetNumberShape(addin.PowerPointApp.ActivePresentation.Slides(slide))
    End Function

    ''' <summary>Collapses the panel as a click on its header does.</summary>
    Private Shared Sub Collapse(ByVal panel As ExpandablePanel)
        ' The header is taken to be the panel's only child that is not PanelControls; First throws
        ' if there is no such child.
        Dim header As Control = panel.Controls.Cast(Of Control)().First(Function(c) c IsNot panel.PanelControls)
        ' OnClick is protected, so it is called through reflection; the header's click handler
        ' then toggles the panel just as a mouse click would.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(header, {EventArgs.Empty})
    End Sub

    ' ---- NumberBurnerNew ----

    <Fact>
    Public Sub NewNumbersEverySlideAndMovesToUpdate()
        Dim addin = LoadAddin(3)
        Dim dlg = Open(Of NumberBurnerNew)(addin)
        dlg.txtPrefix.Text = "S-"
        dlg.txtSuffix.Text = "."
        ' Start 4 with prefix "S-" and suffix "." on three slides gives S-4., S-5. and S-6.
        Number(dlg, 4, dlg.AlignControl1.rbButtomRight, 0.5D, 0.5D)

        Assert.Equal({"S-4.", "S-5.", "S-6."}, NumberTexts(addin))
        ' The start number comes back as a Long, hence 4L.
        Assert.Equal(4L, addin.GetStartNumber())
        Assert.True(addin.HasBeenTouched())
        Assert.Same(dlg.TabPageUpdate, dlg.TabControl1.SelectedTab)
    End Sub

    <Fact>
    Public Sub NewUpdateNumbersNewSlidesAndRecoloursAndMovesAllKeepingTheirFont()
        Dim addin = LoadAddin(2)
        Dim first = Open(Of NumberBurnerNew)(addin)
        ' Only the first pass sets size 20; the second dialog never touches the size, so 20 on
        ' every slide shows the font is kept through the update.
        first.comboFontSize.Text = "20"
        Number(first, 1, first.AlignControl1.rbButtomRight, 0.5D, 0.5D)
        first.Close()
        ' A third slide is added after numbering, so the update must give it a number it did not
        ' have before.
        addin.PowerPointApp.ActivePresentation.Slides.Add(3)
        Dim dlg = Open(Of NumberBurnerNew)(addin)
        dlg.btnColor.BackColor = Color.Green
        dlg.AlignControl1.rbTopLeft.Checked = True
        dlg.edDist1.Value = 1D
        dlg.edDist2.Value = 1D
        ' The update is expected to number the new slide and recolour and move all three shapes.
        dlg.btnReNumber.PerformClick()

        Assert.Equal({"1", "2", "3"}, NumberTexts(addin))
        For i As Integer = 1 To 3
            Dim shape = NumberShape(addin, i)
            Assert.Equal(ColorTranslator.ToOle(Color.Green), shape.TextFrame.TextRange.Font.Color.RGB)
            Assert.Equal(20.0!, shape.TextFrame.TextRange.Font.Size)
            ' A one-inch margin is 72 points, so with the top-left corner each shape sits at Left
            ' = Top = 72.
            Assert.Equal(72.0!, shape.Left)
            Assert.Equal(72.0!, shape.Top)
        Next
    End Sub

    ''' <summary>
    ''' Runs once with Yes and once with No for the confirmation box.
    ''' </summary>
    <Theory>
    <InlineData(DialogResult.Yes)>
    <InlineData(DialogResult.No)>
    Public Sub NewDeleteAsksAndOnlyYesClearsNumbers(ByVal answer As DialogResult)
        Dim addin = LoadAddin(2)
        Dim dlg = Open(Of NumberBurnerNew)(addin)
        Number(dlg, 1, dlg.AlignControl1.rbButtomRight, 0.5D, 0.5D)
        ' Assert.Single checks that exactly one message box was shown and answered.
        Assert.Single(Answering(answer, AddressOf dlg.btnDelete.PerformClick))
        Assert.Equal(If(answer = DialogResult.Yes, {"", ""}, {"1", "2"}), NumberTexts(addin))
        ' After Yes the presentation is no longer reported as touched; after No it still is.
        Assert.Equal(answer = DialogResult.No, addin.HasBeenTouched())
    End Sub

    <Fact>
    Public Sub NewStoresFontCornerAndMarginsAsTags()
        Dim addin = LoadAddin(1)
        Dim dlg = Open(Of NumberBurnerNew)(addin)
        ' The last installed family is used, so the stored name differs from the dialog's starting
        ' font.
        Dim family = FontFamily.Families.Last().Name
        ' The font list draws its edit area with index -1 while no item is selected.
        Using bitmap As New Bitmap(100, 20), g = Graphics.FromImage(bitmap)
            ' Drawing is invoked for index -1, the edit area with nothing selected, and for index
            ' 0; neither call may throw.
            For Each index In {-1, 0}
                GetType(ComboBox).GetMethod("OnDrawItem", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg.comboFonts, {New DrawItemEventArgs(g, dlg.Font, New Rectangle(0, 0, 100, 20), index, DrawItemState.None)})
            Next
        End Using
        dlg.comboFonts.Text = family
        dlg.comboFontSize.Text = "20"
        dlg.btnBold.Checked = True
        Number(dlg, 1, dlg.AlignControl1.rbTopRight, 0.3D, 0.7D)

        ' GetFontName returns the whole font as a string that FontConverter can parse, carrying
        ' family, size and style together.
        Dim font = CType(New FontConverter().ConvertFromInvariantString(addin.GetFontName()), Font)
        Assert.Equal(family, font.Name)
        Assert.Equal(20.0!, font.Size)
        Assert.Equal(FontStyle.Bold, font.Style)
        Assert.Equal(AlignState.TopRight, CType(addin.GetShapeAlign(), AlignState))
        ' For the top-right corner, edDist1 is the distance from the right edge and edDist2 the
        ' distance from the top.
        Assert.Equal(0.3D, addin.GetIndentTopRight_Right())
        Assert.Equal(0.7D, addin.GetIndentTopRight_Top())
    End Sub

    <Fact>
    Public Sub NewReadsFontCornerAndMarginsBackWhenOpenedAgain()
        Dim addin = LoadAddin(1)
        Dim first = Open(Of NumberBurnerNew)(addin)
        Dim family = FontFamily.Families.Last().Name
        first.comboFonts.Text = family
        first.comboFontSize.Text = "20"
        first.btnItalic.Checked = True
        Number(first, 1, first.AlignControl1.rbButtomLeft, 0.4D, 0.6D)
        first.Close()

        ' The second dialog starts fresh and must read font, corner and margins back from what the
        ' first one stored.
        Dim dlg = Open(Of NumberBurnerNew)(addin)
        Assert.Equal(family, dlg.comboFonts.Text)
        Assert.Equal("20", dlg.comboFontSize.Text)
        Assert.True(dlg.btnItalic.Checked)
        ' Only italic was chosen, so bold must come back unchecked.
        Assert.False(dlg.btnBold.Checked)
        Assert.Equal(AlignState.BottomLeft, dlg.AlignControl1.GetAlignState())
        Assert.Equal(0.4D, dlg.edDist1.Value)
        Assert.Equal(0.6D, dlg.edDist2.Value)
    End Sub

    <Fact>
    Public Sub NewCollapsedPanelsShowTheirSummaries()
        Dim addin = LoadAddin(1)
        Dim dlg = Open(Of NumberBurnerNew)(addin)
        dlg.comboFonts.Text = "Fam"
        dlg.comboFontSize.Text = "14"
        dlg.btnBold.Checked = True
        dlg.AlignControl1.rbTopLeft.Checked = True
        dlg.edDist1.Value = 0.3D
        dlg.edDist2.Value = 0.5D

        ' Collapsing both panels switches them to their one-line summaries.
        Collapse(dlg.ExpPanelTextOptions)
        Collapse(dlg.ExpPanelAlignment)
        Assert.True(dlg.ExpPanelTextOptions.ShowDescription)
        Assert.StartsWith("Fam, 14 pt, Bold", dlg.ExpPanelTextOptions.Description)
        Assert.True(dlg.ExpPanelAlignment.ShowDescription)
        ' For top-left, the summary names edDist2 (0.5) as the distance from the top and edDist1
        ' (0.3) as the distance from the left; the values go through String.Format, so the decimal
        ' separator follows the current culture.
        Assert.Equal(String.Format("{0} in from top, {1} in from left", 0.5D, 0.3D), dlg.ExpPanelAlignment.Description)

        ' A second click expands the panel again and hides the summary.
        Collapse(dlg.ExpPanelAlignment)
        Assert.False(dlg.ExpPanelAlignment.ShowDescription)
    End Sub

    ' ---- NumberBurnerNew rules ----

    <Fact>
    Public Sub NewTypedStartKeepsItsDigitsAndMarginItsFraction()
        Dim addin = LoadAddin(3)
        Dim dlg = Open(Of NumberBurnerNew)(addin)
        dlg.AlignControl1.rbTopLeft.Checked = True
        ' Text is typed into the spinner's inner TextBox, not set through Value, so the leading
        ' zeros reach the dialog.
        dlg.txtStartingSlide.Controls.OfType(Of TextBox)().Single().Text = "007"
        For i As Integer = 1 To 5
            ' Five up steps are expected to leave the margin at 0.5, so each step is a tenth of an
            ' inch.
            dlg.edDist1.UpButton()
        Next
        dlg.btnNumber.PerformClick()

        ' "007" keeps its three digits as it counts up: 007, 008, 009.
        Assert.Equal({"007", "008", "009"}, NumberTexts(addin))
        Assert.Equal("0.5", dlg.edDist1.Text)
        ' 0.5 inch from the left is 0.5 × 72 = 36 points.
        Assert.Equal(36.0!, NumberShape(addin, 1).Left)
    End Sub

    <Fact>
    Public Sub NewBoldAndItalicReachTheNumbers()
        Dim addin = LoadAddin(1)
        Dim dlg = Open(Of NumberBurnerNew)(addin)
        dlg.btnBold.Checked = True
        dlg.btnItalic.Checked = True
        Number(dlg, 1, dlg.AlignControl1.rbButtomRight, 0.5D, 0.5D)
        Dim font = NumberShape(addin, 1).TextFrame.TextRange.Font
        Assert.Equal(Microsoft.Office.Core.MsoTriState.msoTrue, font.Bold)
        Assert.Equal(Microsoft.Office.Core.MsoTriState.msoTrue, font.Italic)
    End Sub

    <Fact>
    Public Sub NewZeroStartIsRefusedAndChangesNothing()
        Dim addin = LoadAddin(2)
        Dim dlg = Open(Of NumberBurnerNew)(addin)
        ' A start of 0 is refused with one message box, answered here with OK.
        Dim shown = Answering(DialogResult.OK, Sub() Number(dlg, 0, dlg.AlignControl1.rbTopLeft, 1D, 1D))
        Assert.Single(shown)
        Assert.Equal({"", ""}, NumberTexts(addin))
        ' Nothing is stored on refusal: the font name stays "" and GetShapeAlign still gives 4,
        ' the same value it gives before any numbering.
        Assert.Equal("", addin.GetFontName())
        Assert.Equal(4, addin.GetShapeAlign())
        ' The dialog stays on the Numbers tab instead of moving on to Update.
        Assert.Same(dlg.TabPageNumbers, dlg.TabControl1.SelectedTab)
    End Sub

    <Fact>
    Public Sub NewPlacesNumbersInTheChosenCornerByPageSetupAndMargins()
        Dim addin = LoadAddin(1)
        Dim page = addin.PowerPointApp.ActivePresentation.PageSetup
        Dim dlg = Open(Of NumberBurnerNew)(addin)
        Number(dlg, 1, dlg.AlignControl1.rbTopLeft, 0.5D, 1.5D)
        Dim shape = NumberShape(addin, 1)
        ' Top-left with margins 0.5 and 1.5 inches gives Left = 36 and Top = 1.5 × 72 = 108
        ' points.
        Assert.Equal(36.0!, shape.Left)
        Assert.Equal(108.0!, shape.Top)

        ' The numbers are deleted (answering Yes) so the second pass starts on a slide with no
        ' number.
        Answering(DialogResult.Yes, AddressOf dlg.btnDelete.PerformClick)
        Number(dlg, 1, dlg.AlignControl1.rbButtomCenter, 0.5D, 1.5D)
        shape = NumberShape(addin, 1)
        ' Bottom-centre ignores the first margin horizontally and centres the shape on the slide
        ' width.
        Assert.Equal((page.SlideWidth - shape.Width) / 2, shape.Left)
        ' The second margin becomes the distance from the bottom edge: SlideHeight − Height − 108.
        Assert.Equal(page.SlideHeight - shape.Height - 108.0!, shape.Top)
    End Sub

    <Fact>
    Public Sub NewSwitchingCornersKeepsEachCornersMargins()
        Dim addin = LoadAddin(1)
        Dim dlg = Open(Of NumberBurnerNew)(addin)
        dlg.AlignControl1.rbTopLeft.Checked = True
        dlg.edDist1.Value = 0.2D
        dlg.edDist2.Value = 0.8D
        dlg.AlignControl1.rbTopRight.Checked = True
        ' A corner never given margins shows 0 in both boxes.
        Assert.Equal(0D, dlg.edDist1.Value)
        Assert.Equal(0D, dlg.edDist2.Value)
        ' The first margin's label follows the corner's side: "R" for a right corner, "L" for a
        ' left one.
        Assert.Equal("R", dlg.lblDist1.Text)

        dlg.AlignControl1.rbTopLeft.Checked = True
        Assert.Equal(0.2D, dlg.edDist1.Value)
        Assert.Equal(0.8D, dlg.edDist2.Value)
        Assert.Equal("L", dlg.lblDist1.Text)
    End Sub

    ' ---- NumberBurner ----

    <Fact>
    Public Sub OldNumbersEverySlideAndMovesToUpdate()
        Dim addin = LoadAddin(3)
        ' The older dialog is numbered without choosing a corner or margins.
        Dim dlg = Open(Of NumberBurner)(addin)
        dlg.txtPrefix.Text = "P"
        dlg.txtStartingSlide.Value = 2
        dlg.btnNumber.PerformClick()

        ' Prefix "P" with start 2 on three slides gives P2, P3 and P4.
        Assert.Equal({"P2", "P3", "P4"}, NumberTexts(addin))
        Assert.Equal(2L, addin.GetStartNumber())
        Assert.True(addin.HasBeenTouched())
        Assert.Same(dlg.TabPageUpdate, dlg.TabControl1.SelectedTab)
    End Sub

    <Fact>
    Public Sub OldUpdateNumbersNewSlides()
        Dim addin = LoadAddin(2)
        Dim dlg = Open(Of NumberBurner)(addin)
        dlg.txtStartingSlide.Value = 1
        dlg.btnNumber.PerformClick()
        addin.PowerPointApp.ActivePresentation.Slides.Add(3)
        ' In this dialog the colour is read from txtFontColor2's BackColor.
        dlg.txtFontColor2.BackColor = Color.Green
        dlg.btnReNumber.PerformClick()
        Assert.Equal({"1", "2"}, NumberTexts(addin).Take(2))
        ' Only the third number is checked as non-empty; its exact text is not asserted.
        Assert.NotEqual("", NumberTexts(addin)(2))
        Assert.Equal(ColorTranslator.ToOle(Color.Green), NumberShape(addin, 1).TextFrame.TextRange.Font.Color.RGB)
    End Sub

    <Theory>
    <InlineData(DialogResult.Yes)>
    <InlineData(DialogResult.No)>
    Public Sub OldDeleteAsksAndOnlyYesClearsNumbers(ByVal answer As DialogResult)
        Dim addin = LoadAddin(2)
        Dim dlg = Open(Of NumberBurner)(addin)
        dlg.txtStartingSlide.Value = 1
        dlg.btnNumber.PerformClick()
        Assert.Single(Answering(answer, AddressOf dlg.btnDelete.PerformClick))
        ' As in the newer dialog, only Yes removes the numbers.
        Assert.Equal(If(answer = DialogResult.Yes, {"", ""}, {"1", "2"}), NumberTexts(addin))
        Assert.Equal(answer = DialogResult.No, addin.HasBeenTouched())
    End Sub

End Class
