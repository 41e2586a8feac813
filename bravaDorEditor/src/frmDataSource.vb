' Lets the user pick a comma-separated data file, match each lookup-type custom item from the
' settings XML to one of the file's columns, and write the file out as product data XML. Loading
' the form sets up the two-column grid and hooks change events so that bIsDirty reflects edits.
' Browse fills the grid from the file's header line. OK then rereads the same file through
' OpenDataSource.FileName, builds the XML, saves it and loads it into goProductDataXML. The worker
' procedures catch their exceptions and pass them to errorHandler instead of rethrowing, so
' callers only see their return values.
Imports System.Xml


Public Class frmDataSource


#Region "Properties"

#Region "mbIsDirty property"
    'mbIsDirty property
    Private mbIsDirty As Boolean = False
    'bIsDirty public property
    Public Property bIsDirty() As Boolean
        Get
            Return mbIsDirty
        End Get
        Set(ByVal value As Boolean)
            mbIsDirty = value
        End Set
    End Property
#End Region


#End Region

#Region "collectValues"


    '*****************************************************************************************************
    'Procedure:     eventHandler
    'Type:          Event handler
    'Purpose:       If a control has been changed mbIsDirty is set to TRUE
    'Inputs:        sender, eventArgs e
    'Outputs:       
    ''*****************************************************************************************************
    Public Sub eventHandler(ByVal sender As Object, _
                               ByVal e As EventArgs)
        ' Every control event wired in addHandlerToControls shares this handler, and sender and e
        ' are ignored, so any change to any hooked control marks the form dirty.
        Try

            mbIsDirty = True

            'got to an error
        Catch myEx As brinovelException
            Dim errHand As New errorHandler
            errHand.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            errHand = Nothing
        Catch ex As Exception
            Dim errHand As New errorHandler
            errHand.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errHand = Nothing
        End Try
    End Sub

    '*****************************************************************************************************
    'Procedure:     addHandlerToControls
    'Type:          Procedure
    'Purpose:       Adds eventhandlers to controls to detect changes
    'Inputs:        
    'Outputs:       
    ''*****************************************************************************************************
    Public Sub addHandlerToControls()
        Dim ctl As Object
        Dim txtControl As TextBox
        Dim chkControl As CheckBox
        Dim cboControl As ComboBox
        Dim lstControl As ListBox
        Dim rdoControl As RadioButton

        Try
            ' Only the form's direct children are visited, so controls nested inside containers
            ' such as panels or group boxes get no handler.
            For Each ctl In Me.Controls
                'determine what type of control and add appropriate event
                If ctl.GetType Is GetType(System.Windows.Forms.TextBox) Then
                    txtControl = ctl
                    AddHandler txtControl.TextChanged, AddressOf eventHandler
                End If

                If ctl.GetType Is GetType(System.Windows.Forms.CheckBox) Then
                    chkControl = ctl
                    AddHandler chkControl.CheckedChanged, AddressOf eventHandler
                End If

                If ctl.GetType Is GetType(System.Windows.Forms.ComboBox) Then
                    cboControl = ctl
                    AddHandler cboControl.SelectedIndexChanged, AddressOf eventHandler
                End If

                If ctl.GetType Is GetType(System.Windows.Forms.ListBox) Then
                    lstControl = ctl
                    AddHandler lstControl.SelectedIndexChanged, AddressOf eventHandler
                End If

                If ctl.GetType Is GetType(System.Windows.Forms.RadioButton) Then
                    rdoControl = ctl
                    AddHandler rdoControl.CheckedChanged, AddressOf eventHandler
                End If
            Next
            'got to an error
        Catch myEx As brinovelException
            Dim errHand As New errorHandler
            errHand.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            errHand = Nothing
        Catch ex As Exception
            Dim errHand As New errorHandler
            errHand.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errHand = Nothing
        End Try
    End Sub
