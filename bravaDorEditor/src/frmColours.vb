Imports System.Xml
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports ColorPicker

Public Class frmColours
    Private mbIsDirty As Boolean = False

    Public Property bIsDirty() As Boolean
        Get
            Return mbIsDirty
        End Get
        Set(ByVal value As Boolean)
            mbIsDirty = value
        End Set
    End Property

    '--------------------------------------------------------------------------------
    '   PURPOSE
    '       This function handles the change event for all user changed controls
    '--------------------------------------------------------------------------------
    Public Sub eventHandler(ByVal sender As Object, ByVal e As System.EventArgs)


        Try
            ' Any change in a wired control marks the form as having unsaved changes.
            mbIsDirty = True

        Catch cE As brinovelException
            'did we have a nice error explaining what happened, if not, create one
            With cE
                Dim x As New errorHandler
                x.logException(cE, cE.Message, cE.MessageParameters, cE.Severity)
                x = Nothing
            End With

        Catch ex As Exception
            Dim x As New errorHandler
            x.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            x = Nothing
        End Try


    End Sub
    Public Sub addHandlerToControls()

        Try
            Dim item As Object
            Dim ctrl As TextBox
            Dim ckb As CheckBox
            Dim cmb As ComboBox
            Dim lst As ListBox
            Dim opt As RadioButton

            ' Only direct child controls of exactly these types are wired, since GetType Is does
            ' not match subclasses. Controls inside containers are not reached.
            For Each item In Controls
                If item.GetType Is GetType(TextBox) Then
                    ctrl = CType(item, TextBox)
                    AddHandler ctrl.TextChanged, AddressOf eventHandler
                End If
                If item.GetType Is GetType(CheckBox) Then
                    ckb = CType(item, CheckBox)
                    AddHandler ckb.CheckedChanged, AddressOf eventHandler
                End If
                If item.GetType Is GetType(ComboBox) Then
                    cmb = CType(item, ComboBox)
                    AddHandler cmb.SelectedIndexChanged, AddressOf eventHandler
                End If
                If item.GetType Is GetType(ListBox) Then
                    lst = CType(item, ListBox)
                    AddHandler lst.SelectedIndexChanged, AddressOf eventHandler
                End If
                If item.GetType Is GetType(RadioButton) Then
                    opt = CType(item, RadioButton)
                    AddHandler opt.CheckedChanged, AddressOf eventHandler
                End If
            Next
        Catch cE As brinovelException
            'did we have a nice error explaining what happened, if not, create one
            With cE
                Dim x As New errorHandler
                x.logException(cE, cE.Message, cE.MessageParameters, cE.Severity)
                x = Nothing
            End With

        Catch ex As Exception
            Dim x As New errorHandler
            x.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            x = Nothing
        End Try
    End Sub

    Private Sub frmColours_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ms As MenuStrip = New MenuStrip


        Try


            Me.Text = My.Resources.ResourceManager.GetString("frmColours_title")
            commonFunctions.bInitialiseLeftHandMenu(ms)
            ' This highlights this form's own entry in the left-hand menu and requires an item
            ' keyed "frmColours".
            ms.Items("frmColours").BackColor = SystemColors.Control
            Me.MainMenuStrip = ms
            Me.Controls.Add(ms)
            wbContent.DocumentText = commonFunctions.sGetPageContent("contentColours.html")

            hlpHelpProvider.HelpNamespace = globalVars.gsEditorAssetsDir & "helpColours.html"
            populateColoursGrid()

            Dim shLogoImage As String = ""
            ' This assumes the grid has at least one row. With no colour parameters, the exception
            ' is logged by the Catch below and addHandlerToControls is skipped.
            shLogoImage = dgColours.Rows(0).Cells(4).Value.ToString

            If shLogoImage <> "" Then
                showLogoImage(shLogoImage)
            End If
            addHandlerToControls()

        Catch cE As brinovelException
            'did we have a nice error explaining what happened, if not, create one
            With cE
                Dim x As New errorHandler
                x.logException(cE, cE.Message, cE.MessageParameters, cE.Severity)
                x = Nothing
            End With

        Catch ex As Exception
            Dim x As New errorHandler
            x.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            x = Nothing
        End Try

    End Sub

    Private Sub frmColours_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' WHEN CLOSED MAKE SURE TO RESET THE ISDIRTY FOR THIS FORM
        If mbIsDirty = True Then
            ' Colour changes are already written to the in-memory settings, so the main form is
            ' told that they are unsaved.
            mbIsDirty = False
            CType(Me.ParentForm, frmMain).bIsDirty = True
        End If
    End Sub

    '--------------------------------------------------------------------------------
    '   PURPOSE
    '       This function is called when the user selects a new colour
    '       It then changes the settings.xml value accordingly
    '--------------------------------------------------------------------------------
    Private Sub lblHiddenColour_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblHiddenColour.BackColorChanged


        'The hidden Label colour has been changed so we can update the settings.xml accordingly.
        Dim oXmlHelper As New xmlHelper
        Dim oNode As XmlNode
        Dim sColourName As String = ""
        Dim sColourValue As String = ""


        Try

            'Retrieve the Name from the hidden column
            sColourName = dgColours.Rows(dgColours.SelectedCells(0).RowIndex()).Cells(3).Value.ToString()

            'Retrieve the value of the changed colour
            sColourValue = lblHiddenColour.BackColor.Name

            ' For an unnamed colour, Color.Name is the ARGB value in hex. Dropping an opaque "ff"
            ' alpha prefix leaves the RRGGBB form stored in settings, e.g. "ff336699" becomes
            ' "336699".
            If sColourValue.StartsWith("ff") = True Then
                sColourValue = sColourValue.Substring(2)
            End If

            'Update the rgb value of the Section colour
            dgColours.SelectedCells(0).Style.BackColor = lblHiddenColour.BackColor
            dgColours.SelectedCells(0).ToolTipText = sColourValue


            'add/update the colour node
            oNode = goSettingsXML.SelectSingleNode("settings/colours/colour[name='" & sColourName & "']")

            If oNode Is Nothing = False Then
                Call oXmlHelper.bSetNodeValue(oNode, "rgb", sColourValue, xmlHelper.enumThrowException.doNotThrowException)

            End If

        Catch cE As brinovelException
            'did we have a nice error explaining what happened, if not, create one
            With cE
                Dim x As New errorHandler
                x.logException(cE, cE.Message, cE.MessageParameters, cE.Severity)
                x = Nothing
            End With

        Catch ex As Exception
            Dim x As New errorHandler
            x.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            x = Nothing
        End Try

    End Sub
    '--------------------------------------------------------------------------------
    '   PURPOSE
    '       This function handles the single click event in the Colours datagrid
    '--------------------------------------------------------------------------------
    Private Sub dgColours_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgColours.CellClick

        ' An index of -1 means a header was clicked.
        If e.ColumnIndex <> -1 AndAlso e.RowIndex <> -1 Then

            ' The Section and Item columns only switch the preview image; column 2 opens the
            ' colour picker.
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                Dim shLogoImage As String = ""
                shLogoImage = dgColours(4, e.RowIndex).Value.ToString

                If shLogoImage <> "" Then
                    showLogoImage(shLogoImage)
                End If

            ElseIf e.ColumnIndex = 2 Then
                ' The grid is not among the controls wired by addHandlerToControls, so colour
                ' edits set the dirty flag directly.
                bIsDirty = True
                ' The BackColorChanged handler paints SelectedCells(0) and reads the colour name
                ' from that cell's row, so the clicked colour cell is made the one selected cell
                ' first (Mono raises CellClick before it moves the selection).
                dgColours.ClearSelection()
                dgColours(2, e.RowIndex).Selected = True
                'code block for changing colours
                lblHiddenColour.BackColor = dgColours(2, e.RowIndex).Style.BackColor
                selectColor(CType(lblHiddenColour, Control))
                dgColours.Rows.Item(e.RowIndex).Cells(0).Selected = True
            End If
        End If

    End Sub
    '--------------------------------------------------------------------------------
    '   PURPOSE
    '       This function handles the click event of the restore to defaults button
    '--------------------------------------------------------------------------------
    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        Dim iAns As Integer
        Dim shLogoImage As String = ""

        iAns = MsgBox(My.Resources.ResourceManager.GetString("msgConfirmColoursRestore"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, gsAPPLICATION_TITLE)

        If iAns = DialogResult.Yes Then
            bIsDirty = True
            'user said yes so lets restore the colours to the default set back in settings.xml
            Call bRestoreColoursToDefault()
            ' populateColoursGrid adds its five columns on every call, so both columns and rows
            ' must be cleared first or the columns would be duplicated.
            dgColours.Columns.Clear()
            dgColours.Rows.Clear()
            Call populateColoursGrid()
            ' This also assumes at least one row. There is no Try in this handler, so an exception
            ' here is not logged.
            shLogoImage = dgColours.Rows(0).Cells(4).Value.ToString

            If shLogoImage <> "" Then
                showLogoImage(shLogoImage)
            End If
        End If
    End Sub
    '--------------------------------------------------------------------------------
    '   PURPOSE
    '       This function handles row enter event for the Colours datagrid
    '--------------------------------------------------------------------------------
    Private Sub dgColours_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgColours.RowEnter

        ' The image cell can be Nothing, for example while rows are still being added, so it is
        ' checked before ToString.
        If dgColours(4, e.RowIndex).Value Is Nothing = False Then
            Dim shLogoImage As String = ""
            shLogoImage = dgColours(4, e.RowIndex).Value.ToString

            If shLogoImage <> "" Then
                showLogoImage(shLogoImage)
            End If
        End If

    End Sub
    '--------------------------------------------------------------------------------
    '   PURPOSE
    '       This function populates the Colours Grid
    '--------------------------------------------------------------------------------
    Public Sub populateColoursGrid()
        Dim row As Integer
        Dim oXmlHelper As New xmlHelper
        Dim colours As XmlNodeList
        Dim colour As XmlNode
        Dim oNode As XmlNode
        Dim sValue As String = ""
        Dim sName As String = ""


        Try
            ' The list of items comes from the parameters XML, while the colour values come from
            ' settings, matched by name. A row with no settings node keeps the default cell colour
            ' and gets no tooltip.
            colours = goParametersXML.SelectNodes("parameters/parameter[name='colours']/values/value")

            With dgColours
                .Columns.Add("Section", "Section")
                .Columns.Add("Item", "Item")
                .Columns.Add("Colour", "Colour")
                .Columns.Add("name", "name")
                .Columns.Add("image", "image")

                ' Column 3 holds the settings key and column 4 holds the preview image file. Other
                ' handlers read both by index, so the order of the Add calls matters.
                .Columns(3).Visible = False
                .Columns(4).Visible = False

                .Columns(0).Width = 150
                .Columns(1).Width = 382
                .Columns(2).Width = 70

                For Each colour In colours
                    row = .Rows.Add

                    Call oXmlHelper.bGetNodeValue(colour, "section", sValue, xmlHelper.enumThrowException.doNotThrowException)
                    .Rows(row).Cells(0).Value = sValue
                    Call oXmlHelper.bGetNodeValue(colour, "text", sValue, xmlHelper.enumThrowException.doNotThrowException)
                    .Rows(row).Cells(1).Value = sValue

                    Call oXmlHelper.bGetNodeValue(colour, "name", sName, xmlHelper.enumThrowException.doNotThrowException)
                    '--------------------------------------------------
                    'Now write the rgb colour value to he colour cell
                    oNode = goSettingsXML.SelectSingleNode("settings/colours/colour[name='" & sName & "']")
                    If Not oNode Is Nothing Then
                        Call oXmlHelper.bGetNodeValue(oNode, "rgb", sValue, xmlHelper.enumThrowException.doNotThrowException)
                        ' The rgb value is stored without "#", e.g. "336699", so one is prepended
                        ' for FromHtml.
                        .Rows(row).Cells(2).Style.BackColor = System.Drawing.ColorTranslator.FromHtml("#" & sValue)
                        .Rows(row).Cells(2).ToolTipText = "#" & sValue
                    End If

                    .Rows(row).Cells(3).Value = sName
                    Call oXmlHelper.bGetNodeValue(colour, "image", sValue, xmlHelper.enumThrowException.doNotThrowException)
                    .Rows(row).Cells(4).Value = sValue
                    row = row + row
                Next
            End With
        Catch cE As brinovelException
            'did we have a nice error explaining what happened, if not, create one
            With cE
                Dim x As New errorHandler
                x.logException(cE, cE.Message, cE.MessageParameters, cE.Severity)
                x = Nothing
            End With

        Catch ex As Exception
            Dim x As New errorHandler
            x.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            x = Nothing
        End Try
    End Sub
  
    '--------------------------------------------------------------------------------
    '   PURPOSE
    '       This function displays a colour picker and sets the colour of the control to the colour chosen in the picker
    '       This controls pops up when the colour selection cell has been clicked in the coloours datagrid
    '--------------------------------------------------------------------------------
    Private Sub selectColor(ByRef ctrl As Control)
        ' The original colour is captured before the dialog opens, because live previews overwrite
        ' ctrl.BackColor while the dialog is shown.
        Dim currentColor As Color = ctrl.BackColor
        Dim clsColorPicker As New ColorPicker.cp

        clsColorPicker.StartPosition = FormStartPosition.CenterParent
        clsColorPicker.HeaderText = "Colour picker"
        clsColorPicker.DialogLabel = "Select background colour"
        clsColorPicker.RGB = ctrl.BackColor
        ' The picker raises ColorPickerChanged while the user previews colours, so the hidden
        ' label and settings follow every preview, not just the final choice.
        AddHandler clsColorPicker.ColorPickerChanged, AddressOf ColorChanged

        'we will change the backcolor once the user clicks OK in the colour picker dialog. The changes are reflected in the 
        'colour picker dialog. If the user clicks cancel the control back colour is set back to the original colour.
        clsColorPicker.ShowDialog()
        If clsColorPicker.DialogResult = Windows.Forms.DialogResult.OK Then
            ctrl.BackColor = clsColorPicker.RGB
        Else
            ' Cancelling puts the original colour back. This fires BackColorChanged again, so the
            ' grid cell and the settings value revert as well.
            ctrl.BackColor = currentColor
        End If
        RemoveHandler clsColorPicker.ColorPickerChanged, AddressOf ColorChanged
        clsColorPicker.Dispose()
    End Sub
    ''' <summary>
    ''' Shows the example picture of a colour row and releases the picture shown before it.
    ''' </summary>
    Private Sub showLogoImage(ByVal shLogoImage As String)
        Dim oOldImage As Image = pbLogoImage.BackgroundImage
        pbLogoImage.BackgroundImage = Image.FromFile(globalVars.gsEditorAssetsDir & shLogoImage)
        If oOldImage IsNot Nothing Then oOldImage.Dispose()
    End Sub
    Private Sub ColorChanged(ByVal _rgb As Color, ByVal _MarkerColor As Color)
        Me.lblHiddenColour.BackColor = _rgb
        Me.lblHiddenColour.ForeColor = _MarkerColor
        Me.lblHiddenColour.Refresh()
    End Sub
    '--------------------------------------------------------------------------------
    '   PURPOSE
    '       This function resets the colours section of settings.xml to the colours found
    '       in the backup version of settings.xml back in Projects\Backup\Xml
    '--------------------------------------------------------------------------------
    Private Function bRestoreColoursToDefault() As Boolean
        Dim oBackupColoursNode As XmlNode
        Dim oLiveColoursNode As XmlNode
        Dim oXmlHelper As New xmlHelper
        Dim oXmlBackupDOC As New XmlDocument
        Dim oDir As DirectoryInfo
        Dim sParams() As String

        Try
            bRestoreColoursToDefault = False

            oDir = New DirectoryInfo(gsLivePath & "Projects\Backup\Xml")

            ' If the backup folder does not exist, nothing is changed, yet the function still
            ' returns True.
            If oDir.Exists Then
                ' A missing or malformed backup file throws here; the exception is logged as
                ' critical and the function returns False.
                oXmlBackupDOC.Load(gsLivePath & "Projects\Backup\Xml\settings.xml")
                If oXmlBackupDOC Is Nothing Then
                    MsgBox(My.Resources.ResourceManager.GetString("msgUnableToFindBackupSettingsXml"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                    ReDim sParams(1)
                    sParams(0) = "Backup"
                    sParams(1) = gsLivePath & "Projects\Backup\Xml\settings.xml"
                    Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUnableToFindBackupSettingsXml_Params"), errorHandler.enumErrorSeverity.significant, sParams)
                End If
                'Now we have a record set we need to get the Colours section of the xml
                oBackupColoursNode = oXmlBackupDOC.SelectSingleNode("settings/colours")
                If oBackupColoursNode Is Nothing = False Then
                    'We have the section we are interested in so we can now update the perm xml
                    oLiveColoursNode = goSettingsXML.SelectSingleNode("settings/colours")
                    'We now have the two colours nodes so replace the live one with the backup
                    oLiveColoursNode.ParentNode.RemoveChild(oLiveColoursNode)
                    ' ImportNode is needed because the backup node belongs to another document.
                    ' The imported section is appended as the last child of settings, so its
                    ' position among its siblings can change.
                    goSettingsXML.SelectSingleNode("settings").AppendChild(goSettingsXML.ImportNode(oBackupColoursNode, True))
                End If
            End If
            bRestoreColoursToDefault = True
        Catch cE As brinovelException
            'did we have a nice error explaining what happened, if not, create one
            With cE
                Dim x As New errorHandler
                x.logException(cE, cE.Message, cE.MessageParameters, cE.Severity)
                x = Nothing
            End With

        Catch ex As Exception
            Dim x As New errorHandler
            x.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            x = Nothing
        End Try
    End Function
End Class
