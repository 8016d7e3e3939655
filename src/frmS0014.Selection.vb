' Handles the list form's ribbon buttons, grid clicks and selection changes, and fills the detail
' area for the record under the cursor. The shared value cmdsw1 picks one of four modes, and each
' mode has its own key pair (svKey1/2, svKey3/4, svKey5/6 or svKey7/8), recordset and count. Grid
' rows line up with DataKeysv, which supplies the keys for a clicked row. sentakuData turns the
' checked rows into DataKey and lngKeycnt, so it must run before any action that needs a
' selection. The close button finds the remembered record again in the current mode and hands
' control back to frmS001.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.BaseCellType
Imports GrapeCity.Win.Buttons
Imports GrapeCity.Win.Editors

Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses the branch by the clicked button's Name. Every branch except the close button falls
    ''' through to reset the cursor and refresh the count labels at the end.
    ''' </summary>
    Private Sub SSRibbon1_Click(sender As Object, e As EventArgs) Handles SSRibbon1_0.Click, SSRibbon1_1.Click, SSRibbon1_2.Click, SSRibbon1_3.Click, SSRibbon1_4.Click, SSRibbon1_5.Click, SSRibbon1_6.Click, SSRibbon1_7.Click, SSRibbon1_8.Click

        '------------------------------------------------------------------------------------------------------------------------------------------
        'å‚™è€ƒ      : ï½ºï¾Œï½°ï¾™ï¾Œï¾žï¾€ï¾ï¾‚å¤‰æ›´
        '------------------------------------------------------------------------------------------------------------------------------------------
        ' ** ヘッダー **

        Dim WKey1 As Long
        Dim WKey2 As Long
        Dim i As Long
        Dim vw_Key As Long
        Dim inti As Integer

        Dim sapcontour As GrapeCity.Win.Buttons.GcShapeButton = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)


        ' ** 前処理 **

        gamen = "一覧"

        ' Called before the cursor changes and before any branch, so every button goes through it
        ' first.
        Check_USBKEY()

        Me.Cursor = Cursors.WaitCursor


        ' ** イベント内処理 **
        Dim sapLB As GrapeCity.Win.Buttons.GcShapeButton = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)
        Select Case sapLB.Name
            Case "SSRibbon1_0"
                ' The grid and both counters are cleared before the search dialog opens. With
                ' spMeisaicnt at 0, sentakuData returns at once, so no stale selection survives a
                ' new search.
                clSpread()
                spMeisaicnt = 0
                lngKeycnt = 0
                frmS0015.ShowDialog(Me)

            Case "SSRibbon1_1" 'ï¾ï½°ï½¶ï¾žï¾‘ï½°
                If vaSpread1_Sheet1.RowCount <= 0 Then
                    setMessage(1, "データがありません。")
                Else
                    ' DataKey is rebuilt from the checked rows first, so delData is reached only
                    ' when lngKeycnt shows at least one checked row.
                    sentakuData()
                    If lngKeycnt = 0 Then
                        setMessage(1, "データを選択してください。")
                    Else
                        delData()
                    End If
                End If

            Case "SSRibbon1_2" 'ï¾Šï½²ï¾ï½¹ï¾žï¾—ï½­ï½±
                If vaSpread1_Sheet1.RowCount <= 0 Then
                    setMessage(1, "データがありません。")
                Else
                    With Form_Gazou
                        ' The mode picks which key pair and which frmS001 text field is passed to
                        ' the image form. nRiceMode is 1, 0 and 2 for modes 0, 1 and 2. Mode 3
                        ' jumps past the dialog, so no image form is shown.
                        Select Case cmdsw1
                            Case 0  'ï¾Œï½°ï¾™
                                .nSoftNo = svKey1
                                .nSampleNo = svKey2
                                .nGazouMax = frmS001.txtWDbunrui(13)
                                .nRiceMode = 1
                            Case 1  'ï½ºï¾žï¾™
                                .nSoftNo = svKey3
                                .nSampleNo = svKey4
                                .nGazouMax = frmS001.txtBDbunrui(10)
                                .nRiceMode = 0
                            Case 2  'ï¾‚ï½½ï½¶ï½½ï¾„ï¾™
                                .nSoftNo = svKey5
                                .nSampleNo = svKey6
                                .nGazouMax = frmS001.txtJDbunrui(19)
                                .nRiceMode = 2
                            Case 3  'ï½ªï¾ï½§ï½®ï¾Œï½°ï¾™
                                GoTo Gazou_Skip
                        End Select

                        ' Both conditions are checked together, and VB's And does not
                        ' short-circuit, so fnc_GazouChk runs even when bGazou is False. The
                        ' dialog opens only when both are true.
                        If .fnc_GazouChk() And .bGazou = True Then
                            .ShowDialog(Me)
                            .Close()
                            .Dispose()
                            GC.Collect()
                        End If

