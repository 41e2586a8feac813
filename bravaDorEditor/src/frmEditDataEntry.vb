''' <summary>
''' Edits or adds one manual-entry item in the shared settings XML (goSettingsXML) and tells the
''' opening data-entry form to refresh. The constructor stores the opener and the starting name and
''' value, Load copies them into the text boxes, and Save calls bEditDataEntry. Only when that
''' returns True does it reload the opener and close.
''' </summary>
Public Class frmEditDataEntry
    Private mFrmOpener As frmDataEntry
    Private msAttributeName As String = ""
    Private msAttributeValue As String = ""

    ''' <summary>
    ''' The opener is kept so that a successful save can call its bLoadProduct. The name and value
    ''' are held in fields until Load puts them into the text boxes.
    ''' </summary>
    Public Sub New(ByRef frmOpener As frmDataEntry, ByVal sAttributeName As String, ByVal sAttributeValue As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mFrmOpener = frmOpener
        msAttributeName = sAttributeName
        msAttributeValue = sAttributeValue
    End Sub

    ''' <summary>
    ''' Focus goes to the value box because the value is the field being edited. Any failure is
    ''' logged and the form stays open.
    ''' </summary>
    Private Sub frmEditDataEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = My.Resources.frmEditDataEntry_title
            txtAttributeName.Text = msAttributeName
            txtAttributeValue.Text = msAttributeValue
            txtAttributeValue.Focus()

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

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' On failure the form stays open with the typed text, so the user can retry or cancel. On
    ''' success the opener reloads before the confirmation, so its list already shows the new value
    ''' when the message appears.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If bEditDataEntry() Then
            mFrmOpener.bLoadProduct()
            MsgBox(My.Resources.msgManualFactTagSavedSuccesfully, MsgBoxStyle.Information, gsAPPLICATION_TITLE)
            Me.Close()
        Else
            MsgBox(My.Resources.msgManualFactTagCreationFailed, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
        End If
    End Sub

    ''' <summary>
    ''' Result starts False and turns True only when the lookup and the update or append finish
    ''' without an exception reaching the Catch blocks. The caller uses it to choose between the
    ''' success and failure messages.
    ''' </summary>
    Private Function bEditDataEntry() As Boolean
        Dim xmlHelper As New xmlHelper
        Dim xmlDoc As New Xml.XmlDocument
        Dim formattingNode As Xml.XmlNode
        Dim result As Boolean

        Try
            result = False

            ' The lookup uses the name passed to the constructor. For example, "serial" gives
            ' settings/manualEntryBiosItems/item[name='serial'], and only the first matching item
            ' is updated.
            formattingNode = goSettingsXML.SelectSingleNode("settings/manualEntryBiosItems/item[name='" & msAttributeName & "']")

            If Not formattingNode Is Nothing Then
                xmlHelper.bSetNodeValue(formattingNode, "data", txtAttributeValue.Text, xmlHelper.enumThrowException.doNotThrowException)
            Else
                ' With no match, a new item is built in a separate scratch document from the text
                ' box contents.
                xmlDoc.LoadXml("<item><name></name><data></data></item>")
                formattingNode = xmlDoc.SelectSingleNode("item")
                xmlHelper.bSetNodeValue(formattingNode, "name", txtAttributeName.Text, xmlHelper.enumThrowException.doNotThrowException)
                xmlHelper.bSetNodeValue(formattingNode, "data", txtAttributeValue.Text, xmlHelper.enumThrowException.doNotThrowException)
                ' ImportNode makes a deep copy owned by goSettingsXML, because a node from the
                ' scratch document cannot be appended to another document directly. If the
                ' manualEntryBiosItems parent is missing, the call on Nothing throws, the general
                ' Catch logs it, and the function returns False.
                goSettingsXML.SelectSingleNode("settings/manualEntryBiosItems").AppendChild(goSettingsXML.ImportNode(formattingNode, True))
            End If

            result = True

        Catch ex As brinovelException
            Dim lhError As New errorHandler
            lhError.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            lhError = Nothing
        Catch ex As Exception
            Dim lhError As New errorHandler
            lhError.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            lhError = Nothing
        End Try

        Return result
    End Function
End Class
