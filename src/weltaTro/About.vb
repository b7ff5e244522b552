' Builds the add-in's About dialog. It reads license details from a per-user registry key, and a
' CryptoLicense object then decides which labels and purchase buttons appear. When the form is
' shown, the registry values choose whether the license is built from an embedded code or loaded
' from storage. The license status then sets the expiry text and the buy and enter-key buttons,
' and an invalid status disables the add-in's ribbon button and gallery. The enter-key button runs
' an activation dialog; after it returns OK, the handler repeats the registry read and license
' check to re-enable those ribbon controls and update the layout.
Imports Microsoft.Win32
Imports LogicNP.CryptoLicensing

Namespace weltaTro
Public Class About

    ''' <summary>
    ''' Escape gives the same exit as the OK button.
    ''' </summary>
    Private Sub About_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs on Shown so the label moves and the final DPI relocation act on the form as it is first
    ''' displayed.
    ''' </summary>
    Private Sub About_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim LicenseKeyName As String
        Dim LicenseName As String
        Dim LicenseKey As String
        Dim LevelUp As String
        Dim _keyroot As Microsoft.Win32.RegistryKey
        Dim License As CryptoLicense
        Dim _valnames As List(Of String)
        Dim DaysLeft As Integer

        Me.lblVersionNumber.Text = "Name Address"
        ' Both CryptoLicense constructors below receive this name.
        LicenseKeyName = "The Addin"
        LicenseName = String.Empty
        LicenseKey = String.Empty
        LevelUp = String.Empty
        _keyroot = Nothing

        'Try get the license values
        Try
            ' The key is opened read-only. Any exception leaves _keyroot as Nothing, which skips
            ' all registry reads and leaves the three strings empty.
            _keyroot = Registry.CurrentUser.OpenSubKey("Final_Slides", False)
        Catch ex As Exception
        End Try

        If _keyroot IsNot Nothing Then
            _valnames = New List(Of String)(_keyroot.GetValueNames())
            If _valnames IsNot Nothing Then
                If _valnames.Count > 0 Then
                    ' Each value is read only when it exists and has the expected kind, so a
                    ' missing or differently typed value leaves its string empty instead of
                    ' throwing.
                    If _valnames.IndexOf("LicenseRegName") >= 0 Then
                        If _keyroot.GetValueKind("LicenseRegName") = RegistryValueKind.String Then
                            LicenseName = Convert.ToString(_keyroot.GetValue("LicenseRegName"))
                        End If
                    End If
                    If _valnames.IndexOf("LicenseKey") >= 0 Then
                        If _keyroot.GetValueKind("LicenseKey") = RegistryValueKind.String Then
                            LicenseKey = Convert.ToString(_keyroot.GetValue("LicenseKey"))
                        End If
                    End If
                    ' LicenseKey2 is only tested for presence as binary data; its contents are
                    ' never read, and it only sets the LevelUp flag.
                    If _valnames.IndexOf("LicenseKey2") >= 0 Then
                        If _keyroot.GetValueKind("LicenseKey2") = RegistryValueKind.Binary Then
                            LevelUp = "Yes"
                        End If
                    End If
                End If
            End If
            _keyroot.Close()
            _keyroot.Dispose()
        End If

        License = Nothing
        ' With no binary LicenseKey2, the license is built from the embedded code string.
        ' Otherwise it is loaded through storage mode 2 with a validation key.
        If String.IsNullOrEmpty(LevelUp) Then
            License = New CryptoLicense("YOUR_LICENSE_CODE", LicenseKeyName)
        Else
            License = New CryptoLicense(CType(2, LicenseStorageMode), "YOUR_VALIDATION_KEY", LicenseKeyName)
            License.Load()
        End If

        If License.Status = LicenseStatus.Valid Then
            If License.HasMaxUsageDays Then
                ' For example, MaxUsageDays 30 and CurrentUsageDays 10 give 20, which is shown as
                ' 21. Usage past the limit, such as 32 of 30, is clamped to 0.
                DaysLeft = License.MaxUsageDays - License.CurrentUsageDays
                If DaysLeft < 0 Then
                    DaysLeft = 0
                Else
                    DaysLeft = DaysLeft + 1
                End If
                ' LabelExpires2's existing text serves as the format string, and DaysLeft fills
                ' its first placeholder.
                Me.LabelExpires2.Text = String.Format(Me.LabelExpires2.Text, DaysLeft.ToString())
                Me.LabelExpires1.Visible = True
                Me.LabelExpires2.Visible = True
                ' Limits above 15 days show the name and key and hide both purchase buttons.
                ' Limits of 15 or fewer keep the buttons and tighten the layout: the key rows move
                ' up 12 pixels, the expiry labels up 24, and the buttons down 12, with enter-key
                ' aligned to buy-now.
                If License.MaxUsageDays > 15 Then
                    Me.lblLicense.Text = LicenseName
                    Me.lblLicenseKey.Text = LicenseKey
                    Me.btnBuyNow.Visible = False
                    Me.btnEnterKey.Visible = False
                Else
                    Me.lblLicenseKeyName.Top -= 12
                    Me.lblLicenseKey.Top -= 12
                    Me.LabelExpires1.Top -= 24
                    Me.LabelExpires2.Top -= 24
                    Me.btnBuyNow.Top += 12
                    Me.btnEnterKey.Top = Me.btnBuyNow.Top
                End If
            Else
                ' A license with no usage-day limit shows name and key only, with no expiry text
                ' or purchase buttons.
                Me.lblLicense.Text = LicenseName
                Me.lblLicenseKey.Text = LicenseKey
                Me.LabelExpires1.Visible = False
                Me.LabelExpires2.Visible = False
                Me.btnBuyNow.Visible = False
                Me.btnEnterKey.Visible = False
            End If
        Else
            ' An invalid license disables the add-in's ribbon button and gallery through the
            ' current AddinModule instance, and offers buying or entering a key.
            AddinModule.CurrentInstance.GetRibbonButton().Enabled = False
            AddinModule.CurrentInstance.GetGallery().Enabled = False
            Me.btnBuyNow.Visible = True
            Me.btnEnterKey.Visible = True
            Me.LabelExpires1.Visible = False
            Me.LabelExpires2.Visible = False
        End If

        ' Runs last so DPI relocation applies to the positions set above.
        DPIUtils.RelocateDPIManually(Me, False)
    End Sub

    Private Sub About_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub btnBuyNow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBuyNow.Click
        ' Opens the purchase page through the shell's default handler for the address.
        Process.Start("https://www.miveno-information-services.example/bc3ails/")
    End Sub

    ''' <summary>
    ''' Nothing changes unless the activation dialog returns OK. After that, the registry is read
    ''' again the same way as in the Shown handler.
    ''' </summary>
    Private Sub btnEnterKey_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEnterKey.Click
        Dim ui As LicenseActivation.ActivationForm
        Dim LicenseKeyName As String
        Dim LicenseName As String
        Dim LicenseKey As String
        Dim LevelUp As String
        Dim _keyroot As Microsoft.Win32.RegistryKey
        Dim cryptLic As CryptoLicense
        Dim _valnames As List(Of String)
        Dim DaysLeft As Integer

        ui = New LicenseActivation.ActivationForm()
        If ui.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            LicenseKeyName = "The Addin"
            LicenseName = String.Empty
            LicenseKey = String.Empty
            LevelUp = String.Empty
            _keyroot = Nothing

            'Try get the license values
            Try
                _keyroot = Registry.CurrentUser.OpenSubKey("Final_Slides", False)
            Catch ex As Exception
            End Try

            If _keyroot IsNot Nothing Then
                _valnames = New List(Of String)(_keyroot.GetValueNames())
                If _valnames IsNot Nothing Then
                    If _valnames.Count > 0 Then
                        If _valnames.IndexOf("LicenseRegName") >= 0 Then
                            If _keyroot.GetValueKind("LicenseRegName") = RegistryValueKind.String Then
                                LicenseName = Convert.ToString(_keyroot.GetValue("LicenseRegName"))
                            End If
                        End If
                        If _valnames.IndexOf("LicenseKey") >= 0 Then
                            If _keyroot.GetValueKind("LicenseKey") = RegistryValueKind.String Then
                                LicenseKey = Convert.ToString(_keyroot.GetValue("LicenseKey"))
                            End If
                        End If
                        If _valnames.IndexOf("LicenseKey2") >= 0 Then
                            If _keyroot.GetValueKind("LicenseKey2") = RegistryValueKind.Binary Then
                                LevelUp = "Yes"
                            End If
                        End If
                    End If
                End If
                _keyroot.Close()
                _keyroot.Dispose()
            End If

            cryptLic = Nothing
            ' Unlike the Shown handler, this path builds a license only when a binary LicenseKey2
            ' exists. Without it, cryptLic stays Nothing and the next check leaves the method with
            ' the form unchanged.
            If Not String.IsNullOrEmpty(LevelUp) Then
                cryptLic = New CryptoLicense(CType(2, LicenseStorageMode), "YOUR_VALIDATION_KEY", LicenseKeyName)
                cryptLic.Load()
            End If

            If cryptLic Is Nothing Then Exit Sub

            If cryptLic.Status = LicenseStatus.Valid Then
                ' A valid license re-enables the ribbon button and gallery that the Shown handler
                ' disables for an invalid one.
                AddinModule.CurrentInstance.GetRibbonButton().Enabled = True
                AddinModule.CurrentInstance.GetGallery().Enabled = True
                ' DaysLeft follows the same clamp-then-add-one rule as the Shown handler.
                If cryptLic.HasMaxUsageDays Then
                    DaysLeft = cryptLic.MaxUsageDays - cryptLic.CurrentUsageDays
                    If DaysLeft < 0 Then
                        DaysLeft = 0
                    Else
                        DaysLeft = DaysLeft + 1
                    End If
                    Me.LabelExpires2.Text = String.Format("Expires", DaysLeft.ToString())
                    Me.LabelExpires1.Visible = True
                    Me.LabelExpires2.Visible = True
                    ' Fixed Top values are set here instead of relative shifts, so the rows land
                    ' in the same place however the Shown handler moved them. A limit of 15 days
                    ' or fewer leaves layout, labels and buttons as they were.
                    If cryptLic.MaxUsageDays > 15 Then
                        Me.lblLicenseKeyName.Top = 174
                        Me.lblLicenseKey.Top = 192
                        Me.LabelExpires1.Top = 226
                        Me.LabelExpires2.Top = 244
                        Me.lblLicense.Text = LicenseName
                        Me.lblLicenseKey.Text = LicenseKey
                        Me.btnBuyNow.Visible = False
                        Me.btnEnterKey.Visible = False
                    End If
                Else
                    ' With no usage-day limit, the key rows go to the same fixed positions, and
                    ' the expiry labels and purchase buttons are hidden.
                    Me.lblLicenseKeyName.Top = 174
                    Me.lblLicenseKey.Top = 192
                    Me.lblLicense.Text = LicenseName
                    Me.lblLicenseKey.Text = LicenseKey
                    Me.LabelExpires1.Visible = False
                    Me.LabelExpires2.Visible = False
                    Me.btnBuyNow.Visible = False
                    Me.btnEnterKey.Visible = False
                End If
            End If
        End If
        ' The activation form is disposed once its result has been handled.
        ui.Dispose()
    End Sub

End Class
End Namespace
