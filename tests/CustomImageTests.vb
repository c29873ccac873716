Imports System.Drawing
Imports ネット回線速度監視ガジェット.My

''' <summary>表示画像のカスタム設定</summary>
Public Class CustomImageTests

    ''' <summary>
    ''' Writes a w by h PNG filled with one color into dir and returns its path.
    ''' </summary>
    Private Shared Function 単色画像(dir As String, name As String, w As Integer, h As Integer, c As Color) As String
        Dim p = Path.Combine(dir, name)
        Using bmp As New Bitmap(w, h)
            Using g = Graphics.FromImage(bmp)
                g.Clear(c)
            End Using
            bmp.Save(p, Imaging.ImageFormat.Png)
        End Using
        Return p
    End Function

    ''' <summary>
    ''' A tolerance of under 16 per channel allows for the color blending that resizing causes.
    ''' </summary>
    Private Shared Function 近い色(a As Color, b As Color) As Boolean
        Return Math.Abs(CInt(a.R) - b.R) < 16 AndAlso Math.Abs(CInt(a.G) - b.G) < 16 AndAlso Math.Abs(CInt(a.B) - b.B) < 16
    End Function

    <Fact>
    Public Sub 横長と縦長の画像は縦横比を保って背景の下端中央に縮小され_無いファイルの枠は消える()
        Dim dir = NewTempDir()
        Custom_Gazou_Path(0) = 単色画像(dir, "wide.png", 488, 300, Color.Red)
        Custom_Gazou_Path(1) = 単色画像(dir, "tall.png", 300, 600, Color.Blue)
        ' A path to a file that does not exist. Custom_Gazou_Set leaves that frame's image as
        ' Nothing and clears its path.
        Custom_Gazou_Path(2) = Path.Combine(dir, "無い.png")
        Custom_Gazou_Path(3) = ""
        Custom_Gazou_Path(4) = ""

        Custom_Gazou_Set()

        ' 488x300 は 244x150 になり、(0,104) に置かれる。
        Dim wide = CType(Custom_Gazou(0), Bitmap)
        ' The result is the full background size of 244x254, not the scaled picture's size.
        Assert.Equal(New Size(244, 254), wide.Size)
        ' Row 110 lies inside the picture's rows 104 to 253, and row 95 lies above it, in the
        ' background.
        Assert.True(近い色(wide.GetPixel(122, 110), Color.Red))
        Assert.False(近い色(wide.GetPixel(122, 95), Color.Red))
        ' 300x600 は 127x254 になり、(58,0) に置かれる。
        Dim tall = CType(Custom_Gazou(1), Bitmap)
        ' Columns 60 and 183 lie inside the picture's columns 58 to 184. Columns 55 and 187 lie
        ' outside it.
        Assert.True(近い色(tall.GetPixel(60, 5), Color.Blue))
        Assert.True(近い色(tall.GetPixel(183, 5), Color.Blue))
        Assert.False(近い色(tall.GetPixel(55, 5), Color.Blue))
        Assert.False(近い色(tall.GetPixel(187, 5), Color.Blue))
        Assert.Null(Custom_Gazou(2))
        Assert.Equal("", Custom_Gazou_Path(2))
    End Sub

    <Fact>
    Public Sub カスタム表示では状態の枠の画像を_空の枠は元の画像を表示する()
        Dim dir = NewTempDir()
        UI.Run(Sub()
                   Custom_Gazou_Path(0) = 単色画像(dir, "受信中.png", 100, 100, Color.Green)
                   For i = 1 To 4
                       Custom_Gazou_Path(i) = ""
                   Next
                   Custom_Gazou_Set()
                   ' Display_ImgMode_Flg 3 is the custom image display this test checks.
                   Display_ImgMode_Flg = 3
                   Dim f = MyProject.Forms.Form2

                   ' State 1 uses frame 0, so the very same Image object must be shown.
                   Image_Control(1)
                   Assert.Same(Custom_Gazou(0), f.PictureBox6.Image)

                   ' Frame 1 is empty, so state 2 shows a different image at the original 300x312
                   ' size, and bf_Image_Flg records state 2.
                   Image_Control(2)
                   Assert.NotNull(f.PictureBox6.Image)
                   Assert.NotSame(Custom_Gazou(0), f.PictureBox6.Image)
                   Assert.Equal(New Size(300, 312), f.PictureBox6.Image.Size)
                   Assert.Equal(2, bf_Image_Flg)
                   f.Close()
               End Sub)
        ' The mode is reset after UI.Run so later tests start in mode 0.
        Display_ImgMode_Flg = 0
    End Sub

    <Fact>
    Public Sub 表示中の状態の枠をクリアしてOKすると_元の画像の表示で続く()
        Dim dir = NewTempDir()
        ' Starts without a saved ini file, so the settings begin at their defaults.
        File.Delete(IniPath)
        UI.Run(Sub()
                   Dim f = MyProject.Forms.Form2
                   f.Show()
                   Custom_Gazou_Path(1) = 単色画像(dir, "下限未満.png", 100, 100, Color.Blue)
                   ' The timer does the clicks after the dialog has opened, because the menu click
                   ' below does not return until the dialog closes.
                   Dim t As New Windows.Forms.Timer With {.Interval = 100}
                   AddHandler t.Tick, Sub()
                                          ' The timer is stopped first so the handler runs only
                                          ' once.
                                          t.Stop()
                                          MyProject.Forms.frmIMGCustom.btnGazouClear1.PerformClick()
                                          MyProject.Forms.frmIMGCustom.btnOK.PerformClick()
                                      End Sub
                   t.Start()
                   ' 開く前に表示中の状態2の枠の画像を出しておく。
                   Custom_Gazou_Set()
                   Display_ImgMode_Flg = 3
                   Image_Control(2)
                   f.カスタム設定ToolStripMenuItem.PerformClick()

                   ' After OK, the cleared frame has no image, and state 2 has gone back to the
                   ' original 300x312 image.
                   Assert.Null(Custom_Gazou(1))
                   Assert.Equal(New Size(300, 312), f.PictureBox6.Image.Size)
                   f.PictureBox6.Refresh()
                   f.Close()
               End Sub)
        Display_ImgMode_Flg = 0
    End Sub
End Class
