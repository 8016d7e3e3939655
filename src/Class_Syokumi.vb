' Drives the taste analyser over a serial link and stores its result. Communication_Start opens a
' Class_RS232CS link on the port named in the 初期値 table. Sokutei_Start sends the measure command,
' and Get_Result gathers the reply text in strBuffer. Analyze_Result cuts that text into m_Data
' under keys such as P, UketukeNo, C01 to C04, DW and STU. Data_Save writes those keys to the row
' for m_nSoftNo and m_nSampleNo in the grain-type table that cmdsw1 picks. m_Data is made once in
' New and only added to, so each instance takes one parse: Collection rejects a key already
' present.
Option Strict Off
Option Explicit On
Imports ADODB

Public Class Class_Syokumi

    Public m_nSoftNo As Long
    Public m_nSampleNo As Long
    Public m_Data As Collection
    Private strBuffer As String
    ''' <summary>
    ''' Late-bound link object. Communication_Start sets it, and sets it to Nothing when that start
    ''' throws; the Nothing checks in the closing routines rely on this.
    ''' </summary>
    Private m_objCommunication As Object
    Private m_bSyori As Boolean
    ''' <summary>
    ''' Seconds that Get_Result waits for a reply, compared with DateDiff in seconds.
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

        ' The link is opened afresh for each discharge and closed again at the end of this method,
        ' whether or not the THROW command went out.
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

        ' Only closes the link; no stop command is sent to the analyser.
        If (Not m_objCommunication Is Nothing) Then m_objCommunication.Communication_End()

    End Function

    ''' <summary>
    ''' Clearing m_bSyori ends Get_Result's loop at its next pass. That loop calls DoEvents, which
    ''' lets the UI call this while it waits.
    ''' </summary>
    Public Sub Cancel()

        '-----------------------------------
        '  食味 キャンセル処理
        '-----------------------------------

        m_bSyori = False

        If (Not m_objCommunication Is Nothing) Then m_objCommunication.Communication_End()

    End Sub

    ''' <summary>
    ''' Needs a link already opened by Communication_Start, because m_objCommunication is used here
    ''' without a Nothing check.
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

        ' Runs until one of three things happens. The reply holds ERROR, which triggers the parse;
        ' DEF_SYOKUMI_TIMEOUT seconds pass, which makes the result False; or m_bSyori or
        ' m_bCancelS is cleared elsewhere, which returns True with nothing parsed.
        Do While ((m_bSyori = True) And (m_bCancelS = False))

            '食味より　測定データを取得
            strRead = m_objCommunication.Communication_Read()
            ' Reads are appended, so a marker split across two reads is still found by the InStr
            ' tests.
            strBuffer = strBuffer & strRead

            If (InStr(1, strBuffer, "ERROR") > 0) Then
                Analyze_Result() '----------> 食味判定の内容をセットする。
                m_bSyori = False
            End If

            If (DateDiff("s", timekaishi, Now()) > DEF_SYOKUMI_TIMEOUT) Then
                Get_Result = False
                m_bSyori = False
            End If

            ' Lets Cancel and other UI events run while waiting.
            DoEvents()

        Loop

    End Function

    Private Sub Analyze_Result()

        Dim pos As Integer

        '== Ver2.0対応
        pos = InStr(1, strBuffer, "L01(A)")
        ' Removes every (B) before either parser runs; pos was taken first, so the L01(A) test
        ' sees the text as received.
        strBuffer = Replace(strBuffer, "(B)", "")


        ' With no L01(A) marker the CTA parser is used, otherwise the RCTA one; both read the same
        ' keys in the same order.
        If (pos = 0) Then
            Call Analyze_Result_CTA()

        Else
            Call Analyze_Result_RCTA()

        End If

    End Sub

    Private Sub Analyze_Result_CTA()

        Dim p As Integer
        Dim p2 As Integer

        ' Each Set_Data call starts its search where the previous value ended, so the tokens must
        ' appear in strBuffer in this order.
        p = 1

        '食味P
        p = Set_Data(p, "P", " ", "P")

        '受付No
        p = Set_Data(p, "-", vbCrLf, "UketukeNo")

        'アミロース
        p = Set_Data(p, "C01", "%", "C01")

        'タンパク
        p = Set_Data(p, "C02", "%", "C02")

        ' After C02, p points at its % sign; the one character after it is stored as DW, and the
        ' C03 search starts from there.
        p = p + 1
        'DWA
        m_Data.Add(Mid(strBuffer, p, 1), "DW")

        'C03
        p = Set_Data(p, "C03", "%", "C03")
        'C04
        p = Set_Data(p, "C04", "%", "C04")


        '食味
        p = InStr(p, strBuffer, "STU")
        ' STU is the text between the STU token and the next lowercase p, trimmed and converted
        ' with CInt; for "STU 80p" that gives 80.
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
    ''' Finds strStart from nStart, takes the text up to the next strEnd, trims it and adds it as a
    ''' Double under strName. It returns strEnd's position, so the next call searches after it. For
    ''' "C01 18.5%" with C01 at 10, the value starts at 13, % is at 18, and Mid(13, 5) gives 18.5.
    ''' If strStart is absent, a 0 is added under strStart and the old nStart comes back. If strEnd
    ''' is absent, a 0 is added under strStart and the position just after strStart comes back.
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

    ''' <summary>
    ''' cmdsw1 from 0 to 3 picks both the table prefix and the connection (mCn2, mCn4, mCn6, mCn8).
    ''' The same choice is repeated for begin, commit and rollback, so these must stay in step.
    ''' Fields are set on the first row matching m_nSoftNo and m_nSampleNo; with no such row, the
    ''' field writes raise an error and the handler rolls back.
    ''' </summary>
    Public Sub Data_Save()

        Dim rs1 As Recordset
        Dim sSQL As String
        Dim TableName As String

        On Error GoTo Data_Save_Err

        TableName = ""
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

        rs1.Fields("食味測定受付番号").Value = CInt(m_Data("UketukeNo"))
        rs1.Fields("食味値").Value = m_Data("STU")

        ' C01 to C03 go through CDec and Proc_Round with 1; C04 (脂肪酸度) is written only for cmdsw1
        ' 1 to 3.
        rs1.Fields("アミロース").Value = Proc_Round(CDec(m_Data("C01")), 1)
        rs1.Fields("タンパク質").Value = Proc_Round(CDec(m_Data("C02")), 1)
        rs1.Fields("水分").Value = Proc_Round(CDec(m_Data("C03")), 1)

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

' Rolls back on the connection that cmdsw1 picked; the error is not passed on to the caller.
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

    ''' <summary>
    ''' The port number comes from the ＲＳ２３２ＣＳ column of 初期値, at 9600 baud. A failed open shows the
    ''' cable/power message and returns False; an exception does the same and also drops the link
    ''' object.
    ''' </summary>
    Public Function Communication_Start() As Boolean

        '========================================
        '  食味計との通信を開始する
        '========================================

        Dim rs As Recordset
        Dim s As String

        On Error GoTo Communication_Start_Err

        Communication_Start = True

        m_objCommunication = New Class_RS232CS

        'RS232Ｃマスタより、設定内容を取得
        s = "select ＲＳ２３２ＣＳ from 初期値;"
        rs = mCn1.Execute(s)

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
        m_objCommunication = Nothing

    End Function

    Public Sub Communication_End()

        '========================================
        '  食味計との通信を終了する
        '========================================
        If (Not m_objCommunication Is Nothing) Then m_objCommunication.Communication_End()

    End Sub


End Class
