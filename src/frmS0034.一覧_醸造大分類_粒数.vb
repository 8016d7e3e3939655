' Two page-printing routines for frmS0034 draw one page of a list from the shared recordset Rs3,
' one record per row. Each caps Count2 at intGyousuu, draws every field of the current record into
' fixed rectangles in its row, then bumps SqlLoop and calls NextRecord(True) so the next row reads
' the next record. The two routines differ only in the three grain columns: 一覧_醸造大分類_粒数比 prints
' one-decimal ratios and 一覧_醸造大分類_粒数 prints whole counts. Both depend on form state set before the
' page prints: Rs3, Count2, intGyousuu, SqlLoop, lngKeycnt and the HinsyuCo/Hinsyu lookup arrays.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports System.Drawing
Imports ADODB

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints the ratio variant of the list. The three grain columns go through fncNullDataD and
    ''' are formatted to one decimal. The protein cell puts DWA区分 on a second line inside the same
    ''' 10-unit-high rectangle.
    ''' </summary>
    Private Sub 一覧_醸造大分類_粒数比(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        ' Default 7 pt bold font for every cell. Only the 大胴割粒比 cell briefly swaps it for a 6 pt
        ' copy.
        Dim FONT9 As New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
        Dim w_Cnt As Long
        Dim w_XX As Integer
        Dim w_YY As Integer
        Dim w_Cnt2 As Long

        ' One StringFormat is shared by all columns. Each column group sets its alignment first,
        ' so a new column inherits whatever the previous one left.
        Dim sf As New StringFormat

        ' This writes back to the shared Count2, so callers also see the capped value. For
        ' example, Count2 = 45 and intGyousuu = 40 draws 40 rows.
        If Count2 > intGyousuu Then
            Count2 = intGyousuu
        End If

        For w_Cnt = 0 To Count2 - 1

            With e.Graphics


                ' w_XX is the vertical position (the Y of each Rectangle) and w_YY is the row
                ' height. Row 0 sits at 50 and row 3 at 50 + 30 = 80.
                w_XX = 50 + (10 * w_Cnt) '開始位置
                w_YY = 10       '大きさ

                'サンプルNo
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                ' The format string prints a zero sample number as "0" rather than blank.
                .DrawString(Format(Rs3.Fields("TDJ_Main.サンプルNo").Value, "#########0"), FONT9, Brushes.Black, New Rectangle(5, w_XX, 14, w_YY), sf)

                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center

                '受付コード
                If fncNullString(Rs3.Fields("受付コード").Value, "") <> "" Then
                    ' Printed only when the field is non-empty. It is padded to 12 digits, so 1234
                    ' becomes 000000001234.
                    .DrawString(Format(fncNullDataL(Rs3.Fields("受付コード").Value, "0"), "000000000000"), FONT9, Brushes.Black, New Rectangle(22, w_XX, 12, w_YY), sf)
                End If


                'ロットNo
                If fncNullDataL(Rs3.Fields("ロットNo").Value, -1) <> -1 Then
                    ' -1 is the null fallback, so a stored lot number of -1 is skipped exactly
                    ' like a null.
                    .DrawString(Format(CLng(Rs3.Fields("ロットNo").Value), "000000000000"), FONT9, Brushes.Black, New Rectangle(37, w_XX, 12, w_YY), sf)
                End If

                '品種コード
                For w_Cnt2 = 0 To HinsyuCnt - 1
                    ' Linear search of the first HinsyuCnt entries, stopping at the first matching
                    ' code. A null code or no match leaves the cell blank. The null test is
                    ' repeated on every pass.
                    If fncNullDataL(Rs3.Fields("品種コード").Value, -1) <> -1 Then
                        If HinsyuCo(w_Cnt2) = Rs3.Fields("品種コード").Value Then
                            .DrawString(Hinsyu(w_Cnt2), FONT9, Brushes.Black, New Rectangle(51, w_XX, 19, w_YY), sf)
                            Exit For
                        End If
                    End If
                Next

                '受付番号
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                If fncNullDataL(Rs3.Fields("受付番号").Value, -1) <> -1 Then
                    ' Printed right-aligned only when the value converts to something other than
                    ' -1.
                    .DrawString(Format(Rs3.Fields("受付番号").Value, "######0"), FONT9, Brushes.Black, New Rectangle(70, w_XX, 9, w_YY), sf)
                End If

                '測定日付
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                ' Centered yyyy/MM/dd date. "" is passed as the null fallback, so a missing date
                ' leaves the cell empty.
                .DrawString(fncNullDateS(Rs3.Fields("測定日付").Value, "yyyy/MM/dd", ""), FONT9, Brushes.Black, New Rectangle(80, w_XX, 17, w_YY), sf)

                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center

                '大整粒比
                .DrawString(Format(fncNullDataD(Rs3.Fields("大整粒比").Value, "0.0"), "###0.0"), FONT9, Brushes.Black, New Rectangle(97, w_XX, 11, w_YY), sf)

                '大胴割粒比
                FONT9.Dispose()
                ' The previous font is disposed before a smaller 6 pt font is created for this one
                ' cell. Afterwards it is disposed again and a new 7 pt font is built, because the
                ' remaining cells still draw with FONT9.
                FONT9 = New Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Point)
                .DrawString(Format(fncNullDataD(Rs3.Fields("大胴割粒比").Value, "0.0"), "###0.0"), FONT9, Brushes.Black, New Rectangle(109, w_XX, 11, w_YY), sf)
                FONT9.Dispose()
                FONT9 = New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)

                '大その他比
                .DrawString(Format(fncNullDataD(Rs3.Fields("大その他比").Value, "0.0"), "###0.0"), FONT9, Brushes.Black, New Rectangle(121, w_XX, 11, w_YY), sf)

                '食味測定受付番号
                If fncNullDataL(Rs3.Fields("食味測定受付番号").Value, -1) <> -1 Then
                    ' Same -1 sentinel test as 受付番号.
                    .DrawString(Format(Rs3.Fields("食味測定受付番号").Value, "######0"), FONT9, Brushes.Black, New Rectangle(133, w_XX, 9, w_YY), sf)
                End If

                '食味値測定日
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                .DrawString(fncNullDateS(Rs3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), FONT9, Brushes.Black, New Rectangle(143, w_XX, 17, w_YY), sf)

                sf.Alignment = StringAlignment.Far
                ' Right alignment is restored after the centered date, so all numeric columns up
                ' to 脂肪酸度 are right-aligned.
                sf.LineAlignment = StringAlignment.Center

                '食味値
                .DrawString(Format(fncNullDataL(Rs3.Fields("食味値").Value, "0"), "##0"), FONT9, Brushes.Black, New Rectangle(160, w_XX, 11, w_YY), sf)

                'アミロース
                .DrawString(Format(fncNullDataD(Rs3.Fields("アミロース").Value, "0.0"), "##0.0"), FONT9, Brushes.Black, New Rectangle(172, w_XX, 11, w_YY), sf)

                'タンパク質、DWA区分
                .DrawString(Format(fncNullDataD(Rs3.Fields("タンパク質").Value, "0.0"), "##0.0") & vbCrLf & fncNullString(Rs3.Fields("DWA区分").Value, ""), FONT9, Brushes.Black, New Rectangle(184, w_XX, 11, w_YY), sf)

                '水分
                .DrawString(Format(fncNullDataD(Rs3.Fields("水分").Value, "0.0"), "##0.0"), FONT9, Brushes.Black, New Rectangle(196, w_XX, 11, w_YY), sf)

                '脂肪酸度
                .DrawString(Format(fncNullDataD(Rs3.Fields("脂肪酸度").Value, "0.0"), "##0.0"), FONT9, Brushes.Black, New Rectangle(208, w_XX, 11, w_YY), sf)

                ' Memo is left-aligned in the widest cell (45 units), starting at x = 220.
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center

                'メモ
                .DrawString(Format(fncNullString(Rs3.Fields("メモ").Value, ""), ""), FONT9, Brushes.Black, New Rectangle(220, w_XX, 45, w_YY), sf)

            End With

            ' SqlLoop counts the records consumed. NextRecord is called only while SqlLoop is at
            ' or below lngKeycnt. Once SqlLoop passes lngKeycnt, later rows on the page still run
            ' but no further NextRecord call is made.
            SqlLoop = SqlLoop + 1
            If SqlLoop <= lngKeycnt Then    '対象件数
                NextRecord(True)
            End If

        Next w_Cnt

    End Sub '一覧_醸造大分類_粒数比

    ''' <summary>
    ''' Prints the count variant of the list. The grain columns use fncNullDataL with format ###0,
    ''' so whole counts appear where the other routine prints ratios. All other columns and the row
    ''' layout match 一覧_醸造大分類_粒数比.
    ''' </summary>
    Private Sub 一覧_醸造大分類_粒数(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        Dim FONT9 As New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
        Dim w_Cnt As Long
        Dim w_XX As Integer
        Dim w_YY As Integer
        Dim w_Cnt2 As Long

        Dim sf As New StringFormat

        ' Caps the shared Count2 at the page's row limit, exactly as in the ratio routine.
        If Count2 > intGyousuu Then
            Count2 = intGyousuu
        End If

        For w_Cnt = 0 To Count2 - 1

            With e.Graphics


                w_XX = 50 + (10 * w_Cnt) '開始位置
                w_YY = 10       '大きさ

                'サンプルNo
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                .DrawString(Format(Rs3.Fields("TDJ_Main.サンプルNo").Value, "#########0"), FONT9, Brushes.Black, New Rectangle(5, w_XX, 14, w_YY), sf)

                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center

                '受付コード
                If fncNullString(Rs3.Fields("受付コード").Value, "") <> "" Then
                    .DrawString(Format(fncNullDataL(Rs3.Fields("受付コード").Value, "0"), "000000000000"), FONT9, Brushes.Black, New Rectangle(22, w_XX, 12, w_YY), sf)
                End If

                'ロットNo
                If fncNullDataL(Rs3.Fields("ロットNo").Value, -1) <> -1 Then
                    .DrawString(Format(CLng(Rs3.Fields("ロットNo").Value), "000000000000"), FONT9, Brushes.Black, New Rectangle(37, w_XX, 12, w_YY), sf)
                End If

                '品種コード
                For w_Cnt2 = 0 To HinsyuCnt - 1
                    ' Unlike the ratio routine, a null variety code converts to 0 before
                    ' comparing. A HinsyuCo entry of 0 would therefore match a null record and
                    ' print its name.
                    If HinsyuCo(w_Cnt2) = fncNullDataL(Rs3.Fields("品種コード").Value, "0") Then
                        .DrawString(Hinsyu(w_Cnt2), FONT9, Brushes.Black, New Rectangle(51, w_XX, 19, w_YY), sf)
                        Exit For
                    End If
                Next

                '受付番号
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                If fncNullDataL(Rs3.Fields("受付番号").Value, -1) <> -1 Then
                    .DrawString(Format(Rs3.Fields("受付番号").Value, "######0"), FONT9, Brushes.Black, New Rectangle(70, w_XX, 9, w_YY), sf)
                End If

                '測定日付
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                .DrawString(fncNullDateS(Rs3.Fields("測定日付").Value, "yyyy/MM/dd", ""), FONT9, Brushes.Black, New Rectangle(80, w_XX, 17, w_YY), sf)

                ' The numeric count columns that follow are right-aligned.
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center

                '大整粒
                .DrawString(Format(fncNullDataL(Rs3.Fields("大整粒").Value, "0"), "###0"), FONT9, Brushes.Black, New Rectangle(97, w_XX, 11, w_YY), sf)

                '大胴割粒
                FONT9.Dispose()
                ' Same font swap as in the ratio routine. FONT9 is rebuilt at 7 pt after this cell
                ' because it was disposed.
                FONT9 = New Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Point)
                .DrawString(Format(fncNullDataL(Rs3.Fields("大胴割粒").Value, "0"), "###0"), FONT9, Brushes.Black, New Rectangle(109, w_XX, 11, w_YY), sf)
                FONT9.Dispose()
                FONT9 = New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)

                '大その他
                .DrawString(Format(fncNullDataL(Rs3.Fields("大その他").Value, "0"), "###0"), FONT9, Brushes.Black, New Rectangle(121, w_XX, 11, w_YY), sf)

                '食味測定受付番号
                If fncNullDataL(Rs3.Fields("食味測定受付番号").Value, -1) <> -1 Then
                    .DrawString(Format(Rs3.Fields("食味測定受付番号").Value, "######0"), FONT9, Brushes.Black, New Rectangle(133, w_XX, 9, w_YY), sf)
                End If

                '食味値測定日
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                .DrawString(fncNullDateS(Rs3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), FONT9, Brushes.Black, New Rectangle(143, w_XX, 17, w_YY), sf)

                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center

                '食味値
                .DrawString(Format(fncNullDataL(Rs3.Fields("食味値").Value, "0"), "##0"), FONT9, Brushes.Black, New Rectangle(160, w_XX, 11, w_YY), sf)

                'アミロース
                .DrawString(Format(fncNullDataD(Rs3.Fields("アミロース").Value, "0.0"), "##0.0"), FONT9, Brushes.Black, New Rectangle(172, w_XX, 11, w_YY), sf)

                'タンパク質、DWA区分
                .DrawString(Format(fncNullDataD(Rs3.Fields("タンパク質").Value, "0.0"), "##0.0") & vbCrLf & fncNullString(Rs3.Fields("DWA区分").Value, ""), FONT9, Brushes.Black, New Rectangle(184, w_XX, 11, w_YY), sf)

                '水分
                .DrawString(Format(fncNullDataD(Rs3.Fields("水分").Value, "0.0"), "##0.0"), FONT9, Brushes.Black, New Rectangle(196, w_XX, 11, w_YY), sf)

                '脂肪酸度
                .DrawString(Format(fncNullDataD(Rs3.Fields("脂肪酸度").Value, "0.0"), "##0.0"), FONT9, Brushes.Black, New Rectangle(208, w_XX, 11, w_YY), sf)

                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center

                'メモ

                .DrawString(Format(fncNullString(Rs3.Fields("メモ").Value, ""), ""), FONT9, Brushes.Black, New Rectangle(220, w_XX, 45, w_YY), sf)

            End With

            ' Same record-advance rule as the ratio routine: NextRecord(True) is called only while
            ' SqlLoop has not passed lngKeycnt.
            SqlLoop = SqlLoop + 1
            If SqlLoop <= lngKeycnt Then    '対象件数
                NextRecord(True)
            End If

        Next w_Cnt

    End Sub '一覧_醸造大分類_粒数


End Class
