' Stands in for the grain discriminator on S001's first serial port (Class_Sokutei, Class_RS232C,
' Class_Gazou, Class_GazouRGB, Class_Ikkatu, Class_IkkatuB, Class_IkkatuB_Web). >START "measures" the
' next sample of its description: the grains of that sample (Grains) give every answer, and each
' measurement is kept in its log for ?MEASURELOG and for its web server (WebServer.vb).
Imports System.Globalization
Imports System.Text
Imports System.Threading

Friend Class Grain
    Public Kind As Integer          'class code 1..52: Detail<Kind> of the result record, Hanbetsu
    Public Length As Double         'mm
    Public Width As Double          'mm
    Public Thick As Double          'mm
    Public White As Double          'whiteness
End Class

Friend Class Measurement
    Public Sample As Sample
    Public Time As Date
    Public Receipt As Integer
    Public Folder As Integer        'its folder on the web server: 1, 2, ...
    Public Grains As List(Of Grain)
End Class

Friend Class Discriminator

    Private ReadOnly port As Pty
    Private ReadOnly samples As List(Of Sample)
    Friend ReadOnly Kind As Integer
    Private ReadOnly machine As Integer
    Private ReadOnly real As Boolean
    Private ReadOnly flags As Integer
    Private ReadOnly netWeight(52) As Double
    Private measured As Integer
    Friend ReadOnly Log As New List(Of Measurement)

    ' Options: --kind n (grain kind the device is set to: 1 for S001's cmdsw1 0, 0 for 1, 2 for 2),
    ' --machine n, --real (answer >START in real-time frames), --flags n (the /H word of ?PARAM),
    ' --netweight c:g,... (grain weight per class, default 0.02 g), --logged (the samples are already
    ' in the log at start), --http port (serve the web files on 127.0.0.1:port).
    Public Sub New(ByVal port As Pty, ByVal samples As List(Of Sample), ByVal opt As Dictionary(Of String, String))
        Me.port = port
        Me.samples = samples
        kind = CInt(If(opt.ContainsKey("kind"), opt("kind"), "1"))
        machine = CInt(If(opt.ContainsKey("machine"), opt("machine"), "1"))
        real = opt.ContainsKey("real")
        flags = CInt(If(opt.ContainsKey("flags"), opt("flags"), "0"))
        For i As Integer = 1 To 52
            netWeight(i) = 0.02
        Next
        For Each p In Sample.Pairs(If(opt.ContainsKey("netweight"), opt("netweight"), ""))
            netWeight(p.Key) = p.Value
        Next
        If opt.ContainsKey("logged") Then
            For Each s As Sample In samples.Where(Function(x) Grains(x).Count > 0)
                Add(s, Grains(s), Now.AddMinutes(Log.Count - samples.Count))
            Next
        End If
        If opt.ContainsKey("http") Then Call New WebServer(CInt(opt("http")), Me).Start()
    End Sub

    Public Sub Run()
        Dim fillUntil As Date = Date.MinValue
        Do
            Dim cmd As String = port.ReadCommand(26, If(fillUntil > Now, 50, Timeout.Infinite))
            If cmd Is Nothing Then
                ' S001 reads the ?RESULT /T block on serial as BytesToRead bytes every 200 ms until
                ' 10 reads come back empty; under Mono an empty read throws instead. So filler bytes,
                ' which S001 does not parse, keep coming until its next command.
                If fillUntil > Now Then port.Send({0})
                Continue Do
            End If
            fillUntil = Date.MinValue
            Console.WriteLine("grain: " & cmd.Trim())
            Dim w() As String = cmd.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            If w.Length = 0 Then Continue Do
            Dim last As Measurement = Nothing
            SyncLock Log
                If Log.Count > 0 Then last = Log(Log.Count - 1)
            End SyncLock
            Select Case w(0)
                Case "?KENRYOSEN"
                    ' S001 takes the first character, the grain kind, once 7 have come.
                    port.Send(Block(CStr(kind).PadRight(8)))
                Case "?PARAM"
                    port.Send(Block(Param() & " " & Chr(26)))
                Case ">START"
                    Start(Arg(w, "#"), Arg(w, "D"), Arg(w, "G"))
                Case "?RESULT"
                    If last Is Nothing Then Continue Do
                    If w.Contains("/U") Then port.Send(Record(last))
                    If w.Contains("/T") Then
                        port.Send(Detail(last))
                        fillUntil = Now.AddSeconds(40)
                    End If
                Case "*GAZOUSEL"
                    If last IsNot Nothing AndAlso Arg(w, "A") >= 1 AndAlso Arg(w, "A") <= last.Grains.Count Then
                        port.Send(GazouSel(last.Grains(Arg(w, "A") - 1), Arg(w, "C")))
                    End If
                Case "?CFFILE"
                    port.Send(CfFile(Arg(w, "A"), Arg(w, "B"), Arg(w, "C")))
                Case "?MEASURELOG"
                    port.Send(MeasureLog(w.Contains("/Z")))
                Case ">DISCHARGE"
                    Console.WriteLine(If(w.Contains("/1"), "grain: discharging", "grain: discharge stopped"))
                Case ">EMGSTOP"
                    Console.WriteLine("grain: measurement stopped")
            End Select
        Loop
    End Sub

    ''' <summary>The number after /<paramref name="tag"/> in a command, 0 if absent.</summary>
    Private Shared Function Arg(ByVal w() As String, ByVal tag As String) As Integer
        For Each s As String In w
            If s.StartsWith("/" & tag) Then Return CInt(s.Substring(1 + tag.Length))
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Text as S001 reads it: 1024 characters at a time, and Mono's SerialPort drops a block read only
    ''' in part, so the text is padded with NULs (which S001 removes) to whole blocks.
    ''' </summary>
    Private Shared Function Block(ByVal text As String) As Byte()
        Dim b() As Byte = Encoding.ASCII.GetBytes(text)
        ReDim Preserve b(((b.Length + 1023) \ 1024) * 1024 - 1)
        Return b
    End Function

    Private Function Param() As String
        Dim sb As New StringBuilder
        sb.AppendFormat("MACHINE /A{0} /F1.00 /I1 /K1 /G1 /H{1} ", machine, flags)
        ' Weights for B (1), W (2) and J (3) grains, classes 1-26 as /A../Z and 27-52 as /a../z.
        For k As Integer = 1 To 3
            For half As Integer = 0 To 1
                sb.AppendFormat("NETWEIGHT /#{0} ", k)
                For i As Integer = 1 To 26
                    sb.AppendFormat(CultureInfo.InvariantCulture, "/{0}{1:0.0000} ", ChrW(If(half = 0, 64, 96) + i), netWeight(half * 26 + i))
                Next
            Next
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' The grains of a sample: counts=c:n,... gives n grains of class c, in that order; length, width,
    ''' thick (mm) and white are their means, each grain off by -1, -0.5, 0, 0.5, 1 times spread
    ''' (default 0.05) in turn.
    ''' </summary>
    Private Shared Function Grains(ByVal s As Sample) As List(Of Grain)
        Dim list As New List(Of Grain)
        Dim spread As Double = s.Num("spread", 0.05)
        For Each p In Sample.Pairs(s.Text("counts", ""))
            For j As Integer = 1 To CInt(p.Value)
                Dim f As Double = 1 + ((list.Count Mod 5) - 2) / 2 * spread
                list.Add(New Grain With {.Kind = p.Key, .Length = s.Num("length", 5.0) * f, .Width = s.Num("width", 2.8) * f,
                                         .Thick = s.Num("thick", 2.0) * f, .White = s.Num("white", 40) * f})
            Next
        Next
        Return list
    End Function

    Private Function Add(ByVal s As Sample, ByVal g As List(Of Grain), ByVal t As Date) As Measurement
        SyncLock Log
            Dim m As New Measurement With {.Sample = s, .Grains = g, .Folder = Log.Count + 1,
                .Time = New Date(t.Year, t.Month, t.Day, t.Hour, t.Minute, t.Second),
                .Receipt = CInt(s.Num("receipt", Log.Count + 1))}
            Log.Add(m)
            Return m
        End SyncLock
    End Function

    ''' <summary>
    ''' >START /#mode [/D count] /G images: measures the next sample. A sample without grains answers
    ''' 16, fewer grains than a counted run (mode 2) asks for 17, else 0 (S001 then asks ?RESULT), or
    ''' with --real the frames 129 (one image set per grain, when images are asked), 131 (the result
    ''' record), 132 (the grain details) and 0.
    ''' </summary>
    Private Sub Start(ByVal mode As Integer, ByVal count As Integer, ByVal mask As Integer)
        Dim s As Sample = samples(measured Mod samples.Count)
        measured += 1
        Dim g As List(Of Grain) = Grains(s)
        If g.Count = 0 Then
            port.Send({16})
            Return
        End If
        If mode = 2 Then
            If g.Count < count Then
                port.Send({17})
                Return
            End If
            g = g.GetRange(0, count)
        End If
        Dim m As Measurement = Add(s, g, Now)
        If Not real Then
            port.Send({0})
            Return
        End If
        Dim out As New List(Of Byte)
        If mask <> 0 Then
            For i As Integer = 1 To g.Count
                Dim img() As Byte = Pictures.RgbSet(g(i - 1), mask)
                out.Add(129)
                out.AddRange(U32(2 + img.Length))
                out.AddRange(U16(i))
                out.AddRange(img)
            Next
        End If
        Dim rec() As Byte = Record(m)
        out.Add(131)
        out.AddRange(U32(rec.Length))
        out.AddRange(rec)
        Dim det() As Byte = Detail(m)
        out.Add(132)
        out.AddRange(U32(det.Length))
        out.AddRange(det)
        out.Add(0)
        port.Send(out.ToArray())
    End Sub

    Friend Shared Function U16(ByVal v As Long) As Byte()
        v = Math.Max(0, Math.Min(65535, v))
        Return {CByte(v >> 8), CByte(v And 255)}
    End Function

    Friend Shared Function U32(ByVal v As Long) As Byte()
        Return {CByte((v >> 24) And 255), CByte((v >> 16) And 255), CByte((v >> 8) And 255), CByte(v And 255)}
    End Function

    Private Shared Sub Put(ByVal rec() As Byte, ByVal at As Integer, ByVal b() As Byte)
        Array.Copy(b, 0, rec, at, b.Length)
    End Sub

    Private Shared Function Sd(ByVal v As IEnumerable(Of Double)) As Double
        Dim a As Double = v.Average()
        Return Math.Sqrt(v.Select(Function(x) (x - a) * (x - a)).Average())
    End Function

    Friend Shared Function AreaTop(ByVal g As Grain) As Double
        Return Math.PI / 4 * g.Length * g.Width
    End Function

    Friend Shared Function AreaSide(ByVal g As Grain) As Double
        Return Math.PI / 4 * g.Length * g.Thick
    End Function

    ''' <summary>
    ''' The 750-byte result record (?RESULT /U, frame 131, ?MEASURELOG), big-endian, laid out as
    ''' Class_Sokutei.Analyze_Result reads it. The shape factors are 10000, so lengths go as mm*2000,
    ''' areas as mm2*1000 and whiteness as *100.
    ''' </summary>
    Friend Function Record(ByVal m As Measurement) As Byte()
        Dim r(749) As Byte
        Dim s As Sample = m.Sample
        Dim g As List(Of Grain) = m.Grains
        r(0) = 1
        Put(r, 1, U16(m.Time.Year))
        Put(r, 3, {CByte(m.Time.Month), CByte(m.Time.Day), CByte(m.Time.Hour), CByte(m.Time.Minute), CByte(m.Time.Second)})
        r(8) = CByte(kind)
        r(9) = CByte(s.Num("curve", 1))
        Put(r, 10, U32(m.Receipt))
        Put(r, 14, Encoding.ASCII.GetBytes(s.Text("code", "").PadRight(12).Substring(0, 12)))
        For c As Integer = 1 To 52
            Dim k As Integer = c
            Put(r, 24 + 2 * c, U16(g.LongCount(Function(x) x.Kind = k)))
        Next
        Put(r, 131, U32(machine))
        r(135) = CByte(s.Num("nintei", 0))
        Put(r, 136, {50, 50, 50, 100, 100, 100, 100})     'pixel gains R, G, B (x0.02), C, T, thickness (x0.01), length (x0.018)
        Put(r, 150, U16(Math.Round(g.Select(Function(x) x.White).Average() * 100)))
        Put(r, 152, U16(Math.Round(Sd(g.Select(Function(x) x.White)) * 100)))
        Put(r, 154, U16(Math.Round(g.Select(Function(x) x.Length).Average() * 2000)))
        Put(r, 156, U16(Math.Round(Sd(g.Select(Function(x) x.Length)) * 2000)))
        Put(r, 158, U16(Math.Round(g.Select(Function(x) x.Width).Average() * 2000)))
        Put(r, 160, U16(Math.Round(Sd(g.Select(Function(x) x.Width)) * 2000)))
        Put(r, 162, U16(Math.Round(g.Select(Function(x) x.Thick).Average() * 2000)))
        Put(r, 164, U16(Math.Round(Sd(g.Select(Function(x) x.Thick)) * 2000)))
        Put(r, 166, U16(Math.Round(g.Select(AddressOf AreaTop).Average() * 1000)))
        Put(r, 168, U16(Math.Round(Sd(g.Select(AddressOf AreaTop)) * 10000)))
        Put(r, 170, U16(Math.Round(g.Select(AddressOf AreaSide).Average() * 1000)))
        Put(r, 172, U16(Math.Round(Sd(g.Select(AddressOf AreaSide)) * 10000)))
        ' Histograms of 32, 24, 16 and 56 bins (S001 keeps that many): start and step in tenths, the
        ' number of bins, the counts.
        Histogram(r, 174, 3.9, 0.1, 32, g.Select(Function(x) x.Length))
        Histogram(r, 297, 1.9, 0.1, 24, g.Select(Function(x) x.Width))
        Histogram(r, 420, 1.4, 0.1, 16, g.Select(Function(x) x.Thick))
        Histogram(r, 543, 10, 1, 56, g.Select(Function(x) x.White))
        Put(r, 666, U16(Math.Round(s.Num("haiga", 0) * 10)))
        For i As Integer = 0 To 4
            Put(r, 676 + 2 * i, U16(10000))
        Next
        r(686) = CByte(s.Num("doukatu", 0))
        Put(r, 688, U16(Math.Round(s.Num("sentubu", 0) * 10)))
        Return r
    End Function

    ''' <summary>Bin 1 holds values up to start, bin i those up to start + (i - 1) steps, the last all above.</summary>
    Private Shared Sub Histogram(ByVal r() As Byte, ByVal at As Integer, ByVal start As Double, ByVal stp As Double, ByVal bins As Integer, ByVal v As IEnumerable(Of Double))
        r(at) = CByte(start * 10)
        r(at + 1) = CByte(stp * 10)
        r(at + 2) = CByte(bins)
        For Each x As Double In v
            Dim i As Integer = Math.Max(0, Math.Min(bins - 1, CInt(Math.Ceiling(Math.Round((x - start) / stp, 9)))))
            Put(r, at + 3 + 2 * i, U16(r(at + 3 + 2 * i) * 256 + r(at + 4 + 2 * i) + 1))
        Next
    End Sub

    ''' <summary>
    ''' The grain details (?RESULT /T, frame 132): count and record size (220), then per grain 55
    ''' big-endian integers, of which S001 names 0 top area, 1 side area (mm2*100000), 9 length,
    ''' 10 width, 11 thickness (mm*20000), 12 class and 40 whiteness (*1000).
    ''' </summary>
    Private Shared Function Detail(ByVal m As Measurement) As Byte()
        Dim d(4 + 220 * m.Grains.Count - 1) As Byte
        Put(d, 0, U16(m.Grains.Count))
        Put(d, 2, U16(220))
        For i As Integer = 0 To m.Grains.Count - 1
            Dim g As Grain = m.Grains(i)
            Dim at As Integer = 4 + 220 * i
            Put(d, at, U32(Math.Round(AreaTop(g) * 100000)))
            Put(d, at + 4, U32(Math.Round(AreaSide(g) * 100000)))
            Put(d, at + 36, U32(Math.Round(g.Length * 20000)))
            Put(d, at + 40, U32(Math.Round(g.Width * 20000)))
            Put(d, at + 44, U32(Math.Round(g.Thick * 20000)))
            Put(d, at + 48, U32(g.Kind))
            Put(d, at + 160, U32(Math.Round(g.White * 1000)))
        Next
        Return d
    End Function

    ''' <summary>
    ''' *GAZOUSEL /A grain /C mask (1, 2, 4, 16 for images 1-4): length (with these 4 bytes), the
    ''' grain's class, then per image a flag and, when sent, lines, dots and the pixels (image 1 as
    ''' R, G, B planes), with a dummy image (flag 0) before image 4.
    ''' </summary>
    Private Shared Function GazouSel(ByVal g As Grain, ByVal mask As Integer) As Byte()
        Dim out As New List(Of Byte)({0, 0, 0, 0, CByte(g.Kind)})
        For Each img As Integer In {1, 2, 3, 0, 4}
            If img = 0 OrElse (mask And If(img = 4, 16, 1 << (img - 1))) = 0 Then
                out.Add(0)
                Continue For
            End If
            Dim lines, dots As Integer
            Dim planes As List(Of Byte()) = Pictures.Planes(g, img, 8, lines, dots)
            out.Add(1)
            out.AddRange(U16(lines))
            out.Add(CByte(dots))
            For Each p As Byte() In planes
                out.AddRange(p)
            Next
        Next
        Dim b() As Byte = out.ToArray()
        Put(b, 0, U32(b.Length))
        Return b
    End Function

    ''' <summary>
    ''' ?CFFILE /A receipt /B yyyymmdd /C hhmmss (a device with the CF card, /H 256): for the measurement logged
    ''' so, a header (image block size, slots, feature block size, grains), an image slot per grain with the
    ''' pictures of the /H image bits (1, 2, 4, 8 for pictures 1-4), then the grain details; 12 zero bytes if none.
    ''' </summary>
    Private Function CfFile(ByVal receipt As Integer, ByVal day As Integer, ByVal time As Integer) As Byte()
        Dim m As Measurement
        SyncLock Log
            m = Log.LastOrDefault(Function(x) x.Receipt = receipt AndAlso CInt(x.Time.ToString("yyyyMMdd")) = day AndAlso CInt(x.Time.ToString("HHmmss")) = time)
        End SyncLock
        If m Is Nothing Then Return New Byte(11) {}
        Dim slots As New List(Of Byte)
        For Each g As Grain In m.Grains
            slots.AddRange(Pictures.RgbSet(g, flags And 15, True))
        Next
        Dim det() As Byte = Detail(m)
        Dim out As New List(Of Byte)(U32(slots.Count))
        out.AddRange(U16(m.Grains.Count))
        out.AddRange(U32(det.Length))
        out.AddRange(U16(m.Grains.Count))
        out.AddRange(slots)
        out.AddRange(det)
        Return out.ToArray()
    End Function

    ''' <summary>
    ''' ?MEASURELOG /U: the log as 1000 slots, a 750-byte record per measurement and 300 zero bytes per
    ''' empty slot. With /Z: the number of records first (2 bytes, high byte first), then the records.
    ''' </summary>
    Private Function MeasureLog(ByVal counted As Boolean) As Byte()
        Dim out As New List(Of Byte)
        SyncLock Log
            If counted Then out.AddRange(U16(Log.Count))
            For Each m As Measurement In Log.Take(1000)
                out.AddRange(Record(m))
            Next
            If Not counted Then out.AddRange(New Byte(300 * Math.Max(0, 1000 - Log.Count) - 1) {})
        End SyncLock
        Return out.ToArray()
    End Function

End Class
