Option Strict On

Namespace weltaTro.ModalSelect.SelectManager
''' <summary>
''' Office version of the host; FormsManager starts with v2013.
''' </summary>
Public Enum OfficeHostVersion
    v2013
End Enum
End Namespace
