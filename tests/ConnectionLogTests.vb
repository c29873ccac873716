Imports System.Net
Imports System.Net.Sockets

''' <summary>通信を確立したプロセスのログ</summary>
Public Class ConnectionLogTests

    <Fact>
    Public Sub 確立したTCP接続が_両端のポートとこのプロセスのPIDで一覧に出る()
        ' Port 0 lets the operating system pick a free port, which is read back from
        ' LocalEndpoint.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Try
            Dim serverPort = CType(listener.LocalEndpoint, IPEndPoint).Port
            Using client As New TcpClient()
                ' Both sockets stay open inside the Using blocks, so the connection is still
                ' established when the snapshot is taken.
                client.Connect(IPAddress.Loopback, serverPort)
                Using accepted = listener.AcceptTcpClient()
                    Dim clientPort = CType(client.Client.LocalEndPoint, IPEndPoint).Port

                    Dim conns = GetAllConnections().ToList()

                    ' Matching on both ports picks the client side, not the accepted server side,
                    ' whose local port is serverPort. Single fails if the entry is missing or
                    ' listed twice.
                    Dim c = conns.Single(Function(x) x.Proto = "TCP" AndAlso x.LocalEndPoint.Port = clientPort AndAlso x.RemoteEndPoint.Port = serverPort)
                    Assert.Equal("ESTABLISHED", c.State)
                    Assert.Equal(IPAddress.Loopback, c.LocalEndPoint.Address)
                    ' The PID is compared as UInteger to match the type of c.PID.
                    Assert.Equal(CUInt(Process.GetCurrentProcess().Id), c.PID)
                    ' The listener still shows as a separate LISTENING entry on the server port.
                    Assert.Contains(conns, Function(x) x.LocalEndPoint.Port = serverPort AndAlso x.State = "LISTENING")
                End Using
            End Using
        Finally
            ' Stopping the listener in Finally frees the port even when an assertion fails.
            listener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub ログは追記モードで書き足し_書換モードで書き換える()
        Dim logPath = Path.Combine(NewTempDir(), "接続を確立したプロセスのログ.txt")
        ' This sets the shared module state that txt_Net_PID_log_Save reads. The count of 1 is
        ' expected to show in the file as "ログ数：1個".
        Always_Network_Using_Process_Check_Flg = 1
        chkAutoNetLog_Flg = 1
        NetLog_Count = 1
        bf_logText_FilePath = logPath

        File.WriteAllText(logPath, "前回のログ" & vbCrLf)
        ' Mode 0 appends, so the earlier text must still be at the start of the file.
        lonText_WriteMode_Flg = 0
        Network_Using_Process_Check_str = New Text.StringBuilder("■テスト(1)" & vbCrLf)
        txt_Net_PID_log_Save()
        Dim text = File.ReadAllText(logPath)
        Assert.StartsWith("前回のログ", text)
        Assert.Contains("■テスト(1)", text)
        Assert.Contains("ログ数：1個", text)

        ' Mode 1 overwrites, so neither the earlier text nor the first test block may remain.
        lonText_WriteMode_Flg = 1
        Network_Using_Process_Check_str = New Text.StringBuilder("■テスト(2)" & vbCrLf)
        txt_Net_PID_log_Save()
        text = File.ReadAllText(logPath)
        Assert.DoesNotContain("前回のログ", text)
        Assert.DoesNotContain("■テスト(1)", text)
        Assert.StartsWith("■テスト(2)", text)

        ' Resets the shared flag so later tests start from monitoring off.
        Always_Network_Using_Process_Check_Flg = 0
    End Sub
End Class
