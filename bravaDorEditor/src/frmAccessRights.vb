''' <summary>
''' Lets a user view and edit which editor screens are allowed at two access tiers. The tiers are
''' stored as allowed flags under the accessRightsTier2 and accessRightsTier3 parameters of the
''' shared project parameters XML. On load the form copies those flags into two sets of checkboxes,
''' then wires change events so that any later edit sets the dirty flag. On closing, a dirty form
''' writes the checkbox states back into the same XML document and marks the parent frmMain dirty.
''' The current security level decides which tiers are shown and written, and the read and write
''' methods reuse the same class-level scratch fields.
''' </summary>
Public Class frmAccessRights

    ''' <summary>
    ''' Set by any wired control change and cleared after loading or writing; FormClosing writes the
    ''' access rights only when it is True.
    ''' </summary>
    Private mbIsDirty As Boolean = False
    Dim oXmlHelper As New xmlHelper
    ''' <summary>
    ''' Scratch values shared by Show_AccessRight_Areas and Set_AccessRight_Areas: sValue holds the
    ''' current entry name and sValue1 its allowed text, so after a call they hold whatever the last
    ''' visited entry left.
    ''' </summary>
    Dim sValue As String = ""
    Dim sValue1 As String = ""
    Dim oNodeList As Xml.XmlNodeList
    ''' <summary>
    ''' Checkbox state derived from sValue1 while loading: True only when the allowed text is
    ''' exactly the lower-case string "true".
    ''' </summary>
    Dim bCheckType As Boolean = True

    ''' <summary>
    ''' Exposes the dirty flag; populateForm and both tier methods reset it through this property
    ''' once their work is done.
    ''' </summary>
    Public Property bIsDirty() As Boolean
        Get
            Return mbIsDirty
        End Get
        Set(ByVal bNewValue As Boolean)
            mbIsDirty = bNewValue
        End Set
    End Property

    ''' <summary>
    ''' Shared handler for every control wired in addHandlerToControls; it ignores which control
    ''' fired and only records that something changed.
    ''' </summary>
    Public Sub eventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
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

    Public Sub addHandlerToControls()
        'add an event handler to all of the controls on the page.
        '
        'name         : addHandlerToControls
        'inputs       : none
        'outputs      : none
        '
        Dim ctl As Object
        Dim ctl2 As Object

        ' Scans only the form's direct children plus the children of top-level panels, so controls
        ' nested deeper are not wired. The type tests use exact type identity, so a subclass of
        ' TextBox or CheckBox, for instance, does not match.
        Try
            For Each ctl In Me.Controls
                If ctl.GetType Is GetType(Panel) Then
                    ' Inside a panel only checkboxes are wired; this inner loop is the only path
                    ' by which a checkbox placed in a panel can mark the form dirty.
                    For Each ctl2 In DirectCast(ctl, Panel).Controls
                        If ctl2.GetType Is GetType(CheckBox) Then
                            Dim oCheckBox As CheckBox

                            oCheckBox = DirectCast(ctl2, CheckBox)
                            AddHandler oCheckBox.CheckedChanged, AddressOf eventHandler

                        End If
                    Next
                End If

                ' The remaining tests are independent, and because types are compared exactly, a
                ' control matches at most one of them.
                If ctl.GetType Is GetType(TextBox) Then
                    Dim oControl As TextBox

                    oControl = DirectCast(ctl, TextBox)
                    AddHandler oControl.TextChanged, AddressOf eventHandler
                End If

                If ctl.GetType Is GetType(CheckBox) Then
                    Dim oControl As CheckBox

                    oControl = DirectCast(ctl, CheckBox)
                    AddHandler oControl.CheckedChanged, AddressOf eventHandler
                End If

                If ctl.GetType Is GetType(ComboBox) Then
                    Dim oControl As ComboBox

                    oControl = DirectCast(ctl, ComboBox)
                    AddHandler oControl.SelectedIndexChanged, AddressOf eventHandler
                End If

                If ctl.GetType Is GetType(ListBox) Then
                    Dim oControl As ListBox

                    oControl = DirectCast(ctl, ListBox)
                    AddHandler oControl.SelectedIndexChanged, AddressOf eventHandler
                End If

                If ctl.GetType Is GetType(RadioButton) Then
                    Dim oControl As RadioButton

                    oControl = DirectCast(ctl, RadioButton)
                    AddHandler oControl.CheckedChanged, AddressOf eventHandler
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

    ''' <summary>
    ''' Writing happens when the form closes: if anything changed since loading, the checkbox states
    ''' are written into the in-memory parameters XML.
    ''' </summary>
    Private Sub frmAccessRights_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mbIsDirty = True Then
            bSaveAccessRights()
            ' Cleared after writing so that the form no longer reports pending changes.
            mbIsDirty = False

            ' Passes the change on to the main form. This step requires ParentForm to be a
            ' frmMain, because the cast fails for any other form and this handler has no Try
            ' block.
            CType(Me.ParentForm, frmMain).bIsDirty = True
        End If
    End Sub

    ''' <summary>
    ''' Order matters: populateForm sets the checkboxes before addHandlerToControls wires their
    ''' change events, so loading the stored values does not mark the form dirty.
    ''' </summary>
    Private Sub AccessRights_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A fresh menu is built by commonFunctions and added to this form, with this form's own
        ' item highlighted.
        Dim oMenu As New MenuStrip

        Try

            'set the form title
            Me.Text = My.Resources.ResourceManager.GetString("frmAccessRights_title")

            'initialise toolstrip menu
            commonFunctions.bInitialiseLeftHandMenu(oMenu)
            ' Needs the built menu to contain an item keyed frmAccessRights. Without one, Items
            ' returns Nothing, the exception is logged as critical, and the population and handler
            ' wiring below never run.
            oMenu.Items("frmAccessRights").BackColor = SystemColors.Control
            Me.MainMenuStrip = oMenu
            Me.Controls.Add(oMenu)

            'add html content
            wbContent.DocumentText = commonFunctions.sGetPageContent("contentAccessRights.html")


            ' F1 help for this form points at the access rights help page in the editor assets
            ' directory.
            hlpHelpProvider.HelpNamespace = globalVars.gsEditorAssetsDir & "helpAccessRights.html"

            'populate the form with values
            populateForm()

            'add an event handler to each of the controls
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


    Private Sub populateForm()
        'populate the form with values
        '
        'name         : populateForm
        'inputs       : none
        'outputs      : none


        Try

            ' Only the admin, intel and retailerHQ levels get any checkboxes filled; for any other
            ' level the checkboxes keep their designer defaults.
            Select Case globalVars.giSecurityLevel
                Case globalVars.enumSecurityLevel.admin, globalVars.enumSecurityLevel.intel 'global administrator
                    'populate the tier 2 access fields
                    Show_AccessRight_Areas("accessRightsTier2")

                    'populate the tier 3 access fields
                    Show_AccessRight_Areas("accessRightsTier3")

                ' A retailer HQ user sees only tier 3: the tier 2 panel is hidden and the tier 3
                ' panel is moved to (220, 200).
                Case globalVars.enumSecurityLevel.retailerHQ 'retailer
                    'populate the tier 3 access fields

                    pTier2Access.Visible = False
                    pTier3Access.Location = New Point(220, 200)

                    Show_AccessRight_Areas("accessRightsTier3")

            End Select

            ' Ensures the form starts clean, whatever the tier methods did to the flag.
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
    ''' Reads every entry name under the given tier parameter and sets the matching checkbox from
    ''' that entry's allowed child. Any tier name other than accessRightsTier2 fills the checkboxes
    ''' ending in 2, which is how accessRightsTier3 is shown. Names with no case below are ignored,
    ''' and a checkbox with no matching entry keeps its current state.
    ''' </summary>
    Private Sub Show_AccessRight_Areas(ByVal sTierType As String)
        Dim oNode As Xml.XmlNode
        Dim oAllowedNode As Xml.XmlNode
        Try


            ' The resulting list is kept in the shared oNodeList field, which
            ' Set_AccessRight_Areas overwrites on its next call.
            oNodeList = globalVars.goProjectParametersXML.SelectNodes("parameters/parameter[name='" & sTierType & "']/values/value/name")

            For Each oNode In oNodeList
                sValue = oNode.InnerText
                If sValue IsNot Nothing Then

                    ' Looks the entry up again by name to reach its allowed flag; if two values
                    ' share a name, SelectSingleNode returns the first, so both get the first
                    ' entry's flag.
                    oAllowedNode = globalVars.goProjectParametersXML.SelectSingleNode("parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed")

                    ' If an entry has no allowed child, oAllowedNode is Nothing and this line
                    ' throws; the catch logs it and the entries after it are left unprocessed.
                    sValue1 = oAllowedNode.InnerText
                    ' The comparison is case-sensitive: "true" checks the box, while "True", "1"
                    ' or an empty string all clear it.
                    If sValue1 = "true" Then
                        bCheckType = True
                    Else : bCheckType = False

                    End If


                    If sValue1 IsNot Nothing Then


                        ' Example: an entry named frmPrice with allowed true under
                        ' accessRightsTier2 checks chkPrice, while the same entry under
                        ' accessRightsTier3 checks chkPrice2.
                        If sTierType = "accessRightsTier2" Then
                            Select Case sValue
                                Case "frmRetailerLogo" : chkRetailerLogo.Checked = bCheckType
                                Case "frmColours" : chkColors.Checked = bCheckType
                                Case "frmCustomContent" : chkCustomContent.Checked = bCheckType
                                Case "frmExternalModule" : chkExternalModule.Checked = bCheckType
                                Case "frmPlaylist" : chkPlaylist.Checked = bCheckType
                                Case "frmFactTag" : chkFactTag.Checked = bCheckType
                                Case "frmPrice" : chkPrice.Checked = bCheckType
                                Case "frmQuickAccessMenu" : chkQuickAccessMenu.Checked = bCheckType
                                Case "frmSecurity" : chkSecurity.Checked = bCheckType
                                Case Else
                            End Select
                        Else
                            Select Case sValue
                                Case "frmRetailerLogo" : chkRetailerLogo2.Checked = bCheckType
                                Case "frmColours" : chkColours2.Checked = bCheckType
                                Case "frmCustomContent" : chkCustomContent2.Checked = bCheckType
                                Case "frmExternalModule" : chkExternalModule2.Checked = bCheckType
                                Case "frmPlaylist" : chkPlaylist2.Checked = bCheckType
                                Case "frmFactTag" : chkFactTag2.Checked = bCheckType
                                Case "frmPrice" : chkPrice2.Checked = bCheckType
                                Case "frmQuickAccessMenu" : chkQuickAccessMenu2.Checked = bCheckType
                                ' The matching case in Set_AccessRight_Areas must use the same
                                ' name, or the box loads and saves different entries.
                                Case "frmSecurity" : chkSecurity2.Checked = bCheckType
                                Case Else
                            End Select
                        End If
                    End If
                End If
            Next

            ' Leaves the form clean after a tier has been loaded.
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
    ''' Mirrors Show_AccessRight_Areas: it walks the same entry names and writes each matching
    ''' checkbox back into that entry's allowed node. The loop only visits names already present in
    ''' the XML, so a checkbox without an entry is never written.
    ''' </summary>
    Private Sub Set_AccessRight_Areas(ByVal sTierType As String)
        Dim oNode As Xml.XmlNode
        ' This local helper hides the class-level oXmlHelper field while the method runs.
        Dim oXmlHelper As xmlHelper = New xmlHelper


        Try


            oNodeList = globalVars.goProjectParametersXML.SelectNodes("parameters/parameter[name='" & sTierType & "']/values/value/name")

            For Each oNode In oNodeList
                sValue = oNode.InnerText
                If sValue IsNot Nothing Then

                    If sTierType = "accessRightsTier2" Then
                        Select Case sValue
                            ' Checked.ToString.ToLower yields "true" or "false", the exact text
                            ' Show_AccessRight_Areas compares against, so a written value reloads
                            ' to the same checkbox state; for example, a cleared chkRetailerLogo
                            ' writes "false".
                            Case "frmRetailerLogo" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkRetailerLogo.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmColours" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkColors.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmCustomContent" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkCustomContent.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmExternalModule" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkExternalModule.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmPlaylist" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkPlaylist.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmFactTag" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkFactTag.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmPrice" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkPrice.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmQuickAccessMenu" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkQuickAccessMenu.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmSecurity" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkSecurity.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case Else

                        End Select
                    Else
                        ' Any tier other than accessRightsTier2 reads from the second checkbox
                        ' set, the same split that is used when loading.
                        Select Case sValue
                            Case "frmRetailerLogo" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkRetailerLogo2.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmColours" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkColours2.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmCustomContent" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkCustomContent2.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmExternalModule" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkExternalModule2.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmPlaylist" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkPlaylist2.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmFactTag" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkFactTag2.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmPrice" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkPrice2.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case "frmQuickAccessMenu" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkQuickAccessMenu2.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            ' Must match the "frmSecurity" name read in Show_AccessRight_Areas,
                            ' which the menu's bHasPermission("frmSecurity") asks for.
                            Case "frmSecurity" : oXmlHelper.bSetNodeValue(globalVars.goProjectParametersXML, "parameters/parameter[name='" & sTierType & "']/values/value[name='" & sValue & "']/allowed", chkSecurity2.Checked.ToString.ToLower, xmlHelper.enumThrowException.doNotThrowException)
                            Case Else
                        End Select


                    End If
                End If
            Next

            ' Writing clears the dirty flag; FormClosing also clears it after bSaveAccessRights
            ' returns.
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
    ''' Writes the checkbox states into goProjectParametersXML for the tiers that the current
    ''' security level can edit.
    ''' </summary>
    Public Sub bSaveAccessRights()
        'save the node values
        '
        'name         : bSaveAccessRights
        'inputs       : none
        'outputs      : none

        Try
            ' Uses the same level split as populateForm, so a retailer HQ user never writes tier
            ' 2, whose panel is hidden, and other levels write nothing at all.
            Select Case globalVars.giSecurityLevel
                Case globalVars.enumSecurityLevel.admin, globalVars.enumSecurityLevel.intel

                    'populate the tier 2 access fields
                    Set_AccessRight_Areas("accessRightsTier2")

                    'populate the tier 3 access fields
                    Set_AccessRight_Areas("accessRightsTier3")

                Case globalVars.enumSecurityLevel.retailerHQ

                    'populate the tier 3 access fields
                    Set_AccessRight_Areas("accessRightsTier3")

            End Select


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

End Class
