' Serves two jobs, chosen by blnGetCSV: importing a CSV file into one of six master tables, or
' moving selected measurement records to another folder. In move mode, Load builds HashSelect from
' DataKey, storing a byte of flags for each "softNo_sampleNo" key, and sums the file sizes that
' SetFileSize shows. SSCommand1 then copies the data and master databases to DataFolder, strips
' unselected records from the copy, and copies each sample's files according to its flags. When
' SSCheck1 is checked, it also deletes the originals. In CSV mode, SSCommand1 runs fncGetCSV,
' which validates every row into CSVData and then runs delMaster and one insMaster routine inside
' a single mCn1 transaction, with flgCsvSave carrying success between them.
Option Strict Off
Option Explicit On
Imports System.Text.RegularExpressions
Public Class frmS0036
    Private CellNo1() As Long
    Private CellNo2() As Long
    ''' <summary>
    ''' Upper bound of the zero-based loop over the selected keys in Load: lngKeycnt - 1.
    ''' </summary>
    Private CellSuu1 As Long
    Private CellSuu2 As Long
    ''' <summary>
    ''' Cleared at the start of delMaster and each insMaster routine and set True only when that
    ''' routine finishes, so fncGetCSV can tell whether to stop before CommitTrans.
    ''' </summary>
    Private flgCsvSave As Boolean
    ''' <summary>
    ''' First CSVData index that the insert routines process: 1 skips a header row when SSCheck1 is
    ''' checked, and 0 imports every row.
    ''' </summary>
    Dim shortKaisi As Short = 0
    ''' <summary>
    ''' Byte size of the whole letter-prefixed Data.mdb under filePath5; it counts the whole file
    ''' whatever was selected.
    ''' </summary>
    Dim FileDBByteLength As Decimal
    ''' <summary>
    ''' Summed byte size of the per-sample .mdb and .jpg files that would be copied for the selected
    ''' keys.
    ''' </summary>
    Dim FileGRByteLength As Decimal
    ''' <summary>
    ''' Key is "softNo_sampleNo". The value is a Byte of flags: 1, 2, 4 and 8 come from the
    ''' received-item fields of the main table, and 16 is set when the type-5 image file exists. A
    ''' key with no matching main row keeps 0.
    ''' </summary>
    Dim HashSelect As New Hashtable

    ''' <summary>
    ''' Configures the form for the mode in blnGetCSV. In move mode, it also prepares the selection
    ''' and the size estimate that SSCommand1 relies on.
    ''' </summary>
    Private Sub frmS0036_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim kensakustr As String
        Dim strData As String = ""
        Dim strDirectory As String
        ' CSV mode hides the folder controls and defaults to append mode (SSCheck2 checked) with
        ' no header row (SSCheck1 unchecked).
        If blnGetCSV Then
            SSRibbon3.Visible = True
            SSCheck1.Visible = True
            SSCheck1.Text = "1行目は項目名"
            SSCheck1.Checked = False
            SSCheck2.Visible = True
            SSCheck2.Checked = True
            SSCheck3.Checked = True
            SSRibbon2.Visible = False
            SSPanel2.Visible = False
            Label2_1.Text = "CSVファイル："
            Label4.Visible = True
            With frmS0011
                ' The first of the six tabs whose Tag is 1 picks the label text. If no tab
                ' qualifies, an error is shown and Load returns with the form still open.
                If .SSRibbon5_0.Tag = 1 Then
                    Label4.Text = "品位CSV取込み"
                Else
                    If .SSRibbon5_1.Tag = 1 Then
                        Label4.Text = "品種CSV取込み"
                    Else
                        If .SSRibbon5_2.Tag = 1 Then
                            Label4.Text = "自由項目１CSV取込み"
                        Else
                            If .SSRibbon5_3.Tag = 1 Then
                                Label4.Text = "自由項目２CSV取込み"
                            Else
                                If .SSRibbon5_4.Tag = 1 Then
                                    Label4.Text = "自由項目３CSV取込み"
                                Else
                                    If .SSRibbon5_5.Tag = 1 Then
                                        Label4.Text = "自由項目４CSV取込み"
                                    Else
                                        Call setMessage(1, "スプレッド選択エラー")
                                        Exit Sub
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End With
        Else
            SSCheck3.Visible = True
            SSCheck3.Checked = True
            ' Cleared so that SSCommand1 rejects the move until a folder has been chosen through
            ' SSRibbon2.
            DataFolder = ""
            ' Both guards close the form before any database work when the list is empty or
            ' nothing is selected.
            If frmS0014.vaSpread1_Sheet1.RowCount <= 0 Then
                Call setMessage(1, "データがありません。")
                Me.Close()
                Exit Sub
            End If

            If lngKeycnt = 0 Then
                Call setMessage(1, "データを選択してください。")
                Me.Close()
                Exit Sub
            End If
            Call frmS0014.sentakuData()

            ' For example, lngKeycnt = 3 gives CellSuu1 = 2, so the loop reads DataKey(1) through
            ' DataKey(3); DataKey is indexed from 1 here.
            CellSuu1 = lngKeycnt - 1

            FileDBByteLength = 0
            FileGRByteLength = 0
            Dim cn As ADODB.Connection
            ' The letter becomes the table prefix (TDW_, TDB_ and so on) and the file prefix
            ' (WData.mdb), and the connection is the matching open one. Any other value leaves
            ' Load without showing a size.
            Select Case cmdsw1
                Case 0
                    strDirectory = "W"
                    cn = mCn2
                Case 1
                    strDirectory = "B"
                    cn = mCn4
                Case 2
                    strDirectory = "J"
                    cn = mCn6
                Case 3
                    strDirectory = "O"
                    cn = mCn8
                Case Else
                    Exit Sub
            End Select

            HashSelect.Clear()
            For lngCnt As Long = 0 To CellSuu1
                kensakustr = CStr(DataKey(lngCnt + 1).SOFTNO) & "_" & CStr(DataKey(lngCnt + 1).SAMPLENO)
                ' Hashtable.Add throws on an existing key, so a repeated soft/sample pair in
                ' DataKey would raise an exception here.
                HashSelect.Add(kensakustr, 0)
            Next lngCnt
            ' Reads the whole main table and filters it in memory against HashSelect rather than
            ' querying each key.
            kensakustr = "SELECT * FROM TD" & strDirectory & "_Main"
            Dim r As ADODB.Recordset = cn.Execute(kensakustr)
            Do Until r.EOF
                strData = "" & r.Fields("ソフトNo").Value & "_" & r.Fields("サンプルNo").Value
                If HashSelect.ContainsKey(strData) Then
                    Dim bytFlg As Byte = 0
                    ' Bits 1, 2, 4 and 8 select which numbered images are counted and copied
                    ' later. The mapping is not in order: 1 maps to _1.jpg, 4 to _2.jpg, 2 to
                    ' _3.jpg and 8 to _4.jpg.
                    bytFlg += IIf(r.Fields("受信項目表反射").Value = True, 1, 0)
                    bytFlg += IIf(r.Fields("受信項目表透過").Value = True, 2, 0)
                    bytFlg += IIf(r.Fields("受信項目表胴割").Value = True, 4, 0)
                    bytFlg += IIf(r.Fields("受信項目厚み").Value = True, 8, 0)
                    ' Bit 16 depends on the image file existing on disk, not on a field. It maps
                    ' to _5.jpg.
                    If System.IO.File.Exists(GetGazouPathTypeName(Integer.Parse(r.Fields("ソフトNo").Value), Integer.Parse(r.Fields("サンプルNo").Value), "TD" & strDirectory, 5)) Then
                        bytFlg += 16
                    End If
                    ' Example: 反射 and 胴割 true with no type-5 image gives 1 + 4 = 5, so _1.jpg and
                    ' _2.jpg are counted.
                    HashSelect(strData) = bytFlg
                End If
                r.MoveNext()
            Loop
            r.Close()
            For Each strKey As String In HashSelect.Keys
                Dim bytFlg As Byte = HashSelect(strKey)
                ' A zero flag byte means the key had no main row or no flags, so none of its
                ' files, not even Detail.mdb, enter the size total.
                If bytFlg = 0 Then
                    Continue For
                End If
                Dim Arr() As String = strKey.Split("_")

                ' Example: soft 12, sample 3, letter W gives filePath5 & "00000012_00000003\W".
                ' Appending "Detail.mdb" then names WDetail.mdb inside that sample folder.
                Dim strKensa As String = filePath5 & CLng(Arr(0)).ToString("D8") & "_" & CLng(Arr(1)).ToString("D8") & "\" & strDirectory
                ' Dir returns only the file name when it exists, so comparing with the
                ' letter-prefixed name confirms the exact file is present.
                If Dir(strKensa & "Detail.mdb") = strDirectory & "Detail.mdb" Then
                    FileGRByteLength += FileLen(strKensa & "Detail.mdb")
                End If
                If Dir(strKensa & "Feature.mdb") = strDirectory & "Feature.mdb" Then
                    FileGRByteLength += FileLen(strKensa & "Feature.mdb")
                End If
                If (bytFlg And 1) <> 0 And Dir(strKensa & "_1.jpg") = strDirectory & "_1.jpg" Then
                    FileGRByteLength += FileLen(strKensa & "_1.jpg")
                End If
                If (bytFlg And 4) <> 0 And Dir(strKensa & "_2.jpg") = strDirectory & "_2.jpg" Then
                    FileGRByteLength += FileLen(strKensa & "_2.jpg")
                End If
                If (bytFlg And 2) <> 0 And Dir(strKensa & "_3.jpg") = strDirectory & "_3.jpg" Then
                    FileGRByteLength += FileLen(strKensa & "_3.jpg")
                End If
                If (bytFlg And 8) <> 0 And Dir(strKensa & "_4.jpg") = strDirectory & "_4.jpg" Then
                    FileGRByteLength += FileLen(strKensa & "_4.jpg")
                End If
                If (bytFlg And 16) <> 0 And Dir(strKensa & "_5.jpg") = strDirectory & "_5.jpg" Then
                    FileGRByteLength += FileLen(strKensa & "_5.jpg")
                End If

            Next strKey

            ' Raises an error if the Data.mdb file is absent, and that error is not caught in
            ' Load.
            FileDBByteLength = FileLen(filePath5 & strDirectory & "Data.mdb")
            SetFileSize()
        End If
    End Sub

    ''' <summary>
    ''' Shows the total in whole units. For example, 12,345,678 bytes is at least 10,000,000, so
    ''' Int(12.345678) gives "12MByte". The thresholds of 10^4, 10^7 and 10^10 keep at least two
    ''' digits in a scaled value, so 9,999 stays "9999Byte" and 10,000 becomes "10KByte".
    ''' </summary>
    Private Sub SetFileSize()
        Dim bytGoukei As Decimal
        ' SSCheck3 decides whether the per-sample files are included, matching the copy step in
        ' SSCommand1.
        If SSCheck3.Checked Then
            bytGoukei = FileDBByteLength + FileGRByteLength
        Else
            bytGoukei = FileDBByteLength
        End If
        Dim strByte As String = "Byte"
        If bytGoukei >= 10000000000.0 Then
            bytGoukei = Int(bytGoukei / 1000000000)
            strByte = "G" & strByte
        ElseIf bytGoukei >= 10000000 Then
            bytGoukei = Int(bytGoukei / 1000000)
            strByte = "M" & strByte
        ElseIf bytGoukei >= 10000 Then
            bytGoukei = Int(bytGoukei / 1000)
            strByte = "K" & strByte
        End If
        Label1.Text = bytGoukei & strByte
    End Sub

    ''' <summary>
    ''' Runs the import or the move, depending on the mode. On success it closes the form; on error
    ''' it leaves the form open.
    ''' </summary>
    Private Sub SSCommand1_Click(sender As Object, e As EventArgs) Handles SSCommand1.Click
        Dim cnData As New ADODB.Connection
        Try
            Dim objFSO As Object
            Dim cn As ADODB.Connection

            ' In CSV mode an empty path does nothing. With an existing file, the form closes
            ' whether or not fncGetCSV succeeds, and blnGetCSVOK is set only on success.
            If blnGetCSV Then
                If Text1.Text <> "" Then
                    If Dir(Text1.Text) <> "" Then
                        If fncGetCSV() Then
                            blnGetCSVOK = True
                        End If
                        Me.Close()
                    Else
                        Call setMessage(1, "ファイルが存在しません。")
                    End If
                End If
                Exit Sub
            End If

            If DataFolder.Trim.Length = 0 Then
                Call setMessage(1, "フォルダが選択されていません。")
                Exit Sub
            End If

            ' A DataFolder of "0" ends the click silently, with no message.
            If DataFolder = "0" Then
                Exit Sub
            End If

            ' Ensures a trailing backslash so file names can be appended directly and the
            ' comparison with filePath5 below is like for like.
            If Mid(DataFolder.Trim, DataFolder.Trim.Length, 1) <> "\" Then
                DataFolder = DataFolder & "\"
            End If
            ' Rejects the folder the data is already in, since copying onto it would overwrite the
            ' live files.
            If DataFolder = filePath5 Then
                Call setMessage(1, "すでに開かれているファイルなので選択できません。")
                Exit Sub
            End If


            Call Check_USBKEY()
            Me.Cursor = Cursors.WaitCursor

            Dim strTable As String
            Dim sTables() As String

            objFSO = CreateObject("Scripting.FileSystemObject")

            ' Same letter and connection choice as in Load, plus the list of tables whose rows are
            ' deleted for each record.
            Select Case cmdsw1
                Case 0
                    strTable = "W"
                    sTables = sTables_W
                    cn = mCn2
                Case 1
                    strTable = "B"
                    sTables = sTables_B
                    cn = mCn4
                Case 2
                    strTable = "J"
                    sTables = sTables_J
                    cn = mCn6
                Case 3
                    strTable = "O"
                    sTables = sTables_O
                    cn = mCn8
                Case Else
                    Exit Sub
            End Select

            '== コピー先にデータファイルが存在していた時は、コピー処理はしない ===
            If Dir(DataFolder & strTable & "Data.mdb") = strTable & "Data.mdb" Then
                Call setMessage(1, Text1.Text & "にはデータがすでに存在しています。")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' The move starts only after the user confirms; answering No restores the cursor and
            ' leaves everything untouched.
            If MsgBox(Text1.Text & "へ選択データを移動しますか？", MsgBoxStyle.YesNo, "ALVOTEC　米品質管理データベースソフト x64") = MsgBoxResult.No Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            '== Dataデータベースファイルのコピー ===
            Call objFSO.copyfile(filePath5 & strTable & "Data.mdb", DataFolder & strTable & "Data.mdb")

            ' FileSystemObject.CopyFile overwrites by default, so any Master.mdb already in the
            ' target is replaced.
            Call objFSO.copyfile(filePath5 & "Master.mdb", DataFolder & "Master.mdb")

            ' Opens the copy, not the original, so the pruning below only affects the exported
            ' database.
            cnData.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" + DataFolder & strTable & "Data.mdb"
            cnData.Open()

            '== DataデータベースのDataテーブル内にデータレコードが存在している
            '== Mainテーブルの選択された _ID によってRecordsetをリセットして読込んだ結果が0件の時 _ID に対するレコードは必要ないものと判断する
            Dim strTableList As String
            strTableList = "SELECT * FROM TD" & strTable & "_Main"
            Dim rs As ADODB.Recordset = cnData.Execute(strTableList)
            Dim softNo As String
            Dim sampleNo As String
            Dim id As String
            ' For each main row in the copy whose key is not selected, its rows are removed from
            ' every table in sTables. Main comes last in each list, so its row goes after the
            ' dependent rows.
            Do Until rs.EOF
                softNo = rs.Fields("ソフトNo").Value
                sampleNo = rs.Fields("サンプルNo").Value
                ' Built the same way as the keys in Load so that HashSelect.ContainsKey matches
                ' selected records.
                id = softNo & "_" & sampleNo
                If Not HashSelect.ContainsKey(id) Then
                    For Each tablename As String In sTables
                        Dim strSQL As String = "DELETE FROM " + tablename + " WHERE ソフトNo = " + softNo + " AND サンプルNo = " + sampleNo
                        Try
                            cnData.Execute(strSQL)
                        Catch ex As Exception
                        End Try
                    Next
                End If
                rs.MoveNext()
            Loop
            rs.Close()

            ' Per-sample files are copied only for letters other than "O" and only when SSCheck3
            ' asks for them.
            If strTable <> "O" And SSCheck3.Checked Then
                For Each idA As String In HashSelect.Keys
                    Dim x As Byte = HashSelect(idA)
                    Dim Arr() As String = idA.Split("_")
                    Dim strKensa As String = CLng(Arr(0)).ToString("D8") & "_" & CLng(Arr(1)).ToString("D8") & "\" & strTable
                    Dim strKey As String = CLng(Arr(0)).ToString("D8") & "_" & CLng(Arr(1)).ToString("D8")
                    ' The wildcard Dir confirms that the sample folder holds at least one file
                    ' before any folder is created.
                    If Dir(filePath5 & strKensa & "*.*") <> "" Then
                        Try
                            ' Creates, for example, DataFolder & "00000012_00000003". An error,
                            ' such as the folder already existing, is ignored so the copies can
                            ' proceed.
                            Call objFSO.createfolder(DataFolder & strKey)
                        Catch ex As Exception
                        End Try
                        ' Unlike the size estimate in Load, this loop does not skip keys whose
                        ' flags are 0. Detail.mdb and Feature.mdb are copied whenever they exist.
                        If Dir(filePath5 & strKensa & "Detail.mdb") = strTable & "Detail.mdb" Then
                            Call objFSO.copyfile(filePath5 & strKensa & "Detail.mdb", DataFolder & strKensa & "Detail.mdb")
                        End If
                        If Dir(filePath5 & strKensa & "Feature.mdb") = strTable & "Feature.mdb" Then
                            Call objFSO.copyfile(filePath5 & strKensa & "Feature.mdb", DataFolder & strKensa & "Feature.mdb")
                        End If
                        ' Image copies use the same bit-to-file mapping as the size count in Load.
                        If (x And 1) <> 0 And Dir(filePath5 & strKensa & "_1.jpg") = strTable & "_1.jpg" Then
                            Call objFSO.copyfile(filePath5 & strKensa & "_1.jpg", DataFolder & strKensa & "_1.jpg")
                        End If
                        If (x And 4) <> 0 And Dir(filePath5 & strKensa & "_2.jpg") = strTable & "_2.jpg" Then
                            Call objFSO.copyfile(filePath5 & strKensa & "_2.jpg", DataFolder & strKensa & "_2.jpg")
                        End If
                        If (x And 2) <> 0 And Dir(filePath5 & strKensa & "_3.jpg") = strTable & "_3.jpg" Then
                            Call objFSO.copyfile(filePath5 & strKensa & "_3.jpg", DataFolder & strKensa & "_3.jpg")
                        End If
                        If (x And 8) <> 0 And Dir(filePath5 & strKensa & "_4.jpg") = strTable & "_4.jpg" Then
                            Call objFSO.copyfile(filePath5 & strKensa & "_4.jpg", DataFolder & strKensa & "_4.jpg")
                        End If
                        If (x And 16) <> 0 And Dir(filePath5 & strKensa & "_5.jpg") = strTable & "_5.jpg" Then
                            Call objFSO.copyfile(filePath5 & strKensa & "_5.jpg", DataFolder & strKensa & "_5.jpg")
                        End If
                    End If
                Next
            End If
            ' The copied database is closed before any originals are deleted.
            cnData.Close()

            ' When checked, the move removes the selected records from the live database through
            ' cn, along with the flagged per-sample files. The sample folders themselves are left
            ' in place.
            If SSCheck1.Checked Then
                For Each idB As String In HashSelect.Keys
                    Dim Arr() As String = idB.Split("_")
                    For Each tablename As String In sTables
                        Dim strSQL As String = "DELETE FROM " + tablename + " WHERE ソフトNo = " + Arr(0) + " AND サンプルNo = " + Arr(1)
                        Try
                            cn.Execute(strSQL)
                        Catch ex As Exception
                        End Try
                    Next
                    If strTable <> "O" Then
                        Dim x As Byte = HashSelect(idB)
                        ' Format with "00000000" yields the same eight-digit padding as
                        ' ToString("D8") above, so the paths match those used for copying.
                        Dim strKensa As String = Format(CLng(Arr(0)), "00000000") & "_" & Format(CLng(Arr(1)), "00000000") & "\" & strTable
                        Dim strKey As String = Format(CLng(Arr(0)), "00000000") & "_" & Format(CLng(Arr(1)), "00000000")
                        If Dir(filePath5 & strKensa & "Detail.mdb") = strTable & "Detail.mdb" Then
                            Call objFSO.deletefile(filePath5 & strKensa & "Detail.mdb")
                        End If
                        If Dir(filePath5 & strKensa & "Feature.mdb") = strTable & "Feature.mdb" Then
                            Call objFSO.deletefile(filePath5 & strKensa & "Feature.mdb")
                        End If
                        If (x And 1) <> 0 And Dir(filePath5 & strKensa & "_1.jpg") = strTable & "_1.jpg" Then
                            Call objFSO.deletefile(filePath5 & strKensa & "_1.jpg")
                        End If
                        If (x And 4) <> 0 And Dir(filePath5 & strKensa & "_2.jpg") = strTable & "_2.jpg" Then
                            Call objFSO.deletefile(filePath5 & strKensa & "_2.jpg")
                        End If
                        If (x And 2) <> 0 And Dir(filePath5 & strKensa & "_3.jpg") = strTable & "_3.jpg" Then
                            Call objFSO.deletefile(filePath5 & strKensa & "_3.jpg")
                        End If
                        If (x And 8) <> 0 And Dir(filePath5 & strKensa & "_4.jpg") = strTable & "_4.jpg" Then
                            Call objFSO.deletefile(filePath5 & strKensa & "_4.jpg")
                        End If
                        If (x And 16) <> 0 And Dir(filePath5 & strKensa & "_5.jpg") = strTable & "_5.jpg" Then
                            Call objFSO.deletefile(filePath5 & strKensa & "_5.jpg")
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            ' After the message, Finally still runs, closing cnData if it is open and restoring
            ' the cursor. The form stays open and no success message is shown.
            Call setMessage(1, "エラーが発生しました。" & vbCrLf & ex.Message)
            Exit Sub
        Finally
            If cnData.State <> ADODB.ObjectStateEnum.adStateClosed Then cnData.Close()
            Me.Cursor = Cursors.Default
        End Try

        Call setMessage(3, "データを移動しました。")
        ' DataFolder keeps the target path only when the originals were deleted; otherwise it
        ' becomes "Cancel", the same value the cancel button leaves.
        If SSCheck1.Checked = False Then
            DataFolder = "Cancel"
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancels the form, leaving "Cancel" in DataFolder.
    ''' </summary>
    Private Sub SSRibbon1_0_Click(sender As Object, e As EventArgs) Handles SSRibbon1_0.Click
        Call Check_USBKEY()
        Me.Cursor = Cursors.WaitCursor
        DataFolder = "Cancel"
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub

    ''' <summary>
    ''' DataFolder takes the dialog result even when it is empty. Text1 is updated only when a
    ''' non-empty folder came back and spc is still 1.
    ''' </summary>
    Private Sub SSRibbon2_Click(sender As Object, e As EventArgs) Handles SSRibbon2.Click
        Dim spc As Integer
        Call Check_USBKEY()
        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False
        spc = 1
        DataFolder = ShowFolderDialog(0, spc, "データ出力先のフォルダを選択してください。")
        Me.Enabled = True

        If DataFolder <> "" And spc = 1 Then
            Text1.Text = DataFolder
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Picks the CSV file. A cancelled dialog returns "", which leaves Text1 unchanged.
    ''' </summary>
    Private Sub SSRibbon3_Click(sender As Object, e As EventArgs) Handles SSRibbon3.Click
        Call Check_USBKEY()
        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False
        Dim strStr As String
        strStr = modFnc.OpenFileDialog("", "ファイル選択")
        Me.Enabled = True
        If strStr <> "" Then
            Text1.Text = strStr
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns True only after every row has been validated, inserted and committed. Every failure
    ''' jumps to the label at the end and returns False.
    ''' </summary>
    Private Function fncGetCSV() As Boolean
        Dim i As Integer
        Dim intCodePage As Integer
        Dim strCodePage As String
        Dim typCsvSS As FarPoint.Win.Spread.SheetView

        Dim strTable As String = ""

        fncGetCSV = False
        i = 0
        ' The same first-Tag-equals-1 tab rule as in Load. With no tab selected, the function
        ' returns False before reading the file.
        With frmS0011
            If .SSRibbon5_0.Tag = 1 Then
                typCsvSS = .vaSpread1_0_Sheet1
            Else
                If .SSRibbon5_1.Tag = 1 Then
                    typCsvSS = .vaSpread1_1_Sheet1
                Else
                    If .SSRibbon5_2.Tag = 1 Then
                        typCsvSS = .vaSpread1_2_Sheet1
                    Else
                        If .SSRibbon5_3.Tag = 1 Then
                            typCsvSS = .vaSpread1_3_Sheet1
                        Else
                            If .SSRibbon5_4.Tag = 1 Then
                                typCsvSS = .vaSpread1_4_Sheet1
                            Else
                                If .SSRibbon5_5.Tag = 1 Then
                                    typCsvSS = .vaSpread1_5_Sheet1
                                Else
                                    Call setMessage(1, "スプレッド選択エラー")
                                    GoTo fncExitfncGetCSV
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End With

        'コードサーチ
        intCodePage = GetOEMCP()
        ' Any OEM code page other than 932 falls back to ks_c_5601-1987.
        Select Case intCodePage
            Case 932
                strCodePage = "shift_jis"
            Case 949
                strCodePage = "ks_c_5601-1987"
            Case Else
                strCodePage = "ks_c_5601-1987"
        End Select

        '-- iPadからの文字化け対応
        Using objReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(Text1.Text, System.Text.Encoding.GetEncoding(strCodePage))
            objReader.TextFieldType = FileIO.FieldType.Delimited
            objReader.SetDelimiters(",")

            ' Fixed before parsing so that both the header skip during validation and the insert
            ' loops start at the same index.
            If SSCheck1.Checked Then
                shortKaisi = 1
            Else
                shortKaisi = 0
            End If

            ' Every parsed row, the header included, is appended to CSVData at index i. Only
            ' non-header rows are checked, so the first invalid row stops the import before any
            ' database change.
            Do Until objReader.EndOfData
                Try
                    Dim strFields() As String = objReader.ReadFields()
                    ReDim Preserve CSVData(i)
                    CSVData(i).strCsvData = strFields
                    ' With the header option on, row 0 is stored but skips validation; the inserts
                    ' later skip it through shortKaisi.
                    If SSCheck1.Checked = True And i = 0 Then
                    Else
                        If frmS0011.SSRibbon5_4.Tag = 1 Then
                            ' A code passes as a single digit ("0" to "9") or as 2 to 9 digits
                            ' without a leading zero. For example, "7" and "123456789" pass, while
                            ' "012" and "1234567890" fail.
                            If Not Regex.IsMatch(CSVData(i).strCsvData(0), "^[0-9]$") And _
                               Not Regex.IsMatch(CSVData(i).strCsvData(0), "^[1-9][0-9]{1,8}$") Then
                                Call setMessage(1, i + 1 & "行目のコードデータが、9桁以内の整数ではありません。")
                                GoTo fncExitfncGetCSV
                            End If
                        ElseIf frmS0011.SSRibbon5_5.Tag = 1 Then
                            ' This tab allows up to 20 digits under the same no-leading-zero rule,
                            ' which is why insMaster6 stores the code as quoted text.
                            If Not Regex.IsMatch(CSVData(i).strCsvData(0), "^[0-9]$") And _
                               Not Regex.IsMatch(CSVData(i).strCsvData(0), "^[1-9][0-9]{1,19}$") Then
                                Call setMessage(1, i + 1 & "行目のコードデータが、20桁以内の整数ではありません。")
                                GoTo fncExitfncGetCSV
                            End If
                        Else
                            If Not Regex.IsMatch(CSVData(i).strCsvData(0), "^[0-9]$") And _
                               Not Regex.IsMatch(CSVData(i).strCsvData(0), "^[1-9][0-9]{1,8}$") Then
                                Call setMessage(1, i + 1 & "行目のコードデータが、9桁以内の整数ではありません。")
                                GoTo fncExitfncGetCSV
                            End If
                        End If
                        ' Name length limits are 20 characters for this tab, 5 for the tab checked
                        ' next, and 10 for all the others.
                        If frmS0011.SSRibbon5_5.Tag = 1 Then
                            If CSVData(i).strCsvData(1).Length > 20 Then
                                Call setMessage(1, i + 1 & "行目の名称データが、20文字以内ではありません。")
                                GoTo fncExitfncGetCSV
                            End If
                        ElseIf frmS0011.SSRibbon5_0.Tag = 1 Then
                            If CSVData(i).strCsvData(1).Length > 5 Then
                                Call setMessage(1, i + 1 & "行目の名称データが、5文字以内ではありません。")
                                GoTo fncExitfncGetCSV
                            End If
                        Else
                            If CSVData(i).strCsvData(1).Length > 10 Then
                                Call setMessage(1, i + 1 & "行目の名称データが、10文字以内ではありません。")
                                GoTo fncExitfncGetCSV
                            End If
                        End If
                    End If
                    ' A malformed line skips this increment, so row numbers in later messages
                    ' count stored rows, not file lines.
                    i = i + 1
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    ' The malformed line is reported and skipped, and parsing continues with the
                    ' next line.
                    MsgBox(ex.LineNumber & ":CSV取り込み時にエラーが発生しました。")
                End Try
            Loop
        End Using

        ' The transaction starts only after validation, so one commit or rollback covers both the
        ' optional delete and all inserts.
        mCn1.BeginTrans()

        ' Unchecking SSCheck2 switches to replace mode, emptying the target table first. If
        ' delMaster fails, it has already rolled back, so the function just exits.
        If SSCheck2.Checked = False Then
            Call delMaster()
            If flgCsvSave = False Then
                GoTo fncExitfncGetCSV
            End If
        End If

        With frmS0011

            If .SSRibbon5_0.Tag = 1 Then
                Call insMaster1()
            ElseIf .SSRibbon5_1.Tag = 1 Then
                Call insMaster2()
            ElseIf .SSRibbon5_2.Tag = 1 Then
                Call insMaster3()
            ElseIf .SSRibbon5_3.Tag = 1 Then
                Call insMaster4()
            ElseIf .SSRibbon5_4.Tag = 1 Then
                Call insMaster5()
            ElseIf .SSRibbon5_5.Tag = 1 Then
                Call insMaster6()
            Else
                mCn1.RollbackTrans()
                Call setMessage(1, "スプレッド選択エラー")
                GoTo fncExitfncGetCSV
            End If

        End With
        ' A failing insert routine has already rolled back the transaction, so this only skips the
        ' commit.
        If flgCsvSave = False Then
            GoTo fncExitfncGetCSV
        End If

        mCn1.CommitTrans()

        fncGetCSV = True

        Exit Function
' Every failure path lands here with the function still False.
fncExitfncGetCSV:
    End Function

    '   マスタ情報削除
    Private Sub delMaster()
        flgCsvSave = False

        Dim strSQL As String = ""

        Try
            With frmS0011
                If .SSRibbon5_0.Tag = 1 Then
                    strSQL = strSQL & "DELETE "
                    strSQL = strSQL & " FROM TM_品位 "
                    mCn1.Execute(strSQL)
                ElseIf .SSRibbon5_1.Tag = 1 Then
                    strSQL = strSQL & "DELETE "
                    strSQL = strSQL & " FROM TM_品種 "
                    mCn1.Execute(strSQL)
                ElseIf .SSRibbon5_2.Tag = 1 Then
                    strSQL = strSQL & "DELETE "
                    strSQL = strSQL & " FROM TM_自由項目１ "
                    mCn1.Execute(strSQL)
                ElseIf .SSRibbon5_3.Tag = 1 Then
                    strSQL = strSQL & "DELETE "
                    strSQL = strSQL & " FROM TM_自由項目２ "
                    mCn1.Execute(strSQL)
                ElseIf .SSRibbon5_4.Tag = 1 Then
                    strSQL = strSQL & "DELETE "
                    strSQL = strSQL & " FROM TM_自由項目３ "
                    mCn1.Execute(strSQL)
                ElseIf .SSRibbon5_5.Tag = 1 Then
                    strSQL = strSQL & "DELETE "
                    strSQL = strSQL & " FROM TM_自由項目４ "
                    mCn1.Execute(strSQL)
                Else
                    Call setMessage(1, "スプレッド選択エラー")
                    Exit Sub
                End If
            End With

        Catch ex As Exception
            Call setMessage(1, "データ削除時にエラーが発生しました。")
            mCn1.RollbackTrans()
            Exit Sub
        End Try
        flgCsvSave = True

    End Sub

#Region "マスター新規登録"
    ''' <summary>
    ''' Inserts rows from shortKaisi to the end of CSVData into TM_品位. Any existing code, including
    ''' one inserted earlier in this same transaction, rolls back everything, even a preceding
    ''' delMaster. For example, rows "5,A" and "5,B" fail on the second row.
    ''' </summary>
    Private Sub insMaster1()
        Dim rs As New ADODB.Recordset
        flgCsvSave = False
        Dim strSQL As String
        Dim j As Integer

        Try
            For j = shortKaisi To UBound(CSVData)

                strSQL = ""
                strSQL = strSQL & "SELECT * FROM TM_品位 "
                ' The code is inserted unquoted as a number; validation in fncGetCSV has already
                ' limited it to digits.
                strSQL = strSQL & " WHERE コード = " & CSVData(j).strCsvData(0)
                rs.Open(strSQL, mCn1, ADODB.CursorTypeEnum.adOpenStatic)
                If rs.RecordCount > 0 Then
                    Call rs.Close()
                    Call setMessage(1, j + 1 & "行目のコードが重複しています。")
                    mCn1.RollbackTrans()
                    Exit Sub
                End If
                Call rs.Close()

                strSQL = ""
                strSQL = strSQL & "INSERT INTO " & "TM_品位"
                strSQL = strSQL & "( "
                strSQL = strSQL & "コード "
                strSQL = strSQL & ",名称 "
                strSQL = strSQL & ",使用フラグ "
                strSQL = strSQL & ") VALUES ("
                strSQL = strSQL & CSVData(j).strCsvData(0) & ","
                ' Single quotes in the name are doubled so that the name stays one SQL string
                ' literal.
                strSQL = strSQL & "'" & Replace(CSVData(j).strCsvData(1), "'", "''") & "',"
                strSQL = strSQL & "-1 )"
                mCn1.Execute(strSQL)
            Next

        Catch ex As Exception
            Call setMessage(1, "データ追加時にエラーが発生しました。")
            mCn1.RollbackTrans()
            Exit Sub
        End Try
        flgCsvSave = True
    End Sub
    ''' <summary>
    ''' Same duplicate check, rollback and insert as insMaster1, but for TM_品種.
    ''' </summary>
    Private Sub insMaster2()
        Dim rs As New ADODB.Recordset
        flgCsvSave = False
        Dim strSQL As String
        Dim j As Integer

        Try
            For j = shortKaisi To UBound(CSVData)

                strSQL = ""
                strSQL = strSQL & "SELECT * FROM TM_品種 "
                strSQL = strSQL & " WHERE コード = " & CSVData(j).strCsvData(0)
                rs.Open(strSQL, mCn1, ADODB.CursorTypeEnum.adOpenStatic)
                If rs.RecordCount > 0 Then
                    Call rs.Close()
                    Call setMessage(1, j + 1 & "行目のコードが重複しています。")
                    mCn1.RollbackTrans()
                    Exit Sub
                End If
                Call rs.Close()

                strSQL = ""
                strSQL = strSQL & "INSERT INTO " & "TM_品種"
                strSQL = strSQL & "( "
                strSQL = strSQL & "コード "
                strSQL = strSQL & ",名称 "
                strSQL = strSQL & ",使用フラグ "
                strSQL = strSQL & ") VALUES ("
                strSQL = strSQL & CSVData(j).strCsvData(0) & ","
                strSQL = strSQL & "'" & Replace(CSVData(j).strCsvData(1), "'", "''") & "',"
                strSQL = strSQL & "-1 )"
                mCn1.Execute(strSQL)
            Next

        Catch ex As Exception
            Call setMessage(1, "データ追加時にエラーが発生しました。")
            mCn1.RollbackTrans()
            Exit Sub
        End Try
        flgCsvSave = True
    End Sub
    ''' <summary>
    ''' Same duplicate check, rollback and insert as insMaster1, but for TM_自由項目１.
    ''' </summary>
    Private Sub insMaster3()
        Dim rs As New ADODB.Recordset
        flgCsvSave = False
        Dim strSQL As String
        Dim j As Integer

        Try
            For j = shortKaisi To UBound(CSVData)

                strSQL = ""
                strSQL = strSQL & "SELECT * FROM TM_自由項目１ "
                strSQL = strSQL & " WHERE コード = " & CSVData(j).strCsvData(0)
                rs.Open(strSQL, mCn1, ADODB.CursorTypeEnum.adOpenStatic)
                If rs.RecordCount > 0 Then
                    Call rs.Close()
                    Call setMessage(1, j + 1 & "行目のコードが重複しています。")
                    mCn1.RollbackTrans()
                    Exit Sub
                End If
                Call rs.Close()

                strSQL = ""
                strSQL = strSQL & "INSERT INTO " & "TM_自由項目１"
                strSQL = strSQL & "( "
                strSQL = strSQL & "コード "
                strSQL = strSQL & ",名称 "
                strSQL = strSQL & ",使用フラグ "
                strSQL = strSQL & ") VALUES ("
                strSQL = strSQL & CSVData(j).strCsvData(0) & ","
                strSQL = strSQL & "'" & Replace(CSVData(j).strCsvData(1), "'", "''") & "',"
                strSQL = strSQL & "-1 )"
                mCn1.Execute(strSQL)
            Next

        Catch ex As Exception
            Call setMessage(1, "データ追加時にエラーが発生しました。")
            mCn1.RollbackTrans()
            Exit Sub
        End Try
        flgCsvSave = True
    End Sub
    ''' <summary>
    ''' Same duplicate check, rollback and insert as insMaster1, but for TM_自由項目２.
    ''' </summary>
    Private Sub insMaster4()
        Dim rs As New ADODB.Recordset
        flgCsvSave = False
        Dim strSQL As String
        Dim j As Integer

        Try
            For j = shortKaisi To UBound(CSVData)

                strSQL = ""
                strSQL = strSQL & "SELECT * FROM TM_自由項目２ "
                strSQL = strSQL & " WHERE コード = " & CSVData(j).strCsvData(0)
                rs.Open(strSQL, mCn1, ADODB.CursorTypeEnum.adOpenStatic)
                If rs.RecordCount > 0 Then
                    Call rs.Close()
                    Call setMessage(1, j + 1 & "行目のコードが重複しています。")
                    mCn1.RollbackTrans()
                    Exit Sub
                End If
                Call rs.Close()

                strSQL = ""
                strSQL = strSQL & "INSERT INTO " & "TM_自由項目２"
                strSQL = strSQL & "( "
                strSQL = strSQL & "コード "
                strSQL = strSQL & ",名称 "
                strSQL = strSQL & ",使用フラグ "
                strSQL = strSQL & ") VALUES ("
                strSQL = strSQL & CSVData(j).strCsvData(0) & ","
                strSQL = strSQL & "'" & Replace(CSVData(j).strCsvData(1), "'", "''") & "',"
                strSQL = strSQL & "-1 )"
                mCn1.Execute(strSQL)
            Next

        Catch ex As Exception
            Call setMessage(1, "データ追加時にエラーが発生しました。")
            mCn1.RollbackTrans()
            Exit Sub
        End Try
        flgCsvSave = True
    End Sub
    ''' <summary>
    ''' Same duplicate check, rollback and insert as insMaster1, but for TM_自由項目３, whose codes were
    ''' checked against the nine-digit rule.
    ''' </summary>
    Private Sub insMaster5()
        Dim rs As New ADODB.Recordset
        flgCsvSave = False
        Dim strSQL As String
        Dim j As Integer

        Try
            For j = shortKaisi To UBound(CSVData)

                strSQL = ""
                strSQL = strSQL & "SELECT * FROM TM_自由項目３ "
                strSQL = strSQL & " WHERE コード = " & CSVData(j).strCsvData(0)
                rs.Open(strSQL, mCn1, ADODB.CursorTypeEnum.adOpenStatic)
                If rs.RecordCount > 0 Then
                    Call rs.Close()
                    Call setMessage(1, j + 1 & "行目のコードが重複しています。")
                    mCn1.RollbackTrans()
                    Exit Sub
                End If
                Call rs.Close()

                strSQL = ""
                strSQL = strSQL & "INSERT INTO " & "TM_自由項目３"
                strSQL = strSQL & "( "
                strSQL = strSQL & "コード "
                strSQL = strSQL & ",名称 "
                strSQL = strSQL & ",使用フラグ "
                strSQL = strSQL & ") VALUES ("
                strSQL = strSQL & CSVData(j).strCsvData(0) & ","
                strSQL = strSQL & "'" & Replace(CSVData(j).strCsvData(1), "'", "''") & "',"
                strSQL = strSQL & "-1 )"
                mCn1.Execute(strSQL)
            Next

        Catch ex As Exception
            Call setMessage(1, "データ追加時にエラーが発生しました。")
            mCn1.RollbackTrans()
            Exit Sub
        End Try
        flgCsvSave = True
    End Sub
    ''' <summary>
    ''' Same flow as insMaster1 for TM_自由項目４, except that the code is quoted as text in both the
    ''' lookup and the insert, matching its 20-digit limit.
    ''' </summary>
    Private Sub insMaster6()
        Dim rs As New ADODB.Recordset
        flgCsvSave = False
        Dim strSQL As String
        Dim j As Integer

        Try
            For j = shortKaisi To UBound(CSVData)

                strSQL = ""
                strSQL = strSQL & "SELECT * FROM TM_自由項目４ "
                strSQL = strSQL & " WHERE コード = '" & CSVData(j).strCsvData(0) & "'"
                rs.Open(strSQL, mCn1, ADODB.CursorTypeEnum.adOpenStatic)
                If rs.RecordCount > 0 Then
                    Call rs.Close()
                    Call setMessage(1, j + 1 & "行目のコードが重複しています。")
                    mCn1.RollbackTrans()
                    Exit Sub
                End If
                Call rs.Close()

                strSQL = ""
                strSQL = strSQL & "INSERT INTO " & "TM_自由項目４"
                strSQL = strSQL & "( "
                strSQL = strSQL & "コード "
                strSQL = strSQL & ",名称 "
                strSQL = strSQL & ",使用フラグ "
                strSQL = strSQL & ") VALUES ("
                strSQL = strSQL & "'" & CSVData(j).strCsvData(0) & "',"
                strSQL = strSQL & "'" & Replace(CSVData(j).strCsvData(1), "'", "''") & "',"
                strSQL = strSQL & "-1 )"
                mCn1.Execute(strSQL)
            Next

        Catch ex As Exception
            Call setMessage(1, "データ追加時にエラーが発生しました。")
            mCn1.RollbackTrans()
            Exit Sub
        End Try
        flgCsvSave = True
    End Sub

#End Region

    ''' <summary>
    ''' Tables cleared for each record during a move. Each list ends with its Main table, and the
    ''' "O" list has only two entries.
    ''' </summary>
    Dim sTables_W() As String = {"TDW_重比測定値", "TDW_粒比測定値", "TDW_粒測定値", "TDW_長さ分布", _
                               "TDW_幅分布", "TDW_厚み分布", "TDW_白度分布", "TDW_整粒長さ分布", _
                               "TDW_整粒幅分布", "TDW_整粒厚み分布", "TDW_整粒白度分布", "TDW_食味判定", _
                               "TDW_Main"}
    Dim sTables_B() As String = {"TDB_重比測定値", "TDB_粒比測定値", "TDB_粒測定値", "TDB_長さ分布", _
                               "TDB_幅分布", "TDB_厚み分布", "TDB_白度分布", "TDB_整粒長さ分布", _
                               "TDB_整粒幅分布", "TDB_整粒厚み分布", "TDB_整粒白度分布", "TDB_食味判定", _
                               "TDB_Main"}
    Dim sTables_J() As String = {"TDJ_重比測定値", "TDJ_粒比測定値", "TDJ_粒測定値", "TDJ_長さ分布", _
                               "TDJ_幅分布", "TDJ_厚み分布", "TDJ_白度分布", "TDJ_整粒長さ分布", _
                               "TDJ_整粒幅分布", "TDJ_整粒厚み分布", "TDJ_整粒白度分布", "TDJ_食味判定", _
                               "TDJ_Main"}
    Dim sTables_O() As String = {"TDO_食味判定", "TDO_Main"}

    ''' <summary>
    ''' Recomputes the shown size whenever the user toggles inclusion of the per-sample files.
    ''' </summary>
    Private Sub SSCheck3_CheckedChanged(sender As Object, e As EventArgs) Handles SSCheck3.CheckedChanged
        SetFileSize()
    End Sub
End Class
