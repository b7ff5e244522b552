' Stand-in for PowerPoint's object model (Microsoft.Office.Interop.PowerPoint), written for this project, in memory: a presentation and its slides.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.PowerPoint

    Public Class Presentation
        Friend ReadOnly Application As _Application

        Friend Sub New(application As _Application, name As String)
            Me.Application = application
            Me.Name = name
            Slides = New Slides(Me)
        End Sub

        Public Property Name As String
        Public Property [ReadOnly] As MsoTriState = MsoTriState.msoFalse
        Public ReadOnly Property Slides As Slides
        Public ReadOnly Property Tags As New Tags()
        Public ReadOnly Property PageSetup As New PageSetup()
    End Class

    Public Class PageSetup
        Friend Sub New()
        End Sub

        Public Property SlideWidth As Single = 960
        Public Property SlideHeight As Single = 540
    End Class

    Public Class Slides
        Private ReadOnly _presentation As Presentation
        Friend ReadOnly Items As New List(Of Slide)

        Friend Sub New(presentation As Presentation)
            _presentation = presentation
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Slide
            Get
                Return Items(index - 1)
            End Get
        End Property

        ' Inserts a new slide at the 1-based position index, with a slide number placeholder.
        Public Function Add(index As Integer) As Slide
            If index < 1 OrElse index > Items.Count + 1 Then Throw New ArgumentOutOfRangeException(NameOf(index))
            Dim slide As New Slide(_presentation)
            Items.Insert(index - 1, slide)
            ' Every new slide gets a slide number placeholder here, while PowerPoint's Slides.Add
            ' takes a layout argument and builds the placeholders from it.
            slide.Shapes.Add(MsoShapeType.msoPlaceholder, "Slide Number Placeholder")
            Return slide
        End Function
    End Class

End Namespace
