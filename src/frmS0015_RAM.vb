' Saves, reloads and applies the narrowing (絞り込み) search conditions entered on this form.
' updSiborikomi turns the checked rows of two panels into one UPDATE of row ID=1 in a conditions
' table. getSiborikomi opens that row for the current mode. The search button handler validates
' the input, runs the mode's data fetch, fills or clears the result form frmS0014, calls the
' mode's updSiborikomi_ routine and then hides this form. The shared mode value cmdsw1 (0 to 3)
' decides which table, connection and module recordsets each step uses, so every step must read
' the same value.
Imports ADODB
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons

Partial Public Class frmS0015
    ''' <summary>
    ''' Search button; declaring it WithEvents is what lets SSRibbon1_Click attach to its Click
    ''' event through Handles.
    ''' </summary>
    Friend WithEvents SSRibbon1_0 As GcShapeButton


    ''' <summary>
    ''' 絞込み条件を更新
    ''' </summary>
    ''' <param name="Hash">画面上の入力内容</param>
    ''' <param name="sTableName">格納するテーブル名</param>
    ''' <param name="Cn">使用しているconnection</param>
    ''' <remarks></remarks>
    Public Function updSiborikomi(ByRef sTableName As String, ByRef Hash As Hashtable, _
                         ByRef Cn As Connection) As Integer

        ' Each Hash key is the first control number of a run, and its value is a list of codes. A
        ' code's first letter picks how that row's From/To inputs are read, and the rest of the
        ' code is the column name. A checked row writes column = -1 plus 前column and 後column. An
        ' unchecked row writes only column = 0, so its 前/後 columns keep their stored values. A
        ' code whose first letter matches no case adds nothing.
        Dim Icnt As Integer   '-- WHILE条件
        Dim wSQL As String    '-- UPDATE文
        Dim wStr, wrkStr As String
        Dim oPanel As Panel   '-- フォームのパネル
        Dim oChk As GcCheckBox

        Dim wcombo1, wcombo2 As GcComboBox
        Dim cFromData As String   '-- 検索項目1 FROM
        Dim cToData As String   '-- 検索項目1 TO

        Dim idx As Long
        Dim lngCode1 As Long
        Dim lngCode2 As Long

        Dim fromtime, totime As Decimal

        ' The update date always comes first in the SET list, so every later piece can simply
        ' start with ", ".
        wSQL = "UPDATE " & sTableName & " SET 更新日付='" & Format(Now, "yyyy/MM/dd") & "' "
        For Each Icnt In Hash.Keys
            ' Keys below 1000 use controls on SSPanel1_0 and keys of 1000 and above use
            ' SSPanel1_2. The control names carry the full number in both cases.
            If Icnt < 1000 Then
                oPanel = SSPanel1_0
            Else
                oPanel = SSPanel1_2
            End If

            ' Icnt goes up by one after every list entry, so the entries map to consecutive
            ' control numbers starting at the key. Example: key 5 with {"aCol1","*","cCol2"} reads
            ' SSCheck1_5 for Col1, skips 6, and reads SSCheck1_7 for Col2.
            For Each wStr In Hash(Icnt)
                ' "*" holds a position that has nothing to save, but it still uses up a control
                ' number.
                If wStr <> "*" Then

                    ' If the panel has no checkbox with this name, oChk is Nothing and the Checked
                    ' test below throws.
                    oChk = CType(oPanel.Controls("SSCheck1_" & Icnt), GcCheckBox)

                    wrkStr = Mid(wStr, 1, 1)
                    Select Case wrkStr
                        Case "a"
                            If oChk.Checked = True Then
                                cFromData = CStr(oPanel.Controls("imText1_F" & Icnt).Text)
                                cToData = CStr(oPanel.Controls("imText1_T" & Icnt).Text)

                                ' Kind a: CLng throws on empty or non-numeric text, so the values
                                ' must already be valid numbers. Example: From "10" and To "25"
                                ' append ", Col= -1, 前Col=10, 後Col=25".
                                wSQL = wSQL & ", " & Mid(wStr, 2) & "= -1"
                                'チェックありの場合は前回、後回も保存
                                wSQL = wSQL & ", 前" & Mid(wStr, 2) & "=" & CLng(cFromData)
                                wSQL = wSQL & ", 後" & Mid(wStr, 2) & "=" & CLng(cToData)
                            Else
                                'チェックなしの場合は前回、後回は空白
                                wSQL = wSQL & ", " & Mid(wStr, 2) & "= 0"
                            End If
                        Case "b"
                            '日付型
                            If oChk.Checked = True Then
                                cFromData = CStr(oPanel.Controls("imText1_F" & Icnt).Text)
                                cToData = CStr(oPanel.Controls("imText1_T" & Icnt).Text)

                                wSQL = wSQL & ", " & Mid(wStr, 2) & "= -1"
                                'チェックありの場合は前回、後回も保存
                                wSQL = wSQL & ", 前" & Mid(wStr, 2) & "= '" & IIf(cFromData = "____/__/__", "0", Replace(cFromData, "'", "''")) & "'"
                                wSQL = wSQL & ", 後" & Mid(wStr, 2) & "= '" & IIf(cToData = "____/__/__", "0", Replace(cToData, "'", "''")) & "'"
                            Else
                                'チェックなしの場合は前回、後回は空白
                                wSQL = wSQL & ", " & Mid(wStr, 2) & "= 0"
                            End If
                        Case "c"
                            '日付型
                            If oChk.Checked = True Then
                                cFromData = CStr(oPanel.Controls("imText1_F" & Icnt).Text)
                                cToData = CStr(oPanel.Controls("imText1_T" & Icnt).Text)

                                wSQL = wSQL & ", " & Mid(wStr, 2) & "= -1"
                                'チェックありの場合は前回、後回も保存
                                wSQL = wSQL & ", 前" & Mid(wStr, 2) & "= '" & Replace(cFromData, "'", "''") & "'"
                                wSQL = wSQL & ", 後" & Mid(wStr, 2) & "= '" & Replace(cToData, "'", "''") & "'"
                            Else
                                'チェックなしの場合は前回、後回は空白
                                wSQL = wSQL & ", " & Mid(wStr, 2) & "= 0"
                            End If
                        Case "d", "e", "f", "g", "h"
                            If oChk.Checked = True Then


                                cFromData = CStr(oPanel.Controls("imText1_F" & Icnt).Text)
                                cToData = CStr(oPanel.Controls("imText1_T" & Icnt).Text)

                                ' Both codes start at 0, so a name not found in the list is stored
                                ' as 0.
                                lngCode1 = 0
                                lngCode2 = 0
                                ' Kinds d to h look up MenuData1 to MenuData5 by exact name match.
                                ' The whole list is scanned, so if a name appears twice, the last
                                ' match's code wins.
                                Select Case Mid(wStr, 1, 1)
                                    Case "d"
                                        For idx = 0 To UBound(MenuData1)
                                            If cFromData = MenuData1(idx).strMeisyou Then
                                                lngCode1 = MenuData1(idx).lngCode
                                            End If

                                            If cToData = MenuData1(idx).strMeisyou Then
                                                lngCode2 = MenuData1(idx).lngCode
                                            End If
                                        Next

                                    Case "e"
                                        For idx = 0 To UBound(MenuData2)
                                            If cFromData = MenuData2(idx).strMeisyou Then
                                                lngCode1 = MenuData2(idx).lngCode
                                            End If

                                            If cToData = MenuData2(idx).strMeisyou Then
                                                lngCode2 = MenuData2(idx).lngCode
                                            End If
                                        Next

                                    Case "f"
                                        For idx = 0 To UBound(MenuData3)
                                            If cFromData = MenuData3(idx).strMeisyou Then
                                                lngCode1 = MenuData3(idx).lngCode
                                            End If

                                            If cToData = MenuData3(idx).strMeisyou Then
                                                lngCode2 = MenuData3(idx).lngCode
                                            End If
                                        Next

                                    Case "g"
                                        For idx = 0 To UBound(MenuData4)
                                            If cFromData = MenuData4(idx).strMeisyou Then
                                                lngCode1 = MenuData4(idx).lngCode
                                            End If

                                            If cToData = MenuData4(idx).strMeisyou Then
                                                lngCode2 = MenuData4(idx).lngCode
                                            End If
                                        Next

                                    Case "h"
                                        For idx = 0 To UBound(MenuData5)
                                            If cFromData = MenuData5(idx).strMeisyou Then
                                                lngCode1 = MenuData5(idx).lngCode
                                            End If

                                            If cToData = MenuData5(idx).strMeisyou Then
                                                lngCode2 = MenuData5(idx).lngCode
                                            End If
                                        Next
                                    Case "i"
                                        For idx = 0 To UBound(MenuData6)
                                            If cFromData = MenuData6(idx).strMeisyou Then
                                                lngCode1 = MenuData6(idx).lngCode
                                            End If

                                            If cToData = MenuData6(idx).strMeisyou Then
                                                lngCode2 = MenuData6(idx).lngCode
                                            End If
                                        Next

                                End Select

                                ' Kinds d to h write the looked-up codes as unquoted numbers.
                                wSQL = wSQL & ", " & Mid(wStr, 2) & "= -1"
                                'チェックありの場合は前回、後回も保存
                                wSQL = wSQL & ", 前" & Mid(wStr, 2) & "= " & lngCode1
                                wSQL = wSQL & ", 後" & Mid(wStr, 2) & "= " & lngCode2
                            Else
                                'チェックなしの場合は前回、後回は空白
                                wSQL = wSQL & ", " & Mid(wStr, 2) & "= 0"
                            End If
                        Case "i"
                            If oChk.Checked = True Then
                                '文字列
                                cFromData = CStr(oPanel.Controls("imText1_F" & Icnt).Text)
                                cToData = CStr(oPanel.Controls("imText1_T" & Icnt).Text)
                                ' Kind i looks names up in MenuData6 and writes the codes inside
                                ' quotes, not as bare numbers.
                                For idx = 0 To UBound(MenuData6)
                                    If cFromData = MenuData6(idx).strMeisyou Then
                                        lngCode1 = MenuData6(idx).lngCode
                                    End If

                                    If cToData = MenuData6(idx).strMeisyou Then
                                        lngCode2 = MenuData6(idx).lngCode
                                    End If
                                Next


                                wSQL = wSQL & ", " & Mid(wStr, 2) & "= -1"
                                'チェックありの場合は前回、後回も保存
                                wSQL = wSQL & ", 前" & Mid(wStr, 2) & "= '" & lngCode1 & "'"
                                wSQL = wSQL & ", 後" & Mid(wStr, 2) & "= '" & lngCode2 & "'"
                            Else
                                'チェックなしの場合は前回、後回は空白
                                wSQL = wSQL & ", " & Mid(wStr, 2) & "= 0"
                            End If
                        Case "j"
                            If oChk.Checked = True Then
                                'コンボ
                                wcombo1 = CType(oPanel.Controls("imText1_F" & CStr(Icnt)), GcComboBox)
                                wcombo2 = CType(oPanel.Controls("imText1_T" & CStr(Icnt)), GcComboBox)
                                wSQL = wSQL & ", " & Mid(wStr, 2) & "= -1"
                                'チェックありの場合は前回、後回も保存
                                wSQL = wSQL & ", 前" & Mid(wStr, 2) & "= " & wcombo1.SelectedIndex
                            Else
                                'チェックなしの場合は前回、後回は空白
                                wSQL = wSQL & ", " & Mid(wStr, 2) & "= 0"
                            End If
                        Case "v"
                            If oChk.Checked = True Then
                                '時間項目
                                fromtime = CDec(oPanel.Controls("imText1_F" & Icnt).Text)
                                totime = CDec(oPanel.Controls("imText1_T" & Icnt).Text)

                                wSQL = wSQL & ", " & Mid(wStr, 2) & "= -1"
                                'チェックありの場合は前回、後回も保存
                                wSQL = wSQL & ", 前" & Mid(wStr, 2) & "= " & fromtime
                                wSQL = wSQL & ", 後" & Mid(wStr, 2) & "= " & totime
                            Else
                                'チェックなしの場合は前回、後回は空白
                                wSQL = wSQL & ", " & Mid(wStr, 2) & "= 0"
                            End If
                    End Select
                End If
                ' Changing Icnt here affects only the numbering inside this entry list. The outer
                ' For Each sets Icnt again from the next key.
                Icnt = Icnt + 1
            Next
        Next
        ' The conditions table is addressed as a single row with ID=1, the same row getSiborikomi
        ' reads.
        wSQL = wSQL & " WHERE ID=1"

        ' Nothing here catches errors from Execute, so a failed statement propagates to the
        ' caller.
        Cn.Execute(wSQL)
    End Function

    ''' <summary>
    ''' 絞込み条件を取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Function getSiborikomi() As Integer
        ' Return codes: 0 means the row was found and the mode's module recordset is left open for
        ' the caller to read. 1 means an unknown mode or any exception. 3 means the query returned
        ' no rows.
        Dim Rs As Recordset
        Dim cn As Connection

        Try
            ' Each mode has its own table, recordset and connection in modS001: 0 is TDW, 1 is
            ' TDB, 2 is TDJ and 3 is TDO.
            Select Case cmdsw1
                Case 0
                    Rs = modS001.mRs8
                    cn = modS001.mCn2
                    ' ADO raises an error when Open is called on a recordset that is already open.
                    ' The Catch turns that error into return code 1.
                    Rs.Open("SELECT * FROM TDW_絞り込み WHERE ID=1", cn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                Case 1
                    Rs = modS001.mRs9
                    cn = modS001.mCn4
                    Rs.Open("SELECT * FROM TDB_絞り込み WHERE ID=1", cn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                Case 2
                    Rs = modS001.mRs109
                    cn = modS001.mCn6
                    Rs.Open("SELECT * FROM TDJ_絞り込み WHERE ID=1", cn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                Case 3
                    Rs = modS001.mRs209
                    cn = modS001.mCn8
                    Rs.Open("SELECT * FROM TDO_絞り込み WHERE ID=1", cn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                Case Else
                    Return 1
            End Select

            ' Returning here also leaves the recordset open.
            If Rs.RecordCount() = 0 Then
                Return 3 '該当データなし
            End If

        Catch ex As Exception
            ' Any failure, including one from Open, is reported only as code 1 and the exception
            ' text is discarded.
            Return 1
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' 検索ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SSRibbon1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon1_0.Click

        ' Order on each click: check the USB key, validate the input, fetch and show the data for
        ' the current mode, close that mode's recordsets, then switch to frmS0014.
        Dim wStr As String = ""
        Dim oSsRibbon As GcShapeButton
        oSsRibbon = sender

        Try

            Call Module_USBKEY.Check_USBKEY()
            Cursor = Cursors.WaitCursor

            ' chkNyuryoku codes 3, 5, 7 and 9 map to messages. Any other value, including 0,
            ' leaves wStr empty and lets the search go ahead.
            Select Case chkNyuryoku()
                Case 3
                    wStr = "検索条件が空白の項目があります。" & vbCrLf & _
                           "チェックをつけた項目は必ず入力してください。"
                Case 5
                    wStr = "桁数オーバーです。"
                Case 7
                    wStr = "正しくない値を入力しています。"
                Case 9
                    wStr = "検索項目の指定が多すぎます。" & vbCrLf & _
                           "※チェックは40個未満にしてください。"
            End Select

            ' Exit Sub inside the Try still runs the Finally block, so the wait cursor is cleared
            ' on this early return too.
            If wStr.Length > 0 Then
                Call setMessage(1, wStr)
                Exit Sub
            End If

            'データ取得

            If oSsRibbon.Name = "SSRibbon1_0" Then

                ''時計データ取得

                Select Case cmdsw1
                    ' A nonzero result from getData_W clears frmS0014's chart instead of filling
                    ' the sheet. The mode's updSiborikomi_ routine is called on both paths.
                    Case 0
                        If getData_W() <> 0 Then
                            frmS0014.clearDrawBarChart2()
                            updSiborikomi_W()
                        Else
                            dspMeisai_W()
                            frmS0014.fnc_SpreadChg()
                            updSiborikomi_W()
                        End If
                        ' A State other than 0 means the recordset is not closed. Each recordset
                        ' is tested first because Close on a closed recordset raises an error.
                        ' mRs6 and mRs10 are the recordsets dspMeisai_W reads.
                        If mRs6.State <> 0 Then
                            mRs6.Close()
                        End If
                        If mRs10.State <> 0 Then
                            mRs10.Close()
                        End If
                    Case 1
                        If getData_B() <> 0 Then
                            frmS0014.clearDrawBarChart2()
                            updSiborikomi_B()
                        Else
                            dspMeisai_B()
                            frmS0014.fnc_SpreadChg()
                            updSiborikomi_B()
                        End If
                        If mRs7.State <> 0 Then
                            mRs7.Close()
                        End If
                        If mRs11.State <> 0 Then
                            mRs11.Close()
                        End If
                    Case 2
                        If getData_J() <> 0 Then
                            frmS0014.clearDrawBarChart2()
                            updSiborikomi_J()
                        Else
                            dspMeisai_J()
                            frmS0014.fnc_SpreadChg()
                            updSiborikomi_J()
                        End If
                        If mRs107.State <> 0 Then
                            mRs107.Close()
                        End If
                        If mRs111.State <> 0 Then
                            mRs111.Close()
                        End If
                    Case 3
                        If getData_O() <> 0 Then
                            frmS0014.clearDrawBarChart2()
                            updSiborikomi_O()
                        Else
                            dspMeisai_O()
                            frmS0014.fnc_SpreadChg()
                            updSiborikomi_O()
                        End If
                        If mRs207.State <> 0 Then
                            mRs207.Close()
                        End If
                        If mRs211.State <> 0 Then
                            mRs211.Close()
                        End If
                End Select

            End If

            ' DataKey is cut back to one element and lngKeycnt reset to 0 before frmS0014 is
            ' shown.
            ReDim DataKey(0)
            lngKeycnt = 0

            ' Setting TopMost before Show brings frmS0014 in front. Clearing it after this form
            ' hides lets other windows cover frmS0014 again.
            frmS0014.TopMost = True
            frmS0014.Show()


            ' The per-mode count goes in the first label and lngSamplesu in the second. A mode
            ' outside 0 to 3 leaves the first label unchanged.
            Select Case cmdsw1
                Case 0
                    frmS0014.lblSamplesu_0.Text = lngWcount
                Case 1
                    frmS0014.lblSamplesu_0.Text = lngBcount
                Case 2
                    frmS0014.lblSamplesu_0.Text = lngJcount
                Case 3
                    frmS0014.lblSamplesu_0.Text = lngOcount
            End Select

            frmS0014.lblSamplesu_1.Text = lngSamplesu

            ' Hide keeps this form and its entered conditions alive for the next search instead of
            ' disposing it.
            Me.Hide()
            frmS0014.TopMost = False

        Catch ex As Exception
            ' The failure point is not known here, so all eight mode recordsets are checked and
            ' any open one is closed, whatever the current mode is.
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
            If mRs7.State <> 0 Then '----- UPD 2008/09/26 連打でのエラー対応
                mRs7.Close()
            End If
            If mRs11.State <> 0 Then '----- UPD 2008/09/26 連打でのエラー対応
                mRs11.Close()
            End If
            If mRs6.State <> 0 Then '----- UPD 2008/09/26 連打でのエラー対応
                mRs6.Close()
            End If
            If mRs10.State <> 0 Then '----- UPD 2008/09/26 連打でのエラー対応
                mRs10.Close()
            End If
            If mRs107.State <> 0 Then '----- UPD 2008/09/26 連打でのエラー対応
                mRs107.Close()
            End If
            If mRs111.State <> 0 Then '----- UPD 2008/09/26 連打でのエラー対応
                mRs111.Close()
            End If
            If mRs207.State <> 0 Then '----- UPD 2008/09/26 連打でのエラー対応
                mRs207.Close()
            End If
            If mRs211.State <> 0 Then '----- UPD 2008/09/26 連打でのエラー対応
                mRs211.Close()
            End If

        Finally
            ' Restores the cursor on every path, whether after success, a validation message or an
            ' exception.
            Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' 明細表示（照会）時、データの展開
    ''' </summary>
    ''' <remarks></remarks>
    Sub dspMeisai_W()
        ' Copies the mode-0 result into frmS0014's sheet, one row per mRs6 record, and records
        ' each row's sample and soft numbers in DataKeysv.
        Dim Icnt As Long
        Dim lngCntr As Long
        Dim lngCntc As Long
        Dim colType As FarPoint.Win.Spread.CellType.TextCellType


        colType = New FarPoint.Win.Spread.CellType.TextCellType()

        ' With no samples or no search items, the sheet is left as it is and DataKeysv is not
        ' resized.
        If lngSamplesu = 0 Then Exit Sub
        If KensakusData.Length = 0 Then Exit Sub


        frmS0014.dspMeisaiW()

        ' DataKeysv gets RecordCount + 2 elements, but only the first RecordCount are filled.
        ' Example: 3 records give indexes 0 to 4, with 0 to 2 filled.
        ReDim DataKeysv(mRs6.RecordCount + 1)
        spMeisaicnt = mRs6.RecordCount '明細行数

        'データ展開
        For Icnt = 0 To mRs6.RecordCount - 1
            With frmS0014.vaSpread1_Sheet1
                lngCntc = 1
                ' RowCount is set to the same value on every pass.
                .RowCount = mRs6.RecordCount
                ' Reads KensakusData(1) through KensakusData(109), so the array needs at least 110
                ' entries. lngCntc starts again at 1 for each row.
                For lngCntr = 1 To 109
                    Call dspMeisai("TDW", KensakusData(lngCntr).Koumoku, Icnt, lngCntc, mRs6, mRs10, Hash_W)
                Next lngCntr
                ' fncNullDataL is given "0" as the fallback for both key fields.
                DataKeysv(Icnt).SAMPLENO = fncNullDataL(mRs6.Fields("TDW_Main.サンプルNo").Value, "0")
                DataKeysv(Icnt).SOFTNO = fncNullDataL(mRs6.Fields("TDW_Main.ソフトNo").Value, "0")
            End With
            ' mRs6 and mRs10 are moved together, so sheet row Icnt is built from record Icnt of
            ' each recordset.
            mRs6.MoveNext()
            mRs10.MoveNext()
        Next
    End Sub

End Class
