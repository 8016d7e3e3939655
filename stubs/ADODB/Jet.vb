' Stands in for the Jet/ACE engine behind ADODB: the Jet SQL that S001 sends, turned into SQLite
' SQL, Jet's date and Yes/No values, its name matching, and ADO's error numbers.
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace ADODB

    Friend Module Jet

        Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Friend Const DateFormat As String = "yyyy-MM-dd HH:mm:ss"

        ' ADO errors: n below 65536 is an ADO error number (3704 and so on), else an HRESULT.
        Friend Function AdoError(ByVal n As Integer, ByVal msg As String) As COMException
            If n > 0 AndAlso n < 65536 Then n = &H800A0000 Or n
            Return New COMException(msg, n)
        End Function

        Friend Function FromSqlite(ByVal ex As Exception) As COMException
            Dim m As String = ex.Message
            If m.Contains("no such column") Then Return AdoError(&H80040E10, "No value given for one or more required parameters. (" & m & ")")
            If m.Contains("no such table") Then Return AdoError(&H80040E37, m)
            If m.Contains("syntax error") Then Return AdoError(&H80040E14, m)
            Return AdoError(&H80004005, m)
        End Function

        ' The path named by data source=, with Windows separators turned into this system's.
        Friend Function DataSource(ByVal cs As String) As String
            Dim m As Match = Regex.Match(cs, "data source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw AdoError(&H80004005, "No data source in the connection string.")
            Return m.Groups(1).Value.Trim().Trim(""""c).Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function

        ' Jet matches names regardless of case and of full-width/half-width letters.
        Friend Function Key(ByVal name As String) As String
            Return name.Normalize(NormalizationForm.FormKC).ToUpperInvariant()
        End Function

        Friend Function ParseDate(ByVal s As String, ByVal usFirst As Boolean) As Date?
            Dim d As Date
            s = s.Trim()
            Dim m As Match = Regex.Match(s, "^(\d{4})[/-](\d{1,2})[/-](\d{1,2})(?:[ T](\d{1,2}):(\d{1,2})(?::(\d{1,2}))?)?$")
            If m.Success Then
                Dim g = Function(i As Integer) If(m.Groups(i).Success, CInt(m.Groups(i).Value), 0)
                Try
                    Return New Date(g(1), g(2), g(3), g(4), g(5), g(6))
                Catch ex As ArgumentOutOfRangeException
                    Return Nothing
                End Try
            End If
            Dim first = If(usFirst, Inv, CultureInfo.CurrentCulture)
            Dim second = If(usFirst, CultureInfo.CurrentCulture, Inv)
            If Date.TryParse(s, first, DateTimeStyles.None, d) OrElse Date.TryParse(s, second, DateTimeStyles.None, d) Then Return d
            Return Nothing
        End Function

        ' A value as it is stored in a DATETIME column: 'yyyy-MM-dd HH:mm:ss' text.
        Friend Function DateText(ByVal v As Object) As Object
            If TypeOf v Is Date Then Return CDate(v).ToString(DateFormat, Inv)
            If TypeOf v Is String Then
                Dim d = ParseDate(CStr(v), False)
                If d.HasValue Then Return d.Value.ToString(DateFormat, Inv)
            End If
            Return v
        End Function

        ' A value as SQLite stores it: Yes/No as -1/0, dates as text, numbers as Double.
        Friend Function ToDb(ByVal v As Object, ByVal type As DataTypeEnum) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            If type = DataTypeEnum.adBoolean OrElse TypeOf v Is Boolean Then Return If(CBool(v), -1, 0)
            If type = DataTypeEnum.adDate OrElse TypeOf v Is Date Then Return DateText(v)
            ' Currency values become Double here, so they lose the fixed four decimal places that
            ' Jet's Currency keeps.
            If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return CDbl(v)
            Return v
        End Function

        ' A stored value as Jet returns it for a column of the given type.
        Friend Function FromDb(ByVal v As Object, ByVal type As DataTypeEnum) As Object
            Try
                Select Case type
                    Case DataTypeEnum.adInteger : Return Convert.ToInt32(v, Inv)
                    Case DataTypeEnum.adSmallInt : Return Convert.ToInt16(v, Inv)
                    Case DataTypeEnum.adUnsignedTinyInt : Return Convert.ToByte(v, Inv)
                    Case DataTypeEnum.adDouble : Return Convert.ToDouble(v, Inv)
                    Case DataTypeEnum.adSingle : Return Convert.ToSingle(v, Inv)
                    Case DataTypeEnum.adCurrency : Return Convert.ToDecimal(v, Inv)
                    Case DataTypeEnum.adVarWChar, DataTypeEnum.adLongVarWChar : Return Convert.ToString(v, Inv)
                    Case DataTypeEnum.adBoolean : Return Convert.ToDouble(v, Inv) <> 0
                    Case DataTypeEnum.adDate
                        If TypeOf v Is Date Then Return v
                        Dim d = ParseDate(CStr(v), False)
                        If d.HasValue Then Return d.Value
                    Case Else
                        If TypeOf v Is Long AndAlso CLng(v) = CInt(v) Then Return CInt(v)
                End Select
            Catch ex As Exception
            End Try
            Return v
        End Function

        ' The declared column types of the shared schema contract, as ADO types.
        Friend Function TypeOfDecl(ByVal decl As String) As DataTypeEnum
            Select Case Regex.Match(If(decl, ""), "^\s*(\w*)").Groups(1).Value.ToUpperInvariant()
                Case "LONG", "INTEGER", "COUNTER" : Return DataTypeEnum.adInteger
                Case "SHORT" : Return DataTypeEnum.adSmallInt
                Case "BYTE" : Return DataTypeEnum.adUnsignedTinyInt
                Case "DOUBLE" : Return DataTypeEnum.adDouble
                Case "SINGLE" : Return DataTypeEnum.adSingle
                Case "CURRENCY" : Return DataTypeEnum.adCurrency
                Case "TEXT" : Return DataTypeEnum.adVarWChar
                Case "MEMO" : Return DataTypeEnum.adLongVarWChar
                Case "YESNO" : Return DataTypeEnum.adBoolean
                Case "DATETIME" : Return DataTypeEnum.adDate
            End Select
            Return DataTypeEnum.adEmpty
        End Function

        Friend Function TypeOfValue(ByVal v As Object) As DataTypeEnum
            If TypeOf v Is Integer Then Return DataTypeEnum.adInteger
            If TypeOf v Is Long Then Return DataTypeEnum.adBigInt
            If TypeOf v Is Double Then Return DataTypeEnum.adDouble
            If TypeOf v Is String Then Return DataTypeEnum.adVarWChar
            Return DataTypeEnum.adEmpty
        End Function

        Private Function IsWordChar(ByVal c As Char) As Boolean
            Return c = "_"c OrElse Char.IsLetterOrDigit(c) OrElse (AscW(c) > 127 AndAlso Not Char.IsWhiteSpace(c))
        End Function

        ' Jet SQL to SQLite SQL: #date# literals, True/False/Yes, "text", ';', names spelt as the
        ' schema spells them, no table prefix on the columns after UPDATE ... SET, and a Yes/No
        ' column added by ALTER TABLE that is No, never Null, as in Jet.
        Friend Function Translate(ByVal sql As String, ByVal names As Dictionary(Of String, String)) As String
            Dim sb As New StringBuilder(sql.Length + 16)
            Dim i As Integer = 0
            Dim n As Integer = sql.Length
            Dim words As Integer = 0
            Dim updTable As String = Nothing
            Dim inSet As Boolean = False
            Dim alter As Boolean = False
            While i < n
                Dim c As Char = sql(i)
                If c = "'"c OrElse c = """"c Then
                    Dim j As Integer = i + 1
                    Dim lit As New StringBuilder
                    While j < n
                        If sql(j) = c Then
                            If j + 1 < n AndAlso sql(j + 1) = c Then
                                lit.Append(c) : j += 2 : Continue While
                            End If
                            Exit While
                        End If
                        lit.Append(sql(j)) : j += 1
                    End While
                    ' Literals reach SQLite with their case unchanged, and SQLite's = compares
                    ' text case-sensitively, whereas Jet compares text regardless of case.
                    sb.Append("'"c).Append(lit.Replace("'", "''")).Append("'"c)
                    i = j + 1
                ElseIf c = "#"c Then
                    Dim j As Integer = sql.IndexOf("#"c, i + 1)
                    If j < 0 Then Throw AdoError(&H80040E14, "Syntax error in date in query expression.")
                    Dim d = ParseDate(sql.Substring(i + 1, j - i - 1), True)
                    If Not d.HasValue Then Throw AdoError(&H80040E14, "Syntax error in date in query expression.")
                    sb.Append("'"c).Append(d.Value.ToString(DateFormat, Inv)).Append("'"c)
                    i = j + 1
                ElseIf IsWordChar(c) Then
                    Dim j As Integer = i
                    While j < n AndAlso IsWordChar(sql(j))
                        j += 1
                    End While
                    Dim w As String = sql.Substring(i, j - i)
                    Dim up As String = w.ToUpperInvariant()
                    Dim qualified As Boolean = (j < n AndAlso sql(j) = "."c) OrElse (i > 0 AndAlso sql(i - 1) = "."c)
                    words += 1
                    If words = 1 AndAlso up = "ALTER" Then alter = True
                    If words = 1 AndAlso up = "UPDATE" Then updTable = ""
                    Dim actual As String = Nothing
                    If Not Char.IsDigit(c) AndAlso names.TryGetValue(Key(w), actual) Then w = actual
                    If updTable = "" AndAlso words = 2 Then updTable = Key(w)
                    If up = "SET" Then inSet = True
                    If up = "WHERE" Then inSet = False
                    If inSet AndAlso j < n AndAlso sql(j) = "."c AndAlso Key(w) = updTable Then
                        j += 1
                    ElseIf Not qualified AndAlso (up = "TRUE" OrElse up = "YES") Then
                        sb.Append("-1")
                    ElseIf Not qualified AndAlso up = "FALSE" Then
                        sb.Append("0")
                    ElseIf alter AndAlso up = "YESNO" Then
                        sb.Append("YESNO NOT NULL DEFAULT 0")
                    Else
                        sb.Append(w)
                    End If
                    i = j
                ElseIf c = ";"c Then
                    i += 1
                Else
                    ' Other characters pass through unchanged, so & between strings becomes
                    ' SQLite's bitwise AND rather than Jet's text concatenation.
                    sb.Append(c)
                    i += 1
                End If
            End While
            Return sb.ToString()
        End Function

    End Module

    ' jetdate(x): the SQL function that the date triggers call to store dates in one form.
    <SqliteFunction(Name:="jetdate", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetDateFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return DateText(args(0))
        End Function
    End Class

End Namespace
