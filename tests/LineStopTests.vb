Imports ネット回線速度監視ガジェット.My

''' <summary>回線停止後の処理（呼出・電源処理）</summary>
Public Class LineStopTests

    ''' <summary>
    ''' Power control 0 (shut down), with no continuation and no command prompt, so each test starts
    ''' from the internal shutdown path.
    ''' </summary>
    Private Shared Sub 停止設定(pc_shutdown As Byte, file_open As Byte)
        pc_shutdown_Flg = pc_shutdown
        File_Open_Flg = file_open
        cmbPowerControl_Flg = 0
        Soft_Continuation_Flg = 0
        from_Command_Prompt_Run_Flg = 0
    End Sub

    <Fact>
    Public Sub 呼出だけの時は_ファイルを引数付きで開き_呼出を外して監視に戻る()
        Dim dir = NewTempDir()
        Dim script = Path.Combine(dir, "呼出.sh")
        Dim outFile = Path.Combine(dir, "args.txt")
        ' The script writes its arguments to args.txt. Making it executable needs chmod, so the
        ' test assumes a shell-capable host.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$@"" > '" & outFile & "'" & vbLf)
        Process.Start("chmod", "+x """ & script & """").WaitForExit()
        UI.Run(Sub()
                   Dim f = MyProject.Forms.Form2
                   f.Show()
                   停止設定(0, 1)
                   Open_FileName = script
                   Open_CommandLine = "-a 123"

                   ' With only the file-open option set, Stop_Net_Speed returns False and
                   ' monitoring goes on.
                   Assert.False(Stop_Net_Speed())

                   ' The flag is cleared, so the file is opened only once.
                   Assert.Equal(0, File_Open_Flg)
                   Assert.False(Stop_Net_Speed_Flg)
                   Assert.True(f.Timer1.Enabled)
                   Assert.Equal("復帰中・・・", f.Label2.Text)
                   f.Close()
               End Sub)
        ' The script runs on its own, so the test polls until the file holds exactly the
        ' command-line arguments.
        Assert.True(WaitFor(Function() File.Exists(outFile) AndAlso File.ReadAllText(outFile).Trim() = "-a 123"))
    End Sub

    <Fact>
    Public Sub 電源を切る設定で継続なしの時は_ガジェットを閉じてからシャットダウンを指示する()
        ' Commands started during the test are read back from this log.
        Dim log = NewStubsLog()
        Dim f As Form2 = Nothing
        UI.Run(Sub()
                   f = MyProject.Forms.Form2
                   f.Show()
                   停止設定(1, 0)

                   ' True means the shutdown path was taken.
                   Assert.True(Stop_Net_Speed())

                   Assert.True(PC_Shutdown_Doing_Flg)
               End Sub)
        Assert.True(f.IsDisposed)
        ' The internal path issues shutdown.exe with "/s /t 0", as in case 0 of
        ' clsShutdown.PC_Shutdown.
        Assert.True(WaitFor(Function() ReadLog(log).Contains("shutdown.exe /s /t 0")), ReadLog(log))
        ' Resets the shared flags so later tests do not see a shutdown in progress.
        PC_Shutdown_Doing_Flg = False
        Stop_Net_Speed_Flg = False
    End Sub

    <Fact>
    Public Sub コマンドプロンプト指定の休止状態は_cmdからshutdownのhを指示する()
        Dim log = NewStubsLog()
        停止設定(1, 0)
        cmbPowerControl_Flg = 1
        from_Command_Prompt_Run_Flg = 1

        ' Called directly, without a form. Setting 1 together with the command prompt flag sends
        ' "/c shutdown /h" through cmd.exe.
        clsShutdown.PC_Shutdown()

        Assert.True(WaitFor(Function() ReadLog(log).Contains("cmd.exe /c shutdown /h")), ReadLog(log))
        from_Command_Prompt_Run_Flg = 0
    End Sub
End Class
