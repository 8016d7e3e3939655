Imports System.IO
Imports System.Reflection
Imports Xunit
Imports S001

' The result list (frmS0014) and the screens it opens, begun behind the licence check.
Public Class ListTests
    Implements IDisposable
    ''' <summary>
    ''' Default form instances are reached through this one object; Dispose sets the ones the tests
    ''' use back to Nothing, so the next access builds a new form.
    ''' </summary>
    Private ReadOnly F As S001.My.MyProject.MyForms = S001.My.MyProject.Forms
    ''' <summary>
    ''' Table prefixes are indexed by cmdsw1, the screen. cmdsw1 = 2 gives "TDJ", so Count("Main")
    ''' then queries TDJ_Main.
    ''' </summary>
    Private Shared ReadOnly Pre As String() = {"TDW", "TDB", "TDJ", "TDO"}

    ' Registers a sample as 追加 does (insData*), then stores an analyser result for it as the
    ' measurement does (Class_Sokutei.Data_Save): counts Detail1..52 = n, plus detail grains.
    Private Sub AddRecord(ByVal code As String, ByVal n As Integer)
        ' The sample number is read from the record counter of the same screen just after its
        ' insData call. It serves as the sample number of every save below.
        Dim no As Long
        Select Case cmdsw1
            Case 0 : F.frmS001.insDataW() : no = lngReccntW
            Case 1 : F.frmS001.insDataB() : no = lngReccntB
            Case 2 : F.frmS001.insDataJ() : no = lngReccntJ
            Case 3 : F.frmS001.insDataO() : no = lngReccntO
        End Select
        F.frmS001.chkCode.Checked = True
        ' The rice mode follows the screen as {1, 0, 2, 0}: screen 1 gives mode 0, and screen 3
        ' shares mode 0 with it.
        Dim s As New Class_Sokutei With {.m_nSoftNo = SOFTNO, .m_nSampleNo = no, .m_nRiceMode = {1, 0, 2, 0}(cmdsw1)}
        ' Most values depend on n so that the two records differ. With n = 2, Reseip is 2 and
        ' Sentubu 22, and UketukeCode is the code the caller passes ("102").
        Dim v As New Dictionary(Of String, Object) From {{"Year", 2024}, {"Month", 5}, {"Day", 10 + n}, {"Hour", 9}, {"Min", 0}, {"sec", 0},
            {"Reseip", n}, {"UketukeCode", code}, {"NinteiCode", 0}, {"Kenryousen", 1}, {"DoukatuUmu", 1}, {"HaigaZanzon", 0}, {"Sentubu", 20 + n}}
        For Each k In {"GasoR", "GasoG", "GasoB", "GasoC", "GasoT", "GasoAtumi", "GasoTate"} : v(k) = 1 : Next
        For Each k In {"Nagasa", "Haba", "Hakudo", "Atumi"}
            ' Each of the four distributions starts at 1 with step 1 and 10 classes, a mean of 5 +
            ' n/10 (5.2 for n = 2) and a spread of 0.5. Its 60 class values cycle as i Mod 7: 1,
            ' 2, …, 6, 0, 1, ….
            v(k & "_Start") = 1 : v(k & "_Kizami") = 1 : v(k & "_Kazu") = 10 : v(k & "_Ave") = 5 + n / 10 : v(k & "_Stdev") = 0.5
            For i = 1 To 60 : v(k & i) = i Mod 7 : Next
        Next
        ' Detail1 holds ten times n and Detail2 to Detail52 hold n, so n = 2 stores 20 and then 2
        ' in each of the other 51 fields.
        For i = 1 To 52 : v("Detail" & i) = If(i = 1, 10 * n, n) : Next
        ' Each entry is added value first and name second, so the name is the key under which the
        ' saves look it up.
        For Each kv In v : s.m_Data.Add(kv.Value, kv.Key) : Next
        ' Each of the three net-weight lists gets 28 entries of 0.02, keyed "1" to "28".
        For i = 1 To 28
            s.m_WNetWeight.Add(0.02, CStr(i)) : s.m_BNetWeight.Add(0.02, CStr(i)) : s.m_JNetWeight.Add(0.02, CStr(i))
        Next
        ' The total grain count is 61 * n: 61 for the first record and 122 for the second.
        s.m_nTotalTubu = 61 * n
        s.m_nKitai = 7
        ' The result is saved before any detail grain is added, so Detail_Save below is the only
        ' step that uses m_Detail.
        s.Data_Save()
        ' Count must match the four grains the loop below adds.
        s.m_Detail.Add(4, "Count") ' grains 1.8, 2.0, 2.2 and 2.4 mm thick, of kinds 0 to 3
        For i = 1 To 4
            ' Grain i gets i + n for its area, length, width and whiteness. For sample 2 (n = 2),
            ' grain 1 has 3 in each, thickness 1.8 and kind 0: the detail CSV row the export test
            ' expects.
            For Each k In {"AreaU", "AreaS", "Length", "Width", "Hakudo"} : s.m_Detail.Add(i + n, k & i) : Next
            s.m_Detail.Add(1.6 + 0.2 * i, "Thick" & i)
            s.m_Detail.Add(i - 1, "Hanbetsu" & i)
        Next
        s.Detail_Save()
        Dim t As New Class_Syokumi With {.m_nSoftNo = SOFTNO, .m_nSampleNo = no} ' the taste analyser's result
        ' For n = 2 the receipt is 52, the taste value 72 and C02 6.2. The print test looks for
        ' "食味計52" on a sheet and "6.2" in the list.
        For Each kv In New Dictionary(Of String, Object) From {{"UketukeNo", 50 + n}, {"STU", 70 + n}, {"C01", 19.5}, {"C02", 6 + n / 10}, {"C03", 15.2}, {"C04", 11.5}, {"DW", "D"}}
            t.m_Data.Add(kv.Value, kv.Key)
        Next
        t.Data_Save()
        ' Screen 3 gets no pictures and no image rows, which is why the delete and export tests
        ' check detail files only for screens 0 to 2.
        If cmdsw1 < 3 Then ' the analyser's pictures, saved as the measurement saves them
            Dim b As New Bitmap(120, 80)
            ' The red channel depends on n (40 or 80), so the two samples' pictures differ.
            Graphics.FromImage(b).Clear(Color.FromArgb(40 * n, 120, 60))
            ' Every one of the five Gazou_Save_Jpeg calls is given Form_Sokutei, whose PicResult
            ' now holds the bitmap.
            F.Form_Sokutei.PicResult.Image = b
            For k = 1 To 5 : s.Gazou_Save_Jpeg(F.Form_Sokutei, k) : Next
            s.m_bSokuteiGazou1 = True : s.m_bSokuteiGazou2 = True : s.m_bSokuteiGazou3 = True : s.m_bSokuteiGazou4 = True
            ' The four picture flags are set just before the image table is written.
            s.Gazou_DB_Save({0, 1, 0, 0})
        End If
    End Sub

    ' What frmS0015's search button does after the licence check; returns chkNyuryoku's refusal.
    Private Function Search() As Integer
        ' x is the screen's letter and names the dialog's methods; cmdsw1 = 2 gives "J" and so
        ' calls getData_J, dspMeisai_J and updSiborikomi_J.
        Dim d = F.frmS0015, x = "WBJO".Substring(cmdsw1, 1)
        ' A nonzero code from the entry check returns at once, before anything is searched or
        ' stored. The last test collects these codes: 3, 5, 7 and 9.
        Dim r = CInt(Run(d, "chkNyuryoku"))
        If r <> 0 Then Return r
        ' A nonzero result from getData clears the list's chart, and rows are shown only on zero.
        ' The search finding nothing in the last test leaves the list at 0 rows.
        If CInt(CallByName(d, "getData_" & x, CallType.Method)) <> 0 Then
            F.frmS0014.clearDrawBarChart2()
        Else
            CallByName(d, "dspMeisai_" & x, CallType.Method)
            F.frmS0014.fnc_SpreadChg()
        End If
        ' The conditions are stored on both branches, so a search finding nothing still keeps them
        ' in the 絞り込み table, as the last test checks.
        CallByName(d, "updSiborikomi_" & x, CallType.Method)
        ' Only open recordsets are closed, since closing an ADO recordset that is already closed
        ' raises an error.
        For Each rs In {mRs6, mRs10, mRs7, mRs11, mRs107, mRs111, mRs207, mRs211}
            If rs.State <> 0 Then rs.Close()
        Next
        ' The selection is emptied (DataKey back to one slot, count 0) before the list shows, so
        ' no row counts as ticked until sentakuData reads the ticks again.
        ReDim DataKey(0)
        lngKeycnt = 0
        F.frmS0014.Show()
        ' Label 0 gets the screen's total of samples and label 1 the number found; the open test
        ' expects "2" in label 1.
        F.frmS0014.lblSamplesu_0.Text = {lngWcount, lngBcount, lngJcount, lngOcount}(cmdsw1)
        F.frmS0014.lblSamplesu_1.Text = lngSamplesu
        ' The dialog is hidden, not closed, so the same instance and its entries stay in place.
        d.Hide()
        Return 0
    End Function

    ' The measurement screen's list button: the list opens, its search dialog runs cond then searches.
    Private Sub OpenList(Optional ByVal cond As Action = Nothing)
        ' The callback is registered before the list is shown, so it is in place when the list
        ' opens its search dialog.
        WhenShown(F.frmS0015, Sub()
                                  If cond IsNot Nothing Then cond()
                                  Search()
                              End Sub)
        F.frmS0014.Show()
        ' The measurement screen is hidden, as the list button hides it.
        F.frmS001.Hide()
        CheckDialogs()
    End Sub

    ' A left click on a cell of a grid, as the user gives it.
    Private Shared Sub ClickCell(ByVal sp As FarPoint.Win.Spread.FpSpread, ByVal r As Integer, ByVal c As Integer)
        Application.DoEvents()
        ' The grid's inner DataGridView comes from its private "_grid" field, and its protected
        ' OnCellMouseClick is invoked through reflection. The event arguments take column first,
        ' then row: ClickCell(sp, 1, 0) clicks row 1, column 0.
        Dim g = GetType(FarPoint.Win.Spread.FpSpread).GetField("_grid", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(sp)
        GetType(DataGridView).GetMethod("OnCellMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New DataGridViewCellMouseEventArgs(c, r, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))})
    End Sub

    ' The text of row r in the list's column headed h.
    Private Function Cell(ByVal r As Integer, ByVal h As String) As String
        With F.frmS0014.vaSpread1_Sheet1
            ' The column is the first one whose header text equals h; First throws
            ' InvalidOperationException if no header matches.
            Return .Cells(r, Enumerable.Range(0, .ColumnCount).First(Function(c) .ColumnHeader.Cells(0, c).Text = h)).Text
        End With
    End Function

    ''' <summary>
    ''' Fld reads a private instance field, writing it first when a value is given. Nothing cannot
    ''' be written this way, and an unknown name leaves fi as Nothing, so the next call on it
    ''' throws.
    ''' </summary>
    Private Shared Function Fld(ByVal o As Object, ByVal name As String, Optional ByVal value As Object = Nothing) As Object
        Dim fi = o.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        If value IsNot Nothing Then fi.SetValue(o, value)
        Return fi.GetValue(o)
    End Function

    ' Shows the print preview, prints from it through the print dialog, turns the PDF into PNG pages
    ' and returns its text.
    Private Function PrintThroughPreview(ByVal print As Action) As String
        ' since records the moment before printing and is passed to Printed. pages receives the
        ' preview's page count text, which must not be empty.
        Dim since = Date.Now, pages = ""
        WhenShown(Function(x) TypeOf x Is frmS0021, Sub(x)
                                                       pages = CType(x, frmS0021).BindingNavigatorCountItem.Text
                                                       CType(x, frmS0021).PrintToolStripButton.PerformClick()
                                                   End Sub)
        ' The print dialog's answer is arranged before print runs, because print opens the preview
        ' and the preview's print button opens that dialog.
        AcceptPrintDialog()
        print()
        CheckDialogs()
        Assert.NotEqual("", pages)
        Dim text = Printed(since, "")
        ' The PDF in DataDir is converted at 50 dpi into page-1.png, page-2.png and so on.
        ' WaitForExit makes sure the first page exists before it is checked.
        Process.Start("pdftoppm", "-png -r 50 """ & Path.Combine(DataDir, "sheet.pdf") & """ " & Path.Combine(DataDir, "page")).WaitForExit()
        Assert.True(File.Exists(Path.Combine(DataDir, "page-1.png")))
        Return text
    End Function

    ' What frmS0034's print button (SSRibbon1_3) does after the licence check: sheets or the list.
    Private Sub PrintSamples(ByVal p As frmS0034)
        p.pdc1.PrinterSettings = New Printing.PrinterSettings()
        ' blnBtnInsatu is True for this print button and False for the summary, so the form can
        ' tell the two paths apart.
        Fld(p, "blnBtnInsatu", True)
        ' sentakuData refills DataKey and lngKeycnt from the ticked rows. After everything is
        ' ticked, lngKeycnt is 2 here.
        F.frmS0014.sentakuData()
        Fld(p, "flgGraph", p.Option1_0.Checked)
        GraphGazo = 0
        ' Sheets take one page per sample; the list takes one page per 15 samples, rounded up. Two
        ' samples fill 1 page, and 16 would fill 2.
        intPageCount = If(p.Option1_0.Checked, lngKeycnt, CInt(Math.Ceiling(lngKeycnt / 15)))
        ' The print job is 1 for sheets and 2 for the list; the summary below uses 3.
        Fld(p, "intInsatuSyori", If(p.Option1_0.Checked, 1, 2))
        Run(p, "fncHiretuMode1")
        Run(p, "fncInsatuSyori")
    End Sub

    ' What its summary button (SSRibbon1_4) does after the licence check.
    Private Sub PrintSummary(ByVal p As frmS0034)
        Fld(p, "blnBtnInsatu", False)
        ' Whatever fncGetSiboridata returns is stored as the condition count. Rs4 is closed
        ' afterwards, so that call has to leave it open.
        Fld(p, "intSiboriCount", Run(p, "fncGetSiboridata"))
        CType(Fld(p, "Rs4"), ADODB.Recordset).Close()
        Fld(p, "intInsatuSyori", 3)
        intPageCount = 1
        Run(p, "fncInsatuSyori")
    End Sub

    ''' <summary>
    ''' This is the data connection of the current screen (mCn2, mCn4, mCn6 or mCn8 by cmdsw1), not
    ''' of the test's rice argument.
    ''' </summary>
    Private Shared Function Cn() As ADODB.Connection
        Return {mCn2, mCn4, mCn6, mCn8}(cmdsw1)
    End Function

    Private Shared Function Count(ByVal table As String) As Integer
        ' Count("Main") on screen 1 runs SELECT COUNT(*) FROM TDB_Main and returns the first field
        ' as an Integer.
        Return CInt(Cn.Execute("SELECT COUNT(*) FROM " & Pre(cmdsw1) & "_" & table).Fields(0).Value)
    End Function

    ' Every screen is closed after each test, so the next one starts on new default instances.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a copy, because closing a form removes it from OpenForms while the loop
        ' runs.
        For Each fm In Application.OpenForms.Cast(Of Form).Reverse.ToList ' frmS003 shows the list again when closed
            fm.Close()
        Next
        ' Setting a My.Forms property is allowed only with Nothing, and it discards that default
        ' instance.
        For Each n In {"frmS001", "Form_Sokutei", "frmS0014", "frmS0015", "frmS0012", "frmS0034", "frmS003", "frmS0035", "frmS0036", "Form_Gazou", "Form_Ryusen", "Form_RyusenS", "frmS0021"}
            CallByName(F, n, CallType.Set, New Object() {Nothing})
        Next
    End Sub

    ' The measurement screen is open with two records, as when its list button is pressed.
    Private Sub Setup(ByVal rice As Integer)
        ' AddRecord registers sample 1 with code 101 and sample 2 with code 102. Later tests rely
        ' on these numbers, for example "10" & sample number for the code.
        Start(rice)
        AddRecord("101", 1)
        AddRecord("102", 2)
        F.frmS001.Show()
    End Sub

    <Theory>
    <InlineData(0), InlineData(1), InlineData(2), InlineData(3)>
    Public Sub Open_lays_out_the_list_and_shows_every_record(ByVal rice As Integer)
        Setup(rice)
        ' Column 1's stored width is changed before the list opens, so the width of 111 checked
        ' below must come from the 検索 table.
        Cn.Execute("UPDATE " & Pre(rice) & "_検索 SET 幅1 = 111 WHERE ID = 1")
        OpenList()
        With F.frmS0014.vaSpread1_Sheet1
            Assert.Equal("サンプルNo", .ColumnHeader.Cells(0, 1).Text)
            Assert.Equal(111, CInt(.Columns(1).Width))
            Assert.Equal(2, .RowCount)
            Assert.Equal({"1", "2"}, {.Cells(0, 1).Text, .Cells(1, 1).Text})
        End With
        Assert.True(F.frmS0014.Enabled)
        Assert.Equal("2", F.frmS0014.lblSamplesu_1.Text)
    End Sub

    <Theory>
    <InlineData(0), InlineData(1), InlineData(2), InlineData(3)>
    Public Sub Search_filters_rows_keeps_its_conditions_and_refuses_a_wrong_entry(ByVal rice As Integer)
        Setup(rice)
        Dim d = F.frmS0015
        OpenList(Sub()
                     d.SSCheck1_3.Checked = True
                     d.imText1_F3.Text = "x1"
                     d.imText1_T3.Text = "102"
                     ' A letter in the from box is refused with 7. The box is then set to 102, so
                     ' the search runs over 102 to 102 and finds one row.
                     Assert.Equal(7, CInt(Run(d, "chkNyuryoku")))
                     d.imText1_F3.Text = "102"
                 End Sub)
        Assert.Equal(1, F.frmS0014.vaSpread1_Sheet1.RowCount)
        Assert.Equal("102", Cell(0, "受付コード"))
        ' The stored conditions keep the from code 102 in 前受付コード.
        Assert.Equal(102, CInt(Cn.Execute("SELECT 前受付コード FROM " & Pre(rice) & "_絞り込み WHERE 受付コード <> 0").Fields(0).Value))
        If rice = 3 Then Return ' その他 shows again only the code lists (frmS0015_Load)
        ' Dispose closes and discards every form. The reopened dialog must therefore get its ticks
        ' and codes back from the stored conditions, not from the old instance.
        Dispose()
        F.frmS001.Show()
        OpenList(Sub() Assert.Equal({"True", "102", "102"}, {F.frmS0015.SSCheck1_3.Checked.ToString, F.frmS0015.imText1_F3.Text, F.frmS0015.imText1_T3.Text}))
        Assert.Equal(1, F.frmS0014.vaSpread1_Sheet1.RowCount)
    End Sub

    <Theory>
    <InlineData(0), InlineData(3)>
    Public Sub Select_rows_ticks_all_none_or_one_and_shows_the_clicked_record(ByVal rice As Integer)
        Setup(rice)
        OpenList()
        With F.frmS0014
            ' SSCommand3_0 ticks every row and SSCommand3_1 clears all ticks. sentakuData after
            ' each gives counts of 2 and then 0.
            .SSCommand3_0.PerformClick()
            .sentakuData()
            Assert.Equal(2, lngKeycnt)
            .SSCommand3_1.PerformClick()
            .sentakuData()
            Assert.Equal(0, lngKeycnt)
            ' A click in column 0 of row 1 ticks only sample 2; DataKey starts at index 1, so
            ' DataKey(1) holds it.
            ClickCell(.vaSpread1, 1, 0)
            .sentakuData()
            Assert.Equal(1, lngKeycnt)
            Assert.Equal(2, DataKey(1).SAMPLENO)
            Assert.Equal("102", .txtUketukecd.Text)
            Assert.Equal("2", .txtSampleno.Text)
        End With
    End Sub

    <Theory>
    <InlineData(0), InlineData(1), InlineData(2)>
    Public Sub Images_of_the_current_row_open_in_the_viewer(ByVal rice As Integer)
        Setup(rice)
        OpenList()
        ' A click in column 2 only makes row 1 current without ticking it; the viewer then gets
        ' sample 2 through the svKey fields.
        ClickCell(F.frmS0014.vaSpread1, 1, 2)
        Dim shown As Integer = -1
        WhenShown(F.Form_Gazou, Sub()
                                    shown = F.Form_Gazou.ListHanbetu.Items.Count
                                    F.Form_Gazou.Close()
                                End Sub)
        With F.Form_Gazou ' the list's image button, after the licence check
            .nSoftNo = {svKey1, svKey3, svKey5}(rice)
            .nSampleNo = {svKey2, svKey4, svKey6}(rice)
            .nGazouMax = {F.frmS001.txtWDbunrui(13), F.frmS001.txtBDbunrui(10), F.frmS001.txtJDbunrui(19)}(rice)
            .nRiceMode = {1, 0, 2}(rice)
            Assert.Equal(2, .nSampleNo)
            ' And does not short-circuit, so fnc_GazouChk always runs and bGazou is read after it.
            If .fnc_GazouChk() And .bGazou = True Then .ShowDialog(F.frmS0014)
        End With
        CheckDialogs()
        Assert.True(shown > 0)
    End Sub

    <Theory>
    <InlineData(0), InlineData(1), InlineData(2), InlineData(3)>
    Public Sub Delete_removes_the_ticked_records_after_confirmation(ByVal rice As Integer)
        Setup(rice)
        OpenList()
        ' Row 0, sample 1, is the only ticked row.
        ClickCell(F.frmS0014.vaSpread1, 0, 0)
        F.frmS0014.sentakuData() ' the list's delete button, after the licence check
        ' Answering No leaves both records. Answering Yes removes sample 1 from Main and 食味判定, and
        ' on screens 0 to 2 also its weight row and its detail folder.
        Answer(DialogResult.No)
        Run(F.frmS0014, "delData")
        Assert.Equal(2, Count("Main"))
        Answer(DialogResult.Yes)
        Run(F.frmS0014, "delData")
        Assert.Contains("選択したデータを削除してもいいですか？", Messages)
        Assert.Equal({1, 1}, {Count("Main"), Count("食味判定")})
        Assert.Equal("2", Cell(0, "サンプルNo"))
        If rice < 3 Then
            Assert.Equal(1, Count("重比測定値"))
            Assert.False(Directory.Exists(GetDatailPath(SOFTNO, 1)))
            Assert.True(Directory.Exists(GetDatailPath(SOFTNO, 2)))
        End If
    End Sub

    <Theory>
    <InlineData(0), InlineData(1), InlineData(2), InlineData(3)>
    Public Sub Print_sheets_list_and_summary_through_the_preview_to_PDF(ByVal rice As Integer)
        Setup(rice)
        OpenList(Sub()
                     F.frmS0015.SSCheck1_3.Checked = True
                     F.frmS0015.imText1_F3.Text = "101"
                     F.frmS0015.imText1_T3.Text = "102"
                 End Sub)
        F.frmS0014.SSCommand3_0.PerformClick()
        Dim texts As New List(Of String)
        WhenShown(F.frmS0034, Sub()
                                  Dim p = F.frmS0034
                                  p.Check1.Checked = True
                                  texts.Add(PrintThroughPreview(Sub() PrintSamples(p)))
                                  p.Option1_1.Checked = True
                                  ' MasFlags_O is changed only for screen 3, before the list
                                  ' print.
                                  If rice = 3 Then MasFlags_O = 3 ' その他 shows 食味値 and タンパク質 only
                                  texts.Add(PrintThroughPreview(Sub() PrintSamples(p)))
                                  ' The summary is printed with a free-item condition set and its
                                  ' item list left empty, and it must still produce a page.
                                  Cn.Execute("UPDATE " & Pre(rice) & "_絞り込み SET 自由項目１コード = -1, 前自由項目１コード = 1, 後自由項目１コード = 1")
                                  mCn1.Execute("DELETE FROM TM_自由項目４") ' a free-item list left empty
                                  texts.Add(PrintThroughPreview(Sub() PrintSummary(p)))
                                  p.SSRibbon1_1.PerformClick()
                              End Sub)
        F.frmS0034.ShowDialog(F.frmS0014)
        CheckDialogs()
        Assert.Equal(3, texts.Count)
        ' Spaces are removed from each text before the contains checks below.
        Dim t = texts.Select(Function(x) x.Replace(" ", "")).ToList
        Assert.Contains("受付ｺｰﾄﾞ000000000102", t(0)) ' a sheet per sample, with its taste result
        Assert.Contains("食味計52", t(0))
        Assert.Contains("6.2", t(1))                 ' the list
        If rice = 3 Then Assert.DoesNotContain("19.5", t(1)) ' アミロース is not shown under タンパク質
        Assert.Contains("受付コード101～102", t(2))  ' the summary of the search
    End Sub

    <Theory>
    <InlineData(0), InlineData(3)>
    Public Sub Csv_export_writes_the_ticked_rows_and_their_detail_files(ByVal rice As Integer)
        Setup(rice)
        OpenList()
        F.frmS0014.SSCommand3_0.PerformClick()
        F.frmS0014.sentakuData() ' the list's CSV button, after the licence check
        ' x names the summary file, for example "WDetail.csv" on screen 0.
        Dim dir = Path.Combine(DataDir, "csv"), x = "WBJO".Substring(rice, 1)
        Directory.CreateDirectory(dir)
        ' Two passes: the summary only, then the summary with detail files. Each pass clicks once
        ' before the folder is given, and the refusal is expected twice in all.
        For Each detail In {False, True}
            WhenShown(F.frmS0012, Sub()
                                      F.frmS0012.SSOption1_1.Checked = detail
                                      F.frmS0012.SSOption1_0.Checked = Not detail
                                      F.frmS0012.SSRibbon1_0.PerformClick()
                                      strDirname = dir ' the folder its folder button (SSRibbon2) returns
                                      F.frmS0012.SSRibbon1_0.PerformClick()
                                  End Sub)
            F.frmS0012.ShowDialog(F.frmS0014)
            F.frmS0012.Dispose()
        Next
        Assert.Equal(2, Messages.FindAll(Function(m) m = "フォルダが指定されていません。").Count)
        ' The summary is read in the system's default code page. It has three lines: the header
        ' and the two ticked samples.
        Dim rows = File.ReadAllLines(Path.Combine(dir, x & "Detail.csv"), Text.Encoding.Default)
        Assert.Equal(3, rows.Length)
        Assert.StartsWith("""サンプルNo"",", rows(0))
        Assert.Contains("""102""", rows(2))
        If rice < 3 Then
            Dim d = File.ReadAllLines(Path.Combine(dir, x & "Detail_" & SOFTNO & "_2.csv"))
            ' The detail file of sample 2 starts with its header, then grain 1: the values
            ' AddRecord derived from 1 + 2.
            Assert.Equal({"""ID"",""AreaU"",""AreaS"",""Length"",""Width"",""Thick"",""Hakudo"",""Hanbetsu"",""Yobi1"",""Yobi2""", "1,3,3,3,3,1.8,3,0,0,0"}, d.Take(2))
        End If
    End Sub

    <Theory>
    <InlineData(0), InlineData(1), InlineData(2)>
    Public Sub Graph_of_the_ticked_samples_for_each_tab_and_option_with_settings_and_print(ByVal rice As Integer)
        Setup(rice)
        OpenList()
        F.frmS0014.SSCommand3_0.PerformClick()
        F.frmS0014.sentakuData() ' the list's graph button, after the licence check
        Dim g = F.frmS003
        g.Show()
        F.frmS0014.Hide()
        ' Screen 0 uses the first tab set and screens 1 and 2 the second; their options number 16
        ' and 17.
        Dim tabs = If(rice = 0, g.SSActiveTabs1_0, g.SSActiveTabs1_1), shown As New List(Of String)
        For i = 0 To tabs.TabPages.Count - 1
            tabs.SelectedIndex = i
            For Each o In Descendants(tabs.TabPages(i)).OfType(Of RadioButton)
                o.PerformClick()
                shown.Add(g.Label3_2.Text & "=" & g.Text1_0.Text & "/" & g.Text1_1.Text)
            Next
        Next
        Assert.Equal(If(rice = 0, 16, 17), shown.Count)
        ' Every option must report the two ticked samples and a mean with two decimals.
        Assert.All(shown, Sub(x) Assert.Matches("^.+=2/\d+\.\d\d$", x))
        Assert.Empty(Messages)
        WhenShown(F.frmS0035, Sub() ' its settings button, after the licence check
                                  Assert.Equal(g.Text1_4.Text, F.frmS0035.Text1_4.Text)
                                  ' The settings give pitch 1 and a range of 0 to 10, and the same
                                  ' values are copied into the graph form's boxes.
                                  F.frmS0035.Combo1.Text = "1"
                                  F.frmS0035.Text1_3.Text = "0"
                                  F.frmS0035.Text1_4.Text = "10"
                                  g.Text1_2.Text = F.frmS0035.Combo1.Text
                                  g.Text1_3.Text = F.frmS0035.Text1_3.Text
                                  g.Text1_4.Text = F.frmS0035.Text1_4.Text
                                  F.frmS0035.Close()
                              End Sub)
        F.frmS0035.ShowDialog(g)
        Run(g, "GraphSakusei")
        ' The taste values 71 and 72 (70 + n) average 71.5, outside 0 to 10, so no sample is
        ' counted.
        Assert.Equal("0", g.Text1_0.Text) ' 食味値 71.5 lies outside 0 to 10
        Dim text = PrintThroughPreview(Sub() ' its print button, after the licence check
                                           Dim p As New frmS0021
                                           g.pdc1.DefaultPageSettings.Landscape = True
                                           p.ptg1.Document = g.pdc1
                                           p.ppc1.Document = g.pdc1
                                           ' The count item is filled as the print button fills
                                           ' it, so the preview's page text is not empty.
                                           p.BindingNavigatorCountItem.Text = "/" & 1
                                           p.ShowDialog(g)
                                       End Sub)
        text = text.Replace(" ", "").Replace(vbLf, "")
        Assert.Contains("選択サンプル数0平均値0.00ピッチ1最小値0最大値10", text)
        g.Close() ' its close button, after the licence check: the list shows again
        Assert.True(F.frmS0014.Visible)
    End Sub

    Private Shared Function Descendants(ByVal c As Control) As IEnumerable(Of Control)
        ' This is a depth-first walk that yields each control before its children, so option
        ' buttons inside nested panels are found too.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Descendants(x)))
    End Function

    <Theory>
    <InlineData(0), InlineData(1), InlineData(2)>
    Public Sub Sieve_simulation_from_the_detail_databases_with_ranges_meshes_and_print(ByVal rice As Integer)
        Setup(rice)
        OpenList()
        F.frmS0014.SSCommand3_0.PerformClick()
        F.frmS0014.sentakuData() ' the list's sieve button, after the licence check
        Dim r = F.Form_Ryusen, yields As New List(Of String)
        WhenShown(r, Sub()
                         Dim t = r.vaSpread1_Sheet1
                         yields.Add(r.Text_Sample.Text & " " & t.Cells(1, 2).Text & " " & t.Cells(1, 4).Text)
                         ' Both samples hold thicknesses 1.8, 2.0, 2.2 and 2.4, so a 2.10 mesh
                         ' leaves two of the four on each side; this fits the expected 50.0 and
                         ' 50.0.
                         r.Combo_AmiUe.SelectedItem = "2.10"
                         yields.Add(t.Cells(1, 2).Text & " " & t.Cells(1, 4).Text)
                         WhenShown(F.Form_RyusenS, Sub() ' its ranges button, after the licence check
                                                       Dim d = F.Form_RyusenS
                                                       Assert.Equal("3.00", d.Combo_Max.Text)
                                                       d.Combo_Max.SelectedItem = "2.20"
                                                       d.SSOption_Dan_1.Checked = True
                                                       Assert.True(CBool(Run(d, "Check_Proc")))
                                                       r.Text_Min.Text = d.Combo_Min.Text
                                                       r.Text_Max.Text = d.Combo_Max.Text
                                                       ' Two tiers are set along with the new range; the
                                                       ' legend and graph are then redrawn, and the row now
                                                       ' has three cells.
                                                       r.nAmiDansu = 2
                                                       d.Close()
                                                   End Sub)
                         F.Form_RyusenS.ShowDialog(r)
                         Run(r, "Proc_Bunrui_Hanrei")
                         Run(r, "Graph_Proc")
                         yields.Add(t.Cells(1, 2).Text & " " & t.Cells(1, 3).Text & " " & t.Cells(1, 4).Text)
                         yields.Add(PrintThroughPreview(AddressOf r.Print_Proc))
                         r.Close()
                     End Sub)
        r.ShowDialog(F.frmS0014)
        CheckDialogs()
        Assert.Equal({"2 25.0 75.0", "50.0 50.0", "0.0 66.7 33.3"}, yields.Take(3)) ' 製品歩留: under / (middle) / on top
        Assert.Contains("2段選別", yields(3))
        ' Only the row's label is read: digits drawn in IPAGothic (stubs/fonts.conf) beside kanji reach the PDF with no
        ' text (cairo's PostScript maps them to no Unicode); the figures are those on screen above.
        Assert.Contains("製品歩留", yields(3))
    End Sub

    <Theory>
    <InlineData(0), InlineData(3)>
    Public Sub Move_dialog_sizes_the_ticked_records_and_moves_them_past_its_refusals(ByVal rice As Integer)
        Setup(rice)
        OpenList()
        ' Only row 1, sample 2, is ticked for moving.
        ClickCell(F.frmS0014.vaSpread1, 1, 0)
        F.frmS0014.sentakuData() ' the list's move button, after the licence check
        Dim sizes As New List(Of String), dest = Path.Combine(DataDir, "moved")
        WhenShown(F.frmS0036, Sub()
                                  Dim m = F.frmS0036
                                  ' The size label is read with and without the detail files. As
                                  ' checked below, these are the database size plus the detail
                                  ' folder's files, then the database alone, each divided by 1000
                                  ' with integer division.
                                  sizes.Add(m.Controls.Find("Label1", True)(0).Text)
                                  m.SSCheck3.Checked = False ' without the detail and image files
                                  sizes.Add(m.Controls.Find("Label1", True)(0).Text)
                                  ' The first click comes with no folder chosen, and the second
                                  ' names the program's own data folder. Each click must be
                                  ' refused, as the message list below shows.
                                  m.SSCommand1.PerformClick()
                                  DataFolder = filePath5 ' the folder its folder button (SSRibbon2) returns
                                  m.SSCommand1.PerformClick()
                                  m.SSCheck3.Checked = True
                                  ' The destination folder exists and the question is answered Yes
                                  ' before the click that moves the data.
                                  DataFolder = dest : m.Text1.Text = dest
                                  Directory.CreateDirectory(dest)
                                  Answer(DialogResult.Yes)
                                  m.SSCommand1.PerformClick()
                              End Sub)
        F.frmS0036.ShowDialog(F.frmS0014)
        CheckDialogs()
        Dim x = "WBJO".Substring(rice, 1), db = New FileInfo(Path.Combine(DataDir, x & "Data.mdb")).Length
        Dim files = If(rice = 3, 0, Directory.GetFiles(GetDatailPath(SOFTNO, 2)).Sum(Function(y) New FileInfo(y).Length))
        Assert.Equal({CStr((db + files) \ 1000) & "KByte", CStr(db \ 1000) & "KByte"}, sizes)
        Assert.Equal({"フォルダが選択されていません。", "すでに開かれているファイルなので選択できません。", Refusal, Refusal, dest & "へ選択データを移動しますか？", "データを移動しました。"}, Messages)
        Assert.Equal(2, Count("Main"))
        Dim cn As New ADODB.Connection
        cn.Open("provider=Microsoft.ACE.OLEDB.12.0;data source=" & Path.Combine(dest, x & "Data.mdb"))
        Dim rs = cn.Execute("SELECT サンプルNo FROM " & Pre(rice) & "_Main")
        ' The moved database holds one row, sample 2, and the next MoveNext must reach EOF.
        Assert.Equal(2, CInt(rs.Fields(0).Value))
        rs.MoveNext()
        Assert.True(rs.EOF)
        cn.Close()
        Assert.True(File.Exists(Path.Combine(dest, "Master.mdb")))
        Assert.Equal(rice < 3, File.Exists(Path.Combine(dest, "00012345_00000002", x & "Detail.mdb")))
    End Sub

    <Theory>
    <InlineData(0), InlineData(3)>
    Public Sub Layout_columns_shown_order_and_widths_are_saved_to_TDx_検索(ByVal rice As Integer)
        Setup(rice)
        OpenList()
        With F.frmS0014
            .SSRibbon4_1.PerformClick()
            For Each item In {"受付コード", "サンプルNo"} ' shown columns, from list 1 to list 2
                ' Each item's row is made current in the first list, then moved to the shown list.
                .vaSpread2_0_Sheet1.ActiveRowIndex = Enumerable.Range(0, .vaSpread2_0_Sheet1.RowCount).First(Function(r) .vaSpread2_0_Sheet1.Cells(r, 0).Text = item)
                .SSCommand1_0.PerformClick()
            Next
            ' Row 1 of the shown list is サンプルNo, and SSCommand2_0 moves it above 受付コード. The order
            ' is stored as 項目1 and 項目2 of row ID 3.
            .vaSpread2_1_Sheet1.ActiveRowIndex = 1
            .SSCommand2_0.PerformClick() ' サンプルNo up, before 受付コード
            Dim rs = Cn.Execute("SELECT 項目1, 項目2, 項目3 FROM " & Pre(rice) & "_検索 WHERE ID = 3")
            Assert.Equal({"サンプルNo", "受付コード", ""}, {rs.Fields(0).Value, rs.Fields(1).Value, rs.Fields(2).Value})
            ' Columns are counted from index 1; column 0 is the tick column that ClickCell uses.
            Dim sheet = .vaSpread1_Sheet1, shown = Enumerable.Range(1, sheet.ColumnCount - 1).Where(Function(c) sheet.Columns(c).Visible).Select(Function(c) sheet.ColumnHeader.Cells(0, c).Text)
            Assert.Equal({"サンプルNo", "受付コード"}, shown)
            .SSRibbon4_0.PerformClick()
            Application.DoEvents()
            Dim g = CType(GetType(FarPoint.Win.Spread.FpSpread).GetField("_grid", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(.vaSpread1), DataGridView)
            ' Widening a column through the inner grid must be stored at once as 幅2.
            g.Columns(2).Width = 133 ' the user widens 受付コード
            Assert.Equal(133, CInt(Cn.Execute("SELECT 幅2 FROM " & Pre(rice) & "_検索 WHERE ID = 3").Fields(0).Value))
        End With
    End Sub

    <Theory>
    <InlineData(0), InlineData(1), InlineData(2), InlineData(3)>
    Public Sub Return_shows_the_current_record_on_the_measurement_screen(ByVal rice As Integer)
        Setup(rice)
        OpenList()
        ClickCell(F.frmS0014.vaSpread1, 1, 2)
        Dim current = Cell(1, "サンプルNo")
        ' the list's close button, after the licence check
        Dim x = "WBJO".Substring(rice, 1), m = GetType(frmS001).Assembly.GetType("S001.modS001")
        Dim rs As ADODB.Recordset = {mRs2, mRs4, mRs104, mRs204}(rice)
        ' The screen picks the key fields: rice 2 uses svKey5 and svKey6. w2 holds the current
        ' sample number before the list is read again.
        Dim k1 = m.GetField("svKey" & (2 * rice + 1)), k2 = m.GetField("svKey" & (2 * rice + 2)), w2 = k2.GetValue(Nothing)
        ' The recordset is closed first so getMeisai can open it again. The loop then moves to the
        ' row of the current sample.
        If rs.State <> 0 Then rs.Close()
        Assert.Equal(0, CInt(m.GetMethod("getMeisai" & x).Invoke(Nothing, Nothing)))
        Do Until rs.EOF OrElse rs.Fields(Pre(rice) & "_Main.サンプルNo").Value = w2
            rs.MoveNext()
        Loop
        k1.SetValue(Nothing, CLng(rs.Fields(Pre(rice) & "_Main.ソフトNo").Value))
        k2.SetValue(Nothing, CLng(rs.Fields(Pre(rice) & "_Main.サンプルNo").Value))
        CallByName(F.frmS001, "dspMeisai" & x, CallType.Method)
        ' Only screens 0 to 2 load and draw the graph.
        If rice < 3 AndAlso CInt(m.GetMethod("getGraph" & x).Invoke(Nothing, Nothing)) = 0 Then CallByName(F.frmS001, "dspGraph" & x, CallType.Method)
        F.frmS001.dspMaster()
        F.frmS001.Show()
        F.frmS0015.Close()
        F.frmS0015.Dispose()
        F.frmS0014.Close()
        Assert.True(F.frmS001.Visible)
        Assert.Equal(current, F.frmS001.txtSampleno.Text)
        ' AddRecord gave codes 101 and 102, so the code is "10" followed by the sample number.
        Assert.Equal("10" & current, F.frmS001.txtUketukecd.Text)
    End Sub

    <Fact>
    Public Sub Search_refuses_empty_long_or_wrong_entries_and_too_many_conditions_and_keeps_a_search_finding_nothing()
        Setup(0)
        Dim codes As New List(Of Integer)
        OpenList(Sub()
                     Dim d = F.frmS0015
                     d.SSCheck1_3.Checked = True
                     ' The from codes tried are empty, 13 digits long, containing a letter, and
                     ' valid, with "600" as the to code. They are expected to give 3, 5, 7 and 0.
                     For Each v In {"", "1234567890123", "1x", "500"}
                         d.imText1_F3.Text = v
                         d.imText1_T3.Text = "600"
                         codes.Add(CInt(Run(d, "chkNyuryoku")))
                     Next
                     d.SSCheck1_1000.Checked = True
                     d.SSPanel1_2.Controls("imText1_F1000").Text = "2001"
                     ' A from value of 2001 with a to value of 0 is expected to be refused with 5.
                     d.SSPanel1_2.Controls("imText1_T1000").Text = "0"
                     codes.Add(CInt(Run(d, "chkNyuryoku")))
                     Dim ticks As New List(Of CheckBox) ' 35 detailed conditions and 受付コード, サンプルNo, 1, 2, then 8: 40
                     ' Candidates are 126 numbers from 1000, then 0, 1, 2 and 8. A number is
                     ' skipped when it has no to box, or (from 1000 on) when that box is not a
                     ' number editor.
                     For Each n In Enumerable.Range(1000, 126).Concat({0, 1, 2, 8})
                         Dim p = If(n < 1000, d.SSPanel1_0, d.SSPanel1_2), t = p.Controls("imText1_T" & n)
                         If t Is Nothing OrElse (n >= 1000 AndAlso Not TypeOf t Is GrapeCity.Win.Editors.GcNumber) Then Continue For
                         p.Controls("imText1_F" & n).Text = "1"
                         t.Text = "2"
                         ticks.Add(CType(p.Controls("SSCheck1_" & n), CheckBox))
                         ticks.Last.Checked = True
                         ' The check runs once at 2, before 8 is ticked, and expects 0 with 39
                         ' conditions. The check after the loop, with all 40, expects 9.
                         If n = 2 Then codes.Add(CInt(Run(d, "chkNyuryoku")))
                     Next
                     codes.Add(CInt(Run(d, "chkNyuryoku")))
                     ' Every tick is cleared before the search runs. Only 受付コード 500 to 600 is
                     ' left, which finds no row but is still stored, as the last assertion reads
                     ' 500.
                     ticks.ForEach(Sub(c) c.Checked = False)
                 End Sub)
        Assert.Equal({3, 5, 7, 0, 5, 0, 9}, codes)
        Assert.Equal(0, F.frmS0014.vaSpread1_Sheet1.RowCount)
        Assert.Equal(500, CInt(Cn.Execute("SELECT 前受付コード FROM TDW_絞り込み WHERE 受付コード <> 0").Fields(0).Value))
    End Sub
End Class
