' Edits the price settings: whether a price is shown, kept in the settings XML, and the price,
' additional information and rollover texts, kept under every language in the languages XML. On
' load the form builds the shared left-hand menu, shows page content and help, fills its controls
' from the XML, and only then hooks change events, so that filling the controls does not count as
' an edit. Any later edit sets a dirty flag, and closing a dirty form writes the controls back to
' both XML documents and reports the change to the hosting main form. Errors in each step are
' logged, not rethrown.
Option Explicit On
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml
Imports System.Xml.XPath

Public Class frmPrice
    ''' <summary>
    ''' Becomes True on any user change after loading; frmPrice_FormClosing saves only when it is
    ''' set and clears it afterwards.
    ''' </summary>
    Private mbIsDirty As Boolean = False
   
    ''' <summary>
    ''' Lets other code read the flag or reset it; setting it False before closing means
    ''' frmPrice_FormClosing skips the save.
    ''' </summary>
    Public Property bIsDirty() As Boolean
        Get
            'Returns whether this form has been changed
            bIsDirty = mbIsDirty
        End Get
        Set(ByVal value As Boolean)
            'Let other people set whether our form is dirty or not
            mbIsDirty = value
        End Set
    End Property
    'Sets the form dirty flag to true
    Public Sub eventHandler(ByVal sender As Object, ByVal e As EventArgs)
        ' A brinovelException is logged with its own parameters and severity, and any other
        ' exception is logged as critical; the same pattern is used throughout the form, and
        ' caught errors are not rethrown to the caller.
        Try
            mbIsDirty = True
        Catch myException As brinovelException
            Dim myErrorHandler As New errorHandler
            myErrorHandler.logException(myException, myException.Message, myException.MessageParameters, myException.Severity)
            myErrorHandler = Nothing
        Catch myGenericException As Exception
            Dim myErrorHandler As New errorHandler
            myErrorHandler.logException(myGenericException, myGenericException.Message, errorHandler.enumErrorSeverity.critical)
            myErrorHandler = Nothing
        End Try
    End Sub
    'adds an event hander to every input control on the form other than buttons
    Public Sub addHandlerToControls()

        Try
            ' Only direct children of the form are scanned, so inputs placed inside a panel or
            ' group box get no handler.
            For Each item In Me.Controls

                ' The exact type is compared, so a control derived from any listed type is
                ' skipped, and a control matches at most one check; calling this method twice
                ' attaches the handler twice, which only sets the flag again.
                If item.GetType Is GetType(System.Windows.Forms.TextBox) Then
                    Dim ctrlTextBox = CType(item, System.Windows.Forms.TextBox)
                    AddHandler ctrlTextBox.TextChanged, AddressOf eventHandler
                End If

                If item.GetType Is GetType(System.Windows.Forms.CheckBox) Then
                    Dim ctrlCheckBox = CType(item, System.Windows.Forms.CheckBox)
                    AddHandler ctrlCheckBox.CheckedChanged, AddressOf eventHandler
                End If

                If item.GetType Is GetType(System.Windows.Forms.ComboBox) Then
                    Dim ctrlComboBox = CType(item, System.Windows.Forms.ComboBox)
                    AddHandler ctrlComboBox.SelectedIndexChanged, AddressOf eventHandler
                End If

                If item.GetType Is GetType(System.Windows.Forms.ListBox) Then
                    Dim ctrlListBox = CType(item, System.Windows.Forms.ListBox)
                    AddHandler ctrlListBox.SelectedIndexChanged, AddressOf eventHandler
                End If

                If item.GetType Is GetType(System.Windows.Forms.RadioButton) Then
                    Dim ctrlRadioButton = CType(item, System.Windows.Forms.RadioButton)
                    AddHandler ctrlRadioButton.CheckedChanged, AddressOf eventHandler
                End If

            Next
        Catch myException As brinovelException
            Dim myErrorHandler As New errorHandler
            myErrorHandler.logException(myException, myException.Message, myException.MessageParameters, myException.Severity)
            myErrorHandler = Nothing
        Catch myGenericException As Exception
            Dim myErrorHandler As New errorHandler
            myErrorHandler.logException(myGenericException, myGenericException.Message, errorHandler.enumErrorSeverity.critical)
            myErrorHandler = Nothing
        End Try

    End Sub
    Private Sub frmPrice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim moMenu As New MenuStrip
        Try

            Me.Text = My.Resources.frmPrice_title

            'menu
            commonFunctions.bInitialiseLeftHandMenu(moMenu)
            ' Highlights this form's own entry in the shared menu; if the menu has no item keyed
            ' frmPrice this line throws, the error is logged as critical, and the rest of loading
            ' is skipped.
            moMenu.Items("frmPrice").BackColor = SystemColors.Control
            Me.MainMenuStrip = moMenu
            Me.Controls.Add(moMenu)

            'Load content and help
            Me.wbContent.DocumentText = commonFunctions.sGetPageContent("contentPrice.html")
            ' The path is a plain concatenation, so the assets directory must already end with a
            ' separator.
            Me.hlpHelpProvider.HelpNamespace = (globalVars.gsEditorAssetsDir & "helpPrice.html")

            'populate form and add event handlers to controls
            populateForm()
            ' Must run after populateForm, because attaching earlier would let the programmatic
            ' loading of values raise the change events and mark the form dirty before the user
            ' edits anything.
            addHandlerToControls()

        Catch myException As brinovelException
            Dim myErrorHandler As New errorHandler
            myErrorHandler.logException(myException, myException.Message, myException.MessageParameters, myException.Severity)
            myErrorHandler = Nothing
        Catch myGenericException As Exception
            Dim myErrorHandler As New errorHandler
            myErrorHandler.logException(myGenericException, myGenericException.Message, errorHandler.enumErrorSeverity.critical)
            myErrorHandler = Nothing
        End Try
    End Sub
    Private Sub frmPrice_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' A clean form closes without writing; after a save the flag is cleared and the main form
        ' is marked dirty so that it knows of the change.
        If mbIsDirty = True Then
            bSavePrice()
            mbIsDirty = False
            ' Requires this form to be hosted in an frmMain; otherwise this line throws, and this
            ' handler has no Try block.
            CType(Me.ParentForm, frmMain).bIsDirty = True
        End If

    End Sub
    Private Sub frmPrice_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        'release the example image and its file
        If Me.pbPriceImage.BackgroundImage IsNot Nothing Then
            Me.pbPriceImage.BackgroundImage.Dispose()
            Me.pbPriceImage.BackgroundImage = Nothing
        End If
    End Sub
    Private Sub populateForm()

        Dim oXMLHelper As New xmlHelper
        Dim sNodeValue As String = ""

        Try

            'set the example image
            Me.pbPriceImage.BackgroundImage = System.Drawing.Image.FromFile(globalVars.gsEditorAssetsDir & "PriceExample.jpg")

            'first set whether we should show price or not
            oXMLHelper.bGetNodeValue(globalVars.goSettingsXML, "settings/showPrice", sNodeValue, xmlHelper.enumThrowException.doNotThrowException)

            ' The comparison is exact and case-sensitive: only the text true checks the box, so
            ' True or any other text leaves it unchecked.
            If sNodeValue = "true" Then
                chkShowPrice.Checked = True
            Else
                chkShowPrice.Checked = False
            End If

            'now get the content for price.    Note that each node should have the same stuff.
            oXMLHelper.bGetNodeValue(globalVars.goLanguagesXML, "languages/language/price/price", sNodeValue, xmlHelper.enumThrowException.doNotThrowException)
            ' A single read is enough because bSavePrice writes the same three texts into every
            ' language's price node.
            txtPrice.Text = sNodeValue

            oXMLHelper.bGetNodeValue(globalVars.goLanguagesXML, "languages/language/price/additional", sNodeValue, xmlHelper.enumThrowException.doNotThrowException)
            txtAdditionalPriceInfo.Text = sNodeValue

            oXMLHelper.bGetNodeValue(globalVars.goLanguagesXML, "languages/language/price/rollover", sNodeValue, xmlHelper.enumThrowException.doNotThrowException)
            txtRolloverExplanation.Text = sNodeValue

        Catch myException As brinovelException
            Dim myErrorHandler As New errorHandler
            myErrorHandler.logException(myException, myException.Message, myException.MessageParameters, myException.Severity)
            myErrorHandler = Nothing
        Catch myGenericException As Exception
            Dim myErrorHandler As New errorHandler
            myErrorHandler.logException(myGenericException, myGenericException.Message, errorHandler.enumErrorSeverity.critical)
            myErrorHandler = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Writes the checkbox to settings/showPrice as the text true or false, then copies the three
    ''' text boxes into the price, additional and rollover children of each language's price node;
    ''' with three languages that makes nine writes. Returns True when all writes finish; if an
    ''' exception is caught and logged, no value is assigned and the function returns the default
    ''' False.
    ''' </summary>
    Public Function bSavePrice() As Boolean
        Dim oXMLHelper As New xmlHelper

        Dim oXMLDoc As New XmlDocument
        Dim oNode As XmlNode
        Dim oNodeList As XmlNodeList

        Dim sTempValue = ""	 'stores temporary node value

        Try

            'first save whether we should show price or not
            If chkShowPrice.Checked Then
                sTempValue = "true"
            Else
                sTempValue = "false"
            End If

            oXMLHelper.bSetNodeValue(globalVars.goSettingsXML, "settings/showPrice", sTempValue, xmlHelper.enumThrowException.doNotThrowException)

            'now save the content
            oNodeList = globalVars.goLanguagesXML.SelectNodes("languages/language/price")
            ' If the languages document has no price nodes, the loop does nothing and the method
            ' still returns True.
            For Each oNode In oNodeList
                oXMLHelper.bSetNodeValue(oNode, "price", Me.txtPrice.Text, xmlHelper.enumThrowException.doNotThrowException)
                oXMLHelper.bSetNodeValue(oNode, "additional", Me.txtAdditionalPriceInfo.Text, xmlHelper.enumThrowException.doNotThrowException)
                oXMLHelper.bSetNodeValue(oNode, "rollover", Me.txtRolloverExplanation.Text, xmlHelper.enumThrowException.doNotThrowException)
            Next

            Return True

        Catch myException As brinovelException
            Dim myErrorHandler As New errorHandler
            myErrorHandler.logException(myException, myException.Message, myException.MessageParameters, myException.Severity)
            myErrorHandler = Nothing
        Catch myGenericException As Exception
            Dim myErrorHandler As New errorHandler
            myErrorHandler.logException(myGenericException, myGenericException.Message, errorHandler.enumErrorSeverity.critical)
            myErrorHandler = Nothing
        End Try

    End Function

    Private Sub btnEditLanguagesDisclaimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the language editor for the price disclaimer as a modal dialog, so this form waits
        ' until it is closed.
        Dim oFrmLanguage As New frmLanguage(frmLanguage.enumLanguageType.price_disclaimer, "")
        oFrmLanguage.ShowDialog()
    End Sub
End Class
