''' <summary>
''' 電源処理（動作設定の「電源の処理方法」に従って、ＰＣの電源を操作する）
''' </summary>
Public Class clsShutdown

    ''' <summary>
    ''' cmbPowerControl_Flg　0：電源を切る(Shutdown)　1：休止状態(Hibernation)　2：スタンバイ(Sleep)
    ''' from_Command_Prompt_Run_Flg が1の時は、外部のコマンドプロンプト経由で指示を与える。
    ''' （コマンドプロンプト経由は、Shutdown と Hibernation のみ）
    ''' </summary>
    Public Shared Sub PC_Shutdown()

        ' Only Shutdown and Hibernation go through cmd.exe. A setting of 2 (Sleep) falls through
        ' to the internal Select Case even when the command prompt flag is 1.
        If 回線監視ini.from_Command_Prompt_Run_Flg = 1 AndAlso 回線監視ini.cmbPowerControl_Flg <> 2 Then
            '外部コマンドプロンプト経由
            If 回線監視ini.cmbPowerControl_Flg = 0 Then
                ' "/t 0" sets a zero-second delay, so the shutdown starts at once.
                Process.Start("cmd.exe", "/c shutdown /s /t 0")
            Else
                Process.Start("cmd.exe", "/c shutdown /h")
            End If
            ' Leaving here keeps the Select Case below from acting on the same setting a second
            ' time.
            Exit Sub
        End If

        '内部のコードによる電源処理
        Select Case 回線監視ini.cmbPowerControl_Flg
            ' A value outside 0 to 2 matches no case, so nothing happens.
            Case 0
                Process.Start("shutdown.exe", "/s /t 0")
            Case 1
                ' With force set to False, the request is not forced.
                Application.SetSuspendState(PowerState.Hibernate, False, False)
            Case 2
                Application.SetSuspendState(PowerState.Suspend, False, False)
        End Select

    End Sub

End Class
