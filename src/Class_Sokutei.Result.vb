' Reads a measurement session from the device link, one command code at a time, and returns the
' first code it does not handle. Codes 129 to 132 each read a 4-unit length header and then a
' block of that length; the blocks carry grain images, single-grain data, the final result and a
' detail-area size. Each step shares the strBuffer field as its receive buffer, so whatever is
' left after one block becomes the start of the next command. Analyze_Result turns a completed
' result block into keyed entries in m_Data, and Sokutei_Cancel stops the loops by clearing
' m_bUSBFlag.
Option Strict Off
Option Explicit On
Imports System.Management
Partial Public Class Class_Sokutei

    '測定データコレクション

    '画像データ
    '通信受信バッファ

    Public Function Get_Result_Real(ByVal nFirstResult As Long) As Long

        ' nFirstResult is the command code that has already been read, so the first pass
        ' dispatches on it without reading. The return value is -1 if the loops end because
        ' m_bUSBFlag was cleared or m_bCancel was set, and otherwise it is the unhandled code that
        ' ended the session.
        Dim strReceive As String
        Dim nGazouDataLen As Long
        Dim nResult As Long
        Dim objGazou As Object
        Dim nNo As Integer
        Dim nHyoujiSp As Long
        Dim nHyoujiSlLen As Long
        Dim nCommand As Long

        '動作結果データ初期化
        Get_Result_Real = 0
        ' New image and detail collections are made on each call, so earlier images and details
        ' are dropped; m_Data is not reset here.
        m_objGazou = New Collection

        m_Detail = New Collection

        ' -1 stays the result unless a code other than 129 to 132 arrives.
        nResult = -1

        ' Every receive loop below tests this flag, so setting it True keeps them running until
        ' Case Else or Sokutei_Cancel clears it.
        m_bUSBFlag = True

        nNo = 0

        ' Later passes replace nCommand with the first unit of strBuffer, taken by the loop after
        ' the Select.
        nCommand = nFirstResult

        While (m_bUSBFlag = True) And (m_bCancel = False)

            Select Case nCommand

                Case 129

                    '画像データ受信
                    '画像データ受信中以外は、CTRL+EOT又は、SEXを受信する
                    While (m_bUSBFlag = True) And (m_bCancel = False)

                        '1バイトの画像データ読込
                        strReceive = m_objCommunication.Communication_ReadB
                        ' Single units are appended until four are present. Those four are decoded
                        ' by Get_Long as the block length, and the rest of the buffer is kept.
                        strBuffer = strBuffer & strReceive
                        '画像データのデータ長を取得
                        If Len(strBuffer) >= 4 Then
                            nGazouDataLen = CLng(Get_Long(MidB(strBuffer, 1, 4)))
                            strBuffer = MidB(strBuffer, 5, Len(strBuffer) - 4)
                            Exit While
                        End If

                    End While
                    '受信完了待ち
                    While (m_bUSBFlag = True) And (m_bCancel = False)

                        'デ-タを1バイト取得
                        strBuffer = strBuffer + m_objCommunication.Communication_ReadB

                        '全データを受信した場合は、ループを抜ける
                        If Len(strBuffer) >= nGazouDataLen Then
                            'データ無しシーケンスの場合は、'0000'を取得する
                            strBuffer = MidB(strBuffer, 3, Len(strBuffer) - 2)
                            ' The first four units after the two skipped ones tell a "0000" empty
                            ' sequence apart from a real image.
                            Select Case MidB(strBuffer, 1, 4)
                                Case "0000"
                                    'データ無しシーケンス
                                    strBuffer = MidB(strBuffer, 5, Len(strBuffer) - 4)
                                Case Else
                                    ' nNo counts only real images, so it serves as both the
                                    ' on-screen grain number and the collection key: the third
                                    ' image is stored under "3".
                                    nNo = nNo + 1

                                    '画面に表示
                                    With Form_Sokutei
                                        .Label1.Text = "測定中!! (画像受信中:" & nNo & "粒目)"
                                    End With

                                    'オブジェクト作成
                                    objGazou = New Class_GazouRGB

                                    ' The image object is stored before it is filled, so the
                                    ' collection refers to it even if Get_Gazou is stopped partway
                                    ' by the flag.
                                    m_objGazou.Add(objGazou, CStr(nNo))
                                    '画像データを変換する
                                    Call objGazou.Get_Gazou(m_objCommunication, m_bUSBFlag, strBuffer)
                            End Select

                            Exit While
                        End If

                    End While

                Case 130
                    '1粒データを取得
                    While (m_bUSBFlag = True) And (m_bCancel = False)

                        ' DoEvents lets the form process events while the loop waits on the link,
                        ' such as a cancel that runs Sokutei_Cancel and clears m_bUSBFlag.
                        DoEvents()

                        '1バイトの画像データ読込
                        strReceive = m_objCommunication.Communication_ReadB
                        strBuffer = strBuffer & strReceive
                        '画像データのデータ長を取得
                        If Len(strBuffer) >= 4 Then
                            nGazouDataLen = CLng(Get_Long(MidB(strBuffer, 1, 4)))
                            strBuffer = MidB(strBuffer, 5, Len(strBuffer) - 4)
                            Exit While
                        End If

                    End While

                    ' The loop waits until nGazouDataLen units are buffered. The data is not
                    ' parsed; it is only skipped.
                    While (m_bUSBFlag = True) And (m_bCancel = False)

                        DoEvents()

                        'デ-タを1バイト取得
                        strBuffer = strBuffer + m_objCommunication.Communication_ReadB

                        '全データを受信した場合は、ループを抜ける
                        If Len(strBuffer) >= nGazouDataLen Then

                            ' Only the first nGazouDataLen units are dropped. With a length of 10
                            ' and 12 units buffered, units 11 and 12 remain and start the next
                            ' command.
                            strBuffer = MidB(strBuffer, nGazouDataLen + 1, Len(strBuffer) - nGazouDataLen)

                            Exit While

                        End If

                    End While

                Case 131

                    '測定成功
                    While (m_bUSBFlag = True) And (m_bCancel = False)

                        DoEvents()

                        '1バイトの画像データ読込
                        strReceive = m_objCommunication.Communication_ReadB
                        strBuffer = strBuffer & strReceive
                        '画像データのデータ長を取得
                        If Len(strBuffer) >= 4 Then
                            nGazouDataLen = CLng(Get_Long(MidB(strBuffer, 1, 4)))
                            strBuffer = MidB(strBuffer, 5, Len(strBuffer) - 4)
                            Exit While
                        End If

                    End While
                    '受信完了待ち
                    While (m_bUSBFlag = True) And (m_bCancel = False)

                        DoEvents()

                        'デ-タを1バイト取得
                        strBuffer = strBuffer + m_objCommunication.Communication_ReadB

                        '全データを受信した場合は、ループを抜ける
                        If Len(strBuffer) >= nGazouDataLen Then

                            ' Analyze_Result reads strBuffer at fixed offsets from position 1, so
                            ' it must run before the block is cut off on the next line.
                            Call Analyze_Result()
                            strBuffer = MidB(strBuffer, nGazouDataLen + 1, Len(strBuffer) - nGazouDataLen)
                            Exit While

                        End If

                    End While

                Case 132
                    '状態遷移
                    While (m_bUSBFlag = True) And (m_bCancel = False)

                        DoEvents()

                        '1バイトの画像データ読込
                        strReceive = m_objCommunication.Communication_ReadB
                        strBuffer = strBuffer & strReceive
                        '画像データのデータ長を取得
                        If Len(strBuffer) >= 4 Then
                            nGazouDataLen = CLng(Get_Long(MidB(strBuffer, 1, 4)))
                            strBuffer = MidB(strBuffer, 5, Len(strBuffer) - 4)
                            Exit While
                        End If

                    End While

                    ' A zero length means the state change carries no payload, so the code goes
                    ' straight to reading the next command.
                    If nGazouDataLen > 0 Then
                        While (m_bUSBFlag = True) And (m_bCancel = False)

                            DoEvents()

                            'デ-タを1バイト取得
                            strBuffer = strBuffer + m_objCommunication.Communication_ReadB

                            '全データを受信した場合は、ループを抜ける
                            If Len(strBuffer) >= nGazouDataLen Then

                                '測定カウント数を取得する
                                nHyoujiSp = Get_Int(MidB(strBuffer, 1, 2))
                                ' The two 2-unit values give the detail area size. For example, 10
                                ' and 5 make Get_DetailB reserve 50 entries, passing 10 as its
                                ' second argument.
                                nHyoujiSlLen = Get_Int(MidB(strBuffer, 3, 2))

                                '領域を作っておく
                                Call Get_DetailB(nHyoujiSp * nHyoujiSlLen, nHyoujiSp)

                                strBuffer = MidB(strBuffer, nGazouDataLen + 1, Len(strBuffer) - nGazouDataLen)
                                Exit While

                            End If

                        End While
                    End If

                ' Any code outside 129 to 132 ends the session and becomes the function's return
                ' value. Clearing the flag also skips the next-command loop below.
                Case Else
                    nResult = nCommand
                    m_bUSBFlag = False
                    Exit While

            End Select

            '次のコマンドを取得
            While (m_bUSBFlag = True) And (m_bCancel = False)

                DoEvents()

                ' A unit already buffered, left over from the previous block, is used first as the
                ' next command. The code reads from the link only when the buffer is empty.
                If Len(strBuffer) >= 1 Then
                    ' AscW gives the character code, which is compared against 129 to 132 on the
                    ' next pass.
                    nCommand = AscW(MidB(strBuffer, 1, 1))
                    strBuffer = MidB(strBuffer, 2, Len(strBuffer) - 1)
                    Exit While
                End If

                strReceive = m_objCommunication.Communication_ReadB
                strBuffer = strBuffer & strReceive

            End While

        End While
        ' The result is -1 if cancelled or disconnected, or else the ending command code.
        Get_Result_Real = nResult

    End Function

    ''' <summary>
    ''' Decodes a complete result block held in strBuffer by reading fixed positions, and adds each
    ''' field to m_Data under a fixed key. Collection.Add raises an error for a key that is already
    ''' present, so these keys must not already be in m_Data when this runs.
    ''' </summary>
    Public Sub Analyze_Result()
        Dim strVal As String
        Dim i As Integer, nAdd As Integer

        Call m_Data.Add(AscW(MidB(strBuffer, 1, 1)), "DataUmu")      'データあり/なし
        Call m_Data.Add(Get_Int(MidB(strBuffer, 2, 2)), "Year")              '年
        Call m_Data.Add(AscW(MidB(strBuffer, 4, 1)), "Month")        '月
        Call m_Data.Add(AscW(MidB(strBuffer, 5, 1)), "Day")          '日
        Call m_Data.Add(AscW(MidB(strBuffer, 6, 1)), "Hour")         '時
        Call m_Data.Add(AscW(MidB(strBuffer, 7, 1)), "Min")          '分
        Call m_Data.Add(AscW(MidB(strBuffer, 8, 1)), "Sec")          '秒

        Call m_Data.Add(AscW(MidB(strBuffer, 9, 1)), "RiceMode")     '測定モード
        Call m_Data.Add(AscW(MidB(strBuffer, 10, 1)), "Kenryousen")  '検量線
        Call m_Data.Add(Get_Long(MidB(strBuffer, 11, 4)), "Reseip")             '受付番号

        strVal = ""
        ' The 12 units at positions 15 to 26 are joined into one string, one character each.
        For i = 1 To 12
            strVal = strVal & Chr(AscW(MidB(strBuffer, 14 + i, 1)))
        Next

        Call m_Data.Add(strVal, "UketukeCode")     '受付コード

        '総数
        nAdd = 27
        '粒毎判定結果
        For i = 1 To 52
            ' The 52 two-unit counts fill positions 27 to 130, so the next field starts at 131.
            Call m_Data.Add(Get_Int(MidB(strBuffer, nAdd, 2)), "Detail" & i)
            nAdd = nAdd + 2
        Next

        Call m_Data.Add(AscW(MidB(strBuffer, 131, 1)), "Hini")        '比位
        Call m_Data.Add(Get_Long(MidB(strBuffer, 132, 4)), "MachineID")            'マシンNo
        Call m_Data.Add(AscW(MidB(strBuffer, 136, 1)), "NinteiCode")  '認定コード

        '総数
        Call m_Data.Add(AscW(MidB(strBuffer, 137, 1)) * 2 / 100, "GasoR")
        Call m_Data.Add(AscW(MidB(strBuffer, 138, 1)) * 2 / 100, "GasoG")
        Call m_Data.Add(AscW(MidB(strBuffer, 139, 1)) * 2 / 100, "GasoB")

        '割合
        Call m_Data.Add(AscW(MidB(strBuffer, 140, 1)) * 1 / 100, "GasoC")    '透明
        Call m_Data.Add(AscW(MidB(strBuffer, 141, 1)) * 1 / 100, "GasoT")   '部白
        Call m_Data.Add(AscW(MidB(strBuffer, 142, 1)) * 1 / 100, "GasoAtumi")    '厚み

        ' A raw unit of 100 gives 100 * 1.8 / 100 = 1.8.
        Call m_Data.Add(AscW(MidB(strBuffer, 143, 1)) * 1.8 / 100, "GasoTate")

        Call m_Data.Add(AscW(MidB(strBuffer, 144, 1)), "Data_Umu")          '特歩データ

        ' The shape factors at 677 to 686 are added before the averages below, because those lines
        ' read them back with m_Data.Item; moving these lines after them would break those
        ' lookups.
        Call m_Data.Add(Get_Int(MidB(strBuffer, 677, 2)), "Keizyo_L")
        Call m_Data.Add(Get_Int(MidB(strBuffer, 679, 2)), "Keizyo_W")
        Call m_Data.Add(Get_Int(MidB(strBuffer, 681, 2)), "Keizyo_T")
        Call m_Data.Add(Get_Int(MidB(strBuffer, 683, 2)), "Keizyo_UA")
        Call m_Data.Add(Get_Int(MidB(strBuffer, 685, 2)), "Keizyo_LA")

        Call m_Data.Add(Get_Dbl(MidB(strBuffer, 151, 2)) / 100, "Hakudo_Ave")
        Call m_Data.Add(Get_Dbl(MidB(strBuffer, 153, 2)) / 100, "Hakudo_Stdev")
        ' The raw value is multiplied by the length factor and divided by 10000, 20 and 100. For
        ' example, a raw 2000 with Keizyo_L 100 gives 2000*100/10000/20/100 = 0.01.
        Call m_Data.Add(Get_Dbl(MidB(strBuffer, 155, 2)) * m_Data.Item("Keizyo_L") / 10000 / 20 / 100, "Nagasa_Ave")
        Call m_Data.Add(Get_Dbl(MidB(strBuffer, 157, 2)) * m_Data.Item("Keizyo_L") / 10000 / 20 / 100, "Nagasa_Stdev")
        Call m_Data.Add(Get_Dbl(MidB(strBuffer, 159, 2)) * m_Data.Item("Keizyo_W") / 10000 / 20 / 100, "Haba_Ave")
        Call m_Data.Add(Get_Dbl(MidB(strBuffer, 161, 2)) * m_Data.Item("Keizyo_W") / 10000 / 20 / 100, "Haba_Stdev")
        Call m_Data.Add(Get_Dbl(MidB(strBuffer, 163, 2)) * m_Data.Item("Keizyo_T") / 10000 / 20 / 100, "Atumi_Ave")
        Call m_Data.Add(Get_Dbl(MidB(strBuffer, 165, 2)) * m_Data.Item("Keizyo_T") / 10000 / 20 / 100, "Atumi_Stdev")

        ' The averages here divide by a further 10, while the standard deviations on the next line
        ' divide by a further 100.
        Call m_Data.Add(Get_Dbl(MidB(strBuffer, 167, 2)) * m_Data.Item("Keizyo_UA") / 10000 / 100 / 10, "Omote_Ave")      '外観総数平均
        Call m_Data.Add(Get_Dbl(MidB(strBuffer, 169, 2)) * m_Data.Item("Keizyo_UA") / 10000 / 100 / 100, "Omote_Stdev")    '外観総数標準量
        Call m_Data.Add(Get_Dbl(MidB(strBuffer, 171, 2)) * m_Data.Item("Keizyo_LA") / 10000 / 100 / 10, "Yoko_Ave")       '背総数平均
        Call m_Data.Add(Get_Dbl(MidB(strBuffer, 173, 2)) * m_Data.Item("Keizyo_LA") / 10000 / 100 / 100, "Yoko_Stdev")     '背総数標準量

        ' Each histogram has a start and a step, both stored in tenths (a unit of 35 is 3.5), and
        ' a count in bin units.
        Call m_Data.Add(AscW(MidB(strBuffer, 175, 1)) / 10, "Nagasa_Start")
        Call m_Data.Add(AscW(MidB(strBuffer, 176, 1)) / 10, "Nagasa_Kizami")
        Call m_Data.Add(AscW(MidB(strBuffer, 177, 1)), "Nagasa_Kazu")

        ' The 60 length bins fill positions 178 to 297, ending just before Haba_Start at 298. Each
        ' histogram below is laid out the same way, 123 positions after the previous one.
        nAdd = 178
        For i = 1 To 60
            Call m_Data.Add(Get_Int(MidB(strBuffer, nAdd, 2)), "Nagasa" & i)
            nAdd = nAdd + 2
        Next

        Call m_Data.Add(AscW(MidB(strBuffer, 298, 1)) / 10, "Haba_Start")
        Call m_Data.Add(AscW(MidB(strBuffer, 299, 1)) / 10, "Haba_Kizami")
        Call m_Data.Add(AscW(MidB(strBuffer, 300, 1)), "Haba_Kazu")

        nAdd = 301
        For i = 1 To 60
            Call m_Data.Add(Get_Int(MidB(strBuffer, nAdd, 2)), "Haba" & i)
            nAdd = nAdd + 2
        Next

        Call m_Data.Add(AscW(MidB(strBuffer, 421, 1)) / 10, "Atumi_Start")
        Call m_Data.Add(AscW(MidB(strBuffer, 422, 1)) / 10, "Atumi_Kizami")
        Call m_Data.Add(AscW(MidB(strBuffer, 423, 1)), "Atumi_Kazu")

        nAdd = 424
        For i = 1 To 60
            Call m_Data.Add(Get_Int(MidB(strBuffer, nAdd, 2)), "Atumi" & i)
            nAdd = nAdd + 2
        Next


        Call m_Data.Add(AscW(MidB(strBuffer, 544, 1)) / 10, "Hakudo_Start")
        Call m_Data.Add(AscW(MidB(strBuffer, 545, 1)) / 10, "Hakudo_Kizami")
        Call m_Data.Add(AscW(MidB(strBuffer, 546, 1)), "Hakudo_Kazu")

        nAdd = 547
        For i = 1 To 60
            Call m_Data.Add(Get_Int(MidB(strBuffer, nAdd, 2)), "Hakudo" & i)
            nAdd = nAdd + 2
        Next

        ' The raw two-unit value is divided by 10, so 125 gives 12.5.
        Call m_Data.Add(Get_Int(MidB(strBuffer, 667, 2)) / 10, "HaigaZanzon")
        Call m_Data.Add(AscW(MidB(strBuffer, 687, 1)), "DoukatuUmu")

        m_nTotalTubu = 0
        m_nTotalTubu2 = 0
        ' The total grain count is the sum of the 52 Detail counts. m_nTotalTubu2 gets the same
        ' sum only in rice mode 1, and stays 0 in every other mode.
        If m_nRiceMode = 1 Then
            For i = 1 To 52
                strVal = "Detail" & i
                m_nTotalTubu = m_nTotalTubu + m_Data.Item(strVal)
                m_nTotalTubu2 = m_nTotalTubu2 + m_Data.Item(strVal)
            Next
        Else
            For i = 1 To 52
                strVal = "Detail" & i
                m_nTotalTubu = m_nTotalTubu + m_Data.Item(strVal)
            Next
        End If

        Call m_Data.Add(Get_Int(MidB(strBuffer, 689, 2)) / 10, "Sentubu")
        Call m_Data.Add(Get_Int(MidB(strBuffer, 691, 2)), "SentubuMode")

    End Sub


    '測定キャンセル
    Public Function Sokutei_Cancel() As Boolean

        ' Clearing the flag first makes every receive loop in Get_Result_Real stop at its next
        ' check.
        m_bUSBFlag = False
        If Not m_objCommunication Is Nothing Then
            ' The result of the stop command's write becomes the return value. With no
            ' communication object the function returns False.
            Sokutei_Cancel = m_objCommunication.Communication_Write(">EMGSTOP " & Chr(26))
        End If

        If Not m_objCommunication Is Nothing Then
            ' The link is ended after the stop command is sent. The second Nothing check keeps
            ' this step skipped when there is no communication object.
            Call m_objCommunication.Communication_End()
        End If

    End Function

End Class
