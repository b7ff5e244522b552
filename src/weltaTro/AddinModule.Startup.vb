Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports LogicNP.CryptoLicensing
Imports Microsoft.Win32

Namespace weltaTro
Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' WithEvents field for the ribbon tab; InitializeComponent creates it and adds the group that
    ''' holds the main button, gallery, help and about controls.
    ''' </summary>
    Private WithEvents AdxRibbonTab1 As AddinExpress.MSO.ADXRibbonTab

    ''' <summary>
    ''' Runs on AddinStartupComplete so the ribbon controls it disables already exist.
    ''' </summary>
    Private Sub OnLicenseCheck(ByVal sender As Object, ByVal e As EventArgs) Handles Me.AddinStartupComplete
        ' locInfo is passed as the second argument to both CryptoLicense constructors below.
        Dim locInfo As String
        Dim path As String
        Dim key As RegistryKey
        Dim license As CryptoLicense
        Dim locKeyNames As List(Of String)

        locInfo = "0000000000000000"
        ' path starts empty, and whether it is empty decides which CryptoLicense constructor is
        ' used.
        path = String.Empty
        key = Nothing
        ' Any registry failure is swallowed, so key stays Nothing and the licence is built without
        ' registry data.
        Try
            ' The key is opened read-only (False), so it is only queried.
            key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("", False)
        Catch exc As Exception
        End Try

        If Not key Is Nothing Then
            ' The value names are copied into a list so IndexOf can test whether the named value
            ' exists.
            locKeyNames = New List(Of String)(key.GetValueNames())
            If Not locKeyNames Is Nothing Then
                If locKeyNames.Count > 0 Then
                    If locKeyNames.IndexOf("") >= 0 Then
                        ' Only a Binary value is accepted as stored licence data.
                        If key.GetValueKind("") = Microsoft.Win32.RegistryValueKind.Binary Then
                            path = ""
                        End If
                    End If
                End If
            End If
            ' The registry handle is released once the value names have been checked, before the
            ' licence is built.
            key.Close()
            key.Dispose()
        End If

        license = Nothing
        ' With no path, the licence is built from the constants alone and Load is never called.
        If String.IsNullOrEmpty(path) Then
            license = New CryptoLicense("", locInfo)
        Else
            ' Load is called right after construction, so it runs before Status is read below.
            license = New CryptoLicense(LicenseStorageMode.ToRegistry, "", locInfo)
            license.Load()
        End If

        ' Only the main button and the gallery are disabled when the status is not Valid; help and
        ' about stay usable.
        If license.Status <> LicenseStatus.Valid Then
            Me.AdxRibbonButton1.Enabled = False
            Me.AdxRibbonGallery1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' AddinModule class constructor
    ''' </summary>
    <DebuggerNonUserCode()> _
    Public Sub New()
        ' The base ADXAddinModule constructor runs first, then visual styles and
        ' InitializeComponent.
        MyBase.New()
        ' Visual styles must be enabled before InitializeComponent creates any controls.
        Application.EnableVisualStyles()
        InitializeComponent()
    End Sub

        ''' <summary>
        '''  Required by the Visual Studio Add-in Template. Don't remove or modify it.
        '''  <param name="disposing">If true, disposes all resources used by the component.</param>
        ''' </summary>
    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' _components is Nothing until InitializeComponent runs; when disposing is False, as
            ' from a finalizer, the managed components are left alone.
            If (disposing AndAlso (Me._components IsNot Nothing)) Then
                Me._components.Dispose()
            End If
        Finally
            ' Base disposal runs in every case, after the components container has been handled.
            MyBase.Dispose(disposing)
        End Try
    End Sub

        ''' <summary>
        '''  Required by the Visual Studio Add-in Template. Don't remove or modify it.
        '''  this method contains all the registration information required for Add-in Express.
        ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New Container
        Dim resources As ComponentResourceManager = New ComponentResourceManager(GetType(AddinModule))
        Me.AdxRibbonTab1 = New AddinExpress.MSO.ADXRibbonTab(Me._components)
        Me.AdxRibbonGroup1 = New AddinExpress.MSO.ADXRibbonGroup(Me._components)
        Me.AdxRibbonButton1 = New AddinExpress.MSO.ADXRibbonButton(Me._components)
        Me.AdxRibbonSeparator1 = New AddinExpress.MSO.ADXRibbonSeparator(Me._components)
        Me.AdxRibbonGallery1 = New AddinExpress.MSO.ADXRibbonGallery(Me._components)
        Me.AdxRibbonItem5 = New AddinExpress.MSO.ADXRibbonItem(Me._components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me._components)
        Me.AdxRibbonItem6 = New AddinExpress.MSO.ADXRibbonItem(Me._components)
        Me.AdxRibbonItem1 = New AddinExpress.MSO.ADXRibbonItem(Me._components)
        Me.AdxRibbonItem2 = New AddinExpress.MSO.ADXRibbonItem(Me._components)
        Me.AdxRibbonButtonHelp = New AddinExpress.MSO.ADXRibbonButton(Me._components)
        Me.AdxRibbonButtonAbout = New AddinExpress.MSO.ADXRibbonButton(Me._components)
        ' 
        ' AdxRibbonTab1
        ' 
        Me.AdxRibbonTab1.Caption = ""
        Me.AdxRibbonTab1.Controls.Add(Me.AdxRibbonGroup1)
        Me.AdxRibbonTab1.Id = ""
        Me.AdxRibbonTab1.Ribbons = AddinExpress.MSO.ADXRibbons.msrPowerPointPresentation
        ' 
        ' AdxRibbonGroup1
        ' 
        Me.AdxRibbonGroup1.Caption = "AdxRibbonGroup1"
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButton1)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonSeparator1)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonGallery1)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButtonHelp)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButtonAbout)
        Me.AdxRibbonGroup1.Id = ""
        Me.AdxRibbonGroup1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup1.Ribbons = AddinExpress.MSO.ADXRibbons.msrPowerPointPresentation
        ' 
        ' AdxRibbonButton1
        ' 
        Me.AdxRibbonButton1.Caption = "AdxRibbonButton1"
        Me.AdxRibbonButton1.Glyph = GetDefaultGlyph()
        Me.AdxRibbonButton1.Id = ""
        Me.AdxRibbonButton1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton1.Ribbons = AddinExpress.MSO.ADXRibbons.msrPowerPointPresentation
        Me.AdxRibbonButton1.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        ' 
        ' AdxRibbonSeparator1
        ' 
        Me.AdxRibbonSeparator1.Id = ""
        Me.AdxRibbonSeparator1.Ribbons = AddinExpress.MSO.ADXRibbons.msrPowerPointPresentation
        ' 
        ' AdxRibbonGallery1
        ' 
        Me.AdxRibbonGallery1.Caption = ""
        Me.AdxRibbonGallery1.Glyph = GetDropDownGlyph()
        Me.AdxRibbonGallery1.Id = ""
        Me.AdxRibbonGallery1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGallery1.Items.Add(Me.AdxRibbonItem5)
        Me.AdxRibbonGallery1.Items.Add(Me.AdxRibbonItem6)
        Me.AdxRibbonGallery1.Items.Add(Me.AdxRibbonItem1)
        Me.AdxRibbonGallery1.Items.Add(Me.AdxRibbonItem2)
        Me.AdxRibbonGallery1.Ribbons = AddinExpress.MSO.ADXRibbons.msrPowerPointPresentation
        Me.AdxRibbonGallery1.Rows = 4
        ' 
        ' AdxRibbonItem5
        ' 
        Me.AdxRibbonItem5.Caption = ""
        Me.AdxRibbonItem5.Id = ""
        Me.AdxRibbonItem5.Image = 0
        Me.AdxRibbonItem5.ImageList = Me.ImageList1
        Me.AdxRibbonItem5.ImageTransparentColor = System.Drawing.Color.Transparent
        ' 
        ' ImageList1
        ' 
        Me.ImageList1.ImageStream = CType(resources.GetObject(""), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        ' 
        ' AdxRibbonItem6
        ' 
        Me.AdxRibbonItem6.Caption = ""
        Me.AdxRibbonItem6.Id = ""
        Me.AdxRibbonItem6.Image = 1
        Me.AdxRibbonItem6.ImageList = Me.ImageList1
        Me.AdxRibbonItem6.ImageTransparentColor = System.Drawing.Color.Transparent
        ' 
        ' AdxRibbonItem1
        ' 
        Me.AdxRibbonItem1.Caption = ""
        Me.AdxRibbonItem1.Id = ""
        Me.AdxRibbonItem1.Image = 2
        Me.AdxRibbonItem1.ImageList = Me.ImageList1
        Me.AdxRibbonItem1.ImageTransparentColor = System.Drawing.Color.Transparent
        ' 
        ' AdxRibbonItem2
        ' 
        Me.AdxRibbonItem2.Caption = ""
        Me.AdxRibbonItem2.Id = ""
        Me.AdxRibbonItem2.Image = 3
        Me.AdxRibbonItem2.ImageList = Me.ImageList1
        Me.AdxRibbonItem2.ImageTransparentColor = System.Drawing.Color.Transparent
        ' 
        ' AdxRibbonButtonHelp
        ' 
        Me.AdxRibbonButtonHelp.Caption = "Support"
        Me.AdxRibbonButtonHelp.Glyph = GetHelpGlyph()
        Me.AdxRibbonButtonHelp.Id = "TorretroServicePackHelp"
        Me.AdxRibbonButtonHelp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonHelp.Ribbons = AddinExpress.MSO.ADXRibbons.msrPowerPointPresentation
        ' 
        ' AdxRibbonButtonAbout
        ' 
        Me.AdxRibbonButtonAbout.Caption = ""
        Me.AdxRibbonButtonAbout.Glyph = GetAboutGlyph()
        Me.AdxRibbonButtonAbout.Id = ""
        Me.AdxRibbonButtonAbout.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonAbout.Ribbons = AddinExpress.MSO.ADXRibbons.msrPowerPointPresentation
        ' 
        ' AddinModule
        ' 
        Me.AddinName = ""
        Me.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaPowerPoint
    End Sub
End Class
End Namespace
