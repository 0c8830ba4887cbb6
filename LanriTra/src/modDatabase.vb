Imports System.Data
Imports System.Globalization
Imports System.Data.OleDb
Module modDatabase
    Public Const defConnectionString As String = "Provider=MSDAORA;User ID=<DB_USER_HPUX>;password=<DB_PASSWORD>;Data Source=dbhost.example;Persist Security Info=False"

    ''' <summary>
    ''' Set to the command text at the start of each GetView or OleDb ExecuteSQL call and cleared
    ''' only after the trace line, so if the statement throws, the failing SQL is still held here.
    ''' </summary>
    Public gstrDatabaseLastSQL As String = ""       'Used in debugging to hold the last SQL run
    ''' <summary>
    ''' Filled once from Path.GetTempPath when the module initialises, so it points at the current
    ''' user's temp folder, which ends with a directory separator.
    ''' </summary>
    Public gstrAttachFilePath As String = System.IO.Path.GetTempPath()
    ''' <summary>
    ''' A three-state cache that starts at unChecked (-1), so "not yet determined" can be told apart
    ''' from both real answers, 0 and 1.
    ''' </summary>
    Private mUseMasterLetterheadsTable As DocumentLetterheadsDB = DocumentLetterheadsDB.unChecked
    Public Enum DocumentLetterheadsDB
        unChecked = -1 'not checked yet
        UseIndividualTable = 0 'individual tables are needed
        UseNewFMALetterheads = 1 'use new FMA_DM_LTR schema or not
    End Enum
    ''' <summary>
    ''' Appends the account settings to gApp.DBConnectString, choosing the user by host type, so the
    ''' base string has to end ready for another key=value pair.
    ''' </summary>
    Public ReadOnly Property ConnectionString() As String
        Get
            If gApp.HostType = HostTypes.HOST_HPUX Then
                Return gApp.DBConnectString & "User ID=<DB_USER_HPUX>;password=<DB_PASSWORD>;"
            Else
                Return gApp.DBConnectString & "User ID=<DB_USER>;password=<DB_PASSWORD>;"
            End If
        End Get
    End Property
