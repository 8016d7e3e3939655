' Stands in for the grain discriminator's web server (Class_LAN, OkomeWeb, Form_Ikkatu.GetData_Web):
' http://127.0.0.1:<port>/alvotec/database/ with ascending.bin, the list of measurement folders, and
' per measurement a folder 00001/, 00002/ ... holding image.bin, result.bin and the five pictures.
Imports System.Net
Imports System.Threading

Friend Class WebServer

    Private Const Root As String = "/alvotec/database/"
    Private ReadOnly listener As New HttpListener
    Private ReadOnly device As Discriminator

    Public Sub New(ByVal port As Integer, ByVal device As Discriminator)
        Me.device = device
        listener.Prefixes.Add("http://127.0.0.1:" & port & Root)
    End Sub

    Public Sub Start()
        listener.Start()
        Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub Serve()
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Dim path As String = ctx.Request.Url.AbsolutePath
                Dim body() As Byte = If(path.StartsWith(Root), Content(path.Substring(Root.Length)), Nothing)
                Console.WriteLine("grain web: " & path & If(body Is Nothing, " not found", ""))
                If body Is Nothing Then
                    ctx.Response.StatusCode = 404
                Else
                    ctx.Response.ContentLength64 = body.Length
                    ctx.Response.OutputStream.Write(body, 0, body.Length)
                End If
                ctx.Response.Close()
            Catch ex As Exception
                Console.WriteLine("grain web: " & ex.Message)
            End Try
        Loop
    End Sub

    Private Function Content(ByVal name As String) As Byte()
        Dim log As List(Of Measurement)
        SyncLock device.Log
            log = device.Log.ToList()
        End SyncLock
        If name = "ascending.bin" Then
            ' Folder numbers, little-endian, ended by 0.
            Dim out As New List(Of Byte)
            For Each x As Measurement In log
                out.AddRange(BitConverter.GetBytes(CShort(x.Folder)))
            Next
            out.AddRange({0, 0})
            Return out.ToArray()
        End If
        Dim part() As String = name.Split("/"c)
        Dim m As Measurement = log.FirstOrDefault(Function(x) part.Length = 2 AndAlso x.Folder.ToString("00000") = part(0))
        If m Is Nothing Then Return Nothing
        Select Case part(1)
            Case "image.bin"
                Return Pictures.ImageBin(m)
            Case "result.bin"
                Return ResultBin(m)
            Case "front_reflect.jpg", "front_crack.jpg", "front_trans.jpg", "side.jpg", "rear.jpg"
                Return Pictures.Jpeg(m, Array.IndexOf({"front_reflect.jpg", "front_crack.jpg", "front_trans.jpg", "side.jpg", "rear.jpg"}, part(1)) + 1)
        End Select
        Return Nothing
    End Function

    ''' <summary>result.bin's head, little-endian: at 20 the year, 22-26 month to second, 27 the grain kind, 28 the curve, 30 the receipt number, 32 the receipt code.</summary>
    Private Function ResultBin(ByVal m As Measurement) As Byte()
        Dim r(47) As Byte
        BitConverter.GetBytes(CShort(m.Time.Year)).CopyTo(r, 20)
        r(22) = CByte(m.Time.Month)
        r(23) = CByte(m.Time.Day)
        r(24) = CByte(m.Time.Hour)
        r(25) = CByte(m.Time.Minute)
        r(26) = CByte(m.Time.Second)
        r(27) = CByte(device.Kind)
        r(28) = CByte(m.Sample.Num("curve", 1))
        BitConverter.GetBytes(CShort(m.Receipt)).CopyTo(r, 30)
        Text.Encoding.ASCII.GetBytes(m.Sample.Text("code", "").PadRight(16).Substring(0, 16)).CopyTo(r, 32)
        Return r
    End Function

End Class
