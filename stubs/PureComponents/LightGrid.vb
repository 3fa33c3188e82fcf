' Stand-in for the PureComponents EntrySet/ActionSet controls, written from the program's calls.
' A WinForms DataGridView (Dock Fill) does the real work; two labels show HeaderText and StatusRowText.
Namespace PureComponents.EntrySet.Lists
    Public Class LightGrid
        Inherits UserControl
        Implements ISupportInitialize

#Region "Event argument types"
        Public Class ColumnBoundEventArgs
            Inherits EventArgs
            Public Sub New(column As LightGridColumn)
                Me.Column = column
            End Sub
            Public ReadOnly Property Column As LightGridColumn
        End Class

        Public Class CellClickEventArgs
            Inherits EventArgs
            Public Sub New(cell As LightGridCell)
                Me.Cell = cell
            End Sub
            Public ReadOnly Property Cell As LightGridCell
        End Class

        Public Class CellDoubleClickEventArgs
            Inherits EventArgs
            Public Sub New(cell As LightGridCell)
                Me.Cell = cell
            End Sub
            Public ReadOnly Property Cell As LightGridCell
        End Class

        Public Class RowSelectedEventArgs
            Inherits EventArgs
            Public Sub New(cell As LightGridCell)
                Me.Cell = cell
            End Sub
            Public ReadOnly Property Cell As LightGridCell
        End Class
#End Region

        Public Event ColumnBound(sender As Object, e As ColumnBoundEventArgs)
        Public Event CellClick(sender As Object, e As CellClickEventArgs)
        Public Event CellDoubleClick(sender As Object, e As CellDoubleClickEventArgs)
        Public Event RowSelected(sender As Object, e As RowSelectedEventArgs)

        Friend WithEvents Dgv As DataGridView
        Private ReadOnly _lblHeader As Label
        Private ReadOnly _lblStatus As Label
        Private ReadOnly _columns As LightGridColumnCollection
        Private ReadOnly _rows As LightGridRowCollection
        Private _style As New LightGridStyle()
        Private _dataSource As Object
        Private _autoBinding As Boolean
        Private _suppressEvents As Integer
        Private _lastSelectedRow As Integer = -2

        Private _headerText As String = ""
        Private _statusRowText As String = ""
        Private _showGridHeader As Boolean = True
        Private _showStatusRow As Boolean = True
        Private _showAlternateRows As Boolean = True
        Private _allowEditing As Boolean = True
        Private _allowSorting As Boolean = True
        Private _fixedColumns As Integer
        Private _selectionMode As LightGridSelectionMode = LightGridSelectionMode.FullRow
        Private _statusRowMode As LightGridStatusRowMode = LightGridStatusRowMode.Dynamic

        Public Sub New()
            Dgv = New DataGridView() With {
                .Dock = DockStyle.Fill,
                .AutoGenerateColumns = False,
                .AllowUserToAddRows = False,
                .AllowUserToDeleteRows = False,
                .BackgroundColor = SystemColors.Window,
                .BorderStyle = BorderStyle.None,
                .RowHeadersVisible = False,
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                .MultiSelect = False,
                .ReadOnly = False
            }
            _lblHeader = New Label() With {.Dock = DockStyle.Top, .Height = 22, .TextAlign = ContentAlignment.MiddleLeft,
                                           .Font = New Font(Me.Font, FontStyle.Bold), .Visible = False}
            _lblStatus = New Label() With {.Dock = DockStyle.Bottom, .Height = 20, .TextAlign = ContentAlignment.MiddleLeft}
            _columns = New LightGridColumnCollection(Me)
            _rows = New LightGridRowCollection(Me)
            _style.Attach(Me)
            Controls.Add(Dgv)
            Controls.Add(_lblHeader)
            Controls.Add(_lblStatus)
            ApplyStyle()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            UpdateLabels()
        End Sub

