' Stand-in for Office's object model (Microsoft.Office.Core), written for this project, in memory: text range and font of the second text model.
Namespace Microsoft.Office.Core

    Public Class TextRange2
        Friend Sub New()
        End Sub

        Public ReadOnly Property Font As New Font2()
    End Class

    Public Class Font2
        Friend Sub New()
        End Sub

        Public ReadOnly Property UnderlineColor As New ColorFormat()
        Public Property UnderlineStyle As Integer
        Public ReadOnly Property Shadow As New ShadowFormat()
    End Class

End Namespace
