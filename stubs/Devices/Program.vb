' Starts one instrument stand-in for S001: "grain" (the grain discriminator, Discriminator.vb) or
' "taste" (the taste analyser, TasteAnalyser.vb), each on its own serial link (Pty.vb).
'   mono Devices.exe grain|taste --link <workdir>/COM<n> --samples <file> [options]
Module Program

    Function Main(ByVal args() As String) As Integer
        Dim opt As New Dictionary(Of String, String)
        For i As Integer = 1 To args.Length - 1
            If args(i).StartsWith("--") Then
                opt(args(i).Substring(2)) = If(i + 1 < args.Length AndAlso Not args(i + 1).StartsWith("--"), args(i + 1), "")
            End If
        Next
        If args.Length = 0 OrElse Not opt.ContainsKey("link") OrElse Not opt.ContainsKey("samples") Then
            Console.Error.WriteLine("usage: Devices.exe grain|taste --link <workdir>/COM<n> --samples <file> [options]")
            Return 2
        End If
        Dim samples As List(Of Sample) = Sample.Load(opt("samples"))
        Dim port As New Pty
        ' The link is made once the instrument is ready: start.sh waits for it.
        Select Case args(0)
            Case "grain"
                Dim d As New Discriminator(port, samples, opt)
                port.Link(opt("link"))
                d.Run()
            Case "taste"
                Dim t As New TasteAnalyser(port, samples)
                port.Link(opt("link"))
                t.Run()
        End Select
        Return 2
    End Function

End Module
