Imports System.Data.SqlClient


Public Class frmSecurity
    'Used to detect when a value has changed, so that the screen is marked as dirty' 

#Region "variables"
    ''' <summary>
    ''' Shared dirty flag: set by eventHandler on any wired control change, cleared at the end of
    ''' populateForm and after a successful save in frmSecurity_FormClosing.
    ''' </summary>
    Dim mbIsDirty As Boolean = False
#End Region

#Region "Properties"

    ''' <summary>
    ''' Reads and writes mbIsDirty directly, so setting it from outside bypasses no checks and
    ''' triggers no save by itself.
    ''' </summary>
    Public Property bIsDirty() As Boolean
        Get
            bIsDirty = mbIsDirty
        End Get
        Set(ByVal Value As Boolean)
            mbIsDirty = Value
        End Set

    End Property

#End Region

#Region "Functions"

    'Event handler called when any value in the form is changed' 
    Public Sub eventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Every control wired by addHandlerToControls shares this one handler, so the sender
            ' is ignored and any change simply marks the whole screen as needing a save.
            mbIsDirty = True
        Catch ex As brinovelException
            Dim eHandler As New errorHandler
            eHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
        Catch ex As Exception
            Dim eHandler As New errorHandler
            eHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
        End Try
    End Sub


    'Adds the above eventhandler to all relevant controls on the form' 
    Public Sub addHandlerToControls()
        Try
            ' Only direct children of the form are visited, so controls sitting inside panels or
            ' group boxes are not wired and edits to them would not mark the screen dirty.
            For Each ctl In Me.Controls

                ' The type test is an exact match, so a class derived from TextBox (or any of the
                ' other four types) fails it and gets no handler.
                If ctl.GetType() Is GetType(System.Windows.Forms.TextBox) Then
                    Dim txt As System.Windows.Forms.TextBox = CType(ctl, System.Windows.Forms.TextBox)
                    AddHandler txt.TextChanged, AddressOf eventHandler
                End If

                If ctl.GetType() Is GetType(System.Windows.Forms.CheckBox) Then
                    Dim chk As System.Windows.Forms.CheckBox = CType(ctl, System.Windows.Forms.CheckBox)
                    AddHandler chk.CheckedChanged, AddressOf eventHandler
                End If

                If ctl.GetType() Is GetType(System.Windows.Forms.ComboBox) Then
                    Dim cbo As System.Windows.Forms.ComboBox = CType(ctl, System.Windows.Forms.ComboBox)
                    AddHandler cbo.SelectedIndexChanged, AddressOf eventHandler
                End If

                If ctl.GetType() Is GetType(System.Windows.Forms.ListBox) Then
                    Dim lst As System.Windows.Forms.ListBox = CType(ctl, System.Windows.Forms.ListBox)
                    AddHandler lst.SelectedIndexChanged, AddressOf eventHandler
                End If

                If ctl.GetType() Is GetType(System.Windows.Forms.RadioButton) Then
                    Dim rdo As System.Windows.Forms.RadioButton = CType(ctl, System.Windows.Forms.RadioButton)
                    AddHandler rdo.CheckedChanged, AddressOf eventHandler
                End If

            Next
        Catch ex As brinovelException
            Dim eHandler As New errorHandler
            eHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
        Catch ex As Exception
            Dim eHandler As New errorHandler
            eHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
        End Try

    End Sub


#End Region

#Region "events"
    Private Sub frmSecurity_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing with unsaved changes always attempts a save first; an unchanged screen closes
        ' without touching the XML.
        If mbIsDirty Then
            ' A failed save (a duplicate password, or an exception that bSaveSecurity logged)
            ' cancels the close, so the form stays open with the rejected field reset and focused.
            If Not bSaveSecurity() Then
                e.Cancel = True
                Exit Sub
            End If
            mbIsDirty = False
            ' The new values are passed on by marking the main form dirty; this requires the form
            ' to be hosted inside a frmMain, since ParentForm is cast to that type.
            CType(Me.ParentForm, frmMain).bIsDirty = True
        End If
    End Sub

    Private Sub frmSecurity_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim mnuLHMenu = New MenuStrip

        Try
            Me.Text = My.Resources.frmSecurity_title
            bInitialiseLeftHandMenu(mnuLHMenu)
            ' The menu entry is found by its item name, so bInitialiseLeftHandMenu must create an
            ' item keyed "frmSecurity" or this lookup fails and the rest of the load is skipped
            ' into the catch.
            mnuLHMenu.Items.Item("frmSecurity").BackColor = SystemColors.Control     'highlight current section
            Me.MainMenuStrip = mnuLHMenu
            Me.Controls.Add(mnuLHMenu)

            wbContent.DocumentText = sGetPageContent("contentSecurity.html")
            hlpHelpProvider.HelpNamespace = gsEditorAssetsDir & "helpSecurity.html"

            ' Handlers are attached only after the fields are filled, so loading the stored
            ' passwords does not fire TextChanged into eventHandler and mark the screen dirty.
            populateForm()

            addHandlerToControls()
        Catch ex As brinovelException
            Dim eHandler As New errorHandler
            eHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
        Catch ex As Exception
            Dim eHandler As New errorHandler
            eHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
        End Try
    End Sub

