Imports System.IO
Imports ReadWriteXML
Imports ReadWriteXML.ReadWriteConfigXML
Imports CommonVB.CommonFunc

''' <summary>
''' SetBackupFrom2 を使う例: 設定フォルダの AirBackFS.xml を 003 で読んで最初のバックアップ先の設定を渡し、
''' 「保存」でコントロールが返す設定を 003 の Write で書き戻す。「元に戻す」は読み込んだ (最後に保存した) 設定に戻す
''' 起動: SetBackupFrom2Example.exe 設定フォルダ [PC]  (PC を付けると PC 版、付けなければサーバー版の画面)
''' </summary>
Public Class frmExample
    Inherits Form

    ''' <summary>
    ''' Hosts the SetBackupFrom2 control as a sample. The constructor reads the configuration with
    ''' ReadWriteConfigXML, sizes the form around the control, and loads the control with the first
    ''' destination's settings. Save takes the edited settings from the control, checks them, and
    ''' writes the whole configuration with the first entry replaced, then calls SetSavePara. Reset
    ''' calls ReturnToOriginal. Main takes the settings folder from the first argument and uses PC
    ''' mode when the second argument is "PC" in any letter case.
    ''' </summary>
    Friend WithEvents ctlBackupFrom As SetBackupFrom2.SetBackupFrom2
    Friend WithEvents btnSave As New Button With {.Text = "保存", .Dock = DockStyle.Right}
    Friend WithEvents btnReset As New Button With {.Text = "元に戻す", .Dock = DockStyle.Right}

    Private _setPath As String
    Private _rw As ReadWriteConfigXML
    Private _tMain As clsSettingMain
    Private _tSeparates() As clsSeparateSettings

    Public Sub New(ByVal setPath As String, ByVal isPC As Boolean)
        Dim eMode As enmMode = If(isPC, enmMode.PC, enmMode.FS)
        Dim errMsg As String = ""
        _setPath = setPath
        _rw = New ReadWriteConfigXML(setPath, setPath, eMode, New AccessLog.AccessLog(setPath))
        ' A failed read throws, so the form is never built from incomplete settings.
        If Not _rw.Read(setPath, _tMain, _tSeparates, errMsg) Then Throw New ApplicationException(errMsg)

        ' Only the first separate-file entry and the first separate-settings entry are edited; any
        ' further entries are written back as they were read.
        ctlBackupFrom = New SetBackupFrom2.SetBackupFrom2(_tMain.tSeparateFile(0).Dst, False, Path.GetTempPath, Nothing,
                                                          If(isPC, SetBackupFrom2.SetBackupFrom2.enmActMode.PC, SetBackupFrom2.SetBackupFrom2.enmActMode.FS))
        Dim pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        ' The size is taken from the control before it is set to Dock Fill, so the form opens at
        ' the control's own size plus the 30-pixel button bar.
        ClientSize = New Drawing.Size(ctlBackupFrom.Width, ctlBackupFrom.Height + pnlButtons.Height)
        ctlBackupFrom.Dock = DockStyle.Fill
        pnlButtons.Controls.AddRange(New Control() {btnReset, btnSave})
        Controls.AddRange(New Control() {ctlBackupFrom, pnlButtons})
        Text = "バックアップ元の設定 - " & Path.Combine(setPath, "AirBackFS.xml")
        ctlBackupFrom.InitControl(_tMain, _tSeparates(0), _tMain.tSeparateFile(0), 5000)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim tSeparate As clsSeparateSettings = ctlBackupFrom.GetSeparateSettings
        ' A Nothing result from the control means there is nothing to save, and the click returns
        ' without a message.
        If tSeparate Is Nothing Then Return
        If Not ctlBackupFrom.CheckAllSettings Then
            MessageBox.Show(Me, "スケジュール設定を行ってください。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim errMsg As String = ""
        ' The edited settings replace element 0 before Write, so the file keeps every other entry
        ' as it was read.
        _tSeparates(0) = tSeparate
        If Not _rw.Write(_setPath, _tMain, _tSeparates, errMsg, True, 0) Then
            MessageBox.Show(Me, errMsg, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' SetSavePara is called only after a successful write, so Reset afterwards returns to the
        ' settings just saved.
        ctlBackupFrom.SetSavePara()
    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReset.Click
        ctlBackupFrom.ReturnToOriginal()
    End Sub

    <STAThread>
    Public Shared Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Application.Run(New frmExample(args(0), args.Length > 1 AndAlso args(1).ToUpper = "PC"))
    End Sub
End Class
