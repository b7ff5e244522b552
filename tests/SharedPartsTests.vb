Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Core
Imports weltaTro
Imports weltaTro.CustomControls
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>
''' The parts shared with the sister products: shape parameters, TOC lines,
''' search-filter settings, movie names, colours and the custom controls.
''' </summary>
Public Class SharedPartsTests

    Private Shared Function NewSlide() As PowerPoint.Slide
        ' Each call builds a new application and presentation and adds slide 1, so no test shares
        ' a slide with another.
        Return New PowerPoint.Application().Presentations.Add().Slides.Add(1)
    End Function

    Private Shared Function AddBox(ByVal slide As PowerPoint.Slide) As PowerPoint.Shape
        ' A horizontal 50 × 50 point text box at the slide origin, used as a plain target.
        Return slide.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, 0, 0, 50, 50)
    End Function

    ''' <summary>Calls a protected handler (OnClick, OnCellClick ...), as a user's click or key would.</summary>
    Private Shared Sub Raise(ByVal target As Object, ByVal handler As String, ByVal e As EventArgs)
        ' The method is found by name and by the exact runtime type of e, so an overload such as
        ' OnMouseClick(MouseEventArgs) is picked out from others of the same name.
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    Private Shared Function Pixel(ByVal control As Control, ByVal x As Integer, ByVal y As Integer) As Integer
        Using bitmap As New Bitmap(control.Width, control.Height)
            control.DrawToBitmap(bitmap, New Rectangle(Point.Empty, control.Size))
            ' The pixel is returned as an ARGB integer because Color equality also compares names,
            ' so Color.Red would not equal the same colour read from a bitmap.
            Return bitmap.GetPixel(x, y).ToArgb()
        End Using
    End Function

#Region "Colours, movie names, bookmarks"

    <Fact>
    Public Sub ColourCodesSplitIntoRedGreenBlue()
        Dim protocol As New ProtocolColor(&HFF8040)
        ' &HFF8040 splits with red in the low byte, as in the OLE colours Office uses: red &H40,
        ' green &H80, blue &HFF.
        Assert.Equal({&H40, &H80, &HFF}, {protocol.red, protocol.green, protocol.blue})
        Dim citation As New CitationColor(&HFF, "quote")
        Assert.Equal({&HFF, 0, 0}, {citation.red, citation.green, citation.blue})
    End Sub

    <Fact>
    Public Sub MovieNameBuildsNamesFromAFileAndFromAString()
        Dim fromFile As New MovieName(New FileInfo("Intro Clip 01.mp4"))
        ' The full file name, extension included, follows the "BT_Movie_" prefix.
        Assert.Equal("BT_Movie_Intro Clip 01.mp4", fromFile.movieName)
        ' The trailing number and the extension are dropped: "Intro Clip".
        Assert.Equal("Intro Clip", fromFile.movieNameNoNumber)
        ' Spaces and the extension are removed but the number stays, and a file without an
        ' extension gives the same string.
        Assert.Equal("BT_Movie_IntroClip01", fromFile.movieString)
        Assert.Equal("BT_Movie_IntroClip01", New MovieName(New FileInfo("Intro Clip 01")).movieString)

        ' A first part "_" marks a disabled clip and is left out of the name.
        Dim fromString As New MovieName("_ My.Clip 02 3")
        Assert.Equal("BT_Movie_My.Clip 02 3", fromString.movieName)
        ' Here the dot becomes "_" and the numbers "02" and "3" are dropped, giving
        ' "BT_Movie_My_Clip".
        Assert.Equal("BT_Movie_My_Clip", fromString.movieString)
        Assert.Equal("My.Clip", fromString.movieNameNoNumber)
    End Sub

    <Fact>
    Public Sub BookmarkCopiesAndResetsToItsDefault()
        Dim original As New Bookmark With {.name = "A1", .refersTo = "Now", .defaultText = "Default", .foundLink = True}
        Dim copy = original.copyBookmark()
        ' copyBookmark returns a separate object carrying all four fields.
        Assert.NotSame(original, copy)
        Assert.Equal({"A1", "Now", "Default", "True"}, {copy.name, copy.refersTo, copy.defaultText, CStr(copy.foundLink)})
        ' resetRefersto sets refersTo back to defaultText on the copy only; the original keeps
        ' "Now".
        copy.resetRefersto()
        Assert.Equal("Default", copy.refersTo)
        Assert.Equal("Now", original.refersTo)
    End Sub

