' Paints the grain-classification tables on frmS001. One routine clears its frame and draws a
' 3-by-3 grid of weight ratio, count ratio and count values taken from txtBDbunrui. The other
' draws a taller grid from txtJDbunrui, whose second band splits into three 19-pixel sub-rows.
' Both read their text arrays only at paint time, so the arrays must hold display strings before a
' frame is repainted. In both layouts an optional cell beside the totals cell appears only when a
' set entry parses to a nonzero number.
Option Strict Off
Option Explicit On

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

#Region "玄米大分類フレーム描画"
    ''' <summary>
    ''' Draws in a fixed pixel layout: three 82-pixel columns starting at x 72 and three 37-pixel
    ''' rows starting at y 110, with row labels to the left and column headers above at y 90.
    ''' </summary>
    Public Sub Draw_玄米大分類(ByRef g As Graphics)
        Dim Font20 As Font, Font22 As Font, Font30 As Font
        Dim sf As StringFormat, sf2 As StringFormat, sf3 As StringFormat
        Dim rc As Rectangle, rc2 As Rectangle, rc3 As Rectangle
        Dim i As Integer
        With g

            ' Clears the whole frame first so values from an earlier paint do not show through;
            ' the size comes from Frame_玄米大分類, so the Graphics passed in should cover that
            ' control.
            .FillRectangle(Brushes.White, 0, 0, Frame_玄米大分類.Width, Frame_玄米大分類.Height)

            Font20 = New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)
            ' sf centres each header horizontally and pins it to the bottom of its 18-pixel strip.
            sf = New StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Far

            ' sf2 puts numbers in the bottom-right corner of each cell, clipped to the cell
            ' because NoClip is not set.
            sf2 = New StringFormat()
            sf2.Alignment = StringAlignment.Far
            sf2.LineAlignment = StringAlignment.Far

            ' sf3 left-aligns labels and centres them vertically; NoClip lets text wider than its
            ' box still show.
            sf3 = New StringFormat(StringFormatFlags.NoClip)
            sf3.Alignment = StringAlignment.Near
            sf3.LineAlignment = StringAlignment.Center

            .DrawString("重量比", Font20, Brushes.Black, New Rectangle(73, 90, 80, 18), sf)
            .DrawString("粒数比", Font20, Brushes.Black, New Rectangle(155, 90, 80, 18), sf)
            .DrawString("粒　数", Font20, Brushes.Black, New Rectangle(239, 90, 80, 18), sf)

            Font22 = New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)
            .DrawString("整　粒", Font22, Brushes.Black, New Rectangle(8, 112, 60, 32), sf3)
            .DrawString("胴割粒", Font22, Brushes.Black, New Rectangle(8, 152, 60, 24), sf3)
            .DrawString("その他", Font22, Brushes.Black, New Rectangle(8, 192, 60, 24), sf3)

            .DrawString("全粒数", Font20, Brushes.Black, New Rectangle(168, 286, 59, 16), sf3)
            ' Val returns 0 for blank or non-numeric text, so "" or "0" hides the 千粒重 label while
            ' "23.5" shows it; the same test guards the cell border and the value below, so all
            ' three appear or vanish together.
            If Val(txtBDbunrui(9)) <> 0 Then
                .DrawString("千粒重", Font20, Brushes.Black, New Rectangle(8, 286, 59, 16), sf3)
            End If

            '外枠
            rc = New Rectangle(72, 110, 82, 37)
            ' Each pass outlines one row of three cells at x 72, 154 and 236, then resets X and
            ' moves down 37, giving rows at y 110, 147 and 184; neighbouring cells share an edge.
            For i = 0 To 2
                .DrawRectangle(Pens.Black, rc)
                rc.X = rc.X + 82
                .DrawRectangle(Pens.Black, rc)
                rc.X = rc.X + 82
                .DrawRectangle(Pens.Black, rc)
                rc.X = 72
                rc.Y = rc.Y + 37
            Next


            '合計は点線表示なし
            .DrawRectangle(Pens.Black, New Rectangle(236, 274, 82, 37))

            If Val(txtBDbunrui(9)) <> 0 Then
                .DrawRectangle(Pens.Black, New Rectangle(72, 274, 82, 37))
            End If

            '上部分仕切り線
            .DrawLine(Pens.Black, New Point(8, 250), New Point(330, 250))


            ' 28-pixel bold for values, which leaves room for one line in a 37-pixel cell.
            Font30 = New Font("MS UI Gothic", 28, FontStyle.Bold, GraphicsUnit.Pixel)
            ' One rectangle per column, each moved down 37 after its own value, so entries go row
            ' by row: 0, 1, 2 on the first row, 3, 4, 5 on the second and 6, 7, 8 on the third.
            rc = New Rectangle(72, 110, 82, 37)
            rc2 = New Rectangle(154, 110, 82, 37)
            rc3 = New Rectangle(236, 110, 82, 37)

            '文字描画
            .DrawString(txtBDbunrui(0), Font30, Brushes.Black, rc, sf2)
            rc.Y = rc.Y + 37
            .DrawString(txtBDbunrui(1), Font30, Brushes.Black, rc2, sf2)
            rc2.Y = rc2.Y + 37
            .DrawString(txtBDbunrui(2), Font30, Brushes.Black, rc3, sf2)
            rc3.Y = rc3.Y + 37
            .DrawString(txtBDbunrui(3), Font30, Brushes.Black, rc, sf2)
            rc.Y = rc.Y + 37
            .DrawString(txtBDbunrui(4), Font30, Brushes.Black, rc2, sf2)
            rc2.Y = rc2.Y + 37
            .DrawString(txtBDbunrui(5), Font30, Brushes.Black, rc3, sf2)
            rc3.Y = rc3.Y + 37
            .DrawString(txtBDbunrui(6), Font30, Brushes.Black, rc, sf2)
            rc.Y = rc.Y + 37
            .DrawString(txtBDbunrui(7), Font30, Brushes.Black, rc2, sf2)
            rc2.Y = rc2.Y + 37
            .DrawString(txtBDbunrui(8), Font30, Brushes.Black, rc3, sf2)
            rc3.Y = rc3.Y + 37
            ' Entry 10 fills the totals cell outlined above; entry 9 goes in the left cell only
            ' under the same nonzero test.
            .DrawString(txtBDbunrui(10), Font30, Brushes.Black, New Rectangle(236, 274, 82, 37), sf2)

            If Val(txtBDbunrui(9)) <> 0 Then
                .DrawString(txtBDbunrui(9), Font30, Brushes.Black, New Rectangle(72, 274, 82, 37), sf2)
            End If
        End With
        ' Fonts and StringFormats created here are released after drawing; the shared Pens and
        ' Brushes objects belong to the system and are left alone.
        Font20.Dispose()
        Font22.Dispose()
        Font30.Dispose()
        sf.Dispose()
        sf2.Dispose()
        sf3.Dispose()
 
    End Sub

    ''' <summary>
    ''' Draws the grid first, so the three helpers called next at (200,16), (470,16) and 20 paint
    ''' over the white fill instead of being erased by it.
    ''' </summary>
    Private Sub Frame_醸造大分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_醸造大分類.Paint
        Call Draw_醸造大分類(e.Graphics)
        Call 穀粒判別器_日付_Paint(e.Graphics, 200, 16)
        Call 食味計_日付_Paint(e.Graphics, 470, 16)
        Call 食味判定値_Paint(True, e.Graphics, 20)
    End Sub
