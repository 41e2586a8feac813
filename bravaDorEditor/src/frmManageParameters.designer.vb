<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManageParameters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManageParameters))
        Me.btnEncrypt = New System.Windows.Forms.Button
        Me.btnDecrypt = New System.Windows.Forms.Button
        Me.lblDecrypt = New System.Windows.Forms.Label
        Me.lblEncrypt = New System.Windows.Forms.Label
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        Me.lblPassword = New System.Windows.Forms.Label
        Me.lblParameters = New System.Windows.Forms.Label
        Me.lblParamaterDesc = New System.Windows.Forms.Label
        Me.btnParameters = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnEncrypt
        '
        Me.btnEncrypt.Location = New System.Drawing.Point(220, 385)
        Me.btnEncrypt.Name = "btnEncrypt"
        Me.btnEncrypt.Size = New System.Drawing.Size(248, 25)
        Me.btnEncrypt.TabIndex = 3
        Me.btnEncrypt.Text = "Encrypt password file"
        Me.btnEncrypt.UseVisualStyleBackColor = True
        '
        'btnDecrypt
        '
        Me.btnDecrypt.Location = New System.Drawing.Point(220, 269)
        Me.btnDecrypt.Name = "btnDecrypt"
        Me.btnDecrypt.Size = New System.Drawing.Size(248, 25)
        Me.btnDecrypt.TabIndex = 4
        Me.btnDecrypt.Text = "Decrypt password file"
        Me.btnDecrypt.UseVisualStyleBackColor = True
        '
        'lblDecrypt
        '
        Me.lblDecrypt.AutoSize = True
        Me.lblDecrypt.Location = New System.Drawing.Point(220, 227)
        Me.lblDecrypt.MaximumSize = New System.Drawing.Size(600, 0)
        Me.lblDecrypt.Name = "lblDecrypt"
        Me.lblDecrypt.Size = New System.Drawing.Size(575, 26)
        Me.lblDecrypt.TabIndex = 5
        Me.lblDecrypt.Text = "Decrypting the password parameters file will generate a new file called 'bravaDorEdit" & _
            "orSecurity_decrypt.txt' in the project XML directory."
        '
        'lblEncrypt
        '
        Me.lblEncrypt.AutoSize = True
        Me.lblEncrypt.Location = New System.Drawing.Point(220, 338)
        Me.lblEncrypt.MaximumSize = New System.Drawing.Size(600, 0)
        Me.lblEncrypt.Name = "lblEncrypt"
        Me.lblEncrypt.Size = New System.Drawing.Size(540, 26)
        Me.lblEncrypt.TabIndex = 6
        Me.lblEncrypt.Text = resources.GetString("lblEncrypt.Text")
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
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.Location = New System.Drawing.Point(220, 189)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(136, 16)
        Me.lblPassword.TabIndex = 51
        Me.lblPassword.Text = "Project passwords"
        '
        'lblParameters
        '
        Me.lblParameters.AutoSize = True
        Me.lblParameters.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParameters.Location = New System.Drawing.Point(220, 452)
        Me.lblParameters.Name = "lblParameters"
        Me.lblParameters.Size = New System.Drawing.Size(171, 16)
        Me.lblParameters.TabIndex = 52
        Me.lblParameters.Text = "bravaDor Editor paramaters"
        '
        'lblParamaterDesc
        '
        Me.lblParamaterDesc.AutoSize = True
        Me.lblParamaterDesc.Location = New System.Drawing.Point(220, 492)
        Me.lblParamaterDesc.MaximumSize = New System.Drawing.Size(600, 0)
        Me.lblParamaterDesc.Name = "lblParamaterDesc"
        Me.lblParamaterDesc.Size = New System.Drawing.Size(337, 13)
        Me.lblParamaterDesc.TabIndex = 53
        Me.lblParamaterDesc.Text = "bravaDor Editor paramaters file can be found in the 'editorAssets' directory."
        '
        'btnParameters
        '
        Me.btnParameters.Location = New System.Drawing.Point(223, 522)
        Me.btnParameters.Name = "btnParameters"
        Me.btnParameters.Size = New System.Drawing.Size(248, 25)
        Me.btnParameters.TabIndex = 54
        Me.btnParameters.Text = "bravaDor Editor parameters file"
        Me.btnParameters.UseVisualStyleBackColor = True
        '
        'frmManageParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnParameters)
        Me.Controls.Add(Me.lblParamaterDesc)
        Me.Controls.Add(Me.lblParameters)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.lblEncrypt)
        Me.Controls.Add(Me.lblDecrypt)
        Me.Controls.Add(Me.btnDecrypt)
        Me.Controls.Add(Me.btnEncrypt)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmManageParameters"
        Me.Text = "Manage parameters"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnEncrypt As System.Windows.Forms.Button
    Friend WithEvents btnDecrypt As System.Windows.Forms.Button
    Friend WithEvents lblDecrypt As System.Windows.Forms.Label
    Friend WithEvents lblEncrypt As System.Windows.Forms.Label
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblParameters As System.Windows.Forms.Label
    Friend WithEvents lblParamaterDesc As System.Windows.Forms.Label
    Friend WithEvents btnParameters As System.Windows.Forms.Button
End Class