#End Region

#Region "Shape parameters"

    <Fact>
    Public Sub ShapeParamsPickedUpFromATextBoxRoundTripThroughTheTagAndApply()
        Dim slide = NewSlide()
        Dim source = slide.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, 10, 20, 300, 40)
        With source.TextFrame.TextRange.Font
            ' 10.5 pt is chosen so the test can show how a fractional size is stored; &HFF is red
            ' in OLE order.
            .Name = "Arial" : .Size = 10.5F : .Bold = MsoTriState.msoTrue : .Color.RGB = &HFF
        End With
        source.TextFrame.MarginLeft = 2
        source.Fill.ForeColor.RGB = &HFF00
        ' The gradient is applied after the fore colour is set, so it keeps green as its first
        ' colour.
        source.Fill.TwoColorGradient(1, 2)
        With source.TextFrame2.TextRange.Font
            ' Underline and shadow live only on TextFrame2, so they are set there.
            .UnderlineStyle = 3 : .UnderlineColor.RGB = &HFF0000
            .Shadow.OffsetX = 3 : .Shadow.Visible = MsoTriState.msoTrue : .Shadow.ForeColor.RGB = &H808080
        End With

        Dim picked As New ShapeParams(Nothing)
        picked.PickUpParams(source)
        Assert.Equal(Color.Red.ToArgb(), picked.FontColor)
        ' FontSize is an integer, so the 10.5 pt font is held as 10.
        Assert.Equal(10, picked.FontSize)
        Dim tags = slide.Shapes(1).Tags
        tags.Add(Consts.sShapeParams, picked.Serialize())
        ' The parameters go through the shape tag as a string and back, and the result must
        ' compare equal with the = operator.
        Dim stored = ShapeParams.Deserialize(tags(Consts.sShapeParams))
        Assert.True(stored = picked)

        Dim target = AddBox(slide)
        stored.ApplyParams(target)
        ' Position and size come from the source, replacing the 50 × 50 box at the origin.
        Assert.Equal({10.0F, 20.0F, 300.0F, 40.0F}, {target.Left, target.Top, target.Width, target.Height})
        With target.TextFrame.TextRange.Font
            ' Bold reads "-1", the numeric value of msoTrue; the size applied is the stored 10,
            ' not 10.5.
            Assert.Equal({"Arial", "10", "-1", CStr(&HFF)}, {.Name, CStr(.Size), CStr(CInt(.Bold)), CStr(.Color.RGB)})
        End With
        Assert.Equal(2.0F, target.TextFrame.MarginLeft)
        Assert.Equal(MsoFillType.msoFillGradient, target.Fill.Type)
        Assert.Equal(MsoGradientColorType.msoGradientTwoColors, target.Fill.GradientColorType)
        Assert.Equal(&HFF00, target.Fill.ForeColor.RGB)
        With target.TextFrame2.TextRange.Font
            Assert.Equal({3, &HFF0000}, {.UnderlineStyle, .UnderlineColor.RGB})
            Assert.Equal(3.0F, .Shadow.OffsetX)
            Assert.Equal(MsoTriState.msoTrue, .Shadow.Visible)
            Assert.Equal(&H808080, .Shadow.ForeColor.RGB)
        End With
        ' Changing the font name alone makes the two unequal, so the comparison covers FontName.
        stored.FontName = "Verdana"
        Assert.True(stored <> picked)
    End Sub

    <Fact>
    Public Sub ShapeParamsTouchOnlyPositionSizeAndFillOfOtherShapes()
        Dim placeholder = NewSlide().Shapes(1)
        ' Shape 1 of a new slide is not a text box, which is the case this test covers.
        Assert.NotEqual(MsoShapeType.msoTextBox, placeholder.Type)
        placeholder.Left = 5
        placeholder.Fill.Patterned(3)
        Dim params As New ShapeParams(Nothing) With {.FontName = "Arial"}
        params.PickUpParams(placeholder)
        Assert.Equal(5.0F, params.TextBoxLeft)
        Assert.Equal(CInt(MsoFillType.msoFillPatterned), params.FillFormat.Type)
        ' The preset "Arial" survives the pick-up, so text settings are not read from such a
        ' shape.
        Assert.Equal("Arial", params.FontName)

        Dim fontSize = placeholder.TextFrame.TextRange.Font.Size
        params.TextBoxLeft = 40
        params.FontSize = CInt(fontSize) + 10
        params.FillFormat.Type = MsoFillType.msoFillSolid
        ' Left and fill are written, but the font size, raised by 10, is not.
        params.ApplyParams(placeholder)
        Assert.Equal(40.0F, placeholder.Left)
        Assert.Equal(MsoFillType.msoFillSolid, placeholder.Fill.Type)
        Assert.Equal(fontSize, placeholder.TextFrame.TextRange.Font.Size)
    End Sub

    <Fact>
    Public Sub FillParamsCarryGradientAndTextureFillsToAnotherShape()
        Dim texture = Path.GetTempFileName()
        Try
            Dim slide = NewSlide()
            ' describe joins every fill property of interest into one string, so one assertion
            ' compares a whole fill.
            Dim describe = Function(f As PowerPoint.FillFormat) String.Join("|", f.Type, f.GradientColorType, f.GradientStyle, f.GradientVariant, f.GradientDegree, f.PresetGradientType, f.TextureType, f.PresetTexture, f.TextureName)
            ' Two gradient kinds and two texture kinds: a one-colour gradient, a preset gradient,
            ' a preset texture and a user texture from the temporary file.
            For Each makeFill As Action(Of PowerPoint.FillFormat) In New Action(Of PowerPoint.FillFormat)() {
                    Sub(f) f.OneColorGradient(2, 3, 0.4F), Sub(f) f.PresetGradient(1, 4, 7),
                    Sub(f) f.PresetTextured(5), Sub(f) f.UserTextured(texture)}
                Dim source = AddBox(slide), target = AddBox(slide)
                ' Each round picks up from a freshly filled box and applies to a new box, so no
                ' state carries between rounds.
                makeFill(source.Fill)
                Dim params As New FillParams()
                params.PickUpParams(source.Fill)
                params.ApplyParams(target.Fill)
                Assert.Equal(describe(source.Fill), describe(target.Fill))
            Next

            ' A texture of neither kind only gets its offsets and tiling written.
            Dim other = AddBox(slide)
            ' Type is textured but neither a preset nor a user texture is named.
            Dim plain As New FillParams() With {.Type = MsoFillType.msoFillTextured, .TextureOffsetX = 4, .TextureTile = 0}
            plain.ApplyParams(other.Fill)
            Assert.Equal(4.0F, other.Fill.TextureOffsetX)
            Assert.Equal(MsoTriState.msoFalse, other.Fill.TextureTile)
            ' The target's fill type stays solid, because no texture kind was applied.
            Assert.Equal(MsoFillType.msoFillSolid, other.Fill.Type)
            ' A picture fill that cannot be loaded ends the apply silently.
            Dim picture As New FillParams() With {.Type = MsoFillType.msoFillPicture, .Transparency = 0.5F}
            picture.ApplyParams(other.Fill)
            ' The transparency still arrives, and no exception escapes, though the fill stays
            ' solid.
            Assert.Equal(0.5F, other.Fill.Transparency)
            Assert.Equal(MsoFillType.msoFillSolid, other.Fill.Type)
        Finally
            ' The temporary texture file is removed even when an assertion fails.
            File.Delete(texture)
        End Try
    End Sub

    <Fact>
    Public Sub MalformedShapeParamsJsonGivesNothingAndMissingFieldsKeepDefaults()
        ' Input that is not JSON gives Nothing instead of throwing.
        Assert.Null(ShapeParams.Deserialize("{not json"))
        Dim sparse = ShapeParams.Deserialize("{""FontName"":""Arial""}")
        Assert.Equal("Arial", sparse.FontName)
        ' A field missing from the JSON keeps the value a new ShapeParams(Nothing) has.
        Assert.Equal(New ShapeParams(Nothing).FontSize, sparse.FontSize)
        Assert.NotNull(sparse.FillFormat)
        ' The nested fill and shadow settings are created even when the JSON omits them.
        Assert.NotNull(sparse.ShadowFormat)
    End Sub

