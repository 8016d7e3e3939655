' Exports and maintains detail records for one of four data kinds, chosen by the shared cmdsw1
' value 0 to 3. That value picks the table prefix TDW, TDB, TDJ or TDO, its connection, and the W,
' B, J or O file names. Rows of vaSpread1_Sheet1 holding 1 in column 0 are the checked ones,
' scanned up to spMeisaicnt. They drive the list CSV export, the per-record export of detail
' databases, and deletion followed by a reload through frmS0015. getKensaku loads the
' search-column layout, and the up and down buttons reorder KensakuDatar in step with
' vaSpread2_1_Sheet1 before saving it through updKensaku.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

    Friend WithEvents SSCommand2_0 As GrapeCity.Win.Buttons.GcShapeButton

    ''' <summary>
    ''' Returns 0 on success, 3 when only the ID 1 row exists, and 1 after showing an exception
    ''' message. The first remaining row fills KensakuDatal and lngKencnt, and the second fills
    ''' KensakuDatar and lngKencnt2. Rs comes from the caller and is closed in Finally.
    ''' </summary>
    Private Function getKensaku(ByRef sName As String, ByRef Cn As ADODB.Connection, ByRef Rs As ADODB.Recordset) As Integer

        Dim wCLNm As String
        Dim i As Long
        Dim SQLWk As String

        Try
            ' The row with ID 1 is excluded, so the first and second rows read below are the two
            ' lowest IDs above 1.
            SQLWk = "SELECT * FROM " & sName & "_検索 WHERE " & sName & "_検索.ID <> 1 ORDER BY " & sName & "_検索.ID"
            Rs.Open(SQLWk, Cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            ' A static cursor gives a real RecordCount, and Exit Try still runs Finally.
            If Rs.RecordCount = 0 Then
                getKensaku = 3
                Exit Try
            Else
                ReDim KensakuDatar(50)
                ReDim KensakuDatal(50)
            End If

            '１行目
            If Rs.RecordCount > 0 Then
                ' Scanning stops at the first null or empty 項目 column, and the count becomes that
                ' column number minus one. For example, with 項目1 to 項目4 filled and 項目5 empty,
                ' lngKencnt is 4 and KensakuDatal(1) to (4) are set.
                For i = 1 To 50
                    wCLNm = "項目" & i
                    If IsDBNull(Rs.Fields(wCLNm).Value) Then
                        lngKencnt = i - 1
                        Exit For
                    End If
                    If Rs.Fields(wCLNm).Value = "" Then
                        lngKencnt = i - 1
                        Exit For
                    End If
                    KensakuDatal(i).Koumoku = CStr(IIf(IsDBNull(Rs.Fields(wCLNm).Value), "", Rs.Fields(wCLNm).Value))
                    wCLNm = "幅" & i
                    ' A null width or position makes CInt throw, which the Catch turns into a
                    ' return value of 1.
                    KensakuDatal(i).Haba = CInt(Rs.Fields(wCLNm).Value)
                    wCLNm = "位置" & i
                    KensakuDatal(i).Ichi = CInt(Rs.Fields(wCLNm).Value)
                Next i
                Rs.MoveNext()
            End If

            ' This is the same scan for the second row, filling KensakuDatar, the array the
            ' reorder buttons work on.
            If Rs.RecordCount > 1 Then
                For i = 1 To 50
                    wCLNm = "項目" & i
                    If IsDBNull(Rs.Fields(wCLNm).Value) Then
                        lngKencnt2 = i - 1
                        Exit For
                    End If
                    If Rs.Fields(wCLNm).Value = "" Then
                        lngKencnt2 = i - 1
                        Exit For
                    End If
                    KensakuDatar(i).Koumoku = CStr(IIf(IsDBNull(Rs.Fields(wCLNm).Value), "", Rs.Fields(wCLNm).Value))
                    wCLNm = "幅" & i
                    KensakuDatar(i).Haba = CInt(Rs.Fields(wCLNm).Value)
                    wCLNm = "位置" & i
                    KensakuDatar(i).Ichi = CInt(Rs.Fields(wCLNm).Value)
                Next i
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            getKensaku = 1
        Finally
            If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then
                Rs.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Moves the active row of vaSpread2_1_Sheet1 up for SSCommand2_0 and down for the other
    ''' button. It swaps column 0 text with the neighbouring row and swaps the matching KensakuDatar
    ''' entries. The moved row stays selected, and the new order is then saved and the spread
    ''' refreshed.
    ''' </summary>
    Private Sub SSCommand2_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSCommand2_0.Click, SSCommand2_1.Click
        With vaSpread2_1_Sheet1
            If .ActiveRowIndex < 0 Then Exit Sub
        End With
        Dim nRow1 As Long
        Dim nRow2 As Long
        Dim sProcName1 As String
        Dim sProcName2 As String
        If CType(sender, GrapeCity.Win.Buttons.GcShapeButton).Name = "SSCommand2_0" Then
            With vaSpread2_1_Sheet1
                If .ActiveRowIndex <= 0 Then Exit Sub
                nRow1 = .ActiveRowIndex
                nRow2 = nRow1 - 1
                ' KensakuDatasv is only a swap buffer indexed by nRow1, so nRow1 must stay within
                ' lngKencnt2.
                ReDim KensakuDatasv(lngKencnt2)
                sProcName1 = .Cells(nRow1, 0).Text
                sProcName2 = .Cells(nRow2, 0).Text
                .Cells(nRow1, 0).Text = sProcName2
                .Cells(nRow2, 0).Text = sProcName1
                ' Sheet rows start at 0 but KensakuDatar starts at 1, so both indices shift by
                ' one. For example, active row 2 swaps sheet rows 2 and 1, then KensakuDatar(3)
                ' and (2).
                nRow1 = nRow1 + 1
                nRow2 = nRow1 - 1
                KensakuDatasv(nRow1).Koumoku = KensakuDatar(nRow1).Koumoku
                KensakuDatasv(nRow1).Haba = KensakuDatar(nRow1).Haba
                KensakuDatasv(nRow1).Ichi = KensakuDatar(nRow1).Ichi
                KensakuDatar(nRow1).Koumoku = KensakuDatar(nRow2).Koumoku
                KensakuDatar(nRow1).Haba = KensakuDatar(nRow2).Haba
                KensakuDatar(nRow1).Ichi = KensakuDatar(nRow2).Ichi
                KensakuDatar(nRow2).Koumoku = KensakuDatasv(nRow1).Koumoku
                KensakuDatar(nRow2).Haba = KensakuDatasv(nRow1).Haba
                KensakuDatar(nRow2).Ichi = KensakuDatasv(nRow1).Ichi
                .ActiveRowIndex = .ActiveRowIndex - 1
            End With
        Else
            With vaSpread2_1_Sheet1
                If .ActiveRowIndex >= .RowCount - 1 Then Exit Sub
                nRow1 = .ActiveRowIndex
                nRow2 = nRow1 + 1
                ReDim KensakuDatasv(lngKencnt2)
                sProcName1 = .Cells(nRow1, 0).Text
                sProcName2 = .Cells(nRow2, 0).Text
                .Cells(nRow1, 0).Text = sProcName2
                .Cells(nRow2, 0).Text = sProcName1
                ' The same shift applies going down: active row 0 swaps sheet rows 0 and 1, then
                ' KensakuDatar(1) and (2).
                nRow1 = nRow1 + 1
                nRow2 = nRow1 + 1
                KensakuDatasv(nRow1).Koumoku = KensakuDatar(nRow1).Koumoku
                KensakuDatasv(nRow1).Haba = KensakuDatar(nRow1).Haba
                KensakuDatasv(nRow1).Ichi = KensakuDatar(nRow1).Ichi
                KensakuDatar(nRow1).Koumoku = KensakuDatar(nRow2).Koumoku
                KensakuDatar(nRow1).Haba = KensakuDatar(nRow2).Haba
                KensakuDatar(nRow1).Ichi = KensakuDatar(nRow2).Ichi
                KensakuDatar(nRow2).Koumoku = KensakuDatasv(nRow1).Koumoku
                KensakuDatar(nRow2).Haba = KensakuDatasv(nRow1).Haba
                KensakuDatar(nRow2).Ichi = KensakuDatasv(nRow1).Ichi
                .ActiveRowIndex = .ActiveRowIndex + 1
            End With
        End If
        ' A cmdsw1 value outside 0 to 3 saves nothing, but the spread is still refreshed.
        Select Case cmdsw1
            Case 0
                updKensaku("TDW", mCn2)
            Case 1
                updKensaku("TDB", mCn4)
            Case 2
                updKensaku("TDJ", mCn6)
            Case 3
                updKensaku("TDO", mCn8)
        End Select
        fnc_SpreadChg()
    End Sub

    ''' <summary>
    ''' Writes one CSV for the current kind. It holds a header of visible column titles and one line
    ''' per checked row, with every field in double quotes.
    ''' </summary>
    Public Sub outputCsv()

        Dim fname As String = ""
        Dim y As Integer = 0
        Dim z As Integer = 0
        Dim nFreeNumber As Integer
        Dim strCsv As String
        Dim strDirWk As String

        Me.Cursor = Cursors.WaitCursor
        nFreeNumber = FreeFile()
        ' An empty strDirname falls back to filePath5 unchanged; a chosen folder gets a backslash
        ' appended.
        If strDirname = "" Then
            strDirWk = filePath5
        Else
            strDirWk = strDirname & "\"
        End If
        Select Case cmdsw1
            Case 0
                fname = strDirWk & "WDetail.csv"
            Case 1
                fname = strDirWk & "BDetail.csv"
            Case 2
                fname = strDirWk & "JDetail.csv"
            Case 3
                fname = strDirWk & "ODetail.csv"
        End Select

        ' Only FileOpen is guarded here. Error 70 means another program holds the file, and an
        ' unmatched cmdsw1 leaves fname empty so the open fails into the handler.
        On Error GoTo Ward3_Err
        FileOpen(nFreeNumber, fname, OpenMode.Output)
        On Error GoTo 0
        strCsv = ""
        With vaSpread1_Sheet1
            ' Column 0 holds the check mark and is skipped, and hidden columns are omitted so
            ' header and data line up.
            For y = 1 To .ColumnCount - 1
                If .Columns(y).Visible = True Then
                    ' After the first field, strCsv already holds two quote characters, so each
                    ' later field gets a leading comma.
                    If strCsv.Trim.Length > 0 Then
                        strCsv = strCsv & ","
                    End If
                    strCsv = strCsv & """" & .ColumnHeader.Cells(0, y).Text & """"
                End If
            Next y
        End With
        ' Print adds no line end itself, hence vbCrLf.
        Print(nFreeNumber, strCsv & vbCrLf)

        For z = 0 To spMeisaicnt - 1
            With vaSpread1_Sheet1
                If .Cells(z, 0).Value = 1 Then
                    strCsv = ""
                    For y = 1 To .ColumnCount - 1
                        If .Columns(y).Visible = True Then
                            If strCsv.Trim.Length > 0 Then
                                strCsv = strCsv & ","
                            End If
                            strCsv = strCsv & """" & .Cells(z, y).Text & """"
                        End If
                    Next y
                    Print(nFreeNumber, strCsv & vbCrLf)
                End If
            End With
        Next z
        FileClose(nFreeNumber)
        Me.Cursor = Cursors.Default
        Exit Sub

Ward3_Err:
        Me.Cursor = Cursors.Default
        If Err.Number = 70 Then
            setMessage(1, "CSVファイルが他のアプリケーションで開いるためCSV出力できません。" & vbCrLf _
                        & "閉じてから再度実行してください。")
        Else
            setMessage(1, Err.Description & vbCrLf & Err.Number)
        End If
    End Sub

    ''' <summary>
    ''' For each checked row, copies the detail table from that record's own Access database into a
    ''' CSV named after the kind, SOFTNO and SAMPLENO. Records whose database file is absent are
    ''' skipped.
    ''' </summary>
    Public Sub outputCsv2()

        Dim nFreeNumber As Integer
        Dim strConn As String
        Dim Cn As ADODB.Connection
        Dim Rs As ADODB.Recordset
        Dim DataSource As String
        Dim TableNm As String = ""
        Dim strDirWk As String
        Dim z As Long
        Dim nkey1 As Long
        Dim nkey2 As Long
        Dim zCnt As Long
        Dim sFname As String


        sFname = ""
        Me.Cursor = Cursors.WaitCursor
        nFreeNumber = FreeFile()
        If strDirname = "" Then
            strDirWk = filePath5
        Else
            strDirWk = strDirname & "\"
        End If
        ' zCnt counts checked rows from 1 and indexes DataKey, so DataKey must list the checked
        ' rows in screen order. For example, with rows 0 and 3 checked, row 0 uses DataKey(1) and
        ' row 3 uses DataKey(2).
        zCnt = 1
        For z = 0 To spMeisaicnt - 1
            With vaSpread1_Sheet1
                If .Cells(z, 0).Value = 1 Then
                    nkey1 = DataKey(zCnt).SOFTNO         '2012/06/22 詳細読込ミス修正
                    nkey2 = DataKey(zCnt).SAMPLENO       '2012/06/22 詳細読込ミス修正
                    Select Case cmdsw1
                        Case 0
                            ' For example, kind 0 with SOFTNO 12 and SAMPLENO 3 writes
                            ' WDetail_12_3.csv from WDetail.mdb, found under the folder
                            ' GetDatailPath returns for that pair.
                            sFname = strDirWk & "WDetail_" & nkey1 & "_" & nkey2 & ".csv"
                            DataSource = GetDatailPath(nkey1, nkey2)
                            DataSource = DataSource & "\WDetail.mdb"
                            TableNm = "WDetail"
                        Case 1
                            sFname = strDirWk & "BDetail_" & nkey1 & "_" & nkey2 & ".csv"
                            DataSource = GetDatailPath(nkey1, nkey2)
                            DataSource = DataSource & "\BDetail.mdb"
                            TableNm = "BDetail"
                        Case 2
                            sFname = strDirWk & "JDetail_" & nkey1 & "_" & nkey2 & ".csv"
                            DataSource = GetDatailPath(nkey1, nkey2)
                            DataSource = DataSource & "\JDetail.mdb"
                            TableNm = "JDetail"
                        Case 3
                            sFname = strDirWk & "ODetail_" & nkey1 & "_" & nkey2 & ".csv"
                            DataSource = GetDatailPath(nkey1, nkey2)
                            DataSource = DataSource & "\ODetail.mdb"
                            TableNm = "ODetail"
                        ' An unknown kind ends the export at once.
                        Case Else
                            Exit Sub
                    End Select

                    Dim strFileName As String
                    ' Dir returns an empty string for a missing database, and then no CSV is
                    ' created.
                    strFileName = Dir(DataSource, FileAttribute.Normal)
                    If Len(strFileName) > 0 Then
                        FileOpen(nFreeNumber, sFname, OpenMode.Output)
                        ' WriteLine comma-separates values, quotes strings and ends the line, and
                        ' the header order matches the field list below.
                        WriteLine(nFreeNumber, "ID", "AreaU", "AreaS", "Length", "Width", "Thick", "Hakudo", "Hanbetsu", "Yobi1", "Yobi2")
                        strConn = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & DataSource & ";"
                        Cn = New ADODB.Connection
                        Cn.Open(strConn)
                        Rs = New ADODB.Recordset
                        ' The final 2 is adCmdTable, so TableNm is opened as a table name, not SQL
                        ' text.
                        Rs.Open(TableNm, Cn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 2)
                        Do Until Rs.EOF
                            WriteLine(nFreeNumber, Rs.Fields("ID").Value, Rs.Fields("AreaU").Value, Rs.Fields("AreaS").Value, Rs.Fields("length").Value, Rs.Fields("Width").Value, Rs.Fields("Thick").Value, Rs.Fields("Hakudo").Value, Rs.Fields("hanbetsu").Value, Rs.Fields("Yobi1").Value, Rs.Fields("Yobi2").Value)
                            Rs.MoveNext()
                        Loop
                        Rs.Close()
                        ' Everything is closed per record, so the one FreeFile number is reused on
                        ' the next pass.
                        Cn.Close()
                        FileClose(nFreeNumber)
                    End If
                    ' zCnt advances even when the database is missing, keeping DataKey aligned
                    ' with checked rows.
                    zCnt = zCnt + 1
                End If
            End With
        Next z

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes every checked record of the current kind, reloads the spread through frmS0015, and
    ''' empties the DataKey list.
    ''' </summary>
    Private Sub spSmeisai()
        Dim z As Long

        For z = 0 To spMeisaicnt - 1
            With vaSpread1_Sheet1
                ' Unlike outputCsv2, keys come from DataKeysv indexed by the sheet row z itself.
                If .Cells(z, 0).Value = 1 Then
                    ' The kind's own svKey pair is set before delRecord removes the row from its
                    ' TD table, and delDetail then runs with no arguments.
                    Select Case cmdsw1
                        Case 0
                            svKey1 = DataKeysv(z).SOFTNO
                            svKey2 = DataKeysv(z).SAMPLENO
                            delRecord("TDW", svKey1, svKey2, mCn2)
                        Case 1
                            svKey3 = DataKeysv(z).SOFTNO
                            svKey4 = DataKeysv(z).SAMPLENO
                            delRecord("TDB", svKey3, svKey4, mCn4)
                        Case 2
                            svKey5 = DataKeysv(z).SOFTNO
                            svKey6 = DataKeysv(z).SAMPLENO
                            delRecord("TDJ", svKey5, svKey6, mCn6)
                        Case 3
                            svKey7 = DataKeysv(z).SOFTNO
                            svKey8 = DataKeysv(z).SAMPLENO
                            delRecord("TDO", svKey7, svKey8, mCn8)
                    End Select
                    delDetail()
                End If
            End With
        Next z
        ' A nonzero result from the kind's getData call falls back to clMenu instead of showing
        ' rows.
        clSpread()
        Select Case cmdsw1
            Case 0
                If frmS0015.getData_W() <> 0 Then
                    clMenu()
                Else
                    frmS0015.dspMeisai_W()
                End If
                mRs6.Close()
                mRs10.Close()
            Case 1
                If frmS0015.getData_B() <> 0 Then
                    clMenu()
                Else
                    frmS0015.dspMeisai_B()
                End If
                mRs7.Close()
                mRs11.Close()
            Case 2
                If frmS0015.getData_J() <> 0 Then
                    clMenu()
                Else
                    frmS0015.dspMeisai_J()
                End If
                mRs107.Close()
                mRs111.Close()
            Case 3
                If frmS0015.getData_O() <> 0 Then
                    clMenu()
                Else
                    frmS0015.dspMeisai_O()
                End If
                mRs207.Close()

                ' For kind 3, the second recordset is closed only if still open.
                If mRs211.State = ADODB.ObjectStateEnum.adStateOpen Then
                    mRs211.Close()
                End If
        End Select
        ' DataKey is reset to one empty slot and lngKeycnt to 0, since the rows it described are
        ' gone.
        ReDim DataKey(0)
        lngKeycnt = 0
    End Sub

End Class
