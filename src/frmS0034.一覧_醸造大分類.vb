' Prints one page of a list as a ruled table on the graphics of a PrintPageEventArgs. The first
' method draws the frame, the column headers, the title and the page number. It then hands the
' same event to a row method, chosen by which Option3 radio button is checked. The weight-ratio
' row method draws one table row from the current record of Rs3 and advances the recordset before
' the next row. Row limits, page numbers and the record cursor live in form-level fields (Count2,
' intGyousuu, intPageCount, PrPage, SqlLoop, lngKeycnt), so each page event continues from where
' the previous page stopped.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports ADODB
Imports System.Drawing

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

	'データベース関連変数定義

   '一覧印刷の準備
    Private Sub 一覧_醸造大分類(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Dim fontHead As Font = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim i As Short
        Dim buf As String
        Dim myPen As Pen
        Dim sf As New System.Drawing.StringFormat()

        With e.Graphics

            myPen = New Pen(Drawing.Color.Black)
            myPen.Width = 0.2
            'ヘッダー
            .DrawRectangle(myPen, 5, 25, 262, 175)
            .DrawLine(myPen, 5, 30, 267, 30)
            .DrawLine(myPen, 70, 35, 267, 35)
            ' The 16 horizontal lines at y = 50, 60, … 200 mark 15 data-row bands of height 10
            ' under the header rows, and the last one lies on the frame's bottom edge at 200.
            For i = 0 To 15
                .DrawLine(myPen, 5, (50 + i * 10), 267, (50 + i * 10))
            Next
            ' Verticals starting at y = 30 run through both header rows and bound the column
            ' groups (grain sorter 70–133, taste meter 133–220, remarks 220–267). Verticals
            ' starting at 35 only split sub-columns inside a group, so each group caption row
            ' stays undivided.
            .DrawLine(myPen, 20, 30, 20, 200)
            .DrawLine(myPen, 35, 30, 35, 200)
            .DrawLine(myPen, 50, 30, 50, 200)
            .DrawLine(myPen, 70, 30, 70, 200)
            .DrawLine(myPen, 80, 35, 80, 200)
            .DrawLine(myPen, 97, 35, 97, 200)
            .DrawLine(myPen, 109, 35, 109, 200)
            .DrawLine(myPen, 121, 35, 121, 200)
            .DrawLine(myPen, 133, 30, 133, 200)
            .DrawLine(myPen, 143, 35, 143, 200)
            .DrawLine(myPen, 160, 35, 160, 200)
            .DrawLine(myPen, 172, 35, 172, 200)
            .DrawLine(myPen, 184, 35, 184, 200)
            .DrawLine(myPen, 196, 35, 196, 200)
            .DrawLine(myPen, 208, 35, 208, 200)
            .DrawLine(myPen, 220, 30, 220, 200)

            'タイトル
            fontHead.Dispose()
            ' A Font's size cannot be changed, so each size change disposes the old font and
            ' creates a new one, and the same pattern repeats before the page number and the
            ' labels.
            fontHead = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
            ' With a point and Far/Near alignment, the title's top-right corner sits at x = 267,
            ' the frame's right edge, just below the frame's bottom at 200.
            sf.Alignment = StringAlignment.Far
            sf.LineAlignment = StringAlignment.Near
            .DrawString(b4, fontHead, Brushes.Black, 267, 202, sf)

            'ページ数
            fontHead.Dispose()
            fontHead = New Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)
            ' The Far alignment set for the title still applies, so the page number (e.g. 2/5)
            ' ends at the frame's right edge near its top.
            .DrawString(intPageCount & "/" & PrPage & "ページ", fontHead, Brushes.Black, 267, 20, sf)

            'ヘッダー
            Dim strHead As String = ""
            ' strHead takes the caption of the checked option for the grain-sorter group heading,
            ' and stays empty if none is checked.
            If Option3_0.Checked Then
                strHead = Option3_0.Text
            ElseIf Option3_1.Checked Then
                strHead = Option3_1.Text
            ElseIf Option3_2.Checked Then
                strHead = Option3_2.Text
            End If
            ' Header labels are centred both ways in rectangles that match the grid cells, e.g.
            ' the first cell spans x 5–19 and y 30–50.
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            fontHead.Dispose()
            fontHead = New Font("ＭＳ ゴシック", 8, FontStyle.Bold, GraphicsUnit.Point)
            .DrawString("サンプルNo", fontHead, Brushes.Black, New Rectangle(5, 30, 14, 20), sf)
            ' Mid splits the label after its second character with a line break so it fits the
            ' narrow cell on two lines, and other long labels are split the same way.
            .DrawString(Mid("受付コード", 1, 2) & vbCrLf & Mid("受付コード", 3), fontHead, Brushes.Black, New Rectangle(21, 30, 14, 20), sf)
            .DrawString("ロットNo", fontHead, Brushes.Black, New Rectangle(36, 30, 14, 20), sf)
            .DrawString("品種名", fontHead, Brushes.Black, New Rectangle(50, 30, 20, 20), sf)
            .DrawString("穀粒判別器(大分類-" & strHead & ")", fontHead, Brushes.Black, New Rectangle(70, 30, 63, 5), sf)
            .DrawString("食味計", fontHead, Brushes.Black, New Rectangle(133, 30, 87, 5), sf)
            .DrawString("備　　　考", fontHead, Brushes.Black, New Rectangle(220, 30, 47, 5), sf)
            .DrawString(Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3), fontHead, Brushes.Black, New Rectangle(70, 35, 10, 15), sf)
            .DrawString("測定日付", fontHead, Brushes.Black, New Rectangle(80, 35, 17, 15), sf)
            .DrawString("整粒", fontHead, Brushes.Black, New Rectangle(97, 35, 12, 15), sf)
            .DrawString("胴割粒", fontHead, Brushes.Black, New Rectangle(109, 35, 12, 15), sf)
            .DrawString("その他", fontHead, Brushes.Black, New Rectangle(121, 35, 12, 15), sf)
            .DrawString(Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3), fontHead, Brushes.Black, New Rectangle(133, 35, 10, 15), sf)
            .DrawString("測定日付", fontHead, Brushes.Black, New Rectangle(143, 35, 17, 15), sf)
            .DrawString("食味値", fontHead, Brushes.Black, New Rectangle(160, 35, 12, 15), sf)
            .DrawString(Mid("アミロース", 1, 2) & vbCrLf & Mid("アミロース", 3), fontHead, Brushes.Black, New Rectangle(172, 35, 12, 15), sf)
            .DrawString("タンパク質", fontHead, Brushes.Black, New Rectangle(184, 35, 12, 15), sf)
            .DrawString("水分", fontHead, Brushes.Black, New Rectangle(196, 35, 12, 15), sf)
            .DrawString("脂肪" & vbCrLf & "酸度", fontHead, Brushes.Black, New Rectangle(208, 35, 12, 15), sf)

            ' The checked option picks the row method, and the Else branch means that whenever
            ' neither of the first two options is checked, the count list is drawn.
            If Option3_0.Checked Then
                一覧_醸造大分類_重量比(e)
            ElseIf Option3_1.Checked Then
                一覧_醸造大分類_粒数比(e)
            Else
                一覧_醸造大分類_粒数(e)
            End If

        End With
        fontHead.Dispose()
        myPen.Dispose()

    End Sub


    '一覧印刷（重量比）

    Private Sub 一覧_醸造大分類_重量比(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Dim fontHead As Font = New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)

        Dim Count As Long
        Dim i As Integer
        Dim intStY As Integer
        Dim intHei As Integer
        Dim buf As String
        Dim k As Long
        Dim sf As New System.Drawing.StringFormat()

        ' Count2 is capped at intGyousuu, and the capped value is written back to the shared field
        ' before the rows are drawn.
        If Count2 > intGyousuu Then Count2 = intGyousuu
        For Count = 0 To Count2 - 1
            With e.Graphics

                ' Row Count fills the band starting at 50 + 10 × Count with height 10; e.g. Count
                ' = 2 gives y = 70, the third band drawn by the header method.
                intStY = 50 + 10 * Count
                intHei = 10

                'サンプルNo
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center

                ' The sample number is right-aligned, and "#########0" keeps at least one digit,
                ' so 0 prints as 0 rather than blank.
                .DrawString(Format(Rs3.Fields("TDJ_Main.サンプルNo").Value, "#########0"), fontHead, Brushes.Black, New Rectangle(5, intStY, 14, intHei), sf)
                sf.Alignment = StringAlignment.Near
                ' The receipt code is drawn only when non-empty, converted to Long and zero-padded
                ' to 12 digits (e.g. 123 becomes 000000000123). The lot number is drawn the same
                ' way but is skipped when fncNullDataL yields the -1 passed in.
                sf.LineAlignment = StringAlignment.Center

                '受付コード
                If fncNullString(Rs3.Fields("受付コード").Value, "") <> "" Then .DrawString(Format(CLng(Rs3.Fields("受付コード").Value), "000000000000"), fontHead, Brushes.Black, New Rectangle(22, intStY, 12, intHei), sf)

                ''ロットNo
                If fncNullDataL(Rs3.Fields("ロットNo").Value, -1) <> -1 Then .DrawString(Format(CLng(Rs3.Fields("ロットNo").Value), "000000000000"), fontHead, Brushes.Black, New Rectangle(37, intStY, 12, intHei), sf)

                ''品種名
                For k = 0 To HinsyuCnt - 1
                    ' The parallel arrays HinsyuCo and Hinsyu are searched in order over HinsyuCnt
                    ' entries, and the first matching code supplies the name. With no match, or a
                    ' -1 result, the cell stays blank.
                    If fncNullDataL(Rs3.Fields("品種コード").Value, -1) <> -1 Then
                        If HinsyuCo(k) = Rs3.Fields("品種コード").Value Then
                            .DrawString(Hinsyu(k), fontHead, Brushes.Black, New Rectangle(51, intStY, 19, intHei), sf)
                            Exit For
                        End If
                    End If
                Next

                ' The receipt number is right-aligned and skipped when fncNullDataL yields the -1
                ' passed in.
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center

                ''受付番号
                If fncNullDataL(Rs3.Fields("受付番号").Value, -1) <> -1 Then .DrawString(Format(Rs3.Fields("受付番号").Value, "######0"), fontHead, Brushes.Black, New Rectangle(70, intStY, 9, intHei), sf)
                ' Dates are centred and passed the pattern yyyy/MM/dd.
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center


                ''測定日付
                .DrawString(fncNullDateS(Rs3.Fields("測定日付").Value, "yyyy/MM/dd", ""), fontHead, Brushes.Black, New Rectangle(80, intStY, 17, intHei), sf)

                ' Ratios are right-aligned with one decimal, e.g. 12.34 prints as 12.3 and 0.04 as
                ' 0.0.
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center

                ''整粒
                .DrawString(Format(fncNullDataD(Rs3.Fields("大整粒重比").Value, "0.0"), "###0.0"), fontHead, Brushes.Black, New Rectangle(97, intStY, 11, intHei), sf)

                ' The cracked-grain ratio uses a 6-point font, then 7 points is restored, so the
                ' rest of the row and the next row start at 7 points again.
                fontHead.Dispose()
                fontHead = New Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Point)
                .DrawString(Format(fncNullDataD(Rs3.Fields("大胴割粒重比").Value, "0.0"), "###0.0"), fontHead, Brushes.Black, New Rectangle(109, intStY, 11, intHei), sf)

                fontHead.Dispose()
                fontHead = New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
                .DrawString(Format(fncNullDataD(Rs3.Fields("大その他重比").Value, "0.0"), "###0.0"), fontHead, Brushes.Black, New Rectangle(121, intStY, 11, intHei), sf)


                ''食味測定受付番号
                If fncNullDataL(Rs3.Fields("食味測定受付番号").Value, -1) <> -1 Then .DrawString(Format(fncNullDataL(Rs3.Fields("食味測定受付番号").Value, "0"), "######0"), fontHead, Brushes.Black, New Rectangle(133, intStY, 9, intHei), sf)
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center

                ''食味値測定日


                .DrawString(fncNullDateS(Rs3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), fontHead, Brushes.Black, New Rectangle(143, intStY, 17, intHei), sf)

                ' The taste score prints as an integer with "##0". Amylose, protein, moisture and
                ' fat acidity print with one decimal, and the protein cell adds the DWA区分 text on
                ' a second line.
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center

                ''食味値
                .DrawString(Format(fncNullDataL(Rs3.Fields("食味値").Value, "0"), "##0"), fontHead, Brushes.Black, New Rectangle(160, intStY, 11, intHei), sf)

                ''アミロース
                .DrawString(Format(fncNullDataD(Rs3.Fields("アミロース").Value, "0.0"), "##0.0"), fontHead, Brushes.Black, New Rectangle(172, intStY, 11, intHei), sf)

                ''タンパク質
                .DrawString(Format(fncNullDataD(Rs3.Fields("タンパク質").Value, "0.0"), "##0.0") & vbCrLf & fncNullString(Rs3.Fields("DWA区分").Value, ""), fontHead, Brushes.Black, New Rectangle(184, intStY, 11, intHei), sf)

                ''水分
                .DrawString(Format(fncNullDataD(Rs3.Fields("水分").Value, "0.0"), "##0.0"), fontHead, Brushes.Black, New Rectangle(196, intStY, 11, intHei), sf)

                ''脂肪酸度
                .DrawString(Format(fncNullDataD(Rs3.Fields("脂肪酸度").Value, "0.0"), "##0.0"), fontHead, Brushes.Black, New Rectangle(208, intStY, 11, intHei), sf)

                ''備考
                sf.Alignment = StringAlignment.Near
                ' Remarks are left-aligned in a 45-wide cell inside the 220–267 column.
                sf.LineAlignment = StringAlignment.Center

                .DrawString(Format(fncNullString(Rs3.Fields("メモ").Value, ""), ""), fontHead, Brushes.Black, New Rectangle(220, intStY, 45, intHei), sf)

            End With

            ' SqlLoop counts records consumed across all pages, and NextRecord(True) advances Rs3
            ' only while SqlLoop has not passed lngKeycnt.
            SqlLoop = SqlLoop + 1
            If SqlLoop <= lngKeycnt Then
                Me.NextRecord(True)
            End If

        Next Count
        ' Only the last font made in the loop is left to dispose here, because each earlier one
        ' was disposed when it was replaced.
        fontHead.Dispose()

    End Sub

End Class
