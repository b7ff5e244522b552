' Stand-in for PowerPoint's object model (Microsoft.Office.Interop.PowerPoint), written for this project, in memory: a slide.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.PowerPoint

    Public Class Slide
        Friend ReadOnly Presentation As Presentation

        Friend Sub New(presentation As Presentation)
            Me.Presentation = presentation
            Shapes = New Shapes(Me)
        End Sub

        Public ReadOnly Property Shapes As Shapes
        Public ReadOnly Property Tags As New Tags()
        Public ReadOnly Property HeadersFooters As New HeadersFooters()

        ' Moves the slide to the 1-based position index; the slides between shift by one.
        Public Sub MoveTo(index As Integer)
            Dim items As List(Of Slide) = Presentation.Slides.Items
            If index < 1 OrElse index > items.Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
            items.Remove(Me)
            items.Insert(index - 1, Me)
        End Sub

        ' Makes this slide the window's current slide.
        Public Sub [Select]()
            Presentation.Application.ActiveWindow.CurrentSlide = Me
        End Sub
    End Class

    Public Class HeadersFooters
        Friend Sub New()
        End Sub

        Public ReadOnly Property SlideNumber As New HeaderFooter()
    End Class

    Public Class HeaderFooter
        Friend Sub New()
        End Sub

        Public Property Visible As MsoTriState = MsoTriState.msoTrue
    End Class

End Namespace
