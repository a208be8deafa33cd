' Fetches the current time from one of two configured network time servers over UDP port 123 and
' sets the PC clock from the reply. The two server buttons pass a number to aTme_Sme, which calls
' bTme_Sme and then shows a success or error message box. bTme_Sme does the network exchange,
' checks that the reply belongs to the request, turns the reply's seconds into a date, and returns
' False with an error number and text when any step throws. On success the form closes; on failure
' it stays open so another server can be tried.
Imports System.Windows.Forms

Public Class TimeSyncForm

    Const z2FrmTtl As String = "時刻同期"
    '-
    Const z2FrmMsg As String = "　いずれかの時刻サーバーを選択してください。"

    Private Sub TimeSyncForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                            Handles MyBase.Load

        'フォームヘッダーなしの場合
        FormHelper.a_FrmHid(Me, True)

        '-------------------------------------------
        'プロパティ設定や集約した処理などの初期設定
        '-------------------------------------------
        Call aTme_Prp()

    End Sub

    Private Sub TimeSyncForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.BtnClo1.Focus()
        FormHelper.a_FrmCtr(Me, False)
        Cursor = Cursors.Default
    End Sub

    Private Sub BtnClo1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClo1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Passing 1 selects JapanTimeServer; bTme_Sme maps 2, and any other value, to
    ''' WindowsTimeServer.
    ''' </summary>
    Private Sub JapanServerButton_Click(sender As Object, e As EventArgs) Handles JapanServerButton.Click
        Call aTme_Sme(1)
    End Sub

    Private Sub BtnWin1_Click(sender As Object, e As EventArgs) Handles BtnWin1.Click
        Call aTme_Sme(2)
    End Sub

    ''' <summary>
    ''' プロパティ設定や集約した処理などの初期設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub aTme_Prp()

        'ステータスバー
        Me.StatusLabel.Text = z2FrmMsg

        'フォームの背景色
        Me.BackColor = System.Drawing.Color.FromArgb(232, 224, 192)

        'フォームのテキスト
        Me.Text = z1AppNme & "－「" & z2FrmTtl & "」"

    End Sub

    ''' <summary>
    ''' NTPサーバーへの問い合わせ
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub aTme_Sme(ByVal nKndSvr As Integer)

        Dim nRetErr As Integer = 0
        Dim qRetErr As String = ""
        Dim bRet As Boolean = bTme_Sme(nKndSvr, nRetErr, qRetErr)

        '---------
        '-エラー-
        If bRet = False Then
            ' nRetErr and qRetErr were filled by the Catch in bTme_Sme, so the error message below
            ' shows the number and description of the exception that stopped it.
            GoTo aTme_Sme_Err
        End If

        FormHelper.q0Msg = "サーバーと時刻同期し、現在のPC時刻は正確です。"
        FormHelper.q0Ttl = "■ 時刻同期 ■"
        FormHelper.n0Dmy = My.Forms.MessageBoxes.n_MsgBox(1, FormHelper.q0Msg, FormHelper.q0Ttl, 30, True)

        Me.Close()
        Exit Sub


aTme_Sme_Err:
        FormHelper.q0Msg = "サーバーとの時刻同期で、エラーがありました。" & vbCrLf & vbCrLf & "　＜ご不便をおかけして申し訳ございません＞" & vbCrLf & vbCrLf & "エラー内容(" & nRetErr.ToString & ")： " & qRetErr
        FormHelper.q0Ttl = "■ 時刻同期エラー ■"
        FormHelper.n0Dmy = My.Forms.MessageBoxes.n_MsgBox(4, FormHelper.q0Msg, FormHelper.q0Ttl, 30, True)

    End Sub


    ''' <summary>
    ''' &返り値：エラー時 False、成功時 True
    ''' </summary>
    ''' <param name="nKndSvr"></param>
    ''' <param name="nRetErr"></param>
    ''' <param name="qRetErr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function bTme_Sme(ByVal nKndSvr As Integer, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean

        ' The result stays False unless the Try finishes without an exception, because the Catch
        ' jumps past the line that sets it to True.
        bTme_Sme = False

        Dim lAdjSec As Long
        Dim lAdjDay As Long
        Dim lAdjHur As Long
        Dim lAdjMin As Long
        Dim lAdjSec0 As Long

        Dim qSvr As String = ""

        ' The wait cursor is reset at the exit label on both the success and the failure path.
        Me.Cursor = Cursors.WaitCursor
        Select Case nKndSvr
            Case 1
                qSvr = My.Settings.JapanTimeServer
            Case Else
                qSvr = My.Settings.WindowsTimeServer
        End Select

        '-------------------------------------------------------------
        '32bit の符号なし整数を1つ - 2^32-1 まで入れられる変数を用意
        '-------------------------------------------------------------

        'UDPクラスの用意
        Dim udp As System.Net.Sockets.UdpClient = Nothing
        Try

