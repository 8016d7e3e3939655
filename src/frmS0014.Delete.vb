' Removes one sample's stored data and detail files, and saves the grid's column widths back to
' the database. Deleting rows works through a family of tables that share one name prefix;
' deleting files works in one folder per sample. The current category in cmdsw1 (0 精米, 1 玄米, 2 醸造,
' 3 その他) picks the key pair, file letter, table prefix, connection and recordsets used throughout.
' The remaining routines clear, redraw or show and hide the grid and entry fields after a search
' or deletion.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

    '
    '   部分クラス(Form共通処理系)
    '
    '   旧frmS0014より
    '

    '   項目データ削除処理
    Public Function delRecord(ByRef sName As String, ByRef sKey1 As String, ByRef sKey2 As String, ByRef Cn As ADODB.Connection) As Integer

        ' Builds one DELETE per table as plain text from the prefix sName and the two keys, then
        ' runs each on Cn. The result is 1 on rejection or error. On success it is never set, so
        ' it keeps the Integer default of 0.
        Dim sSQL As String
        Try

            'キーは数値のみ受け付ける
            If Not IsNumeric(sKey1) Or Not IsNumeric(sKey2) Then
                ' Returning 1 here means no statement was sent. Both keys are tested even when the
                ' first already fails, because Or does not short-circuit.
                delRecord = 1
                Exit Function
            End If

            'データベースからデータの削除
            sSQL = "DELETE FROM " & sName & "_Main WHERE " & sName & "_Main.ソフトNo = " & sKey1 & " AND " & sName & "_Main.サンプルNo = " & sKey2
            ' For sName "TDW", sKey1 "12" and sKey2 "3" this becomes DELETE FROM TDW_Main WHERE
            ' TDW_Main.ソフトNo = 12 AND TDW_Main.サンプルNo = 3. The third Execute argument, 1, is
            ' adCmdText, so the string runs as SQL text.
            Cn.Execute(sSQL, , 1)

            ' For the TDO prefix only the _Main and _食味判定 tables are deleted. Every other prefix
            ' also loses its three measured-value tables and eight distribution tables.
            If sName <> "TDO" Then


                '測定値の削除
                sSQL = "DELETE FROM " & sName & "_重比測定値 WHERE " & sName & "_重比測定値.ソフトNo = " & sKey1 & " AND " & sName & "_重比測定値.サンプルNo = " & sKey2
                Cn.Execute(sSQL, , 1)

                sSQL = "DELETE FROM " & sName & "_粒比測定値 WHERE " & sName & "_粒比測定値.ソフトNo = " & sKey1 & " AND " & sName & "_粒比測定値.サンプルNo = " & sKey2
                Cn.Execute(sSQL, , 1)

                sSQL = "DELETE FROM " & sName & "_粒測定値 WHERE " & sName & "_粒測定値.ソフトNo = " & sKey1 & " AND " & sName & "_粒測定値.サンプルNo = " & sKey2
                Cn.Execute(sSQL, , 1)

                '度数分布データの削除
                sSQL = "DELETE FROM " & sName & "_長さ分布 WHERE " & sName & "_長さ分布.ソフトNo = " & sKey1 & " AND " & sName & "_長さ分布.サンプルNo = " & sKey2
                Cn.Execute(sSQL, , 1)

                sSQL = "DELETE FROM " & sName & "_幅分布 WHERE " & sName & "_幅分布.ソフトNo = " & sKey1 & " AND " & sName & "_幅分布.サンプルNo = " & sKey2
                Cn.Execute(sSQL, , 1)
                sSQL = "DELETE FROM " & sName & "_厚み分布 WHERE " & sName & "_厚み分布.ソフトNo = " & sKey1 & " AND " & sName & "_厚み分布.サンプルNo = " & sKey2
                Cn.Execute(sSQL, , 1)
                sSQL = "DELETE FROM " & sName & "_白度分布 WHERE " & sName & "_白度分布.ソフトNo = " & sKey1 & " AND " & sName & "_白度分布.サンプルNo = " & sKey2
                Cn.Execute(sSQL, , 1)

                sSQL = "DELETE FROM " & sName & "_整粒長さ分布 WHERE " & sName & "_整粒長さ分布.ソフトNo = " & sKey1 & " AND " & sName & "_整粒長さ分布.サンプルNo = " & sKey2
                Cn.Execute(sSQL, , 1)
                sSQL = "DELETE FROM " & sName & "_整粒幅分布 WHERE " & sName & "_整粒幅分布.ソフトNo = " & sKey1 & " AND " & sName & "_整粒幅分布.サンプルNo = " & sKey2
                Cn.Execute(sSQL, , 1)
                sSQL = "DELETE FROM " & sName & "_整粒厚み分布 WHERE " & sName & "_整粒厚み分布.ソフトNo = " & sKey1 & " AND " & sName & "_整粒厚み分布.サンプルNo = " & sKey2
                Cn.Execute(sSQL, , 1)
                sSQL = "DELETE FROM " & sName & "_整粒白度分布 WHERE " & sName & "_整粒白度分布.ソフトNo = " & sKey1 & " AND " & sName & "_整粒白度分布.サンプルNo = " & sKey2
                Cn.Execute(sSQL, , 1)

            End If

            '食味判定データの削除
            sSQL = "DELETE FROM " & sName & "_食味判定 WHERE " & sName & "_食味判定.ソフトNo = " & sKey1 & " AND " & sName & "_食味判定.サンプルNo = " & sKey2
            ' This table is cleared for every prefix, TDO included.
            Cn.Execute(sSQL, , 1)

        Catch ex As Exception
            ' Statements that ran before the exception are not undone here. A failure part-way
            ' leaves the earlier tables already emptied for this sample while the caller sees 1.
            delRecord = 1
            Exit Function
        End Try

    End Function

    Private Sub delData()

        Dim sMsg As String
        '削除確認
        Me.Enabled = False

        ' The form stays disabled while the question is shown and is enabled again on both
        ' answers, so a refusal leaves it usable.
        sMsg = "選択したデータを削除してもいいですか？"
        ' setMessage is called with mode 4, and a True result is taken as consent to delete. Any
        ' other result returns without touching data.
        If setMessage(4, sMsg) = True Then
            Me.Enabled = True
        Else
            Me.Enabled = True
            Exit Sub
        End If

        'データベースもレコードも削除するバージョン
        spSmeisai()

    End Sub

    '3.詳細ファイルの削除
    Private Sub delDetail()

        ' The detail folder comes from GetDatailPath for the current category's key pair. File
        ' names differ only by the leading letter W, B, J or O.
        Dim sDir As String

        Dim sFname As String
        Dim sFeatureName As String

        Dim sJpg As String

        Select Case cmdsw1  '2005.07.21 bug 1041

            Case 0 '精米

                sDir = GetDatailPath(svKey1, svKey2)
                sFname = sDir & "\WDetail.mdb"
                sFeatureName = sDir & "\WFeature.mdb"
                sJpg = sDir & "\W"

            Case 1 '玄米

                sDir = GetDatailPath(svKey3, svKey4)
                sFname = sDir & "\BDetail.mdb"
                sFeatureName = sDir & "\BFeature.mdb"
                sJpg = sDir & "\B"


            Case 2 '醸造

                sDir = GetDatailPath(svKey5, svKey6)
                sFname = sDir & "\JDetail.mdb"
                sFeatureName = sDir & "\JFeature.mdb"
                sJpg = sDir & "\J"


            Case 3 'その他

                sDir = GetDatailPath(svKey7, svKey8)
                sFname = sDir & "\ODetail.mdb"
                sFeatureName = sDir & "\OFeature.mdb"
                sJpg = sDir & "\O"

            ' Any other category value leaves the disk untouched.
            Case Else
                Exit Sub

        End Select
        '2005.07.21 bug1041
        If Len(Dir(sFname)) > 0 Or Len(Dir(sFeatureName)) > 0 Then

            '詳細ファイル存在

            Try
                ' Each Kill has its own Try with an empty handler, so a missing or locked file is
                ' skipped and the remaining files are still attempted.
                Kill(sFname)
            Catch ex As Exception

            End Try

            Try
                Kill(sFeatureName)
            Catch ex As Exception

            End Try

            Try
                ' Images are numbered _1 to _5 after the prefix, e.g. sDir & "\W_1.jpg" for 精米.
                Kill(sJpg & "_1.jpg")
            Catch ex As Exception

            End Try

            Try
                Kill(sJpg & "_2.jpg")
            Catch ex As Exception

            End Try
            Try
                Kill(sJpg & "_3.jpg")
            Catch ex As Exception

            End Try
            Try
                Kill(sJpg & "_4.jpg")
            Catch ex As Exception

            End Try
            Try
                Kill(sJpg & "_5.jpg")
            Catch ex As Exception

            End Try


            '2005.07.21 bug1041

            If Len(Dir(sDir & "\WDetail.mdb")) = 0 _
                And Len(Dir(sDir & "\BDetail.mdb")) = 0 _
                And Len(Dir(sDir & "\JDetail.mdb")) = 0 _
                And Len(Dir(sDir & "\ODetail.mdb")) = 0 _
                And Len(Dir(sDir & "\WFeature.mdb")) = 0 _
                And Len(Dir(sDir & "\BFeature.mdb")) = 0 _
                And Len(Dir(sDir & "\JFeature.mdb")) = 0 _
                And Len(Dir(sDir & "\OFeature.mdb")) = 0 Then


                Try
                    ' The folder can hold files for all four letters, so it is removed, with
                    ' whatever it still contains, only when none of the eight detail or feature
                    ' databases remain. A failure is shown in a message box instead of being
                    ' raised.
                    System.IO.Directory.Delete(sDir, True)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

            End If

        End If

    End Sub
    '
    '
    '
    Private Sub vaSpread1_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles vaSpread1.ColumnWidthChanged

        'GradeCity SpreadのColumnWidthChanged Event

        Dim mAdo1 As ADODB.Connection       '（データベース）接続用コレクション
        ' First maps each grid column to an item name, then rewrites the 幅 fields of _検索 rows 1 to
        ' 3 from the current widths of those columns.
        Dim mRs1 As ADODB.Recordset         'レコードセットコレクション

        ' Items are column indexes, keyed by item name. Adding the same name twice raises an error
        ' from Collection.Add before any database work.
        Dim sCol As New Collection

        Dim sTmp As String
        Dim sSql As String
        Dim sY As Integer
        Dim i As Integer
        Dim j As Integer

        With vaSpread1_Sheet1
            ' Column 0 is never mapped; mapping starts at column 1.
            For sY = 1 To .Columns.Count - 1

                sTmp = .Columns(sY).Label

                Select Case sTmp
                    ' Free-item columns are matched by their display label but stored under the
                    ' key that the 項目 field values are later looked up by.
                    Case strJFreeDateN
                        sCol.Add(sY, "自由項目 日付")

                    Case strJSyousuu1N
                        sCol.Add(sY, "自由項目 小数点１")

                    Case strJSyousuu2N
                        sCol.Add(sY, "自由項目 小数点２")
                    Case strJkoumoku1
                        sCol.Add(sY, strJiyuKoumoku1)
                    Case strJkoumoku2
                        sCol.Add(sY, strJiyuKoumoku2)
                    Case strJkoumoku3
                        sCol.Add(sY, strJiyuKoumoku3)
                    Case strJkoumoku4
                        sCol.Add(sY, strJiyuKoumoku4)

                    Case Else
                        ' A label found in HashSpreadReverse stands for a group of adjacent
                        ' columns. Only the first column is recorded, and sY jumps past the rest:
                        ' a group of length 3 found at column 5 sets sY to 7, so the next pass
                        ' reads column 8.
                        If HashSpreadReverse.ContainsKey(sTmp) Then
                            sCol.Add(sY, HashSpreadReverse.Item(sTmp))

                            ''-------GrapeCity Reverse Search --Start---------
                            sY = sY + (HashSpread(HashSpreadReverse.Item(sTmp)).Length - 1)
                            ''-------GrapeCity Reverse Search --End---------
                        Else
                            sCol.Add(sY, sTmp)
                        End If
                End Select

            Next sY

        End With

        mRs1 = New ADODB.Recordset

        Dim sTName As String

        ' Each category has its own table prefix and connection, the same prefixes that delRecord
        ' works on.
        Select Case cmdsw1
            Case 0 '精米

                sTName = "TDW"
                mAdo1 = mCn2

            Case 1 '2005.07.21 bug1041
                sTName = "TDB" '玄米

                mAdo1 = mCn4

            Case 2 '2005.07.21 bug1041
                sTName = "TDJ" '醸造

                mAdo1 = mCn6

            Case 3 '2005.07.21 bug1041
                sTName = "TDO" 'その他

                mAdo1 = mCn8

            Case Else
                Exit Sub

        End Select
        sSql = "SELECT * FROM " & sTName & "_検索 WHERE ID IN (1,2,3) ORDER BY ID ASC"
        ' A static cursor is opened so that RecordCount gives the real row count, which bounds the
        ' loop below.
        mRs1.Open(sSql, mAdo1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

        If mRs1.RecordCount = 0 Then
            mRs1.Close()
            Exit Sub
        End If

        Try
            With vaSpread1_Sheet1
                sSql = "UPDATE " & sTName & "_検索 SET " & vbNewLine

                '------------------RQCD01A-----------------2012/11/05---------------------Start---------

                For i = 1 To mRs1.RecordCount
                    sTmp = ""
                    ' At most 50 items are read per row. The first empty 項目 ends the row, so items
                    ' after a gap are not written.
                    For j = 1 To 50

                        If fncNullString(mRs1.Fields("項目" & j).Value, "") = "" Then Exit For
                        ' sCol.Item throws when a stored item name has no mapped column. The
                        ' Finally still closes the recordset, and the error goes on to the caller.
                        sTmp = sTmp & "幅" & j & " = " & .Columns(sCol.Item(mRs1.Fields("項目" & j).Value)).Width & "," & vbNewLine
                    Next
                    If sTmp.Length <> 0 Then
                        ' The trailing comma and line break are cut before WHERE is added. With
                        ' two items the statement ends "幅1 = 80," then "幅2 = 120", then "WHERE ID
                        ' = 1", each on its own line.
                        sTmp = Mid(sTmp, 1, sTmp.Length - Len("," & vbNewLine)) & vbNewLine
                        sTmp += "WHERE ID = " & mRs1.Fields("ID").Value
                        ' One UPDATE is sent per _検索 row. A row with no items sends nothing.
                        mAdo1.Execute(sSql & sTmp, , 1)
                    End If
                    mRs1.MoveNext()

                Next


                '-------------------------------End---------------------
            End With

        Finally
            mRs1.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Empties the grid to one column and no rows before dspSpread redraws it, and hides all five
    ''' picMode pictures.
    ''' </summary>
    Private Sub clSpread()

        With vaSpread1_Sheet1
            .ColumnCount = 1
            .RowCount = 0
        End With

        dspSpread()

        picMode_4.Visible = False
        picMode_3.Visible = False
        picMode_2.Visible = False
        picMode_0.Visible = False
        picMode_1.Visible = False

    End Sub


    Private Sub reSpread()

        ' Clearing first means the grid starts from nothing whether or not new data arrives.
        Call clSpread()

        Select Case cmdsw1

            Case 0 '精米
                ' A 0 from getData_W is taken as success, and only then is the detail list
                ' redrawn. Any other value leaves the grid cleared.
                If frmS0015.getData_W = 0 Then
                    Call frmS0015.dspMeisai_W()
                End If
                ' With Option Strict Off, the ADO State value serves as a Boolean, so any non-zero
                ' (open) state leads to Close. Each category closes its own pair of recordsets.
                If mRs6.State Then
                    mRs6.Close()
                End If
                If mRs10.State Then
                    mRs10.Close()
                End If

            Case 1 '玄米
                If frmS0015.getData_B = 0 Then
                    Call frmS0015.dspMeisai_B()
                End If
                If mRs7.State Then
                    mRs7.Close()
                End If
                If mRs11.State Then
                    mRs11.Close()
                End If

            Case 2 '醸造
                If frmS0015.getData_J = 0 Then
                    Call frmS0015.dspMeisai_J()
                End If
                'レコードセットオープン状態解除
                If mRs107.State Then
                    mRs107.Close()
                End If
                If mRs111.State Then
                    mRs111.Close()
                End If

            Case 3 'その他

                If frmS0015.getData_O = 0 Then
                    Call frmS0015.dspMeisai_O()
                End If
                'レコードセットオープン状態解除
                If mRs207.State Then
                    mRs207.Close()
                End If
                If mRs211.State Then
                    mRs211.Close()
                End If
        End Select

    End Sub
    '
    '   検索後初期値表示
    '
    Private Sub dspSyokiti()

        ' Each label and its text box share one visibility flag. The free-item labels take their
        ' captions from the same name strings that the column-width handler matches grid labels
        ' against.
        lblUketukecd.Visible = blnhukecd
        txtUketukecd.Visible = blnhukecd

        lblUketukedate.Visible = blnhukedate
        txtUketukedate.Visible = blnhukedate

        lblNensan.Visible = blnhnensan
        txtNensan.Visible = blnhnensan

        lblLotNo.Visible = blnhlotNo
        txtLotNo.Visible = blnhlotNo

        lblHini.Visible = blnhhini
        txtHini.Visible = blnhhini

        lblHinsyu.Visible = blnhhinsyu
        txtHinsyu.Visible = blnhhinsyu

        lblFreeDate.Text = strJFreeDateN
        lblFreeDate.Visible = blnhFreeDate
        txtFreeDate.Visible = blnhFreeDate
        lblFSyousuu1.Text = strJSyousuu1N
        lblFSyousuu1.Visible = blnhSyousuu1
        txtFSyousuu1.Visible = blnhSyousuu1

        lblFSyousuu2.Text = strJSyousuu2N
        lblFSyousuu2.Visible = blnhSyousuu2
        txtFSyousuu2.Visible = blnhSyousuu2


        lblKoumoku1.Text = strJkoumoku1
        lblKoumoku1.Visible = blnhkoumoku1
        txtKoumoku1.Visible = blnhkoumoku1
        lblKoumoku2.Text = strJkoumoku2
        lblKoumoku2.Visible = blnhkoumoku2
        txtKoumoku2.Visible = blnhkoumoku2
        lblKoumoku3.Text = strJkoumoku3
        lblKoumoku3.Visible = blnhkoumoku3
        txtKoumoku3.Visible = blnhkoumoku3
        lblKoumoku4.Text = strJkoumoku4
        lblKoumoku4.Visible = blnhkoumoku4
        txtKoumoku4.Visible = blnhkoumoku4


        lblMemo.Visible = blnhmemo
        txtMemo.Visible = blnhmemo

    End Sub
    Public Sub clMenu()

        Dim sw As Long

        ' Clears the entry fields on this form and the result fields on frmS001, then clears the
        ' classification arrays of the current category only.
        lblSoftNo.Text = ""
        txtSampleno.Text = ""
        txtUketukecd.Text = ""
        txtUketukedate.Text = ""
        txtNensan.Text = ""
        txtLotNo.Text = ""
        txtHini.Text = ""
        txtHinsyu.Text = ""

        txtFreeDate.Text = ""
        txtFSyousuu1.Text = ""
        txtFSyousuu2.Text = ""

        txtKoumoku1.Text = ""
        txtKoumoku2.Text = ""
        txtKoumoku3.Text = ""
        txtKoumoku4.Text = ""
        txtMemo.Text = ""

        With frmS001

            .txtK受付番号 = ""
            .txtK測定日付 = ""
            .txtS測定No = ""
            .txtS測定日付 = ""
            .txtSyokumiti = ""
            .txtAmirosu = ""
            .txtTanpaku = ""
            .txtSuibun = ""
            .txtSibousando = ""
            .txtDWA = ""


            Select Case cmdsw1

                Case 0 '精米

                    ' Each array is walked from 0 to its upper bound, so any array size works. The
                    ' matching frames are refreshed afterwards to repaint the cleared boxes.
                    For sw = 0 To UBound(.txtWDbunrui)
                        .txtWDbunrui(sw) = ""
                    Next sw
                    For sw = 0 To UBound(.txtWTbunrui)
                        .txtWTbunrui(sw) = ""
                    Next sw
                    For sw = 0 To UBound(.txtWSbunrui)
                        .txtWSbunrui(sw) = ""
                    Next sw
                    Frame_精米大分類.Refresh()
                    Frame_精米中分類.Refresh()
                    Frame_精米小分類.Refresh()


                Case 1 '玄米

                    For sw = 0 To UBound(.txtBDbunrui)
                        .txtBDbunrui(sw) = ""
                    Next sw
                    For sw = 0 To UBound(.txtBTbunrui)
                        .txtBTbunrui(sw) = ""
                    Next sw
                    For sw = 0 To UBound(.txtBSbunrui)
                        .txtBSbunrui(sw) = ""
                    Next sw
                    Frame_玄米大分類.Refresh()
                    Frame_玄米中分類.Refresh()
                    Frame_玄米小分類.Refresh()

                Case 2 '醸造

                    For sw = 0 To UBound(.txtJDbunrui)
                        .txtJDbunrui(sw) = ""
                    Next sw
                    For sw = 0 To UBound(.txtJTbunrui)
                        .txtJTbunrui(sw) = ""
                    Next sw
                    For sw = 0 To UBound(.txtJSbunrui)
                        .txtJSbunrui(sw) = ""
                    Next sw
                    Frame_醸造大分類.Refresh()
                    Frame_醸造中分類.Refresh()
                    Frame_醸造小分類.Refresh()

                Case 3 'その他

                    ' Category 3 has no classification arrays cleared; only its frame is
                    ' repainted.
                    Frame_その他.Refresh()
            End Select


        End With

    End Sub


End Class
