' Writes the sample record being edited on this form back to one of three main tables, TDB_Main,
' TDJ_Main or TDO_Main, and saves the measurement settings to the 初期値 row with ID 1. Each table
' has its own connection (mCn4, mCn6, mCn8) and its own pair of key fields. The three table
' updaters follow the same steps. They normalise the dates, then resolve menu names to codes, or
' codes to combo rows, when the matching intRsw switch is 0. Last, they build one UPDATE whose
' optional SET clauses are switched by the form's blnh flags. The values come from the controls
' and from shared form fields such as lngHini2, lngJiyuucode21 to 23 and strJiyuucode24, and
' strFreeDate and DecJiyuuSyousuu1/2 are written back as a side effect. The table updaters return
' -1 if any step throws and 0 otherwise, while updSyoki has no handler, so its errors reach the
' caller.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

#Region "「 DBの更新(TDB_Main) 」"
    ''' <summary>
    ''' Updates the TDB_Main row whose ソフトNo and サンプルNo equal svKey3 and svKey4, over mCn4. The
    ''' result is 0 on success, because no Return is reached and an Integer function then yields its
    ''' default. Execute is the last step, so a failed conversion while the SQL is being built means
    ''' nothing is sent to the database.
    ''' </summary>
    Public Function updDataB(ByVal blnDNAUpFlg As Boolean) As Integer


        Dim strKanseibi As String
        Dim strUketukebi As String
        Dim intIdx As Integer
        Dim StrSQL As String

        Try


            '完成日の取得
            If IsDate(fnc_GetSokuteiDate_K) = False Then
                strKanseibi = ""
            Else
                strKanseibi = fncNullDateS(fnc_GetSokuteiDate_K, "yyyy/MM/dd", "")
            End If

            '受付日付の取得
            If IsDate(txtUketukedate.Text) = False Then
                ' An empty strUketukebi later becomes SQL NULL for 受付日付 when blnhukedate is set,
                ' so unparseable text such as "abc" clears the column instead of failing.
                strUketukebi = ""
            Else
                strUketukebi = fncNullDateS(txtUketukedate.Text, "yyyy/MM/dd", "")
            End If


            ' When intRsw is 0, the 品位 code is taken from the first MenuData1 entry whose name
            ' equals the combo text. If no name matches, lngHini2 keeps the value it already had,
            ' and that older code is what gets written.
            If intRsw = 0 Then
                For intIdx = 0 To UBound(MenuData1)
                    If cmbHini.Text = MenuData1(intIdx).strMeisyou Then
                        lngHini2 = MenuData1(intIdx).lngCode
                        Exit For
                    End If
                Next
            End If

            ' Same name-to-code lookup for 品種, against MenuData2. lngHinsyu2 is left unchanged
            ' when no entry matches.
            If intRsw2 = 0 Then
                For intIdx = 0 To UBound(MenuData2)
                    If cmbHinsyu_0.Text = MenuData2(intIdx).strMeisyou Then
                        lngHinsyu2 = MenuData2(intIdx).lngCode
                        Exit For
                    End If
                Next
            End If

            ' This lookup runs the other way: the stored code chooses the combo row. Only entries
            ' flagged blnsiyou count. The array index is used directly as the combo index, which
            ' relies on cmbKoumoku1_0 listing its items in MenuData3 order. With no match, the
            ' selection stays as it was.
            If intRsw3 = 0 Then
                For intIdx = 0 To UBound(MenuData3)
                    If lngJiyuucode21 = MenuData3(intIdx).lngCode And MenuData3(intIdx).blnsiyou = True Then
                        cmbKoumoku1_0.SelectedIndex = intIdx
                        Exit For
                    End If
                Next
            End If

            If intRsw4 = 0 Then
                For intIdx = 0 To UBound(MenuData4)
                    If lngJiyuucode22 = MenuData4(intIdx).lngCode And MenuData4(intIdx).blnsiyou = True Then
                        cmbKoumoku2_0.SelectedIndex = intIdx
                        Exit For
                    End If
                Next
            End If

            If intRsw5 = 0 Then
                For intIdx = 0 To UBound(MenuData5)
                    If lngJiyuucode23 = MenuData5(intIdx).lngCode And MenuData5(intIdx).blnsiyou = True Then
                        cmbKoumoku3_0.SelectedIndex = intIdx
                        Exit For
                    End If
                Next
            End If

            If intRsw6 = 0 Then
                For intIdx = 0 To UBound(MenuData6)
                    ' The empty check sits inside the loop, so an empty strJiyuucode24 passes
                    ' every entry without selecting anything. Under Option Strict Off, the string
                    ' is converted in order to compare it with the numeric lngCode, so a
                    ' non-numeric code makes the comparison throw and the method return -1.
                    If strJiyuucode24 <> "" Then
                        If strJiyuucode24 = MenuData6(intIdx).lngCode And MenuData6(intIdx).blnsiyou = True Then
                            cmbKoumoku4_0.SelectedIndex = intIdx
                            Exit For
                        End If
                    End If
                Next
            End If
            '>>>20100506

            StrSQL = ""

            ' 作業フラグ = 0 is always the first assignment. This lets every optional clause after it
            ' begin with a comma, whichever flags are set.
            StrSQL = "UPDATE TDB_Main SET "
            StrSQL = StrSQL & "     TDB_Main.作業フラグ = 0"


            If blnhukecd = True Then
                ' Single quotes are doubled, so text ab'c becomes the literal 'ab''c' inside the
                ' statement.
                StrSQL = StrSQL & "    , TDB_Main.受付コード = '" & Replace(txtUketukecd.Text, "'", "''") & "'"
            End If

            ' ロットNo is written on every call, whatever the flags. Blank or all-space text gives
            ' NULL. Otherwise the trimmed text goes through CDec, so " 0012 " is written as 12,
            ' and text that is not a number throws before Execute.
            If txtLotNo_0.Text.Trim.Length = 0 Then
                StrSQL = StrSQL & "    , TDB_Main.ロットNo = NULL"
            Else
                StrSQL = StrSQL & "    , TDB_Main.ロットNo = " + CStr(CDec(txtLotNo_0.Text.Trim())) + ""
            End If

            If blnhukedate = True Then
                If strUketukebi = "" Then
                    StrSQL = StrSQL & "    , TDB_Main.受付日付 = NULL "
                Else
                    ' The date goes in as a quoted yyyy/MM/dd string, and the database is left to
                    ' read it as a date.
                    StrSQL = StrSQL & "    , TDB_Main.受付日付 = '" & strUketukebi & "'"
                End If
            End If

            If blnhnensan = True Then
                '２００２００３２５
                If txtNensan_0.Text = "" Then
                    ' An empty 年産 box writes 0, not NULL. The text is not trimmed, so a box
                    ' holding only spaces goes to the CDec branch and not to this one.
                    StrSQL = StrSQL & "    , TDB_Main.年産 = 0"
                Else
                    StrSQL = StrSQL & "    , TDB_Main.年産 = " & CStr(CDec(txtNensan_0.Text)) & ""
                End If
            End If

            If blnhhini = True Then
                ' lngHini2 is a form field: it holds the value resolved above when intRsw is 0,
                ' and its existing value otherwise.
                StrSQL = StrSQL & "    , TDB_Main.品位コード = " & lngHini2 & ""
            End If

            If blnhhinsyu = True Then
                StrSQL = StrSQL & "    , TDB_Main.品種コード = " & lngHinsyu2 & ""
            End If

            If blnhFreeDate = True Then
                ' IsDate tests the control's Text, but the literal is formatted from its Value, so
                ' the two must agree. strFreeDate is left holding either the date that was written
                ' or an empty string.
                If IsDate(txtFreeDate_0.Text) = False Then
                    strFreeDate = ""
                    StrSQL = StrSQL & "    , TDB_Main.自由日付 = NULL"
                Else
                    '自由日付
                    strFreeDate = Format(txtFreeDate_0.Value, "yyyy/MM/dd")
                    StrSQL = StrSQL & "    , TDB_Main.自由日付 = '" & strFreeDate & "'"
                End If
            End If

            If blnhSyousuu1 = True Then
                ' Blank or non-numeric text writes NULL, so "1.5x" gives NULL and "1.5" gives 1.5.
                ' The Or does not short-circuit, but neither test has side effects.
                If Not IsNumeric(txtFSyousuu1_0.Text) Or txtFSyousuu1_0.Text.Trim.Length = 0 Then
                    StrSQL = StrSQL & "    , TDB_Main.自由項目小数点１ = NULL"
                Else
                    '自由小数点１ 
                    DecJiyuuSyousuu1 = CDec(txtFSyousuu1_0.Text)
                    ' The Decimal keeps its scale when concatenated, so "2.50" is written as 2.50.
                    ' DecJiyuuSyousuu1 keeps the converted value after the update.
                    StrSQL = StrSQL & "    , TDB_Main.自由項目小数点１ = " & DecJiyuuSyousuu1 & ""
                End If
            End If

            If blnhSyousuu2 = True Then
                If Not IsNumeric(txtFSyousuu2_0.Text) Or txtFSyousuu2_0.Text.Trim.Length = 0 Then
                    StrSQL = StrSQL & "    , TDB_Main.自由項目小数点２ = NULL"
                Else
                    '自由小数点２ 
                    DecJiyuuSyousuu2 = CDec(txtFSyousuu2_0.Text)
                    StrSQL = StrSQL & "    , TDB_Main.自由項目小数点２ = " & DecJiyuuSyousuu2 & ""
                End If
            End If
            If blnhkoumoku1 = True Then
                ' Codes 1 to 3 are written as unquoted numbers from the form fields. The combo
                ' lookups above move only the combo selection and do not change these fields.
                StrSQL = StrSQL & "    , TDB_Main.自由項目１コード = " & lngJiyuucode21 & ""
            End If

            If blnhkoumoku2 = True Then
                StrSQL = StrSQL & "    , TDB_Main.自由項目２コード = " & lngJiyuucode22 & ""
            End If

            If blnhkoumoku3 = True Then
                StrSQL = StrSQL & "    , TDB_Main.自由項目３コード = " & lngJiyuucode23 & ""
            End If

            ' Unlike items 1 to 3, an empty 自由項目４ code leaves the column unchanged instead of
            ' clearing it, and the code is quoted as text.
            If blnhkoumoku4 = True And Not strJiyuucode24 = "" Then
                StrSQL = StrSQL & "    , TDB_Main.自由項目４コード = '" & Replace(strJiyuucode24, "'", "''") & "'"
            End If

            ' The memo is written in full whenever blnhmemo is set, with its quotes doubled, so an
            ' empty box stores an empty string, not NULL.
            If blnhmemo = True Then
                StrSQL = StrSQL & "    , TDB_Main.メモ = '" & Replace(txtMemo.Text, "'", "''") & "'"
            End If

            ' svKey3 and svKey4 are concatenated without quotes, so they must render as numeric
            ' literals. Every row matching both keys is updated.
            StrSQL = StrSQL & " WHERE TDB_Main.ソフトNo = " & svKey3 & " "
            StrSQL = StrSQL & " AND   TDB_Main.サンプルNo = " & svKey4 & " "

            '実行
            mCn4.Execute(StrSQL, , ADODB.CommandTypeEnum.adCmdText)

        Catch oExcept As Exception
            ' Any exception, whether from CDec, the code comparison or Execute, ends here and is
            ' reported only as -1. The exception details are dropped.
            Return -1
        End Try


    End Function
