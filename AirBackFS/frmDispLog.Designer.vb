<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDispLog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDispLog))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ListViewLog = New System.Windows.Forms.ListView()
        Me.ColumnHeaderN81 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderN82 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderN83 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderN84 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderN85 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageListForLog = New System.Windows.Forms.ImageList(Me.components)
        Me.chkBoxDetail = New System.Windows.Forms.CheckBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.bgwReadFile = New System.ComponentModel.BackgroundWorker()
        Me.tmrKick = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListViewLog)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkBoxDetail)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnRefresh)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnClose)
        Me.SplitContainer1.Size = New System.Drawing.Size(685, 537)
        Me.SplitContainer1.SplitterDistance = 500
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 4
        '
        'ListViewLog
        '
        Me.ListViewLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderN81, Me.ColumnHeaderN82, Me.ColumnHeaderN83, Me.ColumnHeaderN84, Me.ColumnHeaderN85})
        Me.ListViewLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewLog.FullRowSelect = True
        Me.ListViewLog.Location = New System.Drawing.Point(0, 0)
        Me.ListViewLog.MultiSelect = False
        Me.ListViewLog.Name = "ListViewLog"
        Me.ListViewLog.Size = New System.Drawing.Size(685, 500)
        Me.ListViewLog.SmallImageList = Me.ImageListForLog
        Me.ListViewLog.TabIndex = 3
        Me.ListViewLog.UseCompatibleStateImageBehavior = False
        Me.ListViewLog.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderN81
        '
        Me.ColumnHeaderN81.Text = "種類"
        Me.ColumnHeaderN81.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeaderN81.Width = 70
        '
        'ColumnHeaderN82
        '
        Me.ColumnHeaderN82.Text = "日時"
        Me.ColumnHeaderN82.Width = 160
        '
        'ColumnHeaderN83
        '
        Me.ColumnHeaderN83.Text = "詳細1"
        Me.ColumnHeaderN83.Width = 225
        '
        'ColumnHeaderN84
        '
        Me.ColumnHeaderN84.Text = "詳細2"
        Me.ColumnHeaderN84.Width = 225
        '
        'ImageListForLog
        '
        Me.ImageListForLog.Images.AddRange(New System.Drawing.Image() {CType(resources.GetObject("Information"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("Alert"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("Warning"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("Error"), System.Drawing.Icon).ToBitmap})
        Me.ImageListForLog.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListForLog.Images.SetKeyName(0, "Information.ico")
        Me.ImageListForLog.Images.SetKeyName(1, "Alert.ico")
        Me.ImageListForLog.Images.SetKeyName(2, "Warning.ico")
        Me.ImageListForLog.Images.SetKeyName(3, "Error.ico")
        '
        'chkBoxDetail
        '
        Me.chkBoxDetail.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkBoxDetail.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkBoxDetail.Location = New System.Drawing.Point(154, 5)
        Me.chkBoxDetail.Name = "chkBoxDetail"
        Me.chkBoxDetail.Size = New System.Drawing.Size(127, 24)
        Me.chkBoxDetail.TabIndex = 6
        Me.chkBoxDetail.Text = "詳細モードへ切替"
        Me.chkBoxDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkBoxDetail.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(12, 5)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(127, 24)
        Me.btnRefresh.TabIndex = 5
        Me.btnRefresh.Text = "最新の情報に更新"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.Location = New System.Drawing.Point(570, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(103, 24)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'bgwReadFile
        '
        '
        'tmrKick
        '
        '
        'frmDispLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(685, 537)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(693, 200)
        Me.Name = "frmDispLog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LB ファイル バックアップ 3 Server [ログ表示]"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ListViewLog As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderN81 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderN82 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderN83 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ImageListForLog As System.Windows.Forms.ImageList
    Friend WithEvents bgwReadFile As System.ComponentModel.BackgroundWorker
    Friend WithEvents tmrKick As System.Windows.Forms.Timer
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents chkBoxDetail As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeaderN84 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderN85 As System.Windows.Forms.ColumnHeader
End Class
