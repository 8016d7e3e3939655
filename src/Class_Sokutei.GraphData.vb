' Turns one sample's detail rows into binned distributions and summary statistics for length,
' width, thickness and whiteness, and writes them back into that sample's distribution tables.
' cmdsw1 picks one of three detail databases and one of three table prefixes. Qualifying detail
' rows are read over a local connection, and the bin settings (start point, bin width, bin count)
' come from a four-table join over a class connection (mCn2, mCn4 or mCn6). Each row is counted
' into a bin per measurement, then means and sample standard deviations are computed, rounded to
' two places, and four UPDATEs run in one transaction on that same class connection. The function
' returns True only after that transaction commits; every other path returns False.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class Class_Sokutei

    '********************************************************************************
    '*	機能	:	グラフデータを作成する
    '*	戻り値	:	TRUE ― 終了                FALSE ― 異常終了
    '*	備考	:	
    '********************************************************************************
    Public Function fncGetGraphData() As Boolean

        ' Local connection to the chosen detail .mdb file. It is opened and closed inside this
        ' function, unlike the class connections used later.
        Dim w_Cn As New ADODB.Connection
        Dim WK_Rs As New ADODB.Recordset
        Dim RS_Rs As New ADODB.Recordset
        Dim intI As Integer
        Dim intCnt As Integer
        Dim SngSUMLengthW As Single
        Dim SngSUMWidthW As Single
        Dim SngSUMThickW As Single
        Dim SngSUMHakudoW As Single
        Dim SngAVELengthW As Single
        Dim SngAVEWidthW As Single
        Dim SngAVEThickW As Single
        Dim SngAVEHakudoW As Single
        Dim SUMDMP1W As Single
        Dim SUMDMP2W As Single
        Dim SUMDMP3W As Single
        Dim SUMDMP4W As Single
        Dim strDetailPath As String = ""
        Dim strTable As String = ""
        Dim strSQL As String = ""

        Dim strWidth As String = ""
        Dim strThick As String = ""
        Dim strHakudo As String = ""

        ' Bins are stored at indices 1..count, and index 0 is never used. A bin count above 32,
        ' 24, 16 or 56 makes the counting loop throw, which the first Catch turns into a False
        ' return.
        Dim intLengthW(32) As Integer
        Dim intWidthW(24) As Integer
        Dim intThickW(16) As Integer
        Dim intHakudoW(56) As Integer

        ' Stays False until the final step, so every early exit (bad cmdsw1, no rows, any
        ' exception) reports failure.
        Dim bytRt As Boolean

        SngSUMLengthW = 0
        SngSUMWidthW = 0
        SngSUMThickW = 0
        SngSUMHakudoW = 0
        SngAVELengthW = 0
        SngAVEWidthW = 0
        SngAVEThickW = 0
        SngAVEHakudoW = 0

        SUMDMP1W = 0
        SUMDMP2W = 0
        SUMDMP3W = 0
        SUMDMP4W = 0

        bytRt = False

        strDetailPath = Module_Panda.GetDatailPath(m_nSoftNo, m_nSampleNo)

        ' cmdsw1 chooses the file, the table and which Hanbetsu codes count: 0 accepts codes 0–2,
        ' 1 accepts 0–3, and 2 accepts 0–5. Any other value leaves before anything is opened,
        ' returning False.
        Select Case cmdsw1
            Case 0
                strDetailPath = strDetailPath & "\WDetail.mdb"
                strTable = "WDetail"
                strSQL = ""
                strSQL = strSQL & "SELECT Length, Width, Thick, Hakudo "
                strSQL = strSQL & " FROM WDetail "
                strSQL = strSQL & " WHERE Hanbetsu = 0"
                strSQL = strSQL & " OR Hanbetsu = 1"
                strSQL = strSQL & " OR Hanbetsu = 2"
            Case 1
                strDetailPath = strDetailPath & "\BDetail.mdb"
                strTable = "BDetail"
                strSQL = ""
                strSQL = strSQL & "SELECT Length, Width, Thick, Hakudo "
                strSQL = strSQL & " FROM BDetail "
                strSQL = strSQL & " WHERE Hanbetsu = 0"
                strSQL = strSQL & " OR Hanbetsu = 1"
                strSQL = strSQL & " OR Hanbetsu = 2"
                strSQL = strSQL & " OR Hanbetsu = 3"
            Case 2
                strDetailPath = strDetailPath & "\JDetail.mdb"
                strTable = "JDetail"
                strSQL = ""
                strSQL = strSQL & "SELECT Length, Width, Thick, Hakudo "
                strSQL = strSQL & " FROM JDetail "
                strSQL = strSQL & " WHERE Hanbetsu = 0"
                strSQL = strSQL & " OR Hanbetsu = 1"
                strSQL = strSQL & " OR Hanbetsu = 2"
                strSQL = strSQL & " OR Hanbetsu = 3"
                strSQL = strSQL & " OR Hanbetsu = 4"
                strSQL = strSQL & " OR Hanbetsu = 5"
            Case Else
                '処理しない
                Exit Function
        End Select

        Try
            'MDMPファイルをオープン
            w_Cn.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDetailPath & ";"
            ' The provider string targets the ACE OLE DB provider, so that provider must be
            ' installed for Open to succeed.
            w_Cn.Open()

            ' A static cursor gives a usable RecordCount, which both loops depend on, and allows
            ' the MoveFirst used for the second pass.
            WK_Rs.Open(strSQL, w_Cn, CursorTypeEnum.adOpenStatic)

            ' An empty detail set exits early. This also keeps the mean calculation from dividing
            ' by zero.
            If WK_Rs.RecordCount = 0 Then
                GoTo CREATE_EXIT
            End If

            ' The distribution table prefix follows the same cmdsw1 choice as the detail file, so
            ' W, B and J data never mix.
            Select Case cmdsw1
                Case 0
                    strTable = " FROM TDW_長さ分布 A1, TDW_幅分布 A2, TDW_厚み分布 A3, TDW_白度分布 A4 "
                Case 1
                    strTable = " FROM TDB_長さ分布 A1, TDB_幅分布 A2, TDB_厚み分布 A3, TDB_白度分布 A4 "
                Case 2
                    strTable = " FROM TDJ_長さ分布 A1, TDJ_幅分布 A2, TDJ_厚み分布 A3, TDJ_白度分布 A4 "
            End Select

            ' The join ties all four distribution tables to the current soft/sample pair. Only the
            ' first joined row is read, because RS_Rs is never moved.
            strSQL = ""
            strSQL = strSQL & "SELECT 長さ開始点,長さ幅,長さ個数,長さ平均値,長さ標準偏差 "
            strSQL = strSQL & ",幅開始点,幅幅,幅個数,幅平均値,幅標準偏差 "
            strSQL = strSQL & ",厚み開始点,厚み幅,厚み個数,厚み平均値,厚み標準偏差 "
            strSQL = strSQL & ",白度開始点,白度幅,白度個数,白度平均値,白度標準偏差 "
            strSQL = strSQL & strTable
            strSQL = strSQL & " WHERE A1.ソフトNo = " & m_nSoftNo
            strSQL = strSQL & " AND A1.サンプルNo = " & m_nSampleNo
            strSQL = strSQL & " AND A1.ソフトNo = A2.ソフトNo "
            strSQL = strSQL & " AND A1.サンプルNo = A2.サンプルNo "
            strSQL = strSQL & " AND A1.ソフトNo = A3.ソフトNo "
            strSQL = strSQL & " AND A1.サンプルNo = A3.サンプルNo "
            strSQL = strSQL & " AND A1.ソフトNo = A4.ソフトNo "
            strSQL = strSQL & " AND A1.サンプルNo = A4.サンプルNo "

            Select Case cmdsw1
                Case 0
                    ' The bin settings are read over the same class connection that later receives
                    ' the UPDATEs.
                    RS_Rs.Open(strSQL, mCn2, CursorTypeEnum.adOpenStatic)
                Case 1
                    RS_Rs.Open(strSQL, mCn4, CursorTypeEnum.adOpenStatic)
                Case 2
                    RS_Rs.Open(strSQL, mCn6, CursorTypeEnum.adOpenStatic)
            End Select

            ' With no bin settings there is nothing to bin against, so the function returns False.
            If RS_Rs.RecordCount = 0 Then
                GoTo CREATE_EXIT
            End If

            ' Each detail row adds one count to at most one bin per measurement, and all four of
            ' its values are added to the running sums.
            For intCnt = 0 To WK_Rs.RecordCount - 1
                '================
                '長さ
                '================
                For intI = 1 To RS_Rs.Fields("長さ個数").Value
                    ' Bins 1..n-1 take values up to start + width*(i-1), and the first match wins.
                    ' The last bin takes anything above start + width*(n-2). Example: start 5.0,
                    ' width 0.2, count 4 gives bin 1 for values ≤5.0, bin 2 for (5.0,5.2], bin 3
                    ' for (5.2,5.4] and bin 4 for >5.4. With n ≥ 2 every value lands somewhere;
                    ' with n = 1, values ≤ start-width are not counted.
                    If intI = RS_Rs.Fields("長さ個数").Value Then
                        If WK_Rs.Fields("Length").Value > RS_Rs.Fields("長さ開始点").Value + (RS_Rs.Fields("長さ幅").Value * (intI - 2)) Then
                            intLengthW(intI) = intLengthW(intI) + 1
                            Exit For
                        End If
                    Else
                        If WK_Rs.Fields("Length").Value <= RS_Rs.Fields("長さ開始点").Value + (RS_Rs.Fields("長さ幅").Value * (intI - 1)) Then
                            intLengthW(intI) = intLengthW(intI) + 1
                            Exit For
                        End If
                    End If
                Next
                '================
                '幅
                '================
                For intI = 1 To RS_Rs.Fields("幅個数").Value
                    ' Width uses the same bin rule as length, with its own start point, bin width
                    ' and count.
                    If intI = RS_Rs.Fields("幅個数").Value Then
                        If WK_Rs.Fields("Width").Value > RS_Rs.Fields("幅開始点").Value + (RS_Rs.Fields("幅幅").Value * (intI - 2)) Then
                            intWidthW(intI) = intWidthW(intI) + 1
                            Exit For
                        End If
                    Else
                        If WK_Rs.Fields("Width").Value <= RS_Rs.Fields("幅開始点").Value + (RS_Rs.Fields("幅幅").Value * (intI - 1)) Then
                            intWidthW(intI) = intWidthW(intI) + 1
                            Exit For
                        End If
                    End If
                Next
                '================
                '厚み
                '================
                For intI = 1 To RS_Rs.Fields("厚み個数").Value
                    ' Thickness uses the same bin rule, and its count must not exceed 16.
                    If intI = RS_Rs.Fields("厚み個数").Value Then
                        If WK_Rs.Fields("Thick").Value > RS_Rs.Fields("厚み開始点").Value + (RS_Rs.Fields("厚み幅").Value * (intI - 2)) Then
                            intThickW(intI) = intThickW(intI) + 1
                            Exit For
                        End If
                    Else
                        If WK_Rs.Fields("Thick").Value <= RS_Rs.Fields("厚み開始点").Value + (RS_Rs.Fields("厚み幅").Value * (intI - 1)) Then
                            intThickW(intI) = intThickW(intI) + 1
                            Exit For
                        End If
                    End If
                Next
                '================
                '白度
                '================
                For intI = 1 To RS_Rs.Fields("白度個数").Value
                    ' Whiteness uses the same bin rule, and its count must not exceed 56.
                    If intI = RS_Rs.Fields("白度個数").Value Then
                        If WK_Rs.Fields("Hakudo").Value > RS_Rs.Fields("白度開始点").Value + (RS_Rs.Fields("白度幅").Value * (intI - 2)) Then
                            intHakudoW(intI) = intHakudoW(intI) + 1
                            Exit For
                        End If
                    Else
                        If WK_Rs.Fields("Hakudo").Value <= RS_Rs.Fields("白度開始点").Value + (RS_Rs.Fields("白度幅").Value * (intI - 1)) Then
                            intHakudoW(intI) = intHakudoW(intI) + 1
                            Exit For
                        End If
                    End If
                Next

                ' The sums are kept in Single and feed the means. Every detail row contributes,
                ' including rows that fell outside every bin.
                SngSUMLengthW = SngSUMLengthW + WK_Rs.Fields("Length").Value
                SngSUMWidthW = SngSUMWidthW + WK_Rs.Fields("Width").Value
                SngSUMThickW = SngSUMThickW + WK_Rs.Fields("Thick").Value
                SngSUMHakudoW = SngSUMHakudoW + WK_Rs.Fields("Hakudo").Value

                ' The loop is driven by RecordCount rather than EOF, so the cursor must advance
                ' exactly once per pass.
                WK_Rs.MoveNext()
            Next
        Catch ex As Exception
            ' Partly filled bins are discarded. The cleanup at CREATE_EXIT closes whatever was
            ' opened.
            Call modS0011.setMessage(1, "グラフデータ作成時にエラーが発生しました。")
            GoTo CREATE_EXIT
        End Try

        '平均値を求める
        SngAVELengthW = Math.Round(CDec(SngSUMLengthW / WK_Rs.RecordCount), 2, MidpointRounding.AwayFromZero)
        ' Each mean passes through Decimal so it rounds to two places with halves going away from
        ' zero. Example: a sum of 52.5 over 4 rows gives 13.125, which becomes 13.13.
        SngAVEWidthW = Math.Round(CDec(SngSUMWidthW / WK_Rs.RecordCount), 2, MidpointRounding.AwayFromZero)
        SngAVEThickW = Math.Round(CDec(SngSUMThickW / WK_Rs.RecordCount), 2, MidpointRounding.AwayFromZero)
        SngAVEHakudoW = Math.Round(CDec(SngSUMHakudoW / WK_Rs.RecordCount), 2, MidpointRounding.AwayFromZero)

        'MDMPﾌｧｲﾙから標準偏差をもとめる
        WK_Rs.MoveFirst()

        ' A second pass over the same rows sums squared deviations from the already rounded means,
        ' not from the exact ones.
        For intCnt = 0 To WK_Rs.RecordCount - 1
            SUMDMP1W = SUMDMP1W + (CDbl(WK_Rs.Fields("Length").Value - SngAVELengthW) ^ 2)
            SUMDMP2W = SUMDMP2W + (CDbl(WK_Rs.Fields("Width").Value - SngAVEWidthW) ^ 2)
            SUMDMP3W = SUMDMP3W + (CDbl(WK_Rs.Fields("Thick").Value - SngAVEThickW) ^ 2)
            SUMDMP4W = SUMDMP4W + (CDbl(WK_Rs.Fields("Hakudo").Value - SngAVEHakudoW) ^ 2)
            WK_Rs.MoveNext()
        Next

        ' With one row the n-1 divisor would be zero, so the deviations are set to 0. Otherwise
        ' the sample standard deviation sqrt(sum/(n-1)) is rounded to two places; for values 1, 2
        ' and 3 the mean is 2, the squared sum is 2, and 2/2 = 1 gives 1.00.
        If WK_Rs.RecordCount <= 1 Then
            SUMDMP1W = 0
            SUMDMP2W = 0
            SUMDMP3W = 0
            SUMDMP4W = 0
        Else
            SUMDMP1W = Math.Round(CDec(Math.Sqrt(SUMDMP1W / (WK_Rs.RecordCount - 1))), 2, MidpointRounding.AwayFromZero)
            SUMDMP2W = Math.Round(CDec(Math.Sqrt(SUMDMP2W / (WK_Rs.RecordCount - 1))), 2, MidpointRounding.AwayFromZero)
            SUMDMP3W = Math.Round(CDec(Math.Sqrt(SUMDMP3W / (WK_Rs.RecordCount - 1))), 2, MidpointRounding.AwayFromZero)
            SUMDMP4W = Math.Round(CDec(Math.Sqrt(SUMDMP4W / (WK_Rs.RecordCount - 1))), 2, MidpointRounding.AwayFromZero)
        End If

        ' The target tables share the chosen prefix. The transaction opens on the connection that
        ' will run all four UPDATEs, so they commit or roll back together.
        Select Case cmdsw1
            Case 0
                strTable = " TDW_整粒長さ分布 "
                strWidth = " TDW_整粒幅分布 "
                strThick = " TDW_整粒厚み分布 "
                strHakudo = " TDW_整粒白度分布 "
                mCn2.BeginTrans()
            Case 1
                strTable = " TDB_整粒長さ分布 "
                strWidth = " TDB_整粒幅分布 "
                strThick = " TDB_整粒厚み分布 "
                strHakudo = " TDB_整粒白度分布 "
                mCn4.BeginTrans()
            Case 2
                strTable = " TDJ_整粒長さ分布 "
                strWidth = " TDJ_整粒幅分布 "
                strThick = " TDJ_整粒厚み分布 "
                strHakudo = " TDJ_整粒白度分布 "
                mCn6.BeginTrans()
        End Select

        Try
            strSQL = ""
            ' Bin start, width and count are copied unchanged from the settings row, alongside the
            ' new mean and deviation.
            strSQL = strSQL & "UPDATE " & strTable & "SET "
            strSQL = strSQL & " 長さ開始点 = " & RS_Rs.Fields("長さ開始点").Value
            strSQL = strSQL & " ,長さ幅 = " & RS_Rs.Fields("長さ幅").Value
            strSQL = strSQL & " ,長さ個数 = " & RS_Rs.Fields("長さ個数").Value
            strSQL = strSQL & " ,長さ平均値 = " & SngAVELengthW
            strSQL = strSQL & " ,長さ標準偏差 = " & SUMDMP1W
            ' The column names 長さ1..長さn are built from the bin count, so the target table must
            ' have one column per bin.
            For intCnt = 1 To RS_Rs.Fields("長さ個数").Value
                strSQL = strSQL & " ,長さ" & intCnt & " = " & intLengthW(intCnt)
            Next
            ' The row is matched by soft and sample number. If no row matches, the UPDATE changes
            ' nothing and raises no error.
            strSQL = strSQL & " WHERE ソフトNo = " & m_nSoftNo
            strSQL = strSQL & " AND サンプルNo = " & m_nSampleNo

            Select Case cmdsw1
                Case 0
                    mCn2.Execute(strSQL, , CommandTypeEnum.adCmdText)
                Case 1
                    mCn4.Execute(strSQL, , CommandTypeEnum.adCmdText)
                Case 2
                    mCn6.Execute(strSQL, , CommandTypeEnum.adCmdText)
            End Select

            strSQL = ""
            ' The width table is updated the same way, with 幅1..幅n columns.
            strSQL = strSQL & "UPDATE " & strWidth & "SET "
            strSQL = strSQL & " 幅開始点 = " & RS_Rs.Fields("幅開始点").Value
            strSQL = strSQL & " ,幅幅 = " & RS_Rs.Fields("幅幅").Value
            strSQL = strSQL & " ,幅個数 = " & RS_Rs.Fields("幅個数").Value
            strSQL = strSQL & " ,幅平均値 = " & SngAVEWidthW
            strSQL = strSQL & " ,幅標準偏差 = " & SUMDMP2W
            For intCnt = 1 To RS_Rs.Fields("幅個数").Value
                strSQL = strSQL & " ,幅" & intCnt & " = " & intWidthW(intCnt)
            Next
            strSQL = strSQL & " WHERE ソフトNo = " & m_nSoftNo
            strSQL = strSQL & " AND サンプルNo = " & m_nSampleNo

            Select Case cmdsw1
                Case 0
                    mCn2.Execute(strSQL, , CommandTypeEnum.adCmdText)
                Case 1
                    mCn4.Execute(strSQL, , CommandTypeEnum.adCmdText)
                Case 2
                    mCn6.Execute(strSQL, , CommandTypeEnum.adCmdText)
            End Select

            strSQL = ""
            ' The thickness table follows the same pattern.
            strSQL = strSQL & "UPDATE " & strThick & "SET "
            strSQL = strSQL & " 厚み開始点 = " & RS_Rs.Fields("厚み開始点").Value
            strSQL = strSQL & " ,厚み幅 = " & RS_Rs.Fields("厚み幅").Value
            strSQL = strSQL & " ,厚み個数 = " & RS_Rs.Fields("厚み個数").Value
            strSQL = strSQL & " ,厚み平均値 = " & SngAVEThickW
            strSQL = strSQL & " ,厚み標準偏差 = " & SUMDMP3W
            For intCnt = 1 To RS_Rs.Fields("厚み個数").Value
                strSQL = strSQL & " ,厚み" & intCnt & " = " & intThickW(intCnt)
            Next
            strSQL = strSQL & " WHERE ソフトNo = " & m_nSoftNo
            strSQL = strSQL & " AND サンプルNo = " & m_nSampleNo

            Select Case cmdsw1
                Case 0
                    mCn2.Execute(strSQL, , CommandTypeEnum.adCmdText)
                Case 1
                    mCn4.Execute(strSQL, , CommandTypeEnum.adCmdText)
                Case 2
                    mCn6.Execute(strSQL, , CommandTypeEnum.adCmdText)
            End Select

            strSQL = ""
            ' The whiteness table follows the same pattern.
            strSQL = strSQL & "UPDATE " & strHakudo & "SET "
            strSQL = strSQL & " 白度開始点 = " & RS_Rs.Fields("白度開始点").Value
            strSQL = strSQL & " ,白度幅 = " & RS_Rs.Fields("白度幅").Value
            strSQL = strSQL & " ,白度個数 = " & RS_Rs.Fields("白度個数").Value
            strSQL = strSQL & " ,白度平均値 = " & SngAVEHakudoW
            strSQL = strSQL & " ,白度標準偏差 = " & SUMDMP4W
            For intCnt = 1 To RS_Rs.Fields("白度個数").Value
                strSQL = strSQL & " ,白度" & intCnt & " = " & intHakudoW(intCnt)
            Next
            strSQL = strSQL & " WHERE ソフトNo = " & m_nSoftNo
            strSQL = strSQL & " AND サンプルNo = " & m_nSampleNo

            Select Case cmdsw1
                Case 0
                    mCn2.Execute(strSQL, , CommandTypeEnum.adCmdText)
                Case 1
                    mCn4.Execute(strSQL, , CommandTypeEnum.adCmdText)
                Case 2
                    mCn6.Execute(strSQL, , CommandTypeEnum.adCmdText)
            End Select

            ' The commit comes only after all four UPDATEs succeed.
            Select Case cmdsw1
                Case 0
                    mCn2.CommitTrans()
                Case 1
                    mCn4.CommitTrans()
                Case 2
                    mCn6.CommitTrans()
            End Select
        Catch ex As Exception
            ' The exception text goes before the fixed message. The rollback undoes any UPDATEs
            ' already run in this transaction.
            Call modS0011.setMessage(1, ex.Message & " グラフデータ作成時にエラーが発生しました。")

            Select Case cmdsw1
                Case 0
                    mCn2.RollbackTrans()
                Case 1
                    mCn4.RollbackTrans()
                Case 2
                    mCn6.RollbackTrans()
            End Select

            GoTo CREATE_EXIT
        End Try

        ' On success everything is closed here, and the state checks at CREATE_EXIT then skip the
        ' already closed objects.
        WK_Rs.Close()
        RS_Rs.Close()
        w_Cn.Close()

        '終了ステータスを返す
        bytRt = True

CREATE_EXIT:
        ' This cleanup serves every path that reaches the label. mCn2, mCn4 and mCn6 are left open
        ' because this function does not own them.
        If WK_Rs.State <> ObjectStateEnum.adStateClosed Then WK_Rs.Close()
        If RS_Rs.State <> ObjectStateEnum.adStateClosed Then RS_Rs.Close()
        If w_Cn.State <> ObjectStateEnum.adStateClosed Then w_Cn.Close()
        Return bytRt

    End Function

End Class
