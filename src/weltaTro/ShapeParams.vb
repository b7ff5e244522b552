' Holds the position, fill, text-frame and font settings of one PowerPoint shape, copies them from
' a live shape in PickUpParams and back onto another in ApplyParams, and round-trips them as JSON.
' The constructor sets defaults that put a 250 by 16 point box in the slide's lower-right corner.
' Both copy methods walk the same chain: geometry, then fill, then TextFrame and TextFrame2
' settings for text boxes only. They release every intermediate COM wrapper in Finally blocks.
' Equality compares the serialized JSON, so every public field takes part, including the nested
' fill, shadow and underline-colour objects.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json
Imports System.Drawing
Imports System.Runtime.InteropServices

Namespace weltaTro
    Partial Public Class ShapeParams
        ''' <summary>
        ''' Takes the TextFrame.AutoSize value when PickUpParams reads a text box.
        ''' </summary>
        Public AutoSize As Long

        Public FontName As String
        Public FontSize As Integer
        ''' <summary>
        ''' FontBold, FontShadow and FontItalic hold MsoTriState values: 0 for false, -1 for true,
        ''' and -2 when the read text range mixes both.
        ''' </summary>
        Public FontBold As Integer
        Public FontShadow As Integer
        Public FontItalic As Integer
        Public FontUnderlineStyle As Integer
        Public FontUnderlineColor As ColorParams
        ''' <summary>
        ''' Holds an ARGB integer produced by Color.ToArgb, not an OLE BGR value.
        ''' </summary>
        Public FontColor As Integer

        Public ParagraphAlignment As Long
        Public BaseLineAlignment As Integer
        Public TextBoxVerticalAlignment As Long
        Public TextBoxShapeName As String

        ''' <summary>
        ''' Margins and the TextBox geometry fields are in points, as PowerPoint reports them.
        ''' </summary>
        Public TextFrameMarginLeft As Single
        Public TextFrameMarginRight As Single
        Public TextFrameMarginTop As Single
        Public TextFrameMarginBottom As Single
        Public TextFrameVAnchor As Integer
        Public TextFrameHAnchor As Integer

        Public TextBoxLeft As Single
        Public TextBoxTop As Single
        Public TextBoxHeight As Single
        Public TextBoxWidth As Single

        ''' <summary>
        ''' PickUpParams sets this from CStr(Now), so its text follows the current culture's date
        ''' format.
        ''' </summary>
        Public LastNumberedDate As String
        Public NumberLength As Integer
        Public DeletePPTSlideNumbers As Boolean

        ''' <summary>
        ''' ApplyParams dereferences FillFormat, ShadowFormat and FontUnderlineColor without checks,
        ''' so all three must be non-null before it runs.
        ''' </summary>
        Public FillFormat As FillParams
        Public ShadowFormat As ShadowParams
        ''' <summary>
        ''' Passing Nothing for mPresentation skips the slide-size lookup and leaves the box at 0,0.
        ''' All other defaults are the same either way.
        ''' </summary>
        Sub New(mPresentation As PowerPoint.Presentation)
            InitializeInstance(Me)
            AutoSize = 0

            FontName = "Segoe UI"
            FontSize = 11
            FontBold = MsoTriState.msoFalse
            FontShadow = MsoTriState.msoFalse
            FontItalic = MsoTriState.msoFalse
            FontUnderlineStyle = 0
            FontUnderlineColor = New ColorParams

            ParagraphAlignment = 3
            BaseLineAlignment = 3
            TextBoxVerticalAlignment = 3

            TextBoxShapeName = "TelvaRioText-001"
            TextFrameMarginLeft = 0.0#
            TextFrameMarginRight = 7.0#
            TextFrameMarginTop = 0.0#
            TextFrameMarginBottom = 0.0#
            TextFrameVAnchor = 3
            TextFrameHAnchor = 2

            TextBoxLeft = 0.0#
            TextBoxTop = 0.0#
            TextBoxHeight = 16.0#
            TextBoxWidth = 250.0#

            ' Anchors the box to the slide's lower-right corner. For example, a 960 by 540 point
            ' slide gives Left = 960 - 250 = 710 and Top = 540 - 16 = 524.
            If mPresentation Is Nothing = False Then
                Dim pageSetup As PowerPoint.PageSetup = mPresentation.PageSetup
                Try
                    TextBoxLeft = pageSetup.SlideWidth - TextBoxWidth
                    TextBoxTop = pageSetup.SlideHeight - TextBoxHeight
                Finally
                    ' The PageSetup wrapper is released even if reading SlideWidth or SlideHeight
                    ' throws.
                    If pageSetup IsNot Nothing Then Marshal.ReleaseComObject(pageSetup)
                End Try
            End If
            ' These assignments run after the first block, so the final defaults are FontSize 12
            ' and FontColor set here. FontName, AutoSize and ParagraphAlignment end with the same
            ' values as before.
            AutoSize = 0

            FontName = "Segoe UI"
            FontSize = 12
            ParagraphAlignment = 3
            ' RGB(153, 180, 209) yields an OLE value with red in the low byte. FromOle then ToArgb
            ' turns it into 0xFF99B4D1, with alpha 255.
            FontColor = ColorTranslator.FromOle(RGB(153, 180, 209)).ToArgb

            FillFormat = New FillParams
            ShadowFormat = New ShadowParams
        End Sub
        ''' <summary>
        ''' Returns Nothing instead of throwing on any failure, malformed JSON included, so callers
        ''' must check the result.
        ''' </summary>
        Public Shared Function Deserialize(ByVal value As String) As ShapeParams
            Try
                Return JsonConvert.DeserializeObject(Of ShapeParams)(value)
            Catch ex As Exception
                Return Nothing

            End Try
        End Function
        ''' <summary>
        ''' Produces compact JSON of all public fields. The equality operators below rely on this
        ''' exact output.
        ''' </summary>
        Public Function Serialize() As String
            Return JsonConvert.SerializeObject(Me, Formatting.None)
        End Function

        ''' <summary>
        ''' DeletePPTSlideNumbers, TextBoxShapeName and LastNumberedDate are set before the Nothing
        ''' check, so they are recorded even when no shape is given.
        ''' </summary>
        Public Sub PickUpParams(textBoxShape As PowerPoint.Shape)
            DeletePPTSlideNumbers = True
            TextBoxShapeName = "TelvaRioText-001"
            LastNumberedDate = CStr(Now)
            If textBoxShape Is Nothing Then Exit Sub

            With textBoxShape
                TextBoxTop = .Top
                TextBoxLeft = .Left
                TextBoxHeight = .Height
                TextBoxWidth = .Width

                Dim fill As PowerPoint.FillFormat = .Fill
                Try
                    FillFormat.PickUpParams(fill)
                Finally
                    If fill IsNot Nothing Then Marshal.ReleaseComObject(fill)
                End Try
                ' Shapes that are not text boxes contribute only geometry and fill. Every font,
                ' margin and shadow field keeps its previous value.
                If .Type <> Microsoft.Office.Core.MsoShapeType.msoTextBox Then Exit Sub

                Dim tf As PowerPoint.TextFrame = .TextFrame
                Try
                    If tf Is Nothing = False Then
                        TextFrameMarginLeft = tf.MarginLeft
                        TextFrameMarginRight = tf.MarginRight
                        TextFrameMarginTop = tf.MarginTop
                        TextFrameMarginBottom = tf.MarginBottom
                        AutoSize = tf.AutoSize
                        TextFrameVAnchor = tf.VerticalAnchor

                        Dim textRng As PowerPoint.TextRange = tf.TextRange
                        Try
                            Dim pf As PowerPoint.ParagraphFormat = textRng.ParagraphFormat
                            Try
                                ParagraphAlignment = pf.Alignment
                                BaseLineAlignment = pf.BaseLineAlignment
                            Finally
                                If pf IsNot Nothing Then Marshal.ReleaseComObject(pf)
                            End Try

                            Dim fnt As PowerPoint.Font = textRng.Font
                            Try
                                ' CInt uses banker's rounding, so a size of 10.5 stores as 10 and
                                ' 11.5 as 12.
                                FontSize = CInt(fnt.Size)
                                FontName = fnt.Name
                                FontBold = fnt.Bold
                                FontItalic = fnt.Italic
                                ' The font's OLE colour is stored in ARGB form, the same form the
                                ' constructor's default uses.
                                FontColor = ColorTranslator.FromOle(fnt.Color.RGB).ToArgb
                            Finally
                                If fnt IsNot Nothing Then Marshal.ReleaseComObject(fnt)
                            End Try
                        Finally
                            If textRng IsNot Nothing Then Marshal.ReleaseComObject(textRng)
                        End Try
                    End If
                Finally
                    If tf IsNot Nothing Then Marshal.ReleaseComObject(tf)
                End Try

                ' Underline colour, underline style and text shadow are read through TextFrame2
                ' and Font2, because the older TextFrame API handled above is not used for them.
                Dim textFrame2 As PowerPoint.TextFrame2 = .TextFrame2
                Try
                    If textFrame2 Is Nothing = False Then
                        Dim textRng2 As Microsoft.Office.Core.TextRange2 = textFrame2.TextRange
                        Try
                            Dim fnt2 As Microsoft.Office.Core.Font2 = textRng2.Font
                            Try
                                FontUnderlineColor = New ColorParams(fnt2.UnderlineColor)
                                FontUnderlineStyle = fnt2.UnderlineStyle
                                ShadowFormat.PickUpParams(fnt2.Shadow)
                                ' Finally blocks still run on Exit Sub, so fnt2, textRng2 and textFrame2 are
                                ' released.
                                Exit Sub
                            Finally
                                If fnt2 IsNot Nothing Then Marshal.ReleaseComObject(fnt2)
                            End Try
                        Finally
                            If textRng2 IsNot Nothing Then Marshal.ReleaseComObject(textRng2)
                        End Try
                    End If
                Finally
                    If textFrame2 IsNot Nothing Then Marshal.ReleaseComObject(textFrame2)
                End Try
            End With

        End Sub
        ''' <summary>
        ''' textBoxShape must not be Nothing; unlike PickUpParams, there is no guard. Geometry and
        ''' fill are written for any shape type.
        ''' </summary>
        Public Sub ApplyParams(textBoxShape As PowerPoint.Shape)
            With textBoxShape
                .Top = TextBoxTop
                .Left = TextBoxLeft
                .Height = TextBoxHeight
                .Width = TextBoxWidth

                Dim fill As PowerPoint.FillFormat = .Fill
                Try
                    FillFormat.ApplyParams(fill)
                Finally
                    If fill IsNot Nothing Then Marshal.ReleaseComObject(fill)
                End Try
                ' Non-text-box shapes stop here, so their text settings are never touched.
                If .Type <> Microsoft.Office.Core.MsoShapeType.msoTextBox Then Exit Sub

                Dim tf As PowerPoint.TextFrame = .TextFrame
                Try
                    If tf Is Nothing = False Then
                        tf.MarginLeft = TextFrameMarginLeft
                        tf.MarginRight = TextFrameMarginRight
                        tf.MarginTop = TextFrameMarginTop
                        tf.MarginBottom = TextFrameMarginBottom
                        tf.VerticalAnchor = TextFrameVAnchor

                        Dim textRng As PowerPoint.TextRange = tf.TextRange
                        Try
                            Dim pf As PowerPoint.ParagraphFormat = textRng.ParagraphFormat
                            Try
                                ' ParagraphAlignment is a Long but is narrowed with CInt before
                                ' assignment, so it must fit in an Integer.
                                pf.Alignment = CInt(ParagraphAlignment)
                                pf.BaseLineAlignment = BaseLineAlignment
                            Finally
                                If pf IsNot Nothing Then Marshal.ReleaseComObject(pf)
                            End Try

                            Dim fnt As PowerPoint.Font = textRng.Font
                            Try
                                fnt.Size = FontSize
                                fnt.Name = FontName
                                fnt.Bold = FontBold
                                fnt.Italic = FontItalic
                                fnt.Color.RGB = ColorTranslator.FromOle(FontColor).ToArgb
                            Finally
                                If fnt IsNot Nothing Then Marshal.ReleaseComObject(fnt)
                            End Try
                        Finally
                            If textRng IsNot Nothing Then Marshal.ReleaseComObject(textRng)
                        End Try
                    End If
                Finally
                    If tf IsNot Nothing Then Marshal.ReleaseComObject(tf)
                End Try

                Dim textFrame2 As PowerPoint.TextFrame2 = .TextFrame2
                Try
                    If textFrame2 Is Nothing = False Then
                        Dim textRng2 As Microsoft.Office.Core.TextRange2 = textFrame2.TextRange
                        Try
                            Dim fnt2 As Microsoft.Office.Core.Font2 = textRng2.Font
                            Try
                                FontUnderlineColor.ApplyParams(fnt2.UnderlineColor)
                                fnt2.UnderlineStyle = FontUnderlineStyle
                                ShadowFormat.ApplyParams(fnt2.Shadow)
                                Exit Sub
                            Finally
                                If fnt2 IsNot Nothing Then Marshal.ReleaseComObject(fnt2)
                            End Try
                        Finally
                            If textRng2 IsNot Nothing Then Marshal.ReleaseComObject(textRng2)
                        End Try
                    End If
                Finally
                    If textFrame2 IsNot Nothing Then Marshal.ReleaseComObject(textFrame2)
                End Try
            End With
        End Sub
        ''' <summary>
        ''' Two instances are equal only when every serialized field matches, so a LastNumberedDate
        ''' difference alone makes them unequal. Either operand being Nothing raises a
        ''' NullReferenceException.
        ''' </summary>
        Public Shared Operator =(st1 As ShapeParams, st2 As ShapeParams) As Boolean
            Return st1.Serialize = st2.Serialize
        End Operator

        Public Shared Operator <>(st1 As ShapeParams, st2 As ShapeParams) As Boolean
            Return st1.Serialize <> st2.Serialize
        End Operator
    End Class
End Namespace
