Imports System.IO.Compression
Imports System.Runtime.InteropServices

''' <summary>ドロップしたファイルのzip圧縮</summary>
Public Class ZipTests

    <Fact>
    Public Sub ドロップしたフォルダは相対名のzipになり_二度目は番号付きの名前になる()
        ' The input includes an empty folder and a nested file, so both kinds of entry are
        ' checked.
        Dim dir = NewTempDir()
        Dim folder = Path.Combine(dir, "in", "資料")
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        Directory.CreateDirectory(Path.Combine(folder, "empty"))
        File.WriteAllText(Path.Combine(folder, "a.txt"), "AAA")
        File.WriteAllText(Path.Combine(folder, "b.txt"), "BBB")
        File.WriteAllText(Path.Combine(folder, "sub", "c.txt"), "CCC")
        Dim outDir = Path.Combine(dir, "out")
        Directory.CreateDirectory(outDir)

        ' The same folder is zipped twice. The first run must create 資料.zip, and the second must
        ' keep it and write 資料[0].zip.
        For i = 1 To 2
            UI.Run(Sub()
                       zip_Output_Path = outDir
                       Yoyaku_Dir_FilePath_List = {folder}
                       ' Each run gets a new timer, and the tick routine is called directly
                       ' instead of waiting for a tick.
                       zip_compress_Timer = New Windows.Forms.Timer()
                       Do_zip_compress_Timer_Tick_Sub()
                   End Sub)
        Next

        ' エントリ名は Shift_JIS で書かれる。
        Using zip As New ZipArchive(File.OpenRead(Path.Combine(outDir, "資料.zip")), ZipArchiveMode.Read, False, Text.Encoding.GetEncoding("shift_jis"))
            ' Ordinal sorting makes the check independent of culture and of entry order in the
            ' archive.
            Dim names = zip.Entries.Select(Function(en) en.FullName).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray()
            ' Names start with the dropped folder's own name, and an empty folder appears as an
            ' entry ending in a slash.
            Assert.Equal({"資料/a.txt", "資料/b.txt", "資料/empty/", "資料/sub/c.txt"}, names)
            Using r As New StreamReader(zip.GetEntry("資料/sub/c.txt").Open())
                Assert.Equal("CCC", r.ReadToEnd())
            End Using
        End Using
        Assert.True(File.Exists(Path.Combine(outDir, "資料[0].zip")))
    End Sub

    <Fact>
    Public Sub 別々のフォルダから一緒にドロップした項目も_共通のフォルダからの相対名になる()
        Dim dir = NewTempDir()
        '名前の頭が同じ隣のフォルダと、二段以上深いフォルダから。
        Dim a = Path.Combine(dir, "in", "ab", "x", "y", "a.txt")
        Dim b = Path.Combine(dir, "in", "abc", "b.txt")
        Directory.CreateDirectory(Path.GetDirectoryName(a))
        Directory.CreateDirectory(Path.GetDirectoryName(b))
        File.WriteAllText(a, "AAA")
        File.WriteAllText(b, "BBB")
        Dim outDir = Path.Combine(dir, "out")
        Directory.CreateDirectory(outDir)

        ' Nothing means no error box opened.
        Assert.Null(Zip({a, b}, outDir))

        ' The archive is named after the first item, a.txt, without its extension.
        Using zip As New ZipArchive(File.OpenRead(Path.Combine(outDir, "a.zip")), ZipArchiveMode.Read, False, Text.Encoding.GetEncoding("shift_jis"))
            ' ab and abc share a text prefix, so the common folder must be found by whole path
            ' segments. Here that folder is in.
            Assert.Equal({"ab/x/y/a.txt", "abc/b.txt"}, zip.Entries.Select(Function(en) en.FullName).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub 作れないzipや読めないフォルダは_エラーを出してzipを残さず_次のドロップを受け付ける()
        Dim dir = NewTempDir()
        Dim folder = Path.Combine(dir, "資料")
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        File.WriteAllText(Path.Combine(folder, "a.txt"), "AAA")
        Dim outDir = Path.Combine(dir, "out")
        '出力先に同じ名前のフォルダがあるので、zip ファイルを作れない。
        Directory.CreateDirectory(Path.Combine(outDir, "資料.zip"))
        Assert.Equal("エラーです", Zip({folder}, outDir))
        ' The flag must be cleared after the failure, or the next drop would be refused.
        Assert.False(zipping_Flg)

        '一般ユーザーとして、読めないサブフォルダを含むフォルダをドロップする。
        Directory.Delete(Path.Combine(outDir, "資料.zip"))
        ' Mode 777 lets the other uid write to outDir, so the failure can come only from the
        ' unreadable subfolder.
        chmod(outDir, &O777)
        ' Mode 0 removes every permission on sub.
        chmod(Path.Combine(folder, "sub"), 0)
        Assert.Equal("エラーです", Zip({folder}, outDir, 65534))
        ' The partly written zip must be removed, leaving outDir empty.
        Assert.Empty(Directory.GetFileSystemEntries(outDir))
    End Sub

    <DllImport("libc")>
    Private Shared Function chmod(path As String, mode As Integer) As Integer
    End Function

    ''' <summary>ファイルの権限を見るユーザーを、このスレッドとここから作るスレッドだけ変える。</summary>
    <DllImport("libc")>
    Private Shared Function setfsuid(uid As Integer) As Integer
    End Function

    ''' <summary>ドロップと同じく zip を作り、出たエラー表示の題名（なければ Nothing）を返す。</summary>
    Private Function Zip(items As String(), outDir As String, Optional uid As Integer = 0) As String
        ' Only a form with exactly this title counts as the error display.
        Return RunClosingBox(Function(frm) frm.Text = "エラーです",
                             Sub()
                                 zip_Output_Path = outDir
                                 Yoyaku_Dir_FilePath_List = items
                                 zip_compress_Timer = New Windows.Forms.Timer()
                                 ' setfsuid is called inside the Run thread because it changes
                                 ' only the calling thread. Finally restores uid 0 even when
                                 ' zipping throws.
                                 setfsuid(uid)
                                 Try
                                     Do_zip_compress_Timer_Tick_Sub()
                                 Finally
                                     setfsuid(0)
                                 End Try
                             End Sub)
    End Function
End Class
