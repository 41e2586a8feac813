<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFactTag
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFactTag))
        Me.btnLock = New System.Windows.Forms.Button
        Me.btnMoveDown = New System.Windows.Forms.Button
        Me.btnMoveUp = New System.Windows.Forms.Button
        Me.lblSelected = New System.Windows.Forms.Label
        Me.lstSelected = New System.Windows.Forms.ListBox
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lblAvailable = New System.Windows.Forms.Label
        Me.lstAvailable = New System.Windows.Forms.ListBox
        Me.btnRestore = New System.Windows.Forms.Button
        Me.btnAddNew = New System.Windows.Forms.Button
        Me.btnDatasource = New System.Windows.Forms.Button
        Me.lblLocked = New System.Windows.Forms.Label
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'btnLock
        '
        Me.btnLock.Location = New System.Drawing.Point(852, 460)
        Me.btnLock.Name = "btnLock"
        Me.btnLock.Size = New System.Drawing.Size(138, 25)
        Me.btnLock.TabIndex = 20
        Me.btnLock.Text = "Lock / unlock item"
        Me.btnLock.UseVisualStyleBackColor = True
        '
        'btnMoveDown
        '
        Me.btnMoveDown.Location = New System.Drawing.Point(887, 340)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(102, 25)
        Me.btnMoveDown.TabIndex = 19
        Me.btnMoveDown.Text = "Move item down"
        Me.btnMoveDown.UseVisualStyleBackColor = True
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Location = New System.Drawing.Point(887, 291)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(102, 25)
        Me.btnMoveUp.TabIndex = 18
        Me.btnMoveUp.Text = "Move item up"
        Me.btnMoveUp.UseVisualStyleBackColor = True
        '
        'lblSelected
        '
        Me.lblSelected.AutoSize = True
        Me.lblSelected.Location = New System.Drawing.Point(587, 210)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(122, 13)
        Me.lblSelected.TabIndex = 17
        Me.lblSelected.Text = "Selected Fact Tag items"
        '
        'lstSelected
        '
        Me.lstSelected.FormattingEnabled = True
        Me.lstSelected.Location = New System.Drawing.Point(590, 229)
        Me.lstSelected.Name = "lstSelected"
        Me.lstSelected.Size = New System.Drawing.Size(280, 225)
        Me.lstSelected.TabIndex = 16
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(509, 340)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(75, 25)
        Me.btnRemove.TabIndex = 15
        Me.btnRemove.Text = "< Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(509, 291)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 25)
        Me.btnAdd.TabIndex = 14
        Me.btnAdd.Text = "Add >"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'lblAvailable
        '
        Me.lblAvailable.AutoSize = True
        Me.lblAvailable.Location = New System.Drawing.Point(220, 210)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(123, 13)
        Me.lblAvailable.TabIndex = 13
        Me.lblAvailable.Text = "Available Fact Tag items"
        '
        'lstAvailable
        '
        Me.lstAvailable.FormattingEnabled = True
        Me.lstAvailable.Location = New System.Drawing.Point(220, 229)
        Me.lstAvailable.Name = "lstAvailable"
        Me.lstAvailable.Size = New System.Drawing.Size(280, 225)
        Me.lstAvailable.TabIndex = 12
        '
        'btnRestore
        '
        Me.btnRestore.Location = New System.Drawing.Point(774, 519)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(217, 25)
        Me.btnRestore.TabIndex = 21
        Me.btnRestore.Text = "Restore Fact Tag to default items"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'btnAddNew
        '
        Me.btnAddNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddNew.Location = New System.Drawing.Point(360, 198)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(75, 25)
        Me.btnAddNew.TabIndex = 22
        Me.btnAddNew.Text = "Add new"
        Me.btnAddNew.UseVisualStyleBackColor = True
        '
        'btnDatasource
        '
        Me.btnDatasource.Location = New System.Drawing.Point(620, 519)
        Me.btnDatasource.Name = "btnDatasource"
        Me.btnDatasource.Size = New System.Drawing.Size(138, 25)
        Me.btnDatasource.TabIndex = 23
        Me.btnDatasource.Text = "Add data source"
        Me.btnDatasource.UseVisualStyleBackColor = True
        '
        'lblLocked
        '
        Me.lblLocked.AutoSize = True
        Me.lblLocked.Location = New System.Drawing.Point(587, 466)
        Me.lblLocked.Name = "lblLocked"
        Me.lblLocked.Size = New System.Drawing.Size(85, 13)
        Me.lblLocked.TabIndex = 24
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
        'frmFactTag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.lblLocked)
        Me.Controls.Add(Me.btnDatasource)
        Me.Controls.Add(Me.btnAddNew)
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
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFactTag"
        Me.hlpHelpProvider.SetShowHelp(Me, True)
        Me.Text = "Edit fact tag"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnLock As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents lstSelected As System.Windows.Forms.ListBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblAvailable As System.Windows.Forms.Label
    Friend WithEvents lstAvailable As System.Windows.Forms.ListBox
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents btnDatasource As System.Windows.Forms.Button
    Friend WithEvents lblLocked As System.Windows.Forms.Label
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
End Class
