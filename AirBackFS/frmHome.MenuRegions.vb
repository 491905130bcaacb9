Option Strict On

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

#Region "メニューバー[Log操作]"

#End Region

#Region "メニューバー[共通設定]"
#End Region

#Region "メニューバー[自動バックアップ設定]"
#End Region

#Region "ようこそ"

#End Region

#Region "リストア…"

#End Region

#Region "メニュー"
    'ファイル
    'インポート…
    'エクスポート…
    '終了
    'バックアップ
    'リストア…
    'オプション
    'Log
    'クライアント←→クラウドサーバ操作の切り替え
    'ヘルプ
    'ヘルプ2
    'バックアップ
    'かんたん設定
    'バージョン情報
    'Pcの非表示ファイルを復元してからPCをシャットダウン
    'セキュリティ設定
    '操作
    'ユーザ

    '（メニュー）&フォルダの図

    '（メニュー）&メールとインターネットの図
#End Region

#Region "メニューsubコンポーネント"

    '閉じる

    '編集

    'ｱｲｺﾝｲﾒｰｼﾞ用


#End Region

#Region "cloudbackup_support"

    '閉じるボタン

#End Region

#Region "leftmenu"




#End Region

#Region "Log操作/Log情報"

    '[前]ボタン、[次]ボタン、リストコンボ

    'ログ管理
    'ログ表示

#End Region

#Region "Log操作/Log情報（操作）"

    '[前]ボタン、[次]ボタン、リストコンボ

    'ログ操作の説明メッセージ

#End Region
End Class
