''' <summary>
''' WebClient that gives every request one timeout, 3000 ms unless Timeout is changed. It sends with
''' the system default encoding, no proxy and a fixed User-Agent header. All Class_LAN downloads go
''' through it.
''' </summary>
Public Class OkomeWeb
    Inherits Net.WebClient

    Private _Timeout As Integer = 3 * 1000

    Public Property Timeout() As Integer
        Get
            Return _Timeout
        End Get

        Set(ByVal value As Integer)
            _Timeout = value
        End Set
    End Property

    Protected Overrides Function GetWebRequest(ByVal address As System.Uri) As System.Net.WebRequest
        Dim req As Net.WebRequest = MyBase.GetWebRequest(address)
        Try
            req.Timeout = _Timeout
            ' The cast fails for non-HTTP requests. By then the base Timeout is already set, and
            ' the error is ignored.
            CType(req, System.Net.HttpWebRequest).ReadWriteTimeout = _Timeout
            CType(req, System.Net.HttpWebRequest).Timeout = _Timeout
        Catch ex As Exception
        End Try
        Return req
    End Function

    Sub New()
        Me.Encoding = Text.Encoding.Default
        Me.Proxy = Nothing
        Me.Headers.Add("User-Agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows XP)")
    End Sub
End Class
