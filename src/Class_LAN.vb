' Talks to the inspection device over HTTP on the LAN. It pings LAN_Address to see whether the
' device is present and shows the result on frmS001. It downloads one of five inspection images,
' corrects it with a gamma lookup table and redraws it as a tiled JPEG sheet over the downloaded
' file. It also fetches raw data files and reads the ascending.bin index of receipt numbers to
' build per-receipt folder URIs. All downloads go through OkomeWeb with fixed retry loops. mActive
' and mGammaLut are shared fields that each call overwrites.
Option Strict On
Option Explicit On

Imports System.Net
Imports System.Drawing
Imports System.Runtime.InteropServices

Public Class Class_LAN

#Region "定数"

    Private Const sURI_Database As String = "/alvotec/database"
    Private Const sURI_LanExist As String = "/alvotec/database/logindex.idx"
    Private Const sURI_AscEnding As String = "/alvotec/database/ascending.bin"

#End Region

    ''' <summary>
    ''' Set to 1 only by a successful Communication_CheckExistLAN and reset to 0 at the start of
    ''' every check, so it reflects the latest ping.
    ''' </summary>
    Public Shared mActive As Integer = 0

#Region "Communication_CheckExistLAN (mActive = 1:存在、0:不存在)"

    ''' <summary>
    ''' 機能     ：LAN接続確認
    ''' </summary>
    ''' <returns>Boolean  True:接続あり（mActive = 1）、False:接続なし（mActive = 0）</returns>
    ''' <remarks></remarks>
    Public Shared Function Communication_CheckExistLAN() As Boolean

        mActive = 0

        Try
            Dim proc As New Process()
            proc.StartInfo.FileName = Environment.GetEnvironmentVariable("ComSpec")
            proc.StartInfo.UseShellExecute = False
            proc.StartInfo.RedirectStandardOutput = True
            proc.StartInfo.RedirectStandardInput = False
            proc.StartInfo.CreateNoWindow = True
            ' Runs a single ping through the command shell with a 500 ms reply wait, so an absent
            ' device costs about half a second plus process start-up.
            proc.StartInfo.Arguments = "/c ping " & LAN_Address & " -w 500 -n 1"
            proc.Start()

            ' Output is read to the end before WaitForExit, because waiting first can stall once
            ' the redirected pipe fills.
            Dim results As String = proc.StandardOutput.ReadToEnd()
            proc.WaitForExit()
            proc.Close()

            ' Reply lines contain a TTL field while timeout and unreachable messages do not, so
            ' its presence counts as a live device. Any exception, including a failed process
            ' start, falls through to the not-found path.
            If results.IndexOf("TTL=") >= 0 Then
                mActive = 1
                frmS001.Label_NewMachine.Text = "*"
                Return True
            End If
        Catch ex As Exception

        End Try

        frmS001.Label_NewMachine.Text = ""

        Return False

    End Function

#End Region

#Region "Communication_GetGazouFile"

    ''' <summary>
    ''' One table shared by all image cases. SetGammaLut overwrites it before each use, so it holds
    ''' only the curve of the image last processed.
    ''' </summary>
    Private Shared mGammaLut(255) As Integer
    Private Shared Sub SetGammaLut(ByVal dGamma As Double, ByVal dGammaOffset As Double)
        Dim i As Integer
        Dim dOut As Double

        ' Each level i maps to 255*((1+offset)*(i/255)^(1/gamma) - offset), clamped to 0..255 and
        ' rounded by CInt. With gamma 2 and offset 0, i = 64 gives 255*sqrt(0.251) ≈ 127.8, stored
        ' as 128. With gamma 1 and offset 0.1, i = 0 gives -25.5, clamped to 0, while 255 still
        ' maps to 255.
        For i = 0 To 255
            dOut = 255 * ((1 + dGammaOffset) * (i / 255) ^ (1 / dGamma) - dGammaOffset)
            If dOut > 255 Then
                mGammaLut(i) = 255
            ElseIf dOut < 0 Then
                mGammaLut(i) = 0
            Else
                mGammaLut(i) = CInt(dOut)
            End If
        Next i
    End Sub
    ''' ------------------------------------------------------------------------------------
    ''' <summary>
    ''' 画像[front_reflect、front_crack、front_trans、side、rear]を特定の形に画像処理し生成する
    ''' </summary>
    ''' <param name="nGazou">                [1]  "front_reflect.jpg"
    '''                              [2]  "front_crack.jpg"
    '''                              [3]  "front_trans.jpg"
    '''                              [4]  "side.jpg"
    '''                              [5]  "rear.jpg"</param>
    ''' <param name="sURI">        WEB上のアドレス</param>
    ''' <param name="sPath">       取り込んで来る場所のアドレス</param>
    ''' <param name="nRetry">      リトライする数　通常は設定しなくてよい</param>
    ''' <returns>Boolean           正常処理＝True/Error=False</returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------
    Public Shared Function Communication_GetGazouFile(ByVal nGazou As Integer, _
                                                      ByVal sURI As String, ByVal sPath As String, _
                                                      Optional ByVal nRetry As Integer = 10) As Boolean

        Dim objImageBmp As Image
        Dim objImageSaveBmp As Image
        Dim objImageSaveGrf As Graphics
        Dim objImageBmp32 As Bitmap
        Dim objImageBmpData As System.Drawing.Imaging.BitmapData

        Dim nWidth As Integer
        Dim nHeight As Integer
        Dim buf() As Byte
        Dim rezW As Double
        Dim rezH As Double

        Dim dx As Integer
        Dim dy As Double
        Dim sy As Integer
        Dim wx As Integer
        Dim sourceY As Integer

        Dim sGazou As String = ""
        Dim bResult As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim WebException As System.Net.WebException

        Dim c As Byte
        Dim b As Byte
        Dim g As Byte

        Dim column As Integer

        Dim srcRect As RectangleF
        Dim destRect As RectangleF

        If String.IsNullOrEmpty(sURI) Or String.IsNullOrEmpty(sPath) Then
            Return False
        End If

        Try
            Using objWebClient As New OkomeWeb
                ' An nGazou outside 1 to 5 returns False before any download. The file name is
                ' joined directly to sURI, so sURI needs its trailing "/".
                Select Case nGazou
                    Case 1
                        '表面光線
                        sGazou = "front_reflect.jpg"
                    Case 2
                        '表面擦傷
                        sGazou = "front_crack.jpg"
                    Case 3
                        '内部検査
                        sGazou = "front_trans.jpg"
                    Case 4
                        '残留殻
                        sGazou = "side.jpg"
                    Case 5
                        '背面撮影
                        sGazou = "rear.jpg"
                    Case Else
                        Return False
                End Select

                ' bResult stays True until one download succeeds. The loop makes nRetry + 1
                ' attempts, 11 by default. Only WebException is retried; any other error reaches
                ' the outer Catch and returns False.
                bResult = True
                For i = 0 To nRetry
                    Try
                        objWebClient.DownloadFile(sURI & sGazou, sPath)
                        bResult = False
                        Exit For
                    Catch WebException
                    End Try
                Next
                If bResult Then
                    '存在しない時
                    Return False
                End If

                '画像データ群取得アドレス
                buf = objWebClient.DownloadData(sURI & "image.bin")
                nHeight = ByteToShort(buf, 0)
                nWidth = ByteToShort(buf, 2)

                '画像データを32ビットビットマップにコピー
                '   →更にその画素データをいじくって、ガンマオフセット
                objImageBmp32 = New Bitmap(sPath)
                Try
                    ' Locking as 32bpp ARGB gives four bytes per pixel, ordered blue, green, red,
                    ' alpha, with rows Width*4 bytes long and unpadded. Pixel p therefore sits p*4
                    ' bytes from Scan0, and the loops treat the image as one flat run. The alpha
                    ' byte at offset 3 is never changed.
                    objImageBmpData = objImageBmp32.LockBits(New Rectangle(0, 0, objImageBmp32.Width, objImageBmp32.Height), _
                        Imaging.ImageLockMode.ReadWrite, Imaging.PixelFormat.Format32bppArgb)

                    j = 0
                    ' Cases 1 to 3 send the bytes at offsets 0, 1 and 2 through the table built
                    ' from entry nGazou-1 of V200_Gamma and V200_GammaOffset, so colour is kept.
                    Select Case nGazou
                        Case 1
                            '表面光線
                            SetGammaLut(V200_Gamma(0), V200_GammaOffset(0))
                            For i = 0 To (objImageBmp32.Width * objImageBmp32.Height - 1) * 4 Step 4
                                j += 1
                                b = Marshal.ReadByte(objImageBmpData.Scan0, i + 0)
                                c = Marshal.ReadByte(objImageBmpData.Scan0, i + 1)
                                g = Marshal.ReadByte(objImageBmpData.Scan0, i + 2)

                                b = CByte(mGammaLut(b))
                                c = CByte(mGammaLut(c))
                                g = CByte(mGammaLut(g))

                                Marshal.WriteByte(objImageBmpData.Scan0, i + 0, b)
                                Marshal.WriteByte(objImageBmpData.Scan0, i + 1, c)
                                Marshal.WriteByte(objImageBmpData.Scan0, i + 2, g)

                                ' DoEvents runs once every 1001 pixels so the form keeps
                                ' responding during long loops.
                                If j > 1000 Then
                                    System.Windows.Forms.Application.DoEvents()
                                    j = 0
                                End If
                            Next
                        Case 2
                            '表面擦傷
                            SetGammaLut(V200_Gamma(1), V200_GammaOffset(1))
                            For i = 0 To (objImageBmp32.Width * objImageBmp32.Height - 1) * 4 Step 4
                                j += 1
                                b = Marshal.ReadByte(objImageBmpData.Scan0, i + 0)
                                c = Marshal.ReadByte(objImageBmpData.Scan0, i + 1)
                                g = Marshal.ReadByte(objImageBmpData.Scan0, i + 2)

                                b = CByte(mGammaLut(b))
                                c = CByte(mGammaLut(c))
                                g = CByte(mGammaLut(g))

                                Marshal.WriteByte(objImageBmpData.Scan0, i + 0, b)
                                Marshal.WriteByte(objImageBmpData.Scan0, i + 1, c)
                                Marshal.WriteByte(objImageBmpData.Scan0, i + 2, g)

                                If j > 1000 Then
                                    System.Windows.Forms.Application.DoEvents()
                                    j = 0
                                End If
                            Next
                        Case 3
                            '内部検査
                            SetGammaLut(V200_Gamma(2), V200_GammaOffset(2))
                            For i = 0 To (objImageBmp32.Width * objImageBmp32.Height - 1) * 4 Step 4
                                j += 1
                                b = Marshal.ReadByte(objImageBmpData.Scan0, i + 0)
                                c = Marshal.ReadByte(objImageBmpData.Scan0, i + 1)
                                g = Marshal.ReadByte(objImageBmpData.Scan0, i + 2)

                                b = CByte(mGammaLut(b))
                                c = CByte(mGammaLut(c))
                                g = CByte(mGammaLut(g))

                                Marshal.WriteByte(objImageBmpData.Scan0, i + 0, b)
                                Marshal.WriteByte(objImageBmpData.Scan0, i + 1, c)
                                Marshal.WriteByte(objImageBmpData.Scan0, i + 2, g)

                                If j > 1000 Then
                                    System.Windows.Forms.Application.DoEvents()
                                    j = 0
                                End If
                            Next
                        Case 4
                            '残留殻
                            SetGammaLut(V200_Gamma(3), V200_GammaOffset(3))
                            ' Greyscale: only the byte at offset 2 is corrected, and it is written
                            ' to all three colour bytes.
                            For i = 0 To (objImageBmp32.Width * objImageBmp32.Height - 1) * 4 Step 4
                                j += 1
                                g = Marshal.ReadByte(objImageBmpData.Scan0, i + 2)
                                g = CByte(mGammaLut(g))

                                Marshal.WriteByte(objImageBmpData.Scan0, i + 0, g)
                                Marshal.WriteByte(objImageBmpData.Scan0, i + 1, g)
                                Marshal.WriteByte(objImageBmpData.Scan0, i + 2, g)

                                If j > 1000 Then
                                    System.Windows.Forms.Application.DoEvents()
                                    j = 0
                                End If
                            Next
                        Case 5
                            '背面撮影
                            SetGammaLut(V200_Gamma(4), V200_GammaOffset(4))
                            ' Greyscale as in case 4, but built from the byte at offset 1.
                            For i = 0 To (objImageBmp32.Width * objImageBmp32.Height - 1) * 4 Step 4
                                j += 1
                                g = Marshal.ReadByte(objImageBmpData.Scan0, i + 1)
                                g = CByte(mGammaLut(g))

                                Marshal.WriteByte(objImageBmpData.Scan0, i + 0, g)
                                Marshal.WriteByte(objImageBmpData.Scan0, i + 1, g)
                                Marshal.WriteByte(objImageBmpData.Scan0, i + 2, g)

                                If j > 1000 Then
                                    System.Windows.Forms.Application.DoEvents()
                                    j = 0
                                End If
                            Next
                    End Select
                    ' UnlockBits must come before the copy so the new Bitmap holds the corrected
                    ' pixels. A Bitmap opened from a file keeps that file locked. Copying it and
                    ' then disposing objImageBmp32 in Finally frees sPath, so the sheet can later
                    ' be saved over it.
                    objImageBmp32.UnlockBits(objImageBmpData)
                    objImageBmp = New Bitmap(objImageBmp32) 'これが綺麗にスケール拡大してくれる正解ビットマップ

                Finally
                    If objImageBmp32 IsNot Nothing Then
                        objImageBmp32.Dispose()
                    End If
                End Try
                '画像ファイルを読み込んで作成
                objImageSaveBmp = New Bitmap(1320, CInt(((nHeight + 19) \ 20) * 118.8), Imaging.PixelFormat.Format32bppRgb)
                objImageSaveGrf = Graphics.FromImage(objImageSaveBmp)
                '背景黒で塗り潰し
                objImageSaveGrf.FillRectangle(Brushes.Black, 0, 0, objImageSaveBmp.Width, objImageSaveBmp.Height)
                ' Nearest-neighbour scaling keeps pixels sharp instead of blending them. Any area
                ' no cell covers stays black from the fill.
                objImageSaveGrf.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor

                dx = 0
                dy = 0
                sy = 4
                rezW = 0.66F
                rezH = 1

                ' wx walks source rows and sourceY source columns, each in 100-pixel steps, so
                ' cells are read left to right, then top to bottom. Each cell is drawn 0.66 times
                ' as wide and at full height. With nWidth = 100 a cell is 66 wide, matching the dx
                ' step. After 20 cells dx reaches 1320 and wraps to the next 118.8-pixel band.
                For wx = 0 To objImageBmp.Height - 1 Step 100
                    For sourceY = 0 To objImageBmp.Width - 1 Step 100
                        ' sy advances two bytes per cell, and only the first byte of each pair is
                        ' read. If image.bin has fewer entries than there are cells, the index
                        ' error ends in the outer Catch and the method returns False.
                        column = buf(sy)

                        srcRect = New RectangleF(CSng(sourceY), CSng(wx), nWidth - 1, column - 1) ' 元の画像の座標
                        destRect = New RectangleF(dx, CSng(dy), CSng(nWidth * rezW), CSng(column * rezH)) ' 変形後の座標

                        objImageSaveGrf.DrawImage(objImageBmp, destRect, srcRect, GraphicsUnit.Pixel)

                        System.Windows.Forms.Application.DoEvents()

                        sy += 2
                        dx = CInt(dx + 66.0F)
                        If dx >= 1320 Then
                            dy += 118.8F
                            dx = 0
                        End If
                    Next
                Next
                objImageSaveGrf.Dispose()
                ' The JPEG sheet replaces the downloaded image at sPath; True is returned only
                ' after this save.
                objImageSaveBmp.Save(sPath, Imaging.ImageFormat.Jpeg)
                objImageBmp.Dispose()
                objImageSaveBmp.Dispose()
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

