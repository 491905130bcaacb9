' Holds process-wide state that the startup form fills in before the main form is shown: folder
' paths, a temp file, the stand-alone flag, key slots, the access log and the main form instance.
Option Strict On
Option Explicit On

Imports System.Security.Permissions
Imports AccessLog.AccessLog

Imports CommonVB.CommonFunc
Imports ReadWriteXML.ReadWriteConfigXML

Module AirBackRestore
    Public Enum enmRetMakeList As Integer
        OK = 0
        NG = 1
        CANCEL = 2
    End Enum
    Public _RdWrSettingXML As ReadWriteXML.ReadWriteConfigXML              'XML読書機能
    Public _SettingMain As ReadWriteXML.ReadWriteConfigXML.clsSettingMain = Nothing   '主設定
    Public _SettingsSeparate As ReadWriteXML.ReadWriteConfigXML.clsSeparateSettings() = Nothing '個別設定
    Public _SetPath As String = ""
    Public _TmpPath As String = ""
    Public _LogPath As String = ""
    Public _TmpFile As String = ""
    Public _isStandAlone As Boolean = False
    Public _AccessLog As AccessLog.AccessLog
    Public _frmAirBackRestore As frmAirBackRestore

    ''' <summary>
    ''' Always four entries, all empty unless exactly four command-line arguments are passed, in
    ''' which case startup copies them in order.
    ''' </summary>
    Public _LKey As String() = New String() {"", "", "", ""}
End Module
