<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmColours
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmColours))
        Me.dgColours = New System.Windows.Forms.DataGridView
        Me.lblColours = New System.Windows.Forms.Label
        Me.lblHiddenColour = New System.Windows.Forms.Label
        Me.pbLogoImage = New System.Windows.Forms.PictureBox
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.btnRestore = New System.Windows.Forms.Button
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        CType(Me.dgColours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogoImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgColours
        '
        Me.dgColours.AllowUserToAddRows = False
        Me.dgColours.AllowUserToDeleteRows = False
        Me.dgColours.AllowUserToResizeColumns = False
        Me.dgColours.AllowUserToResizeRows = False
        Me.dgColours.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgColours.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgColours.Location = New System.Drawing.Point(223, 207)
        Me.dgColours.MultiSelect = False
        Me.dgColours.Name = "dgColours"
        Me.dgColours.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgColours.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgColours.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgColours.Size = New System.Drawing.Size(663, 226)
        Me.dgColours.TabIndex = 42
        '
        'lblColours
        '
        Me.lblColours.AutoSize = True
        Me.lblColours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColours.Location = New System.Drawing.Point(220, 179)
        Me.lblColours.Name = "lblColours"
        Me.lblColours.Size = New System.Drawing.Size(199, 16)
        Me.lblColours.TabIndex = 41
        Me.lblColours.Text = "Customise Interface colours"
        '
        'lblHiddenColour
        '
        Me.lblHiddenColour.AutoSize = True
        Me.lblHiddenColour.Location = New System.Drawing.Point(847, 179)
        Me.lblHiddenColour.Name = "lblHiddenColour"
        Me.lblHiddenColour.Size = New System.Drawing.Size(39, 13)
        Me.lblHiddenColour.TabIndex = 43
        Me.lblHiddenColour.Text = "Label1"
        Me.lblHiddenColour.Visible = False
        '
        'pbLogoImage
        '
        Me.pbLogoImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbLogoImage.Location = New System.Drawing.Point(223, 477)
        Me.pbLogoImage.Name = "pbLogoImage"
        Me.pbLogoImage.Size = New System.Drawing.Size(680, 425)
        Me.pbLogoImage.TabIndex = 44
        Me.pbLogoImage.TabStop = False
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
        'btnRestore
        '
        Me.btnRestore.Location = New System.Drawing.Point(669, 439)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(217, 25)
        Me.btnRestore.TabIndex = 51
        Me.btnRestore.Text = "Restore colours to default values"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'frmColours
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.pbLogoImage)
        Me.Controls.Add(Me.lblHiddenColour)
        Me.Controls.Add(Me.dgColours)
        Me.Controls.Add(Me.lblColours)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmColours"
        Me.hlpHelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Customise Interface colours"
        CType(Me.dgColours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogoImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgColours As System.Windows.Forms.DataGridView
    Friend WithEvents lblColours As System.Windows.Forms.Label
    Friend WithEvents lblHiddenColour As System.Windows.Forms.Label
    Friend WithEvents pbLogoImage As System.Windows.Forms.PictureBox
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
End Class
