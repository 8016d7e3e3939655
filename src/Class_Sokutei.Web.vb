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
