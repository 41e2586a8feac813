''' <summary>
''' Lets the user pick languages from goLanguagesXML and export the project into a chosen folder.
''' Load builds the left-hand menu, the HTML content and help, then fills the language list, and
''' only then attaches change handlers. Those handlers set the form's own dirty flag, which stays
''' separate from the parent frmMain's dirty flag. Export first syncs the open forms through the
''' parent frmMain and makes the user save a dirty project. It then needs at least one selected
''' language and a confirmed folder before calling commonFunctions.bExportProject.
''' </summary>
Public Class frmExport
    ''' <summary>
    ''' Set to True by eventHandler on the first tracked control change. In this class it is cleared
    ''' only through the bIsDirty setter.
    ''' </summary>
    Private mbIsDirty As Boolean = False
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Property bIsDirty() As Boolean
        Get
            bIsDirty = mbIsDirty
        End Get
        Set(ByVal value As Boolean)
            mbIsDirty = value
        End Set
    End Property

    ''' <summary>
    ''' Shared by every hooked control. The sender and event arguments are ignored, and any change
    ''' simply marks the form dirty.
    ''' </summary>
    Public Sub eventHandler(ByVal sender As Object, ByVal e As EventArgs)
        Try
            mbIsDirty = True

        Catch ex As brinovelException
            Dim lhError As New errorHandler
            lhError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            lhError = Nothing
        Catch ex As Exception
            Dim lhError As New errorHandler
            lhError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            lhError = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Only direct children of the form are scanned, so controls nested inside panels or group
    ''' boxes are not hooked. Each call adds the handlers again, so calling it twice attaches each
    ''' one twice.
    ''' </summary>
    Public Sub addHandlerToControls()
        Dim ctrl As Object
        Dim cb As CheckBox
        Dim cmb As ComboBox
        Dim rdo As RadioButton

        Try
            For Each ctrl In Me.Controls
                ' The exact type is compared, so a subclass of CheckBox, ComboBox or RadioButton
                ' is not hooked.
                If ctrl.GetType() Is GetType(CheckBox) Then
                    cb = CType(ctrl, CheckBox)
                    AddHandler cb.CheckedChanged, AddressOf eventHandler
                End If

                If ctrl.GetType() Is GetType(ComboBox) Then
                    cmb = CType(ctrl, ComboBox)
                    AddHandler cmb.SelectedIndexChanged, AddressOf eventHandler
                End If

                If ctrl.GetType() Is GetType(RadioButton) Then
                    rdo = CType(ctrl, RadioButton)
                    AddHandler rdo.CheckedChanged, AddressOf eventHandler
                End If

            Next

        Catch ex As brinovelException
            Dim lhError As New errorHandler
            lhError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            lhError = Nothing
        Catch ex As Exception
            Dim lhError As New errorHandler
            lhError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            lhError = Nothing
        End Try
    End Sub

    Private Sub frmExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lhMenuStrip As New MenuStrip

        Try
            Me.Text = My.Resources.frmExport_title

            ' init left hand menu
            commonFunctions.bInitialiseLeftHandMenu(lhMenuStrip)
            ' The menu is built at run time, registered as the form's main menu and added to its
            ' controls.
            Me.MainMenuStrip = lhMenuStrip
            Me.Controls.Add(lhMenuStrip)

            ' Page text comes from commonFunctions.sGetPageContent, with the page name given
            ' relative to whatever folder that function uses.
            wbContent.DocumentText = commonFunctions.sGetPageContent("contentExport.html")

            'load help
            hlpHelpProvider.HelpNamespace = gsEditorAssetsDir & "helpExport.html"

            populateForm()

            ' Handlers are attached last, so the setup done during Load is not tracked as a
            ' change.
            addHandlerToControls()

        Catch ex As brinovelException
            Dim lhError As New errorHandler
            lhError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            lhError = Nothing
        Catch ex As Exception
            Dim lhError As New errorHandler
            lhError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            lhError = Nothing
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim answer As Integer
        Try
            ' The form must be hosted inside a frmMain. That parent is asked to check all open
            ' forms before its dirty flag is read.
            commonFunctions.bCheckStatusAllOpenForms(CType(Me.ParentForm, frmMain))

            ' Answering Yes saves the project and clears the parent's flag, so the export
            ' continues from the saved state.
            If CType(Me.ParentForm, frmMain).bIsDirty = True Then
                answer = MsgBox(My.Resources.msgSaveProjectWarning, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, gsAPPLICATION_TITLE)
                ' Answering No abandons the export; nothing is exported from an unsaved project.
                If answer = vbYes Then
                    commonFunctions.bSaveProject()
                    CType(Me.ParentForm, frmMain).bIsDirty = False
                Else
                    Exit Sub
                End If
            End If

            ' With no language selected, neither the folder dialog nor the export is reached.
            If lstLanguagesToExport.SelectedItems.Count > 0 Then
                ' The export runs only when a folder is confirmed in the dialog and its path is set.
                If fbExport.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso fbExport.SelectedPath <> "" Then
                    Me.Cursor = Cursors.WaitCursor

                    ' The whole list box is passed, so bExportProject reads the selected languages
                    ' itself. The cursor is reset on both outcomes and in both Catch blocks, so a
                    ' failure never leaves the wait cursor showing.
                    If commonFunctions.bExportProject(fbExport.SelectedPath, lstLanguagesToExport) Then
                        Me.Cursor = Cursors.Default
                        MsgBox(My.Resources.msgExportProjectSuccessfull, MsgBoxStyle.Information, gsAPPLICATION_TITLE)
                        Me.Close()
                    Else
                        Me.Cursor = Cursors.Default
                        MsgBox(My.Resources.msgExportProjectFailed, MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                    End If

                End If
            Else
                Me.Cursor = Cursors.Default
                MsgBox(My.Resources.msgUnableToExportProject, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
            End If

        Catch ex As brinovelException
            Dim lhError As New errorHandler
            lhError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            lhError = Nothing
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Dim lhError As New errorHandler
            lhError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            lhError = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Each languages/language node adds one list entry. For example, locale="en-GB" with
    ''' displayName="English" gives valueDescriptionPair("en-GB", "English").
    ''' </summary>
    Private Sub populateForm()
        Dim xmlHelper As New xmlHelper
        Dim languageNode As Xml.XmlNode
        Dim languagenodeList As Xml.XmlNodeList
        Dim sVal As String = ""
        Dim sVal2 As String = ""

        Try
            languagenodeList = goLanguagesXML.SelectNodes("languages/language")
            For Each languageNode In languagenodeList
                xmlHelper.bGetAttributeValue(languageNode, "", "locale", sVal, xmlHelper.enumThrowException.doNotThrowException)
                xmlHelper.bGetAttributeValue(languageNode, "", "displayName", sVal2, xmlHelper.enumThrowException.doNotThrowException)

                ' A language is skipped unless both its locale and its display name are non-empty.
                If sVal <> "" AndAlso sVal2 <> "" Then lstLanguagesToExport.Items.Add(New valueDescriptionPair(sVal, sVal2))
            Next

        Catch ex As brinovelException
            Dim lhError As New errorHandler
            lhError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            lhError = Nothing
        Catch ex As Exception
            Dim lhError As New errorHandler
            lhError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            lhError = Nothing
        End Try
    End Sub

End Class
