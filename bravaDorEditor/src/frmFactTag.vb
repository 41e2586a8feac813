' Lets the user choose and order the bios items (fact tags) used by the editor, working directly
' on the in-memory settings document goSettingsXML. lstAvailable is filled from availableBiosItems
' and customBiosItems, minus any name already under biosItems; lstSelected mirrors biosItems in
' document order. The add, remove, move and lock handlers change a list entry and the matching XML
' item node together, so list order and XML order stay aligned. Markers in each entry's display
' text carry state: a "[custom] " prefix for custom items and a " [*]" suffix for locked items.
' Any control change sets a dirty flag, which is passed on to the main form when the form closes.
Option Explicit On

Public Class frmFactTag

    ''' <summary>
    ''' Set by eventHandler and cleared by populateForm and FormClosing; it tracks unsaved changes
    ''' for this form only.
    ''' </summary>
    Private mbIsDirty As Boolean = False
    ' This constant holds the tag text used to identify bios items that come from the Custom Content file
    Private Const msCUSTOM_CONTENT_TAG As String = "[custom] "
    ''' <summary>
    ''' Appended, with its leading space, to a selected entry's display text when the XML item has
    ''' locked="true"; users below the intel security level cannot add or remove entries that carry
    ''' it.
    ''' </summary>
    Private Const msLOCKED_TAG As String = " [*]"
    ''' <summary>
    ''' Exposes the dirty flag; populateForm uses the setter to clear it after reloading the lists.
    ''' </summary>
    Public Property bIsDirty() As Boolean
        Get
            Return mbIsDirty
        End Get
        Set(ByVal value As Boolean)
            mbIsDirty = value
        End Set
    End Property

    ''' <summary>
    ''' Shared handler wired to the change events of controls; it ignores sender and args and only
    ''' marks the form dirty. Like every handler here, it logs the custom exception type with that
    ''' exception's own parameters and severity, and logs any other exception as critical, so
    ''' nothing propagates to the caller.
    ''' </summary>
    Sub eventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            mbIsDirty = True
        Catch myEx As brinovelException
            Dim eH As New errorHandler
            eH.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            eH = Nothing
        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            eH = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Walks only the form's direct children, so controls inside containers are not wired. The test
    ''' uses GetType Is, an exact type match, so subclasses of these control types are skipped.
    ''' Buttons are wired too, so clicking any top-level button sets the dirty flag.
    ''' </summary>
    Sub addHandlerToControls()
        Dim ctl As Object
        Try
            For Each ctl In Me.Controls
                If ctl.GetType Is GetType(TextBox) Then
                    AddHandler CType(ctl, TextBox).TextChanged, AddressOf eventHandler
                End If
                If ctl.GetType Is GetType(CheckBox) Then
                    AddHandler CType(ctl, CheckBox).CheckedChanged, AddressOf eventHandler
                End If
                If ctl.GetType Is GetType(ComboBox) Then
                    AddHandler CType(ctl, ComboBox).SelectedIndexChanged, AddressOf eventHandler
                End If
                If ctl.GetType Is GetType(RadioButton) Then
                    AddHandler CType(ctl, RadioButton).CheckedChanged, AddressOf eventHandler
                End If
                If ctl.GetType Is GetType(Button) Then
                    AddHandler CType(ctl, Button).Click, AddressOf eventHandler
                End If
            Next
        Catch myEx As brinovelException
            Dim eH As New errorHandler
            eH.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            eH = Nothing
        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            eH = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds the left-hand menu and help content, hides the lock button for lower security levels,
    ''' then fills the lists. Handlers are wired after populateForm, so changes made while loading
    ''' do not mark the form dirty.
    ''' </summary>
    Private Sub frmFactTag_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim mnuLHM As New MenuStrip

        Try
            Me.Text = My.Resources.ResourceManager.GetString("frmFactTag_title")
            commonFunctions.bInitialiseLeftHandMenu(mnuLHM)
            ' Looks the menu item up by the key "frmFactTag" to highlight this form. If no item
            ' has that key, the resulting exception is logged and the remaining load steps are
            ' skipped.
            mnuLHM.Items.Item("frmFactTag").BackColor = SystemColors.Control
            Me.MainMenuStrip = mnuLHM
            Me.Controls.Add(mnuLHM)
            wbContent.DocumentText = commonFunctions.sGetPageContent("contentFactTag.html")
            hlpHelpProvider.HelpNamespace = gsEditorAssetsDir & "helpFactTag.html"
            ' Only the intel level can lock or unlock items; the add and remove handlers enforce
            ' the same level for locked entries.
            If giSecurityLevel <> enumSecurityLevel.intel Then
                btnLock.Visible = False
            End If
            populateForm()
            addHandlerToControls()
        Catch myEx As brinovelException
            Dim eH As New errorHandler
            eH.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            eH = Nothing
        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            eH = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Fact tag edits are already in the in-memory settings, so the main form is told that they
    ''' are unsaved.
    ''' </summary>
    Private Sub frmFactTag_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The local flag is cleared before being passed on. The cast requires the form to be
        ' hosted with a frmMain as its ParentForm.
        If mbIsDirty Then
            mbIsDirty = False
            DirectCast(Me.ParentForm, frmMain).bIsDirty = True
        End If
    End Sub

    ''' <summary>
    ''' Moves the chosen entry from the available list to the end of the selected list. It appends a
    ''' deep copy of the source XML item to the end of biosItems, so list order and XML order still
    ''' match.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim oXmlSelectedItem As System.Xml.XmlNode
        Dim sFactTagElement As String = ""
        Dim sFactTagDisplayName As String = ""
        Dim oSelectedItem As New valueDescriptionPair("", "")
        Try
            If lstAvailable.SelectedItem Is Nothing Then
                Exit Sub
            End If

            ' An entry whose text is empty is treated as no selection.
            If lstAvailable.SelectedItem.ToString = "" Then
                Exit Sub
            End If
            oSelectedItem = CType(lstAvailable.SelectedItem, valueDescriptionPair)
            sFactTagElement = oSelectedItem.sValue
            sFactTagDisplayName = oSelectedItem.sDescription

            ' The lock check runs on the display text, so it relies on the " [*]" suffix being
            ' present in the entry.
            If giSecurityLevel <> enumSecurityLevel.intel Then
                If sFactTagDisplayName.Contains(msLOCKED_TAG) Then
                    MsgBox(My.Resources.ResourceManager.GetString("msgInsufficientPermissions"), MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                    Exit Sub
                End If
            End If

            ' The list entry moves even when no XML node matches below.
            lstSelected.Items.Add(oSelectedItem)
            lstAvailable.Items.Remove(oSelectedItem)

            ' The "[custom] " prefix decides which settings section supplies the node to copy.
            If sFactTagDisplayName.StartsWith(msCUSTOM_CONTENT_TAG) Then
                ' Finds the item by its name child. For element "abc" the query is
                ' settings/customBiosItems/item[name='abc'], and the first match is used.
                oXmlSelectedItem = goSettingsXML.SelectSingleNode("settings/customBiosItems/item[name='" & sFactTagElement & "']")
                If Not oXmlSelectedItem Is Nothing Then
                    ' ImportNode with deep=True copies the whole item. The original stays under
                    ' customBiosItems, so populateForm relies on its check against biosItems to
                    ' keep the item out of the available list.
                    goSettingsXML.SelectSingleNode("settings/biosItems").AppendChild(goSettingsXML.ImportNode(oXmlSelectedItem, True))
                End If
            Else
                ' Non-custom entries are copied from availableBiosItems in the same way.
                oXmlSelectedItem = goSettingsXML.SelectSingleNode("settings/availableBiosItems/item[name='" & sFactTagElement & "']")
                If Not oXmlSelectedItem Is Nothing Then
                    goSettingsXML.SelectSingleNode("settings/biosItems").AppendChild(goSettingsXML.ImportNode(oXmlSelectedItem, True))
                End If
            End If

        Catch myEx As brinovelException
            Dim eH As New errorHandler
            eH.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            eH = Nothing
        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            eH = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Reverses btnAdd_Click. The entry goes back to the end of the available list without its lock
    ''' marker, and its node is detached from biosItems; the source sections are left untouched.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim xmlH As New xmlHelper
        Dim oXmlSelectedItem As System.Xml.XmlNode
        Dim sFactTagElement As String = ""
        Dim sFactTagDisplayName As String = ""
        Dim oSelectedItem As New valueDescriptionPair("", "")
        Try
            If lstSelected.SelectedItem Is Nothing Then
                Exit Sub
            End If

            ' Same empty-text guard as in btnAdd_Click.
            If lstSelected.SelectedItem.ToString = "" Then
                Exit Sub
            End If
            oSelectedItem = CType(lstSelected.SelectedItem, valueDescriptionPair)
            sFactTagElement = oSelectedItem.sValue
            sFactTagDisplayName = oSelectedItem.sDescription

            If giSecurityLevel <> enumSecurityLevel.intel Then
                If sFactTagDisplayName.Contains(msLOCKED_TAG) Then
                    MsgBox(My.Resources.ResourceManager.GetString("msgInsufficientPermissions"), MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                    Exit Sub
                End If
            End If
            ' Changes the same object that is then added and removed, so Items.Remove still finds
            ' it by reference. The "[custom] " prefix is kept, which matches how populateForm
            ' labels custom items in the available list.
            oSelectedItem.sDescription = oSelectedItem.sDescription.Replace(msLOCKED_TAG, "")
            lstAvailable.Items.Add(oSelectedItem)
            lstSelected.Items.Remove(oSelectedItem)

            ' Both branches look up the node under biosItems, because that is where selected items
            ' live regardless of their origin.
            If sFactTagDisplayName.StartsWith(msCUSTOM_CONTENT_TAG) Then
                oXmlSelectedItem = goSettingsXML.SelectSingleNode("settings/biosItems/item[name='" & sFactTagElement & "']")
                If Not oXmlSelectedItem Is Nothing Then
                    xmlH.bSetAttributeValue(oXmlSelectedItem, "name", "locked", "", xmlHelper.enumThrowException.doNotThrowException)
                    ' Removing the node from biosItems is what takes the item out of the
                    ' selection; populateForm will then list it as available again.
                    goSettingsXML.SelectSingleNode("settings/biosItems").RemoveChild(oXmlSelectedItem)
                End If
            Else
                oXmlSelectedItem = goSettingsXML.SelectSingleNode("settings/biosItems/item[name='" & sFactTagElement & "']")
                If Not oXmlSelectedItem Is Nothing Then
                    xmlH.bSetAttributeValue(oXmlSelectedItem, "", "locked", "", xmlHelper.enumThrowException.doNotThrowException)
                    goSettingsXML.SelectSingleNode("settings/biosItems").RemoveChild(oXmlSelectedItem)
                End If
            End If

        Catch myEx As brinovelException
            Dim eH As New errorHandler
            eH.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            eH = Nothing
        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            eH = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected entry one place up. Example: for [A,B,C] with B at index 1, B is removed
    ''' and reinserted at 0, giving [B,A,C], and B's XML node is moved before A. This relies on
    ''' lstSelected and biosItems being in the same order.
    ''' </summary>
    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Dim iSelectedIndex As Integer = lstSelected.SelectedIndex
        Dim oSelectedItem As Object = lstSelected.SelectedItem
        Dim sFactTagElement As String = ""
        Dim sFactTagDisplayName As String = ""
        Dim oSelectedListItem As New valueDescriptionPair("", "")
        Try
            ' With no selection SelectedItem is Nothing and SelectedIndex is -1, so this test also
            ' covers the -1 case.
            If oSelectedItem Is Nothing Then
                Exit Sub
            End If
            ' Index 0 is already at the top.
            If iSelectedIndex = 0 Then
                Exit Sub
            End If
            lstSelected.Items.RemoveAt(iSelectedIndex)
            lstSelected.Items.Insert(iSelectedIndex - 1, oSelectedItem)
            ' Reselecting the moved entry lets repeated clicks keep moving the same item.
            lstSelected.SelectedItem = oSelectedItem
            'Update the display name with the newly selected item
            oSelectedListItem = CType(lstSelected.SelectedItem, valueDescriptionPair)
            sFactTagElement = oSelectedListItem.sValue
            sFactTagDisplayName = oSelectedListItem.sDescription
            ' Update XML settings file
            Dim oXmlTopNode As System.Xml.XmlNode = goSettingsXML.SelectSingleNode("settings/biosItems/item[name='" & sFactTagElement & "']")
            If Not oXmlTopNode Is Nothing Then
                ' Inserting a node that is already in the tree first detaches it, so this swaps
                ' the node with its previous sibling. Whitespace or comment nodes would count as
                ' siblings too.
                oXmlTopNode.ParentNode.InsertBefore(oXmlTopNode, oXmlTopNode.PreviousSibling)
            End If
        Catch myEx As brinovelException
            Dim eH As New errorHandler
            eH.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            eH = Nothing
        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            eH = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of btnMoveUp_Click. For [A,B,C] with B at index 1, the result is [A,C,B], and B's
    ''' node is placed after C.
    ''' </summary>
    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        Dim iSelectedIndex As Integer = lstSelected.SelectedIndex
        Dim oSelectedItem As Object = lstSelected.SelectedItem
        Dim sFactTagElement As String = ""
        Dim sFactTagDisplayName As String = ""
        Dim oSelectedListItem As New valueDescriptionPair("", "")

        Try
            If oSelectedItem Is Nothing Then
                Exit Sub
            End If
            ' The last index (Count - 1) cannot move further down.
            If iSelectedIndex = lstSelected.Items.Count - 1 Then
                Exit Sub
            End If
            lstSelected.Items.RemoveAt(iSelectedIndex)
            lstSelected.Items.Insert(iSelectedIndex + 1, oSelectedItem)
            lstSelected.SelectedItem = oSelectedItem

            'Update the display name with the newly selected item
            oSelectedListItem = CType(lstSelected.SelectedItem, valueDescriptionPair)
            sFactTagElement = oSelectedListItem.sValue
            sFactTagDisplayName = oSelectedListItem.sDescription

            ' Update XML settings file
            Dim oXmlTopNode As System.Xml.XmlNode = goSettingsXML.SelectSingleNode("settings/biosItems/item[name='" & sFactTagElement & "']")
            If Not oXmlTopNode Is Nothing Then
                ' Moves the node after its next sibling, so the XML order follows the list order.
                oXmlTopNode.ParentNode.InsertAfter(oXmlTopNode, oXmlTopNode.NextSibling)
            End If
        Catch myEx As brinovelException
            Dim eH As New errorHandler
            eH.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            eH = Nothing
        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            eH = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the lock marker on the selected entry and writes locked="true" or "false" on the
    ''' matching biosItems node.
    ''' </summary>
    Private Sub btnLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLock.Click
        Dim iSelectedIndex As Integer
        Dim oXmlSelectedItem As System.Xml.XmlNode
        Dim sFactTagElement As String = ""
        Dim sFactTagDisplayName As String = ""
        Dim oSelectedItem As New valueDescriptionPair("", "")
        Dim xmlH As New xmlHelper
        Try
            If lstSelected.SelectedItem Is Nothing Then
                Exit Sub
            End If

            oSelectedItem = CType(lstSelected.SelectedItem, valueDescriptionPair)
            sFactTagElement = oSelectedItem.sValue
            sFactTagDisplayName = oSelectedItem.sDescription

            ' The display name always comes before the marker, so a locked entry gives an index
            ' above 0. Example: "Name [*]" is unlocked to "Name", and "Name" is locked to "Name
            ' [*]".
            If sFactTagDisplayName.IndexOf(msLOCKED_TAG) > 0 Then
                iSelectedIndex = lstSelected.SelectedIndex
                lstSelected.Items.RemoveAt(iSelectedIndex)
                ' The entry is replaced with a new pair at the same index rather than edited in
                ' place, so the list shows the new text.
                lstSelected.Items.Insert(iSelectedIndex, New valueDescriptionPair(sFactTagElement, sFactTagDisplayName.Replace(msLOCKED_TAG, "")))
                oXmlSelectedItem = goSettingsXML.SelectSingleNode("settings/biosItems/item[name='" & sFactTagElement & "']")
                If Not oXmlSelectedItem Is Nothing Then
                    xmlH.bSetAttributeValue(oXmlSelectedItem, "", "locked", "false", xmlHelper.enumThrowException.doNotThrowException)
                End If
            Else
                iSelectedIndex = lstSelected.SelectedIndex
                lstSelected.Items.RemoveAt(iSelectedIndex)
                ' Locking appends the marker, so a custom entry becomes "[custom] Name [*]", which
                ' matches the format populateForm builds.
                lstSelected.Items.Insert(iSelectedIndex, New valueDescriptionPair(sFactTagElement, sFactTagDisplayName & msLOCKED_TAG))
                oXmlSelectedItem = goSettingsXML.SelectSingleNode("settings/biosItems/item[name='" & sFactTagElement & "']")
                If Not oXmlSelectedItem Is Nothing Then
                    xmlH.bSetAttributeValue(oXmlSelectedItem, "", "locked", "true", xmlHelper.enumThrowException.doNotThrowException)
                End If
            End If

        Catch myEx As brinovelException
            Dim eH As New errorHandler
            eH.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            eH = Nothing
        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            eH = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Opens the fact tag editor modally with this form and an empty element name, which is the
    ''' new-item case.
    ''' </summary>
    Private Sub btnAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        Dim frmNewFactTag As New frmNewFactTag(Me, "")
        frmNewFactTag.ShowDialog()
    End Sub

    ''' <summary>
    ''' Checks lstAvailable before lstSelected. Only entries whose text contains the "[custom] "
    ''' prefix open the editor with their element name; any other entry gets the cannot-edit
    ''' message.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sFactTagElement As String = ""
        Dim sFactTagDisplayName As String = ""
        Dim oSelectedItem As New valueDescriptionPair("", "")

        If lstAvailable.SelectedItem Is Nothing Then
            ' If the available item list has no selected item, check the selected item list
            If lstSelected.SelectedItem Is Nothing Then
                MsgBox(My.Resources.ResourceManager.GetString("msgFactTagSelectFromAvailableList"), MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
            Else
                ' If an item is selected from the selected list...
                If lstSelected.SelectedItem.ToString <> "" Then
                    oSelectedItem = CType(lstSelected.SelectedItem, valueDescriptionPair)
                    sFactTagElement = oSelectedItem.sValue
                    sFactTagDisplayName = oSelectedItem.sDescription
                    If sFactTagDisplayName.Contains(msCUSTOM_CONTENT_TAG) Then
                        Dim frmNewFactTag As New frmNewFactTag(Me, sFactTagElement)
                        frmNewFactTag.ShowDialog()
                        Exit Sub
                    Else
                        MsgBox(My.Resources.ResourceManager.GetString("msgFactTagCannotBeEdited"), MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                        Exit Sub
                    End If
                End If
            End If
        Else
            ' If an item is selected from the available list...
            If lstAvailable.SelectedItem.ToString <> "" Then
                oSelectedItem = CType(lstAvailable.SelectedItem, valueDescriptionPair)
                sFactTagElement = oSelectedItem.sValue
                sFactTagDisplayName = oSelectedItem.sDescription
                If sFactTagDisplayName.Contains(msCUSTOM_CONTENT_TAG) Then
                    Dim frmNewFactTag As New frmNewFactTag(Me, sFactTagElement)
                    frmNewFactTag.ShowDialog()
                Else
                    MsgBox(My.Resources.ResourceManager.GetString("msgFactTagCannotBeEdited"), MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the data source form modally.
    ''' </summary>
    Private Sub btnDatasource_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDatasource.Click
        Dim frmNewDatasource As New frmDataSource
        frmNewDatasource.ShowDialog()
    End Sub

    ''' <summary>
    ''' Double-clicking an available entry follows the same rules as the edit button: custom entries
    ''' open the editor, others show the cannot-edit message.
    ''' </summary>
    Private Sub lstAvailable_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAvailable.DoubleClick
        Dim sFactTagElement As String = ""
        Dim sFactTagDisplayName As String = ""
        Dim oSelectedItem As New valueDescriptionPair("", "")

        If lstAvailable.SelectedItem Is Nothing Then
            MsgBox(My.Resources.ResourceManager.GetString("msgFactTagSelectFromAvailableList"), MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
        Else
            ' If an item is selected from the available list...
            If lstAvailable.SelectedItem.ToString <> "" Then
                oSelectedItem = CType(lstAvailable.SelectedItem, valueDescriptionPair)
                sFactTagElement = oSelectedItem.sValue
                sFactTagDisplayName = oSelectedItem.sDescription
                ' Contains is used rather than StartsWith, so any entry whose text includes the
                ' prefix counts as custom.
                If sFactTagDisplayName.Contains(msCUSTOM_CONTENT_TAG) Then
                    Dim frmNewFactTag As New frmNewFactTag(Me, sFactTagElement)
                    frmNewFactTag.ShowDialog()
                Else
                    MsgBox(My.Resources.ResourceManager.GetString("msgFactTagCannotBeEdited"), MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as the available-list double-click. A locked custom entry still opens the editor
    ''' because the test looks only for the prefix.
    ''' </summary>
    Private Sub lstSelected_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelected.DoubleClick
        Dim sFactTagElement As String = ""
        Dim sFactTagDisplayName As String = ""
        Dim oSelectedItem As New valueDescriptionPair("", "")

        If lstSelected.SelectedItem Is Nothing Then
            MsgBox(My.Resources.ResourceManager.GetString("msgFactTagSelectFromAvailableList"), MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
        Else
            ' If an item is selected from the selected list...
            If lstSelected.SelectedItem.ToString <> "" Then
                oSelectedItem = CType(lstSelected.SelectedItem, valueDescriptionPair)
                sFactTagElement = oSelectedItem.sValue
                sFactTagDisplayName = oSelectedItem.sDescription
                If sFactTagDisplayName.Contains(msCUSTOM_CONTENT_TAG) Then
                    Dim frmNewFactTag As New frmNewFactTag(Me, sFactTagElement)
                    frmNewFactTag.ShowDialog()
                Else
                    MsgBox(My.Resources.ResourceManager.GetString("msgFactTagCannotBeEdited"), MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                End If
            End If
        End If

    End Sub

    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        ' Prompt for confirmation
        Dim sMsg As String = My.Resources.ResourceManager.GetString("msgConfirmFactTagRestore")
        ' The style combines YesNo buttons with both the Critical and Question icon flags.
        Dim iRet As Integer = MsgBox(sMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, gsAPPLICATION_TITLE)
        ' iRet = 6 = Yes, 7 = No
        If iRet = 6 Then
            ' The result of the restore is ignored, so the lists are rebuilt whether or not it
            ' succeeded, and populateForm then clears the dirty flag.
            Call bRestoreFactTagToDefault()
            populateForm()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds both lists from goSettingsXML in three passes: available global items, available
    ''' custom items, then the selected biosItems in document order. Display names come from
    ''' commonFunctions.bGetBiosDisplayName and fall back to the element name when it returns an
    ''' empty string. Example: an item named "x" with type "lookup", locked="true" and display name
    ''' "X" appears as "[custom] X [*]".
    ''' </summary>
    Public Sub populateForm()
        Dim oXmlNode As System.Xml.XmlNode
        Dim oXmlExistingNode As System.Xml.XmlNode
        Dim oNodeChildList As System.Xml.XmlNodeList
        Dim xmlH As New xmlHelper
        Dim sFactTagElement As String = ""
        Dim sFactTagLockStatus As String = ""
        Dim sFactTagDisplayName As String = ""
        Try
            ' From the settings.xml file, get the list of available global or custom Bios items and add them so that 
            ' they are ready to be selected
            lstAvailable.Items.Clear()
            oNodeChildList = goSettingsXML.SelectNodes("settings/availableBiosItems/item")
            For Each oXmlNode In oNodeChildList
                xmlH.bGetNodeValue(oXmlNode, "name", sFactTagElement, xmlHelper.enumThrowException.doNotThrowException)
                ' Items without a name value are skipped.
                If sFactTagElement <> "" Then
                    ' Check that the selected item is not already in the Bios item list
                    oXmlExistingNode = goSettingsXML.SelectSingleNode("settings/biosItems/item[name='" & sFactTagElement & "']")
                    If oXmlExistingNode Is Nothing Then
                        commonFunctions.bGetBiosDisplayName(sFactTagElement, sFactTagDisplayName)
                        If sFactTagDisplayName = "" Then
                            sFactTagDisplayName = sFactTagElement
                        End If
                        lstAvailable.Items.Add(New valueDescriptionPair(sFactTagElement, sFactTagDisplayName))
                    End If
                End If
            Next

            ' Add new fact tag items to be selected from the custom content file
            oNodeChildList = goSettingsXML.SelectNodes("settings/customBiosItems/item")
            For Each oXmlNode In oNodeChildList
                xmlH.bGetNodeValue(oXmlNode, "name", sFactTagElement, xmlHelper.enumThrowException.doNotThrowException)
                If sFactTagElement <> "" Then
                    ' Check that the selected item is not already in the Bios item list
                    oXmlExistingNode = goSettingsXML.SelectSingleNode("settings/biosItems/item[name='" & sFactTagElement & "']")
                    If oXmlExistingNode Is Nothing Then
                        commonFunctions.bGetBiosDisplayName(sFactTagElement, sFactTagDisplayName)
                        If sFactTagDisplayName = "" Then
                            sFactTagDisplayName = sFactTagElement
                        End If
                        ' Custom items are marked with the prefix that the add, remove and edit
                        ' handlers test for.
                        lstAvailable.Items.Add(New valueDescriptionPair(sFactTagElement, msCUSTOM_CONTENT_TAG & sFactTagDisplayName))
                    End If
                End If
            Next

            ' Load the Fact Tag identifiers from the settings.xml file
            lstSelected.Items.Clear()
            oNodeChildList = goSettingsXML.SelectNodes("settings/biosItems/item")
            For Each oXmlNode In oNodeChildList
                xmlH.bGetNodeValue(oXmlNode, "name", sFactTagElement, xmlHelper.enumThrowException.doNotThrowException)
                If sFactTagElement <> "" Then
                    ' Only the exact string "true" counts as locked; any other value or a missing
                    ' attribute is shown unlocked.
                    xmlH.bGetAttributeValue(oXmlNode, "", "locked", sFactTagLockStatus, xmlHelper.enumThrowException.doNotThrowException)
                    If sFactTagLockStatus = "true" Then
                        sFactTagLockStatus = msLOCKED_TAG
                    Else
                        sFactTagLockStatus = ""
                    End If
                    commonFunctions.bGetBiosDisplayName(sFactTagElement, sFactTagDisplayName)
                    If sFactTagDisplayName = "" Then
                        sFactTagDisplayName = sFactTagElement
                    End If
                    ' A selected item is treated as custom when its type child is "manual" or
                    ' "lookup", because the biosItems copy does not record which section it came
                    ' from.
                    If Not oXmlNode.SelectSingleNode("type") Is Nothing Then
                        Select Case oXmlNode.SelectSingleNode("type").InnerText
                            Case "manual", "lookup"
                                lstSelected.Items.Add(New valueDescriptionPair(sFactTagElement, msCUSTOM_CONTENT_TAG & sFactTagDisplayName & sFactTagLockStatus))
                            Case Else
                                lstSelected.Items.Add(New valueDescriptionPair(sFactTagElement, sFactTagDisplayName & sFactTagLockStatus))
                        End Select
                    Else
                        lstSelected.Items.Add(New valueDescriptionPair(sFactTagElement, sFactTagDisplayName & sFactTagLockStatus))
                    End If
                End If
            Next
            ' The lists now match the XML, so there are no unsaved changes from this form.
            bIsDirty = False
        Catch myEx As brinovelException
            Dim eH As New errorHandler
            eH.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            eH = Nothing
        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            eH = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the whole biosItems node of goSettingsXML with a deep copy of the one in the backup
    ''' settings.xml under gsLivePath. It returns True if the backup folder is missing, in which
    ''' case nothing changes, and also if the backup has no biosItems. It returns False only when an
    ''' exception is caught and logged, such as a failed Load.
    ''' </summary>
    Private Function bRestoreFactTagToDefault() As Boolean
        Dim xmlH As New xmlHelper
        Dim oBiosNode As System.Xml.XmlNode
        Dim oBiosNodeToDelete As System.Xml.XmlNode
        Dim xmlDoc As New Xml.XmlDocument
        Dim oDirectory As IO.DirectoryInfo
        Dim sErrorParams() As String
        Dim bRetValue As Boolean

        Try
            bRetValue = False
            oDirectory = New IO.DirectoryInfo(gsLivePath & "Projects\Backup\Xml")
            If oDirectory.Exists Then
                ' Load the XML settings file
                xmlDoc.Load(oDirectory.FullName & "\settings.xml")
                If xmlDoc Is Nothing Then
                    MsgBox(My.Resources.ResourceManager.GetString("msgUnableToFindBackupSettingsXml"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                    ReDim sErrorParams(1)
                    sErrorParams(0) = "Backup"
                    sErrorParams(1) = gsLivePath & "Projects\Backup\Xml\settings.xml"
                    Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUnableToFindBackupSettingsXml_Params"), errorHandler.enumErrorSeverity.significant, sErrorParams)
                End If

                ' Get node containing the BIOS items (aka Fact Tag elements)
                oBiosNode = xmlDoc.SelectSingleNode("settings/biosItems")
                ' The current biosItems is removed only when the backup has one, so the settings
                ' are never left without a biosItems node.
                If Not oBiosNode Is Nothing Then
                    ' Remove all biosItems node lists from the current settings XML file
                    oBiosNodeToDelete = goSettingsXML.SelectSingleNode("settings/biosItems")
                    ' If goSettingsXML has no biosItems node, this throws, and the failure is
                    ' logged with nothing imported.
                    oBiosNodeToDelete.ParentNode.RemoveChild(oBiosNodeToDelete)
                    ' Import the backup biosItems into the settings XML file
                    goSettingsXML.SelectSingleNode("settings").AppendChild(goSettingsXML.ImportNode(oBiosNode, True))
                End If
            End If
            bRetValue = True
        Catch myEx As brinovelException
            Dim eH As New errorHandler
            eH.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            eH = Nothing
        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            eH = Nothing
        End Try
        Return bRetValue
    End Function

End Class
