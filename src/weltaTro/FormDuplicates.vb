' Shows groups of duplicate slides in a tree and lets the user jump to a slide or copy the list as
' text. FillTree is called with the duplicate map; it builds the tree and also builds the
' clipboard text that the copy button and menu item use. The checkbox is read from Settings on
' load and written back on closing. After the form closes, the NumberBurnerNewR2 form is shown,
' owned by the PowerPoint window.
Namespace weltaTro
''' <summary>
''' Form that shows the duplicate slides of the presentation
''' </summary>
Public Class FormDuplicates
    ''' <summary>
    ''' Stays Nothing until FillTree adds a pair, so copying before that does nothing; each pair
    ''' appends one line.
    ''' </summary>
    Private clipboardText As String

    ''' <summary>
    ''' Fill the tree view with the duplicates
    ''' </summary>
    ''' <param name="duplicates">A <see href="https://docs.microsoft.com/en-us/dotnet/api/system.collections.generic.dictionary-2?view=net-5.0">Dictionary</see> containing the slide number and its duplicate's slide number as <see cref="String"/>.</param>
    Public Sub FillTree(duplicates As Dictionary(Of Integer, String))
        Dim slideLabel = "Slide "
        If duplicates.Count > 0 Then
            treeView.Visible = True
            btnCopy.Enabled = True
            For Each duplicate As KeyValuePair(Of Integer, String) In duplicates
                ' Roots are keyed by the duplicate's number, so entries {5:"2", 7:"2"} give one
                ' root "2" with children "Slide 5" and "Slide 7".
                If treeView.Nodes.ContainsKey(duplicate.Value) Then
                    treeView.Nodes(treeView.Nodes.IndexOfKey(duplicate.Value)).Nodes.Add(duplicate.Key, slideLabel & duplicate.Key)
                Else
                    treeView.Nodes.Add(duplicate.Value, duplicate.Value).Nodes.Add(duplicate.Key, slideLabel & duplicate.Key)
                End If

                ' The same example adds the lines "Slide 2 = 5" and "Slide 2 = 7".
                clipboardText &= slideLabel & duplicate.Value & " = " & duplicate.Key & Environment.NewLine
            Next
            treeView.ExpandAll()
        Else
            ' An empty map hides the tree and disables copying.
            treeView.Visible = False
            btnCopy.Enabled = False
        End If
    End Sub

    Private Sub FormDuplicates_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub NavigateToSlide(sender As Object, e As TreeViewEventArgs) Handles treeView.AfterSelect
        Dim index As Integer
        If treeView.SelectedNode Is Nothing Then
        Else
            ' A child's name is its slide number. A root is always created with one child, so its
            ' first child is the target.
            If treeView.SelectedNode.Level = 1 Then
                index = CInt(treeView.SelectedNode.Name)
            Else
                index = CInt(treeView.SelectedNode.FirstNode.Name)
            End If
            AddinModule.CurrentInstance.SelectSlide(index)
        End If
    End Sub

    Private Sub treeView_CopyToClipboard(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click, btnCopy.Click
        If clipboardText IsNot Nothing Then
            My.Computer.Clipboard.SetText(clipboardText)
        End If
    End Sub

    Private Sub FormDuplicates_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form is reused unless it is missing or disposed, and it is shown only if it is
        ' hidden.
        If AddinModule.CurrentInstance.frmbt_NumberBurner Is Nothing OrElse AddinModule.CurrentInstance.frmbt_NumberBurner.IsDisposed Then
            AddinModule.CurrentInstance.frmbt_NumberBurner = New NumberBurnerNewR2
        End If
        If AddinModule.CurrentInstance.frmbt_NumberBurner.Visible Then
        Else
            AddinModule.CurrentInstance.frmbt_NumberBurner.Show(New WindowWrapper(AddinModule.CurrentInstance.PowerPointApp.HWND))
        End If
    End Sub

    Private Sub FormDuplicates_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The setting is saved here and read back in FormLoad.
        Settings.CheckDuplicatesOnStart = chbCheckDuplicates.Checked
    End Sub

    Private Sub FormLoad(sender As Object, e As EventArgs) Handles Me.Load
        chbCheckDuplicates.Checked = Settings.CheckDuplicatesOnStart
    End Sub
End Class
End Namespace
