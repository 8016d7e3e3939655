' Handles the measurement screen's command buttons and record-navigation buttons, which share one
' cycle: check input, save the displayed record with updSyoki and an updData routine, then add,
' move or open a dialog and redraw. The field cmdSw1 (0 to 3) picks one of four parallel datasets,
' each with its own recordset (mRs2, mRs4, mRs104, mRs204), record count and current key pair
' (svKey1/2, svKey3/4, svKey5/6, svKey7/8). Adding and moving copy the row's ソフトNo and サンプルNo into
' that pair before the matching display routines run. Paths that reach the end call dspMaster, and
' early exits restore the default cursor.
Partial Public Class frmS001
	Inherits System.Windows.Forms.Form

	' 分類名称ラベル用配列の宣言

	Private WithEvents SSRibbon4_0 As GrapeCity.Win.Buttons.GcShapeButton
	''' <summary>
	''' The four navigation buttons are all wired to SSRibbon4_Click, which tells them apart by
	''' Name: 4_0 last, 4_1 next, 4_2 previous, 4_3 first.
	''' </summary>
	Private WithEvents SSRibbon4_3 As GrapeCity.Win.Buttons.GcShapeButton
	Private WithEvents SSRibbon4_2 As GrapeCity.Win.Buttons.GcShapeButton
	Private WithEvents SSRibbon4_1 As GrapeCity.Win.Buttons.GcShapeButton


