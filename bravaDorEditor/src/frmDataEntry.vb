Option Explicit On

Imports System.Xml
Public Class frmDataEntry
    ''' <summary>
    ''' This flag is only ever set to True on this form, by the control handlers and by opening a
    ''' manual item for editing.
    ''' </summary>
    Private mbIsDirty As Boolean = False
    Public Property bIsDirty() As Boolean
        Set(ByVal Value As Boolean)
            mbIsDirty = Value
        End Set
        Get
            bIsDirty = mbIsDirty
        End Get
    End Property
    '****************************************************************************************************************
    '  NAME : eventHandler                                                                                          *
    '****************************************************************************************************************
    '
    'DESCRIPTION:
    'This subroutine handles the event when generic controls are changed.
    '
    'PARAMETERS:
    ' ByVal sender As System.Object, IN - the control that triggered the change event
    ' ByVal e As System.EventArgs      IN - the event parameters
    '
    'RETURN VALUE:
    'None
    '****************************************************************************************************************
    '
    Public Sub eventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any change to a hooked control marks the form as having unsaved changes.
        Try
            mbIsDirty = True
        Catch objcirrusEx As brinovelException
            Dim objErr As New errorHandler
            objErr.logException(objcirrusEx, objcirrusEx.Message, objcirrusEx.MessageParameters, objcirrusEx.Severity)
            objErr = Nothing
        Catch objEx As Exception
            Dim objErr As New errorHandler
            objErr.logException(objEx, objEx.Message, errorHandler.enumErrorSeverity.critical)
            objErr = Nothing
        End Try
    End Sub
    '****************************************************************************************************************
    '  NAME : addHandlerToControls                                                                                  *
    '****************************************************************************************************************
    '
    'DESCRIPTION:
    'This subroutine adds the event handler to the controls on the form.
    '
    'PARAMETERS:
    ' None
    '
    'RETURN VALUE:
    'None
    '****************************************************************************************************************
    '
    Public Sub addHandlerToControls()
        Try
            Dim objControl As Object

            For Each objControl In Me.Controls

                ' The check is on the exact type, so controls derived from TextBox, CheckBox and
                ' the rest are not hooked, and only controls placed directly on the form are
                ' visited, not those inside containers.
                If objControl.GetType Is GetType(TextBox) Then
                    Dim objTextBox As TextBox = CType(objControl, TextBox)
                    AddHandler objTextBox.TextChanged, AddressOf eventHandler
                End If

                If objControl.GetType Is GetType(CheckBox) Then
                    Dim objCheckBox As CheckBox = CType(objControl, CheckBox)
                    AddHandler objCheckBox.CheckedChanged, AddressOf eventHandler
                End If

                If objControl.GetType Is GetType(ComboBox) Then
                    Dim objComboBox As ComboBox = CType(objControl, ComboBox)
                    AddHandler objComboBox.SelectedIndexChanged, AddressOf eventHandler
                End If

                If objControl.GetType Is GetType(ListBox) Then
                    Dim objListBox As ListBox = CType(objControl, ListBox)
                    AddHandler objListBox.SelectedIndexChanged, AddressOf eventHandler
                End If

                If objControl.GetType Is GetType(RadioButton) Then
                    Dim objRadioButton As RadioButton = CType(objControl, RadioButton)
                    AddHandler objRadioButton.CheckedChanged, AddressOf eventHandler
                End If

                ' Buttons count as changes too, so pressing Update data file or Clear marks the
                ' form dirty.
                If objControl.GetType Is GetType(Button) Then
                    Dim objButton As Button = CType(objControl, Button)
                    AddHandler objButton.Click, AddressOf eventHandler
                End If

            Next
        Catch objcirrusEx As brinovelException
            Dim objErr As New errorHandler
            objErr.logException(objcirrusEx, objcirrusEx.Message, objcirrusEx.MessageParameters, objcirrusEx.Severity)
            objErr = Nothing
        Catch objEx As Exception
            Dim objErr As New errorHandler
            objErr.logException(objEx, objEx.Message, errorHandler.enumErrorSeverity.critical)
            objErr = Nothing
        End Try
    End Sub
    '****************************************************************************************************************
    '  NAME : frmDataEntry_Load                                                                                       *
    '****************************************************************************************************************
    '
    'DESCRIPTION:
    '
    'PARAMETERS:
    '
    'RETURN VALUE:
    'None
    '****************************************************************************************************************
    '
    Private Sub frmDataEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim MenuStripLHExplorer As New MenuStrip()
        Try
            'Set title
            Me.Text = My.Resources.frmDataEntry_title

            commonFunctions.bInitialiseLeftHandMenu(MenuStripLHExplorer)
            ' The menu must contain an item keyed "frmDataEntry"; if it does not, the exception
            ' skips the content page, help, product load and handler setup that follow.
            MenuStripLHExplorer.Items("frmDataEntry").BackColor = SystemColors.Control
            Me.MainMenuStrip = MenuStripLHExplorer
            Me.Controls.Add(MenuStripLHExplorer)

            'Content document
            Me.wbContent.DocumentText = commonFunctions.sGetPageContent("contentDataEntry.html")

            'Help Provider setup
            hlpHelpProvider.HelpNamespace = globalVars.gsEditorAssetsDir & "helpDataEntry.html"

            'Load the default product
            Call bLoadProduct()

            'Add generic event handlers to the controls on this form
            Call addHandlerToControls()

        Catch objcirrusEx As brinovelException
            Dim objErr As New errorHandler
            objErr.logException(objcirrusEx, objcirrusEx.Message, objcirrusEx.MessageParameters, objcirrusEx.Severity)
            objErr = Nothing
        Catch objEx As Exception
            Dim objErr As New errorHandler
            objErr.logException(objEx, objEx.Message, errorHandler.enumErrorSeverity.critical)
            objErr = Nothing
        End Try
    End Sub
    '****************************************************************************************************************
    '  NAME : btnLoadData_Click                                                                                     *
    '****************************************************************************************************************
    '
    'DESCRIPTION:
    'This loads a new product from the product data file, using the SKu code entered by the user.
    '
    'PARAMETERS:
    '
    'RETURN VALUE:
    'None
    '****************************************************************************************************************
    '
    Private Sub btnLoadData_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles btnLoadData.Click
        Call bLoadProduct()
    End Sub
    '****************************************************************************************************************
    '  NAME : dgDataEntry_CellClick                                                                                 *
    '****************************************************************************************************************
    '
    'DESCRIPTION:
    'Opens for editing the selected BIOS item.
    '
    'PARAMETERS:
    ' ByVal sender As System.Object        IN - the object raising the event
    ' ByVal e As DataGridViewCellEventArgs IN - the event parameters
    '
    'RETURN VALUE:
    'None
    '****************************************************************************************************************
    '
    Private Sub dgDataEntry_CellClick(ByVal sender As System.Object, ByVal e As DataGridViewCellEventArgs) Handles dgDataEntry.CellClick
        Dim sBIOSItem As String
        Dim sBIOSType As String
        Dim sBIOSData As String

        'If the user didn;t click on a heading, then
        If (Not (e.ColumnIndex()) = -1) And _
                (Not (e.RowIndex()) = -1) Then
            'Get the type of the selected BIOS item
            sBIOSType = dgDataEntry.Item(1, e.RowIndex()).Value.ToString()

            'Only manual entry items are editable, so check that here
            If sBIOSType <> "manual" Then
                MsgBox(My.Resources.msgOnlyManualEntryItemsCanBeEdited, _
                                                    MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, _
                                                    globalVars.gsAPPLICATION_TITLE)
                Exit Sub
            End If

            'Set the dirty flag
            bIsDirty = True

            'Get the name of the selected item
            sBIOSItem = CStr(dgDataEntry.Item(0, e.RowIndex()).Value.ToString())
            'Get the data of the selected item
            sBIOSData = CStr(dgDataEntry.Item(2, e.RowIndex()).Value.ToString())

            'Load the frmEditDataEntry form and display it to the user
            Dim frmEdit As frmEditDataEntry = New frmEditDataEntry(Me, sBIOSItem, sBIOSData)
            frmEdit.ShowDialog()


        End If
    End Sub
    '****************************************************************************************************************
    '  NAME : btnClear_Click                                                                                        *
    '****************************************************************************************************************
    '
    'DESCRIPTION:
    'This subroutine resets the default product, by clearing the saved SKU code.
    '
    'PARAMETERS:
    ' ByVal sender As System.Object, IN - the cnotrol triggering the action
    ' ByVal e As System.EventArgs    IN - the events raised by this action
    '
    'RETURN VALUE:
    'None
    '****************************************************************************************************************
    '
    Private Sub btnClear_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles btnClear.Click
        ' Setting the text raises TextChanged and marks the form dirty. With the box empty,
        ' bLoadProduct skips the product lookup and leaves settings/productCode as it is, so the
        ' grid shows only manual entry items.
        Me.txtSKUCode.Text = ""
        Call bLoadProduct()
    End Sub
    '****************************************************************************************************************
    '  NAME : bLoadProduct                                                                                          *
    '****************************************************************************************************************
    '
    'DESCRIPTION:
    'This function loads product data from the product data file, using the SKU code entered by the user, and displays
    'this on the form. Then, it loads manual entry BIOS settings and displays them for editing.
    '
    'PARAMETERS:
    ' None
    '
    'RETURN VALUE:
    'Boolean
    '****************************************************************************************************************
    '   
    Public Function bLoadProduct() As Boolean
        ' The function never assigns a return value, so it always returns False and errors are
        ' only logged.
        Try
            Dim objXmlHelper = New xmlHelper
            Dim objNode As XmlNode
            Dim objProductNode As XmlNode
            Dim objNodes As XmlNodeList

            Dim sName As String = ""
            Dim sData As String = ""
            Dim sType As String = ""

            Dim sCellData() As String

            'Clear the datagrid and setup the headings
            Me.dgDataEntry.Rows.Clear()
            With Me.dgDataEntry
                ' The columns are rebuilt on every load. The widths 238 + 160 + 160 = 558 fit
                ' inside the 602-pixel grid.
                .ColumnCount = 3
                .Columns(0).HeaderText = "Attribute"
                .Columns(0).Width = 238
                .Columns(1).HeaderText = "Type"
                .Columns(1).Width = 160
                .Columns(2).HeaderText = "Value"
                .Columns(2).Width = 160
            End With

            'If the SKU code textbox is not blank, then load the product using the entered SKU code
            If Me.txtSKUCode.Text <> "" Then
                ' This matches the product whose SKU child text equals the entered code exactly,
                ' and uses the first match only.
                objProductNode = globalVars.goProductDataXML. _
                                    SelectSingleNode("productData/product[SKU='" & Me.txtSKUCode.Text & "']")

                ' When no product matches, the saved product code is left unchanged and the manual
                ' entry items below are still listed.
                If Not objProductNode Is Nothing Then
                    'Save this as the current product code
                    objXmlHelper.bSetNodeValue(globalVars.goSettingsXML, _
                                                     "settings/productCode", _
                                                     Me.txtSKUCode.Text, _
                                                     xmlHelper.enumThrowException.doNotThrowException)

                    'Now load the product data into the datagrid as lookup items
                    For Each objNode In objProductNode.ChildNodes
                        sName = objNode.Name
                        sData = objNode.InnerText

                        sCellData = New String() {sName, "lookup", sData}
                        Me.dgDataEntry.Rows.Add(sCellData)
                    Next
                Else
                    MsgBox(My.Resources.msgSKUCodeCannotBeFound, _
                                       MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, _
                                       globalVars.gsAPPLICATION_TITLE)
                End If
            End If

            'Now load any manual entry BIOS settings the user has 
            'entered for the current product, out of the settings file
            objNodes = globalVars.goSettingsXML. _
                            SelectNodes("settings/customBiosItems/item[type='manual']")

            'Loop through all the manual entry settings and display them 
            'in the datagrid for editing
            For Each objNode In objNodes
                'Get the node details
                objXmlHelper.bGetNodeValue(objNode, _
                                           "name", _
                                           sName, _
                                           xmlHelper.enumThrowException.doNotThrowException)

                ' The value comes from a different list, manualEntryBiosItems, matched on the name
                ' read from customBiosItems.
                objXmlHelper.bGetNodeValue(globalVars.goSettingsXML, _
                                           "settings/manualEntryBiosItems/item[name='" & sName & "']/data", _
                                           sData, _
                                           xmlHelper.enumThrowException.doNotThrowException)

                sCellData = New String() {sName, "manual", sData}
                Me.dgDataEntry.Rows.Add(sCellData)
            Next

        Catch objcirrusEx As brinovelException
            Dim objErr As New errorHandler
            objErr.logException(objcirrusEx, objcirrusEx.Message, objcirrusEx.MessageParameters, objcirrusEx.Severity)
            objErr = Nothing
        Catch objEx As Exception
            Dim objErr As New errorHandler
            objErr.logException(objEx, objEx.Message, errorHandler.enumErrorSeverity.critical)
            objErr = Nothing
        End Try
    End Function
End Class
