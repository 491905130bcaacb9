<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartup
    Inherits System.Windows.Forms.Form

    'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStartup))
        Me.tmrMain = New System.Windows.Forms.Timer(Me.components)
        Me.lstLogMsg = New System.Windows.Forms.ListBox()
        Me.BackgroundWorkerForMedia = New System.ComponentModel.BackgroundWorker()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.NotifyIconAirBack = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStripAirBack = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemBackupNow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrIcon = New System.Windows.Forms.Timer(Me.components)
        Me.tmrInfo = New System.Windows.Forms.Timer(Me.components)
        Me.FileSystemWatcherKick = New System.IO.FileSystemWatcher()
        Me.tmrKick = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStripAirBack.SuspendLayout()
        CType(Me.FileSystemWatcherKick, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrMain
        '
        Me.tmrMain.Interval = 500
        '
        'lstLogMsg
        '
        Me.lstLogMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstLogMsg.FormattingEnabled = True
        Me.lstLogMsg.ItemHeight = 12
        Me.lstLogMsg.Location = New System.Drawing.Point(0, 0)
        Me.lstLogMsg.Name = "lstLogMsg"
        Me.lstLogMsg.Size = New System.Drawing.Size(138, 64)
        Me.lstLogMsg.TabIndex = 0
        '
        'BackgroundWorkerForMedia
        '
        Me.BackgroundWorkerForMedia.WorkerSupportsCancellation = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(72, 430)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(86, 29)
        Me.btnClear.TabIndex = 1
        Me.btnClear.Text = "Button1"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'NotifyIconAirBack
        '
        Me.NotifyIconAirBack.ContextMenuStrip = Me.ContextMenuStripAirBack
        Me.NotifyIconAirBack.Icon = CType(resources.GetObject("NotifyIconAirBack.Icon"), System.Drawing.Icon)
        Me.NotifyIconAirBack.Text = "LB ファイル バックアップ 3 Server"
        '
        'ContextMenuStripAirBack
        '
        Me.ContextMenuStripAirBack.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemOpen, Me.ToolStripMenuItemBackupNow, Me.ToolStripMenuItemLog, Me.ToolStripSeparator1, Me.ToolStripMenuItemEnd})
        Me.ContextMenuStripAirBack.Name = "ContextMenuStripAirBack"
        Me.ContextMenuStripAirBack.Size = New System.Drawing.Size(333, 98)
        '
        'ToolStripMenuItemOpen
        '
        Me.ToolStripMenuItemOpen.Image = CType(resources.GetObject("ToolStripMenuItemOpen.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemOpen.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripMenuItemOpen.Name = "ToolStripMenuItemOpen"
        Me.ToolStripMenuItemOpen.Size = New System.Drawing.Size(332, 22)
        Me.ToolStripMenuItemOpen.Text = "LB ファイル バックアップ 3 Server を開く(&O)"
        '
        'ToolStripMenuItemBackupNow
        '
        Me.ToolStripMenuItemBackupNow.Image = CType(resources.GetObject("ToolStripMenuItemBackupNow.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemBackupNow.Name = "ToolStripMenuItemBackupNow"
        Me.ToolStripMenuItemBackupNow.Size = New System.Drawing.Size(332, 22)
        Me.ToolStripMenuItemBackupNow.Text = "今すぐバックアップ(&B)"
        '
        'ToolStripMenuItemLog
        '
        Me.ToolStripMenuItemLog.Image = CType(resources.GetObject("ToolStripMenuItemLog.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemLog.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripMenuItemLog.Name = "ToolStripMenuItemLog"
        Me.ToolStripMenuItemLog.Size = New System.Drawing.Size(332, 22)
        Me.ToolStripMenuItemLog.Text = "ログ画面を開く(&L)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(329, 6)
        '
        'ToolStripMenuItemEnd
        '
        Me.ToolStripMenuItemEnd.Image = CType(resources.GetObject("ToolStripMenuItemEnd.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemEnd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripMenuItemEnd.Name = "ToolStripMenuItemEnd"
        Me.ToolStripMenuItemEnd.Size = New System.Drawing.Size(332, 22)
        Me.ToolStripMenuItemEnd.Text = "LB ファイル バックアップ 3 Server の終了(&X)"
        '
        'tmrIcon
        '
        Me.tmrIcon.Interval = 1000
        '
        'tmrInfo
        '
        Me.tmrInfo.Interval = 900000
        '
        'FileSystemWatcherKick
        '
        Me.FileSystemWatcherKick.EnableRaisingEvents = True
        Me.FileSystemWatcherKick.SynchronizingObject = Me
        '
        'frmStartup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(138, 69)
        Me.Controls.Add(Me.lstLogMsg)
        Me.Controls.Add(Me.btnClear)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(-999, -999)
        Me.Name = "frmStartup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ContextMenuStripAirBack.ResumeLayout(False)
        CType(Me.FileSystemWatcherKick, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tmrMain As System.Windows.Forms.Timer
    Friend WithEvents lstLogMsg As System.Windows.Forms.ListBox
    Friend WithEvents BackgroundWorkerForMedia As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents NotifyIconAirBack As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStripAirBack As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tmrIcon As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItemOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmrInfo As System.Windows.Forms.Timer
    Friend WithEvents FileSystemWatcherKick As System.IO.FileSystemWatcher
    Friend WithEvents ToolStripMenuItemBackupNow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrKick As System.Windows.Forms.Timer
End Class
