''' <summary>
''' Holds the shared resource manager, the fixed display tables and two lookups. Each MailerBrowser
''' entry is a "key::display name::exe::kind" string; GetMailerBrowerKey scans them by display name
''' and returns the key and its position. ExistsRegKey checks a program's App Paths entry under
''' HKLM, confirms that the file it names exists, and hands back that file's associated icon.
''' </summary>
Module modCommon

  ''' <summary>
  ''' Starts as Nothing, so assign it before any string lookup.
  ''' </summary>
  Public _rm As Resources.ResourceManager = Nothing

  ''' <summary>
  ''' ライブラリの表示名 (clsSeparateSettings.tSetting(0)～(4) の順)
  ''' </summary>
  Public ReadOnly BackupKind() As String = {"デスクトップ", "ドキュメント", "ミュージック", "ピクチャ", "ビデオ"}

  ''' <summary>
  ''' メールとブラウザ「キー::表示名::実行ファイル::0(メール)/1(ブラウザ)」。キーは設定の BackupKind を文字列にしたもの
  ''' </summary>
  Public ReadOnly MailerBrowser() As String = {
      CommonVB.CommonFunc.enmBackupKind.Outlook_Express.ToString & "::Outlook Express::msimn.exe::0",
      CommonVB.CommonFunc.enmBackupKind.Outlook.ToString & "::Outlook::OUTLOOK.EXE::0",
      CommonVB.CommonFunc.enmBackupKind.Thunderbird.ToString & "::Thunderbird::thunderbird.exe::0",
      CommonVB.CommonFunc.enmBackupKind.WindowsMail.ToString & "::Windows Mail::WinMail.exe::0",
      CommonVB.CommonFunc.enmBackupKind.WindowsLiveMail.ToString & "::Windows Live Mail::wlmail.exe::0",
      CommonVB.CommonFunc.enmBackupKind.Becky.ToString & "::Becky!::B2.exe::0",
      CommonVB.CommonFunc.enmBackupKind.InternetExplore.ToString & "::Internet Explorer::IEXPLORE.EXE::1",
      CommonVB.CommonFunc.enmBackupKind.Firefox.ToString & "::Firefox::firefox.exe::1",
      CommonVB.CommonFunc.enmBackupKind.GoogleChrome.ToString & "::Chrome::chrome.exe::1",
      CommonVB.CommonFunc.enmBackupKind.MicrosoftEdge.ToString & "::Microsoft Edge::msedge.exe::1"}

  ''' <summary>
  ''' MailerBrowser の表示名からキーを返す (index にはその番号)。なければ ""
  ''' </summary>
  Public Function GetMailerBrowerKey(ByVal name As String, ByRef index As Integer) As String
    ' index is ByRef and also the loop variable, so on a match the caller receives that entry's
    ' position.
    For index = 0 To MailerBrowser.Length - 1
      ' Field 1 is the display name and field 0 the key, matched case-sensitively; "Chrome"
      ' returns the GoogleChrome key text with index 8.
      If Split(MailerBrowser(index), "::")(1) = name Then Return Split(MailerBrowser(index), "::")(0)
    Next
    ' A finished loop leaves index at Length, so it is reset to -1 to mark no match.
    index = -1
    Return ""
  End Function

  ''' <summary>
  ''' プログラムがインストールされているか (レジストリの App Paths にあり、そのファイルがある)。あればアイコンを返す
  ''' </summary>
  Public Function ExistsRegKey(ByVal exeName As String, ByRef icon As Drawing.Icon) As Boolean
    ' A Nothing key means the program has no App Paths entry; Using disposes the key on every
    ' return.
    Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\" & exeName)
      If key Is Nothing Then Return False
      ' The key's default value is the path; a missing one becomes "", and surrounding quotes are
      ' stripped.
      Dim exePath As String = CStr(key.GetValue("", "")).Trim(""""c)
      If Not IO.File.Exists(exePath) Then Return False
      ' icon is set only on success; on False the caller's value stays as it was.
      icon = Drawing.Icon.ExtractAssociatedIcon(exePath)
      Return True
    End Using
  End Function
End Module