#End Region

#Region "TOC lines"

    <Fact>
    Public Sub TocLineIsParsedAndItsPageUpdatedThroughTheBookmarks()
        Dim records As New BookmarkRecords()
        records.bookmarks.Add(New Bookmark With {.name = "A1", .refersTo = "Intro"})
        ' The line splits at tabs into heading number, title and page.
        Dim line As New TOCLine("1.2" & vbTab & "Intro" & vbTab & "12", 0, False, New TOC())
        Assert.Equal(TOCLine.LineTypes.Heading, line.lineType)
        Assert.Equal({1, 2}, line.headingNumber)
        ' "1.2" has two parts, so the level is 2.
        Assert.Equal(2, line.headingLevel)
        Assert.Equal("Intro", line.headingTitle)
        Assert.Equal("12", line.pageNumberInString)

        ' The two anchors together name the bookmark "A1", whose foundLink is set by the update.
        line.linkAnchor1 = "A" : line.linkAnchor2 = "1"
        ' Page 15 replaces page 12 in the line text.
        line.updateLine(15, records, "", "")
        Assert.Equal("1.2" & vbTab & "Intro" & vbTab & "15", line.line)
        ' The bookmark refers to "Intro", the same as the title, so the line counts as unchanged.
        Assert.Equal(TOCLine.LineStatuses.Unchanged, line.lineStatus)
        Assert.True(records.bookmarks(0).foundLink)
        ' The title found is written into the bookmark's defaultText.
        Assert.Equal("Intro", records.bookmarks(0).defaultText)
    End Sub

    <Fact>
    Public Sub TocLineRulesForTabbedTitlesLevelsAndChangedBookmarks()
        ' The title runs to the last tab; only the text after it is replaced.
        Dim records As New BookmarkRecords()
        records.bookmarks.Add(New Bookmark With {.name = "B", .refersTo = "2.1" & vbTab & "Renamed"})
        ' The title is everything between the first and the last tab.
        Dim line As New TOCLine("1.0.3" & vbTab & "A" & vbTab & "B" & vbTab & "7", 0, False, New TOC()) With {.linkAnchor1 = "B"}
        Assert.Equal("A" & vbTab & "B", line.headingTitle)
        ' "1.0.3" is expected to count as level 1, unlike "1.2", which is level 2.
        Assert.Equal(1, line.headingLevel)
        line.updateLine(9, records, "", "")
        Assert.Equal("1.0.3" & vbTab & "A" & vbTab & "B" & vbTab & "9", line.line)
        ' The bookmark's text differs from the title, so the line is marked Changed, though only
        ' the page was rewritten.
        Assert.Equal(TOCLine.LineStatuses.Changed, line.lineStatus)
        Assert.False(line.usedAsDefault)
        line.resetChangeID()
        ' After resetChangeID, changeID holds "2.1", the heading number from the bookmark's text.
        Assert.Equal("2.1", line.changeID)

        ' Without bookmark records the text keeps its old page.
        Dim unlinked As New TOCLine("3" & vbTab & "C" & vbTab & "4", 0, False, New TOC())
        ' With records given as Nothing, the new page 8 does not reach the text, which keeps page
        ' 4.
        unlinked.updateLine(8, Nothing, "", "")
        Assert.Equal("3" & vbTab & "C" & vbTab & "4", unlinked.line)
    End Sub

    <Fact>
    Public Sub LinesThatAreNotHeadingsAreNeverRewritten()
        Dim blank As New TOCLine("   ", 1, False, New TOC())
        ' A line of spaces only is typed Empty and is not treated as a TOC line.
        Assert.Equal(TOCLine.LineTypes.Empty, blank.lineType)
        Assert.False(blank.isTOCLine())
        ' A line starting with a tab has no heading number, so it is typed Normal.
        Dim normal As New TOCLine(vbTab & "Plain" & vbTab & "3", 2, False, New TOC())
        Assert.Equal(TOCLine.LineTypes.Normal, normal.lineType)
        For Each line In {blank, normal}
            Dim text = line.line
            line.updateLine(5, New BookmarkRecords(), "c", "o")
            Assert.Equal(text, line.line)
            ' The text stays as it was, yet the page number is still recorded as 5.
            Assert.Equal(5, line.pageNumber)
        Next
    End Sub

