Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports Startup

Public Class TimeSyncTests

    Private Shared Sub a_SetSvr(qJpn As String, qWin As String)
        Startup.My.MySettings.Default("JapanTimeServer") = qJpn
        Startup.My.MySettings.Default("WindowsTimeServer") = qWin
    End Sub

    <Fact>
    Sub Start_ShowsTitleAndStatus()
        Using frm = OpenForm(Of TimeSyncForm)()
            Assert.Equal("『マルチクリック番 4.0』－「時刻同期」", frm.Text)
            Assert.Equal("　いずれかの時刻サーバーを選択してください。", frm.StatusLabel.Text)
            Assert.Equal(Cursors.Default, frm.Cursor)
        End Using
    End Sub

    '各ボタンは自分の設定のサーバーに問い合わせ、PC時計に NTP の時刻 + 9 時間を設定して閉じる
    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    Sub SyncButton_SetsClockShowsSuccessAndCloses(nKnd As Integer)
        ' Setting 1 or 2 gets the listening address, so only the chosen button's server can
        ' answer.
        If nKnd = 1 Then a_SetSvr("127.0.0.1", "127.0.0.2") Else a_SetSvr("127.0.0.2", "127.0.0.1")
        ' Disposing udp at the end of Using makes Receive throw inside the server task, which ends
        ' its loop.
        Using udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, 123)), frm = OpenForm(Of TimeSyncForm)()
            Task.Run(Sub() Stubs.NtpServer.a_NtpSrv(udp))
            Dim btn As Button = If(nKnd = 1, frm.JapanServerButton, frm.BtnWin1)
            Dim got = CatchBox(AddressOf btn.PerformClick)
            Assert.Equal("■ 時刻同期 ■", got(0))
            Dim dSet As Date = PcClock.Today.Add(PcClock.TimeOfDay.TimeOfDay)
            ' The clock must read UTC plus 9 hours within 5 seconds either way.
            Assert.InRange((dSet - Date.UtcNow.AddHours(9)).TotalSeconds, -5, 5)
            Assert.False(frm.Visible)
        End Using
    End Sub

    'サーバーが無い時・起点タイムスタンプが合わない時・5秒以内に応答が無い時はエラー番号と内容を表示し、画面は開いたまま
    <Theory>
    <InlineData("refused")>
    <InlineData("badstamp")>
    <InlineData("late")>
    Sub SyncError_ShowsNumberAndTextAndStaysOpen(qSvr As String)
        a_SetSvr("127.0.0.1", "127.0.0.1")
        ' In the refused case udp is Nothing, which Using allows, and no socket is bound.
        Using udp = If(qSvr = "refused", Nothing, New UdpClient(New IPEndPoint(IPAddress.Loopback, 123))), frm = OpenForm(Of TimeSyncForm)()
            If qSvr <> "refused" Then
                Task.Run(Sub()
                             Dim peer As New IPEndPoint(IPAddress.Any, 0)
                             Dim req = udp.Receive(peer)
                             ' badstamp answers from an all-zero buffer, so the origin timestamp
                             ' copied into the reply does not match the request.
                             Dim res = Stubs.NtpServer.b_NtpRes(If(qSvr = "late", req, New Byte(47) {}), Date.UtcNow)
                             ' Sleeping 7 seconds goes beyond the form's 5-second wait.
                             If qSvr = "late" Then Threading.Thread.Sleep(7000)
                             udp.Send(res, 48, peer)
                         End Sub)
            End If
            Dim got = CatchBox(AddressOf frm.JapanServerButton.PerformClick)
            Assert.Equal("■ 時刻同期エラー ■", got(0))
            ' Captures a possibly negative error number and the text after the full-width colon;
            ' the number must not be 0.
            Dim m = Regex.Match(got(1), "エラー内容\((-?\d+)\)： (.+)$")
            Assert.True(m.Success, got(1))
            Assert.NotEqual("0", m.Groups(1).Value)
            If qSvr = "badstamp" Then Assert.Equal("サーバーからの応答が不正です。", m.Groups(2).Value)
            Assert.True(frm.Visible)
        End Using
    End Sub
End Class
