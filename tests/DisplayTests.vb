Imports System.Drawing
Imports ネット回線速度監視ガジェット.My

''' <summary>表示設定（表示サイズ・フォント・最前面表示）</summary>
Public Class DisplayTests

    <Fact>
    Public Sub 表示サイズの大中小で画像と文字とフォームの大きさが変わる()
        ' With no ini file, the sizes start from the defaults.
        File.Delete(IniPath)
        UI.Run(Sub()
                   Dim f = MyProject.Forms.Form2
                   f.Show()
                   ' For each size, the label sits 3 pixels under the picture and the form is 24
                   ' pixels wider than it. For medium, that gives 12+204+3 = 219 and 196+24 = 220.
                   f.中ToolStripMenuItem.PerformClick()
                   Assert.Equal(1, Display_Size_Flg)
                   Assert.Equal(New Rectangle(12, 12, 196, 204), f.PictureBox6.Bounds)
                   Assert.Equal(New Rectangle(12, 219, 196, 17), f.Label2.Bounds)
                   Assert.Equal(New Size(220, 260), f.Size)

                   f.小ToolStripMenuItem.PerformClick()
                   Assert.Equal(2, Display_Size_Flg)
                   ' For small, the label's top is 12+175+3 = 190 and the form width is 168+24 =
                   ' 192.
                   Assert.Equal(New Rectangle(12, 12, 168, 175), f.PictureBox6.Bounds)
                   Assert.Equal(New Rectangle(12, 190, 168, 15), f.Label2.Bounds)
                   Assert.Equal(New Size(192, 229), f.Size)

                   f.大ToolStripMenuItem.PerformClick()
                   Assert.Equal(0, Display_Size_Flg)
                   ' Large is flag 0: 12+254+3 = 269 and 244+24 = 268. It is the only size whose
                   ' bold font is checked.
                   Assert.Equal(New Rectangle(12, 12, 244, 254), f.PictureBox6.Bounds)
                   Assert.Equal(New Rectangle(12, 269, 244, 24), f.Label2.Bounds)
                   Assert.Equal(New Size(268, 317), f.Size)
                   Assert.True(f.Label2.Font.Bold)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub 回線監視iniのフォント名が文字のフォントになり_閉じると保存される()
        ' The file holds only the font key, so every other key falls back to the default passed to
        ' GetIni.
        File.WriteAllText(IniPath, "[Data]" & vbLf & "Display_Font_Name=VL Gothic" & vbLf)
        UI.Run(Sub()
                   Dim f = MyProject.Forms.Form2
                   f.Show()
                   Assert.Equal("VL Gothic", f.Label2.Font.Name)
                   ' Deleting the file before Close shows that closing writes the settings out
                   ' again, as the check after UI.Run confirms.
                   File.Delete(IniPath)
                   f.Close()
               End Sub)
        Assert.Contains("Display_Font_Name=VL Gothic", File.ReadAllText(IniPath))
    End Sub

    <Fact>
    Public Sub 最前面表示の選択は次の測定で最前面表示の有無になる()
        File.Delete(IniPath)
        UI.Run(Sub()
                   Dim f = MyProject.Forms.Form2
                   f.Show()
                   ' With no ini file, HWND_TOPMOST_Flg starts at 0, which shows the form topmost.
                   Assert.True(f.TopMost)

                   ' Flag 1 turns topmost off. The chosen item is marked with "◎". WaitFor is
                   ' needed because the change takes effect only at the next measurement.
                   f.最前面表示解除ToolStripMenuItem.PerformClick()
                   Assert.Equal(1, HWND_TOPMOST_Flg)
                   Assert.StartsWith("◎", f.最前面表示解除ToolStripMenuItem.Text)
                   Assert.True(WaitFor(Function() Not f.TopMost, True))

                   ' Flag 2 forces the form topmost again.
                   f.強制的に最前面にするToolStripMenuItem.PerformClick()
                   Assert.Equal(2, HWND_TOPMOST_Flg)
                   Assert.True(WaitFor(Function() f.TopMost, True))

                   ' Choosing flag 0 moves the "◎" mark to this item.
                   f.最前面表示にする2ToolStripMenuItem.PerformClick()
                   Assert.Equal(0, HWND_TOPMOST_Flg)
                   Assert.StartsWith("◎", f.最前面表示にする2ToolStripMenuItem.Text)
                   f.Close()
               End Sub)
    End Sub
End Class
