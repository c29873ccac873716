<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIMGCustom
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblGazou0 = New System.Windows.Forms.Label()
        Me.txtGazouPath0 = New System.Windows.Forms.TextBox()
        Me.btnGazouOpen0 = New System.Windows.Forms.Button()
        Me.btnGazouClear0 = New System.Windows.Forms.Button()
        Me.lblGazou1 = New System.Windows.Forms.Label()
        Me.txtGazouPath1 = New System.Windows.Forms.TextBox()
        Me.btnGazouOpen1 = New System.Windows.Forms.Button()
        Me.btnGazouClear1 = New System.Windows.Forms.Button()
        Me.lblGazou2 = New System.Windows.Forms.Label()
        Me.txtGazouPath2 = New System.Windows.Forms.TextBox()
        Me.btnGazouOpen2 = New System.Windows.Forms.Button()
        Me.btnGazouClear2 = New System.Windows.Forms.Button()
        Me.lblGazou3 = New System.Windows.Forms.Label()
        Me.txtGazouPath3 = New System.Windows.Forms.TextBox()
        Me.btnGazouOpen3 = New System.Windows.Forms.Button()
        Me.btnGazouClear3 = New System.Windows.Forms.Button()
        Me.lblGazou4 = New System.Windows.Forms.Label()
        Me.txtGazouPath4 = New System.Windows.Forms.TextBox()
        Me.btnGazouOpen4 = New System.Windows.Forms.Button()
        Me.btnGazouClear4 = New System.Windows.Forms.Button()
        Me.btnHaikeiColor = New System.Windows.Forms.Button()
        Me.btnMoziColor = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'lblGazou0
        '
        Me.lblGazou0.Location = New System.Drawing.Point(12, 18)
        Me.lblGazou0.Name = "lblGazou0"
        Me.lblGazou0.Size = New System.Drawing.Size(190, 19)
        Me.lblGazou0.TabIndex = 0
        Me.lblGazou0.Text = "受信中（下限以上の速度）"
        Me.lblGazou0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGazouPath0
        '
        Me.txtGazouPath0.Location = New System.Drawing.Point(208, 18)
        Me.txtGazouPath0.Name = "txtGazouPath0"
        Me.txtGazouPath0.ReadOnly = True
        Me.txtGazouPath0.Size = New System.Drawing.Size(220, 19)
        Me.txtGazouPath0.TabIndex = 1
        '
        'btnGazouOpen0
        '
        Me.btnGazouOpen0.Location = New System.Drawing.Point(434, 17)
        Me.btnGazouOpen0.Name = "btnGazouOpen0"
        Me.btnGazouOpen0.Size = New System.Drawing.Size(45, 21)
        Me.btnGazouOpen0.TabIndex = 2
        Me.btnGazouOpen0.Text = "開く"
        Me.btnGazouOpen0.UseVisualStyleBackColor = True
        '
        'btnGazouClear0
        '
        Me.btnGazouClear0.Location = New System.Drawing.Point(485, 17)
        Me.btnGazouClear0.Name = "btnGazouClear0"
        Me.btnGazouClear0.Size = New System.Drawing.Size(45, 21)
        Me.btnGazouClear0.TabIndex = 3
        Me.btnGazouClear0.Text = "クリア"
        Me.btnGazouClear0.UseVisualStyleBackColor = True
        '
        'lblGazou1
        '
        Me.lblGazou1.Location = New System.Drawing.Point(12, 48)
        Me.lblGazou1.Name = "lblGazou1"
        Me.lblGazou1.Size = New System.Drawing.Size(190, 19)
        Me.lblGazou1.TabIndex = 4
        Me.lblGazou1.Text = "下限未満の速度"
        Me.lblGazou1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGazouPath1
        '
        Me.txtGazouPath1.Location = New System.Drawing.Point(208, 48)
        Me.txtGazouPath1.Name = "txtGazouPath1"
        Me.txtGazouPath1.ReadOnly = True
        Me.txtGazouPath1.Size = New System.Drawing.Size(220, 19)
        Me.txtGazouPath1.TabIndex = 5
        '
        'btnGazouOpen1
        '
        Me.btnGazouOpen1.Location = New System.Drawing.Point(434, 47)
        Me.btnGazouOpen1.Name = "btnGazouOpen1"
        Me.btnGazouOpen1.Size = New System.Drawing.Size(45, 21)
        Me.btnGazouOpen1.TabIndex = 6
        Me.btnGazouOpen1.Text = "開く"
        Me.btnGazouOpen1.UseVisualStyleBackColor = True
        '
        'btnGazouClear1
        '
        Me.btnGazouClear1.Location = New System.Drawing.Point(485, 47)
        Me.btnGazouClear1.Name = "btnGazouClear1"
        Me.btnGazouClear1.Size = New System.Drawing.Size(45, 21)
        Me.btnGazouClear1.TabIndex = 7
        Me.btnGazouClear1.Text = "クリア"
        Me.btnGazouClear1.UseVisualStyleBackColor = True
        '
        'lblGazou2
        '
        Me.lblGazou2.Location = New System.Drawing.Point(12, 78)
        Me.lblGazou2.Name = "lblGazou2"
        Me.lblGazou2.Size = New System.Drawing.Size(190, 19)
        Me.lblGazou2.TabIndex = 8
        Me.lblGazou2.Text = "測定不能（10B/s未満）"
        Me.lblGazou2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGazouPath2
        '
        Me.txtGazouPath2.Location = New System.Drawing.Point(208, 78)
        Me.txtGazouPath2.Name = "txtGazouPath2"
        Me.txtGazouPath2.ReadOnly = True
        Me.txtGazouPath2.Size = New System.Drawing.Size(220, 19)
        Me.txtGazouPath2.TabIndex = 9
        '
        'btnGazouOpen2
        '
        Me.btnGazouOpen2.Location = New System.Drawing.Point(434, 77)
        Me.btnGazouOpen2.Name = "btnGazouOpen2"
        Me.btnGazouOpen2.Size = New System.Drawing.Size(45, 21)
        Me.btnGazouOpen2.TabIndex = 10
        Me.btnGazouOpen2.Text = "開く"
        Me.btnGazouOpen2.UseVisualStyleBackColor = True
        '
        'btnGazouClear2
        '
        Me.btnGazouClear2.Location = New System.Drawing.Point(485, 77)
        Me.btnGazouClear2.Name = "btnGazouClear2"
        Me.btnGazouClear2.Size = New System.Drawing.Size(45, 21)
        Me.btnGazouClear2.TabIndex = 11
        Me.btnGazouClear2.Text = "クリア"
        Me.btnGazouClear2.UseVisualStyleBackColor = True
        '
        'lblGazou3
        '
        Me.lblGazou3.Location = New System.Drawing.Point(12, 108)
        Me.lblGazou3.Name = "lblGazou3"
        Me.lblGazou3.Size = New System.Drawing.Size(190, 19)
        Me.lblGazou3.TabIndex = 12
        Me.lblGazou3.Text = "カウントアップ中の低速／回線なし"
        Me.lblGazou3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGazouPath3
        '
        Me.txtGazouPath3.Location = New System.Drawing.Point(208, 108)
        Me.txtGazouPath3.Name = "txtGazouPath3"
        Me.txtGazouPath3.ReadOnly = True
        Me.txtGazouPath3.Size = New System.Drawing.Size(220, 19)
        Me.txtGazouPath3.TabIndex = 13
        '
        'btnGazouOpen3
        '
        Me.btnGazouOpen3.Location = New System.Drawing.Point(434, 107)
        Me.btnGazouOpen3.Name = "btnGazouOpen3"
        Me.btnGazouOpen3.Size = New System.Drawing.Size(45, 21)
        Me.btnGazouOpen3.TabIndex = 14
        Me.btnGazouOpen3.Text = "開く"
        Me.btnGazouOpen3.UseVisualStyleBackColor = True
        '
        'btnGazouClear3
        '
        Me.btnGazouClear3.Location = New System.Drawing.Point(485, 107)
        Me.btnGazouClear3.Name = "btnGazouClear3"
        Me.btnGazouClear3.Size = New System.Drawing.Size(45, 21)
        Me.btnGazouClear3.TabIndex = 15
        Me.btnGazouClear3.Text = "クリア"
        Me.btnGazouClear3.UseVisualStyleBackColor = True
        '
        'lblGazou4
        '
        Me.lblGazou4.Location = New System.Drawing.Point(12, 138)
        Me.lblGazou4.Name = "lblGazou4"
        Me.lblGazou4.Size = New System.Drawing.Size(190, 19)
        Me.lblGazou4.TabIndex = 16
        Me.lblGazou4.Text = "カウントアップ中の受信／新規通信"
        Me.lblGazou4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGazouPath4
        '
        Me.txtGazouPath4.Location = New System.Drawing.Point(208, 138)
        Me.txtGazouPath4.Name = "txtGazouPath4"
        Me.txtGazouPath4.ReadOnly = True
        Me.txtGazouPath4.Size = New System.Drawing.Size(220, 19)
        Me.txtGazouPath4.TabIndex = 17
        '
        'btnGazouOpen4
        '
        Me.btnGazouOpen4.Location = New System.Drawing.Point(434, 137)
        Me.btnGazouOpen4.Name = "btnGazouOpen4"
        Me.btnGazouOpen4.Size = New System.Drawing.Size(45, 21)
        Me.btnGazouOpen4.TabIndex = 18
        Me.btnGazouOpen4.Text = "開く"
        Me.btnGazouOpen4.UseVisualStyleBackColor = True
        '
        'btnGazouClear4
        '
        Me.btnGazouClear4.Location = New System.Drawing.Point(485, 137)
        Me.btnGazouClear4.Name = "btnGazouClear4"
        Me.btnGazouClear4.Size = New System.Drawing.Size(45, 21)
        Me.btnGazouClear4.TabIndex = 19
        Me.btnGazouClear4.Text = "クリア"
        Me.btnGazouClear4.UseVisualStyleBackColor = True
        '
        'btnHaikeiColor
        '
        Me.btnHaikeiColor.Location = New System.Drawing.Point(12, 170)
        Me.btnHaikeiColor.Name = "btnHaikeiColor"
        Me.btnHaikeiColor.Size = New System.Drawing.Size(190, 25)
        Me.btnHaikeiColor.TabIndex = 20
        Me.btnHaikeiColor.Text = "文字表示部分の背景色"
        Me.btnHaikeiColor.UseVisualStyleBackColor = False
        '
        'btnMoziColor
        '
        Me.btnMoziColor.Location = New System.Drawing.Point(208, 170)
        Me.btnMoziColor.Name = "btnMoziColor"
        Me.btnMoziColor.Size = New System.Drawing.Size(190, 25)
        Me.btnMoziColor.TabIndex = 21
        Me.btnMoziColor.Text = "文字表示部分の文字色"
        Me.btnMoziColor.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(374, 210)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 22
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(455, 210)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "画像ファイル(*.bmp;*.jpg;*.jpeg;*.png;*.gif)|*.bmp;*.jpg;*.jpeg;*.png;*.gif|すべてのファイル(*.*)|*.*"
        Me.OpenFileDialog1.Title = "表示する画像ファイルを選択してください"
        '
        'frmIMGCustom
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(542, 247)
        Me.Controls.Add(Me.lblGazou0)
        Me.Controls.Add(Me.txtGazouPath0)
        Me.Controls.Add(Me.btnGazouOpen0)
        Me.Controls.Add(Me.btnGazouClear0)
        Me.Controls.Add(Me.lblGazou1)
        Me.Controls.Add(Me.txtGazouPath1)
        Me.Controls.Add(Me.btnGazouOpen1)
        Me.Controls.Add(Me.btnGazouClear1)
        Me.Controls.Add(Me.lblGazou2)
        Me.Controls.Add(Me.txtGazouPath2)
        Me.Controls.Add(Me.btnGazouOpen2)
        Me.Controls.Add(Me.btnGazouClear2)
        Me.Controls.Add(Me.lblGazou3)
        Me.Controls.Add(Me.txtGazouPath3)
        Me.Controls.Add(Me.btnGazouOpen3)
        Me.Controls.Add(Me.btnGazouClear3)
        Me.Controls.Add(Me.lblGazou4)
        Me.Controls.Add(Me.txtGazouPath4)
        Me.Controls.Add(Me.btnGazouOpen4)
        Me.Controls.Add(Me.btnGazouClear4)
        Me.Controls.Add(Me.btnHaikeiColor)
        Me.Controls.Add(Me.btnMoziColor)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIMGCustom"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmIMGCustom"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblGazou0 As System.Windows.Forms.Label
    Friend WithEvents txtGazouPath0 As System.Windows.Forms.TextBox
    Friend WithEvents btnGazouOpen0 As System.Windows.Forms.Button
    Friend WithEvents btnGazouClear0 As System.Windows.Forms.Button
    Friend WithEvents lblGazou1 As System.Windows.Forms.Label
    Friend WithEvents txtGazouPath1 As System.Windows.Forms.TextBox
    Friend WithEvents btnGazouOpen1 As System.Windows.Forms.Button
    Friend WithEvents btnGazouClear1 As System.Windows.Forms.Button
    Friend WithEvents lblGazou2 As System.Windows.Forms.Label
    Friend WithEvents txtGazouPath2 As System.Windows.Forms.TextBox
    Friend WithEvents btnGazouOpen2 As System.Windows.Forms.Button
    Friend WithEvents btnGazouClear2 As System.Windows.Forms.Button
    Friend WithEvents lblGazou3 As System.Windows.Forms.Label
    Friend WithEvents txtGazouPath3 As System.Windows.Forms.TextBox
    Friend WithEvents btnGazouOpen3 As System.Windows.Forms.Button
    Friend WithEvents btnGazouClear3 As System.Windows.Forms.Button
    Friend WithEvents lblGazou4 As System.Windows.Forms.Label
    Friend WithEvents txtGazouPath4 As System.Windows.Forms.TextBox
    Friend WithEvents btnGazouOpen4 As System.Windows.Forms.Button
    Friend WithEvents btnGazouClear4 As System.Windows.Forms.Button
    Friend WithEvents btnHaikeiColor As System.Windows.Forms.Button
    Friend WithEvents btnMoziColor As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
