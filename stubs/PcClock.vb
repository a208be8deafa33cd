'PC時計のスタンドイン（Startup に組み込む）
'  Mono の Visual Basic ランタイムでは TimeOfDay / Today の設定が PlatformNotSupportedException になるため、
'  TimeSyncForm が設定した日付と時刻をここに保持して標準出力に書き出す。実機の時計は変更しない。
Module PcClock
    Private y_Tod As Date   '設定された時刻
    Private y_Day As Date   '設定された日付
    '時刻
    Public Property TimeOfDay As Date
        Get
            Return y_Tod
        End Get
        Set(value As Date)
            y_Tod = Date.MinValue.Add(value.TimeOfDay)
            Console.WriteLine("PC時計(スタンドイン) 時刻: " & y_Tod.ToString("HH:mm:ss"))
        End Set
    End Property
    '日付
    Public Property Today As Date
        Get
            Return y_Day
        End Get
        Set(value As Date)
            y_Day = value.Date
            Console.WriteLine("PC時計(スタンドイン) 日付: " & y_Day.ToString("yyyy/MM/dd"))
        End Set
    End Property
End Module
