<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FieldFrm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fieldList = New System.Windows.Forms.ListBox
        Me.editCmd = New System.Windows.Forms.Button
        Me.deleteCmd = New System.Windows.Forms.Button
        Me.upCmd = New System.Windows.Forms.Button
        Me.downCmd = New System.Windows.Forms.Button
        Me.closeCmd = New System.Windows.Forms.Button
        Me.deleteAll = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.obligPanel = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdYes = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdNo = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.obligPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'fieldList
        '
        Me.fieldList.FormattingEnabled = True
        Me.fieldList.Location = New System.Drawing.Point(8, 38)
        Me.fieldList.Name = "fieldList"
        Me.fieldList.Size = New System.Drawing.Size(182, 225)
        Me.fieldList.TabIndex = 0
        '
        'editCmd
        '
        Me.editCmd.Location = New System.Drawing.Point(201, 39)
        Me.editCmd.Name = "editCmd"
        Me.editCmd.Size = New System.Drawing.Size(83, 23)
        Me.editCmd.TabIndex = 1
        Me.editCmd.Text = "Edit Field"
        Me.editCmd.UseVisualStyleBackColor = True
        '
        'deleteCmd
        '
        Me.deleteCmd.Location = New System.Drawing.Point(201, 164)
        Me.deleteCmd.Name = "deleteCmd"
        Me.deleteCmd.Size = New System.Drawing.Size(83, 23)
        Me.deleteCmd.TabIndex = 4
        Me.deleteCmd.Text = "Delete Field"
        Me.deleteCmd.UseVisualStyleBackColor = True
        '
        'upCmd
        '
        Me.upCmd.Location = New System.Drawing.Point(201, 84)
        Me.upCmd.Name = "upCmd"
        Me.upCmd.Size = New System.Drawing.Size(83, 23)
        Me.upCmd.TabIndex = 2
        Me.upCmd.Text = "Move Up"
        Me.upCmd.UseVisualStyleBackColor = True
        '
        'downCmd
        '
        Me.downCmd.Location = New System.Drawing.Point(201, 113)
        Me.downCmd.Name = "downCmd"
        Me.downCmd.Size = New System.Drawing.Size(83, 23)
        Me.downCmd.TabIndex = 3
        Me.downCmd.Text = "Move Down"
        Me.downCmd.UseVisualStyleBackColor = True
        '
        'closeCmd
        '
        Me.closeCmd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.closeCmd.Location = New System.Drawing.Point(201, 240)
        Me.closeCmd.Name = "closeCmd"
        Me.closeCmd.Size = New System.Drawing.Size(83, 23)
        Me.closeCmd.TabIndex = 6
        Me.closeCmd.Text = "Close"
        Me.closeCmd.UseVisualStyleBackColor = True
        '
        'deleteAll
        '
        Me.deleteAll.Location = New System.Drawing.Point(201, 193)
        Me.deleteAll.Name = "deleteAll"
        Me.deleteAll.Size = New System.Drawing.Size(83, 23)
        Me.deleteAll.TabIndex = 5
        Me.deleteAll.Text = "Delete All"
        Me.deleteAll.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(5, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 15)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Dialog Box Fields"
        '
        'obligPanel
        '
        Me.obligPanel.Controls.Add(Me.Label5)
        Me.obligPanel.Controls.Add(Me.Label4)
        Me.obligPanel.Controls.Add(Me.cmdYes)
        Me.obligPanel.Controls.Add(Me.Label3)
        Me.obligPanel.Controls.Add(Me.cmdNo)
        Me.obligPanel.Location = New System.Drawing.Point(12, 278)
        Me.obligPanel.Name = "obligPanel"
        Me.obligPanel.Size = New System.Drawing.Size(275, 22)
        Me.obligPanel.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(249, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(21, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "No"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(204, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Yes"
        '
        'cmdYes
        '
        Me.cmdYes.AutoSize = True
        Me.cmdYes.Location = New System.Drawing.Point(191, 0)
        Me.cmdYes.Name = "cmdYes"
        Me.cmdYes.Size = New System.Drawing.Size(14, 13)
        Me.cmdYes.TabIndex = 7
        Me.cmdYes.TabStop = True
        Me.cmdYes.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(39, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(143, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Set selected field mandatory:"
        '
        'cmdNo
        '
        Me.cmdNo.AutoSize = True
        Me.cmdNo.Checked = True
        Me.cmdNo.Location = New System.Drawing.Point(236, 0)
        Me.cmdNo.Name = "cmdNo"
        Me.cmdNo.Size = New System.Drawing.Size(14, 13)
        Me.cmdNo.TabIndex = 8
        Me.cmdNo.TabStop = True
        Me.cmdNo.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "sorted by dialog box order:"
        '
        'FieldFrm
        '
        Me.AcceptButton = Me.editCmd
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.closeCmd
        Me.ClientSize = New System.Drawing.Size(292, 303)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.obligPanel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.deleteAll)
        Me.Controls.Add(Me.closeCmd)
        Me.Controls.Add(Me.downCmd)
        Me.Controls.Add(Me.upCmd)
        Me.Controls.Add(Me.deleteCmd)
        Me.Controls.Add(Me.editCmd)
        Me.Controls.Add(Me.fieldList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FieldFrm"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Fields in Dialog Box"
        Me.obligPanel.ResumeLayout(False)
        Me.obligPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fieldList As System.Windows.Forms.ListBox
    Friend WithEvents editCmd As System.Windows.Forms.Button
    Friend WithEvents deleteCmd As System.Windows.Forms.Button
    Friend WithEvents upCmd As System.Windows.Forms.Button
    Friend WithEvents downCmd As System.Windows.Forms.Button
    Friend WithEvents closeCmd As System.Windows.Forms.Button
    Friend WithEvents deleteAll As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents obligPanel As System.Windows.Forms.Panel
    Friend WithEvents cmdYes As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdNo As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
