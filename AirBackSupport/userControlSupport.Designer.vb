<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class userControlSupport
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(userControlSupport))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnMenu = New System.Windows.Forms.Button()
        Me.btnSupport4 = New System.Windows.Forms.Button()
        Me.btnSupport3 = New System.Windows.Forms.Button()
        Me.btnSupport2 = New System.Windows.Forms.Button()
        Me.btnSupport1 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblVerItem = New System.Windows.Forms.Label()
        Me.btnEntryMente = New System.Windows.Forms.Button()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.grpBoxLicense = New System.Windows.Forms.GroupBox()
        Me.pnlChg2 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlPlus = New System.Windows.Forms.Panel()
        Me.lblExpirationDate = New System.Windows.Forms.Label()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblCloudCapacity = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlPCFS = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtLimitSupport = New System.Windows.Forms.TextBox()
        Me.lblFix4 = New System.Windows.Forms.Label()
        Me.lblFix23 = New System.Windows.Forms.Label()
        Me.lblFix22 = New System.Windows.Forms.Label()
        Me.lblFix21 = New System.Windows.Forms.Label()
        Me.txtKey21 = New System.Windows.Forms.TextBox()
        Me.txtKey24 = New System.Windows.Forms.TextBox()
        Me.txtKey22 = New System.Windows.Forms.TextBox()
        Me.txtKey23 = New System.Windows.Forms.TextBox()
        Me.lblFix3 = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.lblIDNo = New System.Windows.Forms.Label()
        Me.lblFixUser = New System.Windows.Forms.Label()
        Me.lblFixSupportID = New System.Windows.Forms.Label()
        Me.pnlChg1 = New System.Windows.Forms.Panel()
        Me.lblFix13 = New System.Windows.Forms.Label()
        Me.lblFix12 = New System.Windows.Forms.Label()
        Me.lblFix11 = New System.Windows.Forms.Label()
        Me.txtKey11 = New System.Windows.Forms.TextBox()
        Me.txtKey14 = New System.Windows.Forms.TextBox()
        Me.txtKey12 = New System.Windows.Forms.TextBox()
        Me.txtKey13 = New System.Windows.Forms.TextBox()
        Me.lblVariableMsg = New System.Windows.Forms.Label()
        Me.btnActivation = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoxLicense.SuspendLayout()
        Me.pnlChg2.SuspendLayout()
        Me.pnlPlus.SuspendLayout()
        Me.pnlPCFS.SuspendLayout()
        Me.pnlChg1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnMenu, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSupport4, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSupport3, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSupport2, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSupport1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.btnEntryMente, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox16, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox3, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox4, 0, 4)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(10, 161)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.54054!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.54054!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.54054!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.54054!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.54054!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.54054!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 6.756757!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(423, 321)
        Me.TableLayoutPanel2.TabIndex = 41
        '
        'btnMenu
        '
        Me.btnMenu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnMenu.Enabled = False
        Me.btnMenu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMenu.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu.ForeColor = System.Drawing.Color.White
        Me.btnMenu.Location = New System.Drawing.Point(134, 252)
        Me.btnMenu.Margin = New System.Windows.Forms.Padding(50, 7, 50, 7)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.Size = New System.Drawing.Size(239, 35)
        Me.btnMenu.TabIndex = 10
        Me.btnMenu.Text = "メニューに戻る"
        Me.btnMenu.UseVisualStyleBackColor = False
        '
        'btnSupport4
        '
        Me.btnSupport4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnSupport4.BackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnSupport4.Enabled = False
        Me.btnSupport4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSupport4.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSupport4.ForeColor = System.Drawing.Color.White
        Me.btnSupport4.Location = New System.Drawing.Point(134, 203)
        Me.btnSupport4.Margin = New System.Windows.Forms.Padding(50, 7, 50, 7)
        Me.btnSupport4.Name = "btnSupport4"
        Me.btnSupport4.Size = New System.Drawing.Size(239, 35)
        Me.btnSupport4.TabIndex = 9
        Me.btnSupport4.Text = "マニュアル"
        Me.btnSupport4.UseVisualStyleBackColor = False
        '
        'btnSupport3
        '
        Me.btnSupport3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnSupport3.BackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnSupport3.Enabled = False
        Me.btnSupport3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSupport3.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSupport3.ForeColor = System.Drawing.Color.White
        Me.btnSupport3.Location = New System.Drawing.Point(134, 105)
        Me.btnSupport3.Margin = New System.Windows.Forms.Padding(50, 7, 50, 7)
        Me.btnSupport3.Name = "btnSupport3"
        Me.btnSupport3.Size = New System.Drawing.Size(239, 35)
        Me.btnSupport3.TabIndex = 7
        Me.btnSupport3.Text = "お問い合わせ"
        Me.btnSupport3.UseVisualStyleBackColor = False
        '
        'btnSupport2
        '
        Me.btnSupport2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnSupport2.BackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnSupport2.Enabled = False
        Me.btnSupport2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSupport2.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSupport2.ForeColor = System.Drawing.Color.White
        Me.btnSupport2.Location = New System.Drawing.Point(134, 56)
        Me.btnSupport2.Margin = New System.Windows.Forms.Padding(50, 7, 50, 7)
        Me.btnSupport2.Name = "btnSupport2"
        Me.btnSupport2.Size = New System.Drawing.Size(239, 35)
        Me.btnSupport2.TabIndex = 6
        Me.btnSupport2.Text = "サポートデータ作成"
        Me.btnSupport2.UseVisualStyleBackColor = False
        '
        'btnSupport1
        '
        Me.btnSupport1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnSupport1.BackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnSupport1.Enabled = False
        Me.btnSupport1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSupport1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSupport1.ForeColor = System.Drawing.Color.White
        Me.btnSupport1.Location = New System.Drawing.Point(134, 7)
        Me.btnSupport1.Margin = New System.Windows.Forms.Padding(50, 7, 50, 7)
        Me.btnSupport1.Name = "btnSupport1"
        Me.btnSupport1.Size = New System.Drawing.Size(239, 35)
        Me.btnSupport1.TabIndex = 5
        Me.btnSupport1.Text = "お客様情報登録"
        Me.btnSupport1.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 315.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 315.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblVersion, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblVerItem, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(87, 297)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(333, 21)
        Me.TableLayoutPanel3.TabIndex = 48
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblVersion.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(169, 0)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(0, 21)
        Me.lblVersion.TabIndex = 50
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVerItem
        '
        Me.lblVerItem.AutoSize = True
        Me.lblVerItem.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblVerItem.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVerItem.Location = New System.Drawing.Point(111, 0)
        Me.lblVerItem.Name = "lblVerItem"
        Me.lblVerItem.Size = New System.Drawing.Size(52, 21)
        Me.lblVerItem.TabIndex = 52
        Me.lblVerItem.Text = "バージョン"
        Me.lblVerItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnEntryMente
        '
        Me.btnEntryMente.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnEntryMente.BackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnEntryMente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEntryMente.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEntryMente.ForeColor = System.Drawing.Color.White
        Me.btnEntryMente.Location = New System.Drawing.Point(134, 154)
        Me.btnEntryMente.Margin = New System.Windows.Forms.Padding(50, 7, 50, 7)
        Me.btnEntryMente.Name = "btnEntryMente"
        Me.btnEntryMente.Size = New System.Drawing.Size(239, 35)
        Me.btnEntryMente.TabIndex = 8
        Me.btnEntryMente.Text = "保守更新登録"
        Me.btnEntryMente.UseVisualStyleBackColor = False
        '
        'PictureBox16
        '
        Me.PictureBox16.BackgroundImage = CType(resources.GetObject("PictureBox16.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox16.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox16.Location = New System.Drawing.Point(39, 3)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(42, 43)
        Me.PictureBox16.TabIndex = 113
        Me.PictureBox16.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox1.Location = New System.Drawing.Point(39, 52)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(42, 43)
        Me.PictureBox1.TabIndex = 114
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox2.Location = New System.Drawing.Point(39, 101)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(42, 43)
        Me.PictureBox2.TabIndex = 115
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox3.Location = New System.Drawing.Point(39, 150)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(42, 43)
        Me.PictureBox3.TabIndex = 116
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = CType(resources.GetObject("PictureBox4.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox4.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox4.Location = New System.Drawing.Point(39, 199)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(42, 43)
        Me.PictureBox4.TabIndex = 117
        Me.PictureBox4.TabStop = False
        '
        'grpBoxLicense
        '
        Me.grpBoxLicense.Controls.Add(Me.pnlChg2)
        Me.grpBoxLicense.Controls.Add(Me.pnlChg1)
        Me.grpBoxLicense.Location = New System.Drawing.Point(10, 14)
        Me.grpBoxLicense.Margin = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.grpBoxLicense.Name = "grpBoxLicense"
        Me.grpBoxLicense.Size = New System.Drawing.Size(833, 136)
        Me.grpBoxLicense.TabIndex = 40
        Me.grpBoxLicense.TabStop = False
        '
        'pnlChg2
        '
        Me.pnlChg2.Controls.Add(Me.Label6)
        Me.pnlChg2.Controls.Add(Me.Label5)
        Me.pnlChg2.Controls.Add(Me.Label4)
        Me.pnlChg2.Controls.Add(Me.pnlPlus)
        Me.pnlChg2.Controls.Add(Me.pnlPCFS)
        Me.pnlChg2.Controls.Add(Me.lblFix23)
        Me.pnlChg2.Controls.Add(Me.lblFix22)
        Me.pnlChg2.Controls.Add(Me.lblFix21)
        Me.pnlChg2.Controls.Add(Me.txtKey21)
        Me.pnlChg2.Controls.Add(Me.txtKey24)
        Me.pnlChg2.Controls.Add(Me.txtKey22)
        Me.pnlChg2.Controls.Add(Me.txtKey23)
        Me.pnlChg2.Controls.Add(Me.lblFix3)
        Me.pnlChg2.Controls.Add(Me.lblUserName)
        Me.pnlChg2.Controls.Add(Me.lblIDNo)
        Me.pnlChg2.Controls.Add(Me.lblFixUser)
        Me.pnlChg2.Controls.Add(Me.lblFixSupportID)
        Me.pnlChg2.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlChg2.Location = New System.Drawing.Point(429, 13)
        Me.pnlChg2.Name = "pnlChg2"
        Me.pnlChg2.Size = New System.Drawing.Size(389, 115)
        Me.pnlChg2.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Label6.Location = New System.Drawing.Point(95, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(12, 15)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = ":"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Label5.Location = New System.Drawing.Point(95, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(12, 15)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = ":"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Label4.Location = New System.Drawing.Point(95, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(12, 15)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = ":"
        '
        'pnlPlus
        '
        Me.pnlPlus.Controls.Add(Me.lblExpirationDate)
        Me.pnlPlus.Controls.Add(Me.lblStartDate)
        Me.pnlPlus.Controls.Add(Me.Label10)
        Me.pnlPlus.Controls.Add(Me.lblCloudCapacity)
        Me.pnlPlus.Controls.Add(Me.Label9)
        Me.pnlPlus.Controls.Add(Me.Label8)
        Me.pnlPlus.Controls.Add(Me.Label3)
        Me.pnlPlus.Controls.Add(Me.Label2)
        Me.pnlPlus.Controls.Add(Me.Label1)
        Me.pnlPlus.Location = New System.Drawing.Point(184, 14)
        Me.pnlPlus.Name = "pnlPlus"
        Me.pnlPlus.Size = New System.Drawing.Size(336, 71)
        Me.pnlPlus.TabIndex = 45
        '
        'lblExpirationDate
        '
        Me.lblExpirationDate.AutoSize = True
        Me.lblExpirationDate.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.lblExpirationDate.Location = New System.Drawing.Point(120, 48)
        Me.lblExpirationDate.Name = "lblExpirationDate"
        Me.lblExpirationDate.Size = New System.Drawing.Size(99, 15)
        Me.lblExpirationDate.TabIndex = 51
        Me.lblExpirationDate.Text = "8888年88月88日"
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.lblStartDate.Location = New System.Drawing.Point(120, 25)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(99, 15)
        Me.lblStartDate.TabIndex = 50
        Me.lblStartDate.Text = "8888年88月88日"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Label10.Location = New System.Drawing.Point(95, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(12, 15)
        Me.Label10.TabIndex = 49
        Me.Label10.Text = ":"
        '
        'lblCloudCapacity
        '
        Me.lblCloudCapacity.AutoSize = True
        Me.lblCloudCapacity.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.lblCloudCapacity.Location = New System.Drawing.Point(120, 2)
        Me.lblCloudCapacity.Name = "lblCloudCapacity"
        Me.lblCloudCapacity.Size = New System.Drawing.Size(60, 15)
        Me.lblCloudCapacity.TabIndex = 49
        Me.lblCloudCapacity.Text = "100.0 GB"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Label9.Location = New System.Drawing.Point(95, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(12, 15)
        Me.Label9.TabIndex = 48
        Me.Label9.Text = ":"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Label8.Location = New System.Drawing.Point(95, 2)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(12, 15)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = ":"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(9, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 15)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "ご利用期限"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(9, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 15)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "ご利用開始日"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(9, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 15)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "クラウド容量"
        '
        'pnlPCFS
        '
        Me.pnlPCFS.Controls.Add(Me.Label7)
        Me.pnlPCFS.Controls.Add(Me.txtLimitSupport)
        Me.pnlPCFS.Controls.Add(Me.lblFix4)
        Me.pnlPCFS.Location = New System.Drawing.Point(0, 82)
        Me.pnlPCFS.Name = "pnlPCFS"
        Me.pnlPCFS.Size = New System.Drawing.Size(363, 24)
        Me.pnlPCFS.TabIndex = 44
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Label7.Location = New System.Drawing.Point(95, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(12, 15)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = ":"
        '
        'txtLimitSupport
        '
        Me.txtLimitSupport.BackColor = System.Drawing.Color.White
        Me.txtLimitSupport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLimitSupport.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLimitSupport.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtLimitSupport.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtLimitSupport.Location = New System.Drawing.Point(114, 0)
        Me.txtLimitSupport.MaxLength = 4
        Me.txtLimitSupport.Multiline = True
        Me.txtLimitSupport.Name = "txtLimitSupport"
        Me.txtLimitSupport.ReadOnly = True
        Me.txtLimitSupport.Size = New System.Drawing.Size(237, 19)
        Me.txtLimitSupport.TabIndex = 43
        Me.txtLimitSupport.TabStop = False
        Me.txtLimitSupport.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFix4
        '
        Me.lblFix4.AutoSize = True
        Me.lblFix4.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.lblFix4.Location = New System.Drawing.Point(9, 2)
        Me.lblFix4.Name = "lblFix4"
        Me.lblFix4.Size = New System.Drawing.Size(55, 15)
        Me.lblFix4.TabIndex = 42
        Me.lblFix4.Text = "保守期限"
        '
        'lblFix23
        '
        Me.lblFix23.AutoSize = True
        Me.lblFix23.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix23.Location = New System.Drawing.Point(310, 58)
        Me.lblFix23.Name = "lblFix23"
        Me.lblFix23.Size = New System.Drawing.Size(12, 15)
        Me.lblFix23.TabIndex = 41
        Me.lblFix23.Text = "-"
        Me.lblFix23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFix22
        '
        Me.lblFix22.AutoSize = True
        Me.lblFix22.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix22.Location = New System.Drawing.Point(240, 59)
        Me.lblFix22.Name = "lblFix22"
        Me.lblFix22.Size = New System.Drawing.Size(12, 15)
        Me.lblFix22.TabIndex = 40
        Me.lblFix22.Text = "-"
        Me.lblFix22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFix21
        '
        Me.lblFix21.AutoSize = True
        Me.lblFix21.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix21.Location = New System.Drawing.Point(171, 59)
        Me.lblFix21.Name = "lblFix21"
        Me.lblFix21.Size = New System.Drawing.Size(12, 15)
        Me.lblFix21.TabIndex = 39
        Me.lblFix21.Text = "-"
        Me.lblFix21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtKey21
        '
        Me.txtKey21.BackColor = System.Drawing.Color.White
        Me.txtKey21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKey21.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKey21.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKey21.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKey21.Location = New System.Drawing.Point(114, 58)
        Me.txtKey21.MaxLength = 4
        Me.txtKey21.Multiline = True
        Me.txtKey21.Name = "txtKey21"
        Me.txtKey21.ReadOnly = True
        Me.txtKey21.Size = New System.Drawing.Size(53, 20)
        Me.txtKey21.TabIndex = 0
        Me.txtKey21.TabStop = False
        Me.txtKey21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtKey24
        '
        Me.txtKey24.BackColor = System.Drawing.Color.White
        Me.txtKey24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKey24.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKey24.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKey24.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKey24.Location = New System.Drawing.Point(324, 58)
        Me.txtKey24.MaxLength = 2
        Me.txtKey24.Multiline = True
        Me.txtKey24.Name = "txtKey24"
        Me.txtKey24.ReadOnly = True
        Me.txtKey24.Size = New System.Drawing.Size(24, 19)
        Me.txtKey24.TabIndex = 3
        Me.txtKey24.TabStop = False
        Me.txtKey24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtKey22
        '
        Me.txtKey22.BackColor = System.Drawing.Color.White
        Me.txtKey22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKey22.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKey22.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKey22.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKey22.Location = New System.Drawing.Point(184, 58)
        Me.txtKey22.MaxLength = 4
        Me.txtKey22.Multiline = True
        Me.txtKey22.Name = "txtKey22"
        Me.txtKey22.ReadOnly = True
        Me.txtKey22.Size = New System.Drawing.Size(53, 19)
        Me.txtKey22.TabIndex = 1
        Me.txtKey22.TabStop = False
        Me.txtKey22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtKey23
        '
        Me.txtKey23.BackColor = System.Drawing.Color.White
        Me.txtKey23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKey23.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKey23.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKey23.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKey23.Location = New System.Drawing.Point(254, 58)
        Me.txtKey23.MaxLength = 4
        Me.txtKey23.Multiline = True
        Me.txtKey23.Name = "txtKey23"
        Me.txtKey23.ReadOnly = True
        Me.txtKey23.Size = New System.Drawing.Size(53, 19)
        Me.txtKey23.TabIndex = 2
        Me.txtKey23.TabStop = False
        Me.txtKey23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFix3
        '
        Me.lblFix3.AutoSize = True
        Me.lblFix3.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.lblFix3.Location = New System.Drawing.Point(9, 60)
        Me.lblFix3.Name = "lblFix3"
        Me.lblFix3.Size = New System.Drawing.Size(72, 15)
        Me.lblFix3.TabIndex = 14
        Me.lblFix3.Text = "ライセンスキー"
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.lblUserName.Location = New System.Drawing.Point(120, 37)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(43, 15)
        Me.lblUserName.TabIndex = 13
        Me.lblUserName.Text = "未登録"
        '
        'lblIDNo
        '
        Me.lblIDNo.AutoSize = True
        Me.lblIDNo.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.lblIDNo.Location = New System.Drawing.Point(120, 14)
        Me.lblIDNo.Name = "lblIDNo"
        Me.lblIDNo.Size = New System.Drawing.Size(43, 15)
        Me.lblIDNo.TabIndex = 12
        Me.lblIDNo.Text = "未登録"
        '
        'lblFixUser
        '
        Me.lblFixUser.AutoSize = True
        Me.lblFixUser.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.lblFixUser.Location = New System.Drawing.Point(9, 37)
        Me.lblFixUser.Name = "lblFixUser"
        Me.lblFixUser.Size = New System.Drawing.Size(82, 15)
        Me.lblFixUser.TabIndex = 11
        Me.lblFixUser.Text = "ご登録ユーザ様"
        '
        'lblFixSupportID
        '
        Me.lblFixSupportID.AutoSize = True
        Me.lblFixSupportID.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.lblFixSupportID.Location = New System.Drawing.Point(9, 14)
        Me.lblFixSupportID.Name = "lblFixSupportID"
        Me.lblFixSupportID.Size = New System.Drawing.Size(59, 15)
        Me.lblFixSupportID.TabIndex = 10
        Me.lblFixSupportID.Text = "サポートID"
        '
        'pnlChg1
        '
        Me.pnlChg1.Controls.Add(Me.lblFix13)
        Me.pnlChg1.Controls.Add(Me.lblFix12)
        Me.pnlChg1.Controls.Add(Me.lblFix11)
        Me.pnlChg1.Controls.Add(Me.txtKey11)
        Me.pnlChg1.Controls.Add(Me.txtKey14)
        Me.pnlChg1.Controls.Add(Me.txtKey12)
        Me.pnlChg1.Controls.Add(Me.txtKey13)
        Me.pnlChg1.Controls.Add(Me.lblVariableMsg)
        Me.pnlChg1.Controls.Add(Me.btnActivation)
        Me.pnlChg1.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlChg1.Location = New System.Drawing.Point(6, 13)
        Me.pnlChg1.Name = "pnlChg1"
        Me.pnlChg1.Size = New System.Drawing.Size(417, 115)
        Me.pnlChg1.TabIndex = 0
        '
        'lblFix13
        '
        Me.lblFix13.AutoSize = True
        Me.lblFix13.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix13.Location = New System.Drawing.Point(239, 82)
        Me.lblFix13.Name = "lblFix13"
        Me.lblFix13.Size = New System.Drawing.Size(12, 15)
        Me.lblFix13.TabIndex = 34
        Me.lblFix13.Text = "-"
        Me.lblFix13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFix12
        '
        Me.lblFix12.AutoSize = True
        Me.lblFix12.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix12.Location = New System.Drawing.Point(167, 82)
        Me.lblFix12.Name = "lblFix12"
        Me.lblFix12.Size = New System.Drawing.Size(12, 15)
        Me.lblFix12.TabIndex = 33
        Me.lblFix12.Text = "-"
        Me.lblFix12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFix11
        '
        Me.lblFix11.AutoSize = True
        Me.lblFix11.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix11.Location = New System.Drawing.Point(95, 82)
        Me.lblFix11.Name = "lblFix11"
        Me.lblFix11.Size = New System.Drawing.Size(12, 15)
        Me.lblFix11.TabIndex = 32
        Me.lblFix11.Text = "-"
        Me.lblFix11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtKey11
        '
        Me.txtKey11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKey11.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKey11.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKey11.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKey11.Location = New System.Drawing.Point(39, 78)
        Me.txtKey11.MaxLength = 4
        Me.txtKey11.Name = "txtKey11"
        Me.txtKey11.Size = New System.Drawing.Size(53, 23)
        Me.txtKey11.TabIndex = 0
        '
        'txtKey14
        '
        Me.txtKey14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKey14.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKey14.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKey14.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKey14.Location = New System.Drawing.Point(255, 78)
        Me.txtKey14.MaxLength = 2
        Me.txtKey14.Name = "txtKey14"
        Me.txtKey14.Size = New System.Drawing.Size(30, 23)
        Me.txtKey14.TabIndex = 3
        '
        'txtKey12
        '
        Me.txtKey12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKey12.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKey12.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKey12.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKey12.Location = New System.Drawing.Point(111, 78)
        Me.txtKey12.MaxLength = 4
        Me.txtKey12.Name = "txtKey12"
        Me.txtKey12.Size = New System.Drawing.Size(53, 23)
        Me.txtKey12.TabIndex = 1
        '
        'txtKey13
        '
        Me.txtKey13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKey13.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKey13.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKey13.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKey13.Location = New System.Drawing.Point(183, 78)
        Me.txtKey13.MaxLength = 4
        Me.txtKey13.Name = "txtKey13"
        Me.txtKey13.Size = New System.Drawing.Size(53, 23)
        Me.txtKey13.TabIndex = 2
        '
        'lblVariableMsg
        '
        Me.lblVariableMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVariableMsg.AutoSize = True
        Me.lblVariableMsg.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVariableMsg.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblVariableMsg.Location = New System.Drawing.Point(23, 8)
        Me.lblVariableMsg.Name = "lblVariableMsg"
        Me.lblVariableMsg.Size = New System.Drawing.Size(84, 60)
        Me.lblVariableMsg.TabIndex = 12
        Me.lblVariableMsg.Text = "***********" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "***********" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "***********" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "***********" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btnActivation
        '
        Me.btnActivation.BackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnActivation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActivation.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnActivation.ForeColor = System.Drawing.Color.White
        Me.btnActivation.Location = New System.Drawing.Point(296, 76)
        Me.btnActivation.Name = "btnActivation"
        Me.btnActivation.Size = New System.Drawing.Size(48, 26)
        Me.btnActivation.TabIndex = 11
        Me.btnActivation.Text = "認証"
        Me.btnActivation.UseVisualStyleBackColor = False
        '
        'userControlSupport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.CausesValidation = False
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.grpBoxLicense)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(41, 22, 41, 22)
        Me.Name = "userControlSupport"
        Me.Size = New System.Drawing.Size(851, 494)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoxLicense.ResumeLayout(False)
        Me.pnlChg2.ResumeLayout(False)
        Me.pnlChg2.PerformLayout()
        Me.pnlPlus.ResumeLayout(False)
        Me.pnlPlus.PerformLayout()
        Me.pnlPCFS.ResumeLayout(False)
        Me.pnlPCFS.PerformLayout()
        Me.pnlChg1.ResumeLayout(False)
        Me.pnlChg1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpBoxLicense As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSupport1 As System.Windows.Forms.Button
    Friend WithEvents btnMenu As System.Windows.Forms.Button
    Friend WithEvents btnSupport4 As System.Windows.Forms.Button
    Friend WithEvents btnSupport3 As System.Windows.Forms.Button
    Friend WithEvents btnSupport2 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblVerItem As System.Windows.Forms.Label
    Friend WithEvents pnlChg1 As System.Windows.Forms.Panel
    Friend WithEvents lblVariableMsg As System.Windows.Forms.Label
    Friend WithEvents btnActivation As System.Windows.Forms.Button
    Friend WithEvents lblFix13 As System.Windows.Forms.Label
    Friend WithEvents lblFix12 As System.Windows.Forms.Label
    Friend WithEvents lblFix11 As System.Windows.Forms.Label
    Friend WithEvents txtKey11 As System.Windows.Forms.TextBox
    Friend WithEvents txtKey14 As System.Windows.Forms.TextBox
    Friend WithEvents txtKey13 As System.Windows.Forms.TextBox
    Friend WithEvents txtKey12 As System.Windows.Forms.TextBox
    Friend WithEvents pnlChg2 As System.Windows.Forms.Panel
    Friend WithEvents lblFix23 As System.Windows.Forms.Label
    Friend WithEvents lblFix22 As System.Windows.Forms.Label
    Friend WithEvents lblFix21 As System.Windows.Forms.Label
    Friend WithEvents txtKey21 As System.Windows.Forms.TextBox
    Friend WithEvents txtKey24 As System.Windows.Forms.TextBox
    Friend WithEvents txtKey22 As System.Windows.Forms.TextBox
    Friend WithEvents txtKey23 As System.Windows.Forms.TextBox
    Friend WithEvents lblFix3 As System.Windows.Forms.Label
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents lblIDNo As System.Windows.Forms.Label
    Friend WithEvents lblFixUser As System.Windows.Forms.Label
    Friend WithEvents lblFixSupportID As System.Windows.Forms.Label
    Friend WithEvents btnEntryMente As System.Windows.Forms.Button
    Friend WithEvents txtLimitSupport As System.Windows.Forms.TextBox
    Friend WithEvents lblFix4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlPlus As System.Windows.Forms.Panel
    Friend WithEvents lblExpirationDate As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblCloudCapacity As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlPCFS As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker

End Class
