Imports System.Drawing
Imports ネット回線速度監視ガジェット.My

''' <summary>起動と設定（回線監視.ini）</summary>
Public Class StartAndSettingsTests
    ''' <summary>
    ''' Deleting the ini first forces the first-run path. Show must then create the file with
    ''' default values, which the checks after the run confirm as WaitSeconds=120 and
    ''' MinimumSpeed=3.
    ''' </summary>
    <Fact>
    Public Sub 初回起動で既定値の回線監視iniが作られ_閉じると位置とサイズが保存される()
        File.Delete(IniPath)
        UI.Run(Sub()
                   Dim f = MyProject.Forms.Form2
                   f.Show()
                   Assert.True(File.Exists(IniPath))
                   Assert.NotEqual("起動エラー", f.Label2.Text)
                   Assert.True(f.Label2.Visible)
                   ' With no ini present, the form is expected to start at Left 100. This is the
                   ' same default as Prog_Left=100 in the out-of-range test.
                   Assert.Equal(100, f.Left)
                   ' Display_Size_Flg and Left are changed only after Show. The file checks below
                   ' can therefore pass only if Close writes the current values.
                   Display_Size_Flg = 1
                   f.Left = 345
                   f.Close()
               End Sub)
        ' The file is read only after Run has joined the UI thread, so Close has already finished
        ' writing it.
        Dim ini = File.ReadAllText(IniPath)
        Assert.Contains("WaitSeconds=120", ini)
        Assert.Contains("MinimumSpeed=3", ini)
        Assert.Contains("Display_Size_Flg=1", ini)
        Assert.Contains("Prog_Left=345", ini)
    End Sub

    <Fact>
    Public Sub 保存した設定を読み戻すと同じ値になる()
        UI.Run(Sub()
                   ' App_Path points at AppDir, the folder holding IniPath, before any save or
                   ' load.
                   App_Path = AppDir
                   ' The form's Left is set, not Prog_Left. The later Prog_Left check shows that
                   ' saving takes the position from the form.
                   MyProject.Forms.Form2.Left = 321
                   HWND_TOPMOST_Flg = 2
                   Display_Size_Flg = 1
                   Display_Mode_Flg = 5
                   Custom_Gazou_Path(1) = "/tmp/画像.png"
                   Bar_Haikei_Color = Color.FromArgb(255, 1, 2, 3)
                   MinimumSpeed = 50
                   pc_shutdown_Flg = 1
                   Open_FileName = "/tmp/回線 停止.sh"
                   NewNetConnection_Display_Time = 3000
                   ' True writes the current globals to the ini, and the call with False below
                   ' reads them back.
                   INI_Save_Load(True)

                   ' Every saved global is overwritten with a different value, so each assertion
                   ' below can pass only if the load restored it.
                   HWND_TOPMOST_Flg = 0 : Display_Size_Flg = 0 : Display_Mode_Flg = 0
                   Custom_Gazou_Path(1) = "" : Bar_Haikei_Color = Color.Red : MinimumSpeed = 3
                   pc_shutdown_Flg = 0 : Open_FileName = "" : NewNetConnection_Display_Time = 2000
                   INI_Save_Load(False)

                   Assert.Equal(321, Prog_Left)
                   Assert.Equal(2, HWND_TOPMOST_Flg)
                   Assert.Equal(1, Display_Size_Flg)
                   Assert.Equal(5, Display_Mode_Flg)
                   Assert.Equal("/tmp/画像.png", Custom_Gazou_Path(1))
                   ' The colors are compared by ToArgb because Color equality also compares name
                   ' state, which a color read back from text need not share.
                   Assert.Equal(Color.FromArgb(255, 1, 2, 3).ToArgb, Bar_Haikei_Color.ToArgb)
                   Assert.Equal(50, MinimumSpeed)
                   Assert.Equal(1, pc_shutdown_Flg)
                   Assert.Equal("/tmp/回線 停止.sh", Open_FileName)
                   Assert.Equal(3000, NewNetConnection_Display_Time)
                   MyProject.Forms.Form2.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub Byteの範囲外の値があると全設定が既定値に戻る()
        UI.Run(Sub()
                   App_Path = AppDir
                   MinimumSpeed = 50
                   WaitSeconds = 600
                   HWND_TOPMOST_Flg = 2
                   INI_Save_Load(True)
                   ' Only HWND_TOPMOST_Flg is edited in the saved text, so it is the only invalid
                   ' key.
                   File.WriteAllText(IniPath, File.ReadAllText(IniPath).Replace("HWND_TOPMOST_Flg=2", "HWND_TOPMOST_Flg=300"))

                   INI_Save_Load(False)

                   ' The expected defaults are 0, 3, 120 and a left position of 100.
                   Assert.Equal(0, HWND_TOPMOST_Flg)
                   Assert.Equal(3, MinimumSpeed)
                   Assert.Equal(120, WaitSeconds)
                   Assert.Equal(100, Prog_Left)
                   Assert.Contains("HWND_TOPMOST_Flg=0", File.ReadAllText(IniPath))
                   MyProject.Forms.Form2.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub 動作設定の各項目が設定になり_閉じると回線監視iniに保存される()
        File.Delete(IniPath)
        UI.Run(Sub()
                   Dim f = MyProject.Forms.Form2
                   f.Show()
                   ' 動作設定はモーダルなので、開いている間にタイマーで項目を変えて閉じる。
                   Dim t As New Windows.Forms.Timer With {.Interval = 100}
                   ' This tick runs on the same STA thread while the modal dialog's message loop
                   ' pumps. Stopping the timer first keeps it from firing twice.
                   AddHandler t.Tick, Sub()
                                          t.Stop()
                                          Dim s = MyProject.Forms.frmSetting
                                          s.numMinimumSpeed.Value = 50
                                          s.numWaitSeconds.Value = 300
                                          ' Index 2 is expected to become cmbPowerControl_Flg=2,
                                          ' and the checked box to become Goukei_Speed_Flg=1.
                                          s.cmbPowerControl.SelectedIndex = 2
                                          s.chkGoukei_Speed_Flg.Checked = True
                                          s.rdoDisplay_Mode_Flg5.Checked = True
                                          s.Close()
                                      End Sub
                   t.Start()
                   ' PerformClick returns only after the modal dialog closes, so the checks below
                   ' see the values applied on close.
                   f.動作設定ToolStripMenuItem.PerformClick()

                   Assert.Equal(50, MinimumSpeed)
                   Assert.Equal(300, WaitSeconds)
                   Assert.Equal(2, cmbPowerControl_Flg)
                   Assert.Equal(1, Goukei_Speed_Flg)
                   Assert.Equal(5, Display_Mode_Flg)
                   ' Timer1 must be running again once the dialog has closed.
                   Assert.True(f.Timer1.Enabled)
                   f.Close()
               End Sub)
        Dim ini = File.ReadAllText(IniPath)
        Assert.Contains("MinimumSpeed=50", ini)
        Assert.Contains("WaitSeconds=300", ini)
        Assert.Contains("cmbPowerControl_Flg=2", ini)
        Assert.Contains("Goukei_Speed_Flg=1", ini)
        Assert.Contains("Display_Mode_Flg=5", ini)
        ' The ini is removed so later tests do not start from these values.
        File.Delete(IniPath)
    End Sub

    <Fact>
    Public Sub ヘルプのファイルはexeの横にあり_無いファイルは警告して戻る()
        ' AppDir is the test assembly's folder, so the help files must be copied next to it.
        Assert.True(File.Exists(Path.Combine(AppDir, "readme.txt")))
        Assert.True(File.Exists(Path.Combine(AppDir, "ご利用者様向けの説明書.txt")))
        ' The title must be the missing file name followed by the suffix the closing condition
        ' looks for.
        Assert.Equal("無い.txtの喪失", RunClosingBox(Function(frm) frm.Text.EndsWith("の喪失"),
                                                   Sub() Help_File_txt_Open("無い.txt")))
    End Sub
End Class
