<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataEntry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataEntry))
        Me.lblSKUCode = New System.Windows.Forms.Label
        Me.txtSKUCode = New System.Windows.Forms.TextBox
        Me.btnLoadData = New System.Windows.Forms.Button
        Me.dgDataEntry = New System.Windows.Forms.DataGridView
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.btnClear = New System.Windows.Forms.Button
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        CType(Me.dgDataEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSKUCode
        '
        Me.lblSKUCode.AutoSize = True
        Me.lblSKUCode.Location = New System.Drawing.Point(220, 193)
        Me.lblSKUCode.Name = "lblSKUCode"
        Me.lblSKUCode.Size = New System.Drawing.Size(57, 13)
        Me.lblSKUCode.TabIndex = 0
        Me.lblSKUCode.Text = "SKU Code"
        '
        'txtSKUCode
        '
        Me.txtSKUCode.Location = New System.Drawing.Point(328, 190)
        Me.txtSKUCode.Name = "txtSKUCode"
        Me.txtSKUCode.Size = New System.Drawing.Size(262, 20)
        Me.txtSKUCode.TabIndex = 46
        '
        'btnLoadData
        '
        Me.btnLoadData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoadData.Location = New System.Drawing.Point(596, 187)
        Me.btnLoadData.Name = "btnLoadData"
        Me.btnLoadData.Size = New System.Drawing.Size(110, 25)
        Me.btnLoadData.TabIndex = 47
        Me.btnLoadData.Text = "Update data file"
        Me.btnLoadData.UseVisualStyleBackColor = True
        '
        'dgDataEntry
        '
        Me.dgDataEntry.AllowUserToAddRows = False
        Me.dgDataEntry.AllowUserToDeleteRows = False
        Me.dgDataEntry.AllowUserToResizeColumns = False
        Me.dgDataEntry.AllowUserToResizeRows = False
        Me.dgDataEntry.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDataEntry.Location = New System.Drawing.Point(220, 226)
        Me.dgDataEntry.MultiSelect = False
        Me.dgDataEntry.Name = "dgDataEntry"
        Me.dgDataEntry.ReadOnly = True
        Me.dgDataEntry.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDataEntry.Size = New System.Drawing.Size(602, 269)
        Me.dgDataEntry.TabIndex = 48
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
        Me.wbContent.TabIndex = 49
        Me.wbContent.WebBrowserShortcutsEnabled = False
        '
        'btnClear
        '
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(712, 187)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(110, 25)
        Me.btnClear.TabIndex = 50
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'frmDataEntry
        '
        Me.AcceptButton = Me.btnLoadData
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.dgDataEntry)
        Me.Controls.Add(Me.btnLoadData)
        Me.Controls.Add(Me.txtSKUCode)
        Me.Controls.Add(Me.lblSKUCode)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDataEntry"
        Me.hlpHelpProvider.SetShowHelp(Me, True)
        Me.Text = "Data entry"
        CType(Me.dgDataEntry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSKUCode As System.Windows.Forms.Label
    Friend WithEvents txtSKUCode As System.Windows.Forms.TextBox
    Friend WithEvents btnLoadData As System.Windows.Forms.Button
    Friend WithEvents dgDataEntry As System.Windows.Forms.DataGridView
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
End Class