Gazou_Skip:
                    End With

                End If
            ' No empty-grid or selection check is made here, so this dialog opens in any state.
            Case "SSRibbon1_3" 'ï¾‚ï¾™ï¾›ï½°ï½¸
                frmS0034.ShowDialog(Me)
                frmS0034.Dispose()
                GC.Collect()

            Case "SSRibbon1_4" 'ï¾Šï¾ï½°ï½²ï¾ï¾žï¾‘ï½°
                If vaSpread1_Sheet1.RowCount <= 0 Then
                    setMessage(1, "データがありません。")
                Else
                    sentakuData()
                    If lngKeycnt = 0 Then
                        setMessage(1, "データを選択してください。")
                    Else
                        frmS0012.ShowDialog(Me)
                        frmS0012.Dispose()
                        GC.Collect()
                    End If
                End If

            Case "SSRibbon1_5" 'ï¾ï¾˜ï¾†ï½½ï¾ï¾œï½®ï¾ï¾ï½¸ï¾žï½°ï¾šï¾‚ï¾žï¾—ï½­ï½±
                If vaSpread1_Sheet1.RowCount <= 0 Then
                    setMessage(1, "データがありません。")
                Else
                    sentakuData()
                    If lngKeycnt = 0 Then
                        setMessage(1, "データが選択されていません。")
                    Else
                        ' This form is hidden rather than closed, so its grid, DataKey and key
                        ' values are still there when it is shown again.
                        frmS003.Show()
                        Me.Hide()
                    End If
                End If

            Case "SSRibbon1_6" 'ï¾˜ï¾˜ï¾›ï¾ï½°ï½¶ï¾žï¾‘ï½°
                If vaSpread1_Sheet1.RowCount <= 0 Then
                    setMessage(1, "データがありません。")
                Else
                    sentakuData()
                    If lngKeycnt = 0 Then
                        setMessage(1, "データを選択してください。")
                    Else
                        With Form_Ryusen
                            .ShowDialog(Me)
                            .Dispose()
                            GC.Collect()
                        End With
                    End If

                End If

            Case "SSRibbon1_7" 'é–‰ã˜ã‚‹

                ' For the current mode the detail recordset is reloaded, and the record whose keys
                ' match the ones saved below is looked for. If it is not found, the first record
                ' is used. The result is then shown on frmS001.
                Select Case cmdsw1
                    Case 0
                        ' ADO raises an error when an already open Recordset is opened again, so
                        ' the recordset is closed before getMeisaiW runs.
                        If mRs2.State <> ADODB.ObjectStateEnum.adStateClosed Then mRs2.Close()
                        ' The keys are saved first because the loop overwrites svKey1/svKey2 with
                        ' each record it visits.
                        WKey1 = svKey1
                        WKey2 = svKey2

                        If getMeisaiW() = 0 Then

                            ' The search runs only when there is more than one record. Example:
                            ' lngWcount=3 and saved keys (5,12). Record 1 has (5,10), so there is
                            ' no match and MoveNext runs. Record 2 has (5,12), so it is displayed
                            ' and the jump to Proc_fin skips the fallback.
                            If lngWcount > 1 Then
                                For i = 1 To lngWcount

                                    'ï¾„ï¾’ï¾žï¾šï½³ï¾ï¾„ï½·ï¾ï¾‚ï¾žï½¾
                                    svKey1 = CInt(mRs2.Fields("TDW_Main.ソフトNo").Value)
                                    svKey2 = CInt(mRs2.Fields("TDW_Main.サンプルNo").Value)


                                    If WKey1 = svKey1 And WKey2 = svKey2 Then
                                        frmS001.dspMeisaiW()
                                        If getGraphW() = 0 Then
                                            Call frmS001.dspGraphW()
                                        End If
                                        GoTo Proc_fin
                                    End If

                                    mRs2.MoveNext()
                                Next
                            End If

                            ' This is reached when there is no match or only one record. It
                            ' rewinds to the first record, so the key pair then names that record
                            ' instead of the saved one.
                            mRs2.MoveFirst()

                            'ï¾„ï¾’ï¾žï¾šï½³ï¾ï¾„ï½·ï¾ï¾‚ï¾žï½¾
                            svKey1 = CInt(mRs2.Fields("TDW_Main.ソフトNo").Value)
                            svKey2 = CInt(mRs2.Fields("TDW_Main.サンプルNo").Value)

                            frmS001.dspMeisaiW()
                            If getGraphW() = 0 Then
                                Call frmS001.dspGraphW()
                            End If

