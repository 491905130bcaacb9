' Holds shared constants for a web service (relative API paths, posted form keys, response field
' names and result strings), plus helpers used around them. ReadStringFromIni and WriteToIni wrap
' the kernel32 profile functions. IsInternetConnected sends a HEAD request, optionally through a
' proxy taken from the arguments or from the Internet Settings registry key via IsUseProxyFromIE.
' WriteLogForSupport appends to a daily log. The module fields at the end are shared state:
' _logDir must be non-blank before any logging happens, and the _proxy fields are read by
' IsInternetConnected after the proxy dialog closes with OK.
Imports System.Runtime.InteropServices
Imports System.Text
Imports CommonVB
Imports WebAPI
Imports System.Web
Imports System.Net
Imports Microsoft.Win32

Module modActivation
    Public Const SECTION_USER As String = "UserInfomation"
    Private Const URL_HOST As String = "https://www.service-host.example/"
    Public Const API_ENTRY_USERINFO = "api/updateCustomer/"
    Public Const API_GET_USERINFO = "api/getCustomerData/"
    Public Const API_SUPPORT = "api/support/"
    Public Const API_CHECK_LICENSE_ENABLED As String = "api/chkLicense2/"
    Public Const API_DO_ACTIVATION As String = "api/activate2/"
    Public Const API_CHECK_UPDATE As String = "api/chkUpdate2/"
    Public Const API_GET_INFO As String = "api/getInformation2/"
    ''' <summary>
    ''' Result strings the API reports; only the constants are defined here.
    ''' </summary>
    Public Const RESULT_OK As String = "OK"
    Public Const RESULT_NG As String = "NG"
    Public Const RESULT_WARNING As String = "WARNING"

    'API KEY for Post or Get
    Public Const KEY_PCINFO As String = "data[PCInfo]"
    Public Const KEY_LICENSE As String = "data[License]"
    Public Const KEY_CUSTOMER As String = "data[Customer]"
    Public Const KEY_SUPPORT As String = "data[Support]"

    Public Const VALUE_VOLUMESERIAL As String = "volumeSerial"
    Public Const VALUE_FINGERPRINT As String = "fingerPrint"
    Public Const VALUE_OS As String = "OS"
    Public Const VALUE_OSMajorVersion As String = "OSMajorVersion"
    Public Const VALUE_OSMinorVersion As String = "OSMinorVersion"
    Public Const VALUE_Build As String = "build"
    Public Const VALUE_SPMajor As String = "SPMajor"
    Public Const VALUE_SPMinor As String = "SPMinor"
    Public Const VALUE_Edition As String = "edition"
    Public Const VALUE_HDDSize As String = "HDDSize"
    Public Const VALUE_CPUClock As String = "CPUClock"
    Public Const VALUE_MemorySize As String = "memorySize"
    Public Const VALUE_Processor As String = "processor"
    Public Const VALUE_OSType As String = "OSType"
    Public Const VALUE_Version1 As String = "version1"
    Public Const VALUE_Version2 As String = "version2"
    Public Const VALUE_KEY As String = "key"

    Public Const VALUE_APIRESULT As String = "apiResult"
    Public Const VALUE_AUTHRESULT As String = "authResult"
    Public Const VALUE_RESULT As String = "result"
    Public Const VALUE_USENUM As String = "useNum"
    Public Const VALUE_ACTKEY As String = "actKey"
    Public Const VALUE_ISREGISTERED As String = "isRegistered"
    Public Const VALUE_SUPPORTLIMIT As String = "supportLimit"
    Public Const VALUE_ISSUBSCRIPTION As String = "isSubscription"
    Public Const VALUE_DIALOGMESSAGE As String = "dialog_message"
    Public Const VALUE_PC_LATESTVER As String = "AirBackForPC.latestVersion"
    Public Const VALUE_FS_LATESTVER As String = "AirBackForFS.latestVersion"
    Public Const VALUE_MSSQL_LATESTVER As String = "AirBackForMSSQL.latestVersion"
    Public Const VALUE_PS_LATESTVER As String = "AirBackPersonal.latestVersion"
    Public Const VALUE_URL As String = "url"

    Public Const VALUE_COMPANY_NAME As String = "company_name"
    Public Const VALUE_COMPANY_NAMEREAD As String = "company_nameread"
    Public Const VALUE_COMPANY_BRANCH As String = "company_branch"
    Public Const VALUE_COMPANY_DIVISION As String = "company_division"
    Public Const VALUE_COMPANY_CHARGE_LNAME As String = "company_charge_last_name"
    Public Const VALUE_COMPANY_CHARGE_FNAME As String = "company_charge_first_name"
    Public Const VALUE_COMPANY_CHARGE_LREAD As String = "company_charge_last_nameread"
    Public Const VALUE_COMPANY_CHARGE_FREAD As String = "company_charge_first_nameread"
    Public Const VALUE_COMPANY_CATEGORY As String = "company_category"
    Public Const VALUE_COMPANY_EMPLOYEES As String = "company_employees"
    Public Const VALUE_COMPANY_TEL As String = "company_tel"
    Public Const VALUE_LAST_NAME As String = "last_name"
    Public Const VALUE_FIRST_NAME As String = "first_name"
    Public Const VALUE_LAST_NAMEREAD As String = "last_nameread"
    Public Const VALUE_FIRST_NAMEREAD As String = "first_nameread"
    Public Const VALUE_BIRTHDAY As String = "birthday"
    Public Const VALUE_SEX As String = "sex"
    Public Const VALUE_JOB As String = "job"
    Public Const VALUE_PCSKILL As String = "pcskill"
    Public Const VALUE_EMAIL As String = "email"
    Public Const VALUE_CLOUD_PASSSWORD As String = "cloud_password"
    Public Const VALUE_CUSTOMER_TYPE As String = "customer_type"
    Public Const VALUE_ZIP As String = "zip"
    Public Const VALUE_PREF As String = "pref"
    Public Const VALUE_CITY As String = "city"
    Public Const VALUE_STREET As String = "street"
    Public Const VALUE_BUILDING As String = "building"
    Public Const VALUE_QUESTION_PRODUCT As String = "question_product"
    Public Const VALUE_QUESTION_PRODUCT_DETAIL As String = "question_product_detail"
    Public Const VALUE_QUESTION_SEND_INFORMATION As String = "question_send_information"

    Public Const VALUE_LATER As String = "later"
    Public Const VALUE_COUNT As String = "count"
    Public Const VALUE_FROM As String = ".from"
    Public Const VALUE_ID As String = ".id"
    Public Const VALUE_SUBJECT As String = ".subject"
    Public Const VALUE_INFORMATION As String = ".information"
    Public Const VALUE_STARTDATE As String = ".start_date"
    Public Const VALUE_CREATEDATE As String = ".create_date"
    Public Const VALUE_TYPE As String = "type"
    Public Const VALUE_INQUIRY As String = "inquiry"

    ''' <summary>
    ''' Module-wide instance shared by every caller; it stays Nothing until something assigns it.
    ''' </summary>
    Public _Activation As clsActivation

    'Imports IniFile use for WindowsXp
    <DllImport("KERNEL32.DLL", CharSet:=CharSet.Auto)> _
        Private Function GetPrivateProfileString( _
        ByVal lpAppName As String, _
        ByVal lpKeyName As String, _
        ByVal lpDefault As String, _
        ByVal lpReturnedString As StringBuilder, _
        ByVal nSize As Integer, _
        ByVal iniFilename As String) _
        As Integer
    End Function

    ''' <summary>
    ''' The Win32 call reports success as a nonzero return, which the marshaller turns into this
    ''' Boolean.
    ''' </summary>
    <DllImport("KERNEL32.DLL", CharSet:=CharSet.Auto)> _
    Private Function WritePrivateProfileString( _
       ByVal lpApplicationName As String, _
       ByVal lpKeyName As String, _
       ByVal lpString As String, _
       ByVal lpFilename As String) _
       As Boolean
    End Function

    'Take info from Ini
    Public Function ReadStringFromIni(ByVal IniFile As String, _
                                  ByVal SectionName As String, _
                                  ByVal KeyName As String, _
                                  Optional ByVal DefaultVal As String = "") As String

        ' Any failure is first logged through WriteLogForSupport, then rethrown as an
        ' ApplicationException whose message ends with this method's name, so callers must handle
        ' exceptions.
        Try
            Dim nRet As Integer
            Dim nSiz As Integer
            ' The 1024-character buffer caps the value; the Win32 call truncates anything longer
            ' to fit the capacity passed as nSize.
            Dim sRet As New System.Text.StringBuilder("", 1024)

            ' A missing file returns DefaultVal without calling the API; for an existing file, the
            ' API itself copies DefaultVal into the buffer when the section or key is absent.
            If Not IO.File.Exists(IniFile) Then
                Return DefaultVal
            End If

            nSiz = sRet.Capacity
            nRet = GetPrivateProfileString(SectionName, KeyName, _
              DefaultVal, sRet, nSiz, IniFile)

            Return sRet.ToString()

        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Throw New ApplicationException(ex.Message & vbNewLine + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Function

    ''' <summary>
    ''' Returns the API's success flag, or False if the call throws; the Win32 function creates the
    ''' file, section and key if they do not exist yet.
    ''' </summary>
    Public Function WriteToIni(ByVal IniFile As String, _
                            ByVal SectionName As String, _
                            ByVal KeyName As String, _
                            ByVal value As String) As Boolean
        Try
            WriteToIni = WritePrivateProfileString(SectionName, _
                                    KeyName, value, IniFile)
        Catch ex As Exception
            WriteToIni = False
        End Try
    End Function

    ''' <summary>
    ''' Checks reachability of the service host and may rewrite all four ByRef proxy settings, so
    ''' callers receive the settings that were actually chosen. Example: with isUseIESetting False
    ''' and proxyHost blank, the request goes direct and proxyUser, proxyPass and proxyHost come
    ''' back as empty strings.
    ''' </summary>
    Public Function IsInternetConnected(ByRef proxyUser As String, _
                                        ByRef proxyPass As String, _
                                        ByRef proxyHost As String, _
                                        ByRef isUseIESetting As Boolean, _
                                        Optional ByVal isWithoutDlgProxy As Boolean = False) As Boolean

        Dim HwebRequest As HttpWebRequest = Nothing
        Dim HwebResponse As HttpWebResponse = Nothing

        Try
            Dim ieProxyHost As String = ""

            HwebRequest = CType( _
               System.Net.WebRequest.Create(URL_HOST), HttpWebRequest)
            ' Only the ProxyServer value read from the registry is used here; the enabled flag
            ' that IsUseProxyFromIE returns is not consulted. The caller's user name and password
            ' are still attached to that proxy.
            If isUseIESetting Then
                IsUseProxyFromIE(ieProxyHost)
                proxyHost = ieProxyHost
                Dim prx As WebProxy = New WebProxy(proxyHost)
                prx.Credentials = New NetworkCredential(proxyUser, proxyPass)
                HwebRequest.Proxy = prx
            Else
                If (Not (proxyHost = "")) Then
                    Dim prx As WebProxy = New WebProxy(proxyHost)
                    prx.Credentials = New NetworkCredential(proxyUser, proxyPass)
                    HwebRequest.Proxy = prx
                Else
                    ' A direct connection clears the credentials and the IE flag so the caller
                    ' does not keep stale proxy values.
                    HwebRequest.Proxy = Nothing
                    proxyUser = ""
                    proxyPass = ""
                    proxyHost = ""
                    isUseIESetting = False
                End If
            End If

            ' HEAD fetches only headers. GetResponse raises WebException for error statuses such
            ' as 4xx or 5xx, so reaching Return True means the server answered without an error
            ' status.
            HwebRequest.Method = "HEAD"
            'インターネットに接続されていない時は、ここで例外が発生する
            HwebResponse = CType(HwebRequest.GetResponse(), HttpWebResponse)

            Return True
        Catch ex As WebException
            ' In silent mode every web failure, including a 407, is just False and the proxy
            ' dialog is never shown.
            If isWithoutDlgProxy Then
                Return False
            End If

            ' ex.Response is Nothing when no HTTP reply arrived, for example on a DNS failure or a
            ' timeout. Assigning it here also lets the Finally block close the error response.
            HwebResponse = TryCast(ex.Response, HttpWebResponse)
            If HwebResponse Is Nothing Then
                Return False
            End If

            ' Only a 407 opens the proxy dialog. On OK the module's _proxy fields are copied out
            ' and True is returned without sending the request again, so the new settings are not
            ' tested here.
            If HwebResponse.StatusCode = HttpStatusCode.ProxyAuthenticationRequired Then
                Dim dlg As New dlgProxy
                Select Case dlg.ShowDialog()
                    Case DialogResult.OK
                        'Get Proxy Info from Dialog
                        proxyUser = _proxyUser
                        proxyPass = _proxyPass
                        proxyHost = _proxyHost
                        isUseIESetting = _isUseIESetting
                        Return True
                    Case DialogResult.Cancel
                        Return False
                End Select
            End If
            ' Any other HTTP error status, or a dialog result other than OK or Cancel, counts as
            ' not connected.
            Return False
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Return False
        Finally
            ' Runs on the success path and on both error paths, so whichever response was obtained
            ' gets released.
            If Not HwebResponse Is Nothing Then HwebResponse.Close()
        End Try
    End Function

    ''' <summary>
    ''' Opens the current user's Internet Settings key read-only. The return value is the
    ''' ProxyEnable flag, and the raw ProxyServer string comes back through proxyHost. Any exception
    ''' yields False.
    ''' </summary>
    Public Function IsUseProxyFromIE(Optional ByRef proxyHost As String = "") As Boolean
        Try
            Dim proxyEnable As Boolean = False

            Dim proxyKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings", False)
            If Not proxyKey Is Nothing Then
                ' ProxyEnable is stored as a number; CType maps any nonzero value to True.
                proxyEnable = CType(proxyKey.GetValue("ProxyEnable", ""), Boolean)
                proxyHost = CType(proxyKey.GetValue("ProxyServer", ""), String)
            End If
            proxyKey.Close()

            Return proxyEnable
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Appends one timestamped line per call to the file Support_yyyyMMdd.log inside _logDir, so
    ''' each day gets its own file. A blank _logDir turns logging off, and every error is swallowed
    ''' so logging never throws to its callers.
    ''' </summary>
    Public Sub WriteLogForSupport(ByVal writeMessage As String)
        Try
            If _logDir.Trim = "" Then Exit Sub

            If Not IO.Directory.Exists(_logDir) Then
                ' This permanently appends a trailing backslash to the shared _logDir;
                ' Path.Combine below works with or without it.
                If Not _logDir.EndsWith("\") Then
                    _logDir += "\"
                End If
                System.IO.Directory.CreateDirectory(_logDir)
            End If

            Dim dt As Date = Now
            ' True opens the file for appending, so earlier entries from the same day are kept;
            ' the text is written as UTF-8.
            Dim file As New System.IO.StreamWriter(IO.Path.Combine(_logDir, "Support_" & dt.ToString("yyyyMMdd") & ".log"), True, System.Text.Encoding.UTF8)

            ' Each line reads "yyyy/MM/dd HH:mm:ss message", using the same moment that chose the
            ' file name.
            file.WriteLine(dt.ToString("yyyy/MM/dd HH:mm:ss") & " " & writeMessage)

            file.Flush()
            file.Close()

        Catch ex As Exception
        End Try
    End Sub

    Public _SupportFileCollector As InterfaceSupportFileCollector = Nothing
    ''' <summary>
    ''' Log folder for WriteLogForSupport; while it is blank, nothing is logged.
    ''' </summary>
    Public _logDir As String = ""

    ''' <summary>
    ''' These four values are copied into IsInternetConnected's ByRef arguments when the proxy
    ''' dialog closes with OK.
    ''' </summary>
    Public _proxyUser As String = ""
    Public _proxyPass As String = ""
    Public _proxyHost As String = ""
    Public _isUseIESetting As Boolean = False
    Public _rm As Resources.ResourceManager = Nothing
End Module
