''' <summary>
''' Drives a small status window (Form2) from a timer: on each tick it either samples total CPU
''' usage or reads the clock, turns that reading into a state number from 1 to 5, and shows the
''' matching picture and a text line. Image_Control is the one place that swaps the picture, applies
''' the show/hide setting, keeps the window on screen and records the shown state in bf_Image_Flg,
''' so callers skip it when the state is unchanged. The two setup routines set menu check marks and
''' colours from the settings, reset the shared state and finish with Image_Control(2). The mode
''' setup also sets bf_Rev_Byte to -1, so the next CPU reading only primes the comparison.
''' </summary>
Module CPU使用率監視
    ''' <summary>
    ''' Holds the previous CPU reading in percent. A value of -1 means there is no reading yet, so
    ''' the next tick stores a value without judging it.
    ''' </summary>
    Public bf_Rev_Byte As Long = 0L
    Public bf_Rev_Byte2 As Long = 0L
    ''' <summary>
    ''' Holds the state last passed to Image_Control. Resetting it to 0 makes the next state differ,
    ''' which forces a redraw.
    ''' </summary>
    Public bf_Image_Flg As Integer
    Public bf_Rev_Byte_Time As Integer
    ''' <summary>
    ''' Stays in Label2 after a setup routine until the first reading replaces it.
    ''' </summary>
    Public Const Defalt_Message As String = "起動中です。"

    Sub CPU_Performance_Mode()
        Dim Byte_Data As Long
        Dim Cpu_Flg As Integer

        Try
            ' A counter's first sample is always 0, so one counter is kept across ticks.
            Static PC As New System.Diagnostics.PerformanceCounter("Processor", "% Processor Time", "_Total")
            ' NextValue returns a Single, which is rounded to a whole percent when it is stored in
            ' the Long.
            Byte_Data = PC.NextValue

        Catch
            'アラート表示もしくはタイマー無効化(プリヴェンティブメンテナンスなど特殊な状況下では取得不能になる)
            If bf_Image_Flg <> 4 Then
                Image_Control(4)
            End If
            Form2.Label2.Text = "測定エラー。CPU計測失敗"
            Form2.Timer1.Enabled = False
            Exit Sub
        End Try

        If bf_Rev_Byte <= -1 Then
            'Null
        Else
            ' The high state wins over the low one. With a previous reading of 40, a reading of 46
            ' gives 3, 34 gives 1 and 43 gives 2. A reading of 93 gives 3 whatever came before.
            ' The values 90 and 10 themselves count as steady.
            If Byte_Data > 90 Or bf_Rev_Byte + 5 < Byte_Data Then
                Cpu_Flg = 3
            ElseIf Byte_Data < 10 Or bf_Rev_Byte - 5 > Byte_Data Then
                Cpu_Flg = 1
            Else
                Cpu_Flg = 2
            End If

            'フラグ判定
            If bf_Image_Flg <> Cpu_Flg Then
                Image_Control(Cpu_Flg)
            End If

            ' When Display_Size_Flg is 3, the label text is left as it is.
            If 回線監視ini.Display_Size_Flg <> 3 Then
                Form2.Label2.Text = "ＣＰＵ使用率：" & Byte_Data.ToString & "％"
            End If
        End If

        ' The reading is stored even on the priming tick, so the next tick has something to
        ' compare against.
        bf_Rev_Byte = Byte_Data
    End Sub

    Sub 時計モード_Sub()
        Dim Clock_Flg As Integer

        ' The minute's remainder mod 5 picks the state: 0 gives 5, and 1 to 4 give themselves. For
        ' example, 12:37 has remainder 2 and gives state 2.
        If Date.Now.Minute Mod 5 = 0 Then
            Clock_Flg = 5
        ElseIf Date.Now.Minute Mod 5 = 1 Then
            Clock_Flg = 1
        ElseIf Date.Now.Minute Mod 5 = 2 Then
            Clock_Flg = 2
        ElseIf Date.Now.Minute Mod 5 = 3 Then
            Clock_Flg = 3
        Else
            Clock_Flg = 4
        End If

        'フラグ判定
        If bf_Image_Flg <> Clock_Flg Then
            Image_Control(Clock_Flg)
        End If


        If 回線監視ini.Display_Size_Flg <> 3 Then
            Form2.Label2.Text = Date.Now.ToString
        End If
    End Sub

    Sub Image_Control(Show_Flg As Integer)

        'カスタム画像管理
        If 回線監視ini.Display_ImgMode_Flg = 3 Then
            Custom_Gazou_Image_Control(Show_Flg)
            GoTo Custom_GazouEndLine
        End If

        ' Numbers outside 1 to 5 leave the current picture in place.
        Select Case Show_Flg
            Case 1
                Form2.PictureBox6.Image = My.Resources.画像_04_300x312
            Case 2
                Form2.PictureBox6.Image = My.Resources.画像_03_300x312
            Case 3
                Form2.PictureBox6.Image = My.Resources.画像_02_300x312
            Case 4
                Form2.PictureBox6.Image = My.Resources.元画像_2_300x312
            Case 5
                Form2.PictureBox6.Image = My.Resources.画像_01_300x312
        End Select
