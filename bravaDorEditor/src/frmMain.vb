''' <summary>
''' The MDI main window. Every screen opens as its child; the File menu holds the project jobs and
''' the status bar shows the open project.
''' </summary>
Public Class frmMain

    Private mbIsDirty As Boolean = False      'the open project has changes that are not saved yet
    ''' <summary>
    ''' Within this class it is set by a successful import, and it is cleared by a successful save
    ''' or by a Yes or No answer to the save prompt; bConfirmSave reads it only after
    ''' bCheckStatusAllOpenForms has run.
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
    ''' Loads the projects list and the editor parameters, then shows the welcome screen.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' If anything fails while loading, the failure is logged as critical and the main window
        ' still opens, possibly without the welcome screen.
        Try
            Me.Text = gsAPPLICATION_TITLE
            If IO.File.Exists(gsLivePath & "projects.xml") Then
                goProjectXML.Load(gsLivePath & "projects.xml")
            Else
                ' When there is no projects list on disk yet, an empty projects root is loaded, so
                ' goProjectXML holds an empty list rather than no document.
                goProjectXML.LoadXml("<projects></projects>")
            End If
            bLoadParametersXml(goParametersXML, gsLivePath, "bravaDorEditorParameters.txt", False)
            showChildForm(New frmWelcome)
        Catch ex As Exception
            Dim err As New errorHandler
            err.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            err = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Switches the menu for the state the caller names: "frmWelcome_Load" (no project open) or
    ''' "openProject".
    ''' </summary>
    Public Sub manageButtons(ByVal s As String)
        ' Any value other than "openProject" counts as no project open and disables all five
        ' project items, not only "frmWelcome_Load".
        Dim bProjectOpen As Boolean = (s = "openProject")
        SaveProjectToolStripMenuItem.Enabled = bProjectOpen
        SaveProjectAsToolStripMenuItem.Enabled = bProjectOpen
        ImportProjectToolStripMenuItem.Enabled = bProjectOpen
        ExportProjectToolStripMenuItem.Enabled = bProjectOpen
        ExportDataToolStripMenuItem.Enabled = bProjectOpen
    End Sub

    Public Sub closeAllChildForms()
        ' MdiChildren returns an array, so closing children inside the loop does not disturb the
        ' iteration.
        For Each oChild As Form In Me.MdiChildren
            oChild.Close()
        Next
    End Sub

    Private Sub showChildForm(ByVal oChild As Form)
        oChild.MdiParent = Me
        oChild.WindowState = FormWindowState.Maximized
        oChild.Show()
    End Sub

    ''' <summary>
    ''' Hands the open screens' changes over and, when the project has unsaved changes, asks
    ''' whether to save them first. Returns False when the user cancels.
    ''' </summary>
    Private Function bConfirmSave(ByVal vButtons As MsgBoxStyle) As Boolean
        ' This runs first so that changes still held by open screens can mark the project dirty
        ' before the flag is tested.
        bCheckStatusAllOpenForms(Me)
        If bIsDirty Then
            ' Yes saves and No skips saving; both fall through to clearing the flag and returning
            ' True, so the caller goes on and the prompt is not shown again until new changes
            ' arrive.
            Select Case MsgBox(My.Resources.msgConfirmSave, MsgBoxStyle.Exclamation Or vButtons, gsAPPLICATION_TITLE)
                Case MsgBoxResult.Yes
                    bSaveProject()
                Case MsgBoxResult.Cancel
                    Return False
            End Select
            bIsDirty = False
        End If
        Return True
    End Function

    Private Sub showProjectDialog(ByVal iMode As frmNewProject.enumMode)
        Dim oNewProject As New frmNewProject
        oNewProject.iMode = iMode
        ' Only OK replaces the screens: every child is closed and data entry opens for the project
        ' the dialog set up; Cancel leaves the open screens as they were.
        If oNewProject.ShowDialog(Me) = DialogResult.OK Then
            closeAllChildForms()
            showChildForm(New frmDataEntry)
        End If
    End Sub

    Private Sub NewProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewProjectToolStripMenuItem.Click
        If bConfirmSave(MsgBoxStyle.YesNoCancel) Then
            showProjectDialog(frmNewProject.enumMode.newProject)
        End If
    End Sub

    Private Sub OpenProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenProjectToolStripMenuItem.Click
        showChildForm(New frmOpenProject)
    End Sub

    Private Sub SaveProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveProjectToolStripMenuItem.Click
        ' Pending screen changes are handed over first so that the save writes them.
        bCheckStatusAllOpenForms(Me)
        If bSaveProject() Then
            ' The flag is cleared only when the save succeeds, so after a failure, closing still
            ' asks about the unsaved changes.
            bIsDirty = False
            MsgBox(My.Resources.msgProjectSaveSuccessful, MsgBoxStyle.Information, gsAPPLICATION_TITLE)
        Else
            MsgBox(My.Resources.msgUnableToSaveProject, MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
        End If
    End Sub

    ''' <summary>
    ''' Save as copies the project folder on disk, so pending changes are saved first.
    ''' </summary>
    Private Sub SaveProjectAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveProjectAsToolStripMenuItem.Click
        If bConfirmSave(MsgBoxStyle.YesNoCancel) Then
            showProjectDialog(frmNewProject.enumMode.saveAs)
        End If
    End Sub

    Private Sub ImportProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportProjectToolStripMenuItem.Click
        ' An import is refused once one has been recorded, before any folder dialog opens.
        If giProjectImport = enumProjectImport.alreadyImported Then
            MsgBox(My.Resources.msgProjectAlreadyImported, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
            Exit Sub
        End If
        If fbImport.ShowDialog(Me) <> DialogResult.OK OrElse fbImport.SelectedPath = "" Then
            Exit Sub
        End If
        ' Both paths are made absolute and stripped of trailing separators before they are
        ' compared, so C:\p\ and C:\p count as the same folder, and importing the open project
        ' into itself is refused.
        If IO.Path.GetFullPath(fbImport.SelectedPath).TrimEnd("\"c, "/"c) = IO.Path.GetFullPath(gsProjectDir).TrimEnd("\"c, "/"c) Then
            MsgBox(My.Resources.msgImportPathSameAsCurrentProject, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
            Exit Sub
        End If
        ' A folder that fails validation is not imported, and this handler shows no message for
        ' it.
        If bValidateProject_bravaDor_V1(fbImport.SelectedPath) Then
            If bImportProject_bravaDor_V1(fbImport.SelectedPath) Then
                ' A successful import marks the project dirty, so saving or closing offers to save
                ' it.
                bIsDirty = True
                MsgBox(My.Resources.msgImportProjectSuccessfull, MsgBoxStyle.Information, gsAPPLICATION_TITLE)
            Else
                MsgBox(My.Resources.msgImportProjectFailed, MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
            End If
        End If
    End Sub

    Private Sub ExportProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportProjectToolStripMenuItem.Click
        showChildForm(New frmExport)
    End Sub

    Private Sub ExportDataToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportDataToolStripMenuItem.Click
        showChildForm(New frmExportData)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel in the save prompt keeps the window open; Yes or No let it close.
        If Not bConfirmSave(MsgBoxStyle.YesNoCancel) Then
            e.Cancel = True
        End If
    End Sub

End Class
