' Stand-in for the product's hidden string table. The strings stay hidden: a look-up only
' returns the id's decimal text, nothing more.

Namespace ResourceStrings
    Public NotInheritable Class StringResources

        Private Sub New()
        End Sub

        Public Shared Function GetString(id As Integer) As String
            Return id.ToString(Globalization.CultureInfo.InvariantCulture)
        End Function

    End Class
End Namespace