#End Region

#Region "Search-filter settings"

    <Fact>
    Public Sub SearchFilterSettingsAreSavedAndLoaded()
        Dim file = Path.GetTempFileName()
        Try
            Dim serializer As New SearchFilterSettingsSerializer(file)
            ' SaveSettings reports success with True.
            Assert.True(serializer.SaveSettings(New SearchFilterSettings()))
            ' The file is written as XML with a SearchFilterSettings element.
            Assert.Contains("<SearchFilterSettings", IO.File.ReadAllText(file))
            Assert.IsType(Of SearchFilterSettings)(serializer.loadSettings())
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub MissingSettingsFileLoadsAsNothingAndAFailedSaveGivesFalse()
        ' A random folder name makes sure the folder does not exist, so both the load and the save
        ' fail.
        Dim missing = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "filters.xml")
        Dim loaded As New SearchFilterSettings()
        ' The load is expected to show one message box, answered here with OK.
        Dim shown = Answering(DialogResult.OK, Sub() loaded = New SearchFilterSettingsSerializer(missing).loadSettings())
        Assert.Null(loaded)
        Assert.Single(shown)
        ' In background mode a failure shows no message.
        Dim saved = True
        ' The second argument True turns on background mode, so the failed save returns False and
        ' shows no box.
        shown = Answering(DialogResult.OK, Sub() saved = New SearchFilterSettingsSerializer(missing, True).SaveSettings(New SearchFilterSettings()))
        Assert.False(saved)
        Assert.Empty(shown)
    End Sub

