Imports System.IO
Imports System.Reflection
Imports Xunit

' The settings screen frmS0011 (jobs 36-42). Its buttons call Check_USBKEY first, which refuses here
' (no key); the tests click the buttons past the refusal (TestEnv), or begin behind the check with
' what a handler runs after it.
Public Class SettingsTests
    Implements IDisposable
    ''' <summary>
    ''' Recreated by each OnDialog call. WithEvents lets the Handles clause below bind Tick to
    ''' whichever timer is current. It is disposed here in Dispose, and also by ChooseFolder and
    ''' ImportCsv once their dialog has returned.
    ''' </summary>
    Private WithEvents tmrDialog As Timer
    ''' <summary>
    ''' Set by OnDialog and run exactly once, on the first modal form that tmrDialog_Tick finds that
    ''' is not a message box.
    ''' </summary>
    Private dialogAction As Action(Of Form)

    ''' <summary>
    ''' Goes through the My.Forms default instance, which makes a new form whenever the old one has
    ''' been closed and disposed. That is why a test can call F.Close() and then Open() to read the
    ''' database again into a fresh screen.
    ''' </summary>
    Private ReadOnly Property F As frmS0011
        Get
            Return S001.My.MyProject.Forms.frmS0011
        End Get
    End Property

    ''' <summary>
    ''' xUnit calls this after each test. The backing field m_frmS0011 is read directly, so closing
    ''' never creates a new instance just to close it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If tmrDialog IsNot Nothing Then tmrDialog.Dispose()
        Dim m = S001.My.MyProject.Forms.m_frmS0011
        If m IsNot Nothing AndAlso Not m.IsDisposed Then m.Close()
    End Sub

    ' Runs one of the screen's own private routines or handlers.
    Private Function Run(ByVal name As String, ParamArray args() As Object) As Object
        ' Looks the member up by name alone, so an overloaded name would make GetMethod fail.
        ' Exceptions thrown inside the handler come back wrapped by Invoke. A Sub returns Nothing.
        Return GetType(frmS0011).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(F, args)
    End Function

    ''' <summary>
    ''' Show raises the form's Load, which fills the screen from the database. DoEvents lets queued
    ''' messages run before the test asserts.
    ''' </summary>
    Private Function Open() As frmS0011
        F.Show()
        Application.DoEvents()
        Return F
    End Function

    ' The sheet selector on the master page (no licence check): a mouse press on SSRibbon5_n.
    Private Sub PickSheet(ByVal n As Integer)
        ' Find searches nested containers. Indexing with (0) throws if no such button exists.
        ' Calling OnMouseDown raises the MouseDown handler directly, with a left press at 5,5.
        Dim b = F.Controls.Find("SSRibbon5_" & n, True)(0)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
    End Sub

    ' What the save button (SSCommand1_Click) runs after the check.
    Private Function Save() As Integer
        ' The function name serves as the result variable. updSpread gives 0 when the lists pass
        ' its checks and 1 on a refusal (see the refusal test), and updData runs only on 0, as in
        ' the button's handler.
        Save = CInt(Run("updSpread"))
        If Save = 0 Then F.updData()
    End Function

    ' Fills the print headers and footers, which the save requires.
    Private Sub Titles()
        F.txtTitle_0.Text = "単票H" : F.txtTitle_1.Text = "単票F" : F.txtTitle_2.Text = "帳票H" : F.txtTitle_3.Text = "帳票F"
    End Sub

    ''' <summary>
    ''' Builds one "code:name+" entry per row in code order, with "-" when 使用フラグ is false. For
    ''' example, the row (7, コシヒカリ, 0) becomes "7:コシヒカリ-". An empty table gives "".
    ''' </summary>
    Private Function Rows(ByVal table As String) As String
        Dim rs = mCn1.Execute("SELECT コード, 名称, 使用フラグ FROM " & table & " ORDER BY コード")
        Dim l As New List(Of String)
        Do Until rs.EOF
            l.Add(rs.Fields(0).Value & ":" & rs.Fields(1).Value & IIf(CBool(rs.Fields(2).Value), "+", "-"))
            rs.MoveNext()
        Loop
        rs.Close()
        Return String.Join(",", l)
    End Function

    ''' <summary>
    ''' Uses the same format as Rows, taken from a grid's first three columns, so the grid and its
    ''' table compare as equal strings. An empty check cell goes through CBool(Nothing), which is
    ''' False, and gives "-".
    ''' </summary>
    Private Function Sheet(ByVal s As FarPoint.Win.Spread.SheetView) As String
        Dim l As New List(Of String)
        For r = 0 To s.RowCount - 1
            l.Add(s.Cells(r, 0).Text & ":" & s.Cells(r, 1).Text & IIf(CBool(s.Cells(r, 2).Value), "+", "-"))
        Next
        Return String.Join(",", l)
    End Function

    ''' <summary>
    ''' Binds values in order to the ? markers, each one as a text parameter of up to 50 characters.
    ''' Numbers such as 4 or 0 therefore go in as text.
    ''' </summary>
    Private Sub Sql(ByVal text As String, ParamArray values() As Object)
        Dim cmd As New ADODB.Command With {.ActiveConnection = mCn1, .CommandText = text}
        For Each v In values
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 50, v))
        Next
        cmd.Execute()
    End Sub

    ' The next dialog the screen opens gets this done to it (as the user would) once shown.
    Private Sub OnDialog(ByVal a As Action(Of Form))
        ' Must be called before the call that opens the dialog. ShowDialog blocks, and only the
        ' timer, ticking inside the dialog's own message loop, can then reach the dialog.
        dialogAction = a
        tmrDialog = New Timer With {.Interval = 50}
        tmrDialog.Start()
    End Sub

    ''' <summary>
    ''' Stopping first keeps the action to one run. Message boxes are skipped because TestEnv's
    ''' answering timer records and closes them.
    ''' </summary>
    Private Sub tmrDialog_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrDialog.Tick
        For Each d As Form In Application.OpenForms.Cast(Of Form).ToList
            If d.Modal AndAlso Not d.GetType.Name = "MessageBoxForm" Then tmrDialog.Stop() : dialogAction(d)
        Next
    End Sub

    <Fact>
    Public Sub Open_shows_the_stored_settings_and_masters()
        Start()
        ' Written before Open so that Load reads these values. The RS232CS value "2" checked below
        ' comes from the shipped database.
        Sql("UPDATE 初期値 SET 単票ヘッダー = ?, ＲＳ２３２Ｃ = ?, 表示年産 = ? WHERE ID = 1", "検査成績", 4, 0)
        ' Flag 0, so the new row appears after the shipped row 1 with "-".
        Sql("INSERT INTO TM_品種 (コード, 名称, 使用フラグ) VALUES (?, ?, ?)", 7, "コシヒカリ", 0)
        Open()
        Assert.Equal("検査成績", F.txtTitle_0.Text)
        Assert.Equal("4", F.txtRS232C.Text)
        Assert.Equal("2", F.txtRS232CS.Text)
        Assert.False(F.chkHyouji_7.Checked)
        Assert.True(F.chkHyouji_8.Checked)
        Assert.Equal("1:1等+,2:2等+,3:3等+,4:規格外+", Sheet(F.vaSpread1_0_Sheet1))
        Assert.Equal("1:品種１+,7:コシヒカリ-", Sheet(F.vaSpread1_1_Sheet1))
        Assert.Equal("1:項目４+", Sheet(F.vaSpread1_5_Sheet1))
        ' DataDir is the Save folder that Start wrote into alvotec.ini.
        Assert.Equal(DataDir, F.txtDirname.Text)
        Assert.True(F.SSPanel3_0.Visible)
    End Sub

    <Fact>
    Public Sub Page_buttons_show_their_page_and_the_sheet_selector_switches_master_lists()
        Start()
        Open()
        ' Indexed by the SSRibbon4 button number. Slot 5 is Nothing because SSRibbon4_5 is the
        ' return button, which closes the screen. The loop ends on page 0.
        Dim pages = {F.SSPanel3_0, F.SSPanel3_1, F.SSPanel3_2, F.SSPanel3_3, F.SSPanel3_4, Nothing, F.SSPanel3_6}
        For Each n In {1, 2, 3, 4, 6, 0}
            CType(F.Controls.Find("SSRibbon4_" & n, True)(0), Button).PerformClick()
            ' Exactly one panel may be visible, and it must be the clicked page.
            Assert.Equal({pages(n)}, pages.Where(Function(p) p IsNot Nothing AndAlso p.Visible))
        Next
        ' Each of the six clicks passes the refused licence check with two refusals, so 6 × 2 =
        ' 12.
        Assert.Equal(Enumerable.Repeat(Refusal, 12), Messages)
        F.SSRibbon4_2.PerformClick()
        PickSheet(3)
        Assert.True(F.vaSpread1_3.Visible)
        Assert.False(F.vaSpread1_0.Visible)
        ' Tag 1 marks the selected sheet button and 0 the others.
        Assert.Equal(1, CInt(F.SSRibbon5_3.Tag))
        Assert.Equal(0, CInt(F.SSRibbon5_0.Tag))
        PickSheet(0)
        Assert.True(F.vaSpread1_0.Visible)
        Assert.False(F.vaSpread1_3.Visible)
    End Sub

    <Fact>
    Public Sub Save_writes_initial_values_and_masters_read_back_by_both_screens()
        Start()
        ' A judgment row added before the save, to show that the save leaves TM_判定 alone.
        Sql("INSERT INTO TM_判定 (品種純度１) VALUES (?)", "80")
        Open()
        Titles()
        F.txtRS232C.Text = "3" : F.txtRS232CS.Text = "12"
        F.chkHyouji_0.Checked = False
        F.txtJkoumoku_3.Text = "産地"
        F.optTsokudo_0.Checked = True
        F.SSCheck1002.Checked = False
        F.SSTextBox1300.Text = "食味"
        ' Sheet n (0 to 5) pairs with routine spTmeisai(n + 1), which appends a blank row. The row
        ' is filled with code 20 + n and name 新n, with no flag. For n = 1, that gives "21:新1-" in
        ' TM_品種.
        For n = 0 To 5
            PickSheet(n)
            Run("spTmeisai" & (n + 1))
            Dim s = CType(F.Controls.Find("vaSpread1_" & n, True)(0), FarPoint.Win.Spread.FpSpread).ActiveSheet
            s.Cells(s.RowCount - 1, 0).Text = CStr(20 + n)
            s.Cells(s.RowCount - 1, 1).Text = "新" & n
        Next
        Assert.Equal(0, Save())
        Assert.Empty(Messages)
        Assert.Equal("1:1等+,2:2等+,3:3等+,4:規格外+,20:新0-", Rows("TM_品位"))
        Assert.Equal("1:品種１+,21:新1-", Rows("TM_品種"))
        Assert.Equal("1:項目１+,22:新2-", Rows("TM_自由項目１"))
        Assert.Equal("1:項目２+,23:新3-", Rows("TM_自由項目２"))
        Assert.Equal("1:項目３+,24:新4-", Rows("TM_自由項目３"))
        Assert.Equal("1:項目４+,25:新5-", Rows("TM_自由項目４"))
        Assert.Equal(80, CInt(mCn1.Execute("SELECT 品種純度１ FROM TM_判定").Fields(0).Value)) ' the judgment settings kept
        ' Closed before the module-level readers run, so that the next Open builds a new screen
        ' from the saved data.
        F.Close()
        ' what the measurement screen reads on opening
        Assert.Equal(0, getSyokiti())
        Assert.Equal(0, getMaster())
        Assert.Equal({3, 12}, {intRs, intRss})
        Assert.False(blnhukeno)
        Assert.Equal("単票H", strTanpyou1)
        Assert.Equal("産地", strJkoumoku1)
        Assert.Equal(&H1B, MasFlags_B)
        Assert.Equal("食味", MasName_Syokumi)
        Assert.Equal({4, 1}, {intCount, intCount2})
        ' Index 1 is the row added to the sixth list, after the shipped row at index 0.
        Assert.Equal("新5", MenuData6(1).strMeisyou)
        Open()
        Assert.Equal("12", F.txtRS232CS.Text)
        Assert.Equal("帳票F", F.txtTitle_3.Text)
        Assert.False(F.SSCheck1002.Checked)
        Assert.Equal("1:品種１+,21:新1-", Sheet(F.vaSpread1_1_Sheet1))
    End Sub

    ' A folder button of the screen (no licence check): the folder dialog is answered with dir and OK.
    Private Sub ChooseFolder(ByVal handler As String, ByVal dir As String)
        ' Reaches private fields of the folder dialog's form as this Windows Forms runtime
        ' implements it. It sets the chosen path and presses the dialog's own OK button.
        OnDialog(Sub(d)
                     Dim fbd = CType(d.GetType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), FolderBrowserDialog)
                     fbd.SelectedPath = dir
                     CType(GetType(FolderBrowserDialog).GetField("okButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(fbd), Button).PerformClick()
                 End Sub)
        ' The handler gets F as its sender and blocks until the folder dialog has been answered.
        Run(handler, F, EventArgs.Empty)
        tmrDialog.Dispose()
    End Sub

    ' Imports csv (written as Shift_JIS) through frmS0036 in CSV mode, as SSRibbon6_2 opens it after the check.
    Private Sub ImportCsv(ByVal csv As String, Optional ByVal header As Boolean = False, Optional ByVal replace As Boolean = False)
        Dim file = Path.Combine(DataDir, "codes.csv")
        IO.File.WriteAllText(file, csv, Text.Encoding.GetEncoding("shift_jis"))
        OnDialog(Sub(d)
                     CType(d, frmS0036).Text1.Text = file
                     CType(d, frmS0036).SSCheck1.Checked = header
                     ' A replace leaves SSCheck2 unchecked, and an append leaves it checked.
                     CType(d, frmS0036).SSCheck2.Checked = Not replace
                     CType(d, frmS0036).SSCommand1.PerformClick()
                 End Sub)
        ' LC_ALL is changed only while the dialog runs, then restored to the saved value, which
        ' may be Nothing.
        Dim lang = Environment.GetEnvironmentVariable("LC_ALL")
        Environment.SetEnvironmentVariable("LC_ALL", "ja_JP.UTF-8")    ' a Japanese system: OEM code page 932
        blnGetCSV = True
        S001.My.MyProject.Forms.frmS0036.ShowDialog(F)
        blnGetCSV = False
        Environment.SetEnvironmentVariable("LC_ALL", lang)
        tmrDialog.Dispose()
        ' blnGetCSVOK is set by a successful import. The masters are then reloaded and the list
        ' redrawn, and the flag is reset so that the next import starts cleared.
        If blnGetCSVOK = True Then
            getMaster()
            Run("dspHyouji3")
        End If
        blnGetCSVOK = False
    End Sub

    <Fact>
    Public Sub Master_lists_add_delete_and_import_csv_then_save()
        Start()
        Open()
        PickSheet(0)
        ' Both rows are appended with the use flag set.
        ImportCsv("5,特上" & vbCrLf & "6,等外" & vbCrLf)
        Assert.Equal("1:1等+,2:2等+,3:3等+,4:規格外+,5:特上+,6:等外+", Rows("TM_品位"))
        Assert.Equal("1:1等+,2:2等+,3:3等+,4:規格外+,5:特上+,6:等外+", Sheet(F.vaSpread1_0_Sheet1))
        ' Row 2's "07" is refused. The file adds nothing, not even row 1's "7", and the list keeps
        ' its six rows.
        ImportCsv("7,二等" & vbCrLf & "07,三等" & vbCrLf)
        Assert.Equal("2行目のコードデータが、9桁以内の整数ではありません。", Messages.Last)
        Assert.Equal(6, F.vaSpread1_0_Sheet1.RowCount)
        PickSheet(1)
        Run("spTmeisai2")
        F.vaSpread1_1_Sheet1.Cells(1, 0).Text = "2" : F.vaSpread1_1_Sheet1.Cells(1, 1).Text = "ひとめぼれ"
        Run("spTmeisai2")
        F.vaSpread1_1_Sheet1.Cells(2, 0).Text = "3" : F.vaSpread1_1_Sheet1.Cells(2, 1).Text = "あきたこまち"
        ' Sets the flag on row 2 only. SetActiveCell(0, 0) then picks the shipped 品種１ row for the
        ' delete routine.
        F.vaSpread1_1_Sheet1.Cells(2, 2).Value = 1
        F.vaSpread1_1_Sheet1.SetActiveCell(0, 0)
        Run("spSmeisai2")
        Assert.Equal("2:ひとめぼれ-,3:あきたこまち+", Sheet(F.vaSpread1_1_Sheet1))
        PickSheet(2)
        Run("spSmeisai3")       ' the only row: the list is left empty
        Assert.Equal(0, F.vaSpread1_2_Sheet1.RowCount)
        Titles()
        Assert.Equal(0, Save())
        Assert.Equal("2:ひとめぼれ-,3:あきたこまち+", Rows("TM_品種"))
        Assert.Equal("", Rows("TM_自由項目１"))
        Assert.Equal("1:1等+,2:2等+,3:3等+,4:規格外+,5:特上+,6:等外+", Rows("TM_品位"))
    End Sub

    ' Keys typed into a box, each through the control's own message handling (KeyPress joined).
    Private Sub Type(ByVal box As Control, ByVal keys As String)
        ' Each character is sent through the box's WndProc, so its key filtering applies. Reading
        ' Handle creates the handle if it is missing. Typing "a0" keeps only "0".
        For Each c In keys
            GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {Message.Create(box.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
        Next
    End Sub

    <Fact>
    Public Sub Save_refuses_blank_rows_bad_codes_a_port_out_of_range_and_repeated_codes()
        Start()
        Open()
        Titles()
        F.txtRS232CS.Text = ""
        Type(F.txtRS232CS, "a0")
        Assert.Equal("0", F.txtRS232CS.Text)
        ' Adds a blank row to the first list, which makes the first save refuse.
        Run("spTmeisai1")
        Assert.Equal(1, Save())
        Assert.StartsWith("マスタに空白行が存在します。", Messages.Last)
        ' Row 4 now duplicates code 2, and sheet 5 gets a non-numeric code. The non-numeric check,
        ' then the port check, are reported before the duplicate.
        F.vaSpread1_0_Sheet1.Cells(4, 0).Text = "2" : F.vaSpread1_0_Sheet1.Cells(4, 1).Text = "重複"
        F.vaSpread1_5_Sheet1.Cells(0, 0).Text = "A1"
        Assert.Equal(1, Save())
        Assert.StartsWith("自由項目4のコードで、数値以外のデータが入力されています。", Messages.Last)
        F.vaSpread1_5_Sheet1.Cells(0, 0).Text = "1"
        Assert.Equal(1, Save())
        ' The port 0 typed above is out of range.
        Assert.Equal("入力値が誤っています。", Messages.Last)
        ' leaving a port box keeps it within 1..999
        GetType(Control).GetMethod("OnValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F.txtRS232CS, {EventArgs.Empty})
        Assert.Equal("1", F.txtRS232CS.Text)
        Assert.Equal(1, Save())
        Assert.StartsWith("マスタに同じコードが存在します。", Messages.Last)
        ' One message for each of the four refused saves.
        Assert.Equal(4, Messages.Count)
        ' Nothing was written: the shipped rows, port "2" and the empty header remain.
        Assert.Equal("1:1等+,2:2等+,3:3等+,4:規格外+", Rows("TM_品位"))
        Dim rs = mCn1.Execute("SELECT ＲＳ２３２ＣＳ, 帳票ヘッダー FROM 初期値")
        Assert.Equal({"2", ""}, {CStr(rs.Fields(0).Value), CStr(rs.Fields(1).Value)})
        rs.Close()
    End Sub

    ' 移動 (SSCommand1_5): the databases and sample folders are copied to the chosen folder, the old
    ' folder emptied, alvotec.ini pointed at the new one, and the program ends (App_End).
    <Fact>
    Public Sub Move_data_folder_copies_the_data_and_points_the_settings_at_it()
        Start()
        Dim f = Open()
        ' An empty nested folder, to show that the copy and the emptying also reach subfolders.
        Directory.CreateDirectory(Path.Combine(DataDir, "00012345_00000001", "old"))    ' a folder in a folder too
        File.WriteAllText(Path.Combine(DataDir, "00012345_00000001", "W_1.jpg"), "image")
        Dim dest = Path.Combine(Path.GetTempPath(), "s001test", Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dest)
        f.SSRibbon4_4.PerformClick()    ' the page of the data folder
        ChooseFolder("cmdFsentaku_Click", dest)
        Answer(DialogResult.Yes)
        f.SSCommand1_5.PerformClick()
        ' The first four messages are the refusals: two for the page click and two for the move
        ' click. ExitCalls adds the same 2 + 2, plus 1 from the final App_End, making 5.
        Assert.Equal({"保存フォルダを変更する場合、強制終了されます。" & vbCrLf & "よろしいですか？", _
                      "保存フォルダの変更が完了しました。" & vbCrLf & "保存フォルダを変更したため、アプリケーションを終了します。"}, Messages.Skip(4))
        Assert.Equal(5, ExitCalls)
        Assert.Equal("image", File.ReadAllText(Path.Combine(dest, "00012345_00000001", "W_1.jpg")))
        ' Five databases plus W_1.jpg make 6 files. The empty "old" folder adds none.
        Assert.Equal(6, Directory.GetFiles(dest, "*", SearchOption.AllDirectories).Length)
        Assert.Empty(Directory.GetFileSystemEntries(DataDir))
        ' Reads alvotec.ini again into filePath4.
        getInifile()
        Assert.Equal(dest, filePath4)
    End Sub

    ' 変更 (SSCommand1_5_2): alvotec.ini is pointed at another folder with its own data, nothing is copied.
    <Fact>
    Public Sub Switch_data_folder_points_the_settings_at_the_chosen_folder()
        Start()
        Dim f = Open()
        Dim other = Path.Combine(DataDir, "other")
        MakeDatabases(other)
        f.SSRibbon4_4.PerformClick()    ' the page of the data folder
        ChooseFolder("cmdFsentaku2_Click", other)
        Answer(DialogResult.Yes)
        f.SSCommand1_5_2.PerformClick()
        ' Four refusals, the confirmation and the completion message.
        Assert.Equal(6, Messages.Count)
        Assert.Equal(5, ExitCalls)
        getInifile()
        Assert.Equal(other, filePath4)
        ' Only the five databases from MakeDatabases: nothing was copied in.
        Assert.Equal(5, Directory.GetFiles(other).Length)
        Assert.True(File.Exists(Path.Combine(DataDir, "Master.mdb")))
    End Sub

    ' 戻る (SSRibbon4_5) enables and shows the menu and closes the screen.
    <Fact>
    Public Sub Return_button_shows_the_menu_and_closes_the_screen()
        Start()
        ' Menu() clears Messages and ExitCalls, so the counts below start here.
        Dim m = Menu()
        m.Enabled = False       ' as the menu's 設定 button leaves it
        Dim f = Open()
        Assert.False(m.Visible)
        f.SSRibbon4_5.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.True(m.Visible)
        Assert.True(m.Enabled)
    End Sub

    <Fact>
    Public Sub Csv_import_refuses_a_repeated_code_and_can_replace_the_list_skipping_a_header()
        Start()
        Open()
        PickSheet(5)
        ' Code 1 repeats the shipped row, so the whole file is refused and 30 is not added either.
        ImportCsv("30,三十" & vbCrLf & "1,重複" & vbCrLf)
        Assert.Equal("2行目のコードが重複しています。", Messages.Last)
        Assert.Equal("1:項目４+", Rows("TM_自由項目４"))
        ' The header line is skipped and the shipped row is replaced. The 20-digit code is kept as
        ' written, in both the table and the grid.
        ImportCsv("コード,名称" & vbCrLf & "12345678901234567890,長いコード" & vbCrLf & "2,二" & vbCrLf, True, True)
        Assert.Equal("12345678901234567890:長いコード+,2:二+", Rows("TM_自由項目４"))
        Assert.Equal("12345678901234567890:長いコード+,2:二+", Sheet(F.vaSpread1_5_Sheet1))
    End Sub
End Class
