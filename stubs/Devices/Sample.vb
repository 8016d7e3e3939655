' Part of the instrument stand-ins: one sample as described at start, a line of the samples file of
' key=value words (e.g. "counts=1:40,12:3 length=5.1 width=2.85" or "amylose=19.5 score=75").
' Blank lines and lines starting with # are skipped.
Imports System.Globalization

Friend Class Sample

    Private ReadOnly values As New Dictionary(Of String, String)

    Public Shared Function Load(ByVal path As String) As List(Of Sample)
        Dim list As New List(Of Sample)
        For Each l As String In IO.File.ReadAllLines(path)
            If l.Trim() = "" OrElse l.TrimStart().StartsWith("#") Then Continue For
            Dim s As New Sample
            For Each w As String In l.Split({" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                Dim k As Integer = w.IndexOf("="c)
                If k > 0 Then s.values(w.Substring(0, k)) = w.Substring(k + 1)
            Next
            list.Add(s)
        Next
        If list.Count = 0 Then Throw New ArgumentException("no sample in " & path)
        Return list
    End Function

    Public Function Has(ByVal key As String) As Boolean
        Return values.ContainsKey(key)
    End Function

    Public Function Text(ByVal key As String, ByVal dflt As String) As String
        Return If(values.ContainsKey(key), values(key), dflt)
    End Function

    Public Function Num(ByVal key As String, ByVal dflt As Double) As Double
        Return If(values.ContainsKey(key), Double.Parse(values(key), CultureInfo.InvariantCulture), dflt)
    End Function

    ''' <summary>"c:n,c:n" as pairs, e.g. counts=1:40,12:3.</summary>
    Public Shared Function Pairs(ByVal text As String) As List(Of KeyValuePair(Of Integer, Double))
        Dim list As New List(Of KeyValuePair(Of Integer, Double))
        For Each p As String In text.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim kv() As String = p.Split(":"c)
            list.Add(New KeyValuePair(Of Integer, Double)(CInt(kv(0)), Double.Parse(kv(1), CultureInfo.InvariantCulture)))
        Next
        Return list
    End Function

End Class
