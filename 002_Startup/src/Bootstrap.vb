''' <summary>
''' Main shows TimeSyncForm as a modal dialog only when a command-line argument equals z1AppId, and
''' then exits the application.
''' </summary>
Module Bootstrap
    'メイン・エントリ・ポイント
    Public Const z1AppId As String = "mcb4"
    Public Const z1AppNme As String = "『マルチクリック番 4.0』"
    Public Const z1AppVer As String = "4.0.0.00.a"

    <STAThread()>
    Public Sub Main()
        Dim a_mtx As Boolean = False
        Dim a_arg As String() = System.Environment.GetCommandLineArgs
        ' GetCommandLineArgs also returns the executable path as its first element, and a match at
        ' any position sets the flag.
        For Each a_tmp As String In a_arg
            If a_tmp = z1AppId Then a_mtx = True
        Next
        If a_mtx = True Then
            System.Windows.Forms.Application.EnableVisualStyles()
            With New TimeSyncForm
                .Cursor = System.Windows.Forms.Cursors.WaitCursor
                .ShowDialog()
                .Dispose()
            End With
        End If

        ' This is reached whether or not the form was shown, and End then stops the process.
        System.Windows.Forms.Application.Exit()
        End
    End Sub
End Module
