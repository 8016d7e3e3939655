' Part of the grain discriminator stand-in: the pictures it takes of each grain, an ellipse of the
' grain's length by its width (by its thickness in the side picture 4), as bright as its whiteness;
' picture 1 in colour (R, G, B planes), the others grey. Sent over serial (*GAZOUSEL, frame 129, ?CFFILE) and
' as the web server's images (image.bin and the five .jpg, laid out as Class_LAN cuts them).
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Friend Module Pictures

    ''' <summary>Planes of lines x dots pixels, <paramref name="scale"/> pixels per mm, at most 100 x 100.</summary>
    Friend Function Planes(ByVal g As Grain, ByVal img As Integer, ByVal scale As Double, ByRef lines As Integer, ByRef dots As Integer) As List(Of Byte())
        Dim across As Double = If(img = 4, g.Thick, g.Width)
        lines = Math.Min(100, CInt(Math.Ceiling(g.Length * scale)) + 2)
        dots = Math.Min(100, CInt(Math.Ceiling(across * scale)) + 2)
        Dim v As Integer = CInt(Math.Min(255, g.White * 4))
        Dim list As New List(Of Byte())
        For Each shade As Integer In If(img = 1, {v, v, CInt(v * 0.85)}, {v})
            Dim p(lines * dots - 1) As Byte
            For y As Integer = 0 To lines - 1
                For x As Integer = 0 To dots - 1
                    Dim dy As Double = (y + 0.5 - lines / 2) / (g.Length * scale / 2)
                    Dim dx As Double = (x + 0.5 - dots / 2) / (across * scale / 2)
                    If dx * dx + dy * dy <= 1 Then p(y * dots + x) = CByte(shade)
                Next
            Next
            list.Add(p)
        Next
        Return list
    End Function

    ''' <summary>
    ''' One grain's pictures in a real-time frame 129 (Class_GazouRGB): for pictures 1-4 (>START /G bits
    ''' 1, 2, 4, 8) a flag and, when taken, lines, dots and each plane as size and pixels. With yuv, an image
    ''' slot of ?CFFILE (Class_GazouYUV): picture 1 as flag 2 (YUV784) in Y, U and V planes, the others as
    ''' flag 1, uncompressed in the layout of stubs/native/dct.c.
    ''' </summary>
    Friend Function RgbSet(ByVal g As Grain, ByVal mask As Integer, Optional ByVal yuv As Boolean = False) As Byte()
        Dim out As New List(Of Byte)
        For img As Integer = 1 To 4
            If (mask And (1 << (img - 1))) = 0 Then
                out.Add(0)
                Continue For
            End If
            Dim lines, dots As Integer
            Dim pl As List(Of Byte()) = Planes(g, img, 8, lines, dots)
            If yuv And img = 1 Then pl = ToYuv(pl)
            out.Add(CByte(If(yuv And img = 1, 2, 1)))
            out.AddRange(Discriminator.U16(lines))
            out.Add(CByte(dots))
            For Each p As Byte() In pl
                out.AddRange(Discriminator.U16(p.Length))
                out.AddRange(p)
            Next
        Next
        Return out.ToArray()
    End Function

    ''' <summary>R, G and B planes as Y, U and V (the inverse of dct.c's YUVtoRGB).</summary>
    Private Function ToYuv(ByVal rgb As List(Of Byte())) As List(Of Byte())
        Dim n As Integer = rgb(0).Length
        Dim y(n - 1), u(n - 1), v(n - 1) As Byte
        For i As Integer = 0 To n - 1
            Dim l As Double = 0.299 * rgb(0)(i) + 0.587 * rgb(1)(i) + 0.114 * rgb(2)(i)
            y(i) = CByte(Math.Round(l))
            u(i) = CByte(Math.Max(0, Math.Min(255, Math.Round(128 + (rgb(2)(i) - l) / 1.772))))
            v(i) = CByte(Math.Max(0, Math.Min(255, Math.Round(128 + (rgb(0)(i) - l) / 1.402))))
        Next
        Return New List(Of Byte())({y, u, v})
    End Function

    Private Const WebScale As Double = 12

    ''' <summary>Columns of the web images' grid of 100 x 100 cells: rows x columns is the grain count.</summary>
    Private Function Columns(ByVal n As Integer) As Integer
        For c As Integer = Math.Min(20, n) To 2 Step -1
            If n Mod c = 0 Then Return c
        Next
        Return 1
    End Function

    ''' <summary>image.bin: grain count, tile width, then each grain's tile height and class (little-endian).</summary>
    Friend Function ImageBin(ByVal m As Measurement) As Byte()
        Dim out As New List(Of Byte)
        Dim lines, dots, width As Integer
        For Each g As Grain In m.Grains
            Planes(g, 1, WebScale, lines, dots)
            width = Math.Max(width, dots)
            Planes(g, 4, WebScale, lines, dots)
            width = Math.Max(width, dots)
        Next
        out.AddRange(BitConverter.GetBytes(CShort(m.Grains.Count)))
        out.AddRange(BitConverter.GetBytes(CShort(width)))
        For Each g As Grain In m.Grains
            Planes(g, 1, WebScale, lines, dots)
            out.Add(CByte(lines))
            out.Add(CByte(g.Kind))
        Next
        Return out.ToArray()
    End Function

    ''' <summary>Picture 1-5 (front_reflect, front_crack, front_trans, side, rear) of every grain as a JPEG.</summary>
    Friend Function Jpeg(ByVal m As Measurement, ByVal img As Integer) As Byte()
        Dim n As Integer = m.Grains.Count
        Dim cols As Integer = Columns(n)
        Dim w As Integer = cols * 100
        Dim h As Integer = (n \ cols) * 100
        Dim bgr(w * h * 3 - 1) As Byte
        For k As Integer = 0 To n - 1
            Dim lines, dots As Integer
            Dim pl As List(Of Byte()) = Planes(m.Grains(k), img, WebScale, lines, dots)
            For y As Integer = 0 To lines - 1
                For x As Integer = 0 To dots - 1
                    Dim at As Integer = (((k \ cols) * 100 + y) * w + (k Mod cols) * 100 + x) * 3
                    For c As Integer = 0 To 2
                        bgr(at + c) = pl(If(pl.Count = 3, 2 - c, 0))(y * dots + x)
                    Next
                Next
            Next
        Next
        Using bmp As New Bitmap(w, h, PixelFormat.Format24bppRgb), ms As New IO.MemoryStream
            Dim d As BitmapData = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb)
            For y As Integer = 0 To h - 1
                Marshal.Copy(bgr, y * w * 3, d.Scan0 + y * d.Stride, w * 3)
            Next
            bmp.UnlockBits(d)
            bmp.Save(ms, ImageFormat.Jpeg)
            Return ms.ToArray()
        End Using
    End Function

End Module
