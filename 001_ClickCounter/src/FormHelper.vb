'フォーム共通処理（ClickCounter と Startup の両方に組み込む）
Module FormHelper
    '共通変数
    Public q0Msg As String = ""     'メッセージ
    Public q0Ttl As String = ""     'タイトル
    ''' <summary>
    ''' Receives the value returned by the version box; a_HidVer stores it nowhere else.
    ''' </summary>
    Public n0Dmy As Integer = 0     '戻り値（ダミー）
    'フォーム非表示（読み込み中は見せない）
    Public Sub a_FrmHid(frm As Form, bTop As Boolean)
        ' Opacity 0 hides the form while it loads; a_FrmCtr later sets 1 after positioning, so
        ' call this one first.
        frm.Opacity = 0
        frm.TopMost = bTop
    End Sub
    'フォームセンタリング（表示する）
    Public Sub a_FrmCtr(frm As Form, bTop As Boolean)
        Dim y_Rct As Rectangle = Screen.FromControl(frm).WorkingArea
        ' Integer division centres the form in the working area: width 1000 and form width 300
        ' give Left + 350.
        frm.Location = New Point(y_Rct.Left + (y_Rct.Width - frm.Width) \ 2, y_Rct.Top + (y_Rct.Height - frm.Height) \ 2)
        frm.Opacity = 1
        frm.TopMost = bTop
    End Sub
    'バージョン表示
    Public Sub a_HidVer(qNme As String, qVer As String)
        q0Msg = qNme & vbCrLf & vbCrLf & "バージョン： " & qVer
        q0Ttl = "■ バージョン情報 ■"
        ' Blocks until the box is closed, either by the user or after 30 seconds.
        n0Dmy = My.Forms.MessageBoxes.n_MsgBox(1, q0Msg, q0Ttl, 30, True)
    End Sub
End Module
