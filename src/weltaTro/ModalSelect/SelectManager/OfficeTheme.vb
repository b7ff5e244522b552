Option Strict On

Namespace weltaTro.ModalSelect.SelectManager
''' <summary>
''' Office theme passed to FormsManager.Initialize, which does not read it.
''' </summary>
Public Enum OfficeTheme
    [Default]
End Enum
End Namespace
