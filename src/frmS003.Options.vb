' Builds the graph screen's drawing and command handling: HyoKensaku3 paints a bar chart of one
' value per 0.1 step between txt3 and txt4 onto a new bitmap in the given PictureBox, with
' auto-scaled vertical ticks and thinned horizontal labels. The tab and option click handlers each
' rebuild the graph through GraphSakusei. The ribbon handler closes the form, opens a print
' preview of pdc1, or shows the settings dialog and redraws only when txt2, txt3 or txt4 no longer
' match their text boxes. Closing the form closes Rs4 and shows frmS0014 again.
Partial Public Class frmS003
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KensakuDataHyo2 holds one value per tenth starting at txt3: with txt3 = 1.5 and txt4 = 3.0,
    ''' h1 runs 15..30 and reads indices 0..15, so the array needs at least (txt4 - txt3) * 10 + 1
    ''' elements.
    ''' </summary>
    Public Sub HyoKensaku3(ByVal vd As PictureBox, ByVal KensakuDataHyo2() As Decimal)
        Dim x1 As Double = 0
        Dim h1 As Double
        Dim y1 As Double
        Dim y2 As Double
        Dim y3 As Double
        Dim xX1 As String
        Dim xX2 As String
        Dim g As System.Drawing.Graphics
        Dim cnt As Long
        Dim txt1 As Decimal
        Dim txt5 As Decimal
        Dim img As Image
        Dim MM As Single = 7.0 / 10 '0.7
        Dim ten As Decimal
        Dim haba As Decimal
        Dim yy As Single = 4.4 / 10   '0.44

        ' A fresh bitmap is made on each call, so nothing from an earlier graph stays on the
        ' picture.
        img = New Bitmap(vd.Width, vd.Height)

		vd.Image = img
		g = Graphics.FromImage(vd.Image)
		'テキストアライメントの設定(基準点は中央)
		Align.LineAlignment = StringAlignment.Near
		Align.Alignment = StringAlignment.Center
		'背景を白で塗りつぶす
		g.Clear(Color.White)

		' The origin moves to 77 px from the left and 440 px down, so the chart is drawn upward
		' with negative y and axis labels sit at positive y below the axis.
		g.TranslateTransform(110 * MM, 1000 * yy) '原点の座標を指定

		cnt = 0
100:

        With g '指定オブジェクト

            .PageUnit = GraphicsUnit.Pixel '座標系の単位を指定

            ' x1 ends as the largest value in the range and scales every bar; it starts at 0, so
            ' all-zero or negative data leaves it 0.
            For h1 = txt3 * 10 To txt4 * 10
                If x1 < KensakuDataHyo2(h1 - (txt3 * 10)) Then
                    x1 = KensakuDataHyo2(h1 - (txt3 * 10))
                End If
            Next

            'フォントの設定
            fontSet = New Font("ＭＳ ゴシック", 14, FontStyle.Bold, GraphicsUnit.Point)
            PenStyle.Color = Color.Black
            PenStyle.Width = 0
            PenStyle.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
            Align.Alignment = StringAlignment.Far
            '縦目盛単位
            y3 = 1
            If x1 > 10 Then
                y3 = 2
            End If
            If x1 > 30 Then
                y3 = 10
            End If
            If x1 > 60 Then
                y3 = 20
            End If
            If x1 > 300 Then
                y3 = 100
            End If
            If x1 > 600 Then
                y3 = 200
            End If
            If x1 > 3000 Then
                y3 = 2000
            End If
            If x1 > 30000 Then
                y3 = 20000
            End If

            ' A zero maximum gives zero scale, so no division by zero happens and only the 0 tick
            ' is drawn.
            If x1 = 0 Then
                y1 = 0
            Else
                y1 = 1000 / x1
            End If


            For h1 = 0 To x1 Step y3
                '縦目盛り数値をグラフに書く
                .DrawString(h1, fontSet, Brushes.Black, -15 * MM, -(y1 * h1) / 2.45, Align)
            Next
            PenStyle.Width = 0
            PenStyle.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            PenStyle.Brush = Brushes.Black
            PenStyle.Color = Color.Black
            haba = txt4 - txt3


            ' Each bar spans one txt2 step; bar height is 920 * 0.44 * value / x1, so the largest
            ' value reaches 404.8 px.
            For h1 = txt3 * 10 To txt4 * 10 Step txt2 * 10

                txt1 = (h1 / 10)

                xX1 = ((1061 / ((haba + txt2) * MM)) * ((h1 / 10) - txt3)) * MM
                xX2 = (1061 / ((haba + txt2) * MM)) * (((h1 / 10) - txt3 + txt2) * MM)

                If KensakuDataHyo2(h1 - (txt3 * 10)) = 0 Then
                    y2 = 0
                Else
                    y2 = KensakuDataHyo2(h1 - (txt3 * 10)) / x1
                End If

                'フォントの設定
                fontSet = New Font("MS ゴシック", 16, FontStyle.Regular, GraphicsUnit.Point)

                .FillRectangle(Brushes.Red, CSng(xX1 * MM), CSng(-((920 * y2) * yy)), CSng((xX2 - xX1) * MM), CSng((920 * y2) * yy))
                .DrawRectangle(PenStyle, CSng(xX1 * MM), CSng(-((920 * y2) * yy)), CSng((xX2 - xX1) * MM), CSng((920 * y2) * yy)) '等倍モードの場合
                'yはマイナスの値でないと、上向きにならない

            Next

            txt5 = 100
            ten = 2
            Dim moji As Decimal = 0
			' Labels are thinned by trying spacings of h1 Mod 100, 50, 10, 5 and 1 tenths (every
			' 10, 5, 1, 0.5 and 0.1 units) until more than six labels in total have been drawn or
			' the spacing drops below 1.
			Do
                For h1 = txt3 * 10 To txt4 * 10 Step txt2 * 10
                    If cnt = 0 Then
                        txt1 = (h1 / 10)
                    Else
                        ' On the second pass labels go through the "0.0" format.
                        txt1 = Format((h1 / 10), "0.0")
                    End If

                    xX1 = (1060 / (haba + txt2)) * ((h1 / 10) - txt3) * MM
                    xX2 = (1060 / (haba + txt2)) * ((h1 / 10) - txt3 + txt2) * MM
                    ' moji counts across passes, and earlier labels are drawn again at finer
                    ' spacings; with txt3 = 0 and txt4 = 3 the passes give 1, 2 and then 6 labels,
                    ' so the 0.5 spacing is tried next.
                    If (h1 Mod txt5) = 0 Then
                        'フォントの設定
                        fontSet = New Font("MS ゴシック", 14, FontStyle.Regular, GraphicsUnit.Point)
                        Align.LineAlignment = StringAlignment.Center
						.DrawString(txt1, fontSet, Brushes.Black, xX1 + ((xX2 - xX1) / 2) - 10, 0)
                        moji = moji + 1
                        ' The first non-integer label restarts the whole drawing from label 100
                        ' with cnt = 1; the pass counters are set back by their assignments, and
                        ' cnt stays 1 so the restart happens only once.
                        If txt1 <> Int(txt1) And cnt = 0 Then
                            cnt = 1
                            GoTo 100
                        End If
                    End If

                Next

                txt5 = txt5 / ten
                If ten = 2 Then
                    ten = 5
                Else
                    ten = 2
                End If
                If txt5 < 1 Then
                    Exit Do
                End If
            Loop While moji <= 6 '6文字まで表示

		End With

        PenStyle.Width = 2
        PenStyle.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        PenStyle.Brush = Brushes.Black
        PenStyle.Color = Color.Black
        '横軸
        g.DrawLine(PenStyle, 0 * MM, 0 * yy, 1100 * MM, 0 * yy)
        '縦軸
        g.DrawLine(PenStyle, 0 * MM, -920 * yy, 0 * MM, 0 * yy)
        g = Nothing

    End Sub
    Private Sub frmS003_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Rs4 is closed here, so it must still be open when the form closes.
        Rs4.Close()
		frmS0014.Show()
	End Sub

	Private Sub SSActiveTabs1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSActiveTabs1_1.Click, SSActiveTabs1_0.Click

		' Every tab or option change redraws the whole graph with the current selections.
		GraphSakusei()

	End Sub

	Private Sub SSOption2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSOption2_11.Click, SSOption2_10.Click, SSOption2_9.Click, SSOption2_8.Click, SSOption2_7.Click, SSOption2_6.Click, SSOption2_5.Click, SSOption2_4.Click, SSOption2_3.Click, SSOption2_2.Click, SSOption2_1.Click, SSOption2_0.Click

		GraphSakusei()

	End Sub

	Private Sub SSOption3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSOption3_4.Click, SSOption3_7.Click, SSOption3_5.Click, SSOption3_6.Click, SSOption3_3.Click, SSOption3_1.Click, SSOption3_2.Click, SSOption3_0.Click

		GraphSakusei()

	End Sub

	Private Sub SSOption4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSOption4_3.Click, SSOption4_2.Click, SSOption4_7.Click, SSOption4_6.Click

		GraphSakusei()

	End Sub

	Private Sub SSOption5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSOption5_10.Click, SSOption5_9.Click, SSOption5_8.Click, SSOption5_7.Click, SSOption5_6.Click, SSOption5_3.Click, SSOption5_2.Click, SSOption5_1.Click, SSOption5_0.Click

		GraphSakusei()

	End Sub

    Private Sub SSRibbon1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon1_2.Click, SSRibbon1_4.Click, SSRibbon1_5.Click
        Dim Obj As GrapeCity.Win.Buttons.GcShapeButton
        Obj = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)
        ' The key check runs before any command, including closing the form.
        Call Check_USBKEY()
        Me.Cursor = Cursors.WaitCursor

        Select Case Obj.Name
            Case "SSRibbon1_2" '終了

                ' Exits before the cursor reset at the end, since the form has already been
                ' disposed.
                Me.Close()
                Me.Dispose()
                GC.Collect()
                Exit Sub
            Case "SSRibbon1_4" '印刷
				If Not fnc_PrinterChk() Then
					Me.Cursor = Cursors.Default
					Exit Sub
				End If

				' Handles start at zero so the Finally block frees only what was really obtained.
				Dim hdevmode As IntPtr = IntPtr.Zero
				Dim hdevnames As IntPtr = IntPtr.Zero
				Try
					' デバイスモードとプリンタ情報の設定
					hdevmode = Me.pdc1.PrinterSettings.GetHdevmode()
					hdevnames = Me.pdc1.PrinterSettings.GetHdevnames()
					Me.pdc1.DefaultPageSettings.SetHdevmode(hdevmode)
					Me.pdc1.DefaultPageSettings.PrinterSettings.SetHdevnames(hdevnames)
					Me.pdc1.PrinterSettings.SetHdevmode(hdevmode)
					Me.pdc1.PrinterSettings.SetHdevnames(hdevnames)
				Catch ex As NotImplementedException
					' Mono keeps no DEVMODE for a printer: the default printer's settings stay as they are.
				Finally
					' グローバルメモリの開放
					If hdevmode <> IntPtr.Zero Then
						' GetHdevmode and GetHdevnames return global memory the caller must
						' release; freeing in Finally also covers a failure partway through.
						GlobalFree(hdevmode)
					End If
					If hdevnames <> IntPtr.Zero Then
						GlobalFree(hdevnames)
					End If
				End Try

				' Any other GraphGazo value keeps the previous document name.
				If GraphGazo = 0 Then
                    pdc1.DocumentName = "単票印刷(グラフ)印刷"
                ElseIf GraphGazo = 1 Then
                    pdc1.DocumentName = "単票印刷(画像)印刷"
                End If

                Dim frmP As New frmS0021

                pdc1.DefaultPageSettings.Landscape = True       '横向き設定

                frmP.ppc1.Zoom = 0.6

                ' The preview form is disposed on each early exit as well, so no abandoned dialog
                ' stays behind.
                If frmP.ptg1.PrinterSettings.PrinterName = "" Then
                    Call setMessage(1, "通常使うプリンタが選択されていません。")
                    frmP.Dispose()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                If InsatuFlg = 1 Then   'レコードが取れないとき
                    Call setMessage(1, "条件に合うレコードがないため印刷できません。")
                    frmP.Dispose()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                frmP.ptg1.Document = pdc1
                frmP.ppc1.Document = pdc1
                ' The preview always holds one page, so paging controls are shown as 1 of 1 and
                ' disabled.
                frmP.BindingNavigatorCountItem.Text = "/" & 1          ' 総ページ数表示
                frmP.BindingNavigatorPositionItem.Text = 1          ' ｶﾚﾝﾄページ数表示
                frmP.BindingNavigatorMoveLastItem.Enabled = False   '最後へ
                frmP.BindingNavigatorMoveFirstItem.Enabled = False  '最初へ
                frmP.BindingNavigatorMoveNextItem.Enabled = False   '次へ
                frmP.BindingNavigatorMovePreviousItem.Enabled = False   '前へ
                frmP.BindingNavigatorPositionItem.ReadOnly = True

                frmP.ShowDialog(Me)

                frmP.Dispose()

                frmP.ptg1.Document = Nothing
                frmP.ppc1.Document = Nothing

                frmP = Nothing

            Case "SSRibbon1_5" 'グラフ設定
                frmS0035.ShowDialog(Me)
                frmS0035.Dispose()
                GC.Collect()

                ' The graph is rebuilt only when a range or step value differs from its text box
                ' after the dialog closes.
                If txt2 <> Text1_2.Text Or txt3 <> Text1_3.Text Or txt4 <> Text1_4.Text Then

                    GraphSakusei()
                End If

		End Select

		Me.Cursor = Cursors.Default
	End Sub

End Class
