<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAirBackRestore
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAirBackRestore))
        Me.ImageListForIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListForTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListForSelect = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipUser = New System.Windows.Forms.ToolTip(Me.components)
        Me.SettingRestore1 = New SettingRestore.SettingRestore
        Me.btnEnd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ImageListForIcon
        '
        Me.ImageListForIcon.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListForIcon.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListForIcon.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListForTreeView
        '
        Me.ImageListForTreeView.Images.AddRange(New System.Drawing.Image() {CType(resources.GetObject("LockFolder"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("Desktop"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("My Documents"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("Music"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("Pictures"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("Mail"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("Internet"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("CloseFolder"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("OpenFolder"), System.Drawing.Icon).ToBitmap})
        Me.ImageListForTreeView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListForTreeView.Images.SetKeyName(0, "LockFolder.ico")
        Me.ImageListForTreeView.Images.SetKeyName(1, "Desktop.ico")
        Me.ImageListForTreeView.Images.SetKeyName(2, "My Documents.ico")
        Me.ImageListForTreeView.Images.SetKeyName(3, "Music.ico")
        Me.ImageListForTreeView.Images.SetKeyName(4, "Pictures.ico")
        Me.ImageListForTreeView.Images.SetKeyName(5, "Mail.ico")
        Me.ImageListForTreeView.Images.SetKeyName(6, "Internet.ico")
        Me.ImageListForTreeView.Images.SetKeyName(7, "CloseFolder.ico")
        Me.ImageListForTreeView.Images.SetKeyName(8, "OpenFolder.ico")
        '
        'ImageListForSelect
        '
        Me.ImageListForSelect.Images.AddRange(New System.Drawing.Image() {CType(resources.GetObject("HardDisk"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("USB"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("Network"), System.Drawing.Icon).ToBitmap})
        Me.ImageListForSelect.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListForSelect.Images.SetKeyName(0, "HardDisk.ico")
        Me.ImageListForSelect.Images.SetKeyName(1, "USB.ico")
        Me.ImageListForSelect.Images.SetKeyName(2, "Network.ico")
        '
        'ToolTipUser
        '
        Me.ToolTipUser.AutomaticDelay = 250
        Me.ToolTipUser.AutoPopDelay = 0
        Me.ToolTipUser.InitialDelay = 200
        Me.ToolTipUser.ReshowDelay = 50
        Me.ToolTipUser.ShowAlways = True
        '
        'SettingRestore1
        '
        Me.SettingRestore1._RestoreOrDelete = Nothing
        Me.SettingRestore1.BackColor = System.Drawing.SystemColors.Control
        Me.SettingRestore1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SettingRestore1.Location = New System.Drawing.Point(8, 8)
        Me.SettingRestore1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SettingRestore1.Name = "SettingRestore1"
        Me.SettingRestore1.Size = New System.Drawing.Size(635, 455)
        Me.SettingRestore1.TabIndex = 0
        '
        'btnEnd
        '
        Me.btnEnd.Location = New System.Drawing.Point(540, 466)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(89, 26)
        Me.btnEnd.TabIndex = 1
        Me.btnEnd.Text = "終了"
        Me.btnEnd.UseVisualStyleBackColor = True
        '
        'frmAirBackRestore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(653, 499)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.SettingRestore1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAirBackRestore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FileBackupRestore"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageListForTreeView As System.Windows.Forms.ImageList
    Friend WithEvents ImageListForIcon As System.Windows.Forms.ImageList
    Friend WithEvents ImageListForSelect As System.Windows.Forms.ImageList
    Friend WithEvents ToolTipUser As System.Windows.Forms.ToolTip
    Friend WithEvents SettingRestore1 As SettingRestore.SettingRestore
    Friend WithEvents btnEnd As System.Windows.Forms.Button
End Class
