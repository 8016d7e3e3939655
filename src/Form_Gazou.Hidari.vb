' Prints the left part of a sample page. Hidari sets the shared PenStyle and Align, draws a framed
' block of label and value rows taken from frmS001, and ends with an optional memo box. Each row
' has a fixed position and appears only when its own flag is set, so rows that are off leave gaps.
' InsatuSentubu fills a black area to the right of the frame and tiles cropped pieces of Img2 into
' it. Both methods draw on the same page's Graphics and share the form-level fields fontSet,
' PenStyle and Align, so Hidari leaves fontSet holding its last 11-point font.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class Form_Gazou
    Inherits System.Windows.Forms.Form

    Public Sub Hidari(ByRef e As Drawing.Printing.PrintPageEventArgs)
        PenStyle.Width = 0.1
        PenStyle.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        With e.Graphics
            Align.Alignment = StringAlignment.Near
            Align.LineAlignment = StringAlignment.Near
            ' fontSet is a shared field that may still hold a font from an earlier page. It is
            ' disposed before each of the three replacements (18, 12 and 11 point).
            If fontSet IsNot Nothing Then fontSet.Dispose()
            fontSet = New System.Drawing.Font("ＭＳ ゴシック", 18, FontStyle.Bold, GraphicsUnit.Point)

            ' 枠線の描画
            'Sample枠
            .DrawRectangle(PenStyle, 13, 20, 67, 176)

            fontSet.Dispose()
            ' Rows use the 12-point font. Labels go at x=14, or x=17 for indented sub-labels, and
            ' values go at x=46.
            fontSet = New System.Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)

            'サンプルno
            .DrawString("サンプルNo", fontSet, Brushes.Black, 14, 22, Align)
            .DrawString(frmS001.txtSampleno.Text, fontSet, Brushes.Black, 46, 22, Align)
            'ソフトNo
            .DrawString("ソフトNo", fontSet, Brushes.Black, 14, 27, Align)
            .DrawString(frmS001.lblSoftNo.Text, fontSet, Brushes.Black, 46, 27, Align)

            '受付No
            If blnhukeno Or blnhukeno_S Then
                .DrawString("受付番号", fontSet, Brushes.Black, 14, 32, Align)
            End If
            If blnhukeno Then
                .DrawString("穀粒判別器", fontSet, Brushes.Black, 17, 37, Align)
                .DrawString(modFnc.fnc_GetUketukeno_K, fontSet, Brushes.Black, 46, 37, Align)
            End If
            If blnhukeno_S Then
                .DrawString("測定No", fontSet, Brushes.Black, 14, 42, Align)
                .DrawString("食味計", fontSet, Brushes.Black, 17, 47, Align)
                .DrawString(modFnc.fnc_GetUketukeno_S, fontSet, Brushes.Black, 46, 47, Align)
            End If

            ' 受付コード
            If blnhukecd Then
                .DrawString("受付ｺｰﾄﾞ", fontSet, Brushes.Black, 14, 52, Align)
                ' Non-numeric text prints as twelve zeros. Numeric text goes through CLng and is
                ' zero-padded to 12 digits, so "345" prints as 000000000345.
                If IsNumeric(frmS001.txtUketukecd.Text) Then
                    .DrawString(Format(CLng(frmS001.txtUketukecd.Text), "000000000000"), fontSet, Brushes.Black, 46, 52, Align)
                Else
                    .DrawString("000000000000", fontSet, Brushes.Black, 46, 52, Align)
                End If
            End If

            '測定日時
            If blnhsokudate Or blnhsokudate_S Then
                .DrawString("測定日付", fontSet, Brushes.Black, 14, 57, Align)
            End If
            If blnhsokudate Then
                .DrawString("穀粒判別器", fontSet, Brushes.Black, 17, 62, Align)
                ' Only the first ten characters are tested and printed, which keeps the date part
                ' of a longer date-time string. If that prefix is not a date, the label prints
                ' with an empty value column.
                If IsDate(Mid(modFnc.fnc_GetSokuteiDate_K, 1, 10)) Then
                    .DrawString(Mid(modFnc.fnc_GetSokuteiDate_K, 1, 10), fontSet, Brushes.Black, 46, 62, Align)
                End If
            End If
            If blnhsokudate_S Then
                .DrawString("食味計", fontSet, Brushes.Black, 17, 67, Align)
                If IsDate(Mid(modFnc.fnc_GetSokuteiDate_S, 1, 10)) Then
                    .DrawString(Mid(modFnc.fnc_GetSokuteiDate_S, 1, 10), fontSet, Brushes.Black, 46, 67, Align)
                End If
            End If

            '受付日付
            If blnhukedate Then
                .DrawString("受付日付", fontSet, Brushes.Black, 14, 72, Align)
                If IsDate(frmS001.txtUketukedate.Text) Then
                    .DrawString(fncNullDateS(frmS001.txtUketukedate.Text, "yyyy/MM/dd", ""), fontSet, Brushes.Black, 46, 72, Align)
                End If
            End If

            ' 年産
            If blnhnensan Then
                .DrawString("年　産", fontSet, Brushes.Black, 14, 77, Align)
                ' 記入欄
                .DrawString(frmS001.txtNensan_0.Text, fontSet, Brushes.Black, 46, 77, Align)
            End If

            ' ロットＮｏ．
            If blnhlotNo Then
                .DrawString("ロットNo", fontSet, Brushes.Black, 14, 82, Align)
                .DrawString(frmS001.txtLotNo_0.Text, fontSet, Brushes.Black, 46, 82, Align)
            End If

            ' 品位
            If blnhhini Then
                .DrawString("品　位", fontSet, Brushes.Black, 14, 87, Align)
                ' 記入欄
                .DrawString(frmS001.cmbHini.Text, fontSet, Brushes.Black, 46, 87, Align)
            End If

            ' 品種名
            If blnhhinsyu Then
                .DrawString("品種名", fontSet, Brushes.Black, 14, 92, Align)
                ' 記入欄
                .DrawString(frmS001.cmbHinsyu_0.Text, fontSet, Brushes.Black, New RectangleF(46, 92, 35, 10), Align)
            End If

            If blnhFreeDate Then
                ' 記入欄
                .DrawString(strJFreeDateN, fontSet, Brushes.Black, 14, 102, Align)
                If IsDate(frmS001.txtFreeDate_0.Text) Then
                    .DrawString(fncNullDateS(frmS001.txtFreeDate_0.Text, "yyyy/MM/dd", ""), fontSet, Brushes.Black, 46, 102, Align)
                End If
            End If

            '項目
            If blnhSyousuu1 Then
                .DrawString(strJSyousuu1N, fontSet, Brushes.Black, 14, 107, Align)
                ' 記入欄
                .DrawString(frmS001.txtFSyousuu1_0.Text, fontSet, Brushes.Black, 46, 107, Align)
            End If
            If blnhSyousuu2 Then
                .DrawString(strJSyousuu2N, fontSet, Brushes.Black, 14, 112, Align)
                ' 記入欄
                .DrawString(frmS001.txtFSyousuu2_0.Text, fontSet, Brushes.Black, 46, 112, Align)
            End If

            ' 項目1
            If blnhkoumoku1 Then
                ' Item rows print the c1–c4 label on one line and the value on the next, indented
                ' at x=25 instead of x=46.
                .DrawString(c1, fontSet, Brushes.Black, 14, 117, Align)
                ' 記入欄
                .DrawString(frmS001.cmbKoumoku1_0.Text, fontSet, Brushes.Black, 25, 122, Align)
            End If

            ' 項目2
            If blnhkoumoku2 Then
                .DrawString(c2, fontSet, Brushes.Black, 14, 127, Align)
                ' 記入欄
                .DrawString(frmS001.cmbKoumoku2_0.Text, fontSet, Brushes.Black, 25, 132, Align)
            End If
            ' 項目3
            If blnhkoumoku3 Then
                .DrawString(c3, fontSet, Brushes.Black, 14, 137, Align)
                ' 記入欄
                .DrawString(frmS001.cmbKoumoku3_0.Text, fontSet, Brushes.Black, 25, 142, Align)
            End If

            ' 項目4
            If blnhkoumoku4 Then
                .DrawString(c4, fontSet, Brushes.Black, 14, 147, Align)
                ' 記入欄
                .DrawString(frmS001.cmbKoumoku4_0.Text & frmS001.cmbKoumoku4_2_0.Text, fontSet, Brushes.Black, New RectangleF(25, 152, 50, 10), Align)
            End If

            fontSet.Dispose()
            fontSet = New System.Drawing.Font("ＭＳ ゴシック", 11, FontStyle.Bold, GraphicsUnit.Point)
            ' The memo uses an 11-point font. Its box (y 175–192) sits inside the bottom of the
            ' frame, which ends at y=196. The text rectangle starts one unit lower than the box.
            If blnhmemo Then
                .DrawString("メ　モ :", fontSet, Brushes.Black, 17, 170, Align)
                'Boxここから
                .DrawRectangle(PenStyle, 17.5F, 175, 58, 17)
                ' 記入欄
                .DrawString(frmS001.txtMemo.Text, fontSet, Brushes.Black, New RectangleF(17.5, 176, 58, 16), Align)
            End If

        End With
    End Sub
    Private Sub InsatuSentubu(ByRef e As Drawing.Printing.PrintPageEventArgs)
        On Error GoTo 0
        Dim i As Integer
        ' Each tile's source rectangle is px×py pixels: 15 wide and 140×177/650 ≈ 38.1 high.
        Const px As Double = (10.0# * 1.5)   '１粒を１５粒子抽出しております（ｘ方向)
        Const py As Double = (140.0# * (177 / 650))
        Dim nn As Integer
        Dim xp As Integer
        Dim yp As Integer
        Dim xsize As Integer
        Dim ysize As Integer
        Dim bunrui As Integer
        ' Both branches choose the count the same way. cmdsw1 0, 1 and 2 read txtWDbunrui(13),
        ' txtBDbunrui(10) and txtJDbunrui(19). Any other value returns before even the black
        ' background is drawn.
        If Gamen = "測定" Then
            Select Case cmdsw1
                Case 0
                    bunrui = frmS001.txtWDbunrui(13)
                Case 1
                    bunrui = frmS001.txtBDbunrui(10)
                Case 2
                    bunrui = frmS001.txtJDbunrui(19)
                Case Else
                    Exit Sub
            End Select
        Else
            Select Case cmdsw1
                '表示するだけの時は背景を編集していないのでIMG番号の調整は無し
                Case 0
                    bunrui = frmS001.txtWDbunrui(13)
                Case 1
                    bunrui = frmS001.txtBDbunrui(10)
                Case 2
                    bunrui = frmS001.txtJDbunrui(19)
                Case Else
                    Exit Sub
            End Select
        End If

        ' The cap of 1000 fills the 40-column by 25-row grid. A count of zero or less skips the
        ' loop and leaves only the black area.
        If bunrui > 1000 Then bunrui = 1000
        With e.Graphics
            .FillRectangle(Brushes.Black, 85, 20, 200, 177)
            For i = 1 To bunrui
                ' fncGetImg gets the zero-based tile index and fills xp, xsize and ysize by
                ' reference. Below, these serve as the Img2 index and the source rectangle's
                ' origin.
                Call fncGetImg(i - 1, xp, xsize, ysize, yp, nn)
                ' Tiles run 40 per row, 5 units apart horizontally and 7 units vertically. For
                ' example, i=41 gives column 0, row 1, so the tile lands at (85, 27). Each tile is
                ' 4.5×8.6, so rows overlap by 1.6 units.
                .DrawImage(Img2(xp), New RectangleF(85 + ((i - 1) Mod 40) * 5, 20 + Int((i - 1) / 40) * 7, 4.5, 8.6), New RectangleF(xsize, ysize, px, py), GraphicsUnit.Pixel)
            Next
        End With
    End Sub
End Class
