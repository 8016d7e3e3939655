Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class Class_Sokutei

    Public m_nKitai As Long
    '共有データ
    Public m_nTotalTubu As Long    '全粒判定時のトータル粒数
    Public m_nTotalTubu2 As Long   '全粒判定時のトータル粒数
    'Dipper内の測定値をCollectionへセット
    Public Function Analyze_Result_Web(ByRef buf() As Byte) As Boolean
        '==============================================================================
        '機能：Dipper内の測定値をCollectionへセット
        '引数：buf   :   測定値格納データ
        '履歴：2009/04/24 一覧を参照してください。
        '==============================================================================
        Dim i As Integer
        Dim j As Integer
        Dim nBasePoint1 As Integer
        Dim nBasePoint2 As Integer
        nBasePoint1 = 16
        ' Histogram blocks below are read at nBasePoint2 plus a hex offset, while header fields
        ' use nBasePoint1. The deepest read is Atumi40 at 1040 + &H46C = 2172, so buf must hold at
        ' least 2176 bytes. Anything shorter makes BitConverter throw, and the whole record is
        ' discarded.
        nBasePoint2 = 1040
        ' A new Collection is built per call. Every key added below must be unique, since Add
        ' throws on a repeated key and the Catch then discards everything.
        m_Data = New Collection
        '共通部
        Try
            '測定データを持っているかのフラグをセットする
            m_Data.Add(1, "DataUmu")
            'Datetime()       As Integer  4byte   ＋18     開始時刻　YYYY/MM/DD HH:MM:SS
            m_Data.Add(ByteToShort(buf, nBasePoint1 + 4), "Year")
            m_Data.Add(buf(nBasePoint1 + 6), "Month")
            m_Data.Add(buf(nBasePoint1 + 7), "Day")
            m_Data.Add(buf(nBasePoint1 + 8), "Hour")
            m_Data.Add(buf(nBasePoint1 + 9), "Min")
            m_Data.Add(buf(nBasePoint1 + 10), "Sec")
            'RiceMode         As Byte      1byte   ＋22     0 精米モード
            '                                              1 玄米モード
            '                                              2 小麦粉モード
            m_Data.Add(buf(nBasePoint1 + 11), "RiceMode")
            'Kenryousen       As Byte      1byte   ＋23     0 検量線なし
            '                                             1 検量線１番
            m_Data.Add(buf(nBasePoint1 + 12), "Kenryousen")
            'Reseip           As UInteger  2byte   ＋24     連番
            m_Data.Add(ByteToShort(buf, nBasePoint1 + 14), "Reseip")
            'UketukeCode      As String*16 16byte  ＋32     受付コード
            Dim strBuf As String
            strBuf = ""
            For i = nBasePoint1 + 16 To nBasePoint1 + 16 + 15
                ' ChrW maps each byte straight to U+0000–U+00FF with no code-page decoding and no
                ' trimming, so padding bytes stay in UketukeCode.
                strBuf = strBuf & ChrW(buf(i))
            Next i
            m_Data.Add(strBuf, "UketukeCode")
            'Detail(1～51)のIntalを取得
            j = 1
            ' Reads 2-byte values at absolute offsets 960 through 1022, numbered from Detail1
            ' upward. j is left one past the last number used.
            For i = nBasePoint1 + 16 + 928 To nBasePoint1 + 16 + 991 Step 2
                m_Data.Add(ByteToShort(buf, i), "Detail" & j)
                j = j + 1
            Next i
            For j = 32 To 51
                m_Data.Add(0, "Detail" & j)
            Next j
            '拡張領域の0x70・・・日付
            m_Data.Add(0, "Hini")
            '                 0              0x70を下１桁 ---> 呼び出しNoが１桁に
            'MBNumber         As Integer 6byte  ＋120     0x72
            m_Data.Add(m_nKitai, "MachineID")
            'ninteikogo      As Integer  16byte ＋124    ○　０～３１⇒０～９９９９，Ｇ９□□＃検量線ID!!検量線のプログレスにもなる。
            m_Data.Add(buf(nBasePoint1 + 16 + 672), "NinteiCode")
            'ニセ受付用ゲートに参照するデータを設定↓
            'ゲートA     16B GasoA ＋132　?-1000 ?0-1000 ?0/10-100/10
            'ゲートB     16B GasoB ＋133　?-1000 ?0-1000 ?0/10-100/10
            'ゲートC     16B GasoC ＋134　?-1000 ?0-1000 ?0/10-100/10
            'ゲートD     16B GasoD ＋135　?-1000 ?0-1000 ?0/10-100/10
            'ゲートE     16B GasoE ＋136　?-1000 ?0-1000 ?0/10-100/10
            'ゲートF     16B GasoF ＋137　?-1000 ?0-1000 ?0/10-100/10
            'ゲートG     16B GasoG ＋138　?-1000 ?0-1000 ?0/10-100/10
            '検量線ＩＤ  16B Data_Umu ＋139　1-32 だけど、0-31
            'ニセ受付用ゲートに参照するデータを設定↑
            m_Data.Add(10, "GasoR")
            ' From GasoR through Keizyo_LA the values are fixed constants, not read from buf.
            m_Data.Add(10, "GasoG")
            m_Data.Add(10, "GasoB")
            m_Data.Add(10, "GasoC")
            m_Data.Add(10, "GasoT")
            m_Data.Add(10, "GasoAtumi")
            m_Data.Add(10, "GasoTate")
            m_Data.Add(159, "Data_Umu")
            m_Data.Add(0, "Keizyo_L")
            m_Data.Add(0, "Keizyo_W")
            m_Data.Add(0, "Keizyo_T")
            m_Data.Add(0, "Keizyo_UA")
            m_Data.Add(0, "Keizyo_LA")
            'Hakudo_Avr       As Single  4byte  ＋1168  /1000
            m_Data.Add(ByteToInt(buf, nBasePoint1 + 1152) / 1000, "Hakudo_Ave")
            'Hakudo_Sgma      As Single  4byte  ＋1176  /1000
            m_Data.Add(ByteToInt(buf, nBasePoint1 + 1160) / 1000, "Hakudo_Stdev")
            'Nagasa_Avr       As Single  4byte  ＋1184  /1000
            m_Data.Add(ByteToInt(buf, nBasePoint1 + 1168) / 1000, "Nagasa_Ave")
            'Nagasa_Sgma      As Single  4byte  ＋1192  /1000
            m_Data.Add(ByteToInt(buf, nBasePoint1 + 1176) / 1000, "Nagasa_Stdev")
            'Haba_Avr         As Single  4byte  ＋1200  /1000
            m_Data.Add(ByteToInt(buf, nBasePoint1 + 1184) / 1000, "Haba_Ave")
            'Haba_Sgma        As Single  4byte  ＋1208  /1000
            m_Data.Add(ByteToInt(buf, nBasePoint1 + 1192) / 1000, "Haba_Stdev")
            'Atumi_Avr        As Single  4byte  ＋1216  /1000
            m_Data.Add(ByteToInt(buf, nBasePoint1 + 1200) / 1000, "Atumi_Ave")
            'Atumi_Sgma       As Single  4byte  ＋1224  /1000
            m_Data.Add(ByteToInt(buf, nBasePoint1 + 1208) / 1000, "Atumi_Stdev")
            'Omote_Avr        As Single  4byte  ＋1232  /1000
            m_Data.Add(ByteToInt(buf, nBasePoint1 + 1216) / 1000, "Omote_Ave")
            'Omote_Sgma       As Single  4byte  /1000
            m_Data.Add(ByteToInt(buf, nBasePoint1 + 1240) / 1000, "Omote_Stdev")
            'Yoko_Avr         As Single  4byte  /1000
            m_Data.Add(ByteToInt(buf, nBasePoint1 + 1232) / 1000, "Yoko_Ave")
            'Yoko_Sgma        As Single  4byte  /1000
            m_Data.Add(ByteToInt(buf, nBasePoint1 + 1240) / 1000, "Yoko_Stdev")
            'Nagasa_Start     As Integer 4byte  パラメータより
            m_Data.Add(0, "Nagasa_Start")
            'Nagasa_Kizami    As Integer 4byte  パラメータより
            m_Data.Add(0, "Nagasa_Kizami")
            'Nagasa_Kaz       As Integer 4byte  パラメータより（PRMNB.INI）
            m_Data.Add(40, "Nagasa_Kazu")
            'Nagasa_Data(1~40) As Single 4byte
            j = 1
            ' &H150 to &H1EF step 4 gives 40 values (offsets 336..492, absolute 1376..1532). Slots
            ' 41–60 are padded with 0, so every histogram has 60 keys.
            For i = &H150 To &H1EF Step 4
                m_Data.Add(ByteToInt(buf, nBasePoint2 + i), "Nagasa" & j)
                j = j + 1
            Next
            For j = 41 To 60
                m_Data.Add(0, "Nagasa" & j)
            Next
            'Haba_Start       As Integer 4byte  パラメータより
            m_Data.Add(0, "Haba_Start")
            'Haba_Kizami      As Integer 4byte  パラメータより
            m_Data.Add(0, "Haba_Kizami")
            'Haba_Kaz         As Integer 4byte  パラメータより（PRMNB.INI）
            m_Data.Add(40, "Haba_Kazu")
            'Haba_Data(1~40)  As Single 4byte
            j = 1
            ' Same 40-value layout: &H290..&H32C, absolute 1696..1852.
            For i = &H290 To &H32F Step 4
                m_Data.Add(ByteToInt(buf, nBasePoint2 + i), "Haba" & j)
                j = j + 1
            Next
            For j = 41 To 60
                m_Data.Add(0, "Haba" & j)
            Next
            'Atumi_Start      As Integer 4byte  パラメータより
            m_Data.Add(0, "Atumi_Start")
            'Atumi_Kizami     As Integer 4byte  パラメータより
            m_Data.Add(0, "Atumi_Kizami")
            'Atumi_Kaz        As Integer 4byte  パラメータより（PRMNB.INI）
            m_Data.Add(40, "Atumi_Kazu")
            'Atumi_Data(1~40) As Single 4byte
            j = 1
            ' Same 40-value layout: &H3D0..&H46C, absolute 2016..2172, the highest read in the
            ' record.
            For i = &H3D0 To &H46F Step 4
                m_Data.Add(ByteToInt(buf, nBasePoint2 + i), "Atumi" & j)
                j = j + 1
            Next
            For j = 41 To 60
                m_Data.Add(0, "Atumi" & j)
            Next
            'Hakudo_Start     As Integer 4byte  パラメータより
            m_Data.Add(0, "Hakudo_Start")
            'Hakudo_Kizami    As Integer 4byte  パラメータより
            m_Data.Add(0, "Hakudo_Kizami")
            'Hakudo_Kaz       As Integer 4byte  パラメータより（PRMNB.INI）
            m_Data.Add(40, "Hakudo_Kazu")
            'Hakudo_Data(1~40) As Single 4byte
            j = 1
            ' Same 40-value layout: &H10..&HAC, absolute 1056..1212.
            For i = &H10 To &HAF Step 4
                m_Data.Add(ByteToInt(buf, nBasePoint2 + i), "Hakudo" & j)
                j = j + 1
            Next
            For j = 41 To 60
                m_Data.Add(0, "Hakudo" & j)
            Next

            'Kobu_U           As UShort  2byte  /10
            m_Data.Add(ByteToShort(buf, nBasePoint1 + 710) / 10, "HaigaZanzon")
            'MitohoExist      As Byte    1byte
            m_Data.Add(buf(nBasePoint1 + 689), "DoukatuUmu")
            m_nTotalTubu = (m_nTotalTubu2 = ByteToShort(buf, nBasePoint1 + 704))
            'Sentubu_U        As UShort  2byte  /10
            m_Data.Add(ByteToShort(buf, nBasePoint1 + 708) / 10, "Sentubu")
            'SentubuMode
            m_Data.Add(0, "SentubuMode")
        Catch ex As Exception
            ' Any exception, from a short buffer or a repeated key, empties m_Data. Callers then
            ' see no "DataUmu" key and a False result.
            m_Data.Clear()
            Return False
        End Try
        Return True
    End Function
    Public Function ByteToShort(ByRef buf() As Byte, ByVal n As Integer) As Short
        ByteToShort = System.BitConverter.ToInt16(buf, n)
    End Function
    Public Function ByteToInt(ByRef buf() As Byte, ByVal n As Integer) As Integer
        ByteToInt = System.BitConverter.ToInt32(buf, n)
    End Function

