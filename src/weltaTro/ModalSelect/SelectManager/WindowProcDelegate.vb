Option Strict On

Namespace weltaTro.ModalSelect.SelectManager
''' <summary>
''' Listener of a HookCollection: the hook's wParam and lParam, a flag a listener may set, and
''' the hook code.
''' </summary>
Public Delegate Sub WindowProcDelegate(code As IntPtr, lParam As IntPtr, ByRef handled As Boolean, result As Integer)
End Namespace
