<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSchedule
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSchedule))
        Me.btnCommit = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.rdbAllWeek = New System.Windows.Forms.RadioButton()
        Me.rdbRespectivelyWeek = New System.Windows.Forms.RadioButton()
        Me.chkBoxWeek1 = New System.Windows.Forms.CheckBox()
        Me.chkBoxWeek2 = New System.Windows.Forms.CheckBox()
        Me.chkBoxWeek3 = New System.Windows.Forms.CheckBox()
        Me.chkBoxWeek4 = New System.Windows.Forms.CheckBox()
        Me.chkBoxWeek5 = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataGridViewWeek = New System.Windows.Forms.DataGridView()
        Me.Column0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridViewWeek, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCommit
        '
        Me.btnCommit.Location = New System.Drawing.Point(232, 379)
        Me.btnCommit.Name = "btnCommit"
        Me.btnCommit.Size = New System.Drawing.Size(90, 26)
        Me.btnCommit.TabIndex = 10
        Me.btnCommit.Text = "確定"
        Me.btnCommit.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(328, 379)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 26)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'rdbAllWeek
        '
        Me.rdbAllWeek.AutoSize = True
        Me.rdbAllWeek.Checked = True
        Me.rdbAllWeek.Location = New System.Drawing.Point(12, 6)
        Me.rdbAllWeek.Name = "rdbAllWeek"
        Me.rdbAllWeek.Size = New System.Drawing.Size(90, 16)
        Me.rdbAllWeek.TabIndex = 1
        Me.rdbAllWeek.TabStop = True
        Me.rdbAllWeek.Text = "毎週実行する"
        Me.rdbAllWeek.UseVisualStyleBackColor = True
        '
        'rdbRespectivelyWeek
        '
        Me.rdbRespectivelyWeek.AutoSize = True
        Me.rdbRespectivelyWeek.Location = New System.Drawing.Point(12, 28)
        Me.rdbRespectivelyWeek.Name = "rdbRespectivelyWeek"
        Me.rdbRespectivelyWeek.Size = New System.Drawing.Size(130, 16)
        Me.rdbRespectivelyWeek.TabIndex = 2
        Me.rdbRespectivelyWeek.Text = "実行する週を指定する"
        Me.rdbRespectivelyWeek.UseVisualStyleBackColor = True
        '
        'chkBoxWeek1
        '
        Me.chkBoxWeek1.AutoSize = True
        Me.chkBoxWeek1.Enabled = False
        Me.chkBoxWeek1.Location = New System.Drawing.Point(30, 52)
        Me.chkBoxWeek1.Name = "chkBoxWeek1"
        Me.chkBoxWeek1.Size = New System.Drawing.Size(54, 16)
        Me.chkBoxWeek1.TabIndex = 3
        Me.chkBoxWeek1.Text = "第1週"
        Me.chkBoxWeek1.UseVisualStyleBackColor = True
        '
        'chkBoxWeek2
        '
        Me.chkBoxWeek2.AutoSize = True
        Me.chkBoxWeek2.Enabled = False
        Me.chkBoxWeek2.Location = New System.Drawing.Point(90, 52)
        Me.chkBoxWeek2.Name = "chkBoxWeek2"
        Me.chkBoxWeek2.Size = New System.Drawing.Size(54, 16)
        Me.chkBoxWeek2.TabIndex = 4
        Me.chkBoxWeek2.Text = "第2週"
        Me.chkBoxWeek2.UseVisualStyleBackColor = True
        '
        'chkBoxWeek3
        '
        Me.chkBoxWeek3.AutoSize = True
        Me.chkBoxWeek3.Enabled = False
        Me.chkBoxWeek3.Location = New System.Drawing.Point(150, 52)
        Me.chkBoxWeek3.Name = "chkBoxWeek3"
        Me.chkBoxWeek3.Size = New System.Drawing.Size(54, 16)
        Me.chkBoxWeek3.TabIndex = 5
        Me.chkBoxWeek3.Text = "第3週"
        Me.chkBoxWeek3.UseVisualStyleBackColor = True
        '
        'chkBoxWeek4
        '
        Me.chkBoxWeek4.AutoSize = True
        Me.chkBoxWeek4.Enabled = False
        Me.chkBoxWeek4.Location = New System.Drawing.Point(215, 52)
        Me.chkBoxWeek4.Name = "chkBoxWeek4"
        Me.chkBoxWeek4.Size = New System.Drawing.Size(54, 16)
        Me.chkBoxWeek4.TabIndex = 6
        Me.chkBoxWeek4.Text = "第4週"
        Me.chkBoxWeek4.UseVisualStyleBackColor = True
        '
        'chkBoxWeek5
        '
        Me.chkBoxWeek5.AutoSize = True
        Me.chkBoxWeek5.Enabled = False
        Me.chkBoxWeek5.Location = New System.Drawing.Point(275, 52)
        Me.chkBoxWeek5.Name = "chkBoxWeek5"
        Me.chkBoxWeek5.Size = New System.Drawing.Size(54, 16)
        Me.chkBoxWeek5.TabIndex = 7
        Me.chkBoxWeek5.Text = "第5週"
        Me.chkBoxWeek5.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rdbAllWeek)
        Me.Panel1.Controls.Add(Me.chkBoxWeek5)
        Me.Panel1.Controls.Add(Me.chkBoxWeek2)
        Me.Panel1.Controls.Add(Me.rdbRespectivelyWeek)
        Me.Panel1.Controls.Add(Me.chkBoxWeek1)
        Me.Panel1.Controls.Add(Me.chkBoxWeek4)
        Me.Panel1.Controls.Add(Me.chkBoxWeek3)
        Me.Panel1.Location = New System.Drawing.Point(10, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(393, 75)
        Me.Panel1.TabIndex = 0
        '
        'DataGridViewWeek
        '
        Me.DataGridViewWeek.AllowUserToAddRows = False
        Me.DataGridViewWeek.AllowUserToDeleteRows = False
        Me.DataGridViewWeek.AllowUserToResizeColumns = False
        Me.DataGridViewWeek.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewWeek.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewWeek.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewWeek.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column0, Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        Me.DataGridViewWeek.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridViewWeek.Location = New System.Drawing.Point(10, 77)
        Me.DataGridViewWeek.MultiSelect = False
        Me.DataGridViewWeek.Name = "DataGridViewWeek"
        Me.DataGridViewWeek.RowHeadersVisible = False
        Me.DataGridViewWeek.RowTemplate.Height = 21
        Me.DataGridViewWeek.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridViewWeek.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridViewWeek.Size = New System.Drawing.Size(410, 295)
        Me.DataGridViewWeek.TabIndex = 9
        '
        'Column0
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Column0.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column0.HeaderText = ""
        Me.Column0.Name = "Column0"
        Me.Column0.ReadOnly = True
        Me.Column0.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column0.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column0.Width = 40
        '
        'Column1
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column1.HeaderText = "日"
        Me.Column1.Items.AddRange(New Object() {"--", "00", "05", "10", "15", "20", "25", "30", "35", "40", "45", "50", "55"})
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column1.Width = 50
        '
        'Column2
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column2.HeaderText = "月"
        Me.Column2.Items.AddRange(New Object() {"--", "00", "05", "10", "15", "20", "25", "30", "35", "40", "45", "50", "55"})
        Me.Column2.Name = "Column2"
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.Width = 50
        '
        'Column3
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column3.HeaderText = "火"
        Me.Column3.Items.AddRange(New Object() {"--", "00", "05", "10", "15", "20", "25", "30", "35", "40", "45", "50", "55"})
        Me.Column3.Name = "Column3"
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column3.Width = 50
        '
        'Column4
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column4.HeaderText = "水"
        Me.Column4.Items.AddRange(New Object() {"--", "00", "05", "10", "15", "20", "25", "30", "35", "40", "45", "50", "55"})
        Me.Column4.Name = "Column4"
        Me.Column4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column4.Width = 50
        '
        'Column5
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column5.HeaderText = "木"
        Me.Column5.Items.AddRange(New Object() {"--", "00", "05", "10", "15", "20", "25", "30", "35", "40", "45", "50", "55"})
        Me.Column5.Name = "Column5"
        Me.Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column5.Width = 50
        '
        'Column6
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column6.HeaderText = "金"
        Me.Column6.Items.AddRange(New Object() {"--", "00", "05", "10", "15", "20", "25", "30", "35", "40", "45", "50", "55"})
        Me.Column6.Name = "Column6"
        Me.Column6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column6.Width = 50
        '
        'Column7
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle9
        Me.Column7.HeaderText = "土"
        Me.Column7.Items.AddRange(New Object() {"--", "00", "05", "10", "15", "20", "25", "30", "35", "40", "45", "50", "55"})
        Me.Column7.Name = "Column7"
        Me.Column7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column7.Width = 50
        '
        'frmSchedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(429, 412)
        Me.Controls.Add(Me.DataGridViewWeek)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCommit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSchedule"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "スケジュール設定"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridViewWeek, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCommit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rdbAllWeek As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRespectivelyWeek As System.Windows.Forms.RadioButton
    Friend WithEvents chkBoxWeek1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoxWeek2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoxWeek3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoxWeek4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoxWeek5 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewWeek As System.Windows.Forms.DataGridView
    Friend WithEvents Column0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewComboBoxColumn
End Class
