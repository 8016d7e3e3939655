' Stands in for the RS-232C cable between the PC and an instrument: a pseudo-terminal pair. Its slave
' end is linked as COM<n> in S001's working folder (Mono opens ./COM<n> for port COM<n>); the
' instrument reads and writes the master end.
Imports System.Collections.Concurrent
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading

Friend Class Pty

    <DllImport("libc", SetLastError:=True)> Private Shared Function posix_openpt(ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function grantpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function unlockpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function ptsname(ByVal fd As Integer) As IntPtr
    End Function
    <DllImport("libc")> Private Shared Function open(ByVal path As String, ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function read(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Private Shared Function write(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Private Shared Function symlink(ByVal target As String, ByVal link As String) As Integer
    End Function
    <DllImport("libc")> Private Shared Function unlink(ByVal path As String) As Integer
    End Function

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100

    Private ReadOnly master As Integer
    Private ReadOnly received As New BlockingCollection(Of Byte)
    Private ReadOnly line As New List(Of Byte)

    Public Sub New()
        master = posix_openpt(O_RDWR Or O_NOCTTY)
        If master < 0 OrElse grantpt(master) <> 0 OrElse unlockpt(master) <> 0 Then Throw New IO.IOException("no pseudo-terminal")
        ' The slave is held open, so the master does not see a hang-up while S001 has the port closed.
        open(Marshal.PtrToStringAnsi(ptsname(master)), O_RDWR Or O_NOCTTY)
        Dim t As New Thread(AddressOf Receive) With {.IsBackground = True}
        t.Start()
    End Sub

    ''' <summary>Links <paramref name="link"/> (e.g. workdir/COM1) to the slave end.</summary>
    Public Sub Link(ByVal link As String)
        unlink(link)
        If symlink(Marshal.PtrToStringAnsi(ptsname(master)), link) <> 0 Then Throw New IO.IOException("cannot link " & link)
    End Sub

    Private Sub Receive()
        Dim buf(4095) As Byte
        Do
            Dim n As Integer = read(master, buf, New IntPtr(buf.Length)).ToInt32()
            If n <= 0 Then Thread.Sleep(50)
            For i As Integer = 0 To n - 1
                received.Add(buf(i))
            Next
        Loop
    End Sub

    ''' <summary>
    ''' The next command, up to (not including) <paramref name="terminator"/>, read as ASCII. Returns
    ''' Nothing when no byte arrives within <paramref name="timeoutMs"/>.
    ''' </summary>
    Public Function ReadCommand(ByVal terminator As Byte, ByVal timeoutMs As Integer) As String
        Dim b As Byte
        Do
            If Not received.TryTake(b, If(line.Count = 0, timeoutMs, Timeout.Infinite)) Then Return Nothing
            If b = terminator Then
                Dim s As String = Encoding.ASCII.GetString(line.ToArray())
                line.Clear()
                Return s
            End If
            line.Add(b)
        Loop
    End Function

    Public Sub Send(ByVal data As Byte())
        Dim done As Integer = 0
        Do While done < data.Length
            Dim rest(data.Length - done - 1) As Byte
            Array.Copy(data, done, rest, 0, rest.Length)
            Dim n As Integer = write(master, rest, New IntPtr(rest.Length)).ToInt32()
            If n < 0 Then Throw New IO.IOException("pty write failed")
            done += n
        Loop
    End Sub

End Class
