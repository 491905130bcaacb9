<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCheckPassphrase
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgCheckPassphrase))
        Me.lblFix1 = New System.Windows.Forms.Label
        Me.txtSystem = New System.Windows.Forms.TextBox
        Me.btnCheck = New System.Windows.Forms.Button
        Me.lblFix2 = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.txtPassphrase = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lblFix1
        '
        Me.lblFix1.AutoSize = True
        Me.lblFix1.Location = New System.Drawing.Point(13, 13)
        Me.lblFix1.Name = "lblFix1"
        Me.lblFix1.Size = New System.Drawing.Size(127, 12)
        Me.lblFix1.TabIndex = 0
        Me.lblFix1.Text = "セキュリティパスワード入力"
        '
        'txtSystem
        '
        Me.txtSystem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSystem.Location = New System.Drawing.Point(60, 28)
        Me.txtSystem.MaxLength = 32
        Me.txtSystem.Name = "txtSystem"
        Me.txtSystem.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSystem.Size = New System.Drawing.Size(189, 22)
        Me.txtSystem.TabIndex = 0
        '
        'btnCheck
        '
        Me.btnCheck.Location = New System.Drawing.Point(106, 106)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(68, 25)
        Me.btnCheck.TabIndex = 1
        Me.btnCheck.Text = "確認"
        Me.btnCheck.UseVisualStyleBackColor = True
        '
        'lblFix2
        '
        Me.lblFix2.AutoSize = True
        Me.lblFix2.Location = New System.Drawing.Point(13, 61)
        Me.lblFix2.Name = "lblFix2"
        Me.lblFix2.Size = New System.Drawing.Size(100, 12)
        Me.lblFix2.TabIndex = 3
        Me.lblFix2.Text = "設定暗号パスワード"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(180, 106)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(69, 25)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'txtPassphrase
        '
        Me.txtPassphrase.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPassphrase.Location = New System.Drawing.Point(60, 76)
        Me.txtPassphrase.Name = "txtPassphrase"
        Me.txtPassphrase.ReadOnly = True
        Me.txtPassphrase.Size = New System.Drawing.Size(189, 22)
        Me.txtPassphrase.TabIndex = 3
        Me.txtPassphrase.TabStop = False
        '
        'dlgCheckPassphrase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 137)
        Me.Controls.Add(Me.txtPassphrase)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblFix2)
        Me.Controls.Add(Me.btnCheck)
        Me.Controls.Add(Me.txtSystem)
        Me.Controls.Add(Me.lblFix1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCheckPassphrase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "暗号パスワードの確認"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFix1 As System.Windows.Forms.Label
    Friend WithEvents txtSystem As System.Windows.Forms.TextBox
    Friend WithEvents btnCheck As System.Windows.Forms.Button
    Friend WithEvents lblFix2 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents txtPassphrase As System.Windows.Forms.TextBox
End Class
