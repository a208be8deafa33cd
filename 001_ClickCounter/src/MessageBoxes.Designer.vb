<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageBoxes
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PicIcn1 = New System.Windows.Forms.PictureBox()
        Me.LblMsg1 = New System.Windows.Forms.Label()
        Me.BtnOk1 = New System.Windows.Forms.Button()
        Me.TmrClo1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PicIcn1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicIcn1
        '
        Me.PicIcn1.Location = New System.Drawing.Point(16, 16)
        Me.PicIcn1.Name = "PicIcn1"
        Me.PicIcn1.Size = New System.Drawing.Size(32, 32)
        Me.PicIcn1.TabStop = False
        '
        'LblMsg1
        '
        Me.LblMsg1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblMsg1.Location = New System.Drawing.Point(64, 16)
        Me.LblMsg1.Name = "LblMsg1"
        Me.LblMsg1.Size = New System.Drawing.Size(400, 136)
        Me.LblMsg1.TabIndex = 1
        '
        'BtnOk1
        '
        Me.BtnOk1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnOk1.Location = New System.Drawing.Point(368, 160)
        Me.BtnOk1.Name = "BtnOk1"
        Me.BtnOk1.Size = New System.Drawing.Size(96, 32)
        Me.BtnOk1.TabIndex = 0
        Me.BtnOk1.Text = "OK"
        Me.BtnOk1.UseVisualStyleBackColor = True
        '
        'MessageBoxes
        '
        Me.AcceptButton = Me.BtnOk1
        Me.BackColor = System.Drawing.Color.FromArgb(232, 224, 192)
        Me.ClientSize = New System.Drawing.Size(480, 204)
        Me.Controls.Add(Me.BtnOk1)
        Me.Controls.Add(Me.LblMsg1)
        Me.Controls.Add(Me.PicIcn1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MessageBoxes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PicIcn1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PicIcn1 As PictureBox
    Friend WithEvents LblMsg1 As Label
    Friend WithEvents BtnOk1 As Button
    Friend WithEvents TmrClo1 As Timer
End Class
