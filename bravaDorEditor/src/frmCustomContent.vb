' Edits the custom content items held in the shared settings XML, and their per-language text held
' in the languages XML, through a form that shows one item at a time. Picking an item in the combo
' runs loadCustomContentItem, which copies the item's attributes and filter elements into the
' controls and clears the dirty flag. Later edits raise that flag through the handlers added by
' addHandlerToControls. The XML is brought up to date only when bSaveCustomContentItem runs: on
' switching items, on leaving or closing the form, before the display-name language editor, and
' before the new-item dialog. Saves made on switching or closing, item deletes, and item additions
' also set bIsDirty on the parent frmMain, so the project can be written later. The child dialogs
' get this form through their constructors, and bAddNewCustomContentItem, populateCustomTextGrid
' and bSaveCustomContentItem are Public for use from outside.
Imports System.Xml
Imports System.IO
Public Class frmCustomContent
    ''' <summary>
    ''' Set by any edit through eventHandler and cleared at the end of each load and each successful
    ''' save; switching items, closing and leaving the form check it to decide whether the controls
    ''' must be written back to the settings XML.
    ''' </summary>
    Private mbIsDirty As Boolean = False
    ''' <summary>
    ''' Name attribute of the item now in the controls. It is spliced into each XPath that finds the
    ''' item in both XML documents and into the item's folder under gsCustomContentDir. It is set to
    ''' an empty string when the combo ends up with no entries.
    ''' </summary>
    Private msContentItem As String = ""
    ''' <summary>
    ''' Set only when a file is picked with btnBrowse, so that the next save copies that file into
    ''' the item's folder; the save clears it again once the copy is done.
    ''' </summary>
    Private mbVideoChanged As Boolean = False
    ''' <summary>
    ''' While true, changing the combo selection skips the save, so the item just removed is not
    ''' written back when the combo is repopulated. It is cleared once the combo has been
    ''' repopulated, and by bSaveCustomContentItem.
    ''' </summary>
    Private mbDeleted As Boolean = False

    ''' <summary>
    ''' Plain wrapper over mbIsDirty with no side effects: setting it only changes whether the next
    ''' switch, close or leave saves the item.
    ''' </summary>
    Public Property bIsDirty() As Boolean
        Get
            Dim bInUse As Boolean = mbIsDirty
            Return bInUse
        End Get
        Set(ByVal bValue As Boolean)
            mbIsDirty = bValue
        End Set
    End Property

    ''' <summary>
    ''' Shared target for every edit event wired by addHandlerToControls. It only raises the dirty
    ''' flag, which is why one delegate can serve TextChanged, CheckedChanged and
    ''' SelectedIndexChanged alike.
    ''' </summary>
    Public Sub eventHandler(ByVal sender As Object, ByVal e As EventArgs)
        ' Set is dirty flag
        Try
            mbIsDirty = True
        Catch ex As brinovelException
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oErrorHandler = Nothing
        Catch ex As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Walks only the form's direct Controls collection, so controls nested inside panels or group
    ''' boxes are not wired. The exact type test with Is GetType also skips subclasses of these
    ''' control types. The form's Load handler calls this last, after the combo, filters and grid
    ''' are filled, so that population does not pass through these handlers.
    ''' </summary>
    Public Sub addHandlerToControls()
        ' Adds required event handlers to supported controls so that isDirty flag can be set when a users
        ' changes something
        Try
            For Each ctlControl As Object In Me.Controls

                ' Add event handlers for textboxes
                If ctlControl.GetType Is GetType(TextBox) Then
                    Dim txtBox As TextBox = ctlControl
                    AddHandler txtBox.TextChanged, AddressOf eventHandler
                End If

                ' Add event handlers for checkboxes
                If ctlControl.GetType Is GetType(CheckBox) Then
                    Dim chkBox As CheckBox = ctlControl
                    AddHandler chkBox.CheckedChanged, AddressOf eventHandler
                End If

                ' Add event handlers for comboboxes
                If ctlControl.GetType Is GetType(ComboBox) Then
                    Dim cmbBox As ComboBox = ctlControl
                    AddHandler cmbBox.SelectedIndexChanged, AddressOf eventHandler
                End If

                ' Add event handlers for ListBox
                If ctlControl.GetType Is GetType(ListBox) Then
                    Dim lstBox As ListBox = ctlControl
                    AddHandler lstBox.SelectedIndexChanged, AddressOf eventHandler
                End If

                ' Add event handlers for radio buttons
                If ctlControl.GetType Is GetType(RadioButton) Then
                    Dim lstBox As RadioButton = ctlControl
                    AddHandler lstBox.CheckedChanged, AddressOf eventHandler
                End If

            Next
        Catch ex As brinovelException
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oErrorHandler = Nothing
        Catch ex As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

