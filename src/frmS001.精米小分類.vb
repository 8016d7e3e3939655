' Draws a scrollable grading table onto a supplied Graphics. The table has a left column of item
' labels, then a grid of 13 rows by three right-aligned value cells filled from the txtWSbunrui
' entries. A fourteenth label, box and value appear only when entry 33 reads as a non-zero number.
' The frame and panel Paint handlers pass their event Graphics to drawing routines. The panel
' handler also passes its vertical scroll position, so the drawn content follows the scrollbar.
Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out every row from the origin using the fixed cell sizes below. Row i sits at y = 25 *
    ''' i before the scroll shift. vPos is the scroll offset in pixels.
    ''' </summary>
    Public Sub Draw_精米小分類(ByRef g As Graphics, ByRef vPos As Single)

        ' Shifts everything drawn afterwards up by vPos. With a scroll value of 50, the first row
        ' is drawn at y = -50 and clipped, so the visible area starts 50 pixels into the table.
        g.TranslateTransform(0, -vPos)

        ' The size is in pixels rather than points, so text height does not change with the device
        ' DPI.
        Dim FontTitle As New Font("MS UI Gothic", 14, FontStyle.Bold, GraphicsUnit.Pixel)


        '原点
        Dim x As Integer = 0
        Dim y As Integer = 0

        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center

        ' Right-aligns the grid values within their cells.
        Dim sf2 As New StringFormat()
        sf2.Alignment = StringAlignment.Far
        sf2.LineAlignment = StringAlignment.Center

        ' Left-aligns the labels within the label column.
        Dim sf3 As New StringFormat()
        sf3.Alignment = StringAlignment.Near
        sf3.LineAlignment = StringAlignment.Center

        ' msize is one value cell (73 by 25). bsize is the label column (88 wide), which also sets
        ' where the grid starts horizontally.
        Dim msize As New RectangleF(0, 0, 73, 25)
        Dim bsize As New RectangleF(0, 0, 88, 24)

        Dim mRectF As New RectangleF

        ' Labels start 2 pixels in from the origin; the value rectangles below use the same
        ' 2-pixel vertical offset, so each label lines up with its row.
        mRectF = bsize
        mRectF.X += (x + 2)
        mRectF.Y += (y + 2)
        g.DrawString("完全粒", FontTitle, Brushes.Black, mRectF, sf3)
        ' The step is the 25-pixel cell height, not the 24-pixel label height, so labels stay on
        ' the grid rows.
        mRectF.Y += msize.Height
        g.DrawString("胴割粒", FontTitle, Brushes.Black, mRectF, sf3)
        mRectF.Y += msize.Height
        g.DrawString("全粉状質粒", FontTitle, Brushes.Black, mRectF, sf3)
        mRectF.Y += msize.Height
        g.DrawString("半粉状質粒", FontTitle, Brushes.Black, mRectF, sf3)
        mRectF.Y += msize.Height
        g.DrawString("背腹白粒", FontTitle, Brushes.Black, mRectF, sf3)
        mRectF.Y += msize.Height
        g.DrawString("損傷粒", FontTitle, Brushes.Black, mRectF, sf3)
        mRectF.Y += msize.Height
        g.DrawString("その他被害粒", FontTitle, Brushes.Black, mRectF, sf3)
        mRectF.Y += msize.Height
        g.DrawString("カメムシ", FontTitle, Brushes.Black, mRectF, sf3)
        mRectF.Y += msize.Height
        g.DrawString("イネシン", FontTitle, Brushes.Black, mRectF, sf3)
        mRectF.Y += msize.Height
        g.DrawString("全面着色粒", FontTitle, Brushes.Black, mRectF, sf3)
        mRectF.Y += msize.Height
        g.DrawString("砕　粒", FontTitle, Brushes.Black, mRectF, sf3)
        mRectF.Y += msize.Height
        g.DrawString("異　種", FontTitle, Brushes.Black, mRectF, sf3)
        mRectF.Y += msize.Height
        g.DrawString("異　物", FontTitle, Brushes.Black, mRectF, sf3)
        mRectF.Y += msize.Height
        ' Val returns 0 for text that does not begin with a number, so such text in entry 33 hides
        ' the fourteenth row entirely; the same test guards its box and value below.
        If (Val(txtWSbunrui(33)) <> 0) Then
            g.DrawString("千粒重", FontTitle, Brushes.Black, mRectF, sf3)
        End If

        '単位線
        Dim mRect As New Rectangle(x + bsize.Width, y, msize.Width, msize.Height)
        ' Draws three boxes per row at x = 88, 161 and 234, then steps back 146 and down 25. After
        ' 13 passes the box sits at x = 88, y = 325, ready for the optional row.
        For i As Integer = 0 To 12
            g.DrawRectangle(Pens.Black, mRect)
            mRect.X += msize.Width
            g.DrawRectangle(Pens.Black, mRect)
            mRect.X += msize.Width
            g.DrawRectangle(Pens.Black, mRect)
            mRect.X -= (msize.Width * 2)
            mRect.Y += msize.Height
        Next
        If (Val(txtWSbunrui(33)) <> 0) Then
            ' Only the first column gets a box in the optional row.
            g.DrawRectangle(Pens.Black, mRect)
        End If

        ' Each value column keeps its own rectangle, which moves down only after it is used.
        ' Successive entries therefore fill a row left to right before moving to the next row.
        Dim mRect1 As New Rectangle(x + bsize.Width, y + 2, msize.Width, msize.Height)
        Dim mRect2 As New Rectangle(x + bsize.Width + msize.Width * 1, y + 2, msize.Width, msize.Height)
        Dim mRect3 As New Rectangle(x + bsize.Width + msize.Width * 2, y + 2, msize.Width, msize.Height)

        '各部は右詰表示
        g.DrawString(txtWSbunrui(0), FontTitle, Brushes.Black, mRect1, sf2)
        mRect1.Y += msize.Height
        ' Entries 0 to 23 fill rows 0 to 7 in groups of three (row 1 holds entries 3, 4 and 5, for
        ' example).
        g.DrawString(txtWSbunrui(1), FontTitle, Brushes.Black, mRect2, sf2)
        mRect2.Y += msize.Height
        g.DrawString(txtWSbunrui(2), FontTitle, Brushes.Black, mRect3, sf2)
        mRect3.Y += msize.Height
        g.DrawString(txtWSbunrui(3), FontTitle, Brushes.Black, mRect1, sf2)
        mRect1.Y += msize.Height
        g.DrawString(txtWSbunrui(4), FontTitle, Brushes.Black, mRect2, sf2)
        mRect2.Y += msize.Height
        g.DrawString(txtWSbunrui(5), FontTitle, Brushes.Black, mRect3, sf2)
        mRect3.Y += msize.Height
        g.DrawString(txtWSbunrui(6), FontTitle, Brushes.Black, mRect1, sf2)
        mRect1.Y += msize.Height
        g.DrawString(txtWSbunrui(7), FontTitle, Brushes.Black, mRect2, sf2)
        mRect2.Y += msize.Height
        g.DrawString(txtWSbunrui(8), FontTitle, Brushes.Black, mRect3, sf2)
        mRect3.Y += msize.Height
        g.DrawString(txtWSbunrui(9), FontTitle, Brushes.Black, mRect1, sf2)
        mRect1.Y += msize.Height
        g.DrawString(txtWSbunrui(10), FontTitle, Brushes.Black, mRect2, sf2)
        mRect2.Y += msize.Height
        g.DrawString(txtWSbunrui(11), FontTitle, Brushes.Black, mRect3, sf2)
        mRect3.Y += msize.Height
        g.DrawString(txtWSbunrui(12), FontTitle, Brushes.Black, mRect1, sf2)
        mRect1.Y += msize.Height
        g.DrawString(txtWSbunrui(13), FontTitle, Brushes.Black, mRect2, sf2)
        mRect2.Y += msize.Height
        g.DrawString(txtWSbunrui(14), FontTitle, Brushes.Black, mRect3, sf2)
        mRect3.Y += msize.Height
        g.DrawString(txtWSbunrui(15), FontTitle, Brushes.Black, mRect1, sf2)
        mRect1.Y += msize.Height
        g.DrawString(txtWSbunrui(16), FontTitle, Brushes.Black, mRect2, sf2)
        mRect2.Y += msize.Height
        g.DrawString(txtWSbunrui(17), FontTitle, Brushes.Black, mRect3, sf2)
        mRect3.Y += msize.Height
        g.DrawString(txtWSbunrui(18), FontTitle, Brushes.Black, mRect1, sf2)
        mRect1.Y += msize.Height
        g.DrawString(txtWSbunrui(19), FontTitle, Brushes.Black, mRect2, sf2)
        mRect2.Y += msize.Height
        g.DrawString(txtWSbunrui(20), FontTitle, Brushes.Black, mRect3, sf2)
        mRect3.Y += msize.Height
        g.DrawString(txtWSbunrui(21), FontTitle, Brushes.Black, mRect1, sf2)
        mRect1.Y += msize.Height
        g.DrawString(txtWSbunrui(22), FontTitle, Brushes.Black, mRect2, sf2)
        mRect2.Y += msize.Height
        g.DrawString(txtWSbunrui(23), FontTitle, Brushes.Black, mRect3, sf2)
        mRect3.Y += msize.Height
        ' Entries 34 to 39 fill rows 8 and 9, between entry 23 and entry 24.
        g.DrawString(txtWSbunrui(34), FontTitle, Brushes.Black, mRect1, sf2)
        mRect1.Y += msize.Height
        g.DrawString(txtWSbunrui(35), FontTitle, Brushes.Black, mRect2, sf2)
        mRect2.Y += msize.Height
        g.DrawString(txtWSbunrui(36), FontTitle, Brushes.Black, mRect3, sf2)
        mRect3.Y += msize.Height
        g.DrawString(txtWSbunrui(37), FontTitle, Brushes.Black, mRect1, sf2)
        mRect1.Y += msize.Height
        g.DrawString(txtWSbunrui(38), FontTitle, Brushes.Black, mRect2, sf2)
        mRect2.Y += msize.Height
        g.DrawString(txtWSbunrui(39), FontTitle, Brushes.Black, mRect3, sf2)
        mRect3.Y += msize.Height
        ' Entries 24 to 32 fill rows 10 to 12.
        g.DrawString(txtWSbunrui(24), FontTitle, Brushes.Black, mRect1, sf2)
        mRect1.Y += msize.Height
        g.DrawString(txtWSbunrui(25), FontTitle, Brushes.Black, mRect2, sf2)
        mRect2.Y += msize.Height
        g.DrawString(txtWSbunrui(26), FontTitle, Brushes.Black, mRect3, sf2)
        mRect3.Y += msize.Height
        g.DrawString(txtWSbunrui(27), FontTitle, Brushes.Black, mRect1, sf2)
        mRect1.Y += msize.Height
        g.DrawString(txtWSbunrui(28), FontTitle, Brushes.Black, mRect2, sf2)
        mRect2.Y += msize.Height
        g.DrawString(txtWSbunrui(29), FontTitle, Brushes.Black, mRect3, sf2)
        mRect3.Y += msize.Height
        g.DrawString(txtWSbunrui(30), FontTitle, Brushes.Black, mRect1, sf2)
        mRect1.Y += msize.Height
        g.DrawString(txtWSbunrui(31), FontTitle, Brushes.Black, mRect2, sf2)
        mRect2.Y += msize.Height
        g.DrawString(txtWSbunrui(32), FontTitle, Brushes.Black, mRect3, sf2)
        mRect3.Y += msize.Height
        If (Val(txtWSbunrui(33)) <> 0) Then
            ' Entry 33 goes in the first column of row 13, the row whose box and label were drawn
            ' under the same condition.
            g.DrawString(txtWSbunrui(33), FontTitle, Brushes.Black, mRect1, sf2)
        End If

        ' Releases the formats and font created at the start of this call; they are rebuilt on
        ' every paint.
        sf.Dispose()
        sf2.Dispose()
        sf3.Dispose()
        FontTitle.Dispose()

    End Sub


    ''' <summary>
    ''' Draws two date blocks at fixed positions (x = 200 and x = 470, both at y = 16) and a
    ''' judgement block at 20, using the frame's own Graphics.
    ''' </summary>
    Private Sub Frame_玄米小分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_玄米小分類.Paint

        穀粒判別器_日付_Paint(e.Graphics, 200, 16)
        食味計_日付_Paint(e.Graphics, 470, 16)
        食味判定値_Paint(True, e.Graphics, 20)

    End Sub

    Private Sub Panel_玄米小分類_Paint(sender As Object, e As PaintEventArgs) Handles Panel_玄米小分類.Paint

        ' Passes the panel's current vertical scroll value as the offset, so the table is redrawn
        ' at the matching position whenever the panel repaints.
        Draw_玄米小分類(e.Graphics, Panel_玄米小分類.VerticalScroll.Value)

    End Sub
End Class
