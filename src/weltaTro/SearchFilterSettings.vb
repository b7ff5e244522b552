Namespace weltaTro

''' <summary>
''' Settings of the search filters, written and read by SearchFilterSettingsSerializer
''' </summary>
Public Class SearchFilterSettings

    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor
    ''' </summary>
    Public Sub New()
    End Sub

End Class

End Namespace
