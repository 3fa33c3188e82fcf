' Stand-in for the PureComponents EntrySet/ActionSet controls, written from the program's calls.
Namespace PureComponents.EntrySet.Lists
    Public Class LightGridCell
        Private ReadOnly _row As LightGridRow
        Private ReadOnly _columnIndex As Integer

        Friend Sub New(row As LightGridRow, columnIndex As Integer)
            _row = row
            _columnIndex = columnIndex
        End Sub

        Public ReadOnly Property Row As LightGridRow
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Column As LightGridColumn
            Get
                If _columnIndex < 0 OrElse _columnIndex >= _row.Grid.Columns.Count Then Return Nothing
                Return _row.Grid.Columns(_columnIndex)
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return _columnIndex
            End Get
        End Property

        Private Function DgvCell() As DataGridViewCell
            Dim dgv = _row.Grid.Dgv
            If _row.Index < 0 OrElse _row.Index >= dgv.Rows.Count Then Return Nothing
            If _columnIndex < 0 OrElse _columnIndex >= dgv.Columns.Count Then Return Nothing
            Return dgv.Rows(_row.Index).Cells(_columnIndex)
        End Function

        ''' <summary>The cell's display text (header text for the header row).</summary>
        Public ReadOnly Property Text As String
            Get
                If _row.Index < 0 Then
                    Dim col = Column
                    Return If(col Is Nothing, "", col.Text)
                End If
                Dim c = DgvCell()
                If c Is Nothing Then Return ""
                Dim v As Object = Nothing
                Try
                    v = c.FormattedValue
                Catch
                    v = c.Value
                End Try
                If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
                Return v.ToString()
            End Get
        End Property

        Public ReadOnly Property Value As Object
            Get
                Dim c = DgvCell()
                Return If(c Is Nothing, Nothing, c.Value)
            End Get
        End Property

        Public Property Selected As Boolean
            Get
                Dim c = DgvCell()
                Return c IsNot Nothing AndAlso c.Selected
            End Get
            Set(value As Boolean)
                Dim c = DgvCell()
                If c Is Nothing Then Return
                If value Then
                    Try
                        If c.Visible Then
                            _row.Grid.Dgv.CurrentCell = c
                        End If
                    Catch
                    End Try
                    c.Selected = True
                Else
                    c.Selected = False
                End If
            End Set
        End Property
    End Class

    Public Class LightGridRow
        Friend ReadOnly Grid As LightGrid
        Private ReadOnly _index As Integer

        Friend Sub New(grid As LightGrid, index As Integer)
            Me.Grid = grid
            _index = index
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property

        ''' <summary>Cell by column index (Integer or anything convertible) or column name.</summary>
        Public ReadOnly Property Cells(index As Object) As LightGridCell
            Get
                Dim i As Integer
                If TypeOf index Is String AndAlso Not Integer.TryParse(CStr(index), i) Then
                    i = Grid.Columns.IndexOfName(CStr(index))
                    If i < 0 Then Throw New ArgumentException("LightGrid column not found: " & CStr(index))
                Else
                    i = CInt(index)
                End If
                Return New LightGridCell(Me, i)
            End Get
        End Property
    End Class

    Public Class LightGridRowCollection
        Private ReadOnly _grid As LightGrid

        Friend Sub New(grid As LightGrid)
            _grid = grid
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _grid.Dgv.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As LightGridRow
            Get
                If index < -1 OrElse index >= _grid.Dgv.Rows.Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
                Return New LightGridRow(_grid, index)
            End Get
        End Property
    End Class
End Namespace
