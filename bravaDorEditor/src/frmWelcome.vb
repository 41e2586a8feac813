''' <summary>
''' Child of the frmMain MDI parent that lists the projects as links in a browser and opens the one
''' clicked.
''' </summary>
Public Class frmWelcome

    ' Handles the form load event
    Private Sub frmWelcome_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            Me.Text = My.Resources.ResourceManager.GetString("frmWelcome_title")
            Me.wbWelcome.DocumentText = Me.sGetWelcomeText
            ' MdiParent must be a frmMain. If it is not, this line throws and is logged as
            ' critical, and the help path below is never set.
            DirectCast(Me.MdiParent, frmMain).manageButtons("frmWelcome_Load")

            ' ShowHelp is off for the form and the browser, so F1 is handled by
            ' wbWelcome_PreviewKeyDown and not by this provider.
            Me.hlpHelpProvider.HelpNamespace = globalVars.gsEditorAssetsDir & "helpMain.html"

        Catch ex As brinovelException

            ' This handler must stay before the general Exception handler, because the first
            ' matching Catch wins. It also keeps the exception's own parameters and severity.
            Dim oErrorHandler As errorHandler = New errorHandler
            oErrorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oErrorHandler = Nothing

        Catch ex As Exception

            Dim oErrorHandler As errorHandler = New errorHandler
            oErrorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing

        End Try

    End Sub

    ' Handles the document completing event for the web browser - used to add the on click binding
    ' for the project links. Since the links clicked is within the web browser's DOM its is required
    ' that the HTML elements (which are not part of the control (i.e. forms and buttons))
    ' are wired up with the click event - this must be done at run time and so we sink the 
    ' document completed event and IF the webbrowser document text is set then this event is
    ' fired. (source: http://bytes.com/forum/thread506222.html)
    Private Sub wbWelcome_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbWelcome.DocumentCompleted

        Dim hleLink As HtmlElement
        ' This fires on every DocumentText assignment, including the reset after a failed open.
        ' Each new document's links are wired afresh.
        Dim hecLinks As HtmlElementCollection = Me.wbWelcome.Document.Links

        For Each hleLink In hecLinks
            hleLink.AttachEventHandler("onclick", AddressOf Me.linkClicked)
        Next

    End Sub

    ' Handles the click event for the web browser link. The link's href attribute stores the name
    ' of the project. The editor tries to open this project. If the open procedure fails the user
    ' is notified and the welcome text is reset. If the open procedure suceeds then the data entry form 
    ' is displayed. 
    Private Sub linkClicked(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Store
        Dim heTemp As HtmlElement = Me.wbWelcome.Document.ActiveElement
        ' Read at click time, ActiveElement is the link that was just clicked.
        Dim sProjectName As String = heTemp.GetAttribute("href")
        ' Try to open project
        If commonFunctions.bOpenProject(heTemp.InnerText, sProjectName) Then
            ' Project opened
            ' ============================
            ' reset the status bar label
            DirectCast(Me.MdiParent, frmMain).ToolStripStatusLabel.Text = My.Resources.ResourceManager.GetString("frmMain_lblStatusBar") & heTemp.InnerText
            ' show main menu & toolbar
            DirectCast(Me.MdiParent, frmMain).manageButtons("openProject")
            ' Close any other windows
            DirectCast(Me.MdiParent, frmMain).closeAllChildForms()
            ' Import the project - shows the data entry screen
            Dim oDataEntry As New frmDataEntry
            oDataEntry.MdiParent = frmMain
            oDataEntry.WindowState = FormWindowState.Maximized
            oDataEntry.Show()

        Else
            ' If open project returns false show a message and reset the welcome text
            MsgBox(My.Resources.ResourceManager.GetString("msgUnableToOpenProject"), vbCritical, globalVars.gsAPPLICATION_TITLE)
            ' Reassigning the text rebuilds the project list and fires DocumentCompleted again,
            ' which re-wires the link clicks.
            Me.wbWelcome.DocumentText = Me.sGetWelcomeText

        End If

    End Sub

    ' Handles keys down in the web browser control.
    Private Sub wbWelcome_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles wbWelcome.PreviewKeyDown
        ' Show help if F1 is pressed
        If e.KeyCode = Keys.F1 Then
            ' The file opens with the shell's default handler for .html files, outside the
            ' application.
            System.Diagnostics.Process.Start(globalVars.gsEditorAssetsDir & "helpMain.html")
        End If
    End Sub

    ' Returns the welcome text for the welcome screen
    Private Function sGetWelcomeText() As String

        Dim sWelcomeText As String = ""
        Dim sProjectList As String = ""

        Try

            sWelcomeText = commonFunctions.sGetResource(".welcome.html")

            ' Get the list of projects from the projects/_projects directory
            commonFunctions.bGetProjectList(sProjectList)

            ' Create the welcome text - replace the keywords
            sWelcomeText = sWelcomeText.Replace("#EDITOR_ASSETS_DIR#", globalVars.gsEditorAssetsDir)
            ' If bGetProjectList leaves sProjectList empty, the placeholder is removed and the
            ' page shows no project links.
            sWelcomeText = sWelcomeText.Replace("#PROJECTS_LIST#", sProjectList)

            sGetWelcomeText = sWelcomeText

        Catch ex As brinovelException

            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oErrorHandler = Nothing
            ' On failure an empty page is shown rather than stopping the form from loading.
            sGetWelcomeText = ""

        Catch ex As Exception

            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
            sGetWelcomeText = ""

        End Try

    End Function

End Class
