Imports System.Xml
Imports System.IO

''' <summary>
''' Playlist editing screen. Each selected-list entry is a valueDescriptionPair whose value is the
''' item text and whose description is the display text. Whether an entry is custom or locked is
''' read back from that description, so its prefix and suffix must stay as loadPlaylist builds them.
''' The selected list mirrors the item nodes of the chosen playlist element in goPlayListXML, and
''' every edit changes both at the same position.
''' </summary>
Public Class frmPlaylist

#Region "Class Variables"

    ''' <summary>
    ''' Set by tracked control changes and cleared after each reload; handed to frmMain when the
    ''' form closes.
    ''' </summary>
    Private mbIsDirty As Boolean = False

    'Playlist selected from combo
    Private msPlaylist As String = ""

    ' Content Custom Tag
    Private Const msCUSTOM_CONTENT_TAG As String = "[custom] "

    ' Locked content Tag
    Private Const msLOCKED_TAG As String = " [*]"

#End Region

#Region "Properties"

    Public Property bIsDirty() As Boolean
        Get
            Return mbIsDirty
        End Get
        Set(ByVal value As Boolean)
            mbIsDirty = value
        End Set
    End Property

#End Region

#Region "Event Handler"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Subroutine to handle user input
    ''' </summary>
    ''' <param name="sender">The control that invoked this event</param>
    ''' <param name="e">The EventArgs parameter</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub eventHandler(ByVal sender As Object, ByVal e As EventArgs)
        ' This handler is added after the designer's Handles wiring, so for buttons it runs after
        ' the button's own Click handler. A click whose handler reloads the playlist and clears
        ' the flag still ends with the flag set.
        Try
            'Control an have a value changed
            mbIsDirty = True
        Catch ex As brinovelException
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            errorHandler = Nothing
        Catch ex As Exception
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errorHandler = Nothing
        End Try
    End Sub

#End Region

#Region "Subroutines"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' A subroutine to assign event handlers to controls
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub addHandlerToControls()
        ' Only direct children of the form are scanned, and types must match exactly, so controls
        ' inside containers or derived from these classes are not tracked. ComboBox and ListBox
        ' are not covered, so choosing a playlist never sets the flag by itself. Each call
        ' attaches the handler again.
        Try

            Dim c As Object
            For Each c In Me.Controls
                If c.GetType() Is GetType(TextBox) Then
                    Dim txt As TextBox = DirectCast(c, TextBox)
                    AddHandler txt.TextChanged, AddressOf eventHandler
                End If

                If c.GetType() Is GetType(CheckBox) Then
                    Dim chkbox As CheckBox = DirectCast(c, CheckBox)
                    AddHandler chkbox.CheckedChanged, AddressOf eventHandler
                End If

                If c.GetType() Is GetType(RadioButton) Then
                    Dim chkbox As RadioButton = DirectCast(c, RadioButton)
                    AddHandler chkbox.CheckedChanged, AddressOf eventHandler
                End If

                ' Every top-level button click counts as a change, including Restore when the user
                ' answers No.
                If c.GetType() Is GetType(Button) Then
                    Dim btn As Button = DirectCast(c, Button)
                    AddHandler btn.Click, AddressOf eventHandler
                End If
            Next
        Catch ex As brinovelException
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            errorHandler = Nothing
        Catch ex As Exception
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errorHandler = Nothing
        End Try
    End Sub

#End Region

