<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgMonitor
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgMonitor))
        Me.lblMsg1 = New System.Windows.Forms.Label
        Me.tmrChangeLog = New System.Windows.Forms.Timer(Me.components)
        Me.PanelHead = New System.Windows.Forms.Panel
        Me.panelClose = New System.Windows.Forms.Panel
        Me.lblFix = New System.Windows.Forms.Label
        Me.picAct = New System.Windows.Forms.PictureBox
        Me.tmrGetSharedMemory = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDispLog = New System.Windows.Forms.Timer(Me.components)
        Me.PanelHead.SuspendLayout()
        CType(Me.picAct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMsg1
        '
        Me.lblMsg1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg1.Location = New System.Drawing.Point(28, 24)
        Me.lblMsg1.Name = "lblMsg1"
        Me.lblMsg1.Size = New System.Drawing.Size(530, 18)
        Me.lblMsg1.TabIndex = 0
        Me.lblMsg1.Text = "あいうえお"
        Me.lblMsg1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrChangeLog
        '
        Me.tmrChangeLog.Interval = 10000
        '
        'PanelHead
        '
        Me.PanelHead.BackColor = System.Drawing.Color.Turquoise
        Me.PanelHead.Controls.Add(Me.panelClose)
        Me.PanelHead.Controls.Add(Me.lblFix)
        Me.PanelHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHead.Location = New System.Drawing.Point(0, 0)
        Me.PanelHead.Name = "PanelHead"
        Me.PanelHead.Size = New System.Drawing.Size(360, 16)
        Me.PanelHead.TabIndex = 1
        '
        'panelClose
        '
        Me.panelClose.BackgroundImage = CType(resources.GetObject("panelClose.BackgroundImage"), System.Drawing.Image)
        Me.panelClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panelClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.panelClose.Location = New System.Drawing.Point(344, 0)
        Me.panelClose.Name = "panelClose"
        Me.panelClose.Size = New System.Drawing.Size(16, 16)
        Me.panelClose.TabIndex = 3
        '
        'lblFix
        '
        Me.lblFix.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.lblFix.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFix.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix.Location = New System.Drawing.Point(0, 0)
        Me.lblFix.Name = "lblFix"
        Me.lblFix.Size = New System.Drawing.Size(360, 16)
        Me.lblFix.TabIndex = 2
        Me.lblFix.Text = "{0} バックアップモニタ"
        Me.lblFix.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picAct
        '
        Me.picAct.Image = CType(resources.GetObject("picAct.Image"), System.Drawing.Image)
        Me.picAct.Location = New System.Drawing.Point(2, 21)
        Me.picAct.Name = "picAct"
        Me.picAct.Size = New System.Drawing.Size(22, 23)
        Me.picAct.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picAct.TabIndex = 2
        Me.picAct.TabStop = False
        '
        'tmrGetSharedMemory
        '
        Me.tmrGetSharedMemory.Interval = 200
        '
        'tmrDispLog
        '
        Me.tmrDispLog.Interval = 200
        '
        'dlgMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(360, 50)
        Me.Controls.Add(Me.picAct)
        Me.Controls.Add(Me.PanelHead)
        Me.Controls.Add(Me.lblMsg1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgMonitor"
        Me.Opacity = 0.75
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.PanelHead.ResumeLayout(False)
        CType(Me.picAct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblMsg1 As System.Windows.Forms.Label
    Friend WithEvents tmrChangeLog As System.Windows.Forms.Timer
    Friend WithEvents PanelHead As System.Windows.Forms.Panel
    Friend WithEvents lblFix As System.Windows.Forms.Label
    Friend WithEvents picAct As System.Windows.Forms.PictureBox
    Friend WithEvents tmrGetSharedMemory As System.Windows.Forms.Timer
    Friend WithEvents tmrDispLog As System.Windows.Forms.Timer
    Friend WithEvents panelClose As System.Windows.Forms.Panel
End Class
