' Moves search items one at a time between two FarPoint sheets, a left list on vaSpread2_0_Sheet1
' and a right list on vaSpread2_1_Sheet1, and saves both lists to the database. Each sheet is
' paired with a 1-based array, KensakuDatal or KensakuDatar, and a count, lngKencnt or lngKencnt2;
' sheet row r matches array index r+1, and every move must update the sheet, the array and the
' count together. After a move, UpdateSpread2Visible hides rows that the current mode cmdsw1 and
' the bit flags in MasFlags_O exclude. updKensaku then rewrites both lists into the table chosen
' by cmdsw1, and fnc_SpreadChg runs last.
Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Button that moves the active row of the right sheet back into the left sheet, inserting it
    ''' in order of its position value.
    ''' </summary>
    Friend WithEvents SSCommand1_1 As GrapeCity.Win.Buttons.GcShapeButton
    ''' <summary>
    ''' Button that moves the active row of the left sheet to the bottom of the right sheet.
    ''' </summary>
    Friend WithEvents SSCommand1_0 As GrapeCity.Win.Buttons.GcShapeButton

#Region "定数定義"
#End Region
    '_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_
    'プロシージャ名 ： UpdateSpread2Visible
    '機能           ： スプレッド2の可視項目状態をutj_masデータの値に応じて更新する
    '引数           ： なし
    '戻り値         ： なし
    '備考           ： なし
    '_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_
    Private Sub UpdateSpread2Visible()
        ' Sheet rows are indexed from 0 and the arrays from 1, so row i is read through array
        ' index i + 1.
        Dim i As Integer                '汎用カウンタ
        Dim blnR As Boolean             'ポイント成功フラグ

        ' Rows are hidden only when cmdsw1 is 3 and the item's own bit in MasFlags_O is clear. In
        ' any other mode, and for any item not named below, the row is shown. "D/W/A" is tested
        ' against the same bit as "タンパク質". For example, with cmdsw1 = 3 and MasFlags_O = &H9, the
        ' "食味値" and "アミロース" rows stay visible while "水分" is hidden.
        With Me.vaSpread2_0_Sheet1
            ' The loop runs over lngKencnt entries, not RowCount, so it relies on the count
            ' matching the number of sheet rows.
            For i = 0 To lngKencnt - 1
                Select Case KensakuDatal(i + 1).Koumoku
                    Case "食味値"
                        If cmdsw1 = 3 And (MasFlags_O And &H1) = 0 Then
                            .Rows(i).Visible = False
                        Else
                            .Rows(i).Visible = True
                        End If
                    Case "アミロース"
                        If cmdsw1 = 3 And (MasFlags_O And &H8) = 0 Then
                            .Rows(i).Visible = False
                        Else
                            .Rows(i).Visible = True
                        End If
                    Case "タンパク質"
                        If cmdsw1 = 3 And (MasFlags_O And &H2) = 0 Then
                            .Rows(i).Visible = False
                        Else
                            .Rows(i).Visible = True
                        End If
                    Case "水分"
                        If cmdsw1 = 3 And (MasFlags_O And &H4) = 0 Then
                            .Rows(i).Visible = False
                        Else
                            .Rows(i).Visible = True
                        End If
                    Case "脂肪酸度"
                        If cmdsw1 = 3 And (MasFlags_O And &H10) = 0 Then
                            .Rows(i).Visible = False
                        Else
                            .Rows(i).Visible = True
                        End If
                    Case "D/W/A"
                        If cmdsw1 = 3 And (MasFlags_O And &H2) = 0 Then
                            .Rows(i).Visible = False
                        Else
                            .Rows(i).Visible = True
                        End If
                    Case Else
                        .Rows(i).Visible = True
                End Select
            Next i

            ' Hiding rows can leave the selection on a hidden row. The code moves it to the
            ' nearest visible row, trying first at or below the current row, then above it. If no
            ' row is visible, the active row is left where it was.
            If .ActiveRowIndex >= 0 Then
                blnR = False                                ' 可視行遷移フラグ(不成功）
                For i = .ActiveRowIndex To .RowCount - 1    ' 現在アクティブ行から下へサーチ
                    If .Rows(i).Visible Then                '次の行が見える行の場合
                        .ActiveRowIndex = i                 'そこを選択
                        blnR = True                         '成功フラグ成功
                        Exit For
                    End If
                Next i

                If Not blnR Then                                ' 下の行が見つからない場合
                    For i = .ActiveRowIndex To 0 Step -1          ' 現在アクティブ行から上へサーチ
                        If .Rows(i).Visible Then                'その上が見える行の場合
                            .ActiveRowIndex = i                  'そこを選択
                            Exit For
                        End If
                    Next i
                End If
            End If
        End With
        ' Same rules for the right sheet, driven by lngKencnt2 and KensakuDatar.
        With Me.vaSpread2_1_Sheet1
            For i = 0 To lngKencnt2 - 1
                Select Case KensakuDatar(i + 1).Koumoku
                    Case "食味値"
                        If cmdsw1 = 3 And (MasFlags_O And &H1) = 0 Then
                            .Rows(i).Visible = False
                        Else
                            .Rows(i).Visible = True
                        End If
                    Case "アミロース"
                        If cmdsw1 = 3 And (MasFlags_O And &H8) = 0 Then
                            .Rows(i).Visible = False
                        Else
                            .Rows(i).Visible = True
                        End If
                    Case "タンパク質"
                        If cmdsw1 = 3 And (MasFlags_O And &H2) = 0 Then
                            .Rows(i).Visible = False
                        Else
                            .Rows(i).Visible = True
                        End If
                    Case "水分"
                        If cmdsw1 = 3 And (MasFlags_O And &H4) = 0 Then
                            .Rows(i).Visible = False
                        Else
                            .Rows(i).Visible = True
                        End If
                    Case "脂肪酸度"
                        If cmdsw1 = 3 And (MasFlags_O And &H10) = 0 Then
                            .Rows(i).Visible = False
                        Else
                            .Rows(i).Visible = True
                        End If
                    Case "D/W/A"
                        If cmdsw1 = 3 And (MasFlags_O And &H2) = 0 Then
                            .Rows(i).Visible = False
                        Else
                            .Rows(i).Visible = True
                        End If
                    Case Else
                        .Rows(i).Visible = True
                End Select
            Next i

            If .ActiveRowIndex >= 0 Then
                blnR = False                                ' 可視行遷移フラグ(不成功）
                For i = .ActiveRowIndex To .RowCount - 1    ' 現在アクティブ行から下へサーチ
                    If .Rows(i).Visible Then                '次の行が見える行の場合
                        .ActiveRowIndex = i                 'そこを選択
                        blnR = True                         '成功フラグ成功
                        Exit For
                    End If
                Next i

                If Not blnR Then                                ' 下の行が見つからない場合
                    For i = .ActiveRowIndex To 0 Step -1          ' 現在アクティブ行から上へサーチ
                        If .Rows(i).Visible Then                'その上が見える行の場合
                            .ActiveRowIndex = i                  'そこを選択
                            Exit For
                        End If
                    Next i
                End If
            End If
        End With

    End Sub

    'スプレッド変更ボタンクリック時
    Private Sub SSCommand1_0_Click(sender As Object, e As EventArgs) Handles SSCommand1_0.Click, SSCommand1_1.Click
        ' The same handler serves both buttons. The sender's Name picks the direction of the move.
        Dim objBtn As GrapeCity.Win.Buttons.GcShapeButton = DirectCast(sender, GrapeCity.Win.Buttons.GcShapeButton)
        Dim i As Integer            '汎用ループカウンタ
        Dim j As Integer            '汎用ループカウンタ
        Dim k As Integer            '汎用ループカウンタ
        Dim bytVal1 As Long         '検索フィールド１上幅退避用
        Dim bytVal2 As Long         '検索フィールド１下幅退避用
        Dim bytVal3 As Long         '検索フィールド１位置退避用
        Dim strVal1 As String       '検索項目名退避用
        Dim strVal2 As String       '検索項目名退避用
        Dim strVal3 As String       '移動項目名退避用
        Dim strControl As String    'ボタンコントロール名読込用
        Dim blnR As Boolean         '項目行有り無し退避用ワーク

        ' Every early Exit Sub below resets the cursor first. Those exits also skip the database
        ' save and fnc_SpreadChg.
        Me.Cursor = Windows.Forms.Cursors.WaitCursor

        'コントロールのタイプにより処理分岐
        strControl = objBtn.Name

        Select Case strControl
            '印字エリアの場合 ------------------------------------------------------------
            Case "SSCommand1_0"
                With Me.vaSpread2_0_Sheet1
                    ' An empty left sheet gives nothing to move.
                    If Me.vaSpread2_0_Sheet1.RowCount = 0 Then
                        Me.Cursor = Windows.Forms.Cursors.Default
                        Exit Sub
                    End If

                    ' If every row is hidden, the active row cannot stand for an item the user
                    ' sees, so nothing is moved.
                    blnR = False
                    For i = 0 To .RowCount - 1
                        If .Rows(i).Visible Then
                            blnR = True
                            Exit For
                        End If
                    Next i
                    If Not blnR Then
                        Me.Cursor = Windows.Forms.Cursors.Default
                        Exit Sub
                    End If

                    'データを１つ上にずらして（リスト１からデータを削除する）
                    i = Me.vaSpread2_0_Sheet1.ActiveRowIndex + 1                    '移動するデータを格納するアドレス
                    ' The item at the active row is saved before the shift loop overwrites its
                    ' array slot.
                    strVal3 = KensakuDatal(i).Koumoku
                    bytVal1 = KensakuDatal(i).Haba
                    bytVal3 = KensakuDatal(i).Ichi
                    ' Rows below the removed one move up one place in both the sheet and the
                    ' array. For example, with RowCount 5 and active row 2, i is 3: sheet rows 3
                    ' and 4 go to rows 2 and 3, and array entries 4 and 5 go to 3 and 4. The loop
                    ' reads KensakuDatal up to index RowCount, so that slot must exist. updKensaku
                    ' grows both arrays to 50 slots after each save.
                    For j = i To .RowCount - 1
                        k = j + 1                                                   '上にずらすアドレス
                        strVal1 = .Cells(j, 0).Text                                 '項目
                        strVal2 = .Cells(j, 1).Text                                 'データ名
                        KensakuDatal(j).Koumoku = KensakuDatal(k).Koumoku           '項目
                        KensakuDatal(j).Haba = KensakuDatal(k).Haba                 '検索幅１
                        KensakuDatal(j).Ichi = KensakuDatal(k).Ichi                 '検索項目位置
                        .Cells(j - 1, 0).Font = New Font("UI Gothic", 9)            '項目フォント
                        .Cells(j - 1, 1).Font = New Font("UI Gothic", 9)            'データ名フォント
                        .Cells(j - 1, 0).Text = strVal1                             '項目
                        .Cells(j - 1, 1).Text = strVal2                             'データ名
                    Next j

                    ' The count drops here, before the copy, so only the items that remain are
                    ' carried over. When the count is already zero, the list is reset to an empty
                    ' array and a sheet with no rows.
                    If lngKencnt <> 0 Then
                        lngKencnt = lngKencnt - 1                                   '取込対象データ数１を減じる
                        ReDim KensakuDatasv(lngKencnt)                              '一時データエリアの作成
                    Else
                        ReDim KensakuDatal(0)                                       '取込対象データエリアの作り直し
                        .RowCount = 0                                               'スプレッド１の表示行数を０にする
                        Me.Cursor = Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                    ' The entries are copied out to KensakuDatasv and back around a ReDim without
                    ' Preserve. The net effect is that KensakuDatal shrinks to exactly lngKencnt
                    ' entries, dropping the stale last slot left by the shift.
                    For i = 1 To lngKencnt                                          'スプレッド１の内容を一時退避
                        KensakuDatasv(i).Koumoku = KensakuDatal(i).Koumoku
                        KensakuDatasv(i).Haba = KensakuDatal(i).Haba
                        KensakuDatasv(i).Ichi = KensakuDatal(i).Ichi
                    Next i
                    ReDim KensakuDatal(lngKencnt)                                   'エリアの作り直し
                    For i = 1 To lngKencnt                                          'スプレッド１の内容に戻す
                        KensakuDatal(i).Koumoku = KensakuDatasv(i).Koumoku
                        KensakuDatal(i).Haba = KensakuDatasv(i).Haba
                        KensakuDatal(i).Ichi = KensakuDatasv(i).Ichi
                    Next i
                    ' The shift has already moved the last row's text up, so removing one row from
                    ' the end finishes the delete.
                    .RowCount = .RowCount - 1                                                    'スプレッド１を１行更新する

                End With

                'データを一番下に追加する（リスト２にデータを入れる）
                With Me.vaSpread2_1_Sheet1
                    ' The removed item is appended as the last row of the right sheet, and
                    ' lngKencnt2 grows with it.
                    .RowCount = .RowCount + 1                                       '行の追加
                    lngKencnt2 = lngKencnt2 + 1                                     '取込対象データ数２を増やす
                    ' j is the new row count, so the new row is j - 1 and its array slot is j.
                    j = .RowCount                                                   'スプレッドの行数取得
                    .Cells(j - 1, 0).Font = New Font("UI Gothic", 9)                '項目フォント
                    ' Column 0 shows a display name rather than the stored key. Free items map to
                    ' their configured names. In mode 3, the five analysis items use the MasName_
                    ' captions. Select Case takes the first match in order.
                    Select Case strVal3                                             '項目
                        Case "自由項目 日付" : .Cells(j - 1, 0).Text = strJFreeDateN
                        Case "自由項目 小数点１" : .Cells(j - 1, 0).Text = strJSyousuu1N
                        Case "自由項目 小数点２" : .Cells(j - 1, 0).Text = strJSyousuu2N
                        Case strJiyuKoumoku1 : .Cells(j - 1, 0).Text = strJkoumoku1
                        Case strJiyuKoumoku2 : .Cells(j - 1, 0).Text = strJkoumoku2
                        Case strJiyuKoumoku3 : .Cells(j - 1, 0).Text = strJkoumoku3
                        Case strJiyuKoumoku4 : .Cells(j - 1, 0).Text = strJkoumoku4
                        Case "食味値" : .Cells(j - 1, 0).Text = CStr(IIf(cmdsw1 = 3, MasName_Syokumi, strVal3))
                        Case "アミロース" : .Cells(j - 1, 0).Text = CStr(IIf(cmdsw1 = 3, MasName_Amylose, strVal3))
                        Case "タンパク質" : .Cells(j - 1, 0).Text = CStr(IIf(cmdsw1 = 3, MasName_Tanpaku, strVal3))
                        Case "水分" : .Cells(j - 1, 0).Text = CStr(IIf(cmdsw1 = 3, MasName_Suibun, strVal3))
                        Case "脂肪酸度" : .Cells(j - 1, 0).Text = CStr(IIf(cmdsw1 = 3, MasName_Shibousando, strVal3))
                        Case Else : .Cells(j - 1, 0).Text = strVal3
                    End Select

                    .Cells(j - 1, 1).Font = New Font("UI Gothic", 9)                'データ名フォント
                    .Cells(j - 1, 1).Text = CStr(bytVal3)                           'データ名
                    ' Preserve keeps the existing right-list entries while adding slot j for the
                    ' new item, which stores the raw key, not the display name.
                    ReDim Preserve KensakuDatar(j)
                    KensakuDatar(j).Koumoku = strVal3
                    KensakuDatar(j).Haba = CInt(bytVal1)
                    KensakuDatar(j).Ichi = CInt(bytVal3)
                End With
                ' Visibility is recomputed because the moved item may need hiding in its new
                ' sheet.
                UpdateSpread2Visible()
            Case "SSCommand1_1"
                With Me.vaSpread2_1_Sheet1
                    ' Mirror of the left-to-right move: the same empty-sheet and all-hidden checks
                    ' guard the right sheet.
                    If .RowCount = 0 Then
                        Me.Cursor = Windows.Forms.Cursors.Default
                        Exit Sub
                    End If

                    blnR = False
                    For i = 0 To .RowCount - 1
                        If .Rows(i).Visible Then
                            blnR = True
                            Exit For
                        End If
                    Next i
                    If Not blnR Then
                        Me.Cursor = Windows.Forms.Cursors.Default
                        Exit Sub
                    End If

                    'データを１つ上にずらして（リスト１からデータを削除する）

                    i = .ActiveRowIndex + 1                             '移動するデータを格納するアドレス
                    ' The moved item's key, width and position are saved here for the sorted
                    ' insert below.
                    strVal3 = KensakuDatar(i).Koumoku
                    bytVal1 = KensakuDatar(i).Haba
                    bytVal3 = KensakuDatar(i).Ichi


                    ' Right-list slots past the stored data may hold no item. In that case the
                    ' shifted-in slot is blanked to an empty key and zero width and position,
                    ' instead of being copied.
                    For j = i To .RowCount - 1
                        k = j + 1                                       '上にずらすアドレス
                        '退避
                        strVal1 = .Cells(j, 0).Text
                        strVal2 = .Cells(j, 1).Text

                        If Not IsNothing(KensakuDatar(k).Koumoku) Then
                            KensakuDatar(j).Koumoku = KensakuDatar(k).Koumoku
                            KensakuDatar(j).Haba = KensakuDatar(k).Haba
                            KensakuDatar(j).Ichi = KensakuDatar(k).Ichi
                        Else
                            KensakuDatar(j).Koumoku = ""
                            KensakuDatar(j).Haba = 0
                            KensakuDatar(j).Ichi = 0
                        End If

                        .Cells(j - 1, 0).Font = New Font("UI Gothic", 9)
                        .Cells(j - 1, 1).Font = New Font("UI Gothic", 9)
                        .Cells(j - 1, 0).Text = strVal1
                        .Cells(j - 1, 1).Text = strVal2
                    Next j

                    ' lngKencnt2 still holds the count from before the removal. The copy and ReDim
                    ' below therefore keep that many entries, and the count is lowered only after
                    ' the item is inserted on the left.
                    If lngKencnt2 <> 0 Then
                        ReDim KensakuDatasv(lngKencnt2)
                    Else
                        ReDim KensakuDatar(0)
                        .RowCount = 0
                        Me.Cursor = Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                    For i = 1 To lngKencnt2
                        KensakuDatasv(i).Koumoku = KensakuDatar(i).Koumoku
                        KensakuDatasv(i).Haba = KensakuDatar(i).Haba
                        KensakuDatasv(i).Ichi = KensakuDatar(i).Ichi

                    Next i
                    ReDim KensakuDatar(lngKencnt2)
                    For i = 1 To lngKencnt2
                        KensakuDatar(i).Koumoku = KensakuDatasv(i).Koumoku
                        KensakuDatar(i).Haba = KensakuDatasv(i).Haba
                        KensakuDatar(i).Ichi = KensakuDatasv(i).Ichi
                    Next i
                    ' Removing the last row completes the shift-up, just as on the left sheet.
                    .RowCount = .RowCount - 1                                                    'スプレッド１を１行更新する

                End With

                'データを一番好きな場所に追加する（リスト２にデータを入れる）
                With Me.vaSpread2_0_Sheet1

                    ' Column 1 holds each item's position as text. The search stops at the first
                    ' row whose position is greater than the moved item's, which keeps the left
                    ' list in ascending position order. For example, with positions 1, 4 and 9,
                    ' moving position 6 gives i = 2. If no row is greater, the For loop leaves i
                    ' equal to RowCount, and the item is appended.
                    For i = 0 To .RowCount - 1                                          'スプレッドの行数取得
                        bytVal2 = CLng(.Cells(i, 1).Text)
                        If bytVal3 < bytVal2 Then Exit For
                    Next i

                    ' The array gets room for one more entry, and the sheet gets one more row,
                    ' before the rows from i downward are shifted.
                    ReDim Preserve KensakuDatal(.RowCount + 1)                       '行の追加
                    .RowCount = .RowCount + 1
                    ' The loop walks bottom-up from the last old row (RowCount - 2 after the
                    ' increment) so each row is copied before it is overwritten. Sheet row j goes
                    ' to row j + 1, and array index j + 1 goes to j + 2.
                    For j = .RowCount - 2 To i Step -1
                        k = j + 1                                                   '上にずらすアドレス
                        '退避
                        strVal1 = .Cells(j, 0).Text                                 '項目
                        strVal2 = .Cells(j, 1).Text                                 'データ名
                        ' k + 1 equals j + 2, the array slot for sheet row j + 1, which keeps the
                        ' row-to-index offset of one.
                        KensakuDatal(k + 1).Koumoku = KensakuDatal(k).Koumoku       '項目
                        KensakuDatal(k + 1).Haba = KensakuDatal(k).Haba             '検索幅１
                        KensakuDatal(k + 1).Ichi = KensakuDatal(k).Ichi             '検索項目位置
                        .Cells(k, 0).Font = New Font("UI Gothic", 9)                '項目フォント
                        .Cells(k, 1).Font = New Font("UI Gothic", 9)                'データ名フォント
                        .Cells(k, 0).Text = strVal1                                 '項目
                        .Cells(k, 1).Text = strVal2                                 'データ名
                    Next j

                    ' The freed sheet row i and its array slot i + 1 receive the moved item.
                    KensakuDatal(i + 1).Koumoku = strVal3
                    KensakuDatal(i + 1).Haba = CInt(bytVal1)
                    KensakuDatal(i + 1).Ichi = CInt(bytVal3)


                    .Cells(i, 0).Font = New Font("UI Gothic", 9)                        '項目フォント
                    ' Same display-name mapping as in the left-to-right move.
                    Select Case strVal3                                                 '項目
                        Case "自由項目 日付" : .Cells(i, 0).Text = strJFreeDateN
                        Case "自由項目 小数点１" : .Cells(i, 0).Text = strJSyousuu1N
                        Case "自由項目 小数点２" : .Cells(i, 0).Text = strJSyousuu2N
                        Case strJiyuKoumoku1 : .Cells(i, 0).Text = strJkoumoku1
                        Case strJiyuKoumoku2 : .Cells(i, 0).Text = strJkoumoku2
                        Case strJiyuKoumoku3 : .Cells(i, 0).Text = strJkoumoku3
                        Case strJiyuKoumoku4 : .Cells(i, 0).Text = strJkoumoku4
                        Case "食味値" : .Cells(i, 0).Text = CStr(IIf(cmdsw1 = 3, MasName_Syokumi, strVal3))
                        Case "アミロース" : .Cells(i, 0).Text = CStr(IIf(cmdsw1 = 3, MasName_Amylose, strVal3))
                        Case "タンパク質" : .Cells(i, 0).Text = CStr(IIf(cmdsw1 = 3, MasName_Tanpaku, strVal3))
                        Case "水分" : .Cells(i, 0).Text = CStr(IIf(cmdsw1 = 3, MasName_Suibun, strVal3))
                        Case "脂肪酸度" : .Cells(i, 0).Text = CStr(IIf(cmdsw1 = 3, MasName_Shibousando, strVal3))
                        Case Else : .Cells(i, 0).Text = strVal3
                    End Select

                    .Cells(i, 1).Font = New Font("UI Gothic", 9)                    'データ名フォント
                    .Cells(i, 1).Text = CStr(bytVal3)                               'データ名
                    ' Both counts are adjusted only here, after the sheet and arrays are
                    ' consistent again.
                    lngKencnt = lngKencnt + 1
                    lngKencnt2 = lngKencnt2 - 1
                End With
                ' Visibility is rechecked after the insert.
                UpdateSpread2Visible()
        End Select

        '選択された検索条件でテーブルを更新
        Select Case cmdsw1
            ' cmdsw1 chooses the table prefix and connection. Values outside 0 to 3 skip the save.
            Case 0 : updKensaku("TDW", mCn2)                '印字エリア
            Case 1 : updKensaku("TDB", mCn4)                'BFエリア
            Case 2 : updKensaku("TDJ", mCn6)                'JAエリア
            Case 3 : updKensaku("TDO", mCn8)                'オプションエリア
        End Select

        ' Runs after the save in both directions, but not after any early exit.
        fnc_SpreadChg()

        Me.Cursor = Windows.Forms.Cursors.Default

    End Sub

    '_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_
    'プロシージャ名 ： updKensaku
    '機能           ： 前回データで選択された幅と位置を更新する
    '引数           ： テーブル区分, コネクション
    '戻り値         ： 0:正常 1:異常
    '備考           ： なし
    '_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_
    Private Function updKensaku(ByRef sName As String, ByRef Cn As ADODB.Connection) As Integer

        ' Returns 1 when an exception is caught. Otherwise the function returns the Integer
        ' default, 0.
        Dim i As Long           '汎用カウンタ
        Dim strSQL As String    'SQL格納域

        Try
            ' Both arrays are sized to indexes 0 to 50, which matches the 50 item slots written
            ' per row. The click handler's shift loops also depend on these slots existing.
            ReDim Preserve KensakuDatal(50)
            ReDim Preserve KensakuDatar(50)

            ' The delete and both inserts run in one transaction, so a failure cannot leave the
            ' table with only one list saved.
            Cn.BeginTrans()

            'すでに入っているデータを消す
            strSQL = "DELETE FROM " & sName & "_検索 WHERE ID IN (2,3)"
            ' Rows 2 and 3 hold the left and right lists. They are replaced entirely on every
            ' save.
            Cn.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)

            'リスト１のデータを取り込む
            If lngKencnt = 0 Then
                strSQL = "INSERT INTO " & sName & "_検索 (ID) VALUES (2)"
            Else
                ' The row is built as ID followed by 50 triples of key, width and position. The
                ' key has its single quotes doubled inside its SQL literal. For example, with
                ' lngKencnt = 2 the statement holds two real triples, then 48 triples of '',0,0,
                ' and the final comma is trimmed before the closing parenthesis. With an empty
                ' list, only the ID is inserted.
                strSQL = "INSERT INTO " & sName & "_検索 VALUES (2, "
                For i = 1 To lngKencnt
                    strSQL = strSQL & "'" & Replace(KensakuDatal(CInt(i)).Koumoku, "'", "''") & "',"
                    strSQL = strSQL & CStr(KensakuDatal(CInt(i)).Haba) & ","
                    strSQL = strSQL & CStr(KensakuDatal(CInt(i)).Ichi) & ","
                    ' Line breaks are placed between triples but not after the 50th, so the
                    ' trailing-comma trim always removes a comma.
                    If i < 50 Then strSQL = strSQL & vbNewLine
                Next i
                For i = lngKencnt + 1 To 50
                    strSQL = strSQL & "'',0,0,"
                    If i < 50 Then strSQL = strSQL & vbNewLine
                Next i
                '末尾の"," をはずす
                strSQL = Mid(strSQL, 1, strSQL.Length - 1) & ")"
            End If
            ' Inserts the left list as row 2.
            Cn.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)

            'リスト２のデータを取り込む
            If lngKencnt2 = 0 Then
                strSQL = "INSERT INTO " & sName & "_検索 (ID) VALUES (3)"
            Else
                ' The right list is built the same way into row 3.
                strSQL = "INSERT INTO " & sName & "_検索 VALUES (3, "
                For i = 1 To lngKencnt2
                    strSQL = strSQL & "'" & Replace(KensakuDatar(CInt(i)).Koumoku, "'", "''") & "',"
                    strSQL = strSQL & CStr(KensakuDatar(CInt(i)).Haba) & ","
                    strSQL = strSQL & CStr(KensakuDatar(CInt(i)).Ichi) & ","
                    If i < 50 Then strSQL = strSQL & vbNewLine
                Next i
                For i = lngKencnt2 + 1 To 50
                    strSQL = strSQL & "'',0,0,"
                    If i < 50 Then strSQL = strSQL & vbNewLine
                Next i
                '末尾の"," をはずす
                strSQL = Mid(strSQL, 1, strSQL.Length - 1) & ")"
            End If
            ' Inserts the right list as row 3.
            Cn.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)

            ' Both lists are committed together only after both inserts succeed.
            Cn.CommitTrans()

        Catch ex As Exception
            ' The error text is shown, and the transaction is rolled back so the earlier delete is
            ' undone.
            MsgBox(ex.Message)
            Cn.RollbackTrans()
            updKensaku = 1
        End Try
    End Function

End Class
