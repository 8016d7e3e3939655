Imports System.IO
Imports Xunit

Public Class StartTests
    <Fact>
    Public Sub Behind_the_licence_the_start_steps_open_the_shipped_databases()
        Start()
        Assert.Equal(DataDir & "\", filePath5)
        Assert.Equal(ADODB.ObjectStateEnum.adStateOpen, CType(mCn1.State, ADODB.ObjectStateEnum))
        Assert.True(db_ver_proc())
    End Sub

    ' The real start: the new-format files a version-up leaves (_BData, _WData, _Master) are merged into the plain
    ' ones or take their place, and 初期値 gets 画像裏, before the licence check refuses (no key here): its
    ' message, then, with no soft number in alvotec.ini, the message that ends the program.
    <Fact>
    Public Sub The_real_start_takes_in_the_new_format_files_then_the_licence_refuses_and_ends_it()
        Dim dir = MakeDataDir()
        For Each d In {"BData", "WData", "Master"}
            File.Copy(Path.Combine(dir, d & ".mdb"), Path.Combine(dir, "_" & d & ".mdb"))
        Next
        Edit(Path.Combine(dir, "_BData.mdb"), "SELECT * FROM TDB_検索", "項目1", "新B")
        Edit(Path.Combine(dir, "_WData.mdb"), "SELECT * FROM TDW_検索", "項目1", "新W")
        Dim answered As Integer
        Assert.DoesNotContain("Exception", RunProgram(dir, answered))
        Assert.Equal(2, answered)
        Assert.Contains("[SoftNo]" & vbCrLf & "No=0", File.ReadAllText(Path.Combine(Application.StartupPath, "alvotec.ini")))
        Assert.Empty(Directory.GetFiles(dir, "_*"))
        Assert.Equal({"新B"}, Values(Path.Combine(dir, "BData.mdb"), "SELECT DISTINCT 項目1 FROM TDB_検索"))
        Assert.Equal({"新W"}, Values(Path.Combine(dir, "WData.mdb"), "SELECT DISTINCT 項目1 FROM TDW_検索"))

        dir = MakeDataDir()
        For Each d In {"BData", "WData", "Master"}
            File.Move(Path.Combine(dir, d & ".mdb"), Path.Combine(dir, "_" & d & ".mdb"))
        Next
        Edit(Path.Combine(dir, "_Master.mdb"), "ALTER TABLE 初期値 DROP COLUMN 画像裏", Nothing, Nothing)
        Assert.DoesNotContain("Exception", RunProgram(dir))
        Assert.Empty(Directory.GetFiles(dir, "_*"))
        Assert.Equal({"True"}, Values(Path.Combine(dir, "Master.mdb"), "SELECT 画像裏 FROM 初期値"))
    End Sub

    ' Form_Main_Load shows "データベースが古いバージョンです" and ends when db_ver_proc answers False without a message.
    <Fact>
    Public Sub Db_ver_proc_refuses_a_database_from_before_version_1_5()
        Start()
        mCn4.Execute("DROP TABLE TDB_Main")
        mCn4.Execute("CREATE TABLE TDB_Main (ソフトNo LONG, サンプルNo LONG)")
        Assert.False(db_ver_proc())
        Assert.Empty(Messages)
        mCn4.Execute("DROP TABLE TDB_Main")
        Assert.False(db_ver_proc())
        Assert.Single(Messages)
    End Sub

    ' Form_Main_Load warns when the data drive (the folder's first three characters) has under 500,000,000 bytes free.
    <Fact>
    Public Sub Behind_the_licence_the_free_space_of_the_data_drive_is_read()
        Start()
        Dim avail, total, free As ULong
        Assert.NotEqual(0, Form_Main.GetDiskFreeSpaceEx(filePath5.Substring(0, 3), avail, total, free))
        Assert.InRange(CDbl(free), New DriveInfo("/").TotalFreeSpace - 100000000.0, New DriveInfo("/").TotalFreeSpace + 100000000.0)
    End Sub

    ' The menu as the start shows it, past the licence check's refusal: 終了 ends the program (App_End)
    ' only when confirmed; データ管理 opens its screen and hides the menu.
    <Fact>
    Public Sub Menu_exits_only_when_confirmed_and_opens_the_chosen_screen()
        Start()
        Const Quit As String = "米品質管理データベースソフトを終了します。" & vbCrLf & "よろしいですか？"
        Dim m = Menu()
        Dim button = Function(n As Integer) CType(m.Controls.Find("SSRibbon_Menu_" & n, True)(0), Button)
        Answer(DialogResult.No)
        button(4).PerformClick()
        Assert.Equal(2, ExitCalls)      ' the check's own
        Answer(DialogResult.Yes)
        button(4).PerformClick()
        Assert.Equal(5, ExitCalls)      ' and the exit's
        Assert.Equal({Refusal, Refusal, Quit, Refusal, Refusal, Quit}, Messages)
        button(3).PerformClick()
        Assert.True(S001.My.MyProject.Forms.frmS0032.Visible)
        Assert.False(m.Visible)
        S001.My.MyProject.Forms.frmS0032.Close()
        m.Close()
    End Sub

    <Fact>
    Public Sub Version_information_is_shown_from_Image2()
        Start()
        Dim m As New Form_Main
        For Each msg In {&H201, &H202}     ' a left button press and release on the picture
            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m.Image2, {Message.Create(m.Image2.Handle, msg, New IntPtr(If(msg = &H201, 1, 0)), New IntPtr(5 << 16 Or 5))})
        Next
        Assert.Equal({"バージョン情報" & vbCrLf & "Ver2.00 2006.08.1"}, Messages)
        m.Dispose()
    End Sub

    Private Function MakeDataDir() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "s001test", Guid.NewGuid.ToString("N"))
        MakeDatabases(dir)
        Return dir
    End Function

    ' Runs S001.exe on the data folder dir until it ends, pressing Enter on each message it shows
    ' (xdotool); returns what it printed, and in answered how many messages it showed.
    Private Function RunProgram(ByVal dir As String, Optional ByRef answered As Integer = 0) As String
        File.WriteAllText(Path.Combine(Application.StartupPath, "alvotec.ini"), "[SaveFolder]" & vbCrLf & "Save=" & dir & vbCrLf)
        Dim p = Process.Start(New ProcessStartInfo("mono", "S001.exe") With {.WorkingDirectory = Application.StartupPath,
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim out = p.StandardOutput.ReadToEndAsync, err = p.StandardError.ReadToEndAsync, shown As New HashSet(Of String)
        For i = 1 To 200
            If p.WaitForExit(300) Then Exit For
            Dim x = Process.Start(New ProcessStartInfo("xdotool", "search --name ALVOTEC") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            For Each w In x.StandardOutput.ReadToEnd.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                shown.Add(w)
                Process.Start("timeout", "5 xdotool windowfocus --sync " & w & " key Return").WaitForExit()
            Next
        Next
        If Not p.HasExited Then p.Kill()
        answered = shown.Count
        Return out.Result & err.Result
    End Function

    Private Sub Edit(ByVal mdb As String, ByVal sql As String, ByVal field As String, ByVal value As Object)
        Dim cn As New ADODB.Connection
        cn.Open("provider=Microsoft.ACE.OLEDB.12.0;data source=" & mdb)
        If field Is Nothing Then
            cn.Execute(sql)
        Else
            Dim rs As New ADODB.Recordset
            rs.Open(sql, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until rs.EOF
                rs.Fields(field).Value = value
                rs.Update()
                rs.MoveNext()
            Loop
        End If
        cn.Close()
    End Sub

    Private Function Values(ByVal mdb As String, ByVal sql As String) As String()
        Dim cn As New ADODB.Connection, list As New List(Of String)
        cn.Open("provider=Microsoft.ACE.OLEDB.12.0;data source=" & mdb)
        Dim rs = cn.Execute(sql)
        Do Until rs.EOF
            list.Add(CStr(rs.Fields(0).Value))
            rs.MoveNext()
        Loop
        cn.Close()
        Return list.ToArray
    End Function
End Class
