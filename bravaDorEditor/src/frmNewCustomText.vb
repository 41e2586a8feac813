Imports System.Xml

''' <summary>
''' Editor for one timed message under the content item msContentItem. An empty msId means a new
''' message; any other value names an existing message to edit.
''' </summary>
Public Class frmNewCustomText

    Private mFrmOpener As frmCustomContent

    Private msId As String = ""
    Private msContentItem As String = ""

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="frmOpener">Reference the the form that opened this form</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByRef frmOpener As frmCustomContent, ByVal sId As String, ByVal sContentItem As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' save a reference to the opening form
        mFrmOpener = frmOpener
        ' An empty id is the only sign of a new message. Load then keeps Delete hidden and Edit
        ' languages disabled, since the language editor needs an id.
        msId = sId
        msContentItem = sContentItem


    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Load Event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub frmNewCustomText_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Exceptions here are logged, not shown, and the form still opens.
        Try


            'set the text of the form
            Me.Text = My.Resources.ResourceManager.GetString("frmNewCustomText_title")

            'Populate the combo
            commonFunctions.populateControl_ComboBox(Me.cmbPosition, "position")

            'set the form to display the first item in the combo
            cmbPosition.SelectedIndex = 0

            'Load the form with existing data
            If Not msId = "" Then
                btnEditLanguages.Enabled = True
                btnDelete.Visible = True
                ' A failed load only shows a warning. The form stays open with whatever fields
                ' were already filled.
                If bPopulateForm() = False Then
                    MsgBox(My.Resources.ResourceManager.GetString("msgUnableToRetrieveCustomText"), MsgBoxStyle.Exclamation, globalVars.gsAPPLICATION_TITLE)
                End If

            End If


            ' Start time takes focus whether or not loading succeeded.
            txtStartTime.Focus()

        Catch cX As brinovelException
            ' Application exceptions are logged with their own parameters and severity. All other
            ' exceptions are logged as critical.
            Dim eH As New errorHandler
            eH.logException(cX, cX.Message, cX.MessageParameters, cX.Severity)

        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)

        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Cancel Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The opener's grid is refreshed on cancel too. Edits made in the language editor are
        ' saved there and are not undone here.
        mFrmOpener.populateCustomTextGrid()
        Me.Close()

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Save Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'save the custom text in the xml

        If bValidateForm() = True Then
            ' False means an exception stopped the loop. Languages handled before it keep their
            ' changes.
            If bAddNewCustomText() Then
                ' The grid is refreshed before the message box, so it is already current while the
                ' box is showing.
                mFrmOpener.populateCustomTextGrid()
                MsgBox(My.Resources.ResourceManager.GetString("msgCustomContentCreatedSuccesfully"), _
                        MsgBoxStyle.Information, _
                        globalVars.gsAPPLICATION_TITLE)
                Me.Close()
            Else
                MsgBox(My.Resources.ResourceManager.GetString("msgCustomContentCreationFailed"), _
                        MsgBoxStyle.Exclamation, _
                        globalVars.gsAPPLICATION_TITLE)
            End If
        Else
            MsgBox(My.Resources.ResourceManager.GetString("msgNewCustomTextFailedValidation"), MsgBoxStyle.Exclamation, globalVars.gsAPPLICATION_TITLE)
        End If

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' delete button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lResponse As Integer

        lResponse = MsgBox(My.Resources.ResourceManager.GetString("msgConfirmCustomTextDelete"), _
                MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, _
                globalVars.gsAPPLICATION_TITLE)

        ' The MsgBox result is compared with vbYes. Any other answer leaves the message unchanged.
        If lResponse = vbYes Then
            'delete this custom content
            If bDeleteCustomText() Then
                ' The grid is refreshed only after a delete that succeeded.
                mFrmOpener.populateCustomTextGrid()

                MsgBox(My.Resources.ResourceManager.GetString("msgCustomTextDeletedSuccesfully"), _
                    MsgBoxStyle.Information, _
                    globalVars.gsAPPLICATION_TITLE)

                Me.Close()
            Else
                MsgBox(My.Resources.ResourceManager.GetString("msgCustomTextDeleteFailed"), _
                MsgBoxStyle.Exclamation, _
                globalVars.gsAPPLICATION_TITLE)

            End If

        End If


    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Edit languages button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnEditLanguages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditLanguages.Click
        ' create a new instance of the frmLanguage form
        Dim frmForm As New frmLanguage(frmLanguage.enumLanguageType.customText_message, _
                    msContentItem, _
                    msId)

        ' launch the form as a modal window
        frmForm.ShowDialog()

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validate the form
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function bValidateForm() As Boolean
        Try
            ' This starts as False, so a caught exception leaves the form invalid.
            bValidateForm = False

            'validate start time and end time box
            If bValidateTime(txtStartTime.Text) = False Then
                bValidateForm = False
                Exit Function
            End If
            If bValidateTime(txtEndTime.Text) = False Then
                bValidateForm = False
                Exit Function
            End If

            bValidateForm = True

        Catch cX As brinovelException
            Dim eH As New errorHandler
            eH.logException(cX, cX.Message, cX.MessageParameters, cX.Severity)

        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)

        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validate a time (hh:mm)
    ''' </summary>
    ''' <param name="sTime"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function bValidateTime(ByVal sTime As String) As Boolean
        Dim sTempString As String

        ' The default result is True. Each failed check returns False early.
        bValidateTime = True

        'this functuion assumes a time format of hh:mm

        'validate time
        sTempString = sTime

        ' The text must be exactly five characters, with hours at positions 0-1 and minutes at
        ' 3-4. For example "09:30" passes and "09:75" fails, because 75 >= 60.
        If sTempString.Length = 5 Then
            'check for the 2 hour digits
            sTempString = sTime.Substring(0, 2)
            sTempString = sTempString.Trim
            ' The hour part must be two digits from 00 to 23, followed by a ":" separator.
            If sTempString.Length <> 2 OrElse Not Char.IsDigit(sTempString(0)) OrElse Not Char.IsDigit(sTempString(1)) _
                    OrElse CInt(sTempString) > 23 OrElse sTime.Substring(2, 1) <> ":" Then
                Return False
            End If

            'check for the 2 minute digits
            sTempString = sTime
            sTempString = sTempString.Substring(3, 2)
            sTempString = sTempString.Trim
            ' A non-numeric minute part makes the conversion below throw. There is no handler
            ' here, so bValidateForm catches it and returns False.
            If sTempString.Length <> 2 Then
                Return False
            End If

            'make sure the minutes part is less than 60
            If CType(sTempString, Integer) >= 60 Then
                Return False
            End If
        Else
            Return False
        End If

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Populate the form with existing data
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function bPopulateForm() As Boolean
        Dim oXmlHelper As New xmlHelper
        Dim sStartTime As String = ""
        Dim sEndTime As String = ""
        Dim sPosition As String = ""

        Try
            bPopulateForm = False

            ' Only the first language is read. The start time, end time and position are taken to
            ' be the same in every language, since save and delete write them to all languages.
            Dim xnlLanguages As XmlNodeList = globalVars.goLanguagesXML.SelectNodes("languages/language")
            Dim xnLanguage As XmlNode

            Dim xnNewLanguageNode As XmlNode

            ' With no language nodes this is Nothing. The next line then throws, the error is
            ' logged and False is returned.
            xnLanguage = xnlLanguages.Item(0)
            xnNewLanguageNode = xnLanguage.SelectSingleNode("customContent/item[@name='" + msContentItem + "']/message[@id='" + msId + "']")
            ' A message missing from the first language is not an error. The form keeps its
            ' defaults and True is returned.
            If xnNewLanguageNode IsNot Nothing Then
                'load form fields with existing data
                oXmlHelper.bGetAttributeValue(xnNewLanguageNode, "", "startTime", sStartTime, xmlHelper.enumThrowException.doNotThrowException)
                oXmlHelper.bGetAttributeValue(xnNewLanguageNode, "", "endTime", sEndTime, xmlHelper.enumThrowException.doNotThrowException)
                oXmlHelper.bGetAttributeValue(xnNewLanguageNode, "", "position", sPosition, xmlHelper.enumThrowException.doNotThrowException)

                txtStartTime.Text = sStartTime
                txtEndTime.Text = sEndTime
                cmbPosition.SelectedItem = sPosition
            End If

            bPopulateForm = True

        Catch cX As brinovelException
            Dim eH As New errorHandler
            eH.logException(cX, cX.Message, cX.MessageParameters, cX.Severity)

        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)


        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Add a new custom text
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function bAddNewCustomText() As Boolean
        Dim sMessageID As String = ""
        Dim sLocale As String = ""
        Dim oXmlHelper As New xmlHelper


        Try

            bAddNewCustomText = False

            'Create a new custom text message for each language

            Dim xnlLanguages As XmlNodeList = globalVars.goLanguagesXML.SelectNodes("languages/language")
            Dim xnLanguage As XmlNode
            Dim xnlContentItem As XmlNodeList
            Dim xnNewContentItemNode As XmlNode
            Dim xnNewLanguageNode As XmlNode

            For Each xnLanguage In xnlLanguages
                xnlContentItem = xnLanguage.SelectNodes("customContent/item[@name='" + msContentItem + "']")

                For Each xnNewContentItemNode In xnlContentItem

                    xnNewLanguageNode = xnNewContentItemNode.SelectSingleNode("message[@id='" + msId + "']")

                    If xnNewLanguageNode Is Nothing Then
                        Dim xml As New XmlDocument
                        Dim xmlResult As New XmlDocument
                        ' A new message is built in a separate template document and filled in
                        ' there, then imported into the languages document below.
                        xml.LoadXml("<message id='' startTime='' endTime='' position=''></message>")
                        ' The id comes from the clock as "yyyyMMddHHmmss", so HH is a 24-hour
                        ' value. It is generated again for each language, so languages handled in
                        ' different seconds get different ids.
                        xnNewLanguageNode = xml.SelectSingleNode("message")

                        'Add the new attributes
                        oXmlHelper.bSetAttributeValue(xml, "message", "id", Date.Now.ToString("yyyyMMddHHmmss"), xmlHelper.enumThrowException.doNotThrowException, False)
                        oXmlHelper.bSetAttributeValue(xml, "message", "startTime", txtStartTime.Text, xmlHelper.enumThrowException.doNotThrowException, False)
                        oXmlHelper.bSetAttributeValue(xml, "message", "endTime", txtEndTime.Text, xmlHelper.enumThrowException.doNotThrowException, False)
                        ' This throws if no position is selected. Load sets index 0, so the combo
                        ' must have been populated.
                        oXmlHelper.bSetAttributeValue(xml, "message", "position", cmbPosition.SelectedItem.ToString, xmlHelper.enumThrowException.doNotThrowException, False)

                        'add the new node
                        oXmlHelper.bGetAttributeValue(xnLanguage, "", "locale", sLocale, xmlHelper.enumThrowException.doNotThrowException)
                        ' ImportNode is required because the node belongs to the template
                        ' document, and AppendChild rejects a node from another document. The
                        ' target item is found again by locale and name, so it is the first match
                        ' in the first language with that locale.
                        globalVars.goLanguagesXML.SelectSingleNode("languages/language[@locale='" + sLocale + "']/customContent/item[@name='" + msContentItem + "']").AppendChild(globalVars.goLanguagesXML.ImportNode(xnNewLanguageNode, True))

                    Else
                        'Update the attributes of the existing node
                        oXmlHelper.bSetAttributeValue(xnNewLanguageNode, "", "startTime", txtStartTime.Text, xmlHelper.enumThrowException.doNotThrowException)
                        oXmlHelper.bSetAttributeValue(xnNewLanguageNode, "", "endTime", txtEndTime.Text, xmlHelper.enumThrowException.doNotThrowException)
                        oXmlHelper.bSetAttributeValue(xnNewLanguageNode, "", "position", cmbPosition.SelectedItem.ToString, xmlHelper.enumThrowException.doNotThrowException)

                    End If
                Next 'nodelist (for each content item node)
            Next 'language

            ' This is reached only if every language was handled without an exception.
            bAddNewCustomText = True

        Catch cX As brinovelException
            Dim eH As New errorHandler
            eH.logException(cX, cX.Message, cX.MessageParameters, cX.Severity)

        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)


        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' delete the custom text
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function bDeleteCustomText() As Boolean
        Dim sLocale As String = ""
        Dim oXmlHelper As New xmlHelper
        Dim sMessageID As String = ""


        Try
            bDeleteCustomText = False

            'Delete the Customt text messages for this item for all languages
            Dim xnlLanguages As XmlNodeList = globalVars.goLanguagesXML.SelectNodes("languages/language")
            Dim xnLanguage As XmlNode
            Dim xnlContentItem As XmlNodeList
            Dim xnNewContentItemNode As XmlNode
            Dim xnNewLanguageNode As XmlNode

            For Each xnLanguage In xnlLanguages
                xnlContentItem = xnLanguage.SelectNodes("customContent/item[@name='" + msContentItem + "']")

                For Each xnNewContentItemNode In xnlContentItem
                    xnNewLanguageNode = xnNewContentItemNode.SelectSingleNode("message[@id='" + msId + "']")

                    ' A language whose item lacks this message is skipped. Deleting a message that
                    ' exists in only some languages still returns True.
                    If xnNewLanguageNode IsNot Nothing Then
                        'Remove the node
                        oXmlHelper.bGetAttributeValue(xnLanguage, "", "locale", sLocale, xmlHelper.enumThrowException.doNotThrowException)
                        ' The item is looked up again by locale and name. The message must be a
                        ' child of that first matching item, or RemoveChild throws and the delete
                        ' reports failure.
                        globalVars.goLanguagesXML.SelectSingleNode("languages/language[@locale='" + sLocale + "']/customContent/item[@name='" + msContentItem + "']").RemoveChild(xnNewLanguageNode)
                    End If
                Next 'nodelist (for each content item node)
            Next 'language

            bDeleteCustomText = True

        Catch cX As brinovelException
            Dim eH As New errorHandler
            eH.logException(cX, cX.Message, cX.MessageParameters, cX.Severity)

        Catch ex As Exception
            Dim eH As New errorHandler
            eH.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)


        End Try
    End Function
End Class
