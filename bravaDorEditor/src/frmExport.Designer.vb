<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExport))
        Me.lblLanguagesToExport = New System.Windows.Forms.Label
        Me.lstLanguagesToExport = New System.Windows.Forms.ListBox
        Me.btnExport = New System.Windows.Forms.Button
        Me.fbExport = New System.Windows.Forms.FolderBrowserDialog
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'lblLanguagesToExport
        '
        Me.lblLanguagesToExport.AutoSize = True
        Me.lblLanguagesToExport.Location = New System.Drawing.Point(220, 175)
        Me.lblLanguagesToExport.Name = "lblLanguagesToExport"
        Me.lblLanguagesToExport.Size = New System.Drawing.Size(104, 13)
        Me.lblLanguagesToExport.TabIndex = 5
        Me.lblLanguagesToExport.Text = "Languages to export"
        '
        'lstLanguagesToExport
        '
        Me.lstLanguagesToExport.FormattingEnabled = True
        Me.lstLanguagesToExport.Location = New System.Drawing.Point(348, 175)
        Me.lstLanguagesToExport.Name = "lstLanguagesToExport"
        Me.lstLanguagesToExport.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstLanguagesToExport.Size = New System.Drawing.Size(298, 147)
        Me.lstLanguagesToExport.TabIndex = 18
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(556, 330)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(91, 25)
        Me.btnExport.TabIndex = 19
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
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
        'frmExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.lstLanguagesToExport)
        Me.Controls.Add(Me.lblLanguagesToExport)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmExport"
        Me.hlpHelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmExport"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLanguagesToExport As System.Windows.Forms.Label
    Friend WithEvents lstLanguagesToExport As System.Windows.Forms.ListBox
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents fbExport As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
End Class
