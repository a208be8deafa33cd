'NTP サーバーのスタンドイン（ループバック 127.0.0.1 の UDP 123 番）
'  時刻サーバーに届かない環境で、TimeSyncForm の 48 バイトの問い合わせに現在時刻の NTP 応答を返す。
Public Module NtpServer
    '起動
    Sub Main()
        Console.WriteLine("NTP スタンドイン: 127.0.0.1:123")
        Call a_NtpSrv(New UdpClient(New IPEndPoint(IPAddress.Loopback, 123)))
    End Sub
    '問い合わせごとに応答する（udp が閉じられるまで）
    Public Sub a_NtpSrv(udp As UdpClient)
        Dim y_Peer As New IPEndPoint(IPAddress.Any, 0)
        Do
            Dim req As Byte() = udp.Receive(y_Peer)
            If req.Length = 48 Then
                Dim d As Date = Date.UtcNow
                udp.Send(b_NtpRes(req, d), 48, y_Peer)
                Console.WriteLine("応答 " & y_Peer.ToString() & " UTC " & d.ToString("yyyy/MM/dd HH:mm:ss"))
            End If
        Loop
    End Sub
    'NTP 応答（起点 ← 要求の送信タイムスタンプ、参照・受信・送信 ← 現在時刻）
    Public Function b_NtpRes(req As Byte(), d As Date) As Byte()
        Dim res As Byte() = New Byte(47) {}
        res(0) = CByte((req(0) And &H38) Or 4)  'LI 0、バージョンは要求と同じ、モード 4（サーバー）
        res(1) = 1                              '階層 1
        Array.Copy(req, 40, res, 24, 8)
        '1900/01/01 からの秒と秒の端数（2^32 分の 1 単位）
        Dim lTck As Long = (d - New Date(1900, 1, 1)).Ticks
        Dim lSec As Long = lTck \ TimeSpan.TicksPerSecond
        Dim lFrc As Long = (lTck Mod TimeSpan.TicksPerSecond) * 4294967296L \ TimeSpan.TicksPerSecond
        ' Reference, receive and transmit timestamps all get one instant, unlike a real NTP
        ' server, which stamps receipt and sending separately.
        For Each nPos As Integer In {16, 32, 40}
            For i As Integer = 0 To 3
                res(nPos + 3 - i) = CByte((lSec >> (8 * i)) And &HFF)
                res(nPos + 7 - i) = CByte((lFrc >> (8 * i)) And &HFF)
            Next
        Next
        Return res
    End Function
End Module
