' Stands in for ADODB.Connection: the .mdb file named by data source= is a SQLite database.
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Class Connection

        Public Property ConnectionString As String = ""
        Friend Db As SqliteConnection
        Private names As Dictionary(Of String, String)
        Private inTrans As Boolean

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetDateFunction))
        End Sub

        Public ReadOnly Property State As Integer
            Get
                Return If(Db Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        ''' <summary>
        ''' Takes only a connection string, unlike ADO's Open, which also takes UserID, Password and
        ''' Options.
        ''' </summary>
        Public Sub Open(Optional ByVal ConnectionString As String = "")
            If Db IsNot Nothing Then Throw AdoError(3705, "Operation is not allowed when the object is open.")
            If ConnectionString <> "" Then Me.ConnectionString = ConnectionString
            Dim path As String = DataSource(Me.ConnectionString)
            Dim c As New SqliteConnection("Data Source=" & path & ";FailIfMissing=True")
            Try
                c.Open()
            Catch ex As Exception
                Throw AdoError(&H80004005, "Could not find file '" & path & "'.")
            End Try
            Db = c
            LoadNames()
        End Sub

        Public Sub Close()
            CheckOpen()
            Db.Dispose()
            Db = Nothing
            names = Nothing
            inTrans = False
        End Sub

        ''' <summary>
        ''' RecordsAffected is never set and Options is ignored here, unlike ADO, which returns the
        ''' count of affected rows in RecordsAffected.
        ''' </summary>
        Public Function Execute(ByVal CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Options As Integer = -1) As Recordset
            Dim rs As New Recordset
            rs.Load(Me, Translate(CommandText), Nothing, Nothing)
            If Text.RegularExpressions.Regex.IsMatch(CommandText, "^\s*(CREATE|ALTER|DROP)\b", Text.RegularExpressions.RegexOptions.IgnoreCase) Then LoadNames()
            Return rs
        End Function

        ''' <summary>
        ''' Returns nothing, unlike ADO's BeginTrans, which returns the nesting level of the new
        ''' transaction.
        ''' </summary>
        Public Sub BeginTrans()
            Run("BEGIN", Nothing).Dispose()
            inTrans = True
        End Sub

        Public Sub CommitTrans()
            EndTrans("COMMIT")
        End Sub

        Public Sub RollbackTrans()
            EndTrans("ROLLBACK")
        End Sub

        Private Sub EndTrans(ByVal sql As String)
            CheckOpen()
            If Not inTrans Then Throw AdoError(&H8004D00E, "No transaction is active.")
            inTrans = False
            Run(sql, Nothing).Dispose()
        End Sub

        Private Sub CheckOpen()
            If Db Is Nothing Then Throw AdoError(3704, "Operation is not allowed when the object is closed.")
        End Sub

        Friend Function Translate(ByVal sql As String) As String
            CheckOpen()
            Return Jet.Translate(sql, names)
        End Function

        ' Runs SQLite SQL with positional ? arguments; ADO's errors in place of SQLite's.
        Friend Function Run(ByVal sql As String, ByVal args As IEnumerable(Of Object)) As SqliteDataReader
            CheckOpen()
            Using cmd As SqliteCommand = Db.CreateCommand()
                cmd.CommandText = sql
                If args IsNot Nothing Then
                    For Each a In args
                        cmd.Parameters.Add(New SqliteParameter With {.Value = ToDb(a, DataTypeEnum.adEmpty)})
                    Next
                End If
                Try
                    Return cmd.ExecuteReader()
                Catch ex As SqliteException
                    Throw FromSqlite(ex)
                End Try
            End Using
        End Function

        ' Every table and column name, keyed as Jet matches names; date columns get triggers that
        ' store each date written to them as 'yyyy-MM-dd HH:mm:ss'.
        Friend Sub LoadNames()
            Dim map As New Dictionary(Of String, String)
            Dim tables As New List(Of String)
            Using r = Run("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite_%'", Nothing)
                While r.Read()
                    tables.Add(r.GetString(0))
                End While
            End Using
            For Each t In tables
                map(Key(t)) = t
                Dim dates As New List(Of String)
                Using r = Run("PRAGMA table_info(" & Quote(t) & ")", Nothing)
                    While r.Read()
                        map(Key(r.GetString(1))) = r.GetString(1)
                        If TypeOfDecl(If(r.IsDBNull(2), "", r.GetString(2))) = DataTypeEnum.adDate Then dates.Add(r.GetString(1))
                    End While
                End Using
                For Each c In dates
                    Dim body As String = " ON " & Quote(t) & " WHEN typeof(NEW." & Quote(c) & ")='text' AND NEW." & Quote(c) & "<>jetdate(NEW." & Quote(c) & ") BEGIN UPDATE " & Quote(t) & " SET " & Quote(c) & "=jetdate(" & Quote(c) & ") WHERE rowid=NEW.rowid; END"
                    Run("CREATE TEMP TRIGGER IF NOT EXISTS " & Quote("jetdate_i_" & t & "_" & c) & " AFTER INSERT" & body, Nothing).Dispose()
                    Run("CREATE TEMP TRIGGER IF NOT EXISTS " & Quote("jetdate_u_" & t & "_" & c) & " AFTER UPDATE OF " & Quote(c) & body, Nothing).Dispose()
                Next
            Next
            names = map
        End Sub

        Friend Shared Function Quote(ByVal name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

    End Class

End Namespace
