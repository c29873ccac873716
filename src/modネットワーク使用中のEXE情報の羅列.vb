''' <summary>
''' Polls the system's connection table on a background thread. For each established connection
''' whose process, or whose program path, has not been seen since monitoring started, it appends a
''' block to a shared log buffer and counts it. When a later pass adds entries, it plays a sound and
''' stores how many were added, and New_NetConnection_Info_Check turns that count into a message on
''' Form2 and resets it. Network_Using_Process_Check_Start launches the loop, which runs until
''' either check flag is cleared. txt_Net_PID_log_Save adds a footer to the buffer and writes it
''' through txt_Net_PID_logFile_Save, either silently or through a save dialog.
''' </summary>
Module modネットワーク使用中のEXE情報の羅列
    '通信を確立しているPIDは前回と重複している時は、
    'ログ・リストの表示を省略する。
    Public Connecting_PID As New ArrayList
    ''' <summary>
    ''' Zero disables monitoring: the start routine does not launch, a running loop exits on its
    ''' next pass, and the save routine writes nothing.
    ''' </summary>
    Public Always_Network_Using_Process_Check_Flg As Byte = 0
    ''' <summary>
    ''' True while the loop runs, so a second call returns at once; clearing it from outside stops
    ''' the loop after its current pass.
    ''' </summary>
    Public Network_Using_Process_Check_Flg As Boolean = False
    ''' <summary>
    ''' A new thread is created on each start, because a thread that has been started cannot be
    ''' started again.
    ''' </summary>
    Public t_Process_Check As New Threading.Thread(AddressOf Network_Using_Process_Check)
    ''' <summary>
    ''' Holds the whole log text for one run; each run starts a new builder, so a previous log that
    ''' was never saved is lost.
    ''' </summary>
    Public Network_Using_Process_Check_str As New System.Text.StringBuilder
    ''' <summary>
    ''' Milliseconds slept between polling passes, in addition to the fixed 10 ms after the message
    ''' pump.
    ''' </summary>
    Public Process_Check_polling_span As Long = 100
    ''' <summary>
    ''' 自プロセスID
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly myProcessID As Integer = Process.GetCurrentProcess.Id
    ''' <summary>
    ''' カウント・変数
    ''' </summary>
    ''' <remarks></remarks>
    Public NetLog_Count As Integer = 0
    ''' <summary>
    ''' Default file name, used both for the automatic log path and in the save dialog.
    ''' </summary>
    Public Const logText_FileName2 As String = "接続を確立したプロセスのログ.txt"
    ''' <summary>
    ''' With 0, entries are keyed and shown as name(PID); with 1, entries are keyed by the
    ''' executable path.
    ''' </summary>
    Public Log_GetMode_Flg As Byte = 0
    ''' <summary>
    ''' Path of the last automatic save; it is reused until its folder no longer exists.
    ''' </summary>
    Public bf_logText_FilePath As String = ""
    ''' <summary>
    ''' Passed to the writer as "append when 0", so 0 adds to an existing file and any other value
    ''' overwrites it.
    ''' </summary>
    Public lonText_WriteMode_Flg As Byte = 0
    ''' <summary>
    ''' With 1, the log is saved to the remembered path without asking the user.
    ''' </summary>
    Public chkAutoNetLog_Flg As Byte = 0
    Public ReadOnly vbCr_Lf_str As String = Convert.ToChar(13) & Convert.ToChar(10)
    ''' <summary>
    ''' NETワーク確立サウンド・再生処理中フラグ
    ''' </summary>
    ''' <remarks></remarks>
    Dim Do_sound_playing_Thread_Flg As Boolean = False
    ''' <summary>
    ''' OSバージョン
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly OS_VerMa As Integer = Environment.OSVersion.Version.Major
    Public ReadOnly OS_VerMi As Integer = Environment.OSVersion.Version.Minor
    ''' <summary>
    ''' True when the major version is below 6, or is 6 with minor 0; resource sounds are then
    ''' skipped. For example, version 6.1 gives False.
    ''' </summary>
    Public OS_Under7_Flg As Boolean = OS_VerMa < 6 OrElse (OS_VerMa = 6 AndAlso OS_VerMi = 0)



    ''' <summary>
    ''' Runs the loop on a background thread, so the thread does not keep the process alive when the
    ''' program exits.
    ''' </summary>
    Sub Network_Using_Process_Check_Start()

        If Always_Network_Using_Process_Check_Flg = 0 Then Exit Sub

        t_Process_Check = New Threading.Thread(AddressOf Network_Using_Process_Check)
        t_Process_Check.IsBackground = True
        t_Process_Check.Start()

    End Sub

    ''' <summary>
    ''' The first pass only sets the baseline: connections already open at start are logged, but
    ''' they are not announced.
    ''' </summary>
    Sub Network_Using_Process_Check()


        If Network_Using_Process_Check_Flg Then Exit Sub

        Network_Using_Process_Check_Flg = True

        ' Resets the state for this run and writes a header that names the active mode.
        Connecting_PID.Clear()

        Network_Using_Process_Check_str = New System.Text.StringBuilder

        NetLog_Count = 0
        Network_Using_Process_Check_str.Append("**************************" & vbCr_Lf_str)
        Network_Using_Process_Check_str.Append("★ネットとの通信を確立したプロセスのログ" & vbCr_Lf_str)
        Network_Using_Process_Check_str.Append(Date.Now.ToString & "：開始" & vbCr_Lf_str)
        Network_Using_Process_Check_str.Append(If(Log_GetMode_Flg = 0, "プロセス中心", "プログラム中心") & _
            "・監視モード" & vbCr_Lf_str)
        Network_Using_Process_Check_str.Append("**************************" & vbCr_Lf_str)
        ' bfNetLog_Count holds the count at the end of the previous pass; first_allow blocks the
        ' announcement on the first pass.
        Dim bfNetLog_Count As Integer = 0
        Dim first_allow As Boolean = True
        Do

            If Network_Using_Process_Check_Flg = False OrElse _
                Always_Network_Using_Process_Check_Flg = 0 Then
                Exit Do
            End If

            ' Stays True unless this pass logs a new entry from another process, so the program's
            ' own connections never trigger the sound.
            Dim ignore_flg As Boolean = True

            Try
                For Each CN As Connection In GetAllConnections()
                    ' Only established connections are counted; the state is compared without
                    ' regard to case.
                    If CN.State.ToLower = "ESTABLISHED".ToLower Then

                        Dim Proc_info As String = ""
                        Dim Proc_Name As String = ""
                        Dim FilePass_Str As String = ""
                        Try
                            ' If the process has already exited, Proc_Name stays empty and this
                            ' connection is not logged.
                            Using proc As Process = Process.GetProcessById(CN.PID)

                                If Log_GetMode_Flg = 0 Then
                                    'ProcessName（プロセス中心）
                                    Proc_Name = proc.ProcessName & "(" & CN.PID.ToString & ")"
                                    Proc_info = Proc_Name
                                Else
                                    Proc_Name = proc.ProcessName
                                End If

                            End Using
                        Catch ex As Exception
                            'プロセスが存在しない
                        End Try

                        ' Reading the main module can fail for some processes; in mode 1 the
                        ' process name from Get_Process_Name then serves as the key instead.
                        Try
                            'パスと名前を確認
                            Using proc As Process = Process.GetProcessById(CN.PID)

                                If proc IsNot Nothing Then

                                    'ProcessName（プログラム中心）
                                    If Log_GetMode_Flg = 1 Then
                                        Proc_info = proc.MainModule.FileName
                                    End If
                                    FilePass_Str = proc.MainModule.FileName
                                    proc.Close()
                                End If
                            End Using
                        Catch ex As Exception

                            If Log_GetMode_Flg = 1 Then
                                'パスを取得できなかったから・・
                                'Get_Process_Name関数で代用する
                                Try
                                    Proc_info = Get_Process_Name(Proc_Name, CN.PID)
                                    FilePass_Str = ""
                                Catch ex2 As Exception
                                    'ボツ
                                End Try
                            End If

                        End Try

                        ' Each key is logged once per run. For example, in mode 0, two connections
                        ' from PID 1234 named foo both give the key "foo(1234)", so only the first
                        ' one adds a block and increments NetLog_Count.
                        If Connecting_PID.IndexOf(Proc_info.ToLower) < 0 Then
                            If Proc_Name <> "" Then
                                Connecting_PID.Add(Proc_info.ToLower)
                                Network_Using_Process_Check_str.Append(vbCr_Lf_str & "■" & _
                                    If(Proc_Name = "", "[unknown PID]:" & CN.PID.ToString, Proc_Name) & vbCr_Lf_str)
                                If FilePass_Str <> "" Then
                                    Network_Using_Process_Check_str.Append(FilePass_Str & vbCr_Lf_str)
                                End If
                                NetLog_Count += 1
                                Network_Using_Process_Check_str.Append("---------------------------" & vbCr_Lf_str)

                                '2014/03/14自分のプロセスは、除外
                                'バグ・CPU異常回避・・
                                If myProcessID <> CN.PID Then
                                    ' The program's own process is logged, but it never becomes
                                    ' the announced name and never clears ignore_flg.
                                    Try
                                        Last_Connection_ProcessName = Get_Process_Name(Proc_Name, CN.PID)
                                        ignore_flg = False
                                    Catch ex2 As Exception
                                        'ボツ
                                    End Try
                                End If
                            End If
                        End If

                    End If
                    System.Windows.Forms.Application.DoEvents()
                Next
            Catch ex As Exception

            End Try

            ' Announces only when new-connection display is on, this pass added entries, this is
            ' not the first pass, and an entry came from another process. For example, counts of 5
            ' and then 7 set the display count to 2.
            If chkNewNetConnection_Flg = 1 AndAlso NetLog_Count > bfNetLog_Count AndAlso Not first_allow AndAlso Not ignore_flg Then

                ' Prefers an Internet.wav file in the application folder; if that file is missing
                ' or fails to play, the built-in sound is played through Sound_Play_Thread.
                Dim sound_file_path As String = IO.Path.Combine(App_Path, "Internet.wav")
                If IO.File.Exists(sound_file_path) Then

                    Try
                        Dim Wav_PLayer As New System.Media.SoundPlayer(sound_file_path)

                        If Wav_PLayer IsNot Nothing Then
                            Wav_PLayer.Play()
                        End If
                    Catch ex As Exception
                        GoTo conet_Sound_Play
                    End Try

                Else
