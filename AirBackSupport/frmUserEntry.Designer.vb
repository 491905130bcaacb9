<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserEntry
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserEntry))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rdCompany = New System.Windows.Forms.RadioButton()
        Me.rdPersonal = New System.Windows.Forms.RadioButton()
        Me.personalBox = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmbPersonalJob = New System.Windows.Forms.ComboBox()
        Me.cmbSkill = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.female = New System.Windows.Forms.RadioButton()
        Me.male = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.day = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.month = New System.Windows.Forms.TextBox()
        Me.year = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.firstNameread = New System.Windows.Forms.TextBox()
        Me.lastNameread = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.firstName = New System.Windows.Forms.TextBox()
        Me.lastName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.companyBox = New System.Windows.Forms.GroupBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.firstNamereadC = New System.Windows.Forms.TextBox()
        Me.lastNamereadC = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.firstNameC = New System.Windows.Forms.TextBox()
        Me.lastNameC = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.coDivision = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.coBranch = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cmbNumberEmployees = New System.Windows.Forms.ComboBox()
        Me.cmbJob = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.telThird = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.telSecond = New System.Windows.Forms.TextBox()
        Me.telFirst = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.coNameread = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.coName = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.commonBox = New System.Windows.Forms.GroupBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtFromCM = New System.Windows.Forms.TextBox()
        Me.btnPostCodeToAddress = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtZipCode2 = New System.Windows.Forms.TextBox()
        Me.txtZipCode1 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Email2 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmbFromCM = New System.Windows.Forms.ComboBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.rdbRcvNo = New System.Windows.Forms.RadioButton()
        Me.rdbRcvYes = New System.Windows.Forms.RadioButton()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.building = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.street = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.city = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.pref = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Email1 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnEntry = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.LabelPasswordAsterisk1 = New System.Windows.Forms.Label()
        Me.Password2 = New System.Windows.Forms.TextBox()
        Me.LabelPassword2 = New System.Windows.Forms.Label()
        Me.Password1 = New System.Windows.Forms.TextBox()
        Me.LabelPassword1 = New System.Windows.Forms.Label()
        Me.PanelPlusServer = New System.Windows.Forms.Panel()
        Me.PanelCommon = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout
        Me.personalBox.SuspendLayout
        Me.Panel2.SuspendLayout
        Me.companyBox.SuspendLayout
        Me.commonBox.SuspendLayout
        Me.Panel3.SuspendLayout
        Me.PanelPlusServer.SuspendLayout
        Me.PanelCommon.SuspendLayout
        Me.SuspendLayout
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rdCompany)
        Me.Panel1.Controls.Add(Me.rdPersonal)
        Me.Panel1.Location = New System.Drawing.Point(14, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(351, 29)
        Me.Panel1.TabIndex = 0
        '
        'rdCompany
        '
        Me.rdCompany.AutoSize = true
        Me.rdCompany.Font = New System.Drawing.Font("Meiryo UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.rdCompany.Location = New System.Drawing.Point(172, 4)
        Me.rdCompany.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rdCompany.Name = "rdCompany"
        Me.rdCompany.Size = New System.Drawing.Size(99, 19)
        Me.rdCompany.TabIndex = 1
        Me.rdCompany.Text = "法人として使用"
        Me.rdCompany.UseVisualStyleBackColor = true
        '
        'rdPersonal
        '
        Me.rdPersonal.AutoSize = true
        Me.rdPersonal.Font = New System.Drawing.Font("Meiryo UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.rdPersonal.Location = New System.Drawing.Point(8, 4)
        Me.rdPersonal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rdPersonal.Name = "rdPersonal"
        Me.rdPersonal.Size = New System.Drawing.Size(99, 19)
        Me.rdPersonal.TabIndex = 0
        Me.rdPersonal.Text = "個人として使用"
        Me.rdPersonal.UseVisualStyleBackColor = true
        '
        'personalBox
        '
        Me.personalBox.Controls.Add(Me.Label32)
        Me.personalBox.Controls.Add(Me.Label31)
        Me.personalBox.Controls.Add(Me.cmbPersonalJob)
        Me.personalBox.Controls.Add(Me.cmbSkill)
        Me.personalBox.Controls.Add(Me.Label11)
        Me.personalBox.Controls.Add(Me.Label12)
        Me.personalBox.Controls.Add(Me.Panel2)
        Me.personalBox.Controls.Add(Me.Label10)
        Me.personalBox.Controls.Add(Me.Label8)
        Me.personalBox.Controls.Add(Me.day)
        Me.personalBox.Controls.Add(Me.Label7)
        Me.personalBox.Controls.Add(Me.month)
        Me.personalBox.Controls.Add(Me.year)
        Me.personalBox.Controls.Add(Me.Label9)
        Me.personalBox.Controls.Add(Me.Label4)
        Me.personalBox.Controls.Add(Me.Label5)
        Me.personalBox.Controls.Add(Me.firstNameread)
        Me.personalBox.Controls.Add(Me.lastNameread)
        Me.personalBox.Controls.Add(Me.Label6)
        Me.personalBox.Controls.Add(Me.Label3)
        Me.personalBox.Controls.Add(Me.Label2)
        Me.personalBox.Controls.Add(Me.firstName)
        Me.personalBox.Controls.Add(Me.lastName)
        Me.personalBox.Controls.Add(Me.Label1)
        Me.personalBox.Font = New System.Drawing.Font("Meiryo UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.personalBox.Location = New System.Drawing.Point(14, 31)
        Me.personalBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.personalBox.Name = "personalBox"
        Me.personalBox.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.personalBox.Size = New System.Drawing.Size(513, 280)
        Me.personalBox.TabIndex = 1
        Me.personalBox.TabStop = false
        Me.personalBox.Text = "個人用入力フォーム"
        '
        'Label32
        '
        Me.Label32.AutoSize = true
        Me.Label32.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Red
        Me.Label32.Location = New System.Drawing.Point(31, 79)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(14, 14)
        Me.Label32.TabIndex = 24
        Me.Label32.Text = "*"
        '
        'Label31
        '
        Me.Label31.AutoSize = true
        Me.Label31.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Red
        Me.Label31.Location = New System.Drawing.Point(31, 47)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(14, 14)
        Me.Label31.TabIndex = 23
        Me.Label31.Text = "*"
        '
        'cmbPersonalJob
        '
        Me.cmbPersonalJob.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPersonalJob.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbPersonalJob.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmbPersonalJob.FormattingEnabled = true
        Me.cmbPersonalJob.Items.AddRange(New Object() {"", "会社役員", "会社員", "公務員", "自営業", "パート・アルバイト", "学生", "主婦", "その他"})
        Me.cmbPersonalJob.Location = New System.Drawing.Point(187, 192)
        Me.cmbPersonalJob.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbPersonalJob.Name = "cmbPersonalJob"
        Me.cmbPersonalJob.Size = New System.Drawing.Size(140, 22)
        Me.cmbPersonalJob.TabIndex = 8
        '
        'cmbSkill
        '
        Me.cmbSkill.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSkill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSkill.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmbSkill.FormattingEnabled = true
        Me.cmbSkill.Items.AddRange(New Object() {"", "初級", "中級", "上級"})
        Me.cmbSkill.Location = New System.Drawing.Point(187, 224)
        Me.cmbSkill.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbSkill.Name = "cmbSkill"
        Me.cmbSkill.Size = New System.Drawing.Size(140, 22)
        Me.cmbSkill.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label11.Location = New System.Drawing.Point(49, 227)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 14)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "PCスキル"
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label12.Location = New System.Drawing.Point(49, 196)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 14)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "職業"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.female)
        Me.Panel2.Controls.Add(Me.male)
        Me.Panel2.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Panel2.Location = New System.Drawing.Point(189, 156)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(105, 28)
        Me.Panel2.TabIndex = 7
        '
        'female
        '
        Me.female.AutoSize = true
        Me.female.Location = New System.Drawing.Point(54, 4)
        Me.female.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.female.Name = "female"
        Me.female.Size = New System.Drawing.Size(36, 18)
        Me.female.TabIndex = 1
        Me.female.Text = "女"
        Me.female.UseVisualStyleBackColor = true
        '
        'male
        '
        Me.male.AutoSize = true
        Me.male.Checked = true
        Me.male.Location = New System.Drawing.Point(6, 4)
        Me.male.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.male.Name = "male"
        Me.male.Size = New System.Drawing.Size(36, 18)
        Me.male.TabIndex = 0
        Me.male.TabStop = true
        Me.male.Text = "男"
        Me.male.UseVisualStyleBackColor = true
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label10.Location = New System.Drawing.Point(49, 160)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 14)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "性別"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(308, 128)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(18, 14)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "／"
        '
        'day
        '
        Me.day.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.day.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.day.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.day.Location = New System.Drawing.Point(328, 124)
        Me.day.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.day.MaxLength = 2
        Me.day.Name = "day"
        Me.day.Size = New System.Drawing.Size(37, 21)
        Me.day.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(248, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(18, 14)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "／"
        '
        'month
        '
        Me.month.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.month.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.month.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.month.Location = New System.Drawing.Point(268, 124)
        Me.month.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.month.MaxLength = 2
        Me.month.Name = "month"
        Me.month.Size = New System.Drawing.Size(37, 21)
        Me.month.TabIndex = 5
        '
        'year
        '
        Me.year.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.year.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.year.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.year.Location = New System.Drawing.Point(189, 124)
        Me.year.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.year.MaxLength = 4
        Me.year.Name = "year"
        Me.year.Size = New System.Drawing.Size(56, 21)
        Me.year.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label9.Location = New System.Drawing.Point(49, 128)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 14)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "生年月日"
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label4.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label4.Location = New System.Drawing.Point(155, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 14)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "セイ"
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label5.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label5.Location = New System.Drawing.Point(309, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 14)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "メイ"
        '
        'firstNameread
        '
        Me.firstNameread.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.firstNameread.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.firstNameread.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.firstNameread.Location = New System.Drawing.Point(343, 73)
        Me.firstNameread.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.firstNameread.MaxLength = 40
        Me.firstNameread.Name = "firstNameread"
        Me.firstNameread.Size = New System.Drawing.Size(104, 21)
        Me.firstNameread.TabIndex = 3
        '
        'lastNameread
        '
        Me.lastNameread.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lastNameread.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.lastNameread.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.lastNameread.Location = New System.Drawing.Point(189, 73)
        Me.lastNameread.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lastNameread.MaxLength = 20
        Me.lastNameread.Name = "lastNameread"
        Me.lastNameread.Size = New System.Drawing.Size(104, 21)
        Me.lastNameread.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label6.Location = New System.Drawing.Point(49, 77)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 14)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "カナ(全角)"
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label3.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label3.Location = New System.Drawing.Point(162, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 14)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "姓"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label2.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label2.Location = New System.Drawing.Point(314, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "名"
        '
        'firstName
        '
        Me.firstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.firstName.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.firstName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.firstName.Location = New System.Drawing.Point(343, 41)
        Me.firstName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.firstName.MaxLength = 40
        Me.firstName.Name = "firstName"
        Me.firstName.Size = New System.Drawing.Size(104, 21)
        Me.firstName.TabIndex = 1
        '
        'lastName
        '
        Me.lastName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lastName.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.lastName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lastName.Location = New System.Drawing.Point(189, 41)
        Me.lastName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lastName.MaxLength = 20
        Me.lastName.Name = "lastName"
        Me.lastName.Size = New System.Drawing.Size(104, 21)
        Me.lastName.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label1.Location = New System.Drawing.Point(49, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "氏名(全角)"
        '
        'companyBox
        '
        Me.companyBox.Controls.Add(Me.Label48)
        Me.companyBox.Controls.Add(Me.Label44)
        Me.companyBox.Controls.Add(Me.Label45)
        Me.companyBox.Controls.Add(Me.firstNamereadC)
        Me.companyBox.Controls.Add(Me.lastNamereadC)
        Me.companyBox.Controls.Add(Me.Label46)
        Me.companyBox.Controls.Add(Me.Label47)
        Me.companyBox.Controls.Add(Me.firstNameC)
        Me.companyBox.Controls.Add(Me.lastNameC)
        Me.companyBox.Controls.Add(Me.Label43)
        Me.companyBox.Controls.Add(Me.coDivision)
        Me.companyBox.Controls.Add(Me.Label42)
        Me.companyBox.Controls.Add(Me.coBranch)
        Me.companyBox.Controls.Add(Me.Label41)
        Me.companyBox.Controls.Add(Me.Label39)
        Me.companyBox.Controls.Add(Me.Label38)
        Me.companyBox.Controls.Add(Me.Label37)
        Me.companyBox.Controls.Add(Me.cmbNumberEmployees)
        Me.companyBox.Controls.Add(Me.cmbJob)
        Me.companyBox.Controls.Add(Me.Label26)
        Me.companyBox.Controls.Add(Me.telThird)
        Me.companyBox.Controls.Add(Me.Label27)
        Me.companyBox.Controls.Add(Me.telSecond)
        Me.companyBox.Controls.Add(Me.telFirst)
        Me.companyBox.Controls.Add(Me.Label25)
        Me.companyBox.Controls.Add(Me.Label23)
        Me.companyBox.Controls.Add(Me.Label22)
        Me.companyBox.Controls.Add(Me.coNameread)
        Me.companyBox.Controls.Add(Me.Label21)
        Me.companyBox.Controls.Add(Me.coName)
        Me.companyBox.Controls.Add(Me.Label20)
        Me.companyBox.Font = New System.Drawing.Font("Meiryo UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.companyBox.Location = New System.Drawing.Point(533, 31)
        Me.companyBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.companyBox.Name = "companyBox"
        Me.companyBox.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.companyBox.Size = New System.Drawing.Size(513, 280)
        Me.companyBox.TabIndex = 2
        Me.companyBox.TabStop = false
        Me.companyBox.Text = "法人用入力フォーム"
        '
        'Label48
        '
        Me.Label48.AutoSize = true
        Me.Label48.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label48.Location = New System.Drawing.Point(34, 158)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(56, 14)
        Me.Label48.TabIndex = 54
        Me.Label48.Text = "カナ(全角)"
        '
        'Label44
        '
        Me.Label44.AutoSize = true
        Me.Label44.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label44.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label44.Location = New System.Drawing.Point(156, 159)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(24, 14)
        Me.Label44.TabIndex = 53
        Me.Label44.Text = "セイ"
        '
        'Label45
        '
        Me.Label45.AutoSize = true
        Me.Label45.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label45.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label45.Location = New System.Drawing.Point(310, 159)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(23, 14)
        Me.Label45.TabIndex = 52
        Me.Label45.Text = "メイ"
        '
        'firstNamereadC
        '
        Me.firstNamereadC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.firstNamereadC.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.firstNamereadC.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.firstNamereadC.Location = New System.Drawing.Point(343, 155)
        Me.firstNamereadC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.firstNamereadC.MaxLength = 40
        Me.firstNamereadC.Name = "firstNamereadC"
        Me.firstNamereadC.Size = New System.Drawing.Size(104, 21)
        Me.firstNamereadC.TabIndex = 7
        '
        'lastNamereadC
        '
        Me.lastNamereadC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lastNamereadC.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.lastNamereadC.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.lastNamereadC.Location = New System.Drawing.Point(189, 155)
        Me.lastNamereadC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lastNamereadC.MaxLength = 20
        Me.lastNamereadC.Name = "lastNamereadC"
        Me.lastNamereadC.Size = New System.Drawing.Size(104, 21)
        Me.lastNamereadC.TabIndex = 6
        '
        'Label46
        '
        Me.Label46.AutoSize = true
        Me.Label46.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label46.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label46.Location = New System.Drawing.Point(163, 133)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(18, 14)
        Me.Label46.TabIndex = 51
        Me.Label46.Text = "姓"
        '
        'Label47
        '
        Me.Label47.AutoSize = true
        Me.Label47.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label47.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label47.Location = New System.Drawing.Point(315, 133)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(18, 14)
        Me.Label47.TabIndex = 49
        Me.Label47.Text = "名"
        '
        'firstNameC
        '
        Me.firstNameC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.firstNameC.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.firstNameC.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.firstNameC.Location = New System.Drawing.Point(343, 129)
        Me.firstNameC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.firstNameC.MaxLength = 40
        Me.firstNameC.Name = "firstNameC"
        Me.firstNameC.Size = New System.Drawing.Size(104, 21)
        Me.firstNameC.TabIndex = 5
        '
        'lastNameC
        '
        Me.lastNameC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lastNameC.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.lastNameC.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lastNameC.Location = New System.Drawing.Point(189, 129)
        Me.lastNameC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lastNameC.MaxLength = 20
        Me.lastNameC.Name = "lastNameC"
        Me.lastNameC.Size = New System.Drawing.Size(104, 21)
        Me.lastNameC.TabIndex = 4
        '
        'Label43
        '
        Me.Label43.AutoSize = true
        Me.Label43.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label43.Location = New System.Drawing.Point(34, 132)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(72, 14)
        Me.Label43.TabIndex = 45
        Me.Label43.Text = "担当者(全角)"
        '
        'coDivision
        '
        Me.coDivision.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.coDivision.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.coDivision.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.coDivision.Location = New System.Drawing.Point(189, 100)
        Me.coDivision.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.coDivision.MaxLength = 50
        Me.coDivision.Name = "coDivision"
        Me.coDivision.Size = New System.Drawing.Size(306, 21)
        Me.coDivision.TabIndex = 3
        '
        'Label42
        '
        Me.Label42.AutoSize = true
        Me.Label42.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label42.Location = New System.Drawing.Point(34, 105)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(72, 14)
        Me.Label42.TabIndex = 43
        Me.Label42.Text = "部署名(全角)"
        '
        'coBranch
        '
        Me.coBranch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.coBranch.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.coBranch.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.coBranch.Location = New System.Drawing.Point(189, 74)
        Me.coBranch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.coBranch.MaxLength = 50
        Me.coBranch.Name = "coBranch"
        Me.coBranch.Size = New System.Drawing.Size(306, 21)
        Me.coBranch.TabIndex = 2
        '
        'Label41
        '
        Me.Label41.AutoSize = true
        Me.Label41.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label41.Location = New System.Drawing.Point(34, 79)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(99, 14)
        Me.Label41.TabIndex = 41
        Me.Label41.Text = "支社/支店名(全角)"
        '
        'Label39
        '
        Me.Label39.AutoSize = true
        Me.Label39.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Red
        Me.Label39.Location = New System.Drawing.Point(20, 250)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(14, 14)
        Me.Label39.TabIndex = 39
        Me.Label39.Text = "*"
        '
        'Label38
        '
        Me.Label38.AutoSize = true
        Me.Label38.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Red
        Me.Label38.Location = New System.Drawing.Point(20, 53)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(14, 14)
        Me.Label38.TabIndex = 38
        Me.Label38.Text = "*"
        '
        'Label37
        '
        Me.Label37.AutoSize = true
        Me.Label37.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Red
        Me.Label37.Location = New System.Drawing.Point(20, 26)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(14, 14)
        Me.Label37.TabIndex = 37
        Me.Label37.Text = "*"
        '
        'cmbNumberEmployees
        '
        Me.cmbNumberEmployees.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumberEmployees.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbNumberEmployees.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmbNumberEmployees.FormattingEnabled = true
        Me.cmbNumberEmployees.Items.AddRange(New Object() {"", "1～10人", "11～30人", "31～50人", "51～100人", "101～300人", "300人以上"})
        Me.cmbNumberEmployees.Location = New System.Drawing.Point(189, 216)
        Me.cmbNumberEmployees.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbNumberEmployees.Name = "cmbNumberEmployees"
        Me.cmbNumberEmployees.Size = New System.Drawing.Size(140, 22)
        Me.cmbNumberEmployees.TabIndex = 9
        '
        'cmbJob
        '
        Me.cmbJob.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJob.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbJob.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cmbJob.FormattingEnabled = true
        Me.cmbJob.ItemHeight = 14
        Me.cmbJob.Items.AddRange(New Object() {"", "農林水産業", "鉱業（金属、非金属、石 油、ガス、石炭等）", "工事、建設業（建設、土木、設備等の各工事）", "食料・飲料品、たばこ、飼料等製造業", "繊維、衣服、革・毛皮、装飾品製造業", "木材、パルプ、紙製造、及び各製品製造業", "家具・装備品製造業", "化学、医薬品、石油化学・石炭製品製造業", "ゴム、プラスチック製品製造業", "窯業、ガラス・土石製品製造業", "鉄鋼、非鉄金属製造業", "金属製品製造業", "一般機械器具製造業", "電気・電子機械器具製造業", "輸送用機械器具製造業", "精密機械器具製造業", "その他の製造業", "出版・印刷、同関連産業", "電気・ガス・水道業", "運輸・倉庫業及び関連付帯サービス業", "郵便・通信業", "卸・小売業", "商社・貿易業", "修理サービス業（自動車・ 機械器具等）", "飲食店", "金融業", "保険業", "不動産業", "生活関連サービス業", "娯楽関連サービス業", "情報処理サービスおよびコンピュータソフトウェア事業", "法律・会計・税務等の専門サービス", "事業関連サービス(コンサルティング・広告・調査・レンタル等)", "医療・保健衛生サービス業（含む公的サービス）", "その他のサービス業", "教育・研究機関", "政治・経済・文化団体等及び各種協同組合", "公務（国家、地方、外国）", "分類不能の産業"})
        Me.cmbJob.Location = New System.Drawing.Point(189, 186)
        Me.cmbJob.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbJob.Name = "cmbJob"
        Me.cmbJob.Size = New System.Drawing.Size(306, 22)
        Me.cmbJob.TabIndex = 8
        '
        'Label26
        '
        Me.Label26.AutoSize = true
        Me.Label26.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(338, 252)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(18, 14)
        Me.Label26.TabIndex = 35
        Me.Label26.Text = "－"
        '
        'telThird
        '
        Me.telThird.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.telThird.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.telThird.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.telThird.Location = New System.Drawing.Point(362, 246)
        Me.telThird.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.telThird.MaxLength = 4
        Me.telThird.Name = "telThird"
        Me.telThird.Size = New System.Drawing.Size(61, 21)
        Me.telThird.TabIndex = 12
        '
        'Label27
        '
        Me.Label27.AutoSize = true
        Me.Label27.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(250, 252)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(18, 14)
        Me.Label27.TabIndex = 33
        Me.Label27.Text = "－"
        '
        'telSecond
        '
        Me.telSecond.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.telSecond.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.telSecond.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.telSecond.Location = New System.Drawing.Point(273, 246)
        Me.telSecond.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.telSecond.MaxLength = 4
        Me.telSecond.Name = "telSecond"
        Me.telSecond.Size = New System.Drawing.Size(61, 21)
        Me.telSecond.TabIndex = 11
        '
        'telFirst
        '
        Me.telFirst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.telFirst.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.telFirst.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.telFirst.Location = New System.Drawing.Point(189, 246)
        Me.telFirst.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.telFirst.MaxLength = 4
        Me.telFirst.Name = "telFirst"
        Me.telFirst.Size = New System.Drawing.Size(56, 21)
        Me.telFirst.TabIndex = 10
        '
        'Label25
        '
        Me.Label25.AutoSize = true
        Me.Label25.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label25.Location = New System.Drawing.Point(34, 248)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(51, 14)
        Me.Label25.TabIndex = 30
        Me.Label25.Text = "電話番号"
        '
        'Label23
        '
        Me.Label23.AutoSize = true
        Me.Label23.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label23.Location = New System.Drawing.Point(34, 222)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(51, 14)
        Me.Label23.TabIndex = 27
        Me.Label23.Text = "従業員数"
        '
        'Label22
        '
        Me.Label22.AutoSize = true
        Me.Label22.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label22.Location = New System.Drawing.Point(34, 193)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 14)
        Me.Label22.TabIndex = 25
        Me.Label22.Text = "業種"
        '
        'coNameread
        '
        Me.coNameread.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.coNameread.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.coNameread.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.coNameread.Location = New System.Drawing.Point(189, 49)
        Me.coNameread.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.coNameread.MaxLength = 100
        Me.coNameread.Name = "coNameread"
        Me.coNameread.Size = New System.Drawing.Size(306, 21)
        Me.coNameread.TabIndex = 1
        '
        'Label21
        '
        Me.Label21.AutoSize = true
        Me.Label21.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label21.Location = New System.Drawing.Point(34, 52)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 14)
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "カナ(全角)"
        '
        'coName
        '
        Me.coName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.coName.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.coName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.coName.Location = New System.Drawing.Point(189, 23)
        Me.coName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.coName.MaxLength = 50
        Me.coName.Name = "coName"
        Me.coName.Size = New System.Drawing.Size(306, 21)
        Me.coName.TabIndex = 0
        '
        'Label20
        '
        Me.Label20.AutoSize = true
        Me.Label20.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label20.Location = New System.Drawing.Point(34, 23)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 14)
        Me.Label20.TabIndex = 21
        Me.Label20.Text = "会社名(全角)"
        '
        'commonBox
        '
        Me.commonBox.Controls.Add(Me.PanelCommon)
        Me.commonBox.Controls.Add(Me.Label34)
        Me.commonBox.Controls.Add(Me.PanelPlusServer)
        Me.commonBox.Controls.Add(Me.Label33)
        Me.commonBox.Controls.Add(Me.Email2)
        Me.commonBox.Controls.Add(Me.Label28)
        Me.commonBox.Controls.Add(Me.Email1)
        Me.commonBox.Controls.Add(Me.Label13)
        Me.commonBox.Font = New System.Drawing.Font("Meiryo UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.commonBox.Location = New System.Drawing.Point(14, 316)
        Me.commonBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.commonBox.Name = "commonBox"
        Me.commonBox.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.commonBox.Size = New System.Drawing.Size(513, 378)
        Me.commonBox.TabIndex = 3
        Me.commonBox.TabStop = false
        Me.commonBox.Text = "共通入力フォーム"
        '
        'Label49
        '
        Me.Label49.AutoSize = true
        Me.Label49.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Label49.Location = New System.Drawing.Point(22, 165)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(335, 14)
        Me.Label49.TabIndex = 58
        Me.Label49.Text = "上記項目の詳細 (入力例: yahooでバックアップを検索, Vectorから など)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtFromCM
        '
        Me.txtFromCM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFromCM.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.txtFromCM.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtFromCM.Location = New System.Drawing.Point(187, 187)
        Me.txtFromCM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFromCM.MaxLength = 30
        Me.txtFromCM.Name = "txtFromCM"
        Me.txtFromCM.Size = New System.Drawing.Size(299, 21)
        Me.txtFromCM.TabIndex = 12
        '
        'btnPostCodeToAddress
        '
        Me.btnPostCodeToAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(75,Byte),Integer), CType(CType(129,Byte),Integer), CType(CType(153,Byte),Integer))
        Me.btnPostCodeToAddress.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPostCodeToAddress.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.btnPostCodeToAddress.ForeColor = System.Drawing.Color.White
        Me.btnPostCodeToAddress.Location = New System.Drawing.Point(295,-1)
        Me.btnPostCodeToAddress.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnPostCodeToAddress.Name = "btnPostCodeToAddress"
        Me.btnPostCodeToAddress.Size = New System.Drawing.Size(70, 26)
        Me.btnPostCodeToAddress.TabIndex = 6
        Me.btnPostCodeToAddress.Text = "住所変換"
        Me.btnPostCodeToAddress.UseVisualStyleBackColor = false
        '
        'Label36
        '
        Me.Label36.AutoSize = true
        Me.Label36.ForeColor = System.Drawing.Color.Red
        Me.Label36.Location = New System.Drawing.Point(9, 32)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(14, 15)
        Me.Label36.TabIndex = 57
        Me.Label36.Text = "*"
        '
        'Label35
        '
        Me.Label35.AutoSize = true
        Me.Label35.ForeColor = System.Drawing.Color.Red
        Me.Label35.Location = New System.Drawing.Point(9, 4)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(14, 15)
        Me.Label35.TabIndex = 56
        Me.Label35.Text = "*"
        '
        'Label34
        '
        Me.Label34.AutoSize = true
        Me.Label34.ForeColor = System.Drawing.Color.Red
        Me.Label34.Location = New System.Drawing.Point(9, 52)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(14, 15)
        Me.Label34.TabIndex = 55
        Me.Label34.Text = "*"
        '
        'Label33
        '
        Me.Label33.AutoSize = true
        Me.Label33.ForeColor = System.Drawing.Color.Red
        Me.Label33.Location = New System.Drawing.Point(9, 27)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(14, 15)
        Me.Label33.TabIndex = 54
        Me.Label33.Text = "*"
        '
        'Label30
        '
        Me.Label30.AutoSize = true
        Me.Label30.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Label30.Location = New System.Drawing.Point(224, 4)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(12, 14)
        Me.Label30.TabIndex = 51
        Me.Label30.Text = "-"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtZipCode2
        '
        Me.txtZipCode2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZipCode2.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.txtZipCode2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtZipCode2.Location = New System.Drawing.Point(240,0)
        Me.txtZipCode2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtZipCode2.MaxLength = 4
        Me.txtZipCode2.Name = "txtZipCode2"
        Me.txtZipCode2.Size = New System.Drawing.Size(41, 21)
        Me.txtZipCode2.TabIndex = 5
        '
        'txtZipCode1
        '
        Me.txtZipCode1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZipCode1.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.txtZipCode1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtZipCode1.Location = New System.Drawing.Point(187, 0)
        Me.txtZipCode1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtZipCode1.MaxLength = 3
        Me.txtZipCode1.Name = "txtZipCode1"
        Me.txtZipCode1.Size = New System.Drawing.Size(33, 21)
        Me.txtZipCode1.TabIndex = 4
        '
        'Label29
        '
        Me.Label29.AutoSize = true
        Me.Label29.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Label29.Location = New System.Drawing.Point(22, 3)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(51, 14)
        Me.Label29.TabIndex = 48
        Me.Label29.Text = "郵便番号"
        '
        'Email2
        '
        Me.Email2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Email2.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Email2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Email2.Location = New System.Drawing.Point(187, 45)
        Me.Email2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Email2.MaxLength = 255
        Me.Email2.Name = "Email2"
        Me.Email2.Size = New System.Drawing.Size(299, 21)
        Me.Email2.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.AutoSize = true
        Me.Label28.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Label28.Location = New System.Drawing.Point(22, 48)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(108, 14)
        Me.Label28.TabIndex = 47
        Me.Label28.Text = "メールアドレス(確認用)"
        '
        'cmbFromCM
        '
        Me.cmbFromCM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFromCM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbFromCM.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.cmbFromCM.FormattingEnabled = true
        Me.cmbFromCM.Items.AddRange(New Object() {"", "キーワード検索", "ダウンロードサイト", "Webサイト", "新聞･雑誌", "リセラーからの案内", "メルマガ", "知人の紹介", "店頭で見て", "その他"})
        Me.cmbFromCM.Location = New System.Drawing.Point(215, 133)
        Me.cmbFromCM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbFromCM.Name = "cmbFromCM"
        Me.cmbFromCM.Size = New System.Drawing.Size(271, 22)
        Me.cmbFromCM.TabIndex = 11
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.rdbRcvNo)
        Me.Panel3.Controls.Add(Me.rdbRcvYes)
        Me.Panel3.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Panel3.Location = New System.Drawing.Point(258, 217)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(211, 33)
        Me.Panel3.TabIndex = 13
        '
        'rdbRcvNo
        '
        Me.rdbRcvNo.AutoSize = true
        Me.rdbRcvNo.Location = New System.Drawing.Point(91, 8)
        Me.rdbRcvNo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rdbRcvNo.Name = "rdbRcvNo"
        Me.rdbRcvNo.Size = New System.Drawing.Size(73, 18)
        Me.rdbRcvNo.TabIndex = 1
        Me.rdbRcvNo.Text = "希望しない"
        Me.rdbRcvNo.UseVisualStyleBackColor = true
        '
        'rdbRcvYes
        '
        Me.rdbRcvYes.AutoSize = true
        Me.rdbRcvYes.Checked = true
        Me.rdbRcvYes.Location = New System.Drawing.Point(6, 8)
        Me.rdbRcvYes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rdbRcvYes.Name = "rdbRcvYes"
        Me.rdbRcvYes.Size = New System.Drawing.Size(64, 18)
        Me.rdbRcvYes.TabIndex = 0
        Me.rdbRcvYes.TabStop = true
        Me.rdbRcvYes.Text = "希望する"
        Me.rdbRcvYes.UseVisualStyleBackColor = true
        '
        'Label19
        '
        Me.Label19.AutoSize = true
        Me.Label19.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Label19.Location = New System.Drawing.Point(20, 216)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(132, 28)
        Me.Label19.TabIndex = 45
        Me.Label19.Text = "メールでの製品・イベント等の"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"案内を希望されますか？"
        '
        'Label18
        '
        Me.Label18.AutoSize = true
        Me.Label18.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Label18.Location = New System.Drawing.Point(20, 137)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(121, 14)
        Me.Label18.TabIndex = 43
        Me.Label18.Text = "製品をどちらで知りましたか"
        '
        'building
        '
        Me.building.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.building.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.building.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.building.Location = New System.Drawing.Point(187, 103)
        Me.building.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.building.MaxLength = 20
        Me.building.Name = "building"
        Me.building.Size = New System.Drawing.Size(299, 21)
        Me.building.TabIndex = 10
        '
        'Label17
        '
        Me.Label17.AutoSize = true
        Me.Label17.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Label17.Location = New System.Drawing.Point(22, 105)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(79, 14)
        Me.Label17.TabIndex = 41
        Me.Label17.Text = "ビル/マンション名"
        '
        'street
        '
        Me.street.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.street.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.street.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.street.Location = New System.Drawing.Point(187, 78)
        Me.street.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.street.MaxLength = 20
        Me.street.Name = "street"
        Me.street.Size = New System.Drawing.Size(299, 21)
        Me.street.TabIndex = 9
        '
        'Label16
        '
        Me.Label16.AutoSize = true
        Me.Label16.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Label16.Location = New System.Drawing.Point(22, 81)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(61, 14)
        Me.Label16.TabIndex = 39
        Me.Label16.Text = "番地(全角)"
        '
        'city
        '
        Me.city.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.city.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.city.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.city.Location = New System.Drawing.Point(187, 53)
        Me.city.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.city.MaxLength = 20
        Me.city.Name = "city"
        Me.city.Size = New System.Drawing.Size(299, 21)
        Me.city.TabIndex = 8
        '
        'Label15
        '
        Me.Label15.AutoSize = true
        Me.Label15.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Label15.Location = New System.Drawing.Point(22, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(83, 14)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "市区町村(全角)"
        '
        'pref
        '
        Me.pref.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pref.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.pref.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.pref.Location = New System.Drawing.Point(187, 28)
        Me.pref.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pref.MaxLength = 20
        Me.pref.Name = "pref"
        Me.pref.Size = New System.Drawing.Size(299, 21)
        Me.pref.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.AutoSize = true
        Me.Label14.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Label14.Location = New System.Drawing.Point(22, 30)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(83, 14)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "都道府県(全角)"
        '
        'Email1
        '
        Me.Email1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Email1.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Email1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Email1.Location = New System.Drawing.Point(187, 20)
        Me.Email1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Email1.MaxLength = 255
        Me.Email1.Name = "Email1"
        Me.Email1.Size = New System.Drawing.Size(299, 21)
        Me.Email1.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = true
        Me.Label13.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(22, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 14)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "メールアドレス"
        '
        'btnEntry
        '
        Me.btnEntry.BackColor = System.Drawing.Color.FromArgb(CType(CType(75,Byte),Integer), CType(CType(129,Byte),Integer), CType(CType(153,Byte),Integer))
        Me.btnEntry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEntry.ForeColor = System.Drawing.Color.White
        Me.btnEntry.Location = New System.Drawing.Point(139, 701)
        Me.btnEntry.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnEntry.Name = "btnEntry"
        Me.btnEntry.Size = New System.Drawing.Size(120, 29)
        Me.btnEntry.TabIndex = 4
        Me.btnEntry.Text = "登録"
        Me.btnEntry.UseVisualStyleBackColor = false
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(75,Byte),Integer), CType(CType(129,Byte),Integer), CType(CType(153,Byte),Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(291, 701)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 29)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "後で登録"
        Me.btnCancel.UseVisualStyleBackColor = false
        '
        'Label40
        '
        Me.Label40.AutoSize = true
        Me.Label40.ForeColor = System.Drawing.Color.Red
        Me.Label40.Location = New System.Drawing.Point(404, 18)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(62, 14)
        Me.Label40.TabIndex = 24
        Me.Label40.Text = "＊必須入力"
        '
        'Label24
        '
        Me.Label24.AutoSize = true
        Me.Label24.ForeColor = System.Drawing.Color.Red
        Me.Label24.Location = New System.Drawing.Point(9, 32)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(14, 15)
        Me.Label24.TabIndex = 64
        Me.Label24.Text = "*"
        '
        'LabelPasswordAsterisk1
        '
        Me.LabelPasswordAsterisk1.AutoSize = true
        Me.LabelPasswordAsterisk1.ForeColor = System.Drawing.Color.Red
        Me.LabelPasswordAsterisk1.Location = New System.Drawing.Point(9, 7)
        Me.LabelPasswordAsterisk1.Name = "LabelPasswordAsterisk1"
        Me.LabelPasswordAsterisk1.Size = New System.Drawing.Size(14, 15)
        Me.LabelPasswordAsterisk1.TabIndex = 63
        Me.LabelPasswordAsterisk1.Text = "*"
        '
        'Password2
        '
        Me.Password2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Password2.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Password2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Password2.Location = New System.Drawing.Point(187, 25)
        Me.Password2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Password2.MaxLength = 255
        Me.Password2.Name = "Password2"
        Me.Password2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Password2.Size = New System.Drawing.Size(299, 21)
        Me.Password2.TabIndex = 3
        '
        'LabelPassword2
        '
        Me.LabelPassword2.AutoSize = true
        Me.LabelPassword2.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.LabelPassword2.Location = New System.Drawing.Point(22, 28)
        Me.LabelPassword2.Name = "LabelPassword2"
        Me.LabelPassword2.Size = New System.Drawing.Size(92, 14)
        Me.LabelPassword2.TabIndex = 62
        Me.LabelPassword2.Text = "パスワード(確認用)"
        '
        'Password1
        '
        Me.Password1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Password1.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.Password1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Password1.Location = New System.Drawing.Point(187, 0)
        Me.Password1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Password1.MaxLength = 255
        Me.Password1.Name = "Password1"
        Me.Password1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Password1.Size = New System.Drawing.Size(299, 21)
        Me.Password1.TabIndex = 2
        '
        'LabelPassword1
        '
        Me.LabelPassword1.AutoSize = true
        Me.LabelPassword1.Font = New System.Drawing.Font("Meiryo UI", 8.25!)
        Me.LabelPassword1.Location = New System.Drawing.Point(22, 3)
        Me.LabelPassword1.Name = "LabelPassword1"
        Me.LabelPassword1.Size = New System.Drawing.Size(49, 14)
        Me.LabelPassword1.TabIndex = 61
        Me.LabelPassword1.Text = "パスワード"
        '
        'PanelPlusServer
        '
        Me.PanelPlusServer.Controls.Add(Me.Label24)
        Me.PanelPlusServer.Controls.Add(Me.Password2)
        Me.PanelPlusServer.Controls.Add(Me.LabelPasswordAsterisk1)
        Me.PanelPlusServer.Controls.Add(Me.LabelPassword1)
        Me.PanelPlusServer.Controls.Add(Me.Password1)
        Me.PanelPlusServer.Controls.Add(Me.LabelPassword2)
        Me.PanelPlusServer.Location = New System.Drawing.Point(0, 69)
        Me.PanelPlusServer.Name = "PanelPlusServer"
        Me.PanelPlusServer.Size = New System.Drawing.Size(507, 51)
        Me.PanelPlusServer.TabIndex = 25
        '
        'PanelCommon
        '
        Me.PanelCommon.Controls.Add(Me.Label49)
        Me.PanelCommon.Controls.Add(Me.txtZipCode1)
        Me.PanelCommon.Controls.Add(Me.txtFromCM)
        Me.PanelCommon.Controls.Add(Me.Label14)
        Me.PanelCommon.Controls.Add(Me.btnPostCodeToAddress)
        Me.PanelCommon.Controls.Add(Me.pref)
        Me.PanelCommon.Controls.Add(Me.Label36)
        Me.PanelCommon.Controls.Add(Me.Label15)
        Me.PanelCommon.Controls.Add(Me.Label35)
        Me.PanelCommon.Controls.Add(Me.city)
        Me.PanelCommon.Controls.Add(Me.Label16)
        Me.PanelCommon.Controls.Add(Me.street)
        Me.PanelCommon.Controls.Add(Me.Label30)
        Me.PanelCommon.Controls.Add(Me.Label17)
        Me.PanelCommon.Controls.Add(Me.txtZipCode2)
        Me.PanelCommon.Controls.Add(Me.building)
        Me.PanelCommon.Controls.Add(Me.Label18)
        Me.PanelCommon.Controls.Add(Me.Label29)
        Me.PanelCommon.Controls.Add(Me.Label19)
        Me.PanelCommon.Controls.Add(Me.Panel3)
        Me.PanelCommon.Controls.Add(Me.cmbFromCM)
        Me.PanelCommon.Location = New System.Drawing.Point(0, 122)
        Me.PanelCommon.Name = "PanelCommon"
        Me.PanelCommon.Size = New System.Drawing.Size(507, 256)
        Me.PanelCommon.TabIndex = 26
        '
        'frmUserEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 14!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237,Byte),Integer), CType(CType(242,Byte),Integer), CType(CType(245,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(1058, 739)
        Me.Controls.Add(Me.companyBox)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnEntry)
        Me.Controls.Add(Me.personalBox)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.commonBox)
        Me.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmUserEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "サポート画面(お客様情報登録フォーム)"
        Me.TopMost = true
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.personalBox.ResumeLayout(false)
        Me.personalBox.PerformLayout
        Me.Panel2.ResumeLayout(false)
        Me.Panel2.PerformLayout
        Me.companyBox.ResumeLayout(false)
        Me.companyBox.PerformLayout
        Me.commonBox.ResumeLayout(false)
        Me.commonBox.PerformLayout
        Me.Panel3.ResumeLayout(false)
        Me.Panel3.PerformLayout
        Me.PanelPlusServer.ResumeLayout(false)
        Me.PanelPlusServer.PerformLayout
        Me.PanelCommon.ResumeLayout(false)
        Me.PanelCommon.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdCompany As System.Windows.Forms.RadioButton
    Friend WithEvents rdPersonal As System.Windows.Forms.RadioButton
    Friend WithEvents personalBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents firstName As System.Windows.Forms.TextBox
    Friend WithEvents lastName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents firstNameread As System.Windows.Forms.TextBox
    Friend WithEvents lastNameread As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents day As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents month As System.Windows.Forms.TextBox
    Friend WithEvents year As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents female As System.Windows.Forms.RadioButton
    Friend WithEvents male As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents commonBox As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents rdbRcvNo As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRcvYes As System.Windows.Forms.RadioButton
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents building As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents street As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents pref As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Email1 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnEntry As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cmbSkill As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFromCM As System.Windows.Forms.ComboBox
    Friend WithEvents Email2 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtZipCode2 As System.Windows.Forms.TextBox
    Friend WithEvents txtZipCode1 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents city As System.Windows.Forms.TextBox
    Friend WithEvents cmbPersonalJob As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents companyBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cmbNumberEmployees As System.Windows.Forms.ComboBox
    Friend WithEvents cmbJob As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents telThird As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents telSecond As System.Windows.Forms.TextBox
    Friend WithEvents telFirst As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents coNameread As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents coName As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents btnPostCodeToAddress As System.Windows.Forms.Button
    Friend WithEvents coDivision As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents coBranch As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents firstNamereadC As System.Windows.Forms.TextBox
    Friend WithEvents lastNamereadC As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents firstNameC As System.Windows.Forms.TextBox
    Friend WithEvents lastNameC As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtFromCM As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents LabelPasswordAsterisk1 As System.Windows.Forms.Label
    Friend WithEvents Password2 As System.Windows.Forms.TextBox
    Friend WithEvents LabelPassword2 As System.Windows.Forms.Label
    Friend WithEvents Password1 As System.Windows.Forms.TextBox
    Friend WithEvents LabelPassword1 As System.Windows.Forms.Label
    Friend WithEvents PanelCommon As System.Windows.Forms.Panel
    Friend WithEvents PanelPlusServer As System.Windows.Forms.Panel
End Class
