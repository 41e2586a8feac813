''' <summary>
''' Lists existing projects as links in a WebBrowser and opens the clicked one in a data-entry
''' window.
''' </summary>
Public Class frmOpenProject

#Region "Event Consumers"
    ''' <summary>
    ''' This event is called when the form loads
    ''' </summary>
    Private Sub frmOpenProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim msFileMain As New MenuStrip

        Try
            Me.Text = My.Resources.Resources.ResourceManager.GetString("frmOpenProject_title")
            bInitialiseLeftHandMenu(msFileMain)
            Me.MainMenuStrip = msFileMain
            Me.Controls.Add(msFileMain)
            hlpHelpProvider.HelpNamespace = globalVars.gsEditorAssetsDir & "helpMain.html"
            ' DocumentText loads asynchronously, so links get their handlers later, in
            ' DocumentCompleted. A failed build gives an empty page with no links.
            wbOpenProject.DocumentText = sGetOpenProjectText()

        Catch ex As brinovelException
            Dim err As New errorHandler
            err.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            err = Nothing
        Catch ex As Exception
            Dim err As New errorHandler
            err.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            err = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' This sub is called when the webbrowser has completed loading its document. It does this
    ''' to attach a handler to the anchor links so that when clicked the application can trap
    ''' the event and open the project
    ''' </summary>
    Private Sub wbOpenProject_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbOpenProject.DocumentCompleted
        Dim hHtmlElement As HtmlElement
        Dim hHtmlElementCollection As HtmlElementCollection

        ' Runs for every new document, including the reload after a failed open, so each page gets
        ' its own handlers.
        hHtmlElementCollection = wbOpenProject.Document.Links
        For Each hHtmlElement In hHtmlElementCollection
            hHtmlElement.AttachEventHandler("onclick", AddressOf linkClicked)
        Next
    End Sub

    ''' <summary>
    ''' This sub is called when a link is clicked to handle the actual opening of the project
    ''' </summary>
    Private Sub linkClicked(ByVal sender As Object, ByVal e As EventArgs)
        ' The link is found through the active element, not the sender. Its text is used as the
        ' project name and its href as the location.
        Dim ele As HtmlElement = wbOpenProject.Document.ActiveElement
        Dim sHref As String = ele.GetAttribute("href")
        Dim vResult As MsgBoxResult
        Dim frmEditor As frmDataEntry

        ' Runs before bIsDirty is read.
        bCheckStatusAllOpenForms(CType(Me.ParentForm, frmMain))

        If CType(Me.ParentForm, frmMain).bIsDirty Then
            vResult = CType(MsgBox(My.Resources.Resources.ResourceManager.GetString("msgConfirmSave"), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, globalVars.gsAPPLICATION_TITLE), MsgBoxResult)
            ' Both answers clear the flag. Only Yes saves first, so No discards the unsaved work.
            If vResult = MsgBoxResult.Yes Then
                bSaveProject()
                CType(Me.ParentForm, frmMain).bIsDirty = False
            Else
                CType(Me.ParentForm, frmMain).bIsDirty = False
            End If
        End If

        If bOpenProject(ele.InnerText, sHref) Then
            CType(Me.MdiParent, frmMain).ToolStripStatusLabel.Text = My.Resources.Resources.ResourceManager.GetString("frmMain_lblStatusBar") & ele.InnerText
            CType(Me.MdiParent, frmMain).manageButtons("openProject")
            ' Other child windows are closed before the editor opens. frmMain below is the Visual
            ' Basic default instance.
            CType(Me.MdiParent, frmMain).closeAllChildForms()
            frmEditor = New frmDataEntry
            frmEditor.MdiParent = frmMain
            frmEditor.WindowState = FormWindowState.Maximized
            frmEditor.Show()
        Else
            MsgBox(My.Resources.Resources.ResourceManager.GetString("msgUnableToOpenProject"), MsgBoxStyle.Critical, globalVars.gsAPPLICATION_TITLE)
            ' Rebuilding the list raises DocumentCompleted again, which reattaches the link
            ' handlers.
            wbOpenProject.DocumentText = sGetOpenProjectText()
        End If
    End Sub

    ''' <summary>
    ''' Consume the event when F1 is pressed in the webbrowser control
    ''' </summary>
    Private Sub wbOpenProject_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles wbOpenProject.PreviewKeyDown
        ' Opens the help page with its default program.
        If e.KeyCode = Keys.F1 Then
            System.Diagnostics.Process.Start(globalVars.gsEditorAssetsDir & "helpMain.html")
        End If
    End Sub
#End Region

#Region "Private functions"
    ''' <summary>
    ''' This function replaces the parameters in the .openProject.html document with the project list
    ''' </summary>
    Private Function sGetOpenProjectText() As String
        ' Any error yields an empty page instead of an exception.
        Dim sResourceContent As String = ""
        Dim sProjectsList As String = ""
        Try
            sResourceContent = sGetResource(".openProject.html")
            ' The return value is not checked. The placeholder takes whatever sProjectsList holds
            ' afterwards, empty if it was never set.
            bGetProjectList(sProjectsList)
            ' Every occurrence of the placeholder is replaced.
            sResourceContent = sResourceContent.Replace("#PROJECTS_LIST#", sProjectsList)
            Return sResourceContent
        Catch ex As brinovelException
            Dim err As New errorHandler
            err.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            err = Nothing
            Return ""
        Catch ex As Exception
            Dim err As New errorHandler
            err.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            err = Nothing
            Return ""
        End Try
    End Function
#End Region
End Class
