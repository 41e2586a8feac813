<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmNewContentItem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewContentItem))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.txtContentItemName = New System.Windows.Forms.TextBox
        Me.lblContentItemName = New System.Windows.Forms.Label
        Me.txtBravadorDisplayName = New System.Windows.Forms.TextBox
        Me.lblBravadorDisplayName = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(355, 112)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(265, 112)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'txtContentItemName
        '
        Me.txtContentItemName.Location = New System.Drawing.Point(124, 34)
        Me.txtContentItemName.Name = "txtContentItemName"
        Me.txtContentItemName.Size = New System.Drawing.Size(306, 20)
        Me.txtContentItemName.TabIndex = 5
        '
        'lblContentItemName
        '
        Me.lblContentItemName.AutoSize = True
        Me.lblContentItemName.Location = New System.Drawing.Point(26, 37)
        Me.lblContentItemName.Name = "lblContentItemName"
        Me.lblContentItemName.Size = New System.Drawing.Size(95, 13)
        Me.lblContentItemName.TabIndex = 4
        Me.lblContentItemName.Text = "Content item name"
        '
        'txtBravadorDisplayName
        '
        Me.txtBravadorDisplayName.Location = New System.Drawing.Point(124, 67)
        Me.txtBravadorDisplayName.Name = "txtBravadorDisplayName"
        Me.txtBravadorDisplayName.Size = New System.Drawing.Size(306, 20)
        Me.txtBravadorDisplayName.TabIndex = 6
        '
        'lblBravadorDisplayName
        '
        Me.lblBravadorDisplayName.AutoSize = True
        Me.lblBravadorDisplayName.Location = New System.Drawing.Point(26, 70)
        Me.lblBravadorDisplayName.Name = "lblBravadorDisplayName"
        Me.lblBravadorDisplayName.Size = New System.Drawing.Size(95, 13)
        Me.lblBravadorDisplayName.TabIndex = 8
        Me.lblBravadorDisplayName.Text = "bravaDor display name"
        '
        'frmNewContentItem
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(456, 182)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtBravadorDisplayName)
        Me.Controls.Add(Me.lblBravadorDisplayName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtContentItemName)
        Me.Controls.Add(Me.lblContentItemName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNewContentItem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add new content item"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtContentItemName As System.Windows.Forms.TextBox
    Friend WithEvents lblContentItemName As System.Windows.Forms.Label
    Friend WithEvents txtBravadorDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents lblBravadorDisplayName As System.Windows.Forms.Label
End Class
