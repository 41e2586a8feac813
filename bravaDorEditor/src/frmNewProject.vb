' Collects a project name and a destination folder, then creates a new project there. At load, a
' TextChanged handler goes on each top-level text box and keeps mbIsDirty in step with whether the
' project name box holds text. btnSave_Click uses that flag as its "name entered" check, asks for
' a folder, refuses a folder that already exists and calls bCreateNewProject with the current
' mode. FormClosing uses the same flag to decide whether to ask before closing.
Imports System.IO

Public Class frmNewProject
#Region "Public enumerators"
    ''' <summary>
    ''' The form never branches on this value itself; it is only passed through iMode to
    ''' bCreateNewProject.
    ''' </summary>
    Public Enum enumMode
        newProject = 1
        saveAs = 2
    End Enum
#End Region

#Region "Private Variables"
    Private miMode As enumMode
    ''' <summary>
    ''' True only while the last text change left txtProjectName non-empty; it works as the "name
    ''' entered" flag for saving and as the "ask before closing" flag.
    ''' </summary>
    Private mbIsDirty As Boolean = False
#End Region

#Region "Public Properties"
    Public Property iMode() As enumMode
        Get
            Return miMode
        End Get
        Set(ByVal value As enumMode)
            miMode = value
        End Set
    End Property

    Public Property bIsDirty() As Boolean
        Get
            Return mbIsDirty
        End Get
        Set(ByVal value As Boolean)
            mbIsDirty = value
        End Set
    End Property
#End Region

#Region "Private subs"
    ''' <summary>
    ''' This sub sets the form dirty flag
    ''' </summary>
    Private Sub eventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            ' Only TextBox senders touch the flag, but any text box other than txtProjectName
            ' resets it to False, so typing in another box clears it even when a name is filled
            ' in.
            If sender.GetType Is GetType(TextBox) Then
                Dim v As TextBox = DirectCast(sender, TextBox)
                If v.Name = "txtProjectName" AndAlso v.Text <> "" Then
                    mbIsDirty = True
                Else
                    mbIsDirty = False
                End If
            End If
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
    ''' This sub adds a handler to all validatable controls on the form
    ''' </summary>
    Private Sub addHandlerToControls()
        Dim vControlToSetHandlerOn As Object
        Dim vTextBox As TextBox

        Try
            ' Me.Controls lists only the form's direct children, so text boxes inside panels or
            ' group boxes get no handler.
            For Each vControlToSetHandlerOn In Me.Controls
                If vControlToSetHandlerOn.GetType Is GetType(TextBox) Then
                    vTextBox = DirectCast(vControlToSetHandlerOn, TextBox)
                    AddHandler vTextBox.TextChanged, AddressOf Me.eventHandler
                End If
            Next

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

#End Region

#Region "Event Consumers"
    ''' <summary>
    ''' This event consumer is called when the form has loaded
    ''' </summary>
    Private Sub frmNewProject_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.Resources.ResourceManager.GetString("frmNewProject_title")
        ' Handlers are attached after the form has loaded, so text already in the name box sets no
        ' flag until it is next edited.
        addHandlerToControls()
    End Sub

    ''' <summary>
    ''' This event consumer is called when the form is closing
    ''' </summary>
    Private Sub frmNewProject_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim vResult As MsgBoxResult

        ' Yes clears the flag and lets the form close, while No cancels the close and keeps the
        ' form open.
        If mbIsDirty Then
            vResult = CType(MsgBox(My.Resources.Resources.ResourceManager.GetString("msgSaveNewProject"), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, globalVars.gsAPPLICATION_TITLE), MsgBoxResult)
            If vResult = MsgBoxResult.Yes Then
                mbIsDirty = False
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' This event consumer is called when the cancel button is clicked
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This event is called when the save button is clicked
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If bIsDirty Then
                ' A cancelled dialog stops the save, as does an empty SelectedPath.
                If fbSave.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return
                ' An OK with an empty SelectedPath falls through to the invalid path message.
                If fbSave.SelectedPath <> "" Then
                    ' The project folder is SelectedPath plus a backslash plus the name, for
                    ' example C:\Work and "Demo" give C:\Work\Demo; if that folder already exists,
                    ' nothing is created.
                    If Not Directory.Exists(fbSave.SelectedPath & "\" & txtProjectName.Text) Then
                        If bCreateNewProject(txtProjectName.Text, fbSave.SelectedPath, iMode) Then
                            MsgBox(My.Resources.Resources.ResourceManager.GetString("msgProjectCreatedSuccesfully"), MsgBoxStyle.Information, globalVars.gsAPPLICATION_TITLE)
                            ' Cleared before Me.Close so that FormClosing does not ask about
                            ' saving after a successful creation.
                            bIsDirty = False
                            ' The status text reads the global project name, not the text box, so
                            ' it shows whatever the global holds after creation.
                            frmMain.ToolStripStatusLabel.Text = My.Resources.Resources.ResourceManager.GetString("frmMain_lblStatusBar") & globalVars.gsProjectName
                            frmMain.manageButtons("openProject")
                            ' Setting OK lets a caller that opened this form with ShowDialog tell
                            ' a created project apart from a cancel.
                            DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()
                        Else
                            MsgBox(My.Resources.Resources.ResourceManager.GetString("msgProjectCreationFailed"), MsgBoxStyle.Critical, globalVars.gsAPPLICATION_TITLE)
                            ' Caught by the brinovelException handler below, so the failure is both
                            ' shown and logged.
                            Throw New brinovelException(My.Resources.Resources.ResourceManager.GetString("msgProjectCreationFailed"))
                        End If
                    Else
                        MsgBox(My.Resources.Resources.ResourceManager.GetString("msgProjectPathAlreadyExists"), MsgBoxStyle.Critical, globalVars.gsAPPLICATION_TITLE)
                    End If
                Else
                    MsgBox(My.Resources.Resources.ResourceManager.GetString("msgInvalidProjectPath"), MsgBoxStyle.Critical, globalVars.gsAPPLICATION_TITLE)
                End If

            Else
                ' Reached when the flag is False, which means an empty name or a last edit made in
                ' another text box.
                MsgBox(My.Resources.Resources.ResourceManager.GetString("msgProjectNameCannotBeBlank"), MsgBoxStyle.Exclamation, globalVars.gsAPPLICATION_TITLE)
            End If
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
#End Region
End Class
