''' <summary>
''' Simulates sorting grain by thickness through one or two sieve nets. It reads per-grain thickness
''' and class records from a detail Access file for each sample in DataKey, and weights them with
''' coefficients from TM_重量係数. The results go into a yield table (vaSpread1), a stacked histogram
''' drawn twice (VSDraw1 on screen, VSDraw2 for printing) and a landscape print page. The shared
''' value cmdsw1 (0, 1 or 2) chooses the detail file, the class rules and the table layout.
''' Init_Show must fill m_strBunrui and run Graph_Proc before the legend, table or print page are
''' meaningful. Printing reads whatever the last Graph_Proc left in the table and in VSDraw2.
''' </summary>
Public Class Form_Ryusen

    ''' <summary>
    ''' Category names for the current cmdsw1 mode, filled by Init_Show. Index n names the class
    ''' that Graph_Proc stores as lBunsyu2 = n. The on-screen legend labels and the printed legend
    ''' both read this array, so it must be filled before either is shown.
    ''' </summary>
    Dim m_strBunrui(4) As String                      '製品区分名称
    ''' <summary>
    ''' True only while Form_Ryusen_Load sets up the controls. Both combo handlers test it, so
    ''' setting the combo text during load does not start a redraw before Init_Show has run
    ''' Graph_Proc once.
    ''' </summary>
    Dim blnFormLoad As Boolean

    ''' <summary>
    ''' Graph_Proc and the click handler treat 1 as single-stage and any other value as two-stage,
    ''' while DrawBarChart2 and the print legend draw the lower net only when this equals 2.
    ''' </summary>
    Public nAmiDansu As Integer                         '選別網段数(1段↔2段)
    ''' <summary>
    ''' When one of these flags is False, Graph_Proc folds that category into the last (catch-all)
    ''' class, its legend label is disabled and its table row shows ***. bMizyuku is read for modes
    ''' 1 and 2; bDakuryu and bKona are read only for mode 0.
    ''' </summary>
    Public bMizyuku As Boolean                          '未熟粒分離有無
    Public bDakuryu As Boolean                          '砕粒分離有無
    Public bKona As Boolean                             '粉状質粒分離有無

    ''' <summary>
    ''' Print_Proc uses this to release the global memory handles returned by GetHdevmode and
    ''' GetHdevnames; the caller owns those handles.
    ''' </summary>
    Private Declare Function GlobalFree Lib "kernel32.dll" (ByVal hMem As IntPtr) As IntPtr

    ''' <summary>
    ''' Sets defaults before the first calculation: range 1.00 to 3.00 mm in 0.10 steps,
    ''' single-stage sorting and all three category flags on. Init_Show then builds the table and
    ''' the sample list and runs Graph_Proc once.
    ''' </summary>
    Private Sub Form_Ryusen_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '初期値
        blnFormLoad = True

        ' Graph_Proc reads these three boxes back with CDbl. With the defaults, (3.00 − 1.00) /
        ' 0.10 = 20, which gives 21 bins plus one extra label column.
        Text_Memori.Text = "0.10"
        Text_Min.Text = "1.00"
        Text_Max.Text = "3.00"

        nAmiDansu = 1

        Dim i As Long

        ' Each combo gets 13 sizes, 1.70 to 2.30 in 0.05 steps, formatted with two decimals. The
        ' same format is used for the chart labels, and DrawBarChart2 compares a combo value
        ' against the bin values to decide where to draw a net line.
        With Combo_AmiUe
            .Items.Clear()
            For i = 170 To 230 Step 5
                .Items.Add(Format(i / 100, "0.00"))
            Next
            ' The upper default (1.90) is above the lower default (1.70). The two-stage rule in
            ' Graph_Proc tests the lower net first, so a lower size at or above the upper one
            ' would leave the middle band empty.
            .Text = "1.90"
        End With
        With Combo_AmiShita
            .Items.Clear()
            For i = 170 To 230 Step 5
                .Items.Add(Format(i / 100, "0.00"))
            Next
            .Text = "1.70"
        End With

        ' The flags are set before Init_Show because Proc_Bunrui_Hanrei and Graph_Proc, both
        ' called from it, read them.
        bMizyuku = True
        bDakuryu = True
        bKona = True

        Init_Show()

        blnFormLoad = False

    End Sub

    ''' <summary>
    ''' Lays out the result table for the current mode and copies the selected samples from frmS0014
    ''' into vaSpread2. It then sets the category names, refreshes the legend and runs Graph_Proc.
    ''' The order matters: the legend needs m_strBunrui, and the closing sample-count check needs
    ''' Text_Sample, which Graph_Proc writes.
    ''' </summary>
    Public Sub Init_Show()
        Dim i As Integer
        Dim j As Integer
        Dim cnt As Integer
        Dim cnt2 As Integer
        Dim strPath As String

        '選別 規格値領域表示
        With vaSpread1_Sheet1
            ' All rows are hidden first, then only the rows the mode uses are shown. Row 1 is
            ' yield, row 2 class 0 share, row 3 class 1 share and row 4 class 2 share (mode 0
            ' only). The *** texts stay until Graph_Proc writes numbers.
            .Rows(0, .RowCount - 1).Visible = False
            .Cells(0, 1).Text = "原料"
            .Cells(0, 2).Text = "網下"
            .Cells(0, 3).Text = "網中"
            .Cells(0, 4).Text = "網上"
            .Cells(1, 0).Text = "製品歩留"
            Select Case cmdsw1
                Case 0
                    .Rows(0, 4).Visible = True
                    .Cells(2, 0).Text = "完全粒歩合"
                    .Cells(3, 0).Text = "砕粒混入率"
                    .Cells(3, 1).Text = "***"
                    .Cells(3, 2).Text = "***"
                    .Cells(3, 3).Text = "***"
                    .Cells(3, 4).Text = "***"
                    .Cells(4, 0).Text = "粉状質粒混入率"
                    .Cells(4, 1).Text = "***"
                    .Cells(4, 2).Text = "***"
                    .Cells(4, 3).Text = "***"
                    .Cells(4, 4).Text = "***"
                    ' Resizes the grid control so exactly the first five rows and all columns fit
                    ' without scrolling.
                    Call fncSpreadAutoSize(vaSpread1, vaSpread1_Sheet1, 5, .ColumnCount)
                Case 1
                    .Rows(0, 3).Visible = True
                    .Cells(2, 0).Text = "整粒歩合"
                    .Cells(3, 0).Text = "未熟粒混入率"
                    .Cells(3, 1).Text = "***"
                    .Cells(3, 2).Text = "***"
                    .Cells(3, 3).Text = "***"
                    .Cells(3, 4).Text = "***"
                    Call fncSpreadAutoSize(vaSpread1, vaSpread1_Sheet1, 4, .ColumnCount)
                Case 2
                    .Rows(0, 3).Visible = True
                    .Cells(2, 0).Text = "整粒歩合"
                    .Cells(3, 0).Text = "未熟粒混入率"
                    .Cells(3, 1).Text = "***"
                    .Cells(3, 2).Text = "***"
                    .Cells(3, 3).Text = "***"
                    .Cells(3, 4).Text = "***"
            End Select
        End With

        ' Builds the sample list from frmS0014's grid. Every source column after column 0 is
        ' copied one place to the left, because source column 0 holds the selection value tested
        ' below.
        With frmS0014.vaSpread1_Sheet1

            vaSpread2.SuspendLayout()

            ' One column fewer than the source, because source column 0 is not copied; the row
            ' count starts at 1 and grows as selected rows are found.
            vaSpread2_Sheet1.ColumnCount = .ColumnCount - 1
            vaSpread2_Sheet1.RowCount = 1

            cnt = 0
            vaSpread2_Sheet1.RowHeader.Columns.Default.Width = 0

            j = .GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
            For j = 0 To .GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data) - 1
                vaSpread2_Sheet1.ColumnHeader.Cells(0, j).Text = .ColumnHeader.Cells(0, j + 1).Text
                ' Copied widths are scaled to 85% so the list fits the narrower control.
                vaSpread2_Sheet1.Columns(j).Width = .Columns(j + 1).Width * 0.85
            Next

            cnt2 = 0
            ' Only rows whose column 0 value equals 1 are copied. cnt2 counts these rows, so the
            ' n-th selected row is paired with DataKey(n); the pink marking below is right only if
            ' DataKey lists the selected samples in that same order.
            For i = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                If .Cells(i, 0).Value = 1 Then
                    cnt2 = cnt2 + 1
                    cnt = cnt + 1
                    vaSpread2_Sheet1.RowCount = cnt
                    For j = 0 To .GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data) - 1
                        vaSpread2_Sheet1.Cells(cnt - 1, j).CellType = .Cells(i, j + 1).CellType
                        vaSpread2_Sheet1.Cells(cnt - 1, j).Text = .Cells(i, j + 1).Text
                    Next
                    ' Uses the same folder and file-name rule as Graph_Proc. A row turns pink
                    ' (255,192,192) when the detail file is absent, so the pink rows are exactly
                    ' the samples Graph_Proc skips.
                    strPath = GetDatailPath(DataKey(cnt2).SOFTNO, DataKey(cnt2).SAMPLENO)
                    Select Case cmdsw1
                        Case 0
                            strPath = strPath & "\" & "WDetail.mdb"
                        Case 1
                            strPath = strPath & "\" & "BDetail.mdb"
                        Case 2
                            strPath = strPath & "\" & "JDetail.mdb"
                    End Select
                    If Len(Dir(strPath, FileAttribute.Normal)) > 0 Then
                        vaSpread2_Sheet1.Rows(cnt - 1).BackColor = Color.FromArgb(255, 255, 255)
                    Else
                        vaSpread2_Sheet1.Rows(cnt - 1).BackColor = Color.FromArgb(255, 192, 192)
                    End If


                End If
            Next i

            ' Layout was suspended while rows were added one at a time; it is resumed once, so the
            ' control relayouts a single time.
            vaSpread2.ResumeLayout(True)

        End With

        ' These names feed the legend labels and the printed legend. Modes 1 and 2 use only three
        ' classes, so index 3 is left empty and its label is hidden by Proc_Bunrui_Hanrei.
        Select Case cmdsw1
            Case 0
                m_strBunrui(0) = "完全粒"
                m_strBunrui(1) = "砕粒"
                m_strBunrui(2) = "粉状質粒"
                m_strBunrui(3) = "その他"
            Case 1
                m_strBunrui(0) = "整粒"
                m_strBunrui(1) = "未熟粒"
                m_strBunrui(2) = "その他"
                m_strBunrui(3) = ""
            Case 2
                m_strBunrui(0) = "整粒"
                m_strBunrui(1) = "胴割粒"
                m_strBunrui(2) = "その他"
                m_strBunrui(3) = ""
        End Select

        '製品区分判例表示
        Call Proc_Bunrui_Hanrei()

        '***ｸﾞﾗﾌ作成***
        Call Graph_Proc()

        '分析画面から処理されている場合規格値を取り出す
        '取り出せない検体が存在する時、メッセージ表示
        If UBound(DataKey) <> Text_Sample.Text Then
            ' Graph_Proc has just stored in Text_Sample the number of samples whose detail file
            ' existed. A count below the number of DataKey entries means some samples were
            ' skipped, so this check only works after Graph_Proc has run.
            Call setMessage(1, "特徴量が含まれていないデータが存在します。" & vbCrLf & "※特徴量がないデータは背景色ピンクで表しています。")
        End If

    End Sub
    ''' <summary>
    ''' Handler shared by three ribbon buttons and dispatched by control name: settings dialog,
    ''' print, close. Check_USBKEY runs before any of them.
    ''' </summary>
    Private Sub SSRibbon_Right_Click(sender As System.Object, e As System.EventArgs) Handles SSRibbon_Right_1.Click, SSRibbon_Right_2.Click, SSRibbon_Right_3.Click
        Dim btn As GrapeCity.Win.Buttons.GcShapeButton

        btn = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)

        Call Check_USBKEY()

        'カーソルを待機にする
        Cursor = Cursors.WaitCursor

        Select Case btn.Name
            Case "SSRibbon_Right_1"
                '分類範囲設定表示
                Call Form_RyusenS.ShowDialog(Me)
                ' The dialog is modal, so the lines below run only after it closes. Whatever
                ' values nAmiDansu and the three flags hold at that point are applied to the
                ' legend, the net controls and a fresh Graph_Proc.
                Call Form_RyusenS.Dispose()
                GC.Collect()

                '製品区分判例表示
                Call Proc_Bunrui_Hanrei()
                ' In single-stage mode the lower-net line is greyed and its combo is disabled. The
                ' combo keeps its value, but Graph_Proc does not read it while nAmiDansu = 1.
                If nAmiDansu = 1 Then
                    Line_AmiShita.BackColor = Color.FromArgb(192, 192, 192)
                    Label_AmiShita.Enabled = False
                    Combo_AmiShita.Enabled = False
                    Label_Dan.Text = "1段選別"
                Else
                    Line_AmiShita.BackColor = Color.FromArgb(255, 128, 0)
                    Label_AmiShita.Enabled = True
                    Combo_AmiShita.Enabled = True
                    Label_Dan.Text = "2段選別"
                End If
                ' Recalculates so the table and both charts reflect the new stage count and
                ' category flags.
                Graph_Proc()
            Case "SSRibbon_Right_2"
                ' Print_Proc prints the current table and the VSDraw2 image, so it shows the
                ' result of the most recent Graph_Proc.
                Print_Proc()
            Case "SSRibbon_Right_3"
                Me.Close()
        End Select

        'カーソルをもとに戻す
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the category names into the four legend labels and enables each label to match the
    ''' flags. A disabled label marks a category that Graph_Proc is currently folding into the last
    ''' class.
    ''' </summary>
    Private Sub Proc_Bunrui_Hanrei()
        '製品区分判例表示
        'ラベルセット
        Label_Bunrui_0.Text = m_strBunrui(0)
        Label_Bunrui_1.Text = m_strBunrui(1)
        Label_Bunrui_2.Text = m_strBunrui(2)
        Label_Bunrui_3.Text = m_strBunrui(3)

        Select Case cmdsw1
            Case 0
                If bDakuryu Then
                    Label_Bunrui_1.Enabled = True
                Else
                    Label_Bunrui_1.Enabled = False
                End If
                If bKona Then
                    Label_Bunrui_2.Enabled = True
                Else
                    Label_Bunrui_2.Enabled = False
                End If
                Label_Bunrui_0.Enabled = True
                Label_Bunrui_3.Enabled = True
                ' Only mode 0 has a fourth class, so only here are the fourth label and its colour
                ' swatch shown; modes 1 and 2 hide them.
                Label_Bunrui_3.Visible = True
                Shape_Bunrui_3.Visible = True
            Case 1
                ' Modes 1 and 2 read the same flag, bMizyuku, for class 1; bDakuryu and bKona have
                ' no effect in these modes.
                If bMizyuku Then
                    Label_Bunrui_1.Enabled = True
                Else
                    Label_Bunrui_1.Enabled = False
                End If

                Label_Bunrui_0.Enabled = True
                Label_Bunrui_2.Enabled = True
                Label_Bunrui_3.Visible = False
                Shape_Bunrui_3.Visible = False
            Case 2
                If bMizyuku Then
                    Label_Bunrui_1.Enabled = True
                Else
                    Label_Bunrui_1.Enabled = False
                End If

                Label_Bunrui_0.Enabled = True
                Label_Bunrui_2.Enabled = True
                Label_Bunrui_3.Visible = False
                Shape_Bunrui_3.Visible = False

        End Select

    End Sub

    ''' <summary>
    ''' Update repaints the combo before the slower Graph_Proc runs. During load the redraw is
    ''' skipped because Init_Show runs Graph_Proc itself.
    ''' </summary>
    Private Sub Combo_AmiUe_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Combo_AmiUe.SelectedIndexChanged
        Combo_AmiUe.Update()
        If Not blnFormLoad Then
            Call Graph_Proc()
        End If
    End Sub

    Private Sub Combo_AmiShita_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Combo_AmiShita.SelectedIndexChanged
        Combo_AmiShita.Update()
        If Not blnFormLoad Then
            Call Graph_Proc()
        End If
    End Sub

    ''' <summary>
    ''' Core calculation. It loads 52 weight coefficients for the mode, builds the bins from the
    ''' range boxes, then reads every grain record of every sample with an existing detail file.
    ''' Each grain inside the range is assigned a net band and a class. Its coefficient is added to
    ''' dHaba for the table, and its count is added to dData for the chart. Finally it fills the
    ''' table and redraws both charts.
    ''' </summary>
    Private Sub Graph_Proc()

        Dim mCn2 As ADODB.Connection
        ' r3 is the total weight of all classes and bands; r1 and r2 are the middle-band and
        ' top-band shares of it in percent.
        Dim r1, r2, r3 As Decimal
        Dim r10 As Decimal
        Dim s1 As Integer
        ' Row 0 holds the bin labels (lower edge of each bin); rows 1 to 4 hold grain counts for
        ' classes 0 to 3 in each bin.
        Dim dData(,) As Decimal                             '基本配列

        ' Summed coefficient weight indexed by class 0..3 and band 0..2, where band 0 is below the
        ' lower (or only) net, band 1 between the nets and band 2 on top of the upper net.
        Dim dHaba(3, 2) As Double                           '棒配置

        Dim dWBuff As Decimal                               '値受渡し

        ' Coefficient per hanbetsu value: the grain's hanbetsu value itself is the index. Slots
        ' 0..51 are filled from the table.
        Dim dJyuSetei(52) As Decimal                        '重量(設定値)

        Dim n1 As Integer
        Dim cnt As Integer
        Dim lLine As Integer      'ループ数（行）
        Dim lBunsyu As Long      '分枝用
        Dim lBunsyu2 As Long       '分枝用
        Dim lBunsyu3 As Long       '分枝用

        Dim MaxVal As Decimal '領域内チェック最大値

        Dim MinVal As Decimal '領域内チェック最小値
        Dim BunTani As Decimal '領域内チェック分単位
        Dim dBwork As Double
        Dim ndanbetsu As Long

        Dim iSample_Count As Long
        Dim m_lngSoftNo As Long
        Dim m_lngSampleNo As Long

        '2008.09.12
        Dim DBRs As ADODB.Recordset
        Dim Sql As String
        Dim strMdb As String
        Dim dataFilestr As String
        Dim strTableName As String


        ' Only the current record of TM_重量係数 is read. Each mode takes its 52 coefficients from a
        ' different field range: mode 1 uses fields 1–52, mode 0 fields 53–104 and mode 2 fields
        ' 105–156. For example, s1 = 0 in mode 0 reads field 53.
        Sql = "select * from TM_重量係数"
        'DBテーブル取得
        DBRs = mCn1.Execute(Sql)

        Select Case cmdsw1
            Case 0
                For s1 = 0 To 51
                    dJyuSetei(s1) = DBRs.Fields(s1 + 53).Value
                Next
            Case 1
                For s1 = 0 To 51
                    dJyuSetei(s1) = DBRs.Fields(s1 + 1).Value
                Next
            Case 2
                For s1 = 0 To 51
                    dJyuSetei(s1) = DBRs.Fields(s1 + 105).Value
                Next
            Case Else
                ' Any other mode leaves the table and charts as they were.
                Exit Sub
        End Select

        DBRs.Close()

        ' The range and step come from the text boxes; text that CDbl cannot convert raises an
        ' error here.
        MinVal = CDbl(Text_Min.Text)
        MaxVal = CDbl(Text_Max.Text)
        BunTani = CDbl(Text_Memori.Text)

        ' The bin count includes both ends. Defaults: Int((3.00 − 1.00) / 0.10) + 1 = 21.
        ndanbetsu = Int((MaxVal - MinVal) / BunTani) + 1

        ' The second dimension runs 0..ndanbetsu, one column more than the bin count. That column
        ' only holds a label one step past the maximum (3.10 with the defaults), which
        ' DrawBarChart2 does not print.
        ReDim dData(4, ndanbetsu)
        dWBuff = MinVal

        For cnt = 0 To ndanbetsu
            dData(0, cnt) = dWBuff
            dWBuff = dWBuff + BunTani
        Next

        ' frmS0014.sentakuData is called before DataKey is read below.
        Call frmS0014.sentakuData()

        ' DataKey is read from index 1; index 0 is never used for a sample here.
        For n1 = 1 To UBound(DataKey)
            m_lngSoftNo = DataKey(n1).SOFTNO
            m_lngSampleNo = DataKey(n1).SAMPLENO

            strMdb = GetDatailPath(m_lngSoftNo, m_lngSampleNo)

            '判別データ取得
            '2008.09.09
            Select Case cmdsw1
                Case 0
                    strMdb = strMdb & "\" & "WDetail.mdb"
                    strTableName = "WDetail"
                Case 1
                    strMdb = strMdb & "\" & "BDetail.mdb"
                    strTableName = "BDetail"
                Case 2
                    strMdb = strMdb & "\" & "JDetail.mdb"
                    strTableName = "JDetail"
                Case Else
                    Exit Sub
            End Select

            ' Dir returns the file name when the file exists and an empty string otherwise. Only
            ' existing files are opened and counted in iSample_Count.
            dataFilestr = Dir(strMdb, FileAttribute.Normal)

            If Len(dataFilestr) > 0 Then
                iSample_Count = iSample_Count + 1

                ' Each detail file is opened through its own ACE OLEDB connection, which is closed
                ' after its records are read.
                dataFilestr = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strMdb & ";"
                mCn2 = New ADODB.Connection
                mCn2.Open(dataFilestr)

                DBRs = New ADODB.Recordset
                ' Opens the whole table (adCmdTable = 2) with a keyset cursor (1) and optimistic
                ' locking (3); records are then only read.
                DBRs.Open(strTableName, mCn2, 1, 3, 2)

                Do Until DBRs.EOF = True
                    r10 = DBRs.Fields("Thick").Value           '厚さ
                    ' The range is inclusive at both ends. Grains outside it are ignored for both
                    ' the table and the chart, and lLine counts the grains kept.
                    If (r10 >= MinVal) And (r10 <= MaxVal) Then
                        lLine = lLine + 1
                        If nAmiDansu = 1 Then                      '選別段数=1
                            ' The combo text is converted implicitly for the comparison. A grain
                            ' exactly at the net size stays on top: with the upper net at 1.90, a
                            ' grain of 1.90 goes to band 2 and one of 1.89 goes to band 0.
                            If r10 < Combo_AmiUe.Text Then    '上段の網で仕分け
                                lBunsyu = 0
                            Else
                                lBunsyu = 2
                            End If
                        Else
                            ' The lower net is tested first. Below it is band 0, from it up to the
                            ' upper net is band 1, and at or above the upper net is band 2.
                            If r10 < Combo_AmiShita.Text Then        '2段選別の下段
                                lBunsyu = 0
                            ElseIf r10 < Combo_AmiUe.Text Then      '2段選別の中段
                                lBunsyu = 1
                            Else
                                lBunsyu = 2
                            End If
                        End If

                        ' Maps hanbetsu to class 0..3 with mode-specific thresholds. Mode 0 uses
                        ' four classes; modes 1 and 2 use three, so class 3 stays empty in those
                        ' modes.
                        Select Case cmdsw1
                            Case 0
                                ' Mode 0 example: hanbetsu 2 gives class 0, 4 gives class 2, 11
                                ' gives class 1, and 7 or 12 give class 3. The order of tests
                                ' matters, because 11 must be checked after the ≤5 range.
                                If DBRs.Fields("hanbetsu").Value <= 2 Then
                                    lBunsyu2 = 0
                                ElseIf DBRs.Fields("hanbetsu").Value <= 5 Then
                                    lBunsyu2 = 2
                                ElseIf DBRs.Fields("hanbetsu").Value = 11 Then
                                    lBunsyu2 = 1
                                Else
                                    lBunsyu2 = 3
                                End If

                                ' A category turned off is not dropped: its grains move to class
                                ' 3, so totals and yields still include them.
                                If Not bDakuryu And lBunsyu2 = 1 Then
                                    lBunsyu2 = 3
                                End If
                                If Not bKona And lBunsyu2 = 2 Then
                                    lBunsyu2 = 3
                                End If

                            Case 1
                                ' Mode 1 example: hanbetsu 3 gives class 0, 8 gives class 1 and 9
                                ' gives class 2; with bMizyuku off, 8 also goes to class 2.
                                If (DBRs.Fields("hanbetsu").Value <= 3) Then
                                    lBunsyu2 = 0
                                ElseIf DBRs.Fields("hanbetsu").Value <= 8 Then
                                    lBunsyu2 = 1
                                Else
                                    lBunsyu2 = 2
                                End If
                                If Not bMizyuku And lBunsyu2 = 1 Then
                                    lBunsyu2 = 2
                                End If

                            Case 2
                                ' Mode 2 uses wider bands than mode 1: 0–5 gives class 0, 6–10
                                ' gives class 1 and anything higher gives class 2.
                                If (DBRs.Fields("hanbetsu").Value <= 5) Then
                                    lBunsyu2 = 0
                                ElseIf (DBRs.Fields("hanbetsu").Value <= 10) Then
                                    lBunsyu2 = 1
                                Else
                                    lBunsyu2 = 2
                                End If
                                If Not bMizyuku And lBunsyu2 = 1 Then
                                    lBunsyu2 = 2
                                End If

                        End Select

                        ' The table works with weights: each grain adds the coefficient for its
                        ' own hanbetsu value to its class and band cell.
                        dHaba(lBunsyu2, lBunsyu) = dHaba(lBunsyu2, lBunsyu) + dJyuSetei(DBRs.Fields("hanbetsu").Value)
                        ' The chart works with counts in bins. With the defaults, 1.87 gives
                        ' Int(0.87 / 0.10) = 8. A grain exactly at the 3.00 maximum gives bin 20,
                        ' the last real bin.
                        lBunsyu3 = Int((r10 - MinVal) / BunTani)
                        dData(lBunsyu2 + 1, lBunsyu3) = dData(lBunsyu2 + 1, lBunsyu3) + 1
                    End If

                    DBRs.MoveNext()

                Loop
                ' The recordset and its connection are closed per sample, before the next DataKey
                ' entry opens another file.
                DBRs.Close()
                mCn2.Close()
            End If

        Next n1

        'ﾃﾞｰﾀ表示
        Text_Sample.Text = iSample_Count

        ' Total weight over all 12 class-and-band cells. It is the denominator for the
        ' raw-material and yield percentages.
        r3 = dHaba(0, 0) + dHaba(0, 1) + dHaba(0, 2) + dHaba(1, 0) + dHaba(1, 1) + dHaba(1, 2) + dHaba(2, 0) + dHaba(2, 1) + dHaba(2, 2) + dHaba(3, 0) + dHaba(3, 1) + dHaba(3, 2)

        ' If no grain fell in the range or the total weight is zero, the table keeps the numbers
        ' from the previous run, while the charts are still redrawn from the empty counts.
        If lLine > 0 And r3 > 0 Then

            With vaSpread1_Sheet1
                ' Column 1 is the raw-material column, always 100. Columns 2, 3 and 4 are
                ' below-net, middle and on-top bands.
                .Cells(1, 1).Text = 100

                ' Example: band totals of 40 below, 0 middle and 60 on top give r2 = 60 and r1 =
                ' 0. r10 is then 100 − 60 − 0 = 40, so the below-net share is the remainder rather
                ' than computed separately. r10, which held a thickness until now, is reused for
                ' this share.
                r2 = (dHaba(0, 2) + dHaba(1, 2) + dHaba(2, 2) + dHaba(3, 2)) / CDbl(r3) * 100
                r1 = (dHaba(0, 1) + dHaba(1, 1) + dHaba(2, 1) + dHaba(3, 1)) / CDbl(r3) * 100
                r10 = 100 - r2 - r1

                .Cells(1, 2).Text = Format(r10, "0.0")
                .Cells(1, 3).Text = Format(r1, "0.0")
                .Cells(1, 4).Text = Format(r2, "0.0")

                ' Row 2, column 1 is class 0's share of the total weight across all bands.
                .Cells(2, 1).Text = Format((dHaba(0, 0) + dHaba(0, 1) + dHaba(0, 2)) / CDbl(r3) * 100, "0.0")

                '2008.09.12
                dBwork = dHaba(0, 0) + dHaba(1, 0) + dHaba(2, 0) + dHaba(3, 0)
                ' Row 2 for each band is class 0's share within that band. A band with no weight
                ' shows 0.0 instead of dividing by zero; the same guard repeats for every band and
                ' row below.
                If dBwork = 0 Then
                    .Cells(2, 2).Text = "0.0"
                Else
                    .Cells(2, 2).Text = Format(dHaba(0, 0) / dBwork * 100, "0.0")
                End If

                dBwork = dHaba(0, 1) + dHaba(1, 1) + dHaba(2, 1) + dHaba(3, 1)
                If dBwork = 0 Then
                    .Cells(2, 3).Text = "0.0"
                Else
                    .Cells(2, 3).Text = Format(dHaba(0, 1) / dBwork * 100, "0.0")
                End If

                dBwork = dHaba(0, 2) + dHaba(1, 2) + dHaba(2, 2) + dHaba(3, 2)
                If dBwork = 0 Then
                    .Cells(2, 4).Text = "0.0"
                Else
                    .Cells(2, 4).Text = Format(dHaba(0, 2) / dBwork * 100, "0.0")
                End If

                ' Row 3 carries numbers only when the mode's class-1 flag is on. Otherwise class 1
                ' is empty, because its grains went to the last class, and the row is greyed with
                ' ***.
                If (cmdsw1 = 0 And bDakuryu) Or (cmdsw1 = 1 And bMizyuku) Or (cmdsw1 = 2 And bMizyuku) Then
                    .Cells(3, 0).BackColor = Color.FromArgb(255, 255, 255)
                    .Cells(3, 1).BackColor = Color.FromArgb(255, 255, 255)
                    .Cells(3, 1).Text = Format((dHaba(1, 0) + dHaba(1, 1) + dHaba(1, 2)) / CDbl(r3) * 100, "0.0")

                    '2008.09.12
                    dBwork = dHaba(0, 0) + dHaba(1, 0) + dHaba(2, 0) + dHaba(3, 0)
                    If dBwork = 0 Then
                        .Cells(3, 2).BackColor = Color.FromArgb(255, 255, 255)
                        .Cells(3, 2).Text = "0.0"
                    Else
                        .Cells(3, 2).BackColor = Color.FromArgb(255, 255, 255)
                        .Cells(3, 2).Text = Format(dHaba(1, 0) / dBwork * 100, "0.0")
                    End If

                    dBwork = dHaba(0, 1) + dHaba(1, 1) + dHaba(2, 1) + dHaba(3, 1)
                    If dBwork = 0 Then
                        .Cells(3, 3).BackColor = Color.FromArgb(255, 255, 255)
                        .Cells(3, 3).Text = "0.0"
                    Else
                        .Cells(3, 3).BackColor = Color.FromArgb(255, 255, 255)
                        .Cells(3, 3).Text = Format(dHaba(1, 1) / dBwork * 100, "0.0")
                    End If

                    dBwork = dHaba(0, 2) + dHaba(1, 2) + dHaba(2, 2) + dHaba(3, 2)
                    If dBwork = 0 Then
                        .Cells(3, 4).BackColor = Color.FromArgb(255, 255, 255)
                        .Cells(3, 4).Text = "0.0"
                    Else
                        .Cells(3, 4).BackColor = Color.FromArgb(255, 255, 255)
                        .Cells(3, 4).Text = Format(dHaba(1, 2) / dBwork * 100, "0.0")
                    End If
                Else
                    ' Grey (224,224,224) with *** marks a category currently folded into the last
                    ' class; white is restored whenever the flag is on again.
                    .Cells(3, 0).BackColor = Color.FromArgb(224, 224, 224)
                    .Cells(3, 1).Text = "***"
                    .Cells(3, 1).BackColor = Color.FromArgb(224, 224, 224)
                    .Cells(3, 2).Text = "***"
                    .Cells(3, 2).BackColor = Color.FromArgb(224, 224, 224)
                    .Cells(3, 3).Text = "***"
                    .Cells(3, 3).BackColor = Color.FromArgb(224, 224, 224)
                    .Cells(3, 4).Text = "***"
                    .Cells(3, 4).BackColor = Color.FromArgb(224, 224, 224)
                End If

                ' Row 4 exists only in mode 0 (it is hidden in modes 1 and 2), so it is filled or
                ' greyed only there.
                If cmdsw1 = 0 Then
                    If bKona Then
                        .Cells(4, 0).BackColor = Color.FromArgb(255, 255, 255)
                        .Cells(4, 1).BackColor = Color.FromArgb(255, 255, 255)
                        .Cells(4, 1).Text = Format((dHaba(2, 0) + dHaba(2, 1) + dHaba(2, 2)) / CDbl(r3) * 100, "0.0")

                        '2008.09.12
                        dBwork = dHaba(0, 0) + dHaba(1, 0) + dHaba(2, 0) + dHaba(3, 0)
                        If dBwork = 0 Then
                            .Cells(4, 2).BackColor = Color.FromArgb(255, 255, 255)
                            .Cells(4, 2).Text = "0.0"
                        Else
                            .Cells(4, 2).BackColor = Color.FromArgb(255, 255, 255)
                            .Cells(4, 2).Text = Format(dHaba(2, 0) / dBwork * 100, "0.0")
                        End If

                        dBwork = dHaba(0, 1) + dHaba(1, 1) + dHaba(2, 1) + dHaba(3, 1)
                        If dBwork = 0 Then
                            .Cells(4, 3).BackColor = Color.FromArgb(255, 255, 255)
                            .Cells(4, 3).Text = "0.0"
                        Else
                            .Cells(4, 3).BackColor = Color.FromArgb(255, 255, 255)
                            .Cells(4, 3).Text = Format(dHaba(2, 1) / dBwork * 100, "0.0")
                        End If

                        dBwork = dHaba(0, 2) + dHaba(1, 2) + dHaba(2, 2) + dHaba(3, 2)
                        If dBwork = 0 Then
                            .Cells(4, 4).BackColor = Color.FromArgb(255, 255, 255)
                            .Cells(4, 4).Text = "0.0"
                        Else
                            .Cells(4, 4).BackColor = Color.FromArgb(255, 255, 255)
                            .Cells(4, 4).Text = Format(dHaba(2, 2) / dBwork * 100, "0.0")
                        End If

                    Else
                        .Cells(4, 0).BackColor = Color.FromArgb(224, 224, 224)
                        .Cells(4, 1).Text = "***"
                        .Cells(4, 1).BackColor = Color.FromArgb(224, 224, 224)
                        .Cells(4, 2).Text = "***"
                        .Cells(4, 2).BackColor = Color.FromArgb(224, 224, 224)
                        .Cells(4, 3).Text = "***"
                        .Cells(4, 3).BackColor = Color.FromArgb(224, 224, 224)
                        .Cells(4, 4).Text = "***"
                        .Cells(4, 4).BackColor = Color.FromArgb(224, 224, 224)
                    End If
                End If

            End With
        End If

        ' The same counts are drawn twice: once in colour for the screen, and once with grey
        ' hatching, larger text and wider scaling for the print page, which pastes VSDraw2's
        ' image.
        Call DrawBarChart2(VSDraw1, dData, False)
        Call DrawBarChart2(VSDraw2, dData, True)


    End Sub
    ''' <summary>
    ''' Draws a stacked histogram of dData into a new bitmap for the picture box. There is one bar
    ''' per column, with four class segments stacked bottom-up. It adds count gridlines, thickness
    ''' labels at a chosen interval and vertical lines at the upper and lower net sizes. Drawing
    ''' uses abstract units: about 1000 across and 1000 up, scaled by L1 and mX.
    ''' </summary>
    Private Sub DrawBarChart2(ByVal vd As PictureBox, ByVal dData As Decimal(,), ByVal bPrint As Boolean)
        Dim lUbound As Long
        Dim lMax As Double

        Dim g As System.Drawing.Graphics
        Dim g1 As System.Drawing.Font
        Dim img As System.Drawing.Image

        Dim myPen As System.Drawing.Pen
        Dim sFormat As System.Drawing.StringFormat

        '規格領域内チェック
        Dim lWork As Double
        Dim lWork2 As Double
        Dim bKikakuAmi As Boolean
        Dim bKikakuAmiShita As Boolean

        Dim DanMax As Double        '単位用
        Dim BunTani As Double       '描写用
        Dim ScalLine As Long       'スケール用
        Dim k1 As Integer
        Dim k As Integer
        Dim mX As Single
        Dim j As Long
        Dim lBuff1 As Integer
        Dim L1 As Single 'ｽｹｰﾙ間隔

        Dim mxD As Integer
        Dim myBrush_Fill As System.Drawing.SolidBrush
        Dim myPen1 As System.Drawing.Drawing2D.HatchBrush

        Dim nHaba As Long

        bKikakuAmi = False
        bKikakuAmiShita = False

        ' lUbound is the last column of dData, which includes the extra label column, so there are
        ' lUbound + 1 bars.
        lUbound = UBound(dData, 2)

        ' Bar width in drawing units. With the defaults, lUbound = 21 gives Int(960 / 22) = 43.
        nHaba = Int(960 / (lUbound + 1))       'ｸﾞﾗﾌの仕切バーの幅を取得
        ' When the first label is not zero, every bar shifts right by one bar width. The computed
        ' net positions later add the same lWork offset.
        If dData(0, 0) = 0 Then                         '原点の位置取得
            lWork = 0
        Else
            lWork = nHaba
        End If

        '値目盛０開始かの「いい加減な手法の方」
        '2008.08.13
        Dim FgTani As Boolean

        FgTani = False
        ' lWork2 is the bin step. A label interval based on values is used only when the step is
        ' one of the listed sizes and the first label is a whole multiple of it. Defaults: step
        ' 0.1 and first label 1.00, so FgTani becomes True.
        lWork2 = dData(0, 1) - dData(0, 0)

        If lWork2 = 0.01 Then
            FgTani = True
        ElseIf lWork2 = 0.05 Then
            If dData(0, 0) - Int(CStr(dData(0, 0)) / 0.05) * 0.05 = 0 Then
                FgTani = True
            End If
        ElseIf lWork2 = 0.1 Then
            If dData(0, 0) - Int(CStr(dData(0, 0)) / 0.1) * 0.1 = 0 Then
                FgTani = True
            End If
        ElseIf lWork2 = 0.5 Then
            If dData(0, 0) - Int(CStr(dData(0, 0)) / 0.5) * 0.5 = 0 Then
                FgTani = True
            End If
        ElseIf lWork2 = 1 Then
            If dData(0, 0) - Int(CStr(dData(0, 0)) / 1) * 1 = 0 Then
                FgTani = True
            End If
        ElseIf lWork2 = 5 Then
            If dData(0, 0) - Int(CStr(dData(0, 0)) / 5) * 5 = 0 Then
                FgTani = True
            End If
        ElseIf lWork2 = 10 Then
            If dData(0, 0) - Int(CStr(dData(0, 0)) / 10) * 10 = 0 Then
                FgTani = True
            End If
        ElseIf lWork2 = 50 Then
            If dData(0, 0) - Int(CStr(dData(0, 0)) / 50) * 50 = 0 Then
                FgTani = True
            End If
        End If
        '2008.08.13
        If FgTani Then
            ' Span / 20 is rounded up to 0.1, 0.5, 1, 5, 10, 50 or 100. Defaults: (3.10 − 1.00) /
            ' 20 = 0.105 becomes 0.5. The interval is never smaller than one bin step.
            DanMax = (dData(0, lUbound) - dData(0, 0)) / 20
            If DanMax <= 0.1 Then
                DanMax = 0.1
            ElseIf DanMax <= 0.5 Then
                DanMax = 0.5
            ElseIf DanMax <= 1 Then
                DanMax = 1
            ElseIf DanMax <= 5 Then
                DanMax = 5
            ElseIf DanMax <= 10 Then
                DanMax = 10
            ElseIf DanMax <= 50 Then
                DanMax = 50
            Else
                DanMax = 100
            End If
            If DanMax < dData(0, 1) - dData(0, 0) Then DanMax = dData(0, 1) - dData(0, 0)

        Else
            ' Without FgTani, labels go on every DanMax-th column instead. Fewer than 20 columns
            ' labels every column, and 45 columns gives Int(45 / 20) + 1 = 3.
            If lUbound < 20 Then
                DanMax = 1
            Else
                DanMax = Int(lUbound / 20) + 1
            End If
        End If

        '最大値のを取得
        For j = 0 To lUbound
            ' lMax is the tallest stacked bar, the sum of all four class counts in one bin. It
            ' sets both the vertical scale and the gridline spacing.
            If lMax < (dData(1, j) + dData(2, j) + dData(3, j) + dData(4, j)) Then
                lMax = dData(1, j) + dData(2, j) + dData(3, j) + dData(4, j)
            End If
        Next

        ' Gridline spacing by tallest bar. For example, lMax = 250 gives 20, so lines are drawn at
        ' 20, 40 … 240, skipping 0 and lMax itself.
        If lMax > 30000 Then
            ScalLine = 20000
        ElseIf lMax > 3000 Then
            ScalLine = 1000
        ElseIf lMax > 600 Then
            ScalLine = 200
        ElseIf lMax > 300 Then
            ScalLine = 100
        ElseIf lMax > 60 Then
            ScalLine = 20
        ElseIf lMax > 30 Then
            ScalLine = 10
        ElseIf lMax > 10 Then
            ScalLine = 2
        Else
            ScalLine = 1
        End If

        '線の幅
        If bPrint = True Then
            ' L1 scales horizontal units and line spacing. After the 0.55 factor below, it is 0.55
            ' on screen and 1.265 for print.
            L1 = 2.3
        Else
            L1 = 1
        End If

        L1 = 0.55 * L1

        ' The negative factor flips the y axis so bars grow upward from the translated origin;
        ' 1000 units rise 390 pixels.
        mX = -0.39

        sFormat = New System.Drawing.StringFormat()
        img = New System.Drawing.Bitmap(vd.Width, vd.Height)
        ' The previous bitmap is disposed before replacement, since each redraw creates a new one.
        If vd.Image IsNot Nothing Then vd.Image.Dispose()
        vd.Image = img
        g = System.Drawing.Graphics.FromImage(vd.Image)

        With g
            .PageUnit = Drawing.GraphicsUnit.Pixel
            .Clear(Color.White)
            ' The origin moves to the lower-left corner of the plot, leaving room for count labels
            ' on the left and thickness labels below.
            .TranslateTransform(55, 435)

            If bPrint = True Then
                g1 = New System.Drawing.Font("ＭＳ ゴシック", 16, FontStyle.Regular, GraphicsUnit.Point)
            Else
                g1 = New System.Drawing.Font("ＭＳ ゴシック", 11, FontStyle.Regular, GraphicsUnit.Point)
            End If


            If lMax = 0 Then
                BunTani = 0
            Else
                ' Counts are scaled so the tallest bar reaches 1000 units. An empty chart keeps a
                ' factor of 0, and the gridline loop below then draws nothing.
                BunTani = 1000 / lMax
            End If

            myPen = New System.Drawing.Pen(Color.Black)
            myPen.DashStyle = Drawing2D.DashStyle.Solid
            sFormat.Alignment = StringAlignment.Far

            .DrawString("粒数", g1, Drawing.Brushes.Black, _
                 -5 * L1, 1050 * mX, sFormat)

            sFormat.Alignment = StringAlignment.Near
            .DrawString("厚み(mm)", g1, Drawing.Brushes.Black, _
                 940 * L1, -56 * mX, sFormat)

            sFormat.Alignment = StringAlignment.Far


            myPen.Width = 0
            myPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot

            ' The loop variable is tested against lMax, so the zero line and a line exactly at the
            ' top are not drawn as gridlines.
            For j = 0 To lMax Step ScalLine
                '粒数 原点=描写しない
                If j > 0 And j < lMax Then
                    lBuff1 = BunTani * j

                    '軸を描く(横線)
                    .DrawLine(myPen, 0, lBuff1 * mX, 1000 * L1, lBuff1 * mX)

                    'テキストを描く(粒数)
                    .DrawString(CStr(j), g1, Drawing.Brushes.Black, _
                    -5 * L1, (lBuff1 + 18.0) * mX, sFormat)
                End If
            Next

            '****成分別グラフ用****
            mxD = lWork
            ' One pass per column. Each pass draws that bin's stacked segments, its thickness
            ' label when due, and a net line when the bin's value equals a net size.
            For j = 0 To lUbound Step 1
                myPen.Color = Color.Black
                myPen.DashStyle = Drawing2D.DashStyle.Solid
                myPen.Width = 1

                ' k is the bar's left edge and mxD its right edge in unscaled units; mxD carries
                ' over to become the next bar's left edge.
                k = mxD
                mxD = mxD + nHaba

                If lMax > 0 Then

                    ' k1 is the running top of the stack in the 0..1000 scale and lBuff1 the
                    ' bottom of the segment being drawn. A class with zero count draws nothing and
                    ' leaves k1 unchanged, so the next segment starts at the same height.
                    k1 = 0
                    '***1番目***
                    If myBrush_Fill IsNot Nothing Then myBrush_Fill.Dispose()
                    myBrush_Fill = New System.Drawing.SolidBrush(Color.White)

                    If dData(1, j) <> 0 Then
                        If Not bPrint Then
                            myBrush_Fill.Color = Color.FromArgb(128, 128, 255)
                        Else
                            myBrush_Fill.Color = Color.FromArgb(128, 128, 128)
                        End If

                        lBuff1 = k1
                        k1 = CDbl(dData(1, j)) / lMax * 1000
                        ' Because mX is negative, k1 * mX is the segment top and (k1 − lBuff1) *
                        ' 0.39 its height. Both are integers in 0..1000 units, so small counts can
                        ' round to a zero-height segment.
                        .FillRectangle(myBrush_Fill, k * L1, _
                                       k1 * mX, _
                                       (mxD - k) * L1, _
                                       (0 - (k1 - lBuff1)) * mX)

                        .DrawRectangle(myPen, k * L1, _
                                       k1 * mX, _
                                       (mxD - k) * L1, _
                                       (0 - (k1 - lBuff1)) * mX)

                    End If

                    '***2番目***
                    If dData(2, j) <> 0 Then

                        lBuff1 = k1
                        ' Each later segment uses the cumulative sum of counts up to its class, so
                        ' the segments stack without gaps or overlap.
                        k1 = CDbl((dData(1, j) + dData(2, j)) * 1000) / lMax

                        ' For print, colours are replaced by grey solid or hatch patterns:
                        ' horizontal for class 1, vertical for class 2 and backward diagonal for
                        ' class 3. The printed legend in pdc1_PrintPage uses the same patterns.
                        If bPrint Then
                            '白黒
                            If myPen1 IsNot Nothing Then myPen1.Dispose()
                            myPen1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.Horizontal, Color.FromArgb(128, 128, 128), Color.White)
                            .FillRectangle(myPen1, k * L1, _
                                           k1 * mX, _
                                           (mxD - k) * L1, _
                                           (0 - (k1 - lBuff1)) * mX)

                            .DrawRectangle(myPen, k * L1, _
                                           k1 * mX, _
                                           (mxD - k) * L1, _
                                           (0 - (k1 - lBuff1)) * mX)

                        Else
                            myBrush_Fill.Color = Color.FromArgb(128, 255, 128)

                            .FillRectangle(myBrush_Fill, k * L1, _
                                           k1 * mX, _
                                           (mxD - k) * L1, _
                                           (0 - (k1 - lBuff1)) * mX)

                            .DrawRectangle(myPen, k * L1, _
                                           k1 * mX, _
                                           (mxD - k) * L1, _
                                           (0 - (k1 - lBuff1)) * mX)

                        End If
                    End If

                    '***3番目***
                    If dData(3, j) <> 0 Then

                        lBuff1 = k1
                        k1 = CDbl((dData(1, j) + dData(2, j) + dData(3, j)) * 1000) / lMax

                        If bPrint Then
                            '白黒
                            If myPen1 IsNot Nothing Then myPen1.Dispose()
                            myPen1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.Vertical, Color.FromArgb(128, 128, 128), Color.White)
                            .FillRectangle(myPen1, k * L1, _
                                           k1 * mX, _
                                           (mxD - k) * L1, _
                                           (0 - (k1 - lBuff1)) * mX)

                            .DrawRectangle(myPen, k * L1, _
                                           k1 * mX, _
                                           (mxD - k) * L1, _
                                           (0 - (k1 - lBuff1)) * mX)

                        Else

                            myBrush_Fill.Color = Color.FromArgb(255, 128, 128)

                            .FillRectangle(myBrush_Fill, k * L1, _
                                           k1 * mX, _
                                           (mxD - k) * L1, _
                                           (0 - (k1 - lBuff1)) * mX)

                            .DrawRectangle(myPen, k * L1, _
                                           k1 * mX, _
                                           (mxD - k) * L1, _
                                           (0 - (k1 - lBuff1)) * mX)

                        End If
                    End If

                    '***4番目***
                    If dData(4, j) <> 0 Then

                        lBuff1 = k1
                        k1 = CDbl((dData(1, j) + dData(2, j) + dData(3, j) + dData(4, j)) * 1000) / lMax

                        If bPrint Then
                            '白黒
                            '斜線
                            If myPen1 IsNot Nothing Then myPen1.Dispose()
                            myPen1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, Color.FromArgb(128, 128, 128), Color.White)
                            .FillRectangle(myPen1, k * L1, _
                                           k1 * mX, _
                                           (mxD - k) * L1, _
                                           (0 - (k1 - lBuff1)) * mX)

                            .DrawRectangle(myPen, k * L1, _
                                           k1 * mX, _
                                           (mxD - k) * L1, _
                                           (0 - (k1 - lBuff1)) * mX)

                        Else


                            myBrush_Fill.Color = Color.FromArgb(255, 255, 192)
                            .FillRectangle(myBrush_Fill, k * L1, _
                                           k1 * mX, _
                                           (mxD - k) * L1, _
                                           (0 - (k1 - lBuff1)) * mX)

                            .DrawRectangle(myPen, k * L1, _
                                           k1 * mX, _
                                           (mxD - k) * L1, _
                                           (0 - (k1 - lBuff1)) * mX)

                        End If
                    End If


                End If

                '2008.08.13
                If CDbl(Text_Max.Text) >= dData(0, j) Then
                    ' Labels are drawn only for values up to Text_Max, so the extra label column
                    ' past the maximum stays unlabelled. Each label is centred on its bar's left
                    ' edge, the bin's lower bound.
                    If FgTani = True Then
                        ' Labels are compared in hundredths. With DanMax 0.5, Int(value × 100) Mod
                        ' 50 = 0 labels 1.00, 1.50, 2.00, 2.50 and 3.00.
                        lWork2 = Int(dData(0, j) * 100)
                        If lWork2 Mod Int(DanMax * 100) = 0 Then
                            sFormat.Alignment = StringAlignment.Center
                            .DrawString(Format(dData(0, j), "0.00"), g1, Drawing.Brushes.Black, _
                         k * L1, -10 * mX, sFormat)
                        End If
                    Else
                        If j Mod DanMax = 0 Then
                            sFormat.Alignment = StringAlignment.Center
                            .DrawString(Format(dData(0, j), "0.00"), g1, Drawing.Brushes.Black, _
                         k * L1, -10 * mX, sFormat)
                        End If
                    End If
                    '下選別の網か確認
                    If nAmiDansu = 2 Then
                        ' When a bin's lower bound equals the lower net size exactly, an orange
                        ' line is drawn at that edge and the fallback position calculation after
                        ' the loop is skipped.
                        If dData(0, j) = Combo_AmiShita.Text Then
                            myPen.Color = Color.FromArgb(255, 128, 0)
                            myPen.Width = 2
                            .DrawLine(myPen, k * L1, 0, k * L1, 1030 * mX)
                            bKikakuAmiShita = True
                        End If
                    End If
                End If

                ' The upper-net match is outside the Text_Max test, so a net size equal to the
                ' extra column's value still gets its blue line.
                If dData(0, j) = Combo_AmiUe.Text Then
                    myPen.Color = Color.FromArgb(0, 0, 255)
                    myPen.Width = 2
                    .DrawLine(myPen, k * L1, 0, k * L1, 1030 * mX)
                    bKikakuAmi = True
                End If

            Next

            '規格値（自動の場合）計算
            If nAmiDansu = 2 Then
                If bKikakuAmiShita = False Then
                    ' Fallback when no bin value equals the net size: the position is interpolated
                    ' from the step text. For example, upper net 1.95 with defaults gives (0.95 /
                    ' 0.10) × 43 + 43 = 451.5, rounded to 452. It is drawn only when strictly
                    ' inside 0..1000.
                    k = CInt(((Combo_AmiShita.Text - dData(0, 0)) / Text_Memori.Text) * nHaba + lWork)
                    If k > 0 And k < 1000 Then
                        myPen.Color = Color.FromArgb(255, 128, 0)
                        myPen.Width = 2
                        .DrawLine(myPen, k * L1, 0, k * L1, 1030 * mX)
                    End If
                End If
            End If

            '規格値（自動）設定がない場合補助線表示
            If bKikakuAmi = False Then
                k = CInt(((Combo_AmiUe.Text - dData(0, 0)) / Text_Memori.Text) * nHaba + lWork)
                If k > 0 And k < 1000 Then
                    myPen.Color = Color.FromArgb(0, 0, 255)
                    myPen.Width = 2
                    .DrawLine(myPen, k * L1, 0, k * L1, 1030 * mX)
                End If
            End If

            '横軸
            myPen.Color = Color.Black
            myPen.Width = 1
            ' The axes are drawn last so they sit on top of the bar outlines.
            .DrawLine(myPen, 0, 0, 1000 * L1, 0)
            '縦軸
            myPen.Width = 2
            .DrawLine(myPen, 0, 0, 0, 1000 * mX)

        End With

        ' Graphics, font, pen and brushes are created anew on every call, so they are disposed
        ' here; the bitmap stays on the picture box.
        g.Dispose()
        g1.Dispose()
        myPen.Dispose()
        sFormat.Dispose()
        If myBrush_Fill IsNot Nothing Then myBrush_Fill.Dispose()
        If myPen1 IsNot Nothing Then myPen1.Dispose()

    End Sub

    ''' <summary>
    ''' Prepares pdc1 for the default printer in landscape and shows it in a one-page preview
    ''' dialog. The page content comes from pdc1_PrintPage, which runs for both the preview and the
    ''' actual print.
    ''' </summary>
    Public Sub Print_Proc()
        Dim PC_PrinterName As String

        Dim hMode As IntPtr
        Dim hNames As IntPtr

        'プリンタチェック
        If Not fnc_PrinterChk() Then
            ' No printer setup or preview happens when fnc_PrinterChk returns False.
            Exit Sub
        End If

        '通常使うプリンタ参照(IPdcのPrinter参照への設定)
        hNames = IntPtr.Zero
        hMode = IntPtr.Zero
        ' Both handles start as zero, so the Finally block frees only handles actually obtained,
        ' including when an exception stops the Try part early.
        Try
            'プリンタ設定(ペアコードプリンタが通常使うプリンタの場合)
            hMode = pdc1.PrinterSettings.GetHdevmode()
            hNames = pdc1.PrinterSettings.GetHdevnames()
            ' The same DEVMODE and DEVNAMES are copied into both the default page settings and the
            ' printer settings, so page setup and printer agree. The settings keep their own
            ' copies, which is why the handles can be freed afterwards.
            pdc1.DefaultPageSettings.SetHdevmode(hMode)
            pdc1.DefaultPageSettings.PrinterSettings.SetHdevnames(hNames)
            pdc1.PrinterSettings.SetHdevmode(hMode)
            pdc1.PrinterSettings.SetHdevnames(hNames)
        Catch ex As NotImplementedException
            ' Mono keeps no DEVMODE for a printer: the default printer's settings stay as they are.
        Finally
            ' GetHdevmode and GetHdevnames allocate global memory that the caller must release;
            ' each handle is freed once here.
            If hMode <> IntPtr.Zero Then
                GlobalFree(hMode)
            End If
            If hNames <> IntPtr.Zero Then
                GlobalFree(hNames)
            End If
        End Try

        Dim Printview_Form As New frmS0021
        Dim Psd As System.Drawing.Printing.PrinterSettings

        ' A new PrinterSettings refers to the system default printer; its name is checked below.
        Psd = New System.Drawing.Printing.PrinterSettings

        ' The page drawing assumes landscape: the outer frame is 250 mm wide and 180 mm high.
        pdc1.DefaultPageSettings.Landscape = True

        Printview_Form.ptg1.PrinterSettings = Psd
        Printview_Form.ppc1.AutoZoom = True
        pdc1.DocumentName = "単票印刷(画像)印刷"

        PC_PrinterName = Printview_Form.ptg1.PrinterSettings.PrinterName

        ' An empty printer name stops before the preview is shown.
        If PC_PrinterName = "" Then
            Call setMessage(1, "通常使うプリンタが選択されていません。")
            Exit Sub
        End If

        ' The document always has exactly one page, so the navigator shows "/ 1" and its paging
        ' buttons are disabled.
        Printview_Form.BindingNavigatorCountItem.Text = "/ 1"
        Printview_Form.BindingNavigatorPositionItem.Text = 1
        Printview_Form.BindingNavigatorMoveLastItem.Enabled = False
        Printview_Form.BindingNavigatorMoveFirstItem.Enabled = False
        Printview_Form.BindingNavigatorMoveNextItem.Enabled = False
        Printview_Form.BindingNavigatorMovePreviousItem.Enabled = False
        Printview_Form.BindingNavigatorPositionItem.ReadOnly = True

        '印刷プレビュー画面で表示
        Printview_Form.ppc1.Document = Me.pdc1
        ' The preview control and the print button share pdc1, so both go through pdc1_PrintPage.
        Printview_Form.ptg1.Document = Me.pdc1

        Call Printview_Form.ShowDialog(Me)

        ' After the modal preview closes, the form is disposed and its document links are cleared.
        Call Printview_Form.Dispose()
        Printview_Form.ppc1.Document = Nothing
        Printview_Form.ptg1.Document = Nothing
        Printview_Form = Nothing
        GC.Collect()

    End Sub
    ''' <summary>
    ''' Sizes the grid control to fit the first intRowCount rows and intColumnCount columns exactly,
    ''' plus 2 pixels each way. Example: five rows of 20 give a height of 102.
    ''' </summary>
    Private Sub fncSpreadAutoSize(ByVal objSpread As FarPoint.Win.Spread.FpSpread, ByVal objSheet As FarPoint.Win.Spread.SheetView, _
                                   ByVal intRowCount As Integer, ByVal intColumnCount As Integer)
        Dim intSheetRowHeight As Integer
        Dim intSheetColumnWidth As Integer
        Dim intSizeModeHeight As Integer
        Dim intSizeModeWidth As Integer

        Dim intRow As Integer
        Dim intColumn As Integer

        '行の高さと列の幅の合計を計算
        intSheetRowHeight = 0
        intSheetColumnWidth = 0

        '補正値(考えられるので一応設定してます)
        '高さ … スプレッドのTopとBottomのマージン+1/セル上の両マージン+罫線の合計値
        '幅 … スプレッドのLeftとRightのマージン+1+罫線の合計値
        '現状の確認範囲の罫線は実寸なので罫線は考慮せず
        intSizeModeHeight = 2
        ' The 2-pixel allowance for margins is the same in both directions; lines are not counted
        ' separately.
        intSizeModeWidth = 2

        '行の高さを取得
        For intRow = 0 To intRowCount - 1
            intSheetRowHeight = intSheetRowHeight + objSheet.Rows(intRow).Height
        Next

        '列の幅を取得
        For intColumn = 0 To intColumnCount - 1
            intSheetColumnWidth = intSheetColumnWidth + objSheet.Columns(intColumn).Width
        Next

        '最後に補正値を加算してセット
        objSpread.Height = intSheetRowHeight + intSizeModeHeight
        objSpread.Width = intSheetColumnWidth + intSizeModeWidth

    End Sub

    ''' <summary>
    ''' Draws the single landscape page in millimetres. It shows a header with the mode title, the
    ''' print-version chart with a legend, a copy of the result table, the sample count and net
    ''' sizes, up to six samples from vaSpread2, and the footer. Every value is read from controls
    ''' already filled by Init_Show and Graph_Proc.
    ''' </summary>
    Private Sub pdc1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdc1.PrintPage


        Dim memo As String = ""

        Dim rs As ADODB.Recordset

        Dim sql As String
        Dim Footer As String                         '単票フッター
        Dim Header As String                         '単票ヘッダー

        'フォント
        Dim gcs As Integer
        Dim hfont As Font
        Dim hebon_font As Font

        '書式設定
        Dim sformat As System.Drawing.StringFormat

        'ブラシ
        Dim myBrush As System.Drawing.Drawing2D.HatchBrush

        'ペン
        Dim myPen As System.Drawing.Pen

        'カウンター
        Dim i As Int16
        Dim j As Int16

        '変数
        Dim bri As Long
        Dim nLineEnd As Integer

        '初期化

        sformat = New System.Drawing.StringFormat

        'フラグシップフォントの取得
        gcs = Me.Font.GdiCharSet

        ' The fonts use the form's GDI character set so the Japanese text prints with the right
        ' glyphs.
        hfont = New Font("ＭＳ ゴシック", 18, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(gcs, Byte), False)
        hebon_font = New Font("ＭＳ ゴシック", 18, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(gcs, Byte), False)

        'ヘッダー・フッター取得
        '2008.06.02
        sql = "SELECT 単票ヘッダー,単票フッター FROM 初期値 "
        ' Header and footer text come from the first record of the 初期値 table and are reread for
        ' every page drawn.
        rs = mCn1.Execute(sql)
        Header = rs.Fields("単票ヘッダー").Value
        Footer = rs.Fields("単票フッター").Value
        rs.Close()

        With e.Graphics

            .Clear(Color.White)

            ' All coordinates below are in millimetres. The translation shifts the whole layout 3
            ' mm left and 15 mm up relative to the frame numbers.
            .PageUnit = System.Drawing.GraphicsUnit.Millimeter
            myPen = New System.Drawing.Pen(Color.FromArgb(0, 0, 0))
            myPen.Width = 0.2

            .TranslateTransform(-3, -15)

            '外枠線の描写
            .FillRectangle(Brushes.White, 20, 25, 250, 180)
            ' The outer frame at (20, 25), 250 by 180 mm, encloses everything else on the page.
            .DrawRectangle(myPen, 20, 25, 250, 180)


            '見出し表示
            Select Case cmdsw1
                ' Mode 3 has a title here, but the rest of this page follows mode 0 only when
                ' cmdsw1 = 0 and the three-class layout otherwise.
                Case 0
                    memo = "うるち精米"
                Case 1
                    memo = "うるち玄米"
                Case 2
                    memo = "醸造用玄米"
                Case 3
                    memo = "その他測定"
            End Select

            ' The header is drawn bold, with the mode title in brackets.
            .DrawString(Header & "[粒選シミュレータ・" & memo & "]", hebon_font, Brushes.Black, 22, 27)

            '太枠表示
            .DrawRectangle(myPen, 30, 40, 245 - 50, 110 - 40)

            '画像貼付
            .DrawImage(VSDraw2.Image, 35, 41, 245 - 60, 110 - 42)

            'キャプション
            .DrawRectangle(myPen, 230, 40, 35, 70)

            ' The legend box spans x = 230 to 265 mm, and its title is centred at 247.5.
            sformat.LineAlignment = StringAlignment.Near
            sformat.Alignment = StringAlignment.Center
            .DrawString("分類設定", hfont, Brushes.Black, 230 + (265 - 230) / 2, 42, sformat)

            '選別設定
            '(完全粒)
            '記載色情報
            
            .FillRectangle(Brushes.Gray, 235, 55, 8, 4)
            ' The swatches match the print chart: solid grey for class 0, then horizontal,
            ' vertical and backward-diagonal hatch for classes 1, 2 and 3, stepped 10 mm apart.
            .DrawRectangle(myPen, 235, 55, 8, 4)
            '文字列
            hfont = New Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(gcs, Byte), False)

            sformat.Alignment = StringAlignment.Near
            sformat.LineAlignment = StringAlignment.Center
            .DrawString(m_strBunrui(0), hfont, Brushes.Black, 235 + 10, 55 + 2, sformat)

            'n段目 選択色
            myBrush = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.Horizontal, Color.FromArgb(128, 128, 128), Color.White)
            .FillRectangle(myBrush, 235, 55 + 10, 8, 4)
            .DrawRectangle(myPen, 235, 55 + 10, 8, 4)

            '文字列
            hfont = New Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(gcs, Byte), False)
            sformat.Alignment = StringAlignment.Near
            sformat.LineAlignment = StringAlignment.Center

            ' A category turned off is printed in silver, matching the disabled on-screen label.
            ' Mode 0 tests bDakuryu; the other modes test bMizyuku.
            If cmdsw1 = 0 Then
                If bDakuryu Then
                    .DrawString(m_strBunrui(1), hfont, Brushes.Black, 235 + 10, 55 + 2 + 10, sformat)
                Else
                    .DrawString(m_strBunrui(1), hfont, Brushes.Silver, 235 + 10, 55 + 2 + 10, sformat)
                End If
            Else
                If bMizyuku Then
                    .DrawString(m_strBunrui(1), hfont, Brushes.Black, 235 + 10, 55 + 2 + 10, sformat)
                Else
                    .DrawString(m_strBunrui(1), hfont, Brushes.Silver, 235 + 10, 55 + 2 + 10, sformat)
                End If
            End If

            'n段目 選択色
            myBrush = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.Vertical, Color.FromArgb(128, 128, 128), Color.White)

            .FillRectangle(myBrush, 235, 75, 8, 4)
            .DrawRectangle(myPen, 235, 75, 8, 4)
            '文字列
            hfont = New Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(gcs, Byte), False)
            sformat.Alignment = StringAlignment.Near
            sformat.LineAlignment = StringAlignment.Center

            ' The class-2 label is greyed only in mode 0. In the other modes class 2 is the
            ' catch-all class and is always printed black.
            If cmdsw1 = 0 Then
                If bKona Then
                    .DrawString(m_strBunrui(2), hfont, Brushes.Black, 235 + 10, 75 + 2, sformat)
                Else
                    .DrawString(m_strBunrui(2), hfont, Brushes.Silver, 235 + 10, 75 + 2, sformat)
                End If
            Else
                .DrawString(m_strBunrui(2), hfont, Brushes.Black, 235 + 10, 75 + 2, sformat)
            End If

            'n段目 選択色
            If cmdsw1 = 0 Then
                ' Only mode 0 has a fourth class, so only it gets the diagonal swatch and the
                ' m_strBunrui(3) label.
                myBrush = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, Color.FromArgb(128, 128, 128), Color.White)

                .FillRectangle(myBrush, 235, 85, 8, 4)
                .DrawRectangle(myPen, 235, 85, 8, 4)
                '文字列
                hfont = New Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(gcs, Byte), False)
                sformat.Alignment = StringAlignment.Near
                sformat.LineAlignment = StringAlignment.Center
                .DrawString(m_strBunrui(3), hfont, Brushes.Black, 235 + 10, 85 + 2, sformat)
            End If

            'ディスプレイ文字列描写

            .FillRectangle(Brushes.White, 30, 113, 150, 40)
            ' Box for the copied result table; its first line states single- or two-stage sorting.
            .DrawRectangle(myPen, 30, 113, 150, 40)

            hfont = New Font("ＭＳ ゴシック", 18, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(gcs, Byte), False)

            'ここで段選別の文言
            If nAmiDansu = 1 Then
                .DrawString("1段選別", hfont, Brushes.Black, 30 + 5, 113 + 2) '
            Else
                .DrawString("2段選別", hfont, Brushes.Black, 30 + 5, 113 + 2)
            End If

            '2008.07.29
            If cmdsw1 = 0 Then
                ' Mode 0 prints five table rows (0–4), reaching y = 149; the other modes print
                ' four rows (0–3), reaching y = 143. nLineEnd sets where the vertical grid lines
                ' stop.
                nLineEnd = 149
                bri = 4
            Else
                nLineEnd = 143
                bri = 3
            End If

            hfont = New Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(gcs, Byte), False)
            sformat.Alignment = StringAlignment.Center
            sformat.LineAlignment = StringAlignment.Center

            'グリッド
            '一番左の文字列を表示
            .DrawLine(myPen, 30 + 45, 113 + 6, 175, 113 + 6)
            ' Row lines sit 6 mm apart: 119, 125, 131, 137 and 143, plus 149 for mode 0. Text at i
            ' × 6 + 122.5 is centred vertically in each band, for example row 0 at 122.5 between
            ' 119 and 125.
            .DrawLine(myPen, 30 + 5, 113 + 12, 175, 113 + 12)
            .DrawLine(myPen, 30 + 5, 113 + 12 + 6, 175, 113 + 12 + 6)
            .DrawLine(myPen, 30 + 5, 113 + 12 + 12, 175, 113 + 12 + 12)
            .DrawLine(myPen, 30 + 5, 139 + 4, 175, 139 + 4)

            '2008.07.29
            If cmdsw1 = 0 Then
                .DrawLine(myPen, 30 + 5, 149, 175, 149)
            End If

            .DrawLine(myPen, 30 + 5, 113 + 12, 30 + 5, nLineEnd)
            .DrawLine(myPen, 30 + 45, 113 + 6, 30 + 45, nLineEnd)
            .DrawLine(myPen, 55 + 45, 113 + 6, 55 + 45, nLineEnd)
            .DrawLine(myPen, 80 + 45, 113 + 6, 80 + 45, nLineEnd)
            .DrawLine(myPen, 105 + 45, 113 + 6, 105 + 45, nLineEnd)
            .DrawLine(myPen, 130 + 45, 113 + 6, 130 + 45, nLineEnd)

            ' Row titles come from column 0 for rows 1 to bri; row 0 has no title, so the top-left
            ' cell stays blank.
            For i = 1 To bri

                'テキストを描く
                .DrawString(vaSpread1_Sheet1.Cells(i, 0).Text, hfont, Brushes.Black, 55, i * 6 + 122.5, sformat)

            Next

            ' Values for columns 1–4 are centred at x = 87, 112, 137 and 162, the middles of the
            ' 25 mm columns between the vertical lines at 75, 100, 125, 150 and 175.
            For i = 0 To bri
                For j = 1 To 4
                    .DrawString(vaSpread1_Sheet1.Cells(i, j).Text, hfont, Brushes.Black, (j - 1) * 25 + 87, i * 6 + 122.5, sformat)
                Next
            Next

            ' The right-hand box holds the sample count and the net sizes.
            .DrawRectangle(myPen, 30 + 155, 113, 265 - 185, 153 - 113)

            hfont = New Font("ＭＳ ゴシック", 16, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
            sformat.Alignment = StringAlignment.Near
            sformat.LineAlignment = StringAlignment.Near

            .DrawString("サンプル数 " & ChrW(12288) & Text_Sample.Text, hfont, Brushes.Black, _
                    160 + 30, 113 + 5, sformat)

            hfont = New Font("ＭＳ ゴシック", 14, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
            sformat.Alignment = StringAlignment.Near
            sformat.LineAlignment = StringAlignment.Near

            .DrawString("網サイズ(mm) ", hfont, Brushes.Black, _
                    160 + 30, 113 + 5 + 8, sformat)


            ' The net legend uses the chart's colours: blue for the upper net, orange for the
            ' lower. The lower entry is added only when nAmiDansu = 2.
            myPen.Color = Color.Blue
            myPen.Width = 1
            .DrawLine(myPen, 160 + 35, 113 + 5 + 8 + 10, 160 + 35 + 18, 113 + 5 + 8 + 10)
            hfont = New Font("ＭＳ ゴシック", 14, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
            sformat.Alignment = StringAlignment.Near
            sformat.LineAlignment = StringAlignment.Center

            .DrawString("上網", hfont, Brushes.Black, _
                    160 + 55, 113 + 5 + 8 + 10, sformat)
            myPen.Color = Color.Black
            myPen.Width = 0.2
            .DrawRectangle(myPen, 160 + 75, 113 + 5 + 8 + 10 - 4, 20, 7)

            sformat.Alignment = StringAlignment.Far
            sformat.LineAlignment = StringAlignment.Center

            .DrawString(Combo_AmiUe.Text, hfont, Brushes.Black, _
                    160 + 94, 113 + 5 + 8 + 10, sformat)

            If nAmiDansu = 2 Then
                myPen.Color = Color.FromArgb(255, 128, 0)
                myPen.Width = 0.2
                .DrawLine(myPen, 160 + 35, 113 + 5 + 8 + 10 + 8, 160 + 35 + 18, 113 + 5 + 8 + 10 + 8)

                sformat.Alignment = StringAlignment.Near
                sformat.LineAlignment = StringAlignment.Center

                .DrawString("下網", hfont, Brushes.Black, _
                        160 + 55, 144.5, sformat)

                myPen.Color = Color.Black
                myPen.Width = 0.2
                .DrawRectangle(myPen, 160 + 75, 141, 20, 7)


                sformat.Alignment = StringAlignment.Far
                sformat.LineAlignment = StringAlignment.Center

                .DrawString(Combo_AmiShita.Text, hfont, Brushes.Black, _
                        160 + 94, 144.5, sformat)
            End If

            hfont = New Font("ＭＳ ゴシック", 9, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
            sformat.Alignment = StringAlignment.Center
            sformat.LineAlignment = StringAlignment.Center

            ' The sample list grid has 11 columns of 21 mm and 7 bands. The header band is 8 mm
            ' and the data bands 5 mm.
            .DrawRectangle(myPen, 30, 113 + 43, 290 - 59, 38)
            For i = 0 To 5
                .DrawLine(myPen, 30, 113 + 51 + i * 5, 290 - 29, 113 + 51 + i * 5)
            Next
            For i = 0 To 9
                .DrawLine(myPen, 30 + 21 + i * 21, 113 + 43, 30 + 21 + i * 21, 194)
            Next
            For j = 1 To 11
                ' At most 11 columns of vaSpread2 are printed; the column count is checked before
                ' each header so narrower lists stop early.
                If j > vaSpread2_Sheet1.ColumnCount Then Exit For
                .DrawString(vaSpread2_Sheet1.ColumnHeader.Cells(0, j - 1).Text, hfont, Brushes.Black, New Rectangle(30 + (j - 1) * 21, 113 + 44, 21, 7), sformat)
            Next

            For i = 1 To 6
                ' At most six sample rows are printed; rows beyond six are left off the page.
                If i > vaSpread2_Sheet1.RowCount Then Exit For
                For j = 1 To 11
                    If j > vaSpread2_Sheet1.ColumnCount Then Exit For
                    .DrawString(vaSpread2_Sheet1.Cells(i - 1, j - 1).Text, hfont, Brushes.Black, New Rectangle(30 + (j - 1) * 21, 113 + 43 + 2 + i * 5 + 2, 21, 3), sformat)
                Next
            Next

            hfont = New Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
            sformat.Alignment = StringAlignment.Far
            sformat.LineAlignment = StringAlignment.Far


            ' The footer is aligned right and bottom to the point (269, 202), just inside the
            ' frame's lower-right corner after the translation.
            .DrawString(Footer, hfont, Brushes.Black, 210 + 59, 170 + 32, sformat)

        End With

    End Sub
    ''' <summary>
    ''' The designer's InitializeComponent must run before any handler touches the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Both net-size combos share this key handler, so typed input is treated the same way in each.
    ''' </summary>
    Private Sub ComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Combo_AmiUe.KeyPress, Combo_AmiShita.KeyPress
        If e.KeyChar <> "" Then
            e.KeyChar = ""
        End If
    End Sub
End Class
