' Handles the batch-transfer side of a measurement for three grain kinds, selected by cmdsw1 (0
' brown rice, 1 wheat, 2 a third kind). It opens the device link, starts a batch transfer through
' a late-bound helper, and pulls image data either as a header-led stream from the device
' (Get_CFFile) or as one image.bin file over the LAN (Get_WebFile). Both image paths set the
' m_bSokuteiGazou flags, and Gazou_DB_Save later writes four of those flags to the main table.
' Communication_Start must succeed first, because m_objCommunication is used by Ikkatu_Start and
' Get_CFFile. Get_CFFile also reads Reseip and the date/time keys from m_Data.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADOX
Partial Public Class Class_Sokutei
    ''' <summary>
    ''' Creates the image table in the sample's detail .mdb with one row per image number and its
    ''' kind, then writes the four image-present flags to the sample's row in the main table.
    ''' </summary>
    Public Sub Gazou_DB_Save(ByVal nSyubetu() As Integer)
        Dim sMDBPath As String
        Dim sItemName As String
        ' 画像用のDBを作成
        Dim n As Integer
        Dim Catlog1 As ADOX.Catalog
        Dim Key1 As ADOX.Key
        Dim recSet As ADODB.Recordset
        Dim SQL_Server As String
        Dim cnDb As ADODB.Connection
        sMDBPath = GetDatailPath(m_nSoftNo, m_nSampleNo)
        ' Any cmdsw1 other than 0, 1 or 2 returns before anything is opened or written.
        Select Case cmdsw1
            Case 0 '// 玄米
                sMDBPath = sMDBPath & "\WDetail.mdb"
                sItemName = "WGazou"
            Case 1 '// 麦
                sMDBPath = sMDBPath & "\BDetail.mdb"
                sItemName = "BGazou"
            Case 2
                sMDBPath = sMDBPath & "\JDetail.mdb"
                sItemName = "JGazou"
            Case Else
                Exit Sub
        End Select
        SQL_Server = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sMDBPath & ";"
        cnDb = New ADODB.Connection
        cnDb.Open(SQL_Server)
        ' If any step throws (for example, appending a table that already exists), Finally still
        ' closes the connection and the exception propagates, so the main-table update below is
        ' skipped.
        Try
            ' Catalogオブジェクトの生成
            Catlog1 = New ADOX.Catalog
            Catlog1.ActiveConnection = cnDb
            Dim Table1 As New ADOX.Table
            Table1.Name = sItemName
            ' テーブルの追加
            Catlog1.Tables.Append(Table1)
            With Catlog1.Tables(sItemName).Columns
                .Append("GazouNo", ADOX.DataTypeEnum.adInteger)
                .Append("Syubetu", ADOX.DataTypeEnum.adInteger)
            End With
            '  キーの定義
            Key1 = New ADOX.Key
            Key1.Name = "PrimaryKey"
            Key1.Type = ADOX.KeyTypeEnum.adKeyPrimary
            Key1.RelatedTable = sItemName
            ' The primary key is the single column GazouNo, so each image number may appear only
            ' once.
            Key1.Columns.Append("GazouNo", ADOX.DataTypeEnum.adVarWChar)
            Catlog1.Tables(sItemName).Keys.Append(Key1)
            recSet = New ADODB.Recordset
            recSet.Open(sItemName, cnDb, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
            ' Row n stores element n-1, so GazouNo is one-based while the array is read from index
            ' 0; for example, GazouNo 1 holds nSyubetu(0).
            For n = 1 To UBound(nSyubetu)
                recSet.AddNew()
                recSet.Fields("GazouNo").Value = n
                recSet.Fields("Syubetu").Value = nSyubetu(n - 1)
                recSet.Update()
            Next
            recSet.Close()
        Finally
            cnDb.Close()
        End Try
        ' 画像DB作成処理完了

        ' データベースアクセス　＞　計測処理DB 主処理マスタ
        '  項目　ソフトNOタプルへ項目追加
        Select Case cmdsw1
            Case 0 '// 玄米
                sItemName = "TDW_Main"
            Case 1 '// 麦
                sItemName = "TDB_Main"
            Case 2
                sItemName = "TDJ_Main"
            Case Else
                Exit Sub
        End Select
        ' Selects the main-table row by soft number and sample number, both concatenated as
        ' numbers.
        SQL_Server = "SELECT * FROM " & sItemName & " where ソフトNo = " & m_nSoftNo & " and サンプルNo = " & m_nSampleNo
        '  更新
        recSet = New ADODB.Recordset
        ' Each grain kind has its own open connection (mCn2, mCn4, mCn6); these are separate from
        ' the detail .mdb connection, which is already closed.
        Select Case cmdsw1
            Case 0 '// 玄米
                recSet.Open(SQL_Server, mCn2, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Case 1 '// 麦
                recSet.Open(SQL_Server, mCn4, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Case 2
                recSet.Open(SQL_Server, mCn6, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Case Else
                Exit Sub
        End Select
        ' The flags are written to the recordset's current record, which is the first row returned
        ' by the query.
        recSet.Fields("受信項目表反射").Value = m_bSokuteiGazou1
        recSet.Fields("受信項目表胴割").Value = m_bSokuteiGazou2
        recSet.Fields("受信項目表透過").Value = m_bSokuteiGazou3
        recSet.Fields("受信項目厚み").Value = m_bSokuteiGazou4
        recSet.Update()
        recSet.Close()
    End Sub
    '// 画像ファイルの削除
    Public Sub Del_GazouFile(ByVal nSyurui As Integer)
        Dim Dst_Path1 As String

        Dst_Path1 = Get_Gazou_Path(nSyurui)
        ' Deletes only when Dir finds the file, so a missing image file is not an error.
        If Len(Dir(Dst_Path1, FileAttribute.Normal)) > 0 Then
            Kill(Dst_Path1)
        End If
    End Sub
    ''' <summary>
    ''' Clamps values above 255 to 255 before converting to Byte; for example, 300 becomes 255.
    ''' </summary>
    Private Function ClipData(ByVal nData As Long) As Byte
        If nData > 255 Then
            nData = 255
        End If
        ClipData = CByte(nData)
    End Function
    Public Function Get_Gazou_Path(ByVal nSyurui As Integer) As String
        Dim sPath As String

        sPath = GetDatailPath(m_nSoftNo, m_nSampleNo)
        Select Case cmdsw1
            Case 0 '// 玄米
                sPath = sPath & "\W"
            Case 1 '// 麦
                sPath = sPath & "\B"
            Case 2
                sPath = sPath & "\J"
            Case Else
                Get_Gazou_Path = ""
                Exit Function
        End Select
        ' For example, cmdsw1 = 1 and nSyurui = 3 give <detail path>\B_3.jpg, with backslashes
        ' then changed to the platform separator.
        Get_Gazou_Path = Replace(sPath & "_" & nSyurui & ".jpg", "\", IO.Path.DirectorySeparatorChar)
    End Function
    '//　機能　：一括測定転送処理開始
    Public Function Ikkatu_Start() As Collection
        Dim objIkkatu As Object
        '//一括測定（複数ケース）
        If m_b10000kenType = True Then
            Class_LAN.Communication_CheckExistLAN()
            If Class_LAN.mActive = 0 Then
                objIkkatu = New Class_IkkatuB
            Else
                objIkkatu = New Class_IkkatuB_Web
            End If
        Else
            objIkkatu = New Class_Ikkatu
        End If
        Ikkatu_Start = objIkkatu.Ikkatu_Start(m_objCommunication, m_bUSBFlag)
    End Function
    '//　機能　：測定結果の解析と設定を行う
    Public Sub Ikkatu_Analyze_Result(ByVal str As String)
        ' m_Data is replaced with an empty collection, so keys from a previous result do not
        ' remain for Get_CFFile to read.
        strBuffer = str
        m_Data = New Collection
        Call Analyze_Result()
    End Sub
    Public Function Get_CFFile() As Boolean
        Dim WK_Ykei As Long
        Dim WK_Ysyuu As Long
        Dim WK_Mkei As Long
        Dim WK_Msyuu As Long
        Dim bRtn As Boolean
        Dim nCount As Integer
        Dim nNum As Long
        Dim objGazou As Object
        Dim sCommand As String
        Dim sData As String

        m_objGazou = New Collection
        m_Detail = New Collection

        ' Year is padded to 4 digits and the other parts to 2; for example, Hour 7, Min 5, sec 9
        ' give /C070509. Chr(26) terminates the command.
        sCommand = "?CFFILE /A" & CStr(m_Data("Reseip")) _
                    & " /B" & Format(m_Data("Year"), "0000") _
                    & Format(m_Data("Month"), "00") _
                    & Format(m_Data("Day"), "00") _
                    & " /C" & Format(m_Data("Hour"), "00") _
                    & Format(m_Data("Min"), "00") _
                    & Format(m_Data("sec"), "00") _
                    & Chr(26)
        bRtn = m_objCommunication.Communication_Write(sCommand)
        If bRtn = False Then
            Get_CFFile = False
            Exit Function
        End If

        strBuffer = ""
        m_bUSBFlag = True
        With System.Text.Encoding.Default
            ' Reads until the 12-character header is available. Setting m_bCancel stops the read
            ' and makes the function return False.
            While m_bUSBFlag And (Not m_bCancel)
                Call DoEvents()
                sData = m_objCommunication.Communication_ReadB()
                strBuffer = strBuffer & sData
                If Len(strBuffer) >= 12 Then ' ヘッダ読み込み
                    ' Header layout: characters 1-4 are WK_Ykei, 5-6 the slot count WK_Msyuu, 7-10
                    ' WK_Mkei, and 11-12 WK_Ysyuu.
                    WK_Ykei = Convert.ToInt64(get_Long(Mid(strBuffer, 1, 4)))
                    WK_Msyuu = get_Int(Mid(strBuffer, 5, 2))
                    WK_Mkei = Convert.ToInt64(get_Long(Mid(strBuffer, 7, 4)))
                    WK_Ysyuu = get_Int(Mid(strBuffer, 11, 2))
                    ' Keeps only what follows the header. With exactly 12 characters read, this
                    ' leaves an empty string.
                    strBuffer = Mid(strBuffer, 6 + 7, Len(strBuffer) - 12)
                    ' A zero WK_Ykei clears m_bUSBFlag, so the image loop below does not run; the
                    ' detail read can still follow if WK_Mkei is positive.
                    If WK_Ykei <> 0 Then
                        Exit While
                    End If
                    m_bUSBFlag = False
                    Exit While
                End If
            End While
        End With
        nCount = 0
        nNum = 0
        ' Each pass handles one slot once 4 characters are buffered, otherwise it reads more. nNum
        ' counts skipped and image slots alike.
        While m_bUSBFlag And (Not m_bCancel)
            If Len(strBuffer) >= 4 Then
                ' A "0000" slot carries no image; its 4 characters are dropped, and no
                ' Class_GazouYUV is added.
                If Mid(strBuffer, 1, 4) = "0000" Then
                    strBuffer = Mid(strBuffer, 5, Len(strBuffer) - 4)
                Else
                    nCount = nCount + 1
                    objGazou = New Class_GazouYUV
                    ' Images are keyed "1", "2", ... in arrival order, so Item(1) below is the
                    ' first image received.
                    m_objGazou.Add(objGazou, CStr(nCount))
                    objGazou.Get_Gazou(m_objCommunication, m_bUSBFlag, strBuffer)
                End If
                nNum = nNum + 1
                ' With WK_Msyuu = 3, the loop stops after the third slot. A count of 0 still lets
                ' one slot be processed.
                If nNum >= WK_Msyuu Then
                    Exit While
                End If
            Else
                sData = m_objCommunication.Communication_ReadB()
                strBuffer = strBuffer & sData
            End If
            Call DoEvents()
        End While
        ' The flags come only from the first image. If no image arrived, the flags keep their
        ' earlier values.
        If m_objGazou.Count > 0 Then
            If m_objGazou.Item(1).m_nGazou1_Flag > 0 Then
                m_bSokuteiGazou1 = True
            Else
                m_bSokuteiGazou1 = False
            End If
            If m_objGazou.Item(1).m_nGazou2_Flag > 0 Then
                m_bSokuteiGazou2 = True
            Else
                m_bSokuteiGazou2 = False
            End If
            If m_objGazou.Item(1).m_nGazou3_Flag > 0 Then
                m_bSokuteiGazou3 = True
            Else
                m_bSokuteiGazou3 = False
            End If
            If m_objGazou.Item(1).m_nGazou4_Flag > 0 Then
                m_bSokuteiGazou4 = True
            Else
                m_bSokuteiGazou4 = False
            End If
            m_bSokuteiGazou5 = False
        End If
        If WK_Mkei > 0 Then
            Call Get_DetailB(WK_Mkei, WK_Ysyuu)
        End If
        ' The result is True unless the transfer was cancelled, even when no images were received.
        Get_CFFile = Not m_bCancel
    End Function
    Public Function Get_WebFile(ByVal sURI As String) As Boolean
        Dim i As Integer
        Dim No As Integer
        Dim Width As Integer
        Dim j As Integer
        Dim data() As Byte

        m_Detail = New Collection

        Try
            ' On failure m_Detail is emptied and False is returned. m_objGazou is not reset here,
            ' unlike in Get_CFFile.
            data = Class_LAN.Communication_GetDataFile(sURI & "image.bin")
            If data Is Nothing Then
                m_Detail.Clear()
                Return False
            Else
                ' Bytes 0-1 and 2-3 are little-endian 16-bit values; for example, bytes 10 and 1
                ' give 10 + 1*256 = 266.
                m_Detail.Add(CInt(data(0) + data(1) * 256), "Count")
                Width = data(2) + data(3) * 256
                No = 1

                ' Each record is a byte pair from offset 4: height, then judgement result. Record
                ' 2 uses bytes 6 and 7. The number of records follows the data length, not the
                ' stored Count. An odd-length tail makes data(i + 1) throw, which the Catch turns
                ' into False.
                For i = 4 To data.Length - 1 Step 2
                    m_Detail.Add(CInt(data(i)), "Height" & No) '// 高さ
                    m_Detail.Add(Width, "Width" & No) '// 幅
                    m_Detail.Add(CInt(data(i + 1)), "Hanbetsu" & No) '// 判別結果
                    m_Detail.Add(0.0, "AreaU" & No) '// 面積(胴割なし)
                    m_Detail.Add(0.0, "AreaS" & No) '// 面積(胴割あり)
                    m_Detail.Add(0.0, "Length" & No) '// 長さ
                    m_Detail.Add(0.0, "Thick" & No) '// 厚み
                    m_Detail.Add(0.0, "Hakudo" & No) '// 白度
                    ' Fills 55 zero-valued entries keyed "j_No" (for example "12_3"), so the key
                    ' set matches what detail readers expect even though the file carries no such
                    ' values.
                    For j = 1 To 55
                        m_Detail.Add(0.0, j & "_" & No)
                    Next
                    No = No + 1
                Next

                m_bSokuteiGazou1 = True
                m_bSokuteiGazou2 = True
                m_bSokuteiGazou3 = True
                m_bSokuteiGazou4 = True
                m_bSokuteiGazou5 = True
            End If
        Catch ex As Exception
            m_Detail.Clear()
            Return False
        End Try

        Return True

    End Function
    '//　機能　：通信開始
    '//　備考　：DoEvents不要
    Public Function Communication_Start() As Boolean
        Try
            Communication_Start = True
            ' Tries USB first and falls back to RS-232C only when USB start returns False. If both
            ' fail, a message is set and m_objCommunication is cleared.
            m_objCommunication = New Class_USB
            Communication_Start = m_objCommunication.Communication_Start()
            If Communication_Start = False Then
                m_objCommunication = New Class_RS232C
                Communication_Start = m_objCommunication.Communication_Start()
            End If
            If Communication_Start = False Then
                setMessage(1, "USBケーブルが接続されていません。" & vbCrLf & "または穀粒判別器の電源がオフになっています。")
                m_objCommunication = Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Communication_Start = False
            setMessage(1, "USBケーブルが接続されていません。" & vbCrLf & "または穀粒判別器の電源がオフになっています。")
            m_objCommunication = Nothing
        End Try
    End Function
    '//　機能　：通信終了とオブジェクトの破壊
    '//　備考　：DoEvents不要
    Public Sub Communication_End()
        ' Skips the call when no link was opened. The reference itself is left in place after
        ' ending.
        If m_objCommunication Is Nothing = False Then
            m_objCommunication.Communication_End()
        End If
    End Sub
End Class
