' Stand-in for the PureComponents EntrySet/ActionSet controls, written from the program's calls.
Namespace PureComponents.EntrySet.Lists
    Public Class LightGridColumnBinding
        Friend Owner As LightGridColumn
        Private _valueMember As String = ""

        Public Property DisplayMember As String = ""

        ''' <summary>Bound data column; used as DataPropertyName of the DataGridView column.</summary>
        Public Property ValueMember As String
            Get
                Return _valueMember
            End Get
            Set(value As String)
                _valueMember = If(value, "")
                If Owner IsNot Nothing Then Owner.DgvColumn.DataPropertyName = _valueMember
            End Set
        End Property
    End Class

    Public Class LightGridColumn
        Friend ReadOnly DgvColumn As New DataGridViewTextBoxColumn()
        Private _alignment As ContentAlignment = ContentAlignment.MiddleLeft
        Private _binding As New LightGridColumnBinding()

        Public Sub New()
            _binding.Owner = Me
            DgvColumn.MinimumWidth = 2
            DgvColumn.Width = 100
            DgvColumn.SortMode = DataGridViewColumnSortMode.Automatic
            DgvColumn.Tag = Me
        End Sub

        Public Sub New(name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return DgvColumn.Index
            End Get
        End Property

        Public Property Name As String
            Get
                Return DgvColumn.Name
            End Get
            Set(value As String)
                DgvColumn.Name = value
            End Set
        End Property

        Public Property Text As String
            Get
                Return DgvColumn.HeaderText
            End Get
            Set(value As String)
                DgvColumn.HeaderText = value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return DgvColumn.Width
            End Get
            Set(value As Integer)
                If value < 2 Then value = 2
                DgvColumn.Width = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return DgvColumn.Visible
            End Get
            Set(value As Boolean)
                DgvColumn.Visible = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return DgvColumn.ReadOnly
            End Get
            Set(value As Boolean)
                DgvColumn.ReadOnly = value
            End Set
        End Property

        Public Property Format As String
            Get
                Return DgvColumn.DefaultCellStyle.Format
            End Get
            Set(value As String)
                DgvColumn.DefaultCellStyle.Format = value
            End Set
        End Property

        ' ContentAlignment and DataGridViewContentAlignment share the same numeric values.
        Public Property TextCellAlignment As ContentAlignment
            Get
                Return _alignment
            End Get
            Set(value As ContentAlignment)
                _alignment = value
                DgvColumn.DefaultCellStyle.Alignment = CType(CInt(value), DataGridViewContentAlignment)
            End Set
        End Property

        Public Property DataType As LightGridColumnDataType = LightGridColumnDataType.String
        Public Property AllowFilterMenu As Boolean = True
        Public Property IsSorted As Boolean
        Public Property LastSortState As SortDirection = SortDirection.Ascending
        Public Property ImageIndex As Integer = -1

        Public ReadOnly Property ColumnBinding As LightGridColumnBinding
            Get
                Return _binding
            End Get
        End Property

        Friend Shared Function TypeToDataType(t As Type) As LightGridColumnDataType
            If t Is Nothing Then Return LightGridColumnDataType.String
            Select Case Type.GetTypeCode(t)
                Case TypeCode.DateTime : Return LightGridColumnDataType.Date
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64,
                     TypeCode.UInt16, TypeCode.UInt32, TypeCode.UInt64
                    Return LightGridColumnDataType.Integer
                Case TypeCode.Double, TypeCode.Single : Return LightGridColumnDataType.Double
                Case TypeCode.Decimal : Return LightGridColumnDataType.Decimal
                Case TypeCode.Boolean : Return LightGridColumnDataType.Boolean
                Case Else : Return LightGridColumnDataType.String
            End Select
        End Function
    End Class

    Public Class LightGridColumnCollection
        Implements IEnumerable(Of LightGridColumn)

        Private ReadOnly _grid As LightGrid
        Private ReadOnly _list As New List(Of LightGridColumn)()

        Friend Sub New(grid As LightGrid)
            _grid = grid
        End Sub

        Public Sub Add(column As LightGridColumn)
            If column Is Nothing Then Throw New ArgumentNullException(NameOf(column))
            _list.Add(column)
            _grid.Dgv.Columns.Add(column.DgvColumn)
            _grid.ApplyColumnFlags()
        End Sub

        Public Sub Clear()
            _list.Clear()
            _grid.Dgv.Columns.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As LightGridColumn
            Get
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As LightGridColumn
            Get
                For Each c In _list
                    If String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                For Each c In _list
                    If String.Equals(c.Text, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Throw New ArgumentException("LightGrid column not found: " & name)
            End Get
        End Property

        Friend Function IndexOfName(name As String) As Integer
            For i = 0 To _list.Count - 1
                If String.Equals(_list(i).Name, name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            For i = 0 To _list.Count - 1
                If String.Equals(_list(i).Text, name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Public Function GetEnumerator() As IEnumerator(Of LightGridColumn) Implements IEnumerable(Of LightGridColumn).GetEnumerator
            Return _list.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class
End Namespace
