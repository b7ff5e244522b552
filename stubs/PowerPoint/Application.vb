' Stand-in for PowerPoint's object model (Microsoft.Office.Interop.PowerPoint), written for this project, in memory: the application and its window.
Namespace Microsoft.Office.Interop.PowerPoint

    Public MustInherit Class _Application
        Private _activePresentation As Presentation
        Friend PickedUp As Shape

        Protected Sub New()
            Presentations = New Presentations(Me)
            ActiveWindow = New DocumentWindow()
        End Sub

        ' The handle of the window standing for PowerPoint; the host sets it.
        Public Property HWND As Integer

        Public ReadOnly Property Presentations As Presentations

        Public ReadOnly Property ActiveWindow As DocumentWindow

        Public Property ActivePresentation As Presentation
            Get
                If _activePresentation Is Nothing Then Throw New InvalidOperationException("There is no active presentation.")
                Return _activePresentation
            End Get
            Friend Set(value As Presentation)
                _activePresentation = value
            End Set
        End Property
    End Class

    Public Class Application
        Inherits _Application
    End Class

    Public Class Presentations
        Private ReadOnly _application As _Application
        Private ReadOnly _items As New List(Of Presentation)

        Friend Sub New(application As _Application)
            _application = application
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        ' Makes a new empty presentation, which becomes the active one.
        Public Function Add() As Presentation
            Dim presentation As New Presentation(_application, "Presentation" & (_items.Count + 1))
            _items.Add(presentation)
            _application.ActivePresentation = presentation
            Return presentation
        End Function
    End Class

    Public Class DocumentWindow
        Private _currentSlide As Slide

        Friend Sub New()
        End Sub

        Public ReadOnly Property Selection As New Selection()

        ' The slide shown in the window; Slide.Select sets it.
        Public Property CurrentSlide As Slide
            Get
                Return _currentSlide
            End Get
            Friend Set(value As Slide)
                _currentSlide = value
            End Set
        End Property
    End Class

    Public Class Selection
        Friend Sub New()
        End Sub

        Public ReadOnly Property Type As PpSelectionType = PpSelectionType.ppSelectionNone

        Public ReadOnly Property ShapeRange As New ShapeRange(New Shape() {})

        ' Selects the given shapes; with none the selection is empty.
        Public Sub SetShapes(ParamArray shapes As Shape())
            _ShapeRange = New ShapeRange(shapes)
            _Type = If(shapes.Length > 0, PpSelectionType.ppSelectionShapes, PpSelectionType.ppSelectionNone)
        End Sub
    End Class

End Namespace
