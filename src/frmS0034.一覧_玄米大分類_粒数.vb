' Draws the body rows of a printed list page, with two near-identical routines: one prints the
' large-grain breakdown as one-decimal ratios, the other as integer counts. Each caps the row
' count Count2 at intGyousuu. For each row it draws fixed-width cells from the current Rs3 record,
' then bumps the shared SqlLoop counter and calls NextRecord. Rs3 must be on the page's first
' record before either routine runs.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

#Region "玄米COLOR大分類_粒数比"
    ''' <summary>
    ''' Same columns as 一覧_玄米大分類_粒数, except that 大整粒粒比, 大胴割粒粒比 and 大その他粒比 print as one-decimal
    ''' ratios.
    ''' </summary>
    Private Sub 一覧_玄米大分類_粒数比(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Dim PFont As New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
        Dim i As Long
        Dim j, k As Integer
        Dim j2 As Long
        Dim sf As New StringFormat()

        ' Count2 is overwritten, not just read, so the cap outlives this call: with Count2 = 55
        ' and intGyousuu = 40, 40 rows print and Count2 stays 40. If Count2 is 0 or less, nothing
        ' is drawn and no record is advanced.
        If Count2 > intGyousuu Then
            Count2 = intGyousuu
        End If

        For i = 0 To Count2 - 1
            With e.Graphics

                '行数(50 + (i * 10))
                j = 50 + (i * 10)
                ' Rows start at y = 50 and step by 10, and each is k = 10 high. Row 0 spans 50–60
                ' and row 3 spans 80–90, so cells touch but never overlap. Changing k alone makes
                ' rows collide or leave gaps.
                k = 10

                'サンプルNo
                sf.Alignment = StringAlignment.Far
                ' One StringFormat serves every cell, so a column that sets no alignment inherits
                ' the last one. 受付コード through 品種名 rely on the Near set here.
                sf.LineAlignment = StringAlignment.Center
                .DrawString(Format(Rs3.Fields("TDB_Main.サンプルNo").Value, "#########0"), PFont, Brushes.Black, New Rectangle(5, j, 14, k), sf) 'SN/SC

                '受付コード
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
                ' 受付コード is drawn only when non-empty, zero-padded to twelve digits: 1234 prints as
                ' 000000001234.
                If fncNullString(Rs3.Fields("受付コード").Value, "") <> "" Then
                    .DrawString(Format(fncNullDataL(Rs3.Fields("受付コード").Value, "0"), "000000000000"), PFont, Brushes.Black, New Rectangle(22, j, 12, k), sf)
                End If
                'ロットNo
                If fncNullDataL(Rs3.Fields("ロットNo").Value, -1) <> -1 Then
                    ' The lot cell is drawn only when fncNullDataL does not yield the -1 passed as
                    ' its fallback. It is padded to twelve digits like 受付コード.
                    .DrawString(Format(CLng(Rs3.Fields("ロットNo").Value), "000000000000"), PFont, Brushes.Black, New Rectangle(37, j, 12, k), sf)
                End If

                '品種名
                For j2 = 0 To HinsyuCnt - 1
                    ' Scans the parallel arrays HinsyuCo and Hinsyu and draws the first matching
                    ' name. The -1 guard is repeated on each entry. With Option Strict Off,
                    ' comparing against the raw field value is late-bound.
                    If fncNullDataL(Rs3.Fields("品種コード").Value, -1) <> -1 Then
                        If HinsyuCo(j2) = Rs3.Fields("品種コード").Value Then
                            .DrawString(Hinsyu(j2), PFont, Brushes.Black, New Rectangle(51, j, 19, k), sf)
                            Exit For
                        End If
                    End If
                Next

                '受付No 
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                If fncNullDataL(Rs3.Fields("受付番号").Value, -1) <> -1 Then
                    .DrawString(Format((Rs3.Fields("受付番号").Value), "######0"), PFont, Brushes.Black, New Rectangle(70, j, 9, k), sf)
                End If

                '測定日付（大整粒厚）
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                ' Dates are centered as yyyy/MM/dd, with "" passed as the fallback text.
                .DrawString(fncNullDateS(Rs3.Fields("測定日付").Value, "yyyy/MM/dd", ""), PFont, Brushes.Black, New Rectangle(80, j, 17, k), sf)

                '大整粒比
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                ' ###0.0 gives one decimal, so 12.34 prints as 12.3 and 0 as 0.0.
                .DrawString(Format(fncNullDataD(Rs3.Fields("大整粒粒比").Value, "0.0"), "###0.0"), PFont, Brushes.Black, New Rectangle(97, j, 11, k), sf)

                '大2～5未満比
                PFont.Dispose()
                ' Only this cell uses 6 point. The old font is disposed before it is replaced, and
                ' the next pair of statements restores 7 point, which every later cell and the
                ' next row depend on.
                PFont = New Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Point)
                .DrawString(Format(fncNullDataD(Rs3.Fields("大胴割粒粒比").Value, "0.0"), "###0.0"), PFont, Brushes.Black, New Rectangle(109, j, 11, k), sf)

                '大2未満比
                PFont.Dispose()
                PFont = New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
                .DrawString(Format(fncNullDataD(Rs3.Fields("大その他粒比").Value, "0.0"), "###0.0"), PFont, Brushes.Black, New Rectangle(121, j, 11, k), sf)

                '食味測定受付番号
                If fncNullDataL(Rs3.Fields("食味測定受付番号").Value, -1) <> -1 Then
                    .DrawString(Format((Rs3.Fields("食味測定受付番号").Value), "######0"), PFont, Brushes.Black, New Rectangle(133, j, 9, k), sf)
                End If

                '測定日付（食味値）
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                .DrawString(fncNullDateS(Rs3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), PFont, Brushes.Black, New Rectangle(143, j, 17, k), sf)

                '食味値
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                ' 食味値 prints as a whole number with Far alignment still in effect. The タンパク質 cell
                ' below puts its value and DWA区分 on two lines, split by vbCrLf inside the same
                ' 10-high cell.
                .DrawString(Format((fncNullDataL(Rs3.Fields("食味値").Value, "0")), "##0"), PFont, Brushes.Black, New Rectangle(160, j, 11, k), sf)

                'アミロース
                .DrawString(Format(fncNullDataD(Rs3.Fields("アミロース").Value, "0.0"), "##0.0"), PFont, Brushes.Black, New Rectangle(172, j, 11, k), sf)

                'タンパク質
                .DrawString(Format(fncNullDataD(Rs3.Fields("タンパク質").Value, "0.0"), "##0.0") + vbCrLf + fncNullString(Rs3.Fields("DWA区分").Value, ""), PFont, Brushes.Black, New Rectangle(184, j, 11, k), sf) 'タンパク

                '水分
                .DrawString(Format(fncNullDataD(Rs3.Fields("水分").Value, "0.0"), "##0.0"), PFont, Brushes.Black, New Rectangle(196, j, 11, k), sf)	 '水分

                '脂肪酸度 
                .DrawString(Format(fncNullDataD(Rs3.Fields("脂肪酸度").Value, "0.0"), "##0.0"), PFont, Brushes.Black, New Rectangle(208, j, 11, k), sf)

                'メモ
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
                .DrawString(Format(fncNullString(Rs3.Fields("メモ").Value, ""), ""), PFont, Brushes.Black, New Rectangle(220, j, 45, k), sf)

            End With

            ' SqlLoop counts records consumed across calls. NextRecord(True) runs only while the
            ' count is within modS001.lngKeycnt, so the recordset is not moved past the last key.
            ' Each row reads the current Rs3 record, so distinct rows depend on this advance.
            SqlLoop += 1        'ADD ID:0000245
            If SqlLoop <= modS001.lngKeycnt Then    'ADD ID:0000245
                NextRecord(True)
            End If

        Next i
    End Sub
