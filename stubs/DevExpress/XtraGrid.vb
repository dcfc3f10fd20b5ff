' Stand-in for DevExpress WinForms (XtraGrid), written from the program's callers; built on System.Windows.Forms (DataGridView).
Imports System.Collections
Imports System.Data
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraLayout

Namespace DevExpress.XtraGrid

#Region "Summaries, levels, repository"
    Public Class GridSummaryItem
        Public Sub New()
        End Sub

        Public Sub New(summaryType As SummaryItemType, fieldName As String, displayFormat As String)
            Me.SummaryType = summaryType
            Me.FieldName = fieldName
            Me.DisplayFormat = displayFormat
        End Sub

        Public Property SummaryType As SummaryItemType
        Public Property FieldName As String = ""
        Public Property DisplayFormat As String = ""
    End Class

    Public Class GridColumnSummaryItem
        Inherits GridSummaryItem

        Public Sub New(summaryType As SummaryItemType)
            Me.SummaryType = summaryType
        End Sub

        Public Sub New(summaryType As SummaryItemType, fieldName As String, displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
        End Sub
    End Class

    Public Class GridGroupSummaryItem
        Inherits GridSummaryItem

        Public Sub New(summaryType As SummaryItemType, fieldName As String, showInColumn As GridColumn, displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
            ShowInGroupColumnFooter = showInColumn
        End Sub

        Public Property ShowInGroupColumnFooter As GridColumn
    End Class

    ''' <summary>A detail level: RelationName is a DataRelation of the master table; LevelTemplate is the view that shows its child rows.</summary>
    Public Class GridLevelNode
        Public Property RelationName As String = ""
        Public Property LevelTemplate As BaseView
        Public ReadOnly Property Nodes As New DXCollection(Of GridLevelNode)
    End Class

    Public Class RepositoryItemCollection
        Inherits DXCollection(Of RepositoryItem)

        ''' <summary>Creates, adds and returns the repository item for an editor name ("CheckEdit" gives a RepositoryItemCheckEdit).</summary>
        Public Overloads Function Add(editorName As String) As RepositoryItem
            Dim item As RepositoryItem
            Select Case editorName
                Case "CheckEdit" : item = New RepositoryItemCheckEdit()
                Case "PictureEdit" : item = New RepositoryItemPictureEdit()
                Case "ProgressBar" : item = New RepositoryItemProgressBar()
                Case "ComboBoxEdit" : item = New RepositoryItemComboBox()
                Case "ImageComboBoxEdit" : item = New RepositoryItemImageComboBox()
                Case "SpinEdit" : item = New RepositoryItemSpinEdit()
                Case Else : item = New RepositoryItemTextEdit()
            End Select
            Add(item)
            Return item
        End Function
    End Class
#End Region

    ''' <summary>
    ''' UserControl hosting a DataGridView driven by MainView, a find panel above it and, when a LevelTree node's RelationName is a
    ''' child relation of the bound table, a second DataGridView below (driven by the node's LevelTemplate) showing the focused master row's child rows.
    ''' </summary>
    Public Class GridControl
        Inherits UserControl
        Implements ISupportInitialize
        Public Const InvalidRowHandle As Integer = Integer.MinValue
        Private ReadOnly _grid As DataGridView = NewGrid(DockStyle.Fill)
        Private ReadOnly _detail As DataGridView = NewGrid(DockStyle.Bottom)
        Private ReadOnly _split As New Splitter With {.Dock = DockStyle.Bottom, .Visible = False}
        Private ReadOnly _find As New Panel With {.Dock = DockStyle.Top, .Height = 28, .Visible = False, .Padding = New Padding(4, 3, 4, 3)}
        Private ReadOnly _findBox As New TextBox With {.Dock = DockStyle.Fill}
        Private _source As Object
        Private _main As BaseView
        Private _detailView As ColumnView
        Private _relation As String
        Private _init As Integer

        Public Sub New()
            _detail.Height = 160
            _detail.Visible = False
            _find.Controls.Add(_findBox)
            _find.Controls.Add(New Label With {.Text = "Buscar:", .AutoSize = True, .Dock = DockStyle.Left})
            Controls.AddRange(New Control() {_grid, _split, _detail, _find})
            AddHandler _findBox.TextChanged, Sub() If TypeOf _main Is ColumnView Then DirectCast(_main, ColumnView).FindFilterText = _findBox.Text
        End Sub

        Private Shared Function NewGrid(dock As DockStyle) As DataGridView
            Dim g As New DataGridView With {.Dock = dock, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AutoGenerateColumns = False,
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .BackgroundColor = SystemColors.Window}
            AddHandler g.DataError, Sub(s, e) e.ThrowException = False
            Return g
        End Function

        Public ReadOnly Property LevelTree As New GridLevelNode
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
        Public ReadOnly Property ViewCollection As New DXCollection(Of BaseView)
        Public Property MenuManager As Object

        ''' <summary>DataTable, DataView, DataSet (first table), IListSource or list; Nothing empties the grid.</summary>
        Public Property DataSource As Object
            Get
                Return _source
            End Get
            Set(value As Object)
                _source = value
                Reload()
            End Set
        End Property

        Public Property MainView As BaseView
            Get
                Return _main
            End Get
            Set(value As BaseView)
                If _main IsNot value Then TryCast(_main, ColumnView)?.Detach()
                _main = value
                If value IsNot Nothing AndAlso value.GridControl Is Nothing Then value.GridControl = Me
                Reload()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _init += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _init -= 1
            Reload()
        End Sub

        Private Sub Reload()
            Dim v = TryCast(_main, ColumnView)
            If _init > 0 OrElse v Is Nothing Then Return
            _detailView?.Detach()
            _detailView = Nothing
            v.Attach(_grid, Me)
            v.SetSource(_source)
            Dim t = v.SourceTable
            For Each n In LevelTree.Nodes
                ' Only the first node whose relation exists on the bound table is used, and it
                ' shows in one pane below the grid that follows the focused master row. Nested
                ' Nodes are never read. DevExpress instead expands a detail view inside each
                ' master row and supports several levels.
                If t IsNot Nothing AndAlso TypeOf n.LevelTemplate Is ColumnView AndAlso n.LevelTemplate IsNot v AndAlso t.ChildRelations.Contains(n.RelationName) Then
                    _detailView = DirectCast(n.LevelTemplate, ColumnView)
                    _relation = n.RelationName
                    Exit For
                End If
            Next
            _detail.Visible = _detailView IsNot Nothing
            _split.Visible = _detail.Visible
            If _detailView Is Nothing Then
                _detail.DataSource = Nothing
            Else
                _detailView.Attach(_detail, Me)
                RefreshDetail()
            End If
        End Sub

        Friend Sub RefreshDetail()
            Dim v = TryCast(_main, ColumnView)
            If _detailView Is Nothing OrElse v Is Nothing Then Return
            Dim drv = TryCast(v.GetRow(v.FocusedRowHandle), DataRowView)
            _detailView.SetSource(If(drv IsNot Nothing AndAlso drv.Row.Table.ChildRelations.Contains(_relation), drv.CreateChildView(_relation), Nothing))
        End Sub

        Friend Sub SyncFind(view As ColumnView)
            If view IsNot _main Then Return
            _find.Visible = view.IsFindPanelVisible
            If _findBox.Text <> view.FindFilterText Then _findBox.Text = view.FindFilterText
            If _find.Visible AndAlso _findBox.CanFocus Then _findBox.Focus()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Columns

    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property AllowShowHide As Boolean = True
        ''' <summary>
        ''' AllowShowHide, AllowSize and AllowSort are stored only, since BuildColumns reads only
        ''' AllowEdit and ReadOnly. Columns therefore stay resizable, and bound ones stay sortable,
        ''' even when these options forbid it. DevExpress enforces them.
        ''' </summary>
        Public Property AllowSize As Boolean = True
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property [ReadOnly] As Boolean
    End Class

    ''' <summary>A column: FieldName binds it (case-insensitively); Visible/VisibleIndex decide whether and where it shows; UnboundType &lt;&gt; Bound takes values from CustomUnboundColumnData.</summary>
    Public Class GridColumn
        Friend View As ColumnView
        Private _caption As String = ""
        Private _fieldName As String = ""
        Private _visible As Boolean
        Private _visibleIndex As Integer = -1
        Private _width As Integer
        Private _edit As RepositoryItem
        Private _unbound As UnboundColumnType

        Public Property Name As String = ""
        Public Property ToolTip As String = ""
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public ReadOnly Property Summary As New DXCollection(Of GridSummaryItem)

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Changed()
            End Set
        End Property

        Public Property FieldName As String
            Get
                Return _fieldName
            End Get
            Set(value As String)
                _fieldName = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Not value Then _visibleIndex = -1 Else If _visibleIndex < 0 Then _visibleIndex = 10000
                Changed()
            End Set
        End Property

        Public Property VisibleIndex As Integer
            Get
                Return _visibleIndex
            End Get
            Set(value As Integer)
                _visibleIndex = value
                _visible = value >= 0
                Changed()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                Changed()
            End Set
        End Property

        Public Property ColumnEdit As RepositoryItem
            Get
                Return _edit
            End Get
            Set(value As RepositoryItem)
                _edit = value
                Changed()
            End Set
        End Property

        Public Property UnboundType As UnboundColumnType
            Get
                Return _unbound
            End Get
            Set(value As UnboundColumnType)
                _unbound = value
                Changed()
            End Set
        End Property

        Private Sub Changed()
            View?.ColumnsChanged()
        End Sub
    End Class

    Public Class GridColumnCollection
        Inherits DXCollection(Of GridColumn)
        Private ReadOnly _view As ColumnView

        Friend Sub New(view As ColumnView)
            _view = view
            OnChange = AddressOf view.ColumnsChanged
        End Sub

        ''' <summary>The column with this FieldName (exact, then case-insensitive, then by Name); Nothing if none.</summary>
        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return If(Me.FirstOrDefault(Function(c) c.FieldName = fieldName),
                       If(Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase)),
                          Me.FirstOrDefault(Function(c) c.Name = fieldName)))
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            item.View = _view
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class LayoutViewColumn
        Inherits GridColumn
        Public Property LayoutViewField As LayoutViewField
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize
        Friend InitCount As Integer

        Public Property Name As String = ""
        Public Property GridControl As GridControl

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            InitCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            InitCount -= 1
            If InitCount = 0 Then OnEndInit()
        End Sub

        Friend Overridable Sub OnEndInit()
        End Sub
    End Class

    Public Delegate Sub CustomColumnDataEventHandler(sender As Object, e As CustomColumnDataEventArgs)

    Public Class CustomColumnDataEventArgs
        Inherits EventArgs

        Public Sub New(column As GridColumn, row As Object, isGetData As Boolean)
            Me.Column = column
            Me.Row = row
            Me.IsGetData = isGetData
        End Sub

        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Row As Object
        Public ReadOnly Property IsGetData As Boolean
        Public Property Value As Object
    End Class

    Public Delegate Sub FocusedRowChangedEventHandler(sender As Object, e As FocusedRowChangedEventArgs)

    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs

        Public Sub New(prevFocusedRowHandle As Integer, focusedRowHandle As Integer)
            Me.PrevFocusedRowHandle = prevFocusedRowHandle
            Me.FocusedRowHandle = focusedRowHandle
        End Sub

        Public ReadOnly Property PrevFocusedRowHandle As Integer
        Public ReadOnly Property FocusedRowHandle As Integer
    End Class

    ''' <summary>
    ''' Data view over a DataGridView. Row handles are indexes into the displayed (find-filtered, sorted) list, which the DataGridView shows row for row.
    ''' Selection: without MultiSelect it is the focused row; with MultiSelect it is a set of rows (keyed by DataRow) mirrored to the
    ''' grid's selected rows or, with CheckBoxRowSelect, to a leading check-box column whose ticks are the selection.
    ''' </summary>
    Public Class ColumnView
        Inherits BaseView
        Private Const Invalid As Integer = Integer.MinValue
        Private Const SelectorName As String = "DX$CheckboxSelectorColumn"
        Friend Dgv As DataGridView
        Private _host As GridControl
        Private _dv As DataView
        Private _items As IList
        Private _list As IList
        Private _baseFilter As String = ""
        Private _findText As String = ""
        Private _findVisible As Boolean
        Private _focused As Integer = Invalid
        Private _sync As Boolean
        Private ReadOnly _selected As New HashSet(Of Object)

        Public Sub New()
            Columns = New GridColumnCollection(Me)
            OptionsSelection = New GridOptionsSelection(Me)
            OptionsView = New GridOptionsView(Me)
        End Sub

        Public ReadOnly Property Columns As GridColumnCollection
        Public ReadOnly Property OptionsSelection As GridOptionsSelection
        Public ReadOnly Property OptionsView As GridOptionsView

        Public Event CustomUnboundColumnData As CustomColumnDataEventHandler
        Public Event FocusedRowChanged As FocusedRowChangedEventHandler
        Public Event SelectionChanged As SelectionChangedEventHandler

#Region "Binding"
        Friend ReadOnly Property SourceTable As DataTable
            Get
                Return _dv?.Table
            End Get
        End Property

        Private ReadOnly Property CheckMode As Boolean
            Get
                Return OptionsSelection.MultiSelect AndAlso OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
            End Get
        End Property

        Friend Sub Attach(g As DataGridView, host As GridControl)
            _host = host
            If Dgv Is g Then Return
            Detach()
            Dgv = g
            AddHandler g.CurrentCellChanged, AddressOf GridCurrentCellChanged
            AddHandler g.SelectionChanged, AddressOf GridSelectionChanged
            AddHandler g.CellClick, AddressOf GridCellClick
            AddHandler g.DataBindingComplete, AddressOf GridBound
            AddHandler g.CellFormatting, AddressOf GridCellFormatting
        End Sub

        Friend Sub Detach()
            Dim g = Dgv
            If g Is Nothing Then Return
            RemoveHandler g.CurrentCellChanged, AddressOf GridCurrentCellChanged
            RemoveHandler g.SelectionChanged, AddressOf GridSelectionChanged
            RemoveHandler g.CellClick, AddressOf GridCellClick
            RemoveHandler g.DataBindingComplete, AddressOf GridBound
            RemoveHandler g.CellFormatting, AddressOf GridCellFormatting
            Dgv = Nothing
        End Sub

        Friend Sub SetSource(source As Object)
            _selected.Clear()
            _dv = Nothing
            _items = Nothing
            Dim ds = TryCast(source, DataSet)
            If ds IsNot Nothing Then source = If(ds.Tables.Count > 0, ds.Tables(0), Nothing)
            If TypeOf source Is DataTable Then
                ' A table shows as its DefaultView does: that view's row filter and sort.
                Dim t = DirectCast(source, DataTable)
                _dv = New DataView(t, t.DefaultView.RowFilter, t.DefaultView.Sort, DataViewRowState.CurrentRows)
            ElseIf TypeOf source Is DataView Then
                _dv = DirectCast(source, DataView)
            ElseIf TypeOf source Is IListSource Then
                _items = DirectCast(source, IListSource).GetList()
            ElseIf TypeOf source Is IList Then
                _items = DirectCast(source, IList)
            ElseIf TypeOf source Is IEnumerable Then
                _items = New ArrayList(DirectCast(source, IEnumerable).Cast(Of Object)().ToArray())
            End If
            _baseFilter = If(_dv?.RowFilter, "")
            If Columns.Count = 0 Then AutoColumns()
            ApplyData()
        End Sub

        Private Function ItemProperties() As PropertyDescriptorCollection
            Dim src As Object = If(CObj(_dv), _items)
            Return If(src Is Nothing, Nothing, ListBindingHelper.GetListItemProperties(src))
        End Function

        ''' <summary>With no designer columns, one visible column per field of the data source.</summary>
        Private Sub AutoColumns()
            Dim props = ItemProperties()
            If props Is Nothing Then Return
            InitCount += 1
            For Each pd As PropertyDescriptor In props
                If Not GetType(IList).IsAssignableFrom(pd.PropertyType) Then Columns.Add(New GridColumn With {.FieldName = pd.Name, .Caption = pd.Name, .Name = "col" & pd.Name, .VisibleIndex = Columns.Count})
            Next
            InitCount -= 1
        End Sub

        Private Sub ApplyData()
            If _dv IsNot Nothing Then
                Dim f = FindExpression()
                _dv.RowFilter = If(_baseFilter = "", f, If(f = "", _baseFilter, "(" & _baseFilter & ") AND (" & f & ")"))
                _list = _dv
            ElseIf _items IsNot Nothing AndAlso _findText <> "" Then
                _list = New ArrayList(_items.Cast(Of Object)().Where(AddressOf MatchesFind).ToArray())
            Else
                _list = _items
            End If
            Bind(True)
        End Sub

        Friend Sub ColumnsChanged()
            Bind(False)
        End Sub

        Friend Overrides Sub OnEndInit()
            Bind(False)
        End Sub

        Friend Sub ApplyAutoWidth()
            If Dgv IsNot Nothing Then Dgv.AutoSizeColumnsMode = If(OptionsView.ColumnAutoWidth, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
        End Sub

        ''' <summary>Rebuilds the grid's columns and rebinds it; focus goes to row 0 (resetFocus) or stays where it was.</summary>
        Private Sub Bind(resetFocus As Boolean)
            If InitCount > 0 Then Return
            Dim g = Dgv
            If g IsNot Nothing Then
                _sync = True
                Try
                    g.DataSource = Nothing
                    BuildColumns(g)
                    g.DataSource = _list
                Finally
                    _sync = False
                End Try
                RefreshCells()
            End If
            Dim h = If(Not resetFocus AndAlso Valid(_focused), _focused, If(RowCount > 0, 0, Invalid))
            SetFocused(h, resetFocus)
        End Sub

        Private Sub BuildColumns(g As DataGridView)
            g.Columns.Clear()
            Dim props = ItemProperties()
            If CheckMode Then g.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = SelectorName, .HeaderText = "", .Width = 28, .ReadOnly = True, .AutoSizeMode = DataGridViewAutoSizeColumnMode.None})
            For Each c In Columns.Where(Function(x) x.Visible).OrderBy(Function(x) x.VisibleIndex).ToList()
                Dim pd = If(props IsNot Nothing AndAlso c.UnboundType = UnboundColumnType.Bound, props.Find(c.FieldName, True), Nothing)
                Dim check = TypeOf c.ColumnEdit Is RepositoryItemCheckEdit OrElse c.UnboundType = UnboundColumnType.Boolean OrElse (pd IsNot Nothing AndAlso pd.PropertyType Is GetType(Boolean))
                Dim col As DataGridViewColumn = If(check, New DataGridViewCheckBoxColumn With {.ThreeState = pd Is Nothing}, DirectCast(New DataGridViewTextBoxColumn(), DataGridViewColumn))
                col.Name = c.Name
                col.Tag = c
                col.HeaderText = If(c.Caption = "", c.FieldName, c.Caption)
                col.ToolTipText = c.ToolTip
                ' Unbound columns are always read-only here. For that reason
                ' CustomUnboundColumnData is only raised to get values (IsGetData True) and never
                ' to store an edited value. DevExpress raises it with IsGetData False when a user
                ' edits an unbound cell.
                col.ReadOnly = pd Is Nothing OrElse pd.IsReadOnly OrElse c.OptionsColumn.ReadOnly OrElse Not c.OptionsColumn.AllowEdit
                If pd IsNot Nothing Then col.DataPropertyName = pd.Name Else col.SortMode = DataGridViewColumnSortMode.NotSortable
                If c.Width > 0 Then col.Width = c.Width
                ' Only a whole-string placeholder such as "{0:n2}" is reduced to "n2". A composite
                ' format such as "Total {0:n2}" reaches the DataGridView unchanged and is treated
                ' as a custom numeric format rather than composite text, unlike DevExpress, which
                ' formats it as composite. A format is also ignored unless FormatType is set.
                If c.DisplayFormat.FormatType <> FormatType.None AndAlso c.DisplayFormat.FormatString <> "" Then col.DefaultCellStyle.Format = Regex.Replace(c.DisplayFormat.FormatString, "^\{0:?(.*)\}$", "$1")
                g.Columns.Add(col)
            Next
            ' CellSelect is handled like RowSelect: the grid always selects whole rows. In
            ' DevExpress, CellSelect selects individual cells.
            g.MultiSelect = OptionsSelection.MultiSelect AndAlso Not CheckMode
            ApplyAutoWidth()
        End Sub

        ''' <summary>Fills the unbound cells (CustomUnboundColumnData, selection check boxes) and the grid's row selection.</summary>
        Private Sub RefreshCells()
            If Dgv Is Nothing Then Return
            For h = 0 To Math.Min(Dgv.Rows.Count, RowCount) - 1
                RefreshRow(h)
            Next
        End Sub

        Private Sub RefreshRow(h As Integer)
            Dim g = Dgv
            If g Is Nothing OrElse h < 0 OrElse h >= g.Rows.Count Then Return
            Dim prev = _sync
            _sync = True
            Try
                Dim r = g.Rows(h)
                For Each col As DataGridViewColumn In g.Columns
                    If col.DataPropertyName <> "" Then Continue For
                    Dim v As Object = Nothing
                    If col.Name = SelectorName Then
                        v = IsRowSelected(h)
                    Else
                        Try
                            v = GetRowCellValue(h, DirectCast(col.Tag, GridColumn))
                        Catch
                            ' a failing handler leaves the cell empty, as a paint-time error would
                        End Try
                    End If
                    r.Cells(col.Index).Value = v
                Next
                If OptionsSelection.MultiSelect AndAlso Not CheckMode Then r.Selected = IsRowSelected(h)
            Finally
                _sync = prev
            End Try
        End Sub

        Friend Overridable Function RowAppearance(rowHandle As Integer) As AppearanceObject
            Return Nothing
        End Function
#End Region

#Region "Grid events"
        Private Sub GridCurrentCellChanged(sender As Object, e As EventArgs)
            If _sync Then Return
            Dim c = Dgv.CurrentCell
            If c IsNot Nothing AndAlso c.RowIndex <> _focused Then SetFocused(c.RowIndex, False)
        End Sub

        Private Sub GridSelectionChanged(sender As Object, e As EventArgs)
            If _sync OrElse Not OptionsSelection.MultiSelect OrElse CheckMode Then Return
            _selected.Clear()
            For Each r As DataGridViewRow In Dgv.SelectedRows
                _selected.Add(Key(r.Index))
            Next
            RaiseSelectionChanged(CollectionChangeAction.Refresh, Invalid)
        End Sub

        Private Sub GridCellClick(sender As Object, e As DataGridViewCellEventArgs)
            If Not CheckMode OrElse e.ColumnIndex < 0 OrElse Dgv.Columns(e.ColumnIndex).Name <> SelectorName Then Return
            If e.RowIndex >= 0 Then
                If IsRowSelected(e.RowIndex) Then UnselectRow(e.RowIndex) Else SelectRow(e.RowIndex)
            ElseIf SelectedRowsCount = RowCount Then
                ClearSelection()
            Else
                For h = 0 To RowCount - 1
                    _selected.Add(Key(h))
                Next
                RefreshCells()
                RaiseSelectionChanged(CollectionChangeAction.Refresh, Invalid)
            End If
        End Sub

        Private Sub GridBound(sender As Object, e As DataGridViewBindingCompleteEventArgs)
            If Not _sync Then RefreshCells()
        End Sub

        Private Sub GridCellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            If e.RowIndex < 0 Then Return
            Dim a As AppearanceObject = Nothing
            Try
                ' RowAppearance runs during CellFormatting, so a RowStyle handler is called once
                ' for each displayed cell of a row, with a fresh Appearance each time.
                a = RowAppearance(e.RowIndex)
            Catch
                ' as in RefreshRow: a failing style handler leaves the row unstyled
            End Try
            If a Is Nothing Then Return
            ' Only the handler's BackColor and ForeColor reach the cell. Other appearance
            ' settings, such as Font, have no effect here, although DevExpress applies them to the
            ' row.
            If Not a.BackColor.IsEmpty Then e.CellStyle.BackColor = a.BackColor
            If Not a.ForeColor.IsEmpty Then e.CellStyle.ForeColor = a.ForeColor
        End Sub
#End Region

#Region "Rows and focus"
        Public ReadOnly Property RowCount As Integer
            Get
                Return If(_list Is Nothing, 0, _list.Count)
            End Get
        End Property

        Public ReadOnly Property DataRowCount As Integer
            Get
                Return RowCount
            End Get
        End Property

        Private Function Valid(h As Integer) As Boolean
            Return h >= 0 AndAlso h < RowCount
        End Function

        Private Function Key(h As Integer) As Object
            Dim o = GetRow(h)
            Return If(TypeOf o Is DataRowView, DirectCast(o, DataRowView).Row, o)
        End Function

        Public Property FocusedRowHandle As Integer
            Get
                Return _focused
            End Get
            Set(value As Integer)
                If Valid(value) OrElse value = Invalid Then SetFocused(value, False)
            End Set
        End Property

        Private Sub SetFocused(h As Integer, force As Boolean)
            Dim prev = _focused
            _focused = h
            MoveGridFocus()
            If prev <> h OrElse force Then
                RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, h))
                If _host IsNot Nothing AndAlso _host.MainView Is Me Then _host.RefreshDetail()
            End If
        End Sub

        Private Sub MoveGridFocus()
            Dim g = Dgv
            If g Is Nothing OrElse _focused < 0 OrElse _focused >= g.Rows.Count Then Return
            Dim col = g.Columns.Cast(Of DataGridViewColumn)().FirstOrDefault(Function(c) c.Visible)
            If col Is Nothing OrElse (g.CurrentCell IsNot Nothing AndAlso g.CurrentCell.RowIndex = _focused) Then Return
            _sync = True
            Try
                g.CurrentCell = g.Rows(_focused).Cells(col.Index)
            Catch ex As InvalidOperationException
            Finally
                _sync = False
            End Try
            If OptionsSelection.MultiSelect AndAlso Not CheckMode Then RefreshCells()
        End Sub

        Public Function GetRow(rowHandle As Integer) As Object
            Return If(Valid(rowHandle), _list(rowHandle), Nothing)
        End Function

        Public Function GetDataRow(rowHandle As Integer) As DataRow
            Return TryCast(GetRow(rowHandle), DataRowView)?.Row
        End Function

        Public Function GetFocusedRow() As Object
            Return GetRow(_focused)
        End Function

        Public Function GetFocusedDataRow() As DataRow
            Return GetDataRow(_focused)
        End Function

        ''' <summary>The cell value: from the row's field, or from CustomUnboundColumnData for an unbound column.</summary>
        Public Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
            If column Is Nothing OrElse Not Valid(rowHandle) Then Return Nothing
            If column.UnboundType = UnboundColumnType.Bound Then Return FieldValue(GetRow(rowHandle), column.FieldName)
            Dim e As New CustomColumnDataEventArgs(column, GetRow(rowHandle), True)
            RaiseEvent CustomUnboundColumnData(Me, e)
            Return e.Value
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Dim c = Columns(fieldName)
            Return If(c IsNot Nothing, GetRowCellValue(rowHandle, c), FieldValue(GetRow(rowHandle), fieldName))
        End Function

        Private Shared Function FieldValue(row As Object, name As String) As Object
            If row Is Nothing OrElse String.IsNullOrEmpty(name) Then Return Nothing
            Dim drv = TryCast(row, DataRowView)
            If drv IsNot Nothing Then Return If(drv.Row.Table.Columns.Contains(name), drv(name), Nothing)
            Return TypeDescriptor.GetProperties(row).Find(name, True)?.GetValue(row)
        End Function

        ''' <summary>Handle of the first displayed row whose field equals value (converted to the field's type), else GridControl.InvalidRowHandle.</summary>
        Public Function LocateByValue(fieldName As String, value As Object) As Integer
            For h = 0 To RowCount - 1
                Dim v = GetRowCellValue(h, fieldName)
                If Equals(v, value) Then Return h
                If v Is Nothing OrElse value Is Nothing OrElse IsDBNull(v) Then Continue For
                Try
                    If Equals(v, Convert.ChangeType(value, v.GetType(), CultureInfo.InvariantCulture)) Then Return h
                Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
                End Try
            Next
            Return Invalid
        End Function

        Public Sub ExpandAllGroups()
            ' rows are never grouped here
        End Sub

        Public Sub BestFitColumns()
            If Dgv IsNot Nothing AndAlso Dgv.AutoSizeColumnsMode <> DataGridViewAutoSizeColumnsMode.Fill Then Dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub
#End Region

#Region "Selection"
        Public Function IsRowSelected(rowHandle As Integer) As Boolean
            If Not OptionsSelection.MultiSelect Then Return Valid(rowHandle) AndAlso rowHandle = _focused
            Return Valid(rowHandle) AndAlso _selected.Contains(Key(rowHandle))
        End Function

        Public Function GetSelectedRows() As Integer()
            Return Enumerable.Range(0, RowCount).Where(AddressOf IsRowSelected).ToArray()
        End Function

        Public ReadOnly Property SelectedRowsCount As Integer
            Get
                Return GetSelectedRows().Length
            End Get
        End Property

        ''' <summary>Adds the row to the selection (MultiSelect); without MultiSelect it focuses the row.</summary>
        Public Sub SelectRow(rowHandle As Integer)
            If Not Valid(rowHandle) Then Return
            If Not OptionsSelection.MultiSelect Then
                FocusedRowHandle = rowHandle
            ElseIf _selected.Add(Key(rowHandle)) Then
                RefreshRow(rowHandle)
                RaiseSelectionChanged(CollectionChangeAction.Add, rowHandle)
            End If
        End Sub

        Public Sub UnselectRow(rowHandle As Integer)
            If Valid(rowHandle) AndAlso _selected.Remove(Key(rowHandle)) Then
                RefreshRow(rowHandle)
                RaiseSelectionChanged(CollectionChangeAction.Remove, rowHandle)
            End If
        End Sub

        Public Sub ClearSelection()
            _selected.Clear()
            RefreshCells()
            RaiseSelectionChanged(CollectionChangeAction.Refresh, Invalid)
        End Sub

        Private Sub RaiseSelectionChanged(action As CollectionChangeAction, rowHandle As Integer)
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(action, rowHandle))
        End Sub

        Friend Sub OptionsChanged()
            Bind(False)
        End Sub
#End Region

#Region "Find panel"
        Public ReadOnly Property IsFindPanelVisible As Boolean
            Get
                Return _findVisible
            End Get
        End Property

        ''' <summary>Text typed in the find panel: shows only rows where a visible bound column contains it (case-insensitive).</summary>
        Public Property FindFilterText As String
            Get
                Return _findText
            End Get
            Set(value As String)
                value = If(value, "")
                If value = _findText Then Return
                _findText = value
                ApplyData()
                _host?.SyncFind(Me)
            End Set
        End Property

        Public Sub ShowFindPanel()
            _findVisible = True
            _host?.SyncFind(Me)
        End Sub

        Public Sub HideFindPanel()
            _findVisible = False
            FindFilterText = ""
            _host?.SyncFind(Me)
        End Sub

        Private Function FindColumns() As IEnumerable(Of GridColumn)
            Return Columns.Where(Function(c) c.Visible AndAlso c.UnboundType = UnboundColumnType.Bound)
        End Function

        Private Function FindExpression() As String
            If _findText = "" Then Return ""
            Dim pattern = "'%" & Regex.Replace(_findText, "[\[\]*%]", "[$0]").Replace("'", "''") & "%'"
            Dim cols = _dv.Table.Columns
            Dim parts = FindColumns().Where(Function(c) cols.Contains(c.FieldName)).
                Select(Function(c) "CONVERT([" & cols(c.FieldName).ColumnName.Replace("]", "\]") & "], 'System.String') LIKE " & pattern).ToList()
            Return If(parts.Count = 0, "1 = 0", String.Join(" OR ", parts))
        End Function

        Private Function MatchesFind(row As Object) As Boolean
            Return FindColumns().Any(Function(c) Convert.ToString(FieldValue(row, c.FieldName)).IndexOf(_findText, StringComparison.CurrentCultureIgnoreCase) >= 0)
        End Function
#End Region
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

    Public Enum GridMultiSelectMode
        RowSelect
        CellSelect
        CheckBoxRowSelect
    End Enum

    Public Class GridOptionsSelection
        Private ReadOnly _view As ColumnView
        Private _multi As Boolean
        Private _mode As GridMultiSelectMode

        Friend Sub New(view As ColumnView)
            _view = view
        End Sub

        Public Property MultiSelect As Boolean
            Get
                Return _multi
            End Get
            Set(value As Boolean)
                _multi = value
                _view.OptionsChanged()
            End Set
        End Property

        Public Property MultiSelectMode As GridMultiSelectMode
            Get
                Return _mode
            End Get
            Set(value As GridMultiSelectMode)
                _mode = value
                _view.OptionsChanged()
            End Set
        End Property
    End Class

    Public Class GridOptionsView
        Private ReadOnly _view As ColumnView
        Private _autoWidth As Boolean = True

        Friend Sub New(view As ColumnView)
            _view = view
        End Sub

        ''' <summary>
        ''' Stored only: no footer or summary row is ever drawn, and column Summary and GroupSummary
        ''' items are never computed. DevExpress shows a footer with the column summaries when this
        ''' is True.
        ''' </summary>
        Public Property ShowFooter As Boolean

        Public Property ColumnAutoWidth As Boolean
            Get
                Return _autoWidth
            End Get
            Set(value As Boolean)
                _autoWidth = value
                _view.ApplyAutoWidth()
            End Set
        End Property
    End Class

    Public Delegate Sub RowStyleEventHandler(sender As Object, e As RowStyleEventArgs)

    Public Class RowStyleEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    ''' <summary>ColumnView plus RowStyle (raised while painting each row; BackColor/ForeColor set by the handler colour the row) and a print preview.</summary>
    Public Class GridView
        Inherits ColumnView

        Public Event RowStyle As RowStyleEventHandler
        Public ReadOnly Property GroupSummary As New DXCollection(Of GridSummaryItem)
        Public Property CustomizationFormBounds As Rectangle

        Friend Overrides Function RowAppearance(rowHandle As Integer) As AppearanceObject
            If RowStyleEvent Is Nothing Then Return Nothing
            Dim e As New RowStyleEventArgs(rowHandle)
            RaiseEvent RowStyle(Me, e)
            Return e.Appearance
        End Function

        ''' <summary>Modal preview of the visible columns and rows as plain-table A4 pages, drawn on bitmaps (no printer needed).</summary>
        Public Sub ShowPrintPreview()
            Dim cols = Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList()
            ' Every visible column gets an equal share of the printable width, whatever its Width
            ' is. The grid's sort, appearance and RowStyle colours are not carried into the pages.
            Dim w = CSng(727 / Math.Max(1, cols.Count))
            Dim pages As New List(Of Bitmap)
            Dim h = 0
            Using f As New Font("Arial", 8), bold As New Font("Arial", 8, FontStyle.Bold)
                Do
                    Dim bmp As New Bitmap(827, 1169)
                    Using gr = Graphics.FromImage(bmp)
                        gr.Clear(Color.White)
                        Dim lh = f.GetHeight(gr) + 2, y As Single = 50
                        For i = 0 To cols.Count - 1
                            gr.DrawString(If(cols(i).Caption = "", cols(i).FieldName, cols(i).Caption), bold, Brushes.Black, New RectangleF(50 + i * w, y, w - 2, lh))
                        Next
                        y += lh
                        While h < RowCount AndAlso y + lh <= 1119
                            For i = 0 To cols.Count - 1
                                gr.DrawString(Convert.ToString(GetRowCellValue(h, cols(i))), f, Brushes.Black, New RectangleF(50 + i * w, y, w - 2, lh))
                            Next
                            y += lh
                            h += 1
                        End While
                    End Using
                    pages.Add(bmp)
                Loop While h < RowCount
            End Using
            Using dlg As New Form With {.Text = "Vista previa", .Size = New Size(880, 700), .StartPosition = FormStartPosition.CenterParent}
                Dim host As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .BackColor = SystemColors.AppWorkspace}
                host.Controls.AddRange(pages.Select(Function(p) CType(New PictureBox With {.Image = p, .Size = p.Size, .Margin = New Padding(10)}, Control)).ToArray())
                dlg.Controls.Add(host)
                dlg.ShowDialog()
            End Using
            pages.ForEach(Sub(p) p.Dispose())
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.BandedGrid

    Public Class BandedGridColumn
        Inherits GridColumn
    End Class

    Public Class GridBand
        Public Property Name As String = ""
        Public Property Caption As String = ""
        Public Property VisibleIndex As Integer
        Public Property Width As Integer
        Public ReadOnly Property Columns As New DXCollection(Of BandedGridColumn)
    End Class

    ''' <summary>Works as a GridView over its columns; bands are kept only.</summary>
    Public Class BandedGridView
        Inherits GridView
        Public ReadOnly Property Bands As New DXCollection(Of GridBand)
    End Class

    Public Class AdvBandedGridView
        Inherits BandedGridView
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Layout

    ''' <summary>Works as a ColumnView (rows in a grid); the card template is kept only.</summary>
    Public Class LayoutView
        Inherits ColumnView
        Public Property TemplateCard As LayoutViewCard
    End Class

    Public Class LayoutViewCard
        Inherits LayoutControlGroup
        Public Property HeaderButtonsLocation As GroupElementLocation
    End Class

    Public Class LayoutViewField
        Inherits LayoutControlItem
        Public Property EditorPreferredWidth As Integer
    End Class

End Namespace
