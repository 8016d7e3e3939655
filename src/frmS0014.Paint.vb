' Clears the sample display on frmS001, reorders and shows or hides vaSpread1_Sheet1 columns from
' a stored layout, and repaints the classification frames and panels. The shared cmdsw1 picks the
' mode (0 to 3), which decides which string arrays are cleared and which table and connection give
' the layout. In mode 3, MasFlags_O bits decide whether a result column may be shown.
' fnc_SpreadChg reads layout rows and passes each item name to dspSpreadChange with a running
' column index by reference. The Paint handlers pass their Graphics to drawing methods on frmS001.
Partial Public Class frmS0014

    Inherits System.Windows.Forms.Form

    ' *** 解析項目 ***

    Friend WithEvents picMode_0 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' These are declared WithEvents so that Handles clauses can bind to them, as the two panel
    ''' Paint handlers below do.
    ''' </summary>
    Friend WithEvents picMode_2 As System.Windows.Forms.PictureBox
    Friend WithEvents picMode_1 As System.Windows.Forms.PictureBox
    Friend WithEvents picMode_3 As System.Windows.Forms.PictureBox
    Friend WithEvents txtMemo As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents txtUketukedate As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents txtUketukecd As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents txtSampleno As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents lblSoftNo As System.Windows.Forms.Label
    Friend WithEvents Panel_玄米小分類 As System.Windows.Forms.Panel
    Friend WithEvents Panel_醸造小分類 As System.Windows.Forms.Panel
    Friend WithEvents picMode_4 As System.Windows.Forms.PictureBox

    ''成分クリア
    Public Sub clearDrawBarChart2()
        Dim LngCnt As Long

        ' Every member here is reached through frmS001, not Me, so this clears that form's
        ' controls.
        With frmS001

            .lblSoftNo.Text = ""
            .txtSampleno.Text = ""
            Call fnc_UketukeTextSet("")
            .txtUketukecd.Text = ""
            Call fnc_SokuteiDateTextSet("")
            .txtUketukedate.Text = ""
            .txtNensan_0.Text = ""
            .txtMemo.Text = ""

            .txtLotNo_0.Text = ""
            .txtFreeDate_0.Clear()
            .txtFSyousuu1_0.Text = ""
            .txtFSyousuu2_0.Text = ""

            .picMode_0.BackgroundImage = Nothing
            .picMode_1.BackgroundImage = Nothing
            .picMode_2.BackgroundImage = Nothing
            .picMode_3.BackgroundImage = Nothing
            .picMode_4.BackgroundImage = Nothing

            ' Only the current mode's arrays are blanked: 0 clears the W arrays, 1 the B arrays
            ' and 2 the J arrays. Mode 3 clears none, and arrays of other modes keep their values.
            Select Case cmdsw1
                Case 0
                    ' UBound needs the array to exist; each element from 0 to UBound becomes an
                    ' empty string.
                    For LngCnt = 0 To UBound(.txtWDbunrui)
                        .txtWDbunrui(LngCnt) = ""
                    Next LngCnt

                    For LngCnt = 0 To UBound(.txtWTbunrui)
                        .txtWTbunrui(LngCnt) = ""
                    Next LngCnt

                    For LngCnt = 0 To UBound(.txtWSbunrui)
                        .txtWSbunrui(LngCnt) = ""
                    Next LngCnt

                Case 1
                    For LngCnt = 0 To UBound(.txtBDbunrui)
                        .txtBDbunrui(LngCnt) = ""
                    Next LngCnt

                    For LngCnt = 0 To UBound(.txtBTbunrui)
                        .txtBTbunrui(LngCnt) = ""
                    Next LngCnt

                    For LngCnt = 0 To UBound(.txtBSbunrui)
                        .txtBSbunrui(LngCnt) = ""
                    Next LngCnt

                Case 2
                    For LngCnt = 0 To UBound(.txtJDbunrui)
                        .txtJDbunrui(LngCnt) = ""
                    Next LngCnt

                    For LngCnt = 0 To UBound(.txtJTbunrui)
                        .txtJTbunrui(LngCnt) = ""
                    Next LngCnt

                    For LngCnt = 0 To UBound(.txtJSbunrui)
                        .txtJSbunrui(LngCnt) = ""
                    Next LngCnt

                Case 3
            End Select

            .txtSyokumiti = ""
            .txtAmirosu = ""
            .txtTanpaku = ""
            .txtDWA = ""
            .txtSuibun = ""
            .txtSibousando = ""


            .cmbHini.SelectedIndex = -1
            .cmbHinsyu_0.SelectedIndex = -1
            .txtKoumoku1_0.Text = ""
            .txtKoumoku2_0.Text = ""
            .txtKoumoku3_0.Text = ""
            .txtKoumoku4_0.Text = ""

            ' Errors from the combo resets are ignored so that one failure does not stop the rest
            ' of the clear; On Error GoTo 0 ends this right after.
            On Error Resume Next

            .cmbKoumoku1_0.SelectedIndex = -1
            .cmbKoumoku2_0.SelectedIndex = -1
            .cmbKoumoku3_0.SelectedIndex = -1
            .cmbKoumoku4_0.Text = ""
            .cmbKoumoku4_2_0.Text = ""

            On Error GoTo 0


            .txtK受付番号 = ""
            .txtK測定日付 = ""
            .txtS測定No = ""
            .txtS測定日付 = ""

            .VSDraw1.Image = Nothing
            .VSDraw2.Image = Nothing
            .VSDraw3.Image = Nothing
            .VSDraw4.Image = Nothing

            .txtN1_1.Text = ""
            .txtN1_2.Text = ""
            .txtH1_1.Text = ""
            .txtH1_2.Text = ""
            .txtA1_1.Text = ""
            .txtA1_2.Text = ""
            .txtW1_1.Text = ""
            .txtW1_2.Text = ""

        End With
    End Sub


    ''' <summary>
    ''' Returns -1 once the layout is applied and 0 in every other case: an unknown cmdsw1, no
    ''' layout row found, a failure reported by dspSpreadChange, or a caught runtime error, whose
    ''' message is shown. The ID 3 row is checked first. If it offers nothing usable, or
    ''' vaSpread2_1_Sheet1 has no rows, the ID 1 layout is applied; otherwise the ID 3 and ID 2 rows
    ''' are applied in that order.
    ''' </summary>
    Public Function fnc_SpreadChg() As Integer
        On Error GoTo fnc_SpreadChg_err
        Dim i As Integer
        Dim j As Integer
        Dim strSQL As String
        Dim strTableName As String

        Dim cnRDB As ADODB.Connection
        Dim flg As Boolean

        Dim rcd As ADODB.Recordset
        Dim x As Integer


        rcd = New ADODB.Recordset
        flg = False

        ' Each mode has its own table prefix and connection. For example, mode 1 reads TDB_検索
        ' through mCn4.
        Select Case cmdsw1
            Case 0
                strTableName = "TDW"
                cnRDB = mCn2
            Case 1
                strTableName = "TDB"
                cnRDB = mCn4
            Case 2
                strTableName = "TDJ"
                cnRDB = mCn6
            Case 3
                strTableName = "TDO"
                cnRDB = mCn8
            Case Else
                Exit Function
        End Select

        'parameter設定取得

        strSQL = "SELECT * FROM " & strTableName & "_検索 WHERE " & strTableName & "_検索.ID = 3 ORDER BY ID DESC"

        rcd.Open(strSQL, cnRDB, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
        ' flg stays True only if the ID 3 row has nothing usable; an empty result also leaves it
        ' True.
        flg = True

        If rcd.RecordCount > 0 Then
            x = 1
            ' Scans 項目1 to 項目50 and stops at the first usable item. Outside mode 3, any non-empty
            ' item is usable. In mode 3, a result name is usable when its MasFlags_O bit is set (1
            ' 食味値, 8 アミロース, 2 タンパク質 or D/W/A, 4 水分, 16 脂肪酸度), and any other non-empty name is
            ' usable as well.
            Do While x <= 50
                If fncNullString(rcd.Fields("項目" & x).Value, "") <> "" Then
                    If cmdsw1 = 3 Then

                        Select Case rcd.Fields("項目" & x).Value

                            Case Is = "食味値"
                                If (MasFlags_O And 1) Then
                                    flg = False
                                End If
                            Case Is = "アミロース"
                                If (MasFlags_O And 8) Then
                                    flg = False
                                End If
                            Case Is = "タンパク質", "D/W/A"
                                If (MasFlags_O And 2) Then
                                    flg = False
                                End If
                            Case Is = "水分"
                                If (MasFlags_O And 4) Then
                                    flg = False
                                End If
                            Case Is = "脂肪酸度"
                                If (MasFlags_O And 16) Then
                                    flg = False
                                End If
                            Case Else

                                flg = False
                        End Select
                    Else
                        flg = False
                    End If

                    If flg = False Then
                        Exit Do
                    End If
                End If
                x = x + 1
            Loop
        End If
        rcd.Close()

        ' ORDER BY ID DESC puts the ID 3 row before ID 2. For example, in mode 3 with MasFlags_O =
        ' 0 and an ID 3 row listing only 食味値 and 水分, no bit is set and flg stays True, so the ID 1
        ' layout is used.
        If vaSpread2_1_Sheet1.RowCount = 0 Or flg = True Then
            strSQL = "SELECT * FROM " & strTableName & "_検索 WHERE " & strTableName & "_検索.ID = 1 " & _
                    "     ORDER BY " & strTableName & "_検索.ID DESC"
        Else
            strSQL = "SELECT * FROM " & strTableName & "_検索 WHERE " & strTableName & "_検索.ID in (2,3) ORDER BY " & strTableName & "_検索.ID DESC"
        End If

        rcd.Open(strSQL, cnRDB, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        If rcd.RecordCount = 0 Then
            rcd.Close()
            Exit Function
        End If
        ' idx is the next target column position. dspSpreadChange advances it for each column it
        ' places, so later items land after earlier ones, across both rows.
        Dim idx As Integer
        idx = 1
        '横項目メイン表示

        Dim flg2 As Boolean
        With vaSpread1_Sheet1

            Dim rtn As Integer

            ' flg2 turns True once an item from an ID 1 or ID 3 row is processed. After that, ID 2
            ' items are still moved into order but hidden.
            flg2 = False

            For i = 1 To rcd.RecordCount

                ' The item number j follows the sheet's column count, not the 50 item fields; a
                ' field that cannot be read ends in the error handler.
                For j = 1 To .Columns.Count - 1
                    rtn = 0
                    flg = True
                    If rcd.Fields("ID").Value = 2 Then
                        If flg2 = True Then
                            flg = False
                        End If
                    Else
                        flg = True



                        ' In mode 3, a known result name is shown only when its MasFlags_O bit is
                        ' set, using the same bits as the scan above. Unlisted names keep flg
                        ' True.
                        If cmdsw1 = 3 Then

                            Select Case rcd.Fields("項目" & j).Value

                                Case Is = "食味値"
                                    If (MasFlags_O And 1) Then
                                    Else
                                        flg = False
                                    End If
                                Case Is = "アミロース"
                                    If (MasFlags_O And 8) Then
                                    Else
                                        flg = False
                                    End If
                                Case Is = "タンパク質", "D/W/A"
                                    If (MasFlags_O And 2) Then
                                    Else
                                        flg = False
                                    End If
                                Case Is = "水分"
                                    If (MasFlags_O And 4) Then
                                    Else
                                        flg = False
                                    End If
                                Case Is = "脂肪酸度"
                                    If (MasFlags_O And 16) Then
                                    Else
                                        flg = False
                                    End If
                            End Select
                        End If
                    End If

                    rtn = dspSpreadChange(fncNullString(rcd.Fields("項目" & j).Value, ""), idx, flg)
                    ' 0 means the item was processed, 1 means a blank item that skips the rest of
                    ' this row, and 2 means a failure that closes the recordset and returns 0.
                    Select Case rtn
                        Case 0
                            If rcd.Fields("ID").Value = 3 Or rcd.Fields("ID").Value = 1 Then
                                flg2 = True
                            End If
                        Case 1
                            Exit For
                        Case 2
                            rcd.Close()
                            fnc_SpreadChg = 0
                            Exit Function
                    End Select
                Next j

                rcd.MoveNext()
            Next i
        End With


        rcd.Close()

        fnc_SpreadChg = -1
        Exit Function

' The recordset is closed only if it is still open, since an error may occur before or after Open.
fnc_SpreadChg_err:
        MsgBox(Err.Description)
        If Not rcd Is Nothing AndAlso (rcd.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then
            rcd.Close()
        End If
        fnc_SpreadChg = 0
    End Function

    ''' <summary>
    ''' Maps one item name to column keys. For each key it finds the first column from index 1 whose
    ''' header tag or label matches, sets Visible to ViewMode, moves the column to StartIndex if it
    ''' is not already there, and advances StartIndex. Returns 0 when done, even if nothing matched,
    ''' 1 for an empty name and 2 on error. For example, with StartIndex 4 and two matching keys,
    ''' the columns go to 4 and 5, and the caller's index becomes 6.
    ''' </summary>
    Private Function dspSpreadChange(ByVal KoumokuMei As String, ByRef StartIndex As Integer, ByVal ViewMode As Boolean) As Integer
        Dim j As Integer
        Dim cnt As Integer
        Dim k As String()
        On Error GoTo dspSpreadChange_Err

        ' Cases are tried in order, so the first equal value wins, including among the four
        ' strJiyuKoumoku names.
        Select Case KoumokuMei
            Case "自由項目 日付"
                k = {strJiyuDate}
            Case "自由項目 小数点１"
                k = {strJiyuSuu1}
            Case "自由項目 小数点２"
                k = {strJiyuSuu2}
            Case strJiyuKoumoku1
                k = {strJiyuKoumoku1}
            Case strJiyuKoumoku2
                k = {strJiyuKoumoku2}
            Case strJiyuKoumoku3
                k = {strJiyuKoumoku3}
            Case strJiyuKoumoku4
                k = {strJiyuKoumoku4}
            Case ""
                '空白はスルー
                Return 1
            Case Else
                ' A name found in HashSpread expands to the keys stored there, iterated from a
                ' clone. An unknown name is used as its own single key.
                If HashSpread.ContainsKey(KoumokuMei) Then
                    Dim col As String() = New String(0) {}
                    col = HashSpread(KoumokuMei).Clone
                    k = col
                Else
                    k = {KoumokuMei}
                End If
        End Select

        With vaSpread1_Sheet1


            For cnt = 0 To UBound(k)
                For j = 1 To .Columns.Count - 1
                    ' Keys with no matching column leave StartIndex unchanged.
                    If k(cnt) = .ColumnHeader.Cells(0, j).Tag Then
                        .Columns(j).Visible = ViewMode

                        If j = StartIndex Then
                        Else
                            .MoveColumn(j, StartIndex, True)
                        End If
                        StartIndex = StartIndex + 1
                        Exit For
                    Else
                        If k(cnt) = .Columns(j).Label Then
                            .Columns(j).Visible = ViewMode
                            If j = StartIndex Then
                            Else
                                .MoveColumn(j, StartIndex, True)
                            End If
                            StartIndex = StartIndex + 1
                            Exit For
                        End If
                    End If
                Next j
            Next cnt
        End With
        Return 0

