Imports System.IO
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Xunit

' The lot summary (frmS004, menu button SSRibbon_Menu_5) and its lot label (frmS0042).
Public Class LotTests

    ' Three 精米 samples chosen in the list (DataKey) in lots 101, 101 and 202, with protein given
    ' dry (D), wet (W) and by moisture (A); sample 4 (lot 303) is not chosen.
    Private Sub ChooseSamples()
        ' Each row below is sample number, lot number, grain ratio, protein, moisture and DWA区分,
        ' in the order the three Put calls read them by index.
        Start(0)
        Dim s = {New Object() {1, 101, 80.0, 6.0, 15.0, "D"}, New Object() {2, 101, 70.0, 6.8, 15.0, "W"},
                 New Object() {3, 202, 90.0, 5.1, 15.0, "A"}, New Object() {4, 303, 50.0, 9.9, 15.0, "D"}}
        For Each r In s
            ' The three tables get rows with the same SOFTNO and sample number, so each sample's
            ' ratio, protein and moisture sit under one key.
            Put(mCn2, "TDW_Main", True, "ソフトNo", SOFTNO, "サンプルNo", r(0), "ロットNo", r(1))
            Put(mCn2, "TDW_重比測定値", True, "ソフトNo", SOFTNO, "サンプルNo", r(0), "大完全粒重比", r(2))
            Put(mCn2, "TDW_食味判定", True, "ソフトNo", SOFTNO, "サンプルNo", r(0), "タンパク質", r(3), "水分", r(4), "DWA区分", r(5))
        Next
        ' The first test expects only samples 1 to 3 in TDW_ロット集計 afterwards, so this sample 9 row
        ' must be cleared when the summary is rebuilt.
        Put(mCn2, "TDW_ロット集計", True, "ソフトNo", SOFTNO, "サンプルNo", 9, "ロットNo", "999")   ' left from an earlier run
        ' ReDim DataKey(3) gives indexes 0 to 3; only 1 to 3 are filled, so sample 4 is stored but
        ' never chosen.
        ReDim DataKey(3)
        For i = 1 To 3
            DataKey(i).SOFTNO = SOFTNO
            DataKey(i).SAMPLENO = i
        Next
        ' Each threshold group runs from highest to lowest; the lot label test expects the text
        ' 85.0%以上, matching 完全粒１ here.
        Put(mCn1, "TM_判定", True, "完全粒１", 85, "完全粒２", 84.9, "完全粒３", 70, "完全粒４", 69.9,
               "タンパク質１", 8, "タンパク質２", 7.9, "タンパク質３", 6.5, "タンパク質４", 6.4,
               "品種純度１", 90, "品種純度２", 89, "品種純度３", 70, "品種純度４", 69)
        ' With isNew False this overwrites the first 初期値 row; the header text is what the print
        ' test later looks for in the printed output.
        Put(mCn1, "初期値", False, "ロット一覧ヘッダー", "ロット集計表")
        getMaster()     ' as the settings and measurement screens read the masters
    End Sub

    <Fact>
    Public Sub Lot_summary_is_rebuilt_from_the_chosen_samples_and_shown()
        ChooseSamples()
        Dim f = S001.My.MyProject.Forms.frmS004
        f.Show()
        Dim rs = mCn2.Execute("SELECT サンプルNo, ロットNo, 完全粒重比, タンパク質 FROM TDW_ロット集計 ORDER BY サンプルNo")
        Dim rows As New List(Of String)
        Do Until rs.EOF
            rows.Add(rs.Fields(0).Value & " " & rs.Fields(1).Value & " " & rs.Fields(2).Value & " " & rs.Fields(3).Value)
            rs.MoveNext()
        Loop
        ' Protein is stored as given for D (6.0 stays 6) but changes for W and A (6.8 becomes 8,
        ' 5.1 becomes 6), so the DWA区分 handling is checked here.
        Assert.Equal({"1 101 80 6", "2 101 70 8", "3 202 90 6"}, rows)
        ' Lot 101 holds samples 1 and 2: count 2, protein (6+8)/2 = 7.0, grain ratio (80+70)/2 =
        ' 75.0; lot 202 holds only sample 3.
        Assert.Equal({"101 2 7.0 75.0", "202 1 6.0 90.0"}, Grid(f))
        ' GcShapeButton3 closes the summary, which leaves the form disposed.
        f.GcShapeButton3.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    ' A chosen sample with no grain ratio yet (not measured on the discriminator) is summarised too.
    <Fact>
    Public Sub A_sample_without_a_grain_ratio_is_summarised_too()
        ChooseSamples()
        Put(mCn2, "TDW_重比測定値", False, "大完全粒重比", DBNull.Value)     ' sample 1
        Dim f = S001.My.MyProject.Forms.frmS004
        f.Show()
        Assert.Empty(Messages)
        ' The null ratio still yields a row, so all three chosen samples are written.
        Assert.Equal(3, CInt(mCn2.Execute("SELECT COUNT(*) FROM TDW_ロット集計").Fields(0).Value))
        f.Close()
    End Sub

    <Fact>
    Public Sub With_no_samples_chosen_the_lot_summary_says_there_is_no_data()
        ChooseSamples()
        ' Only the unused index 0 is left, so no sample is chosen; the old sample 9 row must still
        ' be removed, giving a count of 0.
        ReDim DataKey(0)
        Dim f = S001.My.MyProject.Forms.frmS004
        f.Show()
        Assert.Equal({"ロットNoの集計データが0件です。"}, Messages)
        Assert.Empty(Grid(f))
        Assert.Equal(0, mCn2.Execute("SELECT COUNT(*) FROM TDW_ロット集計").Fields(0).Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub Lot_summary_preview_prints_the_lots_to_the_printer()
        ChooseSamples()
        Dim f = S001.My.MyProject.Forms.frmS004
        f.Show()
        f.FpSpread1_Sheet1.SetActiveCell(0, 0)
        f.Check1.Checked = True
        Dim pages As String = ""
        ' The preview form opens modally while printing, so the handler records its page count and
        ' presses its print button from inside.
        WhenShown(Function(x) TypeOf x Is frmS0021, Sub(x)
                                                           pages = CType(x, frmS0021).BindingNavigatorCountItem.Text
                                                           CType(x, frmS0021).PrintToolStripButton.PerformClick()
                                                       End Sub)
        AcceptPrintDialog()
        ' Printed only looks at output produced after this moment, which keeps earlier tests'
        ' print jobs out of the text.
        Dim since = Date.Now
        ' what GcShapeButton1_Click does after its Check_USBKEY
        f.pdc1.PrinterSettings = New PrinterSettings
        Run(f, "fncGetHeader")
        ' All grid rows on one page, which is why the preview shows "/ 1" and the print ends with
        ' 1/1ページ.
        SetField(f, "intMaxGyou", f.FpSpread1_Sheet1.RowCount)
        SetField(f, "intMaxPage", 1)
        Run(f, "fncInsatuSyori")
        Assert.Equal("/ 1", pages)
        Dim text = Printed(since, "ロット集計表")
        Assert.Matches("ロット集計表[\s\S]*1/1ページ", text)
        ' The printed body lists the grid rows in the same order and with the same formatting as
        ' the Grid assertion above.
        Assert.Matches("タンパク質\S*\s+完全粒Ave\s+101\s+2\s+7.0\s+75.0\s+202\s+1\s+6.0\s+90.0", text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Lot_label_is_printed_for_the_chosen_lot()
        ChooseSamples()
        Dim f = S001.My.MyProject.Forms.frmS004
        f.Show()
        f.FpSpread1_Sheet1.SetActiveCell(1, 0)      ' lot 202
        f.GcShapeButton2.PerformClick()
        Dim l = S001.My.MyProject.Forms.frmS0042
        Assert.Equal(4, l.cmbHinsyuJundo.Items.Count)
        l.cmbHinsyuJundo.SelectedIndex = 1
        l.cmbHini.SelectedIndex = 1
        l.Check1.Checked = False
        AcceptPrintDialog()
        Dim since = Date.Now
        ' what btnKakutei_Click does after its Check_USBKEY
        l.pdc1.PrinterSettings = New PrinterSettings
        Run(l, "fncInsatuSyori")
        Dim text = Printed(since, "米品質表示")
        ' The lot 202 label text appears four times in the printed output.
        Assert.Equal(4, Regex.Matches(text, "00000000202-12345").Count)
        Assert.Contains("2等", text)
        Assert.Contains("85.0%以上", text)
        ' btnBack disposes only the label form; the summary stays open and is closed separately.
        l.btnBack.PerformClick()
        Assert.True(l.IsDisposed)
        f.Close()
    End Sub

    Private Function Grid(ByVal f As frmS004) As String()
        With f.FpSpread1_Sheet1
            ' Each grid row becomes its first four cell texts joined by spaces, for example "101 2
            ' 7.0 75.0"; with no rows the result is empty.
            Return Enumerable.Range(0, .RowCount).Select(Function(r) String.Join(" ", Enumerable.Range(0, 4).Select(Function(c) .Cells(r, c).Text))).ToArray
        End With
    End Function

    ' Adds a row (or sets the first row) through a recordset, as the program's own saves do.
    Private Sub Put(ByVal cn As ADODB.Connection, ByVal table As String, ByVal isNew As Boolean, ByVal ParamArray nameValue() As Object)
        Dim rs As New ADODB.Recordset
        ' With isNew the query WHERE 1=0 fetches no rows, and AddNew appends one; otherwise the
        ' whole table is opened and the cursor stays on its first row, so only that row is
        ' changed.
        rs.Open("SELECT * FROM " & table & If(isNew, " WHERE 1=0", ""), cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If isNew Then rs.AddNew()
        ' nameValue must hold column, value pairs, so its length has to be even.
        For i = 0 To UBound(nameValue) Step 2
            rs.Fields(nameValue(i)).Value = nameValue(i + 1)
        Next
        rs.Update()
        rs.Close()
    End Sub
End Class
