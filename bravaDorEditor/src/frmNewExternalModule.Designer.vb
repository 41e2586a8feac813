<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmNewExternalModule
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewExternalModule))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.txtExternalModuleName = New System.Windows.Forms.TextBox
        Me.lblExternalModuleName = New System.Windows.Forms.Label
        Me.txtExternalModuleDisplayName = New System.Windows.Forms.TextBox
        Me.lblExternalModuleDisplayNAme = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(368, 90)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(278, 90)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'txtExternalModuleName
        '
        Me.txtExternalModuleName.Location = New System.Drawing.Point(169, 24)
        Me.txtExternalModuleName.Name = "txtExternalModuleName"
        Me.txtExternalModuleName.Size = New System.Drawing.Size(274, 20)
        Me.txtExternalModuleName.TabIndex = 1
        '
        'lblExternalModuleName
        '
        Me.lblExternalModuleName.AutoSize = True
        Me.lblExternalModuleName.Location = New System.Drawing.Point(17, 27)
        Me.lblExternalModuleName.Name = "lblExternalModuleName"
        Me.lblExternalModuleName.Size = New System.Drawing.Size(111, 13)
        Me.lblExternalModuleName.TabIndex = 8
        Me.lblExternalModuleName.Text = "External module name"
        '
        'txtExternalModuleDisplayName
        '
        Me.txtExternalModuleDisplayName.Location = New System.Drawing.Point(169, 52)
        Me.txtExternalModuleDisplayName.Name = "txtExternalModuleDisplayName"
        Me.txtExternalModuleDisplayName.Size = New System.Drawing.Size(274, 20)
        Me.txtExternalModuleDisplayName.TabIndex = 2
        '
        'lblExternalModuleDisplayNAme
        '
        Me.lblExternalModuleDisplayNAme.AutoSize = True
        Me.lblExternalModuleDisplayNAme.Location = New System.Drawing.Point(17, 55)
        Me.lblExternalModuleDisplayNAme.Name = "lblExternalModuleDisplayNAme"
        Me.lblExternalModuleDisplayNAme.Size = New System.Drawing.Size(146, 13)
        Me.lblExternalModuleDisplayNAme.TabIndex = 12
        Me.lblExternalModuleDisplayNAme.Text = "External module display name"
        '
        'frmNewExternalModule
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 157)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtExternalModuleDisplayName)
        Me.Controls.Add(Me.lblExternalModuleDisplayNAme)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtExternalModuleName)
        Me.Controls.Add(Me.lblExternalModuleName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNewExternalModule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add new external module"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtExternalModuleName As System.Windows.Forms.TextBox
    Friend WithEvents lblExternalModuleName As System.Windows.Forms.Label
    Friend WithEvents txtExternalModuleDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents lblExternalModuleDisplayNAme As System.Windows.Forms.Label
End Class
