Option Strict On

Namespace weltaTro.ModalSelect.SelectManager
''' <summary>
''' One Windows hook of the given type for this thread (3 for queued messages, 4 for sent
''' messages), shared by any number of listeners.
''' </summary>
Public Class HookCollection
    Implements IDisposable

    Private ReadOnly _listeners As List(Of WindowProcDelegate)
    ' Kept in a field so the procedure stays alive while the hook is installed.
    Private ReadOnly _hookProc As NativeMethods.NativeMethods.HookProc
    Private _hookHandle As IntPtr

    Public Sub New(hookType As Integer)
        MyBase.New()
        _listeners = New List(Of WindowProcDelegate)()
        _hookProc = New NativeMethods.NativeMethods.HookProc(AddressOf HookProc)
#Disable Warning BC40000 ' The hook needs the operating system's thread id.
        _hookHandle = NativeMethods.NativeMethods.SetWindowsHookEx(hookType, _hookProc, IntPtr.Zero, AppDomain.GetCurrentThreadId())
#Enable Warning BC40000
    End Sub

    Public Sub AddHook(listener As WindowProcDelegate)
        _listeners.Add(listener)
    End Sub

    ''' <summary>
    ''' Removes one listener equal to the given delegate (same target and method).
    ''' </summary>
    Public Sub RemoveHook(listener As WindowProcDelegate)
        _listeners.Remove(listener)
    End Sub

    ''' <summary>
    ''' Every listener hears the message; when one of them sets handled, the next hook in the
    ''' chain is not called.
    ''' </summary>
    Private Function HookProc(code As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
        If code >= 0 Then
            Dim handled As Boolean = False
            For Each listener As WindowProcDelegate In _listeners.ToArray()
                listener(wParam, lParam, handled, code)
            Next
            If handled Then
                Return IntPtr.Zero
            End If
        End If
        Return NativeMethods.NativeMethods.CallNextHookEx(_hookHandle, code, wParam, lParam)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If _hookHandle <> IntPtr.Zero Then
            NativeMethods.NativeMethods.UnhookWindowsHookEx(_hookHandle)
            _hookHandle = IntPtr.Zero
        End If
        _listeners.Clear()
    End Sub

End Class
End Namespace
