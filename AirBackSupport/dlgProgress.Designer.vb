<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgProgress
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgProgress))
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.PanelUpload = New System.Windows.Forms.Panel()
        Me.lblFix = New System.Windows.Forms.Label()
        Me.lblSizePart = New System.Windows.Forms.Label()
        Me.lblSizeAll = New System.Windows.Forms.Label()
        Me.lblMsg2 = New System.Windows.Forms.Label()
        Me.lblMsg1 = New System.Windows.Forms.Label()
        Me.PanelUpload.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Location = New System.Drawing.Point(26, 9)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(42, 45)
        Me.lblMsg.TabIndex = 0
        Me.lblMsg.Text = "*****" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*****" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*****" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(319, 97)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 27)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 98)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(300, 25)
        Me.ProgressBar1.TabIndex = 3
        '
        'PanelUpload
        '
        Me.PanelUpload.Controls.Add(Me.lblFix)
        Me.PanelUpload.Controls.Add(Me.lblSizePart)
        Me.PanelUpload.Controls.Add(Me.lblSizeAll)
        Me.PanelUpload.Controls.Add(Me.lblMsg2)
        Me.PanelUpload.Controls.Add(Me.lblMsg1)
        Me.PanelUpload.Location = New System.Drawing.Point(347, 0)
        Me.PanelUpload.Name = "PanelUpload"
        Me.PanelUpload.Size = New System.Drawing.Size(343, 94)
        Me.PanelUpload.TabIndex = 4
        '
        'lblFix
        '
        Me.lblFix.AutoSize = True
        Me.lblFix.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix.Location = New System.Drawing.Point(8, 5)
        Me.lblFix.Margin = New System.Windows.Forms.Padding(48, 0, 48, 0)
        Me.lblFix.Name = "lblFix"
        Me.lblFix.Size = New System.Drawing.Size(285, 30)
        Me.lblFix.TabIndex = 11
        Me.lblFix.Text = "サポートファイルをアップロードしています。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "キャンセルした場合、お問い合わせの登録のみ行われます。"
        '
        'lblSizePart
        '
        Me.lblSizePart.AutoSize = True
        Me.lblSizePart.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSizePart.Location = New System.Drawing.Point(145, 73)
        Me.lblSizePart.Name = "lblSizePart"
        Me.lblSizePart.Size = New System.Drawing.Size(42, 14)
        Me.lblSizePart.TabIndex = 10
        Me.lblSizePart.Text = "*****"
        Me.lblSizePart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSizeAll
        '
        Me.lblSizeAll.AutoSize = True
        Me.lblSizeAll.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSizeAll.Location = New System.Drawing.Point(145, 52)
        Me.lblSizeAll.Name = "lblSizeAll"
        Me.lblSizeAll.Size = New System.Drawing.Size(42, 14)
        Me.lblSizeAll.TabIndex = 9
        Me.lblSizeAll.Text = "*****"
        Me.lblSizeAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMsg2
        '
        Me.lblMsg2.AutoSize = True
        Me.lblMsg2.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg2.Location = New System.Drawing.Point(8, 71)
        Me.lblMsg2.Name = "lblMsg2"
        Me.lblMsg2.Size = New System.Drawing.Size(118, 14)
        Me.lblMsg2.TabIndex = 8
        Me.lblMsg2.Text = "送信済サイズ (Byte) ："
        '
        'lblMsg1
        '
        Me.lblMsg1.AutoSize = True
        Me.lblMsg1.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg1.Location = New System.Drawing.Point(8, 48)
        Me.lblMsg1.Name = "lblMsg1"
        Me.lblMsg1.Size = New System.Drawing.Size(118, 14)
        Me.lblMsg1.TabIndex = 7
        Me.lblMsg1.Text = "全送信サイズ (Byte) ："
        '
        'dlgProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(411, 132)
        Me.Controls.Add(Me.PanelUpload)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblMsg)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(48, 24, 48, 24)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgProgress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ファイル読込み進捗状況"
        Me.TopMost = True
        Me.PanelUpload.ResumeLayout(False)
        Me.PanelUpload.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PanelUpload As System.Windows.Forms.Panel
    Friend WithEvents lblSizePart As System.Windows.Forms.Label
    Friend WithEvents lblSizeAll As System.Windows.Forms.Label
    Friend WithEvents lblMsg2 As System.Windows.Forms.Label
    Friend WithEvents lblMsg1 As System.Windows.Forms.Label
    Friend WithEvents lblFix As System.Windows.Forms.Label
End Class
