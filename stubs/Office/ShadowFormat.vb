' Stand-in for Office's object model (Microsoft.Office.Core), written for this project, in memory: a shadow.
Namespace Microsoft.Office.Core

    Public Class ShadowFormat
        Friend Sub New()
        End Sub

        Public ReadOnly Property ForeColor As New ColorFormat()
        Public Property Blur As Single
        Public Property OffsetX As Single
        Public Property OffsetY As Single
        Public Property Size As Single
        Public Property Transparency As Single
        Public Property Obscured As MsoTriState = MsoTriState.msoFalse
        Public Property RotateWithShape As MsoTriState = MsoTriState.msoFalse
        Public Property Visible As MsoTriState = MsoTriState.msoFalse
        Public Property Style As MsoShadowStyle = MsoShadowStyle.msoShadowStyleOuterShadow
        ''' <summary>
        ''' Read-only and always 0 here, while Office lets Type be set.
        ''' </summary>
        Public ReadOnly Property Type As Integer
    End Class

End Namespace
