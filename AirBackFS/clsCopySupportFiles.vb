' Gathers support material into an existing temporary folder. It reads the log and settings folder
' paths from the Folder section of an INI file and copies that INI file into the folder. It then
' copies the settings tree into a cfg subfolder and the log tree into a log subfolder.
' CopySupportFiles checks the inputs and reads the paths, CopyZipBase lays out the target, and
' CopyDirectory copies recursively. Failures come back as False plus a message passed by
' reference, which CopySupportFiles shows in a message box.
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports CommonVB
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports AirBackSupport

Public Class clsCopySupportFiles
    Implements InterfaceSupportFileCollector

#Region "セクション"
    Private Const SEC_FOLDER As String = "Folder"
#End Region

#Region "キー"
    ''' <summary>
    ''' Set names the settings folder copied under cfg, and Log names the log folder copied under
    ''' log; both must be non-empty for any copying to start.
    ''' </summary>
    Private Const KEY_CFG As String = "Set"
    Private Const KEY_LOG As String = "Log"
#End Region

#Region "プロトタイプ宣言"
    'API関数を宣言（読み出し用）
    <DllImport("KERNEL32.DLL", CharSet:=CharSet.Auto)>
    Private Shared Function GetPrivateProfileString _
     (ByVal lpAppName As String, _
      ByVal lpKeyName As String, _
      ByVal lpDefault As String, _
      ByVal lpReturnedString As StringBuilder, _
      ByVal nSize As Integer, _
      ByVal IniFilename As String) As Integer
    End Function
