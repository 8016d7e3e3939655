' Drives the second serial link, Form_RS232C.Port2, at 9600 baud, 8 data bits, no parity and
' RTS/CTS handshake. PortNumber must be set before Communication_Start, which binds objPort to
' Port2 and opens COM plus that number. The other methods use objPort and need that start first.
' It differs from Class_RS232C in its 10 ms read timeout, in writing without clearing buffers, and
' in showing the cable message on every failed write.
Imports System.IO.Ports

Public Class Class_RS232CS
    Dim objPort As SerialPort
    Public BaudRate As Integer
    Public PortNumber As Integer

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
        Dim strMessage As String
        Communication_Start = False 'Default

        ' Same guard as Class_RS232C: an already open Port2 returns False, untouched.
        If Form_RS232C.Port2.IsOpen = False Then
            Me.objPort = Form_RS232C.Port2
        Else
            Communication_Start = False
            Exit Function
        End If

        With Me.objPort
            .WriteTimeout = 1000
            ' A 10 ms timeout lets both read methods return quickly when the line is idle.
            .ReadTimeout = 10
            .Handshake = System.IO.Ports.Handshake.RequestToSend
            .PortName = "COM" & Me.PortNumber
            .BaudRate = 9600
            .Parity = System.IO.Ports.Parity.None
            .DataBits = 8
            .StopBits = System.IO.Ports.StopBits.One
        End With

        On Error Resume Next
        Me.objPort.Open()
        If Me.objPort.IsOpen = False Then
            Communication_Start = False
            Exit Function
        End If
        Communication_Start = True
        Exit Function
' Reached only by errors in the settings above, since Open errors go to the IsOpen test. The
' result stays False from its default. One specific error number ends without a message; any other
' is shown with its number and description.
Err_handler:
        Me.objPort.Close()
        If Err.Number = -2147221296 Then
            'ユーザーがキャンセル
            Exit Function
        End If

        strMessage = "RS232C通信でエラーが発生しました。" & vbCrLf & _
            Err.Number & ":" & Err.Description
        Call setMessage(1, strMessage)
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
        If Me.objPort.IsOpen Then
            Me.objPort.Close()
        End If
    End Sub


    ''--------------------------------------------------------------------------------
    ''　機能：指令送信（シリアルポート２：結晶振動子）
    ''
    ''　引数：なし
    ''
    ''　戻値：なし
    ''
    ''　備考：なし
    ''--------------------------------------------------------------------------------
    Public Function Communication_Write(ByVal strCommand As String) As Boolean
        Dim bytSend() As Byte
        Dim sendcode As System.Text.Encoding

        ''バイト変換
        sendcode = System.Text.Encoding.GetEncoding("Shift_JIS")
        bytSend = sendcode.GetBytes(strCommand)

        Try
            ' Nothing is discarded before writing, so replies already waiting stay readable. A
            ' failure always shows the cable message and returns False.
            Me.objPort.Write(strCommand)
        Catch ex As Exception
            ''評価器ケーブル未接続
            Communication_Write = False
            Call setMessage(1, "USBケーブルまたはRS232Cケーブルが接続されていません。")
            Exit Function
        End Try
        Return True

    End Function

    ''--------------------------------------------------------------------------------
    ''　機能：データ受信（シリアルポート２：結晶振動子）
    ''
    ''　引数：なし
    ''
    ''　戻値：データ
    ''
    ''　備考：なし
    ''--------------------------------------------------------------------------------
    Public Function Communication_Read() As String
        Dim ret As String = ""
        Dim strReadData As String
        Dim bytRead() As Char       ''受信用バッファ
        Dim i As Integer
        Dim lngCount As Long

        On Error GoTo Err_handler
        ReDim bytRead(4096)
        ' Waits up to 10 ms and returns up to 4096 characters with NUL removed. A timeout, like
        ' any other error, returns "".
        lngCount = Me.objPort.Read(bytRead, 0, 4096)

        strReadData = ""
        If lngCount > 0 Then
            For i = 0 To lngCount - 1
                If bytRead(i) <> Chr(0) Then
                    strReadData = strReadData & bytRead(i)
                End If
            Next
            Communication_Read = strReadData
            Exit Function
        Else
            Return ""
        End If

Err_handler:
        If Err.Number = 5 Then          'タイムアウトエラー（入力なし）
            Return ret
        Else
            Return ""
        End If

    End Function


    ''--------------------------------------------------------------------------------
    ''　機能：データ受信（シリアルポート２：結晶振動子）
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
        'Unicode(65535)は、ASCIIをカバーしているので、Ascii変換はUnicodeに統一化
        '拡張文字は¥に変換するので、もとの拡張文字を使用する
        Dim bytRead() As Byte       ''受信用バッファ
        Dim i As Long
        Dim n_ct As Long
        Dim nCount As Long

        On Error GoTo Err_handler
        nCount = 65536
        ReDim bytRead(nCount)
        ' Unlike Class_RS232C.Communication_ReadB, this always calls Read, waiting up to 10 ms,
        ' and takes up to 65536 bytes, each mapped to the character with the same code. Any error,
        ' timeout included, leaves the result unset and returns Nothing.
        n_ct = Me.objPort.Read(bytRead, 0, 65536)
        If n_ct > 0 Then
            For i = 0 To n_ct - 1
                strReadData = strReadData & ChrW(bytRead(i))
            Next
            Communication_ReadB = strReadData
            Exit Function
        Else
            Return ""
        End If

Err_handler:
        If Err.Number = 5 Then          'タイムアウトエラー（入力なし）
            Exit Function
        End If

    End Function

End Class
