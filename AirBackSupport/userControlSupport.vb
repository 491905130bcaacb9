' Hosts licensing and support for a desktop backup product in one Windows Forms user control. It
' shows either a license-key entry panel or the registered-details panel, activates a key online
' or through an offline entry dialog, fetches user information and keeps it in the ini file's
' UserInfomation section, and builds a support-data zip that it can upload. The host sets the
' product kind, versions, mode and subscription flag, then must call Init. Init computes the
' fingerprint, resolves the API URL, creates the clsActivation instance and lays out the controls,
' and most later public methods dereference that instance. Proxy settings live in modActivation's
' shared fields, and results reach the host through the four declared events.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Text
Imports System.Runtime.InteropServices
Imports CommonVB
Imports WebAPI.JALROTRA
Imports WebAPI


''' <summary>
''' Every button click goes through btnCommon_Click, which disables the whole control while the
''' chosen action runs, so no second action can start until the first returns.
''' </summary>
Public Class userControlSupport
    ''' <summary>
    ''' Development API root. GetApiUrl forces it whenever ModeDebug is set, and Init picks the
    ''' development cloud path whenever the resolved API URL contains the text DEV.
    ''' </summary>
    Private Const URL_BASE_D As String = "https://www.license-api.example/RX77APIDEV/"
    ''' <summary>
    ''' Production API root. GetApiUrl falls back to it when the ini has no Download/url entry, and
    ''' Init builds the production cloud path from it.
    ''' </summary>
    Private Const URL_BASE As String = "https://www.license-api.example/RX77API/"
    ''' <summary>
    ''' Default inquiry page for every product kind except Personal. A resource linkInquiry entry or
    ''' the ini Download/inquiry key takes precedence over it in DispInquiryToRI.
    ''' </summary>
    Private Const INQUIRY_Other As String = "https://www.vendor.example/contact/support_form/"
    Private Const INQUIRY_Personal As String = "http://personal.vendor.example/contact.html"
    ''' <summary>
    ''' The manual addresses are defaults only: DispOnLineManual reads Download/manual from the ini
    ''' first. The file name at the end of the chosen address is also used to find the offline copy.
    ''' </summary>
    Private Const MANUAL_PC As String = "https://dl.vendor.example/products/airback/airback2_pc/manual/airback_pc_sbs_manual.pdf"
    Private Const MANUAL_FS As String = "https://dl.vendor.example/products/airback/airback2_fs/manual/airback_fs_sbs_manual.pdf"
    Private Const MANUAL_MSSQL As String = "https://www.vendor.example/product/airback_mssql/airback_mssql_manual.pdf"
    Private Const MANUAL_PERSONAL As String = "https://www.vendor.example/product/airback_personal/airback_personal_manual.pdf"
    Private Const MANUAL_PLUSSV As String = "https://dl.vendor.example/products/airback/airback2_plussv/manual/airback_plus_fs_sbs_manual.pdf"


    ''' <summary>
    ''' [Nothing] is an alias with the same value as NO, so code comparing against either name
    ''' matches the same state.
    ''' </summary>
    Public Enum enmRegistedLicence
        NO
        YES
        [Nothing] = NO
    End Enum
    ''' <summary>
    ''' OutOfLimit aliases AFTER. IsCanKickAgent treats AFTER as an expired trial, and the field
    ''' starts at AFTER until GetOnlyTrialLimit reports otherwise.
    ''' </summary>
    Public Enum enmTimeLimit
        BEFORE
        AFTER
        OutOfLimit = AFTER
    End Enum
    Public Enum enmQtyLicence
        UNDER
        OVER
    End Enum
    Public Enum enmOnlyCheckActivation
        YES
        NO
    End Enum
    Public Enum enmRegistedUserInfo
        NO
        YES
    End Enum
    Public Enum enmDownloadModule
        YES
        NO
    End Enum
    ''' <summary>
    ''' InitDisp picks the guide text by this value. BETA and RC format MSG_GUIDE2_FORMAT with a
    ''' version label, while REGULAR and its aliases, which share its value, append MSG_GUIDE1 to
    ''' the product name.
    ''' </summary>
    Public Enum enmVersion
        BETA
        RC
        REGULAR
        ' 008 の旧い呼び名
        Server = REGULAR
        PRO = REGULAR
        FileServer3 = REGULAR
    End Enum
    ''' <summary>
    ''' The actMode setter maps these to layouts: AtStart gives a 10x10 disabled placeholder,
    ''' AtNormal the full 450x433 layout and AtSimple a 450x140 strip. AtDummy has no case there, so
    ''' setting it changes only the field, though InitDisp still hides the control for it.
    ''' </summary>
    Public Enum enmMode
        AtStart
        AtNormal
        AtSimple
        AtDummy
        ' 008 の旧い呼び名
        ServiceApplication = AtStart
        プロダクトキー = AtNormal
        pnlLicense = AtSimple
    End Enum
    ''' <summary>
    ''' Raised only by the menu button. The flag is True exactly when _eRegistedLicence is YES at
    ''' the moment of the click.
    ''' </summary>
    Public Event ReturnMenu(ByVal isActivated As Boolean)
    ''' <summary>
    ''' DoAttestation raises this with True on both the offline-dialog path and the successful
    ''' online path.
    ''' </summary>
    Public Event KickAgent(ByVal isNoRebootAgent As Boolean)
    ''' <summary>
    ''' Carries the current _Lkey array. On the offline path _Lkey is not re-read first, so the host
    ''' receives whatever array was held before the dialog.
    ''' </summary>
    Public Event SetLKey(ByVal LKey() As String)
    ''' <summary>
    ''' Relays clsActivation's KickUpdateProcess with the same MSI path, through
    ''' _Activation_KickUpdateProcess.
    ''' </summary>
    Public Event KickUpdateProcess(ByVal fileMsi As String)

    ''' <summary>
    ''' Appended directly after a product name, so it begins with a space. InitDisp uses it for
    ''' regular versions and for the resource-driven name.
    ''' </summary>
    Private Const MSG_GUIDE1 As String = " を製品版としてご利用になるには、" & vbCrLf & "ライセンスキーを入力してアクティベーションを行う必要があります。" & vbCrLf & "アクティベーションを行わなくてもインストールしてから30日間は、" & vbCrLf & "無料評価版としてご利用いただけます。"
    ''' <summary>
    ''' {0} receives the product name and {1} the β or RC label; only the BETA and RC cases of
    ''' InitDisp use it.
    ''' </summary>
    Private ReadOnly MSG_GUIDE2_FORMAT As String = "{0} {1} につきライセンス認証は不要です。" & vbCrLf & "また、{1}の有効期限は2011年9月30日となります。"
    ''' <summary>
    ''' If a file with this name sits in the directory of the executing assembly,
    ''' SubscriptionFileExists reports True and the maintenance-entry button stays disabled, just as
    ''' when the subscription flag is set.
    ''' </summary>
    Private ReadOnly SUBSC_FLAG_FILENAME As String = "csbus.ud"

    ''' <summary>
    ''' Declared WithEvents so the registration form's SendHashTable lands in
    ''' _frmUserEntry_SendHashTable, which replaces _responseTable and writes it to the ini.
    ''' </summary>
    Private WithEvents _frmUserEntry As frmUserEntry
    Private WithEvents _dlgLocalEntryReg As dlgLocalEntryReg
    ''' <summary>
    ''' The SendContentAndKind handler copies the user's report text and a product/version label
    ''' onto _Activation before SendCompressData uploads.
    ''' </summary>
    Private WithEvents _dlgPermitSendFile As dlgPermitSendFile
    ''' <summary>
    ''' The SendTermDays handler stores the chosen range in _dtFrom/_dtTo, which MakeCompressData
    ''' then passes to the support-file collector.
    ''' </summary>
    Private WithEvents _dlgTerm As dlgTerm
    ''' <summary>
    ''' Stays Nothing if Init exits early or has not run, and most public methods here then fail or
    ''' return defaults.
    ''' </summary>
    Public WithEvents _Activation As clsActivation

    ''' <summary>
    ''' Passed to the clsActivation constructor during Init, so ModeAirBack must be set before Init.
    ''' Many branches also read it afterwards.
    ''' </summary>
    Private _eAirBack As clsActivation.enmAirBack = clsActivation.enmAirBack.ForFS
    ''' <summary>
    ''' Only the field default; the layout in the actMode setter is applied only when the property
    ''' is assigned.
    ''' </summary>
    Private _actMode As enmMode = enmMode.AtStart
    Private _showVersion As Boolean = True
    Private _withMenuButton As Boolean = True
    ''' <summary>
    ''' Passed to clsActivation at Init. SetControlsAtNormal also shows its first three
    ''' dot-separated parts, and _dlgPermitSendFile_SendContentAndKind appends it to the inquiry
    ''' label.
    ''' </summary>
    Private _version As String = ""
    Private _versionMSSQL As String = ""
    Private _versionOp As String = ""
    ''' <summary>
    ''' Set by Init. It is the ini read for URLs and user information and written by
    ''' WriteUserInfoToIni, and its directory locates the offline manual.
    ''' </summary>
    Private _iniFile As String = ""
    Private _apiUrl As String = ""
    ''' <summary>
    ''' Cached once non-empty, so later MakeFingerPrint calls return at once. It must be filled
    ''' before Init creates clsActivation, which receives it.
    ''' </summary>
    Private _fingerPrint As String = ""

    ''' <summary>
    ''' These start in the most restrictive state: unlicensed, trial expired, over quantity, no user
    ''' info. CheckOnlyActivation, GetOnlyTrialLimit and the registration flows update them.
    ''' </summary>
    Private _eRegistedLicence As enmRegistedLicence = enmRegistedLicence.NO
    Private _eTimeLimit As enmTimeLimit = enmTimeLimit.AFTER
    Private _eQtyLicence As enmQtyLicence = enmQtyLicence.OVER
    Private _eRegistedUserInfo As enmRegistedUserInfo = enmRegistedUserInfo.NO
    ''' <summary>
    ''' User details keyed by names such as customer_type, company_name and last_name. They come
    ''' from the server in Init or from the registration form's SendHashTable, and stay Nothing
    ''' until one of those supplies a table.
    ''' </summary>
    Private _responseTable As Hashtable = Nothing
    ''' <summary>
    ''' Four license-key parts. Every consumer indexes 0 to 3, and several methods fill it lazily
    ''' through GetLicensekey when it is still Nothing.
    ''' </summary>
    Private _Lkey() As String = Nothing


    Private _baseColor As Color = Color.LightBlue
    ''' <summary>
    ''' Selects the development API root in GetApiUrl and the development registration pages in
    ''' EntryMente. The old Init overload also passes it as isDebug.
    ''' </summary>
    Private _modeDebug As Boolean = False
    Private _kindVersion As enmVersion = enmVersion.REGULAR
    ''' <summary>
    ''' Passed only to the frmSupport dialog opened by IsCanKickAgent; Init's isDebug argument goes
    ''' to clsActivation instead.
    ''' </summary>
    Private _isDebug As Boolean = False

    Private _frmSupport As frmSupport
    Private _frmOutofLimitNormal As dlgOutofLimitNormal
    Private _frmOutofLimitPersonal As dlgOutofLimitPersonal
    Private _frmDisplayInfomation As frmDisplayInfomation
    ''' <summary>
    ''' Filled only by the dlgTerm SendTermDays event, so they keep their earlier values if the
    ''' dialog never raises it.
    ''' </summary>
    Private _dtFrom As DateTime
    Private _dtTo As DateTime
    Private _supportLimit As String
    ''' <summary>
    ''' When set, SetLimitSupport disables the maintenance-entry button and adds the subscription
    ''' suffix. EnabledAllButtons and SetControlsAtNormal keep that button disabled as well.
    ''' </summary>
    Private _isSubscription As Boolean
    Private _tCloudInfo As typCloudInfo
    Private _cloudLicense As WebAPI.JALROTRA.License
    ''' <summary>
    ''' Makes the one-time swap from the PC/FS panel to the Plus panel in CloudLicense happen on the
    ''' first assignment only, so the height difference is added once.
    ''' </summary>
    Private _cloudFirst As Boolean = True

    ''' <summary>
    ''' Receiving buf(0) ByRef gives the native routine the address of the first byte of the managed
    ''' array, so it writes into the whole buffer. The caller sizes the buffer and trims trailing
    ''' NULs.
    ''' </summary>
    <DllImport("AirBackCommons.dll", EntryPoint:="EzCrypt", CharSet:=CharSet.Ansi)>
    Private Shared Sub EzCrypt(ByVal input As String, ByRef output As Byte)
    End Sub
    ''' <summary>
    ''' MakeFingerPrint passes the first element of a 33-byte buffer; a False result leaves the
    ''' fingerprint empty.
    ''' </summary>
    <DllImport("AirBackCommons.dll", EntryPoint:="GetFingerPrint", CharSet:=CharSet.Ansi)>
    Private Shared Function GetFingerPrint(ByRef key As Byte) As Boolean
    End Function
    ''' <summary>
    ''' Returns the year, month and day as separate integers, which GetInstallDate joins into a
    ''' slash-separated string.
    ''' </summary>
    <DllImport("AirBackCommons.dll", EntryPoint:="GetInstallDateFromRegistry", CharSet:=CharSet.Ansi)>
    Private Shared Function GetInstallDateFromRegistry(ByRef year As Integer, ByRef month As Integer, ByRef day As Integer) As Boolean
    End Function
    ''' <summary>
    ''' EntryMente passes a 14-byte buffer with its length and reads the result as ASCII up to the
    ''' first trailing NULs.
    ''' </summary>
    <DllImport("AirBackCommons.dll", EntryPoint:="GetActivationKeyFromRegistry", CharSet:=CharSet.Ansi)>
    Private Shared Function GetActivationKeyFromRegistry(ByRef buf As Byte, ByVal length As Long) As Boolean
    End Function

    ''' <summary>
    ''' Places pnlChg2 exactly over pnlChg1 so the key-entry and registered-details panels share one
    ''' spot, with only the entry panel visible at start. The PC/FS panel is shown until
    ''' CloudLicense swaps in the Plus panel.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        _tCloudInfo.initialize()
        pnlChg2.Top = pnlChg1.Top
        pnlChg2.Left = pnlChg1.Left
        pnlChg1.Visible = True
        pnlChg1.Enabled = True
        pnlChg2.Visible = False
        pnlChg2.Enabled = False
        pnlPCFS.Visible = True
        pnlPlus.Visible = False
        grpBoxLicense.Width = TableLayoutPanel2.Width
    End Sub

    ''' <summary>
    ''' Must be set before Init, because GetApiUrl reads it and the short Init overload forwards it
    ''' as isDebug.
    ''' </summary>
    Public Property ModeDebug() As Boolean
        Get
            Return _modeDebug
        End Get
        Set(ByVal value As Boolean)
            _modeDebug = value
        End Set
    End Property
    ''' <summary>
    ''' If the host never sets this, MakeCompressData returns False with the zip path already
    ''' chosen, so MakeSupportData reports a failure that includes that path.
    ''' </summary>
    Public WriteOnly Property SetSupportFileCollector() As InterfaceSupportFileCollector
        Set(ByVal value As InterfaceSupportFileCollector)
            _SupportFileCollector = value
        End Set
    End Property

    ''' <summary>
    ''' Set it before SetLimitSupport, whose formatting depends on it, and before actMode or Init,
    ''' which use it to enable the maintenance-entry button.
    ''' </summary>
    Public WriteOnly Property SetSubscriptionFlag As Boolean
        Set(value As Boolean)
            _isSubscription = value
        End Set
    End Property
    ''' <summary>
    ''' Without a subscription, a value IsDate accepts is shown as yyyy/MM/dd and stored in
    ''' _supportLimit, and anything else blanks both. With one, the sentinel values show the
    ''' ongoing-service text without changing _supportLimit, a real date gets the subscription
    ''' suffix, and other text clears only _supportLimit.
    ''' </summary>
    Public WriteOnly Property SetLimitSupport As String
        Set(value As String)
            If _isSubscription Then
                btnEntryMente.Enabled = False
                ' The sentinels are the far-future and all-zero dates, compared after Trim in both
                ' dash and slash spellings, so either server format matches.
                If value.Trim = "2099-12-31" _
                    Or value.Trim = "0000-00-00" Then
                    txtLimitSupport.Text = "サービス継続中"
                ElseIf value.Trim = "2099/12/31" _
                    Or value.Trim = "0000/00/00" Then
                    txtLimitSupport.Text = "サービス継続中"
                Else
                    If (IsDate(value)) Then
                        txtLimitSupport.Text = CDate(value).ToString("yyyy/MM/dd") & " (サブスクリプション)"
                        _supportLimit = value
                    Else
                        _supportLimit = ""
                    End If
                End If
            Else
                If (IsDate(value)) Then
                    txtLimitSupport.Text = CDate(value).ToString("yyyy/MM/dd")
                    _supportLimit = value
                Else
                    txtLimitSupport.Text = ""
                    _supportLimit = ""
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes modActivation's shared field, so the value is shared with every other user
    ''' of that module, not held per control.
    ''' </summary>
    Public Property proxyUser() As String
        Get
            Return modActivation._proxyUser
        End Get
        Set(ByVal value As String)
            modActivation._proxyUser = value
        End Set
    End Property
    Public Property proxyPass() As String
        Get
            Return modActivation._proxyPass
        End Get
        Set(ByVal value As String)
            modActivation._proxyPass = value
        End Set
    End Property
    Public Property logDirectory() As String
        Get
            Return modActivation._logDir
        End Get
        Set(ByVal value As String)
            modActivation._logDir = value
        End Set
    End Property
    ''' <summary>
    ''' Applied immediately and applied again by every actMode assignment, which otherwise hides the
    ''' menu button through DisabledAllButtons.
    ''' </summary>
    Public Property withMenuButton() As Boolean
        Get
            Return _withMenuButton
        End Get
        Set(ByVal value As Boolean)
            _withMenuButton = value
            btnMenu.Visible = _withMenuButton
            btnMenu.Enabled = _withMenuButton
        End Set
    End Property
    ''' <summary>
    ''' Applied at once. AtNormal and AtSimple reapply it, while AtStart paints the placeholder
    ''' DarkGray instead.
    ''' </summary>
    Public Property BaseColor() As Color
        Get
            Return _baseColor
        End Get
        Set(ByVal value As Color)
            _baseColor = value
            Me.BackColor = value
        End Set
    End Property
    Public ReadOnly Property TimeLimit() As enmTimeLimit
        Get
            Return _eTimeLimit
        End Get
    End Property
    Public ReadOnly Property QtyLicence() As enmQtyLicence
        Get
            Return _eQtyLicence
        End Get
    End Property
    Public ReadOnly Property RegistedUserInfo() As enmRegistedUserInfo
        Get
            Return _eRegistedUserInfo
        End Get
    End Property
    ''' <summary>
    ''' Changing it after Init changes the branches taken in this control, but not the product kind
    ''' already passed to the clsActivation instance.
    ''' </summary>
    Public Property ModeAirBack() As clsActivation.enmAirBack
        Get
            Return _eAirBack
        End Get
        Set(ByVal value As clsActivation.enmAirBack)
            _eAirBack = value
        End Set
    End Property
    ''' <summary>
    ''' SetControlsAtNormal shows the first three dot-separated parts, so a four-part string loses
    ''' its last part, and a string with fewer than three parts leaves the label text unchanged.
    ''' </summary>
    Public Property VersionMain() As String
        Get
            Return _version
        End Get
        Set(ByVal value As String)
            _version = value
        End Set
    End Property
    Public Property VersionMSSQL() As String
        Get
            Return _versionMSSQL
        End Get
        Set(ByVal value As String)
            _versionMSSQL = value
        End Set
    End Property
    Public Property VersionOption() As String
        Get
            Return _versionOp
        End Get
        Set(ByVal value As String)
            _versionOp = value
        End Set
    End Property
    ''' <summary>
    ''' Applied at once to both version labels. InitDisp and SetControlsAtNormal apply it again
    ''' later.
    ''' </summary>
    Public Property ShowVersion() As Boolean
        Get
            Return _showVersion
        End Get
        Set(ByVal value As Boolean)
            _showVersion = value
            lblVerItem.Visible = value
            lblVersion.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Set it before Init: InitDisp picks the guide text by it, and clsActivation receives it at
    ''' construction.
    ''' </summary>
    Public Property kindVersion() As enmVersion
        Get
            Return _kindVersion
        End Get
        Set(value As enmVersion)
            _kindVersion = value
        End Set
    End Property
    ''' <summary>
    ''' Any exception while resizing or toggling controls is swallowed, so a failed layout leaves
    ''' the control partly changed with no message. Application.DoEvents lets the new size and
    ''' visibility paint before the caller continues.
    ''' </summary>
    Public Property actMode() As enmMode
        Get
            Return _actMode
        End Get
        Set(value As enmMode)
            _actMode = value
            Try
                Select Case _actMode
                    Case enmMode.AtStart
                        ' AtStart reduces the control to a disabled 10x10 box with both table
                        ' panels hidden, a placeholder that shows nothing usable.
                        DisabledAllButtons()
                        Me.Enabled = False
                        TableLayoutPanel2.Enabled = False
                        TableLayoutPanel2.Visible = False
                        TableLayoutPanel3.Enabled = False
                        TableLayoutPanel3.Visible = False
                        Me.BackColor = Color.DarkGray
                        Me.BorderStyle = BorderStyle.FixedSingle
                        Me.MinimumSize = New Size(10, 10)
                        Me.Size = New Size(10, 10)
                    Case enmMode.AtNormal
                        ' EnabledAllButtons shows every button but enables the maintenance-entry
                        ' button only when neither the subscription flag nor the flag file is
                        ' present.
                        EnabledAllButtons()
                        Me.Enabled = True
                        TableLayoutPanel2.Enabled = True
                        TableLayoutPanel2.Visible = True
                        TableLayoutPanel3.Enabled = True
                        TableLayoutPanel3.Visible = True
                        Me.BackColor = _baseColor
                        Me.BorderStyle = BorderStyle.None
                        Me.MinimumSize = New Size(450, 433)
                        Me.Size = New Size(450, 433)
                    Case enmMode.AtSimple
                        ' AtSimple keeps the control enabled but hides both table panels, leaving
                        ' only the 140-pixel top area.
                        DisabledAllButtons()
                        Me.Enabled = True
                        TableLayoutPanel2.Enabled = False
                        TableLayoutPanel2.Visible = False
                        TableLayoutPanel3.Enabled = False
                        TableLayoutPanel3.Visible = False
                        Me.BackColor = _baseColor
                        Me.BorderStyle = BorderStyle.None
                        Me.MinimumSize = New Size(450, 140)
                        Me.Size = New Size(450, 140)
                End Select
                ' Runs after every case, so the menu button always follows withMenuButton,
                ' overriding whatever Disabled/EnabledAllButtons set.
                btnMenu.Visible = _withMenuButton
                btnMenu.Enabled = _withMenuButton
                Application.DoEvents()
            Catch ex As Exception
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Returns the live array, not a copy, and it is Nothing until something fills it.
    ''' </summary>
    Public ReadOnly Property Lkey() As String()
        Get
            Return _Lkey
        End Get
    End Property
    ''' <summary>
    ''' The first assignment swaps the PC/FS panel for the Plus panel at the same location and grows
    ''' the surrounding controls by the height difference. For example, a Plus panel 40 pixels
    ''' taller makes pnlChg2 and the group box 40 pixels taller, moves TableLayoutPanel2 down 40 and
    ''' collapses its row 3 to 0%. Nothing shows the unavailable text in all three labels and keeps
    ''' the previous _cloudLicense.
    ''' </summary>
    Public WriteOnly Property CloudLicense() As WebAPI.JALROTRA.License
        Set(ByVal value As WebAPI.JALROTRA.License)
            If _cloudFirst Then
                pnlPCFS.Visible = False
                pnlPlus.Visible = True
                pnlPlus.Location = pnlPCFS.Location
                Dim dif As Integer = pnlPlus.Height - pnlPCFS.Height
                pnlChg2.Height += dif
                grpBoxLicense.Height += dif
                TableLayoutPanel2.Top += dif
                Me.TableLayoutPanel2.RowStyles(3) = New RowStyle(System.Windows.Forms.SizeType.Percent, 0)
                _cloudFirst = False
            End If

            If IsNothing(value) Then
                lblCloudCapacity.Text = "取得できません"
                lblStartDate.Text = "取得できません"
                lblExpirationDate.Text = "取得できません"
            Else
                lblCloudCapacity.Text = value.CapacityGB.ToString & ".0 GB"
                ' Dashes become slashes before Date.Parse. The setter has no handler, so text that
                ' does not parse throws out to the assigning code.
                lblStartDate.Text = Date.Parse(value.StartOn.Replace("-", "/")).ToString("yyyy/MM/dd")
                ' For subscriptions the end label shows the support limit, with the same sentinel
                ' handling as SetLimitSupport. Otherwise it shows EndOn.
                If value.IsSubscription Then
                    If value.SupportLimit.Trim = "2099-12-31" _
                    Or value.SupportLimit.Trim = "0000-00-00" Then
                        lblExpirationDate.Text = "サービス継続中"
                    ElseIf value.SupportLimit.Trim = "2099/12/31" _
                    Or value.SupportLimit.Trim = "0000/00/00" Then
                        lblExpirationDate.Text = "サービス継続中"
                    Else
                        lblExpirationDate.Text = Date.Parse(value.SupportLimit.Replace("-", "/")).ToString("yyyy/MM/dd") & " (サブスクリプション)"
                    End If
                Else
                    lblExpirationDate.Text = Date.Parse(value.EndOn.Replace("-", "/")).ToString("yyyy/MM/dd")
                End If

                _cloudLicense = value
            End If

        End Set
    End Property
    ''' <summary>
    ''' Runs the setup in a fixed order: resource layout, fingerprint, guide text, API URL,
    ''' clsActivation, registration check, connectivity and proxy sharing, user info, trial limit,
    ''' control layout, then an optional registration prompt. An early Exit Sub skips everything
    ''' after it, and the ByRef outputs keep their values at that point. isReqGetLicenseStatus,
    ''' isReqDownLoadModule and isNewestVersionForMSSQL are accepted but not read here.
    ''' </summary>
    Public Sub Init _
                    (ByVal isDebug As Boolean, _
                        ByVal iniFile As String, _
                        ByVal isReqGetLicenseStatus As Boolean, ByVal isReqGetUserInfo As Boolean, _
                        ByVal isReqDownLoadModule As Boolean, _
                        ByVal isReqGetTrialLimit As Boolean, _
                        ByVal rm As Resources.ResourceManager, _
                        ByRef eRegistedLicence As enmRegistedLicence, ByRef eTimeLimit As enmTimeLimit, ByRef eQtyLicence As enmQtyLicence, ByRef eRegistedUserinfo As enmRegistedUserInfo, _
                        Optional ByRef proxyUser As String = "", Optional ByRef proxyPass As String = "", Optional ByRef proxyHost As String = "", _
                        Optional ByRef isUseIESetting As Boolean = False, Optional ByRef isConnected As Boolean = False, _
                        Optional ByRef isNewestVersionForMSSQL As Boolean = False)

        Try
            ' A resource manager switches the control into resource-driven mode: the support-limit
            ' row and maintenance button are hidden, and later methods take resource URLs and
            ' names instead of the built-in ones.
            _rm = rm
            If Not _rm Is Nothing Then
                lblFix4.Visible = False
                txtLimitSupport.Visible = False
                txtLimitSupport.Enabled = False
                PictureBox3.Visible = False
                btnEntryMente.Visible = False
                btnEntryMente.Enabled = False
                Me.TableLayoutPanel2.RowStyles(3) = New RowStyle(System.Windows.Forms.SizeType.Percent, 0)
            End If
            _iniFile = iniFile
            ' Must run before clsActivation is created because _fingerPrint goes to its
            ' constructor. Its result is not checked, so an empty fingerprint is passed on.
            MakeFingerPrint()

            If Not InitDisp() Then
                Exit Sub
            End If
            ' GetApiUrl returns an empty string after an exception, and the setup stops here
            ' without creating clsActivation.
            _apiUrl = GetApiUrl(iniFile)
            If _apiUrl = "" Then
                Exit Sub
            End If

            Dim cloud_plus_url As String
            ' String.Contains is case-sensitive, so only an uppercase DEV in the resolved URL
            ' selects the development cloud path.
            If _apiUrl.Contains("DEV") Then
                cloud_plus_url = URL_BASE_D & "cloud_plus/airback2"
            Else
                cloud_plus_url = URL_BASE & "cloud_plus/airback2/"
            End If
            _Activation = New clsActivation(isDebug, _eAirBack, _kindVersion, _apiUrl, cloud_plus_url, _fingerPrint, _version, _versionMSSQL, _versionOp)

            If _Activation Is Nothing Then
                MessageBox.Show(Me, "アクティベーションクラス生成失敗", CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim isRegistered As Boolean = False
            Dim Lkey() As String = Nothing
            Dim msg As String = ""
            Dim responseTable As New Hashtable
            ' Fills the caller's eRegistedLicence, the local isRegistered flag and the four-part
            ' key. A False result ends Init here, leaving user info, trial limit and control
            ' layout untouched.
            If Not _Activation.CheckOnlyActivation(_eAirBack, eRegistedLicence, isRegistered, Lkey, msg) Then
                Exit Sub
            End If
            _Lkey = Lkey
            ' The connectivity check receives the proxy values ByRef. Copying them into
            ' modActivation's shared fields afterwards makes later dialogs and checks use the same
            ' proxy.
            isConnected = modActivation.IsInternetConnected(proxyUser, proxyPass, proxyHost, isUseIESetting, False)
            modActivation._proxyUser = proxyUser
            modActivation._proxyPass = proxyPass
            modActivation._proxyHost = proxyHost
            modActivation._isUseIESetting = isUseIESetting
            ' A non-empty customer_type in the ini counts as user information already registered,
            ' so the server is not asked again.
            Dim ci As String = ReadStringFromIni(_iniFile, "UserInfomation", "customer_type", "")
            If Not ci = "" Then
                eRegistedUserinfo = enmRegistedUserInfo.YES
            End If
            ' The server is queried only when requested and nothing is cached. The answer is
            ' written to the ini only if the key is registered, the server returned a
            ' customer_type and the ini file already exists.
            If isReqGetUserInfo AndAlso ci = "" Then
                _Activation.GetOnlyUserInformation(isRegistered, Lkey, responseTable, eRegistedUserinfo, proxyUser, proxyPass, proxyHost, isUseIESetting, isConnected)
                _eRegistedUserInfo = eRegistedUserinfo
                _responseTable = responseTable
                If isRegistered AndAlso CStr(responseTable.Item("customer_type")) <> "" Then
                    If IO.File.Exists(iniFile) Then
                        WriteUserInfoToIni(iniFile, responseTable)
                    End If
                End If
            End If
            ' When not requested, eTimeLimit keeps whatever value the caller passed in.
            If isReqGetTrialLimit Then
                _Activation.GetOnlyTrialLimit(isRegistered, eTimeLimit)
            End If

            lblVerItem.Visible = _showVersion
            lblVersion.Visible = _showVersion
            ' Passes eRegistedUserinfo ByRef, so a private or company customer_type found here
            ' also marks the caller's value as YES.
            SetControlsAtNormal(eRegistedLicence, eTimeLimit, eRegistedUserinfo, responseTable, Lkey)
            ' A licensed installation without user info opens the registration flow right away,
            ' unless the ini's later flag is 1. The support and maintenance buttons stay disabled
            ' until registration succeeds.
            If modActivation._rm Is Nothing AndAlso eRegistedLicence = enmRegistedLicence.YES And eRegistedUserinfo = enmRegistedUserInfo.NO Then
                btnSupport2.Enabled = False
                btnEntryMente.Enabled = False
                Dim strLater = ReadStringFromIni(_iniFile, "UserInfomation", "later", "0")
                If Not strLater.Trim = "1" Then
                    If EntryUserInfo() Then
                        eRegistedUserinfo = enmRegistedUserInfo.YES
                    End If
                End If
            End If
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' 008 の旧い形の Init（iniFile が先頭、isDebug と rm なし）
    ''' </summary>
    Public Sub Init(ByVal iniFile As String, _
                    Optional ByVal isReqGetLicenseStatus As Boolean = False, Optional ByVal isReqGetUserInfo As Boolean = False, _
                    Optional ByVal isReqDownLoadModule As Boolean = False, Optional ByVal isReqGetTrialLimit As Boolean = False, _
                    Optional ByRef eRegistedLicence As enmRegistedLicence = enmRegistedLicence.NO, Optional ByRef eTimeLimit As enmTimeLimit = enmTimeLimit.AFTER, _
                    Optional ByRef eQtyLicence As enmQtyLicence = enmQtyLicence.OVER, Optional ByRef eRegistedUserinfo As enmRegistedUserInfo = enmRegistedUserInfo.NO, _
                    Optional ByRef proxyUser As String = "", Optional ByRef proxyPass As String = "", Optional ByRef proxyHost As String = "", _
                    Optional ByRef isUseIESetting As Boolean = False, Optional ByRef isConnected As Boolean = False, _
                    Optional ByRef isNewestVersionForMSSQL As Boolean = False)
        ' Forwards with _modeDebug as isDebug and no resource manager, so every resource-driven
        ' branch stays off.
        Init(_modeDebug, iniFile, isReqGetLicenseStatus, isReqGetUserInfo, isReqDownLoadModule, isReqGetTrialLimit, Nothing, _
             eRegistedLicence, eTimeLimit, eQtyLicence, eRegistedUserinfo, proxyUser, proxyPass, proxyHost, isUseIESetting, isConnected, isNewestVersionForMSSQL)
    End Sub
    ''' <summary>
    ''' Writes each known key into the ini's UserInfomation section only when its value is
    ''' non-empty. A missing key yields Nothing, which VB's string comparison treats as equal to an
    ''' empty string, so absent fields leave existing ini values in place.
    ''' </summary>
    Private Function WriteUserInfoToIni(ByVal iniFile As String, ByVal responseTable As Hashtable) As Boolean
        Try

            If Not CStr(responseTable.Item("company_name")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "company_name", responseTable.Item("company_name"))
            End If
            If Not CStr(responseTable.Item("company_nameread")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "company_nameread", responseTable.Item("company_nameread"))
            End If
            If Not CStr(responseTable.Item("company_branch")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "company_branch", responseTable.Item("company_branch"))
            End If
            If Not CStr(responseTable.Item("company_division")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "company_division", responseTable.Item("company_division"))
            End If
            If Not CStr(responseTable.Item("company_charge_last_name")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "company_charge_last_name", responseTable.Item("company_charge_last_name"))
            End If
            If Not CStr(responseTable.Item("company_charge_first_name")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "company_charge_first_name", responseTable.Item("company_charge_first_name"))
            End If
            If Not CStr(responseTable.Item("company_charge_last_nameread")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "company_charge_last_nameread", responseTable.Item("company_charge_last_nameread"))
            End If
            If Not CStr(responseTable.Item("company_charge_first_nameread")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "company_charge_first_nameread", responseTable.Item("company_charge_first_nameread"))
            End If
            If Not CStr(responseTable.Item("company_category")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "company_category", responseTable.Item("company_category"))
            End If
            If Not CStr(responseTable.Item("company_employees")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "company_employees", responseTable.Item("company_employees"))
            End If
            If Not CStr(responseTable.Item("company_tel")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "company_tel", responseTable.Item("company_tel"))
            End If
            If Not CStr(responseTable.Item("last_name")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "last_name", responseTable.Item("last_name"))
            End If
            If Not CStr(responseTable.Item("first_name")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "first_name", responseTable.Item("first_name"))
            End If
            If Not CStr(responseTable.Item("last_nameread")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "last_nameread", responseTable.Item("last_nameread"))
            End If
            If Not CStr(responseTable.Item("first_nameread")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "first_nameread", responseTable.Item("first_nameread"))
            End If
            If Not CStr(responseTable.Item("birthday")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "birthday", responseTable.Item("birthday"))
            End If
            If Not CStr(responseTable.Item("sex")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "sex", responseTable.Item("sex"))
            End If
            If Not CStr(responseTable.Item("job")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "job", responseTable.Item("job"))
            End If
            If Not CStr(responseTable.Item("pcskill")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "pcskill", responseTable.Item("pcskill"))
            End If
            If Not CStr(responseTable.Item("email")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "email", responseTable.Item("email"))
            End If
            ' customer_type is the key Init and WriteUserInformation read to decide whether user
            ' information is already stored, so whether it gets written controls later server
            ' lookups.
            If Not CStr(responseTable.Item("customer_type")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "customer_type", responseTable.Item("customer_type"))
            End If
            If Not CStr(responseTable.Item("zip")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "zip", responseTable.Item("zip"))
            End If
            If Not CStr(responseTable.Item("pref")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "pref", responseTable.Item("pref"))
            End If
            If Not CStr(responseTable.Item("city")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "city", responseTable.Item("city"))
            End If
            If Not CStr(responseTable.Item("street")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "street", responseTable.Item("street"))
            End If
            If Not CStr(responseTable.Item("building")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "building", responseTable.Item("building"))
            End If
            If Not CStr(responseTable.Item("question_product")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "question_product", responseTable.Item("question_product"))
            End If
            If Not CStr(responseTable.Item("question_product_detail")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "question_product_detail", responseTable.Item("question_product_detail"))
            End If
            If Not CStr(responseTable.Item("question_send_information")) = "" Then
                modActivation.WriteToIni(iniFile, "UserInfomation", "question_send_information", responseTable.Item("question_send_information"))
            End If
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the ini's Download/url entry after passing it through EzCrypt, or the production root
    ''' if the entry is empty. ModeDebug then overrides either choice. The method also assigns
    ''' _apiUrl as a side effect.
    ''' </summary>
    Private Function GetApiUrl(ByVal iniFile As String) As String
        Try
            Dim c As String = ReadStringFromIni(iniFile, "Download", "url", "")
            If Not c = "" Then
                ' The buffer holds as many bytes as the ini value has characters. After ASCII
                ' decoding, trailing NUL padding is trimmed, so an output shorter than the input
                ' still yields a clean URL.
                Dim buf(c.Length - 1) As Byte
                EzCrypt(c, buf(0))
                _apiUrl = System.Text.Encoding.ASCII.GetString(buf).TrimEnd(Chr(0))
            Else
                _apiUrl = URL_BASE
            End If
            If _modeDebug Then
                _apiUrl = URL_BASE_D
            End If

            If _apiUrl = "" Then
                MessageBox.Show(Me, "ABA API用URLが定義されていない。", "Init", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return _apiUrl
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' With a resource manager the guide starts with the resource's long product name. Otherwise it
    ''' uses a hard-coded name per product kind, and ForFS or any unlisted kind keeps
    ''' IndividualValue.PRODUCT_NAME. The control is then shown or hidden by mode.
    ''' </summary>
    Private Function InitDisp() As Boolean
        Try
            If Not _rm Is Nothing Then
                lblVariableMsg.Text = DirectCast(_rm.GetObject("nameProductLong"), String) & MSG_GUIDE1
            Else
                Dim strMsg1Head As String = IndividualValue.PRODUCT_NAME
                Select Case _eAirBack
                    Case clsActivation.enmAirBack.ForPC
                        strMsg1Head = "Air Back 2 for PC"
                    Case clsActivation.enmAirBack.ForMSSQL
                        strMsg1Head = "Air Back for MSSQL"
                    Case clsActivation.enmAirBack.Personal
                        strMsg1Head = "Air Back Personal"
                    Case clsActivation.enmAirBack.PlusServer
                        strMsg1Head = "Air Back 2 Plus for Server"
                End Select
                ' The legacy enum names equal REGULAR, so they take that branch and get the
                ' activation guide instead of the no-licence-needed text.
                Select Case _kindVersion
                    Case enmVersion.BETA
                        lblVariableMsg.Text = String.Format(MSG_GUIDE2_FORMAT, strMsg1Head, "β版")
                    Case enmVersion.RC
                        lblVariableMsg.Text = String.Format(MSG_GUIDE2_FORMAT, strMsg1Head, "RC版")
                    Case enmVersion.REGULAR
                        lblVariableMsg.Text = strMsg1Head & MSG_GUIDE1
                End Select
            End If
            lblVerItem.Visible = _showVersion
            lblVersion.Visible = _showVersion
            ' The placeholder modes stay hidden, while AtNormal and AtSimple are made visible here
            ' even if the host had hidden the control.
            Select Case _actMode
                Case enmMode.AtStart, enmMode.AtDummy
                    Me.Visible = False
                Case Else
                    Me.Visible = True
            End Select

            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Also hides the menu button. The actMode setter restores it afterwards according to
    ''' withMenuButton.
    ''' </summary>
    Private Sub DisabledAllButtons()
        btnSupport1.Visible = False
        btnSupport1.Enabled = False
        btnSupport2.Visible = False
        btnSupport2.Enabled = False
        btnSupport3.Visible = False
        btnSupport3.Enabled = False
        btnSupport4.Visible = False
        btnSupport4.Enabled = False
        btnEntryMente.Visible = False
        btnEntryMente.Enabled = False
        btnMenu.Visible = False
        btnMenu.Enabled = False
    End Sub
    ''' <summary>
    ''' The maintenance-entry button is the only one with a condition: it is disabled by either the
    ''' subscription flag or the flag file next to the assembly.
    ''' </summary>
    Private Sub EnabledAllButtons()
        btnSupport1.Visible = True
        btnSupport1.Enabled = True
        btnSupport2.Visible = True
        btnSupport2.Enabled = True
        btnSupport3.Visible = True
        btnSupport3.Enabled = True
        btnSupport4.Visible = True
        btnSupport4.Enabled = True
        btnEntryMente.Visible = True
        btnEntryMente.Enabled = (Not _isSubscription) And (Not SubscriptionFileExists())
        btnMenu.Visible = True
        btnMenu.Enabled = True
    End Sub
    ''' <summary>
    ''' Builds a registry path followed by a default-icon value that quotes the running executable
    ''' with icon index 0, and hands it to clsActivation along with 30. Returns False when Init has
    ''' not created the activation object.
    ''' </summary>
    Public Function SetFirstWizardInfoToRegistry() As Boolean
        Try
            If Not _Activation Is Nothing Then
                Dim c As String = "SOFTWARE\Classes\AirBack.Document\DefaultIcon default \""""" & Application.ExecutablePath & ",0""\"""
                Return _Activation.SetFirstWizardInfoToRegistry(30, c)
            Else
                Return False
            End If
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Delegates to clsActivation, returning False when Init has not created it. Errors are logged
    ''' and shown.
    ''' </summary>
    Public Function SetHKLMValueToRegistry(ByVal para As String) As Boolean
        Try
            If Not _Activation Is Nothing Then
                Return _Activation.SetHKLMValueToRegistry(para)
            Else
                Return False
            End If
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Only the FS and Plus Server kinds have a service to restart; every other kind returns False
    ''' without contacting clsActivation. Errors are logged only, with no message box.
    ''' </summary>
    Public Function ReStartService() As Boolean
        Try
            If (Not _eAirBack = clsActivation.enmAirBack.ForFS) And (Not _eAirBack = clsActivation.enmAirBack.PlusServer) Then
                Return False
            End If
            If Not _Activation Is Nothing Then
                Return _Activation.ReStartService
            Else
                Return False
            End If
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Requires an existing ini and a completed Init, since it dereferences _Activation. Each call
    ''' refreshes the registration state and _Lkey. It returns True without contacting the server
    ''' when the ini already holds a customer_type, and otherwise writes the server's answer only
    ''' for a registered key that came back with a customer_type.
    ''' </summary>
    Public Function WriteUserInformation() As Boolean
        Try
            If Not IO.File.Exists(_iniFile) Then
                Return False
            End If
            Dim isRegistered As Boolean = False
            Dim Lkey() As String = Nothing
            Dim msg As String = ""
            Dim responseTable As New Hashtable
            If Not _Activation.CheckOnlyActivation(_eAirBack, _eRegistedLicence, isRegistered, Lkey, msg) Then
                Return False
            End If
            _Lkey = Lkey
            ' Connectivity is checked before the cache test so the flag is ready for
            ' GetOnlyUserInformation. The check runs even when the cached path returns early.
            Dim isConnected As Boolean = modActivation.IsInternetConnected(_proxyUser, _proxyPass, _proxyHost, _isUseIESetting, False)
            Dim ci As String = ReadStringFromIni(_iniFile, "UserInfomation", "customer_type", "")
            If Not ci = "" Then
                Return True
            End If
            _Activation.GetOnlyUserInformation(isRegistered, Lkey, responseTable, _eRegistedUserInfo, _proxyUser, _proxyPass, _proxyHost, _isUseIESetting, isConnected)
            If isRegistered AndAlso CStr(responseTable.Item("customer_type")) <> "" Then
                WriteUserInfoToIni(_iniFile, responseTable)
            Else
                Return False
            End If
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Opens a new modeless window on every call. The field keeps only the latest one, and earlier
    ''' windows stay open.
    ''' </summary>
    Public Sub DisplayInformation()
        Try
            _frmDisplayInfomation = New frmDisplayInfomation(_eAirBack)
            _frmDisplayInfomation.Show()
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Resets supportLimit and isRegisteredUserInfo but not isSubscription before calling
    ''' clsActivation. On success it builds an HTML-style notice from the date, author, title and
    ''' detail and refreshes the support-limit box. It returns an empty string if the call fails or
    ''' all four parts are empty.
    ''' </summary>
    Public Function MakeInformationFile(Optional ByRef isRegisteredUserInfo As Boolean = False, Optional ByRef supportLimit As String = "", Optional ByRef isSubscription As Boolean = False) As String
        Try
            Dim InfoDate As String = ""
            Dim InfoAuthor As String = ""
            Dim InfoTitle As String = ""
            Dim InfoDetail As String = ""
            Dim InfoParam As String = ""
            Dim msg As String = ""
            Dim Lkey As String = ""
            supportLimit = ""
            isRegisteredUserInfo = False
            ' Joins the four key parts without separators, the same form SendCompressData and
            ' EntryMente send.
            If Not _Lkey Is Nothing Then
                Lkey = _Lkey(0) & _Lkey(1) & _Lkey(2) & _Lkey(3)
            End If


            If _Activation.MakeInformationFile( _
                    Lkey, _responseTable, supportLimit, isSubscription, isRegisteredUserInfo, _
                    InfoDate, InfoAuthor, InfoTitle, InfoDetail, _
                    _proxyUser, _proxyPass, _proxyHost, _isUseIESetting, InfoParam) Then
                ' One non-empty part is enough. For example, a title alone still produces all four
                ' captions, with the date and author empty.
                If InfoDate <> "" Or InfoAuthor <> "" Or InfoTitle <> "" Or InfoDetail <> "" Then
                    msg = "配信日時：" & InfoDate & "</br>" _
                              & "配信者：" & InfoAuthor & "</br>" _
                              & "タイトル：" & InfoTitle & "</br>" _
                              & "<blockquote>" & InfoDetail
                End If

                If isSubscription Then
                    If supportLimit.Trim = "2099-12-31" _
                Or supportLimit.Trim = "0000-00-00" Then
                        txtLimitSupport.Text = "サービス継続中"
                    ElseIf supportLimit.Trim = "2099/12/31" _
                    Or supportLimit.Trim = "0000/00/00" Then
                        txtLimitSupport.Text = "サービス継続中"
                    Else
                        ' CDate throws on text that is not a date. The handler then logs the
                        ' error, shows it and returns an empty string.
                        txtLimitSupport.Text = CDate(supportLimit).ToString("yyyy/MM/dd") & " (サブスクリプション)"
                    End If
                Else
                    If Not IsDate(supportLimit) Then
                        txtLimitSupport.Text = ""
                    Else
                        txtLimitSupport.Text = CDate(supportLimit).ToString("yyyy/MM/dd")
                    End If
                End If
            End If
            Return msg
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Seeds modActivation's shared proxy fields from the arguments, then shows dlgProxy. On OK the
    ''' shared fields are copied back into the ByRef arguments. On Cancel the arguments stay
    ''' unchanged, but the shared fields keep the seeded values.
    ''' </summary>
    Public Function SetProxy(ByVal frmOwner As Form, ByRef proxyUser As String, ByRef proxyPass As String, ByRef proxyHost As String, ByRef isUseIESetting As Boolean) As Boolean
        Try
            modActivation._proxyUser = proxyUser
            modActivation._proxyPass = proxyPass
            modActivation._proxyHost = proxyHost
            modActivation._isUseIESetting = isUseIESetting
            Dim dlg As New dlgProxy

            If dlg.ShowDialog(frmOwner) = DialogResult.OK Then

                proxyUser = modActivation._proxyUser
                proxyPass = modActivation._proxyPass
                proxyHost = modActivation._proxyHost
                isUseIESetting = modActivation._isUseIESetting

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Lays out the control for the given registration state. For a registered key it also looks up
    ''' the support ID and the display name, promoting eRegistedUserInfo to YES through ByRef when a
    ''' private or company customer type is found.
    ''' </summary>
    Private Sub SetControlsAtNormal(ByVal eRegistedLicence As enmRegistedLicence, ByVal eTimeLimit As enmTimeLimit, ByRef eRegistedUserInfo As enmRegistedUserInfo, ByVal responseTable As Hashtable, ByVal Lkey() As String)
        Try
            lblVerItem.Visible = _showVersion
            lblVersion.Visible = _showVersion
            ' Split by dot and keep three parts. For a four-part version the fourth part is
            ' dropped from the label.
            Dim aryVersion() As String = Split(_version, ".")
            If Not aryVersion.Length < 3 Then
                lblVersion.Text = aryVersion(0) & "." & aryVersion(1) & "." & aryVersion(2)
            End If
            ' Both the entry row and the display row receive the same four parts, so the array
            ' must hold at least four elements.
            If Not Lkey Is Nothing Then
                txtKey11.Text = Lkey(0)
                txtKey12.Text = Lkey(1)
                txtKey13.Text = Lkey(2)
                txtKey14.Text = Lkey(3)
                txtKey21.Text = Lkey(0)
                txtKey22.Text = Lkey(1)
                txtKey23.Text = Lkey(2)
                txtKey24.Text = Lkey(3)
            End If

            Select Case eRegistedLicence
                ' Unregistered: only inquiry, manual and menu stay usable, and the key-entry panel
                ' is shown.
                Case enmRegistedLicence.NO
                    btnSupport1.Enabled = False
                    btnSupport2.Enabled = False
                    btnSupport3.Enabled = True
                    btnSupport4.Enabled = True
                    btnEntryMente.Enabled = False
                    btnMenu.Enabled = True
                    grpBoxLicense.Text = "ライセンスキー入力"
                    pnlChg2.Enabled = False
                    pnlChg2.Visible = False
                    pnlChg1.Enabled = True
                    pnlChg1.Visible = True
                Case enmRegistedLicence.YES
                    btnSupport1.Enabled = True
                    ' In resource-driven mode the support-data button is enabled at once.
                    ' Otherwise it waits until a recognised customer type confirms registered user
                    ' info.
                    If Not _rm Is Nothing Then
                        btnSupport2.Enabled = True
                    Else
                        btnSupport2.Enabled = False
                    End If
                    btnSupport3.Enabled = True
                    btnSupport4.Enabled = True
                    btnEntryMente.Enabled = (Not _isSubscription) And (Not SubscriptionFileExists())
                    btnMenu.Enabled = True
                    grpBoxLicense.Text = "ご登録情報"
                    pnlChg2.Enabled = True
                    pnlChg2.Visible = True
                    pnlChg1.Enabled = False
                    pnlChg1.Visible = False
                    Dim supportID As String = ""
                    ' The display row is copied from the entry row rather than from Lkey. When
                    ' Lkey is Nothing, the text the user typed is what appears.
                    txtKey21.Text = txtKey11.Text
                    txtKey22.Text = txtKey12.Text
                    txtKey23.Text = txtKey13.Text
                    txtKey24.Text = txtKey14.Text
                    ' The support ID is requested from the four entry texts. If that call fails,
                    ' the name label and eRegistedUserInfo are left as they were.
                    If _Activation.GetSupportID(txtKey11.Text, txtKey12.Text, txtKey13.Text, txtKey14.Text, supportID) Then
                        lblIDNo.Text = supportID
                        ' The in-memory table comes first and is lowercased before matching; the
                        ' ini fallback is compared as stored. So a customer type spelled Company
                        ' matches the company case from the server table but falls to Else from
                        ' the ini, where the name shows without marking user info as registered.
                        If Not responseTable Is Nothing AndAlso Not responseTable.Item("customer_type") Is Nothing Then
                            Select Case responseTable.Item("customer_type").ToString.ToLower
                                Case "private"
                                    lblUserName.Text = responseTable.Item("last_name").ToString & " " & responseTable.Item("first_name").ToString
                                    btnSupport2.Enabled = True
                                    eRegistedUserInfo = enmRegistedUserInfo.YES
                                Case "company"
                                    lblUserName.Text = responseTable.Item("company_name").ToString
                                    btnSupport2.Enabled = True
                                    eRegistedUserInfo = enmRegistedUserInfo.YES
                                Case Else
                                    lblUserName.Text = responseTable.Item("last_name").ToString & " " & responseTable.Item("first_name").ToString
                            End Select
                        Else
                            Dim [cType] As String = ReadStringFromIni(_iniFile, "UserInfomation", "customer_type", "")
                            Select Case [cType]
                                Case "private"
                                    lblUserName.Text = ReadStringFromIni(_iniFile, "UserInfomation", "last_name", "") & " " & ReadStringFromIni(_iniFile, "UserInfomation", "first_name", "")
                                    btnSupport2.Enabled = True
                                    eRegistedUserInfo = enmRegistedUserInfo.YES
                                Case "company"
                                    lblUserName.Text = ReadStringFromIni(_iniFile, "UserInfomation", "company_name", "")
                                    btnSupport2.Enabled = True
                                    eRegistedUserInfo = enmRegistedUserInfo.YES
                                Case Else
                                    lblUserName.Text = ReadStringFromIni(_iniFile, "UserInfomation", "last_name", "") & " " & ReadStringFromIni(_iniFile, "UserInfomation", "first_name", "")
                            End Select
                        End If
                    End If



            End Select
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Looks beside the executing assembly rather than the start-up executable. Any exception is
    ''' logged and reported as no file.
    ''' </summary>
    Private Function SubscriptionFileExists() As Boolean
        Dim result As Boolean = False

        Try
            Dim pathAssembly As String = System.Reflection.Assembly.GetExecutingAssembly().Location
            Dim pathSubscription As String = System.IO.Path.GetDirectoryName(pathAssembly)
            Dim filename As String = IO.Path.Combine(pathSubscription, SUBSC_FLAG_FILENAME)

            result = IO.File.Exists(filename)

        Catch ex As Exception
            Dim [mybase] As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod()
            WriteLogForSupport(String.Format("{0}:{1}", [mybase].Name, ex.Message))
        End Try

        Return result
    End Function
    ''' <summary>
    ''' Returns at once once a fingerprint exists. Otherwise the registry install date must form a
    ''' valid date, or the method returns False without a message. The native fingerprint is decoded
    ''' as ASCII with trailing NULs removed, and an empty result triggers a warning.
    ''' </summary>
    Public Function MakeFingerPrint() As Boolean
        Try
            If Not _fingerPrint = "" Then
                Return True
            End If
            Dim macid As String = ""
            Dim installday As String = ""
            ' The return value is ignored. When the registry read fails, installday stays empty,
            ' IsDate rejects it and the fingerprint is not made.
            GetInstallDate(installday)
            If Not IsDate(installday) Then
                Return False
            End If
            ' A VB array bound of 32 allocates 33 bytes.
            Dim buf(32) As Byte

            If GetFingerPrint(buf(0)) Then
                Dim b() As Char = New Char() {Chr(0)}
                _fingerPrint = System.Text.Encoding.ASCII.GetString(buf).TrimEnd(b)
            Else
                _fingerPrint = ""
            End If

            If _fingerPrint.Trim = "" Then
                MessageBox.Show(Me, "指紋作成に失敗しました。:" & macid, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            Return True

        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Joins the three integers with slashes without zero-padding, so month 3 and day 7 appear as 3
    ''' and 7. IsDate in MakeFingerPrint still accepts that form.
    ''' </summary>
    Private Function GetInstallDate(ByRef installday As String) As Boolean
        Try
            Dim retErr As String = Nothing
            Dim yyyy As Integer
            Dim mm As Integer
            Dim dd As Integer
            Dim ret As Boolean = GetInstallDateFromRegistry(yyyy, mm, dd)

            If ret Then
                installday = yyyy & "/" & mm & "/" & dd
            End If

            Return ret
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Shows the out-of-limit dialog modally, the Personal variant for Personal and the normal one
    ''' for every other kind, and disposes it when it closes.
    ''' </summary>
    Public Sub DispOutofLimit()
        Try
            Select Case _eAirBack
                Case clsActivation.enmAirBack.Personal
                    _frmOutofLimitPersonal = New dlgOutofLimitPersonal(_eAirBack, _kindVersion)
                    _frmOutofLimitPersonal.ShowDialog(Me)
                    _frmOutofLimitPersonal.Dispose()
                Case Else
                    _frmOutofLimitNormal = New dlgOutofLimitNormal(_eAirBack, _kindVersion)
                    _frmOutofLimitNormal.ShowDialog(Me)
                    _frmOutofLimitNormal.Dispose()
            End Select
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Only the FS and Personal kinds qualify; all others return False. After refreshing
    ''' registration and trial state, an expired trial returns False unless isDispOtherForm is set.
    ''' In that case the out-of-limit notice and frmSupport are shown, and Cancel returns False. A
    ''' licensed key, or an unlicensed one within the trial, returns True.
    ''' </summary>
    Public Function IsCanKickAgent(ByVal eAirBack As clsActivation.enmAirBack, ByVal supportLimit As String, _
                                   Optional ByVal isCheckUpdate As Boolean = False, Optional ByVal isDispOtherForm As Boolean = False) As Boolean
        Try
            If eAirBack <> clsActivation.enmAirBack.ForFS And eAirBack <> clsActivation.enmAirBack.Personal Then
                Return False
            End If
            Dim isRegistered As Boolean = False
            Dim msg As String = ""
            ' Refreshes the licence state and _Lkey using the eAirBack argument, while the dialogs
            ' below use the _eAirBack field.
            _Activation.CheckOnlyActivation(eAirBack, _eRegistedLicence, isRegistered, _Lkey, msg)
            _Activation.GetOnlyTrialLimit(isRegistered, _eTimeLimit)
            If _eTimeLimit = enmTimeLimit.AFTER Then
                If isDispOtherForm Then
                    If _eTimeLimit = enmTimeLimit.AFTER Then
                        Select Case eAirBack
                            Case clsActivation.enmAirBack.Personal
                                _frmOutofLimitPersonal = New dlgOutofLimitPersonal(_eAirBack, _kindVersion)
                                _frmOutofLimitPersonal.ShowDialog(Me)
                                _frmOutofLimitPersonal.Dispose()
                            Case Else
                                _frmOutofLimitNormal = New dlgOutofLimitNormal(_eAirBack, _kindVersion)
                                _frmOutofLimitNormal.ShowDialog(Me)
                                _frmOutofLimitNormal.Dispose()
                        End Select
                    End If
                    _frmSupport = New frmSupport(_isDebug, _iniFile, _version, _eAirBack, supportLimit, _isSubscription, "", "")
                    Dim result = _frmSupport.ShowDialog()
                    _frmSupport.Dispose()
                    If result = DialogResult.Cancel Then
                        Return False
                    End If
                    ' Re-reads the licence after the support form, so a key activated there is
                    ' picked up by the check below.
                    _Activation.CheckOnlyActivation(_eAirBack, _eRegistedLicence, isRegistered, _Lkey, msg)
                Else
                    Return False
                End If
            End If
            Dim ret As Boolean = False
            ' For example, an expired trial where the user activates in frmSupport yields YES here
            ' and returns True, even though _eTimeLimit is still AFTER.
            Select Case _eRegistedLicence
                Case enmRegistedLicence.NO
                    Select Case _eTimeLimit
                        Case enmTimeLimit.BEFORE
                            ret = True
                        Case enmTimeLimit.AFTER
                            ret = False
                    End Select
                Case enmRegistedLicence.YES
                    ret = True
            End Select
            ' A no-op when the fingerprint is already cached; otherwise it tries to create it
            ' before the result is returned.
            MakeFingerPrint()
            Return ret
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Disables the control and shows the wait cursor for the whole action, so nested dialogs
    ''' cannot start a second action. Exceptions, including those rethrown by MakeSupportData and
    ''' DispOnLineManual, are logged and shown here before the control is re-enabled. The cursor is
    ''' reset in Finally on every path.
    ''' </summary>
    Private Sub btnCommon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivation.Click, btnSupport1.Click, btnSupport2.Click, btnSupport3.Click, btnSupport4.Click, btnEntryMente.Click, btnMenu.Click
        Try
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            Select Case True
                Case sender Is btnActivation
                    DoAttestation()
                Case sender Is btnSupport1
                    EntryUserInfo()
                Case sender Is btnSupport2
                    MakeSupportData()
                Case sender Is btnSupport3
                    DispInquiryToRI()
                Case sender Is btnEntryMente
                    EntryMente()
                Case sender Is btnSupport4
                    DispOnLineManual()
                Case sender Is btnMenu
                    If _eRegistedLicence = enmRegistedLicence.YES Then
                        RaiseEvent ReturnMenu(True)
                    Else
                        RaiseEvent ReturnMenu(False)
                    End If
            End Select
            Me.Enabled = True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Enabled = True
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' The first address is only shown in the offline warning. The second is the registration page,
    ''' whose query carries l with the four key parts joined and a with the registry activation key.
    ''' Exceptions are logged without a message.
    ''' </summary>
    Private Function EntryMente() As Boolean
        Try
            Dim url = ""
            Select Case True
                Case _modeDebug = False
                    url = "https://www.vendor.example/register/airback2/"
                Case _modeDebug = True
                    url = "https://www.vendor.example/"
            End Select

            If Not IsInternetConnected(_proxyUser, _proxyPass, _proxyHost, _isUseIESetting, False) Then
                MessageBox.Show(Me, "インターネットに接続できません。" & vbCrLf _
                & "インターネットに接続できる環境から下記URLにアクセスしてください。" & vbCrLf _
                & url, "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            Select Case True
                Case _modeDebug = False
                    url = "https://www.vendor.example/register/airback2/index.html?l="
                Case _modeDebug = True
                    url = "https://www.vendor.example/register/airback2/dev.html?l="
            End Select
            ' The read result is not checked. The buffer is decoded as ASCII with trailing NULs
            ' trimmed before being appended.
            Dim act(13) As Byte
            Dim ret As Boolean = GetActivationKeyFromRegistry(act(0), act.Length)
            ' Fetches the key on demand so the URL always has four parts to join.
            If _Lkey Is Nothing Then
                ReDim _Lkey(3)
                _Activation.GetLicensekey(_eAirBack, _Lkey(0), _Lkey(1), _Lkey(2), _Lkey(3))
            End If
            url = url & _Lkey(0) & _Lkey(1) & _Lkey(2) & _Lkey(3)
            Dim act2 As String = System.Text.Encoding.ASCII.GetString(act).TrimEnd(Chr(0))
            url = url & "&a=" & act2

            Dim p As Process = Process.Start(url)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' In resource-driven mode it opens the resource registration link in the browser when online
    ''' and returns True. Otherwise it opens frmUserEntry modally, prefilled from a cached table
    ''' that has a customer_type, and on OK lays out the control as registered with user info.
    ''' </summary>
    Private Function EntryUserInfo() As Boolean
        Try
            Dim url As String = ""
            If Not _rm Is Nothing Then
                url = DirectCast(_rm.GetObject("linkRegist"), String)
                If Not IsInternetConnected(_proxyUser, _proxyPass, _proxyHost, _isUseIESetting, False) Then
                    MessageBox.Show(Me, "インターネットに接続できません。" & vbCrLf _
                    & "インターネットに接続できる環境から下記URLにアクセスしてください。" & vbCrLf _
                    & url, "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
                Dim p As Process = Process.Start(url)
                Return True
            End If
            Dim isRegisteredUser As Boolean = False
            WriteLogForSupport("proxyUser[userCOntrolSuppurt] : " & _proxyUser)
            ' Logs only whether a password is set, masking it, while the user and host are logged
            ' as they are.
            WriteLogForSupport("proxyPass[userCOntrolSuppurt] : " & If(String.IsNullOrEmpty(_proxyPass), "", "********"))
            WriteLogForSupport("proxyHost[userCOntrolSuppurt] : " & _proxyHost)
            _frmUserEntry = New frmUserEntry(_eAirBack, _Activation, _iniFile, _rm, _proxyUser, _proxyPass, _proxyHost, _isUseIESetting)
            If Not _responseTable Is Nothing AndAlso Not _responseTable.Item("customer_type") Is Nothing Then
                _frmUserEntry.SetParam = _responseTable
            End If
            If _frmUserEntry.ShowDialog(Me) = DialogResult.OK Then
                isRegisteredUser = True
                ' If the form raised SendHashTable before closing, _responseTable already holds
                ' the newly entered data when the layout reads it.
                SetControlsAtNormal(enmRegistedLicence.YES, enmTimeLimit.AFTER, enmRegistedUserInfo.YES, _responseTable, Lkey)
            End If
            _frmUserEntry.Dispose()

            Return isRegisteredUser
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Needs all four key boxes filled and rejects keys that CommonFunc classifies as TRIAL.
    ''' Offline, or when online activation fails with the IE-setting flag raised, it falls back to
    ''' dlgLocalEntryReg. Online success refreshes the state and notifies the host, then either
    ''' finishes, in resource-driven mode, or continues straight into user registration.
    ''' </summary>
    Private Sub DoAttestation()
        Try
            If txtKey11.Text.Trim = "" Or txtKey12.Text.Trim = "" Or txtKey13.Text.Trim = "" Or txtKey14.Text.Trim = "" Then
                MessageBox.Show(Me, "ライセンスキーを入力してください。", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim strKey(3) As String
            strKey(0) = txtKey11.Text
            strKey(1) = txtKey12.Text
            strKey(2) = txtKey13.Text
            strKey(3) = txtKey14.Text
            Dim enmPv As CommonFunc.enmProVersion = CommonFunc.IdentifyProVersion(strKey(0), strKey(1), strKey(2), strKey(3))
            If enmPv = CommonFunc.enmProVersion.TRIAL Then
                MessageBox.Show(Me, "評価版からPro版にすることはできません。" & vbCrLf _
                & "インストールし直してください。", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If Not modActivation.IsInternetConnected(_proxyUser, _proxyPass, _proxyHost, _isUseIESetting, False) Then
' Reached either directly when offline or through GoTo when online activation failed and signalled
' the IE setting. Both paths use the same offline entry dialog.
RETRY:
                _dlgLocalEntryReg = New dlgLocalEntryReg
                _dlgLocalEntryReg.Activation = _Activation
                _dlgLocalEntryReg.DebugMode = _modeDebug
                _dlgLocalEntryReg.LicenseKey = strKey
                If _dlgLocalEntryReg.ShowDialog(Me) = DialogResult.OK Then
                    ' The control is re-laid as registered only on OK, but SetLKey and KickAgent
                    ' are raised after both OK and Cancel.
                    SetControlsAtNormal(enmRegistedLicence.YES, enmTimeLimit.AFTER, enmRegistedUserInfo.NO, _responseTable, strKey)
                End If
                RaiseEvent SetLKey(_Lkey)
                RaiseEvent KickAgent(True)
            Else
                Dim isUseIESetting As Boolean = False
                ' The last argument is a separate local that receives a retry signal from
                ' clsActivation. The shared _isUseIESetting passed before it is left as the proxy
                ' preference.
                If _Activation.ApplyActivateion(_version, txtKey11.Text, txtKey12.Text, txtKey13.Text, txtKey14.Text, _proxyUser, _proxyPass, _proxyHost, _isUseIESetting, isUseIESetting) = False Then
                    If isUseIESetting Then
                        GoTo RETRY
                    End If
                    Exit Sub
                Else
                    Dim isRegistered As Boolean = False
                    Dim msg As String = ""
                    ' Refreshes _eRegistedLicence and _Lkey from the newly stored activation
                    ' before the host is told about the key.
                    _Activation.CheckOnlyActivation(_eAirBack, _eRegistedLicence, isRegistered, _Lkey, msg)

                    btnSupport1.Enabled = True
                    btnSupport2.Enabled = True
                    RaiseEvent SetLKey(_Lkey)
                    RaiseEvent KickAgent(True)
                    If Not _rm Is Nothing Then
                        MessageBox.Show(Me, "アクティベーションに成功しました。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Re-reads the key into a fresh four-element array so the details panel
                        ' shows the stored key rather than what was typed.
                        ReDim _Lkey(3)
                        _Activation.GetLicensekey(_eAirBack, _Lkey(0), _Lkey(1), _Lkey(2), _Lkey(3))
                        SetControlsAtNormal(_eRegistedLicence, _eTimeLimit, _eRegistedUserInfo, _responseTable, _Lkey)
                        Exit Sub
                    End If
                    If MessageBox.Show(Me, "アクティベーションに成功しました。" & vbCrLf & "引き続きお客様情報の登録を行います。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information) = DialogResult.OK Then
                        _eRegistedLicence = enmRegistedLicence.YES
                        WriteLogForSupport("proxyUser[userCOntrolSuppurt-2] : " & _proxyUser)
                        WriteLogForSupport("proxyHost[userCOntrolSuppurt-2] : " & _proxyHost)
                        _frmUserEntry = New frmUserEntry(_eAirBack, _Activation, _iniFile, _rm, _proxyUser, _proxyPass, _proxyHost, _isUseIESetting)
                        _frmUserEntry.SetParam = _responseTable
                        If _frmUserEntry.ShowDialog(Me) = DialogResult.OK Then
                            _eRegistedUserInfo = enmRegistedUserInfo.YES
                            ' Fetches the key only if the activation check left _Lkey empty, so
                            ' the layout below has four parts to show.
                            If _Lkey Is Nothing Then
                                ReDim _Lkey(3)
                                _Activation.GetLicensekey(_eAirBack, _Lkey(0), _Lkey(1), _Lkey(2), _Lkey(3))
                            End If
                        End If
                        _frmUserEntry.Dispose()
                        SetControlsAtNormal(_eRegistedLicence, _eTimeLimit, _eRegistedUserInfo, _responseTable, _Lkey)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Failures are only logged; the user sees no message, and the layout stays as it was
            ' before the failing step.
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Starts from the per-product default, which a resource link overrides. When offline it only
    ''' shows the address to visit. Resource mode opens the link directly, and otherwise the ini's
    ''' Download/inquiry value is used with the chosen address as its default.
    ''' </summary>
    Public Sub DispInquiryToRI()
        Try
            Dim url As String = ""
            Select Case _eAirBack
                Case clsActivation.enmAirBack.Personal
                    url = INQUIRY_Personal
                Case Else
                    url = INQUIRY_Other
            End Select
            If Not _rm Is Nothing Then
                url = DirectCast(_rm.GetObject("linkInquiry"), String)
            End If
            If Not IsInternetConnected(_proxyUser, _proxyPass, _proxyHost, _isUseIESetting, False) Then
                MessageBox.Show(Me, "インターネットに接続できません。" & vbCrLf _
                & "インターネットに接続できる環境から下記URLにアクセスしてください。" & vbCrLf _
                & url, "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If Not _rm Is Nothing Then
                Dim p1 As Process = Process.Start(url)
                Exit Sub
            End If

            Dim tmp As String = ReadStringFromIni(_iniFile, "Download", "inquiry", url)
            If tmp = "" Then
                MessageBox.Show(Me, "INIファイル内に問い合わせ先URLの記述がありません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                Dim p As Process = Process.Start(tmp)
            End If
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' After a successful zip, resource mode and the Personal kind stop locally, the latter after
    ''' its follow-up dialog. Otherwise an offline machine is pointed to the upload page, and an
    ''' online one asks for consent and uploads. Exceptions are logged and rethrown as
    ''' ApplicationException for btnCommon_Click to show.
    ''' </summary>
    Private Sub MakeSupportData()
        Try
            Dim zipPath As String = ""
            Dim ret As Boolean = False

            ' MakeCompressData fills in the chosen zip path. It is empty only when a
            ' dialog was cancelled, which is why a cancel produces no message.
            ret = MakeCompressData(_iniFile, zipPath)
            If Not ret Then
                If Not zipPath = "" Then
                    MessageBox.Show(Me, "サポートデータの作成に失敗しました。" & vbCrLf _
                    & zipPath, "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Exit Sub
            End If
            ' The zip path is shown under the success text.
            MessageBox.Show(Me, "サポートデータの作成に成功しました。" & vbCrLf _
            & zipPath, "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)

            If Not _rm Is Nothing Then
                Exit Sub
            End If

            If _eAirBack = clsActivation.enmAirBack.Personal Then
                Dim dlgPsl As New dlgAfterMakeSupportData
                dlgPsl.ShowDialog(Me)
                Exit Sub
            End If

            If Not IsInternetConnected(_proxyUser, _proxyPass, _proxyHost, _isUseIESetting, False) Then
                MessageBox.Show(Me, "インターネットに接続できません。" & vbCrLf _
                & "インターネット接続出来る環境から下記URLにアクセスして、" & vbCrLf _
                & "サポートファイルをアップロードしてください。" & vbCrLf _
                & "https://www.vendor.example/contact/support_form/", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' On OK, the dialog's SendContentAndKind handler has set the inquiry text and product
            ' label on _Activation that the upload sends.
            _dlgPermitSendFile = New dlgPermitSendFile
            If Not _dlgPermitSendFile.ShowDialog(Me) = DialogResult.OK Then
                _dlgPermitSendFile.Dispose()
                Exit Sub
            Else
                _dlgPermitSendFile.Dispose()
            End If
            ' Lets the closed consent dialog repaint away before the blocking upload starts.
            Application.DoEvents()
            Dim sNo As String = ""
            Dim errMsg As String = ""
            ' The file at zipPath is the one that gets uploaded.
            ret = SendCompressData(zipPath, sNo, errMsg)
            If Not ret Then
                ' This exact error text means the inquiry was registered but the file upload was
                ' cancelled, so it gets an information message instead of the failure warning.
                If errMsg = "Upload File Canceled" Then
                    MessageBox.Show(Me, "サポートファイルのアップロードはキャンセルされました。" & vbCrLf _
                    & "お問い合わせ情報の登録のみ行いました。" & vbCrLf _
                    & zipPath, "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                MessageBox.Show(Me, "サポートデータの送信に失敗しました。" & vbCrLf _
                & errMsg & vbCrLf _
                & zipPath, "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(Me, "サポートデータの送信に成功しました。" & vbCrLf _
                & "送信ファイル：" & zipPath & vbCrLf _
                & "サポートNo.：" & sNo, "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Sends the joined key, the zip path and the cached user table, and receives the support
    ''' number through supportNo. On an exception the function falls through to its default False
    ''' with errMsg still empty.
    ''' </summary>
    Private Function SendCompressData(ByVal outPath As String, ByRef supportNo As String, Optional ByRef errMsg As String = "") As Boolean
        Try
            errMsg = ""
            If _Lkey Is Nothing Then
                ReDim _Lkey(3)
                _Activation.GetLicensekey(_eAirBack, _Lkey(0), _Lkey(1), _Lkey(2), _Lkey(3))
            End If
            Return _Activation.SendCompressData(_Lkey(0) & _Lkey(1) & _Lkey(2) & _Lkey(3), outPath, _responseTable, supportNo, errMsg)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Recreates a scratch folder under the temp path, asks for the zip location and then the log
    ''' date range, and copies support files plus licence.txt into the folder. It then zips the
    ''' folder and deletes it. outPath is empty only after a cancelled dialog, which MakeSupportData
    ''' relies on to stay silent; later failures keep the path so the failure message can show it.
    ''' </summary>
    Private Function MakeCompressData(ByVal iniPath As String, ByRef outPath As String) As Boolean
        Dim msg As String = ""
        Try
            outPath = ""
            Dim tempDir As String = System.IO.Path.GetTempPath
            ' The product name from clsActivation separates the scratch folders of different
            ' products under the RI folder.
            tempDir = System.IO.Path.Combine(tempDir, "RI\" & _Activation.GetProductName(_eAirBack) & "\SupportData")
            ' Clears leftovers from an earlier run, including one that failed before its own
            ' cleanup.
            If System.IO.Directory.Exists(tempDir) Then
                System.IO.Directory.Delete(tempDir, True)
            End If
            System.IO.Directory.CreateDirectory(tempDir)
            Dim sfd As New System.Windows.Forms.SaveFileDialog
            sfd.Filter = "圧縮ファイル(*.zip)|*.zip"
            If sfd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                sfd.Dispose()
                outPath = ""
                Return False
            Else
                outPath = sfd.FileName
                sfd.Dispose()
            End If
            _dlgTerm = New dlgTerm
            If Not _dlgTerm.ShowDialog(Me) = DialogResult.OK Then
                _dlgTerm.Dispose()
                outPath = ""
                Return False
            End If
            _dlgTerm.Dispose()

            ' With no collector, or when copying fails, it returns False while outPath still holds
            ' the chosen file, so the caller reports a failure.
            If _SupportFileCollector Is Nothing Then
                Return False
            End If
            If Not _SupportFileCollector.CopySupportFiles(tempDir, iniPath, _dtFrom, _dtTo) Then
                Return False
            End If
            ' Ensures the key array exists so licence.txt can be written. MakeInfoLicence's own
            ' result is not checked.
            If _Lkey Is Nothing Then
                ReDim _Lkey(3)
                _Activation.GetLicensekey(_eAirBack, _Lkey(0), _Lkey(1), _Lkey(2), _Lkey(3))
            End If
            MakeInfoLicence(tempDir, _Lkey)
            If Not MakeZipFile(tempDir, outPath, msg) Then
                MessageBox.Show(Me, "MakeZipFile失敗" & vbCrLf & msg, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            ' Removed only on success; after a failure the folder stays until the next run deletes
            ' it.
            System.IO.Directory.Delete(tempDir, True)
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub _dlgTerm_SendTermDays(ByVal dtFrom As Date, ByVal dtTo As Date) Handles _dlgTerm.SendTermDays
        _dtFrom = dtFrom
        _dtTo = dtTo
    End Sub
    ''' <summary>
    ''' Writes one ASCII line with the four parts joined by hyphens. A missing array or fewer than
    ''' four parts returns False without writing, and an exception falls through to the default
    ''' False.
    ''' </summary>
    Private Function MakeInfoLicence(ByVal tempdir As String, ByVal LKey() As String) As Boolean
        Try
            If LKey Is Nothing OrElse LKey.Length < 4 Then
                Return False
            End If
            Dim fn As String = System.IO.Path.Combine(tempdir, "licence.txt")
            Dim sw As New System.IO.StreamWriter(fn, False, Encoding.ASCII)
            sw.WriteLine(LKey(0) & "-" & LKey(1) & "-" & LKey(2) & "-" & LKey(3))
            sw.Flush()
            sw.Close()
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Moves the working directory to the scratch folder's parent so that zip.exe, recursing with
    ''' -r, stores entries under the folder's own name rather than full paths. Shell with Wait set
    ''' blocks until zip.exe exits. Afterwards the working directory is set to the desktop folder,
    ''' not back to its earlier value.
    ''' </summary>
    Private Function MakeZipFile(ByVal tempZipFolder As String, ByVal sMakeFileName As String, Optional ByRef msg As String = "") As Boolean
        Try

            System.IO.Directory.SetCurrentDirectory(System.IO.Path.GetDirectoryName(tempZipFolder))
            ' The command has the form "startup-folder\zip.exe" -r "chosen.zip" "SupportData",
            ' with each path quoted so spaces survive.
            Dim cms As String = """" & Application.StartupPath & "\zip.exe"" -r """ & sMakeFileName & """ """ & System.IO.Path.GetFileName(tempZipFolder) & """"
            Shell(cms, AppWinStyle.Hide, True)
            System.IO.Directory.SetCurrentDirectory(System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))

            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            msg = "ファイルの作成に失敗しました。"
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Resource mode opens the manual named by the resource from a manual folder beside the
    ''' executable and never goes online. Otherwise the ini's Download/manual overrides the
    ''' per-product address. Offline, it opens the file of the same name from a manual folder beside
    ''' the ini; online, it opens the address.
    ''' </summary>
    Public Sub DispOnLineManual()
        Try
            Dim url As String
            If Not _rm Is Nothing Then
                Dim fp2 As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.ExecutablePath), "manual\" & DirectCast(_rm.GetObject("manual"), String))
                If Not System.IO.File.Exists(fp2) Then
                    MessageBox.Show(Me, "オフラインマニュアルが存在しません。[" & fp2 & "]", _
                                    "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    Dim p As Process = Process.Start(fp2)
                End If
                Exit Sub
            End If
            url = ""
            Dim manualFileName As String

            Select Case _eAirBack
                Case clsActivation.enmAirBack.ForPC
                    url = ReadStringFromIni(_iniFile, "Download", "manual", MANUAL_PC)
                Case clsActivation.enmAirBack.ForFS
                    url = ReadStringFromIni(_iniFile, "Download", "manual", MANUAL_FS)
                Case clsActivation.enmAirBack.ForMSSQL
                    url = ReadStringFromIni(_iniFile, "Download", "manual", MANUAL_MSSQL)
                Case clsActivation.enmAirBack.Personal
                    url = ReadStringFromIni(_iniFile, "Download", "manual", MANUAL_PERSONAL)
                Case clsActivation.enmAirBack.PlusServer
                    url = ReadStringFromIni(_iniFile, "Download", "manual", MANUAL_PLUSSV)
            End Select
            ' GetFileName takes the text after the last slash of the address, so a URL ending in
            ' /manual/x.pdf gives x.pdf for the offline lookup.
            manualFileName = System.IO.Path.GetFileName(url)

            If Not IsInternetConnected(_proxyUser, _proxyPass, _proxyHost, _isUseIESetting, False) Then
                Dim fp2 As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(_iniFile), "manual\" & manualFileName)
                If Not System.IO.File.Exists(fp2) Then
                    MessageBox.Show(Me, "オフラインマニュアルが存在しません。[" & fp2 & "]", "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    Dim p As Process = Process.Start(fp2)
                End If
                Exit Sub
            End If
            ' url is empty only for a product kind missing from the Select, or when the ini value
            ' is empty.
            If url = "" Then
                MessageBox.Show(Me, "INIファイル内にオンラインマニュアルURLの記述がありません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                Dim p As Process = Process.Start(url)
            End If
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Rejects every key except ASCII digits, ASCII letters and Backspace by marking it handled.
    ''' </summary>
    Private Sub txtkey_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKey11.KeyPress, txtKey14.KeyPress, txtKey13.KeyPress, txtKey12.KeyPress
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) _
               And (e.KeyChar < "A"c Or e.KeyChar > "Z"c) _
               And (e.KeyChar < "a"c Or e.KeyChar > "z"c) _
               And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
        ' Runs after the filter, so a typed o or O passes as a letter and is then entered as the
        ' digit 0.
        If e.KeyChar = "o"c Or e.KeyChar = "O"c Then
            e.KeyChar = "0"c
        End If
    End Sub
    ''' <summary>
    ''' Returns an empty string before Init has created the activation object, or when the call
    ''' throws.
    ''' </summary>
    Public Function GetOneDayPassword() As String
        Try
            If Not _Activation Is Nothing Then
                Return _Activation.GetOneDayPassword()
            End If
            Return ""
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Replaces the cached table with the form's data, so later layouts and uploads use it. The
    ''' data is written to the ini only if the file already exists.
    ''' </summary>
    Private Sub _frmUserEntry_SendHashTable(ByVal hashTable As System.Collections.Hashtable) Handles _frmUserEntry.SendHashTable
        Try
            _responseTable = hashTable
            If System.IO.File.Exists(_iniFile) Then
                WriteUserInfoToIni(_iniFile, _responseTable)
            End If
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the report text and a product/version label on clsActivation for the next upload. In
    ''' resource mode, FS takes its version from the resource instead of _version. Kinds outside the
    ''' Select leave inquiryKind unchanged.
    ''' </summary>
    Private Sub _dlgPermitSendFile_SendContentAndKind(ByVal report As String) Handles _dlgPermitSendFile.SendContentAndKind
        Try
            If Not _Activation Is Nothing Then
                _Activation.inquiryContent = report
                Select Case _eAirBack
                    Case clsActivation.enmAirBack.ForPC
                        _Activation.inquiryKind = "Air Back for PC/V" & _version
                    Case clsActivation.enmAirBack.ForFS
                        If _rm Is Nothing Then
                            _Activation.inquiryKind = "Air Back for FS/V" & _version
                        Else
                            _Activation.inquiryKind = "LB File Backup 4 Server/V" & DirectCast(_rm.GetObject("version"), String)
                        End If
                    Case clsActivation.enmAirBack.ForMSSQL
                        _Activation.inquiryKind = "Air Back for MSSQL/V" & _version
                    Case clsActivation.enmAirBack.Personal
                        _Activation.inquiryKind = "Air Back Personal/V" & _version
                    Case clsActivation.enmAirBack.PlusServer
                        _Activation.inquiryKind = "Air Back Plus for Server/V" & _version

                End Select
            End If
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards the MSI path unchanged so the host can start the update.
    ''' </summary>
    Private Sub _Activation_KickUpdateProcess(ByVal fileMsi As String) Handles _Activation.KickUpdateProcess
        RaiseEvent KickUpdateProcess(fileMsi)
    End Sub

    ''' <summary>
    ''' Moves focus to the next key box once the current one holds MaxLength characters, and from
    ''' the last box to the activation button, so a key can be typed without tabbing.
    ''' </summary>
    Private Sub txtKey_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKey11.TextChanged, txtKey14.TextChanged, txtKey13.TextChanged, txtKey12.TextChanged
        Dim thisTextBox As TextBox = Nothing
        Select Case True
            Case sender Is txtKey11
                thisTextBox = txtKey11
            Case sender Is txtKey12
                thisTextBox = txtKey12
            Case sender Is txtKey13
                thisTextBox = txtKey13
            Case sender Is txtKey14
                thisTextBox = txtKey14
        End Select
        ' thisTextBox is always set here, because the handler is attached only to the four key
        ' boxes matched above.
        If thisTextBox.TextLength = thisTextBox.MaxLength Then
            Select Case True
                Case thisTextBox Is txtKey11
                    txtKey12.Focus()
                Case thisTextBox Is txtKey12
                    txtKey13.Focus()
                Case thisTextBox Is txtKey13
                    txtKey14.Focus()
                Case thisTextBox Is txtKey14
                    btnActivation.Focus()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' String fields of a structure default to Nothing, so the constructor calls initialize to
    ''' start every string as empty and the subscription flag as False.
    ''' </summary>
    Private Structure typCloudInfo
        Public userID As String
        Public onetimePW As String
        Public key As String
        Public space As String
        Public gssIP As String
        Public gssPort As String
        Public email As String
        Public password As String
        Public startOn As String
        Public endOn As String
        Public isSubscription As Boolean
        Public supportlimit As String
        Public Sub initialize()
            userID = ""
            onetimePW = ""
            key = ""
            space = ""
            gssIP = ""
            gssPort = ""
            email = ""
            password = ""
            startOn = ""
            endOn = ""
            isSubscription = False
            supportlimit = ""
        End Sub
    End Structure

End Class
