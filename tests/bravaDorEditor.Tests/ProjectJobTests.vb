Imports bravaDorEditor

Public Class ProjectJobTests
    Inherits EditorTest

    <Fact>
    Public Sub NewProjectCopiesTheTemplateRegistersAndOpensIt()
        ' The project name "Shop/One" becomes the folder "ShopOne": the slash is dropped from the
        ' folder name. The name itself, as kept in gsProjectName and projects.xml, still contains
        ' it.
        Dim sProject As String = sCreateProject("Shop/One")
        Assert.Equal("ShopOne", Path.GetFileName(sProject))
        Assert.True(File.Exists(Path.Combine(sProject, "Xml", "settings.xml")))
        Assert.Equal("Shop/One", gsProjectName)
        Assert.Equal("settings", goSettingsXML.DocumentElement.Name)
        Dim oProjects As New XmlDocument
        oProjects.Load(gsLivePath & "projects.xml")
        Assert.NotNull(oProjects.SelectSingleNode("projects/project[name='Shop/One']/directory"))

        Dim sSecond As String = sNewProjectFolder()
        ' "Shop: North/2" loses its colon and slash, giving the folder "Shop North2". Creating it
        ' a second time in the same parent yields "Shop North21", with 1 appended to the taken
        ' name.
        Assert.True(bCreateNewProject("Shop: North/2", sSecond, frmNewProject.enumMode.newProject))
        Assert.True(bCreateNewProject("Shop: North/2", sSecond, frmNewProject.enumMode.newProject))
        ' Backslashes are turned into slashes first, so GetFileName finds the last folder even
        ' where "\" is not a path separator.
        Assert.Equal("Shop North21", Path.GetFileName(gsProjectDir.Replace("\", "/")))
    End Sub

    <Fact>
    Public Sub SavedProjectOpensWithWhatWasSaved()
        Dim sProject As String = sCreateProject("Saved")
        goSettingsXML.SelectSingleNode("settings/showPrice").InnerText = "true"
        goLanguagesXML.SelectSingleNode("languages/language[@locale='en-us']/price/price").InnerText = "499"
        goProductDataXML.LoadXml("<productData><product><SKU>A1</SKU></product></productData>")
        Assert.True(bSaveProject())

        ' Settings and product data are emptied in memory, so the values asserted after
        ' bOpenProject must have been read from the files bSaveProject wrote.
        goSettingsXML.LoadXml("<settings/>")
        goProductDataXML.LoadXml("<productData/>")
        Assert.True(bOpenProject("Saved", sProject))
        Assert.Equal("true", goSettingsXML.SelectSingleNode("settings/showPrice").InnerText)
        Assert.Equal("499", goLanguagesXML.SelectSingleNode("languages/language[@locale='en-us']/price/price").InnerText)
        Assert.Equal("A1", goProductDataXML.SelectSingleNode("productData/product/SKU").InnerText)
    End Sub

    <Fact>
    Public Sub SaveAsCopiesTheSavedProjectRegistersAndOpensTheCopy()
        Dim sOriginal As String = sCreateProject("Original")
        ' The colour is changed and saved before the save-as, so the 123456 found in the copy
        ' shows the copy was made from the saved project.
        goSettingsXML.SelectSingleNode("settings/storeLogoBaseColour").InnerText = "123456"
        Assert.True(bSaveProject())
        Dim sFolder As String = sNewProjectFolder()
        Assert.True(bCreateNewProject("Copy", sFolder, frmNewProject.enumMode.saveAs))
        ' Save-as places the copy in a folder named after the project inside the chosen folder.
        ' gsProjectDir is compared with its backslashes turned into slashes, which matches
        ' Path.Combine where the separator is "/".
        Assert.Equal(Path.Combine(sFolder, "Copy"), gsProjectDir.Replace("\", "/"))
        Assert.Equal("123456", goSettingsXML.SelectSingleNode("settings/storeLogoBaseColour").InnerText)
        ' The original project's folder must still exist after the copy is opened.
        Assert.True(Directory.Exists(sOriginal))
        Assert.NotNull(goProjectXML.SelectSingleNode("projects/project[name='Copy']"))
    End Sub

    <Fact>
    Public Sub ProjectListLinksOpenTheirProject()
        Dim sProject As String = sCreateProject("Listed")
        Dim sHtml As String = ""
        bGetProjectList(sHtml)
        Dim oLink As XmlNode = XDocumentLink(sHtml, "Listed")
        Assert.True(bOpenProject(oLink.InnerText, "file:///" & oLink.Attributes("href").Value))
        Assert.Equal("Listed", gsProjectName)
    End Sub

    ''' <summary>
    ''' The HTML from bGetProjectList is parsed with XmlDocument, so it must be well-formed XML. The
    ''' XPath picks the first anchor whose whole text equals sName.
    ''' </summary>
    Private Function XDocumentLink(ByVal sHtml As String, ByVal sName As String) As XmlNode
        Dim oHtml As New XmlDocument
        oHtml.LoadXml(sHtml)
        Return oHtml.SelectSingleNode("//a[.='" & sName & "']")
    End Function

    <Fact>
    Public Sub ExportClearsTheMainWindowsUnsavedFlagWhenItSaves()
        sCreateProject("Exported")
        Dim oMain As New frmMain
        oMain.Show()
        ' The unsaved flag is raised on a main window of the test's own, and the export form is
        ' made its MDI child. This lets the export reach this window to clear the flag.
        oMain.bIsDirty = True
        Dim oExport As New frmExport With {.MdiParent = oMain}
        oExport.Show()
        ' Every dialog during the export is answered Yes. The assert further on requires exactly
        ' two entries to come back from lstAnswer.
        Dim lstTexts As List(Of String) = lstAnswer(DialogResult.Yes, Sub() oExport.btnExport.PerformClick())
        Assert.False(oMain.bIsDirty)
        Assert.Equal(2, lstTexts.Count)
        oMain.Dispose()
    End Sub

    <Fact>
    Public Sub ExportWritesTheDistributionFolder()
        sCreateProject("Distributed")
        ' de-de is created by copying en-us.xml and then rewriting its locale, so the reopened
        ' project has two languages to choose from.
        File.Copy(Path.Combine(gsProjectDir, "Xml", "language", "en-us.xml"), Path.Combine(gsProjectDir, "Xml", "language", "de-de.xml"))
        File.WriteAllText(Path.Combine(gsProjectDir, "Xml", "language", "de-de.xml"), File.ReadAllText(Path.Combine(gsProjectDir, "Xml", "language", "de-de.xml")).Replace("en-us", "de-de"))
        Assert.True(bOpenProject("Distributed", gsProjectDir))
        Dim sDestination As String = Path.Combine(sNewProjectFolder(), "dist")
        ' MultiExtended allows several selections, but only the German pair is selected. The
        ' export should therefore write de-de alone.
        Dim lstLanguages As New ListBox With {.SelectionMode = SelectionMode.MultiExtended}
        Dim oGerman As New valueDescriptionPair("de-de", "Deutsch")
        lstLanguages.Items.AddRange({oGerman, New valueDescriptionPair("en-us", "English")})
        lstLanguages.SelectedItems.Add(oGerman)
        Assert.True(bExportProject(sDestination, lstLanguages))
        Assert.True(File.Exists(Path.Combine(sDestination, "Content", "Assets", "hardwareDetectionEngine", "DetectionEngine.exe")))
        Assert.True(File.Exists(Path.Combine(sDestination, "Content", "Assets", "editorAssets", "helpMain.html")))
        Assert.True(File.Exists(Path.Combine(sDestination, "Content", "Assets", "xml", "language", "de-de.xml")))
        ' With only de-de selected, Setup.ini must name Content\1031.mst as its product file.
        Assert.Contains("ProductFile=Content\1031.mst", File.ReadAllText(Path.Combine(sDestination, "Setup.ini")))
    End Sub

End Class
