Option Strict On

Imports HandleResources

Namespace weltaTro.ModalSelect.SelectManager
''' <summary>
''' The host windows reported as shown, each wrapped in a ResourceHandle; the last one shown is
''' the current one. With none reported, the host's main window stands for them.
''' </summary>
Public Class HostWindowSet

    Private ReadOnly _windows As List(Of ResourceHandle)

    Public Sub New()
        MyBase.New()
        _windows = New List(Of ResourceHandle)()
    End Sub

    ''' <summary>
    ''' A shown window (active True) becomes the current one; a hidden one is dropped.
    ''' </summary>
    Public Sub NotifyWindow(hwnd As IntPtr, active As Boolean)
        _windows.RemoveAll(Function(window) window.GetHandle() = hwnd)
        If active Then
            _windows.Add(New ResourceHandle(hwnd))
        End If
    End Sub

    Public Function GetHandle() As IntPtr
        If _windows.Count > 0 Then
            Return _windows(_windows.Count - 1).GetHandle()
        End If
        Return Process.GetCurrentProcess().MainWindowHandle
    End Function

    Public Sub EnableHost(enabled As Boolean)
        For Each window As ResourceHandle In HostWindows()
            window.Enable(enabled)
        Next
    End Sub

    Public Sub EnableRibbon(enabled As Boolean)
        For Each window As ResourceHandle In HostWindows()
            window.EnableRibbon(enabled)
        Next
    End Sub

    Private Function HostWindows() As List(Of ResourceHandle)
        If _windows.Count > 0 Then
            Return _windows
        End If
        Dim mainWindows As New List(Of ResourceHandle)()
        Dim mainHandle As IntPtr = GetHandle()
        If mainHandle <> IntPtr.Zero Then
            mainWindows.Add(New ResourceHandle(mainHandle))
        End If
        Return mainWindows
    End Function

End Class
End Namespace
