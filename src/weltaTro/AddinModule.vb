' A PowerPoint add-in module built on Add-in Express that checks a CryptoLicensing license before
' opening its numbering tool, then writes, recolours and repositions tagged number shapes across
' the active presentation's slides. LaunchNumberBurnerForm is the entry point: it picks the
' license source from a registry value, checks that an editable presentation is open, refreshes
' the shared NumberParms through AppInit, and opens either the duplicate-slide report or the
' NumberBurnerNewR2 dialog modally over PowerPoint's window. The slide-walking methods share one
' pattern: take the active presentation, step through Slides (and Shapes) by 1-based index, and
' release the COM objects they fetch in nested Finally blocks, so references to PowerPoint objects
' are dropped promptly. NumberParms is the shared state: AppInit fills it, and the walking methods
' overwrite its colour or length before applying it.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.PowerPoint

Imports System.Drawing
Imports System.Runtime.InteropServices

Imports AddinExpress.MSO
Imports Microsoft.Win32
Imports System.Windows.Forms

Imports LogicNP.CryptoLicensing

Namespace weltaTro
<ProgId("weltaTro.AddinModule"), Guid("13D725B5-79E9-4DD8-A833-A66E542FAEAD")> _
Partial Public Class AddinModule
    Inherits ADXAddinModule

    ''' <summary>
    ''' Shape formatting shared by the numbering methods. AppInit replaces it on every launch.
    ''' AddNewNumbers, UpdateSlideNumbers and RecolorSlideNumbers overwrite its FontColor, and
    ''' UpdateSlideNumbers its NumberLength, before use, so any other values carry over between
    ''' calls.
    ''' </summary>
    Public NumberParms As ShapeParams
    ''' <summary>
    ''' Kept across launches so the same dialog instance is reused; LaunchNumberBurnerForm replaces
    ''' it only when it is Nothing or has been disposed.
    ''' </summary>
    Public frmbt_NumberBurner As NumberBurnerNewR2

    Private _components As System.ComponentModel.IContainer

    Friend WithEvents AdxRibbonGroup1 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonButton1 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonHelp As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonAbout As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents AdxRibbonGallery1 As AddinExpress.MSO.ADXRibbonGallery
    Friend WithEvents AdxRibbonItem5 As AddinExpress.MSO.ADXRibbonItem
    Friend WithEvents AdxRibbonItem6 As AddinExpress.MSO.ADXRibbonItem
    Friend WithEvents AdxRibbonItem1 As AddinExpress.MSO.ADXRibbonItem
    Friend WithEvents AdxRibbonItem2 As AddinExpress.MSO.ADXRibbonItem
    Friend WithEvents AdxRibbonSeparator1 As AddinExpress.MSO.ADXRibbonSeparator

#Region " Add-in Express automatic code"

    ' Required by Add-in Express - do not modify
    ' the methods within this region

    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        ' Created lazily on the first request, so every later call returns the same container.
        If _components Is Nothing Then
            _components = New System.ComponentModel.Container
        End If

        Return _components

    End Function

    ''' <summary>
    ''' Called during COM registration, for example by regasm, to pass registration of this add-in
    ''' type to Add-in Express; AddinUnregister mirrors it on removal.
    ''' </summary>
    <ComRegisterFunction()> _
    Public Shared Sub AddinRegister(ByVal t As Type)
        ADXAddinModule.ADXRegister(t)
    End Sub

    <ComUnregisterFunction()> _
    Public Shared Sub AddinUnregister(ByVal t As Type)
        ADXAddinModule.ADXUnregister(t)
    End Sub

    Public Overrides Sub UninstallControls()
        MyBase.UninstallControls()
    End Sub

