Imports System.Windows.Forms.Form

Public Class frmNewExternalModule
    Private mFrmOpener As frmExternalModule
    Private mbIsDirty As Boolean = False

    ''' <summary>
    ''' Class constructor.
    ''' </summary>
    ''' <param name="frmOpener">
    ''' Form opener.
    ''' </param>
    ''' <remarks>
    ''' </remarks>
    Public Sub New(ByRef frmOpener As frmExternalModule)
        InitializeComponent()
        ' Save calls back into this opener to create the module, so it must be set before Save is
        ' clicked.
        Me.mFrmOpener = frmOpener
    End Sub
    ''' <summary>
    ''' Dirty flag, indicates weather changes were made to the form.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Property bIsDirty() As Boolean
        Get
            Return Me.mbIsDirty
        End Get
        Set(ByVal value As Boolean)
            Me.mbIsDirty = value
        End Set
    End Property

    ''' <summary>
    ''' Generic event handler to keep track of the form dirty status.
    ''' </summary>
    ''' <param name="sender">
    ''' Object.
    ''' </param>
    ''' <param name="e">
    ''' Event argument.
    ''' </param>
    ''' <remarks>
    ''' </remarks>
    Private Sub eventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim textBoxField As TextBox
        Try
            If sender.GetType Is GetType(TextBox) Then
                textBoxField = DirectCast(sender, TextBox)

                ' Any other text box, or empty text, resets the flag to False, so the flag
                ' reflects only the latest change.
                If (textBoxField Is Me.txtExternalModuleName Or textBoxField Is Me.txtExternalModuleDisplayName) And Not textBoxField.Text = "" Then
                    Me.mbIsDirty = True
                Else
                    Me.mbIsDirty = False
                End If
            End If

        Catch cirEx As brinovelException
            Dim errHand As New errorHandler
            errHand.logException(cirEx, cirEx.Message, cirEx.MessageParameters, cirEx.Severity)
            errHand = Nothing
        Catch ex As Exception
            Dim errHand As New errorHandler
            errHand.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errHand = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Sets a event handler for each control in this form.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub addHandlerToControls()
        Dim ctrl As Object
        Dim textBoxField As TextBox
        Try
            For Each ctrl In Me.Controls
                ' Exact type match skips TextBox subclasses, and only the form's direct children
                ' are walked, so boxes inside containers get no handler.
                If ctrl.GetType Is GetType(TextBox) Then
                    textBoxField = DirectCast(ctrl, TextBox)

                    AddHandler textBoxField.TextChanged, AddressOf eventHandler
                End If
            Next
        Catch cirEx As brinovelException
            Dim errHand As New errorHandler
            errHand.logException(cirEx, cirEx.Message, cirEx.MessageParameters, cirEx.Severity)
            errHand = Nothing
        Catch ex As Exception
            Dim errHand As New errorHandler
            errHand.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errHand = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Form load event.
    ''' </summary>
    ''' <param name="sender">
    ''' Form.
    ''' </param>
    ''' <param name="e">
    ''' Event argument.
    ''' </param>
    ''' <remarks>
    ''' </remarks>
    Private Sub frmNewExternalModule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The resource string replaces the designer title at load time.
        Me.Text = My.Resources.ResourceManager.GetString("frmNewExternalModule_title")
        ' Handlers are attached after InitializeComponent, so text set by the designer does not
        ' run eventHandler.
        addHandlerToControls()
    End Sub

    ''' <summary>
    ''' Save button on click event handler.
    ''' </summary>
    ''' <param name="sender">
    ''' Button.
    ''' </param>
    ''' <param name="e">
    ''' Event argument.
    ''' </param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only the name is required; the display name may be empty, and whitespace-only names pass
        ' this check.
        If Me.txtExternalModuleName.Text <> "" Then
            ' A False result from the opener is always reported as a duplicate name.
            If Me.mFrmOpener.bAddNewExternalModule(Me.txtExternalModuleName.Text, Me.txtExternalModuleDisplayName.Text) Then
                MsgBox(My.Resources.ResourceManager.GetString("msgExternalModuleCreatedSuccesfully"), MsgBoxStyle.Information, gsAPPLICATION_TITLE)
                Me.Close()
            Else
                MsgBox(My.Resources.ResourceManager.GetString("msgExternalModuleNameAlreadyExists"), MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                ' The dialog stays open on failure so the user can correct the name.
                Me.txtExternalModuleName.Focus()
            End If
        Else
            MsgBox(My.Resources.ResourceManager.GetString("msgExternalModuleNameCannotBeBlank"), MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
        End If
    End Sub

    ''' <summary>
    ''' Cancel button on click event handler.
    ''' </summary>
    ''' <param name="sender">
    ''' Button.
    ''' </param>
    ''' <param name="e">
    ''' Event argument.
    ''' </param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
