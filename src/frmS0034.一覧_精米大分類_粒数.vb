' Prints the body rows of a list page for milled rice grouped by large category, in two variants
' that share one layout. The first variant prints the whole, broken and other grain ratios with
' one decimal; the second prints the raw grain counts as integers. Both read the current record of
' Rs3, draw one row of cells per record into the page's Graphics, and then advance the recordset.
' The caller must therefore have Rs3 and SqlLoop positioned on the page's first record before each
' print-page call. The page capacity comes from intGyousuu, the row count from Count2, and variety
' names from the parallel HinsyuCo and Hinsyu arrays.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Data.OleDb
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Editors.Fields

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

#Region " 変数 "
#End Region

    '********************************************************************************
    '○一覧印刷（精米大分類・粒数比）
    '
    '　機能：一覧印刷を行う（精米・大分類にて表示・粒数比あり）
    '  返却：なし
    '　備考：
    '
    '********************************************************************************
    Private Sub 一覧_精米大分類_粒数比(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        ' Ratio variant: draws up to intGyousuu records, each row 10 units below the last starting
        ' at y = 50, using this one 7-point bold font for every cell and disposing it after the
        ' loop.
        Dim FontT7B As New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
        Dim intRow As Long
        Dim intX As Integer, intY As Integer
        Dim lngCol As Long, lngRow As Long
        Dim FPrintFormat As New System.Drawing.StringFormat
        Dim intNullFlg As Integer
        Dim Gra As System.Drawing.Graphics



        ' Count2 is capped in place, so the caller sees the clamped value; e.g. with intGyousuu =
        ' 20 and Count2 = 35 only 20 rows are drawn, the last at y = 50 + 10 * 19 = 240.
        If Me.Count2 > Me.intGyousuu Then
            Me.Count2 = Me.intGyousuu
        End If

        '   罫線部分(線を引く)

        For lngRow = 0 To Me.Count2 - 1
            ' The Graphics belongs to the print event, so setting Gra to Nothing at the end of the
            ' row only drops this local reference.
            Gra = e.Graphics

            intY = 50 + 10 * lngRow     '行指定
            ' intX is passed as the height argument of every cell Rectangle, not as an x position,
            ' so each cell is 10 units tall and consecutive rows touch without gaps.
            intX = 10                            '列指定


            '   データ
            FPrintFormat.Alignment = StringAlignment.Far
            ' One StringFormat is shared by all cells and changed before each group, so every
            ' DrawString uses whatever alignment was set last: Far right-aligns numbers, Near
            ' left-aligns codes and text, and Center centers dates. Moving a draw call without its
            ' alignment lines changes how it is aligned.
            FPrintFormat.LineAlignment = StringAlignment.Center


            'サンプルNo
            Gra.DrawString(Format(Rs3.Fields("TDW_Main.サンプルNo").Value, "#########0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(5, intY, 14, intX), FPrintFormat)

            FPrintFormat.Alignment = StringAlignment.Near
            FPrintFormat.LineAlignment = StringAlignment.Center

            '受付コード
            If modFnc.fncNullString(Rs3.Fields("受付コード").Value, "") <> "" Then
                ' The code is drawn only when non-empty; CLng converts it and the format pads it
                ' to 12 digits, e.g. "12345" prints as 000000012345, and CLng throws on
                ' non-numeric text.
                Gra.DrawString(Format(CLng(Rs3.Fields("受付コード").Value), "000000000000"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(22, intY, 12, intX), FPrintFormat)
            End If

            'ロット
            If IsDBNull(Rs3.Fields("ロットNo").Value) = False Then
                ' In this variant a lot number of 0 counts as absent and leaves the cell blank.
                If Rs3.Fields("ロットNo").Value <> 0 Then
                    Gra.DrawString(Format(CLng(Rs3.Fields("ロットNo").Value), "000000000000"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(37, intY, 12, intX), FPrintFormat)
                End If
            End If


            '品種
            For intRow = 0 To Me.HinsyuCnt - 1
                ' Linear search for the record's variety code: the first matching index supplies
                ' the name, and a code with no match leaves the cell blank; the comparison is
                ' late-bound because Option Strict is Off.
                If Me.HinsyuCo(intRow) = Rs3.Fields("品種コード").Value Then
                    Gra.DrawString(Me.Hinsyu(intRow), FontT7B, System.Drawing.Brushes.Black, New Rectangle(51, intY, 19, intX), FPrintFormat)
                    Exit For
                End If
            Next

            FPrintFormat.Alignment = StringAlignment.Far
            FPrintFormat.LineAlignment = StringAlignment.Center

            '受付番号
            If fncNullDataL(Rs3.Fields("受付番号").Value, -1) <> -1 Then
                ' The -1 passed to fncNullDataL is the value tested against, so the number is
                ' drawn only when the helper yields something else; the raw field value, not the
                ' helper's result, is what gets formatted.
                Gra.DrawString(Format(Rs3.Fields("受付番号").Value, "######0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(70, intY, 9, intX), FPrintFormat)
            End If

            FPrintFormat.Alignment = StringAlignment.Center
            FPrintFormat.LineAlignment = StringAlignment.Center

            '測定日付
            Gra.DrawString(fncNullDateS(Rs3.Fields("測定日付").Value, "yyyy/MM/dd", ""), FontT7B, System.Drawing.Brushes.Black, New Rectangle(80, intY, 17, intX), FPrintFormat)

            ' Each ratio uses "0.0" as the fncNullDataD fallback and is formatted with one
            ' decimal, e.g. 87.46 prints as 87.5, right-aligned in a 15-unit cell.
            FPrintFormat.Alignment = StringAlignment.Far
            FPrintFormat.LineAlignment = StringAlignment.Center


            '大完全粒粒比
            Gra.DrawString(Format(fncNullDataD(Rs3.Fields("大完全粒粒比").Value, "0.0"), "###0.0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(97, intY, 15, intX), FPrintFormat)
            '大砕粒粒比
            Gra.DrawString(Format(fncNullDataD(Rs3.Fields("大砕粒粒比").Value, "0.0"), "##0.0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(113, intY, 15, intX), FPrintFormat)
            '大その他粒比
            Gra.DrawString(Format(fncNullDataD(Rs3.Fields("大その他粒比").Value, "0.0"), "##0.0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(129, intY, 15, intX), FPrintFormat)

            '食味測定受付番号
            If fncNullDataL(Rs3.Fields("食味測定受付番号").Value, -1) <> -1 Then
                ' Uses the same -1 test as 受付番号, placed in the 9-unit cell at x = 145.
                Gra.DrawString(Format(Rs3.Fields("食味測定受付番号").Value, "######0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(145, intY, 9, intX), FPrintFormat)
            End If

            FPrintFormat.Alignment = StringAlignment.Center
            FPrintFormat.LineAlignment = StringAlignment.Center

            '食味値測定日
            Gra.DrawString(fncNullDateS(Rs3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), FontT7B, System.Drawing.Brushes.Black, New Rectangle(155, intY, 17, intX), FPrintFormat)

            ' 食味値 is formatted as an integer, while アミロース, タンパク質 and 水分 keep one decimal.
            FPrintFormat.Alignment = StringAlignment.Far
            ' タンパク質 and DWA区分 share one 11-unit cell, joined with vbCrLf into two lines that the
            ' Center line alignment centers vertically within the 10-unit height.
            FPrintFormat.LineAlignment = StringAlignment.Center

            '食味値
            Gra.DrawString(Format(fncNullDataL(Rs3.Fields("食味値").Value, "0"), "##0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(172, intY, 11, intX), FPrintFormat)
            'アミロース
            Gra.DrawString(Format(fncNullDataD(Rs3.Fields("アミロース").Value, "0.0"), "##0.0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(184, intY, 11, intX), FPrintFormat)
            'タンパク質
            'DWA区分
            Gra.DrawString(Format(fncNullDataD(Rs3.Fields("タンパク質").Value, "0.0"), "##0.0") & vbCrLf & _
                            fncNullString(Rs3.Fields("DWA区分").Value, ""), FontT7B, System.Drawing.Brushes.Black, _
                            New Rectangle(196, intY, 11, intX), FPrintFormat)

            '水分
            Gra.DrawString(Format(fncNullDataD(Rs3.Fields("水分").Value, "0.0"), "##0.0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(208, intY, 11, intX), FPrintFormat)

            ' メモ gets the widest cell, 55 units from x = 220, left-aligned; DrawString clips text
            ' that falls outside the layout rectangle.
            FPrintFormat.Alignment = StringAlignment.Near
            FPrintFormat.LineAlignment = StringAlignment.Center
            'メモ
            Gra.DrawString(Format(fncNullString(Rs3.Fields("メモ").Value, ""), ""), FontT7B, System.Drawing.Brushes.Black, New Rectangle(220, intY, 55, intX), FPrintFormat)

            Gra = Nothing

            ' SqlLoop counts the records consumed. NextRecord(True) moves Rs3 only while SqlLoop
            ' has not passed lngKeycnt, and it runs after every drawn row, including the last one
            ' on the page, so the next page begins after the last record drawn.
            SqlLoop = SqlLoop + 1
            If SqlLoop <= lngKeycnt Then
                NextRecord(True)
            End If

        Next
        FontT7B.Dispose()


    End Sub

    '********************************************************************************
    '○一覧印刷（精米大分類・粒数）
    '
    '　機能：一覧印刷を行う（精米・大分類にて表示・粒数）
    '  返却：なし
    '　備考：
    '
    '********************************************************************************
    Private Sub 一覧_精米大分類_粒数(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        ' Count variant: it uses the same cell positions, alignments and row stepping as the ratio
        ' variant. It differs only in showing 大完全粒, 大砕粒 and 大その他 as whole numbers and in printing
        ' any non-null lot number.
        Dim FontT7B As New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
        Dim intRow As Long
        Dim intX As Integer, intY As Integer
        Dim lngCol As Long, lngRow As Long
        Dim FPrintFormat As New System.Drawing.StringFormat
        Dim intNullFlg As Integer
        Dim Gra As System.Drawing.Graphics


        ' Count2 is capped in place to the page capacity intGyousuu, as in the ratio variant.
        If Me.Count2 > Me.intGyousuu Then
            Me.Count2 = Me.intGyousuu
        End If

        '   罫線部分(線を引く)

        For lngRow = 0 To Me.Count2 - 1
            Gra = e.Graphics

            intY = 50 + 10 * lngRow     '行指定
            intX = 10                            '列指定


            '   データ
            FPrintFormat.Alignment = StringAlignment.Far
            FPrintFormat.LineAlignment = StringAlignment.Center


            'サンプルNo
            Gra.DrawString(Format(Rs3.Fields("TDW_Main.サンプルNo").Value, "#########0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(5, intY, 14, intX), FPrintFormat)

            FPrintFormat.Alignment = StringAlignment.Near
            FPrintFormat.LineAlignment = StringAlignment.Center

            '受付コード
            If fncNullString(Rs3.Fields("受付コード").Value, "") <> "" Then
                Gra.DrawString(Format(CLng(Rs3.Fields("受付コード").Value), "000000000000"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(22, intY, 12, intX), FPrintFormat)
            End If

            'ロット
            If IsDBNull(Rs3.Fields("ロットNo").Value) = False Then
                ' This variant has no zero check, so a lot number of 0 prints as 000000000000.
                Gra.DrawString(Format(CLng(Rs3.Fields("ロットNo").Value), "000000000000"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(37, intY, 12, intX), FPrintFormat)
            End If
            

            '品種
            For intRow = 0 To Me.HinsyuCnt - 1
                If Me.HinsyuCo(intRow) = Rs3.Fields("品種コード").Value Then
                    Gra.DrawString(Me.Hinsyu(intRow), FontT7B, System.Drawing.Brushes.Black, New Rectangle(51, intY, 19, intX), FPrintFormat)
                    Exit For
                End If
            Next

            FPrintFormat.Alignment = StringAlignment.Far
            FPrintFormat.LineAlignment = StringAlignment.Center

            '受付番号
            If fncNullDataL(Rs3.Fields("受付番号").Value, -1) <> -1 Then
                Gra.DrawString(Format(Rs3.Fields("受付番号").Value, "######0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(70, intY, 9, intX), FPrintFormat)
            End If

            FPrintFormat.Alignment = StringAlignment.Center
            FPrintFormat.LineAlignment = StringAlignment.Center

            '測定日付
            Gra.DrawString(fncNullDateS(Rs3.Fields("測定日付").Value, "yyyy/MM/dd", ""), FontT7B, System.Drawing.Brushes.Black, New Rectangle(80, intY, 17, intX), FPrintFormat)

            FPrintFormat.Alignment = StringAlignment.Far
            ' The counts go through fncNullDataL with a "0" fallback and use integer formats, e.g.
            ' 1234 prints as 1234 in the 15-unit cell at x = 97, the same cell the ratio variant
            ' uses.
            FPrintFormat.LineAlignment = StringAlignment.Center


            '大完全粒
            Gra.DrawString(Format(fncNullDataL(Rs3.Fields("大完全粒").Value, "0"), "###0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(97, intY, 15, intX), FPrintFormat)
            '大砕粒
            Gra.DrawString(Format(fncNullDataL(Rs3.Fields("大砕粒").Value, "0"), "##0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(113, intY, 15, intX), FPrintFormat)
            '大その他
            Gra.DrawString(Format(fncNullDataL(Rs3.Fields("大その他").Value, "0"), "##0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(129, intY, 15, intX), FPrintFormat)

            '食味測定受付番号
            If fncNullDataL(Rs3.Fields("食味測定受付番号").Value, -1) <> -1 Then
                Gra.DrawString(Format(Rs3.Fields("食味測定受付番号").Value, "######0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(145, intY, 9, intX), FPrintFormat)
            End If

            FPrintFormat.Alignment = StringAlignment.Center
            FPrintFormat.LineAlignment = StringAlignment.Center

            '食味値測定日
            Gra.DrawString(fncNullDateS(Rs3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), FontT7B, System.Drawing.Brushes.Black, New Rectangle(155, intY, 17, intX), FPrintFormat)

            FPrintFormat.Alignment = StringAlignment.Far
            FPrintFormat.LineAlignment = StringAlignment.Center

            '食味値
            Gra.DrawString(Format(fncNullDataL(Rs3.Fields("食味値").Value, "0"), "##0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(172, intY, 11, intX), FPrintFormat)
            'アミロース
            Gra.DrawString(Format(fncNullDataD(Rs3.Fields("アミロース").Value, "0.0"), "##0.0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(184, intY, 11, intX), FPrintFormat)
            'タンパク質
            'DWA区分
            Gra.DrawString(Format(fncNullDataD(Rs3.Fields("タンパク質").Value, "0.0"), "##0.0") & vbCrLf & _
                            fncNullString(Rs3.Fields("DWA区分").Value, ""), FontT7B, System.Drawing.Brushes.Black, _
                            New Rectangle(196, intY, 11, intX), FPrintFormat)

            '水分
            Gra.DrawString(Format(fncNullDataD(Rs3.Fields("水分").Value, "0.0"), "##0.0"), FontT7B, System.Drawing.Brushes.Black, New Rectangle(208, intY, 11, intX), FPrintFormat)

            FPrintFormat.Alignment = StringAlignment.Near
            FPrintFormat.LineAlignment = StringAlignment.Center
            'メモ
            Gra.DrawString(Format(fncNullString(Rs3.Fields("メモ").Value, ""), ""), FontT7B, System.Drawing.Brushes.Black, New Rectangle(220, intY, 55, intX), FPrintFormat)

            Gra = Nothing

            ' Advances the same way as the ratio variant, keeping SqlLoop and Rs3 in step for the
            ' following page.
            SqlLoop = SqlLoop + 1
            If SqlLoop <= lngKeycnt Then
                NextRecord(True)
            End If

        Next
        FontT7B.Dispose()

    End Sub

End Class
