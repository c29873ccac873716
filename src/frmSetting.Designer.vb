<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetting))
        Me.chkpc_shutdown_Flg = New System.Windows.Forms.CheckBox()
        Me.grppc_shutdown_Flg = New System.Windows.Forms.GroupBox()
        Me.numMAXAfter_OS_Fukki_COUNT = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkfrom_Command_Prompt_Run_Flg = New System.Windows.Forms.CheckBox()
        Me.chkSoft_Continuation_Flg = New System.Windows.Forms.CheckBox()
        Me.cmbPowerControl = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkAlertSound = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numWaitSeconds = New System.Windows.Forms.NumericUpDown()
        Me.numMinimumSpeed = New System.Windows.Forms.NumericUpDown()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grpOpenFileSet = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtOpenCommandLine = New System.Windows.Forms.TextBox()
        Me.txtOpenFileName = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.numOpen_after_Shutdown = New System.Windows.Forms.NumericUpDown()
        Me.chkFile_Open_Flg = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.btnOpen_Net_PID_logFile = New System.Windows.Forms.Button()
        Me.chkAlways_Network_Using_Process_Check_Flg = New System.Windows.Forms.CheckBox()
        Me.grpAlways_Network_Using_Process_Check_Flg = New System.Windows.Forms.GroupBox()
        Me.chkNewNetConnection = New System.Windows.Forms.CheckBox()
        Me.btnAutoNetLogShow = New System.Windows.Forms.Button()
        Me.chkAutoNetLogWrite = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkNetLog_Postscript = New System.Windows.Forms.RadioButton()
        Me.chkNetLog_Rewrite = New System.Windows.Forms.RadioButton()
        Me.numNewNetConnection_Display_Time = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.numProcess_Check_polling_span = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNetLog_DisplaySpace = New System.Windows.Forms.TextBox()
        Me.grpLogGet = New System.Windows.Forms.GroupBox()
        Me.chkLog_ExeMain = New System.Windows.Forms.RadioButton()
        Me.chkLog_ProcessMain = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtzip_Output_Path = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.chkGoukei_Speed_Flg = New System.Windows.Forms.CheckBox()
        Me.chkOptimal_Checked_obj = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdoDisplay_Mode_Flg0 = New System.Windows.Forms.RadioButton()
        Me.rdoDisplay_Mode_Flg5 = New System.Windows.Forms.RadioButton()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grppc_shutdown_Flg.SuspendLayout()
        CType(Me.numMAXAfter_OS_Fukki_COUNT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numWaitSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMinimumSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.grpOpenFileSet.SuspendLayout()
        CType(Me.numOpen_after_Shutdown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.grpAlways_Network_Using_Process_Check_Flg.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.numNewNetConnection_Display_Time, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numProcess_Check_polling_span, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLogGet.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkpc_shutdown_Flg
        '
        Me.chkpc_shutdown_Flg.AutoSize = True
        Me.chkpc_shutdown_Flg.Location = New System.Drawing.Point(30, 21)
        Me.chkpc_shutdown_Flg.Name = "chkpc_shutdown_Flg"
        Me.chkpc_shutdown_Flg.Size = New System.Drawing.Size(347, 16)
        Me.chkpc_shutdown_Flg.TabIndex = 0
        Me.chkpc_shutdown_Flg.Text = "受信が、既定時間継続して行われていない時、ＰＣの電源を落とす。"
        Me.ToolTip1.SetToolTip(Me.chkpc_shutdown_Flg, "チェックを入れると、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "以下の項目で設定した時間、設定した受信速度に満たない状態が継続した場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "カウントアップした後に、指定したＰＣの電源を落とす処理を行うようになります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "カウントアップ中は、速度表示の文字のあとに★記号が追加されます。")
        Me.chkpc_shutdown_Flg.UseVisualStyleBackColor = True
        '
        'grppc_shutdown_Flg
        '
        Me.grppc_shutdown_Flg.Controls.Add(Me.numMAXAfter_OS_Fukki_COUNT)
        Me.grppc_shutdown_Flg.Controls.Add(Me.Label15)
        Me.grppc_shutdown_Flg.Controls.Add(Me.Label11)
        Me.grppc_shutdown_Flg.Controls.Add(Me.chkfrom_Command_Prompt_Run_Flg)
        Me.grppc_shutdown_Flg.Controls.Add(Me.chkSoft_Continuation_Flg)
        Me.grppc_shutdown_Flg.Controls.Add(Me.cmbPowerControl)
        Me.grppc_shutdown_Flg.Controls.Add(Me.Label5)
        Me.grppc_shutdown_Flg.Location = New System.Drawing.Point(30, 142)
        Me.grppc_shutdown_Flg.Name = "grppc_shutdown_Flg"
        Me.grppc_shutdown_Flg.Size = New System.Drawing.Size(373, 126)
        Me.grppc_shutdown_Flg.TabIndex = 1
        Me.grppc_shutdown_Flg.TabStop = False
        Me.grppc_shutdown_Flg.Text = "電源設定"
        '
        'numMAXAfter_OS_Fukki_COUNT
        '
        Me.numMAXAfter_OS_Fukki_COUNT.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numMAXAfter_OS_Fukki_COUNT.Location = New System.Drawing.Point(165, 70)
        Me.numMAXAfter_OS_Fukki_COUNT.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.numMAXAfter_OS_Fukki_COUNT.Minimum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.numMAXAfter_OS_Fukki_COUNT.Name = "numMAXAfter_OS_Fukki_COUNT"
        Me.numMAXAfter_OS_Fukki_COUNT.Size = New System.Drawing.Size(53, 18)
        Me.numMAXAfter_OS_Fukki_COUNT.TabIndex = 0
        Me.numMAXAfter_OS_Fukki_COUNT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMAXAfter_OS_Fukki_COUNT.Value = New Decimal(New Integer() {120, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(224, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(143, 11)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "秒間は、カウントを行わない。)"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(35, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(322, 11)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "(※OS復帰後の画面ロック中"
        Me.ToolTip1.SetToolTip(Me.Label11, "休止状態、またはスタンバイ状態からの復帰後も、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このソフトを継続して、ネット速度の監視動作をさせます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "尚、復帰後600秒間は、ログイン待機や、誤動作防止のため" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "マウス移動／キー操作でカウントがリセットされるモードとなります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "この待機モードの間は、速度表示の文字のあとに☆記号が追加されます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ソフトの画面をクリックすれば、この待機モードは、解除されます。")
        '
        'chkfrom_Command_Prompt_Run_Flg
        '
        Me.chkfrom_Command_Prompt_Run_Flg.AutoSize = True
        Me.chkfrom_Command_Prompt_Run_Flg.Location = New System.Drawing.Point(37, 99)
        Me.chkfrom_Command_Prompt_Run_Flg.Name = "chkfrom_Command_Prompt_Run_Flg"
        Me.chkfrom_Command_Prompt_Run_Flg.Size = New System.Drawing.Size(269, 16)
        Me.chkfrom_Command_Prompt_Run_Flg.TabIndex = 4
        Me.chkfrom_Command_Prompt_Run_Flg.Text = "電源処理には、外部コマンドプロント機能を使用する"
        Me.ToolTip1.SetToolTip(Me.chkfrom_Command_Prompt_Run_Flg, "基本的には、内部のコードにより電源処理を行いますが" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "それで電源が落ちない場合など、処理に問題が生じた場合は、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ここのチェックを入れて頂き、外部のコマンドプロント経由で" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パソコンに電源処理の指示を与える方法に変更してください。")
        Me.chkfrom_Command_Prompt_Run_Flg.UseVisualStyleBackColor = True
        '
        'chkSoft_Continuation_Flg
        '
        Me.chkSoft_Continuation_Flg.AutoSize = True
        Me.chkSoft_Continuation_Flg.Location = New System.Drawing.Point(37, 48)
        Me.chkSoft_Continuation_Flg.Name = "chkSoft_Continuation_Flg"
        Me.chkSoft_Continuation_Flg.Size = New System.Drawing.Size(310, 16)
        Me.chkSoft_Continuation_Flg.TabIndex = 4
        Me.chkSoft_Continuation_Flg.Text = "電源復帰後も、カウントアップ・リセットしてから継続動作させる"
        Me.ToolTip1.SetToolTip(Me.chkSoft_Continuation_Flg, "休止状態、またはスタンバイ状態からの復帰後も、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このソフトを継続して、ネット速度の監視動作をさせます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "尚、復帰後600秒間は、ログイン待機や、誤動作防止のため" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "マウス移動／キー操作でカウントがリセットされるモードとなります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "この待機モードの間は、速度表示の文字のあとに☆記号が追加されます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ソフトの画面をクリックすれば、この待機モードは、解除されます。")
        Me.chkSoft_Continuation_Flg.UseVisualStyleBackColor = True
        '
        'cmbPowerControl
        '
        Me.cmbPowerControl.FormattingEnabled = True
        Me.cmbPowerControl.Items.AddRange(New Object() {"電源を切る(Shutdown)", "休止状態(Hibernation)", "スタンバイ(Sleep)"})
        Me.cmbPowerControl.Location = New System.Drawing.Point(165, 18)
        Me.cmbPowerControl.Name = "cmbPowerControl"
        Me.cmbPowerControl.Size = New System.Drawing.Size(182, 20)
        Me.cmbPowerControl.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(37, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(122, 19)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "電源の処理方法"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkAlertSound
        '
        Me.chkAlertSound.AutoSize = True
        Me.chkAlertSound.Location = New System.Drawing.Point(152, 120)
        Me.chkAlertSound.Name = "chkAlertSound"
        Me.chkAlertSound.Size = New System.Drawing.Size(265, 16)
        Me.chkAlertSound.TabIndex = 2
        Me.chkAlertSound.Text = "ＰＣの電源を落とす処理の前に、警告音声を出す。"
        Me.ToolTip1.SetToolTip(Me.chkAlertSound, "ＰＣの電源を落とす処理の25秒前と、10秒前とに、警告音声を出すようにします。")
        Me.chkAlertSound.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(28, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(146, 19)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "電源を落とすまでの待機時間"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label3, "設定した速度に満たないネット回線の受信速度の場合に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ＰＣの電源を落とすまでの、カウントアップする時間を設定します。")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(266, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 19)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "秒"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(266, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 19)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "kB/sec"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(28, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "認識する下限の受信速度"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label1, "この速度に満たないネット回線の受信速度の場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ＰＣの電源を落とすまでの、カウントアップが行われます。")
        '
        'numWaitSeconds
        '
        Me.numWaitSeconds.Location = New System.Drawing.Point(195, 86)
        Me.numWaitSeconds.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.numWaitSeconds.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.numWaitSeconds.Name = "numWaitSeconds"
        Me.numWaitSeconds.Size = New System.Drawing.Size(65, 19)
        Me.numWaitSeconds.TabIndex = 0
        Me.numWaitSeconds.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.numWaitSeconds, "設定した速度に満たないネット回線の受信速度の場合に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ＰＣの電源を落とすまでの、カウントアップする時間を設定します。")
        Me.numWaitSeconds.Value = New Decimal(New Integer() {120, 0, 0, 0})
        '
        'numMinimumSpeed
        '
        Me.numMinimumSpeed.Location = New System.Drawing.Point(195, 58)
        Me.numMinimumSpeed.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numMinimumSpeed.Name = "numMinimumSpeed"
        Me.numMinimumSpeed.Size = New System.Drawing.Size(65, 19)
        Me.numMinimumSpeed.TabIndex = 0
        Me.numMinimumSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.numMinimumSpeed, "この速度に満たないネット回線の受信速度の場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ＰＣの電源を落とすまでの、カウントアップが行われます。")
        Me.numMinimumSpeed.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(22, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(442, 300)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.chkpc_shutdown_Flg)
        Me.TabPage1.Controls.Add(Me.chkAlertSound)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.grppc_shutdown_Flg)
        Me.TabPage1.Controls.Add(Me.numMinimumSpeed)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.numWaitSeconds)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(434, 274)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "電源設定"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.grpOpenFileSet)
        Me.TabPage2.Controls.Add(Me.chkFile_Open_Flg)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(434, 274)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "呼出設定"
        '
        'grpOpenFileSet
        '
        Me.grpOpenFileSet.Controls.Add(Me.Button1)
        Me.grpOpenFileSet.Controls.Add(Me.txtOpenCommandLine)
        Me.grpOpenFileSet.Controls.Add(Me.txtOpenFileName)
        Me.grpOpenFileSet.Controls.Add(Me.Label9)
        Me.grpOpenFileSet.Controls.Add(Me.Label7)
        Me.grpOpenFileSet.Controls.Add(Me.Label6)
        Me.grpOpenFileSet.Controls.Add(Me.Label8)
        Me.grpOpenFileSet.Controls.Add(Me.numOpen_after_Shutdown)
        Me.grpOpenFileSet.Location = New System.Drawing.Point(29, 67)
        Me.grpOpenFileSet.Name = "grpOpenFileSet"
        Me.grpOpenFileSet.Size = New System.Drawing.Size(373, 183)
        Me.grpOpenFileSet.TabIndex = 7
        Me.grpOpenFileSet.TabStop = False
        Me.grpOpenFileSet.Text = "呼出設定"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(315, 48)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(52, 18)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "開く"
        Me.ToolTip1.SetToolTip(Me.Button1, "通信が、既定時間継続して行われていない場合に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "開くファイルを指定します。")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtOpenCommandLine
        '
        Me.txtOpenCommandLine.Location = New System.Drawing.Point(14, 102)
        Me.txtOpenCommandLine.Name = "txtOpenCommandLine"
        Me.txtOpenCommandLine.Size = New System.Drawing.Size(353, 19)
        Me.txtOpenCommandLine.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtOpenCommandLine, "ファイルを開く際に渡すコマンドライン引数を指定します。")
        '
        'txtOpenFileName
        '
        Me.txtOpenFileName.Location = New System.Drawing.Point(14, 48)
        Me.txtOpenFileName.Name = "txtOpenFileName"
        Me.txtOpenFileName.ReadOnly = True
        Me.txtOpenFileName.Size = New System.Drawing.Size(293, 19)
        Me.txtOpenFileName.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtOpenFileName, "通信が、既定時間継続して行われていない場合に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "開くファイルを指定します。")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(185, 19)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "開くときに渡すコマンドライン引数"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label9, "ファイルを開く際に渡すコマンドライン引数を指定します。")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 137)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(224, 34)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "電源を落す処理と併用した場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "電源を落とす処理発生までの、タイムラグ"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label7, "呼出設定と、電源を落とす設定とを併用した場合。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ファイルを開いてから、電源を落とすまでの間の時間を指定します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "あまり早く電源を落とすと、ファイルの動作が不完全になります。")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(146, 19)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "開くファイルのパス"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label6, "通信が、既定時間継続して行われていない場合に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "開くファイルを指定します。")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(313, 146)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 19)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "秒"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'numOpen_after_Shutdown
        '
        Me.numOpen_after_Shutdown.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numOpen_after_Shutdown.Location = New System.Drawing.Point(242, 146)
        Me.numOpen_after_Shutdown.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.numOpen_after_Shutdown.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numOpen_after_Shutdown.Name = "numOpen_after_Shutdown"
        Me.numOpen_after_Shutdown.Size = New System.Drawing.Size(65, 19)
        Me.numOpen_after_Shutdown.TabIndex = 4
        Me.numOpen_after_Shutdown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.numOpen_after_Shutdown, "呼出設定と、電源を落とす設定とを併用した場合。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ファイルを開いてから、電源を落とすまでの間の時間を指定します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "あまり早く電源を落とすと、ファイルの動作が不完全になります。")
        Me.numOpen_after_Shutdown.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'chkFile_Open_Flg
        '
        Me.chkFile_Open_Flg.AutoSize = True
        Me.chkFile_Open_Flg.Location = New System.Drawing.Point(29, 12)
        Me.chkFile_Open_Flg.Name = "chkFile_Open_Flg"
        Me.chkFile_Open_Flg.Size = New System.Drawing.Size(351, 16)
        Me.chkFile_Open_Flg.TabIndex = 1
        Me.chkFile_Open_Flg.Text = "通信が、既定時間継続して行われていない時、以下のファイルを開く。"
        Me.ToolTip1.SetToolTip(Me.chkFile_Open_Flg, "チェックを入れると、通信が、既定時間継続して行われていない場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "下の項目で指定したファイルを開きます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※この設定と、電源を落とす設定とを併用せずに、この設定単独で設定した場合" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "重複動作を避けるため、一度動作した後は、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このチェックが外れる仕様となっているので、繰り返し使用する場合は、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "再度チェックを入れていただく必要があります。ご注意下さい。")
        Me.chkFile_Open_Flg.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(41, 30)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(376, 19)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "※電源処理と併用しない場合は、一度の動作後、無効になるので、ご注意下さい。"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label10, "チェックを入れると、通信が、既定時間継続して行われていない場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "下の項目で指定したファイルを開きます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※この設定と、電源を落とす設定とを併用せずに、この設定単独で設定した場合" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "重複動作を避けるため、一度動作した後は、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このチェックが外れる仕様となっているので、繰り返し使用する場合は、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "再度チェックを入れていただく必要があります。ご注意下さい。")
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.btnOpen_Net_PID_logFile)
        Me.TabPage4.Controls.Add(Me.chkAlways_Network_Using_Process_Check_Flg)
        Me.TabPage4.Controls.Add(Me.grpAlways_Network_Using_Process_Check_Flg)
        Me.TabPage4.Controls.Add(Me.txtNetLog_DisplaySpace)
        Me.TabPage4.Controls.Add(Me.grpLogGet)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(434, 274)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "ネット監視設定"
        '
        'btnOpen_Net_PID_logFile
        '
        Me.btnOpen_Net_PID_logFile.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOpen_Net_PID_logFile.Location = New System.Drawing.Point(313, 159)
        Me.btnOpen_Net_PID_logFile.Name = "btnOpen_Net_PID_logFile"
        Me.btnOpen_Net_PID_logFile.Size = New System.Drawing.Size(110, 17)
        Me.btnOpen_Net_PID_logFile.TabIndex = 16
        Me.btnOpen_Net_PID_logFile.Text = "過去のログを開く"
        Me.ToolTip1.SetToolTip(Me.btnOpen_Net_PID_logFile, "当ソフトがあるフォルダ内に、ログ・テキストファイルが存在する場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "そのテキストファイルを開きます。")
        Me.btnOpen_Net_PID_logFile.UseVisualStyleBackColor = True
        '
        'chkAlways_Network_Using_Process_Check_Flg
        '
        Me.chkAlways_Network_Using_Process_Check_Flg.AutoSize = True
        Me.chkAlways_Network_Using_Process_Check_Flg.Location = New System.Drawing.Point(10, 13)
        Me.chkAlways_Network_Using_Process_Check_Flg.Name = "chkAlways_Network_Using_Process_Check_Flg"
        Me.chkAlways_Network_Using_Process_Check_Flg.Size = New System.Drawing.Size(194, 28)
        Me.chkAlways_Network_Using_Process_Check_Flg.TabIndex = 11
        Me.chkAlways_Network_Using_Process_Check_Flg.Text = "常時監視して、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "接続を確立したプロセスのログを取る"
        Me.ToolTip1.SetToolTip(Me.chkAlways_Network_Using_Process_Check_Flg, "ネット回線を、常時監視して、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ネットワーク接続を確立したプロセスのログを取る機能を、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "使用する場合は、チェックを入れてください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※この機能は、CPU負荷が大きいので、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "スペックの低いＰＣ環境では、注意してください。")
        Me.chkAlways_Network_Using_Process_Check_Flg.UseVisualStyleBackColor = True
        '
        'grpAlways_Network_Using_Process_Check_Flg
        '
        Me.grpAlways_Network_Using_Process_Check_Flg.Controls.Add(Me.chkNewNetConnection)
        Me.grpAlways_Network_Using_Process_Check_Flg.Controls.Add(Me.btnAutoNetLogShow)
        Me.grpAlways_Network_Using_Process_Check_Flg.Controls.Add(Me.chkAutoNetLogWrite)
        Me.grpAlways_Network_Using_Process_Check_Flg.Controls.Add(Me.GroupBox3)
        Me.grpAlways_Network_Using_Process_Check_Flg.Controls.Add(Me.numNewNetConnection_Display_Time)
        Me.grpAlways_Network_Using_Process_Check_Flg.Controls.Add(Me.Label14)
        Me.grpAlways_Network_Using_Process_Check_Flg.Controls.Add(Me.numProcess_Check_polling_span)
        Me.grpAlways_Network_Using_Process_Check_Flg.Controls.Add(Me.Label12)
        Me.grpAlways_Network_Using_Process_Check_Flg.Location = New System.Drawing.Point(8, 48)
        Me.grpAlways_Network_Using_Process_Check_Flg.Name = "grpAlways_Network_Using_Process_Check_Flg"
        Me.grpAlways_Network_Using_Process_Check_Flg.Size = New System.Drawing.Size(420, 107)
        Me.grpAlways_Network_Using_Process_Check_Flg.TabIndex = 15
        Me.grpAlways_Network_Using_Process_Check_Flg.TabStop = False
        Me.grpAlways_Network_Using_Process_Check_Flg.Text = "ネットワーク使用中のEXE情報の羅列・設定"
        '
        'chkNewNetConnection
        '
        Me.chkNewNetConnection.AutoSize = True
        Me.chkNewNetConnection.Location = New System.Drawing.Point(19, 82)
        Me.chkNewNetConnection.Name = "chkNewNetConnection"
        Me.chkNewNetConnection.Size = New System.Drawing.Size(182, 16)
        Me.chkNewNetConnection.TabIndex = 16
        Me.chkNewNetConnection.Text = "新規通信を表示して、音を鳴らす"
        Me.ToolTip1.SetToolTip(Me.chkNewNetConnection, "チェックを入れると、ネット回線を確立したプロセス／プログラムが増えた場合に、音が鳴ります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "当ソフトがある同一フォルダ内に、「Internet.wav」ファイルがあると、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「Internet.wav」ファイルが優先して鳴動します。")
        Me.chkNewNetConnection.UseVisualStyleBackColor = True
        '
        'btnAutoNetLogShow
        '
        Me.btnAutoNetLogShow.BackColor = System.Drawing.Color.Beige
        Me.btnAutoNetLogShow.Location = New System.Drawing.Point(305, 66)
        Me.btnAutoNetLogShow.Name = "btnAutoNetLogShow"
        Me.btnAutoNetLogShow.Size = New System.Drawing.Size(110, 32)
        Me.btnAutoNetLogShow.TabIndex = 15
        Me.btnAutoNetLogShow.Text = "ログ表示の更新"
        Me.ToolTip1.SetToolTip(Me.btnAutoNetLogShow, "「ログ表示」テキストボックスの情報を最新の情報に更新します。")
        Me.btnAutoNetLogShow.UseVisualStyleBackColor = False
        '
        'chkAutoNetLogWrite
        '
        Me.chkAutoNetLogWrite.AutoSize = True
        Me.chkAutoNetLogWrite.Location = New System.Drawing.Point(19, 20)
        Me.chkAutoNetLogWrite.Name = "chkAutoNetLogWrite"
        Me.chkAutoNetLogWrite.Size = New System.Drawing.Size(115, 16)
        Me.chkAutoNetLogWrite.TabIndex = 11
        Me.chkAutoNetLogWrite.Text = "自動で、ログを残す"
        Me.ToolTip1.SetToolTip(Me.chkAutoNetLogWrite, "チェックを入れると、自動で、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "当ソフトがあるフォルダ内に、ログ・テキストファイルを、残します。")
        Me.chkAutoNetLogWrite.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkNetLog_Postscript)
        Me.GroupBox3.Controls.Add(Me.chkNetLog_Rewrite)
        Me.GroupBox3.Location = New System.Drawing.Point(19, 36)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(196, 36)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ログ・ファイルの残し方"
        '
        'chkNetLog_Postscript
        '
        Me.chkNetLog_Postscript.AutoSize = True
        Me.chkNetLog_Postscript.Location = New System.Drawing.Point(96, 14)
        Me.chkNetLog_Postscript.Name = "chkNetLog_Postscript"
        Me.chkNetLog_Postscript.Size = New System.Drawing.Size(75, 16)
        Me.chkNetLog_Postscript.TabIndex = 9
        Me.chkNetLog_Postscript.TabStop = True
        Me.chkNetLog_Postscript.Text = "追記モード"
        Me.ToolTip1.SetToolTip(Me.chkNetLog_Postscript, "これまでのログファイルに上書きして、どんどん書き溜めていきます。")
        Me.chkNetLog_Postscript.UseVisualStyleBackColor = True
        '
        'chkNetLog_Rewrite
        '
        Me.chkNetLog_Rewrite.AutoSize = True
        Me.chkNetLog_Rewrite.Location = New System.Drawing.Point(6, 14)
        Me.chkNetLog_Rewrite.Name = "chkNetLog_Rewrite"
        Me.chkNetLog_Rewrite.Size = New System.Drawing.Size(75, 16)
        Me.chkNetLog_Rewrite.TabIndex = 9
        Me.chkNetLog_Rewrite.TabStop = True
        Me.chkNetLog_Rewrite.Text = "書換モード"
        Me.ToolTip1.SetToolTip(Me.chkNetLog_Rewrite, "これまでのログファイルを消して、新しいログに書き換えます。")
        Me.chkNetLog_Rewrite.UseVisualStyleBackColor = True
        '
        'numNewNetConnection_Display_Time
        '
        Me.numNewNetConnection_Display_Time.Location = New System.Drawing.Point(359, 40)
        Me.numNewNetConnection_Display_Time.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numNewNetConnection_Display_Time.Minimum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numNewNetConnection_Display_Time.Name = "numNewNetConnection_Display_Time"
        Me.numNewNetConnection_Display_Time.Size = New System.Drawing.Size(56, 19)
        Me.numNewNetConnection_Display_Time.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.numNewNetConnection_Display_Time, "監視していて新たにネット回線を確立したプロセス／プログラムの名前を、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ガジェット下側の文字表示部分に表示する時間(ミリ秒)を指定します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "大きい数ほど、長い時間表示されます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.numNewNetConnection_Display_Time.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(232, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(129, 19)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "プロセス表示時間(ms)"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label14, "監視していて新たにネット回線を確立したプロセス／プログラムの名前を、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ガジェット下側の文字表示部分に表示する時間(ミリ秒)を指定します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "大きい数ほど、長い時間表示されます。")
        '
        'numProcess_Check_polling_span
        '
        Me.numProcess_Check_polling_span.Location = New System.Drawing.Point(359, 14)
        Me.numProcess_Check_polling_span.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.numProcess_Check_polling_span.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numProcess_Check_polling_span.Name = "numProcess_Check_polling_span"
        Me.numProcess_Check_polling_span.Size = New System.Drawing.Size(56, 19)
        Me.numProcess_Check_polling_span.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.numProcess_Check_polling_span, "監視する処理の動作間隔（ミリ秒）を、指定します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "間隔が短いほど、よりCPUへの負荷が高くなります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.numProcess_Check_polling_span.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(232, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(129, 19)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "監視ポーリング間隔(ms)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label12, "監視する処理の動作間隔（ミリ秒）を、指定します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "間隔が短いほど、よりCPUへの負荷が高くなります。")
        '
        'txtNetLog_DisplaySpace
        '
        Me.txtNetLog_DisplaySpace.Location = New System.Drawing.Point(8, 180)
        Me.txtNetLog_DisplaySpace.Multiline = True
        Me.txtNetLog_DisplaySpace.Name = "txtNetLog_DisplaySpace"
        Me.txtNetLog_DisplaySpace.ReadOnly = True
        Me.txtNetLog_DisplaySpace.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNetLog_DisplaySpace.Size = New System.Drawing.Size(420, 79)
        Me.txtNetLog_DisplaySpace.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtNetLog_DisplaySpace, "このソフトが開き、監視を行い始めてから、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ネット回線を確立したプロセス／プログラムの一覧が表示されます。")
        '
        'grpLogGet
        '
        Me.grpLogGet.Controls.Add(Me.chkLog_ExeMain)
        Me.grpLogGet.Controls.Add(Me.chkLog_ProcessMain)
        Me.grpLogGet.Location = New System.Drawing.Point(242, 6)
        Me.grpLogGet.Name = "grpLogGet"
        Me.grpLogGet.Size = New System.Drawing.Size(186, 36)
        Me.grpLogGet.TabIndex = 13
        Me.grpLogGet.TabStop = False
        Me.grpLogGet.Text = "ログの取り方"
        '
        'chkLog_ExeMain
        '
        Me.chkLog_ExeMain.AutoSize = True
        Me.chkLog_ExeMain.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkLog_ExeMain.Location = New System.Drawing.Point(95, 14)
        Me.chkLog_ExeMain.Name = "chkLog_ExeMain"
        Me.chkLog_ExeMain.Size = New System.Drawing.Size(86, 15)
        Me.chkLog_ExeMain.TabIndex = 9
        Me.chkLog_ExeMain.TabStop = True
        Me.chkLog_ExeMain.Text = "プログラム中心"
        Me.ToolTip1.SetToolTip(Me.chkLog_ExeMain, "プロセスを実際に動かしている元のソフトを基本として、監視するモードです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "つまり、一度ソフトを閉じて、別プロセスになっても、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "同じプログラム・ソフトなら、一つの、ログとして扱われま" &
    "す。")
        Me.chkLog_ExeMain.UseVisualStyleBackColor = True
        '
        'chkLog_ProcessMain
        '
        Me.chkLog_ProcessMain.AutoSize = True
        Me.chkLog_ProcessMain.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkLog_ProcessMain.Location = New System.Drawing.Point(6, 14)
        Me.chkLog_ProcessMain.Name = "chkLog_ProcessMain"
        Me.chkLog_ProcessMain.Size = New System.Drawing.Size(78, 15)
        Me.chkLog_ProcessMain.TabIndex = 9
        Me.chkLog_ProcessMain.TabStop = True
        Me.chkLog_ProcessMain.Text = "プロセス中心"
        Me.ToolTip1.SetToolTip(Me.chkLog_ProcessMain, "プロセスＩＤを基本として、監視するモードです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "つまり、一度ソフトを閉じると、別プロセスになるので、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ログでも、別プロセス項として、扱われます。")
        Me.chkLog_ProcessMain.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 161)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(129, 15)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "ログ表示"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.Button2)
        Me.TabPage3.Controls.Add(Me.txtzip_Output_Path)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.chkGoukei_Speed_Flg)
        Me.TabPage3.Controls.Add(Me.chkOptimal_Checked_obj)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.Button5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(434, 274)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "その他"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(393, 133)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(23, 19)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "..."
        Me.ToolTip1.SetToolTip(Me.Button2, "出力画像が保存されるフォルダを、指定します。")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtzip_Output_Path
        '
        Me.txtzip_Output_Path.Location = New System.Drawing.Point(171, 133)
        Me.txtzip_Output_Path.Name = "txtzip_Output_Path"
        Me.txtzip_Output_Path.ReadOnly = True
        Me.txtzip_Output_Path.Size = New System.Drawing.Size(216, 19)
        Me.txtzip_Output_Path.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.txtzip_Output_Path, "出力画像が保存されるフォルダを、指定します。")
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(16, 133)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(149, 19)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "zipの出力先パス"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label16, "出力画像が保存されるフォルダを、指定します。")
        '
        'chkGoukei_Speed_Flg
        '
        Me.chkGoukei_Speed_Flg.AutoSize = True
        Me.chkGoukei_Speed_Flg.Location = New System.Drawing.Point(15, 174)
        Me.chkGoukei_Speed_Flg.Name = "chkGoukei_Speed_Flg"
        Me.chkGoukei_Speed_Flg.Size = New System.Drawing.Size(251, 16)
        Me.chkGoukei_Speed_Flg.TabIndex = 12
        Me.chkGoukei_Speed_Flg.Text = "受信だけでなく、送信速度も合計して監視する。"
        Me.chkGoukei_Speed_Flg.UseVisualStyleBackColor = True
        '
        'chkOptimal_Checked_obj
        '
        Me.chkOptimal_Checked_obj.AutoSize = True
        Me.chkOptimal_Checked_obj.Location = New System.Drawing.Point(15, 111)
        Me.chkOptimal_Checked_obj.Name = "chkOptimal_Checked_obj"
        Me.chkOptimal_Checked_obj.Size = New System.Drawing.Size(242, 16)
        Me.chkOptimal_Checked_obj.TabIndex = 12
        Me.chkOptimal_Checked_obj.Text = "zip圧縮は、処理速度より圧縮率優先で行う。"
        Me.ToolTip1.SetToolTip(Me.chkOptimal_Checked_obj, "チェックを入れると、自動で、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "当ソフトがあるフォルダ内に、ログ・テキストファイルを、残します。")
        Me.chkOptimal_Checked_obj.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoDisplay_Mode_Flg0)
        Me.GroupBox1.Controls.Add(Me.rdoDisplay_Mode_Flg5)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(312, 80)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "表示モード選択"
        '
        'rdoDisplay_Mode_Flg0
        '
        Me.rdoDisplay_Mode_Flg0.AutoSize = True
        Me.rdoDisplay_Mode_Flg0.Location = New System.Drawing.Point(18, 43)
        Me.rdoDisplay_Mode_Flg0.Name = "rdoDisplay_Mode_Flg0"
        Me.rdoDisplay_Mode_Flg0.Size = New System.Drawing.Size(172, 16)
        Me.rdoDisplay_Mode_Flg0.TabIndex = 7
        Me.rdoDisplay_Mode_Flg0.TabStop = True
        Me.rdoDisplay_Mode_Flg0.Text = "ネット回線受信速度監視モード"
        Me.ToolTip1.SetToolTip(Me.rdoDisplay_Mode_Flg0, "ネット回線の受信速度のみを、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ガジェット下側の文字表示部分に表示します。")
        Me.rdoDisplay_Mode_Flg0.UseVisualStyleBackColor = True
        '
        'rdoDisplay_Mode_Flg5
        '
        Me.rdoDisplay_Mode_Flg5.AutoSize = True
        Me.rdoDisplay_Mode_Flg5.Location = New System.Drawing.Point(18, 18)
        Me.rdoDisplay_Mode_Flg5.Name = "rdoDisplay_Mode_Flg5"
        Me.rdoDisplay_Mode_Flg5.Size = New System.Drawing.Size(184, 16)
        Me.rdoDisplay_Mode_Flg5.TabIndex = 7
        Me.rdoDisplay_Mode_Flg5.TabStop = True
        Me.rdoDisplay_Mode_Flg5.Text = "ネット回線送受信速度監視モード"
        Me.ToolTip1.SetToolTip(Me.rdoDisplay_Mode_Flg5, "ネット回線の送信速度と受信速度を、同時に" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ガジェット下側の文字表示部分に表示します。")
        Me.rdoDisplay_Mode_Flg5.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.PeachPuff
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(269, 192)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(147, 51)
        Me.Button5.TabIndex = 6
        Me.Button5.Text = "表示画像を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "独自にカスタム設定する"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'frmSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 324)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSetting"
        Me.grppc_shutdown_Flg.ResumeLayout(False)
        Me.grppc_shutdown_Flg.PerformLayout()
        CType(Me.numMAXAfter_OS_Fukki_COUNT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numWaitSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMinimumSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.grpOpenFileSet.ResumeLayout(False)
        Me.grpOpenFileSet.PerformLayout()
        CType(Me.numOpen_after_Shutdown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.grpAlways_Network_Using_Process_Check_Flg.ResumeLayout(False)
        Me.grpAlways_Network_Using_Process_Check_Flg.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.numNewNetConnection_Display_Time, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numProcess_Check_polling_span, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLogGet.ResumeLayout(False)
        Me.grpLogGet.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkpc_shutdown_Flg As System.Windows.Forms.CheckBox
    Friend WithEvents grppc_shutdown_Flg As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numMinimumSpeed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents numWaitSeconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkAlertSound As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbPowerControl As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents chkFile_Open_Flg As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtOpenFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents numOpen_after_Shutdown As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpOpenFileSet As System.Windows.Forms.GroupBox
    Friend WithEvents txtOpenCommandLine As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents btnOpen_Net_PID_logFile As System.Windows.Forms.Button
    Friend WithEvents chkAlways_Network_Using_Process_Check_Flg As System.Windows.Forms.CheckBox
    Friend WithEvents grpAlways_Network_Using_Process_Check_Flg As System.Windows.Forms.GroupBox
    Friend WithEvents chkNewNetConnection As System.Windows.Forms.CheckBox
    Friend WithEvents btnAutoNetLogShow As System.Windows.Forms.Button
    Friend WithEvents chkAutoNetLogWrite As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkNetLog_Postscript As System.Windows.Forms.RadioButton
    Friend WithEvents chkNetLog_Rewrite As System.Windows.Forms.RadioButton
    Friend WithEvents numNewNetConnection_Display_Time As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents numProcess_Check_polling_span As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNetLog_DisplaySpace As System.Windows.Forms.TextBox
    Friend WithEvents grpLogGet As System.Windows.Forms.GroupBox
    Friend WithEvents chkLog_ExeMain As System.Windows.Forms.RadioButton
    Friend WithEvents chkLog_ProcessMain As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents rdoDisplay_Mode_Flg5 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDisplay_Mode_Flg0 As System.Windows.Forms.RadioButton
    Friend WithEvents chkSoft_Continuation_Flg As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents numMAXAfter_OS_Fukki_COUNT As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkOptimal_Checked_obj As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtzip_Output_Path As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chkfrom_Command_Prompt_Run_Flg As System.Windows.Forms.CheckBox
    Friend WithEvents chkGoukei_Speed_Flg As System.Windows.Forms.CheckBox
End Class
