' Stand-in for PowerPoint's object model (Microsoft.Office.Interop.PowerPoint), written for this project, in memory: a slide's shapes and a range of shapes.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.PowerPoint

    Public Class Shapes
        Friend ReadOnly Slide As Slide
        Friend ReadOnly Items As New List(Of Shape)
        Private _lastId As Integer

        Friend Sub New(slide As Slide)
            Me.Slide = slide
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Shape
            Get
                Return Items(index - 1)
            End Get
        End Property

        ' Makes a text box shape named "TextBox N".
        Public Function AddTextbox(orientation As MsoTextOrientation, left As Single, top As Single, width As Single, height As Single) As Shape
            Dim shape As Shape = Add(MsoShapeType.msoTextBox, "TextBox")
            shape.Left = left
            shape.Top = top
            shape.Width = width
            shape.Height = height
            Return shape
        End Function

        ' Adds a shape of the given type, named after baseName and the slide's next shape number.
        Friend Function Add(type As MsoShapeType, baseName As String) As Shape
            _lastId += 1
            Dim shape As New Shape(Me, type, baseName & " " & _lastId)
            Items.Add(shape)
            Return shape
        End Function
    End Class

    Public Class ShapeRange
        Private ReadOnly _items As List(Of Shape)

        Friend Sub New(shapes As IEnumerable(Of Shape))
            _items = New List(Of Shape)(shapes)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Shape
            Get
                Return _items(index - 1)
            End Get
        End Property
    End Class

End Namespace
