''' <summary>
''' Receives a batch of stored measurement results from a grain discrimination unit and files each
''' new one in the local database, with its features and images. The Start handler chooses the USB
''' path or the LAN path from Class_LAN.mActive. Both paths open a Class_Sokutei session, check that
''' the unit's mode matches the screen chosen by cmdsw1, read parameters and fetch the result list
''' with Ikkatu_Start. Each result is parsed and looked up by machine number, receipt number and
''' measurement time, and it is inserted only when no row exists. Timer2 animates PictureBox1 while
''' a batch runs.
''' </summary>
Public Class Form_Ikkatu
    '測定中画像を表示
    Dim count As Short = 0

    '一括
    Private Sub SSRibbon_Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon_Start.Click

        ' Both receive paths run on the UI thread, so the wait cursor and disabled panel stay in
        ' place until the chosen method returns.
        Me.Cursor = Cursors.WaitCursor

        Label1.Text = "測定データの受信中"

        SSPanel2.Enabled = False '測定ボタン禁止
        ' This repaints the label and the disabled SSPanel2 at once, because the batch below holds
        ' the UI thread and painting would otherwise wait.
        Me.Update()

        'キャンセル解除
        m_bCancel = False

        'タイマーイベント有効
        Timer2.Enabled = True

        'LANの有無チェック 2008/02/18
        Class_LAN.Communication_CheckExistLAN()

        ' mActive is read only after Communication_CheckExistLAN has run, so that check must stay
        ' first. A value of 0 selects USB and any other value selects the LAN path.
        If Class_LAN.mActive = 0 Then
            'USB通信の場合
            GetData_USB()
        Else
            ' Timer2 is a Windows Forms timer, so its ticks arrive only while messages are pumped,
            ' for example by the DoEvents loop in GetData_Web.
            GetData_Web()
        End If

        'タイマーイベント無効
        Timer2.Enabled = False

        ' An early Exit Sub in either path leaves only that method, so the timer is stopped and
        ' the cursor restored on every outcome.
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' One Class_Sokutei object carries the USB session, the parsed record and the sample number
    ''' from step to step. The calls keep this order: Communication_Start, Get_Kind, Get_Param and
    ''' Ikkatu_Start, then Ikkatu_Analyze_Result for each entry before its lookup and saves. The
    ''' session is closed once after the loop.
    ''' </summary>
    Private Sub GetData_USB()
        Dim objSenior As Class_Sokutei

        Dim k As Long, j As Long
        Dim nSokutei As Long, b As Integer
        Dim bKekka As Boolean
        Dim colSokutei As New Collection
        Dim Rs As ADODB.Recordset

        objSenior = New Class_Sokutei

        Dim Label As String
        Dim DataRes As String
        Dim labels As String
        Dim setTable As String

        With objSenior
            '精麦度
            Select Case cmdsw1
                ' cmdsw1 is translated to the unit's mode number: screen 0 gives mode 1, screen 1
                ' gives mode 0, and 2 maps to itself. Any other value returns at once, leaving
                ' Label1 and SSPanel2 as the Start handler set them.
                Case 0
                    .m_nRiceMode = 1
                Case 1
                    .m_nRiceMode = 0
                Case 2
                    .m_nRiceMode = 2
                Case Else
                    Exit Sub
            End Select
            ' The soft number is stored on the object before the session starts, and the
            ' max(サンプルNo) query later filters by it.
            .m_nSoftNo = SOFTNO

            '通信開始
            bKekka = .Communication_Start
            If bKekka = False Then
                Label1.Text = ""
                SSPanel2.Enabled = True '測定ボタンOKに戻す
                Exit Sub
            End If
            b = .Get_Kind()

            ' Get_Kind reports the mode the unit is set to. If it differs from the mode this
            ' screen expects, the session is closed before anything is read.
            If b <> .m_nRiceMode Then
                Label1.Text = ""
                SSPanel2.Enabled = True '測定ボタンOKに戻す
                setMessage(1, "測定画面が穀粒判別器本体と異なります。" & vbCrLf & "処理を中止します。")
                '通信終了
                .Communication_End()
                Exit Sub
            End If

            'パラメータ取得
            bKekka = .Get_Param
            ' If reading parameters fails, the session is closed and the batch stops with an error
            ' message.
            If bKekka = False Then
                Label1.Text = ""
                SSPanel2.Enabled = True '測定ボタンOKに戻す
                setMessage(1, "判別器にエラーが発生しました。")
                '通信終了
                .Communication_End()
                Exit Sub
            End If

            '一括測定開始
            colSokutei = .Ikkatu_Start()

            ' Ikkatu_Start returns one entry per stored result. A count below 1 is handled as a
            ' cancel: the session is closed and no record is touched.
            If IsDBNull(colSokutei) Or colSokutei.Count() < 1 Then 'キャンセルした
                Label1.Text = ""
                SSPanel2.Enabled = True '測定ボタンOKに戻す
                '通信終了
                .Communication_End()
                Exit Sub
            End If


            ' Collection indexes are 1-based, so k runs from 1 to Count. With 3 entries, the first
            ' pass shows "3件中1件目を処理".
            For k = 1 To colSokutei.Count
                Label = colSokutei.Count & "件中" & k & "件目を処理"
                Label1.Text = Label & vbCrLf & "測定データの保存"
                Me.Update()

                DataRes = CStr(colSokutei(k))
                .Ikkatu_Analyze_Result(DataRes)

                ' A parsed record whose RiceMode differs from the session mode is skipped with no
                ' message.
                If .m_nRiceMode = .m_Data.Item("RiceMode") Then
                    ' The mode picks both the table here and the connection below (0 mCn4, 1 mCn2,
                    ' 2 mCn6, 3 mCn8), so both must be changed together.
                    Select Case .m_nRiceMode
                        Case 0
                            setTable = "TDB_Main"
                        Case 1
                            setTable = "TDW_Main"
                        Case 2
                            setTable = "TDJ_Main"
                        Case 3
                            setTable = "TDO_Main"
                        Case Else
                            Exit Sub
                    End Select

                    ' This builds the duplicate check. For machine 5, receipt 12 and time 2010/3/4
                    ' 9:05:07, the WHERE part ends "受付番号 = 12 and 測定日付 = #2010/3/4 9:5:7#",
                    ' because CLng drops leading zeros.
                    labels = "SELECT * FROM " & setTable & " where 機体番号 = " & .m_nKitai & " and 受付番号 = " & CLng(.m_Data.Item("Reseip")) & " and 測定日付 = " & "#" & CLng(.m_Data.Item("Year")) & "/" & CLng(.m_Data.Item("Month")) & "/" & CLng(.m_Data.Item("Day")) & " " & CLng(.m_Data.Item("Hour")) & ":" & CLng(.m_Data.Item("Min")) & ":" & CLng(.m_Data.Item("sec")) & "#"

                    Select Case .m_nRiceMode
                        Case 0
                            Rs = mCn4.Execute(labels)
                        Case 1
                            Rs = mCn2.Execute(labels)
                        Case 2
                            Rs = mCn6.Execute(labels)
                        Case 3
                            Rs = mCn8.Execute(labels)
                        Case Else
                            Exit Sub
                    End Select

                    ' EOF means no row exists yet for this machine, receipt and time, so the
                    ' record is new. A record that is already stored is skipped entirely, images
                    ' included, so receiving the same batch again adds no duplicate rows.
                    If Rs.EOF Then
                        Select Case .m_nRiceMode
                            Case 0
                                frmS001.insDataB()
                            Case 1
                                frmS001.insDataW()
                            Case 2
                                frmS001.insDataJ()
                            Case 3
                                frmS001.insDataO()
                            Case Else
                                Exit Sub
                        End Select

                        ' After the insert, m_nSampleNo is set to the highest サンプルNo under this
                        ' soft number. That value is used as the number of the row just written.
                        labels = "SELECT max(サンプルNo) FROM " & setTable & " where ソフトNo = " & .m_nSoftNo

                        'sql実行
                        Select Case .m_nRiceMode
                            Case 0
                                Rs = mCn4.Execute(labels)
                                .m_nSampleNo = CLng(Rs.Fields(0).Value)
                            Case 1
                                Rs = mCn2.Execute(labels)
                                .m_nSampleNo = CLng(Rs.Fields(0).Value)
                            Case 2
                                Rs = mCn6.Execute(labels)
                                .m_nSampleNo = CLng(Rs.Fields(0).Value)
                            Case 3
                                Rs = mCn8.Execute(labels)
                                .m_nSampleNo = CLng(Rs.Fields(0).Value)
                            Case Else
                                Exit Sub
                        End Select

                        ' Data_Save runs after m_nSampleNo is set above.
                        objSenior.Data_Save()

                        ' When m_bCFType is set, features and images are pulled over USB for each
                        ' new record.
                        If .m_bCFType Then
                            '画像をUSBから直接取り込む処理 11/01/08 ======>>>>>>
                            '８局画像の場合　ヘッダーは個別に送り取り込む
                            Label1.Text = Label & vbCrLf & "画像・特徴量の受信"
                            Me.Update()
                            .Get_CFFile()
                            ' Features are saved only when Get_CFFile produced any. If
                            ' fncGetGraphData then fails, the whole batch stops and the session is
                            ' closed, so later records are not processed and Form_Sokutei is not
                            ' closed.
                            If .m_Detail.Count > 0 Then
                                Label1.Text = Label & vbCrLf & "特徴量の保存"
                                Me.Update()
                                .Detail_Save()

                                If objSenior.fncGetGraphData() = False Then
                                    Label1.Text = ""
                                    SSPanel2.Enabled = True '測定ボタンOKに戻す
                                    '通信終了
                                    .Communication_End()
                                    Exit Sub
                                End If
                            End If
                            If .m_objGazou.Count > 0 Then
                                Dim items As Long

                                ' Screen 0 takes its grain count from m_nTotalTubu2 and other
                                ' screens from m_nTotalTubu.
                                If cmdsw1 = 0 Then
                                    items = .m_nTotalTubu2
                                Else
                                    items = .m_nTotalTubu
                                End If

                                ' The count is capped, so a total of 1500 gives 1000 and a total
                                ' of 300 stays 300.
                                If items > 1000 Then
                                    items = 1000
                                End If

                                If .m_bSokuteiGazou1 Then
                                    Label1.Text = Label & vbCrLf & "表反射画像の保存"
                                    Me.Update()

                                    ' Before each image kind, PicResult is resized to 1320 by 3300
                                    ' and given a fresh 32-bit bitmap of its client size, after
                                    ' the previous bitmap is disposed. Gazou_Create_B and
                                    ' Gazou_Save_Jpeg then receive this form and the kind number,
                                    ' 1 here, in that order.
                                    With PicResult
                                        .Width = 1320
                                        .Height = 3300
                                        If .Image IsNot Nothing Then .Image.Dispose()
                                        .Image = New System.Drawing.Bitmap(.ClientSize.Width, .ClientSize.Height, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
                                    End With

                                    .Gazou_Create_B(Me, 1, items)
                                    .Gazou_Save_Jpeg(Me, 1)
                                End If
                                ' Kind 2 repeats the same reset, create and save steps.
                                If .m_bSokuteiGazou2 Then
                                    Label1.Text = Label & vbCrLf & "胴割画像の保存"
                                    Me.Update()

                                    With PicResult
                                        .Width = 1320
                                        .Height = 3300
                                        If .Image IsNot Nothing Then .Image.Dispose()
                                        .Image = New System.Drawing.Bitmap(.ClientSize.Width, .ClientSize.Height, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
                                    End With

                                    .Gazou_Create_B(Me, 2, items)
                                    .Gazou_Save_Jpeg(Me, 2)
                                End If
                                ' Kind 3 repeats the same reset, create and save steps.
                                If .m_bSokuteiGazou3 Then
                                    Label1.Text = Label & vbCrLf & "表透過画像の保存"
                                    Me.Update()

                                    With PicResult
                                        .Width = 1320
                                        .Height = 3300
                                        If .Image IsNot Nothing Then .Image.Dispose()
                                        .Image = New System.Drawing.Bitmap(.ClientSize.Width, .ClientSize.Height, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
                                    End With

                                    .Gazou_Create_B(Me, 3, items)
                                    .Gazou_Save_Jpeg(Me, 3)
                                End If
                                ' Kind 4 repeats the same steps, and afterwards the large bitmap
                                ' is released.
                                If .m_bSokuteiGazou4 Then
                                    Label1.Text = Label & vbCrLf & "厚み画像の保存"
                                    Me.Update()

                                    With PicResult
                                        .Width = 1320
                                        .Height = 3300
                                        If .Image IsNot Nothing Then .Image.Dispose()
                                        .Image = New System.Drawing.Bitmap(.ClientSize.Width, .ClientSize.Height, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
                                    End With

                                    .Gazou_Create_B(Me, 4, items)
                                    .Gazou_Save_Jpeg(Me, 4)

                                    ' PicResult is shrunk to 1 by 1 to free the 1320 by 3300
                                    ' bitmap. This runs only when kind 4 was drawn, so otherwise
                                    ' the last large bitmap stays in PicResult.
                                    With PicResult
                                        .Image.Dispose()
                                        .Width = 1
                                        .Height = 1
                                        .Image = New System.Drawing.Bitmap(.ClientSize.Width, .ClientSize.Height, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
                                    End With
                                End If

                                Dim idx() As Integer
                                ' ReDim idx(items) creates items + 1 slots. With items = 300,
                                ' slots 0 to 299 get Hanbetsu1 to Hanbetsu300, and slot 300 stays
                                ' 0.
                                ReDim idx(items)
                                For j = 1 To items
                                    idx(j - 1) = .m_Detail("Hanbetsu" & j)
                                Next

                                .Gazou_DB_Save(idx)
                            End If
                        End If
                    End If
                End If
            Next

            '通信終了
            .Communication_End()
        End With

        ' Form_Sokutei is closed only on the normal completion path. The early exits above leave
        ' it open.
        Form_Sokutei.Close()

        Label1.Text = "一括受信完了しました。"
        SSPanel2.Enabled = True '測定ボタンOKに戻す

    End Sub

    ''' <summary>
    ''' Runs the same batch over LAN, but ends the device session right after the result list is
    ''' fetched. It then reads result.bin from every address Class_LAN returns, to map mode, receipt
    ''' number and time to an address, and uses that map to download features and images for each
    ''' newly inserted record. A database error skips only that record, and any other exception ends
    ''' the batch with an error message.
    ''' </summary>
    Private Sub GetData_Web()
        Dim objSenior As New Class_Sokutei
        Dim k As Integer, j As Integer
        Dim nSokutei As Integer
        Dim bError As Boolean = False
        Dim colSokutei As New Collection
        Dim Rs As ADODB.Recordset

        Try
            With objSenior
                '穀物種類
                Select Case cmdsw1
                    ' This uses the same screen-to-mode mapping as the USB path, and any other
                    ' cmdsw1 value returns at once.
                    Case 0
                        .m_nRiceMode = 1
                    Case 1
                        .m_nRiceMode = 0
                    Case 2
                        .m_nRiceMode = 2
                    Case Else
                        Exit Sub
                End Select

                .m_nSoftNo = SOFTNO
                If .Communication_Start = False Then
                    Label1.Text = ""
                    SSPanel2.Enabled = True '測定ボタンOKに戻す
                    Exit Sub
                End If

                ' A mode mismatch closes the session and stops the batch before the list is read.
                If .Get_Kind() <> .m_nRiceMode Then
                    Label1.Text = ""
                    setMessage(1, "測定画面が穀粒判別器本体と異なります。" & vbCrLf & "処理を中止します。")
                    '通信終了
                    .Communication_End()
                    SSPanel2.Enabled = True '測定ボタンOKに戻す
                    Exit Sub
                End If

                If .Get_Param = False Then
                    Label1.Text = ""
                    SSPanel2.Enabled = True '測定ボタンOKに戻す
                    setMessage(1, "判別器にエラーが発生しました。")
                    '通信終了
                    .Communication_End()
                    SSPanel2.Enabled = True '測定ボタンOKに戻す
                    Exit Sub
                End If

                '一括測定開始
                colSokutei = .Ikkatu_Start()

                ' An empty list counts as a cancel, and the session is closed.
                If IsDBNull(colSokutei) Or colSokutei.Count < 1 Then 'キャンセルした
                    Label1.Text = ""
                    SSPanel2.Enabled = True '測定ボタンOKに戻す
                    '通信終了
                    .Communication_End()
                    Exit Sub
                End If

                '通信終了
                .Communication_End()

                ' From here on, all transfers go through Class_LAN by address. If
                ' GetReciptURICollection returns False, the batch stops before any record is
                ' saved.
                Dim ips As List(Of String) = New List(Of String)()
                If Class_LAN.GetReciptURICollection(ips) = False Then
                    Label1.Text = ""
                    SSPanel2.Enabled = True '測定ボタンOKに戻す
                    setMessage(1, "判別器にエラーが発生しました。")
                    Exit Sub
                End If

                ' The map's key is "{mode}-{receipt} {y}/{m}/{d} {h}:{m}:{s}" and its value is the
                ' address that holds that result.
                Dim reciptDateTime As Dictionary(Of String, String) = New Dictionary(Of String, String)()
                For Each ip As String In ips
                    ' Each address is used as a prefix, so the file name is appended directly. An
                    ' address whose file comes back as Nothing is skipped.
                    Dim fileBinaries As Byte() = Class_LAN.Communication_GetDataFile(ip + "result.bin")
                    If fileBinaries Is Nothing Then
                        Continue For
                    End If
                    ' The header gives the year as a short at offset 20 and month, day, hour,
                    ' minute and second as single bytes at offsets 22 to 26. The mode is at offset
                    ' 27 and the receipt number is a short at offset 30, so mode 1, receipt 12
                    ' gives a key like "1-12 2010/3/4 9:5:7".
                    Dim dateTimeString As String = String.Format("{0}/{1}/{2} {3}:{4}:{5}", objSenior.ByteToShort(fileBinaries, 20), fileBinaries(22), fileBinaries(23), fileBinaries(24), fileBinaries(25), fileBinaries(26))
                    Dim receptNo As Short = objSenior.ByteToShort(fileBinaries, 30)
                    Dim riceMode As Byte = fileBinaries(27)
                    Try
                        ' Dictionary.Add throws on a duplicate key, so the first address for a key
                        ' is kept and the clash is only written to the console.
                        reciptDateTime.Add(String.Format("{0}-{1} {2}", riceMode, receptNo, dateTimeString), ip)
                    Catch ex As Exception
                        Console.WriteLine(ex.StackTrace + String.Format("{0}-{1} {2}", riceMode, receptNo, dateTimeString))
                    End Try
                Next

                For k = 1 To colSokutei.Count()
                    Label1.Text = (colSokutei.Count() & "件中" & k & "件目を処理") & vbCrLf & "測定データの保存"
                    Me.Update()
                    Me.Invalidate()

                    ' 51 passes of DoEvents with 10 ms sleeps pause about half a second per record
                    ' while the form repaints and Timer2 ticks.
                    For i As Integer = 0 To 50
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(10)
                    Next

                    objSenior.Ikkatu_Analyze_Result(colSokutei(k))

                    ' A record whose mode differs from the session mode is skipped before any
                    ' database access.
                    If objSenior.m_Data.Item("RiceMode") <> objSenior.m_nRiceMode Then
                        Continue For
                    End If

                    Dim sql As String
                    Dim setTable As String
                    ' Each branch runs the duplicate check, the insert and the sample-number read
                    ' inside its own Try. Any failure there, or an existing row, skips only this
                    ' record, and Data_Save is not called for it.
                    Select Case objSenior.m_nRiceMode
                        Case 0
                            Try
                                ' The placeholders take the same values as in the USB query,
                                ' giving for example "測定日付=#2010/3/4 9:5:7#".
                                sql = "SELECT * FROM TDB_Main WHERE 機体番号={0} AND 受付番号={1} AND 測定日付=#{2}/{3}/{4} {5}:{6}:{7}#"
                                sql = String.Format(sql, objSenior.m_nKitai, CLng(objSenior.m_Data.Item("Reseip")), CLng(objSenior.m_Data.Item("Year")), CLng(objSenior.m_Data.Item("Month")), CLng(objSenior.m_Data.Item("Day")), CLng(objSenior.m_Data.Item("Hour")), CLng(objSenior.m_Data.Item("Min")), CLng(objSenior.m_Data.Item("sec")))
                                Rs = mCn4.Execute(sql)
                                If Rs.EOF Then
                                    frmS001.insDataB()
                                    sql = String.Format("SELECT max(サンプルNo) FROM TDB_Main WHERE ソフトNo={0}", objSenior.m_nSoftNo)
                                    Rs = mCn4.Execute(sql)
                                    objSenior.m_nSampleNo = CLng(Rs.Fields(0).Value)
                                    ' setTable holds a marker, not a table name. It is "0" to "2"
                                    ' for modes 0 to 2 and "" for mode 3, and only a non-empty
                                    ' marker leads to the downloads below.
                                    setTable = "0"
                                Else
                                    Continue For
                                End If
                            Catch
                                Continue For
                            End Try
                            Exit Select
                        Case 1
                            Try
                                sql = "SELECT * FROM TDW_Main WHERE 機体番号={0} AND 受付番号={1} AND 測定日付=#{2}/{3}/{4} {5}:{6}:{7}#"
                                sql = String.Format(sql, objSenior.m_nKitai, CLng(objSenior.m_Data.Item("Reseip")), CLng(objSenior.m_Data.Item("Year")), CLng(objSenior.m_Data.Item("Month")), CLng(objSenior.m_Data.Item("Day")), CLng(objSenior.m_Data.Item("Hour")), CLng(objSenior.m_Data.Item("Min")), CLng(objSenior.m_Data.Item("sec")))
                                Rs = mCn2.Execute(sql)
                                If Rs.EOF Then
                                    frmS001.insDataW()
                                    sql = String.Format("SELECT max(サンプルNo) FROM TDW_Main WHERE ソフトNo={0}", objSenior.m_nSoftNo)
                                    Rs = mCn2.Execute(sql)
                                    objSenior.m_nSampleNo = CLng(Rs.Fields(0).Value)
                                    setTable = "1"
                                Else
                                    Continue For
                                End If
                            Catch
                                Continue For
                            End Try
                            Exit Select
                        Case 2
                            Try
                                sql = "SELECT * FROM TDJ_Main WHERE 機体番号={0} AND 受付番号={1} AND 測定日付=#{2}/{3}/{4} {5}:{6}:{7}#"
                                sql = String.Format(sql, objSenior.m_nKitai, CLng(objSenior.m_Data.Item("Reseip")), CLng(objSenior.m_Data.Item("Year")), CLng(objSenior.m_Data.Item("Month")), CLng(objSenior.m_Data.Item("Day")), CLng(objSenior.m_Data.Item("Hour")), CLng(objSenior.m_Data.Item("Min")), CLng(objSenior.m_Data.Item("sec")))
                                Rs = mCn6.Execute(sql)
                                If Rs.EOF Then
                                    frmS001.insDataJ()
                                    sql = String.Format("SELECT max(サンプルNo) FROM TDJ_Main WHERE ソフトNo={0}", objSenior.m_nSoftNo)
                                    Rs = mCn6.Execute(sql)
                                    objSenior.m_nSampleNo = CLng(Rs.Fields(0).Value)
                                    setTable = "2"
                                Else
                                    Continue For
                                End If
                            Catch
                                Continue For
                            End Try
                            Exit Select
                        Case 3
                            Try
                                sql = "SELECT * FROM TDO_Main WHERE 機体番号={0} AND 受付番号={1} AND 測定日付=#{2}/{3}/{4} {5}:{6}:{7}#"
                                sql = String.Format(sql, objSenior.m_nKitai, CLng(objSenior.m_Data.Item("Reseip")), CLng(objSenior.m_Data.Item("Year")), CLng(objSenior.m_Data.Item("Month")), CLng(objSenior.m_Data.Item("Day")), CLng(objSenior.m_Data.Item("Hour")), CLng(objSenior.m_Data.Item("Min")), CLng(objSenior.m_Data.Item("sec")))
                                Rs = mCn8.Execute(sql)
                                If Rs.EOF Then
                                    frmS001.insDataO()
                                    sql = String.Format("SELECT max(サンプルNo) FROM TDO_Main WHERE ソフトNo={0}", objSenior.m_nSoftNo)
                                    Rs = mCn8.Execute(sql)
                                    objSenior.m_nSampleNo = CLng(Rs.Fields(0).Value)
                                    ' For mode 3 the main record is saved, but no features or
                                    ' images are fetched.
                                    setTable = ""
                                Else
                                    Continue For
                                End If
                            Catch
                                Continue For
                            End Try
                            Exit Select
                        ' An unknown mode skips the record without saving it.
                        Case Else
                            Continue For
                    End Select

                    objSenior.Data_Save()

                    If setTable <> "" Then
                        ' The key is rebuilt from the parsed record in the same format used for
                        ' result.bin. Files are fetched only when both texts are identical.
                        Dim reciptTime As String = String.Format("{0}/{1}/{2} {3}:{4}:{5}", objSenior.m_Data.Item("Year"), objSenior.m_Data.Item("Month"), objSenior.m_Data.Item("Day"), objSenior.m_Data.Item("Hour"), objSenior.m_Data.Item("Min"), objSenior.m_Data.Item("sec"))
                        Dim reciptKey As String = String.Format("{0}-{1} {2}", objSenior.m_nRiceMode, objSenior.m_Data.Item("Reseip"), reciptTime)
                        If reciptDateTime.ContainsKey(reciptKey) Then
                            Dim ip As String = reciptDateTime(reciptKey)
                            ' Features and images are stored only when Get_WebFile succeeds. idx
                            ' gets Count + 1 slots, and slots 0 to Count - 1 take Hanbetsu1
                            ' onward.
                            If objSenior.Get_WebFile(ip) Then
                                Dim idx() As Integer
                                ReDim idx(CInt(objSenior.m_Detail.Item("Count")))
                                For j = 1 To objSenior.m_Detail.Item("Count")
                                    idx(j - 1) = objSenior.m_Detail.Item("Hanbetsu" & j)
                                Next

                                objSenior.Detail_Save()
                                objSenior.Gazou_DB_Save(idx)


                                ' Image kinds 1 to 5 are downloaded from the matched address to
                                ' the paths from Get_Gazou_Path, and their results are not
                                ' checked.
                                Class_LAN.Communication_GetGazouFile(1, ip, objSenior.Get_Gazou_Path(1), 10)
                                Class_LAN.Communication_GetGazouFile(2, ip, objSenior.Get_Gazou_Path(2), 10)
                                Class_LAN.Communication_GetGazouFile(3, ip, objSenior.Get_Gazou_Path(3), 10)
                                Class_LAN.Communication_GetGazouFile(4, ip, objSenior.Get_Gazou_Path(4), 10)
                                Class_LAN.Communication_GetGazouFile(5, ip, objSenior.Get_Gazou_Path(5), 10)
                            End If
                        End If
                    End If
                Next

                .Communication_End()
            End With

        Catch ex As Exception
            ' Any other error ends the loop and is written to the console. An error text is
            ' shown below in place of the completion text.
            Console.WriteLine(ex.StackTrace)
            ' This flag selects the error text below in place of the completion text.
            bError = True
        End Try


        ' The Exit Sub paths inside the Try return before this point, so Form_Sokutei is closed
        ' only when the loop finishes or an exception is caught.
        Form_Sokutei.Close()

        If bError Then
            Label1.Text = "一括受信中にエラーが発生しました。"
        Else
            Label1.Text = "一括受信完了しました。"
        End If
        SSPanel2.Enabled = True '測定ボタンOKに戻す

    End Sub


    '画面を閉じます
    Private Sub SSRibbon_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon_Close.Click
        Me.Close()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Each tick shows the next of four animation frames, so the picture cycles while a batch pumps
    ''' messages.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        '測定中の画像
        Dim oldImage As System.Drawing.Image = PictureBox1.Image
        ' count selects the frame, so count 0 shows kokuryu1 and count 3 shows kokuryu4.
        Select Case count
            Case 0
                PictureBox1.Image = My.Resources.kokuryu1
            Case 1
                PictureBox1.Image = My.Resources.kokuryu2
            Case 2
                PictureBox1.Image = My.Resources.kokuryu3
            Case 3
                PictureBox1.Image = My.Resources.kokuryu4
        End Select
        ' Each My.Resources access creates a new Image, so the frame being replaced is disposed
        ' here to release it.
        If oldImage IsNot Nothing AndAlso oldImage IsNot PictureBox1.Image Then
            oldImage.Dispose()
        End If

        ' The counter wraps from 3 back to 0, giving the cycle 0, 1, 2, 3, 0.
        count += 1 '加算
        If count > 3 Then
            count = 0 '初期値
        End If

    End Sub

End Class
