' Builds and dispatches the editor's left-hand menu, and holds the shared routines that open,
' save, create, export and import projects by reading and writing a set of global XML documents.
' bOpenProject fills goSettingsXML, goPlayListXML, goProductDataXML, goProjectParametersXML and
' goLanguagesXML and sets gsProjectDir and gsProjectName. It therefore has to run before
' bSaveProject, bExportProject or the import routines, which all read those globals. The import
' routines merge an exported project's settings, playlist and language files into the open
' documents in memory and copy asset folders straight to disk; bSaveProject later writes the
' documents back. Most functions log failures through errorHandler and return False or an empty
' string instead of throwing.
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.IO
Imports System.Xml
Module commonFunctions

    ''' <summary>
    ''' Menu captions. They double as dispatch keys: bLeftHandMenuEventHandler matches a clicked
    ''' item's text against these same constants. A caption changed here therefore changes both the
    ''' label shown and the branch it selects.
    ''' </summary>
    Private Const sDATA_ENTRY As String = "Data entry"
    Private Const sRETAILER_LOGO As String = "Retailer logo"
    Private Const sCUSTOMISE_COLOURS As String = "Customise interface colours"
    Private Const sEDIT_PRICE As String = "Edit price"
    Private Const sEDIT_CUSTOM_CONTENT As String = "Edit custom content"
    Private Const sEDIT_PLAYLIST As String = "Edit playlists"
    Private Const sEDIT_QUICK_ACCESS_MENU As String = "Edit quick access menu"
    Private Const sEDIT_FACT_TAG As String = "Edit fact tag"
    Private Const sEXTERNAL_MODULES As String = "External modules"
    Private Const sMAINTENANCE As String = "bravaDor maintenance"
    Private Const sSECURITY_ACCESS_RIGHTS As String = "Set access rights to this tool"
    Private Const sSECURITY As String = "Security"
    Private Const sPREVIEW_CHANGES As String = "Preview your changes"
    Private Const sMANAGE_PARAMATERS As String = "Manage parameters"

    ''' <summary>
    ''' Adds one item per editor screen to the given strip, in the order written below, and returns
    ''' False only when an exception is logged. Most items appear only when bHasPermission allows
    ''' the form name. Data entry and maintenance are always added. Access rights, preview and
    ''' parameter management are gated directly on giSecurityLevel. Each item's Name is the form
    ''' name, while its Text is what the click handler matches.
    ''' </summary>
    Public Function bInitialiseLeftHandMenu(ByRef oMenuStrip As MenuStrip) As Boolean

        Try

            Dim oCurrentMenuItem As ToolStripMenuItem

            With oMenuStrip
                .Name = "oLeftHandMenu"
                .Dock = DockStyle.Left
                .RenderMode = ToolStripRenderMode.Professional
                .TextDirection = ToolStripTextDirection.Horizontal
                .Font = New System.Drawing.Font(gsFONT_FAMILY, giFONT_SIZE_MENU)
                .LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
                .AllowMerge = False
                .BackColor = ColorTranslator.FromHtml("#aaa6a0")

                ' Padding is a structure, so each assignment to an item's Padding copies the
                ' current values. Later edits to oPadding affect only items created afterwards.
                Dim oPadding As Padding

                oPadding.Left = 5
                oPadding.Top = 5

                ' Items are added only when the current security level grants this form name;
                ' bHasPermission decides how each level maps to the parameters document.
                If bHasPermission("frmRetailerLogo") Then
                    oCurrentMenuItem = New ToolStripMenuItem()
                    With oCurrentMenuItem
                        .Name = "frmRetailerLogo"
                        .Text = sRETAILER_LOGO
                        .TextAlign = ContentAlignment.MiddleLeft
                        .Padding = oPadding
                        ' Every item shares one handler, which tells items apart only by their
                        ' text, so no two items may share a caption.
                        AddHandler .Click, AddressOf bLeftHandMenuEventHandler
                    End With
                    .Items.Add(oCurrentMenuItem)
                    ' Cleared so the next block starts with a new item; the strip keeps its own
                    ' reference to the one just added.
                    oCurrentMenuItem = Nothing
                End If

                If bHasPermission("frmColours") Then
                    oCurrentMenuItem = New ToolStripMenuItem()
                    With oCurrentMenuItem
                        .Name = "frmColours"
                        .Text = sCUSTOMISE_COLOURS
                        .TextAlign = ContentAlignment.MiddleLeft
                        .Padding = oPadding
                        AddHandler .Click, AddressOf bLeftHandMenuEventHandler
                    End With
                    .Items.Add(oCurrentMenuItem)
                    oCurrentMenuItem = Nothing
                End If

                If bHasPermission("frmPrice") Then
                    oCurrentMenuItem = New ToolStripMenuItem()
                    With oCurrentMenuItem
                        .Name = "frmPrice"
                        .Text = sEDIT_PRICE
                        .TextAlign = ContentAlignment.MiddleLeft
                        .Padding = oPadding
                        AddHandler .Click, AddressOf bLeftHandMenuEventHandler
                    End With
                    .Items.Add(oCurrentMenuItem)
                    oCurrentMenuItem = Nothing
                End If

                If bHasPermission("frmCustomContent") Then
                    oCurrentMenuItem = New ToolStripMenuItem()
                    With oCurrentMenuItem
                        .Name = "frmCustomContent"
                        .Text = sEDIT_CUSTOM_CONTENT
                        .TextAlign = ContentAlignment.MiddleLeft
                        .Padding = oPadding
                        AddHandler .Click, AddressOf bLeftHandMenuEventHandler
                    End With
                    .Items.Add(oCurrentMenuItem)
                    oCurrentMenuItem = Nothing
                End If

                If bHasPermission("frmPlaylist") Then
                    oCurrentMenuItem = New ToolStripMenuItem()
                    With oCurrentMenuItem
                        .Name = "frmPlaylist"
                        .Text = sEDIT_PLAYLIST
                        .TextAlign = ContentAlignment.MiddleLeft
                        .Padding = oPadding
                        AddHandler .Click, AddressOf bLeftHandMenuEventHandler
                    End With
                    .Items.Add(oCurrentMenuItem)
                    oCurrentMenuItem = Nothing
                End If

                If bHasPermission("frmFactTag") Then
                    oCurrentMenuItem = New ToolStripMenuItem()
                    With oCurrentMenuItem
                        .Name = "frmFactTag"
                        .Text = sEDIT_FACT_TAG
                        .TextAlign = ContentAlignment.MiddleLeft
                        .Padding = oPadding
                        AddHandler .Click, AddressOf bLeftHandMenuEventHandler
                    End With
                    .Items.Add(oCurrentMenuItem)
                    oCurrentMenuItem = Nothing
                End If

                ' Added without a permission check, so every security level sees data entry.
                oCurrentMenuItem = New ToolStripMenuItem()
                With oCurrentMenuItem
                    .Name = "frmDataEntry"
                    .Text = sDATA_ENTRY
                    .TextAlign = ContentAlignment.MiddleLeft
                    .Padding = oPadding
                    AddHandler .Click, AddressOf bLeftHandMenuEventHandler
                End With
                .Items.Add(oCurrentMenuItem)
                oCurrentMenuItem = Nothing

                If bHasPermission("frmExternalModule") Then
                    oCurrentMenuItem = New ToolStripMenuItem()
                    With oCurrentMenuItem
                        .Name = "frmExternalModule"
                        .Text = sEXTERNAL_MODULES
                        .TextAlign = ContentAlignment.MiddleLeft
                        .Padding = oPadding
                        AddHandler .Click, AddressOf bLeftHandMenuEventHandler
                    End With
                    .Items.Add(oCurrentMenuItem)
                    oCurrentMenuItem = Nothing
                End If

                If bHasPermission("frmQuickAccessMenu") Then
                    oCurrentMenuItem = New ToolStripMenuItem()
                    With oCurrentMenuItem
                        .Name = "frmQuickAccessMenu"
                        .Text = sEDIT_QUICK_ACCESS_MENU
                        .TextAlign = ContentAlignment.MiddleLeft
                        .Padding = oPadding
                        AddHandler .Click, AddressOf bLeftHandMenuEventHandler
                    End With
                    .Items.Add(oCurrentMenuItem)
                    oCurrentMenuItem = Nothing
                End If

                ' Maintenance is also added unconditionally, whatever the access rights say.
                oCurrentMenuItem = New ToolStripMenuItem()
                With oCurrentMenuItem
                    .Name = "frmMaintenance"
                    .Text = sMAINTENANCE
                    .TextAlign = ContentAlignment.MiddleLeft
                    .Padding = oPadding
                    AddHandler .Click, AddressOf bLeftHandMenuEventHandler
                End With
                .Items.Add(oCurrentMenuItem)
                oCurrentMenuItem = Nothing

                ' Access rights are gated on the level itself rather than bHasPermission, so a
                ' store-level user never gets this item whatever the parameters document contains.
                If giSecurityLevel = enumSecurityLevel.intel Or giSecurityLevel = enumSecurityLevel.admin Or giSecurityLevel = enumSecurityLevel.retailerHQ Then
                    oCurrentMenuItem = New ToolStripMenuItem()
                    With oCurrentMenuItem
                        .Name = "frmAccessRights"
                        .Text = sSECURITY_ACCESS_RIGHTS
                        .TextAlign = ContentAlignment.MiddleLeft
                        .Padding = oPadding
                        AddHandler .Click, AddressOf bLeftHandMenuEventHandler
                    End With
                    .Items.Add(oCurrentMenuItem)
                    oCurrentMenuItem = Nothing
                End If

                If bHasPermission("frmSecurity") Then
                    oCurrentMenuItem = New ToolStripMenuItem()
                    With oCurrentMenuItem
                        .Name = "frmSecurity"
                        .Text = sSECURITY
                        .TextAlign = ContentAlignment.MiddleLeft
                        .Padding = oPadding
                        AddHandler .Click, AddressOf bLeftHandMenuEventHandler
                    End With
                    .Items.Add(oCurrentMenuItem)
                    oCurrentMenuItem = Nothing
                End If

                If giSecurityLevel = enumSecurityLevel.retailerHQ Or giSecurityLevel = enumSecurityLevel.intel Or giSecurityLevel = enumSecurityLevel.admin Then
                    oCurrentMenuItem = New ToolStripMenuItem()
                    With oCurrentMenuItem
                        .Name = "frmPreviewSettings"
                        .Text = sPREVIEW_CHANGES
                        .TextAlign = ContentAlignment.MiddleLeft
                        ' Top is raised to 50 so this item sits apart with a gap above it. Because
                        ' oPadding keeps the new value, the manage-parameters item below also gets
                        ' Top 50 and Left 5, while every earlier item kept Top 5. The
                        ' manage-parameters item only appears at the admin level, which always
                        ' shows this preview item first.
                        oPadding.Top = 50
                        .Padding = oPadding
                        .Font = New System.Drawing.Font(gsFONT_FAMILY, giFONT_SIZE_MENU, FontStyle.Bold)
                        AddHandler .Click, AddressOf bLeftHandMenuEventHandler
                    End With
                    .Items.Add(oCurrentMenuItem)
                    oCurrentMenuItem = Nothing
                End If

                ' Only the admin level gets parameter management.
                If giSecurityLevel = enumSecurityLevel.admin Then
                    oCurrentMenuItem = New ToolStripMenuItem()
                    With oCurrentMenuItem
                        .Name = "frmManageParameters"
                        .Text = sMANAGE_PARAMATERS
                        .TextAlign = ContentAlignment.MiddleLeft
                        .Padding = oPadding
                        AddHandler .Click, AddressOf bLeftHandMenuEventHandler
                    End With
                    .Items.Add(oCurrentMenuItem)
                    oCurrentMenuItem = Nothing
                End If

            End With

        Catch ex As brinovelException

            ' The application's own exception type carries message parameters and a severity, so
            ' it is logged with those; any other exception is logged as critical. Either way the
            ' function reports failure with False instead of rethrowing, and the same pattern
            ' repeats through the module.
            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

            Return False

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Shared Click handler for every left-hand menu item. Each branch opens the matching screen
    ''' maximised inside frmMain, unless bLoadNewForm finds it already open, in which case that form
    ''' has just been activated instead. A caption with no branch shows and logs the
    ''' invalid-selection message.
    ''' </summary>
    Public Sub bLeftHandMenuEventHandler(ByVal sender As Object, _
                                        ByVal e As EventArgs)

        ' ToolStripItem.ToString returns the item's Text, so the caption, not the item's Name,
        ' selects the branch.
        Select Case sender.ToString()

            Case sDATA_ENTRY

                ' bLoadNewForm returns False when an instance is already open, which keeps each
                ' screen to a single window.
                If bLoadNewForm("frmDataEntry") = True Then
                    Dim oFrmChild As frmDataEntry
                    oFrmChild = New frmDataEntry
                    ' Setting MdiParent makes the screen a child window of frmMain, and maximising
                    ' it fills the main window's client area.
                    oFrmChild.MdiParent = frmMain
                    oFrmChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    oFrmChild.Show()
                End If

            Case sRETAILER_LOGO

                If bLoadNewForm("frmRetailerLogo") = True Then
                    Dim oFrmChild As frmRetailerLogo
                    oFrmChild = New frmRetailerLogo
                    oFrmChild.MdiParent = frmMain
                    oFrmChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    oFrmChild.Show()
                End If

            Case sCUSTOMISE_COLOURS

                If bLoadNewForm("frmColours") = True Then
                    Dim oFrmChild As frmColours
                    oFrmChild = New frmColours
                    oFrmChild.MdiParent = frmMain
                    oFrmChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    oFrmChild.Show()
                End If

            Case sEDIT_PRICE

                If bLoadNewForm("frmPrice") = True Then
                    Dim oFrmChild As frmPrice
                    oFrmChild = New frmPrice
                    oFrmChild.MdiParent = frmMain
                    oFrmChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    oFrmChild.Show()
                End If

            Case sEDIT_CUSTOM_CONTENT

                If bLoadNewForm("frmCustomContent") = True Then
                    Dim oFrmChild As frmCustomContent
                    oFrmChild = New frmCustomContent
                    oFrmChild.MdiParent = frmMain
                    oFrmChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    oFrmChild.Show()
                End If

            Case sEDIT_PLAYLIST

                If bLoadNewForm("frmPlaylist") = True Then
                    Dim oFrmChild As frmPlaylist
                    oFrmChild = New frmPlaylist
                    oFrmChild.MdiParent = frmMain
                    oFrmChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    oFrmChild.Show()
                End If

            Case sEDIT_QUICK_ACCESS_MENU

                If bLoadNewForm("frmQuickAccessMenu") = True Then
                    Dim oFrmChild As frmQuickAccessMenu
                    oFrmChild = New frmQuickAccessMenu
                    oFrmChild.MdiParent = frmMain
                    oFrmChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    oFrmChild.Show()
                End If

            Case sEDIT_FACT_TAG

                If bLoadNewForm("frmFactTag") = True Then
                    Dim oFrmChild As frmFactTag
                    oFrmChild = New frmFactTag
                    oFrmChild.MdiParent = frmMain
                    oFrmChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    oFrmChild.Show()
                End If

            Case sEXTERNAL_MODULES

                If bLoadNewForm("frmExternalModule") = True Then
                    Dim oFrmChild As frmExternalModule
                    oFrmChild = New frmExternalModule
                    oFrmChild.MdiParent = frmMain
                    oFrmChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    oFrmChild.Show()
                End If

            Case sMAINTENANCE

                If bLoadNewForm("frmMaintenance") = True Then
                    Dim oFrmChild As frmMaintenance
                    oFrmChild = New frmMaintenance
                    oFrmChild.MdiParent = frmMain
                    oFrmChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    oFrmChild.Show()
                End If

            Case sSECURITY

                If bLoadNewForm("frmSecurity") = True Then
                    Dim oFrmChild As frmSecurity
                    oFrmChild = New frmSecurity
                    oFrmChild.MdiParent = frmMain
                    oFrmChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    oFrmChild.Show()
                End If

            Case sSECURITY_ACCESS_RIGHTS

                If bLoadNewForm("frmAccessRights") = True Then
                    Dim oFrmChild As frmAccessRights
                    oFrmChild = New frmAccessRights
                    oFrmChild.MdiParent = frmMain
                    oFrmChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    oFrmChild.Show()
                End If

            Case sPREVIEW_CHANGES

                If bLoadNewForm("frmPreviewSettings") = True Then
                    Dim oFrmChild As frmPreviewSettings
                    oFrmChild = New frmPreviewSettings
                    oFrmChild.MdiParent = frmMain
                    oFrmChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    oFrmChild.Show()
                End If

            Case sMANAGE_PARAMATERS

                If bLoadNewForm("frmManageParameters") = True Then
                    Dim oFrmChild As frmManageParameters
                    oFrmChild = New frmManageParameters
                    oFrmChild.MdiParent = frmMain
                    oFrmChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    oFrmChild.Show()
                End If

            ' Reached only when an item's text matches none of the constants, for example when an
            ' item is added to the menu without a branch here.
            Case Else

                MsgBox(My.Resources.ResourceManager.GetString("msgInvalidMenuSelection"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)

                With New errorHandler()
                    .logMessage(Nothing, My.Resources.ResourceManager.GetString("msgInvalidMenuSelection"), Nothing, errorHandler.enumErrorSeverity.critical)
                End With

        End Select

    End Sub

    ''' <summary>
    ''' Scans the application's open forms for one whose Name equals sFormName. On a match it
    ''' activates that form and returns False, so the caller does not create a second copy;
    ''' otherwise it returns True. An exception during the scan also yields False, so nothing opens.
    ''' The test relies on each form's Name matching the string passed, not on its type.
    ''' </summary>
    Private Function bLoadNewForm(ByVal sFormName As String) As Boolean

        Try

            ' Assumed loadable until a matching open form turns up.
            bLoadNewForm = True

            ' OpenForms holds every open form of the application, so the main form and any dialogs
            ' are scanned as well as the child screens.
            For Each f As Form In My.Application.OpenForms
                Dim ChildForm = f.Name
                If ChildForm = sFormName Then
                    bLoadNewForm = False
                    ' Activate brings the existing screen forward, so the click still has a
                    ' visible effect.
                    f.Activate()
                    Exit For
                End If
            Next

        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

            Return False

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Fills a list box with the values of one named parameter from goParametersXML, in document
    ''' order. For each value node the text of its name child is read and added as an item. Existing
    ''' items are left in place, so calling it twice lists every value twice. There is no Try block
    ''' here, so anything raised by the throwing mode of bGetNodeValue reaches the caller.
    ''' </summary>
    Public Sub populateControl_ListBox(ByRef oControl As ListBox, _
                                       ByVal sParameterName As String)

        Dim oDocValueXmlNodes As Xml.XmlNodeList
        Dim oDocValueXmlNode As Xml.XmlNode
        Dim oXmlHelper As New xmlHelper
        Dim sTextValue As String = ""

        ' Precondition: the parameter name sits inside single quotes in the XPath, so it must not
        ' contain an apostrophe or the expression becomes invalid.
        oDocValueXmlNodes = goParametersXML.SelectNodes("parameters/parameter[name='" & sParameterName & "']/values/value")

        For Each oDocValueXmlNode In oDocValueXmlNodes
            ' Each value element is expected to carry a name child holding the text to display.
            oXmlHelper.bGetNodeValue(oDocValueXmlNode, "name", sTextValue, xmlHelper.enumThrowException.throwException)
            oControl.Items.Add(sTextValue)
        Next

    End Sub

    ''' <summary>
    ''' Same as populateControl_ListBox but for a combo box. The two bodies are identical, so a
    ''' change to the parameter lookup has to be made in both.
    ''' </summary>
    Public Sub populateControl_ComboBox(ByRef oControl As ComboBox, _
                                        ByVal sParameterName As String)

        Dim oDocValueXmlNodes As Xml.XmlNodeList
        Dim oDocValueXmlNode As Xml.XmlNode
        Dim oXmlHelper As New xmlHelper
        Dim sTextValue As String = ""

        ' Same apostrophe rule as the list-box version applies to sParameterName.
        oDocValueXmlNodes = goParametersXML.SelectNodes("parameters/parameter[name='" & sParameterName & "']/values/value")

        For Each oDocValueXmlNode In oDocValueXmlNodes
            oXmlHelper.bGetNodeValue(oDocValueXmlNode, "name", sTextValue, xmlHelper.enumThrowException.throwException)
            oControl.Items.Add(sTextValue)
        Next

    End Sub

    ''' <summary>
    ''' Walks every open form and, for each known editor screen whose bIsDirty flag is set, clears
    ''' that flag and raises bIsDirty on the main form. The main form thus ends up holding a single
    ''' unsaved-changes marker. Six of the screens also have their own save method called before the
    ''' flag is cleared; the rest only pass the flag on. Returns True once all forms are visited,
    ''' and False if an exception is logged.
    ''' </summary>
    Public Function bCheckStatusAllOpenForms(ByRef oParentForm As frmMain) As Boolean

        Try

            bCheckStatusAllOpenForms = False

            For Each f As Form In My.Application.OpenForms
                If f.Name = "frmDataEntry" Then
                    ' The cast depends on a form named frmDataEntry actually being of that type. A
                    ' form with a matching Name but another type raises an exception here, which
                    ' the Catch below logs.
                    With CType(f, frmDataEntry)
                        ' Clearing the screen's flag while raising the parent's means a repeated
                        ' call does not save the same screen again unless it has been edited
                        ' since.
                        If .bIsDirty = True Then
                            .bIsDirty = False
                            oParentForm.bIsDirty = True
                        End If
                    End With
                End If

                If f.Name = "frmRetailerLogo" Then
                    With CType(f, frmRetailerLogo)
                        If .bIsDirty = True Then
                            ' The logo screen saves its pending changes before its flag is
                            ' cleared, so they are not lost when the flag resets.
                            .bSaveRetailerLogo()
                            .bIsDirty = False
                            oParentForm.bIsDirty = True
                        End If
                    End With
                End If

                If f.Name = "frmColours" Then
                    With CType(f, frmColours)
                        If .bIsDirty = True Then
                            .bIsDirty = False
                            oParentForm.bIsDirty = True
                        End If
                    End With
                End If

                If f.Name = "frmPrice" Then
                    With CType(f, frmPrice)
                        If .bIsDirty = True Then
                            .bSavePrice()
                            .bIsDirty = False
                            oParentForm.bIsDirty = True
                        End If
                    End With
                End If

                If f.Name = "frmCustomContent" Then
                    With CType(f, frmCustomContent)
                        If .bIsDirty = True Then
                            .bSaveCustomContentItem()
                            .bIsDirty = False
                            oParentForm.bIsDirty = True
                        End If
                    End With
                End If

                If f.Name = "frmPlaylist" Then
                    With CType(f, frmPlaylist)
                        If .bIsDirty = True Then
                            .bIsDirty = False
                            oParentForm.bIsDirty = True
                        End If
                    End With
                End If

                If f.Name = "frmQuickAccessMenu" Then
                    With CType(f, frmQuickAccessMenu)
                        If .bIsDirty = True Then
                            .bIsDirty = False
                            oParentForm.bIsDirty = True
                        End If
                    End With
                End If

                If f.Name = "frmFactTag" Then
                    With CType(f, frmFactTag)
                        If .bIsDirty = True Then
                            .bIsDirty = False
                            oParentForm.bIsDirty = True
                        End If
                    End With
                End If

                If f.Name = "frmExternalModule" Then
                    With CType(f, frmExternalModule)
                        If .bIsDirty = True Then
                            .bSaveExternalModule()
                            .bIsDirty = False
                            oParentForm.bIsDirty = True
                        End If
                    End With
                End If

                If f.Name = "frmSecurity" Then
                    With CType(f, frmSecurity)
                        If .bIsDirty = True Then
                            .bSaveSecurity()
                            .bIsDirty = False
                            oParentForm.bIsDirty = True
                        End If
                    End With
                End If

                If f.Name = "frmAccessRights" Then
                    With CType(f, frmAccessRights)
                        If .bIsDirty = True Then
                            .bSaveAccessRights()
                            .bIsDirty = False
                            oParentForm.bIsDirty = True
                        End If
                    End With
                End If

            Next

            ' Set only after the loop finishes. A failure part way returns False even though
            ' earlier forms may already have saved and had their flags cleared.
            bCheckStatusAllOpenForms = True

        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

        End Try

    End Function

    ''' <summary>
    ''' Returns the whole text of a file under gsEditorAssetsDir, or an empty string after logging
    ''' if it cannot be read. sFileName is concatenated without a separator, so the directory value
    ''' must already end in one or the name must begin with one.
    ''' </summary>
    Public Function sGetPageContent(ByVal sFileName As String) As String

        Try
            Dim s As StreamReader

            s = File.OpenText(gsEditorAssetsDir & sFileName)

            sGetPageContent = s.ReadToEnd()

        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

            sGetPageContent = ""

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

            sGetPageContent = ""

        End Try

    End Function

    ''' <summary>
    ''' Closes editing screens that hold data about to be replaced. The other mode closes only the
    ''' playlist and quick access menu screens. Any other value, as passed after an import, closes
    ''' the playlist, custom content, external module, colours, fact tag, price and retailer logo
    ''' screens. Each block finds one form by Name and closes it; screens that are not open are
    ''' skipped.
    ''' </summary>
    Public Function bCloseDependantForms(ByVal iCloseType As enumCloseDependantForms) As Boolean

        Try

            Dim oNewForm As Form = Nothing

            ' The other value covers only the two screens whose data depends on the playlist set.
            If iCloseType = enumCloseDependantForms.other Then

                ' When no form matches, the loop leaves oNewForm holding the last form visited.
                ' That is why the Name is checked again before closing, rather than closing
                ' whatever the loop left behind. With no open forms at all it stays Nothing.
                For Each f As Form In My.Application.OpenForms
                    oNewForm = CType(f, Form)
                    If oNewForm.Name = "frmPlaylist" Then
                        Exit For
                    End If
                Next

                If Not oNewForm Is Nothing Then
                    If oNewForm.Name = "frmPlaylist" Then
                        oNewForm.Close()
                    End If
                End If

                ' Reset so the next search cannot act on the form found by the previous one.
                oNewForm = Nothing

                For Each f As Form In My.Application.OpenForms
                    oNewForm = CType(f, Form)
                    If oNewForm.Name = "frmQuickAccessMenu" Then
                        Exit For
                    End If
                Next

                If Not oNewForm Is Nothing Then
                    If oNewForm.Name = "frmQuickAccessMenu" Then
                        oNewForm.Close()
                    End If
                End If

            Else

                ' Import branch: the same find-then-close pattern, applied to seven screens in
                ' turn.
                For Each f As Form In My.Application.OpenForms
                    oNewForm = CType(f, Form)
                    If oNewForm.Name = "frmPlaylist" Then
                        Exit For
                    End If
                Next

                If Not oNewForm Is Nothing Then
                    If oNewForm.Name = "frmPlaylist" Then
                        oNewForm.Close()
                    End If
                End If

                oNewForm = Nothing

                For Each f As Form In My.Application.OpenForms
                    oNewForm = CType(f, Form)
                    If oNewForm.Name = "frmCustomContent" Then
                        Exit For
                    End If
                Next

                If Not oNewForm Is Nothing Then
                    If oNewForm.Name = "frmCustomContent" Then
                        oNewForm.Close()
                    End If
                End If

                oNewForm = Nothing

                For Each f As Form In My.Application.OpenForms
                    oNewForm = CType(f, Form)
                    If oNewForm.Name = "frmExternalModule" Then
                        Exit For
                    End If
                Next

                If Not oNewForm Is Nothing Then
                    If oNewForm.Name = "frmExternalModule" Then
                        oNewForm.Close()
                    End If
                End If

                oNewForm = Nothing

                For Each f As Form In My.Application.OpenForms
                    oNewForm = CType(f, Form)
                    If oNewForm.Name = "frmColours" Then
                        Exit For
                    End If
                Next

                If Not oNewForm Is Nothing Then
                    If oNewForm.Name = "frmColours" Then
                        oNewForm.Close()
                    End If
                End If

                oNewForm = Nothing

                For Each f As Form In My.Application.OpenForms
                    oNewForm = CType(f, Form)
                    If oNewForm.Name = "frmFactTag" Then
                        Exit For
                    End If
                Next

                If Not oNewForm Is Nothing Then
                    If oNewForm.Name = "frmFactTag" Then
                        oNewForm.Close()
                    End If
                End If

                oNewForm = Nothing

                For Each f As Form In My.Application.OpenForms
                    oNewForm = CType(f, Form)
                    If oNewForm.Name = "frmPrice" Then
                        Exit For
                    End If
                Next

                If Not oNewForm Is Nothing Then
                    If oNewForm.Name = "frmPrice" Then
                        oNewForm.Close()
                    End If
                End If

                oNewForm = Nothing

                For Each f As Form In My.Application.OpenForms
                    oNewForm = CType(f, Form)
                    If oNewForm.Name = "frmRetailerLogo" Then
                        Exit For
                    End If
                Next

                If Not oNewForm Is Nothing Then
                    If oNewForm.Name = "frmRetailerLogo" Then
                        oNewForm.Close()
                    End If
                End If

            End If

        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

            Return False

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Creates a project entry and its directory, then opens it. The entry starts from the
    ''' templateProject.xml resource embedded in the assembly, gets the project name, the full
    ''' directory path and the current date, and is appended to goProjectXML. A new project copies
    ''' the files from Projects\backup under gsLivePath. Any other mode copies the currently open
    ''' project's directory, giving a duplicate of it.
    ''' </summary>
    Public Function bCreateNewProject(ByVal sProjectName As String, _
                                      ByVal sProjectPath As String, _
                                      ByVal iMode As frmNewProject.enumMode) As Boolean

        Try

            bCreateNewProject = False

            Dim oAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
            ' The resource name is built by prefixing the assembly name to .templateProject.xml.
            ' If no resource has that name the stream is Nothing and the StreamReader constructor
            ' throws, which is logged below.
            Dim oStream As System.IO.Stream = oAssembly.GetManifestResourceStream(oAssembly.GetName.Name & ".templateProject.xml")
            Dim oTextStreamReader As System.IO.StreamReader = New System.IO.StreamReader(oStream)
            Dim oXMLDoc As New Xml.XmlDocument()
            oXMLDoc.LoadXml(oTextStreamReader.ReadToEnd)

            Dim oXmlHelper As New xmlHelper

            oXmlHelper.bSetNodeValue(oXMLDoc, "project/name", sProjectName, xmlHelper.enumThrowException.doNotThrowException)

            ' sGetProjectDir returns only a folder name that is free under sProjectPath; the next
            ' line makes it a full path. For the name Summer/Sale in C:\Projects, where SummerSale
            ' already exists, the folder becomes SummerSale1 and sPath becomes
            ' C:\Projects\SummerSale1.
            Dim sPath As String = sGetProjectDir(sProjectPath, sProjectName)
            sPath = sProjectPath & "\" & sPath

            oXmlHelper.bSetNodeValue(oXMLDoc, "project/directory", sPath, xmlHelper.enumThrowException.doNotThrowException)
            ' Date.Now.ToString formats with the current culture, so the stored date text looks
            ' different on machines with different regional settings.
            oXmlHelper.bSetNodeValue(oXMLDoc, "project/lastUpdateDate", Date.Now.ToString, xmlHelper.enumThrowException.doNotThrowException)

            Dim oXmlNode As Xml.XmlNode = oXMLDoc.SelectSingleNode("project")

            ' ImportNode makes a deep copy owned by goProjectXML. A node from the template
            ' document cannot be appended to another document directly.
            goProjectXML.SelectSingleNode("/projects").AppendChild(goProjectXML.ImportNode(oXmlNode, True))

            If iMode = frmNewProject.enumMode.newProject Then
                ' bQuiet is True, so an existing destination would be merged into rather than
                ' refused.
                bCopyDirectory(gsLivePath & "Projects\backup", sPath, True)
            Else
                bCopyDirectory(gsProjectDir, sPath, True)
            End If


            ' projects.xml is written before the project is opened, so the new entry stays listed
            ' even if loading its files fails.
            goProjectXML.Save(gsLivePath & "projects.xml")

            bOpenProject(sProjectName, sPath)

            Return True

        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

        End Try

    End Function

    ''' <summary>
    ''' Loads a project's XML files into the global documents and records it as current. The
    ''' directory string is normalised first. Then settings.xml and playlist.xml are loaded,
    ''' productData.xml is loaded or replaced by an empty root, the encrypted parameters file is
    ''' decrypted into goProjectParametersXML, and every language file is merged into
    ''' goLanguagesXML. Only after all of that do gsProjectName and gsProjectDir change. A failure
    ''' part way therefore leaves the previous names in place while some documents already hold the
    ''' new project's data.
    ''' </summary>
    Public Function bOpenProject(ByVal sProjectName As String, _
                                 ByVal sProjectDirName As String) As Boolean

        Try

            Dim oXmlHelper As New xmlHelper
            Dim sImportedFlag As String = ""

            bOpenProject = False

            sProjectDirName = sProjectDirName.Replace("about:blank", "")
            sProjectDirName = sProjectDirName.Replace("about:", "")
            sProjectDirName = sProjectDirName.Replace("%20", " ")
            sProjectDirName = sProjectDirName.Replace("file:///", "")

            sProjectDirName = sProjectDirName.Replace("/", "\")

            Dim oDirectory As DirectoryInfo

            If giSecurityLevel = enumSecurityLevel.store Then
                oDirectory = New DirectoryInfo(gsLivePath & "\Assets\Xml")
                ' At store level the live Assets folder is used whatever directory was passed, and
                ' gsProjectDir is later set to the bare word Assets.
                sProjectDirName = "Assets"
            Else
                oDirectory = New DirectoryInfo(sProjectDirName & "\Xml")
            End If


            If oDirectory.Exists Then

                goSettingsXML.Load(oDirectory.FullName & "\settings.xml")

                If goSettingsXML Is Nothing Then
                    MsgBox(My.Resources.ResourceManager.GetString("msgUnableToFindSettingsXml"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                    Dim sErrorMessage1() As String = {sProjectName, sProjectDirName}
                    Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUnableToFindSettingsXml_Params"), errorHandler.enumErrorSeverity.significant, sErrorMessage1)
                End If

                goPlayListXML.Load(oDirectory.FullName & "\playlist.xml")

                If goPlayListXML Is Nothing Then
                    MsgBox(My.Resources.ResourceManager.GetString("msgUnableToFindPlaylistXml"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                    Dim sErrorMessage2() As String = {sProjectName, sProjectDirName}
                    Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUnableToFindPlaylistXml_Params"), errorHandler.enumErrorSeverity.significant, sErrorMessage2)
                End If

                'Load product data XML
                If System.IO.File.Exists(oDirectory.FullName & "\productData.xml") Then
                    goProductDataXML.Load(oDirectory.FullName & "\productData.xml")
                Else
                    ' A project without product data gets an empty productData root. Without this,
                    ' the global document would keep the previous project's products.
                    goProductDataXML.LoadXml("<productData/>")
                End If

                ' The parameters file is stored encrypted, hence True. A False result ends the
                ' open before the project names are switched.
                If Not bLoadParametersXml(goProjectParametersXML, oDirectory.FullName & "\", "bravaDorEditorSecurity.txt", True) Then
                    bOpenProject = False
                    Exit Function
                End If

                ' bGetLanguagesXML shows and logs its own errors, and the open continues whatever
                ' it returns.
                bGetLanguagesXML(enumLanguageFileLoadType.project, goLanguagesXML, sProjectName, sProjectDirName)

                ' bSaveProject, bExportProject and the import routines all build their paths from
                ' gsProjectDir, so these two are set only once every document has loaded.
                gsProjectName = sProjectName
                gsProjectDir = sProjectDirName

                ' The import flag in settings.xml is 1 once another project has been imported into
                ' this one. Any other value, including a missing node, counts as not imported.
                oXmlHelper.bGetNodeValue(goSettingsXML, "settings/import", sImportedFlag, xmlHelper.enumThrowException.doNotThrowException)

                If sImportedFlag = "1" Then
                    giProjectImport = enumProjectImport.alreadyImported
                Else
                    giProjectImport = enumProjectImport.none
                End If

                'Set custom content and external module path
                If giSecurityLevel = enumSecurityLevel.store Then
                    ' Both folder paths end in a separator, so callers append a file or folder
                    ' name directly.
                    gsCustomContentDir = gsLivePath & "Assets\customContent\"
                    gsExternalModuleDir = gsLivePath & "Assets\externalModules\"
                Else
                    gsCustomContentDir = sProjectDirName & "\Assets\customContent\"
                    gsExternalModuleDir = sProjectDirName & "\Assets\externalModules\"
                End If

                Return True

            Else
                ' A missing Xml folder is shown to the user and then thrown, so the Catch below
                ' logs it with the project name and directory as message parameters.
                MsgBox(My.Resources.ResourceManager.GetString("msgUnableToFindProjectDir"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                Dim sErrorMessage3() As String = {sProjectName, sProjectDirName}
                Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUnableToFindProjectDir_Params"), errorHandler.enumErrorSeverity.significant, sErrorMessage3)
            End If

        Catch ex As brinovelException

            ' The False set at the start is what the caller receives after any logged failure.
            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

        End Try

    End Function

    ''' <summary>
    ''' Writes the global documents back to the current project. Settings, playlist, product data,
    ''' the encrypted parameters and each language file go into the Xml folder, then projects.xml
    ''' goes under gsLivePath. A failure part way leaves the files written before it already
    ''' updated. bSaveLanguagesXML logs its own failures, so its result does not change the value
    ''' returned here.
    ''' </summary>
    Public Function bSaveProject() As Boolean

        Try

            bSaveProject = False

            Dim oXmlNodeList As Xml.XmlNodeList
            Dim oDirectory As DirectoryInfo

            ' Store level saves into the live Assets\Xml folder, the same place bOpenProject reads
            ' from at that level.
            If giSecurityLevel = enumSecurityLevel.store Then
                oDirectory = New DirectoryInfo(gsLivePath & "\Assets\Xml")
            Else
                oDirectory = New DirectoryInfo(gsProjectDir & "\Xml")
            End If

            If oDirectory.Exists Then

                goSettingsXML.Save(oDirectory.FullName & "\settings.xml")
                goPlayListXML.Save(oDirectory.FullName & "\playlist.xml")

                'Save product data XML
                oXmlNodeList = goProductDataXML.SelectNodes("productData/product")

                ' productData.xml is written only when at least one product exists. With none,
                ' whatever file is on disk is left as it was.
                If oXmlNodeList.Count > 0 Then
                    goProductDataXML.Save(oDirectory.FullName & "\productData.xml")
                End If

                ' The parameters XML is encrypted with the same crypto class and key string that
                ' bLoadParametersXml uses to decrypt it when opening, so the two calls have to
                ' stay in step.
                Dim oCrypto As New crypto()

                Dim sMessageEncrypted = ""
                sMessageEncrypted = oCrypto.EncryptString128Bit(goProjectParametersXML.OuterXml, "ENCRYPTION_KEY_PLACEHOLDER")

                ' WriteAllText replaces the whole file on every save.
                File.WriteAllText(oDirectory.FullName & "\bravaDorEditorSecurity.txt", sMessageEncrypted)

                bSaveLanguagesXML()

                ' goProjectXML lists every project, so this save writes all project entries, not
                ' just the current one.
                goProjectXML.Save(gsLivePath & "\projects.xml")

                bSaveProject = True

            Else
                MsgBox(My.Resources.ResourceManager.GetString("msgUnableToFindProjectDir"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                Dim sErrorMessage() As String = {gsProjectName, gsProjectDir}
                Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUnableToFindProjectDir_Params"), errorHandler.enumErrorSeverity.significant, sErrorMessage)
            End If

        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

        End Try

    End Function

    ''' <summary>
    ''' Retrieves the list of projects
    ''' </summary>
    Public Function bGetProjectList(ByRef sProjectOutputHtml As String) As Boolean

        ' Reads projects.xml from gsLivePath, creating it with an empty projects root when absent,
        ' and runs it through xsl_projectList.xsl. The transform's result is returned, and its
        ' HTML is handed back through sProjectOutputHtml. If the file cannot be created the user
        ' is told, but the empty in-memory list is still transformed.
        Try

            Dim oProjectXml As New Xml.XmlDocument

            If IO.File.Exists(gsLivePath & "projects.xml") Then
                oProjectXml.Load(gsLivePath & "projects.xml")
            Else
                oProjectXml.LoadXml("<projects></projects>")
                ' This inner Try covers only the save, so a read-only live folder still lets the
                ' caller show an empty list.
                Try
                    oProjectXml.Save(gsLivePath & "projects.xml")
                Catch ex As Exception
                    MsgBox(My.Resources.ResourceManager.GetString("msgUnableToCreateProject"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)

                    With New errorHandler()
                        .logException(ex, My.Resources.ResourceManager.GetString("msgUnableToCreateProject") & " : " & ex.Message, errorHandler.enumErrorSeverity.critical)
                    End With
                End Try
            End If

            With New xmlHelper

                ' bXSLTransform gets the document, no argument list and the stylesheet name, and
                ' writes its HTML into the ByRef string.
                bGetProjectList = .bXSLTransform(oProjectXml, Nothing, "xsl_projectList.xsl", sProjectOutputHtml)

            End With

        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

        End Try

    End Function

    ''' <summary>
    ''' Builds a single languages document from the XML files in a language folder, replacing
    ''' whatever oLanguagesXML held. en-us.xml is required and is appended first, so it is the first
    ''' language node; the remaining files follow in the order GetFiles returns them. The folder
    ''' depends on level and load type: the live Assets folder at store level,
    ''' Content\Assets\xml\language under the import folder for imports, otherwise the project's
    ''' Xml\language. A missing folder, an empty folder, a missing en-us file or any unparseable
    ''' file is shown, thrown and logged, and the function returns False.
    ''' </summary>
    Private Function bGetLanguagesXML(ByVal iLoadType As enumLanguageFileLoadType, _
                                      ByRef oLanguagesXML As Xml.XmlDocument, _
                                      ByVal sProjectName As String, _
                                      ByVal sProjectDirName As String) As Boolean

        Try

            Dim sErrorMessage() As String
            bGetLanguagesXML = False
            Dim oNode As Xml.XmlNode

            Dim oDirectory As IO.DirectoryInfo

            If giSecurityLevel = enumSecurityLevel.store Then
                oDirectory = New DirectoryInfo(gsLivePath & "\Assets\Xml\language")
            Else
                If iLoadType = enumLanguageFileLoadType.import Then
                    oDirectory = New DirectoryInfo(sProjectDirName & "\Content\Assets\xml\language")
                Else
                    oDirectory = New DirectoryInfo(sProjectDirName & "\Xml\language")
                End If
            End If

            If oDirectory.Exists Then

                ' Any file counts here, so a folder holding only non-XML files passes this check
                ' and then fails on the en-us test below.
                If oDirectory.GetFiles().Length = 0 Then
                    MsgBox(My.Resources.ResourceManager.GetString("msgLanguageFileNotFound"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                    sErrorMessage = {sProjectName, sProjectDirName}
                    Throw New brinovelException(My.Resources.ResourceManager.GetString("msgLanguageFileNotFound_Params"), errorHandler.enumErrorSeverity.significant, sErrorMessage)
                End If

                Dim oLanguageUSXML As New System.Xml.XmlDocument

                ' Resetting the root discards languages from any previously opened project before
                ' the new ones are appended.
                oLanguagesXML.LoadXml("<languages></languages>")

                ' Appended first, so the en-us node always precedes the other languages in the
                ' merged document.
                If System.IO.File.Exists(oDirectory.FullName & "\en-us.xml") Then

                    oLanguageUSXML.Load(oDirectory.FullName & "\en-us.xml")

                    oNode = oLanguageUSXML.SelectSingleNode("language")

                    If Not oNode Is Nothing Then
                        oLanguagesXML.SelectSingleNode("/languages").AppendChild(oLanguagesXML.ImportNode(oNode, True))
                        oNode = Nothing
                    End If
                Else
                    MsgBox(My.Resources.ResourceManager.GetString("msgUSLanguageFileNotFound"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                    sErrorMessage = {sProjectName, sProjectDirName}
                    Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUSLanguageFileNotFound_Params"), errorHandler.enumErrorSeverity.significant, sErrorMessage)
                End If

                Dim oLanguageXML As System.Xml.XmlDocument = Nothing
                Dim oFile As System.IO.FileInfo

                For Each oFile In oDirectory.GetFiles

                    Try

                        If oFile.Extension.ToLower = ".xml" Then
                            ' en-us.xml was already appended above and is skipped so it does not
                            ' appear twice.
                            If Not oFile.Name = "en-us.xml" Then
                                oLanguageXML = New Xml.XmlDocument
                                oLanguageXML.Load(oFile.FullName)
                            End If
                        End If

                    Catch ex As Exception
                        ' One unreadable file aborts the whole load rather than skipping that
                        ' language; the languages appended so far stay in oLanguagesXML.
                        MsgBox(My.Resources.ResourceManager.GetString("msgLanguageFileCouldNotBeLoaded"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                        sErrorMessage = {sProjectName, sProjectDirName, oFile.FullName}
                        Throw New brinovelException(My.Resources.ResourceManager.GetString("msgLanguageFileCouldNotBeLoaded_Params"), errorHandler.enumErrorSeverity.significant, sErrorMessage)
                    End Try

                    ' oLanguageXML is cleared after each append. Without that, a later non-XML
                    ' entry or the en-us file would find the previous document still set and
                    ' append it a second time. A file whose root is not language keeps the
                    ' variable set but adds nothing, since the same node test fails again.
                    If Not oLanguageXML Is Nothing Then
                        oNode = oLanguageXML.SelectSingleNode("language")

                        If Not oNode Is Nothing Then
                            oLanguagesXML.SelectSingleNode("/languages").AppendChild(oLanguagesXML.ImportNode(oNode, True))
                            oNode = Nothing
                            oLanguageXML = Nothing
                        End If
                    End If

                Next

                Return True

            Else
                MsgBox(My.Resources.ResourceManager.GetString("msgUnableToFindLanguagesDirectory"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                sErrorMessage = {sProjectName, sProjectDirName & "\Xml\language"}
                Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUnableToFindLanguagesDirectory_Params"), errorHandler.enumErrorSeverity.significant, sErrorMessage)
            End If

        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

        End Try

    End Function

    ''' <summary>
    ''' Writes each language node in goLanguagesXML to its own file named by its locale attribute,
    ''' overwriting the existing file. For example, a node with locale fr-fr becomes fr-fr.xml in
    ''' the language folder. A node without a locale, or a failed write, stops the loop with a
    ''' logged error, and files written before that point stay updated.
    ''' </summary>
    Private Function bSaveLanguagesXML() As Boolean

        Try

            Dim oXmlHelper As New xmlHelper

            Dim sErrorMessage() As String
            bSaveLanguagesXML = False
            Dim oXmlNode As Xml.XmlNode
            Dim oXmlLanguagesNodeList As Xml.XmlNodeList

            Dim oLanguageXML As New Xml.XmlDocument
            Dim sLocale As String = ""

            Dim oDirectory As IO.DirectoryInfo

            ' Files are written where bGetLanguagesXML reads them for the same security level.
            If giSecurityLevel = enumSecurityLevel.store Then
                oDirectory = New DirectoryInfo(gsLivePath & "\Assets\Xml\language")
            Else
                oDirectory = New DirectoryInfo(gsProjectDir & "\Xml\language")
            End If

            If oDirectory.Exists Then

                oXmlLanguagesNodeList = goLanguagesXML.SelectNodes("languages/language")

                For Each oXmlNode In oXmlLanguagesNodeList

                    ' The locale is read from the language element itself, hence the empty child
                    ' path.
                    oXmlHelper.bGetAttributeValue(oXmlNode, "", "locale", sLocale, xmlHelper.enumThrowException.doNotThrowException)

                    If Not sLocale = "" Then
                        sLocale = sLocale & ".xml"
                        Try
                            ' LoadXml replaces the reused document's content with this one
                            ' language, so each saved file has the language element as its root,
                            ' the layout bGetLanguagesXML expects.
                            oLanguageXML.LoadXml(oXmlNode.OuterXml)
                            oLanguageXML.Save(oDirectory.FullName & "\" & sLocale)

                        Catch ex As Exception
                            sErrorMessage = {oDirectory.FullName, sLocale}
                            Throw New brinovelException(My.Resources.ResourceManager.GetString("msgLanguageFileCouldNotBeSaved_Params"), errorHandler.enumErrorSeverity.significant, sErrorMessage)
                        End Try
                    Else
                        sErrorMessage = {oDirectory.FullName, sLocale}
                        Throw New brinovelException(My.Resources.ResourceManager.GetString("msgLanguageFileDoesNotContainLocale_Params"), errorHandler.enumErrorSeverity.significant, sErrorMessage)
                    End If
                Next

                Return True

            Else
                MsgBox(My.Resources.ResourceManager.GetString("msgUnableToFindLanguagesDirectory"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                sErrorMessage = {gsProjectName, gsProjectDir & "\Xml\language"}
                Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUnableToFindLanguagesDirectory_Params"), errorHandler.enumErrorSeverity.significant, sErrorMessage)
            End If

        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

        End Try

    End Function

    ''' <summary>
    ''' Turns a project name into a folder name that does not yet exist under sProjectPath. The
    ''' characters \ / : * ? " &lt; &gt; are removed, then a counter starting at 1 is appended until
    ''' a free name is found. For Shop:West with ShopWest and ShopWest1 already present, the result
    ''' is ShopWest2. An empty string is returned if an exception is logged.
    ''' </summary>
    Private Function sGetProjectDir(ByVal sProjectPath As String, _
                            ByVal sProjectDirectory As String) As String

        Dim i As Integer = 1

        Try
            sGetProjectDir = ""

            sProjectDirectory = sProjectDirectory.Replace("\", "")
            sProjectDirectory = sProjectDirectory.Replace("/", "")
            sProjectDirectory = sProjectDirectory.Replace(":", "")
            sProjectDirectory = sProjectDirectory.Replace("*", "")
            sProjectDirectory = sProjectDirectory.Replace("?", "")
            sProjectDirectory = sProjectDirectory.Replace("""", "")
            sProjectDirectory = sProjectDirectory.Replace("<", "")
            sProjectDirectory = sProjectDirectory.Replace(">", "")

            ' The cleaned name is kept so each attempt appends a fresh number to it rather than to
            ' the previous attempt, giving Shop1, Shop2 and not Shop12.
            Dim sProjectDirectoryOriginal As String = sProjectDirectory

            Dim oDirectory As New IO.DirectoryInfo(sProjectPath & "\" & sProjectDirectory)

            ' The loop stops at the first free name, checking the disk once per number tried.
            While oDirectory.Exists
                sProjectDirectory = sProjectDirectoryOriginal & i.ToString
                oDirectory = New IO.DirectoryInfo(sProjectPath & "\" & sProjectDirectory)
                i += 1
            End While

            sGetProjectDir = sProjectDirectory

        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

            sGetProjectDir = ""

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

            sGetProjectDir = ""

        End Try

    End Function

    ''' <summary>
    ''' Builds a distributable copy of the open project in sDestinationDirectory. It copies the
    ''' installer base files, the application and live asset folders, each external module and
    ''' custom content folder referenced in settings, the store logo, and the project's XML with
    ''' only the selected languages. The exported settings.xml is then trimmed, and Setup.ini is
    ''' adjusted to the chosen languages. Any exception returns False; the destination may then hold
    ''' a partial export, as nothing already copied is removed.
    ''' </summary>
    Public Function bExportProject(ByVal sDestinationDirectory As String, _
                                    ByVal lstLanguagesToExport As ListBox) As Boolean


        Try

            bExportProject = False

            Dim oXmlHelper As New xmlHelper

            ' The installer base goes to the destination root and the application's own Assets
            ' into Content\Assets. bQuiet lets these copies merge into a destination that already
            ' exists.
            If Not bCopyDirectory(System.AppDomain.CurrentDomain.BaseDirectory & "distributionBase", sDestinationDirectory, True) Then
                Return False
            End If

            If Not bCopyDirectory(System.AppDomain.CurrentDomain.BaseDirectory & "Assets", sDestinationDirectory & "\Content\Assets", True) Then
                Return False
            End If

            ' editorAssets and, below, the hardware detection engine come from gsLivePath rather
            ' than the project, so every export ships the same copies.
            If Not bCopyDirectory(gsLivePath & "Assets\editorAssets", sDestinationDirectory & "\Content\Assets\editorAssets", True) Then
                Return False
            End If


            'External modules
            Dim oXmlDoc As New XmlDocument
            Dim sFileName As String = ""
            Dim sExternalModulesCopied As String = ""

            ' The folder is created even when no module is listed, so the exported layout always
            ' contains it.
            IO.Directory.CreateDirectory(sDestinationDirectory & "\Content\Assets\externalModules")

            ' Modules are listed per platform, so the same module can appear under several
            ' platforms. The comma list of copied names lets each folder be copied once.
            For Each n As Xml.XmlNode In goSettingsXML.SelectSingleNode("settings/externalModules/platforms").ChildNodes
                For Each n2 As Xml.XmlNode In n.SelectNodes("module")
                    oXmlHelper.bGetAttributeValue(n2, "", "name", sFileName, xmlHelper.enumThrowException.doNotThrowException)
                    ' These folder copies ignore bCopyDirectory's result, so a missing module or
                    ' content folder is logged but does not stop the export, unlike the base
                    ' folders above.
                    If Not sFileName = "" Then
                        If Not sExternalModulesCopied.Contains(sFileName) Then
                            sExternalModulesCopied = sExternalModulesCopied & "," & sFileName
                            bCopyDirectory(gsProjectDir & "\Assets\externalModules\" & sFileName, sDestinationDirectory & "\Content\Assets\externalModules\" & sFileName, True)
                        End If
                    End If
                Next
            Next

            If Not bCopyDirectory(gsLivePath & "Assets\hardwareDetectionEngine", sDestinationDirectory & "\Content\Assets\hardwareDetectionEngine", True) Then
                Return False
            End If

            'Custom content
            Dim sCustomContentCopied As String = ""

            IO.Directory.CreateDirectory(sDestinationDirectory & "\Content\Assets\customContent")
            For Each n2 As Xml.XmlNode In goSettingsXML.SelectNodes("settings/customContent/item")
                oXmlHelper.bGetAttributeValue(n2, "", "name", sFileName, xmlHelper.enumThrowException.doNotThrowException)
                If Not sFileName = "" Then
                    If Not sCustomContentCopied.Contains(sFileName) Then
                        sCustomContentCopied = sCustomContentCopied & "," & sFileName
                        bCopyDirectory(gsProjectDir & "\Assets\customContent\" & sFileName, sDestinationDirectory & "\Content\Assets\customContent\" & sFileName, True)
                    End If
                End If
            Next

            'Store logo
            oXmlHelper.bGetNodeValue(goSettingsXML, "settings/storeLogo", sFileName, xmlHelper.enumThrowException.doNotThrowException)
            ' The logo is a single file inside customContent rather than a folder, so it is copied
            ' on its own. A logo that is named in settings but missing on disk makes the whole
            ' export fail.
            If Not sFileName = "" Then
                If IO.File.Exists(gsProjectDir & "\Assets\customContent\" & sFileName) Then
                    System.IO.File.Copy(gsProjectDir & "\Assets\customContent\" & sFileName, sDestinationDirectory & "\Content\Assets\customContent\" & sFileName)
                Else
                    Throw New Exception("Store logo cannot be found.")
                End If
            End If

            'Settings.xml and playlist.xml
            IO.Directory.CreateDirectory(sDestinationDirectory & "\Content\Assets\xml")
            ' Copies every file in the project's Xml folder, including the language files and
            ' profile.xml, which the steps below then remove and replace.
            If Not bCopyDirectory(gsProjectDir & "\Xml", sDestinationDirectory & "\Content\Assets\xml", True) Then
                Return False
            End If

            'Tidy up settings.xml
            oXmlDoc.Load(sDestinationDirectory & "\Content\Assets\xml\settings.xml")
            ' Manual-entry items and the product code are stripped from the exported copy only;
            ' goSettingsXML and the project's own settings.xml keep them.
            For Each oXmlNode As Xml.XmlNode In oXmlDoc.SelectNodes("settings/manualEntryBiosItems/item")
                oXmlNode.ParentNode.RemoveChild(oXmlNode)
            Next
            oXmlHelper.bSetNodeValue(oXmlDoc, "settings/productCode", "", xmlHelper.enumThrowException.doNotThrowException)
            oXmlDoc.Save(sDestinationDirectory & "\Content\Assets\xml\settings.xml")


            ' The exported language folder is cleared and recreated, so that only the languages
            ' chosen in lstLanguagesToExport end up in it. profile.xml is not exported.
            System.IO.Directory.Delete(sDestinationDirectory & "\Content\Assets\xml\language", True)
            System.IO.File.Delete(sDestinationDirectory & "\Content\Assets\xml\profile.xml")
            System.IO.Directory.CreateDirectory(sDestinationDirectory & "\Content\Assets\xml\language")

            'Export language XML files
            Dim bEnglishUSCopied As Boolean = True
            Dim sLocalesCopied As String = ""
            ' Each selected item is a valueDescriptionPair whose sValue is a locale such as fr-fr.
            ' It is used as the file name here and later in the Setup.ini choice.
            For Each oLanguage As valueDescriptionPair In lstLanguagesToExport.SelectedItems
                System.IO.File.Copy(gsProjectDir & "\Xml\language\" & oLanguage.sValue & ".xml", sDestinationDirectory & "\Content\Assets\xml\language\" & oLanguage.sValue & ".xml")
                If oLanguage.sValue = "en-us" Then
                    bEnglishUSCopied = False
                End If
                sLocalesCopied = sLocalesCopied & oLanguage.sValue & ","
            Next
            ' Remove drops the trailing comma added in the loop, so fr-fr,de-de, becomes
            ' fr-fr,de-de.
            sLocalesCopied = sLocalesCopied.Remove(sLocalesCopied.Length - 1)

            ' bEnglishUSCopied stays True only when en-us was not selected. en-us.xml is then
            ' copied anyway, since bGetLanguagesXML and bValidateProject_bravaDor_V1 both require
            ' it.
            If bEnglishUSCopied Then
                System.IO.File.Copy(gsProjectDir & "\Xml\language\en-us.xml", sDestinationDirectory & "\Content\Assets\xml\language\en-us.xml")
            End If

            'Handle Setup.ini file
            Dim sSetupIniFileFullPath As String = ""
            Dim sMSTFile As String = ""
            Dim sLanguagesCopiedSplit() As String
            sSetupIniFileFullPath = sDestinationDirectory & "\Setup.ini"

            ' With only en-us selected, Setup.ini is left as shipped. With exactly one other
            ' locale, for example fr-fr, UBound of the split is 0, and the ProductFile line is
            ' pointed at that locale's MST file from the languageINI parameter. With two or more,
            ' for example en-us,fr-fr, bWriteINIFile appends language entries instead; in that
            ' mode it does not read the ProductFile key or text passed to it.
            If sLocalesCopied = "en-us" Then
                'Do nothing as we want to keep the MSI in English
            Else
                sLanguagesCopiedSplit = sLocalesCopied.Split(","c)
                If UBound(sLanguagesCopiedSplit) = 0 Then
                    'Single language
                    oXmlHelper.bGetNodeValue(goParametersXML, "parameters/parameter[name='languageINI']/values/value[name='" & sLanguagesCopiedSplit(0) & "']/mst", sMSTFile, xmlHelper.enumThrowException.doNotThrowException)
                    ' A False result from bWriteINIFile is turned into an exception, so the export
                    ' as a whole reports failure.
                    If Not bWriteINIFile(sSetupIniFileFullPath, enumINIFileWriteMode.oneLanguage, "ProductFile=", "ProductFile=Content\" & sMSTFile, sLanguagesCopiedSplit) Then
                        Throw New Exception("INI file cannot be found (" & sSetupIniFileFullPath & ").")
                    End If
                Else
                    'More than one language
                    If Not bWriteINIFile(sSetupIniFileFullPath, enumINIFileWriteMode.moreThanOneLanguage, "ProductFile=", "ProductFile=Content\" & sLanguagesCopiedSplit(0) & ".mst", sLanguagesCopiedSplit) Then
                        Throw New Exception("INI file cannot be found (" & sSetupIniFileFullPath & ").")
                    End If
                End If
            End If

            bExportProject = True

        Catch ex As Exception

            With New errorHandler
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

            bExportProject = False

        End Try

    End Function

    ''' <summary>
    ''' Checks that sProjectDirectory has the exported layout an import needs: Content\Assets\xml
    ''' holding settings.xml and playlist.xml, and its language subfolder holding en-us.xml. The
    ''' first missing piece is reported to the user, and False is returned. Finally the version
    ''' attribute on the settings root must match the required version exactly.
    ''' bImportProject_bravaDor_V1 assumes these files exist, so this check belongs before it.
    ''' </summary>
    Public Function bValidateProject_bravaDor_V1(ByVal sProjectDirectory As String) As Boolean

        Try

            Dim oXmlDoc As New XmlDocument
            Dim oXmlHelper As New xmlHelper
            Dim oXmlDirectoryInfoSettings As DirectoryInfo
            Dim oXmlDirectoryInfoLanguage As DirectoryInfo
            Dim sSettingsVersion As String = ""

            oXmlDirectoryInfoSettings = New IO.DirectoryInfo(sProjectDirectory & "\Content\Assets\xml")
            oXmlDirectoryInfoLanguage = New IO.DirectoryInfo(sProjectDirectory & "\Content\Assets\xml\language")

            If oXmlDirectoryInfoSettings.Exists Then
                If oXmlDirectoryInfoLanguage.Exists Then
                    If Not IO.File.Exists(oXmlDirectoryInfoSettings.FullName & "\settings.xml") Then
                        MsgBox(My.Resources.ResourceManager.GetString("msgImportSettingsFileNotFound") & " Path: " & oXmlDirectoryInfoSettings.FullName & "\settings.xml", MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                        Return False
                    End If
                    If Not IO.File.Exists(oXmlDirectoryInfoSettings.FullName & "\playlist.xml") Then
                        MsgBox(My.Resources.ResourceManager.GetString("msgImportPlaylistFileNotFound") & " Path: " & oXmlDirectoryInfoSettings.FullName & "\playlist.xml", MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                        Return False
                    End If
                    If Not IO.File.Exists(oXmlDirectoryInfoLanguage.FullName & "\en-us.xml") Then
                        MsgBox(My.Resources.ResourceManager.GetString("msgImportUSLanguageFileNotFound") & " Path: " & oXmlDirectoryInfoLanguage.FullName & "\en-us.xml", MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                        Return False
                    End If
                Else
                    MsgBox(My.Resources.ResourceManager.GetString("msgImportPathDoesNotExist") & " Path: " & sProjectDirectory & "\language", MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                    Return False
                End If
            Else
                MsgBox(My.Resources.ResourceManager.GetString("msgImportPathDoesNotExist") & " Path: " & sProjectDirectory & "\Content\Assets\xml", MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                Return False
            End If

            'Check version
            oXmlDoc.Load(oXmlDirectoryInfoSettings.FullName & "\settings.xml")
            oXmlHelper.bGetAttributeValue(oXmlDoc, "settings", "version", sSettingsVersion, xmlHelper.enumThrowException.doNotThrowException)
            ' An exact string comparison: 1.5 or 1.5.1 is refused just as a missing attribute is.
            If Not sSettingsVersion = "1.5.0" Then
                MsgBox(My.Resources.ResourceManager.GetString("msgImportWrongVersion") & " Version found: " & sSettingsVersion & " Version required: 1.5.0", MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                Return False
            End If

            Return True

        Catch ex As Exception

            With New errorHandler
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Merges an exported project into the open one. It loads the import's settings and playlist,
    ''' builds its languages document with the import layout, then merges price labels, custom
    ''' content, colours, logo, fact tags and external modules into goSettingsXML and goLanguagesXML
    ''' in memory. Asset folders, the logo and productData.xml are written into the open project
    ''' straight away. The merged XML reaches disk only when bSaveProject runs. gsProjectDir must
    ''' already point at an opened project.
    ''' </summary>
    Public Function bImportProject_bravaDor_V1(ByVal sProjectDirectory As String) As Boolean

        Try

            Dim oXmlHelper As New xmlHelper
            Dim oImportSettingsDoc As New XmlDocument
            Dim oImportPlaylistDoc As New XmlDocument
            Dim oImportLanguagesXML As New XmlDocument

            ' Both files are parsed before any merging, so a malformed file stops the import
            ' before the open project is changed.
            oImportSettingsDoc.Load(sProjectDirectory & "\Content\Assets\xml\settings.xml")
            oImportPlaylistDoc.Load(sProjectDirectory & "\Content\Assets\xml\playlist.xml")

            ' The project name is passed empty because it only appears in error messages. The
            ' import load type makes bGetLanguagesXML read Content\Assets\xml\language under the
            ' import folder.
            bGetLanguagesXML(enumLanguageFileLoadType.import, oImportLanguagesXML, "", sProjectDirectory)

            bImportPrice_bravaDor_V1(oImportLanguagesXML)
            bImportCustomContent_bravaDor_V1(oImportPlaylistDoc, oImportLanguagesXML, sProjectDirectory)
            bImportColours_bravaDor_V1(oImportSettingsDoc)
            bImportLogo_bravaDor_V1(oImportSettingsDoc, sProjectDirectory)
            bImportCustomFactTag_bravaDor_V1(oImportSettingsDoc, oImportLanguagesXML)
            bImportExternalModule_bravaDor_V1(oImportSettingsDoc, oImportLanguagesXML, sProjectDirectory)

            'Data entry
            If IO.File.Exists(sProjectDirectory & "\Content\Assets\xml\productData.xml") Then
                ' Imported product data replaces the open project's file outright, with overwrite
                ' on, and no merge is done. The file is reloaded so that goProductDataXML matches
                ' the disk.
                IO.File.Copy(sProjectDirectory & "\Content\Assets\xml\productData.xml", gsProjectDir & "\Xml\productData.xml", True)
                goProductDataXML.Load(gsProjectDir & "\Xml\productData.xml")
            End If

            'All good.
            'Set import flag, close potentially opened forms and exit function successfully
            giProjectImport = enumProjectImport.alreadyImported
            ' The flag is written into the in-memory settings, so bOpenProject sees it once the
            ' project has been saved. The screens in the import branch of bCloseDependantForms are
            ' then closed.
            oXmlHelper.bSetNodeValue(goSettingsXML, "settings/import", "1", xmlHelper.enumThrowException.doNotThrowException)
            bCloseDependantForms(enumCloseDependantForms.import)

            Return True

        Catch ex As Exception

            With New errorHandler
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Overwrites the price rollover, disclaimer and additional labels of every language in
    ''' goLanguagesXML with imported ones. A language that also exists in the import takes that
    ''' language's labels, and one that does not takes the import's en-us labels. With fr-fr and
    ''' ja-jp open and en-us and fr-fr imported, fr-fr gets the imported French text and ja-jp gets
    ''' the imported English text.
    ''' </summary>
    Public Function bImportPrice_bravaDor_V1(ByVal oImportLanguagesXML As XmlDocument) As Boolean

        Try

            Dim oXmlHelper As New xmlHelper
            Dim sRollOver As String = ""
            Dim sDisclaimer As String = ""
            Dim sAdditional As String = ""
            Dim oImportLanguageNode As XmlNode
            Dim oXmlNodes As XmlNodeList
            Dim oXmlNode As XmlNode
            Dim sCurrentLanguageLocale As String = ""
            Dim sCurrentRollOver As String = ""
            Dim sCurrentDisclaimer As String = ""
            Dim sCurrentAdditional As String = ""

            'Get en-us label
            oXmlHelper.bGetNodeValue(oImportLanguagesXML, "languages/language[@locale='en-us']/price/rollover", sRollOver, xmlHelper.enumThrowException.doNotThrowException)
            oXmlHelper.bGetNodeValue(oImportLanguagesXML, "languages/language[@locale='en-us']/price/disclaimer", sDisclaimer, xmlHelper.enumThrowException.doNotThrowException)
            oXmlHelper.bGetNodeValue(oImportLanguagesXML, "languages/language[@locale='en-us']/price/additional", sAdditional, xmlHelper.enumThrowException.doNotThrowException)

            'Get every language and try and match label.
            oXmlNodes = goLanguagesXML.SelectNodes("languages/language")
            ' Only languages of the open project are visited; imported languages it lacks are
            ' never added.
            For Each oXmlNode In oXmlNodes
                'Get locale
                oXmlHelper.bGetAttributeValue(oXmlNode, "", "locale", sCurrentLanguageLocale, xmlHelper.enumThrowException.doNotThrowException)

                'Find language
                oImportLanguageNode = oImportLanguagesXML.SelectSingleNode("languages/language[@locale='" & sCurrentLanguageLocale & "']")

                If Not oImportLanguageNode Is Nothing Then
                    'Language found for that locale, get label
                    oXmlHelper.bGetNodeValue(oImportLanguagesXML, "languages/language[@locale='" & sCurrentLanguageLocale & "']/price/rollover", sCurrentRollOver, xmlHelper.enumThrowException.doNotThrowException)
                    oXmlHelper.bGetNodeValue(oImportLanguagesXML, "languages/language[@locale='" & sCurrentLanguageLocale & "']/price/disclaimer", sCurrentDisclaimer, xmlHelper.enumThrowException.doNotThrowException)
                    oXmlHelper.bGetNodeValue(oImportLanguagesXML, "languages/language[@locale='" & sCurrentLanguageLocale & "']/price/additional", sCurrentAdditional, xmlHelper.enumThrowException.doNotThrowException)
                    oXmlHelper.bSetNodeValue(oXmlNode, "price/rollover", sCurrentRollOver, xmlHelper.enumThrowException.doNotThrowException)
                    oXmlHelper.bSetNodeValue(oXmlNode, "price/disclaimer", sCurrentDisclaimer, xmlHelper.enumThrowException.doNotThrowException)
                    oXmlHelper.bSetNodeValue(oXmlNode, "price/additional", sCurrentAdditional, xmlHelper.enumThrowException.doNotThrowException)
                Else
                    'No match found for that locale
                    oXmlHelper.bSetNodeValue(oXmlNode, "price/rollover", sRollOver, xmlHelper.enumThrowException.doNotThrowException)
                    oXmlHelper.bSetNodeValue(oXmlNode, "price/disclaimer", sDisclaimer, xmlHelper.enumThrowException.doNotThrowException)
                    oXmlHelper.bSetNodeValue(oXmlNode, "price/additional", sAdditional, xmlHelper.enumThrowException.doNotThrowException)
                End If
            Next

            Return True

        Catch ex As Exception
            With New errorHandler
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds each custom content item used by the imported playlists to the open project, giving it
    ''' a settings item, labels in every language and its asset folder. Items are found as playlist
    ''' entries whose text is customContent, with their details on a filterItem child. An item
    ''' already present in goSettingsXML is renamed with the first free numeric suffix. A name that
    ''' would resolve outside either customContent folder is skipped.
    ''' </summary>
    Public Function bImportCustomContent_bravaDor_V1(ByVal oImportPlaylistXML As XmlDocument, _
                                                 ByVal oImportLanguagesXML As XmlDocument, _
                                                 ByVal sProjectDirectory As String) As Boolean

        Try

            Dim oImportSettingsNode As XmlNode
            Dim oImportSettingsNodes As XmlNodeList
            Dim oCurrentSettingsNode As XmlNode
            Dim oCurrentSettingsNodes As XmlNodeList
            Dim oCurrentLanguageNode As XmlNode
            Dim oCurrentLanguageNodes As XmlNodeList
            Dim oImportLanguageNode As XmlNode = Nothing
            Dim oCustomContentNode As XmlNode
            Dim oCustomContentDocument As New XmlDocument
            Dim oTempNode As XmlNode
            Dim oTempNode2 As XmlNode

            Dim oXmlHelper As New xmlHelper
            Dim sCustomContentName As String
            Dim sCurrentLanguageLocale As String = ""
            Dim sAlreadyImportedCustomContent As String = ""

            Dim bContinueWhileLoop As Boolean = True
            Dim bIsDuplicate As Boolean = False
            Dim iDuplicateCount As Integer = 1
            Dim sNewCustomContentName As String = ""
            Dim sSourceFileName As String = ""
            Dim sShowInWindow As String = ""
            Dim sLocked As String = ""
            Dim sAddToMainDisclaimer As String = ""

            sCustomContentName = ""

            'Iterate through playlists and import custom content
            oImportSettingsNodes = oImportPlaylistXML.SelectNodes("playlist/playlist/item[.='customContent']")
            For Each oImportSettingsNode In oImportSettingsNodes
                'Get custom content name
                oXmlHelper.bGetAttributeValue(oImportSettingsNode, "filterItem", "name", sCustomContentName, xmlHelper.enumThrowException.doNotThrowException)

                ' The comma-terminated list stops a second playlist entry for the same item from
                ' being imported twice. With banner,promo, recorded, another promo entry is
                ' skipped, while promo2 is not.
                If sAlreadyImportedCustomContent.Contains(sCustomContentName & ",") Then
                    'Content has already been imported. Skip it.
                ElseIf Not bIsPathInsideDirectory(gsProjectDir & "\Assets\customContent", gsProjectDir & "\Assets\customContent\" & sCustomContentName) OrElse _
                       Not bIsPathInsideDirectory(sProjectDirectory & "\Content\Assets\CustomContent", sProjectDirectory & "\Content\Assets\CustomContent\" & sCustomContentName) Then
                    'Content name does not resolve to a folder within the content directory. Skip it.
                Else
                    'Find an item in settings.xml
                    oCurrentSettingsNode = goSettingsXML.SelectSingleNode("settings/customContent/item[@name='" & sCustomContentName & "']")
                    ' A clash starts a search for the first free suffix from 1. With promo and
                    ' promo1 present, promo2 is free, so the item becomes promo2. bIsDuplicate is
                    ' always True when the loop ends, so the suffix is always applied.
                    If Not oCurrentSettingsNode Is Nothing Then
                        'Found an item already: find a free name for it
                        bContinueWhileLoop = True
                        bIsDuplicate = False
                        iDuplicateCount = 1
                        sNewCustomContentName = sCustomContentName
                        While bContinueWhileLoop
                            oCurrentSettingsNode = goSettingsXML.SelectSingleNode("settings/customContent/item[@name='" & sNewCustomContentName & iDuplicateCount.ToString & "']")
                            If oCurrentSettingsNode Is Nothing Then
                                bContinueWhileLoop = False
                                bIsDuplicate = True
                            Else
                                iDuplicateCount = iDuplicateCount + 1
                            End If
                        End While

                        If bIsDuplicate Then
                            sNewCustomContentName = sCustomContentName & iDuplicateCount.ToString
                            bIsDuplicate = False
                        End If
                    Else
                        sNewCustomContentName = sCustomContentName
                    End If

                    ' A fresh item element is built from a fixed template each time. Its name,
                    ' file name, window, locked and disclaimer attributes are then set from the
                    ' import's filterItem, and duration stays empty.
                    oCustomContentDocument.LoadXml("<item name='' filename='' showInWindow='' locked='false' addToMainDisclaimer='' duration=''></item>")
                    oXmlHelper.bSetAttributeValue(oCustomContentDocument, "item", "name", sNewCustomContentName, xmlHelper.enumThrowException.doNotThrowException, False)
                    oXmlHelper.bGetAttributeValue(oImportSettingsNode, "filterItem", "filename", sSourceFileName, xmlHelper.enumThrowException.doNotThrowException)
                    oXmlHelper.bSetAttributeValue(oCustomContentDocument, "item", "filename", sSourceFileName, xmlHelper.enumThrowException.doNotThrowException, False)
                    oXmlHelper.bGetAttributeValue(oImportSettingsNode, "filterItem", "showInWindow", sShowInWindow, xmlHelper.enumThrowException.doNotThrowException)
                    oXmlHelper.bSetAttributeValue(oCustomContentDocument, "item", "showInWindow", sShowInWindow, xmlHelper.enumThrowException.doNotThrowException, False)
                    oXmlHelper.bGetAttributeValue(oImportSettingsNode, "filterItem", "locked", sLocked, xmlHelper.enumThrowException.doNotThrowException)
                    oXmlHelper.bSetAttributeValue(oCustomContentDocument, "item", "locked", sLocked, xmlHelper.enumThrowException.doNotThrowException, False)
                    oXmlHelper.bGetAttributeValue(oImportSettingsNode, "filterItem", "addToMainDisclaimer", sAddToMainDisclaimer, xmlHelper.enumThrowException.doNotThrowException)
                    oXmlHelper.bSetAttributeValue(oCustomContentDocument, "item", "addToMainDisclaimer", sAddToMainDisclaimer, xmlHelper.enumThrowException.doNotThrowException, False)

                    'Add conditions
                    oCurrentSettingsNodes = oImportSettingsNode.SelectNodes("filterItem/filter")
                    ' Every filter condition under the import's filterItem is copied into the new
                    ' item unchanged.
                    For Each oCurrentSettingsNode In oCurrentSettingsNodes
                        oCustomContentDocument.SelectSingleNode("item").AppendChild(oCustomContentDocument.ImportNode(oCurrentSettingsNode, True))
                    Next

                    'Add customcontent node to final settings document
                    oCustomContentNode = oCustomContentDocument.SelectSingleNode("item")
                    ' ImportNode copies the item into goSettingsXML, so oCustomContentDocument can
                    ' be reloaded for the next item without affecting this one.
                    goSettingsXML.SelectSingleNode("settings/customContent").AppendChild(goSettingsXML.ImportNode(oCustomContentNode, True))

                    'Find node for that content item in import language file (en-us)
                    oImportLanguageNode = oImportLanguagesXML.SelectSingleNode("languages/language[@locale='en-us']/customContent/item[@name='" & sCustomContentName & "']")

                    'Copy that node in the rest of the language files with the updated name
                    If Not oImportLanguageNode Is Nothing Then
                        ' Labels are copied only when the import's en-us file describes this item.
                        ' Each open language then takes the matching imported language's item if
                        ' that locale was imported, adding nothing if that file lacks the item. A
                        ' language missing from the import takes the en-us item instead. Every
                        ' copy is renamed to the new name, so it matches the settings entry.
                        oCurrentLanguageNodes = goLanguagesXML.SelectNodes("languages/language")
                        For Each oCurrentLanguageNode In oCurrentLanguageNodes
                            'Get locale
                            oXmlHelper.bGetAttributeValue(oCurrentLanguageNode, "", "locale", sCurrentLanguageLocale, xmlHelper.enumThrowException.doNotThrowException)

                            'Find language
                            oTempNode = oImportLanguagesXML.SelectSingleNode("languages/language[@locale='" & sCurrentLanguageLocale & "']")

                            If Not oTempNode Is Nothing Then
                                'Language found for that locale, get label
                                oTempNode = oImportLanguagesXML.SelectSingleNode("languages/language[@locale='" & sCurrentLanguageLocale & "']/customContent/item[@name='" & sCustomContentName & "']")
                                If Not oTempNode Is Nothing Then
                                    oTempNode2 = goLanguagesXML.SelectSingleNode("languages/language[@locale='" & sCurrentLanguageLocale & "']/customContent").AppendChild(goLanguagesXML.ImportNode(oTempNode, True))
                                    oXmlHelper.bSetAttributeValue(oTempNode2, "", "name", sNewCustomContentName, xmlHelper.enumThrowException.doNotThrowException)
                                End If
                            Else
                                'No match found for that locale
                                oTempNode = oCurrentLanguageNode.SelectSingleNode("customContent").AppendChild(goLanguagesXML.ImportNode(oImportLanguageNode, True))
                                oXmlHelper.bSetAttributeValue(oTempNode, "", "name", sNewCustomContentName, xmlHelper.enumThrowException.doNotThrowException)
                            End If
                        Next
                    End If

                    ' The imported name is recorded, not the new one, because later playlist
                    ' entries still refer to the imported name.
                    sAlreadyImportedCustomContent = sAlreadyImportedCustomContent & sCustomContentName & ","

                    'Copy content contents
                    bCopyDirectory(sProjectDirectory & "\Content\Assets\CustomContent\" & sCustomContentName, gsProjectDir & "\Assets\customContent\" & sNewCustomContentName, False)

                End If
            Next

            Return True

        Catch ex As Exception
            With New errorHandler
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds the imported external modules to the open project, platform by platform. Each gets its
    ''' module node under the same platform element in goSettingsXML, labels in every language and
    ''' its asset folder. A module whose name is already used on any platform is renamed with the
    ''' first free numeric suffix, checked across all platforms. Each module name is imported once
    ''' even when several platforms list it. Names that would resolve outside either externalModules
    ''' folder are skipped.
    ''' </summary>
    Public Function bImportExternalModule_bravaDor_V1(ByVal oImportSettingsXML As XmlDocument, _
                                                 ByVal oImportLanguagesXML As XmlDocument, _
                                                 ByVal sProjectDirectory As String) As Boolean

        Try

            Dim oXmlHelper As New xmlHelper
            Dim sModuleName As String = ""
            Dim oImportLanguageNode As XmlNode = Nothing
            Dim oImportSettingsPlatformNode As XmlNode
            Dim oImportSettingsModuleNode As XmlNode = Nothing
            Dim oImportSettingsModuleNodes As XmlNodeList
            Dim sCurrentSettingsModuleName As String = ""
            Dim oCurrentSettingsPlatformNode As XmlNode
            Dim oCurrentSettingsModuleNode As XmlNode = Nothing
            Dim oCurrentSettingsModuleNodes As XmlNodeList
            Dim sAlreadyImportedExternalModules As String = ""
            Dim bModuleExists As Boolean = False
            Dim sNewModuleName As String = ""
            Dim bIsDuplicate As Boolean = False
            Dim iDuplicateCount As Integer = 1
            Dim bContinueWhileLoop As Boolean = True
            Dim oCurrentSettingsNode As Xml.XmlNode = Nothing
            Dim oCurrentLanguageNode As Xml.XmlNode
            Dim oCurrentLanguageNodes As Xml.XmlNodeList
            Dim oTempNode As XmlNode
            Dim sCurrentLanguageLocale As String = ""

            'Iterate through import document and find the modules that haven't already been imported yet
            For Each oImportSettingsPlatformNode In oImportSettingsXML.SelectSingleNode("settings/externalModules/platforms").ChildNodes
                ' Each child of platforms is one platform element, and its module children are
                ' that platform's modules.
                oImportSettingsModuleNodes = oImportSettingsPlatformNode.SelectNodes("module")
                For Each oImportSettingsModuleNode In oImportSettingsModuleNodes
                    'Get import module name
                    oXmlHelper.bGetAttributeValue(oImportSettingsModuleNode, "", "name", sModuleName, xmlHelper.enumThrowException.doNotThrowException)
                    ' Three conditions must hold: the name was not already imported from another
                    ' platform, and it stays inside both the open and the imported externalModules
                    ' folders. A name such as ..\..\Xml resolves outside and is skipped without a
                    ' message.
                    If Not sAlreadyImportedExternalModules.Contains(sModuleName & ",") AndAlso _
                       bIsPathInsideDirectory(gsProjectDir & "\Assets\externalModules", gsProjectDir & "\Assets\externalModules\" & sModuleName) AndAlso _
                       bIsPathInsideDirectory(sProjectDirectory & "\Content\Assets\externalModules", sProjectDirectory & "\Content\Assets\externalModules\" & sModuleName) Then
                        'Check if the current settings has a module with the same name
                        For Each oCurrentSettingsPlatformNode In goSettingsXML.SelectSingleNode("settings/externalModules/platforms").ChildNodes
                            oCurrentSettingsModuleNodes = oCurrentSettingsPlatformNode.SelectNodes("module")
                            ' Reset per platform, so after the outer loop it is True only if some
                            ' platform broke out on a match.
                            bModuleExists = False
                            For Each oCurrentSettingsModuleNode In oCurrentSettingsModuleNodes
                                oXmlHelper.bGetAttributeValue(oCurrentSettingsModuleNode, "", "name", sCurrentSettingsModuleName, xmlHelper.enumThrowException.doNotThrowException)
                                If sCurrentSettingsModuleName = sModuleName Then
                                    bModuleExists = True
                                    Exit For
                                End If
                            Next
                            If bModuleExists Then
                                Exit For
                            End If
                        Next

                        ' Renaming tries suffixes 1, 2 and so on against every module on every
                        ' platform until one is unused. With api and api1 present, the new name is
                        ' api2.
                        bContinueWhileLoop = True
                        iDuplicateCount = 1
                        sNewModuleName = sModuleName
                        If bModuleExists Then
                            While bContinueWhileLoop
                                bIsDuplicate = False
                                'Loop through all settings modules to see if a module with that name already exists
                                For Each oCurrentSettingsPlatformNode In goSettingsXML.SelectSingleNode("settings/externalModules/platforms").ChildNodes
                                    oCurrentSettingsModuleNodes = oCurrentSettingsPlatformNode.SelectNodes("module")
                                    For Each oCurrentSettingsModuleNode In oCurrentSettingsModuleNodes
                                        oXmlHelper.bGetAttributeValue(oCurrentSettingsModuleNode, "", "name", sCurrentSettingsModuleName, xmlHelper.enumThrowException.doNotThrowException)
                                        If sCurrentSettingsModuleName = sNewModuleName & iDuplicateCount.ToString Then
                                            bIsDuplicate = True
                                            Exit For
                                        End If
                                    Next
                                    If bIsDuplicate Then
                                        Exit For
                                    End If
                                Next
                                If bIsDuplicate Then
                                    iDuplicateCount = iDuplicateCount + 1
                                Else
                                    'Create a new module with that name
                                    sNewModuleName = sNewModuleName & iDuplicateCount.ToString
                                    bContinueWhileLoop = False
                                End If
                            End While

                            ' Cleared for the next module. The module is then appended under the
                            ' open settings' platform element with the same element name as the
                            ' import's, which must already exist there.
                            bModuleExists = False
                        End If

                        'Copy module node in settings file
                        oCurrentSettingsNode = goSettingsXML.SelectSingleNode("settings/externalModules/platforms/" & oImportSettingsPlatformNode.Name).AppendChild(goSettingsXML.ImportNode(oImportSettingsModuleNode, True))

                        'Update module name attribute
                        oXmlHelper.bSetAttributeValue(oCurrentSettingsNode, "", "name", sNewModuleName, xmlHelper.enumThrowException.doNotThrowException)

                        'Find node for that module in import language file (en-us)
                        oImportLanguageNode = oImportLanguagesXML.SelectSingleNode("languages/language[@locale='en-us']/externalModules/module[@name='" & sModuleName & "']")

                        'Copy that node in the rest of the language files with the updated name
                        If Not oImportLanguageNode Is Nothing Then
                            ' Same label rules as custom content: the matching imported language
                            ' first, then en-us for languages the import lacks, with each copy
                            ' renamed to the new module name.
                            oCurrentLanguageNodes = goLanguagesXML.SelectNodes("languages/language")
                            For Each oCurrentLanguageNode In oCurrentLanguageNodes
                                'Get locale
                                oXmlHelper.bGetAttributeValue(oCurrentLanguageNode, "", "locale", sCurrentLanguageLocale, xmlHelper.enumThrowException.doNotThrowException)

                                'Find language
                                oTempNode = oImportLanguagesXML.SelectSingleNode("languages/language[@locale='" & sCurrentLanguageLocale & "']")

                                If Not oTempNode Is Nothing Then
                                    'Language found for that locale, get label
                                    oTempNode = oImportLanguagesXML.SelectSingleNode("languages/language[@locale='" & sCurrentLanguageLocale & "']/externalModules/module[@name='" & sModuleName & "']")
                                    If Not oTempNode Is Nothing Then
                                        oCurrentSettingsNode = goLanguagesXML.SelectSingleNode("languages/language[@locale='" & sCurrentLanguageLocale & "']/externalModules").AppendChild(goLanguagesXML.ImportNode(oTempNode, True))
                                        oXmlHelper.bSetAttributeValue(oCurrentSettingsNode, "", "name", sNewModuleName, xmlHelper.enumThrowException.doNotThrowException)
                                    End If
                                Else
                                    'No match found for that locale
                                    oTempNode = oCurrentLanguageNode.SelectSingleNode("externalModules").AppendChild(goLanguagesXML.ImportNode(oImportLanguageNode, True))
                                    oXmlHelper.bSetAttributeValue(oTempNode, "", "name", sNewModuleName, xmlHelper.enumThrowException.doNotThrowException)
                                End If
                            Next
                        End If

                        ' The imported name is recorded, so the same module listed under another
                        ' platform is skipped.
                        sAlreadyImportedExternalModules = sAlreadyImportedExternalModules & sModuleName & ","

                        'Copy module contents
                        bCopyDirectory(sProjectDirectory & "\Content\Assets\externalModules\" & sModuleName, gsProjectDir & "\Assets\externalModules\" & sNewModuleName, False)

                    End If
                Next
            Next

            Return True

        Catch ex As Exception

            With New errorHandler
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Adds every imported custom fact tag (a customBiosItems item) to the open project and copies
    ''' its labels into each language. Unlike the other imports, items are identified by a name
    ''' child element, no assets are copied, and there is no once-only list. Two imported items with
    ''' the same name are both added, the second one renamed. An existing name gets the first free
    ''' numeric suffix, so warranty becomes warranty1 when only warranty exists.
    ''' </summary>
    Public Function bImportCustomFactTag_bravaDor_V1(ByVal oImportSettingsXML As XmlDocument, _
                                                 ByVal oImportLanguagesXML As XmlDocument) As Boolean

        Try

            Dim oXmlHelper As New xmlHelper
            Dim sName As String = ""
            Dim oImportLanguageNode As XmlNode = Nothing
            Dim oImportSettingsNode As XmlNode
            Dim oImportSettingsNodes As XmlNodeList
            Dim oCurrentSettingsNode As XmlNode
            Dim oCurrentLanguageNode As XmlNode
            Dim oCurrentLanguageNodes As XmlNodeList
            Dim oTempNode As XmlNode
            Dim oTempNode2 As XmlNode
            Dim sCurrentLanguageLocale As String = ""
            Dim bContinueWhileLoop As Boolean = True
            Dim bIsDuplicate As Boolean = False
            Dim iDuplicateCount As Integer = 1
            Dim sNewnodeName As String = ""

            'Iterate through import document and find the items that haven't already been imported yet
            oImportSettingsNodes = oImportSettingsXML.SelectNodes("settings/customBiosItems/item")
            For Each oImportSettingsNode In oImportSettingsNodes
                'Get node name
                oXmlHelper.bGetNodeValue(oImportSettingsNode, "name", sName, xmlHelper.enumThrowException.doNotThrowException)

                'Check if item exists
                oCurrentSettingsNode = goSettingsXML.SelectSingleNode("settings/customBiosItems/item[name='" & sName & "']")
                If Not oCurrentSettingsNode Is Nothing Then
                    'Exists already
                    bContinueWhileLoop = True
                    bIsDuplicate = False
                    iDuplicateCount = 1
                    sNewnodeName = sName
                    While bContinueWhileLoop
                        oCurrentSettingsNode = goSettingsXML.SelectSingleNode("settings/customBiosItems/item[name='" & sNewnodeName & iDuplicateCount.ToString & "']")
                        If oCurrentSettingsNode Is Nothing Then
                            bContinueWhileLoop = False
                            bIsDuplicate = True
                        Else
                            iDuplicateCount = iDuplicateCount + 1
                        End If
                    End While

                    If bIsDuplicate Then
                        sNewnodeName = sNewnodeName & iDuplicateCount.ToString
                        bIsDuplicate = False
                    End If
                Else
                    'Doesn't exist already
                    sNewnodeName = sName
                End If

                'Copy node in settings.xml file
                oCurrentSettingsNode = goSettingsXML.SelectSingleNode("settings/customBiosItems").AppendChild(goSettingsXML.ImportNode(oImportSettingsNode, True))
                ' The name child of the newly appended copy is rewritten; the import node itself
                ' is left unchanged.
                oXmlHelper.bSetNodeValue(oCurrentSettingsNode, "name", sNewnodeName, xmlHelper.enumThrowException.doNotThrowException)

                'Copy node in language files
                'Find node for that item in import language file (en-us)
                oImportLanguageNode = oImportLanguagesXML.SelectSingleNode("languages/language[@locale='en-us']/customBiosItems/item[name='" & sName & "']")

                'Copy that node in the rest of the language files with the updated name
                If Not oImportLanguageNode Is Nothing Then
                    ' Label copy follows the same rules as custom content, with the new name
                    ' written to each copy's name child.
                    oCurrentLanguageNodes = goLanguagesXML.SelectNodes("languages/language")
                    For Each oCurrentLanguageNode In oCurrentLanguageNodes
                        'Get locale
                        oXmlHelper.bGetAttributeValue(oCurrentLanguageNode, "", "locale", sCurrentLanguageLocale, xmlHelper.enumThrowException.doNotThrowException)

                        'Find language
                        oTempNode = oImportLanguagesXML.SelectSingleNode("languages/language[@locale='" & sCurrentLanguageLocale & "']")

                        If Not oTempNode Is Nothing Then
                            'Language found for that locale, get label
                            oTempNode = oImportLanguagesXML.SelectSingleNode("languages/language[@locale='" & sCurrentLanguageLocale & "']/customBiosItems/item[name='" & sName & "']")
                            If Not oTempNode Is Nothing Then
                                oTempNode2 = goLanguagesXML.SelectSingleNode("languages/language[@locale='" & sCurrentLanguageLocale & "']/customBiosItems").AppendChild(goLanguagesXML.ImportNode(oTempNode, True))
                                oXmlHelper.bSetNodeValue(oTempNode2, "name", sNewnodeName, xmlHelper.enumThrowException.doNotThrowException)
                            End If
                        Else
                            'No match found for that locale
                            oTempNode = oCurrentLanguageNode.SelectSingleNode("customBiosItems").AppendChild(goLanguagesXML.ImportNode(oImportLanguageNode, True))
                            oXmlHelper.bSetNodeValue(oTempNode, "name", sNewnodeName, xmlHelper.enumThrowException.doNotThrowException)
                        End If
                    Next
                End If
            Next

            Return True

        Catch ex As Exception

            With New errorHandler
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Merges imported colours by their name child. A colour already present has only its rgb value
    ''' replaced and keeps any other children. A colour not present is appended whole. An imported
    ''' header colour, for example, overwrites the rgb of the open header entry, while a footer
    ''' entry absent from the open settings is added.
    ''' </summary>
    Public Function bImportColours_bravaDor_V1(ByVal oImportSettingsXML As XmlDocument) As Boolean

        Try

            Dim oXmlHelper As New xmlHelper
            Dim sName As String = ""
            Dim sRGB As String = ""
            Dim oCurrentSettingsNode As XmlNode
            Dim oImportSettingsNode As XmlNode
            Dim oImportSettingsNodes As XmlNodeList

            oImportSettingsNodes = oImportSettingsXML.SelectNodes("settings/colours/colour")
            For Each oImportSettingsNode In oImportSettingsNodes
                oXmlHelper.bGetNodeValue(oImportSettingsNode, "name", sName, xmlHelper.enumThrowException.doNotThrowException)
                ' Precondition: the name is quoted inside the XPath, so a colour name containing
                ' an apostrophe makes the query throw, and the merge is logged as failed.
                oCurrentSettingsNode = goSettingsXML.SelectSingleNode("settings/colours/colour[name='" & sName & "']")
                If Not oCurrentSettingsNode Is Nothing Then
                    oXmlHelper.bGetNodeValue(oImportSettingsNode, "rgb", sRGB, xmlHelper.enumThrowException.doNotThrowException)
                    oXmlHelper.bSetNodeValue(oCurrentSettingsNode, "rgb", sRGB, xmlHelper.enumThrowException.doNotThrowException)
                Else
                    goSettingsXML.SelectSingleNode("settings/colours").AppendChild(goSettingsXML.ImportNode(oImportSettingsNode, True))
                End If
            Next

            Return True

        Catch ex As Exception

            With New errorHandler
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Copies the store logo settings from the import into the open settings, and copies the logo
    ''' file into the open customContent folder, overwriting a file of the same name. All three
    ''' settings are always written, so an empty imported logo name replaces the open one. A logo
    ''' name that would resolve outside either customContent folder is cleared first; the setting is
    ''' then written empty and no file is copied.
    ''' </summary>
    Public Function bImportLogo_bravaDor_V1(ByVal oImportSettingsXML As XmlDocument, _
                                        ByVal sProjectDirectory As String) As Boolean

        Try

            Dim oXmlHelper As New xmlHelper
            Dim sStoreLogo As String = ""
            Dim sStoreLogoBaseColour As String = ""
            Dim sStoreLogoOnBar As String = ""

            oXmlHelper.bGetNodeValue(oImportSettingsXML, "settings/storeLogo", sStoreLogo, xmlHelper.enumThrowException.doNotThrowException)
            oXmlHelper.bGetNodeValue(oImportSettingsXML, "settings/storeLogoOnBar", sStoreLogoOnBar, xmlHelper.enumThrowException.doNotThrowException)
            oXmlHelper.bGetNodeValue(oImportSettingsXML, "settings/storeLogoBaseColour", sStoreLogoBaseColour, xmlHelper.enumThrowException.doNotThrowException)

            If Not sStoreLogo = "" Then
                If Not bIsPathInsideDirectory(gsProjectDir & "\Assets\customContent", gsProjectDir & "\Assets\customContent\" & sStoreLogo) OrElse _
                   Not bIsPathInsideDirectory(sProjectDirectory & "\Content\Assets\CustomContent", sProjectDirectory & "\Content\Assets\CustomContent\" & sStoreLogo) Then
                    sStoreLogo = ""
                End If
            End If

            oXmlHelper.bSetNodeValue(goSettingsXML, "settings/storeLogo", sStoreLogo, xmlHelper.enumThrowException.doNotThrowException)
            oXmlHelper.bSetNodeValue(goSettingsXML, "settings/storeLogoOnBar", sStoreLogoOnBar, xmlHelper.enumThrowException.doNotThrowException)
            oXmlHelper.bSetNodeValue(goSettingsXML, "settings/storeLogoBaseColour", sStoreLogoBaseColour, xmlHelper.enumThrowException.doNotThrowException)

            If Not sStoreLogo = "" Then
                ' A logo named in the import's settings but missing from its folder is kept as a
                ' setting without a file.
                If System.IO.File.Exists(sProjectDirectory & "\Content\Assets\CustomContent\" & sStoreLogo) Then
                    System.IO.File.Copy(sProjectDirectory & "\Content\Assets\CustomContent\" & sStoreLogo, gsProjectDir & "\Assets\customContent\" & sStoreLogo, True)
                End If
            End If

            Return True

        Catch ex As Exception

            With New errorHandler
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Looks up an external module's display label by its name attribute and returns it through
    ''' sModuleDescription. The path spans every language node, so which language's label comes back
    ''' depends on bGetNodeValue and document order; bGetLanguagesXML puts en-us first.
    ''' </summary>
    Public Function bGetExternalModuleDisplayName(ByVal sModuleName As String, _
                                                  ByRef sModuleDescription As String) As Boolean
        Try

            Dim oXmlHelper As New xmlHelper

            oXmlHelper.bGetNodeValue(goLanguagesXML, _
                                     "languages/language/externalModules/module[@name='" & sModuleName & "']/displayLabel", _
                                     sModuleDescription, _
                                     xmlHelper.enumThrowException.doNotThrowException)


        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

        End Try

    End Function

    ''' <summary>
    ''' The same lookup for a playlist item, matched by its name child element rather than an
    ''' attribute.
    ''' </summary>
    Public Function bGetPlaylistDisplayName(ByVal sModuleName As String, _
                                                  ByRef sModuleDescription As String) As Boolean
        Try

            Dim oXmlHelper As New xmlHelper

            oXmlHelper.bGetNodeValue(goLanguagesXML, _
                                     "languages/language/playlistItems/item[name='" & sModuleName & "']/displayLabel", _
                                     sModuleDescription, _
                                     xmlHelper.enumThrowException.doNotThrowException)


        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

        End Try

    End Function

    ''' <summary>
    ''' The same lookup for custom content, matched by the name attribute and reading displayName
    ''' rather than displayLabel.
    ''' </summary>
    Public Function bGetCustomContentDisplayName(ByVal sModuleName As String, _
                                                  ByRef sModuleDescription As String) As Boolean
        Try

            Dim oXmlHelper As New xmlHelper

            oXmlHelper.bGetNodeValue(goLanguagesXML, _
                                     "languages/language/customContent/item[@name='" & sModuleName & "']/displayName", _
                                     sModuleDescription, _
                                     xmlHelper.enumThrowException.doNotThrowException)


        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

        End Try

    End Function

    ''' <summary>
    ''' The same lookup for a custom fact tag, matched by its name child element.
    ''' </summary>
    Public Function bGetBiosDisplayName(ByVal sModuleName As String, _
                              ByRef sModuleDescription As String) As Boolean
        Try

            Dim oXmlHelper As New xmlHelper

            oXmlHelper.bGetNodeValue(goLanguagesXML, _
                                     "languages/language/customBiosItems/item[name='" & sModuleName & "']/displayLabel", _
                                     sModuleDescription, _
                                     xmlHelper.enumThrowException.doNotThrowException)


        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

        End Try

    End Function

    ''' <summary>
    ''' Loads the parameters.xml file
    ''' </summary>
    Public Function bLoadParametersXml(ByVal oXmlParameters As XmlDocument, _
                                       ByVal sPath As String, _
                                       ByVal sFileName As String, _
                                       ByVal bFileIsEncrypted As Boolean) As Boolean

        ' Reads sPath & sFileName as text, decrypts it when bFileIsEncrypted is set, and loads the
        ' result into oXmlParameters. The document is passed ByVal, but as a reference type it is
        ' the caller's own object that gets loaded; this is how bOpenProject fills
        ' goProjectParametersXML. sPath has to end with a separator. Any read, decrypt or parse
        ' failure is logged, and the function returns its default False.
        Dim oCrypto As New crypto()
        Dim tr As StreamReader = Nothing
        Dim sMessageEncrypted As String = ""

        Try

            'Load parameters.xml
            tr = File.OpenText(sPath & sFileName)
            sMessageEncrypted = tr.ReadToEnd()
            ' The reader is closed before decrypting, so the file is not held open while the rest
            ' runs.
            tr.Close()

            If bFileIsEncrypted Then
                sMessageEncrypted = oCrypto.DecryptString128Bit(sMessageEncrypted, "ENCRYPTION_KEY_PLACEHOLDER")
            End If

            oXmlParameters.LoadXml(sMessageEncrypted)

            If oXmlParameters Is Nothing Then
                MsgBox(My.Resources.ResourceManager.GetString("msgUnableToFindParametersXml"), MsgBoxStyle.Critical, gsAPPLICATION_TITLE)
                bLoadParametersXml = False
                Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUnableToFindParametersXml"), errorHandler.enumErrorSeverity.significant, Nothing)
            Else
                Return True
            End If

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

        Finally
            tr = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Copies the contents of sSrcDir into sDestDir recursively, creating the destination and
    ''' overwriting files of the same name. A missing source always fails. An existing destination
    ''' fails only when bQuiet is False, so callers that want to merge pass True. Returns True on
    ''' success and False after logging any failure, including one part way through the copy.
    ''' </summary>
    Public Function bCopyDirectory(ByVal sSrcDir As String, _
                            ByVal sDestDir As String, _
                            Optional ByVal bQuiet As Boolean = False) As Boolean

        Dim sErrorMessage() As String

        Try
            ' Both checks come before anything is created, so a refused call leaves the
            ' destination untouched.
            If (Not Directory.Exists(sSrcDir)) Then
                sErrorMessage = {sSrcDir}
                Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUnableToFindSourceDir_Params"), errorHandler.enumErrorSeverity.significant, sErrorMessage)
            End If

            If (Directory.Exists(sDestDir)) Then
                If (bQuiet = False) Then
                    sErrorMessage = {sDestDir}
                    Throw New brinovelException(My.Resources.ResourceManager.GetString("msgDestinationDirAlreadyExists_Params"), errorHandler.enumErrorSeverity.significant, sErrorMessage)
                End If
            End If

            ' A separator is appended when missing so that names can be concatenated: C:\Out
            ' becomes C:\Out\, and a.txt is copied to C:\Out\a.txt. An empty sDestDir makes
            ' Substring throw, which is logged as a failure.
            If (sDestDir.Substring(sDestDir.Length - 1, 1) <> Path.DirectorySeparatorChar) Then
                sDestDir &= Path.DirectorySeparatorChar
            End If

            If Not Directory.Exists(sDestDir) Then
                Directory.CreateDirectory(sDestDir)
            End If

            Dim sFileName As String

            ' GetFileSystemEntries returns full paths of files and subfolders alike.
            ' Directory.Exists tells them apart, and Path.GetFileName takes the last segment for
            ' the destination name.
            For Each sFileName In Directory.GetFileSystemEntries(sSrcDir)
                If Directory.Exists(sFileName) Then
                    ' Subfolders recurse with bQuiet True so they merge into existing folders. A
                    ' failure inside one is logged there, and the loop continues with the next
                    ' entry.
                    bCopyDirectory(sFileName, sDestDir & Path.GetFileName(sFileName), True)
                Else
                    File.Copy(sFileName, sDestDir & Path.GetFileName(sFileName), True)
                End If
            Next

            bCopyDirectory = True

        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

        End Try

    End Function

    ''' <summary>
    ''' Tells whether sPath, once made absolute with .. resolved, lies strictly inside sBaseDir. The
    ''' base gets one trailing separator, so a sibling such as customContent2 does not pass as
    ''' inside customContent, and case is ignored. For base C:\P\customContent, the name ..\x
    ''' resolves to C:\P\x and fails, and an empty name resolves to the base itself and also fails.
    ''' An invalid path makes GetFullPath throw and yields False.
    ''' </summary>
    Private Function bIsPathInsideDirectory(ByVal sBaseDir As String, _
                                            ByVal sPath As String) As Boolean

        Try
            Dim sBase As String = Path.GetFullPath(sBaseDir).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim sFull As String = Path.GetFullPath(sPath).TrimEnd(Path.DirectorySeparatorChar)
            Return sFull.StartsWith(sBase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the last folder name of a path that exists on disk: a directory's own name, or a
    ''' file's parent folder. C:\A\B\ gives B, and C:\A\B\f.txt also gives B. A path that exists as
    ''' neither gives an empty string. Only backslashes are trimmed.
    ''' </summary>
    Public Function sGetLastFolderInPath(ByVal path As String) As String

        Dim delimits As Char() = {"\"c}

        'If the attached directory exists then return the directory name
        If (Directory.Exists(path)) Then
            Return New DirectoryInfo(path.TrimEnd(delimits)).Name
            'Or if the attached file exists then return the directory of the file
        ElseIf (File.Exists(path)) Then
            Return Directory.GetParent(path.TrimEnd(delimits)).Name
        End If

        Return ""

    End Function

    ''' <summary>
    ''' Edits an installer Setup.ini for the exported languages. In single-language mode the file is
    ''' read, each line is cleaned, any line containing sKey is replaced whole by sText, and a
    ''' TransformMSI line is added at the end. In multi-language mode sKey and sText are not used.
    ''' Instead, a numbered Language and LanguageFile pair is appended for each selected locale
    ''' other than en-us, read from the languageINI parameter. Returns False after logging any
    ''' failure.
    ''' </summary>
    Public Function bWriteINIFile(ByVal sINIFile As String, _
                                  ByVal iMode As enumINIFileWriteMode, _
                                  ByVal sKey As String, _
                                  ByVal sText As String, _
                                  ByVal aSelectedLanguages() As String) As Boolean

        Dim aINIContent() As String
        Dim sMSTFile As String
        Dim sLanguageDescription As String
        Dim sINITxt As String
        Dim oSW As IO.StreamWriter
        Dim oXmlHelper As New xmlHelper
        Dim oNode As XmlNode
        Dim iCounter As Integer
        Dim i As Integer
        Dim j As Integer

        sINITxt = ""
        sLanguageDescription = ""
        sMSTFile = ""
        iCounter = 1

        Try
            Select Case iMode

                Case enumINIFileWriteMode.oneLanguage

                    'Load file
                    sINITxt = System.IO.File.ReadAllText(sINIFile)

                    'Split into string array- one line per array item
                    aINIContent = sINITxt.Split(CChar(vbCrLf))

                    'Loop through all values and replace the mst value
                    For j = 0 To UBound(aINIContent)
                        ' Splitting on CChar(vbCrLf) uses only the carriage return, which leaves
                        ' each line feed at the start of the next element. The pattern removes
                        ' every character outside its allowed set, which strips those line feeds
                        ' and any other control characters.
                        aINIContent(j) = sRegExpReplace(aINIContent(j), "[^A-Za-z 0-9 \.,\?'""!@#\$%\^&\*\(\)-_=\+;:<>\/\\\|\}\{\[\]`~]*", "")
                        If aINIContent(j).Contains(sKey) Then
                            aINIContent(j) = sText
                        End If
                    Next

                    'Save INI file - Make sure to append TransformMSI property as it contains the name of the file to be installed
                    If aINIContent(UBound(aINIContent)) = "" Then
                        ' A file that ends with a line break leaves an empty last element, which
                        ' is reused for the TransformMSI line. Otherwise the line is appended
                        ' after the rewrite, on its own line.
                        aINIContent(UBound(aINIContent)) = "TransformMSI=Content\Intel bravaDor v5.msi"
                        System.IO.File.WriteAllLines(sINIFile, aINIContent)
                    Else
                        System.IO.File.WriteAllLines(sINIFile, aINIContent)
                        oSW = System.IO.File.AppendText(sINIFile)
                        oSW.WriteLine("TransformMSI=Content\Intel bravaDor v5.msi")
                        oSW.Close()
                    End If

                Case enumINIFileWriteMode.moreThanOneLanguage

                    'Append language keys into INI file
                    oSW = System.IO.File.AppendText(sINIFile)

                    ' iCounter counts only the locales written, so en-us leaves no gap. For
                    ' en-us,fr-fr,de-de, fr-fr gets Language1 and LanguageFile1 and de-de gets
                    ' Language2 and LanguageFile2, each taken from the data and mst children of
                    ' that locale's value.
                    For i = 0 To UBound(aSelectedLanguages)
                        If Not aSelectedLanguages(i) = "en-us" Then
                            'Get description and MST for current language
                            oNode = goParametersXML.SelectSingleNode("parameters/parameter[name='languageINI']/values/value[name='" & aSelectedLanguages(i) & "']")
                            If Not oNode Is Nothing Then
                                oXmlHelper.bGetNodeValue(oNode, "data", sLanguageDescription, xmlHelper.enumThrowException.doNotThrowException)
                                oXmlHelper.bGetNodeValue(oNode, "mst", sMSTFile, xmlHelper.enumThrowException.doNotThrowException)

                                oSW.WriteLine("Language" & iCounter.ToString & "=" & sLanguageDescription)
                                oSW.WriteLine("LanguageFile" & iCounter.ToString & "=" & sMSTFile)

                                iCounter = iCounter + 1
                            Else
                                ' A selected locale with no languageINI entry aborts the write
                                ' with an exception, which the Catch below logs.
                                Throw New Exception("Language file could not be found in parameters file.")
                            End If
                        End If
                    Next

                    oSW.Close()

            End Select

            Return True

        Catch ex As Exception
            With New errorHandler
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds a new Regex from sPattern on every call and replaces all matches in sString. There is
    ''' no handler here, so an invalid pattern throws to the caller.
    ''' </summary>
    Public Function sRegExpReplace(ByVal sString As String, _
                             ByVal sPattern As String, _
                             ByVal sReplacementValue As String) As String

        Dim oRegEx As New System.Text.RegularExpressions.Regex(sPattern)
        Dim sValue As String = oRegEx.Replace(sString, sReplacementValue)
        oRegEx = Nothing
        Return sValue

    End Function

    ''' <summary>
    ''' Retrieves a resource string from the assembly
    ''' </summary>
    Public Function sGetResource(ByVal sResourceName As String) As String

        ' The resource name is the assembly name followed by sResourceName, so callers pass the
        ' rest, including the leading dot, as in .templateProject.xml. A name with no resource
        ' gives a Nothing stream, the StreamReader constructor throws, and an empty string is
        ' returned after logging.
        Try

            Dim oAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
            Dim oStream As System.IO.Stream = oAssembly.GetManifestResourceStream(oAssembly.GetName.Name & sResourceName)
            Dim oTextStreamReader As System.IO.StreamReader = New System.IO.StreamReader(oStream)

            sGetResource = oTextStreamReader.ReadToEnd

        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

            sGetResource = ""

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

            sGetResource = ""

        End Try

    End Function

    ''' <summary>
    ''' Answers whether the current security level may use the screen named sResource. The two top
    ''' levels are always allowed. The retailer HQ level reads accessRightsTier2 and the store level
    ''' reads accessRightsTier3 from goProjectParametersXML, and only an allowed value of exactly
    ''' true grants access. A missing entry, any other text, any other level or an exception returns
    ''' False.
    ''' </summary>
    Public Function bHasPermission(ByVal sResource As String) As Boolean

        Try

            Dim oXmlHelper As New xmlHelper
            Dim sSecurityValue As String = ""

            bHasPermission = False

            Select Case giSecurityLevel

                Case enumSecurityLevel.intel, enumSecurityLevel.admin

                    Return True

                Case enumSecurityLevel.retailerHQ

                    oXmlHelper.bGetNodeValue(goProjectParametersXML, "parameters/parameter[name='accessRightsTier2']/values/value[name='" & sResource & "']/allowed", sSecurityValue, xmlHelper.enumThrowException.doNotThrowException)
                    If sSecurityValue = "true" Then
                        Return True
                    End If

                Case enumSecurityLevel.store

                    oXmlHelper.bGetNodeValue(goProjectParametersXML, "parameters/parameter[name='accessRightsTier3']/values/value[name='" & sResource & "']/allowed", sSecurityValue, xmlHelper.enumThrowException.doNotThrowException)
                    If sSecurityValue = "true" Then
                        Return True
                    End If

            End Select

        Catch ex As brinovelException

            With New errorHandler()
                .logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
            End With

            Return False

        Catch ex As Exception

            With New errorHandler()
                .logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
            End With

            Return False

        End Try

    End Function

End Module