Proc_fin:
                        Else
                            ' When getMeisaiW returns nonzero, only the chart is cleared. frmS001
                            ' is still shown by the common code after this Select.
                            clearDrawBarChart2()

                        End If


                    ' Same search and fallback as mode 0, using mRs4, lngBcount and svKey3/svKey4
                    ' with the TDB_Main key columns.
                    Case 1
                        If mRs4.State <> ADODB.ObjectStateEnum.adStateClosed Then mRs4.Close()
                        WKey1 = svKey3
                        WKey2 = svKey4

                        If getMeisaiB() = 0 Then

                            If lngBcount > 1 Then
                                For i = 1 To lngBcount
                                    'ï¾„ï¾’ï¾žï¾šï½³ï¾ï¾„ï½·ï¾ï¾‚ï¾žï½¾
                                    svKey3 = CInt(mRs4.Fields("TDB_Main.ソフトNo").Value)
                                    svKey4 = CInt(mRs4.Fields("TDB_Main.サンプルNo").Value)

                                    If WKey1 = svKey3 And WKey2 = svKey4 Then
                                        frmS001.dspMeisaiB()
                                        If getGraphB() = 0 Then
                                            Call frmS001.dspGraphB()
                                        End If
                                        GoTo Proc_fin2
                                    End If

                                    mRs4.MoveNext()
                                Next
                            End If

                            mRs4.MoveFirst()
                            'ï¾„ï¾’ï¾žï¾šï½³ï¾ï¾„ï½·ï¾ï¾‚ï¾žï½¾
                            svKey3 = CInt(mRs4.Fields("TDB_Main.ソフトNo").Value)
                            svKey4 = CInt(mRs4.Fields("TDB_Main.サンプルNo").Value)

                            frmS001.dspMeisaiB()
                            If getGraphB() = 0 Then
                                Call frmS001.dspGraphB()
                            End If

Proc_fin2:
                        Else
                            clearDrawBarChart2()

                        End If


                    ' Same pattern again, using mRs104, lngJcount and svKey5/svKey6 with the
                    ' TDJ_Main key columns.
                    Case 2
                        If mRs104.State <> ADODB.ObjectStateEnum.adStateClosed Then mRs104.Close()
                        WKey1 = svKey5
                        WKey2 = svKey6

                        If getMeisaiJ() = 0 Then

                            If lngJcount > 1 Then
                                For i = 1 To lngJcount
                                    'ï¾„ï¾’ï¾žï¾šï½³ï¾ï¾„ï½·ï¾ï¾‚ï¾žï½¾
                                    svKey5 = CInt(mRs104.Fields("TDJ_Main.ソフトNo").Value)
                                    svKey6 = CInt(mRs104.Fields("TDJ_Main.サンプルNo").Value)

                                    If WKey1 = svKey5 And WKey2 = svKey6 Then
                                        frmS001.dspMeisaiJ()
                                        If getGraphJ() = 0 Then
                                            Call frmS001.dspGraphJ()
                                        End If
                                        GoTo Proc_fin3
                                    End If

                                    mRs104.MoveNext()
                                Next
                            End If

                            mRs104.MoveFirst()
                            'ï¾„ï¾’ï¾žï¾šï½³ï¾ï¾„ï½·ï¾ï¾‚ï¾žï½¾
                            svKey5 = CInt(mRs104.Fields("TDJ_Main.ソフトNo").Value)
                            svKey6 = CInt(mRs104.Fields("TDJ_Main.サンプルNo").Value)

                            frmS001.dspMeisaiJ()
                            If getGraphJ() = 0 Then
                                Call frmS001.dspGraphJ()
                            End If

