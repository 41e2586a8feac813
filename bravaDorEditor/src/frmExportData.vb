' Lets the user export product data to a chosen folder, and tracks whether the user has changed
' any of the form's controls. On load it sets the title, builds the left-hand menu, shows the
' page's HTML content, points help at its help file, fills the form and then wires change events
' to eventHandler, which sets the dirty flag. The export button saves goProductDataXML as
' productData.xml in the selected folder and closes the form on success. Each handler logs errors
' through errorHandler, passing a brinovelException's own parameters and severity and logging any
' other exception as critical.
Imports System.Math

Public Class frmExportData

    Private mbIsDirty As Boolean = False      'flag set to indicate when changes have been made to the form
    ''' <summary>
    ''' Only eventHandler sets this flag, and nothing in this form sets it back to False, so callers
    ''' that save or discard changes must reset it themselves.
    ''' </summary>
    Public Property bIsDirty() As Boolean
        Get
            Return (mbIsDirty)
        End Get
        Set(ByVal value As Boolean)
            mbIsDirty = value
        End Set
    End Property

    ''' <summary>
    ''' A single handler serves every wired control event, so sender and e are ignored.
    ''' </summary>
    Public Sub eventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            'A control has had its content modified, so we need to record the fact that we have made potentially unsaved changes to this form.
            mbIsDirty = True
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

    Public Sub addHandlerToControls()
        Try
            ' Only direct children of the form are scanned, so controls inside panels or group
            ' boxes are not wired.
            For Each ctlControl As Object In Me.Controls
                'now we must find out what type of control this actually is and then attach the relevent handler event to it.
                If ctlControl.GetType Is GetType(TextBox) Then
                    Dim ctlTextBox As TextBox = CType(ctlControl, TextBox)
                    ' Each call adds another handler, so calling this method twice would attach it
                    ' twice, though the result is still just setting the flag to True.
                    AddHandler ctlTextBox.TextChanged, AddressOf eventHandler
                End If
                If ctlControl.GetType Is GetType(CheckBox) Then
                    Dim ctlCheckBox As CheckBox = CType(ctlControl, CheckBox)
                    AddHandler ctlCheckBox.CheckedChanged, AddressOf eventHandler
                End If
                If ctlControl.GetType Is GetType(ComboBox) Then
                    Dim ctlComboBox As ComboBox = CType(ctlControl, ComboBox)
                    AddHandler ctlComboBox.SelectedIndexChanged, AddressOf eventHandler
                End If
                If ctlControl.GetType Is GetType(ListBox) Then
                    Dim ctlListBox As ListBox = CType(ctlControl, ListBox)
                    AddHandler ctlListBox.SelectedIndexChanged, AddressOf eventHandler
                End If
                If ctlControl.GetType Is GetType(RadioButton) Then
                    Dim ctlRadioButton As RadioButton = CType(ctlControl, RadioButton)
                    AddHandler ctlRadioButton.CheckedChanged, AddressOf eventHandler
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

    Private Sub frmExportData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lMenu As New System.Windows.Forms.MenuStrip
        Try
            Me.Text = My.Resources.frmExportData_title()

            commonFunctions.bInitialiseLeftHandMenu(lMenu)
            Me.MainMenuStrip = lMenu
            ' The menu is added before handlers are attached, but a MenuStrip matches none of the
            ' tested types, so it is never wired.
            Me.Controls.Add(lMenu)

            Me.wbContent.DocumentText = commonFunctions.sGetPageContent("contentExportData.html")
            Me.hlpHelpProvider.HelpNamespace = gsEditorAssetsDir & "helpExportData.html"
            populateForm()
            ' Handlers are attached only after populateForm, so values set while filling the form
            ' do not mark it dirty.
            addHandlerToControls()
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

    Private Sub populateForm()

    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            ' A cancelled dialog or an empty path means no folder was chosen, so nothing is saved
            ' and the form stays open.
            If fbExportDataFolder.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso Not (fbExportDataFolder.SelectedPath = "") Then
                ' The file name is always productData.xml, appended to the selected folder with a
                ' backslash.
                goProductDataXML.Save(fbExportDataFolder.SelectedPath & "\productData.xml")
                MsgBox(My.Resources.msgProductDataExportSuccessfull(), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, gsAPPLICATION_TITLE)
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(My.Resources.msgProductDataExportFailed(), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, gsAPPLICATION_TITLE)
            Dim err As New errorHandler
            err.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            err = Nothing
        End Try
    End Sub
End Class
