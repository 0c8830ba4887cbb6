' Database stand-in: the engine behind the System.Data.OleDb and System.Data.SqlClient
' replacements (OleDb.vb, SqlClient.vb). It maps the code's connection strings onto Debian's
' MariaDB ODBC driver (odbc-mariadb) through System.Data.Odbc, runs the commands there, and
' rewrites only those constructs of the code's SQL that MariaDB (sql_mode ORACLE) cannot parse
' or would read otherwise: Oracle (+) outer joins, CAST AS NUMBER/NUMERIC, TO_CHAR of a number,
' one-argument TO_DATE, four-argument INSTR, date minus date in days, an alias MariaDB reserves (AS USAGE), BEGIN INSERT ... RETURNING c INTO ?; END; and,
' for the SQL Server paths, @name parameters, TOP n, [names], ISNULL(a, b), CONVERT(type, x),
' SET ? = SCOPE_IDENTITY(), + joining strings and BEGIN/COMMIT TRANSACTION. What MariaDB lacks
' as functions (TO_DATE, TRANSLATE, GETDATE, LEN, ...) start-db.sh creates instead.
Imports System.Data.Common
Imports System.Data.Odbc
Imports System.Text

Namespace Global.System.Data.OleDb

    ''' <summary>One piece of SQL text; a Group holds the tokens between a pair of parentheses.</summary>
    Friend Class SqlToken
        Public Kind As Char          ' W word, S string, Q quoted name, N number, P punctuation, " " space, ? param, @ named param, J (+), G group
        Public Text As String
        Public Items As List(Of SqlToken)
        Public Ordinal As Integer = -1
        Public Sub New(kind As Char, text As String)
            Me.Kind = kind
            Me.Text = text
        End Sub
        Public Function IsWord(ParamArray words() As String) As Boolean
            If Kind <> "W"c Then Return False
            For Each w In words
                If String.Equals(Text, w, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function
    End Class

    ''' <summary>What a command becomes on MariaDB: its text, the parameters to bind in order, and
    ''' the one output parameter filled after it runs.</summary>
    Friend Class SqlPlan
        Public Text As String
        Public Bind As New List(Of Object)       ' Integer ordinals of ? or String names of @x
        Public OutputKey As Object               ' ordinal or name of the output parameter
        Public OutputMode As Integer             ' 0 none, 1 value of RETURNING, 2 LAST_INSERT_ID()
        Public Parts As List(Of SqlPlan)         ' the statements of a T-SQL batch, else Nothing
    End Class

    Friend NotInheritable Class StandInSql

        Private Sub New()
        End Sub

        Private Shared ReadOnly ColumnCache As New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)

#Region "Connection strings"
        ''' <summary>
        ''' Turns an OLE DB (or SqlClient) connection string into one for the MariaDB ODBC driver.
        ''' Data Source is host[:port][/database]; the database defaults to FMA, where the helper
        ''' functions live. The account is passed on as given.
        ''' </summary>
        Friend Shared Function OdbcConnectionString(connectionString As String) As String
            ' OleDbConnection hands its whole string to the named provider. Here only these keys
            ' are read: Provider, Data Source or Server, Database or Initial Catalog, Driver, User
            ' ID or UID, and Password or PWD. Every other key is dropped, and a Jet or ACE
            ' provider is refused. For example, Data Source=db:3307/SALES gives Server=db,
            ' Port=3307 and Database=SALES; a port may also follow a comma, as in db,1433.
            Dim b As New DbConnectionStringBuilder()
            b.ConnectionString = connectionString
            Dim provider As String = Value(b, "Provider")
            If provider.IndexOf("Jet", StringComparison.OrdinalIgnoreCase) >= 0 OrElse provider.IndexOf("ACE", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Throw New NotSupportedException("The database stand-in does not provide the " & provider & " provider.")
            End If
            Dim source As String = Value(b, "Data Source", "Server")
            Dim database As String = Value(b, "Database", "Initial Catalog")
            If source.Contains("/") Then
                database = source.Substring(source.IndexOf("/") + 1)
                source = source.Substring(0, source.IndexOf("/"))
            End If
            If database.Length = 0 Then database = "FMA"
            Dim port As String = "3306"
            If source.Contains(":") Then
                port = source.Substring(source.IndexOf(":") + 1)
                source = source.Substring(0, source.IndexOf(":"))
            ElseIf source.Contains(",") Then
                port = source.Substring(source.IndexOf(",") + 1)
                source = source.Substring(0, source.IndexOf(","))
            End If
            Dim driver As String = Value(b, "Driver")
            If driver.Length = 0 Then driver = "{MariaDB Unicode}"
            ' OPTION 2 = report matched rows (as Oracle and SQL Server do), 67108864 = multiple
            ' statements (anonymous blocks and batches).
            Return "Driver=" & driver & ";Server=" & source & ";Port=" & port & ";Database=" & database &
                   ";Uid=" & Value(b, "User ID", "UID") & ";Pwd=" & Value(b, "Password", "PWD") & ";OPTION=67108866;"
        End Function

        Private Shared Function Value(b As DbConnectionStringBuilder, ParamArray keys() As String) As String
            For Each k In keys
                Dim v As Object = Nothing
                If b.TryGetValue(k, v) AndAlso v IsNot Nothing Then Return v.ToString().Trim()
            Next
            Return ""
        End Function
#End Region

#Region "Running commands"
        ''' <summary>Builds the ODBC command for a command's text and parameters.</summary>
        Friend Shared Function Prepare(text As String, named As Boolean, parameters As IList, connection As OdbcConnection, transaction As OdbcTransaction, timeout As Integer, ByRef plan As SqlPlan) As OdbcCommand
            plan = Rewrite(text, named, connection)
            Dim cmd As New OdbcCommand(plan.Text, connection)
            cmd.Transaction = transaction
            cmd.CommandTimeout = timeout
            For Each key In plan.Bind
                Dim p As DbParameter = Find(parameters, key)
                If p Is Nothing Then Throw New InvalidOperationException("No value given for parameter " & key.ToString() & ".")
                cmd.Parameters.Add(ToOdbc(p))
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' An Integer key takes the parameter at that position in the collection, and a key past
        ''' the end gives Nothing. A String key matches a parameter name case-insensitively, with
        ''' any leading @ ignored on both sides. The library's OleDbCommand binds ? markers by
        ''' position only, so its parameter names never matter.
        ''' </summary>
        Friend Shared Function Find(parameters As IList, key As Object) As DbParameter
            If TypeOf key Is Integer Then
                If CInt(key) < parameters.Count Then Return DirectCast(parameters(CInt(key)), DbParameter)
                Return Nothing
            End If
            For Each p As DbParameter In parameters
                If String.Equals(p.ParameterName.TrimStart("@"c), key.ToString().TrimStart("@"c), StringComparison.OrdinalIgnoreCase) Then Return p
            Next
            Return Nothing
        End Function

        Private Shared Function ToOdbc(p As DbParameter) As OdbcParameter
            Dim v As Object = p.Value
            If v Is Nothing Then v = DBNull.Value
            Dim oleType As OleDbType = OleDbType.Empty
            If TypeOf p Is OleDbParameter Then oleType = DirectCast(p, OleDbParameter).OleDbType
            Dim dateType As Boolean = (oleType = OleDbType.Date OrElse oleType = OleDbType.DBDate OrElse oleType = OleDbType.DBTimeStamp)
            Dim isNumber As Boolean = (oleType = OleDbType.Numeric OrElse oleType = OleDbType.Decimal OrElse oleType = OleDbType.Double OrElse oleType = OleDbType.Integer OrElse oleType = OleDbType.Currency)
            If TypeOf v Is String AndAlso dateType AndAlso IsDate(v) Then v = CDate(v)
            If TypeOf v Is String AndAlso isNumber AndAlso IsNumeric(v) Then v = CDec(v)
            If TypeOf v Is Boolean Then v = If(CBool(v), 1, 0)
            Dim op As New OdbcParameter()
            If TypeOf v Is String Then
                op.OdbcType = OdbcType.NVarChar
                op.Size = Math.Max(1, CStr(v).Length)
            ElseIf TypeOf v Is DateTime Then
                op.OdbcType = OdbcType.DateTime
            ElseIf TypeOf v Is DBNull Then
                op.OdbcType = If(dateType, OdbcType.DateTime, If(isNumber, OdbcType.Decimal, OdbcType.NVarChar))
            End If
            op.Value = v
            Return op
        End Function

        ''' <summary>Runs a command and fills its output parameter; returns the rows affected.</summary>
        Friend Shared Function ExecuteNonQuery(cmd As OdbcCommand, plan As SqlPlan, parameters As IList) As Integer
            Select Case plan.OutputMode
                ' With a RETURNING value the result is always 1, whatever the insert did, and only
                ' the first row's value reaches the output parameter. The library returns the
                ' number of rows the statement affected.
                Case 1
                    Using r As OdbcDataReader = cmd.ExecuteReader()
                        If r.Read() Then Find(parameters, plan.OutputKey).Value = r.GetValue(0)
                    End Using
                    Return 1
                Case 2
                    Dim n As Integer = cmd.ExecuteNonQuery()
                    Using last As New OdbcCommand("SELECT LAST_INSERT_ID()", cmd.Connection, cmd.Transaction)
                        Find(parameters, plan.OutputKey).Value = last.ExecuteScalar()
                    End Using
                    Return n
                Case Else
                    If plan.Parts Is Nothing Then Return cmd.ExecuteNonQuery()
                    ' The driver runs only the first statement of a batch with parameters, so each
                    ' statement runs on its own, in the command's connection and transaction.
                    Dim n As Integer = 0
                    For Each part In plan.Parts
                        Using one As New OdbcCommand(part.Text, cmd.Connection, cmd.Transaction)
                            one.CommandTimeout = cmd.CommandTimeout
                            For Each key In part.Bind
                                one.Parameters.Add(ToOdbc(Find(parameters, key)))
                            Next
                            n += Math.Max(0, one.ExecuteNonQuery())
                        End Using
                    Next
                    Return n
            End Select
        End Function

        ''' <summary>First column of the first row of the first result that has columns (a batch may
        ''' start with statements that return none).</summary>
        Friend Shared Function ExecuteScalar(cmd As OdbcCommand) As Object
            ' Results without columns are skipped, which lets a batch that opens with statements
            ' returning nothing still give a value. DbCommand.ExecuteScalar reads only the first
            ' result. Nothing comes back when no result has columns, or when the first result that
            ' has columns holds no rows.
            Using r As OdbcDataReader = cmd.ExecuteReader()
                Do
                    If r.FieldCount > 0 Then
                        If r.Read() Then Return r.GetValue(0)
                        Return Nothing
                    End If
                Loop While r.NextResult()
            End Using
            Return Nothing
        End Function

        ''' <summary>
        ''' The DataAdapter Update loop: for each changed row, fills the parameters that name a
        ''' source column, raises RowUpdating (which may change them or skip the row), runs the
        ''' command, copies output values back into the row, raises RowUpdated, accepts the row.
        ''' </summary>
        Friend Shared Function UpdateRows(rows() As DataRow, mapping As DataTableMapping,
                                          commandFor As Func(Of StatementType, DbCommand),
                                          updating As Func(Of DataRow, DbCommand, StatementType, DataTableMapping, RowUpdatingEventArgs),
                                          updated As Func(Of DataRow, DbCommand, StatementType, DataTableMapping, Integer, RowUpdatedEventArgs),
                                          acceptChanges As Boolean) As Integer
            Dim total As Integer = 0
            For Each row In rows
                Dim kind As StatementType
                Select Case row.RowState
                    Case DataRowState.Added : kind = StatementType.Insert
                    Case DataRowState.Modified : kind = StatementType.Update
                    Case DataRowState.Deleted : kind = StatementType.Delete
                    Case Else : Continue For
                End Select
                Dim cmd As DbCommand = commandFor(kind)
                If cmd Is Nothing Then Throw New InvalidOperationException("Update requires a valid " & kind.ToString() & "Command when passed DataRow collection with " & row.RowState.ToString().ToLower() & " rows.")
                For Each p As DbParameter In cmd.Parameters
                    ' SourceColumn is looked up directly among the row table's columns, and the
                    ' table mapping reaches only the events. DbDataAdapter first maps SourceColumn
                    ' through the DataTableMapping's column mappings. A parameter whose column is
                    ' missing keeps whatever value it had.
                    If p.SourceColumn.Length > 0 AndAlso p.Direction <> ParameterDirection.Output AndAlso row.Table.Columns.Contains(p.SourceColumn) Then
                        Dim version As DataRowVersion = p.SourceVersion
                        If kind = StatementType.Delete Then version = DataRowVersion.Original
                        If kind = StatementType.Insert Then version = DataRowVersion.Current
                        p.Value = row(p.SourceColumn, version)
                    End If
                Next
                Dim ue As RowUpdatingEventArgs = updating(row, cmd, kind, mapping)
                ' DbDataAdapter would write these errors to the row's RowError and go on when
                ' ContinueUpdateOnError is True. Here they always throw, and rows already accepted
                ' stay accepted.
                If ue.Status = UpdateStatus.ErrorsOccurred Then Throw If(ue.Errors, New DataException("RowUpdating reported errors."))
                If ue.Status = UpdateStatus.SkipCurrentRow Then Continue For
                If ue.Status = UpdateStatus.SkipAllRemainingRows Then Exit For
                Dim opened As Boolean = False
                If cmd.Connection.State = ConnectionState.Closed Then
                    cmd.Connection.Open()
                    opened = True
                End If
                Dim n As Integer
                Try
                    n = cmd.ExecuteNonQuery()
                Finally
                    If opened Then cmd.Connection.Close()
                End Try
                ' Only parameters that are not plain inputs flow back into the row. A record the
                ' command returns is never read, although the library's default UpdatedRowSource
                ' of Both would also copy its first row.
                If kind <> StatementType.Delete Then
                    For Each p As DbParameter In cmd.Parameters
                        If p.Direction <> ParameterDirection.Input AndAlso p.SourceColumn.Length > 0 AndAlso row.Table.Columns.Contains(p.SourceColumn) AndAlso Not row.Table.Columns(p.SourceColumn).ReadOnly Then
                            row(p.SourceColumn) = If(p.Value, DBNull.Value)
                        End If
                    Next
                End If
                Dim de As RowUpdatedEventArgs = updated(row, cmd, kind, mapping, n)
                If de.Status = UpdateStatus.ErrorsOccurred Then Throw If(de.Errors, New DataException("RowUpdated reported errors."))
                ' The zero-row check runs after RowUpdated, so a handler neither sees it nor can
                ' clear it. DbDataAdapter places the DBConcurrencyException in the event's Errors
                ' before raising RowUpdated, which lets a handler set the status to Continue. An
                ' insert that affects nothing is not checked here either.
                If n = 0 AndAlso kind <> StatementType.Insert Then
                    Throw New DBConcurrencyException("Concurrency violation: the " & kind.ToString() & "Command affected 0 of the expected 1 records.", Nothing, New DataRow() {row})
                End If
                total += 1
                If acceptChanges AndAlso de.Status = UpdateStatus.Continue Then row.AcceptChanges()
            Next
            Return total
        End Function
#End Region

#Region "Dialect rewrites"
        ''' <summary>Rewrites a command's SQL for MariaDB and works out the parameters to bind.</summary>
        Friend Shared Function Rewrite(sql As String, named As Boolean, connection As OdbcConnection) As SqlPlan
            ' The library sends command text unchanged, but here it becomes a token tree. Each
            ' bracket group is rewritten from the inside out, and Emit then turns every ? or @name
            ' into ? and records its key in Bind in text order. For example, with named set,
            ' SELECT TOP 5 [Name] FROM t WHERE ID = @id comes out as SELECT, the quoted "Name",
            ' FROM t WHERE ID = ? LIMIT 5 (with extra spaces where TOP and 5 stood), and Bind
            ' holds "@id".
            Dim plan As New SqlPlan()
            Dim ordinal As Integer = 0
            Dim tokens As List(Of SqlToken) = Tokenize(sql, 0, ordinal, named)
            RewriteScope(tokens, connection)
            Transactions(tokens)
            ReturningInto(tokens, plan)
            ScopeIdentity(tokens, plan)
            Dim sb As New StringBuilder()
            Emit(tokens, sb, plan)
            plan.Text = sb.ToString()
            Dim s As List(Of Integer) = Sig(tokens)
            ' Text that opens with BEGIN or DECLARE stays whole. Other text is split at top-level
            ' semicolons, and each part gets its own Bind list. Parts is set only when at least
            ' two parts hold tokens other than spaces, so a single statement with a trailing
            ' semicolon keeps Parts Nothing.
            If plan.OutputMode = 0 AndAlso s.Count > 0 AndAlso Not tokens(s(0)).IsWord("BEGIN", "DECLARE") Then
                ' Statements separated by ; at the top level (an anonymous block stays whole).
                Dim parts As New List(Of SqlPlan)
                Dim cur As New List(Of SqlToken)
                Dim close As Action = Sub()
                                          If Sig(cur).Count = 0 Then Return
                                          Dim part As New SqlPlan()
                                          Dim b As New StringBuilder()
                                          Emit(cur, b, part)
                                          part.Text = b.ToString()
                                          parts.Add(part)
                                      End Sub
                For Each t In tokens
                    If t.Kind = "P"c AndAlso t.Text = ";" Then
                        close()
                        cur = New List(Of SqlToken)
                    Else
                        cur.Add(t)
                    End If
                Next
                close()
                If parts.Count > 1 Then plan.Parts = parts
            End If
            Return plan
        End Function

        Private Shared Function Tokenize(s As String, ByRef pos As Integer, ByRef ordinal As Integer, named As Boolean) As List(Of SqlToken)
            Dim list As New List(Of SqlToken)
            While pos < s.Length
                Dim c As Char = s(pos)
                Dim start As Integer = pos
                If c = ")"c Then
                    pos += 1
                    Return list
                ElseIf c = "("c Then
                    Dim k As Integer = pos + 1
                    While k < s.Length AndAlso Char.IsWhiteSpace(s(k)) : k += 1 : End While
                    If k < s.Length AndAlso s(k) = "+"c Then
                        Dim m As Integer = k + 1
                        While m < s.Length AndAlso Char.IsWhiteSpace(s(m)) : m += 1 : End While
                        If m < s.Length AndAlso s(m) = ")"c Then
                            list.Add(New SqlToken("J"c, "(+)"))
                            pos = m + 1
                            Continue While
                        End If
                    End If
                    pos += 1
                    Dim g As New SqlToken("G"c, "")
                    g.Items = Tokenize(s, pos, ordinal, named)
                    list.Add(g)
                ElseIf (c = "-"c AndAlso pos + 1 < s.Length AndAlso s(pos + 1) = "-"c) OrElse (c = "/"c AndAlso pos + 1 < s.Length AndAlso s(pos + 1) = "*"c) Then
                    Dim e As Integer = If(c = "-"c, s.IndexOf(vbLf, pos), s.IndexOf("*/", pos + 2))
                    pos = If(e < 0, s.Length, If(c = "-"c, e, e + 2))
                    ' A comment stays as white space; MariaDB only takes -- followed by a space, so a
                    ' line comment's text (--Fully matched) is left out.
                    list.Add(New SqlToken(" "c, If(c = "-"c, " ", s.Substring(start, pos - start))))
                ElseIf Char.IsWhiteSpace(c) Then
                    While pos < s.Length AndAlso Char.IsWhiteSpace(s(pos)) : pos += 1 : End While
                    list.Add(New SqlToken(" "c, s.Substring(start, pos - start)))
                ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso pos + 1 < s.Length AndAlso s(pos + 1) = "'"c) Then
                    If c <> "'"c Then pos += 1
                    pos += 1
                    While pos < s.Length
                        If s(pos) = "'"c Then
                            If pos + 1 < s.Length AndAlso s(pos + 1) = "'"c Then
                                pos += 2
                            Else
                                pos += 1
                                Exit While
                            End If
                        Else
                            pos += 1
                        End If
                    End While
                    list.Add(New SqlToken("S"c, s.Substring(start, Math.Min(pos, s.Length) - start)))
                ElseIf c = """"c Then
                    pos = s.IndexOf(""""c, pos + 1) + 1
                    If pos = 0 Then pos = s.Length
                    list.Add(New SqlToken("Q"c, s.Substring(start, pos - start)))
                ElseIf c = "["c Then
                    Dim e As Integer = s.IndexOf("]"c, pos + 1)
                    If e < 0 Then e = s.Length - 1
                    list.Add(New SqlToken("Q"c, """" & s.Substring(pos + 1, e - pos - 1) & """"))
                    pos = e + 1
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                    While pos < s.Length AndAlso (Char.IsLetterOrDigit(s(pos)) OrElse s(pos) = "_"c OrElse s(pos) = "#"c OrElse s(pos) = "$"c) : pos += 1 : End While
                    list.Add(New SqlToken("W"c, s.Substring(start, pos - start)))
                ElseIf Char.IsDigit(c) Then
                    While pos < s.Length AndAlso (Char.IsDigit(s(pos)) OrElse s(pos) = "."c) : pos += 1 : End While
                    list.Add(New SqlToken("N"c, s.Substring(start, pos - start)))
                ElseIf c = "?"c Then
                    pos += 1
                    Dim t As New SqlToken("?"c, "?")
                    t.Ordinal = ordinal
                    ordinal += 1
                    list.Add(t)
                ElseIf c = "@"c AndAlso named AndAlso pos + 1 < s.Length AndAlso (Char.IsLetter(s(pos + 1)) OrElse s(pos + 1) = "_"c) Then
                    pos += 1
                    While pos < s.Length AndAlso (Char.IsLetterOrDigit(s(pos)) OrElse s(pos) = "_"c) : pos += 1 : End While
                    list.Add(New SqlToken("@"c, s.Substring(start, pos - start)))
                Else
                    Dim two As String = If(pos + 1 < s.Length, s.Substring(pos, 2), "")
                    If two = "||" OrElse two = "<>" OrElse two = "!=" OrElse two = "<=" OrElse two = ">=" OrElse two = ":=" OrElse two = "@@" Then
                        pos += 2
                    Else
                        pos += 1
                    End If
                    list.Add(New SqlToken("P"c, s.Substring(start, pos - start)))
                End If
            End While
            Return list
        End Function

        Private Shared Sub Emit(tokens As List(Of SqlToken), sb As StringBuilder, plan As SqlPlan)
            For Each t In tokens
                Select Case t.Kind
                    Case "G"c
                        sb.Append("(")
                        Emit(t.Items, sb, plan)
                        sb.Append(")")
                    Case "?"c
                        plan.Bind.Add(t.Ordinal)
                        sb.Append("?")
                    Case "@"c
                        plan.Bind.Add(t.Text)
                        sb.Append("?")
                    Case Else
                        sb.Append(t.Text)
                End Select
            Next
        End Sub

        ''' <summary>Indexes of the tokens that are not spaces.</summary>
        Private Shared Function Sig(tokens As List(Of SqlToken)) As List(Of Integer)
            Dim r As New List(Of Integer)
            For i As Integer = 0 To tokens.Count - 1
                If tokens(i).Kind <> " "c Then r.Add(i)
            Next
            Return r
        End Function

        ''' <summary>Splits a token list at top-level commas.</summary>
        Private Shared Function SplitArgs(tokens As List(Of SqlToken)) As List(Of List(Of SqlToken))
            Dim r As New List(Of List(Of SqlToken))
            Dim cur As New List(Of SqlToken)
            For Each t In tokens
                If t.Kind = "P"c AndAlso t.Text = "," Then
                    r.Add(cur)
                    cur = New List(Of SqlToken)
                Else
                    cur.Add(t)
                End If
            Next
            r.Add(cur)
            Return r
        End Function

        Private Shared Function Group(items As List(Of SqlToken)) As SqlToken
            Dim g As New SqlToken("G"c, "")
            g.Items = items
            Return g
        End Function

        Private Shared Function Words(text As String) As List(Of SqlToken)
            Dim o As Integer = 0
            Return Tokenize(text, 0, o, False)
        End Function

        ''' <summary>
        ''' SQL Server lets a derived table refer to the columns of the query around it; MariaDB does
        ''' not. A derived table after FROM whose WHERE holds col = OUTER.col (OUTER named outside it)
        ''' loses that condition and returns col instead (added to its GROUP BY too); the query around
        ''' it gets alias.col = OUTER.col, and so on outwards.
        ''' </summary>
        Private Shared Sub Decorrelate(tokens As List(Of SqlToken))
            Dim s As List(Of Integer) = Sig(tokens)
            For k As Integer = 1 To s.Count - 2
                Dim g As SqlToken = tokens(s(k))
                If g.Kind <> "G"c OrElse Not tokens(s(k - 1)).IsWord("FROM") OrElse tokens(s(k + 1)).Kind <> "W"c Then Continue For
                Dim aname As String = tokens(s(k + 1)).Text
                If tokens(s(k + 1)).IsWord("AS") AndAlso k + 2 < s.Count Then aname = tokens(s(k + 2)).Text
                Dim gs As List(Of Integer) = Sig(g.Items)
                If gs.Count = 0 OrElse Not g.Items(gs(0)).IsWord("SELECT") Then Continue For
                Dim names As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                Named(g.Items, names)
                Dim wi As Integer = ClauseAt(g.Items, 0, "WHERE")
                If wi < 0 Then Continue For
                Dim we As Integer = ClauseAt(g.Items, wi + 1, "GROUP", "ORDER", "HAVING", "UNION")
                If we < 0 Then we = g.Items.Count
                Dim parts As New List(Of List(Of SqlToken)), cur As New List(Of SqlToken)
                For i As Integer = wi + 1 To we - 1
                    If g.Items(i).IsWord("AND") Then parts.Add(cur) : cur = New List(Of SqlToken) Else cur.Add(g.Items(i))
                Next
                parts.Add(cur)
                Dim kept As New List(Of List(Of SqlToken)), moved As New List(Of List(Of SqlToken))
                For Each p In parts
                    Dim c As List(Of SqlToken) = p.Where(Function(t) t.Kind <> " "c).ToList()
                    If c.Count = 1 AndAlso c(0).Kind = "G"c Then c = c(0).Items.Where(Function(t) t.Kind <> " "c).ToList()
                    Dim eq As Integer = c.FindIndex(Function(t) t.Kind = "P"c AndAlso t.Text = "=")
                    Dim inner As List(Of SqlToken) = Nothing, outer As List(Of SqlToken) = Nothing
                    If eq > 0 Then
                        Dim l As List(Of SqlToken) = c.GetRange(0, eq), r As List(Of SqlToken) = c.GetRange(eq + 1, c.Count - eq - 1)
                        If IsOuter(r, names) AndAlso IsColumn(l) AndAlso Not IsOuter(l, names) Then inner = l : outer = r
                        If IsOuter(l, names) AndAlso IsColumn(r) AndAlso Not IsOuter(r, names) Then inner = r : outer = l
                    End If
                    If inner Is Nothing Then kept.Add(p) : Continue For
                    moved.Add(New List(Of SqlToken)(Words(" " & aname & "." & inner.Last().Text & " = ")).Concat(outer).ToList())
                    Dim fi As Integer = ClauseAt(g.Items, 0, "FROM")
                    If Not (fi = gs(1) + 1 AndAlso g.Items(gs(1)).Text = "*") Then g.Items.InsertRange(fi, Words(", " & String.Join("", inner.Select(Function(t) t.Text)) & " "))
                    Dim gb As Integer = ClauseAt(g.Items, 0, "GROUP")
                    If gb >= 0 Then
                        Dim ge As Integer = ClauseAt(g.Items, gb + 1, "HAVING", "ORDER", "UNION")
                        g.Items.InsertRange(If(ge < 0, g.Items.Count, ge), Words(", " & String.Join("", inner.Select(Function(t) t.Text)) & " "))
                    End If
                Next
                If moved.Count = 0 Then Continue For
                wi = ClauseAt(g.Items, 0, "WHERE")
                we = ClauseAt(g.Items, wi + 1, "GROUP", "ORDER", "HAVING", "UNION")
                If we < 0 Then we = g.Items.Count
                Dim clause As New List(Of SqlToken)
                For Each p In kept
                    clause.AddRange(Words(If(clause.Count = 0, " WHERE ", " AND ")))
                    clause.AddRange(p)
                Next
                clause.Add(New SqlToken(" "c, " "))
                g.Items.RemoveRange(wi, we - wi)
                g.Items.InsertRange(wi, clause)
                ' The conditions go to the WHERE of the query around the derived table.
                Dim pw As Integer = ClauseAt(tokens, s(k), "WHERE")
                Dim cond As New List(Of SqlToken)
                For Each m In moved
                    cond.AddRange(m)
                    cond.AddRange(Words(" AND "))
                Next
                If pw >= 0 Then
                    tokens.InsertRange(pw + 1, cond)
                Else
                    cond.RemoveRange(cond.Count - 3, 3)
                    Dim pe As Integer = ClauseAt(tokens, s(k), "GROUP", "ORDER", "HAVING", "UNION")
                    tokens.InsertRange(If(pe < 0, tokens.Count, pe), New List(Of SqlToken)(Words(" WHERE ")).Concat(cond).Concat(Words(" ")))
                End If
                Decorrelate(tokens)
                Return
            Next
        End Sub

        ''' <summary>Index of the first of the words at this level from start, or -1.</summary>
        Private Shared Function ClauseAt(tokens As List(Of SqlToken), start As Integer, ParamArray words() As String) As Integer
            For i As Integer = Math.Max(start, 0) To tokens.Count - 1
                If tokens(i).IsWord(words) Then Return i
            Next
            Return -1
        End Function

        ''' <summary>The words of a query that name a table, alias or column (not followed by a dot).</summary>
        Private Shared Sub Named(tokens As List(Of SqlToken), names As HashSet(Of String))
            Dim s As List(Of Integer) = Sig(tokens)
            For k As Integer = 0 To s.Count - 1
                Dim t As SqlToken = tokens(s(k))
                If t.Kind = "G"c Then Named(t.Items, names)
                If t.Kind = "W"c AndAlso Not (k + 1 < s.Count AndAlso tokens(s(k + 1)).Text = ".") Then names.Add(t.Text)
            Next
        End Sub

        Private Shared Function IsColumn(c As List(Of SqlToken)) As Boolean
            Return (c.Count = 1 AndAlso c(0).Kind = "W"c) OrElse (c.Count = 3 AndAlso c(0).Kind = "W"c AndAlso c(1).Text = "." AndAlso c(2).Kind = "W"c)
        End Function

        Private Shared Function IsOuter(c As List(Of SqlToken), names As HashSet(Of String)) As Boolean
            Return c.Count = 3 AndAlso IsColumn(c) AndAlso Not names.Contains(c(0).Text)
        End Function

        Private Shared Sub RewriteScope(tokens As List(Of SqlToken), connection As OdbcConnection)
            For Each t In tokens
                If t.Kind = "G"c Then RewriteScope(t.Items, connection)
            Next
            Decorrelate(tokens)
            Functions(tokens)
            DateDifference(tokens)
            Top(tokens)
            Concatenation(tokens, connection)
            OuterJoins(tokens, connection)
            ReservedAliases(tokens)
        End Sub

        ''' <summary>A column alias that is a reserved word in MariaDB (AS USAGE) is quoted.</summary>
        Private Shared Sub ReservedAliases(tokens As List(Of SqlToken))
            Dim s As List(Of Integer) = Sig(tokens)
            For k As Integer = 1 To s.Count - 1
                If tokens(s(k - 1)).IsWord("AS") AndAlso tokens(s(k)).IsWord("USAGE") Then tokens(s(k)).Text = """USAGE"""
            Next
        End Sub

        ''' <summary>Function-call forms: CAST AS NUMBER/NUMERIC/BIT/BIGINT, TO_CHAR of a number, TO_DATE with
        ''' one argument, INSTR with four, ISNULL with two, NCHAR(code), CONVERT(type, x).</summary>
        Private Shared Sub Functions(tokens As List(Of SqlToken))
            For i As Integer = 0 To tokens.Count - 1
                Dim t As SqlToken = tokens(i)
                If t.Kind <> "W"c Then Continue For
                Dim gi As Integer = i + 1
                While gi < tokens.Count AndAlso tokens(gi).Kind = " "c : gi += 1 : End While
                If gi >= tokens.Count OrElse tokens(gi).Kind <> "G"c Then Continue For
                Dim g As SqlToken = tokens(gi)
                Dim args As List(Of List(Of SqlToken)) = SplitArgs(g.Items)
                If t.IsWord("CAST") Then
                    Dim s As List(Of Integer) = Sig(g.Items)
                    For k As Integer = 0 To s.Count - 2
                        If g.Items(s(k)).IsWord("AS") AndAlso g.Items(s(k + 1)).IsWord("NUMBER", "NUMERIC") Then
                            Dim hasSize As Boolean = (k + 2 < s.Count AndAlso g.Items(s(k + 2)).Kind = "G"c)
                            ' CAST(x AS NUMBER(10,2)) keeps its size as DECIMAL(10,2). A bare
                            ' NUMBER becomes DOUBLE, and a bare NUMERIC becomes DECIMAL(38).
                            g.Items(s(k + 1)).Text = If(hasSize, "DECIMAL", If(g.Items(s(k + 1)).IsWord("NUMBER"), "DOUBLE", "DECIMAL(38)"))
                        ElseIf g.Items(s(k)).IsWord("AS") AndAlso g.Items(s(k + 1)).IsWord("VARCHAR", "NVARCHAR") AndAlso Not (k + 2 < s.Count AndAlso g.Items(s(k + 2)).Kind = "G"c) Then
                            g.Items(s(k + 1)).Text = "CHAR"
                        ElseIf g.Items(s(k)).IsWord("AS") AndAlso g.Items(s(k + 1)).IsWord("BIT") Then
                            g.Items(s(k + 1)).Text = "UNSIGNED"
                        ElseIf g.Items(s(k)).IsWord("AS") AndAlso g.Items(s(k + 1)).IsWord("BIGINT", "INT", "INTEGER") Then
                            g.Items(s(k + 1)).Text = "SIGNED"
                        End If
                    Next
                ElseIf t.IsWord("TO_CHAR") AndAlso args.Count = 2 AndAlso Sig(args(1)).Count = 1 AndAlso args(1)(Sig(args(1))(0)).Kind = "S"c AndAlso
                       Global.System.Text.RegularExpressions.Regex.IsMatch(args(1)(Sig(args(1))(0)).Text, "^'[09]+'$") Then
                    ' Oracle: a sign place, then the digits with leading zeros.
                    Dim width As Integer = args(1)(Sig(args(1))(0)).Text.Length - 2
                    ' For TO_CHAR(x, '0000') the width is 4, and the call becomes CONCAT(' ',
                    ' LPAD(CAST(x AS DECIMAL(38)), 4, '0')). Words leaves the brackets it opens
                    ' unclosed as nested groups, so the LPAD group and the CAST group inside it
                    ' are filled in place, and the stray closing bracket in " AS DECIMAL(38))"
                    ' ends that tokenizing.
                    t.Text = "CONCAT"
                    g.Items = Words("' ', LPAD(CAST(")
                    Dim inner As SqlToken = g.Items(g.Items.Count - 1)
                    inner.Items(inner.Items.Count - 1).Items = New List(Of SqlToken)(args(0))
                    inner.Items(inner.Items.Count - 1).Items.AddRange(Words(" AS DECIMAL(38))"))
                    inner.Items.AddRange(Words(", " & width & ", '0'"))
                ElseIf t.IsWord("TO_CHAR") AndAlso args.Count = 1 Then
                    t.Text = "CONCAT"
                ElseIf t.IsWord("TO_DATE") AndAlso args.Count = 1 Then
                    g.Items.AddRange(Words(", NULL"))
                ElseIf t.IsWord("INSTR") AndAlso args.Count = 4 Then
                    t.Text = "ORA_INSTR"
                ElseIf t.IsWord("ISNULL") AndAlso args.Count = 2 Then
                    t.Text = "NVL"
                ElseIf t.IsWord("NCHAR") AndAlso args.Count = 1 Then
                    ' SQL Server's NCHAR(code) is the character of that code point: NCHAR(10003) is a tick.
                    t.Text = "CHAR"
                    g.Items.AddRange(Words(" USING ucs2"))
                ElseIf t.IsWord("CONVERT") AndAlso args.Count >= 2 AndAlso Sig(args(0)).Count >= 1 AndAlso
                       args(0)(Sig(args(0))(0)).IsWord("DATETIME", "SMALLDATETIME", "DATE", "VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "INT", "INTEGER", "BIGINT", "DECIMAL", "NUMERIC", "FLOAT", "MONEY") Then
                    Dim typeTokens As List(Of SqlToken) = args(0)
                    Dim first As SqlToken = typeTokens(Sig(typeTokens)(0))
                    If first.IsWord("VARCHAR", "NVARCHAR", "NCHAR") Then first.Text = "CHAR"
                    If first.IsWord("SMALLDATETIME") Then first.Text = "DATETIME"
                    If first.IsWord("INT", "BIGINT") Then first.Text = "INTEGER"
                    If first.IsWord("NUMERIC", "MONEY") Then first.Text = "DECIMAL"
                    If first.IsWord("FLOAT") Then first.Text = "DOUBLE"
                    If first.IsWord("DECIMAL") AndAlso Sig(typeTokens).Count = 1 Then typeTokens.AddRange(Words("(18)"))
                    If first.IsWord("DATETIME") Then
                        ' SQL Server also reads 'yyyymmdd hh:mi:ss', which CAST does not.
                        t.Text = "TSQL_DATETIME"
                        g.Items = New List(Of SqlToken)(args(1))
                        Continue For
                    End If
                    t.Text = "CAST"
                    g.Items = New List(Of SqlToken)(args(1))
                    g.Items.Add(New SqlToken(" "c, " "))
                    g.Items.Add(New SqlToken("W"c, "AS"))
                    g.Items.Add(New SqlToken(" "c, " "))
                    g.Items.AddRange(typeTokens)
                End If
            Next
        End Sub

        ''' <summary>Oracle's TO_DATE(..) - TO_DATE(..) and SYSDATE - date column are numbers of days;
        ''' MariaDB would subtract the two as numbers, so they become day differences.</summary>
        Private Shared Sub DateDifference(tokens As List(Of SqlToken))
            Dim s As List(Of Integer) = Sig(tokens)
            For k As Integer = s.Count - 3 To 0 Step -1
                If k + 4 < s.Count AndAlso tokens(s(k)).IsWord("TO_DATE") AndAlso tokens(s(k + 1)).Kind = "G"c AndAlso tokens(s(k + 2)).Text = "-" AndAlso
                   tokens(s(k + 3)).IsWord("TO_DATE") AndAlso tokens(s(k + 4)).Kind = "G"c Then
                    Dim args As New List(Of SqlToken) From {New SqlToken("W"c, "TO_DATE"), tokens(s(k + 1)), New SqlToken("P"c, ","), New SqlToken("W"c, "TO_DATE"), tokens(s(k + 4))}
                    tokens(s(k)).Text = "DATEDIFF"
                    tokens(s(k + 1)) = Group(args)
                    For j As Integer = s(k + 1) + 1 To s(k + 4)
                        tokens(j) = New SqlToken(" "c, " ")
                    Next
                ElseIf tokens(s(k)).IsWord("SYSDATE") AndAlso tokens(s(k + 1)).Text = "-" AndAlso tokens(s(k + 2)).Kind = "W"c AndAlso
                       Not (k + 3 < s.Count AndAlso (tokens(s(k + 3)).Kind = "G"c OrElse tokens(s(k + 3)).Text = ".")) Then
                    ' SYSDATE - a date column: days with their fraction, as Oracle gives them.
                    tokens(s(k)).Text = "((TO_SECONDS(SYSDATE) - TO_SECONDS(" & tokens(s(k + 2)).Text & ")) / 86400)"
                    ' The whole expression now lives in the SYSDATE token's text; the minus and
                    ' the column become spaces. Two times 36 hours apart give 1.5.
                    For j As Integer = s(k) + 1 To s(k + 2)
                        tokens(j) = New SqlToken(" "c, " ")
                    Next
                End If
            Next
        End Sub

        ''' <summary>SELECT TOP n ... becomes SELECT ... LIMIT n (at the end of that statement).</summary>
        ''' <summary>A T-SQL batch's BEGIN TRANSACTION ... COMMIT TRANSACTION becomes START TRANSACTION; ... COMMIT.</summary>
        Private Shared Sub Transactions(tokens As List(Of SqlToken))
            Dim s As List(Of Integer) = Sig(tokens)
            For k As Integer = s.Count - 2 To 0 Step -1
                If tokens(s(k + 1)).IsWord("TRANSACTION", "TRAN") Then
                    If tokens(s(k)).IsWord("BEGIN") Then
                        tokens(s(k)).Text = "START"
                        tokens(s(k + 1)).Text = "TRANSACTION"
                        tokens.Insert(s(k + 1) + 1, New SqlToken("P"c, ";"))
                    ElseIf tokens(s(k)).IsWord("COMMIT") Then
                        tokens(s(k + 1)).Text = ""
                    End If
                End If
            Next
        End Sub

        Private Shared Sub Top(tokens As List(Of SqlToken))
            Dim s As List(Of Integer) = Sig(tokens)
            For k As Integer = 0 To s.Count - 3
                ' Only the first SELECT TOP n at this level is changed. LIMIT n goes before the
                ' next semicolon after the number, or at the end of the tokens. For example,
                ' SELECT TOP 1 a FROM t; DELETE ... gets LIMIT 1 before that semicolon.
                If tokens(s(k)).IsWord("SELECT") AndAlso tokens(s(k + 1)).IsWord("TOP") AndAlso tokens(s(k + 2)).Kind = "N"c Then
                    Dim n As String = tokens(s(k + 2)).Text
                    Dim endAt As Integer = tokens.Count
                    For j As Integer = s(k + 2) + 1 To tokens.Count - 1
                        If tokens(j).Kind = "P"c AndAlso tokens(j).Text = ";" Then endAt = j : Exit For
                    Next
                    tokens.Insert(endAt, New SqlToken("W"c, " LIMIT " & n))
                    tokens(s(k + 1)).Text = ""
                    tokens(s(k + 2)).Text = ""
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>
        ''' SQL Server joins strings with +. A chain of + whose operands include a string literal or a
        ''' call that gives text, or whose operands are all columns that hold text, becomes a chain
        ''' of ||; additions of numbers stay.
        ''' </summary>
        Private Shared Sub Concatenation(tokens As List(Of SqlToken), connection As OdbcConnection)
            Dim s As List(Of Integer) = Sig(tokens)
            Dim chain As New List(Of Integer)
            Dim columns As New List(Of String)
            Dim stringy As Boolean = False
            For k As Integer = 0 To s.Count
                Dim t As SqlToken = If(k < s.Count, tokens(s(k)), Nothing)
                If t IsNot Nothing AndAlso t.Kind = "P"c AndAlso t.Text = "+" Then
                    chain.Add(s(k))
                    If (k > 0 AndAlso IsText(tokens, s, k - 1, True)) OrElse (k + 1 < s.Count AndAlso IsText(tokens, s, k + 1, False)) Then stringy = True
                ElseIf t Is Nothing OrElse (t.Kind = "P"c AndAlso t.Text <> ".") OrElse t.IsWord("AND", "OR", "AS", "FROM", "WHERE", "THEN", "ELSE", "WHEN", "SELECT", "ON", "IS", "LIKE", "IN", "BETWEEN", "CASE", "SET", "VALUES", "ORDER", "GROUP", "BY", "NOT") Then
                    ' A chain with no literal or text call turns into || only when every + sits
                    ' between bare words, so that the word count is one more than the + count, and
                    ' each of those names is a text column in every table that has it. So a + b
                    ' with both columns varchar becomes a || b, 'x' + a becomes 'x' || a, and 1 +
                    ' 2 stays an addition.
                    If chain.Count > 0 AndAlso Not stringy AndAlso columns.Count = chain.Count + 1 Then stringy = columns.TrueForAll(Function(c) IsTextColumn(c, connection))
                    If stringy Then
                        For Each i In chain
                            tokens(i).Text = "||"
                        Next
                    End If
                    chain.Clear()
                    columns.Clear()
                    stringy = False
                ElseIf t.Kind = "W"c AndAlso Not (k + 1 < s.Count AndAlso (tokens(s(k + 1)).Text = "." OrElse tokens(s(k + 1)).Kind = "G"c)) Then
                    columns.Add(t.Text)
                End If
            Next
        End Sub

        Private Shared ReadOnly TextFunctions As String() = {"SUBSTRING", "SUBSTR", "LEFT", "RIGHT", "LTRIM", "RTRIM", "TRIM", "REPLICATE", "UPPER", "LOWER", "NLS_UPPER", "SPACE", "CONCAT", "REPLACE", "CHAR", "STR", "RPAD", "LPAD"}

        ''' <summary>Whether the operand next to a + (before it when before is True) gives text.</summary>
        Private Shared Function IsText(tokens As List(Of SqlToken), s As List(Of Integer), k As Integer, before As Boolean) As Boolean
            Dim t As SqlToken = tokens(s(k))
            If t.Kind = "S"c Then Return True
            Dim name As SqlToken = Nothing, g As SqlToken = Nothing
            If t.Kind = "G"c Then
                g = t
                If before AndAlso k > 0 AndAlso tokens(s(k - 1)).Kind = "W"c Then name = tokens(s(k - 1))
            ElseIf t.Kind = "W"c AndAlso Not before AndAlso k + 1 < s.Count AndAlso tokens(s(k + 1)).Kind = "G"c Then
                name = t
                g = tokens(s(k + 1))
            End If
            If g Is Nothing Then Return False
            If name IsNot Nothing AndAlso name.IsWord(TextFunctions) Then Return True
            If name IsNot Nothing AndAlso name.IsWord("CAST", "CONVERT") Then
                For Each i In g.Items
                    If i.IsWord("VARCHAR", "CHAR", "NVARCHAR") Then Return True
                Next
                Return False
            End If
            If name IsNot Nothing AndAlso Not name.IsWord("ISNULL", "NVL", "COALESCE", "MAX", "MIN", "DECODE", "IIF") Then Return False
            ' In brackets, or in ISNULL/MAX/... : a literal that is a whole argument or a THEN/ELSE
            ' result makes the value text.
            Dim gs As List(Of Integer) = Sig(g.Items)
            For j As Integer = 0 To gs.Count - 1
                If g.Items(gs(j)).Kind = "S"c Then
                    Dim prev As SqlToken = If(j > 0, g.Items(gs(j - 1)), Nothing)
                    Dim nxt As SqlToken = If(j + 1 < gs.Count, g.Items(gs(j + 1)), Nothing)
                    If (prev Is Nothing OrElse (prev.Kind = "P"c AndAlso prev.Text = ",") OrElse prev.IsWord("THEN", "ELSE")) AndAlso
                       (nxt Is Nothing OrElse (nxt.Kind = "P"c AndAlso nxt.Text = ",") OrElse nxt.IsWord("END", "WHEN", "ELSE")) Then Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Oracle outer joins: in a SELECT whose FROM is a comma list and whose WHERE has
        ''' conditions marked (+), the marked table leaves the list and is joined with LEFT JOIN
        ''' ... ON those conditions; the other tables are joined with CROSS JOIN.
        ''' </summary>
        Private Shared Sub OuterJoins(tokens As List(Of SqlToken), connection As OdbcConnection)
            If Not tokens.Exists(Function(x) x.Kind = "J"c OrElse (x.Kind = "G"c AndAlso ContainsJoin(x.Items))) Then Return
            Dim s As List(Of Integer) = Sig(tokens)
            Dim fromAt As Integer = -1, whereAt As Integer = -1, whereEnd As Integer = tokens.Count
            For k As Integer = 0 To s.Count - 1
                Dim t As SqlToken = tokens(s(k))
                If fromAt < 0 AndAlso t.IsWord("FROM") Then
                    fromAt = s(k)
                ElseIf fromAt >= 0 AndAlso whereAt < 0 AndAlso t.IsWord("WHERE") Then
                    whereAt = s(k)
                ElseIf whereAt >= 0 AndAlso (t.IsWord("GROUP", "ORDER", "HAVING", "UNION", "MINUS", "INTERSECT") OrElse (t.Kind = "P"c AndAlso t.Text = ";")) Then
                    whereEnd = s(k)
                    Exit For
                End If
            Next
            If fromAt < 0 OrElse whereAt < 0 Then Return
            ' The FROM items and their names.
            Dim items As List(Of List(Of SqlToken)) = SplitArgs(tokens.GetRange(fromAt + 1, whereAt - fromAt - 1))
            If items.Exists(Function(it) it.Exists(Function(x) x.IsWord("JOIN"))) Then Return
            Dim names As New List(Of String)
            For Each it In items
                Dim si As List(Of Integer) = Sig(it)
                names.Add(If(si.Count = 0, "", it(si(si.Count - 1)).Text.Trim(""""c)))
            Next
            ' The WHERE conditions, with bracketed AND groups that hold (+) opened out.
            Dim conds As New List(Of List(Of SqlToken))
            SplitAnd(tokens.GetRange(whereAt + 1, whereEnd - whereAt - 1), conds)
            Dim joins As New Dictionary(Of Integer, List(Of List(Of SqlToken)))
            Dim rest As New List(Of List(Of SqlToken))
            For Each c In conds
                Dim target As Integer = -1
                For Each mark In JoinMarks(c)
                    Dim list As List(Of SqlToken) = mark.Key
                    Dim ls As List(Of Integer) = Sig(list)
                    Dim k As Integer = ls.IndexOf(mark.Value)
                    list(mark.Value).Text = ""
                    If k < 1 Then Continue For
                    Dim col As SqlToken = list(ls(k - 1))
                    If k >= 3 AndAlso list(ls(k - 2)).Text = "." Then
                        Dim qualifier As String = list(ls(k - 3)).Text.Trim(""""c)
                        target = names.FindIndex(Function(n) String.Equals(n, qualifier, StringComparison.OrdinalIgnoreCase))
                    Else
                        For i As Integer = 0 To items.Count - 1
                            If HasColumn(items(i), col.Text, connection) Then target = i : Exit For
                        Next
                    End If
                Next
                If target < 0 Then
                    rest.Add(c)
                Else
                    If Not joins.ContainsKey(target) Then joins(target) = New List(Of List(Of SqlToken))
                    joins(target).Add(c)
                End If
            Next
            If joins.Count = 0 Then Return
            Dim from As New List(Of SqlToken)
            from.Add(New SqlToken(" "c, " "))
            Dim firstItem As Boolean = True
            For i As Integer = 0 To items.Count - 1
                If joins.ContainsKey(i) Then Continue For
                If Not firstItem Then from.AddRange(Words(" CROSS JOIN "))
                from.AddRange(items(i))
                firstItem = False
            Next
            For i As Integer = 0 To items.Count - 1
                If Not joins.ContainsKey(i) Then Continue For
                from.AddRange(Words(" LEFT JOIN "))
                from.AddRange(items(i))
                from.AddRange(Words(" ON "))
                from.Add(Group(JoinWith(joins(i), "AND")))
            Next
            from.Add(New SqlToken(" "c, " "))
            If rest.Count > 0 Then
                from.Add(New SqlToken("W"c, "WHERE"))
                from.AddRange(JoinWith(rest, "AND"))
                from.Add(New SqlToken(" "c, " "))
            End If
            ' Everything from FROM up to the end of the WHERE is replaced. For example, FROM a, b
            ' WHERE a.id = b.id(+) AND a.x = 1 becomes FROM a LEFT JOIN b ON (a.id = b.id) WHERE
            ' a.x = 1. An unqualified marked column is matched to the first FROM item whose table
            ' has that column in information_schema.
            tokens.RemoveRange(fromAt + 1, whereEnd - fromAt - 1)
            tokens.InsertRange(fromAt + 1, from)
        End Sub

        ''' <summary>The (+) marks of a condition, in it or in its brackets (not in subqueries).</summary>
        Private Shared Function JoinMarks(tokens As List(Of SqlToken)) As List(Of KeyValuePair(Of List(Of SqlToken), Integer))
            Dim r As New List(Of KeyValuePair(Of List(Of SqlToken), Integer))
            For i As Integer = 0 To tokens.Count - 1
                If tokens(i).Kind = "J"c Then
                    r.Add(New KeyValuePair(Of List(Of SqlToken), Integer)(tokens, i))
                ElseIf tokens(i).Kind = "G"c AndAlso Not tokens(i).Items.Exists(Function(y) y.IsWord("SELECT")) Then
                    r.AddRange(JoinMarks(tokens(i).Items))
                End If
            Next
            Return r
        End Function

        Private Shared Function ContainsJoin(items As List(Of SqlToken)) As Boolean
            Return items.Exists(Function(x) x.Kind = "J"c OrElse (x.Kind = "G"c AndAlso Not x.Items.Exists(Function(y) y.IsWord("SELECT")) AndAlso ContainsJoin(x.Items)))
        End Function

        Private Shared Function JoinWith(parts As List(Of List(Of SqlToken)), word As String) As List(Of SqlToken)
            Dim r As New List(Of SqlToken)
            For Each p In parts
                If r.Count > 0 Then r.AddRange(Words(" " & word & " "))
                r.AddRange(p)
            Next
            Return r
        End Function

        Private Shared Sub SplitAnd(tokens As List(Of SqlToken), into As List(Of List(Of SqlToken)))
            Dim cur As New List(Of SqlToken)
            Dim betweenOpen As Boolean = False
            For Each t In tokens
                If t.IsWord("BETWEEN") Then betweenOpen = True
                If t.IsWord("AND") AndAlso Not betweenOpen Then
                    AddCondition(cur, into)
                    cur = New List(Of SqlToken)
                Else
                    If t.IsWord("AND") Then betweenOpen = False
                    cur.Add(t)
                End If
            Next
            AddCondition(cur, into)
        End Sub

        Private Shared Sub AddCondition(cond As List(Of SqlToken), into As List(Of List(Of SqlToken)))
            Dim s As List(Of Integer) = Sig(cond)
            If s.Count = 0 Then Return
            If s.Count = 1 AndAlso cond(s(0)).Kind = "G"c AndAlso ContainsJoin(cond(s(0)).Items) AndAlso
               Not cond(s(0)).Items.Exists(Function(x) x.IsWord("OR")) Then
                SplitAnd(cond(s(0)).Items, into)
            Else
                into.Add(cond)
            End If
        End Sub

        ''' <summary>Whether every column of that name in the database holds text.</summary>
        Private Shared Function IsTextColumn(column As String, connection As OdbcConnection) As Boolean
            Dim key As String = "text:" & column
            SyncLock ColumnCache
                If ColumnCache.ContainsKey(key) Then Return ColumnCache(key)
            End SyncLock
            Dim text As Boolean = False
            If connection IsNot Nothing AndAlso connection.State = ConnectionState.Open Then
                Using cmd As New OdbcCommand("SELECT MIN(CASE WHEN DATA_TYPE IN ('char', 'varchar', 'text') THEN 1 ELSE 0 END) FROM information_schema.COLUMNS WHERE UPPER(COLUMN_NAME) = UPPER(?)", connection)
                    cmd.Parameters.Add(New OdbcParameter("c", column))
                    Try
                        Dim v As Object = cmd.ExecuteScalar()
                        text = Not IsDBNull(v) AndAlso CInt(v) = 1
                    Catch ex As InvalidOperationException
                        Return False    ' the connection is in a transaction this command is not part of
                    End Try
                End Using
            End If
            SyncLock ColumnCache
                ColumnCache(key) = text
            End SyncLock
            Return text
        End Function

        ''' <summary>Whether the table of a FROM item has the column (for unqualified (+) columns).</summary>
        Private Shared Function HasColumn(item As List(Of SqlToken), column As String, connection As OdbcConnection) As Boolean
            Dim s As List(Of Integer) = Sig(item)
            If s.Count = 0 OrElse item(s(0)).Kind <> "W"c Then Return False
            Dim schema As String = "", table As String = item(s(0)).Text
            If s.Count >= 3 AndAlso item(s(1)).Text = "." Then
                schema = table
                table = item(s(2)).Text
            End If
            Dim key As String = schema & "." & table & "." & column
            SyncLock ColumnCache
                If ColumnCache.ContainsKey(key) Then Return ColumnCache(key)
            End SyncLock
            Dim found As Boolean = False
            If connection IsNot Nothing AndAlso connection.State = ConnectionState.Open Then
                Using cmd As New OdbcCommand("SELECT COUNT(*) FROM information_schema.COLUMNS WHERE UPPER(TABLE_SCHEMA) = UPPER(NVL(?, DATABASE())) AND UPPER(TABLE_NAME) = UPPER(?) AND UPPER(COLUMN_NAME) = UPPER(?)", connection)
                    cmd.Parameters.Add(New OdbcParameter("s", If(schema.Length = 0, CObj(DBNull.Value), schema)))
                    cmd.Parameters.Add(New OdbcParameter("t", table))
                    cmd.Parameters.Add(New OdbcParameter("c", column))
                    found = CInt(cmd.ExecuteScalar()) > 0
                End Using
            End If
            SyncLock ColumnCache
                ColumnCache(key) = found
            End SyncLock
            Return found
        End Function

        ''' <summary>BEGIN INSERT ... RETURNING c INTO ?; END; becomes INSERT ... RETURNING c, whose
        ''' value goes to that parameter.</summary>
        Private Shared Sub ReturningInto(tokens As List(Of SqlToken), plan As SqlPlan)
            Dim s As List(Of Integer) = Sig(tokens)
            If s.Count < 6 OrElse Not tokens(s(0)).IsWord("BEGIN") Then Return
            For k As Integer = 1 To s.Count - 3
                If tokens(s(k)).IsWord("INTO") AndAlso tokens(s(k + 1)).Kind = "?"c AndAlso k > 2 AndAlso
                   tokens(s(k - 2)).IsWord("RETURNING") Then
                    plan.OutputKey = tokens(s(k + 1)).Ordinal
                    plan.OutputMode = 1
                    For j As Integer = s(k) To tokens.Count - 1
                        tokens(j).Text = ""
                        tokens(j).Kind = " "c
                    Next
                    tokens(s(0)).Text = ""
                    Return
                End If
            Next
        End Sub

        ''' <summary>...; SET ? = SCOPE_IDENTITY(); is dropped and that parameter gets
        ''' LAST_INSERT_ID() once the insert has run.</summary>
        Private Shared Sub ScopeIdentity(tokens As List(Of SqlToken), plan As SqlPlan)
            Dim s As List(Of Integer) = Sig(tokens)
            For k As Integer = 0 To s.Count - 4
                If tokens(s(k)).IsWord("SET") AndAlso (tokens(s(k + 1)).Kind = "?"c OrElse tokens(s(k + 1)).Kind = "@"c) AndAlso
                   tokens(s(k + 2)).Text = "=" AndAlso tokens(s(k + 3)).IsWord("SCOPE_IDENTITY") Then
                    plan.OutputKey = If(tokens(s(k + 1)).Kind = "?"c, CObj(tokens(s(k + 1)).Ordinal), tokens(s(k + 1)).Text)
                    plan.OutputMode = 2
                    For j As Integer = s(k) To tokens.Count - 1
                        tokens(j).Text = ""
                        tokens(j).Kind = " "c
                    Next
                    Return
                End If
            Next
        End Sub
#End Region

    End Class

End Namespace
