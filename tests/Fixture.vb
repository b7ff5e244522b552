Imports System.Reflection
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared set-up for the tests: a presentation in the PowerPoint stand-in with the add-in loaded
''' as the host loads it, and an answerer for the modal message boxes.
''' </summary>
Public Module Fixture

    ''' <summary>Makes a presentation of the given slides and loads the add-in module on it.</summary>
    Public Function LoadAddin(ByVal slides As Integer) As weltaTro.AddinModule
        Dim app As New PowerPoint.Application()
        Dim pres As PowerPoint.Presentation = app.Presentations.Add()
        For i As Integer = 1 To slides
            pres.Slides.Add(i)
        Next
        Dim addin As New weltaTro.AddinModule()
        addin.HostApplication = app
        addin.RaiseAddinStartupComplete()
        Return addin
    End Function

    ''' <summary>The number text of each slide, "" where a slide has none.</summary>
    Public Function NumberTexts(ByVal addin As weltaTro.AddinModule) As String()
        Dim result As New List(Of String)
        Dim slides As PowerPoint.Slides = addin.PowerPointApp.ActivePresentation.Slides
        For i As Integer = 1 To slides.Count
            Dim shape As PowerPoint.Shape = addin.GetNumberShape(slides(i))
            result.Add(If(shape Is Nothing, "", shape.TextFrame.TextRange.Text))
        Next
        Return result.ToArray()
    End Function

    ''' <summary>
    ''' Runs the action, answering every message box it opens with the given result; returns the
    ''' texts of the message boxes that were shown.
    ''' </summary>
    Public Function Answering(ByVal answer As DialogResult, ByVal action As Action) As List(Of String)
        Dim shown As New List(Of String)
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If form.GetType().Name = "MessageBoxForm" Then
                        Dim field As FieldInfo = form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        shown.Add(CStr(field.GetValue(form)))
                        form.DialogResult = answer
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return shown
    End Function

End Module
