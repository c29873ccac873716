Imports System.IO.Compression

''' <summary>ドロップしたファイルのzip圧縮</summary>
Public Class ZipTests

    <Fact>
    Public Sub ドロップしたフォルダは相対名のzipになり_二度目は番号付きの名前になる()
        Dim dir = NewTempDir()
        Dim folder = Path.Combine(dir, "in", "資料")
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        Directory.CreateDirectory(Path.Combine(folder, "empty"))
        File.WriteAllText(Path.Combine(folder, "a.txt"), "AAA")
        File.WriteAllText(Path.Combine(folder, "b.txt"), "BBB")
        File.WriteAllText(Path.Combine(folder, "sub", "c.txt"), "CCC")
        Dim outDir = Path.Combine(dir, "out")
        Directory.CreateDirectory(outDir)

        For i = 1 To 2
            UI.Run(Sub()
                       zip_Output_Path = outDir
                       Yoyaku_Dir_FilePath_List = {folder}
                       zip_compress_Timer = New Windows.Forms.Timer()
                       Do_zip_compress_Timer_Tick_Sub()
                   End Sub)
        Next

        ' エントリ名は Shift_JIS で書かれる。
        Using zip As New ZipArchive(File.OpenRead(Path.Combine(outDir, "資料.zip")), ZipArchiveMode.Read, False, Text.Encoding.GetEncoding("shift_jis"))
            Dim names = zip.Entries.Select(Function(en) en.FullName).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray()
            Assert.Equal({"資料/a.txt", "資料/b.txt", "資料/empty/", "資料/sub/c.txt"}, names)
            Using r As New StreamReader(zip.GetEntry("資料/sub/c.txt").Open())
                Assert.Equal("CCC", r.ReadToEnd())
            End Using
        End Using
        Assert.True(File.Exists(Path.Combine(outDir, "資料[0].zip")))
    End Sub
End Class
