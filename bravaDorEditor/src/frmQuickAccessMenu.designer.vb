<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuickAccessMenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuickAccessMenu))
        Me.lblAvailableItems = New System.Windows.Forms.Label
        Me.btnLock = New System.Windows.Forms.Button
        Me.btnMoveDown = New System.Windows.Forms.Button
        Me.btnMoveUp = New System.Windows.Forms.Button
        Me.lblSelected = New System.Windows.Forms.Label
        Me.lstSelected = New System.Windows.Forms.ListBox
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lstAvailable = New System.Windows.Forms.ListBox
        Me.btnRestore = New System.Windows.Forms.Button
        Me.lblLocked = New System.Windows.Forms.Label
        Me.pbQuickAccessImage = New System.Windows.Forms.PictureBox
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        Me.lblCoreGeneration = New System.Windows.Forms.Label
        Me.cmbCoreGeneration = New System.Windows.Forms.ComboBox
        CType(Me.pbQuickAccessImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAvailableItems
        '
        Me.lblAvailableItems.AutoSize = True
        Me.lblAvailableItems.Location = New System.Drawing.Point(220, 221)
        Me.lblAvailableItems.Name = "lblAvailableItems"
        Me.lblAvailableItems.Size = New System.Drawing.Size(77, 13)
        Me.lblAvailableItems.TabIndex = 0
        Me.lblAvailableItems.Text = "Available items"
        '
        'btnLock
        '
        Me.btnLock.Location = New System.Drawing.Point(853, 473)
        Me.btnLock.Name = "btnLock"
        Me.btnLock.Size = New System.Drawing.Size(138, 25)
        Me.btnLock.TabIndex = 19
        Me.btnLock.Text = "Lock / unlock item"
        Me.btnLock.UseVisualStyleBackColor = True
        '
        'btnMoveDown
        '
        Me.btnMoveDown.Location = New System.Drawing.Point(888, 353)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(102, 25)
        Me.btnMoveDown.TabIndex = 18
        Me.btnMoveDown.Text = "Move item down"
        Me.btnMoveDown.UseVisualStyleBackColor = True
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Location = New System.Drawing.Point(888, 304)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(102, 25)
        Me.btnMoveUp.TabIndex = 17
        Me.btnMoveUp.Text = "Move item up"
        Me.btnMoveUp.UseVisualStyleBackColor = True
        '
        'lblSelected
        '
        Me.lblSelected.AutoSize = True
        Me.lblSelected.Location = New System.Drawing.Point(591, 221)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(130, 13)
        Me.lblSelected.TabIndex = 16
        Me.lblSelected.Text = "Quick Access Menu items"
        '
        'lstSelected
        '
        Me.lstSelected.FormattingEnabled = True
        Me.lstSelected.Location = New System.Drawing.Point(594, 242)
        Me.lstSelected.Name = "lstSelected"
        Me.lstSelected.Size = New System.Drawing.Size(280, 225)
        Me.lstSelected.TabIndex = 15
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(512, 353)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(75, 25)
        Me.btnRemove.TabIndex = 14
        Me.btnRemove.Text = "< Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(512, 304)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 25)
        Me.btnAdd.TabIndex = 13
        Me.btnAdd.Text = "Add >"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'lstAvailable
        '
        Me.lstAvailable.FormattingEnabled = True
        Me.lstAvailable.Location = New System.Drawing.Point(223, 242)
        Me.lstAvailable.Name = "lstAvailable"
        Me.lstAvailable.Size = New System.Drawing.Size(280, 225)
        Me.lstAvailable.TabIndex = 12
        '
        'btnRestore
        '
        Me.btnRestore.Location = New System.Drawing.Point(755, 541)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(236, 25)
        Me.btnRestore.TabIndex = 21
        Me.btnRestore.Text = "Restore Quick Access Menu to default items"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'lblLocked
        '
        Me.lblLocked.AutoSize = True
        Me.lblLocked.Location = New System.Drawing.Point(591, 479)
        Me.lblLocked.Name = "lblLocked"
        Me.lblLocked.Size = New System.Drawing.Size(85, 13)
        Me.lblLocked.TabIndex = 22
        Me.lblLocked.Text = "[*] Item is locked"
        '
        'pbQuickAccessImage
        '
        Me.pbQuickAccessImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbQuickAccessImage.Location = New System.Drawing.Point(223, 586)
        Me.pbQuickAccessImage.Name = "pbQuickAccessImage"
        Me.pbQuickAccessImage.Size = New System.Drawing.Size(680, 425)
        Me.pbQuickAccessImage.TabIndex = 23
        Me.pbQuickAccessImage.TabStop = False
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
        'lblCoreGeneration
        '
        Me.lblCoreGeneration.AutoSize = True
        Me.lblCoreGeneration.Location = New System.Drawing.Point(220, 188)
        Me.lblCoreGeneration.Name = "lblCoreGeneration"
        Me.lblCoreGeneration.Size = New System.Drawing.Size(82, 13)
        Me.lblCoreGeneration.TabIndex = 51
        Me.lblCoreGeneration.Text = "Core generation"
        '
        'cmbCoreGeneration
        '
        Me.cmbCoreGeneration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCoreGeneration.FormattingEnabled = True
        Me.cmbCoreGeneration.Location = New System.Drawing.Point(308, 185)
        Me.cmbCoreGeneration.Name = "cmbCoreGeneration"
        Me.cmbCoreGeneration.Size = New System.Drawing.Size(279, 21)
        Me.cmbCoreGeneration.TabIndex = 52
        '
        'frmQuickAccessMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1033, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmbCoreGeneration)
        Me.Controls.Add(Me.lblCoreGeneration)
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.pbQuickAccessImage)
        Me.Controls.Add(Me.lblLocked)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.btnLock)
        Me.Controls.Add(Me.btnMoveDown)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.lstSelected)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lstAvailable)
        Me.Controls.Add(Me.lblAvailableItems)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmQuickAccessMenu"
        Me.hlpHelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Content Quick Access menu"
        CType(Me.pbQuickAccessImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAvailableItems As System.Windows.Forms.Label
    Friend WithEvents btnLock As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents lstSelected As System.Windows.Forms.ListBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lstAvailable As System.Windows.Forms.ListBox
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents lblLocked As System.Windows.Forms.Label
    Friend WithEvents pbQuickAccessImage As System.Windows.Forms.PictureBox
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents lblCoreGeneration As System.Windows.Forms.Label
    Friend WithEvents cmbCoreGeneration As System.Windows.Forms.ComboBox
End Class
