Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Drawing.Printing

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    '''=========================================================================
    '''<summary>出荷絞込み一覧ファイル内容リスト印刷</summary>
    '''<param name="e">PrintPageEventArgs e</param>
    '''=========================================================================
    Private Sub SiborikomiInsatu(ByRef e As PrintPageEventArgs)

        '最新ファイル内包情報の取り込み
        Call fncGetSiboridata()

        '------------------------------
        'ヘッダ、フッタ等の本店情報を取得
        '------------------------------
        Dim SQLstr As String = ""
        ' Each of these takes the first row of 初期値 as it stands; the seven free-item names replace
        ' the Sibori2 label on the matching free-item rows of column one.
        Dim strHead As String
        Dim strFoot As String
        Dim strHead2 As String
        Dim strFoot2 As String
        Dim JiyuMeisyou1 As String
        Dim JiyuMeisyou2 As String
        Dim JiyuMeisyou3 As String
        Dim JiyuMeisyou4 As String
        Dim JiyuMeisyouNituke As String
        Dim JiyuMeisyouKosuten1 As String
        Dim JiyuMeisyouKosuten2 As String

        SQLstr = ""
        SQLstr = "SELECT "
        SQLstr &= "  初期値.単票ヘッダー "                   'ヘッダー
        SQLstr &= ", 初期値.単票フッター "                   'フッター
        SQLstr &= ", 初期値.帳票ヘッダー "                   'ヘッダー2
        SQLstr &= ", 初期値.帳票フッター "                   'フッター2
        SQLstr &= ", 初期値.自由項目名称１ "                 '自由項目名称１
        SQLstr &= ", 初期値.自由項目名称２ "                 '自由項目名称２
        SQLstr &= ", 初期値.自由項目名称３ "                 '自由項目名称３
        SQLstr &= ", 初期値.自由項目名称４ "                 '自由項目名称４
        SQLstr &= ", 初期値.自由項目日付名称 "               '自由項目日付名称
        SQLstr &= ", 初期値.自由項目小数点名称１ "           '自由項目小数点名称１
        SQLstr &= ", 初期値.自由項目小数点名称２ "           '自由項目小数点名称２
        SQLstr &= "FROM 初期値 "

        ' A static cursor is used for every query here because the code below sizes arrays and
        ' bounds its scans by RecordCount. Rs5 and rs5 are one variable, since identifiers are
        ' case-insensitive, so it must be closed before each reopen.
        Call Rs5.Open(SQLstr, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

        ' Only the first row is read, so 初期値 needs at least one row; these values are assigned
        ' without fncNullString, unlike the master lookups below, so each column is expected to be
        ' non-null.
        strHead = rs5.Fields("単票ヘッダー").Value
        strFoot = rs5.Fields("単票フッター").Value
        strHead2 = rs5.Fields("帳票ヘッダー").Value
        strFoot2 = rs5.Fields("帳票フッター").Value
        JiyuMeisyou1 = rs5.Fields("自由項目名称１").Value
        JiyuMeisyou2 = rs5.Fields("自由項目名称２").Value
        JiyuMeisyou3 = rs5.Fields("自由項目名称３").Value
        JiyuMeisyou4 = rs5.Fields("自由項目名称４").Value
        JiyuMeisyouNituke = rs5.Fields("自由項目日付名称").Value
        JiyuMeisyouKosuten1 = rs5.Fields("自由項目小数点名称１").Value
        JiyuMeisyouKosuten2 = rs5.Fields("自由項目小数点名称２").Value

        ' Closing here frees rs5 for the next Open; reopening an open recordset fails.
        Call rs5.Close()

        '------------------------------
        '品位を取得
        '------------------------------
        SQLstr = ""
        SQLstr = "SELECT "
        SQLstr &= "  TM_品位.コード, TM_品位.名称 "
        SQLstr &= "FROM TM_品位 "

        Call Rs5.Open(SQLstr, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

        ' The array sizes come from RecordCount. With zero rows the upper bound is -1, which gives
        ' empty arrays, and the lookup loops that run up to HinCount then never execute.
        Dim HinCode(rs5.RecordCount - 1) As String
        Dim HinName(rs5.RecordCount - 1) As Integer
        Dim HinCount As Long

        ' HinCount is the last valid index, not the count; for example, 3 rows give 2.
        HinCount = rs5.RecordCount - 1

        For i As Integer = 0 To rs5.RecordCount - 1
            ' HinCode receives the 名称 text and HinName receives the numeric コード. The lookups below
            ' compare stored codes against HinName and print the matching HinCode.
            HinCode(i) = fncNullString(rs5.Fields("名称").Value, "")
            HinName(i) = fncNullDataL(rs5.Fields("コード").Value, "0")
            Call rs5.MoveNext()
        Next
        Call rs5.Close()

        '------------------------------
        'マスターより品種を取得
        '------------------------------
        SQLstr = ""
        SQLstr = "SELECT "
        SQLstr &= "  TM_品種.コード, TM_品種.名称 "
        SQLstr &= "FROM TM_品種 "

        Call Rs5.Open(SQLstr, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

        ' This is the same layout as the 品位 arrays: HinsyuCode holds names, HinsyuName holds
        ' integer codes, and HinsyuCount is the last index.
        Dim HinsyuCode(rs5.RecordCount - 1) As String
        Dim HinsyuName(rs5.RecordCount - 1) As Integer
        Dim HinsyuCount As Long


        HinsyuCount = rs5.RecordCount - 1

        For i As Integer = 0 To rs5.RecordCount - 1
            HinsyuCode(i) = fncNullString(rs5.Fields("名称").Value, "")
            HinsyuName(i) = fncNullDataL(rs5.Fields("コード").Value, "0")
            Call rs5.MoveNext()
        Next
        Call rs5.Close()

        SQLstr = ""
        SQLstr = "SELECT "
        SQLstr &= "  TM_自由項目１.コード, TM_自由項目１.名称 "                '自由項目１
        SQLstr &= ", TM_自由項目２.コード, TM_自由項目２.名称 "                '自由項目２
        SQLstr &= ", TM_自由項目３.コード, TM_自由項目３.名称 "                '自由項目3
        SQLstr &= ", TM_自由項目４.コード, TM_自由項目４.名称 "                '自由項目4
        ' The four tables are listed without a join condition, so each result row pairs one row
        ' from each table and the row count is their product. For example, 3, 2, 4 and 5 rows give
        ' 120 rows. Scanning all rows therefore meets every code of each table, but if any one
        ' table is empty the result is empty and no free-item name prints.
        SQLstr &= "FROM TM_自由項目１, TM_自由項目２, TM_自由項目３, TM_自由項目４ "

        ' This recordset stays open through the whole drawing loop and is closed after it; each
        ' free-item lookup rewinds it first.
        Call Rs5.Open(SQLstr, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)


        Dim intMaximumCount As Integer      'シーク数の最大数計算
        ' This is the last index into Sibori1 and Sibori2. A count of 0 gives -1, so the item loop
        ' is skipped and only the grid, title, header and footer print.
        intMaximumCount = intSiboriCount - 1

        'フォント設定
        Dim titleFont As New Drawing.Font("ＭＳ ゴシック", 22, FontStyle.Bold, GraphicsUnit.Point)
        ' The one StringFormat is mutated by almost every DrawString below, so its Alignment is
        ' reset to Near after each item to keep the next label left-aligned.
        Dim format As New Drawing.StringFormat

        '印刷時の描画先
        With e.Graphics

            'ミリメートル単位とする
            .PageUnit = GraphicsUnit.Millimeter

            '開始位置をずらす
            .TranslateTransform(0, -10)

            'ペンの設定
            Dim myPen As New Drawing.Pen(Drawing.Color.Black)
            ' The page unit is millimetres, so this is a 0.1 mm line. Every coordinate below is
            ' also in millimetres and shifted up 10 mm by the translate, so y 25 lands 15 mm below
            ' the Graphics origin.
            myPen.Width = 0.1

            '''''''''''''''''''''''''''''''''''''''''''''''''''''
            '''''''''''''''''''''''''''''''''''''''''''''''''''''
            '1ページ目

            '----------------------------------------------------------
            '絞込み内容一覧 の固定文字、枠線を印字
            '----------------------------------------------------------
            format.Alignment = StringAlignment.Near
            ' The band from 25 to 33 at the top of the frame is left for strHead2, which is drawn
            ' after the loop.
            format.LineAlignment = StringAlignment.Near

            ' With top alignment the title starts at y 35, inside the band between the line at 33
            ' and the first grid line at 44.
            .DrawString("絞込み内容一覧", titleFont, Brushes.Black, 25, 35, format)


            '外枠
            .DrawRectangle(myPen, 10, 25, 270, 171)

            '項目毎の横線
            '.DrawLine(myPen, 線の始点X!, 線の始点Y!, 線の終点X, 線の終点Y)　←線の座標は左上原点
            .DrawLine(myPen, 10, 33, 280, 33)           '項目固定文字の下の線

            ' This closes the 19th row: rows start at 44 and step by 7.5 mm, so the last row spans
            ' 179 to 186.5. The frame ends at 196, which leaves 186.5 to 196 for the footer.
            .DrawLine(myPen, 10.0!, 186.5!, 280.0!, 186.5!)
            ' The dividers make three column pairs: label 10–35 and values 35–100, label 100–125
            ' and values 125–190, label 190–215 and values 215–280. The text boxes in the loop
            ' must stay inside these cells.
            .DrawLine(myPen, 100.0!, 44.0!, 100.0!, 186.5!)          '項目毎の縦線
            .DrawLine(myPen, 190.0!, 44.0!, 190.0!, 186.5!)          '項目毎の縦線
            .DrawLine(myPen, 35.0!, 44.0!, 35.0!, 186.5!)          '項目毎の縦線

            .DrawLine(myPen, 125.0!, 44.0!, 125.0!, 186.5!)          '項目毎の縦線
            .DrawLine(myPen, 215.0!, 44.0!, 215.0!, 186.5!)          '項目毎の縦線

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' 項目表記の印字 ( タイトル・座標位置・対応DB or 固定文字 の設定)
            ' ※ 重要 : 座標位置のパラメータ設定と関連する枠線位置の座標が合っていることが大事
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '----------------------------------------------------------
            '選択されているグリットのデータを取得し文字を印字
            '----------------------------------------------------------

            '項目の横線
            Dim YokoPosition As Single
            ' This draws 19 lines at 44, 51.5 and so on to 179 (index 18 gives 44 + 135). With the
            ' line at 186.5 they form 19 rows per column, which is why the item loop splits at 18
            ' and 37.
            For index As Integer = 0 To 18
                YokoPosition = 44 + (7.5 * index)
                .DrawLine(myPen, 10, YokoPosition, 280, YokoPosition)
            Next

            '項目行
            format.Alignment = StringAlignment.Near
            ' Centre line alignment centres each string vertically in its 7.5 mm rectangle.
            format.LineAlignment = StringAlignment.Center
            Dim TextPositionY As Single
            Dim itmPrintName As String          '印刷項目名
            Dim kekka As String
            Dim Marume As String
            ' Ten points are about 3.5 mm (10/72 inch), which fits a 7.5 mm row. A Font created in
            ' points keeps that size even though the page unit is millimetres.
            Dim FontTitle As New Drawing.Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)

            For I As Integer = 0 To intMaximumCount

                If I <= 18 Then
                    ' For example, I = 3 gives 44.5 + 22.5 = 67, which is 0.5 mm below the grid
                    ' line at 66.5.
                    TextPositionY = 44.5 + (7.5 * I)

                    format.Alignment = StringAlignment.Near

                    ' In column one only, free-item rows print the labels read from 初期値 rather
                    ' than Sibori2(I).
                    If Sibori1(I) = "自由項目１コード" Then
                        .DrawString(JiyuMeisyou1, FontTitle, Brushes.Black, New RectangleF(12, TextPositionY, 23, 7.5), format)
                    ElseIf Sibori1(I) = "自由項目２コード" Then
                        .DrawString(JiyuMeisyou2, FontTitle, Brushes.Black, New RectangleF(12, TextPositionY, 23, 7.5), format)
                    ElseIf Sibori1(I) = "自由項目３コード" Then
                        .DrawString(JiyuMeisyou3, FontTitle, Brushes.Black, New RectangleF(12, TextPositionY, 23, 7.5), format)
                    ElseIf Sibori1(I) = "自由項目４コード" Then
                        .DrawString(JiyuMeisyou4, FontTitle, Brushes.Black, New RectangleF(12, TextPositionY, 23, 7.5), format)

                    ElseIf Sibori1(I) = "自由項目日付" Then
                        .DrawString(JiyuMeisyouNituke, FontTitle, Brushes.Black, New RectangleF(12, TextPositionY, 23, 7.5), format)

                    ElseIf Sibori1(I) = "自由項目小数点１" Then
                        .DrawString(JiyuMeisyouKosuten1, FontTitle, Brushes.Black, New RectangleF(12, TextPositionY, 23, 7.5), format)

                    ElseIf Sibori1(I) = "自由項目小数点２" Then
                        .DrawString(JiyuMeisyouKosuten2, FontTitle, Brushes.Black, New RectangleF(12, TextPositionY, 23, 7.5), format)

                    ElseIf Sibori1(I) = "穀粒判別器受付番号" Then
                        .DrawString(Sibori2(I), FontTitle, Brushes.Black, New RectangleF(12, TextPositionY, 23, 7.5), format)

                    Else
                        .DrawString(Sibori2(I), FontTitle, Brushes.Black, New RectangleF(12, TextPositionY, 23, 7.5), format)

                    End If

                    'データの印字処理
                    format.Alignment = StringAlignment.Near

                    ' The from-value comes from the rs4 field "前" followed by Sibori1(I); for
                    ' example, "品位コード" reads 前品位コード, and the to-value later reads 後品位コード.
                    If Sibori1(I) = "自由項目１コード" Then
                        ' The recordset is rewound because an earlier lookup leaves it at its
                        ' match or at EOF. The guard skips MoveFirst on an empty recordset. The
                        ' loop is bounded by RecordCount so it never reads past the last row, and
                        ' if nothing matches nothing is printed.
                        If rs5.RecordCount > 0 Then rs5.MoveFirst()
                        For rec As Integer = 1 To rs5.RecordCount
                            ' The from-value is drawn in the box from 37 to 62. Under Option
                            ' Strict Off this comparison of two field values is late-bound.
                            If rs4.Fields("前" & Sibori1(I)).Value = rs5.Fields("TM_自由項目１.コード").Value Then
                                .DrawString(fncNullString(rs5.Fields("TM_自由項目１.名称").Value, ""), FontTitle, Brushes.Black, New RectangleF(37, TextPositionY, 25, 7.5), format)
                                Exit For
                            End If
                            rs5.MoveNext()
                        Next

                    ElseIf Sibori1(I) = "自由項目２コード" Then
                        If rs5.RecordCount > 0 Then rs5.MoveFirst()
                        For rec As Integer = 1 To rs5.RecordCount
                            If rs4.Fields("前" & Sibori1(I)).Value = rs5.Fields("TM_自由項目２.コード").Value Then
                                .DrawString(fncNullString(rs5.Fields("TM_自由項目２.名称").Value, ""), FontTitle, Brushes.Black, New RectangleF(37, TextPositionY, 25, 7.5), format)
                                Exit For
                            End If
                            rs5.MoveNext()
                        Next

                    ElseIf Sibori1(I) = "自由項目３コード" Then
                        If rs5.RecordCount > 0 Then rs5.MoveFirst()
                        For rec As Integer = 1 To rs5.RecordCount
                            If rs4.Fields("前" & Sibori1(I)).Value = rs5.Fields("TM_自由項目３.コード").Value Then
                                .DrawString(fncNullString(rs5.Fields("TM_自由項目３.名称").Value, ""), FontTitle, Brushes.Black, New RectangleF(37, TextPositionY, 25, 7.5), format)
                                Exit For
                            End If
                            rs5.MoveNext()
                        Next

                    ElseIf Sibori1(I) = "自由項目４コード" Then                   '自由項目4
                        If rs5.RecordCount > 0 Then rs5.MoveFirst()
                        ' Free item 4 converts the stored code to a string with fncNullString
                        ' before comparing it. Items 1 to 3 compare the raw field values.
                        Marume = fncNullString(rs4.Fields("前" & Sibori1(I)).Value, "")
                        For rec As Integer = 1 To rs5.RecordCount
                            If Marume = rs5.Fields("TM_自由項目４.コード").Value Then
                                .DrawString(fncNullString(rs5.Fields("TM_自由項目４.名称").Value, ""), FontTitle, Brushes.Black, New RectangleF(37, TextPositionY, 25, 7.5), format)
                                Exit For
                            End If
                            rs5.MoveNext()
                        Next

                    ElseIf Sibori1(I) = "品位コード" Then                   '品位コード
                        ' This is a linear search over the preloaded arrays: the first HinName
                        ' equal to the stored code prints its HinCode text.
                        For rec As Integer = 0 To HinCount
                            If rs4.Fields("前" & Sibori1(I)).Value = HinName(rec) Then
                                .DrawString(HinCode(rec), FontTitle, Brushes.Black, New RectangleF(37, TextPositionY, 25, 7.5), format)
                                Exit For
                            End If
                        Next

                    ElseIf Sibori1(I) = "品種名コード" Then                   '品種名コード
                        For rec As Integer = 0 To HinsyuCount
                            If rs4.Fields("前" & Sibori1(I)).Value = HinsyuName(rec) Then
                                .DrawString(HinsyuCode(rec), FontTitle, Brushes.Black, New RectangleF(37, TextPositionY, 25, 7.5), format)
                                Exit For
                            End If
                        Next

                    ElseIf Sibori1(I) = "総合判定" Then
                        format.Alignment = StringAlignment.Near
                        ' 総合判定 always prints the fixed text 有 at x 40, whatever value is stored,
                        ' and it has no to-value.
                        .DrawString("有", FontTitle, Brushes.Black, New RectangleF(40, TextPositionY, 25, 7.5), format)

                    ElseIf Sibori1(I) = "品種純度" Then

                        ' A stored 1, 2 or 3 selects one of three wordings built from MenuData8.
                        ' For example, 2 prints intHinsyu3, then ～, then intHinsyu2 and %. Any
                        ' other value prints an empty string.
                        If rs4.Fields("前" & Sibori1(I)).Value = 1 Then   '品種純度
                            itmPrintName = MenuData8.intHinsyu1 & "%以上"
                        ElseIf rs4.Fields("前" & Sibori1(I)).Value = 2 Then   '品種純度
                            itmPrintName = MenuData8.intHinsyu3 & "～" & MenuData8.intHinsyu2 & "%"
                        ElseIf rs4.Fields("前" & Sibori1(I)).Value = 3 Then
                            itmPrintName = MenuData8.intHinsyu4 & "%以下"
                        Else
                            itmPrintName = ""
                        End If
                        .DrawString(itmPrintName, FontTitle, Brushes.Black, New RectangleF(37, TextPositionY, 25, 7.5), format)

                    ElseIf Sibori1(I) = "胴割測定有無" Or Sibori1(I) = "特徴量有無" Then

                        ' Only a stored 1 prints 有; every other value, 0 included, prints 無.
                        If rs4.Fields("前" & Sibori1(I)).Value = 1 Then
                            kekka = "有"
                        Else
                            kekka = "無"
                        End If

                        .DrawString(kekka, FontTitle, Brushes.Black, New RectangleF(40, TextPositionY, 25, 7.5), format)

                    Else

                        '数値なら右揃え
                        If IsNumeric(rs4.Fields("前" & Sibori1(I)).Value) = True Then
                            ' Far alignment right-aligns numbers against x 62, the end of the box,
                            ' while text stays left-aligned.
                            format.Alignment = StringAlignment.Far
                        End If

                        .DrawString(fncNullString(rs4.Fields("前" & Sibori1(I)).Value, ""), FontTitle, Brushes.Black, New RectangleF(37, TextPositionY, 25, 7.5), format)
                    End If

                    ' These five items have no to-value and no ～. 検査機関 still prints its from-value
                    ' through the general branch above.
                    If Sibori1(I) = "胴割測定有無" Or Sibori1(I) = "特徴量有無" Or Sibori1(I) = "総合判定" Or Sibori1(I) = "品種純度" Or Sibori1(I) = "検査機関" Then
                    Else
                        ' This resets the alignment, because the numeric check above may have left
                        ' it at Far.
                        format.Alignment = StringAlignment.Near  '項目名＝印字項目名

                        '次の設定のため自由項目の場合追加処理をする
                        If Sibori1(I) = "自由項目１コード" Then
                            If rs5.RecordCount > 0 Then rs5.MoveFirst()
                            For rec As Integer = 1 To rs5.RecordCount
                                ' The to-value lookup mirrors the from-value lookup but reads the
                                ' "後" field and prints in the box from 72 to 97.
                                If rs4.Fields("後" & Sibori1(I)).Value = rs5.Fields("TM_自由項目１.コード").Value Then
                                    .DrawString(fncNullString(rs5.Fields("TM_自由項目１.名称").Value, ""), FontTitle, Brushes.Black, New RectangleF(72, TextPositionY, 25, 7.5), format)
                                    Exit For
                                End If
                                rs5.MoveNext()
                            Next

                        ElseIf Sibori1(I) = "自由項目２コード" Then
                            If rs5.RecordCount > 0 Then rs5.MoveFirst()
                            For rec As Integer = 1 To rs5.RecordCount
                                If rs4.Fields("後" & Sibori1(I)).Value = rs5.Fields("TM_自由項目２.コード").Value Then
                                    .DrawString(fncNullString(rs5.Fields("TM_自由項目２.名称").Value, ""), FontTitle, Brushes.Black, New RectangleF(72, TextPositionY, 25, 7.5), format)
                                    Exit For
                                End If
                                rs5.MoveNext()
                            Next

                        ElseIf Sibori1(I) = "自由項目３コード" Then
                            If rs5.RecordCount > 0 Then rs5.MoveFirst()
                            For rec As Integer = 1 To rs5.RecordCount
                                If rs4.Fields("後" & Sibori1(I)).Value = rs5.Fields("TM_自由項目３.コード").Value Then
                                    .DrawString(fncNullString(rs5.Fields("TM_自由項目３.名称").Value, ""), FontTitle, Brushes.Black, New RectangleF(72, TextPositionY, 25, 7.5), format)
                                    Exit For
                                End If
                                rs5.MoveNext()
                            Next

                        ElseIf Sibori1(I) = "自由項目４コード" Then
                            If rs5.RecordCount > 0 Then rs5.MoveFirst()
                            Marume = fncNullString(rs4.Fields("後" & Sibori1(I)).Value, "")
                            For rec As Integer = 1 To rs5.RecordCount
                                If Marume = rs5.Fields("TM_自由項目４.コード").Value Then
                                    .DrawString(fncNullString(rs5.Fields("TM_自由項目４.名称").Value, ""), FontTitle, Brushes.Black, New RectangleF(72, TextPositionY, 25, 7.5), format)
                                    Exit For
                                End If
                                rs5.MoveNext()
                            Next

                        ElseIf Sibori1(I) = "品位コード" Then                   '品位コード
                            For rec As Integer = 0 To HinCount
                                If rs4.Fields("後" & Sibori1(I)).Value = HinName(rec) Then
                                    .DrawString(HinCode(rec), FontTitle, Brushes.Black, New RectangleF(72, TextPositionY, 25, 7.5), format)
                                    Exit For
                                End If
                            Next

                        ElseIf Sibori1(I) = "品種名コード" Then                   '品種名コード
                            For rec As Integer = 0 To HinsyuCount
                                If rs4.Fields("後" & Sibori1(I)).Value = HinsyuName(rec) Then
                                    .DrawString(HinsyuCode(rec), FontTitle, Brushes.Black, New RectangleF(72, TextPositionY, 25, 7.5), format)
                                    Exit For
                                End If
                            Next
                        Else
                            '数値なら右揃え
                            If IsNumeric(rs4.Fields("後" & Sibori1(I)).Value) = True Then
                                ' A numeric to-value is right-aligned against x 97.
                                format.Alignment = StringAlignment.Far
                                .DrawString(fncNullString(rs4.Fields("後" & Sibori1(I)).Value, ""), FontTitle, Brushes.Black, New RectangleF(72, TextPositionY, 25, 7.5), format)
                            Else
                                .DrawString(fncNullString(rs4.Fields("後" & Sibori1(I)).Value, ""), FontTitle, Brushes.Black, New RectangleF(72, TextPositionY, 25, 7.5), format)
                            End If
                        End If

                        '次の設定のために～の表示
                        format.Alignment = StringAlignment.Center  'モデルでは中央
                        ' The ～ is centred at x 69, between the from-box ending at 62 and the
                        ' to-box starting at 72. Adding 4 to y, with centre line alignment, puts
                        ' it near the middle of the 7.5 mm row.
                        Call .DrawString("～", FontTitle, Brushes.Black, 69, (TextPositionY + 4), format)
                    End If
                    ' This is the reset that lets the next item's label use the default left
                    ' alignment.
                    format.Alignment = StringAlignment.Near

                ElseIf I <= 37 Then
                    ' Column two restarts at the top row: I = 19 gives 44.5 and I = 37 gives
                    ' 179.5.
                    TextPositionY = 44.5 + (7.5 * (I - 19))

                    ' Columns two and three always use Sibori2(I) as the label and make no master
                    ' lookups, so free-item, 品位 and 品種 codes print as stored.
                    .DrawString(Sibori2(I), FontTitle, Brushes.Black, New RectangleF(102, TextPositionY, 23, 7.5), format)

                    'データの印字処理
                    If Sibori1(I) = "総合判定" Then
                        .DrawString("有", FontTitle, Brushes.Black, New RectangleF(128, TextPositionY, 28, 7.5), format)
                    ElseIf Sibori1(I) = "品種純度" Then
                        If rs4.Fields("前" & Sibori1(I)).Value = 1 Then   '品種純度
                            itmPrintName = MenuData8.intHinsyu1 & "%以上"
                        ElseIf rs4.Fields("前" & Sibori1(I)).Value = 2 Then   '品種純度
                            itmPrintName = MenuData8.intHinsyu3 & "～" & MenuData8.intHinsyu2 & "%"
                        ElseIf rs4.Fields("前" & Sibori1(I)).Value = 3 Then
                            itmPrintName = MenuData8.intHinsyu4 & "%以下"
                        Else
                            itmPrintName = ""
                        End If
                        .DrawString(itmPrintName, FontTitle, Brushes.Black, New RectangleF(126, TextPositionY, 25, 7.5), format)
                    ElseIf Sibori1(I) = "胴割測定有無" Or Sibori1(I) = "特徴量有無" Then
                        If rs4.Fields("前" & Sibori1(I)).Value = 1 Then
                            kekka = "有"
                        Else
                            kekka = "無"
                        End If

                        .DrawString(kekka, FontTitle, Brushes.Black, New RectangleF(128, TextPositionY, 25, 7.5), format)
                    Else
                        ' This numeric check is made on the fncNullString result. The same checks
                        ' in column three on the from-value, and here on the to-value, test the
                        ' raw field value.
                        If Not IsNumeric(fncNullString(rs4.Fields("前" & Sibori1(I)).Value, "")) Then
                            format.Alignment = StringAlignment.Near
                        Else
                            format.Alignment = StringAlignment.Far
                        End If
                        ' The from-box spans 125 to 150 and the to-box 162 to 187, with the ～
                        ' centred at 157.5 between them.
                        .DrawString(fncNullString(rs4.Fields("前" & Sibori1(I)).Value, ""), FontTitle, Brushes.Black, New RectangleF(125, TextPositionY, 25, 7.5), format)
                    End If

                    If Sibori1(I) = "胴割測定有無" Or Sibori1(I) = "特徴量有無" Or Sibori1(I) = "総合判定" Or Sibori1(I) = "品種純度" Or Sibori1(I) = "検査機関" Then
                    Else

                        If Not IsNumeric(rs4.Fields("後" & Sibori1(I)).Value) Then
                            format.Alignment = StringAlignment.Near
                        Else
                            format.Alignment = StringAlignment.Far
                        End If
                        .DrawString(fncNullString(rs4.Fields("後" & Sibori1(I)).Value, ""), FontTitle, Brushes.Black, New RectangleF(162, TextPositionY, 25, 7.5), format)

                        format.Alignment = StringAlignment.Center  'モデルでは中央
                        Call .DrawString("～", FontTitle, Brushes.Black, 157.5, (TextPositionY + 4), format)
                    End If
                    ' This resets the alignment after the centred ～ or a right-aligned value so
                    ' the next label is left-aligned.
                    format.Alignment = StringAlignment.Near

                Else
                    ' Column three starts again at the top: I = 38 gives 44.5, and I = 56 gives
                    ' 179.5, the last grid row.
                    TextPositionY = 44.5 + (7.5 * (I - 38))

                    ' The label box spans 192 to 215, inside the third label cell.
                    .DrawString(Sibori2(I), FontTitle, Brushes.Black, New RectangleF(192, TextPositionY, 23, 7.5), format)

                    'データの印字処理
                    If Sibori1(I) = "総合判定" Then
                        .DrawString("有", FontTitle, Brushes.Black, New RectangleF(220, TextPositionY, 25, 7.5), format)
                    ElseIf Sibori1(I) = "品種純度" Then
                        If rs4.Fields("前" & Sibori1(I)).Value = 1 Then   '品種純度
                            itmPrintName = MenuData8.intHinsyu1 & "%以上"
                        ElseIf rs4.Fields("前" & Sibori1(I)).Value = 2 Then   '品種純度
                            itmPrintName = MenuData8.intHinsyu3 & "～" & MenuData8.intHinsyu2 & "%"
                        ElseIf rs4.Fields("前" & Sibori1(I)).Value = 3 Then
                            itmPrintName = MenuData8.intHinsyu4 & "%以下"
                        Else
                            itmPrintName = ""
                        End If
                        ' The from-box starts at 217 (220 for the fixed texts), the to-box spans
                        ' 252 to 277, and the ～ is centred at 247.5.
                        .DrawString(itmPrintName, FontTitle, Brushes.Black, New RectangleF(217, TextPositionY, 25, 7.5), format)
                    ElseIf Sibori1(I) = "胴割測定有無" Or Sibori1(I) = "特徴量有無" Then
                        If rs4.Fields("前" & Sibori1(I)).Value = 1 Then
                            kekka = "有"
                        Else
                            kekka = "無"
                        End If

                        .DrawString(kekka, FontTitle, Brushes.Black, New RectangleF(220, TextPositionY, 25, 7.5), format)
                    Else
                        If Not IsNumeric(rs4.Fields("前" & Sibori1(I)).Value) Then
                            format.Alignment = StringAlignment.Near
                        Else
                            format.Alignment = StringAlignment.Far
                        End If
                        .DrawString(fncNullString(rs4.Fields("前" & Sibori1(I)).Value, ""), FontTitle, Brushes.Black, New RectangleF(217, TextPositionY, 25, 7.5), format)
                    End If

                    If Sibori1(I) = "胴割測定有無" Or Sibori1(I) = "特徴量有無" Or Sibori1(I) = "総合判定" Or Sibori1(I) = "品種純度" Or Sibori1(I) = "検査機関" Then
                    Else
                        If Not IsNumeric(fncNullString(rs4.Fields("後" & Sibori1(I)).Value, "")) Then
                            format.Alignment = StringAlignment.Near
                        Else
                            format.Alignment = StringAlignment.Far
                        End If
                        .DrawString(fncNullString(rs4.Fields("後" & Sibori1(I)).Value, ""), FontTitle, Brushes.Black, New RectangleF(252, TextPositionY, 25, 7.5), format)

                        format.Alignment = StringAlignment.Center  'モデルでは中央
                        Call .DrawString("～", FontTitle, Brushes.Black, 247.5, (TextPositionY + 4), format)
                    End If
                    format.Alignment = StringAlignment.Near

                End If

            Next

            ' Top alignment makes the header and footer hang from their anchor points instead of
            ' centring on them.
            format.LineAlignment = StringAlignment.Near 'モデルでは上詰め

            '----------------------------------------------------------
            '固定ヘッダー
            '----------------------------------------------------------
            Dim HeaderFont As New Drawing.Font("ＭＳ ゴシック", 18, FontStyle.Bold, GraphicsUnit.Point)
            ' The 18 pt 帳票ヘッダー text is drawn at (12, 26), inside the band from 25 to 33 above the
            ' title.
            .DrawString(strHead2, HeaderFont, Brushes.Black, 12, 26, format)

            '----------------------------------------------------------
            '固定フッター
            '----------------------------------------------------------
            format.Alignment = StringAlignment.Far
            Dim FooterFont As New Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
            ' With Far alignment and a point anchor the footer ends at x 276, 4 mm inside the
            ' frame's right edge. y 189 places it in the band below the grid.
            .DrawString(strFoot2, FooterFont, Brushes.Black, 276, 189, format)

            ' The pen and fonts are created by this method and used nowhere else, so they are
            ' disposed of here.
            myPen.Dispose()
            FontTitle.Dispose()
            HeaderFont.Dispose()
            FooterFont.Dispose()
        End With

        titleFont.Dispose()
        format.Dispose()

        ' rs4 is closed here even though this method never opens it, and rs5 still holds the
        ' free-item cross join. Both must be opened again before they are read again. This method
        ' never sets e.HasMorePages.
        Call rs4.Close()
        Call rs5.Close()

        '完了処理
        Cursor = System.Windows.Forms.Cursors.Default				'カーソルを元に戻す

    End Sub
End Class
