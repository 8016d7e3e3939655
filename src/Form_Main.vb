' Main menu form of the application. On load it stops if another process with the same name is
' running, runs the database file migration in fnc_SoftVerUpChk, initialises the USB key and LAN
' check, connects, ends the program if db_ver_proc returns False, and warns in Label1 when the
' drive holding filePath5 is low on free space. Menu buttons are dispatched by name: the
' measurement menus first show frmS0000 modally with setup instructions and open frmS001 with a
' mode in cmdsw1 only when FormOpenFlg is True after that dialog closes. Whenever a child form is
' opened modelessly, this form is disabled and hidden.
Imports System.Runtime.InteropServices
Imports ADODB

Public Class Form_Main

    ''' <summary>
    ''' Holds a 64-bit unsigned value as two signed 32-bit halves; ULARGE_INTEGER_DOUBLE turns it
    ''' into a Double.
    ''' </summary>
    Private Structure ULARGE_INTEGER
        Dim LowPart As Integer
        Dim HightPart As Integer
    End Structure

    ''' <summary>
    ''' Cleared to False before frmS0000 is shown; it is public so it can be set from outside, and
    ''' the click handler opens frmS001 only if it is True once the dialog returns.
    ''' </summary>
    Public FormOpenFlg As Boolean
    ''' <summary>
    ''' ANSI entry point of the kernel32 function; the three ByRef ULong arguments receive 64-bit
    ''' byte counts directly: bytes available to the caller, total size, and total free bytes on the
    ''' given root.
    ''' </summary>
    Public Declare Function GetDiskFreeSpaceEx Lib "kernel32" Alias _
  "GetDiskFreeSpaceExA" (ByVal lpRootPathName As String, _
  ByRef lpFreeBytesAvailableToCaller As ULong, _
  ByRef lpTotalNumberOfBytes As ULong, _
  ByRef lpTotalNumberOfFreeBytes As ULong) As Integer


    ''' <summary>
    ''' Avoids the sign of the low Integer: its top bit is moved into the high part, so the low part
    ''' is always read as a non-negative 31-bit value. Example: HightPart=1, LowPart=&amp;H80000005
    ''' gives D=2+1=3, L=5, T=5+3*2^31=6442450949, which is 2^32+2^31+5.
    ''' </summary>
    Private Function ULARGE_INTEGER_DOUBLE(ByVal ui As ULARGE_INTEGER) As Double
        Dim D As Integer
        Dim L As Integer
        Dim T As Double

        D = ui.HightPart * 2
        L = ui.LowPart

        ' In VB a nonzero And result counts as True, so this adds 1 to D exactly when bit 31 of
        ' the low word is set.
        If (L And &H80000000) Then D = D + 1
        L = (L And &H7FFFFFFF)
        ' The multiplication is done in Double, so D*2^31 does not overflow Integer.
        T = L + D * 2.0# ^ 31
        ULARGE_INTEGER_DOUBLE = T
    End Function

    Private Sub Form_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lngTotalNumberOfFreeBytes As ULong
        Dim lngTotalNumberOfBytes As ULong
        Dim lngFreeBytesAvailableToCaller As ULong

        ' The process list includes this process, so an upper bound above 0 means at least two
        ' instances with this name are running.
        If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).GetUpperBound(0) > 0 Then '2008/02/22 add
            setMessage(1, "米品質管理データベースソフトはすでに起動しています。") '2008/02/22 add
            Me.Close()
            Me.Dispose()
            GC.Collect()
            Exit Sub
        End If
        ' Runs before setConect and db_ver_proc, so any move or merge of the underscore-prefixed
        ' database files has finished before the connection is set up.
        fnc_SoftVerUpChk()

        Init_USBKEY()
        Class_LAN.Communication_CheckExistLAN()

        Call setConect()

        'ADD 2011/09/10
        '新旧データベース判定
        If db_ver_proc() = False Then
            setMessage(1, "データベースが古いバージョンです。" & vbCrLf & vbCrLf & "バージョン1.5に変換してください｡ ")
            GC.Collect()
            End
        End If

        ' Substring(0, 3) takes a drive root such as "C:\", so filePath5 must be at least three
        ' characters and begin with a drive letter path.
        GetDiskFreeSpaceEx(filePath5.Substring(0, 3), _
            lngFreeBytesAvailableToCaller, lngTotalNumberOfBytes, _
            lngTotalNumberOfFreeBytes)

        ' The threshold is 500,000,000 bytes and is checked against the drive's total free bytes,
        ' not the amount available to the caller.
        If 500000000 > lngTotalNumberOfFreeBytes Then
            Label1.Text = "ハードディスクの容量が残り少なくなっています。"
        Else
            Label1.Text = ""

        End If


        Image1.Visible = True
    End Sub

    Private Sub Image2_Click() Handles Image2.Click


        ' Message type 3 shows the fixed version text.
        setMessage(3, "バージョン情報" & vbCrLf & "Ver2.00 2006.08.1")

    End Sub


    'メニューボタンクリック時の処理
    Private Sub SSRibbon_Menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon_Menu_0.Click, SSRibbon_Menu_1.Click, SSRibbon_Menu_2.Click, SSRibbon_Menu_3.Click, SSRibbon_Menu_4.Click, SSRibbon_Menu_5.Click, SSRibbon_Menu_6.Click, SSRibbon_Menu_7.Click
        ' The USB key is checked again on every menu click, before any form is opened.
        Check_USBKEY()
        Dim gss1 As New GrapeCity.Win.Buttons.GcShapeButton
        Dim Quit_Mes As String
        ' Dispatch uses the button's Name string, so renaming a button in the designer makes its
        ' case stop matching.
        gss1 = sender
        Me.Cursor = Cursors.WaitCursor
        FormOpenFlg = False

        Select Case gss1.Name
            ' Mode codes put in cmdsw1: Menu_0 gives 1, Menu_1 gives 0, Menu_6 gives 2 and Menu_7
            ' gives 3, so the codes do not follow the button order.
            Case "SSRibbon_Menu_0" '米品質
                With frmS0000
                    .Image_Genmai.Visible = True
                    .Image_Seimai.Visible = False
                    .Image_JyozoGenmai.Visible = False
                    .Image_Sonohoka.Visible = False
                    .lblKeikoku.Text = "穀粒判別器本体に" & vbCrLf & vbCrLf & "玄米用円盤を取り付け" & vbCrLf & vbCrLf & _
                    "うるち玄米測定モード" & vbCrLf & vbCrLf & "に変更して下さい。" & vbCrLf & vbCrLf _
                    & "食味計本体も玄米測定" & vbCrLf & vbCrLf & "に変更してください。"
                    ' ShowDialog blocks until the instruction dialog closes; disposing the default
                    ' instance makes the next access create a fresh frmS0000.
                    .ShowDialog(Me)
                    .Dispose()
                    GC.Collect()
                End With
                If FormOpenFlg = True Then
                    Me.Cursor = Cursors.WaitCursor
                    cmdsw1 = 1
                    frmS001.Show(Me)
                    ' Show is modeless, so the handler goes on and leaves this form disabled and
                    ' hidden behind frmS001.
                    Me.Enabled = False
                    Me.Hide()
                Else
                    Me.Cursor = Cursors.Default
                End If
            Case "SSRibbon_Menu_1"
                With frmS0000
                    .Image_Genmai.Visible = False
                    .Image_Seimai.Visible = True
                    .Image_JyozoGenmai.Visible = False
                    .Image_Sonohoka.Visible = False
                    .lblKeikoku.Text = "穀粒判別器本体に" & vbCrLf & vbCrLf & "精米用円盤を取り付け" & vbCrLf & vbCrLf & _
                    "うるち精米測定モード" & vbCrLf & vbCrLf & "に変更して下さい。" & vbCrLf & vbCrLf _
                    & "食味計本体も精米測定" & vbCrLf & vbCrLf & "に変更してください。"
                    .ShowDialog(Me)
                    .Dispose()
                    GC.Collect()
                End With
                If FormOpenFlg = True Then
                    Me.Cursor = Cursors.WaitCursor
                    cmdsw1 = 0
                    frmS001.Show(Me)
                    Me.Enabled = False
                    Me.Hide()
                Else
                    Me.Cursor = Cursors.Default
                End If
            Case "SSRibbon_Menu_2" '履歴
                ' History and calibration open directly, without the instruction dialog or a mode
                ' code.
                frmS0011.Show(Me)
                Me.Enabled = False
                Me.Hide()
            Case "SSRibbon_Menu_3" '校正
                frmS0032.Show(Me)
                Me.Enabled = False
                Me.Hide()
            Case "SSRibbon_Menu_4"
                Quit_Mes = "米品質管理データベースソフトを終了します。" & vbCrLf & _
                    "よろしいですか？"
                ' App_End runs only when the confirmation dialog returns True.
                If setMessage(2, Quit_Mes) = True Then
                    App_End()
                End If
            Case "SSRibbon_Menu_5" 'ロット集計
                ' The lot summary is modal, so this form stays visible and enabled while it is
                ' open.
                frmS004.ShowDialog(Me)
                frmS004.Dispose()
                GC.Collect()
            Case "SSRibbon_Menu_6" '食味醸造玄米
                With frmS0000
                    .Image_Genmai.Visible = False
                    .Image_Seimai.Visible = False
                    .Image_JyozoGenmai.Visible = True
                    .Image_Sonohoka.Visible = False
                    .lblKeikoku.Text = "穀粒判別器本体に" & vbCrLf & vbCrLf & "玄米用円盤を取り付け" & vbCrLf & vbCrLf & _
                                   "醸造用玄米測定モード" & vbCrLf & vbCrLf & "に変更して下さい。"

                    .ShowDialog(Me)
                    .Dispose()
                    GC.Collect()
                End With

                If FormOpenFlg = True Then
                    Me.Cursor = Cursors.WaitCursor
                    cmdsw1 = 2
                    frmS001.Show(Me)
                    Me.Enabled = False
                    Me.Hide()
                Else
                    Me.Cursor = Cursors.Default
                End If
            Case "SSRibbon_Menu_7" 'その他
                ' This menu skips frmS0000 and FormOpenFlg entirely.
                Me.Cursor = Cursors.WaitCursor
                cmdsw1 = 3
                frmS001.Show(Me)
                Me.Enabled = False
                Me.Hide()
        End Select
        ' Runs after every case, so the wait cursor set before opening frmS001 lasts only until
        ' the handler returns.
        Me.Cursor = Cursors.Default

    End Sub

    'データベースのバージョンアップ処理を行う
    Public Function fnc_SoftVerUpChk() As Short
        ' Migrates underscore-prefixed database files. When _BData, _WData and _Master all exist,
        ' it either merges their search tables into the existing plain-named files or copies the
        ' files in place. In both cases the underscore files are deleted afterwards. It then makes
        ' sure table 初期値 in Master.mdb has the column 画像裏.
        Dim conBNow As New ADODB.Connection    '接続用
        Dim conBOld As New ADODB.Connection    '接続用
        Dim conWNow As New ADODB.Connection    '接続用
        Dim conWOld As New ADODB.Connection    '接続用
        Dim rsData As New ADODB.Recordset
        Dim rsOld As New ADODB.Recordset
        Dim rsOldW As New ADODB.Recordset
        Dim rsNowW As New ADODB.Recordset
        Dim posCnt As Integer, i As Integer
        Dim S As String
        Dim transB As Boolean = False
        Dim transW As Boolean = False

        Dim filePath As String = fnc_getInifile()
        '新フォーマットのファイルが作成されていたらデータ移行！
        '配置位置移行
        If System.IO.File.Exists(filePath & "_BData.mdb") And System.IO.File.Exists(filePath & "_WData.mdb") And System.IO.File.Exists(filePath & "_Master.mdb") Then
            ' Merge path: only TDB_検索 and TDW_検索 are copied, and _Master.mdb is deleted without
            ' being read.
            If System.IO.File.Exists(filePath & "BData.mdb") And System.IO.File.Exists(filePath & "WData.mdb") And System.IO.File.Exists(filePath & "Master.mdb") Then
                conBNow = New ADODB.Connection
                conBNow.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & filePath & "_BData.mdb"
                Try
                    conBNow.Open()

                    conBOld = New ADODB.Connection
                    conBOld.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & filePath & "BData.mdb"
                    conBOld.Open()

                    conWNow = New ADODB.Connection
                    conWNow.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & filePath & "_WData.mdb"
                    conWNow.Open()

                    conWOld = New ADODB.Connection
                    conWOld.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & filePath & "WData.mdb"
                    conWOld.Open()

                    ' Transactions cover only the destination connections; transB and transW
                    ' record which ones are open, so Catch rolls back only transactions that were
                    ' started.
                    conBOld.BeginTrans()
                    transB = True
                    conWOld.BeginTrans()
                    transW = True

                    '検索
                    S = ""
                    ' The destination table is emptied first, so after commit it holds exactly the
                    ' source rows.
                    S = S & "DELETE "
                    S = S & " FROM TDB_検索 "
                    conBOld.Execute(S, , CommandTypeEnum.adCmdText)

                    S = ""
                    S = "SELECT * FROM TDB_検索 "
                    ' A static cursor gives a usable RecordCount, which drives the loop together
                    ' with MoveNext.
                    rsData.Open(S, conBNow, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                    If rsData.RecordCount > 0 Then
                        For posCnt = 1 To rsData.RecordCount
                            S = ""
                            ' Column list is ID plus 150 columns: 項目n, 幅n and 位置n for n from 1 to
                            ' 50.
                            S = "INSERT INTO TDB_検索 (ID "
                            For i = 1 To 50
                                S = S & ", 項目" & i
                                S = S & ", 幅" & i
                                S = S & ", 位置" & i
                            Next i
                            S = S & " ) "
                            ' A null ID, 幅 or 位置 becomes 0 and a null 項目 becomes NULL; quotes in
                            ' text are doubled, so O'K becomes 'O''K'.
                            S = S & "VALUES ( " & IIf(IsDBNull(rsData.Fields("ID").Value), 0, rsData.Fields("ID").Value)
                            For i = 1 To 50
                                S = S & ", " & If(IsDBNull(rsData.Fields("項目" & i).Value), "NULL", "'" & Replace(CStr(rsData.Fields("項目" & i).Value), "'", "''") & "'")
                                S = S & ", " & IIf(IsDBNull(rsData.Fields("幅" & i).Value), 0, rsData.Fields("幅" & i).Value)
                                S = S & ", " & IIf(IsDBNull(rsData.Fields("位置" & i).Value), 0, rsData.Fields("位置" & i).Value)
                            Next i
                            S = S & ")"

                            'SQL文を実行
                            conBOld.Execute(S, , CommandTypeEnum.adCmdText)
                            rsData.MoveNext()
                        Next
                    End If


                    S = ""
                    S = S & "DELETE "
                    S = S & " FROM TDW_検索 "
                    conWOld.Execute(S, , CommandTypeEnum.adCmdText)

                    S = ""
                    S = "SELECT * FROM TDW_検索 "
                    ' Same copy for the W table, reading from conWNow and writing to conWOld.
                    rsOldW.Open(S, conWNow, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                    If rsOldW.RecordCount > 0 Then
                        For posCnt = 1 To rsOldW.RecordCount
                            S = ""
                            S = "INSERT INTO TDW_検索 (ID "
                            For i = 1 To 50
                                S = S & ", 項目" & i
                                S = S & ", 幅" & i
                                S = S & ", 位置" & i
                            Next i
                            S = S & " ) "
                            S = S & "VALUES ( " & IIf(IsDBNull(rsOldW.Fields("ID").Value), 0, rsOldW.Fields("ID").Value)
                            For i = 1 To 50
                                S = S & ", " & If(IsDBNull(rsOldW.Fields("項目" & i).Value), "NULL", "'" & Replace(CStr(rsOldW.Fields("項目" & i).Value), "'", "''") & "'")
                                S = S & ", " & IIf(IsDBNull(rsOldW.Fields("幅" & i).Value), 0, rsOldW.Fields("幅" & i).Value)
                                S = S & ", " & IIf(IsDBNull(rsOldW.Fields("位置" & i).Value), 0, rsOldW.Fields("位置" & i).Value)
                            Next i
                            S = S & ")"

                            'SQL文を実行
                            conWOld.Execute(S, , CommandTypeEnum.adCmdText)
                            rsOldW.MoveNext()
                        Next
                    End If

                    ' transB is cleared right after its commit, so if the W commit then fails,
                    ' Catch rolls back only the W transaction.
                    conBOld.CommitTrans()
                    transB = False
                    conWOld.CommitTrans()
                    transW = False

                    conBNow.Close()
                    conBOld.Close()
                    conWNow.Close()
                    conWOld.Close()
                Catch ex As Exception
                    ' Every open connection is closed before the exception is rethrown to the
                    ' caller.
                    If transB Then conBOld.RollbackTrans()
                    If transW Then conWOld.RollbackTrans()
                    If conBNow.State <> ObjectStateEnum.adStateClosed Then conBNow.Close()
                    If conBOld.State <> ObjectStateEnum.adStateClosed Then conBOld.Close()
                    If conWNow.State <> ObjectStateEnum.adStateClosed Then conWNow.Close()
                    If conWOld.State <> ObjectStateEnum.adStateClosed Then conWOld.Close()
                    Throw
                End Try

                Try
                    ' The underscore files are deleted only after a successful merge; a failure
                    ' shows an error message and calls App_End.
                    System.IO.File.Delete(filePath & "_BData.mdb")
                    System.IO.File.Delete(filePath & "_WData.mdb")
                    System.IO.File.Delete(filePath & "_Master.mdb")
                Catch ex As System.Exception
                    setMessage(1, "エラーが発生しました。")
                    App_End()
                End Try

            Else
                'データの移行
                Try
                    ' Overwrite is False, so if any single plain-named file already exists, its
                    ' copy throws and the error path runs.
                    System.IO.File.Copy(filePath & "_BData.mdb", filePath & "BData.mdb", False)
                    System.IO.File.Copy(filePath & "_WData.mdb", filePath & "WData.mdb", False)
                    System.IO.File.Copy(filePath & "_Master.mdb", filePath & "Master.mdb", False)

                    System.IO.File.Delete(filePath & "_BData.mdb")
                    System.IO.File.Delete(filePath & "_WData.mdb")
                    System.IO.File.Delete(filePath & "_Master.mdb")
                Catch ex As System.Exception
                    setMessage(1, "エラーが発生しました。")
                    App_End()
                End Try

            End If
        End If

        '初期値CSVを更新
        If System.IO.File.Exists(filePath & "Master.mdb") Then
            ' Runs whenever Master.mdb exists, whether or not a migration took place.
            conBNow = New ADODB.Connection
            conBNow.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & filePath & "Master.mdb"
            conBNow.Open()

            Try

                ' Selecting 画像裏 throws if the column is missing, which sends control to the Catch.
                rsData.Open("SELECT 画像裏 FROM 初期値", conBNow, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                rsData.Close()

            Catch ex As Exception
                ' Any failure of the probe leads here: the column is added as YesNo and the row
                ' with ID=1 is set to Yes.
                conBNow.Execute("ALTER TABLE 初期値 ADD 画像裏 YesNo")
                conBNow.Execute("UPDATE 初期値 SET 画像裏=Yes WHERE ID=1")
            Finally
                conBNow.Close()
            End Try
        End If

    End Function
End Class