#End Region


 

    Private Sub frmDataSource_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim MainMenu1 As MenuStrip = New MenuStrip()

        Try

            Me.Text = My.Resources.frmDataSource_title

            With dgDataSource
                'initialize datagrid
                .Columns.Add("factTagField", "Fact tag field")
                .Columns.Add("dataSourceColumn", "Data source column")
                .Columns(0).Width = 200
                .Columns(0).ReadOnly = True
                .Columns(1).Width = 200

            End With

            'add event handlers to controls to detect if form changed
            addHandlerToControls()

            'got to an error
        Catch myEx As brinovelException
            Dim errHand As New errorHandler
            errHand.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            errHand = Nothing
        Catch ex As Exception
            Dim errHand As New errorHandler
            errHand.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errHand = Nothing
        End Try

    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If OpenDataSource.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        ' On cancel the grid and its mappings are left as they are.
        If (OpenDataSource.FileName <> "") Then
            ' The path that is used stays in OpenDataSource.FileName, which ShowDataGridView and
            ' bGenerateProductDataXml both read again; txtDataSource only shows it, so typing in
            ' the box does not change which file is read.
            txtDataSource.Text = OpenDataSource.FileName
            ShowDataGridView()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The form closes only on success. When a mapping is blank, bGenerateProductDataXml shows
        ' its own warning and returns False, so the failure message follows it and the form stays
        ' open for the mapping to be completed.
        If bGenerateProductDataXml() Then
            MsgBox(My.Resources.msgProductDataFileCreatedSuccessfully, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, gsAPPLICATION_TITLE)
            Me.Close()
        Else
            MsgBox(My.Resources.msgProductDataFileCouldNotBeCreated, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, gsAPPLICATION_TITLE)
        End If
    End Sub

    Private Sub ShowDataGridView()
        Dim oXmlHelper As New xmlHelper
        Dim sReaderTitle() As String
        Dim sReaderLine As String
        Dim iCount As Integer
        Dim iNextColumn As Integer
        Dim sLookupName As String
        Dim oXmlNodeList As System.Xml.XmlNodeList
        Dim oXmlNode As System.Xml.XmlNode
        Dim oReader As System.IO.StreamReader = Nothing

        sLookupName = ""
        iNextColumn = 0
        sReaderLine = ""

        Try

            'first clear datagridview
            dgDataSource.Rows.Clear()

            'read headings from csv file
            oReader = New System.IO.StreamReader(OpenDataSource.FileName)
            ' Only the header line is read, and it is split on every comma with no quote handling:
            ' "SKU,Name,Price" gives {"SKU","Name","Price"}. An empty file makes ReadLine return
            ' Nothing, so Split throws, the error is logged and the grid stays empty.
            sReaderLine = oReader.ReadLine()
            sReaderTitle = sReaderLine.Split(Convert.ToChar(","))
            oReader.Close()

            'get nodes from xml file
            oXmlNodeList = goSettingsXML.SelectNodes("settings/customBiosItems/item[type='lookup']/name")

            For Each oXmlNode In oXmlNodeList

                'get text
                oXmlHelper.bGetNodeValue(oXmlNode, "", sLookupName, xmlHelper.enumThrowException.doNotThrowException)

                'omit any blank lines
                If sLookupName <> "" Then
                    Dim oRow As New DataGridViewRow
                    Dim oCellApplicationFieldTagField As DataGridViewCell = New DataGridViewTextBoxCell
                    Dim oCellDataSourceColumn As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
                    'populate fact tag field combobox
                    With oCellDataSourceColumn
                        ' The loop starts at index 1, so the first header column, which
                        ' bGenerateProductDataXml writes as the SKU, is never offered: with
                        ' "SKU,Name,Price" the choices are Name and Price. A one-column file gives
                        ' empty combo boxes.
                        For iNextColumn = 1 To sReaderTitle.Length - 1
                            .Items.Add(sReaderTitle(iNextColumn))
                        Next

                    End With

                    With dgDataSource
                        oCellApplicationFieldTagField.Value = sLookupName
                        oRow.Cells.Add(oCellApplicationFieldTagField)
                        oRow.Cells.Add(oCellDataSourceColumn)
                        .Rows.Add(oRow)
                    End With
                End If
            Next
            dgDataSource.Refresh()

            'got to an error
        Catch myEx As brinovelException
            Dim errHand As New errorHandler
            errHand.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            errHand = Nothing
        Catch ex As Exception
            Dim errHand As New errorHandler
            errHand.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errHand = Nothing
        Finally
            ' Also covers the case where ReadLine or Split throws before the explicit Close;
            ' closing a StreamReader that is already closed does not throw.
            If oReader IsNot Nothing Then oReader.Close()
        End Try
    End Sub

    Private Function bGenerateProductDataXml() As Boolean
        Dim oRow As New DataGridViewRow
        Dim oProductDataXml As New Xml.XmlDocument
        Dim sReaderTitle() As String
        Dim sReaderLine As String
        Dim sProductData As String = ""
        Dim iDataGridViewRowCount As Integer = 0
        Dim iCount As Integer = 0
        Dim bFirstItem As Boolean = True
        Dim sColumnTitle As String
        Dim oReader As System.IO.StreamReader = Nothing

        Try

            ' Starts as False so that every path caught below returns False.
            bGenerateProductDataXml = False

            oReader = New System.IO.StreamReader(OpenDataSource.FileName)
            sReaderLine = oReader.ReadLine()
            ' Uses the same plain comma split as ShowDataGridView, so the names chosen in the
            ' combo boxes match entries in sReaderTitle exactly.
            sReaderTitle = sReaderLine.Split(Convert.ToChar(","))

            ' The document is built as a string and only parsed at the end. Element names come
            ' unescaped from grid column 0, so a lookup name that is not a valid XML name makes
            ' LoadXml throw, and the function returns False.
            sProductData = "<productData>"

            'read each line of the datasource
            While oReader.Peek() <> -1
                sReaderLine = oReader.ReadLine()
                ' A data line with fewer fields than the index looked up below raises an
                ' out-of-range exception, which is caught and makes the function return False.
                Dim pSReaderLineArray() As String = sReaderLine.Split(Convert.ToChar(","))
                sProductData &= "<product>"
                iDataGridViewRowCount = 0

                'loop through datagridview combo boxes
                For Each oRow In dgDataSource.Rows

                    'check if combobox has a value, if not then exit function
                    If oRow.Cells(1).Value Is Nothing Then
                        'not all combo boxes are filled in
                        MsgBox(My.Resources.msgAllFactTagFieldsMustContainAValue, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, gsAPPLICATION_TITLE)
                        bGenerateProductDataXml = False
                        Exit Function
                    End If

                    ' Linear search of the header for the chosen column name; iCount ends as its
                    ' index. For header "SKU,Name,Price" and choice "Price", iCount is 2 and field
                    ' 2 of the line is written.
                    iCount = 0

                    'loop through datasource fields
                    For Each sColumnTitle In sReaderTitle


                        'need to set SKU field first - I assume the first column of the datasource is the SKU
                        If iCount = 0 And bFirstItem = True Then
                            ' Escape turns <, >, &, quotes and apostrophes into entities, so field
                            ' values cannot break the markup; the element names are not escaped.
                            sProductData &= "<SKU>" & System.Security.SecurityElement.Escape(pSReaderLineArray(iCount)) & "</SKU>"
                            'set first item to false
                            bFirstItem = False

                        End If
                        If sColumnTitle = oRow.Cells(1).Value.ToString Then

                            'then I find a match!
                            Exit For
                        Else
                            iCount += 1
                        End If
                    Next sColumnTitle
                    ' Writes one element per grid row: the lookup name is the tag and the value is
                    ' the field at the matched index.
                    sProductData &= "<" & oRow.Cells(0).Value.ToString & ">" & System.Security.SecurityElement.Escape(pSReaderLineArray(iCount)) & "</" & oRow.Cells(0).Value.ToString & ">"

                    iDataGridViewRowCount += 1

                Next oRow
                'reset flag that lets program know it's the first item on a line
                sProductData &= "</product>"
                bFirstItem = True
            End While

            sProductData &= "</productData>"

            oReader.Close()
            ' Parsing before saving means malformed content throws here and no file is written.
            oProductDataXml.LoadXml(sProductData)

            ' Saved to the project's Xml folder, as bSaveProject does: at store level the live
            ' Assets folder, otherwise the project's own (absolute) folder.
            If giSecurityLevel = enumSecurityLevel.store Then
                oProductDataXml.Save(gsLivePath & gsProjectDir & "\Xml\productData.xml")
            Else
                oProductDataXml.Save(gsProjectDir & "\Xml\productData.xml")
            End If
            ' The in-memory global is reloaded from the same string only after the save has
            ' succeeded, so a failed save keeps the product data that was loaded before.
            goProductDataXML.LoadXml(sProductData)
            bGenerateProductDataXml = True


            'got to an error
        Catch myEx As brinovelException
            Dim errHand As New errorHandler
            errHand.logException(myEx, myEx.Message, myEx.MessageParameters, myEx.Severity)
            errHand = Nothing
        Catch ex As Exception
            Dim errHand As New errorHandler
            errHand.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            errHand = Nothing
        Finally
            If oReader IsNot Nothing Then oReader.Close()
        End Try
    End Function


End Class
