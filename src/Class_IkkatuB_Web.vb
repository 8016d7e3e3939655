''************************************************************************************************
''　クラス名     ：Class_IkkatuB_web
''　機能         ：一括取得
''　補足         ：WEB取得についても検討
''　備考         ：
''
''************************************************************************************************

Option Strict Off
Option Explicit On

Imports System
Imports System.Drawing.Imaging


Public Class Class_IkkatuB_Web

    ''' <summary>
    ''' Receive buffer shared by both read phases. It is emptied at the start of each call, and any
    ''' units left after the last counted record stay in it.
    ''' </summary>
    Dim strBuffer As String

    ''--------------------------------------------------------------------------------
    ''　機能：一括でデータを取得する
    ''
    ''　引数：objCommunication：通信制御オブジェクト
    ''　　　：bSyoriFlag：処理実行フラグ
    ''
    ''　戻値：取得データ(Collection)
    ''
    ''　備考：なし
    ''--------------------------------------------------------------------------------
    Public Function Ikkatu_Start(ByRef objCommunication As Object, ByRef bSyoriFlag As Boolean) As Collection
        Dim vReadData As Collection = New Collection() '呼び出し先へ渡すのはこの変数
        Dim strReadData As String
        Dim strWriteData As String
        Dim lngTotalDataNum As Long
        Dim lngDataNum As Long
        Dim blnReturn As Boolean

        '一括送信指示
        strWriteData = "?MEASURELOG /U /Z" & Chr(&H1A)
        ' Nothing is returned when the command cannot be written. An empty Collection means the
        ' device reported zero records.
        blnReturn = objCommunication.Communication_Write(strWriteData)
        If blnReturn = False Then
            Ikkatu_Start = Nothing
            Exit Function
        End If

        '送信データ数取得
        lngDataNum = 0
        strBuffer = ""
        bSyoriFlag = True 'データ一括取得中
        ' The first two units of the reply form the record count passed to get_Int, and they are
        ' cut from the buffer. A count of 0 clears bSyoriFlag, so the record loop below never
        ' runs.
        Do While bSyoriFlag = True
            Call DoEvents()
            strReadData = objCommunication.Communication_ReadB
            strBuffer = strBuffer & strReadData
            If Len(strBuffer) >= 2 Then
                lngTotalDataNum = get_Int(MidB(strBuffer, 1, 2))
                strBuffer = MidB(strBuffer, 3, Len(strBuffer) - 2)
                If lngTotalDataNum = 0 Then
                    bSyoriFlag = False 'データなし
                End If
                Exit Do
            End If
        Loop

        ' The first unit of each record picks its size. A 0 means a 300-unit record, which is
        ' dropped but counted. Any other value means a 750-unit record, which is kept. Example: a
        ' count of 3 with records led by 0, 5, 5 returns two items. A partial record waits for
        ' more data. There is no timeout, so the loop ends only when the count is met or
        ' bSyoriFlag, which the caller shares through ByRef, is cleared.
        Do While bSyoriFlag = True
            Call DoEvents()
            '測定データの分析（１項目）
            strReadData = objCommunication.Communication_ReadB
            strBuffer = strBuffer & strReadData
            If Len(strBuffer) >= 1 Then
                If AscW(MidB(strBuffer, 1, 1)) = 0 Then
                    '測定データ未添付（１項目分のデータ）
                    If Len(strBuffer) >= 300 Then
                        strBuffer = MidB(strBuffer, 301, Len(strBuffer) - 300)
                        lngDataNum = lngDataNum + 1
                    End If
                Else
                    '測定データ添付（１項目分のデータ）
                    If Len(strBuffer) >= 750 Then
                        vReadData.Add(LeftB(strBuffer, 750))
                        strBuffer = MidB(strBuffer, 751, Len(strBuffer) - 750)
                        lngDataNum = lngDataNum + 1
                    End If
                End If
                If lngDataNum >= lngTotalDataNum Then
                    bSyoriFlag = False 'データ一括取得中止
                End If
            End If
        Loop

        Return vReadData
    End Function

End Class
