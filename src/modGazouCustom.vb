' Builds up to five custom pictures, one per slot of Custom_Gazou_Path, and shows them, or a
' built-in fallback, in Form2.PictureBox6. Custom_Gazou_Set reads each stored path, shrinks the
' picture to fit 244x254 and pastes it onto the CustomBackGround resource, keeping the result in
' Custom_Gazou. Custom_Gazou_Image_Control then picks a slot by a 1-based number.
' Jump_To_Custum_Image closes frmSetting and, through a one-shot timer, opens frmIMGCustom
' modally, after which the display mode is reapplied and Form2.Timer1 restarted.
Option Explicit On
Option Infer On
Imports System.Drawing.Drawing2D
Module modGazouCustom
    Public Const Gazou_Max_Width As Integer = 244
    Public Const Gazou_Max_Height As Integer = 254
    Public Custom_Gazou_Path(4) As String
    Public Custom_Gazou(4) As Image
    Public Bar_Haikei_Color As Color
    Public Bar_Mozi_Color As Color
    Public jump_timer As Timer = Nothing
    Public jump_Custum_Image_Flg As Boolean = False

    Public Sub Custom_Gazou_Set()

        ' Each of the five slots is handled on its own, so a failure in one slot clears only that
        ' slot.
        For index As Integer = 0 To Custom_Gazou_Path.Length - 1
            If Custom_Gazou_Path(index) <> "" Then
                Dim tmpImg02 As Image = Nothing, img As Image = Nothing
                Try
                    ' A missing file is handled like a load failure: control goes to the skip
                    ' label, which empties both the slot and its path.
                    If System.IO.File.Exists(Custom_Gazou_Path(index)) = False Then GoTo Custom_Gazou_Set_skip

                    tmpImg02 = Image.FromFile(Custom_Gazou_Path(index))

                    Dim width, height As Integer

                    ' Keeps the aspect ratio. A 488x300 picture becomes 244x150, and a 300x600
                    ' picture becomes 127x254. The short side is at least 1 px.
                    If tmpImg02.Width >= tmpImg02.Height Then
                        ' Wide and square pictures fill the full 244 px width, so 300x300 becomes
                        ' 244x244.
                        width = Gazou_Max_Width
                        height = Math.Max(1, (width * tmpImg02.Height) \ tmpImg02.Width)

                    Else
                        height = Gazou_Max_Height
                        width = Math.Max(1, (height * tmpImg02.Width) \ tmpImg02.Height)
                    End If

                    ' The scaled copy is drawn into this separate bitmap first, then pasted onto
                    ' the background below.
                    img = New Bitmap(width, height)

                    Using g As Graphics = Graphics.FromImage(img)
                        g.SmoothingMode = SmoothingMode.HighQuality
                        g.PixelOffsetMode = PixelOffsetMode.HighQuality
                        g.InterpolationMode = InterpolationMode.HighQualityBicubic
                        ''縮小して描画する
                        g.DrawImage(tmpImg02, 0, 0, img.Width, img.Height)

                        If g IsNot Nothing Then
                            g.Dispose()
                        End If
                    End Using
                    Using tmpImg As Image = My.Resources.CustomBackGround
                        Using g As Graphics = Graphics.FromImage(tmpImg)

                            ' The picture is centred horizontally and rests on the bottom edge:
                            ' 244x150 lands at x=0, y=104, and 127x254 at x=58, y=0.
                            Dim x As Integer = (Gazou_Max_Width - width) \ 2
                            Dim y As Integer = (Gazou_Max_Height - height)


                            g.DrawImage(img, x, y, img.Width, img.Height)

                            ' A clone is stored because tmpImg is disposed when its Using block
                            ' ends. The slot's earlier picture is released first.
                            If Custom_Gazou(index) IsNot Nothing Then Custom_Gazou(index).Dispose()
                            Custom_Gazou(index) = CType(tmpImg.Clone, Image)
                            tmpImg.Dispose()
                            g.Dispose()
                        End Using
                    End Using
                    tmpImg02.Dispose()
                    img.Dispose()
                Catch ex As Exception
                    ' Releases the file and the scaled picture, which the lines above did not reach.
                    If tmpImg02 IsNot Nothing Then tmpImg02.Dispose()
                    If img IsNot Nothing Then img.Dispose()
                    GoTo Custom_Gazou_Set_skip
                End Try
            Else
' Reached for an empty path, a missing file or a failed load. The path is erased, so the slot
' stays empty on later calls until a new path is stored.
Custom_Gazou_Set_skip:
                If Custom_Gazou(index) IsNot Nothing Then Custom_Gazou(index).Dispose()
                Custom_Gazou(index) = Nothing
                Custom_Gazou_Path(index) = ""
            End If
        Next

    End Sub

    ''' <summary>
    ''' Maps Show_Flg 1 to 5 onto slots 0 to 4 and shows that slot's custom picture, or a built-in
    ''' image when the slot is empty. Any other value leaves PictureBox6 unchanged.
    ''' </summary>
    Public Sub Custom_Gazou_Image_Control(ByVal Show_Flg As Integer)

        Select Case Show_Flg
            Case 1
                If Custom_Gazou(0) Is Nothing Then
                    Form2.PictureBox6.Image = My.Resources.画像_04_300x312
                Else
                    Form2.PictureBox6.Image = Custom_Gazou(0)
                End If
            Case 2
                If Custom_Gazou(1) Is Nothing Then
                    Form2.PictureBox6.Image = My.Resources.画像_03_300x312
                Else
                    Form2.PictureBox6.Image = Custom_Gazou(1)
                End If

            Case 3
                If Custom_Gazou(2) Is Nothing Then
                    Form2.PictureBox6.Image = My.Resources.画像_02_300x312
                Else
                    Form2.PictureBox6.Image = Custom_Gazou(2)
                End If

            Case 4
                If Custom_Gazou(3) Is Nothing Then
                    Form2.PictureBox6.Image = My.Resources.元画像_2_300x312
                Else
                    Form2.PictureBox6.Image = Custom_Gazou(3)
                End If

            Case 5
                If Custom_Gazou(4) Is Nothing Then
                    Form2.PictureBox6.Image = My.Resources.画像_01_300x312
                Else
                    Form2.PictureBox6.Image = Custom_Gazou(4)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Opening frmIMGCustom is deferred to a 10 ms timer, so it runs from the message loop after
    ''' this call has returned rather than inside it.
    ''' </summary>
    Public Sub Jump_To_Custum_Image()

        jump_Custum_Image_Flg = True
        frmSetting.Close()
        jump_timer = New Timer
        AddHandler jump_timer.Tick, New EventHandler(AddressOf Jump_To_Custum_Image_Tick)
        jump_timer.Interval = 10
        jump_timer.Enabled = True

        Exit Sub

    End Sub

    ''' <summary>
    ''' Runs once: the timer is stopped, disposed and cleared before anything else, so no second
    ''' tick reaches the dialog code.
    ''' </summary>
    Public Sub Jump_To_Custum_Image_Tick()

        jump_timer.Enabled = False
        jump_timer.Dispose()
        jump_timer = Nothing

        jump_Custum_Image_Flg = False

        回線監視ini.Display_ImgMode_Flg = 3
        ' After the modal dialog closes, Form2 is enabled and the display mode is applied again
        ' before Form2.Timer1 resumes.
        frmIMGCustom.ShowDialog()
        frmIMGCustom.Dispose()
        Form2.Enabled = True

        CPU使用率監視.画像表示モード設定_Sub()
        Form2.Timer1.Enabled = True


        Exit Sub

    End Sub


End Module
