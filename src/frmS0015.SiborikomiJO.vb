' Loads saved filter (絞り込み) settings for the 純正 screen from a recordset into check boxes, numeric
' range boxes and combo boxes, and builds the per-table field layouts used to write those settings
' back. dspSiborikomi_J first resets the filter items through dspSiborikomi_Sub. It then copies
' each checked item's 前 and 後 values into controls it finds by name, and sets up the two 有/無
' combos for group 1120. It ends by calling dspCombo on the same recordset, mRs109. dspCombo
' repeats one pattern for six coded items: it fills the From and To combos from a MenuData array,
' then selects the names that match the 前 and 後 codes. Each updSiborikomi_* function builds a
' Hashtable that maps group numbers to field-name arrays, and passes it to updSiborikomi with a
' table name and a connection.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class frmS0015
	Inherits System.Windows.Forms.Form
	
    '---------------------------------------------------------------------------------------
    ' Procedure : dspSiborikomi_J
    ' Content   : 純正 画面表示
    '---------------------------------------------------------------------------------------
    Private Sub dspSiborikomi_J()

        ' Nitem starts as the group key. Once it is incremented in the inner loop, it becomes the
        ' numeric suffix of the controls for the current field.
        Dim Nitem As Integer    'データセット用
        Dim Nkey As String      'データセット用

        ' The three controls are looked up by name for each field rather than referenced directly,
        ' so one loop can serve every group key.
        Dim ssCheck As GrapeCity.Win.Buttons.GcCheckBox     'チェック
        Dim imTextF As GrapeCity.Win.Editors.GcNumber       '開始
        Dim imTextT As GrapeCity.Win.Editors.GcNumber       '終了

        ' rs is only a second reference to mRs109, so setting it to Nothing at the end leaves
        ' mRs109 available for dspCombo.
        Dim rs As Recordset             'レコードセット用

        '絞込み項目初期化
        Call Me.dspSiborikomi_Sub(mRs109)

        'レコードセットに代入
        rs = mRs109

        'データセット（前後，必要なしのみ）
        For Each Nitem In Hash_J.Keys

            '必要なしは判定しない
            If Nitem >= 1000 Then

                For Each Nkey In Hash_J(Nitem)

                    ' Control names are built from the group key plus the field's position. With a
                    ' key of 1020, the first field uses SSCheck1_1020, imText1_F1020 and
                    ' imText1_T1020, and the second uses 1021. Every generated name must exist in
                    ' SSPanel1_2, or the property assignments below act on Nothing.
                    ssCheck = Me.SSPanel1_2.Controls("SSCheck1_" & Nitem)   'パネル内にあるコントロール名を動的にセット
                    imTextF = Me.SSPanel1_2.Controls("imText1_F" & Nitem)
                    imTextT = Me.SSPanel1_2.Controls("imText1_T" & Nitem)

                    'チェックを設定
                    ssCheck.Checked = rs.Fields(Nkey).Value

                    ' Both boxes are cleared before the check test, so an unchecked item never
                    ' shows values left over from an earlier display.
                    imTextF.Clear()                                 '開始クリア
                    imTextT.Clear()                                 '終了クリア

                    If rs.Fields(Nkey).Value = True Then

                        ' The 前 column supplies the From value and the 後 column the To value. A
                        ' DBNull in either column is shown as an empty box.
                        imTextF.Text = IIf(IsDBNull(rs.Fields("前" & Nkey).Value) = True, "", rs.Fields("前" & Nkey).Value)   '項目データ設定
                        imTextT.Text = IIf(IsDBNull(rs.Fields("後" & Nkey).Value) = True, "", rs.Fields("後" & Nkey).Value)   '項目データ設定

                    End If

                    ' Advancing Nitem moves to the next control suffix within the same group. For
                    ' Each reassigns Nitem from the next Hashtable key on the next outer pass, so
                    ' this increment does not skip keys.
                    Nitem = Nitem + 1

                Next Nkey

            End If

        Next Nitem

        '整粒
        Call Me.imText1_F1120.Items.Clear()                     'コンボボックスクリア
        ' Index 0 is 有 and index 1 is 無, so a stored 0 or 1 maps directly onto SelectedIndex
        ' below.
        Call Me.imText1_F1120.Items.Add("有")                   'コンボボックス項目セット
        Call Me.imText1_F1120.Items.Add("無")                   'コンボボックス項目セット

        ' This runs after the loop, so the state set here is the final state of the 1120 controls.
        Me.SSCheck1_1120.Checked = rs.Fields("胴割測定有無").Value

        If rs.Fields("胴割測定有無").Value = True Then
            ' Only 0 and 1 are handled. Any other stored value leaves the selection as it stands
            ' after the list was rebuilt.
            Select Case rs.Fields("前胴割測定有無").Value    '項目データ設定

                Case 0
                    Me.imText1_F1120.SelectedIndex = 0

                Case 1
                    Me.imText1_F1120.SelectedIndex = 1

            End Select
        Else
            ' -1 shows no choice when the item is not enabled, matching how the loop clears range
            ' boxes for unchecked items.
            Me.imText1_F1120.SelectedIndex = -1

        End If

        ' The 1121 combo uses the same 有/無 order, so the 0 and 1 values from 前特徴量有無 map straight
        ' onto the two entries.
        Call Me.imText1_F1121.Items.Clear()                     'コンボボックスクリア
        Call Me.imText1_F1121.Items.Add("有")                   'コンボボックス項目セット
        Call Me.imText1_F1121.Items.Add("無")                   'コンボボックス項目セット

        ' Like 1120, this overrides anything the loop may have set for suffix 1121.
        Me.SSCheck1_1121.Checked = rs.Fields("特徴量有無").Value

        If rs.Fields("特徴量有無").Value = True Then
            Select Case rs.Fields("前特徴量有無").Value    '項目データ設定

                Case 0
                    Me.imText1_F1121.SelectedIndex = 0

                Case 1
                    Me.imText1_F1121.SelectedIndex = 1

            End Select
        Else
            ' The selection is cleared when 特徴量有無 is off, so no stale choice remains from a
            ' previous record.
            Me.imText1_F1121.SelectedIndex = -1

        End If


        'レコードセットを破棄
        rs = Nothing

        'コンボボックス初期化
        Call Me.dspCombo(mRs109)

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : dspCombo
    ' Content   : コンボボックス表示処理
    '---------------------------------------------------------------------------------------
    Private Sub dspCombo(ByRef rs As Recordset)

        ' lngCnt indexes the MenuData arrays. Every loop runs from 0 to UBound, so an array whose
        ' UBound is -1 adds no items and matches no code.
        Dim lngCnt As Long      'カウント

        'レコードセットに代入
        With rs

            '自由項目１----------------------------------

            'コード
            Me.SSCheck1_15.Checked = .Fields("自由項目１コード").Value

            'コンボボックスクリア
            Call Me.imText1_F15.Items.Clear()
            ' Text is blanked as well as Items, so a name from a previous display does not remain
            ' when no code matches or the list stays unfilled.
            Me.imText1_F15.Text = ""

            '現在の設定データ取得(前)
            If intRsw3 = 0 Then

                ' The list is built only when intRsw3 is 0. Otherwise both combos for this item
                ' stay empty, even if the check box is on.
                For lngCnt = 0 To UBound(MenuData3)

                    'コンボボックス項目セット
                    Call Me.imText1_F15.Items.Add(MenuData3(lngCnt).strMeisyou)

                Next

                'チェックされているか
                If Me.SSCheck1_15.Checked = True Then

                    For lngCnt = 0 To UBound(MenuData3)

                        ' The first entry whose code equals 前自由項目１コード wins, so a duplicated code
                        ' shows the earliest name. A code absent from MenuData3 leaves the text
                        ' blank.
                        If MenuData3(lngCnt).lngCode = .Fields("前自由項目１コード").Value Then

                            'コンボボックス選択
                            Me.imText1_F15.Text = MenuData3(lngCnt).strMeisyou

                            Exit For

                        End If

                    Next

                End If

            End If

            'コンボボックスクリア
            Call Me.imText1_T15.Items.Clear()
            ' The To combo repeats the From steps against the 後 column and builds its own copy of
            ' the same list.
            Me.imText1_T15.Text = ""

            '現在の設定データ取得(後)
            If intRsw3 = 0 Then

                For lngCnt = 0 To UBound(MenuData3)

                    'コンボボックス項目セット
                    Call Me.imText1_T15.Items.Add(MenuData3(lngCnt).strMeisyou)

                Next

                'チェックされているか
                If Me.SSCheck1_15.Checked = True Then

                    For lngCnt = 0 To UBound(MenuData3)

                        If MenuData3(lngCnt).lngCode = .Fields("後自由項目１コード").Value Then

                            'コンボボックス選択
                            Me.imText1_T15.Text = MenuData3(lngCnt).strMeisyou

                            Exit For

                        End If

                    Next

                End If

            End If

            '自由項目２----------------------------------

            'コード
            Me.SSCheck1_16.Checked = .Fields("自由項目２コード").Value

            'コンボボックスクリア
            Call Me.imText1_F16.Items.Clear()
            ' Free item 2 follows the same pattern, using intRsw4, MenuData4 and the controls
            ' numbered 16.
            Me.imText1_F16.Text = ""

            '現在の設定データ取得(前)
            If intRsw4 = 0 Then

                For lngCnt = 0 To UBound(MenuData4)

                    'コンボボックス項目セット
                    Call Me.imText1_F16.Items.Add(MenuData4(lngCnt).strMeisyou)

                Next

                'チェックされているか
                If Me.SSCheck1_16.Checked = True Then

                    For lngCnt = 0 To UBound(MenuData4)

                        If MenuData4(lngCnt).lngCode = .Fields("前自由項目２コード").Value Then

                            'コンボボックス選択
                            Me.imText1_F16.Text = MenuData4(lngCnt).strMeisyou

                            Exit For

                        End If

                    Next

                End If

            End If

            'コンボボックスクリア
            Call Me.imText1_T16.Items.Clear()
            Me.imText1_T16.Text = ""

            '現在の設定データ取得(後)
            If intRsw4 = 0 Then

                For lngCnt = 0 To UBound(MenuData4)

                    'コンボボックス項目セット
                    Call Me.imText1_T16.Items.Add(MenuData4(lngCnt).strMeisyou)

                Next

                'チェックされているか
                If Me.SSCheck1_16.Checked = True Then

                    For lngCnt = 0 To UBound(MenuData4)

                        If MenuData4(lngCnt).lngCode = .Fields("後自由項目２コード").Value Then

                            'コンボボックス選択
                            Me.imText1_T16.Text = MenuData4(lngCnt).strMeisyou

                            Exit For

                        End If

                    Next

                End If

            End If

            '自由項目３----------------------------------

            'コード
            Me.SSCheck1_17.Checked = .Fields("自由項目３コード").Value

            'コンボボックスクリア
            Call Me.imText1_F17.Items.Clear()
            ' Free item 3 uses intRsw5, MenuData5 and the controls numbered 17.
            Me.imText1_F17.Text = ""

            '現在の設定データ取得(前)
            If intRsw5 = 0 Then

                For lngCnt = 0 To UBound(MenuData5)

                    'コンボボックス項目セット
                    Call Me.imText1_F17.Items.Add(MenuData5(lngCnt).strMeisyou)

                Next

                'チェックされているか
                If Me.SSCheck1_17.Checked = True Then

                    For lngCnt = 0 To UBound(MenuData5)

                        If MenuData5(lngCnt).lngCode = .Fields("前自由項目３コード").Value Then

                            'コンボボックス選択
                            Me.imText1_F17.Text = MenuData5(lngCnt).strMeisyou

                            Exit For

                        End If

                    Next

                End If

            End If

            'コンボボックスクリア
            Call Me.imText1_T17.Items.Clear()
            Me.imText1_T17.Text = ""

            '現在の設定データ取得(後)
            If intRsw5 = 0 Then

                For lngCnt = 0 To UBound(MenuData5)

                    'コンボボックス項目セット
                    Call Me.imText1_T17.Items.Add(MenuData5(lngCnt).strMeisyou)

                Next

                'チェックされているか
                If Me.SSCheck1_17.Checked = True Then

                    For lngCnt = 0 To UBound(MenuData5)

                        If MenuData5(lngCnt).lngCode = .Fields("後自由項目３コード").Value Then

                            'コンボボックス選択
                            Me.imText1_T17.Text = MenuData5(lngCnt).strMeisyou

                            Exit For

                        End If

                    Next

                End If

            End If

            '自由項目４----------------------------------

            'コード
            Me.SSCheck1_18.Checked = .Fields("自由項目４コード").Value

            'コンボボックスクリア
            Call Me.imText1_F18.Items.Clear()
            ' Free item 4 uses intRsw6, MenuData6 and the controls numbered 18.
            Me.imText1_F18.Text = ""

            '現在の設定データ取得(前)
            If intRsw6 = 0 Then

                For lngCnt = 0 To UBound(MenuData6)

                    'コンボボックス項目セット
                    Call Me.imText1_F18.Items.Add(MenuData6(lngCnt).strMeisyou)

                Next

                'チェックされているか
                If Me.SSCheck1_18.Checked = True Then

                    For lngCnt = 0 To UBound(MenuData6)

                        If MenuData6(lngCnt).lngCode = .Fields("前自由項目４コード").Value Then

                            'コンボボックス選択
                            Me.imText1_F18.Text = MenuData6(lngCnt).strMeisyou

                            Exit For

                        End If

                    Next

                End If

            End If

            'コンボボックスクリア
            Call Me.imText1_T18.Items.Clear()
            Me.imText1_T18.Text = ""

            '現在の設定データ取得(後)
            If intRsw6 = 0 Then

                For lngCnt = 0 To UBound(MenuData6)

                    'コンボボックス項目セット
                    Call Me.imText1_T18.Items.Add(MenuData6(lngCnt).strMeisyou)

                Next

                'チェックされているか
                If Me.SSCheck1_18.Checked = True Then

                    For lngCnt = 0 To UBound(MenuData6)

                        If MenuData6(lngCnt).lngCode = .Fields("後自由項目４コード").Value Then

                            'コンボボックス選択
                            Me.imText1_T18.Text = MenuData6(lngCnt).strMeisyou

                            Exit For

                        End If

                    Next

                End If

            End If

            '品位----------------------------------

            'コード
            Me.SSCheck1_9.Checked = .Fields("品位コード").Value

            'コンボボックスクリア
            Call Me.imText1_F9.Items.Clear()
            ' 品位 uses intRsw and MenuData1 with the controls numbered 9. The 前品位コード and 後品位コード
            ' columns select the From and To names.
            Me.imText1_F9.Text = ""

            '現在の設定データ取得(前)
            If intRsw = 0 Then

                For lngCnt = 0 To UBound(MenuData1)

                    'コンボボックス項目セット
                    Call Me.imText1_F9.Items.Add(MenuData1(lngCnt).strMeisyou)

                Next

                'チェックされているか
                If Me.SSCheck1_9.Checked = True Then

                    For lngCnt = 0 To UBound(MenuData1)

                        If MenuData1(lngCnt).lngCode = .Fields("前品位コード").Value Then

                            'コンボボックス選択
                            Me.imText1_F9.Text = MenuData1(lngCnt).strMeisyou

                            Exit For

                        End If

                    Next

                End If

            End If

            'コンボボックスクリア
            Call Me.imText1_T9.Items.Clear()
            Me.imText1_T9.Text = ""

            '現在の設定データ取得(後)
            If intRsw = 0 Then

                For lngCnt = 0 To UBound(MenuData1)

                    'コンボボックス項目セット
                    Call Me.imText1_T9.Items.Add(MenuData1(lngCnt).strMeisyou)

                Next

                'チェックされているか
                If Me.SSCheck1_9.Checked = True Then

                    For lngCnt = 0 To UBound(MenuData1)

                        If MenuData1(lngCnt).lngCode = .Fields("後品位コード").Value Then

                            'コンボボックス選択
                            Me.imText1_T9.Text = MenuData1(lngCnt).strMeisyou

                            Exit For

                        End If

                    Next

                End If

            End If

            '品種名----------------------------------

            'コード
            Me.SSCheck1_10.Checked = .Fields("品種名コード").Value

            'コンボボックスクリア
            Call Me.imText1_F10.Items.Clear()
            ' 品種名 uses intRsw2 and MenuData2 with the controls numbered 10. As in every block,
            ' selection happens only while the check box is on.
            Me.imText1_F10.Text = ""

            '現在の設定データ取得(前)
            If intRsw2 = 0 Then

                For lngCnt = 0 To UBound(MenuData2)

                    'コンボボックス項目セット
                    Call Me.imText1_F10.Items.Add(MenuData2(lngCnt).strMeisyou)

                Next

                'チェックされているか
                If Me.SSCheck1_10.Checked = True Then

                    For lngCnt = 0 To UBound(MenuData2)

                        If MenuData2(lngCnt).lngCode = .Fields("前品種名コード").Value Then

                            'コンボボックス選択
                            Me.imText1_F10.Text = MenuData2(lngCnt).strMeisyou

                            Exit For

                        End If

                    Next

                End If

            End If

            'コンボボックスクリア
            Call Me.imText1_T10.Items.Clear()
            Me.imText1_T10.Text = ""

            '現在の設定データ取得(後)
            If intRsw2 = 0 Then

                For lngCnt = 0 To UBound(MenuData2)

                    'コンボボックス項目セット
                    Call Me.imText1_T10.Items.Add(MenuData2(lngCnt).strMeisyou)

                Next

                'チェックされているか
                If Me.SSCheck1_10.Checked = True Then

                    For lngCnt = 0 To UBound(MenuData2)

                        If MenuData2(lngCnt).lngCode = .Fields("後品種名コード").Value Then

                            'コンボボックス選択
                            Me.imText1_T10.Text = MenuData2(lngCnt).strMeisyou

                            Exit For

                        End If

                    Next

                End If

            End If

        End With

    End Sub


    ''' <summary>
    ''' Builds the field layout for TDW_絞り込み on mCn2 and passes it to updSiborikomi, which does the
    ''' writing. Keys are group numbers, and each array lists field names behind a one-letter
    ''' prefix, with "*" filling positions that carry no field.
    ''' </summary>
    Public Function updSiborikomi_W() As Integer

        Dim ssChk3 As Hashtable = New Hashtable

        ' Group 0 has 20 entries, and position 6 is a placeholder. This layout uses a受付コード and
        ' cロットNo, while the B layout uses c受付コード and aロットNo.
        ssChk3.Add(0, {"aサンプルNo", "a穀粒判別器受付番号", "a食味計測定No", "a受付コード" _
                      , "b穀粒判別器測定日", "b食味計測定日" _
                      , "*", "b受付日付", "a年産コード", "d品位コード" _
                      , "e品種名コード", "cロットNo", "b自由項目日付" _
                      , "v自由項目小数点１", "v自由項目小数点２" _
                      , "f自由項目１コード", "g自由項目２コード", "h自由項目３コード" _
                      , "i自由項目４コード", "a測定粒数"})   'サンプル系
        ' Groups 1000 to 1100 differ per table only in which result fields they list. Their order
        ' sets each field's position within the group.
        ssChk3.Add(1000, {"v中完全粒", "v中粉状質粒", "v中被害粒", "v中着色粒", "v中砕粒", "v中異種・異物"})  '中分析結果
        ssChk3.Add(1020, {"v食味値", "vタンパク質", "v水分", "vアミロース"})  '食味スコア
        ssChk3.Add(1040, {"v完全粒", "v胴割粒", "v全粉状質粒", "v半粉状質粒", "v背腹白粒", "v損傷粒", "vその他被害粒", "vカメムシ", "vイネシン", "v全面着色粒", "v砕粒", "v異種", "v異物"})   '整粒系
        ssChk3.Add(1080, {"v長さ平均", "v幅平均", "v厚み平均", "v白度平均"})   '外観品質-平均
        ssChk3.Add(1100, {"v整粒長さ平均", "v整粒幅平均", "v整粒厚み平均", "v整粒白度平均"})  '外観品質-整粒平均
        ' Unlike the B and J layouts, position 0 of group 1120 is "*", so 胴割測定有無 is not listed for
        ' this table.
        ssChk3.Add(1120, {"*", "j特徴量有無", "a検量線番号", "a機体番号", "a千粒重", "aソフトNo"})  'その他

        Call updSiborikomi("TDW_絞り込み", ssChk3, mCn2)

    End Function

    ''' <summary>
    ''' Builds the same kind of layout for TDB_絞り込み on mCn4. Groups 1000, 1020 and 1040 list the
    ''' fields specific to this table, including 脂肪酸度 in the 食味 group.
    ''' </summary>
    Public Function updSiborikomi_B() As Integer

        Dim ssChk6 As Hashtable = New Hashtable

        ' This group 0 swaps the prefixes of 受付コード and ロットNo relative to the W and J layouts. The
        ' other 18 entries are the same.
        ssChk6.Add(0, {"aサンプルNo", "a穀粒判別器受付番号", "a食味計測定No", "c受付コード" _
                      , "b穀粒判別器測定日", "b食味計測定日" _
                      , "*", "b受付日付", "a年産コード", "d品位コード" _
                      , "e品種名コード", "aロットNo", "b自由項目日付" _
                      , "v自由項目小数点１", "v自由項目小数点２" _
                      , "f自由項目１コード", "g自由項目２コード", "h自由項目３コード" _
                      , "i自由項目４コード", "a測定粒数"})   'サンプル系
        ssChk6.Add(1000, {"v中整粒", "v中未熟粒", "v中被害粒", "v中死米", "v中着色粒", "v中胴割粒"})  '中分析結果
        ssChk6.Add(1020, {"v食味値", "vタンパク質", "v水分", "vアミロース", "v脂肪酸度"})   '食味スコア
        ' Group 1040 has 21 entries, the longest list in this file.
        ssChk6.Add(1040, {"v整粒", "v乳白粒", "v基部未熟粒", "v腹白未熟粒", "v青未熟粒", "vその他未熟粒" _
                              , "v砕粒", "v胴割粒", "v発芽粒", "v芽くされ粒", "v茶米", "v斑点粒", "v虫害粒" _
                              , "v病害粒", "v奇形粒", "vその他被害粒", "v青死米", "v白死米", "v全面着色粒", "v部分着色粒" _
                              , "v赤米"})   '整粒系
        ssChk6.Add(1080, {"v長さ平均", "v幅平均", "v厚み平均", "v白度平均"})   '外観品質-平均
        ssChk6.Add(1100, {"v整粒長さ平均", "v整粒幅平均", "v整粒厚み平均", "v整粒白度平均"})  '外観品質-整粒平均
        ' Positions in group 1120 line up with the suffixes that dspSiborikomi_J sets directly.
        ' 胴割測定有無 is at position 0 (1120) and 特徴量有無 at position 1 (1121).
        ssChk6.Add(1120, {"j胴割測定有無", "j特徴量有無", "a検量線番号", "a機体番号", "a千粒重", "aソフトNo"}) 'その他


        Call updSiborikomi("TDB_絞り込み", ssChk6, mCn4)

    End Function

    ''' <summary>
    ''' Builds the layout for TDJ_絞り込み on mCn6. Group 0 matches the W layout, and groups 1000, 1020,
    ''' 1080, 1100 and 1120 match the B layout.
    ''' </summary>
    Public Function updSiborikomi_J() As Integer

        Dim ssChk8 As Hashtable = New Hashtable

        ssChk8.Add(0, {"aサンプルNo", "a穀粒判別器受付番号", "a食味計測定No", "a受付コード" _
                      , "b穀粒判別器測定日", "b食味計測定日" _
                      , "*", "b受付日付", "a年産コード", "d品位コード" _
                      , "e品種名コード", "cロットNo", "b自由項目日付" _
                      , "v自由項目小数点１", "v自由項目小数点２" _
                      , "f自由項目１コード", "g自由項目２コード", "h自由項目３コード" _
                      , "i自由項目４コード", "a測定粒数"})   'サンプル系
        ssChk8.Add(1000, {"v中整粒", "v中未熟粒", "v中被害粒", "v中死米", "v中着色粒", "v中胴割粒"})  '中分析結果
        ssChk8.Add(1020, {"v食味値", "vタンパク質", "v水分", "vアミロース", "v脂肪酸度"})  '食味スコア
        ' This group begins with a 心白/無心白 split in place of the B layout's first six entries,
        ' giving 20 entries against 21. From 砕粒 onward it matches B.
        ssChk8.Add(1040, {"v心白整粒", "v無心白整粒", "v青未熟粒", "v心白その他未熟粒", "v無心白その他未熟粒" _
                             , "v砕粒", "v胴割粒", "v発芽粒", "v芽くされ粒", "v茶米", "v斑点粒", "v虫害粒" _
                             , "v病害粒", "v奇形粒", "vその他被害粒", "v青死米", "v白死米", "v全面着色粒", "v部分着色粒" _
                             , "v赤米"})   '整粒系
        ssChk8.Add(1080, {"v長さ平均", "v幅平均", "v厚み平均", "v白度平均"})   '外観品質-平均
        ssChk8.Add(1100, {"v整粒長さ平均", "v整粒幅平均", "v整粒厚み平均", "v整粒白度平均"})  '外観品質-整粒平均
        ssChk8.Add(1120, {"j胴割測定有無", "j特徴量有無", "a検量線番号", "a機体番号", "a千粒重", "aソフトNo"}) 'その他

        Call updSiborikomi("TDJ_絞り込み", ssChk8, mCn6)

    End Function

    ''' <summary>
    ''' Builds the layout for TDO_絞り込み on mCn8. Only groups 0, 1020 and 1120 are supplied, so this
    ''' layout includes no analysis, grading or appearance groups.
    ''' </summary>
    Public Function updSiborikomi_O() As Integer

        Dim ssChk9 As Hashtable = New Hashtable

        ' "*" replaces the two 穀粒判別器 fields at positions 1 and 4 as well as position 6. 測定粒数 is
        ' absent, so this group has 19 entries instead of 20.
        ssChk9.Add(0, {"aサンプルNo", "*", "a食味計測定No", "a受付コード", "*", "b食味計測定日" _
                       , "*", "b受付日付", "a年産コード", "d品位コード" _
                       , "e品種名コード", "cロットNo", "b自由項目日付" _
                       , "v自由項目小数点１", "v自由項目小数点２" _
                       , "f自由項目１コード", "g自由項目２コード", "h自由項目３コード" _
                       , "i自由項目４コード"})
        ssChk9.Add(1020, {"v食味値", "vタンパク質", "v水分", "vアミロース", "v脂肪酸度"})  '食味スコア
        ' Five placeholders keep ソフトNo at position 5, the same position it holds in the other
        ' three layouts.
        ssChk9.Add(1120, {"*", "*", "*", "*", "*", "aソフトNo"}) 'その他

        ' The result of updSiborikomi is not examined here, and this function assigns no return
        ' value of its own.
        Call updSiborikomi("TDO_絞り込み", ssChk9, mCn8)

    End Function


End Class
