<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dropDown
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
        Me.itemTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmbItems = New System.Windows.Forms.ListBox()
        Me.cmbEdit = New System.Windows.Forms.Button()
        Me.cmbDelete = New System.Windows.Forms.Button()
        Me.cmbUp = New System.Windows.Forms.Button()
        Me.cmbDown = New System.Windows.Forms.Button()
        Me.cmdDone = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDropTitle = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'itemTxt
        '
        Me.itemTxt.Location = New System.Drawing.Point(8, 73)
        Me.itemTxt.Name = "itemTxt"
        Me.itemTxt.Size = New System.Drawing.Size(239, 20)
        Me.itemTxt.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "List Item Text:"
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(255, 71)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmbItems
        '
        Me.cmbItems.FormattingEnabled = True
        Me.cmbItems.Location = New System.Drawing.Point(8, 99)
        Me.cmbItems.Name = "cmbItems"
        Me.cmbItems.Size = New System.Drawing.Size(239, 199)
        Me.cmbItems.TabIndex = 1
        '
        'cmbEdit
        '
        Me.cmbEdit.Location = New System.Drawing.Point(255, 99)
        Me.cmbEdit.Name = "cmbEdit"
        Me.cmbEdit.Size = New System.Drawing.Size(75, 23)
        Me.cmbEdit.TabIndex = 3
        Me.cmbEdit.Text = "Edit"
        Me.cmbEdit.UseVisualStyleBackColor = True
        '
        'cmbDelete
        '
        Me.cmbDelete.Location = New System.Drawing.Point(255, 226)
        Me.cmbDelete.Name = "cmbDelete"
        Me.cmbDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmbDelete.TabIndex = 6
        Me.cmbDelete.Text = "Delete"
        Me.cmbDelete.UseVisualStyleBackColor = True
        '
        'cmbUp
        '
        Me.cmbUp.Location = New System.Drawing.Point(255, 147)
        Me.cmbUp.Name = "cmbUp"
        Me.cmbUp.Size = New System.Drawing.Size(75, 23)
        Me.cmbUp.TabIndex = 4
        Me.cmbUp.Text = "Move Up"
        Me.cmbUp.UseVisualStyleBackColor = True
        '
        'cmbDown
        '
        Me.cmbDown.Location = New System.Drawing.Point(255, 176)
        Me.cmbDown.Name = "cmbDown"
        Me.cmbDown.Size = New System.Drawing.Size(75, 23)
        Me.cmbDown.TabIndex = 5
        Me.cmbDown.Text = "Move Down"
        Me.cmbDown.UseVisualStyleBackColor = True
        '
        'cmdDone
        '
        Me.cmdDone.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdDone.Location = New System.Drawing.Point(255, 275)
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.Size = New System.Drawing.Size(75, 23)
        Me.cmdDone.TabIndex = 7
        Me.cmdDone.Text = "Close"
        Me.cmdDone.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Dropdown list title:"
        '
        'txtDropTitle
        '
        Me.txtDropTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDropTitle.Location = New System.Drawing.Point(8, 27)
        Me.txtDropTitle.Name = "txtDropTitle"
        Me.txtDropTitle.Size = New System.Drawing.Size(320, 20)
        Me.txtDropTitle.TabIndex = 20
        '
        'dropDown
        '
        Me.AcceptButton = Me.cmdAdd
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdDone
        Me.ClientSize = New System.Drawing.Size(338, 307)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDropTitle)
        Me.Controls.Add(Me.cmdDone)
        Me.Controls.Add(Me.cmbDown)
        Me.Controls.Add(Me.cmbUp)
        Me.Controls.Add(Me.cmbDelete)
        Me.Controls.Add(Me.cmbEdit)
        Me.Controls.Add(Me.cmbItems)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.itemTxt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "dropDown"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manage Drop Down List Items"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents itemTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmbItems As System.Windows.Forms.ListBox
    Friend WithEvents cmbEdit As System.Windows.Forms.Button
    Friend WithEvents cmbDelete As System.Windows.Forms.Button
    Friend WithEvents cmbUp As System.Windows.Forms.Button
    Friend WithEvents cmbDown As System.Windows.Forms.Button
    Friend WithEvents cmdDone As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDropTitle As System.Windows.Forms.TextBox
End Class
