' Stands in for the taste analyser on S001's second serial port (Class_Syokumi, Class_RS232CS).
' >MEASURE /R measures the next sample of its description and answers with the report; >THROW
' discharges the sample. Sample keys: p, receipt (else 1, 2, ...), amylose, protein, dw, moisture,
' fat (%), score, error.
Imports System.Globalization
Imports System.Text
Imports System.Threading

Friend Class TasteAnalyser

    Private ReadOnly port As Pty
    Private ReadOnly samples As List(Of Sample)
    Private measured As Integer

    Public Sub New(ByVal port As Pty, ByVal samples As List(Of Sample))
        Me.port = port
        Me.samples = samples
    End Sub

    Public Sub Run()
        Do
            Dim cmd As String = port.ReadCommand(13, Timeout.Infinite).Trim()
            Console.WriteLine("taste: " & cmd)
            If cmd.StartsWith(">MEASURE") Then
                port.Send(Report(samples(measured Mod samples.Count)))
            ElseIf cmd.StartsWith(">THROW") Then
                Console.WriteLine("taste: sample discharged")
            End If
        Loop
    End Sub

    ''' <summary>
    ''' The report, e.g. "P1 -0034", "C01 19.5%", "C02 6.8%A", "C03 15.0%", "C04 12.0%", "STU 75p",
    ''' "ERROR 0" on lines of their own. S001 reads 4096 characters at a time and Mono's SerialPort drops
    ''' a block read only in part, so it is padded with NULs (which S001 removes) to a whole block.
    ''' </summary>
    Private Function Report(ByVal s As Sample) As Byte()
        measured += 1
        Dim c As CultureInfo = CultureInfo.InvariantCulture
        Dim sb As New StringBuilder
        sb.Append("P" & s.Text("p", "1") & " -" & CInt(s.Num("receipt", measured)).ToString("0000") & vbCrLf)
        sb.Append("C01 " & s.Num("amylose", 0).ToString("0.0", c) & "%" & vbCrLf)
        sb.Append("C02 " & s.Num("protein", 0).ToString("0.0", c) & "%" & s.Text("dw", "A") & vbCrLf)
        sb.Append("C03 " & s.Num("moisture", 0).ToString("0.0", c) & "%" & vbCrLf)
        sb.Append("C04 " & s.Num("fat", 0).ToString("0.0", c) & "%" & vbCrLf)
        sb.Append("STU " & CInt(s.Num("score", 0)) & "p" & vbCrLf)
        sb.Append("ERROR " & s.Text("error", "0") & vbCrLf)
        Dim b() As Byte = Encoding.ASCII.GetBytes(sb.ToString())
        ReDim Preserve b(((b.Length + 4095) \ 4096) * 4096 - 1)
        Return b
    End Function

End Class
