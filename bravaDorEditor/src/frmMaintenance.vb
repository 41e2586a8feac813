' Maintenance form that tracks whether the user has edited any field and offers two
' file-replacement actions: uploading a new product data XML file and installing a new detection
' engine. On load it builds the shared left-hand menu, shows HTML content and help, fills the
' form, and only then wires each top-level input control to eventHandler. After that, edits set
' the dirty flag read through bIsDirty. Both button handlers copy files into the live asset folder
' under gsLivePath and log failures through errorHandler.
Imports System.IO

Public Class frmMaintenance

    ''' <summary>
    ''' Set by eventHandler whenever a wired control changes; nothing in this form clears it, so
    ''' resetting it is up to callers of bIsDirty.
    ''' </summary>
    Private mbIsDirty As Boolean = False

    Public Property bIsDirty As Boolean
        Get
            Return mbIsDirty
        End Get
        Set(ByVal value As Boolean)
            Me.mbIsDirty = value
        End Set
    End Property

    ''' <summary>
    ''' Shared handler for the change events attached in addHandlerToControls; it ignores sender and
    ''' e and only records that some field changed.
    ''' </summary>
    Sub eventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            mbIsDirty = True

        Catch ex As brinovelException
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oError = Nothing

        Catch exp As Exception
            Dim oError As New errorHandler
            oError.logException(exp, exp.Message, errorHandler.enumErrorSeverity.critical)
            oError = Nothing

        End Try
    End Sub

    Sub addHandlerToControls()
        Try

            Dim frmControl As Object

            ' Only direct children of the form are visited, so inputs inside a panel or group box
            ' get no handler. The Is comparison matches exact types, so a subclass of TextBox or
            ' ComboBox is skipped as well.
            For Each frmControl In Me.Controls
                If frmControl.GetType Is GetType(TextBox) Then
                    Dim _txt As TextBox
                    _txt = DirectCast(frmControl, TextBox)
                    AddHandler _txt.TextChanged, AddressOf eventHandler
                End If
                If frmControl.GetType Is GetType(CheckBox) Then
                    Dim _cbx As CheckBox
                    _cbx = DirectCast(frmControl, CheckBox)
                    AddHandler _cbx.CheckedChanged, AddressOf eventHandler
                End If
                If frmControl.GetType Is GetType(ComboBox) Then
                    Dim _cmbx As ComboBox
                    _cmbx = DirectCast(frmControl, ComboBox)
                    AddHandler _cmbx.SelectedIndexChanged, AddressOf eventHandler
                End If
                If frmControl.GetType Is GetType(ListBox) Then
                    Dim _lstbx As ListBox
                    _lstbx = DirectCast(frmControl, ListBox)
                    AddHandler _lstbx.SelectedIndexChanged, AddressOf eventHandler
                End If
                If frmControl.GetType Is GetType(RadioButton) Then
                    Dim _optb As RadioButton
                    _optb = DirectCast(frmControl, RadioButton)
                    AddHandler _optb.CheckedChanged, AddressOf eventHandler
                End If
            Next
        Catch ex As brinovelException
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oError = Nothing

        Catch exp As Exception
            Dim oError As New errorHandler
            oError.logException(exp, exp.Message, errorHandler.enumErrorSeverity.critical)
            oError = Nothing

        End Try
    End Sub

    Private Sub frmMaintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mnsMenu As New MenuStrip
        Try

            Me.Text = My.Resources.ResourceManager.GetString("frmMaintenance_title")
            bInitialiseLeftHandMenu(mnsMenu)
            ' Highlights this form's own menu entry, which relies on bInitialiseLeftHandMenu
            ' having added an item keyed frmMaintenance; otherwise Items returns Nothing and the
            ' resulting exception is logged.
            mnsMenu.Items("frmMaintenance").BackColor = SystemColors.Control
            Me.MainMenuStrip = mnsMenu
            Me.Controls.Add(mnsMenu)
            wbContent.DocumentText = sGetPageContent("contentMaintenance.html")
            hlpHelpProvider.HelpNamespace = globalVars.gsEditorAssetsDir & "helpMaintenance.html"
            ' Fields are filled before handlers are attached, so values loaded here do not mark
            ' the form dirty.
            Call populateForm()
            addHandlerToControls()
        Catch ex As brinovelException
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            oError = Nothing

        Catch exp As Exception
            Dim oError As New errorHandler
            oError.logException(exp, exp.Message, errorHandler.enumErrorSeverity.critical)
            oError = Nothing

        End Try
    End Sub

    Private Sub populateForm()

    End Sub


    Private Sub btnUploadData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUploadData.Click
        Try
            ' Cancelling the dialog or getting an empty file name leaves the live file untouched.
            If OpenDataSource.ShowDialog() = DialogResult.OK AndAlso OpenDataSource.FileName <> "" Then
                ' The overwrite flag replaces any existing productData.xml. If the copy throws,
                ' the catch both tells the user and logs the exception.
                System.IO.File.Copy(OpenDataSource.FileName, gsLivePath & "Assets\xml\productData.xml", True)
                MsgBox(My.Resources.ResourceManager.GetString("msgUploadDataFileSuccessfull"), MsgBoxStyle.Information, globalVars.gsAPPLICATION_TITLE)
            End If
        Catch ex As Exception
            MsgBox(My.Resources.ResourceManager.GetString("msgUploadDataFileFailed"), MsgBoxStyle.Critical, globalVars.gsAPPLICATION_TITLE)
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oError = Nothing
        End Try
    End Sub

    Private Sub btnUpdateDetection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateDetection.Click
        Dim sNewBioVersion As String = ""
        Dim sFilePath As String = ""
        Dim sProfilePath As String = ""
        Try

            If fbDetectionEngineFolder.ShowDialog() = DialogResult.OK AndAlso fbDetectionEngineFolder.SelectedPath <> "" Then
                ' The chosen folder must hold DetectionEngine.exe at its top level before anything
                ' is copied.
                If File.Exists(fbDetectionEngineFolder.SelectedPath & "\DetectionEngine.exe") Then
                    ' The engine launched below is this copy in the live assets, not the file in
                    ' the selected folder.
                    bCopyDirectory(fbDetectionEngineFolder.SelectedPath, gsLivePath & "Assets\HardwareDetectionEngine", True)

                    Dim psiStartInfo As New ProcessStartInfo()
                    ' The runas verb requests elevation and only takes effect when UseShellExecute
                    ' is True; if the user refuses the prompt, Process.Start throws and the catch
                    ' logs it.
                    psiStartInfo.UseShellExecute = True
                    psiStartInfo.Verb = "runas"
                    psiStartInfo.FileName = gsLivePath & "Assets\HardwareDetectionEngine\DetectionEngine.exe"
                    Dim oFileVersion As FileVersionInfo = FileVersionInfo.GetVersionInfo(gsLivePath & "Assets\HardwareDetectionEngine\DetectionEngine.exe")
                    sProfilePath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)

                    psiStartInfo.Arguments = """" & sProfilePath & "\Intel\HardwareDetectionEngine\" & oFileVersion.FileVersion & "\profileData.dat"""
                    ' The engine is started but not waited on, so this handler returns while it is
                    ' still running.
                    System.Diagnostics.Process.Start(psiStartInfo)

                Else
                    MsgBox(My.Resources.ResourceManager.GetString("msgDetectionEngineCannotBeFound"), MsgBoxStyle.Exclamation, globalVars.gsAPPLICATION_TITLE)
                End If
            End If
        Catch ex As Exception
            Dim oError As New errorHandler
            oError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            oError = Nothing
        End Try
    End Sub
End Class
