Option Strict On
Option Explicit On
Imports System.Xml
Public Class frmExternalModule
#Region "Attributes"
    Private mbIsDirty As Boolean = False
    Private msExternalModule As String = ""
    Private mbFolderChanged As Boolean = False
    ''' <summary>
    ''' Starts True so the selection made while the form first fills the combo never saves;
    ''' loadExternalModule and bSaveExternalModule clear it, and deleteExternalModule sets it again
    ''' so the next selection change does not re-save a module that was just removed.
    ''' </summary>
    Private mbDeletedModule As Boolean = True
#End Region
#Region "Properties"
    Public Property bIsDirty() As Boolean
        Get
            Return (Me.mbIsDirty)
        End Get
        Set(ByVal value As Boolean)
            Me.mbIsDirty = value
        End Set
    End Property
#End Region
#Region "Functions"
    Public Sub eventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Any tracked control change marks the form dirty. The dirty flag decides whether the
            ' current module is saved before switching to another one.
            Me.mbIsDirty = True
        Catch ex As brinovelException
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oError = Nothing
        Catch ex As Exception
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oError = Nothing
        End Try
    End Sub
    Public Sub addHandlerToControls()
        Try
            'Loop through every control adding the changed handler
            For Each control As Object In Me.Controls
                ' GetType Is matches the exact type only, so subclasses are not hooked. Only the
                ' form's direct children are walked. This is called after the combo is first
                ' filled, so the initial load does not mark the form dirty.
                If control.GetType Is GetType(TextBox) Then
                    Dim oControl As TextBox = DirectCast(control, TextBox)
                    AddHandler oControl.TextChanged, AddressOf eventHandler
                End If
                If control.GetType Is GetType(CheckBox) Then
                    Dim oControl As CheckBox = DirectCast(control, CheckBox)
                    AddHandler oControl.CheckedChanged, AddressOf eventHandler
                End If
                If control.GetType Is GetType(ComboBox) Then
                    Dim oControl As ComboBox = DirectCast(control, ComboBox)
                    AddHandler oControl.SelectedIndexChanged, AddressOf eventHandler
                End If
                If control.GetType Is GetType(ListBox) Then
                    Dim oControl As ListBox = DirectCast(control, ListBox)
                    AddHandler oControl.SelectedIndexChanged, AddressOf eventHandler
                End If
                If control.GetType Is GetType(RadioButton) Then
                    Dim oControl As RadioButton = DirectCast(control, RadioButton)
                    AddHandler oControl.CheckedChanged, AddressOf eventHandler
                End If
            Next
        Catch ex As brinovelException
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oError = Nothing
        Catch ex As Exception
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oError = Nothing
        End Try
    End Sub
    Private Sub frmExternalModule_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim oMenu As New MenuStrip
        Try
            'Set up the form's text
            Me.Text = My.Resources.ResourceManager.GetString("frmExternalModule_title")
            'Initialise the left hand menu
            bInitialiseLeftHandMenu(oMenu)
            'Hilight this menu item
            oMenu.Items.Item("frmExternalModule").BackColor = SystemColors.Control
            'Add the main menu to the form
            Me.MainMenuStrip = oMenu
            Me.Controls.Add(oMenu)
            'Add the main content page to the webbrowser
            Me.wbContent.DocumentText = sGetPageContent("contentExternalModule.html")
            'Load the help file
            hlpHelpProvider.HelpNamespace = gsEditorAssetsDir & "helpExternalModule.html"
            'Hide the lock control unless we are an intel
            If giSecurityLevel <> enumSecurityLevel.intel Then chkLock.Visible = False
            'Populate the external module combo
            populateExternalModuleCombo()
            'Add dirty handlers to all controls
            addHandlerToControls()
        Catch ex As brinovelException
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oError = Nothing
        Catch ex As Exception
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oError = Nothing
        End Try
    End Sub
    Private Sub frmExternalModule_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If mbIsDirty AndAlso Not mbDeletedModule Then
            bSaveExternalModule()
            mbIsDirty = False
            Call bCloseDependantForms(enumCloseDependantForms.other)
            DirectCast(Me.ParentForm, frmMain).bIsDirty = True
        End If
    End Sub
    Private Sub cmbExternalModule_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExternalModule.SelectedIndexChanged
        'If the form is dirty then save the external module prior to loading the next one
        If bIsDirty AndAlso Not mbDeletedModule Then
            bSaveExternalModule()
            Call bCloseDependantForms(enumCloseDependantForms.other)
            'Set isdirty at the main form level
            DirectCast(Me.ParentForm, frmMain).bIsDirty = True
        End If
        'Set the language module we wish to view
        msExternalModule = DirectCast(cmbExternalModule.SelectedItem, valueDescriptionPair).sValue
        'Load the external module
        loadExternalModule()
        bIsDirty = False
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Returns only Yes or No; nothing is deleted unless the answer is Yes.
        Dim msg As MsgBoxResult = MsgBox(My.Resources.ResourceManager.GetString("msgConfirmExternalModuleDelete"), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, gsAPPLICATION_TITLE)
        If msg = MsgBoxResult.Yes Then
            deleteExternalModule()
            deleteExternalModuleLanguage()
            'NEW_IPOSN-6 Delete any reference to this external module from the quick access menu
            ' This lookup and the removals above must run before the combo is repopulated, because
            ' repopulating selects the first item and replaces msExternalModule.
            For Each oItem As XmlNode In goSettingsXML.SelectNodes("settings/quickAccessMenu/*/item[@name='" & msExternalModule & "'][@type='external']")
                oItem.ParentNode.RemoveChild(oItem)
            Next
            'Repopulate the combo
            populateExternalModuleCombo()
            'Close all dependant forms
            Call bCloseDependantForms(enumCloseDependantForms.other)
        End If
    End Sub
    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        'Save any existing module
        If Not mbDeletedModule Then bSaveExternalModule()
        'Clean up all child forms
        Call bCloseDependantForms(enumCloseDependantForms.other)
        'Load the add new form
        Dim oNewForm As New frmNewExternalModule(Me)
        oNewForm.ShowDialog()
    End Sub
    Private Sub btnEditLanguagesDisplayName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditLanguagesDisplayName.Click
        Dim sFormFactor As String = ""
        'Get the first form factor
        If chkAllFormFactors.Checked Then sFormFactor = "generic"
        ' The form factor passed on is chosen in the order generic, then desktop, then laptop. It
        ' is an empty string when no box is ticked.
        If sFormFactor = "" AndAlso chkDesktop.Checked Then sFormFactor = "desktop"
        If sFormFactor = "" AndAlso chkLaptop.Checked Then sFormFactor = "laptop"
        'Load the language management form
        Dim oNewForm As New frmLanguage(frmLanguage.enumLanguageType.externalModule_displayName, msExternalModule, sFormFactor)
        oNewForm.ShowDialog()
    End Sub
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        'Set the selected path to the text box
        fbExternalModuleFolder.SelectedPath = txtExternalModuleFolder.Text
        'Open the folder browser
        'Set the text box to the selected directory
        If fbExternalModuleFolder.ShowDialog() = DialogResult.OK AndAlso fbExternalModuleFolder.SelectedPath <> "" Then
            mbFolderChanged = True
            txtExternalModuleFolder.Text = fbExternalModuleFolder.SelectedPath
            ' A path from the folder dialog is absolute, so it is used as it stands rather than
            ' under gsExternalModuleDir.
            populateExternalModuleExeCombo(fbExternalModuleFolder.SelectedPath, False)
        End If
    End Sub
    Private Sub populateExternalModuleCombo()
        Dim oXmlHelper As New xmlHelper
        Dim oModuleNode As XmlNode
        Dim oFormFactorNode As XmlNode
        Dim oFormFactorNodes As XmlNodeList
        Dim sExternalModuleName As String = ""
        Dim sExternalModuleDisplayName As String = ""
        Dim sPopulatedModules As String = ""
        Dim bIsLocked As Boolean = False

        'Clear the combo
        cmbExternalModule.Items.Clear()
        'Add each external module that is unique to multiple form factors
        For Each oFormFactorNode In goSettingsXML.SelectSingleNode("settings/externalModules/platforms").ChildNodes
            oFormFactorNodes = oFormFactorNode.SelectNodes("module")
            For Each oModuleNode In oFormFactorNodes
                'Don't show locked modules if we aren't an intel (Tier 1) user
                If giSecurityLevel <> enumSecurityLevel.intel Then
                    'Get the status of the module
                    oXmlHelper.bGetAttributeValue(oModuleNode, "", "status", sExternalModuleName, xmlHelper.enumThrowException.doNotThrowException)
                    If sExternalModuleName.ToLower = "locked" Then
                        bIsLocked = True
                    End If
                End If
                'Populate the combo if the module is not locked and is not already in the list
                If Not bIsLocked Then
                    oXmlHelper.bGetAttributeValue(oModuleNode, "", "name", sExternalModuleName, xmlHelper.enumThrowException.doNotThrowException)
                    Call bGetExternalModuleDisplayName(sExternalModuleName, sExternalModuleDisplayName)
                    If sExternalModuleDisplayName = "" Then sExternalModuleDisplayName = sExternalModuleName
                    ' Both sides are wrapped in commas so only whole names match. For example,
                    ' with ",Pay,PayPlus" the test looks for ",Pay," inside ",,Pay,PayPlus,". A
                    ' module listed under several form factors appears only once.
                    If Not ("," & sPopulatedModules & ",").Contains("," & sExternalModuleName & ",") Then
                        cmbExternalModule.Items.Add(New valueDescriptionPair(sExternalModuleName, sExternalModuleDisplayName))
                        sPopulatedModules = sPopulatedModules & "," & sExternalModuleName
                    End If
                    ' Cleared so a value found for this module is not carried into the next one.
                    sExternalModuleDisplayName = ""
                End If
                'Reset the locked module check
                bIsLocked = False
            Next
        Next
        'Select the first item in the list
        If cmbExternalModule.Items.Count <> 0 Then cmbExternalModule.SelectedIndex = 0

    End Sub
    Private Sub populateExternalModuleExeCombo(ByVal sPath As String, ByVal bApplicationChildDirectory As Boolean)
        Dim sFullPath As String = ""
        Try
            'Clear the combo
            cmbExternalModuleExe.Items.Clear()
            'Set the full path
            If bApplicationChildDirectory Then
                ' This is plain concatenation, so gsExternalModuleDir must end with a path
                ' separator.
                sFullPath = gsExternalModuleDir & sPath
            Else
                sFullPath = sPath
            End If
            Dim oDir As New System.IO.DirectoryInfo(sFullPath)
            If oDir.Exists Then
                'Loop through the files finding the find with an .exe extension
                For Each oFile As System.IO.FileInfo In oDir.GetFiles
                    ' The extension test ignores case. Only the folder's top level is searched,
                    ' not its subfolders.
                    If oFile.Extension.ToLower = ".exe" Then
                        'Add this exe to the combo
                        cmbExternalModuleExe.Items.Add(oFile.Name)
                    End If
                Next
            End If
        Catch ex As brinovelException
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oError = Nothing
        Catch ex As Exception
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oError = Nothing
        End Try
    End Sub
    Private Sub loadExternalModule()
        Dim oXmlHelper As New xmlHelper
        Dim oModuleNode As XmlNode
        Dim oFormFactorNode As XmlNode
        Dim oFormFactorNodes As XmlNodeList
        Dim sValue As String = ""
        Dim bMatchFound As Boolean = False

        Try
            'Clear out child points
            chkAllFormFactors.Checked = False
            chkLaptop.Checked = False
            chkDesktop.Checked = False
            chkLock.Checked = False
            cmbExternalModuleExe.Items.Clear()
            txtCommandLineArgs.Text = ""
            txtExternalModuleFolder.Text = ""
            'Populate and select the exe if required based on the module name
            For Each oFormFactorNode In goSettingsXML.SelectSingleNode("settings/externalModules/platforms").ChildNodes
                oFormFactorNodes = oFormFactorNode.SelectNodes("module")
                For Each oModuleNode In oFormFactorNodes
                    oXmlHelper.bGetAttributeValue(oModuleNode, "", "name", sValue, xmlHelper.enumThrowException.doNotThrowException)
                    If sValue = msExternalModule Then
                        ' The first matching node supplies the exe, arguments and lock status.
                        ' Later matches under other form factors only tick their form factor box.
                        If Not bMatchFound Then
                            bMatchFound = True
                            'Get the command line arguments
                            oXmlHelper.bGetNodeValue(oModuleNode, "commandLine", sValue, xmlHelper.enumThrowException.doNotThrowException)
                            If sValue <> "" Then
                                ' The stored commandLine is relative, so the directory is resolved
                                ' under gsExternalModuleDir.
                                populateExternalModuleExeCombo(System.IO.Path.GetDirectoryName(sValue), True)
                                cmbExternalModuleExe.SelectedItem = System.IO.Path.GetFileName(sValue)
                                ' The folder is shown as a full path even though only the relative
                                ' part is stored.
                                txtExternalModuleFolder.Text = gsExternalModuleDir & System.IO.Path.GetDirectoryName(sValue)
                            End If
                            'Get the arguments
                            oXmlHelper.bGetNodeValue(oModuleNode, "arguments", sValue, xmlHelper.enumThrowException.doNotThrowException)
                            txtCommandLineArgs.Text = sValue
                            'Get the Lock status
                            oXmlHelper.bGetAttributeValue(oModuleNode, "", "status", sValue, xmlHelper.enumThrowException.doNotThrowException)
                            If sValue = "locked" Then
                                chkLock.Checked = True
                            Else
                                chkLock.Checked = False
                            End If
                        End If
                        'Check if this node is currently enabled on any form factor
                        Select Case oFormFactorNode.Name
                            Case "generic"
                                chkAllFormFactors.Checked = True
                            Case "laptop"
                                chkLaptop.Checked = True
                            Case "desktop"
                                chkDesktop.Checked = True
                            Case Else
                                MsgBox(My.Resources.ResourceManager.GetString("msgFormFactorCouldNotBeFound") & " : " & oModuleNode.Name, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                        End Select
                        ' This leaves only the inner loop, so each form factor contributes at most
                        ' one match and the outer loop goes on to the next form factor.
                        Exit For
                    End If
                Next
            Next
            'Reset isdirty
            Me.bIsDirty = False
            'Reset the deleted module flag
            mbDeletedModule = False
        Catch ex As brinovelException
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oError = Nothing
        Catch ex As Exception
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oError = Nothing
        End Try
    End Sub
    Public Function bSaveExternalModule() As Boolean
        Dim oXmlHelper As New xmlHelper
        Dim oXmlDoc As New XmlDocument
        Dim oNode As XmlNode
        Dim sSubFolder As String = ""

        Try
            'Delete any existing instances of this module from settings.xml
            deleteExternalModule()
            'Add the generic node
            oXmlDoc.LoadXml("<module name='' status=''><commandLine></commandLine><arguments></arguments></module>")
            oXmlHelper.bSetAttributeValue(oXmlDoc, "module", "name", msExternalModule, xmlHelper.enumThrowException.doNotThrowException, False)
            'Update any files to the new folder
            If mbFolderChanged Then
                ' A chosen folder that is the managed copy itself is already in place, and is kept.
                If String.Compare(System.IO.Path.GetFullPath(txtExternalModuleFolder.Text), System.IO.Path.GetFullPath(gsExternalModuleDir & msExternalModule), True) <> 0 Then
                    'Delete the previous directory if it exists
                    If System.IO.Directory.Exists(gsExternalModuleDir & msExternalModule) Then
                        ' The old copy is deleted recursively before the chosen folder is copied in.
                        ' The text box is then pointed at the managed copy, so a later save without
                        ' browsing does not copy again.
                        System.IO.Directory.Delete(gsExternalModuleDir & msExternalModule, True)
                    End If
                    'Create a new directory for this module
                    System.IO.Directory.CreateDirectory(gsExternalModuleDir & msExternalModule)
                    'Copy the program's contents to this new folder
                    Call bCopyDirectory(txtExternalModuleFolder.Text, gsExternalModuleDir & msExternalModule, True)
                End If
                'Set the new path
                txtExternalModuleFolder.Text = gsExternalModuleDir & msExternalModule
                'Reset the folder changed
                mbFolderChanged = False
            Else
                'Strip out the base folder and only save the subfolder in settings.xml
                sSubFolder = txtExternalModuleFolder.Text.Replace(gsExternalModuleDir, "")
            End If
            'If the exe is selected then set it
            If cmbExternalModuleExe.SelectedItem IsNot Nothing Then
                ' The saved path is always the module name plus the exe, relative to
                ' gsExternalModuleDir. For example, module "Scanner" with "scan.exe" is stored as
                ' "Scanner\scan.exe", which loadExternalModule later splits into the folder
                ' "Scanner" and the file "scan.exe".
                oXmlHelper.bSetNodeValue(oXmlDoc, "module/commandLine", msExternalModule & "\" & cmbExternalModuleExe.SelectedItem.ToString, xmlHelper.enumThrowException.doNotThrowException)
            End If
            'If there are any arguments then add them
            oXmlHelper.bSetNodeValue(oXmlDoc, "module/arguments", txtCommandLineArgs.Text, xmlHelper.enumThrowException.doNotThrowException)
            'Lock an item if selected
            If chkLock.Checked Then
                oXmlHelper.bSetAttributeValue(oXmlDoc, "module", "status", "locked", xmlHelper.enumThrowException.doNotThrowException, False)
            Else
                ' An unlocked module keeps a status attribute with an empty value rather than
                ' losing the attribute.
                oXmlHelper.bSetAttributeValue(oXmlDoc, "module", "status", "", xmlHelper.enumThrowException.doNotThrowException, False)
            End If
            'Append the node to the generic node if required
            If chkAllFormFactors.Checked Then
                oNode = oXmlDoc.DocumentElement
                ' ImportNode makes a deep copy owned by goSettingsXML. A node from oXmlDoc cannot
                ' be appended directly, and each ticked form factor gets its own copy.
                goSettingsXML.SelectSingleNode("settings/externalModules/platforms/generic").AppendChild(goSettingsXML.ImportNode(oNode, True))
            End If
            'Append the node to the laptop node if required
            If chkLaptop.Checked Then
                oNode = oXmlDoc.DocumentElement
                goSettingsXML.SelectSingleNode("settings/externalModules/platforms/laptop").AppendChild(goSettingsXML.ImportNode(oNode, True))
            End If
            'Append the node to the desktop node if required
            If chkDesktop.Checked Then
                oNode = oXmlDoc.DocumentElement
                goSettingsXML.SelectSingleNode("settings/externalModules/platforms/desktop").AppendChild(goSettingsXML.ImportNode(oNode, True))
            End If
            'NEW_BRAVADOR-217
            'We no longer add external modules to languages.xml here
            'The add external module function deals with this
            'The module is back in settings.xml
            mbDeletedModule = False
        Catch ex As brinovelException
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oError = Nothing

        Catch ex As Exception
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oError = Nothing

        End Try
    End Function
    Private Sub deleteExternalModule()
        Try
            'Delete any existing instances of this module from settings.xml
            mbDeletedModule = True
            bDeleteSpecificModule("generic")
            bDeleteSpecificModule("laptop")
            bDeleteSpecificModule("desktop")
            bDeleteSpecificModule("netTop")
            bDeleteSpecificModule("netbook")
        Catch ex As brinovelException
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oError = Nothing
        Catch ex As Exception
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oError = Nothing
        End Try
    End Sub
    Private Sub deleteExternalModuleLanguage()
        Try
            'Delete any existing instances of this module from languages.xml
            'This should only be called when the module is deleted as the add function deals with this
            bDeleteSpecificModuleLanguage("generic")
            bDeleteSpecificModuleLanguage("laptop")
            bDeleteSpecificModuleLanguage("desktop")
            bDeleteSpecificModuleLanguage("netTop")
            bDeleteSpecificModuleLanguage("netbook")
            Call bCloseDependantForms(enumCloseDependantForms.other)
        Catch ex As brinovelException
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oError = Nothing
        Catch ex As Exception
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oError = Nothing
        End Try
    End Sub
    Private Function bDeleteSpecificModule(ByVal sFormFactor As String) As Boolean
        Dim oXmlHelper As New xmlHelper
        Dim oModuleNode As XmlNode
        Dim sValue As String = ""

        If Not goSettingsXML.SelectSingleNode("settings/externalModules/platforms/" & sFormFactor) Is Nothing Then
            For Each oModuleNode In goSettingsXML.SelectSingleNode("settings/externalModules/platforms/" & sFormFactor).ChildNodes
                oXmlHelper.bGetAttributeValue(oModuleNode, "", "name", sValue, xmlHelper.enumThrowException.doNotThrowException)
                If sValue = msExternalModule Then
                    ' Only the first matching node per form factor is removed, and the loop stops
                    ' as soon as the list it walks has changed.
                    oModuleNode.ParentNode.RemoveChild(oModuleNode)
                    Exit For
                End If
            Next
        End If
    End Function
    Private Function bDeleteSpecificModuleLanguage(ByVal sFormFactor As String) As Boolean
        Dim oXmlHelper As New xmlHelper
        Dim oModuleNode As XmlNode
        Dim sValue As String = ""

        ' Languages hold one externalModules/module per module, whatever its form factor.
        For Each oModuleNode In goLanguagesXML.SelectNodes("languages/language/externalModules/module[@name='" & msExternalModule & "']")
            oModuleNode.ParentNode.RemoveChild(oModuleNode)
        Next
        Call bCloseDependantForms(enumCloseDependantForms.other)
    End Function
    Public Function bAddNewExternalModule(ByVal sExternalModule As String, ByVal sExternalModuleDisplayName As String) As Boolean
        Dim oXmlHelper As New xmlHelper
        Dim oXmlDoc As New XmlDocument
        Dim oNode As XmlNode
        Dim sValue As String = ""

        Try
            'Make sure that the new external module name is unique
            For Each oFormFactorModule As XmlNode In goSettingsXML.SelectNodes("settings/externalModules/platforms/*/module")
                oXmlHelper.bGetAttributeValue(oFormFactorModule, "", "name", sValue, xmlHelper.enumThrowException.doNotThrowException)
                ' The name comparison ignores case. On a duplicate the function returns False and
                ' changes nothing.
                If sValue.ToLower = sExternalModule.ToLower Then
                    ' Exit Function returns the value assigned here. If an exception is caught
                    ' instead, the function returns the default False.
                    bAddNewExternalModule = False
                    Exit Function
                End If
            Next oFormFactorModule

            'Set the external module name
            msExternalModule = sExternalModule

            'Add the generic node
            oXmlDoc.LoadXml("<module name='' status=''><commandLine></commandLine><arguments></arguments></module>")
            oXmlHelper.bSetAttributeValue(oXmlDoc, "module", "name", msExternalModule, xmlHelper.enumThrowException.doNotThrowException, False)
            oXmlHelper.bSetAttributeValue(oXmlDoc, "module", "status", "", xmlHelper.enumThrowException.doNotThrowException, False)
            oNode = oXmlDoc.DocumentElement
            ' A new module is placed under the generic form factor only.
            goSettingsXML.SelectSingleNode("settings/externalModules/platforms/generic").AppendChild(goSettingsXML.ImportNode(oNode, True))

            'Add a new external node to each language
            oXmlDoc.LoadXml("<module name=''><displayLabel></displayLabel></module>")
            oXmlHelper.bSetAttributeValue(oXmlDoc, "module", "name", sExternalModule, xmlHelper.enumThrowException.doNotThrowException, False)
            oXmlHelper.bSetNodeValue(oXmlDoc, "module/displayLabel", sExternalModuleDisplayName, xmlHelper.enumThrowException.doNotThrowException)
            'Find the external node
            oNode = oXmlDoc.DocumentElement
            'Loop through all languages
            Dim oLanguageNodeList As XmlNodeList = goLanguagesXML.SelectNodes("languages/language")
            Dim oLanguageNode As XmlNode
            For Each oLanguageNode In oLanguageNodeList
                ' Each language gets its own imported copy that carries the given display label.
                oLanguageNode.SelectSingleNode("externalModules").AppendChild(goLanguagesXML.ImportNode(oNode, True))
            Next
            'Add the new module to the combo
            Dim oPair As New valueDescriptionPair(msExternalModule, sExternalModuleDisplayName)
            cmbExternalModule.Items.Add(oPair)
            ' msExternalModule already holds the new name here, so dirty is cleared first;
            ' otherwise the selection change below would save the current controls under the new
            ' module's name.
            bIsDirty = False
            cmbExternalModule.SelectedItem = oPair
            'Close all dependant forms
            Call bCloseDependantForms(enumCloseDependantForms.other)
            DirectCast(Me.ParentForm, frmMain).bIsDirty = True
            Return True
        Catch ex As brinovelException
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oError = Nothing

        Catch ex As Exception
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oError = Nothing

        End Try
    End Function
#End Region
End Class
