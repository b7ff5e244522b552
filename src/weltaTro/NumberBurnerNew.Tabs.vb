' Drives the number-formatting dialog's two tabs: one for first-time numbering and one for
' updating numbers already on the slides. Load reads the add-in module's state and, depending on
' HasBeenTouched, opens one tab or the other and locks the fields that existing numbers fix.
' ApplySlideNumberFormat turns the dialog's font and corner choices into shape parameters in
' points, while ApplyNumberStyle saves the same choices through the add-in module's setters. The
' update button applies the format before recolouring, realigning and renumbering. Which tab can
' be reached is decided by each page's Enabled flag, which the enable, load and delete handlers
' switch.
Imports Microsoft.Office.Interop

Namespace weltaTro
Partial Public Class NumberBurnerNew
    Inherits System.Windows.Forms.Form

#Region "Numbers Tab"

    ''' <summary>
    ''' Fills the add-in module's NumberParms from the dialog: font, size, number length and bold
    ''' and italic, then a 250 by 16 point box placed in the chosen slide corner using the active
    ''' presentation's page size.
    ''' </summary>
    Private Sub ApplySlideNumberFormat()

        Dim CurPres As PowerPoint.Presentation
        ' Starts at zero, so each Xor below can only add its flag.
        Dim style As FontStyle

        'I need to get the current presentation to allow for width and height to be considered when ShapeParms are set
        'in the old version, active window was use, but of course this is not allowed when shifting from slide to note mode.
        CurPres = AddinModule.CurrentInstance.PowerPointApp.ActivePresentation

        Try
            Dim nParms As ShapeParams = AddinModule.CurrentInstance.NumberParms

            'set shape parameters for number boxes
            nParms.AutoSize = 0 'msoAutoSizeNone = 0
            nParms.FontName = comboFonts.Text
            ' CLng throws if the size box does not hold a number, and the Finally still releases
            ' CurPres.
            nParms.FontSize = CLng(comboFontSize.Text)
            nParms.NumberLength = txtStartingSlide.ValueLength

            If btnBold.Checked Then
                style = style Xor FontStyle.Bold
            End If

            If btnItalic.Checked Then
                style = style Xor FontStyle.Italic
            End If

            If btnStrikeout.Checked Then
                style = style Xor FontStyle.Strikeout
            End If

            If btnUnderline.Checked Then
                style = style Xor FontStyle.Underline
            End If

            ' ShapeParams keeps Bold and Italic as MsoTriState values: True gives -1, msoTrue.
            nParms.FontBold = CInt(style.HasFlag(FontStyle.Bold))
            nParms.FontItalic = CInt(style.HasFlag(FontStyle.Italic))

            ' Every branch of the Select below sets its own alignment, so this value is always
            ' replaced.
            nParms.ParagraphAlignment = 3 'ppParagraphCenter = 2; ppParagraphRight = 3
            nParms.TextBoxVerticalAlignment = 4 'msoAnchorBottom
            nParms.TextBoxHeight = 16
            nParms.TextBoxWidth = 250


            ' edDist1 is the horizontal edge distance and edDist2 the vertical one; right and
            ' bottom corners subtract the box size so that the distance is measured from the far
            ' edge.
            Select Case Me.AlignControl1.GetAlignState

                Case AlignState.TopLeft

                    nParms.ParagraphAlignment = 1 'ppParagraphLeft = 1
                    nParms.TextBoxLeft = InchesToPoint(edDist1.Value)
                    nParms.TextBoxTop = InchesToPoint(edDist2.Value)

                Case AlignState.TopRight

                    nParms.ParagraphAlignment = 3
                    ' For a 720 point wide slide and a 36 point distance, left is 720 - 250 - 36 =
                    ' 434.
                    nParms.TextBoxLeft = CurPres.PageSetup.SlideWidth - nParms.TextBoxWidth - InchesToPoint(edDist1.Value)
                    nParms.TextBoxTop = InchesToPoint(edDist2.Value)

                Case AlignState.BottomLeft

                    nParms.ParagraphAlignment = 1
                    nParms.TextBoxLeft = InchesToPoint(edDist1.Value)
                    nParms.TextBoxTop = CurPres.PageSetup.SlideHeight - nParms.TextBoxHeight - InchesToPoint(edDist2.Value)

                Case AlignState.BottomCenter

                    nParms.ParagraphAlignment = 2
                    ' Centred horizontally, so edDist1 is not used; on a 720 point slide left is
                    ' (720 - 250) / 2 = 235.
                    nParms.TextBoxLeft = (CurPres.PageSetup.SlideWidth - nParms.TextBoxWidth) / 2
                    nParms.TextBoxTop = CurPres.PageSetup.SlideHeight - nParms.TextBoxHeight - InchesToPoint(edDist2.Value)

                Case AlignState.BottomRight

                    nParms.ParagraphAlignment = 3
                    nParms.TextBoxLeft = CurPres.PageSetup.SlideWidth - nParms.TextBoxWidth - InchesToPoint(edDist1.Value)
                    nParms.TextBoxTop = CurPres.PageSetup.SlideHeight - nParms.TextBoxHeight - InchesToPoint(edDist2.Value)

                ' Any other state is placed like BottomRight.
                Case Else

                    nParms.ParagraphAlignment = 3
                    nParms.TextBoxLeft = CurPres.PageSetup.SlideWidth - nParms.TextBoxWidth - InchesToPoint(edDist1.Value)
                    nParms.TextBoxTop = CurPres.PageSetup.SlideHeight - nParms.TextBoxHeight - InchesToPoint(edDist2.Value)

            End Select

            nParms.TextFrameMarginRight = 7
            nParms.DeletePPTSlideNumbers = True
            nParms.TextBoxShapeName = CStr(GetLocalizedText(13116))
            ' Now is turned into text using the current culture's date and time format.
            nParms.LastNumberedDate = CStr(Now)

            nParms = Nothing
        Finally
            ' CurPres is fetched before the Try, so it is only released here when that fetch
            ' succeeded.
            If CurPres IsNot Nothing Then
                short_life_cleanup(CurPres)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Saves the dialog's choices through the add-in module's setters rather than into ShapeParams:
    ''' the corner, the number length, that corner's edge distances and the font.
    ''' </summary>
    Private Sub ApplyNumberStyle()

        Dim myStyle As FontStyle
        Dim nAddinModule As AddinModule
        Dim myFont As System.Drawing.Font

        nAddinModule = AddinModule.CurrentInstance

        nAddinModule.SetShapeAlign(Me.AlignControl1.GetAlignState, False)
        nAddinModule.SetNumberLenght(txtStartingSlide.ValueLength, False)

        'set shape parameters for number boxes

        Select Case Me.AlignControl1.GetAlignState

            ' Only the distances for the chosen corner are saved; BottomCenter stores just its
            ' bottom distance, and unknown states are saved as BottomRight.
            Case AlignState.BottomRight

                nAddinModule.SetIndentBottomRight_Bottom(edDist2.Value, False)
                nAddinModule.SetIndentBottomRight_Right(edDist1.Value, False)

            Case AlignState.BottomCenter

                nAddinModule.SetIndentBottomCenter_Bottom(edDist2.Value, False)

            Case AlignState.TopRight

                nAddinModule.SetIndentTopRight_Top(edDist2.Value, False)
                nAddinModule.SetIndentTopRight_Right(edDist1.Value, False)

            Case AlignState.TopLeft

                nAddinModule.SetIndentTopLeft_Top(edDist2.Value, False)
                nAddinModule.SetIndentTopLeft_Left(edDist1.Value, False)

            Case AlignState.BottomLeft

                nAddinModule.SetIndentBottomLeft_Bottom(edDist2.Value, False)
                nAddinModule.SetIndentBottomLeft_Left(edDist1.Value, False)

            Case Else

                nAddinModule.SetIndentBottomRight_Bottom(edDist2.Value, False)
                nAddinModule.SetIndentBottomRight_Right(edDist1.Value, False)

        End Select

        If btnBold.Checked Then
            myStyle = myStyle Xor FontStyle.Bold
        End If

        If btnItalic.Checked Then
            myStyle = myStyle Xor FontStyle.Italic
        End If

        If btnStrikeout.Checked Then
            myStyle = myStyle Xor FontStyle.Strikeout
        End If

        If btnUnderline.Checked Then
            myStyle = myStyle Xor FontStyle.Underline
        End If

        ' All four style flags are kept here; the FontFamily constructor throws if comboFonts
        ' names no installed family.
        myFont = New Font(New System.Drawing.FontFamily(comboFonts.Text), CSng(comboFontSize.Text), myStyle)


        ' The font is stored as one invariant-culture string that holds its family, size and
        ' style.
        nAddinModule.SetFontName(New FontConverter().ConvertToInvariantString(myFont), False)

    End Sub

    ''' <summary>
    ''' If HasBeenTouched is True, the update tab opens with prefix, suffix and start locked to the
    ''' values already in use; otherwise the numbering tab opens.
    ''' </summary>
    Private Sub NumberBurnerNew_Load(sender As Object, e As EventArgs) Handles Me.Load

        LoadSettings()

        If AddinModule.CurrentInstance.HasBeenTouched = True Then

            EnableRenumberTab()

            ' Or &HFF000000 forces full alpha, so a stored &H0000FF becomes &HFF0000FF, an opaque
            ' Color.
            btnColor.BackColor = Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor() Or &HFF000000)

            txtPrefix2.Enabled = False
            txtPrefix2.Text = AddinModule.CurrentInstance.GetNumberPrefix

            txtSuffix2.Enabled = False
            txtSuffix2.Text = AddinModule.CurrentInstance.GetNumberSuffix

            ' Shows one less than GetHighNumber, the same value the update button shows after
            ' renumbering.
            txtStartingSlide2.Value = AddinModule.CurrentInstance.GetHighNumber - 1
            txtStartingSlide2.Enabled = False
        Else
            EnableNumberTab()
        End If

        ' Runs after either branch, so it overrides the start value that EnableRenumberTab or
        ' EnableNumberTab has just set.
        txtStartingSlide.Value = AddinModule.CurrentInstance.GetStartNumber

        txtPrefix.Focus()
        txtPrefix.Text = AddinModule.CurrentInstance.GetNumberPrefix
        txtSuffix.Text = AddinModule.CurrentInstance.GetNumberSuffix

    End Sub

    ''' <summary>
    ''' Puts the dialog in update mode: only the second page can be selected, and the fields fixed
    ''' by existing numbers become read-only.
    ''' </summary>
    Public Sub EnableRenumberTab()

        'ok here I need to:
        'enable renumber tab
        'set suffix, color and start number

        TabControl1.SelectedTab = TabPageUpdate

        TabControl1.TabPages.Item(0).Enabled = False
        TabControl1.TabPages.Item(1).Enabled = True

        txtPrefix.Text = AddinModule.CurrentInstance.GetNumberPrefix
        txtPrefix.Enabled = False

        txtSuffix.Text = AddinModule.CurrentInstance.GetNumberSuffix
        txtSuffix.Enabled = False

        txtStartingSlide.Enabled = False
        txtStartingSlide.Value = AddinModule.CurrentInstance.GetHighNumber

        btnColor.BackColor = Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor() Or &HFF000000)

    End Sub

    ''' <summary>
    ''' Only disables the second page; the first page's Enabled flag is left as it is.
    ''' </summary>
    Public Sub EnableNumberTab()

        TabControl1.SelectedTab = TabPageNumbers

        'Second TabPage Page
        TabControl1.TabPages.Item(1).Enabled = False

        txtStartingSlide.Value = 1

    End Sub

    Private Sub OnFormKeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the dialog without applying anything.
        If e.KeyCode = Windows.Forms.Keys.Escape Then Me.Close()
    End Sub

    Private Sub OnUpdateNumbersClick(sender As Object, e As EventArgs) Handles btnReNumber.Click

        Dim oldColor As Long

        ' Only the low 24 bits are kept, so the CInt below cannot overflow; this is the colour
        ' that RecolorSlideNumbers is told to replace.
        oldColor = AddinModule.CurrentInstance.GetNumberColor And &HFFFFFF

        ' Formatting is applied before recolouring, realigning and renumbering, so those steps use
        ' the dialog's font and place.
        ApplySlideNumberFormat()

        ' Recolouring runs only when the chosen colour differs from the stored one, which is made
        ' opaque the same way as on load.
        If btnColor.BackColor <> Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor Or &HFF000000) Then
            AddinModule.CurrentInstance.SetNumberColor(btnColor.BackColor.ToArgb, False)
            AddinModule.CurrentInstance.RecolorSlideNumbers(CInt(oldColor))
        End If

        AddinModule.CurrentInstance.ReAlignSlides()

        ' Stores the colour again whether or not it changed, before UpdateSlideNumbers runs.
        AddinModule.CurrentInstance.SetNumberColor(btnColor.BackColor.ToArgb, False)

        AddinModule.CurrentInstance.UpdateSlideNumbers()

        txtStartingSlide2.Value = AddinModule.CurrentInstance.GetHighNumber - 1

    End Sub

    ''' <summary>
    ''' After DoDelete, the dialog returns to first-time numbering: fields are unlocked, colour,
    ''' prefix and suffix are read again, and the start is reset to 1.
    ''' </summary>
    Private Sub OnDeleteNumbersClick(sender As Object, e As EventArgs) Handles btnDelete.Click

        AddinModule.CurrentInstance.DoDelete()

        txtPrefix.Enabled = True
        txtSuffix.Enabled = True
        txtStartingSlide.Enabled = True

        ' Page 0 is enabled before it is selected, so OnTabSelecting does not cancel the switch.
        TabControl1.TabPages.Item(0).Enabled = True
        TabControl1.SelectedIndex = 0
        TabControl1.TabPages.Item(1).Enabled = False

        btnColor.BackColor = Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor Or &HFF000000)

        txtPrefix.Text = AddinModule.CurrentInstance.GetNumberPrefix
        txtSuffix.Text = AddinModule.CurrentInstance.GetNumberSuffix
        txtStartingSlide.Value = 1

    End Sub

#End Region

#Region "Tabs"

    Private Sub OnTabSelecting(sender As Object, e As TabControlCancelEventArgs) Handles TabControl1.Selecting

        ' A disabled page cannot be chosen, so the Enabled flags set elsewhere decide which tab is
        ' reachable.
        e.Cancel = Not e.TabPage.Enabled

    End Sub

#End Region

#Region "Menu"

    Private Sub OnPictureBoxClick(sender As Object, e As EventArgs) Handles PictureBox1.Click, PictureBox2.Click, PictureBox3.Click, PictureBox5.Click, PictureBox6.Click, PictureBox7.Click, PictureBox8.Click

        ' Shows the clicked box's own tooltip text beside it for 10000 ms, ten seconds, instead of
        ' waiting for a hover.
        ToolTip1.Show(ToolTip1.GetToolTip(TryCast(sender, System.Windows.Forms.PictureBox)), CType(sender, IWin32Window), 10000)

    End Sub

    Private Sub OnHelpLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblBuyNow.LinkClicked
        ' Opens a page under uRealSite with the shell's default handler for the address.
        Process.Start(uRealSite & "/2012/03/23/the-amazing-realign-function/")
    End Sub

#End Region

End Class
End Namespace
