<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditDataEntry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditDataEntry))
        Me.txtAttributeValue = New System.Windows.Forms.TextBox
        Me.txtAttributeName = New System.Windows.Forms.TextBox
        Me.lblAttributeValue = New System.Windows.Forms.Label
        Me.lblAttributeName = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtAttributeValue
        '
        Me.txtAttributeValue.Location = New System.Drawing.Point(116, 64)
        Me.txtAttributeValue.Name = "txtAttributeValue"
        Me.txtAttributeValue.Size = New System.Drawing.Size(243, 20)
        Me.txtAttributeValue.TabIndex = 2
        '
        'txtAttributeName
        '
        Me.txtAttributeName.BackColor = System.Drawing.SystemColors.Window
        Me.txtAttributeName.Location = New System.Drawing.Point(116, 35)
        Me.txtAttributeName.Name = "txtAttributeName"
        Me.txtAttributeName.ReadOnly = True
        Me.txtAttributeName.Size = New System.Drawing.Size(243, 20)
        Me.txtAttributeName.TabIndex = 1
        Me.txtAttributeName.TabStop = False
        '
        'lblAttributeValue
        '
        Me.lblAttributeValue.AutoSize = True
        Me.lblAttributeValue.Location = New System.Drawing.Point(35, 67)
        Me.lblAttributeValue.Name = "lblAttributeValue"
        Me.lblAttributeValue.Size = New System.Drawing.Size(34, 13)
        Me.lblAttributeValue.TabIndex = 16
        Me.lblAttributeValue.Text = "Value"
        '
        'lblAttributeName
        '
        Me.lblAttributeName.AutoSize = True
        Me.lblAttributeName.Location = New System.Drawing.Point(35, 38)
        Me.lblAttributeName.Name = "lblAttributeName"
        Me.lblAttributeName.Size = New System.Drawing.Size(75, 13)
        Me.lblAttributeName.TabIndex = 15
        Me.lblAttributeName.Text = "Attribute name"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(284, 102)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(194, 102)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'frmEditDataEntry
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(396, 169)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtAttributeValue)
        Me.Controls.Add(Me.txtAttributeName)
        Me.Controls.Add(Me.lblAttributeValue)
        Me.Controls.Add(Me.lblAttributeName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEditDataEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit data entry"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtAttributeValue As System.Windows.Forms.TextBox
    Friend WithEvents txtAttributeName As System.Windows.Forms.TextBox
    Friend WithEvents lblAttributeValue As System.Windows.Forms.Label
    Friend WithEvents lblAttributeName As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button

End Class
