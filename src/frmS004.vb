#Region "コメント"
'履歴
'H20.04.21 プレビューの戻る進むボタンが使えなかったので修正
#End Region
Imports Microsoft.Win32

''' <summary>
''' Lists, per lot number, how many samples it has and their average protein and ratio values, and
''' prints or previews that list. On load, a work table is rebuilt from the samples in DataKey, with
''' each protein value converted by category. That table is then grouped by lot number into the
''' spread. The print button reads the header and footer text, computes pages at 50 rows each, and
''' sends pdc1 either to a preview form or to a print dialog. The PrintDocument events share the row
''' and page counters: BeginPrint resets them, PrintPage draws one ruled page and advances them, and
''' EndPrint sets up the preview navigator.
''' </summary>
Public Class frmS004
    Inherits System.Windows.Forms.Form
#Region "コメント"
    '前処理
#End Region
    ' メンバー変数の宣言
    '**********************************
    Dim PreviewForm As New frmS0021
    ''' <summary>
    ''' PrintPage creates this font three times per page and disposes each one before the next is
    ''' created.
    ''' </summary>
    Dim fontSet As Font
    Dim PenStyle As Pen = New Pen(Color.Black)
    ''' <summary>
    ''' Every page reuses this StringFormat, and PrintPage sets its alignment again before each
    ''' group of strings, so the order of those assignments matters.
    ''' </summary>
    Dim Align As New StringFormat

    Dim strHeader As String 'ヘッダー
    Dim strFooter As String 'フッター

    ''' <summary>
    ''' Zero-based spread row of the next line to draw; advanced by one for each drawn row and by 50
    ''' for each skipped page.
    ''' </summary>
    Dim intRowCount As Integer '行数
    ''' <summary>
    ''' Equals Ceiling(rows / 50); for example, 101 rows gives 2.02, so 3 pages.
    ''' </summary>
    Dim intMaxPage As Integer '最大ページ
    Dim intMaxGyou As Integer '最大行数

    Const intItiranMaxCount As Integer = 50

    ''' <summary>
    ''' Rows not yet drawn, starting from intMaxGyou in BeginPrint.
    ''' </summary>
    Dim Count1 As Integer 'ページカウント
    ''' <summary>
    ''' Rows to draw on the current page: the smaller of Count1 and 50.
    ''' </summary>
    Dim Count2 As Integer 'カウント

    ''' <summary>
    ''' Frees the global memory handles returned by GetHdevmode and GetHdevnames, which the caller
    ''' must release.
    ''' </summary>
    Private Declare Function GlobalFree Lib "kernel32.dll" (ByVal hMem As IntPtr) As IntPtr

    Private Sub frmS004_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
#Region "コメント"
        ' ロットNoの集計を行います

        ' 画面をクリア
        FpSpread1_Sheet1.RowCount = 0

#End Region
        ' The work table must be rebuilt before the grouping query reads it; loading stops at the
        ' first failure, and each function has already shown its own message.
        If fncGetLotData() = False Then Exit Sub
        If fncGetLotShukei() = False Then Exit Sub
    End Sub
#Region "コメント"
    'プレビューボタンクリック 
#End Region
    Private Sub GcShapeButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton1.Click
#Region "コメント"
        'プレビューボタンクリック
        'USBキーチェック
#End Region
        Check_USBKEY()
        '通常使うプリンターのチェック
        pdc1.PrinterSettings = New System.Drawing.Printing.PrinterSettings

        ' 通常使うプリンタが選択されていません。
        ' メッセージを表示し処理を終了する
        If pdc1.PrinterSettings.PrinterName = "" Then
            ' A freshly created PrinterSettings refers to the system default printer, so an empty
            ' name means no default printer is set.
            setMessage(1, "通常使うプリンタが選択されていません。")
            Exit Sub
        End If
        '行
        If FpSpread1_Sheet1.ActiveRowIndex < 0 Then
            ' An active row is required, but printing covers every row in the sheet, not just the
            ' selected one.
            setMessage(1, "データが選択されていません。")
            Exit Sub
        End If
        '事前処理
        fncGetHeader()
        ' The page count is taken from the spread's row count, so it reflects what fncGetLotShukei
        ' loaded.
        intMaxGyou = Me.FpSpread1_Sheet1.RowCount
        'ページ数
        intMaxPage = Math.Ceiling(intMaxGyou / 50)
        '印刷処理
        fncInsatuSyori()

    End Sub
