' Registration dialog that collects customer details for either a private person or a company,
' pre-fills them, and submits them through clsActivation. On load, the layout is trimmed and
' InitControls sets defaults. SetControlsFromHashTable then fills stored values, taking them from
' a Hashtable built from activation data when one exists and otherwise from the "UserInfomation"
' section of the ini file. The entry button validates input, builds a license key and packs the
' controls with SetHashTableFromControls. The status from EntryUserinfomation then decides whether
' data is only written to the ini file or also raised to listeners through SendHashTable. The
' _isSuccess flag is shared state that FormClosing turns into DialogResult.OK or Cancel.
Imports CommonVB

Public Class frmUserEntry

    Private Const ENTRYUSER = "https://www.vendor.example/register/airback2/"
    ''' <summary>
    ''' Placeholder put into both password boxes when stored data already has an email.
    ''' SetHashTableFromControls leaves out cloud_password while Password1 still holds this exact
    ''' value, so an unchanged password is not sent again.
    ''' </summary>
    Private Const dummyPass As String = "c55bdf701e8f5090"

    ''' <summary>
    ''' Raised only on the success branch of btnEntry_Click, with a table whose keys carry no
    ''' "data[Customer]" prefix.
    ''' </summary>
    Public Event SendHashTable(ByVal hashTable As Hashtable)
    ''' <summary>
    ''' Chooses the layout in Load and is passed to the license and activation lookups.
    ''' </summary>
    Dim _eAirBack As clsActivation.enmAirBack
    ''' <summary>
    ''' Source of pre-fill values, with keys such as "last_name" and "company_tel". It can come from
    ''' SetParam or be replaced in SetControlsFromHashTable. Null or empty makes loading fall back
    ''' to the ini file.
    ''' </summary>
    Private _JsonHashTable As Hashtable
    ''' <summary>
    ''' Stays False unless the server accepted the entry. FormClosing reads it, so closing by
    ''' Cancel, by the window button or after a failed entry all yield DialogResult.Cancel.
    ''' </summary>
    Private _isSuccess As Boolean = False
    Dim _activation As clsActivation
    Dim _iniFile As String
    ''' <summary>
    ''' Proxy settings are forwarded unchanged to EntryUserinfomation, GetOnlyUserInformation and
    ''' IsInternetConnected.
    ''' </summary>
    Private _proxyUser As String = ""
    Private _proxyPass As String = ""
    Private _proxyHost As String = ""
    Private _isUseIESetting As Boolean = False

    Public Sub New(ByVal eAirBack As clsActivation.enmAirBack, ByVal activation As clsActivation, ByVal iniFile As String, ByVal rm As System.Resources.ResourceManager, _
                       Optional ByVal proxyUser As String = "", _
                       Optional ByVal proxyPass As String = "", _
                       Optional ByVal proxyHost As String = "", _
                       Optional ByVal isUseIESetting As Boolean = False)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Stored on the shared module so Load, which runs later, can take the form icon from this
        ' resource manager. Because the field is module-level, the assignment also affects any
        ' other code that reads modActivation._rm.
        modActivation._rm = rm
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _eAirBack = eAirBack
        _activation = activation
        _iniFile = iniFile

        ' Empty strings and False are the defaults when the caller gives no proxy information.
        _proxyUser = proxyUser
        _proxyPass = proxyPass
        _proxyHost = proxyHost
        _isUseIESetting = isUseIESetting
    End Sub

    ''' <summary>
    ''' Lets the caller preload the pre-fill table before the form is shown. Load may still
    ''' overwrite it if CheckOnlyActivation reports an entered serial.
    ''' </summary>
    Public WriteOnly Property SetParam() As Hashtable
        Set(ByVal Value As Hashtable)
            _JsonHashTable = Value
        End Set
    End Property

    Private Sub frmUserEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim errmsg As String = ""
        Try
            ' Fits the form to personalBox with equal left and right margins plus 5 pixels. For
            ' example, a box 600 wide at Left 12 gives a width of 629.
            Me.Width = personalBox.Width + personalBox.Left * 2 + 5
            ' For any enum value other than PlusServer, the PlusServer panel is hidden. The common
            ' panel moves up into its place, and the group box, both buttons and the form all
            ' shrink by the panel's height, so no gap is left.
            If _eAirBack <> clsActivation.enmAirBack.PlusServer Then
                PanelPlusServer.Visible = False
                PanelCommon.Location = PanelPlusServer.Location
                commonBox.Height -= PanelPlusServer.Height
                btnEntry.Top -= PanelPlusServer.Height
                btnCancel.Top -= PanelPlusServer.Height
                Me.Height -= PanelPlusServer.Height
            End If
            ' Uses the "iconLB" resource when a resource manager was passed in, and falls back to
            ' the built-in icon otherwise.
            If modActivation._rm IsNot Nothing Then
                Me.Icon = DirectCast(modActivation._rm.GetObject("iconLB"), Icon)
            Else
                Me.Icon = My.Resources.AirBackIcon
            End If
            ''初期化
            InitControls()
            ' The return value and errmsg are not checked here, so a load failure only shows up in
            ' the support log.
            SetControlsFromHashTable(errmsg)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub frmUserEntry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Runs on every close path, so the dialog result always reflects _isSuccess rather
            ' than the button pressed.
            If Me._isSuccess Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            End If
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub btnEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEntry.Click
        Dim errmsg As String = ""
        Try

            ' Receives the first failing control from the check functions so focus can be moved to
            ' it.
            Dim cntrolError As Control = Nothing
            ''必須チェック
            If Me.CheckInputIndispensability(cntrolError) = False Then

                cntrolError.Focus()
                MessageBox.Show(Me, "必須項目の未入力があります。" & vbCrLf & _
                                "＊部分を確認してください。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ''無効
            If Me.CheckInputInvalid(cntrolError) = False Then
                cntrolError.Focus()
                MessageBox.Show(Me, "生年月日が日付データとして認識できません。" & vbCrLf & _
                                "確認してください。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Comparison is exact and untrimmed, so a trailing space in only one box counts as a
            ' mismatch.
            If Me.Email1.Text <> Me.Email2.Text Then
                MessageBox.Show(Me, "入力されたメールアドレスに差異があります。" & vbCrLf & _
                                    "確認してください。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Checks only Email1, which the previous step has already matched against Email2.
            If Me.CheckMailAddress(Me.Email1.Text) = False Then
                MessageBox.Show(Me, "入力されたメールアドレスは不正です。" & vbCrLf & _
                                    "確認してください。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' When both boxes still hold the placeholder from pre-fill, they match and the
            ' password is left out of the request later.
            If Me.Password1.Text <> Me.Password2.Text Then
                MessageBox.Show(Me, "確認用のクラウドパスワードが一致しません。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' MessageBox.Show returns a DialogResult. Its No value and vbNo are both 7, so the
            ' comparison works.
            Dim msgResult As Integer = MessageBox.Show(Me, "お客様情報を登録します。" & vbCrLf & _
                            "よろしいですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If msgResult = vbNo Then Exit Sub

            ' Blocks input during the network call. The Finally block re-enables the form and
            ' restores the cursor even after the Exit Sub statements below.
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            Dim lkey As String = ""
            ' The license key is built from the serial and three key parts. Without it, no
            ' registration is attempted.
            If GetLkey(lkey, errmsg) = False Then
                MessageBox.Show(Me, "ラインセンスキーの取得に失敗しました。(" & _
                    errmsg & ")", _
                    "エラー", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
                Exit Sub
            End If

            ' SetHashTableFromControls calls Add, which throws on duplicate keys, so it always
            ' needs a new, empty table.
            Dim hashTable As Hashtable = New Hashtable
            ' Prefixed mode produces keys like "data[Customer][email]" for the server request. A
            ' failure is reported, but the flow goes on with whatever keys were added.
            If Me.SetHashTableFromControls(hashTable, False, errmsg) = False Then
                MessageBox.Show(Me, "SetHashTableFromControls失敗" & vbCrLf & errmsg, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If
            ' Reset before the call so that only the success branch can turn it to True.
            Me._isSuccess = False ''失敗
            ' Only the last four characters of the key are logged, behind asterisks. A key of four
            ' characters or fewer logs just the asterisks.
            WriteLogForSupport("LKEY : ****" & If(lkey.Length > 4, lkey.Substring(lkey.Length - 4), ""))
            WriteLogForSupport("proxyUser : " & _proxyUser)
            WriteLogForSupport("proxyHost : " & _proxyHost)
            ' The returned status picks one of four outcomes. An exception saves nothing. Network
            ' trouble and NG fall back to the ini file. Any other status counts as success.
            Select Case _activation.EntryUserinfomation(lkey, hashTable, _proxyUser, _proxyPass, _proxyHost, _isUseIESetting, errmsg)
                Case clsActivation.EntryResultStatus.ENTRY_EXCEPTION
                    WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ": ENTRY_EXCEPTION : " & errmsg)
                    MessageBox.Show(Me, "お客様情報の登録に失敗しました。" & vbCrLf & errmsg, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case clsActivation.EntryResultStatus.ENTRY_NETWORK_TROUBLE
                    WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ": ENTRY_NETWORK_TROUBLE : " & errmsg)
                    ''インターネット接続がない場合を想定してご使用中のPCに登録する
                    If WriteUserInfoToInifile(_iniFile, hashTable) = True Then
                        MessageBox.Show(Me, "お客様情報の登録が完了しました。" & vbCrLf & "インターネットに接続できなかったため、ご使用中のPCに登録しました。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show(Me, "お客様情報の登録に失敗しました。" & vbCrLf & errmsg, "エラー (NETWORK TROUBLE)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                Case clsActivation.EntryResultStatus.ENTRY_NG
                    WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ": ENTRY_NG : " & errmsg)
                    ''インターネット接続がない場合を想定してご使用中のPCに登録する
                    If WriteUserInfoToInifile(_iniFile, hashTable) = True Then
                        MessageBox.Show(Me, "お客様情報の登録が完了しました。" & vbCrLf & "インターネットに接続できなかったため、ご使用中のPCに登録しました。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show(Me, "お客様情報の登録に失敗しました。" & vbCrLf & errmsg, "エラー(API NG)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                ' Any status not matched above is handled as a successful entry.
                Case Else
                    WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ": ENTRY_OK : " & errmsg)
                    ' The ini copy is refreshed on success too, so the next pre-fill from the file
                    ' matches what was sent. Its return value is ignored here.
                    WriteUserInfoToInifile(_iniFile, hashTable)
                    MessageBox.Show(Me, "お客様情報の登録が完了しました。", _
                                            "確認", _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Information)
                    ' A second table in simple mode, with plain keys, is built for the
                    ' SendHashTable listeners rather than reusing the prefixed request table.
                    Dim hashTableFull As Hashtable = New Hashtable
                    If Me.SetHashTableFromControls(hashTableFull, True, errmsg) = False Then
                        WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ": SetHashTableFromControls ERROR : " & errmsg)
                        MessageBox.Show(Me, errmsg, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    ' Listeners get the table even if building it failed part way, so it may be
                    ' incomplete.
                    RaiseEvent SendHashTable(hashTableFull)
                    Me._isSuccess = True '成功
                    ' Close triggers FormClosing, which now sets DialogResult.OK because
                    ' _isSuccess was set just before.
                    Me.Close()

            End Select

        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            Me.Enabled = True
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Writes each field under "UserInfomation". Free-text fields are written only when non-empty
    ''' after trimming, so a blank box leaves any earlier stored value in place. Combos store their
    ''' index, with no selection (-1) stored as "0". Birthday, telephone and zip are always written
    ''' as joined parts, so empty boxes give "--" or "-". The responseTable argument is not read.
    ''' </summary>
    Private Function WriteUserInfoToInifile(ByVal iniFile As String, ByVal responseTable As Hashtable) As Boolean
        Try
            If coName.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "company_name", coName.Text.Trim)
            End If
            If coNameread.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "company_nameread", coNameread.Text.Trim)
            End If
            If coBranch.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "company_branch", coBranch.Text.Trim)
            End If
            If coDivision.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "company_division", coDivision.Text.Trim)
            End If
            If lastNameC.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "company_charge_last_name", lastNameC.Text.Trim)
            End If
            If firstNameC.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "company_charge_first_name", firstNameC.Text.Trim)
            End If
            If lastNamereadC.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "company_charge_last_nameread", lastNamereadC.Text.Trim)
            End If
            If firstNamereadC.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "company_charge_first_nameread", firstNamereadC.Text.Trim)
            End If
            If cmbJob.SelectedIndex < 0 Then
                WriteToIni(iniFile, "UserInfomation", "company_category", "0")
            Else
                WriteToIni(iniFile, "UserInfomation", "company_category", cmbJob.SelectedIndex.ToString)
            End If
            If cmbNumberEmployees.SelectedIndex < 0 Then
                WriteToIni(iniFile, "UserInfomation", "company_employees", "0")
            Else
                WriteToIni(iniFile, "UserInfomation", "company_employees", cmbNumberEmployees.SelectedIndex.ToString)
            End If
            ' Stored as "first-second-third", for example "03-1234-5678", which the loader splits
            ' on "-".
            Dim tmpStr As String = telFirst.Text.Trim & "-" & telSecond.Text.Trim & "-" & telThird.Text.Trim
            WriteToIni(iniFile, "UserInfomation", "company_tel", tmpStr)
            If lastName.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "last_name", lastName.Text.Trim)
            End If
            If firstName.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "first_name", firstName.Text.Trim)
            End If
            If lastNameread.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "last_nameread", lastNameread.Text.Trim)
            End If
            If firstNameread.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "first_nameread", firstNameread.Text.Trim)
            End If

            tmpStr = year.Text.Trim & "-" & month.Text.Trim & "-" & day.Text.Trim
            WriteToIni(iniFile, "UserInfomation", "birthday", tmpStr)

            ' Anything other than a checked male button, including neither button checked, is
            ' stored as "female".
            tmpStr = "male"
            If male.Checked = False Then tmpStr = "female"
            WriteToIni(iniFile, "UserInfomation", "sex", tmpStr)
            If cmbPersonalJob.SelectedIndex < 0 Then
                WriteToIni(iniFile, "UserInfomation", "job", "0")
            Else
                WriteToIni(iniFile, "UserInfomation", "job", cmbPersonalJob.SelectedIndex.ToString)
            End If
            If cmbSkill.SelectedIndex < 0 Then
                WriteToIni(iniFile, "UserInfomation", "pcskill", "0")
            Else
                WriteToIni(iniFile, "UserInfomation", "pcskill", cmbSkill.SelectedIndex.ToString)
            End If

            If Email1.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "email", Email1.Text.Trim)
            End If
            ' Stored as "private" only while the personal button is checked, and as "company"
            ' otherwise.
            tmpStr = "private"
            If rdPersonal.Checked = False Then tmpStr = "company"
            WriteToIni(iniFile, "UserInfomation", "customer_type", tmpStr)
            tmpStr = txtZipCode1.Text.Trim & "-" & txtZipCode2.Text.Trim
            WriteToIni(iniFile, "UserInfomation", "zip", tmpStr)
            If pref.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "pref", pref.Text.Trim)
            End If
            If city.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "city", city.Text.Trim)
            End If
            If street.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "street", street.Text.Trim)
            End If
            If building.Text.Trim <> "" Then
                WriteToIni(iniFile, "UserInfomation", "building", building.Text.Trim)
            End If
            If cmbFromCM.SelectedIndex < 0 Then
                WriteToIni(iniFile, "UserInfomation", "question_product", "0")
            Else
                WriteToIni(iniFile, "UserInfomation", "question_product", cmbFromCM.SelectedIndex.ToString)
            End If
            ' Only trailing whitespace is removed, which keeps leading spaces or indentation in
            ' the detail text.
            If txtFromCM.Text.TrimEnd <> "" Then
                WriteToIni(iniFile, "UserInfomation", "question_product_detail", txtFromCM.Text.TrimEnd)
            End If
            tmpStr = "yes"
            If rdbRcvYes.Checked = False Then tmpStr = "no"
            WriteToIni(iniFile, "UserInfomation", "question_send_information", tmpStr)
            ' Reached only when every write succeeded. Any exception shows a message and returns
            ' False, and entries written before it stay in the file.
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Records that registration was postponed. No input is saved, and FormClosing sets Cancel
    ''' because _isSuccess is still False.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ''後で登録
        WriteToIni(_iniFile, "UserInfomation", "later", "1")
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, so it runs once for the button that turns on and once
    ''' for the one that turns off. Each run reads rdPersonal, so both calls end in the same state.
    ''' </summary>
    Private Sub rdPerOrCam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdCompany.CheckedChanged, rdPersonal.CheckedChanged
        Try
            ViewControls(rdPersonal.Checked)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub txtNum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles day.KeyPress, year.KeyPress, month.KeyPress, txtZipCode1.KeyPress, txtZipCode2.KeyPress
        ' Lets through only the digits 0 to 9 and Backspace. ChrW(Keys.D0) through ChrW(Keys.D9)
        ' are the characters "0" to "9".
        If (e.KeyChar < ChrW(Keys.D0) OrElse ChrW(Keys.D9) < e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Looks up the address for the two-part postal code, using the same proxy settings as
    ''' registration.
    ''' </summary>
    Private Sub btnPostCodeToAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostCodeToAddress.Click
        Try
            ' Connectivity is checked before the code fields are, so the warning appears even when
            ' the boxes are empty.
            If IsInternetConnected(_proxyUser, _proxyPass, _proxyHost, _isUseIESetting, False) = False Then
                MessageBox.Show(Me, "インターネット接続ができないため、郵便番号から住所変換機能を使うことはできません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Both parts must be present. A half-entered code silently does nothing.
            If txtZipCode1.Text.Trim = "" Or txtZipCode2.Text.Trim = "" Then Exit Sub

            Dim prefecture, city, address As String
            prefecture = ""
            city = ""
            address = ""
            ' On success the prefecture, city and address come back through the three variables.
            Dim isgood As Boolean = _activation.GetAddressFromZipCode(txtZipCode1.Text.Trim, txtZipCode2.Text.Trim, prefecture, city, address)
            If isgood = False Then Exit Sub

            ' City and the rest of the address are joined into the city box. Street is cleared so
            ' a street from an earlier address is not left with the new one.
            pref.Text = prefecture
            Me.city.Text = city & address
            street.Text = ""
        Catch ex As Exception
            ' Errors here are only logged, with no message to the user.
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Pads each postal code part with leading zeros when focus leaves it. For example, "12"
    ''' becomes "012" in the first box and "5" becomes "0005" in the second.
    ''' </summary>
    Private Sub txtZipCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZipCode1.LostFocus, txtZipCode2.LostFocus
        ' Select Case True runs the first branch whose condition holds, so only the box that lost
        ' focus is reformatted.
        Select Case True
            Case sender Is Me.txtZipCode1
                If Me.txtZipCode1.Text.Trim <> "" Then
                    ''郵便番号１
                    Me.txtZipCode1.Text = Format(CInt(Me.txtZipCode1.Text), "000")
                End If
            Case sender Is Me.txtZipCode2
                If Me.txtZipCode2.Text.Trim <> "" Then
                    ''郵便番号２
                    Me.txtZipCode2.Text = Format(CInt(Me.txtZipCode2.Text), "0000")
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The two group boxes share one position (set in InitControls), so exactly one is shown and
    ''' brought to the front.
    ''' </summary>
    Private Sub ViewControls(ByVal isPersonal As Boolean)
        Try
            personalBox.Visible = isPersonal
            companyBox.Visible = Not isPersonal
            If personalBox.Visible Then personalBox.BringToFront()
            If companyBox.Visible Then companyBox.BringToFront()
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Sets index 0 on every combo and lines both detail boxes up with commonBox. Setting
    ''' rdPersonal last fires CheckedChanged, which calls ViewControls and shows the personal box.
    ''' </summary>
    Private Sub InitControls()
        Try
            cmbFromCM.SelectedIndex = 0
            cmbJob.SelectedIndex = 0
            cmbNumberEmployees.SelectedIndex = 0
            cmbPersonalJob.SelectedIndex = 0
            cmbSkill.SelectedIndex = 0
            personalBox.Visible = False
            companyBox.Visible = False
            personalBox.Left = commonBox.Left
            companyBox.Left = commonBox.Left
            companyBox.Top = personalBox.Top
            rdPersonal.Checked = True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Joins the serial and the three key parts, in that order, into one string for
    ''' EntryUserinfomation. Errors are returned as False with errmsg set, and a failed lookup gets
    ''' a fixed message.
    ''' </summary>
    Private Function GetLkey(ByRef Lkey As String, Optional ByRef errmsg As String = "") As Boolean
        Try
            Try
                Dim SN As String = ""
                Dim LKEY1 As String = ""
                Dim LKEY2 As String = ""
                Dim LKEY3 As String = ""
                ''ACT2 ライセンスキーの取得
                If _activation.GetLicensekey(_eAirBack, SN, LKEY1, LKEY2, LKEY3) = False Then
                    errmsg = "ライセンスキーの取得に失敗しました。"
                    Return False
                End If
                ' For example, serial "AB12" and parts "C", "D", "E" give "AB12CDE".
                Lkey = SN & LKEY1 & LKEY2 & LKEY3
                Return True
            Catch ex As Exception
                errmsg = ex.Message
                Return False
            End Try
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' An address counts as valid when MailAddress can parse it, so forms such as "a@b" without a
    ''' dot are accepted. Only FormatException is turned into False. Other exception types reach the
    ''' caller's handler.
    ''' </summary>
    Private Function CheckMailAddress(ByVal strAddress As String) As Boolean
        If String.IsNullOrEmpty(strAddress) Then
            Return False
        End If

        Try
            Dim ma As New System.Net.Mail.MailAddress(strAddress)
        Catch ex As System.FormatException
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' 必須チェック
    ''' </summary>
    ''' <param name="cntrolError">エラーが発生したコントローラーを返す in,out</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckInputIndispensability(ByRef cntrolError As Control) As Boolean
        ' Checks required fields in a fixed order and stops at the first empty one, which it
        ' returns for focus. Personal mode needs the four name fields. Company mode needs the
        ' company name, its reading and all three telephone parts. Both modes then need both
        ' emails, both postal code parts and the prefecture.
        Try
            Select Case True
                Case rdPersonal.Checked
                    If lastName.Text.Trim = "" Then
                        cntrolError = lastName
                        Return False
                    End If
                    If firstName.Text.Trim = "" Then
                        cntrolError = firstName
                        Return False
                    End If
                    If lastNameread.Text.Trim = "" Then
                        cntrolError = lastNameread
                        Return False
                    End If
                    If firstNameread.Text.Trim = "" Then
                        cntrolError = firstNameread
                        Return False
                    End If

                Case rdCompany.Checked
                    If coName.Text.Trim = "" Then
                        cntrolError = coName
                        Return False
                    End If
                    If coNameread.Text.Trim = "" Then
                        cntrolError = coNameread
                        Return False
                    End If

                    If telFirst.Text.Trim = "" Then
                        cntrolError = telFirst
                        Return False
                    End If
                    If telSecond.Text.Trim = "" Then
                        cntrolError = telSecond
                        Return False
                    End If
                    If telThird.Text.Trim = "" Then
                        cntrolError = telThird
                        Return False
                    End If

            End Select
            If Email1.Text.Trim = "" Then
                cntrolError = Email1
                Return False
            End If
            If Email2.Text.Trim = "" Then
                cntrolError = Email2
                Return False
            End If

            If txtZipCode1.Text.Trim = "" Then
                cntrolError = txtZipCode1
                Return False
            End If
            If txtZipCode2.Text.Trim = "" Then
                cntrolError = txtZipCode2
                Return False
            End If
            If pref.Text.Trim = "" Then
                cntrolError = pref
                Return False
            End If
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            ' An exception counts as a failed check. In that case cntrolError may still be Nothing
            ' when the caller tries to focus it.
            Return False
        End Try
    End Function
    '入力値チェック
    Private Function CheckInputInvalid(ByRef cntrolError As Control) As Boolean
        Try
            Select Case True
                Case rdPersonal.Checked
                    If year.Text.Trim <> "" Or month.Text.Trim <> "" Or day.Text.Trim <> "" Then
                        If Not IsDate(year.Text & "/" & month.Text & "/" & day.Text) Then
                            cntrolError = year
                            Return False
                        End If
                    End If
            End Select
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills the controls from stored data. Activation data is asked for first. If a serial is
    ''' registered, its user information replaces _JsonHashTable. A non-empty table is then read key
    ''' by key, and otherwise the ini section is read. Returns False when the license is reported as
    ''' NO or an exception occurs. errmsg is set for a bad telephone value without stopping the
    ''' load.
    ''' </summary>
    Private Function SetControlsFromHashTable(Optional ByRef errmsg As String = "") As Boolean
        Try
            Dim isLicSNEntryed As Boolean = False
            Dim Snstr() As String = Nothing
            Dim keyFileStr As String = ""
            Dim hashTable As Hashtable = New Hashtable
            Dim isNetOK As Boolean = False

            ''Registry
            Dim mode As userControlSupport.enmRegistedUserInfo
            Dim IsLicValid As userControlSupport.enmRegistedLicence
            ' CheckOnlyActivation reports whether a serial has been entered. Only then is stored
            ' user information fetched, along with network status and proxy values.
            If _activation.CheckOnlyActivation(_eAirBack, IsLicValid, isLicSNEntryed, Snstr, keyFileStr) Then
                If isLicSNEntryed = True Then ''登録されている場合
                    ''CheckOnlyActivationで_JsonHashTableに登録されているJsonをHashTableに展開してUserInfomationを取り出す
                    ''また、プロキシの値を取得します
                    _activation.GetOnlyUserInformation(isLicSNEntryed, Snstr, hashTable, mode, _proxyUser, _proxyPass, _proxyHost, _isUseIESetting, isNetOK)

                    If hashTable IsNot Nothing Then
                        ''Jsonの中にUserInformationが存在する
                        _JsonHashTable = hashTable
                    Else
                        ''jsonの中にUserInformationが存在しない
                        _JsonHashTable = Nothing
                    End If
                End If
            End If
            ' With no valid license, nothing is filled in and the InitControls defaults stay on
            ' screen.
            If IsLicValid = userControlSupport.enmRegistedLicence.NO Then
                Return False
            End If
            ' Empty or missing activation data means the ini file is the only source.
            If _JsonHashTable Is Nothing OrElse _JsonHashTable.Count = 0 Then
                lastName.Text = ReadStringFromIni(_iniFile, "UserInfomation", "last_name", "")
                firstName.Text = ReadStringFromIni(_iniFile, "UserInfomation", "first_name", "")
                lastNameread.Text = ReadStringFromIni(_iniFile, "UserInfomation", "last_nameread", "")
                firstNameread.Text = ReadStringFromIni(_iniFile, "UserInfomation", "first_nameread", "")

                ' A birthday is expected as "year-month-day". The And test needs all three parts
                ' to differ from the zero placeholders. For example, "1980-04-01" fills all three
                ' boxes, while "1980-00-00" fills none.
                Dim birthdayStr As String = ReadStringFromIni(_iniFile, "UserInfomation", "birthday", "")
                Dim tmpStrs() As String = Microsoft.VisualBasic.Split(birthdayStr, "-")
                If tmpStrs.Length = 3 Then
                    If tmpStrs(0) <> "0000" And tmpStrs(1) <> "00" And tmpStrs(2) <> "00" Then
                        year.Text = tmpStrs(0)
                        month.Text = tmpStrs(1)
                        day.Text = tmpStrs(2)
                    End If
                End If

                Dim tmpStr As String = ReadStringFromIni(_iniFile, "UserInfomation", "sex", "")
                ' Any stored value except "female", including a missing one, selects male.
                male.Checked = tmpStr <> "female"
                female.Checked = tmpStr = "female"
                ' IsNumeric guards each combo, so a missing or non-numeric value keeps the default
                ' index 0.
                If IsNumeric(ReadStringFromIni(_iniFile, "UserInfomation", "job", "")) Then
                    cmbPersonalJob.SelectedIndex = CInt(ReadStringFromIni(_iniFile, "UserInfomation", "job", ""))
                End If

                If IsNumeric(ReadStringFromIni(_iniFile, "UserInfomation", "pcskill", "")) Then
                    cmbSkill.SelectedIndex = CInt(ReadStringFromIni(_iniFile, "UserInfomation", "pcskill", ""))
                End If
                coName.Text = ReadStringFromIni(_iniFile, "UserInfomation", "company_name", "")
                coNameread.Text = ReadStringFromIni(_iniFile, "UserInfomation", "company_nameread", "")
                coBranch.Text = ReadStringFromIni(_iniFile, "UserInfomation", "company_branch", "")
                coDivision.Text = ReadStringFromIni(_iniFile, "UserInfomation", "company_division", "")
                lastNameC.Text = ReadStringFromIni(_iniFile, "UserInfomation", "company_charge_last_name", "")
                firstNameC.Text = ReadStringFromIni(_iniFile, "UserInfomation", "company_charge_first_name", "")
                lastNamereadC.Text = ReadStringFromIni(_iniFile, "UserInfomation", "company_charge_last_nameread", "")
                firstNamereadC.Text = ReadStringFromIni(_iniFile, "UserInfomation", "company_charge_first_nameread", "")

                If IsNumeric(ReadStringFromIni(_iniFile, "UserInfomation", "company_category", "")) Then
                    cmbJob.SelectedIndex = CInt(ReadStringFromIni(_iniFile, "UserInfomation", "company_category", ""))
                End If
                If IsNumeric(ReadStringFromIni(_iniFile, "UserInfomation", "company_employees", "")) Then
                    cmbNumberEmployees.SelectedIndex = CInt(ReadStringFromIni(_iniFile, "UserInfomation", "company_employees", ""))
                End If

                Dim telNo As String = ReadStringFromIni(_iniFile, "UserInfomation", "company_tel", "")
                ' Microsoft.VisualBasic.Split returns one element for an empty string. A missing
                ' or malformed number therefore sets errmsg, leaves the three boxes empty and lets
                ' loading continue.
                Dim str() As String = Microsoft.VisualBasic.Split(telNo, "-")
                If str.Length < 3 Then
                    errmsg = "電話番号の取得に失敗しました。"
                Else
                    telFirst.Text = str(0)
                    telSecond.Text = str(1)
                    telThird.Text = str(2)
                End If

                ' Matching is case-insensitive, and any unknown or missing type falls back to
                ' personal.
                Select Case ReadStringFromIni(_iniFile, "UserInfomation", "customer_type", "").ToLower
                    Case "private"
                        rdPersonal.Checked = True
                    Case "company"
                        rdCompany.Checked = True
                    Case Else
                        rdPersonal.Checked = True
                End Select
                Email1.Text = ReadStringFromIni(_iniFile, "UserInfomation", "email", "")
                ' Both email boxes get the same value so the match check passes without retyping.
                Email2.Text = ReadStringFromIni(_iniFile, "UserInfomation", "email", "")
                ' For example, "123-4567" fills both zip boxes, while "123" fills only the first.
                If ReadStringFromIni(_iniFile, "UserInfomation", "zip", "") <> "" Then
                    Dim ZipCode() As String = ReadStringFromIni(_iniFile, "UserInfomation", "zip", "").Split("-"c)
                    If Not ZipCode Is Nothing Then
                        If ZipCode.Length >= 1 Then txtZipCode1.Text = ZipCode(0)
                        If ZipCode.Length >= 2 Then
                            txtZipCode1.Text = ZipCode(0)
                            txtZipCode2.Text = ZipCode(1)
                        End If
                    End If
                End If

                pref.Text = ReadStringFromIni(_iniFile, "UserInfomation", "pref", "")
                city.Text = ReadStringFromIni(_iniFile, "UserInfomation", "city", "")
                street.Text = ReadStringFromIni(_iniFile, "UserInfomation", "street", "")
                building.Text = ReadStringFromIni(_iniFile, "UserInfomation", "building", "")

                If IsNumeric(ReadStringFromIni(_iniFile, "UserInfomation", "question_product", "")) Then
                    cmbFromCM.SelectedIndex = CInt(ReadStringFromIni(_iniFile, "UserInfomation", "question_product", ""))
                End If
                txtFromCM.Text = ReadStringFromIni(_iniFile, "UserInfomation", "question_product_detail", "")
                Dim sendInfo As String = ReadStringFromIni(_iniFile, "UserInfomation", "question_send_information", "")
                ' Any value other than "no", including a missing one, selects receiving
                ' information.
                rdbRcvYes.Checked = sendInfo <> "no"
                rdbRcvNo.Checked = sendInfo = "no"
            Else
                ' Each value is taken from the table by its plain key.
                lastName.Text = CStr(_JsonHashTable("last_name"))
                firstName.Text = CStr(_JsonHashTable("first_name"))
                lastNameread.Text = CStr(_JsonHashTable("last_nameread"))
                firstNameread.Text = CStr(_JsonHashTable("first_nameread"))

                Dim birthdayStr As String = CStr(_JsonHashTable("birthday"))
                Dim tmpStrs() As String = Microsoft.VisualBasic.Split(birthdayStr, "-")
                If tmpStrs.Length = 3 Then
                    If tmpStrs(0) <> "0000" And tmpStrs(1) <> "00" And tmpStrs(2) <> "00" Then
                        year.Text = tmpStrs(0)
                        month.Text = tmpStrs(1)
                        day.Text = tmpStrs(2)
                    End If
                End If

                Dim tmpStr As String = CStr(_JsonHashTable("sex"))
                male.Checked = tmpStr <> "female"
                female.Checked = tmpStr = "female"
                ' CInt of a missing entry (Nothing) gives 0, so an absent key selects the first
                ' item. An index past the combo's last item throws, and the catch then leaves the
                ' remaining controls unfilled.
                cmbPersonalJob.SelectedIndex = CInt(_JsonHashTable("job"))
                cmbSkill.SelectedIndex = CInt(_JsonHashTable("pcskill"))
                coName.Text = CStr(_JsonHashTable("company_name"))
                coNameread.Text = CStr(_JsonHashTable("company_nameread"))
                coBranch.Text = CStr(_JsonHashTable("company_branch"))
                coDivision.Text = CStr(_JsonHashTable("company_division"))
                lastNameC.Text = CStr(_JsonHashTable("company_charge_last_name"))
                firstNameC.Text = CStr(_JsonHashTable("company_charge_first_name"))
                lastNamereadC.Text = CStr(_JsonHashTable("company_charge_last_nameread"))
                firstNamereadC.Text = CStr(_JsonHashTable("company_charge_first_nameread"))

                cmbJob.SelectedIndex = CInt(_JsonHashTable("company_category"))
                cmbNumberEmployees.SelectedIndex = CInt(_JsonHashTable("company_employees"))

                Dim telNo As String = CStr(_JsonHashTable("company_tel"))
                Dim str() As String = Microsoft.VisualBasic.Split(telNo, "-")
                If str.Length < 3 Then
                    errmsg = "電話番号の取得に失敗しました。"
                Else
                    telFirst.Text = str(0)
                    telSecond.Text = str(1)
                    telThird.Text = str(2)
                End If
                Select Case CStr(_JsonHashTable("customer_type")).ToLower
                    Case "private"
                        rdPersonal.Checked = True
                    Case "company"
                        rdCompany.Checked = True
                    Case Else
                        rdPersonal.Checked = True
                End Select
                Email1.Text = CStr(_JsonHashTable("email"))
                Email2.Text = CStr(_JsonHashTable("email"))
                ''何もない場合はダミーパスを設定
                If Email1.Text <> "" Then
                    Password1.Text = dummyPass
                    Password2.Text = dummyPass
                End If
                ' The zip is split the same way as in the ini branch, but only when the key holds
                ' a value.
                If Not _JsonHashTable("zip") Is Nothing Then
                    Dim ZipCode() As String = _JsonHashTable("zip").ToString.Split("-"c)
                    If Not ZipCode Is Nothing Then
                        If ZipCode.Length >= 1 Then txtZipCode1.Text = ZipCode(0)
                        If ZipCode.Length >= 2 Then
                            txtZipCode1.Text = ZipCode(0)
                            txtZipCode2.Text = ZipCode(1)
                        End If
                    End If
                End If
                pref.Text = CStr(_JsonHashTable("pref"))
                city.Text = CStr(_JsonHashTable("city"))
                street.Text = CStr(_JsonHashTable("street"))
                building.Text = CStr(_JsonHashTable("building"))

                cmbFromCM.SelectedIndex = CInt(_JsonHashTable("question_product"))
                txtFromCM.Text = CStr(_JsonHashTable("question_product_detail"))
                Dim sendInfo As String = CStr(_JsonHashTable("question_send_information"))
                rdbRcvYes.Checked = sendInfo <> "no"
                rdbRcvNo.Checked = sendInfo = "no"
            End If
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            errmsg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Copies every field into setTable and adds to it rather than clearing it. isSimpleMode False
    ''' builds keys such as "data[Customer][last_name]". True builds plain keys such as "last_name",
    ''' the same ones used by the ini file and _JsonHashTable. Returns False with the full exception
    ''' text in errmsg if any Add fails.
    ''' </summary>
    Private Function SetHashTableFromControls(ByVal setTable As Hashtable, Optional ByVal isSimpleMode As Boolean = False, Optional ByRef errmsg As String = "") As Boolean
        Try
            Dim strTmp As String = "data[Customer]"
            Dim strStart As String = "["
            Dim strEnd As String = "]"
            If isSimpleMode Then
                ''isSimpleMode
                strTmp = ""
                strStart = ""
                strEnd = ""
            End If
            With setTable
                .Add(strTmp & strStart & "last_name" & strEnd, lastName.Text.Trim)
                .Add(strTmp & strStart & "first_name" & strEnd, firstName.Text.Trim)
                .Add(strTmp & strStart & "last_nameread" & strEnd, lastNameread.Text.Trim)
                .Add(strTmp & strStart & "first_nameread" & strEnd, firstNameread.Text.Trim)
                ' The birthday is sent as "year-month-day", and empty boxes give "--".
                .Add(strTmp & strStart & "birthday" & strEnd, year.Text.Trim & "-" & month.Text.Trim & "-" & day.Text.Trim)
                Dim tmpStr As String = "male"
                If male.Checked = False Then
                    tmpStr = "female"
                End If
                .Add(strTmp & strStart & "sex" & strEnd, tmpStr)
                ' A combo with no selection (-1) is sent as "0", the same value used for the first
                ' item.
                If cmbPersonalJob.SelectedIndex < 0 Then
                    .Add(strTmp & strStart & "job" & strEnd, "0")
                Else
                    .Add(strTmp & strStart & "job" & strEnd, cmbPersonalJob.SelectedIndex.ToString)
                End If
                If cmbSkill.SelectedIndex < 0 Then
                    .Add(strTmp & strStart & "pcskill" & strEnd, "0")
                Else
                    .Add(strTmp & strStart & "pcskill" & strEnd, cmbSkill.SelectedIndex.ToString)
                End If
                .Add(strTmp & strStart & "company_name" & strEnd, coName.Text.Trim)
                .Add(strTmp & strStart & "company_nameread" & strEnd, coNameread.Text.Trim)
                .Add(strTmp & strStart & "company_branch" & strEnd, coBranch.Text.Trim)
                .Add(strTmp & strStart & "company_division" & strEnd, coDivision.Text.Trim)
                .Add(strTmp & strStart & "company_charge_last_name" & strEnd, lastNameC.Text.Trim)
                .Add(strTmp & strStart & "company_charge_first_name" & strEnd, firstNameC.Text.Trim)
                .Add(strTmp & strStart & "company_charge_last_nameread" & strEnd, lastNamereadC.Text.Trim)
                .Add(strTmp & strStart & "company_charge_first_nameread" & strEnd, firstNamereadC.Text.Trim)

                If cmbJob.SelectedIndex < 0 Then
                    .Add(strTmp & strStart & "company_category" & strEnd, "0")
                Else
                    .Add(strTmp & strStart & "company_category" & strEnd, cmbJob.SelectedIndex.ToString)
                End If
                If cmbNumberEmployees.SelectedIndex < 0 Then
                    .Add(strTmp & strStart & "company_employees" & strEnd, "0")
                Else
                    .Add(strTmp & strStart & "company_employees" & strEnd, cmbNumberEmployees.SelectedIndex.ToString)
                End If

                .Add(strTmp & strStart & "company_tel" & strEnd, telFirst.Text.Trim & "-" & telSecond.Text.Trim & "-" & telThird.Text.Trim)

                tmpStr = "private"
                If rdPersonal.Checked = False Then
                    tmpStr = "company"
                End If
                .Add(strTmp & strStart & "customer_type" & strEnd, tmpStr)
                ' Unlike the other fields, the zip parts are not trimmed here.
                .Add(strTmp & strStart & "zip" & strEnd, txtZipCode1.Text & "-" & txtZipCode2.Text)
                .Add(strTmp & strStart & "email" & strEnd, Email1.Text.Trim)

                ' The password is sent only when it is non-empty and differs from the placeholder,
                ' so re-submitting pre-filled data leaves the stored password unchanged.
                If Password1.Text <> "" And Password1.Text <> dummyPass Then
                    .Add(strTmp & strStart & "cloud_password" & strEnd, Password1.Text.Trim)
                End If

                .Add(strTmp & strStart & "pref" & strEnd, pref.Text.Trim)
                .Add(strTmp & strStart & "city" & strEnd, city.Text.Trim)
                .Add(strTmp & strStart & "street" & strEnd, street.Text.Trim)
                .Add(strTmp & strStart & "building" & strEnd, building.Text.Trim)
                If cmbFromCM.SelectedIndex < 0 Then
                    .Add(strTmp & strStart & "question_product" & strEnd, "0")
                Else
                    .Add(strTmp & strStart & "question_product" & strEnd, cmbFromCM.SelectedIndex.ToString)
                End If
                ' Only trailing whitespace is removed, as in the ini writer.
                .Add(strTmp & strStart & "question_product_detail" & strEnd, txtFromCM.Text.TrimEnd)
                tmpStr = "yes"
                If rdbRcvYes.Checked = False Then
                    tmpStr = "no"
                End If
                .Add(strTmp & strStart & "question_send_information" & strEnd, tmpStr)
            End With

            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            errmsg = ex.ToString
            Return False
        End Try

    End Function

End Class