#Region "Data"
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                _suppressEvents += 1
                Try
                    If _autoBinding AndAlso Not ColumnsMatchTable() Then BindColumns()
                    Dgv.DataSource = value
                    ApplySortFromColumns()
                    Dgv.ClearSelection()
                Finally
                    _suppressEvents -= 1
                End Try
                _lastSelectedRow = -2
                UpdateLabels()
            End Set
        End Property

        ''' <summary>When set True (normally after DataSource) the columns are rebuilt from the bound table,
        ''' and ColumnBound is raised for each column.</summary>
        Public Property AutoBinding As Boolean
            Get
                Return _autoBinding
            End Get
            Set(value As Boolean)
                _autoBinding = value
                If value AndAlso TableOf(_dataSource) IsNot Nothing Then
                    _suppressEvents += 1
                    Try
                        Dgv.DataSource = Nothing
                        BindColumns()
                        Dgv.DataSource = _dataSource
                        Dgv.ClearSelection()
                    Finally
                        _suppressEvents -= 1
                    End Try
                    UpdateLabels()
                End If
            End Set
        End Property

        Private Shared Function TableOf(ds As Object) As DataTable
            If TypeOf ds Is DataTable Then Return DirectCast(ds, DataTable)
            If TypeOf ds Is DataView Then Return DirectCast(ds, DataView).Table
            If TypeOf ds Is DataSet AndAlso DirectCast(ds, DataSet).Tables.Count > 0 Then Return DirectCast(ds, DataSet).Tables(0)
            Return Nothing
        End Function

        Private Function ColumnsMatchTable() As Boolean
            Dim t = TableOf(_dataSource)
            If t Is Nothing Then Return True
            If t.Columns.Count <> _columns.Count Then Return False
            For i = 0 To t.Columns.Count - 1
                If Not String.Equals(_columns(i).ColumnBinding.ValueMember, t.Columns(i).ColumnName, StringComparison.OrdinalIgnoreCase) Then Return False
            Next
            Return True
        End Function

        Private Sub BindColumns()
            Dim t = TableOf(_dataSource)
            If t Is Nothing Then Return
            _columns.Clear()
            Dim added As New List(Of LightGridColumn)()
            For Each dc As DataColumn In t.Columns
                Dim col As New LightGridColumn(dc.ColumnName)
                col.Text = dc.ColumnName
                col.ColumnBinding.ValueMember = dc.ColumnName
                col.ColumnBinding.DisplayMember = dc.ColumnName
                col.DataType = LightGridColumn.TypeToDataType(dc.DataType)
                Select Case col.DataType
                    Case LightGridColumnDataType.Integer, LightGridColumnDataType.Double, LightGridColumnDataType.Decimal
                        col.TextCellAlignment = ContentAlignment.MiddleRight
                End Select
                _columns.Add(col)
                added.Add(col)
            Next
            For Each col In added
                RaiseEvent ColumnBound(Me, New ColumnBoundEventArgs(col))
            Next
        End Sub

        Private Sub ApplySortFromColumns()
            If Not _allowSorting Then Return
            For Each col In _columns
                If col.IsSorted AndAlso Dgv.DataSource IsNot Nothing Then
                    Try
                        Dgv.Sort(col.DgvColumn, If(col.LastSortState = SortDirection.Descending,
                                                   System.ComponentModel.ListSortDirection.Descending,
                                                   System.ComponentModel.ListSortDirection.Ascending))
                    Catch
                    End Try
                    Exit For
                End If
            Next
        End Sub

        Public ReadOnly Property Columns As LightGridColumnCollection
            Get
                Return _columns
            End Get
        End Property

        Public ReadOnly Property Rows As LightGridRowCollection
            Get
                Return _rows
            End Get
        End Property

        ''' <summary>The row of the current cell, or Nothing when nothing is selected.</summary>
        Public ReadOnly Property SelectedRow As LightGridRow
            Get
                Dim cc = Dgv.CurrentCell
                If cc Is Nothing OrElse cc.RowIndex < 0 Then Return Nothing
                If Dgv.SelectedCells.Count = 0 AndAlso Dgv.SelectedRows.Count = 0 Then Return Nothing
                Return New LightGridRow(Me, cc.RowIndex)
            End Get
        End Property

        Public Sub ScrollToRow(rowIndex As Integer)
            Try
                If rowIndex >= 0 AndAlso rowIndex < Dgv.Rows.Count Then Dgv.FirstDisplayedScrollingRowIndex = rowIndex
            Catch
            End Try
        End Sub
#End Region

#Region "Display properties"
        Public Property HeaderText As String
            Get
                Return _headerText
            End Get
            Set(value As String)
                _headerText = If(value, "")
                UpdateLabels()
            End Set
        End Property

        Public Property StatusRowText As String
            Get
                Return _statusRowText
            End Get
            Set(value As String)
                _statusRowText = If(value, "")
                UpdateLabels()
            End Set
        End Property

        Public Property ShowGridHeader As Boolean
            Get
                Return _showGridHeader
            End Get
            Set(value As Boolean)
                _showGridHeader = value
                UpdateLabels()
            End Set
        End Property

        Public Property ShowStatusRow As Boolean
            Get
                Return _showStatusRow
            End Get
            Set(value As Boolean)
                _showStatusRow = value
                UpdateLabels()
            End Set
        End Property

        Public Property StatusRowMode As LightGridStatusRowMode
            Get
                Return _statusRowMode
            End Get
            Set(value As LightGridStatusRowMode)
                _statusRowMode = value
                UpdateLabels()
            End Set
        End Property

        Public Property ShowAlternateRows As Boolean
            Get
                Return _showAlternateRows
            End Get
            Set(value As Boolean)
                _showAlternateRows = value
                ApplyStyle()
            End Set
        End Property

        Public Property ShowRowHeader As Boolean
            Get
                Return Dgv.RowHeadersVisible
            End Get
            Set(value As Boolean)
                Dgv.RowHeadersVisible = value
            End Set
        End Property

        Public Property AllowEditing As Boolean
            Get
                Return _allowEditing
            End Get
            Set(value As Boolean)
                _allowEditing = value
                Dgv.ReadOnly = Not value
            End Set
        End Property

        Public Property AllowDeleting As Boolean
            Get
                Return Dgv.AllowUserToDeleteRows
            End Get
            Set(value As Boolean)
                Dgv.AllowUserToDeleteRows = value
            End Set
        End Property

        Public Property AllowSorting As Boolean
            Get
                Return _allowSorting
            End Get
            Set(value As Boolean)
                _allowSorting = value
                ApplyColumnFlags()
            End Set
        End Property

        Public Property AllowColumnWidthChange As Boolean
            Get
                Return Dgv.AllowUserToResizeColumns
            End Get
            Set(value As Boolean)
                Dgv.AllowUserToResizeColumns = value
            End Set
        End Property

        Public Property AllowRowHeightChange As Boolean
            Get
                Return Dgv.AllowUserToResizeRows
            End Get
            Set(value As Boolean)
                Dgv.AllowUserToResizeRows = value
            End Set
        End Property

        Public Property FixedColumns As Integer
            Get
                Return _fixedColumns
            End Get
            Set(value As Integer)
                _fixedColumns = Math.Max(0, value)
                ApplyColumnFlags()
            End Set
        End Property

        Public Property SelectionMode As LightGridSelectionMode
            Get
                Return _selectionMode
            End Get
            Set(value As LightGridSelectionMode)
                _selectionMode = value
                Select Case value
                    Case LightGridSelectionMode.Cell
                        Dgv.SelectionMode = DataGridViewSelectionMode.CellSelect
                        Dgv.MultiSelect = False
                    Case LightGridSelectionMode.SelectDeep
                        Dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                        Dgv.MultiSelect = True
                    Case Else
                        Dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                        Dgv.MultiSelect = False
                End Select
            End Set
        End Property

        ' Flags kept for the program; the DataGridView has no equivalent for them.
        Public Property AllowBanding As Boolean
        Public Property AllowFixedColumnChange As Boolean
        Public Property ShowFilterRow As Boolean
        Public Property ShowFxRow As Boolean
        Public Property ShowFxText As Boolean
        Public Property ShowInsertRow As Boolean
        Public Property ShowListNavigator As Boolean
        Public Property ShowSelectedCellBorder As Boolean = True
        Public Property ShowTotalRow As Boolean
        Public Property TotalRowFunction As LightGridTotalRowFunction = LightGridTotalRowFunction.None
        Public Property ImageList As ImageList
        Public Property ImageResources As New LightGridImageResources()
        Public Property Localization As New LightGridLocalization()

        Public Property Style As LightGridStyle
            Get
                Return _style
            End Get
            Set(value As LightGridStyle)
                _style = If(value, New LightGridStyle())
                _style.Attach(Me)
                ApplyStyle()
            End Set
        End Property

        Friend Sub ApplyStyle()
            If Dgv Is Nothing Then Return
            Dim ls = _style.ListStyle
            If _showAlternateRows AndAlso ls.AlternatingRowBackColor <> Color.Empty Then
                Dgv.AlternatingRowsDefaultCellStyle.BackColor = ls.AlternatingRowBackColor
            Else
                Dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.Empty
            End If
            If ls.RowHeight > 0 Then Dgv.RowTemplate.Height = ls.RowHeight
        End Sub

        Friend Sub ApplyColumnFlags()
            If Dgv Is Nothing Then Return
            For i = 0 To Dgv.Columns.Count - 1
                Dim c = Dgv.Columns(i)
                c.SortMode = If(_allowSorting, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
                Try
                    c.Frozen = (i < _fixedColumns)
                Catch
                End Try
            Next
        End Sub

        Private Sub UpdateLabels()
            If _lblHeader Is Nothing Then Return
            _lblHeader.Text = _headerText
            _lblHeader.Visible = _showGridHeader AndAlso _headerText.Length > 0
            _lblStatus.Visible = _showStatusRow
            If _statusRowMode = LightGridStatusRowMode.Text OrElse _statusRowText.Length > 0 Then
                _lblStatus.Text = _statusRowText
            Else
                _lblStatus.Text = Dgv.Rows.Count.ToString()
            End If
        End Sub
#End Region

#Region "DataGridView event forwarding"
        Private Sub Dgv_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles Dgv.CellClick
            If e.ColumnIndex < 0 Then Return
            RaiseEvent CellClick(Me, New CellClickEventArgs(New LightGridCell(New LightGridRow(Me, e.RowIndex), e.ColumnIndex)))
        End Sub

        Private Sub Dgv_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Dgv.CellDoubleClick
            If e.ColumnIndex < 0 Then Return
            RaiseEvent CellDoubleClick(Me, New CellDoubleClickEventArgs(New LightGridCell(New LightGridRow(Me, e.RowIndex), e.ColumnIndex)))
        End Sub

        Private Sub Dgv_SelectionChanged(sender As Object, e As EventArgs) Handles Dgv.SelectionChanged
            If _suppressEvents > 0 Then Return
            If Dgv.SelectedCells.Count = 0 AndAlso Dgv.SelectedRows.Count = 0 Then Return
            Dim cc = Dgv.CurrentCell
            If cc Is Nothing OrElse cc.RowIndex < 0 Then Return
            If cc.RowIndex = _lastSelectedRow Then Return
            _lastSelectedRow = cc.RowIndex
            RaiseEvent RowSelected(Me, New RowSelectedEventArgs(New LightGridCell(New LightGridRow(Me, cc.RowIndex), cc.ColumnIndex)))
        End Sub

        Private Sub Dgv_MouseWheel(sender As Object, e As MouseEventArgs) Handles Dgv.MouseWheel
            OnMouseWheel(e)
        End Sub

        Private Sub Dgv_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles Dgv.DataBindingComplete
            UpdateLabels()
        End Sub

        Private Sub Dgv_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles Dgv.DataError
            e.ThrowException = False
        End Sub
#End Region
    End Class
End Namespace
