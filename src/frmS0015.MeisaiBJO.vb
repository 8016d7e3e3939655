' Fills frmS0014's detail grid from one of three data sets (TDB, TDJ, TDO), one method each,
' passing that set's table prefix, recordset pair and hash to dspMeisai. Each method has frmS0014
' build the header first. It then takes one main record per row, shows items 1 to 103 of
' KensakusData, and saves that record's sample and soft numbers in DataKeysv at the same index.
' The second recordset advances in step, so both recordsets must start on their first record and
' hold rows in matching order.
Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 項目値表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub dspMeisai_B()

        Dim iRow            As Long
        Dim iCol            As Long
        Dim iMeisai         As Long

        Dim CT As New FarPoint.Win.Spread.CellType.TextCellType

        ' When the sample count is zero or there are no search items, nothing is drawn and
        ' DataKeysv keeps its old contents.
        If lngSamplesu = 0 Then Exit Sub

        '表示データが無いとき
        If KensakusData.Length = 0 Then Exit Sub

        '詳細画面の明細部・見出し部を表示
        Call frmS0014.dspMeisaiB()

        '2009/02/19 データキーの数が増えていた為,MAXプラス1～２の位をdimする
        ReDim DataKeysv(mRs7.RecordCount + 1)   'データキー退避
        ' DataKeysv was sized two past the record count. With 5 records, slots 0 to 4 are filled
        ' and slots 5 and 6 keep default values.
        spMeisaicnt = mRs7.RecordCount

        '明細数分（サンプル数分）ループ
        For iMeisai = 0 To mRs7.RecordCount - 1

            With frmS0014.vaSpread1_Sheet1

                '一列目の位置をセットする
                iCol = 1

                ' Every pass assigns the same value, so the grid ends with one row per record.
                .RowCount = mRs7.RecordCount

                ' Items start at index 1, so KensakusData must reach index 103, even though only
                ' an empty array is rejected above.
                For iRow = 1 To 103

                    '項目数表示
                    Call dspMeisai("TDB", KensakusData(iRow).Koumoku, iMeisai, iCol, mRs7, mRs11, Hash_B)

                Next iRow

                'キーをセット
                DataKeysv(iMeisai).SAMPLENO = fncNullDataL(mRs7.Fields("TDB_Main.サンプルNo").Value, "0")
                ' fncNullDataL's "0" default turns a null key into 0.
                DataKeysv(iMeisai).SOFTNO = fncNullDataL(mRs7.Fields("TDB_Main.ソフトNo").Value, "0")
                'レコードポインタのセット
                mRs7.MoveNext()
                ' Both recordsets move together, so grid row iMeisai and key iMeisai come from the
                ' same main record.
                mRs11.MoveNext()

            End With

        Next iMeisai

    End Sub

    ''' <summary>
    ''' 項目値表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub dspMeisai_J()

        Dim iRow            As Long
        Dim iCol            As Long
        Dim iMeisai         As Long

        Dim CT As New FarPoint.Win.Spread.CellType.TextCellType

        If lngSamplesu = 0 Then Exit Sub

        '表示データが無いとき
        If KensakusData.Length = 0 Then Exit Sub

        '詳細画面の明細部・見出し部を表示
        Call frmS0014.dspMeisaiJ()

        '2009/02/19 データキーの数が増えていた為,MAXプラス1～２の位をdimする
        ReDim DataKeysv(mRs107.RecordCount + 1)   'データキー退避
        spMeisaicnt = mRs107.RecordCount

        '明細数分（サンプル数分）ループ
        For iMeisai = 0 To mRs107.RecordCount - 1

            With frmS0014.vaSpread1_Sheet1

                '一列目の位置をセットする
                iCol = 1

                .RowCount = mRs107.RecordCount

                ' This follows the same flow as dspMeisai_B, using mRs107, mRs111 and Hash_J.
                For iRow = 1 To 103

                    '項目数表示
                    Call dspMeisai("TDJ", KensakusData(iRow).Koumoku, iMeisai, iCol, mRs107, mRs111, Hash_J)

                Next iRow

                'キーをセット
                DataKeysv(iMeisai).SAMPLENO = fncNullDataL(mRs107.Fields("TDJ_Main.サンプルNo").Value, "0")
                DataKeysv(iMeisai).SOFTNO = fncNullDataL(mRs107.Fields("TDJ_Main.ソフトNo").Value, "0")
                'レコードポインタのセット
                mRs107.MoveNext()
                mRs111.MoveNext()

            End With

        Next iMeisai

    End Sub

    ''' <summary>
    ''' 項目値表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub dspMeisai_O()

        Dim iRow            As Long
        Dim iCol            As Long
        Dim iMeisai         As Long

        Dim CT As New FarPoint.Win.Spread.CellType.TextCellType

        If lngSamplesu = 0 Then Exit Sub

        '表示データが無いとき
        If KensakusData.Length = 0 Then Exit Sub

        '詳細画面の明細部・見出し部を表示
        Call frmS0014.dspMeisaiO()

        '2009/02/19 データキーの数が増えていた為,MAXプラス1～２の位をdimする
        ReDim DataKeysv(mRs207.RecordCount + 1)   'データキー退避
        spMeisaicnt = mRs207.RecordCount

        '明細数分（サンプル数分）ループ
        For iMeisai = 0 To mRs207.RecordCount - 1

            With frmS0014.vaSpread1_Sheet1

                '一列目の位置をセットする
                iCol = 1

                .RowCount = mRs207.RecordCount

                For iRow = 1 To 103

                    '項目数表示
                    Call dspMeisai("TDO", KensakusData(iRow).Koumoku, iMeisai, iCol, mRs207, mRs211, Hash_O)

                Next iRow

                'キーをセット
                DataKeysv(iMeisai).SAMPLENO = fncNullDataL(mRs207.Fields("TDO_Main.サンプルNo").Value, "0")
                DataKeysv(iMeisai).SOFTNO = fncNullDataL(mRs207.Fields("TDO_Main.ソフトNo").Value, "0")
                'レコードポインタのセット
                mRs207.MoveNext()
                ' Unlike the B and J versions, the second recordset moves only when its State is 1
                ' (open in ADO).
                If mRs211.State = 1 Then
                    mRs211.MoveNext()
                End If

            End With

        Next iMeisai

    End Sub

End Class
