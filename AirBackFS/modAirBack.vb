' Holds process-wide state that the program's forms and helpers read and write: loaded settings
' and their reader, the access log, working paths, connection ports, the home form and licence
' data. Only _LicenceKey, _rm and _eModeProg get explicit initial values here, so the other fields
' must be assigned before code relies on them.
Imports System.Data.OleDb

Module modAirBack
    Public _FirstPoint As Point
    Public _RdWrSettingFiles As ReadWriteSettingFiles.ReadWriteSettingFiles
    Public _AccessLog As AccessLog.AccessLog
    Public _SettingMain As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain
    Public _SettingsSeparate() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings
    Public _SetPath As String
    Public _LogPath As String
    Public _TmpPath As String
    Public _LogLv As Integer
    Public _HostName As String
    Public _PortUiToAgent As Integer
    Public _PortAgentToUi As Integer
    Public WithEvents _frmHome As frmHome
    Public _lstChgDrives() As String
    ''' <summary>
    ''' Four empty parts, so indexes 0 to 3 are valid before any key is loaded.
    ''' </summary>
    Public _LicenceKey() As String = {"", "", "", ""}
    Public _fingerPrint As String
    Public _debugMode As Boolean
    ''' <summary>
    ''' 製品の表示の種類と、LBFileBackup のときのリソース (ResourceFileBackupServer.resources)。
    ''' 008 では設定されず AirBack のまま
    ''' </summary>
    Public _rm As System.Resources.ResourceManager = Nothing
    Enum enmModeProg
        AirBack
        LBFileBackup
    End Enum
    Public _eModeProg As enmModeProg = enmModeProg.AirBack
    ''' <summary>削除一覧の項目の種類 (RestoreOrDelete は 0/1 で読む)</summary>
    Enum SyncObjectKind
        Folder = 0
        File = 1
    End Enum
End Module
