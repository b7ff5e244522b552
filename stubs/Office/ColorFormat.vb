' Stand-in for Office's object model (Microsoft.Office.Core), written for this project, in memory: a colour.
Namespace Microsoft.Office.Core

    Public Class ColorFormat
        Private _rgb As Integer

        Friend Sub New()
        End Sub

        Public Property Type As Integer = 1
        Public Property ObjectThemeColor As MsoThemeColorIndex = MsoThemeColorIndex.msoNotThemeColor
        Public Property SchemeColor As Integer
        Public Property TintAndShade As Single

        ' An Office colour holds red, green and blue in its low 24 bits only.
        Public Property RGB As Integer
            Get
                Return _rgb
            End Get
            Set(value As Integer)
                _rgb = value And &HFFFFFF
            End Set
        End Property
    End Class

End Namespace
