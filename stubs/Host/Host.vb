' Stands in for PowerPoint, the program that loads the add-in: it does PowerPoint's part and no more.
' It makes a presentation of N slides (args(0), default 5) in the PowerPoint stand-in, shows a window
' standing for PowerPoint (its handle is the application's HWND), creates the add-in module by its
' ProgId as a COM host would, hands in the application, raises AddinStartupComplete, shows the
' module's ribbon controls and lists each slide's number text after every command.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Public Module Host

    Private Const AddinProgId As String = "weltaTro.AddinModule"
    Private Const AddinAssembly As String = "weltaTro"

    Private ReadOnly _app As New PowerPoint.Application()
    Private ReadOnly _slideList As New ListBox() With {.Dock = DockStyle.Fill, .IntegralHeight = False}
    Private ReadOnly _shown As New Dictionary(Of Control, Func(Of Boolean))

    <STAThread()>
    Public Sub Main(ByVal args As String())
        Dim count As Integer = 5
        If args.Length > 0 Then count = Integer.Parse(args(0))
        Dim pres As PowerPoint.Presentation = _app.Presentations.Add()
        For i As Integer = 1 To count
            pres.Slides.Add(i)
        Next

        Dim window As New Form() With {.Text = "PowerPoint (stand-in) - " & pres.Name,
            .StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0), .Size = New Size(640, 420)}
        Dim ribbon As New FlowLayoutPanel() With {.Dock = DockStyle.Top, .Height = 44, .Padding = New Padding(4)}
        window.Controls.Add(_slideList)
        window.Controls.Add(ribbon)
        _app.HWND = CInt(window.Handle)

        Dim addin As ADXAddinModule = CreateByProgId(AddinProgId)
        addin.HostApplication = _app
        addin.RaiseAddinStartupComplete()
        ShowRibbon(addin, ribbon)
        RefreshView()
        Application.Run(window)
    End Sub

    ' Finds the type in the add-in's assembly whose ProgId is progId and makes one, as COM would.
    Private Function CreateByProgId(ByVal progId As String) As ADXAddinModule
        For Each t As Type In Assembly.Load(AddinAssembly).GetTypes()
            Dim attr As ProgIdAttribute = CType(Attribute.GetCustomAttribute(t, GetType(ProgIdAttribute)), ProgIdAttribute)
            If attr IsNot Nothing AndAlso attr.Value = progId Then Return CType(Activator.CreateInstance(t), ADXAddinModule)
        Next
        Throw New InvalidOperationException("No class with ProgId " & progId & " in " & AddinAssembly & ".dll")
    End Function

    ' One button per ribbon button, one drop-down per gallery, in tab, group and control order.
    Private Sub ShowRibbon(ByVal addin As ADXAddinModule, ByVal ribbon As FlowLayoutPanel)
        For Each tab As ADXRibbonTab In addin.GetContainer().Components.OfType(Of ADXRibbonTab)()
            For Each group As ADXRibbonGroup In tab.Controls.OfType(Of ADXRibbonGroup)()
                Dim n As Integer = 0
                For Each item As ADXRibbonComponent In group.Controls
                    n += 1
                    If TypeOf item Is ADXRibbonButton Then
                        Dim control As ADXRibbonButton = CType(item, ADXRibbonButton)
                        Dim button As New Button() With {.Text = Label(control, "button " & n), .AutoSize = True}
                        AddHandler button.Click, Sub() RunCommand(AddressOf control.PerformClick)
                        _shown(button) = Function() control.Enabled
                        ribbon.Controls.Add(button)
                    ElseIf TypeOf item Is ADXRibbonGallery Then
                        Dim gallery As ADXRibbonGallery = CType(item, ADXRibbonGallery)
                        Dim menu As New ContextMenuStrip()
                        For i As Integer = 0 To gallery.Items.Count - 1
                            Dim index As Integer = i
                            menu.Items.Add(Label(gallery.Items(i), "item " & (i + 1)), Nothing,
                                Sub() RunCommand(Sub() gallery.PerformAction(index)))
                        Next
                        Dim button As New Button() With {.Text = Label(gallery, "gallery " & n) & " " & ChrW(&H25BE), .AutoSize = True}
                        AddHandler button.Click, Sub() menu.Show(button, New Point(0, button.Height))
                        _shown(button) = Function() gallery.Enabled
                        ribbon.Controls.Add(button)
                    End If
                Next
            Next
        Next
    End Sub

    ' The control's caption, else its id, else "(what, no caption)".
    Private Function Label(ByVal control As ADXRibbonComponent, ByVal what As String) As String
        If Not String.IsNullOrEmpty(control.Caption) Then Return control.Caption
        If Not String.IsNullOrEmpty(control.Id) Then Return control.Id
        Return "(" & what & ", no caption)"
    End Function

    ' Runs one ribbon command; an error in the add-in is reported, as a host would, not fatal.
    Private Sub RunCommand(ByVal command As Action)
        Try
            command()
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString())
            MessageBox.Show(ex.Message, "Add-in error")
        Finally
            RefreshView()
        End Try
    End Sub

    ' The buttons' Enabled as the add-in has set it, and each slide's number text.
    Private Sub RefreshView()
        For Each pair As KeyValuePair(Of Control, Func(Of Boolean)) In _shown
            pair.Key.Enabled = pair.Value.Invoke()
        Next
        _slideList.Items.Clear()
        Dim slides As PowerPoint.Slides = _app.ActivePresentation.Slides
        For i As Integer = 1 To slides.Count
            Dim text As String = "(none)"
            For j As Integer = 1 To slides(i).Shapes.Count
                Dim shape As PowerPoint.Shape = slides(i).Shapes(j)
                If shape.Tags("bt_SlideNumber") = "Number" Then text = shape.TextFrame.TextRange.Text
            Next
            _slideList.Items.Add("Slide " & i & ": " & text)
        Next
    End Sub

End Module
