Imports System.IO

Public Class frmManageParameters
    Private Sub frmManageParameters_Load(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles MyBase.Load
        'Configure form
        Dim oMenuStrip As New MenuStrip

        Try
            Me.Text = My.Resources.frmManageParameters_title

            'Draws the menu on the form.
            commonFunctions.bInitialiseLeftHandMenu(oMenuStrip)

            'Set colour of the current menu item - Turn grey
            oMenuStrip.Items("frmManageParameters").BackColor = SystemColors.Control

            'Set correct menu strips
            Me.MainMenuStrip = oMenuStrip
            Me.Controls.Add(oMenuStrip)

            'Get and set web browser content
            wbContent.DocumentText = commonFunctions.sGetPageContent("contentManageParameters.html")

            'Initialise help provider object
            hlpHelpProvider.HelpNamespace = gsEditorAssetsDir & "helpManageParameters.html"

        Catch exp As brinovelException
            Dim err As New errorHandler
            err.logException(exp, exp.Message, exp.MessageParameters, exp.Severity)
            err = Nothing
        Catch exp As Exception
            'something has went wrong and we need to know the details.This can be removed once the system is live
            Dim err As New errorHandler
            err.logException(exp, exp.Message, errorHandler.enumErrorSeverity.critical)
            err = Nothing
        End Try
    End Sub

    Private Sub btnEncrypt_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnEncrypt.Click
        'Write the bravadorEditorSecurity.txt file with encrypted password parameters.
        Dim oCrypto As New crypto
        Dim sr As StreamReader = Nothing
        Dim sBufferString As String = ""

        Try
            'Read the decrypted text file
            sr = File.OpenText(gsProjectDir & "\Xml\bravaDorEditorSecurity_decrypt.txt")
            sBufferString = sr.ReadToEnd

            'Encrypt the buffer string and write to encrypted file
            sBufferString = oCrypto.EncryptString128Bit(sBufferString, "ENCRYPTION_KEY_PLACEHOLDER")

            File.WriteAllText(gsProjectDir & "\Xml\bravaDorEditorSecurity.txt", sBufferString)

            'Close open file
            sr.Close()

            MsgBox(My.Resources.msgParametersFileEncrypted, MsgBoxStyle.Information, gsAPPLICATION_TITLE)
        Catch exp As Exception
            'something has went wrong and we need to know the details.This can be removed once the system is live
            Dim err As New errorHandler
            err.logException(exp, exp.Message, errorHandler.enumErrorSeverity.critical)
            err = Nothing
            'Close open file
            If Not sr Is Nothing Then
                sr.Close()
            End If
            MsgBox(My.Resources.msgParametersFileEncryptedFailed, MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
        End Try
    End Sub

    Private Sub btnDecrypt_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles btnDecrypt.Click
        Dim oCrypto As New crypto
        Dim sr As StreamReader = Nothing
        Dim sBufferString As String = ""

        'Decrypt the bravadorEditorSecurity.txt file to a new .txt file so can be edited.
        Try
            'Read the encrypted text file
            sr = File.OpenText(gsProjectDir & "\Xml\bravaDorEditorSecurity.txt")
            sBufferString = sr.ReadToEnd

            'decrypt the buffer string and write to DEcrypted file
            sBufferString = oCrypto.DecryptString128Bit(sBufferString, "ENCRYPTION_KEY_PLACEHOLDER")

            File.WriteAllText(gsProjectDir & "\Xml\bravaDorEditorSecurity_decrypt.txt", sBufferString)

            'Close open file
            sr.Close()

            MsgBox(My.Resources.msgParametersFileDecrypted, MsgBoxStyle.Information, gsAPPLICATION_TITLE)
        Catch exp As Exception
            'something has went wrong and we need to know the details.This can be removed once the system is live
            Dim err As New errorHandler
            err.logException(exp, exp.Message, errorHandler.enumErrorSeverity.critical)
            err = Nothing

            'Close open file
            If Not sr Is Nothing Then
                sr.Close()
            End If
            MsgBox(My.Resources.msgParametersFileDecryptedFailed, MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
        End Try
    End Sub

    Private Sub btnParameters_Click(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles btnParameters.Click
        'Open the bravaDor Editor parameters file in live dir.
        Try
            Process.Start(gsLivePath & "bravaDorEditorParameters.txt")
        Catch exp As Exception
            'something has went wrong and we need to know the details.This can be removed once the system is live
            Dim err As New errorHandler
            err.logException(exp, exp.Message, errorHandler.enumErrorSeverity.critical)
            err = Nothing
        End Try
    End Sub

End Class
