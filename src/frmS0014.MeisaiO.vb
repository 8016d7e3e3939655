' Finds one sample by its ソフトNo and サンプルNo keys in one of four table families, shows one TDO
' record on frmS001 and this form, and labels the search-result grids. dspSel_O drives the
' single-record path. getSel_O opens mRs207 on mCn8, then dspMeisai, dspMaster and dspMeisaiO all
' read that same open recordset, and only then is it closed, so the order of these calls matters.
' getSel_W, getSel_B and getSel_J build the same kind of key-filtered join into mRs6, mRs7 and
' mRs107 and leave those recordsets open for the caller. dspSkensaku picks a prefix, connection
' and recordset by cmdsw1, and on success dspSpread_1 fills both sheets from KensakuDatal and
' KensakuDatar.
Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sheet filled by dspSpread_1 from KensakuDatar, with lngKencnt2 rows.
    ''' </summary>
    Friend WithEvents vaSpread2_1_Sheet1 As FarPoint.Win.Spread.SheetView
    ''' <summary>
    ''' Sheet filled by dspSpread_1 from KensakuDatal, with lngKencnt rows.
    ''' </summary>
    Friend WithEvents vaSpread2_0_Sheet1 As FarPoint.Win.Spread.SheetView
    ''' <summary>
    ''' dspMaster fills this box with the MenuData6 name matching strJiyuucode24; txtKoumoku3 to
    ''' txtKoumoku1 follow MenuData5 to MenuData3 in the same way.
    ''' </summary>
    Friend WithEvents txtKoumoku4 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents txtKoumoku3 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents txtKoumoku2 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents txtKoumoku1 As GrapeCity.Win.Editors.GcTextBox
    ''' <summary>
    ''' Shows the MenuData2 name whose code equals lngHinsyu2.
    ''' </summary>
    Friend WithEvents txtHinsyu As GrapeCity.Win.Editors.GcTextBox
    ''' <summary>
    ''' Shows the MenuData1 name whose code equals lngHini2.
    ''' </summary>
    Friend WithEvents txtHini As GrapeCity.Win.Editors.GcTextBox
    ''' <summary>
    ''' Repainted at the end of dspMeisaiO once frmS001's fields have been rewritten.
    ''' </summary>
    Friend WithEvents Frame_その他 As System.Windows.Forms.PictureBox

    '--------------------------------------------------------------------------------
    '   品種選択情報表示確定処理
    '--------------------------------------------------------------------------------
    Public Sub dspSel_O()

        ' Any nonzero result (1 on an exception, 3 when no row matches) leaves before mRs207 is
        ' read; on 3 the opened recordset is closed first.
        Dim intRet As Integer = getSel_O()
        If intRet = 3 Then mRs207.Close()
        If intRet <> 0 Then Exit Sub

        ' dspMeisai receives the "TDO" prefix and the still-open recordset; it must run before the
        ' Close below, as must dspMaster and dspMeisaiO.
        Call dspMeisai("TDO", mRs207)

        Call dspMaster()    '画面表示処理

        Call dspMeisaiO()

        ' Closing here lets the next getSel_O call Open on the same object again; ADO refuses to
        ' open a recordset that is already open.
        mRs207.Close()

    End Sub

    ''' <summary>
    ''' Copies the current row of mRs207 into frmS001; mRs207 must be open with at least one row,
    ''' which getSel_O checks through RecordCount.
    ''' </summary>
    Public Sub dspMeisaiO()
        With frmS001
            ' The reception number and date are blanked, and only the measurement fields are
            ' filled from the record.
            .txtK受付番号 = ""
            .txtK測定日付 = ""

            .txtS測定No = fncNullString(mRs207.Fields("食味測定受付番号").Value, "")
            .txtS測定日付 = fncNullDateS(mRs207.Fields("食味値測定日").Value, "yyyy/MM/dd", "")
            .txtSyokumiti = fncNullString(mRs207.Fields("食味値").Value, "") '食味値
            ' Each numeric value goes through fncNullDataD with a "0.0" fallback and is then
            ' formatted to one decimal place, so 12 shows as "12.0" and 7.26 as "7.3".
            .txtAmirosu = Format(fncNullDataD(mRs207.Fields("アミロース").Value, "0.0"), "0.0")   'アミロース
            .txtTanpaku = Format(fncNullDataD(mRs207.Fields("タンパク質").Value, "0.0"), "0.0")   'タンパク質
            .txtSuibun = Format(fncNullDataD(mRs207.Fields("水分").Value, "0.0"), "0.0")   '水分
            .txtSibousando = Format(fncNullDataD(mRs207.Fields("脂肪酸度").Value, "0.0"), "0.0")   '脂肪酸度
            .txtDWA = fncNullString(mRs207.Fields("DWA区分").Value, "")  'DWA区分
            Frame_その他.Refresh()
        End With

    End Sub


    '--------------------------------------------------------------------------------
    '   マスター情報表示処理
    '--------------------------------------------------------------------------------
    Private Sub dspMaster()

        Dim i As Long

        ' Each of the six blocks below clears its box first. The box stays empty when its intRsw
        ' flag is nonzero or when no entry matches.
        txtHini.Text = ""
        ' The scan runs from index 0 to UBound, so MenuData1 must be allocated whenever intRsw is
        ' 0.
        If intRsw = 0 Then
            For i = 0 To UBound(MenuData1)
                If (MenuData1(i).lngCode = lngHini2) And _
                   (MenuData1(i).blnsiyou = True) Then
                    txtHini.Text = MenuData1(i).strMeisyou
                    ' The first entry with a matching code and blnsiyou True wins, so later
                    ' duplicates with the same code are ignored.
                    Exit For
                End If
            Next i
        End If

        '   品種選択表示
        txtHinsyu.Text = ""
        If intRsw2 = 0 Then
            For i = 0 To UBound(MenuData2)
                If (MenuData2(i).lngCode = lngHinsyu2) And _
                   (MenuData2(i).blnsiyou = True) Then
                    txtHinsyu.Text = MenuData2(i).strMeisyou
                    Exit For
                End If
            Next i
        End If

        '   自由項目コード１表示
        txtKoumoku1.Text = ""
        ' The free-item blocks repeat the same pattern with their own flag, array and key, pairing
        ' intRsw3 to intRsw6 with MenuData3 to MenuData6.
        If intRsw3 = 0 Then
            For i = 0 To UBound(MenuData3)
                If (MenuData3(i).lngCode = lngJiyuucode21) And _
                   (MenuData3(i).blnsiyou = True) Then
                    txtKoumoku1.Text = MenuData3(i).strMeisyou
                    Exit For
                End If
            Next i
        End If

        '   自由項目コード２表示
        txtKoumoku2.Text = ""
        If intRsw4 = 0 Then
            For i = 0 To UBound(MenuData4)
                If (MenuData4(i).lngCode = lngJiyuucode22) And _
                   (MenuData4(i).blnsiyou = True) Then
                    txtKoumoku2.Text = MenuData4(i).strMeisyou
                    Exit For
                End If
            Next i
        End If

        '   自由項目コード３表示
        txtKoumoku3.Text = ""
        If intRsw5 = 0 Then
            For i = 0 To UBound(MenuData5)
                If (MenuData5(i).lngCode = lngJiyuucode23) And _
                   (MenuData5(i).blnsiyou = True) Then
                    txtKoumoku3.Text = MenuData5(i).strMeisyou
                    Exit For
                End If
            Next i
        End If

        '   自由項目コード４表示
        txtKoumoku4.Text = ""
        If intRsw6 = 0 Then
            For i = 0 To UBound(MenuData6)
                If (MenuData6(i).lngCode = strJiyuucode24) And _
                   (MenuData6(i).blnsiyou = True) Then
                    txtKoumoku4.Text = MenuData6(i).strMeisyou
                    Exit For
                End If
            Next i
        End If

    End Sub

    '--------------------------------------------------------------------------------
    '   項目情報取得処理 (小麦)
    '   【引数】
    '       なし
    '   【戻値】
    '       0：正常
    '      不正：異常
    '--------------------------------------------------------------------------------
    Function getSel_W() As Integer

        ' Any runtime error jumps to the handler, which returns 1. Every other exit leaves the
        ' default return of 0, including the empty-result exit below.
        On Error GoTo getSel_W_Err

        Dim strSQL As String
        strSQL = ""

        '   成分基本情報取得SQL文生成
        strSQL = "SELECT *"
        ' Five tables are chained in a ring, each linked to the next on both ソフトNo and サンプルNo, so
        ' one row appears only when all five tables hold that key pair.
        strSQL = strSQL & " FROM TDW_Main , TDW_重比測定値 , TDW_粒比測定値 , TDW_粒測定値, TDW_食味判定"
        strSQL = strSQL & " WHERE TDW_Main.ソフトNo = TDW_重比測定値.ソフトNo"
        strSQL = strSQL & " AND   TDW_重比測定値.ソフトNo = TDW_粒比測定値.ソフトNo"
        strSQL = strSQL & " AND   TDW_粒比測定値.ソフトNo = TDW_粒測定値.ソフトNo"
        strSQL = strSQL & " AND   TDW_粒測定値.ソフトNo = TDW_食味判定.ソフトNo"
        strSQL = strSQL & " AND   TDW_食味判定.ソフトNo = TDW_Main.ソフトNo"
        strSQL = strSQL & " AND   TDW_Main.サンプルNo = TDW_重比測定値.サンプルNo"
        strSQL = strSQL & " AND   TDW_重比測定値.サンプルNo = TDW_粒比測定値.サンプルNo"
        strSQL = strSQL & " AND   TDW_粒比測定値.サンプルNo = TDW_粒測定値.サンプルNo"
        strSQL = strSQL & " AND   TDW_粒測定値.サンプルNo = TDW_食味判定.サンプルNo"
        strSQL = strSQL & " AND   TDW_食味判定.サンプルNo = TDW_Main.サンプルNo"
        ' svKey1 and svKey2 are concatenated without quotes, so they must read as numeric SQL
        ' literals. For example, 12 and 3 produce "ソフトNo = 12" and "サンプルNo = 3".
        strSQL = strSQL & " AND   TDW_Main.ソフトNo = " & svKey1 & " "
        strSQL = strSQL & " AND   TDW_Main.サンプルNo = " & svKey2 & " "

        '   成分基本情報を取得
        mRs6.Open(strSQL, mCn2, ADODB.CursorTypeEnum.adOpenStatic, -1)

        ' Unlike getSel_J and getSel_O, an empty result here still returns 0. Callers must check
        ' mRs6 themselves before reading fields.
        If mRs6.RecordCount = 0 Then Exit Function

        Exit Function

getSel_W_Err:
        getSel_W = 1
        Exit Function
    End Function

    '--------------------------------------------------------------------------------
    '   項目情報取得処理 (大麦)
    '   【引数】
    '        なし
    '   【戻値】
    '       0：正常
    '      不正：異常
    '--------------------------------------------------------------------------------
    Function getSel_B() As Integer

        ' Mirrors getSel_W for the TDB tables, using svKey3 and svKey4 on mCn4 into mRs7, and
        ' returns the same codes.
        On Error GoTo getSel_B_Err

        Dim strSQL As String
        strSQL = ""

        '   成分基本情報取得SQL文生成
        strSQL = "SELECT *"
        strSQL = strSQL & " FROM TDB_Main , TDB_重比測定値 , TDB_粒比測定値 , TDB_粒測定値, TDB_食味判定"
        strSQL = strSQL & " WHERE TDB_Main.ソフトNo = TDB_重比測定値.ソフトNo"
        strSQL = strSQL & " AND   TDB_重比測定値.ソフトNo = TDB_粒比測定値.ソフトNo"
        strSQL = strSQL & " AND   TDB_粒比測定値.ソフトNo = TDB_粒測定値.ソフトNo"
        strSQL = strSQL & " AND   TDB_粒測定値.ソフトNo = TDB_食味判定.ソフトNo"
        strSQL = strSQL & " AND   TDB_食味判定.ソフトNo = TDB_Main.ソフトNo"
        strSQL = strSQL & " AND   TDB_Main.サンプルNo = TDB_重比測定値.サンプルNo"
        strSQL = strSQL & " AND   TDB_重比測定値.サンプルNo = TDB_粒比測定値.サンプルNo"
        strSQL = strSQL & " AND   TDB_粒比測定値.サンプルNo = TDB_粒測定値.サンプルNo"
        strSQL = strSQL & " AND   TDB_粒測定値.サンプルNo = TDB_食味判定.サンプルNo"
        strSQL = strSQL & " AND   TDB_食味判定.サンプルNo = TDB_Main.サンプルNo"
        strSQL = strSQL & " AND   TDB_Main.ソフトNo = " & svKey3 & " "
        strSQL = strSQL & " AND   TDB_Main.サンプルNo = " & svKey4 & " "

        mRs7.Open(strSQL, mCn4, ADODB.CursorTypeEnum.adOpenStatic, -1)

        If mRs7.RecordCount = 0 Then Exit Function

        Exit Function

getSel_B_Err:
        getSel_B = 1
        Exit Function
    End Function

    ''' <summary>
    ''' Returns 0 when rows are found, 3 when the join is empty and 1 when any exception is raised.
    ''' mRs107 stays open in the first two cases.
    ''' </summary>
    Function getSel_J() As Integer

        Try
            Dim strSQL As String

            '   受付管理情報取得SQL文生成
            strSQL = "SELECT *"
            strSQL = strSQL & " FROM TDJ_Main , TDJ_重比測定値 , TDJ_粒比測定値 , TDJ_粒測定値, TDJ_食味判定"
            strSQL = strSQL & " WHERE TDJ_Main.ソフトNo = TDJ_重比測定値.ソフトNo"
            strSQL = strSQL & " AND   TDJ_重比測定値.ソフトNo = TDJ_粒比測定値.ソフトNo"
            strSQL = strSQL & " AND   TDJ_粒比測定値.ソフトNo = TDJ_粒測定値.ソフトNo"
            strSQL = strSQL & " AND   TDJ_粒測定値.ソフトNo = TDJ_食味判定.ソフトNo"
            strSQL = strSQL & " AND   TDJ_食味判定.ソフトNo = TDJ_Main.ソフトNo"
            strSQL = strSQL & " AND   TDJ_Main.サンプルNo = TDJ_重比測定値.サンプルNo"
            strSQL = strSQL & " AND   TDJ_重比測定値.サンプルNo = TDJ_粒比測定値.サンプルNo"
            strSQL = strSQL & " AND   TDJ_粒比測定値.サンプルNo = TDJ_粒測定値.サンプルNo"
            strSQL = strSQL & " AND   TDJ_粒測定値.サンプルNo = TDJ_食味判定.サンプルNo"
            strSQL = strSQL & " AND   TDJ_食味判定.サンプルNo = TDJ_Main.サンプルNo"
            ' No trailing space is needed here because nothing is appended after the keys.
            strSQL = strSQL & " AND   TDJ_Main.ソフトNo = " & svKey5
            strSQL = strSQL & " AND   TDJ_Main.サンプルNo = " & svKey6

            '   受付管理情報を取得
            mRs107.Open(strSQL, mCn6, ADODB.CursorTypeEnum.adOpenStatic, -1)

            If mRs107.RecordCount = 0 Then
                getSel_J = 3
                Exit Function
            End If

        Catch ex As Exception
            getSel_J = 1
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Joins only TDO_Main with TDO_食味判定 on both keys. The return codes match getSel_J, and
    ''' dspSel_O relies on them to decide whether to close or read mRs207.
    ''' </summary>
    Public Function getSel_O() As Integer

        Try
            Dim strSQL As String

            '   成分基本情報取得SQL文生成
            strSQL = "SELECT *"
            strSQL = strSQL & " FROM TDO_Main, TDO_食味判定"
            strSQL = strSQL & " WHERE TDO_Main.ソフトNo   = TDO_食味判定.ソフトNo"
            strSQL = strSQL & " AND   TDO_Main.サンプルNo = TDO_食味判定.サンプルNo"
            strSQL = strSQL & " AND   TDO_Main.ソフトNo = " & svKey7
            strSQL = strSQL & " AND   TDO_Main.サンプルNo = " & svKey8

            '   受付管理情報を取得
            mRs207.Open(strSQL, mCn8, ADODB.CursorTypeEnum.adOpenStatic, -1)

            ' mRs207 is left open when 3 is returned; dspSel_O closes it before leaving.
            If mRs207.RecordCount = 0 Then
                getSel_O = 3
                Exit Function
            End If

        Catch ex As Exception
            ' The exception text is shown to the user here, so dspSel_O only has to exit on a
            ' return of 1.
            MsgBox(ex.Message)
            getSel_O = 1
            Exit Function
        End Try
    End Function

    '--------------------------------------------------------------------------------
    '   検索処理
    '--------------------------------------------------------------------------------
    Private Sub dspSkensaku()

        ' cmdsw1 pairs each table prefix with its own connection and recordset; any value outside
        ' 0 to 3 does nothing. The sheets are refreshed only when getKensaku returns 0.
        Select Case cmdsw1

            Case 0      '小麦
                If (getKensaku("TDW", mCn2, mRs6) = 0) Then
                    Call dspSpread_1()
                End If
            Case 1      '大麦
                If (getKensaku("TDB", mCn4, mRs7) = 0) Then
                    Call dspSpread_1()
                End If
            Case 2
                If (getKensaku("TDJ", mCn6, mRs107) = 0) Then
                    Call dspSpread_1()
                End If
            Case 3      '落等外
                If (getKensaku("TDO", mCn8, mRs207) = 0) Then
                    Call dspSpread_1()
                End If
        End Select
    End Sub

    '--------------------------------------------------------------------------------
    '   データスプレット表示処理
    '--------------------------------------------------------------------------------
    Private Sub dspSpread_1()

        ' KensakuDatal and KensakuDatar are read from index 1 while sheet rows start at 0, so row
        ' Lp shows entry Lp + 1. For example, lngKencnt = 3 fills rows 0 to 2 from entries 1 to 3.
        Dim Lp As Long

        With vaSpread2_0_Sheet1

            For Lp = 0 To lngKencnt - 1
                .Cells(Lp, 0).Font = New System.Drawing.Font("UI Gothic", 9)
                ' Select Case takes the first matching case. If strJiyuKoumoku1 happened to equal
                ' "食味値", the free-item label would be shown instead of the measurement handling.
                Select Case KensakuDatal(Lp + 1).Koumoku
                    Case "自由項目 日付"
                        .Cells(Lp, 0).Text = strJFreeDateN
                    Case "自由項目 小数点１"
                        .Cells(Lp, 0).Text = strJSyousuu1N
                    Case "自由項目 小数点２"
                        .Cells(Lp, 0).Text = strJSyousuu2N
                    Case strJiyuKoumoku1
                        .Cells(Lp, 0).Text = strJkoumoku1
                    Case strJiyuKoumoku2
                        .Cells(Lp, 0).Text = strJkoumoku2
                    Case strJiyuKoumoku3
                        .Cells(Lp, 0).Text = strJkoumoku3
                    Case strJiyuKoumoku4
                        .Cells(Lp, 0).Text = strJkoumoku4
                    Case "食味値"
                        ' Only when cmdsw1 is 3 is a measurement label replaced by its master name
                        ' and the row hidden when its MasFlags_O bit is clear. The bits are &H1
                        ' 食味値, &H2 タンパク質, &H4 水分, &H8 アミロース and &H10 脂肪酸度.
                        If cmdsw1 = 3 Then '落等外の場合
                            .Cells(Lp, 0).Text = MasName_Syokumi
                            '使用チェック
                            If (MasFlags_O And &H1) = 0 Then
                                ' The row is only ever hidden here, never made visible again. For
                                ' example, MasFlags_O = &H5 keeps the 食味値 and 水分 rows and hides
                                ' アミロース, タンパク質, 脂肪酸度 and D/W/A.
                                .Rows(Lp).Visible = False
                            End If
                        Else
                            .Cells(Lp, 0).Text = KensakuDatal(Lp + 1).Koumoku  '食味値
                        End If
                    Case "アミロース"
                        If cmdsw1 = 3 Then '落等外の場合
                            .Cells(Lp, 0).Text = MasName_Amylose
                            '使用チェック
                            If (MasFlags_O And &H8) = 0 Then
                                .Rows(Lp).Visible = False
                            End If
                        Else
                            .Cells(Lp, 0).Text = KensakuDatal(Lp + 1).Koumoku  'アミロース
                        End If
                    Case "タンパク質" 'タンパク質
                        If cmdsw1 = 3 Then '落等外の場合
                            .Cells(Lp, 0).Text = MasName_Tanpaku
                            '使用チェック
                            If (MasFlags_O And &H2) = 0 Then
                                .Rows(Lp).Visible = False
                            End If
                        Else
                            .Cells(Lp, 0).Text = KensakuDatal(Lp + 1).Koumoku  'タンパク質
                        End If
                    Case "水分"
                        If cmdsw1 = 3 Then '落等外の場合
                            .Cells(Lp, 0).Text = MasName_Suibun
                            '使用チェック
                            If (MasFlags_O And &H4) = 0 Then
                                .Rows(Lp).Visible = False
                            End If
                        Else
                            .Cells(Lp, 0).Text = KensakuDatal(Lp + 1).Koumoku    '水分
                        End If
                    Case "脂肪酸度"
                        If cmdsw1 = 3 Then '落等外の場合
                            .Cells(Lp, 0).Text = MasName_Shibousando
                            '使用チェック
                            If (MasFlags_O And &H10) = 0 Then
                                .Rows(Lp).Visible = False
                            End If
                        Else
                            .Cells(Lp, 0).Text = KensakuDatal(Lp + 1).Koumoku '脂肪酸度
                        End If
                    Case "D/W/A"
                        '落等外の場合、タンパク質の使用チェックに従う
                        .Cells(Lp, 0).Text = KensakuDatal(Lp + 1).Koumoku 'D/W/A
                        ' D/W/A keeps its own label, but its visibility follows the タンパク質 bit &H2.
                        If cmdsw1 = 3 And (MasFlags_O And &H2) = 0 Then
                            .Rows(Lp).Visible = False
                        End If
                    Case Else
                        .Cells(Lp, 0).Text = KensakuDatal(Lp + 1).Koumoku
                End Select
                ' Column 1 takes Ichi for every row, whichever case set the label.
                .Cells(Lp, 1).Text = KensakuDatal(Lp + 1).Ichi
            Next Lp

            ' Setting RowCount after the loop trims the sheet to the rows just written, dropping
            ' rows left over from a larger earlier result.
            .RowCount = lngKencnt   '行最大数

        End With

        ' Repeats the same mapping for KensakuDatar and lngKencnt2. Here visibility is set before
        ' the label, which gives the same result.
        With vaSpread2_1_Sheet1

            For Lp = 0 To lngKencnt2 - 1
                .Cells(Lp, 0).Font = New System.Drawing.Font("UI Gothic", 9)
                Select Case KensakuDatar(Lp + 1).Koumoku
                    Case "自由項目 日付"
                        .Cells(Lp, 0).Text = strJFreeDateN
                    Case "自由項目 小数点１"
                        .Cells(Lp, 0).Text = strJSyousuu1N
                    Case "自由項目 小数点２"
                        .Cells(Lp, 0).Text = strJSyousuu2N
                    Case strJiyuKoumoku1
                        .Cells(Lp, 0).Text = strJkoumoku1
                    Case strJiyuKoumoku2
                        .Cells(Lp, 0).Text = strJkoumoku2
                    Case strJiyuKoumoku3
                        .Cells(Lp, 0).Text = strJkoumoku3
                    Case strJiyuKoumoku4
                        .Cells(Lp, 0).Text = strJkoumoku4
                    Case "食味値"
                        If cmdsw1 = 3 Then '落等外の場合
                            If (MasFlags_O And &H1) = 0 Then
                                .Rows(Lp).Visible = False
                            End If
                            .Cells(Lp, 0).Text = MasName_Syokumi   '食味値
                        Else
                            .Cells(Lp, 0).Text = KensakuDatar(Lp + 1).Koumoku   '食味値
                        End If
                    Case "アミロース"
                        If cmdsw1 = 3 Then '落等外の場合
                            If (MasFlags_O And &H8) = 0 Then
                                .Rows(Lp).Visible = False
                            End If
                            .Cells(Lp, 0).Text = MasName_Amylose 'アミロース
                        Else
                            .Cells(Lp, 0).Text = KensakuDatar(Lp + 1).Koumoku 'アミロース
                        End If
                    Case "タンパク質" 'タンパク質
                        If cmdsw1 = 3 Then '落等外の場合
                            If (MasFlags_O And &H2) = 0 Then
                                .Rows(Lp).Visible = False
                            End If
                            .Cells(Lp, 0).Text = MasName_Tanpaku 'タンパク質
                        Else
                            .Cells(Lp, 0).Text = KensakuDatar(Lp + 1).Koumoku 'タンパク質
                        End If
                    Case "水分"
                        If cmdsw1 = 3 Then '落等外の場合
                            If (MasFlags_O And &H4) = 0 Then
                                .Rows(Lp).Visible = False
                            End If
                            .Cells(Lp, 0).Text = MasName_Suibun '水分
                        Else
                            .Cells(Lp, 0).Text = KensakuDatar(Lp + 1).Koumoku '水分
                        End If
                    Case "脂肪酸度"
                        If cmdsw1 = 3 Then '落等外の場合
                            If (MasFlags_O And &H10) = 0 Then
                                .Rows(Lp).Visible = False
                            End If
                            .Cells(Lp, 0).Text = MasName_Shibousando '脂肪酸度
                        Else
                            .Cells(Lp, 0).Text = KensakuDatar(Lp + 1).Koumoku '脂肪酸度
                        End If
                    Case "D/W/A"
                        If cmdsw1 = 3 And (MasFlags_O And &H2) = 0 Then
                            .Rows(Lp).Visible = False
                        End If
                        .Cells(Lp, 0).Text = KensakuDatar(Lp + 1).Koumoku 'D/W/A
                    Case Else
                        .Cells(Lp, 0).Text = KensakuDatar(Lp + 1).Koumoku
                End Select
                .Cells(Lp, 1).Text = KensakuDatar(Lp + 1).Ichi
            Next Lp

            ' Trims the second sheet to the lngKencnt2 rows written above.
            .RowCount = lngKencnt2    '行最大数

        End With

    End Sub


End Class
