<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintenance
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaintenance))
        Me.btnUploadData = New System.Windows.Forms.Button
        Me.btnUpdateDetection = New System.Windows.Forms.Button
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        Me.OpenDataSource = New System.Windows.Forms.OpenFileDialog
        Me.fbDetectionEngineFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.SuspendLayout()
        '
        'btnUploadData
        '
        Me.btnUploadData.Location = New System.Drawing.Point(220, 178)
        Me.btnUploadData.Name = "btnUploadData"
        Me.btnUploadData.Size = New System.Drawing.Size(162, 25)
        Me.btnUploadData.TabIndex = 1
        Me.btnUploadData.Text = "Upload data file"
        Me.btnUploadData.UseVisualStyleBackColor = True
        '
        'btnUpdateDetection
        '
        Me.btnUpdateDetection.Location = New System.Drawing.Point(220, 221)
        Me.btnUpdateDetection.Name = "btnUpdateDetection"
        Me.btnUpdateDetection.Size = New System.Drawing.Size(162, 25)
        Me.btnUpdateDetection.TabIndex = 2
        Me.btnUpdateDetection.Text = "Update detection engine"
        Me.btnUpdateDetection.UseVisualStyleBackColor = True
        Me.btnUpdateDetection.Visible = False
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
        'OpenDataSource
        '
        Me.OpenDataSource.DefaultExt = "xml"
        Me.OpenDataSource.Filter = "(productData.xml)|productData.xml"
        '
        'fbDetectionEngineFolder
        '
        Me.fbDetectionEngineFolder.ShowNewFolderButton = False
        '
        'frmMaintenance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.btnUpdateDetection)
        Me.Controls.Add(Me.btnUploadData)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMaintenance"
        Me.hlpHelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmMaintanance"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnUploadData As System.Windows.Forms.Button
    Friend WithEvents btnUpdateDetection As System.Windows.Forms.Button
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents OpenDataSource As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbDetectionEngineFolder As System.Windows.Forms.FolderBrowserDialog
End Class
