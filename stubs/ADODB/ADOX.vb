' Stands in for ADOX (Microsoft ADO Ext.): Catalog, Tables, Table, Columns, Column, Keys, Key and
' Properties, making real tables in the SQLite file behind an ADODB.Connection.
Imports ADODB.Jet

Namespace ADOX

    Public Enum DataTypeEnum
        adInteger = 3
        adDouble = 5
        adVarWChar = 202
    End Enum

    Public Enum KeyTypeEnum
        adKeyPrimary = 1
    End Enum

    Public Class Catalog

        Private cn As ADODB.Connection
        Private own As Boolean
        Public ReadOnly Property Tables As Tables

        Public Sub New()
            Tables = New Tables(Me)
        End Sub

        Public Property ActiveConnection As Object
            Get
                Return cn
            End Get
            Set(ByVal value As Object)
                If own AndAlso cn.State <> 0 Then cn.Close()
                own = False
                cn = CType(value, ADODB.Connection)
            End Set
        End Property

        ' Makes a new, empty database file (an empty file is an empty SQLite database).
        Public Sub Create(ByVal ConnectString As String)
            Dim path As String = DataSource(ConnectString)
            If IO.File.Exists(path) Then Throw AdoError(&H80004005, "Database already exists.")
            IO.File.WriteAllBytes(path, New Byte() {})
            Dim c As New ADODB.Connection
            c.Open(ConnectString)
            ActiveConnection = c
            own = True
        End Sub

        Friend ReadOnly Property Connection As ADODB.Connection
            Get
                Return cn
            End Get
        End Property

    End Class

    Public Class Tables

        Private ReadOnly cat As Catalog
        Private ReadOnly list As New List(Of Table)

        Friend Sub New(ByVal cat As Catalog)
            Me.cat = cat
        End Sub

        ' The table is made in the file once it has columns.
        Public Sub Append(ByVal Item As Object)
            Dim t As Table = CType(Item, Table)
            Using r = cat.Connection.Run("SELECT 1 FROM sqlite_master WHERE type='table' AND name=? COLLATE NOCASE", {CObj(t.Name)})
                If r.Read() Then Throw AdoError(&H80040E3F, "Table '" & t.Name & "' already exists.")
            End Using
            t.Cat = cat
            list.Add(t)
            t.Build()
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Table
            Get
                For Each t In list
                    If ADODB.Jet.Key(t.Name) = ADODB.Jet.Key(CStr(Index)) Then Return t
                Next
                Throw AdoError(3265, "Item cannot be found in the collection corresponding to the requested name or ordinal.")
            End Get
        End Property

    End Class

    Public Class Table

        Public Property Name As String
        Public ReadOnly Property Columns As Columns
        Public ReadOnly Property Keys As Keys
        Friend Cat As Catalog
        Friend PrimaryKey As New List(Of String)

        Public Sub New()
            Columns = New Columns(Me)
            Keys = New Keys(Me)
        End Sub

        ' (Re)creates the still empty table with the columns and primary key defined so far.
        Friend Sub Build()
            If Cat Is Nothing OrElse Columns.List.Count = 0 Then Return
            Dim defs = Columns.List.Select(Function(c) ADODB.Connection.Quote(c.Name) & " " & c.SqlType).ToList()
            Dim auto = Columns.List.FirstOrDefault(Function(c) c.AutoIncrement)
            If PrimaryKey.Count > 0 AndAlso Not (auto IsNot Nothing AndAlso PrimaryKey.Count = 1 AndAlso ADODB.Jet.Key(PrimaryKey(0)) = ADODB.Jet.Key(auto.Name)) Then
                defs.Add("PRIMARY KEY (" & String.Join(",", PrimaryKey.Select(AddressOf ADODB.Connection.Quote)) & ")")
            End If
            Dim cn = Cat.Connection
            cn.Run("DROP TABLE IF EXISTS " & ADODB.Connection.Quote(Name), Nothing).Dispose()
            cn.Run("CREATE TABLE " & ADODB.Connection.Quote(Name) & " (" & String.Join(", ", defs) & ")", Nothing).Dispose()
            cn.LoadNames()
        End Sub

    End Class

    Public Class Columns

        Private ReadOnly tbl As Table
        Friend ReadOnly List As New List(Of Column)

        Friend Sub New(ByVal tbl As Table)
            Me.tbl = tbl
        End Sub

        Public Sub Append(ByVal Item As Object, Optional ByVal Type As DataTypeEnum = DataTypeEnum.adVarWChar)
            Dim c As Column = TryCast(Item, Column)
            If c Is Nothing Then c = New Column With {.Name = CStr(Item), .Type = Type}
            List.Add(c)
            If tbl IsNot Nothing Then tbl.Build()
        End Sub

    End Class

    Public Class Column

        Public Property Name As String
        Public Property Type As DataTypeEnum = DataTypeEnum.adVarWChar
        Public Property ParentCatalog As Object
        Public ReadOnly Property Properties As New Properties

        Friend ReadOnly Property AutoIncrement As Boolean
            Get
                Return CBool(If(Properties("Autoincrement").Value, False))
            End Get
        End Property

        ' Declared types of the shared schema contract; an autonumber is SQLite's own.
        Friend ReadOnly Property SqlType As String
            Get
                If AutoIncrement Then Return "INTEGER PRIMARY KEY AUTOINCREMENT"
                Select Case Type
                    Case DataTypeEnum.adInteger : Return "LONG"
                    Case DataTypeEnum.adDouble : Return "DOUBLE"
                End Select
                Return "TEXT(255)"
            End Get
        End Property

    End Class

    Public Class Properties

        Private ReadOnly items As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal Index As Object) As [Property]
            Get
                Dim p As [Property] = Nothing
                If Not items.TryGetValue(CStr(Index), p) Then
                    p = New [Property]
                    items(CStr(Index)) = p
                End If
                Return p
            End Get
        End Property

    End Class

    Public Class [Property]
        Public Property Value As Object
    End Class

    Public Class Keys

        Private ReadOnly tbl As Table

        Friend Sub New(ByVal tbl As Table)
            Me.tbl = tbl
        End Sub

        Public Sub Append(ByVal Item As Object)
            Dim k As Key = CType(Item, Key)
            If k.Type = KeyTypeEnum.adKeyPrimary Then
                tbl.PrimaryKey = k.Columns.List.Select(Function(c) c.Name).ToList()
                tbl.Build()
            End If
        End Sub

    End Class

    Public Class Key

        Public Property Name As String
        Public Property Type As KeyTypeEnum
        Public Property RelatedTable As String
        Public ReadOnly Property Columns As New Columns(Nothing)

    End Class

End Namespace
