' Stand-in for COM release, written for this project: there is no COM here, so releasing a stand-in object does nothing.
' In the global namespace, so the add-in's unqualified Marshal calls find it before System.Runtime.InteropServices.
Public Class Marshal

    Public Shared Function ReleaseComObject(o As Object) As Integer
        Return 0
    End Function

    Public Shared Function PtrToStructure(ptr As IntPtr, structureType As Type) As Object
        Return System.Runtime.InteropServices.Marshal.PtrToStructure(ptr, structureType)
    End Function

End Class
