Imports bravaDorEditor

''' <summary>
''' Covers three data paths: importing a version 1 export folder into an open project, exporting the
''' in-memory product data to a folder, and the maintenance upload that replaces the live product
''' data file. Because it inherits EditorTest, every form a test leaves open is disposed afterwards.
''' </summary>
Public Class ImportAndDataTests
    Inherits EditorTest

    ''' <summary>
    ''' A version 1 export folder, with its product data.
    ''' </summary>
    Private Function sVersion1Export(ByVal sVersion As String) As String
        ' Lays out the Content/Assets/xml tree in a fresh temporary folder. Only the version
        ' attribute of settings.xml varies, so the validation test can build an export that is
        ' refused ("1.4.0") and one that is accepted ("1.5.0") from the same files.
        Dim sFolder As String = sNewProjectFolder()
        Dim sXml As String = Path.Combine(sFolder, "Content", "Assets", "xml")
        ' Creating the language folder also creates the xml folder above it, so the four writes
        ' below need no other CreateDirectory call.
        Directory.CreateDirectory(Path.Combine(sXml, "language"))
        File.WriteAllText(Path.Combine(sXml, "settings.xml"), "<settings version='" & sVersion & "'><colours><colour><name>mainBackground</name><rgb>112233</rgb></colour><colour><name>oldBorder</name><rgb>445566</rgb></colour></colours>" &
                          "<customBiosItems><item locked='false'><name>Warranty</name><type>manual</type></item></customBiosItems><externalModules><platforms><generic/></platforms></externalModules><storeLogo/></settings>")
        File.WriteAllText(Path.Combine(sXml, "playlist.xml"), "<playlist><playlist name='standard'/></playlist>")
        File.WriteAllText(Path.Combine(sXml, "language", "en-us.xml"), "<language locale='en-us'><price><price/><additional>Incl. VAT</additional><rollover/><disclaimer/></price><customContent/><externalModules/>" &
                          "<customBiosItems><item><name>Warranty</name><displayLabel>Warranty</displayLabel><explanation/></item></customBiosItems></language>")
        ' The single product with SKU V1 is what the import test later looks for in
        ' goProductDataXML.
        File.WriteAllText(Path.Combine(sXml, "productData.xml"), "<productData><product><SKU>V1</SKU></product></productData>")
        Return sFolder
    End Function

    <Fact>
    Public Sub ImportValidationRejectsMissingFilesAndOtherVersions()
        ' Starting at True means the Assert.False below only passes if the validation lambda
        ' actually assigned False.
        Dim bValid As Boolean = True
        ' A bare new folder contains none of the export files. Assert.Single requires lstAnswer's
        ' returned list, with OK as the answer, to have exactly one entry.
        Assert.Single(lstAnswer(DialogResult.OK, Sub() bValid = bValidateProject_bravaDor_V1(sNewProjectFolder())))
        Assert.False(bValid)
        ' The files are all present but the version is "1.4.0". This is also refused with exactly
        ' one entry, while "1.5.0" on the next check passes without being wrapped in lstAnswer.
        Assert.Single(lstAnswer(DialogResult.OK, Sub() bValid = bValidateProject_bravaDor_V1(sVersion1Export("1.4.0"))))
        Assert.False(bValid)
        Assert.True(bValidateProject_bravaDor_V1(sVersion1Export("1.5.0")))
    End Sub

    <Fact>
    Public Sub ImportMergesAVersion1ProjectIntoEveryLanguage()
        Dim sProject As String = sCreateProject("Importing")
        Dim sLanguages As String = Path.Combine(sProject, "Xml", "language")
        ' A second language, fr-fr, is made by copying en-us.xml and rewriting its locale. The
        ' price and custom item asserts below on fr-fr then show the import reached a language
        ' besides en-us.
        File.WriteAllText(Path.Combine(sLanguages, "fr-fr.xml"), File.ReadAllText(Path.Combine(sLanguages, "en-us.xml")).Replace("en-us", "fr-fr"))
        ' The project is reopened so the fr-fr file written above is loaded into goLanguagesXML
        ' before the import runs.
        Assert.True(bOpenProject("Importing", sProject))

        Assert.True(bImportProject_bravaDor_V1(sVersion1Export("1.5.0")))
        Assert.Equal("1", goSettingsXML.SelectSingleNode("settings/import").InnerText)
        ' 445566 is the rgb of oldBorder in the export's settings.xml, so this shows the exported
        ' colour entry was carried into the project's settings.
        Assert.Equal("445566", goSettingsXML.SelectSingleNode("settings/colours/colour[name='oldBorder']/rgb").InnerText)
        Assert.NotNull(goSettingsXML.SelectSingleNode("settings/customBiosItems/item[name='Warranty']"))
        Assert.Equal("Incl. VAT", goLanguagesXML.SelectSingleNode("languages/language[@locale='fr-fr']/price/additional").InnerText)
        Assert.Equal("Warranty", goLanguagesXML.SelectSingleNode("languages/language[@locale='fr-fr']/customBiosItems/item[name='Warranty']/displayLabel").InnerText)
        Assert.NotNull(goProductDataXML.SelectSingleNode("productData/product[SKU='V1']"))
        ' The import must also write the product data to the project's Xml folder on disk, not
        ' only into goProductDataXML.
        Assert.True(File.Exists(Path.Combine(sProject, "Xml", "productData.xml")))
    End Sub

    <Fact>
    Public Sub ExportDataWritesTheProductData()
        sCreateProject("ProductData")
        ' The in-memory document is replaced, so the SKU B2 found in the exported file can only
        ' have come from goProductDataXML.
        goProductDataXML.LoadXml("<productData><product><SKU>B2</SKU></product></productData>")
        Dim sFolder As String = sNewProjectFolder()
        Dim oForm As New frmExportData
        oForm.Show()
        oForm.fbExportDataFolder.SelectedPath = sFolder
        lstAnswer(DialogResult.OK, Sub() oForm.btnExport.PerformClick())
        Assert.Contains("<SKU>B2</SKU>", File.ReadAllText(Path.Combine(sFolder, "productData.xml")))
    End Sub

    <Fact>
    Public Sub MaintenanceUploadReplacesTheLiveProductData()
        Dim sUpload As String = Path.Combine(sNewProjectFolder(), "productData.xml")
        File.WriteAllText(sUpload, "<productData><product><SKU>C3</SKU></product></productData>")
        Dim oForm As New frmMaintenance
        oForm.Show()
        oForm.OpenDataSource.FileName = sUpload
        lstAnswer(DialogResult.OK, Sub() oForm.btnUploadData.PerformClick())
        ' The trailing backslash is trimmed so Path.Combine adds a single separator whether or not
        ' "\" is the platform's separator.
        Dim sLive As String = Path.Combine(gsLivePath.TrimEnd("\"c), "Assets", "Xml", "productData.xml")
        Assert.Contains("<SKU>C3</SKU>", File.ReadAllText(sLive))
        ' The upload file is overwritten with an empty productData, and this time the dialog is
        ' answered Cancel. The following assert shows the live file still holds C3, so cancelling
        ' leaves it untouched.
        File.WriteAllText(sUpload, "<productData />")
        lstAnswer(DialogResult.Cancel, Sub() oForm.btnUploadData.PerformClick())
        Assert.Contains("<SKU>C3</SKU>", File.ReadAllText(sLive))
        oForm.Close()
    End Sub

End Class
