Imports System.Runtime.ExceptionServices
Imports Microsoft.Win32
Imports weltaTro
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>
''' The numbering dialog, FormDuplicates, About and ActivationForm, driven through their own
''' controls. Each test opens the dialog as LaunchNumberBurnerForm does once its licence check
''' passes (AppInit, then the dialog); open forms are closed and the registry put back afterwards.
''' </summary>
Public Class DialogTests
    Implements IDisposable

    ''' <summary>
    ''' The registry key path and value name come from resource strings. The constructor records
    ''' whether the key exists and what the value holds, so Dispose can put the registry back after
    ''' a test writes to it.
    ''' </summary>
    Private ReadOnly _keyPath As String = New AddinModule().RegistryKey & CStr(Settings.GetResourceString(14224))
    Private ReadOnly _valueName As String = CStr(Settings.GetResourceString(14246))
    Private ReadOnly _keyExisted As Boolean
    Private ReadOnly _oldValue As Object

    Public Sub New()
        ' OpenSubKey returns Nothing when the key is absent, which is what _keyExisted records.
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(_keyPath)
            _keyExisted = key IsNot Nothing
            If _keyExisted Then _oldValue = key.GetValue(_valueName)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The open forms are copied with ToList first, because disposing a form removes it from
        ' Application.OpenForms during the loop.
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Dispose()
        Next
        If Not _keyExisted Then
            ' Passing False stops DeleteSubKeyTree from throwing when the test never created the
            ' key.
            Registry.CurrentUser.DeleteSubKeyTree(_keyPath, False)
        Else
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(_keyPath, True)
                ' A value that did not exist before is deleted; False again stops an error when it
                ' is already gone.
                If _oldValue Is Nothing Then key.DeleteValue(_valueName, False) Else key.SetValue(_valueName, _oldValue)
            End Using
        End If
    End Sub

    ' ---- helpers ----

    ''' <summary>A window standing for PowerPoint's, whose handle the host hands in as HWND.</summary>
    Private Shared ReadOnly HostWindow As New Form()

    ''' <summary>Gives the application PowerPoint's window, as the host does, and opens the numbering dialog.</summary>
    Private Shared Function OpenDialog(ByVal addin As AddinModule) As NumberBurnerNewR2
        ' Reading Handle creates the host form's window if needed, so the dialog gets a real
        ' window handle to work with, as under PowerPoint.
        addin.PowerPointApp.HWND = HostWindow.Handle.ToInt32()
        addin.AppInit()
        addin.frmbt_NumberBurner = New NumberBurnerNewR2()
        addin.frmbt_NumberBurner.Show()
        ' DoEvents pumps the queued messages so the dialog's start-up handlers have run before the
        ' test reads its tabs or the ribbon.
        Application.DoEvents()
        Return addin.frmbt_NumberBurner
    End Function

    ''' <summary>Numbers the slides from the Numbers tab, the start typed into the spinner's text box.</summary>
    Private Shared Sub Number(ByVal dlg As NumberBurnerNewR2, ByVal prefix As String, ByVal start As String, ByVal suffix As String)
        dlg.txtPrefix.Text = prefix
        dlg.txtSuffix.Text = suffix
        ' The start number is typed into the spinner's inner TextBox, not set as a value, so an
        ' empty or raw string reaches the dialog as a user would type it. Single fails if the
        ' spinner does not hold exactly one TextBox.
        dlg.txtStartingSlide.Controls.OfType(Of TextBox)().Single().Text = start
        dlg.btnNumber.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs open, which shows a modal form of type T (of the named type if given); a timer drives
    ''' the form once it shows, then closes it if still open. A failure in drive is thrown here.
    ''' </summary>
    Private Shared Sub Modal(Of T As Form)(ByVal drive As Action(Of T), ByVal open As Action, Optional ByVal typeName As String = Nothing)
        Dim failure As ExceptionDispatchInfo = Nothing
        ' open blocks while the modal form runs its own message loop. The timer ticks inside that
        ' loop, on the UI thread, so drive can reach the form's controls directly.
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' Visible skips forms that are hidden or not yet shown. typeName narrows a loose T
                ' such as Form, which would otherwise match any open window, for example the
                ' numbering dialog itself.
                Dim form As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso (typeName Is Nothing OrElse f.GetType().Name = typeName))
                If form Is Nothing Then Return
                ' The timer stops before drive runs, so a modal form that drive opens in turn
                ' cannot be picked up by this tick handler a second time.
                timer.Stop()
                Try
                    drive(form)
                Catch ex As Exception
                    ' The exception is kept rather than thrown inside Tick, where it would land in
                    ' the message loop instead of the test. ExceptionDispatchInfo rethrows it
                    ' later with its first stack trace.
                    failure = ExceptionDispatchInfo.Capture(ex)
                End Try
                ' A form whose DialogResult was set by drive is already closing. Only one still
                ' open with None is closed here, which also lets open return.
                If Not form.IsDisposed AndAlso form.DialogResult = DialogResult.None Then form.Close()
            End Sub
        timer.Start()
        Try
            open()
        Finally
            timer.Dispose()
        End Try
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Picks a colour in the colour dialog that the button opens.</summary>
    Private Shared Sub PickColour(ByVal dlg As NumberBurnerNewR2, ByVal button As Button, ByVal colour As Color)
        ' The colour dialog's window is matched by its type name "DialogForm". Its colour is set
        ' before OK, so the button's handler reads the colour as if it had been picked.
        Modal(Of Form)(Sub(f)
                           dlg.ColorDialog1.Color = colour
                           f.DialogResult = DialogResult.OK
                       End Sub, AddressOf button.PerformClick, "DialogForm")
    End Sub

    Private Shared Function NumberShape(ByVal addin As AddinModule, ByVal slide As Integer) As PowerPoint.Shape
        Return addin.GetNumberShape(addin.PowerPointApp.ActivePresentation.Slides(slide))
    End Function

    ' ---- numbering dialog ----

    <Fact>
    Public Sub NumbersTabNumbersEverySlideAndMovesToUpdate()
        Dim addin = LoadAddin(3)
        ' Red is picked first, then the slides are numbered with start "10". The expectations are:
        ' three texts S-10 to S-12, one text box per slide, the prefix, suffix, start, length 2
        ' and red all stored, and the dialog moved to the Update tab.
        Dim dlg = OpenDialog(addin)
        PickColour(dlg, dlg.btnColor, Color.Red)
        Number(dlg, "S-", "10", ".")

        Assert.Equal({"S-10.", "S-11.", "S-12."}, NumberTexts(addin))
        For Each slide As PowerPoint.Slide In Enumerable.Range(1, 3).Select(Function(i) addin.PowerPointApp.ActivePresentation.Slides(i))
            Assert.Equal(1, Enumerable.Range(1, slide.Shapes.Count).Count(Function(i) slide.Shapes(i).Type = Microsoft.Office.Core.MsoShapeType.msoTextBox))
        Next
        Assert.Equal("S-", addin.GetNumberPrefix())
        Assert.Equal(".", addin.GetNumberSuffix())
        Assert.Equal(10L, addin.GetStartNumber())
        Assert.Equal(2, addin.GetNumberLenght())
        Assert.Equal(Color.Red.ToArgb(), addin.GetNumberColor())
        Assert.Same(dlg.TabPageUpdate, dlg.TabControl1.SelectedTab)
    End Sub

    <Fact>
    Public Sub EmptyStartBoxShowsItsMessageAndChangesNothing()
        Dim addin = LoadAddin(2)
        Dim dlg = OpenDialog(addin)
        ' An empty start box shows exactly one message and stops before anything is stored. No
        ' number is written, the prefix stays empty, and the dialog stays on the Numbers tab.
        Dim shown = Answering(DialogResult.OK, Sub() Number(dlg, "S-", "", ""))
        Assert.Single(shown)
        Assert.Equal({"", ""}, NumberTexts(addin))
        Assert.Equal("", addin.GetNumberPrefix())
        Assert.Same(dlg.TabPageNumbers, dlg.TabControl1.SelectedTab)
    End Sub

    <Fact>
    Public Sub ShownWithRefusedLicenceDisablesRibbonAndStillOpens()
        Dim addin = LoadAddin(2)
        ' Both ribbon controls are enabled by hand. OpenDialog skips the launch's licence check,
        ' so disabling them again is up to the dialog, which must still show on the Numbers tab.
        addin.AdxRibbonButton1.Enabled = True
        addin.AdxRibbonGallery1.Enabled = True
        Dim dlg = OpenDialog(addin)
        Assert.False(addin.AdxRibbonButton1.Enabled)
        Assert.False(addin.AdxRibbonGallery1.Enabled)
        Assert.True(dlg.Visible)
        Assert.Same(dlg.TabPageNumbers, dlg.TabControl1.SelectedTab)
    End Sub

    <Fact>
    Public Sub NumberedPresentationOpensOnUpdateTab()
        Dim addin = LoadAddin(2)
        ' The first dialog numbers the presentation. A second dialog on it opens on the Update tab
        ' with the Numbers tab disabled and the stored prefix "P" in txtPrefix2.
        Number(OpenDialog(addin), "P", "1", "")
        Dim dlg = OpenDialog(addin)
        Assert.Same(dlg.TabPageUpdate, dlg.TabControl1.SelectedTab)
        Assert.False(dlg.TabPageNumbers.Enabled)
        Assert.Equal("P", dlg.txtPrefix2.Text)
    End Sub

    <Fact>
    Public Sub ReopenedDialogShowsTheEnabledUpdateTab()
        Dim addin = LoadAddin(2)
        addin.AppInit()
        ' One dialog instance is shown modally twice. The first showing numbers the slides and
        ' answers No to Delete, so the numbers stay; Modal then closes it.
        Dim dlg As New NumberBurnerNewR2()
        Modal(Of NumberBurnerNewR2)(Sub(f)
                                        Number(f, "", "1", "")
                                        Answering(DialogResult.No, AddressOf f.btnDelete.PerformClick)
                                    End Sub, Sub() dlg.ShowDialog())
        Dim shownTab As TabPage = Nothing
        ' The handler is added only after the first showing, so it records the tab of the reopened
        ' dialog and closes it straight away.
        AddHandler dlg.Shown, Sub()
                                  shownTab = dlg.TabControl1.SelectedTab
                                  dlg.Close()
                              End Sub
        dlg.ShowDialog()
        Assert.Same(dlg.TabPageUpdate, shownTab)
        Assert.True(shownTab.Enabled)
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub UpdateNumbersNewSlidesAndStoresTheColour(ByVal changed As Boolean)
        Dim addin = LoadAddin(2)
        Dim dlg = OpenDialog(addin)
        Number(dlg, "", "1", "")
        Dim before = addin.GetNumberColor()
        addin.PowerPointApp.ActivePresentation.Slides.Add(3)
        If changed Then PickColour(dlg, dlg.btnColor2, Color.Blue)
        dlg.btnReNumber.PerformClick()

        Assert.Equal({"1", "2", "3"}, NumberTexts(addin))
        Assert.Equal(If(changed, Color.Blue.ToArgb(), before), addin.GetNumberColor())
        Assert.Equal(ColorTranslator.ToOle(Color.FromArgb(addin.GetNumberColor())), NumberShape(addin, 1).TextFrame.TextRange.Font.Color.RGB)
    End Sub

    <Fact>
    Public Sub FormatRollerCopiesTheSelectedNumbersFormat()
        Dim addin = LoadAddin(3)
        Dim dlg = OpenDialog(addin)
        Number(dlg, "", "1", "")
        Dim model = NumberShape(addin, 2)
        model.TextFrame.TextRange.Font.Size = 30
        model.TextFrame.TextRange.Font.Bold = Microsoft.Office.Core.MsoTriState.msoTrue
        addin.PowerPointApp.ActiveWindow.Selection.SetShapes(model)
        ' Checking the format roller disables btnColor2. Renumbering then copies slide 2's size 30
        ' and bold to all three numbers while keeping the texts 1, 2, 3.
        dlg.btnFormatRoller.Checked = True
        Assert.False(dlg.btnColor2.Enabled)
        dlg.btnReNumber.PerformClick()

        For i As Integer = 1 To 3
            Assert.Equal(30.0!, NumberShape(addin, i).TextFrame.TextRange.Font.Size)
            Assert.Equal(Microsoft.Office.Core.MsoTriState.msoTrue, NumberShape(addin, i).TextFrame.TextRange.Font.Bold)
        Next
        Assert.Equal({"1", "2", "3"}, NumberTexts(addin))
    End Sub

    <Fact>
    Public Sub FormatRollerWithNoNumberSelectedShowsItsMessage()
        Dim addin = LoadAddin(2)
        Dim dlg = OpenDialog(addin)
        Number(dlg, "", "1", "")
        Dim size = NumberShape(addin, 1).TextFrame.TextRange.Font.Size
        ' Slide 2 is made 10 points larger and nothing is selected. The renumber shows one message
        ' and leaves slide 1's size unchanged, so no format was copied.
        NumberShape(addin, 2).TextFrame.TextRange.Font.Size = size + 10
        dlg.btnFormatRoller.Checked = True
        Dim shown = Answering(DialogResult.OK, AddressOf dlg.btnReNumber.PerformClick)
        Assert.Single(shown)
        Assert.Equal(size, NumberShape(addin, 1).TextFrame.TextRange.Font.Size)
    End Sub

    <Theory>
    <InlineData(DialogResult.Yes)>
    <InlineData(DialogResult.No)>
    Public Sub DeleteAsksThenClearsNumbersBackToNumbersTab(ByVal answer As DialogResult)
        Dim addin = LoadAddin(2)
        Dim dlg = OpenDialog(addin)
        Number(dlg, "", "1", "")
        ' Either answer shows exactly one question. Yes clears both numbers, resets the touch
        ' state and sends the dialog back to the Numbers tab; No keeps "1" and "2".
        Dim shown = Answering(answer, AddressOf dlg.btnDelete.PerformClick)
        Assert.Single(shown)
        If answer = DialogResult.Yes Then
            Assert.Equal({"", ""}, NumberTexts(addin))
            Assert.False(addin.HasBeenTouched())
            Assert.Same(dlg.TabPageNumbers, dlg.TabControl1.SelectedTab)
        Else
            Assert.Equal({"1", "2"}, NumberTexts(addin))
        End If
    End Sub

    ' ---- FormDuplicates ----

    ''' <summary>Numbers four slides, gives slides 3 and 4 the numbers of 1 and 2, and clicks Find duplicates.</summary>
    Private Shared Function OpenDuplicates(ByVal addin As AddinModule) As FormDuplicates
        Dim dlg = OpenDialog(addin)
        Number(dlg, "", "1", "")
        ' Slide 3 gets text "1" and slide 4 gets "2", so slides 1 and 3 share "1" and slides 2 and
        ' 4 share "2".
        NumberShape(addin, 3).TextFrame.TextRange.Text = "1"
        NumberShape(addin, 4).TextFrame.TextRange.Text = "2"
        dlg.btnFindDuplicates.PerformClick()
        Application.DoEvents()
        ' FormDuplicates opens without blocking the click, and Single requires exactly one such
        ' form to be open.
        Return Application.OpenForms.OfType(Of FormDuplicates)().Single()
    End Function

    <Fact>
    Public Sub FindDuplicatesGroupsSlidesByNumberText()
        Dim dup = OpenDuplicates(LoadAddin(5))
        ' Each root node is one repeated text and its children are the slides carrying it, in
        ' slide order, joined here as "text:child,child".
        Dim groups = dup.treeView.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text & ":" & String.Join(",", n.Nodes.Cast(Of TreeNode)().Select(Function(c) c.Text))).ToArray()
        Assert.Equal({"1:Slide 1,Slide 3", "2:Slide 2,Slide 4"}, groups)
        Assert.True(dup.btnCopy.Enabled)
    End Sub

    <Fact>
    Public Sub SelectingANodeSelectsItsSlide()
        Dim addin = LoadAddin(4)
        Dim dup = OpenDuplicates(addin)
        ' Nodes(1).Nodes(1) is the second child of group "2", i.e. Slide 4. Selecting the group
        ' node "1" itself selects that group's first slide, Slide 1.
        dup.treeView.SelectedNode = dup.treeView.Nodes(1).Nodes(1)
        Assert.Same(addin.PowerPointApp.ActivePresentation.Slides(4), addin.PowerPointApp.ActiveWindow.CurrentSlide)
        dup.treeView.SelectedNode = dup.treeView.Nodes(0)
        Assert.Same(addin.PowerPointApp.ActivePresentation.Slides(1), addin.PowerPointApp.ActiveWindow.CurrentSlide)
    End Sub

    <Fact>
    Public Sub CopyPutsTheListOnTheClipboard()
        Dim dup = OpenDuplicates(LoadAddin(4))
        Clipboard.Clear()
        dup.btnCopy.PerformClick()
        ' Each line reads "Slide <number text> = <slide index>" in slide order, so slide 3,
        ' carrying "1", gives "Slide 1 = 3". The trailing "" means the last line also ends with a
        ' newline.
        Assert.Equal(String.Join(Environment.NewLine, {"Slide 1 = 1", "Slide 2 = 2", "Slide 1 = 3", "Slide 2 = 4", ""}), Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub CheckOnStartIsSavedAndReadAndClosingShowsTheNumberingDialog()
        Dim addin = LoadAddin(4)
        Dim dup = OpenDuplicates(addin)
        ' The numbering dialog is closed first, so its being visible at the end can only come from
        ' closing FormDuplicates.
        addin.frmbt_NumberBurner.Close()
        Dim stored = Settings.CheckDuplicatesOnStart
        Assert.Equal(stored, dup.chbCheckDuplicates.Checked)
        ' The check box starts from the stored setting. Flipping it and closing stores the new
        ' value, and a new FormDuplicates reads that value back.
        dup.chbCheckDuplicates.Checked = Not stored
        dup.btnClose.PerformClick()
        Application.DoEvents()

        Assert.Equal(Not stored, Settings.CheckDuplicatesOnStart)
        Assert.True(addin.frmbt_NumberBurner.Visible)
        Dim again As New FormDuplicates()
        again.Show()
        Assert.Equal(Not stored, again.chbCheckDuplicates.Checked)
    End Sub

    ' ---- About and ActivationForm ----

    <Fact>
    Public Sub AboutWithoutLicenceShowsBuyAndEnterKeyAndDisablesRibbon()
        Dim addin = LoadAddin(1)
        addin.AdxRibbonButton1.Enabled = True
        addin.AdxRibbonGallery1.Enabled = True
        ' Both flags are read inside drive, while About is still shown, because ShowDialog only
        ' returns after the timer's drive has clicked OK.
        Dim buy = False, enter = False
        Modal(Of About)(Sub(a)
                            buy = a.btnBuyNow.Visible
                            enter = a.btnEnterKey.Visible
                            a.btnOk.PerformClick()
                        End Sub, AddressOf addin.AdxRibbonButtonAbout.PerformClick)
        Assert.True(buy)
        Assert.True(enter)
        Assert.False(addin.AdxRibbonButton1.Enabled)
        Assert.False(addin.AdxRibbonGallery1.Enabled)
    End Sub

    ''' <summary>Opens About from the ribbon, clicks Enter key, drives ActivationForm, then Cancel must close it.</summary>
    Private Shared Sub Activation(ByVal drive As Action(Of Form, Func(Of String, Control)))
        Dim addin = LoadAddin(1)
        Dim form As Form = Nothing
        ' The Modal calls are nested. The outer timer finds About and its drive opens
        ' ActivationForm through Enter key. The inner timer drives that form and clicks Cancel.
        ' The outer Modal then closes About, whose DialogResult is still None. A failure inside
        ' the inner drive is rethrown by the inner Modal, caught by the outer one and thrown again
        ' at the end.
        Modal(Of About)(
            Sub(a) Modal(Of LicenseActivation.ActivationForm)(
                Sub(f)
                    form = f
                    ' Searching all children finds controls nested in panels, and Single requires
                    ' the name to be unique.
                    Dim find As Func(Of String, Control) = Function(name) f.Controls.Find(name, True).Single()
                    drive(f, find)
                    CType(find("buttonCancel"), Button).PerformClick()
                End Sub, AddressOf a.btnEnterKey.PerformClick),
            AddressOf addin.AdxRibbonButtonAbout.PerformClick)
        Assert.Equal(DialogResult.Cancel, form.DialogResult)
        Assert.False(form.Visible)
    End Sub

    <Fact>
    Public Sub EnterKeyOkNeedsNameAndKeyAndCancelCloses()
        Activation(Sub(f, find)
                       Dim ok = find("buttonOK")
                       ' OK stays disabled until both the name and the key are filled. A key of
                       ' spaces only counts as empty.
                       Assert.False(ok.Enabled)
                       find("textBox1").Text = "Name"
                       Assert.False(ok.Enabled)
                       find("textBox2").Text = "   "
                       Assert.False(ok.Enabled)
                       find("textBox2").Text = "AB-12"
                       Assert.True(ok.Enabled)
                   End Sub)
    End Sub

    <Theory>
    <InlineData("AB_12", "The license key you entered is not valid.")>
    <InlineData("AB-12", "Cannot connect to the license service")>
    Public Sub EnterKeyRefusalShowsInTheErrorPanelAndGrowsOnce(ByVal key As String, ByVal message As String)
        Activation(Sub(f, find)
                       Dim height = f.Height
                       find("textBox1").Text = "Name"
                       find("textBox2").Text = key
                       ' Under Mono a modal form starts closing as soon as its DialogResult is set.
                       Dim closing As Boolean = False
                       AddHandler f.FormClosing, Sub() closing = True
                       ' OK is clicked twice to show the error panel grows the form only once: the
                       ' height ends at the old height plus the panel height plus 10.
                       CType(find("buttonOK"), Button).PerformClick()
                       CType(find("buttonOK"), Button).PerformClick()
                       ' A refused key must not start closing the form. No FormClosing is raised
                       ' and DialogResult stays None.
                       Assert.False(closing)
                       Assert.Equal(DialogResult.None, f.DialogResult)
                       Assert.True(find("panelErr").Visible)
                       Assert.StartsWith(message, find("labelErrText").Text)
                       Assert.Equal(height + find("panelErr").Height + 10, f.Height)
                   End Sub)
    End Sub

End Class
