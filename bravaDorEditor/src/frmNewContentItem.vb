Imports namespaceConfigurationVariables
Imports System.Windows.Forms

''' <summary>
''' Dialog that takes a name and a display name for a new custom content item and asks the
''' frmCustomContent that opened it to add the item.
''' </summary>
Public Class frmNewContentItem
    'Properties
    Private mFrmOpener As frmCustomContent
    ''' <summary>
    ''' True while the name box holds text; eventHandler keeps it up to date once Load has wired the
    ''' text boxes.
    ''' </summary>
    Private mbIsDirty As Boolean = False
    'Methods
    Sub New(ByRef frmOpener As bravaDorEditor.frmCustomContent)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        'Set properties
        mFrmOpener = frmOpener
    End Sub
    Public Property bIsDirty() As Boolean
        Get
            Return mbIsDirty
        End Get
        Set(ByVal value As Boolean)
            mbIsDirty = value
        End Set
    End Property
    Private Sub eventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If sender.GetType Is GetType(Windows.Forms.TextBox) Then
                ' Every text box change tests only the name box, so typing a display name while
                ' the name is empty leaves the flag False.
                If txtContentItemName.Text <> "" Then
                    mbIsDirty = True
                Else
                    mbIsDirty = False
                End If
            End If
        Catch ex As brinovelException
            Dim eh As New errorHandler
            eh.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            eh = Nothing
        Catch ex As Exception
            Dim eh As New errorHandler
            eh.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            eh = Nothing
        End Try
    End Sub
    Private Sub addHandlerToControls()
        Try
            Dim oControl As Object
            For Each oControl In Me.Controls
                ' Only exact TextBox types among the form's direct children match, so subclasses
                ' and text boxes inside containers get no handler.
                If oControl.GetType Is GetType(Windows.Forms.TextBox) Then
                    Dim tb As Windows.Forms.TextBox = DirectCast(oControl, Windows.Forms.TextBox)
                    AddHandler tb.TextChanged, AddressOf eventHandler
                End If
            Next
        Catch ex As brinovelException
            Dim eh As New errorHandler
            eh.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            eh = Nothing
        Catch ex As Exception
            Dim eh As New errorHandler
            eh.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            eh = Nothing
        End Try
    End Sub
    Private Sub frmNewContentItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.frmNewContentItem_title
        ' The handlers are wired in Load, after InitializeComponent, so text set by the designer
        ' does not count as a change.
        addHandlerToControls()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If txtContentItemName.Text <> "" Then
            ' Only the name must be non-empty; a False result from the opener is always shown as a
            ' duplicate name, and the dialog stays open with the name focused for correction.
            If mFrmOpener.bAddNewCustomContentItem(txtContentItemName.Text, txtBravadorDisplayName.Text) Then
                MsgBox(My.Resources.msgCustomContentCreatedSuccesfully, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, globalVars.gsAPPLICATION_TITLE)
                Me.Close()
            Else
                MsgBox(My.Resources.msgCustomContentNameAlreadyExists, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, globalVars.gsAPPLICATION_TITLE)
                txtContentItemName.Focus()
            End If
        Else
            MsgBox(My.Resources.msgCustomContentNameCannotBeBlank, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, globalVars.gsAPPLICATION_TITLE)
        End If
    End Sub

    ''' <summary>
    ''' Closes without adding anything; bIsDirty is not consulted here.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
