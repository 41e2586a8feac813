Imports bravaDorEditor

''' <summary>
''' The screens whose edits add and remove items: custom content, fact tags, external modules and
''' the quick access menu.
''' </summary>
Public Class EditingScreenTests
    Inherits EditorTest

    ''' <summary>
    ''' Writes a file with the given text into a fresh folder from sNewProjectFolder and returns its
    ''' path, giving the browse tests a real source file outside the project.
    ''' </summary>
    Private Shared Function sFile(ByVal sName As String, ByVal sText As String) As String
        Dim sPath As String = Path.Combine(sNewProjectFolder(), sName)
        File.WriteAllText(sPath, sText)
        Return sPath
    End Function

    <Fact>
    Public Sub CustomContentAddsAnItemWithMediaAndFiltersThenDeletesIt()
        sCreateProject("Content")
        Dim oForm As frmCustomContent = oOpen(New frmCustomContent)
        ' The Add button opens frmNewContentItem modally; oFill fills both boxes and clicks Save
        ' after the timer tick returns, so the success message box is answered OK too.
        lstAnswer(DialogResult.OK, Sub() oForm.btnAddNew.PerformClick(),
                  oFill(Of frmNewContentItem)(Sub(d)
                                                  d.txtContentItemName.Text = "promo"
                                                  d.txtBravadorDisplayName.Text = "Promotion"
                                              End Sub, Function(d) d.btnSave))
        Assert.Equal(1, goSettingsXML.SelectNodes("settings/customContent/item").Count)
        ' The item lands in settings, while its display name is expected in the languages
        ' document.
        Assert.Equal("Promotion", goLanguagesXML.SelectSingleNode("languages/language/customContent/item[@name='promo']/displayName").InnerText)

        ' FileName is preset so that the browse dialog, answered OK, returns this file; the item
        ' then records only the file name, and a copy sits in the item's own folder under
        ' gsCustomContentDir.
        oForm.ofVideo.FileName = sFile("promo.jpg", "picture")
        lstAnswer(DialogResult.OK, Sub() oForm.btnBrowse.PerformClick())
        oForm.chkLaptop.Checked = True
        oForm.chkCpuFamily.Checked = True
        ' The checked laptop filter and the selected CPU family are expected as filter attributes
        ' once bSaveCustomContentItem writes the item.
        oForm.lstCpuFamily.SelectedItems.Add("CoreI7")
        oForm.bSaveCustomContentItem()
        Dim oItem As XmlNode = goSettingsXML.SelectSingleNode("settings/customContent/item[@name='promo']")
        Assert.Equal("promo.jpg", oItem.Attributes("filename").Value)
        Assert.NotNull(oItem.SelectSingleNode("filter[@laptop='true']"))
        Assert.NotNull(oItem.SelectSingleNode("filter[@cpuFamily='CoreI7']"))
        Assert.True(File.Exists(gsCustomContentDir & "promo\promo.jpg"))

        ' Yes confirms the delete, which must remove the item from both settings and languages.
        lstAnswer(DialogResult.Yes, Sub() oForm.btnDelete.PerformClick())
        Assert.Equal(0, goSettingsXML.SelectNodes("settings/customContent/item").Count)
        Assert.Equal(0, goLanguagesXML.SelectNodes("languages/language/customContent/item").Count)
    End Sub

    <Fact>
    Public Sub CustomContentDisclaimerPerLanguageAndTimedCustomText()
        sCreateProject("ContentText")
        Dim oForm As frmCustomContent = oOpen(New frmCustomContent)
        ' Called directly, skipping the dialog; True means the name was new.
        Assert.True(oForm.bAddNewCustomContentItem("promo", "Promotion"))
        ' Cell 1 of the first row holds the disclaimer text, which the assert expects under the
        ' en-us language.
        lstAnswer(DialogResult.OK, Sub() oForm.btnEditLanguagesDisclaimer.PerformClick(),
                  oFill(Of frmLanguage)(Sub(d) d.dgLanguage.Rows(0).Cells(1).Value = "Terms apply", Function(d) d.btnSave))
        Assert.Equal("Terms apply", goLanguagesXML.SelectSingleNode("languages/language[@locale='en-us']/customContent/item[@name='promo']/disclaimer").InnerText)

        lstAnswer(DialogResult.OK, Sub() oForm.btnAddNewCustomText.PerformClick(),
                  oFill(Of frmNewCustomText)(Sub(d)
                                                 d.txtStartTime.Text = "10:00"
                                                 d.txtEndTime.Text = "10:30"
                                                 ' Position index 1 is expected to be stored as
                                                 ' middle, and the end time as typed.
                                                 d.cmbPosition.SelectedIndex = 1
                                             End Sub, Function(d) d.btnSave))
        Dim oMessage As XmlNode = goLanguagesXML.SelectSingleNode("languages/language[@locale='en-us']/customContent/item[@name='promo']/message")
        Assert.Equal("10:30", oMessage.Attributes("endTime").Value)
        Assert.Equal("middle", oMessage.Attributes("position").Value)

        ' Built with the message id read back from the languages document, so the dialog edits
        ' that existing message; Yes confirms its delete.
        Dim oText As New frmNewCustomText(oForm, oMessage.Attributes("id").Value, "promo")
        oText.Show()
        lstAnswer(DialogResult.Yes, Sub() oText.btnDelete.PerformClick())
        Assert.Null(goLanguagesXML.SelectSingleNode("languages/language/customContent/item[@name='promo']/message"))
    End Sub

    <Fact>
    Public Sub FactTagsAddOrderAndANewLookupTagFilledFromADataSource()
        sCreateProject("FactTags")
        Dim oForm As frmFactTag = oOpen(New frmFactTag)
        ' Joins the selected tag names in document order, so the asserts below check order as well
        ' as membership.
        Dim sSelected As Func(Of String) = Function() String.Join(",", goSettingsXML.SelectNodes("settings/biosItems/item/name").Cast(Of XmlNode).Select(Function(n) n.InnerText))
        oForm.lstAvailable.SelectedIndex = oForm.lstAvailable.FindString("Graphics")
        oForm.btnAdd.PerformClick()
        ' A new project starts with ProcessorName and Memory; Add appends the chosen tag at the
        ' end.
        Assert.Equal("ProcessorName,Memory,Graphics", sSelected())
        oForm.lstSelected.SelectedIndex = 2
        ' Moving up the third entry swaps it with the second.
        oForm.btnMoveUp.PerformClick()
        Assert.Equal("ProcessorName,Graphics,Memory", sSelected())
        oForm.lstSelected.SelectedIndex = 0
        oForm.btnRemove.PerformClick()
        Assert.Equal("Graphics,Memory", sSelected())
        Dim oMain As frmMain = DirectCast(oForm.MdiParent, frmMain)
        ' The flag is cleared so the assert can show that closing the screen itself marks the main
        ' window dirty; the screen is then reopened to act as opener.
        oMain.bIsDirty = False
        oForm.Close()
        Assert.True(oMain.bIsDirty)
        oForm = oOpen(New frmFactTag)

        Dim oNewTag As New frmNewFactTag(oForm, "")
        oNewTag.Show()
        oNewTag.txtFactTagName.Text = "Warranty"
        oNewTag.txtFactTagDisplayName.Text = "Warranty"
        ' The lookup option is expected to store type lookup in settings and to add a language
        ' entry for the new tag.
        oNewTag.rbLookup.Checked = True
        lstAnswer(DialogResult.OK, Sub() oNewTag.btnSave.PerformClick())
        Assert.Equal("lookup", goSettingsXML.SelectSingleNode("settings/customBiosItems/item[name='Warranty']/type").InnerText)
        Assert.NotNull(goLanguagesXML.SelectSingleNode("languages/language/customBiosItems/item[name='Warranty']"))

        Dim oSource As New frmDataSource
        oSource.Show()
        ' A two-row CSV keyed by SKU; naming Years in the grid is expected to fill Warranty with 2
        ' for A1 and 3 for B2.
        oSource.OpenDataSource.FileName = sFile("products.csv", "SKU,Years" & vbLf & "A1,2" & vbLf & "B2,3" & vbLf)
        lstAnswer(DialogResult.OK, Sub() oSource.btnBrowse.PerformClick())
        oSource.dgDataSource.Rows(0).Cells(1).Value = "Years"
        lstAnswer(DialogResult.OK, Sub() oSource.btnOk.PerformClick())
        ' Both the file written to the project's Xml folder and the in-memory goProductDataXML are
        ' checked.
        Dim oSaved As New XmlDocument
        oSaved.Load(Path.Combine(gsProjectDir, "Xml", "productData.xml"))
        Assert.Equal("3", oSaved.SelectSingleNode("productData/product[SKU='B2']/Warranty").InnerText)
        Assert.Equal("2", goProductDataXML.SelectSingleNode("productData/product[SKU='A1']/Warranty").InnerText)
    End Sub

    <Fact>
    Public Sub ExternalModulesAddEditRefuseADuplicateAndDeleteEveryReference()
        sCreateProject("Modules")
        Dim oForm As frmExternalModule = oOpen(New frmExternalModule)
        lstAnswer(DialogResult.OK, Sub() oForm.btnAddNew.PerformClick(),
                  oFill(Of frmNewExternalModule)(Sub(d)
                                                     d.txtExternalModuleName.Text = "alpha"
                                                     d.txtExternalModuleDisplayName.Text = "Alpha"
                                                 End Sub, Function(d) d.btnSave))
        Assert.NotNull(goSettingsXML.SelectSingleNode("settings/externalModules/platforms/generic/module[@name='alpha']"))
        Assert.True(oForm.bAddNewExternalModule("beta", "Beta"))
        ' BETA differs from beta only in case and is refused, so module names are compared
        ' ignoring case.
        Assert.False(oForm.bAddNewExternalModule("BETA", "Beta again"))

        Dim sModule As String = sNewProjectFolder()
        File.WriteAllText(Path.Combine(sModule, "tool.exe"), "tool")
        ' A folder holding tool.exe is preset in the folder dialog and the text box before
        ' browsing, so the save copies the file into the beta folder under gsExternalModuleDir.
        oForm.fbExternalModuleFolder.SelectedPath = sModule
        oForm.txtExternalModuleFolder.Text = sModule
        lstAnswer(DialogResult.OK, Sub() oForm.btnBrowse.PerformClick())
        oForm.txtCommandLineArgs.Text = "/demo"
        oForm.bSaveExternalModule()
        Assert.Equal("/demo", goSettingsXML.SelectSingleNode("settings/externalModules/platforms/*/module[@name='beta']/arguments").InnerText)
        Assert.True(File.Exists(gsExternalModuleDir & "beta\tool.exe"))
        ' Browsing again now points at the module's copy inside the project, and saving from there
        ' must leave tool.exe in place.
        lstAnswer(DialogResult.OK, Sub() oForm.btnBrowse.PerformClick())
        Assert.Equal(gsExternalModuleDir & "beta", oForm.txtExternalModuleFolder.Text)
        oForm.bSaveExternalModule()
        Assert.True(File.Exists(gsExternalModuleDir & "beta\tool.exe"))

        ' beta is added to both quick access generations, so the delete must clear every reference
        ' while alpha keeps its language entry.
        For Each sGeneration As String In {"firstGeneration", "secondGeneration"}
            goSettingsXML.SelectSingleNode("settings/quickAccessMenu/" & sGeneration).InnerXml &= "<item name='beta' type='external' locked='false' />"
        Next
        lstAnswer(DialogResult.Yes, Sub() oForm.btnDelete.PerformClick())
        Assert.Null(goSettingsXML.SelectSingleNode("settings/externalModules/platforms/*/module[@name='beta']"))
        Assert.Null(goSettingsXML.SelectSingleNode("settings/quickAccessMenu//item[@name='beta']"))
        Assert.Null(goLanguagesXML.SelectSingleNode("languages/language/externalModules/module[@name='beta']"))
        Assert.NotNull(goLanguagesXML.SelectSingleNode("languages/language/externalModules/module[@name='alpha']"))

        ' Cancel leaves the add dialog without a new module; closing the screen is then expected
        ' to save the edited arguments of the remaining module, alpha.
        lstAnswer(DialogResult.Cancel, Sub() oForm.btnAddNew.PerformClick())
        oForm.txtCommandLineArgs.Text = "/closing"
        oForm.Close()
        Assert.Equal("/closing", goSettingsXML.SelectSingleNode("settings/externalModules/platforms/*/module[@name='alpha']/arguments").InnerText)

        oForm = oOpen(New frmExternalModule)
        ' Deleting the last module and cancelling the add must leave no module at all.
        lstAnswer(DialogResult.Yes, Sub() oForm.btnDelete.PerformClick())
        lstAnswer(DialogResult.Cancel, Sub() oForm.btnAddNew.PerformClick())
        Assert.Null(goSettingsXML.SelectSingleNode("settings/externalModules/platforms/*/module"))
    End Sub

    <Fact>
    Public Sub QuickAccessMenuAddsOrdersRemovesAndRestoresKeepingPlaylistContent()
        sCreateProject("QuickAccess")
        ' One custom content item, also placed in the standard playlist, gives the menu a [custom]
        ' entry to offer.
        goSettingsXML.SelectSingleNode("settings/customContent").InnerXml = "<item name='promo' filename='' showInWindow='false' locked='false' addToMainDisclaimer='false' duration='20' />"
        goPlayListXML.SelectSingleNode("playlist/playlist[@name='standard']").InnerXml &= "<item status='unlocked' type='customContent'>promo</item>"
        Dim oForm As frmQuickAccessMenu = oOpen(New frmQuickAccessMenu)
        Dim sMenu As Func(Of String) = Function() String.Join(",", goSettingsXML.SelectNodes("settings/quickAccessMenu/firstGeneration/item/@name").Cast(Of XmlNode).Select(Function(n) n.Value))
        oForm.lstAvailable.SelectedIndex = oForm.lstAvailable.FindString("[custom]")
        oForm.btnAdd.PerformClick()
        ' A new project's first generation starts with processor and graphics; the added item goes
        ' last.
        Assert.Equal("processor,graphics,promo", sMenu())
        oForm.lstSelected.SelectedIndex = 2
        oForm.btnMoveUp.PerformClick()
        Assert.Equal("processor,promo,graphics", sMenu())
        oForm.lstSelected.SelectedIndex = 0
        oForm.btnRemove.PerformClick()
        Assert.Equal("promo,graphics", sMenu())

        Dim sBackup As String = gsLivePath & "Projects\backup\Xml\settings.xml"
        Dim sOriginal As String = File.ReadAllText(sBackup)
        ' The shared backup settings get promo and an unknown item, gone, prepended to the first
        ' generation, and the file is put back in Finally so later tests see the original.
        File.WriteAllText(sBackup, sOriginal.Replace("<firstGeneration>", "<firstGeneration><item name=""promo"" type=""customContent"" locked=""false"" /><item name=""gone"" type=""customContent"" locked=""false"" />"))
        Try
            lstAnswer(DialogResult.Yes, Sub() oForm.btnRestore.PerformClick())
        Finally
            File.WriteAllText(sBackup, sOriginal)
        End Try
        ' The restore is expected to drop gone, which has no content item, and to keep promo
        ' first, ahead of the backup's own items.
        Assert.Equal("promo,processor,graphics", sMenu())
    End Sub

End Class
