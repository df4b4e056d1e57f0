<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class editDropDown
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
        Me.cmdDone = New System.Windows.Forms.Button()
        Me.cmbDown = New System.Windows.Forms.Button()
        Me.cmbUp = New System.Windows.Forms.Button()
        Me.cmbDelete = New System.Windows.Forms.Button()
        Me.cmbEdit = New System.Windows.Forms.Button()
        Me.cmbItems = New System.Windows.Forms.ListBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.itemTxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDropTitle = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdDone
        '
        Me.cmdDone.Location = New System.Drawing.Point(253, 274)
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.Size = New System.Drawing.Size(75, 23)
        Me.cmdDone.TabIndex = 8
        Me.cmdDone.Text = "Close"
        Me.cmdDone.UseVisualStyleBackColor = True
        '
        'cmbDown
        '
        Me.cmbDown.Location = New System.Drawing.Point(253, 173)
        Me.cmbDown.Name = "cmbDown"
        Me.cmbDown.Size = New System.Drawing.Size(75, 23)
        Me.cmbDown.TabIndex = 6
        Me.cmbDown.Text = "Move Down"
        Me.cmbDown.UseVisualStyleBackColor = True
        '
        'cmbUp
        '
        Me.cmbUp.Location = New System.Drawing.Point(253, 144)
        Me.cmbUp.Name = "cmbUp"
        Me.cmbUp.Size = New System.Drawing.Size(75, 23)
        Me.cmbUp.TabIndex = 5
        Me.cmbUp.Text = "Move Up"
        Me.cmbUp.UseVisualStyleBackColor = True
        '
        'cmbDelete
        '
        Me.cmbDelete.Location = New System.Drawing.Point(253, 222)
        Me.cmbDelete.Name = "cmbDelete"
        Me.cmbDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmbDelete.TabIndex = 7
        Me.cmbDelete.Text = "Delete"
        Me.cmbDelete.UseVisualStyleBackColor = True
        '
        'cmbEdit
        '
        Me.cmbEdit.Location = New System.Drawing.Point(253, 98)
        Me.cmbEdit.Name = "cmbEdit"
        Me.cmbEdit.Size = New System.Drawing.Size(75, 23)
        Me.cmbEdit.TabIndex = 4
        Me.cmbEdit.Text = "Edit"
        Me.cmbEdit.UseVisualStyleBackColor = True
        '
        'cmbItems
        '
        Me.cmbItems.FormattingEnabled = True
        Me.cmbItems.Location = New System.Drawing.Point(8, 98)
        Me.cmbItems.Name = "cmbItems"
        Me.cmbItems.Size = New System.Drawing.Size(239, 199)
        Me.cmbItems.TabIndex = 2
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(253, 69)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdAdd.TabIndex = 3
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "List Item Text:"
        '
        'itemTxt
        '
        Me.itemTxt.Location = New System.Drawing.Point(8, 71)
        Me.itemTxt.Name = "itemTxt"
        Me.itemTxt.Size = New System.Drawing.Size(239, 20)
        Me.itemTxt.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Dropdown List Title:"
        '
        'txtDropTitle
        '
        Me.txtDropTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDropTitle.Location = New System.Drawing.Point(8, 26)
        Me.txtDropTitle.Name = "txtDropTitle"
        Me.txtDropTitle.Size = New System.Drawing.Size(320, 20)
        Me.txtDropTitle.TabIndex = 0
        '
        'editDropDown
        '
        Me.AcceptButton = Me.cmdAdd
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(337, 308)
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
        Me.Name = "editDropDown"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Drop Down List"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdDone As System.Windows.Forms.Button
    Friend WithEvents cmbDown As System.Windows.Forms.Button
    Friend WithEvents cmbUp As System.Windows.Forms.Button
    Friend WithEvents cmbDelete As System.Windows.Forms.Button
    Friend WithEvents cmbEdit As System.Windows.Forms.Button
    Friend WithEvents cmbItems As System.Windows.Forms.ListBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents itemTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDropTitle As System.Windows.Forms.TextBox
End Class
