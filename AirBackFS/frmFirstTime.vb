' Declares the form's controls and the state its setup steps share, and ties the form's lifetime
' to a designer component container. Page tracking starts at ManagePanel_01, and the mode and
' status flags start with fixed defaults that later logic reads and changes. Dispose frees the
' container only on an explicit dispose, then always hands off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFirstTime
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 必要なデザイナ変数です。
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets methods handle their events through Handles clauses,
    ''' and assigning a new instance to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents txtAccountName As System.Windows.Forms.TextBox
    Friend WithEvents txtSecurityPass As System.Windows.Forms.TextBox
    Friend WithEvents lblFix104 As System.Windows.Forms.Label
    Friend WithEvents lblProgress11 As System.Windows.Forms.Label
    Friend WithEvents ManagedPanel_03 As PanelController.Controls.ManagedPanel
    Friend WithEvents rdbMode2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbMode1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblEasy As System.Windows.Forms.Label
    Friend WithEvents ManagedPanel_04 As PanelController.Controls.ManagedPanel
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblMsg31 As System.Windows.Forms.Label
    Friend WithEvents btnRefer As System.Windows.Forms.Button
    Friend WithEvents listBoxSave As System.Windows.Forms.ListBox
    Friend WithEvents lblMsgL2 As System.Windows.Forms.Label
    Friend WithEvents lblDispL9 As System.Windows.Forms.Label
    Friend WithEvents lblMsgL9 As System.Windows.Forms.Label
    Friend WithEvents lblDispL8 As System.Windows.Forms.Label
    Friend WithEvents lblMsgL8 As System.Windows.Forms.Label
    Friend WithEvents lblDispL10 As System.Windows.Forms.Label
    Friend WithEvents lblMsgL10 As System.Windows.Forms.Label
    Friend WithEvents lblNormal As System.Windows.Forms.Label
    Friend WithEvents txtDomainName As System.Windows.Forms.TextBox
    Friend WithEvents lblFix54 As System.Windows.Forms.Label

#Region "変数"

    ''' <summary>
    ''' WithEvents here lets the form handle events raised by this support object; like any
    ''' reference field, it is Nothing until assigned.
    ''' </summary>
    Private WithEvents UserControlSupport As AirBackSupport.userControlSupport

    ''' <summary>
    ''' in order to manage page-number.
    ''' </summary>
    ''' <remarks></remarks>
    Private _ePage As enmPage = enmPage.ManagePanel_01
    ''' <summary>個画面に必要とする情報を持つList</summary>
    Private _DispDriveInfo As List(Of DispDriveInfo.DispDriveInfo)
    ''' <summary>詳細設定時true（かんたん設定時false）</summary>
    Private _isModeNorm As Boolean = True
    ''' <summary>情報の変更があり再度確定処理必要の時true</summary>
    Private _isFinalSetted As Boolean = False
    ''' <summary>メール設定を利用しない場合true</summary>
    Private _isNouseMail As Boolean = False
    ''' <summary>選択されたドライブ名</summary>
    Private _SelDrive As String = ""
    ''' <summary>txtFolder へ写した最後の Me.Tag</summary>
    Private _pathOld As String = ""
    ''' <summary>List_Of_Selected_Drives, include account</summary>
    Private _lstDrive() As String
    ''' <summary>Account_Drive</summary>
    Private _drive As String
    ''' <summary>バックアップ復旧処理中にドライブ取り外し、ドライブの状態異常、異なる構成になれるとtrueになる</summary>
    Private _isPossibleRegist As Boolean = True
    ''' <summary>Flag_of_Setted_Account_password</summary>
    Private _isSettedAccount As Boolean = False
    ''' <summary>index=0 is use_account,index=1 is use_password</summary>
    Private _isSettedMail(2) As Boolean
    ''' <summary>action mode: Directory or file for Restore/Delete</summary>
    Private _RestoreOrDelete As SettingRestore.RestoreOrDelete

#End Region

    ''' <summary>
    ''' InitializeComponent must run before anything touches the control fields, because they are
    ''' Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed resources are released only when disposing is True, since on a finalizer
            ' call other objects may already be gone; components can also be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block ensures the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
