<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class editDateField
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
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.txtLedetekst = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdDateLanguage = New System.Windows.Forms.ComboBox()
        Me.previewTxt = New System.Windows.Forms.Label()
        Me.customDate = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.listFormats = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(143, 182)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(62, 182)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'txtLedetekst
        '
        Me.txtLedetekst.Location = New System.Drawing.Point(8, 27)
        Me.txtLedetekst.Name = "txtLedetekst"
        Me.txtLedetekst.Size = New System.Drawing.Size(254, 20)
        Me.txtLedetekst.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Caption:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Language:"
        '
        'cmdDateLanguage
        '
        Me.cmdDateLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdDateLanguage.FormattingEnabled = True
        Me.cmdDateLanguage.Location = New System.Drawing.Point(8, 76)
        Me.cmdDateLanguage.Name = "cmdDateLanguage"
        Me.cmdDateLanguage.Size = New System.Drawing.Size(254, 21)
        Me.cmdDateLanguage.TabIndex = 2
        '
        'previewTxt
        '
        Me.previewTxt.AutoSize = True
        Me.previewTxt.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.previewTxt.Location = New System.Drawing.Point(137, 76)
        Me.previewTxt.Name = "previewTxt"
        Me.previewTxt.Size = New System.Drawing.Size(0, 12)
        Me.previewTxt.TabIndex = 25
        '
        'customDate
        '
        Me.customDate.Location = New System.Drawing.Point(8, 156)
        Me.customDate.Name = "customDate"
        Me.customDate.Size = New System.Drawing.Size(254, 20)
        Me.customDate.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Date Format:"
        '
        'listFormats
        '
        Me.listFormats.FormattingEnabled = True
        Me.listFormats.Location = New System.Drawing.Point(8, 129)
        Me.listFormats.Name = "listFormats"
        Me.listFormats.Size = New System.Drawing.Size(254, 21)
        Me.listFormats.TabIndex = 27
        '
        'editDateField
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(270, 211)
        Me.Controls.Add(Me.listFormats)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.previewTxt)
        Me.Controls.Add(Me.customDate)
        Me.Controls.Add(Me.cmdDateLanguage)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtLedetekst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "editDateField"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Date Field"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtLedetekst As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdDateLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents previewTxt As System.Windows.Forms.Label
    Friend WithEvents customDate As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents listFormats As System.Windows.Forms.ComboBox
End Class
