Option Explicit On
Option Strict On
Imports System.Xml
Imports Microsoft.VisualBasic
Imports System.IO

Public Class frmRetailerLogo
    Private mbIsDirty As Boolean = False
    Private msContentItem As String = ""
    ''' <summary>
    ''' Setting the property "bIsDirty" to True means the form has change/update 
    ''' to be processed
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Property bIsDirty() As Boolean
        Get
            Return mbIsDirty
        End Get
        Set(ByVal value As Boolean)
            mbIsDirty = value
        End Set
    End Property
#Region " Event Handlers and functions"
    ''' <summary>
    ''' Set the bDirty variable to true if a piece of date if changed on the form.
    ''' The bDirty variable can then be used by the application to process any changes
    ''' </summary>
    ''' <param name="sender">System.Object - the object raising the event</param>
    ''' <param name="e">System.EventArgs - the event arguments</param>
    ''' <remarks>
    ''' </remarks>
    Public Sub eventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            mbIsDirty = True
        Catch eApp As brinovelException
            Dim obje As New errorHandler
            With eApp
                obje.logException(eApp, .Message, .MessageParameters, .Severity)
            End With
            obje = Nothing
        Catch ex As System.Exception
            Dim obje As New errorHandler
            obje.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            obje = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Attach the eventHandler to the change events of the input controls on the form
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub addHandlerToControls()
        Dim objControl As Object
        Dim objTextBox As TextBox
        Dim objCheckBox As CheckBox
        Dim objComboBox As ComboBox
        Dim objListBox As ListBox
        Dim objRadioButton As RadioButton
        Try
            For Each objControl In Me.Controls
                ' Only exact control types are matched, so subclasses are not hooked. Only direct
                ' children of the form are scanned, not controls inside containers.
                If objControl.GetType() Is GetType(TextBox) Then
                    objTextBox = CType(objControl, TextBox)
                    AddHandler objTextBox.TextChanged, AddressOf eventHandler
                End If
                If objControl.GetType() Is GetType(CheckBox) Then
                    objCheckBox = CType(objControl, CheckBox)
                    AddHandler objCheckBox.CheckedChanged, AddressOf eventHandler
                End If
                If objControl.GetType() Is GetType(ComboBox) Then
                    objComboBox = CType(objControl, ComboBox)
                    AddHandler objComboBox.SelectedIndexChanged, AddressOf eventHandler
                End If
                If objControl.GetType() Is GetType(ListBox) Then
                    objListBox = CType(objControl, ListBox)
                    AddHandler objListBox.SelectedIndexChanged, AddressOf eventHandler
                End If
                If objControl.GetType() Is GetType(RadioButton) Then
                    objRadioButton = CType(objControl, RadioButton)
                    AddHandler objRadioButton.CheckedChanged, AddressOf eventHandler
                End If
            Next
        Catch eApp As brinovelException
            Dim obje As New errorHandler
            With eApp
                obje.logException(eApp, .Message, .MessageParameters, .Severity)
            End With
            obje = Nothing
        Catch ex As System.Exception
            Dim obje As New errorHandler
            obje.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            obje = Nothing
        End Try
    End Sub

    Private Sub frmRetailerLogo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim menuStrip As MenuStrip
        menuStrip = New MenuStrip
        Try
            Me.Text = My.Resources.ResourceManager.GetString("frmRetailerLogo_title")
            commonFunctions.bInitialiseLeftHandMenu(menuStrip)
            menuStrip.Items("frmRetailerLogo").BackColor = SystemColors.Control
            MainMenuStrip = menuStrip
            Me.Controls.Add(menuStrip)
            'background colour picker visible
            lblPickColor1.Visible = True
            wbContent.DocumentText = commonFunctions.sGetPageContent("contentRetailerLogo.html")
            Me.hlpHelpProvider.HelpNamespace = globalVars.gsEditorAssetsDir & "helpRetailerLogo.html"
            populateRetailerLogo()
            ' Handlers are attached only after populateRetailerLogo, so filling in the saved
            ' values does not count as an edit.
            Me.addHandlerToControls()
            ' Setting the colour label during loading raises BackColorChanged and marks the form
            ' dirty, so the flag is cleared here after all values are loaded.
            bIsDirty = False

        Catch eApp As brinovelException
            Dim obje As New errorHandler
            With eApp
                obje.logException(eApp, .Message, .MessageParameters, .Severity)
            End With
            obje = Nothing
        Catch ex As System.Exception
            Dim obje As New errorHandler
            obje.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            obje = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Nothing is saved unless a change was made. The save catches its own errors, so the form
    ''' still closes and the parent is still flagged.
    ''' </summary>
    Private Sub frmRetailerLogo_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mbIsDirty = True Then
            bSaveRetailerLogo()
            mbIsDirty = False
            ' Requires the form to be hosted in frmMain; the main form's dirty flag tells it that
            ' settings have changed.
            CType(CType(Me.ParentForm, Object), bravaDorEditor.frmMain).bIsDirty = True
        End If
    End Sub
    Private Sub btnBrows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrows.Click
        Dim lMsgBox As MsgBoxResult

        If ofLogoImage.ShowDialog() = DialogResult.OK AndAlso ofLogoImage.FileName <> "" Then
            ' The filter can be bypassed by typing a name, so the extension is checked again here.
            If ofLogoImage.FileName.EndsWith(".jpg", StringComparison.OrdinalIgnoreCase) Or ofLogoImage.FileName.EndsWith(".bmp", StringComparison.OrdinalIgnoreCase) Or ofLogoImage.FileName.EndsWith(".png", StringComparison.OrdinalIgnoreCase) Then
                txtRetailerLogo.Text = ofLogoImage.FileName
                ' Marks the file for copying on save; the text change also sets the dirty flag.
                mbImageChanged = True
            Else
                lMsgBox = MsgBox(My.Resources.ResourceManager.GetString("msgIncorrectFileExtension"), MsgBoxStyle.Exclamation, globalVars.gsAPPLICATION_TITLE)
            End If
        End If
    End Sub
    Private Sub chkstoreLogoInMainContent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'background colour picker visible
        lblPickColor1.Visible = True

    End Sub
    Private Sub lblPickColor1_BackColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPickColor1.BackColorChanged
        mbIsDirty = True
    End Sub
    Private Sub lblPickColor1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPickColor1.Click
        SelectColor(CType(sender, Control))
    End Sub
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Clearing raises TextChanged, so the empty name is saved as the logo setting.
        txtRetailerLogo.Text = ""
        mbImageChanged = False
    End Sub
    ''' <summary>
    ''' Populate the form with the Retailer logo options
    ''' </summary>
    ''' <remarks>
    '''Retrieve the data and populate the form.
    ''' </remarks>
    Private Sub populateRetailerLogo()
        Dim objXML As xmlHelper
        Dim sValue As String
        Dim image As System.Drawing.Image
        objXML = New xmlHelper
        sValue = ""
        Try
            txtRetailerLogo.Text = ""
            'Load the Retailer logo into the main content area from the settings xml file
            objXML.bGetNodeValue(globalVars.goSettingsXML, "settings/storeLogo", sValue, xmlHelper.enumThrowException.doNotThrowException)
            txtRetailerLogo.Text = sValue
            'Show the example retailer logo image
            image = System.Drawing.Image.FromFile(globalVars.gsEditorAssetsDir & "RetailerLogoExample.jpg")
            pbLogoImage.BackgroundImage = image
            'Load the Retailer logo into the star rating bar from the settings xml file
            'If the image is selected for star rating bar :- Display the Retailer logo just before displaying any stars
            objXML.bGetNodeValue(globalVars.goSettingsXML, "settings/storeLogoOnBar", sValue, xmlHelper.enumThrowException.doNotThrowException)
            If sValue <> "" Then
                ' Convert.ToBoolean accepts "true" or "false" in any case; other text throws and
                ' skips the colour load. The box is only ever checked here, never cleared.
                If Convert.ToBoolean(sValue) = True Then
                    chkstoreLogoOnBar.Checked = True
                End If
            End If
            'Load the Retailer logo background colour
            objXML.bGetNodeValue(globalVars.goSettingsXML, "settings/storeLogoBaseColour", sValue, xmlHelper.enumThrowException.doNotThrowException)
            ' The colour is stored without the leading "#", so it is added back before parsing.
            lblPickColor1.BackColor = Drawing.ColorTranslator.FromHtml("#" & sValue)
        Catch eApp As brinovelException
            Dim obje As New errorHandler
            With eApp
                obje.logException(eApp, .Message, .MessageParameters, .Severity)
            End With
            obje = Nothing
        Catch ex As System.Exception
            Dim obje As New errorHandler
            obje.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            obje = Nothing
        End Try
    End Sub
#End Region
#Region " Save Retailer Logo"
    Private mbImageChanged As Boolean = False
    ''' <summary>
    ''' Save to the xml file
    ''' </summary>
    ''' <remarks>
    ''' If a new logo image was selected it is copied to the custom content folder.
    ''' </remarks>
    Public Sub bSaveRetailerLogo()
        Dim objXML As xmlHelper
        objXML = New xmlHelper
        Dim objXMLDoc As XmlDocument
        objXMLDoc = New XmlDocument
        Dim sValue As String
        sValue = ""
        Try
            If chkstoreLogoOnBar.Checked = True Then
                sValue = "true"
            Else
                sValue = "false"
            End If
            objXML.bSetNodeValue(goSettingsXML, "settings/storeLogoOnBar", Convert.ToString(sValue), xmlHelper.enumThrowException.doNotThrowException)
            ' Only the file name is stored; the image itself is expected in the custom content
            ' folder.
            objXML.bSetNodeValue(goSettingsXML, "settings/storeLogo", Path.GetFileName(txtRetailerLogo.Text), xmlHelper.enumThrowException.doNotThrowException)
            'Save the html colour format of the colour picker back to the xml file
            sValue = lblPickColor1.BackColor.ToArgb().ToString("x8")
            ' ToArgb formatted as "x8" gives the ARGB value as lowercase hex for any colour, so an opaque
            ' colour 0xFF336699 becomes "ff336699". Only a leading "ff" is stripped, giving
            ' "336699", the RRGGBB form that populateRetailerLogo reads back with FromHtml("#" &
            ' value).
            If sValue.StartsWith("ff") = True Then
                sValue = sValue.Substring(2)
            End If
            objXML.bSetNodeValue(globalVars.goSettingsXML, "settings/storeLogoBaseColour", Convert.ToString(sValue), xmlHelper.enumThrowException.doNotThrowException)
            If mbImageChanged = True Then
                ' An existing file with the same name in the custom content folder is overwritten.
                ' The settings above are already written when the copy runs.
                File.Copy(txtRetailerLogo.Text, globalVars.gsCustomContentDir & Path.GetFileName(txtRetailerLogo.Text), True)
                ' The flag is reset only after a successful copy, so a failed copy is tried again
                ' at the next save.
                mbImageChanged = False
            End If
        Catch eApp As brinovelException
            Dim obje As New errorHandler
            With eApp
                obje.logException(eApp, .Message, .MessageParameters, .Severity)
            End With
            obje = Nothing
        Catch ex As System.Exception
            Dim obje As New errorHandler
            obje.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            obje = Nothing
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' ColorChanged previews colours on the label while the picker is open, so the original colour
    ''' is put back if the dialog is not confirmed. Restoring it still raises BackColorChanged and
    ''' marks the form dirty.
    ''' </summary>
    Private Sub SelectColor(ByRef ctrl As Control)
        Dim pcTemp As ColorPicker.cp
        Dim colTemp As Color

        colTemp = ctrl.BackColor
        pcTemp = New ColorPicker.cp()
        pcTemp.StartPosition = FormStartPosition.CenterParent
        pcTemp.HeaderText = "Colour picker"
        pcTemp.DialogLabel = "Select background colour"
        pcTemp.RGB = ctrl.BackColor

        ' The handler is added to a new picker instance each time the picker opens.
        AddHandler pcTemp.ColorPickerChanged, AddressOf ColorChanged
        pcTemp.ShowDialog()

        If pcTemp.DialogResult = DialogResult.OK Then
            ctrl.BackColor = pcTemp.RGB
        Else
            ctrl.BackColor = colTemp
        End If
        pcTemp.Dispose()

    End Sub

    Private Sub ColorChanged(ByVal _rgb As Color, ByVal _MarkerColor As Color)
        lblPickColor1.BackColor = _rgb
        lblPickColor1.ForeColor = _MarkerColor
        lblPickColor1.Refresh()
    End Sub

End Class