#End Region

#Region "Communication_GetDataFile"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' 検査データを取得する
    ''' </summary>
    ''' <param name="sURI">String　検査データWEBアドレス(proposal.dat、result.dat等)</param>
    ''' <returns>データ群(検査データ)</returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function Communication_GetDataFile(ByVal sURI As String) As Byte()
        Dim buf() As Byte
        Dim i As Integer

        ' Tries up to 11 times, retrying only on WebException. Returns the bytes of the first
        ' success, or Nothing when every attempt fails or any other error occurs.
        Try
            Using objWebClient As New OkomeWeb
                buf = Nothing

                '10回Retry
                For i = 0 To 10
                    Try
                        buf = objWebClient.DownloadData(sURI)
                        Exit For
                    Catch WebException As System.Net.WebException
                    End Try
                Next

                Return buf
            End Using
        Catch ex As Exception
        End Try

        Return Nothing

    End Function

#End Region

#Region "GetLastReceipURI"

    ''' <summary>
    ''' 受付WEBアドレスを取得
    ''' </summary>
    ''' <returns>String　　受付WEBアドレス 例：http://192.168.7.2/alvotec/database/00001/</returns>
    ''' <remarks></remarks>
    Public Shared Function GetLastReceipURI() As String
        Dim buf() As Byte
        Dim strURI As String = ""
        Dim i As Integer
        Dim WebException As System.Net.WebException
        Dim index As Integer
        Dim k As Integer
        Dim j As Integer

        Try
            Using objWebClient As New OkomeWeb
                buf = Nothing
                '10回Retry
                For i = 0 To 10
                    Try
                        buf = objWebClient.DownloadData("http://" & LAN_Address & sURI_AscEnding)
                        Exit For
                    Catch WebException
                    End Try
                Next
                ' ascending.bin is read as 2-byte receipt numbers, low byte first, ending with a
                ' 0,0 pair. The result is the folder URI of the entry just before that pair,
                ' zero-padded to five digits.
                If buf Is Nothing Then
                    Return ""
                End If
                ''ファイルを先頭からサーチして、最初の終端(0)の直前に登録されているインデックス
                ''を算出

                For index = 0 To buf.Length Step 2
                    ' The scan stops at byte 20000 or one byte before the end. For example, 01 00
                    ' 02 00 00 00 meets the pair at index 4 and gives .../00002/. The bytes 05 00
                    ' 07 00 have no pair, so at index 4 the else branch uses bytes 2-3 and gives
                    ' .../00007/. A pair at index 0 returns "". An empty or one-byte file throws
                    ' at buf(index - 2), and the Catch leaves the initial "".
                    If index < 20000 AndAlso index < buf.Length - 1 Then
                        If (buf(index) = 0) And (buf(index + 1) = 0) Then
                            If index >= 2 Then
                                k = buf(index - 2) + buf(index - 1) * 256
                                strURI = "http://" & LAN_Address & "/alvotec/database/" & k.ToString("00000") & "/"
                            Else
                                strURI = ""
                            End If
                            Exit For
                        End If
                    Else
                        j = buf(index - 2) + buf(index - 1) * 256
                        strURI = "http://" & LAN_Address & "/alvotec/database/" & j.ToString("00000") & "/"
                        Exit For
                    End If
                Next
            End Using
        Catch ex As Exception
        End Try
        Return strURI
    End Function

