<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomContent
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomContent))
        Me.lblCustomContentItem = New System.Windows.Forms.Label
        Me.cmbCustomContentItem = New System.Windows.Forms.ComboBox
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnAddNew = New System.Windows.Forms.Button
        Me.chkLock = New System.Windows.Forms.CheckBox
        Me.lblBRAVADORDisplayName = New System.Windows.Forms.Label
        Me.lblCustomContentVideo = New System.Windows.Forms.Label
        Me.btnEditLanguagesDisplayName = New System.Windows.Forms.Button
        Me.lblCustomContent = New System.Windows.Forms.Label
        Me.lblDisclaimer = New System.Windows.Forms.Label
        Me.btnEditLanguagesDisclaimer = New System.Windows.Forms.Button
        Me.chkAddToDisclaimer = New System.Windows.Forms.CheckBox
        Me.lblFilter = New System.Windows.Forms.Label
        Me.chkLaptop = New System.Windows.Forms.CheckBox
        Me.chkCpuFamily = New System.Windows.Forms.CheckBox
        Me.lstCpuFamily = New System.Windows.Forms.ListBox
        Me.chkEnhancedWireless = New System.Windows.Forms.CheckBox
        Me.chkStarRating = New System.Windows.Forms.CheckBox
        Me.chkUltraLowVoltage = New System.Windows.Forms.CheckBox
        Me.lstGraphicsInUse = New System.Windows.Forms.ListBox
        Me.chkGraphicsInUse = New System.Windows.Forms.CheckBox
        Me.lstNorthbridgeFamily = New System.Windows.Forms.ListBox
        Me.chkNorthbridgeFamily = New System.Windows.Forms.CheckBox
        Me.lblPlayback = New System.Windows.Forms.Label
        Me.rdWindowed = New System.Windows.Forms.RadioButton
        Me.rdFullScreen = New System.Windows.Forms.RadioButton
        Me.btnPreviewThisItem = New System.Windows.Forms.Button
        Me.ofVideo = New System.Windows.Forms.OpenFileDialog
        Me.txtVideo = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.lstStarRating = New System.Windows.Forms.ListBox
        Me.dgCustomText = New System.Windows.Forms.DataGridView
        Me.btnAddNewCustomText = New System.Windows.Forms.Button
        Me.chkDesktop = New System.Windows.Forms.CheckBox
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        Me.txtStaticImageDuration = New System.Windows.Forms.TextBox
        Me.lblStaticImageDuration = New System.Windows.Forms.Label
        Me.lblSeconds = New System.Windows.Forms.Label
        CType(Me.dgCustomText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCustomContentItem
        '
        Me.lblCustomContentItem.AutoSize = True
        Me.lblCustomContentItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomContentItem.Location = New System.Drawing.Point(220, 198)
        Me.lblCustomContentItem.Name = "lblCustomContentItem"
        Me.lblCustomContentItem.Size = New System.Drawing.Size(144, 13)
        Me.lblCustomContentItem.TabIndex = 0
        Me.lblCustomContentItem.Text = "Select a custom content item"
        '
        'cmbCustomContentItem
        '
        Me.cmbCustomContentItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCustomContentItem.FormattingEnabled = True
        Me.cmbCustomContentItem.Location = New System.Drawing.Point(379, 195)
        Me.cmbCustomContentItem.Name = "cmbCustomContentItem"
        Me.cmbCustomContentItem.Size = New System.Drawing.Size(309, 21)
        Me.cmbCustomContentItem.TabIndex = 1
        '
        'btnDelete
        '
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(694, 192)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(120, 25)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Delete this content"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnAddNew
        '
        Me.btnAddNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddNew.Location = New System.Drawing.Point(608, 166)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(80, 25)
        Me.btnAddNew.TabIndex = 3
        Me.btnAddNew.Text = "Add new"
        Me.btnAddNew.UseVisualStyleBackColor = True
        '
        'chkLock
        '
        Me.chkLock.AutoSize = True
        Me.chkLock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLock.Location = New System.Drawing.Point(379, 222)
        Me.chkLock.Name = "chkLock"
        Me.chkLock.Size = New System.Drawing.Size(247, 17)
        Me.chkLock.TabIndex = 4
        Me.chkLock.Text = "Lock this item so it cannot be edited (Intel only)"
        Me.chkLock.UseVisualStyleBackColor = True
        '
        'lblBRAVADORDisplayName
        '
        Me.lblBRAVADORDisplayName.AutoSize = True
        Me.lblBRAVADORDisplayName.Location = New System.Drawing.Point(220, 263)
        Me.lblBRAVADORDisplayName.Name = "lblBRAVADORDisplayName"
        Me.lblBRAVADORDisplayName.Size = New System.Drawing.Size(95, 13)
        Me.lblBRAVADORDisplayName.TabIndex = 6
        Me.lblBRAVADORDisplayName.Text = "bravaDor display name"
        '
        'lblCustomContentVideo
        '
        Me.lblCustomContentVideo.AutoSize = True
        Me.lblCustomContentVideo.Location = New System.Drawing.Point(220, 293)
        Me.lblCustomContentVideo.Name = "lblCustomContentVideo"
        Me.lblCustomContentVideo.Size = New System.Drawing.Size(153, 13)
        Me.lblCustomContentVideo.TabIndex = 7
        Me.lblCustomContentVideo.Text = "Custom content video or image"
        '
        'btnEditLanguagesDisplayName
        '
        Me.btnEditLanguagesDisplayName.Location = New System.Drawing.Point(379, 258)
        Me.btnEditLanguagesDisplayName.Name = "btnEditLanguagesDisplayName"
        Me.btnEditLanguagesDisplayName.Size = New System.Drawing.Size(128, 25)
        Me.btnEditLanguagesDisplayName.TabIndex = 8
        Me.btnEditLanguagesDisplayName.Text = "Edit languages"
        Me.btnEditLanguagesDisplayName.UseVisualStyleBackColor = True
        '
        'lblCustomContent
        '
        Me.lblCustomContent.AutoSize = True
        Me.lblCustomContent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomContent.Location = New System.Drawing.Point(220, 397)
        Me.lblCustomContent.Name = "lblCustomContent"
        Me.lblCustomContent.Size = New System.Drawing.Size(87, 16)
        Me.lblCustomContent.TabIndex = 9
        Me.lblCustomContent.Text = "Custom text"
        '
        'lblDisclaimer
        '
        Me.lblDisclaimer.AutoSize = True
        Me.lblDisclaimer.Location = New System.Drawing.Point(220, 357)
        Me.lblDisclaimer.Name = "lblDisclaimer"
        Me.lblDisclaimer.Size = New System.Drawing.Size(95, 13)
        Me.lblDisclaimer.TabIndex = 10
        Me.lblDisclaimer.Text = "Optional disclaimer"
        '
        'btnEditLanguagesDisclaimer
        '
        Me.btnEditLanguagesDisclaimer.Location = New System.Drawing.Point(379, 352)
        Me.btnEditLanguagesDisclaimer.Name = "btnEditLanguagesDisclaimer"
        Me.btnEditLanguagesDisclaimer.Size = New System.Drawing.Size(128, 25)
        Me.btnEditLanguagesDisclaimer.TabIndex = 11
        Me.btnEditLanguagesDisclaimer.Text = "Edit languages"
        Me.btnEditLanguagesDisclaimer.UseVisualStyleBackColor = True
        '
        'chkAddToDisclaimer
        '
        Me.chkAddToDisclaimer.AutoSize = True
        Me.chkAddToDisclaimer.Location = New System.Drawing.Point(525, 358)
        Me.chkAddToDisclaimer.Name = "chkAddToDisclaimer"
        Me.chkAddToDisclaimer.Size = New System.Drawing.Size(163, 17)
        Me.chkAddToDisclaimer.TabIndex = 12
        Me.chkAddToDisclaimer.Text = "Add to main disclaimers page"
        Me.chkAddToDisclaimer.UseVisualStyleBackColor = True
        '
        'lblFilter
        '
        Me.lblFilter.AutoSize = True
        Me.lblFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilter.Location = New System.Drawing.Point(220, 564)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(43, 16)
        Me.lblFilter.TabIndex = 13
        Me.lblFilter.Text = "Filter"
        '
        'chkLaptop
        '
        Me.chkLaptop.AutoSize = True
        Me.chkLaptop.Location = New System.Drawing.Point(226, 590)
        Me.chkLaptop.Name = "chkLaptop"
        Me.chkLaptop.Size = New System.Drawing.Size(55, 17)
        Me.chkLaptop.TabIndex = 15
        Me.chkLaptop.Tag = "laptop"
        Me.chkLaptop.Text = "laptop"
        Me.chkLaptop.UseVisualStyleBackColor = True
        '
        'chkCpuFamily
        '
        Me.chkCpuFamily.AutoSize = True
        Me.chkCpuFamily.Location = New System.Drawing.Point(226, 612)
        Me.chkCpuFamily.Name = "chkCpuFamily"
        Me.chkCpuFamily.Size = New System.Drawing.Size(73, 17)
        Me.chkCpuFamily.TabIndex = 16
        Me.chkCpuFamily.Tag = "cpuFamily"
        Me.chkCpuFamily.Text = "cpuFamily"
        Me.chkCpuFamily.UseVisualStyleBackColor = True
        '
        'lstCpuFamily
        '
        Me.lstCpuFamily.Enabled = False
        Me.lstCpuFamily.FormattingEnabled = True
        Me.lstCpuFamily.Location = New System.Drawing.Point(226, 632)
        Me.lstCpuFamily.Name = "lstCpuFamily"
        Me.lstCpuFamily.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstCpuFamily.Size = New System.Drawing.Size(172, 82)
        Me.lstCpuFamily.TabIndex = 17
        '
        'chkEnhancedWireless
        '
        Me.chkEnhancedWireless.AutoSize = True
        Me.chkEnhancedWireless.Location = New System.Drawing.Point(802, 589)
        Me.chkEnhancedWireless.Name = "chkEnhancedWireless"
        Me.chkEnhancedWireless.Size = New System.Drawing.Size(114, 17)
        Me.chkEnhancedWireless.TabIndex = 18
        Me.chkEnhancedWireless.Tag = "enhancedWireless"
        Me.chkEnhancedWireless.Text = "enhancedWireless"
        Me.chkEnhancedWireless.UseVisualStyleBackColor = True
        '
        'chkStarRating
        '
        Me.chkStarRating.AutoSize = True
        Me.chkStarRating.Location = New System.Drawing.Point(802, 612)
        Me.chkStarRating.Name = "chkStarRating"
        Me.chkStarRating.Size = New System.Drawing.Size(74, 17)
        Me.chkStarRating.TabIndex = 19
        Me.chkStarRating.Tag = "starRating"
        Me.chkStarRating.Text = "starRating"
        Me.chkStarRating.UseVisualStyleBackColor = True
        '
        'chkUltraLowVoltage
        '
        Me.chkUltraLowVoltage.AutoSize = True
        Me.chkUltraLowVoltage.Location = New System.Drawing.Point(612, 589)
        Me.chkUltraLowVoltage.Name = "chkUltraLowVoltage"
        Me.chkUltraLowVoltage.Size = New System.Drawing.Size(102, 17)
        Me.chkUltraLowVoltage.TabIndex = 21
        Me.chkUltraLowVoltage.Tag = "ultraLowVoltage"
        Me.chkUltraLowVoltage.Text = "ultraLowVoltage"
        Me.chkUltraLowVoltage.UseVisualStyleBackColor = True
        '
        'lstGraphicsInUse
        '
        Me.lstGraphicsInUse.Enabled = False
        Me.lstGraphicsInUse.FormattingEnabled = True
        Me.lstGraphicsInUse.Location = New System.Drawing.Point(419, 632)
        Me.lstGraphicsInUse.Name = "lstGraphicsInUse"
        Me.lstGraphicsInUse.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstGraphicsInUse.Size = New System.Drawing.Size(172, 82)
        Me.lstGraphicsInUse.TabIndex = 24
        '
        'chkGraphicsInUse
        '
        Me.chkGraphicsInUse.AutoSize = True
        Me.chkGraphicsInUse.Location = New System.Drawing.Point(419, 612)
        Me.chkGraphicsInUse.Name = "chkGraphicsInUse"
        Me.chkGraphicsInUse.Size = New System.Drawing.Size(94, 17)
        Me.chkGraphicsInUse.TabIndex = 23
        Me.chkGraphicsInUse.Tag = "graphicsInUse"
        Me.chkGraphicsInUse.Text = "graphicsInUse"
        Me.chkGraphicsInUse.UseVisualStyleBackColor = True
        '
        'lstNorthbridgeFamily
        '
        Me.lstNorthbridgeFamily.Enabled = False
        Me.lstNorthbridgeFamily.FormattingEnabled = True
        Me.lstNorthbridgeFamily.Location = New System.Drawing.Point(612, 632)
        Me.lstNorthbridgeFamily.Name = "lstNorthbridgeFamily"
        Me.lstNorthbridgeFamily.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstNorthbridgeFamily.Size = New System.Drawing.Size(172, 82)
        Me.lstNorthbridgeFamily.TabIndex = 26
        '
        'chkNorthbridgeFamily
        '
        Me.chkNorthbridgeFamily.AutoSize = True
        Me.chkNorthbridgeFamily.Location = New System.Drawing.Point(612, 611)
        Me.chkNorthbridgeFamily.Name = "chkNorthbridgeFamily"
        Me.chkNorthbridgeFamily.Size = New System.Drawing.Size(108, 17)
        Me.chkNorthbridgeFamily.TabIndex = 25
        Me.chkNorthbridgeFamily.Tag = "northbridgeFamily"
        Me.chkNorthbridgeFamily.Text = "northbridgeFamily"
        Me.chkNorthbridgeFamily.UseVisualStyleBackColor = True
        '
        'lblPlayback
        '
        Me.lblPlayback.AutoSize = True
        Me.lblPlayback.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayback.Location = New System.Drawing.Point(220, 728)
        Me.lblPlayback.Name = "lblPlayback"
        Me.lblPlayback.Size = New System.Drawing.Size(73, 16)
        Me.lblPlayback.TabIndex = 33
        Me.lblPlayback.Text = "Playback"
        '
        'rdWindowed
        '
        Me.rdWindowed.AutoSize = True
        Me.rdWindowed.Checked = True
        Me.rdWindowed.Location = New System.Drawing.Point(226, 752)
        Me.rdWindowed.Name = "rdWindowed"
        Me.rdWindowed.Size = New System.Drawing.Size(76, 17)
        Me.rdWindowed.TabIndex = 34
        Me.rdWindowed.TabStop = True
        Me.rdWindowed.Text = "Windowed"
        Me.rdWindowed.UseVisualStyleBackColor = True
        '
        'rdFullScreen
        '
        Me.rdFullScreen.AutoSize = True
        Me.rdFullScreen.Location = New System.Drawing.Point(322, 752)
        Me.rdFullScreen.Name = "rdFullScreen"
        Me.rdFullScreen.Size = New System.Drawing.Size(73, 17)
        Me.rdFullScreen.TabIndex = 35
        Me.rdFullScreen.Text = "Fullscreen"
        Me.rdFullScreen.UseVisualStyleBackColor = True
        '
        'btnPreviewThisItem
        '
        Me.btnPreviewThisItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewThisItem.Location = New System.Drawing.Point(220, 798)
        Me.btnPreviewThisItem.Name = "btnPreviewThisItem"
        Me.btnPreviewThisItem.Size = New System.Drawing.Size(120, 25)
        Me.btnPreviewThisItem.TabIndex = 36
        Me.btnPreviewThisItem.Text = "Preview this item"
        Me.btnPreviewThisItem.UseVisualStyleBackColor = True
        '
        'txtVideo
        '
        Me.txtVideo.BackColor = System.Drawing.SystemColors.Window
        Me.txtVideo.Location = New System.Drawing.Point(379, 290)
        Me.txtVideo.Name = "txtVideo"
        Me.txtVideo.ReadOnly = True
        Me.txtVideo.Size = New System.Drawing.Size(309, 20)
        Me.txtVideo.TabIndex = 37
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(694, 287)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(80, 25)
        Me.btnBrowse.TabIndex = 38
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'lstStarRating
        '
        Me.lstStarRating.Enabled = False
        Me.lstStarRating.FormattingEnabled = True
        Me.lstStarRating.Location = New System.Drawing.Point(802, 632)
        Me.lstStarRating.Name = "lstStarRating"
        Me.lstStarRating.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstStarRating.Size = New System.Drawing.Size(172, 82)
        Me.lstStarRating.TabIndex = 39
        '
        'dgCustomText
        '
        Me.dgCustomText.AllowUserToAddRows = False
        Me.dgCustomText.AllowUserToDeleteRows = False
        Me.dgCustomText.AllowUserToResizeColumns = False
        Me.dgCustomText.AllowUserToResizeRows = False
        Me.dgCustomText.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCustomText.Location = New System.Drawing.Point(220, 424)
        Me.dgCustomText.MultiSelect = False
        Me.dgCustomText.Name = "dgCustomText"
        Me.dgCustomText.ReadOnly = True
        Me.dgCustomText.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgCustomText.Size = New System.Drawing.Size(764, 131)
        Me.dgCustomText.TabIndex = 40
        '
        'btnAddNewCustomText
        '
        Me.btnAddNewCustomText.Location = New System.Drawing.Point(853, 393)
        Me.btnAddNewCustomText.Name = "btnAddNewCustomText"
        Me.btnAddNewCustomText.Size = New System.Drawing.Size(131, 25)
        Me.btnAddNewCustomText.TabIndex = 41
        Me.btnAddNewCustomText.Text = "Add new custom text"
        Me.btnAddNewCustomText.UseVisualStyleBackColor = True
        '
        'chkDesktop
        '
        Me.chkDesktop.AutoSize = True
        Me.chkDesktop.Location = New System.Drawing.Point(419, 589)
        Me.chkDesktop.Name = "chkDesktop"
        Me.chkDesktop.Size = New System.Drawing.Size(64, 17)
        Me.chkDesktop.TabIndex = 42
        Me.chkDesktop.Tag = "desktop"
        Me.chkDesktop.Text = "desktop"
        Me.chkDesktop.UseVisualStyleBackColor = True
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
        Me.wbContent.TabIndex = 50
        Me.wbContent.WebBrowserShortcutsEnabled = False
        '
        'txtStaticImageDuration
        '
        Me.txtStaticImageDuration.BackColor = System.Drawing.SystemColors.Window
        Me.txtStaticImageDuration.Location = New System.Drawing.Point(379, 318)
        Me.txtStaticImageDuration.Name = "txtStaticImageDuration"
        Me.txtStaticImageDuration.Size = New System.Drawing.Size(128, 20)
        Me.txtStaticImageDuration.TabIndex = 52
        '
        'lblStaticImageDuration
        '
        Me.lblStaticImageDuration.AutoSize = True
        Me.lblStaticImageDuration.Location = New System.Drawing.Point(220, 321)
        Me.lblStaticImageDuration.Name = "lblStaticImageDuration"
        Me.lblStaticImageDuration.Size = New System.Drawing.Size(106, 13)
        Me.lblStaticImageDuration.TabIndex = 51
        Me.lblStaticImageDuration.Text = "Static image duration"
        '
        'lblSeconds
        '
        Me.lblSeconds.AutoSize = True
        Me.lblSeconds.Location = New System.Drawing.Point(509, 321)
        Me.lblSeconds.Name = "lblSeconds"
        Me.lblSeconds.Size = New System.Drawing.Size(47, 13)
        Me.lblSeconds.TabIndex = 53
        Me.lblSeconds.Text = "seconds"
        '
        'frmCustomContent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblSeconds)
        Me.Controls.Add(Me.txtStaticImageDuration)
        Me.Controls.Add(Me.lblStaticImageDuration)
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.chkDesktop)
        Me.Controls.Add(Me.btnAddNewCustomText)
        Me.Controls.Add(Me.dgCustomText)
        Me.Controls.Add(Me.lstStarRating)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtVideo)
        Me.Controls.Add(Me.btnPreviewThisItem)
        Me.Controls.Add(Me.rdFullScreen)
        Me.Controls.Add(Me.rdWindowed)
        Me.Controls.Add(Me.lblPlayback)
        Me.Controls.Add(Me.lstNorthbridgeFamily)
        Me.Controls.Add(Me.chkNorthbridgeFamily)
        Me.Controls.Add(Me.lstGraphicsInUse)
        Me.Controls.Add(Me.chkGraphicsInUse)
        Me.Controls.Add(Me.chkUltraLowVoltage)
        Me.Controls.Add(Me.chkStarRating)
        Me.Controls.Add(Me.chkEnhancedWireless)
        Me.Controls.Add(Me.lstCpuFamily)
        Me.Controls.Add(Me.chkCpuFamily)
        Me.Controls.Add(Me.chkLaptop)
        Me.Controls.Add(Me.lblFilter)
        Me.Controls.Add(Me.chkAddToDisclaimer)
        Me.Controls.Add(Me.btnEditLanguagesDisclaimer)
        Me.Controls.Add(Me.lblDisclaimer)
        Me.Controls.Add(Me.lblCustomContent)
        Me.Controls.Add(Me.btnEditLanguagesDisplayName)
        Me.Controls.Add(Me.lblCustomContentVideo)
        Me.Controls.Add(Me.lblBRAVADORDisplayName)
        Me.Controls.Add(Me.chkLock)
        Me.Controls.Add(Me.btnAddNew)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.cmbCustomContentItem)
        Me.Controls.Add(Me.lblCustomContentItem)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCustomContent"
        Me.hlpHelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit custom content"
        CType(Me.dgCustomText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCustomContentItem As System.Windows.Forms.Label
    Friend WithEvents cmbCustomContentItem As System.Windows.Forms.ComboBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents chkLock As System.Windows.Forms.CheckBox
    Friend WithEvents lblBRAVADORDisplayName As System.Windows.Forms.Label
    Friend WithEvents lblCustomContentVideo As System.Windows.Forms.Label
    Friend WithEvents btnEditLanguagesDisplayName As System.Windows.Forms.Button
    Friend WithEvents lblCustomContent As System.Windows.Forms.Label
    Friend WithEvents lblDisclaimer As System.Windows.Forms.Label
    Friend WithEvents btnEditLanguagesDisclaimer As System.Windows.Forms.Button
    Friend WithEvents chkAddToDisclaimer As System.Windows.Forms.CheckBox
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents chkLaptop As System.Windows.Forms.CheckBox
    Friend WithEvents chkCpuFamily As System.Windows.Forms.CheckBox
    Friend WithEvents lstCpuFamily As System.Windows.Forms.ListBox
    Friend WithEvents chkEnhancedWireless As System.Windows.Forms.CheckBox
    Friend WithEvents chkStarRating As System.Windows.Forms.CheckBox
    Friend WithEvents chkUltraLowVoltage As System.Windows.Forms.CheckBox
    Friend WithEvents lstGraphicsInUse As System.Windows.Forms.ListBox
    Friend WithEvents chkGraphicsInUse As System.Windows.Forms.CheckBox
    Friend WithEvents lstNorthbridgeFamily As System.Windows.Forms.ListBox
    Friend WithEvents chkNorthbridgeFamily As System.Windows.Forms.CheckBox
    Friend WithEvents lblPlayback As System.Windows.Forms.Label
    Friend WithEvents rdWindowed As System.Windows.Forms.RadioButton
    Friend WithEvents rdFullScreen As System.Windows.Forms.RadioButton
    Friend WithEvents btnPreviewThisItem As System.Windows.Forms.Button
    Friend WithEvents ofVideo As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtVideo As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lstStarRating As System.Windows.Forms.ListBox
    Friend WithEvents dgCustomText As System.Windows.Forms.DataGridView
    Friend WithEvents btnAddNewCustomText As System.Windows.Forms.Button
    Friend WithEvents chkDesktop As System.Windows.Forms.CheckBox
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents txtStaticImageDuration As System.Windows.Forms.TextBox
    Friend WithEvents lblStaticImageDuration As System.Windows.Forms.Label
    Friend WithEvents lblSeconds As System.Windows.Forms.Label
End Class
