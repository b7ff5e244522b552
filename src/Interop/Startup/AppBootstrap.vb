' Holds shared startup state: a fixed sentinel handle and a NativeWindowHost created from
' Messages.WaitException.
Imports weltaTro.ModalSelect.SelectManager

Namespace Interop.Startup
Class AppBootstrap

    Friend Shared SentinelHandle As IntPtr = New IntPtr(77)
    Friend Shared WindowHost As NativeWindowHost = New NativeWindowHost(Messages.WaitException)

    Public Sub New()
        MyBase.New()
    End Sub

End Class
End Namespace
