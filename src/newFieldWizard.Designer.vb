<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class newFieldWizard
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
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.wizard = New System.Windows.Forms.TabControl()
        Me.fieldName = New System.Windows.Forms.TabPage()
        Me.fieldNameGrp = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLedetekst = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.fieldType = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.typeDate = New System.Windows.Forms.Button()
        Me.typeDropdown = New System.Windows.Forms.Button()
        Me.typeText = New System.Windows.Forms.Button()
        Me.TextFieldHeight = New System.Windows.Forms.TabPage()
        Me.textFieldHeightGrp = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtPreviewHeight = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbLinjer = New System.Windows.Forms.ComboBox()
        Me.TextFieldDefault = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtDefault = New System.Windows.Forms.TextBox()
        Me.DropDownItems = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtDropItems = New System.Windows.Forms.TextBox()
        Me.DateFormat = New System.Windows.Forms.TabPage()
        Me.dateFormatGrp = New System.Windows.Forms.GroupBox()
        Me.txtDateFormat = New System.Windows.Forms.TextBox()
        Me.listFormats = New System.Windows.Forms.ListBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdDateLanguage = New System.Windows.Forms.ComboBox()
        Me.Mandatory = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmdNo = New System.Windows.Forms.RadioButton()
        Me.cmdYes = New System.Windows.Forms.RadioButton()
        Me.logoPic = New System.Windows.Forms.PictureBox()
        Me.wizard.SuspendLayout()
        Me.fieldName.SuspendLayout()
        Me.fieldNameGrp.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fieldType.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TextFieldHeight.SuspendLayout()
        Me.textFieldHeightGrp.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TextFieldDefault.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.DropDownItems.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.DateFormat.SuspendLayout()
        Me.dateFormatGrp.SuspendLayout()
        Me.Mandatory.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.logoPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(319, 294)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(101, 28)
        Me.cmdNext.TabIndex = 0
        Me.cmdNext.Text = "Next"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(212, 294)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(101, 28)
        Me.cmdBack.TabIndex = 1
        Me.cmdBack.Text = "Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(104, 294)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(101, 28)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'wizard
        '
        Me.wizard.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.wizard.Controls.Add(Me.fieldName)
        Me.wizard.Controls.Add(Me.fieldType)
        Me.wizard.Controls.Add(Me.TextFieldHeight)
        Me.wizard.Controls.Add(Me.TextFieldDefault)
        Me.wizard.Controls.Add(Me.DropDownItems)
        Me.wizard.Controls.Add(Me.DateFormat)
        Me.wizard.Controls.Add(Me.Mandatory)
        Me.wizard.Location = New System.Drawing.Point(2, -22)
        Me.wizard.Name = "wizard"
        Me.wizard.SelectedIndex = 0
        Me.wizard.Size = New System.Drawing.Size(372, 314)
        Me.wizard.TabIndex = 2
        '
        'fieldName
        '
        Me.fieldName.Controls.Add(Me.fieldNameGrp)
        Me.fieldName.Location = New System.Drawing.Point(4, 25)
        Me.fieldName.Name = "fieldName"
        Me.fieldName.Padding = New System.Windows.Forms.Padding(3)
        Me.fieldName.Size = New System.Drawing.Size(364, 285)
        Me.fieldName.TabIndex = 0
        Me.fieldName.Text = "FieldName"
        Me.fieldName.UseVisualStyleBackColor = True
        '
        'fieldNameGrp
        '
        Me.fieldNameGrp.Controls.Add(Me.Label1)
        Me.fieldNameGrp.Controls.Add(Me.txtLedetekst)
        Me.fieldNameGrp.Controls.Add(Me.GroupBox6)
        Me.fieldNameGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fieldNameGrp.Location = New System.Drawing.Point(6, 6)
        Me.fieldNameGrp.Name = "fieldNameGrp"
        Me.fieldNameGrp.Size = New System.Drawing.Size(358, 279)
        Me.fieldNameGrp.TabIndex = 31
        Me.fieldNameGrp.TabStop = False
        Me.fieldNameGrp.Text = "Field name:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 39)
        Me.Label1.MaximumSize = New System.Drawing.Size(320, 0)
        Me.Label1.MinimumSize = New System.Drawing.Size(320, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(320, 32)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Please enter a name that describes the new field. The name will appear as a capti" & _
    "on in the userform:"
        '
        'txtLedetekst
        '
        Me.txtLedetekst.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLedetekst.Location = New System.Drawing.Point(10, 85)
        Me.txtLedetekst.Name = "txtLedetekst"
        Me.txtLedetekst.Size = New System.Drawing.Size(342, 22)
        Me.txtLedetekst.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.Panel1)
        Me.GroupBox6.Controls.Add(Me.PictureBox1)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(10, 156)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(220, 113)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Example"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 57)
        Me.Label4.MinimumSize = New System.Drawing.Size(130, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(139, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "This is a field name example"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Red
        Me.Panel1.Location = New System.Drawing.Point(30, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(146, 22)
        Me.Panel1.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources._2010_09_22_101842
        Me.PictureBox1.Location = New System.Drawing.Point(16, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(188, 82)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'fieldType
        '
        Me.fieldType.Controls.Add(Me.GroupBox4)
        Me.fieldType.Location = New System.Drawing.Point(4, 25)
        Me.fieldType.Name = "fieldType"
        Me.fieldType.Padding = New System.Windows.Forms.Padding(3)
        Me.fieldType.Size = New System.Drawing.Size(364, 285)
        Me.fieldType.TabIndex = 1
        Me.fieldType.Text = "FieldType"
        Me.fieldType.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.typeDate)
        Me.GroupBox4.Controls.Add(Me.typeDropdown)
        Me.GroupBox4.Controls.Add(Me.typeText)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(355, 279)
        Me.GroupBox4.TabIndex = 31
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Select field type:"
        '
        'typeDate
        '
        Me.typeDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.typeDate.Location = New System.Drawing.Point(10, 185)
        Me.typeDate.Name = "typeDate"
        Me.typeDate.Size = New System.Drawing.Size(151, 60)
        Me.typeDate.TabIndex = 11
        Me.typeDate.Text = "Date Field"
        Me.typeDate.UseVisualStyleBackColor = True
        '
        'typeDropdown
        '
        Me.typeDropdown.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.typeDropdown.Location = New System.Drawing.Point(10, 112)
        Me.typeDropdown.Name = "typeDropdown"
        Me.typeDropdown.Size = New System.Drawing.Size(151, 60)
        Me.typeDropdown.TabIndex = 10
        Me.typeDropdown.Text = "Drop Down List"
        Me.typeDropdown.UseVisualStyleBackColor = True
        '
        'typeText
        '
        Me.typeText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.typeText.Location = New System.Drawing.Point(10, 39)
        Me.typeText.Name = "typeText"
        Me.typeText.Size = New System.Drawing.Size(151, 60)
        Me.typeText.TabIndex = 9
        Me.typeText.Text = "Text Field"
        Me.typeText.UseVisualStyleBackColor = True
        '
        'TextFieldHeight
        '
        Me.TextFieldHeight.Controls.Add(Me.textFieldHeightGrp)
        Me.TextFieldHeight.Location = New System.Drawing.Point(4, 25)
        Me.TextFieldHeight.Name = "TextFieldHeight"
        Me.TextFieldHeight.Padding = New System.Windows.Forms.Padding(3)
        Me.TextFieldHeight.Size = New System.Drawing.Size(364, 285)
        Me.TextFieldHeight.TabIndex = 2
        Me.TextFieldHeight.Text = "TextFieldHeight"
        Me.TextFieldHeight.UseVisualStyleBackColor = True
        '
        'textFieldHeightGrp
        '
        Me.textFieldHeightGrp.Controls.Add(Me.GroupBox5)
        Me.textFieldHeightGrp.Controls.Add(Me.Label3)
        Me.textFieldHeightGrp.Controls.Add(Me.cmbLinjer)
        Me.textFieldHeightGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textFieldHeightGrp.Location = New System.Drawing.Point(6, 6)
        Me.textFieldHeightGrp.Name = "textFieldHeightGrp"
        Me.textFieldHeightGrp.Size = New System.Drawing.Size(355, 279)
        Me.textFieldHeightGrp.TabIndex = 31
        Me.textFieldHeightGrp.TabStop = False
        Me.textFieldHeightGrp.Text = "Text field height (lines of text):"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtPreviewHeight)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(10, 101)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(220, 168)
        Me.GroupBox5.TabIndex = 8
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Preview"
        '
        'txtPreviewHeight
        '
        Me.txtPreviewHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPreviewHeight.Location = New System.Drawing.Point(6, 19)
        Me.txtPreviewHeight.MaximumSize = New System.Drawing.Size(357, 1000)
        Me.txtPreviewHeight.Multiline = True
        Me.txtPreviewHeight.Name = "txtPreviewHeight"
        Me.txtPreviewHeight.Size = New System.Drawing.Size(208, 21)
        Me.txtPreviewHeight.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(60, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 17)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Line(s)"
        '
        'cmbLinjer
        '
        Me.cmbLinjer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLinjer.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.cmbLinjer.FormattingEnabled = True
        Me.cmbLinjer.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cmbLinjer.Location = New System.Drawing.Point(10, 38)
        Me.cmbLinjer.Name = "cmbLinjer"
        Me.cmbLinjer.Size = New System.Drawing.Size(44, 24)
        Me.cmbLinjer.TabIndex = 6
        '
        'TextFieldDefault
        '
        Me.TextFieldDefault.Controls.Add(Me.GroupBox2)
        Me.TextFieldDefault.Location = New System.Drawing.Point(4, 25)
        Me.TextFieldDefault.Name = "TextFieldDefault"
        Me.TextFieldDefault.Padding = New System.Windows.Forms.Padding(3)
        Me.TextFieldDefault.Size = New System.Drawing.Size(364, 285)
        Me.TextFieldDefault.TabIndex = 3
        Me.TextFieldDefault.Text = "TextFieldDefault"
        Me.TextFieldDefault.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtDefault)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(355, 279)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Enter pre-filled text (optional):"
        '
        'txtDefault
        '
        Me.txtDefault.AcceptsReturn = True
        Me.txtDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtDefault.Location = New System.Drawing.Point(10, 29)
        Me.txtDefault.Multiline = True
        Me.txtDefault.Name = "txtDefault"
        Me.txtDefault.Size = New System.Drawing.Size(336, 144)
        Me.txtDefault.TabIndex = 2
        '
        'DropDownItems
        '
        Me.DropDownItems.Controls.Add(Me.GroupBox1)
        Me.DropDownItems.Location = New System.Drawing.Point(4, 25)
        Me.DropDownItems.Name = "DropDownItems"
        Me.DropDownItems.Padding = New System.Windows.Forms.Padding(3)
        Me.DropDownItems.Size = New System.Drawing.Size(364, 285)
        Me.DropDownItems.TabIndex = 4
        Me.DropDownItems.Text = "DropDownItems"
        Me.DropDownItems.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDropItems)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(358, 279)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "List dropdown items (one item per line of text):"
        '
        'txtDropItems
        '
        Me.txtDropItems.AcceptsReturn = True
        Me.txtDropItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtDropItems.Location = New System.Drawing.Point(10, 29)
        Me.txtDropItems.Multiline = True
        Me.txtDropItems.Name = "txtDropItems"
        Me.txtDropItems.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDropItems.Size = New System.Drawing.Size(336, 144)
        Me.txtDropItems.TabIndex = 7
        '
        'DateFormat
        '
        Me.DateFormat.Controls.Add(Me.dateFormatGrp)
        Me.DateFormat.Location = New System.Drawing.Point(4, 25)
        Me.DateFormat.Name = "DateFormat"
        Me.DateFormat.Padding = New System.Windows.Forms.Padding(3)
        Me.DateFormat.Size = New System.Drawing.Size(364, 285)
        Me.DateFormat.TabIndex = 5
        Me.DateFormat.Text = "DateFormat"
        Me.DateFormat.UseVisualStyleBackColor = True
        '
        'dateFormatGrp
        '
        Me.dateFormatGrp.Controls.Add(Me.txtDateFormat)
        Me.dateFormatGrp.Controls.Add(Me.listFormats)
        Me.dateFormatGrp.Controls.Add(Me.Label7)
        Me.dateFormatGrp.Controls.Add(Me.Label6)
        Me.dateFormatGrp.Controls.Add(Me.cmdDateLanguage)
        Me.dateFormatGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dateFormatGrp.Location = New System.Drawing.Point(6, 6)
        Me.dateFormatGrp.Name = "dateFormatGrp"
        Me.dateFormatGrp.Size = New System.Drawing.Size(358, 279)
        Me.dateFormatGrp.TabIndex = 61
        Me.dateFormatGrp.TabStop = False
        Me.dateFormatGrp.Text = "Select date language and format:"
        '
        'txtDateFormat
        '
        Me.txtDateFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFormat.Location = New System.Drawing.Point(101, 65)
        Me.txtDateFormat.Name = "txtDateFormat"
        Me.txtDateFormat.Size = New System.Drawing.Size(244, 22)
        Me.txtDateFormat.TabIndex = 65
        '
        'listFormats
        '
        Me.listFormats.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listFormats.FormattingEnabled = True
        Me.listFormats.ItemHeight = 16
        Me.listFormats.Location = New System.Drawing.Point(101, 97)
        Me.listFormats.MaximumSize = New System.Drawing.Size(428, 174)
        Me.listFormats.Name = "listFormats"
        Me.listFormats.Size = New System.Drawing.Size(244, 164)
        Me.listFormats.TabIndex = 64
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 68)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 16)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "Date Format:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "Language:"
        '
        'cmdDateLanguage
        '
        Me.cmdDateLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdDateLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDateLanguage.FormattingEnabled = True
        Me.cmdDateLanguage.Location = New System.Drawing.Point(101, 33)
        Me.cmdDateLanguage.Name = "cmdDateLanguage"
        Me.cmdDateLanguage.Size = New System.Drawing.Size(244, 24)
        Me.cmdDateLanguage.TabIndex = 61
        '
        'Mandatory
        '
        Me.Mandatory.Controls.Add(Me.GroupBox3)
        Me.Mandatory.Location = New System.Drawing.Point(4, 25)
        Me.Mandatory.Name = "Mandatory"
        Me.Mandatory.Padding = New System.Windows.Forms.Padding(3)
        Me.Mandatory.Size = New System.Drawing.Size(364, 285)
        Me.Mandatory.TabIndex = 6
        Me.Mandatory.Text = "Mandatory"
        Me.Mandatory.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Panel4)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(358, 279)
        Me.GroupBox3.TabIndex = 57
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Mandatory field?"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 39)
        Me.Label2.MaximumSize = New System.Drawing.Size(340, 0)
        Me.Label2.MinimumSize = New System.Drawing.Size(340, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(340, 16)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "Should the user be forced to fill out this field?"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.cmdNo)
        Me.Panel4.Controls.Add(Me.cmdYes)
        Me.Panel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Panel4.Location = New System.Drawing.Point(10, 64)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(179, 33)
        Me.Panel4.TabIndex = 57
        '
        'cmdNo
        '
        Me.cmdNo.AutoSize = True
        Me.cmdNo.Checked = True
        Me.cmdNo.Location = New System.Drawing.Point(68, -1)
        Me.cmdNo.Name = "cmdNo"
        Me.cmdNo.Size = New System.Drawing.Size(47, 24)
        Me.cmdNo.TabIndex = 2
        Me.cmdNo.TabStop = True
        Me.cmdNo.Text = "No"
        Me.cmdNo.UseVisualStyleBackColor = True
        '
        'cmdYes
        '
        Me.cmdYes.AutoSize = True
        Me.cmdYes.Location = New System.Drawing.Point(1, -1)
        Me.cmdYes.Name = "cmdYes"
        Me.cmdYes.Size = New System.Drawing.Size(55, 24)
        Me.cmdYes.TabIndex = 1
        Me.cmdYes.TabStop = True
        Me.cmdYes.Text = "Yes"
        Me.cmdYes.UseVisualStyleBackColor = True
        '
        'logoPic
        '
        Me.logoPic.Image = My.Resources.Resources.logo_docInput_outlined
        Me.logoPic.Location = New System.Drawing.Point(380, 4)
        Me.logoPic.Name = "logoPic"
        Me.logoPic.Size = New System.Drawing.Size(133, 122)
        Me.logoPic.TabIndex = 33
        Me.logoPic.TabStop = False
        '
        'newFieldWizard
        '
        Me.AcceptButton = Me.cmdNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(524, 330)
        Me.Controls.Add(Me.logoPic)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.wizard)
        Me.MaximumSize = New System.Drawing.Size(540, 368)
        Me.MinimumSize = New System.Drawing.Size(540, 368)
        Me.Name = "newFieldWizard"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "New Field Wizard"
        Me.wizard.ResumeLayout(False)
        Me.fieldName.ResumeLayout(False)
        Me.fieldNameGrp.ResumeLayout(False)
        Me.fieldNameGrp.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fieldType.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TextFieldHeight.ResumeLayout(False)
        Me.textFieldHeightGrp.ResumeLayout(False)
        Me.textFieldHeightGrp.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TextFieldDefault.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.DropDownItems.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.DateFormat.ResumeLayout(False)
        Me.dateFormatGrp.ResumeLayout(False)
        Me.dateFormatGrp.PerformLayout()
        Me.Mandatory.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.logoPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents wizard As System.Windows.Forms.TabControl
    Friend WithEvents fieldName As System.Windows.Forms.TabPage
    Friend WithEvents txtLedetekst As System.Windows.Forms.TextBox
    Friend WithEvents fieldType As System.Windows.Forms.TabPage
    Friend WithEvents TextFieldHeight As System.Windows.Forms.TabPage
    Friend WithEvents TextFieldDefault As System.Windows.Forms.TabPage
    Friend WithEvents DropDownItems As System.Windows.Forms.TabPage
    Friend WithEvents DateFormat As System.Windows.Forms.TabPage
    Friend WithEvents Mandatory As System.Windows.Forms.TabPage
    Friend WithEvents txtDefault As System.Windows.Forms.TextBox
    Friend WithEvents txtDropItems As System.Windows.Forms.TextBox
    Friend WithEvents fieldNameGrp As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents textFieldHeightGrp As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbLinjer As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dateFormatGrp As System.Windows.Forms.GroupBox
    Friend WithEvents txtDateFormat As System.Windows.Forms.TextBox
    Friend WithEvents listFormats As System.Windows.Forms.ListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents cmdDateLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cmdNo As System.Windows.Forms.RadioButton
    Friend WithEvents cmdYes As System.Windows.Forms.RadioButton
    Friend WithEvents typeDate As System.Windows.Forms.Button
    Friend WithEvents typeDropdown As System.Windows.Forms.Button
    Friend WithEvents typeText As System.Windows.Forms.Button
    Friend WithEvents logoPic As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPreviewHeight As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
