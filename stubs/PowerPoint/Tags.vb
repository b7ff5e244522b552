' Stand-in for PowerPoint's object model (Microsoft.Office.Interop.PowerPoint), written for this project, in memory: named text values.
Namespace Microsoft.Office.Interop.PowerPoint

    Public Class Tags
        Private ReadOnly _values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New()
        End Sub

        ' A name that was never added reads as an empty string.
        Default Public ReadOnly Property Item(name As String) As String
            Get
                Dim value As String = Nothing
                If _values.TryGetValue(name, value) Then Return value
                Return ""
            End Get
        End Property

        ' Adds the tag or replaces its value; the value is kept as text.
        Public Sub Add(name As String, value As Object)
            _values(name) = CStr(value)
        End Sub
    End Class

End Namespace