#End Region
    ''' <summary>
    ''' サポートファイル取得（ログ情報，設定ファイルなど）
    ''' </summary>
    ''' <param name="dstDir">一時フォルダ</param>
    ''' <param name="iniFile"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CopySupportFiles(ByVal dstDir As String, ByVal iniFile As String, ByVal dtFrom As DateTime, ByVal dtTo As DateTime) As Boolean Implements AirBackSupport.InterfaceSupportFileCollector.CopySupportFiles

        Try
            ' A missing destination or INI file returns False without a message box, even though
            ' CopyZipBase could create the folder.
            If Not System.IO.Directory.Exists(dstDir) Then
                '一時フォルダ存在しない
                Return False
            End If
            If Not System.IO.File.Exists(iniFile) Then
                'ini存在しない
                Return False
            End If

            Dim logFolder As String = ""
            Dim cfgFolder As String = ""

            logFolder = ReadStringFromIni(iniFile, SEC_FOLDER, KEY_LOG, "")

            ' The default is empty, so an absent or blank key gives length zero and stops the
            ' collection.
            If logFolder.Length = 0 Then
                Return False
            End If
            cfgFolder = ReadStringFromIni(iniFile, SEC_FOLDER, KEY_CFG, "")

            If cfgFolder.Length = 0 Then
                Return False
            End If
            Dim msg As String = ""
            ' On failure msg carries the text set further down, and it is shown as both the body
            ' and part of the caption.
            If Not CopyZipBase(dstDir, iniFile, logFolder, cfgFolder, msg) Then
                MessageBox.Show(msg, "エラー:" & msg, _
                                MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Any exception, including one from the INI read, is rethrown as a plain Exception
            ' prefixed with this method's name.
            Throw New Exception(MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    Private Function CopyZipBase(ByVal tempZipFolder As String, ByVal iniFile As String, ByVal logFolder As String, ByVal cfgFolder As String, Optional ByRef msg As String = "") As Boolean
        Try

            If Not System.IO.Directory.Exists(tempZipFolder) Then
                'なかったら作成
                System.IO.Directory.CreateDirectory(tempZipFolder)
            End If
            ' Copying without overwrite throws if the temporary folder already has a file of that
            ' name; the Catch below then returns False with that text in msg.
            If File.Exists(iniFile) Then
                File.Copy(iniFile, Path.Combine(tempZipFolder, System.IO.Path.GetFileName(iniFile)))
            End If

            ' A missing settings folder is skipped without error, and so is a missing log folder
            ' below.
            If System.IO.Directory.Exists(cfgFolder) Then
                '   世代情報設定
                If Not Directory.Exists(tempZipFolder & "\cfg") Then
                    Directory.CreateDirectory(tempZipFolder & "\cfg")
                End If
                '   cfgフォルダに
                If Not CopyDirectory(cfgFolder, tempZipFolder & "\cfg", msg) Then
                    ' msg already holds the exception text, so this note is appended directly
                    ' after it: an inner message "X" becomes "X設定ファイルのコピーに失敗しました。".
                    msg = msg & "設定ファイルのコピーに失敗しました。"
                    Return False
                End If

            End If
            ' A log path equal to or inside an existing cfg folder (ignoring case) was already copied
            ' under cfg and is not copied again. For example, cfg "C:\AB" and log "C:\AB\log" stop here.
            If System.IO.Directory.Exists(cfgFolder) AndAlso _
               (logFolder.ToLower = cfgFolder.ToLower OrElse _
                logFolder.ToLower.StartsWith(cfgFolder.ToLower.TrimEnd(System.IO.Path.DirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar)) Then
                Return True
            End If
            If System.IO.Directory.Exists(logFolder) Then

                If Not System.IO.Directory.Exists(tempZipFolder & "\log") Then
                    System.IO.Directory.CreateDirectory(tempZipFolder & "\log")
                End If
                If Not CopyDirectory(logFolder, tempZipFolder & "\log", msg) Then
                    msg = msg & "ログのコピーに失敗しました。"
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            msg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the files of sourceDirName, overwriting same-named ones, then recurses into each
    ''' subfolder except those named installer at any depth. The first exception at any level sets
    ''' msg and returns False through every caller, leaving a partial copy.
    ''' </summary>
    Private Function CopyDirectory(ByVal sourceDirName As String, _
                               ByVal destDirName As String, _
                               Optional ByRef msg As String = "") As Boolean

        Try
            If Not System.IO.Directory.Exists(destDirName) Then
                System.IO.Directory.CreateDirectory(destDirName)
                ' Source attributes are applied only to a newly created destination; an existing
                ' one keeps its own.
                System.IO.File.SetAttributes(destDirName, _
                    System.IO.File.GetAttributes(sourceDirName))
            End If

            ' The trailing separator lets names be joined by plain concatenation below; an empty
            ' destDirName makes this index throw, which is caught as a failure.
            If destDirName(destDirName.Length - 1) <> System.IO.Path.DirectorySeparatorChar Then
                destDirName = destDirName & System.IO.Path.DirectorySeparatorChar
            End If

            'ディレクトリ内のファイルのコピー
            Dim files As String()
            files = System.IO.Directory.GetFiles(sourceDirName)

            Dim file As String
            For Each file In files
                System.IO.File.Copy(file, destDirName & _
                    System.IO.Path.GetFileName(file), True)
            Next file


            'ディレクトリ内のディレクトリに関して、再帰的に処理を行う
            Dim folders As String() = System.IO.Directory.GetDirectories(sourceDirName)

            Dim folder As String
            For Each folder In folders
                ''ただし、「installer」フォルダは除く
                If System.IO.Path.GetFileName(folder).ToLower = "installer" Then
                Else
                    'フォルダの場合は、再帰的にコピーを実施
                    If Not Me.CopyDirectory(folder, _
                     destDirName & System.IO.Path.GetFileName(folder), msg) Then
                        Return False
                    End If
                End If
            Next folder
            Return True

        Catch ex As Exception
            msg = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' ファイル読み出し
    ''' </summary>
    ''' <param name="IniFile">INIファイル名</param>
    ''' <param name="SectionName">セクション</param>
    ''' <param name="KeyName">キー</param>
    ''' <param name="DefaultVal">デフォルト設定</param>
    ''' <returns>読み出し値</returns>
    ''' <remarks></remarks>
    Private Function ReadStringFromIni(ByVal IniFile As String, _
                    ByVal SectionName As String, _
                    ByVal KeyName As String, _
                    Optional ByVal DefaultVal As String = "") As String
        Dim retSize As Integer = 0
        Dim MaxCharSize As Integer = 0
        ' The API writes at most nSize characters including the terminating null, so values longer
        ' than 1023 characters come back cut short.
        Dim buffer As New StringBuilder("", 1024)
        Try
            ' A missing file returns DefaultVal without calling the API; for an absent section or
            ' key the API copies DefaultVal into the buffer.
            If Not File.Exists(IniFile) Then
                Return DefaultVal
            End If

            'ここでBuffer Stringをバッファサイズに合わせてInit
            MaxCharSize = buffer.Capacity

            retSize = GetPrivateProfileString(SectionName, _
             KeyName, _
             DefaultVal, _
             buffer, _
             MaxCharSize, _
             IniFile)
            Return buffer.ToString '読み出し文字を返す
        Catch ex As Exception
            Throw New ApplicationException(MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

End Class
