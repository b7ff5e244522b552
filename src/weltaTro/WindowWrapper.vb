Namespace weltaTro
''' <summary>
''' Lets a window handle, such as PowerPoint's HWND, own a dialog.
''' </summary>
Public Class WindowWrapper
    Implements IWin32Window

    Private _hwnd As IntPtr

    Public Sub New(ByVal handle As Integer)
        _hwnd = New IntPtr(handle)
    End Sub

    Public ReadOnly Property Handle As IntPtr Implements IWin32Window.Handle
        Get
            Return _hwnd
        End Get
    End Property
End Class
End Namespace
