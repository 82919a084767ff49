' One test a job of MS3390tool, through Form1's own grid, ClsCsv and clsXML. Some tests use
' conf.xml beside the program, so the whole assembly runs one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class JobTests

    ''' <summary>
    ''' Code page 932 is Shift JIS; test files are written and read back in it so the Japanese
    ''' fields must match byte for byte.
    ''' </summary>
    Private Shared ReadOnly SJis As Encoding = Encoding.GetEncoding(932)
    ''' <summary>
    ''' Form1 and clsXML's parameterless loadXML use this shared file beside the program, so the
    ''' tests overwrite the real conf.xml.
    ''' </summary>
    Private Shared ReadOnly ConfPath As String = AppDomain.CurrentDomain.BaseDirectory & "conf.xml"

    Private Shared Function NewDir() As String
        ' A random name gives each test its own empty folder; the folders are never deleted.
        Dim strDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(strDir)
        Return strDir
    End Function

    Private Shared Function GridOf(ByVal frm As Form1) As DataGridView
        ' Looks the grid up by control name, so renaming DataGridView1 on the form breaks every
        ' grid test.
        Return DirectCast(frm.Controls("DataGridView1"), DataGridView)
    End Function

    <Fact>
    Public Sub Start_ShowsRememberedPathsAndLeavesConfAsItWas()
        Dim before As String = "<?xml version=""1.0""?>" & vbCrLf & "<clsXML>" & vbCrLf &
            "  <OpenPath>data/in.txt</OpenPath>" & vbCrLf & "  <SavePath>data/out.txt</SavePath>" & vbCrLf & "</clsXML>"
        File.WriteAllText(ConfPath, before)

        ' Showing the form loads conf.xml into the two path boxes.
        Using frm As New Form1
            frm.Show()
            Assert.Equal("data/in.txt", frm.Controls("TxFilePath").Text)
            Assert.Equal("data/out.txt", frm.Controls("TxSavePath").Text)
        End Using
        ' Closing the form must leave conf.xml exactly as written, so startup and shutdown must
        ' not save the paths back.
        Assert.Equal(before, File.ReadAllText(ConfPath))
    End Sub

    <Fact>
    Public Sub Start_ReplacesConfThatDoesNotParse()
        File.WriteAllText(ConfPath, "garbage")

        ' Constructing clsXML over the unparsable file already yields an empty OpenPath.
        Dim conf As New clsXML
        Assert.Equal("", conf.OpenPath)
        Dim reread As New clsXML With {.OpenPath = "x"}
        ' The preset "x" must be overwritten with an empty path, so after the constructor the file
        ' loads and holds empty paths.
        Assert.True(reread.loadXML())
        Assert.Equal("", reread.OpenPath)
        Assert.Equal("", reread.SavePath)
    End Sub

    <Fact>
    Public Sub Import_FillsFormGridFromShiftJisFile()
        Dim strFile As String = Path.Combine(NewDir(), "in.txt")
        ' The first line has five fields, one of them a quoted "A,B"; the second has only three.
        File.WriteAllText(strFile, "2026/12/01,設定,開始,""A,B"",OK" & vbCrLf & "2026/12/03,読込,開始" & vbCrLf, SJis)

        Using frm As New Form1
            Dim dgv As DataGridView = GridOf(frm)
            Assert.True(ClsCsv.readCsvToGrid(dgv, strFile))
            ' The trailing line break adds no third row.
            Assert.Equal(2, dgv.Rows.Count)
            Assert.Equal("設定", dgv.Rows(0).Cells(1).Value)
            ' The quotes are stripped and the inner comma stays inside one cell.
            Assert.Equal("A,B", dgv.Rows(0).Cells(3).Value)
            Assert.Equal("読込", dgv.Rows(1).Cells(1).Value)

            ' A missing file gives False instead of an exception.
            Assert.False(ClsCsv.readCsvToGrid(dgv, strFile & ".missing"))
        End Using
    End Sub

    <Fact>
    Public Sub Save_WritesQuotedShiftJisLines()
        Dim strDir As String = NewDir()
        Dim strFile As String = Path.Combine(strDir, "out.txt")
        Using frm As New Form1
            Dim dgv As DataGridView = GridOf(frm)
            ' An empty grid is reported before the path is used, and no file is created.
            Assert.Equal("データがありません。", ClsCsv.SaveToCsv(dgv, strFile, False))
            Assert.False(File.Exists(strFile))

            dgv.Rows.Add("2026/12/01", "設定", "開始", "A,B", "OK")
            dgv.Rows.Add("2026/12/03", "読込", "開始")
            Assert.Equal("ファイルパスが入力されてません。", ClsCsv.SaveToCsv(dgv, "", False))

            ' Every field is quoted, and the short second row is padded with two empty quoted
            ' fields to five columns.
            Dim strRows As String = """2026/12/01"",""設定"",""開始"",""A,B"",""OK""" & vbCrLf &
                                    """2026/12/03"",""読込"",""開始"","""",""""" & vbCrLf
            Assert.Equal("保存が完了しました。", ClsCsv.SaveToCsv(dgv, strFile, False))
            Assert.Equal(strRows, File.ReadAllText(strFile, SJis))

            ' Passing True puts the header line first and replaces the file, so the earlier rows
            ' appear once, not twice.
            Assert.Equal("保存が完了しました。", ClsCsv.SaveToCsv(dgv, strFile, True))
            Assert.Equal("""日付"",""タイプ"",""アクション"",""データ"",""結果""" & vbCrLf & strRows,
                         File.ReadAllText(strFile, SJis))
        End Using
    End Sub

    <Fact>
    Public Sub RememberPaths_SaveThenLoadNamedFile()
        Dim strFile As String = Path.Combine(NewDir(), "named.xml")
        Dim conf As New clsXML With {.OpenPath = "C:\in.txt", .SavePath = "C:\out.txt"}
        Assert.True(conf.saveXML(strFile))

        Dim reread As New clsXML
        Assert.True(reread.loadXML(strFile))
        Assert.Equal("C:\in.txt", reread.OpenPath)
        Assert.Equal("C:\out.txt", reread.SavePath)
    End Sub

    ''' <summary>
    ''' Collects each value CopyDirectory passes to the method it is given by name.
    ''' </summary>
    Public Class Progress
        Public Values As New List(Of Integer)
        Public Sub Report(ByVal iVal As Integer)
            Values.Add(iVal)
        End Sub
    End Class

    <Fact>
    Public Sub CopyDirectory_CopiesTreeAndReportsEveryStepPlusOneFiles()
        Dim strSrc As String = NewDir()
        Directory.CreateDirectory(Path.Combine(strSrc, "sub"))
        For Each strName As String In {"a.txt", "b.txt", "c.txt", Path.Combine("sub", "d.txt"), Path.Combine("sub", "e.txt")}
            File.WriteAllText(Path.Combine(strSrc, strName), strName)
        Next

        Dim strPlain As String = Path.Combine(NewDir(), "plain")
        ' Without progress arguments the missing target and its sub folder are created and the
        ' files copied.
        ClsCsv.CopyDirectory(strSrc, strPlain)
        Assert.Equal(Path.Combine("sub", "d.txt"), File.ReadAllText(Path.Combine(strPlain, "sub", "d.txt")))

        Dim objProgress As New Progress
        Dim iCnt As Integer = 0
        Dim iVal As Integer = 0
        ' For five files and a step of 1, the test expects Report to receive 1, then 2, and iCnt
        ' to end at 1.
        ClsCsv.CopyDirectory(strSrc, Path.Combine(NewDir(), "counted"), "Report", objProgress, iCnt, 1, iVal)
        Assert.Equal({1, 2}, objProgress.Values)
        Assert.Equal(1, iCnt)
    End Sub

    <Fact>
    Public Sub GetFileCount_CountsAllSubfolders()
        Dim strDir As String = NewDir()
        Directory.CreateDirectory(Path.Combine(strDir, "sub", "deeper"))
        File.WriteAllText(Path.Combine(strDir, "a.txt"), "")
        File.WriteAllText(Path.Combine(strDir, "sub", "b.txt"), "")
        File.WriteAllText(Path.Combine(strDir, "sub", "deeper", "c.txt"), "")
        ' Only files are counted, at every depth: three files in three nested folders give 3 as a
        ' ULong.
        Assert.Equal(3UL, ClsCsv.getFileCount(strDir))
    End Sub

End Class