End Class

Public Class Class_Syokumi

    Public m_nSoftNo As Long
    Public m_nSampleNo As Long
    ''' <summary>
    ''' Created once in New and never cleared, so one instance can parse one report. A second parse
    ''' repeats keys and Add throws.
    ''' </summary>
    Public m_Data As Collection
    Private strBuffer As String
    Private m_objCommunication As Object
    Private m_bSyori As Boolean
    ''' <summary>
    ''' Seconds, compared with DateDiff("s").
    ''' </summary>
    Public Const DEF_SYOKUMI_TIMEOUT = 300

    Public Sub New()

        '収集クラスのインスタンス
        m_Data = New Collection

    End Sub

    Public Function Discharge() As Boolean

        '-----------------------------------
        '  食味 排出処理
        '-----------------------------------
        Discharge = True

        ' The connection is closed again whenever it exists, so each discharge opens its own.
        Discharge = Communication_Start()
        If (Discharge) Then
            Discharge = m_objCommunication.Communication_Write(">THROW " & vbCr)
        End If

        If (Not m_objCommunication Is Nothing) Then m_objCommunication.Communication_End()

    End Function

    Public Function Discharge_Stop() As Boolean

        '-----------------------------------
        '  食味 排出停止処理
        '-----------------------------------
        Discharge_Stop = True

        If (Not m_objCommunication Is Nothing) Then m_objCommunication.Communication_End()

    End Function

    Public Sub Cancel()

        '-----------------------------------
        '  食味 キャンセル処理
        '-----------------------------------

        m_bSyori = False

        If (Not m_objCommunication Is Nothing) Then m_objCommunication.Communication_End()

    End Sub

    ''' <summary>
    ''' Needs a connection opened by Communication_Start; with m_objCommunication Nothing the
    ''' late-bound call throws.
    ''' </summary>
    Public Function Sokutei_Start() As Boolean

        '========================================
        '  食味計に測定開始命令を出す
        '========================================

        Sokutei_Start = m_objCommunication.Communication_Write(">MEASURE /R" & vbCr)

    End Function

    '********************************************************
    Public Function Get_Result() As Boolean

        '-----------------------------------
        '  食味測定結果を取得する。
        '-----------------------------------

        Dim strRead As String
        Dim timekaishi As Date

        Get_Result = True

        timekaishi = Now()
        frmS001.SSRibbon1_1.Enabled = True
        strBuffer = ""

        m_bSyori = True

        ' Exits on Cancel (m_bSyori), m_bCancelS, a received "ERROR", or the timeout. Only the
        ' timeout sets False, so a cancelled wait still returns True.
        Do While ((m_bSyori = True) And (m_bCancelS = False))

            '食味より　測定データを取得
            strRead = m_objCommunication.Communication_Read()
            strBuffer = strBuffer & strRead

            ' Parsing starts only once the accumulated text contains "ERROR". Reads arrive in
            ' arbitrary chunks, so the test runs on the whole buffer, not on strRead.
            If (InStr(1, strBuffer, "ERROR") > 0) Then
                Analyze_Result() '----------> 食味判定の内容をセットする。
                m_bSyori = False
            End If

            ' DateDiff counts whole seconds. After more than DEF_SYOKUMI_TIMEOUT seconds the loop
            ' gives up and m_Data stays unparsed.
            If (DateDiff("s", timekaishi, Now()) > DEF_SYOKUMI_TIMEOUT) Then
                Get_Result = False
                m_bSyori = False
            End If

            ' Lets pending UI events run inside the loop, so Cancel or a change to m_bCancelS can
            ' take effect.
            DoEvents()

        Loop

    End Function

    Private Sub Analyze_Result()

        Dim pos As Integer

        '== Ver2.0対応
        pos = InStr(1, strBuffer, "L01(A)")
        ' "(B)" is removed after the "L01(A)" check, so the layout choice sees the raw text and
        ' the parsers see labels without it.
        strBuffer = Replace(strBuffer, "(B)", "")


        If (pos = 0) Then
            Call Analyze_Result_CTA()

        Else
            Call Analyze_Result_RCTA()

        End If

    End Sub

    Private Sub Analyze_Result_CTA()

        Dim p As Integer
        Dim p2 As Integer

        p = 1

        '食味P
        p = Set_Data(p, "P", " ", "P")

        '受付No
        p = Set_Data(p, "-", vbCrLf, "UketukeNo")

        'アミロース
        p = Set_Data(p, "C01", "%", "C01")

        'タンパク
        p = Set_Data(p, "C02", "%", "C02")

        ' p points at the "%" closing C02; the single character after it is stored as DW.
        p = p + 1
        'DWA
        m_Data.Add(Mid(strBuffer, p, 1), "DW")

        'C03
        p = Set_Data(p, "C03", "%", "C03")
        'C04
        p = Set_Data(p, "C04", "%", "C04")


        '食味
        p = InStr(p, strBuffer, "STU")
        ' Skips the three letters of "STU". The score runs to the next lowercase "p", and CInt
        ' rounds any fraction, halves to even.
        p = p + 3
        p2 = InStr(p, strBuffer, "p")
        m_Data.Add(CInt(Trim(Mid(strBuffer, p, p2 - p))), "STU")

    End Sub

    Private Sub Analyze_Result_RCTA()

        Dim p As Integer
        Dim p2 As Integer

        p = 1

        '食味P
        p = Set_Data(p, "P", " ", "P")

        '受付No
        p = Set_Data(p, "-", vbCrLf, "UketukeNo")

        'アミロース
        p = Set_Data(p, "C01", "%", "C01")

        'タンパク
        p = Set_Data(p, "C02", "%", "C02")

        p = p + 1
        'DWA
        m_Data.Add(Mid(strBuffer, p, 1), "DW")

        'C03
        p = Set_Data(p, "C03", "%", "C03")
        'C04
        p = Set_Data(p, "C04", "%", "C04")
        '食味
        p = InStr(p, strBuffer, "STU")
        p = p + 3
        p2 = InStr(p, strBuffer, "p")
        m_Data.Add(CInt(Trim(Mid(strBuffer, p, p2 - p))), "STU")

    End Sub


    ''' <summary>
    ''' Searches from nStart and returns the position of strEnd, so the next search resumes there.
    ''' When strStart is absent, returns nStart unchanged and stores 0 under strStart. When strEnd
    ''' is absent, stores 0 and returns just past strStart. Non-numeric text makes CDbl throw.
    ''' </summary>
    Private Function Set_Data(ByVal nStart As Integer, ByVal strStart As String, _
                              ByVal strEnd As String, ByVal strName As String) As Integer

        ' 文字列から、測定値を抽出&Collectionへ設定
        Dim p2 As Integer

        p2 = nStart

        nStart = InStr(nStart, strBuffer, strStart)
        If (nStart = 0) Then
            m_Data.Add(0, strStart)
        Else
            nStart = nStart + Len(strStart)
            p2 = InStr(nStart, strBuffer, strEnd)

            If p2 = 0 Then
                m_Data.Add(0, strStart)
                p2 = nStart
            Else
                m_Data.Add(CDbl(Trim(Mid(strBuffer, nStart, p2 - nStart))), strName)
            End If

        End If

        Set_Data = p2

    End Function

    Public Sub Data_Save()

        Dim rs1 As Recordset
        Dim sSQL As String
        Dim TableName As String

        On Error GoTo Data_Save_Err

        TableName = ""
        ' cmdsw1 0–3 picks the table and the matching connection (mCn2/4/6/8). Any other value
        ' leaves both unset, and the first Fields access falls to the handler with nothing to roll
        ' back.
        Select Case cmdsw1
            Case 0
                TableName = "TDW_食味判定"
            Case 1
                TableName = "TDB_食味判定"
            Case 2
                TableName = "TDJ_食味判定"
            Case 3
                TableName = "TDO_食味判定"
        End Select

        sSQL = "SELECT * FROM " & TableName & " where ソフトNo = " & m_nSoftNo & " and サンプルNo = " & m_nSampleNo
        rs1 = New Recordset

        Select Case cmdsw1
            Case 0
                rs1.Open(sSQL, mCn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                mCn2.BeginTrans()
            Case 1
                rs1.Open(sSQL, mCn4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                mCn4.BeginTrans()
            Case 2
                rs1.Open(sSQL, mCn6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                mCn6.BeginTrans()
            Case 3
                rs1.Open(sSQL, mCn8, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                mCn8.BeginTrans()
        End Select

        ' Only updates the row found by ソフトNo and サンプルNo, with no AddNew. A missing row raises an
        ' error and the transaction is rolled back.
        rs1.Fields("食味測定受付番号").Value = CInt(m_Data("UketukeNo"))
        rs1.Fields("食味値").Value = m_Data("STU")

        rs1.Fields("アミロース").Value = Proc_Round(CDec(m_Data("C01")), 1)
        rs1.Fields("タンパク質").Value = Proc_Round(CDec(m_Data("C02")), 1)
        rs1.Fields("水分").Value = Proc_Round(CDec(m_Data("C03")), 1)

        ' Case 0 (the TDW table) leaves 脂肪酸度 untouched; C04 is written only for 1–3.
        Select Case cmdsw1
            Case 0
            Case 1, 2, 3
                rs1.Fields("脂肪酸度").Value = Proc_Round(CDec(m_Data("C04")), 1)
        End Select

        rs1.Fields("DWA区分").Value = m_Data("DW")

        '2007-02-27
        rs1.Fields("食味値測定日").Value = Now()

        rs1.Update()

        rs1.Close()

        Select Case cmdsw1
            Case 0
                mCn2.CommitTrans()
            Case 1
                mCn4.CommitTrans()
            Case 2
                mCn6.CommitTrans()
            Case 3
                mCn8.CommitTrans()
        End Select

        Exit Sub

' Errors end here after the rollback, with no message and no result to the caller.
Data_Save_Err:

        Select Case cmdsw1
            Case 0
                mCn2.RollbackTrans()
            Case 1
                mCn4.RollbackTrans()
            Case 2
                mCn6.RollbackTrans()
            Case 3
                mCn8.RollbackTrans()
        End Select

    End Sub

    Public Function Communication_Start() As Boolean

        '========================================
        '  食味計との通信を開始する
        '========================================

        Dim rs As Recordset
        Dim s As String

        On Error GoTo Communication_Start_Err

        Communication_Start = True

        ' Late-bound object: Communication_Start, Communication_Write, Communication_Read and
        ' Communication_End are called on it by name.
        m_objCommunication = New Class_RS232CS

        'RS232Ｃマスタより、設定内容を取得
        s = "select ＲＳ２３２ＣＳ from 初期値;"
        rs = mCn1.Execute(s)

        ' The port comes from 初期値; the baud rate is fixed at 9600.
        m_objCommunication.PortNumber = rs.Fields("ＲＳ２３２ＣＳ").Value
        m_objCommunication.BaudRate = 9600

        Communication_Start = m_objCommunication.Communication_Start()
        If (Communication_Start = False) Then
            Call setMessage(1, "RS232Cケーブルが接続されていません。" & vbCrLf & _
                               "または食味計の電源がオフになっています。")
        End If

        rs.Close()

        Exit Function

Communication_Start_Err:

        Communication_Start = False
        Call setMessage(1, "RS232Cケーブルが接続されていません。" & vbCrLf & _
                           "または食味計の電源がオフになっています。")
        ' Cleared so the Nothing checks elsewhere skip Communication_End after a failed start.
        m_objCommunication = Nothing

    End Function

    Public Sub Communication_End()

        '========================================
        '  食味計との通信を終了する
        '========================================
        If (Not m_objCommunication Is Nothing) Then m_objCommunication.Communication_End()

    End Sub


End Class
' ========================================================================
'  USB通信を行うクラス
' ========================================================================
Public Class Class_USB

    Private hUSB As Long
    Private hUSB_In As Long
    Private hUSB_Out As Long

    Public Function Communication_Start() As Boolean

        Dim i As Integer
        Dim vid As Integer
        Dim pid As Integer

        Communication_Start = True

        vid = 3742
        pid = &H200

        ' A single attempt; Communication_End first closes any handles left from an earlier open.
        For i = 0 To 0

            Call Communication_End() 'End

            hUSB = KUSB_Open_mask(&H1F, 0, 0, vid, pid, 1)

            ' -1 means no device matched.
            If hUSB <> -1 Then
                'デバイスが見つかった
                Exit For
            End If

            Call DoEvents()

        Next

        If hUSB = -1 Then      'デバイスが見つからなかった

            Communication_Start = False
        Else
            ' デバイスが見つかった
            ' パイプをオープンする

            hUSB_Out = KUSB_OpenPipe(hUSB, 0, 1) '書き込み用のパイプ
            ' Pipe 1 writes, pipe 0 reads. The read pipe is then drained until ReadB returns
            ' empty, so stale bytes don't mix into the next reply.
            hUSB_In = KUSB_OpenPipe(hUSB, 0, 0) 'データ読み込み用のパイプ

            'バッファの中身を空にする処理
            Do While Communication_ReadB() <> ""
            Loop
        End If

    End Function

    Public Sub Communication_End()

        '---------------------
        '  通信を終了する
        '---------------------

        If hUSB_In <> -1 Then Call CloseHandle(hUSB_In)
        If hUSB_Out <> -1 Then Call CloseHandle(hUSB_Out)

        If hUSB <> -1 Then Call KUSB_Close(hUSB)

        ' Reset to -1 so a repeated call closes nothing twice.
        hUSB_In = -1&
        hUSB_Out = -1&
        hUSB = -1&

    End Sub


    Public Function Communication_Write(ByVal strCommand As String) As Boolean

        Dim nLen As Long
        Dim nWritten As Long


        Call FlushFileBuffers(hUSB_In)
        Call FlushFileBuffers(hUSB_Out)

        nLen = Len(strCommand)
        Communication_Write = (WriteFile(hUSB_Out, strCommand, nLen, nWritten, 0) <> 0)

    End Function

    Public Function Communication_Read() As String

        Dim someBuf As String
        ' 1025 elements (0–1024), but ReadFile is asked for 1024 bytes.
        Dim buf(1024) As Byte
        Dim numbytes As Long
        Dim nRead As Long
        Dim i As Integer
        Dim rc As Long

        someBuf = ""
        numbytes = 1024
        rc = ReadFile(hUSB_In, buf, numbytes, nRead, 0&)

        If rc = 0 Then
            Communication_Read = ""
            Exit Function
        End If

        If nRead < 1 Then

            Communication_Read = ""
            Exit Function
        End If

        For i = 0 To nRead - 1

            ' Chr maps bytes above 127 through the system ANSI code page, unlike ChrW in ReadB.
            someBuf = someBuf & Chr(buf(i))

        Next i

        Communication_Read = someBuf

    End Function

    Public Function Communication_ReadB() As String

        Dim InPutValue As String
        Dim numbytes As Long
        Dim nRead As Long
        Dim i As Integer
        Dim m As Integer
        Dim n As Integer
        Dim rc As Long


        Dim buf() As Byte
        Dim bufT(0 To 51) As String


        InPutValue = ""
        numbytes = 4096
        ' ReDim to 4096 gives 4097 elements; 4096 bytes are requested.
        ReDim buf(numbytes)
        rc = ReadFile(hUSB_In, buf, numbytes, nRead, 0&)

        If rc = 0 Then
            Communication_ReadB = ""
            Exit Function
        End If

        If nRead < 1 Then

            Communication_ReadB = ""
            Exit Function
        End If

        ' Splits the bytes into 80-character segments of bufT. 52 segments hold 4160 characters,
        ' enough for the 4096 requested. They are rejoined in order, so the result equals plain
        ' concatenation.
        n = 0 : m = 1
        For i = 0 To nRead - 1

            If m > 80 Then
                m = 1
                n = n + 1
            End If

            bufT(n) = bufT(n) & ChrW(buf(i))
            m = m + 1

        Next i

        For i = 0 To UBound(bufT)
            InPutValue = InPutValue & bufT(i)
        Next i

        Communication_ReadB = InPutValue

    End Function

End Class
