<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewFactTag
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewFactTag))
        Me.lblFactTagName = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.txtFactTagName = New System.Windows.Forms.TextBox
        Me.lblDetection = New System.Windows.Forms.Label
        Me.rbLookup = New System.Windows.Forms.RadioButton
        Me.rbManualEntry = New System.Windows.Forms.RadioButton
        Me.btnEditLanguagesLabel = New System.Windows.Forms.Button
        Me.lblFactTagLabel = New System.Windows.Forms.Label
        Me.btnEditLanguagesExplanation = New System.Windows.Forms.Button
        Me.lblExplanationText = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.txtFactTagDisplayName = New System.Windows.Forms.TextBox
        Me.lblFactTagDisplayName = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblFactTagName
        '
        Me.lblFactTagName.AutoSize = True
        Me.lblFactTagName.Location = New System.Drawing.Point(33, 27)
        Me.lblFactTagName.Name = "lblFactTagName"
        Me.lblFactTagName.Size = New System.Drawing.Size(75, 13)
        Me.lblFactTagName.TabIndex = 0
        Me.lblFactTagName.Text = "Fact tag name"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(389, 202)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(297, 202)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'txtFactTagName
        '
        Me.txtFactTagName.Location = New System.Drawing.Point(158, 24)
        Me.txtFactTagName.Name = "txtFactTagName"
        Me.txtFactTagName.Size = New System.Drawing.Size(306, 20)
        Me.txtFactTagName.TabIndex = 1
        '
        'lblDetection
        '
        Me.lblDetection.AutoSize = True
        Me.lblDetection.Location = New System.Drawing.Point(33, 92)
        Me.lblDetection.Name = "lblDetection"
        Me.lblDetection.Size = New System.Drawing.Size(53, 13)
        Me.lblDetection.TabIndex = 11
        Me.lblDetection.Text = "Detection"
        '
        'rbLookup
        '
        Me.rbLookup.AutoSize = True
        Me.rbLookup.Checked = True
        Me.rbLookup.Location = New System.Drawing.Point(158, 90)
        Me.rbLookup.Name = "rbLookup"
        Me.rbLookup.Size = New System.Drawing.Size(61, 17)
        Me.rbLookup.TabIndex = 3
        Me.rbLookup.TabStop = True
        Me.rbLookup.Text = "Lookup"
        Me.rbLookup.UseVisualStyleBackColor = True
        '
        'rbManualEntry
        '
        Me.rbManualEntry.AutoSize = True
        Me.rbManualEntry.Location = New System.Drawing.Point(241, 92)
        Me.rbManualEntry.Name = "rbManualEntry"
        Me.rbManualEntry.Size = New System.Drawing.Size(86, 17)
        Me.rbManualEntry.TabIndex = 4
        Me.rbManualEntry.TabStop = True
        Me.rbManualEntry.Text = "Manual entry"
        Me.rbManualEntry.UseVisualStyleBackColor = True
        '
        'btnEditLanguagesLabel
        '
        Me.btnEditLanguagesLabel.Enabled = False
        Me.btnEditLanguagesLabel.Location = New System.Drawing.Point(158, 118)
        Me.btnEditLanguagesLabel.Name = "btnEditLanguagesLabel"
        Me.btnEditLanguagesLabel.Size = New System.Drawing.Size(128, 25)
        Me.btnEditLanguagesLabel.TabIndex = 5
        Me.btnEditLanguagesLabel.Text = "Edit languages"
        Me.btnEditLanguagesLabel.UseVisualStyleBackColor = True
        '
        'lblFactTagLabel
        '
        Me.lblFactTagLabel.AutoSize = True
        Me.lblFactTagLabel.Location = New System.Drawing.Point(33, 124)
        Me.lblFactTagLabel.Name = "lblFactTagLabel"
        Me.lblFactTagLabel.Size = New System.Drawing.Size(71, 13)
        Me.lblFactTagLabel.TabIndex = 14
        Me.lblFactTagLabel.Text = "Fact tag label"
        '
        'btnEditLanguagesExplanation
        '
        Me.btnEditLanguagesExplanation.Enabled = False
        Me.btnEditLanguagesExplanation.Location = New System.Drawing.Point(158, 149)
        Me.btnEditLanguagesExplanation.Name = "btnEditLanguagesExplanation"
        Me.btnEditLanguagesExplanation.Size = New System.Drawing.Size(128, 25)
        Me.btnEditLanguagesExplanation.TabIndex = 6
        Me.btnEditLanguagesExplanation.Text = "Edit languages"
        Me.btnEditLanguagesExplanation.UseVisualStyleBackColor = True
        '
        'lblExplanationText
        '
        Me.lblExplanationText.AutoSize = True
        Me.lblExplanationText.Location = New System.Drawing.Point(33, 155)
        Me.lblExplanationText.Name = "lblExplanationText"
        Me.lblExplanationText.Size = New System.Drawing.Size(82, 13)
        Me.lblExplanationText.TabIndex = 16
        Me.lblExplanationText.Text = "Explanation text"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(211, 202)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 25)
        Me.btnDelete.TabIndex = 9
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        Me.btnDelete.Visible = False
        '
        'txtFactTagDisplayName
        '
        Me.txtFactTagDisplayName.Location = New System.Drawing.Point(158, 55)
        Me.txtFactTagDisplayName.Name = "txtFactTagDisplayName"
        Me.txtFactTagDisplayName.Size = New System.Drawing.Size(306, 20)
        Me.txtFactTagDisplayName.TabIndex = 2
        '
        'lblFactTagDisplayName
        '
        Me.lblFactTagDisplayName.AutoSize = True
        Me.lblFactTagDisplayName.Location = New System.Drawing.Point(33, 58)
        Me.lblFactTagDisplayName.Name = "lblFactTagDisplayName"
        Me.lblFactTagDisplayName.Size = New System.Drawing.Size(110, 13)
        Me.lblFactTagDisplayName.TabIndex = 19
        Me.lblFactTagDisplayName.Text = "Fact tag display name"
        '
        'frmNewFactTag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 274)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtFactTagDisplayName)
        Me.Controls.Add(Me.lblFactTagDisplayName)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnEditLanguagesExplanation)
        Me.Controls.Add(Me.lblExplanationText)
        Me.Controls.Add(Me.btnEditLanguagesLabel)
        Me.Controls.Add(Me.lblFactTagLabel)
        Me.Controls.Add(Me.rbManualEntry)
        Me.Controls.Add(Me.rbLookup)
        Me.Controls.Add(Me.lblDetection)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtFactTagName)
        Me.Controls.Add(Me.lblFactTagName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNewFactTag"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New fact tag"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFactTagName As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtFactTagName As System.Windows.Forms.TextBox
    Friend WithEvents lblDetection As System.Windows.Forms.Label
    Friend WithEvents rbLookup As System.Windows.Forms.RadioButton
    Friend WithEvents rbManualEntry As System.Windows.Forms.RadioButton
    Friend WithEvents btnEditLanguagesLabel As System.Windows.Forms.Button
    Friend WithEvents lblFactTagLabel As System.Windows.Forms.Label
    Friend WithEvents btnEditLanguagesExplanation As System.Windows.Forms.Button
    Friend WithEvents lblExplanationText As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents txtFactTagDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents lblFactTagDisplayName As System.Windows.Forms.Label
End Class
