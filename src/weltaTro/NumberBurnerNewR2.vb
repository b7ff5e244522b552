' Manages slide numbers in the active PowerPoint presentation through the shared
' AddinModule.CurrentInstance, which stores the number settings (prefix, suffix, start, length,
' color) and edits the slides. When the form is shown, it checks a license and then opens either
' the numbering tab or the renumber tab, depending on whether the presentation has been touched.
' Numbering copies the form's fields into the module, places new numbers and marks the
' presentation. Renumber, delete and duplicate search work on numbers that are already placed.
' TabControl1_Selecting blocks disabled pages, so every path enables the target page before
' selecting it and disables the other page afterwards.
Imports LogicNP.CryptoLicensing
Imports Microsoft.Office.Interop

Namespace weltaTro
Public Class NumberBurnerNewR2
    Dim wERROR As Integer

    ''' <summary>
    ''' Numbers the presentation from scratch. Old numbers are deleted, each setting is stored in
    ''' the module, then AddNewNumbers places the numbers and TouchPresentation marks the
    ''' presentation, which the Shown handler later reads through HasBeenTouched.
    ''' </summary>
    Private Sub btnNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumber.Click
        Dim oPres As PowerPoint.Presentation

        ' An empty starting number stops here, before AppInit or DeleteNumbers changes anything.
        If Len(txtStartingSlide.Text) = 0 Then
            MsgBox("A problem has occurred reinitializing the application.", MsgBoxStyle.OkOnly)
            Return
        End If
        AddinModule.CurrentInstance.AppInit()
        AddinModule.CurrentInstance.DeleteNumbers()
        oPres = AddinModule.CurrentInstance.PowerPointApp.ActivePresentation
        Try
            AddinModule.CurrentInstance.SetNumberPrefix(Me.txtPrefix.Text, False)
            AddinModule.CurrentInstance.SetNumberSuffix(Me.txtSuffix.Text, False)
            AddinModule.CurrentInstance.SetStartNumber(txtStartingSlide.Value, False)
            ' The high number is stored one below the start, so start 5 gives 4, and the renumber
            ' tab shows GetHighNumber() - 1.
            AddinModule.CurrentInstance.SetHighNumber(CLng(txtStartingSlide.Value) - 1, False)
            ' The length is stored both through the setter and directly on NumberParms.
            ' IntToString reads it back through GetNumberLenght, so it also sets the padding of
            ' the fields refreshed below.
            AddinModule.CurrentInstance.SetNumberLenght(txtStartingSlide.ValueLength, False)
            AddinModule.CurrentInstance.NumberParms.NumberLength = txtStartingSlide.ValueLength
            AddinModule.CurrentInstance.SetNumberColor(btnColor.BackColor.ToArgb, False)
            AddinModule.CurrentInstance.SetDate(oPres, False)
            AddinModule.CurrentInstance.SetPresName(oPres, False)
            AddinModule.CurrentInstance.AddNewNumbers()
            AddinModule.CurrentInstance.TouchPresentation(oPres)
        Finally
            'Close the presentation object
            If Not oPres Is Nothing Then
                ' Runs even if a setter throws, so the COM reference to the presentation is
                ' released now rather than left for garbage collection.
                Marshal.ReleaseComObject(oPres)
            End If
        End Try
        ' Page 1 is enabled first so the SelectedIndex change is not cancelled by
        ' TabControl1_Selecting.
        TabControl1.TabPages.Item(1).Enabled = True
        Me.TabControl1.SelectedIndex = 1
        TabControl1.TabPages.Item(0).Enabled = False
        txtPrefix.Text = AddinModule.CurrentInstance.GetNumberPrefix()
        txtSuffix.Text = AddinModule.CurrentInstance.GetNumberSuffix()
        txtPrefix2.Text = AddinModule.CurrentInstance.GetNumberPrefix()
        txtSuffix2.Text = AddinModule.CurrentInstance.GetNumberSuffix()
        txtSuffix2.Enabled = False
        ' OR-ing in &HFF000000 makes the stored color fully opaque: a stored &H0000FF becomes
        ' &HFF0000FF, so the button never shows a transparent color.
        btnColor.BackColor = System.Drawing.Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor() Or &HFF000000)
        txtStartingSlide.Value = IntToString(AddinModule.CurrentInstance.GetStartNumber())
        txtStartingSlide2.Text = IntToString(AddinModule.CurrentInstance.GetHighNumber() - 1)
    End Sub

    ''' <summary>
    ''' Runs on Shown, not on Load. The license comes from the current user's registry key if it
    ''' holds a binary NumberClass value; otherwise it comes from the built-in trial code.
    ''' </summary>
    Private Sub NumberBurnerNewR2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim key As String
        Dim sNumberClass As String
        Dim oReg As Microsoft.Win32.RegistryKey
        Dim valueNames As List(Of String)
        Dim oLicense As LogicNP.CryptoLicensing.CryptoLicense
        Dim nDays As Integer

        key = "YOUR_LICENSE_VALIDATION_KEY"
        sNumberClass = String.Empty
        oReg = Nothing
        Try
            ' If the key cannot be opened, or opening throws, oReg stays Nothing and the user is
            ' treated as unregistered.
            oReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\vb and VBA Program Settings\Numb3rs", False)
        Catch ex As Exception
        End Try
        If oReg IsNot Nothing Then
            valueNames = New List(Of String)(oReg.GetValueNames())
            ' GetValueKind throws for a missing value, so the name is checked first. IndexOf on
            ' this list is case-sensitive.
            If valueNames IsNot Nothing AndAlso valueNames.Count > 0 AndAlso valueNames.IndexOf("NumberClass") >= 0 Then
                If oReg.GetValueKind("NumberClass") = Microsoft.Win32.RegistryValueKind.Binary Then
                    sNumberClass = "Registered"
                End If
            End If
            oReg.Close()
            oReg.Dispose()
        End If

        oLicense = Nothing
        If Not String.IsNullOrEmpty(sNumberClass) Then
            oLicense = New LogicNP.CryptoLicensing.CryptoLicense(LogicNP.CryptoLicensing.LicenseStorageMode.ToRegistry, "Software\vb and VBA Program Settings\Numb3rs", key)
            oLicense.Load()
        Else
            oLicense = New LogicNP.CryptoLicensing.CryptoLicense("YOUR_TRIAL_LICENSE_CODE", key)
        End If

        ' An invalid license disables the ribbon button and gallery, but the rest of the form
        ' still loads.
        If oLicense.Status = LogicNP.CryptoLicensing.LicenseStatus.Valid Then
            If oLicense.HasMaxUsageDays Then
                ' Days left are counted inclusively. With a maximum of 30 and 10 days used, nDays
                ' is 20 and the caption shows 21. Usage past the maximum shows 0.
                nDays = oLicense.MaxUsageDays - oLicense.CurrentUsageDays
                If nDays >= 0 Then
                    nDays = nDays + 1
                Else
                    nDays = 0
                End If
                ' Only the caption wording changes: a trial of more than 15 days gets the milder
                ' text.
                If oLicense.MaxUsageDays > 15 Then
                    Me.Text = Me.Text & " (You have " & nDays.ToString() & " free uses to go)"
                Else
                    Me.Text = Me.Text & " (Only " & nDays.ToString() & " free uses to go)"
                End If
            End If
        Else
            AddinModule.CurrentInstance.GetRibbonButton().Enabled = False
            AddinModule.CurrentInstance.GetGallery().Enabled = False
        End If

        ' A touched presentation already has numbers, so the form opens on the renumber tab.
        If (AddinModule.CurrentInstance.HasBeenTouched()) Then
            EnableRenumberTab()
        Else
            EnableNumberTab()
        End If
        btnColor.BackColor = System.Drawing.Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor() Or &HFF000000)
        btnColor2.BackColor = System.Drawing.Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor() Or &HFF000000)
        txtPrefix2.Text = AddinModule.CurrentInstance.GetNumberPrefix()
        txtSuffix2.Text = AddinModule.CurrentInstance.GetNumberSuffix()
        ' The starting-number box on the renumber tab is display-only and is refreshed whenever
        ' numbers change.
        txtStartingSlide2.Text = IntToString(AddinModule.CurrentInstance.GetHighNumber() - 1)
        txtStartingSlide2.Enabled = False
        txtStartingSlide.Value = IntToString(AddinModule.CurrentInstance.GetStartNumber())
        txtPrefix.Focus()
        txtPrefix.Text = AddinModule.CurrentInstance.GetNumberPrefix()
        txtSuffix.Text = AddinModule.CurrentInstance.GetNumberSuffix()
    End Sub
    Public Sub EnableRenumberTab()
        ' Page 1 is enabled before it is selected, or TabControl1_Selecting cancels the switch.
        TabControl1.TabPages.Item(1).Enabled = True
        Me.TabControl1.SelectedTab = TabPageUpdate
        TabControl1.TabPages.Item(0).Enabled = False
        txtPrefix2.Text = AddinModule.CurrentInstance.GetNumberPrefix()
        txtSuffix2.Text = AddinModule.CurrentInstance.GetNumberSuffix
        txtSuffix2.Enabled = False
        txtStartingSlide2.Enabled = False
        txtStartingSlide2.Text = IntToString(AddinModule.CurrentInstance.GetHighNumber() - 1)
        btnColor.BackColor = System.Drawing.Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor() Or &HFF000000)
    End Sub
    ''' <summary>
    ''' Page 0 is selected before page 1 is disabled, and the starting number is reset to 1.
    ''' </summary>
    Public Sub EnableNumberTab()
        Me.TabControl1.SelectedTab = TabPageNumbers
        TabControl1.TabPages.Item(1).Enabled = False
        txtStartingSlide.Value = 1
    End Sub
    ''' <summary>
    ''' Pressing Escape closes the form.
    ''' </summary>
    Private Sub NumberBurnerNewR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' With the format roller checked, ReformatSlides sets the formatting and the color button
    ''' takes its color from NumberParms.FontColor. Otherwise a changed color is stored and
    ''' RecolorSlideNumbers is called. Either way, the color is saved again and the numbers are
    ''' updated.
    ''' </summary>
    Private Sub btnReNumber_Click(sender As System.Object, e As System.EventArgs) Handles btnReNumber.Click
        Dim iColor As Long

        If btnFormatRoller.Checked = True Then
            AddinModule.CurrentInstance.ReformatSlides()
            btnColor2.BackColor = System.Drawing.Color.FromArgb(AddinModule.CurrentInstance.NumberParms.FontColor)
        Else
            ' Captured before SetNumberColor, so this is the old color with its alpha byte masked
            ' off by 16777215 (&HFFFFFF). For example, &HFF336699 becomes &H336699.
            iColor = AddinModule.CurrentInstance.GetNumberColor And 16777215
            If btnColor2.BackColor <> System.Drawing.Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor() Or &HFF000000) Then
                AddinModule.CurrentInstance.SetNumberColor(btnColor2.BackColor.ToArgb, False)
                AddinModule.CurrentInstance.RecolorSlideNumbers(iColor)
            End If
        End If
        AddinModule.CurrentInstance.SetNumberColor(btnColor2.BackColor.ToArgb, False)
        AddinModule.CurrentInstance.UpdateSlideNumbers()
        txtStartingSlide2.Text = IntToString(AddinModule.CurrentInstance.GetHighNumber() - 1)
    End Sub
    ''' <summary>
    ''' After DoDelete, the input fields are re-enabled and the form returns to page 0. Page 0 is
    ''' enabled before it is selected, as the Selecting handler requires.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        AddinModule.CurrentInstance.DoDelete()
        txtPrefix.Enabled = True
        txtSuffix.Enabled = True
        txtStartingSlide.Enabled = True
        TabControl1.TabPages.Item(0).Enabled = True
        Me.TabControl1.SelectedIndex = 0
        TabControl1.TabPages.Item(1).Enabled = False
        btnColor.BackColor = System.Drawing.Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor() Or &HFF000000)
        txtPrefix.Text = AddinModule.CurrentInstance.GetNumberPrefix()
        txtSuffix.Text = AddinModule.CurrentInstance.GetNumberSuffix()
        ' Shows 1 padded to the current number length, for example "001" when the length is 3.
        txtStartingSlide.Text = IntToString(1)
    End Sub
    ''' <summary>
    ''' Pads to GetNumberLenght digits with a string of zeros: length 3 turns 7 into "007". Longer
    ''' numbers are not cut, so 1234 stays "1234". Length 0 gives an empty format and plain "7".
    ''' </summary>
    Private Function IntToString(ByVal iNum As Integer) As String
        Dim x As Integer
        Dim numberLength As Short
        Dim sFormat As String
        numberLength = AddinModule.CurrentInstance.GetNumberLenght()
        sFormat = ""
        For x = 1 To numberLength
            sFormat = sFormat & "0"
        Next
        IntToString = iNum.ToString(sFormat)
    End Function
    ''' <summary>
    ''' Selecting a disabled page is cancelled, whether by click or by code, so each mode's page is
    ''' reachable only while it is enabled.
    ''' </summary>
    Private Sub TabControl1_Selecting(sender As Object, e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        e.Cancel = Not (e.TabPage.Enabled)

    End Sub

    ''' <summary>
    ''' Each of the four picture boxes shows its own tooltip for 10000 ms when clicked.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click, _
                                                        PictureBox2.Click, _
                                                        PictureBox5.Click, _
                                                        PictureBox6.Click
        ToolTip1.Show(ToolTip1.GetToolTip(TryCast(sender, PictureBox)), _
                     CType(sender, IWin32Window), 10000)
    End Sub
    ''' <summary>
    ''' Hands the address to the shell, which opens it with the default handler.
    ''' </summary>
    Private Sub lblBuyNow_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblBuyNow.LinkClicked
        System.Diagnostics.Process.Start("aol.com")
    End Sub
    ''' <summary>
    ''' Escape is caught here before any focused child control can take the key, so it closes the
    ''' form from any field.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Escape
                Me.Close()
                Return True
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function
    ''' <summary>
    ''' Both color buttons share this handler and always get the same color, so either tab shows the
    ''' latest choice.
    ''' </summary>
    Private Sub btnColor2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor2.Click, btnColor.Click
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            btnColor.BackColor = ColorDialog1.Color
            btnColor2.BackColor = ColorDialog1.Color
        End If
    End Sub
    ''' <summary>
    ''' LineControl1 is moved onto whichever page is shown, so one control serves both tabs.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Select Case TabControl1.SelectedIndex
            Case 0
                LineControl1.Parent = TabPageNumbers
            Case Else
                LineControl1.Parent = TabPageUpdate
        End Select
    End Sub
    Private Sub btnFindDuplicates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDuplicates.Click
        Dim oFormDuplicates As FormDuplicates

        oFormDuplicates = New FormDuplicates
        oFormDuplicates.StartPosition = Windows.Forms.FormStartPosition.Manual
        ' Centers the dialog over this form. A form at X 100 and 600 wide with a 400-wide dialog
        ' puts the dialog at X 200.
        oFormDuplicates.Location = New System.Drawing.Point(CInt(Me.Location.X + (Me.Width - oFormDuplicates.Width) / 2), _
                                        CInt(Me.Location.Y + (Me.Height - oFormDuplicates.Height) / 2))
        oFormDuplicates.FillTree(AddinModule.CurrentInstance.FindDuplicates())
        ' Shown modeless with this form as owner, so it stays on top of this form without blocking
        ' it.
        oFormDuplicates.Show(Me)

    End Sub
    ''' <summary>
    ''' While the format roller is checked, the color controls are disabled, since ReformatSlides
    ''' supplies the color in btnReNumber_Click.
    ''' </summary>
    Private Sub btnFormatRoller_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFormatRoller.CheckedChanged
        btnColor2.Enabled = Not (btnFormatRoller.Checked)
        lblFontColor.Enabled = Not (btnFormatRoller.Checked)
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click, btnClose1.Click
        Me.Close()
    End Sub
    Private Sub NumberBurnerNewR2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub


End Class
End Namespace
