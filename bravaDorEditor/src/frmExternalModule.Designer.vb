<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExternalModule
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExternalModule))
        Me.lblExternalModule = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.cmbExternalModule = New System.Windows.Forms.ComboBox()
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.btnEditLanguagesDisplayName = New System.Windows.Forms.Button()
        Me.lblBRAVADORDisplayName = New System.Windows.Forms.Label()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtExternalModuleFolder = New System.Windows.Forms.TextBox()
        Me.lblExternalModuleFolder = New System.Windows.Forms.Label()
        Me.lblExternalModuleExe = New System.Windows.Forms.Label()
        Me.cmbExternalModuleExe = New System.Windows.Forms.ComboBox()
        Me.lblCommandLineArgs = New System.Windows.Forms.Label()
        Me.txtCommandLineArgs = New System.Windows.Forms.TextBox()
        Me.lblFormFactor = New System.Windows.Forms.Label()
        Me.chkLaptop = New System.Windows.Forms.CheckBox()
        Me.chkDesktop = New System.Windows.Forms.CheckBox()
        Me.chkAllFormFactors = New System.Windows.Forms.CheckBox()
        Me.chkLock = New System.Windows.Forms.CheckBox()
        Me.fbExternalModuleFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.wbContent = New System.Windows.Forms.WebBrowser()
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'lblExternalModule
        '
        Me.lblExternalModule.AutoSize = True
        Me.lblExternalModule.Location = New System.Drawing.Point(220, 201)
        Me.lblExternalModule.Name = "lblExternalModule"
        Me.lblExternalModule.Size = New System.Drawing.Size(131, 13)
        Me.lblExternalModule.TabIndex = 0
        Me.lblExternalModule.Text = "Select an External Module"
        '
        'btnDelete
        '
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(682, 195)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(120, 25)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Delete this module"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'cmbExternalModule
        '
        Me.cmbExternalModule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExternalModule.FormattingEnabled = True
        Me.cmbExternalModule.Location = New System.Drawing.Point(367, 198)
        Me.cmbExternalModule.Name = "cmbExternalModule"
        Me.cmbExternalModule.Size = New System.Drawing.Size(309, 21)
        Me.cmbExternalModule.TabIndex = 3
        '
        'btnAddNew
        '
        Me.btnAddNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddNew.Location = New System.Drawing.Point(596, 167)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(80, 25)
        Me.btnAddNew.TabIndex = 5
        Me.btnAddNew.Text = "Add new"
        Me.btnAddNew.UseVisualStyleBackColor = True
        '
        'btnEditLanguagesDisplayName
        '
        Me.btnEditLanguagesDisplayName.Location = New System.Drawing.Point(376, 270)
        Me.btnEditLanguagesDisplayName.Name = "btnEditLanguagesDisplayName"
        Me.btnEditLanguagesDisplayName.Size = New System.Drawing.Size(128, 25)
        Me.btnEditLanguagesDisplayName.TabIndex = 10
        Me.btnEditLanguagesDisplayName.Text = "Edit languages"
        Me.btnEditLanguagesDisplayName.UseVisualStyleBackColor = True
        '
        'lblBRAVADORDisplayName
        '
        Me.lblBRAVADORDisplayName.AutoSize = True
        Me.lblBRAVADORDisplayName.Location = New System.Drawing.Point(220, 275)
        Me.lblBRAVADORDisplayName.Name = "lblBRAVADORDisplayName"
        Me.lblBRAVADORDisplayName.Size = New System.Drawing.Size(95, 13)
        Me.lblBRAVADORDisplayName.TabIndex = 9
        Me.lblBRAVADORDisplayName.Text = "bravaDor display name"
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(691, 307)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(80, 25)
        Me.btnBrowse.TabIndex = 41
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtExternalModuleFolder
        '
        Me.txtExternalModuleFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtExternalModuleFolder.Location = New System.Drawing.Point(376, 310)
        Me.txtExternalModuleFolder.Name = "txtExternalModuleFolder"
        Me.txtExternalModuleFolder.ReadOnly = True
        Me.txtExternalModuleFolder.Size = New System.Drawing.Size(309, 20)
        Me.txtExternalModuleFolder.TabIndex = 40
        '
        'lblExternalModuleFolder
        '
        Me.lblExternalModuleFolder.AutoSize = True
        Me.lblExternalModuleFolder.Location = New System.Drawing.Point(220, 318)
        Me.lblExternalModuleFolder.Name = "lblExternalModuleFolder"
        Me.lblExternalModuleFolder.Size = New System.Drawing.Size(111, 13)
        Me.lblExternalModuleFolder.TabIndex = 39
        Me.lblExternalModuleFolder.Text = "External module folder"
        '
        'lblExternalModuleExe
        '
        Me.lblExternalModuleExe.AutoSize = True
        Me.lblExternalModuleExe.Location = New System.Drawing.Point(220, 356)
        Me.lblExternalModuleExe.Name = "lblExternalModuleExe"
        Me.lblExternalModuleExe.Size = New System.Drawing.Size(108, 13)
        Me.lblExternalModuleExe.TabIndex = 42
        Me.lblExternalModuleExe.Text = "External module (exe)"
        '
        'cmbExternalModuleExe
        '
        Me.cmbExternalModuleExe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExternalModuleExe.FormattingEnabled = True
        Me.cmbExternalModuleExe.Location = New System.Drawing.Point(376, 353)
        Me.cmbExternalModuleExe.Name = "cmbExternalModuleExe"
        Me.cmbExternalModuleExe.Size = New System.Drawing.Size(309, 21)
        Me.cmbExternalModuleExe.TabIndex = 43
        '
        'lblCommandLineArgs
        '
        Me.lblCommandLineArgs.AutoSize = True
        Me.lblCommandLineArgs.Location = New System.Drawing.Point(220, 393)
        Me.lblCommandLineArgs.Name = "lblCommandLineArgs"
        Me.lblCommandLineArgs.Size = New System.Drawing.Size(125, 13)
        Me.lblCommandLineArgs.TabIndex = 44
        Me.lblCommandLineArgs.Text = "Command line arguments"
        '
        'txtCommandLineArgs
        '
        Me.txtCommandLineArgs.Location = New System.Drawing.Point(376, 393)
        Me.txtCommandLineArgs.Name = "txtCommandLineArgs"
        Me.txtCommandLineArgs.Size = New System.Drawing.Size(309, 20)
        Me.txtCommandLineArgs.TabIndex = 45
        '
        'lblFormFactor
        '
        Me.lblFormFactor.AutoSize = True
        Me.lblFormFactor.Location = New System.Drawing.Point(220, 434)
        Me.lblFormFactor.Name = "lblFormFactor"
        Me.lblFormFactor.Size = New System.Drawing.Size(60, 13)
        Me.lblFormFactor.TabIndex = 46
        Me.lblFormFactor.Text = "Form factor"
        '
        'chkLaptop
        '
        Me.chkLaptop.AutoSize = True
        Me.chkLaptop.Location = New System.Drawing.Point(576, 433)
        Me.chkLaptop.Name = "chkLaptop"
        Me.chkLaptop.Size = New System.Drawing.Size(55, 17)
        Me.chkLaptop.TabIndex = 51
        Me.chkLaptop.Tag = "laptop"
        Me.chkLaptop.Text = "laptop"
        Me.chkLaptop.UseVisualStyleBackColor = True
        '
        'chkDesktop
        '
        Me.chkDesktop.AutoSize = True
        Me.chkDesktop.Location = New System.Drawing.Point(496, 433)
        Me.chkDesktop.Name = "chkDesktop"
        Me.chkDesktop.Size = New System.Drawing.Size(64, 17)
        Me.chkDesktop.TabIndex = 50
        Me.chkDesktop.Tag = "desktop"
        Me.chkDesktop.Text = "desktop"
        Me.chkDesktop.UseVisualStyleBackColor = True
        '
        'chkAllFormFactors
        '
        Me.chkAllFormFactors.AutoSize = True
        Me.chkAllFormFactors.Location = New System.Drawing.Point(376, 433)
        Me.chkAllFormFactors.Name = "chkAllFormFactors"
        Me.chkAllFormFactors.Size = New System.Drawing.Size(101, 17)
        Me.chkAllFormFactors.TabIndex = 47
        Me.chkAllFormFactors.Tag = "generic"
        Me.chkAllFormFactors.Text = "All Form Factors"
        Me.chkAllFormFactors.UseVisualStyleBackColor = True
        '
        'chkLock
        '
        Me.chkLock.AutoSize = True
        Me.chkLock.Location = New System.Drawing.Point(223, 473)
        Me.chkLock.Name = "chkLock"
        Me.chkLock.Size = New System.Drawing.Size(254, 17)
        Me.chkLock.TabIndex = 52
        Me.chkLock.Tag = "allFormFactors"
        Me.chkLock.Text = "Lock this item so it cannot be edited (Tier 1 only)"
        Me.chkLock.UseVisualStyleBackColor = True
        '
        'fbExternalModuleFolder
        '
        Me.fbExternalModuleFolder.ShowNewFolderButton = False
        '
        'wbContent
        '
        Me.wbContent.AllowWebBrowserDrop = False
        Me.wbContent.CausesValidation = False
        Me.wbContent.IsWebBrowserContextMenuEnabled = False
        Me.wbContent.Location = New System.Drawing.Point(220, 20)
        Me.wbContent.Margin = New System.Windows.Forms.Padding(0)
        Me.wbContent.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbContent.Name = "wbContent"
        Me.wbContent.ScrollBarsEnabled = False
        Me.wbContent.Size = New System.Drawing.Size(770, 140)
        Me.wbContent.TabIndex = 53
        Me.wbContent.WebBrowserShortcutsEnabled = False
        '
        'frmExternalModule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.chkLock)
        Me.Controls.Add(Me.chkLaptop)
        Me.Controls.Add(Me.chkDesktop)
        Me.Controls.Add(Me.chkAllFormFactors)
        Me.Controls.Add(Me.lblFormFactor)
        Me.Controls.Add(Me.txtCommandLineArgs)
        Me.Controls.Add(Me.lblCommandLineArgs)
        Me.Controls.Add(Me.cmbExternalModuleExe)
        Me.Controls.Add(Me.lblExternalModuleExe)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtExternalModuleFolder)
        Me.Controls.Add(Me.lblExternalModuleFolder)
        Me.Controls.Add(Me.btnEditLanguagesDisplayName)
        Me.Controls.Add(Me.lblBRAVADORDisplayName)
        Me.Controls.Add(Me.btnAddNew)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.cmbExternalModule)
        Me.Controls.Add(Me.lblExternalModule)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmExternalModule"
        Me.hlpHelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "External modules"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblExternalModule As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents cmbExternalModule As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents btnEditLanguagesDisplayName As System.Windows.Forms.Button
    Friend WithEvents lblBRAVADORDisplayName As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtExternalModuleFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblExternalModuleFolder As System.Windows.Forms.Label
    Friend WithEvents lblExternalModuleExe As System.Windows.Forms.Label
    Friend WithEvents cmbExternalModuleExe As System.Windows.Forms.ComboBox
    Friend WithEvents lblCommandLineArgs As System.Windows.Forms.Label
    Friend WithEvents txtCommandLineArgs As System.Windows.Forms.TextBox
    Friend WithEvents lblFormFactor As System.Windows.Forms.Label
    Friend WithEvents chkLaptop As System.Windows.Forms.CheckBox
    Friend WithEvents chkDesktop As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllFormFactors As System.Windows.Forms.CheckBox
    Friend WithEvents chkLock As System.Windows.Forms.CheckBox
    Friend WithEvents fbExternalModuleFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
End Class