#End Region

#Region "GetReciptURICollection"

    ''' <summary>
    ''' Appends one folder URI per entry of ascending.bin, in file order, until the 0,0 pair, the
    ''' end of the data or byte 20000, and then returns True. Items already in lst are kept. A
    ''' failed download or any exception clears the list and returns False.
    ''' </summary>
    Public Shared Function GetReciptURICollection(ByRef lst As List(Of String)) As Boolean
        Dim buf() As Byte
        Dim i As Integer
        Dim index As Integer
        Dim k As Integer

        Try
            Using objWebClient As New OkomeWeb
                buf = Nothing
                '10回Retry
                For i = 0 To 10
                    Try
                        buf = objWebClient.DownloadData("http://" & LAN_Address & sURI_AscEnding)
                        Exit For
                    Catch
                    End Try
                Next
                If buf Is Nothing Then
                    lst.Clear()
                    Return False
                End If
                ''ファイルを先頭からサーチし、終端(0)または最後まで登録されているインデックス
                ''をリストに追加する
                For index = 0 To buf.Length Step 2
                    If index < 20000 AndAlso index < buf.Length - 1 Then
                        If (buf(index) = 0) And (buf(index + 1) = 0) Then
                            '0見つかった場合
                            Return True
                        Else
                            ' Low byte plus high byte times 256: the bytes 0x39 0x30 give 57 +
                            ' 48*256 = 12345 and the URI .../12345/.
                            k = buf(index) + (buf(index + 1) * 256)
                            lst.Add("http://" & LAN_Address & "/alvotec/database/" & k.ToString("00000") & "/")
                        End If
                    Else
                        Return True
                    End If
                Next
            End Using
        Catch ex As Exception
            lst.Clear()
            Return False
        End Try
        Return False
    End Function

#End Region

#Region "ByteToShort"

    ''' <summary>
    ''' Throws when fewer than two bytes remain from n. The byte order is the machine's, which is
    ''' little-endian on x86/x64.
    ''' </summary>
    Private Shared Function ByteToShort(ByRef buf() As Byte, ByVal n As Integer) As Short
        Return BitConverter.ToInt16(buf, n)
    End Function

#End Region

#Region "ByteToInt"

    Private Shared Function ByteToInt(ByRef buf() As Byte, ByVal n As Integer) As Integer
        Return BitConverter.ToInt32(buf, n)
    End Function

#End Region

End Class
