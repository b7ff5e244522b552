' Stand-in for PowerPoint's object model (Microsoft.Office.Interop.PowerPoint), written for this project, in memory: a shape.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.PowerPoint

    Public Class Shape
        Private _parent As Shapes
        Private ReadOnly _application As _Application
        Private ReadOnly _placeholderFormat As PlaceholderFormat

        Friend Sub New(parent As Shapes, type As MsoShapeType, name As String)
            _parent = parent
            _application = parent.Slide.Presentation.Application
            Me.Type = type
            Me.Name = name
            If type = MsoShapeType.msoPlaceholder Then _placeholderFormat = New PlaceholderFormat()
        End Sub

        ' A detached shape holding formatting that was picked up.
        Private Sub New()
        End Sub

        Public ReadOnly Property Type As MsoShapeType
        Public Property Name As String
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public ReadOnly Property Tags As New Tags()
        Public ReadOnly Property TextFrame As New TextFrame()
        Public ReadOnly Property TextFrame2 As New TextFrame2()
        Public ReadOnly Property Fill As New FillFormat()

        Public ReadOnly Property PlaceholderFormat As PlaceholderFormat
            Get
                If _placeholderFormat Is Nothing Then Throw New InvalidOperationException("This shape is not a placeholder.")
                Return _placeholderFormat
            End Get
        End Property

        ' Removes the shape from its slide.
        Public Sub Delete()
            If _parent Is Nothing Then Throw New InvalidOperationException("The shape has been deleted.")
            _parent.Items.Remove(Me)
            _parent = Nothing
        End Sub

        ' Copies this shape's formatting (font, paragraph format, margins, fill) into the application.
        Public Sub PickUp()
            Dim copy As New Shape()
            CopyFormat(Me, copy)
            _application.PickedUp = copy
        End Sub

        ' Writes the formatting last picked up onto this shape.
        Public Sub Apply()
            If _application.PickedUp Is Nothing Then Throw New InvalidOperationException("No formatting has been picked up.")
            CopyFormat(_application.PickedUp, Me)
        End Sub

        ''' <summary>
        ''' Only the margins, five font settings, two paragraph settings and the fill are copied,
        ''' while PowerPoint's PickUp and Apply also carry line, shadow and other formatting.
        ''' </summary>
        Private Shared Sub CopyFormat(source As Shape, target As Shape)
            Dim fromFrame As TextFrame = source.TextFrame
            Dim toFrame As TextFrame = target.TextFrame
            toFrame.MarginLeft = fromFrame.MarginLeft
            toFrame.MarginRight = fromFrame.MarginRight
            toFrame.MarginTop = fromFrame.MarginTop
            toFrame.MarginBottom = fromFrame.MarginBottom

            Dim fromFont As Font = fromFrame.TextRange.Font
            Dim toFont As Font = toFrame.TextRange.Font
            toFont.Size = fromFont.Size
            toFont.Name = fromFont.Name
            toFont.Bold = fromFont.Bold
            toFont.Italic = fromFont.Italic
            toFont.Color.RGB = fromFont.Color.RGB

            toFrame.TextRange.ParagraphFormat.Alignment = fromFrame.TextRange.ParagraphFormat.Alignment
            toFrame.TextRange.ParagraphFormat.BaseLineAlignment = fromFrame.TextRange.ParagraphFormat.BaseLineAlignment

            source.Fill.CopyTo(target.Fill)
        End Sub
    End Class

    Public Class PlaceholderFormat
        Friend Sub New()
        End Sub

        ''' <summary>
        ''' Every placeholder reports the slide number type here, numbered 1, while PowerPoint
        ''' reports each placeholder's own kind and numbers slide number 13.
        ''' </summary>
        Public ReadOnly Property Type As PpPlaceholderType = PpPlaceholderType.ppPlaceholderSlideNumber
    End Class

End Namespace
