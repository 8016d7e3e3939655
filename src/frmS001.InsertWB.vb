' Creates a new sample record in one of two databases: insDataW works on connection mCn2 with the
' TDW_ tables, and insDataB works on mCn4 with the TDB_ tables, following the same steps. Each
' method opens one transaction and stops unless getSamplenoW or getSamplenoB returns 0. It then
' builds and runs an INSERT for the main table, whose optional columns follow the form's blnh
' flags. After that it adds a row keyed by SOFTNO and the sample number to twelve measurement
' tables, calls updSampleW or updSampleB, and commits. Any exception rolls everything back, shows
' a message through setMessage and returns 1, while execInsertWithParams runs the main INSERT with
' its positional parameters.
Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 1 when the Catch block runs or getSamplenoW fails, and 0 otherwise.
    ''' </summary>
    Public Function insDataW() As Integer

        Dim strSQL As String
        ' Values bound to the ? placeholders, kept in the same order as those placeholders appear
        ' in strSQL, because ADO matches unnamed parameters by position.
        Dim lstParam As New System.Collections.Generic.List(Of String)

        With mCn2

            Try
                ' The transaction is opened before the sample number is fetched, so the number
                ' check, every insert and the sample update commit or roll back together.
                .BeginTrans()


                ' A nonzero result ends the method with 1 before any insert, and the rollback
                ' closes the transaction opened just above.
                If getSamplenoW() <> 0 Then
                    .RollbackTrans()
                    insDataW = 1
                    Exit Function
                End If


                ' Every flag that adds a column here must add exactly one value further down, in
                ' the same order, or the column and value counts disagree. With every flag False
                ' the statement lists ソフトNo, サンプルNo, the free date, two decimal and four received
                ' columns, with VALUES SOFTNO, lngReccntW, today's date, 0.0, 0.0, 0, 0, 0, 0.
                strSQL = "INSERT INTO TDW_Main ( ソフトNo, サンプルNo "
                If blnhukedate = True Then strSQL = strSQL & ",受付日付 "
                If blnhnensan = True Then strSQL = strSQL & ",年産 "
                If blnhlotNo = True Then strSQL = strSQL & ",ロットNo "
                If blnhhini = True Then strSQL = strSQL & ",品位コード "
                If blnhhinsyu = True Then strSQL = strSQL & ",品種コード "
                strSQL = strSQL & ",自由日付 ,自由項目小数点１ ,自由項目小数点２ "
                If blnhkoumoku1 = True Then strSQL = strSQL & ",自由項目１コード "
                If blnhkoumoku2 = True Then strSQL = strSQL & ",自由項目２コード "
                If blnhkoumoku3 = True Then strSQL = strSQL & ",自由項目３コード "
                If blnhkoumoku4 = True Then strSQL = strSQL & ",自由項目４コード "
                strSQL = strSQL & ",受信項目表反射 ,受信項目表透過 ,受信項目表胴割 ,受信項目厚み ) VALUES (" & _
                                    SOFTNO & "," & lngReccntW & ","
                ' The reception date is bound as a parameter only when IsDate accepts it;
                ' otherwise the column, already listed above, receives SQL NULL.
                If blnhukedate = True Then
                    If IsDate(strUketukedate) Then
                        strSQL = strSQL & "?,"
                        lstParam.Add(strUketukedate)
                    Else
                        strSQL = strSQL & "NULL" & ", "
                    End If
                End If
                ' Numeric fields are concatenated as their text without quotes, so they need no
                ' parameter.
                If blnhnensan = True Then strSQL = strSQL & lngNensan & ","
                If blnhlotNo = True Then
                    ' With a valid reception date and the lot flag both set, lstParam ends as
                    ' strUketukedate then strLotNo, matching the two ? placeholders in order.
                    strSQL = strSQL & "?,"
                    lstParam.Add(strLotNo)
                End If
                If blnhhini = True Then strSQL = strSQL & lngHini & ","
                If blnhhinsyu = True Then strSQL = strSQL & lngHinsyu & ","
                ' The free date column always receives today's date as a quoted yyyy/MM/dd
                ' literal, and the two decimal free items start at 0.0.
                strSQL = strSQL & "'" & Format(Now, "yyyy/MM/dd") & "', " & "0.0" & ", " & "0.0" & ", "
                If blnhkoumoku1 = True Then strSQL = strSQL & lngJiyuucode1 & ","
                If blnhkoumoku2 = True Then strSQL = strSQL & lngJiyuucode2 & ","
                If blnhkoumoku3 = True Then strSQL = strSQL & lngJiyuucode3 & ","
                ' Single quotes are doubled so the text stays inside its literal; a value O'K is
                ' written as 'O''K'.
                If blnhkoumoku4 = True Then strSQL = strSQL & "'" & Replace(strJiyuucode4, "'", "''") & "',"
                ' The four received columns start at 0, and this closes the VALUES list.
                strSQL = strSQL & "0, " & _
                                    "0, " & _
                                    "0, " & _
                                    "0 )"

                ' If the first execution throws, the same statement and parameters run once more.
                ' An exception from that second attempt goes to the outer Catch and rolls the
                ' transaction back.
                Try
                    execInsertWithParams(mCn2, strSQL, lstParam)
                Catch ex As Exception
                    execInsertWithParams(mCn2, strSQL, lstParam)
                End Try

                ' Each child table gets a row carrying only the same SOFTNO and sample number as
                ' the main row, so all thirteen rows share one key pair.
                strSQL = "INSERT INTO TDW_重比測定値 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntW & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDW_粒測定値 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntW & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDW_粒比測定値 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntW & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDW_厚み分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntW & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDW_長さ分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntW & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDW_白度分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntW & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDW_幅分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntW & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDW_整粒厚み分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntW & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDW_整粒長さ分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntW & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDW_整粒白度分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntW & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDW_整粒幅分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntW & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDW_食味判定 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntW & ")"
                .Execute(strSQL)
                ' Runs inside the open transaction, so a failure here also undoes every insert
                ' above.
                updSampleW()
                .CommitTrans()

            Catch e As Exception
                ' Rolls back everything since BeginTrans. The form is disabled while setMessage
                ' shows the failure text followed by the exception message, then enabled again.
                .RollbackTrans()
                Me.Enabled = False
                setMessage(1, "データ作成に失敗しました。" & vbNewLine & e.Message)
                Me.Enabled = True
                insDataW = 1
                Exit Function
            End Try

        End With

    End Function


    ''' <summary>
    ''' Runs the same sequence as insDataW against mCn4 and the TDB_ tables, using getSamplenoB,
    ''' lngReccntB and updSampleB. It returns 1 on either failure path and otherwise the Integer
    ''' default of 0.
    ''' </summary>
    Public Function insDataB() As Integer

        Dim strSQL As String
        Dim lstParam As New System.Collections.Generic.List(Of String)

        With mCn4

            Try
                .BeginTrans()


                ' As in insDataW, a nonzero result from getSamplenoB rolls back the just-opened
                ' transaction and returns 1 before anything is inserted.
                If getSamplenoB() <> 0 Then
                    .RollbackTrans()
                    insDataB = 1
                    Exit Function
                End If

                strSQL = "INSERT INTO TDB_Main ( ソフトNo, サンプルNo "
                If blnhukedate = True Then strSQL = strSQL & ",受付日付 "
                If blnhnensan = True Then strSQL = strSQL & ",年産 "
                If blnhlotNo = True Then strSQL = strSQL & ",ロットNo "
                If blnhhini = True Then strSQL = strSQL & ",品位コード "
                If blnhhinsyu = True Then strSQL = strSQL & ",品種コード "
                strSQL = strSQL & ",自由日付 ,自由項目小数点１ ,自由項目小数点２ "
                If blnhkoumoku1 = True Then strSQL = strSQL & ",自由項目１コード "
                If blnhkoumoku2 = True Then strSQL = strSQL & ",自由項目２コード "
                If blnhkoumoku3 = True Then strSQL = strSQL & ",自由項目３コード "
                If blnhkoumoku4 = True Then strSQL = strSQL & ",自由項目４コード "
                strSQL = strSQL & ",受信項目表反射 ,受信項目表透過 ,受信項目表胴割 ,受信項目厚み ) VALUES (" & _
                                    SOFTNO & "," & lngReccntB & ","
                If blnhukedate = True Then
                    If IsDate(strUketukedate) Then
                        strSQL = strSQL & "?,"
                        lstParam.Add(strUketukedate)
                    Else
                        strSQL = strSQL & "NULL" & ", "
                    End If
                End If
                If blnhnensan = True Then strSQL = strSQL & lngNensan & ","
                If blnhlotNo = True Then
                    strSQL = strSQL & "?,"
                    lstParam.Add(strLotNo)
                End If
                If blnhhini = True Then strSQL = strSQL & lngHini & ","
                If blnhhinsyu = True Then strSQL = strSQL & lngHinsyu & ","
                strSQL = strSQL & "'" & Format(Now, "yyyy/MM/dd") & "', " & "0.0" & ", " & "0.0" & ", "
                If blnhkoumoku1 = True Then strSQL = strSQL & lngJiyuucode1 & ","
                If blnhkoumoku2 = True Then strSQL = strSQL & lngJiyuucode2 & ","
                If blnhkoumoku3 = True Then strSQL = strSQL & lngJiyuucode3 & ","
                If blnhkoumoku4 = True Then strSQL = strSQL & "'" & Replace(strJiyuucode4, "'", "''") & "',"
                strSQL = strSQL & "0, " & _
                                    "0, " & _
                                    "0, " & _
                                    "0 )"
                ' Runs a single time; an exception here goes straight to the Catch and undoes the
                ' transaction.
                execInsertWithParams(mCn4, strSQL, lstParam)

                strSQL = "INSERT INTO TDB_重比測定値 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntB & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDB_粒測定値 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntB & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDB_粒比測定値 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntB & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDB_厚み分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntB & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDB_長さ分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntB & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDB_白度分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntB & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDB_幅分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntB & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDB_整粒厚み分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntB & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDB_整粒長さ分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntB & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDB_整粒白度分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntB & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDB_整粒幅分布 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntB & ")"
                .Execute(strSQL)

                strSQL = "INSERT INTO TDB_食味判定 ( ソフトNo, サンプルNo ) VALUES (" & _
                                    SOFTNO & "," & lngReccntB & ")"
                .Execute(strSQL)

                updSampleB()
                .CommitTrans()

            Catch e As Exception
                ' The exception text is shown in a message box first, then again through
                ' setMessage after the rollback.
                MsgBox(e.Message)
                .RollbackTrans()
                Me.Enabled = False
                setMessage(1, "データ作成に失敗しました。" & vbNewLine & e.Message)
                Me.Enabled = True
                insDataB = 1
                Exit Function
            End Try

        End With

    End Function

    ''' <summary>
    ''' Runs strSQL on cn through an ADODB.Command, attaching one unnamed adVarWChar input parameter
    ''' per list entry, in list order. Because cn is the connection whose transaction is open, the
    ''' insert joins that transaction. An empty list executes the statement with no parameters.
    ''' </summary>
    Private Sub execInsertWithParams(ByVal cn As ADODB.Connection, ByVal strSQL As String, ByVal lstParam As System.Collections.Generic.List(Of String))
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = cn
        cmd.CommandText = strSQL
        For Each strValue As String In lstParam
            ' A Nothing entry is sent as an empty string. The size is at least 1, so an empty
            ' value still gets a positive length, while "ABC" gets size 3.
            Dim strParam As String = If(strValue, "")
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(strParam.Length, 1), strParam))
        Next
        cmd.Execute()
    End Sub

End Class
