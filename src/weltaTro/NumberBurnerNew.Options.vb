' Provides the behaviour behind the options form's controls. The font combo draws each family name
' in that family's own face. Escape closes the form. The alignment control's events move the two
' distance editors' values into and out of the shared AddinModule instance, and collapsible panels
' show a text summary of their settings while collapsed. Switching tabs moves one options panel
' and line control onto the selected page, so both pages share the same controls.
Namespace weltaTro
Partial Public Class NumberBurnerNew
    Inherits System.Windows.Forms.Form

    Private Sub DrawFontItem(sender As Object, e As DrawItemEventArgs) Handles comboFonts.DrawItem
        e.DrawBackground()
        If (e.State And DrawItemState.Focus) <> 0 Then e.DrawFocusRectangle()
        ' With no item selected the edit area is drawn with index -1, which has no font name.
        If e.Index < 0 Then Return

        ' The brush is declared outside the Try so that Finally can dispose it even when
        ' constructing the FontFamily throws, for example for a name that is not an installed
        ' family.
        Dim brush As Brush = Nothing
        Try
            Dim FontSize As Single = comboFonts.Font.Size
            Dim FontName As String
            Dim fntFamily As FontFamily
            Dim fnt As Font
            Dim rect As Rectangle

            brush = New SolidBrush(e.ForeColor)

            FontName = CStr(comboFonts.Items(e.Index))
            fntFamily = New FontFamily(FontName)
            fnt = comboFonts.Font

            ' Each family is previewed in its first available face of regular, bold or italic, so
            ' families without a regular face are still drawn; one with none of them is shown in the
            ' combo's own font.
            If fntFamily.IsStyleAvailable(FontStyle.Regular) Then
                fnt = New Font(fntFamily, FontSize, FontStyle.Regular)
            ElseIf fntFamily.IsStyleAvailable(FontStyle.Bold) Then
                fnt = New Font(fntFamily, FontSize, FontStyle.Bold)
            ElseIf fntFamily.IsStyleAvailable(FontStyle.Italic) Then
                fnt = New Font(fntFamily, FontSize, FontStyle.Italic)
            End If

            rect = e.Bounds

            ' The drawing rectangle keeps the item's top-left corner but takes the measured text
            ' size, with CInt rounding each side, so a measured width of 87.6 becomes 88.
            Dim sizeNeeded As SizeF = e.Graphics.MeasureString(FontName, fnt)
            rect.Size = New Size(CInt(sizeNeeded.Width), CInt(sizeNeeded.Height))

            e.Graphics.DrawString(FontName, fnt, brush, rect)
            ' Only a font created above is disposed; the combo's own Font belongs to the control
            ' and must stay usable.
            If fnt IsNot comboFonts.Font Then fnt.Dispose()
            fntFamily.Dispose()

        Finally
            If brush IsNot Nothing Then brush.Dispose()
            brush = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Escape closes the form whichever child control has focus, and returning True marks the key
    ''' as handled so it goes no further.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Dim returnValue As Boolean

        If keyData = Keys.Escape Then
            Me.Close()
            returnValue = True
        Else
            returnValue = MyBase.ProcessCmdKey(msg, keyData)
        End If

        Return returnValue
    End Function

    ''' <summary>
    ''' edDist2 always carries the vertical distance (top or bottom) and edDist1 the horizontal one
    ''' (left or right). BottomCenter stores only the vertical distance, and any state not matched
    ''' earlier is written as BottomRight.
    ''' </summary>
    Private Sub ApplyAlignIndents(sender As Object, e As AlignEventArgs) Handles AlignControl1.AlignStateOff
        Dim amod As AddinModule = AddinModule.CurrentInstance

        Select Case e.State
            Case AlignState.TopLeft
                amod.SetIndentTopLeft_Top(edDist2.Value, False)
                amod.SetIndentTopLeft_Left(edDist1.Value, False)
            Case AlignState.TopRight
                amod.SetIndentTopRight_Top(edDist2.Value, False)
                amod.SetIndentTopRight_Right(edDist1.Value, False)
            Case AlignState.BottomLeft
                amod.SetIndentBottomLeft_Bottom(edDist2.Value, False)
                amod.SetIndentBottomLeft_Left(edDist1.Value, False)
            Case AlignState.BottomCenter
                amod.SetIndentBottomCenter_Bottom(edDist2.Value, False)
            Case Else 'AlignState.BottomRight
                amod.SetIndentBottomRight_Bottom(edDist2.Value, False)
                amod.SetIndentBottomRight_Right(edDist1.Value, False)
        End Select

    End Sub

    ''' <summary>
    ''' BottomCenter has no horizontal distance, so the first label and editor are disabled and
    ''' edDist1 keeps whatever value it last held. With no Case Else, an unmatched state leaves the
    ''' labels and values unchanged.
    ''' </summary>
    Private Sub RefreshIndentLabels(sender As Object, e As AlignEventArgs) Handles AlignControl1.AlignStateOn
        lblDist1.Enabled = Not (e.State = AlignState.BottomCenter)
        edDist1.Enabled = Not (e.State = AlignState.BottomCenter)

        Dim amod As AddinModule = AddinModule.CurrentInstance
        Select Case e.State
            Case AlignState.TopLeft
                lblDist1.Text = "L"
                lblDist2.Text = "T"
                edDist2.Value = amod.GetIndentTopLeft_Top
                edDist1.Value = amod.GetIndentTopLeft_Left

            Case AlignState.TopRight
                lblDist1.Text = "R"
                lblDist2.Text = "T"
                edDist2.Value = amod.GetIndentTopRight_Top
                edDist1.Value = amod.GetIndentTopRight_Right

            Case AlignState.BottomLeft
                lblDist1.Text = "L"
                lblDist2.Text = "B"
                edDist2.Value = amod.GetIndentBottomLeft_Bottom
                edDist1.Value = amod.GetIndentBottomLeft_Left

            Case AlignState.BottomCenter
                lblDist1.Text = "L"
                lblDist2.Text = "B"
                edDist2.Value = amod.GetIndentBottomCenter_Bottom

            Case AlignState.BottomRight
                lblDist1.Text = "R"
                lblDist2.Text = "B"
                edDist2.Value = amod.GetIndentBottomRight_Bottom
                edDist1.Value = amod.GetIndentBottomRight_Right
        End Select

    End Sub

    ''' <summary>
    ''' The summary is shown only while collapsed, so it is rebuilt on each collapse to match the
    ''' current settings. Expanding returns early and leaves the hidden text stale.
    ''' </summary>
    Private Sub ToggleTextOptionsDescription(sender As Object, e As System.EventArgs) Handles ExpPanelTextOptions.ExpandedChanged
        ExpPanelTextOptions.ShowDescription = Not ExpPanelTextOptions.Expanded

        If ExpPanelTextOptions.Expanded Then Return

        ExpPanelTextOptions.Description = BuildFontDescription()
    End Sub

    ''' <summary>
    ''' Unchecked style buttons give empty strings, which are filtered out before joining; with Bold
    ''' and Underline checked the third argument is those two descriptions joined by ", ". TrimEnd
    ''' then strips any trailing commas and spaces from the whole formatted text, such as those left
    ''' when no style is checked.
    ''' </summary>
    Private Function BuildFontDescription() As String
        'Return settings values as string
        Return String.Format(FontSizeDescription,
                             comboFonts.Text,
                             comboFontSize.Text,
                             String.Join(", ", {If(btnBold.Checked, BoldDescription, ""),
                             If(btnItalic.Checked, ItalicDescription, ""),
                             If(btnUnderline.Checked, UnderlineDescription, ""),
                             If(btnStrikeout.Checked, StrikethroughDescription, "")}.Where(Function(s) s <> ""))).TrimEnd(","c, " "c)
    End Function

    Private Sub UpdateAlignPanelDescription(sender As System.Object, e As System.EventArgs) Handles ExpPanelAlignment.ExpandedChanged
        ExpPanelAlignment.ShowDescription = Not ExpPanelAlignment.Expanded

        If ExpPanelAlignment.Expanded Then Return

        ExpPanelAlignment.Description = BuildAlignDescription()
    End Sub

    ''' <summary>
    ''' edDist2 is always format argument {0} and edDist1 is {1}; the BottomCenter text takes only
    ''' the vertical distance.
    ''' </summary>
    Private Function BuildAlignDescription() As String
        'Return align values as string
        Dim ReturnString As String

        Select Case AlignControl1.GetAlignState()
            Case AlignState.BottomCenter
                ReturnString = String.Format(DistBottomCenterDescription, edDist2.Value)
            Case AlignState.TopRight
                ReturnString = String.Format(DistTopFromRightDescription, edDist2.Value, edDist1.Value)
            Case AlignState.BottomLeft
                ReturnString = String.Format(DistBottomFromLeftDescription, edDist2.Value, edDist1.Value)
            Case AlignState.TopLeft
                ReturnString = String.Format(DistTopFromLeftDescription, edDist2.Value, edDist1.Value)
            Case Else 'AlignState.BottomRight
                ReturnString = String.Format(DistBottomFromRightDescription, edDist2.Value, edDist1.Value)
        End Select

        Return ReturnString
    End Function

    ''' <summary>
    ''' The panel's top is reset to 75 before sizing because the height below is computed from
    ''' PanelOptions.Top. With a 400x500 page, a margin of 10 and a line control 20 high, the panel
    ''' becomes 380 wide and 500-75-20 = 405 high. Index 0 uses TabPageNumbers and every other index
    ''' uses TabPageUpdate.
    ''' </summary>
    Private Sub LayoutTabPanels(sender As Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        'Go to top
        PanelOptions.Location = New Point(_horizontalMargin, 75)

        If TabControl1.SelectedIndex = 0 Then

            'Place options and LineControl on TabPageNumbers
            PanelOptions.Parent = TabPageNumbers
            LineControl1.Parent = TabPageNumbers

            'Fill with available options
            PanelOptions.Size = New Size(TabPageNumbers.Width - _horizontalMargin * 2, TabPageNumbers.Height - PanelOptions.Top - LineControl1.Height)

            Return
        Else
            'Place options and LineControl on TabPageUpdate
            PanelOptions.Parent = TabPageUpdate
            LineControl1.Parent = TabPageUpdate
            'Fill with available options
            PanelOptions.Size = New Size(TabPageUpdate.Width - _horizontalMargin * 2, TabPageUpdate.Height - PanelOptions.Top - LineControl1.Height)
        End If

    End Sub

End Class
End Namespace
