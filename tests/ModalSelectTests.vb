Imports System.Reflection
Imports Interop.Geometry
Imports Interop.Windowing
Imports weltaTro.ModalSelect.SelectManager
Imports NativeBounds = NativeMethods.NativeMethods.NativeBounds

''' <summary>
''' The floating-form plumbing: FormsManager, HostWindowSet and the window geometry.
''' </summary>
Public Class ModalSelectTests

    ''' <summary>A plain floating tool window, as NumberBurnerNewR2 and FormDuplicates are.</summary>
    Private Class ToolForm
        Inherits FloatingForm
    End Class

    ''' <summary>The host windows of the forms manager, which its hooks tell of the host's windows.</summary>
    Private Shared Function HostWindows() As HostWindowSet
        Dim field = GetType(FormsManager).GetField("_ribbonWin32Window", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return DirectCast(field.GetValue(FormsManager.GetInstance()), HostWindowSet)
    End Function

    <Fact>
    Public Sub FloatingFormRegistersOnOpenAndIsReleasedOnClose()
        Using host As New Form()
            host.Show()
            HostWindows().NotifyWindow(host.Handle, True)
            Try
                Using tool As New ToolForm()
                    tool.Show()
                    Application.DoEvents()
                    ' Shown: the current host window becomes the owner; registered: the manager reaches it.
                    Assert.Equal(host.Handle, tool.OwnerHandle)
                    FormsManager.GetInstance().AssignOwnerToForms(New IntPtr(5))
                    Assert.Equal(New IntPtr(5), tool.OwnerHandle)

                    tool.IsModalMode = True
                    Assert.False(host.Enabled)
                    tool.IsModalMode = False
                    Assert.True(host.Enabled)

                    ' Closed: the owner is dropped and the manager no longer reaches the form.
                    tool.Close()
                    Assert.Equal(IntPtr.Zero, tool.OwnerHandle)
                    FormsManager.GetInstance().AssignOwnerToForms(New IntPtr(5))
                    Assert.Equal(IntPtr.Zero, tool.OwnerHandle)
                End Using
            Finally
                HostWindows().NotifyWindow(host.Handle, False)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub HostWindowSetKeepsTheLastShownWindowCurrentAndEnablesOnlyReportedOnes()
        Using first As New Form(), second As New Form()
            first.Show()
            second.Show()
            Dim windows As New HostWindowSet()
            windows.NotifyWindow(first.Handle, True)
            windows.NotifyWindow(second.Handle, True)
            windows.NotifyWindow(first.Handle, True)
            Assert.Equal(first.Handle, windows.GetHandle())
            windows.EnableHost(False)
            Assert.False(first.Enabled)
            Assert.False(second.Enabled)

            windows.NotifyWindow(first.Handle, False)
            Assert.Equal(second.Handle, windows.GetHandle())
            windows.EnableHost(True)
            Assert.False(first.Enabled)
            Assert.True(second.Enabled)
            ' The ribbon is a child window of the host; the host window itself is left alone.
            windows.EnableRibbon(False)
            Assert.True(second.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub DisposedSubclassLeavesTheChainToAHookAboveThatAdoptsItAndElseRestores()
        Using form As New Form()
            ' The window's own procedure.
            NativeMethods.NativeMethods.SetWindowLongPtr(form.Handle, -4, New NativeMethods.NativeMethods.WindowProcDelegate(Function(h, m, w, l) IntPtr.Zero))
            Dim original = NativeMethods.NativeMethods.GetWindowLong(form.Handle, -4)
            For Each aboveIsSubclass In {True, False}
                Dim own As New WindowSubclassing.WindowSubclass() With {.Handle = form.Handle}
                Dim ownProc = NativeMethods.NativeMethods.GetWindowLong(form.Handle, -4)
                Dim above As WindowSubclassing.WindowSubclass = Nothing
                If aboveIsSubclass Then
                    above = New WindowSubclassing.WindowSubclass() With {.Handle = form.Handle}
                Else
                    ' A foreign hook that passes every message on to the procedure it replaced.
                    NativeMethods.NativeMethods.SetWindowLongPtr(form.Handle, -4, New NativeMethods.NativeMethods.WindowProcDelegate(
                        Function(h, m, w, l) NativeMethods.NativeMethods.CallWindowProc(ownProc, h, m, w, l)))
                End If
                Dim aboveProc = NativeMethods.NativeMethods.GetWindowLong(form.Handle, -4)
                own.Dispose()
                ' A subclass above adopts the saved procedure and stays; a foreign one is cut off.
                Assert.Equal(If(aboveIsSubclass, aboveProc, original), NativeMethods.NativeMethods.GetWindowLong(form.Handle, -4))
                If above IsNot Nothing Then
                    Assert.Equal(original, CType(above.GetType().GetField("_originalWndProc", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(above), IntPtr))
                    above.Dispose()
                    Assert.Equal(original, NativeMethods.NativeMethods.GetWindowLong(form.Handle, -4))
                End If
            Next
        End Using
    End Sub

    <Fact>
    Public Sub BoundsKeepEdgesAndWindowInfoReadsTheMonitor()
        Dim bounds = NativeConverter.FromRectangle(New Rectangle(10, 20, 100, 50))
        Assert.Equal({10, 20, 110, 70}, {bounds.left, bounds.top, bounds.right, bounds.bottom})
        Assert.Equal(New Rectangle(10, 20, 100, 50), NativeConverter.ToRectangle(bounds))
        Assert.Equal({100, 50}, {NativeConverter.GetWidth(bounds), NativeConverter.GetHeight(bounds)})
        Dim swapped As New NativeBounds With {.left = 110, .top = 70, .right = 10, .bottom = 20}
        Assert.Equal(New Rectangle(110, 70, -100, -50), NativeConverter.ToRectangle(swapped))

        Using form As New Form()
            form.Show()
            Dim info = WindowInfo.FindByHandle(form.Handle)
            Assert.Equal(Screen.PrimaryScreen.Bounds, info.GetBounds())
            Assert.Equal(Screen.PrimaryScreen.WorkingArea, info.GetWorkArea())
            Assert.True(info.GetIsPrimary())
        End Using
        ' A rectangle off every screen falls to the nearest monitor.
        Dim far = WindowInfo.CreateFromBounds(New Rectangle(-100000, -100000, 10, 10))
        Assert.Equal(Screen.PrimaryScreen.Bounds, far.GetBounds())
    End Sub

End Class
