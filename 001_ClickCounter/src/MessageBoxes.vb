'メッセージボックス（ClickCounter と Startup の両方に組み込む）
Public Class MessageBoxes
    'メッセージ表示（nKnd 1:情報 4:エラー、nSec 秒で自動クローズ、戻り値 DialogResult）
    Public Function n_MsgBox(nKnd As Integer, qMsg As String, qTtl As String, nSec As Integer, bTop As Boolean) As Integer
        'アイコン
        Select Case nKnd
            ' Kind 4 shows the error icon; every other value, 1 included, shows the information
            ' icon.
            Case 4
                PicIcn1.Image = SystemIcons.Error.ToBitmap()
            Case Else
                PicIcn1.Image = SystemIcons.Information.ToBitmap()
        End Select
        LblMsg1.Text = qMsg
        Text = qTtl
        TopMost = bTop
        '自動クローズ
        TmrClo1.Interval = nSec * 1000
        TmrClo1.Start()
        n_MsgBox = CInt(ShowDialog())
        ' Stopped once the dialog ends so a later call starts over with its own interval.
        TmrClo1.Stop()
    End Function
    '時間切れ
    Private Sub TmrClo1_Tick(sender As Object, e As EventArgs) Handles TmrClo1.Tick
        Me.Close()
    End Sub
End Class
