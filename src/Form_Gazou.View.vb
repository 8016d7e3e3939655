' Lays out 100 thumbnail slots on the form (picture boxes PictureA_0..99, each with a caption
' label Label1_0..99), fills them from the current selection, saves the selection as one JPEG
' contact sheet, and prints a record sheet through a preview dialog. Form_Resize sizes and places
' the slots from nZoom and the client area, sets nColumn and sets the scroll bar range. Gazou_View
' paints each slot from entry nStartNo+i of nSelectGazou, cropping a region of an Img2 image
' chosen by fncGetImg. Proc_Save_Jpeg walks the same selection into a 20-per-row grid.
' SSRibbon1_Click prepares pdc1 and the frmS0021 preview, whose rendering raises pdc1_PrintPage;
' that handler switches to millimetre units and dispatches on Gamen.
Imports System.IO
Imports S001.modFnc
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType


Partial Public Class Form_Gazou
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Number of slots left visible by the last Form_Resize, meaning those whose picture and
    ''' caption fit inside the client height.
    ''' </summary>
    Dim nViewCount As Long

    ''' <summary>
    ''' Heading text that Hidari2 draws twice at the top of the framed block: first regular inside
    ''' the frame, then bold above it.
    ''' </summary>
    Dim b1 As String
    Dim GraphGazo As Integer
    Dim JiyuKomoku1 As String   '自由項目1
    Dim JiyuKomoku2 As String   '自由項目2
    Dim JiyuKomoku3 As String   '自由項目3
    Dim JiyuKomoku4 As String   '自由項目4

    Dim HiniCode1 As String
    Dim HinsyuCode1 As String
    ''' <summary>
    ''' Font shared by Hidari2 while drawing. Each replacement disposes the previous instance first,
    ''' and the EndBlock label disposes the last one.
    ''' </summary>
    Dim fontSet As Font

    ''' <summary>
    ''' Frees the global memory handles returned by PrinterSettings.GetHdevmode and GetHdevnames,
    ''' which the caller owns.
    ''' </summary>
    Private Declare Function GlobalFree Lib "kernel32.dll" (ByVal hMem As IntPtr) As IntPtr

    '--------------------------------------------------------------------
    '   機能    :    画像一覧表示処理
    '--------------------------------------------------------------------
    Private Sub Gazou_View()
        Dim no As Integer
        Dim ItemNo As Integer
        Dim i As Integer

        Dim intImg As Integer
        Dim X As Long
        Dim Y As Long
        Dim W As Integer
        Dim H As Integer
        Dim s As Integer
        Dim rc As Integer


        Dim gr As Graphics
        Dim f As Image
        Dim objDDA As Label
        Dim obj As PictureBox

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        ' Always repaints all 100 slots. Slots whose position falls outside 1..nMaxCount get
        ' ItemNo 0 and are left black with an empty caption.
        For i = 0 To 99
            no = nStartNo + i

            If no > 0 And no <= nMaxCount Then
                ItemNo = nSelectGazou(no)
            Else
                ItemNo = 0
            End If

            objDDA = CType(Me.Controls("Label1_" & i), Label)
            obj = CType(Me.Controls("PictureA_" & i), PictureBox)
            ' The old bitmap is detached from the box before it is disposed, so the control never
            ' holds a disposed image. Each pass allocates a fresh bitmap the size of the box.
            f = obj.Image
            obj.Image = Nothing
            If f IsNot Nothing Then f.Dispose()
            f = New Bitmap(obj.Width, obj.Height)
            obj.Image = f
            gr = Graphics.FromImage(obj.Image)
            ' The black background is a fixed 66x118 pixels from the top-left, whatever the box
            ' size is.
            gr.FillRectangle(Brushes.Black, 0, 0, 66, 118)

            If ItemNo <= nGazouMax And ItemNo > 0 Then
                ' Entries in nSelectGazou are 1-based, while fncGetImg takes a 0-based index. Its
                ' results intImg, s, rc, W and H choose which Img2 image to use and the source
                ' rectangle to crop.
                fncGetImg(ItemNo - 1, intImg, s, rc, W, H)
                ' X and Y are the scaled destination size, rounded on assignment to Long. For
                ' example, nZoom=150 gives 105x180.
                X = 70 * nZoom / 100
                Y = 120 * nZoom / 100

                ' At 100% zoom the destination is 60x120 rather than the 70x120 that the formula
                ' would give.
                If nZoom = 100 Then
                    gr.DrawImage(Img2(intImg), New RectangleF(10, 10, 60, 120), New RectangleF(s, rc, W, H), GraphicsUnit.Pixel)
                Else
                    gr.DrawImage(Img2(intImg), New RectangleF(10, 10, X, Y), New RectangleF(s, rc, W, H), GraphicsUnit.Pixel)
                End If

                ' A negative nHanbetu value means no classification to show, so the caption holds
                ' only the item number. Otherwise GetDatailName supplies a second line.
                If nHanbetu(ItemNo) < 0 Then
                    objDDA.Text = ItemNo
                Else
                    objDDA.Text = ItemNo & vbCrLf & GetDatailName(nRiceMode, nHanbetu(ItemNo))
                End If

                Me.Controls("PictureA_" & i).Update()
            Else
                objDDA.Text = ""
            End If
            gr.Dispose()

        Next i

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    '--------------------------------------------------------------------
    '   機能    :    フォームリサイズされた場合、表示位置を調整する。
    '--------------------------------------------------------------------
    Private Sub Form_Gazou_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call Form_Resize()
    End Sub

    Private Sub Form_Resize()
        Dim nBoxHeight As Long
        Dim nBoxWidth As Long
        Dim i As Long
        Dim X As Long
        Dim Y As Long
        Dim objDDA As Label
        Dim obj As PictureBox

        ' Nothing is laid out until images are loaded (nGazouMax > 0), and nothing is laid out
        ' while minimized, when the client size would be meaningless.
        If nGazouMax = 0 Then
            ' Picture が ロードされていない場合
            Exit Sub
        End If

        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            ' 最小化された場合
            Exit Sub
        End If

        ' Enforces a minimum form size of 467x400. Setting Width or Height here raises Resize
        ' again.
        If Me.Width < 467 Then
            Me.Width = 467
        End If

        If Me.Height < 400 Then
            Me.Height = 400
        End If

        With SSPanel1
            .Left = Me.ClientSize.Width - .Width
            .Height = Me.ClientSize.Height
        End With

        nViewCount = 0

        ' Despite the names, nBoxHeight is the slot width (70 at 100%) and nBoxWidth is the slot
        ' height (120 at 100%). Both are rounded on assignment to Long.
        nBoxHeight = 70 * nZoom / 100
        nBoxWidth = 120 * nZoom / 100

        ' Column count is the width to the left of the side panel, less the scroll bar and the 10
        ' px margin, divided by slot width plus a 2 px gap, then floored. Example: panel left 500,
        ' scroll bar 17, zoom 100 gives Int(473/72) = 6 columns.
        nColumn = Int((SSPanel1.Left - VScroll1.Width - 10) / (nBoxHeight + 2))
        For i = 0 To 99
            objDDA = CType(Me.Controls("Label1_" & i), Label)
            obj = CType(Me.Controls("PictureA_" & i), PictureBox)
            With obj
                .Width = nBoxHeight
                .Height = nBoxWidth
            End With

            With objDDA
                .Width = nBoxHeight
            End With

            With obj
                ' Row i/nColumn is stacked by picture height plus caption height plus 10 px, and
                ' the column is offset by width plus 2 px. With 6 columns, slot 7 sits in row 1,
                ' column 1.
                .Top = 10 + Int(i / nColumn) * (.Height + objDDA.Height + 10)
                .Left = 10 + (i Mod nColumn) * (.Width + 2)
            End With
            With objDDA
                .Top = obj.Top + obj.Height
                .Left = obj.Left
            End With
            ' A slot is shown only when its caption's bottom edge stays above the client height.
            ' Hidden slots are not counted in nViewCount.
            If obj.Top + obj.Height + objDDA.Height < Me.ClientSize.Height Then
                obj.Visible = True
                objDDA.Visible = True
                nViewCount = nViewCount + 1
                obj.Update()
            Else
                obj.Visible = False
                objDDA.Visible = False
                DoEvents()
            End If
        Next i
        Me.Update()

        With VScroll1
            .Left = Me.ClientSize.Width - SSPanel1.Width - .Width
            .Height = Me.ClientSize.Height - 2
            ' The scroll range is the number of rows needed for nViewGazouMax images. Example: 25
            ' images in 6 columns gives Int(24/6)+1 = 5.
            .Maximum = Int((nViewGazouMax - 1) / nColumn) + 1
        End With

    End Sub
    '--------------------------------------------------------------------
    '   機能    :    画像 JPEG 出力
    '--------------------------------------------------------------------
    Private Sub Proc_Save_Jpeg()
        Dim objBmp As Bitmap
        Dim objGra As Graphics
        Dim ClrPan As SolidBrush
        Dim BmpWidth As Integer
        Dim BmpHeight As Integer
        Dim x As Long
        Dim y As Long
        Dim i As Integer
        Dim img As Image
        Dim cnt As Integer
        Dim datas As Integer
        Dim H As Integer
        Dim w As Integer
        Dim s As Integer
        Dim rc As Integer
        Dim intImg As Integer

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' ダイヤログ設定
        With SaveFileDialog1
            .OverwritePrompt = True
            ' Starts the dialog in the folder that GetDatailPath returns for the current nSoftNo
            ' and nSampleNo.
            .InitialDirectory = GetDatailPath(nSoftNo, nSampleNo)
            .FilterIndex = 1
            .Filter = "Jpeg (*.jpg)|*.jpg"
        End With

        ' ダイヤログの実行
        x = SaveFileDialog1.ShowDialog(Me)
        ' Cancelling the dialog leaves without writing anything.
        If Not (x = System.Windows.Forms.DialogResult.OK) Then
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        cnt = 0

        ' The first pass counts the valid selected entries (1..nGazouMax) to size the sheet.
        ' Nothing is saved when there are none.
        For i = 1 To nMaxCount
            datas = nSelectGazou(i)
            If datas <= nGazouMax And datas > 0 Then
                cnt = cnt + 1
            End If
        Next i

        If cnt = 0 Then
            Exit Sub
        End If

        ' Each cell is 66 px wide with at most 20 cells per row. Row height is 66*1.8 = 118.8 px,
        ' rounded when stored in the Integer. Example: 45 images give 1320 px width, Int(44/20)+1
        ' = 3 rows and 356 px height.
        If cnt < 20 Then
            BmpWidth = cnt * 66
        Else
            BmpWidth = 20 * 66
        End If

        BmpHeight = (Int((cnt - 1) / 20) + 1) * 66 * 1.8

        img = New Bitmap(BmpWidth, BmpHeight)

        ' cnt is reset so that in the second pass it counts only the images already placed, which
        ' gives each image's grid cell.
        cnt = 0
        objGra = Graphics.FromImage(img)
        For i = 1 To nMaxCount

            datas = nSelectGazou(i)
            If datas <= nGazouMax And datas > 0 Then
                fncGetImg(datas - 1, intImg, s, rc, w, H)

                x = (cnt Mod 20) * 66
                ' The row offset is rounded on assignment to Long: row 1 starts at 119 and row 2
                ' at 238.
                y = Int(cnt / 20) * 66 * 1.8

                ' A full-width black strip 118 px tall is painted at the start of each row, before
                ' that row's first image is drawn.
                If cnt Mod 20 = 0 Then
                    objGra.FillRectangle(Brushes.Black, 0, y, BmpWidth, 118)
                End If

                ' The bottom 10 px of the source region are dropped, and the rest is stretched
                ' into a 66x118 cell.
                objGra.DrawImage(Img2(intImg), New RectangleF(x, y, 66, 118), New RectangleF(s, rc, w, H - 10), GraphicsUnit.Pixel)
                cnt = cnt + 1
            End If
        Next i
        '*** JPEG 画像を保存

        If System.IO.File.Exists(SaveFileDialog1.FileName) Then
            System.IO.File.Delete(SaveFileDialog1.FileName)
        End If


        img.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Jpeg)
        objGra.Dispose()
        img.Dispose()


    End Sub

    Private Sub SSRibbon1_Click(sender As Object, e As EventArgs) Handles SSRibbon1.Click
        ' The USB key check runs before any printing work starts.
        Module_USBKey.Check_USBKEY()

        Dim hwndCurrent As IntPtr = IntPtr.Zero
        Dim hwndBackup As IntPtr = IntPtr.Zero
        Dim frmPreView As frmS0021

        Cursor = Cursors.WaitCursor

        pdc1.DocumentName = "画像印刷"

        ' If fnc_PrinterChk fails, the handler restores the cursor and stops.
        If fnc_PrinterChk() Then
        Else
            Cursor = Cursors.Default
            Exit Sub
        End If

        Try
            ' Takes global copies of the printer's DEVMODE and DEVNAMES and applies them to both
            ' the default page settings and the printer settings. The Finally block frees both
            ' copies with GlobalFree, including when an exception is thrown.
            hwndCurrent = pdc1.PrinterSettings.GetHdevmode()
            hwndBackup = pdc1.PrinterSettings.GetHdevnames()
            pdc1.DefaultPageSettings.SetHdevmode(hwndCurrent)
            pdc1.DefaultPageSettings.PrinterSettings.SetHdevnames(hwndBackup)
            pdc1.PrinterSettings.SetHdevmode(hwndCurrent)
            pdc1.PrinterSettings.SetHdevnames(hwndBackup)

        Catch ex As NotImplementedException
            ' Mono keeps no DEVMODE for a printer: the default printer's settings stay as they are.
        Finally
            If (hwndCurrent <> IntPtr.Zero) Then
                GlobalFree(hwndCurrent)
            End If
            If (hwndBackup <> IntPtr.Zero) Then
                GlobalFree(hwndBackup)
            End If
        End Try

        frmPreView = New frmS0021

        ' Replaces the printer settings with a new default PrinterSettings and sets landscape on
        ' the page settings. The preview then checks that a default printer name exists.
        pdc1.PrinterSettings = New System.Drawing.Printing.PrinterSettings
        pdc1.DefaultPageSettings.Landscape = True                               '印刷の向き指定


        frmPreView.ptg1.PrinterSettings = pdc1.PrinterSettings
        If frmPreView.ptg1.PrinterSettings.PrinterName = "" Then
            Call setMessage(1, "通常使うプリンタが選択されていません。")
            Cursor = Cursors.Default
            Exit Sub
        End If

        '       ptg1 への印刷の指定
        frmPreView.ptg1.Document = pdc1
        ' The same document is attached to the print dialog control and to the preview control, so
        ' the preview renders through pdc1_PrintPage.
        frmPreView.ppc1.Document = pdc1

        ' The output is always a single page, so page navigation is disabled and the page range is
        ' fixed to 1..1.
        frmPreView.BindingNavigatorMoveLastItem.Enabled = False
        frmPreView.BindingNavigatorMoveFirstItem.Enabled = False
        frmPreView.BindingNavigatorMoveNextItem.Enabled = False
        frmPreView.BindingNavigatorMovePreviousItem.Enabled = False
        frmPreView.BindingNavigatorPositionItem.ReadOnly = True
        frmPreView.ptg1.PrinterSettings.MinimumPage = 1
        frmPreView.ptg1.PrinterSettings.MaximumPage = 1
        frmPreView.ptg1.PrinterSettings.FromPage = 1
        frmPreView.ptg1.PrinterSettings.ToPage = 1

        frmPreView.BindingNavigatorCountItem.Text = "/ " & 1
        frmPreView.BindingNavigatorPositionItem.Text = 1

        'プレビュー

        frmPreView.ShowDialog(Me)
        ' After the modal preview closes, the form is disposed, its document reference is cleared,
        ' and a collection is forced.
        frmPreView.Dispose()
        frmPreView.ppc1.Document = Nothing
        frmPreView = Nothing
        GC.Collect()
        Cursor = Cursors.Default
        Exit Sub

    End Sub
    Private Sub pdc1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdc1.PrintPage
        Dim Mode As String
        GraphGazo = 2

        '20140316標準ベースから追加 ++++++START
        '標準ベース，食味計ベースどちらも長辺に余白が入ってしまう
        '長辺の原点の補正を行う。
        e.Graphics.TranslateTransform(-5, -5)   '用紙の原点を左上5mmに補正
        '20140316標準ベースから追加 ++++++END
        e.Graphics.PageUnit = GraphicsUnit.Millimeter

        '測定のモードを設定する
        Mode = Gamen

        ' Only the value "測定" selects Mode1. Every other value of Gamen goes to Mode2.
        Select Case Mode

            Case "測定"
                Mode1(e)

            Case Else
                Mode2(e)

        End Select

    End Sub

    ''' <summary>
    ''' Prints with InsatuSentubu first and Hidari second, on the same page arguments.
    ''' </summary>
    Sub Mode1(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        InsatuSentubu(e)
        Hidari(e)

    End Sub

    Sub Hidari2(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        Dim tdtype As String
        Dim flgHoka As String

        '開始位置に処理

        Align.Alignment = StringAlignment.Near
        Align.LineAlignment = StringAlignment.Near

        '文字設定
        fontSet = New Font("ＭＳ ゴシック", 20, FontStyle.Regular, GraphicsUnit.Point)

        ' cmdsw1 picks the table prefix for the field names read from Rs3. Any value other than
        ' 0..3 skips all drawing and only disposes the font.
        Select Case cmdsw1

            Case 0
                tdtype = "TDW"
            Case 1
                tdtype = "TDB"
            Case 2
                tdtype = "TDJ"
            Case 3
                tdtype = "TDO"

            Case Else
                GoTo EndBlock
        End Select

        With e.Graphics

            ' Pen width 0.1 is in page units, which is 0.1 mm under the millimetre unit that
            ' pdc1_PrintPage sets.
            PenStyle.Dispose()
            PenStyle = New Pen(Color.Black)
            PenStyle.Width = 1 * 0.1         '囲いの太さ

            'フォントを作る
            '枠囲い
            .DrawString(b1, fontSet, Brushes.Black, 15, 25, Align)     'フォント表示
            ' Frame at (13,20), 67 wide and 30*5+26 = 176 tall.
            .DrawRectangle(PenStyle, 13, 20, 67, 30 * 5 + 26)
            fontSet.Dispose()
            fontSet = New Font("ＭＳ ゴシック", 20, FontStyle.Bold, GraphicsUnit.Point)    'フォント作成
            .DrawString(b1, fontSet, Brushes.Black, 13, 10, Align)     'フォント表示

            'サンプルNo
            fontSet.Dispose()
            fontSet = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)    'フォント作成
            .DrawString("サンプルNo", fontSet, Brushes.Black, 14, (30 - 8), Align)     'フォント表示

            ' The recordset field decides only whether a sample number is printed. The text
            ' actually drawn comes from frmS001.txtSampleno.
            If IsDBNull(Rs3.Fields(tdtype & "_Main.サンプルNo").Value) Then
            Else
                .DrawString(frmS001.txtSampleno.Text, fontSet, Brushes.Black, (60 - 14), (30 - 8), Align)     'フォント表示
            End If

            'ソフトNo
            .DrawString("ソフトNo", fontSet, Brushes.Black, 14, (35 - 8), Align)     'フォント表示

            If IsDBNull(Rs3.Fields(tdtype & "_Main.ソフトNo").Value) Then
            Else
                .DrawString(Rs3.Fields(tdtype & "_Main.ソフトNo").Value, fontSet, Brushes.Black, (60 - 14), (35 - 8), Align)     'フォント表示
            End If

            ' The shared 受付番号 heading appears when either source is enabled. Each source then adds
            ' its own indented row at x=17, with its value in the value column at x=46.
            If blnhukeno Or blnhukeno_S Then
                '受付番号
                .DrawString("受付番号", fontSet, Brushes.Black, 14, (40 - 8), Align)     'フォント表示
            End If
            If blnhukeno Then
                .DrawString("穀粒判別器", fontSet, Brushes.Black, (22 - 5), (45 - 8), Align)     'フォント表示
                If IsDBNull(Rs3.Fields("受付番号").Value) Then
                Else
                    .DrawString(Rs3.Fields("受付番号").Value, fontSet, Brushes.Black, (60 - 14), (45 - 8), Align)     'フォント表示
                End If
            End If

            If blnhukeno_S Then
                .DrawString("食味計", fontSet, Brushes.Black, (22 - 5), (50 - 8), Align)     'フォント表示
                If IsDBNull(Rs3.Fields("食味測定受付番号").Value) Then
                Else
                    .DrawString(Rs3.Fields("食味測定受付番号").Value, fontSet, Brushes.Black, (60 - 14), (50 - 8), Align)     'フォント表示
                End If
            End If

            If blnhukecd Then
                '受付コード
                .DrawString("受付ｺｰﾄﾞ", fontSet, Brushes.Black, 14, (55 - 8), Align)     'フォント表示
                If IsDBNull(Rs3.Fields("受付コード").Value) Then
                Else
                    ' Numeric codes are padded to 12 digits, for example 1234 prints as
                    ' 000000001234. Non-numeric values print as all zeros.
                    If IsNumeric(Rs3.Fields("受付コード").Value) Then
                        .DrawString(Format(CLng(Rs3.Fields("受付コード").Value), "000000000000"), fontSet, Brushes.Black, (60 - 14), (55 - 8), Align)     'フォント表示
                    Else
                        .DrawString("000000000000", fontSet, Brushes.Black, (60 - 14), (55 - 8), Align)     'フォント表示
                    End If

                End If
            End If

            If blnhsokudate Or blnhsokudate_S Then
                '測定日付
                .DrawString("測定日付", fontSet, Brushes.Black, 14, (60 - 8), Align)     'フォント表示
            End If

            If blnhsokudate Then
                .DrawString("穀粒判別器", fontSet, Brushes.Black, (22 - 5), (65 - 8), Align)     'フォント表示
                If IsDBNull(Rs3.Fields("測定日付").Value) Then
                Else
                    ' Dates print only when IsDate accepts the value, formatted yyyy/MM/dd through
                    ' fncNullDateS. Values that are not dates leave the field blank.
                    If IsDate(Rs3.Fields("測定日付").Value) Then
                        .DrawString(fncNullDateS(Rs3.Fields("測定日付").Value, "yyyy/MM/dd", ""), fontSet, Brushes.Black, (60 - 14), (65 - 8), Align)     'フォント表示
                    End If
                End If
            End If

            If blnhsokudate_S Then
                .DrawString("食味計", fontSet, Brushes.Black, (22 - 5), (70 - 8), Align)     'フォント表示
                If IsDBNull(Rs3.Fields("食味値測定日").Value) Then
                Else
                    If IsDate(Rs3.Fields("食味値測定日").Value) Then
                        .DrawString(fncNullDateS(Rs3.Fields("食味値測定日").Value, "yyyy/MM/dd", ""), fontSet, Brushes.Black, (60 - 14), (70 - 8), Align)     'フォント表示
                    End If
                End If
            End If

            If blnhukedate Then
                .DrawString("受付日付", fontSet, Brushes.Black, 14, (80 - 8), Align)     'フォント表示
                If IsDBNull(Rs3.Fields("受付日付").Value) Then
                Else
                    If IsDate(Rs3.Fields("受付日付").Value) Then
                        .DrawString(fncNullDateS(Rs3.Fields("受付日付").Value, "yyyy/MM/dd", ""), fontSet, Brushes.Black, (60 - 14), (80 - 8), Align)     'フォント表示
                    End If
                End If
            End If

            If blnhnensan Then
                .DrawString("年　産", fontSet, Brushes.Black, 14, (85 - 8), Align)     'フォント表示
                If IsDBNull(Rs3.Fields("年産").Value) Then
                Else
                    .DrawString(Rs3.Fields("年産").Value, fontSet, Brushes.Black, (60 - 14), (85 - 8), Align)     'フォント表示
                End If
            End If

            If blnhlotNo Then
                .DrawString("ロットNo", fontSet, Brushes.Black, 14, (90 - 8), Align)
                If IsDBNull(Rs3.Fields("ロットNo").Value) Then
                Else
                    .DrawString(Rs3.Fields("ロットNo").Value, fontSet, Brushes.Black, (60 - 14), (90 - 8), Align)     'フォント表示
                End If
            End If

            If blnhhini Then
                .DrawString("品　位", fontSet, Brushes.Black, 14, (95 - 8), Align)     'フォント表示
                .DrawString(HiniCode1, fontSet, Brushes.Black, (60 - 14), (95 - 8), Align)     'フォント表示
            End If

            If blnhhinsyu Then
                .DrawString("品種名", fontSet, Brushes.Black, 14, (100 - 8), Align)
                ' The value is drawn into a 35x10 rectangle, so text longer than the rectangle is
                ' wrapped or clipped instead of running past the frame.
                .DrawString(HinsyuCode1, fontSet, Brushes.Black, New RectangleF((60 - 14), (100 - 8), 35, 26 - 16), Align)     'フォント表示

            End If

            If blnhFreeDate Then
                .DrawString(strJFreeDateN, fontSet, Brushes.Black, 14, (110 - 8), Align)     'フォント表示
                If IsDBNull(Rs3.Fields("自由日付").Value) Then
                Else
                    If IsDate(Rs3.Fields("自由日付").Value) Then
                        .DrawString(fncNullDateS(Rs3.Fields("自由日付").Value, "yyyy/MM/dd", ""), fontSet, Brushes.Black, (60 - 14), (110 - 8), Align)     'フォント表示
                    End If
                End If
            End If
            If blnhSyousuu1 Then
                .DrawString(strJSyousuu1N, fontSet, Brushes.Black, 14, (115 - 8), Align)     'フォント表示
                If IsDBNull(Rs3.Fields("自由項目小数点１").Value) Then
                Else
                    .DrawString(Rs3.Fields("自由項目小数点１").Value, fontSet, Brushes.Black, (60 - 14), (115 - 8), Align)     'フォント表示
                End If
            End If
            If blnhSyousuu2 Then
                .DrawString(strJSyousuu2N, fontSet, Brushes.Black, 14, (120 - 8), Align)     'フォント表示
                If IsDBNull(Rs3.Fields("自由項目小数点２").Value) Then
                Else
                    .DrawString(Rs3.Fields("自由項目小数点２").Value, fontSet, Brushes.Black, (60 - 14), (120 - 8), Align)     'フォント表示
                End If
            End If

            ' Each free item takes two rows: its caption from c1..c4 at the label column, and the
            ' value held in JiyuKomoku1..4 indented to x=25 on the following row.
            If blnhkoumoku1 Then
                .DrawString(c1, fontSet, Brushes.Black, 14, (125 - 8), Align)     'フォント表示
                .DrawString(JiyuKomoku1, fontSet, Brushes.Black, 25, (130 - 8), Align)     'フォント表示
            End If
            If blnhkoumoku2 Then
                .DrawString(c2, fontSet, Brushes.Black, 14, (135 - 8), Align)     'フォント表示
                .DrawString(JiyuKomoku2, fontSet, Brushes.Black, 25, (140 - 8), Align)     'フォント表示
            End If
            If blnhkoumoku3 Then
                .DrawString(c3, fontSet, Brushes.Black, 14, (145 - 8), Align)     'フォント表示
                .DrawString(JiyuKomoku3, fontSet, Brushes.Black, 25, (150 - 8), Align)     'フォント表示
            End If
            If blnhkoumoku4 Then
                .DrawString(c4, fontSet, Brushes.Black, 14, (155 - 8), Align)     'フォント表示
                .DrawString(JiyuKomoku4, fontSet, Brushes.Black, New RectangleF(25, (160 - 8), 50, 26 - 16), Align)     'フォント表示
            End If

            fontSet.Dispose()
            fontSet = New Font("ＭＳ ゴシック", 11, FontStyle.Bold, GraphicsUnit.Point)    'フォント作成

            ' The memo uses a smaller 11pt bold font. The text box at y=175 is 17 tall, and the
            ' memo text is confined to a 58x16 rectangle inside it.
            If blnhmemo Then
                .DrawString("メ　モ :", fontSet, Brushes.Black, (30 - 13), (190 - 20), Align)
                .DrawRectangle(PenStyle, 17.5F, (195 - 20), 58, (212 - 195))
                If IsDBNull(Rs3.Fields("メモ").Value) Then
                Else
                    .DrawString(Rs3.Fields("メモ").Value, fontSet, Brushes.Black, New RectangleF(17.5F, (196 - 20), 58, 16), Align)
                End If
            End If

        End With
' Reached both after normal drawing and from the unknown-cmdsw1 branch, so the current font is
' disposed on both paths.
EndBlock:
        fontSet.Dispose()

    End Sub


End Class
