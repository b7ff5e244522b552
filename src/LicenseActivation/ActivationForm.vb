' Activates a license from a key typed into the dialog, using the CryptoLicensing library, and
' stores the accepted name and key under a per-user registry key. The OK handler first checks the
' key format locally, then asks the license service to turn the serial into a license, then checks
' the resulting status. Only a valid status saves the license file and registry values and closes
' the dialog with OK. Every failure goes through gotoKeyFieldAndColorTxt to show the error panel,
' and sets DialogResult to None so the dialog stays open for another try. The text-changed handler
' keeps OK disabled until both fields hold text.
Imports LogicNP.CryptoLicensing
Imports Microsoft.Win32


Namespace LicenseActivation
Partial Class ActivationForm

    Private Sub ActivationForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim key As RegistryKey
        Dim list As List(Of String)

        pictureBoxErr.Image = SystemIcons.Error.ToBitmap()
        key = Nothing
        ' The empty Catch means a missing or unreadable key just leaves key as Nothing, so the
        ' form still loads without the registry data.
        Try
            key = Registry.CurrentUser.OpenSubKey("Software\FinalSlides\Addin", False)
        Catch

        End Try
        If (key IsNot Nothing) Then
            list = New List(Of String)(key.GetValueNames)
            If list IsNot Nothing AndAlso list.Count > 0 Then
                If (list.IndexOf("LicenseName") >= 0) Then
                    key.GetValueKind("LicenseName")
                End If
                If (list.IndexOf("LicenseKey") >= 0) Then
                    key.GetValueKind("LicenseKey")
                End If
            End If
            key.Close()
            key.Dispose()
        End If

    End Sub

    Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click

        Dim validationKey As String
        Dim license As CryptoLicense
        Dim st As LicenseStatus
        Dim ex As Exception
        Dim msg As String
        Dim statusEx As Exception
        Dim statusMsg As String
        Dim key As RegistryKey
        Dim serialEx As Exception
        Dim serialMsg As String

        validationKey = "YOUR_VALIDATION_KEY"
        license = Nothing
        ' The local format check runs first, so a malformed key is rejected without a round trip
        ' to the license service.
        If Not CryptoLicense.IsSerial(textBox2.Text.Trim) Then
            gotoKeyFieldAndColorTxt("The license key you entered is not valid.", "click here for info")
            ' Only a saved licence sets DialogResult OK and closes the dialog; None keeps it open to
            ' show the error.
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If

        ' The license is kept in a file, and the service settings path and URL must be set before
        ' GetLicenseFromSerial, which contacts the service.
        license = New CryptoLicense(LicenseStorageMode.ToFile, "license.lic", validationKey)
        license.LicenseServiceSettingsFilePath = "LicenseService.settings"
        license.LicenseServiceURL = "https://licensing.example/LicenseService/Service.asmx"

        Dim ss As SerialValidationResult = CType(2, SerialValidationResult)
        Cursor = Cursors.WaitCursor
        ' Finally restores the normal cursor even if the service call throws; the exception itself
        ' is not caught here.
        Try
            ss = license.GetLicenseFromSerial(textBox2.Text.Trim, String.Empty)
        Finally
            Cursor = Cursors.Default
        End Try

        If ss = SerialValidationResult.Success Then
            st = CType(64, LicenseStatus)
            Cursor = Cursors.WaitCursor
            Try
                st = license.Status
            Finally
                Cursor = Cursors.Default
            End Try

            ' When the status is not Valid, the text shown to the user is chosen by matching words
            ' in the library's exception message, so a change in that message's wording changes
            ' which text appears; "expired" is tested before "exceeded".
            If st <> LicenseStatus.Valid Then
                If (st And CType(-1, LicenseStatus)) <> 0 Then
                    ex = license.GetStatusException(st)
                    msg = String.Empty
                    If ex IsNot Nothing Then
                        msg = ex.Message
                    End If

                    If msg.ToLower().Contains("expired") Then
                        gotoKeyFieldAndColorTxt("Your license has expired.", "click here for info")
                    ElseIf msg.ToLower().Contains("exceeded") Then
                        gotoKeyFieldAndColorTxt("Every seat is used, no seat left!", "click here for info")
                    Else
                        gotoKeyFieldAndColorTxt("License activation failed:" + Environment.NewLine + msg, "click here for info")
                    End If
                ElseIf (st And CType(16, LicenseStatus)) = CType(16, LicenseStatus) OrElse (st And CType(128, LicenseStatus)) = CType(128, LicenseStatus) Then
                    gotoKeyFieldAndColorTxt("Your license is no longer valid.", "click here for info")
                Else
                    statusEx = license.GetStatusException(st)
                    statusMsg = String.Empty
                    If statusEx IsNot Nothing Then
                        statusMsg = statusEx.Message
                    End If
                    gotoKeyFieldAndColorTxt("License activation failed:" + Environment.NewLine + statusMsg, "click here for info")
                End If
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            Else
                ' The key is opened writable; if it does not exist, nothing is written to the
                ' registry, but the license file is still saved and the dialog still closes with
                ' OK.
                key = Registry.CurrentUser.OpenSubKey("Software\FinalSlides\Addin", True)
                If (key IsNot Nothing) Then
                    key.SetValue("LicenseName", textBox1.Text, RegistryValueKind.String)
                    key.SetValue("LicenseKey", textBox2.Text.Trim, RegistryValueKind.String)
                    key.Close()
                    key.Dispose()
                End If
                ' Save writes the license to the file named above; the license object is then
                ' disposed because nothing uses it again.
                license.Save()
                license.Dispose()
                DialogResult = System.Windows.Forms.DialogResult.OK
                Exit Sub
            End If
        Else
            ' A failing serial result is turned into text by asking for the exception of a fixed
            ' status and matching words in its message in the order connect, maximum, invalid,
            ' with the raw message as the fallback.
            serialEx = license.GetStatusException(CType(2, LicenseStatus))
            serialMsg = String.Empty
            If serialEx IsNot Nothing Then
                serialMsg = serialEx.Message
            End If

            If serialMsg.ToLower().Contains("connect") Then
                gotoKeyFieldAndColorTxt("Cannot connect to the license service, please check your internet connection", "click here for info")
            ElseIf serialMsg.ToLower().Contains("maximum") Then
                gotoKeyFieldAndColorTxt("Every seat is used, no seat left!", "click here for info")
            ElseIf serialMsg.ToLower().Contains("invalid") Then
                gotoKeyFieldAndColorTxt("The license key you entered is not valid.", "click here for info")
            Else
                gotoKeyFieldAndColorTxt("License activation failed:" + Environment.NewLine + serialMsg, "click here for info")
            End If
            DialogResult = System.Windows.Forms.DialogResult.None
        End If

    End Sub

    ''' <summary>
    ''' Shows txt in the error label and makes linkTxt clickable only when txt contains it;
    ''' otherwise the link area is empty.
    ''' </summary>
    Private Sub gotoKeyFieldAndColorTxt(ByVal txt As String, ByVal linkTxt As String)

        labelErrText.Text = txt
        If txt.Contains(linkTxt) Then
            labelErrText.LinkArea = New System.Windows.Forms.LinkArea(txt.IndexOf(linkTxt), linkTxt.Length)
        Else
            labelErrText.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        End If

        ' The form grows only when the panel first appears, so repeated errors do not stretch it
        ' again; for a 40-pixel panel the form grows once, by 50.
        If Not panelErr.Visible Then
            panelErr.Visible = True
            Me.Height = Me.Height + (panelErr.Height + 10)
        End If

    End Sub

    Private Sub labelErrText_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles labelErrText.LinkClicked

        Dim linkLbl As System.Windows.Forms.LinkLabel = TryCast(sender, LinkLabel)
        If linkLbl IsNot Nothing Then
            If Not String.IsNullOrEmpty(linkLbl.Text) Then
                ' The bounds check stops Substring from throwing when the link area runs past the
                ' end of the current label text.
                If linkLbl.Text.Length >= e.Link.Start + e.Link.Length Then
                    System.Diagnostics.Process.Start(linkLbl.Text.Substring(e.Link.Start, e.Link.Length))
                End If
            End If
        End If
    End Sub

    Private Sub textBox2_TextChanged(sender As Object, e As EventArgs) Handles textBox1.TextChanged, textBox2.TextChanged

        ' The name only has to be non-empty as typed, while the key must be non-empty after
        ' trimming, so a key of only spaces keeps OK disabled.
        buttonOK.Enabled = Not String.IsNullOrEmpty(textBox1.Text) AndAlso Not String.IsNullOrEmpty(textBox2.Text.Trim)

    End Sub


End Class
End Namespace
