''' <summary>
''' 表示画像の独自カスタム設定画面
''' 枠0～4は、ガジェットの状態1～5の画像。（空欄の枠は、元の画像を表示する）
''' </summary>
Public Class frmIMGCustom

    ''' <summary>
    ''' Load fills this in frame order, so textbox i always pairs with Custom_Gazou_Path(i). The
    ''' loops assume that array has at most five elements.
    ''' </summary>
    Private txtGazouPath() As TextBox
    ''' <summary>
    ''' Working copy of the color that btnColor_Click edits. btnOK_Click is the only place that
    ''' copies it back.
    ''' </summary>
    Private Haikei_Color As Color
    Private Mozi_Color As Color

    Private Sub frmIMGCustom_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = Application.ProductName & " 表示画像のカスタム設定"
        txtGazouPath = {txtGazouPath0, txtGazouPath1, txtGazouPath2, txtGazouPath3, txtGazouPath4}
        For i As Integer = 0 To Custom_Gazou_Path.Length - 1
            txtGazouPath(i).Text = Custom_Gazou_Path(i)
        Next
        '色は、OKを押すまで設定に戻さない。
        Haikei_Color = Bar_Haikei_Color
        Mozi_Color = Bar_Mozi_Color
        ' Each color button shows its color as its own background, and btnColor_Click repaints it
        ' after each pick.
        btnHaikeiColor.BackColor = Haikei_Color
        btnMoziColor.BackColor = Mozi_Color
    End Sub

    Private Sub btnGazouOpen_Click(sender As Object, e As EventArgs) Handles btnGazouOpen0.Click, btnGazouOpen1.Click, btnGazouOpen2.Click, btnGazouOpen3.Click, btnGazouOpen4.Click
        '押されたボタンの番号の枠に、選択された画像ファイルのパスを入れる。
        Dim index As Integer = CInt(CType(sender, Button).Name.Substring("btnGazouOpen".Length))
        ' Cancel leaves the current path as it is.
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            txtGazouPath(index).Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub btnGazouClear_Click(sender As Object, e As EventArgs) Handles btnGazouClear0.Click, btnGazouClear1.Click, btnGazouClear2.Click, btnGazouClear3.Click, btnGazouClear4.Click
        Dim index As Integer = CInt(CType(sender, Button).Name.Substring("btnGazouClear".Length))
        ' Only the textbox is emptied. Custom_Gazou_Path is not changed until OK.
        txtGazouPath(index).Text = ""
    End Sub

    Private Sub btnColor_Click(sender As Object, e As EventArgs) Handles btnHaikeiColor.Click, btnMoziColor.Click
        ' The dialog opens on the working color of whichever button was clicked.
        ColorDialog1.Color = If(sender.Equals(btnHaikeiColor), Haikei_Color, Mozi_Color)
        If ColorDialog1.ShowDialog(Me) = DialogResult.OK Then
            If sender.Equals(btnHaikeiColor) Then
                Haikei_Color = ColorDialog1.Color
            Else
                Mozi_Color = ColorDialog1.Color
            End If
            CType(sender, Button).BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The paths must be copied back before Custom_Gazou_Set, which builds the images from
        ' Custom_Gazou_Path.
        For i As Integer = 0 To Custom_Gazou_Path.Length - 1
            Custom_Gazou_Path(i) = txtGazouPath(i).Text
        Next
        Bar_Haikei_Color = Haikei_Color
        Bar_Mozi_Color = Mozi_Color
        '画像を作り直す。（画像として読めないファイルの枠は、パスが消える）
        Custom_Gazou_Set()
        ' This runs after the images are rebuilt, so the display picks up the new images and
        ' colors.
        CPU使用率監視.画像表示モード設定_Sub()
        ' DialogResult is set before Close so the code that opened the dialog sees OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
