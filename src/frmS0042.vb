' Prints a rice quality label sheet for the row selected in frmS004's grid, using the processing
' date, variety and variety-purity band chosen on this form. Load fills the purity combo from the
' MenuData8 thresholds and the variety combo from MenuData1. The confirm button checks the default
' printer and the row selection, then calls fncInsatuSyori. That routine copies the printer's
' device settings into pdc1 and then either shows a preview in frmS0021 or a print dialog limited
' to page 1. Every page render runs pdc1_PrintPage, which draws four identical labels in a 2x2
' grid and circles the band each value falls into.
Imports System.Drawing.Printing
Public Class frmS0042
    ''' <summary>
    ''' fncInsatuSyori replaces this with a new instance on each print run and sets it to Nothing
    ''' afterwards.
    ''' </summary>
    Dim PreviewForm As New frmS0021
    Dim fontSet As Font
    Dim PenStyle As New Pen(Color.Black)
    ''' <summary>
    ''' The same StringFormat is reused for every DrawString in pdc1_PrintPage, so the order of its
    ''' alignment changes decides how later strings are placed.
    ''' </summary>
    Dim Align As New StringFormat


    ''' <summary>
    ''' Frees the global memory handles returned by GetHdevmode and GetHdevnames, which the caller
    ''' must release.
    ''' </summary>
    Private Declare Function GlobalFree Lib "kernel32.dll" (ByVal hMem As IntPtr) As IntPtr


    Private Sub frmS0042_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer


        cmbHinsyuJundo.Items.Clear()
        cmbHinsyuJundo.Text = ""
        ' The blank first item means no band. Items 1 to 3 match the top, middle and bottom circle
        ' rows of the purity column in pdc1_PrintPage, so their order must stay the same.
        cmbHinsyuJundo.Items.Add("")
        cmbHinsyuJundo.Items.Add(Format(MenuData8.intHinsyu1, "0") & "%以上")
        cmbHinsyuJundo.Items.Add(Format(MenuData8.intHinsyu3, "0") & "～" & Format(MenuData8.intHinsyu2, "0") & "%")
        cmbHinsyuJundo.Items.Add(Format(MenuData8.intHinsyu4, "0") & "%以下")

        dateKakou.Value = Now
        cmbHini.Items.Clear()
        cmbHini.Text = ""
        ' The variety list is filled only when intRsw is 0, and only with entries whose blnsiyou
        ' is True.
        If intRsw = 0 Then
            For i = 0 To UBound(MenuData1)
                If MenuData1(i).blnsiyou = True Then cmbHini.Items.Add(MenuData1(i).strMeisyou)
            Next
        End If
    End Sub

    Private Sub btnKakutei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakutei.Click
        Check_USBKEY()

        ' A new PrinterSettings instance picks up the current default printer. An empty
        ' PrinterName means no default printer is set.
        pdc1.PrinterSettings = New System.Drawing.Printing.PrinterSettings

        If pdc1.PrinterSettings.PrinterName = "" Then
            Call setMessage(1, "通常使うプリンタが選択されていません。")
            Exit Sub
        End If

        ' pdc1_PrintPage reads the active row, so an index below 0 (no row selected) stops here.
        If frmS004.FpSpread1_Sheet1.ActiveRowIndex < 0 Then
            Call setMessage(1, "データが選択されていません。")
            Exit Sub
        End If


        Call fncInsatuSyori()


    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Close()
        Me.Dispose()
        GC.Collect()

    End Sub

    Private Sub fncInsatuSyori()
        Dim hDevmode As IntPtr
        Dim hDevnames As IntPtr

        ' A new preview form is created on each call. If fnc_PrinterChk fails, it is disposed
        ' without being shown.
        PreviewForm = New frmS0021
        If fnc_PrinterChk() = False Then
            PreviewForm.Dispose()
            Exit Sub
        End If

        hDevmode = System.IntPtr.Zero
        hDevnames = System.IntPtr.Zero

        Try
            '出力先デバイス取得
            hDevmode = pdc1.PrinterSettings.GetHdevmode
            hDevnames = pdc1.PrinterSettings.GetHdevnames
            '用紙サイズ、向き、用紙トレイ
            pdc1.DefaultPageSettings.SetHdevmode(hDevmode)
            pdc1.DefaultPageSettings.PrinterSettings.SetHdevnames(hDevnames)
            '出力先デバイス取得
            pdc1.PrinterSettings.SetHdevmode(hDevmode)
            pdc1.PrinterSettings.SetHdevnames(hDevnames)

        Catch ex As NotImplementedException
            ' Mono keeps no DEVMODE for a printer: the default printer's settings stay as they are.
        Finally
            'メモリを解放する
            If hDevmode <> IntPtr.Zero Then
                GlobalFree(hDevmode)
            End If
            If hDevnames <> IntPtr.Zero Then
                GlobalFree(hDevnames)
            End If
        End Try

        ' Checked selects the preview path. pdc1_PrintPage never sets HasMorePages, so the
        ' document has one page. That is why the navigator is fixed at 1 / 1 and its move buttons
        ' are disabled.
        If Check1.Checked = True Then
            pdc1.DefaultPageSettings.Landscape = True

            PreviewForm.BindingNavigatorCountItem.Text = "/ 1"
            PreviewForm.BindingNavigatorPositionItem.Text = 1
            PreviewForm.BindingNavigatorMoveLastItem.Enabled = False
            PreviewForm.BindingNavigatorMoveFirstItem.Enabled = False
            PreviewForm.BindingNavigatorMoveNextItem.Enabled = False
            PreviewForm.BindingNavigatorMovePreviousItem.Enabled = False
            PreviewForm.ppc1.AutoZoom = True


            ' The preview control renders by raising pdc1.PrintPage, which runs pdc1_PrintPage.
            PreviewForm.ptg1.Document = pdc1
            PreviewForm.ppc1.Document = pdc1
            PreviewForm.ShowDialog(Me)

            '解放
            PreviewForm.ptg1.Document = Nothing
            PreviewForm.ppc1.Document = Nothing
            PreviewForm = Nothing
        Else


            '印刷処理
            pdc1.PrinterSettings = New System.Drawing.Printing.PrinterSettings
            pdc1.DefaultPageSettings.Landscape = True

            PreviewForm.ptg1.Document = pdc1


            ' The page range is limited to 1..1 to match the single-page document.
            PreviewForm.ptg1.AllowSelection = False
            PreviewForm.ptg1.AllowCurrentPage = False
            PreviewForm.ptg1.AllowSomePages = True
            PreviewForm.ptg1.PrinterSettings.Copies = 1
            PreviewForm.ptg1.ShowHelp = True

            'PrinterSettings.MinimumPageのデフォルト値は1
            PreviewForm.ptg1.PrinterSettings.MinimumPage = 1
            'PrinterSettings.MaximumPageのデフォルト値は9999
            PreviewForm.ptg1.PrinterSettings.MaximumPage = 1
            'PrinterSettings.FromPageのデフォルト値は0
            PreviewForm.ptg1.PrinterSettings.FromPage = 1
            'PrinterSettings.ToPageのデフォルト値は0
            PreviewForm.ptg1.PrinterSettings.ToPage = 1

            ' The label prints only if the user confirms the dialog with OK.
            If PreviewForm.ptg1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                PreviewForm.ptg1.Document.Print()
            End If
            PreviewForm.Dispose()

            PreviewForm.ptg1.Document = Nothing
            PreviewForm = Nothing

        End If

        GC.Collect()

    End Sub

    Private Sub pdc1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdc1.PrintPage

        Dim Wline As Single
        Dim Hline As Single
        Dim i As Integer
        Dim HinNo As String
        Dim Keisuu As Single
        Dim Tan As Single


        With frmS004.FpSpread1_Sheet1

            ' Column 0 holds the item number. The value in column 2 is classified against the
            ' sngTanpaku thresholds and the value in column 3 against the sngKanzen thresholds.
            HinNo = .Cells(.ActiveRowIndex, 0).Text
            Keisuu = .Cells(.ActiveRowIndex, 2).Value
            Tan = .Cells(.ActiveRowIndex, 3).Value

        End With


        Dim g As Graphics = e.Graphics
        ' All drawing coordinates below are in millimetres. The translation moves the origin 2 mm
        ' up and to the left.
        g.PageUnit = GraphicsUnit.Millimeter


        e.Graphics.TranslateTransform(-2, -2)

        ' The four passes offset the same label by 139 mm horizontally and 101.64 mm vertically.
        ' For example, with i = 3 the box starts at (164, 126.64) before the translation.
        For i = 0 To 3
            Select Case i
                Case 0
                    Wline = 0
                    Hline = 0
                Case 1
                    Wline = 139
                    Hline = 0
                Case 2
                    Wline = 0
                    Hline = 101.64
                Case 3
                    Wline = 139
                    Hline = 101.64

            End Select
            ' Borders use a 0.1 mm pen. The width must be reset on each pass because the previous
            ' pass ended with it set to 1 for the circles.
            PenStyle.Width = 0.1
            '罫線
            g.DrawRectangle(PenStyle, 25 + Wline, 25 + Hline, 105, 60)

            '罫線2
            g.DrawLine(PenStyle, 25 + Wline, 35 + Hline, 130 + Wline, 35 + Hline)
            g.DrawLine(PenStyle, 25 + Wline, 45 + Hline, 130 + Wline, 45 + Hline)
            g.DrawLine(PenStyle, 25 + Wline, 55 + Hline, 130 + Wline, 55 + Hline)
            g.DrawLine(PenStyle, 25 + Wline, 65 + Hline, 130 + Wline, 65 + Hline)
            g.DrawLine(PenStyle, 25 + Wline, 75 + Hline, 130 + Wline, 75 + Hline)
            g.DrawLine(PenStyle, 60 + Wline, 25 + Hline, 60 + Wline, 35 + Hline)
            g.DrawLine(PenStyle, 85 + Wline, 25 + Hline, 85 + Wline, 35 + Hline)
            g.DrawLine(PenStyle, 95 + Wline, 25 + Hline, 95 + Wline, 35 + Hline)
            g.DrawLine(PenStyle, 60 + Wline, 45 + Hline, 60 + Wline, 85 + Hline)
            g.DrawLine(PenStyle, 95 + Wline, 45 + Hline, 95 + Wline, 85 + Hline)

            fontSet = New System.Drawing.Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)
            Align.Alignment = StringAlignment.Near
            Align.LineAlignment = StringAlignment.Far
            ' Eleven zeros are prefixed and Mid starts just past their padding length, so the
            ' result is always the last 11 characters. For example, "123" gives "00000000123". Far
            ' line alignment at y = 24 puts the text's bottom just above the box's top border.
            g.DrawString(Mid("00000000000" & HinNo, HinNo.Length + 1) & "-" & SOFTNO, fontSet, Brushes.Black, 25 + Wline, 24 + Hline, Align)

            ' Header and cell texts are centred both ways inside their RectangleF cells.
            Align.Alignment = StringAlignment.Center
            Align.LineAlignment = StringAlignment.Center
            g.DrawString("搗精･加工年月日", fontSet, Brushes.Black, New RectangleF(25 + Wline, 25 + Hline, 35, 10), Align)
            g.DrawString("品位", fontSet, Brushes.Black, New RectangleF(85 + Wline, 25 + Hline, 10, 10), Align)

            fontSet = New System.Drawing.Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
            g.DrawString("米品質表示", fontSet, Brushes.Black, New RectangleF(25 + Wline, 35 + Hline, 105, 10), Align)
            g.DrawString("ﾀﾝﾊﾟｸ質含量", fontSet, Brushes.Black, New RectangleF(25 + Wline, 45 + Hline, 35, 10), Align)
            g.DrawString("完全粒含量", fontSet, Brushes.Black, New RectangleF(60 + Wline, 45 + Hline, 35, 10), Align)
            g.DrawString("品種純度", fontSet, Brushes.Black, New RectangleF(95 + Wline, 45 + Hline, 35, 10), Align)

            fontSet = New System.Drawing.Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)
            g.DrawString(dateKakou.Text, fontSet, Brushes.Black, New RectangleF(60 + Wline, 25 + Hline, 25, 10), Align)
            Align.Alignment = StringAlignment.Near
            ' The variety name is left-aligned with a 1 mm inset. Centring is restored right after
            ' for the threshold texts.
            g.DrawString(cmbHini.Text, fontSet, Brushes.Black, New RectangleF(96 + Wline, 26 + Hline, 34, 8), Align)
            Align.Alignment = StringAlignment.Center

            fontSet = New System.Drawing.Font("ＭＳ ゴシック", 11, FontStyle.Bold, GraphicsUnit.Point)
            ' The protein column runs from threshold 4 (at or below) at the top to threshold 1 (at
            ' or above) at the bottom. The whole-grain column below uses the opposite order, and
            ' the circles follow each column's own order.
            g.DrawString(Format(MenuData8.sngTanpaku4, "0.0") & "%以下", fontSet, Brushes.Black, New RectangleF(25 + Wline, 55 + Hline, 35, 10), Align)
            g.DrawString(Format(MenuData8.sngTanpaku3, "0.0") & "～" & Format(MenuData8.sngTanpaku2, "0.0") & "%", fontSet, Brushes.Black, New RectangleF(25 + Wline, 65 + Hline, 35, 10), Align)
            g.DrawString(Format(MenuData8.sngTanpaku1, "0.0") & "%以上", fontSet, Brushes.Black, New RectangleF(25 + Wline, 75 + Hline, 35, 10), Align)

            g.DrawString(Format(MenuData8.sngKanzen1, "0.0") & "%以上", fontSet, Brushes.Black, New RectangleF(60 + Wline, 55 + Hline, 35, 10), Align)
            g.DrawString(Format(MenuData8.sngKanzen3, "0.0") & "～" & Format(MenuData8.sngKanzen2, "0.0") & "%", fontSet, Brushes.Black, New RectangleF(60 + Wline, 65 + Hline, 35, 10), Align)
            g.DrawString(Format(MenuData8.sngKanzen4, "0.0") & "%以下", fontSet, Brushes.Black, New RectangleF(60 + Wline, 75 + Hline, 35, 10), Align)

            g.DrawString(Format(MenuData8.intHinsyu1, "0") & "%以上", fontSet, Brushes.Black, New RectangleF(95 + Wline, 55 + Hline, 35, 10), Align)
            g.DrawString(Format(MenuData8.intHinsyu3, "0") & "～" & Format(MenuData8.intHinsyu2, "0") & "%", fontSet, Brushes.Black, New RectangleF(95 + Wline, 65 + Hline, 35, 10), Align)
            g.DrawString(Format(MenuData8.intHinsyu4, "0") & "%以下", fontSet, Brushes.Black, New RectangleF(95 + Wline, 75 + Hline, 35, 10), Align)

            ' Because PageUnit is millimetres, this gives a 1 mm pen for the circles.
            PenStyle.Width = 1
            '蛋白質含量
            If Keisuu <= MenuData8.sngTanpaku4 Then
                g.DrawEllipse(PenStyle, New RectangleF(27 + Wline, 56 + Hline, 31, 8))
            ElseIf (MenuData8.sngTanpaku3 <= Keisuu) And (Keisuu <= MenuData8.sngTanpaku2) Then
                g.DrawEllipse(PenStyle, New RectangleF(27 + Wline, 66 + Hline, 31, 8))
            ElseIf Keisuu >= MenuData8.sngTanpaku1 Then
                g.DrawEllipse(PenStyle, New RectangleF(27 + Wline, 76 + Hline, 31, 8))
            End If

            '完全粒含量
            If Tan >= MenuData8.sngKanzen1 Then
                g.DrawEllipse(PenStyle, New RectangleF(62 + Wline, 56 + Hline, 31, 8))
            ElseIf (MenuData8.sngKanzen3 <= Tan) And (Tan <= MenuData8.sngKanzen2) Then
                g.DrawEllipse(PenStyle, New RectangleF(62 + Wline, 66 + Hline, 31, 8))
            ElseIf Tan <= MenuData8.sngKanzen4 Then
                g.DrawEllipse(PenStyle, New RectangleF(62 + Wline, 76 + Hline, 31, 8))
            End If

            '品種純度
            If cmbHinsyuJundo.SelectedIndex = 1 Then
                g.DrawEllipse(PenStyle, New RectangleF(97 + Wline, 56 + Hline, 31, 8))
            ElseIf cmbHinsyuJundo.SelectedIndex = 2 Then
                g.DrawEllipse(PenStyle, New RectangleF(97 + Wline, 66 + Hline, 31, 8))
            ElseIf cmbHinsyuJundo.SelectedIndex = 3 Then
                g.DrawEllipse(PenStyle, New RectangleF(97 + Wline, 76 + Hline, 31, 8))
            End If

        Next i

    End Sub

    ''' <summary>
    ''' CStr of a Char is never empty, so every key press is replaced by Chr(0). Nothing can be
    ''' typed, and the band must be picked from the list.
    ''' </summary>
    Private Sub ComboBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbHinsyuJundo.KeyPress
        If CStr(e.KeyChar) <> "" Then
            e.KeyChar = Chr(0)
        End If

    End Sub
End Class
