' Stand-in for ComponentOne C1.C1Report: the small expression and script language of the report
' stand-in (see C1Report.vb). Not C1's VBScript engine: a plain evaluator for what report
' definitions need - names of data columns and report fields, "text" and numbers, & + - * /,
' comparisons, And/Or/Not, a few functions (Format, IIf, Sum, Count, Trim, UCase, LCase, Len, Left,
' Right, Mid, Replace, InStr, CStr, CDbl, CInt, CDate, Abs, Round, Year, Month, Day, Now, Date,
' IsNull), Page and Pages; scripts are assignments Name.Text/Name.Visible/Name.Value = expr and
' If expr Then ... [Else ...] [End If], separated by line ends or ":" (or nothing).
Imports System.Globalization
Imports System.Text

Namespace C1.C1Report

    Friend Interface IScriptContext
        ''' <summary>The value of a bare name (data column, field), or False in found when unknown.</summary>
        Function GetName(name As String, ByRef found As Boolean) As Object
        Function GetMember(target As String, member As String) As Object
        Sub SetMember(target As String, member As String, value As Object)
        ''' <summary>Sum/Count: evaluates an expression over the rows in scope.</summary>
        Function Aggregate(func As String, expression As String) As Object
        ReadOnly Property Page As Integer
        ReadOnly Property Pages As Integer
    End Interface

    Friend Class ScriptEngine
        Private Enum TokKind
            Name
            Str
            Num
            Op
            EndOfLine
            EndOfText
        End Enum

        Private Structure Token
            Public Kind As TokKind
            Public Text As String
            Public Value As Object
            Public Start As Integer
        End Structure

        Private ReadOnly mSource As String
        Private ReadOnly mTokens As New List(Of Token)
        Private mPos As Integer
        Private ReadOnly mCtx As IScriptContext
        Private mSkip As Integer

        Private Sub New(source As String, ctx As IScriptContext)
            mSource = If(source, "")
            mCtx = ctx
            Tokenize()
        End Sub

        Public Shared Function Evaluate(expression As String, ctx As IScriptContext) As Object
            Dim e As New ScriptEngine(expression, ctx)
            If e.Peek.Kind = TokKind.EndOfText Then Return Nothing
            Dim v As Object = e.ParseExpression()
            If e.Peek.Kind <> TokKind.EndOfText Then Throw New FormatException("Unexpected '" & e.Peek.Text & "' in expression: " & expression)
            Return v
        End Function

        Public Shared Sub Execute(script As String, ctx As IScriptContext)
            If String.IsNullOrWhiteSpace(script) Then Return
            Dim e As New ScriptEngine(script, ctx)
            e.RunStatements(False)
        End Sub

        ' ---- tokenizer ----
        Private Sub Tokenize()
            Dim i As Integer = 0
            Dim s As String = mSource
            While i < s.Length
                Dim c As Char = s(i)
                If c = vbCr OrElse c = vbLf OrElse c = ":"c Then
                    Add(TokKind.EndOfLine, c, Nothing, i) : i += 1
                ElseIf Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = "'"c Then
                    While i < s.Length AndAlso s(i) <> vbCr AndAlso s(i) <> vbLf : i += 1 : End While
                ElseIf c = """"c Then
                    Dim sb As New StringBuilder
                    Dim start As Integer = i
                    i += 1
                    While i < s.Length
                        If s(i) = """"c Then
                            If i + 1 < s.Length AndAlso s(i + 1) = """"c Then
                                sb.Append(""""c) : i += 2
                            Else
                                Exit While
                            End If
                        Else
                            sb.Append(s(i)) : i += 1
                        End If
                    End While
                    i += 1
                    Add(TokKind.Str, sb.ToString, sb.ToString, start)
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < s.Length AndAlso Char.IsDigit(s(i + 1))) Then
                    Dim start As Integer = i
                    While i < s.Length AndAlso (Char.IsDigit(s(i)) OrElse s(i) = "."c) : i += 1 : End While
                    Dim text As String = s.Substring(start, i - start)
                    Add(TokKind.Num, text, Decimal.Parse(text, CultureInfo.InvariantCulture), start)
                ElseIf c = "["c Then
                    Dim close As Integer = s.IndexOf("]"c, i)
                    If close < 0 Then close = s.Length
                    Add(TokKind.Name, s.Substring(i + 1, close - i - 1), Nothing, i)
                    i = close + 1
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Dim start As Integer = i
                    While i < s.Length AndAlso (Char.IsLetterOrDigit(s(i)) OrElse s(i) = "_"c) : i += 1 : End While
                    Add(TokKind.Name, s.Substring(start, i - start), Nothing, start)
                ElseIf i + 1 < s.Length AndAlso (s.Substring(i, 2) = "<>" OrElse s.Substring(i, 2) = "<=" OrElse s.Substring(i, 2) = ">=") Then
                    Add(TokKind.Op, s.Substring(i, 2), Nothing, i) : i += 2
                Else
                    Add(TokKind.Op, c.ToString, Nothing, i) : i += 1
                End If
            End While
            Add(TokKind.EndOfText, "", Nothing, s.Length)
        End Sub

        Private Sub Add(kind As TokKind, text As String, value As Object, start As Integer)
            mTokens.Add(New Token With {.Kind = kind, .Text = text, .Value = value, .Start = start})
        End Sub

        Private ReadOnly Property Peek As Token
            Get
                Return mTokens(mPos)
            End Get
        End Property

        Private Function PeekAt(offset As Integer) As Token
            Return mTokens(Math.Min(mPos + offset, mTokens.Count - 1))
        End Function

        Private Function [Next]() As Token
            Dim t As Token = mTokens(mPos)
            If mPos < mTokens.Count - 1 Then mPos += 1
            Return t
        End Function

        Private Function IsWord(t As Token, word As String) As Boolean
            Return t.Kind = TokKind.Name AndAlso String.Equals(t.Text, word, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function IsOp(t As Token, op As String) As Boolean
            Return t.Kind = TokKind.Op AndAlso t.Text = op
        End Function

        Private Sub Expect(op As String)
            If Not IsOp(Peek, op) Then Throw New FormatException("Expected '" & op & "' in: " & mSource)
            [Next]()
        End Sub

        ' ---- statements ----
        ''' <summary>Runs statements until the end, or until Else / End If when inside a block.</summary>
        Private Sub RunStatements(inBlock As Boolean)
            Do
                While Peek.Kind = TokKind.EndOfLine : [Next]() : End While
                If Peek.Kind = TokKind.EndOfText Then Return
                If inBlock AndAlso (IsWord(Peek, "Else") OrElse (IsWord(Peek, "End") AndAlso IsWord(PeekAt(1), "If")) OrElse IsWord(Peek, "ElseIf")) Then Return
                RunStatement()
            Loop
        End Sub

        Private Sub RunStatement()
            If IsWord(Peek, "If") Then
                RunIf()
                Return
            End If
            Dim target As Token = [Next]()
            If target.Kind <> TokKind.Name Then Throw New FormatException("Unexpected '" & target.Text & "' in script: " & mSource)
            Dim member As String = Nothing
            If IsOp(Peek, ".") Then
                [Next]()
                member = [Next]().Text
            End If
            Expect("=")
            Dim value As Object = ParseExpression()
            If mSkip = 0 Then mCtx.SetMember(target.Text, If(member, "Value"), value)
        End Sub

        Private Sub RunIf()
            [Next]()
            Dim cond As Boolean = ToBool(ParseExpression())
            If Not IsWord(Peek, "Then") Then Throw New FormatException("Expected Then in: " & mSource)
            [Next]()
            If Peek.Kind <> TokKind.EndOfLine OrElse Peek.Text = ":" Then
                ' single-line If: statements up to the line end, optional Else part
                If Not cond Then mSkip += 1
                While Peek.Kind <> TokKind.EndOfText AndAlso Not (Peek.Kind = TokKind.EndOfLine AndAlso Peek.Text <> ":") AndAlso Not IsWord(Peek, "Else")
                    If Peek.Kind = TokKind.EndOfLine Then [Next]() Else RunStatement()
                End While
                If Not cond Then mSkip -= 1
                If IsWord(Peek, "Else") Then
                    [Next]()
                    If cond Then mSkip += 1
                    While Peek.Kind <> TokKind.EndOfText AndAlso Not (Peek.Kind = TokKind.EndOfLine AndAlso Peek.Text <> ":")
                        If Peek.Kind = TokKind.EndOfLine Then [Next]() Else RunStatement()
                    End While
                    If cond Then mSkip -= 1
                End If
                Return
            End If
            ' block If ... [ElseIf ...] [Else ...] End If
            Dim done As Boolean = cond
            If Not cond Then mSkip += 1
            RunStatements(True)
            If Not cond Then mSkip -= 1
            Do While IsWord(Peek, "ElseIf")
                [Next]()
                Dim c2 As Boolean = ToBool(ParseExpression())
                [Next]() ' Then
                Dim run As Boolean = Not done AndAlso c2
                If Not run Then mSkip += 1
                RunStatements(True)
                If Not run Then mSkip -= 1
                done = done OrElse c2
            Loop
            If IsWord(Peek, "Else") Then
                [Next]()
                If done Then mSkip += 1
                RunStatements(True)
                If done Then mSkip -= 1
            End If
            If IsWord(Peek, "End") Then
                [Next]()
                [Next]()
            End If
        End Sub

        ' ---- expressions ----
        Private Function ParseExpression() As Object
            Dim left As Object = ParseAnd()
            While IsWord(Peek, "Or")
                [Next]()
                Dim right As Object = ParseAnd()
                ' Or, like And and Not below, turns both sides into Boolean and always gives True
                ' or False. In VBScript these operators work bitwise on numbers, so 6 Or 3 gives 7
                ' there but True here, and 6 And 3 gives 2 there but True here.
                left = ToBool(left) Or ToBool(right)
            End While
            Return left
        End Function

        Private Function ParseAnd() As Object
            Dim left As Object = ParseNot()
            While IsWord(Peek, "And")
                [Next]()
                Dim right As Object = ParseNot()
                left = ToBool(left) And ToBool(right)
            End While
            Return left
        End Function

        Private Function ParseNot() As Object
            If IsWord(Peek, "Not") Then
                [Next]()
                Return Not ToBool(ParseNot())
            End If
            Return ParseCompare()
        End Function

        Private Function ParseCompare() As Object
            Dim left As Object = ParseConcat()
            While Peek.Kind = TokKind.Op AndAlso (Peek.Text = "=" OrElse Peek.Text = "<>" OrElse Peek.Text = "<" OrElse Peek.Text = ">" OrElse Peek.Text = "<=" OrElse Peek.Text = ">=")
                Dim op As String = [Next]().Text
                Dim right As Object = ParseConcat()
                left = Compare(left, right, op)
            End While
            Return left
        End Function

        Private Function ParseConcat() As Object
            Dim left As Object = ParseAdd()
            While IsOp(Peek, "&")
                [Next]()
                Dim right As Object = ParseAdd()
                left = ToText(left) & ToText(right)
            End While
            Return left
        End Function

        Private Function ParseAdd() As Object
            Dim left As Object = ParseMul()
            While IsOp(Peek, "+") OrElse IsOp(Peek, "-")
                Dim op As String = [Next]().Text
                Dim right As Object = ParseMul()
                left = Arith(left, right, op)
            End While
            Return left
        End Function

        Private Function ParseMul() As Object
            Dim left As Object = ParseUnary()
            ' Only * and / are parsed at this level. VBScript's \, Mod and ^ are not parsed. "7
            ' Mod 2" or "2 ^ 3" leaves a token that no rule takes, and the expression or script
            ' ends in a FormatException instead of giving 1 or 8.
            While IsOp(Peek, "*") OrElse IsOp(Peek, "/")
                Dim op As String = [Next]().Text
                Dim right As Object = ParseUnary()
                left = Arith(left, right, op)
            End While
            Return left
        End Function

        Private Function ParseUnary() As Object
            If IsOp(Peek, "-") Then
                [Next]()
                Dim v As Object = ParseUnary()
                Return Arith(0D, v, "-")
            End If
            If IsOp(Peek, "+") Then [Next]()
            Return ParsePrimary()
        End Function

        Private Function ParsePrimary() As Object
            Dim t As Token = [Next]()
            Select Case t.Kind
                Case TokKind.Str, TokKind.Num
                    Return t.Value
                Case TokKind.Op
                    If t.Text = "(" Then
                        Dim v As Object = ParseExpression()
                        Expect(")")
                        Return v
                    End If
                    Throw New FormatException("Unexpected '" & t.Text & "' in: " & mSource)
                Case TokKind.Name
                    If IsWord(t, "True") Then Return True
                    If IsWord(t, "False") Then Return False
                    If IsWord(t, "Null") OrElse IsWord(t, "Nothing") Then Return Nothing
                    If IsOp(Peek, "(") Then Return CallFunction(t.Text)
                    If IsOp(Peek, ".") AndAlso PeekAt(1).Kind = TokKind.Name Then
                        [Next]()
                        Dim member As String = [Next]().Text
                        If mSkip > 0 Then Return Nothing
                        Return mCtx.GetMember(t.Text, member)
                    End If
                    If IsWord(t, "Page") Then Return mCtx.Page
                    If IsWord(t, "Pages") Then Return mCtx.Pages
                    If IsWord(t, "Now") Then Return Now
                    If IsWord(t, "Date") OrElse IsWord(t, "Today") Then Return Today
                    If mSkip > 0 Then Return Nothing
                    Dim found As Boolean
                    Dim value As Object = mCtx.GetName(t.Text, found)
                    If Not found Then Throw New ArgumentException("Unknown name '" & t.Text & "' in: " & mSource)
                    Return value
            End Select
            Throw New FormatException("Unexpected end of: " & mSource)
        End Function

        Private Function CallFunction(name As String) As Object
            Expect("(")
            Dim fname As String = name.ToUpperInvariant()
            If fname = "SUM" OrElse fname = "COUNT" OrElse fname = "AVG" OrElse fname = "MIN" OrElse fname = "MAX" Then
                ' the argument is handed over as text and evaluated row by row
                Dim depth As Integer = 0
                Dim startTok As Token = Peek
                Dim endPos As Integer = startTok.Start
                Do
                    Dim t As Token = Peek
                    If t.Kind = TokKind.EndOfText Then Exit Do
                    If IsOp(t, "(") Then depth += 1
                    If IsOp(t, ")") Then
                        If depth = 0 Then endPos = t.Start : Exit Do
                        depth -= 1
                    End If
                    [Next]()
                Loop
                Expect(")")
                If mSkip > 0 Then Return Nothing
                Return mCtx.Aggregate(fname, mSource.Substring(startTok.Start, endPos - startTok.Start))
            End If
            Dim args As New List(Of Object)
            If Not IsOp(Peek, ")") Then
                Do
                    args.Add(ParseExpression())
                    If IsOp(Peek, ",") Then [Next]() Else Exit Do
                Loop
            End If
            Expect(")")
            If mSkip > 0 Then Return Nothing
            Return Builtin(fname, args)
        End Function

        Private Shared Function Arg(args As List(Of Object), i As Integer) As Object
            Return If(i < args.Count, args(i), Nothing)
        End Function

        Private Shared Function Builtin(fname As String, a As List(Of Object)) As Object
            Select Case fname
                Case "FORMAT"
                    Return FormatValue(Arg(a, 0), ToText(Arg(a, 1)))
                Case "IIF"
                    Return If(ToBool(Arg(a, 0)), Arg(a, 1), Arg(a, 2))
                Case "ISNULL"
                    Return Arg(a, 0) Is Nothing
                Case "TRIM" : Return ToText(Arg(a, 0)).Trim()
                Case "LTRIM" : Return ToText(Arg(a, 0)).TrimStart()
                Case "RTRIM" : Return ToText(Arg(a, 0)).TrimEnd()
                Case "UCASE" : Return ToText(Arg(a, 0)).ToUpper()
                Case "LCASE" : Return ToText(Arg(a, 0)).ToLower()
                Case "LEN" : Return ToText(Arg(a, 0)).Length
                Case "LEFT" : Return Strings.Left(ToText(Arg(a, 0)), CInt(Arg(a, 1)))
                Case "RIGHT" : Return Strings.Right(ToText(Arg(a, 0)), CInt(Arg(a, 1)))
                Case "MID"
                    If a.Count > 2 Then Return Strings.Mid(ToText(Arg(a, 0)), CInt(Arg(a, 1)), CInt(Arg(a, 2)))
                    Return Strings.Mid(ToText(Arg(a, 0)), CInt(Arg(a, 1)))
                Case "REPLACE" : Return ToText(Arg(a, 0)).Replace(ToText(Arg(a, 1)), ToText(Arg(a, 2)))
                Case "INSTR" : Return Strings.InStr(ToText(Arg(a, 0)), ToText(Arg(a, 1)))
                Case "CSTR" : Return ToText(Arg(a, 0))
                Case "CDBL" : Return CDbl(If(Arg(a, 0), 0))
                Case "CINT" : Return CInt(If(Arg(a, 0), 0))
                Case "CDATE" : Return CDate(Arg(a, 0))
                Case "ABS" : Return Math.Abs(CDec(If(Arg(a, 0), 0)))
                ' Round rounds halves away from zero, so Round(2.5) gives 3 and Round(-2.5) gives
                ' -3. VBScript's Round rounds halves to the even neighbour and gives 2 and -2.
                Case "ROUND" : Return Math.Round(CDec(If(Arg(a, 0), 0)), CInt(If(Arg(a, 1), 0)), MidpointRounding.AwayFromZero)
                Case "YEAR" : Return CDate(Arg(a, 0)).Year
                Case "MONTH" : Return CDate(Arg(a, 0)).Month
                Case "DAY" : Return CDate(Arg(a, 0)).Day
                Case "NOW" : Return Now
                Case "DATE", "TODAY" : Return Today
            End Select
            Throw New ArgumentException("Unknown function " & fname)
        End Function

        ' ---- values ----
        Friend Shared Function ToText(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            If TypeOf v Is Boolean Then Return If(CBool(v), "True", "False")
            Return Convert.ToString(v, CultureInfo.CurrentCulture)
        End Function

        Friend Shared Function ToBool(v As Object) As Boolean
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return False
            If TypeOf v Is Boolean Then Return CBool(v)
            If TypeOf v Is String Then
                Dim s As String = CStr(v).Trim()
                Dim d As Decimal
                If Decimal.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, d) Then Return d <> 0
                Return String.Equals(s, "True", StringComparison.OrdinalIgnoreCase)
            End If
            Return Convert.ToDecimal(v) <> 0
        End Function

        Private Shared Function IsNumber(v As Object) As Boolean
            Return TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Byte
        End Function

        Private Shared Function Arith(a As Object, b As Object, op As String) As Object
            If op = "+" AndAlso (TypeOf a Is String OrElse TypeOf b Is String) AndAlso Not (IsNumber(a) OrElse IsNumber(b)) Then Return ToText(a) & ToText(b)
            If op = "+" AndAlso TypeOf a Is Date Then Return CDate(a).AddDays(CDbl(If(b, 0)))
            If op = "-" AndAlso TypeOf a Is Date AndAlso TypeOf b Is Date Then Return (CDate(a) - CDate(b)).TotalDays
            If op = "-" AndAlso TypeOf a Is Date Then Return CDate(a).AddDays(-CDbl(If(b, 0)))
            Dim x As Decimal = If(a Is Nothing, 0D, Convert.ToDecimal(a, CultureInfo.CurrentCulture))
            Dim y As Decimal = If(b Is Nothing, 0D, Convert.ToDecimal(b, CultureInfo.CurrentCulture))
            Select Case op
                Case "+" : Return x + y
                Case "-" : Return x - y
                Case "*" : Return x * y
                ' "/" divides two Decimals, so 1 / 3 gives a Decimal here, while VBScript division
                ' always gives a Double.
                Case Else : Return x / y
            End Select
        End Function

        Private Shared Function Compare(a As Object, b As Object, op As String) As Boolean
            Dim c As Integer
            If a Is Nothing OrElse b Is Nothing Then
                ' Nothing (Null) counts as equal to Nothing and less than any other value. Null =
                ' Null gives True, and Null < 5 gives True. In VBScript, any comparison with Null
                ' gives Null, which an If treats as false.
                c = If(a Is Nothing, If(b Is Nothing, 0, -1), 1)
            ElseIf (IsNumber(a) OrElse IsNumber(b)) AndAlso Not (TypeOf a Is Date OrElse TypeOf b Is Date) Then
                Dim x, y As Decimal
                If Decimal.TryParse(ToText(a), NumberStyles.Any, CultureInfo.CurrentCulture, x) AndAlso Decimal.TryParse(ToText(b), NumberStyles.Any, CultureInfo.CurrentCulture, y) Then
                    c = x.CompareTo(y)
                Else
                    c = String.Compare(ToText(a), ToText(b), StringComparison.Ordinal)
                End If
            ElseIf TypeOf a Is Date AndAlso TypeOf b Is Date Then
                c = CDate(a).CompareTo(CDate(b))
            ElseIf TypeOf a Is Boolean OrElse TypeOf b Is Boolean Then
                c = ToBool(a).CompareTo(ToBool(b))
            Else
                c = String.Compare(ToText(a), ToText(b), StringComparison.Ordinal)
            End If
            Select Case op
                Case "=" : Return c = 0
                Case "<>" : Return c <> 0
                Case "<" : Return c < 0
                Case ">" : Return c > 0
                Case "<=" : Return c <= 0
                Case Else : Return c >= 0
            End Select
        End Function

        ''' <summary>Formats a value with a .NET or VB format ("#,##0.00", "dd/MM/yyyy", "Short Date").</summary>
        Friend Shared Function FormatValue(v As Object, fmt As String) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            If String.IsNullOrEmpty(fmt) Then Return ToText(v)
            If TypeOf v Is String Then
                Dim d As Decimal
                If Decimal.TryParse(CStr(v), NumberStyles.Any, CultureInfo.CurrentCulture, d) Then Return Strings.Format(d, fmt)
                Return CStr(v)
            End If
            Return Strings.Format(v, fmt)
        End Function
    End Class

End Namespace