#End Region

#Region "「 DBの更新(TDJ_Main) 」"
    ''' <summary>
    ''' Same steps as updDataB, applied to TDJ_Main over mCn6 with svKey5 and svKey6 as the key. The
    ''' lookups touch the same shared form fields and combos, so calling more than one updater
    ''' repeats them on the same state.
    ''' </summary>
    Public Function updDataJ(ByVal blnDNAUpFlg As Boolean) As Integer

        Dim strKanseibi As String
        Dim strUketukebi As String
        Dim intIdx As Integer
        Dim StrSQL As String

        Try


            '完成日の取得
            If IsDate(fnc_GetSokuteiDate_K) = False Then
                strKanseibi = ""
            Else
                strKanseibi = fncNullDateS(fnc_GetSokuteiDate_K, "yyyy/MM/dd", "")
            End If

            '受付日付の取得
            If IsDate(txtUketukedate.Text) = False Then
                strUketukebi = ""
            Else
                strUketukebi = fncNullDateS(txtUketukedate.Text, "yyyy/MM/dd", "")
            End If


            If intRsw = 0 Then
                For intIdx = 0 To UBound(MenuData1)
                    If cmbHini.Text = MenuData1(intIdx).strMeisyou Then
                        lngHini2 = MenuData1(intIdx).lngCode
                        Exit For
                    End If
                Next
            End If

            If intRsw2 = 0 Then
                For intIdx = 0 To UBound(MenuData2)
                    If cmbHinsyu_0.Text = MenuData2(intIdx).strMeisyou Then
                        lngHinsyu2 = MenuData2(intIdx).lngCode
                        Exit For
                    End If
                Next
            End If

            If intRsw3 = 0 Then
                For intIdx = 0 To UBound(MenuData3)
                    If lngJiyuucode21 = MenuData3(intIdx).lngCode And MenuData3(intIdx).blnsiyou = True Then
                        cmbKoumoku1_0.SelectedIndex = intIdx
                        Exit For
                    End If
                Next
            End If

            If intRsw4 = 0 Then
                For intIdx = 0 To UBound(MenuData4)
                    If lngJiyuucode22 = MenuData4(intIdx).lngCode And MenuData4(intIdx).blnsiyou = True Then
                        cmbKoumoku2_0.SelectedIndex = intIdx
                        Exit For
                    End If
                Next
            End If

            If intRsw5 = 0 Then
                For intIdx = 0 To UBound(MenuData5)
                    If lngJiyuucode23 = MenuData5(intIdx).lngCode And MenuData5(intIdx).blnsiyou = True Then
                        cmbKoumoku3_0.SelectedIndex = intIdx
                        Exit For
                    End If
                Next
            End If

            If intRsw6 = 0 Then
                For intIdx = 0 To UBound(MenuData6)
                    If strJiyuucode24 <> "" Then
                        If strJiyuucode24 = MenuData6(intIdx).lngCode And MenuData6(intIdx).blnsiyou = True Then
                            cmbKoumoku4_0.SelectedIndex = intIdx
                            Exit For
                        End If
                    End If
                Next
            End If
            '>>>20100506

            '(常に更新)
            StrSQL = ""

            ' The leading 作業フラグ clause plays the same role here: each later clause can start with
            ' a comma.
            StrSQL = "UPDATE TDJ_Main SET "
            StrSQL = StrSQL & "     TDJ_Main.作業フラグ = 0"


            If blnhukecd = True Then
                StrSQL = StrSQL & "    , TDJ_Main.受付コード = '" & Replace(txtUketukecd.Text, "'", "''") & "'"
            End If


            ' As in updDataB, ロットNo is set on every call: NULL when blank, the CDec value
            ' otherwise.
            If txtLotNo_0.Text.Trim.Length = 0 Then
                StrSQL = StrSQL & "    , TDJ_Main.ロットNo = NULL"
            Else
                StrSQL = StrSQL & "    , TDJ_Main.ロットNo = " + CStr(CDec(txtLotNo_0.Text.Trim())) + ""
            End If

            If blnhukedate = True Then
                If strUketukebi = "" Then
                    StrSQL = StrSQL & "    , TDJ_Main.受付日付 = NULL "
                Else
                    StrSQL = StrSQL & "    , TDJ_Main.受付日付 = '" & strUketukebi & "'"
                End If
            End If

            If blnhnensan = True Then
                '２００２００３２５
                If txtNensan_0.Text = "" Then
                    StrSQL = StrSQL & "    , TDJ_Main.年産 = 0"
                Else
                    StrSQL = StrSQL & "    , TDJ_Main.年産 = " & CStr(CDec(txtNensan_0.Text)) & ""
                End If
            End If

            If blnhhini = True Then
                StrSQL = StrSQL & "    , TDJ_Main.品位コード = " & lngHini2 & ""
            End If

            If blnhhinsyu = True Then
                StrSQL = StrSQL & "    , TDJ_Main.品種コード = " & lngHinsyu2 & ""
            End If

            If blnhFreeDate = True Then
                If IsDate(txtFreeDate_0.Text) = False Then
                    strFreeDate = ""
                    StrSQL = StrSQL & "    , TDJ_Main.自由日付 = NULL"
                Else
                    '自由日付
                    strFreeDate = Format(txtFreeDate_0.Value, "yyyy/MM/dd")
                    StrSQL = StrSQL & "    , TDJ_Main.自由日付 = '" & strFreeDate & "'"
                End If
            End If

            If blnhSyousuu1 = True Then
                If Not IsNumeric(txtFSyousuu1_0.Text) Or txtFSyousuu1_0.Text.Trim.Length = 0 Then
                    StrSQL = StrSQL & "    , TDJ_Main.自由項目小数点１ = NULL"
                Else
                    '自由小数点１ 
                    DecJiyuuSyousuu1 = CDec(txtFSyousuu1_0.Text)
                    StrSQL = StrSQL & "    , TDJ_Main.自由項目小数点１ = " & DecJiyuuSyousuu1 & ""
                End If
            End If

            If blnhSyousuu2 = True Then
                If Not IsNumeric(txtFSyousuu2_0.Text) Or txtFSyousuu2_0.Text.Trim.Length = 0 Then
                    StrSQL = StrSQL & "    , TDJ_Main.自由項目小数点２ = NULL"
                Else
                    '自由小数点２ 
                    DecJiyuuSyousuu2 = CDec(txtFSyousuu2_0.Text)
                    StrSQL = StrSQL & "    , TDJ_Main.自由項目小数点２ = " & DecJiyuuSyousuu2 & ""
                End If
            End If
            If blnhkoumoku1 = True Then
                StrSQL = StrSQL & "    , TDJ_Main.自由項目１コード = " & lngJiyuucode21 & ""
            End If

            If blnhkoumoku2 = True Then
                StrSQL = StrSQL & "    , TDJ_Main.自由項目２コード = " & lngJiyuucode22 & ""
            End If

            If blnhkoumoku3 = True Then
                StrSQL = StrSQL & "    , TDJ_Main.自由項目３コード = " & lngJiyuucode23 & ""
            End If

            ' An empty 自由項目４ code leaves the TDJ_Main column untouched.
            If blnhkoumoku4 = True And Not strJiyuucode24 = "" Then
                StrSQL = StrSQL & "    , TDJ_Main.自由項目４コード = '" & Replace(strJiyuucode24, "'", "''") & "'"
            End If

            If blnhmemo = True Then
                StrSQL = StrSQL & "    , TDJ_Main.メモ = '" & Replace(txtMemo.Text, "'", "''") & "'"
            End If

            ' svKey5 and svKey6 must render as numbers, since they are not quoted.
            StrSQL = StrSQL & " WHERE TDJ_Main.ソフトNo = " & svKey5 & " "
            StrSQL = StrSQL & " AND   TDJ_Main.サンプルNo = " & svKey6 & " "

            '実行
            mCn6.Execute(StrSQL, , ADODB.CommandTypeEnum.adCmdText)


        Catch oExcept As Exception
            ' Failure is reported only as -1, with no statement sent if the error came before
            ' Execute.
            Return -1
        End Try

    End Function
#End Region

#Region "「 DBの更新(TDO_Main) 」"
    ''' <summary>
    ''' Same steps again for TDO_Main, over mCn8 and keyed by svKey7 and svKey8. Column names here
    ''' are not prefixed with the table name, which means the same thing in a single-table UPDATE.
    ''' </summary>
    Public Function updDataO(ByVal blnDNAUpFlg As Boolean) As Integer

        Dim strKanseibi As String
        Dim strUketukebi As String
        Dim intIdx As Integer
        Dim StrSQL As String

        Try

            '完成日の取得
            If IsDate(fnc_GetSokuteiDate_K) = False Then
                strKanseibi = ""
            Else
                strKanseibi = fncNullDateS(fnc_GetSokuteiDate_K, "yyyy/MM/dd", "")
            End If

            '受付日付の取得
            If IsDate(txtUketukedate.Text) = False Then
                strUketukebi = ""
            Else
                strUketukebi = fncNullDateS(txtUketukedate.Text, "yyyy/MM/dd", "")
            End If


            If intRsw = 0 Then
                For intIdx = 0 To UBound(MenuData1)
                    If cmbHini.Text = MenuData1(intIdx).strMeisyou Then
                        lngHini2 = MenuData1(intIdx).lngCode
                        Exit For
                    End If
                Next
            End If

            If intRsw2 = 0 Then
                For intIdx = 0 To UBound(MenuData2)
                    If cmbHinsyu_0.Text = MenuData2(intIdx).strMeisyou Then
                        lngHinsyu2 = MenuData2(intIdx).lngCode
                        Exit For
                    End If
                Next
            End If

            If intRsw3 = 0 Then
                For intIdx = 0 To UBound(MenuData3)
                    If lngJiyuucode21 = MenuData3(intIdx).lngCode And MenuData3(intIdx).blnsiyou = True Then
                        cmbKoumoku1_0.SelectedIndex = intIdx
                        Exit For
                    End If
                Next
            End If

            If intRsw4 = 0 Then
                For intIdx = 0 To UBound(MenuData4)
                    If lngJiyuucode22 = MenuData4(intIdx).lngCode And MenuData4(intIdx).blnsiyou = True Then
                        cmbKoumoku2_0.SelectedIndex = intIdx
                        Exit For
                    End If
                Next
            End If

            If intRsw5 = 0 Then
                For intIdx = 0 To UBound(MenuData5)
                    If lngJiyuucode23 = MenuData5(intIdx).lngCode And MenuData5(intIdx).blnsiyou = True Then
                        cmbKoumoku3_0.SelectedIndex = intIdx
                        Exit For
                    End If
                Next
            End If

            If intRsw6 = 0 Then
                For intIdx = 0 To UBound(MenuData6)
                    If strJiyuucode24 <> "" Then
                        If strJiyuucode24 = MenuData6(intIdx).lngCode And MenuData6(intIdx).blnsiyou = True Then
                            cmbKoumoku4_0.SelectedIndex = intIdx
                            Exit For
                        End If
                    End If
                Next
            End If
            '>>>20100506

            StrSQL = ""

            ' 作業フラグ is reset first so that the optional clauses below can each begin with a comma.
            StrSQL = "UPDATE TDO_Main SET "
            StrSQL = StrSQL & "     作業フラグ = 0"


            If blnhukecd = True Then
                StrSQL = StrSQL & "    , 受付コード = '" & Replace(txtUketukecd.Text, "'", "''") & "'"
            End If

            ' ロットNo is written regardless of flags, NULL for blank text.
            If txtLotNo_0.Text.Trim.Length = 0 Then
                StrSQL = StrSQL & "    , ロットNo = NULL"
            Else
                StrSQL = StrSQL & "    , ロットNo = " + CStr(CDec(txtLotNo_0.Text.Trim())) + ""
            End If

            If blnhukedate = True Then
                If strUketukebi = "" Then
                    StrSQL = StrSQL & "    , 受付日付 = NULL "
                Else
                    StrSQL = StrSQL & "    , 受付日付 = '" & strUketukebi & "'"
                End If
            End If

            If blnhnensan = True Then
                '２００２００３２５
                If txtNensan_0.Text = "" Then
                    StrSQL = StrSQL & "    , 年産 = 0"
                Else
                    StrSQL = StrSQL & "    , 年産 = " & CStr(CDec(txtNensan_0.Text)) & ""
                End If
            End If

            If blnhhini = True Then
                StrSQL = StrSQL & "    , 品位コード = " & lngHini2 & ""
            End If

            If blnhhinsyu = True Then
                StrSQL = StrSQL & "    , 品種コード = " & lngHinsyu2 & ""
            End If

            If blnhFreeDate = True Then
                If IsDate(txtFreeDate_0.Text) = False Then
                    strFreeDate = ""
                    StrSQL = StrSQL & "    , 自由日付 = NULL"
                Else
                    '自由日付
                    strFreeDate = Format(txtFreeDate_0.Value, "yyyy/MM/dd")
                    StrSQL = StrSQL & "    , 自由日付 = '" & strFreeDate & "'"
                End If
            End If

            If blnhSyousuu1 = True Then
                If Not IsNumeric(txtFSyousuu1_0.Text) Or txtFSyousuu1_0.Text.Trim.Length = 0 Then
                    StrSQL = StrSQL & "    , 自由項目小数点１ = NULL"
                Else
                    '自由小数点１ 
                    DecJiyuuSyousuu1 = CDec(txtFSyousuu1_0.Text)
                    StrSQL = StrSQL & "    , 自由項目小数点１ = " & DecJiyuuSyousuu1 & ""
                End If
            End If

            If blnhSyousuu2 = True Then
                If Not IsNumeric(txtFSyousuu2_0.Text) Or txtFSyousuu2_0.Text.Trim.Length = 0 Then
                    StrSQL = StrSQL & "    , 自由項目小数点２ = NULL"
                Else
                    '自由小数点２ 
                    DecJiyuuSyousuu2 = CDec(txtFSyousuu2_0.Text)
                    StrSQL = StrSQL & "    , 自由項目小数点２ = " & DecJiyuuSyousuu2 & ""
                End If
            End If
            If blnhkoumoku1 = True Then
                StrSQL = StrSQL & "    , 自由項目１コード = " & lngJiyuucode21 & ""
            End If

            If blnhkoumoku2 = True Then
                StrSQL = StrSQL & "    , 自由項目２コード = " & lngJiyuucode22 & ""
            End If

            If blnhkoumoku3 = True Then
                StrSQL = StrSQL & "    , 自由項目３コード = " & lngJiyuucode23 & ""
            End If

            ' An empty 自由項目４ code is skipped, which leaves the stored value in place.
            If blnhkoumoku4 = True And Not strJiyuucode24 = "" Then
                StrSQL = StrSQL & "    , 自由項目４コード = '" & Replace(strJiyuucode24, "'", "''") & "'"
            End If

            If blnhmemo = True Then
                StrSQL = StrSQL & "    , メモ = '" & Replace(txtMemo.Text, "'", "''") & "'"
            End If

            ' svKey7 and svKey8 select the row and are concatenated as bare numbers.
            StrSQL = StrSQL & " WHERE ソフトNo = " & svKey7 & " "
            StrSQL = StrSQL & " AND   サンプルNo = " & svKey8 & " "

            '実行
            mCn8.Execute(StrSQL, , ADODB.CommandTypeEnum.adCmdText)


        Catch oExcept As Exception
            ' Any thrown error becomes -1, and the exception itself is discarded.
            Return -1
        End Try

    End Function
#End Region

#Region "「 初期値の更新 」"
    ''' <summary>
    ''' Saves the measurement settings to the 初期値 row with ID 1, over mCn1. There is no Try, so a
    ''' failed Execute or a missing control throws to the caller. On success it returns 0, because
    ''' no Return is reached.
    ''' </summary>
    Public Function updSyoki() As Integer

        Dim intIdx As Integer
        Dim chk As GrapeCity.Win.Buttons.GcRadioButton
        Dim strSQL As String

        ' Scans optSmode_0 to optSmode_2 inside Frame4 and stores the index of the checked one as
        ' the mode, so optSmode_2 checked gives 2. If none is checked, intSmode keeps its previous
        ' value.
        For intIdx = 0 To 2
            ' Controls returns Nothing for an unknown name, so a missing button makes the Checked
            ' test below throw.
            chk = CType(Frame4.Controls("optSmode_" & intIdx), GrapeCity.Win.Buttons.GcRadioButton)
            If chk.Checked = True Then
                intSmode = CShort(intIdx)
            End If
        Next

        strSQL = ""

        strSQL = "UPDATE 初期値 SET "
        strSQL = strSQL & "      初期値.測定モード = " & CStr(intSmode)

        ' When optSmode_0 is checked, only 測定時間 is written. When optSmode_1 is checked, only 測定粒数
        ' is written. Otherwise both columns keep their stored values.
        If optSmode_0.Checked = True Then
            strSQL = strSQL & "    , 初期値.測定時間 = " & txtSokuteitm.Value
        End If

        If optSmode_1.Checked = True Then
            strSQL = strSQL & "    , 初期値.測定粒数 = " & txtTubust.Value
        End If
        ' Each Checked Boolean is concatenated as the word True or False, so these columns must
        ' accept those literals in the database's SQL dialect.
        strSQL = strSQL & "    , 初期値.受付コード受信 = " & chkCode.Checked
        strSQL = strSQL & "    , 初期値.画像表反射 = " & chkOmote.Checked
        strSQL = strSQL & "    , 初期値.画像表透過 = " & chkOmote2.Checked
        strSQL = strSQL & "    , 初期値.画像表胴割 = " & chkDoukatu.Checked
        strSQL = strSQL & "    , 初期値.画像厚み = " & chkAtumi.Checked
        strSQL = strSQL & "    , 初期値.画像裏 = " & chkUra.Checked
        ' Settings live in a single fixed row. If no row has ID 1, the UPDATE matches nothing and
        ' raises no error.
        strSQL = strSQL & " WHERE 初期値.ID = 1"
        mCn1.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)

    End Function
#End Region

End Class
