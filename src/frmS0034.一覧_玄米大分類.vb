' Prints one page of a brown-rice major-classification list. The first routine draws the ruled
' grid, the footer text, the page counter and the two-level column headings. It then hands the
' data rows to one of three routines, chosen by the same three radio buttons that set the heading
' label. The weight-ratio routine draws up to Count2 rows from the record set Rs3 into 10-unit
' bands. It advances the shared cursor SqlLoop and calls NextRecord, so row routines depend on
' Rs3, SqlLoop and lngKeycnt being positioned by earlier pages.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Drawing.Printing

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

#Region "一覧印刷"

    ''' <summary>
    ''' 【機　能】一覧印刷（玄米大分類）を行う
    ''' </summary>
    ''' <param name="e">PrintPageEventArgs</param>
    Private Sub 一覧_玄米大分類(ByRef e As PrintPageEventArgs)

        Dim aFont As Font
        Dim i As Short
        Dim aPen As Pen
        aFont = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)

        Dim strFormat As StringFormat = New StringFormat()
        Dim Message As String = ""
        With e.Graphics
            aPen = New Pen(Color.Black)
            ' The ruling below draws 16 horizontal lines at y = 50 + 10·i for i = 0 to 15, so the
            ' last one falls on y = 200, the bottom of the outer frame (25 + 175), giving 15 data
            ' bands.
            aPen.Width = 0.2
            '罫線（外枠）
            .DrawRectangle(aPen, 5, 25, 262, 175)
            '罫線(見出し上)
            .DrawLine(aPen, 5, 30, 267, 30)
            '罫線(穀粒判別器上)
            .DrawLine(aPen, 70, 35, 267, 35)
            '罫線(横)
            For i = 0 To 15
                '外枠から横並び罫線までの長さ
                .DrawLine(aPen, 5, 50 + (i * 10), 267, 50 + (i * 10))
            Next

            '罫線（見出し）
            .DrawLine(aPen, 20, 30, 20, 200)
            ' Vertical borders at x = 5, 20, 35, 50 and 70 bound the sample number, reception
            ' code, lot number and variety name columns, and the row routine's rectangles use the
            ' same spans.
            .DrawLine(aPen, 35, 30, 35, 200)
            .DrawLine(aPen, 50, 30, 50, 200)

            '罫線(玄米成分（計測用）)
            .DrawLine(aPen, 70, 30, 70, 200)
            ' Sub-column borders start at y = 35, below the group heading band, while group
            ' borders run from y = 30; they split 70–133 into reception number, date, whole,
            ' cracked and other.
            .DrawLine(aPen, 80, 35, 80, 200)
            .DrawLine(aPen, 97, 35, 97, 200)
            .DrawLine(aPen, 109, 35, 109, 200)
            .DrawLine(aPen, 121, 35, 121, 200)

            '罫線(食味計)
            .DrawLine(aPen, 133, 30, 133, 200)
            ' The taste-meter group spans 133–220 and has six sub-columns.
            .DrawLine(aPen, 143, 35, 143, 200)
            .DrawLine(aPen, 160, 35, 160, 200)
            .DrawLine(aPen, 172, 35, 172, 200)
            .DrawLine(aPen, 184, 35, 184, 200)
            .DrawLine(aPen, 196, 35, 196, 200)
            .DrawLine(aPen, 208, 35, 208, 200)

            '罫線（備考）
            .DrawLine(aPen, 220, 30, 220, 200) '罫線(備考先頭)

            aFont.Dispose()
            aFont = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
            ' Far alignment puts the text's right edge at x = 267, the frame's right edge (5 +
            ' 262).
            strFormat.Alignment = StringAlignment.Far
            strFormat.LineAlignment = StringAlignment.Near
            ' b4 sits just under the frame bottom at y = 200.
            .DrawString(Me.b4, aFont, Brushes.Black, 267, 202, strFormat)

            aFont.Dispose()
            aFont = New Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)
            ' The page counter uses the same right-aligned format and sits above the frame top at
            ' y = 25.
            .DrawString(intPageCount & "/" & PrPage & "ページ", aFont, Brushes.Black, 267, 20, strFormat)

            ' 穀粒判別器ラベル
            If Option3_0.Checked Then
                ' If no button is checked, Message stays empty, and the dispatch below falls to
                ' the count branch.
                Message = Option3_0.Text
            ElseIf Option3_1.Checked Then
                Message = Option3_1.Text
            ElseIf Option3_2.Checked Then
                Message = Option3_2.Text
            End If

            ' Headings are centred both ways inside their rectangles.
            strFormat.Alignment = StringAlignment.Center
            strFormat.LineAlignment = StringAlignment.Center

            aFont.Dispose()
            aFont = New Font("ＭＳ ゴシック", 8, FontStyle.Bold, GraphicsUnit.Point)

            .DrawString("サンプルNo", aFont, Brushes.Black, New Rectangle(5, 30, 14, 20), strFormat)                '表題（サンプルNo）
            ' Mid splits the heading into its first two characters and the rest, so it wraps onto
            ' two lines inside the 14-wide cell.
            .DrawString(Mid("受付コード", 1, 2) + vbCrLf + Mid("受付コード", 3), aFont, Brushes.Black, New Rectangle(21, 30, 14, 20), strFormat)     '表題（受付コード）
            .DrawString("ロットNo", aFont, Brushes.Black, New Rectangle(36, 30, 14, 20), strFormat)            '表題（ロットＮｏ）
            .DrawString("品種名", aFont, Brushes.Black, New Rectangle(50, 30, 20, 20), strFormat)            '表題（品種名）
            ' Group headings are 5 high, fitting the band between the lines at y = 30 and y = 35.
            .DrawString("穀粒判別器(大分類-" & Message & ")", aFont, Brushes.Black, New Rectangle(70, 30, 63, 5), strFormat) '表題（穀粒判別器）
            .DrawString("食味計", aFont, Brushes.Black, New Rectangle(133, 30, 87, 5), strFormat)                 '表題（食味計）
            .DrawString("備　　　考", aFont, Brushes.Black, New Rectangle(220, 30, 42, 5), strFormat)                '表題（備考）

            ' Sub-headings are 15 high and span y = 35 to 50, where the first data band begins.
            .DrawString(Mid("受付番号", 1, 2) + vbCrLf + Mid("受付番号", 3), aFont, Brushes.Black, New Rectangle(70, 35, 10, 15), strFormat)  '表題（受付番号）
            .DrawString("測定日付", aFont, Brushes.Black, New Rectangle(80, 35, 17, 15), strFormat)               '表題（測定日付）
            .DrawString("整粒", aFont, Brushes.Black, New Rectangle(97, 35, 12, 15), strFormat)                  '表題（整粒）
            .DrawString("胴割粒", aFont, Brushes.Black, New Rectangle(109, 35, 12, 15), strFormat)                '表題（胴割粒）
            .DrawString("その他", aFont, Brushes.Black, New Rectangle(121, 35, 12, 15), strFormat)                '表題（その他）

            .DrawString(Mid("受付番号", 1, 2) + vbCrLf + Mid("受付番号", 3), aFont, Brushes.Black, New Rectangle(133, 35, 10, 15), strFormat)   '表題（食味測定受付番号）
            .DrawString("測定日付", aFont, Brushes.Black, New Rectangle(143, 35, 17, 15), strFormat)             '表題（食味値測定日）
            .DrawString("食味値", aFont, Brushes.Black, New Rectangle(160, 35, 12, 15), strFormat)               '表題（食味値）

            .DrawString(Mid("アミロース", 1, 2) + vbCrLf + Mid("アミロース", 3), aFont, Brushes.Black, New Rectangle(172, 35, 12, 15), strFormat)        '表題（アミロース）
            .DrawString("タンパク質", aFont, Brushes.Black, New Rectangle(184, 35, 12, 15), strFormat)           '表題（タンパク質）
            .DrawString("水分", aFont, Brushes.Black, New Rectangle(196, 35, 12, 15), strFormat)                 '表題（水分）
            .DrawString("脂肪" & vbCrLf & "酸度", aFont, Brushes.Black, New Rectangle(208, 35, 12, 15), strFormat)    '表題（脂肪酸度）
            ' Both objects are released before the dispatch, and each row routine creates its own
            ' font.
            aFont.Dispose()
            aPen.Dispose()

            ' 選択されたラジオボタンに合わせてデータ出力
            If Option3_0.Checked Then
                ' 重量比
                一覧_玄米大分類_重量比(e)
            ElseIf Option3_1.Checked Then
                ' 粒数比(整粒粒数、胴割粒数、その他粒数：割合) 
                一覧_玄米大分類_粒数比(e)
            Else
                ' 粒数(整粒粒数、胴割粒数、その他粒数：実数) 
                一覧_玄米大分類_粒数(e)
            End If


        End With

    End Sub

    ''' <summary>
    ''' Draws the weight-ratio rows, one record per 10-unit band, advancing the record cursor after
    ''' each row.
    ''' </summary>
    Private Sub 一覧_玄米大分類_重量比(ByRef e As PrintPageEventArgs)

        Dim aFont As Font
        Dim i As Long
        Dim ptSx As Integer
        Dim ptSy As Integer
        Dim j As Long
        aFont = New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)

        Dim strFormat As StringFormat = New StringFormat()

        '行数が印刷行数を超える場合は印刷行数までとする
        If Count2 > intGyousuu Then
            ' Count2 is clamped in place, so the caller sees the reduced value after return; for
            ' example, if Count2 is 20 and intGyousuu is 15, only 15 rows print.
            Count2 = intGyousuu
        End If

        'サンプルNo
        For i = 0 To Count2 - 1

            With e.Graphics

                '測定行
                ptSx = 50 + (10 * i)
                ' ptSx holds the row's top y and ptSy its height: i = 0 gives y = 50, and i = 3
                ' gives y = 80, matching the ruled lines.
                ptSy = 10
                'サンプルNo
                strFormat.Alignment = StringAlignment.Far
                strFormat.LineAlignment = StringAlignment.Center
                .DrawString(Format(Rs3.Fields("TDB_Main.サンプルNo").Value, "#########0"), aFont, Brushes.Black, New Rectangle(5, ptSx, 14, ptSy), strFormat)
                strFormat.Alignment = StringAlignment.Near
                strFormat.LineAlignment = StringAlignment.Center
                '受付コード
                If fncNullString(Rs3.Fields("受付コード").Value, "") <> "" Then
                    ' A non-empty code is zero-padded to 12 digits, so 123 prints as 000000000123.
                    .DrawString(Format(CLng(Rs3.Fields("受付コード").Value), "000000000000"), aFont, Brushes.Black, New Rectangle(22, ptSx, 12, ptSy), strFormat)
                End If
                'ロットNo
                If fncNullDataL(Rs3.Fields("ロットNo").Value, -1) <> -1 Then
                    ' Null maps to -1, so a lot number of -1 is treated the same as absent.
                    .DrawString(Format(CLng(Rs3.Fields("ロットNo").Value), "000000000000"), aFont, Brushes.Black, New Rectangle(37, ptSx, 12, ptSy), strFormat)
                End If
                '品種コード
                For j = 0 To HinsyuCnt - 1
                    ' Linear search of HinsyuCo for the record's variety code. The first match's
                    ' name from Hinsyu is drawn, and with no match the cell stays blank.
                    If fncNullDataL(Rs3.Fields("品種コード").Value, -1) <> -1 Then
                        If HinsyuCo(j) = Rs3.Fields("品種コード").Value Then
                            .DrawString(Hinsyu(j), aFont, Brushes.Black, New Rectangle(51, ptSx, 19, ptSy), strFormat)
                            Exit For
                        End If
                    End If
                Next
                '測定した受付番号
                strFormat.Alignment = StringAlignment.Far
                strFormat.LineAlignment = StringAlignment.Center
                If fncNullDataL(Rs3.Fields("受付番号").Value, -1) <> -1 Then
                    ' Right-aligned in a 9-wide box, inset from the 10-wide column.
                    .DrawString(Format(Rs3.Fields("受付番号").Value, "######0"), aFont, Brushes.Black, New Rectangle(70, ptSx, 9, ptSy), strFormat)
                End If
                '測定日付
                strFormat.Alignment = StringAlignment.Center
                strFormat.LineAlignment = StringAlignment.Center
                ' A null date yields an empty string, leaving the cell blank.
                .DrawString(fncNullDateS(Rs3.Fields("測定日付").Value, "yyyy/MM/dd", ""), aFont, Brushes.Black, New Rectangle(80, ptSx, 17, ptSy), strFormat)
                strFormat.Alignment = StringAlignment.Far
                strFormat.LineAlignment = StringAlignment.Center
                ' Null ratios become "0.0". Format then rounds to one decimal, so 85.27 prints as
                ' 85.3.
                .DrawString(Format(fncNullDataD((Rs3.Fields("大整粒重比").Value), "0.0"), "###0.0"), aFont, Brushes.Black, New Rectangle(97, ptSx, 11, ptSy), strFormat)      '率  
                aFont.Dispose()
                ' The cracked-grain ratio alone uses a 6-point font; the 7-point font is restored
                ' right after it.
                aFont = New Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Point)
                .DrawString(Format(fncNullDataD((Rs3.Fields("大胴割粒重比").Value), "0.0"), "###0.0"), aFont, Brushes.Black, New Rectangle(109, ptSx, 11, ptSy), strFormat)    '率
                aFont.Dispose()
                aFont = New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
                .DrawString(Format(fncNullDataD((Rs3.Fields("大その他重比").Value), "0.0"), "###0.0"), aFont, Brushes.Black, New Rectangle(121, ptSx, 11, ptSy), strFormat)      '率
                '食味測定した受付番号
                If fncNullDataL(Rs3.Fields("食味測定受付番号").Value, -1) <> -1 Then
                    ' The taste reception number prints only when it is non-null, in the same
                    ' 9-wide right-aligned box as the detector reception number.
                    .DrawString(Format(fncNullDataL(Rs3.Fields("食味測定受付番号").Value, "0"), "######0"), aFont, Brushes.Black, New Rectangle(133, ptSx, 9, ptSy), strFormat)
                End If
                '食味値測定日
                strFormat.Alignment = StringAlignment.Center
                strFormat.LineAlignment = StringAlignment.Center
                .DrawString(fncNullDateS(Rs3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), aFont, Brushes.Black, New Rectangle(143, ptSx, 17, ptSy), strFormat)
                '食味値
                strFormat.Alignment = StringAlignment.Far
                strFormat.LineAlignment = StringAlignment.Center
                ' The taste value is shown as an integer with no decimals.
                .DrawString(Format(fncNullDataL(Rs3.Fields("食味値").Value, "0"), "##0"), aFont, Brushes.Black, New Rectangle(160, ptSx, 11, ptSy), strFormat)
                'アミロース
                .DrawString(Format(fncNullDataD((Rs3.Fields("アミロース").Value), "0.0"), "##0.0"), aFont, Brushes.Black, New Rectangle(172, ptSx, 11, ptSy), strFormat)
                'タンパク質
                .DrawString(Format(fncNullDataD((Rs3.Fields("タンパク質").Value), "0.0"), "##0.0") + vbCrLf + fncNullString(Rs3.Fields("DWA区分").Value, ""), aFont, Brushes.Black, New Rectangle(184, ptSx, 11, ptSy), strFormat)
                '水分
                .DrawString(Format(fncNullDataD((Rs3.Fields("水分").Value), "0.0"), "##0.0"), aFont, Brushes.Black, New Rectangle(196, ptSx, 11, ptSy), strFormat)
                '脂肪酸度
                .DrawString(Format(fncNullDataD((Rs3.Fields("脂肪酸度").Value), "0.0"), "##0.0"), aFont, Brushes.Black, New Rectangle(208, ptSx, 11, ptSy), strFormat)
                ' The remarks column switches back to left alignment, spanning 220–265.
                strFormat.Alignment = StringAlignment.Near
                strFormat.LineAlignment = StringAlignment.Center
                '備考
                .DrawString(Format(fncNullString(Rs3.Fields("メモ").Value, ""), ""), aFont, Brushes.Black, New Rectangle(220, ptSx, 45, ptSy), strFormat)

            End With

            ' SqlLoop is shared state that counts records consumed across pages.
            SqlLoop = SqlLoop + 1

            '伝票終端までループ
            If SqlLoop <= lngKeycnt Then
                ' The cursor advances only while SqlLoop is within lngKeycnt, so nothing is
                ' stepped past the last record; the next row reads Rs3 after this call.
                NextRecord(True)
            End If

        Next
        ' The font in use at the end of the loop, 7-point after the swap, is released here.
        aFont.Dispose()

    End Sub
#End Region
End Class
