' Creates new sample records and updates an existing one through ADO connections held by the form.
' insDataJ and insDataO each open a transaction on their own connection, get the next sample
' number through getSamplenoJ or getSamplenoO, insert a main row whose optional columns are chosen
' by the form's blnh* flags, add key-only child rows, and store the counter through updSampleJ or
' updSampleO before committing. The updSample functions write the current counter for SOFTNO into
' the matching サンプル番号 table and swallow their own errors. updDataW builds one UPDATE for a
' TDW_Main row from the form's controls, keyed by svKey1 and svKey2.
Option Strict Off
Option Explicit On

Partial Public Class frmS001
        Inherits System.Windows.Forms.Form

		''' <summary>
		''' Returns 1 after a rollback when the sample number cannot be obtained or any statement
		''' fails. On success no value is assigned, so the Integer function returns its default 0.
		''' Every statement, including the counter update in updSampleJ, runs on mCn6 inside one
		''' transaction.
		''' </summary>
		Public Function insDataJ() As Integer
			Dim StrSql As String

            With mCn6
                Try
                    'トランザクション開始
                    .BeginTrans()

                    ' getSamplenoJ is called after BeginTrans, so the sample number it sets is
                    ' read inside the same transaction as the inserts below. A nonzero result
                    ' rolls the transaction back and returns 1.
                    If getSamplenoJ() <> 0 Then
                        ' The rollback closes the transaction begun above before returning 1; no
                        ' row has been written at this point.
                        .RollbackTrans()
                        insDataJ = 1
                        Exit Function
                    End If

                    ' The column list and the VALUES list come from two passes over the same blnh*
                    ' flags in the same order. A column added, removed or reordered here must
                    ' change the same way in the VALUES part, or values land in the wrong columns
                    ' or the counts differ.
                    StrSql = "INSERT INTO TDJ_Main ( ソフトNo, サンプルNo " 'サンプルNo
                    If blnhukedate Then
                        StrSql = StrSql & ",受付日付 " '受付日付
                    End If
                    If blnhnensan Then
                        StrSql = StrSql & ",年産 " '年産
                    End If
                    If blnhlotNo Then
                        StrSql = StrSql & ",ロットNo " 'ロットNo
                    End If
                    If blnhhini Then
                        StrSql = StrSql & ",品位コード " '品位コード
                    End If
                    If blnhhinsyu Then
                        StrSql = StrSql & ",品種コード " '品種コード
                    End If

                    ' These three columns are always listed; the VALUES part fills them with
                    ' today's date and two zeros.
                    StrSql = StrSql & ",自由日付 ,自由項目小数点１ ,自由項目小数点２ "
                    If blnhkoumoku1 Then
                        StrSql = StrSql & ",自由項目１コード "
                    End If
                    If blnhkoumoku2 Then
                        StrSql = StrSql & ",自由項目２コード "
                    End If
                    If blnhkoumoku3 Then
                        StrSql = StrSql & ",自由項目３コード "
                    End If
                    If blnhkoumoku4 Then
                        StrSql = StrSql & ",自由項目４コード "
                    End If

                    ' Example: with only blnhukedate and blnhnensan set, the columns are ソフトNo,
                    ' サンプルNo, 受付日付, 年産, 自由日付, the two 自由項目小数点 and the four 受信項目, eleven in all.
                    ' The values are SOFTNO, lngReccntJ, the date, lngNensan, today, 0.0, 0.0, 0,
                    ' 0, 0, 0, also eleven.
                    StrSql = StrSql & ",受信項目表反射 ,受信項目表透過 ,受信項目表胴割 ,受信項目厚み ) VALUES ("
                    StrSql = StrSql & SOFTNO
                    StrSql = StrSql & "," & lngReccntJ
                    ' Every optional value below ends with its own comma, so the fixed date
                    ' literal can follow the last one directly.
                    StrSql = StrSql & ","

                    ' Text that IsDate rejects is written as NULL instead of a quoted literal;
                    ' accepted text is inserted as typed, not reformatted.
                    If blnhukedate Then
                        '受付日付
                        StrSql = StrSql + IIf(IsDate(strUketukedate), "'" & strUketukedate & "',", "NULL, ")
                    End If

                    If blnhnensan Then
                        '年産
                        StrSql = StrSql & lngNensan & ","
                    End If

                    ' CDec raises an exception for text that is not a number, which goes to the
                    ' Catch block and rolls back everything.
                    If blnhlotNo Then
                        'ロットNo
                        StrSql = StrSql & CDec(strLotNo) & ","
                    End If

                    If blnhhini Then
                        '品位コード
                        StrSql = StrSql & lngHini & ","
                    End If

                    If blnhhinsyu Then
                        '品種コード
                        StrSql = StrSql & lngHinsyu & ","
                    End If

                    ' 自由日付 is set to the current date as yyyy/MM/dd, and both 自由項目小数点 columns
                    ' start at 0.0, whatever the input.
                    StrSql = StrSql & "'" & Format(Now, "yyyy/MM/dd") & "', 0.0, 0.0, "

                    If blnhkoumoku1 Then
                        '自由項目１コード
                        StrSql = StrSql & lngJiyuucode1 & ","
                    End If

                    If blnhkoumoku2 Then
                        '自由項目２コード
                        StrSql = StrSql & lngJiyuucode2 & ","
                    End If

                    If blnhkoumoku3 Then
                        '自由項目３コード
                        StrSql = StrSql & lngJiyuucode3 & ","
                    End If

                    ' This is the only optional value sent as a quoted string; doubling single
                    ' quotes keeps an apostrophe in the code from ending the literal.
                    If blnhkoumoku4 Then
                        '自由項目４ コード
                        StrSql = StrSql & "'" & Replace(strJiyuucode4, "'", "''") & "',"
                    End If

                    ' Zeros for the four 受信項目 columns end the value list and close the parenthesis
                    ' opened after VALUES.
                    StrSql = StrSql & "0, 0, 0, 0 )"

                    '実行
                    .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                    ' Each of the twelve statements from here inserts a row holding only the two
                    ' key columns, so every measurement and distribution table gets a row for the
                    ' new sample. If any insert fails, it throws and the main row is rolled back
                    ' too.
                    StrSql = "INSERT INTO TDJ_重比測定値 ( ソフトNo, サンプルNo ) VALUES (" & SOFTNO & "," & lngReccntJ & ")"
                    .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                    StrSql = "INSERT INTO TDJ_粒測定値 ( ソフトNo, サンプルNo ) VALUES (" & SOFTNO & "," & lngReccntJ & ")"
                    .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                    StrSql = "INSERT INTO TDJ_粒比測定値 ( ソフトNo, サンプルNo ) VALUES (" & SOFTNO & "," & lngReccntJ & ")"
                    .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                    StrSql = "INSERT INTO TDJ_厚み分布 ( ソフトNo, サンプルNo ) VALUES (" & SOFTNO & "," & lngReccntJ & ")"
                    .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                    StrSql = "INSERT INTO TDJ_長さ分布 ( ソフトNo, サンプルNo ) VALUES (" & SOFTNO & "," & lngReccntJ & ")"
                    .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                    StrSql = "INSERT INTO TDJ_白度分布 ( ソフトNo, サンプルNo ) VALUES (" & SOFTNO & "," & lngReccntJ & ")"
                    .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                    StrSql = "INSERT INTO TDJ_幅分布 ( ソフトNo, サンプルNo ) VALUES (" & SOFTNO & "," & lngReccntJ & ")"
                    .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                    StrSql = "INSERT INTO TDJ_整粒厚み分布 ( ソフトNo, サンプルNo ) VALUES (" & SOFTNO & "," & lngReccntJ & ")"
                    .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                    StrSql = "INSERT INTO TDJ_整粒長さ分布 ( ソフトNo, サンプルNo ) VALUES (" & SOFTNO & "," & lngReccntJ & ")"
                    .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                    StrSql = "INSERT INTO TDJ_整粒白度分布 ( ソフトNo, サンプルNo ) VALUES (" & SOFTNO & "," & lngReccntJ & ")"
                    .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                    StrSql = "INSERT INTO TDJ_整粒幅分布 ( ソフトNo, サンプルNo ) VALUES (" & SOFTNO & "," & lngReccntJ & ")"
                    .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                    StrSql = "INSERT INTO TDJ_食味判定 ( ソフトNo, サンプルNo ) VALUES (" & SOFTNO & "," & lngReccntJ & ")"
                    .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                    ' updSampleJ runs on the same mCn6 connection, so the stored counter is
                    ' committed with these rows. It catches its own exceptions, so a failed
                    ' counter update does not prevent the commit.
                    updSampleJ()

                    'コミット
                    .CommitTrans()
                Catch ex As Exception
                    ' The raw error is shown first, then the rollback undoes every insert of this
                    ' call. The form is disabled while setMessage runs and re-enabled after;
                    ' Option Strict Off lets 0 and 1 convert to Boolean.
                    MsgBox(ex.Message)
                    .RollbackTrans()
                    'TRANSACTION開始する前のデータがもどる
                    Me.Enabled = 0
                    Call setMessage(1, "データ作成に失敗しました。" & Chr(13) & Chr(10) & ex.Message)
                    Me.Enabled = 1
                    insDataJ = 1
                    Exit Function
                End Try
            End With

    End Function

    ''' <summary>
    ''' Same flow as insDataJ but on mCn8 with TDO tables. getSamplenoO supplies lngReccntO inside
    ''' the transaction, and besides TDO_Main only TDO_食味判定 receives a key-only row. Returns 1 on
    ''' failure and the default 0 on success.
    ''' </summary>
    Public Function insDataO() As Integer
        Dim StrSql As String

        With mCn8
            Try
                'トランザクション開始
                .BeginTrans()

                If getSamplenoO() <> 0 Then
                    .RollbackTrans()
                    insDataO = 1
                    Exit Function
                End If

                ' Column and value lists follow the same flag order as in insDataJ and must stay
                ' aligned with the VALUES built below.
                StrSql = "INSERT INTO TDO_Main ( ソフトNo, サンプルNo " 'サンプルNo

                If blnhukedate Then
                    StrSql = StrSql & ",受付日付 " '受付日付
                End If
                If blnhnensan Then
                    StrSql = StrSql & ",年産 " '年産
                End If
                If blnhlotNo Then
                    StrSql = StrSql & ",ロットNo " 'ロットNo
                End If
                If blnhhini Then
                    StrSql = StrSql & ",品位コード " '品位コード
                End If
                If blnhhinsyu Then
                    StrSql = StrSql & ",品種コード " '品種コード
                End If

                StrSql = StrSql & ",自由日付 ,自由項目小数点１ ,自由項目小数点２ "

                If blnhkoumoku1 Then
                    StrSql = StrSql & ",自由項目１コード "
                End If
                If blnhkoumoku2 Then
                    StrSql = StrSql & ",自由項目２コード "
                End If
                If blnhkoumoku3 Then
                    StrSql = StrSql & ",自由項目３コード "
                End If
                If blnhkoumoku4 Then
                    StrSql = StrSql & ",自由項目４コード "
                End If

                StrSql = StrSql & ",受信項目表反射 ,受信項目表透過 ,受信項目表胴割 ,受信項目厚み ) VALUES ("
                StrSql = StrSql & SOFTNO
                StrSql = StrSql & "," & lngReccntO
                StrSql = StrSql & ","

                ' Dates rejected by IsDate become NULL; others are inserted as typed.
                If blnhukedate Then
                    '受付日付
                    StrSql = StrSql + IIf(IsDate(strUketukedate), "'" & strUketukedate & "',", "NULL, ")
                End If

                If blnhnensan Then
                    '年産
                    StrSql = StrSql & lngNensan & ","
                End If

                ' Lot text that is not numeric makes CDec throw, which rolls everything back
                ' through the Catch block.
                If blnhlotNo Then
                    'ロットNo
                    StrSql = StrSql & CDec(strLotNo) & ","
                End If

                If blnhhini Then
                    '品位コード
                    StrSql = StrSql & lngHini & ","
                End If

                If blnhhinsyu Then
                    '品種コード
                    StrSql = StrSql & lngHinsyu & ","
                End If

                StrSql = StrSql & "'" & Format(Now, "yyyy/MM/dd") & "', 0.0, 0.0, "

                If blnhkoumoku1 Then
                    '自由項目１コード
                    StrSql = StrSql & lngJiyuucode1 & ","
                End If

                If blnhkoumoku2 Then
                    '自由項目２コード
                    StrSql = StrSql & lngJiyuucode2 & ","
                End If

                If blnhkoumoku3 Then
                    '自由項目３コード
                    StrSql = StrSql & lngJiyuucode3 & ","
                End If

                If blnhkoumoku4 Then
                    '自由項目４コード
                    StrSql = StrSql & "'" & Replace(strJiyuucode4, "'", "''") & "',"
                End If

                StrSql = StrSql & "0, 0, 0, 0 )"

                '実行
                .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                ' The key-only row gives TDO_食味判定 an entry for the new sample in the same
                ' transaction as TDO_Main.
                StrSql = "INSERT INTO TDO_食味判定 ( ソフトNo, サンプルNo ) VALUES (" & SOFTNO & "," & lngReccntO & ")"

                '実行
                .Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)

                ' updSampleO shares mCn8 and the transaction; its own errors are swallowed, so the
                ' commit still runs.
                updSampleO()

                'コミット
                .CommitTrans()
            Catch ex As Exception
                ' Same message, rollback and setMessage sequence as insDataJ, ending with a return
                ' value of 1.
                MsgBox(ex.Message)
                .RollbackTrans()
                'TRANSACTION開始する前のデータがもどる
                Me.Enabled = 0
                Call setMessage(1, "データ作成に失敗しました。" & Chr(13) & Chr(10) & ex.Message)
                Me.Enabled = 1
                insDataO = 1
                Exit Function
            End Try
        End With
    End Function

    ''' <summary>
    ''' Writes lngReccntW as the stored sample number for SOFTNO on mCn2. Any exception is caught
    ''' and ignored, and the return value is never assigned, so the function always returns 0 and a
    ''' failed update cannot be seen by callers.
    ''' </summary>
    Public Function updSampleW() As Integer
        Dim StrSql As String

        Try
            StrSql = "UPDATE TDW_サンプル番号 SET TDW_サンプル番号.サンプルNo = " & lngReccntW _
                   & " WHERE TDW_サンプル番号.ソフトNo = " & SOFTNO & " "

            mCn2.Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Same as updSampleW but on mCn4 with lngReccntB; errors are swallowed and the result is
    ''' always 0.
    ''' </summary>
    Public Function updSampleB() As Integer
        Dim StrSql As String

        Try
            StrSql = "UPDATE TDB_サンプル番号 SET TDB_サンプル番号.サンプルNo = " & lngReccntB _
                   & " WHERE TDB_サンプル番号.ソフトNo = " & SOFTNO & " "

            mCn4.Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Called from insDataJ inside its mCn6 transaction, so this update commits or rolls back with
    ''' the inserted rows; errors are swallowed and 0 is returned.
    ''' </summary>
    Public Function updSampleJ() As Integer
        Dim StrSql As String

        Try
            StrSql = "UPDATE TDJ_サンプル番号 SET TDJ_サンプル番号.サンプルNo = " & lngReccntJ _
                   & " WHERE TDJ_サンプル番号.ソフトNo = " & SOFTNO & " "

            mCn6.Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Called from insDataO within the mCn8 transaction; errors are swallowed and 0 is returned.
    ''' </summary>
    Public Function updSampleO() As Integer
        Dim StrSql As String

        Try
            StrSql = "UPDATE TDO_サンプル番号 SET TDO_サンプル番号.サンプルNo = " & lngReccntO _
                   & " WHERE TDO_サンプル番号.ソフトNo = " & SOFTNO & " "

            '実行
            mCn8.Execute(StrSql, , ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Resolves combo text to codes, then lets each blnh* flag decide whether its column goes into
    ''' the SET list. It runs one UPDATE on mCn2 with no transaction. A conversion error anywhere
    ''' skips the Execute and only shows a message. The result is 0 on both paths because it is
    ''' never assigned.
    ''' </summary>
    Public Function updDataW(ByVal blnDNAUpFlg As Boolean) As Integer
        Dim uSokuteiDate As String
        Dim uTxtUketukedate As String
        Dim bytCount As Integer
        Dim insData As String

        Try
            If Not IsDate(fnc_GetSokuteiDate_K) Then
                uSokuteiDate = ""
            Else
                uSokuteiDate = fncNullDateS(fnc_GetSokuteiDate_K, "yyyy/MM/dd", "")
            End If

            ' A non-date entry becomes an empty string, which is later written as NULL.
            If Not IsDate(txtUketukedate.Text) Then
                uTxtUketukedate = ""
            Else
                uTxtUketukedate = fncNullDateS(txtUketukedate.Text, "yyyy/MM/dd", "")
            End If

            ' When intRsw is 0, the selected 品位 text is matched against MenuData1 names, and the
            ' code of the first match goes to lngHini2. With no match, lngHini2 keeps its previous
            ' value, which is still written below.
            If intRsw = 0 Then
                For bytCount = 0 To UBound(MenuData1)
                    If cmbHini.Text = MenuData1(bytCount).strMeisyou Then
                        lngHini2 = MenuData1(bytCount).lngCode
                        Exit For
                    End If
                Next
            End If

            ' Same lookup for 品種: the first MenuData2 name equal to the combo text sets
            ' lngHinsyu2; otherwise the old value stays.
            If intRsw2 = 0 Then
                For bytCount = 0 To UBound(MenuData2)
                    If cmbHinsyu_0.Text = MenuData2(bytCount).strMeisyou Then
                        lngHinsyu2 = MenuData2(bytCount).lngCode
                        Exit For
                    End If
                Next
            End If

            ' Reverse direction: the stored code lngJiyuucode21 selects the first MenuData3 entry
            ' with that code and blnsiyou set. bytCount is used directly as the combo index, so
            ' the combo items must be in MenuData3 order.
            If intRsw3 = 0 Then
                For bytCount = 0 To UBound(MenuData3)
                    If lngJiyuucode21 = MenuData3(bytCount).lngCode And MenuData3(bytCount).blnsiyou = True Then
                        cmbKoumoku1_0.SelectedIndex = bytCount
                        Exit For
                    End If
                Next
            End If

            If intRsw4 = 0 Then
                For bytCount = 0 To UBound(MenuData4)
                    If lngJiyuucode22 = MenuData4(bytCount).lngCode And MenuData4(bytCount).blnsiyou = True Then
                        cmbKoumoku2_0.SelectedIndex = bytCount
                        Exit For
                    End If
                Next
            End If

            If intRsw5 = 0 Then
                For bytCount = 0 To UBound(MenuData5)
                    If lngJiyuucode23 = MenuData5(bytCount).lngCode And MenuData5(bytCount).blnsiyou = True Then
                        cmbKoumoku3_0.SelectedIndex = bytCount
                        Exit For
                    End If
                Next
            End If

            ' The empty check keeps an empty strJiyuucode24 out of the comparison with the numeric
            ' lngCode, which under Option Strict Off converts the string. With an empty code,
            ' nothing is selected.
            If intRsw6 = 0 Then
                For bytCount = 0 To UBound(MenuData6)
                    If Not strJiyuucode24 = "" Then
                        If strJiyuucode24 = MenuData6(bytCount).lngCode And MenuData6(bytCount).blnsiyou = True Then
                            cmbKoumoku4_0.SelectedIndex = bytCount
                            Exit For
                        End If
                    End If
                Next
            End If

            insData = ""
            '初期化
            insData = "UPDATE TDW_Main SET "
            ' 作業フラグ is always reset to 0 and written first, so every later clause can start with a
            ' comma whatever flags are set.
            insData = insData & "     TDW_Main.作業フラグ = " & 0
            If blnhukecd Then
                '受付コード
                insData = insData & "    , TDW_Main.受付コード = '" & Replace(txtUketukecd.Text, "'", "''") & "'"
            End If
            'ロットNo空白(NULL)OK
            If txtLotNo_0.Text.Trim.Length = 0 Then
                insData = insData & "    , TDW_Main.ロットNo = " & "NULL "
            Else
                ' CDec throws on lot text that is not numeric, so no UPDATE is executed and only
                ' the error message appears.
                insData = insData & "    , TDW_Main.ロットNo = " & CDec(txtLotNo_0.Text.Trim) & ""
            End If
            If blnhukedate Then
                If uTxtUketukedate = "" Then
                    insData = insData & "    , TDW_Main.受付日付 = NULL "
                Else
                    insData = insData & "    , TDW_Main.受付日付 = '" & uTxtUketukedate & "'"
                End If
            End If
            If blnhnensan Then
                'キー項目は入力必須になっている。
                If txtNensan_0.Text = "" Then
                    ' An empty 年産 is stored as 0, not NULL, unlike the date and decimal fields.
                    insData = insData & "    , TDW_Main.年産 = " & 0 & ""
                Else
                    insData = insData & "    , TDW_Main.年産 = " & CDec(txtNensan_0.Text) & ""
                End If
            End If

            If blnhhini Then
                insData = insData & "    , TDW_Main.品位コード = " & lngHini2
            End If

            If blnhhinsyu Then
                insData = insData & "    , TDW_Main.品種コード = " & lngHinsyu2
            End If

            ' This branch also overwrites the form-level strFreeDate: empty for invalid text,
            ' otherwise the control's Value formatted as yyyy/MM/dd. Note that IsDate checks Text
            ' while the format uses Value.
            If blnhFreeDate Then
                If Not IsDate(txtFreeDate_0.Text) Then
                    strFreeDate = ""
                    insData = insData & "    , TDW_Main.自由日付 = NULL"
                Else
                    strFreeDate = Format(txtFreeDate_0.Value, "yyyy/MM/dd")
                    insData = insData & "    , TDW_Main.自由日付 = '" & strFreeDate & "'"
                End If
            End If

            If blnhSyousuu1 Then
                ' VB's Or evaluates both operands, so IsNumeric and the trim check both run. Blank
                ' or non-numeric text becomes NULL; text such as "1.5" is kept in DecJiyuuSyousuu1
                ' via CDec and written as 1.5.
                If Not IsNumeric(txtFSyousuu1_0.Text) Or txtFSyousuu1_0.Text.Trim.Length = 0 Then
                    insData = insData & "    , TDW_Main.自由項目小数点１ = NULL"
                Else
                    DecJiyuuSyousuu1 = CDec(txtFSyousuu1_0.Text)
                    insData = insData & "    , TDW_Main.自由項目小数点１ = " & DecJiyuuSyousuu1
                End If
            End If

            If blnhSyousuu2 Then
                If Not IsNumeric(txtFSyousuu2_0.Text) Or txtFSyousuu2_0.Text.Trim.Length = 0 Then
                    insData = insData & "    , TDW_Main.自由項目小数点２ = NULL"
                Else
                    DecJiyuuSyousuu2 = CDec(txtFSyousuu2_0.Text)
                    insData = insData & "    , TDW_Main.自由項目小数点２ = " & DecJiyuuSyousuu2
                End If
            End If

            ' Codes 21 to 23 are written as they stand, whether or not the lookups above found a
            ' matching menu entry.
            If blnhkoumoku1 Then
                insData = insData & "    , TDW_Main.自由項目１コード = " & lngJiyuucode21
            End If

            If blnhkoumoku2 Then
                insData = insData & "    , TDW_Main.自由項目２コード = " & lngJiyuucode22
            End If

            If blnhkoumoku3 Then
                insData = insData & "    , TDW_Main.自由項目３コード = " & lngJiyuucode23
            End If

            ' An empty strJiyuucode24 leaves this column out of the SET list, so the stored value
            ' is kept rather than cleared.
            If blnhkoumoku4 And Not strJiyuucode24 = "" Then
                insData = insData & "    , TDW_Main.自由項目４コード = '" & Replace(strJiyuucode24, "'", "''") & "'"
            End If

            ' Doubling single quotes keeps an apostrophe in the memo from ending the SQL literal.
            If blnhmemo Then
                insData = insData & "    , TDW_Main.メモ = '" & Replace(txtMemo.Text, "'", "''") & "'"
            End If

            ' The row is chosen by svKey1 and svKey2, so they must hold the keys of the target
            ' row; if none matches, the UPDATE changes nothing and raises no error.
            insData = insData & " WHERE TDW_Main.ソフトNo = " & svKey1 & " "
            insData = insData & " AND   TDW_Main.サンプルNo = " & svKey2 & " "

            With mCn2
                '実行
                .Execute(insData, , ADODB.CommandTypeEnum.adCmdText)

            End With
        Catch ex As Exception
            ' Only a message is shown; the caller receives 0 either way and the row is left
            ' unchanged.
            MsgBox(ex.Message)
        End Try
    End Function
End Class