Proc_fin3:
                        Else
                            clearDrawBarChart2()

                        End If


                    ' Mode 3 follows the same search, but it shows only the detail and has no
                    ' graph step.
                    Case 3


                        If mRs204.State <> ADODB.ObjectStateEnum.adStateClosed Then mRs204.Close()
                        WKey1 = svKey7
                        WKey2 = svKey8

                        If getMeisaiO() = 0 Then

                            If lngOcount > 1 Then
                                For i = 1 To lngOcount
                                    'ï¾„ï¾’ï¾žï¾šï½³ï¾ï¾„ï½·ï¾ï¾‚ï¾žï½¾
                                    svKey7 = CInt(mRs204.Fields("TDO_Main.ソフトNo").Value)
                                    svKey8 = CInt(mRs204.Fields("TDO_Main.サンプルNo").Value)

                                    If WKey1 = svKey7 And WKey2 = svKey8 Then
                                        frmS001.dspMeisaiO()
                                        GoTo Proc_fin4
                                    End If

                                    mRs204.MoveNext()
                                Next
                            End If

                            mRs204.MoveFirst()
                            'ï¾„ï¾’ï¾žï¾šï½³ï¾ï¾„ï½·ï¾ï¾‚ï¾žï½¾
                            svKey7 = CInt(mRs204.Fields("TDO_Main.ソフトNo").Value)
                            svKey8 = CInt(mRs204.Fields("TDO_Main.サンプルNo").Value)

                            frmS001.dspMeisaiO()

