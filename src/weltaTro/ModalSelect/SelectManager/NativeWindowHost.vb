Option Strict On

Namespace weltaTro.ModalSelect.SelectManager
''' <summary>
''' Kinds of hidden host window; AppBootstrap makes its window with WaitException.
''' </summary>
Public Enum Messages
    WaitException
End Enum

''' <summary>
''' A hidden window that receives messages sent to it through NativeMethods: its window
''' procedure is set there and hands each message on to WndProc.
''' </summary>
Public Class NativeWindowHost
    Inherits NativeWindow

    ' Kept in a field so the procedure stays alive as long as the window.
    Private ReadOnly _procedure As NativeMethods.NativeMethods.WindowProcDelegate

    Public Sub New(waitException As Messages)
        MyBase.New()
        Dim cp As CreateParams = New CreateParams()
        cp.Parent = NativeMethods.NativeMethods.GetParentWindow()
        ' Style 0 leaves the window invisible; Mono needs a caption, even an empty one.
        cp.Style = 0
        cp.Caption = String.Empty
        cp.Param = waitException
        CreateHandle(cp)
        _procedure = New NativeMethods.NativeMethods.WindowProcDelegate(AddressOf WindowProc)
        NativeMethods.NativeMethods.SetWindowLongPtr(Handle, -4, _procedure)
    End Sub

    ''' <summary>
    ''' Calls the window procedure of hwnd, or of this window when hwnd is zero, and returns
    ''' its result.
    ''' </summary>
    Public Function SendMessage(hwnd As IntPtr, msg As IntPtr, wparam As IntPtr) As IntPtr
        Dim target As IntPtr = If(hwnd = IntPtr.Zero, Handle, hwnd)
        Dim procedure As IntPtr = NativeMethods.NativeMethods.GetWindowLong(target, -4)
        Return NativeMethods.NativeMethods.CallWindowProc(procedure, target, CUInt(msg.ToInt64()), wparam, IntPtr.Zero)
    End Function

    Private Function WindowProc(hWnd As IntPtr, msg As UInteger, wParam As IntPtr, lParam As IntPtr) As IntPtr
        Dim m As Message = Message.Create(hWnd, CInt(msg), wParam, lParam)
        WndProc(m)
        Return m.Result
    End Function

End Class
End Namespace
