' Designer-managed half of a Windows Forms user control that holds two TreeViewEx controls, a
' message label, fixed Japanese label strings and configuration objects from ReadWriteConfigXML.
' Dispose frees the designer's component container, then hands off to the base UserControl
' cleanup.
Imports System.ComponentModel
Imports SetBackupFrom2.frmSelectFolderAndFile
Imports ReadWriteXML

'一覧表示の列項目の内容はFixed定数として保持
'INIファイルから取得しているが、国際化はコード中で対応しているため
'Translation対応時は日本語の内容に置換すること

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.LicenseProvider(GetType(System.ComponentModel.LicenseProvider))> _
Partial Public Class SetBackupFrom2
    Inherits System.Windows.Forms.UserControl

    'UserControl は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base UserControl cleanup runs even if disposing the
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call, not during finalization,
            ' and only when the designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in other parts of this partial class attach to the tree
    ''' views' events.
    ''' </summary>
    Friend WithEvents TreeViewCategory As TreeViewEx
    Friend WithEvents TreeViewFolder As TreeViewEx
    Friend WithEvents lblMsg As System.Windows.Forms.Label

    Private Const KeywordCategory As String = "カテゴリーから選択"     'System_setting_main
    Private Const KeywordFolder As String = "フォルダから選択"         'System_setting_main
    Private Const FIX_SFS As String = "<シークレットフォルダーServer>"
    Private Const FIX_OTHER As String = "<その他>"

    '-------------------------------------------------------------------
    '項目名による判別用定数
    '-------------------------------------------------------------------
    '-------------------------------------------------------------------

    Private _tMainSetting As ReadWriteConfigXML.clsSettingMain
    Private _tSeparateSetting As ReadWriteConfigXML.clsSeparateSettings
    Private _tSeparateFile As ReadWriteConfigXML.clsSeparateFile
    ''' <summary>
    ''' The S fields have the same three types as the fields above, so a second, independent set of
    ''' settings objects can be held alongside the first.
    ''' </summary>
    Private _tMainSettingS As ReadWriteConfigXML.clsSettingMain
    Private _tSeparateSettingS As ReadWriteConfigXML.clsSeparateSettings
    Private _tSeparateFileS As ReadWriteConfigXML.clsSeparateFile
    Private _tSeparateSettingR As ReadWriteConfigXML.clsSeparateSettings
    Private _isNoAction As Boolean

    '-------------------------------------------------------------------
    '選択していないフォルダまたはファイルのパスのリスト

    '-------------------------------------------------------------------
End Class
