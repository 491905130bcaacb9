Public NotInheritable Class frmSplashAirBackFS

    'VB ランタイムには、いくつかの事前に定義されたフォーム プロパティを動的に取得する方法があります。 
    '	このフォームの場合、
    'My.Application.Info プロパティに以下のプロパティの現在の値が自動的に設定されます:
    '	* タイトル
    '	* サブタイトル (説明)
    '	* 会社
    '	* 製品
    '	* 著作権 (上記の製品用の著作権文字列)
    '	* バージョン
    '
    'フォームのタイトル、バージョン、著作権などをセットするには、
    'My Project デザイナー (このプロジェクトから) を使って
    'アプリケーション情報設定フォーム ([アプリケーション プロパティ] タブ) を表示させてください。
    '
    '注意:
    '	My.Application.Info で正しい情報を取得するには、
    '	アセンブリ情報ファイルにあらかじめ必要な値が書き込まれていなければなりません。
    '	My.Application.Info は、アセンブリ ファイルから自動的にアセンブリのバージョンやコメント値などを取得します

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'アセンブリのバージョン情報を表示                                
        Me.Version.Text = System.String.Format(Me.Version.Text, _
                                                My.Application.Info.Version.Major, _
                                                My.Application.Info.Version.Minor, _
                                                My.Application.Info.Version.Build)

        '著作権情報を表示              
        Me.Copyright.Text = My.Application.Info.Copyright

        ' Closes the splash 2000 ms, or two seconds, after Load, whatever the rest of startup is
        ' doing.
        With tmrKill
            .Interval = 2000
            .Enabled = True
        End With

    End Sub
    Private Sub tmrKill_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrKill.Tick

        ' Disabled first so the timer cannot tick again while the form is closing.
        tmrKill.Enabled = False
        Me.Close()
    End Sub

End Class
