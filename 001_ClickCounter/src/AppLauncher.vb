Module AppLauncher

    '----------------------------------------------------------------  定数定義

    Public Const z1AppId As String = "mcb4" '--- アプリケーションID
    Public Const z1AppNme As String = "『マルチクリック番 4.0』" '--- アプリケーション名
    Public Const z1AppVer As String = "4.0.0.00.a" '--- アプリケーションバージョン

    '----------------------------------------------------------------  メイン入口
    '---------------------------------------------------------------- Main entry
    '（概要）
    '   アプリケーションのエントリーポイント
    '（処理）
    '   (1) コマンドライン引数にアプリケーションIDが指定されている時
    '       - アプリケーションを初期化する
    '       - アプリケーションを起動する
    '   (2) 上記以外の時
    '       - アプリケーションを終了する

    Public Sub Main()
        '----- 変数定義
        '
        Dim argI As String() '--- コマンドライン引数の集合
        Dim argV As String '--- コマンドライン１つ分
        Dim argC As Boolean = False '--- 起動時にチェックすべきコマンドライン

        Dim flmain As ClickCounterForm

        '----- アプリケーションID を引数から読み込む
        '
        argI = Environment.GetCommandLineArgs() '--- コマンドライン引数全部を取得
        '
        For Each argV In argI
            If argV = z1AppId Then
                argC = True
            End If
        Next

        '----- もしアプリケーションIDが存在しない場合
        '（想定される状態）
        '   - 他アプリケーションからの動的リンク（ロード）の結果による起動
        '   - 手動による誤操作（引数を与えずスクリプトを直接起動しネレコベしない）
        '   - システム（OS）がアプリケーションを起動しようとしている
        '
        If argC = False Then
            '--- アプリケーションを終了する
        Else

            '----- もしアプリケーションIDが存在する場合
            '（取るべき処置）
            '   - アプリケーションを初期化する
            '   - アプリケーションの土台を起動する
            '
            ' - 「ビジュアルスタイル」優先設定
            Call Application.EnableVisualStyles()

            ' - （F1）フォームインスンタンスを生成
            flmain = New ClickCounterForm

            ' - フォームの起動
            With flmain

                ' - 初期状態ではカーソルを「砂時計」にする
                .Cursor = Cursors.WaitCursor

                ' - フォームを起動する
                .ShowDialog()

                ' - フォームインスタンスの廃棄
                .Dispose()

            End With

        End If

        '----- アプリケーションの終了
        '（処理）
        '   (1) アプリケーションの清掃
        '   (2) フォームインスタンスを廃棄
        '
        Application.Exit()
        ' - Application.Exit関数でApplicationオブジェクトの廃棄が行われる
        ' - Applicationオブジェクトは、フォームのクローズ中に行われる
        '   しかし、なぜかApplicationオブジェクトインスタンスを廃棄すると
        '   例外が発生するときがあるため、廃棄していない
        '   App.Disposeは行っていないが、特にリリースで問題が起きていないため無視する
        '
        End
    End Sub

End Module
