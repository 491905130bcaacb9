' Declares the state of the SettingBackup user control and its constructor: dialog and form
' references declared WithEvents so their events can be handled, two file paths, two flags and a
' pass phrase.
Imports System.Net.NetworkInformation
Imports AccessLog

Partial Public Class SettingBackup
    Inherits System.Windows.Forms.UserControl

#Region "Declare instalce"
    Private WithEvents _dlgInput As dlgInputPassPhrase
    Private WithEvents _frmSchedule As frmSchedule
    Private WithEvents _frmSelectFile As frmSelectFile
#End Region

#Region "Declare Variables"
    Private _pathBackup As String = ""          'BackupFileのFileパス
    Private _pathSet As String = ""             'SetFileのFileパス
    Private _isPossibleChange As Boolean = True    'PanelSettingの子コントロールに変更があったかどうか
    Private _isSettedAccount As Boolean = False
    Private _passPhrase As String = ""
#End Region

    ''' <summary>
    ''' Only builds the designer controls, so every field keeps its declared default: empty strings,
    ''' _isPossibleChange True and _isSettedAccount False.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