#Region "Execute strings"
    ''' <summary>
    ''' Returns the first column of the first row as text, or an empty string when there are no rows
    ''' or that value is DBNull; any further rows and columns are ignored.
    ''' </summary>
    Public Function GetField(ByVal SQL As String, Optional ByVal CharTrans As Boolean = False) As String

        Dim DV As DataView = GetView(SQL, CharTrans)
        If (DV IsNot Nothing) AndAlso (DV.Count > 0) Then
            Dim DR As DataRowView = DV.Item(0)
            If Not IsDBNull(DR.Item(0)) Then Return DR.Item(0).ToString()
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Wraps the SQL text in a new OleDbCommand with no connection, so the overload below always
    ''' builds its own connection from ConnectionString.
    ''' </summary>
    Public Function GetView(ByVal SQL As String, Optional ByVal CharTrans As Boolean = False) As DataView

        Return GetView(New OleDbCommand(SQL), CharTrans)

    End Function
    Public Function GetView(ByVal cmd As OleDbCommand, Optional ByVal CharTrans As Boolean = False) As DataView
        gstrDatabaseLastSQL = cmd.CommandText
        Dim Cnn As New OleDbConnection()
        Dim DA As New OleDbDataAdapter(), DS As New DataSet
        Dim SW As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew
        Dim DV As DataView = New DataView

        ' A connection already set on the command is used as it is; otherwise one is built here.
        ' Fill opens a closed connection itself and closes it again afterwards.
        If cmd.Connection Is Nothing Then
            Cnn = New OleDbConnection(ConnectionString)
            cmd.Connection = Cnn
        End If

        DA.SelectCommand = cmd
        DA.Fill(DS, "Create DataView")

        DA.Dispose()
        ' The command is disposed even when the caller supplied it, so a command passed in cannot
        ' be run through here a second time.
        cmd.Dispose()
        Cnn.Close()

        DV = DS.Tables(0).DefaultView

        ' Rewrites every non-null value in String-typed columns through GetCharTrans. Writing
        ' through the view changes the underlying table, so callers get the converted text.
        If CharTrans Then
            With DV
                For R As Integer = 0 To .Table.Rows.Count - 1
                    For C As Integer = 0 To .Table.Columns.Count - 1
                        If .Table.Columns(C).DataType.ToString.Equals("System.String") Then
                            If Not IsDBNull(.Item(R).Item(C)) Then .Item(R).Item(C) = GetCharTrans(.Item(R).Item(C), False)
                        End If
                    Next
                Next
            End With
        End If
        ' Logs the SQL with its elapsed time and then clears the last-SQL holder, which marks the
        ' statement as finished.
        gTrace.Trace("Get View - " + gstrDatabaseLastSQL + "- - - - - -" + gTrace.TraceTimeString("", SW.Elapsed))
        gstrDatabaseLastSQL = ""
        Return DV
    End Function
    Public Function ExecuteSQL(ByVal SQL As String, Optional ByRef ErrorMessage As String = Nothing, Optional ByRef Cnn As OleDbConnection = Nothing, Optional ByRef Trans As OleDbTransaction = Nothing) As Integer
        ' While gApp.LostConnection is positive, nothing is sent and -1 is returned, the same
        ' value used for a caught failure.
        If gApp.LostConnection > 0 Then Return -1
        Return ExecuteSQL(New OleDbCommand(SQL), ErrorMessage, Cnn, Trans)
    End Function
    Public Function ExecuteSQL(ByVal cmd As OleDbCommand, Optional ByRef ErrorMessage As String = Nothing, Optional ByRef Cnn As OleDbConnection = Nothing, Optional ByRef Trans As OleDbTransaction = Nothing) As Integer
        If gApp.LostConnection > 0 Then Return -1
        gstrDatabaseLastSQL = cmd.CommandText
        ' Ownership rule: only a connection created here is closed here. A caller's connection is
        ' opened if closed (State 0 is Closed) and left open so it can carry the transaction on to
        ' later calls.
        Dim NewConnection As Boolean = (Cnn Is Nothing)
        Dim SW As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew

        If NewConnection Then
            Cnn = New OleDbConnection(ConnectionString)
        End If
        If Cnn.State = 0 Then Cnn.Open()
        cmd.Connection = Cnn
        cmd.Transaction = Trans
        ' Passing any ErrorMessage variable, even an empty one, switches to catch mode: the
        ' exception is traced, -1 is returned and the message is written back. With none passed,
        ' exceptions propagate to the caller.
        If ErrorMessage Is Nothing Then
            Try
                ExecuteSQL = cmd.ExecuteNonQuery()
            Catch
                If NewConnection Then Cnn.Close()
                Throw
            End Try
        Else
            Try
                ExecuteSQL = cmd.ExecuteNonQuery()
            Catch Ex As Exception
                gTrace.TraceException(Ex)
                ExecuteSQL = -1
                ErrorMessage = Ex.Message
            End Try
        End If

        cmd.Dispose()
        ' Because Cnn is ByRef, a caller who passed a Nothing variable gets this closed connection
        ' object back in it.
        If NewConnection Then Cnn.Close()
        gTrace.Trace("Execute SQL - " + gstrDatabaseLastSQL + "- - - - - -" + gTrace.TraceTimeString("", SW.Elapsed))
        gstrDatabaseLastSQL = ""

    End Function

    ''' <summary>
    ''' Execute a sql server command sql
    ''' </summary>
    ''' <param name="cmd">The SQL Server Command</param>
    ''' <param name="Transaction">The Current Transaction</param>
    ''' <param name="ThrowErrors">True if an exception is to be thrown and a boolean return value is needed</param>
    ''' <returns>True if everything Ok and false if there was an exception</returns>
    Public Function ExecuteSQL(ByVal cmd As SqlClient.SqlCommand, Optional ByRef Transaction As SqlClient.SqlTransaction = Nothing, Optional ByVal ThrowErrors As Boolean = False) As Boolean
        ' When the command has no connection, one is opened from ConnectionString with the
        ' Provider pair removed and left open on the command; closing it is up to the caller.
        Try
            If cmd.Connection Is Nothing Then
                cmd.Connection = New SqlClient.SqlConnection(RemoveProviderFromConnectionString(ConnectionString))
                cmd.Connection.Open()
            End If
            cmd.Transaction = Transaction
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            If ThrowErrors Then
                ' Rethrows as a new Exception with the same message and the original as
                ' InnerException, so callers catching a specific SqlException type will not match.
                Throw New Exception(ex.Message, ex)
            Else
                Return False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Get a dataview from a sql server command
    ''' </summary>
    ''' <param name="cmd">The SQL Server Command</param>
    ''' <param name="Transaction">The Current Transaction</param>
    ''' <param name="ThrowErrors">True if an exception is to be thrown and a dataview return value is needed</param>
    ''' <returns>The dataview if everything Ok and nothing if there was an exception</returns>
    Public Function GetView(ByVal cmd As SqlClient.SqlCommand, Optional ByRef Transaction As SqlClient.SqlTransaction = Nothing, Optional ByVal ThrowErrors As Boolean = False) As DataView
        ' Same connection and error rules as the SqlClient ExecuteSQL; the table is filled from
        ' the command's results and its default view is returned.
        Try
            If cmd.Connection Is Nothing Then
                cmd.Connection = New SqlClient.SqlConnection(RemoveProviderFromConnectionString(ConnectionString))
                cmd.Connection.Open()
            End If
            cmd.Transaction = Transaction
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt.DefaultView
        Catch ex As Exception
            If ThrowErrors Then
                Throw New Exception(ex.Message, ex)
            Else
                Return Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Get scalar value from a sql server command
    ''' </summary>
    ''' <param name="cmd">The SQL Server Command</param>
    ''' <param name="Transaction">The Current Transaction</param>
    ''' <param name="ThrowErrors">True if an exception is to be thrown and a string return value is needed</param>
    ''' <returns>The string value if everything Ok and nothing if there was an exception</returns>
    Public Function GetField(ByVal cmd As SqlClient.SqlCommand, Optional ByRef Transaction As SqlClient.SqlTransaction = Nothing, Optional ByVal ThrowErrors As Boolean = False) As String
        ' ExecuteScalar returns the first column of the first row, and the result is converted to
        ' String implicitly. No rows yields Nothing, and so does a caught error when ThrowErrors
        ' is False.
        Try
            If cmd.Connection Is Nothing Then
                cmd.Connection = New SqlClient.SqlConnection(RemoveProviderFromConnectionString(ConnectionString))
                cmd.Connection.Open()
            End If
            cmd.Transaction = Transaction
            Return cmd.ExecuteScalar
        Catch ex As Exception
            If ThrowErrors Then
                Throw New Exception(ex.Message, ex)
            Else
                Return Nothing
            End If
        End Try
    End Function


    ''' <summary>
    ''' Removes the Provider parameter from a connection string
    ''' sqlconnections don't need it and they are throwing an exception
    ''' </summary>
    ''' <param name="ConnectionString">The connection string</param>
    ''' <returns>The adjusted connection string</returns>
    Public Function RemoveProviderFromConnectionString(ByVal ConnectionString As String) As String
        Dim ProviderStartPosition As Integer = -1
        Dim ProviderEndPosition As Integer = -1
        Dim ProviderLength As Integer = 0
        ' Removes only the first "Provider" pair, through its semicolon. Example: in
        ' "Provider=MSDAORA;Data Source=x" the match is at 0, the semicolon is 16 further on, the
        ' end is 17, and the 17 characters "Provider=MSDAORA;" are removed.
        ProviderStartPosition = ConnectionString.IndexOf("Provider")
        If ProviderStartPosition > -1 Then
            ProviderEndPosition = ProviderStartPosition + ConnectionString.Substring(ProviderStartPosition).IndexOf(";") + 1
            ' When there is no semicolon after "Provider", IndexOf gives -1, so the end equals the
            ' start and the string comes back unchanged.
            If ProviderEndPosition > ProviderStartPosition Then
                ProviderLength = ProviderEndPosition - ProviderStartPosition
                ' Replace removes every occurrence of that exact pair text, not just the one found
                ' at ProviderStartPosition.
                Return ConnectionString.Replace(ConnectionString.Substring(ProviderStartPosition, ProviderLength), "")
            Else
                Return ConnectionString
            End If
        Else
            Return ConnectionString
        End If
    End Function
#End Region

#Region "DB Conversios, Functions"
    ''' <summary>
    ''' Maps Nothing to DBNull.Value for parameter values; DBNull and every other value pass through
    ''' unchanged.
    ''' </summary>
    Public Function CNothingDBNull(ByVal Value As Object) As Object
        If Value IsNot Nothing Then Return Value
        Return System.DBNull.Value
    End Function
    Public Function CNothingStr(ByVal Value As Object) As Object
        If Value IsNot Nothing Then Return Value
        Return ""
    End Function
    ''' <summary>
    ''' Nothing and DBNull both become an empty string; any other value is converted to String
    ''' implicitly, so 5 becomes "5".
    ''' </summary>
    Public Function CNullStr(ByVal Value As Object) As String
        If Value Is Nothing Then Return ""
        If Not IsDBNull(Value) Then Return Value
        Return ""
    End Function
    Public Function CNullInt64(ByVal Value As Object) As Long
        ' These CNull helpers share one rule: DBNull and non-numeric input give 0, and numeric
        ' values or numeric strings such as "12" are converted implicitly, so out-of-range values
        ' raise OverflowException.
        If IsDBNull(Value) Then Return 0
        If IsNumeric(Value) Then Return Value
        Return 0
    End Function
    Public Function CNullInt(ByVal Value As Object) As Integer
        If IsDBNull(Value) Then Return 0
        If IsNumeric(Value) Then Return Value
        Return 0
    End Function
    Public Function CNullLng(ByVal Value As Object) As Long
        If IsDBNull(Value) Then Return 0
        If IsNumeric(Value) Then Return Value
        Return 0
    End Function
    Public Function CNullDec(ByVal Value As Object) As Decimal
        If IsDBNull(Value) Then Return 0
        If IsNumeric(Value) Then Return Value
        Return 0
    End Function
    Public Function CNullDbl(ByVal Value As Object) As Double
        If IsDBNull(Value) Then Return 0
        If IsNumeric(Value) Then Return Value
        Return 0
    End Function
    Public Function CStrToNull(ByVal Value As String) As Object
        ' Trims both ends, and whitespace-only text becomes DBNull. Trim is called on the value,
        ' so a Nothing string throws.
        If Value.Trim.Length = 0 Then Return DBNull.Value
        Return Value.Trim
    End Function
    ''' <summary>
    ''' Builds an ODBC timestamp escape such as "{ ts 'yyyy-MM-dd HH:mm:ss' }". With ConvTime False
    ''' the time part is fixed at midnight.
    ''' </summary>
    Public Function CDateSQL(ByVal ConvDate As Date, Optional ByVal ConvTime As Boolean = True) As String
        If ConvTime Then
            Return "{ ts '" + Format(ConvDate, "yyyy-MM-dd HH:mm:ss") + "' }"
        Else
            Return "{ ts '" + Format(ConvDate, "yyyy-MM-dd") + " 00:00:00' }"
        End If
    End Function
    Public Function DateToOra(ByVal DateIn As String, Optional ByVal Format As String = "") As String
        If Len(Format) = 0 Then Format = "yyyyMMdd"
        ' DateIn goes into the literal unchanged, so it must already match Format, which defaults
        ' to yyyyMMdd.
        Return "TO_DATE('" + DateIn + "','" + Format + "')"
    End Function
    Public Function DatetoFMADate(ByVal DateIn As Date) As String
        Dim DateText As String = DateIn.ToString("yyMMdd")
        ' From 2000 on, the first year digit d is replaced by the letter Chr(65 + d): a yyMMdd
        ' text starting "15" becomes "B5" followed by MMdd. Earlier years keep plain yyMMdd.
        If DateIn.Year > 1999 Then
            Return Chr(65 + Int(DateText.Substring(0, 1))) + DateText.Substring(1)
        End If
        Return DateText
    End Function
    Public Function DBString(ByVal StringIn As String) As String
        ' Doubles single quotes for SQL literals, so "it's" becomes "it''s". A backslash stays as
        ' it is, as neither Oracle nor SQL Server reads it as an escape.
        StringIn = StringIn.Replace("'", "''")
        Return StringIn
    End Function
    Public Function DBValue(ByVal ValueIn As String) As String
        ' Strips grouping commas so formatted numbers can go into SQL, so "1,234.50" becomes
        ' "1234.50".
        Return ValueIn.Replace(",", "")
    End Function

    Public ReadOnly Property ServerDateTime() As DateTime
        Get
            Dim sqlDateTime As String = ""
            If gApp.HostType = HostTypes.HOST_WINDOWS Then
                sqlDateTime = "Select GetDate()"
            Else
                sqlDateTime = "Select SysDate From Dual"
            End If
            ' The server's clock is read as text through GetField and parsed with CDate under the
            ' current culture, so an empty result makes CDate throw.
            Return CDate(GetField(sqlDateTime))
        End Get
    End Property
    Public Function SQLSpecificDB(ByVal SQL As String) As String
        'Making General SQL work across different Databases

        gApp.SetFMAClientTimerToAutoClose()
        SQLSpecificDB = SQL
        ' Each Replace is case-insensitive and covers the whole text, string literals and
        ' identifiers included. " @@ " is a neutral concatenation marker that needs the
        ' surrounding spaces and becomes + or || depending on the server.
        If DBIsSQLServer() Then
            'Microsoft SQL Server
            'substr -> substring
            SQLSpecificDB = Replace(SQLSpecificDB, "SUBSTR(", "SUBSTRING(", , , vbTextCompare)
            'nls_upper -> upper
            SQLSpecificDB = Replace(SQLSpecificDB, "NLS_UPPER(", "UPPER(", , , vbTextCompare)
            'Oracle || to +
            SQLSpecificDB = Replace(SQLSpecificDB, "||", "+", , , vbTextCompare)
            SQLSpecificDB = Replace(SQLSpecificDB, " @@ ", " + ", , , vbTextCompare)
            'Oracle NVL to ISNULL
            SQLSpecificDB = Replace(SQLSpecificDB, "NVL", "ISNULL", , , vbTextCompare)
        Else
            'Oracle Server
            'substring -> substr
            SQLSpecificDB = Replace(SQLSpecificDB, "SUBSTRING(", "SUBSTR(", , , vbTextCompare)
            'upper -> nls_upper (an nls_upper already written stays one)
            SQLSpecificDB = Replace(SQLSpecificDB, "NLS_UPPER(", "UPPER(", , , vbTextCompare)
            SQLSpecificDB = Replace(SQLSpecificDB, "UPPER(", "NLS_UPPER(", , , vbTextCompare)
            SQLSpecificDB = Replace(SQLSpecificDB, " @@ ", " || ", , , vbTextCompare)
            'ISNULL to Oracle NVL
            SQLSpecificDB = Replace(SQLSpecificDB, "ISNULL", "NVL", , , vbTextCompare)
        End If

    End Function
    ''' <summary>
    ''' A Windows host type is taken to mean SQL Server; every other host is treated as Oracle.
    ''' ServerDateTime applies the same test.
    ''' </summary>
    Public Function DBIsSQLServer() As Boolean
        gApp.SetFMAClientTimerToAutoClose()
        Return (gApp.HostType = HostTypes.HOST_WINDOWS)
    End Function
    Public Sub GenerateParamsOleDbSQLCommand(ByRef SQLCmd As System.Data.OleDb.OleDbCommand)
        'This will convert have used SQL Parameters.
        'the SQL parameter definitions are at the start of the SQL command text:
        ' ~ paramName,paramType,[paramSize],[srcCol] ~
        'For param Types just use the OleDb enumerations
        'For error messags only source column name can be given here: the rest is generated automatically

        gApp.SetFMAClientTimerToAutoClose()
        With SQLCmd
            'move instr pos past first matched ~
            Dim p1 As Integer
            Dim p2 As Integer
            Dim cmdString As String
            Dim params() As String

            ' Each pass takes the leftmost ~...~ marker, adds one parameter for it and replaces
            ' the marker with "?", so the parameters are added in the same order as the positional
            ' placeholders. A "~" with no closing partner leaves p2 at 0, and Substring then
            ' throws.
            Do While InStr(.CommandText, "~") > 0
                'Only create one parameter for each ~xx~
                'we must generate parameters to add to the command in the same order
                p1 = InStr(.CommandText, "~")
                p2 = InStr(p1 + 1, .CommandText, "~")
                ' InStr is 1-based while Substring is 0-based, so Substring(p1, p2-p1-1) is
                ' exactly the text between the tildes. Example: in "A=~x,200~" p1 is 3 and p2 is
                ' 9, giving "x,200".
                cmdString = .CommandText.Substring(p1, p2 - p1 - 1)
                params = Split(cmdString, ",")
                ' The number of comma-separated fields chooses the overload: a name alone gets
                ' type IUnknown, then type, size and source column are added in that order. The
                ' type field must be the numeric value of an OleDbType.
                Select Case UBound(params)
                    Case 0 'Accept defaults.  THe user doesn't know the params.
                        .Parameters.Add(cmdString, OleDbType.IUnknown)
                    Case 1
                        'type
                        .Parameters.Add(params(0), CType(CInt(params(1)), OleDbType))
                    Case 2
                        'type and size
                        .Parameters.Add(params(0), CType(CInt(params(1)), OleDbType), CInt(params(2)))
                    Case 3
                        'type, size and source column name for worst case errors
                        .Parameters.Add(params(0), CType(CInt(params(1)), OleDbType), CInt(params(2)), params(3))
                End Select
                ' Every generated parameter is nullable and InputOutput, and is left without a
                ' value for the caller to set.
                With .Parameters(.Parameters.Count - 1)
                    .IsNullable = True
                    .Direction = System.Data.ParameterDirection.InputOutput
                    'use default values
                End With
                ' Keeps the text before the first tilde and after the second, so "A=~x,200~"
                ' becomes "A=?".
                .CommandText = .CommandText.Substring(0, p1 - 1) + "?" + .CommandText.Substring(p2)
            Loop
        End With
    End Sub


    ''' <summary>
    ''' Returns the OleDbType value as String, which gives its numeric text and so fits the type
    ''' field of a ~ marker built by concatenation.
    ''' </summary>
    Public ReadOnly Property GetOLEDBVarChar() As String
        Get
            If DBIsSQLServer() Then
                Return OleDbType.VarChar
            Else
                Return OleDbType.Char
            End If
        End Get
    End Property

    ''' <summary>
    ''' rounds parameter value (PARAM) to 2 decimal places due to oracle provider bug.
    ''' </summary>
    Friend Sub RoundNumericParamTo2DP(ByRef param As System.Data.OleDb.OleDbParameter)

        With param
            If IsDBNull(.Value) Then Exit Sub
            ' Builds a format from the parameter's Size and Scale: Size 10 and Scale 2 give
            ' "#######0.00", so 1234.567 becomes 1234.57. Size minus Scale must be at least 1, or
            ' New String throws on a negative count.
            .Value = CDec(CDec(.Value).ToString(New String("#"c, .Size - .Scale - 1) & "0" + CultureInfo.InvariantCulture.NumberFormat.NumberDecimalSeparator + "00"))
        End With
    End Sub
    Friend Sub RoundNumericParamTo3DP(ByRef param As System.Data.OleDb.OleDbParameter)

        With param
            If IsDBNull(.Value) Then Exit Sub
            ' Same scheme with three decimals: Size 10 and Scale 3 give "######0.000", so 12.34567
            ' becomes 12.346. DBNull values are left untouched.
            .Value = CDec(CDec(.Value).ToString(New String("#"c, .Size - .Scale - 1) & "0" + CultureInfo.InvariantCulture.NumberFormat.NumberDecimalSeparator + "000"))
        End With
    End Sub

#End Region

End Module
