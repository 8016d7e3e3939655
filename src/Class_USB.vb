' Talks to a USB device through handles from KUSB_Open_mask and KUSB_OpenPipe, with the file API
' used for writing and reading. Communication_Start opens the device with fixed vendor and product
' ids, opens an out pipe and an in pipe, and drains pending input. Communication_Write and the two
' read methods use those pipes, and Communication_End closes all three handles. A handle value of
' -1 marks a closed handle, which Communication_End both tests and sets.
Option Strict Off
Option Explicit On
Imports ADODB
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

        ' Runs once; Communication_End first closes any handles left from an earlier start.
        For i = 0 To 0

            Call Communication_End() 'End

            hUSB = KUSB_Open_mask(&H1F, 0, 0, vid, pid, 1)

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
            ' Pipe 1 is used for writing and pipe 0 for reading. Once they are open, the in pipe
            ' is read until a read returns nothing, so old data does not reach the next reply.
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

        hUSB_In = -1&
        hUSB_Out = -1&
        hUSB = -1&

    End Sub


    Public Function Communication_Write(ByVal strCommand As String) As Boolean

        Dim nLen As Long
        Dim nWritten As Long


        ' Both pipes are flushed before writing; nLen is the character count of the command.
        Call FlushFileBuffers(hUSB_In)
        Call FlushFileBuffers(hUSB_Out)

        nLen = Len(strCommand)
        Communication_Write = (WriteFile(hUSB_Out, strCommand, nLen, nWritten, 0) <> 0)

    End Function

    Public Function Communication_Read() As String

        Dim someBuf As String
        Dim buf(1024) As Byte
        Dim numbytes As Long
        Dim nRead As Long
        Dim i As Integer
        Dim rc As Long

        someBuf = ""
        numbytes = 1024
        ' Reads up to 1024 bytes; a failed call and a zero-byte read both give an empty string,
        ' and each byte becomes one character by Chr.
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

        ' Bytes are grouped into 80-character pieces in bufT and then joined in order, so the
        ' result is the bytes as characters. 52 pieces of 80 hold the 4096 bytes requested; for
        ' example, 200 bytes fill pieces 0 and 1 and 40 characters of piece 2.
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
