' Keeps two independent integer counters, each shown in its own label, raised or lowered by plus
' and minus buttons and set back to zero by reset buttons. Every button handler passes a counter
' index of 1 or 2 to shared helpers, which update the matching field and label together. A step
' that would leave the inclusive ±999,999 range is ignored. Negative values are shown in red. Load
' sets the initial labels, status text, background and title, and Shown then sets the focus and
' cursor.
Option Explicit On
Option Strict On

Public Class ClickCounterForm
    '定数
    Private Const z2FrmTtl As String = "クリックテスト"
    Private Const z2FrmMsg As String = "　カウンター範囲： ［＋］999,999まで ［－］-999,999まで"
    ''' <summary>
    ''' Both bounds are inclusive, and a step that would pass either one is dropped.
    ''' </summary>
    Private Const z2CntMax As Integer = 999999
    Private Const z2CntMin As Integer = -999999
    '変数
    Private n2Cnt1 As Integer = 0
    ''' <summary>
    ''' These fields hold the counter values, and the labels only mirror them.
    ''' </summary>
    Private n2Cnt2 As Integer = 0
    'フォームLoad
    Private Sub ClickCounterForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call FormHelper.a_FrmHid(Me, True)  'フォーム非表示
        Call aClk_Prp()                     '初期値設定
    End Sub
    'フォームShown
    Private Sub ClickCounterForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        BtnClo1.Focus()                     'アクティブコントロール設定
        Call FormHelper.a_FrmCtr(Me, False) 'フォームセンタリング（最前面解除）
        Me.Cursor = Cursors.Default         'カーソルを矢印にする
    End Sub
    '閉じる
    Private Sub BtnClo1_Click(sender As Object, e As EventArgs) Handles BtnClo1.Click
        Me.Close()
    End Sub
    '－１
    Private Sub BtnMns1_Click(sender As Object, e As EventArgs) Handles BtnMns1.Click
        Call aClk_Cnt(1, -1)
    End Sub
    '－２
    Private Sub BtnMns2_Click(sender As Object, e As EventArgs) Handles BtnMns2.Click
        Call aClk_Cnt(2, -1)
    End Sub
    '＋１
    Private Sub BtnPls1_Click(sender As Object, e As EventArgs) Handles BtnPls1.Click
        Call aClk_Cnt(1, 1)
    End Sub
    '＋２
    Private Sub BtnPls2_Click(sender As Object, e As EventArgs) Handles BtnPls2.Click
        Call aClk_Cnt(2, 1)
    End Sub
    'リセット１
    Private Sub BtnRst1_Click(sender As Object, e As EventArgs) Handles BtnRst1.Click
        Call aClk_Rst(1)
    End Sub
    'リセット２
    Private Sub BtnRst2_Click(sender As Object, e As EventArgs) Handles BtnRst2.Click
        Call aClk_Rst(2)
    End Sub
    'バージョン
    Private Sub ClickPicture_Click(sender As Object, e As EventArgs) Handles ClickPicture.Click
        Call FormHelper.a_HidVer(z1AppNme, z1AppVer)
    End Sub
    'カウンター加減算
    Private Sub aClk_Cnt(nIdx As Integer, nNum As Integer)
        Dim nTmp As Integer = 0
        '値設定
        Select Case nIdx
            Case 1
                nTmp = n2Cnt1 + nNum
                '値チェック
                If nTmp < z2CntMin OrElse z2CntMax < nTmp Then
                    Exit Sub
                End If
                '値設定
                n2Cnt1 = nTmp
                With LblCnt1
                    .Text = n2Cnt1.ToString()
                    '値強調
                    If n2Cnt1 < 0 Then
                        .ForeColor = Color.Red
                    Else
                        .ForeColor = Color.Black
                    End If
                End With
            Case 2
                nTmp = n2Cnt2 + nNum
                '値チェック
                If nTmp < z2CntMin OrElse z2CntMax < nTmp Then
                    Exit Sub
                End If
                '値設定
                n2Cnt2 = nTmp
                With LblCnt2
                    .Text = n2Cnt2.ToString()
                    '値強調
                    If n2Cnt2 < 0 Then
                        .ForeColor = Color.Red
                    Else
                        .ForeColor = Color.Black
                    End If
                End With
        End Select
    End Sub
    'カウンター初期値設定
    Private Sub aClk_Prp()
        '初期値
        LblCnt1.Text = "0"
        LblCnt2.Text = "0"
        '初期化
        StatusLabel.Text = z2FrmMsg
        BackColor = Color.FromArgb(232, 224, 192)
        ' The title is the application name followed by this form's title in corner brackets.
        Text = z1AppNme & "－「" & z2FrmTtl & "」"
    End Sub
    'カウンターリセット
    Private Sub aClk_Rst(nIdx As Integer)
        Select Case nIdx
            Case 1
                n2Cnt1 = 0
                With LblCnt1
                    .Text = n2Cnt1.ToString()
                    ' Zero is never negative, so the color goes back to black, clearing any red
                    ' left from an earlier negative value.
                    .ForeColor = Color.Black
                End With
            Case 2
                n2Cnt2 = 0
                With LblCnt2
                    .Text = n2Cnt2.ToString()
                    .ForeColor = Color.Black
                End With
        End Select
    End Sub

End Class
