' Turns off parallel test runs and gives two helpers for driving forms. CatchBox runs an action
' while a 200 ms form timer looks for a visible MessageBoxes form, records its title and message,
' and clicks OK. OpenForm shows a new form and pumps messages so its startup events have run.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'テスト用：モーダルの MessageBoxes を見つけ、タイトルとメッセージを読んで OK で閉じる
Module BoxCatcher
    Public Function CatchBox(act As Action) As String()
        Dim got As String() = Nothing
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Name = "MessageBoxes" AndAlso f.Visible)
                                 If box Is Nothing Then Exit Sub
                                 got = {box.Text, box.Controls("LblMsg1").Text}
                                 CType(box.Controls("BtnOk1"), Button).PerformClick()
                             End Sub
        tmr.Start()
        ' The timer ticks only while act pumps messages, as a modal dialog does; otherwise got
        ' stays Nothing.
        act()
        tmr.Dispose()
        Return got
    End Function
    'フォームを開いて Load と Shown を済ませる
    Public Function OpenForm(Of T As {Form, New})() As T
        Dim frm As New T
        frm.Cursor = Cursors.WaitCursor
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function
End Module