#End Region

    ''' <summary>
    ''' Shadows the base property to return the running module already typed; DirectCast throws
    ''' InvalidCastException if the base instance is some other module type.
    ''' </summary>
    Public Shared Shadows ReadOnly Property CurrentInstance() As AddinModule
        Get
            Return DirectCast(ADXAddinModule.CurrentInstance, AddinModule)
        End Get
    End Property

    ''' <summary>
    ''' Casts the Add-in Express host object on each access; the methods below take Presentations
    ''' and ActivePresentation from it and release what they fetch.
    ''' </summary>
    Public ReadOnly Property PowerPointApp As PowerPoint._Application
        Get
            Return CType(HostApplication, PowerPoint._Application)
        End Get
    End Property

    ''' <summary>
    ''' Must run before the numbering methods read NumberParms; LaunchNumberBurnerForm calls it each
    ''' time the tool opens, after the presentation checks pass.
    ''' </summary>
    Public Sub AppInit()
        NumberParms = GetShapeParams()
    End Sub

    Public Sub LaunchNumberBurnerForm()

        Dim VersionNumber As String
        Dim userName As String

        VersionNumber = "<CryptoLicensing validation key>"
        userName = String.Empty

        ' The key is opened read-only. Any exception while opening it is swallowed and leaves
        ' Nothing, which is handled the same as a missing key.
        Dim FinalSlidesInfo As Microsoft.Win32.RegistryKey = Nothing

        Try
            FinalSlidesInfo = Registry.CurrentUser.OpenSubKey("SOFTWARE\Final_Slides", False)
        Catch ex As Exception
        End Try

        If FinalSlidesInfo IsNot Nothing Then
            Dim lRegistryKeyInfo = New List(Of String)(FinalSlidesInfo.GetValueNames())
            If lRegistryKeyInfo IsNot Nothing AndAlso lRegistryKeyInfo.Count > 0 Then
                ' Only a value with this name that is stored as Binary selects registry license
                ' storage; a value of any other kind, or no value, leaves userName empty.
                If lRegistryKeyInfo.IndexOf(NB_SERIAL_NAME) >= 0 Then
                    If FinalSlidesInfo.GetValueKind(NB_SERIAL_NAME) = RegistryValueKind.Binary Then
                        userName = "<user name>"
                    End If
                End If
            End If

            ' Close and Dispose run only in this branch, because only here was a key actually
            ' opened.
            FinalSlidesInfo.Close()
            FinalSlidesInfo.Dispose()
        End If

        Dim myLicense As LogicNP.CryptoLicensing.CryptoLicense = Nothing

        ' An empty userName builds the license from the product code. Otherwise the license is
        ' kept in registry storage and needs Load before its Status reflects what is stored.
        If String.IsNullOrEmpty(userName) Then
            myLicense = New CryptoLicense(NB_PRODUCT_ICODE, VersionNumber)
        Else
            myLicense = New CryptoLicense(LicenseStorageMode.ToRegistry, "<license storage path>", VersionNumber)
            myLicense.Load()
        End If

        ' Any status other than Valid skips the tool entirely and falls through to disable the
        ' ribbon button and gallery.
        If (myLicense.Status = LicenseStatus.Valid) Then

            Dim lPresentations As PowerPoint.Presentations = PowerPointApp.Presentations
            Try
                ' Returning inside the Try still runs the Finally, so the Presentations collection
                ' is released on this early exit too.
                If lPresentations.Count < 1 Then MsgBox("You must have an open presentation to use this tool.", vbInformation, "bt_Slide Numbers") : Return

                Dim lPresentation As PowerPoint.Presentation = PowerPointApp.ActivePresentation
                Try
                    ' A read-only presentation stops the tool; both Finally blocks release their
                    ' COM objects as the Return leaves them.
                    If lPresentation.ReadOnly = Microsoft.Office.Core.MsoTriState.msoTrue Then
                        MsgBox("You are currently in View Read Only mode." + vbCr + "Please slide into edit mode before using bt_Slide Numbers.", vbInformation, "bt_Slide Numbers NOT RUNNING")
                        Return
                    End If
                Finally
                    If lPresentation IsNot Nothing Then Marshal.ReleaseComObject(lPresentation)
                End Try
            Finally
                If lPresentations IsNot Nothing Then Marshal.ReleaseComObject(lPresentations)
            End Try

            ' Reloads NumberParms so that the dialog and the numbering methods start from the
            ' current stored settings.
            AppInit()

            If frmbt_NumberBurner Is Nothing Then
                frmbt_NumberBurner = New NumberBurnerNewR2()
            End If

            ' A disposed form cannot be shown again, so a fresh dialog is built in its place.
            If frmbt_NumberBurner.IsDisposed Then
                frmbt_NumberBurner = New NumberBurnerNewR2()
            End If

            ' check for duplicated slides if option is set
            Dim duplicates As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)()
            ' The dictionary starts empty, so with the option off the duplicate branch below is
            ' skipped and the number dialog opens.
            If Settings.CheckDuplicatesOnStart Then
                duplicates = FindDuplicates()
            End If

            ' load duplicates, if any
            If duplicates.Count > 0 Then
                ' When duplicates exist, only the duplicate report is shown, and the method
                ' returns without opening the numbering dialog.
                Dim frm = New FormDuplicates()
                frm.FillTree(duplicates)
                ' Wrapping PowerPoint's window handle makes the dialog modal and owned by the
                ' PowerPoint window.
                Dim wrapper As New WindowWrapper(PowerPointApp.HWND)
                frm.ShowDialog(wrapper)
                Return
            End If

            ' Show the settings dialog
            Dim frmwrapper As New WindowWrapper(PowerPointApp.HWND)
            frmbt_NumberBurner.ShowDialog(frmwrapper)
            Return
        End If

        ' Reached only when the license is not valid; these controls stay disabled until something
        ' re-enables them.
        AdxRibbonButton1.Enabled = False
        AdxRibbonGallery1.Enabled = False

    End Sub

    ''' <summary>
    ''' Numbers every slide from the first, counting on from the stored high number whether or not a
    ''' slide already has a number. With a high number of 5 and three slides, the slides get 6, 7
    ''' and 8.
    ''' </summary>
    Public Sub AddNewNumbers()

        Dim lPresentation As PowerPoint.Presentation = PowerPointApp.ActivePresentation
        Try
            With lPresentation
                Dim lStartNumber As Long = GetHighNumber() + 1
                ' NumberLength is not refreshed here, so it keeps whatever AppInit or
                ' UpdateSlideNumbers last set.
                Dim lPrefix As String = PrefixSubstitutions(GetNumberPrefix)
                Dim lSufix As String = PrefixSubstitutions(GetNumberSuffix)

                NumberParms.FontColor = GetNumberColor()

                Dim lSlides As PowerPoint.Slides = .Slides
                Try
                    ' PowerPoint collections are 1-based, so the loop runs from 1 to Count; with
                    ' no slides the body never runs.
                    For lSlide As Integer = 1 To lSlides.Count
                        Dim fromSlide As PowerPoint.Slide = lSlides(lSlide)
                        Try
                            AddSlideNumber(fromSlide, lPrefix, lStartNumber, lSufix)
                            lStartNumber += 1
                        Finally
                            ' Each slide is released as soon as it is numbered, even when
                            ' AddSlideNumber throws; the exception then propagates after the outer
                            ' Finally blocks release the collection and presentation.
                            If fromSlide IsNot Nothing Then Marshal.ReleaseComObject(fromSlide)
                        End Try
                    Next
                Finally
                    If lSlides IsNot Nothing Then Marshal.ReleaseComObject(lSlides)
                End Try
            End With
        Finally
            If lPresentation IsNot Nothing Then Marshal.ReleaseComObject(lPresentation)
        End Try
    End Sub

    ''' <summary>
    ''' Adds numbers only to slides that lack a number shape and leaves existing numbers unchanged.
    ''' </summary>
    Public Sub UpdateSlideNumbers()

        Dim lPresentation As PowerPoint.Presentation = PowerPointApp.ActivePresentation
        Try
            With lPresentation

                ' The stored high number is the next free one (AddSlideNumber keeps one past the
                ' number it used), and the counter advances only on numbers added here: with a
                ' high number of 6 and slides 6 and 7 unnumbered, they get 6 and 7.
                Dim lStartNumber As Long = GetHighNumber()

                ' Prefix and suffix pass through PrefixSubstitutions, as in AddNewNumbers.
                Dim lPrefix As String = PrefixSubstitutions(GetNumberPrefix())

                Dim lSuffix As String = PrefixSubstitutions(GetNumberSuffix())

                ' Unlike AddNewNumbers, both the length and the colour are reloaded before
                ' numbering.
                NumberParms.NumberLength = GetNumberLenght()
                NumberParms.FontColor = GetNumberColor()

                Dim lSlides As PowerPoint.Slides = .Slides
                Try
                    For lSlide As Integer = 1 To lSlides.Count
                        Dim currentSlide As PowerPoint.Slide = lSlides(lSlide)
                        Try
                            ' A slide counts as numbered when ShapeTaggedWith finds a shape whose
                            ' TAG_TYPE tag equals TAG_TYPE_NUMBER.
                            Dim lSlideNumberShape As PowerPoint.Shape = ShapeTaggedWith(currentSlide, TAG_TYPE, TAG_TYPE_NUMBER)
                            If IsNothing(lSlideNumberShape) Then
                                AddSlideNumber(currentSlide, lPrefix, lStartNumber, lSuffix)
                                lStartNumber += 1
                            End If
                        Finally
                            If currentSlide IsNot Nothing Then Marshal.ReleaseComObject(currentSlide)
                        End Try
                    Next
                Finally
                    If lSlides IsNot Nothing Then Marshal.ReleaseComObject(lSlides)
                End Try
            End With
        Finally
            If lPresentation IsNot Nothing Then Marshal.ReleaseComObject(lPresentation)
        End Try

    End Sub

    ''' <summary>
    ''' With the default of -1 no shape passes the colour test, so nothing is recoloured. Only
    ''' number shapes whose font colour compares equal to lPreviousColor get NumberParms applied,
    ''' with the stored colour.
    ''' </summary>
    Public Sub RecolorSlideNumbers(Optional ByVal lPreviousColor As Integer = -1)

        ' Start with the color
        Dim lCurrentTextboxColor As Long = GetNumberColor()

        ' The stored colour is read once, before the slides are walked, so every matching shape
        ' receives the same value.
        Dim lPresentation As PowerPoint.Presentation = PowerPointApp.ActivePresentation
        Try
            With lPresentation

                Dim lSlides As PowerPoint.Slides = .Slides
                Try
                    For lSlide As Integer = 1 To lSlides.Count
                        Dim currentSlide As PowerPoint.Slide = lSlides(lSlide)
                        Try
                            Dim lShapes As PowerPoint.Shapes = currentSlide.Shapes
                            Try
                                For sh As Integer = 1 To lShapes.Count
                                    Dim CurrentShape As PowerPoint.Shape = lShapes(sh)
                                    Try

                                        ' Find Number shape
                                        If CurrentShape.Tags(TAG_TYPE) = TAG_TYPE_NUMBER Then

                                            ' A number shape without a height tag is skipped.
                                            If CurrentShape.Tags(TAG_TEXTBOX_HEIGHT).Length <= 0 Then
                                                ' Continue For inside the Try still runs the
                                                ' Finally, so the skipped shape is released before
                                                ' the next one is fetched.
                                                Continue For
                                            End If

                                            ' Does the Number have the previous color?
                                            If lPreviousColor > -1 _
                                                AndAlso CurrentShape.TextFrame.TextRange.Font.Color.RGB = (ColorTranslator.FromOle(lPreviousColor).ToArgb And &HFFFFFFL) Then

                                                ' The old colour is converted from OLE form to a
                                                ' Color and masked to its low 24 bits before it is
                                                ' compared with the font's RGB. For example,
                                                ' lPreviousColor = &HFF gives pure red, ToArgb gives
                                                ' &HFFFF0000, and the mask leaves &HFF0000.
                                                If NumberParms IsNot Nothing Then
                                                    NumberParms.FontColor = lCurrentTextboxColor
                                                    ' Only FontColor is changed before ApplyParams, so
                                                    ' the shape also receives whatever other formatting
                                                    ' NumberParms holds at this point.
                                                    NumberParms.ApplyParams(CurrentShape)
                                                End If

                                            End If
                                        End If

                                    Finally
                                        If CurrentShape IsNot Nothing Then Marshal.ReleaseComObject(CurrentShape)
                                    End Try
                                Next
                            Finally
                                If lShapes IsNot Nothing Then Marshal.ReleaseComObject(lShapes)
                            End Try
                        Finally
                            If currentSlide IsNot Nothing Then Marshal.ReleaseComObject(currentSlide)
                        End Try
                    Next
                Finally
                    If lSlides IsNot Nothing Then Marshal.ReleaseComObject(lSlides)
                End Try
            End With
        Finally
            If lPresentation IsNot Nothing Then Marshal.ReleaseComObject(lPresentation)
        End Try

    End Sub

    ''' <summary>
    ''' Moves and resizes every number shape that has a height tag to the box stored in NumberParms.
    ''' It reads NumberParms without a Nothing check, so AppInit must have run first.
    ''' </summary>
    Public Sub ReAlignSlides()

        Dim lPresentation As PowerPoint.Presentation = PowerPointApp.ActivePresentation
        Try
            With lPresentation

                Dim lSlides As PowerPoint.Slides = .Slides
                Try
                    For lSlide As Integer = 1 To lSlides.Count
                        Dim currentSlide As PowerPoint.Slide = lSlides(lSlide)
                        Try
                            Dim lShapes As PowerPoint.Shapes = currentSlide.Shapes
                            Try
                                For sh As Integer = 1 To lShapes.Count
                                    Dim CurrentShape As PowerPoint.Shape = lShapes(sh)
                                    Try
                                        ' The Tags object is fetched once and released in its own
                                        ' Finally; the Continue For below still runs both Finally
                                        ' blocks.
                                        Dim ShapeTags As PowerPoint.Tags = CurrentShape.Tags
                                        Try

                                            ' Find Number shape
                                            If ShapeTags(TAG_TYPE) = TAG_TYPE_NUMBER Then

                                                ' Is TextboxHeight set?
                                                If ShapeTags(TAG_TEXTBOX_HEIGHT).Length = 0 Then Continue For

                                                ' Set Textbox height
                                                CurrentShape.Top = NumberParms.TextBoxTop
StretchBottom:
                                                CurrentShape.Height = NumberParms.TextBoxHeight
StrechRight:
                                                CurrentShape.Left = NumberParms.TextBoxLeft
                                                CurrentShape.Width = NumberParms.TextBoxWidth

                                            End If
                                        Finally
                                            If ShapeTags IsNot Nothing Then Marshal.ReleaseComObject(ShapeTags)
                                        End Try
                                    Finally
                                        If CurrentShape IsNot Nothing Then Marshal.ReleaseComObject(CurrentShape)
                                    End Try
                                Next
                            Finally
                                If lShapes IsNot Nothing Then Marshal.ReleaseComObject(lShapes)
                            End Try
                        Finally
                            If currentSlide IsNot Nothing Then Marshal.ReleaseComObject(currentSlide)
                        End Try
                    Next
                Finally
                    If lSlides IsNot Nothing Then Marshal.ReleaseComObject(lSlides)
                End Try
            End With
        Finally
            If lPresentation IsNot Nothing Then Marshal.ReleaseComObject(lPresentation)
        End Try

    End Sub

    ''' <summary>
    ''' Converts at 72 points per inch, the unit PowerPoint uses for positions and sizes; for
    ''' example, 1.5 inches gives 108 points.
    ''' </summary>
    Public Function InchesToPoint(inches As Single) As Single

        Return 72 * inches

    End Function

End Class
End Namespace
