' Stand-in for PowerPoint's object model (Microsoft.Office.Interop.PowerPoint), written for this project, in memory: text frames, text, font and colour.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.PowerPoint

    Public Class TextFrame
        Friend Sub New()
        End Sub

        Public ReadOnly Property TextRange As New TextRange()
        Public Property AutoSize As Integer = 1
        Public Property MarginLeft As Single = 7.2!
        Public Property MarginRight As Single = 7.2!
        Public Property MarginTop As Single = 3.6!
        Public Property MarginBottom As Single = 3.6!
        Public Property VerticalAnchor As Integer = 1
    End Class

    Public Class TextRange
        Friend Sub New()
        End Sub

        Public Property Text As String = ""
        Public ReadOnly Property Font As New Font()
        Public ReadOnly Property ParagraphFormat As New ParagraphFormat()
    End Class

    Public Class Font
        Friend Sub New()
        End Sub

        Public Property Size As Single = 18
        Public Property Name As String = "Calibri"
        Public Property Bold As MsoTriState = MsoTriState.msoFalse
        Public Property Italic As MsoTriState = MsoTriState.msoFalse
        Public ReadOnly Property Color As New Microsoft.Office.Core.ColorFormat()
    End Class

    Public Class ParagraphFormat
        Friend Sub New()
        End Sub

        Public Property Alignment As Integer = 1
        Public Property BaseLineAlignment As Integer = 1
    End Class

    Public Class TextFrame2
        Friend Sub New()
        End Sub

        ''' <summary>
        ''' TextRange2 is created here on its own, so text or formatting set through TextFrame2
        ''' never reaches TextFrame.TextRange. In PowerPoint both are views of the same shape text.
        ''' </summary>
        Public ReadOnly Property TextRange As New TextRange2()
    End Class

End Namespace
