' Writes one finished grain-measurement result from the class's shared state into a family of
' database tables through ADO recordsets. cmdsw1 picks both the table prefix (TDW, TDB, TDJ or
' TDO) and the connection (mCn2, mCn4, mCn6 or mCn8), and any other value returns before a table
' is opened. Data_Save first fills the Main row for the current ソフトNo and サンプルNo. For cmdsw1 0 to
' 2 it then fills the matching rows of the count, count-ratio, weight-ratio, length, width,
' whiteness and thickness tables, in that order; for 3 only the Main row is written. Every input
' comes from class fields shared with other members, chiefly the keyed m_Data values, m_nTotalTubu
' and the per-mode net-weight arrays, so these must be set before the call.
Imports ADODB
Imports S001.Module_Panda
Imports S001.Module_Mysubs
Imports S001.Module_VB6Supports
Imports GrapeCity.Win.PlusPak

Partial Public Class Class_Sokutei

    ''' <summary>
    ''' Each section opens a recordset with a SELECT for the same ソフトNo and サンプルNo, assigns fields
    ''' on its current record and calls Update, so every target row must already exist. The code
    ''' never calls AddNew, and ADO raises an error when a field is assigned on an empty recordset.
    ''' Nothing in this method catches errors, so an exception from any Open, field assignment or
    ''' Update propagates to the caller with the sections before it already updated.
    ''' </summary>
    Sub Data_Save()

        ' nValue starts at zero and accumulates the weighted total for the weight-ratio section.
        ' Only one branch of that Select runs per call, so the total is never summed twice.
        Dim nValue As Decimal
        ' nCount1 walks the histogram bins and i walks the Detail keys 1 to 28 for the weighted
        ' total.
        Dim nCount1, i As Integer
        ' rs1 serves only the Main table. rs2 is replaced with a fresh Recordset before each later
        ' section and is closed after that section's Update.
        Dim rs1 As New Recordset
        Dim rs2 As New Recordset
        Dim sql As String
        Dim sql1 As String
        ' sDbName first holds the Main table name. It is then reused as the m_Data key in the
        ' weight loop and as the bin column name in the histogram loops. sql2 likewise doubles as
        ' the m_Data key inside those loops, so later sections spell their table names out instead
        ' of relying on sDbName.
        Dim sql2, sDbName As String

        ' cmdsw1 decides which table family is written: 0 gives the TDW tables, 1 TDB, 2 TDJ and 3
        ' TDO. Any other value returns here, so nothing is opened or written.
        Select Case cmdsw1
            Case 0
                sDbName = "TDW_Main"
            Case 1
                sDbName = "TDB_Main"
            Case 2
                sDbName = "TDJ_Main"
            Case 3
                sDbName = "TDO_Main"
            Case Else
                Exit Sub
        End Select

        'Mainテーブルに格納
        sql = "SELECT * FROM " & sDbName & " WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

        ' The connection has to match the prefix chosen above: TDW with mCn2, TDB with mCn4, TDJ
        ' with mCn6 and TDO with mCn8. A dynamic cursor with pessimistic locking lets the fields
        ' be assigned and saved in place, with the row locked while it is being edited.
        rs1 = New Recordset
        Select Case cmdsw1
            Case 0
                rs1.Open(sql, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)
            Case 1
                rs1.Open(sql, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)
            Case 2
                rs1.Open(sql, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)
            Case 3
                rs1.Open(sql, mCn8, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)
            Case Else
                Exit Sub
        End Select


        ' From here the fields of the current record are set directly. If the SELECT matched more
        ' than one row, only the first row in the recordset is changed.
        rs1.Fields("機体番号").Value = m_nKitai

        ' DateSerial and TimeSerial build the date and time parts from the numeric m_Data entries.
        ' Joining them with & and a space produces a text value, not a Date, and the field
        ' assignment converts that text for the 測定日付 column.
        rs1.Fields("測定日付").Value = DateSerial(m_Data("Year"), m_Data("Month"), m_Data("Day")) & " " & TimeSerial(m_Data("Hour"), _
        m_Data("Min"), m_Data("sec"))

        ' 受付番号 is copied unchanged from the received data.
        rs1.Fields("受付番号").Value = m_Data("Reseip")

        'UketukeCode
        If frmS001.chkCode.Checked Then
            ' 受付コード is written only when chkCode on frmS001 is ticked. Otherwise the column keeps
            ' whatever value the existing row already held.
            rs1.Fields("受付コード").Value = m_Data("UketukeCode")
        End If

        ' The four 受信項目 flags are set to False on every save, whatever they held before.
        rs1.Fields("受信項目表反射").Value = False
        rs1.Fields("受信項目表胴割").Value = False
        rs1.Fields("受信項目表透過").Value = False
        rs1.Fields("受信項目厚み").Value = False

        ' 検量線コード is always stored as 0, while 認定コード comes from the measurement data.
        rs1.Fields("検量線コード").Value = 0
        rs1.Fields("認定コード").Value = m_Data("NinteiCode")

        ' m_nTotalTubu is stored here as the measured grain count. It is also the divisor of every
        ' count ratio further down, so the stored count and the ratios always refer to the same
        ' total.
        rs1.Fields("測定粒数").Value = m_nTotalTubu

        ' The seven correction coefficients are copied unchanged from m_Data, with no call to
        ' Proc_Round.
        rs1.Fields("画素補正係数R").Value = m_Data("GasoR")
        rs1.Fields("画素補正係数G").Value = m_Data("GasoG")
        rs1.Fields("画素補正係数B").Value = m_Data("GasoB")
        rs1.Fields("画素補正係数C").Value = m_Data("GasoC")
        rs1.Fields("画素補正係数T").Value = m_Data("GasoT")
        rs1.Fields("画素補正係数厚み").Value = m_Data("GasoAtumi")
        rs1.Fields("縦方向伸張係数").Value = m_Data("GasoTate")

        ' 接続穀粒 and, below, アルゴリズムNo come from the class fields m_strSetuzokuHanbetu and
        ' m_strArugorizumu. 接続食味計 is fixed at 0 and 特徴量有無 at False.
        rs1.Fields("接続穀粒").Value = m_strSetuzokuHanbetu
        rs1.Fields("接続食味計").Value = 0
        rs1.Fields("特徴量有無").Value = False

        '検量線番号
        rs1.Fields("検量線番号").Value = m_Data("Kenryousen")


        rs1.Fields("アルゴリズムNo").Value = m_strArugorizumu

        ' m_nRiceMode decides which optional column is written. Modes 0 and 2 store 胴割測定有無, mode 1
        ' stores 胚芽残存率, and any other value writes neither, so both columns keep their previous
        ' contents.
        If m_nRiceMode = 0 Then
            rs1.Fields("胴割測定有無").Value = m_Data("DoukatuUmu")
        End If

        If m_nRiceMode = 1 Then
            rs1.Fields("胚芽残存率").Value = m_Data("HaigaZanzon")
        End If

        If m_nRiceMode = 2 Then
            rs1.Fields("胴割測定有無").Value = m_Data("DoukatuUmu")
        End If

        ' 千粒重 is written in every mode.
        rs1.Fields("千粒重").Value = m_Data("Sentubu")

        ' Update saves the Main row before any detail table is touched. Closing rs1 then releases
        ' the pessimistic lock held on that row.
        rs1.Update()
        rs1.Close()

        '// 反射モード

        Select Case cmdsw1
            ' Reflection branch (cmdsw1 = 0): the category counts Detail1 to Detail14 are written
            ' into TDW_粒測定値, first as grouped totals and then as one field per category.
            Case 0 '////////////////////// 反射 //////////////////////

                'Detail table に格納
                sql1 = "SELECT * FROM TDW_粒測定値 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                ' A fresh Recordset is created for every section because each earlier one has
                ' already been closed.
                rs2 = New Recordset
                ' The detail tables use optimistic locking, so the row is locked only while Update
                ' runs rather than while the fields are assigned.
                rs2.Open(sql1, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                ' The 大 groups split Detail1 to Detail14 into three sums: 完全粒 is 1+2+3, 砕粒 is 12,
                ' and その他 is every remaining index. With counts of 400, 50 and 30 for Detail1 to
                ' Detail3, 大完全粒 receives Proc_Round(480, 0). The leading + is a unary plus and
                ' does not change the sum.
                rs2.Fields("大完全粒").Value = Proc_Round(+m_Data("Detail1") + m_Data("Detail2") + m_Data("Detail3"), 0)
                rs2.Fields("大砕粒").Value = Proc_Round(m_Data("Detail12"), 0)
                ' その他 is 4 to 11 plus 13 and 14. Together with the two lines above, each of
                ' Detail1 to Detail14 falls in exactly one 大 group.
                rs2.Fields("大その他").Value = Proc_Round(+m_Data("Detail4") + m_Data("Detail5") + m_Data("Detail6") + m_Data("Detail7") + m_Data("Detail8") + m_Data("Detail9") + m_Data("Detail10") + m_Data("Detail11") + m_Data("Detail13") + m_Data("Detail14"), 0)

                ' The 中 groups keep 完全粒 and 砕粒 as in the 大 groups, but split その他 into four sums:
                ' 粉状質粒 is 4 to 6, 被害粒 is 7 and 8, 着色粒 is 9 to 11, and 異種・異物 is 13 and 14.
                rs2.Fields("中完全粒").Value = Proc_Round(+m_Data("Detail1") + m_Data("Detail2") + m_Data("Detail3"), 0)
                rs2.Fields("中砕粒").Value = Proc_Round(m_Data("Detail12"), 0)
                rs2.Fields("中粉状質粒").Value = Proc_Round(+m_Data("Detail4") + m_Data("Detail5") + m_Data("Detail6"), 0)
                rs2.Fields("中被害粒").Value = Proc_Round(+m_Data("Detail7") + m_Data("Detail8"), 0)
                rs2.Fields("中着色粒").Value = Proc_Round(+m_Data("Detail9") + m_Data("Detail10") + m_Data("Detail11"), 0)
                rs2.Fields("中異種・異物").Value = Proc_Round(+m_Data("Detail13") + m_Data("Detail14"), 0)

                ' The single-category fields follow. 完全粒 here is only Detail1 + Detail2, because
                ' Detail3 has its own 胴割粒 field, so 中完全粒 equals 完全粒 plus 胴割粒.
                rs2.Fields("完全粒").Value = Proc_Round(m_Data("Detail1") + m_Data("Detail2"), 0)
                rs2.Fields("胴割粒").Value = Proc_Round(m_Data("Detail3"), 0)
                rs2.Fields("砕粒").Value = Proc_Round(m_Data("Detail12"), 0)
                rs2.Fields("全粉状質粒").Value = Proc_Round(m_Data("Detail4"), 0)
                rs2.Fields("半粉状質粒").Value = Proc_Round(m_Data("Detail5"), 0)
                rs2.Fields("背腹白粒").Value = Proc_Round(m_Data("Detail6"), 0)
                rs2.Fields("損傷粒").Value = Proc_Round(m_Data("Detail7"), 0)
                rs2.Fields("その他被害粒").Value = Proc_Round(m_Data("Detail8"), 0)
                rs2.Fields("カメムシ").Value = Proc_Round(m_Data("Detail9"), 0)
                rs2.Fields("イネシン").Value = Proc_Round(m_Data("Detail10"), 0)
                rs2.Fields("全面着色粒").Value = Proc_Round(m_Data("Detail11"), 0)
                rs2.Fields("異種").Value = Proc_Round(m_Data("Detail13"), 0)
                rs2.Fields("異物").Value = Proc_Round(m_Data("Detail14"), 0)
                ' Update and Close finish this table before rs2 is reassigned for the next
                ' section.
                rs2.Update()
                rs2.Close()

                'end add 03.4.1
            Case 1 '////////////////////// 透過 //////////////////////
                'Detail table に格納 (add 30/04/03)

                sql1 = "SELECT * FROM TDB_粒測定値 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                ' Transmission branch (cmdsw1 = 1): TDB_粒測定値 is written over mCn4 from Detail1 to
                ' Detail24 and Detail26.
                rs2 = New Recordset
                rs2.Open(sql1, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                ' 大整粒 sums Detail1 to Detail4 and 大胴割粒 takes Detail11 alone.
                rs2.Fields("大整粒").Value = Proc_Round(+m_Data("Detail1") + m_Data("Detail2") + m_Data("Detail3") _
                + m_Data("Detail4"), 0)
                rs2.Fields("大胴割粒").Value = Proc_Round(m_Data("Detail11"), 0)
                ' 大その他 gathers the rest: 5 to 10, 12 to 24 and 26. Each index read in this branch
                ' therefore falls in exactly one 大 group, and Detail26 sitting after Detail8 in
                ' the sum does not affect the result.
                rs2.Fields("大その他").Value = Proc_Round(+m_Data("Detail5") + m_Data("Detail6") + m_Data("Detail7") + m_Data("Detail8") + m_Data("Detail26") + m_Data("Detail9") + m_Data("Detail10") _
                + m_Data("Detail12") + m_Data("Detail13") + m_Data("Detail14") + m_Data("Detail15") + m_Data("Detail16") _
                + m_Data("Detail17") + m_Data("Detail18") + m_Data("Detail19") + m_Data("Detail20") + m_Data("Detail21") _
                + m_Data("Detail22") + m_Data("Detail23") + m_Data("Detail24"), 0)

                ' In the 中 groups, 未熟粒 is 5 to 9 plus 26, 被害粒 is 10 and 12 to 19, 死米 is 20 and 21,
                ' and 着色粒 is 22 to 24. Together with 整粒 and 胴割粒, they cover the same indices as
                ' the 大 groups.
                rs2.Fields("中整粒").Value = Proc_Round(+m_Data("Detail1") + m_Data("Detail2") + m_Data("Detail3") + m_Data("Detail4"), 0)
                rs2.Fields("中胴割粒").Value = Proc_Round(m_Data("Detail11"), 0)
                rs2.Fields("中未熟粒").Value = Proc_Round(+m_Data("Detail5") + m_Data("Detail6") + m_Data("Detail7") + m_Data("Detail8") + m_Data("Detail26") + m_Data("Detail9"), 0)
                rs2.Fields("中被害粒").Value = Proc_Round(+m_Data("Detail10") + m_Data("Detail12") + m_Data("Detail13") + m_Data("Detail14") + m_Data("Detail15") _
                 + m_Data("Detail16") + m_Data("Detail17") + m_Data("Detail18") + m_Data("Detail19"), 0)
                rs2.Fields("中死米").Value = Proc_Round(+m_Data("Detail20") + m_Data("Detail21"), 0)
                rs2.Fields("中着色粒").Value = Proc_Round(+m_Data("Detail22") + m_Data("Detail23") + m_Data("Detail24"), 0)

                ' The single fields start with 整粒, which repeats the Detail1 to Detail4 sum of the
                ' grouped 整粒 fields.
                rs2.Fields("整粒").Value = Proc_Round(+m_Data("Detail1") + m_Data("Detail2") + m_Data("Detail3") + m_Data("Detail4"), 0)
                rs2.Fields("胴割粒").Value = Proc_Round(m_Data("Detail11"), 0)
                rs2.Fields("乳白粒").Value = Proc_Round(m_Data("Detail5"), 0)
                rs2.Fields("基部未熟粒").Value = Proc_Round(m_Data("Detail6"), 0)
                rs2.Fields("腹白未熟粒").Value = Proc_Round(m_Data("Detail7"), 0)
                ' 青未熟粒 combines two indices, Detail8 and Detail26. Every other single field in
                ' this branch takes one index.
                rs2.Fields("青未熟粒").Value = Proc_Round(m_Data("Detail8") + m_Data("Detail26"), 0)
                rs2.Fields("その他未熟粒").Value = Proc_Round(m_Data("Detail9"), 0)
                ' In this branch 砕粒 comes from Detail10, which the 中 groups count under 被害粒. In
                ' the reflection branch 砕粒 is Detail12 and has its own group.
                rs2.Fields("砕粒").Value = Proc_Round(m_Data("Detail10"), 0)
                rs2.Fields("発芽粒").Value = Proc_Round(m_Data("Detail12"), 0)
                rs2.Fields("芽くされ粒").Value = Proc_Round(m_Data("Detail13"), 0)
                rs2.Fields("茶米").Value = Proc_Round(m_Data("Detail14"), 0)
                rs2.Fields("斑点粒").Value = Proc_Round(m_Data("Detail15"), 0)
                rs2.Fields("虫害粒").Value = Proc_Round(m_Data("Detail16"), 0)
                rs2.Fields("病害粒").Value = Proc_Round(m_Data("Detail17"), 0)
                rs2.Fields("奇形粒").Value = Proc_Round(m_Data("Detail18"), 0)
                rs2.Fields("その他被害粒").Value = Proc_Round(m_Data("Detail19"), 0)
                rs2.Fields("青死米").Value = Proc_Round(m_Data("Detail20"), 0)
                rs2.Fields("白死米").Value = Proc_Round(m_Data("Detail21"), 0)
                rs2.Fields("全面着色粒").Value = Proc_Round(m_Data("Detail22"), 0)
                rs2.Fields("部分着色粒").Value = Proc_Round(m_Data("Detail23"), 0)
                rs2.Fields("赤米").Value = Proc_Round(m_Data("Detail24"), 0)
                rs2.Update()
                rs2.Close()

            ' Double branch (cmdsw1 = 2): TDJ_粒測定値 is written over mCn6 from Detail1 to Detail26.
            Case 2 '////////////////////// 二重 //////////////////////
                sql1 = "SELECT * FROM TDJ_粒測定値 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql1, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                ' Here 大整粒 spans Detail1 to Detail6 and 大胴割粒 is Detail13.
                rs2.Fields("大整粒").Value = Proc_Round(+m_Data("Detail1") + m_Data("Detail2") + m_Data("Detail3") + m_Data("Detail4") + m_Data("Detail5") _
                  + m_Data("Detail6"), 0)
                rs2.Fields("大胴割粒").Value = Proc_Round(m_Data("Detail13"), 0)
                ' 大その他 collects 7 to 12 and 14 to 26, so each of Detail1 to Detail26 falls in
                ' exactly one 大 group.
                rs2.Fields("大その他").Value = Proc_Round(+m_Data("Detail7") + m_Data("Detail8") + m_Data("Detail9") + m_Data("Detail10") + m_Data("Detail11") + m_Data("Detail12") _
                  + m_Data("Detail14") + m_Data("Detail15") + m_Data("Detail16") + m_Data("Detail17") + m_Data("Detail18") + m_Data("Detail19") _
                  + m_Data("Detail20") + m_Data("Detail21") + m_Data("Detail22") + m_Data("Detail23") + m_Data("Detail24") _
                  + m_Data("Detail25") + m_Data("Detail26"), 0)

                rs2.Fields("中整粒").Value = Proc_Round(+m_Data("Detail1") + m_Data("Detail2") + m_Data("Detail3") + m_Data("Detail4") + m_Data("Detail5") + m_Data("Detail6"), _
                  0)
                rs2.Fields("中胴割粒").Value = Proc_Round(m_Data("Detail13"), 0)
                ' 中未熟粒 is 7 to 11, 中被害粒 is 12 and 14 to 21, 中死米 is 22 and 23, and 中着色粒 is 24 to
                ' 26.
                rs2.Fields("中未熟粒").Value = Proc_Round(+m_Data("Detail7") + m_Data("Detail8") + m_Data("Detail9") + m_Data("Detail10") + m_Data("Detail11"), 0)
                rs2.Fields("中被害粒").Value = Proc_Round(+m_Data("Detail12") + m_Data("Detail14") + m_Data("Detail15") + m_Data("Detail16") + m_Data("Detail17") _
                  + m_Data("Detail18") + m_Data("Detail19") + m_Data("Detail20") + m_Data("Detail21"), 0)
                rs2.Fields("中死米").Value = Proc_Round(+m_Data("Detail22") + m_Data("Detail23"), 0)
                rs2.Fields("中着色粒").Value = Proc_Round(+m_Data("Detail24") + m_Data("Detail25") + m_Data("Detail26"), 0)

                ' The 整粒 indices are split again by 心白: 1 and 6 against 2 to 5, so 心白整粒 plus 無心白整粒
                ' equals 中整粒.
                rs2.Fields("心白整粒").Value = Proc_Round(+m_Data("Detail1") + m_Data("Detail6"), 0)
                rs2.Fields("無心白整粒").Value = Proc_Round(+m_Data("Detail2") + m_Data("Detail3") + m_Data("Detail4") + m_Data("Detail5"), 0)
                ' The 未熟粒 indices are split three ways: 青未熟粒 is 9, 心白その他未熟粒 is 7, 8 and 10, and
                ' 無心白その他未熟粒 is 11. The three add up to 中未熟粒.
                rs2.Fields("青未熟粒").Value = Proc_Round(m_Data("Detail9"), 0)
                rs2.Fields("心白その他未熟粒").Value = Proc_Round(m_Data("Detail7") + m_Data("Detail8") + m_Data("Detail10"), 0)
                rs2.Fields("無心白その他未熟粒").Value = Proc_Round(m_Data("Detail11"), 0)

                ' From 砕粒 on, Detail12 to Detail26 map one index per field, in ascending order.
                rs2.Fields("砕粒").Value = Proc_Round(m_Data("Detail12"), 0)
                rs2.Fields("胴割粒").Value = Proc_Round(m_Data("Detail13"), 0)
                rs2.Fields("発芽粒").Value = Proc_Round(m_Data("Detail14"), 0)
                rs2.Fields("芽くされ粒").Value = Proc_Round(m_Data("Detail15"), 0)
                rs2.Fields("茶米").Value = Proc_Round(m_Data("Detail16"), 0)
                rs2.Fields("斑点粒").Value = Proc_Round(m_Data("Detail17"), 0)
                rs2.Fields("虫害粒").Value = Proc_Round(m_Data("Detail18"), 0)
                rs2.Fields("病害粒").Value = Proc_Round(m_Data("Detail19"), 0)
                rs2.Fields("奇形粒").Value = Proc_Round(m_Data("Detail20"), 0)
                rs2.Fields("その他被害粒").Value = Proc_Round(m_Data("Detail21"), 0)
                rs2.Fields("青死米").Value = Proc_Round(m_Data("Detail22"), 0)
                rs2.Fields("白死米").Value = Proc_Round(m_Data("Detail23"), 0)
                rs2.Fields("全面着色粒").Value = Proc_Round(m_Data("Detail24"), 0)
                rs2.Fields("部分着色粒").Value = Proc_Round(m_Data("Detail25"), 0)
                rs2.Fields("赤米").Value = Proc_Round(m_Data("Detail26"), 0)

                rs2.Update()
                rs2.Close()
            Case 3 '////////////////////// DNA //////////////////////

        End Select

        'end add 03.4.1
        '粒比
        Select Case cmdsw1
            ' Count ratios: each field is a percentage of m_nTotalTubu and uses the same index
            ' groups as the count table of its branch. Each value is passed to Proc_Round with 1
            ' as the second argument, where the count table used 0.
            Case 0 '////////////////////// 反射 //////////////////////
                'Detail table に格納 (add 30/04/03)
                sql1 = "SELECT * FROM TDW_粒比測定値 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql1, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                ' Worked example: with Detail1 to Detail3 at 400, 50 and 30 and m_nTotalTubu at
                ' 1000, the value is 480 / 1000 * 100 = 48 before Proc_Round.
                rs2.Fields("大完全粒粒比").Value = Proc_Round((((m_Data("Detail1") + m_Data("Detail2") + m_Data("Detail3")) / m_nTotalTubu) * 100), 1)
                rs2.Fields("大砕粒粒比").Value = Proc_Round(((m_Data("Detail12")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("大その他粒比").Value = Proc_Round(((m_Data("Detail4") + m_Data("Detail5") + m_Data("Detail6") + m_Data("Detail7") + m_Data("Detail8") + m_Data("Detail9") + m_Data("Detail10") + m_Data("Detail11") + m_Data("Detail13") + m_Data("Detail14")) / m_nTotalTubu) * 100, 1)
                ' The extra parentheses in these lines only group the additions and do not change
                ' the sum.
                rs2.Fields("中完全粒粒比").Value = Proc_Round((((m_Data("Detail1") + m_Data("Detail2")) + m_Data("Detail3")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("中砕粒粒比").Value = Proc_Round(((m_Data("Detail12")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("中粉状質粒粒比").Value = Proc_Round((((m_Data("Detail4")) + m_Data("Detail5")) + m_Data("Detail6")) / m_nTotalTubu * 100, 1)
                rs2.Fields("中被害粒粒比").Value = Proc_Round((m_Data("Detail7") + m_Data("Detail8")) / m_nTotalTubu * 100, 1)
                rs2.Fields("中着色粒粒比").Value = Proc_Round(((m_Data("Detail9") + m_Data("Detail10")) + m_Data("Detail11")) / m_nTotalTubu * 100, 1)
                rs2.Fields("中異種・異物粒比").Value = Proc_Round((m_Data("Detail13") + m_Data("Detail14")) / m_nTotalTubu * 100, 1)
                ' As in the count table, 完全粒 uses Detail1 and Detail2 while 胴割粒 uses Detail3
                ' alone.
                rs2.Fields("完全粒粒比").Value = Proc_Round((m_Data("Detail1") + m_Data("Detail2")) / m_nTotalTubu * 100, 1)
                rs2.Fields("胴割粒粒比").Value = Proc_Round(((m_Data("Detail3")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("砕粒粒比").Value = Proc_Round(((m_Data("Detail12")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("全粉状質粒粒比").Value = Proc_Round((m_Data("Detail4") / m_nTotalTubu) * 100, 1)
                rs2.Fields("半粉状質粒粒比").Value = Proc_Round((m_Data("Detail5") / m_nTotalTubu) * 100, 1)
                rs2.Fields("背腹白粒粒比").Value = Proc_Round((m_Data("Detail6") / m_nTotalTubu) * 100, 1)
                rs2.Fields("損傷粒粒比").Value = Proc_Round((m_Data("Detail7") / m_nTotalTubu) * 100, 1)
                rs2.Fields("その他被害粒粒比").Value = Proc_Round((m_Data("Detail8") / m_nTotalTubu) * 100, 1)
                rs2.Fields("カメムシ粒比").Value = Proc_Round((m_Data("Detail9") / m_nTotalTubu) * 100, 1)
                rs2.Fields("イネシン粒比").Value = Proc_Round((m_Data("Detail10") / m_nTotalTubu) * 100, 1)
                rs2.Fields("全面着色粒粒比").Value = Proc_Round((m_Data("Detail11") / m_nTotalTubu) * 100, 1)
                rs2.Fields("異種粒比").Value = Proc_Round((m_Data("Detail13") / m_nTotalTubu) * 100, 1)
                rs2.Fields("異物粒比").Value = Proc_Round((m_Data("Detail14") / m_nTotalTubu) * 100, 1)

                rs2.Update()
                rs2.Close()

                'end add 03.4.1
            Case 1 '////////////////////// 透過 //////////////////////
                'Detail table に格納 (add 30/04/03)

                sql1 = "SELECT * FROM TDB_粒比測定値 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                ' Transmission ratios go over mCn4 with the TDB grouping: 整粒 is 1 to 4, 胴割粒 is 11,
                ' and the other groups are as in TDB_粒測定値.
                rs2 = New Recordset
                rs2.Open(sql1, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                rs2.Fields("大整粒粒比").Value = Proc_Round((((m_Data("Detail1") + m_Data("Detail2") + m_Data("Detail3") + m_Data("Detail4")) / m_nTotalTubu) * 100), 1)
                rs2.Fields("大胴割粒粒比").Value = Proc_Round(((m_Data("Detail11")) / m_nTotalTubu) * 100, 1)
                ' Because the 大 groups cover every index read by this branch, the three 大 ratios
                ' add up, before rounding, to those indices' share of m_nTotalTubu.
                rs2.Fields("大その他粒比").Value = Proc_Round(((m_Data("Detail5") + m_Data("Detail6") + m_Data("Detail7") + m_Data("Detail8") + m_Data("Detail26") + m_Data("Detail9") + m_Data("Detail10") + m_Data("Detail12") + m_Data("Detail13") + m_Data("Detail14") + m_Data("Detail15") + m_Data("Detail16") + m_Data("Detail17") + m_Data("Detail18") + m_Data("Detail19") + m_Data("Detail20") + m_Data("Detail21") + m_Data("Detail22") + m_Data("Detail23") + m_Data("Detail24")) / m_nTotalTubu) * 100, 1)

                rs2.Fields("中整粒粒比").Value = Proc_Round(((m_Data("Detail1") + m_Data("Detail2") + m_Data("Detail3") + m_Data("Detail4")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("中胴割粒粒比").Value = Proc_Round(((m_Data("Detail11")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("中未熟粒粒比").Value = Proc_Round(((m_Data("Detail5") + m_Data("Detail6") + m_Data("Detail7") + m_Data("Detail8") + m_Data("Detail26") + m_Data("Detail9")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("中被害粒粒比").Value = Proc_Round(((m_Data("Detail10") + m_Data("Detail12") + m_Data("Detail13") + m_Data("Detail14") + m_Data("Detail15") + m_Data("Detail16") + m_Data("Detail17") + m_Data("Detail18") + m_Data("Detail19")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("中死米粒比").Value = Proc_Round(((m_Data("Detail20") + m_Data("Detail21")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("中着色粒粒比").Value = Proc_Round(((m_Data("Detail22") + m_Data("Detail23") + m_Data("Detail24")) / m_nTotalTubu) * 100, 1)

                rs2.Fields("整粒粒比").Value = Proc_Round(((m_Data("Detail1") + m_Data("Detail2") + m_Data("Detail3") + m_Data("Detail4")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("胴割粒粒比").Value = Proc_Round(((m_Data("Detail11")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("乳白粒粒比").Value = Proc_Round(((m_Data("Detail5")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("基部未熟粒粒比").Value = Proc_Round(((m_Data("Detail6")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("腹白未熟粒粒比").Value = Proc_Round(((m_Data("Detail7")) / m_nTotalTubu) * 100, 1)
                ' 青未熟粒粒比 again merges Detail8 and Detail26.
                rs2.Fields("青未熟粒粒比").Value = Proc_Round(((m_Data("Detail8") + m_Data("Detail26")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("その他未熟粒粒比").Value = Proc_Round(((m_Data("Detail9")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("砕粒粒比").Value = Proc_Round(((m_Data("Detail10")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("発芽粒粒比").Value = Proc_Round(((m_Data("Detail12")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("芽くされ粒粒比").Value = Proc_Round(((m_Data("Detail13")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("茶米粒比").Value = Proc_Round(((m_Data("Detail14")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("斑点粒粒比").Value = Proc_Round(((m_Data("Detail15")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("虫害粒粒比").Value = Proc_Round(((m_Data("Detail16")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("病害粒粒比").Value = Proc_Round(((m_Data("Detail17")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("奇形粒粒比").Value = Proc_Round(((m_Data("Detail18")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("その他被害粒粒比").Value = Proc_Round(((m_Data("Detail19")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("青死米粒比").Value = Proc_Round(((m_Data("Detail20")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("白死米粒比").Value = Proc_Round(((m_Data("Detail21")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("全面着色粒粒比").Value = Proc_Round(((m_Data("Detail22")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("部分着色粒粒比").Value = Proc_Round(((m_Data("Detail23")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("赤米粒比").Value = Proc_Round(((m_Data("Detail24")) / m_nTotalTubu) * 100, 1)

                rs2.Update()
                rs2.Close()

                'end add 03.04.01
            Case 2 '////////////////////// 二重 //////////////////////
                ' Double-mode ratios go to TDJ_粒比測定値 over mCn6. Column names in this table end in
                ' 比 alone (大整粒比, 砕粒比) rather than 粒比.
                sql1 = "SELECT * FROM TDJ_粒比測定値 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql1, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                ' 大整粒比 divides the Detail1 to Detail6 sum by m_nTotalTubu inside the parentheses,
                ' then multiplies by 100, matching the other ratios.
                rs2.Fields("大整粒比").Value = Proc_Round(((m_Data("Detail1") + m_Data("Detail2") + m_Data("Detail3") + m_Data("Detail4") + m_Data("Detail5") + m_Data("Detail6")) / m_nTotalTubu * 100), 1)
                rs2.Fields("大胴割粒比").Value = Proc_Round(((m_Data("Detail13")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("大その他比").Value = Proc_Round(((m_Data("Detail7") + m_Data("Detail8") + m_Data("Detail9") + m_Data("Detail10") + m_Data("Detail11") + m_Data("Detail12") + m_Data("Detail14") + m_Data("Detail15") + m_Data("Detail16") + m_Data("Detail17") + m_Data("Detail18") + m_Data("Detail19") + m_Data("Detail20") + m_Data("Detail21") + m_Data("Detail22") + m_Data("Detail23") + m_Data("Detail24") + m_Data("Detail25") + m_Data("Detail26")) / m_nTotalTubu) * 100, 1)

                rs2.Fields("中整粒比").Value = Proc_Round(((m_Data("Detail1") + m_Data("Detail2") + m_Data("Detail3") + m_Data("Detail4") + m_Data("Detail5") + m_Data("Detail6")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("中胴割粒比").Value = Proc_Round(((m_Data("Detail13")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("中未熟粒比").Value = Proc_Round(((m_Data("Detail7") + m_Data("Detail8") + m_Data("Detail9") + m_Data("Detail10") + m_Data("Detail11")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("中被害粒比").Value = Proc_Round(((m_Data("Detail12") + m_Data("Detail14") + m_Data("Detail15") + m_Data("Detail16") + m_Data("Detail17") + m_Data("Detail18") + m_Data("Detail19") + m_Data("Detail20") + m_Data("Detail21")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("中死米比").Value = Proc_Round(((m_Data("Detail22") + m_Data("Detail23")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("中着色粒比").Value = Proc_Round(((m_Data("Detail24") + m_Data("Detail25") + m_Data("Detail26")) / m_nTotalTubu) * 100, 1)

                ' 心白整粒比 and 無心白整粒比 split 中整粒比 the same way as in the count table.
                rs2.Fields("心白整粒比").Value = Proc_Round(((m_Data("Detail1") + m_Data("Detail6")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("無心白整粒比").Value = Proc_Round(((m_Data("Detail2") + m_Data("Detail3") + m_Data("Detail4") + m_Data("Detail5")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("青未熟粒比").Value = Proc_Round(((m_Data("Detail9")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("心白その他未熟粒比").Value = Proc_Round(((m_Data("Detail7") + m_Data("Detail8") + m_Data("Detail10")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("無心白その他未熟粒比").Value = Proc_Round(((m_Data("Detail11")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("砕粒比").Value = Proc_Round(((m_Data("Detail12")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("胴割粒比").Value = Proc_Round(((m_Data("Detail13")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("発芽粒比").Value = Proc_Round(((m_Data("Detail14")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("芽くされ粒比").Value = Proc_Round(((m_Data("Detail15")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("茶米比").Value = Proc_Round(((m_Data("Detail16")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("斑点粒比").Value = Proc_Round(((m_Data("Detail17")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("虫害粒比").Value = Proc_Round(((m_Data("Detail18")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("病害粒比").Value = Proc_Round(((m_Data("Detail19")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("奇形粒比").Value = Proc_Round(((m_Data("Detail20")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("その他被害粒比").Value = Proc_Round(((m_Data("Detail21")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("青死米比").Value = Proc_Round(((m_Data("Detail22")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("白死米比").Value = Proc_Round(((m_Data("Detail23")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("全面着色粒比").Value = Proc_Round(((m_Data("Detail24")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("部分着色粒比").Value = Proc_Round(((m_Data("Detail25")) / m_nTotalTubu) * 100, 1)
                rs2.Fields("赤米比").Value = Proc_Round(((m_Data("Detail26")) / m_nTotalTubu) * 100, 1)

                rs2.Update()
                rs2.Close()
            Case 3 '////////////////////// DNA //////////////////////

        End Select

        'end add 03.4.1

        '粒重比
        Select Case cmdsw1
            ' Weight ratios: each category count is multiplied by its per-grain weight from the
            ' array for its branch (m_WNetWeight, m_BNetWeight or m_JNetWeight). Each field is
            ' that weighted sum as a percentage of the weighted total nValue.
            Case 0 '////////////////////// 反射 //////////////////////
                ' The total runs over Detail1 to Detail28, more indices than this branch's fields
                ' read, so Detail15 to Detail28 enlarge nValue without appearing in any numerator.
                ' m_Data is read for all 28 keys, and the weight array is indexed 1 to 28.
                For i = 1 To 28
                    sDbName = "Detail" & i
                    ' sDbName is overwritten here with the key DetailN, so from now on it no
                    ' longer holds the Main table name.
                    nValue = nValue + m_Data(sDbName) * (m_WNetWeight(i))
                Next

                'Detail table に格納 (add 30/04/03)
                sql2 = "SELECT * FROM TDW_重比測定値 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql2, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                ' 大完全粒重比 is the weighted sum of Detail1 to Detail3 over nValue. The grouping
                ' mirrors the count table, with each term weighted.
                rs2.Fields("大完全粒重比").Value = Proc_Round(((m_Data("Detail1") * m_WNetWeight(1)) + (m_Data("Detail2") * m_WNetWeight(2)) + (m_Data("Detail3") * m_WNetWeight(3))) / nValue * 100, 1)
                ' Worked example: if nValue is 25 and Detail12 is 10 with m_WNetWeight(12) at
                ' 0.02, then 大砕粒重比 is 10 * 0.02 / 25 * 100 = 0.8 before Proc_Round.
                rs2.Fields("大砕粒重比").Value = Proc_Round(((m_Data("Detail12") * m_WNetWeight(12))) / nValue * 100, 1)
                rs2.Fields("大その他重比").Value = Proc_Round(((m_Data("Detail4") * m_WNetWeight(4)) + _
                    (m_Data("Detail5") * m_WNetWeight(5)) + _
                    (m_Data("Detail6") * m_WNetWeight(6)) + _
                    (m_Data("Detail7") * m_WNetWeight(7)) + _
                    (m_Data("Detail8") * m_WNetWeight(8)) + _
                    (m_Data("Detail9") * m_WNetWeight(9)) + _
                    (m_Data("Detail10") * m_WNetWeight(10)) + _
                    (m_Data("Detail11") * m_WNetWeight(11)) + _
                    (m_Data("Detail13") * m_WNetWeight(13)) + _
                    (m_Data("Detail14") * m_WNetWeight(14))) / nValue * 100, 1)

                ' The 中 weight ratios reuse the 中 groupings of the reflection count table, with
                ' weighted terms.
                rs2.Fields("中完全粒重比").Value = Proc_Round(((m_Data("Detail1") * m_WNetWeight(1)) + (m_Data("Detail2") * m_WNetWeight(2)) + _
                        (m_Data("Detail3") * m_WNetWeight(3))) / nValue * 100, 1)

                rs2.Fields("中砕粒重比").Value = Proc_Round(((m_Data("Detail12") * m_WNetWeight(12))) / nValue * 100, 1)
                rs2.Fields("中粉状質粒重比").Value = Proc_Round(((m_Data("Detail4") * m_WNetWeight(4)) + (m_Data("Detail5") * m_WNetWeight(5)) + _
                    (m_Data("Detail6") * m_WNetWeight(6))) / nValue * 100, 1)

                rs2.Fields("中被害粒重比").Value = Proc_Round(((m_Data("Detail7") * m_WNetWeight(7)) + (m_Data("Detail8") * m_WNetWeight(8))) / nValue * 100, 1)
                rs2.Fields("中着色粒重比").Value = Proc_Round(((m_Data("Detail9") * m_WNetWeight(9)) + (m_Data("Detail10") * m_WNetWeight(10)) + _
                    (m_Data("Detail11") * m_WNetWeight(11))) / nValue * 100, 1)

                rs2.Fields("中異種・異物重比").Value = Proc_Round(((m_Data("Detail13") * m_WNetWeight(13)) + (m_Data("Detail14") * m_WNetWeight(14))) / nValue * 100, 1)
                ' 完全粒重比 again leaves out Detail3, which has its own 胴割粒重比.
                rs2.Fields("完全粒重比").Value = Proc_Round(((m_Data("Detail1") * m_WNetWeight(1)) + (m_Data("Detail2") * m_WNetWeight(2))) / nValue * 100, 1)
                rs2.Fields("胴割粒重比").Value = Proc_Round(((m_Data("Detail3") * m_WNetWeight(3))) / nValue * 100, 1)

                rs2.Fields("砕粒重比").Value = Proc_Round(((m_Data("Detail12") * m_WNetWeight(12))) / nValue * 100, 1)
                rs2.Fields("全粉状質粒重比").Value = Proc_Round(((m_Data("Detail4") * m_WNetWeight(4))) / nValue * 100, 1)
                rs2.Fields("半粉状質粒重比").Value = Proc_Round(((m_Data("Detail5") * m_WNetWeight(5))) / nValue * 100, 1)
                rs2.Fields("背腹白粒重比").Value = Proc_Round(((m_Data("Detail6") * m_WNetWeight(6))) / nValue * 100, 1)
                rs2.Fields("損傷粒重比").Value = Proc_Round(((m_Data("Detail7") * m_WNetWeight(7))) / nValue * 100, 1)
                rs2.Fields("その他被害粒重比").Value = Proc_Round(((m_Data("Detail8") * m_WNetWeight(8))) / nValue * 100, 1)
                rs2.Fields("カメムシ重比").Value = Proc_Round(((m_Data("Detail9") * m_WNetWeight(9))) / nValue * 100, 1)
                rs2.Fields("イネシン重比").Value = Proc_Round(((m_Data("Detail10") * m_WNetWeight(10))) / nValue * 100, 1)
                rs2.Fields("全面着色粒重比").Value = Proc_Round(((m_Data("Detail11") * m_WNetWeight(11))) / nValue * 100, 1)
                rs2.Fields("異種重比").Value = Proc_Round(((m_Data("Detail13") * m_WNetWeight(13))) / nValue * 100, 1)
                rs2.Fields("異物重比").Value = Proc_Round(((m_Data("Detail14") * m_WNetWeight(14))) / nValue * 100, 1)

                ' After this Update the reflection branch continues with its length table.
                rs2.Update()
                rs2.Close()

                'end add 03.4.1
            Case 1 '////////////////////// 透過 //////////////////////
                ' Transmission weighting uses m_BNetWeight. The loop also covers Detail25, 27 and
                ' 28, which no TDB field reads, so the fields of this table need not add up to
                ' 100.
                For i = 1 To 28
                    sDbName = "Detail" & i
                    nValue = nValue + m_Data(sDbName) * (m_BNetWeight(i))
                Next
                'Detail table に格納 (add 30/04/03)

                sql2 = "SELECT * FROM TDB_重比測定値 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql2, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                ' 大整粒重比 weights Detail1 to Detail4. The 大 and 中 groupings match TDB_粒測定値,
                ' including Detail26 inside the 未熟 groups.
                rs2.Fields("大整粒重比").Value = Proc_Round(((m_Data("Detail1") * m_BNetWeight(1)) + (m_Data("Detail2") * m_BNetWeight(2)) + _
                (m_Data("Detail3") * m_BNetWeight(3)) + (m_Data("Detail4") * m_BNetWeight(4))) / nValue * 100, 1)
                rs2.Fields("大胴割粒重比").Value = Proc_Round(((m_Data("Detail11") * m_BNetWeight(11))) / nValue * 100, 1)
                rs2.Fields("大その他重比").Value = Proc_Round(((m_Data("Detail5") * m_BNetWeight(5)) + (m_Data("Detail6") * m_BNetWeight(6)) + _
                    (m_Data("Detail7") * m_BNetWeight(7)) + (m_Data("Detail8") * m_BNetWeight(8)) + _
                    (m_Data("Detail26") * m_BNetWeight(26)) + (m_Data("Detail9") * m_BNetWeight(9)) + _
                    (m_Data("Detail10") * m_BNetWeight(10)) + (m_Data("Detail12") * m_BNetWeight(12)) + _
                    (m_Data("Detail13") * m_BNetWeight(13)) + (m_Data("Detail14") * m_BNetWeight(14)) + _
                    (m_Data("Detail15") * m_BNetWeight(15)) + (m_Data("Detail16") * m_BNetWeight(16)) + _
                    (m_Data("Detail17") * m_BNetWeight(17)) + (m_Data("Detail18") * m_BNetWeight(18)) + _
                    (m_Data("Detail19") * m_BNetWeight(19)) + (m_Data("Detail20") * m_BNetWeight(20)) + _
                    (m_Data("Detail21") * m_BNetWeight(21)) + (m_Data("Detail22") * m_BNetWeight(22)) + _
                     (m_Data("Detail23") * m_BNetWeight(23)) + (m_Data("Detail24") * m_BNetWeight(24))) / nValue * 100, 1)

                rs2.Fields("中整粒重比").Value = Proc_Round(((m_Data("Detail1") * m_BNetWeight(1)) + (m_Data("Detail2") * m_BNetWeight(2)) + _
                (m_Data("Detail3") * m_BNetWeight(3)) + (m_Data("Detail4") * m_BNetWeight(4))) / nValue * 100, 1)
                rs2.Fields("中胴割粒重比").Value = Proc_Round(((m_Data("Detail11") * m_BNetWeight(11))) / nValue * 100, 1)

                rs2.Fields("中未熟粒重比").Value = Proc_Round(((m_Data("Detail5") * m_BNetWeight(5)) + (m_Data("Detail6") * m_BNetWeight(6)) + _
                    (m_Data("Detail7") * m_BNetWeight(7)) + (m_Data("Detail8") * m_BNetWeight(8)) + _
                    (m_Data("Detail26") * m_BNetWeight(26)) + (m_Data("Detail9") * m_BNetWeight(9))) / nValue * 100, 1)
                rs2.Fields("中被害粒重比").Value = Proc_Round(((m_Data("Detail10") * m_BNetWeight(10)) + (m_Data("Detail12") * m_BNetWeight(12)) + _
                (m_Data("Detail13") * m_BNetWeight(13)) + (m_Data("Detail14") * m_BNetWeight(14)) + _
                (m_Data("Detail15") * m_BNetWeight(15)) + (m_Data("Detail16") * m_BNetWeight(16)) + _
                (m_Data("Detail17") * m_BNetWeight(17)) + (m_Data("Detail18") * m_BNetWeight(18)) + _
                 (m_Data("Detail19") * m_BNetWeight(19))) / nValue * 100, 1)

                rs2.Fields("中死米重比").Value = Proc_Round(((m_Data("Detail20") * m_BNetWeight(20)) + (m_Data("Detail21") * m_BNetWeight(21))) / nValue * 100, 1)
                rs2.Fields("中着色粒重比").Value = Proc_Round(((m_Data("Detail22") * m_BNetWeight(22)) + (m_Data("Detail23") * m_BNetWeight(23)) + _
                (m_Data("Detail24") * m_BNetWeight(24))) / nValue * 100, 1)

                rs2.Fields("整粒重比").Value = Proc_Round(((m_Data("Detail1") * m_BNetWeight(1)) + (m_Data("Detail2") * m_BNetWeight(2)) + _
                    (m_Data("Detail3") * m_BNetWeight(3)) + (m_Data("Detail4") * m_BNetWeight(4))) / nValue * 100, 1)
                rs2.Fields("胴割粒重比").Value = Proc_Round(((m_Data("Detail11") * m_BNetWeight(11))) / nValue * 100, 1)

                rs2.Fields("乳白粒重比").Value = Proc_Round(((m_Data("Detail5") * m_BNetWeight(5))) / nValue * 100, 1)
                rs2.Fields("基部未熟粒重比").Value = Proc_Round(((m_Data("Detail6") * m_BNetWeight(6))) / nValue * 100, 1)
                rs2.Fields("腹白未熟粒重比").Value = Proc_Round(((m_Data("Detail7") * m_BNetWeight(7))) / nValue * 100, 1)
                ' 青未熟粒重比 adds the weighted Detail8 and Detail26, matching the count table.
                rs2.Fields("青未熟粒重比").Value = Proc_Round(((m_Data("Detail8") * m_BNetWeight(8)) + _
                           (m_Data("Detail26") * m_BNetWeight(26))) / nValue * 100, 1)
                rs2.Fields("その他未熟粒重比").Value = Proc_Round(((m_Data("Detail9") * m_BNetWeight(9))) / nValue * 100, 1)
                rs2.Fields("砕粒重比").Value = Proc_Round(((m_Data("Detail10") * m_BNetWeight(10))) / nValue * 100, 1)
                rs2.Fields("発芽粒重比").Value = Proc_Round(((m_Data("Detail12") * m_BNetWeight(12))) / nValue * 100, 1)
                rs2.Fields("芽くされ粒重比").Value = Proc_Round(((m_Data("Detail13") * m_BNetWeight(13))) / nValue * 100, 1)
                rs2.Fields("茶米重比").Value = Proc_Round(((m_Data("Detail14") * m_BNetWeight(14))) / nValue * 100, 1)
                rs2.Fields("斑点粒重比").Value = Proc_Round(((m_Data("Detail15") * m_BNetWeight(15))) / nValue * 100, 1)
                rs2.Fields("虫害粒重比").Value = Proc_Round(((m_Data("Detail16") * m_BNetWeight(16))) / nValue * 100, 1)
                rs2.Fields("病害粒重比").Value = Proc_Round(((m_Data("Detail17") * m_BNetWeight(17))) / nValue * 100, 1)
                rs2.Fields("奇形粒重比").Value = Proc_Round(((m_Data("Detail18") * m_BNetWeight(18))) / nValue * 100, 1)
                rs2.Fields("その他被害粒重比").Value = Proc_Round(((m_Data("Detail19") * m_BNetWeight(19))) / nValue * 100, 1)
                rs2.Fields("青死米重比").Value = Proc_Round(((m_Data("Detail20") * m_BNetWeight(20))) / nValue * 100, 1)
                rs2.Fields("白死米重比").Value = Proc_Round(((m_Data("Detail21") * m_BNetWeight(21))) / nValue * 100, 1)
                rs2.Fields("全面着色粒重比").Value = Proc_Round(((m_Data("Detail22") * m_BNetWeight(22))) / nValue * 100, 1)
                rs2.Fields("部分着色粒重比").Value = Proc_Round(((m_Data("Detail23") * m_BNetWeight(23))) / nValue * 100, 1)
                rs2.Fields("赤米重比").Value = Proc_Round(((m_Data("Detail24") * m_BNetWeight(24))) / nValue * 100, 1)

                rs2.Update()
                rs2.Close()

                'end add 03.4.1
            Case 2 '////////////////////// 二重 //////////////////////
                ' Double mode weights the counts with m_JNetWeight over Detail1 to Detail28, while
                ' the fields below read only 1 to 26.
                For i = 1 To 28
                    sDbName = "Detail" & i
                    nValue = nValue + m_Data(sDbName) * (m_JNetWeight(i))
                Next
                sql2 = "SELECT * FROM TDJ_重比測定値 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql2, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)


                ' Here the six weighted 整粒 terms are divided by nValue inside the outer
                ' parentheses, and the result is then multiplied by 100.
                rs2.Fields("大整粒重比").Value = Proc_Round((((m_Data("Detail1") * m_JNetWeight(1)) + (m_Data("Detail2") * m_JNetWeight(2)) + _
                     (m_Data("Detail3") * m_JNetWeight(3)) + (m_Data("Detail4") * m_JNetWeight(4)) + _
                     (m_Data("Detail5") * m_JNetWeight(5)) + (m_Data("Detail6") * m_JNetWeight(6))) / nValue) * 100, 1)
                rs2.Fields("大胴割粒重比").Value = Proc_Round(((m_Data("Detail13") * m_JNetWeight(13))) / nValue * 100, 1)
                rs2.Fields("大その他重比").Value = Proc_Round(((m_Data("Detail7") * m_JNetWeight(7)) + (m_Data("Detail8") * m_JNetWeight(8)) + _
                    (m_Data("Detail9") * m_JNetWeight(9)) + (m_Data("Detail10") * m_JNetWeight(10)) + _
                    (m_Data("Detail11") * m_JNetWeight(11)) + (m_Data("Detail12") * m_JNetWeight(12)) + _
                    (m_Data("Detail14") * m_JNetWeight(14)) + (m_Data("Detail15") * m_JNetWeight(15)) + _
                    (m_Data("Detail16") * m_JNetWeight(16)) + (m_Data("Detail17") * m_JNetWeight(17)) + _
                    (m_Data("Detail18") * m_JNetWeight(18)) + (m_Data("Detail19") * m_JNetWeight(19)) + _
                    (m_Data("Detail20") * m_JNetWeight(20)) + (m_Data("Detail21") * m_JNetWeight(21)) + _
                    (m_Data("Detail22") * m_JNetWeight(22)) + (m_Data("Detail23") * m_JNetWeight(23)) + _
                    (m_Data("Detail24") * m_JNetWeight(24)) + (m_Data("Detail25") * m_JNetWeight(25)) + _
                    (m_Data("Detail26") * m_JNetWeight(26))) / nValue * 100, 1)

                rs2.Fields("中整粒重比").Value = Proc_Round(((m_Data("Detail1") * m_JNetWeight(1)) + (m_Data("Detail2") * m_JNetWeight(2)) + _
                    (m_Data("Detail3") * m_JNetWeight(3)) + (m_Data("Detail4") * m_JNetWeight(4)) + _
                    (m_Data("Detail5") * m_JNetWeight(5)) + (m_Data("Detail6") * m_JNetWeight(6))) / nValue * 100, 1)
                rs2.Fields("中胴割粒重比").Value = Proc_Round(((m_Data("Detail13") * m_JNetWeight(13))) / nValue * 100, 1)
                rs2.Fields("中未熟粒重比").Value = Proc_Round(((m_Data("Detail7") * m_JNetWeight(7)) + (m_Data("Detail8") * m_JNetWeight(8)) + _
                     (m_Data("Detail9") * m_JNetWeight(9)) + (m_Data("Detail10") * m_JNetWeight(10)) + _
                     (m_Data("Detail11") * m_JNetWeight(11))) / nValue * 100, 1)
                rs2.Fields("中被害粒重比").Value = Proc_Round(((m_Data("Detail12") * m_JNetWeight(12)) + (m_Data("Detail14") * m_JNetWeight(14)) + _
                    (m_Data("Detail15") * m_JNetWeight(15)) + (m_Data("Detail16") * m_JNetWeight(16)) + _
                    (m_Data("Detail17") * m_JNetWeight(17)) + (m_Data("Detail18") * m_JNetWeight(18)) + _
                    (m_Data("Detail19") * m_JNetWeight(19)) + (m_Data("Detail20") * m_JNetWeight(20)) + _
                    (m_Data("Detail21") * m_JNetWeight(21))) / nValue * 100, 1)
                rs2.Fields("中死米重比").Value = Proc_Round(((m_Data("Detail22") * m_JNetWeight(22)) + (m_Data("Detail23") * m_JNetWeight(23))) / nValue * 100, 1)
                rs2.Fields("中着色粒重比").Value = Proc_Round(((m_Data("Detail24") * m_JNetWeight(24)) + (m_Data("Detail25") * m_JNetWeight(25)) + _
                    (m_Data("Detail26") * m_JNetWeight(26))) / nValue * 100, 1)

                ' 心白整粒重比 weights Detail1 and Detail6, and 無心白整粒重比 weights Detail2 to Detail5, as
                ' in the count table.
                rs2.Fields("心白整粒重比").Value = Proc_Round(((m_Data("Detail1") * m_JNetWeight(1)) + (m_Data("Detail6") * m_JNetWeight(6))) / nValue * 100, 1)
                rs2.Fields("無心白整粒重比").Value = Proc_Round(((m_Data("Detail2") * m_JNetWeight(2)) + (m_Data("Detail3") * m_JNetWeight(3)) + _
                     (m_Data("Detail4") * m_JNetWeight(4)) + (m_Data("Detail5") * m_JNetWeight(5))) / nValue * 100, 1)
                rs2.Fields("青未熟粒重比").Value = Proc_Round(((m_Data("Detail9") * m_JNetWeight(9))) / nValue * 100, 1)

                rs2.Fields("心白その他未熟粒重比").Value = Proc_Round(((m_Data("Detail7") * m_JNetWeight(7)) + _
                   (m_Data("Detail8") * m_JNetWeight(8)) + (m_Data("Detail10") * m_JNetWeight(10))) / nValue * 100, 1)
                rs2.Fields("無心白その他未熟粒重比").Value = Proc_Round(((m_Data("Detail11") * m_JNetWeight(11))) / nValue * 100, 1)
                rs2.Fields("砕粒重比").Value = Proc_Round(((m_Data("Detail12") * m_JNetWeight(12))) / nValue * 100, 1)
                rs2.Fields("胴割粒重比").Value = Proc_Round(((m_Data("Detail13") * m_JNetWeight(13))) / nValue * 100, 1)
                rs2.Fields("発芽粒重比").Value = Proc_Round(((m_Data("Detail14") * m_JNetWeight(14))) / nValue * 100, 1)
                rs2.Fields("芽くされ粒重比").Value = Proc_Round(((m_Data("Detail15") * m_JNetWeight(15))) / nValue * 100, 1)
                rs2.Fields("茶米重比").Value = Proc_Round(((m_Data("Detail16") * m_JNetWeight(16))) / nValue * 100, 1)
                rs2.Fields("斑点粒重比").Value = Proc_Round(((m_Data("Detail17") * m_JNetWeight(17))) / nValue * 100, 1)
                rs2.Fields("虫害粒重比").Value = Proc_Round(((m_Data("Detail18") * m_JNetWeight(18))) / nValue * 100, 1)
                rs2.Fields("病害粒重比").Value = Proc_Round(((m_Data("Detail19") * m_JNetWeight(19))) / nValue * 100, 1)
                rs2.Fields("奇形粒重比").Value = Proc_Round(((m_Data("Detail20") * m_JNetWeight(20))) / nValue * 100, 1)
                rs2.Fields("その他被害粒重比").Value = Proc_Round(((m_Data("Detail21") * m_JNetWeight(21))) / nValue * 100, 1)
                rs2.Fields("青死米重比").Value = Proc_Round(((m_Data("Detail22") * m_JNetWeight(22))) / nValue * 100, 1)
                rs2.Fields("白死米重比").Value = Proc_Round(((m_Data("Detail23") * m_JNetWeight(23))) / nValue * 100, 1)
                rs2.Fields("全面着色粒重比").Value = Proc_Round(((m_Data("Detail24") * m_JNetWeight(24))) / nValue * 100, 1)
                rs2.Fields("部分着色粒重比").Value = Proc_Round(((m_Data("Detail25") * m_JNetWeight(25))) / nValue * 100, 1)
                rs2.Fields("赤米重比").Value = Proc_Round(((m_Data("Detail26") * m_JNetWeight(26))) / nValue * 100, 1)
                rs2.Update()
                rs2.Close()

                'end add 03.4.1

            Case 3 '////////////////////// DNA //////////////////////


        End Select

        'end add 03.4.1
        'STUDY 004
        '長さ分布
        Select Case cmdsw1
            ' Length histogram: the start point, bin width and bin count are copied unchanged. The
            ' mean and standard deviation go through Proc_Round with 2, and the 32 bins follow.
            Case 0 '////////////////////// 反射 //////////////////////
                'Detail table に格納 (add 30/04/03)

                sql2 = "SELECT * FROM TDW_長さ分布 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql2, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                rs2.Fields("長さ開始点").Value = m_Data("Nagasa_Start")
                rs2.Fields("長さ幅").Value = m_Data("Nagasa_Kizami")
                rs2.Fields("長さ個数").Value = m_Data("Nagasa_Kazu")
                rs2.Fields("長さ平均値").Value = Proc_Round(m_Data("Nagasa_Ave"), 2)
                rs2.Fields("長さ標準偏差").Value = Proc_Round(m_Data("Nagasa_Stdev"), 2)

                ' Bin N is copied from key NagasaN into column 長さN, for N from 1 to 32. All 32
                ' keys are read and all 32 columns written, whatever 長さ個数 holds.
                For nCount1 = 1 To 32
                    sDbName = "長さ" & nCount1
                    ' sql2 holds an m_Data key here rather than SQL text; its query has already
                    ' been passed to Open.
                    sql2 = "Nagasa" & nCount1
                    ' The bin values are stored as they are, without Proc_Round.
                    rs2.Fields(sDbName).Value = m_Data(sql2)

                Next

                rs2.Update()
                rs2.Close()

                'end add 03.4.1
            Case 1 '////////////////////// 透過 //////////////////////
                'Detail table に格納 (add 30/04/03)

                sql2 = "SELECT * FROM TDB_長さ分布 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql2, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)


                ' The TDB length table has the same layout as the TDW one and is written through
                ' mCn4.
                rs2.Fields("長さ開始点").Value = m_Data("Nagasa_Start")
                rs2.Fields("長さ幅").Value = m_Data("Nagasa_Kizami")
                rs2.Fields("長さ個数").Value = m_Data("Nagasa_Kazu")
                rs2.Fields("長さ平均値").Value = Proc_Round(m_Data("Nagasa_Ave"), 2)
                rs2.Fields("長さ標準偏差").Value = Proc_Round(m_Data("Nagasa_Stdev"), 2)

                For nCount1 = 1 To 32
                    sDbName = "長さ" & nCount1
                    sql2 = "Nagasa" & nCount1
                    rs2.Fields(sDbName).Value = m_Data(sql2)
                Next

                rs2.Update()
                rs2.Close()

                'End Add 03.04.01

            Case 2 '////////////////////// 二重 //////////////////////
                'Detail table に格納 (add 30/04/03)

                sql2 = "SELECT * FROM TDJ_長さ分布 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql2, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                ' The TDJ length table has the same layout again and is written through mCn6.
                rs2.Fields("長さ開始点").Value = m_Data("Nagasa_Start")
                rs2.Fields("長さ幅").Value = m_Data("Nagasa_Kizami")
                rs2.Fields("長さ個数").Value = m_Data("Nagasa_Kazu")
                rs2.Fields("長さ平均値").Value = Proc_Round(m_Data("Nagasa_Ave"), 2)
                rs2.Fields("長さ標準偏差").Value = Proc_Round(m_Data("Nagasa_Stdev"), 2)


                For nCount1 = 1 To 32
                    sDbName = "長さ" & nCount1
                    sql2 = "Nagasa" & nCount1
                    rs2.Fields(sDbName).Value = m_Data(sql2)
                Next

                rs2.Update()
                rs2.Close()

                'end add 03.4.1

            Case 3 '////////////////////// DNA //////////////////////

        End Select

        'end add 03.4.1

        '幅分布
        Select Case cmdsw1
            ' Width histogram: the same header fields as the length table, then 24 bins copied
            ' from HabaN into 幅N.
            Case 0 '////////////////////// 反射 //////////////////////
                'Detail table に格納 (add 30/04/03)
                sql2 = "SELECT * FROM TDW_幅分布 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql2, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                ' 幅幅 is the bin width of the width histogram, filled from Haba_Kizami.
                rs2.Fields("幅開始点").Value = m_Data("Haba_Start")
                rs2.Fields("幅幅").Value = m_Data("Haba_Kizami")
                rs2.Fields("幅個数").Value = m_Data("Haba_Kazu")
                rs2.Fields("幅平均値").Value = Proc_Round(m_Data("Haba_Ave"), 2)
                rs2.Fields("幅標準偏差").Value = Proc_Round(m_Data("Haba_Stdev"), 2)

                ' Exactly 24 bins are written, whatever 幅個数 holds.
                For nCount1 = 1 To 24
                    sDbName = "幅" & nCount1
                    sql2 = "Haba" & nCount1
                    rs2.Fields(sDbName).Value = m_Data(sql2)
                Next

                rs2.Update()
                rs2.Close()

                'end add 03.4.1
            Case 1 '////////////////////// 透過 //////////////////////
                'Detail table に格納 (add 30/04/03)

                sql2 = "SELECT * FROM TDB_幅分布 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql2, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                ' The transmission width table uses the same 24-bin layout through mCn4.
                rs2.Fields("幅開始点").Value = m_Data("Haba_Start")
                rs2.Fields("幅幅").Value = m_Data("Haba_Kizami")
                rs2.Fields("幅個数").Value = m_Data("Haba_Kazu")
                rs2.Fields("幅平均値").Value = Proc_Round(m_Data("Haba_Ave"), 2)
                rs2.Fields("幅標準偏差").Value = Proc_Round(m_Data("Haba_Stdev"), 2)

                For nCount1 = 1 To 24
                    sDbName = "幅" & nCount1
                    sql2 = "Haba" & nCount1
                    rs2.Fields(sDbName).Value = m_Data(sql2)
                Next

                rs2.Update()
                rs2.Close()

                'End Add 03.04.01
            Case 2 '////////////////////// 二重 //////////////////////
                'Detail table に格納 (add 30/04/03)

                sql2 = "SELECT * FROM TDJ_幅分布 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql2, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                ' The double-mode width table uses the same 24-bin layout through mCn6.
                rs2.Fields("幅開始点").Value = m_Data("Haba_Start")
                rs2.Fields("幅幅").Value = m_Data("Haba_Kizami")
                rs2.Fields("幅個数").Value = m_Data("Haba_Kazu")
                rs2.Fields("幅平均値").Value = Proc_Round(m_Data("Haba_Ave"), 2)
                rs2.Fields("幅標準偏差").Value = Proc_Round(m_Data("Haba_Stdev"), 2)


                For nCount1 = 1 To 24
                    sDbName = "幅" & nCount1
                    sql2 = "Haba" & nCount1
                    rs2.Fields(sDbName).Value = m_Data(sql2)
                Next

                rs2.Update()
                rs2.Close()

                'end add 03.4.1

            Case 3 '////////////////////// DNA //////////////////////


        End Select

        'end add 03.4.1
        'STUDY 004
        '白度分布
        Select Case cmdsw1
            ' Whiteness histogram: the same header fields, then 56 bins copied from HakudoN into
            ' 白度N.
            Case 0 '////////////////////// 反射 //////////////////////
                'Detail table に格納 (add 30/04/03)
                sql2 = "SELECT * FROM TDW_白度分布 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql2, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                rs2.Fields("白度開始点").Value = m_Data("Hakudo_Start")
                rs2.Fields("白度幅").Value = m_Data("Hakudo_Kizami")
                rs2.Fields("白度個数").Value = m_Data("Hakudo_Kazu")
                ' The mean is passed to Proc_Round with 1 while the standard deviation uses 2. In
                ' the other histograms both use 2.
                rs2.Fields("白度平均値").Value = Proc_Round(m_Data("Hakudo_Ave"), 1)
                rs2.Fields("白度標準偏差").Value = Proc_Round(m_Data("Hakudo_Stdev"), 2)

                ' Bins 1 to 56 are copied raw, without Proc_Round.
                For nCount1 = 1 To 56
                    sDbName = "白度" & nCount1
                    sql2 = "Hakudo" & nCount1
                    rs2.Fields(sDbName).Value = m_Data(sql2)
                Next

                rs2.Update()
                rs2.Close()

                'end add 03.4.1
            Case 1   '////////////////////// 透過 //////////////////////
                'Detail table に格納 (add 30/04/03)
                sql2 = "SELECT * FROM TDB_白度分布 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql2, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                rs2.Fields("白度開始点").Value = m_Data("Hakudo_Start")
                rs2.Fields("白度幅").Value = m_Data("Hakudo_Kizami")
                rs2.Fields("白度個数").Value = m_Data("Hakudo_Kazu")
                ' The TDB whiteness mean is also rounded with 1, matching the TDW table.
                rs2.Fields("白度平均値").Value = Proc_Round(m_Data("Hakudo_Ave"), 1)
                rs2.Fields("白度標準偏差").Value = Proc_Round(m_Data("Hakudo_Stdev"), 2)


                For nCount1 = 1 To 56
                    sDbName = "白度" & nCount1
                    sql2 = "Hakudo" & nCount1
                    rs2.Fields(sDbName).Value = m_Data(sql2)
                Next

                rs2.Update()
                rs2.Close()

                'End Add 03.04.01

            Case 2   '////////////////////// 二重 //////////////////////
                'Detail table に格納 (add 30/04/03)

                sql2 = "SELECT * FROM TDJ_白度分布 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql2, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                rs2.Fields("白度開始点").Value = m_Data("Hakudo_Start")
                rs2.Fields("白度幅").Value = m_Data("Hakudo_Kizami")
                rs2.Fields("白度個数").Value = m_Data("Hakudo_Kazu")
                ' The TDJ whiteness mean is also rounded with 1, matching the other two branches.
                rs2.Fields("白度平均値").Value = Proc_Round(m_Data("Hakudo_Ave"), 1)
                rs2.Fields("白度標準偏差").Value = Proc_Round(m_Data("Hakudo_Stdev"), 2)

                For nCount1 = 1 To 56
                    sDbName = "白度" & nCount1
                    sql2 = "Hakudo" & nCount1
                    rs2.Fields(sDbName).Value = m_Data(sql2)
                Next

                rs2.Update()
                rs2.Close()
            Case 3   '////////////////////// DNA //////////////////////


        End Select

        '厚み分布
        Select Case cmdsw1
            ' Thickness histogram: the same header fields, then 16 bins copied from AtumiN into
            ' 厚みN.
            Case 0 '////////////////////// 反射 //////////////////////
                'Detail table に格納 (add 30/04/03)

                sql2 = "SELECT * FROM TDW_厚み分布 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo

                rs2 = New Recordset
                rs2.Open(sql2, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                rs2.Fields("厚み開始点").Value = m_Data("Atumi_Start")
                rs2.Fields("厚み幅").Value = m_Data("Atumi_Kizami")
                rs2.Fields("厚み個数").Value = m_Data("Atumi_Kazu")
                rs2.Fields("厚み平均値").Value = Proc_Round(m_Data("Atumi_Ave"), 2)
                rs2.Fields("厚み標準偏差").Value = Proc_Round(m_Data("Atumi_Stdev"), 2)

                ' The bin count is 16 in all three branches, so changing it means changing each
                ' loop together with the table columns.
                For nCount1 = 1 To 16 'STUDY 004    11->16に ('04/6/29)
                    sDbName = "厚み" & nCount1
                    sql2 = "Atumi" & nCount1
                    rs2.Fields(sDbName).Value = m_Data(sql2)
                Next

                rs2.Update()
                rs2.Close()

                'end add 03.4.1
            Case 1 '////////////////////// 透過 //////////////////////
                'Detail table に格納 (add 30/04/03)

                sql2 = "SELECT * FROM TDB_厚み分布 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo
                rs2 = New Recordset
                rs2.Open(sql2, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                rs2.Fields("厚み開始点").Value = m_Data("Atumi_Start")
                rs2.Fields("厚み幅").Value = m_Data("Atumi_Kizami")
                rs2.Fields("厚み個数").Value = m_Data("Atumi_Kazu")
                rs2.Fields("厚み平均値").Value = Proc_Round(m_Data("Atumi_Ave"), 2)
                rs2.Fields("厚み標準偏差").Value = Proc_Round(m_Data("Atumi_Stdev"), 2)

                For nCount1 = 1 To 16 'STUDY 004    11->16に ('04/6/29)
                    sDbName = "厚み" & nCount1
                    sql2 = "Atumi" & nCount1
                    rs2.Fields(sDbName).Value = m_Data(sql2)
                Next

                rs2.Update()
                rs2.Close()

                'End Add 03.04.01
            Case 2
                'Detail table に格納 (add 30/04/03)

                sql2 = "SELECT * FROM TDJ_厚み分布 WHERE ソフトNo = " & m_nSoftNo & " AND サンプルNo = " & m_nSampleNo
                rs2 = New Recordset
                rs2.Open(sql2, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

                rs2.Fields("厚み開始点").Value = m_Data("Atumi_Start")
                rs2.Fields("厚み幅").Value = m_Data("Atumi_Kizami")
                rs2.Fields("厚み個数").Value = m_Data("Atumi_Kazu")
                rs2.Fields("厚み平均値").Value = Proc_Round(m_Data("Atumi_Ave"), 2)
                rs2.Fields("厚み標準偏差").Value = Proc_Round(m_Data("Atumi_Stdev"), 2)

                ' This is the last section for the double branch. After its Update nothing else
                ' runs, and Case 3 writes nothing here.
                For nCount1 = 1 To 16 'STUDY 004    11->16に ('04/6/29)
                    sDbName = "厚み" & nCount1
                    sql2 = "Atumi" & nCount1
                    rs2.Fields(sDbName).Value = m_Data(sql2)
                Next

                rs2.Update()
                rs2.Close()
            Case 3


        End Select

    End Sub

End Class
