' Backs up, moves and imports Access database files between the live data folder in
' modS001.filePath5 and a folder the user picks, which is held in the shared modS001.DataFolder.
' Ribbon buttons switch the form between modes. Each mode clears the folder boxes through
' ButtonSettei, shows one command button and sets sTitleLabel for the folder dialog. The backup
' and master-move commands copy .mdb files out with FileSystemObject. The import commands open the
' picked folder's databases through ADO, check their tables against the live connections held in
' modS001, insert the rows inside one transaction per database and copy each new sample's files.
' After a measurement import, UpdateSampleInfo rebuilds the per-soft-number highest sample number
' table, and the user may then delete the source files.
Option Strict Off

Imports System.IO
Imports System.Collections.Generic
Imports GrapeCity.Win.Editors
Imports ADODB

Imports GrapeCity.Win.Buttons

Imports System.Data.OleDb
Imports System.Management

Public Class frmS0032

    '画面タイトル用HIT名称
    Dim sTitleLabel As String

    '*  Argument:
    '*      None
    '*  Return:
    '*      None
    '---------------------------------------------------------------------------
    'バックアップ　画面 Initial Startup
    '---------------------------------------------------------------------------
    Private Sub frmS0032_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '---------------------------------------------------------------------------
        'Settings Screen
        '---------------------------------------------------------------------------
        modS001.DataFolder = ""
        ' The form opens in measurement-data import mode. The settings below mirror the
        ' SSRibbon1_3 branch of SSRibbon1_Click, but without the SSRibbon1_5 changes.
        Me.Label1.Text = modS001.filePath4
        '---------------------------------------------------------------------------
        Me.Text1.Text = modS001.DataFolder
        Me.Text2.Text = modS001.DataFolder

        ' The second argument follows the same pattern every mode switch uses: the active ribbon
        ' button gets 1 and the rest get 0. The active button is then disabled so it cannot be
        ' chosen twice.
        modS001.SSR_ImageChg(Me.SSRibbon1_0, 0)
        modS001.SSR_ImageChg(Me.SSRibbon1_1, 0)
        modS001.SSR_ImageChg(Me.SSRibbon1_2, 0)
        modS001.SSR_ImageChg(Me.SSRibbon1_3, 1)
        modS001.SSR_ImageChg(Me.SSRibbon1_4, 0)

        Me.SSRibbon1_2.Enabled = True
        Me.SSRibbon1_4.Enabled = True
        Me.SSRibbon1_1.Enabled = True
        Me.SSRibbon1_3.Enabled = False

        ' ButtonSettei hides all four command buttons and clears the boxes and DataFolder again.
        ' It must therefore run before SSCommand4 is made visible below, or the button would be
        ' hidden again.
        ButtonSettei()

        ' SSPanel8_1 goes on top and SSPanel8_0 below it. Both import modes use this order, while
        ' the backup and master-move modes swap the two rows.
        Me.SSPanel8_1.Top = 32
        Me.SSPanel8_0.Top = 112
        Me.SSCommand4.Visible = True

        Label2_0.Text = "現在のデータ："
        Label2_1.Text = "読込む測定データ："

        sTitleLabel = "測定データ読込み"

        Me.Label3.Text = "測定データ出力で保存した測定データを取り込みます。" & vbCrLf

        sTitleLabel = "測定データ読込み"

    End Sub


    '*  Argument:
    '*  Return:
    '---------------------------------------------------------------------------
    'Close if the windows
    '---------------------------------------------------------------------------
    Private Sub frmS0032_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' DataFolder is module-level state shared with other forms, so it is emptied when this
        ' form closes rather than left holding the last picked folder.
        modS001.DataFolder = ""

    End Sub


    '*  Argument:
    '*      None
    '*  Return:
    '*      None
    '---------------------------------------------------------------------------
    'データマスタのバックアップ
    '---------------------------------------------------------------------------
    Private Sub SSCommand1_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSCommand1.Click

        Dim Backup_Exec As Integer

        Dim objFSO As Object

        ' Any exception outside the five per-file copies ends up in the outer Catch, which shows
        ' Err.Number and Err.Description. The Finally restores the cursor on every path, including
        ' the early Exit Sub returns.
        Try
            'USBKEYを持っていない場合終了させる
            Check_USBKEY()

            ' The path is read from Text1 on each click, so a typed edit counts as much as one
            ' picked in the dialog. A missing trailing backslash is added so file names can be
            ' appended directly: D:\bk becomes D:\bk\.
            modS001.DataFolder = Me.Text1.Text
            If modS001.DataFolder = "" Then
                setMessage(1, "フォルダが選択されていません。")
                Exit Sub
            End If

            If Microsoft.VisualBasic.Right(modS001.DataFolder, 1) <> "\" Then
                modS001.DataFolder = modS001.DataFolder & "\"
            End If

            'バックアップ先がもとのデータフォルダーかどうかをチェック
            If modS001.DataFolder = modS001.filePath5 Then
                setMessage(1, "すでに開かれているファイルなので選択できません。")
                Exit Sub
            End If

            ' The overwrite prompt appears when any one of the five database files already exists
            ' in the target. In both branches only a Yes answer goes on to the copies.
            If Dir(modS001.DataFolder & "Master.mdb") = "Master.mdb" Or _
                    Dir(modS001.DataFolder & "WData.mdb") = "WData.mdb" Or _
                    Dir(modS001.DataFolder & "BData.mdb") = "BData.mdb" Or _
                    Dir(modS001.DataFolder & "JData.mdb") = "JData.mdb" Or _
                    Dir(modS001.DataFolder & "OData.mdb") = "OData.mdb" Then
                Backup_Exec = MsgBox(Me.Text1.Text & "にはデータがすでに存在しています、上書きしますか？", MsgBoxStyle.YesNo, "ALVOTEC　米品質管理データベースソフト x64")
                '上書きしない　元に戻る
                If Backup_Exec = MsgBoxResult.No Then Exit Sub
            Else
                Backup_Exec = MsgBox(Me.Text1.Text & " へバックアップデータを保存しますか？", MsgBoxStyle.YesNo, "ALVOTEC　米品質管理データベースソフト x64")
                '上書きしない　元に戻る
                If Backup_Exec = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' The FileSystemObject is late bound, which Option Strict Off at the top of the file
            ' allows; copyfile is resolved at run time.
            objFSO = CreateObject("Scripting.FileSystemObject")

            'マスタ
            Try
                ' Each copy has its own empty Catch. A missing or locked source file therefore
                ' skips only that file, the remaining copies still run, and the completion message
                ' below is shown however many copies succeeded.
                objFSO.copyfile(modS001.filePath5 & "Master.mdb", modS001.DataFolder & "Master.mdb")
            Catch ex As Exception
            End Try

            'WData.mdb
            Try
                objFSO.copyfile(modS001.filePath5 & "WData.mdb", modS001.DataFolder & "WData.mdb")
            Catch ex As Exception
            End Try

            'BData.mdb
            Try
                objFSO.copyfile(modS001.filePath5 & "BData.mdb", modS001.DataFolder & "BData.mdb")
            Catch ex As Exception
            End Try

            'JData.mdb
            Try
                objFSO.copyfile(modS001.filePath5 & "JData.mdb", modS001.DataFolder & "JData.mdb")
            Catch ex As Exception
            End Try

            'OData.mdb
            Try
                objFSO.copyfile(modS001.filePath5 & "OData.mdb", modS001.DataFolder & "OData.mdb")
            Catch ex As Exception
            End Try

            setMessage(3, "バックアップが完了しました。")

        Catch ex As Exception
            setMessage(1, "エラーが発生しました。" & vbCrLf & Err.Number & vbCrLf & Err.Description)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Picks the folder for Text1, the box read by every command except the old-data import.
    ''' </summary>
    Private Sub SSRibbon2_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon2.Click
        ' Disabling the form blocks clicks on its other buttons until ShowFolderDialog returns.
        Me.Enabled = False

        Dim iProgress As Integer
        ' iProgress starts at 1 and is handed to ShowFolderDialog with the current mode's title.
        ' Text1 changes only when the returned path is non-empty and iProgress is still 1.
        ' Otherwise Text1 keeps its earlier text, even though DataFolder has already been
        ' overwritten by the call.
        iProgress = 1

        'フォルダー選択ダイアログ (表示する時に指定)
        modS001.DataFolder = ShowFolderDialog(0, iProgress, sTitleLabel)

        Me.Enabled = True

        'Goodを押してXボタンを押していなければTextに反映
        If modS001.DataFolder <> "" And iProgress = 1 Then
            Me.Text1.Text = modS001.DataFolder
        End If

    End Sub

    ''' <summary>
    ''' Imports the four measurement databases TDW, TDB, TDJ and TDO from the Text1 folder,
    ''' refreshes the sample-number tables and reports a count line per type.
    ''' </summary>
    Private Sub SSCommand4_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSCommand4.Click
        ' import_cnt receives each ImportSokuteiDB result: -1 when the file is absent, -2 on
        ' error, and otherwise the number of Main rows whose insert failed. tot_cnt receives the
        ' number of Main rows attempted. Only indexes 0 to 3 are filled.
        Dim import_cnt(4) As Integer
        Dim tot_cnt(4) As Integer

        Dim strMes As String
        Dim importData As String

        ' Each ImportSokuteiDB and UpdateSampleInfo call sets the cursor back to default when it
        ' finishes.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        'USBKEYを持っていない場合終了させる
        Check_USBKEY()

        ' TrimEnd followed by appending leaves exactly one trailing backslash: D:\in\\ and D:\in
        ' both become D:\in\.
        modS001.DataFolder = Me.Text1.Text.TrimEnd("\"c) + "\"
        If modS001.DataFolder = "" Then
            setMessage(1, "フォルダが選択されていません。")
            Exit Sub
        End If

        ' The four imports run in sequence, and each runs in its own transaction on its own live
        ' connection. A -2 for one type therefore leaves the rows already committed for the
        ' earlier types in place.
        importData = "TDW"
        import_cnt(0) = ImportSokuteiDB(importData, tot_cnt(0))

        importData = "TDB"
        import_cnt(1) = ImportSokuteiDB(importData, tot_cnt(1))

        importData = "TDJ"
        import_cnt(2) = ImportSokuteiDB(importData, tot_cnt(2))

        importData = "TDO"
        import_cnt(3) = ImportSokuteiDB(importData, tot_cnt(3))

        strMes = ""

        ' Worked example: with tot_cnt(0) = 10 and import_cnt(0) = 3, the line reads 10件中 7件登録
        ' 3件重複. UpdateSampleInfo runs for any non-negative result, including 0.
        Select Case import_cnt(0)
            Case -1
                strMes = strMes & "うるち精米 ファイルがありませんでした。" & vbCrLf

            Case -2
                strMes = strMes & "うるち精米 エラーのため処理できませんでした。" & vbCrLf

            Case Else
                importData = "TDW"
                Call UpdateSampleInfo(importData)

                strMes = strMes & "うるち精米 " & tot_cnt(0) & "件中 " & tot_cnt(0) - import_cnt(0) & "件登録 " & import_cnt(0) & "件重複" & vbCrLf
        End Select

        Select Case import_cnt(1)
            Case -1
                strMes = strMes & "うるち玄米 ファイルがありませんでした。" & vbCrLf

            Case -2
                strMes = strMes & "うるち玄米 エラーのため処理できませんでした。" & vbCrLf

            Case Else
                importData = "TDB"
                Call UpdateSampleInfo(importData)

                strMes = strMes & "うるち玄米 " & tot_cnt(1) & "件中 " & tot_cnt(1) - import_cnt(1) & "件登録 " & import_cnt(1) & "件重複" & vbCrLf
        End Select

        Select Case import_cnt(2)
            Case -1
                strMes = strMes & "醸造用玄米 ファイルがありませんでした。" & vbCrLf

            Case -2
                strMes = strMes & "醸造用玄米 エラーのため処理できませんでした。" & vbCrLf

            Case Else
                importData = "TDJ"
                Call UpdateSampleInfo(importData)

                strMes = strMes & "醸造用玄米 " & tot_cnt(2) & "件中 " & tot_cnt(2) - import_cnt(2) & "件登録 " & import_cnt(2) & "件重複" & vbCrLf

        End Select

        ' For TDO the label comes from MasName_Sokutei, which is defined outside this form.
        Select Case import_cnt(3)
            Case -1
                strMes = strMes & MasName_Sokutei & " ファイルがありませんでした。" & vbCrLf
            Case -2
                strMes = strMes & MasName_Sokutei & " エラーのため処理できませんでした。" & vbCrLf
            Case Else
                importData = "TDO"
                Call UpdateSampleInfo(importData)

                strMes = strMes & MasName_Sokutei & " " & tot_cnt(3) & "件中 " & tot_cnt(3) - import_cnt(3) & "件登録 " & import_cnt(3) & "件重複" & vbCrLf

        End Select

        ' All four result lines are shown together in a single message.
        setMessage(2, strMes)

        ' Deletion is offered unless the chosen folder is the live data folder, and runs only for
        ' the types whose import did not fail. For each it removes the sample folders listed in
        ' the source database and then the database; Master.mdb is not touched.
        If modS001.DataFolder <> modS001.filePath5 AndAlso setMessage(4, "移動元データを削除しますか？") Then
            'データの削除
            If import_cnt(0) >= 0 Then DeleteGazouFile("W")
            If import_cnt(1) >= 0 Then DeleteGazouFile("B")
            If import_cnt(2) >= 0 Then DeleteGazouFile("J")
            If import_cnt(3) >= 0 Then DeleteGazouFile("O")
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns 1 once the folders and the database file have been processed. Returns 0 when the
    ''' database is absent or when opening or reading it throws.
    ''' </summary>
    Private Function DeleteGazouFile(ByRef sData As String) As Integer

        Dim con As ADODB.Connection
        Dim objFSO As Object
        Dim rs As ADODB.Recordset
        Dim strSQL As String
        Dim i As Integer
        Dim strSoft As String
        Dim strDir As String

        con = New ADODB.Connection
        rs = New ADODB.Recordset
        objFSO = CreateObject("Scripting.FileSystemObject")

        Try
            '画像ファイルの削除
            If Dir(modS001.DataFolder & sData & "Data.mdb") <> "" Then
                ' The database opened here is the copy in the picked folder, not the live one.
                ' When that file is absent, the function returns 0 before deleting anything.
                con.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" + modS001.DataFolder & sData & "Data.mdb"
                con.Open()
            Else
                DeleteGazouFile = 0
                Exit Function
            End If

            ' Each row of the source _Main table names one sample folder. With ソフトNo 12 and サンプルNo
            ' 345, the folder deleted is DataFolder & 00000012_00000345, the same D8 naming the
            ' import uses when copying sample files.
            strSQL = "SELECT * FROM TD" & sData & "_Main"
            ' A static cursor is used so that RecordCount gives the number of rows the For loop
            ' walks.
            rs.Open(strSQL, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

            For i = 1 To rs.RecordCount
                strSoft = CLng(rs.Fields("ソフトNo").Value).ToString("D8")
                strDir = CLng(rs.Fields("サンプルNo").Value).ToString("D8")

                Try
                    ' The delete is recursive. A folder that is missing or cannot be removed is
                    ' ignored, and the loop moves on to the next row.
                    System.IO.Directory.Delete(modS001.DataFolder & strSoft & "_" & strDir, True)
                Catch ex As Exception

                End Try

                rs.MoveNext()
            Next i

            ' Both the recordset and the connection are closed before the delete, so this process
            ' no longer holds the .mdb open when it is removed.
            rs.Close()

            con.Close()

            '測定データの削除
            Try
                ' A failure to delete the file is ignored, and the function still returns 1.
                System.IO.File.Delete(modS001.DataFolder & sData & "Data.mdb")
            Catch ex As Exception

            End Try

            Return 1

        Catch ex As Exception
            DeleteGazouFile = 0

        Finally
            ' State 0 is the ADO closed state, so only objects still open after an early exit or
            ' exception are closed here.
            Me.Cursor = System.Windows.Forms.Cursors.Default

            If rs.State <> 0 Then
                rs.Close()
            End If

            If con.State <> 0 Then
                con.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Copies one measurement database from the picked folder into the live database behind a
    ''' modS001 connection. sName selects the table prefix, the connection, the table list and the
    ''' per-sample file names. Returns -1 when the file is absent, and -2 for an unknown name, an
    ''' open failure, a schema mismatch or any later error. Otherwise it returns h.Count, the number
    ''' of Main rows whose insert failed. iTotal returns the number of Main rows attempted.
    ''' </summary>
    Private Function ImportSokuteiDB(ByRef sName As String, ByRef iTotal As Integer) As Integer
        Dim con As ADODB.Connection          '接続
        Dim conm As ADODB.Connection         '接続(Master)
        Dim rsMaster As ADODB.Recordset     'ﾚｺｰﾄﾞｾｯﾄ
        Dim rsSoku As ADODB.Recordset       'ﾚｺｰﾄﾞｾｯﾄ
        Dim tbname() As String
        Dim strSQL As String
        Dim i As Integer
        Dim j As Integer
        Dim h As System.Collections.Hashtable
        Dim targetDB As String
        Dim targetDetail As String
        Dim targetFeft As String
        Dim targetSaigen As String

        rsMaster = New ADODB.Recordset
        rsSoku = New ADODB.Recordset
        con = New ADODB.Connection
        ' conm is only ever set to a shared live connection. This function begins and ends a
        ' transaction on it but never closes it.
        conm = Nothing

        ' h holds the 8-digit key of every Main row whose insert failed. Rows in the later tables
        ' with such a key are skipped, so detail rows are not added for a sample whose Main row
        ' was rejected.
        h = New System.Collections.Hashtable
        iTotal = 0

        Dim dataName As String
        dataName = sName

        Select Case dataName
            Case "TDW"
                conm = modS001.mCn2
                ' Main has to be first in each list, because h must be filled from Main before the
                ' other tables are read. TDO lists only Main and 食味判定 and has empty file names, so
                ' no per-sample files are matched for it.
                tbname = {"Main", "重比測定値", "粒比測定値", "粒測定値", "整粒厚み分布", "整粒長さ分布", "整粒白度分布", "整粒幅分布", "長さ分布", "白度分布", "幅分布", "厚み分布", "食味判定"}
                targetDB = "WData"
                targetDetail = "WDetail"
                targetFeft = "WFeature"
                targetSaigen = "W_"
            Case "TDB"
                conm = modS001.mCn4
                tbname = {"Main", "重比測定値", "粒比測定値", "粒測定値", "整粒厚み分布", "整粒長さ分布", "整粒白度分布", "整粒幅分布", "長さ分布", "白度分布", "幅分布", "厚み分布", "食味判定"}
                targetDB = "BData"
                targetDetail = "BDetail"
                targetFeft = "BFeature"
                targetSaigen = "B_"
            Case "TDJ"
                conm = modS001.mCn6
                tbname = {"Main", "重比測定値", "粒比測定値", "粒測定値", "整粒厚み分布", "整粒長さ分布", "整粒白度分布", "整粒幅分布", "長さ分布", "白度分布", "幅分布", "厚み分布", "食味判定"}
                targetDB = "JData"
                targetDetail = "JDetail"
                targetFeft = "JFeature"
                targetSaigen = "J_"
            Case "TDO"
                conm = modS001.mCn8
                tbname = {"Main", "食味判定"}
                targetDB = "OData"
                targetDetail = ""
                targetFeft = ""
                targetSaigen = ""
            Case Else
                Return -2
        End Select

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        '一時保存先に存在するものを調べる
        Try
            ' The open has its own Try so that an unreadable file returns -2 before any
            ' transaction is begun on the live connection.
            If Dir(modS001.DataFolder & targetDB & ".mdb") <> "" Then
                con.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" + modS001.DataFolder & targetDB & ".mdb"
                con.Open()
            Else
                Return -1
            End If
        Catch ex As Exception
            Return -2
        End Try

        ' From here on, every write goes into one transaction on conm. Each Return in the schema
        ' check rolls it back first, and the outer Catch rolls back on any other error.
        Try
            'Constを使用している
            conm.BeginTrans()

            'テーブル構造のチェック
            For Each Table In tbname

                ' Each table is checked position by position: the column count must match, then
                ' the name and ADO type at each index. A column that is reordered fails just as a
                ' missing one does.
                strSQL = "SELECT * FROM " & sName & "_" & Table
                rsSoku.Open(strSQL, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                rsMaster.Open(strSQL, conm, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

                'フィールド数のチェック
                If rsSoku.Fields.Count <> rsMaster.Fields.Count Then
                    conm.RollbackTrans()
                    Return -2
                End If

                'すべてのフィールドチェック
                For i = 0 To rsSoku.Fields.Count - 1
                    'フィールド名チェック
                    If rsSoku.Fields(i).Name <> rsMaster.Fields(i).Name Then
                        conm.RollbackTrans()
                        Return -2
                    End If
                    'フィールドタイプのチェック
                    If rsSoku.Fields(i).Type <> rsMaster.Fields(i).Type Then
                        conm.RollbackTrans()
                        Return -2
                    End If
                Next i

                ' Both recordsets are closed at the end of each table so the same objects can be
                ' reopened for the next table.
                rsSoku.Close()
                rsMaster.Close()
            Next



            Dim fso As Object
            Dim h_Hash As System.Collections.Hashtable
            fso = CreateObject("Scripting.FileSystemObject")
            h_Hash = New System.Collections.Hashtable
            ' iTotal is reset again so that only rows reaching an insert in the loop below are
            ' counted.
            iTotal = 0
            'テーブルすべてのデータを取得

            For Each Table In tbname
                strSQL = "SELECT * FROM " & sName & "_" & Table
                rsSoku.Open(strSQL, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

                If rsSoku.RecordCount > 0 Then

                    For i = 0 To rsSoku.RecordCount - 1

                        Dim strSoft As String
                        Dim strSa As String
                        Dim strSuku As String

                        ' ソフトNo 12 and サンプルNo 345 give the key 00000012_00000345. This is the same
                        ' text later used as the sample folder name.
                        strSoft = CLng(rsSoku.Fields("ソフトNo").Value).ToString("D8")
                        strSa = CLng(rsSoku.Fields("サンプルNo").Value).ToString("D8")
                        strSuku = strSoft & "_" & strSa

                        'すでに存在する場合処理をスキップ();
                        If h.ContainsKey(strSuku) Then
                            ' MoveNext has to come before Continue For, or every later pass of the
                            ' loop would read the same row again.
                            rsSoku.MoveNext()
                            Continue For
                        End If

                        'SuccessHashにソフト番号，サンプル番号がまだ入っていなければINSERTを試みる；
                        'WData.mdbへのインポートの場合
                        'WData.mdbに既にインポート済みの場合はMasterへのインポートの場合はh.ContainsKey(strSuku)にかかるので、仕分けは不要；

                        If h_Hash.ContainsKey(CLng(strSoft)) Then
                            ' h_Hash keeps the largest サンプルNo for each ソフトNo, the same rule
                            ' UpdateSampleInfo applies.
                            If h_Hash.Item(CLng(strSoft)) < CLng(strSa) Then
                                h_Hash.Item(CLng(strSoft)) = CLng(strSa)
                            End If
                        Else
                            h_Hash.Item(CLng(strSoft)) = CLng(strSa)
                        End If

                        ' The column list contains every field except Sort, in recordset order.
                        ' The values loop below walks the same order, so each value lines up with
                        ' its name.
                        strSQL = "INSERT INTO " & sName & "_" & Table & " ( "

                        For j = 0 To rsSoku.Fields.Count - 1
                            '後で自動的に加わるものは抜かす
                            If rsSoku.Fields(j).Name = "Sort" Then
                                Continue For
                            End If

                            strSQL = strSQL & rsSoku.Fields(j).Name & ", "

                        Next j
                        ' Trimming removes the trailing comma and space left by the loop, so (a,
                        ' b, becomes (a, b.
                        strSQL = strSQL.TrimEnd(" "c).TrimEnd(","c) & " ) VALUES ( "

                        For j = 0 To rsSoku.Fields.Count - 1

                            Dim DoField As ADODB.Field
                            DoField = rsSoku.Fields(j)
                            'SortはAccessが自動的に入れるものなので、こちらでは入れない
                            If DoField.Name = "Sort" Then
                                Continue For
                            End If

                            ' Fields with these ADO type codes are written as quoted literals with
                            ' each apostrophe doubled, and a Null becomes the keyword NULL.
                            If DoField.Type = 202 Or DoField.Type = 203 Or DoField.Type = 200 Or DoField.Type = 201 Or DoField.Type = 7 Or DoField.Type = 133 Or DoField.Type = 134 Then

                                'INSERTするデータに'をつけておく
                                If Not IsDBNull(DoField.Value) Then
                                    strSQL = strSQL + ("'" & ("" & DoField.Value).Replace("'", "''") & "'")
                                Else
                                    strSQL = strSQL + "NULL"
                                End If
                            Else
                                'ブール値の場合TrueFalseの文字列が入っている場合がある
                                If DoField.Type = DataTypeEnum.adBoolean Then
                                    ' For Boolean fields, a Null or a value that CBool cannot
                                    ' convert is written as False; any other value is written as
                                    ' True or False.
                                    Try
                                        If IsDBNull(DoField.Value) Then
                                            strSQL = strSQL & "False"
                                        Else
                                            strSQL = strSQL + IIf(CBool(DoField.Value), "True", "False")
                                        End If
                                    Catch ex As Exception
                                        strSQL = strSQL & "False"
                                    End Try
                                Else
                                    ' Every other type writes 0 for a Null or a conversion error.
                                    ' Otherwise ToSqlLiteral renders the value, quoting it only
                                    ' when it arrives as a String.
                                    Try
                                        If IsDBNull(DoField.Value) Then
                                            strSQL = strSQL & "0"
                                        Else
                                            strSQL = strSQL + ToSqlLiteral(DoField.Value)
                                        End If
                                    Catch ex As Exception
                                        strSQL = strSQL & "0"
                                    End Try

                                End If

                            End If
                            DoField = Nothing

                            strSQL = strSQL & ", "

                        Next j
                        strSQL = strSQL.TrimEnd(" "c).TrimEnd(","c) & " ); "

                        '写真の処理
                        If Table = "Main" Then
                            ' A failed Main insert is not treated as an error. Its key is added to
                            ' h, which counts the row as a duplicate in the result and makes the
                            ' later tables skip that sample.
                            iTotal = iTotal + 1
                            Try
                                conm.Execute(strSQL, , CommandTypeEnum.adCmdText)
                            Catch ex As Exception
                                h.Add(strSuku, 0)
                            End Try

                            '写真の保存
                            If Not h.ContainsKey(strSuku) Then
                                ' Files are copied only for samples whose Main row has just been
                                ' inserted.
                                Dim sMainTemp As String() '一時退避
                                Dim strMain As String

                                sMainTemp = strSuku.Split("_"c)
                                strMain = CLng(sMainTemp(0)).ToString("D8") & "_" & CLng(sMainTemp(1)).ToString("D8")

                                'ファイルがあるかどうかを調べる
                                '先にフォルダーを作成する()

                                Dim strMoto As String
                                Dim strSinki As String

                                ' strMoto is the sample's folder under the picked folder, and
                                ' strSinki is the folder of the same name under the live folder
                                ' modS001.filePath5.
                                strMoto = modS001.DataFolder & strMain & "\"
                                strSinki = modS001.filePath5 & strMain & "\"

                                ' Dir returns the bare file name when the file exists, so
                                ' comparing the result with the name tests for existence. Without
                                ' the detail database, nothing is copied for the sample, not even
                                ' the images.
                                If Dir(strMoto & targetDetail & ".mdb") = targetDetail & ".mdb" Then

                                    'フォルダー作成
                                    Try
                                        ' createfolder raises an error when the folder already
                                        ' exists. The empty Catch absorbs it so the copy can go
                                        ' ahead.
                                        fso.createfolder(strSinki)
                                    Catch ex As Exception

                                    End Try

                                    ' This copy has no local Catch. An exception here reaches the
                                    ' outer Catch, which rolls back every insert of this type and
                                    ' returns -2.
                                    fso.copyfile(strMoto & targetDetail & ".mdb", strSinki & targetDetail & ".mdb")

                                    'サンプル　特徴量マスター（読み出し編集可能）
                                    If Dir(strMoto & targetFeft & ".mdb") = targetFeft & ".mdb" Then
                                        fso.copyfile(strMoto & targetFeft & ".mdb", strSinki & targetFeft & ".mdb")
                                    End If

                                    '離れ画像 外観・整粒
                                    '（格納用ファイル）
                                    If Dir(strMoto & targetSaigen & "1.jpg") = targetSaigen & "1.jpg" Then
                                        ' Up to four images are copied, named with the type prefix
                                        ' plus 1 to 4, such as W_1.jpg. Each one is copied only if
                                        ' it exists.
                                        fso.copyfile(strMoto & targetSaigen & "1.jpg", strSinki & targetSaigen & "1.jpg")
                                    End If

                                    If Dir(strMoto & targetSaigen & "2.jpg") = targetSaigen & "2.jpg" Then
                                        fso.copyfile(strMoto & targetSaigen & "2.jpg", strSinki & targetSaigen & "2.jpg")
                                    End If
                                    '寄り画像  整粒
                                    '（格納用ファイル）
                                    If Dir(strMoto & targetSaigen & "3.jpg") = targetSaigen & "3.jpg" Then
                                        fso.copyfile(strMoto & targetSaigen & "3.jpg", strSinki & targetSaigen & "3.jpg")
                                    End If

                                    If Dir(strMoto & targetSaigen & "4.jpg") = targetSaigen & "4.jpg" Then
                                        fso.copyfile(strMoto & targetSaigen & "4.jpg", strSinki & targetSaigen & "4.jpg")
                                    End If

                                End If

                            End If

                        Else
                            ' Non-Main inserts have no local Catch, so any exception here rolls
                            ' back the whole type and returns -2.
                            conm.Execute(strSQL, , CommandTypeEnum.adCmdText)
                        End If

                        rsSoku.MoveNext()

                    Next i
                End If

                rsSoku.Close()

            Next

            ' The commit happens only after every table has been copied, so the live database
            ' receives all of this type's rows or none of them.
            conm.CommitTrans()

            Return h.Count

        Catch ex As Exception
            conm.RollbackTrans()
            MsgBox(ex.Message)

            Return -2

        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default

            ' Only the source connection and the two recordsets are closed here; conm stays open.
            If rsSoku.State <> 0 Then
                rsSoku.Close()
            End If

            If con.State <> 0 Then
                con.Close()
            End If

            If rsMaster.State <> 0 Then
                rsMaster.Close()
            End If
        End Try

    End Function

    '*  Argument:
    '*      None
    '*  Return:
    '*      [Boolean]True/[Boolean]False
    '---------------------------------------------------------------------------
    'サンプル情報テーブルのデータ化
    '　サンプルNo入りのデータの取込が行われたので、
    '---------------------------------------------------------------------------
    Private Function UpdateSampleInfo(ByRef sName As String) As Boolean
        ' sName selects one live connection. The whole live <sName>_Main table, including the rows
        ' just imported, is read, and <sName>_サンプル番号 is rewritten with the highest サンプルNo found
        ' for each ソフトNo.
        Dim rsSokutei As ADODB.Recordset     'ﾚｺｰﾄﾞｾｯﾄ
        Dim con As ADODB.Connection          '接続
        Dim h As System.Collections.Hashtable

        Dim strSql As String
        Dim i As Integer
        Dim lngSoftKey As Long
        Dim lngSampleKey As Long

        rsSokutei = New ADODB.Recordset
        ' con stays Nothing only for an unknown name, and that case returns False before con is
        ' used.
        con = Nothing
        h = New System.Collections.Hashtable

        Dim tname As String
        tname = sName

        Select Case tname
            Case "TDW"
                con = modS001.mCn2
            Case "TDB"
                con = modS001.mCn4
            Case "TDJ"
                con = modS001.mCn6
            Case "TDO"
                con = modS001.mCn8
            Case Else
                Return False
        End Select

        Try
            ' The deletes and inserts below share this transaction, so the table is either
            ' rewritten completely or left unchanged.
            con.BeginTrans()

            rsSokutei.Open("SELECT * FROM " & sName & "_Main", con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

            '該当データを捜査
            If rsSokutei.RecordCount > 0 Then

                ' Example: Main rows (1,5), (1,9) and (2,3) leave h = {1:9, 2:3}, which produces
                ' two delete-and-insert pairs below.
                For i = 1 To rsSokutei.RecordCount

                    lngSoftKey = CLng(rsSokutei.Fields("ソフトNo").Value)
                    lngSampleKey = CLng(rsSokutei.Fields("サンプルNo").Value)

                    ' h keeps the largest サンプルNo seen for each soft number.
                    If h.ContainsKey(lngSoftKey) Then
                        If h.Item(lngSoftKey) < lngSampleKey Then
                            h.Item(lngSoftKey) = lngSampleKey
                        End If
                    Else
                        h.Item(lngSoftKey) = lngSampleKey
                    End If

                    rsSokutei.MoveNext()

                Next i
            End If

            ' The recordset is closed before writing, because only the maxima in h are needed from
            ' here on.
            rsSokutei.Close()

            'データを登録
            For Each key As Long In h.Keys
                'キーの重複を避ける
                strSql = "DELETE FROM " + sName & "_サンプル番号 WHERE ソフトNo = " & key
                ' A failed DELETE is ignored. The INSERT below has no local Catch, so an exception
                ' there rolls back every delete and insert made by this call.
                Try
                    con.Execute(strSql)
                Catch ex As Exception

                End Try

                ' The INSERT has no column list, so the table's columns must be exactly these two,
                ' in the order ソフトNo then サンプルNo.
                strSql = "INSERT INTO " + sName & "_サンプル番号 VALUES ( " & key & "," & h(key) & ")"
                con.Execute(strSql)
            Next

            con.CommitTrans()
            Return True

        Catch ex As Exception
            MsgBox(ex.Message)
            con.RollbackTrans()

            Return False

        Finally
            ' Only the recordset is closed here; the shared connection stays open.
            Me.Cursor = System.Windows.Forms.Cursors.Default

            If rsSokutei.State <> 0 Then
                rsSokutei.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Imports Master.mdb from the Text1 folder into the live master database. Deleting the source
    ''' file is offered only after a successful import.
    ''' </summary>
    Private Sub SSCommand3_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSCommand3.Click

        Dim objFSO As Object

        'USBKEYを持っていない場合終了させる
        Check_USBKEY()

        ' Same path normalisation as the other commands, so a folder with or without a trailing
        ' backslash ends up with exactly one.
        modS001.DataFolder = Me.Text1.Text.TrimEnd("\"c) + "\"
        If modS001.DataFolder = "" Then
            setMessage(1, "フォルダが選択されていません。")
            Exit Sub
        End If

        'MASTERDBからのインポート
        If ImportMasterDB() Then
            ' Only Master.mdb is offered for deletion, and only after a successful import from a
            ' folder other than the live data folder.
            If modS001.DataFolder <> modS001.filePath5 AndAlso setMessage(4, "マスタ読み込みに成功しました。" & vbCrLf & "移動元ファイルを削除しますか？") Then
                objFSO = CreateObject("Scripting.FileSystemObject")

                Try
                    ' A failed delete is ignored, and no message reports it.
                    objFSO.DeleteFile(modS001.DataFolder & "Master.mdb")
                Catch ex As Exception

                End Try

            End If
        Else
            ' This message appears both when the file is absent and when the import throws or
            ' finds different columns.
            setMessage(1, "マスタ読み込みに失敗しました。")
        End If

    End Sub

    'MasterDBをインポート；
    Private Function ImportMasterDB() As Boolean
        ' Returns True after inserting every row it could from the listed tables of the picked
        ' Master.mdb into the live master connection. Returns False when the file is absent or
        ' cannot be opened, when a table's column names differ, or on any other error; after a
        ' transaction has begun, it is rolled back first.
        Dim con As ADODB.Connection          '接続
        Dim conm As ADODB.Connection         '接続(Master)
        Dim rsMaster As ADODB.Recordset     'ﾚｺｰﾄﾞｾｯﾄ
        Dim rsSoku As ADODB.Recordset       'ﾚｺｰﾄﾞｾｯﾄ
        Dim tbname() As String
        Dim strSQL As String
        Dim i As Integer
        Dim j As Integer

        rsMaster = New ADODB.Recordset
        rsSoku = New ADODB.Recordset
        con = New ADODB.Connection
        Dim masterFile As String = "Master.mdb"
        ' mCn1 is the shared live master connection, used here both for the schema check and for
        ' the inserts.
        conm = modS001.mCn1

        tbname = {"TM_一覧表示", "TM_自由項目１", "TM_自由項目２", "TM_自由項目３", "TM_自由項目４", "TM_重量係数", "TM_認定", "TM_品位", "TM_品種", "初期値"}

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        'コピー元に存在するものを調べる
        Try
            If Dir(DataFolder & masterFile) <> "" Then
                con.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" + DataFolder & masterFile
                con.Open()
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Try
            'Constを使用している
            conm.BeginTrans()

            Dim intFechaCountSoku As Integer
            Dim intFechaCountMas As Integer

            Dim listSoku As List(Of String)
            Dim listMas As List(Of String)
            Dim sName As String

            'テーブル構造のチェック
            For Each Table In tbname
                sName = Table

                strSQL = "SELECT * FROM " & sName
                rsSoku.Open(strSQL, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                rsMaster.Open(strSQL, conm, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

                'フィールド数のチェック
                intFechaCountSoku = rsSoku.Fields.Count
                intFechaCountMas = rsMaster.Fields.Count

                ' Only names are compared, and they are sorted first. Column order and types
                ' therefore do not matter here, unlike in ImportSokuteiDB.
                listSoku = New List(Of String)
                listMas = New List(Of String)
                For i = 0 To intFechaCountSoku - 1
                    listSoku.Add(rsSoku.Fields(i).Name)
                Next i

                For i = 0 To intFechaCountMas - 1
                    listMas.Add(rsMaster.Fields(i).Name)
                Next i

                ' バージョンアップされて増えた場合のみこの処理
                '初期値テーブルだけはバージョンアップで画像を表裏をいれたので、
                'もとのDBファイルでは画像裏がないのでその対処；
                If sName = "初期値" Then
                    ' A source 初期値 table without 画像裏 gets the name added to its list, so it still
                    ' matches a live table that has the column. The insert loop below supplies the
                    ' missing value.
                    If listSoku.IndexOf("画像裏") < 0 Then
                        listSoku.Add("画像裏")
                    End If
                End If

                'フィールド名のソート
                listSoku.Sort()
                listMas.Sort()

                'フィールド数が一致しないならエラー
                If listSoku.Count <> listMas.Count Then
                    ' A count mismatch rolls back and returns False before any row is inserted.
                    conm.RollbackTrans()
                    Return False
                End If

                'すべてのフィールドチェック
                For i = 0 To listSoku.Count - 1

                    'フィールド名チェック
                    If listSoku(i) <> listMas(i) Then
                        conm.RollbackTrans()
                        Return False
                    End If

                Next i

                ' Both recordsets are closed before the next table so the same objects can be
                ' reopened.
                rsSoku.Close()
                rsMaster.Close()
            Next


            ' IContinue records whether the current source row has a 画像裏 column, and it is reset
            ' for every row.
            Dim IContinue As Boolean

            For Each Table In tbname
                sName = Table

                strSQL = "SELECT * FROM " & sName

                rsSoku.Open(strSQL, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

                If rsSoku.RecordCount > 0 Then
                    For i = 0 To rsSoku.RecordCount - 1
                        'フィールドごとに調べる
                        IContinue = False

                        strSQL = "INSERT INTO " & sName & " ( "

                        For j = 0 To rsSoku.Fields.Count - 1

                            'IDはAccessが自動的に入れるものなので、こちらでは入れない
                            If rsSoku.Fields(j).Name = "ID" Then
                                Continue For
                            End If

                            'かつバージョンアップで増えた場合は　画像裏のみ対処；
                            If rsSoku.Fields(j).Name = "画像裏" Then
                                ' The flag is set while the column names are collected, and the
                                ' values loop below relies on it.
                                IContinue = True
                            End If

                            strSQL = strSQL & rsSoku.Fields(j).Name & ", "

                        Next j

                        '初期値テーブルに画像裏がない場合
                        If sName = "初期値" And IContinue = False Then
                            ' When the source 初期値 has no 画像裏, the column is added at the end of
                            ' the list, and False is added at the same position in the values.
                            ' This keeps the two lists aligned.
                            strSQL = strSQL & "画像裏, "
                        End If

                        strSQL = strSQL.TrimEnd(" "c).TrimEnd(","c) & " ) VALUES ( "

                        For j = 0 To rsSoku.Fields.Count - 1
                            Dim DoField As ADODB.Field
                            DoField = rsSoku.Fields(j)

                            'IDはAccessが自動的に入れるものなので、こちらでは入れない
                            If DoField.Name = "ID" Then
                                Continue For
                            End If

                            ' The quoting rule matches ImportSokuteiDB, with a trailing space
                            ' after each value that the final trim does not remove.
                            If DoField.Type = 202 Or DoField.Type = 203 Or DoField.Type = 200 Or DoField.Type = 201 Or DoField.Type = 7 Or DoField.Type = 133 Or DoField.Type = 134 Then
                                'INSERTするデータに'をつけておく
                                strSQL = strSQL + IIf(Not IsDBNull(DoField.Value), "'" & ("" & DoField.Value).Replace("'", "''") & "' ", "NULL ")
                            Else
                                Try
                                    ' IIf evaluates both of its arguments, so ToSqlLiteral runs
                                    ' even for a Null before 0 is chosen. The Catch turns any
                                    ' exception into 0.
                                    strSQL = strSQL + IIf(IsDBNull(DoField.Value), 0, ToSqlLiteral(DoField.Value))
                                Catch ex As Exception
                                    strSQL = strSQL + "0"
                                End Try

                            End If

                            DoField = Nothing

                            strSQL = strSQL & ", "

                        Next j

                        '初期値テーブルに画像裏がない場合
                        If sName = "初期値" And IContinue = False Then
                            strSQL = strSQL & "False, "
                        End If

                        strSQL = strSQL.TrimEnd(" "c).TrimEnd(","c) + ")"

                        Try
                            ' A failed insert here neither stops the import nor rolls back earlier
                            ' rows; only the schema check and unexpected errors cause a rollback.
                            conm.Execute(strSQL)
                            'すでに存在するデータはスキップする．
                        Catch ex As Exception

                        End Try

                        rsSoku.MoveNext()
                    Next i
                End If

                rsSoku.Close()
            Next

            ' The commit covers every table, so the rows inserted into all ten tables become
            ' visible together.
            conm.CommitTrans()

            Return True

        Catch ex As Exception
            conm.RollbackTrans()
            MsgBox(ex.Message)

            Return False

        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default

            ' Only the source connection and the two recordsets are closed; mCn1 stays open for
            ' the rest of the program.
            If rsSoku.State <> 0 Then
                rsSoku.Close()
            End If

            If con.State <> 0 Then
                con.Close()
            End If

            If rsMaster.State <> 0 Then
                rsMaster.Close()
            End If
        End Try

    End Function

    '文字列の値は引用符で囲み、それ以外はそのまま文字列化する
    Private Function ToSqlLiteral(ByVal value As Object) As String
        ' Strings are quoted with each apostrophe doubled, so it's becomes 'it''s'.
        If TypeOf value Is String Then
            Return "'" & CStr(value).Replace("'", "''") & "'"
        End If
        ' Any non-string value is turned into text by concatenation, for example 12 becomes 12
        ' with no quotes.
        Return "" & value
    End Function

    ''' <summary>
    ''' Copies the live Master.mdb to the Text1 folder after a confirmation, overwriting any
    ''' Master.mdb already there.
    ''' </summary>
    Private Sub SSCommand6_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSCommand6.Click
        'バックアップオペレーション 
        Dim Backup_Exec As Integer
        Dim objFSO As Object

        ' Any runtime error below, including a failed copyfile, jumps to Err_, which reports it
        ' and restores the cursor.
        On Error GoTo Err_

        'USBKEYを持っていない場合終了させる
        Check_USBKEY()

        ' TrimEnd followed by appending leaves exactly one trailing backslash.
        modS001.DataFolder = Me.Text1.Text.TrimEnd("\"c) & "\"
        If modS001.DataFolder = "" Then
            setMessage(1, "フォルダが選択されていません。")
            Exit Sub
        End If

        ' The normalised path is written back to Text1, so the prompts below show it with its
        ' trailing backslash.
        If modS001.DataFolder <> "" Then
            Me.Text1.Text = modS001.DataFolder
        End If

        If Microsoft.VisualBasic.Right(modS001.DataFolder, 1) <> "\" Then
            modS001.DataFolder = modS001.DataFolder & "\"
        End If

        'バックアップ先がもとのデータフォルダーかどうかをチェック
        If modS001.DataFolder = modS001.filePath5 Then
            ' Copying onto the live folder itself is refused before any prompt is shown.
            setMessage(1, "すでに開かれているファイルなので選択できません。")
            Exit Sub
        End If

        ' The prompt text depends on whether a Master.mdb is already in the target, and only a Yes
        ' answer continues in either case.
        If Dir(modS001.DataFolder & "Master.mdb") = "Master.mdb" Then
            Backup_Exec = MsgBox(Me.Text1.Text & "にはマスターデータがすでに存在しています、上書きしますか？", MsgBoxStyle.YesNo, "ALVOTEC　米品質管理データベースソフト x64")
            '上書きしない　元に戻る
            If Backup_Exec = MsgBoxResult.No Then Exit Sub
        Else
            Backup_Exec = MsgBox(Me.Text1.Text & "へマスターデータを保存しますか？", MsgBoxStyle.YesNo, "ALVOTEC　米品質管理データベースソフト x64")
            '上書きしない　元に戻る
            If Backup_Exec = MsgBoxResult.No Then Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        objFSO = CreateObject("Scripting.FileSystemObject")
        ' Only Master.mdb is copied here, unlike the backup command, which copies all five
        ' databases.
        objFSO.copyfile(modS001.filePath5 & "Master.mdb", modS001.DataFolder & "Master.mdb")

        setMessage(3, "マスターデータの移動が完了しました。")

        Me.Cursor = System.Windows.Forms.Cursors.Default

        Exit Sub

Err_:
        setMessage(1, "エラーが発生しました。" & vbCrLf & Err.Number & vbCrLf & Err.Description)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Sub

    End Sub
    ''' <summary>
    ''' Imports an older-layout measurement database. Only columns present on both sides with the
    ''' same type are copied. For each newly inserted sample, the five tables in tbbaseinfo are not
    ''' read from the source and instead get one row holding just ソフトNo and サンプルNo. Returns -1 for
    ''' an unknown name or a missing file, -2 on an open failure or any later error, and otherwise
    ''' the number of Main rows whose insert failed; iTotal counts the Main rows attempted.
    ''' </summary>
    Private Function ImportOldSokuteiDB(ByRef sName As String, ByRef iTotal As Integer) As Integer
        Dim con As ADODB.Connection          '接続
        Dim conm As ADODB.Connection         '接続(Master)
        Dim objFSO As Object
        Dim rsMaster As ADODB.Recordset     'ﾚｺｰﾄﾞｾｯﾄ
        Dim rsSoku As ADODB.Recordset       'ﾚｺｰﾄﾞｾｯﾄ
        Dim i As Integer

        Dim tbname() As String
        Dim tbbaseinfo() As String
        Dim targetDB As String
        Dim targetDetail As String
        Dim targetFeft As String
        Dim targetSaigen As String
        Dim strSQL As String

        rsMaster = New ADODB.Recordset
        rsSoku = New ADODB.Recordset
        con = New ADODB.Connection

        ' h holds the key of each Main row whose insert failed, so later tables skip that sample.
        Dim h As System.Collections.Hashtable
        h = New System.Collections.Hashtable

        Dim dataName As String
        dataName = sName

        Select Case dataName
            Case "TDW"
                conm = modS001.mCn2
                ' Main is first in tbname, so h is filled before the other tables are read.
                tbname = {"Main", "重比測定値", "粒比測定値", "粒測定値", "長さ分布", "白度分布", "幅分布", "厚み分布"}
                tbbaseinfo = {"整粒厚み分布", "整粒長さ分布", "整粒白度分布", "整粒幅分布", "食味判定"}

                'データ分析ファイル用
                targetDB = "WData"
                targetDetail = "WDetail"
                targetFeft = "WFeature"
                targetSaigen = "W_"

            Case "TDB"
                conm = modS001.mCn4
                tbname = {"Main", "重比測定値", "粒比測定値", "粒測定値", "長さ分布", "白度分布", "幅分布", "厚み分布"}
                tbbaseinfo = {"整粒厚み分布", "整粒長さ分布", "整粒白度分布", "整粒幅分布", "食味判定"}
                'データ分析ファイル用
                targetDB = "BData"
                targetDetail = "BDetail"
                targetFeft = "BFeature"
                targetSaigen = "B_"
            Case "TDJ"
                conm = modS001.mCn6
                tbname = {"Main", "重比測定値", "粒比測定値", "粒測定値", "長さ分布", "白度分布", "幅分布", "厚み分布"}
                tbbaseinfo = {"整粒厚み分布", "整粒長さ分布", "整粒白度分布", "整粒幅分布", "食味判定"}

                'データ分析ファイル用
                targetDB = "JData"
                targetDetail = "JDetail"
                targetFeft = "JFeature"
                targetSaigen = "J_"
            Case Else
                Return -1
        End Select

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        '一時保存先に存在するものを調べる
        Try
            ' A missing file returns -1 and an open error returns -2, both before any transaction
            ' is begun.
            If Dir(modS001.DataFolder & targetDB & ".mdb") <> "" Then
                con.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" + modS001.DataFolder & targetDB & ".mdb"
                con.Open()
            Else
                Return -1
            End If
        Catch ex As Exception
            Return -2
        End Try

        objFSO = CreateObject("Scripting.FileSystemObject")

        ' Every write below shares one transaction on conm, which the outer Catch rolls back.
        Try
            'Constを使用している
            conm.BeginTrans()

            Dim strSuku As String

            'テーブル構造のチェック
            iTotal = 0

            ' No table is rejected for schema differences here; mismatched columns are simply left
            ' out of the inserts.
            For Each Table In tbname

                strSQL = "SELECT * FROM " & sName & "_" & Table
                rsSoku.Open(strSQL, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                rsMaster.Open(strSQL, conm, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                'フィールド名とフィールドタイプの取得
                Dim tbFiled_Master As System.Collections.Hashtable

                ' Each side gets a map from field name to ADO type. The live recordset is closed
                ' as soon as its map is built, because only its schema is needed.
                tbFiled_Master = New System.Collections.Hashtable

                Dim DoField As ADODB.Field

                For Each DoField In rsMaster.Fields
                    tbFiled_Master.Add(DoField.Name, DoField.Type)
                Next

                rsMaster.Close()
                Dim tbFiled_Soku As System.Collections.Hashtable
                tbFiled_Soku = New System.Collections.Hashtable
                For Each DoField In rsSoku.Fields
                    tbFiled_Soku.Add(DoField.Name, DoField.Type)
                Next

                'DBから検索して値を取得し，INSERTのSQLを作成する
                If rsSoku.RecordCount > 0 Then
                    ' The static cursor gives RecordCount, which bounds this loop.
                    For i = 0 To rsSoku.RecordCount - 1

                        strSQL = "INSERT INTO " & sName & "_" & Table & " ("

                        ' Unlike ImportSokuteiDB, the key here is the raw values joined with an
                        ' underscore, such as 12_345. It is padded to 00000012_00000345 only when
                        ' the folder name is built.
                        strSuku = rsSoku.Fields("ソフトNo").Value & "_" & rsSoku.Fields("サンプルNo").Value

                        'すでに存在する場合処理をスキップ();
                        If h.ContainsKey(strSuku) Then
                            ' MoveNext has to come before Continue For, or the same row would be
                            ' read again.
                            rsSoku.MoveNext()
                            Continue For
                        End If

                        'スキップしなければ書き込みを行う；
                        For Each fieldKey As String In tbFiled_Soku.Keys
                            If fieldKey = "Sort" Then
                                Continue For

                            End If

                            'Masterテーブルに存在するものだけを書き込む
                            '　画像(Type:128)等は対象としない
                            If tbFiled_Master.ContainsKey(fieldKey) Then
                                ' A column that exists on both sides but with different types is
                                ' left out of both lists, so it takes whatever the live table
                                ' supplies for a missing column.
                                If tbFiled_Master(fieldKey) = tbFiled_Soku(fieldKey) Then
                                    strSQL = strSQL & fieldKey & ","
                                End If
                            End If

                        Next

                        strSQL = strSQL.TrimEnd(","c) + " ) VALUES ( "

                        ' Both loops enumerate tbFiled_Soku.Keys with no change to the table in
                        ' between. The values therefore come out in the same order as the column
                        ' names, even though that order need not match the recordset's column
                        ' order.
                        For Each fieldKey As String In tbFiled_Soku.Keys
                            If fieldKey = "Sort" Then
                                Continue For
                            End If

                            'Masterテーブルに存在するものだけを書き込む
                            '　画像(Type:128)等は対象としない
                            If tbFiled_Master.ContainsKey(fieldKey) Then
                                If tbFiled_Master(fieldKey) = tbFiled_Soku(fieldKey) Then
                                    'テキスト型，もしくは日付型ならば'をつける
                                    If tbFiled_Master(fieldKey) = 202 Or _
                                        tbFiled_Master(fieldKey) = 203 Or _
                                        tbFiled_Master(fieldKey) = 200 Or _
                                        tbFiled_Master(fieldKey) = 201 Or _
                                        tbFiled_Master(fieldKey) = 7 Or _
                                        tbFiled_Master(fieldKey) = 133 Or _
                                        tbFiled_Master(fieldKey) = 134 Then

                                        ' Text-like codes are quoted with each apostrophe doubled,
                                        ' and a Null becomes NULL.
                                        strSQL = strSQL + (" " & IIf(Not IsDBNull(rsSoku.Fields(fieldKey).Value), "'" & ("" & rsSoku.Fields(fieldKey).Value).Replace("'", "''") & "' ", "NULL "))
                                    Else
                                        Try
                                            ' IIf evaluates both arguments, so ToSqlLiteral runs
                                            ' even for a Null. Any exception here is written as 0.
                                            strSQL = strSQL + (" " & IIf(IsDBNull(rsSoku.Fields(fieldKey).Value), 0, ToSqlLiteral(rsSoku.Fields(fieldKey).Value)))
                                        Catch ex As Exception
                                            strSQL = strSQL & " 0"
                                        End Try

                                    End If
                                    strSQL = strSQL & ","
                                End If
                            End If
                        Next

                        ' Only the trailing comma is trimmed; the spaces before each value are
                        ' part of the SQL text.
                        strSQL = strSQL.TrimEnd(","c) + " )"

                        If Table = "Main" Then
                            ' As in ImportSokuteiDB, a failed Main insert is recorded in h rather
                            ' than treated as an error.
                            iTotal = iTotal + 1
                            Try
                                conm.Execute(strSQL)
                            Catch ex As Exception
                                ' The error text goes only to the console; the user sees only the
                                ' duplicate count.
                                Console.WriteLine(ex.Message & " " & sName & "_" & Table)
                                h.Add(strSuku, 0)
                            End Try

                            '写真の保存
                            If Not h.ContainsKey(strSuku) Then

                                Dim sMainTemp() As String '一時退避
                                Dim strMain As String

                                sMainTemp = strSuku.Split("_"c)
                                strMain = CLng(sMainTemp(0)).ToString("D8") & "_" & CLng(sMainTemp(1)).ToString("D8")

                                'ファイルがあるかどうかを調べる
                                '先にフォルダーを作成する()
                                Dim strMoto As String
                                Dim strSinki As String

                                strMoto = modS001.DataFolder & strMain & "\"
                                strSinki = modS001.filePath5 & strMain & "\"

                                ' Without the detail database, neither the feature file nor the
                                ' images are copied.
                                If Dir(strMoto & targetDetail & ".mdb") = targetDetail & ".mdb" Then
                                    'フォルダー作成
                                    Try
                                        ' The Catch absorbs the error raised when the folder
                                        ' already exists.
                                        objFSO.createfolder(strSinki)
                                    Catch ex As Exception
                                    End Try

                                    ' This copy has no local Catch, so an exception here rolls
                                    ' back the whole type.
                                    objFSO.copyfile(strMoto & targetDetail & ".mdb", strSinki & targetDetail & ".mdb")

                                    'サンプル　特徴量マスター（読み出し編集可能）
                                    If Dir(strMoto & targetFeft & ".mdb") = targetFeft & ".mdb" Then
                                        objFSO.copyfile(strMoto & targetFeft & ".mdb", strSinki & targetFeft & ".mdb")
                                    End If

                                    '離れ画像 外観・整粒
                                    '（格納用ファイル）
                                    If Dir(strMoto & targetSaigen & "1.jpg") = targetSaigen & "1.jpg" Then
                                        objFSO.copyfile(strMoto & targetSaigen & "1.jpg", strSinki & targetSaigen & "1.jpg")
                                    End If

                                    If Dir(strMoto & targetSaigen & "2.jpg") = targetSaigen & "2.jpg" Then
                                        objFSO.copyfile(strMoto & targetSaigen & "2.jpg", strSinki & targetSaigen & "2.jpg")
                                    End If
                                    '寄り画像  整粒
                                    '（格納用ファイル）
                                    If Dir(strMoto & targetSaigen & "3.jpg") = targetSaigen & "3.jpg" Then
                                        objFSO.copyfile(strMoto & targetSaigen & "3.jpg", strSinki & targetSaigen & "3.jpg")
                                    End If

                                    If Dir(strMoto & targetSaigen & "4.jpg") = targetSaigen & "4.jpg" Then
                                        objFSO.copyfile(strMoto & targetSaigen & "4.jpg", strSinki & targetSaigen & "4.jpg")
                                    End If


                                End If


                                ' For each new sample, each tbbaseinfo table gets a row with only
                                ' the two key values, and the other columns are left to the live
                                ' table. These inserts have no local Catch, so an exception here
                                ' rolls back the whole type.
                                For Each tname As String In tbbaseinfo
                                    strSQL = "INSERT INTO " & sName & "_" & tname & " ( " & "ソフトNo, サンプルNo ) VALUES ( "
                                    ' The keys are written through ToSqlLiteral, so they are
                                    ' quoted only if the provider returns them as strings.
                                    strSQL = strSQL + (ToSqlLiteral(rsSoku.Fields("ソフトNo").Value) & "," & ToSqlLiteral(rsSoku.Fields("サンプルNo").Value) & " )")
                                    conm.Execute(strSQL)
                                Next

                            End If

                            '変更されることがないテーブル
                        Else

                            ' Non-Main inserts have no local Catch, so an exception here ends the
                            ' import of this type with -2.
                            conm.Execute(strSQL)
                        End If

                        rsSoku.MoveNext()

                    Next i
                End If

                rsSoku.Close()

            Next

            ' The commit runs only once every table in tbname has been processed.
            conm.CommitTrans()

            Return h.Count

        Catch ex As Exception
            conm.RollbackTrans()
            MsgBox(ex.Message)

            Return -2

        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default

            If rsSoku.State <> 0 Then
                rsSoku.Close()
            End If

            If con.State <> 0 Then
                con.Close()
            End If

            If rsMaster.State <> 0 Then
                rsMaster.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Handles all six ribbon buttons by the sender's Name. Each mode case highlights the clicked
    ''' button and disables only it, then calls ButtonSettei to hide every command and clear both
    ''' boxes. Finally it shows the one command the mode uses and sets the labels and sTitleLabel.
    ''' </summary>
    Private Sub SSRibbon1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles SSRibbon1_0.Click, SSRibbon1_1.Click, SSRibbon1_2.Click, SSRibbon1_3.Click, SSRibbon1_4.Click, SSRibbon1_5.Click

        Dim Button As GcShapeButton = CType(sender, GcShapeButton)
        ' The key check runs before any mode switch, including the one that returns to the main
        ' form.
        Call Check_USBKEY()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Select Case Button.Name
            ' This is the only case that shows Panel1, and it makes no command button visible.
            Case "SSRibbon1_5"

                modS001.SSR_ImageChg(Me.SSRibbon1_0, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_1, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_2, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_3, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_4, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_5, 1)

                Me.SSRibbon1_3.Enabled = True
                Me.SSRibbon1_4.Enabled = True
                Me.SSRibbon1_1.Enabled = True
                Me.SSRibbon1_2.Enabled = True
                Me.SSRibbon1_5.Enabled = False
                Panel1.Visible = True
                'その他ボタンの非表示・クリア
                ButtonSettei()
                sTitleLabel = "バックアップ"

            Case "SSRibbon1_2"
                'ボタンの移動
                modS001.SSR_ImageChg(Me.SSRibbon1_0, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_1, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_2, 1)
                modS001.SSR_ImageChg(Me.SSRibbon1_3, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_4, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_5, 0)

                Me.SSRibbon1_3.Enabled = True
                Me.SSRibbon1_4.Enabled = True
                Me.SSRibbon1_1.Enabled = True
                Me.SSRibbon1_2.Enabled = False
                Me.SSRibbon1_5.Enabled = True
                Panel1.Visible = False
                'その他ボタンの非表示・クリア
                ButtonSettei()


                ' Backup mode puts SSPanel8_0 on top, the reverse of the import modes.
                Me.SSPanel8_0.Top = 32
                Me.SSPanel8_1.Top = 112
                Me.SSCommand1.Visible = True

                Label2_0.Text = "バックアップ元："
                Label2_1.Text = "バックアップ先："

                sTitleLabel = "バックアップ"

                Me.Label3.Text = "指定されたフォルダーに測定データを保存します。" & vbCrLf & _
                    "特徴量データ、画像データは保存しません。"

            Case "SSRibbon1_3"
                'ボタンの移動
                modS001.SSR_ImageChg(Me.SSRibbon1_0, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_1, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_2, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_3, 1)
                modS001.SSR_ImageChg(Me.SSRibbon1_4, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_5, 0)

                Me.SSRibbon1_2.Enabled = True
                Me.SSRibbon1_4.Enabled = True
                Me.SSRibbon1_1.Enabled = True
                Me.SSRibbon1_3.Enabled = False
                Me.SSRibbon1_5.Enabled = True

                Panel1.Visible = False

                'その他ボタンの非表示・クリア
                ButtonSettei()

                ' This repeats the state set in frmS0032_Load.
                Me.SSPanel8_1.Top = 32
                Me.SSPanel8_0.Top = 112
                Me.SSCommand4.Visible = True

                Label2_0.Text = "現在のデータ："
                Label2_1.Text = "読込む測定データ："

                sTitleLabel = "測定データ読込み"

                Me.Label3.Text = "測定データ出力で保存した測定データを取り込みます。" & vbCrLf

            Case "SSRibbon1_4"
                'ボタンの移動
                modS001.SSR_ImageChg(Me.SSRibbon1_0, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_1, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_2, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_3, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_4, 1)
                modS001.SSR_ImageChg(Me.SSRibbon1_5, 0)

                Me.SSRibbon1_2.Enabled = True
                Me.SSRibbon1_3.Enabled = True
                Me.SSRibbon1_1.Enabled = True
                Me.SSRibbon1_4.Enabled = False
                Me.SSRibbon1_5.Enabled = True

                Panel1.Visible = False
                'その他ボタンの非表示・クリア
                ButtonSettei()


                ' Master-move mode uses the same panel order as backup mode.
                Me.SSPanel8_0.Top = 32
                Me.SSPanel8_1.Top = 112
                Me.SSCommand6.Visible = True

                Label2_0.Text = "現在のデータ："
                Label2_1.Text = "マスターデータ移動先："

                sTitleLabel = "マスターデータ移動"

                Me.Label3.Text = "すべてのマスターデータを指定したフォルダに保存します。"

            Case "SSRibbon1_1"
                'ボタンの移動
                modS001.SSR_ImageChg(Me.SSRibbon1_0, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_1, 1)
                modS001.SSR_ImageChg(Me.SSRibbon1_2, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_3, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_4, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_5, 0)

                Me.SSRibbon1_2.Enabled = True
                Me.SSRibbon1_3.Enabled = True
                Me.SSRibbon1_4.Enabled = True
                Me.SSRibbon1_1.Enabled = False
                Me.SSRibbon1_5.Enabled = True

                Panel1.Visible = False

                'その他ボタンの非表示・クリア
                ButtonSettei()


                ' Master import mode uses the same panel order as measurement import mode.
                Me.SSPanel8_1.Top = 32
                Me.SSPanel8_0.Top = 112
                Me.SSCommand3.Visible = True

                Label2_0.Text = "現在のデータ："
                Label2_1.Text = "読込むマスターデータ："

                sTitleLabel = "マスターデータ読込み"

                Me.Label3.Text = "マスターデータ移動で保存したマスターデータを" & vbCrLf & _
                    "取り込みます。" & vbCrLf & _
                    "同一ＩＤのデータは取り込みません。"
            Case "SSRibbon1_0"
                'ボタンの移動
                modS001.SSR_ImageChg(Me.SSRibbon1_0, 1)
                modS001.SSR_ImageChg(Me.SSRibbon1_1, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_2, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_3, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_4, 0)
                modS001.SSR_ImageChg(Me.SSRibbon1_5, 0)
                'その他ボタンの非表示・クリア
                ButtonSettei()

                ' Form_Main was hidden in frmS0032_Shown and is re-enabled and shown before this
                ' form closes. Exit Sub then skips the cursor reset, because this form has been
                ' disposed.
                Form_Main.Enabled = True
                Form_Main.Show()

                Me.Close()
                Me.Dispose()
                GC.Collect()
                Exit Sub
        End Select
        ' Every mode branch except SSRibbon1_0 reaches this line and restores the cursor.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    'モードに合わせ、不要なボタン等を非表示にする
    Private Sub ButtonSettei()
        Me.SSCommand3.Visible = False    'マスタ読込み
        Me.SSCommand4.Visible = False    '測定データ読込み
        Me.SSCommand6.Visible = False    'マスタ移動
        Me.SSCommand1.Visible = False    'バックアップ

        ' Because both boxes and DataFolder are cleared, a folder chosen before a mode switch must
        ' be picked again.
        Text1.Text = ""
        Text2.Text = ""

        modS001.DataFolder = ""

        ' Label1 is refreshed from modS001.filePath4 on every mode change.
        Me.Label1.Text = modS001.filePath4

    End Sub


    Private Sub frmS0032_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Runs once the form is on screen; the main form stays hidden until SSRibbon1_0 shows it
        ' again.
        Form_Main.Hide()

    End Sub


    ''' <summary>
    ''' Works like SSRibbon2_Click1 but fills Text2, which only SSCommand8 reads.
    ''' </summary>
    Private Sub SSCommand7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SSCommand7.Click
        Me.Enabled = False

        Dim iProgress As Integer
        iProgress = 1

        'フォルダー選択ダイアログ (表示する時に指定)
        modS001.DataFolder = ShowFolderDialog(0, iProgress, sTitleLabel)

        Me.Enabled = True

        'Goodを押してXボタンを押していなければTextに反映
        If modS001.DataFolder <> "" And iProgress = 1 Then
            Me.Text2.Text = modS001.DataFolder
        End If
    End Sub



    ''' <summary>
    ''' Imports old-layout data from the Text2 folder for TDW, TDB and TDJ only, since
    ''' ImportOldSokuteiDB has no TDO case. Results are reported in the same form as
    ''' SSCommand4_Click1, but no deletion of the source is offered.
    ''' </summary>
    Private Sub SSCommand8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SSCommand8.Click
        Dim importData As String
        ' Same meaning as in SSCommand4_Click1: -1 when the file is absent, -2 on error, otherwise
        ' the count of failed Main inserts. tot_cnt receives the Main rows attempted.
        Dim import_cnt(3) As Integer
        Dim tot_cnt(3) As Integer

        Dim strMes As String

        'USBKEYを持っていない場合終了させる
        Check_USBKEY()

        ' TrimEnd followed by appending leaves exactly one trailing backslash.
        modS001.DataFolder = Me.Text2.Text.TrimEnd("\"c) & "\"
        If modS001.DataFolder = "" Then
            setMessage(1, "フォルダが選択されていません。")
            Exit Sub
        End If

        importData = "TDW"
        import_cnt(0) = ImportOldSokuteiDB(importData, tot_cnt(0))

        importData = "TDB"
        import_cnt(1) = ImportOldSokuteiDB(importData, tot_cnt(1))

        importData = "TDJ"
        import_cnt(2) = ImportOldSokuteiDB(importData, tot_cnt(2))

        strMes = ""

        Select Case import_cnt(0)
            Case -1
                strMes = strMes & "うるち精米 ファイルがありませんでした。" & vbCrLf

            Case -2
                strMes = strMes & "うるち精米 エラーのため処理できませんでした。" & vbCrLf

            Case Else
                importData = "TDW"
                Call UpdateSampleInfo(importData)

                ' UpdateSampleInfo runs for any non-negative result, so the sample-number table is
                ' rebuilt even when every row was a duplicate.
                strMes = strMes & "うるち精米 " & tot_cnt(0) & "件中 " & tot_cnt(0) - import_cnt(0) & "件登録 " & import_cnt(0) & "件重複" & vbCrLf
        End Select

        Select Case import_cnt(1)
            Case -1
                strMes = strMes & "うるち玄米 ファイルがありませんでした。" & vbCrLf

            Case -2
                strMes = strMes & "うるち玄米 エラーのため処理できませんでした。" & vbCrLf

            Case Else
                importData = "TDB"
                Call UpdateSampleInfo(importData)

                strMes = strMes & "うるち玄米 " & tot_cnt(1) & "件中 " & tot_cnt(1) - import_cnt(1) & "件登録 " & import_cnt(1) & "件重複" & vbCrLf
        End Select

        Select Case import_cnt(2)
            Case -1
                strMes = strMes & "醸造用玄米 ファイルがありませんでした。" & vbCrLf

            Case -2
                strMes = strMes & "醸造用玄米 エラーのため処理できませんでした。" & vbCrLf

            Case Else
                importData = "TDJ"
                Call UpdateSampleInfo(importData)

                strMes = strMes & "醸造用玄米 " & tot_cnt(2) & "件中 " & tot_cnt(2) - import_cnt(2) & "件登録 " & import_cnt(2) & "件重複" & vbCrLf
        End Select

        ' All three result lines are shown in a single message.
        setMessage(2, strMes)

    End Sub
End Class