#End Region
#Region "玄米COLOR大分類_粒数"
    ''' <summary>
    ''' Same layout and record flow as 一覧_玄米大分類_粒数比, but 大整粒, 大胴割粒 and 大その他 print as integers
    ''' through ###0.
    ''' </summary>
    Private Sub 一覧_玄米大分類_粒数(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Dim PFont As New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
        Dim i As Long
        Dim j, k As Integer
        Dim j2 As Long
        Dim sf As New StringFormat()

        If Count2 > intGyousuu Then
            Count2 = intGyousuu
        End If

        For i = 0 To Count2 - 1
            With e.Graphics

                '行数(50 + (i * 10))
                j = 50 + (i * 10)
                k = 10

                'サンプルNo
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                .DrawString(Format(Rs3.Fields("TDB_Main.サンプルNo").Value, "#########0"), PFont, Brushes.Black, New Rectangle(5, j, 14, k), sf) 'SN/SC

                '受付コード
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
                If fncNullString(Rs3.Fields("受付コード").Value, "") <> "" Then
                    .DrawString(Format(fncNullDataL(Rs3.Fields("受付コード").Value, "0"), "000000000000"), PFont, Brushes.Black, New Rectangle(22, j, 12, k), sf)
                End If
                'ロットNo
                If fncNullDataL(Rs3.Fields("ロットNo").Value, -1) <> -1 Then
                    .DrawString(Format(CLng(Rs3.Fields("ロットNo").Value), "000000000000"), PFont, Brushes.Black, New Rectangle(37, j, 12, k), sf)
                End If

                '品種名
                For j2 = 0 To HinsyuCnt - 1
                    ' No -1 guard precedes this scan. The code goes through fncNullDataL with
                    ' fallback "0" before comparison, and the name drawn is whichever HinsyuCo
                    ' entry equals the result, if any.
                    If HinsyuCo(j2) = fncNullDataL(Rs3.Fields("品種コード").Value, "0") Then
                        .DrawString(Hinsyu(j2), PFont, Brushes.Black, New Rectangle(51, j, 19, k), sf)
                        Exit For
                    End If
                Next

                '受付No 
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                If fncNullDataL(Rs3.Fields("受付番号").Value, -1) <> -1 Then
                    .DrawString(Format((Rs3.Fields("受付番号").Value), "######0"), PFont, Brushes.Black, New Rectangle(70, j, 9, k), sf)
                End If

                '測定日付（大整粒厚）
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                .DrawString(fncNullDateS(Rs3.Fields("測定日付").Value, "yyyy/MM/dd", ""), PFont, Brushes.Black, New Rectangle(80, j, 17, k), sf)

                '大整粒
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                .DrawString(Format(fncNullDataL(Rs3.Fields("大整粒").Value, "0"), "###0"), PFont, Brushes.Black, New Rectangle(97, j, 11, k), sf)

                '大2～5未満
                PFont.Dispose()
                ' Same 6-point swap for the 大胴割粒 cell, restored to 7 point right after.
                PFont = New Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Point)
                .DrawString(Format(fncNullDataL(Rs3.Fields("大胴割粒").Value, "0"), "###0"), PFont, Brushes.Black, New Rectangle(109, j, 11, k), sf)

                '大2未満
                PFont.Dispose()
                PFont = New Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)
                .DrawString(Format(fncNullDataL(Rs3.Fields("大その他").Value, "0"), "###0"), PFont, Brushes.Black, New Rectangle(121, j, 11, k), sf)

                '食味測定受付番号
                If fncNullDataL(Rs3.Fields("食味測定受付番号").Value, -1) <> -1 Then
                    .DrawString(Format((Rs3.Fields("食味測定受付番号").Value), "######0"), PFont, Brushes.Black, New Rectangle(133, j, 9, k), sf)
                End If

                '測定日付（食味値）
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                .DrawString(fncNullDateS(Rs3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), PFont, Brushes.Black, New Rectangle(143, j, 17, k), sf)

                '食味値
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                .DrawString(Format(fncNullDataL(Rs3.Fields("食味値").Value, "0"), "##0"), PFont, Brushes.Black, New Rectangle(160, j, 11, k), sf)

                'アミロース
                .DrawString(Format(fncNullDataD(Rs3.Fields("アミロース").Value, "0.0"), "##0.0"), PFont, Brushes.Black, New Rectangle(172, j, 11, k), sf)

                'タンパク質
                .DrawString(Format(fncNullDataD(Rs3.Fields("タンパク質").Value, "0.0"), "##0.0") + vbCrLf + fncNullString(Rs3.Fields("DWA区分").Value, ""), PFont, Brushes.Black, New Rectangle(184, j, 11, k), sf) 'タンパク

                '水分
                .DrawString(Format(fncNullDataD(Rs3.Fields("水分").Value, "0.0"), "##0.0"), PFont, Brushes.Black, New Rectangle(196, j, 11, k), sf)	 '水分

                '脂肪酸度
                .DrawString(Format(fncNullDataD(Rs3.Fields("脂肪酸度").Value, "0.0"), "##0.0"), PFont, Brushes.Black, New Rectangle(208, j, 11, k), sf)

                'メモ
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
                .DrawString(Format(fncNullString(Rs3.Fields("メモ").Value, ""), ""), PFont, Brushes.Black, New Rectangle(220, j, 45, k), sf)

            End With

            ' Same advance rule as the ratio routine: the counter moves on every row, but
            ' NextRecord runs only within modS001.lngKeycnt.
            SqlLoop += 1        'ADD ID:0000245
            If SqlLoop <= modS001.lngKeycnt Then    'ADD ID:0000245
                NextRecord(True)
            End If

        Next i
    End Sub

#End Region
End Class