Proc_fin4:
                        Else
                            clearDrawBarChart2()

                        End If

                End Select

                ' After the per-mode restore, this form and frmS0015 are closed and disposed. Exit
                ' Sub then skips the cursor reset and the count labels, because this form is
                ' already gone.
                frmS001.dspMaster()
                frmS001.Show()
                frmS0015.Close()
                frmS0015.Dispose()
                Me.Close()
                Me.Dispose()
                GC.Collect()
                Exit Sub

            Case "SSRibbon1_8"
                If vaSpread1_Sheet1.RowCount <= 0 Then
                    setMessage(1, "データがありません。")
                Else
                    sentakuData()
                    If lngKeycnt = 0 Then
                        setMessage(1, "データを選択してください。")
                    Else

                        'æŒ‡å®šãƒ•ã‚©ãƒ«ãƒ€å–å¾—
                        frmS0036.ShowDialog(Me)
                        frmS0036.Dispose()
                        GC.Collect()

                        If DataFolder <> "Cancel" Then
                            ' The grid is reloaded and DataKey is cut back to one element, because
                            ' the old selection pointed at rows that no longer exist. clMenu runs
                            ' when the reload leaves the grid empty.
                            reSpread()
                            ReDim DataKey(0)
                            If vaSpread1_Sheet1.RowCount <= 0 Then
                                clMenu()
                            End If

                            DataFolder = ""
                        Else
                            DataFolder = ""
                        End If
                    End If

                End If
        End Select


        ' lblSamplesu_0 shows the count for the current mode. lblSamplesu_1 shows the overall
        ' lngSamplesu.
        Me.Cursor = Cursors.Default

        '件数表示
        Select Case cmdsw1
            Case 0
                lblSamplesu_0.Text = CStr(lngWcount)
            Case 1
                lblSamplesu_0.Text = CStr(lngBcount)
            Case 2
                lblSamplesu_0.Text = CStr(lngJcount)
            Case 3
                lblSamplesu_0.Text = CStr(lngOcount)
        End Select

        lblSamplesu_1.Text = CStr(lngSamplesu)

    End Sub


    ''' <summary>
    ''' Shows one of two panels. Only the second one calls dspSkensaku, so its contents are
    ''' refreshed each time it is shown.
    ''' </summary>
    Private Sub SSRibbon4_0_Click(sender As Object, e As EventArgs) Handles SSRibbon4_0.Click, SSRibbon4_1.Click

        Dim spAC As GrapeCity.Win.Buttons.GcShapeButton = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)
        Select Case spAC.Name
            Case "SSRibbon4_0"
                SSPanel4_0.Visible = True
                SSPanel4_1.Visible = False
            Case "SSRibbon4_1"
                SSPanel4_0.Visible = False
                SSPanel4_1.Visible = True
                Call dspSkensaku()
        End Select
    End Sub

    ''' <summary>
    ''' Reads row ID=1 of the table sName &amp; "_検索". For example, sName "TDW" gives "SELECT * FROM
    ''' TDW_検索 WHERE TDW_検索.ID=1". It returns 3 when there is no row and 1 on an exception.
    ''' Otherwise the result is never assigned, so the function returns Integer's default of 0.
    ''' </summary>
    Private Function getKensakuInitial(ByRef sName As String, ByRef Cn As ADODB.Connection, ByRef Rs As ADODB.Recordset) As Integer
        Dim strFieldName As String
        Dim i As Long
        Dim Wsql As String
        Dim inti As Integer
        Dim exc As System.Exception

        '--------------------------------------------------------------------
        '   データの読み込み
        '--------------------------------------------------------------------
        Try
            'レコードセット取得
            Wsql = "SELECT * FROM " & sName & "_検索 WHERE " & sName & "_検索.ID=1"
            ' A static cursor is used because ADO gives a real RecordCount for it, while a
            ' forward-only cursor reports -1.
            Rs.Open(Wsql, Cn, ADODB.CursorTypeEnum.adOpenStatic)

            'エラー処理
            If Rs.RecordCount <= 0 Then
                '未入力
                getKensakuInitial = 3
                ' Exit Function inside Try still runs the Finally block, so the recordset is
                ' closed on this path too.
                Exit Function
            End If

            ' KensakusData gets elements 0 to 150 and is filled from index 1. Reading stops at the
            ' first empty 項目n. Example: 項目1 to 項目3 are filled and 項目4 is empty, so entries 1 to 3
            ' get their 項目/幅 pairs.
            ReDim KensakusData(150)
            inti = 1
            For i = 1 To 50
                '項目の取得
                strFieldName = "項目" & CStr(i)
                If fncNullString(Rs.Fields(strFieldName).Value, "") = "" Then
                    Exit For
                End If
                KensakusData(inti).Koumoku = fncNullString(Rs.Fields(strFieldName).Value, "")

                '箇所の取得
                strFieldName = "幅" & CStr(i)
                ' 幅n is assigned without a null check, unlike 項目n.
                KensakusData(inti).Haba = Rs.Fields(strFieldName).Value
                inti += 1
            Next i


        Catch exc

            '例外発生時の処理
            getKensakuInitial = 1

        Finally

            'レコードセットのクローズ
            If Rs.State = 1 Then Rs.Close()

        End Try

    End Function

    ''' <summary>
    ''' A click in column 0 toggles the check value. 0 becomes 1, and any other value becomes 0. For
    ''' any column, the row's keys from DataKeysv then go into the current mode's key pair and that
    ''' mode's detail is shown, so DataKeysv must follow the grid's row order.
    ''' </summary>
    Private Sub vaSpread1_CellClick(sender As Object, e As CellClickEventArgs) Handles vaSpread1.CellClick

        Dim sp As SheetView = vaSpread1_Sheet1
        ' Empty grids and header clicks are ignored, because they have no matching entry in
        ' DataKeysv.
        If sp.RowCount = 0 Then Exit Sub
        If e.ColumnHeader Then Exit Sub

        If e.Column = 0 Then
            sp.Cells(e.Row, 0).Value = VB.IIf(sp.Cells(e.Row, 0).Value = 0, 1, 0)
        End If

        Dim lng As Long
        lng = e.Row
        sp = Nothing
        Select Case cmdsw1
            Case 0
                svKey1 = DataKeysv(lng).SOFTNO
                svKey2 = DataKeysv(lng).SAMPLENO
                dspSel_W()
            Case 1
                svKey3 = DataKeysv(lng).SOFTNO
                svKey4 = DataKeysv(lng).SAMPLENO
                dspSel_B()
            Case 2
                svKey5 = DataKeysv(lng).SOFTNO
                svKey6 = DataKeysv(lng).SAMPLENO
                dspSel_J()
            Case 3
                svKey7 = DataKeysv(lng).SOFTNO
                svKey8 = DataKeysv(lng).SAMPLENO
                dspSel_O()
        End Select
    End Sub

    Private Sub vaSpread1_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles vaSpread1.SelectionChanged
        Dim sp As SheetView = vaSpread1_Sheet1
        If sp.RowCount = 0 Then Exit Sub

        Dim lng As Long
        ' Only the first row of the new selection range is used. A negative row is skipped because
        ' it cannot index DataKeysv.
        lng = e.Range.Row
        If lng < 0 Then Exit Sub
        sp = Nothing
        Select Case cmdsw1
            Case 0
                svKey1 = DataKeysv(lng).SOFTNO
                svKey2 = DataKeysv(lng).SAMPLENO
                dspSel_W()
            Case 1
                svKey3 = DataKeysv(lng).SOFTNO
                svKey4 = DataKeysv(lng).SAMPLENO
                dspSel_B()
            Case 2
                svKey5 = DataKeysv(lng).SOFTNO
                svKey6 = DataKeysv(lng).SAMPLENO
                dspSel_J()
            Case 3
                svKey7 = DataKeysv(lng).SOFTNO
                svKey8 = DataKeysv(lng).SAMPLENO
                dspSel_O()
        End Select

    End Sub

    ''' <summary>
    ''' Scans rows 0 to spMeisaicnt-1 and copies the keys of the rows checked in column 0 into
    ''' DataKey, starting at index 1. Example: rows 0 and 2 checked out of 4 give
    ''' DataKey(1)=DataKeysv(0), DataKey(2)=DataKeysv(2) and lngKeycnt=2.
    ''' </summary>
    Sub sentakuData()
        Dim i As Long
        Dim j As Long = 1

        ' With no detail rows, DataKey and lngKeycnt are left exactly as they were.
        If spMeisaicnt = 0 Then Exit Sub

        For i = 0 To spMeisaicnt - 1
            With vaSpread1_Sheet1
                If .Cells(i, 0).Value = 1 Then

                    If j = 1 Then
                        ' The first match uses ReDim without Preserve, which throws away the
                        ' previous selection. Later matches grow the array and keep the entries
                        ' already added.
                        ReDim DataKey(j)
                    Else
                        ReDim Preserve DataKey(j)
                    End If

                    DataKey(j).SAMPLENO = DataKeysv(i).SAMPLENO
                    DataKey(j).SOFTNO = DataKeysv(i).SOFTNO
                    lngKeycnt = j
                    j = j + 1
                End If
            End With
        Next i

        ' When nothing is checked, DataKey is cut back to a single element and lngKeycnt is set to
        ' 0. Callers use that 0 to report that no data is selected.
        If j = 1 Then
            ReDim DataKey(0)
            lngKeycnt = 0
        End If


    End Sub

    ''' <summary>
    ''' Fills the detail controls from the current record of Rs. Only the two key columns are
    ''' qualified with sName &amp; "_Main.", and the other columns are read by plain name.
    ''' </summary>
    Public Sub dspMeisai(ByRef sName As String, ByRef Rs As ADODB.Recordset)

        lblSoftNo.Text = Rs.Fields(sName & "_Main.ソフトNo").Value
        txtSampleno.Text = Rs.Fields(sName & "_Main.サンプルNo").Value

        txtUketukecd.Text = fncNullString(Rs.Fields("受付コード").Value, "")

        ' A date stored as the text "0:00:00" shows as blank. Any other value that is not a date
        ' also shows as blank.
        If fncNullString(Rs.Fields("受付日付").Value, "") = "0:00:00" Then
            txtUketukedate.Text = ""
        ElseIf IsDate(fncNullString(Rs.Fields("受付日付").Value, "")) = True Then
            txtUketukedate.Text = fncNullDateS(Rs.Fields("受付日付").Value, "yyyy/MM/dd", "")
        Else
            txtUketukedate.Text = ""
        End If

        ' A year of 0, or a null year, shows as blank instead of "0".
        If fncNullDataL(Rs.Fields("年産").Value, "0") = 0 Then
            txtNensan.Text = ""
        Else
            txtNensan.Text = fncNullString(Rs.Fields("年産").Value, "")
        End If

        txtLotNo.Text = fncNullString(Rs.Fields("ロットNo").Value, "")
        lngHini2 = Rs.Fields("品位コード").Value
        lngHinsyu2 = Rs.Fields("品種コード").Value
        lngJiyuucode21 = Rs.Fields("自由項目１コード").Value    'å‚™è€ƒè¿½åŠ 
        lngJiyuucode22 = Rs.Fields("自由項目２コード").Value    'å‚™è€ƒè¿½åŠ 
        lngJiyuucode23 = Rs.Fields("自由項目３コード").Value     'å‚™è€ƒè¿½åŠ 
        strJiyuucode24 = fncNullString(Rs.Fields("自由項目４コード").Value, "") '' å¤‰æ›´ï¼’ï¼ï¼‘ï¼”ï¼ï¼—ï¼ï¼’ï¼’

        ' strJiyuDate, strJiyuSuu1 and strJiyuSuu2 hold column names, so which columns are read
        ' depends on their current values.
        If IsDate(fncNullDateS(Rs.Fields(strJiyuDate).Value, "yyyy/MM/dd", "")) = True Then
            txtFreeDate.Text = fncNullDateS(Rs.Fields(strJiyuDate).Value, "yyyy/MM/dd", "")
        Else
            txtFreeDate.Text = ""
        End If

        ' A null becomes 0.0 and is then formatted with two decimals. For example, 3.5 becomes
        ' "3.50" and null becomes "0.00".
        txtFSyousuu1.Text = VB.Format(fncNullDataD(Rs.Fields(strJiyuSuu1).Value, "0.0"), "###0.00")
        txtFSyousuu2.Text = VB.Format(fncNullDataD(Rs.Fields(strJiyuSuu2).Value, "0.0"), "###0.00")

        txtMemo.Text = fncNullString(Rs.Fields("メモ").Value, "")


        'æ‰‹å‹•å´ï½½ï¾ï¾€ï½½ (è¿½åŠ 2011.7.13)
        picMode_3.Visible = True

        picMode_2.Visible = True
        picMode_0.Visible = True
        picMode_1.Visible = True

        picMode_4.Visible = True

        '厚み
        If Rs.Fields("受信項目厚み").Value Then
            picMode_3.Image = frmS001.picAtumi_0.Image
        Else
            picMode_3.Image = frmS001.picAtumi_1.Image
        End If


        '表胴割
        If Rs.Fields("受信項目表胴割").Value Then
            picMode_2.Image = frmS001.picDoukatu_0.Image
        Else
            picMode_2.Image = frmS001.picDoukatu_1.Image
        End If

        '表反射
        If Rs.Fields("受信項目表反射").Value Then
            picMode_0.Image = frmS001.picOmote_0.Image
        Else
            picMode_0.Image = frmS001.picOmote_1.Image
        End If

        '表透過
        If Rs.Fields("受信項目表透過").Value Then
            picMode_1.Image = frmS001.picOmote2_0.Image
        Else
            picMode_1.Image = frmS001.picOmote2_1.Image
        End If

        '裏面
        Dim strFileName As String
        ' The back-side indicator comes from whether an image file exists at the path built with
        ' type 5, not from a flag column. Integer.Parse throws if either key text is not a whole
        ' number.
        strFileName = GetGazouPathTypeName(Integer.Parse(lblSoftNo.Text), Integer.Parse(txtSampleno.Text), sName, 5)
        If System.IO.File.Exists(strFileName) Then

            picMode_4.Image = frmS001.picUra_0.Image
        Else
            picMode_4.Image = frmS001.picUra_1.Image
        End If

    End Sub

    ''' <summary>
    ''' Continues only when getSel_W returns 0. mRs6 is read by dspMeisai and closed at the end,
    ''' after dspMaster and dspMeisaiW have run, so each selection leaves it closed.
    ''' </summary>
    Sub dspSel_W()
        If getSel_W() <> 0 Then Exit Sub

        dspMeisai("TDW", mRs6)
        dspMaster()

        '明細読込み表示
        dspMeisaiW()
        mRs6.Close()

    End Sub


End Class
