' Checks the click-counter form and both executables. Each test opens a fresh form, clicks buttons
' and reads labels. Counter limits are reached by writing the private fields n2Cnt1 and n2Cnt2
' through reflection, and message boxes are read and closed with CatchBox.
Imports System.Reflection
Imports ClickCounter

Public Class ClickCounterTests

    <Fact>
    Sub Start_ShowsTitleStatusZeroCountersCentredWithArrowCursor()
        Using frm = OpenForm(Of ClickCounterForm)()
            Assert.Equal("『マルチクリック番 4.0』－「クリックテスト」", frm.Text)
            Assert.Contains("999,999", frm.StatusLabel.Text)
            Assert.Equal("0", frm.LblCnt1.Text)
            Assert.Equal("0", frm.LblCnt2.Text)
            Assert.Equal(1.0, frm.Opacity)
            Assert.Equal(Cursors.Default, frm.Cursor)
            Dim y_Rct = Screen.FromControl(frm).WorkingArea
            ' Same centring as a_FrmCtr: a 1920-wide working area and a 500-wide form expect Left
            ' 710.
            Assert.Equal(y_Rct.Left + (y_Rct.Width - frm.Width) \ 2, frm.Left)
            Assert.Equal(y_Rct.Top + (y_Rct.Height - frm.Height) \ 2, frm.Top)
        End Using
    End Sub

    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    Sub Counter_AddsTakesResetsColoursAndStaysInRange(nIdx As Integer)
        Using frm = OpenForm(Of ClickCounterForm)()
            Dim pls = If(nIdx = 1, frm.BtnPls1, frm.BtnPls2)
            Dim mns = If(nIdx = 1, frm.BtnMns1, frm.BtnMns2)
            Dim rst = If(nIdx = 1, frm.BtnRst1, frm.BtnRst2)
            Dim cnt = If(nIdx = 1, frm.LblCnt1, frm.LblCnt2)
            Dim other = If(nIdx = 1, frm.LblCnt2, frm.LblCnt1)
            pls.PerformClick()
            Assert.Equal("1", cnt.Text)
            Assert.Equal(Color.Black, cnt.ForeColor)
            mns.PerformClick()
            mns.PerformClick()
            ' 1 minus two clicks gives -1, which must turn red; reset brings back 0 in black.
            Assert.Equal("-1", cnt.Text)
            Assert.Equal(Color.Red, cnt.ForeColor)
            Assert.Equal("0", other.Text)
            rst.PerformClick()
            Assert.Equal("0", cnt.Text)
            Assert.Equal(Color.Black, cnt.ForeColor)
            '範囲外へのクリックは何も変えない
            Dim fld = GetType(ClickCounterForm).GetField("n2Cnt" & nIdx, BindingFlags.NonPublic Or BindingFlags.Instance)
            ' At 999999 a plus click must change nothing; the label still reads 0 because writing
            ' the field never refreshed it.
            fld.SetValue(frm, 999999)
            pls.PerformClick()
            Assert.Equal(999999, fld.GetValue(frm))
            Assert.Equal("0", cnt.Text)
            fld.SetValue(frm, -999999)
            mns.PerformClick()
            Assert.Equal(-999999, fld.GetValue(frm))
            ' From -999999 a plus click is allowed and refreshes the label to -999998.
            pls.PerformClick()
            Assert.Equal("-999998", cnt.Text)
        End Using
    End Sub

    <Fact>
    Sub PictureClick_ShowsNameAndVersion()
        Using frm = OpenForm(Of ClickCounterForm)()
            ' OnClick is protected and PictureBox has no PerformClick, so the click is raised
            ' through reflection.
            Dim onClick = GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim got = CatchBox(Sub() onClick.Invoke(frm.ClickPicture, {EventArgs.Empty}))
            Assert.NotNull(got)
            Assert.Contains("『マルチクリック番 4.0』", got(1))
            Assert.Contains("4.0.0.00.a", got(1))
            ' n0Dmy keeps what n_MsgBox returned when CatchBox pressed OK.
            Assert.Equal(CInt(DialogResult.OK), ClickCounter.FormHelper.n0Dmy)
        End Using
    End Sub

    '閉じる（両パート）
    <Theory>
    <InlineData(GetType(ClickCounterForm))>
    <InlineData(GetType(Startup.TimeSyncForm))>
    Sub CloseButton_EndsTheDialog(tFrm As Type)
        ' Shown modally, not through OpenForm, so the timer's tick presses BtnClo1 inside the
        ' dialog's own loop.
        Using frm As Form = CType(Activator.CreateInstance(tFrm), Form)
            Dim tmr As New Timer With {.Interval = 200}
            AddHandler tmr.Tick, Sub() CType(frm.Controls.Find("BtnClo1", True)(0), Button).PerformClick()
            tmr.Start()
            Assert.Equal(DialogResult.Cancel, frm.ShowDialog())
            tmr.Dispose()
            Assert.False(frm.Visible)
        End Using
    End Sub

    <Theory>
    <InlineData("ClickCounter.exe")>
    <InlineData("Startup.exe")>
    Sub Main_OpensOnlyWithAppId(qExe As String)
        ' Without an argument each program must exit within 20 seconds; with mcb4 it must still
        ' run after 5 seconds, so it is killed.
        Using p = Process.Start("mono", qExe)
            Assert.True(p.WaitForExit(20000))
        End Using
        Using p = Process.Start("mono", qExe & " mcb4")
            Assert.False(p.WaitForExit(5000))
            p.Kill()
        End Using
    End Sub
End Class
