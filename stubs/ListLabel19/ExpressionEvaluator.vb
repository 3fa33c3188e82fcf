' A stand-in for combit List & Label 19, written from the program's calls.
' The real designer/printer are a renderer; here they are only a plain stand-in.
' This file holds a small, real expression evaluator for ListLabel.EvaluateExpression:
'   literals: "text", 'text', numbers (invariant, e.g. 1.5), True, False
'   identifiers: defined variables/fields such as ARTIKEL.ArtNr (matched ignoring case)
'   operators (low to high): Or; And; Not; = <> < > <= >=; + -; * /; unary -; ( )
'   + joins strings if either side is a string, otherwise adds numbers (Date + n adds days).
' An unknown identifier or bad syntax throws an Exception with a message.

Namespace combit.ListLabel19

    Friend Class ExpressionEvaluator
        Private Enum TokKind
            [String]
            Number
            Ident
            Op
            [End]
        End Enum

        Private Structure Token
            Public Kind As TokKind
            Public Text As String
            Public Value As Object
            Public Pos As Integer
        End Structure

        Private ReadOnly _owner As ListLabel
        Private _tokens As List(Of Token)
        Private _pos As Integer
        Private _expr As String

        Public Sub New(owner As ListLabel)
            _owner = owner
        End Sub

        Public Function Evaluate(expression As String) As Object
            _expr = If(expression, "")
            _tokens = Tokenize(_expr)
            _pos = 0
            If Peek().Kind = TokKind.End Then Throw New Exception("Empty expression.")
            Dim result As Object = ParseOr()
            If Peek().Kind <> TokKind.End Then Throw SyntaxError("Unexpected '" & Peek().Text & "'")
            Return result
        End Function

        ' ---------- tokenizer ----------
        Private Function Tokenize(s As String) As List(Of Token)
            Dim list As New List(Of Token)
            Dim i As Integer = 0
            While i < s.Length
                Dim c As Char = s(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = """"c OrElse c = "'"c Then
                    Dim start As Integer = i
                    Dim sb As New StringBuilder()
                    i += 1
                    Dim closed As Boolean = False
                    While i < s.Length
                        If s(i) = c Then
                            closed = True
                            i += 1
                            Exit While
                        End If
                        sb.Append(s(i))
                        i += 1
                    End While
                    If Not closed Then Throw New Exception("Unterminated string literal at position " & (start + 1).ToString(CultureInfo.InvariantCulture) & " in '" & s & "'.")
                    list.Add(New Token With {.Kind = TokKind.String, .Text = sb.ToString(), .Value = sb.ToString(), .Pos = start})
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < s.Length AndAlso Char.IsDigit(s(i + 1))) Then
                    Dim start As Integer = i
                    While i < s.Length AndAlso (Char.IsDigit(s(i)) OrElse s(i) = "."c)
                        i += 1
                    End While
                    Dim txt As String = s.Substring(start, i - start)
                    Dim d As Double
                    If Not Double.TryParse(txt, NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, d) Then
                        Throw New Exception("Invalid number '" & txt & "' in '" & s & "'.")
                    End If
                    list.Add(New Token With {.Kind = TokKind.Number, .Text = txt, .Value = d, .Pos = start})
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Dim start As Integer = i
                    While i < s.Length AndAlso (Char.IsLetterOrDigit(s(i)) OrElse s(i) = "_"c OrElse s(i) = "."c)
                        i += 1
                    End While
                    Dim txt As String = s.Substring(start, i - start)
                    list.Add(New Token With {.Kind = TokKind.Ident, .Text = txt, .Pos = start})
                Else
                    Dim start As Integer = i
                    Dim two As String = If(i + 1 < s.Length, s.Substring(i, 2), "")
                    If two = "<>" OrElse two = "<=" OrElse two = ">=" Then
                        list.Add(New Token With {.Kind = TokKind.Op, .Text = two, .Pos = start})
                        i += 2
                    ElseIf "=<>+-*/()".IndexOf(c) >= 0 Then
                        list.Add(New Token With {.Kind = TokKind.Op, .Text = c.ToString(), .Pos = start})
                        i += 1
                    Else
                        Throw New Exception("Unexpected character '" & c & "' at position " & (i + 1).ToString(CultureInfo.InvariantCulture) & " in '" & s & "'.")
                    End If
                End If
            End While
            list.Add(New Token With {.Kind = TokKind.End, .Text = "<end>", .Pos = s.Length})
            Return list
        End Function

        ' ---------- parser helpers ----------
        Private Function Peek() As Token
            Return _tokens(_pos)
        End Function

        Private Function IsOp(t As Token, op As String) As Boolean
            Return t.Kind = TokKind.Op AndAlso t.Text = op
        End Function

        Private Function IsKeyword(t As Token, kw As String) As Boolean
            Return t.Kind = TokKind.Ident AndAlso String.Equals(t.Text, kw, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function SyntaxError(msg As String) As Exception
            Return New Exception(msg & " at position " & (Peek().Pos + 1).ToString(CultureInfo.InvariantCulture) & " in '" & _expr & "'.")
        End Function

        ' ---------- grammar ----------
        Private Function ParseOr() As Object
            Dim left As Object = ParseAnd()
            While IsKeyword(Peek(), "Or")
                _pos += 1
                Dim right As Object = ParseAnd()
                left = ToBool(left) Or ToBool(right)
            End While
            Return left
        End Function

        Private Function ParseAnd() As Object
            Dim left As Object = ParseNot()
            While IsKeyword(Peek(), "And")
                _pos += 1
                Dim right As Object = ParseNot()
                left = ToBool(left) And ToBool(right)
            End While
            Return left
        End Function

        Private Function ParseNot() As Object
            If IsKeyword(Peek(), "Not") Then
                _pos += 1
                Return Not ToBool(ParseNot())
            End If
            Return ParseComparison()
        End Function

        Private Function ParseComparison() As Object
            Dim left As Object = ParseAdditive()
            While True
                Dim t As Token = Peek()
                If t.Kind <> TokKind.Op Then Exit While
                Select Case t.Text
                    Case "=", "<>", "<", ">", "<=", ">="
                        _pos += 1
                        Dim right As Object = ParseAdditive()
                        Dim c As Integer = CompareValues(left, right)
                        Select Case t.Text
                            Case "=" : left = (c = 0)
                            Case "<>" : left = (c <> 0)
                            Case "<" : left = (c < 0)
                            Case ">" : left = (c > 0)
                            Case "<=" : left = (c <= 0)
                            Case Else : left = (c >= 0)
                        End Select
                    Case Else
                        Exit While
                End Select
            End While
            Return left
        End Function

        Private Function ParseAdditive() As Object
            Dim left As Object = ParseMultiplicative()
            While IsOp(Peek(), "+") OrElse IsOp(Peek(), "-")
                Dim op As String = Peek().Text
                _pos += 1
                Dim right As Object = ParseMultiplicative()
                If op = "+" Then
                    If TypeOf left Is String OrElse TypeOf right Is String Then
                        left = ToText(left) & ToText(right)
                    ElseIf TypeOf left Is Date AndAlso Not TypeOf right Is Date Then
                        left = DirectCast(left, Date).AddDays(ToNumber(right))
                    ElseIf TypeOf right Is Date AndAlso Not TypeOf left Is Date Then
                        left = DirectCast(right, Date).AddDays(ToNumber(left))
                    Else
                        left = ToNumber(left) + ToNumber(right)
                    End If
                Else
                    If TypeOf left Is Date AndAlso TypeOf right Is Date Then
                        left = (DirectCast(left, Date) - DirectCast(right, Date)).TotalDays
                    ElseIf TypeOf left Is Date Then
                        left = DirectCast(left, Date).AddDays(-ToNumber(right))
                    Else
                        left = ToNumber(left) - ToNumber(right)
                    End If
                End If
            End While
            Return left
        End Function

        Private Function ParseMultiplicative() As Object
            Dim left As Object = ParseUnary()
            While IsOp(Peek(), "*") OrElse IsOp(Peek(), "/")
                Dim op As String = Peek().Text
                _pos += 1
                Dim right As Object = ParseUnary()
                If op = "*" Then
                    left = ToNumber(left) * ToNumber(right)
                Else
                    Dim d As Double = ToNumber(right)
                    If d = 0 Then Throw New Exception("Division by zero in '" & _expr & "'.")
                    left = ToNumber(left) / d
                End If
            End While
            Return left
        End Function

        Private Function ParseUnary() As Object
            If IsOp(Peek(), "-") Then
                _pos += 1
                Return -ToNumber(ParseUnary())
            End If
            If IsOp(Peek(), "+") Then
                _pos += 1
                Return ToNumber(ParseUnary())
            End If
            If IsKeyword(Peek(), "Not") Then
                _pos += 1
                Return Not ToBool(ParseUnary())
            End If
            Return ParsePrimary()
        End Function

        Private Function ParsePrimary() As Object
            Dim t As Token = Peek()
            Select Case t.Kind
                Case TokKind.String, TokKind.Number
                    _pos += 1
                    Return t.Value
                Case TokKind.Ident
                    If IsKeyword(t, "True") Then _pos += 1 : Return True
                    If IsKeyword(t, "False") Then _pos += 1 : Return False
                    If IsKeyword(t, "And") OrElse IsKeyword(t, "Or") Then Throw SyntaxError("Unexpected '" & t.Text & "'")
                    Dim value As Object = Nothing
                    ' Any identifier that is not True, False, a defined variable or a defined
                    ' field throws here, and the grammar has no call syntax, so a formula function
                    ' such as Now() fails in this stub, unlike List & Label, whose formula
                    ' language provides functions.
                    If Not _owner.LookupIdentifier(t.Text, value) Then
                        Throw New Exception("Unknown identifier '" & t.Text & "' in '" & _expr & "'.")
                    End If
                    _pos += 1
                    Return NormalizeValue(value)
                Case TokKind.Op
                    If t.Text = "(" Then
                        _pos += 1
                        Dim inner As Object = ParseOr()
                        If Not IsOp(Peek(), ")") Then Throw SyntaxError("Missing ')'")
                        _pos += 1
                        Return inner
                    End If
                    Throw SyntaxError("Unexpected '" & t.Text & "'")
                Case Else
                    Throw SyntaxError("Unexpected end of expression")
            End Select
        End Function

        ' ---------- values ----------
        ' Variable values keep their type: Date, Double (all numbers), Boolean, String.
        Private Shared Function NormalizeValue(value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If TypeOf value Is String OrElse TypeOf value Is Boolean OrElse TypeOf value Is Date OrElse TypeOf value Is Double Then Return value
            If TypeOf value Is Char Then Return value.ToString()
            If TypeOf value Is IConvertible Then
                Select Case Type.GetTypeCode(value.GetType())
                    Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                         TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Decimal
                        Return Convert.ToDouble(value, CultureInfo.InvariantCulture)
                End Select
            End If
            Return value.ToString()
        End Function

        Private Function ToNumber(v As Object) As Double
            If TypeOf v Is Double Then Return DirectCast(v, Double)
            If TypeOf v Is Boolean Then Return If(DirectCast(v, Boolean), 1.0, 0.0)
            If TypeOf v Is String Then
                Dim d As Double
                If Double.TryParse(DirectCast(v, String), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
            End If
            Throw New Exception("Type mismatch: '" & ToText(v) & "' is not a number in '" & _expr & "'.")
        End Function

        Private Function ToBool(v As Object) As Boolean
            If TypeOf v Is Boolean Then Return DirectCast(v, Boolean)
            If TypeOf v Is Double Then Return DirectCast(v, Double) <> 0
            If TypeOf v Is String Then
                Dim s As String = DirectCast(v, String).Trim()
                If String.Equals(s, "True", StringComparison.OrdinalIgnoreCase) Then Return True
                If String.Equals(s, "False", StringComparison.OrdinalIgnoreCase) Then Return False
            End If
            Throw New Exception("Type mismatch: '" & ToText(v) & "' is not a Boolean in '" & _expr & "'.")
        End Function

        Private Shared Function ToText(v As Object) As String
            If v Is Nothing Then Return ""
            If TypeOf v Is Double Then Return DirectCast(v, Double).ToString("R", CultureInfo.InvariantCulture)
            If TypeOf v Is Date Then Return DirectCast(v, Date).ToString("dd.MM.yyyy", CultureInfo.InvariantCulture)
            If TypeOf v Is Boolean Then Return If(DirectCast(v, Boolean), "True", "False")
            Return v.ToString()
        End Function

        Private Function CompareValues(a As Object, b As Object) As Integer
            If TypeOf a Is String OrElse TypeOf b Is String Then
                Return String.Compare(ToText(a), ToText(b), StringComparison.Ordinal)
            End If
            If TypeOf a Is Date AndAlso TypeOf b Is Date Then
                Return DirectCast(a, Date).CompareTo(DirectCast(b, Date))
            End If
            If TypeOf a Is Boolean AndAlso TypeOf b Is Boolean Then
                Return DirectCast(a, Boolean).CompareTo(DirectCast(b, Boolean))
            End If
            If TypeOf a Is Date OrElse TypeOf b Is Date Then
                Throw New Exception("Type mismatch: cannot compare '" & ToText(a) & "' with '" & ToText(b) & "' in '" & _expr & "'.")
            End If
            Return ToNumber(a).CompareTo(ToNumber(b))
        End Function
    End Class
End Namespace