#End Region

#Region "subs"

    Private Sub populateForm()
        Dim oXMLHelper As New xmlHelper
        Dim sTemp As String = ""
        Dim sPwBravador As String = ""
        Try
            ' Each level edits its own tier password in txtPasswordCurrentTier and the tier
            ' directly below in txtPassword; admin and intel share one branch and both edit the
            ' intel and retailerHQ passwords; a level matching no case leaves the fields empty.
            Select Case giSecurityLevel
                Case enumSecurityLevel.admin, enumSecurityLevel.intel
                    lblSetPasswordCurrentTier.Text = "Set password for customisation tool for tier 1 access"
                    lblSetPassword.Text = "Set password for customisation tool for tier 2 access (Retailer HQ)"

                    oXMLHelper.bGetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='intel']/password", sTemp, xmlHelper.enumThrowException.doNotThrowException)
                    txtPasswordCurrentTier.Text = sTemp
                    oXMLHelper.bGetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='retailerHQ']/password", sTemp, xmlHelper.enumThrowException.doNotThrowException)
                    txtPassword.Text = sTemp
                    ' The third field comes from the settings XML rather than the project
                    ' parameters, and it is loaded the same way at every level.
                    oXMLHelper.bGetNodeValue(goSettingsXML, "settings/passwords/bravador", sPwBravador, xmlHelper.enumThrowException.doNotThrowException)
                    txtBravadorPassword.Text = sPwBravador

                Case enumSecurityLevel.retailerHQ
                    lblSetPasswordCurrentTier.Text = "Set password for customisation tool for tier 2 access"
                    lblSetPassword.Text = "Set password for customisation tool for tier 3 access (Store staff)"

                    oXMLHelper.bGetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='retailerHQ']/password", sTemp, xmlHelper.enumThrowException.doNotThrowException)
                    txtPasswordCurrentTier.Text = sTemp
                    oXMLHelper.bGetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='store']/password", sTemp, xmlHelper.enumThrowException.doNotThrowException)
                    txtPassword.Text = sTemp
                    oXMLHelper.bGetNodeValue(goSettingsXML, "settings/passwords/bravador", sPwBravador, xmlHelper.enumThrowException.doNotThrowException)
                    txtBravadorPassword.Text = sPwBravador

                ' The store level has no lower tier, so the second field is hidden and the
                ' remaining label and textbox are moved to fixed coordinates to fill the gap.
                Case enumSecurityLevel.store
                    lblSetPassword.Visible = False
                    txtPassword.Visible = False
                    lblSetiposPassword.Location = New System.Drawing.Point(220, 210)
                    txtBravadorPassword.Location = New System.Drawing.Point(540, 207)

                    lblSetPasswordCurrentTier.Text = "Set password for customisation tool for tier 3 access"

                    oXMLHelper.bGetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='store']/password", sTemp, xmlHelper.enumThrowException.doNotThrowException)
                    txtPasswordCurrentTier.Text = sTemp
                    oXMLHelper.bGetNodeValue(goSettingsXML, "settings/passwords/bravador", sPwBravador, xmlHelper.enumThrowException.doNotThrowException)
                    txtBravadorPassword.Text = sPwBravador
            End Select

            ' Cleared last so that nothing raised while filling the fields leaves the screen
            ' marked as changed.
            bIsDirty = False
        Catch ex As brinovelException
            Dim eHandler As New errorHandler
            eHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
        Catch ex As Exception
            Dim eHandler As New errorHandler
            eHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
        End Try
    End Sub

    Function bSaveSecurity() As Boolean
        Dim oXMLHelper As New xmlHelper
        Dim sPWAdmin As String = ""
        Dim sPWIntel As String = ""
        Dim sPwRetailerHQ As String = ""
        Dim sPwStore As String = ""

        ' Defaults to failure; only reaching the end of the Select without an early exit or an
        ' exception returns True.
        bSaveSecurity = False
        Try

            ' All four stored tier passwords are read before any check, so conflicts are tested
            ' against the values last saved, not against what is typed in the other field.
            oXMLHelper.bGetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='admin']/password", sPWAdmin, xmlHelper.enumThrowException.doNotThrowException)
            oXMLHelper.bGetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='intel']/password", sPWIntel, xmlHelper.enumThrowException.doNotThrowException)
            oXMLHelper.bGetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='retailerHQ']/password", sPwRetailerHQ, xmlHelper.enumThrowException.doNotThrowException)
            oXMLHelper.bGetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='store']/password", sPwStore, xmlHelper.enumThrowException.doNotThrowException)
            ' In each branch a clash shows msgPasswordInUse, puts the stored value back in the
            ' offending field, focuses it and exits with False; no node is written until both
            ' checks pass.
            Select Case giSecurityLevel
                Case enumSecurityLevel.admin, enumSecurityLevel.intel
                    'check that password are not used for another tier

                    If txtPassword.Text = sPWIntel Or txtPassword.Text = sPwStore Or txtPassword.Text = sPWAdmin Or txtPasswordCurrentTier.Text = txtPassword.Text Then
                        MsgBox(My.Resources.msgPasswordInUse, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                        'reset value and return user behind
                        txtPassword.Text = sPwRetailerHQ
                        txtPassword.Focus()
                        Exit Function
                    End If

                    ' This check compares the typed current-tier password with the stored
                    ' retailerHQ value, so with admin level, if retailerHQ was "abc" and the user
                    ' moves it to "xyz" while typing "abc" as the intel password, the save is
                    ' still rejected.
                    If txtPasswordCurrentTier.Text = sPwRetailerHQ Or txtPasswordCurrentTier.Text = sPwStore Or txtPasswordCurrentTier.Text = sPWAdmin Or txtPasswordCurrentTier.Text = txtPassword.Text Then
                        MsgBox(My.Resources.msgPasswordInUse, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                        'reset value and return user behind
                        txtPasswordCurrentTier.Text = sPWIntel
                        txtPasswordCurrentTier.Focus()
                        Exit Function
                    End If

                    ' Writes go to the shared XML objects; the closing handler then flags frmMain
                    ' as dirty for the changes to be carried further.
                    oXMLHelper.bSetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='intel']/password", txtPasswordCurrentTier.Text, xmlHelper.enumThrowException.doNotThrowException)
                    oXMLHelper.bSetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='retailerHQ']/password", txtPassword.Text, xmlHelper.enumThrowException.doNotThrowException)
                    oXMLHelper.bSetNodeValue(goSettingsXML, "settings/passwords/bravador", txtBravadorPassword.Text, xmlHelper.enumThrowException.doNotThrowException)

                Case enumSecurityLevel.retailerHQ
                    ' Here the lower field is tested against the stored retailerHQ password too,
                    ' so a retailerHQ user cannot give store staff the same password as their own
                    ' saved one even after changing their own field.
                    If txtPassword.Text = sPWIntel Or txtPassword.Text = sPwRetailerHQ Or txtPassword.Text = sPWAdmin Or txtPasswordCurrentTier.Text = txtPassword.Text Then
                        MsgBox(My.Resources.msgPasswordInUse, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                        'reset value and return user behind
                        txtPassword.Text = sPwStore
                        txtPassword.Focus()
                        Exit Function
                    End If

                    If txtPasswordCurrentTier.Text = sPWIntel Or txtPasswordCurrentTier.Text = sPwStore Or txtPasswordCurrentTier.Text = sPWAdmin Or txtPasswordCurrentTier.Text = txtPassword.Text Then
                        MsgBox(My.Resources.msgPasswordInUse, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                        'reset value and return user behind
                        txtPasswordCurrentTier.Text = sPwRetailerHQ
                        txtPasswordCurrentTier.Focus()
                        Exit Function
                    End If

                    oXMLHelper.bSetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='retailerHQ']/password", txtPasswordCurrentTier.Text, xmlHelper.enumThrowException.doNotThrowException)
                    oXMLHelper.bSetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='store']/password", txtPassword.Text, xmlHelper.enumThrowException.doNotThrowException)
                    oXMLHelper.bSetNodeValue(goSettingsXML, "settings/passwords/bravador", txtBravadorPassword.Text, xmlHelper.enumThrowException.doNotThrowException)

                Case enumSecurityLevel.store
                    ' The store level only checks its own password against the three higher tiers;
                    ' there is no lower field to compare with.
                    If txtPasswordCurrentTier.Text = sPWIntel Or txtPasswordCurrentTier.Text = sPwRetailerHQ Or txtPasswordCurrentTier.Text = sPWAdmin Then
                        MsgBox(My.Resources.msgPasswordInUse, MsgBoxStyle.Exclamation, gsAPPLICATION_TITLE)
                        'reset value and return user behind
                        txtPasswordCurrentTier.Text = sPwStore
                        txtPasswordCurrentTier.Focus()
                        Exit Function
                    End If

                    oXMLHelper.bSetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='store']/password", txtPasswordCurrentTier.Text, xmlHelper.enumThrowException.doNotThrowException)
                    ' The settings password is written at every level without any uniqueness check
                    ' against the tier passwords.
                    oXMLHelper.bSetNodeValue(goSettingsXML, "settings/passwords/bravador", txtBravadorPassword.Text, xmlHelper.enumThrowException.doNotThrowException)
            End Select
            ' Reached only when no conflict exited early; an exception skips this, is logged by
            ' the handlers below and leaves the result False, which keeps the form from closing.
            bSaveSecurity = True

        Catch ex As brinovelException
            Dim eHandler As New errorHandler
            eHandler.logException(ex, ex.Message, ex.MessageParameters, ex.Severity)
        Catch ex As Exception
            Dim eHandler As New errorHandler
            eHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.critical)
        End Try
    End Function

#End Region

End Class
