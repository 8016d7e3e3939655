' Prints one page of a rice classification list. The outer routine draws the ruled grid, the
' footer text, the page number and the two-level column headings, then passes the same page event
' to a row routine chosen by which of three option buttons is checked. The weight-ratio row
' routine reads the current record of Rs3, fills one grid row per record and moves the recordset
' forward after each row. Rs3, Count2, SqlLoop and lngKeycnt are form-level state shared across
' rows and pages, so Rs3 must already sit on the page's first record when a page is printed.
Option Strict Off
Option Explicit On

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the frame and headings, then fills the rows through one of three row routines; all
    ''' coordinates are in the page unit of the event's Graphics object.
    ''' </summary>
    Private Sub 一覧_精米大分類(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        ''-------------------------------------------------------
        ''グラフィックスオブジェクトの変数を宣言。
        Dim gr As System.Drawing.Graphics
        '罫線定義
        Dim myPen As System.Drawing.Pen
        'フォントスタイル定義
        Dim myFont As New System.Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim sf As New Drawing.StringFormat
        Dim strType As String
        Dim i As Integer


        'グラフィックスオブジェクトの取得
        strType = ""
        gr = e.Graphics

        ''罫線
        myPen = New Pen(Color.Black)
        myPen.Width = 0.2

        '罫線、大項目
        gr.DrawRectangle(myPen, 5, 25, 272, 175)
        ' The line at y=30 closes the top heading band. The line at y=35 starts at x=70, so it
        ' only divides the two grouped headings (x 70–145 and 145–220) from their sub-columns.
        gr.DrawLine(myPen, 5, 30, 277, 30)
        gr.DrawLine(myPen, 70, 35, 277, 35)
        ' With i from 0 to 15 this draws 16 lines at y=50, 60, … 200, giving 15 data rows of
        ' height 10. The last line lies on the frame's bottom edge.
        For i = 0 To 15
            gr.DrawLine(myPen, 5, 50 + i * 10, 277, 50 + i * 10)
        Next i
        ' Lines starting at y=30 cross both heading bands and bound the main columns. Lines
        ' starting at y=35 split only the sub-columns under the two grouped headings.
        gr.DrawLine(myPen, 20, 30, 20, 200)
        gr.DrawLine(myPen, 35, 30, 35, 200)
        gr.DrawLine(myPen, 50, 30, 50, 200)
        gr.DrawLine(myPen, 70, 30, 70, 200)
        gr.DrawLine(myPen, 80, 35, 80, 200)
        gr.DrawLine(myPen, 97, 35, 97, 200)
        gr.DrawLine(myPen, 113, 35, 113, 200)
        gr.DrawLine(myPen, 129, 35, 129, 200)
        gr.DrawLine(myPen, 145, 30, 145, 200)
        gr.DrawLine(myPen, 155, 35, 155, 200)
        gr.DrawLine(myPen, 172, 35, 172, 200)
        gr.DrawLine(myPen, 184, 35, 184, 200)
        gr.DrawLine(myPen, 196, 35, 196, 200)
        gr.DrawLine(myPen, 208, 35, 208, 200)
        gr.DrawLine(myPen, 220, 30, 220, 200)

        'フッタに品種を印字する
        myFont = New System.Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        ' Far alignment anchored at x=277 right-aligns both the footer value b4 and the page
        ' number to the frame's right edge.
        sf.Alignment = StringAlignment.Far
        sf.LineAlignment = StringAlignment.Near
        gr.DrawString(b4, myFont, Brushes.Black, 277, 202, sf)
        'ページ番号
        myFont = New System.Drawing.Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)
        ' Prints current page over total (intPageCount/PrPage) just above the frame's top edge.
        gr.DrawString(intPageCount & "/" & PrPage & "ページ", myFont, Brushes.Black, 277, 20, sf)
        ' From here on, every heading is centered inside its cell rectangle.
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        ' When none of the three options is checked, strType stays empty and the group heading
        ' shows no type.
        If Option3_0.Checked = True Then
            '重量比の時
            strType = Option3_0.Text
        ElseIf Option3_1.Checked = True Then
            '粒数比の時
            strType = Option3_1.Text
        ElseIf Option3_2.Checked = True Then
            '粒数の時
            strType = Option3_2.Text
        End If

        myFont = New System.Drawing.Font("ＭＳ ゴシック", 8, FontStyle.Bold, GraphicsUnit.Point)
        gr.DrawString("サンプルNo", myFont, Brushes.Black, New Rectangle(5, 30, 14, 20), sf)
        ' Mid splits the label into its first two characters and the rest on a second line so it
        ' fits the narrow cell, e.g. 受付 over コード.
        gr.DrawString(Mid("受付コード", 1, 2) & vbCrLf & Mid("受付コード", 3), myFont, Brushes.Black, New Rectangle(21, 30, 14, 20), sf)
        gr.DrawString("ロットNo", myFont, Brushes.Black, New Rectangle(36, 30, 14, 20), sf)
        gr.DrawString("品種名", myFont, Brushes.Black, New Rectangle(50, 30, 20, 20), sf)
        gr.DrawString("穀粒判別器(大分類-" & strType & ")", myFont, Brushes.Black, New Rectangle(70, 30, 75, 5), sf)
        gr.DrawString("食味計", myFont, Brushes.Black, New Rectangle(145, 30, 75, 5), sf)
        gr.DrawString("備　　　考", myFont, Brushes.Black, New Rectangle(220, 30, 57, 5), sf)

        gr.DrawString(Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3), myFont, Brushes.Black, New Rectangle(70, 35, 10, 15), sf)
        gr.DrawString("測定日付", myFont, Brushes.Black, New Rectangle(80, 35, 17, 15), sf)
        gr.DrawString("完全粒", myFont, Brushes.Black, New Rectangle(97, 35, 16, 15), sf)
        gr.DrawString("砕粒", myFont, Brushes.Black, New Rectangle(113, 35, 16, 15), sf)
        gr.DrawString("その他", myFont, Brushes.Black, New Rectangle(129, 35, 16, 15), sf)
        gr.DrawString(Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3), myFont, Brushes.Black, New Rectangle(145, 35, 10, 15), sf)
        gr.DrawString("測定日付", myFont, Brushes.Black, New Rectangle(155, 35, 17, 15), sf)
        gr.DrawString("食味値", myFont, Brushes.Black, New Rectangle(172, 35, 12, 15), sf)
        gr.DrawString(Mid("アミロース", 1, 2) & vbCrLf & Mid("アミロース", 3), myFont, Brushes.Black, New Rectangle(184, 35, 12, 15), sf)
        gr.DrawString("タンパク質", myFont, Brushes.Black, New Rectangle(196, 35, 12, 15), sf)
        gr.DrawString("水分", myFont, Brushes.Black, New Rectangle(208, 35, 12, 15), sf)
        ' The Else branch covers Option3_2, and it also runs when none of the options is checked.
        If Option3_0.Checked = True Then
            '重量比の時
            '２行目から計算データをプリント
            Call 一覧_精米大分類_重量比(e)
        ElseIf Option3_1.Checked = True Then
            '粒数比の時
            '２行目から計算データをプリント
            Call 一覧_精米大分類_粒数比(e)
        Else
            '粒数の時
            '２行目から計算データをプリント
            Call 一覧_精米大分類_粒数(e)
        End If




        gr = Nothing

    End Sub

    ''' <summary>
    ''' Prints up to intGyousuu rows of weight-ratio data, one record per row, starting at the
    ''' current record of Rs3.
    ''' </summary>
    Private Sub 一覧_精米大分類_重量比(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        ''-------------------------------------------------------
        ''グラフィックスオブジェクトの変数を宣言。
        Dim gr As System.Drawing.Graphics
        'フォントスタイル定義
        Dim myFont As New System.Drawing.Font("ＭＳ ゴシック", 7, FontStyle.Bold, GraphicsUnit.Point)

        Dim Syain As Long
        Dim intY As Integer
        Dim intH As Integer
        Dim j As Long
        Dim sf As New Drawing.StringFormat


        ''-------------------------------------------------------
        '２行目から計算データをプリント
        If Count2 > intGyousuu Then Count2 = intGyousuu
        ' Count2 has just been capped at intGyousuu, and a Count2 of zero prints nothing. Row
        ' Syain spans y=50+10*Syain to 10 units lower, so row 0 fills the grid cell at 50–60 and
        ' row 14 the cell at 190–200.
        For Syain = 0 To Count2 - 1
            'グラフィックスオブジェクトの取得
            gr = e.Graphics
            '行位置
            intY = 50 + (10 * Syain)
            intH = 10

            ''-------------------------------------------------------
            '登録サンプル連番号
            sf.Alignment = StringAlignment.Far
            sf.LineAlignment = StringAlignment.Center
            gr.DrawString(Format(Rs3.Fields("TDW_Main.サンプルNo").Value, "#########0"), myFont, Brushes.Black, New Rectangle(5, intY, 14, intH), sf)

            sf.Alignment = StringAlignment.Near
            sf.LineAlignment = StringAlignment.Center
            '受付コードの場合
            If modFnc.fncNullString(Rs3.Fields("受付コード").Value, "") <> "" Then
                ' Drawn only for a non-empty value. It is converted with CLng and zero-padded to
                ' twelve digits, e.g. 123 prints as 000000000123.
                gr.DrawString(Format(CLng(Rs3.Fields("受付コード").Value), "000000000000"), myFont, Brushes.Black, New Rectangle(22, intY, 12, intH), sf)
            End If

            'ロットの場合
            If Not IsDBNull(Rs3.Fields("ロットNo").Value) Then
                ' DBNull lot numbers leave the cell blank; other values get the same twelve-digit
                ' padding.
                gr.DrawString(Format(CLng(Rs3.Fields("ロットNo").Value), "000000000000"), myFont, Brushes.Black, New Rectangle(37, intY, 12, intH), sf)
            End If

            For j = 0 To HinsyuCnt - 1
                ' Linear search of the HinsyuCo code table. The name at the same index in Hinsyu
                ' is drawn for the first match and the search stops. A null code or no match
                ' leaves the cell blank.
                If Not IsDBNull(Rs3.Fields("品種コード").Value) AndAlso HinsyuCo(j) = Rs3.Fields("品種コード").Value Then
                    gr.DrawString(Hinsyu(j), myFont, Brushes.Black, New Rectangle(51, intY, 19, intH), sf)
                    Exit For
                End If
            Next j

            sf.Alignment = StringAlignment.Far
            sf.LineAlignment = StringAlignment.Center
            '受付番号
            If fncNullDataL(Rs3.Fields("受付番号").Value, -1) <> -1 Then
                ' -1 is the fallback handed to fncNullDataL, so the number is printed only when
                ' the helper returns anything else.
                gr.DrawString(Format(Rs3.Fields("受付番号").Value, "######0"), myFont, Brushes.Black, New Rectangle(70, intY, 9, intH), sf)
            End If

            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            '測定日付
            gr.DrawString(fncNullDateS((Rs3.Fields("測定日付").Value), "yyyy/MM/dd", ""), myFont, Brushes.Black, New Rectangle(80, intY, 17, intH), sf)

            '大完全粒重比
            sf.Alignment = StringAlignment.Far
            sf.LineAlignment = StringAlignment.Center
            ' Ratios print with one decimal, e.g. 87.46 becomes 87.5. "0.0" is the fallback passed
            ' to fncNullDataD for the field.
            gr.DrawString(Format(fncNullDataD((Rs3.Fields("大完全粒重比").Value), "0.0"), "###0.0"), myFont, Brushes.Black, New Rectangle(97, intY, 15, intH), sf)
            '大砕粒重比
            gr.DrawString(Format(fncNullDataD((Rs3.Fields("大砕粒重比").Value), "0.0"), "##0.0"), myFont, Brushes.Black, New Rectangle(113, intY, 15, intH), sf)
            '大その他重比
            gr.DrawString(Format(fncNullDataD((Rs3.Fields("大その他重比").Value), "0.0"), "##0.0"), myFont, Brushes.Black, New Rectangle(129, intY, 15, intH), sf)

            '食味No
            If fncNullDataL(Rs3.Fields("食味測定受付番号").Value, -1) <> -1 Then
                ' Uses the same -1 check as the reception number, so a missing taste-measurement
                ' number leaves its cell empty.
                gr.DrawString(Format(fncNullDataL((Rs3.Fields("食味測定受付番号").Value), "0"), "######0"), myFont, Brushes.Black, New Rectangle(145, intY, 9, intH), sf)
            End If

            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            '測定日付
            gr.DrawString(fncNullDateS((Rs3.Fields("食味値測定日").Value), "yyyy/MM/dd", ""), myFont, Brushes.Black, New Rectangle(155, intY, 17, intH), sf)

            ' Taste value prints as a whole number. The protein cell puts the DWA区分 text on a
            ' second line under its value.
            sf.Alignment = StringAlignment.Far
            sf.LineAlignment = StringAlignment.Center
            '食味値
            gr.DrawString(Format(fncNullDataL((Rs3.Fields("食味値").Value), "0"), "##0"), myFont, Brushes.Black, New Rectangle(172, intY, 11, intH), sf)
            'アミロース
            gr.DrawString(Format(fncNullDataD((Rs3.Fields("アミロース").Value), "0.0"), "##0.0"), myFont, Brushes.Black, New Rectangle(184, intY, 11, intH), sf)
            'タンパク質
            gr.DrawString(Format(fncNullDataD((Rs3.Fields("タンパク質").Value), "0.0"), "##0.0") & vbCrLf & fncNullString((Rs3.Fields("DWA区分").Value), ""), myFont, Brushes.Black, New Rectangle(196, intY, 11, intH), sf)

            '水分
            gr.DrawString(Format(fncNullDataD((Rs3.Fields("水分").Value), "0.0"), "##0.0"), myFont, Brushes.Black, New Rectangle(208, intY, 11, intH), sf)
            ' The memo is left-aligned in a 55-wide cell that ends just inside the frame's right
            ' edge at x=277.
            sf.Alignment = StringAlignment.Near
            sf.LineAlignment = StringAlignment.Center
            'メモ
            gr.DrawString(Format(fncNullString((Rs3.Fields("メモ").Value), ""), ""), myFont, Brushes.Black, New Rectangle(220, intY, 55, intH), sf)

            gr = Nothing

            ' レコード数分
            SqlLoop = SqlLoop + 1
            ' SqlLoop counts records consumed. NextRecord is called only while SqlLoop is within
            ' lngKeycnt, so the following row, or the first row of the next page, reads the next
            ' record.
            If SqlLoop <= lngKeycnt Then
                Call NextRecord(True)
            End If
        Next Syain

    End Sub

End Class
