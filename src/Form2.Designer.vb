<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.表示サイズToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.大ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.中ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.小ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.最小化ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.フォント設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.最前面表示にするToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.最前面表示にする2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.最前面表示解除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.強制的に最前面にするToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.表示画像ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.東方Project画像ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.信号画像ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.画像なしToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.カスタム設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.操作ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.動作設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.カウントアップリセットToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.閉じるToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.モード選択ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ネット回線送受信同時監視モードToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ネット回線速度監視モードToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ネット回線送信速度監視モードToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CPU使用率監視モードToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.時計モードToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadmeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ご利用者様向けの説明書ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon2 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Azure
        Me.Label2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label2.Location = New System.Drawing.Point(12, 192)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(167, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Label2"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label2.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.設定ToolStripMenuItem, Me.操作ToolStripMenuItem, Me.モード選択ToolStripMenuItem, Me.ヘルプToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(124, 92)
        '
        '設定ToolStripMenuItem
        '
        Me.設定ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.表示サイズToolStripMenuItem, Me.フォント設定ToolStripMenuItem, Me.最前面表示にするToolStripMenuItem, Me.表示画像ToolStripMenuItem})
        Me.設定ToolStripMenuItem.Name = "設定ToolStripMenuItem"
        Me.設定ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.設定ToolStripMenuItem.Text = "表示設定"
        '
        '表示サイズToolStripMenuItem
        '
        Me.表示サイズToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.大ToolStripMenuItem, Me.中ToolStripMenuItem, Me.小ToolStripMenuItem, Me.最小化ToolStripMenuItem})
        Me.表示サイズToolStripMenuItem.Name = "表示サイズToolStripMenuItem"
        Me.表示サイズToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.表示サイズToolStripMenuItem.Text = "表示サイズ"
        '
        '大ToolStripMenuItem
        '
        Me.大ToolStripMenuItem.Name = "大ToolStripMenuItem"
        Me.大ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.大ToolStripMenuItem.Text = "大"
        '
        '中ToolStripMenuItem
        '
        Me.中ToolStripMenuItem.Name = "中ToolStripMenuItem"
        Me.中ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.中ToolStripMenuItem.Text = "中"
        '
        '小ToolStripMenuItem
        '
        Me.小ToolStripMenuItem.Name = "小ToolStripMenuItem"
        Me.小ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.小ToolStripMenuItem.Text = "小"
        '
        '最小化ToolStripMenuItem
        '
        Me.最小化ToolStripMenuItem.Name = "最小化ToolStripMenuItem"
        Me.最小化ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.最小化ToolStripMenuItem.Text = "最小化（通知領域）"
        Me.最小化ToolStripMenuItem.Visible = False
        '
        'フォント設定ToolStripMenuItem
        '
        Me.フォント設定ToolStripMenuItem.Name = "フォント設定ToolStripMenuItem"
        Me.フォント設定ToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.フォント設定ToolStripMenuItem.Text = "フォント設定"
        '
        '最前面表示にするToolStripMenuItem
        '
        Me.最前面表示にするToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.最前面表示にする2ToolStripMenuItem, Me.最前面表示解除ToolStripMenuItem, Me.強制的に最前面にするToolStripMenuItem})
        Me.最前面表示にするToolStripMenuItem.Name = "最前面表示にするToolStripMenuItem"
        Me.最前面表示にするToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.最前面表示にするToolStripMenuItem.Text = "最前面設定"
        '
        '最前面表示にする2ToolStripMenuItem
        '
        Me.最前面表示にする2ToolStripMenuItem.Name = "最前面表示にする2ToolStripMenuItem"
        Me.最前面表示にする2ToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.最前面表示にする2ToolStripMenuItem.Text = "最前面表示にする2"
        '
        '最前面表示解除ToolStripMenuItem
        '
        Me.最前面表示解除ToolStripMenuItem.Name = "最前面表示解除ToolStripMenuItem"
        Me.最前面表示解除ToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.最前面表示解除ToolStripMenuItem.Text = "最前面表示・解除"
        '
        '強制的に最前面にするToolStripMenuItem
        '
        Me.強制的に最前面にするToolStripMenuItem.Name = "強制的に最前面にするToolStripMenuItem"
        Me.強制的に最前面にするToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.強制的に最前面にするToolStripMenuItem.Text = "強制的に最前面にする"
        '
        '表示画像ToolStripMenuItem
        '
        Me.表示画像ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.東方Project画像ToolStripMenuItem, Me.信号画像ToolStripMenuItem, Me.画像なしToolStripMenuItem, Me.カスタム設定ToolStripMenuItem})
        Me.表示画像ToolStripMenuItem.Name = "表示画像ToolStripMenuItem"
        Me.表示画像ToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.表示画像ToolStripMenuItem.Text = "表示画像"
        '
        '東方Project画像ToolStripMenuItem
        '
        Me.東方Project画像ToolStripMenuItem.Name = "東方Project画像ToolStripMenuItem"
        Me.東方Project画像ToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.東方Project画像ToolStripMenuItem.Text = "東方Project画像"
        '
        '信号画像ToolStripMenuItem
        '
        Me.信号画像ToolStripMenuItem.Name = "信号画像ToolStripMenuItem"
        Me.信号画像ToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.信号画像ToolStripMenuItem.Text = "信号画像"
        '
        '画像なしToolStripMenuItem
        '
        Me.画像なしToolStripMenuItem.Name = "画像なしToolStripMenuItem"
        Me.画像なしToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.画像なしToolStripMenuItem.Text = "画像なし"
        '
        'カスタム設定ToolStripMenuItem
        '
        Me.カスタム設定ToolStripMenuItem.Name = "カスタム設定ToolStripMenuItem"
        Me.カスタム設定ToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.カスタム設定ToolStripMenuItem.Text = "表示画像を独自にカスタム設定する"
        '
        '操作ToolStripMenuItem
        '
        Me.操作ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.動作設定ToolStripMenuItem, Me.カウントアップリセットToolStripMenuItem, Me.閉じるToolStripMenuItem})
        Me.操作ToolStripMenuItem.Name = "操作ToolStripMenuItem"
        Me.操作ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.操作ToolStripMenuItem.Text = "操作"
        '
        '動作設定ToolStripMenuItem
        '
        Me.動作設定ToolStripMenuItem.Name = "動作設定ToolStripMenuItem"
        Me.動作設定ToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.動作設定ToolStripMenuItem.Text = "動作設定"
        '
        'カウントアップリセットToolStripMenuItem
        '
        Me.カウントアップリセットToolStripMenuItem.Name = "カウントアップリセットToolStripMenuItem"
        Me.カウントアップリセットToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.カウントアップリセットToolStripMenuItem.Text = "カウントアップ・リセット"
        Me.カウントアップリセットToolStripMenuItem.Visible = False
        '
        '閉じるToolStripMenuItem
        '
        Me.閉じるToolStripMenuItem.Name = "閉じるToolStripMenuItem"
        Me.閉じるToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.閉じるToolStripMenuItem.Text = "閉じる"
        '
        'モード選択ToolStripMenuItem
        '
        Me.モード選択ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ネット回線送受信同時監視モードToolStripMenuItem, Me.ネット回線速度監視モードToolStripMenuItem, Me.ネット回線送信速度監視モードToolStripMenuItem, Me.CPU使用率監視モードToolStripMenuItem, Me.時計モードToolStripMenuItem})
        Me.モード選択ToolStripMenuItem.Name = "モード選択ToolStripMenuItem"
        Me.モード選択ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.モード選択ToolStripMenuItem.Text = "モード選択"
        '
        'ネット回線送受信同時監視モードToolStripMenuItem
        '
        Me.ネット回線送受信同時監視モードToolStripMenuItem.Name = "ネット回線送受信同時監視モードToolStripMenuItem"
        Me.ネット回線送受信同時監視モードToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ネット回線送受信同時監視モードToolStripMenuItem.Text = "ネット回線送受信速度監視モード"
        '
        'ネット回線速度監視モードToolStripMenuItem
        '
        Me.ネット回線速度監視モードToolStripMenuItem.Name = "ネット回線速度監視モードToolStripMenuItem"
        Me.ネット回線速度監視モードToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ネット回線速度監視モードToolStripMenuItem.Text = "ネット回線受信速度監視モード"
        '
        'ネット回線送信速度監視モードToolStripMenuItem
        '
        Me.ネット回線送信速度監視モードToolStripMenuItem.Enabled = False
        Me.ネット回線送信速度監視モードToolStripMenuItem.Name = "ネット回線送信速度監視モードToolStripMenuItem"
        Me.ネット回線送信速度監視モードToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ネット回線送信速度監視モードToolStripMenuItem.Text = "ネット回線送信速度監視モード"
        Me.ネット回線送信速度監視モードToolStripMenuItem.Visible = False
        '
        'CPU使用率監視モードToolStripMenuItem
        '
        Me.CPU使用率監視モードToolStripMenuItem.Enabled = False
        Me.CPU使用率監視モードToolStripMenuItem.Name = "CPU使用率監視モードToolStripMenuItem"
        Me.CPU使用率監視モードToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.CPU使用率監視モードToolStripMenuItem.Text = "CPU使用率監視モード"
        Me.CPU使用率監視モードToolStripMenuItem.Visible = False
        '
        '時計モードToolStripMenuItem
        '
        Me.時計モードToolStripMenuItem.Enabled = False
        Me.時計モードToolStripMenuItem.Name = "時計モードToolStripMenuItem"
        Me.時計モードToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.時計モードToolStripMenuItem.Text = "時計モード"
        Me.時計モードToolStripMenuItem.Visible = False
        '
        'ヘルプToolStripMenuItem
        '
        Me.ヘルプToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReadmeToolStripMenuItem, Me.ご利用者様向けの説明書ToolStripMenuItem})
        Me.ヘルプToolStripMenuItem.Name = "ヘルプToolStripMenuItem"
        Me.ヘルプToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.ヘルプToolStripMenuItem.Text = "ヘルプ"
        '
        'ReadmeToolStripMenuItem
        '
        Me.ReadmeToolStripMenuItem.Name = "ReadmeToolStripMenuItem"
        Me.ReadmeToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.ReadmeToolStripMenuItem.Text = "readme"
        '
        'ご利用者様向けの説明書ToolStripMenuItem
        '
        Me.ご利用者様向けの説明書ToolStripMenuItem.Name = "ご利用者様向けの説明書ToolStripMenuItem"
        Me.ご利用者様向けの説明書ToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.ご利用者様向けの説明書ToolStripMenuItem.Text = "ご利用者様向けの説明書"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(14, 12)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(167, 177)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 11
        Me.PictureBox5.TabStop = False
        Me.PictureBox5.Visible = False
        '
        'PictureBox6
        '
        Me.PictureBox6.ContextMenuStrip = Me.ContextMenuStrip1
        Me.PictureBox6.Location = New System.Drawing.Point(250, 53)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(220, 230)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 12
        Me.PictureBox6.TabStop = False
        '
        'Timer2
        '
        Me.Timer2.Interval = 10
        '
        'Timer3
        '
        Me.Timer3.Interval = 10000
        '
        'NotifyIcon2
        '
        Me.NotifyIcon2.Text = "NotifyIcon2"
        Me.NotifyIcon2.Visible = True
        '
        'Form2
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(505, 316)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form2"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ネット回線速度監視ガジェット"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 操作ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 閉じるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 最前面表示にするToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents 表示サイズToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 大ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 中ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 小ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 最小化ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 最前面表示にする2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 最前面表示解除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 強制的に最前面にするToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents モード選択ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ネット回線速度監視モードToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CPU使用率監視モードToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ネット回線送信速度監視モードToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 時計モードToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 表示画像ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 東方Project画像ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 信号画像ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 画像なしToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents フォント設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents カスタム設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 動作設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents カウントアップリセットToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReadmeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ご利用者様向けの説明書ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents ネット回線送受信同時監視モードToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon2 As System.Windows.Forms.NotifyIcon

End Class
