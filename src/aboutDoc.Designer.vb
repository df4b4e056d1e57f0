<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class aboutDoc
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(aboutDoc))
        Me.Version = New System.Windows.Forms.Label()
        Me.Copyright = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdSerial = New System.Windows.Forms.Button()
        Me.regLabel = New System.Windows.Forms.Label()
        Me.buyLabel = New System.Windows.Forms.LinkLabel()
        Me.supportLabel = New System.Windows.Forms.Label()
        Me.webLabel = New System.Windows.Forms.LinkLabel()
        Me.changeLabel = New System.Windows.Forms.LinkLabel()
        Me.twitter = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.facebook = New System.Windows.Forms.PictureBox()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.twitter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.facebook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Version
        '
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Version.Location = New System.Drawing.Point(5, 121)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(102, 20)
        Me.Version.TabIndex = 3
        Me.Version.Text = "Version {0}.{1:00}"
        '
        'Copyright
        '
        Me.Copyright.BackColor = System.Drawing.Color.Transparent
        Me.Copyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Copyright.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Copyright.Location = New System.Drawing.Point(5, 175)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.Size = New System.Drawing.Size(290, 25)
        Me.Copyright.TabIndex = 4
        Me.Copyright.Text = "Copyright"
        Me.Copyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(8, 282)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdSerial
        '
        Me.cmdSerial.Location = New System.Drawing.Point(89, 282)
        Me.cmdSerial.Name = "cmdSerial"
        Me.cmdSerial.Size = New System.Drawing.Size(116, 23)
        Me.cmdSerial.TabIndex = 7
        Me.cmdSerial.Text = "Enter Product Key..."
        Me.cmdSerial.UseVisualStyleBackColor = True
        '
        'regLabel
        '
        Me.regLabel.AutoSize = True
        Me.regLabel.Location = New System.Drawing.Point(5, 141)
        Me.regLabel.Name = "regLabel"
        Me.regLabel.Size = New System.Drawing.Size(64, 13)
        Me.regLabel.TabIndex = 8
        Me.regLabel.Text = "Trial version"
        '
        'buyLabel
        '
        Me.buyLabel.AutoSize = True
        Me.buyLabel.Location = New System.Drawing.Point(75, 141)
        Me.buyLabel.Name = "buyLabel"
        Me.buyLabel.Size = New System.Drawing.Size(84, 13)
        Me.buyLabel.TabIndex = 10
        Me.buyLabel.TabStop = True
        Me.buyLabel.Text = "(Buy full version)"
        '
        'supportLabel
        '
        Me.supportLabel.AutoSize = True
        Me.supportLabel.Location = New System.Drawing.Point(5, 200)
        Me.supportLabel.Name = "supportLabel"
        Me.supportLabel.Size = New System.Drawing.Size(239, 13)
        Me.supportLabel.TabIndex = 11
        Me.supportLabel.Text = "For support, updates and full version, please visit:"
        '
        'webLabel
        '
        Me.webLabel.AutoSize = True
        Me.webLabel.Location = New System.Drawing.Point(5, 213)
        Me.webLabel.Name = "webLabel"
        Me.webLabel.Size = New System.Drawing.Size(102, 13)
        Me.webLabel.TabIndex = 12
        Me.webLabel.TabStop = True
        Me.webLabel.Text = "http://wordforms.example"
        '
        'changeLabel
        '
        Me.changeLabel.AutoSize = True
        Me.changeLabel.Location = New System.Drawing.Point(82, 123)
        Me.changeLabel.Name = "changeLabel"
        Me.changeLabel.Size = New System.Drawing.Size(64, 13)
        Me.changeLabel.TabIndex = 15
        Me.changeLabel.TabStop = True
        Me.changeLabel.Text = "(Changelog)"
        '
        'twitter
        '
        Me.twitter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.twitter.Image = CType(resources.GetObject("twitter.Image"), System.Drawing.Image)
        Me.twitter.Location = New System.Drawing.Point(8, 238)
        Me.twitter.Name = "twitter"
        Me.twitter.Size = New System.Drawing.Size(39, 38)
        Me.twitter.TabIndex = 16
        Me.twitter.TabStop = False
        Me.ToolTip1.SetToolTip(Me.twitter, "Share on Twitter!")
        '
        'facebook
        '
        Me.facebook.Cursor = System.Windows.Forms.Cursors.Hand
        Me.facebook.Image = CType(resources.GetObject("facebook.Image"), System.Drawing.Image)
        Me.facebook.Location = New System.Drawing.Point(53, 238)
        Me.facebook.Name = "facebook"
        Me.facebook.Size = New System.Drawing.Size(39, 38)
        Me.facebook.TabIndex = 17
        Me.facebook.TabStop = False
        Me.ToolTip2.SetToolTip(Me.facebook, "Share on Facebook!")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.logo_docInput_outlined
        Me.PictureBox1.Location = New System.Drawing.Point(8, -6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(138, 115)
        Me.PictureBox1.TabIndex = 18
        Me.PictureBox1.TabStop = False
        '
        'aboutDoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(285, 316)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.facebook)
        Me.Controls.Add(Me.twitter)
        Me.Controls.Add(Me.changeLabel)
        Me.Controls.Add(Me.webLabel)
        Me.Controls.Add(Me.supportLabel)
        Me.Controls.Add(Me.buyLabel)
        Me.Controls.Add(Me.regLabel)
        Me.Controls.Add(Me.cmdSerial)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.Copyright)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "aboutDoc"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About .docInput"
        Me.TopMost = True
        CType(Me.twitter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.facebook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents Copyright As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdSerial As System.Windows.Forms.Button
    Friend WithEvents regLabel As System.Windows.Forms.Label
    Friend WithEvents buyLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents supportLabel As System.Windows.Forms.Label
    Friend WithEvents webLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents changeLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents twitter As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents facebook As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
