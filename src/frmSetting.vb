''' <summary>
''' A settings dialog that shows values held in 回線監視ini and in shared variables, and lets the user
''' change them. On Load it copies each stored value into its control and sets which controls are
''' enabled. Opening_Flg stays True during that copy, so the change handlers it triggers return
''' without writing anything back. After Load, most handlers write the new value at once, as 1/0
''' numbers for checkboxes. The open-file path and command line, the wait seconds and two numeric
''' values are written only in FormClosing and FormClosed. The always-monitor checkbox also starts
''' or stops the network process check and its log.
''' </summary>
Public Class frmSetting

    ''' <summary>
    ''' FormClosed fires only when closing was not cancelled. These two values are therefore saved
    ''' only once the dialog has really closed.
    ''' </summary>
    Private Sub frmSetting_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        回線監視ini.MinimumSpeed = numMinimumSpeed.Value
        回線監視ini.WaitSeconds = numWaitSeconds.Value
    End Sub

    ''' <summary>
    ''' The three assignments after the check run even when e.Cancel is set. A cancelled close still
    ''' stores the path, command line and wait seconds shown at that moment.
    ''' </summary>
    Private Sub frmSetting_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The warning appears only when a path is entered, file opening is on and the file does
        ' not exist. An empty path skips it.
        If Not (txtOpenFileName.Text = "") Then
            If 回線監視ini.File_Open_Flg = 1 Then
                If Not System.IO.File.Exists(txtOpenFileName.Text) Then
                    ' Button2 (No) is the default button. Answering No cancels the close so the
                    ' path can be corrected, while Yes lets the dialog close with the missing path
                    ' kept.
                    If MessageBox.Show("開くファイルで指定されているファイル。" & Environment.NewLine _
                                        & txtOpenFileName.Text & Environment.NewLine &
                                       "が、見つかりません。" & Environment.NewLine &
                                       Environment.NewLine &
                                       "このまま、設定しますか？",
                                       "指定ファイルが見つかりません",
                                       MessageBoxButtons.YesNo,
                                       MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        ' Keeps the dialog open.
                        e.Cancel = True
                    End If
                End If
            End If
        End If


        回線監視ini.Open_FileName = txtOpenFileName.Text
        回線監視ini.Open_CommandLine = txtOpenCommandLine.Text
        回線監視ini.After_Open_WaitSeconds = numOpen_after_Shutdown.Value
    End Sub

    ''' <summary>
    ''' True only while Load runs. Setting Checked, Value or SelectedIndex there raises the change
    ''' handlers, and this flag makes them return instead of writing the values straight back.
    ''' </summary>
    Private Opening_Flg As Boolean '開いていいるときのフラグ

    Private Sub frmSetting_Load(sender As Object, e As EventArgs) Handles Me.Load

        Opening_Flg = True

        Me.Text = Application.ProductName & " 設定画面"
        ' After_OS_Fukki_Flg is reset to -10 every time the dialog loads.
        After_OS_Fukki_Flg = -10

        ' Stored flags are numbers, and only 1 shows as checked. A stored 2, for example, appears
        ' unchecked.
        chkpc_shutdown_Flg.Checked = (回線監視ini.pc_shutdown_Flg = 1)

        grppc_shutdown_Flg.Enabled = chkpc_shutdown_Flg.Checked

        ' A Display_Mode_Flg other than 0 or 5 leaves both radio buttons unchecked.
        rdoDisplay_Mode_Flg0.Checked = (回線監視ini.Display_Mode_Flg = 0)
        rdoDisplay_Mode_Flg5.Checked = (回線監視ini.Display_Mode_Flg = 5)

        chkFile_Open_Flg.Checked = (回線監視ini.File_Open_Flg = 1)
        txtOpenFileName.Text = 回線監視ini.Open_FileName
        txtOpenCommandLine.Text = 回線監視ini.Open_CommandLine
        ' Assigning a Value outside the NumericUpDown's Minimum..Maximum throws, so an
        ' out-of-range stored value falls back to 60.
        Try
            numOpen_after_Shutdown.Value = 回線監視ini.After_Open_WaitSeconds
        Catch ex As Exception
            numOpen_after_Shutdown.Value = 60
        End Try


        grpOpenFileSet.Enabled = chkFile_Open_Flg.Checked

        numMinimumSpeed.Value = 回線監視ini.MinimumSpeed
        numWaitSeconds.Value = 回線監視ini.WaitSeconds

        chkAlertSound.Checked = (回線監視ini.chkAlertSound_Flg = 1)

        ' The stored number is used directly as the list index, so the combo item order must match
        ' the values tested below. Index 0 disables continuation and the maximum count, and index
        ' 2 disables the command-prompt option. The same rules are repeated in the
        ' SelectedIndexChanged handler and must be kept in step with it.
        cmbPowerControl.SelectedIndex = 回線監視ini.cmbPowerControl_Flg
        chkSoft_Continuation_Flg.Enabled = (回線監視ini.cmbPowerControl_Flg <> 0) 'スタンバイ状態以外なら継続できる。
        chkSoft_Continuation_Flg.Checked = (回線監視ini.Soft_Continuation_Flg <> 0)  'SOFTの継続フラグ
        numMAXAfter_OS_Fukki_COUNT.Value = mod回線停止後の処理.MAXAfter_OS_Fukki_COUNT
        numMAXAfter_OS_Fukki_COUNT.Enabled = (回線監視ini.cmbPowerControl_Flg <> 0) 'スタンバイ状態以外なら継続できる。

        chkfrom_Command_Prompt_Run_Flg.Enabled = (回線監視ini.cmbPowerControl_Flg <> 2) 'Shutdown状態以外なら、コマンドプロンプトから起動出来る。

        ' From OS version 6.2 the option is shown. On older versions it is hidden and its flag is
        ' forced to 0, so a stored 1 is discarded.
        If Environment.OSVersion.Version >= New Version(6, 2) Then
            chkfrom_Command_Prompt_Run_Flg.Checked = (回線監視ini.from_Command_Prompt_Run_Flg <> 0)
        Else
            chkfrom_Command_Prompt_Run_Flg.Visible = False
            回線監視ini.from_Command_Prompt_Run_Flg = 0
        End If


        ' The two groups are exclusive. While always-monitoring is on, the log-get group is
        ' disabled, and the reverse when it is off.
        chkAlways_Network_Using_Process_Check_Flg.Checked = (Always_Network_Using_Process_Check_Flg = 1)
        grpAlways_Network_Using_Process_Check_Flg.Enabled = chkAlways_Network_Using_Process_Check_Flg.Checked
        grpLogGet.Enabled = Not chkAlways_Network_Using_Process_Check_Flg.Checked


        Call 回線監視ini.Value_Overflow_Range_Check_Set(Process_Check_polling_span, numProcess_Check_polling_span, 100)
        Call 回線監視ini.Value_Overflow_Range_Check_Set(NewNetConnection_Display_Time, numNewNetConnection_Display_Time, 2000)


        ' Log_GetMode_Flg 0 selects chkLog_ProcessMain and 1 selects chkLog_ExeMain. Any other
        ' value leaves neither selected.
        chkLog_ProcessMain.Checked = (Log_GetMode_Flg = 0)
        chkLog_ExeMain.Checked = (Log_GetMode_Flg = 1)

        chkNetLog_Postscript.Checked = (lonText_WriteMode_Flg = 0)

        chkNetLog_Rewrite.Checked = (lonText_WriteMode_Flg = 1)

        chkAutoNetLogWrite.Checked = (chkAutoNetLog_Flg = 1)
        chkNewNetConnection.Checked = (chkNewNetConnection_Flg = 1)
        ' The button is enabled only when all three hold: always-monitoring is 1, auto log is 1
        ' and the log file exists. The same expression appears in two handlers below.
        btnOpen_Net_PID_logFile.Enabled = ((Always_Network_Using_Process_Check_Flg = 1 And chkAutoNetLog_Flg = 1) And System.IO.File.Exists(bf_logText_FilePath))

        chkGoukei_Speed_Flg.Checked = (回線監視ini.Goukei_Speed_Flg = 1)

        ' Network_Using_Process_Check_Flg True means a check is running, so its collected text is
        ' shown. Otherwise the fixed placeholder text is shown.
        If Network_Using_Process_Check_Flg Then
            txtNetLog_DisplaySpace.Text = Network_Using_Process_Check_str.ToString
        Else
            txtNetLog_DisplaySpace.Text = "監視設定なし"
        End If


        chkOptimal_Checked_obj.Checked = (回線監視ini.chkOptimal_Checked_Flg = 1)
        txtzip_Output_Path.Text = 回線監視ini.zip_Output_Path

        ' From here on, every control change is treated as a user edit and saved immediately.
        Opening_Flg = False
    End Sub

    ''' <summary>
    ''' Same pattern as the handlers below: skip before the window handle exists or while loading,
    ''' then store 1 or 0.
    ''' </summary>
    Private Sub chkpc_shutdown_Flg_CheckedChanged(sender As Object, e As EventArgs) Handles chkpc_shutdown_Flg.CheckedChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        回線監視ini.pc_shutdown_Flg = CByte(If(chkpc_shutdown_Flg.Checked, 1, 0))

        grppc_shutdown_Flg.Enabled = chkpc_shutdown_Flg.Checked
    End Sub

    Private Sub chkAlertSound_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlertSound.CheckedChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        回線監視ini.chkAlertSound_Flg = CByte(If(chkAlertSound.Checked, 1, 0))
    End Sub

    ''' <summary>
    ''' Applies the same enable rules as Load to the newly chosen index.
    ''' </summary>
    Private Sub cmbPowerControl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPowerControl.SelectedIndexChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        回線監視ini.cmbPowerControl_Flg = cmbPowerControl.SelectedIndex
        chkSoft_Continuation_Flg.Enabled = (回線監視ini.cmbPowerControl_Flg <> 0) 'スタンバイ状態以外なら継続できる。
        numMAXAfter_OS_Fukki_COUNT.Enabled = (回線監視ini.cmbPowerControl_Flg <> 0) 'スタンバイ状態以外なら継続できる。

        chkfrom_Command_Prompt_Run_Flg.Enabled = (回線監視ini.cmbPowerControl_Flg <> 2) 'Shutdown状態以外なら、コマンドプロンプトから起動出来る。
    End Sub

    Private Sub chkFile_Open_Flg_CheckedChanged(sender As Object, e As EventArgs) Handles chkFile_Open_Flg.CheckedChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        回線監視ini.File_Open_Flg = CByte(If(chkFile_Open_Flg.Checked, 1, 0))

        grpOpenFileSet.Enabled = chkFile_Open_Flg.Checked
    End Sub

    ''' <summary>
    ''' Only an OK result changes the text box. The path reaches 回線監視ini.Open_FileName later, in
    ''' FormClosing, and exceptions from the dialog are ignored.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Using fileDialog As New OpenFileDialog
            Try

                With fileDialog
                    '[ファイルの種類]に表示される選択肢を指定する
                    .Filter = "すべてのファイル(*.*)|*.*"
                    '[ファイルの種類]ではじめに選択されるものを指定する
                    .FilterIndex = 1
                    'タイトルを設定する
                    .Title = "回線が停止したら、開くファイルを選択してください"


                    If .ShowDialog() = DialogResult.OK Then
                        '選択されたファイル名を表示する
                        txtOpenFileName.Text = .FileName
                    End If
                End With
            Catch ex As Exception
            End Try
        End Using

    End Sub


    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Call Jump_To_Custum_Image()
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, so one selection raises it twice: once for the button
    ''' losing its check and once for the one gaining it. The Checked = False exit makes the write
    ''' happen once, for the newly selected button.
    ''' </summary>
    Private Sub chkLog_ExeMain_CheckedChanged(sender As Object, e As EventArgs) Handles chkLog_ProcessMain.CheckedChanged, chkLog_ExeMain.CheckedChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        If CType(sender, RadioButton).Checked = False Then Exit Sub

        Log_GetMode_Flg = CByte(If(chkLog_ExeMain.Checked, 1, 0))

    End Sub

    ''' <summary>
    ''' Same two-event pattern. Rewrite stores 1 and Postscript stores 0.
    ''' </summary>
    Private Sub chkNetLog_Postscript_CheckedChanged(sender As Object, e As EventArgs) Handles chkNetLog_Rewrite.CheckedChanged, chkNetLog_Postscript.CheckedChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        If CType(sender, RadioButton).Checked = False Then Exit Sub

        lonText_WriteMode_Flg = CByte(If(chkNetLog_Rewrite.Checked, 1, 0))

    End Sub

    Private Sub chkAutoNetLogWrite_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoNetLogWrite.CheckedChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        ' The button state depends on this flag, so it is recalculated here.
        chkAutoNetLog_Flg = CByte(If(chkAutoNetLogWrite.Checked, 1, 0))

        btnOpen_Net_PID_logFile.Enabled = ((Always_Network_Using_Process_Check_Flg = 1 And chkAutoNetLog_Flg = 1) And System.IO.File.Exists(bf_logText_FilePath))
    End Sub

    ''' <summary>
    ''' Behaviour depends on whether a check is already running (Network_Using_Process_Check_Flg),
    ''' not only on the checkbox state.
    ''' </summary>
    Private Sub chkAlways_Network_Using_Process_Check_Flg_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlways_Network_Using_Process_Check_Flg.CheckedChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub

        If Not Network_Using_Process_Check_Flg Then
            If chkAlways_Network_Using_Process_Check_Flg.Checked Then
                ' Turning monitoring on with nothing running asks for confirmation first.
                If MessageBox.Show("常時監視して、ネットとの通信を確立したプロセスの一覧ログを、作成しますか？" & vbCr_Lf_str & vbCr_Lf_str &
                                   "このログの中に、見慣れないプロセス名があれば、" & vbCr_Lf_str &
                                   "怪しい通信が行われているということになります。" & vbCr_Lf_str & vbCr_Lf_str &
                                   "※この機能は、CPU負荷が大きいので、" & vbCr_Lf_str &
                                   "スペックの低いＰＣ環境では、注意してください。",
                       "常時監視・開始の確認",
                       MessageBoxButtons.YesNo,
                       MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Always_Network_Using_Process_Check_Flg = 1

                    ' After starting, the handler waits 100 ms and pumps messages so the text box
                    ' can show whatever the check has collected by then.
                    Call Network_Using_Process_Check_Start()
                    System.Threading.Thread.Sleep(100)
                    System.Windows.Forms.Application.DoEvents()

                    txtNetLog_DisplaySpace.Text = Network_Using_Process_Check_str.ToString
                Else
                    Always_Network_Using_Process_Check_Flg = 0
                    ' Unchecking the box here raises this handler again. Nothing is running and
                    ' the box is unchecked, so that re-entry takes the branch that stores 0 and
                    ' refreshes the groups.
                    chkAlways_Network_Using_Process_Check_Flg.Checked = False
                End If
            Else
                Always_Network_Using_Process_Check_Flg = CByte(If(chkAlways_Network_Using_Process_Check_Flg.Checked, 1, 0))
            End If
        Else
            ' While a check is running, only unchecking stops it. Checking the box just stores the
            ' flag.
            If Not chkAlways_Network_Using_Process_Check_Flg.Checked Then '元々のフラグはTrue.
                If Network_Using_Process_Check_Flg Then
                    ' The running flag is cleared before the thread is aborted, and the log save
                    ' and text refresh come after the abort request.
                    Network_Using_Process_Check_Flg = False

                    System.Windows.Forms.Application.DoEvents()
                    If t_Process_Check.IsAlive Then
                        t_Process_Check.Abort()
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    Call txt_Net_PID_log_Save()
                    txtNetLog_DisplaySpace.Text = Network_Using_Process_Check_str.ToString
                End If
            End If

            Always_Network_Using_Process_Check_Flg = CByte(If(chkAlways_Network_Using_Process_Check_Flg.Checked, 1, 0))

        End If

        ' Runs after every branch, including the re-entry from reverting the checkbox.
        grpAlways_Network_Using_Process_Check_Flg.Enabled = chkAlways_Network_Using_Process_Check_Flg.Checked
        grpLogGet.Enabled = Not chkAlways_Network_Using_Process_Check_Flg.Checked
        btnOpen_Net_PID_logFile.Enabled = ((Always_Network_Using_Process_Check_Flg = 1 And chkAutoNetLog_Flg = 1) And System.IO.File.Exists(bf_logText_FilePath))
    End Sub


    Private Sub btnAutoNetLogShow_Click(sender As Object, e As EventArgs) Handles btnAutoNetLogShow.Click
        txtNetLog_DisplaySpace.Text = Network_Using_Process_Check_str.ToString
    End Sub

    Private Sub numProcess_Check_polling_span_ValueChanged(sender As Object, e As EventArgs) Handles numProcess_Check_polling_span.ValueChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        ' The NumericUpDown Value is a Decimal, converted to the type of
        ' Process_Check_polling_span on assignment.
        Process_Check_polling_span = numProcess_Check_polling_span.Value
    End Sub

    Private Sub chkNewNetConnection_CheckedChanged(sender As Object, e As EventArgs) Handles chkNewNetConnection.CheckedChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        chkNewNetConnection_Flg = CByte(If(chkNewNetConnection.Checked, 1, 0))
    End Sub

    Private Sub numNewNetConnection_Display_Time_ValueChanged(sender As Object, e As EventArgs) Handles numNewNetConnection_Display_Time.ValueChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        NewNetConnection_Display_Time = numNewNetConnection_Display_Time.Value
    End Sub

    Private Sub btnOpen_Net_PID_logFile_Click(sender As Object, e As EventArgs) Handles btnOpen_Net_PID_logFile.Click
        Try
            ' Opens the log with the program the shell associates with it. A missing file does
            ' nothing, and launch errors are ignored.
            If System.IO.File.Exists(bf_logText_FilePath) Then
                System.Diagnostics.Process.Start(bf_logText_FilePath)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Both display-mode radio buttons share this handler. sender is Object here, so .Checked is
    ''' resolved late-bound at run time.
    ''' </summary>
    Private Sub rdoDisplay_Mode_Flg5_CheckedChanged(sender As Object, e As EventArgs) Handles rdoDisplay_Mode_Flg5.CheckedChanged, rdoDisplay_Mode_Flg0.CheckedChanged
        If Opening_Flg = True Then Exit Sub
        If Me.IsHandleCreated = False Then Exit Sub
        If Not sender.Checked Then Exit Sub

        If sender.Equals(rdoDisplay_Mode_Flg0) Then
            回線監視ini.Display_Mode_Flg = 0
        Else
            回線監視ini.Display_Mode_Flg = 5
        End If

        ' Applies the chosen display mode immediately instead of waiting for the dialog to close.
        Call CPU使用率監視.モード表示設定_Sub()
    End Sub

    Private Sub chkSoft_Continuation_Flg_CheckedChanged(sender As Object, e As EventArgs) Handles chkSoft_Continuation_Flg.CheckedChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        回線監視ini.Soft_Continuation_Flg = CByte(If(chkSoft_Continuation_Flg.Checked, 1, 0))
    End Sub

    Private Sub numMAXAfter_OS_Fukki_COUNT_ValueChanged(sender As Object, e As EventArgs) Handles numMAXAfter_OS_Fukki_COUNT.ValueChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        ' Stored in mod回線停止後の処理, not in 回線監視ini.
        mod回線停止後の処理.MAXAfter_OS_Fukki_COUNT = numMAXAfter_OS_Fukki_COUNT.Value
    End Sub

    Private Sub chkchkOptimal_Checked_Flg_CheckedChanged(sender As Object, e As EventArgs) Handles chkOptimal_Checked_obj.CheckedChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        回線監視ini.chkOptimal_Checked_Flg = CByte(If(chkOptimal_Checked_obj.Checked, 1, 0))
    End Sub

    ''' <summary>
    ''' Unlike the file picker, this writes zip_Output_Path immediately on OK. The stored folder is
    ''' preselected only if it still exists.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Using fileDirectory As New FolderBrowserDialog
            fileDirectory.Description = "zipの出力先フォルダを指定してください。"
            If System.IO.Directory.Exists(回線監視ini.zip_Output_Path) Then
                'デフォルトのフォルダを選択状態にする。
                fileDirectory.SelectedPath = 回線監視ini.zip_Output_Path
            End If

            If fileDirectory.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtzip_Output_Path.Text = fileDirectory.SelectedPath
                回線監視ini.zip_Output_Path = txtzip_Output_Path.Text
            End If

        End Using

    End Sub


    ''' <summary>
    ''' Only reachable when the checkbox is visible and enabled, which means OS version 6.2 or later
    ''' and a power-control index other than 2.
    ''' </summary>
    Private Sub chkfrom_Command_Prompt_Run_Flg_CheckedChanged(sender As Object, e As EventArgs) Handles chkfrom_Command_Prompt_Run_Flg.CheckedChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        回線監視ini.from_Command_Prompt_Run_Flg = CByte(If(chkfrom_Command_Prompt_Run_Flg.Checked, 1, 0))
    End Sub

    ''' <summary>
    ''' Stores the total-speed flag as 1 or 0.
    ''' </summary>
    Private Sub chkGoukei_Speed_Flg_CheckedChanged(sender As Object, e As EventArgs) Handles chkGoukei_Speed_Flg.CheckedChanged
        If Me.IsHandleCreated = False Then Exit Sub
        If Opening_Flg = True Then Exit Sub
        回線監視ini.Goukei_Speed_Flg = CByte(If(chkGoukei_Speed_Flg.Checked, 1, 0))
    End Sub
End Class
