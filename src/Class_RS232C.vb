' Drives the first serial link, Form_RS232C.Port1, at 115200 baud, 8 data bits, no parity and
' RTS/CTS handshake. Communication_Start must succeed first. It binds objPort to Port1 and takes
' the COM number from the RS232C column of the 初期値 table read through mCn1. The read and write
' methods and Communication_End then use objPort. Communication_Write and Communication_ReadB
' match the calls Class_IkkatuB_Web makes late-bound on its communication object.
' Communication_Write_Port2 writes straight to Form_RS232C.Port2.
Imports System.Text
Imports System.IO.Ports

Public Class Class_RS232C
    Dim objPort As SerialPort

    ''--------------------------------------------------------------------------------
    ''　機能：通信初期化処理
    ''
    ''　引数：なし
    ''
    ''　戻値：True:初期化成功、False:失敗
    ''
    ''　備考：なし
    ''--------------------------------------------------------------------------------
    Public Function Communication_Start() As Boolean
        On Error GoTo Err_handler
        Dim strSQL As String
        Dim objADOCn1 As ADODB.Connection
        Dim objADORs1 As ADODB.Recordset
        Communication_Start = False 'Default

        ' If Port1 is already open, the method returns False without changing anything, so
        ' Communication_End must run before a second start.
        If Form_RS232C.Port1.IsOpen = False Then
            Me.objPort = Form_RS232C.Port1
        Else
            Communication_Start = False
            Exit Function
        End If

        ''初期値マスタから設定情報を読込む
        objADOCn1 = mCn1
        strSQL = "select 通信速度,RS232C from 初期値"
        objADORs1 = objADOCn1.Execute(strSQL)

        With Me.objPort
            .WriteTimeout = 1000
            .ReadTimeout = 200
            .Handshake = System.IO.Ports.Handshake.RequestToSend
            ' The stored value is appended to "COM", so 3 gives "COM3".
            .PortName = "COM" & objADORs1.Fields("RS232C").Value
            .BaudRate = 115200
            .Parity = System.IO.Ports.Parity.None
            .DataBits = 8
            .StopBits = System.IO.Ports.StopBits.One
            .ReadBufferSize = 131072
            .WriteBufferSize = 32768
        End With
        objADORs1.Close()

        ' From here on, errors no longer jump to Err_handler, and a failed Open is caught by the
        ' IsOpen test. DiscardInBuffer then drops bytes received before this session.
        On Error Resume Next
        Me.objPort.Open()
        If Me.objPort.IsOpen = False Then
            Return False
        End If
        Me.objPort.DiscardInBuffer()
        Return True
