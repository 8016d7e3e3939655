' Reads the measurement detail records from the instrument, turns them into scaled values in
' m_Detail, and writes them to a new Access database. Get_Detail sends the result command and then
' takes one of two paths. The USB path collects raw bytes in strBuffer and parses them with
' Analyze_Detail; the serial path collects hex text in ReadStr and parses it with
' AnalyzeDetail_Serial. Get_DetailB is a USB variant whose record count is supplied by the caller
' and parsed by Analyze_DetailB. The parsers store "Count" plus per-record keys such as "AreaU1"
' in m_Detail, scaled with factors from m_Data, and Detail_Save reads those keys back, so a parse
' has to run before a save.
Option Strict Off
Option Explicit On

Partial Public Class Class_Sokutei

    'ソフト№
    'サンプル№

    'ヘッダー情報
    'ディテール情報

    ' Modbusのデータを格納する

    ' *************************************************************************************************
    ' 機能          : 結果データ読み込み
    ' 
    ' 返り値        : True/False        True:読み込み成功/False:読み込み失敗
    ' 
    ' 機能説明      : 呼び出し側で測定結果を読む際の最初のコマンドを送る
    '                 ＵＳＢかRS232Cかは関数内で判定し処理方法を切り替える
    ' 
    ' 備考          : 
    ' *************************************************************************************************
    Public Function Get_Detail() As Boolean

        ' Returns False when sending the command fails, on a cancel, or when the detail data is
        ' not read completely.
        Dim bRet As Boolean
        ' Used only on the serial path, where it is resized to the number of bytes waiting on the
        ' port before each read.
        Dim ReadBuf() As Byte

        Dim nDetailDataSize As Long = 0

        ' 関数戻り値初期化
        Get_Detail = True

        ' 結果データ取得コマンド送信
        bRet = CBool(m_objCommunication.Communication_Write("?RESULT /T " & Chr(26)))

        ' Object.ToString returns the full type name unless it is overridden, so the USB branch is
        ' taken when the communication object is S001.Class_USB; any other object is read as
        ' serial.
        If m_objCommunication.ToString = "S001.Class_USB" Then

            If Not bRet Then
                Get_Detail = False
            Else
                ' Cleared so that bytes left over from an earlier read are not counted toward this
                ' result.
                strBuffer = ""
                m_bUSBFlag = True
                ' Pre-set to False so that leaving the loop through m_bCancel, or through
                ' m_bUSBFlag turning False, reports failure; only a complete buffer sets it back
                ' to True.
                Get_Detail = False
                Do While (m_bUSBFlag = True) And (m_bCancel = False)

                    DoEvents()                   '他の処理をさせる（待ち時間にボタン操作等を可能にして、無間ループでない事をOSに知らせる）

                    ' USBデータの読み込み
                    strBuffer = CStr(strBuffer + m_objCommunication.Communication_ReadB)

                    'ヘッダー＆サマリ分のデータが有るかを確認する
                    'サマリは結局サマリ全部では無い（本来サマリ全部で、108bytes）が警告が出るので急遽探査の数値を弄って大きくした・・・
                    'オーバーフローの原因はSokutei呼び出し用のKeyPress.vbに記述　　どうするかな
                    If Len(strBuffer) >= 2 Then
                        ' ヘッダーからデータ長を求める
                        nDetailDataSize = (get_Int(MidB(strBuffer, 1, 2)) * 220) + 4  '修理サマリー全部取る（一回の測定が110bytesなので）
                        ' The record count is in the first two bytes, and each record is 220 bytes
                        ' (55 four-byte words) after a 4-byte header. A count of 3 therefore needs
                        ' 3 * 220 + 4 = 664 bytes before parsing starts; until then the loop keeps
                        ' appending reads.
                        If Len(strBuffer) >= nDetailDataSize Then
                            Analyze_Detail()
                            Get_Detail = True
                            Exit Do
                        End If
                    End If
                Loop
            End If
        Else

            'シリアルデータ読込　16進準拠　データ数を固定から読む読まないに切り替えた(2015/6/15)

            ReadBytesCount = 0
            ReadStr = String.Empty
            ' Half-second pause after sending the command, before the port is polled.
            System.Threading.Thread.Sleep(500)

            If Not bRet Then
                Get_Detail = False
            Else

                Dim TempReadByte As Long = 0     '受信ended
                Dim TempReadByteCount As Long = 0   '受信ended
                Dim TempReadByteZeroCnt As Integer = 0   '受信中断count　エラーdisp用
                Dim WhileControl As Integer = 0

                ' Polls the port up to 100 times, sleeping 200 ms after each read. Once some data
                ' has arrived, 10 consecutive empty reads (about 2 seconds of silence) end
                ' reception early. Before the first byte arrives, empty reads only use up the 100
                ' passes.
                Do
                    ' When nothing is waiting, BytesToRead is 0 and the array gets no elements, so
                    ' Read asks for 0 bytes and returns 0.
                    ReDim ReadBuf(Form_RS232C.Port1.BytesToRead - 1)    '受信バイト数をバッファに設定
                    TempReadByte = Form_RS232C.Port1.Read(ReadBuf, 0, ReadBuf.GetLength(0))
                    System.Threading.Thread.Sleep(200)
                    If TempReadByte > 0 Then
                        ' BitConverter.ToString gives dash-separated hex pairs; for example, bytes
                        ' 0x00 0x02 become "00-02". AnalyzeDetail_Serial strips the dashes later.
                        ReadStr = ReadStr & BitConverter.ToString(ReadBuf)
                        TempReadByteCount += TempReadByte
                        ' Reset so that only consecutive silent polls count toward the limit of
                        ' 10.
                        TempReadByteZeroCnt = 0
                    Else
                        If TempReadByteCount > 0 Then
                            TempReadByteZeroCnt += 1
                        End If
                    End If
                    If TempReadByteZeroCnt = 10 Then
                        Exit Do
                    End If

                    WhileControl += 1

                Loop While WhileControl <= 99

                ' Parsing runs even if reception stopped at the 100-pass limit; a buffer shorter
                ' than its count requires makes Substring throw there, and the parse returns
                ' False.
                If Not AnalyzeDetail_Serial() Then
                    Get_Detail = False
                End If
            End If

        End If

    End Function

    ' *************************************************************************************************
    ' 機能          : 詳細データ読み込み
    ' 
    ' 返り値        : なし
    ' 
    ' 機能説明      : USBから詳細データを読み込み、必要なデータが揃ったら解析する
    ' 
    ' 備考          : 
    ' *************************************************************************************************
    Public Sub Get_DetailB(ByVal nDetailDataSize As Long, ByVal nDetailTubu As Long)

        ' Unlike Get_Detail, this method takes the record count and byte size from the caller and
        ' does not clear strBuffer first. It checks the buffer before each read, so data already
        ' collected is parsed without another read. Nothing is returned, so a caller cannot tell a
        ' cancel from a completed parse.
        m_bUSBFlag = True

        Do While (m_bUSBFlag = True) And (m_bCancel = False)

            DoEvents()      ' 他の処理をさせる（待ち時間にボタン操作等を可能にして、無間ループでない事をOSに知らせる）

            ' すでに必要なデータが揃っていれば、データ解析処理へ
            If Len(strBuffer) >= nDetailDataSize Then
                Analyze_DetailB(nDetailTubu)
                Exit Do
            End If

            ' USBデータの読み込み
            strBuffer = CStr(strBuffer + m_objCommunication.Communication_ReadB)

        Loop

    End Sub

    ' *************************************************************************************************
    ' 機能          : 修理サマリーの生データ解析
    ' 
    ' 返り値        : なし
    ' 
    ' 機能説明      : 修理サマリーの生データを読解可能な状態として記録する
    '                 修理現場は容量が許す限り厚さとか色々取っても良いかもしれない？
    '                 
    ' 
    ' 備考          : 
    ' *************************************************************************************************
    Private Sub Analyze_Detail()

        ' strBufferから記録すべきデータを抜き出していく

        ' 記録データ数を取得
        Dim Count As Integer = get_Int(MidB(strBuffer, 1, 2))
        'Detail Count
        m_Detail.Add(Count, "Count")

        ' 記録データセクションのオフセット(開始位置)
        Dim i As Integer
        Dim j As Integer
        ' Records start at byte 5, just past the 4-byte header whose first two bytes hold the
        ' count.
        Dim BufSt As Long = 5        ' VBは配列でも1から始まる

        ' Each field is read from a fixed byte offset within its 220-byte record: the area words
        ' at 0 and 4, length, width and thickness at 36, 40 and 44, Hanbetsu at 48 and Hakudo at
        ' 160. For AreaU, raw 500000 with Keizyo_UA 10000 gives Int(500000) / 100 / 1000 = 5. For
        ' Length, raw 40000 with Keizyo_L 10000 gives Int(2000) / 1000 = 2.
        For i = 1 To Count
            'UAreaU
            m_Detail.Add(CDbl(Int(get_Long(MidB(strBuffer, BufSt, 4)) * m_Data("Keizyo_UA") / 10000) / 100 / 1000), "AreaU" & i)
            'AreaS
            m_Detail.Add(CDbl(Int(get_Long(MidB(strBuffer, BufSt + 4, 4)) * m_Data("Keizyo_LA") / 10000) / 100 / 1000), "AreaS" & i)
            'Length
            m_Detail.Add(CDbl(Int(get_Long(MidB(strBuffer, BufSt + 36, 4)) * m_Data("Keizyo_L") / 10000 / 20) / 1000), "Length" & i)
            'Width
            m_Detail.Add(CDbl(Int(get_Long(MidB(strBuffer, BufSt + 40, 4)) * m_Data("Keizyo_W") / 10000 / 20) / 1000), "Width" & i)
            'Thick
            m_Detail.Add(CDbl(Int(get_Long(MidB(strBuffer, BufSt + 44, 4)) * m_Data("Keizyo_T") / 10000 / 20) / 1000), "Thick" & i)
            'Hakudo
            m_Detail.Add(CDbl(get_Long(MidB(strBuffer, BufSt + 160, 4)) / 1000), "Hakudo" & i)
            'hanbetsu
            m_Detail.Add(CLng(get_Long(MidB(strBuffer, BufSt + 48, 4))), "Hanbetsu" & i)

            ' Besides the named fields, all 55 words of the record are also stored under keys
            ' "j_i" (word number, then record number), each divided by 1000 except word 13.
            For j = 1 To 12
                m_Detail.Add(CDbl(get_Long(MidB(strBuffer, BufSt + (j - 1) * 4, 4)) / 1000), j & "_" & i)
            Next j

            'コードNo
            j = 13
            ' Word 13 is kept unscaled; it is the same word that is stored as Hanbetsu above.
            m_Detail.Add(get_Long(MidB(strBuffer, BufSt + (j - 1) * 4, 4)), j & "_" & i)

            For j = 14 To 55
                m_Detail.Add(CDbl(get_Long(MidB(strBuffer, BufSt + (j - 1) * 4, 4)) / 1000), j & "_" & i)
            Next j
            ' Moves to the next record: 55 words × 4 bytes = 220 bytes.
            BufSt = BufSt + 220
        Next

    End Sub

    ''' <summary>
    ''' Parses the hex text from the serial path. The layout is the same as the USB data, but each
    ''' byte is two hex characters, so every offset and the record stride are doubled, and Substring
    ''' takes zero-based positions. Returns True only when every record parses; any exception leaves
    ''' the result False.
    ''' </summary>
    Public Function AnalyzeDetail_Serial() As Boolean

        Dim i As Integer

        Try

            ' With the dashes gone the text is pure hex; for example, "00-02-..." becomes
            ' "0002...".
            ReadStr = ReadStr.Replace("-", String.Empty)
            ' The first four hex characters (two bytes) hold the record count; for example, "0002"
            ' gives 2.
            Dim iDataCnt As Integer = Convert.ToUInt32(ReadStr.Substring(0, 4), 16) 'データ数

            m_Detail.Add(iDataCnt, "Count") ' データ数

            ' The 1-based position 9 skips the eight hex characters of the 4-byte header, so
            ' Substring(BufSt - 1, 8) reads one 4-byte word.
            Dim BufSt As Long = 9         ' VBは配列でも1から始まる
            Dim j As Integer

            For i = 1 To iDataCnt
                ' The offsets +7, +71, +79, +87, +95 and +319 land on words 2, 10, 11, 12, 13 and
                ' 41, matching the byte offsets used in Analyze_Detail. Unlike the USB parsers,
                ' these products are not truncated with Int before the last divisions.
                m_Detail.Add(CDbl(Convert.ToUInt32(ReadStr.Substring(BufSt - 1, 8), 16) * m_Data("Keizyo_UA") / 10000 / 100 / 1000), "AreaU" & i)  'UAreaU
                m_Detail.Add(CDbl(Convert.ToUInt32(ReadStr.Substring(BufSt + 7, 8), 16) * m_Data("Keizyo_LA") / 10000 / 100 / 1000), "AreaS" & i)  'AreaS
                m_Detail.Add(CDbl(Convert.ToUInt32(ReadStr.Substring(BufSt + 71, 8), 16) * m_Data("Keizyo_L") / 10000 / 20 / 1000), "Length" & i)   'Length
                m_Detail.Add(CDbl(Convert.ToUInt32(ReadStr.Substring(BufSt + 79, 8), 16) * m_Data("Keizyo_W") / 10000 / 20 / 1000), "Width" & i)    'Width
                m_Detail.Add(CDbl(Convert.ToUInt32(ReadStr.Substring(BufSt + 87, 8), 16) * m_Data("Keizyo_T") / 10000 / 20 / 1000), "Thick" & i)    'Thick
                m_Detail.Add((Convert.ToUInt32(ReadStr.Substring(BufSt + 319, 8), 16)) / 1000, "Hakudo" & i)      'Hakudo
                m_Detail.Add(CLng(Convert.ToUInt32(ReadStr.Substring(BufSt + 95, 8), 16)), "Hanbetsu" & i)   'hanbetsu

                ' These words are parsed with Convert.ToInt32, which reads eight hex digits as
                ' signed, so "FFFFFFFF" becomes -1. The named fields above use ToUInt32, which
                ' would give 4294967295 for the same digits.
                For j = 1 To 12 'Sokutei_Commandと違うのでNOTE
                    m_Detail.Add(Convert.ToInt32(ReadStr.Substring(BufSt - 1 + (j - 1) * 8, 8), 16) / 1000, j & "_" & i) '数種色々有りますがこれからは1000で統一
                Next j

                j = 13 'コードNo　　将来的に分化
                m_Detail.Add(Convert.ToInt32(ReadStr.Substring(BufSt - 1 + (j - 1) * 8, 8), 16), j & "_" & i)

                For j = 14 To 55
                    m_Detail.Add(Convert.ToInt32(ReadStr.Substring(BufSt - 1 + (j - 1) * 8, 8), 16) / 1000, j & "_" & i)  'A区分傷寸法
                Next j

                ' Moves to the next record: 440 hex characters = 220 bytes.
                BufSt = BufSt + 440

            Next
            AnalyzeDetail_Serial = True

        Catch ex As Exception
            ' After a failure "Count" is stored again as the number of complete items. i is 0 if
            ' the failure came before the first item.
            If i > 0 Then
                ' Keys already added for the failed record i stay in m_Detail; only the replaced
                ' Count leaves that record out.
                m_Detail.Remove("Count")
                m_Detail.Add(i - 1, "Count")
            End If
            ' Shows the record number at which parsing stopped. The function then returns False,
            ' because the return value was never set to True.
            MessageBox.Show("RecER:" & i)
        End Try


    End Function

    ''' <summary>
    ''' Uses the same layout and scaling as Analyze_Detail, but takes the count from nDetailTubu
    ''' instead of the header; the 4-byte header is still skipped.
    ''' </summary>
    Private Sub Analyze_DetailB(ByVal nDetailTubu As Long)

        ' strBufferから記録すべきデータを抜き出していく

        'Detail Count  '自動車修理用データ数調査出来ない
        m_Detail.Add(nDetailTubu, "Count")

        Dim i, j As Integer

        ' 記録データセクションのオフセット(開始位置)
        Dim BufSt As Long = 5        ' VBは配列でも1から始まる

        Dim SJIS As System.Text.Encoding = System.Text.Encoding.Default


        ' Reads nDetailTubu records of 220 bytes each, starting at byte 5, so it reaches byte
        ' nDetailTubu * 220 + 4, while Get_DetailB only waits for nDetailDataSize bytes.
        For i = 1 To nDetailTubu
            'UAreaU
            m_Detail.Add(CDbl(Int(get_Long(MidB(strBuffer, BufSt, 4)) * m_Data("Keizyo_UA") / 10000) / 100 / 1000), "AreaU" & i)
            'AreaS
            m_Detail.Add(CDbl(Int(get_Long(MidB(strBuffer, BufSt + 4, 4)) * m_Data("Keizyo_LA") / 10000) / 100 / 1000), "AreaS" & i)
            'Length
            m_Detail.Add(CDbl(Int(get_Long(MidB(strBuffer, BufSt + 36, 4)) * m_Data("Keizyo_L") / 10000 / 20) / 1000), "Length" & i)
            'Width
            m_Detail.Add(CDbl(Int(get_Long(MidB(strBuffer, BufSt + 40, 4)) * m_Data("Keizyo_W") / 10000 / 20) / 1000), "Width" & i)
            'Thick
            m_Detail.Add(CDbl(Int(get_Long(MidB(strBuffer, BufSt + 44, 4)) * m_Data("Keizyo_T") / 10000 / 20) / 1000), "Thick" & i)
            'Hakudo
            m_Detail.Add(CDbl(get_Long(MidB(strBuffer, BufSt + 160, 4)) / 1000), "Hakudo" & i)
            'hanbetsu
            m_Detail.Add(CLng(get_Long(MidB(strBuffer, BufSt + 48, 4))), "Hanbetsu" & i)

            For j = 1 To 12
                m_Detail.Add(CDbl(get_Long(MidB(strBuffer, BufSt + (j - 1) * 4, 4)) / 1000), j & "_" & i)
            Next j

            'コードNo
            j = 13
            m_Detail.Add(get_Long(MidB(strBuffer, BufSt + (j - 1) * 4, 4)), j & "_" & i)

            For j = 14 To 55
                m_Detail.Add(CDbl(get_Long(MidB(strBuffer, BufSt + (j - 1) * 4, 4)) / 1000), j & "_" & i)
            Next j
            BufSt = BufSt + 220
        Next

        SJIS = Nothing

    End Sub


    ' *************************************************************************************************
    ' 機能          : 詳細データの保存
    ' 
    ' 返り値        : なし
    ' 
    ' 機能説明      : 詳細データをmdbに書き込む
    ' 
    ' 備考          : 
    ' *************************************************************************************************
    Public Sub Detail_Save()

        Dim cat As ADOX.Catalog
        Dim cnn As ADODB.Connection
        Dim col As ADOX.Column
        Dim prmKey As ADOX.Key

        Dim DetailTubu As Long
        Dim i As Integer

        Dim rs As ADODB.Recordset
        Dim sDataSource As String

        ' Uses one directory per software and sample number. Dir with the Directory attribute
        ' returns an empty string when the directory does not exist, and MkDir then creates it.
        Dim strDatailPath As String = GetDatailPath(m_nSoftNo, m_nSampleNo)

        Dim strRet As String = Dir(strDatailPath, FileAttribute.Directory)
        If Len(strRet) = 0 Then
            '対象ディレクトリがない場合は、作成する
            MkDir(strDatailPath)
        End If

        Dim cmd As String
        ' cmdsw1 picks both the file name and the table name: 0 gives WDetail, 1 gives BDetail and
        ' 2 gives JDetail. Any other value returns before the database is created, although the
        ' directory may already exist by then.
        Select Case cmdsw1
            Case 0  'W区分
                strDatailPath = strDatailPath & "\WDetail.mdb"
                cmd = "WDetail"

            Case 1  'B区分
                strDatailPath = strDatailPath & "\BDetail.mdb"
                cmd = "BDetail"

            Case 2  '自動車修理
                strDatailPath = strDatailPath & "\JDetail.mdb"
                cmd = "JDetail"

            Case Else
                Exit Sub
        End Select

        ' Any existing file is deleted first, because ADOX Catalog.Create fails on an existing
        ' file; each save therefore replaces the previous database.
        strRet = Dir(strDatailPath, FileAttribute.Normal)
        If Len(strRet) > 0 Then
            Kill(strDatailPath)
        End If
        ' Creates an Access database through the ACE OLEDB 12.0 provider.
        sDataSource = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + strDatailPath + ";"
        cat = New ADOX.Catalog

        'Catalogオブジェクトにデータベースを作成
        cat.Create(sDataSource)

        'Connectionオブジェクトにデータベースを関連付ける
        cnn = New ADODB.Connection
        Try
            cnn.Open(sDataSource)
            cat.ActiveConnection = cnn

            'Tableを追加する
            Dim tbl As ADOX.Table = New ADOX.Table
            ' The table has the same name as the file, and the Recordset below opens it by cmd.
            tbl.Name = cmd
            cat.Tables.Append(tbl)

            'Columnオブジェクトを作成し、プロパティを設定する
            col = New ADOX.Column
            col.Name = "ID"
            col.Type = ADOX.DataTypeEnum.adInteger

            ' ParentCatalog has to be set before the provider-specific "Autoincrement" property
            ' can be accessed.
            col.ParentCatalog = cat
            'AutoIncrementプロパティをTrueに設定する（自動採番にする）
            col.Properties("Autoincrement").Value = True

            'テーブルにIDという名前の自動採番列を追加する
            cat.Tables(cmd).Columns.Append(col)

            ' Only these named fields get columns; the "j_i" words held in m_Detail are not saved.
            ' Yobi1 and Yobi2 are filled with 0.
            With cat.Tables(cmd).Columns
                .Append("AreaU", ADOX.DataTypeEnum.adDouble)
                .Append("AreaS", ADOX.DataTypeEnum.adDouble)
                .Append("Length", ADOX.DataTypeEnum.adDouble)
                .Append("Width", ADOX.DataTypeEnum.adDouble)
                .Append("Thick", ADOX.DataTypeEnum.adDouble)
                .Append("Hakudo", ADOX.DataTypeEnum.adDouble)
                .Append("Hanbetsu", ADOX.DataTypeEnum.adInteger)
                .Append("Yobi1", ADOX.DataTypeEnum.adDouble)
                .Append("Yobi2", ADOX.DataTypeEnum.adDouble)
            End With

            'IDという名前でプライマリキーを作成するには、
            'まず、同じ名前のKeyオブジェクトを作成し、プロパティを設定する
            prmKey = New ADOX.Key
            ' Primary key over the autoincrement ID column.
            prmKey.Name = "PrimaryKey"
            prmKey.Type = ADOX.KeyTypeEnum.adKeyPrimary
            prmKey.RelatedTable = cmd

            'ColumnオブジェクトのNameプロパティに、キーにする列の名前を設定する
            prmKey.Columns.Append("ID")
            '設定が終わったら、TableオブジェクトにKeyオブジェクトを追加する
            cat.Tables(cmd).Keys.Append(prmKey)

            cnn = CType(cat.ActiveConnection, ADODB.Connection)

            rs = New ADODB.Recordset
            ' Keyset cursor with optimistic locking, so rows can be added with AddNew and Update.
            rs.Open(cmd, cnn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)

            ' "Count" has to be in m_Detail already, put there by one of the parsers, and every
            ' index up to it needs its named keys.
            DetailTubu = m_Detail("Count")
            For i = 1 To DetailTubu


                ' Writes one row per record; ID is filled automatically.
                rs.AddNew()
                rs("AreaU").Value = m_Detail("AreaU" & i)
                rs("AreaS").Value = m_Detail("AreaS" & i)
                rs("length").Value = m_Detail("Length" & i)
                rs("Width").Value = m_Detail("Width" & i)
                rs("Thick").Value = m_Detail("Thick" & i)
                rs("Hakudo").Value = m_Detail("Hakudo" & i)
                rs("hanbetsu").Value = m_Detail("Hanbetsu" & i)

                rs("Yobi1").Value = 0
                rs("Yobi2").Value = 0
                rs.Update()
            Next
            rs.Close()
            cnn.Close()
        Finally
            ' rs is Nothing when the failure came before the Recordset was created. Closing only
            ' objects that are still open avoids an error on the normal path, where both are
            ' already closed.
            If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
                rs.Close()
            End If
            If cnn.State <> ADODB.ObjectStateEnum.adStateClosed Then
                cnn.Close()
            End If
        End Try

    End Sub

End Class
