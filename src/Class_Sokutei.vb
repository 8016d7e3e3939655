' Drives a measuring device through a communication object by sending text commands that end in
' Chr(26) and polling for the replies. Each exchange writes a command, clears strBuffer and sets
' modS001.m_bUSBFlag. It then loops, reading and calling modFnc.DoEvents, until the reply is
' complete, the flag is cleared (as Cancel does) or modS001.m_bCancel is set. Get_Param passes its
' reply to Analyze_Param, which fills the machine fields, the per-kind collections and the /H
' flags; Sokutei_Start builds the start command from the m_nSokutei* and m_bSokuteiGazou* fields,
' and Get_Result hands its reply to Analyze_Result. Discharge and Discharge_Stop open and close
' communication themselves, while the other exchanges expect m_objCommunication to be open
' already.
Partial Public Class Class_Sokutei

    '分析機能--------------------------------------------------------------------
    Public m_nRiceMode As Long              'ｸﾞﾚｰﾝｸﾞﾚｰﾄﾞ
    ''' <summary>
    ''' Sokutei_Start adds /C with m_nSokuteiTime when this is 1 and /D with m_nSokuteiKazu when it
    ''' is 2.
    ''' </summary>
    Public m_nSokuteiMode As Long           '測定ﾓｰﾄﾞ
    Public m_nSokuteiKazu As Long           '指定ｻﾝﾌﾟﾙ粒数
    Public m_nSokuteiTime As Long           '指定測定時間
    ''' <summary>
    ''' Flags 1 to 5 become bits 1, 2, 4, 8 and 16 of the /G value in Sokutei_Start.
    ''' </summary>
    Public m_bSokuteiGazou1 As Boolean      '測定時の画像保存指定1
    Public m_bSokuteiGazou2 As Boolean      '測定時の画像保存指定2
    Public m_bSokuteiGazou3 As Boolean      '測定時の画像保存指定3
    Public m_bSokuteiGazou4 As Boolean      '測定時の画像保存指定4
    Public m_bSokuteiGazou5 As Boolean      '測定時の画像保存指定5

    Public m_nSoftNo As Long                'ﾌｧｲﾙ用結果格納 
    Public m_nSampleNo As Long              'ﾌｧｲﾙ用結果格納 
    Public m_nUketukeNo As Long             'ﾌｧｲﾙ用結果格納
    Public m_strVersion As String           '測定器内のﾊﾞｰｼﾞｮﾝ
    Public m_strSetuzokuHanbetu As String   '接続ユニット判別番号
    Public m_strArugorizumu As String       'アルゴリズム判別
    ''' <summary>
    ''' Keys are "1" to "52", from the letter after each slash (A=1, a=27). The values are Doubles.
    ''' </summary>
    Public m_BNetWeight As New Collection         'B品-正味重量
    Public m_WNetWeight As New Collection         'W品-正味重量
    Public m_JNetWeight As New Collection         'J品-正味重量
    ''' <summary>
    ''' Keys are "0" to "51" (A=0, a=26), one lower than in the NETWEIGHT collections. The values
    ''' stay strings.
    ''' </summary>
    Public m_BClassIfied As New Collection        'B品-分類
    Public m_WClassIfied As New Collection        'W品-分類
    Public m_JClassIfied As New Collection        'J品-分類
    Public m_Data As New Collection               '環境設定 VB.net變更
    Public m_Detail As New Collection             'B品-従来の項目

    Public m_objGazou As New Collection           'ソフト内部格納用
    ''' <summary>
    ''' Shared receive buffer: each query resets it and then appends reads, and the Analyze_ methods
    ''' parse it afterwards.
    ''' </summary>
    Public strBuffer As String
    ''' <summary>
    ''' Declared as Object, so every Communication_ call on it is resolved at run time.
    ''' </summary>
    Private m_objCommunication As Object
    ''' <summary>
    ''' Set by Analyze_Param when any of the low four bits of /H is set.
    ''' </summary>
    Private m_bGazouHozonType As Boolean
    Public m_bCFType As Boolean
    Public m_b10000kenType As Boolean
    Private gra1 As Drawing.Graphics
    '----------------------------------------------------------------------------

    Public Function Discharge() As Boolean
        Dim bRet As Boolean = True
        bRet = Communication_Start()
        If bRet Then
            ' The /1 argument starts discharge; Discharge_Stop sends the same command with /0.
            bRet = m_objCommunication.Communication_Write(">DISCHARGE /1 " & Chr(26))
        End If
        ' Communication is ended whenever the object exists, even if the start or the write
        ' failed.
        If Not m_objCommunication Is Nothing Then
            m_objCommunication.Communication_End()
        End If
        Return bRet
    End Function

    Public Function Discharge_Stop() As Boolean
        Dim bRet As Boolean = True
        bRet = Communication_Start()
        If bRet Then
            bRet = m_objCommunication.Communication_Write(">DISCHARGE /0 " & Chr(26))
        End If
        If Not m_objCommunication Is Nothing Then
            m_objCommunication.Communication_End()
        End If
        Return bRet
    End Function

    Public Sub Cancel()
        ' Clearing the flag ends any polling loop at its next check; an exchange stopped this way
        ' keeps its default result.
        modS001.m_bUSBFlag = False
        If Not m_objCommunication Is Nothing Then
            m_objCommunication.Communication_End()
        End If
    End Sub

    Public Function AutoZyushin() As Long
        Dim nRet As Long = 0
        modS001.m_bUSBFlag = True
        ' Returns 1 as soon as one read yields more than one character. It returns 0 if the loop
        ' ends by Cancel or by modS001.m_bCancel first.
        Do While modS001.m_bUSBFlag And Not modS001.m_bCancel
            Dim strRead As String = m_objCommunication.Communication_Read()
            If Len(strRead) > 1 Then
                modS001.m_bUSBFlag = False
                nRet = 1
            End If
            modFnc.DoEvents()
        Loop
        Return nRet
    End Function

    Public Function Get_Param() As Boolean
        Dim bRet As Boolean
        Dim bResult As Boolean
        Dim strRead As String = ""
        Dim nTime As Integer
        bResult = True
        bRet = m_objCommunication.Communication_Write("?PARAM " & Chr(26))
        If Not bRet Then
            bResult = False
        Else
            strBuffer = ""
            modS001.m_bUSBFlag = True
            ' Pacing uses only the millisecond part of the clock. For example, with nTime 980 and
            ' a current value of 20, the difference is 960 and a read happens, so reads come at
            ' irregular intervals rather than every 50 ms.
            nTime = Now.Millisecond
            Do While modS001.m_bUSBFlag And Not modS001.m_bCancel
                If Math.Abs(Now.Millisecond - nTime) > 50 Then
                    nTime = Now.Millisecond
                    strRead = m_objCommunication.Communication_Read()
                    strBuffer = strBuffer & strRead
                    ' Only the chunk just read is checked, and Chr(26) must not be its first
                    ' character. A cancel leaves bResult True.
                    If InStr(1, strRead, Chr(26)) > 1 Then
                        If Not Analyze_Param() Then
                            bResult = False
                            Exit Do
                        End If
                        modS001.m_bUSBFlag = False
                    End If
                End If
                modFnc.DoEvents()
            Loop
        End If
        Return bResult
    End Function

    Public Function Get_Kind() As Integer
        Dim bRet As Boolean
        Dim strRead As String
        Dim nRetry As Integer
        ' Each of up to 10 tries resends the query and waits until at least 7 characters have been
        ' buffered. A reply starting with "3" or any other character leads to another try.
        For nRetry = 1 To 10
            bRet = m_objCommunication.Communication_Write("?KENRYOSEN " & Chr(26))
            If Not bRet Then
                ' A failed write returns -99 at once, the same value as running out of tries.
                Return -99
            End If
            strBuffer = ""
            modS001.m_bUSBFlag = True
            Do While modS001.m_bUSBFlag And Not modS001.m_bCancel
                strRead = m_objCommunication.Communication_Read()
                strBuffer = strBuffer & strRead
                modFnc.DoEvents()
                If Len(strBuffer) >= 7 Then
                    modS001.m_bUSBFlag = False
                End If
            Loop
            Select Case Mid(strBuffer, 1, 1)
                Case "0"
                    Return 0
                Case "1"
                    Return 1
                Case "2"
                    Return 2
                Case "3"
            End Select
        Next
        Return -99
    End Function

    Private Function Analyze_Param() As Boolean
        Dim nIndex As Integer
        Dim dblValue As Double
        Dim nLoop As Integer
        Dim nStart As Integer
        Dim nPos As Integer
        Dim nEnd As Integer
        Dim nHozon As Long
        Dim strKey As String
        Dim strKind As String
        Dim strValue As String
        ' Any parse error becomes False through the Catch. If "MACHINE" is missing, nStart is 0
        ' and InStr with start 0 throws. Each value runs from just after its two-character tag up
        ' to the next space, so "/A12 " gives 12.
        Try
            nStart = InStr(1, strBuffer, "MACHINE")
            nPos = InStr(nStart, strBuffer, "/A")
            nPos = nPos + 2
            nEnd = InStr(nPos, strBuffer, " ")
            m_nKitai = CLng(Mid(strBuffer, nPos, nEnd - nPos))

            nPos = InStr(nStart, strBuffer, "/F")
            nPos = nPos + 2
            nEnd = InStr(nPos, strBuffer, " ")
            m_strVersion = Mid(strBuffer, nPos, nEnd - nPos)

            ' /I is optional and defaults to "1"; like /K and /G below, it is searched from
            ' MACHINE to the end of the buffer.
            nPos = InStr(nStart, strBuffer, "/I")
            If nPos > 0 Then
                nPos = nPos + 2
                nEnd = InStr(nPos, strBuffer, " ")
                m_strSetuzokuHanbetu = Mid(strBuffer, nPos, nEnd - nPos)
            Else
                m_strSetuzokuHanbetu = CStr(1)
            End If

            ' cmdsw1 0 reads the algorithm from /K, 1 and 2 from /G, and any other value fails the
            ' parse.
            Select Case modS001.cmdsw1
                Case 0
                    nPos = InStr(nStart, strBuffer, "/K")
                Case 1
                    nPos = InStr(nStart, strBuffer, "/G")
                Case 2
                    nPos = InStr(nStart, strBuffer, "/G")
                Case Else
                    Return False
            End Select
            If nPos > 0 Then
                nPos = nPos + 2
                nEnd = InStr(nPos, strBuffer, " ")
                m_strArugorizumu = Mid(strBuffer, nPos, nEnd - nPos)
            Else
                m_strArugorizumu = CStr(1)
            End If

            nStart = 1
            nPos = 1
            ' Each pass finds the next NETWEIGHT block after the previous one, reads its kind
            ' after "/#", then takes 26 tag/value pairs. For example, "/C0.5 " gives key "3" with
            ' value 0.5. Kinds other than 1, 2 and 3 are read and dropped.
            Do
                nStart = nPos
                nStart = InStr(nStart, strBuffer, "NETWEIGHT")
                If nStart = 0 Then Exit Do
                nPos = InStr(nStart, strBuffer, "/#")
                nPos = nPos + 2
                nEnd = InStr(nPos, strBuffer, " ")
                strKind = Mid(strBuffer, nPos, nEnd - nPos)
                For nLoop = 0 To 25
                    nStart = nPos
                    nPos = InStr(nStart, strBuffer, "/")
                    nPos = nPos + 2
                    nEnd = InStr(nPos, strBuffer, " ")
                    strKey = Mid(strBuffer, nPos - 1, 1)
                    dblValue = CDbl(Mid(strBuffer, nPos, nEnd - nPos))
                    If strKey >= "A" And strKey <= "Z" Then
                        nIndex = Asc(strKey) - 65 + 1
                    ElseIf strKey >= "a" And strKey <= "z" Then
                        nIndex = Asc(strKey) - 97 + 27
                    End If
                    Select Case strKind
                        Case CStr(1)
                            ' Collection.Add throws on a key already present, so these collections
                            ' must not already hold the keys. A repeated block of the same kind
                            ' ends the parse with False.
                            m_BNetWeight.Add(dblValue, CStr(nIndex))
                        Case CStr(2)
                            m_WNetWeight.Add(dblValue, CStr(nIndex))
                        Case CStr(3)
                            m_JNetWeight.Add(dblValue, CStr(nIndex))
                    End Select
                Next
            Loop

            nStart = 1
            nPos = 1
            ' Same walk as the NETWEIGHT loop, but the values are kept as text and the letter
            ' index starts at 0.
            Do
                nStart = nPos
                nStart = InStr(nStart, strBuffer, "CLASSIFIED")
                If nStart = 0 Then Exit Do
                nPos = InStr(nStart, strBuffer, "/#")
                nPos = nPos + 2
                nEnd = InStr(nPos, strBuffer, " ")
                strKind = Mid(strBuffer, nPos, nEnd - nPos)
                For nLoop = 0 To 25
                    nStart = nPos
                    nPos = InStr(nStart, strBuffer, "/")
                    nPos = nPos + 2
                    nEnd = InStr(nPos, strBuffer, " ")
                    strKey = Mid(strBuffer, nPos - 1, 1)
                    strValue = Mid(strBuffer, nPos, nEnd - nPos)
                    If strKey >= "A" And strKey <= "Z" Then
                        nIndex = Asc(strKey) - 65
                    ElseIf strKey >= "a" And strKey <= "z" Then
                        nIndex = Asc(strKey) - 97 + 26
                    End If
                    Select Case strKind
                        Case CStr(1)
                            m_BClassIfied.Add(strValue, CStr(nIndex))
                        Case CStr(2)
                            m_WClassIfied.Add(strValue, CStr(nIndex))
                        Case CStr(3)
                            m_JClassIfied.Add(strValue, CStr(nIndex))
                    End Select
                Next
            Loop

            nStart = 1
            ' /H is searched from the start of the buffer, not from MACHINE.
            nPos = InStr(nStart, strBuffer, "/H")
            nPos = nPos + 2
            nEnd = InStr(nPos, strBuffer, " ")
            nHozon = CLng(Mid(strBuffer, nPos, nEnd - nPos))
            ' The value is a bit field. For example, 259 (256+3) sets m_bGazouHozonType and
            ' m_bCFType but not m_b10000kenType.
            If (nHozon And 15) <> 0 Then
                m_bGazouHozonType = True
            Else
                m_bGazouHozonType = False
            End If
            If (nHozon And 256) <> 0 Then
                m_bCFType = True
            Else
                m_bCFType = False
            End If
            If (nHozon And 512) <> 0 Then
                m_b10000kenType = True
            Else
                m_b10000kenType = False
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function Sokutei_Start() As Long
        Dim bRet As Boolean
        Dim nGazou As Integer
        Dim nRet As Long = -1
        Dim strSend As String
        Dim strRead As String
        ' cmdsw1 0, 1 and 2 send /A2, /A1 and /A3. Any other value returns 0 without sending, the
        ' same result as a zero status reply.
        Select Case modS001.cmdsw1
            Case 0
                strSend = ">START /#" & CStr(m_nSokuteiMode) & " /A2 "
            Case 1
                strSend = ">START /#" & CStr(m_nSokuteiMode) & " /A1 "
            Case 2
                strSend = ">START /#" & CStr(m_nSokuteiMode) & " /A3 "
            Case Else
                Return 0
        End Select
        If m_nSokuteiMode = 1 Then
            strSend = strSend & "/C" & CStr(m_nSokuteiTime) & " "
        End If
        If m_nSokuteiMode = 2 Then
            strSend = strSend & "/D" & CStr(m_nSokuteiKazu) & " "
        End If
        ' For example, mode 2, cmdsw1 0, count 100 and flags 1 and 3 give ">START /#2 /A2 /D100
        ' /G5 " followed by Chr(26).
        If m_bSokuteiGazou1 Then nGazou = nGazou + 1
        If m_bSokuteiGazou2 Then nGazou = nGazou + 2
        If m_bSokuteiGazou3 Then nGazou = nGazou + 4
        If m_bSokuteiGazou4 Then nGazou = nGazou + 8
        If m_bSokuteiGazou5 Then nGazou = nGazou + 16
        strSend = strSend & "/G" & CStr(nGazou) & " "
        strSend = strSend & Chr(26)
        bRet = m_objCommunication.Communication_Write(strSend)
        If Not bRet Then
            ' A failed write returns 1. If the loop is cancelled before any reply arrives, the
            ' initial -1 is returned.
            nRet = 1
        Else
            strBuffer = ""
            modS001.m_bUSBFlag = True
            Do While modS001.m_bUSBFlag And Not modS001.m_bCancel
                strRead = m_objCommunication.Communication_ReadB()
                If Len(strRead) > 0 Then
                    ' The first character code of the first non-empty read is returned in every
                    ' branch. Only the 129 to 132 branch also keeps the rest, from position 2 as
                    ' taken by modFnc.MidB, in strBuffer.
                    Select Case AscW(strRead)
                        Case 0
                            nRet = 0
                        Case 1, 2, 16, 17, 18, 32, 33, 255
                            nRet = AscW(strRead)
                        Case 129, 130, 131, 132
                            nRet = AscW(strRead)
                            strBuffer = modFnc.MidB(strRead, 2, Len(strRead) - 1)
                        Case Else
                            nRet = AscW(strRead)
                    End Select
                    modS001.m_bUSBFlag = False
                End If
                modFnc.DoEvents()
            Loop
        End If
        Return nRet
    End Function

    Public Function Get_Result() As Boolean
        Dim bRet As Boolean
        Dim bResult As Boolean = True
        Dim strRead As String
        Dim nTime As Integer
        ' Returns False only when the write fails. A cancelled wait and the outcome of
        ' Analyze_Result both leave the result True.
        bRet = m_objCommunication.Communication_Write("?RESULT /U " & Chr(26))
        If Not bRet Then
            bResult = False
        Else
            strBuffer = ""
            modS001.m_bUSBFlag = True
            nTime = Now.Millisecond
            Do While modS001.m_bUSBFlag And Not modS001.m_bCancel
                If Math.Abs(Now.Millisecond - nTime) > 50 Then
                    nTime = Now.Millisecond
                    strRead = m_objCommunication.Communication_ReadB()
                    strBuffer = strBuffer & strRead
                    ' The reply counts as complete once 750 characters have been gathered across
                    ' paced ReadB calls. Analyze_Result then parses strBuffer and the loop ends.
                    If Len(strBuffer) >= 750 Then
                        Analyze_Result()
                        modS001.m_bUSBFlag = False
                    End If
                End If
                modFnc.DoEvents()
            Loop
        End If
        Return bResult
    End Function

End Class
