' A stand-in for combit List & Label 19, written from the program's calls.
' The real designer/printer are a renderer; here they are only a plain stand-in.

Namespace combit.ListLabel19

    ' Event data for ListLabel.VariableHelpText.
    Public Class VariableHelpTextEventArgs
        Inherits EventArgs

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property HelpText As String = ""
    End Class

    ' One defined variable or field.
    Public Class LlDataItem
        Public Sub New(name As String, value As Object, fieldType As LlFieldType)
            Me.Name = name
            Me.Value = value
            Me.FieldType = fieldType
        End Sub

        Public ReadOnly Property Name As String
        Public Property Value As Object
        Public Property FieldType As LlFieldType
    End Class

    ' Collection of variables or fields; names are matched ignoring case.
    ' Adding a name again replaces its value.
    Public Class LlDataCollection
        Implements IEnumerable(Of LlDataItem)

        Private ReadOnly _items As New List(Of LlDataItem)
        Private ReadOnly _byName As New Dictionary(Of String, LlDataItem)(StringComparer.OrdinalIgnoreCase)

        Public Sub Add(name As String, value As Object)
            Add(name, value, GuessType(value))
        End Sub

        Public Sub Add(name As String, value As Object, fieldType As LlFieldType)
            If name Is Nothing Then Throw New ArgumentNullException(NameOf(name))
            Dim existing As LlDataItem = Nothing
            If _byName.TryGetValue(name, existing) Then
                existing.Value = value
                existing.FieldType = fieldType
            Else
                Dim item As New LlDataItem(name, value, fieldType)
                _items.Add(item)
                _byName.Add(name, item)
            End If
        End Sub

        Public Sub Clear()
            _items.Clear()
            _byName.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Function Contains(name As String) As Boolean
            Return name IsNot Nothing AndAlso _byName.ContainsKey(name)
        End Function

        Public Function TryGetValue(name As String, ByRef value As Object) As Boolean
            Dim item As LlDataItem = Nothing
            If name IsNot Nothing AndAlso _byName.TryGetValue(name, item) Then
                value = item.Value
                Return True
            End If
            value = Nothing
            Return False
        End Function

        Public Function GetEnumerator() As IEnumerator(Of LlDataItem) Implements IEnumerable(Of LlDataItem).GetEnumerator
            Return _items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function

        Private Shared Function GuessType(value As Object) As LlFieldType
            If TypeOf value Is Boolean Then Return LlFieldType.Boolean
            If TypeOf value Is Date Then Return LlFieldType.Date
            If value IsNot Nothing AndAlso Not TypeOf value Is String AndAlso Not TypeOf value Is DBNull AndAlso
               TypeOf value Is IConvertible AndAlso Type.GetTypeCode(value.GetType()) <> TypeCode.Char Then
                Return LlFieldType.Numeric
            End If
            Return LlFieldType.Text
        End Function
    End Class

    ' The designer's workspace settings.
    Public Class LlDesignerWorkspace
        Public ReadOnly Property ProhibitedActions As New List(Of LlDesignerAction)
    End Class

    ' Low-level calls. The stand-in only remembers the options.
    Public Class LlCore
        Public ReadOnly Property Options As New Dictionary(Of LlOption, Integer)
        Public ReadOnly Property OptionStrings As New Dictionary(Of LlOptionString, String)
        Public ReadOnly Property Parameters As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Function LlSetOption(opt As LlOption, value As Integer) As Integer
            Options(opt) = value
            Return 0
        End Function

        Public Function LlSetOptionString(opt As LlOptionString, value As String) As Integer
            OptionStrings(opt) = value
            Return 0
        End Function

        Public Function LlXSetParameter(extensionType As LlExtensionType, extensionName As String, key As String, value As String) As Integer
            Parameters(extensionType.ToString() & "|" & extensionName & "|" & key) = value
            Return 0
        End Function

        ' The real call opens the formula dialog. The stand-in opens a plain line editor:
        ' OK gives the edited text and 0, Cancel leaves it and gives -1.
        Public Function LlDlgEditLine(parentHandle As IntPtr, ByRef text As String, fieldType As LlFieldType, title As String, flag As Boolean) As Integer
            Using Dialog As New System.Windows.Forms.Form With {.Text = title, .Width = 640, .Height = 360, .StartPosition = System.Windows.Forms.FormStartPosition.CenterParent}
                Dim Zeile As New System.Windows.Forms.TextBox With {.Name = "txtAusdruck", .Multiline = True, .Dock = System.Windows.Forms.DockStyle.Fill, .Text = text}
                Dim Ok As New System.Windows.Forms.Button With {.Name = "cmdOK", .Text = "OK", .DialogResult = System.Windows.Forms.DialogResult.OK, .Dock = System.Windows.Forms.DockStyle.Bottom}
                Dim Abbruch As New System.Windows.Forms.Button With {.Text = "Abbrechen", .DialogResult = System.Windows.Forms.DialogResult.Cancel, .Dock = System.Windows.Forms.DockStyle.Bottom}
                Dialog.Controls.AddRange({Zeile, Ok, Abbruch})
                Dialog.CancelButton = Abbruch
                If Dialog.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return -1
                text = Zeile.Text
                Return 0
            End Using
        End Function
    End Class

    Public Class ListLabel
        Implements IDisposable

        Public Event VariableHelpText(sender As Object, e As VariableHelpTextEventArgs)

        Public ReadOnly Property Variables As New LlDataCollection
        Public ReadOnly Property Fields As New LlDataCollection
        Public Property DataSource As Object
        Public Property SortVariables As Boolean
        Public ReadOnly Property Core As New LlCore
        Public ReadOnly Property DesignerWorkspace As New LlDesignerWorkspace

        Private _disposed As Boolean

        ' The real call opens the report designer. The stand-in writes the variables and
        ' the DataSource's tables/rows as plain text into the named file (the folder is created).
        Public Sub Design(name As String, project As LlProject, file As String, flag As Boolean)
            WriteReport("Design: " & name, project, file, True)
        End Sub

        ' The real call renders and prints/exports the report. The stand-in writes the
        ' variables and the DataSource's tables/rows as plain text into the named file
        ' (the folder is created).
        Public Sub Print(project As LlProject, file As String, flag As Boolean)
            WriteReport("Print", project, file, False)
        End Sub

        Private Sub WriteReport(title As String, project As LlProject, file As String, withHelp As Boolean)
            If String.IsNullOrEmpty(file) Then Throw New ArgumentException("No file name given.", NameOf(file))
            Dim folder As String = Path.GetDirectoryName(Path.GetFullPath(file))
            If Not String.IsNullOrEmpty(folder) Then Directory.CreateDirectory(folder)

            Dim sb As New StringBuilder()
            sb.AppendLine("List & Label stand-in - " & title & " (" & project.ToString() & ")")
            sb.AppendLine()
            sb.AppendLine("[Variables]")
            Dim vars As New List(Of LlDataItem)(Variables)
            If SortVariables Then vars.Sort(Function(a, b) String.Compare(a.Name, b.Name, StringComparison.OrdinalIgnoreCase))
            For Each v As LlDataItem In vars
                Dim line As String = v.Name & " = " & FormatValue(v.Value)
                If withHelp Then
                    Dim e As New VariableHelpTextEventArgs(v.Name)
                    RaiseEvent VariableHelpText(Me, e)
                    If Not String.IsNullOrEmpty(e.HelpText) Then line &= "    ' " & e.HelpText
                End If
                sb.AppendLine(line)
            Next

            Dim tables As New List(Of DataTable)
            ' Only a DataSet, DataTable or DataView adds tables to the report in this stub, and
            ' any other DataSource is silently left out, unlike List & Label, which also binds to
            ' other sources such as object collections.
            If TypeOf DataSource Is DataSet Then
                For Each t As DataTable In DirectCast(DataSource, DataSet).Tables
                    tables.Add(t)
                Next
            ElseIf TypeOf DataSource Is DataTable Then
                tables.Add(DirectCast(DataSource, DataTable))
            ElseIf TypeOf DataSource Is DataView Then
                tables.Add(DirectCast(DataSource, DataView).ToTable())
            End If
            For Each t As DataTable In tables
                sb.AppendLine()
                sb.AppendLine("[Table " & t.TableName & "] (" & t.Rows.Count.ToString(CultureInfo.InvariantCulture) & " rows)")
                Dim names As New List(Of String)
                For Each c As DataColumn In t.Columns
                    names.Add(c.ColumnName)
                Next
                sb.AppendLine(String.Join(vbTab, names))
                For Each r As DataRow In t.Rows
                    If r.RowState = DataRowState.Deleted Then Continue For
                    Dim cells As New List(Of String)
                    For Each c As DataColumn In t.Columns
                        cells.Add(FormatValue(r(c)))
                    Next
                    sb.AppendLine(String.Join(vbTab, cells))
                Next
            Next
            IO.File.WriteAllText(file, sb.ToString(), Encoding.UTF8)
        End Sub

        Private Shared Function FormatValue(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If TypeOf value Is Date Then Return DirectCast(value, Date).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            If TypeOf value Is IFormattable Then Return DirectCast(value, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
            Return value.ToString().Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ")
        End Function

        ' Evaluates a small List & Label style expression over the defined Variables
        ' (and Fields). See ExpressionEvaluator for the supported syntax.
        Public Function EvaluateExpression(expression As String, Optional b As Boolean = False) As Object
            Return New ExpressionEvaluator(Me).Evaluate(expression)
        End Function

        Friend Function LookupIdentifier(name As String, ByRef value As Object) As Boolean
            If Variables.TryGetValue(name, value) Then Return True
            If Fields.TryGetValue(name, value) Then Return True
            Return False
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If _disposed Then Return
            _disposed = True
            Variables.Clear()
            Fields.Clear()
            DataSource = Nothing
            GC.SuppressFinalize(Me)
        End Sub
    End Class
End Namespace
