' Draws fixed-layout grade tables with GDI+ onto frame controls. A milled-rice table is filled
' from txtWTbunrui and a brown-rice table from txtBTbunrui. Each Draw_ method paints a white
' background, the column headers, six row labels and a 6×3 grid of 80×32 cells. It then writes
' array indices 0–17 row by row, the total count from index 19, and index 18 only when Val of it
' is nonzero. The brown-rice and brewing Paint handlers call a Draw_ method first and then three
' helpers that draw on top of the finished table.
Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    '検査値格納

    '精米中分類表示
    Public Sub Draw_精米中分類(ByRef g As System.Drawing.Graphics)
        ' Everything goes to the passed Graphics at fixed pixel coordinates. The white fill covers
        ' the whole frame, so earlier content is erased before the table is redrawn; the layout
        ' reaches about X=330 and Y=346, so a smaller frame cuts off the bottom row.
        With g
            '背景色を白で塗りつぶし
            .FillRectangle(Brushes.White, 0, 0, Frame_精米中分類.Width, Frame_精米中分類.Height)
            ' GraphicsUnit.Pixel fixes the text height in pixels, so text size stays in step with
            ' the hard-coded rectangle sizes below.
            Dim fntTitle As New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)

            Dim Title_Y As Integer = 8
            Dim Title_X As Integer = 48
            ' Centred horizontally and bottom-aligned, so headers sit on the lower edge of their
            ' 18-pixel strip at Y=64–82, right above the grid that starts at Y=80.
            Dim format As New StringFormat '文字の配置を決定するオブジェクト
            format.Alignment = StringAlignment.Center
            format.LineAlignment = StringAlignment.Far

            ' Far alignment right-justifies numbers inside a cell, and NoClip lets a long value
            ' spill past its rectangle instead of being cut.
            Dim RightfrontSf As New StringFormat(StringFormatFlags.NoClip)
            RightfrontSf.Alignment = StringAlignment.Far
            RightfrontSf.LineAlignment = StringAlignment.Center

            Dim LeftfrontSf As New StringFormat(StringFormatFlags.NoClip)
            LeftfrontSf.Alignment = StringAlignment.Near
            LeftfrontSf.LineAlignment = StringAlignment.Center

            Dim rectangleT As New RectangleF(0, 0, 80, 33)
            Dim rectangleL As New RectangleF(0, 0, 72, 32)

            ' The three header columns at X=80, 160 and 240, each 80 wide, line up with the three
            ' grid columns drawn below.
            .DrawString("重量比", fntTitle, Brushes.Black, New Rectangle(80, 64, 80, 18), format)
            .DrawString("粒数比", fntTitle, Brushes.Black, New Rectangle(160, 64, 80, 18), format)
            .DrawString("粒　数", fntTitle, Brushes.Black, New Rectangle(240, 64, 80, 18), format)

            Dim fntList As New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)
            ' Row labels sit in a 72-wide strip at X=8, and row n starts at Y=82+32n. That matches
            ' the value rectangles, so label and values share a row.
            .DrawString("完全粒", fntList, Brushes.Black, New Rectangle(8, 82, 72, 32), LeftfrontSf)
            .DrawString("粉状質粒", fntList, Brushes.Black, New Rectangle(8, 114, 72, 32), LeftfrontSf)
            .DrawString("被害粒", fntList, Brushes.Black, New Rectangle(8, 146, 72, 32), LeftfrontSf)
            .DrawString("着色粒", fntList, Brushes.Black, New Rectangle(8, 178, 72, 32), LeftfrontSf)
            .DrawString("砕　粒", fntList, Brushes.Black, New Rectangle(8, 210, 72, 32), LeftfrontSf)
            .DrawString("異種異物", fntList, Brushes.Black, New Rectangle(8, 242, 72, 32), LeftfrontSf)
            ' 全粒数 is always drawn. Val gives 0 for empty or non-numeric text, so index 18 being
            ' blank, non-numeric or zero hides all three 千粒重 parts (label, frame and value).
            .DrawString("全粒数", fntTitle, Brushes.Black, New Rectangle(169, 324, 59, 16), LeftfrontSf)
            '0なら非表示 ※e.Graphics.Clearで空白にしても効果はあるが時間が掛る
            If Val(txtWTbunrui(18)) <> 0 Then
                '千粒重
                .DrawString("千粒重", fntTitle, Brushes.Black, New Rectangle(9, 324, 59, 16), LeftfrontSf)
            End If

            ' Each pass draws cells at X=80, 160 and 240, resets X and moves down 32. Six passes
            ' give rows at Y=80, 112, 144, 176, 208 and 240, ending at 272, above the separator
            ' line at Y=294.
            Dim r As New Rectangle(80, 80, 80, 32)
            For ci As Integer = 0 To 5
                .DrawRectangle(Pens.Black, r)
                r.X += 80
                .DrawRectangle(Pens.Black, r)
                r.X += 80
                .DrawRectangle(Pens.Black, r)
                r.X = 80
                r.Y += 32
            Next
            '全粒数の枠
            .DrawRectangle(Pens.Black, New Rectangle(236, 314, 83, 32))
            '0なら非表示 ※e.Graphics.Clearで空白にしても効果はあるが時間が掛る
            If Val(txtWTbunrui(18)) <> 0 Then
                '千粒重の枠
                .DrawRectangle(Pens.Black, New Rectangle(72, 314, 83, 32))
            End If

            '全粒数と千粒重を分ける線
            .DrawLine(Pens.Black, New Point(8, 294), New Point(8 + 322, 294))
            ' Values use an 18-pixel font, larger than the 16-pixel labels.
            Dim fntValue As New Font("MS UI Gothic", 18, FontStyle.Bold, GraphicsUnit.Pixel)

            ' Each column rectangle moves down 32 after it is used, so index i lands in row i\3
            ' and column i Mod 3. For example, index 7 gives row 2 (Y=146, 被害粒) and column 1
            ' (X=160, 粒数比).
            Dim valueRec_Y As New Rectangle(80, 82, 80, 32)
            Dim valueRec_N1 As New Rectangle(160, 82, 80, 32)
            Dim valueRec_N2 As New Rectangle(240, 82, 80, 32)

            ' Strings are drawn exactly as stored, with no numeric formatting; any rounding or
            ' units must already be in the array.
            .DrawString(txtWTbunrui(0), fntValue, Brushes.Black, valueRec_Y, RightfrontSf)
            valueRec_Y.Y += 32
            .DrawString(txtWTbunrui(1), fntValue, Brushes.Black, valueRec_N1, RightfrontSf)
            valueRec_N1.Y += 32
            .DrawString(txtWTbunrui(2), fntValue, Brushes.Black, valueRec_N2, RightfrontSf)
            valueRec_N2.Y += 32

            .DrawString(txtWTbunrui(3), fntValue, Brushes.Black, valueRec_Y, RightfrontSf)
            valueRec_Y.Y += 32
            .DrawString(txtWTbunrui(4), fntValue, Brushes.Black, valueRec_N1, RightfrontSf)
            valueRec_N1.Y += 32
            .DrawString(txtWTbunrui(5), fntValue, Brushes.Black, valueRec_N2, RightfrontSf)
            valueRec_N2.Y += 32

            .DrawString(txtWTbunrui(6), fntValue, Brushes.Black, valueRec_Y, RightfrontSf)
            valueRec_Y.Y += 32
            .DrawString(txtWTbunrui(7), fntValue, Brushes.Black, valueRec_N1, RightfrontSf)
            valueRec_N1.Y += 32
            .DrawString(txtWTbunrui(8), fntValue, Brushes.Black, valueRec_N2, RightfrontSf)
            valueRec_N2.Y += 32

            .DrawString(txtWTbunrui(9), fntValue, Brushes.Black, valueRec_Y, RightfrontSf)
            valueRec_Y.Y += 32
            .DrawString(txtWTbunrui(10), fntValue, Brushes.Black, valueRec_N1, RightfrontSf)
            valueRec_N1.Y += 32
            .DrawString(txtWTbunrui(11), fntValue, Brushes.Black, valueRec_N2, RightfrontSf)
            valueRec_N2.Y += 32

            .DrawString(txtWTbunrui(12), fntValue, Brushes.Black, valueRec_Y, RightfrontSf)
            valueRec_Y.Y += 32
            .DrawString(txtWTbunrui(13), fntValue, Brushes.Black, valueRec_N1, RightfrontSf)
            valueRec_N1.Y += 32
            .DrawString(txtWTbunrui(14), fntValue, Brushes.Black, valueRec_N2, RightfrontSf)
            valueRec_N2.Y += 32

            .DrawString(txtWTbunrui(15), fntValue, Brushes.Black, valueRec_Y, RightfrontSf)
            valueRec_Y.Y += 32
            .DrawString(txtWTbunrui(16), fntValue, Brushes.Black, valueRec_N1, RightfrontSf)
            valueRec_N1.Y += 32
            .DrawString(txtWTbunrui(17), fntValue, Brushes.Black, valueRec_N2, RightfrontSf)
            valueRec_N2.Y += 32

            '全粒数の値
            .DrawString(txtWTbunrui(19), fntValue, Brushes.Black, New Rectangle(236, 316, 83, 32), RightfrontSf)
            '0なら非表示 ※e.Graphics.Clearで空白にしても効果はあるが時間が掛る
            If Val(txtWTbunrui(18)) <> 0 Then
                '千粒重の値
                .DrawString(txtWTbunrui(18), fntValue, Brushes.Black, New Rectangle(72, 316, 83, 32), RightfrontSf)
            End If
            ' Only the fonts and formats created here are disposed. Brushes.Black and Pens.Black
            ' are shared system objects and are left alone.
            fntTitle.Dispose()
            fntList.Dispose()
            fntValue.Dispose()
            format.Dispose()
            RightfrontSf.Dispose()
            LeftfrontSf.Dispose()
        End With
    End Sub


    '玄米中分類表示
    Private Sub Frame_玄米中分類_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame_玄米中分類.Paint
        ' Draw_玄米中分類 must run first, because its white fill would wipe out anything the three
        ' helpers drew before it. The helpers receive fixed offsets that place their output in the
        ' frame.
        Draw_玄米中分類(e.Graphics)

        '******** 穀粒判別器表示 ********
        Call 穀粒判別器_日付_Paint(e.Graphics, 200, 16)
        '******** 食味計表示 ********
        Call 食味計_日付_Paint(e.Graphics, 470, 16)
        '******** 食味判定値 ********
        Call 食味判定値_Paint(True, e.Graphics, 20)
    End Sub

    '玄米中分類表示
    Public Sub Draw_玄米中分類(ByRef g As System.Drawing.Graphics)
        ' Uses the same coordinates as Draw_精米中分類. It differs only in the frame used for the
        ' background size, the row labels and the source array txtBTbunrui, so a layout change
        ' made in one method needs the same change in the other.
        With g
            '背景色を白で塗りつぶし
            .FillRectangle(Brushes.White, 0, 0, Frame_玄米中分類.Width, Frame_玄米中分類.Height)
            ' Pixel-unit font, so text size does not depend on the Graphics resolution and fits
            ' the fixed cell sizes.
            Dim fntTitle As New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)

            Dim Title_Y As Integer = 8
            Dim Title_X As Integer = 48
            ' Headers are centred and bottom-aligned in the strip at Y=64–82, just above the grid.
            Dim format As New StringFormat '文字の配置を決定するオブジェクト
            format.Alignment = StringAlignment.Center
            format.LineAlignment = StringAlignment.Far

            ' Values are right-justified in their cells, and NoClip lets long text overflow rather
            ' than be clipped.
            Dim RightfrontSf As New StringFormat(StringFormatFlags.NoClip)
            RightfrontSf.Alignment = StringAlignment.Far
            RightfrontSf.LineAlignment = StringAlignment.Center

            Dim LeftfrontSf As New StringFormat(StringFormatFlags.NoClip)
            LeftfrontSf.Alignment = StringAlignment.Near
            LeftfrontSf.LineAlignment = StringAlignment.Center

            Dim rectangleT As New RectangleF(0, 0, 80, 33)
            Dim rectangleL As New RectangleF(0, 0, 72, 32)

            .DrawString("重量比", fntTitle, Brushes.Black, New Rectangle(80, 64, 80, 18), format)
            .DrawString("粒数比", fntTitle, Brushes.Black, New Rectangle(160, 64, 80, 18), format)
            .DrawString("粒　数", fntTitle, Brushes.Black, New Rectangle(240, 64, 80, 18), format)

            Dim fntList As New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)
            ' Same 72×32 label slots as the milled-rice table, rows at Y=82+32n, so these six
            ' labels pair with array rows 0–5.
            .DrawString("整　粒", fntList, Brushes.Black, New Rectangle(8, 82, 72, 32), LeftfrontSf)
            .DrawString("未熟粒", fntList, Brushes.Black, New Rectangle(8, 114, 72, 32), LeftfrontSf)
            .DrawString("被害粒", fntList, Brushes.Black, New Rectangle(8, 146, 72, 32), LeftfrontSf)
            .DrawString("死　米", fntList, Brushes.Black, New Rectangle(8, 178, 72, 32), LeftfrontSf)
            .DrawString("着色粒", fntList, Brushes.Black, New Rectangle(8, 210, 72, 32), LeftfrontSf)
            .DrawString("胴割粒", fntList, Brushes.Black, New Rectangle(8, 242, 72, 32), LeftfrontSf)
            ' 全粒数 is unconditional. Index 18 of txtBTbunrui alone decides whether the 千粒重 label,
            ' frame and value appear; Val yields 0 for empty or non-numeric text, which hides
            ' them.
            .DrawString("全粒数", fntTitle, Brushes.Black, New Rectangle(169, 324, 59, 16), LeftfrontSf)
            '0なら非表示 ※e.Graphics.Clearで空白にしても効果はあるが時間が掛る
            If Val(txtBTbunrui(18)) <> 0 Then
                '千粒重
                .DrawString("千粒重", fntTitle, Brushes.Black, New Rectangle(9, 324, 59, 16), LeftfrontSf)
            End If

            ' Six passes of three cells give the same 6×3 grid, X=80–320 and Y=80–272.
            Dim r As New Rectangle(80, 80, 80, 32)
            For ci As Integer = 0 To 5
                .DrawRectangle(Pens.Black, r)
                r.X += 80
                .DrawRectangle(Pens.Black, r)
                r.X += 80
                .DrawRectangle(Pens.Black, r)
                r.X = 80
                r.Y += 32
            Next
            '全粒数の枠
            .DrawRectangle(Pens.Black, New Rectangle(236, 314, 83, 32))
            '0なら非表示 ※e.Graphics.Clearで空白にしても効果はあるが時間が掛る
            If Val(txtBTbunrui(18)) <> 0 Then
                '千粒重の枠
                .DrawRectangle(Pens.Black, New Rectangle(72, 314, 83, 32))
            End If

            '全粒数と千粒重を分ける線
            .DrawLine(Pens.Black, New Point(8, 294), New Point(8 + 322, 294))
            Dim fntValue As New Font("MS UI Gothic", 18, FontStyle.Bold, GraphicsUnit.Pixel)

            ' Index i goes to row i\3 and column i Mod 3 because each rectangle steps down 32
            ' after use. For example, index 16 gives row 5 (Y=242, 胴割粒) and column 1 (粒数比).
            Dim valueRec_Y As New Rectangle(80, 82, 80, 32)
            Dim valueRec_N1 As New Rectangle(160, 82, 80, 32)
            Dim valueRec_N2 As New Rectangle(240, 82, 80, 32)

            ' Array text is drawn unformatted, so whatever fills txtBTbunrui decides how numbers
            ' look.
            .DrawString(txtBTbunrui(0), fntValue, Brushes.Black, valueRec_Y, RightfrontSf)
            valueRec_Y.Y += 32
            .DrawString(txtBTbunrui(1), fntValue, Brushes.Black, valueRec_N1, RightfrontSf)
            valueRec_N1.Y += 32
            .DrawString(txtBTbunrui(2), fntValue, Brushes.Black, valueRec_N2, RightfrontSf)
            valueRec_N2.Y += 32

            .DrawString(txtBTbunrui(3), fntValue, Brushes.Black, valueRec_Y, RightfrontSf)
            valueRec_Y.Y += 32
            .DrawString(txtBTbunrui(4), fntValue, Brushes.Black, valueRec_N1, RightfrontSf)
            valueRec_N1.Y += 32
            .DrawString(txtBTbunrui(5), fntValue, Brushes.Black, valueRec_N2, RightfrontSf)
            valueRec_N2.Y += 32

            .DrawString(txtBTbunrui(6), fntValue, Brushes.Black, valueRec_Y, RightfrontSf)
            valueRec_Y.Y += 32
            .DrawString(txtBTbunrui(7), fntValue, Brushes.Black, valueRec_N1, RightfrontSf)
            valueRec_N1.Y += 32
            .DrawString(txtBTbunrui(8), fntValue, Brushes.Black, valueRec_N2, RightfrontSf)
            valueRec_N2.Y += 32

            .DrawString(txtBTbunrui(9), fntValue, Brushes.Black, valueRec_Y, RightfrontSf)
            valueRec_Y.Y += 32
            .DrawString(txtBTbunrui(10), fntValue, Brushes.Black, valueRec_N1, RightfrontSf)
            valueRec_N1.Y += 32
            .DrawString(txtBTbunrui(11), fntValue, Brushes.Black, valueRec_N2, RightfrontSf)
            valueRec_N2.Y += 32

            .DrawString(txtBTbunrui(12), fntValue, Brushes.Black, valueRec_Y, RightfrontSf)
            valueRec_Y.Y += 32
            .DrawString(txtBTbunrui(13), fntValue, Brushes.Black, valueRec_N1, RightfrontSf)
            valueRec_N1.Y += 32
            .DrawString(txtBTbunrui(14), fntValue, Brushes.Black, valueRec_N2, RightfrontSf)
            valueRec_N2.Y += 32

            .DrawString(txtBTbunrui(15), fntValue, Brushes.Black, valueRec_Y, RightfrontSf)
            valueRec_Y.Y += 32
            .DrawString(txtBTbunrui(16), fntValue, Brushes.Black, valueRec_N1, RightfrontSf)
            valueRec_N1.Y += 32
            .DrawString(txtBTbunrui(17), fntValue, Brushes.Black, valueRec_N2, RightfrontSf)
            valueRec_N2.Y += 32

            '全粒数の値
            .DrawString(txtBTbunrui(19), fntValue, Brushes.Black, New Rectangle(236, 316, 83, 32), RightfrontSf)
            '0なら非表示 ※e.Graphics.Clearで空白にしても効果はあるが時間が掛る
            If Val(txtBTbunrui(18)) <> 0 Then
                '千粒重の値
                .DrawString(txtBTbunrui(18), fntValue, Brushes.Black, New Rectangle(72, 316, 83, 32), RightfrontSf)
            End If
            ' The GDI+ objects made for this call are released here. The shared Brushes and Pens
            ' are not disposed.
            fntTitle.Dispose()
            fntList.Dispose()
            fntValue.Dispose()
            format.Dispose()
            RightfrontSf.Dispose()
            LeftfrontSf.Dispose()
        End With
    End Sub

    '醸造中分類表示
    Private Sub Frame_醸造中分類_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame_醸造中分類.Paint
        ' Same order as the brown-rice handler: the table is painted first, then the three helpers
        ' draw over it with the same offsets, so both frames place the dates and judged value in
        ' the same spots.
        Draw_醸造中分類(e.Graphics)

        '******** 穀粒判別器表示 ********
        Call 穀粒判別器_日付_Paint(e.Graphics, 200, 16)
        '******** 食味計表示 ********
        Call 食味計_日付_Paint(e.Graphics, 470, 16)
        '******** 食味判定値 ********
        Call 食味判定値_Paint(True, e.Graphics, 20)
    End Sub

End Class
