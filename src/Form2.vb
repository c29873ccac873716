' Runs a small floating window that, on each tick of Timer1, reads the byte counters of the first
' active non-loopback, non-tunnel IPv4 interface, turns the change since the last tick into bytes
' per second, picks an image state from that rate and writes the rate into Label2. When a stop
' action is armed (pc_shutdown_Flg or File_Open_Flg nonzero), slow ticks are counted in
' Contact_Stop_Flg. Balloon warnings fire 25 and 10 counts before WaitSeconds, and Stop_Net_Speed
' is called once the count reaches WaitSeconds. Timer1 measures, Timer2 moves the window while the
' left button drags it, and Timer3 only switches Timer1 back on. Menu handlers and dialogs pause
' Timer1 and restart it afterward, and Main_Timer_Moving_Flg stops a tick from starting while
' another is still running. Settings come from INI_Save_Load(False) at load and are written back
' by INI_Save_Load(True) while closing.
Imports System.IO.Compression

Public Class Form2
    Private strFormat As String

    ''' <summary>
    ''' Shell API that writes a readable form of the byte count qdw into pszBuf, using at most
    ''' cchBuf characters; fGetFormatByteSize is its caller in this file.
    ''' </summary>
    Private Declare Auto Function StrFormatByteSize Lib "shlwapi.dll" _
    (ByVal qdw As Long, _
     ByVal pszBuf As System.Text.StringBuilder, _
     ByVal cchBuf As Integer) As IntPtr
    '********************************************************
    Private bf_Mouse_x As Integer
    ''' <summary>
    ''' Mouse and window positions captured at left mouse-down; Timer2_Tick adds the mouse's later
    ''' offset from bf_Mouse_x/y to bf_Form_x/y to place the window.
    ''' </summary>
    Private bf_Mouse_y As Integer
    Private bf_Form_x As Integer
    Private bf_Form_y As Integer
    '********************************************************
    Private drop_files As DragEventArgs
    Private zipPath As String
    Private zip_ret As Boolean
    ''' <summary>
    ''' True while Timer1_Tick is measuring; a tick or direct call that finds it True returns at
    ''' once, so the measuring body is not entered twice at the same time.
    ''' </summary>
    Private Main_Timer_Moving_Flg As Boolean = False
    '********************************************************
    '       2017.09.16追加
    Private Sub Form2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' FormClosed is raised after FormClosing, so the shutdown starts only once settings have
        ' been saved and the timers and tray icon released.
        If PC_Shutdown_Doing_Flg Then
            '処理はこの段に来てから実行する。
            clsShutdown.PC_Shutdown()
        End If
        '2017.09.27る02
        Dispose()    'はこれを先に実行。
        DestroyHandle()
    End Sub

    '========================================================================================
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '（起動時処理）
        Try
            '二重起動の場合は、その旨を表示して終了。
            If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
                ' GetProcessesByName also returns this process, so a count above one means another
                ' copy with the same process name is running; End stops the program at once,
                ' before any setting is loaded.
                MessageBox.Show("二重起動はできません。", My.Application.Info.AssemblyName,
                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End
            End If

            App_Path = IO.Path.GetDirectoryName(
                        System.Reflection.Assembly.GetExecutingAssembly.Location)
            ' DoEvents lets the startup form paint before the slower setup below runs.
            frmStartUp.Show()
            Application.DoEvents()
            Stop_Net_Speed_Flg = False
            東方Project画像ToolStripMenuItem.Visible = False
            NotifyIcon2.Icon = Me.Icon
            NotifyIcon2.Visible = False 'デフォルトはタスクトレイ非表示。
            NotifyIcon2.Text = Me.Text

            ' Called with False here and with True in FormClosing; it must come before the lines
            ' below that read Prog_Left, Prog_Top and Display_Font_Name.
            INI_Save_Load(False)
            ' BackColor and TransparencyKey are set to the same color, so the form background
            ' becomes see-through and only the picture and the label remain visible.
            Me.BackColor = ColorTranslator.FromWin32(&HC0C0C0)
            Me.TransparencyKey = ColorTranslator.FromWin32(&HC0C0C0)

            Me.Left = Prog_Left
            ' A saved position more than 150 px off the top or left, or with less than 100 px
            ' inside the working area of its screen, is reset to 100. Example: right edge 1920 and
            ' Left 1850 give 1950 > 1920, so Left becomes 100.
            If Me.Left < -150 Then
                Me.Left = 100
            ElseIf System.Windows.Forms.Screen.GetWorkingArea(Me).Right < (Me.Left + 100) Then
                Me.Left = 100
            End If
            Me.Top = Prog_Top
            If Me.Top < -150 Then
                Me.Top = 100
            ElseIf System.Windows.Forms.Screen.GetWorkingArea(Me).Bottom < (Me.Top + 100) Then
                Me.Top = 100
            End If
            ' Size 9 is provisional; Display_Size_Sub later keeps this font family but sets 12
            ' bold, 9 or 7 points, depending on Display_Size_Flg.
            Me.Label2.Font = New Font(Display_Font_Name, 9)

            Me.Text = Application.ProductName

            'カスタム画像を設定。
            Custom_Gazou_Set()

            '最前面表示設定の取り込み
            最前面表示設定_Set()
            '各モード設定の表示をする。
            モード表示設定_Sub()
            '表示エリアの位置とサイズ設定
            Display_Size_Sub()
            '表示画像の設定
            画像表示モード設定_Sub()

            ' The startup form is closed only after all the display setup has finished without an
            ' exception.
            frmStartUp.Close()
            Me.Label2.Visible = True

            ' Its counterpart in FormClosing clears Network_Using_Process_Check_Flg and aborts
            ' t_Process_Check.
            Network_Using_Process_Check_Start()

            ' The first tick is run directly, so the label is filled without waiting for the timer
            ' interval; while bf_Rev_Byte is still 0, the tick only records the counter baseline.
            Timer1_Tick(Me, e)
        Catch ex As Exception
            ' Any startup failure shows this text along with image state 4, the same image that
            ' Timer1_Tick uses for measurement errors.
            Label2.Text = "起動エラー"
            Label2.Visible = True
            Image_Control(4)
        End Try
    End Sub

    '2017.09.16改造終わり
    '========================================================================================
    Private Sub Form2_FormClosing(ByVal sender As System.Object,
                                       ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '（終了処理）
        Me.Visible = False

        'すべてのタイマーを停止する。
        Timer1.Enabled = False
        Timer2.Enabled = False
        Timer3.Enabled = False

        ' The flag is cleared before DoEvents, so pending events already see checking switched
        ' off. The PID log is saved only when checking was active.
        If Network_Using_Process_Check_Flg Then
            Network_Using_Process_Check_Flg = False
            Application.DoEvents()
            txt_Net_PID_log_Save()
        End If

        'スレッドを停止する。
        If t_Process_Check.IsAlive Then
            ' The thread is aborted only if it is still running, and its reference is dropped in
            ' both cases.
            t_Process_Check.Abort()
            Application.DoEvents()
        End If
        t_Process_Check = Nothing

        '=== 2017.09　追加 START　===
        INI_Save_Load(True)
        FontDialog1.Dispose()
        FontDialog1 = Nothing
        Timer1.Dispose()
        Timer1 = Nothing
        Timer2.Dispose()
        Timer2 = Nothing
        '=== 2017.09　追加 END   ===

        NotifyIcon2.Visible = False
        NotifyIcon2.Dispose()
        NotifyIcon2 = Nothing

        ContextMenuStrip1.Dispose()
        ContextMenuStrip1 = Nothing

        ' Slots that are already Nothing are skipped; each image is disposed and its slot cleared.
        For i As Integer = 0 To Custom_Gazou.Length - 1
            If Not Custom_Gazou(i) Is Nothing Then
                Custom_Gazou(i).Dispose()
                Custom_Gazou(i) = Nothing
            End If
        Next

    End Sub

    '========================================================================================
    'メインタイマー：回線速度の測定、表示画像の選択
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        '（最初に実行する部分）
        '(2017.07.23改造)
        If Main_Timer_Moving_Flg OrElse zipping_Flg Then Exit Sub
        ' Both normal exits, L0 and the L100 error path, set this back to False.
        Main_Timer_Moving_Flg = True

        If Stop_Net_Speed_Flg Then Exit Sub

        If (Display_Mode_Flg <> 0) AndAlso (Display_Mode_Flg <> 5) Then '0：ネット回線速度測定モード
            Display_Mode_Flg = 0
        End If

        ' timer_step records how far the tick got, and NetworkingCounter counts usable interfaces;
        ' both appear in the error text at L100. For example, "測定エラー。4-1" means a failure after
        ' step 4, with one active interface counted.
        Dim timer_step As Byte
        Dim NetworkingCounter As Long
        Try
            timer_step = 0
            NetworkingCounter = 0
            ' The interface list is read on every tick, before the mode is checked.
            Dim eth0s() As Net.NetworkInformation.NetworkInterface =
                        Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()

            timer_step = 1
            ' HWND_TOPMOST_Flg 0 sets TopMost once, and 2 also calls BringToFront on every tick
            ' while the window is already topmost. Any other value clears TopMost. Menu changes to
            ' the flag therefore take effect on the next tick.
            If (HWND_TOPMOST_Flg = 0) Or (HWND_TOPMOST_Flg = 2) Then
                If Me.TopMost = False Then  '2017.07.23追加
                    '最前面に表示する
                    Me.TopMost = True
                    Me.BringToFront()
                Else
                    If (HWND_TOPMOST_Flg = 2) Then
                        Me.BringToFront()
                    End If
                End If
            Else
                If Me.TopMost = True Then  '2017.07.23追加
                    '最前面に表示しない（他の窓より後ろに回る）
                    Me.TopMost = False
                End If
            End If

            If Display_Mode_Flg = 1 Then 'CPU使用率計測
                CPU_Performance_Mode()

            ElseIf Display_Mode_Flg = 3 Then '時計モード
                時計モード_Sub()

            Else
                ' When enabled and New_NetConnection_Info_Check returns True, the tick skips
                ' measuring and leaves the stored baselines as they were.
                If chkNewNetConnection_Flg = 1 Then
                    If New_NetConnection_Info_Check() Then
                        '2017.09　関数を追加
                        GoTo L0
                    End If
                End If

                ' With no network at all, step 10 sends the tick to L100, which shows
                ' "通信回線が見つかりません。10".
                If Not My.Computer.Network.IsAvailable Then   'そもそもネットワークが利用できない。
                    timer_step = 10
                    GoTo L100
                End If

                Dim eth0 As Net.NetworkInformation.NetworkInterface
                ' Only the first interface that is Up, is not loopback or tunnel, supports IPv4
                ' and has received bytes gets measured; GoTo L0 after storing its counters ends
                ' the loop, so later interfaces are ignored.
                For Each eth0 In eth0s
                    If eth0.OperationalStatus = Net.NetworkInformation.OperationalStatus.Up Then
                        If eth0.NetworkInterfaceType =
                                    System.Net.NetworkInformation.NetworkInterfaceType.Loopback OrElse
                                    eth0.NetworkInterfaceType = System.Net.NetworkInformation.NetworkInterfaceType.Tunnel Then
                            'ループバックインターフェイスは監視しない。トンネルも除外。
                        Else
                            ' ネットワークインターフェイスがアクティブである。
                            'ネットワーク接続がある
                            NetworkingCounter += 1
                            timer_step = 3
                            ' An active interface without IPv4, or with zero bytes received, still
                            ' raises NetworkingCounter but is skipped; if no interface qualifies,
                            ' the loop ends at step 9.
                            If eth0.Supports(Net.NetworkInformation.NetworkInterfaceComponent.IPv4) Then
                                Dim r As Net.NetworkInformation.IPv4InterfaceStatistics = eth0.GetIPv4Statistics
                                If r.BytesReceived > 0 Then
                                    ' bf_Rev_Byte greater than 0 means an earlier tick stored a
                                    ' baseline; without one, only the counters and time are stored
                                    ' below and the label is left unchanged.
                                    If bf_Rev_Byte > 0 Then

                                        Dim ret_byte As Long = 0

                                        Dim ret_byte2 As Long = 0

                                        Dim Str_RevText As String = ""
                                        timer_step = 4

                                        ' The absolute difference is used, so a counter that is
                                        ' lower than its baseline still gives a non-negative
                                        ' delta.
                                        ret_byte2 = Math.Abs(r.BytesSent - bf_Rev_Byte2)
                                        ret_byte = Math.Abs(r.BytesReceived - bf_Rev_Byte)

                                        ' Masking TickCount with Integer.MaxValue clears the sign
                                        ' bit, matching how bf_Rev_Byte_Time is stored, so the
                                        ' difference is the elapsed milliseconds between ticks.
                                        Dim ret_Tick As Integer = Math.Abs((Environment.TickCount And Integer.MaxValue) -
                                                                        bf_Rev_Byte_Time)
                                        timer_step = 5
                                        ' An elapsed time of 0 ms or of 1,000,000 ms and more is
                                        ' treated as invalid: nothing is displayed, but the
                                        ' baselines are still refreshed below.
                                        If (ret_Tick > 0) And (ret_Tick < 1000000) Then  '有り得ない時間差の場合の処理
                                            ' Delta bytes times 1000 divided by elapsed
                                            ' milliseconds, using integer division. For example,
                                            ' 1,500,000 bytes over 500 ms gives 3,000,000 bytes
                                            ' per second.
                                            ret_byte = (ret_byte * 1000) \ ret_Tick   '【Byte/Sec】
                                            ' The send delta becomes a rate only when the
                                            ' send-and-receive mode shows it or when the total
                                            ' mode adds it.
                                            If Display_Mode_Flg = 5 OrElse Goukei_Speed_Flg = 1 Then
                                                ret_byte2 = (ret_byte2 * 1000) \ ret_Tick   '【Byte/Sec】
                                            End If

                                            Dim ret_total_byte As Long = ret_byte
                                            ' In total mode the send rate counts toward the
                                            ' thresholds below, while mode 0 still shows only the
                                            ' receive rate in the label.
                                            If Goukei_Speed_Flg = 1 Then  '1=送受信を合計で表示
                                                ret_total_byte += ret_byte2  '総速度
                                            End If


                                            Dim Display_Mode_Int As Integer

                                            ' With no stop action armed, the image state follows
                                            ' the rate: under 10 B/s gives 3, at least 1024 *
                                            ' MinimumSpeed gives 1, and anything between gives 2.
                                            ' For example, MinimumSpeed 50 sets the line at 51,200
                                            ' B/s, so 20,000 B/s gives 2. The count is cleared on
                                            ' every such tick.
                                            If (pc_shutdown_Flg = 0) And (File_Open_Flg = 0) Then '停止処理済みの時以外は全て以下の処理を実行
                                                Contact_Stop_Flg = 0

                                                If ret_total_byte < 10 Then
                                                    Display_Mode_Int = 3   '測定不能
                                                ElseIf ret_total_byte >= (1024 * MinimumSpeed) Then '処理中とみなす
                                                    Display_Mode_Int = 1   '停止中以外
                                                Else
                                                    Display_Mode_Int = 2    '停止中
                                                End If
                                            Else  'カウントアップ中の時 
                                                ' While After_OS_Fukki_Flg is 0 or more it grows by
                                                ' one per tick, and reaching MAXAfter_OS_Fukki_COUNT
                                                ' sets it to -10, which stops the counting. A locked
                                                ' desktop clears the count here, so a slow tick
                                                ' below can only bring it back to 1.
                                                If After_OS_Fukki_Flg >= 0 Then
                                                    After_OS_Fukki_Flg += 1

                                                    If DesktopLocked_Check() Then
                                                        Contact_Stop_Flg = 0
                                                    End If

                                                    If After_OS_Fukki_Flg >= MAXAfter_OS_Fukki_COUNT Then  'OS復旧警告中の取消可能回数を超えた時
                                                        After_OS_Fukki_Flg = -10
                                                    End If
                                                End If

                                                ' With a stop action armed, a fast tick gives state
                                                ' 5 and clears the count, and a slow tick gives
                                                ' state 4 and adds one. For example, with
                                                ' WaitSeconds 60 the warnings come at counts 35 and
                                                ' 50, and the stop runs at 60.
                                                If ret_total_byte >= (1024 * MinimumSpeed) Then
                                                    Display_Mode_Int = 5  '処理中
                                                    Contact_Stop_Flg = 0
                                                Else
                                                    Display_Mode_Int = 4  '処理中(低速中)
                                                    Contact_Stop_Flg += 1
                                                    Dim Sound_Play As System.Media.SoundPlayer = Nothing
                                                    ' Equality tests make each warning fire once per
                                                    ' countdown. When WaitSeconds is under 25,
                                                    ' WaitSeconds - 25 is negative and the first warning
                                                    ' is never matched, because the count starts at 1.
                                                    If Contact_Stop_Flg = (WaitSeconds - 25) Then

                                                        SetBalloonTip(My.Application.Info.AssemblyName,
                                                            "指定処理25秒前です。" & Environment.NewLine &
                                                            "※中断する場合はここをクリックして下さい。")
                                                        ' The balloon's timeout is TipTime seconds, passed
                                                        ' to ShowBalloonTip in milliseconds.
                                                        Dim TipTime As Integer = 10
                                                        NotifyIcon2.Visible = True
                                                        NotifyIcon2.ShowBalloonTip(TipTime * 1000)
                                                        If chkAlertSound_Flg = 1 Then
                                                            Sound_Play = New System.Media.SoundPlayer(My.Resources.bf10)
                                                        End If
                                                    ElseIf Contact_Stop_Flg = (WaitSeconds - 10) Then
                                                        SetBalloonTip(My.Application.Info.AssemblyName,
                                                            "指定処理10秒前です。" & Environment.NewLine &
                                                            "※中断する場合はここをクリックして下さい。")
                                                        Dim TipTime As Integer = 9
                                                        NotifyIcon2.Visible = True
                                                        NotifyIcon2.ShowBalloonTip(TipTime * 1000)
                                                        If chkAlertSound_Flg = 1 Then
                                                            ' The 10-count warning uses a different sound when
                                                            ' the armed action is PC power-off.
                                                            If pc_shutdown_Flg = 1 Then 'PC電源停止処理
                                                                Sound_Play = New System.Media.SoundPlayer(My.Resources.bf05)
                                                            Else
                                                                Sound_Play = New System.Media.SoundPlayer(My.Resources.bf11)
                                                            End If
                                                        End If
                                                    ElseIf Contact_Stop_Flg >= WaitSeconds Then
                                                        NotifyIcon2.Visible = False
                                                        If Stop_Net_Speed() Then  '通信モード停止実行
                                                            Exit Sub
                                                        End If
                                                    End If
                                                    ' A player exists only on the two warning counts,
                                                    ' and only when chkAlertSound_Flg is 1.
                                                    If Not (Sound_Play Is Nothing) Then
                                                        Sound_Play.Play()
                                                    End If
                                                End If
                                            End If

                                            ' Comparing against bf_Image_Flg means the image is
                                            ' replaced only when the state changes.
                                            If bf_Image_Flg <> Display_Mode_Int Then
                                                Image_Control(Display_Mode_Int)
                                            End If

                                            ' Mode 5 shows "S:" and "R:" rates with "バイト" turned
                                            ' into "B" and spaces removed. Other modes show only
                                            ' the receive rate. When armed, "★" and the count are
                                            ' appended, for example "★7", and the star becomes "☆"
                                            ' while After_OS_Fukki_Flg is 0 or more.
                                            If (pc_shutdown_Flg = 0) And (File_Open_Flg = 0) Then
                                                If Display_Mode_Flg = 5 Then
                                                    Str_RevText =
                                                        "S:" & fGetFormatByteSize(ret_byte2).
                                                         Replace("バイト", "B").Replace(" ", "") & "/s" &
                                                             " R:" & fGetFormatByteSize(ret_byte).
                                                         Replace("バイト", "B").Replace(" ", "") & "/s"
                                                Else
                                                    Str_RevText =
                                                        "受信速度:" & fGetFormatByteSize(ret_byte) & "/sec"
                                                End If

                                            Else 'RH:Received Hz：表示文字列変更（受信ビット数）
                                                If Display_Mode_Flg = 5 Then
                                                    Str_RevText = "S:" & fGetFormatByteSize(ret_byte2).
                                                         Replace("バイト", "B").Replace(" ", "") &
                                                             " R:" & fGetFormatByteSize(ret_byte).
                                                         Replace("バイト", "B").Replace(" ", "") &
                                                         "★" & Contact_Stop_Flg.ToString
                                                Else
                                                    Str_RevText = "受信:" & fGetFormatByteSize(ret_byte).
                                                         Replace("バイト", "B") & "/s" & "★" & Contact_Stop_Flg.ToString
                                                End If
                                                If After_OS_Fukki_Flg >= 0 Then
                                                    Str_RevText = Str_RevText.Replace("★", "☆")
                                                End If
                                            End If
                                            Label2.Text = Str_RevText

                                        End If
                                    End If
                                    ' Sent bytes, received bytes and time are stored as the
                                    ' baseline for the next tick, whether or not a rate was shown.
                                    timer_step = 6

                                    bf_Rev_Byte2 = r.BytesSent
                                    bf_Rev_Byte = r.BytesReceived
                                    bf_Rev_Byte_Time = Environment.TickCount And Integer.MaxValue
                                    GoTo L0
                                End If
                            End If
                        End If
                    End If
                Next
                ' The loop finished without a qualifying interface.
                timer_step = 9
                GoTo L100
            End If
' Normal exit after a measurement or a skipped tick.
L0:
            Main_Timer_Moving_Flg = False   '000521
            Exit Sub
        Catch ex As Exception
            ' Any exception falls through to L100, which then shows "測定エラー。13-" followed by the
            ' interface count.
            timer_step = 13
        End Try

L100:
        ' Every error path shows image state 4; steps 9 and 10 mean that no line was found, and
        ' any other step is reported as a measurement error.
        If bf_Image_Flg <> 4 Then '実行中じゃない処理中。
            Image_Control(4)
        End If

        If (timer_step = 9) OrElse (timer_step = 10) Then
            '2017.10.11
            '=== 2016.05　追加修正START　===
            Me.Label2.Text = "通信回線が見つかりません。" & timer_step.ToString
        Else
            Me.Label2.Text = "測定エラー。" & timer_step.ToString & "-" & NetworkingCounter.ToString

        End If
        Main_Timer_Moving_Flg = False   '0000521

        Exit Sub
    End Sub

    '=== 2016.06　追加START　===
    Private Sub Debug_txt_Output(ByVal OutPut_Str As String, ByVal OverWrite_Flg As Boolean)
        ' Any failure, such as an unwritable folder, jumps to L0 and ends the method silently.
        On Error GoTo L0
        Const Filename As String = "デバッグ結果.txt"
        Dim FilePath As String =
                          IO.Path.GetDirectoryName(
                          System.Reflection.Assembly.GetExecutingAssembly.Location) & "\" & Filename
        ' OverWrite_Flg is passed as StreamWriter's append argument, so True adds to the file and
        ' False replaces it; Encoding.Default is the system's ANSI code page.
        Dim sw As New IO.StreamWriter(FilePath, OverWrite_Flg, System.Text.Encoding.Default)
        sw.WriteLine(OutPut_Str)
        '閉じる
        sw.Close()
L0:
    End Sub
    '=== 2016.06　追加END　===
    '========================================================================================

    Private Sub SetBalloonTip(TipTitle As String, BalloonTipText As String)
        '            ツールヒントを表示したいテキストを入力すればいい
        '　　　　　 後方互換用に残しておく。
        NotifyIcon2.Icon = Me.Icon
        ' Only sets the balloon contents; callers then make the tray icon visible and call
        ' ShowBalloonTip.
        NotifyIcon2.BalloonTipTitle = TipTitle
        NotifyIcon2.BalloonTipText = BalloonTipText
        NotifyIcon2.BalloonTipIcon = ToolTipIcon.Info
    End Sub

    ''' <summary>
    ''' Tries the shell formatter with a 64-character buffer and keeps its text when it is non-empty
    ''' and at most 9 characters. Otherwise, or when the call throws, it falls back to its own
    ''' format: under 1024 gives "n バイト", under 1024^2 gives kB with one decimal, and anything else
    ''' gives MB. For example, 1536 gives "1.5 kB" and 3,145,728 gives "3.0 MB" on the fallback
    ''' path. Timer1_Tick replaces "バイト" in whichever text comes back.
    ''' </summary>
    Private Function fGetFormatByteSize(myFileSize As Long) As String
        Try
            Dim strBuf As New System.Text.StringBuilder(64)
            Dim strReturnBuf As Integer = CInt(StrFormatByteSize(myFileSize, strBuf, strBuf.Capacity))
            Dim str As String = strBuf.ToString
            If (str <> "") AndAlso (str.Length <= 9) Then
                Return str
            End If
        Catch ex As Exception
        End Try

        If myFileSize < 1024 Then
            Return myFileSize.ToString & " バイト"
        ElseIf myFileSize < 1024 ^ 2 Then
            Return (myFileSize / 1024).ToString("0.0") & " kB"
        Else
            Return (myFileSize / 1024 ^ 2).ToString("0.0") & " MB"
        End If
    End Function
    '========================================================================================
    Private Sub PictureBox6_DoubleClick(ByVal sender As Object, ByVal e As EventArgs
            ) Handles Label2.DoubleClick, PictureBox6.DoubleClick
        '===（閉じる）
        Me.Close()
        End
    End Sub
    '========================================================================================
    Private Sub PictureBox6_MouseDown(ByVal sender As Object, ByVal e As _
                System.Windows.Forms.MouseEventArgs) Handles Label2.MouseDown, PictureBox6.MouseDown
        '===（表示エリア移動処理：下に表示するエリア限定）
        '一旦手動で動かしたら、整数の範囲内では戻らなくする。
        If Timer2.Enabled Then
            ' Presses are ignored while a drag is already running.
            Exit Sub
        End If
        ' Any press ends the After_OS_Fukki_Flg counting that Timer1_Tick performs.
        After_OS_Fukki_Flg = -10
        ' A right press pauses measuring, and ContextMenuStrip1_Closed turns Timer1 back on. Any
        ' other button records the start positions and lets Timer2 follow the mouse.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Timer1.Enabled = False
            Exit Sub
        Else
            Timer1.Enabled = False
            bf_Mouse_x = System.Windows.Forms.Control.MousePosition.X
            bf_Mouse_y = System.Windows.Forms.Control.MousePosition.Y
            bf_Form_x = Me.Left
            bf_Form_y = Me.Top
            Timer2.Enabled = True
        End If
    End Sub

    Private Sub PictureBox6_MouseUp(ByVal sender As Object, ByVal e As _
                System.Windows.Forms.MouseEventArgs) Handles Label2.MouseUp, PictureBox6.MouseUp

        ' Releasing any button other than the right one ends the drag; Timer2_Tick also ends it
        ' when the left button is no longer down.
        If e.Button <> Windows.Forms.MouseButtons.Right Then
            Form_Move_Stop(Me, e)
        End If
    End Sub

    Private Sub 閉じるToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 閉じるToolStripMenuItem.Click
        ' The close menu reuses the double-click handler, so both run Me.Close, which raises
        ' FormClosing and its INI save before End.
        PictureBox6_DoubleClick(Me, e)
    End Sub

    '========================================================================================
    Private Sub Display_Size_Sub()
        '（表示サイズ変更処理）
        '（表示サイズの数値確認）処理
        Select Case Display_Size_Flg
            ' Big is a 244x254 picture with a 24-high, 12-point bold label; middle is 196x204 with
            ' 17 high and 9 point; small is 168x175 with 15 high and 7 point. The label starts 3
            ' px below the picture, and ◎ marks the current size in the menu. Value 3 has no case
            ' here.
            Case 0 '大
                PictureBox6.SetBounds(12, 12, 244, 254)
                Label2.SetBounds(12, (PictureBox6.Height + 15), PictureBox6.Width, 24)
                Label2.Font = New Font(Label2.Font.Name, 12, Label2.Font.Style Or FontStyle.Bold)
                大ToolStripMenuItem.Text = "◎　大"
                中ToolStripMenuItem.Text = "　　中"
                小ToolStripMenuItem.Text = "　　小"
                最小化ToolStripMenuItem.Text = "　　最小化（通知領域）" ' 20170803
            Case 1 '中
                PictureBox6.SetBounds(12, 12, 196, 204)
                Label2.SetBounds(12, (PictureBox6.Height + 15), PictureBox6.Width, 17)
                Label2.Font = New Font(Label2.Font.Name, 9, FontStyle.Regular)
                大ToolStripMenuItem.Text = "　　大"
                中ToolStripMenuItem.Text = "◎　中"
                小ToolStripMenuItem.Text = "　　小"
                最小化ToolStripMenuItem.Text = "　　最小化（通知領域）" ' 20170803
            Case 2 '小
                PictureBox6.SetBounds(12, 12, 168, 175)
                Label2.SetBounds(12, (PictureBox6.Height + 15), PictureBox6.Width, 15)
                Label2.Font = New Font(Label2.Font.Name, 7, FontStyle.Regular)
                大ToolStripMenuItem.Text = "　　大"
                中ToolStripMenuItem.Text = "　　中"
                小ToolStripMenuItem.Text = "◎　小"
                最小化ToolStripMenuItem.Text = "　　最小化（通知領域）" ' 20170803
        End Select

        ' For value 3, nothing in this method changes the window.
        If Display_Size_Flg <> 3 Then '通常（非最小化モード）
            '（表示サイズ変更処理（大中小）－１）
            '（System.Windows.Forms.FormWindowState型[次の中のどれか]
            'Minimized,     最小化されている
            'Maximized,     最大化されている
            'Normal         通常のウィンドウとして表示されている

            Me.WindowState = FormWindowState.Normal
            Me.ShowInTaskbar = True  '最小化した時に出す

            最前面表示にするToolStripMenuItem.Visible = True  ' 最前面表示にする親メニュー
            フォント設定ToolStripMenuItem.Visible = True ' フォント設定
            ' Width adds 12 px margins on each side, and height adds 39 to picture plus label; for
            ' example, big gives 268 x 317.
            Me.Width = PictureBox6.Width + 24
            Me.Height = (PictureBox6.Height + Label2.Height) + 39

            '=== 2016.05　追加修正START　===
            'ウィンドウサイズ「中/小」が小さい時、終了ボタンが隠れてしまう件の暫定対策。
            '「大」にした時に終了ボタンが隠れている時の対策。
            If Me.Top + Label2.Top + Label2.Height > Screen.PrimaryScreen.Bounds.Height Then
                Me.Top = Screen.PrimaryScreen.Bounds.Height - Me.Height
            ElseIf Me.Top + Label2.Top < 0 Then '文字が上に隠れて見えない場合。
                Me.Top = Label2.Top * -1 + 10
            End If
            '=== 2016.05　追加修正END　===

            If Me.Left < 0 Then
                '=== 2016.05　追加START　===
                Me.Left = 0
                '=== 2016.05　追加END　===
            End If
        End If
    End Sub

    '========================================================================================
    Private Sub 大ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 大ToolStripMenuItem.Click
        ' Each size item returns when already selected; otherwise it stores the size and redoes
        ' the layout.
        If Display_Size_Flg = 0 Then Exit Sub
        Display_Size_Flg = 0
        Display_Size_Sub()
    End Sub
    '========================================================================================
    Private Sub 中ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 中ToolStripMenuItem.Click
        If Display_Size_Flg = 1 Then Exit Sub
        Display_Size_Flg = 1
        Display_Size_Sub()
    End Sub
    '========================================================================================
    Private Sub 小ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 小ToolStripMenuItem.Click
        If Display_Size_Flg = 2 Then Exit Sub
        Display_Size_Flg = 2
        Display_Size_Sub()
    End Sub
    '========================================================================================
    Private Sub 最小化ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 最小化ToolStripMenuItem.Click
        If Display_Size_Flg = 3 Then Exit Sub
        ' The visible position is kept in Prog_Left and Prog_Top before switching to value 3.
        Prog_Left = Me.Left 'グローバル変数へ保存しておく。
        Prog_Top = Me.Top 'グローバル変数へ保存しておく。
        Display_Size_Flg = 3
        Display_Size_Sub()
    End Sub
    '=========================================================================================
    '========================================================================================
    Private Sub Form2_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        ' A file drop stores the dropped paths in Yoyaku_Dir_FilePath_List, stops all three timers
        ' and the menu, and starts a new 10 ms timer that runs Do_zip_compress_Timer_Tick_Sub.
        Try
            'ファイルのドロップならば
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then

                '=== 2016.05　追加修正START　===
                Yoyaku_Dir_FilePath_List = Nothing
                '=== 2016.05　追加修正END　===

                'ドロップされたファイル名の配列を取得
                Yoyaku_Dir_FilePath_List = DirectCast(e.Data.GetData(DataFormats.FileDrop),
                                                        String())

                '=== 2016.05　追加修正START　===
                Try
                    ' While the timers are off, no measuring or dragging happens during
                    ' compression; Timer1_Tick also returns while zipping_Flg is set.
                    Timer1.Enabled = False
                    Timer2.Enabled = False
                    Timer3.Enabled = False
                    ContextMenuStrip1.Enabled = False

                    '======================================
                    zip_compress_Timer = New System.Windows.Forms.Timer()
                    AddHandler zip_compress_Timer.Tick, AddressOf Do_zip_compress_Timer_Tick_Sub
                    zip_compress_Timer.Interval = 10
                    zip_compress_Timer.Enabled = True

                Catch ex As Exception
                End Try
                '=== 2016.05　追加修正END　===

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "予期しないエラー", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    '----------------------------------------------------------------------------------------
    Private Sub Form2_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        ' Shows the copy cursor only for file drops while the form is enabled and not compressing.
        ' With the effect left at None, Windows Forms does not raise DragDrop for that drop.
        Try
            'ファイルのドロップならば
            If e.Data.GetDataPresent(DataFormats.FileDrop) AndAlso Me.Enabled AndAlso
                        Not zipping_Flg Then
                'カーソルを「＋」にする
                e.Effect = DragDropEffects.Copy
            Else
                'カーソルを「×」にする
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            'カーソルを「×」にする
            e.Effect = DragDropEffects.None
        End Try
    End Sub


    '========================================================================================
    'タスクトレイ：クリック処理
    Private Sub NotifyIcon1_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            Timer1.Enabled = False
        End If
    End Sub

    Private Sub ContextMenuStrip1_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles ContextMenuStrip1.Closed
        ' Resumes measuring after the context menu closes, which undoes the pause taken on right
        ' mouse-down.
        If Timer1.Enabled = False Then
            Timer1.Enabled = True
        End If
    End Sub

    Private Sub 最前面表示にする2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 最前面表示にする2ToolStripMenuItem.Click '先頭に戻る（常にTopにする）	
        ' Each topmost item returns when already selected; otherwise it sets HWND_TOPMOST_Flg and
        ' updates the marks. Timer1_Tick applies the new value on its next run.
        If HWND_TOPMOST_Flg = 0 Then
            Exit Sub
        End If
        HWND_TOPMOST_Flg = 0
        最前面表示設定_Set()
    End Sub
    '========================================================================================
    Private Sub 最前面表示設定_Set()
        ' Updates only the ◎ marks for the current HWND_TOPMOST_Flg; the window's TopMost state is
        ' changed in Timer1_Tick.
        Select Case HWND_TOPMOST_Flg
            Case 0
                '3.最前面表示にする（常にTopにする）	
                最前面表示にする2ToolStripMenuItem.Text = "◎　最前面表示にする"
                最前面表示解除ToolStripMenuItem.Text = "　　最前面表示・解除"
                強制的に最前面にするToolStripMenuItem.Text = "　　強制的に最前面にする"

            Case 1
                '3.最前面表示・解除（通常Window）	
                最前面表示にする2ToolStripMenuItem.Text = "　　最前面表示にする"
                最前面表示解除ToolStripMenuItem.Text = "◎　最前面表示・解除"
                強制的に最前面にするToolStripMenuItem.Text = "　　強制的に最前面にする"

            Case 2
                '3.強制的に最前面に表示する
                最前面表示にする2ToolStripMenuItem.Text = "　　最前面表示にする"
                最前面表示解除ToolStripMenuItem.Text = "　　最前面表示・解除"
                強制的に最前面にするToolStripMenuItem.Text = "◎　強制的に最前面にする"
        End Select
    End Sub

    '========================================================================================
    Private Sub 最前面表示解除ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 最前面表示解除ToolStripMenuItem.Click
        '3.最前面表示・解除（通常Window）	
        If HWND_TOPMOST_Flg = 1 Then
            Exit Sub
        End If
        HWND_TOPMOST_Flg = 1
        最前面表示設定_Set()
    End Sub
    '========================================================================================
    Private Sub 強制的に最前面にするToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 強制的に最前面にするToolStripMenuItem.Click
        '3.強制的に最前面に表示する
        If HWND_TOPMOST_Flg = 2 Then
            Exit Sub
        End If
        HWND_TOPMOST_Flg = 2
        最前面表示設定_Set()
    End Sub

    '=== 2016.05　追加修正END　===
    '========================================================================================
    '（表示エリア移動処理）
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        '（手動で動かす中の処理）
        '表示エリア自体を動かす処理
        '       2017.09.16 修正
        If (System.Windows.Forms.Control.MouseButtons And
                                  MouseButtons.Left) = MouseButtons.Left Then
            ' The new position is the stored window position plus the mouse's movement. For
            ' example, a press at (500,300) with the window at (400,200), followed by a mouse move
            ' to (520,290), places the window at (420,190).
            Me.Left = bf_Form_x + (System.Windows.Forms.
                     Control.MousePosition.X - bf_Mouse_x)
            Me.Top = bf_Form_y + (System.Windows.Forms.
                     Control.MousePosition.Y - bf_Mouse_y)
        Else
            Form_Move_Stop(Me, e)
        End If

    End Sub
    '========================================================================================
    Private Sub Form_Move_Stop(ByVal sender As Object, ByVal e As EventArgs)
        ' Timer2 stops first so no further move tick runs. A direct Timer1 tick then refreshes the
        ' display at once, and Timer1 restarts after being paused at mouse-down.
        Timer2.Enabled = False '例外を吐く恐れがあるので。
        Timer1_Tick(Me, e)
        Timer1.Enabled = True
    End Sub
    '====================================================================
    '2017.06.01追加
    Private Sub ネット回線速度監視モードToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ネット回線速度監視モードToolStripMenuItem.Click
        ' Each mode item returns when already selected; otherwise it stores Display_Mode_Flg and
        ' calls CPU使用率監視.モード表示設定_Sub.
        If Display_Mode_Flg = 0 Then Exit Sub '0：ネット回線速度測定モード
        Display_Mode_Flg = 0
        CPU使用率監視.モード表示設定_Sub()
    End Sub
    '2017.06.01追加
    Private Sub CPU使用率監視モードToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CPU使用率監視モードToolStripMenuItem.Click
        If Display_Mode_Flg = 1 Then Exit Sub '1：CPU測定モード
        Display_Mode_Flg = 1
        CPU使用率監視.モード表示設定_Sub()
    End Sub
    '2017.06.01追加
    Private Sub ネット回線送信速度監視モードToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ネット回線送信速度監視モードToolStripMenuItem.Click
        If Display_Mode_Flg = 2 Then Exit Sub '2：ネット回線送信速度測定モード
        Display_Mode_Flg = 2
        CPU使用率監視.モード表示設定_Sub()
    End Sub
    '2017.06.01追加
    Private Sub 時計モードToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 時計モードToolStripMenuItem.Click
        If Display_Mode_Flg = 3 Then Exit Sub '3：時計モード
        Display_Mode_Flg = 3
        CPU使用率監視.モード表示設定_Sub()
    End Sub
    '2017.08.01追加
    Private Sub 東方Project画像ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 東方Project画像ToolStripMenuItem.Click
        ' Each image item returns when already selected; otherwise it stores Display_ImgMode_Flg
        ' and redraws through CPU使用率監視.画像表示モード設定_Sub.
        If Display_ImgMode_Flg = 0 Then Exit Sub '0：東方Project画像
        Display_ImgMode_Flg = 0
        CPU使用率監視.画像表示モード設定_Sub()
    End Sub
    '2017.08.01追加
    Private Sub 信号画像ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 信号画像ToolStripMenuItem.Click
        If Display_ImgMode_Flg = 1 Then Exit Sub '1：信号
        Display_ImgMode_Flg = 1
        CPU使用率監視.画像表示モード設定_Sub()
    End Sub
    '2017.08.01追加
    Private Sub 画像なしToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 画像なしToolStripMenuItem.Click
        If Display_ImgMode_Flg = 2 Then Exit Sub '2：画像なし
        Display_ImgMode_Flg = 2
        CPU使用率監視.画像表示モード設定_Sub()
    End Sub

    '2017.06.01追加
    Private Sub フォント設定ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles フォント設定ToolStripMenuItem.Click
        Timer1.Enabled = False
        FontDialog1.Font = Label2.Font
        ' Minimum and maximum size are set to the current size, so the dialog changes only the
        ' family. The new font keeps the label's size, and bold is kept only for the big size,
        ' matching Display_Size_Sub.
        FontDialog1.MaxSize = CInt(Label2.Font.Size)
        FontDialog1.MinSize = CInt(Label2.Font.Size)
        FontDialog1.FontMustExist = True
        FontDialog1.AllowVerticalFonts = False
        If FontDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Display_Size_Flg = 0 Then
                Label2.Font = New Font(FontDialog1.Font.FontFamily.Name,
                           Label2.Font.Size, FontStyle.Bold)
            Else
                Label2.Font = New Font(FontDialog1.Font.FontFamily.Name,
                           Label2.Font.Size)
            End If
            Display_Font_Name = Label2.Font.FontFamily.Name
        End If
        ' Timer1 is resumed whether the dialog was accepted or cancelled.
        Timer1.Enabled = True
    End Sub
    '2017.11
    Private Sub カスタム設定ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles カスタム設定ToolStripMenuItem.Click
        ' The custom image mode is set before the dialog opens, and the screen is redrawn after it
        ' closes.
        Display_ImgMode_Flg = 3 'ここは元の設定に戻す。'2017.08.01追加

        Timer1.Enabled = False
        Timer3.Enabled = False
        Me.Enabled = False
        Label2.Text = "設定中です。"
        ' TopMost is cleared so the modal dialog is not hidden behind the window; the next Timer1
        ' tick restores it according to HWND_TOPMOST_Flg.
        If (Me.TopMost) Then
            Me.TopMost = False
        End If

        frmIMGCustom.ShowDialog()
        ' Disposing the default instance means the next use of frmIMGCustom gets a fresh form.
        frmIMGCustom.Dispose()
        Me.Enabled = True
        CPU使用率監視.画像表示モード設定_Sub()
        Timer1.Enabled = True

    End Sub
    '========================================================================================
    Private Sub 動作設定ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 動作設定ToolStripMenuItem.Click
        Timer1.Enabled = False
        Timer3.Enabled = False
        Me.Enabled = False
        Label2.Text = "設定中です。"
        If (Me.TopMost) Then
            Me.TopMost = False
        End If
        ' The count is cleared before the dialog, so changed settings start from zero.
        Contact_Stop_Flg = 0
        frmSetting.ShowDialog()
        frmSetting.Dispose()

        'ファイル確認メニューを叩いた場合
        If jump_Custum_Image_Flg = True Then
            ' On this path the form stays disabled and Timer1 stays off; nothing in this method
            ' re-enables them.
            Exit Sub
        End If
        Me.Enabled = True
        CPU使用率監視.画像表示モード設定_Sub()
        Timer1.Enabled = True

    End Sub
    '2017.08.16追加
    Private Sub カウントアップリセットToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles カウントアップリセットToolStripMenuItem.Click
        Contact_Stop_Flg = 0
    End Sub
    '========================================================================================
    Private Sub ReadmeToolStripMenuItem_Click(sender As Object, e As EventArgs) _
                      Handles ReadmeToolStripMenuItem.Click, ご利用者様向けの説明書ToolStripMenuItem.Click
        ' One handler serves both help items, and sender decides which text file opens.
        If sender.Equals(ReadmeToolStripMenuItem) Then
            Help_File_txt_Open("readme.txt") 'ヘルプてキストを開く
        Else
            Help_File_txt_Open("ご利用者様向けの説明書.txt") 'ヘルプてキストを開く
        End If
    End Sub
    '========================================================================================
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        ' Acts as a one-shot delay: it switches itself off and resumes measuring.
        Timer3.Enabled = False
        Timer1.Enabled = True
    End Sub
    '========================================================================================
    'タスクトレイ：バルーン表示
    Private Sub NotifyIcon2_BalloonTipClicked(ByVal sender As System.Object,
                                        ByVal e As System.EventArgs) Handles NotifyIcon2.BalloonTipClicked
        Dim dr As System.Windows.Forms.DialogResult
        ' Before measuring has stopped, the timers are paused while the box is open. Afterward,
        ' the box is shown with Stopwatch_Net_Speed_Flg set to 1, and DefaultDesktopOnly shows it
        ' on the active desktop.
        If Not Stop_Net_Speed_Flg Then
            Timer3.Enabled = False
            Timer1.Enabled = False
            dr = MessageBox.Show(
               "カウントアップをリセットしますか？" & Environment.NewLine &
               "「はい」だと、カウントアップをリセットします。" & Environment.NewLine &
               "「いいえ」だと、カウントアップを中止して、このソフトを閉じます。" & Environment.NewLine &
               "「キャンセル」だと、このまま指定処理を続行します。",
                "カウントアップを中断中", MessageBoxButtons.YesNoCancel,
               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1,
               MessageBoxOptions.DefaultDesktopOnly)
        Else
            Stopwatch_Net_Speed_Flg = 1
            dr = MessageBox.Show(
               "カウントアップをリセットしますか？" & Environment.NewLine &
               "「はい」だと、カウントアップをリセットします。" & Environment.NewLine &
               "「いいえ」だと、カウントアップを中止して、このソフトを閉じます。" & Environment.NewLine &
               "「キャンセル」だと、このまま電源処理を続行します。",
                "カウントアップを中断中", MessageBoxButtons.YesNoCancel,
               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1,
               MessageBoxOptions.DefaultDesktopOnly)
        End If
        NotifyIcon2.Visible = False '
        ' Yes sets 2 and clears the count only if measuring is still running. No or OK sets 3 and
        ' closes the form. Cancel sets 4.
        Select Case dr
            Case Windows.Forms.DialogResult.Yes
                Stopwatch_Net_Speed_Flg = 2
                'はい
                If Not Stop_Net_Speed_Flg Then
                    カウントアップリセットToolStripMenuItem_Click(Nothing, Nothing)
                End If
            Case Windows.Forms.DialogResult.No, Windows.Forms.DialogResult.OK
                Stopwatch_Net_Speed_Flg = 3
                'いいえ・Ｘ
                Me.Close()
                ' Leaves before Timer1 is touched, because FormClosing disposes Timer1 and sets it
                ' to Nothing.
                Exit Sub
            Case Else
                Stopwatch_Net_Speed_Flg = 4
                'キャンセル
        End Select
        Timer1.Enabled = True
    End Sub

    '========================================================================================
    '=== 2016.05　追加修正START　===
    Private Sub ネット回線送受信同時監視モードToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ネット回線送受信同時監視モードToolStripMenuItem.Click
        ' Selecting the send-and-receive mode refreshes the marks through the unqualified
        ' モード表示設定_Sub.
        If Display_Mode_Flg = 5 Then Exit Sub '5：ネット回線送受信速度測定モード
        Display_Mode_Flg = 5
        モード表示設定_Sub()
    End Sub

End Class
