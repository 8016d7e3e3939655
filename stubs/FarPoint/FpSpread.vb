' Stand-in for FarPoint.Win.Spread.FpSpread (FarPoint Spread): the grid control. It shows its active
' sheet through a DataGridView it owns, in virtual mode (each cell is read from the sheet when drawn),
' keeps the sheet's active cell, column widths and values in step with the user, and raises
' CellClick, SelectionChanged, ColumnWidthChanged and SubEditorOpening when the user clicks a cell,
' selects, resizes a column or opens a number cell's sub-editor (F4).
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        Private WithEvents grid As New UserGrid()
        Private WithEvents editor As TextBox
        Private inits As Integer, pending, syncing As Boolean
        Private hPolicy, vPolicy As ScrollBarPolicy, leftColumn As Integer = -1

        Public Event CellClick As EventHandler(Of CellClickEventArgs)
        Public Event SelectionChanged As EventHandler(Of SelectionChangedEventArgs)
        Public Event ColumnWidthChanged As EventHandler(Of ColumnWidthChangedEventArgs)
        Public Event SubEditorOpening As EventHandler(Of SubEditorOpeningEventArgs)

        Public Sub New()
            Sheets = New SheetList(Me)
            grid.Dock = DockStyle.Fill
            grid.VirtualMode = True
            grid.AllowUserToAddRows = False
            grid.AllowUserToDeleteRows = False
            grid.EnableHeadersVisualStyles = False
            Controls.Add(grid)
        End Sub

        Public ReadOnly Property Sheets As SheetList

        Public ReadOnly Property ActiveSheet As SheetView
            Get
                ' This stub always shows the first sheet of Sheets and offers no way to pick
                ' another, whereas FarPoint Spread's ActiveSheet follows ActiveSheetIndex, which
                ' can name any sheet in the collection.
                Return If(Sheets.Items.Count > 0, Sheets.Items(0), Nothing)
            End Get
        End Property

        Public Property EditModeReplace As Boolean
        ''' <summary>
        ''' SelectionBlockOptions, ScrollBarTrackPolicy, AllowUserZoom, CellNoteIndicatorVisible and
        ''' VisualStyles are only stored here, and nothing in this stub reads them back, whereas
        ''' FarPoint Spread acts on each of them.
        ''' </summary>
        Public Property SelectionBlockOptions As SelectionBlockOptions
        Public Property ScrollBarTrackPolicy As ScrollBarTrackPolicy
        Public Property AllowUserZoom As Boolean
        Public Property CellNoteIndicatorVisible As Boolean
        Public Property VisualStyles As VisualStyles

        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
            Get
                Return hPolicy
            End Get
            Set(value As ScrollBarPolicy)
                hPolicy = value : RequestSync()
            End Set
        End Property

        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
            Get
                Return vPolicy
            End Get
            Set(value As ScrollBarPolicy)
                vPolicy = value : RequestSync()
            End Set
        End Property

        Public Property BorderStyle As BorderStyle
            Get
                Return grid.BorderStyle
            End Get
            Set(value As BorderStyle)
                grid.BorderStyle = value
            End Set
        End Property

        ''' <summary>Whether Ctrl+C copies the selected cells.</summary>
        Public Property AutoClipboard As Boolean
            Get
                Return grid.ClipboardCopyMode <> DataGridViewClipboardCopyMode.Disable
            End Get
            Set(value As Boolean)
                grid.ClipboardCopyMode = If(value, DataGridViewClipboardCopyMode.EnableWithoutHeaderText, DataGridViewClipboardCopyMode.Disable)
            End Set
        End Property

        ''' <summary>True while the active cell is being edited; setting it starts (or ends) editing there.</summary>
        Public Property EditMode As Boolean
            Get
                Return grid.IsCurrentCellInEditMode
            End Get
            Set(value As Boolean)
                If IsHandleCreated Then SyncLayout()
                If Not value Then
                    grid.EndEdit()
                ElseIf grid.CurrentCell IsNot Nothing Then
                    grid.Focus() : grid.BeginEdit(EditModeReplace)
                End If
            End Set
        End Property

        ''' <summary>Scrolls so that column is the first one left of the frozen columns.</summary>
        Public Sub SetViewportLeftColumn(viewportRow As Integer, viewportColumn As Integer, column As Integer)
            ' This stub ignores viewportRow and viewportColumn and scrolls its single grid,
            ' whereas FarPoint Spread uses them to choose which viewport to scroll.
            leftColumn = column : RequestSync()
        End Sub

        ''' <summary>This grid has a single viewport, which is always the active one.</summary>
        Public Sub SetActiveViewport(sheet As Integer, viewportRow As Integer, viewportColumn As Integer)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            inits += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            inits -= 1 : RequestSync()
        End Sub

        Friend Sub SheetChanged(sheet As SheetView, layout As Boolean)
            If sheet IsNot ActiveSheet Then Return
            If layout Then RequestSync() Else grid.Invalidate()
        End Sub

        ''' <summary>Lays the grid out again once the caller's current changes are done.</summary>
        Friend Sub RequestSync()
            If inits > 0 OrElse pending OrElse Not IsHandleCreated Then Return
            pending = True
            BeginInvoke(New MethodInvoker(AddressOf SyncLayout))
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            SyncLayout()
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            RequestSync()
        End Sub

        Protected Overrides Sub OnTabStopChanged(e As EventArgs)
            MyBase.OnTabStopChanged(e)
            grid.TabStop = TabStop
        End Sub

        ''' <summary>Gives the grid the active sheet's columns, rows, headers and settings.</summary>
        Private Sub SyncLayout()
            pending = False
            Dim s = ActiveSheet
            If s Is Nothing OrElse inits > 0 OrElse IsDisposed Then Return
            syncing = True
            Try
                Dim n = s.ColumnCount
                Dim rebuild = grid.ColumnCount <> n
                For c = 0 To Math.Min(n, grid.ColumnCount) - 1
                    rebuild = rebuild OrElse (TypeOf grid.Columns(c) Is DataGridViewCheckBoxColumn) <> IsCheckColumn(s, c)
                Next
                If rebuild Then
                    grid.Rows.Clear() : grid.Columns.Clear()
                    For c = 0 To n - 1
                        Dim gc As DataGridViewColumn = If(IsCheckColumn(s, c), New DataGridViewCheckBoxColumn(), CType(New DataGridViewTextBoxColumn(), DataGridViewColumn))
                        gc.SortMode = DataGridViewColumnSortMode.NotSortable
                        gc.MinimumWidth = 2
                        grid.Columns.Add(gc)
                    Next
                End If
                For c = n - 1 To 0 Step -1
                    Dim col = s.Columns(c), gc = grid.Columns(c), w = CInt(col.Width), label = s.HeaderCell(col)
                    If w >= 2 AndAlso gc.Width <> w Then gc.Width = w
                    gc.Visible = col.Visible AndAlso w >= 2
                    gc.Resizable = If(col.Resizable, DataGridViewTriState.True, DataGridViewTriState.False)
                    gc.Frozen = c < s.FrozenColumnCount
                    gc.ReadOnly = TypeOf gc Is DataGridViewCheckBoxColumn
                    gc.HeaderText = label.Text
                    gc.HeaderCell.Style = New DataGridViewCellStyle()
                    Apply(gc.HeaderCell.Style, label.BackColor, label.ForeColor, label.Font, label.HorizontalAlignment, label.VerticalAlignment)
                Next

                grid.RowTemplate.Height = Math.Max(CInt(s.Rows.Default.Height), 2)
                If n = 0 Then grid.Rows.Clear() Else If grid.RowCount <> s.RowCount Then grid.RowCount = s.RowCount
                For r = 0 To grid.RowCount - 1
                    Dim row = s.Rows(r), gr = grid.Rows(r), h = CInt(row.Height), vis = row.Visible AndAlso h >= 2
                    If h >= 2 AndAlso gr.Height <> h Then gr.Height = h
                    If gr.Visible <> vis Then
                        If Not vis AndAlso grid.CurrentCellAddress.Y = r Then grid.CurrentCell = Nothing
                        gr.Visible = vis
                    End If
                    gr.Resizable = If(row.Resizable, DataGridViewTriState.True, DataGridViewTriState.False)
                Next

                grid.ColumnHeadersVisible = s.ColumnHeader.Visible
                grid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                grid.ColumnHeadersHeight = Math.Max(CInt(s.ColumnHeader.Rows(0).Height), 4)
                Dim rowHeader = s.RowHeader.Columns(0)
                grid.RowHeadersVisible = s.RowHeader.Visible AndAlso rowHeader.Width >= 4
                If rowHeader.Width >= 4 Then grid.RowHeadersWidth = CInt(rowHeader.Width)
                grid.RowHeadersWidthSizeMode = If(rowHeader.Resizable, DataGridViewRowHeadersWidthSizeMode.EnableResizing, DataGridViewRowHeadersWidthSizeMode.DisableResizing)
                grid.AllowUserToResizeRows = s.Rows.Default.Resizable
                Apply(grid.DefaultCellStyle, s.DefaultStyle)
                Apply(grid.ColumnHeadersDefaultCellStyle, s.ColumnHeader.DefaultStyle)
                Apply(grid.RowHeadersDefaultCellStyle, s.RowHeader.DefaultStyle)

                Dim hLine = s.HorizontalGridLine, vLine = s.VerticalGridLine
                Dim hOn = hLine Is Nothing OrElse hLine.Type <> GridLineType.None, vOn = vLine Is Nothing OrElse vLine.Type <> GridLineType.None
                grid.CellBorderStyle = If(hOn AndAlso vOn, DataGridViewCellBorderStyle.Single, If(hOn, DataGridViewCellBorderStyle.SingleHorizontal, If(vOn, DataGridViewCellBorderStyle.SingleVertical, DataGridViewCellBorderStyle.None)))
                For Each line In {hLine, vLine}
                    If line IsNot Nothing AndAlso Not line.Color.IsEmpty Then grid.GridColor = line.Color
                Next

                grid.ReadOnly = s.OperationMode <> 0
                grid.SelectionMode = If(s.SelectionUnit = SelectionUnit.Row OrElse s.OperationMode = OperationMode.SingleSelect, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
                grid.MultiSelect = s.SelectionPolicy <> SelectionPolicy.Single AndAlso s.OperationMode <> OperationMode.SingleSelect
                grid.ScrollBars = If(hPolicy = ScrollBarPolicy.Never, ScrollBars.None, ScrollBars.Horizontal) Or If(vPolicy = ScrollBarPolicy.Never, ScrollBars.None, ScrollBars.Vertical)
                grid.BackgroundColor = If(s.GrayAreaBackColor.IsEmpty, BackColor, s.GrayAreaBackColor)

                Dim ar = s.ActiveRowIndex, ac = s.ActiveColumnIndex
                If ar >= 0 AndAlso ar < grid.RowCount AndAlso ac >= 0 AndAlso ac < n AndAlso grid.Rows(ar).Visible AndAlso grid.Columns(ac).Visible AndAlso grid.CurrentCellAddress <> New Point(ac, ar) Then
                    grid.CurrentCell = grid(ac, ar)
                End If
                If leftColumn >= s.FrozenColumnCount AndAlso leftColumn < n AndAlso grid.RowCount > 0 AndAlso grid.Columns(leftColumn).Visible Then
                    grid.FirstDisplayedScrollingColumnIndex = leftColumn : leftColumn = -1
                End If
            Finally
                syncing = False
            End Try
            grid.Invalidate()
        End Sub

        Private Shared Function IsCheckColumn(s As SheetView, c As Integer) As Boolean
            Return TypeOf If(s.Columns(c).CellType, s.DefaultStyle.CellType) Is CheckBoxCellType
        End Function

        Private Shared Sub Apply(style As DataGridViewCellStyle, st As StyleInfo)
            Apply(style, st.BackColor, st.ForeColor, st.Font, st.HorizontalAlignment, st.VerticalAlignment)
        End Sub

        Private Shared Sub Apply(style As DataGridViewCellStyle, back As Color, fore As Color, font As Font, h As CellHorizontalAlignment, v As CellVerticalAlignment, Optional number As Boolean = False)
            If Not back.IsEmpty Then style.BackColor = back
            If Not fore.IsEmpty Then style.ForeColor = fore
            If font IsNot Nothing Then style.Font = font
            If h <> 0 OrElse v <> 0 OrElse number Then
                Dim across = If(h = CellHorizontalAlignment.Center, 2, If(h = CellHorizontalAlignment.Right OrElse h = 0 AndAlso number, 4, 1))
                style.Alignment = CType(If(v = CellVerticalAlignment.Bottom, 256, 16) * across, DataGridViewContentAlignment)
            End If
        End Sub

        Private Function InSheet(row As Integer, column As Integer) As Boolean
            Dim s = ActiveSheet
            Return s IsNot Nothing AndAlso row >= 0 AndAlso column >= 0 AndAlso row < s.RowCount AndAlso column < s.ColumnCount
        End Function

        Private Sub grid_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs) Handles grid.CellValueNeeded
            If Not InSheet(e.RowIndex, e.ColumnIndex) Then Return
            Dim s = ActiveSheet, cell = s.Peek(e.RowIndex, e.ColumnIndex)
            Dim v = If(cell Is Nothing, Nothing, cell.Value)
            If TypeOf grid.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                e.Value = CheckBoxCellType.Checked(v)
            Else
                e.Value = CellTypeBase.FormatWith(s.GetCellType(e.RowIndex, e.ColumnIndex), v)
            End If
        End Sub

        Private Sub grid_CellValuePushed(sender As Object, e As DataGridViewCellValueEventArgs) Handles grid.CellValuePushed
            If InSheet(e.RowIndex, e.ColumnIndex) Then ActiveSheet.Cells(e.RowIndex, e.ColumnIndex).Text = Convert.ToString(e.Value)
        End Sub

        Private Sub grid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles grid.CellFormatting
            If Not InSheet(e.RowIndex, e.ColumnIndex) Then Return
            Dim s = ActiveSheet, cell = s.Peek(e.RowIndex, e.ColumnIndex), col = s.Columns(e.ColumnIndex)
            Dim back = s.Rows(e.RowIndex).BackColor
            If back.IsEmpty Then back = col.BackColor
            Dim h = col.HorizontalAlignment, v = col.VerticalAlignment, f = col.Font, fore = Color.Empty, number = False
            If cell IsNot Nothing Then
                If Not cell.BackColor.IsEmpty Then back = cell.BackColor
                If cell.HorizontalAlignment <> 0 Then h = cell.HorizontalAlignment
                If cell.VerticalAlignment <> 0 Then v = cell.VerticalAlignment
                f = If(cell.Font, f) : fore = cell.ForeColor
                number = IsNumeric(cell.Value) AndAlso Not TypeOf cell.Value Is String AndAlso Not TypeOf cell.Value Is Boolean
            End If
            If h = 0 Then h = s.DefaultStyle.HorizontalAlignment
            If v = 0 Then v = s.DefaultStyle.VerticalAlignment
            Apply(e.CellStyle, back, fore, f, h, v, number)
        End Sub

        ''' <summary>Mono's grid draws no text whose font line is taller than the cell (14.25pt in 24px rows): such text is drawn here, centred.</summary>
        Private Sub grid_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles grid.CellPainting
            Dim text = TryCast(e.FormattedValue, String), a = CInt(e.CellStyle.Alignment)
            If String.IsNullOrEmpty(text) OrElse e.CellStyle.Font.Height <= e.CellBounds.Height - 2 OrElse grid.IsCurrentCellInEditMode AndAlso grid.CurrentCellAddress = New Point(e.ColumnIndex, e.RowIndex) Then Return
            e.Paint(e.ClipBounds, e.PaintParts And Not DataGridViewPaintParts.ContentForeground)
            Dim flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix Or If((a And &H222) <> 0, TextFormatFlags.HorizontalCenter, If((a And &H444) <> 0, TextFormatFlags.Right, TextFormatFlags.Left))
            Dim fore = If((e.State And DataGridViewElementStates.Selected) <> 0 AndAlso e.RowIndex >= 0, e.CellStyle.SelectionForeColor, e.CellStyle.ForeColor)
            TextRenderer.DrawText(e.Graphics, text, e.CellStyle.Font, New Rectangle(e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Width - 2, e.CellBounds.Height - 1), fore, flags)
            e.Handled = True
        End Sub

        ''' <summary>Cells are typed into unless the sheet or the cell's type says otherwise; check boxes are ticked by clicking.</summary>
        Private Sub grid_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles grid.CellBeginEdit
            Dim t = ActiveSheet.GetCellType(e.RowIndex, e.ColumnIndex)
            e.Cancel = ActiveSheet.OperationMode <> 0 OrElse t IsNot Nothing AndAlso Not t.Editable
        End Sub

        Private Sub grid_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles grid.EditingControlShowing
            editor = TryCast(e.Control, TextBox)
            Dim t = TryCast(ActiveSheet.GetCellType(grid.CurrentCellAddress.Y, grid.CurrentCellAddress.X), TextCellType)
            If editor IsNot Nothing Then editor.MaxLength = If(t Is Nothing, 32767, t.MaxLength)
        End Sub

        Private Sub editor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles editor.KeyPress
            Dim t = ActiveSheet.GetCellType(grid.CurrentCellAddress.Y, grid.CurrentCellAddress.X)
            Dim text = TryCast(t, TextCellType)
            Dim allowed = If(TypeOf t Is NumberCellType, "0123456789.-", If(text IsNot Nothing AndAlso text.CharacterSet = CharacterSet.Numeric, "0123456789", Nothing))
            If allowed IsNot Nothing AndAlso Not Char.IsControl(e.KeyChar) AndAlso allowed.IndexOf(e.KeyChar) < 0 Then e.Handled = True
        End Sub

        Private Sub grid_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grid.CellMouseClick
            If Not InSheet(e.RowIndex, e.ColumnIndex) Then Return
            If e.Button = MouseButtons.Left Then Toggle(e.RowIndex, e.ColumnIndex)
            RaiseEvent CellClick(Me, New CellClickEventArgs(e.RowIndex, e.ColumnIndex, False))
        End Sub

        Private Sub grid_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grid.ColumnHeaderMouseClick
            If InSheet(0, e.ColumnIndex) Then RaiseEvent CellClick(Me, New CellClickEventArgs(0, e.ColumnIndex, True))
        End Sub

        Private Sub grid_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grid.RowHeaderMouseClick
            If InSheet(e.RowIndex, 0) Then RaiseEvent CellClick(Me, New CellClickEventArgs(e.RowIndex, -1, False))
        End Sub

        Private Sub grid_KeyDown(sender As Object, e As KeyEventArgs) Handles grid.KeyDown
            Dim at = grid.CurrentCellAddress
            If e.KeyCode = Keys.Space Then Toggle(at.Y, at.X)
            If e.KeyCode = Keys.F4 AndAlso InSheet(at.Y, at.X) Then OpenSubEditor(at.Y, at.X)
        End Sub

        ''' <summary>Ticks or clears a check box cell of a sheet that is edited.</summary>
        Private Sub Toggle(row As Integer, column As Integer)
            If Not InSheet(row, column) OrElse ActiveSheet.OperationMode <> 0 Then Return
            If Not TypeOf ActiveSheet.GetCellType(row, column) Is CheckBoxCellType Then Return
            Dim cell = ActiveSheet.Cells(row, column)
            cell.Value = Not CheckBoxCellType.Checked(cell.Value)
        End Sub

        ''' <summary>A number cell's sub-editor: a spin box within the cell's limits; Enter puts its value in the cell.</summary>
        Private Sub OpenSubEditor(row As Integer, column As Integer)
            Dim s = ActiveSheet, t = TryCast(s.GetCellType(row, column), NumberCellType)
            If t Is Nothing OrElse s.OperationMode <> 0 Then Return
            Dim e As New SubEditorOpeningEventArgs(row, column)
            RaiseEvent SubEditorOpening(Me, e)
            If e.Cancel Then Return
            Dim box As New NumericUpDown With {.DecimalPlaces = Math.Max(t.DecimalPlaces, 0), .Minimum = CDec(Math.Max(t.MinimumValue, -1.0E+28)), .Maximum = CDec(Math.Min(t.MaximumValue, 1.0E+28))}
            Dim cell = s.Cells(row, column)
            If IsNumeric(cell.Value) Then box.Value = Math.Min(Math.Max(CDec(cell.Value), box.Minimum), box.Maximum)
            Dim rect = grid.GetCellDisplayRectangle(column, row, False)
            Dim drop As New ToolStripDropDown()
            drop.Items.Add(New ToolStripControlHost(box) With {.AutoSize = False, .Size = New Size(Math.Max(rect.Width, 80), box.Height)})
            AddHandler box.KeyDown, Sub(o, k)
                                        If k.KeyCode = Keys.Enter Then cell.Value = CDbl(box.Value) : drop.Close()
                                    End Sub
            drop.Show(grid, rect.Left, rect.Bottom)
            box.Focus() : box.Select(0, box.Text.Length)
        End Sub

        Private Sub grid_CurrentCellChanged(sender As Object, e As EventArgs) Handles grid.CurrentCellChanged
            Dim at = grid.CurrentCellAddress
            If Not syncing AndAlso InSheet(at.Y, at.X) Then ActiveSheet.Follow(at.Y, at.X)
        End Sub

        Private Sub grid_SelectionChanged(sender As Object, e As EventArgs) Handles grid.SelectionChanged
            Dim at = grid.CurrentCellAddress
            If syncing OrElse Not grid.UserInput OrElse Not InSheet(at.Y, at.X) Then Return
            ActiveSheet.Follow(at.Y, at.X)
            ' The range carries only the active cell's row in this stub, whereas FarPoint Spread's
            ' CellRange also gives the column and the block's row and column counts.
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(New CellRange(at.Y)))
        End Sub

        Private Sub grid_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles grid.ColumnWidthChanged
            If syncing OrElse ActiveSheet Is Nothing OrElse e.Column.Index >= ActiveSheet.ColumnCount Then Return
            ActiveSheet.Columns(e.Column.Index).Width = e.Column.Width
            ' The event data is empty in this stub, whereas FarPoint Spread's
            ' ColumnWidthChangedEventArgs names the columns whose width changed.
            RaiseEvent ColumnWidthChanged(Me, New ColumnWidthChangedEventArgs())
        End Sub
    End Class

    ''' <summary>The grid on screen; it tells whether a change comes from the user's mouse or keys.</summary>
    Friend Class UserGrid
        Inherits DataGridView

        Friend UserInput As Boolean

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If Not ContainsFocus Then Focus()
            UserInput = True
            Try
                MyBase.OnMouseDown(e)
            Finally
                UserInput = False
            End Try
        End Sub

        Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
            UserInput = True
            Try
                Return MyBase.ProcessDataGridViewKey(e)
            Finally
                UserInput = False
            End Try
        End Function
    End Class

    ''' <summary>The sheets of a grid; the first is the one shown.</summary>
    Public Class SheetList
        Private ReadOnly owner As FpSpread
        Friend ReadOnly Items As New List(Of SheetView)

        Friend Sub New(owner As FpSpread)
            Me.owner = owner
        End Sub

        Public Sub AddRange(sheets As SheetView())
            For Each s In sheets
                s.Owner = owner : Items.Add(s)
            Next
            owner.RequestSync()
        End Sub
    End Class

End Namespace
