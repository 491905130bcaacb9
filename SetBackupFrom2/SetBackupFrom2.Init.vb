' Provides a user control for choosing backup sources from a category tree and a folder tree, and
' adapts its layout to a screen mode (Easy or Normal) and an action mode (PC, PCPro, FS, FSPro).
' The constructors only store paths and modes. InitControl applies the layout, fills the trees and
' takes two CloneCopy results of each of three settings objects: one set is a saved snapshot and
' the other is the working state. SetSavePara copies the working state into the snapshot, and
' ReturnToOriginal restores from the snapshot and reruns InitControl, so InitControl must run
' before either. GetBackupItemsForEasy and CheckCountOfBackup read the checked nodes of the filled
' trees.
Imports System.IO
Imports System.Reflection
Imports System.Security.Cryptography
Imports ReadWriteXML
Imports ReadWriteXML.ReadWriteConfigXML
Imports CommonVB
Imports CommonVB.CommonFunc
Imports System.Threading

Partial Public Class SetBackupFrom2
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared WithEvents so that methods with Handles clauses can respond to these dialogs'
    ''' events.
    ''' </summary>
    Private WithEvents _frmSchedule As frmSchedule
    Private WithEvents _frmSelectFolderAndFile As frmSelectFolderAndFile
    Private WithEvents _frmSelectFile As frmSelectFile
    Private WithEvents _dlgInput As dlgInputPassPhrase


    ''' <summary>
    ''' Each label array is paired by index with the code array after it. Here the first label,
    ''' "バックアップしない" (no backup), maps to "-1", and "スケジュール" (schedule) maps to "1".
    ''' </summary>
    Private BackUpMail() As String = {"バックアップしない", "スケジュール", "インターバル", "シャットダウン"}
    Private BackUpItemMail() As String = {"-1", "1", "2", "3"}
    Private BackUpInternet() As String = {"バックアップしない", "スケジュール", "インターバル", "シャットダウン"}
    Private BackUpItemInternet() As String = {"-1", "1", "2", "3"}
    Private BackUpSecretFolder() As String = {"バックアップしない", "スケジュール"}
    Private BackUpItemSecretFolder() As String = {"-1", "1"}
    ''' <summary>
    ''' Codes do not follow positions: index 1, "リアルタイム" (real time), maps to "0", while index 3,
    ''' shutdown, maps to "3".
    ''' </summary>
    Private BackUpFolderPC() As String = {"バックアップしない", "リアルタイム", "スケジュール", "シャットダウン"}
    Private BackUpItemFolderPC() As String = {"-1", "0", "1", "3"}
    Private BackUpFolderFS() As String = {"バックアップしない", "リアルタイム", "スケジュール"}
    Private BackUpItemFolderFS() As String = {"-1", "0", "1"}
    Private BackUpFolderFSOther() As String = {"バックアップしない", "スケジュール"}
    Private BackUpItemFolderFSOther() As String = {"-1", "1"}

    Private _savePath As String = ""
    Private _backupTo As String = ""
    Private _pathTemp As String = ""
    Private _isCloud As Boolean = False

    ''' <summary>
    ''' An upper bound of 127 gives 128 slots.
    ''' </summary>
    Private mColumnWidthList(127) As Integer

    ''' <summary>
    ''' Five slots, 0 to 4, which InitControl fills with lowercase system paths: drive, two program
    ''' folders, program data and Windows folder.
    ''' </summary>
    Private _listUnSelect(4) As String
    ''' <summary>
    ''' Default value, replaced in InitControl when the ProgramData variable is non-empty.
    ''' </summary>
    Private _pathRI As String = (Path.Combine("C:\ProgramData", "RI")).ToLower
    ''' <summary>
    ''' Overwritten by the timeOut argument of InitControl and passed on again by ReturnToOriginal.
    ''' </summary>
    Private _timeOut As Integer = 5000

    Private _eModeScr As enmScrMode = enmScrMode.Normal
    Private _eModeAct As enmActMode = enmActMode.PC


    ''' <summary>
    ''' Setting Mode applies the layout at once. Only Easy and Normal have a branch.
    ''' </summary>
    Public Property Mode() As enmScrMode
        Get
            Return _eModeScr
        End Get
        Set(ByVal value As enmScrMode)
            _eModeScr = value
            Select Case _eModeScr
                Case enmScrMode.Easy
                    SetEasyMode()
                Case enmScrMode.Normal
                    SetNormalMode()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Unlike the constructor, which only stores the mode, this setter reapplies the layout
    ''' immediately.
    ''' </summary>
    Public Property Act() As enmActMode
        Get
            Return _eModeAct
        End Get
        Set(ByVal value As enmActMode)
            _eModeAct = value
            Select Case _eModeAct
                Case enmActMode.PC
                    SetModePC()
                Case enmActMode.FS
                    SetModeFS()
                Case enmActMode.PCPro
                    SetModePcPro()
                Case enmActMode.FSPro
                    SetModeFsPro()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' For Category, only the direct children of the first three root nodes are read, so the tree
    ''' must have at least three roots. For Folder, every root is searched, and the FS modes pass
    ''' isFS so that standard user folders are listed too.
    ''' </summary>
    Public Function GetBackupItemsForEasy(ByVal eMode As enmKindTreeView) As List(Of String)
        Dim listBackup As New List(Of String)
        Select Case eMode
            Case enmKindTreeView.Category
                SearchCategoryNodeOfChecked(TreeViewCategory.Nodes(0), listBackup)
                SearchCategoryNodeOfChecked(TreeViewCategory.Nodes(1), listBackup)
                SearchCategoryNodeOfChecked(TreeViewCategory.Nodes(2), listBackup)
            Case enmKindTreeView.Folder
                For cntOwn As Integer = 0 To TreeViewFolder.Nodes.Count - 1
                    If _eModeAct = enmActMode.FS Or _eModeAct = enmActMode.FSPro Then
                        SearchNodeOfChecked(TreeViewFolder.Nodes(cntOwn), listBackup, True)
                    Else
                        SearchNodeOfChecked(TreeViewFolder.Nodes(cntOwn), listBackup)
                    End If
                Next
        End Select
        Return listBackup
    End Function

    ''' <summary>
    ''' Reads one level only and stops at the first child titled "&lt;&lt;dummy&gt;&gt;", so
    ''' siblings after it are never read.
    ''' </summary>
    Private Sub SearchCategoryNodeOfChecked(ByVal startNode As TreeNode, ByRef listBackup As List(Of String))
        Dim checkedNode As TreeNode
        For Each checkedNode In startNode.Nodes
            If checkedNode.Text = "<<dummy>>" Then
                Exit For
            End If
            If checkedNode.Checked Then
                listBackup.Add(checkedNode.Text)
            End If
        Next checkedNode
    End Sub
    ''' <summary>
    ''' Walks depth first. A node is listed only when it is checked and its Tag is a clsSetting with
    ''' both IsDoAct and isParent set. Children are visited whether or not their parent is checked,
    ''' but a "&lt;&lt;dummy&gt;&gt;" node ends the loop for all later siblings and their subtrees.
    ''' </summary>
    Private Sub SearchNodeOfChecked(ByVal startNode As TreeNode, ByRef listBackup As List(Of String), Optional ByVal isFS As Boolean = False)
        Dim checkedNode As TreeNode
        Dim cSetting As clsSetting
        For Each checkedNode In startNode.Nodes
            If checkedNode.Text = "<<dummy>>" Then
                Exit For
            End If

            ' CType gives Nothing for an empty Tag and throws for a Tag that is not a clsSetting.
            cSetting = CType(checkedNode.Tag, clsSetting)

            If checkedNode.Checked Then
                If Not cSetting Is Nothing AndAlso cSetting.IsDoAct AndAlso cSetting.isParent Then
                    Select Case cSetting.BackupObject.ToLower
                        Case Environment.GetFolderPath(Environment.SpecialFolder.Desktop).ToLower,
                            Environment.GetFolderPath(Environment.SpecialFolder.Personal).ToLower,
                            Environment.GetFolderPath(Environment.SpecialFolder.MyMusic).ToLower,
                            Environment.GetFolderPath(Environment.SpecialFolder.MyPictures).ToLower,
                             Path.Combine(Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)), "videos").ToLower
                            If isFS Then
                                listBackup.Add(cSetting.BackupObject)
                            End If
                        Case Else
                            ' A secret-folder setting is listed by a label holding its nickname
                            ' instead of its raw path.
                            If cSetting.kindSfs > clsSetting.Sfs.OFF Then
                                listBackup.Add("シークレットフォルダー[" & GetNickNameFromShareName(cSetting.BackupObject) & "]")
                            Else
                                listBackup.Add(cSetting.BackupObject)
                            End If
                    End Select
                End If
            End If

            If checkedNode.Nodes.Count > 0 Then
                '再帰呼び出し
                SearchNodeOfChecked(checkedNode, listBackup, isFS)
            End If
        Next checkedNode
    End Sub

    ''' <summary>
    ''' Designer constructor: paths stay empty and the modes stay Normal and PC.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        TabControlBackupFrom.TabPages(0).Text = KeywordCategory
        TabControlBackupFrom.TabPages(1).Text = KeywordFolder

        ' The split container is adjusted for DPI first, because the trees are then sized from the
        ' tab pages.
        CommonFunc.ReadjustSplitContainerForDpi(SplitContainerMain)
        ReadjustTreeViews()
    End Sub

    ''' <summary>
    ''' Sets the resource manager held in modCommon, which is shared at module level rather than per
    ''' instance.
    ''' </summary>
    Public Sub New(ByVal backupTo As String, ByVal pathTemp As String, ByVal rm As Resources.ResourceManager)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        modCommon._rm = rm

        TabControlBackupFrom.TabPages(0).Text = KeywordCategory
        TabControlBackupFrom.TabPages(1).Text = KeywordFolder

        _backupTo = backupTo
        _pathTemp = pathTemp

        CommonFunc.ReadjustSplitContainerForDpi(SplitContainerMain)
        ReadjustTreeViews()
    End Sub

    ''' <summary>
    ''' Writes the mode fields directly instead of using the Mode and Act setters, so no layout
    ''' change happens until InitControl.
    ''' </summary>
    Public Sub New(ByVal backupTo As String, ByVal isCloud As Boolean, ByVal pathTemp As String, ByVal rm As Resources.ResourceManager,
                   Optional ByVal eActMode As enmActMode = enmActMode.PC, Optional ByVal isEasyMode As Boolean = False)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        modCommon._rm = rm

        TabControlBackupFrom.TabPages(0).Text = KeywordCategory
        TabControlBackupFrom.TabPages(1).Text = KeywordFolder

        _eModeAct = eActMode
        If isEasyMode Then _eModeScr = enmScrMode.Easy

        _backupTo = backupTo
        _isCloud = isCloud

        _pathTemp = pathTemp

        CommonFunc.ReadjustSplitContainerForDpi(SplitContainerMain)
        ReadjustTreeViews()
    End Sub

    ''' <summary>
    ''' Hides the compression, encryption, password, VSS and shell controls. The method group
    ''' shrinks to two thirds of the number in its Tag, which must be numeric: Tag 150 gives height
    ''' 100. The groups below are then stacked again with 4-pixel gaps.
    ''' </summary>
    Private Sub SetModePC()
        lblHead.Visible = True
        lblHead.Text = "バックアップ元"

        chbCompress.Enabled = False
        chbCompress.Visible = False
        chbEncryption.Enabled = False
        chbEncryption.Visible = False
        btnPassword.Enabled = False
        btnPassword.Visible = False
        chbVSS.Enabled = False
        chbVSS.Visible = False

        grpBoxShell.Visible = False
        grpBoxShell.Enabled = False

        grpBoxBackupMethod.Height = CInt(CInt(grpBoxBackupMethod.Tag) / 3 * 2)
        grpBoxSaveDel.Top = grpBoxBackupMethod.Top + grpBoxBackupMethod.Height + 4
        PanelBase.Top = grpBoxSaveDel.Top + grpBoxSaveDel.Height + 4
    End Sub

    Private Sub SetModePcPro()
        lblHead.Visible = True
        lblHead.Text = "バックアップ元"

        chbCompress.Enabled = False
        chbCompress.Visible = False
        chbEncryption.Enabled = False
        chbEncryption.Visible = False
        btnPassword.Enabled = False
        btnPassword.Visible = False
        chbVSS.Enabled = False
        chbVSS.Visible = False

        grpBoxShell.Visible = False
        grpBoxShell.Enabled = False

        ' The VSS checkbox moves to the compression box's position even though it stays hidden
        ' here.
        chbVSS.Top = chbCompress.Top

        grpBoxBackupMethod.Height = CInt(CInt(grpBoxBackupMethod.Tag) / 3 * 2)
        grpBoxSaveDel.Top = grpBoxBackupMethod.Top + grpBoxBackupMethod.Height + 4
        PanelBase.Top = grpBoxSaveDel.Top + grpBoxSaveDel.Height + 4
    End Sub
    ''' <summary>
    ''' The first tab, the category page, is removed only while two tabs remain. A second call, for
    ''' example through ReturnToOriginal, therefore cannot remove the folder tab.
    ''' </summary>
    Private Sub SetModeFS()
        lblHead.Visible = False
        lblHead.Text = ""

        If TabControlBackupFrom.TabPages.Count = 2 Then
            TabControlBackupFrom.TabPages.RemoveAt(0)
        End If

        chbVSS.Enabled = False
        chbVSS.Visible = False

        numUpDownInterval.Visible = False
        lblInterval.Visible = False

    End Sub
    ''' <summary>
    ''' Same layout as FS mode.
    ''' </summary>
    Private Sub SetModeFsPro()
        lblHead.Visible = False
        lblHead.Text = ""

        If TabControlBackupFrom.TabPages.Count = 2 Then
            TabControlBackupFrom.TabPages.RemoveAt(0)
        End If

        chbVSS.Enabled = False
        chbVSS.Visible = False

        numUpDownInterval.Visible = False
        lblInterval.Visible = False

    End Sub

    ''' <summary>
    ''' The folder tree gets only 85% of its page height, leaving room for the folder-selection
    ''' panel placed directly below it. A page 400 high gives a 340-high tree, and the panel's top
    ''' is the tree's top plus 340.
    ''' </summary>
    Private Sub ReadjustTreeViews()
        TreeViewCategory.Width = CInt(GcTabPage1.Width * 0.95)
        TreeViewCategory.Height = CInt(GcTabPage1.Height * 0.95)

        TreeViewFolder.Width = CInt(GcTabPage2.Width * 0.95)
        TreeViewFolder.Height = CInt(GcTabPage2.Height * 0.85)
        PanelSelectFolder.Top = TreeViewFolder.Top + TreeViewFolder.Height
    End Sub
    ''' <summary>
    ''' Collapsing Panel2 gives the whole split container to the tree side.
    ''' </summary>
    Private Sub SetEasyMode()
        PanelSetting.Enabled = False
        PanelSetting.Visible = False
        SplitContainerMain.Panel2Collapsed = True
    End Sub

    Private Sub SetNormalMode()
        PanelSetting.Enabled = True
        PanelSetting.Visible = True
        SplitContainerMain.Panel2Collapsed = False
    End Sub

    ''' <summary>
    ''' Any exception is shown in a message box and turned into a False result instead of being
    ''' rethrown.
    ''' </summary>
    Public Function InitControl(ByVal tMainSetting As clsSettingMain, ByVal tSeparateSetting As clsSeparateSettings, ByVal tSeparateFile As clsSeparateFile, ByVal timeOut As Integer) As Boolean
        Try
            ' The settings panel is filled but hidden, and the message label is shown instead.
            PanelSetting.Dock = DockStyle.Fill
            PanelSetting.Visible = False

            lblMsg.Visible = True

            _timeOut = timeOut

            ' Fixed defaults, each replaced below only when the matching environment value is
            ' non-empty.
            _listUnSelect(0) = "C:".ToLower
            _listUnSelect(1) = "C:\Program Files".ToLower
            _listUnSelect(2) = "C:\Program Files (x86)".ToLower
            _listUnSelect(3) = "C:\ProgramData".ToLower
            _listUnSelect(4) = "C:\Windows".ToLower

            Dim strSystemDrive As String = Environment.GetEnvironmentVariable("SystemDrive").ToLower
            Dim strProgramFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).ToLower
            ' In a 32-bit process ProgramFiles points to the "(x86)" folder, and removing that
            ' suffix gives the native folder. In a 64-bit process both entries end up the same.
            Dim strProgramFilesNative As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).Replace(" (x86)", "").ToLower
            Dim strProgramData As String = Environment.GetEnvironmentVariable("ProgramData").ToLower
            Dim strWindir As String = Environment.GetEnvironmentVariable("SystemRoot").ToLower
            If strSystemDrive <> "" Then _listUnSelect(0) = strSystemDrive
            If strProgramFiles <> "" Then _listUnSelect(1) = strProgramFiles
            If strProgramFilesNative <> "" Then _listUnSelect(2) = strProgramFilesNative
            If strSystemDrive <> "" Then _listUnSelect(3) = strProgramData
            If strWindir <> "" Then _listUnSelect(4) = strWindir
            If strProgramData <> "" Then _pathRI = Path.Combine(strProgramData, "RI").ToLower

            btnRejectFile.ForeColor = Color.White

            ' Two independent CloneCopy results per object: the S-suffixed set is the snapshot
            ' that ReturnToOriginal restores and SetSavePara overwrites, and the other set is the
            ' working state.
            _tMainSettingS = tMainSetting.CloneCopy
            _tSeparateSettingS = tSeparateSetting.CloneCopy
            _tSeparateFileS = tSeparateFile.CloneCopy

            _tMainSetting = tMainSetting.CloneCopy
            _tSeparateSetting = tSeparateSetting.CloneCopy
            _tSeparateFile = tSeparateFile.CloneCopy

            ' Only Easy mode is applied here; Normal relies on the designer layout.
            If _eModeScr = enmScrMode.Easy Then
                SetEasyMode()
            End If

            Select Case _eModeAct
                Case enmActMode.PC
                    SetModePC()
                Case enmActMode.PCPro
                    SetModePcPro()
                Case enmActMode.FS
                    SetModeFS()
                Case enmActMode.FSPro
                    SetModeFsPro()
            End Select
            ' The category tree is built only in the PC modes, because the FS modes remove its
            ' tab.
            If _eModeAct = enmActMode.PC Or _eModeAct = enmActMode.PCPro Then
                ' Built from the tSeparateSetting argument, not from the working clone.
                Call DispTreeNodeForCategory(TreeViewCategory, tSeparateSetting)
                If TreeViewCategory.Nodes.Count > 0 Then
                    TreeViewCategory.ExpandAll()
                    TreeViewCategory.SelectedNode = TreeViewCategory.Nodes(0)
                End If
            End If

            ' Built in every mode. Only the first root is expanded, scrolled into view and
            ' selected.
            Call DispTreeNodeForFreeFolder(TreeViewFolder, tSeparateSetting)
            If TreeViewFolder.Nodes.Count > 0 Then
                TreeViewFolder.Nodes(0).Expand()
                TreeViewFolder.Nodes(0).EnsureVisible()

                TreeViewFolder.SelectedNode = TreeViewFolder.Nodes(0)
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Commits the working state as the new snapshot.
    ''' </summary>
    Public Sub SetSavePara()
        Try
            _tMainSettingS = _tMainSetting.CloneCopy
            _tSeparateSettingS = _tSeparateSetting.CloneCopy
            _tSeparateFileS = _tSeparateFile.CloneCopy

        Catch ex As Exception
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The snapshot is cloned into the working state and then cloned again for InitControl.
    ''' InitControl then takes fresh snapshot copies from those clones and rebuilds the layout and
    ''' trees.
    ''' </summary>
    Public Sub ReturnToOriginal()
        Try
            _tMainSetting = _tMainSettingS.CloneCopy
            _tSeparateSetting = _tSeparateSettingS.CloneCopy
            _tSeparateFile = _tSeparateFileS.CloneCopy

            InitControl(_tMainSetting.CloneCopy, _tSeparateSetting.CloneCopy, _tSeparateFile.CloneCopy, _timeOut)

        Catch ex As Exception
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' In the PC modes, returns True as soon as any category child is checked. Otherwise only
    ''' folder roots 0 to 2 are tested through CheckNodeChecked, and root 0 is always read, so the
    ''' folder tree must have at least one root.
    ''' </summary>
    Public Function CheckCountOfBackup() As Boolean

        Dim cntTab As Integer
        Dim node As TreeNode
        Dim c2 As Boolean
        Dim c3 As Boolean
        Try
            If _eModeAct = enmActMode.PC Or _eModeAct = enmActMode.PCPro Then
                For cntTab = 0 To TreeViewCategory.Nodes.Count - 1
                    For Each node In TreeViewCategory.Nodes(cntTab).Nodes
                        If node.Checked Then
                            '1つでも選択されていれば、OKとする
                            Return True
                        End If
                    Next
                Next
            End If

            c2 = CheckNodeChecked(TreeViewFolder.Nodes(0))

            ' c3 stays False when root 1 is absent, so the result then rests on root 0 alone.
            c3 = False
            If TreeViewFolder.Nodes.Count > 1 Then
                c3 = CheckNodeChecked(TreeViewFolder.Nodes(1))
            End If
            If c2 Or c3 Then
                Return True
            End If

            ' c3 is reused for root 2. This test matters only when roots 0 and 1 both returned
            ' False.
            If TreeViewFolder.Nodes.Count > 2 Then
                c3 = CheckNodeChecked(TreeViewFolder.Nodes(2))
            End If
            If c2 Or c3 Then
                Return True
            End If

            Return False
        Catch ex As Exception
            ' Errors are reported in a message box and count as nothing selected.
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