#End Region

#Region "Controls"

    <Fact>
    Public Sub ControlsAndMainFormOpenAndPaint()
        Using form As New Form() With {.Size = New Size(600, 500)}, main As New DesignerForms.MainForm(), tabComponent As New CustomTabControl()
            Dim tabs As New weltaTro.TabControl()
            tabs.TabPages.Add("One") : tabs.TabPages.Add("Two")
            Dim line As New LineControl.GradientLine() With {.LineColor = Color.Empty}
            ' A LineColor of Color.Empty falls back to RGB 221, 221, 221.
            Assert.Equal(Color.FromArgb(221, 221, 221), line.LineColor)
            Dim controls As Control() = {New CustomButton() With {.Text = "B"}, New BaseButton() With {.Text = "B"},
                New CustomDropDown() With {.Text = "D"}, New ComboBoxExt(), New ExpandablePanel(), New Spinner(), tabs,
                New LineControl(), line, New CustomLabel(), New CustomCheckBox() With {.Checked = True}}
            form.Controls.AddRange(controls)
            form.Show()
            main.Show()
            Application.DoEvents()
            For Each control In controls
                ' The bitmap is at least 1 × 1 because Bitmap rejects a zero width or height,
                ' which a control that has not been laid out may have.
                Using bitmap As New Bitmap(Math.Max(control.Width, 1), Math.Max(control.Height, 1))
                    control.DrawToBitmap(bitmap, New Rectangle(Point.Empty, bitmap.Size))
                End Using
            Next
            ' Without visual styles the tab control still paints.
            Dim styles = Application.VisualStyleState
            ' The visual style state is global to the application, so it is restored in Finally
            ' for later tests.
            Application.VisualStyleState = VisualStyles.VisualStyleState.NoneEnabled
            Try
                tabs.DrawToBitmap(New Bitmap(tabs.Width, tabs.Height), New Rectangle(Point.Empty, tabs.Size))
            Finally
                Application.VisualStyleState = styles
            End Try
            Assert.True(main.Visible)
            ' The group open and close images must load.
            Assert.NotNull(DPIImages.GroupOpenButton)
            Assert.NotNull(DPIImages.GroupCloseButton)
        End Using
    End Sub

    <Fact>
    Public Sub ButtonsPaintSelectedBeforeDisabledAndRedStyle()
        ' The yellow form background shows through wherever a button paints nothing.
        Using form As New Form() With {.BackColor = Color.Yellow}
            For Each button As Button In {New CustomButton(), New BaseButton()}
                button.Size = New Size(40, 20)
                form.Controls.Add(button)
                Dim setStyle = Sub(red As Boolean, selected As Boolean, enabled As Boolean)
                                   ' Style, Selected and Image are set late-bound with CallByName
                                   ' because the loop variable is typed as Button, which has none
                                   ' of them.
                                   CallByName(button, "Style", CallType.Let, If(red, ButtonStyles.Red, ButtonStyles.Default))
                                   CallByName(button, "Selected", CallType.Let, selected)
                                   button.Enabled = enabled
                               End Sub
                setStyle(True, False, True)
                ' The centre pixel (20, 10) shows the background: red for the red style.
                Assert.Equal(Styles.ButtonBackgroundColorRed.ToArgb(), Pixel(button, 20, 10))
                setStyle(True, True, True)
                ' Selected takes priority over red.
                Assert.Equal(Styles.ButtonBackgroundColorSelected.ToArgb(), Pixel(button, 20, 10))
                setStyle(True, True, False)
                ' Disabled takes priority over selected, filling the centre with the disabled
                ' border colour.
                Assert.Equal(Styles.ButtonBorderColorDisabled.ToArgb(), Pixel(button, 20, 10))
                setStyle(False, False, False)
                ' Disabled with default style and not selected leaves the centre transparent,
                ' showing yellow, while the corner pixel shows the disabled border.
                Assert.Equal(Color.Yellow.ToArgb(), Pixel(button, 20, 10))
                Assert.Equal(Styles.ButtonBorderColorDisabled.ToArgb(), Pixel(button, 0, 0))
                ' Hovered, a button with no highlighted image still shows its image.
                setStyle(False, False, True)
                Dim image As New Bitmap(8, 8)
                Graphics.FromImage(image).Clear(Color.Blue)
                CallByName(button, "Image", CallType.Let, image)
                ' Hover is raised through the protected OnMouseEnter; with no highlighted image
                ' set, the plain blue image is still drawn.
                Raise(button, "OnMouseEnter", EventArgs.Empty)
                Assert.Equal(Color.Blue.ToArgb(), Pixel(button, 20, 10))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub DropDownSelectionIsCommittedFromTheListAndNotOnEscape()
        Using form As New Form()
            Dim dropDown As New CustomDropDown()
            dropDown.Items.AddRange({"a", "b", "c"})
            form.Controls.Add(dropDown)
            form.Show()
            Dim commits = 0
            AddHandler dropDown.SelectionChangeCommitted, Sub() commits += 1
            Dim openList = Function() As FieldsMenuPanel
                               ' A left click opens the list; the panel is then read from the
                               ' private field panel.
                               Raise(dropDown, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                               Return DirectCast(GetType(CustomDropDown).GetField("panel", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dropDown), FieldsMenuPanel)
                           End Function

            Dim list = openList()
            list.SelectedIndex = 2
            ' Clicking the cell in row 2 commits item "c" and raises SelectionChangeCommitted
            ' once.
            Raise(list.Controls(0), "OnCellClick", New DataGridViewCellEventArgs(0, 2))
            Assert.Equal({"2", "c", "1"}, {CStr(dropDown.SelectedIndex), dropDown.Text, CStr(commits)})

            Dim first = list
            list = openList()
            ' Opening again disposes the previous panel and starts the new list at the committed
            ' index 2.
            Assert.True(first.IsDisposed)
            Assert.Equal(2, list.SelectedIndex)
            list.SelectedIndex = 0
            ' Escape after moving to row 0 discards the move: the index stays 2 and no commit is
            ' raised.
            Raise(list.Controls(0), "OnKeyDown", New KeyEventArgs(Keys.Escape))
            Assert.Equal({"2", "c", "1"}, {CStr(dropDown.SelectedIndex), dropDown.Text, CStr(commits)})
        End Using
    End Sub

    <Fact>
    Public Sub DropDownIgnoresIndexesOutsideItsItems()
        Dim dropDown As New CustomDropDown()
        Dim commits = 0
        AddHandler dropDown.SelectionChangeCommitted, Sub() commits += 1
        ' With no items, SelectedItem is Nothing.
        Assert.Null(dropDown.SelectedItem)
        dropDown.Items.AddRange({"a", "b"})
        dropDown.SelectedIndex = 1
        ' Indexes 5 and -1 are ignored, leaving 1 and "b".
        dropDown.SelectedIndex = 5
        dropDown.SelectedIndex = -1
        ' The one commit counted came from setting index 1; the two ignored indexes raised none.
        Assert.Equal({"1", "b", "1"}, {CStr(dropDown.SelectedIndex), dropDown.Text, CStr(commits)})
        ' An index equal to the count is kept, but the text stays and the first item stands in.
        dropDown.SelectedIndex = 2
        Assert.Equal({"2", "b", "1"}, {CStr(dropDown.SelectedIndex), dropDown.Text, CStr(commits)})
        ' With index 2 and only two items, SelectedItem gives the first item "a".
        Assert.Equal("a", dropDown.SelectedItem)
    End Sub

    <Fact>
    Public Sub ComboBoxAddUniqueKeepsTheNewestEntriesOnce()
        Dim combo As New ComboBoxExt() With {.CountStoredItems = 3}
        For Each item In {"a", "b", "c"}
            ' Each new item is accepted with True.
            Assert.True(combo.AddUnique(item))
        Next
        ' The duplicate "b" is refused with False and is not moved: the list stays c, b, a.
        Assert.False(combo.AddUnique("b"))
        Assert.True(combo.AddUnique("d"))
        ' "d" goes in front and the oldest "a" drops out to keep three: d, c, b.
        Assert.Equal({"d", "c", "b"}, combo.Items.Cast(Of String)().ToArray())
    End Sub

    <Fact>
    Public Sub SpinnerShowsItsUnitExceptAtZero()
        Dim spinner As New Spinner() With {.MeasureUnit = "pt"}
        spinner.Value = 12
        ' The unit follows the number with no space.
        Assert.Equal("12pt", spinner.Text)
        ' At zero the base text is kept, without the unit.
        spinner.Value = 0
        Assert.Equal("0", spinner.Text)
        spinner.MeasureUnit = ""
        spinner.Value = 5
        ' An empty unit leaves the plain number.
        Assert.Equal("5", spinner.Text)
    End Sub

    <Fact>
    Public Sub ExpandablePanelFollowsHeaderAndDefaultHeightAndReportsOnlyClicks()
        Using form As New Form()
            Dim panel As New ExpandablePanel() With {.DefaultHeight = 120, .Description = "More"}
            form.Controls.Add(panel)
            form.Show()
            Dim changes = 0
            ' The first handler throws, yet the click below still counts one change, so the panel
            ' keeps calling the other handlers when one throws.
            AddHandler panel.ExpandedChanged, Sub() Throw New InvalidOperationException()
            AddHandler panel.ExpandedChanged, Sub() changes += 1
            ' The default height is scaled with GetSizeFromDpiInt.
            Assert.Equal(DPIUtils.GetSizeFromDpiInt(120), panel.Height)
            panel.ShowDescription = True
            panel.Expanded = False
            ' Collapsed, the panel is 78 high with its description shown and 36 without it; these
            ' values are not DPI-scaled here.
            Assert.Equal(78, panel.Height)
            panel.ShowDescription = False
            Assert.Equal(36, panel.Height)
            panel.DefaultHeight = 200
            ' A new DefaultHeight does not resize a collapsed panel; it takes effect on the next
            ' expand.
            Assert.Equal(36, panel.Height)
            ' Setting Expanded and the other properties from code raises no ExpandedChanged.
            Assert.Equal(0, changes)

            Dim header = panel.Controls.OfType(Of Panel)().Single(Function(p) p IsNot panel.PanelControls)
            ' The header is the one Panel child that is not PanelControls; clicking it expands the
            ' panel and raises the event once.
            Raise(header, "OnClick", EventArgs.Empty)
            Assert.True(panel.Expanded)
            Assert.Equal(DPIUtils.GetSizeFromDpiInt(200), panel.Height)
            Assert.Equal(1, changes)
            Assert.Equal("More", panel.Description)
        End Using
        ' At 144 DPI a new panel keeps its designed height as the default and is scaled once.
        Dim dpi = GetType(DPIUtils).GetField("Instance", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim saved = dpi.GetValue(Nothing)
        ' The private static DPI value is replaced through reflection and restored in Finally.
        dpi.SetValue(Nothing, 144.0F)
        Try
            Using scaled As New ExpandablePanel()
                ' The stored default is 133, and the height is 133 × 144 / 96 = 199.5, rounded to
                ' 200.
                Assert.Equal({133, 200}, {scaled.DefaultHeight, scaled.Height})
            End Using
        Finally
            dpi.SetValue(Nothing, saved)
        End Try
    End Sub

    <Fact>
    Public Sub AlignControlReportsTheClickedCorner()
        Using form As New Form()
            Dim align As New AlignControl()
            form.Controls.Add(align)
            form.Show()
            ' Clearing first means the first click has no previous corner to report as turned off.
            align.UnCheckAll()
            Dim turnedOn As New List(Of AlignState), turnedOff As New List(Of AlignState)
            AddHandler align.AlignStateOn, Sub(s, e) turnedOn.Add(e.State)
            AddHandler align.AlignStateOff, Sub(s, e) turnedOff.Add(e.State)
            For Each corner In {align.rbTopLeft, align.rbTopRight, align.rbButtomLeft, align.rbButtomCenter, align.rbButtomRight}
                ' PerformClick checks each corner in turn, and each check unchecks the previous
                ' one.
                corner.PerformClick()
            Next
            Dim order = {AlignState.TopLeft, AlignState.TopRight, AlignState.BottomLeft, AlignState.BottomCenter, AlignState.BottomRight}
            Assert.Equal(order, turnedOn.ToArray())
            ' Each click after the first turns the previous corner off, so four Off events follow
            ' five On events.
            Assert.Equal(order.Take(4).ToArray(), turnedOff.ToArray())

            align.SetAlignState(AlignState.TopRight)
            Assert.Equal(AlignState.TopRight, align.GetAlignState())
            align.UnCheckAll()
            ' With nothing checked, GetAlignState gives BottomRight.
            Assert.Equal(AlignState.BottomRight, align.GetAlignState())
        End Using
    End Sub

    <Fact>
    Public Sub DpiScalingRoundsScalesOnlyChildrenAndShortensRibbonNames()
        Dim instance = GetType(DPIUtils).GetField("Instance", BindingFlags.NonPublic Or BindingFlags.Static)
        ' The measured DPI is saved here and restored in Finally, so later tests are not affected.
        Dim measured = DPIUtils.DPI
        Try
            instance.SetValue(Nothing, 120.0F)
            ' 10 × 120 / 96 = 12.5, rounded to 12; 12.5 going down while 199.5 went up to 200
            ' shows rounding to even.
            Assert.Equal(12, DPIUtils.GetSizeFromDpiInt(10))
            Assert.False(DPIUtils.IsShortRibbonTabNames(IntPtr.Zero))

            instance.SetValue(Nothing, 144.0F)
            ' Short ribbon tab names are turned on at 144 but not at 120.
            Assert.True(DPIUtils.IsShortRibbonTabNames(IntPtr.Zero))
            Using form As New Form() With {.Size = New Size(300, 200)}
                Dim child As New Panel() With {.Location = New Point(10, 20), .Size = New Size(40, 20)}
                Dim grandChild As New Label() With {.Location = New Point(2, 4), .Size = New Size(10, 10)}
                child.Controls.Add(grandChild)
                form.Controls.Add(child)
                ' At 144 the factor is 1.5.
                DPIUtils.RelocateDPIManually(form, True)
                ' The form's own size is left as it was.
                Assert.Equal(New Size(300, 200), form.Size)
                Assert.Equal(New Rectangle(15, 30, 60, 30), child.Bounds)
                ' The child (10, 20, 40, 20) becomes (15, 30, 60, 30), and the grandchild inside
                ' it is scaled too: (2, 4, 10, 10) becomes (3, 6, 15, 15).
                Assert.Equal(New Rectangle(3, 6, 15, 15), grandChild.Bounds)
            End Using
        Finally
            instance.SetValue(Nothing, measured)
        End Try
    End Sub

#End Region

End Class
