''' <summary>
''' Stores and restores the program's settings in an ini file beside the application, through the
''' Windows profile-string API wrapped by PutIni and GetIni. INI_Save_Load either writes the
''' module's public setting fields into the Data, Add1 and Log_Data sections, or reads them back
''' with a default for each key. When the file is missing or any read fails, it assigns fixed
''' defaults and jumps into the save path so the file is rewritten at once. App_Path must be set
''' before INI_Save_Load runs, because the file path is built from it. Two small helpers open a help
''' file next to the executable and fit an integer into a control's Minimum..Maximum range.
''' </summary>
Module 回線監視ini
    ''' <summary>
    ''' Auto lets the runtime choose how strings are marshaled, which is Unicode on current Windows.
    ''' The Boolean result tells whether the write succeeded.
    ''' </summary>
    Public Declare Auto Function WritePrivateProfileString Lib "kernel32.dll" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Boolean
    ''' <summary>
    ''' The API fills the passed String buffer in place, up to nSize characters, and ends the text
    ''' with a null character.
    ''' </summary>
    Public Declare Auto Function GetPrivateProfileString Lib "kernel32.dll" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' This is 5 × 1024 = 5120 characters. It caps the section, key, default and path lengths, and
    ''' it is the base size of the read buffer.
    ''' </summary>
    Private max_ini_length As Integer = 5 * 1024

    '.iniファイルに書き込み
    Public Sub PutIni(ByVal ApName As String, ByVal KeyName As String, ByVal Param As String, ByVal Filename As String)

        ' When the target folder does not exist, the write is skipped silently and the caller is
        ' not told.
        If System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(Filename)) = False Then Exit Sub

        ' A section name, key name or path longer than 5120 characters also skips the write
        ' without notice.
        If ApName.Length > max_ini_length Then Exit Sub
        If KeyName.Length > max_ini_length Then Exit Sub
        If Filename.Length > max_ini_length Then Exit Sub

        WritePrivateProfileString(ApName, KeyName, Param, Filename)
    End Sub
    '.iniファイルから値を取得
    Public Function GetIni(ByVal ApName As String, ByVal KeyName As String, ByVal Defaults As String, ByVal Filename As String) As String

        Try
            ' Each guard returns the caller's default instead of reading.
            If System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(Filename)) = False Then Return Defaults

            If ApName.Length > max_ini_length Then Return Defaults
            If KeyName.Length > max_ini_length Then Return Defaults
            If Defaults.Length > max_ini_length Then Return Defaults
            If Filename.Length > max_ini_length Then Return Defaults

            Dim RS As New Random
            ' The buffer is 5120 to 5169 spaces long. Its own length is passed as nSize, so the
            ' API never writes past it.
            Dim s As String = "".PadRight(max_ini_length + RS.Next(50))
            RS = Nothing

            ' The count the API returns is ignored. The value is recovered instead by finding the
            ' null character that ends the copied text.
            GetPrivateProfileString(ApName, KeyName, Defaults, s, s.Length, Filename)

            ' The test is "> 0", so an empty stored value, with its null at index 0, falls through
            ' and returns Defaults rather than "". Example: Key= in the file makes GetIni return
            ' the default.
            If s.IndexOf(Convert.ToChar(0)) > 0 Then
                Return s.Substring(0, s.IndexOf(Convert.ToChar(0)))
            End If
        Catch ex As Exception

        End Try
        ' This line is reached on any failed guard, on any exception and on an empty result.
        Return Defaults

    End Function

    '********************************************************************************************
    '設定項目  グループ単位
    '********************************************************************************************
    Public Soft_Continuation_Flg As Byte = 0 'ソフト継続
    Public from_Command_Prompt_Run_Flg As Byte = 0 'コマンドプロンプトからの起動
    Public Goukei_Speed_Flg As Byte = 0

    Public chkOptimal_Checked_Flg As Byte = 0

    ''' <summary>
    ''' Before any load, this is the desktop folder. A load resets it to that folder if the stored
    ''' folder no longer exists.
    ''' </summary>
    Public zip_Output_Path As String = desktop_path

    Public App_Path As String  'アプリケーション自体のパス(場所)

    Public Prog_Left As Integer   '起動X座標（位置）
    Public Prog_Top As Integer   '起動Y座標（位置）
    Public HWND_TOPMOST_Flg As Byte   '最前面位置
    Public Display_Size_Flg As Byte   '表示サイズ
    Public Display_Mode_Flg As Byte   '文字表示モード
    Public Display_ImgMode_Flg As Byte   '画像表示モード
    Public Display_Font_Name As String  'フォント名

    ''' <summary>
    ''' The leading backslash lets the name be appended directly to a folder with no trailing
    ''' separator. For example, "C:\App" becomes "C:\App\回線監視.ini".
    ''' </summary>
    Public Const ini_FileName2 = "\回線監視.ini"
    Public ini_FileName As String

    Public pc_shutdown_Flg As Byte

    Public MinimumSpeed As Integer
    Public WaitSeconds As Integer
    Public chkAlertSound_Flg As Byte
    Public cmbPowerControl_Flg As Byte  '電源の操作
    Public File_Open_Flg As Byte
    Public Open_FileName As String
    Public Open_CommandLine As String
    Public After_Open_WaitSeconds As Integer
    '********************************************************************************************
    Public Sub INI_Save_Load(Save_Flg As Boolean) '回線監視.ini 読込・書込

        ' The path is rebuilt from App_Path on every call, so changing App_Path changes which file
        ' is used.
        ini_FileName = App_Path & ini_FileName2
        If Save_Flg Then
            ' When Display_Size_Flg is 3, the form's position is not captured, so the previously
            ' held Prog_Left and Prog_Top are written.
            If Display_Size_Flg <> 3 Then
                Prog_Left = Form2.Left
                Prog_Top = Form2.Top
            End If
' The load path also jumps to this label after assigning defaults, and that skips the capture of
' Form2's position above.
Save_Start:
            PutIni("Data", "Prog_Left", Prog_Left.ToString, ini_FileName)
            PutIni("Data", "Prog_Top", Prog_Top.ToString, ini_FileName)

            PutIni("Data", "HWND_TOPMOST_Flg", HWND_TOPMOST_Flg.ToString, ini_FileName)
            PutIni("Data", "Display_Size_Flg", Display_Size_Flg.ToString, ini_FileName)

            PutIni("Data", "Display_Mode_Flg", Display_Mode_Flg.ToString, ini_FileName)
            PutIni("Data", "Display_ImgMode_Flg", Display_ImgMode_Flg.ToString, ini_FileName)

            PutIni("Data", "Display_Font_Name", Display_Font_Name, ini_FileName)

            Dim I As Integer
            ' Each element gets its own key with the index appended: Custom_Gazou_Path0,
            ' Custom_Gazou_Path1, and so on.
            For I = 0 To Custom_Gazou_Path.Length - 1
                PutIni("Data", "Custom_Gazou_Path" & I.ToString, Custom_Gazou_Path(I), ini_FileName)
            Next
            ' Colors are stored as the signed 32-bit ARGB integer.
            PutIni("Data", "Bar_Haikei_Color", Bar_Haikei_Color.ToArgb.ToString, ini_FileName)
            PutIni("Data", "Bar_Mozi_Color", Bar_Mozi_Color.ToArgb.ToString, ini_FileName)

            PutIni("Data", "chkOptimal_Checked_Flg", chkOptimal_Checked_Flg.ToString, ini_FileName)

            PutIni("Data", "zip_Output_Path", zip_Output_Path, ini_FileName)

            PutIni("Add1", "pc_shutdown_Flg", pc_shutdown_Flg.ToString, ini_FileName)

            PutIni("Add1", "MinimumSpeed", MinimumSpeed.ToString, ini_FileName)
            PutIni("Add1", "WaitSeconds", WaitSeconds.ToString, ini_FileName)
            PutIni("Add1", "chkAlertSound_Flg", chkAlertSound_Flg.ToString, ini_FileName)
            PutIni("Add1", "cmbPowerControl_Flg", cmbPowerControl_Flg.ToString, ini_FileName)
            PutIni("Add1", "File_Open_Flg", File_Open_Flg.ToString, ini_FileName)
            PutIni("Add1", "Open_FileName", Open_FileName, ini_FileName)
            PutIni("Add1", "Open_CommandLine", Open_CommandLine, ini_FileName)
            PutIni("Add1", "After_Open_WaitSeconds", After_Open_WaitSeconds.ToString, ini_FileName)

            PutIni("Add1", "Soft_Continuation_Flg", Soft_Continuation_Flg.ToString, ini_FileName)
            PutIni("Add1", "MAXAfter_OS_Fukki_COUNT", MAXAfter_OS_Fukki_COUNT.ToString, ini_FileName)
            PutIni("Add1", "from_Command_Prompt_Run_Flg", from_Command_Prompt_Run_Flg.ToString, ini_FileName)

            PutIni("Add1", "Goukei_Speed_Flg", Goukei_Speed_Flg.ToString, ini_FileName)

            PutIni("Log_Data", "Process_Check_polling_span", Process_Check_polling_span.ToString, ini_FileName)
            PutIni("Log_Data", "Log_GetMode_Flg", Log_GetMode_Flg.ToString, ini_FileName)
            PutIni("Log_Data", "lonText_WriteMode_Flg", lonText_WriteMode_Flg.ToString, ini_FileName)
            PutIni("Log_Data", "chkAutoNetLog_Flg", chkAutoNetLog_Flg.ToString, ini_FileName)
            PutIni("Log_Data", "Always_Network_Using_Process_Check_Flg", Always_Network_Using_Process_Check_Flg.ToString, ini_FileName)
            PutIni("Log_Data", "chkNewNetConnection_Flg", chkNewNetConnection_Flg.ToString, ini_FileName)

            PutIni("Log_Data", "bf_logText_FilePath", bf_logText_FilePath, ini_FileName)
            PutIni("Log_Data", "NewNetConnection_Display_Time", NewNetConnection_Display_Time.ToString, ini_FileName)
        Else
            ' Only a missing file goes straight to the defaults. An existing file is read key by
            ' key.
            If System.IO.File.Exists(ini_FileName) Then
            Else
                GoTo Initialize_Value_UnDefined
            End If

            Try
                ' GetIni returns text, which is converted implicitly to Integer or Byte here. Text
                ' that is not numeric, or out of range (for example "300" into a Byte field),
                ' throws and sends the whole load to the defaults.
                Prog_Left = GetIni("Data", "Prog_Left", 0.ToString, ini_FileName)
                Prog_Top = GetIni("Data", "Prog_Top", 0.ToString, ini_FileName)

                HWND_TOPMOST_Flg = GetIni("Data", "HWND_TOPMOST_Flg", 0.ToString, ini_FileName)
                Display_Size_Flg = GetIni("Data", "Display_Size_Flg", 0.ToString, ini_FileName)

                Display_Mode_Flg = GetIni("Data", "Display_Mode_Flg", 0.ToString, ini_FileName)
                Display_ImgMode_Flg = GetIni("Data", "Display_ImgMode_Flg", 0.ToString, ini_FileName)

                Display_Font_Name = GetIni("Data", "Display_Font_Name", Form2.Label2.Font.FontFamily.Name, ini_FileName)

                Dim I As Integer
                For I = 0 To Custom_Gazou_Path.Length - 1
                    Custom_Gazou_Path(I) = GetIni("Data", "Custom_Gazou_Path" & I.ToString, "", ini_FileName)
                Next

                ' An opaque color has alpha 255, so its ARGB value is negative. Any value of zero
                ' or above has alpha below 128 and is replaced. For example, a stored 0 becomes
                ' Honeydew.
                Bar_Haikei_Color = Color.FromArgb(GetIni("Data", "Bar_Haikei_Color", Color.Honeydew.ToArgb.ToString, ini_FileName))
                If Bar_Haikei_Color.ToArgb >= 0 Then Bar_Haikei_Color = Color.Honeydew
                Bar_Mozi_Color = Color.FromArgb(GetIni("Data", "Bar_Mozi_Color", Color.RoyalBlue.ToArgb.ToString, ini_FileName))
                If Bar_Mozi_Color.ToArgb >= 0 Then Bar_Mozi_Color = Color.RoyalBlue

                chkOptimal_Checked_Flg = GetIni("Data", "chkOptimal_Checked_Flg", 0.ToString, ini_FileName)

                zip_Output_Path = GetIni("Data", "zip_Output_Path", desktop_path, ini_FileName)
                ' The saved folder is used only if it still exists.
                If System.IO.Directory.Exists(zip_Output_Path) = False Then zip_Output_Path = desktop_path

                pc_shutdown_Flg = GetIni("Add1", "pc_shutdown_Flg", 0.ToString, ini_FileName)

                MinimumSpeed = GetIni("Add1", "MinimumSpeed", 3.ToString, ini_FileName)
                WaitSeconds = GetIni("Add1", "WaitSeconds", 120.ToString, ini_FileName)
                chkAlertSound_Flg = GetIni("Add1", "chkAlertSound_Flg", 1.ToString, ini_FileName)
                cmbPowerControl_Flg = GetIni("Add1", "cmbPowerControl_Flg", 0.ToString, ini_FileName)
                File_Open_Flg = GetIni("Add1", "File_Open_Flg", 0.ToString, ini_FileName)
                Open_FileName = GetIni("Add1", "Open_FileName", "", ini_FileName)
                Open_CommandLine = GetIni("Add1", "Open_CommandLine", "", ini_FileName)
                After_Open_WaitSeconds = GetIni("Add1", "After_Open_WaitSeconds", 60.ToString, ini_FileName)

                Soft_Continuation_Flg = GetIni("Add1", "Soft_Continuation_Flg", 0.ToString, ini_FileName)
                MAXAfter_OS_Fukki_COUNT = GetIni("Add1", "MAXAfter_OS_Fukki_COUNT", 300.ToString, ini_FileName)
                from_Command_Prompt_Run_Flg = GetIni("Add1", "from_Command_Prompt_Run_Flg", 0.ToString, ini_FileName)

                Goukei_Speed_Flg = GetIni("Add1", "Goukei_Speed_Flg", 0.ToString, ini_FileName)

                Process_Check_polling_span = GetIni("Log_Data", "Process_Check_polling_span", 100.ToString, ini_FileName)
                Log_GetMode_Flg = GetIni("Log_Data", "Log_GetMode_Flg", 0.ToString, ini_FileName)
                lonText_WriteMode_Flg = GetIni("Log_Data", "lonText_WriteMode_Flg", 0.ToString, ini_FileName)
                chkAutoNetLog_Flg = GetIni("Log_Data", "chkAutoNetLog_Flg", 1.ToString, ini_FileName)
                Always_Network_Using_Process_Check_Flg = GetIni("Log_Data", "Always_Network_Using_Process_Check_Flg", 0.ToString, ini_FileName)
                chkNewNetConnection_Flg = GetIni("Log_Data", "chkNewNetConnection_Flg", 0.ToString, ini_FileName)

                bf_logText_FilePath = GetIni("Log_Data", "bf_logText_FilePath", "", ini_FileName)
                NewNetConnection_Display_Time = GetIni("Log_Data", "NewNetConnection_Display_Time", 2000.ToString, ini_FileName)

            Catch ex As Exception

                ' A failure partway through discards the values already read, because every field
                ' is reset below.
                GoTo Initialize_Value_UnDefined
            End Try

            ' This keeps a successful load from running into the default block.
            Exit Sub
Initialize_Value_UnDefined:
            Prog_Left = 100
            Prog_Top = 100

            HWND_TOPMOST_Flg = 0
            Display_Size_Flg = 0

            Display_Mode_Flg = 0
            Display_ImgMode_Flg = 0

            ' The default font is whatever Form2.Label2 currently uses, so Form2 must be available
            ' here.
            Display_Font_Name = Form2.Label2.Font.FontFamily.Name

            Dim J As Integer
            For J = 0 To Custom_Gazou_Path.Length - 1
                Custom_Gazou_Path(J) = ""
            Next

            ' These fixed colors apply only on the reset path. A missing key in an existing file
            ' gets Honeydew and RoyalBlue instead.
            Bar_Haikei_Color = Color.FromArgb(255, 128, 128)
            Bar_Mozi_Color = Color.FromArgb(128, 64, 0)

            chkOptimal_Checked_Flg = 0

            zip_Output_Path = desktop_path

            pc_shutdown_Flg = 0

            MinimumSpeed = 3
            WaitSeconds = 120
            chkAlertSound_Flg = 1
            cmbPowerControl_Flg = 0
            File_Open_Flg = 0
            Open_FileName = ""
            Open_CommandLine = ""
            After_Open_WaitSeconds = 60

            Soft_Continuation_Flg = 0
            from_Command_Prompt_Run_Flg = 0

            Goukei_Speed_Flg = 0

            Process_Check_polling_span = 100
            Log_GetMode_Flg = 0
            lonText_WriteMode_Flg = 0
            chkAutoNetLog_Flg = 1
            Always_Network_Using_Process_Check_Flg = 0
            chkNewNetConnection_Flg = 0

            bf_logText_FilePath = ""
            ' The defaults are written immediately, so the file on disk matches the reset values
            ' and exists on the next start.
            GoTo Save_Start
        End If
    End Sub
    ''' <summary>
    ''' The help file is found relative to the folder of the running assembly, not App_Path. An
    ''' existing file is handed to Process.Start; a missing one produces a warning dialog.
    ''' </summary>
    Public Sub Help_File_txt_Open(Help_FilePath As String)
        Dim cFileName = IO.Path.GetDirectoryName _
            (System.Reflection.Assembly.GetExecutingAssembly.Location) & "\" & Help_FilePath
        If IO.File.Exists(cFileName) Then
            System.Diagnostics.Process.Start(cFileName)
        Else
            MessageBox.Show("残念ながら、" & Help_FilePath & "ファイルが、見つかりません。", Help_FilePath & "の喪失", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Renge_Object is late-bound, so it must expose Minimum, Maximum and Value, as a NumericUpDown
    ''' does. For example, with Minimum 1, Maximum 60 and CheckValue 120, CheckValue becomes
    ''' Defalt_Value and that value is pushed into the control.
    ''' </summary>
    Public Sub Value_Overflow_Range_Check_Set(ByRef CheckValue As Integer, Renge_Object As Object, Defalt_Value As Integer)
        Try

            ' When Nothing is passed, CheckValue is left unchanged and nothing is set.
            If Not Renge_Object Is Nothing Then
                If CheckValue < Renge_Object.Minimum OrElse CheckValue > Renge_Object.Maximum Then
                    CheckValue = Defalt_Value
                End If
                Renge_Object.Value = CheckValue
            End If
        Catch ex As Exception
            ' A member that is missing, or a Value assignment the control rejects, also resets
            ' CheckValue to the default.
            CheckValue = Defalt_Value
        End Try
    End Sub


End Module
