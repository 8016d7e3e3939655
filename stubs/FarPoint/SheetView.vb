' Stand-in for FarPoint.Win.Spread.SheetView (FarPoint Spread): one sheet of a grid. It holds the
' rows, columns and cells with their values and styles, its headers and the active cell, and tells
' the FpSpread showing it of every change.
Imports System.ComponentModel
Imports System.Drawing
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    Public Class SheetView
        Implements ISupportInitialize

        Friend Owner As FpSpread
        Private initializing As Boolean
        Private rowItems As List(Of Row), columnItems As List(Of Column)
        Private activeRowAt, activeColumnAt, frozen As Integer
        Private grayBack As Color, hLine, vLine As GridLine
        Private mode As OperationMode, policy As SelectionPolicy, unit As SelectionUnit

        Public Sub New()
            Reset()
        End Sub

        ''' <summary>Clears the sheet to 16 empty rows and columns with default settings.</summary>
        Public Sub Reset()
            ' The read-only parts are rebuilt through their properties' backing fields.
            rowItems = New List(Of Row) : columnItems = New List(Of Column)
            _Cells = New CellList(Me, Nothing, rowItems, columnItems)
            _Rows = New RowList(rowItems, New Row(Me, Nothing, Nothing, 20))
            _Columns = New ColumnList(columnItems, New Column(Me, Nothing, 64))
            Dim headerRows As New List(Of Row), headerColumns As New List(Of Column), footerRows As New List(Of Row)
            _ColumnHeader = New SheetHeader(Me, New RowList(headerRows, New Row(Me, Nothing, Nothing, 20)), Columns, True)
            headerRows.Add(New Row(Me, headerRows, ColumnHeader.Rows.Default))
            _RowHeader = New SheetHeader(Me, Rows, New ColumnList(headerColumns, New Column(Me, Nothing, 40)), True)
            headerColumns.Add(New Column(Me, RowHeader.Columns.Default))
            _ColumnFooter = New SheetHeader(Me, New RowList(footerRows, New Row(Me, Nothing, Nothing, 20)), Columns, False)
            footerRows.Add(New Row(Me, footerRows, ColumnFooter.Rows.Default))
            _FilterBar = New SheetHeader(Me, New RowList(New List(Of Row), Nothing), Columns, False)
            _DefaultStyle = New StyleInfo(Me) : _SheetCornerStyle = New StyleInfo(Me)
            _FilterBarHeaderStyle = New StyleInfo(Me) : _ColumnFooterSheetCornerStyle = New StyleInfo(Me)
            _PrintInfo = New PrintInfo() : _GroupBarInfo = New GroupBarInfo()
            activeRowAt = 0 : activeColumnAt = 0 : frozen = 0 : grayBack = Color.Empty
            hLine = Nothing : vLine = Nothing : mode = 0 : policy = 0 : unit = 0
            SheetName = Nothing : ReferenceStyle = 0 : ActiveSkin = Nothing : AllowGroup = False
            AutoGenerateColumns = False : GroupBarBackColor = Color.Empty
            RowCount = 16 : ColumnCount = 16
        End Sub

        Friend Sub Changed(Optional layout As Boolean = True)
            If Owner IsNot Nothing AndAlso Not initializing Then Owner.SheetChanged(Me, layout)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            initializing = False : Changed()
        End Sub

        Public Property SheetName As String
        Public Property ReferenceStyle As ReferenceStyle
        Public Property ActiveSkin As SheetSkin
        Public Property AllowGroup As Boolean
        Public Property AutoGenerateColumns As Boolean
        Public Property GroupBarBackColor As Color
        Public ReadOnly Property GroupBarInfo As GroupBarInfo
        Public ReadOnly Property PrintInfo As PrintInfo
        Public ReadOnly Property Cells As CellList
        Public ReadOnly Property Rows As RowList
        Public ReadOnly Property Columns As ColumnList
        Public ReadOnly Property ColumnHeader As SheetHeader
        Public ReadOnly Property RowHeader As SheetHeader
        Public ReadOnly Property ColumnFooter As SheetHeader
        Public ReadOnly Property FilterBar As SheetHeader
        Public ReadOnly Property DefaultStyle As StyleInfo
        Public ReadOnly Property SheetCornerStyle As StyleInfo
        Public ReadOnly Property FilterBarHeaderStyle As StyleInfo
        Public ReadOnly Property ColumnFooterSheetCornerStyle As StyleInfo

        Public Property RowCount As Integer
            Get
                Return rowItems.Count
            End Get
            Set(value As Integer)
                If value < rowItems.Count Then
                    rowItems.RemoveRange(value, rowItems.Count - value)
                Else
                    AddRows(rowItems.Count, value - rowItems.Count)
                End If
                activeRowAt = Math.Min(Math.Max(activeRowAt, 0), value - 1)
                Changed()
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return columnItems.Count
            End Get
            Set(value As Integer)
                If value < columnItems.Count Then
                    For Each col In columnItems.GetRange(value, columnItems.Count - value)
                        For Each r In AllRows() : r.Cells.Remove(col) : Next
                    Next
                    columnItems.RemoveRange(value, columnItems.Count - value)
                End If
                While columnItems.Count < value
                    columnItems.Add(New Column(Me, Columns.Default))
                End While
                activeColumnAt = Math.Min(Math.Max(activeColumnAt, 0), value - 1)
                Changed()
            End Set
        End Property

        ''' <summary>Inserts count empty rows before row index.</summary>
        Public Sub AddRows(index As Integer, count As Integer)
            For i = 1 To count
                rowItems.Insert(index, New Row(Me, rowItems, Rows.Default))
            Next
            Changed()
        End Sub

        ''' <summary>Moves column from to position [to]; with moveData its cells go with it, else they stay where they are.</summary>
        Public Sub MoveColumn(from As Integer, [to] As Integer, moveData As Boolean)
            Dim before = columnItems.ToArray()
            Dim col = columnItems(from)
            columnItems.RemoveAt(from) : columnItems.Insert([to], col)
            If Not moveData Then
                For Each r In rowItems
                    Dim old As New Dictionary(Of Column, Cell)(r.Cells)
                    r.Cells.Clear()
                    For i = 0 To before.Length - 1
                        If old.ContainsKey(before(i)) Then r.Cells(columnItems(i)) = old(before(i)) : old(before(i)).Column = columnItems(i)
                    Next
                Next
            End If
            Changed()
        End Sub

        Public Property ActiveRowIndex As Integer
            Get
                Return activeRowAt
            End Get
            Set(value As Integer)
                activeRowAt = value : Changed()
            End Set
        End Property

        Public ReadOnly Property ActiveRow As Row
            Get
                Return If(activeRowAt >= 0 AndAlso activeRowAt < rowItems.Count, rowItems(activeRowAt), Nothing)
            End Get
        End Property

        Friend ReadOnly Property ActiveColumnIndex As Integer
            Get
                Return activeColumnAt
            End Get
        End Property

        Public Sub SetActiveCell(row As Integer, column As Integer)
            activeRowAt = row : activeColumnAt = column : Changed()
        End Sub

        ''' <summary>Follows the user's moves on screen without redrawing.</summary>
        Friend Sub Follow(row As Integer, column As Integer)
            activeRowAt = row : activeColumnAt = column
        End Sub

        Public Function GetCellType(row As Integer, column As Integer) As CellTypeBase
            Dim c = Peek(row, column)
            Return If(c IsNot Nothing, c.CellType, If(columnItems(column).CellType, DefaultStyle.CellType))
        End Function

        ''' <summary>The last row holding a value, -1 when none.</summary>
        Public Function GetLastNonEmptyRow(flag As NonEmptyItemFlag) As Integer
            ' The flag is ignored in this stub, and only a stored value counts as data, whereas
            ' Spread uses the flag to choose what makes a row non-empty, such as data, style or
            ' tag.
            For r = rowItems.Count - 1 To 0 Step -1
                If rowItems(r).Cells.Values.Any(Function(c) HasData(c)) Then Return r
            Next
            Return -1
        End Function

        ''' <summary>The last column holding a value, -1 when none.</summary>
        Public Function GetLastNonEmptyColumn(flag As NonEmptyItemFlag) As Integer
            ' As in GetLastNonEmptyRow, the flag is ignored here and only stored values count,
            ' unlike Spread, which also checks whatever the flag names.
            Dim last = -1
            For Each r In rowItems
                For Each c In r.Cells.Values
                    If HasData(c) Then last = Math.Max(last, columnItems.IndexOf(c.Column))
                Next
            Next
            Return last
        End Function

        Private Shared Function HasData(c As Cell) As Boolean
            Return c.Value IsNot Nothing AndAlso Not TypeOf c.Value Is DBNull AndAlso Not (TypeOf c.Value Is String AndAlso CStr(c.Value) = "")
        End Function

        Public Property FrozenColumnCount As Integer
            Get
                Return frozen
            End Get
            Set(value As Integer)
                frozen = value : Changed()
            End Set
        End Property

        Public Property GrayAreaBackColor As Color
            Get
                Return grayBack
            End Get
            Set(value As Color)
                grayBack = value : Changed()
            End Set
        End Property

        Public Property HorizontalGridLine As GridLine
            Get
                Return hLine
            End Get
            Set(value As GridLine)
                hLine = value : Changed()
            End Set
        End Property

        Public Property VerticalGridLine As GridLine
            Get
                Return vLine
            End Get
            Set(value As GridLine)
                vLine = value : Changed()
            End Set
        End Property

        Public Property OperationMode As OperationMode
            Get
                Return mode
            End Get
            Set(value As OperationMode)
                mode = value : Changed()
            End Set
        End Property

        Public Property SelectionPolicy As SelectionPolicy
            Get
                Return policy
            End Get
            Set(value As SelectionPolicy)
                policy = value : Changed()
            End Set
        End Property

        Public Property SelectionUnit As SelectionUnit
            Get
                Return unit
            End Get
            Set(value As SelectionUnit)
                unit = value : Changed()
            End Set
        End Property

        ''' <summary>The data cell at row, column if it was ever used, else Nothing.</summary>
        Friend Function Peek(row As Integer, column As Integer) As Cell
            Dim c As Cell = Nothing
            rowItems(row).Cells.TryGetValue(columnItems(column), c)
            Return c
        End Function

        Friend Function CellAt(row As Row, column As Column, area As SheetHeader) As Cell
            Dim c As Cell = Nothing
            If Not row.Cells.TryGetValue(column, c) Then
                c = New Cell(Me, area, row, column)
                row.Cells.Add(column, c)
            End If
            Return c
        End Function

        ''' <summary>The column's cell in the bottom row of the column header, which holds its label.</summary>
        Friend Function HeaderCell(column As Column) As Cell
            Return CellAt(ColumnHeader.Rows.Items.Last(), column, ColumnHeader)
        End Function

        Private Function AllRows() As IEnumerable(Of Row)
            Return rowItems.Concat(ColumnHeader.Rows.Items).Concat(ColumnFooter.Rows.Items)
        End Function
    End Class

End Namespace