conet_Sound_Play:
                    Sound_Play_Thread("conet")
                End If

                ' Overwrites any count that has not yet been shown; it does not add to it.
                New_Established_Connection_And_Display_Flg = NetLog_Count - bfNetLog_Count

            End If

            ' These two assignments set the baseline that the next pass compares against.
            first_allow = False

            bfNetLog_Count = NetLog_Count

            Threading.Thread.Sleep(Process_Check_polling_span)
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)

        Loop

        ' Clearing the flag lets a later start run the loop again.
        Network_Using_Process_Check_Flg = False

    End Sub


    ''' <summary>
    ''' 現在通信中のProcessのProcessName取得
    ''' </summary>
    ''' <param name="ProcessName"></param>
    ''' <param name="PID"></param>
    ''' <remarks></remarks>
    Private Function Get_Process_Name(ByVal ProcessName As String, ByVal PID As UInteger) As String

        ' Returns the live name of the process; if the lookup fails, it returns the given name, or
        ' "PID{n}" when that name is empty.
        Try

            ' GetProcessById takes an Integer, so larger IDs go straight to the fallback.
            If PID > Integer.MaxValue Then

                If ProcessName = "" Then
                    Return "PID{" & PID.ToString & "}"
                Else
                    Return ProcessName
                End If

            End If

            Dim Proc As String = ""

            Using P As Process = Process.GetProcessById(PID)

                Proc = P.ProcessName

                P.Close()

            End Using
            Return Proc

        Catch ex As Exception

            If ProcessName = "" Then
                Return "PID{" & PID.ToString & "}"
            Else
                Return ProcessName
            End If

        End Try

    End Function

    ''' <summary>
    ''' 回線・停止挙動の際、監視・終了時にログを保存する場合
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub txt_Net_PID_log_Save()


        ' Nothing is saved when monitoring is off or when no entry was logged.
        If Always_Network_Using_Process_Check_Flg = 0 OrElse _
            NetLog_Count <= 0 Then
            Exit Sub
        End If

        ' The footer is appended to the shared buffer, so each call adds another footer.
        Network_Using_Process_Check_str.Append(Date.Now.ToString & "：終了" & vbCr_Lf_str)
        Network_Using_Process_Check_str.Append("ログ数：" & NetLog_Count.ToString & "個" & vbCr_Lf_str)
        Network_Using_Process_Check_str.Append("**************************" & vbCr_Lf_str)
        Network_Using_Process_Check_str.Append(vbCr_Lf_str & vbCr_Lf_str)

        If chkAutoNetLog_Flg = 1 Then

            ' Uses the default file in the application folder when no path is stored or the stored
            ' folder no longer exists.
            If bf_logText_FilePath = "" OrElse Not IO.Directory.Exists(IO.Path.GetDirectoryName(bf_logText_FilePath)) Then
                bf_logText_FilePath = IO.Path.Combine(回線監視ini.App_Path, logText_FileName2)
            End If
            ' A successful write skips the dialog. A failed write returns 0, which falls through
            ' to the manual save loop below.
            If txt_Net_PID_logFile_Save(bf_logText_FilePath, True) Then GoTo save_th_Exit

        Else

            If MessageBox.Show("ネットワーク接続を確立したプロセスの" & vbCr_Lf_str & _
                               "ログ・テキストを、ファイル出力しますか？", "ログ出力の確認", _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then GoTo save_th_Exit

        End If

        ' The dialog is shown again only when the writer returns 9. A cancel, a success or a
        ' declined retry all leave the loop.
        Do

            Try

                Using SynctxtDiaLog As New SaveFileDialog

                    SynctxtDiaLog.FileName = logText_FileName2 'テキストのファイル名を定義
                    SynctxtDiaLog.Filter = _
                    "logファイル(*.txt)|*.txt"
                    SynctxtDiaLog.Title = "ログ・テキストの保存先を選択してください"
                    SynctxtDiaLog.RestoreDirectory = True
                    If SynctxtDiaLog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                        If txt_Net_PID_logFile_Save(SynctxtDiaLog.FileName, False) = 9 Then
                            Continue Do
                        End If

                    End If

                End Using
            Catch ex As Exception

            End Try

            Exit Do

        Loop

save_th_Exit:


    End Sub

    ''' <summary>
    ''' ログを作成完了
    ''' </summary>
    ''' <param name="Output_Path"></param>
    ''' <remarks></remarks>
    Public Function txt_Net_PID_logFile_Save(ByVal Output_Path As String, ByVal Auto_Flg As Boolean) As Byte

        ' Returns 1 on success. Returns 0 on a failure in automatic mode or when the user declines
        ' to retry, and 9 when the user asks for another location.
        Try

            Using stw As New System.IO.StreamWriter(Output_Path, (lonText_WriteMode_Flg = 0), System.Text.Encoding.Default)
                stw.Write(Network_Using_Process_Check_str.ToString & vbCr_Lf_str)

            End Using

            ' Stores a successful path so that later automatic saves use it.
            If chkAutoNetLog_Flg = 1 AndAlso bf_logText_FilePath <> Output_Path Then
                bf_logText_FilePath = Output_Path
            End If

            Return 1

        Catch ex As Exception

            If Auto_Flg Then Return 0

            If MessageBox.Show("ログファイルを、出力できませんでした。" & vbCr_Lf_str & _
                              "別の場所を、指定しますか？", _
                        "出力に失敗", _
                        MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.Yes Then

                Return 9
            End If

        End Try

        Return 0

    End Function

    ''' <summary>
    ''' 新規ネットワーク確立EXE情報を表示
    ''' </summary>
    ''' <remarks></remarks>
    Public New_Established_Connection_And_Display_Flg As Integer = 0
    Public Last_Connection_ProcessName As String = ""
    Public chkNewNetConnection_Flg As Byte = 0
    Public NewNetConnection_Display_Time As Integer = 2000

    ''' <summary>
    ''' Uses the count left by the polling loop to show a message on Form2 for
    ''' NewNetConnection_Display_Time milliseconds. Returns True only when the message was shown.
    ''' </summary>
    Public Function New_NetConnection_Info_Check() As Boolean

        If chkNewNetConnection_Flg = 1 AndAlso My.Computer.Network.IsAvailable Then

            If New_Established_Connection_And_Display_Flg > 0 Then

                Dim str As String = ""
                ' With a single new entry, the process is named. A name longer than 10 characters
                ' is cut to its first 8 plus "～"; for example, "abcdefghijkl" becomes "abcdefgh～".
                If New_Established_Connection_And_Display_Flg = 1 Then

                    If Last_Connection_ProcessName.Length <= 10 AndAlso Last_Connection_ProcessName <> "" Then
                        str = Last_Connection_ProcessName & "が通信を確立"
                    Else
                        str = Last_Connection_ProcessName.Substring(0, 8) & "～が通信を確立"
                    End If

                Else
                    str = New_Established_Connection_And_Display_Flg.ToString & "個のプロセスが通信を確立"
                End If
                ' The count is cleared before the UI is updated, so if the update fails this
                ' message is dropped and not retried.
                New_Established_Connection_And_Display_Flg = 0
                Last_Connection_ProcessName = ""
                Try
                    Form2.Timer1.Enabled = False
                    Form2.Timer3.Interval = NewNetConnection_Display_Time
                    Form2.Timer3.Enabled = True
                    If bf_Image_Flg <> 5 Then Image_Control(5)
                    If Display_Size_Flg <> 3 Then Form2.Label2.Text = str

                    Return True
                Catch ex As Exception

                End Try
            End If

        End If

        Return False

    End Function

    ''' <summary>
    ''' Windows7↑
    ''' ネットワーク確立サウンド・再生処理を【スレッド処理】に呼出
    ''' </summary>
    ''' <param name="Sound_Name"></param>
    ''' <remarks></remarks>
    Public Sub Sound_Play_Thread(ByVal Sound_Name As String)

        Try

            ' A request is ignored while a playback thread is still running.
            If Do_sound_playing_Thread_Flg Then
                'スレッド立ち上げ中に、サウンド重複処理を無視(再生)
                Exit Sub
            End If

            Dim tt As New Threading.Thread(AddressOf Do_sound_playing_Thread_Sub)
            tt.IsBackground = True
            tt.Start(Sound_Name)

            ' Waits up to 7000 ms for the worker while pumping messages, and aborts it if it is
            ' still running after that.
            Dim stw As New Stopwatch
            stw.Start()
            Do
                If tt.IsAlive Then
                    Application.DoEvents()
                Else
                    Exit Do
                End If
            Loop Until stw.ElapsedMilliseconds >= 7000

            stw.Stop()
            stw = Nothing
            If tt.IsAlive Then
                tt.Abort()
            End If

            If tt IsNot Nothing Then tt = Nothing

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Windows7↑
    ''' ネットワーク確立サウンド・再生処理【スレッド】
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Do_sound_playing_Thread_Sub(ByVal Sound_Name As String)
        ' Marks playback as busy for Sound_Play_Thread; the exception is swallowed and the exit
        ' label follows, so the flag is reset on every path.
        Do_sound_playing_Thread_Flg = True
        Try

            Sound_Name = Sound_Name.ToLower

            ' Any earlier player is stopped and disposed before it is replaced.
            If wav_player IsNot Nothing Then
                wav_StopSound()
            End If
            If OS_Under7_Flg Then GoTo Do_sound_playing_Thread_Sub_Exit

            ' The name is matched without regard to case, because it was lowercased above.
            Select Case Sound_Name
                Case "conet"
                    wav_player = New System.Media.SoundPlayer(My.Resources.conet)
                Case "zip"
                    wav_player = New System.Media.SoundPlayer(My.Resources.zip)
            End Select
            wav_player.Play()
        Catch ex As Exception

        End Try

Do_sound_playing_Thread_Sub_Exit:

        Do_sound_playing_Thread_Flg = False

    End Sub
    ''' <summary>
    ''' サウンドStop
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub wav_StopSound()

        If wav_player IsNot Nothing Then
            wav_player.Stop()
            wav_player.Dispose()
            wav_player = Nothing
        End If

    End Sub

    ''' <summary>
    ''' One player shared by the worker thread and wav_StopSound.
    ''' </summary>
    Private wav_player As System.Media.SoundPlayer = Nothing


End Module
