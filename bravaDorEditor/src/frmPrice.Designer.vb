<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrice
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrice))
        Me.lblEnterPrice = New System.Windows.Forms.Label
        Me.chkShowPrice = New System.Windows.Forms.CheckBox
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.lblAdditionalPriceInfo = New System.Windows.Forms.Label
        Me.txtAdditionalPriceInfo = New System.Windows.Forms.TextBox
        Me.pbPriceImage = New System.Windows.Forms.PictureBox
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        Me.txtRolloverExplanation = New System.Windows.Forms.TextBox
        Me.lblRolloverExplanation = New System.Windows.Forms.Label
        CType(Me.pbPriceImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblEnterPrice
        '
        Me.lblEnterPrice.AutoSize = True
        Me.lblEnterPrice.Location = New System.Drawing.Point(220, 203)
        Me.lblEnterPrice.Name = "lblEnterPrice"
        Me.lblEnterPrice.Size = New System.Drawing.Size(182, 13)
        Me.lblEnterPrice.TabIndex = 0
        Me.lblEnterPrice.Text = "Enter price including currency symbol"
        '
        'chkShowPrice
        '
        Me.chkShowPrice.AutoSize = True
        Me.chkShowPrice.Location = New System.Drawing.Point(220, 169)
        Me.chkShowPrice.Name = "chkShowPrice"
        Me.chkShowPrice.Size = New System.Drawing.Size(117, 17)
        Me.chkShowPrice.TabIndex = 1
        Me.chkShowPrice.Text = "Show price in bravaDor"
        Me.chkShowPrice.UseVisualStyleBackColor = True
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(409, 200)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(139, 20)
        Me.txtPrice.TabIndex = 2
        '
        'lblAdditionalPriceInfo
        '
        Me.lblAdditionalPriceInfo.AutoSize = True
        Me.lblAdditionalPriceInfo.Location = New System.Drawing.Point(220, 234)
        Me.lblAdditionalPriceInfo.Name = "lblAdditionalPriceInfo"
        Me.lblAdditionalPriceInfo.Size = New System.Drawing.Size(133, 13)
        Me.lblAdditionalPriceInfo.TabIndex = 4
        Me.lblAdditionalPriceInfo.Text = "Additional price information"
        '
        'txtAdditionalPriceInfo
        '
        Me.txtAdditionalPriceInfo.Location = New System.Drawing.Point(409, 231)
        Me.txtAdditionalPriceInfo.Name = "txtAdditionalPriceInfo"
        Me.txtAdditionalPriceInfo.Size = New System.Drawing.Size(362, 20)
        Me.txtAdditionalPriceInfo.TabIndex = 5
        '
        'pbPriceImage
        '
        Me.pbPriceImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbPriceImage.Location = New System.Drawing.Point(220, 286)
        Me.pbPriceImage.Name = "pbPriceImage"
        Me.pbPriceImage.Size = New System.Drawing.Size(680, 425)
        Me.pbPriceImage.TabIndex = 8
        Me.pbPriceImage.TabStop = False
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
        'txtRolloverExplanation
        '
        Me.txtRolloverExplanation.Location = New System.Drawing.Point(409, 260)
        Me.txtRolloverExplanation.Name = "txtRolloverExplanation"
        Me.txtRolloverExplanation.Size = New System.Drawing.Size(362, 20)
        Me.txtRolloverExplanation.TabIndex = 6
        '
        'lblRolloverExplanation
        '
        Me.lblRolloverExplanation.AutoSize = True
        Me.lblRolloverExplanation.Location = New System.Drawing.Point(220, 263)
        Me.lblRolloverExplanation.Name = "lblRolloverExplanation"
        Me.lblRolloverExplanation.Size = New System.Drawing.Size(103, 13)
        Me.lblRolloverExplanation.TabIndex = 51
        Me.lblRolloverExplanation.Text = "Rollover explanation"
        '
        'frmPrice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtRolloverExplanation)
        Me.Controls.Add(Me.lblRolloverExplanation)
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.pbPriceImage)
        Me.Controls.Add(Me.txtAdditionalPriceInfo)
        Me.Controls.Add(Me.lblAdditionalPriceInfo)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.chkShowPrice)
        Me.Controls.Add(Me.lblEnterPrice)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPrice"
        Me.hlpHelpProvider.SetShowHelp(Me, True)
        Me.Text = "Edit price"
        CType(Me.pbPriceImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEnterPrice As System.Windows.Forms.Label
    Friend WithEvents chkShowPrice As System.Windows.Forms.CheckBox
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblAdditionalPriceInfo As System.Windows.Forms.Label
    Friend WithEvents txtAdditionalPriceInfo As System.Windows.Forms.TextBox
    Friend WithEvents pbPriceImage As System.Windows.Forms.PictureBox
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents txtRolloverExplanation As System.Windows.Forms.TextBox
    Friend WithEvents lblRolloverExplanation As System.Windows.Forms.Label
End Class
