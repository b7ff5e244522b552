' A dialog that numbers the slides of the active PowerPoint presentation and keeps those numbers
' up to date, with all the work delegated to AddinModule.CurrentInstance. The first tab takes a
' prefix, starting number and color and adds the numbers, and the second tab recolors, updates or
' deletes them. The Shown handler picks the starting tab from HasBeenTouched, and the buttons then
' move the user between tabs. Only one tab is enabled at a time, and the Selecting handler blocks
' disabled pages. Colors are stored as ARGB integers and forced opaque when read back.
Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Namespace weltaTro
Public Class NumberBurner

#Region "GENERAL EVENTS"
    Private Sub NumberBurner_Shown( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
    Handles Me.Shown
        If AddinModule.CurrentInstance.HasBeenTouched() Then
            EnableRenumberTab()
            ' Or-ing with &HFF000000 sets the alpha byte, so a stored value such as &H0000FF shows
            ' as opaque blue (&HFF0000FF) rather than a transparent button color.
            btnColor.BackColor = Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor() Or &HFF000000)
            txtFontColor2.BackColor = btnColor.BackColor
            txtPrefix2.Text = AddinModule.CurrentInstance.GetNumberPrefix()
            txtPrefix2.Enabled = False
            txtStartingSlide2.Text = CStr(AddinModule.CurrentInstance.GetHighNumber - 1)
            txtStartingSlide2.Enabled = False
        Else
            EnableNumberTab()
        End If
        ' This runs after either branch, so it replaces the 1 that EnableNumberTab puts in the
        ' starting-number field.
        txtStartingSlide.Value = AddinModule.CurrentInstance.GetStartNumber
        txtPrefix.Focus()
        txtPrefix.Text = AddinModule.CurrentInstance.GetNumberPrefix()

    End Sub
    Private Sub NumberBurner_KeyDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub TabControl1_Selecting( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.TabControlCancelEventArgs) _
    Handles TabControl1.Selecting
        ' Cancelling the selection of a disabled page means the user can't switch tabs by
        ' clicking. Tab changes happen only through the button handlers, which enable the target
        ' page first.
        e.Cancel = Not e.TabPage.Enabled
    End Sub

    Private Sub PictureBox_Click( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
    Handles PictureBox1.Click, PictureBox2.Click, PictureBox3.Click, PictureBox4.Click, PictureBox5.Click, PictureBox6.Click
        ' A click shows the picture box's own tooltip text at once, for 10000 ms, instead of
        ' waiting for the hover delay.
        ToolTip1.Show(ToolTip1.GetToolTip(TryCast(sender, PictureBox)), CType(sender, IWin32Window), 10000)
    End Sub

    Private Sub lblBuyNow_LinkClicked( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles lblBuyNow.LinkClicked
        Process.Start(CStr(GetLocalizedText(2656)))
    End Sub

#End Region

#Region "EDITS"

    Private Sub btnColor_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles btnColor.Click
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            btnColor.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub txtFontColor2_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles txtFontColor2.Click
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            txtFontColor2.BackColor = ColorDialog1.Color
        End If
    End Sub
#End Region

#Region "BUTTON EVENTS"
    Private Sub btnNumber_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles btnNumber.Click
        Dim oPresentation As PowerPoint.Presentation = Nothing

        ' An empty starting-number field changes nothing and only shows a localized message.
        If Len(txtStartingSlide.Text) <> 0 Then
            AddinModule.CurrentInstance.AppInit()
            ' Old numbers are removed before the new settings are written and AddNewNumbers runs,
            ' so a second run does not stack numbers on top of the first.
            AddinModule.CurrentInstance.DeleteNumbers()
            oPresentation = AddinModule.CurrentInstance.PowerPointApp.ActivePresentation
            Try
                AddinModule.CurrentInstance.SetNumberPrefix(txtPrefix.Text, False)
                AddinModule.CurrentInstance.SetStartNumber(CLng(txtStartingSlide.Value), False)
                ' The high number is set one below the start, e.g. a start of 5 stores 4.
                AddinModule.CurrentInstance.SetHighNumber(CLng(txtStartingSlide.Value) - 1, False)
                AddinModule.CurrentInstance.SetNumberColor(btnColor.BackColor.ToArgb, False)
                AddinModule.CurrentInstance.SetDate(oPresentation, False)
                AddinModule.CurrentInstance.SetPresName(oPresentation, False)
                AddinModule.CurrentInstance.AddNewNumbers()
                AddinModule.CurrentInstance.TouchPresentation(oPresentation)
            Finally
                If oPresentation IsNot Nothing Then
                    Marshal.ReleaseComObject(oPresentation)
                End If
            End Try

            ' Page 1 must be enabled before it is selected, or the Selecting handler would cancel
            ' the switch. Page 0 is disabled only afterwards.
            Me.TabControl1.TabPages(1).Enabled = True
            TabControl1.SelectedIndex = 1
            Me.TabControl1.TabPages(0).Enabled = False
            txtPrefix.Text = AddinModule.CurrentInstance.GetNumberPrefix()
            txtPrefix2.Text = AddinModule.CurrentInstance.GetNumberPrefix()
            btnColor.BackColor = Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor() Or &HFF000000)
            txtFontColor2.BackColor = btnColor.BackColor
            txtStartingSlide.Value = AddinModule.CurrentInstance.GetStartNumber
            txtStartingSlide2.Text = CStr(AddinModule.CurrentInstance.GetHighNumber - 1)
        Else
            MsgBox(GetLocalizedText(12122), MsgBoxStyle.OkOnly)
        End If

    End Sub

    Private Sub btnReNumber_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles btnReNumber.Click
        Dim myColor As Long

        ' The old color's RGB bits, without alpha, are captured before the new color is saved,
        ' because RecolorSlideNumbers is given the previous color.
        myColor = AddinModule.CurrentInstance.GetNumberColor() And &HFFFFFF
        ' Both sides are compared in opaque form, so recoloring runs only when the user actually
        ' picked a different color.
        If txtFontColor2.BackColor <> Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor() Or &HFF000000) Then
            AddinModule.CurrentInstance.SetNumberColor(txtFontColor2.BackColor.ToArgb(), False)
            AddinModule.CurrentInstance.RecolorSlideNumbers(CInt(myColor))
        End If
        ' The color is saved again on both paths, so an unchanged color is still written before
        ' UpdateSlideNumbers runs.
        AddinModule.CurrentInstance.SetNumberColor(txtFontColor2.BackColor.ToArgb(), False)
        AddinModule.CurrentInstance.UpdateSlideNumbers()
        txtStartingSlide2.Text = CStr(AddinModule.CurrentInstance.GetHighNumber() - 1)

    End Sub

    Private Sub btnDelete_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles btnDelete.Click

        AddinModule.CurrentInstance.DoDelete()
        txtPrefix.Enabled = True
        txtStartingSlide.Enabled = True
        ' As in btnNumber_Click, the target page is enabled before selection and the other page is
        ' disabled after it.
        TabControl1.TabPages(0).Enabled = True
        TabControl1.SelectedIndex = 0
        TabControl1.TabPages(1).Enabled = False
        btnColor.BackColor = Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor() Or &HFF000000)
        txtPrefix.Text = AddinModule.CurrentInstance.GetNumberPrefix()
        txtStartingSlide.Text = "1"

    End Sub


