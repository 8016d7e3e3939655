' Prints one page of the "other measurements" list. The first routine draws a fixed grid, a title
' below it, a page counter above it and the column headings. It then passes the same
' PrintPageEventArgs to the second routine, which fills up to intGyousuu data rows, starting from
' the current Rs3 record. Both routines place the five measurement columns by testing MasFlags_O
' bits in the order 1, 8, 2, 4, 16 and moving 12 units right for each set bit, so headings and
' values line up only while both keep that order. The row routine advances Rs3 through NextRecord
' and counts SqlLoop, so each page continues from the record where the previous one stopped.
Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    Private Sub 一覧_その他測定(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Dim printFont As New System.Drawing.Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)

        Dim x As Short
        Dim myPen As System.Drawing.Pen
        Dim MyStringFormat As New System.Drawing.StringFormat
        Dim Str2 As String = ""
        Dim Str_Syokumi, Str_Amylose, Str_Tanpaku, Str_Suibun, Str_Sibousando As String
        Dim y As Integer

        With e.Graphics

            '罫線を作成
            myPen = New System.Drawing.Pen(System.Drawing.Color.Black)

            '細罫線の幅を設定
            myPen.Width = 0.2

            '表を作成
            .DrawRectangle(myPen, 5, 25, 262, 175)

            ' The line at y 30 closes the top band across the full width. The line at 35 starts at
            ' x 70, so the 食味計 and 備考 headings get a 5-high band while the four left columns keep
            ' a single 20-high heading cell (30–50).
            .DrawLine(myPen, 5, 30, 267, 30)
            .DrawLine(myPen, 70, 35, 267, 35)

            ' Sixteen lines at y 50, 60 … 200 split the body into 15 rows of 10 units, and the
            ' last one lies on the outer rectangle's bottom edge. The row routine uses the same 50
            ' + 10 × row spacing.
            For x = 0 To 15
                .DrawLine(myPen, 5, 50 + (x * 10), 267, 50 + (x * 10))
            Next

            .DrawLine(myPen, 20, 30, 20, 200)
            .DrawLine(myPen, 35, 30, 35, 200)
            .DrawLine(myPen, 50, 30, 50, 200)
            .DrawLine(myPen, 70, 30, 70, 200)

            ' The offset 63 shifts the measurement group left. 133−63 = 70 is the group's left
            ' edge, and 80 and 97 bound the 受付番号 and 測定日付 cells. Then 97, 109, 121, 133 and 145
            ' start five 12-wide columns that end at 157, where the remarks column begins. The
            ' lines at 70 and 157 rise to 30 because they frame the whole group.
            y = 63
            .DrawLine(myPen, 133 - y, 30, 133 - y, 200)
            .DrawLine(myPen, 143 - y, 35, 143 - y, 200)
            .DrawLine(myPen, 160 - y, 35, 160 - y, 200)
            .DrawLine(myPen, 172 - y, 35, 172 - y, 200)
            .DrawLine(myPen, 184 - y, 35, 184 - y, 200)
            .DrawLine(myPen, 196 - y, 35, 196 - y, 200)
            .DrawLine(myPen, 208 - y, 35, 208 - y, 200)
            .DrawLine(myPen, 220 - y, 30, 220 - y, 200)

            'タイトル
            printFont = New System.Drawing.Font("ＭＳ ゴシック", 12, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
            MyStringFormat.Alignment = System.Drawing.StringAlignment.Far
            MyStringFormat.LineAlignment = System.Drawing.StringAlignment.Near
            ' With Far alignment and a point, the text's right edge sits at x 267, the table's
            ' right border. The title goes just under the table bottom (200) and the page counter
            ' just above its top (25).
            .DrawString(b4, printFont, System.Drawing.Brushes.Black, 267, 202, MyStringFormat)

            'ページ数
            printFont = New System.Drawing.Font("ＭＳ ゴシック", 10, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
            .DrawString(intPageCount & "/" & PrPage & "ページ", printFont, System.Drawing.Brushes.Black, 267, 20, MyStringFormat)

            '測定種類名表示
            If Option3_0.Checked = True Then
                Str2 = Option3_0.Text
            ElseIf Option3_1.Checked = True Then
                Str2 = Option3_1.Text
            ElseIf Option3_2.Checked = True Then
                Str2 = Option3_2.Text
            End If

            'ラベル
            MyStringFormat.Alignment = System.Drawing.StringAlignment.Center
            MyStringFormat.LineAlignment = System.Drawing.StringAlignment.Center

            printFont = New System.Drawing.Font("ＭＳ ゴシック", 8, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
            .DrawString("サンプルNo", printFont, System.Drawing.Brushes.Black, New Rectangle(5, 30, 14, 20), MyStringFormat)
            ' The label is split after two characters so it fits the 14-wide cell on two lines.
            .DrawString(Mid("受付コード", 1, 2) & vbCrLf & Mid("受付コード", 3) _
                        , printFont, System.Drawing.Brushes.Black, New Rectangle(21, 30, 14, 20), MyStringFormat)
            .DrawString("ロットNo", printFont, System.Drawing.Brushes.Black, New Rectangle(36, 30, 14, 20), MyStringFormat)
            .DrawString("品種名", printFont, System.Drawing.Brushes.Black, New Rectangle(50, 30, 20, 20), MyStringFormat)
            .DrawString("食味計", printFont, System.Drawing.Brushes.Black, New Rectangle(133 - y, 30, 87, 5), MyStringFormat)
            ' 220 − 63/2 = 188.5, which becomes about 188 as an integer. The 47-wide box therefore
            ' spans roughly 188–235, around the middle of the 157–267 remarks column.
            .DrawString("備　　　考", printFont, System.Drawing.Brushes.Black, New Rectangle(220 - (y / 2), 30, 47, 5), MyStringFormat)
            ' PadRight only lengthens, so short names gain trailing spaces and long ones stay
            ' whole. Mid(…, 3) below then takes everything from the third character on as the
            ' heading's second line.
            Str_Syokumi = MasName_Syokumi.PadRight(5, " ")
            Str_Amylose = MasName_Amylose.PadRight(5, " ")
            Str_Tanpaku = MasName_Tanpaku.PadRight(5, " ")
            Str_Suibun = MasName_Suibun.PadRight(5, " ")
            Str_Sibousando = MasName_Shibousando.PadRight(5, " ")
            .DrawString(Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3), printFont, System.Drawing.Brushes.Black, New Rectangle(133 - y, 35, 10, 15), MyStringFormat)
            .DrawString("測定日付", printFont, System.Drawing.Brushes.Black, New Rectangle(143 - y, 35, 17, 15), MyStringFormat)
            ' 160 − 63 = 97, the first measurement column's left edge, and each set bit takes the
            ' next 12-wide slot. For example, MasFlags_O = 6 puts タンパク質 at 97 and 水分 at 109,
            ' leaving the remaining grid columns empty.
            y = 160 - y
            If (MasFlags_O And 1) <> 0 Then
                .DrawString(Mid(Str_Syokumi, 1, 2) & vbCrLf & Mid(Str_Syokumi, 3), printFont, System.Drawing.Brushes.Black, New Rectangle(y, 35, 12, 15), MyStringFormat)
                y = y + 12
            End If
            If (MasFlags_O And 8) <> 0 Then
                .DrawString(Mid(Str_Amylose, 1, 2) & vbCrLf & Mid(Str_Amylose, 3), printFont, System.Drawing.Brushes.Black, New Rectangle(y, 35, 12, 15), MyStringFormat)
                y = y + 12
            End If
            If (MasFlags_O And 2) <> 0 Then
                .DrawString(Mid(Str_Tanpaku, 1, 2) & vbCrLf & Mid(Str_Tanpaku, 3), printFont, System.Drawing.Brushes.Black, New Rectangle(y, 35, 12, 15), MyStringFormat)
                y = y + 12
            End If
            If (MasFlags_O And 4) <> 0 Then
                .DrawString(Mid(Str_Suibun, 1, 2) & vbCrLf & Mid(Str_Suibun, 3), printFont, System.Drawing.Brushes.Black, New Rectangle(y, 35, 12, 15), MyStringFormat)
                y = y + 12
            End If

            If (MasFlags_O And 16) <> 0 Then
                .DrawString(Mid(Str_Sibousando, 1, 2) & vbCrLf & Mid(Str_Sibousando, 3), printFont, System.Drawing.Brushes.Black, New Rectangle(y, 35, 12, 15), MyStringFormat)
            End If
            一覧_その他測定_食味計(e)
        End With

    End Sub
    Private Sub 一覧_その他測定_食味計(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        '食味計測定

        Dim printFont As New System.Drawing.Font("ＭＳ ゴシック", 7, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Dim y As Long
        Dim MyStringFormat As New System.Drawing.StringFormat
        Dim Tousinn As Integer
        Dim x As Long
        Dim ypos As Integer
        Dim Xpos As Integer

        ' Count2 is clamped to the page capacity in place, so the shared value itself changes and
        ' at most intGyousuu rows are drawn.
        If Count2 > intGyousuu Then Count2 = intGyousuu
        For y = 0 To Count2 - 1
            With e.Graphics

                'データ
                ypos = 50 + (10 * y)
                ' Xpos serves as the cell height, not an x position: every data cell is 10 high,
                ' matching the grid's row spacing.
                Xpos = 10
                MyStringFormat.Alignment = System.Drawing.StringAlignment.Far
                MyStringFormat.LineAlignment = System.Drawing.StringAlignment.Center
                ' The format prints the number without leading zeros but always with at least one
                ' digit.
                .DrawString(Format(Rs3.Fields("TDO_Main.サンプルNo").Value, "#########0"), printFont, System.Drawing.Brushes.Black, New Rectangle(5, ypos, 14, Xpos), MyStringFormat)
                MyStringFormat.Alignment = System.Drawing.StringAlignment.Near
                MyStringFormat.LineAlignment = System.Drawing.StringAlignment.Center
                ' The code is drawn only when non-empty. CLng plus the 12-zero format pads it, so
                ' 1234 prints as 000000001234.
                If fncNullString(Rs3.Fields("受付コード").Value, "") <> "" Then
                    .DrawString(Format(CLng(Rs3.Fields("受付コード").Value), "000000000000"), printFont, System.Drawing.Brushes.Black, New Rectangle(22, ypos, 12, Xpos), MyStringFormat)
                End If
                ' −1 is the default given to fncNullDataL, and a result of −1 leaves the lot cell
                ' blank.
                If fncNullDataL(Rs3.Fields("ロットNo").Value, CStr(-1)) <> -1 Then
                    .DrawString(Format(CLng(Rs3.Fields("ロットNo").Value), "000000000000"), printFont, System.Drawing.Brushes.Black, New Rectangle(37, ypos, 12, Xpos), MyStringFormat)
                End If

                ' Linear search of the parallel HinsyuCo/Hinsyu arrays for the record's 品種コード. The
                ' first match prints its name and ends the loop, and no match leaves the cell
                ' empty.
                For x = 0 To HinsyuCnt - 1
                    If fncNullDataL(Rs3.Fields("品種コード").Value, CStr(-1)) <> -1 Then
                        If HinsyuCo(x) = Rs3.Fields("品種コード").Value Then
                            .DrawString(Hinsyu(x), printFont, System.Drawing.Brushes.Black, New Rectangle(51, ypos, 19, Xpos), MyStringFormat)
                            Exit For
                        End If
                    End If
                Next x

                MyStringFormat.Alignment = System.Drawing.StringAlignment.Far
                MyStringFormat.LineAlignment = System.Drawing.StringAlignment.Center
                ' Reuses the heading routine's 63 offset, so 133−63 = 70 and 143−63 = 80 hit the
                ' 受付番号 and 測定日付 columns.
                Tousinn = 63

                If fncNullDataL(Rs3.Fields("食味測定受付番号").Value, CStr(-1)) <> -1 Then
                    .DrawString(Format(fncNullDataL(Rs3.Fields("食味測定受付番号").Value, "0"), "######0"), printFont, System.Drawing.Brushes.Black, New Rectangle(133 - Tousinn, ypos, 9, Xpos), MyStringFormat)
                End If

                MyStringFormat.Alignment = System.Drawing.StringAlignment.Center
                MyStringFormat.LineAlignment = System.Drawing.StringAlignment.Center
                ' The date is centred in the 17-wide cell between x 80 and 97.
                .DrawString(fncNullDateS(Rs3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), printFont, System.Drawing.Brushes.Black, New Rectangle(143 - Tousinn, ypos, 17, Xpos), MyStringFormat)
                MyStringFormat.Alignment = System.Drawing.StringAlignment.Far
                MyStringFormat.LineAlignment = System.Drawing.StringAlignment.Center
                Tousinn = 160 - Tousinn
                ' Bits are tested in the order 1, 8, 2, 4, 16, and each set bit takes the next
                ' 12-wide column. The nth set bit therefore lands in the nth column.
                If (MasFlags_O And 1) <> 0 Then
                    ' Values get 11-wide cells inside 12-unit slots, so right-aligned numbers end
                    ' one unit before the next grid line.
                    .DrawString(Format(fncNullDataL(Rs3.Fields("食味値").Value, "0"), "##0"), printFont, System.Drawing.Brushes.Black, New Rectangle(Tousinn, ypos, 11, Xpos), MyStringFormat)
                    Tousinn = Tousinn + 12
                End If
                If (MasFlags_O And 8) <> 0 Then
                    .DrawString(Format(fncNullDataD(Rs3.Fields("アミロース").Value, "0.0"), "##0.0"), printFont, System.Drawing.Brushes.Black, New Rectangle(Tousinn, ypos, 11, Xpos), MyStringFormat)
                    Tousinn = Tousinn + 12
                End If
                If (MasFlags_O And 2) <> 0 Then
                    ' DWA区分 goes on a second line inside the same 10-high cell, under the protein
                    ' value.
                    .DrawString(Format(fncNullDataD(Rs3.Fields("タンパク質").Value, "0.0"), "##0.0") & vbCrLf & fncNullString(Rs3.Fields("DWA区分").Value, "") _
                                            , printFont, System.Drawing.Brushes.Black, New Rectangle(Tousinn, ypos, 11, Xpos), MyStringFormat)
                    Tousinn = Tousinn + 12
                End If
                If (MasFlags_O And 4) <> 0 Then
                    .DrawString(Format(fncNullDataD(Rs3.Fields("水分").Value, "0.0"), "##0.0"), printFont, System.Drawing.Brushes.Black, New Rectangle(Tousinn, ypos, 11, Xpos), MyStringFormat)
                    Tousinn = Tousinn + 12
                End If
                If (MasFlags_O And 16) <> 0 Then
                    ' Tousinn is not advanced here; the step after this block supplies the last
                    ' 12-unit move.
                    .DrawString(Format(fncNullDataD(Rs3.Fields("脂肪酸度").Value, "0.0"), "##0.0"), printFont, System.Drawing.Brushes.Black, New Rectangle(Tousinn, ypos, 11, Xpos), MyStringFormat)
                End If
                MyStringFormat.Alignment = System.Drawing.StringAlignment.Near
                MyStringFormat.LineAlignment = System.Drawing.StringAlignment.Center
                ' With all five bits set, Tousinn reaches 145 for 脂肪酸度, and this step moves it to
                ' 157, the start of the remarks column. The memo then gets a 100-wide cell.
                Tousinn = Tousinn + 12
                .DrawString(Format(fncNullString(Rs3.Fields("メモ").Value, ""), ""), printFont, System.Drawing.Brushes.Black, New Rectangle(Tousinn, ypos, 100, Xpos), MyStringFormat)

                ' The record advances only after all its fields are drawn. SqlLoop counts consumed
                ' records, and NextRecord runs while it is within lngKeycnt, leaving Rs3 on the
                ' record for the next row or the next page.
                SqlLoop = SqlLoop + 1
                If SqlLoop <= lngKeycnt Then Call NextRecord(True)
            End With
        Next y
    End Sub
End Class
