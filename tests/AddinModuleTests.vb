Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Public Class AddinModuleTests

    <Fact>
    Public Sub StartupBuildsRibbonAndLicenceCheckDisablesNumbering()
        Dim addin = LoadAddin(3)
        Assert.Equal(4, addin.AdxRibbonGallery1.Items.Count)
        Assert.False(addin.AdxRibbonButton1.Enabled)
        Assert.False(addin.AdxRibbonGallery1.Enabled)
        Assert.True(addin.AdxRibbonButtonAbout.Enabled)
    End Sub

End Class
