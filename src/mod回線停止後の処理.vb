''' <summary>
''' Runs the sequence started by Stop_Net_Speed. It can launch a configured program and wait through
''' a cancellable countdown shown on Form2. Then it either closes Form2, or calls
''' clsShutdown.PC_Shutdown and waits for the system to report a resume before monitoring restarts.
''' Stopwatch_Net_Speed_Flg carries signals between Stop_Net_Speed, the countdown Tick handler and
''' other code that sets it, and Stop_Net_Speed_Flg stops the routine from being entered again.
''' DesktopLocked_Check separately tests whether the Default desktop can be switched to.
''' </summary>
Module mod回線停止後の処理
    Public Contact_Stop_Flg As Integer = 0
    Public Stop_Net_Speed_Flg As Boolean = False
    ''' <summary>
    ''' In the Tick handler, 1 pauses the countdown, 2 and 3 end it, and 4 resets to 0 while
    ''' counting goes on. After the wait, 2 resumes monitoring and 3 closes Form2.
    ''' </summary>
    Public Stopwatch_Net_Speed_Flg As Byte = 0
    Public PC_Shutdown_Doing_Flg As Boolean = False
    Dim WithEvents Stop_Net_Speed_countdown_timer As Timer = Nothing
    Dim Stop_Net_Speed_countdown_count As Integer = 0
    ''' <summary>
    ''' OS復帰処理
    ''' </summary>
    ''' <remarks></remarks>
    Dim OS_Fukki_Flg As Boolean = False
    ''' <summary>
    ''' Set to -10 while waiting for a resume, and to 0 once the system has resumed.
    ''' </summary>
    Public After_OS_Fukki_Flg As Integer = -10
    Public MAXAfter_OS_Fukki_COUNT As Integer = 300
    ''' <summary>SwitchDesktop</summary>
    ''' <param name="hDesktop"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Declare Function SwitchDesktop Lib "user32" (ByVal hDesktop As IntPtr) As IntPtr
    ''' <summary>OpenDesktop</summary>
    ''' <remarks></remarks>
    Declare Function OpenDesktop Lib "user32" Alias "OpenDesktopA" (ByVal lpszDesktop As String, ByVal dwFlags As IntPtr, ByVal fInherit As Boolean, ByVal dwDesiredAccess As IntPtr) As IntPtr
    'OpenDesktop fsdwDesiredAccess	
    Public Const DESKTOP_CREATEMENU As Long = &H4
    Public Const DESKTOP_CREATEWINDOW As Long = &H2
    Public Const DESKTOP_ENUMERATE As Long = &H40
    Public Const DESKTOP_HOOKCONTROL As Long = &H8
    Public Const DESKTOP_JOURNALPLAYBACK As Long = &H20
    Public Const DESKTOP_JOURNALRECORD As Long = &H10
    Public Const DESKTOP_READOBJECTS As Long = &H1
    Public Const DESKTOP_WRITEOBJECTS As Long = &H80
    Public Const DESKTOP_SWITCHDESKTOP As Long = &H100
    ''' <summary>CloseDesktop</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Declare Function CloseDesktop Lib "user32" (ByVal hDesktop As IntPtr) As Integer

    ''' <summary>
    ''' Returns True when Form2 has been closed and False when monitoring resumes.
    ''' </summary>
    Public Function Stop_Net_Speed() As Boolean

        ' A second call made while one is running returns the default value, False.
        If Stop_Net_Speed_Flg Then Exit Function

        Stop_Net_Speed_Flg = True

        Form2.Timer1.Enabled = False

        Stopwatch_Net_Speed_Flg = 0

        PC_Shutdown_Doing_Flg = False

        If File_Open_Flg = 1 AndAlso _
            System.IO.File.Exists(回線監視ini.Open_FileName) Then

            System.Diagnostics.Process.Start(回線監視ini.Open_FileName, _
                     回線監視ini.Open_CommandLine)
            If pc_shutdown_Flg = 1 Then
                Stop_Net_Speed_countdown_count = 0
                Stop_Net_Speed_countdown_timer = New Timer
                Stop_Net_Speed_countdown_timer.Interval = 500
                Stop_Net_Speed_countdown_timer.Enabled = True
                ' Blocks here, pumping messages, until the Tick handler disposes the timer and
                ' sets it to Nothing.
                Do
                    Application.DoEvents()
                Loop Until Stop_Net_Speed_countdown_timer Is Nothing
                Select Case Stopwatch_Net_Speed_Flg
                    Case 2
                        Contact_Stop_Flg = 0
                        GoTo Stop_Net_Speed_Continued
                    Case 3
                        Form2.Close()
                        Return True
                    Case 4
                        Stopwatch_Net_Speed_Flg = 0
                End Select

            End If

        End If

        ' If either continuation setting is 0, Form2 closes at once. Otherwise the shutdown call
        ' runs and the routine waits for a resume event.
        If pc_shutdown_Flg = 1 Then

            If 回線監視ini.Soft_Continuation_Flg = 0 OrElse _
                回線監視ini.cmbPowerControl_Flg = 0 Then

                PC_Shutdown_Doing_Flg = True
                Form2.Timer1.Enabled = False
                Form2.Close()
                Return True
            End If


            Form2.Timer1.Enabled = False
            Form2.Timer3.Enabled = False

            OS_Fukki_Flg = False
            After_OS_Fukki_Flg = -10

            ' The handler is attached before the shutdown call so that a resume cannot be missed,
            ' and it is detached once the resume arrives.
            AddHandler Microsoft.Win32.SystemEvents.PowerModeChanged, AddressOf SystemEvents_PowerModeChanged

            System.Windows.Forms.Application.DoEvents()

            clsShutdown.PC_Shutdown()

            Do
                System.Windows.Forms.Application.DoEvents()
            Loop Until OS_Fukki_Flg

            RemoveHandler Microsoft.Win32.SystemEvents.PowerModeChanged, AddressOf SystemEvents_PowerModeChanged

            Contact_Stop_Flg = 0
            OS_Fukki_Flg = False
            After_OS_Fukki_Flg = 0

        Else

            File_Open_Flg = 0


        End If

' Common exit for resuming: clears the re-entry guard, hides the tray icon and restarts Timer1.
Stop_Net_Speed_Continued:
        Stop_Net_Speed_Flg = False
        Form2.Label2.Text = "復帰中・・・"
        Form2.NotifyIcon2.Visible = False
        Form2.Timer1.Enabled = True


        Return False

    End Function

    ''' <summary>
    ''' The timer ticks every 500 ms, so half the count gives seconds. For example, with
    ''' After_Open_WaitSeconds at 30, the balloon appears at count 40 (20 s) and the timer ends at
    ''' count 60.
    ''' </summary>
    Private Sub Stop_Net_Speed_countdown_timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stop_Net_Speed_countdown_timer.Tick
        Select Case Stopwatch_Net_Speed_Flg
            Case 1
                'STOP
                Exit Sub
            Case 2, 3
                Stop_Net_Speed_countdown_count = 0
                Stop_Net_Speed_countdown_timer.Enabled = False
                Stop_Net_Speed_countdown_timer.Dispose()
                Stop_Net_Speed_countdown_timer = Nothing
                Exit Sub
            Case 4
                Stopwatch_Net_Speed_Flg = 0
        End Select
        Stop_Net_Speed_countdown_count += 1
        '翻訳するときはカウントダウン表示を忘れずに・・
        Form2.Label2.Text = "電源処理を待機中■" & (Stop_Net_Speed_countdown_count \ 2).ToString
        ' The balloon is shown only while the icon is hidden; the handler then returns without
        ' testing the end of the countdown.
        If Form2.NotifyIcon2.Visible = False AndAlso Stop_Net_Speed_countdown_count \ 2 + 10 >= After_Open_WaitSeconds Then
            '表示
            Form2.NotifyIcon2.Visible = True
            Form2.NotifyIcon2.ShowBalloonTip(9000, My.Application.Info.AssemblyName _
            , "電源処理10秒前です。" & System.Environment.NewLine & "※中断する場合はここをクリックして下さい。" _
            , ToolTipIcon.Info)
            Exit Sub
        End If
        If Stop_Net_Speed_countdown_count \ 2 >= After_Open_WaitSeconds Then
            Stop_Net_Speed_countdown_timer.Enabled = False
            Stop_Net_Speed_countdown_timer.Dispose()
            Stop_Net_Speed_countdown_timer = Nothing
        End If
    End Sub

    ''' <summary>
    ''' OS復帰を感知
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub SystemEvents_PowerModeChanged(ByVal sender As Object, ByVal e As Microsoft.Win32.PowerModeChangedEventArgs)

        Select Case e.Mode
            Case Is = Microsoft.Win32.PowerModes.Resume
                OS_Fukki_Flg = True
        End Select

    End Sub

    ''' <summary>
    ''' デスクトップがロックされているかどうか
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>True=ロック</remarks>
    Public Function DesktopLocked_Check() As Boolean

        ' Opens the Default desktop with switch access and tries to switch to it. A zero result
        ' with last error 0 counts as locked; any other result, or a failure to open, counts as
        ' not locked.
        Dim DesktopName As String = "Default"
        'dwDesiredAccess	=DESKTOP_SWITCHDESKTOP

        Dim hDeskPoint As IntPtr = OpenDesktop(DesktopName, 0, False, DESKTOP_SWITCHDESKTOP)

        If hDeskPoint = 0 Then
            '失敗
            Return False
        Else
            Dim hDesk As IntPtr = SwitchDesktop(hDeskPoint)
            Dim blDeskTopSwitchError As Integer = System.Runtime.InteropServices.Marshal.GetLastWin32Error()
            ' The desktop handle is closed before the result is checked.
            CloseDesktop(hDeskPoint)
            If hDesk = 0 AndAlso blDeskTopSwitchError = 0 Then
                '居ない＝ロック中
                Return True
            Else
                'いる＝ロックしていない
                Return False
            End If
        End If


    End Function

End Module
