' Stand-in for the parts of a FarPoint Spread sheet (FarPoint.Win.Spread): cells, rows, columns and
' their collections, the header areas, default styles, and the print, grid-line and skin settings.
' Every change is passed to the sheet, which tells the control showing it.
Imports System.Drawing
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    ''' <summary>The style settings that cells, columns and default styles share.</summary>
    Public MustInherit Class StyleBase
        Friend ReadOnly Sheet As SheetView
        Private back As Color, fnt As Font, ha As CellHorizontalAlignment, va As CellVerticalAlignment
        Private vs As VisualStyles, ct As CellTypeBase

        Friend Sub New(sheet As SheetView)
            Me.Sheet = sheet
        End Sub

        Friend Overridable Sub Changed()
            Sheet.Changed()
        End Sub

        Public Property BackColor As Color
            Get
                Return back
            End Get
            Set(value As Color)
                back = value : Changed()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return fnt
            End Get
            Set(value As Font)
                fnt = value : Changed()
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return ha
            End Get
            Set(value As CellHorizontalAlignment)
                ha = value : Changed()
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return va
            End Get
            Set(value As CellVerticalAlignment)
                va = value : Changed()
            End Set
        End Property

        Public Property VisualStyles As VisualStyles
            Get
                Return vs
            End Get
            Set(value As VisualStyles)
                vs = value : Changed()
            End Set
        End Property

        ''' <summary>The cell type set here (a cell reports the one it is shown with).</summary>
        Public Overridable Property CellType As CellTypeBase
            Get
                Return ct
            End Get
            Set(value As CellTypeBase)
                ct = value : Changed()
            End Set
        End Property
    End Class

    ''' <summary>The default style of a sheet or header area.</summary>
    Public Class StyleInfo
        Inherits StyleBase

        Private fore As Color

        Friend Sub New(sheet As SheetView)
            MyBase.New(sheet)
        End Sub

        Public Property ForeColor As Color
            Get
                Return fore
            End Get
            Set(value As Color)
                fore = value : Changed()
            End Set
        End Property

        Public Property Renderer As CellTypeBase
        Public Property NoteIndicatorColor As Color
        Public Property Parent As String
    End Class

    Public Class Cell
        Inherits StyleBase

        Friend ReadOnly Area As SheetHeader
        Friend ReadOnly Row As Row
        Friend Column As Column
        Private val As Object, fore As Color

        Friend Sub New(sheet As SheetView, area As SheetHeader, row As Row, column As Column)
            MyBase.New(sheet)
            Me.Area = area : Me.Row = row : Me.Column = column
        End Sub

        ''' <summary>A data cell's change is only redrawn; a header cell's changes the layout.</summary>
        Friend Overrides Sub Changed()
            Sheet.Changed(Area IsNot Nothing)
        End Sub

        Public Property Value As Object
            Get
                Return val
            End Get
            Set(value As Object)
                val = value : Changed()
            End Set
        End Property

        ''' <summary>The value as the cell's type shows it; setting it stores the value the type reads from it.</summary>
        Public Property Text As String
            Get
                Return CellTypeBase.FormatWith(CellType, val)
            End Get
            Set(value As String)
                Me.Value = CellTypeBase.ParseWith(CellType, value)
            End Set
        End Property

        ''' <summary>The cell's own type, else its column's, else the default style's.</summary>
        Public Overrides Property CellType As CellTypeBase
            Get
                If MyBase.CellType IsNot Nothing Then Return MyBase.CellType
                If Area IsNot Nothing Then Return Area.DefaultStyle.CellType
                Return If(Column.CellType, Sheet.DefaultStyle.CellType)
            End Get
            Set(value As CellTypeBase)
                MyBase.CellType = value
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return fore
            End Get
            Set(value As Color)
                fore = value : Changed()
            End Set
        End Property

        Public Property Border As CellBorder
        Public Property ParseFormatInfo As IFormatProvider
        Public Property ParseFormatString As String
        Public Property Tag As Object
        Public Property NoteIndicatorColor As Color
    End Class

    Public Class Column
        Inherits StyleBase

        Private ReadOnly fallback As Column
        Private w As Single = -1, vis As Boolean = True, res As Boolean = True

        Friend Sub New(sheet As SheetView, fallback As Column, Optional width As Single = -1)
            MyBase.New(sheet)
            Me.fallback = fallback : w = width
        End Sub

        ''' <summary>The width in pixels, the default column's when not set.</summary>
        Public Property Width As Single
            Get
                Return If(w < 0 AndAlso fallback IsNot Nothing, fallback.Width, w)
            End Get
            Set(value As Single)
                w = value : Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return vis
            End Get
            Set(value As Boolean)
                vis = value : Changed()
            End Set
        End Property

        Public Property Resizable As Boolean
            Get
                Return res AndAlso (fallback Is Nothing OrElse fallback.Resizable)
            End Get
            Set(value As Boolean)
                res = value : Changed()
            End Set
        End Property

        ''' <summary>The column's text in the column header.</summary>
        Public Property Label As String
            Get
                Return Sheet.HeaderCell(Me).Text
            End Get
            Set(value As String)
                Sheet.HeaderCell(Me).Value = value
            End Set
        End Property
    End Class

    Public Class Row
        Private ReadOnly sheet As SheetView
        Private ReadOnly owner As List(Of Row)
        Private ReadOnly fallback As Row
        Friend ReadOnly Cells As New Dictionary(Of Column, Cell)
        Private h As Single = -1, vis As Boolean = True, res As Boolean = True, back As Color, vs As VisualStyles

        Friend Sub New(sheet As SheetView, owner As List(Of Row), fallback As Row, Optional height As Single = -1)
            Me.sheet = sheet : Me.owner = owner : Me.fallback = fallback : h = height
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return owner.IndexOf(Me)
            End Get
        End Property

        ''' <summary>The height in pixels, the default row's when not set.</summary>
        Public Property Height As Single
            Get
                Return If(h < 0 AndAlso fallback IsNot Nothing, fallback.Height, h)
            End Get
            Set(value As Single)
                h = value : sheet.Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return vis
            End Get
            Set(value As Boolean)
                vis = value : sheet.Changed()
            End Set
        End Property

        Public Property Resizable As Boolean
            Get
                Return res AndAlso (fallback Is Nothing OrElse fallback.Resizable)
            End Get
            Set(value As Boolean)
                res = value : sheet.Changed()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return back
            End Get
            Set(value As Color)
                back = value : sheet.Changed(False)
            End Set
        End Property

        Public Property VisualStyles As VisualStyles
            Get
                Return vs
            End Get
            Set(value As VisualStyles)
                vs = value : sheet.Changed(False)
            End Set
        End Property
    End Class

    ''' <summary>The rows first to last, set together.</summary>
    Public Class RowRange
        Private ReadOnly rows As IEnumerable(Of Row)

        Friend Sub New(rows As IEnumerable(Of Row))
            Me.rows = rows
        End Sub

        Public WriteOnly Property Height As Single
            Set(value As Single)
                For Each r In rows : r.Height = value : Next
            End Set
        End Property

        Public WriteOnly Property Visible As Boolean
            Set(value As Boolean)
                For Each r In rows : r.Visible = value : Next
            End Set
        End Property
    End Class

    Public Class CellList
        Private ReadOnly sheet As SheetView
        Private ReadOnly area As SheetHeader
        Private ReadOnly rows As List(Of Row), columns As List(Of Column)

        Friend Sub New(sheet As SheetView, area As SheetHeader, rows As List(Of Row), columns As List(Of Column))
            Me.sheet = sheet : Me.area = area : Me.rows = rows : Me.columns = columns
        End Sub

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return sheet.CellAt(rows(row), columns(column), area)
            End Get
        End Property

        Public Function [Get](row As Integer, column As Integer) As Cell
            Return Item(row, column)
        End Function
    End Class

    Public Class RowList
        Friend ReadOnly Items As List(Of Row)

        Friend Sub New(items As List(Of Row), [default] As Row)
            Me.Items = items : Me.Default = [default]
        End Sub

        Public ReadOnly Property [Default] As Row

        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return Items(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(first As Integer, last As Integer) As RowRange
            Get
                Return New RowRange(Items.GetRange(first, Math.Max(last - first + 1, 0)))
            End Get
        End Property

        Public Function [Get](index As Integer) As Row
            Return Items(index)
        End Function
    End Class

    Public Class ColumnList
        Friend ReadOnly Items As List(Of Column)

        Friend Sub New(items As List(Of Column), [default] As Column)
            Me.Items = items : Me.Default = [default]
        End Sub

        Public ReadOnly Property [Default] As Column

        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return Items(index)
            End Get
        End Property

        Public Function [Get](index As Integer) As Column
            Return Items(index)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
    End Class

    ''' <summary>A header or footer area: its own rows (column header) or columns (row header),
    ''' sharing the sheet's columns or rows.</summary>
    Public Class SheetHeader
        Private ReadOnly sheet As SheetView
        Private vis As Boolean

        Friend Sub New(sheet As SheetView, rows As RowList, columns As ColumnList, visible As Boolean)
            Me.sheet = sheet : Me.Rows = rows : Me.Columns = columns : vis = visible
            Cells = New CellList(sheet, Me, rows.Items, columns.Items)
            DefaultStyle = New StyleInfo(sheet)
        End Sub

        Public ReadOnly Property Cells As CellList
        Public ReadOnly Property Rows As RowList
        Public ReadOnly Property Columns As ColumnList
        Public ReadOnly Property DefaultStyle As StyleInfo
        Public Property AutoText As HeaderAutoText

        Public Property Visible As Boolean
            Get
                Return vis
            End Get
            Set(value As Boolean)
                vis = value : sheet.Changed()
            End Set
        End Property
    End Class

    Public Class PrintInfo
        Public Property NoPrinterSetting As NoPrinterPrintInfo
        Public Property ZoomFactor As Single = 1
    End Class

    ''' <summary>The page used for printing when no printer is installed.</summary>
    Public Class NoPrinterPrintInfo
        Public Property Bounds As Rectangle
        Public Property HardMarginX As Single
        Public Property HardMarginY As Single
        Public Property SupportColor As Boolean
    End Class

    Public Class GridLine
        Public Sub New(type As GridLineType)
            Me.New(type, Color.Empty)
        End Sub

        Public Sub New(type As GridLineType, color As Color)
            Me.Type = type : Me.Color = color
        End Sub

        ''' <summary>The highlight and shadow colours of a 3D line; the line is drawn flat in its colour.</summary>
        Public Sub New(type As GridLineType, color As Color, highlight As Color, shadow As Color)
            ' The highlight and shadow colours are discarded here, whereas Spread's GridLine keeps
            ' them as its HighlightColor and ShadowColor.
            Me.New(type, color)
        End Sub

        Public ReadOnly Property Type As GridLineType
        Public ReadOnly Property Color As Color
    End Class

    ''' <summary>A named set of sheet colours and styles; S001 also sets each of them on the sheet.</summary>
    Public Class SheetSkin
        ''' <summary>
        ''' Both arguments are dropped by this empty constructor, unlike Spread's SheetSkin, which
        ''' keeps the name and the colour and style settings it is given.
        ''' </summary>
        Public Sub New(name As String, ParamArray settings As Object())
        End Sub
    End Class

    Public Class GroupBarInfo
        Public Property BackColor As Color
    End Class

End Namespace
