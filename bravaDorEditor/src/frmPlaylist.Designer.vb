<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlaylist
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlaylist))
        Me.lblSelectPlaylist = New System.Windows.Forms.Label
        Me.cmbPlaylist = New System.Windows.Forms.ComboBox
        Me.lstAvailable = New System.Windows.Forms.ListBox
        Me.lblAvailable = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.lblSelected = New System.Windows.Forms.Label
        Me.lstSelected = New System.Windows.Forms.ListBox
        Me.btnMoveUp = New System.Windows.Forms.Button
        Me.btnMoveDown = New System.Windows.Forms.Button
        Me.btnLock = New System.Windows.Forms.Button
        Me.btnRestore = New System.Windows.Forms.Button
        Me.lblLocked = New System.Windows.Forms.Label
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        Me.lblImportMessage = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblSelectPlaylist
        '
        Me.lblSelectPlaylist.AutoSize = True
        Me.lblSelectPlaylist.Location = New System.Drawing.Point(220, 204)
        Me.lblSelectPlaylist.Name = "lblSelectPlaylist"
        Me.lblSelectPlaylist.Size = New System.Drawing.Size(80, 13)
        Me.lblSelectPlaylist.TabIndex = 0
        Me.lblSelectPlaylist.Text = "Select a playlist"
        '
        'cmbPlaylist
        '
        Me.cmbPlaylist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlaylist.FormattingEnabled = True
        Me.cmbPlaylist.Location = New System.Drawing.Point(315, 201)
        Me.cmbPlaylist.Name = "cmbPlaylist"
        Me.cmbPlaylist.Size = New System.Drawing.Size(300, 21)
        Me.cmbPlaylist.TabIndex = 1
        '
        'lstAvailable
        '
        Me.lstAvailable.FormattingEnabled = True
        Me.lstAvailable.Location = New System.Drawing.Point(220, 287)
        Me.lstAvailable.Name = "lstAvailable"
        Me.lstAvailable.Size = New System.Drawing.Size(280, 225)
        Me.lstAvailable.TabIndex = 3
        '
        'lblAvailable
        '
        Me.lblAvailable.AutoSize = True
        Me.lblAvailable.Location = New System.Drawing.Point(220, 268)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(111, 13)
        Me.lblAvailable.TabIndex = 4
        Me.lblAvailable.Text = "Available playlist items"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(505, 349)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 25)
        Me.btnAdd.TabIndex = 5
        Me.btnAdd.Text = "Add >"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(505, 398)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(75, 25)
        Me.btnRemove.TabIndex = 6
        Me.btnRemove.Text = "< Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lblSelected
        '
        Me.lblSelected.AutoSize = True
        Me.lblSelected.Location = New System.Drawing.Point(582, 268)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(110, 13)
        Me.lblSelected.TabIndex = 8
        Me.lblSelected.Text = "Selected playlist items"
        '
        'lstSelected
        '
        Me.lstSelected.FormattingEnabled = True
        Me.lstSelected.Location = New System.Drawing.Point(585, 287)
        Me.lstSelected.Name = "lstSelected"
        Me.lstSelected.Size = New System.Drawing.Size(280, 225)
        Me.lstSelected.TabIndex = 7
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Location = New System.Drawing.Point(884, 349)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(102, 25)
        Me.btnMoveUp.TabIndex = 9
        Me.btnMoveUp.Text = "Move item up"
        Me.btnMoveUp.UseVisualStyleBackColor = True
        '
        'btnMoveDown
        '
        Me.btnMoveDown.Location = New System.Drawing.Point(884, 398)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(102, 25)
        Me.btnMoveDown.TabIndex = 10
        Me.btnMoveDown.Text = "Move item down"
        Me.btnMoveDown.UseVisualStyleBackColor = True
        '
        'btnLock
        '
        Me.btnLock.Location = New System.Drawing.Point(849, 518)
        Me.btnLock.Name = "btnLock"
        Me.btnLock.Size = New System.Drawing.Size(138, 25)
        Me.btnLock.TabIndex = 11
        Me.btnLock.Text = "Lock / unlock item"
        Me.btnLock.UseVisualStyleBackColor = True
        '
        'btnRestore
        '
        Me.btnRestore.Location = New System.Drawing.Point(770, 579)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(217, 25)
        Me.btnRestore.TabIndex = 12
        Me.btnRestore.Text = "Restore selected playlist to default items"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'lblLocked
        '
        Me.lblLocked.AutoSize = True
        Me.lblLocked.Location = New System.Drawing.Point(582, 524)
        Me.lblLocked.Name = "lblLocked"
        Me.lblLocked.Size = New System.Drawing.Size(85, 13)
        Me.lblLocked.TabIndex = 13
        Me.lblLocked.Text = "[*] Item is locked"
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
        'lblImportMessage
        '
        Me.lblImportMessage.AutoSize = True
        Me.lblImportMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportMessage.Location = New System.Drawing.Point(220, 172)
        Me.lblImportMessage.Name = "lblImportMessage"
        Me.lblImportMessage.Size = New System.Drawing.Size(482, 13)
        Me.lblImportMessage.TabIndex = 51
        Me.lblImportMessage.Text = "Custom content has been imported, please add custom content to required playlists" & _
            "."
        Me.lblImportMessage.Visible = False
        '
        'frmPlaylist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblImportMessage)
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.lblLocked)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.btnLock)
        Me.Controls.Add(Me.btnMoveDown)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.lstSelected)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lblAvailable)
        Me.Controls.Add(Me.lstAvailable)
        Me.Controls.Add(Me.cmbPlaylist)
        Me.Controls.Add(Me.lblSelectPlaylist)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPlaylist"
        Me.hlpHelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit playlist"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSelectPlaylist As System.Windows.Forms.Label
    Friend WithEvents cmbPlaylist As System.Windows.Forms.ComboBox
    Friend WithEvents lstAvailable As System.Windows.Forms.ListBox
    Friend WithEvents lblAvailable As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents lstSelected As System.Windows.Forms.ListBox
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents btnLock As System.Windows.Forms.Button
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents lblLocked As System.Windows.Forms.Label
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents lblImportMessage As System.Windows.Forms.Label
End Class
