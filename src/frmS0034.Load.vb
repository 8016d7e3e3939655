' Loads the header, footer and free-item caption defaults from the 初期値 table when the form loads,
' and adapts its option controls to cmdsw1, while the radio-button handlers enable frames and keep
' each option group exclusive. Mode1 draws one record per printed page and Mode2 draws one list
' page of intGyousuu rows, each taking the PrintPageEventArgs of a single page. Both walk the
' records by pairing SqlLoop steps with NextRecord calls. They keep intPageCount, intNoPrintCount
' and Count1 in shared members that carry over from one page call to the next, and no code here
' resets them. The option states set by the handlers decide what the print routines draw, and
' DrawBarChart is a shared helper that renders a value array as a bar chart measured in points.
Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    '==========================================================================================
    '   클래스 변수 선언부
    '------------------------------------------------------------------------------------------

    '===================================================================================================================
    '　機能：フォームロード前処理
    '　引数：なし
    '　戻値：なし
    '===================================================================================================================
    Private Sub frmS0034_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The query has no WHERE clause, so the values read below come from the row the static
        ' cursor is on right after Open, which is the first row returned. The table needs at least
        ' one row, because reading Fields at EOF raises an error.
        Dim strSQL As String = ""

        'ヘッダー_フッターの初期値取得
        strSQL = "SELECT "
        strSQL = strSQL & "    初期値.単票ヘッダー "
        strSQL = strSQL & "    , 初期値.単票フッター "
        strSQL = strSQL & "    , 初期値.帳票ヘッダー "
        strSQL = strSQL & "    , 初期値.帳票フッター "
        strSQL = strSQL & "    , 初期値.自由項目名称１ "
        strSQL = strSQL & "    , 初期値.自由項目名称２ "
        strSQL = strSQL & "    , 初期値.自由項目名称３ "
        strSQL = strSQL & "    , 初期値.自由項目名称４ "
        strSQL = strSQL & "FROM 初期値 "

        ' Rs5 has to be closed when this runs, since an ADO Recordset that is already open cannot
        ' be opened again; the Close after the reads puts it back in that state.
        Rs5.Open(strSQL, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        b1 = fncNullString(Rs5.Fields("単票ヘッダー").Value, "")
        b2 = fncNullString(Rs5.Fields("単票フッター").Value, "")
        ' b3 is the header text that Mode2 draws at the top of each list page it prints.
        b3 = fncNullString(Rs5.Fields("帳票ヘッダー").Value, "")
        b4 = fncNullString(Rs5.Fields("帳票フッター").Value, "")

        c1 = fncNullString(Rs5.Fields("自由項目名称１").Value, "")
        c2 = fncNullString(Rs5.Fields("自由項目名称２").Value, "")
        c3 = fncNullString(Rs5.Fields("自由項目名称３").Value, "")
        c4 = fncNullString(Rs5.Fields("自由項目名称４").Value, "")

        Rs5.Close()

        ' cmdsw1 is the same switch Mode2 uses to pick 一覧_精米大分類 (0), 一覧_玄米大分類 (1), 一覧_醸造大分類 (2) or
        ' 一覧_その他測定 (3); values outside 0 to 3 leave the designer's text and visibility untouched.
        Select Case cmdsw1

            Case 0
                Option4_0.Text = "完全粒"

            Case 1
                Option4_0.Text = "整粒"

            Case 2
                Option4_0.Text = "整粒"

            Case 3
                ' With cmdsw1 at 3 the three frames are hidden instead of relabelled, which also
                ' hides every option inside them.
                SSFrame2.Visible = False
                SSFrame3.Visible = False
                SSFrame4.Visible = False

        End Select

    End Sub

    '===================================================================================================================
    '   機能：食味計からのデータを測定データのテキストボックスに表示する
    '   引数：なし
    '   戻値：なし
    '===================================================================================================================
    Sub makeSyokumiPrint()

        ' The receipt number is written only when fncNullDataL, given "-1" as its second argument,
        ' returns something other than -1; on -1, txtS測定No keeps its earlier text. The "######0"
        ' format prints at least one digit with no separators, so 1234 gives "1234" and 0 gives
        ' "0".
        If fncNullDataL(Rs3.Fields("食味測定受付番号").Value, "-1") <> -1 Then
            '測定No
            frmS001.txtS測定No = Format(fncNullDataL(Rs3.Fields("食味測定受付番号").Value, "0"), "######0")
        End If

        '測定日付
        frmS001.txtS測定日付 = fncNullDateS(Rs3.Fields("食味値測定日").Value, "yyyy/MM/dd", "")

        '食味値
        frmS001.txtSyokumiti = Format(fncNullDataL(Rs3.Fields("食味値").Value, "0"), "##0")

        'アミロース（アミロース）
        frmS001.txtAmirosu = Format(fncNullDataD(Rs3.Fields("アミロース").Value, "0.0"), "##0.0")

        'タンパク質
        frmS001.txtTanpaku = Format(fncNullDataD(Rs3.Fields("タンパク質").Value, "0.0"), "##0.0")

        'D.W.A区分（蛋白変換）
        frmS001.txtDWA = fncNullString(Rs3.Fields("DWA区分").Value, "")

        '水分
        frmS001.txtSuibun = Format(fncNullDataD(Rs3.Fields("水分").Value, "0.0"), "##0.0")

        ' 脂肪酸度 is copied only when cmdsw1 is not 0, the value Mode2 treats as the 精米 case; with
        ' cmdsw1 at 0, txtSibousando keeps whatever it held before. Like the other one-decimal
        ' fields above, "##0.0" rounds to one place, so 14.56 gives "14.6".
        If cmdsw1 <> 0 Then

            '脂肪酸値（カビ度）
            frmS001.txtSibousando = Format(fncNullDataD(Rs3.Fields("脂肪酸度").Value, "0.0"), "##0.0")

        End If

    End Sub

    ''' <summary>
    ''' Option1_0 opens Option2_0 to Option2_2 and SSFrame4 while closing SSFrame3 and Option2_3;
    ''' Option1_1 selects Option2_0, locks the other Option2 choices and swaps the frames. These
    ''' states feed printing: Mode2 draws the list only when Option2_0 is checked, and Mode1 skips
    ''' Migiue when Option2_3 is checked.
    ''' </summary>
    Private Sub Option1_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option1_0.Click, Option1_1.Click

        ' CType throws InvalidCastException for any sender that is not this radio-button type. The
        ' branch then matches on the control's Name string, so renaming a control in the designer
        ' makes its case stop matching without any compile error.
        Dim Index As GrapeCity.Win.Buttons.GcRadioButton = CType(sender, GrapeCity.Win.Buttons.GcRadioButton)

        Select Case Index.Name

            Case "Option1_0"
                Option2_0.Enabled = True
                Option2_1.Enabled = True
                Option2_2.Enabled = True
                Option2_3.Enabled = False
                SSFrame3.Enabled = False
                SSFrame4.Enabled = True

            Case "Option1_1"
                ' Selecting Option2_0 here puts Mode2 on its list branch once Option1_1 is chosen,
                ' because the other list choices are disabled at the same time.
                Option2_0.Checked = True
                Option2_1.Enabled = False
                Option2_2.Enabled = False
                Option2_3.Enabled = False
                SSFrame3.Enabled = True
                SSFrame4.Enabled = False

            Case "Option1_2"
                SSFrame3.Enabled = False
                SSFrame4.Enabled = False
                Option2_0.Enabled = True
                Option2_1.Enabled = True
                Option2_2.Enabled = True
                Option2_3.Enabled = True

        End Select
    End Sub

    ''' <summary>
    ''' Each click sets all three Checked values itself, so after any click exactly one of Option2_0
    ''' to Option2_2 is checked; Option2_3 is not changed by this handler.
    ''' </summary>
    Private Sub Option2_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option2_0.Click, Option2_1.Click, Option2_2.Click

        Dim Index As GrapeCity.Win.Buttons.GcRadioButton = CType(sender, GrapeCity.Win.Buttons.GcRadioButton)

        Select Case Index.Name

            Case "Option2_0"
                Option2_0.Checked = True
                Option2_1.Checked = False
                Option2_2.Checked = False

            Case "Option2_1"
                Option2_0.Checked = False
                Option2_1.Checked = True
                Option2_2.Checked = False

            Case "Option2_2"
                Option2_0.Checked = False
                Option2_1.Checked = False
                Option2_2.Checked = True

        End Select
    End Sub

    ''' <summary>
    ''' Same exclusive pattern for the Option3 group; Mode2 reads the Text of whichever of these is
    ''' checked into syubetu.
    ''' </summary>
    Private Sub Option3_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option3_0.Click, Option3_1.Click, Option3_2.Click

        Dim Index As GrapeCity.Win.Buttons.GcRadioButton = CType(sender, GrapeCity.Win.Buttons.GcRadioButton)

        Select Case Index.Name

            Case "Option3_0"
                Option3_0.Checked = True
                Option3_1.Checked = False
                Option3_2.Checked = False

            Case "Option3_1"
                Option3_0.Checked = False
                Option3_1.Checked = True
                Option3_2.Checked = False

            Case "Option3_2"
                Option3_0.Checked = False
                Option3_1.Checked = False
                Option3_2.Checked = True

        End Select
    End Sub

    ''' <summary>
    ''' Each call prints the current record as one page in three phases. For Selection or SomePages
    ''' it first passes over records up to the wanted page. It then skips forward past records that
    ''' are not printable. Finally it resolves code names, draws, and moves on to the next printable
    ''' record to set HasMorePages. A record counts as printable when Dir finds grapefile as a
    ''' normal file or GraphGazo is 0, and every SqlLoop step here is paired with NextRecord(False)
    ''' so the counter and the recordset position move together.
    ''' </summary>
    Public Sub Mode1(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Dim i As Integer
        Dim lngIdx As Long

        Dim sheetname As String = ""
        Dim grapefile As String = ""

        Select Case e.PageSettings.PrinterSettings.PrintRange

            Case System.Drawing.Printing.PrintRange.AllPages


            Case System.Drawing.Printing.PrintRange.Selection

                Dim j As Integer

                For j = SqlLoop To lngKeycnt
                    ' ページ設定画面で選択ページが指定された時、選択したページのみ出力条件にする
                    If intPageCount >= PreviewForm.BindingNavigatorPositionItem.Text Then
                        Exit For
                    End If

                    '画像ファイルあり、又は画像を印刷しない設定の場合はプレビュー選択ページの対象と判定
                    If Len(Dir(grapefile, FileAttribute.Normal)) > 0 Or GraphGazo = 0 Then
                        intPageCount = intPageCount + 1
                    Else
                        intNoPrintCount = intNoPrintCount + 1         'スキップした一覧の行をカウント
                    End If

                    SqlLoop = SqlLoop + 1
                    NextRecord(False)

                Next

            Case System.Drawing.Printing.PrintRange.SomePages

                Dim j As Integer

                For j = SqlLoop To lngKeycnt

                    '印刷ボタン押下時、ページ範囲が設定されているならば、設定されていないページ選択への処理の切替えを行う
                    If intPageCount >= e.PageSettings.PrinterSettings.FromPage Then
                        Exit For
                    End If

                    '画像ファイルあり、又は画像を印刷しない設定の場合はページ範囲設定対象と判定
                    If Len(Dir(grapefile, FileAttribute.Normal)) > 0 Or GraphGazo = 0 Then
                        intPageCount = intPageCount + 1
                    Else
                        intNoPrintCount = intNoPrintCount + 1         'スキップした一覧の行をカウント
                    End If

                    SqlLoop = SqlLoop + 1
                    NextRecord(False)

                Next


        End Select

        With e.Graphics
            ' Coordinates from here on are in millimetres, shifted 5 mm up, and Clear paints the
            ' whole page white before any content.
            .PageUnit = GraphicsUnit.Millimeter
            .TranslateTransform(0, -5)
            .Clear(Color.White)

            ' Moves forward to the first printable record at or after the current one. Each
            ' unprintable record adds to intNoPrintCount and moves on, except at the last record.
            ' When intNoPrintCount reaches lngKeycnt no record can be printed, so the job is
            ' cancelled, the preview form is closed and released, and the sub returns before
            ' anything is drawn.
            For i = SqlLoop To lngKeycnt

                '印刷データファイルあり、又はグラフの印刷をしない場合
                If Len(Dir(grapefile, FileAttribute.Normal)) > 0 Or GraphGazo = 0 Then
                    Exit For
                Else
                    If i <> lngKeycnt Then
                        SqlLoop = SqlLoop + 1
                        NextRecord(False)
                    End If

                    intNoPrintCount = intNoPrintCount + 1

                    If intNoPrintCount = lngKeycnt Then
                        e.Cancel = True                   '最終レコードまで印刷できない場合の処理
                        PreviewForm.Close()
                        PreviewForm.Dispose()
                        PreviewForm = Nothing
                        Exit Sub                          'イベントの終了
                    End If
                End If
            Next

            '-----------------------------
            '処理順
            '  1.印刷するデータの列の呼び出し()
            '  2.自由項目1をデータから抽出
            '  3.自由項目2をデータから抽出
            '  4.品位をデータから抽出
            '  5.品種をデータから抽出
            '  6.処理枚数を列から取得
            '-----------------------------

            HiniCode1 = ""
            HinsyuCode1 = ""
            JiyuKomoku1 = ""
            JiyuKomoku2 = ""
            JiyuKomoku3 = ""
            JiyuKomoku4 = ""

            ' Each lookup scans from index 0 through the count inclusive, so the code, name and
            ' MenuData arrays need count+1 entries. The first matching code wins, and its name is
            ' kept only when that entry's blnsiyou is True. Clearing the names first matters
            ' because they are shared members: with no match, a field stays empty instead of
            ' carrying the previous page's name.
            For lngIdx = 0 To HiniCnt
                If fncNullDataL(Rs3.Fields("品位コード").Value, "0") = HiniCo(lngIdx) Then

                    If MenuData1(lngIdx).blnsiyou = True Then
                        HiniCode1 = Hini(lngIdx)        '印字するデータを格納
                    Else
                        HiniCode1 = ""             '印字しない設定にあるので印刷をとめる
                    End If

                    Exit For

                End If
            Next

            For lngIdx = 0 To HinsyuCnt
                If fncNullDataL(Rs3.Fields("品種コード").Value, "0") = HinsyuCo(lngIdx) Then

                    If MenuData2(lngIdx).blnsiyou = True Then
                        HinsyuCode1 = Hinsyu(lngIdx)    '印字するデータを格納
                    Else
                        HinsyuCode1 = ""           '印字しない設定になっているので印刷をとめる
                    End If

                    Exit For

                End If
            Next

            For lngIdx = 0 To JiyukoCnt
                If fncNullDataL(Rs3.Fields("自由項目１コード").Value, "0") = JiyukoCo(lngIdx) Then

                    If MenuData3(lngIdx).blnsiyou = True Then
                        JiyuKomoku1 = Jiyuko(lngIdx)    '印字するデータを格納
                    Else
                        JiyuKomoku1 = ""           '印字しない設定になっているので印刷をとめる
                    End If

                    Exit For

                End If
            Next

            For lngIdx = 0 To JiyukoCnt2
                If fncNullDataL(Rs3.Fields("自由項目２コード").Value, "0") = JiyukoCo2(lngIdx) Then

                    If MenuData4(lngIdx).blnsiyou = True Then
                        JiyuKomoku2 = Jiyuko2(lngIdx)    '印字するデータを格納
                    Else
                        JiyuKomoku2 = ""            '印字しない設定になっているので印刷をとめる
                    End If

                    Exit For

                End If
            Next

            For lngIdx = 0 To JiyukoCnt3
                If fncNullDataL(Rs3.Fields("自由項目３コード").Value, "0") = JiyukoCo3(lngIdx) Then

                    If MenuData5(lngIdx).blnsiyou = True Then
                        JiyuKomoku3 = Jiyuko3(lngIdx)       '印字するデータを格納
                    Else
                        JiyuKomoku3 = ""               '印字しない設定になっているので印刷をとめる
                    End If

                    Exit For

                End If
            Next

            Dim buf As String
            ' 自由項目４ is the only code compared as a String, so JiyukoCo4 must hold the same text
            ' form; "01" and "1" do not match here.
            buf = fncNullString(Rs3.Fields("自由項目４コード").Value, "")

            For lngIdx = 0 To JiyukoCnt4
                If buf = JiyukoCo4(lngIdx) Then

                    If MenuData6(lngIdx).blnsiyou = True Then
                        JiyuKomoku4 = Jiyuko4(lngIdx)       '印字するデータを格納
                    Else
                        JiyuKomoku4 = ""               '印字しない設定になっているので印刷をとめる
                    End If

                    Exit For

                End If
            Next

            ' 棒グラフ印刷
            If flgGraph = True Then
                InsatuGraph(e)
            End If

            Call Hidari(e) ' 情報印字

            ' Option2_3, enabled and disabled by the Option1 handler, suppresses the part of the
            ' page that Migiue draws.
            If Option2_3.Checked = False Then
                Call Migiue(e)                        '硅酸分グラフ・ミネラル・その他項目印字
            End If

            '所定の行数指定時、次レコード存在がある場合、次ページ判定に移るためのレコードポジション移動処理
            If intPageCount + intNoPrintCount < lngKeycnt Then

                SqlLoop = SqlLoop + 1
                NextRecord(False)

                '出力判定用処理(セクション21を超える場合の判定)
                Select Case e.PageSettings.PrinterSettings.PrintRange     ' 範囲
                ' For all pages the scan stops at the next printable record, counts it as a page
                ' and sets HasMorePages, so PrintPage runs again with that record current. If only
                ' unprintable records remain, the loop ends at the last one with HasMorePages
                ' False, which finishes the job.
                Case System.Drawing.Printing.PrintRange.AllPages


                    For i = SqlLoop To lngKeycnt
                        If Len(Dir$(grapefile, FileAttribute.Normal)) > 0 Or GraphGazo = 0 Then
                            e.HasMorePages = True
                            intPageCount = intPageCount + 1
                            Exit Sub
                        Else

                            intNoPrintCount = intNoPrintCount + 1        '印刷対象外レコードをカウント

                            If i >= lngKeycnt Then        '最終レコードであればループを抜ける
                                Exit For
                            Else
                                SqlLoop = SqlLoop + 1
                                NextRecord(False)
                            End If

                        End If
                    Next

                ' Nothing is looked ahead for a selection, so HasMorePages stays False and only
                ' the selected page is output.
                Case System.Drawing.Printing.PrintRange.Selection

                Case System.Drawing.Printing.PrintRange.SomePages

                    ' The next printable record is counted and kept only while its page number
                    ' falls within FromPage to ToPage. Traced with FromPage 2 and ToPage 3: after
                    ' page 2 the count becomes 3 and printing continues; after page 3 it becomes 4
                    ' and the loop exits with HasMorePages False.
                    For i = SqlLoop To lngKeycnt

                        '印刷ボタン押下時、ページ範囲が設定されているならば、設定されていないページ選択への処理の切替えを行う
                        If Len(Dir$(grapefile, FileAttribute.Normal)) > 0 Or GraphGazo = 0 Then
                            intPageCount = intPageCount + 1

                            If (e.PageSettings.PrinterSettings.FromPage <= intPageCount And intPageCount <= e.PageSettings.PrinterSettings.ToPage) Then
                                e.HasMorePages = True
                                Exit Sub
                            End If

                            Exit For

                        Else

                            intNoPrintCount = intNoPrintCount + 1         'スキップした一覧の行をカウント

                            If i >= lngKeycnt Then              ' 最終レコードであればループを抜ける
                                Exit For
                            Else
                                SqlLoop = SqlLoop + 1
                                NextRecord(False)
                            End If

                        End If

                    Next

                End Select

            End If

        End With

EXIT1:
    End Sub

    ''' <summary>
    ''' Each call prints one list page covering intGyousuu rows, with Count1 holding the rows still
    ''' to print and Count2 kept equal to it. The rows themselves are drawn by the 一覧_ routine
    ''' chosen by cmdsw1; this sub handles page skipping, the header text and the page counters.
    ''' </summary>
    Private Sub Mode2(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Dim font As Font
        Dim pen As Pen
        Dim format As StringFormat

        Dim syubetu As String

        '-----------------------------
        ' 処理順　
        '  処理枚数を計算
        '  ヘッダー画像を印字
        '  一覧表
        '-----------------------------
        Select Case e.PageSettings.PrinterSettings.PrintRange           ' 範囲

        Case System.Drawing.Printing.PrintRange.AllPages


        Case System.Drawing.Printing.PrintRange.Selection

            Dim j As Long

            ' For a selection, whole pages are passed over: each skip moves SqlLoop up and Count1
            ' down by intGyousuu and calls NextRecord(True). With intGyousuu 20, Count1 50 and
            ' intPageCount 0, a target of 2 leaves SqlLoop 40 higher, Count1 at 10 and
            ' intPageCount at 2.
            For j = SqlLoop To lngKeycnt
                ' ページ設定画面で選択ページが指定された時、選択したページのみ出力条件にする
                If intPageCount >= PreviewForm.BindingNavigatorPositionItem.Text Then
                    Exit For
                End If

                SqlLoop = SqlLoop + intGyousuu
                intPageCount = intPageCount + 1
                Count1 = Count1 - intGyousuu
                Count2 = Count1

                NextRecord(True)
            Next

        Case System.Drawing.Printing.PrintRange.SomePages

            Dim j As Long

            ' Same page skipping as for a selection, bounded by FromPage from the print dialog.
            For j = SqlLoop To lngKeycnt

                '印刷ボタン押下時、ページ範囲が設定されているならば、設定されていないページ選択への処理の切替えを行う
                If intPageCount >= e.PageSettings.PrinterSettings.FromPage Then
                    Exit For
                End If

                SqlLoop = SqlLoop + intGyousuu
                intPageCount = intPageCount + 1
                Count1 = Count1 - intGyousuu
                Count2 = Count1

                NextRecord(True)
            Next

        End Select

        ' When no rows remain, the sub restores the cursor, shows a message and returns without
        ' drawing; HasMorePages stays False, so printing stops after this page.
        If Count1 <= 0 Then
            Cursor = Cursors.Default

            Call setMessage(1, "レコードがありません。")

            Exit Sub
        End If


        With e.Graphics
            '  共通データの設定
            font = New System.Drawing.Font("ＭＳ ゴシック", 18, FontStyle.Bold, GraphicsUnit.Point)
            format = New StringFormat
            syubetu = ""

            .PageUnit = GraphicsUnit.Millimeter

            ' ベース枠印刷（大枠に一度のみ）
            If cmdsw1 = 0 Then
                ' The origin offset depends on cmdsw1: 0 moves the page 2 mm right and 1 moves it
                ' 7 mm right, both 10 mm up, while other values keep the untransformed origin.
                .TranslateTransform(2, -10)
            ElseIf cmdsw1 = 1 Then
                .TranslateTransform(7, -10)
            End If

            '格子（罫線の上に生成するとそこだけ抜けたように白くなるので）
            pen = New System.Drawing.Pen(Color.Black)
            pen.Width = 0.1


            format.Alignment = StringAlignment.Near
            format.LineAlignment = StringAlignment.Near

            ' 各ヘッダー
            font.Dispose()
            font = New System.Drawing.Font("ＭＳ ゴシック", 20, FontStyle.Bold, GraphicsUnit.Point)
            If Option3_0.Checked = True Then
                syubetu = Option3_0.Text

            ElseIf Option3_1.Checked = True Then
                syubetu = Option3_1.Text

            ElseIf Option3_2.Checked = True Then
                syubetu = Option3_2.Text

            End If

            ' b3 is the 帳票ヘッダー text read in the Load handler; it goes at (10, 16) mm, and the
            ' title below it goes at (5, 25.8) mm.
            .DrawString(b3, font, Brushes.Black, 10, 16, format)
            font.Dispose()
            font = New System.Drawing.Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)
            .DrawString("測定結果一覧表", font, Brushes.Black, 5, 25.8, format)

            ' The list is drawn only when Option2_0 is checked; with any other choice the page
            ' carries only the header and the title.
            Select Case cmdsw1

                Case 0
                    If Option2_0.Checked = True Then
                        Call 一覧_精米大分類(e)
                    End If

                Case 1
                    If Option2_0.Checked = True Then
                        Call 一覧_玄米大分類(e)
                    End If

                Case 2
                    If Option2_0.Checked = True Then
                        Call 一覧_醸造大分類(e)
                    End If

                Case 3
                    If Option2_0.Checked = True Then
                        Call 一覧_その他測定(e)
                    End If

            End Select

            font.Dispose()
            pen.Dispose()
            format.Dispose()

            ' The counters are moved after drawing. For all pages, Count1 drops by intGyousuu and
            ' another page follows while rows remain: with intGyousuu 20 and Count1 45 it goes to
            ' 25, then 5, then -15, giving three pages.
            Select Case e.PageSettings.PrinterSettings.PrintRange             ' 範囲

                Case System.Drawing.Printing.PrintRange.AllPages
                    Count1 = Count1 - intGyousuu
                    Count2 = Count1

                    If Count1 > 0 Then
                        e.HasMorePages = True          '印刷するページはまだあるのでもう一度呼び出し
                        intPageCount = intPageCount + 1
                    End If

                ' Nothing is updated here, so HasMorePages stays False and a selection prints one
                ' page.
                Case System.Drawing.Printing.PrintRange.Selection
                    ' ページ設定画面で選択ページが指定された時、選択したページのみ出力条件にする

                Case System.Drawing.Printing.PrintRange.SomePages

                    '印刷ボタン押下時、ページ範囲が設定されているならば、設定されていないページ選択への処理の切替えを行う
                    intPageCount = intPageCount + 1

                    ' The page counter is raised first, and printing continues only while the
                    ' counter stays within FromPage to ToPage and rows remain. Once the counter
                    ' passes ToPage, the sub returns with HasMorePages False, ending the job.
                    If (e.PageSettings.PrinterSettings.FromPage <= intPageCount And intPageCount <= e.PageSettings.PrinterSettings.ToPage) Then
                        Count1 = Count1 - intGyousuu
                        Count2 = Count1
                        If Count1 > 0 Then e.HasMorePages = True          '印刷するページはまだあるのでもう一度呼び出し
                    ElseIf intPageCount > e.PageSettings.PrinterSettings.ToPage Then      '設定された最終ページまで到達した時の処理
                        Exit Sub                       'イベントの終了
                    End If


            End Select

        End With

    End Sub

    ''' <summary>
    ''' Draws cd as bars: row 0 holds the bar values, row 1 the axis labels, and cd(2, 0) picks the
    ''' label format, "0.0" when it is 0 and "00" otherwise. Bars run from column 0 to UBound(cd, 2)
    ''' - 1. Positions are in points relative to (intX, intY) on the baseline, bars grow upward, and
    ''' the page unit is set to millimetres on return whatever it was before.
    ''' </summary>
    Shared Sub DrawBarChart(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal intX As Single, ByVal intY As Single, ByVal cd(,) As Double)

        '-----------------------------------------
        '   機　　能：　棒グラフとして印刷する
        '-----------------------------------------


        Dim intMoziLen As Double                                        '文字列のサイズ
        Dim intCharSize As Single = 7
        ' Nothing converts to 0 for a Double, so data that is all zero or negative leaves intMax
        ' at 0.
        Dim intMax As Double = Nothing
        Dim nam As String
        Dim intTextPt As Single
        Dim intYosuu As Double
        Dim intJushi As Single
        Dim intTXA_E_L As Single
        Dim intTXA_E_T As Single
        Dim intTXA_E_W As Single
        Dim intTXA_E_H As Single
        Dim intTXB_E_L As Single
        Dim intTXB_E_H As Single
        Dim cnt As Integer
        Dim intDataCnt As Integer

        Dim foCd As Font
        Dim foCdBold As Font

        Dim sFormat As StringFormat
        Dim pen As Pen

        sFormat = New StringFormat


        ' 印刷パラメータ設定
        With e.Graphics
            '  共通データの設定

            .PageUnit = GraphicsUnit.Point

            sFormat.LineAlignment = StringAlignment.Near
            sFormat.Alignment = StringAlignment.Center

            cnt = frmS001.Font.GdiCharSet

            foCd = New System.Drawing.Font("ＭＳ Ｐゴシック", intCharSize, FontStyle.Regular, GraphicsUnit.Point, CByte(cnt), False)
            foCdBold = New System.Drawing.Font("ＭＳ Ｐゴシック", intCharSize, FontStyle.Bold, GraphicsUnit.Point, CByte(cnt), False)

            ' A UBound(cd, 2) of 10 gives intDataCnt 9 and ten bars, indexes 0 to 9.
            intDataCnt = UBound(cd, 2) - 1

            For intMoziLen = 0 To intDataCnt

                If intMax < cd(0, intMoziLen) Then
                    intMax = cd(0, intMoziLen)
                End If

            Next

            pen = New System.Drawing.Pen(Color.Black)
            pen.Width = 0.1
            pen.DashStyle = Drawing.Drawing2D.DashStyle.Dash

            ' The tick step grows with the largest value: a max of 8 steps by 1, 45 steps by 10,
            ' and 250 steps by 20 for ticks 0 to 240; anything above 30000 steps by 20000.
            intYosuu = 1
            If intMax > 10 Then intYosuu = 2
            If intMax > 30 Then intYosuu = 10
            If intMax > 60 Then intYosuu = 20
            If intMax > 300 Then intYosuu = 100
            If intMax > 600 Then intYosuu = 200
            If intMax > 3000 Then intYosuu = 2000
            If intMax > 30000 Then intYosuu = 20000


            If intMax = 0 Then
                intJushi = 0
            Else
                ' intJushi is points per data unit, so the tallest bar is 85 points high; the zero
                ' check avoids dividing by zero when no value is above 0.
                intJushi = (85 / intMax)
            End If

            ' Ｙ軸
            For intMoziLen = 0 To intMax Step intYosuu
                ' Each tick label is moved left by 3 points plus half the font size per character
                ' and centred vertically on its tick. With tick 20 and max 80, intJushi is 1.0625,
                ' so the grid line sits 21.25 points above the baseline and the label starts 10
                ' points left of the axis.
                intTXA_E_L = -3 - intCharSize / 2! * CStr(intMoziLen).Length
                intTXA_E_T = -(intJushi * intMoziLen + intCharSize / 2)
                .DrawString(intMoziLen, foCd, Brushes.Black, intX + (intTXA_E_L), intY + (intTXA_E_T))

                If intMoziLen <> 0 Then
                    intTXA_E_T = -(intJushi * intMoziLen)
                End If
                ' Dashed grid lines are drawn only strictly between 0 and the max, each 255 points
                ' wide.
                If intMoziLen > 0 And intMoziLen < intMax Then
                    .DrawLine(pen, intX + 0, intY + intTXA_E_T, intX + (255), intY + intTXA_E_T)
                End If
            Next

            pen.Width = 1
            pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid
            ' X軸
            For intMoziLen = 0 To intDataCnt
                If cd(2, 0) = 0 Then
                    nam = Format(cd(1, intMoziLen), "0.0")
                Else
                    nam = Format(cd(1, intMoziLen), "00")
                End If

                'X始点
                intTXA_E_L = 4 + 245 / (intDataCnt + 1) * intMoziLen
                'X終点
                intTXB_E_L = 4 + 245 / (intDataCnt + 1) * (intMoziLen + 1) - 83 / intDataCnt

                ' Only nonzero values get a bar. Each bar spans from its slot start, 4 +
                ' 245/(intDataCnt+1) × index, to the next slot start minus 83/intDataCnt, and its
                ' height is 85 × value / intMax. With intDataCnt 9 the slot is 24.5 points, so bar
                ' 0 spans from 4 to about 19.28.
                If cd(0, intMoziLen) <> 0 Then

                    If intMax = 0 Then
                        intTextPt = 0
                    Else
                        intTextPt = cd(0, intMoziLen) / intMax
                    End If

                    'X開始
                    intTXA_E_L = intTXA_E_L
                    '幅
                    intTXA_E_W = 0
                    'X終端
                    intTXB_E_L = intTXB_E_L * 1
                    'Y開始
                    intTXA_E_T = (1000) * intTextPt
                    '幅
                    intTXA_E_H = ((intTXB_E_L - intTXA_E_L))
                    '高さ
                    intTXB_E_H = 85 * intTextPt

                    ' The bar is filled red and then outlined with the 1-point solid pen;
                    ' subtracting its height from intY places it above the baseline.
                    .FillRectangle(Brushes.Red, intX + intTXA_E_L, intY + -intTXB_E_H, intTXA_E_H, intTXB_E_H)
                    .DrawRectangle(pen, intX + intTXA_E_L, intY + -intTXB_E_H, intTXA_E_H, intTXB_E_H)
                End If
                ' Labels are centred on their bars. Even indexes go 1 point below the baseline in
                ' black, and odd ones go 7 points below in blue with a line back to the axis, so
                ' adjacent labels fall on two rows.
                If intMoziLen Mod 2 = 0 Then
                    intTXA_E_L = (intTXA_E_L + (intTXB_E_L - intTXA_E_L) / 2) + 0.2
                    intTXA_E_T = 1
                    .DrawString(nam, foCdBold, Brushes.Black, intX + (intTXA_E_L), intY + (intTXA_E_T), sFormat)
                Else
                    intTXA_E_L = (intTXA_E_L + (intTXB_E_L - intTXA_E_L) / 2) + 0.2
                    intTXA_E_T = 7
                    .DrawString(nam, foCdBold, Brushes.Blue, intX + (intTXA_E_L), intY + (intTXA_E_T), sFormat)
                    .DrawLine(pen, intX + intTXA_E_L, intY + (0), intX + intTXA_E_L, intY + intTXA_E_T)
                End If

            Next

            ' The baseline is 255 points long at 1 point width, and the Y axis rises 87 points at
            ' 2 points width, just above the 85-point tallest bar.
            pen.Width = 1
            .DrawLine(pen, intX + 0, intY + (0), intX + (255), intY + (0))

            pen.Width = 2
            .DrawLine(pen, intX + 0, intY + (0), intX + 0, intY + (-87))

            pen.Dispose()
            foCd.Dispose()
            foCdBold.Dispose()

            ' Millimetres are restored here because Mode1 and Mode2 lay out their pages in
            ' millimetres.
            .PageUnit = GraphicsUnit.Millimeter
        End With

    End Sub

End Class