#Disable Warning BC42353 ' 関数は、すべてのコード パスで値を返す必要があります。値を返さないコード パスがある場合、値は Nothing です。

            ' Port 0 lets the system choose the local port, and localEnd is passed ByRef to
            ' Receive, which overwrites it with the sender's address.
            Dim localEnd As New System.Net.IPEndPoint(System.Net.IPAddress.Any, 0)
            udp = New System.Net.Sockets.UdpClient(localEnd)

            'データの用意(48バイトのまっさらデータ)
            Dim data As Byte() = New Byte(47) {}
            '「クライアントからの問い合わせ」という意味のコードを最初に入れる
            data(0) = 11

            '送信タイムスタンプ欄に乱数を入れ、応答の起点タイムスタンプと照合する
            Dim reqStamp As Byte() = New Byte(7) {}
            Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
                rng.GetBytes(reqStamp)
            End Using
            ' The 8 random bytes fill bytes 40 to 47 of the request; the server copies them into
            ' bytes 24 to 31 of its reply, and the loop below rejects any reply whose copy does
            ' not match.
            Array.Copy(reqStamp, 0, data, 40, 8)

            'サーバーへの送信	(発射)
            udp.Connect(qSvr, 123)
            udp.Send(data, data.GetLength(0))

            '返事を受信	(返信待ち、5秒で打ち切り)
            udp.Client.ReceiveTimeout = 5000
            ' Receive waits at most 5000 ms; a timeout throws a socket exception, which the Catch
            ' turns into a False result.
            data = udp.Receive(localEnd)

            If data Is Nothing OrElse data.Length < 48 Then
                Throw New System.IO.InvalidDataException("サーバーからの応答が不正です。")
            End If
            For i As Integer = 0 To 7
                If data(24 + i) <> reqStamp(i) Then
                    Throw New System.IO.InvalidDataException("サーバーからの応答が不正です。")
                End If
            Next

            '受信したデータの40バイト目から43バイト目までを取り出す
            lAdjSec = CLng(data(40) * (2 ^ 24) + _
                     data(41) * (2 ^ 16) + _
                     data(42) * (2 ^ 8) + _
                     data(43))

            ' Bytes 40 to 43 are a big-endian count of seconds since 1900-01-01, split here into
            ' days, hours, minutes and seconds; for example, 90061 gives 1 day, 1 hour, 1 minute
            ' and 1 second, so 1900-01-02 01:01:01.
            lAdjDay = lAdjSec \ 86400
            lAdjSec0 = lAdjSec Mod 86400

            lAdjHur = lAdjSec0 \ 3600
            lAdjSec0 = lAdjSec0 Mod 3600

            lAdjMin = lAdjSec0 \ 60
            lAdjSec0 = lAdjSec0 Mod 60

            Dim d As Date = CDate("1900/01/01")

            d = d.AddDays(lAdjDay)
            d = d.AddHours(lAdjHur)
            d = d.AddMinutes(lAdjMin)
            d = d.AddSeconds(lAdjSec0)
            'UTCをJSTに
            d = d.AddHours(9)
            'ローカルの時刻を変更
            TimeOfDay = d
            Today = d

        Catch ex As Exception
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            GoTo bTme_Sme_Ext
        Finally
            ' The Finally block runs even when the Catch jumps to the exit label, so the socket is
            ' closed on every path once it has been created.
            If udp IsNot Nothing Then udp.Close()
        End Try

        bTme_Sme = True

bTme_Sme_Ext:
        Me.Cursor = Cursors.Default
        Exit Function
    End Function

End Class
