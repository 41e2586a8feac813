<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSecurity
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSecurity))
        Me.lblSetPassword = New System.Windows.Forms.Label
        Me.lblSetiposPassword = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtBravadorPassword = New System.Windows.Forms.TextBox
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        Me.txtPasswordCurrentTier = New System.Windows.Forms.TextBox
        Me.lblSetPasswordCurrentTier = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblSetPassword
        '
        Me.lblSetPassword.AutoSize = True
        Me.lblSetPassword.Location = New System.Drawing.Point(220, 210)
        Me.lblSetPassword.Name = "lblSetPassword"
        Me.lblSetPassword.Size = New System.Drawing.Size(79, 13)
        Me.lblSetPassword.TabIndex = 0
        Me.lblSetPassword.Text = "lblSetPassword"
        '
        'lblSetiposPassword
        '
        Me.lblSetiposPassword.AutoSize = True
        Me.lblSetiposPassword.Location = New System.Drawing.Point(220, 236)
        Me.lblSetiposPassword.Name = "lblSetiposPassword"
        Me.lblSetiposPassword.Size = New System.Drawing.Size(112, 13)
        Me.lblSetiposPassword.TabIndex = 1
        Me.lblSetiposPassword.Text = "Set the bravaDor password"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(540, 207)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(210, 20)
        Me.txtPassword.TabIndex = 2
        '
        'txtBravadorPassword
        '
        Me.txtBravadorPassword.Location = New System.Drawing.Point(540, 233)
        Me.txtBravadorPassword.Name = "txtBravadorPassword"
        Me.txtBravadorPassword.Size = New System.Drawing.Size(210, 20)
        Me.txtBravadorPassword.TabIndex = 3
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
        'txtPasswordCurrentTier
        '
        Me.txtPasswordCurrentTier.Location = New System.Drawing.Point(540, 181)
        Me.txtPasswordCurrentTier.Name = "txtPasswordCurrentTier"
        Me.txtPasswordCurrentTier.Size = New System.Drawing.Size(210, 20)
        Me.txtPasswordCurrentTier.TabIndex = 52
        '
        'lblSetPasswordCurrentTier
        '
        Me.lblSetPasswordCurrentTier.AutoSize = True
        Me.lblSetPasswordCurrentTier.Location = New System.Drawing.Point(220, 184)
        Me.lblSetPasswordCurrentTier.Name = "lblSetPasswordCurrentTier"
        Me.lblSetPasswordCurrentTier.Size = New System.Drawing.Size(131, 13)
        Me.lblSetPasswordCurrentTier.TabIndex = 51
        Me.lblSetPasswordCurrentTier.Text = "lblSetPasswordCurrentTier"
        '
        'frmSecurity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtPasswordCurrentTier)
        Me.Controls.Add(Me.lblSetPasswordCurrentTier)
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.txtBravadorPassword)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblSetiposPassword)
        Me.Controls.Add(Me.lblSetPassword)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSecurity"
        Me.hlpHelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmSecurity"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSetPassword As System.Windows.Forms.Label
    Friend WithEvents lblSetiposPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtBravadorPassword As System.Windows.Forms.TextBox
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents txtPasswordCurrentTier As System.Windows.Forms.TextBox
    Friend WithEvents lblSetPasswordCurrentTier As System.Windows.Forms.Label
End Class