#Region "Form specific functions"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Subroutine to handle form load events
    ''' </summary>
    ''' <param name="sender">The control that invoked this event</param>
    ''' <param name="e">The EventArgs parameter</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub frmPlaylist_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mnuMain As New MenuStrip
        ' populatePlaylistCombo selects index 0, which raises SelectedIndexChanged and loads the
        ' first playlist before the change handlers are attached, so the initial load does not
        ' mark the form dirty. With no playlists that selection throws, the catch below logs it
        ' and addHandlerToControls is never reached.
        Try
            Me.Text = My.Resources.ResourceManager.GetString("frmPlaylist_title")

            ' Add the Left hand menu
            commonFunctions.bInitialiseLeftHandMenu(mnuMain)
            mnuMain.Items("frmPlaylist").BackColor = System.Drawing.SystemColors.Control
            Me.MainMenuStrip = mnuMain
            ' Add the Menu Strip
            Me.Controls.Add(mnuMain)
            'Insert the html content
            wbContent.DocumentText = commonFunctions.sGetPageContent("contentPlaylist.html")
            'Assign the helpfile
            hlpHelpProvider.HelpNamespace = gsEditorAssetsDir & "helpPlaylist.html"
            'Hide the lock button?
            If (Not (giSecurityLevel = enumSecurityLevel.intel OrElse giSecurityLevel = enumSecurityLevel.admin)) Then
                ' Hiding the button is the only gate on locking; btnLock_Click makes no permission
                ' check of its own.
                btnLock.Visible = False
            End If
            'Check for import
            If (giProjectImport = enumProjectImport.alreadyImported) Then
                lblImportMessage.Visible = True
            End If
            ' populate the playlist combo
            populatePlaylistCombo()
            ' Assign event handlers
            addHandlerToControls()

        Catch ex As brinovelException
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            errorHandler = Nothing
        Catch ex As Exception
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errorHandler = Nothing
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Sub routine to handle form closing events
    ''' </summary>
    ''' <param name="sender">The control that invokes this event</param>
    ''' <param name="e">The Event arguments that should be passed to the Control</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub frmPlaylist_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Hands the unsaved state to frmMain so the project shows as changed, and clears it here
        ' so it is handed over once. When dirty, the form must be hosted inside frmMain, or the
        ' cast or the missing parent throws.
        If mbIsDirty Then
            mbIsDirty = False
            CType(Me.ParentForm, frmMain).bIsDirty = True

        End If
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Subroutine to loadplaylist based on the combo selection
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub cmbPlaylist_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPlaylist.SelectedIndexChanged
        Dim bIsDirty As Boolean = Me.bIsDirty
        Dim cbo As ComboBox = DirectCast(sender, ComboBox)
        ' With the DropDownList style this is always the selected playlist name; it keys every
        ' XPath lookup in this form.
        msPlaylist = cbo.Text
        loadPlaylist()
        Me.bIsDirty = bIsDirty
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Subroutine to handle adding items to the selected playlist
    ''' </summary>
    ''' <param name="sender">The control that invoked this event</param>
    ''' <param name="e">The EventArgs parameter</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim sValue As String = ""
        Dim sDescription As String = ""
        Dim availableValue As New valueDescriptionPair("", "")
        Dim playlistXML As XmlDocument = Nothing

        Try
            'Locate selected value/description pair from the lstAvailable
            If (Not lstAvailable.SelectedItem Is Nothing AndAlso lstAvailable.SelectedItem.ToString <> "") Then
                availableValue = CType(lstAvailable.SelectedItem, valueDescriptionPair)
                sValue = availableValue.sValue
                sDescription = availableValue.sDescription
                'Check permissions for locked content
                If (Not (giSecurityLevel = enumSecurityLevel.intel OrElse giSecurityLevel = enumSecurityLevel.admin)) AndAlso (sDescription.Contains(msLOCKED_TAG)) Then
                    MsgBox(My.Resources.ResourceManager.GetString("msgInsufficientPermissions"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, gsAPPLICATION_TITLE)
                    Exit Sub
                End If
                'Add the item into the selectedlist
                lstSelected.Items.Add(availableValue)
                'Check for custom content
                If sDescription.StartsWith(msCUSTOM_CONTENT_TAG) Then
                    ' Custom content gets a new item node, unlocked and typed customContent,
                    ' holding the value as its text. ImportNode copies it into goPlayListXML
                    ' because a node from another document cannot be appended directly.
                    playlistXML = New XmlDocument
                    playlistXML.LoadXml("<item status='unlocked' type='customContent'/>")
                    Dim newNode As XmlNode = playlistXML.SelectSingleNode("item")
                    newNode.InnerText = sValue
                    goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + msPlaylist + "']").AppendChild(goPlayListXML.ImportNode(newNode, True))

                Else
                    'Add a playlist to the end
                    Dim newNode As XmlNode = goPlayListXML.SelectSingleNode("playlist/playlist[@name='" & msPlaylist & "']/availableContent/item[.='" & sValue & "']")
                    ' Non-custom entries copy the matching availableContent node with its
                    ' attributes; the original stays in availableContent.
                    If Not newNode Is Nothing Then
                        goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + msPlaylist + "']").AppendChild(goPlayListXML.ImportNode(newNode, True))
                    End If
                End If
            End If
        Catch ex As brinovelException
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            errorHandler = Nothing
        Catch ex As Exception
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errorHandler = Nothing
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Subroutine to handle removing items from ther selected playlist
    ''' </summary>
    ''' <param name="sender">The control that invoked this event</param>
    ''' <param name="e">The EventArgs parameter</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim oXmlHelper As New xmlHelper
        Dim sValue As String = ""
        Dim sDescription As String = ""
        ' Read before the entry is removed; the same index then locates the node at that position.
        Dim itemIndex As Integer = lstSelected.SelectedIndex
        Dim selectedValue As New valueDescriptionPair("", "")
        Try
            'Locate selected value/description pair from the lstSelected
            If (Not lstSelected.SelectedItem Is Nothing AndAlso lstSelected.SelectedItem.ToString <> "") Then
                selectedValue = CType(lstSelected.SelectedItem, valueDescriptionPair)
                sValue = selectedValue.sValue
                sDescription = selectedValue.sDescription
                ' Check for locked content
                If (Not (giSecurityLevel = enumSecurityLevel.intel OrElse giSecurityLevel = enumSecurityLevel.admin)) AndAlso (sDescription.Contains(msLOCKED_TAG)) Then
                    MsgBox(My.Resources.ResourceManager.GetString("msgInsufficientPermissions"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, gsAPPLICATION_TITLE)
                    Exit Sub
                End If
                'Remove item from selected listbox
                lstSelected.Items.RemoveAt(itemIndex)
                Dim deleteNode As XmlNode
                If sDescription.StartsWith(msCUSTOM_CONTENT_TAG) Then
                    ' List position i maps to child node i + 1 of the playlist element, so the
                    ' code assumes exactly one child node comes before the items. Example:
                    ' removing the third entry (index 2) removes child node 3.
                    deleteNode = goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + msPlaylist + "']").ChildNodes.Item(itemIndex + 1)
                    If Not deleteNode Is Nothing Then
                        goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + msPlaylist + "']").RemoveChild(deleteNode)
                    End If
                Else
                    'REmove playlist from goPlayListXML
                    deleteNode = goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + msPlaylist + "']").ChildNodes.Item(itemIndex + 1)
                    If Not deleteNode Is Nothing Then
                        goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + msPlaylist + "']").RemoveChild(deleteNode)
                    End If
                End If
            End If

        Catch ex As brinovelException
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            errorHandler = Nothing
        Catch ex As Exception
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errorHandler = Nothing
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Subroutine to handle moving items up within the selected playlist
    ''' </summary>
    ''' <param name="sender">The control that invokes this event</param>
    ''' <param name="e">The Event arguments that should be passed to the Control</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Dim itemIndex As Integer = lstSelected.SelectedIndex
        Dim item As Object = lstSelected.SelectedItem
        Dim sValue As String = ""
        Dim sDescription As String = ""
        Dim selectedValue As New valueDescriptionPair("", "")
        Try
            ' The top entry cannot move up; with no selection item is Nothing and nothing happens.
            If (Not item Is Nothing AndAlso Not itemIndex = 0) Then
                lstSelected.Items.RemoveAt(itemIndex)
                lstSelected.Items.Insert(itemIndex - 1, item)
                lstSelected.SelectedIndex = itemIndex - 1
                selectedValue = CType(lstSelected.SelectedItem, valueDescriptionPair)
                sValue = selectedValue.sValue
                sDescription = selectedValue.sDescription
                Dim movedNode As XmlNode
                If sDescription.StartsWith(msCUSTOM_CONTENT_TAG) Then
                    ' The node is found at its old position, itemIndex + 1, because the XML has
                    ' not moved yet. Example: moving index 3 up takes child 4 and places it before
                    ' child 3.
                    movedNode = goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + msPlaylist + "']").ChildNodes.Item(itemIndex + 1)
                Else
                    movedNode = goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + msPlaylist + "']").ChildNodes.Item(itemIndex + 1)
                End If
                ' Move node up or down
                If Not movedNode Is Nothing Then
                    ' InsertBefore with a node already in the tree first removes it from its old
                    ' place, so this swaps it with its previous sibling.
                    movedNode.ParentNode.InsertBefore(movedNode, movedNode.PreviousSibling)
                End If
            End If
        Catch ex As brinovelException
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            errorHandler = Nothing
        Catch ex As Exception
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errorHandler = Nothing
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Subroutine to hand;e moving items down within the selected playlist
    ''' </summary>
    ''' <param name="sender">The control that invokes this event</param>
    ''' <param name="e">The Event arguments that should be passed to the Control</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        Dim itemIndex As Integer = lstSelected.SelectedIndex
        Dim item As Object = lstSelected.SelectedItem
        Dim sValue As String = ""
        Dim sDescription As String = ""
        Dim selectedValue As New valueDescriptionPair("", "")
        Try
            ' The last entry cannot move down; with no selection item is Nothing and nothing
            ' happens.
            If Not item Is Nothing AndAlso Not itemIndex = lstSelected.Items.Count - 1 Then
                lstSelected.Items.RemoveAt(itemIndex)
                lstSelected.Items.Insert(itemIndex + 1, item)
                lstSelected.SelectedIndex = itemIndex + 1
                selectedValue = CType(lstSelected.SelectedItem, valueDescriptionPair)
                sValue = selectedValue.sValue
                sDescription = selectedValue.sDescription
                Dim movedNode As XmlNode
                If sDescription.StartsWith(msCUSTOM_CONTENT_TAG) Then
                    ' Found at its old position, itemIndex + 1, before the XML is moved.
                    movedNode = goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + msPlaylist + "']").ChildNodes.Item(itemIndex + 1)
                Else
                    movedNode = goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + msPlaylist + "']").ChildNodes.Item(itemIndex + 1)
                End If
                ' Move node up or down
                If Not movedNode Is Nothing Then
                    ' InsertAfter moves the node past its next sibling, mirroring the list swap.
                    movedNode.ParentNode.InsertAfter(movedNode, movedNode.NextSibling)
                End If
            End If
        Catch ex As brinovelException
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            errorHandler = Nothing
        Catch ex As Exception
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errorHandler = Nothing
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Subroutine to handle locking / unlocking the selected playlist
    ''' </summary>
    ''' <param name="sender">The control that invokes this event</param>
    ''' <param name="e">The Event arguments that should be passed to the Control</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnLock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLock.Click
        Dim oXmlHelper As New xmlHelper
        Dim sValue As String = ""
        Dim sDescription As String = ""
        Dim selectedValue As New valueDescriptionPair("", "")
        Dim itemIndex As Integer
        Dim itemNode As XmlNode
        Try
            'Locate selected value/description pair from the lstSelected
            If Not lstSelected.SelectedItem Is Nothing Then
                selectedValue = CType(lstSelected.SelectedItem, valueDescriptionPair)
                sValue = selectedValue.sValue
                sDescription = selectedValue.sDescription
                ' Determine if selected item is locked or unlocked
                If sDescription.Contains(msLOCKED_TAG) Then
                    itemIndex = lstSelected.SelectedIndex
                    lstSelected.Items.RemoveAt(itemIndex)
                    ' The entry is replaced rather than edited so the list shows the new
                    ' description. Replace strips every occurrence of the marker.
                    lstSelected.Items.Insert(itemIndex, New valueDescriptionPair(sValue, sDescription.Replace(msLOCKED_TAG, "")))
                    If sDescription.StartsWith(msCUSTOM_CONTENT_TAG) Then
                        itemNode = goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + msPlaylist + "']").ChildNodes.Item(itemIndex + 1)
                        If Not itemNode Is Nothing Then
                            ' The status attribute is what loadPlaylist reads to rebuild the
                            ' marker; helper failures are not thrown.
                            oXmlHelper.bSetAttributeValue(itemNode, "", "status", "unlocked", xmlHelper.enumThrowException.doNotThrowException)
                        End If
                    Else
                        itemNode = goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + msPlaylist + "']").ChildNodes.Item(itemIndex + 1)
                        If Not itemNode Is Nothing Then
                            oXmlHelper.bSetAttributeValue(itemNode, "", "status", "unlocked", xmlHelper.enumThrowException.doNotThrowException)
                        End If
                    End If
                Else
                    itemIndex = lstSelected.SelectedIndex
                    lstSelected.Items.RemoveAt(itemIndex)
                    ' Appending the marker puts it at the end, where the custom prefix check at
                    ' the start is not affected.
                    lstSelected.Items.Insert(itemIndex, New valueDescriptionPair(sValue, sDescription & msLOCKED_TAG))
                    If sDescription.StartsWith(msCUSTOM_CONTENT_TAG) Then
                        itemNode = goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + msPlaylist + "']").ChildNodes.Item(itemIndex + 1)
                        If Not itemNode Is Nothing Then
                            oXmlHelper.bSetAttributeValue(itemNode, "", "status", "locked", xmlHelper.enumThrowException.doNotThrowException)
                        End If
                    Else
                        itemNode = goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + msPlaylist + "']").ChildNodes.Item(itemIndex + 1)
                        If Not itemNode Is Nothing Then
                            oXmlHelper.bSetAttributeValue(itemNode, "", "status", "locked", xmlHelper.enumThrowException.doNotThrowException)
                        End If
                    End If
                End If
            End If
        Catch ex As brinovelException
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            errorHandler = Nothing
        Catch ex As Exception
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errorHandler = Nothing
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Subroutine to handle restoring the orginal playlist order
    ''' </summary>
    ''' <param name="sender">The control that invokes this event</param>
    ''' <param name="e">The Event arguments that should be passed to the Control</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        Dim dlgResult As Integer = MsgBox(My.Resources.ResourceManager.GetString("msgConfirmPlaylistRestore"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, gsAPPLICATION_TITLE)
        ' Restore replaces the whole playlist element, including locked and custom items, then
        ' both lists are rebuilt from the XML.
        If (dlgResult = MsgBoxResult.Yes) Then
            ' User has requested we restore the playlist to default
            If bRestorePlaylistToDefault() Then
                ' Reload the playlist XML into the listboxes
                loadPlaylist()
            Else
                MsgBox(My.Resources.ResourceManager.GetString("msgUnableToFindBackupPlaylistXml"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
            End If
        End If
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Subroutine to load the combobox with playlists from goPlayListXML
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub populatePlaylistCombo()

        Dim oNode As Xml.XmlNode
        Dim oNodeList As Xml.XmlNodeList
        Dim sNameValue As String = ""
        Dim oXmlHelper As New xmlHelper

        cmbPlaylist.Items.Clear()
        'Load the playlists into the listcombo
        oNodeList = goPlayListXML.SelectNodes("playlist/playlist")
        For Each oNode In oNodeList
            ' Each playlist element's name attribute becomes one combo entry, in document order.
            oXmlHelper.bGetAttributeValue(oNode, "", "name", sNameValue, xmlHelper.enumThrowException.doNotThrowException)
            cmbPlaylist.Items.Add(sNameValue)
        Next
        ' Setting the index raises SelectedIndexChanged, which loads that playlist. With no
        ' playlists this throws, and since this method has no handler the exception goes to the
        ' caller.
        cmbPlaylist.SelectedIndex = 0

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Subroutine to populate the listboxes with playlists and playlist content
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub loadPlaylist()

        Dim oNode As Xml.XmlNode
        Dim oNodeList As Xml.XmlNodeList
        Dim oXmlHelper As New xmlHelper
        Dim sNameValue As String = ""
        Dim sDisplayName As String = ""
        Dim sTypeValue As String = ""

        Try
            ' Rebuilds both lists from goPlayListXML and the custom content in goSettingsXML, then
            ' clears the dirty flag, since loading is not an edit.
            lstAvailable.Items.Clear()

            'Load the playlist items available into the selection listbox
            oNodeList = goPlayListXML.SelectNodes("playlist/playlist[@name='" + msPlaylist + "']/availableContent/item")
            For Each oNode In oNodeList
                oXmlHelper.bGetNodeValue(oNode, "", sNameValue, xmlHelper.enumThrowException.doNotThrowException)
                'Add the value description pair to the listbox
                If (sNameValue <> "") Then
                    bGetPlaylistDisplayName(sNameValue, sDisplayName)
                    If (sDisplayName = "") Then
                        'Use the value and not the description
                        sDisplayName = sNameValue
                    End If
                    ' Set the display name for locked content
                    oXmlHelper.bGetAttributeValue(oNode, "", "status", sTypeValue, xmlHelper.enumThrowException.doNotThrowException)
                    If (sTypeValue = "locked") Then
                        sDisplayName = sDisplayName & msLOCKED_TAG
                    End If
                    lstAvailable.Items.Add(New valueDescriptionPair(sNameValue, sDisplayName))
                    ' Cleared so the empty-name check for the next item starts from an empty
                    ' value.
                    sDisplayName = ""
                End If
            Next

            'Load custom content into available
            oNodeList = goSettingsXML.SelectNodes("settings/customContent/item")
            For Each oNode In oNodeList
                oXmlHelper.bGetAttributeValue(oNode, "", "name", sNameValue, xmlHelper.enumThrowException.doNotThrowException)
                'Add the value description pair to the listbox
                If (sNameValue <> "") Then
                    ' Check we aren't adding duplicates
                    Dim bAddCustomContentToAvailable As Boolean = True
                    ' Custom content whose name already appears as a value in the available list
                    ' is skipped; the check compares values, not display text.
                    For Each oValueDescriptionPair As Object In lstAvailable.Items
                        If CType(oValueDescriptionPair, valueDescriptionPair).sValue = sNameValue Then
                            bAddCustomContentToAvailable = False
                            Exit For
                        End If
                    Next

                    If bAddCustomContentToAvailable Then
                        bGetCustomContentDisplayName(sNameValue, sDisplayName)
                        If (sDisplayName = "") Then
                            'Use the value and not the description
                            sDisplayName = sNameValue
                        End If
                        ' The display text starts with the custom tag so other handlers can
                        ' recognise it. Example: name A1 with display name Promo gives "[custom]
                        ' (A1) Promo".
                        lstAvailable.Items.Add(New valueDescriptionPair(sNameValue, "[custom] (" + sNameValue + ") " + sDisplayName))
                        sDisplayName = ""
                    End If
                End If
            Next

            'Load the current selected playlist from goPlayListXML into the selected listbox
            lstSelected.Items.Clear()

            ' Only direct item children are read, so list order follows document order of these
            ' nodes.
            oNodeList = goPlayListXML.SelectNodes("playlist/playlist[@name='" + msPlaylist + "']/item")
            For Each oNode In oNodeList
                oXmlHelper.bGetNodeValue(oNode, "", sNameValue, xmlHelper.enumThrowException.doNotThrowException)
                'Add the value description pair to the listbox
                If (sNameValue <> "") Then
                    oXmlHelper.bGetAttributeValue(oNode, "", "type", sTypeValue, xmlHelper.enumThrowException.doNotThrowException)
                    ' Check if node is Custom content
                    If (sTypeValue = "customContent") Then
                        bGetCustomContentDisplayName(sNameValue, sDisplayName)
                        If (sDisplayName = "") Then
                            'Use the value and not the description
                            sDisplayName = sNameValue
                        End If
                        sDisplayName = "[custom] (" + sNameValue + ") " + sDisplayName
                        ' Set the display name for locked content
                        oXmlHelper.bGetAttributeValue(oNode, "", "status", sTypeValue, xmlHelper.enumThrowException.doNotThrowException)
                        If (sTypeValue = "locked") Then
                            ' The marker is added only for the exact status locked; any other
                            ' status shows as unlocked.
                            sDisplayName = sDisplayName & msLOCKED_TAG
                        End If

                    Else
                        ' Its not custom content
                        bGetPlaylistDisplayName(sNameValue, sDisplayName)
                        If (sDisplayName = "") Then
                            'Use the value and not the description
                            sDisplayName = sNameValue
                        End If
                        ' Set the display name for locked content
                        oXmlHelper.bGetAttributeValue(oNode, "", "status", sTypeValue, xmlHelper.enumThrowException.doNotThrowException)
                        If (sTypeValue = "locked") Then
                            sDisplayName = sDisplayName & msLOCKED_TAG
                        End If
                    End If
                    ' Now that we have set the display name, add it to the selected listbox
                    lstSelected.Items.Add(New valueDescriptionPair(sNameValue, sDisplayName))
                    sDisplayName = ""
                End If
            Next

            ' Set the dirty flag to false again
            Me.bIsDirty = False

        Catch ex As brinovelException
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            errorHandler = Nothing
        Catch ex As Exception
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errorHandler = Nothing
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Restore a playlist to defaults 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function bRestorePlaylistToDefault() As Boolean

        ' Replaces the selected playlist element with the one of the same name from the backup
        ' playlist.xml. Returns False when the backup folder is missing or an error is logged.
        ' Returns True otherwise, including when the backup has no such playlist and nothing
        ' changes.
        Dim oXmlHelper As New xmlHelper
        Dim oBackupPlaylistXml As New XmlDocument
        Dim oNode, oBackupPlaylistNode As XmlNode

        Try

            bRestorePlaylistToDefault = False

            ' Test if we have a backup of the playlist XML
            Dim oFolderInfo As New DirectoryInfo(gsLivePath & "Projects\Backup\Xml")
            ' Only the folder is checked; a missing file makes Load throw, which is logged and
            ' leaves the result False.
            If (oFolderInfo.Exists) Then

                ' Load playlist from the backup location
                oBackupPlaylistXml.Load(gsLivePath & "Projects\Backup\Xml\playlist.xml")
                If (oBackupPlaylistXml Is Nothing) Then
                    MsgBox(My.Resources.ResourceManager.GetString("msgUnableToFindBackupPlaylistXml"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                    Dim sParams(1) As String
                    sParams(0) = "Backup"
                    sParams(1) = gsLivePath & "Projects\Backup\Xml\playlist.xml"
                    Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUnableToFindBackupPlaylistXml_Params"), errorHandler.enumErrorSeverity.significant, sParams)
                End If

                ' Replace the playlist XML in memory with the selected playlist XML from the backup file
                oBackupPlaylistNode = oBackupPlaylistXml.SelectSingleNode("playlist/playlist[@name='" + cmbPlaylist.SelectedItem.ToString + "']")

                ' The current element is removed and the backup copy appended as the last child of
                ' the root, so the restored playlist moves to the end of the document. The combo
                ' is not rebuilt here.
                If (Not oBackupPlaylistNode Is Nothing) Then
                    oNode = goPlayListXML.SelectSingleNode("playlist/playlist[@name='" + cmbPlaylist.SelectedItem.ToString + "']")
                    oNode.ParentNode.RemoveChild(oNode)
                    goPlayListXML.SelectSingleNode("playlist").AppendChild(goPlayListXML.ImportNode(oBackupPlaylistNode, True))
                End If

                ' Close custom content form if open
                Dim oForm As Form = Nothing
                ' When no form matches, the loop leaves oForm on the last open form, so the name
                ' is checked again before closing.
                For Each oForm In My.Application.OpenForms
                    If (oForm.Name = "frmCustomContent") Then Exit For
                Next
                If (Not oForm Is Nothing) Then
                    If (oForm.Name = "frmCustomContent") Then
                        oForm.Close()
                    End If
                End If
                bRestorePlaylistToDefault = True
            Else
                ' We have no backup, return false
                bRestorePlaylistToDefault = False
            End If

        Catch ex As brinovelException
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            errorHandler = Nothing
        Catch ex As Exception
            Dim errorHandler As New errorHandler
            errorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errorHandler = Nothing
        End Try

    End Function

#End Region

End Class
