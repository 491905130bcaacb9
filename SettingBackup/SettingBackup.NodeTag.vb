' Helpers for the backup-settings tree view. Each TreeNode carries a typNodeTag in its Tag, and
' the functions turn node paths and setting paths into one common form so they can be compared.
' GetRealPath maps a node FullPath such as "ローカルディスク<C:>\data" or "共有<docs>\a" to "C:\data" or
' "<docs>\a". GetRootPath maps a setting path to the matching root "C:" or "<docs>".
' ExpandBackupNode uses both to open the branches leading to each Include setting, while
' GetBackupKind and CheckInclude classify a path against _tSeparateSettingsBk.tSetting. Most
' methods log exceptions through _accessLog and rethrow them as ApplicationException prefixed with
' the method name.
Option Explicit On
Option Strict On

Imports System.IO
Imports ReadWriteSettingFiles
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports CommonVB
Imports CommonVB.CommonFunc
Imports AccessLog

Partial Public Class SettingBackup
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Value stored in each TreeNode.Tag. Because it is a structure, CType(node.Tag, typNodeTag)
    ''' yields a copy, so changing its fields leaves the tag unchanged until the copy is assigned
    ''' back.
    ''' </summary>
    Private Structure typNodeTag
        Dim path As String
        Dim BackupKind As CommonVB.CommonFunc.enmBackupKindFolder
        Dim index As Integer
        Dim isTopSet As Boolean
        Dim shareName As String
        Dim Act As ReadWriteSettingFiles.ReadWriteSettingFiles.enmActMode

        ''' <summary>
        ''' Sets every field at once. The defaults mean index -1, not a top node, no backup kind, no
        ''' share name and Include mode.
        ''' </summary>
        Public Sub Initialize(strPath As String, _
                              Optional nIndex As Integer = -1, _
                              Optional isParent As Boolean = False, _
                              Optional eBackupKindFolder As CommonVB.CommonFunc.enmBackupKindFolder = enmBackupKindFolder.[Nothing], _
                              Optional sharePoint As String = "", _
                              Optional doAct As ReadWriteSettingFiles.ReadWriteSettingFiles.enmActMode = ReadWriteSettingFiles.ReadWriteSettingFiles.enmActMode.Include)
            path = strPath
            BackupKind = eBackupKindFolder
            index = nIndex
            isTopSet = isParent
            shareName = sharePoint
            Act = doAct
        End Sub
    End Structure


    ''' <summary>
    ''' Returns the BackupKindFolder of the first Mirror setting whose BackupObject equals the path,
    ''' ignoring case. Include and Exclude settings are never matched here, and a blank path or no
    ''' match gives enmBackupKindFolder.Nothing.
    ''' </summary>
    Private Function GetBackupKind(checkPath As String,
                          shareName As String) As enmBackupKindFolder
        Try
            If checkPath.Trim = "" Then
                Return enmBackupKindFolder.[Nothing]
            End If

            ' A UNC path on this machine is rewritten to the share form the settings use. With
            ' share "docs" on machine PC1, "\\PC1\docs\a" becomes "\a" and then "<docs>\a". A path
            ' shorter than two characters makes Substring throw, which the Catch logs.
            If checkPath.Substring(0, 2) = "\\" Then
                checkPath = checkPath.Replace("\\" & Environment.MachineName & "\" & shareName, "")
                checkPath = "<" & shareName & ">" & checkPath
            End If
            For i As Integer = 0 To _tSeparateSettingsBk.tSetting.Count - 1
                If _tSeparateSettingsBk.tSetting(i).DoAct = enmActMode.Mirror Then
                    If _tSeparateSettingsBk.tSetting(i).BackupObject.ToLower = checkPath.ToLower Then
                        Return _tSeparateSettingsBk.tSetting(i).BackupKindFolder
                    End If
                End If
            Next
            Return enmBackupKindFolder.[Nothing]
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Exception, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Error, _
                                                                Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Scans every setting except the one at indexCheck for a BackupObject that occurs anywhere in
    ''' the converted path, ignoring case. The first such setting decides: Include or Exclude
    ''' returns isJudgeNodeReject, and any other mode returns True. With no hit the result is True,
    ''' so a path inside an Include setting's folder gives False unless isJudgeNodeReject is set.
    ''' </summary>
    Private Function CheckInclude(checkPath As String,
                                 indexCheck As Integer,
                       Optional shareName As String = "",
                       Optional isJudgeNodeReject As Boolean = False) As Boolean

        Dim posIndex As Integer
        Try
            checkPath = ConvertShareName(checkPath, shareName)
            For i As Integer = 0 To _tSeparateSettingsBk.tSetting.Count - 1

                If i <> indexCheck Then
                    posIndex = checkPath.ToLower.IndexOf(_tSeparateSettingsBk.tSetting(i).BackupObject.ToLower)

                    If posIndex >= 0 Then
                        If _tSeparateSettingsBk.tSetting(i).DoAct = enmActMode.Include Or _tSeparateSettingsBk.tSetting(i).DoAct = enmActMode.Exclude Then
                            If isJudgeNodeReject Then
                                Return True
                            Else
                                Return False
                            End If
                        Else
                            Return True
                        End If
                    End If

                End If
            Next
            Return True
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Exception, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Error, _
                                            Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message)
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Sets Checked on every descendant of nodeTop, depth first. The node whose tag path equals
    ''' nodeReject's, ignoring case, is left unchanged together with its whole subtree, because
    ''' Continue For also skips the recursive call.
    ''' </summary>
    Private Sub CheckNodesAll(isCheck As Boolean, nodeTop As TreeNode, Optional nodeReject As TreeNode = Nothing)
        Try
            Dim nodeTag As New typNodeTag
            Dim nodeTagReject As New typNodeTag
            For Each node As TreeNode In nodeTop.Nodes
                nodeTag = CType(node.Tag, typNodeTag)
                If nodeReject IsNot Nothing Then
                    nodeTagReject = CType(nodeReject.Tag, typNodeTag)
                End If
                If nodeReject IsNot Nothing AndAlso nodeTag.path.ToLower = nodeTagReject.path.ToLower Then

                    Continue For
                End If
                ' Assigning Checked raises the TreeView's BeforeCheck and AfterCheck events for
                ' each node changed.
                node.Checked = isCheck

                If node.Nodes.Count > 0 Then

                    CheckNodesAll(isCheck, node, nodeReject)
                End If
            Next
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Exception, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Error, _
                                           Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message)
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' For each Include setting, finds the top-level node with the same root and expands it. For
    ''' example, "C:\data\" and node text "ローカルディスク&lt;C:&gt;" both give "C:". It then walks down
    ''' toward the setting's path. Settings in other modes are ignored. If a matching top node does
    ''' not lead to the path, the loop goes on to the next top node.
    ''' </summary>
    Private Sub ExpandBackupNode(ByRef trvTmp As TreeView, tSeparateSettings As typSeparateSettings)
        Try
            Dim searchPath As String
            Dim rootPath As String
            For Each item As typSetting In tSeparateSettings.tSetting
                If item.DoAct <> enmActMode.Include Then
                    Continue For
                End If
                searchPath = item.BackupObject
                rootPath = GetRootPath(searchPath)

                For Each node As TreeNode In trvTmp.Nodes
                    Dim rootPathTop As String = GetRealPath(node.FullPath)
                    If rootPath = rootPathTop Then
                        If node.IsExpanded = False Then
                            node.Expand()
                            node.EnsureVisible()
                        End If

                        ' Exit For leaves only the node loop, so the outer loop continues with the
                        ' next setting.
                        If SearchNodeOfBackupObject(node, searchPath) = True Then
                            Exit For
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Exception, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Error, _
                                    Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message)
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the branch whose real path plus "\" is a prefix of searchPath, expanding each node
    ''' on the way. Returns True when a node's path plus "\" equals searchPath exactly, and the
    ''' comparison is case-sensitive. For "C:\Users\me\", node "C:\Users" is a prefix and is
    ''' expanded, then its child "C:\Users\me" matches.
    ''' </summary>
    Private Function SearchNodeOfBackupObject(startNode As TreeNode, searchPath As String) As Boolean
        Try

            Dim pos As Integer

            For Each node As TreeNode In startNode.Nodes
                pos = searchPath.IndexOf(GetRealPath(node.FullPath) & "\")
                If pos >= 0 Then
                    If pos = 0 Then
                        If searchPath = GetRealPath(node.FullPath) & "\" Then
                            Return True
                        End If
                        node.Expand()
                        node.EnsureVisible()
                        If SearchNodeOfBackupObject(node, searchPath) = True Then
                            Return True

                        End If

                    Else
                        ' A hit that is not at the start means the node path only appears inside
                        ' searchPath, so it is not on the branch.
                        Continue For
                    End If
                End If
            Next
            Return False

        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Exception, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Error, _
                                  Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message)
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Gives the root key compared with a top node's real path in ExpandBackupNode. A drive path
    ''' such as "C:\data" yields "C:" (GetPathRoot returns "C:\" and ":\" is cut to ":"), and a
    ''' bracketed path yields "&lt;docs&gt;". Any exception yields an empty string.
    ''' </summary>
    Private Function GetRootPath(pathSrc As String) As String
        Try
            ' InStr is 1-based, so posOpen is also the 0-based index of the character after "<".
            ' For "<docs>\a", InStr gives 1 and 6, and Substring(1, 4) returns "docs".
            Dim posOpen As Integer = InStr(pathSrc, "<")
            Dim posClose As Integer = InStr(pathSrc, ">")
            If posOpen = 0 Or posClose = 0 Then
                Return Path.GetPathRoot(pathSrc).Replace(":\", ":")
            Else
                Return "<" & pathSrc.Substring(posOpen, posClose - posOpen - 1) & ">"
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Lists fixed and removable drives in a dictionary whose key and value are both the drive name
    ''' without its backslash, so "C:\" becomes "C:". Network, optical and other drive types are
    ''' left out.
    ''' </summary>
    Private Function GetLocalResources() As Dictionary(Of String, String)
        Try

            Dim buf As String
            Dim di As System.IO.DriveInfo
            Dim dr As Dictionary(Of String, String) = New Dictionary(Of String, String)
            Dim sDriveName As String = ""
            For Each di In DriveInfo.GetDrives()
                If (di.DriveType = DriveType.Fixed) Or
                                          (di.DriveType = DriveType.Removable) Then
                    buf = di.Name
                    sDriveName = buf.Replace("\", "")
                    dr.Add(sDriveName, sDriveName)
                End If
            Next

            Return dr
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Exception, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.Error, _
                                                   Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message)
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Converts a node FullPath into the settings' path form. "共有&lt;docs&gt;\a" becomes
    ''' "&lt;docs&gt;\a", and "ローカルディスク&lt;C:&gt;\data" becomes "C:&gt;\data" and then "C:\data"
    ''' once every "&gt;" is removed. A path with neither prefix, or an exception, gives an empty
    ''' string.
    ''' </summary>
    Private Function GetRealPath(pathSrc As String) As String
        Try
            Dim real_path As String = ""
            If pathSrc.IndexOf("共有<") >= 0 Then
                real_path = Replace(pathSrc, "共有<", "<")
            End If
            If pathSrc.IndexOf("ローカルディスク<") >= 0 Then
                real_path = Replace(pathSrc, "ローカルディスク<", "")
                real_path = Replace(real_path, ">", "")
            End If
            Return real_path
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
