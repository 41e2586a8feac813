<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWelcome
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWelcome))
        Me.wbWelcome = New System.Windows.Forms.WebBrowser
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'wbWelcome
        '
        Me.wbWelcome.AllowWebBrowserDrop = False
        Me.wbWelcome.CausesValidation = False
        Me.wbWelcome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbWelcome.IsWebBrowserContextMenuEnabled = False
        Me.wbWelcome.Location = New System.Drawing.Point(0, 0)
        Me.wbWelcome.Margin = New System.Windows.Forms.Padding(0)
        Me.wbWelcome.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbWelcome.Name = "wbWelcome"
        Me.hlpHelpProvider.SetShowHelp(Me.wbWelcome, False)
        Me.wbWelcome.Size = New System.Drawing.Size(1016, 734)
        Me.wbWelcome.TabIndex = 0
        Me.wbWelcome.WebBrowserShortcutsEnabled = False
        '
        'frmWelcome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.wbWelcome)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWelcome"
        Me.hlpHelpProvider.SetShowHelp(Me, False)
        Me.Text = "Welcome to the Intel bravaDor customisation tool"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wbWelcome As System.Windows.Forms.WebBrowser
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
End Class
