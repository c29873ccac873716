Imports System.Threading

''' <summary>
''' テストの補助。フォームの既定のインスタンス（Form2 など）はスレッドごとに作られるので、
''' テストの本体を専用のスレッドで実行し、各テストが新しい Form2 から始まるようにする。
''' </summary>
Friend Module UI
    ''' <summary>
    ''' This is the folder of the assembly that contains Form2. IniPath is built from it.
    ''' </summary>
    Friend ReadOnly AppDir As String = Path.GetDirectoryName(GetType(Form2).Assembly.Location)
    Friend ReadOnly IniPath As String = Path.Combine(AppDir, "回線監視.ini")

    ''' <summary>
    ''' Runs body on a new STA thread, which WinForms requires, and blocks until that thread ends.
    ''' </summary>
    Sub Run(body As Action)
        Dim err As Exception = Nothing
        '前のテストで閉じた Form2 が外したスレッドを、起動時と同じ状態に戻す。
        If t_Process_Check Is Nothing Then t_Process_Check = New Thread(AddressOf Network_Using_Process_Check)
        Dim t As New Thread(Sub()
                                Try
                                    body()
                                Catch ex As Exception
                                    ' The exception is stored here because one thrown on the
                                    ' worker thread would never reach the test runner.
                                    err = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        ' Using ToString keeps the worker thread's stack trace in the failure message.
        If err IsNot Nothing Then Throw New Exception(err.ToString())
    End Sub

    ''' <summary>条件が成り立つまで、最大10秒待つ。pump なら、その間フォームのタイマーなどのメッセージを処理する。</summary>
    Function WaitFor(cond As Func(Of Boolean), Optional pump As Boolean = False) As Boolean
        ' Polls every 50 ms. On timeout it returns False instead of throwing, so the caller
        ' decides how to assert.
        Dim sw = Stopwatch.StartNew()
        Do Until cond()
            If sw.ElapsedMilliseconds > 10000 Then Return False
            ' Without pumping, form timers on this thread would never tick while it waits.
            If pump Then Windows.Forms.Application.DoEvents()
            Thread.Sleep(50)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' body を Run で実行し、その間に開いた cond に合うフォーム（メッセージボックスなど）を閉じて、
    ''' その題名を返す（開かなければ Nothing）。
    ''' </summary>
    Function RunClosingBox(cond As Func(Of Windows.Forms.Form, Boolean), body As Action) As String
        Dim shown As String = Nothing
        Run(Sub()
                ' The timer belongs to the Run thread. It ticks only while body pumps messages,
                ' for example inside a modal box.
                Dim t As New Windows.Forms.Timer With {.Interval = 100}
                AddHandler t.Tick, Sub()
                                       ' If no open form matches yet, the timer keeps polling
                                       ' every 100 ms.
                                       Dim box = Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).FirstOrDefault(cond)
                                       If box Is Nothing Then Exit Sub
                                       t.Stop()
                                       shown = box.Text
                                       box.Close()
                                   End Sub
                t.Start()
                Try
                    body()
                Finally
                    '止めないと、スレッドが終わっても後のテストのフォームを閉じてしまう。
                    t.Dispose()
                End Try
            End Sub)
        ' Stays Nothing when no matching form opened while body ran.
        Return shown
    End Function

    ''' <summary>新しい空のフォルダを作って返す。</summary>
    Function NewTempDir() As String
        ' The GUID in N format makes each folder name unique across tests.
        Dim d = Path.Combine(Path.GetTempPath(), "gadget_test_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>スタンドインのログを、このテストだけのファイルに向ける。</summary>
    Function NewStubsLog() As String
        Dim log = Path.Combine(NewTempDir(), "stubs.log")
        ' The variable is set for the whole process, not only the calling thread.
        Environment.SetEnvironmentVariable("STUBS_LOG", log)
        Return log
    End Function

    Function ReadLog(log As String) As String
        ' A log that was never written reads as an empty string.
        Return If(File.Exists(log), File.ReadAllText(log), "")
    End Function
End Module
