Imports Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports System.Runtime.InteropServices

Namespace weltaTro
Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Only the first tagged shape in the selection becomes the template, and each tagged shape on
    ''' every slide is then restyled from it.
    ''' </summary>
    Public Sub ReformatSlides()
        Dim bReformat As Boolean = False
        Dim oPresentation As PowerPoint.Presentation = PowerPointApp.ActivePresentation
        'get the shape the user has selected and set all the number shapes to the same parameters
        Try
            Dim oWin As PowerPoint.DocumentWindow = PowerPointApp.ActiveWindow
            Dim oSel As PowerPoint.Selection = oWin.Selection
            If Not oSel Is Nothing And _
                (oSel.Type = PowerPoint.PpSelectionType.ppSelectionShapes Or oSel.Type = PowerPoint.PpSelectionType.ppSelectionText) Then
                With oSel.ShapeRange
                    For i = 1 To .Count
                        Dim oShape As PowerPoint.Shape = .Item(i)
                        With oShape
                            If .Tags(PrideLinTextNumber) = gnTEXT_FIELD_NAME Then
                                ' PickUp copies this shape's formatting so the later Apply on each
                                ' tagged shape reproduces it; it must run before the slide loop.
                                .PickUp()
                                NumberParms.PickUpParams(oShape)
                                SetShapeParams(NumberParms, False)
                                bReformat = True
                                Exit For
                            End If
                        End With
                    Next i
                End With
            End If
        Catch
        End Try
        '
        'Reformat existing shapes
        If bReformat Then
            With oPresentation.Slides
                For nSlide As Integer = 1 To .Count
                    With .Item(nSlide)
                        With .Shapes
                            For nShape As Integer = 1 To .Count
                                With .Item(nShape)
                                    If .Tags(PrideLinTextNumber) = gnTEXT_FIELD_NAME Then
                                        'Shapes that have an AutoSize value stored are left as they are
                                        If Len(.Tags("AutoSize")) = 0 Then
                                            ' Apply restores the picked-up formatting, then the
                                            ' stored position and size override it.
                                            .Apply()
                                            .Top = NumberParms.TextBoxTop
                                            .Left = NumberParms.TextBoxLeft
                                            .Height = NumberParms.TextBoxHeight
                                            .Width = NumberParms.TextBoxWidth
                                        End If
                                    End If
                                End With
                            Next nShape
                        End With
                    End With
                Next nSlide
            End With

        Else
            MsgBox("No selected slide numbers to reformat from")
        End If

    End Sub

    Public Sub SelectSlide(ByVal slideNo As Integer)
        With PowerPointApp.ActivePresentation
            With .Slides
                ' Slide numbers above the slide count are ignored.
                If .Count >= slideNo Then .Item(slideNo).Select()
            End With
        End With

    End Sub


    Public Sub DeletePPTSlideNumbers(ByVal oSl As PowerPoint.Slide)
        With oSl
            'Kill the PowerPoint page number - it messes up the user
            .HeadersFooters.SlideNumber.Visible = False
            'Delete any slide numbers held in placeholders
            With .Shapes
                ' Walk backwards so deleting a placeholder does not shift the indexes still to be
                ' visited.
                For I As Integer = .Count To 1 Step -1
                    With .Item(I)
                        ' - look for shapes type placeholder
                        If .Type = MsoShapeType.msoPlaceholder Then
                            If .PlaceholderFormat.Type = PowerPoint.PpPlaceholderType.ppPlaceholderSlideNumber Then
                                'delete any slide number placeholder objects
                                .Delete()
                            End If
                        End If
                    End With
                Next I
            End With
        End With

    End Sub

    ''' <summary>
    ''' A non-empty highest-number tag is the only sign that numbering has run; DeleteNumbers blanks
    ''' it, so the presentation then reads as untouched.
    ''' </summary>
    Public Function HasBeenTouched(ByVal oPres As PowerPoint.Presentation) As Boolean
        'We want to be able to keep track of presentation state and slide number use
        'Use this function to remember if it has been done before - Use as a means
        'of verifying that all page numbers have been noted appropriately
        With oPres.Tags
            If Len(.Item(PrideLinNumberTagHighest)) > 0 Then
                Return True
            Else
                Return False
            End If
        End With

    End Function


    Public Function HasBeenTouched() As Boolean
        'We want to be able to keep track of presentation state and slide number use
        'Use this function to remember if it has been done before - Use as a means
        'of verifying that all page numbers have been noted appropriately
        With PowerPointApp.ActivePresentation
            With .Tags
                If Len(.Item(PrideLinNumberTagHighest)) > 0 Then
                    Return True
                Else
                    Return False
                End If
            End With
        End With

    End Function

    ''' <summary>
    ''' Tags returns an empty string for a name that was never set.
    ''' </summary>
    Public Function GetPresentationTag(ByVal sName As String) As String
        Dim oPres As PowerPoint.Presentation = PowerPointApp.ActivePresentation
        With oPres.Tags
            Return oPres.Tags(sName)
        End With


    End Function

    Public Sub AddSlideNumber(ByVal oSld As PowerPoint.Slide, ByVal sPrefix As String, ByVal lSlideNumber As Int64, ByVal sSuffix As String)
        'Add autonumber text to slide
        'Remove any existing PowerPoint  slide numbers
        If NumberParms.DeletePPTSlideNumbers Then DeletePPTSlideNumbers(oSld)
        RemoveStandardPageNumber(oSld)
        Dim oSlShapes As PowerPoint.Shapes = oSld.Shapes
        Dim oNewTextBox As PowerPoint.Shape = Nothing
        Dim I As Integer = 1
        Try
            oNewTextBox = oSlShapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, NumberParms.TextBoxLeft, NumberParms.TextBoxTop, NumberParms.TextBoxWidth, NumberParms.TextBoxHeight)

            With oNewTextBox
                With .TextFrame
                    .AutoSize = NumberParms.AutoSize
                    With .TextRange
                        Dim sNumberTemplate As String = ""
                        ' One "0" per digit gives zero padding: NumberLength 3 and number 7 give
                        ' "007", while 1234 stays "1234". A length of 0 leaves an empty format,
                        ' which prints the number unpadded.
                        For I = 1 To NumberParms.NumberLength
                            sNumberTemplate = sNumberTemplate & "0"
                        Next

                        .Text = sPrefix & lSlideNumber.ToString(sNumberTemplate) & sSuffix
                    End With


                End With
                'adding tags allows us to positively identify shapes owned by the addin
                'note that we set the textframe object that we'll use as a template later
                .Tags.Add(PrideLinTextNumber, gnTEXT_FIELD_NAME)
                .Tags.Add(TAG_TEXTBOX_HEIGHT, NumberParms.TextBoxHeight)
                'Add name to object
                .Name = NumberParms.TextBoxShapeName
                SetDate(oNewTextBox)
                SetPresName(oNewTextBox)

            End With

            ' Applied after the text is set, so the stored parameters act on the final text.
            NumberParms.ApplyParams(oNewTextBox)

            With oSld.Tags
                .Add(PrideLinNumberTagHighest, lSlideNumber)
            End With

            SetDate(oSld)
            SetPresName(oSld)

            ' Stores the next number to hand out, one past the number just used.
            SetHighNumber(lSlideNumber + 1, False)
            SetNumberLenght(NumberParms.NumberLength, False)


        Finally
            ' Release the COM references so PowerPoint is not kept holding the shape and shapes
            ' collection.
            If Not oNewTextBox Is Nothing Then Marshal.ReleaseComObject(oNewTextBox)
            If Not oSlShapes Is Nothing Then Marshal.ReleaseComObject(oSlShapes)
        End Try
    End Sub

    Public Sub clearParams()
        SetNumberLenght(0, False)
        SetHighNumber(0, False)
        SetNumberPrefix("", False)
        SetNumberSuffix("", False)
        ' FromOle reads the RGB value as an OLE color and ToArgb gives the opaque ARGB integer,
        ' here &HFF99B4D1.
        SetNumberColor(System.Drawing.ColorTranslator.FromOle(RGB(153, 180, 209)).ToArgb, False)
        Dim oPresentation As PowerPoint.Presentation = PowerPointApp.ActivePresentation
        Try
            SetShapeParams(Nothing, True)
            NumberParms = New ShapeParams(oPresentation)
            SetDate(oPresentation, True)
            SetPresName(oPresentation, True)

            With oPresentation
                With .Slides
                    For I = 1 To .Count
                        Dim oNumberShape = GetNumberShape(.Item(I))
                        If Not oNumberShape Is Nothing Then
                            SetDate(oNumberShape, True)
                            SetPresName(oNumberShape, True)
                        End If
                    Next I
                End With
            End With
        Finally
            If Not oPresentation Is Nothing Then Marshal.ReleaseComObject(oPresentation)
        End Try
    End Sub

    Function GetNumberShape(ByVal oSl As PowerPoint.Slide) As PowerPoint.Shape
        GetNumberShape = ShapeTaggedWith(oSl, PrideLinTextNumber, gnTEXT_FIELD_NAME)

    End Function

    ''' <summary>
    ''' Keeps only the characters that count as numeric, for example "p12a" gives "12". It scans
    ''' from the end so removing a character never shifts one not yet checked.
    ''' </summary>
    Public Function MakeNumeric(ByVal sText As String) As String
        Dim I As Long
        Dim S = sText
        For I = Len(S) To 1 Step -1
            If Not IsNumeric(Mid(S, I, 1)) Then
                S = Mid(S, 1, I - 1) & Mid(S, I + 1)
            End If
        Next I
        MakeNumeric = S

    End Function

    Public Sub ShowHelp()
        System.Diagnostics.Process.Start("http://www.helpdesk.example/Contact")

    End Sub

    Public Sub DeleteNumbers()
        'Removes automatic slide numbers
        clearParams()
        Dim oNumberShape As PowerPoint.Shape = Nothing
        Dim oPresentation As PowerPoint.Presentation = PowerPointApp.ActivePresentation
        Try
            SetDate(oPresentation, True)
            SetPresName(oPresentation, True)

            With oPresentation
                With .Slides
                    For I = 1 To .Count
                        oNumberShape = ShapeTaggedWith(.Item(I), PrideLinTextNumber, gnTEXT_FIELD_NAME)
                        ' A slide can hold more than one tagged shape, so search again after each
                        ' delete until none is left.
                        While Not oNumberShape Is Nothing
                            oNumberShape.Delete()
                            oNumberShape = ShapeTaggedWith(.Item(I), PrideLinTextNumber, gnTEXT_FIELD_NAME)
                        End While
                        oPresentation.Tags.Add(PrideLinNumberTagHighest, "")
                        SetHighNumber(0, False)
                    Next I
                End With
            End With
        Finally
            If Not oPresentation Is Nothing Then Marshal.ReleaseComObject(oPresentation)
        End Try
    End Sub

    ''' <summary>
    ''' Takes Object so a presentation, slide or shape can be passed; only its Tags are used. Adding
    ''' an existing tag name replaces its value, and an empty value is treated as cleared.
    ''' </summary>
    Public Sub SetDate(ByVal oPresSlideShape As Object, Optional ByVal bDelete As Boolean = False)
        'This procedure stores the date for the last time numbers or delete was done On a shape, slide Or Presentation object
        With CType(oPresSlideShape.Tags, PowerPoint.Tags)
            If Not bDelete Then
                .Add(PrideLinDateTag, NumberParms.LastNumberedDate)
            Else
                .Add(PrideLinDateTag, "")
            End If
        End With

    End Sub

    Public Function GetDate(ByVal oPresSlideShape) As String
        'This procedure retrieves the date for the last time numbers or delete was done on a shape, slide or Presentation object
        With CType(oPresSlideShape.Tags, PowerPoint.Tags)
            Return .Item(PrideLinDateTag)
        End With

    End Function

    ''' <summary>
    ''' The stored name is always the active presentation's, whatever object is tagged.
    ''' </summary>
    Public Sub SetPresName(ByVal oPresSlideShape As Object, Optional ByVal bDelete As Boolean = False)
        'This procedure stores the Presentation Name For the last time numbers or delete was done On a shape, slide Or Presentation object
        With CType(oPresSlideShape.Tags, PowerPoint.Tags)
            If Not bDelete Then
                .Add(PrideLinPresNameTag, PowerPointApp.ActivePresentation.Name)

            Else
                .Add(PrideLinPresNameTag, "")
            End If
        End With

    End Sub

End Class

End Namespace