#Region "コマンドボタンクリック処理"
	''' <summary>
	''' 標準のコマンドボタンクリック(分類区分1それぞれのラジオボタンクリックで呼び出し)
	''' </summary>
	''' <remarks></remarks>
	Private Sub SSRibbon_Menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon1_0.Click, SSRibbon1_2.Click, SSRibbon1_7.Click, SSRibbon1_6.Click, SSRibbon1_4.Click, SSRibbon1_3.Click
		' A new Sokutei is made on every click but is only handed on in the SSRibbon1_2 branch.
		Dim Sokutei As New Class_Sokutei
		Dim hit_flg As Boolean = False

		Dim objSelButton As GrapeCity.Win.Buttons.GcShapeButton

		' Six buttons share this handler, so the branch is chosen by the sender's Name; a sender
		' that is not a GcShapeButton makes CType throw.
		objSelButton = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)

		' Gamen is set and Check_USBKEY runs on every click, before any input is checked.
		Gamen = "測定"
		Call Check_USBKEY()
		Dim i As Long
		' From here on every early Return resets the cursor first; a new exit path must do the
		' same or the wait cursor stays.
		Me.Cursor = Cursors.WaitCursor
		Dim lngWKey1 As Long
		Dim lngWKey2 As Long

		' First pass: SSRibbon1_0 falls through untouched, SSRibbon1_7 saves, closes the form and
		' returns here, and every other button stops when CheckRecordNull returns True.
		Select Case objSelButton.Name
			Case "SSRibbon1_0"
			Case "SSRibbon1_7"      '更新を選択時
				' Each mode saves only when its record count is above zero, using the same three
				' checks as the common path; its recordset is closed afterwards whether or not a
				' save ran, because the form is about to be disposed.
				Select Case cmdSw1
					Case 0
						If lngWcount > 0 Then
							If chkNyuryoku1() Then
								Me.Cursor = Cursors.Default
								Return
							ElseIf chkNyuryoku2() Then
								Me.Cursor = Cursors.Default
								Return
							ElseIf Not chkDNANyuryokuChk(hit_flg) Then   '検体数チェック
								Me.Cursor = Cursors.Default
								Return
							End If
							updSyoki()
							updDataW(hit_flg)   'DataUpdate
						End If

						' State is tested as a Boolean, so any nonzero state leads to Close.
						If mRs2.State Then
							mRs2.Close()
						End If
					Case 1
						If lngBcount > 0 Then
							If chkNyuryoku1() Then
								Me.Cursor = Cursors.Default
								Return
							ElseIf chkNyuryoku2() Then
								Me.Cursor = Cursors.Default
								Return
							ElseIf Not chkDNANyuryokuChk(hit_flg) Then   '検体数チェック
								Me.Cursor = Cursors.Default
								Return
							End If
							updSyoki()
							updDataB(hit_flg)   'DataUpdate
						End If

						If mRs4.State Then
							mRs4.Close()
						End If
					Case 2
						If lngJcount > 0 Then
							If chkNyuryoku1() Then
								Me.Cursor = Cursors.Default
								Return
							ElseIf chkNyuryoku2() Then
								Me.Cursor = Cursors.Default
								Return
							ElseIf Not chkDNANyuryokuChk(hit_flg) Then   '検体数チェック
								Me.Cursor = Cursors.Default
								Return
							End If
							updSyoki()
							updDataJ(hit_flg)   'DataUpdate
						End If

						If mRs104.State Then
							mRs104.Close()
						End If
					Case 3
						If lngOcount > 0 Then
							If chkNyuryoku1() Then
								Me.Cursor = Cursors.Default
								Return
							ElseIf chkNyuryoku2() Then
								Me.Cursor = Cursors.Default
								Return
							ElseIf Not chkDNANyuryokuChk(hit_flg) Then   '検体数チェック
								Me.Cursor = Cursors.Default
								Return
							End If
							updSyoki()
							updDataO(hit_flg)   'DataUpdate
						End If

						If mRs204.State Then
							mRs204.Close()
						End If
				End Select
				' Form_Main is re-enabled and shown before this form is closed and disposed;
				' nothing on this form may be used after Dispose, hence the immediate Return.
				Form_Main.Enabled = True
				Form_Main.Show()
				Me.Close()
				Me.Dispose()
				GC.Collect()
				Return

			Case Else
				If CheckRecordNull() Then
					Me.Cursor = Cursors.Default
					Return
				End If
		End Select

		' True from chkNyuryoku1 or chkNyuryoku2, or False from chkDNANyuryokuChk, aborts;
		' chkNyuryoku2 is skipped for the add button, so an add needs only the first and count
		' checks to pass.
		If chkNyuryoku1() Then
			Me.Cursor = Cursors.Default
			Return
		ElseIf Not objSelButton.Name = "SSRibbon1_0" Then
			If chkNyuryoku2() Then
				Me.Cursor = Cursors.Default
				Return
			End If
		End If
		' The same hit_flg variable goes to this check and then to the updData routine, so
		' whatever the check leaves in it reaches the save.
		If Not chkDNANyuryokuChk(hit_flg) Then   '検体数チェック
			Me.Cursor = Cursors.Default
			Return
		End If

		' The displayed record is saved for every button that gets this far, before any dialog
		' opens or a new record is added.
		Select Case cmdSw1
			Case 0
				updSyoki()
				updDataW(hit_flg)   'DataUpdate
			Case 1
				updSyoki()
				updDataB(hit_flg)   'DataUpdate
			Case 2
				updSyoki()
				updDataJ(hit_flg)   'DataUpdate
			Case 3
				updSyoki()
				updDataO(hit_flg)   'DataUpdate
		End Select

		' getSyokiti runs and the four item boxes are cleared only after the save, so the cleared
		' values are not written by the updData call above.
		getSyokiti()
		txtKoumoku1_0.Text = ""
		txtKoumoku2_0.Text = ""
		txtKoumoku3_0.Text = ""
		txtKoumoku4_0.Text = ""

		Select Case objSelButton.Name

			Case "SSRibbon1_0" '追加ボタンクリック時 
				Select Case cmdSw1
					Case 0
						insDataW()      'データInsert
						If mRs2.State Then
							mRs2.Close()
						End If

						' The new row's key pair is SOFTNO and lngReccntW, held in
						' lngWKey1/lngWKey2 while mRs2 is closed and getMeisaiW is called.
						lngWKey1 = SOFTNO
						lngWKey2 = lngReccntW

						' Each pass compares the pair in svKey1/svKey2 with the new keys, then
						' advances mRs2 and reads the next row's keys; there are at most lngWcount
						' passes, so with lngWcount 0 nothing is displayed, and dspMeisaiW runs
						' only on a match.
						If getMeisaiW() = 0 Then
							For i = 1 To lngWcount
								If lngWKey1 = svKey1 And lngWKey2 = svKey2 Then
									dspMeisaiW()
									Exit For
								End If

								mRs2.MoveNext()

								svKey1 = mRs2.Fields("TDW_Main.ソフトNo").Value()
								svKey2 = mRs2.Fields("TDW_Main.サンプルNo").Value()
							Next
						End If

						'カレントキーにsvキーをセット
						svKey1 = lngWKey1
						' Whether or not a match was found, the current pair becomes the new
						' record's keys, which the graph and image buttons then use.
						svKey2 = lngWKey2

						If getGraphW() = 0 Then
							dspGraphW() 'グラフ表示
						End If

					' Modes 1 and 2 repeat the add sequence with mRs4 and svKey3/4, then mRs104
					' and svKey5/6.
					Case 1
						insDataB()      'データInsert
						If mRs4.State Then
							mRs4.Close()
						End If

						lngWKey1 = SOFTNO
						lngWKey2 = lngReccntB

						If getMeisaiB() = 0 Then
							For i = 1 To lngBcount
								If lngWKey1 = svKey3 And lngWKey2 = svKey4 Then
									dspMeisaiB()
									Exit For
								End If

								mRs4.MoveNext()

								svKey3 = mRs4.Fields("TDB_Main.ソフトNo").Value()
								svKey4 = mRs4.Fields("TDB_Main.サンプルNo").Value()
							Next
						End If

						'カレントキーにsvキーをセット
						svKey3 = lngWKey1
						svKey4 = lngWKey2

						If getGraphB() = 0 Then
							dspGraphB() 'グラフ表示
						End If

					Case 2
						insDataJ()      'データInsert
						If mRs104.State Then
							mRs104.Close()
						End If

						lngWKey1 = SOFTNO
						lngWKey2 = lngReccntJ

						If getMeisaiJ() = 0 Then
							For i = 1 To lngJcount
								If lngWKey1 = svKey5 And lngWKey2 = svKey6 Then
									dspMeisaiJ()
									Exit For
								End If

								mRs104.MoveNext()

								svKey5 = mRs104.Fields("TDJ_Main.ソフトNo").Value()
								svKey6 = mRs104.Fields("TDJ_Main.サンプルNo").Value()
							Next
						End If

						'カレントキーにsvキーをセット
						svKey5 = lngWKey1
						svKey6 = lngWKey2

						If getGraphJ() = 0 Then
							dspGraphJ() 'グラフ表示
						End If

					' Mode 3 follows the same sequence with mRs204 and svKey7/8 but draws no
					' graph.
					Case 3
						insDataO()      'データInsert
						If mRs204.State Then
							mRs204.Close()
						End If

						lngWKey1 = SOFTNO
						lngWKey2 = lngReccntO

						If getMeisaiO() = 0 Then
							For i = 1 To lngOcount
								If lngWKey1 = svKey7 And lngWKey2 = svKey8 Then
									dspMeisaiO()
									Exit For
								End If

								mRs204.MoveNext()

								svKey7 = mRs204.Fields("TDO_Main.ソフトNo").Value()
								svKey8 = mRs204.Fields("TDO_Main.サンプルNo").Value()
							Next
						End If

						'カレントキーにsvキーをセット
						svKey7 = lngWKey1
						svKey8 = lngWKey2

				End Select
				' Repaints the form once the new record's detail and graph are drawn.
				Me.Refresh()


				'情報ダイヤログ
			Case "SSRibbon1_2"
				'************************************************
				'   履歴情報 & 得点ダイアログ表示（Parch）
				'************************************************
				With Form_Discharge
					' The Sokutei made at the top is passed in before the modal dialog opens;
					' Close and Dispose run only after it returns.
					.m_objSokutei = Sokutei
					.ShowDialog(Me)
					Form_Discharge.Close()
					Form_Discharge.Dispose()
				End With

            Case "SSRibbon1_3"
                With Form_Gazou
                    Select Case cmdSw1
                        Case 0
                            .nSoftNo = svKey1
                            .nSampleNo = svKey2
                            ' nGazouMax comes from a different index of each mode's dbunrui array
                            ' (13, 10, 19) through CInt, and nRiceMode is 1, 0 and 2 for modes 0,
                            ' 1 and 2.
                            .nGazouMax = CInt(txtWDbunrui(13))
                            .nRiceMode = 1      'Rice区分
                        Case 1
                            .nSoftNo = svKey3
                            .nSampleNo = svKey4
                            .nGazouMax = CInt(txtBDbunrui(10))
                            .nRiceMode = 0      'Rice区分

                        Case 2
                            .nSoftNo = svKey5
                            .nSampleNo = svKey6
                            .nGazouMax = CInt(txtJDbunrui(19))
                            .nRiceMode = 2      'その他区分
                        Case 3
                    End Select

                    ' Mode 3 sets nothing and shows no dialog; with And rather than AndAlso both
                    ' fnc_GazouChk and bGazou are evaluated, and the dialog opens only when both
                    ' are True.
                    If cmdSw1 <> 3 Then
                        If .fnc_GazouChk = True And .bGazou = True Then
                            .ShowDialog(Me)
                            .Close()
                            .Dispose()
                            GC.Collect()
                        End If
                    End If

                End With


			Case "SSRibbon1_4"
				'************************************************
				'   統計情報ダイアログ表示（Parch）
				'************************************************
				frmS002.ShowDialog(Me)
				' frmS002 is disposed once its modal display returns, then a collection is forced.
				Call frmS002.Dispose()
				GC.Collect()


            Case "SSRibbon1_6"


                ' This form is hidden, not closed, so its recordsets stay open, and execution
                ' still goes on to dspMaster below.
                frmS0014.Show()
                Me.Hide()

			Case "SSRibbon1_7"  '更新
				Select Case cmdSw1
					Case 0
						If mRs2.State Then
							mRs2.Close()
						End If
					Case 1
						If mRs4.State Then
							mRs4.Close()
						End If
					Case 2
						If mRs104.State Then
							mRs104.Close()
						End If
					Case 3
						If mRs204.State Then
							mRs204.Close()
						End If
				End Select

				Form_Main.Enabled = True
				Form_Main.Show()
				Me.Close()
				Me.Dispose()
				GC.Collect()
				Return

		End Select

		'マスター情報表示
		dspMaster()

		Me.Cursor = Cursors.Default
		GC.Collect()
	End Sub

    ''' <summary>
    ''' 右方向送りボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SSRibbon4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon4_0.Click, SSRibbon4_1.Click, SSRibbon4_2.Click, SSRibbon4_3.Click

        Dim objSelButton As GrapeCity.Win.Buttons.GcShapeButton

        ' The clicked button's Name later picks the direction of the move.
        objSelButton = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)
        '矢印ボタンが押下された場合の数量設定


        Me.Cursor = Cursors.Default

        '入力チェック１
        If chkNyuryoku1() Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '入力チェック２(数量)
        If chkNyuryoku2() Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The same checks as in SSRibbon_Menu_Click abort the move, but here CheckRecordNull comes
        ' last, after the input checks rather than before them.
        Dim hit_flg As Boolean = False
        If chkDNANyuryokuChk(hit_flg) = False Then   '検体数チェック
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If CheckRecordNull() Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Every direction saves the displayed record first, so the save happens even when the move
        ' later stops at an end of the recordset.
        updSyoki()

        Select Case cmdSw1
            Case 0

                '描画されている測定情報の更新
                updDataW(hit_flg)
                ' With no records the move is skipped, but dspMaster still runs at the end.
                If lngWcount = 0 Then Exit Select

                '左矢印描画
                Select Case objSelButton.Name
                    ' Last and First jump straight to a row and never meet EOF or BOF while the
                    ' count is above zero.
                    Case "SSRibbon4_0"
                        mRs2.MoveLast()
                    Case "SSRibbon4_1"
                        ' Moving past the last row gives EOF; the position is set back to the last
                        ' row and the sub ends without redrawing or dspMaster, so with 5 rows and
                        ' row 5 shown the screen stays on row 5.
                        mRs2.MoveNext()
                        If mRs2.EOF Then
                            mRs2.MoveLast()
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Case "SSRibbon4_2"
                        ' Moving before the first row gives BOF; the position returns to the first
                        ' row and the sub ends with the screen unchanged.
                        mRs2.MovePrevious()
                        If mRs2.BOF Then
                            mRs2.MoveFirst()
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Case "SSRibbon4_3"
                        mRs2.MoveFirst()
                End Select

                'カレントキー更新
                svKey1 = mRs2.Fields("TDW_Main.ソフトNo").Value()
                ' The key pair is refreshed from the new row before dspMeisaiW and getGraphW run,
                ' keeping it in step with the recordset position.
                svKey2 = mRs2.Fields("TDW_Main.サンプルNo").Value()

                '測定情報新規描画
                dspMeisaiW()

                '画像情報新規描画
                If getGraphW() = 0 Then
                    dspGraphW()
                End If

            ' Modes 1 and 2 repeat this with mRs4 and svKey3/4, then mRs104 and svKey5/6.
            Case 1

                '描画されている測定情報の更新
                updDataB(hit_flg)
                If lngBcount = 0 Then Exit Select

                '左矢印描画
                Select Case objSelButton.Name
                    Case "SSRibbon4_0"
                        mRs4.MoveLast()
                    Case "SSRibbon4_1"
                        mRs4.MoveNext()
                        If mRs4.EOF Then
                            mRs4.MoveLast()
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Case "SSRibbon4_2"
                        mRs4.MovePrevious()
                        If mRs4.BOF Then
                            mRs4.MoveFirst()
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Case "SSRibbon4_3"
                        mRs4.MoveFirst()
                End Select

                'カレントキー更新
                svKey3 = mRs4.Fields("TDB_Main.ソフトNo").Value()
                svKey4 = mRs4.Fields("TDB_Main.サンプルNo").Value()

                '測定情報新規描画
                dspMeisaiB()

                '画像情報新規描画
                If getGraphB() = 0 Then
                    dspGraphB()
                End If

            Case 2

                '描画されている測定情報の更新
                updDataJ(hit_flg)
                If lngJcount = 0 Then Exit Select

                '左矢印描画
                Select Case objSelButton.Name
                    Case "SSRibbon4_0"
                        mRs104.MoveLast()
                    Case "SSRibbon4_1"
                        mRs104.MoveNext()
                        If mRs104.EOF Then
                            mRs104.MoveLast()
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Case "SSRibbon4_2"
                        mRs104.MovePrevious()
                        If mRs104.BOF Then
                            mRs104.MoveFirst()
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Case "SSRibbon4_3"
                        mRs104.MoveFirst()
                End Select

                'カレントキー更新
                svKey5 = mRs104.Fields("TDJ_Main.ソフトNo").Value()
                svKey6 = mRs104.Fields("TDJ_Main.サンプルNo").Value()

                '測定情報新規描画
                dspMeisaiJ()

                '画像情報新規描画
                If getGraphJ() = 0 Then
                    dspGraphJ()
                End If

            ' Mode 3 uses mRs204 and svKey7/8 and draws no graph after the detail.
            Case 3

                '描画されている測定情報の更新
                updDataO(hit_flg)
                If lngOcount = 0 Then Exit Select

                '左矢印描画
                Select Case objSelButton.Name
                    Case "SSRibbon4_0"
                        mRs204.MoveLast()
                    Case "SSRibbon4_1"
                        mRs204.MoveNext()
                        If mRs204.EOF Then
                            mRs204.MoveLast()
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Case "SSRibbon4_2"
                        mRs204.MovePrevious()
                        If mRs204.BOF Then
                            mRs204.MoveFirst()
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Case "SSRibbon4_3"
                        mRs204.MoveFirst()
                End Select

                'カレントキー更新
                svKey7 = mRs204.Fields("TDO_Main.ソフトNo").Value()
                svKey8 = mRs204.Fields("TDO_Main.サンプルNo").Value()

                '測定情報新規描画
                dspMeisaiO()
        End Select

        'マスター情報表示
        dspMaster()

        Me.Cursor = Cursors.Default

        GC.Collect()
    End Sub
#End Region

End Class
