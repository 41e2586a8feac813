''' <summary>
''' Edits one translatable text of one item across every language in goLanguagesXML. miLanguageType
''' picks which element is read and written, and the search values pick the item.
''' </summary>
Public Class frmLanguage
    'some code idea's can be extracted from http://edndoc.esri.com/arcobjects/9.0/NET/edaa984f-c97c-45c2-8c18-1bbb50ccc21b.htm

    Private miLanguageType As enumLanguageType
    ''' <summary>
    ''' Name of the item the text belongs to. It is placed inside a single-quoted XPath literal, so
    ''' it must not contain an apostrophe, or the expression cannot be parsed and the error is only
    ''' logged.
    ''' </summary>
    Private msSearchValue As String = ""
    ''' <summary>
    ''' Used only by customText_message, where it picks the message by its id attribute. The
    ''' two-argument constructor leaves it at its initial value.
    ''' </summary>
    Private msSearchValue1 As String = ""

    ''' <summary>
    ''' The same value drives both populateGrid and bSaveGrid, so a type must have a matching Case
    ''' in each. A value with no Case adds no rows, and bSaveGrid then returns True without writing
    ''' anything.
    ''' </summary>
    Public Enum enumLanguageType
        customContent_displayName = 1
        customContent_disclaimer = 2
        price_disclaimer = 3
        customText_message = 4
        externalModule_displayName = 5
        factTag_displayName = 6
        factTag_explanation = 7
    End Enum

    'consturctor for all situations that dont involve a Message
    Public Sub New(ByVal iLanguageType As enumLanguageType, ByVal sSearchValue As String)
        'The InitializeComponent() call is required for Windows Forms designer support.
        'InitializeComponent() is necessary to allow adding components to forms created i
        'earlier versions of Visual Basic.NET (Beta 2 and before)
        InitializeComponent()

        'Add any initialization after theInitializeComponent() call.
        'set language type
        miLanguageType = iLanguageType

        'set searchvalue
        msSearchValue = sSearchValue

    End Sub

    'constructor for situations involving a Message
    Public Sub New(ByVal iLanguageType As enumLanguageType, ByVal sSearchValue As String, ByVal sSearchValue1 As String)
        'The InitializeComponent() call is required for Windows Forms designer support.
        'InitializeComponent() is necessary to allow adding components to forms created i
        'earlier versions of Visual Basic.NET (Beta 2 and before)
        InitializeComponent()

        'Add any initialization after theInitializeComponent() call.
        'set language type
        miLanguageType = iLanguageType

        'set searchvalue
        msSearchValue = sSearchValue

        'set searchvalue 1
        msSearchValue1 = sSearchValue1
    End Sub

    ''' <summary>
    ''' populateGrid catches and logs its own errors, so these handlers only see failures from
    ''' setting the title.
    ''' </summary>
    Private Sub frmLanguage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oErrorHandler As errorHandler
        Try
            'set form title
            Me.Text = My.Resources.frmLanguage_title

            'populate grid 
            populateGrid()

        Catch exException As brinovelException
            ' A brinovelException is logged with its own message parameters and severity. Any other
            ' exception is logged as critical.
            oErrorHandler = New errorHandler()
            oErrorHandler.logException(exException, exException.Message, exException.MessageParameters, exException.Severity)
            oErrorHandler = Nothing
        Catch oException As Exception
            oErrorHandler = New errorHandler()
            oErrorHandler.logException(oException, oException.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Edits live only in the grid's DataSet until bSaveGrid copies them into goLanguagesXML, so
    ''' closing here discards them.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' On success the form closes. On failure the message is shown and the form stays open so the
    ''' user can try again.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim oErrorHandler As errorHandler
        Try
            'save changes in the grid
            If bSaveGrid() Then
                'close any forms that are dependant on the submitted form
                bCloseDependantForms(enumCloseDependantForms.other)
                MsgBox(My.Resources.msgLanguageSavedSuccesfully, MsgBoxStyle.Information, gsAPPLICATION_TITLE)
                'close the updateform
                Me.Close()
            Else
                MsgBox(My.Resources.msgLanguageSaveFailed, MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                ' This throw is caught by the handler just below, so it only serves to log the
                ' failure as critical.
                Throw New brinovelException(My.Resources.msgLanguageSaveFailed, errorHandler.enumErrorSeverity.critical, Nothing)
            End If
        Catch exException As brinovelException
            oErrorHandler = New errorHandler()
            oErrorHandler.logException(exException, exException.Message, exException.MessageParameters, exException.Severity)
            oErrorHandler = Nothing
        Catch oException As Exception
            oErrorHandler = New errorHandler()
            oErrorHandler.logException(oException, oException.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds &lt;rows&gt;&lt;row&gt;&lt;Language/&gt;&lt;Text/&gt;&lt;/row&gt;...&lt;/rows&gt;
    ''' with one row per languages/language node, in document order. That document is read into a
    ''' DataSet, which gives a "row" table with Language and Text columns. For example, three
    ''' language nodes give three grid rows, even when a language lacks the searched item.
    ''' </summary>
    Public Sub populateGrid()
        Dim oXmlHelper As New xmlHelper
        Dim oNodes As Xml.XmlNodeList
        Dim oLanguageNode As Xml.XmlNode
        Dim oNode As Xml.XmlNode
        Dim oErrorHandler As errorHandler
        'create grid dataview
        Dim oLanguagesDoc As New Xml.XmlDocument
        ' oItemDoc is reloaded for every language so each row starts from the empty template. Its
        ' row node is then imported into oLanguagesDoc, because a node cannot be appended to a
        ' document other than its own.
        Dim oItemDoc As New Xml.XmlDocument
        Dim sValue As String = ""
        Dim sLanguage As String = ""
        Dim oDataSet As DataSet

        ' The grid is bound only after all rows are built, so an error inside a Case leaves the
        ' grid unbound.
        Try
            'initialise the selected nodes
            oLanguagesDoc.LoadXml("<rows></rows>")

            '------------------------------------------------------------------------------------
            Select Case miLanguageType
                Case enumLanguageType.customContent_displayName
                    ' The displayName attribute read here becomes the row's key. bSaveGrid finds
                    ' the language again by that same value.
                    oNodes = goLanguagesXML.SelectNodes("languages/language")
                    For Each oLanguageNode In oNodes
                        'initialise the nodes that will be put into the grid
                        oItemDoc.LoadXml("<row><Language></Language><Text></Text></row>")
                        'get language name
                        oXmlHelper.bGetAttributeValue(oLanguageNode, "", "displayName", sLanguage, xmlHelper.enumThrowException.doNotThrowException)
                        'get text value
                        oXmlHelper.bGetNodeValue(oLanguageNode, "customContent/item[@name='" & msSearchValue & "']/displayName", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        'add value to itemDoc
                        oXmlHelper.bSetNodeValue(oItemDoc, "row/Language", sLanguage, xmlHelper.enumThrowException.doNotThrowException)
                        oXmlHelper.bSetNodeValue(oItemDoc, "row/Text", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        'add node to rows
                        oNode = oItemDoc.SelectSingleNode("row")
                        ' ImportNode with deep = True copies the Language and Text children along
                        ' with the row.
                        oLanguagesDoc.SelectSingleNode("rows").AppendChild(oLanguagesDoc.ImportNode(oNode, True))
                    Next
                'end case customContent_displayName
                '------------------------------------------------------------------------------------
                Case enumLanguageType.customContent_disclaimer
                    oNodes = goLanguagesXML.SelectNodes("languages/language")
                    For Each oLanguageNode In oNodes
                        'initialise the nodes that will be put into the grid
                        oItemDoc.LoadXml("<row><Language></Language><Text></Text></row>")
                        'get language name
                        oXmlHelper.bGetAttributeValue(oLanguageNode, "", "displayName", sLanguage, xmlHelper.enumThrowException.doNotThrowException)
                        'get text value
                        oXmlHelper.bGetNodeValue(oLanguageNode, "customContent/item[@name='" & msSearchValue & "']/disclaimer", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        'add value to itemDoc
                        oXmlHelper.bSetNodeValue(oItemDoc, "row/Language", sLanguage, xmlHelper.enumThrowException.doNotThrowException)
                        oXmlHelper.bSetNodeValue(oItemDoc, "row/Text", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        'add node to rows
                        oNode = oItemDoc.SelectSingleNode("row")
                        oLanguagesDoc.SelectSingleNode("rows").AppendChild(oLanguagesDoc.ImportNode(oNode, True))
                    Next
                'end case customContent_disclaimer
                '------------------------------------------------------------------------------------
                Case enumLanguageType.price_disclaimer
                    oNodes = goLanguagesXML.SelectNodes("languages/language")
                    For Each oLanguageNode In oNodes
                        'initialise the nodes that will be put into the grid
                        oItemDoc.LoadXml("<row><Language></Language><Text></Text></row>")
                        'get language name
                        oXmlHelper.bGetAttributeValue(oLanguageNode, "", "displayName", sLanguage, xmlHelper.enumThrowException.doNotThrowException)
                        'get text value
                        oXmlHelper.bGetNodeValue(oLanguageNode, "price/disclaimer", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        'add value to itemDoc
                        oXmlHelper.bSetNodeValue(oItemDoc, "row/Language", sLanguage, xmlHelper.enumThrowException.doNotThrowException)
                        oXmlHelper.bSetNodeValue(oItemDoc, "row/Text", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        'add node to rows
                        oNode = oItemDoc.SelectSingleNode("row")
                        oLanguagesDoc.SelectSingleNode("rows").AppendChild(oLanguagesDoc.ImportNode(oNode, True))
                    Next
                'end case price_disclaimer
                '------------------------------------------------------------------------------------
                Case enumLanguageType.customText_message
                    oNodes = goLanguagesXML.SelectNodes("languages/language")
                    For Each oLanguageNode In oNodes
                        'initialise the nodes that will be put into the grid
                        oItemDoc.LoadXml("<row><Language></Language><Text></Text></row>")
                        'get language name
                        oXmlHelper.bGetAttributeValue(oLanguageNode, "", "displayName", sLanguage, xmlHelper.enumThrowException.doNotThrowException)
                        'get text value
                        oXmlHelper.bGetNodeValue(oLanguageNode, "customContent/item[@name='" & msSearchValue & "']/message[@id='" & msSearchValue1 & "']", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        'add value to itemDoc
                        oXmlHelper.bSetNodeValue(oItemDoc, "row/Language", sLanguage, xmlHelper.enumThrowException.doNotThrowException)
                        oXmlHelper.bSetNodeValue(oItemDoc, "row/Text", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        'add node to rows
                        oNode = oItemDoc.SelectSingleNode("row")
                        oLanguagesDoc.SelectSingleNode("rows").AppendChild(oLanguagesDoc.ImportNode(oNode, True))
                    Next
                'end case customText_message
                '------------------------------------------------------------------------------------
                Case enumLanguageType.externalModule_displayName
                    oNodes = goLanguagesXML.SelectNodes("languages/language")
                    For Each oLanguageNode In oNodes
                        'initialise the nodes that will be put into the grid
                        oItemDoc.LoadXml("<row><Language></Language><Text></Text></row>")
                        'get language name
                        oXmlHelper.bGetAttributeValue(oLanguageNode, "", "displayName", sLanguage, xmlHelper.enumThrowException.doNotThrowException)
                        'get text value
                        oXmlHelper.bGetNodeValue(oLanguageNode, "externalModules/module[@name='" & msSearchValue & "']/displayLabel", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        'add value to itemDoc
                        oXmlHelper.bSetNodeValue(oItemDoc, "row/Language", sLanguage, xmlHelper.enumThrowException.doNotThrowException)
                        oXmlHelper.bSetNodeValue(oItemDoc, "row/Text", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        'add node to rows
                        oNode = oItemDoc.SelectSingleNode("row")
                        oLanguagesDoc.SelectSingleNode("rows").AppendChild(oLanguagesDoc.ImportNode(oNode, True))
                    Next
                'end case externalModule_displayName
                '------------------------------------------------------------------------------------
                Case enumLanguageType.factTag_displayName
                    ' Unlike the customContent paths, item is matched here on a child element
                    ' called name, not on an attribute. bSaveGrid uses the same form, so both must
                    ' change together.
                    oNodes = goLanguagesXML.SelectNodes("languages/language")
                    For Each oLanguageNode In oNodes
                        'initialise the nodes that will be put into the grid
                        oItemDoc.LoadXml("<row><Language></Language><Text></Text></row>")
                        'get language name
                        oXmlHelper.bGetAttributeValue(oLanguageNode, "", "displayName", sLanguage, xmlHelper.enumThrowException.doNotThrowException)
                        'get text value
                        oXmlHelper.bGetNodeValue(oLanguageNode, "customBiosItems/item[name='" & msSearchValue & "']/displayLabel", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        'add value to itemDoc
                        oXmlHelper.bSetNodeValue(oItemDoc, "row/Language", sLanguage, xmlHelper.enumThrowException.doNotThrowException)
                        oXmlHelper.bSetNodeValue(oItemDoc, "row/Text", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        'add node to rows
                        oNode = oItemDoc.SelectSingleNode("row")
                        oLanguagesDoc.SelectSingleNode("rows").AppendChild(oLanguagesDoc.ImportNode(oNode, True))
                    Next
                'end case factTag_displayname
                '------------------------------------------------------------------------------------
                Case enumLanguageType.factTag_explanation
                    oNodes = goLanguagesXML.SelectNodes("languages/language")
                    For Each oLanguageNode In oNodes
                        'initialise the nodes that will be put into the grid
                        oItemDoc.LoadXml("<row><Language></Language><Text></Text></row>")
                        'get language name
                        oXmlHelper.bGetAttributeValue(oLanguageNode, "", "displayName", sLanguage, xmlHelper.enumThrowException.doNotThrowException)
                        'get text value
                        oXmlHelper.bGetNodeValue(oLanguageNode, "customBiosItems/item[name='" & msSearchValue & "']/explanation", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        'add value to itemDoc
                        oXmlHelper.bSetNodeValue(oItemDoc, "row/Language", sLanguage, xmlHelper.enumThrowException.doNotThrowException)
                        oXmlHelper.bSetNodeValue(oItemDoc, "row/Text", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        'add node to rows
                        oNode = oItemDoc.SelectSingleNode("row")
                        oLanguagesDoc.SelectSingleNode("rows").AppendChild(oLanguagesDoc.ImportNode(oNode, True))
                    Next
                    'end case factTag_explanation
            End Select
            'end select
            '------------------------------------------------------------------------------------

            'create the dataset
            oDataSet = New DataSet("Language Dataset")

            'fill dataset
            oDataSet.ReadXml(New Xml.XmlNodeReader(oLanguagesDoc))

            'bind the dataset to the grid
            dgLanguage.DataSource = oDataSet.DefaultViewManager
            ' DataMember names the table inferred from the repeated row element. Its columns
            ' follow the template's element order, Language then Text. bSaveGrid reads Cells(0)
            ' and Cells(1) by that order.
            dgLanguage.DataMember = "row"

            'initialise the columns
            dgLanguage.Columns(0).ReadOnly = True
            ' Language is read-only because bSaveGrid uses it to find the language node; an edited
            ' name would match nothing. 200 + 407 = 607 pixels, which leaves 43 of the grid's 650
            ' for the row header and border.
            dgLanguage.Columns(0).MinimumWidth = 200
            dgLanguage.Columns(1).MinimumWidth = 407
            'refresh the grid
            dgLanguage.Refresh()

        Catch exException As brinovelException
            oErrorHandler = New errorHandler()
            oErrorHandler.logException(exException, exException.Message, exException.MessageParameters, exException.Severity)
            oErrorHandler = Nothing
        Catch oException As Exception
            oErrorHandler = New errorHandler()
            oErrorHandler.logException(oException, oException.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Copies each grid row back into goLanguagesXML, finding the language by its displayName.
    ''' Returns True only when every row was processed without an exception.
    ''' </summary>
    Public Function bSaveGrid() As Boolean
        Dim oRow As DataGridViewRow
        Dim oNode As Xml.XmlNode
        Dim oNodes As Xml.XmlNodeList
        Dim oXmlHelper As New xmlHelper
        Dim sNodeValue As String = ""
        Dim sLanguage As String = ""
        Dim oErrorHandler As errorHandler
        Try
            ' Nodes are changed in place row by row with no rollback. An exception part way
            ' through therefore leaves the earlier languages updated while the result stays False.
            bSaveGrid = False

            ' Each Case must write the same element that the matching Case in populateGrid read.
            Select Case miLanguageType
                Case enumLanguageType.customContent_displayName
                    For Each oRow In dgLanguage.Rows
                        ' A DBNull cell gives an empty string here. A cell value of Nothing
                        ' throws, which is logged and makes the function return False.
                        sLanguage = oRow.Cells(0).Value.ToString
                        sNodeValue = oRow.Cells(1).Value.ToString
                        'get the updated value
                        'get node in languagesXml
                        oNodes = goLanguagesXML.SelectNodes("languages/language[@displayName='" & sLanguage & "']/customContent/item[@name='" & msSearchValue & "']")
                        ' If no language has this displayName, or its item is absent, the list is
                        ' empty and nothing is created. If two languages share a displayName, both
                        ' receive the text of each such row, so the last of those rows wins.
                        For Each oNode In oNodes
                            'set value of displayName (string)
                            oXmlHelper.bSetNodeValue(oNode, "displayName", sNodeValue, xmlHelper.enumThrowException.doNotThrowException)
                        Next
                    Next
                'end case customContent_displayName
                '------------------------------------------------------------------------------------
                Case enumLanguageType.customContent_disclaimer
                    For Each oRow In dgLanguage.Rows
                        sLanguage = oRow.Cells(0).Value.ToString
                        sNodeValue = oRow.Cells(1).Value.ToString
                        'get the updated value
                        'get node in languagesXml
                        oNodes = goLanguagesXML.SelectNodes("languages/language[@displayName='" & sLanguage & "']/customContent/item[@name='" & msSearchValue & "']")
                        For Each oNode In oNodes
                            'set value of disclaimer (string)
                            oXmlHelper.bSetNodeValue(oNode, "disclaimer", sNodeValue, xmlHelper.enumThrowException.doNotThrowException)
                        Next
                    Next
                'end case customContent_disclaimer
                '------------------------------------------------------------------------------------
                Case enumLanguageType.price_disclaimer
                    For Each oRow In dgLanguage.Rows
                        sLanguage = oRow.Cells(0).Value.ToString
                        sNodeValue = oRow.Cells(1).Value.ToString
                        'get the updated value
                        'get node in languagesXml
                        oNodes = goLanguagesXML.SelectNodes("languages/language[@displayName='" & sLanguage & "']/price/disclaimer")
                        ' Here the selected node is the disclaimer itself, so the empty path sets
                        ' that node's own value.
                        For Each oNode In oNodes
                            'set value of disclaimer (string)
                            oXmlHelper.bSetNodeValue(oNode, "", sNodeValue, xmlHelper.enumThrowException.doNotThrowException)
                        Next
                    Next
                'end case price_disclaimer
                '------------------------------------------------------------------------------------
                Case enumLanguageType.customText_message
                    For Each oRow In dgLanguage.Rows
                        sLanguage = oRow.Cells(0).Value.ToString
                        sNodeValue = oRow.Cells(1).Value.ToString
                        'get node in languagesXml
                        oNodes = goLanguagesXML.SelectNodes("languages/language[@displayName='" & sLanguage & "']/customContent/item[@name='" & msSearchValue & "']/message[@id='" & msSearchValue1 & "']")
                        ' The message is matched by both item name and id, so msSearchValue1 must
                        ' hold the id used when the grid was filled.
                        For Each oNode In oNodes
                            'set value of message (string)
                            oXmlHelper.bSetNodeValue(oNode, "", sNodeValue, xmlHelper.enumThrowException.doNotThrowException)
                        Next
                    Next
                'end caseCustomText_message
                '------------------------------------------------------------------------------------
                Case enumLanguageType.externalModule_displayName
                    For Each oRow In dgLanguage.Rows
                        sLanguage = oRow.Cells(0).Value.ToString
                        sNodeValue = oRow.Cells(1).Value.ToString
                        'get node in languagesXml
                        For Each oNode In goLanguagesXML.SelectNodes("languages/language[@displayName='" & sLanguage & "']/externalModules/module[@name='" & msSearchValue & "']/displayLabel")
                            'set value of message (string)
                            oXmlHelper.bSetNodeValue(oNode, "", sNodeValue, xmlHelper.enumThrowException.doNotThrowException)
                        Next
                    Next
                'end case externalModule_displayName
                '------------------------------------------------------------------------------------
                Case enumLanguageType.factTag_displayName
                    ' The item is found by its name child element and the displayLabel under it is
                    ' set. This is the same element populateGrid read for this type.
                    For Each oRow In dgLanguage.Rows
                        sLanguage = oRow.Cells(0).Value.ToString
                        sNodeValue = oRow.Cells(1).Value.ToString
                        'get node in languagesXml
                        oNodes = goLanguagesXML.SelectNodes("languages/language[@displayName='" & sLanguage & "']/customBiosItems/item[name='" & msSearchValue & "']")
                        For Each oNode In oNodes
                            'set value of displayLabel in item (string)
                            oXmlHelper.bSetNodeValue(oNode, "displayLabel", sNodeValue, xmlHelper.enumThrowException.doNotThrowException)
                        Next
                    Next
                'end case factTag_displayname
                '------------------------------------------------------------------------------------
                Case enumLanguageType.factTag_explanation
                    For Each oRow In dgLanguage.Rows
                        sLanguage = oRow.Cells(0).Value.ToString
                        sNodeValue = oRow.Cells(1).Value.ToString
                        'get node in languagesXml
                        oNodes = goLanguagesXML.SelectNodes("languages/language[@displayName='" & sLanguage & "']/customBiosItems/item[name='" & msSearchValue & "']")
                        For Each oNode In oNodes
                            'set value of explanation in item (string)
                            oXmlHelper.bSetNodeValue(oNode, "explanation", sNodeValue, xmlHelper.enumThrowException.doNotThrowException)
                        Next
                    Next
            End Select
            'end case factTag_explanation
            bSaveGrid = True
        Catch exException As brinovelException
            oErrorHandler = New errorHandler()
            oErrorHandler.logException(exException, exException.Message, exException.MessageParameters, exException.Severity)
            oErrorHandler = Nothing
        Catch oException As Exception
            oErrorHandler = New errorHandler()
            oErrorHandler.logException(oException, oException.Message, errorHandler.enumErrorSeverity.critical)
            oErrorHandler = Nothing
        End Try
    End Function

End Class
