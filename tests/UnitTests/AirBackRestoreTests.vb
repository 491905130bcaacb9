Imports ReadWriteXML.ReadWriteConfigXML
Imports CommonVB
Imports UnitTests.ModalDriver

''' <summary>
''' 006 AirBackRestore をバックアップ先のメディアから単独で起動する。リストアツールは自分の実行ファイルの場所
''' (&lt;メディア&gt;\RI\&lt;a&gt;\&lt;b&gt;\) から設定の場所 (RI\$AFS) を決めるので、bin/ をテストの実行ファイル (xunit) ごと
''' メディアの RI\$AFS\AirBackRestore へ写し、そこでこのテストをもう一度実行する
''' </summary>
Public Class AirBackRestoreTests

    <Fact>
    Public Sub StartedFromTheMediumOpensTheRestoreWindowOnItsSettingsRestoresAChosenFileAndQuits()
        Dim strKit As String = Path.GetDirectoryName(Application.ExecutablePath)
        ' The copied run sits at <medium>\RI\$AFS\AirBackRestore, so going up two folders gives
        ' <medium>\RI, whose name is "RI". That makes the copy skip this branch, while the first
        ' run builds the medium and starts the copy.
        If Path.GetFileName(Path.GetDirectoryName(Path.GetDirectoryName(strKit))) <> "RI" Then
            Using dir As New TestFolder
                ' 003 が書いた設定 (バックアップ先はこのメディア、バックアップ元 C:\data) と、その最新世代のバックアップ
                Dim main As New clsSettingMain
                main.Initialize(enmMode.ForFS)
                Dim dst As New clsSeparateFile
                dst.Initialize()
                dst.Dst = dir.Path
                main.AddSeparateFile(dst)
                Dim sepa(0) As clsSeparateSettings
                sepa(0) = New clsSeparateSettings
                sepa(0).Initialize(enmMode.ForFS)
                Dim task As New clsSetting
                task.Initialize(CommonFunc.enmBackupKind.Folder)
                task.BackupObject = "C:\data"
                sepa(0).AddSetting(task)
                Dim strSet As String = Path.Combine(dir.Path, "RI", "$AFS")
                Dim errMsg As String = ""
                ' Write must return True. Otherwise errMsg becomes the assertion message.
                Assert.True(New ReadWriteXML.ReadWriteConfigXML(strSet, strSet, enmMode.ForFS, Nothing).Write(strSet, main, sepa, errMsg, False, -1), errMsg)
                ' The generation folder LD\00 mirrors the source path C:\data. Its two files are
                ' the two list items that the copied run waits for.
                Directory.CreateDirectory(Path.Combine(strSet, "LD", "00", "C", "data"))
                File.WriteAllText(Path.Combine(strSet, "LD", "00", "C", "data", "a.txt"), "a")
                File.WriteAllText(Path.Combine(strSet, "LD", "00", "C", "data", "b.txt"), "b")

                Dim strNewKit As String = Path.Combine(strSet, "AirBackRestore")
                Directory.CreateDirectory(strNewKit)
                For Each f As String In Directory.GetFiles(strKit)
                    ' Only files with these extensions are copied, flat. Subfolders of the build
                    ' output are not carried over.
                    If {".dll", ".exe", ".config", ".so"}.Contains(Path.GetExtension(f)) Then File.Copy(f, Path.Combine(strNewKit, Path.GetFileName(f)))
                Next
                ' Runs xunit.console under mono against the copied UnitTests.dll, filtered to this
                ' one method. -noshadow keeps the assemblies running from the medium copy, so the
                ' copy's own location drives its path checks.
                Dim info As New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}"" -method ""{2}.{3}"" -noshadow -noappdomain -nologo",
                                                 Path.Combine(strNewKit, "xunit.console.exe"), Path.Combine(strNewKit, "UnitTests.dll"),
                                                 GetType(AirBackRestoreTests).FullName, Reflection.MethodBase.GetCurrentMethod.Name))
                info.UseShellExecute = False
                info.RedirectStandardOutput = True
                Using p As Process = Process.Start(info)
                    ' Output is read asynchronously before waiting, so a full stdout pipe cannot
                    ' stall the child while this thread waits on it.
                    Dim outputTask As Threading.Tasks.Task(Of String) = p.StandardOutput.ReadToEndAsync
                    ' After three minutes the child is killed. The summary check below then fails
                    ' and shows whatever output was captured.
                    If Not p.WaitForExit(180000) Then p.Kill()
                    Assert.True(outputTask.Result.Contains("Total: 1, Errors: 0, Failed: 0"), outputTask.Result)
                End Using
                ' 選んだファイルだけがリストア先へ
                Assert.Equal("a", File.ReadAllText(Path.Combine(dir.Path, "rst", "a.txt")))
                Assert.False(File.Exists(Path.Combine(dir.Path, "rst", "b.txt")))
            End Using
            ' Returning keeps the first run from also driving the forms.
            Return
        End If

        ' メディアの上: My.Application が主画面にする frmStartup から
        Using driver As New ModalDriver(Sub(f) If f.Modal Then f.Close())
            Dim frm As New Global.AirBackRestore.frmStartup
            frm.Show()
            ' WaitFor polls until the startup form has opened the restore window.
            WaitFor(Function() IsOpen(Of Global.AirBackRestore.frmAirBackRestore)())
            Dim win As Form = Application.OpenForms.OfType(Of Global.AirBackRestore.frmAirBackRestore).Single
            Dim lv As ListView = ModalDriver.Find(Of ListView)(win, "ListViewRestore")
            WaitFor(Function() lv.Items.Count = 2)
            ' Three folders up from the copy's folder is the medium root. So <medium>\rst is the
            ' same folder the first run inspects afterwards.
            ModalDriver.Find(Of TextBox)(win, "txtRestoreFolderPath").Text = Path.Combine(Path.GetDirectoryName(Path.GetDirectoryName(Path.GetDirectoryName(strKit))), "rst")
            lv.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "a.txt").Checked = True
            ' The driver closes each modal form as it appears, and driver.Messages records the
            ' confirmation text shown.
            ModalDriver.Find(Of Button)(win, "btnDoRestore").PerformClick()
            Assert.Contains("リストアを実行しますか？", driver.Messages)
            ' 終了は確認のうえ
            ModalDriver.Find(Of Button)(win, "btnEnd").PerformClick()
            Assert.Contains("リストアを終了しますか？", driver.Messages)
            ' Once the end confirmation has been shown, the restore window must be gone.
            Assert.False(IsOpen(Of Global.AirBackRestore.frmAirBackRestore)())
        End Using
    End Sub
End Class
