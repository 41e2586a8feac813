<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRetailerLogo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRetailerLogo))
        Me.lblSelectRetailer = New System.Windows.Forms.Label
        Me.btnBrows = New System.Windows.Forms.Button
        Me.txtRetailerLogo = New System.Windows.Forms.TextBox
        Me.chkstoreLogoOnBar = New System.Windows.Forms.CheckBox
        Me.pbLogoImage = New System.Windows.Forms.PictureBox
        Me.ofLogoImage = New System.Windows.Forms.OpenFileDialog
        Me.ofPickColor = New System.Windows.Forms.OpenFileDialog
        Me.lblPickColor1 = New System.Windows.Forms.Label
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        Me.btnClear = New System.Windows.Forms.Button
        Me.lblMainBackgroundColour = New System.Windows.Forms.Label
        CType(Me.pbLogoImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSelectRetailer
        '
        Me.lblSelectRetailer.AutoSize = True
        Me.lblSelectRetailer.Location = New System.Drawing.Point(220, 168)
        Me.lblSelectRetailer.Name = "lblSelectRetailer"
        Me.lblSelectRetailer.Size = New System.Drawing.Size(149, 13)
        Me.lblSelectRetailer.TabIndex = 0
        Me.lblSelectRetailer.Text = "Select the Retailer logo to use"
        '
        'btnBrows
        '
        Me.btnBrows.Location = New System.Drawing.Point(692, 163)
        Me.btnBrows.Name = "btnBrows"
        Me.btnBrows.Size = New System.Drawing.Size(75, 23)
        Me.btnBrows.TabIndex = 1
        Me.btnBrows.Text = "Browse"
        Me.btnBrows.UseVisualStyleBackColor = True
        '
        'txtRetailerLogo
        '
        Me.txtRetailerLogo.BackColor = System.Drawing.SystemColors.Window
        Me.txtRetailerLogo.Location = New System.Drawing.Point(375, 166)
        Me.txtRetailerLogo.Name = "txtRetailerLogo"
        Me.txtRetailerLogo.ReadOnly = True
        Me.txtRetailerLogo.Size = New System.Drawing.Size(311, 20)
        Me.txtRetailerLogo.TabIndex = 2
        '
        'chkstoreLogoOnBar
        '
        Me.chkstoreLogoOnBar.AutoSize = True
        Me.chkstoreLogoOnBar.Location = New System.Drawing.Point(220, 220)
        Me.chkstoreLogoOnBar.Name = "chkstoreLogoOnBar"
        Me.chkstoreLogoOnBar.Size = New System.Drawing.Size(200, 17)
        Me.chkstoreLogoOnBar.TabIndex = 4
        Me.chkstoreLogoOnBar.Text = "Include retailer logo on star rating bar"
        Me.chkstoreLogoOnBar.UseVisualStyleBackColor = True
        '
        'pbLogoImage
        '
        Me.pbLogoImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbLogoImage.Location = New System.Drawing.Point(220, 283)
        Me.pbLogoImage.Name = "pbLogoImage"
        Me.pbLogoImage.Size = New System.Drawing.Size(680, 425)
        Me.pbLogoImage.TabIndex = 7
        Me.pbLogoImage.TabStop = False
        '
        'ofLogoImage
        '
        Me.ofLogoImage.Filter = "Image files (*.jpg,*.png,*.bmp)|*.jpg;*.png;*.bmp"
        '
        'ofPickColor
        '
        Me.ofPickColor.AutoUpgradeEnabled = False
        Me.ofPickColor.FileName = "frmPickColor"
        '
        'lblPickColor1
        '
        Me.lblPickColor1.BackColor = System.Drawing.SystemColors.Control
        Me.lblPickColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPickColor1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPickColor1.Location = New System.Drawing.Point(431, 250)
        Me.lblPickColor1.Name = "lblPickColor1"
        Me.lblPickColor1.Size = New System.Drawing.Size(146, 25)
        Me.lblPickColor1.TabIndex = 9
        Me.lblPickColor1.Text = "Set background colour"
        Me.lblPickColor1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(773, 163)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 51
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'lblMainBackgroundColour
        '
        Me.lblMainBackgroundColour.AutoSize = True
        Me.lblMainBackgroundColour.Location = New System.Drawing.Point(217, 256)
        Me.lblMainBackgroundColour.Name = "lblMainBackgroundColour"
        Me.lblMainBackgroundColour.Size = New System.Drawing.Size(208, 13)
        Me.lblMainBackgroundColour.TabIndex = 52
        Me.lblMainBackgroundColour.Text = "Main content area logo background colour"
        '
        'frmRetailerLogo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblMainBackgroundColour)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.lblPickColor1)
        Me.Controls.Add(Me.pbLogoImage)
        Me.Controls.Add(Me.chkstoreLogoOnBar)
        Me.Controls.Add(Me.txtRetailerLogo)
        Me.Controls.Add(Me.btnBrows)
        Me.Controls.Add(Me.lblSelectRetailer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRetailerLogo"
        Me.hlpHelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Retailer logo"
        CType(Me.pbLogoImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSelectRetailer As System.Windows.Forms.Label
    Friend WithEvents btnBrows As System.Windows.Forms.Button
    Friend WithEvents txtRetailerLogo As System.Windows.Forms.TextBox
    Friend WithEvents chkstoreLogoOnBar As System.Windows.Forms.CheckBox
    Friend WithEvents pbLogoImage As System.Windows.Forms.PictureBox
    Friend WithEvents ofLogoImage As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ofPickColor As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblPickColor1 As System.Windows.Forms.Label
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblMainBackgroundColour As System.Windows.Forms.Label
End Class
