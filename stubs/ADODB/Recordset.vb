' Stands in for ADODB.Recordset, Fields and Field: the rows are read into memory, so every cursor
' type scrolls and counts exactly; edits and new rows are written back to the one table read.
' Keyset and dynamic cursors read a row again when moved onto, as Jet shows others' edits there.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace ADODB

    ''' <summary>
    ''' Has no Delete, CancelUpdate, Requery, Find or Bookmark, all of which ADO's Recordset offers.
    ''' </summary>
    Public Class Recordset

        Private cn As Connection
        Private db As SqliteConnection   ' the connection's session read from: closing the connection closes the recordset
        Private flds As Fields
        Private rows As List(Of Object())
        Private rowids As List(Of Long)
        Private pos As Integer
        Private table As String       ' the table written back to; Nothing when read-only
        Private head As String        ' SELECT ... FROM table, to read a row again by rowid
        Private again As String       ' SELECT ... WHERE first table's rowid=?, for keyset cursors; else Nothing
        Private edit As Object()      ' pending values of the current or new row
        Private adding As Boolean

        Public ReadOnly Property State As Integer
            Get
                Return If(IsOpen, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                CheckOpen()
                Return flds
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Return Fields(Index)
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                CheckOpen()
                Return rows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                CheckOpen()
                Return pos < 0 OrElse rows.Count = 0
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                CheckOpen()
                Return pos >= rows.Count
            End Get
        End Property

        ' Source is SQL, or a table name when Options is adCmdTable. A recordset opened with an
        ' optimistic or pessimistic lock on one table can be edited.
        Public Sub Open(ByVal Source As Object, ByVal ActiveConnection As Object, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional ByVal Options As Integer = -1)
            If IsOpen Then Throw AdoError(3705, "Operation is not allowed when the object is open.")
            ' ActiveConnection must be a Connection object and Source must be a string here; ADO's
            ' Open also accepts a connection string and a Command object.
            Dim c As Connection = CType(ActiveConnection, Connection)
            Dim sql As String = CStr(Source)
            If Options = CommandTypeEnum.adCmdTable Then sql = "SELECT * FROM " & sql
            sql = c.Translate(sql)
            Dim tbl As String = Nothing
            again = Nothing
            If LockType = LockTypeEnum.adLockOptimistic OrElse LockType = LockTypeEnum.adLockPessimistic Then
                Dim m As Match = Regex.Match(sql, "^\s*SELECT\s+(?!DISTINCT\b)(.+?)\s+FROM\s+([^\s,();]+)((?:\s+(?:WHERE|ORDER)\b.*)?)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                If m.Success Then
                    tbl = m.Groups(2).Value
                    head = "SELECT " & m.Groups(1).Value & " FROM " & tbl
                    sql = "SELECT " & tbl & ".rowid, " & m.Groups(1).Value & " FROM " & tbl & m.Groups(3).Value
                End If
            End If
            Dim key As String = tbl
            If CursorType = CursorTypeEnum.adOpenKeyset OrElse CursorType = CursorTypeEnum.adOpenDynamic Then
                If tbl IsNot Nothing Then
                    again = head & " WHERE " & tbl & ".rowid=?"
                Else
                    ' Tables joined in the WHERE clause: rows are keyed by the first table's rowid.
                    Dim m As Match = Regex.Match(sql, "^\s*SELECT\s+(?!DISTINCT\b)([^()]+?)\s+FROM\s+([^\s,();]+)((?:\s*,\s*[^\s,();]+)*)(?:\s+WHERE\s+([^()]+?))?(\s+ORDER\s+BY\s+[^()]+)?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                    If m.Success AndAlso Not Regex.IsMatch(sql, "\b(GROUP|HAVING|UNION)\b", RegexOptions.IgnoreCase) Then
                        key = m.Groups(2).Value
                        Dim from As String = " FROM " & key & m.Groups(3).Value
                        Dim where As String = If(m.Groups(4).Success, " AND (" & m.Groups(4).Value & ")", "")
                        again = "SELECT " & m.Groups(1).Value & from & " WHERE " & key & ".rowid=?" & where
                        sql = "SELECT " & key & ".rowid, " & m.Groups(1).Value & from & If(m.Groups(4).Success, " WHERE " & m.Groups(4).Value, "") & m.Groups(5).Value
                    End If
                End If
            End If
            Load(c, sql, Nothing, key)
            table = tbl
        End Sub

        ' Reads the result of sql; with a key table, its first column is the rowid of each row.
        Friend Sub Load(ByVal c As Connection, ByVal sql As String, ByVal args As IEnumerable(Of Object), ByVal tbl As String)
            Using r As SqliteDataReader = c.Run(sql, args)
                If r.FieldCount = 0 Then Return
                Dim first As Integer = If(tbl Is Nothing, 0, 1)
                Dim list As New List(Of Field)
                Dim seen As New Dictionary(Of String, Integer)
                For i As Integer = first To r.FieldCount - 1
                    Dim f As New Field(Me, i - first, r.GetName(i), TypeOfDecl(r.GetDataTypeName(i)))
                    list.Add(f)
                    seen(Key(f.Name)) = If(seen.ContainsKey(Key(f.Name)), seen(Key(f.Name)), 0) + 1
                Next
                ' Jet names a column that occurs twice in the result Table.Column.
                If seen.Values.Any(Function(k) k > 1) Then
                    Dim st As DataTable = r.GetSchemaTable()
                    For Each f In list
                        Dim t As String = st.Rows(f.Index + first)("BaseTableName").ToString()
                        If seen(Key(f.Name)) > 1 AndAlso t <> "" Then f.fName = t & "." & f.Name
                    Next
                End If
                cn = c
                db = c.Db
                flds = New Fields(list)
                rows = New List(Of Object())
                rowids = New List(Of Long)
                table = Nothing
                While r.Read()
                    rows.Add(ReadRow(r, first))
                    If tbl IsNot Nothing Then rowids.Add(r.GetInt64(0))
                End While
                For Each f In list
                    ' A column with no declared type takes its type from its first non-Null value,
                    ' and it stays adEmpty when every value is Null, whereas ADO takes the type
                    ' from the provider.
                    If f.Type = DataTypeEnum.adEmpty Then
                        Dim v = rows.Select(Function(row) row(f.Index)).FirstOrDefault(Function(x) Not IsDBNull(x))
                        f.fType = TypeOfValue(v)
                    End If
                Next
                pos = 0
                edit = Nothing
            End Using
        End Sub

        Private Function ReadRow(ByVal r As SqliteDataReader, ByVal first As Integer) As Object()
            Dim row(flds.Count - 1) As Object
            For i As Integer = 0 To row.Length - 1
                If r.IsDBNull(i + first) Then
                    row(i) = If(flds(i).Type = DataTypeEnum.adBoolean, CObj(False), DBNull.Value)   ' Jet's Yes/No is never Null
                Else
                    Dim v As Object
                    Try
                        v = r.GetValue(i + first)
                    Catch ex As FormatException
                        v = r.GetString(i + first)
                    End Try
                    row(i) = FromDb(v, flds(i).Type)
                End If
            Next
            Return row
        End Function

        Public Sub Close()
            CheckOpen()
            rows = Nothing
            edit = Nothing
        End Sub

        Public Sub MoveFirst()
            Move(0, True)
        End Sub

        Public Sub MoveLast()
            CheckOpen()
            Move(rows.Count - 1, True)
        End Sub

        Public Sub MoveNext()
            If EOF Then NoRecord()
            Move(pos + 1, False)
        End Sub

        Public Sub MovePrevious()
            If BOF Then NoRecord()
            Move(pos - 1, False)
        End Sub

        Private Sub Move(ByVal p As Integer, ByVal needRows As Boolean)
            CheckOpen()
            If needRows AndAlso rows.Count = 0 Then NoRecord()
            If edit IsNot Nothing Then Update()
            pos = Math.Max(-1, Math.Min(p, rows.Count))
            If again Is Nothing OrElse pos < 0 OrElse pos >= rows.Count Then Return
            Using r = cn.Run(again, {CObj(rowids(pos))})
                If r.Read() Then rows(pos) = ReadRow(r, 0)
            End Using
        End Sub

        ''' <summary>
        ''' Takes no FieldList or Values, unlike ADO's AddNew, which can fill in and save the new
        ''' row in one call.
        ''' </summary>
        Public Sub AddNew()
            CheckOpen()
            If table Is Nothing Then Throw AdoError(3251, "Current Recordset does not support updating.")
            If edit IsNot Nothing Then Update()
            edit = New Object(flds.Count - 1) {}
            adding = True
        End Sub

        ' Writes the pending values: UPDATE of the current row, or INSERT of the new one.
        Public Sub Update()
            CheckOpen()
            If edit Is Nothing Then Return
            If table Is Nothing Then Throw AdoError(3251, "Current Recordset does not support updating.")
            Dim cols As New List(Of String)
            Dim args As New List(Of Object)
            For i As Integer = 0 To edit.Length - 1
                If edit(i) IsNot Nothing Then
                    cols.Add(Connection.Quote(flds(i).Source))
                    args.Add(ToDb(edit(i), flds(i).Type))
                End If
            Next
            Dim id As Long
            If adding Then
                Dim sql As String = "INSERT INTO " & table & If(cols.Count = 0, " DEFAULT VALUES", " (" & String.Join(",", cols) & ") VALUES (" & String.Join(",", cols.Select(Function(x) "?")) & ")")
                cn.Run(sql, args).Dispose()
                Using r = cn.Run("SELECT last_insert_rowid()", Nothing)
                    r.Read()
                    id = r.GetInt64(0)
                End Using
            ElseIf cols.Count > 0 Then
                id = rowids(pos)
                args.Add(id)
                cn.Run("UPDATE " & table & " SET " & String.Join(",", cols.Select(Function(x) x & "=?")) & " WHERE rowid=?", args).Dispose()
            End If
            edit = Nothing
            If cols.Count = 0 AndAlso Not adding Then Return
            Using r = cn.Run(head & " WHERE " & table & ".rowid=?", {CObj(id)})
                If Not r.Read() Then Throw AdoError(&H80004005, "The row to update no longer exists.")
                If adding Then
                    rows.Add(ReadRow(r, 0))
                    rowids.Add(id)
                    pos = rows.Count - 1
                Else
                    rows(pos) = ReadRow(r, 0)
                End If
            End Using
            adding = False
        End Sub

        Friend Function GetValue(ByVal i As Integer) As Object
            If edit IsNot Nothing AndAlso (adding OrElse edit(i) IsNot Nothing) Then Return If(edit(i), DBNull.Value)
            If BOF OrElse EOF Then NoRecord()
            Return rows(pos)(i)
        End Function

        Friend Sub SetValue(ByVal i As Integer, ByVal v As Object)
            CheckOpen()
            If edit Is Nothing Then
                If BOF OrElse EOF Then NoRecord()
                edit = New Object(flds.Count - 1) {}
                adding = False
            End If
            edit(i) = If(v, DBNull.Value)
        End Sub

        Private ReadOnly Property IsOpen As Boolean
            Get
                Return rows IsNot Nothing AndAlso cn.Db Is db
            End Get
        End Property

        Private Sub CheckOpen()
            If Not IsOpen Then Throw AdoError(3704, "Operation is not allowed when the object is closed.")
        End Sub

        Private Sub NoRecord()
            Throw AdoError(3021, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
        End Sub

    End Class

    Public Class Fields
        Implements IEnumerable

        Private ReadOnly list As List(Of Field)
        Private ReadOnly byName As New Dictionary(Of String, Field)

        Friend Sub New(ByVal list As List(Of Field))
            Me.list = list
            For Each f In list
                If Not byName.ContainsKey(Key(f.Name)) Then byName.Add(Key(f.Name), f)
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        ' By position, or by name as Jet matches names.
        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Dim f As Field = Nothing
                If TypeOf Index Is String Then
                    If byName.TryGetValue(Key(CStr(Index)), f) Then Return f
                ElseIf Index IsNot Nothing AndAlso CInt(Index) >= 0 AndAlso CInt(Index) < list.Count Then
                    Return list(CInt(Index))
                End If
                Throw AdoError(3265, "Item cannot be found in the collection corresponding to the requested name or ordinal.")
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function

    End Class

    Public Class Field

        Private ReadOnly rs As Recordset
        Friend ReadOnly Index As Integer
        Friend ReadOnly Source As String    ' the column name SQLite gave

        Friend Sub New(ByVal rs As Recordset, ByVal index As Integer, ByVal name As String, ByVal type As DataTypeEnum)
            Me.rs = rs
            Me.Index = index
            Me.Source = name
            fName = name
            fType = type
        End Sub

        Friend fName As String
        Friend fType As DataTypeEnum

        Public ReadOnly Property Name As String
            Get
                Return fName
            End Get
        End Property

        Public ReadOnly Property Type As DataTypeEnum
            Get
                Return fType
            End Get
        End Property

        Public Property Value As Object
            Get
                Return rs.GetValue(Index)
            End Get
            Set(ByVal v As Object)
                rs.SetValue(Index, v)
            End Set
        End Property

    End Class

End Namespace
