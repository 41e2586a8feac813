<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccessRights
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccessRights))
        Me.lblTitle = New System.Windows.Forms.Label
        Me.pTier2Access = New System.Windows.Forms.Panel
        Me.chkSecurity = New System.Windows.Forms.CheckBox
        Me.chkQuickAccessMenu = New System.Windows.Forms.CheckBox
        Me.chkPrice = New System.Windows.Forms.CheckBox
        Me.chkFactTag = New System.Windows.Forms.CheckBox
        Me.chkPlaylist = New System.Windows.Forms.CheckBox
        Me.chkExternalModule = New System.Windows.Forms.CheckBox
        Me.chkCustomContent = New System.Windows.Forms.CheckBox
        Me.chkColors = New System.Windows.Forms.CheckBox
        Me.chkRetailerLogo = New System.Windows.Forms.CheckBox
        Me.lblTier2 = New System.Windows.Forms.Label
        Me.pTier3Access = New System.Windows.Forms.Panel
        Me.chkRetailerLogo2 = New System.Windows.Forms.CheckBox
        Me.chkColours2 = New System.Windows.Forms.CheckBox
        Me.chkCustomContent2 = New System.Windows.Forms.CheckBox
        Me.chkExternalModule2 = New System.Windows.Forms.CheckBox
        Me.chkPlaylist2 = New System.Windows.Forms.CheckBox
        Me.chkFactTag2 = New System.Windows.Forms.CheckBox
        Me.chkPrice2 = New System.Windows.Forms.CheckBox
        Me.chkQuickAccessMenu2 = New System.Windows.Forms.CheckBox
        Me.chkSecurity2 = New System.Windows.Forms.CheckBox
        Me.lblTier1 = New System.Windows.Forms.Label
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        Me.pTier2Access.SuspendLayout()
        Me.pTier3Access.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(220, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(0, 13)
        Me.lblTitle.TabIndex = 0
        '
        'pTier2Access
        '
        Me.pTier2Access.Controls.Add(Me.chkSecurity)
        Me.pTier2Access.Controls.Add(Me.chkQuickAccessMenu)
        Me.pTier2Access.Controls.Add(Me.chkPrice)
        Me.pTier2Access.Controls.Add(Me.chkFactTag)
        Me.pTier2Access.Controls.Add(Me.chkPlaylist)
        Me.pTier2Access.Controls.Add(Me.chkExternalModule)
        Me.pTier2Access.Controls.Add(Me.chkCustomContent)
        Me.pTier2Access.Controls.Add(Me.chkColors)
        Me.pTier2Access.Controls.Add(Me.chkRetailerLogo)
        Me.pTier2Access.Controls.Add(Me.lblTier2)
        Me.pTier2Access.Location = New System.Drawing.Point(220, 200)
        Me.pTier2Access.Name = "pTier2Access"
        Me.pTier2Access.Size = New System.Drawing.Size(241, 286)
        Me.pTier2Access.TabIndex = 1
        '
        'chkSecurity
        '
        Me.chkSecurity.AutoSize = True
        Me.chkSecurity.Location = New System.Drawing.Point(0, 214)
        Me.chkSecurity.Name = "chkSecurity"
        Me.chkSecurity.Size = New System.Drawing.Size(202, 17)
        Me.chkSecurity.TabIndex = 9
        Me.chkSecurity.Text = "Set customisation tool login password"
        Me.chkSecurity.UseVisualStyleBackColor = True
        '
        'chkQuickAccessMenu
        '
        Me.chkQuickAccessMenu.AutoSize = True
        Me.chkQuickAccessMenu.Location = New System.Drawing.Point(0, 191)
        Me.chkQuickAccessMenu.Name = "chkQuickAccessMenu"
        Me.chkQuickAccessMenu.Size = New System.Drawing.Size(173, 17)
        Me.chkQuickAccessMenu.TabIndex = 8
        Me.chkQuickAccessMenu.Text = "Customise Quick Access Menu"
        Me.chkQuickAccessMenu.UseVisualStyleBackColor = True
        '
        'chkPrice
        '
        Me.chkPrice.AutoSize = True
        Me.chkPrice.Location = New System.Drawing.Point(0, 168)
        Me.chkPrice.Name = "chkPrice"
        Me.chkPrice.Size = New System.Drawing.Size(112, 17)
        Me.chkPrice.TabIndex = 7
        Me.chkPrice.Text = "Add and edit price"
        Me.chkPrice.UseVisualStyleBackColor = True
        '
        'chkFactTag
        '
        Me.chkFactTag.AutoSize = True
        Me.chkFactTag.Location = New System.Drawing.Point(0, 145)
        Me.chkFactTag.Name = "chkFactTag"
        Me.chkFactTag.Size = New System.Drawing.Size(181, 17)
        Me.chkFactTag.TabIndex = 6
        Me.chkFactTag.Text = "Add and edit fact tag panel items"
        Me.chkFactTag.UseVisualStyleBackColor = True
        '
        'chkPlaylist
        '
        Me.chkPlaylist.AutoSize = True
        Me.chkPlaylist.Location = New System.Drawing.Point(0, 122)
        Me.chkPlaylist.Name = "chkPlaylist"
        Me.chkPlaylist.Size = New System.Drawing.Size(113, 17)
        Me.chkPlaylist.TabIndex = 5
        Me.chkPlaylist.Text = "Customise playlists"
        Me.chkPlaylist.UseVisualStyleBackColor = True
        '
        'chkExternalModule
        '
        Me.chkExternalModule.AutoSize = True
        Me.chkExternalModule.Location = New System.Drawing.Point(0, 99)
        Me.chkExternalModule.Name = "chkExternalModule"
        Me.chkExternalModule.Size = New System.Drawing.Size(168, 17)
        Me.chkExternalModule.TabIndex = 4
        Me.chkExternalModule.Text = "Add and edit external modules"
        Me.chkExternalModule.UseVisualStyleBackColor = True
        '
        'chkCustomContent
        '
        Me.chkCustomContent.AutoSize = True
        Me.chkCustomContent.Location = New System.Drawing.Point(0, 76)
        Me.chkCustomContent.Name = "chkCustomContent"
        Me.chkCustomContent.Size = New System.Drawing.Size(162, 17)
        Me.chkCustomContent.TabIndex = 3
        Me.chkCustomContent.Text = "Add and edit custom content"
        Me.chkCustomContent.UseVisualStyleBackColor = True
        '
        'chkColors
        '
        Me.chkColors.AutoSize = True
        Me.chkColors.Location = New System.Drawing.Point(0, 53)
        Me.chkColors.Name = "chkColors"
        Me.chkColors.Size = New System.Drawing.Size(182, 17)
        Me.chkColors.TabIndex = 2
        Me.chkColors.Text = "Customise bravaDor interface colours"
        Me.chkColors.UseVisualStyleBackColor = True
        '
        'chkRetailerLogo
        '
        Me.chkRetailerLogo.AutoSize = True
        Me.chkRetailerLogo.Location = New System.Drawing.Point(0, 30)
        Me.chkRetailerLogo.Name = "chkRetailerLogo"
        Me.chkRetailerLogo.Size = New System.Drawing.Size(131, 17)
        Me.chkRetailerLogo.TabIndex = 1
        Me.chkRetailerLogo.Text = "Customise retailer logo"
        Me.chkRetailerLogo.UseVisualStyleBackColor = True
        '
        'lblTier2
        '
        Me.lblTier2.AutoSize = True
        Me.lblTier2.Location = New System.Drawing.Point(0, 0)
        Me.lblTier2.Name = "lblTier2"
        Me.lblTier2.Size = New System.Drawing.Size(71, 13)
        Me.lblTier2.TabIndex = 0
        Me.lblTier2.Text = "Tier 2 access"
        '
        'pTier3Access
        '
        Me.pTier3Access.Controls.Add(Me.chkRetailerLogo2)
        Me.pTier3Access.Controls.Add(Me.chkColours2)
        Me.pTier3Access.Controls.Add(Me.chkCustomContent2)
        Me.pTier3Access.Controls.Add(Me.chkExternalModule2)
        Me.pTier3Access.Controls.Add(Me.chkPlaylist2)
        Me.pTier3Access.Controls.Add(Me.chkFactTag2)
        Me.pTier3Access.Controls.Add(Me.chkPrice2)
        Me.pTier3Access.Controls.Add(Me.chkQuickAccessMenu2)
        Me.pTier3Access.Controls.Add(Me.chkSecurity2)
        Me.pTier3Access.Controls.Add(Me.lblTier1)
        Me.pTier3Access.Location = New System.Drawing.Point(500, 200)
        Me.pTier3Access.Name = "pTier3Access"
        Me.pTier3Access.Size = New System.Drawing.Size(244, 286)
        Me.pTier3Access.TabIndex = 2
        '
        'chkRetailerLogo2
        '
        Me.chkRetailerLogo2.AutoSize = True
        Me.chkRetailerLogo2.Location = New System.Drawing.Point(0, 30)
        Me.chkRetailerLogo2.Name = "chkRetailerLogo2"
        Me.chkRetailerLogo2.Size = New System.Drawing.Size(131, 17)
        Me.chkRetailerLogo2.TabIndex = 18
        Me.chkRetailerLogo2.Text = "Customise retailer logo"
        Me.chkRetailerLogo2.UseVisualStyleBackColor = True
        '
        'chkColours2
        '
        Me.chkColours2.AutoSize = True
        Me.chkColours2.Location = New System.Drawing.Point(0, 53)
        Me.chkColours2.Name = "chkColours2"
        Me.chkColours2.Size = New System.Drawing.Size(182, 17)
        Me.chkColours2.TabIndex = 17
        Me.chkColours2.Text = "Customise bravaDor interface colours"
        Me.chkColours2.UseVisualStyleBackColor = True
        '
        'chkCustomContent2
        '
        Me.chkCustomContent2.AutoSize = True
        Me.chkCustomContent2.Location = New System.Drawing.Point(0, 76)
        Me.chkCustomContent2.Name = "chkCustomContent2"
        Me.chkCustomContent2.Size = New System.Drawing.Size(162, 17)
        Me.chkCustomContent2.TabIndex = 16
        Me.chkCustomContent2.Text = "Add and edit custom content"
        Me.chkCustomContent2.UseVisualStyleBackColor = True
        '
        'chkExternalModule2
        '
        Me.chkExternalModule2.AutoSize = True
        Me.chkExternalModule2.Location = New System.Drawing.Point(0, 99)
        Me.chkExternalModule2.Name = "chkExternalModule2"
        Me.chkExternalModule2.Size = New System.Drawing.Size(168, 17)
        Me.chkExternalModule2.TabIndex = 15
        Me.chkExternalModule2.Text = "Add and edit external modules"
        Me.chkExternalModule2.UseVisualStyleBackColor = True
        '
        'chkPlaylist2
        '
        Me.chkPlaylist2.AutoSize = True
        Me.chkPlaylist2.Location = New System.Drawing.Point(0, 122)
        Me.chkPlaylist2.Name = "chkPlaylist2"
        Me.chkPlaylist2.Size = New System.Drawing.Size(113, 17)
        Me.chkPlaylist2.TabIndex = 14
        Me.chkPlaylist2.Text = "Customise playlists"
        Me.chkPlaylist2.UseVisualStyleBackColor = True
        '
        'chkFactTag2
        '
        Me.chkFactTag2.AutoSize = True
        Me.chkFactTag2.Location = New System.Drawing.Point(0, 145)
        Me.chkFactTag2.Name = "chkFactTag2"
        Me.chkFactTag2.Size = New System.Drawing.Size(181, 17)
        Me.chkFactTag2.TabIndex = 13
        Me.chkFactTag2.Text = "Add and edit fact tag panel items"
        Me.chkFactTag2.UseVisualStyleBackColor = True
        '
        'chkPrice2
        '
        Me.chkPrice2.AutoSize = True
        Me.chkPrice2.Location = New System.Drawing.Point(0, 168)
        Me.chkPrice2.Name = "chkPrice2"
        Me.chkPrice2.Size = New System.Drawing.Size(112, 17)
        Me.chkPrice2.TabIndex = 12
        Me.chkPrice2.Text = "Add and edit price"
        Me.chkPrice2.UseVisualStyleBackColor = True
        '
        'chkQuickAccessMenu2
        '
        Me.chkQuickAccessMenu2.AutoSize = True
        Me.chkQuickAccessMenu2.Location = New System.Drawing.Point(0, 191)
        Me.chkQuickAccessMenu2.Name = "chkQuickAccessMenu2"
        Me.chkQuickAccessMenu2.Size = New System.Drawing.Size(173, 17)
        Me.chkQuickAccessMenu2.TabIndex = 11
        Me.chkQuickAccessMenu2.Text = "Customise Quick Access Menu"
        Me.chkQuickAccessMenu2.UseVisualStyleBackColor = True
        '
        'chkSecurity2
        '
        Me.chkSecurity2.AutoSize = True
        Me.chkSecurity2.Location = New System.Drawing.Point(0, 214)
        Me.chkSecurity2.Name = "chkSecurity2"
        Me.chkSecurity2.Size = New System.Drawing.Size(202, 17)
        Me.chkSecurity2.TabIndex = 10
        Me.chkSecurity2.Text = "Set customisation tool login password"
        Me.chkSecurity2.UseVisualStyleBackColor = True
        '
        'lblTier1
        '
        Me.lblTier1.AutoSize = True
        Me.lblTier1.Location = New System.Drawing.Point(0, 0)
        Me.lblTier1.Name = "lblTier1"
        Me.lblTier1.Size = New System.Drawing.Size(71, 13)
        Me.lblTier1.TabIndex = 1
        Me.lblTier1.Text = "Tier 3 access"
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
        'frmAccessRights
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.pTier3Access)
        Me.Controls.Add(Me.pTier2Access)
        Me.Controls.Add(Me.lblTitle)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAccessRights"
        Me.hlpHelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Access rights"
        Me.pTier2Access.ResumeLayout(False)
        Me.pTier2Access.PerformLayout()
        Me.pTier3Access.ResumeLayout(False)
        Me.pTier3Access.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pTier2Access As System.Windows.Forms.Panel
    Friend WithEvents pTier3Access As System.Windows.Forms.Panel
    Friend WithEvents lblTier2 As System.Windows.Forms.Label
    Friend WithEvents lblTier1 As System.Windows.Forms.Label
    Friend WithEvents chkRetailerLogo As System.Windows.Forms.CheckBox
    Friend WithEvents chkSecurity As System.Windows.Forms.CheckBox
    Friend WithEvents chkQuickAccessMenu As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrice As System.Windows.Forms.CheckBox
    Friend WithEvents chkFactTag As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlaylist As System.Windows.Forms.CheckBox
    Friend WithEvents chkExternalModule As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustomContent As System.Windows.Forms.CheckBox
    Friend WithEvents chkColors As System.Windows.Forms.CheckBox
    Friend WithEvents chkRetailerLogo2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColours2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustomContent2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkExternalModule2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlaylist2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFactTag2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrice2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkQuickAccessMenu2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSecurity2 As System.Windows.Forms.CheckBox
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
End Class
