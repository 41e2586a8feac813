' Dialog that creates, edits or deletes a custom fact tag stored as an item under
' settings/customBiosItems in the shared goSettingsXML document, with a matching
' name/displayLabel/explanation entry under every language in goLanguagesXML. An empty id passed
' to the constructor means a new tag. A non-empty id puts Load into edit mode, which locks the
' name and fills the form from the existing item. Save and Delete change the in-memory documents,
' then call populateForm on the opening frmFactTag so its view shows the change before this dialog
' closes. Each helper function logs its own exceptions and reports failure by returning False.
Option Strict On
Option Explicit On
Imports System.Xml

Public Class frmNewFactTag

    ''' <summary>
    ''' Opening list form, refreshed after a successful save or delete.
    ''' </summary>
    Private mFrmOpener As frmFactTag
    ''' <summary>
    ''' Name of the tag being edited, where an empty string marks a new tag; this value drives the
    ''' mode choice in Load, bCheckUniqueName and bAddNewFactTag.
    ''' </summary>
    Private msId As String = ""

#Region "Form"
    Public Sub New(ByRef frmOpener As frmFactTag, ByVal sId As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mFrmOpener = frmOpener
        msId = sId
    End Sub

#End Region

#Region "Form functions"

    Private Sub frmNewFactTag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            Me.Text = My.Resources.frmNewFactTag_title

            ' Edit mode locks the name because it is the key used in both XML documents. The
            ' language buttons need that existing name, and the display name is edited per
            ' language through frmLanguage instead.
            If msId <> "" Then
                btnEditLanguagesExplanation.Enabled = True
                btnEditLanguagesLabel.Enabled = True
                txtFactTagName.Enabled = False
                btnDelete.Visible = True
                lblFactTagDisplayName.Visible = False
                txtFactTagDisplayName.Visible = False

                ' A missing item still returns True and leaves the fields empty; only a caught
                ' exception shows this message.
                If Not bPopulateForm() Then
                    MsgBox(My.Resources.msgUnableToRetrieveCustomText, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                End If
            End If

        Catch ex As brinovelException
            ' brinovelException carries its own parameters and severity, while any other exception
            ' is logged as critical; either way the form still opens.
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

#Region "Form controls"

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Checks run in order: non-empty name, then uniqueness, then the write. The opener is
        ' refreshed only after the write succeeds.
        If txtFactTagName.Text <> "" Then
            If bCheckUniqueName() Then
                If bAddNewFactTag() Then
                    mFrmOpener.populateForm()
                    MsgBox(My.Resources.msgFactTagCreatedSuccesfully, MsgBoxStyle.Information, gsAPPLICATION_TITLE)
                    Me.Close()
                Else
                    MsgBox(My.Resources.msgFactTagCreationFailed, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                End If
            Else
                MsgBox(My.Resources.msgFactTagNameAlreadyExists, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
            End If
        Else
            MsgBox(My.Resources.msgNewFactTagFailedValidation, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' MsgBox returns a MsgBoxResult, which is converted to Integer to compare with vbYes; any
        ' other answer does nothing.
        Dim nConfirmation As Integer = CInt(MsgBox(My.Resources.msgConfirmFactTagDelete, MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, gsAPPLICATION_TITLE))

        If nConfirmation = vbYes Then
            If bDeleteFactTag() Then
                mFrmOpener.populateForm()
                MsgBox(My.Resources.msgFactTagDeletedSuccesfully, MsgBoxStyle.Information, gsAPPLICATION_TITLE)
                Me.Close()
            Else
                MsgBox(My.Resources.msgFactTagDeleteFailed, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
            End If
        End If
    End Sub

    Private Sub btnEditLanguagesLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditLanguagesLabel.Click
        ' Opens the per-language editor for this tag's display label, keyed by msId; ShowDialog is
        ' modal, so the user comes back here afterwards.
        Dim frmLanguages As New frmLanguage(frmLanguage.enumLanguageType.factTag_displayName, msId)
        frmLanguages.ShowDialog()
    End Sub

    Private Sub btnEditLanguagesExplanation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditLanguagesExplanation.Click
        ' Same editor, for the explanation text instead of the label.
        Dim frmLanguages As New frmLanguage(frmLanguage.enumLanguageType.factTag_explanation, msId)
        frmLanguages.ShowDialog()
    End Sub

#End Region

#Region "Form subroutines"

    ''' <summary>
    ''' Returns False only when adding a tag and an item with the typed name already exists. In edit
    ''' mode the name is locked, so no lookup is done and True is returned. An exception leaves the
    ''' result False.
    ''' </summary>
    Private Function bCheckUniqueName() As Boolean
        Try
            bCheckUniqueName = False

            If msId = "" Then
                Dim nodeItem As XmlNode = goSettingsXML.SelectSingleNode("settings/customBiosItems/item[name='" & txtFactTagName.Text & "']")
                If Not nodeItem Is Nothing Then
                    bCheckUniqueName = False
                    Exit Function
                End If
            End If

            bCheckUniqueName = True

        Catch ex As brinovelException
            Dim err As New errorHandler
            err.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            err = Nothing

        Catch ex As Exception
            Dim err As New errorHandler
            err.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            err = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills name and type from the settings item named msId. A type other than lookup, including a
    ''' missing type node, selects manual entry. Returns True when the item is missing and False
    ''' only after a caught exception.
    ''' </summary>
    Private Function bPopulateForm() As Boolean
        Dim xmlHandler As New xmlHelper
        Dim sTypeValue As String = ""

        Try
            bPopulateForm = False

            Dim nodeFactTag As XmlNode = goSettingsXML.SelectSingleNode("settings/customBiosItems/item[name='" & msId & "']")

            If Not nodeFactTag Is Nothing Then
                'fact tag name
                txtFactTagName.Text = msId

                'fact tag type
                xmlHandler.bGetNodeValue(nodeFactTag, "type", sTypeValue, xmlHelper.enumThrowException.doNotThrowException)
                If sTypeValue = "lookup" Then
                    rbLookup.Checked = True
                Else
                    rbManualEntry.Checked = True
                End If
            End If

            bPopulateForm = True

        Catch ex As brinovelException
            Dim err As New errorHandler
            err.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            err = Nothing

        Catch ex As Exception
            Dim err As New errorHandler
            err.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            err = Nothing
        End Try
    End Function

    Private Function bAddNewFactTag() As Boolean
        Dim xmlHandler As New xmlHelper

        Try
            bAddNewFactTag = False

            Dim xmlDocFactTag As System.Xml.XmlDocument
            Dim xmlDocDisplayNames As System.Xml.XmlDocument
            ' The lookup with msId decides the branch: when it finds no item a new one is built,
            ' and when it finds one only its type is rewritten.
            Dim nodeNew As System.Xml.XmlNode = goSettingsXML.SelectSingleNode("settings/customBiosItems/item[name='" & msId & "']")

            If nodeNew Is Nothing Then
                'Settings
                xmlDocFactTag = New System.Xml.XmlDocument
                xmlDocDisplayNames = New System.Xml.XmlDocument

                ' Built in a scratch document with locked='false' and then imported into
                ' goSettingsXML, because AppendChild rejects a node owned by a different
                ' XmlDocument.
                xmlDocFactTag.LoadXml("<item locked='false'><name></name><type></type></item>")

                nodeNew = xmlDocFactTag.SelectSingleNode("item")

                xmlHandler.bSetNodeValue(nodeNew, "name", txtFactTagName.Text, xmlHelper.enumThrowException.doNotThrowException)

                ' Example: with rbLookup checked the type is stored as lookup; otherwise it is
                ' stored as manual, which bPopulateForm reads back.
                If rbLookup.Checked Then
                    xmlHandler.bSetNodeValue(nodeNew, "type", "lookup", xmlHelper.enumThrowException.doNotThrowException)
                Else
                    xmlHandler.bSetNodeValue(nodeNew, "type", "manual", xmlHelper.enumThrowException.doNotThrowException)
                End If

                'Add node to settings.xml
                goSettingsXML.SelectSingleNode("settings/customBiosItems").AppendChild(goSettingsXML.ImportNode(nodeNew, True))

                'Languages
                xmlDocDisplayNames.LoadXml("<item><name></name><displayLabel></displayLabel><explanation></explanation></item>")
                ' The language entry gets the same name as the settings item, so bDeleteFactTag
                ' can find it by name; explanation stays empty until it is edited in frmLanguage.
                xmlHandler.bSetNodeValue(xmlDocDisplayNames, "item/name", txtFactTagName.Text, xmlHelper.enumThrowException.doNotThrowException)
                xmlHandler.bSetNodeValue(xmlDocDisplayNames, "item/displayLabel", txtFactTagDisplayName.Text, xmlHelper.enumThrowException.doNotThrowException)

                Dim nodeNew2 As System.Xml.XmlNode = xmlDocDisplayNames.DocumentElement
                ' Each language gets its own imported copy of the entry; with two language nodes,
                ' two entries are appended.
                Dim nodeLanguages As XmlNodeList = goLanguagesXML.SelectNodes("languages/language")
                For Each nodeLang As Xml.XmlNode In nodeLanguages
                    nodeLang.SelectSingleNode("customBiosItems").AppendChild(goLanguagesXML.ImportNode(nodeNew2, True))
                Next

            Else
                ' Edit path: the name and the language entries stay as they are, and only the type
                ' changes.
                If rbLookup.Checked Then
                    xmlHandler.bSetNodeValue(nodeNew, "type", "lookup", xmlHelper.enumThrowException.doNotThrowException)
                Else
                    xmlHandler.bSetNodeValue(nodeNew, "type", "manual", xmlHelper.enumThrowException.doNotThrowException)
                End If
            End If

            bAddNewFactTag = True

        Catch ex As brinovelException
            Dim err As New errorHandler
            err.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            err = Nothing

        Catch ex As Exception
            Dim err As New errorHandler
            err.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            err = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Removes the settings item first, then the entry of that name under each language, skipping
    ''' languages without one. When no settings item named msId exists, nothing is removed and True
    ''' is still returned.
    ''' </summary>
    Private Function bDeleteFactTag() As Boolean
        Dim xmlHandler As New xmlHelper

        Try
            bDeleteFactTag = False

            'Remove settings and entries in languages files from fact tag 
            Dim nodeFactTag As XmlNode = goSettingsXML.SelectSingleNode("settings/customBiosItems/item[name='" & msId & "']")

            If Not nodeFactTag Is Nothing Then
                ' RemoveChild is called on customBiosItems because the XPath selected a direct
                ' child of that node, so it is the item's actual parent.
                goSettingsXML.SelectSingleNode("settings/customBiosItems").RemoveChild(nodeFactTag)

                Dim nodeLanguages As XmlNodeList = goLanguagesXML.SelectNodes("languages/language")
                Dim nodeFactTagLang As XmlNode
                For Each nodeLang As Xml.XmlNode In nodeLanguages
                    nodeFactTagLang = nodeLang.SelectSingleNode("customBiosItems/item[name='" & msId & "']")
                    If Not nodeFactTagLang Is Nothing Then
                        nodeLang.SelectSingleNode("customBiosItems").RemoveChild(nodeFactTagLang)
                    End If
                Next
            End If

            bDeleteFactTag = True

        Catch ex As brinovelException
            Dim err As New errorHandler
            err.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            err = Nothing

        Catch ex As Exception
            Dim err As New errorHandler
            err.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            err = Nothing
        End Try
    End Function
#End Region

End Class
