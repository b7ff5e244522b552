Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Public Class AddinModuleTests

    ''' <summary>Loads the add-in on the slides and numbers them from 1, as the numbering dialog does.</summary>
    Private Function Numbered(ByVal slides As Integer) As weltaTro.AddinModule
        ' The order matters. AppInit runs before AddNewNumbers, and TouchPresentation marks the
        ' presentation afterwards; DeleteNumbersClearsNumbersAndTouchState relies on that mark
        ' when it expects HasBeenTouched to start as True.
        Dim addin = LoadAddin(slides)
        addin.AppInit()
        addin.AddNewNumbers()
        addin.TouchPresentation(addin.PowerPointApp.ActivePresentation)
        Return addin
    End Function

    Private Function Slide(ByVal addin As weltaTro.AddinModule, ByVal index As Integer) As PowerPoint.Slide
        ' Slides are indexed from 1, as in PowerPoint, so Slide(addin, 1) is the first slide.
        Return addin.PowerPointApp.ActivePresentation.Slides(index)
    End Function

    <Fact>
    Public Sub StartupBuildsRibbonAndLicenceCheckDisablesNumbering()
        ' A freshly loaded add-in has the licence check refuse numbering. Both numbering controls
        ' end up disabled, About stays usable, and the gallery still holds its four items.
        Dim addin = LoadAddin(3)
        Assert.Equal(4, addin.AdxRibbonGallery1.Items.Count)
        Assert.False(addin.AdxRibbonButton1.Enabled)
        Assert.False(addin.AdxRibbonGallery1.Enabled)
        Assert.True(addin.AdxRibbonButtonAbout.Enabled)
    End Sub

    <Fact>
    Public Sub NumberButtonAndGalleryAreRefusedByTheLicenceCheck()
        Dim addin = Numbered(3)
        ' Moving slide 1 to the end gives the order 2, 3, 1, so any sort run by the gallery would
        ' show up. The unchanged {"2", "3", "1"} at the end proves the action was refused.
        Slide(addin, 1).MoveTo(3)
        ' The button is re-enabled by hand to prove the click handler repeats the licence check
        ' itself: no dialog is created and the button is disabled again.
        addin.AdxRibbonButton1.Enabled = True
        addin.AdxRibbonButton1.PerformClick()
        Assert.Null(addin.frmbt_NumberBurner)
        Assert.False(addin.AdxRibbonButton1.Enabled)

        addin.AdxRibbonGallery1.Enabled = True
        addin.AdxRibbonGallery1.PerformAction(0)
        Assert.Equal({"2", "3", "1"}, NumberTexts(addin))
        Assert.False(addin.AdxRibbonGallery1.Enabled)
    End Sub

    <Fact>
    Public Sub AddNewNumbersGivesEverySlideOneTaggedNumber()
        Dim addin = LoadAddin(3)
        addin.AppInit()
        addin.SetNumberPrefix("S#")
        addin.SetNumberSuffix(".")
        addin.NumberParms.NumberLength = 2
        addin.AddNewNumbers()

        ' The "#" typed in the prefix is expected back as Chr(182), and NumberLength 2 pads with
        ' zeros: slide 1 becomes "S", Chr(182), "01", then the suffix ".".
        Assert.Equal({"S" & Chr(182) & "01.", "S" & Chr(182) & "02.", "S" & Chr(182) & "03."}, NumberTexts(addin))
        ' After numbers 1 to 3 are written the high number reads 4.
        Assert.Equal(4, addin.GetHighNumber())
        For i As Integer = 1 To 3
            Dim shapes = Slide(addin, i).Shapes
            Assert.Equal(1, shapes.Count)
            ' Each slide holds exactly one shape, carrying the number-shape tag name and value;
            ' that tag is what marks a shape as one of the add-in's numbers.
            Assert.Equal(weltaTro.Consts.sSlideNumberShapeTagValue, shapes(1).Tags(weltaTro.Consts.sSlideNumberShapeTagName))
        Next
    End Sub

    <Fact>
    Public Sub UpdateGivesUnnumberedSlidesTheNextFreeNumbersAsNumberWritesThem()
        Dim addin = LoadAddin(5)
        addin.AppInit()
        addin.SetNumberPrefix("S#")
        addin.AddNewNumbers()
        Dim pres = addin.PowerPointApp.ActivePresentation
        ' Two slides are added after numbering, so the update has slides 6 and 7 to fill.
        pres.Slides.Add(6)
        pres.Slides.Add(7)
        addin.UpdateSlideNumbers()
        Dim s = "S" & Chr(182)
        Assert.Equal({s & "1", s & "2", s & "3", s & "4", s & "5", s & "6", s & "7"}, NumberTexts(addin))

        ' Deleting slide 3's number shape leaves it unnumbered. The update then gives it 8, the
        ' next free number, instead of reusing 3, and the high number moves on to 9.
        addin.GetNumberShape(Slide(addin, 3)).Delete()
        addin.UpdateSlideNumbers()
        ' NumberTexts is indexed from 0 here, so (2) is slide 3.
        Assert.Equal(s & "8", NumberTexts(addin)(2))
        Assert.Equal(9L, addin.GetHighNumber())
    End Sub

    <Fact>
    Public Sub DeleteNumbersClearsNumbersAndTouchState()
        Dim addin = Numbered(2)
        ' Numbered touched the presentation. DeleteNumbers must undo that as well as clear every
        ' number text and reset the high number to 0.
        Assert.True(addin.HasBeenTouched())
        addin.DeleteNumbers()
        Assert.Equal({"", ""}, NumberTexts(addin))
        Assert.False(addin.HasBeenTouched())
        Assert.Equal(0, addin.GetHighNumber())
    End Sub

    <Fact>
    Public Sub DoDeleteAsksFirstAndOnlyYesDeletes()
        Dim addin = Numbered(2)
        ' Answering supplies the given reply to the question, and shown collects the messages
        ' displayed. Answering No leaves both numbers in place.
        Dim shown = Answering(DialogResult.No, Sub() addin.DoDelete())
        Assert.Single(shown)
        Assert.Equal({"1", "2"}, NumberTexts(addin))

        Answering(DialogResult.Yes, Sub() addin.DoDelete())
        Assert.Equal({"", ""}, NumberTexts(addin))
        Assert.False(addin.HasBeenTouched())
    End Sub

    <Fact>
    Public Sub ReformatCopiesTheSelectedNumbersFormatToAll()
        Dim addin = Numbered(3)
        ' Slide 2's number is the model. Its size (30) and bold (-1, msoTrue) must reach all three
        ' numbers once it is selected, and the size must also be stored in the shape parameters.
        Dim model = addin.GetNumberShape(Slide(addin, 2))
        model.TextFrame.TextRange.Font.Size = 30
        model.TextFrame.TextRange.Font.Bold = -1
        addin.PowerPointApp.ActiveWindow.Selection.SetShapes(model)
        addin.ReformatSlides()
        For i As Integer = 1 To 3
            Dim font = addin.GetNumberShape(Slide(addin, i)).TextFrame.TextRange.Font
            Assert.Equal(30, CInt(font.Size))
            Assert.Equal(-1, CInt(font.Bold))
        Next
        Assert.Equal(30, addin.GetShapeParams().FontSize)
    End Sub

    <Fact>
    Public Sub ReformatWithoutASelectedNumberOnlyWarns()
        Dim addin = Numbered(2)
        ' The selection is a plain text box without the number tag, so ReformatSlides finds no
        ' model and only shows the warning.
        addin.PowerPointApp.ActiveWindow.Selection.SetShapes(Slide(addin, 1).Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 0, 0, 10, 10))
        Dim shown = Answering(DialogResult.OK, Sub() addin.ReformatSlides())
        Assert.Equal({"No selected slide numbers to reformat from"}, shown)
    End Sub

    <Fact>
    Public Sub RecolorGivesNumbersOfTheOldColourTheNewOne()
        Dim addin = Numbered(3)
        ' And &HFFFFFF keeps the low 24 bits and drops the alpha byte of the stored ARGB colour.
        Dim oldColor As Integer = addin.GetNumberColor() And &HFFFFFF
        ' Slide 3 is given a different colour first, so only slides 1 and 2, still in the old
        ' colour, take the new red. That red is compared as the OLE value that
        ' ColorTranslator.ToOle produces.
        addin.GetNumberShape(Slide(addin, 3)).TextFrame.TextRange.Font.Color.RGB = &H123456
        addin.SetNumberColor(Color.Red.ToArgb)
        addin.RecolorSlideNumbers(oldColor)

        Assert.Equal(ColorTranslator.ToOle(Color.Red), addin.GetNumberShape(Slide(addin, 1)).TextFrame.TextRange.Font.Color.RGB)
        Assert.Equal(ColorTranslator.ToOle(Color.Red), addin.GetNumberShape(Slide(addin, 2)).TextFrame.TextRange.Font.Color.RGB)
        Assert.Equal(&H123456, addin.GetNumberShape(Slide(addin, 3)).TextFrame.TextRange.Font.Color.RGB)
    End Sub

    <Fact>
    Public Sub FindDuplicatesKeepsEverySlideWhoseNumberRepeats()
        Dim addin = Numbered(4)
        ' Slide 4's text is set to "2", repeating slide 2. Both slides are reported, keyed by
        ' slide index with the shared text as value; writing "4" back leaves no duplicates.
        addin.GetNumberShape(Slide(addin, 4)).TextFrame.TextRange.Text = "2"
        Dim duplicates = addin.FindDuplicates()
        Assert.Equal({2, 4}, duplicates.Keys.ToArray())
        Assert.All(duplicates.Values, Sub(text) Assert.Equal("2", text))
        addin.GetNumberShape(Slide(addin, 4)).TextFrame.TextRange.Text = "4"
        Assert.Empty(addin.FindDuplicates())
    End Sub

    <Fact>
    Public Sub PresentationSettingsHaveDefaultsAndRoundTrip()
        Dim addin = LoadAddin(1)
        ' These are the values read from a presentation that has never stored settings: start 1,
        ' high 0, colour (153, 180, 209), alignment 4, length 0 and indent 0.
        Assert.Equal(1L, addin.GetStartNumber())
        Assert.Equal(0L, addin.GetHighNumber())
        Assert.Equal(Color.FromArgb(153, 180, 209).ToArgb, addin.GetNumberColor())
        Assert.Equal(4, addin.GetShapeAlign())
        Assert.Equal(0, addin.GetNumberLenght())
        Assert.Equal(0D, addin.GetIndentBottomRight_Right())

        addin.SetStartNumber(7)
        addin.SetShapeAlign(2)
        addin.SetIndentBottomRight_Right(1.5D)
        Assert.Equal(7L, addin.GetStartNumber())
        Assert.Equal(2, addin.GetShapeAlign())
        Assert.Equal(1.5D, addin.GetIndentBottomRight_Right())
        ' With True as the second argument, the start reads 1 afterwards rather than 7.
        addin.SetStartNumber(7, True)
        Assert.Equal(1L, addin.GetStartNumber())

        ' Stored settings that cannot be read fall back to the presentation's defaults.
        addin.SetValue(weltaTro.Consts.sShapeParams, "{not json")
        ' 710 is the default left position the unreadable JSON falls back to.
        Assert.Equal(710.0F, addin.GetShapeParams().TextBoxLeft)
    End Sub

    <Fact>
    Public Sub SortAscendingIsRefusedWhileASlideHasNoNumber()
        Dim addin = Numbered(3)
        ' Slide 2 loses its number and slide 1 moves to the end, giving the texts "", "3", "1".
        ' SortAsc must return False, show one message, and leave that order as it was.
        addin.GetNumberShape(Slide(addin, 2)).Delete()
        Slide(addin, 1).MoveTo(3)
        Dim result As Boolean = True
        Dim shown = Answering(DialogResult.OK, Sub() result = addin.SortAsc())
        Assert.False(result)
        Assert.Single(shown)
        Assert.Equal({"", "3", "1"}, NumberTexts(addin))
    End Sub

    <Fact>
    Public Sub SortReverseAndRandomizeReorderSlides()
        Dim addin = LoadAddin(5)
        addin.AppInit()
        addin.SetNumberPrefix("P-")
        addin.SetNumberSuffix(" /")
        ' With the high number set to 7, AddNewNumbers writes 8 to 12 on the five slides.
        addin.SetHighNumber(7)
        addin.AddNewNumbers()
        ' The two moves reorder A(8) B(9) C(10) D(11) E(12) first into B C D E A, then into C D E
        ' B A. SortAsc must bring back 8 to 12.
        Slide(addin, 1).MoveTo(5)
        Slide(addin, 1).MoveTo(4)
        Dim sorted = {"P-8 /", "P-9 /", "P-10 /", "P-11 /", "P-12 /"}
        Assert.True(addin.SortAsc())
        Assert.Equal(sorted, NumberTexts(addin))
        addin.ReverseOrder()
        Assert.Equal(sorted.Reverse(), NumberTexts(addin))
        addin.RandomizeSlides()
        ' The random order is not checked, only that the same five texts remain; both sides are
        ' sorted as strings before comparing.
        Assert.Equal(sorted.OrderBy(Function(t) t), NumberTexts(addin).OrderBy(Function(t) t))
    End Sub

End Class
