Imports System.Text
Imports Microsoft.Win32
Imports CommonVB

''' <summary>
''' ライセンス認証クラス
''' ライセンスキー・アクティベーションキー・インストール日をレジストリで管理し、
''' ライセンスAPI（modActivation の API 名とキー）を clsWebAPI で呼び出す。
''' </summary>
Public Class clsActivation

    ''' <summary>
    ''' The numeric value of this enum is sent to the server as the Edition field in MakeSendTable
    ''' (ForPC 0 through PlusServer 4), so reordering members changes what the server receives; the
    ''' three old names are aliases with ForFS's value 1 and behave exactly like it in
    ''' GetProductName and GetInformationFolder.
    ''' </summary>
    Public Enum enmAirBack
        ForPC
        ForFS
        ForMSSQL
        Personal
        PlusServer
        ' 008 の旧い呼び名
        FileBackup = ForFS
        AirBackFolderBase = ForFS
        AirBack3Server = ForFS
    End Enum

    ''' <summary>
    ''' Result of EntryUserinfomation: NG when the server answered but not with OK, NETWORK_TROUBLE
    ''' when CallApi flagged isNetTrouble, EXCEPTION when the call threw.
    ''' </summary>
    Public Enum EntryResultStatus
        ENTRY_OK
        ENTRY_NG
        ENTRY_NETWORK_TROUBLE
        ENTRY_EXCEPTION
    End Enum

    Public Event KickUpdateProcess(ByVal fileMsi As String)

    ''' <summary>api/support/ へ送る問い合わせ内容と種別</summary>
    Public inquiryContent As String = ""
    ''' <summary>
    ''' Callers set both fields before SendCompressData, which copies them into the support section
    ''' of the request; nothing resets them, so a second call resends the same inquiry unless they
    ''' are changed.
    ''' </summary>
    Public inquiryKind As String = ""

    ' ライセンス情報の保存先（008 frmStartup.GetLicensekey と同じキー）
    Private Const REG_LICENSE As String = "Software\RI\RX77C-111"
    ''' <summary>
    ''' These value names all live under REG_LICENSE in HKLM; License holds the four key parts
    ''' joined by "-", and the two dates are stored as yyyy/MM/dd text.
    ''' </summary>
    Private Const REG_VAL_LICENSE As String = "License"
    Private Const REG_VAL_ACTKEY As String = "ActivationKey"
    Private Const REG_VAL_INSTALL As String = "InstallDate"
    Private Const REG_VAL_EXPIRE As String = "ExpirationDate"
    ' β版・RC版の有効期限
    Private ReadOnly LIMIT_BETA As Date = New Date(2011, 9, 30)

    Private _isDebug As Boolean
    Private _eAirBack As enmAirBack
    Private _kindVersion As userControlSupport.enmVersion
    Private _apiUrl As String
    Private _fingerPrint As String
    Private _version As String
    Private _versionMSSQL As String
    ''' <summary>
    ''' Every server call in this class goes through this one instance, created in the constructor
    ''' with the API base URL and the debug flag.
    ''' </summary>
    Private _web As clsWebAPI

    ''' <summary>
    ''' Each argument is the first byte of the ASCII form of one key part, as prepared by
    ''' GetSupportID; a result of 0 is treated as no ID.
    ''' </summary>
    Private Declare Function GetIDFromLicenseKey Lib "AirBackCommons.dll" ( _
        ByRef lk1 As Byte, ByRef lk2 As Byte, ByRef lk3 As Byte, ByRef lk4 As Byte) As UInteger
    ''' <summary>
    ''' Writes the password as ASCII bytes into a buffer starting at password; GetOneDayPassword
    ''' passes the first element of an 11-byte array.
    ''' </summary>
    Private Declare Function GetTodaysPassword Lib "AirBackCommons.dll" ( _
        ByVal ID As UInteger, ByRef password As Byte) As Boolean

    Public Sub New(ByVal isDebug As Boolean, ByVal eAirBack As enmAirBack, ByVal kindVersion As userControlSupport.enmVersion, _
                   ByVal apiUrl As String, ByVal cloudPlusUrl As String, ByVal fingerPrint As String, _
                   ByVal version As String, ByVal versionMSSQL As String, ByVal versionOp As String)
        ' MakeSendTable and CallApi read these on every request, so a changed version or
        ' fingerprint needs a new instance.
        _isDebug = isDebug
        _eAirBack = eAirBack
        _kindVersion = kindVersion
        _apiUrl = apiUrl
        _fingerPrint = fingerPrint
        _version = version
        _versionMSSQL = versionMSSQL
        _web = New clsWebAPI(apiUrl, isDebug)
    End Sub

#Region "レジストリ"
    Public Function GetLicensekey(ByVal eAirBack As enmAirBack, ByRef k1 As String, ByRef k2 As String, ByRef k3 As String, ByRef k4 As String) As Boolean
        Try
            ' A missing key or value reads as "", and "".Split gives one element, so the length
            ' check returns False; parts beyond four are ignored, and on False the ByRef outputs
            ' keep their incoming values.
            Dim keys() As String = ReadLicenseValue(REG_VAL_LICENSE).Split("-"c)
            If keys.Length < 4 Then Return False
            k1 = keys(0)
            k2 = keys(1)
            k3 = keys(2)
            k4 = keys(3)
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return False
        End Try
    End Function

    Public Function SetLicenseKeyToRegistry(ByVal k1 As String, ByVal k2 As String, ByVal k3 As String, ByVal k4 As String) As Boolean
        ' Joined with "-" so GetLicensekey can split the parts back; a part that itself contains
        ' "-" would shift the parts read back.
        Return WriteLicenseValue(REG_VAL_LICENSE, k1 & "-" & k2 & "-" & k3 & "-" & k4)
    End Function

    Public Function SetActivationKeyToRegistry(ByVal aKey As String) As Boolean
        Return WriteLicenseValue(REG_VAL_ACTKEY, aKey)
    End Function

    ''' <summary>
    ''' 初回ウィザード情報：インストール日と試用期限（days 日後）を初回だけ書き、regSpec（"キー 値名 データ"）を書き込む
    ''' </summary>
    Public Function SetFirstWizardInfoToRegistry(ByVal days As Integer, ByVal regSpec As String) As Boolean
        Try
            ' 再実行で試用期間が延びないよう、既にあるインストール日は書き換えない
            If ReadLicenseValue(REG_VAL_INSTALL) = "" Then
                ' Both dates are written only together on the first run, so the expiry is install
                ' day plus days: with days = 30 the expiry is 30 days after installation, which
                ' GetOnlyTrialLimit reads for REGULAR builds. The two write results are not
                ' checked; the return value reflects regSpec only.
                WriteLicenseValue(REG_VAL_INSTALL, Today.ToString("yyyy/MM/dd"))
                WriteLicenseValue(REG_VAL_EXPIRE, Today.AddDays(days).ToString("yyyy/MM/dd"))
            End If
            Return SetHKLMValueToRegistry(regSpec)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' para は "キー 値名 データ"（値名 default は既定値）
    ''' </summary>
    Public Function SetHKLMValueToRegistry(ByVal para As String) As Boolean
        Try
            ' Split into at most three parts, so the data may contain spaces but the key path and
            ' value name may not: "Software\X Path C:\a b" gives key Software\X, value Path and
            ' data "C:\a b". Fewer than three parts returns False without touching the registry.
            Dim p() As String = para.Split(New Char() {" "c}, 3)
            If p.Length < 3 Then Return False
            Using rk As RegistryKey = Registry.LocalMachine.CreateSubKey(p(0))
                ' A value name of "default" in any case becomes "", the key's default value; \"
                ' sequences in the data become plain quotes, and CreateSubKey opens the key or
                ' creates it.
                rk.SetValue(If(p(1).ToLower = "default", "", p(1)), p(2).Replace("\""", """"))
            End Using
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return False
        End Try
    End Function

    Private Function ReadLicenseValue(ByVal name As String) As String
        ' A missing key yields "" instead of an exception; other errors propagate to the caller's
        ' Try.
        Using rk As RegistryKey = Registry.LocalMachine.OpenSubKey(REG_LICENSE, False)
            If rk Is Nothing Then Return ""
            Return CStr(rk.GetValue(name, ""))
        End Using
    End Function

    Private Function WriteLicenseValue(ByVal name As String, ByVal value As String) As Boolean
        Try
            Using rk As RegistryKey = Registry.LocalMachine.CreateSubKey(REG_LICENSE)
                rk.SetValue(name, value)
            End Using
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return False
        End Try
    End Function
#End Region

#Region "ライセンス確認（ローカル）"
    ''' <summary>
    ''' レジストリのライセンスキーとアクティベーションキーから認証状態を返す。False は状態が読めない時だけ
    ''' </summary>
    Public Function CheckOnlyActivation(ByVal eAirBack As enmAirBack, ByRef eRegistedLicence As userControlSupport.enmRegistedLicence, _
                                        ByRef isRegistered As Boolean, ByRef Lkey() As String, ByRef msg As String) As Boolean
        Try
            ' Outputs are reset first so every exit leaves a defined state; True with NO and a
            ' message means the state was read and the product is not activated, and False is
            ' reserved for exceptions.
            eRegistedLicence = userControlSupport.enmRegistedLicence.NO
            isRegistered = False
            Dim k(3) As String
            If Not GetLicensekey(eAirBack, k(0), k(1), k(2), k(3)) Then
                msg = "ライセンスキーが登録されていません。"
                Return True
            End If
            isRegistered = True
            ' Lkey is filled only once a license key exists; GetOneDayPassword reads it only after
            ' this method returned True with YES.
            Lkey = k
            ' eRegistedLicence becomes YES only when CompareAKey accepts the stored activation key
            ' for these parts.
            If CompareAKey(k, ReadLicenseValue(REG_VAL_ACTKEY)) Then
                eRegistedLicence = userControlSupport.enmRegistedLicence.YES
            Else
                msg = "アクティベーションされていません。"
            End If
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            msg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' アクティベーションキーをライセンスキーと指紋から再作成して照合する。
    ''' 再作成の手順はライセンス発行元（AirBackCommons.dll）のもので、このPCには無いため一致するキーは無い
    ''' </summary>
    Public Function CompareAKey(ByVal Lkey() As String, ByVal aKey As String) As Boolean
        ' Each call writes a log line, so every CheckOnlyActivation on a registered key leaves one
        ' entry.
        WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ": アクティベーションキー照合不可")
        Return False
    End Function

    ''' <summary>
    ''' 試用期限：β版・RC版は固定日、製品版はインストール時に書いた期限まで。期限が無ければ期限切れ
    ''' </summary>
    Public Function GetOnlyTrialLimit(ByVal isRegistered As Boolean, ByRef eTimeLimit As userControlSupport.enmTimeLimit) As Boolean
        Try
            ' Non-REGULAR builds keep the fixed limit; REGULAR builds replace it with the
            ' ExpirationDate written by SetFirstWizardInfoToRegistry.
            Dim limit As Date = LIMIT_BETA
            If _kindVersion = userControlSupport.enmVersion.REGULAR Then
                Dim s As String = ReadLicenseValue(REG_VAL_EXPIRE)
                ' IsDate("") is False, so a missing expiry counts as expired and returns False.
                If Not IsDate(s) Then
                    eTimeLimit = userControlSupport.enmTimeLimit.AFTER
                    Return False
                End If
                limit = CDate(s)
            End If
            ' The comparison is inclusive: on the expiry day itself Today equals limit and the
            ' result is BEFORE; from the next day it is AFTER.
            eTimeLimit = If(Today <= limit, userControlSupport.enmTimeLimit.BEFORE, userControlSupport.enmTimeLimit.AFTER)
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            eTimeLimit = userControlSupport.enmTimeLimit.AFTER
            Return False
        End Try
    End Function

    Public Function GetSupportID(ByVal k1 As String, ByVal k2 As String, ByVal k3 As String, ByVal k4 As String, ByRef supportID As String) As Boolean
        Try
            ' An empty part returns False before the DLL call, since (0) on an empty byte array
            ' would throw.
            If k1 = "" Or k2 = "" Or k3 = "" Or k4 = "" Then Return False
            Dim id As UInteger = GetIDFromLicenseKey(Encoding.ASCII.GetBytes(k1)(0), Encoding.ASCII.GetBytes(k2)(0), _
                                                     Encoding.ASCII.GetBytes(k3)(0), Encoding.ASCII.GetBytes(k4)(0))
            ' Only the first character of each part reaches the DLL; the ID is returned as decimal
            ' text, which GetOneDayPassword converts back with CUInt.
            If id = 0 Then Return False
            supportID = id.ToString
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' サポート用ワンデーパスワード（認証済みの時だけ）
    ''' </summary>
    Public Function GetOneDayPassword() As String
        Try
            Dim eLicence As userControlSupport.enmRegistedLicence
            Dim Lkey() As String = Nothing
            ' A password is produced only for an activated installation; a failure to read the
            ' state or a NO result gives "".
            If Not CheckOnlyActivation(_eAirBack, eLicence, False, Lkey, "") OrElse eLicence <> userControlSupport.enmRegistedLicence.YES Then
                Return ""
            End If
            Dim id As String = ""
            If Not GetSupportID(Lkey(0), Lkey(1), Lkey(2), Lkey(3), id) Then Return ""
            ' Eleven bytes (indices 0 to 10); bytes the DLL leaves zero are trimmed as NUL
            ' characters below.
            Dim bPassword(10) As Byte
            GetTodaysPassword(CUInt(id), bPassword(0))
            Return Encoding.ASCII.GetString(bPassword).TrimEnd(vbNullChar)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return ""
        End Try
    End Function

    Public Function GetProductName(ByVal eAirBack As enmAirBack) As String
        ' The old aliases share ForFS's value and so return the FS name; ForPC and anything
        ' unlisted fall to the generic name.
        Select Case eAirBack
            Case enmAirBack.ForFS
                Return "AirBackFS"
            Case enmAirBack.ForMSSQL
                Return "AirBack for MSSQL"
            Case enmAirBack.Personal
                Return "AirBackPersonal"
            Case enmAirBack.PlusServer
                Return "AirBackPlus"
            Case Else
                Return "AirBack"
        End Select
    End Function

    ''' <summary>
    ''' バックアップサービス (エージェント) の再起動。設定ファイルを読み直させる。
    ''' このPCに Windows サービスは無いので、動いている AirBackAgent を止め、プログラムと同じフォルダの
    ''' AirBackAgent.exe をプログラムの INI を渡して起動し直す (起動スクリプトが作る同じ名前の mono があればそれで)
    ''' </summary>
    Public Function ReStartService() As Boolean
        Try
            ' Every running process with this name is killed, waiting up to 5 seconds for each;
            ' the restart below proceeds even if a wait times out.
            For Each ps As Process In Process.GetProcessesByName("AirBackAgent")
                ps.Kill()
                ps.WaitForExit(5000)
            Next
            Dim strDir As String = IO.Path.GetDirectoryName(Application.ExecutablePath)
            Dim strName As String = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)
            ' The same INI path that IsSystemAccount reads, CommonApplicationData\RI\<exe
            ' name>\<exe name>.ini, built from the running program's file name.
            Dim strIni As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI", strName, strName & ".ini")
            Dim strLauncher As String = IO.Path.Combine(strDir, "AirBackAgent")
            ' If a file named AirBackAgent without extension sits next to the program it is the
            ' launcher, otherwise mono runs the .exe; both paths are quoted so spaces survive.
            ' True means only that the start call did not throw.
            Process.Start(New ProcessStartInfo(If(IO.File.Exists(strLauncher), strLauncher, "mono"),
                                               """" & IO.Path.Combine(strDir, "AirBackAgent.exe") & """ """ & strIni & """") With {.UseShellExecute = False})
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ": エージェント再起動")
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return False
        End Try
    End Function
#End Region

#Region "ライセンスAPI"
    ''' <summary>
    ''' PC情報とライセンスキーの送信データ
    ''' </summary>
    Private Function MakeSendTable(ByVal lkey As String) As Hashtable
        ' A fresh table per call with keys in the form KEY_PCINFO[name] and KEY_LICENSE[key];
        ' callers add further keys to it and pass the key parts concatenated without separators.
        Dim t As New Hashtable
        t.Add(KEY_PCINFO & "[" & VALUE_FINGERPRINT & "]", _fingerPrint)
        t.Add(KEY_PCINFO & "[" & VALUE_OS & "]", Environment.OSVersion.VersionString)
        t.Add(KEY_PCINFO & "[" & VALUE_OSMajorVersion & "]", Environment.OSVersion.Version.Major.ToString)
        t.Add(KEY_PCINFO & "[" & VALUE_OSMinorVersion & "]", Environment.OSVersion.Version.Minor.ToString)
        t.Add(KEY_PCINFO & "[" & VALUE_Build & "]", Environment.OSVersion.Version.Build.ToString)
        t.Add(KEY_PCINFO & "[" & VALUE_OSType & "]", If(Environment.Is64BitOperatingSystem, "64", "32"))
        t.Add(KEY_PCINFO & "[" & VALUE_Edition & "]", CInt(_eAirBack).ToString)
        t.Add(KEY_PCINFO & "[" & VALUE_Version1 & "]", _version)
        t.Add(KEY_PCINFO & "[" & VALUE_Version2 & "]", _versionMSSQL)
        t.Add(KEY_LICENSE & "[" & VALUE_KEY & "]", lkey)
        Return t
    End Function

    ''' <summary>
    ''' API を呼び、result が OK の応答だけを返す。通信障害（PostData が True でも errmsg あり）は isNetTrouble
    ''' </summary>
    Private Function CallApi(ByVal api As String, ByVal send As Hashtable, ByRef res As Hashtable, _
                             ByRef proxyUser As String, ByRef proxyPass As String, ByRef proxyHost As String, ByRef isUseIESetting As Boolean, _
                             ByRef errmsg As String, Optional ByRef isNetTrouble As Boolean = False) As Boolean
        errmsg = ""
        res = Nothing
        Dim ret As Boolean = _web.PostData("RX77C-111/Version:" & _version, _apiUrl & api, send, res, proxyUser, proxyPass, proxyHost, isUseIESetting, errmsg)
        ' Network trouble is a PostData that returned True yet left an error message or no
        ' response; a False return from PostData is a plain failure with isNetTrouble False. So
        ' True, errmsg "" and a response go on to the result check, while True with errmsg set
        ' stops here as trouble.
        isNetTrouble = ret AndAlso (errmsg <> "" OrElse res Is Nothing)
        If Not ret OrElse isNetTrouble Then Return False
        ' CStr(Nothing) is "", so a response without a result key counts as not OK, and its dialog
        ' message, possibly "", becomes errmsg.
        If CStr(res(VALUE_RESULT)) <> RESULT_OK Then
            errmsg = CStr(res(VALUE_DIALOGMESSAGE))
            Return False
        End If
        Return True
    End Function

    Public Function ApplyActivateion(ByVal version As String, ByVal k1 As String, ByVal k2 As String, ByVal k3 As String, ByVal k4 As String, _
                                     ByRef proxyUser As String, ByRef proxyPass As String, ByRef proxyHost As String, ByRef isUseIESetting As Boolean, _
                                     ByRef goOffline As Boolean) As Boolean
        Try
            goOffline = False
            Dim res As Hashtable = Nothing
            Dim errmsg As String = ""
            Dim send As Hashtable = MakeSendTable(k1 & k2 & k3 & k4)
            ' AndAlso runs the activation only after the license-enabled check succeeds, and res
            ' is reused, so the activation key is read from the second response; goOffline
            ' reflects whichever call ran last.
            If CallApi(API_CHECK_LICENSE_ENABLED, send, res, proxyUser, proxyPass, proxyHost, isUseIESetting, errmsg, goOffline) _
                AndAlso CallApi(API_DO_ACTIVATION, send, res, proxyUser, proxyPass, proxyHost, isUseIESetting, errmsg, goOffline) Then
                ' The license key is written first and the activation key only if that write
                ' succeeded, so a failed license write leaves the activation key unwritten.
                Return SetLicenseKeyToRegistry(k1, k2, k3, k4) AndAlso SetActivationKeyToRegistry(CStr(res(VALUE_ACTKEY)))
            End If
            ' On network trouble no dialog is shown, leaving the offline path to the caller
            ' through goOffline.
            If Not goOffline Then
                MessageBox.Show("アクティベーションに失敗しました。" & vbCrLf & errmsg, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Return False
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return False
        End Try
    End Function

    Public Function GetOnlyUserInformation(ByVal isRegistered As Boolean, ByVal Lkey() As String, ByRef responseTable As Hashtable, _
                                           ByRef eRegistedUserInfo As userControlSupport.enmRegistedUserInfo, _
                                           ByRef proxyUser As String, ByRef proxyPass As String, ByRef proxyHost As String, ByRef isUseIESetting As Boolean, _
                                           ByVal isConnected As Boolean) As Boolean
        Try
            ' Nothing is sent unless the product is registered, key parts exist and the caller
            ' reports a connection.
            If Not isRegistered OrElse Lkey Is Nothing OrElse Not isConnected Then Return False
            Dim res As Hashtable = Nothing
            If Not CallApi(API_GET_USERINFO, MakeSendTable(String.Join("", Lkey)), res, proxyUser, proxyPass, proxyHost, isUseIESetting, "") Then
                Return False
            End If
            ' Response entries are copied into the caller's table, overwriting same-named keys and
            ' keeping the rest, so responseTable must already exist.
            For Each k As String In res.Keys
                responseTable(k) = res(k)
            Next
            ' Only a customer type of private or company, in any case, sets YES; any other value
            ' leaves eRegistedUserInfo as the caller had it, and the method still returns True.
            Select Case CStr(res(VALUE_CUSTOMER_TYPE)).ToLower
                Case "private", "company"
                    eRegistedUserInfo = userControlSupport.enmRegistedUserInfo.YES
            End Select
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return False
        End Try
    End Function

    Public Function EntryUserinfomation(ByVal lkey As String, ByVal table As Hashtable, _
                                        ByVal proxyUser As String, ByVal proxyPass As String, ByVal proxyHost As String, ByVal isUseIESetting As Boolean, _
                                        ByRef errmsg As String) As EntryResultStatus
        Try
            Dim send As Hashtable = MakeSendTable(lkey)
            For Each k As String In table.Keys
                ' Caller entries override base entries with the same key before the whole table is
                ' posted.
                send(k) = table(k)
            Next
            Dim res As Hashtable = Nothing
            Dim isNetTrouble As Boolean = False
            If CallApi(API_ENTRY_USERINFO, send, res, proxyUser, proxyPass, proxyHost, isUseIESetting, errmsg, isNetTrouble) Then
                Return EntryResultStatus.ENTRY_OK
            End If
            Return If(isNetTrouble, EntryResultStatus.ENTRY_NETWORK_TROUBLE, EntryResultStatus.ENTRY_NG)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            errmsg = ex.Message
            Return EntryResultStatus.ENTRY_EXCEPTION
        End Try
    End Function

    Public Function GetAddressFromZipCode(ByVal zip1 As String, ByVal zip2 As String, ByRef pref As String, ByRef city As String, ByRef address As String) As Boolean
        ' The two parts are joined without a separator, e.g. "123" and "4567" become "1234567".
        Return _web.GetInfoAddressFromRicoLab(zip1 & zip2, pref, city, address)
    End Function

    ''' <summary>
    ''' 問い合わせを登録して受付番号を受け取り、サポートデータをアップロードする
    ''' </summary>
    Public Function SendCompressData(ByVal lkey As String, ByVal outPath As String, ByVal responseTable As Hashtable, _
                                     ByRef supportNo As String, ByRef errMsg As String) As Boolean
        Try
            ' Registration has to succeed first because the upload needs the support number the
            ' server returns.
            Dim send As Hashtable = MakeSendTable(lkey)
            send(KEY_SUPPORT & "[" & VALUE_TYPE & "]") = inquiryKind
            send(KEY_SUPPORT & "[" & VALUE_INQUIRY & "]") = inquiryContent
            If responseTable IsNot Nothing Then
                For Each k As String In responseTable.Keys
                    ' Entries from the table GetOnlyUserInformation filled are re-wrapped under
                    ' KEY_CUSTOMER, so key k is sent as KEY_CUSTOMER[k].
                    send(KEY_CUSTOMER & "[" & k & "]") = responseTable(k)
                Next
            End If
            Dim res As Hashtable = Nothing
            If Not CallApi(API_SUPPORT, send, res, _proxyUser, _proxyPass, _proxyHost, _isUseIESetting, errMsg) Then
                Return False
            End If
            ' Leading dots are stripped from VALUE_ID to read the top-level ID, while
            ' MakeInformationFile reads per-notice IDs as index & VALUE_ID.
            supportNo = CStr(res(VALUE_ID.TrimStart("."c)))
            Return _web.UploadSupportFile(lkey, supportNo, outPath, _proxyUser, _proxyPass, _proxyHost, _isUseIESetting, errMsg)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            errMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' お知らせを取得して frmDisplayInfomation が読むフォルダに "作成日_ID.html"（UTF-16、日時・配信者・タイトル・本文の4行）で書き、
    ''' 最新の一件を返す
    ''' </summary>
    Public Function MakeInformationFile(ByVal Lkey As String, ByVal responseTable As Hashtable, ByRef supportLimit As String, ByRef isSubscription As Boolean, _
                                        ByRef isRegisteredUserInfo As Boolean, ByRef InfoDate As String, ByRef InfoAuthor As String, ByRef InfoTitle As String, _
                                        ByRef InfoDetail As String, ByVal proxyUser As String, ByVal proxyPass As String, ByVal proxyHost As String, _
                                        ByVal isUseIESetting As Boolean, ByRef InfoParam As String) As Boolean
        Try
            Dim res As Hashtable = Nothing
            If Not CallApi(API_GET_INFO, MakeSendTable(Lkey), res, proxyUser, proxyPass, proxyHost, isUseIESetting, "") Then
                Return False
            End If
            supportLimit = CStr(res(VALUE_SUPPORTLIMIT))
            ' Subscription is true for "true" in any case or "1"; a missing key reads as "" and
            ' gives False.
            isSubscription = (CStr(res(VALUE_ISSUBSCRIPTION)).ToLower = "true" OrElse CStr(res(VALUE_ISSUBSCRIPTION)) = "1")
            isRegisteredUserInfo = (CStr(res(VALUE_CUSTOMER_TYPE)) <> "")
            InfoParam = CStr(res(VALUE_LATER))
            Dim dir As String = GetInformationFolder()
            ' Val of a missing or non-numeric count is 0, so no loop runs, no folder is created
            ' and the Info outputs keep their incoming values; after N items they hold item N.
            For i As Integer = 1 To CInt(Val(res(VALUE_COUNT)))
                InfoDate = CStr(res(i & VALUE_STARTDATE))
                InfoAuthor = CStr(res(i & VALUE_FROM))
                InfoTitle = CStr(res(i & VALUE_SUBJECT))
                InfoDetail = CStr(res(i & VALUE_INFORMATION))
                IO.Directory.CreateDirectory(dir)
                ' Separators are stripped from the creation date, so "YYYY-MM-DD hh:mm:ss" becomes
                ' "YYYYMMDDhhmmss", followed by "_" and the notice ID; fetching the same notice
                ' again overwrites its file.
                Dim fn As String = CStr(res(i & VALUE_CREATEDATE)).Replace("-", "").Replace("/", "").Replace(":", "").Replace(" ", "") & "_" & CStr(res(i & VALUE_ID)) & ".html"
                ' Encoding.Unicode writes UTF-16 little-endian with a byte order mark; a body
                ' containing line breaks runs past the fourth line.
                IO.File.WriteAllText(IO.Path.Combine(dir, fn), String.Join(vbCrLf, New String() {InfoDate, InfoAuthor, InfoTitle, InfoDetail}), Encoding.Unicode)
            Next
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' frmDisplayInfomation.ReadHistoryFiles と同じお知らせフォルダ
    ''' </summary>
    Private Function GetInformationFolder() As String
        ' File-server and MSSQL editions use the machine-wide CommonApplicationData, Personal and
        ' every other edition the per-user ApplicationData; the ForFS aliases resolve to the FS
        ' folder.
        Select Case _eAirBack
            Case enmAirBack.ForFS
                Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\RI\AirBackFS\Information"
            Case enmAirBack.ForMSSQL
                Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\RI\AirBack for MSSQL\Information"
            Case enmAirBack.Personal
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\RI\AirBackPersonal\Information"
            Case Else
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\RI\AirBack\Information"
        End Select
    End Function
#End Region

End Class