dspSpreadChange_Err:
        Return 2
    End Function
    ''' <summary>
    ''' Each Frame handler draws through frmS001: the two date painters with 200, 16 and 470, 16,
    ''' then 食味判定値_Paint. That call gets False for the 精米 frames and True for the 玄米, 醸造 and その他
    ''' frames.
    ''' </summary>
    Private Sub Frame_精米小分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_精米小分類.Paint
        With frmS001
            .穀粒判別器_日付_Paint(e.Graphics, 200, 16)
            .食味計_日付_Paint(e.Graphics, 470, 16)
            .食味判定値_Paint(False, e.Graphics, 20)
        End With

    End Sub

    ''' <summary>
    ''' Each Panel handler passes the panel's vertical scroll value current at repaint time along
    ''' with the Graphics.
    ''' </summary>
    Private Sub Panel_精米小分類_Paint(sender As Object, e As PaintEventArgs) Handles Panel_精米小分類.Paint
        With frmS001
            .Draw_精米小分類(e.Graphics, Panel_精米小分類.VerticalScroll.Value)
        End With

    End Sub

    Private Sub Frame_玄米小分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_玄米小分類.Paint
        With frmS001
            .穀粒判別器_日付_Paint(e.Graphics, 200, 16)
            .食味計_日付_Paint(e.Graphics, 470, 16)
            .食味判定値_Paint(True, e.Graphics, 20)
        End With

    End Sub

    Private Sub Panel_玄米小分類_Paint(sender As Object, e As PaintEventArgs) Handles Panel_玄米小分類.Paint
        With frmS001
            .Draw_玄米小分類(e.Graphics, Panel_玄米小分類.VerticalScroll.Value)
        End With
    End Sub

    Private Sub Frame_醸造小分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_醸造小分類.Paint
        With frmS001
            .穀粒判別器_日付_Paint(e.Graphics, 200, 16)
            .食味計_日付_Paint(e.Graphics, 470, 16)
            .食味判定値_Paint(True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Panel_醸造小分類_Paint(sender As Object, e As PaintEventArgs) Handles Panel_醸造小分類.Paint
        With frmS001
            .Draw_醸造小分類(e.Graphics, Panel_醸造小分類.VerticalScroll.Value)
        End With
    End Sub


    ''' <summary>
    ''' The 中分類 and 大分類 frames run their Draw_ method first, so the dates and 食味判定値 are painted over
    ''' its output.
    ''' </summary>
    Private Sub Frame_精米中分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_精米中分類.Paint
        With frmS001
            .Draw_精米中分類(e.Graphics)
            .穀粒判別器_日付_Paint(e.Graphics, 200, 16)
            .食味計_日付_Paint(e.Graphics, 470, 16)
            .食味判定値_Paint(False, e.Graphics, 20)

        End With
    End Sub

    Private Sub Frame_玄米中分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_玄米中分類.Paint
        With frmS001
            .Draw_玄米中分類(e.Graphics)
            .穀粒判別器_日付_Paint(e.Graphics, 200, 16)
            .食味計_日付_Paint(e.Graphics, 470, 16)
            .食味判定値_Paint(True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Frame_醸造中分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_醸造中分類.Paint
        With frmS001
            .Draw_醸造中分類(e.Graphics)
            .穀粒判別器_日付_Paint(e.Graphics, 200, 16)
            .食味計_日付_Paint(e.Graphics, 470, 16)
            .食味判定値_Paint(True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Frame_精米大分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_精米大分類.Paint
        With frmS001
            .Draw_精米大分類(e.Graphics)
            .穀粒判別器_日付_Paint(e.Graphics, 200, 16)
            .食味計_日付_Paint(e.Graphics, 470, 16)
            .食味判定値_Paint(False, e.Graphics, 20)
        End With
    End Sub

    Private Sub Frame_玄米大分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_玄米大分類.Paint
        With frmS001
            .Draw_玄米大分類(e.Graphics)
            .穀粒判別器_日付_Paint(e.Graphics, 200, 16)
            .食味計_日付_Paint(e.Graphics, 470, 16)
            .食味判定値_Paint(True, e.Graphics, 20)
        End With
    End Sub

    Private Sub Frame_醸造大分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_醸造大分類.Paint
        With frmS001
            .Draw_醸造大分類(e.Graphics)
            .穀粒判別器_日付_Paint(e.Graphics, 200, 16)
            .食味計_日付_Paint(e.Graphics, 470, 16)
            .食味判定値_Paint(True, e.Graphics, 20)
        End With
    End Sub

    ''' <summary>
    ''' Unlike the other frames, その他 omits the 穀粒判別器 date.
    ''' </summary>
    Private Sub Frame_その他_Paint(sender As Object, e As PaintEventArgs) Handles Frame_その他.Paint
        With frmS001
            .食味計_日付_Paint(e.Graphics, 470, 16)
            .食味判定値_Paint(True, e.Graphics, 20)
        End With

    End Sub

    ''' <summary>
    ''' Draws MasName_Sokutei centred both ways in a rectangle the size of the control, in a
    ''' 20-pixel bold font. The font and format are created on each paint and disposed afterwards.
    ''' </summary>
    Private Sub Image_SonohokaS_Paint(sender As Object, e As PaintEventArgs) Handles Image_SonohokaS.Paint
        Dim fmt As New System.Drawing.StringFormat
        fmt.Alignment = System.Drawing.StringAlignment.Center
        fmt.LineAlignment = System.Drawing.StringAlignment.Center

        Dim f As New System.Drawing.Font("MS UI Gothic", 20, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)


        e.Graphics.DrawString(MasName_Sokutei, f, Brushes.Black, New Rectangle(0, 0, Image_SonohokaS.Width, Image_SonohokaS.Height), fmt)
        f.Dispose()
        fmt.Dispose()
    End Sub
End Class