Custom_GazouEndLine:

        '画像表示設定に応じた表示
        If 回線監視ini.Display_ImgMode_Flg = 2 Then
            If Form2.PictureBox6.Visible = True Then
                Form2.PictureBox6.Visible = False
            End If
        Else
            If Form2.PictureBox6.Visible = False Then
                Form2.PictureBox6.Visible = True
            End If
            Form2.PictureBox6.Refresh()
        End If

        'ディスプレイ解像度が低い場合、メインウィンドウの最下部がテキスト表示部分に引っかかり実装上見える場合があるため、ウィンドウ座標を修正する
        If Form2.Top + Form2.Label2.Top + Form2.Label2.Height > Screen.PrimaryScreen.Bounds.Height Then
            Form2.Top = Screen.PrimaryScreen.Bounds.Height - Form2.Height
        End If
        Form2.Refresh()

        ' This is set after drawing, so that callers comparing against it skip redundant redraws.
        bf_Image_Flg = Show_Flg
    End Sub

    '画像表示モード設定_Sub
    Sub 画像表示モード設定_Sub()

        ' The ◎ mark shows the active choice. Modes 0 and 1 share one look. Values outside 0 to 3
        ' leave the menus and colours as they were.
        Select Case 回線監視ini.Display_ImgMode_Flg
            Case 0, 1
                Form2.東方Project画像ToolStripMenuItem.Text = "　　東方Project画像"
                Form2.信号画像ToolStripMenuItem.Text = "◎　信号画像"
                Form2.画像なしToolStripMenuItem.Text = "　　画像なし"
                Form2.カスタム設定ToolStripMenuItem.Text = "　　独自のカスタム設定"
                Form2.Label2.BackColor = Color.FromArgb(64, 64, 64)
                Form2.Label2.ForeColor = Color.FromArgb(255, 192, 128)
                Form2.Icon = My.Resources._2012_05_12_庭の花_04_convert

            Case 2
                Form2.東方Project画像ToolStripMenuItem.Text = "　　東方Project画像"
                Form2.信号画像ToolStripMenuItem.Text = "　　信号画像"
                Form2.画像なしToolStripMenuItem.Text = "◎　画像なし"
                Form2.カスタム設定ToolStripMenuItem.Text = "　　独自のカスタム設定"
                Form2.Label2.BackColor = Color.Azure
                Form2.Label2.ForeColor = Color.ForestGreen
                Form2.Icon = My.Resources._2012_05_12_庭の花_04_convert

            Case 3
                Form2.東方Project画像ToolStripMenuItem.Text = "　　東方Project画像"
                Form2.信号画像ToolStripMenuItem.Text = "　　信号画像"
                Form2.画像なしToolStripMenuItem.Text = "　　画像なし"
                Form2.カスタム設定ToolStripMenuItem.Text = "◎　独自のカスタム設定"
                Form2.Label2.BackColor = Bar_Haikei_Color
                Form2.Label2.ForeColor = Bar_Mozi_Color
                Form2.Icon = My.Resources._2012_05_12_庭の花_04_convert
        End Select

        If 回線監視ini.pc_shutdown_Flg = 0 Then
            Form2.カウントアップリセットToolStripMenuItem.Visible = False
        Else
            Form2.カウントアップリセットToolStripMenuItem.Visible = True
        End If

        Form2.Label2.Text = Defalt_Message

        ' State 2 serves as the starting picture until the first reading arrives.
        Image_Control(2)
    End Sub


    'モード表示設定_Sub
    Sub モード表示設定_Sub()

        ' Only modes 0, 1, 2, 3 and 5 update the menu marks. Any other value leaves them unchanged
        ' but still resets the state below.
        Select Case 回線監視ini.Display_Mode_Flg
            Case 5
                Form2.ネット回線速度監視モードToolStripMenuItem.Text = "　　ネット回線受信速度監視モード"
                Form2.CPU使用率監視モードToolStripMenuItem.Text = "　　CPU使用率監視モード"
                Form2.ネット回線送信速度監視モードToolStripMenuItem.Text = "　　ネット回線送信速度監視モード"
                Form2.時計モードToolStripMenuItem.Text = "　　時計モード"
                Form2.ネット回線送受信同時監視モードToolStripMenuItem.Text = "◎　ネット回線送受信速度監視モード"
            Case 0
                Form2.ネット回線速度監視モードToolStripMenuItem.Text = "◎　ネット回線受信速度監視モード"
                Form2.CPU使用率監視モードToolStripMenuItem.Text = "　　CPU使用率監視モード"
                Form2.ネット回線送信速度監視モードToolStripMenuItem.Text = "　　ネット回線送信速度監視モード"
                Form2.時計モードToolStripMenuItem.Text = "　　時計モード"
                Form2.ネット回線送受信同時監視モードToolStripMenuItem.Text = "　　ネット回線送受信速度監視モード"
            Case 1
                Form2.ネット回線速度監視モードToolStripMenuItem.Text = "　　ネット回線受信速度監視モード"
                Form2.CPU使用率監視モードToolStripMenuItem.Text = "◎　CPU使用率監視モード"
                Form2.ネット回線送信速度監視モードToolStripMenuItem.Text = "　　ネット回線送信速度監視モード"
                Form2.時計モードToolStripMenuItem.Text = "　　時計モード"
                Form2.ネット回線送受信同時監視モードToolStripMenuItem.Text = "　　ネット回線送受信速度監視モード"
            Case 2
                Form2.ネット回線速度監視モードToolStripMenuItem.Text = "　　ネット回線受信速度監視モード"
                Form2.CPU使用率監視モードToolStripMenuItem.Text = "　　CPU使用率監視モード"
                Form2.ネット回線送信速度監視モードToolStripMenuItem.Text = "◎　ネット回線送信速度監視モード"
                Form2.時計モードToolStripMenuItem.Text = "　　時計モード"
                Form2.ネット回線送受信同時監視モードToolStripMenuItem.Text = "　　ネット回線送受信速度監視モード"
            Case 3
                Form2.ネット回線速度監視モードToolStripMenuItem.Text = "　　ネット回線受信速度監視モード"
                Form2.CPU使用率監視モードToolStripMenuItem.Text = "　　CPU使用率監視モード"
                Form2.ネット回線送信速度監視モードToolStripMenuItem.Text = "　　ネット回線送信速度監視モード"
                Form2.時計モードToolStripMenuItem.Text = "◎　時計モード"
                Form2.ネット回線送受信同時監視モードToolStripMenuItem.Text = "　　ネット回線送受信速度監視モード"
        End Select

        bf_Rev_Byte = -1L
        bf_Image_Flg = 0
        Form2.Label2.Text = Defalt_Message

        ' Clock mode ticks every half second, and all other modes tick once a second.
        If 回線監視ini.Display_Mode_Flg = 3 Then
            Form2.Timer1.Interval = 500
        Else
            Form2.Timer1.Interval = 1000
        End If

        ' Turning the timer back on here also resumes CPU sampling after a measurement error
        ' stopped it.
        If Form2.Timer1.Enabled = False Then
            Form2.Timer1.Enabled = True
        End If

        Image_Control(2)
    End Sub

End Module
