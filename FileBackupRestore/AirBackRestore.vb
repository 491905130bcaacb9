' Holds the state shared across the restore tool: host and port numbers, the settings and log
' paths, the settings reader, the loaded settings, the access log and the main form. The form
' fills in the settings from these fields. CreateSettingFolder makes sure the _SetPath folder
' exists.
Option Strict On
Option Explicit On 
Imports System

Module AirBackRestore
    Enum enmRetMakeList
        OK = 0
        NG
        CANCEL
    End Enum
    Public FIX_DIR As String() = {"SP", "LD"}
    Public _HostName As String = "localhost"
    Public _PortUiToAgent As Integer = 60004
    Public _PortAgentToUi As Integer = 60005
    Public _PortAgentToAR As Integer = 60006
    Public _SetPath As String = ""
    Public _LogPath As String = ""
    Public _RdWrSettingFiles As ReadWriteSettingFiles.ReadWriteSettingFiles
    Public _SettingMain As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain = New ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain
    ''' <summary>
    ''' Stays Nothing until the form's Load reads the settings file, which then uses element 0.
    ''' </summary>
    Public _SettingsSeparate As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings() = Nothing
    Public _AccessLog As AccessLog.AccessLog
    Public _frmAirBackRestore As frmAirBackRestore

    ''' <summary>
    ''' リストアに必要なフォルダ (バックアップ先の設定フォルダ) を用意する
    ''' </summary>
    ''' <returns>用意できた場合 True</returns>
    Public Function CreateSettingFolder() As Boolean
        Try
            System.IO.Directory.CreateDirectory(_SetPath)
            Return True
        Catch ex As Exception
            ' Any exception from CreateDirectory ends up here, so the caller only learns that the
            ' folder could not be prepared, not why.
            Return False
        End Try
    End Function

End Module
