Imports System.Reflection
Imports bravaDorEditor

''' <summary>
''' Each left-hand menu screen on an open project: its edits reach the project's documents.
''' </summary>
Public Class ScreenTests
    Inherits EditorTest

    ''' <summary>
    ''' Raises a control's event through the screen's own handler, as a click on it does.
    ''' </summary>
    Private Shared Sub Invoke(ByVal oForm As Form, ByVal sHandler As String, ByVal oSender As Object, ByVal oArgs As EventArgs)
        ' GetMethod with NonPublic and Instance finds the form's private handler by name, and it
        ' is invoked with the given sender and arguments. A misspelt name makes GetMethod return
        ' Nothing, so the call fails with a NullReferenceException rather than a missing-method
        ' error.
        oForm.GetType().GetMethod(sHandler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oForm, {oSender, oArgs})
    End Sub

    <Fact>
    Public Sub DataEntryLoadsAProductClearsAndEditsAManualFact()
        sCreateProject("DataEntry")
        ' The product P1 carries one extra fact, Warranty. The custom items are replaced by a
        ' single unlocked manual item, Note, which the edit form below fills in.
        goProductDataXML.LoadXml("<productData><product><SKU>P1</SKU><Warranty>2 years</Warranty></product></productData>")
        goSettingsXML.SelectSingleNode("settings/customBiosItems").InnerXml = "<item locked='false'><name>Note</name><type>manual</type></item>"
        Dim oForm As frmDataEntry = oOpen(New frmDataEntry)
        oForm.txtSKUCode.Text = "P1"
        ' Loading by SKU records the code in settings/productCode.
        oForm.btnLoadData.PerformClick()
        Assert.Equal("P1", goSettingsXML.SelectSingleNode("settings/productCode").InnerText)
        ' The new-row placeholder is excluded from the count, so exactly three data rows are
        ' required. In row 1, column 2 holds the loaded Warranty value "2 years".
        Assert.Equal(3, oForm.dgDataEntry.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        Assert.Equal("2 years", oForm.dgDataEntry.Item(2, 1).Value)

        ' The edit form is opened for Note with an empty value. Saving it writes the typed text
        ' into settings/manualEntryBiosItems under the same name.
        Dim oEdit As New frmEditDataEntry(oForm, "Note", "")
        oEdit.Show()
        oEdit.txtAttributeValue.Text = "Demo unit"
        lstAnswer(DialogResult.OK, Sub() oEdit.btnSave.PerformClick())
        Assert.Equal("Demo unit", goSettingsXML.SelectSingleNode("settings/manualEntryBiosItems/item[name='Note']/data").InnerText)

        ' After Clear, row 0 still shows the manual item with type "manual" and its saved value.
        ' Clearing the product therefore keeps manual entries.
        oForm.btnClear.PerformClick()
        Assert.Equal("manual", oForm.dgDataEntry.Item(1, 0).Value)
        Assert.Equal("Demo unit", oForm.dgDataEntry.Item(2, 0).Value)
    End Sub

    <Fact>
    Public Sub RetailerLogoCopiesTheImageAndKeepsFlagAndColour()
        sCreateProject("Logo")
        Dim sImage As String = Path.Combine(sNewProjectFolder(), "shop.png")
        ' Only the copying of the file by name is checked, so a few bytes under a .png name are
        ' enough.
        File.WriteAllBytes(sImage, {137, 80, 78, 71})
        Dim oForm As frmRetailerLogo = oOpen(New frmRetailerLogo)
        ' Saving before any change shows the project's default logo base colour, ffffff.
        oForm.bSaveRetailerLogo()
        Assert.Equal("ffffff", goSettingsXML.SelectSingleNode("settings/storeLogoBaseColour").InnerText)
        oForm.ofLogoImage.FileName = sImage
        lstAnswer(DialogResult.OK, Sub() oForm.btnBrows.PerformClick())
        oForm.chkstoreLogoOnBar.Checked = True
        ' The colour label's private click handler runs through Invoke, and oPick answers the
        ' picker with (255, 0, 0). The saved value is lowercase hex: 255, 0, 0 gives ff0000.
        lstAnswer(DialogResult.OK, Sub() Invoke(oForm, "lblPickColor1_Click", oForm.lblPickColor1, EventArgs.Empty), oPick(Color.FromArgb(255, 0, 0)))
        oForm.bSaveRetailerLogo()
        Assert.Equal("shop.png", goSettingsXML.SelectSingleNode("settings/storeLogo").InnerText)
        Assert.Equal("true", goSettingsXML.SelectSingleNode("settings/storeLogoOnBar").InnerText)
        Assert.Equal("ff0000", goSettingsXML.SelectSingleNode("settings/storeLogoBaseColour").InnerText)
        ' gsCustomContentDir is concatenated directly with the file name, so it must end with a
        ' separator.
        Assert.True(File.Exists(gsCustomContentDir & "shop.png"))
    End Sub

    <Fact>
    Public Sub ColoursChangeThroughThePickerAndRestoreFromTheBackup()
        sCreateProject("Colours")
        Dim oForm As frmColours = oOpen(New frmColours)
        ' Column 3 of row 1 holds the colour's name, which is used to build the XPath. sDefault
        ' keeps the value before the change so the restore can be checked against it.
        Dim sClicked As String = "settings/colours/colour[name='" & oForm.dgColours(3, 1).Value.ToString() & "']/rgb"
        Dim sDefault As String = goSettingsXML.SelectSingleNode(sClicked).InnerText
        ' Another row is selected when the colour cell is clicked, as Mono leaves it.
        oForm.dgColours.CurrentCell = oForm.dgColours(2, 0)
        ' The click is on column 2, row 1, and the picker returns (17, 34, 51). That is stored as
        ' uppercase hex: 17 is 11, 34 is 22, 51 is 33, giving 112233.
        lstAnswer(DialogResult.OK, Sub() Invoke(oForm, "dgColours_CellClick", oForm.dgColours, New DataGridViewCellEventArgs(2, 1)), oPick(Color.FromArgb(17, 34, 51)))
        Assert.Equal("112233", goSettingsXML.SelectSingleNode(sClicked).InnerText)
        ' mainBackground keeps 003C71, so only the clicked row changed even though the current
        ' cell was on row 0.
        Assert.Equal("003C71", goSettingsXML.SelectSingleNode("settings/colours/colour[name='mainBackground']/rgb").InnerText)

        ' Restoring asks one question, answered Yes, and puts the clicked colour back to its value
        ' before the change.
        Assert.Single(lstAnswer(DialogResult.Yes, Sub() oForm.btnRestore.PerformClick()))
        Assert.Equal(sDefault, goSettingsXML.SelectSingleNode(sClicked).InnerText)
    End Sub

    <Fact>
    Public Sub PriceIsShownAndWrittenForEveryLanguage()
        Dim sProject As String = sCreateProject("Price")
        Dim sLanguages As String = Path.Combine(sProject, "Xml", "language")
        ' A de-de language is added and the project reopened. This gives bSavePrice two languages
        ' to write to.
        File.WriteAllText(Path.Combine(sLanguages, "de-de.xml"), File.ReadAllText(Path.Combine(sLanguages, "en-us.xml")).Replace("en-us", "de-de"))
        Assert.True(bOpenProject("Price", sProject))
        Dim oForm As frmPrice = oOpen(New frmPrice)
        oForm.chkShowPrice.Checked = True
        oForm.txtPrice.Text = "€ 499"
        oForm.txtAdditionalPriceInfo.Text = "incl. VAT"
        Assert.True(oForm.bSavePrice())
        Assert.Equal("true", goSettingsXML.SelectSingleNode("settings/showPrice").InnerText)
        ' The count of 2 means both en-us and de-de received the same price, including the euro
        ' sign, and the same additional text.
        Assert.Equal(2, goLanguagesXML.SelectNodes("languages/language/price[price='€ 499'][additional='incl. VAT']").Count)
    End Sub

    <Fact>
    Public Sub PlaylistAddsRemovesMovesLocksAndRestores()
        sCreateProject("Playlist")
        Dim oForm As frmPlaylist = oOpen(New frmPlaylist)
        ' Returns the standard playlist's item texts in document order, joined by commas, so each
        ' assert checks both membership and order.
        Dim sItems As Func(Of String) = Function() String.Join(",", goPlayListXML.SelectNodes("playlist/playlist[@name='standard']/item").Cast(Of XmlNode).Select(Function(n) n.InnerText))
        ' Adding available item 3 appends wireless after the three items, welcome, processor and
        ' graphics.
        oForm.lstAvailable.SelectedIndex = 3
        oForm.btnAdd.PerformClick()
        Assert.Equal("welcome,processor,graphics,wireless", sItems())
        ' Moving index 3 up swaps it with index 2, so wireless and graphics trade places.
        oForm.lstSelected.SelectedIndex = 3
        oForm.btnMoveUp.PerformClick()
        Assert.Equal("welcome,processor,wireless,graphics", sItems())
        ' Removing index 1 drops processor.
        oForm.lstSelected.SelectedIndex = 1
        oForm.btnRemove.PerformClick()
        Assert.Equal("welcome,wireless,graphics", sItems())
        ' After the removal, index 1 is wireless. Locking it sets its status attribute to "locked"
        ' in the playlist.
        oForm.lstSelected.SelectedIndex = 1
        oForm.btnLock.PerformClick()
        Assert.Equal("locked", goPlayListXML.SelectSingleNode("playlist/playlist[@name='standard']/item[.='wireless']/@status").Value)
        ' Restoring, answered Yes, brings back welcome, processor and graphics in that order,
        ' without wireless.
        lstAnswer(DialogResult.Yes, Sub() oForm.btnRestore.PerformClick())
        Assert.Equal("welcome,processor,graphics", sItems())

        ' Wireless is locked in the available list. Switching to playlist 1 and back to 0 makes
        ' the form refill its lists from the document.
        goPlayListXML.SelectSingleNode("playlist/playlist[@name='standard']/availableContent/item[.='wireless']/@status").Value = "locked"
        oForm.cmbPlaylist.SelectedIndex = 1
        oForm.cmbPlaylist.SelectedIndex = 0
        oForm.lstAvailable.SelectedIndex = 3
        ' At the retailerHQ level, adding the locked item is refused with one OK dialog and the
        ' playlist stays unchanged. giSecurityLevel is shared, so the Finally puts admin back even
        ' if an assert fails.
        giSecurityLevel = enumSecurityLevel.retailerHQ
        Try
            Assert.Single(lstAnswer(DialogResult.OK, Sub() oForm.btnAdd.PerformClick()))
            Assert.Equal("welcome,processor,graphics", sItems())
        Finally
            giSecurityLevel = enumSecurityLevel.admin
        End Try
    End Sub

    <Fact>
    Public Sub AccessRightsStoreTheSecurityRightUnderTheNameTheMenuReads()
        sCreateProject("Rights")
        Dim oForm As frmAccessRights = oOpen(New frmAccessRights)
        ' The template's access rights leave the second-tier retailer logo right enabled.
        Assert.True(oForm.chkRetailerLogo2.Checked)
        ' chkSecurity2 writes frmSecurity under accessRightsTier3, while chkColors writes
        ' frmColours under accessRightsTier2. The checkbox's suffix and the stored tier do not
        ' share a number.
        oForm.chkSecurity2.Checked = True
        oForm.chkColors.Checked = False
        oForm.bSaveAccessRights()
        Assert.Equal("true", goProjectParametersXML.SelectSingleNode("parameters/parameter[name='accessRightsTier3']/values/value[name='frmSecurity']/allowed").InnerText)
        Assert.Equal("false", goProjectParametersXML.SelectSingleNode("parameters/parameter[name='accessRightsTier2']/values/value[name='frmColours']/allowed").InnerText)
        ' At the store level, bHasPermission reports exactly what was just stored: frmSecurity is
        ' allowed and frmColours refused. The Finally restores admin for later code.
        giSecurityLevel = enumSecurityLevel.store
        Try
            Assert.True(bHasPermission("frmSecurity"))
            Assert.False(bHasPermission("frmColours"))
        Finally
            giSecurityLevel = enumSecurityLevel.admin
        End Try
    End Sub

    <Fact>
    Public Sub SecuritySetsPasswordsAndRefusesOneInUse()
        sCreateProject("Security")
        Dim oForm As frmSecurity = oOpen(New frmSecurity)
        ' The current-tier password is stored under intel, the new password under retailerHQ, and
        ' the player password in settings/passwords/bravador.
        oForm.txtPasswordCurrentTier.Text = "tier1"
        oForm.txtPassword.Text = "tier2"
        oForm.txtBravadorPassword.Text = "player"
        oForm.bSaveSecurity()
        Dim sPassword As Func(Of String, String) = Function(s) goProjectParametersXML.SelectSingleNode("parameters/parameter[name='password']/values/value[name='" & s & "']/password").InnerText
        Assert.Equal("tier1", sPassword("intel"))
        Assert.Equal("tier2", sPassword("retailerHQ"))
        Assert.Equal("player", goSettingsXML.SelectSingleNode("settings/passwords/bravador").InnerText)

        ' The new password "tier1" is already intel's. Saving raises one OK dialog and leaves
        ' retailerHQ at tier2.
        oForm.txtPasswordCurrentTier.Text = "other"
        oForm.txtPassword.Text = "tier1"
        Assert.Single(lstAnswer(DialogResult.OK, Sub() oForm.bSaveSecurity()))
        Assert.Equal("tier2", sPassword("retailerHQ"))

        ' With "tier1" still typed as the new password, the first Close raises a dialog and leaves
        ' the form open. The second Close goes through, after which the player password kiosk is
        ' stored.
        oForm.txtPassword.Text = "tier1"
        oForm.txtBravadorPassword.Text = "kiosk"
        lstAnswer(DialogResult.OK, Sub() oForm.Close())
        Assert.False(oForm.IsDisposed)
        oForm.Close()
        Assert.Equal("kiosk", goSettingsXML.SelectSingleNode("settings/passwords/bravador").InnerText)
    End Sub

    <Fact>
    Public Sub PreviewCopiesTheProfileIntoTheProject()
        sCreateProject("Preview")
        Dim oForm As frmPreviewSettings = oOpen(New frmPreviewSettings)
        ' With no change made, the template's defaults select sampleLaptop.xml and English (United
        ' States).
        Assert.Equal("sampleLaptop.xml", oForm.cmbSavedProfile.Text)
        Assert.Equal("English (United States)", oForm.cmbLanguage.Text)
        ' Previewing, answered Yes, copies the chosen profile into the project's Xml folder as
        ' profile.xml.
        lstAnswer(DialogResult.Yes, Sub() oForm.btnPreview.PerformClick())
        Assert.Contains("<profile", File.ReadAllText(Path.Combine(gsProjectDir, "Xml", "profile.xml")))
    End Sub

    <Fact>
    Public Sub ManageParametersDecryptsAndEncryptsTheProjectParameters()
        sCreateProject("Parameters")
        Dim sXml As String = Path.Combine(gsProjectDir, "Xml")
        Dim oForm As frmManageParameters = oOpen(New frmManageParameters)
        ' Decrypting writes the project parameters in readable form to
        ' bravaDorEditorSecurity_decrypt.txt beside the encrypted file. The assert checks that an
        ' access rights entry is present in it.
        lstAnswer(DialogResult.OK, Sub() oForm.btnDecrypt.PerformClick())
        Dim sDecrypted As String = File.ReadAllText(Path.Combine(sXml, "bravaDorEditorSecurity_decrypt.txt"))
        Assert.Contains("accessRightsTier2", sDecrypted)
        ' The Replace only takes effect if the admin password is empty and written exactly as
        ' "<password />". Otherwise the text is unchanged, and the root assert at the end fails.
        File.WriteAllText(Path.Combine(sXml, "bravaDorEditorSecurity_decrypt.txt"), sDecrypted.Replace("<name>admin</name><password />", "<name>admin</name><password>root</password>"))
        lstAnswer(DialogResult.OK, Sub() oForm.btnEncrypt.PerformClick())
        Dim oRead As New XmlDocument
        ' The folder is passed with a trailing backslash, the form gsLivePath has when joined to a
        ' file name elsewhere. The encrypted file is read back with the last argument True.
        Assert.True(bLoadParametersXml(oRead, sXml & "\", "bravaDorEditorSecurity.txt", True))
        Assert.Equal("root", oRead.SelectSingleNode("parameters/parameter[name='password']/values/value[name='admin']/password").InnerText)
    End Sub

    <Fact>
    Public Sub LeftHandMenuOpensEachScreenOnce()
        sCreateProject("Navigation")
        Dim oMain As frmMain = bravaDorEditor.My.MyProject.Forms.frmMain
        Dim oForm As frmDataEntry = oOpen(New frmDataEntry)
        ' The data entry screen must carry exactly one MenuStrip; Single throws otherwise.
        Dim oMenu As MenuStrip = oForm.Controls.OfType(Of MenuStrip).Single()
        Dim oItem As ToolStripItem = oMenu.Items("frmPrice")
        ' Clicking the price item twice must leave one frmPrice among the main window's children,
        ' not two.
        oItem.PerformClick()
        oItem.PerformClick()
        Application.DoEvents()
        Assert.Single(oMain.MdiChildren.OfType(Of frmPrice))
        ' The menu has no frmManageParameters2 item and holds 14 items in total.
        Assert.Null(oMenu.Items("frmManageParameters2"))
        Assert.Equal(14, oMenu.Items.Count)
    End Sub

End Class
