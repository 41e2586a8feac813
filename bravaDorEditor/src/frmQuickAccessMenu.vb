' Edits the quick access menu stored in globalVars.goSettingsXML, which keeps a separate item list
' for each of two generations. populateForm fills lstAvailable with playlists, custom content and
' external modules not yet chosen, and fills lstSelected with the chosen items in XML order. Each
' button handler then changes a list box and the matching item element in goSettingsXML together,
' so the two stay in step. miGeneration is set by populateForm from cmbCoreGeneration and tells
' each handler whether to use the firstGeneration or secondGeneration node. mbIsDirty is raised by
' control events, cleared by populateForm and passed to the parent frmMain when the form closes.
Imports System.Xml

Public Class frmQuickAccessMenu
    ''' <summary>
    ''' Set by eventHandler whenever a wired control raises an event, cleared at the end of
    ''' populateForm, and handed on to frmMain in FormClosing.
    ''' </summary>
    Private mbIsDirty As Boolean = False
    ''' <summary>
    ''' Display prefixes that start each description in both list boxes. btnAdd reads the prefix
    ''' back to decide which type attribute to write, so changing a prefix here changes how btnAdd
    ''' classifies entries.
    ''' </summary>
    Private Const msCUSTOM_CONTENT_TAG As String = "[custom] "
    Private Const msPLAY_LIST_TAG As String = "[playlist] "
    Private Const msEXTERNAL_MODULE_TAG As String = "[ext module] "
    ''' <summary>
    ''' Values of the type attribute on quickAccessMenu item elements, paired with the display
    ''' prefixes above.
    ''' </summary>
    Private Const msPLAY_LIST_TAG_1 As String = "playlist"
    Private Const msEXTERNAL_MODULE_TAG_1 As String = "external"
    Private Const msCUSTOM_CONTENT_TAG_1 As String = "customContent"
    ''' <summary>
    ''' Suffix appended to a description when its item's locked attribute is true. In the list boxes
    ''' the lock state is carried only by this text, and btnAdd, btnRemove and btnLock all test for
    ''' it.
    ''' </summary>
    Private Const msLOCKED_TAG As String = " [*]"
    ''' <summary>
    ''' Holds first or second once populateForm has run. Before that it is 0, which each handler's
    ''' Else branch would treat as the second generation.
    ''' </summary>
    Private miGeneration As enumGeneration
    ''' <summary>
    ''' Exposes the dirty flag to callers; populateForm also resets it through this property.
    ''' </summary>
    Public Property bIsDirty() As Boolean
        Get
            Return mbIsDirty
        End Get
        Set(ByVal Value As Boolean)
            mbIsDirty = Value
        End Set
    End Property
    ''' <summary>
    ''' Shared handler that addHandlerToControls attaches to change and click events, so any of
    ''' those events marks the form as edited.
    ''' </summary>
    Public Sub eventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Me.mbIsDirty = True
        Catch ceExc As brinovelException
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(ceExc, ceExc.Message, ceExc.MessageParameters, ceExc.Severity)
            oErrorHandler = Nothing
        Catch exc As Exception
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(exc, exc.Message, bravaDorEditor.errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Wires eventHandler to the form's direct child controls. The type test compares the exact
    ''' runtime type, so subclasses of these controls and controls nested inside a container are
    ''' skipped. List boxes are not matched, so their changes count only through the button clicks
    ''' that cause them.
    ''' </summary>
    Public Sub addHandlerToControls()
        Try
            Dim oControl As Object
            For Each oControl In Me.Controls
                If oControl.GetType Is GetType(TextBox) Then
                    Dim oTextBox As TextBox
                    oTextBox = CType(oControl, TextBox)
                    AddHandler oTextBox.TextChanged, AddressOf eventHandler
                End If
                If oControl.GetType Is GetType(CheckBox) Then
                    Dim oCheckBox As CheckBox
                    oCheckBox = CType(oControl, CheckBox)
                    AddHandler oCheckBox.CheckedChanged, AddressOf eventHandler
                End If
                If oControl.GetType Is GetType(ComboBox) Then
                    Dim oComboBox As ComboBox
                    oComboBox = CType(oControl, ComboBox)
                    AddHandler oComboBox.SelectedIndexChanged, AddressOf eventHandler
                End If
                If oControl.GetType Is GetType(RadioButton) Then
                    Dim oRadioButton As RadioButton
                    oRadioButton = CType(oControl, RadioButton)
                    AddHandler oRadioButton.CheckedChanged, AddressOf eventHandler
                End If
                ' Every button is included, so clicking Add, Remove, Move, Lock or Restore marks
                ' the form dirty even when the click changes nothing, for example Move up on the
                ' first entry.
                If oControl.GetType Is GetType(Button) Then
                    Dim oButton As Button
                    oButton = CType(oControl, Button)
                    AddHandler oButton.Click, AddressOf eventHandler
                End If
            Next
        Catch ceExc As brinovelException
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(ceExc, ceExc.Message, ceExc.MessageParameters, ceExc.Severity)
            oErrorHandler = Nothing
        Catch exc As Exception
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(exc, exc.Message, bravaDorEditor.errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Builds the left-hand menu, loads the page content and help, and sets up the generation
    ''' choices. Only after all of that does it attach the change handlers.
    ''' </summary>
    Private Sub frmQuickAccessMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim menuQuickMenuStrip As New MenuStrip
        Try
            Me.Text = My.Resources.ResourceManager.GetString("frmQuickAccessMenu_title")

            Call commonFunctions.bInitialiseLeftHandMenu(menuQuickMenuStrip)
            ' The strip entry keyed by this form's name gets the system control colour before the
            ' strip is attached to the form.
            menuQuickMenuStrip.Items("frmQuickAccessMenu").BackColor = SystemColors.Control
            Me.MainMenuStrip = menuQuickMenuStrip

            Me.Controls.Add(menuQuickMenuStrip)

            wbContent.DocumentText = commonFunctions.sGetPageContent("contentQuickAccessMenu.html")

            'Show the help!
            Me.hlpHelpProvider.HelpNamespace = globalVars.gsEditorAssetsDir & "helpQuickAccessMenu.html"

            'Hide the lock button for the other security levels
            If globalVars.giSecurityLevel <> globalVars.enumSecurityLevel.intel Then
                ' Only the intel security level can lock or unlock items. For the other levels
                ' this button is hidden, and btnAdd and btnRemove refuse entries carrying the
                ' locked suffix.
                Me.btnLock.Visible = False
            End If

            'Set the default generation selection to first
            Me.cmbCoreGeneration.Items.Add("1st generation")
            Me.cmbCoreGeneration.Items.Add("2nd generation")
            ' Setting SelectedIndex raises SelectedIndexChanged, which runs populateForm and sets
            ' miGeneration. populateForm tests the selected text for "1st", so the first entry
            ' must contain it. This runs before addHandlerToControls, so the initial fill does not
            ' mark the form dirty.
            Me.cmbCoreGeneration.SelectedIndex = 0

            'Now add the handlers to watch for any changes to the content of form - either by the user or programatically
            Me.addHandlerToControls()

        Catch ceExc As brinovelException
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(ceExc, ceExc.Message, ceExc.MessageParameters, ceExc.Severity)
            oErrorHandler = Nothing
        Catch exc As Exception
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(exc, exc.Message, bravaDorEditor.errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    Private Sub frmQuickAccessMenu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Hands unsaved edits to the parent by clearing the local flag and raising frmMain's flag,
        ' so the form must be hosted in a frmMain for the cast to work. Nothing is written here,
        ' because goSettingsXML already holds every edit.
        If Me.mbIsDirty = True Then
            Me.mbIsDirty = False
            CType(Me.ParentForm, frmMain).bIsDirty = True
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected available entry to the end of lstSelected and appends a matching item
    ''' element to the current generation's node. The element is built in a scratch document and
    ''' brought across with ImportNode, because an XmlNode can only be appended within the document
    ''' that owns it.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim oXmlDoc As New XmlDocument
        Dim oNewItem As valueDescriptionPair
        Dim oXmlHelper As New xmlHelper
        Dim sValue As String = ""
        Dim sDescription As String = ""

        oNewItem = New valueDescriptionPair("", "")
        Try
            ' Template element. All three attributes are overwritten below, so locked='false' here
            ' is only a starting value.
            oXmlDoc.LoadXml("<item name='' type='' locked='false' />")
            If Not Me.lstAvailable.SelectedItem Is Nothing Then
                ' Nothing happens when there is no selection or when the selected entry's text is
                ' empty.
                If Me.lstAvailable.SelectedItem.ToString <> "" Then
                    oNewItem = Me.lstAvailable.SelectedItem
                    sValue = oNewItem.sValue
                    sDescription = oNewItem.sDescription

                    ' Non-intel users cannot move an entry carrying the locked suffix. The check
                    ' runs before any list or XML change, so a refusal leaves both untouched.
                    If globalVars.giSecurityLevel <> globalVars.enumSecurityLevel.intel Then
                        If sDescription.Contains(msLOCKED_TAG) Then
                            MsgBox(My.Resources.ResourceManager.GetString("msgInsufficientPermissions"), MsgBoxStyle.Exclamation, globalVars.gsAPPLICATION_TITLE)
                            Exit Sub
                        End If
                    End If

                    ' The same valueDescriptionPair object moves between the lists, so its
                    ' description, including any locked suffix, comes across unchanged.
                    Me.lstSelected.Items.Add(oNewItem)
                    Me.lstAvailable.Items.Remove(oNewItem)

                    ' The name attribute gets the raw value without any prefix. For the pair
                    ' ("abc", "[custom] (abc) My page") the element becomes <item name='abc'
                    ' type='customContent' locked='false' />.
                    oXmlHelper.bSetAttributeValue(oXmlDoc, "item", "name", sValue, xmlHelper.enumThrowException.doNotThrowException, False)
                    ' A newly added item keeps in the XML the locked state its entry shows.
                    oXmlHelper.bSetAttributeValue(oXmlDoc, "item", "locked", If(sDescription.Contains(msLOCKED_TAG), "true", "false"), xmlHelper.enumThrowException.doNotThrowException, False)
                    ' The type comes from the description prefix. "[playlist]  Rock" gives
                    ' playlist and "[ext module] (m1) Mod" gives external. Anything else,
                    ' including custom entries, gives customContent.
                    If sDescription.StartsWith(msPLAY_LIST_TAG) Then
                        oXmlHelper.bSetAttributeValue(oXmlDoc, "item", "type", msPLAY_LIST_TAG_1, xmlHelper.enumThrowException.doNotThrowException, False)
                    ElseIf sDescription.StartsWith(msEXTERNAL_MODULE_TAG) Then
                        oXmlHelper.bSetAttributeValue(oXmlDoc, "item", "type", msEXTERNAL_MODULE_TAG_1, xmlHelper.enumThrowException.doNotThrowException, False)
                    Else
                        oXmlHelper.bSetAttributeValue(oXmlDoc, "item", "type", msCUSTOM_CONTENT_TAG_1, xmlHelper.enumThrowException.doNotThrowException, False)
                    End If

                    Dim oImportedNode As XmlNode
                    ' The scratch document's root is the item element, so this path selects it.
                    oImportedNode = oXmlDoc.SelectSingleNode("item")

                    ' Appending at the end matches Items.Add above, which also puts the entry at
                    ' the bottom of lstSelected.
                    If Me.miGeneration = enumGeneration.first Then
                        globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/firstGeneration").AppendChild(globalVars.goSettingsXML.ImportNode(oImportedNode, True))
                    Else
                        globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/secondGeneration").AppendChild(globalVars.goSettingsXML.ImportNode(oImportedNode, True))
                    End If
                End If
            End If
        Catch ceExc As brinovelException
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(ceExc, ceExc.Message, ceExc.MessageParameters, ceExc.Severity)
            oErrorHandler = Nothing
        Catch exc As Exception
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(exc, exc.Message, bravaDorEditor.errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors btnAdd: the entry goes back to lstAvailable, and the first item element in the
    ''' current generation with a matching name attribute is removed from goSettingsXML.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim oXmlHelper As New xmlHelper
        Dim sValue As String = ""
        Dim sDescription As String = ""
        Dim oNewItem As valueDescriptionPair

        oNewItem = New valueDescriptionPair("", "")
        Try
            If Not Me.lstSelected.SelectedItem Is Nothing Then
                If Me.lstSelected.SelectedItem.ToString <> "" Then
                    oNewItem = Me.lstSelected.SelectedItem
                    sValue = oNewItem.sValue
                    sDescription = oNewItem.sDescription

                    ' Same lock check as in btnAdd, run before anything changes.
                    If globalVars.giSecurityLevel <> globalVars.enumSecurityLevel.intel Then
                        If sDescription.Contains(msLOCKED_TAG) Then
                            MsgBox(My.Resources.ResourceManager.GetString("msgInsufficientPermissions"), MsgBoxStyle.Exclamation, globalVars.gsAPPLICATION_TITLE)
                            Exit Sub
                        End If
                    End If

                    Me.lstAvailable.Items.Add(oNewItem)
                    Me.lstSelected.Items.Remove(oNewItem)

                    Dim oXmlNode As XmlNode
                    If Me.miGeneration = enumGeneration.first Then
                        ' The predicate matches on the name attribute alone, so the type is not
                        ' part of the lookup.
                        oXmlNode = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/firstGeneration/item[@name='" & sValue & "']")
                        globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/firstGeneration").RemoveChild(oXmlNode)
                    Else
                        oXmlNode = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/secondGeneration/item[@name='" & sValue & "']")
                        globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/secondGeneration").RemoveChild(oXmlNode)
                    End If
                End If
            End If
        Catch ceExc As brinovelException
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(ceExc, ceExc.Message, ceExc.MessageParameters, ceExc.Severity)
            oErrorHandler = Nothing
        Catch exc As Exception
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(exc, exc.Message, bravaDorEditor.errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the selected entry with the one above it in lstSelected and moves its item element
    ''' before its previous sibling. This keeps the list order and the XML order, which populateForm
    ''' reads back, the same.
    ''' </summary>
    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Dim iIndex As Integer = Me.lstSelected.SelectedIndex
        Dim oSelected As Object = Me.lstSelected.SelectedItem
        Dim oNewItem As valueDescriptionPair
        Dim sValue As String = ""
        Dim sDescription As String = ""

        oNewItem = New valueDescriptionPair("", "")
        Try

            If Not oSelected Is Nothing Then
                ' Index 0 is already at the top. No selection (index -1) is ruled out by the
                ' Nothing check above.
                If Not iIndex = 0 Then
                    ' Example: entries A, B, C with B at index 1. RemoveAt(1) leaves A, C, and
                    ' Insert(0, B) gives B, A, C.
                    Me.lstSelected.Items.RemoveAt(iIndex)
                    Me.lstSelected.Items.Insert(iIndex - 1, oSelected)

                    ' Reselecting keeps the moved entry highlighted, so repeated clicks keep
                    ' moving it.
                    Me.lstSelected.SelectedItem = oSelected

                    oNewItem = Me.lstSelected.SelectedItem
                    sValue = oNewItem.sValue
                    sDescription = oNewItem.sDescription

                    Dim oXmlNode As XmlNode
                    If Me.miGeneration = enumGeneration.first Then
                        oXmlNode = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/firstGeneration/item[@name='" & sValue & "']")
                    Else
                        oXmlNode = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/secondGeneration/item[@name='" & sValue & "']")
                    End If
                    If Not oXmlNode Is Nothing Then
                        ' InsertBefore on a node already in the tree detaches it first, so in the
                        ' example B also ends up before A in the XML.
                        oXmlNode.ParentNode.InsertBefore(oXmlNode, oXmlNode.PreviousSibling)
                    End If
                End If
            End If
        Catch ceExc As brinovelException
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(ceExc, ceExc.Message, ceExc.MessageParameters, ceExc.Severity)
            oErrorHandler = Nothing
        Catch exc As Exception
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(exc, exc.Message, bravaDorEditor.errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Same as btnMoveUp in the other direction; the guard is the last index, Count - 1.
    ''' </summary>
    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        Dim iIndex As Integer = Me.lstSelected.SelectedIndex
        Dim oSelected As Object = Me.lstSelected.SelectedItem
        Dim oNewItem As valueDescriptionPair
        Dim sValue As String = ""
        Dim sDescription As String = ""

        oNewItem = New valueDescriptionPair("", "")
        Try
            If Not oSelected Is Nothing Then
                If Not iIndex = (Me.lstSelected.Items.Count - 1) Then
                    Me.lstSelected.Items.RemoveAt(iIndex)
                    ' Example: A, B, C with B at index 1. RemoveAt(1) gives A, C, and Insert(2, B)
                    ' gives A, C, B.
                    Me.lstSelected.Items.Insert(iIndex + 1, oSelected)

                    Me.lstSelected.SelectedItem = oSelected

                    oNewItem = Me.lstSelected.SelectedItem
                    sValue = oNewItem.sValue
                    sDescription = oNewItem.sDescription

                    Dim oXmlNode As XmlNode
                    If Me.miGeneration = enumGeneration.first Then
                        oXmlNode = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/firstGeneration/item[@name='" & sValue & "']")
                    Else
                        oXmlNode = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/secondGeneration/item[@name='" & sValue & "']")
                    End If
                    If Not oXmlNode Is Nothing Then
                        ' InsertAfter with the next sibling as reference moves the node one step
                        ' later, mirroring the list box move.
                        oXmlNode.ParentNode.InsertAfter(oXmlNode, oXmlNode.NextSibling)
                    End If
                End If
            End If
        Catch ceExc As brinovelException
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(ceExc, ceExc.Message, ceExc.MessageParameters, ceExc.Severity)
            oErrorHandler = Nothing
        Catch exc As Exception
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(exc, exc.Message, bravaDorEditor.errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the locked state of the selected entry. The list entry is replaced at the same index
    ''' by a new pair with the suffix added or removed, and the locked attribute of the matching
    ''' item element is set to match.
    ''' </summary>
    Private Sub btnLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLock.Click
        Dim iIndex As Integer
        Dim oXmlNode As XmlNode
        Dim oNewItem As valueDescriptionPair
        Dim oXmlHelper As New xmlHelper
        Dim sValue As String = ""
        Dim sDescription As String = ""

        oNewItem = New valueDescriptionPair("", "")
        Try
            If Not Me.lstSelected.SelectedItem Is Nothing Then
                oNewItem = Me.lstSelected.SelectedItem
                sValue = oNewItem.sValue
                sDescription = oNewItem.sDescription

                ' The suffix is found with IndexOf > 0. Descriptions built by populateForm start
                ' with a type prefix, so for them the suffix is never at position 0.
                If sDescription.IndexOf(msLOCKED_TAG) > 0 Then 'Need to unlock it!
                    iIndex = lstSelected.SelectedIndex
                    Me.lstSelected.Items.RemoveAt(iIndex)
                    ' Replace strips every occurrence of the suffix, so "[custom] (abc) Page [*]"
                    ' becomes "[custom] (abc) Page".
                    Me.lstSelected.Items.Insert(iIndex, New valueDescriptionPair(sValue, sDescription.Replace(msLOCKED_TAG, "")))

                    If Me.miGeneration = enumGeneration.first Then
                        oXmlNode = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/firstGeneration/item[@name='" & sValue & "']")
                    Else
                        oXmlNode = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/secondGeneration/item[@name='" & sValue & "']")
                    End If
                    ' If no item element has this name, only the list entry changes.
                    If Not oXmlNode Is Nothing Then
                        oXmlHelper.bSetAttributeValue(oXmlNode, "", "locked", "false", xmlHelper.enumThrowException.doNotThrowException)
                    End If

                Else 'Need to lock it!
                    iIndex = lstSelected.SelectedIndex
                    Me.lstSelected.Items.RemoveAt(iIndex)
                    ' Adds the suffix, so "[playlist]  Rock" becomes "[playlist]  Rock [*]".
                    Me.lstSelected.Items.Insert(iIndex, New valueDescriptionPair(sValue, sDescription & msLOCKED_TAG))

                    If Me.miGeneration = enumGeneration.first Then
                        oXmlNode = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/firstGeneration/item[@name='" & sValue & "']")
                    Else
                        oXmlNode = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/secondGeneration/item[@name='" & sValue & "']")
                    End If
                    If Not oXmlNode Is Nothing Then
                        oXmlHelper.bSetAttributeValue(oXmlNode, "", "locked", "true", xmlHelper.enumThrowException.doNotThrowException)
                    End If
                End If
            End If
        Catch ceExc As brinovelException
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(ceExc, ceExc.Message, ceExc.MessageParameters, ceExc.Severity)
            oErrorHandler = Nothing
        Catch exc As Exception
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(exc, exc.Message, bravaDorEditor.errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, restores the current generation from the backup, then rebuilds both
    ''' lists. The restore's return value is not checked. populateForm clears the dirty flag, but
    ''' eventHandler was attached to this button's Click after this Handles handler, so it runs
    ''' afterwards and marks the form dirty again.
    ''' </summary>
    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        Dim iResponse As Integer

        iResponse = MsgBox(My.Resources.ResourceManager.GetString("msgConfirmQuickAccessMenuRestore"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, globalVars.gsAPPLICATION_TITLE)
        If iResponse = MsgBoxResult.Yes Then
            Call bRestoreQuickAccessMenuToDefault()
            Call populateForm()
        End If
    End Sub

    Private Sub cmbCoreGeneration_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCoreGeneration.SelectedIndexChanged
        ' Switching generation rebuilds both lists from goSettingsXML, which already holds every
        ' earlier edit. eventHandler, attached later, also fires on this change, so switching
        ' leaves the form marked dirty.
        Call populateForm()
    End Sub
    ''' <summary>
    ''' Rebuilds both list boxes for the generation chosen in cmbCoreGeneration and stores that
    ''' choice in miGeneration, which every other handler relies on. An available entry is skipped
    ''' when an item with the same name and the same type already sits in that generation's quick
    ''' access node. The selected list follows that node's item order.
    ''' </summary>
    Private Sub populateForm()
        Dim oXmlNode As XmlNode
        Dim oXmlNode2 As XmlNode
        Dim oXmlNode3 As XmlNode
        Dim oXmlNodeList As XmlNodeList
        Dim oXmlHelper As New xmlHelper
        Dim sName As String = ""
        Dim sType As String = ""
        Dim sDescription As String = ""
        Dim sNewItem As String = ""
        Dim sHandledItems As String = ""

        Try
            ' The previous image is disposed only after the new one is assigned. This releases
            ' what Image.FromFile holds for it without the picture box ever pointing at a disposed
            ' image.
            Dim oOldImage As System.Drawing.Image = Me.pbQuickAccessImage.BackgroundImage
            Me.pbQuickAccessImage.BackgroundImage = System.Drawing.Image.FromFile(globalVars.gsEditorAssetsDir & "QuickAccessExample.jpg")
            If Not oOldImage Is Nothing Then
                oOldImage.Dispose()
            End If
            'Populate the available list
            Me.lstAvailable.Items.Clear()

            'Get the playlists
            Dim oXmlContents As XmlNodeList
            ' Matches the "1st generation" text added in Load; any other selection is treated as
            ' the second generation.
            If Me.cmbCoreGeneration.SelectedItem.ToString.Contains("1st") Then
                Me.miGeneration = enumGeneration.first
                ' Playlist names come from the text of each availableContent item under the
                ' standard playlist, or under standardSecondGeneration for the second generation.
                ' They are not read from a name attribute, as the other two kinds are.
                oXmlContents = globalVars.goPlayListXML.SelectNodes("playlist/playlist[@name='standard']/availableContent/item")
            Else
                Me.miGeneration = enumGeneration.second
                oXmlContents = globalVars.goPlayListXML.SelectNodes("playlist/playlist[@name='standardSecondGeneration']/availableContent/item")
            End If
            For Each oXmlNode In oXmlContents
                oXmlHelper.bGetNodeValue(oXmlNode, "", sName, xmlHelper.enumThrowException.doNotThrowException)
                If sName <> "" Then
                    If Me.miGeneration = enumGeneration.first Then
                        ' A playlist is skipped only when its name is already selected with type
                        ' playlist; a selected custom item with the same name does not hide it.
                        oXmlNode2 = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/firstGeneration/item[@name='" & sName & "'][@type='playlist']")
                    Else
                        oXmlNode2 = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/secondGeneration/item[@name='" & sName & "'][@type='playlist']")
                    End If
                    If oXmlNode2 Is Nothing Then
                        Call commonFunctions.bGetPlaylistDisplayName(sName, sDescription)
                        If sDescription = "" Then
                            sDescription = sName
                        End If
                        ' The prefix already ends with a space and another is added. A playlist
                        ' named Rock whose display name lookup returns nothing therefore shows as
                        ' "[playlist]  Rock", with two spaces.
                        Me.lstAvailable.Items.Add(New valueDescriptionPair(sName, msPLAY_LIST_TAG & " " & sDescription))
                        ' Cleared so that the empty check after the next lookup cannot be
                        ' satisfied by this entry's text.
                        sDescription = ""
                    End If
                End If
            Next

            'Get the custom content
            oXmlContents = globalVars.goSettingsXML.SelectNodes("settings/customContent/item")
            ' Custom content is offered from settings/customContent for either generation, unless
            ' the same name is already selected with type customContent.
            For Each oXmlNode In oXmlContents
                oXmlHelper.bGetAttributeValue(oXmlNode, "", "name", sName, xmlHelper.enumThrowException.doNotThrowException)
                If sName <> "" Then
                    If Me.miGeneration = enumGeneration.first Then
                        oXmlNode2 = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/firstGeneration/item[@name='" & sName & "'][@type='customContent']")
                    Else
                        oXmlNode2 = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/secondGeneration/item[@name='" & sName & "'][@type='customContent']")
                    End If
                    If oXmlNode2 Is Nothing Then
                        Call commonFunctions.bGetCustomContentDisplayName(sName, sDescription)
                        If sDescription = "" Then
                            sDescription = sName
                        End If
                        ' Custom entries show their raw name in brackets before the display name,
                        ' for example "[custom] (abc) My page", so two items sharing a display
                        ' name can still be told apart.
                        Me.lstAvailable.Items.Add(New valueDescriptionPair(sName, msCUSTOM_CONTENT_TAG & "(" & sName & ") " & sDescription))
                        sDescription = ""
                    End If
                End If
            Next

            'Get the external modules
            For Each oXmlNode In globalVars.goSettingsXML.SelectSingleNode("settings/externalModules/platforms").ChildNodes
                ' Each child of settings/externalModules/platforms contributes its module
                ' elements, so the same module name can come up once per platform.
                oXmlContents = oXmlNode.SelectNodes("module")
                For Each oXmlNode2 In oXmlContents
                    oXmlHelper.bGetAttributeValue(oXmlNode2, "", "name", sName, xmlHelper.enumThrowException.doNotThrowException)
                    If sName <> "" Then
                        If Me.miGeneration = enumGeneration.first Then
                            oXmlNode3 = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/firstGeneration/item[@name='" & sName & "'][@type='external']")
                        Else
                            oXmlNode3 = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/secondGeneration/item[@name='" & sName & "'][@type='external']")
                        End If
                        ' sHandledItems is a comma-joined string, so each name is matched together
                        ' with its delimiters. The check stops a module listed under several
                        ' platforms from appearing twice.
                        If oXmlNode3 Is Nothing AndAlso (sHandledItems & ",").Contains("," & sName & ",") = False Then
                            Call commonFunctions.bGetExternalModuleDisplayName(sName, sDescription)
                            If sDescription = "" Then
                                sDescription = sName
                            End If
                            Me.lstAvailable.Items.Add(New valueDescriptionPair(sName, msEXTERNAL_MODULE_TAG & "(" & sName & ") " & sDescription))
                            sDescription = ""
                            ' With modules m1 and then m2 handled, sHandledItems is ",m1,m2".
                            ' Testing m1 searches ",m1,m2," for ",m1," and finds it. A name m is
                            ' not found, because ",m," does not occur.
                            sHandledItems = sHandledItems & "," & sName
                        End If
                    End If
                Next
            Next

            'Now fill the already selected items
            Me.lstSelected.Items.Clear()
            ' The selected list is rebuilt in XML document order, which is the order the move
            ' buttons maintain.
            If Me.miGeneration = enumGeneration.first Then
                oXmlNodeList = globalVars.goSettingsXML.SelectNodes("settings/quickAccessMenu/firstGeneration/item")
            Else
                oXmlNodeList = globalVars.goSettingsXML.SelectNodes("settings/quickAccessMenu/secondGeneration/item")
            End If
            For Each oXmlNode In oXmlNodeList
                sDescription = ""
                oXmlHelper.bGetAttributeValue(oXmlNode, "", "name", sNewItem, xmlHelper.enumThrowException.doNotThrowException)
                If sNewItem <> "" Then
                    oXmlHelper.bGetAttributeValue(oXmlNode, "", "type", sType, xmlHelper.enumThrowException.doNotThrowException)
                    ' The type attribute picks the display prefix. Any value other than playlist
                    ' or customContent is shown as an external module.
                    If sType = msPLAY_LIST_TAG_1 Then
                        Call commonFunctions.bGetPlaylistDisplayName(sNewItem, sDescription)
                        If sDescription = "" Then
                            sDescription = sNewItem
                        End If
                        sDescription = msPLAY_LIST_TAG & " " & sDescription
                    ElseIf sType = msCUSTOM_CONTENT_TAG_1 Then
                        Call commonFunctions.bGetCustomContentDisplayName(sNewItem, sDescription)
                        If sDescription = "" Then
                            sDescription = sNewItem
                        End If
                        sDescription = msCUSTOM_CONTENT_TAG & "(" & sNewItem & ") " & sDescription
                    Else
                        Call commonFunctions.bGetExternalModuleDisplayName(sNewItem, sDescription)
                        If sDescription = "" Then
                            sDescription = sNewItem
                        End If
                        sDescription = msEXTERNAL_MODULE_TAG & "(" & sNewItem & ") " & sDescription
                    End If
                    ' sType is reused here to hold the locked attribute. Only the exact text
                    ' "true" adds the locked suffix.
                    oXmlHelper.bGetAttributeValue(oXmlNode, "", "locked", sType, xmlHelper.enumThrowException.doNotThrowException)
                    If sType = "true" Then
                        sDescription = sDescription & msLOCKED_TAG
                    End If
                End If
                ' Every item element gets a list entry, including one whose name reads empty,
                ' whose description is then empty.
                Me.lstSelected.Items.Add(New valueDescriptionPair(sNewItem, sDescription))
            Next
            ' A fresh fill from the XML is not an edit, so the flag is cleared. When an exception
            ' is caught above, this line is skipped and the flag keeps its value.
            Me.bIsDirty = False
        Catch ceExc As brinovelException
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(ceExc, ceExc.Message, ceExc.MessageParameters, ceExc.Severity)
            oErrorHandler = Nothing
        Catch exc As Exception
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(exc, exc.Message, bravaDorEditor.errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the current generation's quick access node in goSettingsXML with a copy of the same
    ''' node from the backup settings.xml, then drops restored custom content items that no playlist
    ''' references. Returns True when it completes, including when nothing changes, and False when
    ''' an exception is caught and logged.
    ''' </summary>
    Private Function bRestoreQuickAccessMenuToDefault() As Boolean
        Dim oXmlNode As XmlNode
        Dim oXmlNodeList As XmlNodeList
        Dim oBackupSettingsXML As XmlDocument
        Dim oXmlHelper As New xmlHelper
        Dim sName As String = ""
        Dim oXmlNode2 As XmlNode
        Dim asMessageParams() As String

        oBackupSettingsXML = New Xml.XmlDocument
        ' With no resolver set, loading the backup does not fetch external resources such as DTDs
        ' that the file may reference.
        oBackupSettingsXML.XmlResolver = Nothing
        Try
            bRestoreQuickAccessMenuToDefault = False

            'Backup project
            Dim oBackupDirectory As New System.IO.DirectoryInfo(globalVars.gsLivePath & "Projects\Backup\Xml")
            ' Without the backup directory the method changes nothing and still returns True.
            If oBackupDirectory.Exists Then
                oBackupSettingsXML.Load(oBackupDirectory.FullName & "\settings.xml")

                'Test for a corrupt settings.xml file
                If oBackupSettingsXML Is Nothing Then
                    MsgBox(My.Resources.ResourceManager.GetString("msgUnableToFindBackupSettingsXml"), MsgBoxStyle.Critical, globalVars.gsAPPLICATION_TITLE)
                    asMessageParams = New String() {"Backup", globalVars.gsLivePath & "Projects\Backup\Xml\settings.xml"}
                    Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUnableToFindBackupSettingsXml_Params"), bravaDorEditor.errorHandler.enumErrorSeverity.significant, asMessageParams)
                End If

                If Me.miGeneration = enumGeneration.first Then
                    oXmlNode = oBackupSettingsXML.SelectSingleNode("settings/quickAccessMenu/firstGeneration")
                Else
                    oXmlNode = oBackupSettingsXML.SelectSingleNode("settings/quickAccessMenu/secondGeneration")
                End If
                ' If the backup lacks this generation's node, the current node is left as it is.
                If Not oXmlNode Is Nothing Then
                    'Remove the existing node
                    If Me.miGeneration = enumGeneration.first Then
                        oXmlNode2 = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/firstGeneration")
                    Else
                        oXmlNode2 = globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/secondGeneration")
                    End If
                    ' Removing and then appending places the restored node after its sibling
                    ' generation node. Lookups in this form go by element name, so that order does
                    ' not affect them.
                    oXmlNode2.ParentNode.RemoveChild(oXmlNode2)

                    'Append the new node
                    globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu").AppendChild(globalVars.goSettingsXML.ImportNode(oXmlNode, True))

                    'Clean up any out of date custom content items in the quick access menu
                    If Me.miGeneration = enumGeneration.first Then
                        oXmlNodeList = globalVars.goSettingsXML.SelectNodes("settings/quickAccessMenu/firstGeneration/item[@type='customContent']")
                    Else
                        oXmlNodeList = globalVars.goSettingsXML.SelectNodes("settings/quickAccessMenu/secondGeneration/item[@type='customContent']")
                    End If
                    ' The matches are copied into a list first, so removing nodes does not disturb
                    ' the node list being enumerated.
                    Dim oNodesToCheck As New List(Of XmlNode)
                    For Each oXmlNode2 In oXmlNodeList
                        oNodesToCheck.Add(oXmlNode2)
                    Next
                    For Each oXmlNode2 In oNodesToCheck
                        oXmlHelper.bGetAttributeValue(oXmlNode2, "", "name", sName, xmlHelper.enumThrowException.doNotThrowException)
                        ' A restored custom content item is kept only if some playlist in
                        ' goPlayListXML has a custom content item of that name.
                        ' settings/customContent, which populateForm offers items from, is not
                        ' consulted.
                        oXmlNode = globalVars.goPlayListXML.SelectSingleNode("playlist/playlist/item[@type='customContent'][.='" & sName & "']")
                        ' A match needs a playlist item whose text equals the name, such as <item
                        ' type='customContent'>abc</item>; without one, the item is removed from
                        ' the restored node.
                        If oXmlNode Is Nothing Then
                            If Me.miGeneration = enumGeneration.first Then
                                globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/firstGeneration").RemoveChild(oXmlNode2)
                            Else
                                globalVars.goSettingsXML.SelectSingleNode("settings/quickAccessMenu/secondGeneration").RemoveChild(oXmlNode2)
                            End If
                        End If
                    Next
                End If
            End If
            bRestoreQuickAccessMenuToDefault = True
        Catch ceExc As brinovelException
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(ceExc, ceExc.Message, ceExc.MessageParameters, ceExc.Severity)
            oErrorHandler = Nothing
        Catch exc As Exception
            Dim oErrorHandler As New bravaDorEditor.errorHandler
            oErrorHandler.logException(exc, exc.Message, bravaDorEditor.errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Numbered from 1, so the field's default value of 0 matches neither member.
    ''' </summary>
    Private Enum enumGeneration
        first = 1
        second = 2
    End Enum
End Class
