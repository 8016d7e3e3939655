' Saves one sample's per-item measurement detail into a newly created Access database, and fetches
' and draws that sample's images as tiles on a form picture. Detail2_Save rebuilds the W, B or J
' feature file chosen by cmdsw1 from m_Detail. It then marks the matching row of the main table
' through the shared connection for that choice. Get_Gazou stores one Class_Gazou per number in
' m_objGazou, keyed by the number as a string. Gazou_Create and Gazou_Create_B later look up keys
' "1" to nTubuTotal, so every number in that range must be fetched first. Both drawing routines
' set gra1 on objForm.PicResult.image, and Gazou_to_DIB draws every tile through gra1.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Partial Public Class Class_Sokutei
    '計測項目

    Public Sub Detail2_Save()
        Dim Catalog As ADOX.Catalog
        Dim cn As ADODB.Connection
        Dim key As ADOX.Key
        Dim rs As ADODB.Recordset
        Dim strSQL As String
        Dim i As Integer, j As Integer
        Dim lngTubuTotal As Long
        Dim strConnect As String
        Dim strFilePath As String
        Dim strTableName As String
        Dim fileObj2 As String


        '計測データ
        strFilePath = GetDatailPath(m_nSoftNo, m_nSampleNo)
        ' cmdsw1 selects the file: 0 gives WFeature.mdb, 1 gives BFeature.mdb and 2 gives
        ' JFeature.mdb, all with table TD_Source. Any other value leaves before anything is
        ' deleted or created. The second Select below makes the same three-way choice for the main
        ' table, so the two must stay in step.
        Select Case cmdsw1     '磨耗幅測定時(1)：WFeature.mdb
            Case 0
                strFilePath = strFilePath & "\WFeature.mdb"
                strTableName = "TD_Source"
            Case 1
                strFilePath = strFilePath & "\BFeature.mdb"
                strTableName = "TD_Source"
            Case 2
                strFilePath = strFilePath & "\JFeature.mdb"
                strTableName = "TD_Source"
            Case Else
                Exit Sub
        End Select
        ' An existing file at the path is deleted so that Catalog.Create can make a fresh database
        ' there, which means each save replaces the whole detail table instead of adding to it.
        fileObj2 = Dir$(strFilePath)
        If Len(fileObj2) > 0 Then       '旧ファイルがあったら
            Kill(strFilePath)          '旧ファイルを削除
        End If

        ' The same ACE OLEDB string is used both to create the file and to open the connection to
        ' it.
        strConnect = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFilePath & ";"

        Catalog = New ADOX.Catalog
        Catalog.Create(strConnect)

        cn = New ADODB.Connection
        cn.Open(strConnect)  'データベースをオープン
        ' The catalog must be bound to the open connection before the table is appended, so that
        ' the table is written into the new file.
        Catalog.ActiveConnection = cn
        Dim tbl As New ADOX.Table
        tbl.Name = strTableName   'テーブル名
        Catalog.Tables.Append(tbl)


        ' FDname1 and FDname2 are integers and FDname3 to FDname57 are doubles, 57 columns in all.
        ' By position, FDnameN is field index N-1, which the numeric Fields(...) indexing below
        ' relies on.
        Dim col As ADOX.Columns = Catalog.Tables(strTableName).Columns
        col.Append("FDname1", ADOX.DataTypeEnum.adInteger)
        col.Append("FDname2", ADOX.DataTypeEnum.adInteger)
        For i = 3 To 57
            col.Append("FDname" & i, ADOX.DataTypeEnum.adDouble)
        Next i
        col = Nothing

        ' The primary key is FDname2, which receives the row counter i. The file holds one sample
        ' only, so the counter alone is unique.
        key = New ADOX.Key
        key.Name = "PrimaryKey"
        key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        key.RelatedTable = strTableName
        key.Columns.Append("FDname2")
        Catalog.Tables(strTableName).Keys.Append(key)


        cn = CType(Catalog.ActiveConnection, ADODB.Connection)
        rs = New ADODB.Recordset()
        ' The last argument, 2, is adCmdTable, so the table is opened by name with a keyset cursor
        ' that allows AddNew.
        rs.Open(strTableName, cn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 2)

        ' The "Count" entry gives the number of rows, and each value is read from m_Detail under
        ' the key "j_i". With Count 0 the loop does not run and the file keeps an empty table.
        lngTubuTotal = m_Detail.Item("Count")
        For i = 1 To lngTubuTotal
            rs.AddNew()
            rs.Fields("FDname1").Value = m_nSampleNo
            rs.Fields("FDname2").Value = i
            For j = 1 To 55
                ' Field index j+1 is FDname(j+2). For example, row 3 with j=1 writes "1_3" into
                ' FDname3, and j=55 writes "55_3" into FDname57.
                rs.Fields(j + 1).Value = m_Detail.Item(j & "_" & i)
            Next j
            ' The loop has already put "10_i" into Fields(11) and "11_i" into Fields(12). These
            ' two lines overwrite them so that FDname12 holds item 11 and FDname13 holds item 10,
            ' the reverse of the loop's order.
            rs.Fields(11).Value = m_Detail.Item("11" & "_" & i)
            rs.Fields(12).Value = m_Detail.Item("10" & "_" & i)
            rs.Update()
        Next i
        rs.Close()
        ' The new file's connection is closed here, so the detail file is complete before the main
        ' table is touched.
        cn.Close()


        '測定データフィールドの更新
        Select Case cmdsw1     '磨耗幅測定時(1)：WFeature.mdb
            ' This selects the main table that matches the file chosen above: TDW_Main, TDB_Main
            ' or TDJ_Main.
            Case 0
                strTableName = "TDW_Main"
            Case 1
                strTableName = "TDB_Main"
            Case 2
                strTableName = "TDJ_Main"
            Case Else
                Exit Sub
        End Select

        ' The sample numbers are concatenated into the SQL as plain numbers, and the filter
        ' selects the single main row for this software and sample pair.
        strSQL = "SELECT * FROM " & strTableName & " where ソフトNo = " & m_nSoftNo & " and サンプルNo = " & m_nSampleNo
        rs = New ADODB.Recordset()
        ' Each case uses its own connection (mCn2, mCn4 or mCn6), which must already be open.
        ' Option 1 is adCmdText. Only the current row, the first one returned, has 特徴量有無 set to
        ' True.
        Select Case cmdsw1     '磨耗幅測定時(1)：WFeature.mdb
            Case 0
                'OPEN TABLE TDW_MAIN
                rs.Open(strSQL, mCn2, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, 1)
                'UPDATE TABLE TDW_MAIN
                rs.Fields("特徴量有無").Value = True
                rs.Update()
                'CLOSE TABLE TDW_MAIN
                rs.Close()
            Case 1
                'OPEN TABLE TDB_MAIN
                rs.Open(strSQL, mCn4, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, 1)
                'UPDATE TABLE TDB_MAIN
                rs.Fields("特徴量有無").Value = True
                rs.Update()
                'CLOSE TABLE TDB_MAIN
                rs.Close()
            Case 2
                'OPEN TABLE TDJ_MAIN
                rs.Open(strSQL, mCn6, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, 1)
                'UPDATE TABLE TDJ_MAIN
                rs.Fields("特徴量有無").Value = True
                rs.Update()
                'CLOSE TABLE TDJ_MAIN
                rs.Close()

        End Select
    End Sub
    ''' <summary>
    ''' 画像取得
    ''' </summary>
    ''' <param name="nNumber">摩耗痕No</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Get_Gazou(ByVal nNumber As Integer) As Boolean

        ' The new object is added under the key CStr(nNumber) before the fetch runs, so the entry
        ' exists whatever the fetch returns. The Boolean result is passed through from the
        ' object's own Get_Gazou, together with the four m_bSokuteiGazou flags.
        Dim objGazou As Object

        objGazou = New Class_Gazou
        m_objGazou.Add(objGazou, CStr(nNumber))
        Return objGazou.Get_Gazou(m_objCommunication, nNumber, m_bSokuteiGazou1, m_bSokuteiGazou2, m_bSokuteiGazou3, m_bSokuteiGazou4)

    End Function
    ''' <summary>
    ''' 画像読み込み
    ''' </summary>
    ''' <param name="objForm">FORMオブジェクト</param>
    ''' <param name="nSyurui">観察種別:1=通常像　2=φ像　3=微分φ像　4=超深度</param>
    ''' <remarks></remarks>
    Public Sub Gazou_Create(ByVal objForm As Object, ByVal nSyurui As Integer, ByVal nTubuTotal As Long)

        ' nSyurui chooses which of the four image buffers each entry supplies. An entry whose flag
        ' for that type is 0 or less is skipped, leaving its tile undrawn. An nSyurui outside 1 to
        ' 4 draws nothing, though gra1 is still set.
        Dim lngCount As Integer
        Dim objGazou As Object
        gra1 = System.Drawing.Graphics.FromImage(objForm.PicResult.image)
        Select Case nSyurui
            Case 1           '通常像
                For lngCount = 1 To nTubuTotal Step 1
                    objGazou = m_objGazou.Item(CStr(lngCount))
                    With objGazou
                        '画像データの変換
                        If .m_nGazou1_Flag > 0 Then
                            Call Gazou_to_DIB(lngCount _
                                            , nSyurui _
                                            , .m_nGazou1_Dot _
                                            , .m_nGazou1_Line _
                                            , .m_bufGazou1_Data)
                        End If
                    End With
                Next
            Case 2          'φ像
                For lngCount = 1 To nTubuTotal Step 1
                    objGazou = m_objGazou.Item(CStr(lngCount))
                    With objGazou
                        '画像データの変換
                        If .m_nGazou2_Flag > 0 Then
                            Call Gazou_to_DIB(lngCount _
                                            , nSyurui _
                                            , .m_nGazou2_Dot _
                                            , .m_nGazou2_Line _
                                            , .m_bufGazou2_Data)
                        End If
                    End With
                Next
            Case 3           '微分φ像
                For lngCount = 1 To nTubuTotal Step 1
                    objGazou = m_objGazou.Item(CStr(lngCount))
                    With objGazou
                        '画像データの変換
                        If .m_nGazou3_Flag > 0 Then
                            Call Gazou_to_DIB(lngCount _
                                            , nSyurui _
                                            , .m_nGazou3_Dot _
                                            , .m_nGazou3_Line _
                                            , .m_bufGazou3_Data)
                        End If
                    End With
                Next
            Case 4           '超深度
                For lngCount = 1 To nTubuTotal Step 1
                    objGazou = m_objGazou.Item(CStr(lngCount))
                    With objGazou
                        '画像データの変換
                        If .m_nGazou4_Flag > 0 Then
                            Call Gazou_to_DIB(lngCount, nSyurui, .m_nGazou4_Dot, .m_nGazou4_Line, .m_bufGazou4_Data)
                        End If
                    End With
                Next
        End Select

    End Sub

    ''' <summary>
    ''' 画像データをビットマップに変換して描画
    ''' </summary>
    ''' <param name="nGazouNo">摩耗痕No</param>
    ''' <param name="nSyurui">観察種別:1=通常像　2=φ像　3=微分φ像　4=超深度</param>
    ''' <remarks></remarks>
    Private Sub Gazou_to_DIB(ByVal nGazouNo As Integer _
                           , ByVal nSyurui As Integer _
                           , ByVal nBmpSrcWidth As Integer _
                           , ByVal nBmpSrcHeight As Integer _
                           , ByVal strGazouBuf As String)
        Dim bmpdat As BITMAPINFO
        ' The array holds 4 bytes per pixel, so a 64 by 48 image needs 12288 bytes.
        Dim bmpSrc((nBmpSrcWidth * nBmpSrcHeight) * 4 - 1) As Byte
        '画像Bit
        bmpdat.bmiHeader.biBitCount = 32
        '画像の幅
        bmpdat.bmiHeader.biWidth = nBmpSrcWidth
        '画像の高さ
        bmpdat.bmiHeader.biHeight = nBmpSrcHeight
        bmpdat.bmiHeader.biSize = Len(bmpdat.bmiHeader)
        bmpdat.bmiHeader.biPlanes = 1
        Dim bmp As Bitmap
        Dim bmpd As System.Drawing.Imaging.BitmapData
        Dim img As Image
        Dim j As Long, i As Long
        Dim lPos1 As Long, lPos3 As Long, lGbo1 As Long, lGbo2 As Long, lGbo3 As Long
        Dim lGaso_B As Double, lGaso_G As Double, lGaso_R As Double
        Dim XP As Integer
        Dim YP As Integer


        ' For the normal image the buffer holds three planes, one after another: red at offset 0,
        ' green at width*height and blue at twice that. For a 10 by 10 image, green starts at 100
        ' and blue at 200. Every other type reads one plane for all three channels.
        Select Case nSyurui
            Case 1  '通常像
                lGbo1 = 0
                lGbo2 = nBmpSrcWidth * nBmpSrcHeight
                lGbo3 = (nBmpSrcWidth * nBmpSrcHeight) * 2
            Case Else   'その他の画像
                lGbo1 = 0
                lGbo2 = 0
                lGbo3 = 0
        End Select

        ' Each channel's sample is multiplied by its gain from m_Data. Type 4 uses GasoAtumi times
        ' 2.4. For any other nSyurui the gains stay 0, so every pixel comes out 0.
        Select Case nSyurui
            Case 1
                lGaso_R = m_Data.Item("GasoR")
                lGaso_G = m_Data.Item("GasoG")
                lGaso_B = m_Data.Item("GasoB")
            Case 2
                lGaso_R = m_Data.Item("GasoC")
                lGaso_G = m_Data.Item("GasoC")
                lGaso_B = m_Data.Item("GasoC")
            Case 3
                lGaso_R = m_Data.Item("GasoT")
                lGaso_G = m_Data.Item("GasoT")
                lGaso_B = m_Data.Item("GasoT")
            Case 4
                lGaso_R = m_Data.Item("GasoAtumi") * 2.4
                lGaso_G = m_Data.Item("GasoAtumi") * 2.4
                lGaso_B = m_Data.Item("GasoAtumi") * 2.4
        End Select

        lPos3 = 0
        For i = 0 To nBmpSrcHeight - 1
            For j = 0 To nBmpSrcWidth - 1
                ' lPos1 is the 1-based position of column j in row i. For example, with width 64,
                ' row 2 and column 5 give 5 + 128 + 1 = 134, and the plane offset is added to it.
                lPos1 = j + i * (nBmpSrcWidth) + 1
                ' Bytes are stored in blue, green, red, unused order, which is the in-memory
                ' layout of Format32bppRgb. Each scaled value passes through ClipData before it
                ' becomes a byte.
                bmpSrc(lPos3 + 0) = ClipData(CLng(AscW(MidB(strGazouBuf, lPos1 + lGbo3, 1)) * lGaso_B))
                bmpSrc(lPos3 + 1) = ClipData(CLng(AscW(MidB(strGazouBuf, lPos1 + lGbo2, 1)) * lGaso_G))
                bmpSrc(lPos3 + 2) = ClipData(CLng(AscW(MidB(strGazouBuf, lPos1 + lGbo1, 1)) * lGaso_R))
                ' The fourth byte is ignored by Format32bppRgb, so 0 is used.
                bmpSrc(lPos3 + 3) = 0
                lPos3 = lPos3 + 4
            Next j
        Next i

        ' Tiles form a grid 20 wide with a 66-pixel pitch. For example, nGazouNo 23 gives (22 Mod
        ' 20) * 66 = 132 for X and Int(22 / 20) * 66 = 66 for Y.
        XP = ((nGazouNo - 1) Mod 20) * 66
        YP = Int((nGazouNo - 1) / 20) * 66

        bmp = New Bitmap(nBmpSrcWidth, nBmpSrcHeight, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
        bmpd = New System.Drawing.Imaging.BitmapData()
        img = bmp
        bmpd = bmp.LockBits(New Rectangle(0, 0, nBmpSrcWidth, nBmpSrcHeight), System.Drawing.Imaging.ImageLockMode.WriteOnly, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
        ' One block copy is possible because a 32-bit row's stride is exactly width * 4 bytes.
        ' Buffer row 0 therefore becomes the top row of the bitmap.
        Marshal.Copy(bmpSrc, 0, bmpd.Scan0, bmpSrc.Length)
        bmp.UnlockBits(bmpd)

        ' gra1 must already have been set by Gazou_Create or Gazou_Create_B, so this routine only
        ' works when called through them.
        gra1.DrawImage(img, XP, YP, nBmpSrcWidth, nBmpSrcHeight)

    End Sub

    ''' <summary>
    ''' 画像読み込み
    ''' </summary>
    ''' <param name="objForm">FORMオブジェクト</param>
    ''' <param name="nSyurui">観察種別:1=通常像　2=φ像　3=微分φ像　4=超深度</param>
    ''' <remarks></remarks>
    Public Sub Gazou_Create_B(ByVal objForm As Object, ByVal nSyurui As Integer, ByVal nTubuTotal As Long)

        ' This follows the same lookup and flag test as Gazou_Create but calls Gazou_to_DIB_B,
        ' also passing the flag value. For the normal image it passes three separate Y, U and V
        ' buffers. The other three types pass their single buffer with two empty strings.
        Dim lngCount As Integer
        Dim objGazou As Object
        gra1 = System.Drawing.Graphics.FromImage(objForm.PicResult.image)
        Select Case nSyurui
            Case 1           '通常像
                For lngCount = 1 To nTubuTotal Step 1
                    objGazou = m_objGazou.Item(CStr(lngCount))
                    With objGazou
                        '画像データの変換
                        If .m_nGazou1_Flag > 0 Then
                            Call Gazou_to_DIB_B(lngCount _
                                              , nSyurui _
                                              , .m_nGazou1_Flag _
                                              , .m_nGazou1_Dot _
                                              , .m_nGazou1_Line _
                                              , .m_bufGazou1Y_Data _
                                              , .m_bufGazou1U_Data _
                                              , .m_bufGazou1V_Data)
                        End If
                    End With
                Next
            Case 2          'φ像
                For lngCount = 1 To nTubuTotal Step 1
                    objGazou = m_objGazou.Item(CStr(lngCount))
                    With objGazou
                        '画像データの変換
                        If .m_nGazou2_Flag > 0 Then
                            Call Gazou_to_DIB_B(lngCount _
                                              , nSyurui _
                                              , .m_nGazou2_Flag _
                                              , .m_nGazou2_Dot _
                                              , .m_nGazou2_Line _
                                              , .m_bufGazou2_Data _
                                              , "" _
                                              , "")
                        End If
                    End With
                Next
            Case 3           '微分φ像
                For lngCount = 1 To nTubuTotal Step 1
                    objGazou = m_objGazou.Item(CStr(lngCount))
                    With objGazou
                        '画像データの変換
                        If .m_nGazou3_Flag > 0 Then
                            Call Gazou_to_DIB_B(lngCount _
                                              , nSyurui _
                                              , .m_nGazou3_Flag _
                                              , .m_nGazou3_Dot _
                                              , .m_nGazou3_Line _
                                              , .m_bufGazou3_Data _
                                              , "" _
                                              , "")
                        End If
                    End With
                Next
            Case 4           '超深度
                For lngCount = 1 To nTubuTotal Step 1
                    objGazou = m_objGazou.Item(CStr(lngCount))
                    With objGazou
                        '画像データの変換
                        If .m_nGazou4_Flag > 0 Then
                            Call Gazou_to_DIB_B(lngCount _
                                              , nSyurui _
                                              , .m_nGazou4_Flag _
                                              , .m_nGazou4_Dot _
                                              , .m_nGazou4_Line _
                                              , .m_bufGazou4_Data _
                                              , "" _
                                              , "")
                        End If
                    End With
                Next
        End Select

    End Sub
 End Class
