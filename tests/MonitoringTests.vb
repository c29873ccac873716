Imports System.Net.NetworkInformation
Imports ネット回線速度監視ガジェット.My

''' <summary>回線速度の監視（受信速度モード・送受信速度モード）</summary>
Public Class MonitoringTests

    ''' <summary>
    ''' ガジェットが測る回線（起動中で、ループバックとトンネル以外、IPv4、受信済みの最初のもの）の前回の測定値を、
    ''' 今の値から受信・送信バイト数だけ引いた値にし、前回の測定時刻を経過msだけ前にする。
    ''' 戻り値は、次の測定が済んだかを見るための前回の測定時刻。
    ''' </summary>
    Private Shared Function 前回の測定値を設定(受信 As Long, 送信 As Long, 経過ms As Integer) As Integer
        ' First throws if no matching interface has received any bytes.
        Dim r = NetworkInterface.GetAllNetworkInterfaces().
            Where(Function(n) n.OperationalStatus = OperationalStatus.Up AndAlso
                              n.NetworkInterfaceType <> NetworkInterfaceType.Loopback AndAlso
                              n.NetworkInterfaceType <> NetworkInterfaceType.Tunnel AndAlso
                              n.Supports(NetworkInterfaceComponent.IPv4)).
            Select(Function(n) n.GetIPv4Statistics()).First(Function(s) s.BytesReceived > 0)
        ' The previous counts are set to the current counts minus the given bytes, so the next
        ' sample sees at least that many new bytes, plus any real traffic.
        bf_Rev_Byte = r.BytesReceived - 受信
        bf_Rev_Byte2 = r.BytesSent - 送信
        ' Masking with Integer.MaxValue clears the sign bit, keeping the value non-negative after
        ' TickCount wraps. For example, -5 becomes 2147483643.
        bf_Rev_Byte_Time = (Environment.TickCount And Integer.MaxValue) - 経過ms
        Return bf_Rev_Byte_Time
    End Function

    ''' <summary>前回の測定値を設定して、Timer1 の次の測定を待ち、その画像の状態を返す。</summary>
    Private Shared Function 次の測定の状態(受信 As Long, 送信 As Long, 経過ms As Integer) As Integer
        Dim t = 前回の測定値を設定(受信, 送信, 経過ms)
        ' Waits until Timer1 overwrites the planted time, which shows a measurement has used the
        ' planted counts.
        Assert.True(WaitFor(Function() bf_Rev_Byte_Time <> t, True))
        Return bf_Image_Flg
    End Function

    <Fact>
    Public Sub 受信速度を毎秒表示し_画像の状態は下限との比較で決まる()
        File.Delete(IniPath)
        UI.Run(Sub()
                   Dim f = MyProject.Forms.Form2
                   f.Show()
                   ' The default display mode shows the receive speed.
                   Assert.True(WaitFor(Function() f.Label2.Text.StartsWith("受信速度:"), True), f.Label2.Text)
                   Assert.Matches("^受信速度:\S+ \S+/sec$", f.Label2.Text)

                   ' 500000 bytes over 1 to 2 seconds is 250 to 500 kB/s, which is at or above
                   ' 100, so state 1. 10000 bytes over the same time is 5 to 10 kB/s, so state 2.
                   MinimumSpeed = 100
                   ' 1～2秒で500kB：下限100kB/s以上
                   Assert.Equal(1, 次の測定の状態(500000, 0, 1000))
                   ' 1～2秒で10kB：下限未満
                   Assert.Equal(2, 次の測定の状態(10000, 0, 1000))
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub 合計にすると送信速度も足した速度で状態が決まる()
        File.Delete(IniPath)
        UI.Run(Sub()
                   Dim f = MyProject.Forms.Form2
                   f.Show()
                   MinimumSpeed = 100
                   ' With flag 1, sent bytes are added to received bytes before the comparison
                   ' with MinimumSpeed.
                   Goukei_Speed_Flg = 1
                   ' 10～11秒で3MBの送信：約300kB/s
                   Assert.Equal(1, 次の測定の状態(0, 3000000, 10000))
                   ' 10～11秒で200kBの送信は約20kB/sで、バイト数のままでは比べない。
                   Assert.Equal(2, 次の測定の状態(0, 200000, 10000))
                   ' Resets the shared flag so later tests compare received bytes only.
                   Goukei_Speed_Flg = 0
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub 送受信速度監視モードではSとRを表示し_受信速度監視モードに戻せる()
        File.Delete(IniPath)
        UI.Run(Sub()
                   Dim f = MyProject.Forms.Form2
                   f.Show()
                   ' Display mode 5 shows the send speed (S) and receive speed (R) together on the
                   ' label.
                   f.ネット回線送受信同時監視モードToolStripMenuItem.PerformClick()
                   Assert.Equal(5, Display_Mode_Flg)
                   Assert.True(WaitFor(Function() f.Label2.Text.StartsWith("S:"), True), f.Label2.Text)
                   Assert.Matches("^S:\S+/s R:\S+/s$", f.Label2.Text)

                   ' Switching back sets the mode to 0 and brings back the receive-speed text.
                   f.ネット回線速度監視モードToolStripMenuItem.PerformClick()
                   Assert.Equal(0, Display_Mode_Flg)
                   Assert.True(WaitFor(Function() f.Label2.Text.StartsWith("受信速度:"), True), f.Label2.Text)
                   f.Close()
               End Sub)
    End Sub
End Class
