<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenProject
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpenProject))
        Me.wbOpenProject = New System.Windows.Forms.WebBrowser
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'wbOpenProject
        '
        Me.wbOpenProject.AllowWebBrowserDrop = False
        Me.wbOpenProject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbOpenProject.IsWebBrowserContextMenuEnabled = False
        Me.wbOpenProject.Location = New System.Drawing.Point(0, 0)
        Me.wbOpenProject.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbOpenProject.Name = "wbOpenProject"
        Me.wbOpenProject.Size = New System.Drawing.Size(1016, 734)
        Me.wbOpenProject.TabIndex = 0
        Me.wbOpenProject.WebBrowserShortcutsEnabled = False
        '
        'frmOpenProject
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.wbOpenProject)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmOpenProject"
        Me.hlpHelpProvider.SetShowHelp(Me, True)
        Me.Text = "Open project"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wbOpenProject As System.Windows.Forms.WebBrowser
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
End Class
