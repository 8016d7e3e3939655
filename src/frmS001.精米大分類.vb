' Paints fixed tables onto form frames with GDI+, reading the text to show from the indexed values
' in txtJTbunrui and txtWDbunrui. Each draw routine first fills its frame white, then draws header
' and row labels, grid boxes and separators, and finally the values, each right-aligned in its own
' cell. The two Paint handlers call Draw_精米大分類 or Draw_玄米大分類 first and then the three overlay
' painters, passing True only for the 玄米 frame. That order matters: the white fill covers the
' whole frame, so anything drawn before it would be erased. A value in slot 27 (txtJTbunrui) or
' slot 12 (txtWDbunrui) decides whether the 千粒重 label, box and value appear.
Option Strict Off
Option Explicit On

Imports System.Drawing
Partial Public Class frmS001
	Inherits System.Windows.Forms.Form


	'醸造中分類用表示の処理
    Sub Draw_醸造中分類(ByRef g As Graphics)

		' Clearing the whole frame first lets every repaint start from a blank surface, so text
		' from the last paint does not show through.
		g.FillRectangle(System.Drawing.Brushes.White, 0, 0, Me.Frame_醸造中分類.Width, Me.Frame_醸造中分類.Height)

		'重量比、粒数比、粒数
		Dim F12 As System.Drawing.Font
		F12 = New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)
		Dim Pos_X As Integer
		Dim Pos_Y As Integer
		Pos_X = 8
		Pos_Y = 48
		
		' Bottom-centred format, so each column heading sits on the top edge of the grid just
		' below it.
		Dim SF1 As StringFormat
		SF1 = New StringFormat()
		SF1.Alignment = StringAlignment.Center
		SF1.LineAlignment = StringAlignment.Far

        ' Right-aligned and vertically centred, used for every number so the digits in a column
        ' line up at the cell's right edge.
        Dim SF4 As StringFormat
        SF4 = New StringFormat()
        SF4.Alignment = StringAlignment.Far
        SF4.LineAlignment = StringAlignment.Center

        ' NoClip lets a row label draw past its rectangle instead of being cut off, for example
        ' "★心白率" in a 72-pixel-wide box starting at x 22.
        Dim SF As StringFormat
        SF = New StringFormat(StringFormatFlags.NoClip)
        SF.Alignment = StringAlignment.Near
        SF.LineAlignment = StringAlignment.Center


        Dim rf As RectangleF = New RectangleF(0, 0, 80, 28)
        Dim sr As RectangleF = New RectangleF(0, 0, 72, 28)

		g.DrawString("重量比", F12, Brushes.Black, New Rectangle(80, 64, 80, 18), SF1)
		g.DrawString("粒数比", F12, Brushes.Black, New Rectangle(160, 64, 80, 18), SF1)
		g.DrawString("粒　数", F12, Brushes.Black, New Rectangle(240, 64, 80, 18), SF1)

		Dim F16 As System.Drawing.Font
		F16 = New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)
		Dim F12_2 As System.Drawing.Font
		F12_2 = New Font("MS UI Gothic", 12, FontStyle.Bold, GraphicsUnit.Pixel)

		' Row labels run down the left side at x 8. The three 心白 sub-labels are indented to x 32
		' (x 22 for the last one), next to the bracket drawn below.
		g.DrawString("整　粒", F16, Brushes.Black, New Rectangle(8, 82, 72, 28), SF)
        g.DrawString("心白", F12_2, Brushes.Black, New Rectangle(32, 110, 72, 14), SF)
        g.DrawString("無心白", F12_2, Brushes.Black, New Rectangle(32, 124, 72, 14), SF)
		g.DrawString("★心白率", F12_2, Brushes.Black, New Rectangle(22, 138, 72, 14), SF)
        g.DrawString("未熟粒", F16, Brushes.Black, New Rectangle(8, 152, 72, 28), SF)
		g.DrawString("被害粒", F16, Brushes.Black, New Rectangle(8, 178, 72, 28), SF)
		g.DrawString("死　米", F16, Brushes.Black, New Rectangle(8, 208, 72, 28), SF)
        g.DrawString("着色粒", F16, Brushes.Black, New Rectangle(8, 236, 72, 28), SF)
        g.DrawString("胴割粒", F16, Brushes.Black, New Rectangle(8, 264, 72, 28), SF)
		' These three lines form a bracket from y 112 to 132 that groups the 心白 and 無心白 sub-rows
		' under 整粒.
		g.DrawLine(System.Drawing.Pens.Black, 20, 112, 20, 132)
		g.DrawLine(System.Drawing.Pens.Black, 20, 112, 30, 112)
		g.DrawLine(System.Drawing.Pens.Black, 20, 132, 30, 132)
        g.DrawString("全粒数", F16, Brushes.Black, New Rectangle(169, 312, 72, 28), SF4)

        ' Val reads only the leading numeric part of the text. So the 千粒重 label appears only when
        ' slot 27 starts with a non-zero number, and the same test also gates its box and its
        ' value further down.
        If Val(txtJTbunrui(27)) <> 0 Then
            g.DrawString("千粒重", F16, Brushes.Black, New Rectangle(8, 312, 72, 28), SF)
        End If


		'格子の表示
        g.DrawRectangle(System.Drawing.Pens.Black, 80, 80, 80, 56)
        g.DrawRectangle(System.Drawing.Pens.Black, 160, 80, 80, 56)
        g.DrawRectangle(System.Drawing.Pens.Black, 240, 80, 80, 56)

		Dim BLACK_DASH_2 As System.Drawing.Pen

		' The dashed line at y 108 splits each 56-pixel header box at y 80 into a 28-pixel upper
		' part, for the 整粒 value, and a lower part.
		BLACK_DASH_2 = New Pen(Color.Black, 1)
		BLACK_DASH_2.DashStyle = Drawing2D.DashStyle.Dash
        g.DrawLine(BLACK_DASH_2, New Point(80, 108), New Point(320, 108))


		' This loop draws five rows of three 80x28 cells. X resets to 80 and Y steps by 28, giving
		' rows at y 150, 178, 206, 234 and 262, so the grid ends at y 290.
		Dim R1 As Rectangle = New Rectangle(80, 150, 80, 28)

		Dim i As Integer

		For i = 0 To 4
			g.DrawRectangle(System.Drawing.Pens.Black, R1)
			R1.X = R1.X + 80
			g.DrawRectangle(System.Drawing.Pens.Black, R1)
			R1.X = R1.X + 80
			g.DrawRectangle(System.Drawing.Pens.Black, R1)
			R1.X = 80
			R1.Y = R1.Y + 28
		Next
		
        g.DrawRectangle(System.Drawing.Pens.Black, 240, 310, 80, 28)
        If Val(txtJTbunrui(27)) <> 0 Then
            g.DrawRectangle(System.Drawing.Pens.Black, 80, 310, 80, 28)
        End If
        ' The separator at y 300 lies between the end of the grid (y 290) and the bottom row of
        ' totals at y 310.
        g.DrawLine(System.Drawing.Pens.Black, New Point(8, 300), New Point(330, 300))

		'Font定義（醸造中分類の数字用）
		Dim F18 As System.Drawing.Font
		F18 = New Font("MS UI Gothic", 18, FontStyle.Bold, GraphicsUnit.Pixel)
		Dim F12_3 As System.Drawing.Font
		F12_3 = New Font("MS UI Gothic", 12, FontStyle.Bold, GraphicsUnit.Pixel)

		' There is one moving rectangle per column (x 80, 160, 240). Each one's Y is advanced
		' right after its own draw, so all three stay in step and values fill the table row by
		' row, three slots at a time.
		Dim R As Rectangle = New Rectangle(80, 82, 80, 28)
		Dim R2 As Rectangle = New Rectangle(160, 82, 80, 28)
		Dim R3 As Rectangle = New Rectangle(240, 82, 80, 28)

		'整粒部
        g.DrawString(txtJTbunrui(0), F18, Brushes.Black, R, SF4)
        R.Y = R.Y + 28
        g.DrawString(txtJTbunrui(1), F18, Brushes.Black, R2, SF4)
        R2.Y = R2.Y + 28
        g.DrawString(txtJTbunrui(2), F18, Brushes.Black, R3, SF4)
        R3.Y = R3.Y + 28
		' The sub-rows are 14 pixels tall. Slots 3–5 land at y 110, 6–8 at y 124 and 9–11 at y
		' 138, all in the smaller font.
		R.Height = 14
		R2.Height = 14
		R3.Height = 14

        g.DrawString(txtJTbunrui(3), F12_3, Brushes.Black, R, SF4)
        R.Y = R.Y + 14
        g.DrawString(txtJTbunrui(4), F12_3, Brushes.Black, R2, SF4)
        R2.Y = R2.Y + 14
        g.DrawString(txtJTbunrui(5), F12_3, Brushes.Black, R3, SF4)
        R3.Y = R3.Y + 14
        g.DrawString(txtJTbunrui(6), F12_3, Brushes.Black, R, SF4)
        R.Y = R.Y + 14
        g.DrawString(txtJTbunrui(7), F12_3, Brushes.Black, R2, SF4)
        R2.Y = R2.Y + 14
        g.DrawString(txtJTbunrui(8), F12_3, Brushes.Black, R3, SF4)
        R3.Y = R3.Y + 14
        g.DrawString(txtJTbunrui(9), F12_3, Brushes.Black, R, SF4)
        R.Y = R.Y + 14
        g.DrawString(txtJTbunrui(10), F12_3, Brushes.Black, R2, SF4)
        R2.Y = R2.Y + 14
        g.DrawString(txtJTbunrui(11), F12_3, Brushes.Black, R3, SF4)
        R3.Y = R3.Y + 14
        ' Full 28-pixel rows resume at y 152, the top of the five-row grid. Slots 12–26 then fill
        ' it, three per row: 12–14 at y 152 up to 24–26 at y 264.
        R.Height = 28
        R2.Height = 28
        R3.Height = 28

        g.DrawString(txtJTbunrui(12), F18, Brushes.Black, R, SF4)
        R.Y = R.Y + 28
        g.DrawString(txtJTbunrui(13), F18, Brushes.Black, R2, SF4)
        R2.Y = R2.Y + 28
        g.DrawString(txtJTbunrui(14), F18, Brushes.Black, R3, SF4)
        R3.Y = R3.Y + 28
        g.DrawString(txtJTbunrui(15), F18, Brushes.Black, R, SF4)
        R.Y = R.Y + 28
        g.DrawString(txtJTbunrui(16), F18, Brushes.Black, R2, SF4)
        R2.Y = R2.Y + 28
        g.DrawString(txtJTbunrui(17), F18, Brushes.Black, R3, SF4)
        R3.Y = R3.Y + 28
        g.DrawString(txtJTbunrui(18), F18, Brushes.Black, R, SF4)
        R.Y = R.Y + 28
        g.DrawString(txtJTbunrui(19), F18, Brushes.Black, R2, SF4)
        R2.Y = R2.Y + 28
        g.DrawString(txtJTbunrui(20), F18, Brushes.Black, R3, SF4)
        R3.Y = R3.Y + 28
        g.DrawString(txtJTbunrui(21), F18, Brushes.Black, R, SF4)
        R.Y = R.Y + 28
        g.DrawString(txtJTbunrui(22), F18, Brushes.Black, R2, SF4)
        R2.Y = R2.Y + 28
        g.DrawString(txtJTbunrui(23), F18, Brushes.Black, R3, SF4)
        R3.Y = R3.Y + 28
        g.DrawString(txtJTbunrui(24), F18, Brushes.Black, R, SF4)
        R.Y = R.Y + 28
        g.DrawString(txtJTbunrui(25), F18, Brushes.Black, R2, SF4)
        R2.Y = R2.Y + 28
        g.DrawString(txtJTbunrui(26), F18, Brushes.Black, R3, SF4)
        R3.Y = R3.Y + 28

        ' Slot 28 always goes in the right-hand bottom box. Slot 27 goes in the left-hand box only
        ' under the same non-zero test used for its label and border.
        g.DrawString(txtJTbunrui(28), F18, Brushes.Black, New Rectangle(240, 310, 80, 28), SF4)
        If Val(txtJTbunrui(27)) <> 0 Then
            g.DrawString(txtJTbunrui(27), F18, Brushes.Black, New Rectangle(80, 310, 80, 28), SF4)
        End If
        ' Only the fonts, formats and pen created in this call are disposed. The shared Brushes
        ' and Pens objects belong to the framework and are left alone.
        F12.Dispose() : F16.Dispose() : F12_2.Dispose() : F18.Dispose() : F12_3.Dispose()
        SF1.Dispose() : SF4.Dispose() : SF.Dispose() : BLACK_DASH_2.Dispose()

    End Sub

    ''' <summary>
    ''' Both handlers run on every repaint of their frame. They pass the same arguments to the
    ''' overlay painters; only the Boolean to 食味判定値_Paint differs.
    ''' </summary>
    Private Sub Frame_精米大分類_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame_精米大分類.Paint

        '精米大分類用のGraphics作成
        Draw_精米大分類(e.Graphics)
        穀粒判別器_日付_Paint(e.Graphics, 200, 16)
        食味計_日付_Paint(e.Graphics, 470, 16)
        食味判定値_Paint(False, e.Graphics, 20)


    End Sub

    Private Sub Frame_玄米大分類_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame_玄米大分類.Paint

        '玄米大分類用のGraphics作成
        Draw_玄米大分類(e.Graphics)
        穀粒判別器_日付_Paint(e.Graphics, 200, 16)
        食味計_日付_Paint(e.Graphics, 470, 16)
        食味判定値_Paint(True, e.Graphics, 20)

    End Sub
	

	
    '精米大分類用表示の処理
    Sub Draw_精米大分類(ByRef g As Graphics)

        g.FillRectangle(System.Drawing.Brushes.White, 0, 0, Me.Frame_精米大分類.Width, Me.Frame_精米大分類.Height)

        '重量比、粒数比、粒数
        Dim F12 As System.Drawing.Font
        F12 = New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)

        Dim SF As StringFormat
        SF = New StringFormat()
        SF.Alignment = StringAlignment.Center
        SF.LineAlignment = StringAlignment.Far

        ' Numbers in this table anchor to the bottom-right corner of each 37-pixel cell, not its
        ' vertical centre.
        Dim SF3 As StringFormat
        SF3 = New StringFormat()
        SF3.Alignment = StringAlignment.Far
        SF3.LineAlignment = StringAlignment.Far

        Dim SF2 As StringFormat
        SF2 = New StringFormat(StringFormatFlags.NoClip)
        SF2.Alignment = StringAlignment.Near
        SF2.LineAlignment = StringAlignment.Center

        g.DrawString("重量比", F12, Brushes.Black, New Rectangle(73, 90, 80, 18), SF)
        g.DrawString("粒数比", F12, Brushes.Black, New Rectangle(155, 90, 80, 18), SF)
        g.DrawString("粒　数", F12, Brushes.Black, New Rectangle(239, 90, 80, 18), SF)

        Dim F16 As System.Drawing.Font
        F16 = New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)

        ' Row labels sit 40 pixels apart, from y 112 to 192, roughly matching the grid rows at y
        ' 110, 147 and 184.
        g.DrawString("完全粒", F16, Brushes.Black, New Rectangle(8, 112, 60, 32), SF2)
        g.DrawString("砕　粒", F16, Brushes.Black, New Rectangle(8, 152, 60, 24), SF2)
        g.DrawString("その他", F16, Brushes.Black, New Rectangle(8, 192, 60, 24), SF2)

        g.DrawString("全粒数", F12, Brushes.Black, New Rectangle(168, 286, 59, 16), SF2)


        ' As in the other table, Val on slot 12 controls the 千粒重 label, its box and its value
        ' together.
        If Val(txtWDbunrui(12)) <> 0 Then
            g.DrawString("千粒重", F12, Brushes.Black, New Rectangle(8, 286, 59, 16), SF2)
        End If


        ' This loop draws three rows of three 82x37 cells. Columns are at x 72, 154 and 236; rows
        ' are at y 110, 147 and 184, ending at y 221, above the separator at y 250.
        Dim R As Rectangle = New Rectangle(72, 110, 82, 37)
        Dim i As Integer

        For i = 0 To 2
            g.DrawRectangle(System.Drawing.Pens.Black, R)
            R.X = R.X + 82
            g.DrawRectangle(System.Drawing.Pens.Black, R)
            R.X = R.X + 82
            g.DrawRectangle(System.Drawing.Pens.Black, R)
            R.X = 72
            R.Y = R.Y + 37
        Next

        ' The 全粒数 box is drawn for every paint, in the third column at y 274.
        g.DrawRectangle(System.Drawing.Pens.Black, New Rectangle(236, 274, 82, 37))

        If Val(txtWDbunrui(12)) <> 0 Then
            g.DrawRectangle(System.Drawing.Pens.Black, New Rectangle(72, 274, 82, 37))
        End If


        g.DrawLine(System.Drawing.Pens.Black, New Point(8, 250), New Point(330, 250))

        'Font定義（精米大分類の数字用）
        Dim F28 As System.Drawing.Font
        F28 = New Font("MS UI Gothic", 28, FontStyle.Bold, GraphicsUnit.Pixel)

        ' These rectangles have the same geometry as the grid cells, so each value lands inside
        ' the border drawn for it.
        Dim R1 As Rectangle = New Rectangle(72, 110, 82, 37)
        Dim R2 As Rectangle = New Rectangle(154, 110, 82, 37)
        Dim R3 As Rectangle = New Rectangle(236, 110, 82, 37)

        '完全粒
        g.DrawString(txtWDbunrui(0), F28, Brushes.Black, R1, SF3)
        ' After the first row, which uses slots 0–2, the next row reads slots 6–8. Slots 3–5 are
        ' not drawn in this table.
        R1.Y = R1.Y + 37
        g.DrawString(txtWDbunrui(1), F28, Brushes.Black, R2, SF3)
        R2.Y = R2.Y + 37
        g.DrawString(txtWDbunrui(2), F28, Brushes.Black, R3, SF3)
        R3.Y = R3.Y + 37

        '砕粒
        g.DrawString(txtWDbunrui(6), F28, Brushes.Black, R1, SF3)
        ' The third row, at y 184, takes slots 9–11.
        R1.Y = R1.Y + 37
        g.DrawString(txtWDbunrui(7), F28, Brushes.Black, R2, SF3)
        R2.Y = R2.Y + 37
        g.DrawString(txtWDbunrui(8), F28, Brushes.Black, R3, SF3)
        R3.Y = R3.Y + 37

        'その他
        g.DrawString(txtWDbunrui(9), F28, Brushes.Black, R1, SF3)
        ' Slot 13 is always shown as the total in the bottom-right box, while slot 12 is shown at
        ' x 72 only when non-zero.
        R1.Y = R1.Y + 37
        g.DrawString(txtWDbunrui(10), F28, Brushes.Black, R2, SF3)
        R2.Y = R2.Y + 37
        g.DrawString(txtWDbunrui(11), F28, Brushes.Black, R3, SF3)
        R3.Y = R3.Y + 37

        '全粒数
        g.DrawString(txtWDbunrui(13), F28, Brushes.Black, New Rectangle(236, 274, 82, 37), SF3)
        If Val(txtWDbunrui(12)) <> 0 Then
            g.DrawString(txtWDbunrui(12), F28, Brushes.Black, New Rectangle(72, 274, 82, 37), SF3)
        End If
        ' The fonts and formats made in this call are released before it returns.
        F12.Dispose() : F16.Dispose() : F28.Dispose()
        SF.Dispose() : SF2.Dispose() : SF3.Dispose()

    End Sub

End Class