#End Region

#Region "醸造大分類フレーム描画"
    ''' <summary>
    ''' Uses the same columns as the other grid but holds eleven rows of values: a 37-pixel row,
    ''' three 19-pixel sub-rows in smaller type for 心白, 無心白 and 心白率, then two 37-pixel rows and a
    ''' totals row at y 296.
    ''' </summary>
    Public Sub Draw_醸造大分類(ByRef g As Graphics)
        Dim Font20 As Font, Font30 As Font
        Dim Font40 As Font, Font60 As Font
        Dim sf As StringFormat, sf2 As StringFormat, sf3 As StringFormat
        Dim myPen As Pen
        Dim rc As Rectangle, rc2 As Rectangle, rc3 As Rectangle
        With g

            .FillRectangle(Brushes.White, 0, 0, Frame_醸造大分類.Width, Frame_醸造大分類.Height)

            Font20 = New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)
            sf = New StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Far

            ' Unlike the other grid, values here are centred vertically and are not clipped.
            sf2 = New StringFormat(StringFormatFlags.NoClip)
            sf2.Alignment = StringAlignment.Far
            sf2.LineAlignment = StringAlignment.Center

            sf3 = New StringFormat(StringFormatFlags.NoClip)
            sf3.Alignment = StringAlignment.Near
            sf3.LineAlignment = StringAlignment.Center

            .DrawString("重量比", Font20, Brushes.Black, New Rectangle(73, 90, 80, 18), sf)
            .DrawString("粒数比", Font20, Brushes.Black, New Rectangle(155, 90, 80, 18), sf)
            .DrawString("粒　数", Font20, Brushes.Black, New Rectangle(239, 90, 80, 18), sf)


            ' 12-pixel bold for the sub-row labels, while Font20 stays at 16 pixels for the main
            ' labels.
            Font30 = New Font("MS UI Gothic", 12, FontStyle.Bold, GraphicsUnit.Pixel)
            .DrawString("整　粒", Font20, Brushes.Black, New Rectangle(8, 110, 60, 37), sf3)

            .DrawString("心白", Font30, Brushes.Black, New Rectangle(28, 147, 60, 19), sf3)
            .DrawString("無心白", Font30, Brushes.Black, New Rectangle(28, 166, 60, 19), sf3)
            .DrawString("★心白率", Font30, Brushes.Black, New Rectangle(16, 184, 60, 19), sf3)

            .DrawString("胴割粒", Font20, Brushes.Black, New Rectangle(8, 202, 60, 37), sf3)
            .DrawString("その他", Font20, Brushes.Black, New Rectangle(8, 239, 60, 37), sf3)

            ' Bracket grouping the 心白 and 無心白 labels: a vertical stroke at x 14 from y 155 to 175,
            ' with ticks out to x 24.
            .DrawLine(Pens.Black, 14, 155, 14, 175)
            .DrawLine(Pens.Black, 14, 155, 24, 155)
            .DrawLine(Pens.Black, 14, 175, 24, 175)

            .DrawString("全粒数", Font20, Brushes.Black, New Rectangle(154, 296, 82, 37), sf2)
            ' With Option Strict Off, the Double from Val converts to Boolean, so any nonzero
            ' value counts as true; blank or "0" hides the 千粒重 label, its border and its value.
            If Val(txtJDbunrui(18)) Then
                .DrawString("千粒重", Font20, Brushes.Black, New Rectangle(8, 296, 60, 37), sf3)
            End If

            '外枠
            rc = New Rectangle(72, 110, 82, 74)
            ' The first band is one 74-pixel-tall box per column (y 110 to 184), covering the 整粒
            ' row and the sub-rows; a dashed line drawn later splits it at y 147.
            .DrawRectangle(Pens.Black, rc)
            rc.X = rc.X + 82
            .DrawRectangle(Pens.Black, rc)
            rc.X = rc.X + 82
            .DrawRectangle(Pens.Black, rc)

            rc.X = 72
            ' 110 + 92 = 202, so the 胴割粒 row spans y 202 to 239 and the その他 row spans 239 to 276.
            rc.Y = rc.Y + 92
            rc.Height = 37
            .DrawRectangle(Pens.Black, rc)
            rc.X = rc.X + 82
            .DrawRectangle(Pens.Black, rc)
            rc.X = rc.X + 82
            .DrawRectangle(Pens.Black, rc)

            rc.X = 72
            rc.Y = rc.Y + 37
            .DrawRectangle(Pens.Black, rc)
            rc.X = rc.X + 82
            .DrawRectangle(Pens.Black, rc)
            rc.X = rc.X + 82
            .DrawRectangle(Pens.Black, rc)

            rc.X = 72
            ' 239 + 57 = 296 puts rc on the totals row; it is reused for the optional 千粒重 box at x
            ' 72 and, after adding 164, for the totals box at x 236.
            rc.Y = rc.Y + 57


            ' Dashed pen separating the 整粒 row from the sub-rows; it is created here, so it is
            ' disposed at the end.
            myPen = New Pen(Color.Black, 1)
            myPen.DashStyle = Drawing2D.DashStyle.Dash
            .DrawLine(myPen, New Point(72, 147), New Point(318, 147))

            '上部分仕切り線
            .DrawLine(Pens.Black, New Point(8, 286), New Point(330, 286))

            '千粒重ありなしで外枠
            If Val(txtJDbunrui(18)) Then
                .DrawRectangle(Pens.Black, rc)
            End If

            rc.X = rc.X + 164
            .DrawRectangle(Pens.Black, rc)

            Font40 = New Font("MS UI Gothic", 28, FontStyle.Bold, GraphicsUnit.Pixel)
            Font60 = New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)
            rc = New Rectangle(72, 110, 82, 37)
            rc2 = New Rectangle(154, 110, 82, 37)
            rc3 = New Rectangle(236, 110, 82, 37)

            '前半3段
            .DrawString(txtJDbunrui(0), Font40, Brushes.Black, rc, sf2)
            rc.Y = rc.Y + 37
            .DrawString(txtJDbunrui(1), Font40, Brushes.Black, rc2, sf2)
            rc2.Y = rc2.Y + 37
            .DrawString(txtJDbunrui(2), Font40, Brushes.Black, rc3, sf2)
            rc3.Y = rc3.Y + 37
            ' After the first row the heights drop to 19, so entries 3 to 11 fill sub-rows at y
            ' 147, 166 and 185, row by row across the three columns.
            rc.Height = 19
            rc2.Height = 19
            rc3.Height = 19
            .DrawString(txtJDbunrui(3), Font60, Brushes.Black, rc, sf2)
            rc.Y = rc.Y + 19
            .DrawString(txtJDbunrui(4), Font60, Brushes.Black, rc2, sf2)
            rc2.Y = rc2.Y + 19
            .DrawString(txtJDbunrui(5), Font60, Brushes.Black, rc3, sf2)
            rc3.Y = rc3.Y + 19
            .DrawString(txtJDbunrui(6), Font60, Brushes.Black, rc, sf2)
            rc.Y = rc.Y + 19
            .DrawString(txtJDbunrui(7), Font60, Brushes.Black, rc2, sf2)
            rc2.Y = rc2.Y + 19
            .DrawString(txtJDbunrui(8), Font60, Brushes.Black, rc3, sf2)
            rc3.Y = rc3.Y + 19
            .DrawString(txtJDbunrui(9), Font60, Brushes.Black, rc, sf2)
            rc.Y = rc.Y + 19
            .DrawString(txtJDbunrui(10), Font60, Brushes.Black, rc2, sf2)
            rc2.Y = rc2.Y + 19
            .DrawString(txtJDbunrui(11), Font60, Brushes.Black, rc3, sf2)
            rc3.Y = rc3.Y + 19

            '後半3段
            rc.Height = 37
            ' Each rectangle now stands at y 204, so entries 12 to 14 land at y 204 and entries 15
            ' to 17 at y 241.
            rc2.Height = 37
            rc3.Height = 37
            .DrawString(txtJDbunrui(12), Font40, Brushes.Black, rc, sf2)
            rc.Y = rc.Y + 37
            .DrawString(txtJDbunrui(13), Font40, Brushes.Black, rc2, sf2)
            rc2.Y = rc2.Y + 37
            .DrawString(txtJDbunrui(14), Font40, Brushes.Black, rc3, sf2)
            rc3.Y = rc3.Y + 37
            .DrawString(txtJDbunrui(15), Font40, Brushes.Black, rc, sf2)
            rc.Y = rc.Y + 37
            .DrawString(txtJDbunrui(16), Font40, Brushes.Black, rc2, sf2)
            rc2.Y = rc2.Y + 37
            .DrawString(txtJDbunrui(17), Font40, Brushes.Black, rc3, sf2)
            rc3.Y = rc3.Y + 37

            '合計
            .DrawString(txtJDbunrui(19), Font40, Brushes.Black, New Rectangle(236, 296, 82, 37), sf2)
            ' Entry 19 always fills the totals cell; entry 18 is drawn only when its border was
            ' drawn.
            If Val(txtJDbunrui(18)) Then
                .DrawString(txtJDbunrui(18), Font40, Brushes.Black, New Rectangle(72, 296, 82, 37), sf2)
            End If

        End With
        ' Releases the dashed pen, the fonts and the StringFormats made in this routine.
        myPen.Dispose()
        Font20.Dispose()
        Font30.Dispose()
        Font40.Dispose()
        Font60.Dispose()
        sf.Dispose()
        sf2.Dispose()
        sf3.Dispose()
    End Sub

    ''' <summary>
    ''' Repaints the その他 frame with only two of the helpers, at (470,16) and 20; no grid is drawn
    ''' and no background fill is done here.
    ''' </summary>
    Private Sub Frame_その他_Paint(sender As Object, e As PaintEventArgs) Handles Frame_その他.Paint
        Call 食味計_日付_Paint(e.Graphics, 470, 16)
        Call 食味判定値_Paint(True, e.Graphics, 20)
    End Sub
#End Region


End Class
