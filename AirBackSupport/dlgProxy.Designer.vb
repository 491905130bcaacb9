<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgProxy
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
         Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgProxy))
         Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
         Me.btnOK = New System.Windows.Forms.Button
         Me.btnCancel = New System.Windows.Forms.Button
         Me.lblMsg = New System.Windows.Forms.Label
         Me.lblUser = New System.Windows.Forms.Label
         Me.lblPass = New System.Windows.Forms.Label
         Me.txtUser = New System.Windows.Forms.TextBox
         Me.txtPass = New System.Windows.Forms.TextBox
         Me.rdbProxy2 = New System.Windows.Forms.RadioButton
         Me.rdbProxy3 = New System.Windows.Forms.RadioButton
         Me.txtPort = New System.Windows.Forms.TextBox
         Me.txtIP1 = New System.Windows.Forms.TextBox
         Me.lblProxyPort = New System.Windows.Forms.Label
         Me.lblProxyIP = New System.Windows.Forms.Label
         Me.txtIP2 = New System.Windows.Forms.TextBox
         Me.txtIP3 = New System.Windows.Forms.TextBox
         Me.txtIP4 = New System.Windows.Forms.TextBox
         Me.Label3 = New System.Windows.Forms.Label
         Me.Label4 = New System.Windows.Forms.Label
         Me.Label5 = New System.Windows.Forms.Label
         Me.lblFix1 = New System.Windows.Forms.Label
         Me.lblFix2 = New System.Windows.Forms.Label
         Me.rdbProxy1 = New System.Windows.Forms.RadioButton
         Me.TableLayoutPanel1.SuspendLayout()
         Me.SuspendLayout()
         '
         'TableLayoutPanel1
         '
         Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
         Me.TableLayoutPanel1.ColumnCount = 2
         Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
         Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
         Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
         Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
         Me.TableLayoutPanel1.Location = New System.Drawing.Point(274, 259)
         Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
         Me.TableLayoutPanel1.RowCount = 1
         Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
         Me.TableLayoutPanel1.Size = New System.Drawing.Size(203, 40)
         Me.TableLayoutPanel1.TabIndex = 10
         '
         'btnOK
         '
         Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
         Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(153, Byte), Integer))
         Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
         Me.btnOK.ForeColor = System.Drawing.Color.White
         Me.btnOK.Location = New System.Drawing.Point(5, 5)
         Me.btnOK.Margin = New System.Windows.Forms.Padding(5)
         Me.btnOK.Name = "btnOK"
         Me.btnOK.Size = New System.Drawing.Size(91, 30)
         Me.btnOK.TabIndex = 0
         Me.btnOK.Text = "OK"
         Me.btnOK.UseVisualStyleBackColor = False
         '
         'btnCancel
         '
         Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
         Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(153, Byte), Integer))
         Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
         Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
         Me.btnCancel.ForeColor = System.Drawing.Color.White
         Me.btnCancel.Location = New System.Drawing.Point(106, 5)
         Me.btnCancel.Margin = New System.Windows.Forms.Padding(5)
         Me.btnCancel.Name = "btnCancel"
         Me.btnCancel.Size = New System.Drawing.Size(92, 30)
         Me.btnCancel.TabIndex = 1
         Me.btnCancel.Text = "キャンセル"
         Me.btnCancel.UseVisualStyleBackColor = False
         '
         'lblMsg
         '
         Me.lblMsg.AutoSize = True
         Me.lblMsg.Location = New System.Drawing.Point(6, 9)
         Me.lblMsg.Margin = New System.Windows.Forms.Padding(41, 0, 41, 0)
         Me.lblMsg.Name = "lblMsg"
         Me.lblMsg.Size = New System.Drawing.Size(263, 30)
         Me.lblMsg.TabIndex = 1
         Me.lblMsg.Text = "経由するプロキシサーバのIPアドレス、ポート、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "必要な場合はユーザ名とパスワードを入力し" & _
             "てください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
         '
         'lblUser
         '
         Me.lblUser.AutoSize = True
         Me.lblUser.Location = New System.Drawing.Point(54, 203)
         Me.lblUser.Name = "lblUser"
         Me.lblUser.Size = New System.Drawing.Size(69, 15)
         Me.lblUser.TabIndex = 2
         Me.lblUser.Text = "ユーザ名  ："
         '
         'lblPass
         '
         Me.lblPass.AutoSize = True
         Me.lblPass.Location = New System.Drawing.Point(54, 227)
         Me.lblPass.Name = "lblPass"
         Me.lblPass.Size = New System.Drawing.Size(69, 15)
         Me.lblPass.TabIndex = 3
         Me.lblPass.Text = "パスワード ："
         '
         'txtUser
         '
         Me.txtUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
         Me.txtUser.Location = New System.Drawing.Point(182, 198)
         Me.txtUser.MaxLength = 256
         Me.txtUser.Name = "txtUser"
         Me.txtUser.Size = New System.Drawing.Size(144, 23)
         Me.txtUser.TabIndex = 8
         '
         'txtPass
         '
         Me.txtPass.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
         Me.txtPass.Location = New System.Drawing.Point(182, 225)
         Me.txtPass.MaxLength = 256
         Me.txtPass.Name = "txtPass"
         Me.txtPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
         Me.txtPass.Size = New System.Drawing.Size(144, 23)
         Me.txtPass.TabIndex = 9
         '
         'rdbProxy2
         '
         Me.rdbProxy2.AutoSize = True
         Me.rdbProxy2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
         Me.rdbProxy2.Location = New System.Drawing.Point(38, 82)
         Me.rdbProxy2.Margin = New System.Windows.Forms.Padding(41, 22, 41, 22)
         Me.rdbProxy2.Name = "rdbProxy2"
         Me.rdbProxy2.Size = New System.Drawing.Size(219, 19)
         Me.rdbProxy2.TabIndex = 1
         Me.rdbProxy2.Text = "Internet Explorerの設定を使用します"
         Me.rdbProxy2.UseVisualStyleBackColor = True
         '
         'rdbProxy3
         '
         Me.rdbProxy3.AutoSize = True
         Me.rdbProxy3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
         Me.rdbProxy3.Location = New System.Drawing.Point(38, 110)
         Me.rdbProxy3.Margin = New System.Windows.Forms.Padding(41, 22, 41, 22)
         Me.rdbProxy3.Name = "rdbProxy3"
         Me.rdbProxy3.Size = New System.Drawing.Size(110, 19)
         Me.rdbProxy3.TabIndex = 2
         Me.rdbProxy3.Text = "手動で設定します"
         Me.rdbProxy3.UseVisualStyleBackColor = True
         '
         'txtPort
         '
         Me.txtPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
         Me.txtPort.ImeMode = System.Windows.Forms.ImeMode.Disable
         Me.txtPort.Location = New System.Drawing.Point(182, 167)
         Me.txtPort.MaxLength = 5
         Me.txtPort.Name = "txtPort"
         Me.txtPort.Size = New System.Drawing.Size(66, 23)
         Me.txtPort.TabIndex = 7
         Me.txtPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
         '
         'txtIP1
         '
         Me.txtIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
         Me.txtIP1.ImeMode = System.Windows.Forms.ImeMode.Disable
         Me.txtIP1.Location = New System.Drawing.Point(181, 140)
         Me.txtIP1.MaxLength = 3
         Me.txtIP1.Name = "txtIP1"
         Me.txtIP1.Size = New System.Drawing.Size(40, 23)
         Me.txtIP1.TabIndex = 3
         Me.txtIP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
         '
         'lblProxyPort
         '
         Me.lblProxyPort.AutoSize = True
         Me.lblProxyPort.Location = New System.Drawing.Point(54, 172)
         Me.lblProxyPort.Name = "lblProxyPort"
         Me.lblProxyPort.Size = New System.Drawing.Size(71, 15)
         Me.lblProxyPort.TabIndex = 9
         Me.lblProxyPort.Text = "ポート番号："
         '
         'lblProxyIP
         '
         Me.lblProxyIP.AutoSize = True
         Me.lblProxyIP.Location = New System.Drawing.Point(54, 144)
         Me.lblProxyIP.Name = "lblProxyIP"
         Me.lblProxyIP.Size = New System.Drawing.Size(107, 15)
         Me.lblProxyIP.TabIndex = 8
         Me.lblProxyIP.Text = "プロキシサーバ IP ："
         '
         'txtIP2
         '
         Me.txtIP2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
         Me.txtIP2.ImeMode = System.Windows.Forms.ImeMode.Disable
         Me.txtIP2.Location = New System.Drawing.Point(240, 140)
         Me.txtIP2.MaxLength = 3
         Me.txtIP2.Name = "txtIP2"
         Me.txtIP2.Size = New System.Drawing.Size(40, 23)
         Me.txtIP2.TabIndex = 4
         Me.txtIP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
         '
         'txtIP3
         '
         Me.txtIP3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
         Me.txtIP3.ImeMode = System.Windows.Forms.ImeMode.Disable
         Me.txtIP3.Location = New System.Drawing.Point(297, 140)
         Me.txtIP3.MaxLength = 3
         Me.txtIP3.Name = "txtIP3"
         Me.txtIP3.Size = New System.Drawing.Size(40, 23)
         Me.txtIP3.TabIndex = 5
         Me.txtIP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
         '
         'txtIP4
         '
         Me.txtIP4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
         Me.txtIP4.ImeMode = System.Windows.Forms.ImeMode.Disable
         Me.txtIP4.Location = New System.Drawing.Point(353, 140)
         Me.txtIP4.MaxLength = 3
         Me.txtIP4.Name = "txtIP4"
         Me.txtIP4.Size = New System.Drawing.Size(40, 23)
         Me.txtIP4.TabIndex = 6
         Me.txtIP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
         '
         'Label3
         '
         Me.Label3.AutoSize = True
         Me.Label3.Location = New System.Drawing.Point(225, 147)
         Me.Label3.Name = "Label3"
         Me.Label3.Size = New System.Drawing.Size(11, 15)
         Me.Label3.TabIndex = 15
         Me.Label3.Text = "."
         '
         'Label4
         '
         Me.Label4.AutoSize = True
         Me.Label4.Location = New System.Drawing.Point(282, 147)
         Me.Label4.Name = "Label4"
         Me.Label4.Size = New System.Drawing.Size(11, 15)
         Me.Label4.TabIndex = 16
         Me.Label4.Text = "."
         '
         'Label5
         '
         Me.Label5.AutoSize = True
         Me.Label5.Location = New System.Drawing.Point(339, 146)
         Me.Label5.Name = "Label5"
         Me.Label5.Size = New System.Drawing.Size(11, 15)
         Me.Label5.TabIndex = 17
         Me.Label5.Text = "."
         '
         'lblFix1
         '
         Me.lblFix1.AutoSize = True
         Me.lblFix1.Location = New System.Drawing.Point(332, 204)
         Me.lblFix1.Name = "lblFix1"
         Me.lblFix1.Size = New System.Drawing.Size(96, 15)
         Me.lblFix1.TabIndex = 18
         Me.lblFix1.Text = "(必要な場合のみ)"
         '
         'lblFix2
         '
         Me.lblFix2.AutoSize = True
         Me.lblFix2.Location = New System.Drawing.Point(332, 228)
         Me.lblFix2.Name = "lblFix2"
         Me.lblFix2.Size = New System.Drawing.Size(96, 15)
         Me.lblFix2.TabIndex = 19
         Me.lblFix2.Text = "(必要な場合のみ)"
         '
         'rdbProxy1
         '
         Me.rdbProxy1.AutoSize = True
         Me.rdbProxy1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
         Me.rdbProxy1.Location = New System.Drawing.Point(38, 54)
         Me.rdbProxy1.Margin = New System.Windows.Forms.Padding(41, 22, 41, 22)
         Me.rdbProxy1.Name = "rdbProxy1"
         Me.rdbProxy1.Size = New System.Drawing.Size(133, 19)
         Me.rdbProxy1.TabIndex = 0
         Me.rdbProxy1.Text = "プロキシを使用しません"
         Me.rdbProxy1.UseVisualStyleBackColor = True
         '
         'dlgProxy
         '
         Me.AcceptButton = Me.btnOK
         Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
         Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
         Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(245, Byte), Integer))
         Me.CancelButton = Me.btnCancel
         Me.ClientSize = New System.Drawing.Size(484, 305)
         Me.Controls.Add(Me.rdbProxy1)
         Me.Controls.Add(Me.lblFix2)
         Me.Controls.Add(Me.lblFix1)
         Me.Controls.Add(Me.Label5)
         Me.Controls.Add(Me.Label4)
         Me.Controls.Add(Me.Label3)
         Me.Controls.Add(Me.txtIP4)
         Me.Controls.Add(Me.txtIP3)
         Me.Controls.Add(Me.txtIP2)
         Me.Controls.Add(Me.txtPort)
         Me.Controls.Add(Me.txtIP1)
         Me.Controls.Add(Me.lblProxyPort)
         Me.Controls.Add(Me.lblProxyIP)
         Me.Controls.Add(Me.rdbProxy3)
         Me.Controls.Add(Me.rdbProxy2)
         Me.Controls.Add(Me.txtPass)
         Me.Controls.Add(Me.txtUser)
         Me.Controls.Add(Me.lblPass)
         Me.Controls.Add(Me.lblUser)
         Me.Controls.Add(Me.lblMsg)
         Me.Controls.Add(Me.TableLayoutPanel1)
         Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
         Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
         Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
         Me.Margin = New System.Windows.Forms.Padding(41, 22, 41, 22)
         Me.MaximizeBox = False
         Me.MinimizeBox = False
         Me.Name = "dlgProxy"
         Me.ShowInTaskbar = False
         Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
         Me.Text = "プロキシの設定"
         Me.TableLayoutPanel1.ResumeLayout(False)
         Me.ResumeLayout(False)
         Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblPass As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents txtPass As System.Windows.Forms.TextBox

    Friend WithEvents rdbProxy2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbProxy3 As System.Windows.Forms.RadioButton
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents txtIP1 As System.Windows.Forms.TextBox
    Friend WithEvents lblProxyPort As System.Windows.Forms.Label
    Friend WithEvents lblProxyIP As System.Windows.Forms.Label
    Friend WithEvents txtIP2 As System.Windows.Forms.TextBox
    Friend WithEvents txtIP3 As System.Windows.Forms.TextBox
    Friend WithEvents txtIP4 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblFix1 As System.Windows.Forms.Label
    Friend WithEvents lblFix2 As System.Windows.Forms.Label
    Friend WithEvents rdbProxy1 As System.Windows.Forms.RadioButton

End Class
