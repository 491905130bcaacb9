Imports ReadWriteXML.ReadWriteConfigXML
Imports CommonVB
Imports UnitTests.ModalDriver

''' <summary>
''' 001 SetBackupFrom2 を例 (examples/SetBackupFrom2Example) の画面に載せて操作し、「保存」で書かれた AirBackFS.xml を 003 で読んで確かめる
''' </summary>
Public Class SetBackupFrom2Tests

    ''' <summary>サーバー版の設定 (バックアップ先ひとつ、保存済みのバックアップ元 src1 はリアルタイム) を書き (more/src2 は追加用。ツリーで開いていないフォルダの中)、例の画面を開く</summary>
    Private Class Example
        Implements IDisposable
        ''' <summary>
        ''' Temporary folder holding set, dst, src1 and more/src2; deleted last, in Dispose.
        ''' </summary>
        Public ReadOnly Dir As New TestFolder
        Public ReadOnly Driver As ModalDriver
        Public ReadOnly Frm As SetBackupFrom2Example.frmExample
        Public ReadOnly Ctl As SetBackupFrom2.SetBackupFrom2
        Private ReadOnly _rw As ReadWriteXML.ReadWriteConfigXML

        Public Sub New(Optional ByVal handler As Action(Of Form) = Nothing)
            ' src2 sits inside "more", which the tree has not expanded yet.
            For Each strName As String In {"set", "dst", "src1", "more/src2"}
                Directory.CreateDirectory(Path.Combine(Dir.Path, strName))
            Next
            Dim main As New clsSettingMain
            main.Initialize(enmMode.ForFS)
            Dim dst As New clsSeparateFile
            dst.Initialize()
            dst.Dst = Path.Combine(Dir.Path, "dst")
            main.AddSeparateFile(dst)
            Dim sepa(0) As clsSeparateSettings
            sepa(0) = New clsSeparateSettings
            sepa(0).Initialize(enmMode.ForFS)
            Dim task As New clsSetting
            task.Initialize(CommonFunc.enmBackupKind.Folder)
            task.BackupObject = Path.Combine(Dir.Path, "src1")
            ' The saved source is active, so the tree shows it checked.
            task.IsDoAct = True
            sepa(0).AddSetting(task)
            _rw = New ReadWriteXML.ReadWriteConfigXML(Dir.Path, Dir.Path, enmMode.ForFS, New AccessLog.AccessLog(Dir.Path))
            ' Writes the destination and its task into "set", which the example form loads.
            Assert.True(_rw.Write(Path.Combine(Dir.Path, "set"), main, sepa, "", True, 0))

            ' The driver is created before the form is shown, so every dialog it opens is handled.
            Driver = New ModalDriver(handler)
            Frm = New SetBackupFrom2Example.frmExample(Path.Combine(Dir.Path, "set"), False)
            Frm.Show()
            Ctl = Frm.ctlBackupFrom
        End Sub

        ''' <summary>保存された最初のバックアップ先のバックアップ元</summary>
        Public Function Saved() As List(Of clsSetting)
            Dim main As clsSettingMain = Nothing, sepa() As clsSeparateSettings = Nothing
            ' Reads the file that "Save" wrote.
            Assert.True(_rw.Read(Path.Combine(Dir.Path, "set"), main, sepa, ""))
            Return sepa(0).tSetting
        End Function

        ''' <summary>フォルダのツリーでフォルダを開いていき、そのノードを選ぶ</summary>
        Public Function SelectFolder(ByVal strName As String) As TreeNode
            Dim strPath As String = Path.Combine(Dir.Path, strName)
            Dim node As TreeNode = Nothing
            Dim strKey As String = ""
            ' Absolute paths split on "/" start with an empty part, which is skipped. Node keys
            ' are cumulative, so "/a/b" gives "/a" then "/a/b". Each node is expanded so that its
            ' children exist before the next Find.
            For Each strPart As String In strPath.Split("/"c).Skip(1)
                strKey &= "/" & strPart
                node = Ctl.TreeViewFolder.Nodes.Find(strKey, True)(0)
                node.Expand()
            Next
            Ctl.TreeViewFolder.SelectedNode = node
            Return node
        End Function

        ''' <summary>フォルダ欄に入れて「追加」</summary>
        Public Sub AddFolder(ByVal strPath As String)
            Ctl.txtFolder.Text = strPath
            Ctl.btnAddFolder.PerformClick()
        End Sub

        ''' <summary>
        ''' The form is disposed first, then the driver disposes the forms it saw, and the folder is
        ''' removed last.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Frm.Dispose()
            Driver.Dispose()
            Dir.Dispose()
        End Sub
    End Class

    <Fact>
    Public Sub AddedSourceIsSavedInTheXmlAndAnUntickedOneIsSavedAsNotBackedUpBadFoldersAreRefused()
        Using t As New Example
            ' 保存済みのバックアップ元は、ツリーでチェックされている
            Assert.True(t.SelectFolder("src1").Checked)

            ' Empty, missing and duplicate paths are each refused with a message, in that order.
            t.AddFolder("")
            t.AddFolder(Path.Combine(t.Dir.Path, "none"))
            t.AddFolder(Path.Combine(t.Dir.Path, "src1"))
            Assert.Equal({"フォルダを指定してください。", "指定されたフォルダは存在しません。", "すでに追加されています。"}, t.Driver.Messages)

            t.AddFolder(Path.Combine(t.Dir.Path, "more", "src2"))
            Assert.True(t.SelectFolder("more/src2").Checked)
            ' src1 のチェックを外す (マウスで外したときと同じく AfterCheck を起こす)
            Dim node As TreeNode = t.SelectFolder("src1")
            node.Checked = False
            ' Raises the protected event handler with a mouse action, as a user's click would.
            GetType(TreeView).GetMethod("OnAfterCheck", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t.Ctl.TreeViewFolder, {New TreeViewEventArgs(node, TreeViewAction.ByMouse)})
            t.Frm.btnSave.PerformClick()

            Dim saved As List(Of clsSetting) = t.Saved
            ' The existing source is kept, followed by the added one.
            Assert.Equal({Path.Combine(t.Dir.Path, "src1"), Path.Combine(t.Dir.Path, "more", "src2")}, saved.Select(Function(s) s.BackupObject))
            ' 外したものは「バックアップしない」で残る
            Assert.Equal({CommonFunc.enmBackupMode.NONE, CommonFunc.enmBackupMode.Mirroring}, saved.Select(Function(s) s.BackupMode).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub PassphraseSetOnASourceIsHandedBackEncryptedAfterTheDialogRefusesAMismatch()
        ' The first OK fails on mismatched entries and shows a message, which the driver closes;
        ' the corrected second OK is accepted.
        Dim handler As Action(Of Form) =
            Sub(f)
                Dim dlg As SetBackupFrom2.dlgInputPassPhrase = TryCast(f, SetBackupFrom2.dlgInputPassPhrase)
                If dlg Is Nothing Then Return
                dlg.txtPassphrese1.Text = "pp"
                dlg.txtPassphrese2.Text = "px"
                dlg.OK_Button.PerformClick()
                dlg.txtPassphrese2.Text = "pp"
                dlg.OK_Button.PerformClick()
            End Sub
        Using t As New Example(handler)
            t.SelectFolder("src1")
            t.Ctl.chbEncryption.Checked = True
            t.Ctl.btnPassword.PerformClick()
            Assert.Equal({"入力パスワードと再入力パスワードが一致しません。" & vbCrLf & "確認の上、再入力してください。"}, t.Driver.Messages)
            ' The label shows that a passphrase is set.
            Assert.Equal("設定有", t.Ctl.lblPasswd.Text)
            t.Frm.btnSave.PerformClick()

            Dim saved As clsSetting = t.Saved.Single
            Assert.True(saved.IsEncryption)
            ' Stored encrypted, yet it decrypts to "pp".
            Assert.NotEqual("pp", saved.PassPhrase)
            Assert.Equal("pp", CommonFunc.DoDecryptPassphrase(saved.PassPhrase))
        End Using
    End Sub

    <Fact>
    Public Sub AFolderTwoLevelsBelowASourceGetsItsOwnSettingAndTheSourceExcludesIt()
        Using t As New Example
            ' The new folder is two levels below src1.
            Directory.CreateDirectory(Path.Combine(t.Dir.Path, "src1", "a", "b"))
            t.SelectFolder("src1/a/b")
            ' Changing compression on the nested folder makes it a setting of its own.
            t.Ctl.chbCompress.Checked = Not t.Ctl.chbCompress.Checked
            t.Frm.btnSave.PerformClick()

            Dim saved As List(Of clsSetting) = t.Saved
            Assert.Equal({Path.Combine(t.Dir.Path, "src1"), Path.Combine(t.Dir.Path, "src1", "a", "b")}, saved.Select(Function(s) s.BackupObject))
            ' The parent excludes the new folder by its relative path, "a\b".
            Assert.Equal({"a\b"}, saved(0).RejectFolder)
        End Using
    End Sub

    <Fact>
    Public Sub ResetRestoresTheLoadedSettings()
        Using t As New Example
            ' A snapshot taken before any edit.
            Dim loaded As List(Of clsSetting) = t.Saved
            t.AddFolder(Path.Combine(t.Dir.Path, "more", "src2"))
            ' Reset discards the unsaved added source.
            t.Frm.btnReset.PerformClick()
            t.Frm.btnSave.PerformClick()

            Dim saved As List(Of clsSetting) = t.Saved
            Assert.Equal(loaded.Count, saved.Count)
            Assert.True(loaded(0).Compare(saved(0)))
            ' After reset, src1 is still checked in the tree.
            Assert.True(t.SelectFolder("src1").Checked)
        End Using
    End Sub
End Class
