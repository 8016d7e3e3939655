' Turns raw camera planes, passed in as strings with one byte per character, into a thumbnail
' drawn on the shared graphics surface gra1, and saves result images as JPEG files. Gazou_to_DIB_B
' copies the planes into unmanaged memory and hands them to YUVtoRGB or Expand, which fill red,
' green and blue planes. It copies those planes back, scales each one by gains read from m_Data,
' packs them into a 32-bit bitmap and draws it in a grid cell picked by the image number. The two
' save routines either re-render the form's result picture to a file or download the file over the
' LAN and optionally load it.
Option Strict Off
Option Explicit On

Imports System.Runtime.CompilerServices
Imports System.Drawing.Bitmap
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Partial Public Class Class_Sokutei

    ''' <summary>
    ''' nGazou_Flag chooses the converter (2 YUV784, 1 YUUV, 3 BAYER) and nSyurui = 1 means three
    ''' colour planes, while any other value means one plane that is read through pDestRed. Flags
    ''' other than 1, 2 or 3 leave pDestRed unallocated, so the pixel loop further down needs one of
    ''' those three.
    ''' </summary>
    Private Sub Gazou_to_DIB_B(ByVal nGazouNo As Integer, ByVal nSyurui As Integer, ByVal nGazou_Flag As Long, _
                               ByVal nBmpSrcWidth As Long, ByVal nBmpSrcHeight As Long, _
                               ByVal strGazouBufY As String, ByVal strGazouBufU As String, ByVal strGazouBufV As String)
        Dim i As Long
        Dim j As Long

        Dim col As Long
        Dim len_ As Long

        Dim bi As BITMAPINFO

        ' Holds the finished pixels as blue, green, red and an unused byte, the memory order GDI+
        ' uses for Format32bppRgb.
        Dim Yspan() As Byte

        Dim pSrcY() As Byte
        Dim pSrcU() As Byte
        Dim pSrcV() As Byte

        Dim pDestRed() As Byte
        Dim pDestGreen() As Byte
        Dim pDestBlue() As Byte

        Dim pDestRed_ptr As IntPtr
        Dim pDestGreen_ptr As IntPtr
        Dim pDestBlue_ptr As IntPtr


        Dim pSrcY_ptr As IntPtr
        Dim pSrcU_ptr As IntPtr
        Dim pSrcV_ptr As IntPtr
        Dim Null_ptr As IntPtr


        Dim DImage As System.Drawing.Bitmap
        Dim bmpd As System.Drawing.Imaging.BitmapData

        Dim bluePal As Double
        Dim greenPal As Double
        Dim redPal As Double

        Dim offsetX As Long
        Dim offsetY As Long

        Dim im As Drawing.Image


        If nGazou_Flag = 2 Then   'YUV784
            If nSyurui = 1 Then
                ' Each source array is exactly as long as its string, so the converter is trusted
                ' to read no more than Len bytes per plane.
                ReDim pSrcY(Len(strGazouBufY) - 1)
                ReDim pSrcU(Len(strGazouBufU) - 1)
                ReDim pSrcV(Len(strGazouBufV) - 1)

                ' ReDim takes an upper bound, so each destination plane has width*height+2
                ' elements; for 64x48 that is 3074 bytes, and the unmanaged buffers below are the
                ' same size.
                ReDim pDestRed((nBmpSrcWidth * nBmpSrcHeight + 1))
                ReDim pDestGreen((nBmpSrcWidth * nBmpSrcHeight + 1))
                ReDim pDestBlue((nBmpSrcWidth * nBmpSrcHeight + 1))

                ' Every character becomes one byte taken from AscW of the text at position i+1, so
                ' the strings carry raw pixel values and not text.
                For i = 0 To UBound(pSrcY)
                    pSrcY(i) = AscW(MidB(strGazouBufY, i + 1, 1))
                Next
                For i = 0 To UBound(pSrcU)
                    pSrcU(i) = AscW(MidB(strGazouBufU, i + 1, 1))
                Next
                For i = 0 To UBound(pSrcV)
                    pSrcV(i) = AscW(MidB(strGazouBufV, i + 1, 1))
                Next

                ' The converter works on IntPtr buffers, so the managed arrays are copied into
                ' unmanaged blocks sized UBound+1 and the results are copied back before the
                ' blocks are freed.
                pSrcY_ptr = Marshal.AllocHGlobal(UBound(pSrcY) + 1)
                pSrcU_ptr = Marshal.AllocHGlobal(UBound(pSrcU) + 1)
                pSrcV_ptr = Marshal.AllocHGlobal(UBound(pSrcV) + 1)

                pDestRed_ptr = Marshal.AllocHGlobal(UBound(pDestRed) + 1)
                pDestGreen_ptr = Marshal.AllocHGlobal(UBound(pDestGreen) + 1)
                pDestBlue_ptr = Marshal.AllocHGlobal(UBound(pDestBlue) + 1)

                System.Runtime.InteropServices.Marshal.Copy(pSrcY, 0, pSrcY_ptr, UBound(pSrcY) + 1)
                System.Runtime.InteropServices.Marshal.Copy(pSrcU, 0, pSrcU_ptr, UBound(pSrcU) + 1)
                System.Runtime.InteropServices.Marshal.Copy(pSrcV, 0, pSrcV_ptr, UBound(pSrcV) + 1)
                ' After this returns, the three destination blocks hold one byte per pixel in
                ' row-major order, which is the layout the packing loop indexes by i + j*width.
                YUVtoRGB(pSrcY_ptr, pSrcU_ptr, pSrcV_ptr, pDestRed_ptr, pDestGreen_ptr, pDestBlue_ptr, nBmpSrcWidth, nBmpSrcHeight, 1)


                System.Runtime.InteropServices.Marshal.Copy(pDestRed_ptr, pDestRed, 0, UBound(pDestRed) + 1)
                System.Runtime.InteropServices.Marshal.Copy(pDestGreen_ptr, pDestGreen, 0, UBound(pDestGreen) + 1)
                System.Runtime.InteropServices.Marshal.Copy(pDestBlue_ptr, pDestBlue, 0, UBound(pDestBlue) + 1)

                Marshal.FreeHGlobal(pSrcY_ptr)
                Marshal.FreeHGlobal(pSrcU_ptr)
                Marshal.FreeHGlobal(pSrcV_ptr)

                Marshal.FreeHGlobal(pDestRed_ptr)
                Marshal.FreeHGlobal(pDestGreen_ptr)
                Marshal.FreeHGlobal(pDestBlue_ptr)
            Else
                ' In single-plane YUV784 no converter runs and the Y string is used as the output
                ' plane directly, so it must hold at least width*height characters or the packing
                ' loop reads past it.
                ReDim pDestRed((Len(strGazouBufY) - 1))
                For i = 0 To UBound(pDestRed)
                    pDestRed(i) = AscW(MidB(strGazouBufY, i + 1, 1))
                Next
            End If
        ElseIf nGazou_Flag = 1 Then  'YUUV
            If nSyurui = 1 Then
                ReDim pSrcY(Len(strGazouBufY) - 1)
                ReDim pSrcU(Len(strGazouBufU) - 1)
                ReDim pSrcV(Len(strGazouBufV) - 1)

                ReDim pDestRed((nBmpSrcWidth * nBmpSrcHeight + 1))
                ReDim pDestGreen((nBmpSrcWidth * nBmpSrcHeight + 1))
                ReDim pDestBlue((nBmpSrcWidth * nBmpSrcHeight + 1))

                For i = 0 To UBound(pSrcY)
                    pSrcY(i) = AscW(MidB(strGazouBufY, i + 1, 1))
                Next
                For i = 0 To UBound(pSrcU)
                    pSrcU(i) = AscW(MidB(strGazouBufU, i + 1, 1))
                Next
                For i = 0 To UBound(pSrcV)
                    pSrcV(i) = AscW(MidB(strGazouBufV, i + 1, 1))
                Next

                pSrcY_ptr = Marshal.AllocHGlobal(UBound(pSrcY) + 1)
                pSrcU_ptr = Marshal.AllocHGlobal(UBound(pSrcU) + 1)
                pSrcV_ptr = Marshal.AllocHGlobal(UBound(pSrcV) + 1)

                pDestRed_ptr = Marshal.AllocHGlobal(UBound(pDestRed) + 1)
                pDestGreen_ptr = Marshal.AllocHGlobal(UBound(pDestGreen) + 1)
                pDestBlue_ptr = Marshal.AllocHGlobal(UBound(pDestBlue) + 1)

                System.Runtime.InteropServices.Marshal.Copy(pSrcY, 0, pSrcY_ptr, UBound(pSrcY) + 1)
                System.Runtime.InteropServices.Marshal.Copy(pSrcU, 0, pSrcU_ptr, UBound(pSrcU) + 1)
                System.Runtime.InteropServices.Marshal.Copy(pSrcV, 0, pSrcV_ptr, UBound(pSrcV) + 1)

                ' Same buffer handling as the YUV784 path, but Expand also takes the constant 3
                ' and nSyurui, and its final argument here is 0.
                Call Expand(pSrcY_ptr, pSrcU_ptr, pSrcV_ptr, pDestRed_ptr, pDestGreen_ptr, pDestBlue_ptr, 3, nBmpSrcWidth, nBmpSrcHeight, nSyurui, 0)

                System.Runtime.InteropServices.Marshal.Copy(pDestRed_ptr, pDestRed, 0, UBound(pDestRed) + 1)
                System.Runtime.InteropServices.Marshal.Copy(pDestGreen_ptr, pDestGreen, 0, UBound(pDestGreen) + 1)
                System.Runtime.InteropServices.Marshal.Copy(pDestBlue_ptr, pDestBlue, 0, UBound(pDestBlue) + 1)


                Marshal.FreeHGlobal(pSrcY_ptr)
                Marshal.FreeHGlobal(pSrcU_ptr)
                Marshal.FreeHGlobal(pSrcV_ptr)

                Marshal.FreeHGlobal(pDestRed_ptr)
                Marshal.FreeHGlobal(pDestGreen_ptr)
                Marshal.FreeHGlobal(pDestBlue_ptr)
            Else
                ReDim pSrcY(Len(strGazouBufY) - 1)

                ReDim pDestRed((nBmpSrcWidth * nBmpSrcHeight + 1))

                For i = 0 To UBound(pSrcY)
                    pSrcY(i) = AscW(MidB(strGazouBufY, i + 1, 1))
                Next

                pSrcY_ptr = Marshal.AllocHGlobal(UBound(pSrcY) + 1)

                pDestRed_ptr = Marshal.AllocHGlobal(UBound(pDestRed) + 1)

                System.Runtime.InteropServices.Marshal.Copy(pSrcY, 0, pSrcY_ptr, UBound(pSrcY) + 1)

                ' Null_ptr is never assigned, so it is IntPtr.Zero and Expand gets only the Y
                ' source and the red destination for a single-plane image.
                Call Expand(pSrcY_ptr, Null_ptr, Null_ptr, pDestRed_ptr, Null_ptr, Null_ptr, 3, nBmpSrcWidth, nBmpSrcHeight, nSyurui, 0)

                System.Runtime.InteropServices.Marshal.Copy(pDestRed_ptr, pDestRed, 0, UBound(pDestRed) + 1)

                Marshal.FreeHGlobal(pSrcY_ptr)
                Marshal.FreeHGlobal(pDestRed_ptr)
            End If
        ElseIf nGazou_Flag = 3 Then           'BAYER
            If nSyurui = 1 Then
                ReDim pSrcY(Len(strGazouBufY) - 1)
                ReDim pSrcU(Len(strGazouBufU) - 1)
                ReDim pSrcV(Len(strGazouBufV) - 1)

                ReDim pDestRed((nBmpSrcWidth * nBmpSrcHeight + 1))
                ReDim pDestGreen((nBmpSrcWidth * nBmpSrcHeight + 1))
                ReDim pDestBlue((nBmpSrcWidth * nBmpSrcHeight + 1))

                For i = 0 To UBound(pSrcY)
                    pSrcY(i) = AscW(MidB(strGazouBufY, i + 1, 1))
                Next
                For i = 0 To UBound(pSrcU)
                    pSrcU(i) = AscW(MidB(strGazouBufU, i + 1, 1))
                Next
                For i = 0 To UBound(pSrcV)
                    pSrcV(i) = AscW(MidB(strGazouBufV, i + 1, 1))
                Next

                pSrcY_ptr = Marshal.AllocHGlobal(UBound(pSrcY) + 1)
                pSrcU_ptr = Marshal.AllocHGlobal(UBound(pSrcU) + 1)
                pSrcV_ptr = Marshal.AllocHGlobal(UBound(pSrcV) + 1)

                pDestRed_ptr = Marshal.AllocHGlobal(UBound(pDestRed) + 1)
                pDestGreen_ptr = Marshal.AllocHGlobal(UBound(pDestGreen) + 1)
                pDestBlue_ptr = Marshal.AllocHGlobal(UBound(pDestBlue) + 1)

                System.Runtime.InteropServices.Marshal.Copy(pSrcY, 0, pSrcY_ptr, UBound(pSrcY) + 1)
                System.Runtime.InteropServices.Marshal.Copy(pSrcU, 0, pSrcU_ptr, UBound(pSrcU) + 1)
                System.Runtime.InteropServices.Marshal.Copy(pSrcV, 0, pSrcV_ptr, UBound(pSrcV) + 1)

                ' The colour Bayer path is the only call that passes 1 as Expand's last argument;
                ' the single-plane Bayer call below passes 0.
                Call Expand(pSrcY_ptr, pSrcU_ptr, pSrcV_ptr, pDestRed_ptr, pDestGreen_ptr, pDestBlue_ptr, 3, nBmpSrcWidth, nBmpSrcHeight, nSyurui, 1)

                System.Runtime.InteropServices.Marshal.Copy(pDestRed_ptr, pDestRed, 0, UBound(pDestRed) + 1)
                System.Runtime.InteropServices.Marshal.Copy(pDestGreen_ptr, pDestGreen, 0, UBound(pDestGreen) + 1)
                System.Runtime.InteropServices.Marshal.Copy(pDestBlue_ptr, pDestBlue, 0, UBound(pDestBlue) + 1)

                Marshal.FreeHGlobal(pSrcY_ptr)
                Marshal.FreeHGlobal(pSrcU_ptr)
                Marshal.FreeHGlobal(pSrcV_ptr)

                Marshal.FreeHGlobal(pDestRed_ptr)
                Marshal.FreeHGlobal(pDestGreen_ptr)
                Marshal.FreeHGlobal(pDestBlue_ptr)
            Else
                ReDim pSrcY(Len(strGazouBufY) - 1)

                ReDim pDestRed((nBmpSrcWidth * nBmpSrcHeight + 1))

                For i = 0 To UBound(pSrcY)
                    pSrcY(i) = AscW(MidB(strGazouBufY, i + 1, 1))
                Next

                pSrcY_ptr = Marshal.AllocHGlobal(UBound(pSrcY) + 1)
                pDestRed_ptr = Marshal.AllocHGlobal(UBound(pDestRed) + 1)

                System.Runtime.InteropServices.Marshal.Copy(pSrcY, 0, pSrcY_ptr, UBound(pSrcY) + 1)

                Call Expand(pSrcY_ptr, Null_ptr, Null_ptr, pDestRed_ptr, Null_ptr, Null_ptr, 3, nBmpSrcWidth, nBmpSrcHeight, nSyurui, 0)

                System.Runtime.InteropServices.Marshal.Copy(pDestRed_ptr, pDestRed, 0, UBound(pDestRed) + 1)

                Marshal.FreeHGlobal(pSrcY_ptr)
                Marshal.FreeHGlobal(pDestRed_ptr)
            End If
        End If

        bi.bmiHeader.biBitCount = 32
        bi.bmiHeader.biWidth = CInt(nBmpSrcWidth)
        bi.bmiHeader.biHeight = CInt(nBmpSrcHeight)
        bi.bmiHeader.biSize = Len(bi.bmiHeader)
        bi.bmiHeader.biPlanes = 1

        ' Four bytes per pixel; the whole array is copied into the bitmap below.
        ReDim Yspan((nBmpSrcWidth * nBmpSrcHeight * 4) - 1)

        ' Gains are doubles from m_Data. Case 1 scales each channel with its own key, and cases 2
        ' to 4 use one key for all three. For any other nSyurui the gains stay 0, so every product
        ' passed to ClipData is 0.
        Select Case nSyurui
            Case 1
                redPal = m_Data.Item("GasoR")
                greenPal = m_Data.Item("GasoG")
                bluePal = m_Data.Item("GasoB")
            Case 2
                redPal = m_Data.Item("GasoC")
                greenPal = m_Data.Item("GasoC")
                bluePal = m_Data.Item("GasoC")
            Case 3
                redPal = m_Data.Item("GasoT")
                greenPal = m_Data.Item("GasoT")
                bluePal = m_Data.Item("GasoT")
            Case 4
                ' The GasoAtumi gain is multiplied by 2.4 before use, so a stored value of 1
                ' scales each sample by 2.4.
                redPal = m_Data.Item("GasoAtumi") * 2.4
                greenPal = m_Data.Item("GasoAtumi") * 2.4
                bluePal = m_Data.Item("GasoAtumi") * 2.4
        End Select

        col = 0

        ' len_ walks the planes row by row while col advances four bytes per pixel, so pixel (i=2,
        ' j=1) in a 64-wide image reads index 66 and writes bytes 264 to 267.
        If nSyurui = 1 Then
            For j = 0 To nBmpSrcHeight - 1
                For i = 0 To nBmpSrcWidth - 1
                    len_ = i + j * nBmpSrcWidth
                    Yspan(col + 0) = ClipData(pDestBlue(len_) * bluePal)
                    Yspan(col + 1) = ClipData(pDestGreen(len_) * greenPal)
                    Yspan(col + 2) = ClipData(pDestRed(len_) * redPal)
                    Yspan(col + 3) = 0
                    col = col + 4
                Next i
            Next j
        Else
            ' With one plane, the same sample times each gain feeds all three channels, which
            ' gives grey when the gains are equal.
            For j = 0 To nBmpSrcHeight - 1
                For i = 0 To nBmpSrcWidth - 1
                    len_ = i + j * nBmpSrcWidth
                    Yspan(col + 0) = ClipData(pDestRed(len_) * bluePal)
                    Yspan(col + 1) = ClipData(pDestRed(len_) * greenPal)
                    Yspan(col + 2) = ClipData(pDestRed(len_) * redPal)
                    Yspan(col + 3) = 0
                    col = col + 4
                Next i
            Next j
        End If

        ' Thumbnails sit in a grid of 20 per row in 66-pixel cells; image number 23 gives (22 Mod
        ' 20)*66 = 132 across and Int(22/20)*66 = 66 down.
        offsetX = ((nGazouNo - 1) Mod 20) * 66
        offsetY = (Int((nGazouNo - 1) / 20)) * 66

        DImage = New System.Drawing.Bitmap(nBmpSrcWidth, nBmpSrcHeight, Imaging.PixelFormat.Format32bppRgb)
        bmpd = New System.Drawing.Imaging.BitmapData
        im = DImage

        ' One block copy fills the bitmap, which works because a 32-bit row is always width*4
        ' bytes with no padding, matching the Yspan layout.
        bmpd = DImage.LockBits(New Rectangle(0, 0, nBmpSrcWidth, nBmpSrcHeight), Imaging.ImageLockMode.WriteOnly, Imaging.PixelFormat.Format32bppRgb)
        Marshal.Copy(Yspan, 0, bmpd.Scan0, Yspan.Length)
        DImage.UnlockBits(bmpd)

        ' The bitmap is drawn at its own size and then disposed, so only the pixels drawn on gra1
        ' remain.
        gra1.DrawImage(im, offsetX, offsetY, nBmpSrcWidth, nBmpSrcHeight)
        DImage.Dispose()
    End Sub

    ''' <summary>
    ''' objForm is late-bound, which Option Strict Off permits; the form must expose PictureDest and
    ''' PicResult, and PicResult must already hold an image.
    ''' </summary>
    Public Sub Gazou_Save_Jpeg(ByVal objForm As Object, ByVal nSyurui As Integer)
        Dim width As Integer
        Dim height As Integer
        Dim gra As System.Drawing.Graphics
        Dim Header As String

        Header = Get_Gazou_Path(nSyurui)

        objForm.PictureDest.Width = objForm.PicResult.Width
        ' The copy is 1.8 times as tall as PicResult and the same width. For example, a 400x300
        ' result becomes 400x540, and the image is stretched vertically to fit.
        objForm.PictureDest.Height = objForm.PicResult.Height * 1.8

        width = objForm.PictureDest.Width
        height = objForm.PictureDest.Height


        ' The new bitmap stays assigned to PictureDest.Image after saving, so the form shows the
        ' stretched copy.
        objForm.PictureDest.Image = New Bitmap(width, height, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
        gra = Graphics.FromImage(objForm.PictureDest.Image)
        gra.DrawImage(objForm.PicResult.Image, 0, 0, width, height)
        gra.Dispose()

        ' The file is written in JPEG format to the path Get_Gazou_Path returns for this nSyurui,
        ' and an existing file there is replaced.
        objForm.PictureDest.image.Save(Header, System.Drawing.Imaging.ImageFormat.Jpeg)
    End Sub

    Public Function Gazou_Save_Jpeg_ByURI(nSyurui As Integer, ByRef oImage As Drawing.Image) As Boolean
        Dim FilePath As String = Get_Gazou_Path(nSyurui)
        ' The download uses the URI from the last receipt Class_LAN recorded, so this should be
        ' called after the exchange that produced that receipt.
        Dim URI As String = Class_LAN.GetLastReceipURI()

        Try
            ' A False result or any exception returns False after a console message, and in both
            ' cases oImage is left as it was.
            If Not Class_LAN.Communication_GetGazouFile(nSyurui, URI, FilePath, 10) Then
                Console.WriteLine("Gazou_Save_Jpeg_ByURI: Failed.")
                Return False
            Else
                ' The file is loaded only when the caller passes an existing image. The caller's
                ' reference is then replaced with a new image that keeps the file open until it is
                ' disposed.
                If (oImage IsNot Nothing) Then
                    oImage = Drawing.Image.FromFile(FilePath)
                End If
            End If
        Catch ex As Exception
            Console.WriteLine("Gazou_Save_Jpeg_ByURI: Failed.")
            Return False
        End Try

        Return True
    End Function

End Class
