' Numbers the slides of the active PowerPoint presentation from a Windows form. Clicking the
' number button checks the starting number, clears existing numbers, passes the prefix, suffix,
' start, colour, date and presentation name to the shared AddinModule.CurrentInstance, applies the
' style and adds new numbers. It then reads the stored values back into the boxes on both tabs.
' LoadSettings fills the font controls from stored settings or the presentation's defaults.
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Namespace weltaTro
Partial Public Class NumberBurnerNew
    Inherits System.Windows.Forms.Form

    Private Sub OnColorButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click
        ' The button's back colour holds the chosen colour, which ApplyNumberSettings later stores
        ' as ARGB.
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            btnColor.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub ApplyNumberSettings(ByVal sender As Object, ByVal e As EventArgs) Handles btnNumber.Click

        ' A zero start is rejected before the presentation is touched, so existing numbers
        ' survive.
        If txtStartingSlide.Value = 0 Then
            MsgBox("Starting Slide Number must be at least 1.")
            Exit Sub
        End If

        ' The order matters: the module is initialised, old numbers are deleted and the format is
        ' applied before any setting is written.
        AddinModule.CurrentInstance.AppInit()
        AddinModule.CurrentInstance.DeleteNumbers()
        ApplySlideNumberFormat()

        Dim pres As PowerPoint.Presentation = AddinModule.CurrentInstance.PowerPointApp.ActivePresentation

        Try

            AddinModule.CurrentInstance.SetNumberPrefix(txtPrefix.Text, False)
            AddinModule.CurrentInstance.SetNumberSuffix(txtSuffix.Text, False)
            AddinModule.CurrentInstance.SetStartNumber(txtStartingSlide.Value, False)
            ' For a start of 5, the high number is stored as 4.
            AddinModule.CurrentInstance.SetHighNumber(CLng(txtStartingSlide.Value) - 1, False)

            AddinModule.CurrentInstance.SetNumberColor(btnColor.BackColor.ToArgb, False)
            AddinModule.CurrentInstance.SetDate(pres, False)
            AddinModule.CurrentInstance.SetPresName(pres, False)
            ApplyNumberStyle()
            AddinModule.CurrentInstance.AddNewNumbers()
            AddinModule.CurrentInstance.TouchPresentation(pres)

        Finally

            If pres IsNot Nothing Then
                Marshal.ReleaseComObject(pres)
            End If

        End Try

        ' The second tab is enabled before it is selected, and the first is disabled only
        ' afterwards.
        Me.TabControl1.TabPages(1).Enabled = True
        Me.TabControl1.SelectedIndex = 1
        Me.TabControl1.TabPages(0).Enabled = False

        txtPrefix.Text = AddinModule.CurrentInstance.GetNumberPrefix
        txtSuffix.Text = AddinModule.CurrentInstance.GetNumberSuffix
        txtPrefix2.Text = AddinModule.CurrentInstance.GetNumberPrefix
        txtSuffix2.Text = AddinModule.CurrentInstance.GetNumberSuffix

        ' Or-ing with FF000000 forces the alpha byte to 255, so a colour stored without alpha
        ' still shows as opaque.
        btnColor.BackColor = Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor Or &HFF000000)
        txtStartingSlide.Value = AddinModule.CurrentInstance.GetStartNumber
        txtStartingSlide2.Value = AddinModule.CurrentInstance.GetHighNumber - 1

    End Sub

    Public Function InchesToPoint(ByVal inches As Single) As Single
        ' There are 72 points per inch, so 1.5 inches gives 108 points.
        Return (72 * inches)
    End Function

    Private Const uRealSite As String = "http://www.helpdesk.example"

    Private Const FontSizeDescription As String = "{0}, {1} pt, {2}"
    Private Const BoldDescription As String = "Bold"
    Private Const ItalicDescription As String = "Italic"
    Private Const UnderlineDescription As String = "Underline"
    Private Const StrikethroughDescription As String = "Strikethrough"
    ''' <summary>
    ''' The placeholders take inch distances, so 0.5 gives "0.5 in from bottom, centered".
    ''' </summary>
    Private Const DistBottomCenterDescription As String = "{0} in from bottom, centered"
    Private Const DistTopFromRightDescription As String = "{0} in from top, {1} in from right"
    Private Const DistBottomFromLeftDescription As String = "{0} in from bottom, {1} in from left"
    Private Const DistTopFromLeftDescription As String = "{0} in from top, {1} in from left"
    Private Const DistBottomFromRightDescription As String = "{0} in from bottom, {1} in from right"

    ''' <summary>
    ''' Fills the font boxes and the corner from the presentation's tags; setting the corner raises
    ''' AlignStateOn, so RefreshIndentLabels fills the margins from the stored indents.
    ''' </summary>
    Private Sub LoadSettings()
        Dim nAddinModule As AddinModule = AddinModule.CurrentInstance
        Dim myFont As System.Drawing.Font

        ' Every installed font family is listed by name.
        For Each fntFamily As FontFamily In FontFamily.Families
            comboFonts.Items.Add(fntFamily.Name)
        Next
        comboFontSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "24", "28", "36", "48", "72"})

        ' Read back with the same invariant conversion ApplyNumberStyle stores it with; with no
        ' stored font the presentation's number parameters give the default.
        If nAddinModule.GetFontName = "" Then
            Dim nParms As ShapeParams = nAddinModule.GetShapeParams
            myFont = New Font(nParms.FontName, nParms.FontSize)
        Else
            ' The stored string is parsed back into a Font that carries name, size and style.
            myFont = CType(New FontConverter().ConvertFromInvariantString(nAddinModule.GetFontName), Font)
        End If

        comboFonts.Text = myFont.Name
        comboFontSize.Text = CStr(myFont.Size)
        btnBold.Checked = myFont.Bold
        btnItalic.Checked = myFont.Italic
        btnUnderline.Checked = myFont.Underline
        btnStrikeout.Checked = myFont.Strikeout

        ' The stored alignment number is cast straight to AlignState, so it must be one of that
        ' enum's values.
        AlignControl1.SetAlignState(CType(nAddinModule.GetShapeAlign, AlignState))
    End Sub

    Private Sub short_life_cleanup(ByVal pres As PowerPoint.Presentation)
        ' The reference is released, so the caller must not use pres after this call.
        Marshal.ReleaseComObject(pres)
    End Sub

    Private Shared Function GetLocalizedText(ByVal id As Integer) As Object
        ' The resource string for the id is returned typed as Object.
        Return ResourceStrings.StringResources.GetString(id)
    End Function


End Class
End Namespace
