' Provides a form for picking a saved profile and a language, then launching the external
' TCEPlayer to preview the current project with them. On load it builds the left-hand menu, loads
' page and help content, and fills both combo boxes. Only after that does it hook change events on
' its input controls, so filling them does not mark the form dirty. The preview button has the
' parent frmMain check all open forms and offers to save unsaved work, then maps the chosen
' display name to a locale through the global languages XML. It then copies the chosen profile
' over the project's profile.xml and starts the player. Each method logs exceptions through
' errorHandler instead of letting them escape.
Imports System.Xml

Public Class frmPreviewSettings

#Region "Member Variables"
    ''' <summary>
    ''' Becomes True when any hooked control changes; nothing in this form sets it back to False.
    ''' </summary>
    Private mbIsDirty As Boolean = False
#End Region

#Region "Public Properties"

    Public Property bIsDirty() As Boolean
        Get
            Return mbIsDirty
        End Get
        Set(ByVal value As Boolean)
            mbIsDirty = value
        End Set
    End Property

#End Region


    'SET FLAG TO CONTROL ACROSS OTHER TASKS 
    Public Sub eventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            mbIsDirty = True

        Catch oException As brinovelException
            ' A brinovelException carries its own message parameters and severity, so they are
            ' passed through; any other exception is logged as critical, and neither is rethrown.
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(oException, oException.Message, oException.MessageParameters, oException.Severity)
            oErrorHandler = Nothing
        Catch oException As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(oException, oException.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Hooks the shared change handler to each input control so that any edit sets mbIsDirty.
    ''' </summary>
    Public Sub addHandlerToControls()
        Try
            ' Only controls held directly in Me.Controls are visited; controls inside containers
            ' are not reached by this loop.
            For Each x As Object In Me.Controls
                ' Exact type comparison, so a class derived from TextBox or the other types does
                ' not match and is not hooked.
                If x.GetType Is GetType(TextBox) Then
                    Dim txtBox As TextBox = x
                    AddHandler txtBox.TextChanged, AddressOf eventHandler
                End If

                If x.GetType Is GetType(CheckBox) Then
                    Dim chkBox As CheckBox = x
                    AddHandler chkBox.CheckedChanged, AddressOf eventHandler
                End If

                If x.GetType Is GetType(ComboBox) Then
                    Dim cmbBox As ComboBox = x
                    AddHandler cmbBox.SelectedIndexChanged, AddressOf eventHandler
                End If

                If x.GetType Is GetType(ListBox) Then
                    Dim lstBox As ListBox = x
                    AddHandler lstBox.SelectedIndexChanged, AddressOf eventHandler
                End If

                If x.GetType Is GetType(RadioButton) Then
                    Dim rdoButtons As RadioButton = x
                    AddHandler rdoButtons.CheckedChanged, AddressOf eventHandler
                End If
            Next
        Catch oException As brinovelException
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(oException, oException.Message, oException.MessageParameters, oException.Severity)
            oErrorHandler = Nothing
        Catch oException As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(oException, oException.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    Private Sub frmPreviewSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim oMainMenu As New MenuStrip

        Try
            Me.Text = My.Resources.ResourceManager.GetString("frmPreviewSettings_title")

            'SET PARTCULAR MENU BACKCOLOR
            commonFunctions.bInitialiseLeftHandMenu(oMainMenu)
            ' Highlights this form's own entry in the shared left-hand menu.
            oMainMenu.Items("frmPreviewSettings").BackColor = SystemColors.Control
            Me.MainMenuStrip = oMainMenu
            Me.Controls.Add(oMainMenu)

            wbContent.DocumentText = commonFunctions.sGetPageContent("contentPreviewSettings.html")
            hlpHelpProvider.HelpNamespace = gsEditorAssetsDir & "helpPreviewSettings.html"
            populateForm()
            ' Runs after populateForm so that the initial item additions and SelectedIndex
            ' settings do not fire eventHandler and mark the form dirty.
            addHandlerToControls()

        Catch oException As brinovelException
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(oException, oException.Message, oException.MessageParameters, oException.Severity)
            oErrorHandler = Nothing
        Catch oException As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(oException, oException.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        Dim oXMLHelper As New xmlHelper
        Dim sLocale As String = ""
        Dim sProjectDir As String = ""
        Dim infoTCEPlayer As ProcessStartInfo
        Dim output As Integer
        Dim oMain As frmMain

        Try

            'SHOW SAVE DIALOG SAYING SAVE CHANGES ON ACTIVE FORM
            oMain = DirectCast(Me.ParentForm, frmMain)
            commonFunctions.bCheckStatusAllOpenForms(oMain)

            If DirectCast(Me.ParentForm, frmMain).bIsDirty = True Then
                ' The player reads the project from disk, so unsaved changes are offered for
                ' saving before launch.
                output = MsgBox(My.Resources.ResourceManager.GetString("msgSaveProjectWarning"), MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, gsAPPLICATION_TITLE)
                If output = MsgBoxResult.Yes Then
                    bSaveProject()
                    DirectCast(Me.ParentForm, frmMain).bIsDirty = False
                Else
                    ' Declining the save cancels the preview entirely; nothing is copied and the
                    ' player is not started.
                    Exit Sub
                End If
            End If


            'FIND PROJECT DIR
            sProjectDir = gsProjectDir

            'FIND LOCALE FOR SPECIFIED LANGUAGE
            oXMLHelper.bGetAttributeValue(goLanguagesXML, "languages/language[@displayName=" & Chr(39) & cmbLanguage.Text & Chr(39) & "]", "locale", sLocale, xmlHelper.enumThrowException.doNotThrowException)

            'MAKE SELECETD PROFILE THE LOADED PROFILE
            System.IO.File.Copy(gsLivePath & "Assets\editorAssets\profiles\" & cmbSavedProfile.Text, sProjectDir & "\Xml\profile.xml", True)

            'RUN TCE PLAYER PASSING IN PROJECT DIR AND LANGUAGE BREACKETS REQD DUE TO SPACES IN PATHS
            infoTCEPlayer = New ProcessStartInfo
            infoTCEPlayer.FileName = System.AppDomain.CurrentDomain.BaseDirectory & "TCEPlayer.exe"
            ' Pipes delimit the values, so spaces in the path need no quoting. For example,
            ' project dir C:\My Proj and locale en-GB give |{P}C:\My Proj|{L}en-GB|.
            infoTCEPlayer.Arguments = "|{P}" & sProjectDir & "|{L}" & sLocale & "|"
            Process.Start(infoTCEPlayer)

        Catch oException As brinovelException
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(oException, oException.Message, oException.MessageParameters, oException.Severity)
            oErrorHandler = Nothing
        Catch oException As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(oException, oException.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try


    End Sub

    ''' <summary>
    ''' Fills the profile combo from the editor profiles folder and the language combo from the
    ''' global languages XML.
    ''' </summary>
    Private Sub populateForm()
        Dim oLanguageNode As XmlNode
        Dim oLanguageNodeList As XmlNodeList
        Dim DI As IO.DirectoryInfo
        Dim oXMLHelper As New xmlHelper
        Dim sLanguageDisplayName As String = ""
        Dim FI As IO.FileInfo

        Try
            'LOOK IN EDITOR SPECIFIC FOLDER FOR XML FILES
            DI = New IO.DirectoryInfo(gsLivePath & "\Assets\editorAssets\profiles")

            'LOOP THROUGH PROFILE DIRECTORY AND ADD XML PROFILES
            For Each FI In DI.GetFiles
                ' The extension is lowercased, so .XML and .Xml files are listed as well.
                If FI.Extension.ToLower = ".xml" Then
                    cmbSavedProfile.Items.Add(FI.Name)
                End If
            Next

            'SELECT PRIOR TO AVOID SELECTEDINDEXCHANGE ON NOTHING
            If cmbSavedProfile.Items.Count > 0 Then
                cmbSavedProfile.SelectedIndex = 0
            End If

            'LOOP THROUGH SUPPORTED LANGUAGES AND ADD TO COMBO 
            oLanguageNodeList = goLanguagesXML.SelectNodes("languages/language")
            For Each oLanguageNode In oLanguageNodeList
                ' The empty path reads displayName from the language node itself;
                ' sLanguageDisplayName is reused on each pass and holds whatever the helper last
                ' wrote.
                oXMLHelper.bGetAttributeValue(oLanguageNode, "", "displayName", sLanguageDisplayName, xmlHelper.enumThrowException.doNotThrowException)
                cmbLanguage.Items.Add(sLanguageDisplayName)
            Next

            'SELECT PRIOR TO AVOID SELECTEDINDEXCHANGE ON NOTHING
            If cmbLanguage.Items.Count > 0 Then
                cmbLanguage.SelectedIndex = 0
            End If

        Catch oException As brinovelException
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(oException, oException.Message, oException.MessageParameters, oException.Severity)
            oErrorHandler = Nothing
        Catch oException As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(oException, oException.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try

    End Sub
End Class
