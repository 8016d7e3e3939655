' Draws a scrollable, read-only grid of grain-category results onto a supplied Graphics. The grid
' has a left column of 21 fixed Japanese category labels and three right-aligned value columns
' filled from txtBSbunrui entries 0 to 62 in row-major order. An extra 22nd row for entry 63
' appears only when that entry's numeric value is nonzero. The whole table is shifted up by the
' scroll offset, so the same layout code serves any scroll position, while two panel paint
' handlers of the form pass their Graphics on to other drawing routines of the same class.
Option Strict Off
Option Explicit On

Imports ADODB


Partial Public Class frmS001
	Inherits System.Windows.Forms.Form
	
#Region "玄米小分類描画処理"
    ''' <summary>
    ''' 玄米小分類描画処理
    ''' </summary>
    ''' <param name="g">グラフィックオブジェクト</param>
    ''' <param name="vPos">スクロールバーの位置</param>
	Public Sub Draw_玄米小分類(ByRef g As System.Drawing.Graphics, ByRef vPos As Single)
		
		' The size is given in pixels rather than points, matching the pixel-based cell sizes used
		' for the whole layout below.
		Dim drawFont As New System.Drawing.Font("MS UI Gothic", 14, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        ' Shifting the origin up by vPos keeps every coordinate below page-relative: with vPos =
        ' 50, a label placed at y = 52 appears at screen y = 2. The transform is still applied to
        ' g when the method returns, so anything the caller draws afterwards on g is offset the
        ' same way.
        g.TranslateTransform(0, -vPos)

		' sx and sy are the table's top-left origin; both are 0 here, but every rectangle below is
		' built from them, so moving the whole table only needs these two values changed.
		Dim sx As Integer
		Dim sy As Integer
		
		sx = 0
		sy = 0
		
		Dim stringFormat1 As New StringFormat
        stringFormat1.Alignment = StringAlignment.Center
        stringFormat1.LineAlignment = StringAlignment.Center

        Dim stringFormat2 As New StringFormat
        ' Right-aligned, vertically centred format used for every value cell.
        stringFormat2.Alignment = StringAlignment.Far
        stringFormat2.LineAlignment = StringAlignment.Center

		Dim stringFormat3 As New StringFormat
        ' Left-aligned, vertically centred format used for the row labels.
        stringFormat3.Alignment = StringAlignment.Near
        stringFormat3.LineAlignment = StringAlignment.Center

		' Only the size of cellSize matters: each value column is 73 pixels wide and every row,
		' labels included, steps down by its height of 25.
		Dim cellSize As New System.Drawing.RectangleF(0, 0, 73, 25)
		' title is the label column; its width of 88 is also the x at which the first value column
		' begins, and its height of 24 is one less than the row pitch.
		Dim title As New System.Drawing.RectangleF(0, 0, 88, 24)
		
		Dim cellRect As New System.Drawing.RectangleF
		' Labels start 2 pixels right and down from the origin, so each one sits just inside its
		' row; label k is at y = 2 + 25·k, for example the 21st label (k = 20) at y = 502.
		cellRect = title
		cellRect.X = cellRect.X + sx + 2
		cellRect.Y = cellRect.Y + sy + 2
		
		' The labels are drawn in a fixed order that lines up with the value rows: label k sits
		' beside txtBSbunrui entries 3k, 3k+1 and 3k+2.
		g.DrawString("整　粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		' Each further label moves down by the row pitch (25), not by the label height (24), so
		' labels stay level with the grid rows drawn later.
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("乳白粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("基部未熟粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("腹白未熟粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("青未熟粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("その他未熟粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("砕　粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("胴割粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("発芽粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("芽くされ粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("茶　米", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("斑点粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("虫害粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("病害粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("奇形粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("その他被害粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("青死米", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("白死米", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("全面着色粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("部分着色粒", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		cellRect.Y = cellRect.Y + cellSize.Height
		g.DrawString("赤　米", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
		
		' After the 21st label cellRect is at y = 527, the position of the optional 22nd row.
		cellRect.Y = cellRect.Y + cellSize.Height
		
		' Val turns text that does not start with a number into 0, so an entry 63 of "0", "0.0" or
		' non-numeric text hides this label and also the box and value drawn further down. The
		' same test appears three times and has to stay identical for the row to appear as a
		' whole.
		If CDbl(Val(txtBSbunrui(63))) = 0 Then
		Else
            g.DrawString("千粒重", drawFont, System.Drawing.Brushes.Black, cellRect, stringFormat3)
        End If

        Dim i As Integer
        ' wrc starts as the first value cell of row 0, at x = 88 (the right edge of the label
        ' column) and y = 0.
        Dim wrc As New Rectangle(CInt(sx + title.Width), sy, CInt(cellSize.Width), CInt(cellSize.Height))
        ' 0 To 20 draws exactly 21 rows of three boxes, one row per fixed label; the optional 22nd
        ' row is handled after the loop.
        For i = 0 To 20
            g.DrawRectangle(Pens.Black, wrc)
            ' Under Option Strict Off the Single width is added to the Integer X and converted
            ' back implicitly; since 73 is whole, the three boxes land exactly at x = 88, 161 and
            ' 234.
            wrc.X = wrc.X + cellSize.Width
            g.DrawRectangle(Pens.Black, wrc)
            wrc.X = wrc.X + cellSize.Width
            g.DrawRectangle(Pens.Black, wrc)
            ' Stepping back by two widths returns X to 88 for the next row; after the last pass
            ' wrc is at y = 525, the top of the 22nd row.
            wrc.X = CInt(wrc.X - cellSize.Width * 2)
            wrc.Y = wrc.Y + cellSize.Height
        Next

        If CDbl(Val(txtBSbunrui(63))) = 0 Then
        Else
            ' Only the first column gets a box in the optional row, because entry 63 is a single
            ' value drawn in that column.
            g.DrawRectangle(Pens.Black, wrc)
        End If

        '表示
        Dim rect3 As New Rectangle(CInt(sx + title.Width), sy + 2, CInt(cellSize.Width), CInt(cellSize.Height))
        ' rect3, rect4 and rect5 are the three value columns at x = 88, 161 and 234, starting 2
        ' pixels down like the labels; each one moves down a row only after it has been drawn
        ' into.
        Dim rect4 As New Rectangle(CInt(sx + title.Width + (cellSize.Width * 1)), sy + 2, CInt(cellSize.Width), CInt(cellSize.Height))
        Dim rect5 As New Rectangle(CInt(sx + title.Width + (cellSize.Width * 2)), sy + 2, CInt(cellSize.Width), CInt(cellSize.Height))
        ' Entries are taken in order and cycled across the columns: entry n goes to column n Mod 3
        ' and row n \ 3. For example, entry 7 is rect4's third use, so it lands at x = 161, y = 2
        ' + 2·25 = 52.
        g.DrawString(txtBSbunrui(0), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(1), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(2), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(3), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(4), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(5), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(6), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(7), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(8), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(9), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(10), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(11), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(12), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(13), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(14), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(15), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(16), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(17), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(18), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(19), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(20), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(21), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(22), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(23), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(24), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(25), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(26), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(27), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(28), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(29), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(30), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(31), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(32), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(33), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(34), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(35), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(36), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(37), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(38), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(39), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(40), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(41), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(42), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(43), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(44), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(45), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(46), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(47), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(48), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(49), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(50), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(51), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(52), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(53), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(54), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(55), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(56), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(57), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(58), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(59), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(60), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        rect3.Y = CInt(rect3.Y + cellSize.Height)
        g.DrawString(txtBSbunrui(61), drawFont, System.Drawing.Brushes.Black, rect4, stringFormat2)
        rect4.Y = CInt(rect4.Y + cellSize.Height)
        ' Entry 62 is the last of the 63 fixed values (21 rows × 3); after it all three rectangles
        ' have reached y = 527.
        g.DrawString(txtBSbunrui(62), drawFont, System.Drawing.Brushes.Black, rect5, stringFormat2)
        rect5.Y = CInt(rect5.Y + cellSize.Height)

        ' Entry 63 uses rect3, so it is drawn in the first column of the 22nd row, beside the 千粒重
        ' label and inside the box drawn after the grid loop.
        If CDbl(Val(txtBSbunrui(63))) = 0 Then
        Else
            g.DrawString(txtBSbunrui(63), drawFont, System.Drawing.Brushes.Black, rect3, stringFormat2)
        End If
        ' The font and formats created at the start are released here; the Graphics object belongs
        ' to the caller and is left open.
        drawFont.Dispose()
        stringFormat1.Dispose()
        stringFormat2.Dispose()
        stringFormat3.Dispose()
	End Sub
#End Region

#Region "画面描画"
    ''' <summary>
    ''' セクションパネル描画（醸造小分類）
    ''' </summary>
    Private Sub Frame_醸造小分類_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame_醸造小分類.Paint
        穀粒判別器_日付_Paint(e.Graphics, 200, 16)   '穀粒判別器 
        食味計_日付_Paint(e.Graphics, 470, 16) '食味計
        食味判定値_Paint(True, e.Graphics, 20)
    End Sub
    ''' <summary>
    ''' 醸造小分類
    ''' </summary>
    Private Sub Panel_醸造小分類_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel_醸造小分類.Paint
		' Painting is handed to Draw_醸造小分類 together with the panel's current vertical scroll
		' position, read fresh on every repaint, so the drawing receives the offset matching the
		' scroll bar at that moment.
		Draw_醸造小分類(e.Graphics, Panel_醸造小分類.VerticalScroll.Value)
    End Sub
#End Region

End Class
