' Stand-in for the event data of FarPoint Spread's grid events (FarPoint.Win.Spread): what FpSpread
' passes to CellClick, SelectionChanged, ColumnWidthChanged and SubEditorOpening handlers.
Imports System.ComponentModel
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    Public Class CellClickEventArgs
        Inherits EventArgs

        Friend Sub New(row As Integer, column As Integer, columnHeader As Boolean)
            Me.Row = row : Me.Column = column : Me.ColumnHeader = columnHeader
        End Sub

        ''' <summary>The clicked row (0 for the column header row).</summary>
        Public ReadOnly Property Row As Integer
        ''' <summary>The clicked column (-1 for the row header).</summary>
        Public ReadOnly Property Column As Integer
        ''' <summary>True when the click was on the column header.</summary>
        Public ReadOnly Property ColumnHeader As Boolean
    End Class

    Public Class SelectionChangedEventArgs
        Inherits EventArgs

        Friend Sub New(range As CellRange)
            Me.Range = range
        End Sub

        Public ReadOnly Property Range As CellRange
    End Class

    Public Class ColumnWidthChangedEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>Raised before a cell's sub-editor opens; Cancel keeps it closed.</summary>
    Public Class SubEditorOpeningEventArgs
        Inherits CancelEventArgs

        Friend Sub New(row As Integer, column As Integer)
            Me.Row = row : Me.Column = column
        End Sub

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
    End Class

End Namespace

Namespace FarPoint.Win.Spread.Model

    ''' <summary>A selected block of cells, starting at Row.</summary>
    Public Class CellRange
        Friend Sub New(row As Integer)
            Me.Row = row
        End Sub

        Public ReadOnly Property Row As Integer
    End Class

End Namespace