' Reached only by errors in the query or port settings above. It closes the recordset if it is
' still open, then the port.
Err_handler:
        If Not objADORs1 Is Nothing Then
            If objADORs1.State = ADODB.ObjectStateEnum.adStateOpen Then objADORs1.Close()
        End If
        Me.objPort.Close()
        Return False
    End Function

    ''--------------------------------------------------------------------------------
    ''　機能：通信終了処理
    ''
    ''　引数：なし
    ''
    ''　戻値：なし
    ''
    ''　備考：なし
    ''--------------------------------------------------------------------------------
    Public Sub Communication_End()
        ' objPort stays Nothing until Communication_Start has run, so this needs a prior start.
        If Me.objPort.IsOpen Then
            Me.objPort.Close()
        End If

    End Sub


    ''--------------------------------------------------------------------------------
    ''　機能：指令送信（シリアルポート１：ＴＶ方面）
    ''
    ''　引数：なし
    ''
    ''　戻値：なし
    ''
    ''　備考：なし
    ''--------------------------------------------------------------------------------
    Public Function Communication_Write(ByVal strCommand As String) As Boolean
        Err.Number = 0
        Dim bytSend() As Byte
        Dim sendcode As Encoding

        ''バイト変換
        sendcode = Encoding.GetEncoding("ASCII")
        bytSend = sendcode.GetBytes(strCommand)

        Try
            ' Both buffers are cleared before each command, so any unread reply to an earlier
            ' command is lost and the reply must be read after this write. A closed port or a
            ' write longer than 1000 ms lands in the Catch, which shows the cable message unless
            ' m_bCancel is set.
            Me.objPort.DiscardInBuffer()    'ストリームバッファクリア
            Me.objPort.DiscardOutBuffer()
            Me.objPort.Write(strCommand)
        Catch ex As Exception
            ''評価器ケーブル未接続
            Communication_Write = False
            If m_bCancel = False Then
                Call setMessage(1, "USBケーブルまたはRS232Cケーブルが接続されていません。")
            End If
            Return False
        End Try
        Return True

    End Function

    Public Function Communication_Write_Port2(ByVal strCommand As String) As Boolean
        Err.Number = 0
        Dim bytSend() As Byte
        Dim sendcode As Encoding

        ''バイト変換
        sendcode = Encoding.GetEncoding("ASCII")
        bytSend = sendcode.GetBytes(strCommand)

        Try
            ' Uses Form_RS232C.Port2 directly, the port that Class_RS232CS.Communication_Start
            ' opens; objPort plays no part.
            Form_RS232C.Port2.DiscardInBuffer()    'ストリームバッファクリア
            Form_RS232C.Port2.DiscardOutBuffer()
            Form_RS232C.Port2.Write(strCommand)
        Catch ex As Exception
            ''評価器ケーブル未接続
            Communication_Write_Port2 = False
            If m_bCancel = False Then
                Call setMessage(1, "USBケーブルまたはRS232Cケーブルが接続されていません。")
            End If
            Return False
        End Try
        Return True

    End Function

    ''--------------------------------------------------------------------------------
    ''　機能：データ受信（シリアルポート１：ＴＶ方面）
    ''
    ''　引数：なし
    ''
    ''　戻値：３行データ
    ''
    ''　備考：なし
    ''--------------------------------------------------------------------------------
    Public Function Communication_Read() As String
        Dim ret As String = String.Empty
        Dim strReadData As String
        Dim bytRead() As Char       ''受信用バッファ
        Dim i As Integer
        Dim lngCount As Long

        On Error GoTo Err_handler

        ReDim bytRead(1024)
        ' Waits up to the 200 ms ReadTimeout for input and returns up to 1024 characters with NUL
        ' characters removed. On any error, timeout included, the result is never set, so the
        ' caller gets Nothing rather than "".
        lngCount = Me.objPort.Read(bytRead, 0, 1024)

        strReadData = ""
        If lngCount > 0 Then
            For i = 0 To lngCount - 1
                If bytRead(i) <> Chr(0) Then
                    strReadData = strReadData & bytRead(i)
                End If
            Next
            Return strReadData
        Else
            Return ""
        End If

Err_handler:
        If Err.Number = 5 Then          'タイムアウトエラー（入力なし）

            Exit Function
        End If
        Exit Function
    End Function

   
    ''--------------------------------------------------------------------------------
    ''　機能：データ受信（シリアルポート１：ＴＶ方面）
    ''　　　　一括
    ''
    ''　引数：なし
    ''
    ''　戻値：３行データ
    ''
    ''　備考：なし
    ''--------------------------------------------------------------------------------
    Public Function Communication_ReadB() As String
        Dim strReadData As String = ""
        Dim bytRead() As Byte       ''受信用バッファ
        Dim i As Integer
        Dim nCount As Integer
        Dim strListData(51) As String

        '----------------------------------------------------------------
        'Unicode(65535)は、ASCIIをカバーしているので、Ascii変換はUnicodeに統一化
        '拡張文字は¥に変換するので、もとの拡張文字を使用する
        '----------------------------------------------------------------
        On Error GoTo Err_handler
        nCount = 4960
        ReDim bytRead(nCount)
        ' Does not block: returns "" at once when nothing is waiting, otherwise up to 4960 bytes.
        ' Each byte becomes the character with the same code, 0 to 255, so binary records pass
        ' through unchanged and a zero byte stays a zero character. Errors return Nothing.
        If Me.objPort.BytesToRead > 0 Then
            Dim n_ct As Integer = Me.objPort.Read(bytRead, 0, nCount)
            For i = 0 To n_ct - 1
                strReadData = strReadData & ChrW(bytRead(i))
            Next
            Return strReadData
        Else
            Return ""
        End If
Err_handler:
        If Err.Number = 5 Then          'タイムアウトエラー（入力なし）

            Exit Function
        End If
        Exit Function
    End Function

End Class