#Region "Form events"
    ''' <summary>
    ''' Builds the left-hand menu, content pane and help link, then fills the controls in a fixed
    ''' order. The filter lists come first because loadCustomContentItem, reached through the
    ''' combo's selection, selects entries in them by value. The combo comes next, then the grid,
    ''' and the dirty-flag handlers last.
    ''' </summary>
    Private Sub frmCustomContent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim msMenuStrip As New MenuStrip
        Try
            ' Set form title
            Me.Text = My.Resources.ResourceManager.GetString("frmCustomContent_title")

            ' Initialise left hand menu and this form
            commonFunctions.bInitialiseLeftHandMenu(msMenuStrip)
            ' The Items indexer looks the entry up by key and returns Nothing when no entry has
            ' that name, so bInitialiseLeftHandMenu must create an item named frmCustomContent or
            ' setting BackColor throws and the catch below logs it.
            msMenuStrip.Items("frmCustomContent").BackColor = SystemColors.Control
            MainMenuStrip = msMenuStrip
            Me.Controls.Add(msMenuStrip)

            ' Set content
            wbContent.DocumentText = commonFunctions.sGetPageContent("contentCustomContent.html")

            ' Configure help provider
            hlpHelpProvider.HelpNamespace = gsEditorAssetsDir & "helpCustomContent.html"

            ' If non-Intel user, hide checkbox which allows item to be locked
            If giSecurityLevel <> enumSecurityLevel.intel Then
                ' Users below the intel level cannot lock items; populateCustomContentCombo also
                ' hides items that are already locked from them.
                chkLock.Visible = False
            End If

            ' Populate filters
            populateFilters()

            ' Populate custom content combo
            populateCustomContentCombo()

            ' Populate custom text data grid
            populateCustomTextGrid()

            ' Add event handlers
            addHandlerToControls()
        Catch ex As brinovelException
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oErrorHandler = Nothing
        Catch ex As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Saves pending edits before the form goes. It also closes dependant forms and marks frmMain
    ''' dirty, so the project knows the settings XML changed. mbIsDirty is reset here as well,
    ''' because the save only clears it when it completes without an exception.
    ''' </summary>
    Private Sub frmCustomContent_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mbIsDirty Then
            bSaveCustomContentItem()
            mbIsDirty = False
            commonFunctions.bCloseDependantForms(enumCloseDependantForms.other)
            ' DirectCast needs ParentForm to be a frmMain; the same cast is made wherever the main
            ' form's dirty flag is set.
            DirectCast(ParentForm, frmMain).bIsDirty = True
        End If
    End Sub
#End Region

#Region "Control events"
    Private Sub cmbCustomContentItem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCustomContentItem.SelectedIndexChanged
        ' The save must run before msContentItem is reassigned below, because
        ' bSaveCustomContentItem writes under whatever name msContentItem still holds, which here
        ' is the item that was shown before the switch.
        If bIsDirty AndAlso Not mbDeleted Then
            bSaveCustomContentItem()
            commonFunctions.bCloseDependantForms(enumCloseDependantForms.other)
            DirectCast(ParentForm, frmMain).bIsDirty = True
        End If

        ' Reload custom content item
        msContentItem = DirectCast(cmbCustomContentItem.SelectedItem, valueDescriptionPair).sValue
        loadCustomContentItem()
    End Sub

    ''' <summary>
    ''' Only the chosen path is recorded here; the file is copied into the item's folder at the next
    ''' save, when mbVideoChanged is seen. Setting txtVideo.Text also fires its TextChanged handler,
    ''' which marks the form dirty.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If ofVideo.ShowDialog() = DialogResult.OK AndAlso ofVideo.FileName <> "" Then
            txtVideo.Text = ofVideo.FileName
            mbVideoChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Removes the shown item from the settings XML and its text from every language, then rebuilds
    ''' the combo. The rebuild selects the first remaining item and loads it, or resets the controls
    ''' when no items remain.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim iResponse As Integer

        iResponse = MsgBox(My.Resources.ResourceManager.GetString("msgConfirmContentDelete"), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, gsAPPLICATION_TITLE)
        ' MsgBox returns MsgBoxResult.Yes, whose value is 6, when the user confirms the delete.
        If iResponse = 6 Then
            ' Item has been deleted so set dirty flags for current form and main form
            mbIsDirty = True
            ' Set before any deletes, because populateCustomContentCombo below changes the combo
            ' selection, and its handler would otherwise save the item again.
            mbDeleted = True
            DirectCast(ParentForm, frmMain).bIsDirty = True
            ' Both deletes run while msContentItem still names the shown item; the combo rebuild
            ' below changes msContentItem through the selection handler.
            deleteCustomContentItem()
            deleteCustomContentItemLanguage()
            commonFunctions.bCloseDependantForms(enumCloseDependantForms.other)
            populateCustomContentCombo()
            mbDeleted = False
        End If
    End Sub

    ''' <summary>
    ''' Each filter check box only enables or disables its list. The list keeps its selection while
    ''' disabled, but bSaveCustomContentItem writes that filter only while the box is checked.
    ''' </summary>
    Private Sub chkCpuFamily_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCpuFamily.CheckedChanged
        If chkCpuFamily.Checked Then
            lstCpuFamily.Enabled = True
        Else
            lstCpuFamily.Enabled = False
        End If
    End Sub

    Private Sub chkGraphicsInUse_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGraphicsInUse.CheckedChanged
        If chkGraphicsInUse.Checked Then
            lstGraphicsInUse.Enabled = True
        Else
            lstGraphicsInUse.Enabled = False
        End If
    End Sub

    Private Sub chkNorthbridgeFamily_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNorthbridgeFamily.CheckedChanged
        If chkNorthbridgeFamily.Checked Then
            lstNorthbridgeFamily.Enabled = True
        Else
            lstNorthbridgeFamily.Enabled = False
        End If
    End Sub

    Private Sub chkStarRating_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStarRating.CheckedChanged
        If chkStarRating.Checked Then
            lstStarRating.Enabled = True
        Else
            lstStarRating.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Saves the shown item before the dialog opens, whether or not it was edited. If
    ''' bAddNewCustomContentItem runs, it overwrites msContentItem and clears the dirty flag before
    ''' selecting the new entry, so the switch itself would not save the old item's edits.
    ''' </summary>
    Private Sub btnAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        If msContentItem <> "" Then
            bSaveCustomContentItem()
        End If
        commonFunctions.bCloseDependantForms(enumCloseDependantForms.other)

        ' Show form to allow content data to be entered
        Dim fNewContentItem As New frmNewContentItem(Me)
        fNewContentItem.ShowDialog()
    End Sub

    ''' <summary>
    ''' msContentItem is read when the editor is constructed, and the save runs before the dialog
    ''' opens. Afterwards the combo is rebuilt so that it shows display names the dialog may have
    ''' changed; the rebuild also moves the selection back to the first item.
    ''' </summary>
    Private Sub btnEditLanguagesDisplayName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditLanguagesDisplayName.Click
        Dim fLanguage As New frmLanguage(frmLanguage.enumLanguageType.customContent_displayName, msContentItem)
        bSaveCustomContentItem()
        mbIsDirty = False ' Form is no longer dirty following save
        fLanguage.ShowDialog()
        populateCustomContentCombo()
    End Sub

    ''' <summary>
    ''' No save or combo rebuild is done around this dialog, unlike the display-name editor above.
    ''' </summary>
    Private Sub btnEditLanguagesDisclaimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditLanguagesDisclaimer.Click
        Dim fLanguage As New frmLanguage(frmLanguage.enumLanguageType.customContent_disclaimer, msContentItem)
        fLanguage.ShowDialog()
    End Sub

    ''' <summary>
    ''' Clicks on headers give -1 for the row or column index and are ignored. Column 0 is the
    ''' hidden id column filled by populateCustomTextGrid, so its value tells the dialog which
    ''' message to edit.
    ''' </summary>
    Private Sub dgCustomText_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgCustomText.CellClick
        If e.ColumnIndex <> -1 AndAlso e.RowIndex <> -1 Then
            Dim iId As String = dgCustomText.Item(0, e.RowIndex).Value.ToString()
            bIsDirty = True ' Record form as being dirty, just in case user modified text and changed custom content item
            ' Show form to allow content data to be entered
            Dim fNewCustomText As New frmNewCustomText(Me, iId, msContentItem)
            fNewCustomText.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' An empty id is passed for a new message, where a cell click passes the id of an existing
    ''' one.
    ''' </summary>
    Private Sub btnAddNewCustomText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNewCustomText.Click
        ' Show form to allow content data to be entered
        Dim fNewCustomText As New frmNewCustomText(Me, "", msContentItem)
        fNewCustomText.ShowDialog()
    End Sub
#End Region

#Region "Custom sub-routines"
    ''' <summary>
    ''' Rebuilds the combo from every item element in the settings XML, in document order, then
    ''' selects the first entry. Through SelectedIndexChanged that selection saves the previous item
    ''' if it is dirty and loads the new one. With no entries it clears msContentItem and loads
    ''' directly, which resets the controls to their defaults.
    ''' </summary>
    Private Sub populateCustomContentCombo()
        ' This sub will populate custom content combo with content items stored in XML
        ' Setup required variables
        Dim oXMLHelper As New xmlHelper
        Dim sName As String = ""
        Dim sDisplayName As String = ""
        Dim sDisplayNames As String = ""
        ' Set when a locked item must be hidden from the current user; it is cleared after each
        ' item.
        Dim bSkipItem As Boolean = False

        ' Clear combo
        cmbCustomContentItem.Items.Clear()

        ' Get custom content items
        Dim oCustomContentItems As XmlNodeList = goSettingsXML.SelectNodes("settings/customContent/item")
        Dim oCustomContentItem As XmlNode
        For Each oCustomContentItem In oCustomContentItems
            ' Check for security
            ' Let the store security users view all content items - just to make sure we don't miss showing
            ' a feature that might break the store experience
            If giSecurityLevel <> enumSecurityLevel.intel Then
                ' Skip to next item if found item is locked and user doesn't have security
                oXMLHelper.bGetAttributeValue(oCustomContentItem, "", "locked", sName, xmlHelper.enumThrowException.doNotThrowException)
                ' sName holds the locked value only briefly; it is overwritten with the name below
                ' before it is used. The comparison ignores case, so an item marked True or TRUE
                ' is hidden as well.
                If sName.ToLower = "true" Then
                    bSkipItem = True
                End If
            End If

            If Not bSkipItem Then
                oXMLHelper.bGetAttributeValue(oCustomContentItem, "", "name", sName, xmlHelper.enumThrowException.doNotThrowException)
                commonFunctions.bGetCustomContentDisplayName(sName, sDisplayName)
                ' If item has no displayName, just use name
                If sDisplayName = "" Then
                    sDisplayName = sName
                End If
                ' Stop duplicate entries adding to combo box
                If Not (sDisplayNames & ",").Contains("," & sName & ",") Then
                    cmbCustomContentItem.Items.Add(New valueDescriptionPair(sName, sDisplayName))
                    sDisplayNames &= "," & sName
                End If
            End If
            ' Reset for each item, so one locked item does not hide the items after it.
            bSkipItem = False
        Next

        ' Set selected index of custom content combo
        If cmbCustomContentItem.Items.Count > 0 Then
            ' Items.Clear above left no selection, so setting index 0 always raises
            ' SelectedIndexChanged, and the first item is then loaded by that handler.
            cmbCustomContentItem.SelectedIndex = 0
        Else
            msContentItem = ""
            loadCustomContentItem()
        End If
    End Sub

    ''' <summary>
    ''' Reads the message elements of the shown item from the first language element only and
    ''' flattens each one into a row of id, StartTime, EndTime, Position and Text. The rows are then
    ''' bound to the grid through a DataSet. The column indexes used below follow that element
    ''' order, because DataSet.ReadXml infers the columns in the order the child elements first
    ''' appear.
    ''' </summary>
    Public Sub populateCustomTextGrid()
        ' This sub will populate custom content grid with content items stored in XML
        ' Setup required variables
        Dim oXMLHelper As New xmlHelper
        Dim oTempLanguageDoc As New XmlDocument
        Dim oOurData As New XmlDocument
        Dim iId As String = ""
        Dim sEndTime As String = ""
        Dim iStartTime As String = ""
        Dim iPosition As String = ""
        Dim sMsgText As String = ""
        Dim sData As String = ""
        oTempLanguageDoc.LoadXml("<rows></rows>")

        ' Get data
        Dim oLanguages As XmlNodeList = goLanguagesXML.SelectNodes("languages/language")
        ' Item(0) returns Nothing when the languages XML has no language element; the next line
        ' then throws, and the exception passes to the caller because this method has no handler
        ' of its own.
        Dim oLanguage As XmlNode = oLanguages.Item(0)
        Dim oCustomContentItems As XmlNodeList = oLanguage.SelectNodes("customContent/item[@name='" & msContentItem & "']/message")
        Dim oCustomContentItem As XmlNode
        For Each oCustomContentItem In oCustomContentItems
            ' Reloading the template gives each message a fresh row; the previous row has already
            ' been copied into oTempLanguageDoc.
            oOurData.LoadXml("<row><id></id><StartTime></StartTime><EndTime></EndTime><Position></Position><Text></Text></row>")
            oXMLHelper.bGetAttributeValue(oCustomContentItem, "", "id", iId, xmlHelper.enumThrowException.doNotThrowException)
            oXMLHelper.bGetAttributeValue(oCustomContentItem, "", "startTime", iStartTime, xmlHelper.enumThrowException.doNotThrowException)
            oXMLHelper.bGetAttributeValue(oCustomContentItem, "", "endTime", sEndTime, xmlHelper.enumThrowException.doNotThrowException)
            oXMLHelper.bGetAttributeValue(oCustomContentItem, "", "position", iPosition, xmlHelper.enumThrowException.doNotThrowException)
            oXMLHelper.bGetNodeValue(oCustomContentItem, "", sMsgText, xmlHelper.enumThrowException.doNotThrowException)
            oXMLHelper.bSetNodeValue(oOurData, "row/id", iId, xmlHelper.enumThrowException.doNotThrowException)
            oXMLHelper.bSetNodeValue(oOurData, "row/StartTime", iStartTime, xmlHelper.enumThrowException.doNotThrowException)
            oXMLHelper.bSetNodeValue(oOurData, "row/EndTime", sEndTime, xmlHelper.enumThrowException.doNotThrowException)
            oXMLHelper.bSetNodeValue(oOurData, "row/Position", iPosition, xmlHelper.enumThrowException.doNotThrowException)
            oXMLHelper.bSetNodeValue(oOurData, "row/Text", sMsgText, xmlHelper.enumThrowException.doNotThrowException)
            ' The loop variable is reused to hold the built row. For Each over an XmlNodeList uses
            ' its own enumerator, so iteration still continues over the original messages.
            oCustomContentItem = oOurData.SelectSingleNode("row")
            ' ImportNode with deep set to True copies the row into oTempLanguageDoc, since a node
            ' that belongs to one XmlDocument cannot be appended to another.
            oTempLanguageDoc.SelectSingleNode("rows").AppendChild(oTempLanguageDoc.ImportNode(oCustomContentItem, True))
        Next

        ' Populate data grid if it contains some data
        If oCustomContentItems.Count > 0 Then
            Dim oDataLanguages As New DataSet("Custom Text Dataset")
            ' ReadXml turns each row element into a record of a table named row, which is why
            ' DataMember is set to "row" below.
            oDataLanguages.ReadXml(New XmlNodeReader(oTempLanguageDoc))
            dgCustomText.DataSource = oDataLanguages.DefaultViewManager
            dgCustomText.DataMember = "row"
            ' Column 0 holds the message id. It is hidden from the user but still read back by
            ' dgCustomText_CellClick.
            dgCustomText.Columns(0).Visible = False
            dgCustomText.Columns(1).MinimumWidth = 10
            dgCustomText.Columns(2).MinimumWidth = 10
            dgCustomText.Columns(3).MinimumWidth = 10
            ' The Text column gets most of the width; the three timing and position columns only
            ' need a small minimum.
            dgCustomText.Columns(4).MinimumWidth = 420
            dgCustomText.Refresh()
        Else
            ' If no data to display, clear grid
            dgCustomText.DataSource = Nothing
            dgCustomText.DataMember = Nothing
            ' After the data source is removed, Rows.Clear empties any rows left over from the
            ' previously shown item.
            dgCustomText.Rows.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Fills the four filter lists by key. loadCustomContentItem later selects their entries using
    ''' the comma-separated strings stored in the filter attributes, so a stored value is selected
    ''' only if a list entry matches it as a string.
    ''' </summary>
    Private Sub populateFilters()
        populateControl_ListBox(lstCpuFamily, "cpuFamily")
        populateControl_ListBox(lstGraphicsInUse, "graphicsInUse")
        populateControl_ListBox(lstNorthbridgeFamily, "northbridgeFamily")
        populateControl_ListBox(lstStarRating, "starRating")
    End Sub

    ''' <summary>
    ''' Copies the item named by msContentItem from the settings XML into the controls. Each control
    ''' is first reset to its default, then each filter element ticks the matching check box and
    ''' selects the listed values. The method ends by refilling the custom text grid and clearing
    ''' the dirty flag. Clearing the flag has to come last, because the control changes above fire
    ''' the edit handlers.
    ''' </summary>
    Private Sub loadCustomContentItem()
        ' If current selected item has been changed and all old data is stored we need 
        ' to load new data so first get all data
        Dim oXMLHelper As New xmlHelper
        Dim oCustomContentItem As XmlNode
        Dim oFilters As XmlNodeList
        Dim oFilter As XmlNode
        Dim asWork() As String
        Dim sValue As String = ""

        ' Load custom content item
        Try
            ' May be Nothing when the name is empty or not found; the filter and playback blocks
            ' below check for that before reading child nodes.
            oCustomContentItem = goSettingsXML.SelectSingleNode("settings/customContent/item[@name='" & msContentItem & "']")

            ' Populate general info
            oXMLHelper.bGetAttributeValue(oCustomContentItem, "", "filename", sValue, xmlHelper.enumThrowException.doNotThrowException)
            ' The full path is rebuilt from the content folder, the item name and the stored file
            ' name. Example: item promo with filename clip.wmv gives gsCustomContentDir &
            ' "promo\clip.wmv". bSaveCustomContentItem keeps only Path.GetFileName of this text,
            ' so the folder part is never stored.
            If msContentItem <> "" Then txtVideo.Text = gsCustomContentDir & msContentItem & "\" & sValue Else txtVideo.Text = ""

            ' Determine lock setting and set check box approriately
            oXMLHelper.bGetAttributeValue(oCustomContentItem, "", "locked", sValue, xmlHelper.enumThrowException.doNotThrowException)
            ' Only the exact lowercase string true ticks the box; any other value clears it.
            If sValue = "true" Then chkLock.Checked = True Else chkLock.Checked = False

            ' Determine add to main disclaimer setting and set check box approriately
            oXMLHelper.bGetAttributeValue(oCustomContentItem, "", "addToMainDisclaimer", sValue, xmlHelper.enumThrowException.doNotThrowException)
            If sValue = "true" Then chkAddToDisclaimer.Checked = True Else chkAddToDisclaimer.Checked = False

            ' Load duration
            oXMLHelper.bGetAttributeValue(oCustomContentItem, "", "duration", sValue, xmlHelper.enumThrowException.doNotThrowException)
            txtStaticImageDuration.Text = sValue

            ' Initialise filters
            lstCpuFamily.SelectedItems.Clear() : lstCpuFamily.Enabled = False : chkCpuFamily.Checked = False
            lstGraphicsInUse.SelectedItems.Clear() : lstGraphicsInUse.Enabled = False : chkGraphicsInUse.Checked = False
            lstNorthbridgeFamily.SelectedItems.Clear() : lstNorthbridgeFamily.Enabled = False : chkNorthbridgeFamily.Checked = False
            lstStarRating.SelectedItems.Clear() : lstStarRating.Enabled = False : chkStarRating.Checked = False
            chkLaptop.Checked = False : chkDesktop.Checked = False : chkUltraLowVoltage.Checked = False : chkEnhancedWireless.Checked = False

            ' Load filters
            If Not oCustomContentItem Is Nothing Then
                ' bSaveCustomContentItem writes one attribute per filter element, but each element
                ' is checked here for all attributes. Across several elements, list selections add
                ' up, while for the boolean attributes the last element read wins.
                oFilters = oCustomContentItem.SelectNodes("filter")
                For Each oFilter In oFilters
                    ' CPU family
                    If Not oFilter.Attributes("cpuFamily") Is Nothing Then
                        oXMLHelper.bGetAttributeValue(oFilter, "", "cpuFamily", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        If sValue <> "" Then
                            chkCpuFamily.Checked = True
                            lstCpuFamily.Enabled = True
                            ' Example: a value of "a,b" splits into two entries, and each one is
                            ' added to the selection. Entries are not trimmed, so "a, b" gives "
                            ' b" with a leading space.
                            asWork = sValue.Split(",")
                            ' sValue is reused as the loop variable, so after the loop it holds
                            ' the last split entry until the next attribute read overwrites it.
                            For Each sValue In asWork
                                lstCpuFamily.SelectedItems.Add(sValue)
                            Next
                        End If
                    End If

                    ' Graphics in use
                    If Not oFilter.Attributes("graphicsInUse") Is Nothing Then
                        oXMLHelper.bGetAttributeValue(oFilter, "", "graphicsInUse", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        If sValue <> "" Then
                            chkGraphicsInUse.Checked = True
                            lstGraphicsInUse.Enabled = True
                            asWork = sValue.Split(",")
                            For Each sValue In asWork
                                lstGraphicsInUse.SelectedItems.Add(sValue)
                            Next
                        End If
                    End If

                    ' Northbridge family
                    If Not oFilter.Attributes("northbridgeFamily") Is Nothing Then
                        oXMLHelper.bGetAttributeValue(oFilter, "", "northbridgeFamily", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        If sValue <> "" Then
                            chkNorthbridgeFamily.Checked = True
                            lstNorthbridgeFamily.Enabled = True
                            asWork = sValue.Split(",")
                            For Each sValue In asWork
                                lstNorthbridgeFamily.SelectedItems.Add(sValue)
                            Next
                        End If
                    End If

                    ' Star rating
                    If Not oFilter.Attributes("starRating") Is Nothing Then
                        oXMLHelper.bGetAttributeValue(oFilter, "", "starRating", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        If sValue <> "" Then
                            chkStarRating.Checked = True
                            lstStarRating.Enabled = True
                            asWork = sValue.Split(",")
                            For Each sValue In asWork
                                lstStarRating.SelectedItems.Add(sValue)
                            Next
                        End If
                    End If

                    ' Laptop
                    If Not oFilter.Attributes("laptop") Is Nothing Then
                        oXMLHelper.bGetAttributeValue(oFilter, "", "laptop", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        If sValue <> "" Then
                            ' Boolean filters are stored only when true, so reading the attribute
                            ' normally ticks the box; the Else branch covers any other stored
                            ' text.
                            If sValue = "true" Then chkLaptop.Checked = True Else chkLaptop.Checked = False
                        End If
                    End If

                    ' Desktop
                    If Not oFilter.Attributes("desktop") Is Nothing Then
                        oXMLHelper.bGetAttributeValue(oFilter, "", "desktop", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        If sValue <> "" Then
                            If sValue = "true" Then chkDesktop.Checked = True Else chkDesktop.Checked = False
                        End If
                    End If

                    ' ultraLowVoltage
                    If Not oFilter.Attributes("ultraLowVoltage") Is Nothing Then
                        oXMLHelper.bGetAttributeValue(oFilter, "", "ultraLowVoltage", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        If sValue <> "" Then
                            If sValue = "true" Then chkUltraLowVoltage.Checked = True Else chkUltraLowVoltage.Checked = False
                        End If
                    End If

                    ' enhancedWireless
                    If Not oFilter.Attributes("enhancedWireless") Is Nothing Then
                        oXMLHelper.bGetAttributeValue(oFilter, "", "enhancedWireless", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        If sValue <> "" Then
                            If sValue = "true" Then chkEnhancedWireless.Checked = True Else chkEnhancedWireless.Checked = False
                        End If
                    End If
                Next
            End If

            ' Determine play back setting and set radio button approriately
            If Not oCustomContentItem Is Nothing Then
                oXMLHelper.bGetAttributeValue(oCustomContentItem, "", "showInWindow", sValue, xmlHelper.enumThrowException.doNotThrowException)
                ' Both an item without showInWindow set to true and a missing item fall back to
                ' full-screen playback.
                If sValue = "true" Then rdWindowed.Checked = True Else rdFullScreen.Checked = True
            Else
                rdFullScreen.Checked = True
            End If

            ' Populate custom text grid
            populateCustomTextGrid()

            ' Records form as being in a non dirty state
            bIsDirty = False
        Catch ex As brinovelException
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oErrorHandler = Nothing
        Catch ex As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the shown item instead of editing it in place. The old item element is removed, a
    ''' new one is built from the controls in a scratch document, and it is appended at the end of
    ''' settings/customContent. A saved item therefore moves to the end of that list, and attributes
    ''' or children that this form does not write are not carried over. The language data is not
    ''' touched here.
    ''' </summary>
    Public Sub bSaveCustomContentItem()
        Dim oXMLHelper As New xmlHelper
        Dim oNewCustomContentXML As New XmlDocument
        Dim oCustomContentXML As XmlNode
        Dim sValue As String = ""
        Dim oNewCustomContentFilterXML As XmlDocument
        Dim oFilterXML As XmlNode

        Try
            ' Delete old custom content item
            deleteCustomContentItem()

            ' Set custom content data
            oNewCustomContentXML.LoadXml("<item name='' filename='' showInWindow='' locked='false' addToMainDisclaimer='' duration=''></item>")
            oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "name", msContentItem, xmlHelper.enumThrowException.doNotThrowException, False)

            ' If a new video has been selected then copy file
            If mbVideoChanged Then
                ' Delete custom content dir (if it exists) and recreate so we don't leave old items lying around
                If IO.Directory.Exists(gsCustomContentDir & msContentItem) Then
                    ' Deleting the folder recursively removes any earlier video for this item, so
                    ' that only the newly chosen file remains in it.
                    IO.Directory.Delete(gsCustomContentDir & msContentItem, True)
                End If
                IO.Directory.CreateDirectory(gsCustomContentDir & msContentItem)
                ' Copy new file
                File.Copy(txtVideo.Text, gsCustomContentDir & msContentItem & "\" & Path.GetFileName(txtVideo.Text))
                mbVideoChanged = False
            End If
            ' Only the file name is stored; loadCustomContentItem rebuilds the full path from the
            ' content folder and the item name.
            oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "filename", Path.GetFileName(txtVideo.Text), xmlHelper.enumThrowException.doNotThrowException, False)

            ' Static image duration
            oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "duration", txtStaticImageDuration.Text, xmlHelper.enumThrowException.doNotThrowException, True)

            ' Lock application
            If chkLock.Checked Then
                oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "locked", "true", xmlHelper.enumThrowException.doNotThrowException, False)
            Else
                oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "locked", "false", xmlHelper.enumThrowException.doNotThrowException, False)
            End If

            ' Add to main disclaimer setting
            If chkAddToDisclaimer.Checked Then
                oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "addToMainDisclaimer", "true", xmlHelper.enumThrowException.doNotThrowException, False)
            Else
                oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "addToMainDisclaimer", "false", xmlHelper.enumThrowException.doNotThrowException, False)
            End If

            ' Playback
            If rdWindowed.Checked Then
                oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "showInWindow", "true", xmlHelper.enumThrowException.doNotThrowException, False)
            Else
                oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "showInWindow", "false", xmlHelper.enumThrowException.doNotThrowException, False)
            End If

            ' Control filter data - Stored XML is, for example, like this:
            '   <filter cpuFamily="mobile" gpuFamily="intel" northbridgeFamily="intel" desktop="true" />
            ' and constructed XML would be like this:
            '   <filter cpuFamily="mobile,amd" gpuFamily="intel,amd" northbridgeFamily="intel,amd" starRating="2,3,4" desktop="true" />
            oNewCustomContentFilterXML = New XmlDocument
            ' oNewCustomContentFilterXML is a scratch document. Each filter gets its own filter
            ' element holding a single attribute, and the document is reloaded before each block
            ' so attributes never pile up on one element.
            oNewCustomContentFilterXML.LoadXml("<filter/>")

            ' CPU family
            If chkCpuFamily.Checked Then
                sValue = ""
                For Each oItem As Object In lstCpuFamily.SelectedItems
                    ' Values are joined with a trailing comma, and the last character is then
                    ' removed. Example: selecting 2, 3 and 4 gives "2,3,4," and then "2,3,4". With
                    ' nothing selected the string stays empty, so no filter element is written
                    ' even though the box is checked.
                    sValue &= CStr(oItem).ToString & ","
                Next
                If sValue <> "" Then
                    sValue = sValue.Remove(sValue.Length - 1, 1)
                    oXMLHelper.bSetAttributeValue(oNewCustomContentFilterXML, "filter", "cpuFamily", sValue, xmlHelper.enumThrowException.doNotThrowException, True)
                    oFilterXML = oNewCustomContentFilterXML.SelectSingleNode("filter")
                    ' ImportNode copies the filter from the scratch document into the item
                    ' document, since nodes cannot be moved between XmlDocuments.
                    oNewCustomContentXML.SelectSingleNode("item").AppendChild(oNewCustomContentXML.ImportNode(oFilterXML, True))
                End If
            End If

            ' Graphics in use
            If chkGraphicsInUse.Checked Then
                oNewCustomContentFilterXML.LoadXml("<filter/>")
                sValue = ""
                For Each oItem As Object In lstGraphicsInUse.SelectedItems
                    sValue &= CStr(oItem).ToString & ","
                Next
                If sValue <> "" Then
                    sValue = sValue.Remove(sValue.Length - 1, 1)
                    oXMLHelper.bSetAttributeValue(oNewCustomContentFilterXML, "filter", "graphicsInUse", sValue, xmlHelper.enumThrowException.doNotThrowException, True)
                    oFilterXML = oNewCustomContentFilterXML.SelectSingleNode("filter")
                    oNewCustomContentXML.SelectSingleNode("item").AppendChild(oNewCustomContentXML.ImportNode(oFilterXML, True))
                End If
            End If

            ' Northbridge family
            If chkNorthbridgeFamily.Checked Then
                oNewCustomContentFilterXML.LoadXml("<filter/>")
                sValue = ""
                For Each oItem As Object In lstNorthbridgeFamily.SelectedItems
                    sValue &= CStr(oItem).ToString & ","
                Next
                If sValue <> "" Then
                    sValue = sValue.Remove(sValue.Length - 1, 1)
                    oXMLHelper.bSetAttributeValue(oNewCustomContentFilterXML, "filter", "northbridgeFamily", sValue, xmlHelper.enumThrowException.doNotThrowException, True)
                    oFilterXML = oNewCustomContentFilterXML.SelectSingleNode("filter")
                    oNewCustomContentXML.SelectSingleNode("item").AppendChild(oNewCustomContentXML.ImportNode(oFilterXML, True))
                End If
            End If

            ' Star rating
            If chkStarRating.Checked Then
                oNewCustomContentFilterXML.LoadXml("<filter/>")
                sValue = ""
                For Each oItem As Object In lstStarRating.SelectedItems
                    sValue &= CStr(oItem).ToString & ","
                Next
                If sValue <> "" Then
                    sValue = sValue.Remove(sValue.Length - 1, 1)
                    oXMLHelper.bSetAttributeValue(oNewCustomContentFilterXML, "filter", "starRating", sValue, xmlHelper.enumThrowException.doNotThrowException, True)
                    oFilterXML = oNewCustomContentFilterXML.SelectSingleNode("filter")
                    oNewCustomContentXML.SelectSingleNode("item").AppendChild(oNewCustomContentXML.ImportNode(oFilterXML, True))
                End If
            End If

            ' Laptop
            If chkLaptop.Checked Then
                ' Boolean filters are written only when ticked. An unticked box leaves the
                ' attribute out rather than writing false, and loadCustomContentItem leaves a box
                ' unticked when the attribute is missing.
                oNewCustomContentFilterXML.LoadXml("<filter/>")
                oXMLHelper.bSetAttributeValue(oNewCustomContentFilterXML, "filter", "laptop", "true", xmlHelper.enumThrowException.doNotThrowException, True)
                oFilterXML = oNewCustomContentFilterXML.SelectSingleNode("filter")
                oNewCustomContentXML.SelectSingleNode("item").AppendChild(oNewCustomContentXML.ImportNode(oFilterXML, True))
            End If

            ' Desktop
            If chkDesktop.Checked Then
                oNewCustomContentFilterXML.LoadXml("<filter/>")
                oXMLHelper.bSetAttributeValue(oNewCustomContentFilterXML, "filter", "desktop", "true", xmlHelper.enumThrowException.doNotThrowException, True)
                oFilterXML = oNewCustomContentFilterXML.SelectSingleNode("filter")
                oNewCustomContentXML.SelectSingleNode("item").AppendChild(oNewCustomContentXML.ImportNode(oFilterXML, True))
            End If

            ' Ultra low voltage
            If chkUltraLowVoltage.Checked Then
                oNewCustomContentFilterXML.LoadXml("<filter/>")
                oXMLHelper.bSetAttributeValue(oNewCustomContentFilterXML, "filter", "ultraLowVoltage", "true", xmlHelper.enumThrowException.doNotThrowException, True)
                oFilterXML = oNewCustomContentFilterXML.SelectSingleNode("filter")
                oNewCustomContentXML.SelectSingleNode("item").AppendChild(oNewCustomContentXML.ImportNode(oFilterXML, True))
            End If

            ' Enhanced wireless
            If chkEnhancedWireless.Checked Then
                oNewCustomContentFilterXML.LoadXml("<filter/>")
                oXMLHelper.bSetAttributeValue(oNewCustomContentFilterXML, "filter", "enhancedWireless", "true", xmlHelper.enumThrowException.doNotThrowException, True)
                oFilterXML = oNewCustomContentFilterXML.SelectSingleNode("filter")
                oNewCustomContentXML.SelectSingleNode("item").AppendChild(oNewCustomContentXML.ImportNode(oFilterXML, True))
            End If

            ' Add new custom content item
            oCustomContentXML = oNewCustomContentXML.SelectSingleNode("item")
            ' The rebuilt item becomes the last child of settings/customContent in the shared
            ' settings document.
            goSettingsXML.SelectSingleNode("settings/customContent").AppendChild(goSettingsXML.ImportNode(oCustomContentXML, True))

            ' Set form as is no longer dirty
            mbIsDirty = False
            mbDeleted = False
        Catch ex As brinovelException
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oErrorHandler = Nothing
        Catch ex As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' SelectSingleNode returns only the first item whose name matches, so a single call removes at
    ''' most one element; populateCustomContentCombo shows only one combo entry for each name.
    ''' </summary>
    Private Sub deleteCustomContentItem()
        Try
            Dim oCustomContentItem As XmlNode = goSettingsXML.SelectSingleNode("settings/customContent/item[@name='" & msContentItem & "']")
            If Not oCustomContentItem Is Nothing Then
                goSettingsXML.SelectSingleNode("settings/customContent").RemoveChild(oCustomContentItem)
            End If
        Catch ex As brinovelException
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oErrorHandler = Nothing
        Catch ex As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the settings delete, this removes the matching item from every language element,
    ''' together with the display name, disclaimer and messages held under it.
    ''' </summary>
    Private Sub deleteCustomContentItemLanguage()
        Dim oCustomContentItems As XmlNodeList
        Dim oCustomContentItem As XmlNode
        Try
            ' Delete display name
            oCustomContentItems = goLanguagesXML.SelectNodes("languages/language/customContent/item[@name='" & msContentItem & "']")
            For Each oCustomContentItem In oCustomContentItems
                oCustomContentItem.ParentNode.RemoveChild(oCustomContentItem)
            Next
        Catch ex As brinovelException
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oErrorHandler = Nothing
        Catch ex As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns False without changing anything when an item with that name already exists.
    ''' Otherwise it appends a default item to the settings XML: not windowed, unlocked, not in the
    ''' main disclaimer, duration 20. It also adds an item with the given display name and an empty
    ''' disclaimer under customContent in every language, then selects the new item in the combo. If
    ''' an exception is caught and logged, the function runs past the end and returns the default
    ''' value, False.
    ''' </summary>
    Public Function bAddNewCustomContentItem(ByVal sContentItem As String, ByVal sContentDisplayName As String) As Boolean
        ' This function will perform the addition of a new item of content
        Dim oXMLHelper As New xmlHelper
        Dim oNewCustomContentXML As New XmlDocument
        Dim oCustomContentXML As XmlNode
        Dim sValue As String = ""

        Try
            ' Determine if an item already exists with this name
            oCustomContentXML = goSettingsXML.SelectSingleNode("settings/customContent/item[@name='" & sContentItem & "']")

            If Not oCustomContentXML Is Nothing Then
                ' Item already exists so stop here
                Return False
            End If

            ' Set custom content data
            msContentItem = sContentItem
            oNewCustomContentXML.LoadXml("<item name='' filename='' showInWindow='' locked='false' addToMainDisclaimer='' duration=''></item>")
            oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "name", msContentItem, xmlHelper.enumThrowException.doNotThrowException, False)
            oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "showInWindow", "false", xmlHelper.enumThrowException.doNotThrowException, False)
            oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "locked", "false", xmlHelper.enumThrowException.doNotThrowException, False)
            oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "addToMainDisclaimer", "false", xmlHelper.enumThrowException.doNotThrowException, False)
            oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "duration", "20", xmlHelper.enumThrowException.doNotThrowException, False)

            ' Add new custom content item
            oCustomContentXML = oNewCustomContentXML.SelectSingleNode("item")
            goSettingsXML.SelectSingleNode("settings/customContent").AppendChild(goSettingsXML.ImportNode(oCustomContentXML, True))

            ' Add default language settings for content
            oNewCustomContentXML.LoadXml("<item name=''><displayName></displayName><disclaimer></disclaimer></item>")
            ' Set values
            oXMLHelper.bSetAttributeValue(oNewCustomContentXML, "item", "name", msContentItem, xmlHelper.enumThrowException.doNotThrowException, False)
            oXMLHelper.bSetNodeValue(oNewCustomContentXML, "item/displayName", sContentDisplayName, xmlHelper.enumThrowException.doNotThrowException)

            ' DocumentElement is the item element just built, so it is the node imported into each
            ' language below.
            oCustomContentXML = oNewCustomContentXML.DocumentElement

            ' Add to all languages
            Dim oLanguage As XmlNode
            Dim oLanguages As XmlNodeList = goLanguagesXML.SelectNodes("languages/language")
            For Each oLanguage In oLanguages
                ' A separate import is made for each language, because one node can have only one
                ' parent. This step needs a customContent element in every language.
                oLanguage.SelectSingleNode("customContent").AppendChild(goLanguagesXML.ImportNode(oCustomContentXML, True))
            Next

            ' Re-create custom content combo and set dirty flags
            Dim oNewContentItem As New valueDescriptionPair(msContentItem, sContentDisplayName)
            ' The new entry is added directly instead of rebuilding the whole combo. bIsDirty is
            ' cleared before the selection, because msContentItem already names the new item; a
            ' save at that point would rebuild it from the old item's controls.
            cmbCustomContentItem.Items.Add(oNewContentItem)
            bIsDirty = False
            cmbCustomContentItem.SelectedItem = oNewContentItem
            commonFunctions.bCloseDependantForms(enumCloseDependantForms.other)
            DirectCast(ParentForm, frmMain).bIsDirty = True
            Return True
        Catch ex As brinovelException
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oErrorHandler = Nothing
        Catch ex As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Preview runs the player against saved files. All open forms are first brought to a saved
    ''' state, and if the project is still dirty the user must agree to save it or the preview is
    ''' cancelled. The player is started with the item name and a content folder: the live path for
    ''' store-level users, the project folder for everyone else.
    ''' </summary>
    Private Sub btnPreviewThisItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviewThisItem.Click
        Try
            ' Make sure all open forms are in a saved state
            commonFunctions.bCheckStatusAllOpenForms(DirectCast(ParentForm, frmMain))

            ' Let user know that project needs to be saved before previewing
            Dim sContentDir As String
            Dim iResponse As Integer
            If DirectCast(ParentForm, frmMain).bIsDirty Then
                iResponse = MsgBox(My.Resources.ResourceManager.GetString("msgSaveProjectWarning"), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, gsAPPLICATION_TITLE)
                ' MsgBoxResult.Yes has the value 6; any other answer leaves the project unsaved
                ' and returns without starting the player.
                If iResponse = 6 Then
                    bSaveProject()
                    DirectCast(ParentForm, frmMain).bIsDirty = False
                Else
                    Exit Sub
                End If
            End If

            ' Run content
            Dim oProcessInfoForPlayer As New ProcessStartInfo()
            If giSecurityLevel = enumSecurityLevel.store Then
                sContentDir = gsLivePath
            Else
                sContentDir = gsProjectDir
            End If
            ' The executable is resolved against the application's base directory, so the working
            ' directory does not matter.
            oProcessInfoForPlayer.FileName = AppDomain.CurrentDomain.BaseDirectory & "TCEPlayer.exe"
            ' The arguments are pipe-separated, with the item after {C} and the folder after {P}.
            ' Example: item promo and folder D give "|{C}promo|{P}D|".
            oProcessInfoForPlayer.Arguments = "|{C}" & msContentItem & "|{P}" & sContentDir & "|"
            System.Diagnostics.Process.Start(oProcessInfoForPlayer)
        Catch ex As brinovelException
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oErrorHandler = Nothing
        Catch ex As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Saves when focus leaves the form, but unlike the switch and close paths it neither closes
    ''' dependant forms nor marks frmMain dirty.
    ''' </summary>
    Private Sub frmCustomContent_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        If mbIsDirty Then
            bSaveCustomContentItem()
        End If
    End Sub

    ''' <summary>
    ''' Setting Handled to True drops the key, so only the digits 0 to 9 and Backspace are accepted
    ''' from typing. The box can still be left empty, and an empty value is then saved as the
    ''' duration.
    ''' </summary>
    Private Sub txtStaticImageDuration_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStaticImageDuration.KeyPress
        If e.KeyChar <> vbBack Then
            Select Case e.KeyChar
                Case "0" To "9"
                Case Else
                    e.Handled = True
            End Select
        End If

    End Sub
End Class