#Region "コメント"
    'ロットNo検索ボタンクリック
#End Region
    Private Sub GcShapeButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton2.Click
#Region "コメント"
        'ロットNo検索
#End Region
        ' Opens the lot search form modelessly, with this form as its owner.
        frmS0042.Show(Me)
    End Sub
#Region "コメント"
    '終了ボタンクリック 
#End Region
    Private Sub GcShapeButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton3.Click
#Region "コメント"
        '終了ボタンクリック
#End Region
        Close()
    End Sub
#Region "コメント"
    'ロットNoの集計を行います
#End Region
    ''' <summary>
    ''' Rebuilds TDW_ロット集計 with one row per DataKey entry, from index 1 up to UBound. Each row holds
    ''' the lot number, the ratio and a converted protein value. Any exception closes the recordset,
    ''' shows a message and returns False.
    ''' </summary>
    Private Function fncGetLotData() As Boolean
        Dim strAvg As Double

        Dim strSQL As String = ""
        Dim rs As New ADODB.Recordset
        Dim i As Integer '汎用変数
        fncGetLotData = False

        Try

            ' ロットNo集計のワークテーブル削除
            strSQL = "DELETE FROM TDW_ロット集計"
#Region "コメント"
            'MDBAccess
#End Region
            ' Clearing the table first means the later grouping sees only the current DataKey
            ' samples.
            mCn2.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)


            ' The loop starts at 1, so DataKey(0) is never read.
            For i = 1 To UBound(DataKey)
                strSQL = ""
                strSQL = strSQL & "SELECT ロットNo, 大完全粒重比, タンパク質, 水分, DWA区分 "
                strSQL = strSQL & " FROM TDW_Main, TDW_重比測定値, TDW_食味判定 "
                strSQL = strSQL & " WHERE TDW_Main.ソフトNo = TDW_重比測定値.ソフトNo "
                strSQL = strSQL & " AND TDW_Main.ソフトNo = TDW_食味判定.ソフトNo "
                strSQL = strSQL & " AND TDW_Main.サンプルNo = TDW_重比測定値.サンプルNo "
                strSQL = strSQL & " AND TDW_Main.サンプルNo = TDW_食味判定.サンプルNo "
                strSQL = strSQL & " AND TDW_Main.ソフトNo = " & DataKey(i).SOFTNO
                strSQL = strSQL & " AND TDW_Main.サンプルNo = " & DataKey(i).SAMPLENO

                'MDBAccess
                rs.Open(strSQL, mCn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
                If rs.RecordCount = 0 Then
                End If
                strAvg = 0
                ' Only the first joined record is used. D keeps the protein value. W divides it by
                ' 0.85, e.g. 10.2 becomes 12.0. A scales it by 100/(100 − moisture), e.g. 10.8
                ' with moisture 10 becomes 12.0. Any other or NULL category leaves 0.
                Select Case fncNullString(rs.Fields("DWA区分").Value, "")
                    Case "D"
                        strAvg = Proc_Round(rs.Fields("タンパク質").Value, 1)
                    Case "W"
                        strAvg = Proc_Round(rs.Fields("タンパク質").Value / 0.85, 1)
                    Case "A"
                        strAvg = Proc_Round((rs.Fields("タンパク質").Value * 100) / (100 - rs.Fields("水分").Value), 1)
                End Select

                ' ロットNo集計のワークテーブルにインサート
                strSQL = ""
                strSQL = strSQL & "INSERT INTO TDW_ロット集計 "
                strSQL = strSQL & "(ソフトNo,サンプルNo,ロットNo,完全粒重比,タンパク質) "
                strSQL = strSQL & " VALUES "

                strSQL = strSQL & " (" & DataKey(i).SOFTNO
                strSQL = strSQL & "," & DataKey(i).SAMPLENO

                ' Single quotes are doubled for the SQL literal, and a NULL lot number becomes an
                ' empty string rather than NULL.
                strSQL = strSQL & ",'" & Replace(rs.Fields("ロットNo").Value & "", "'", "''") & "'"
                ' A NULL ratio is written as SQL NULL, so AVG in fncGetLotShukei skips it.
                strSQL = strSQL & "," & IIf(IsDBNull(rs.Fields("大完全粒重比").Value), "NULL", rs.Fields("大完全粒重比").Value)
                ' The 0 left for an unknown category is inserted and does count in the protein
                ' average.
                strSQL = strSQL & "," & strAvg

                strSQL = strSQL & ")"

#Region "コメント"
                'MDBAccess
#End Region
                mCn2.Execute(strSQL)
                ' The same Recordset object is reopened on the next pass, so it must be closed
                ' here.
                rs.Close()

            Next

        Catch ex As Exception
            ' Closes the recordset if the failure happened while it was open.
            If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
            setMessage(1, "ロットNoワークテーブル作成中にエラーが発生しました。")
            fncGetLotData = False
            Exit Function
        End Try
        Return True

    End Function
#Region "コメント"
    'ロットNoの集計を行います
#End Region
    ''' <summary>
    ''' Groups the work table by non-null lot number and adds one spread row per lot: lot, sample
    ''' count, protein average and ratio average. Zero groups or an exception shows a message and
    ''' returns False.
    ''' </summary>
    Private Function fncGetLotShukei() As Boolean
        Dim strSQL As String = ""
        Dim rs As New ADODB.Recordset
        Dim i As Integer      ' 汎用変数
        fncGetLotShukei = False


        Try
            strSQL = ""
            strSQL = strSQL & "SELECT ロットNo,AVG(完全粒重比) AS 完全粒平均 "
            strSQL = strSQL & ",AVG(タンパク質) AS タンパク質平均 ,COUNT(ロットNo) AS COUNT1 "
            strSQL = strSQL & " FROM TDW_ロット集計 "
            strSQL = strSQL & " WHERE ロットNo IS NOT NULL "
            strSQL = strSQL & " GROUP BY ロットNo "
            rs.Open(strSQL, mCn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            ' The static cursor makes RecordCount an actual count, which the fill loop below
            ' depends on.
            If rs.RecordCount = 0 Then
                ' ロットNoの集計データが0件です。
                rs.Close()
                setMessage(1, "ロットNoの集計データが0件です。")
                fncGetLotShukei = False
                Exit Function
            End If

            ' スプレッドに抽出データ表示
            With Me.FpSpread1_Sheet1
                For i = 0 To rs.RecordCount - 1
                    ' Rows are appended at the end but cells are addressed by i; the two match
                    ' only because the sheet was emptied on load.
                    .AddRows(.RowCount, 1)
                    .Cells(i, 0).Text = fncNullString(rs.Fields("ロットNo").Value, "")
                    .Cells(i, 1).Text = fncNullString(rs.Fields("COUNT1").Value, "")
                    ' Averages are rounded to one decimal with midpoint away from zero, so 12.25
                    ' gives 12.3 rather than banker's 12.2.
                    .Cells(i, 2).Text = Math.Round(fncNullDataD(rs.Fields("タンパク質平均").Value, "0.0"), 1, MidpointRounding.AwayFromZero)
                    .Cells(i, 3).Text = Math.Round(fncNullDataD(rs.Fields("完全粒平均").Value, "0.0"), 1, MidpointRounding.AwayFromZero)
                    rs.MoveNext()
                Next
            End With

            rs.Close()

        Catch ex As Exception
            ' ロットNoの集計中にエラーが発生しました。
            setMessage(1, "ロットNo集計中にエラーが発生しました。")
            fncGetLotShukei = False
            Exit Function
        End Try
        Return True
    End Function

#Region "コメント"
    'ヘッダー、フッター
#End Region
    ''' <summary>
    ''' Reads the header and footer from the first row of 初期値 on mCn1. There is no Try here, so any
    ''' error reaches the preview button handler.
    ''' </summary>
    Private Sub fncGetHeader()
        Dim rs As New ADODB.Recordset
        Dim strSQL As String = ""
        strSQL = "SELECT "
        strSQL = strSQL & " ロット一覧ヘッダー ,ロット一覧フッター "
        strSQL = strSQL & " FROM 初期値 "
        'MDBAccess
        rs.Open(strSQL, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
        strHeader = rs.Fields("ロット一覧ヘッダー").Value
        strFooter = rs.Fields("ロット一覧フッター").Value
        rs.Close()
    End Sub

#Region "コメント"
    'プレビュー・印刷処理

#End Region
    ' プレビュー・印刷処理
    '**********************************
    Private Sub fncInsatuSyori()
        ' A new preview form is created on each run; if the printer check fails it is disposed at
        ' once.
        PreviewForm = New frmS0021
        If fnc_PrinterChk() = False Then
            PreviewForm.Dispose()
            Exit Sub
        End If
        ' The DEVMODE and DEVNAMES copies are applied to both the page settings and the printer
        ' settings. Finally frees both handles even if applying them throws.
        Dim pdevmode As IntPtr = IntPtr.Zero
        Dim pdevname As IntPtr = IntPtr.Zero
        Try
            ' プリンターデバイス取得
            pdevmode = pdc1.PrinterSettings.GetHdevmode()
            pdevname = pdc1.PrinterSettings.GetHdevnames()

            ' PrintDocumentへデバイス設定
            pdc1.DefaultPageSettings.SetHdevmode(pdevmode)
            pdc1.DefaultPageSettings.PrinterSettings.SetHdevnames(pdevname)
            pdc1.PrinterSettings.SetHdevmode(pdevmode)
            pdc1.PrinterSettings.SetHdevnames(pdevname)
        Catch ex As NotImplementedException
            ' Mono keeps no DEVMODE for a printer: the default printer's settings stay as they are.
        Finally
            ' メモリの解放
            If pdevmode <> IntPtr.Zero Then
                GlobalFree(pdevmode)
            End If
            If pdevname <> IntPtr.Zero Then
                GlobalFree(pdevname)
            End If
        End Try

        ' Check1 chooses between the preview path and the print-dialog path.
        If Check1.Checked = True Then
            'プレビューの場合

            pdc1.DefaultPageSettings.Landscape = False

            ' ShowDialog renders the pages through pdc1's events; the Document references are
            ' cleared after the form is closed.
            PreviewForm.ppc1.AutoZoom = True
            PreviewForm.ptg1.Document = pdc1 'PrinterSettings
            'FrmS0021にプレビュー用のページコントロールに割り当て
            PreviewForm.ppc1.Document = pdc1
            'プレビュー画面の表示
            PreviewForm.ShowDialog(Me)

            'プレビュー画面のリソース開放
            PreviewForm.Dispose()

            'プレビュー用のページコントロールの割り当て解除
            PreviewForm.ptg1.Document = Nothing
            PreviewForm.ppc1.Document = Nothing
            PreviewForm = Nothing

        Else
            '印刷の場合
            pdc1.PrinterSettings = New System.Drawing.Printing.PrinterSettings
            pdc1.DefaultPageSettings.Landscape = False
            PreviewForm.ptg1.Document = pdc1 'PrinterSettings
            PreviewForm.ptg1.AllowSelection = False '選択を許可するか
            PreviewForm.ptg1.AllowCurrentPage = False ' 現在のページを許可するか
            ' Only all pages or a from–to range is offered, limited to 1..intMaxPage; PrintPage's
            ' SomePages branch reads FromPage and ToPage.
            PreviewForm.ptg1.AllowSomePages = True '指定ページ
            PreviewForm.ptg1.PrinterSettings.Copies = 1 '部数
            PreviewForm.ptg1.ShowHelp = True 'ヘルプボタン
            PreviewForm.ptg1.PrinterSettings.MinimumPage = 1 '最小ページ数
            PreviewForm.ptg1.PrinterSettings.MaximumPage = intMaxPage '最大ページ数

            PreviewForm.ptg1.PrinterSettings.FromPage = 1 '開始ページ数
            PreviewForm.ptg1.PrinterSettings.ToPage = intMaxPage '終了ページ数

            ' Print raises BeginPrint, then PrintPage once per page, then EndPrint.
            If PreviewForm.ptg1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                '印刷ダイアログにてOKを選んだ場合、印刷実行
                PreviewForm.ptg1.Document.Print()
            End If
            PreviewForm.Dispose()

            PreviewForm.ptg1.Document = Nothing
            PreviewForm = Nothing
        End If

        ' ガーベージコレクション（不要なオブジェクトの破棄）
        GC.Collect()
    End Sub

#Region "コメント"
    'プレビュー・印刷処理
    '印刷
#End Region
    ' 印刷時の処理
    '***********************************
    Private Sub pdc1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdc1.BeginPrint
#Region "コメント"
        '印刷前処理
#End Region
        ' Resets the shared counters so each preview render or print starts at row 0, page 1.
        intRowCount = 0

        Count1 = intMaxGyou
        intPageCount = 1

    End Sub

    Private Sub pdc1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdc1.EndPrint
#Region "コメント"
        '印刷・プレビュー後処理
#End Region

        If Check1.Checked = True Then

            ' intPageCount is now the last page rendered; the navigator shows it as "/ n" and
            ' starts at position 1.
            PreviewForm.BindingNavigatorCountItem.Text = "/ " & intPageCount
            PreviewForm.BindingNavigatorPositionItem.Text = 1

            ' Next and Last are enabled only when more than one page was rendered.
            If intPageCount >= 2 Then

                PreviewForm.BindingNavigatorMoveNextItem.Enabled = True
                PreviewForm.BindingNavigatorMoveLastItem.Enabled = True

            End If
        End If

    End Sub

    ''' <summary>
    ''' Skips any pages before the requested one, draws one page, then sets HasMorePages according
    ''' to the print range.
    ''' </summary>
    Private Sub pdc1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdc1.PrintPage
#Region "コメント"
        '印刷処理
#End Region
        Dim i, j As Integer

        Select Case e.PageSettings.PrinterSettings.PrintRange
            '全ページ
            Case System.Drawing.Printing.PrintRange.AllPages
                '一部
            Case System.Drawing.Printing.PrintRange.Selection
                ' Skips whole pages until intPageCount reaches the preview navigator position.
                ' Each skip moves 50 rows, e.g. position 3 starts drawing at row 100.
                For i = intPageCount To intMaxPage
                    If intPageCount < PreviewForm.BindingNavigatorPositionItem.Text Then
                        intPageCount = intPageCount + 1
                        Count1 = Count1 - intItiranMaxCount
                        intRowCount = intRowCount + intItiranMaxCount
                    Else
                        Exit For
                    End If
                Next
                'スタートページ指定
            Case System.Drawing.Printing.PrintRange.SomePages
                ' Skips to FromPage in the same way; for example, FromPage 2 starts at row 50 with
                ' Count1 reduced by 50.
                For i = intPageCount To intMaxPage
                    If intPageCount >= e.PageSettings.PrinterSettings.FromPage Then
                        Exit For
                    Else
                        intPageCount = intPageCount + 1
                        Count1 = Count1 - intItiranMaxCount
                        intRowCount = intRowCount + intItiranMaxCount
                    End If
                Next
        End Select

        ' For example, 120 rows on page 3 leaves Count1 at 20, so 20 rows are drawn.
        If Count1 > intItiranMaxCount Then
            Count2 = intItiranMaxCount
        Else
            Count2 = Count1
        End If

        '//Graphicオブジェクトの作成
        Dim g As Graphics = e.Graphics

        '//ペンの太さを指定
        PenStyle.Width = 0.1

        '//単位を指定
        g.PageUnit = GraphicsUnit.Millimeter

        ' //描画原点の移動
        g.TranslateTransform(-5, -5)

        '//外枠の長方形を描く
        g.DrawRectangle(PenStyle, 15, 18, 180, 257)

        '//行の描画
        For i = 0 To 49 '横線
            ' TranslateTransform shifts everything 5 mm up and left. Fifty lines from 25 to 270 mm
            ' divide the box (15,18 to 195,275) into a 7 mm heading band and 5 mm data rows.
            g.DrawLine(PenStyle, 15, 25 + (5 * i), 195, 25 + (5 * i))
        Next

        g.DrawLine(PenStyle, 15.0F, 24.5F, 195.0F, 24.5F)

        '//列の描画
        g.DrawLine(PenStyle, 60, 18, 60, 275)
        ' Lines at 60, 105 and 150 split the 180 mm width into four 45 mm columns that match the
        ' heading and data rectangles.
        g.DrawLine(PenStyle, 105, 18, 105, 275)
        g.DrawLine(PenStyle, 150, 18, 150, 275)

        'ヘッダー
        fontSet = New Font("ＭＳ ゴシック", 20, FontStyle.Bold, GraphicsUnit.Point)
        Align.Alignment = StringAlignment.Near
        Align.LineAlignment = StringAlignment.Far
        ' Anchored bottom-left at (13,18), so the header sits above the box.
        g.DrawString(strHeader, fontSet, Brushes.Black, 13, 18, Align)

        'フッター
        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        Align.Alignment = StringAlignment.Far
        Align.LineAlignment = StringAlignment.Near
        ' Right-aligned and hanging just below the box.
        g.DrawString(strFooter, fontSet, Brushes.Black, 195, 276, Align)

        'ページ数
        Align.Alignment = StringAlignment.Far
        ' The page number reuses the 12 pt footer font, right-aligned above the box's right edge.
        Align.LineAlignment = StringAlignment.Far
        ' 総ページ数の印字箇所指定
        g.DrawString(intPageCount & "/" & intMaxPage & "ページ", fontSet, Brushes.Black, 195, 18, Align)

        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 14, FontStyle.Bold, GraphicsUnit.Point)
        Align.Alignment = StringAlignment.Center
        Align.LineAlignment = StringAlignment.Center

        ' Headings are centred in the 45×7 mm cells of the heading band.
        g.DrawString("ロットNo", fontSet, Brushes.Black, New Rectangle(15, 18, 45, 7), Align)
        g.DrawString("サンプル数", fontSet, Brushes.Black, New Rectangle(60, 18, 45, 7), Align)
        g.DrawString("タンパク質Ave", fontSet, Brushes.Black, New Rectangle(105, 18, 45, 7), Align)
        g.DrawString("完全粒Ave", fontSet, Brushes.Black, New Rectangle(150, 18, 45, 7), Align)

        'データを挿入
        For j = 0 To Count2 - 1

            ' Each row is centred in its 5 mm cell and read from spread row intRowCount. Both
            ' counters advance per row, so the next page continues where this one stopped.
            g.DrawString(Me.FpSpread1_Sheet1.Cells(intRowCount, 0).Text, fontSet, Brushes.Black, New RectangleF(15, 25.5 + (5 * j), 45, 5), Align)
            g.DrawString(Me.FpSpread1_Sheet1.Cells(intRowCount, 1).Text, fontSet, Brushes.Black, New RectangleF(60, 25.5 + (5 * j), 45, 5), Align)
            g.DrawString(Me.FpSpread1_Sheet1.Cells(intRowCount, 2).Text, fontSet, Brushes.Black, New RectangleF(105, 25.5 + (5 * j), 45, 5), Align)
            g.DrawString(Me.FpSpread1_Sheet1.Cells(intRowCount, 3).Text, fontSet, Brushes.Black, New RectangleF(150, 25.5 + (5 * j), 45, 5), Align)

            ' ページ内の行数を更新
            intRowCount = intRowCount + 1
            Count1 = Count1 - 1

        Next

        'リソース開放
        fontSet.Dispose()
        g = Nothing

        '選択・指定フラグで印刷・プレビュー後処理
        Select Case e.PageSettings.PrinterSettings.PrintRange
            ' 全ページ
            Case System.Drawing.Printing.PrintRange.AllPages
                ' All pages: keep printing while any rows remain.
                If Count1 > 0 Then
                    e.HasMorePages = True
                    intPageCount = intPageCount + 1
                End If
                '一部
            Case System.Drawing.Printing.PrintRange.Selection
                'スタートページ指定
            Case System.Drawing.Printing.PrintRange.SomePages
                ' SomePages: continue only while the next page number lies within
                ' FromPage..ToPage; Selection never sets HasMorePages, so it yields a single page.
                intPageCount = intPageCount + 1
                '印刷するページの範囲内の場合、PageがTrueになる
                If e.PageSettings.PrinterSettings.FromPage <= intPageCount And intPageCount <= e.PageSettings.PrinterSettings.ToPage Then
                    e.HasMorePages = True
                ElseIf intPageCount > e.PageSettings.PrinterSettings.ToPage Then
                    Exit Sub
                End If
        End Select

    End Sub
#Region "コメント"
    'スプレッドがクリックされた場合に呼ばれるイベント
#End Region
    Private Sub FpSpread1_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpread1.CellClick
#Region "コメント"
        'スプレッドがクリックされた場合に呼ばれるイベント
#End Region
    End Sub

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub
End Class
