Imports System.IO
Imports Xunit

' The data maintenance screen frmS0032 (jobs 43-48). Its handlers call Check_USBKEY first, which
' refuses here (no key); the tests click the buttons past the refusal (TestEnv), or call the routines
' the handlers run after it.
Public Class MaintenanceTests
    Implements IDisposable
    ''' <summary>
    ''' Declared WithEvents so tmrFolder_Tick runs on each tick; the folder dialog is modal and
    ''' blocks Run until it closes, so only a timer on the UI message loop can answer it.
    ''' </summary>
    Private WithEvents tmrFolder As Timer
    ''' <summary>
    ''' Path the next tick writes into the open folder dialog.
    ''' </summary>
    Private folderAnswer As String

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The m_frmS0032 field is checked instead of the frmS0032 property, because reading the
        ' My.Forms property creates a new form when none exists.
        If S001.My.MyProject.Forms.m_frmS0032 IsNot Nothing Then S001.My.MyProject.Forms.frmS0032.Close()
    End Sub

    Private Function Screen() As frmS0032
        Dim f = S001.My.MyProject.Forms.frmS0032
        ' Showing it owned by Form_Main and then pumping messages lets its load handling finish
        ' before a test reads its controls.
        f.Show(S001.My.MyProject.Forms.Form_Main)
        Application.DoEvents()
        Return f
    End Function

    ' Clicks a folder button; the folder dialog it opens is answered with path and OK, as a user would.
    Private Sub ChooseFolder(ByVal f As frmS0032, ByVal handler As String, ByVal path As String)
        folderAnswer = path
        ' The 50 ms timer keeps ticking while the modal dialog runs its own message loop, so it
        ' fires while Run is still blocked.
        tmrFolder = New Timer With {.Interval = 50}
        tmrFolder.Start()
        Run(f, handler, f, EventArgs.Empty)
        ' Disposing the timer once the handler returns stops further ticks from reaching later
        ' dialogs.
        tmrFolder.Dispose()
    End Sub

    Private Sub tmrFolder_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrFolder.Tick
        ' The list is copied first because clicking OK closes the dialog and changes OpenForms
        ' during the loop.
        For Each d As Form In Application.OpenForms.Cast(Of Form).ToList
            ' A form whose non-public owner field holds a FolderBrowserDialog is taken as that
            ' dialog's window; other forms are skipped.
            Dim owner = d.GetType.GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If owner IsNot Nothing AndAlso TypeOf owner.GetValue(d) Is FolderBrowserDialog Then
                Dim fbd = CType(owner.GetValue(d), FolderBrowserDialog)
                fbd.SelectedPath = folderAnswer
                ' SelectedPath is set before the OK button is pressed, so the handler sees OK with
                ' this path, as after a user's choice.
                CType(GetType(FolderBrowserDialog).GetField("okButton", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(fbd), Button).PerformClick()
            End If
        Next
    End Sub

    Private Shared Function Open(ByVal mdb As String) As ADODB.Connection
        Dim cn As New ADODB.Connection
        cn.Open("provider=Microsoft.ACE.OLEDB.12.0;data source=" & mdb)
        Return cn
    End Function

    ' Adds one row (column, value, column, value ...) through a recordset, as the program's own edits do.
    Private Shared Sub AddRow(ByVal cn As ADODB.Connection, ByVal table As String, ParamArray cv() As Object)
        Dim rs As New ADODB.Recordset
        ' A keyset cursor over the whole table with optimistic locking allows AddNew; cv must hold
        ' column, value pairs.
        rs.Open("SELECT * FROM " & table, cn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        rs.AddNew()
        For i = 0 To cv.Length - 1 Step 2
            rs.Fields(cv(i)).Value = cv(i + 1)
        Next
        rs.Update()
        rs.Close()
    End Sub

    ' Each row of a table as "col1=v1;col2=v2" for the columns asked.
    Private Shared Function Rows(ByVal cn As ADODB.Connection, ByVal table As String, ParamArray cols() As String) As List(Of String)
        Dim rs As New ADODB.Recordset
        Dim l As New List(Of String)
        rs.Open("SELECT * FROM " & table, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
        While Not rs.EOF
            ' Rows come in table order, and each value goes through CStr, so dates appear as CStr
            ' of the date.
            l.Add(String.Join(";", cols.Select(Function(c) c & "=" & CStr(rs.Fields(c).Value))))
            rs.MoveNext()
        End While
        rs.Close()
        Return l
    End Function

    ' A sample folder as the measurement screen leaves it: detail database and an image.
    Private Shared Sub SampleFolder(ByVal dir As String, ByVal kind As String, ByVal sample As Integer)
        ' The folder name is the fixed 00012345_ prefix plus the sample padded to eight digits;
        ' for example, sample 2 gives 00012345_00000002, the folder the import test looks for
        ' under DataDir.
        Dim d = Path.Combine(dir, "00012345_" & sample.ToString("D8"))
        Directory.CreateDirectory(d)
        ' The files hold plain text, not databases, so a byte-for-byte copy can be checked by
        ' reading the text back.
        File.WriteAllText(Path.Combine(d, kind & "Detail.mdb"), "detail " & sample)
        File.WriteAllText(Path.Combine(d, kind & "_1.jpg"), "image " & sample)
    End Sub

    <Fact>
    Public Sub Import_measurement_data_adds_new_samples_and_skips_present_ones()
        Start()
        Dim src = Path.Combine(DataDir, "from")
        MakeDatabases(src)
        ' With BData.mdb gone, the TDB import below is expected to return -1.
        File.Delete(Path.Combine(src, "BData.mdb"))
        ' The extra column makes the source TDJ table differ from the live one; this is the case
        ' that returns -2.
        Open(Path.Combine(src, "JData.mdb")).Execute("ALTER TABLE TDJ_食味判定 ADD COLUMN 追加 INTEGER")
        ' Sample 1 already exists in the live data with another reception date; the import must
        ' keep that date and add only sample 2.
        AddRow(mCn2, "TDW_Main", "ソフトNo", 12345, "サンプルNo", 1, "受付日付", #4/1/2024#)
        Dim cn = Open(Path.Combine(src, "WData.mdb"))
        For s = 1 To 2
            AddRow(cn, "TDW_Main", "ソフトNo", 12345, "サンプルNo", s, "受付日付", #5/1/2024#)
            ' The grain values 901 and 902 show which sample's row was taken; only 902 may arrive.
            AddRow(cn, "TDW_粒測定値", "ソフトNo", 12345, "サンプルNo", s, "完全粒", 900 + s)
            SampleFolder(src, "W", s)
        Next
        cn.Close()
        Dim f = Screen()
        ChooseFolder(f, "SSRibbon2_Click1", src)
        Assert.Equal(src, f.Text1.Text)

        ' behind the check: what SSCommand4_Click1 runs
        modS001.DataFolder = f.Text1.Text.TrimEnd("\"c) + "\"
        ' The arguments are passed as an array so that the second argument can be read back after
        ' the call; it comes back as 2, the sample count of the source.
        Dim a() As Object = {"TDW", 0}
        Assert.Equal(1, Run(f, "ImportSokuteiDB", a))
        Assert.Equal(2, a(1))
        Assert.Equal(-1, Run(f, "ImportSokuteiDB", "TDB", 0))
        Assert.Equal(-2, Run(f, "ImportSokuteiDB", "TDJ", 0)) ' a table unlike the live one, its transaction ended
        ' Starting and rolling back a transaction here checks that the connection still accepts
        ' one after the refused import.
        mCn6.BeginTrans() : mCn6.RollbackTrans()
        ' Nothing was added to the source OData tables, and that import gives 0.
        Assert.Equal(0, Run(f, "ImportSokuteiDB", "TDO", 0))
        Assert.True(Run(f, "UpdateSampleInfo", "TDW"))
        Assert.Equal({"サンプルNo=1;受付日付=" & CStr(#4/1/2024#), "サンプルNo=2;受付日付=" & CStr(#5/1/2024#)}, Rows(mCn2, "TDW_Main", "サンプルNo", "受付日付"))
        Assert.Empty(Messages)
        Assert.Equal({"サンプルNo=2;完全粒=902"}, Rows(mCn2, "TDW_粒測定値", "サンプルNo", "完全粒"))
        Assert.Contains("ソフトNo=12345;サンプルNo=2", Rows(mCn2, "TDW_サンプル番号", "ソフトNo", "サンプルNo"))
        ' Only sample 2's detail and image are copied; sample 1 was already present, so its folder
        ' is never created.
        Assert.Equal("detail 2", File.ReadAllText(Path.Combine(DataDir, "00012345_00000002", "WDetail.mdb")))
        Assert.True(File.Exists(Path.Combine(DataDir, "00012345_00000002", "W_1.jpg")))
        Assert.False(Directory.Exists(Path.Combine(DataDir, "00012345_00000001")))

        ' answered Yes to 移動元データを削除しますか？
        Assert.Equal(1, Run(f, "DeleteGazouFile", "W"))
        ' The source BData.mdb was deleted earlier, and deleting for B returns 0.
        Assert.Equal(0, Run(f, "DeleteGazouFile", "B"))
        Assert.False(File.Exists(Path.Combine(src, "WData.mdb")))
        Assert.False(Directory.Exists(Path.Combine(src, "00012345_00000002")))
        ' Only the measurement files and sample folders are removed; Master.mdb stays in the
        ' source folder.
        Assert.True(File.Exists(Path.Combine(src, "Master.mdb")))
    End Sub

    <Fact>
    Public Sub Import_master_adds_the_rows_of_the_chosen_Master_mdb()
        Start()
        Dim src = Path.Combine(DataDir, "from")
        MakeDatabases(src)
        Dim cn = Open(Path.Combine(src, "Master.mdb"))
        ' The live TM_品種 already holds code 1, so the import must add code 2 next to it.
        AddRow(cn, "TM_品種", "コード", 2, "名称", "こしひかり", "使用フラグ", True)
        AddRow(cn, "TM_自由項目４", "コード", "A1", "名称", "産地", "使用フラグ", False)
        cn.Close()
        Dim f = Screen()
        ' The trailing backslash checks that the TrimEnd below still gives a single separator.
        ChooseFolder(f, "SSRibbon2_Click1", src & "\")

        ' behind the check: what SSCommand3_Click1 runs
        modS001.DataFolder = f.Text1.Text.TrimEnd("\"c) + "\"
        Assert.True(Run(f, "ImportMasterDB"))
        Assert.Empty(Messages)
        Assert.Equal({"コード=1;名称=品種１", "コード=2;名称=こしひかり"}, Rows(mCn1, "TM_品種", "コード", "名称"))
        ' The imported row keeps its 使用フラグ value of False.
        Assert.Contains("コード=A1;名称=産地;使用フラグ=False", Rows(mCn1, "TM_自由項目４", "コード", "名称", "使用フラグ"))

        ' a folder without Master.mdb
        modS001.DataFolder = DataDir & "\nothing\"
        Assert.False(Run(f, "ImportMasterDB"))
        ' a table unlike the live one: refused, its transaction ended
        Open(Path.Combine(src, "Master.mdb")).Execute("ALTER TABLE TM_品種 ADD COLUMN 追加 INTEGER")
        modS001.DataFolder = src & "\"
        Assert.False(Run(f, "ImportMasterDB"))
        mCn1.BeginTrans() : mCn1.RollbackTrans()
    End Sub

    <Fact>
    Public Sub Import_old_format_data_fills_the_new_tables_with_keys()
        Start()
        Dim src = Path.Combine(DataDir, "old")
        Directory.CreateDirectory(src)
        File.WriteAllBytes(Path.Combine(src, "WData.mdb"), {})
        Dim cn = Open(Path.Combine(src, "WData.mdb"))
        ' The old layout has a column, 旧項目, that the live table lacks and is missing others, while
        ' the other old tables hold only the key columns.
        cn.Execute("CREATE TABLE TDW_Main (ソフトNo LONG, サンプルNo LONG, 受付日付 DATETIME, メモ MEMO, 旧項目 LONG)")
        For Each t In {"重比測定値", "粒比測定値", "粒測定値", "長さ分布", "白度分布", "幅分布", "厚み分布"}
            cn.Execute("CREATE TABLE TDW_" & t & " (ソフトNo LONG, サンプルNo LONG)")
        Next
        For s = 1 To 2
            AddRow(cn, "TDW_Main", "ソフトNo", 12345, "サンプルNo", s, "メモ", "old " & s, "旧項目", 7)
            AddRow(cn, "TDW_粒測定値", "ソフトNo", 12345, "サンプルNo", s)
            SampleFolder(src, "W", s)
        Next
        cn.Close()
        ' The live sample 1 keeps its メモ "here"; only sample 2 may be taken from the old data.
        AddRow(mCn2, "TDW_Main", "ソフトNo", 12345, "サンプルNo", 1, "メモ", "here")
        Dim f = Screen()
        ChooseFolder(f, "SSCommand7_Click", src)
        Assert.Equal(src, f.Text2.Text)

        ' behind the check: what SSCommand8_Click runs
        modS001.DataFolder = f.Text2.Text.TrimEnd("\"c) & "\"
        Dim a() As Object = {"TDW", 0}
        Assert.Equal(1, Run(f, "ImportOldSokuteiDB", a))
        Assert.Equal(2, a(1))
        Assert.Equal(-1, Run(f, "ImportOldSokuteiDB", "TDB", 0))
        Assert.True(Run(f, "UpdateSampleInfo", "TDW"))
        Assert.Empty(Messages)
        Assert.Equal({"サンプルNo=1;メモ=here", "サンプルNo=2;メモ=old 2"}, Rows(mCn2, "TDW_Main", "サンプルNo", "メモ"))
        ' The old tables have no measured values, so the new rows get 0; TDW_食味判定 gets a row even
        ' though the old file has no such table.
        Assert.Equal({"サンプルNo=2;完全粒=0"}, Rows(mCn2, "TDW_粒測定値", "サンプルNo", "完全粒"))
        Assert.Equal({"サンプルNo=2;食味値=0"}, Rows(mCn2, "TDW_食味判定", "サンプルNo", "食味値"))
        Assert.Contains("ソフトNo=12345;サンプルNo=2", Rows(mCn2, "TDW_サンプル番号", "ソフトNo", "サンプルNo"))
        Assert.True(File.Exists(Path.Combine(DataDir, "00012345_00000002", "W_1.jpg")))
    End Sub

    ' Each mode button, past the licence check's refusal, shows its job's button and labels; 戻る shows
    ' the menu again and closes the screen.
    <Fact>
    Public Sub Mode_buttons_show_their_job_and_return_to_the_menu()
        Start()
        Dim m = Menu()
        Dim f = Screen()
        Assert.True(f.SSCommand4.Visible)
        ' Each mode button disables itself, shows only its own job button of the four, sets
        ' Label2_1 and hides Panel1.
        For Each b In {New With {.Mode = f.SSRibbon1_1, .Job = f.SSCommand3, .Label = "読込むマスターデータ："},
                       New With {.Mode = f.SSRibbon1_2, .Job = f.SSCommand1, .Label = "バックアップ先："},
                       New With {.Mode = f.SSRibbon1_3, .Job = f.SSCommand4, .Label = "読込む測定データ："},
                       New With {.Mode = f.SSRibbon1_4, .Job = f.SSCommand6, .Label = "マスターデータ移動先："}}
            b.Mode.PerformClick()
            Assert.False(b.Mode.Enabled)
            Assert.Equal({b.Job}, {f.SSCommand1, f.SSCommand3, f.SSCommand4, f.SSCommand6}.Where(Function(x) x.Visible))
            Assert.Equal(b.Label, f.Label2_1.Text)
            Assert.False(f.Panel1.Visible)
        Next
        f.SSRibbon1_5.PerformClick()
        Assert.True(f.Panel1.Visible)
        Assert.False({f.SSCommand1, f.SSCommand3, f.SSCommand4, f.SSCommand6}.Any(Function(b) b.Visible))
        ' Exactly ten licence refusals are collected, with no other message.
        Assert.Equal(Enumerable.Repeat(Refusal, 10), Messages)
        ' SSRibbon1_0 disposes the screen and makes the menu visible again.
        f.SSRibbon1_0.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.True(m.Visible)
    End Sub

    ' The mode button, a new folder chosen with the folder button, then the job's button answered Yes;
    ' returns the folder.
    Private Function Export(ByVal mode As String, ByVal job As String) As String
        Start()
        Dim f = Screen()
        ' Controls are found by name through nested containers, so the caller passes only button
        ' names.
        CType(f.Controls.Find(mode, True)(0), Button).PerformClick()
        Export = Path.Combine(DataDir, "export")
        Directory.CreateDirectory(Export)
        ChooseFolder(f, "SSRibbon2_Click1", Export)
        ' The Yes answer is queued before the click, so the confirmation the job button raises is
        ' answered Yes.
        Answer(DialogResult.Yes)
        CType(f.Controls.Find(job, True)(0), Button).PerformClick()
    End Function

    <Fact>
    Public Sub Backup_copies_the_five_databases_to_the_chosen_folder()
        Dim dest = Export("SSRibbon1_2", "SSCommand1")
        ' The four refusals come from the clicks before the job itself runs its confirmation and
        ' completion messages.
        Assert.Equal({Refusal, Refusal, Refusal, Refusal, dest & " へバックアップデータを保存しますか？", "バックアップが完了しました。"}, Messages)
        For Each d In {"Master", "WData", "BData", "JData", "OData"}
            ' Each database must be a byte-for-byte copy of the live file in DataDir.
            Assert.Equal(File.ReadAllBytes(Path.Combine(DataDir, d & ".mdb")), File.ReadAllBytes(Path.Combine(dest, d & ".mdb")))
        Next
    End Sub

    <Fact>
    Public Sub Master_export_copies_Master_mdb_to_the_chosen_folder()
        Dim dest = Export("SSRibbon1_4", "SSCommand6")
        ' Skip(4) drops the refusals; this confirmation puts a backslash after the folder, where
        ' the backup message has a space.
        Assert.Equal({dest & "\へマスターデータを保存しますか？", "マスターデータの移動が完了しました。"}, Messages.Skip(4))
        ' Master.mdb is the only file written to the folder.
        Assert.Equal({Path.Combine(dest, "Master.mdb")}, Directory.GetFiles(dest))
    End Sub
End Class
