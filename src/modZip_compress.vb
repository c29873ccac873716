''' <summary>
''' Packs a list of chosen files and folders into one zip file in the output folder, or on the
''' desktop, while keeping a form responsive and showing progress. A one-shot timer tick starts a
''' background worker and then polls it, updating Form2's label from a counter and a file list that
''' the worker fills and that both threads share. The worker expands folders recursively into file
''' paths and finds a common base folder so that entry names are relative. It writes each entry with
''' Shift_JIS names. A worker failure is kept in a shared field and shown by the tick routine, which
''' then plays a finish sound and resets the form and the shared state for the next run.
''' </summary>
Module modZip_compress
    ''' <summary>
    ''' Used once per run: the tick routine disables and disposes it first, so it never fires twice
    ''' for one request.
    ''' </summary>
    Public zip_compress_Timer As Timer
    Public zipping_Flg As Boolean
    ''' <summary>
    ''' The paths to pack; the first one names the zip and sets the starting base folder, so it must
    ''' hold at least one entry.
    ''' </summary>
    Public Yoyaku_Dir_FilePath_List() As String

    ''' <summary>
    ''' Progress counter, advanced by the worker once per list item and read by the polling loop for
    ''' the label.
    ''' </summary>
    Dim Sinko_Flg As Integer = 0
    ''' <summary>
    ''' Collected paths; an empty folder appears with a trailing separator, and a file appears as
    ''' its plain path.
    ''' </summary>
    Private FileAry As ArrayList = Nothing
    ''' <summary>
    ''' The worker's failure, shown by the form in place of the finish message.
    ''' </summary>
    Private zip_Error As Exception = Nothing

    Public desktop_path As String = System.Environment.GetFolderPath(
        System.Environment.SpecialFolder.DesktopDirectory)

    ''' <summary>
    ''' A timer tick that arrives while a run is in progress skips the work and goes straight to the
    ''' reset block at the end.
    ''' </summary>
    Public Sub Do_zip_compress_Timer_Tick_Sub()

        Try
            zip_compress_Timer.Enabled = False
            zip_compress_Timer.Dispose()
            zip_compress_Timer = Nothing

            If zipping_Flg = True Then
                GoTo CatchErr
            End If

            zipping_Flg = True

            Try

                Sinko_Flg = 0
                zip_Error = Nothing

                ' An exception on the worker thread would end the whole process, so it is kept
                ' for the form to show.
                Dim tre1 As New Threading.Thread(
                    Sub()
                        Try
                            zip_compress()
                        Catch ex As Exception
                            zip_Error = ex
                        End Try
                    End Sub)
                tre1.IsBackground = True
                tre1.Start()

                ' Gives the worker time to build FileAry, which the label reads once it exists.
                System.Threading.Thread.Sleep(500)

                Do
                    ' Each 50 ms poll refreshes the progress label and pumps messages until the
                    ' worker thread has ended.
                    System.Threading.Thread.Sleep(50)

                    ' FileAry stays Nothing until the worker assigns it, so the label is updated
                    ' only after that.
                    If FileAry IsNot Nothing Then Form2.Label2.Text = "zip中 " + Sinko_Flg.ToString + "/" + FileAry.Count.ToString
                    System.Windows.Forms.Application.DoEvents()
                Loop Until tre1.IsAlive = False

                If tre1.IsAlive = True Then
                    tre1.Abort()
                End If

                If tre1 IsNot Nothing Then
                    tre1 = Nothing
                End If

                ' On a worker failure the finish label and sound are skipped and control goes
                ' straight to the reset.
                If zip_Error IsNot Nothing Then
                    MessageBox.Show("圧縮エラーです" + System.Environment.NewLine + zip_Error.Message,
                                    "エラーです",
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    GoTo CloseProc
                End If

                Form2.Label2.Text = "圧縮終了 " & FileAry.Count & "個zipしました"

                Dim Zipped_Comm_Path As String = IO.Path.Combine(
                回線監視ini.App_Path, "Zipped.wav")
                If System.IO.File.Exists(Zipped_Comm_Path) = True Then

                    Try
                        Dim sp As New System.Media.SoundPlayer(Zipped_Comm_Path)
                        If sp IsNot Nothing Then
                            sp.Play()
                        End If
                        ' A successful Play skips the fallback sound; if the player throws,
                        ' control falls through to the fallback call.
                        GoTo JumpHere

                    Catch ex As Exception

                    End Try
                End If

                modネットワーク使用中のEXE情報の羅列.Sound_Play_Thread("zip")
JumpHere:
                System.Windows.Forms.Application.DoEvents()

                ' Keeps the finish text visible for 1.5 seconds before the reset below replaces
                ' it.
                System.Threading.Thread.Sleep(1500)

            Catch ex As Exception
            End Try

            GoTo CloseProc

        Catch exZ As Exception
            MessageBox.Show("圧縮エラーです" + System.Environment.NewLine + exZ.Message,
                            "エラーです",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

CatchErr:
CloseProc:

        ' Every way out of the routine ends here, so each run leaves the list, the busy flag and
        ' the form state ready for the next request.
        Yoyaku_Dir_FilePath_List = Nothing

        If FileAry IsNot Nothing Then FileAry.Clear()
        FileAry = Nothing

        zipping_Flg = False
        Form2.Enabled = True

        Form2.ContextMenuStrip1.Enabled = True
        Form2.Label2.Text = "起動中です。"
        Contact_Stop_Flg = 0
        Form2.Timer1.Enabled = True

    End Sub

    Private Function BaseDirName_Get(DirName As String) As String
        Dim sNeme As String = DirName
        Dim sAns As String
        Dim s As String
        Dim sDirNeme As String
        If DirName = "" Then
            Return ":"
        End If
        ' Shrinks DirName one folder at a time until every collected path lies inside it. With
        ' C:\a\b and C:\a\c\y.txt it becomes C:\a, and with C:\a\b and C:\a\bc\y.txt too. Paths on
        ' another drive leave it empty, which returns the marker ":".
        For Each s In FileAry
            Do Until sNeme = "" OrElse s.StartsWith(
                sNeme.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar, StringComparison.Ordinal)
                ' At a drive root GetDirectoryName returns Nothing, which VB's = treats as equal
                ' to "", so the loop stops there.
                sDirNeme = System.IO.Path.GetDirectoryName(sNeme)
                sNeme = sDirNeme
            Loop
        Next

        sAns = sNeme
        If sAns = "" Then
            Return ":"
        Else
            Return sAns
        End If
    End Function

    Private Sub FileAry_Set(File_DirName)
        ' Any path containing the folder above the system folder (when that folder is known), or
        ' above LocalApplicationData, is skipped, as are System Volume Information and $RECYCLE.BIN.
        If Environment.GetFolderPath(Environment.SpecialFolder.System) = "" OrElse File_DirName.IndexOf(IO.Directory.GetParent(Environment.GetFolderPath(
                Environment.SpecialFolder.System)).ToString) < 0 Then
            If File_DirName.IndexOf(IO.Directory.GetParent(Environment.GetFolderPath(
                Environment.SpecialFolder.LocalApplicationData)).ToString) < 0 Then
                ' Paths that are neither an existing folder nor an existing file pass these checks
                ' but are dropped without notice.
                If File_DirName.IndexOf("System Volume Information") < 0 Then
                    If File_DirName.IndexOf("$RECYCLE.BIN") < 0 Then

                        If IO.Directory.Exists(File_DirName) = True Then
                            If IO.Directory.GetDirectories(File_DirName).Count = 0 AndAlso
                        IO.Directory.GetFiles(File_DirName).Count = 0 Then
                                ' An empty folder is stored with a trailing separator, so it becomes
                                ' a folder entry in the zip.
                                FileAry.Add(File_DirName & IO.Path.DirectorySeparatorChar)
                            Else
                                ' Files come before subfolders, so the list is depth-first with
                                ' each folder's own files first.
                                FileAry.AddRange(IO.Directory.GetFiles(File_DirName))
                                For Each s As String In IO.Directory.GetDirectories(File_DirName)
                                    FileAry_Set(s)
                                Next
                            End If
                        ElseIf IO.File.Exists(File_DirName) = True Then
                            FileAry.Add(File_DirName)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub zip_compress()

        ' An empty or missing list makes this index throw; the wrapper in the tick routine stores
        ' that exception as zip_Error.
        Dim Preface As String = FileNeme_Shift_JIS_Check(
            System.IO.Path.GetFileNameWithoutExtension(Yoyaku_Dir_FilePath_List(0)))


        ' A name that the Shift_JIS check reduces to nothing falls back to a fixed default name.
        If Preface = "" Then
            Preface = "新しいzipファイル"
        End If

        Dim zipfileName As String = Preface + ".zip"
        If System.IO.Directory.Exists(zip_Output_Path) = False Then
            zip_Output_Path = desktop_path
        End If

        Dim zipfilePath As String = IO.Path.Combine(zip_Output_Path, zipfileName)

        Dim ik As Integer = 0
        ' Picks the first free name: if a.zip exists it tries a[0].zip, then a[1].zip, and so on.
        Do While System.IO.File.Exists(zipfilePath)
            zipfilePath = IO.Path.Combine(zip_Output_Path, zipfileName.Replace(".zip", "") + "[" + ik.ToString + "].zip")
            ik += 1
        Loop

        Try

            If FileAry IsNot Nothing Then
                FileAry.Clear()
            End If

            FileAry = Nothing
            FileAry = New ArrayList

            For Each s In Yoyaku_Dir_FilePath_List
                FileAry_Set(s)
            Next

        Catch exA As Exception

            ' If collecting files fails, no zip is written and the form shows the error.
            zip_Error = exA
            Exit Sub
        End Try

        Dim BaseDirName As String = BaseDirName_Get(System.IO.Path.GetDirectoryName(Yoyaku_Dir_FilePath_List(0)))
        ' The trailing separator lets the Replace strip it too, leaving relative entry names.
        If BaseDirName.EndsWith(IO.Path.DirectorySeparatorChar) = False Then
            ' With the ":" marker the Replace below removes only colons, so C:\x\y.txt becomes the
            ' entry C\x\y.txt.
            If BaseDirName <> ":" Then
                BaseDirName &= IO.Path.DirectorySeparatorChar
            End If
        End If
        Using zipFile As IO.Stream = System.IO.File.Create(zipfilePath)
            ' Entry names are written in Shift_JIS. The archive owns the stream because leaveOpen
            ' is False.
            Using archive As New System.IO.Compression.ZipArchive(
                zipFile, System.IO.Compression.ZipArchiveMode.Create, False,
                System.Text.Encoding.GetEncoding("shift_jis"))

                Dim entry As System.IO.Compression.ZipArchiveEntry = Nothing
                For Each file As String In FileAry
                    ' A file that fails is skipped, but the counter still advances so progress
                    ' reaches the total. The file is opened before its entry is made, so one that
                    ' cannot be read leaves no empty entry; an empty folder has nothing to read.
                    Try
                        Dim entryName As String = file
                        entryName = entryName.Replace(BaseDirName, "")
                        If entryName.IndexOf("\\") > 0 Then
                            entryName = entryName.Replace("\\", "")
                        End If

                        ' Runs after the base is stripped, so only the relative name is sanitized.
                        entryName = FileNeme_Shift_JIS_Check(entryName)

                        ' A folder entry reads from Stream.Null, which gives a zero-length entry
                        ' whose name ends with a separator.
                        Using reader As IO.Stream = If(file.EndsWith(IO.Path.DirectorySeparatorChar),
                                    IO.Stream.Null, IO.File.OpenRead(file))
                            ' A flag set elsewhere picks the level: 1 means Optimal, and any other
                            ' value means Fastest.
                            If chkOptimal_Checked_Flg = 1 Then
                                entry = archive.CreateEntry(entryName,
                                                            System.IO.Compression.CompressionLevel.Optimal)
                            Else
                                entry = archive.CreateEntry(entryName,
                                                            System.IO.Compression.CompressionLevel.Fastest)
                            End If
                            entry.LastWriteTime =
                                        System.IO.File.GetLastWriteTime(file)

                            Using writer As IO.Stream = entry.Open()
                                reader.CopyTo(writer)
                            End Using
                        End Using

                        entry = Nothing
                    Catch ex As Exception

                    End Try

                    Sinko_Flg += 1
                    ' If the form is gone the worker stops early; leaving the Using blocks still
                    ' closes the archive with the entries written so far.
                    If Form2.IsDisposed = True Then
                        Exit Sub
                    End If
                Next
            End Using
        End Using
    End Sub

    Private Function FileNeme_Shift_JIS_Check(Motono_FileName) As String
        ' Encoding to code page 932 and decoding back replaces characters that Shift_JIS cannot
        ' hold with the encoder's fallback characters.
        Dim shiftjis As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
        Dim bytes As Byte() = shiftjis.GetBytes(Motono_FileName)
        'テキスト変数をShift_JISに変換します
        Motono_FileName = shiftjis.GetString(bytes)

        Dim InvalidChars() As Char = IO.Path.GetInvalidFileNameChars()
        For Each c As Char In InvalidChars
            ' Backslash and slash are kept so folder levels in entry names survive. Every other
            ' invalid file name character, including ":" and "?", becomes "_".
            If c = "\"c OrElse c = "/"c Then
                Continue For
            End If

            If Motono_FileName.IndexOf(c) >= 0 Then
                Motono_FileName = Motono_FileName.Replace(c, "_")
            End If
        Next

        FileNeme_Shift_JIS_Check = Motono_FileName



    End Function

End Module
