' Draws a scrollable inspection table onto a supplied Graphics surface and handles the Paint event
' of one of the form's frames. Draw_醸造小分類 draws 21 fixed row labels in a left column, a grid of
' three cells per row, and the values from txtJSbunrui placed into those cells in row order. Every
' position comes from two reference rectangles, so label rows, boxes and values share a 25-pixel
' row pitch. An optional 22nd row appears only when entry 64 of txtJSbunrui reads as a nonzero
' number, and the label, box and value for that row all test the same condition. The Paint handler
' passes the frame's Graphics to a drawing routine and then to three helpers, in a fixed order.
Partial Class frmS001
    Inherits System.Windows.Forms.Form

    '*** 追加 ***


    Public Sub Draw_醸造小分類(ByRef g As Graphics, ByRef vPos As Single)
        ' Shifting the origin up by vPos scrolls the whole table: with vPos 100, the label drawn
        ' at y 102 appears at y 2. The translation stays on g after this method returns, because
        ' it is never reset here.
        g.TranslateTransform(0, -vPos)

        ' The size is in pixels, so the font scales with the pixel-based layout constants below.
        ' The font is disposed at the end of the method.
        Dim f1 As Font = New Font("MS UI Gothic", 14, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim DrawPosX As Integer
        Dim DrawPosY As Integer
        Dim myFormat As StringFormat
        Dim myFormat1 As StringFormat
        Dim myFormat2 As StringFormat

        ' Every rectangle below is offset from this origin. Changing these two values moves the
        ' labels, boxes and values together.
        DrawPosX = 0
        DrawPosY = 0

        'テキストの配置を指定する --- (MS.2117)
        myFormat = New StringFormat()
        myFormat.Alignment = StringAlignment.Center
        ' 行の中央揃え
        myFormat.LineAlignment = StringAlignment.Center

        myFormat1 = New StringFormat()
        ' Numeric values use this right-aligned format so their digits line up at the right edge
        ' of each cell.
        myFormat1.Alignment = StringAlignment.Far
        ' 右揃え
        myFormat1.LineAlignment = StringAlignment.Center

        myFormat2 = New StringFormat()
        ' Row labels use this left-aligned format.
        myFormat2.Alignment = StringAlignment.Near
        ' 左揃え
        myFormat2.LineAlignment = StringAlignment.Center

        ' rectFrame sets both the size of a value cell and the 25-pixel row pitch. rectFrame1's
        ' 88-pixel width is the label column, so the grid starts at X 88.
        Dim rectFrame As RectangleF = New RectangleF(0, 0, 73, 25)
        Dim rectFrame1 As RectangleF = New RectangleF(0, 0, 88, 24)

        Dim rect3 As RectangleF
        rect3 = New RectangleF

        ' RectangleF is a structure, so rect3 is an independent copy. Moving it leaves rectFrame1
        ' unchanged. The 2-pixel inset keeps the text off the grid lines.
        rect3 = rectFrame1
        rect3.X += DrawPosX + 2
        rect3.Y += DrawPosY + 2

        g.DrawString("心白整粒", f1, Brushes.Black, rect3, myFormat2)
        ' Each step uses rectFrame.Height (25), not rectFrame1.Height (24). This keeps every label
        ' on the same pitch as the grid rows drawn later.
        rect3.Y += rectFrame.Height
        g.DrawString("無心白整粒", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        ' This is row 2, the row that gets no boxes in the grid loop below. Its label marks it
        ' with a star.
        g.DrawString("★  心白率", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("青未熟粒", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("心白他未", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("無心白他未", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("砕　粒", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("胴割粒", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("発芽粒", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("芽くされ粒", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("茶　米", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("斑点粒", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("虫害粒", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("病害粒", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("奇形粒", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("その他被害粒", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("青死米", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("白死米", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("全面着色粒", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("部分着色粒", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        g.DrawString("赤　米", f1, Brushes.Black, rect3, myFormat2)
        rect3.Y += rectFrame.Height
        ' Val converts the text in entry 64 to a number, and any nonzero result counts as true.
        ' Text that reads as zero therefore hides this label, its box and its value.
        If Val(txtJSbunrui(64)) Then
            g.DrawString("千粒重", f1, Brushes.Black, rect3, myFormat2)
        End If


        '検定区別４

        Dim rect As New Rectangle(DrawPosX + rectFrame1.Width, DrawPosY, rectFrame.Width, rectFrame.Height)
        Dim i As Integer

        ' There are 21 iterations, one per fixed label. Each row gets three cells, at X 88, 161
        ' and 234, each 73 pixels wide.
        For i = 0 To 20

            ' Row 2 is skipped, so no boxes are drawn around its three values.
            If i <> 2 Then
                g.DrawRectangle(Pens.Black, rect)
                ' 完成した矩形を描画する
                rect.X += rectFrame.Width

                g.DrawRectangle(Pens.Black, rect)
                ' 完成した矩形を描画する
                rect.X += rectFrame.Width
                ' This is the third cell of the row. Subtracting two widths afterwards returns
                ' rect.X to 88 for the next row.
                g.DrawRectangle(Pens.Black, rect)
                ' 完成した矩形を描画する

                rect.X -= rectFrame.Width * 2
            End If

            ' Y advances on every pass, including the skipped row, so each later row stays level
            ' with its label.
            rect.Y += rectFrame.Height

        Next
        ' After the loop, rect sits at X 88 and Y 525, which is row 21. Only one cell is drawn
        ' there, in the first column.
        If Val(txtJSbunrui(64)) Then
            g.DrawRectangle(Pens.Black, rect)
        End If

        ' The three column rectangles use the same 2-pixel downward inset as the labels, so values
        ' share the labels' baseline.
        Dim rect1 As New Rectangle(DrawPosX + rectFrame1.Width, DrawPosY + 2, rectFrame.Width, rectFrame.Height)
        ' 描画する矩形の指定
        Dim rect2 As New Rectangle(DrawPosX + rectFrame1.Width + rectFrame.Width * 1, DrawPosY + 2, rectFrame.Width, rectFrame.Height)
        ' 描画する矩形の指定
        Dim rect3_A As New Rectangle(DrawPosX + rectFrame1.Width + rectFrame.Width * 2, DrawPosY + 2, rectFrame.Width, rectFrame.Height)
        ' 描画する矩形の指定

        g.DrawString(txtJSbunrui(0), f1, Brushes.Black, rect1, myFormat1)
        ' Each column rectangle moves down only after it has been used. Entry n therefore lands in
        ' column n Mod 3 and row n \ 3. For example, entry 7 goes to column 2 (X 161) of row 2 (Y
        ' 2 + 50 = 52). Row 2 values are drawn even though that row has no boxes.
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(1), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(2), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(3), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(4), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(5), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(6), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(7), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(8), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(9), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(10), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(11), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(12), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(13), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(14), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(15), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(16), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(17), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(18), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(19), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(20), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(21), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(22), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(23), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(24), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(25), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(26), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(27), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(28), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(29), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(30), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(31), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(32), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(33), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(34), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(35), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(36), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(37), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(38), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(39), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(40), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(41), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(42), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(43), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(44), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(45), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(46), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(47), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(48), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(49), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(50), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(51), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(52), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(53), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(54), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(55), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(56), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(57), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(58), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(59), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(60), f1, Brushes.Black, rect1, myFormat1)
        rect1.Y += rectFrame.Height
        g.DrawString(txtJSbunrui(61), f1, Brushes.Black, rect2, myFormat1)
        rect2.Y += rectFrame.Height
        ' Entry 62 falls in the third column of row 20. Afterwards rect1.Y is 2 + 21 × 25 = 527,
        ' which is the extra row used next.
        g.DrawString(txtJSbunrui(62), f1, Brushes.Black, rect3_A, myFormat1)
        rect3_A.Y += rectFrame.Height

        ' This uses the same condition as the extra label and box. Entry 64 goes in the first
        ' column of row 21, right-aligned like the other values.
        If Val(txtJSbunrui(64)) Then
            g.DrawString(txtJSbunrui(64), f1, Brushes.Black, rect1, myFormat1)
        End If

        ' The font and the three formats were created by this method, so it releases them here.
        ' The brushes and pens come from the shared Brushes and Pens collections and are not
        ' disposed.
        f1.Dispose()
        myFormat.Dispose()
        myFormat1.Dispose()
        myFormat2.Dispose()

    End Sub

    ''' <summary>
    ''' Paint runs whenever the frame needs repainting. Each time, the frame's whole content is
    ''' redrawn from the current data, using the Graphics that the event supplies.
    ''' </summary>
    Private Sub Frame_精米中分類_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame_精米中分類.Paint
        ' This is called first, before the date and judgement helpers below. Anything those
        ' helpers draw is therefore painted over it.
        Draw_精米中分類(e.Graphics())

        穀粒判別器_日付_Paint(e.Graphics, 200, 16)
        食味計_日付_Paint(e.Graphics, 470, 16)
        食味判定値_Paint(False, e.Graphics, 20)
    End Sub

End Class
