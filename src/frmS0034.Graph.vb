' Prints two parts of a results page through the PrintPageEventArgs graphics. InsatuGraph reads
' bin counts, bin widths and start points for length, width, thickness and whiteness from Rs2,
' lines each series up against a fixed axis origin chosen by cmdsw1, and passes it to DrawBarChart
' in a two-by-two layout, then prints mean and standard deviation boxes. Hidari prints the
' left-hand column of sample details from Rs3, with each row shown only when its boolean setting
' is on. Both share the form's Align format, PenStyle pen, fontSet and cmdsw1 mode; InsatuGraph
' only changes PenStyle's width, so a pen must already exist, such as the one Hidari creates.
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons
Imports System.Drawing.Printing
Imports GrapeCity.Win.PlusPak

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    '-------- レポートチャートデータ --------

    '------ レポート関連 ------

    '********** 描画オブジェクト **********


    '******************* ヒストグラム ****************************
    '********************************************************
    'InsatuGraph() ヒストグラム
    'Parameter : e – PrintPageEventArgs
    'Retuen : なし
    '********************************************************
    Public Sub InsatuGraph(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        Dim g As System.Drawing.Graphics
        Dim DataBuff(,) As Double
        Dim ii, max As Integer
        Dim DefPoint As Decimal, ItemWidth As Decimal
        Dim key As String
        Dim f1 As Pen
        Dim fontSet As Font

        Dim offset As Short
        Dim ss As String

        offset = 0

        ' PenStyle must already hold a pen here; this method never creates it, and the frame on
        ' the last drawing line uses it.
        PenStyle.Width = 0.1

        '------ チャート印字 ------
        g = e.Graphics

        ' When cmdsw1 is 3 all four histograms and the value boxes are skipped, and only the outer
        ' chart frame is drawn.
        If cmdsw1 <> 3 Then

            ' 長さ分析

            If cmdsw1 = 0 Then
                ' The first axis value depends on the mode: 3.5 for mode 0, and 4.3 for every
                ' other mode.
                DefPoint = 3.5
            ElseIf cmdsw1 = 1 Then
                DefPoint = 4.3
            Else
                DefPoint = 4.3
            End If

            ' A bin width of 0 from the record falls back to 0.1, which also keeps the offset
            ' division below from dividing by zero.
            If (fncNullDataD(Rs2.Fields("長さ幅").Value, "0.0") = 0) Then
                ItemWidth = 0.1
            Else
                ItemWidth = fncNullDataD(Rs2.Fields("長さ幅").Value, "0.0")
            End If

            ' With no stored bin count, 31 bins are drawn; otherwise the stored count is used, and
            ' bins are read from fields 長さ1 up to 長さ{count}.
            If fncNullDataL(Rs2.Fields("長さ個数").Value, "0") = 0 Then
                max = 32 - 1
            Else
                max = fncNullDataL(Rs2.Fields("長さ個数").Value, "0")
            End If


            ' Row 0 holds bar heights and row 1 holds axis values, both for columns 0 to max-1.
            ' Cell (2,0) holds a setting for DrawBarChart: 0 for the first three charts and 1 for
            ' whiteness.
            ReDim DataBuff(2, max)
            DataBuff(2, 0) = 0

            ' Converts the record's start point into a bin index relative to DefPoint, rounded to
            ' a whole number when stored in the Short. Example: start 3.0, DefPoint 3.5 and width
            ' 0.1 give (3.5-3.0)/0.1 = 5, so the first bar shows field 長さ6. A start of 4.0 gives
            ' -5, so the first five bars are zero.
            offset = (DefPoint - Rs2.Fields("長さ開始点").Value) / ItemWidth

            For ii = 0 To max - 1

                ' Bars whose shifted index falls before the first stored bin or after the last one
                ' are drawn as zero, so the axis always starts at DefPoint whatever start the
                ' record has.
                If offset < 0 Then
                    DataBuff(0, ii) = 0
                ElseIf 0 <= offset And offset <= max - 1 Then
                    ' In VB the + binds tighter than &, so offset+1 is computed before it is
                    ' joined to the name; index 5 reads field 長さ6.
                    key = "長さ" & offset + 1
                    DataBuff(0, ii) = Rs2.Fields(key).Value
                ElseIf max - 1 < offset Then
                    DataBuff(0, ii) = 0
                End If

                ' The axis value for each bar is taken from DefPoint and not from the record's
                ' start. For example, bar 2 at width 0.1 is labelled 3.7.
                DataBuff(1, ii) = DefPoint + (ii * ItemWidth)

                offset = offset + 1
            Next ii

            ' ヒストグラム描画
            DrawBarChart(e, 247, 415, DataBuff)

            '----- 幅分布 -------
            If cmdsw1 = 0 Then
                DefPoint = 2.2
            ElseIf cmdsw1 = 1 Then
                DefPoint = 2.5
            Else
                DefPoint = 2.5
            End If
            If (fncNullDataD(Rs2.Fields("幅幅").Value, "0.0") = 0) Then
                ItemWidth = 0.1
            Else
                ItemWidth = fncNullDataD(Rs2.Fields("幅幅").Value, "0.0")
            End If
            If fncNullDataL(Rs2.Fields("幅個数").Value, "0") = 0 Then
                max = 22 - 1
            Else
                max = fncNullDataL(Rs2.Fields("幅個数").Value, "0")
            End If

            ReDim DataBuff(2, max)
            DataBuff(2, 0) = 0

            ' Same shift as for length, using DefPoint 2.2 or 2.5 and a default of 21 bins.
            offset = (DefPoint - Rs2.Fields("幅開始点").Value) / ItemWidth

            For ii = 0 To max - 1

                If offset < 0 Then
                    DataBuff(0, ii) = 0
                ElseIf 0 <= offset And offset <= max - 1 Then
                    key = "幅" & offset + 1
                    DataBuff(0, ii) = Rs2.Fields(key).Value
                ElseIf max - 1 < offset Then
                    DataBuff(0, ii) = 0
                End If

                DataBuff(1, ii) = DefPoint + (ii * ItemWidth)

                offset = offset + 1
            Next ii

            ' ヒストグラム描画
            DrawBarChart(e, 522, 415, DataBuff)

            '----- 厚み分布 -------
            If cmdsw1 = 0 Then
                DefPoint = 1.4
            ElseIf cmdsw1 = 1 Then
                DefPoint = 1.5
            Else
                DefPoint = 1.5
            End If
            If (fncNullDataD(Rs2.Fields("厚み幅").Value, "0.0") = 0) Then
                ItemWidth = 0.1
            Else
                ItemWidth = fncNullDataD(Rs2.Fields("厚み幅").Value, "0.0")
            End If
            If fncNullDataL(Rs2.Fields("厚み個数").Value, "0") = 0 Then
                max = 14 - 1
            Else
                max = fncNullDataL(Rs2.Fields("厚み個数").Value, "0")
            End If

            ReDim DataBuff(2, max)
            DataBuff(2, 0) = 0

            ' Same shift again for thickness, using DefPoint 1.4 or 1.5 and a default of 13 bins.
            offset = (DefPoint - Rs2.Fields("厚み開始点").Value) / ItemWidth

            For ii = 0 To max - 1

                If offset < 0 Then
                    DataBuff(0, ii) = 0
                ElseIf 0 <= offset And offset <= max - 1 Then
                    key = "厚み" & offset + 1
                    DataBuff(0, ii) = Rs2.Fields(key).Value
                ElseIf max - 1 < offset Then
                    DataBuff(0, ii) = 0
                End If

                DataBuff(1, ii) = DefPoint + (ii * ItemWidth)

                offset = offset + 1
            Next ii

            ' ヒストグラム描画
            DrawBarChart(e, 247, 530, DataBuff)

            '----- 白度分布 -------
            If cmdsw1 = 0 Then
                DefPoint = 20
            ElseIf cmdsw1 = 1 Then
                DefPoint = 10
            Else
                DefPoint = 10
            End If
            If (fncNullDataD(Rs2.Fields("白度幅").Value, "0.0") = 0) Then
                ' Whiteness uses a default bin width of 1 rather than 0.1, axis origins of 20 or
                ' 10, and a default of 54 bins.
                ItemWidth = 1
            Else
                ItemWidth = fncNullDataD(Rs2.Fields("白度幅").Value, "0.0")
            End If
            If fncNullDataL(Rs2.Fields("白度個数").Value, "0") = 0 Then
                max = 55 - 1
            Else
                max = fncNullDataL(Rs2.Fields("白度個数").Value, "0")
            End If

            ReDim DataBuff(2, max)
            ' This is the only chart given 1 in cell (2,0); DrawBarChart receives it with the
            ' data.
            DataBuff(2, 0) = 1

            offset = (DefPoint - Rs2.Fields("白度開始点").Value) / ItemWidth

            For ii = 0 To max - 1
                If offset < 0 Then
                    DataBuff(0, ii) = 0
                ElseIf 0 <= offset And offset <= max - 1 Then
                    key = "白度" & offset + 1
                    DataBuff(0, ii) = Rs2.Fields(key).Value
                ElseIf max - 1 < offset Then
                    DataBuff(0, ii) = 0
                End If

                DataBuff(1, ii) = DefPoint + (ii * ItemWidth)

                offset = offset + 1
            Next ii

            ' ヒストグラム描画
            DrawBarChart(e, 522, 530, DataBuff)

            f1 = New Pen(Color.Black) ' 黒色のボールペンを作成
            f1.Width = 0.2 ' pen の幅を設定

            ' The eight 15 by 3.5 boxes hold the mean and deviation values. The right-aligned
            ' numbers drawn later end at x 145, 177, 240.5 and 273, just inside box edges at 146,
            ' 178, 242 and 274.
            g.DrawRectangle(f1, 131, 114.8F, 15, 3.5F)
            g.DrawRectangle(f1, 163, 114.8F, 15, 3.5F)
            g.DrawRectangle(f1, 131, 155.8F, 15, 3.5F)
            g.DrawRectangle(f1, 163, 155.8F, 15, 3.5F)
            g.DrawRectangle(f1, 227, 114.8F, 15, 3.5F)
            g.DrawRectangle(f1, 259, 114.8F, 15, 3.5F)
            g.DrawRectangle(f1, 227, 155.8F, 15, 3.5F)
            g.DrawRectangle(f1, 259, 155.8F, 15, 3.5F)
            f1.Dispose()


            fontSet = New Font("MS ゴシック", 10, FontStyle.Regular, GraphicsUnit.Point)

            Align.Alignment = StringAlignment.Near
            'フォント設定

            ss = ""

            ' Select Case True picks the first checked option. If neither is checked the titles
            ' start with a blank prefix.
            Select Case True
                Case Option4_0.Checked :
                    If cmdsw1 = 0 Then
                        ss = "完全粒"
                    Else
                        ss = "整粒"
                    End If
                Case Option4_1.Checked : ss = "全粒"
            End Select

            '印字
            g.DrawString(ss & " 長さ分布", fontSet, Brushes.Black, 85, 114.5, Align)
            g.DrawString(ss & " 幅分布", fontSet, Brushes.Black, 182, 114.5, Align)
            g.DrawString(ss & " 厚み分布", fontSet, Brushes.Black, 85, 155, Align)
            g.DrawString(ss & " 白度分布", fontSet, Brushes.Black, 182, 155, Align)

            fontSet.Dispose()
            fontSet = New Font("MS ゴシック", 8, FontStyle.Regular, GraphicsUnit.Point)

            g.DrawString("平均値", fontSet, Brushes.Black, 120, 115, Align)
            g.DrawString("標準偏差", fontSet, Brushes.Black, 149.5, 115, Align)
            g.DrawString("平均値", fontSet, Brushes.Black, 120, 156, Align)
            g.DrawString("標準偏差", fontSet, Brushes.Black, 149.5, 156, Align)
            g.DrawString("平均値", fontSet, Brushes.Black, 216, 115, Align)
            g.DrawString("標準偏差", fontSet, Brushes.Black, 245, 115, Align)
            g.DrawString("平均値", fontSet, Brushes.Black, 216, 156, Align)
            g.DrawString("標準偏差", fontSet, Brushes.Black, 245, 156, Align)

            ' From here Align stays Far, so each x coordinate below is the right edge of its
            ' number. Align is left that way when the method ends.
            Align.Alignment = StringAlignment.Far

            ' "#0.00" prints two decimals, so 5.126 prints as 5.13. Whiteness mean below uses
            ' "#0.0".
            g.DrawString(Format(fncNullDataD(Rs2.Fields("長さ平均値").Value, "0.0"), "#0.00"), fontSet, Brushes.Black, 145, 114.8, Align)
            g.DrawString(Format(fncNullDataD(Rs2.Fields("長さ標準偏差").Value, "0.0"), "#0.00"), fontSet, Brushes.Black, 177, 114.8, Align)
            g.DrawString(Format(fncNullDataD(Rs2.Fields("厚み平均値").Value, "0.0"), "#0.00"), fontSet, Brushes.Black, 145, 156, Align)
            g.DrawString(Format(fncNullDataD(Rs2.Fields("厚み標準偏差").Value, "0.0"), "#0.00"), fontSet, Brushes.Black, 177, 156, Align)
            g.DrawString(Format(fncNullDataD(Rs2.Fields("幅平均値").Value, "0.0"), "#0.00"), fontSet, Brushes.Black, 240.5, 114.8, Align)
            g.DrawString(Format(fncNullDataD(Rs2.Fields("幅標準偏差").Value, "0.0"), "#0.00"), fontSet, Brushes.Black, 273, 114.8, Align)
            g.DrawString(Format(fncNullDataD(Rs2.Fields("白度平均値").Value, "0.0"), "#0.0"), fontSet, Brushes.Black, 240.5, 156, Align)
            g.DrawString(Format(fncNullDataD(Rs2.Fields("白度標準偏差").Value, "0.0"), "#0.00"), fontSet, Brushes.Black, 273, 156, Align)
            fontSet.Dispose()

        End If

        ' Drawn in every mode, including mode 3 where the histograms are skipped. Its right edge
        ' at 82 + 194.5 = 276.5 is the x used for the page text in Hidari.
        g.DrawRectangle(PenStyle, 82, 114, 194.5F, 82)


        '------ チャート印字 ------

        g = Nothing

    End Sub

    '/-------- 先頭部分印字 --------/
    '----------------------------------------------------
    'Function Hidari :【発行】
    'Parameter : e – PrintPageEventArgs
    'Retuen : なし
    '------------------------------------------------------
    Public Sub Hidari(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        Dim g As System.Drawing.Graphics

        ' Align is reset here because InsatuGraph leaves it far-aligned.
        Align.Alignment = StringAlignment.Near
        Align.LineAlignment = StringAlignment.Near

        If fontSet IsNot Nothing Then fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 20, FontStyle.Bold, GraphicsUnit.Point)

        Dim strNumber As String

        ' cmdsw1 picks the prefix of the Rs3 field names, so mode 0 reads "TDW_Main.サンプルNo". Any
        ' other mode exits before anything is drawn.
        Select Case (cmdsw1)
            Case 0 : strNumber = "TDW"
            Case 1 : strNumber = "TDB"
            Case 2 : strNumber = "TDJ"
            Case 3 : strNumber = "TDO"
            Case Else : Exit Sub
        End Select


        '------ チャート印字 ------
        g = e.Graphics

        ' The pen is disposed and recreated on each call, so printing many pages does not pile up
        ' pens, and InsatuGraph reuses it at width 0.1.
        If PenStyle IsNot Nothing Then PenStyle.Dispose()
        PenStyle = New Pen(Color.Black) ' 黒色のボールペンを作成
        PenStyle.Width = 0.1 ' pen の幅を設定

        Align.Alignment = StringAlignment.Near
        Align.LineAlignment = StringAlignment.Near

        'フォント設定
        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 20, FontStyle.Bold, GraphicsUnit.Point)

        '模様区切り
        g.DrawString(b1, fontSet, Brushes.Black, 13, 12, Align)

        '外枠
        g.DrawRectangle(PenStyle, 13, 20, 67, 176)

        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)

        'サンプルNo
        g.DrawString("サンプルNo", fontSet, Brushes.Black, 14, 22, Align)
        ' Labels sit at x 14 and values at x 46. Each optional row has a fixed y, so a row that is
        ' turned off leaves a gap instead of moving later rows up.
        g.DrawString(fncNullString(Me.Rs3.Fields(strNumber & "_Main.サンプルNo").Value, ""), fontSet, Brushes.Black, 46, 22, Align)

        'ソフトNo
        g.DrawString("ソフトNo", fontSet, Brushes.Black, 14, 27, Align)
        g.DrawString(fncNullString(Me.Rs3.Fields(strNumber & "_Main.ソフトNo").Value, ""), fontSet, Brushes.Black, 46, 27, Align)

        '受付番号
        If (blnhukeno And cmdsw1 <> 3) Then

            g.DrawString("受付番号", fontSet, Brushes.Black, 14, 32, Align)
            g.DrawString("穀粒判別器", fontSet, Brushes.Black, 17, 37, Align)
            g.DrawString(fncNullString(Me.Rs3.Fields("受付番号").Value, ""), fontSet, Brushes.Black, 46, 37, Align)

        End If

        If blnhukeno_S Then
            g.DrawString("測定No", fontSet, Brushes.Black, 14, 42, Align)
            g.DrawString("食味計", fontSet, Brushes.Black, 17, 47, Align)
            g.DrawString(fncNullString(Me.Rs3.Fields("食味測定受付番号").Value, ""), fontSet, Brushes.Black, 46, 47, Align)
        End If

        If blnhukecd Then

            g.DrawString("受付ｺｰﾄﾞ", fontSet, Brushes.Black, 14, 52, Align)
            If fncNullString(Me.Rs3.Fields("受付コード").Value, "") <> "" Then
                ' The code is shown only when its text is not empty, and it is zero-padded to 12
                ' digits: 123 prints as 000000000123.
                g.DrawString(Format(fncNullDataL(Me.Rs3.Fields("受付コード").Value, "0"), "000000000000"), fontSet, Brushes.Black, 46, 52, Align)
            End If

        End If

        ' The shared "測定日付" heading appears if either date source is enabled, and each source then
        ' gets its own sub-row below.
        If blnhsokudate Or blnhsokudate_S Then

            g.DrawString("測定日付", fontSet, Brushes.Black, 14, 57, Align)

        End If

        ' As with the reception number, the grain-sorter date row is left out in mode 3.
        If (blnhsokudate And cmdsw1 <> 3) Then

            g.DrawString("穀粒判別器", fontSet, Brushes.Black, 17, 62, Align)
            g.DrawString(fncNullDateS(Me.Rs3.Fields("測定日付").Value, "yyyy/MM/dd", ""), fontSet, Brushes.Black, 46, 62, Align)

        End If

        If blnhsokudate_S Then

            g.DrawString("食味計", fontSet, Brushes.Black, 17, 67, Align)
            g.DrawString(fncNullDateS(Me.Rs3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), fontSet, Brushes.Black, 46, 67, Align)

        End If

        If blnhukedate Then

            g.DrawString("受付日付", fontSet, Brushes.Black, 14, 72, Align)
            g.DrawString(fncNullDateS(Me.Rs3.Fields("受付日付").Value, "yyyy/MM/dd", ""), fontSet, Brushes.Black, 46, 72, Align)

        End If

        If blnhnensan Then

            g.DrawString("年　産", fontSet, Brushes.Black, 14, 77, Align)
            g.DrawString(fncNullString(Me.Rs3.Fields("年産").Value, ""), fontSet, Brushes.Black, 46, 77, Align)

        End If

        'lot追加 11/09/02
        If blnhlotNo Then

            g.DrawString("ロットNo", fontSet, Brushes.Black, 14, 82, Align)
            g.DrawString(fncNullString(Me.Rs3.Fields("ロットNo").Value, ""), fontSet, Brushes.Black, 46, 82, Align)

        End If


        If blnhhini Then

            g.DrawString("品　位", fontSet, Brushes.Black, 14, 87, Align)
            g.DrawString(HiniCode1, fontSet, Brushes.Black, 46, 87, Align)

        End If

        If blnhhinsyu Then

            g.DrawString("品種名", fontSet, Brushes.Black, 14, 92, Align)
            ' A 35-wide rectangle makes a long variety name wrap within the column instead of
            ' running past it.
            g.DrawString(HinsyuCode1, fontSet, Brushes.Black, New RectangleF(46, 92, 35, 10), Align)

        End If

        '自由項目追加 「日付」　2016/12/01
        If blnhFreeDate Then
            g.DrawString(strJFreeDateN, fontSet, Brushes.Black, 14, 102, Align)
            g.DrawString(fncNullDateS(Me.Rs3.Fields("自由日付").Value, "yyyy/MM/dd", ""), fontSet, Brushes.Black, 46, 102, Align)

        End If

        If blnhSyousuu1 Then
            g.DrawString(strJSyousuu1N, fontSet, Brushes.Black, 14, 107, Align)
            ' "###0.00" always gives two decimals, so 3.5 prints as 3.50.
            g.DrawString(Format(fncNullDataD(Me.Rs3.Fields("自由項目小数点１").Value, "0.0"), "###0.00"), fontSet, Brushes.Black, 46, 107, Align)
        End If

        If blnhSyousuu2 Then
            g.DrawString(strJSyousuu2N, fontSet, Brushes.Black, 14, 112, Align)
            g.DrawString(Format(fncNullDataD(Me.Rs3.Fields("自由項目小数点２").Value, "0.0"), "###0.00"), fontSet, Brushes.Black, 46, 112, Align)
        End If


        If blnhkoumoku1 Then
            ' Each free item's label is on its own row, with the item's value indented to x 25 on
            ' the next row, 10 units per item.
            g.DrawString(c1, fontSet, Brushes.Black, 14, 117, Align)
            g.DrawString(JiyuKomoku1, fontSet, Brushes.Black, 25, 122, Align)
        End If


        If blnhkoumoku2 Then
            g.DrawString(c2, fontSet, Brushes.Black, 14, 127, Align)
            g.DrawString(JiyuKomoku2, fontSet, Brushes.Black, 25, 132, Align)
        End If


        If blnhkoumoku3 Then
            g.DrawString(c3, fontSet, Brushes.Black, 14, 137, Align)
            g.DrawString(JiyuKomoku3, fontSet, Brushes.Black, 25, 142, Align)
        End If


        If blnhkoumoku4 Then
            g.DrawString(c4, fontSet, Brushes.Black, 14, 147, Align)
            ' Only the fourth item's value is wrapped in a 50-wide rectangle.
            g.DrawString(JiyuKomoku4, fontSet, Brushes.Black, New RectangleF(25, 152, 50, 10), Align)
        End If

        '模型枠（メモ用）

        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 11, FontStyle.Bold, GraphicsUnit.Point)

        'メモ
        If blnhmemo Then
            g.DrawString("メ　モ :", fontSet, Brushes.Black, 17, 170, Align)
            ' The memo text rectangle starts 1 unit below the box top and is 1 unit shorter, so
            ' wrapped text stays inside the 58 by 17 box.
            g.DrawRectangle(PenStyle, 17.5F, 175, 58, 17)
            g.DrawString(fncNullString(Me.Rs3.Fields("メモ").Value, ""), fontSet, Brushes.Black, New RectangleF(17.5, 176, 58, 16), Align)
        End If

        '-------- ページNo --------
        Align.Alignment = StringAlignment.Far
        Align.LineAlignment = StringAlignment.Near

        ' Far alignment at x 276.5 right-aligns this text with the right edge of the chart frame
        ' drawn by InsatuGraph.
        g.DrawString(b2, fontSet, Brushes.Black, 276.5, 197, Align)

        '------ チャート印字 ------
        g = Nothing

    End Sub
End Class
