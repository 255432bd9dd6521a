' Stand-in for the commercial Infragistics control library, written from this program's calls:
' only the types and members that src/ uses, built on System.Windows.Forms. The looks set here
' are held, not applied.
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinEditors

Namespace Infragistics.Win.UltraWinGrid

    Public Enum AutoFitStyle
        None
        ResizeAllColumns
    End Enum

    Public Enum CellClickAction
        [Default]
        RowSelect
        Edit
    End Enum

    Public Enum ColumnStyle
        [Default]
        DropDownList
    End Enum

    Public Enum ButtonDisplayStyle
        [Default]
        Always
    End Enum

    Public Enum RowSizing
        AutoFree
    End Enum

    Public Enum PerformAutoSizeType
        VisibleRows
    End Enum

    Public Enum HeaderClickAction
        SortMulti
    End Enum

    Public Enum HeaderPlacement
        FixedOnTop
    End Enum

    Public Enum ScrollBounds
        ScrollToFill
    End Enum

    Public Enum ScrollStyle
        Immediate
    End Enum

    Public Enum ViewStyleBand
        OutlookGroupBy
    End Enum

    Public Enum UpdateMode
        OnRowChange
    End Enum

    Public Class GroupByBox
        Public Property Appearance As Appearance
        Public Property BandLabelAppearance As Appearance
        Public Property PromptAppearance As Appearance
        Public Property BorderStyle As UIElementBorderStyle
        Public Property Hidden As Boolean
    End Class

    Public Class UltraGridOverride
        Public Property ActiveCellAppearance As Appearance
        Public Property CardAreaAppearance As Appearance
        Public Property CellAppearance As Appearance
        Public Property GroupByRowAppearance As Appearance
        Public Property HeaderAppearance As Appearance
        Public Property RowAppearance As Appearance
        Public Property TemplateAddRowAppearance As Appearance
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property CellClickAction As CellClickAction
        Public Property CellPadding As Integer
        Public Property HeaderClickAction As HeaderClickAction
        Public Property HeaderPlacement As HeaderPlacement
        Public Property RowSelectors As DefaultableBoolean
        Public Property RowSizing As RowSizing
    End Class

    Public Class UltraGridLayout
        Public Property Appearance As Appearance
        Public Property BorderStyle As UIElementBorderStyle
        Public Property CaptionVisible As DefaultableBoolean
        Public Property DefaultSelectedBackColor As Color
        Public Property DefaultSelectedForeColor As Color
        Public ReadOnly Property GroupByBox As New GroupByBox
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public ReadOnly Property Override As New UltraGridOverride
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
        Public Property ViewStyleBand As ViewStyleBand
        Public Property AutoFitStyle As AutoFitStyle
        Public ReadOnly Property Bands As New KeyedItems(Of UltraGridBand)(Function(band) band.Key)
    End Class

    Public Class ColumnHeader
        Public Property Caption As String
    End Class

    Public Class UltraGridColumn
        Friend ReadOnly DataType As Type

        Friend Sub New(column As DataColumn)
            Key = column.ColumnName
            DataType = column.DataType
            Header.Caption = Key
        End Sub

        Public ReadOnly Property Key As String
        Public ReadOnly Property Header As New ColumnHeader
        Public Property Hidden As Boolean
        Public Property CellClickAction As CellClickAction
        Public Property Style As ColumnStyle
        Public Property ButtonDisplayStyle As ButtonDisplayStyle
        Public Property ValueList As ValueList
        Public Property DefaultCellValue As Object
        Public Property Width As Integer = 100
        Public Property MinWidth As Integer
        Public Property MaxWidth As Integer
    End Class

    ''' <summary>The columns of one table of the DataSet, and the relation that leads to it.</summary>
    Public Class UltraGridBand
        Friend ReadOnly Grid As UltraGrid
        Friend ReadOnly ParentBand As UltraGridBand
        Friend ReadOnly Relation As DataRelation

        Friend Sub New(grid As UltraGrid, key As String, table As DataTable, parentBand As UltraGridBand, relation As DataRelation)
            Me.Grid = grid
            Me.Key = key
            Me.ParentBand = parentBand
            Me.Relation = relation
            For Each column As DataColumn In table.Columns
                Columns.Add(New UltraGridColumn(column))
            Next
        End Sub

        Public ReadOnly Property Key As String
        Public ReadOnly Property Columns As New KeyedItems(Of UltraGridColumn)(Function(column) column.Key)
        Public ReadOnly Property Override As New UltraGridOverride
        Public Property ColHeadersVisible As Boolean = True

        Friend ReadOnly Property VisibleColumns As List(Of UltraGridColumn)
            Get
                Return Columns.Where(Function(column) Not column.Hidden).ToList()
            End Get
        End Property

        Friend ReadOnly Property Indent As Integer
            Get
                Return If(ParentBand Is Nothing, 0, ParentBand.Indent + 20)
            End Get
        End Property

        ''' <summary>Sizes the visible columns to their header and the text of the band's rows there are.</summary>
        Public Sub PerformAutoResizeColumns(flag As Boolean, autoSizeType As PerformAutoSizeType)
            ' The flag and autoSizeType arguments are ignored. Every row of the band is measured,
            ' in view or not, whereas the real grid, given VisibleRows, sizes only to the rows in
            ' view.
            For Each column As UltraGridColumn In VisibleColumns
                Dim texts As IEnumerable(Of String) = Grid.AllRows().Where(Function(row) row.Band Is Me).Select(Function(row) row.Cells(column.Key).Text)
                If ColHeadersVisible Then
                    texts = texts.Append(column.Header.Caption)
                End If
                column.Width = texts.Select(Function(text) TextRenderer.MeasureText(text, Grid.Font).Width).DefaultIfEmpty(0).Max() + 8
            Next
        End Sub

        ''' <summary>Shares width among the visible columns, each within its MinWidth..MaxWidth.</summary>
        Friend Sub FitColumns(width As Integer)
            Dim free As List(Of UltraGridColumn) = VisibleColumns
            Do
                Dim share As Integer = width \ Math.Max(free.Count, 1)
                Dim bound As UltraGridColumn = free.FirstOrDefault(Function(column) share < column.MinWidth OrElse (column.MaxWidth > 0 AndAlso share > column.MaxWidth))
                If bound Is Nothing Then
                    free.ForEach(Sub(column) column.Width = share)
                    Return
                End If
                bound.Width = Math.Max(bound.MinWidth, Math.Min(share, bound.MaxWidth))
                width -= bound.Width
                free.Remove(bound)
            Loop
        End Sub
    End Class

    Public Class UltraGridRow
        Friend ReadOnly DataRow As DataRow
        Friend ReadOnly ParentRow As UltraGridRow
        Friend ReadOnly ChildRows As New List(Of UltraGridRow)
        Friend Selected As Boolean
        Friend Bounds As Rectangle

        Friend Sub New(band As UltraGridBand, dataRow As DataRow, parentRow As UltraGridRow)
            Me.Band = band
            Me.DataRow = dataRow
            Me.ParentRow = parentRow
            Height = band.Grid.LineHeight
            For Each column As UltraGridColumn In band.Columns
                Cells.Add(New UltraGridCell(Me, column))
            Next
        End Sub

        Public ReadOnly Property Band As UltraGridBand
        Public ReadOnly Property Cells As New KeyedItems(Of UltraGridCell)(Function(cell) cell.Column.Key)
        Public Property Height As Integer

        Friend ReadOnly Property Siblings As List(Of UltraGridRow)
            Get
                Return If(ParentRow Is Nothing, Band.Grid.Rows, ParentRow.ChildRows)
            End Get
        End Property
    End Class

    Public Class UltraGridCell
        Friend Bounds As Rectangle

        Friend Sub New(row As UltraGridRow, column As UltraGridColumn)
            Me.Row = row
            Me.Column = column
        End Sub

        Public ReadOnly Property Row As UltraGridRow
        Public ReadOnly Property Column As UltraGridColumn
        Public Property EditorComponent As UltraControlContainerEditor

        Friend Property Value As Object
            Get
                Return Row.DataRow(Column.Key)
            End Get
            Set(value As Object)
                Row.DataRow(Column.Key) = value
            End Set
        End Property

        ''' <summary>The column's, else the band's, else the layout's CellClickAction.</summary>
        Friend ReadOnly Property ClickAction As CellClickAction
            Get
                For Each action As CellClickAction In {Column.CellClickAction, Row.Band.Override.CellClickAction, Row.Band.Grid.DisplayLayout.Override.CellClickAction}
                    If action <> CellClickAction.Default Then
                        Return action
                    End If
                Next
                Return CellClickAction.Default
            End Get
        End Property

        ''' <summary>The value as text, or the DisplayText of its item in the column's ValueList.</summary>
        Friend ReadOnly Property Text As String
            Get
                Dim objValue As Object = Value
                If Convert.IsDBNull(objValue) Then
                    Return ""
                End If
                Dim item As ValueListItem = Column.ValueList?.Find(objValue)
                If item IsNot Nothing Then
                    Return item.DisplayText
                ElseIf TypeOf objValue Is Date Then
                    ' As the Date type shows itself: the date alone when its time is midnight.
                    Return DirectCast(objValue, Date).ToString(If(DirectCast(objValue, Date).TimeOfDay = TimeSpan.Zero, "d", "G"))
                End If
                Return objValue.ToString()
            End Get
        End Property
    End Class

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs

        Friend Sub New(layout As UltraGridLayout)
            Me.Layout = layout
        End Sub

        Public ReadOnly Property Layout As UltraGridLayout
    End Class

    Public Class InitializeRowEventArgs
        Inherits EventArgs

        Friend Sub New(row As UltraGridRow, reInitialize As Boolean)
            Me.Row = row
            Me.ReInitialize = reInitialize
        End Sub

        Public ReadOnly Property Row As UltraGridRow
        Public ReadOnly Property ReInitialize As Boolean
    End Class

    Public Class CellEventArgs
        Inherits EventArgs

        Friend Sub New(cell As UltraGridCell)
            Me.Cell = cell
        End Sub

        Public ReadOnly Property Cell As UltraGridCell
    End Class

    ''' <summary>
    ''' Shows the rows of a DataSet's tables, child rows beneath their parent row, and edits them
    ''' in place: a text box, a drop-down list, or a cell's UltraControlContainerEditor.
    ''' </summary>
    Public Class UltraGrid
        Inherits Control
        Implements ISupportInitialize

        Private Const SelectorWidth As Integer = 16
        Private Const ButtonWidth As Integer = 18

        Friend ReadOnly Rows As New List(Of UltraGridRow)

        Private mDataSource As Object
        Private mEditCell As UltraGridCell
        Private mEditor As Control
        Private mblnTyped As Boolean

        Public Event InitializeLayout(sender As Object, e As InitializeLayoutEventArgs)
        Public Event InitializeRow(sender As Object, e As InitializeRowEventArgs)
        Public Event AfterCellUpdate(sender As Object, e As CellEventArgs)
        Public Event CellChange(sender As Object, e As CellEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.Selectable Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public ReadOnly Property DisplayLayout As New UltraGridLayout
        Public Property UpdateMode As UpdateMode

        ''' <summary>Makes the bands of the DataSet, raises InitializeLayout, then makes the rows.</summary>
        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                mDataSource = value
                DisplayLayout.Bands.Clear()
                Rows.Clear()
                ' Only a DataSet is accepted here, cast without a check, and only its first table
                ' without a parent relation becomes the top band; the real UltraGrid also binds to
                ' a DataTable or another list.
                Dim tblTop As DataTable = DirectCast(value, DataSet).Tables.Cast(Of DataTable)().First(Function(table) table.ParentRelations.Count = 0)
                AddBand(tblTop.TableName, tblTop, Nothing, Nothing)
                RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(DisplayLayout))
                For Each dataRow As DataRow In tblTop.Rows
                    AddRow(DisplayLayout.Bands(0), dataRow, Nothing)
                Next
                Invalidate()
            End Set
        End Property

        Friend ReadOnly Property LineHeight As Integer
            Get
                Return Font.Height + 8
            End Get
        End Property

        Private Sub AddBand(key As String, table As DataTable, parentBand As UltraGridBand, relation As DataRelation)
            Dim band As New UltraGridBand(Me, key, table, parentBand, relation)
            DisplayLayout.Bands.Add(band)
            For Each childRelation As DataRelation In table.ChildRelations
                AddBand(childRelation.RelationName, childRelation.ChildTable, band, childRelation)
            Next
        End Sub

        Private Sub AddRow(band As UltraGridBand, dataRow As DataRow, parentRow As UltraGridRow)
            Dim row As New UltraGridRow(band, dataRow, parentRow)
            row.Siblings.Add(row)
            RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(row, False))
            For Each childBand As UltraGridBand In DisplayLayout.Bands.Where(Function(other) other.ParentBand Is band)
                For Each childDataRow As DataRow In dataRow.GetChildRows(childBand.Relation)
                    AddRow(childBand, childDataRow, row)
                Next
            Next
        End Sub

        ''' <summary>Every row, each followed by its child rows.</summary>
        Friend Function AllRows(Optional rowList As List(Of UltraGridRow) = Nothing) As IEnumerable(Of UltraGridRow)
            Return If(rowList, Rows).SelectMany(Function(row) {row}.Concat(AllRows(row.ChildRows)))
        End Function

        ''' <summary>Places the headers, rows and cells from the top; draws them when g is given.</summary>
        Private Sub Arrange(g As Graphics)
            Dim intSelector As Integer = If(DisplayLayout.Override.RowSelectors = DefaultableBoolean.True, SelectorWidth, 0)
            If DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns Then
                For Each band As UltraGridBand In DisplayLayout.Bands
                    band.FitColumns(ClientSize.Width - band.Indent - intSelector)
                Next
            End If
            Dim intTop As Integer = 0
            ' Every child row is laid out and drawn beneath its parent, with no expansion
            ' indicator. The real grid shows child rows collapsed until they are expanded.
            For Each row As UltraGridRow In AllRows()
                Dim intLeft As Integer = row.Band.Indent + intSelector
                If row.Band.ColHeadersVisible AndAlso row.Siblings(0) Is row Then
                    If g IsNot Nothing Then
                        DrawHeaders(g, row.Band, New Point(intLeft, intTop))
                    End If
                    intTop += LineHeight
                End If
                For Each cell As UltraGridCell In row.Cells
                    cell.Bounds = If(cell.Column.Hidden, Rectangle.Empty, New Rectangle(intLeft, intTop, cell.Column.Width, row.Height))
                    intLeft += cell.Bounds.Width
                    If g IsNot Nothing AndAlso Not cell.Column.Hidden Then
                        DrawCell(g, cell)
                    End If
                Next
                row.Bounds = New Rectangle(row.Band.Indent, intTop, intLeft - row.Band.Indent, row.Height)
                If g IsNot Nothing AndAlso intSelector > 0 Then
                    g.FillRectangle(If(row.Selected, SystemBrushes.Highlight, SystemBrushes.Control), row.Bounds.X, intTop, intSelector, row.Height)
                    g.DrawRectangle(SystemPens.ControlDark, row.Bounds.X, intTop, intSelector - 1, row.Height - 1)
                End If
                intTop += row.Height
            Next
            If mEditCell IsNot Nothing Then
                mEditor.Bounds = mEditCell.Bounds
            End If
        End Sub

        Private Sub DrawHeaders(g As Graphics, band As UltraGridBand, at As Point)
            For Each column As UltraGridColumn In band.VisibleColumns
                Dim rectHeader As New Rectangle(at, New Size(column.Width, LineHeight))
                g.FillRectangle(SystemBrushes.Control, rectHeader)
                g.DrawRectangle(SystemPens.ControlDark, rectHeader.X, rectHeader.Y, rectHeader.Width - 1, rectHeader.Height - 1)
                TextRenderer.DrawText(g, column.Header.Caption, Font, rectHeader, SystemColors.ControlText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                at.X += column.Width
            Next
        End Sub

        Private Sub DrawCell(g As Graphics, cell As UltraGridCell)
            Dim rectCell As Rectangle = cell.Bounds
            g.FillRectangle(If(cell.Row.Selected, SystemBrushes.Highlight, SystemBrushes.Window), rectCell)
            If cell Is mEditCell Then
                Return
            End If
            If cell.EditorComponent IsNot Nothing Then
                cell.EditorComponent.Render(g, cell.Value, rectCell)
            Else
                Dim rectText As Rectangle = rectCell
                If cell.Column.Style = ColumnStyle.DropDownList AndAlso cell.Column.ButtonDisplayStyle = ButtonDisplayStyle.Always Then
                    ControlPaint.DrawComboButton(g, rectCell.Right - ButtonWidth, rectCell.Y, ButtonWidth, rectCell.Height, ButtonState.Normal)
                    rectText.Width -= ButtonWidth
                End If
                TextRenderer.DrawText(g, cell.Text, Font, rectText, If(cell.Row.Selected, SystemColors.HighlightText, SystemColors.WindowText), TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            End If
            g.DrawRectangle(Pens.Silver, rectCell.X, rectCell.Y, rectCell.Width - 1, rectCell.Height - 1)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Arrange(e.Graphics)
        End Sub

        ''' <summary>
        ''' Leaves the cell in edit, then does what the clicked cell's CellClickAction says: Edit puts
        ''' it in edit, anything else, or a click on the row selector, selects the row.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            ExitEdit()
            Arrange(Nothing)
            Dim row As UltraGridRow = AllRows().FirstOrDefault(Function(other) other.Bounds.Contains(e.Location))
            Dim cell As UltraGridCell = row?.Cells.FirstOrDefault(Function(other) other.Bounds.Contains(e.Location))
            Dim blnEdit As Boolean = cell IsNot Nothing AndAlso cell.ClickAction = CellClickAction.Edit
            For Each other As UltraGridRow In AllRows()
                other.Selected = other Is row AndAlso Not blnEdit
            Next
            If blnEdit Then
                EnterEdit(cell)
            End If
            Invalidate()
        End Sub

        ''' <summary>Delete deletes the selected rows from the DataSet and from the grid.</summary>
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode <> Keys.Delete Then
                Return
            End If
            ' Selected rows are deleted at once; the real grid by default first asks the user to
            ' confirm the deletion.
            For Each row As UltraGridRow In AllRows().Where(Function(other) other.Selected).ToList()
                row.DataRow.Delete()
                row.Siblings.Remove(row)
            Next
            Invalidate()
        End Sub

        Private Sub EnterEdit(cell As UltraGridCell)
            mEditCell = cell
            If cell.EditorComponent IsNot Nothing Then
                cell.EditorComponent.EditingValue = cell.Value
                mEditor = cell.EditorComponent.EditingControl
            ElseIf cell.Column.Style = ColumnStyle.DropDownList AndAlso cell.Column.ValueList IsNot Nothing Then
                Dim items As ValueListItemsCollection = cell.Column.ValueList.ValueListItems
                Dim cboItems As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
                cboItems.Items.AddRange(items.Select(Function(item) item.DisplayText).ToArray())
                cboItems.SelectedIndex = items.IndexOf(cell.Column.ValueList.Find(cell.Value))
                AddHandler cboItems.SelectedIndexChanged, Sub()
                                                              RaiseEvent CellChange(Me, New CellEventArgs(cell))
                                                              Write(cell, items(cboItems.SelectedIndex).DataValue)
                                                          End Sub
                mEditor = cboItems
            Else
                Dim txtCell As New TextBox With {.Text = cell.Text}
                AddHandler txtCell.TextChanged, Sub()
                                                    mblnTyped = True
                                                    RaiseEvent CellChange(Me, New CellEventArgs(cell))
                                                End Sub
                AddHandler txtCell.KeyDown, Sub(sender As Object, e As KeyEventArgs)
                                                If e.KeyCode = Keys.Enter Then
                                                    ExitEdit()
                                                End If
                                            End Sub
                mEditor = txtCell
            End If
            mEditor.Bounds = cell.Bounds
            Controls.Add(mEditor)
            mEditor.Focus()
        End Sub

        ''' <summary>Writes what was edited into the cell; typed text that doesn't convert is refused.</summary>
        Private Sub ExitEdit()
            Dim cell As UltraGridCell = mEditCell
            If cell Is Nothing Then
                Return
            End If
            mEditCell = Nothing
            Controls.Remove(mEditor)
            If cell.EditorComponent IsNot Nothing Then
                Write(cell, cell.EditorComponent.EditingValue)
            ElseIf mblnTyped Then
                Try
                    Write(cell, mEditor.Text)
                Catch ex As FormatException
                    MessageBox.Show("'" & mEditor.Text & "' is not a valid " & cell.Column.Header.Caption & "; the old value stays.", cell.Column.Header.Caption)
                End Try
                mblnTyped = False
            End If
            If cell.EditorComponent Is Nothing Then
                mEditor.Dispose()
            End If
            mEditor = Nothing
            Invalidate()
        End Sub

        Private Sub Write(cell As UltraGridCell, value As Object)
            ' The value goes straight into the DataRow when the cell is left, and UpdateMode is
            ' never read. The real grid with OnRowChange commits to the data source only when the
            ' active row changes.
            cell.Value = Convert.ChangeType(value, cell.Column.DataType)
            RaiseEvent AfterCellUpdate(Me, New CellEventArgs(cell))
            RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(cell.Row, True))
            Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