#End Region

#Region "USER INTERFACE"

    Public Sub EnableRenumberTab()

        Me.TabControl1.SelectedTab = TabPageUpdate
        Me.TabControl1.TabPages(0).Enabled = False
        Me.TabControl1.TabPages(1).Enabled = True
        txtPrefix.Text = AddinModule.CurrentInstance.GetNumberPrefix()
        txtPrefix.Enabled = False
        txtStartingSlide.Enabled = False
        txtStartingSlide.Text = CStr(AddinModule.CurrentInstance.GetHighNumber)
        txtFontColor2.BackColor = Color.FromArgb(AddinModule.CurrentInstance.GetNumberColor() Or &HFF000000)

    End Sub

    Public Sub EnableNumberTab()

        Me.TabControl1.SelectedTab = Me.TabPageNumbers
        Me.TabControl1.TabPages(1).Enabled = False
        txtStartingSlide.Value = 1

    End Sub

#End Region

#Region "RESOURCES"

    ''' <summary>
    ''' The numeric id is looked up in the resource strings, and the result is returned as Object,
    ''' so callers convert it with CStr.
    ''' </summary>
    Private Shared Function GetLocalizedText(ByVal id As Integer) As Object
        Return ResourceStrings.StringResources.GetString(id)
    End Function

#End Region
End Class
End Namespace
