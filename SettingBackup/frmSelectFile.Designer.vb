<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectFile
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
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectFile))
    Me.ListViewExclude = New System.Windows.Forms.ListView()
    Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ImageListForIcon = New System.Windows.Forms.ImageList(Me.components)
    Me.btnAllCancel = New System.Windows.Forms.Button()
    Me.btnAllCheck = New System.Windows.Forms.Button()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnApply = New System.Windows.Forms.Button()
    Me.tmrOneShot = New System.Windows.Forms.Timer(Me.components)
    Me.TableLayoutPanel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'ListViewExclude
    '
    Me.ListViewExclude.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ListViewExclude.CheckBoxes = True
    Me.ListViewExclude.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
    Me.ListViewExclude.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.ListViewExclude.Location = New System.Drawing.Point(10, 50)
    Me.ListViewExclude.MultiSelect = False
    Me.ListViewExclude.Name = "ListViewExclude"
    Me.ListViewExclude.Size = New System.Drawing.Size(579, 332)
    Me.ListViewExclude.SmallImageList = Me.ImageListForIcon
    Me.ListViewExclude.TabIndex = 0
    Me.ListViewExclude.UseCompatibleStateImageBehavior = False
    Me.ListViewExclude.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader1
    '
    Me.ColumnHeader1.Text = "名前"
    Me.ColumnHeader1.Width = 230
    '
    'ColumnHeader2
    '
    Me.ColumnHeader2.Text = "サイズ(KB)"
    Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader2.Width = 110
    '
    'ColumnHeader3
    '
    Me.ColumnHeader3.Text = "種類"
    Me.ColumnHeader3.Width = 100
    '
    'ColumnHeader4
    '
    Me.ColumnHeader4.Text = "更新日時"
    Me.ColumnHeader4.Width = 135
    '
    'ImageListForIcon
    '
    Me.ImageListForIcon.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
    Me.ImageListForIcon.ImageSize = New System.Drawing.Size(16, 16)
    Me.ImageListForIcon.TransparentColor = System.Drawing.Color.Transparent
    '
    'btnAllCancel
    '
    Me.btnAllCancel.Location = New System.Drawing.Point(129, 24)
    Me.btnAllCancel.Name = "btnAllCancel"
    Me.btnAllCancel.Size = New System.Drawing.Size(105, 22)
    Me.btnAllCancel.TabIndex = 3
    Me.btnAllCancel.Text = "全解除"
    Me.btnAllCancel.UseVisualStyleBackColor = True
    '
    'btnAllCheck
    '
    Me.btnAllCheck.Location = New System.Drawing.Point(18, 24)
    Me.btnAllCheck.Name = "btnAllCheck"
    Me.btnAllCheck.Size = New System.Drawing.Size(105, 22)
    Me.btnAllCheck.TabIndex = 4
    Me.btnAllCheck.Text = "全選択"
    Me.btnAllCheck.UseVisualStyleBackColor = True
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(8, 6)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(292, 13)
    Me.Label1.TabIndex = 5
    Me.Label1.Text = "バックアップから除外するファイルのチェックを外してください"
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel1.ColumnCount = 2
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.btnApply, 0, 0)
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(392, 385)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 1
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(197, 29)
    Me.TableLayoutPanel1.TabIndex = 6
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Location = New System.Drawing.Point(101, 3)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(93, 23)
    Me.btnCancel.TabIndex = 4
    Me.btnCancel.Text = "キャンセル"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'btnApply
    '
    Me.btnApply.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.btnApply.Location = New System.Drawing.Point(3, 3)
    Me.btnApply.Name = "btnApply"
    Me.btnApply.Size = New System.Drawing.Size(92, 23)
    Me.btnApply.TabIndex = 3
    Me.btnApply.Text = "決定"
    Me.btnApply.UseVisualStyleBackColor = True
    '
    'tmrOneShot
    '
    '
    'frmSelectFile
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(591, 416)
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.btnAllCheck)
    Me.Controls.Add(Me.btnAllCancel)
    Me.Controls.Add(Me.ListViewExclude)
    Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.MaximizeBox = False
    Me.MaximumSize = New System.Drawing.Size(607, 1000)
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(607, 450)
    Me.Name = "frmSelectFile"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "対象選択"
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Friend WithEvents ListViewExclude As System.Windows.Forms.ListView
  Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
  Friend WithEvents btnAllCancel As System.Windows.Forms.Button
  Friend WithEvents btnAllCheck As System.Windows.Forms.Button
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnApply As System.Windows.Forms.Button
  Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ImageListForIcon As System.Windows.Forms.ImageList
  Friend WithEvents tmrOneShot As System.Windows.Forms.Timer
End Class
