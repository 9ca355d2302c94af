' SQL Server stand-in for GalbeRen: runs T-SQL batches and stored procedures statement by statement
' on one MariaDB session — variables, table variables, IF/WHILE, cursors, transactions, DDL.
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports MySqlConnector

Public Class Variable
    Public Type As TType
    Public Value As Object
End Class

''' <summary>The variables and table variables of one batch or one procedure call.</summary>
Public Class Scope
    Public ReadOnly Vars As New Dictionary(Of String, Variable)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly TableVars As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Depth As Integer
    Public ReturnValue As Integer
End Class

''' <summary>Where results go: TDS tokens for a client, text for the loader.</summary>
Public Interface IResults
    Sub ResultSet(names As List(Of String), types As List(Of TType), rows As List(Of Object()))
    Sub StatementDone(rows As Long, counted As Boolean, depth As Integer, curCmd As Integer)
    Sub Message(text As String)
    Sub DatabaseChanged(oldDb As String, newDb As String)
    Sub TransactionChanged(kind As Integer)   ' 8 begin, 9 commit, 10 rollback
End Interface

''' <summary>An argument of a procedure call (RPC, EXEC or sp_executesql).</summary>
Public Class ProcArg
    Public Name As String
    Public Value As Object
    Public Type As TType
    Public IsOutput As Boolean
    Public Tvp As List(Of Object())
End Class

Public Enum Flow
    Normal
    Break
    [Continue]
    [Return]
End Enum

Public Class Executor
    Public ReadOnly Conn As MySqlConnection
    Public Database As String
    Public Out As IResults
    Public NoCount As Boolean
    Public LastIdentity As Object
    Public RowCount As Long
    Public FetchStatus As Integer = -1
    Public TranCount As Integer
    Public Language As String = "us_english"
    Public DateFirst As Integer = 7
    Public MonthFirst As Boolean
    Public LastErrorNumber As Integer
    Public LastErrorMessage As String = ""
    Public Spid As Integer
    Public Shared Verbose As Boolean
    ''' <summary>When set, MariaDB statements are collected here instead of run (--translate).</summary>
    Public DryRun As List(Of String)
    Private scope As New Scope
    Private ReadOnly cursors As New Dictionary(Of String, CursorState)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly colCache As New Dictionary(Of String, List(Of ColInfo))(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly tempTables As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Private Shared ReadOnly parseCache As New Dictionary(Of String, TSqlScript)
    Private Const Routines = "_standin_routines"

    Private Class CursorState
        Public Def As SelectStatement
        Public Rows As List(Of Object())
        Public Pos As Integer = -1
    End Class

    Public Sub New(conn As MySqlConnection, db As String, out As IResults)
        Me.Conn = conn : Database = db : Me.Out = out
    End Sub

    ' ------------------------------------------------------------ MariaDB access

    Private current As MySqlCommand
    Private ReadOnly cancelled As New Threading.ManualResetEvent(False)

    Private Function Cmd(sql As String) As MySqlCommand
        If Verbose Then Console.Error.WriteLine("  maria> " & sql)
        If cancelled.WaitOne(0) Then Throw New TsqlError(0, "Operation cancelled by user.", 11)
        current = New MySqlCommand(sql, Conn) With {.CommandTimeout = 0}
        Return current
    End Function

    ''' <summary>An attention from the client: stops the running MariaDB statement and the batch.</summary>
    Public Sub Cancel()
        cancelled.Set()
        Try
            current?.Cancel()
        Catch
        End Try
    End Sub

    Public Sub ClearCancel()
        cancelled.Reset()
    End Sub

    Public Function NonQuery(sql As String, Optional ByRef lastId As Long = 0) As Long
        If DryRun IsNot Nothing Then DryRun.Add(sql) : Return 0
        Try
            Using c = Cmd(sql)
                Dim n = c.ExecuteNonQuery()
                lastId = c.LastInsertedId
                Return n
            End Using
        Catch ex As MySqlException
            Throw MapError(ex, sql)
        End Try
    End Function

    Public Function Scalar(sql As String) As Object
        Dim rows = Query(sql, Nothing, Nothing)
        Return If(rows.Count = 0 OrElse rows(0).Length = 0, Nothing, rows(0)(0))
    End Function

    ''' <summary>Runs a query and reads every row; names/types are what the client will be told.</summary>
    Public Function Query(sql As String, ByRef names As List(Of String), ByRef types As List(Of TType), Optional inferred As List(Of KeyValuePair(Of String, TType)) = Nothing) As List(Of Object())
        Dim rows As New List(Of Object())
        If DryRun IsNot Nothing Then DryRun.Add(sql) : names = New List(Of String) : types = New List(Of TType) : Return rows
        Try
            Using c = Cmd(sql), r = c.ExecuteReader()
                Dim n = r.FieldCount
                Dim fall As New List(Of TType), isBase As New List(Of Boolean)
                Dim schema = r.GetSchemaTable()
                For i = 0 To n - 1
                    Dim row = schema.Rows(i)
                    isBase.Add(Not String.IsNullOrEmpty(TryCast(row("BaseColumnName"), String)))
                    fall.Add(Fallback(r.GetFieldType(i), r.GetDataTypeName(i), row))
                Next
                While r.Read()
                    Dim vals(n - 1) As Object
                    For i = 0 To n - 1
                        Try
                            vals(i) = If(r.IsDBNull(i), Nothing, r.GetValue(i))
                        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is ArgumentOutOfRangeException
                            vals(i) = Nothing
                        End Try
                    Next
                    rows.Add(vals)
                End While
                names = New List(Of String) : types = New List(Of TType)
                ' Line the inferred select list up with the columns (a * stands for several).
                Dim inf As New List(Of KeyValuePair(Of String, TType))
                If inferred IsNot Nothing Then
                    Dim stars = inferred.Where(Function(p) p.Key Is Nothing).Count()
                    If stars = 0 AndAlso inferred.Count = n Then
                        inf = inferred
                    ElseIf stars = 1 AndAlso inferred.Count - 1 <= n Then
                        For Each p In inferred
                            If p.Key Is Nothing Then
                                For k = 1 To n - (inferred.Count - 1) : inf.Add(p) : Next
                            Else
                                inf.Add(p)
                            End If
                        Next
                    End If
                End If
                For i = 0 To n - 1
                    Dim nm = r.GetName(i), t As TType = Nothing
                    If i < inf.Count AndAlso inf(i).Key IsNot Nothing Then nm = inf(i).Key : t = inf(i).Value
                    names.Add(nm)
                    types.Add(FitColumn(rows, i, t, fall(i), isBase(i)))
                Next
            End Using
        Catch ex As MySqlException
            Throw MapError(ex, sql)
        End Try
        Return rows
    End Function

    Private Shared Function Fallback(ft As Type, dtName As String, schemaRow As DataRow) As TType
        Dim prec = If(TypeOf schemaRow("NumericPrecision") Is DBNull, 0, CInt(schemaRow("NumericPrecision")))
        Dim scale = If(TypeOf schemaRow("NumericScale") Is DBNull, 0, CInt(schemaRow("NumericScale")))
        Dim size = If(TypeOf schemaRow("ColumnSize") Is DBNull, -1, CLng(schemaRow("ColumnSize")))
        dtName = If(dtName, "").ToUpperInvariant()
        If ft Is GetType(Integer) OrElse ft Is GetType(UShort) Then Return TType.IntT
        If ft Is GetType(Long) OrElse ft Is GetType(UInteger) Then Return TType.BigIntT
        If ft Is GetType(ULong) Then Return If(dtName.StartsWith("BIT"), TType.BitT, TType.BigIntT)
        If ft Is GetType(Short) Then Return New TType(SqlKind.SmallInt)
        If ft Is GetType(SByte) OrElse ft Is GetType(Byte) Then Return New TType(SqlKind.TinyInt)
        If ft Is GetType(Boolean) Then Return TType.BitT
        If ft Is GetType(Decimal) Then Return New TType(SqlKind.Decimal, 0, Math.Max(1, Math.Min(prec, 38)), Math.Min(scale, 38))
        If ft Is GetType(Double) Then Return TType.FloatT
        If ft Is GetType(Single) Then Return New TType(SqlKind.Real)
        If ft Is GetType(DateTime) Then Return If(dtName = "DATE", TType.DateT, TType.DateTimeT)
        If ft Is GetType(TimeSpan) Then Return TType.TimeT
        If ft Is GetType(Byte()) Then Return New TType(SqlKind.VarBinary, -1)
        If ft Is GetType(Guid) Then Return New TType(SqlKind.Guid)
        Return New TType(SqlKind.NVarChar, If(size > 0 AndAlso size <= 4000, CInt(size), -1))
    End Function

    ''' <summary>Settles a result column's type (inferred, else MariaDB's) against its values, and converts them.</summary>
    Private Shared Function FitColumn(rows As List(Of Object()), i As Integer, t As TType, fall As TType, isBase As Boolean) As TType
        ' When the select list gives no type, a computed BIGINT or wide integer DECIMAL column is
        ' reported as int if every value fits. An expression SQL Server types as bigint, such as
        ' COUNT_BIG, may therefore reach the client as int.
        If t Is Nothing Then
            t = fall
            ' Expressions MariaDB widens (COUNT, SUM of int) come back as int when they fit.
            If Not isBase AndAlso (t.Kind = SqlKind.BigInt OrElse (t.Kind = SqlKind.Decimal AndAlso t.Scale = 0 AndAlso t.Precision >= 20)) AndAlso
               rows.All(Function(r) r(i) Is Nothing OrElse (Convert.ToDecimal(r(i)) >= Integer.MinValue AndAlso Convert.ToDecimal(r(i)) <= Integer.MaxValue)) Then t = TType.IntT
        End If
        t = New TType(t.Kind, t.Length, t.Precision, t.Scale)
        Try
            For Each r In rows
                Dim v = r(i)
                If v Is Nothing Then Continue For
                Select Case t.Kind
                    Case SqlKind.Int, SqlKind.SmallInt, SqlKind.TinyInt, SqlKind.BigInt
                        If TypeOf v Is String OrElse TypeOf v Is DateTime OrElse TypeOf v Is TimeSpan OrElse TypeOf v Is Byte() Then Throw New InvalidCastException()
                        Dim d = Convert.ToDecimal(v)
                        If d <> Math.Truncate(d) Then Throw New InvalidCastException()
                        If t.Kind <> SqlKind.BigInt AndAlso (d > Integer.MaxValue OrElse d < Integer.MinValue) Then t.Kind = SqlKind.BigInt
                        If t.Kind = SqlKind.TinyInt AndAlso (d < 0 OrElse d > 255) Then t.Kind = SqlKind.Int
                        If t.Kind = SqlKind.SmallInt AndAlso (d < Short.MinValue OrElse d > Short.MaxValue) Then t.Kind = SqlKind.Int
                    Case SqlKind.Decimal, SqlKind.Money
                        If TypeOf v Is String OrElse TypeOf v Is DateTime OrElse TypeOf v Is Byte() Then Throw New InvalidCastException()
                        Dim d = Math.Abs(Math.Truncate(Convert.ToDecimal(v)))
                        Dim digits = If(d = 0, 1, d.ToString(Inv).Length)
                        If digits > t.Precision - t.Scale Then t.Kind = SqlKind.Decimal : t.Precision = Math.Min(38, digits + t.Scale)
                    Case SqlKind.NVarChar
                        Dim s = TryCast(v, String)
                        If s Is Nothing AndAlso TypeOf v Is Byte() Then s = Encoding.UTF8.GetString(DirectCast(v, Byte()))
                        If s IsNot Nothing AndAlso t.Length > 0 AndAlso s.Length > t.Length Then t.Length = -1
                    Case SqlKind.Bit
                        If Not (TypeOf v Is Boolean) AndAlso Convert.ToDecimal(v) <> 0 AndAlso Convert.ToDecimal(v) <> 1 Then Throw New InvalidCastException()
                    Case SqlKind.DateTime, SqlKind.DateTime2, SqlKind.Date, SqlKind.Time
                        If Not (TypeOf v Is DateTime OrElse TypeOf v Is TimeSpan OrElse TypeOf v Is String) Then Throw New InvalidCastException()
                End Select
            Next
            Dim conv(rows.Count - 1) As Object
            For k = 0 To rows.Count - 1 : conv(k) = Coerce(rows(k)(i), t) : Next
            For k = 0 To rows.Count - 1 : rows(k)(i) = conv(k) : Next
            Return t
        Catch ex As Exception When Not ReferenceEquals(t, fall)
            If t.Kind = fall.Kind Then Throw
            Return FitColumn(rows, i, Nothing, fall, True)
        End Try
    End Function

    Public Function MapError(ex As MySqlException, sql As String) As TsqlError
        If ex.Number = 1213 Then TranCount = 0   ' MariaDB rolled the transaction back
        Return MapMariaError(ex, sql)
    End Function

    Public Shared Function MapMariaError(ex As MySqlException, sql As String) As TsqlError
        Dim m = ex.Message
        Dim g = Function(p As String) System.Text.RegularExpressions.Regex.Match(m, p).Groups(1).Value
        Dim table = System.Text.RegularExpressions.Regex.Match(If(sql, ""), "(?i)(?:INSERT\s+INTO|UPDATE|DELETE\s+FROM|TABLE)\s+(?:`[^`]*`\.)?`([^`]*)`").Groups(1).Value
        If Verbose OrElse ex.Number = 1064 Then Console.Error.WriteLine("MariaDB error " & ex.Number & ": " & m & vbLf & "  in: " & sql)
        Select Case ex.Number
            Case 1062
                Dim key = g("for key '(?:[^']*\.)?([^']*)'"), v = g("Duplicate entry '(.*)' for key")
                If key.Equals("PRIMARY", StringComparison.OrdinalIgnoreCase) Then
                    ' The key name is made up as PK_ plus the table name, while SQL Server reports
                    ' the constraint's real name.
                    Return New TsqlError(2627, "Violation of PRIMARY KEY constraint 'PK_" & table & "'. Cannot insert duplicate key in object 'dbo." & table & "'. The duplicate key value is (" & v & ").", 14)
                End If
                ' Every duplicate on a non-primary key is reported as 2627. SQL Server uses 2601
                ' when the duplicate comes from a unique index rather than a constraint.
                Return New TsqlError(2627, "Violation of UNIQUE KEY constraint '" & key & "'. Cannot insert duplicate key in object 'dbo." & table & "'. The duplicate key value is (" & v & ").", 14)
            Case 1146
                Dim t = g("Table '(?:[^.']*\.)?([^']*)'")
                Dim orig = System.Text.RegularExpressions.Regex.Match(If(sql, ""), "(?i)(?<=`)" & System.Text.RegularExpressions.Regex.Escape(t) & "(?=`)")
                Return New TsqlError(208, "Invalid object name '" & If(orig.Success, orig.Value, t) & "'.")
            Case 1054 : Return New TsqlError(207, "Invalid column name '" & g("Unknown column '(?:[^']*\.)?([^']*)'") & "'.")
            Case 1048, 1364
                Return New TsqlError(515, "Cannot insert the value NULL into column '" & g("(?:Column|Field) '([^']*)'") & "', table '" & table & "'; column does not allow nulls. INSERT fails.")
            Case 1451, 1452, 1216, 1217 : Return New TsqlError(547, "The statement conflicted with a FOREIGN KEY constraint. " & m)
            Case 1406 : Return New TsqlError(8152, "String or binary data would be truncated.")
            Case 1264, 1690 : Return New TsqlError(8115, "Arithmetic overflow error converting expression to data type.")
            Case 1292, 1366, 1367 : Return New TsqlError(245, "Conversion failed: " & m)
            Case 1242 : Return New TsqlError(512, "Subquery returned more than 1 value. This is not permitted when the subquery follows =, !=, <, <= , >, >= or when the subquery is used as an expression.")
            Case 1064, 1149 : Return New TsqlError(102, "Incorrect syntax near '" & g("near '(.{0,40})") & "'.", 15)
            Case 1049 : Return New TsqlError(911, "Database '" & g("database '([^']*)'") & "' does not exist. Make sure that the name is entered correctly.")
            Case 1050 : Return New TsqlError(2714, "There is already an object named '" & g("Table '([^']*)'") & "' in the database.")
            Case 1051 : Return New TsqlError(3701, "Cannot drop the table '" & g("Unknown table '(?:[^.']*\.)?([^']*)'") & "', because it does not exist or you do not have permission.", 11)
            Case 1213 : Return New TsqlError(1205, "Transaction was deadlocked on lock resources with another process and has been chosen as the deadlock victim. Rerun the transaction.", 13)
            Case 1205 : Return New TsqlError(1222, "Lock request time out period exceeded.")
            Case 1365 : Return New TsqlError(8134, "Divide by zero error encountered.")
            Case 1317 : Return New TsqlError(0, "Operation cancelled by user.", 11)
            Case 1136 : Return New TsqlError(213, "Column name or number of supplied values does not match table definition.")
            Case 1052 : Return New TsqlError(209, "Ambiguous column name '" & g("Column '([^']*)'") & "'.")
            Case 1109 : Return New TsqlError(4104, "The multi-part identifier """ & g("table '([^']*)'") & """ could not be bound.")
            Case 1060 : Return New TsqlError(2705, "Column names in each table must be unique. " & m)
        End Select
        Return New TsqlError(50000, m)
    End Function

    ' ------------------------------------------------------------ lookups for the translator

    Public Function Var(name As String) As Variable
        Dim v As Variable = Nothing
        If scope.Vars.TryGetValue(name, v) Then Return v
        If DryRun IsNot Nothing Then Return New Variable With {.Type = TType.StrT}
        Throw New TsqlError(137, "Must declare the scalar variable """ & name & """.", 15)
    End Function

    Public Function TableVar(name As String) As String
        Dim t As String = Nothing
        If scope.TableVars.TryGetValue(name, t) Then Return t
        If DryRun IsNot Nothing Then Return name
        Throw New TsqlError(1087, "Must declare the table variable """ & name & """.", 15)
    End Function

    ''' <summary>The columns of a table (or temporary table) — Nothing if there is none.</summary>
    Public Function Columns(db As String, table As String) As List(Of ColInfo)
        Dim key = If(db, "") & "." & table
        Dim r As List(Of ColInfo) = Nothing
        If colCache.TryGetValue(key, r) Then Return r
        r = New List(Of ColInfo)
        Try
            Using c = Cmd("SHOW COLUMNS FROM " & If(db Is Nothing, "", BQ(db) & ".") & BQ(table)), rd = c.ExecuteReader()
                While rd.Read()
                    r.Add(New ColInfo With {.Name = rd.GetString(0), .Type = If(TType.FromMaria(rd.GetString(1)), TType.MaxStrT),
                          .Identity = rd.GetString(5).Contains("auto_increment")})
                End While
            End Using
        Catch ex As MySqlException
            r = Nothing
        End Try
        colCache(key) = r
        Return r
    End Function

    Public Sub InvalidateColumns()
        colCache.Clear()
    End Sub

    Public Function HasRoutines(db As String) As Boolean
        Return Columns(If(db = "", Nothing, db), Routines) IsNot Nothing
    End Function

    Public Function BaseName(name As String) As String
        Return name.Split("."c).Last().Trim("["c, "]"c, """"c)
    End Function

    Public Function ObjectExists(name As String) As Boolean
        Dim parts = name.Split("."c).Select(Function(p) p.Trim("["c, "]"c, """"c)).ToArray()
        Dim baseN = parts.Last()
        If baseN.StartsWith("#") Then Return tempTables.Contains(baseN)
        Dim db = If(parts.Length >= 3 AndAlso parts(0) <> "", parts(0), Nothing)
        If Columns(db, baseN) IsNot Nothing AndAlso Not baseN.StartsWith("@") Then Return True
        Return LoadRoutine(If(db, Database), baseN) IsNot Nothing
    End Function

    ' ------------------------------------------------------------ batches

    Public Shared Function Parse(text As String) As TSqlScript
        SyncLock parseCache
            Dim s As TSqlScript = Nothing
            If parseCache.TryGetValue(text, s) Then Return s
        End SyncLock
        Dim errs As IList(Of ParseError) = Nothing
        Dim script = TryCast(New TSql160Parser(True).Parse(New IO.StringReader(text), errs), TSqlScript)
        If errs IsNot Nothing AndAlso errs.Count > 0 Then
            If Verbose Then Console.Error.WriteLine("T-SQL parse error: " & errs(0).Message & vbLf & "  in: " & text)
            Throw New TsqlError(102, errs(0).Message, 15)
        End If
        SyncLock parseCache
            If parseCache.Count > 2000 Then parseCache.Clear()
            parseCache(text) = script
        End SyncLock
        Return script
    End Function

    ''' <summary>Runs a batch; bindings are the parameters (sp_executesql) as variables. Returns the batch's scope.</summary>
    Public Function RunBatch(text As String, Optional bindings As IEnumerable(Of ProcArg) = Nothing, Optional depth As Integer = 0) As Scope
        If Verbose Then Console.Error.WriteLine("tsql> " & text)
        Dim script = Parse(text)
        Dim saved = scope
        scope = New Scope With {.Depth = depth}
        Dim mine = scope
        If bindings IsNot Nothing Then
            For Each b In bindings
                mine.Vars(b.Name) = New Variable With {.Type = If(b.Type, TypeOfValue(b.Value)), .Value = Coerce(b.Value, If(b.Type, TypeOfValue(b.Value)))}
            Next
        End If
        Try
            For Each batch In script.Batches
                ExecList(batch.Statements)
            Next
        Finally
            DropTableVars(mine)
            scope = saved
        End Try
        Return mine
    End Function

    Private Function ExecList(stmts As IEnumerable(Of TSqlStatement)) As Flow
        For Each s In stmts
            Dim f = Exec(s)
            If f <> Flow.Normal Then Return f
        Next
        Return Flow.Normal
    End Function

    ''' <summary>A statement's DONE; curCmd is the TDS command (SELECT &HC1, INSERT &HC3, DELETE &HC4, UPDATE &HC5).</summary>
    Private Sub Done(n As Long, curCmd As Integer)
        RowCount = n
        Out.StatementDone(n, Not NoCount, scope.Depth, curCmd)
    End Sub

    Private Function Exec(s As TSqlStatement) As Flow
        Select Case True
            Case TypeOf s Is SelectStatement : ExecSelect(DirectCast(s, SelectStatement))
            Case TypeOf s Is InsertStatement : ExecInsert(DirectCast(s, InsertStatement))
            Case TypeOf s Is UpdateStatement : ExecUpdate(DirectCast(s, UpdateStatement))
            Case TypeOf s Is DeleteStatement : ExecDelete(DirectCast(s, DeleteStatement))
            Case TypeOf s Is DeclareVariableStatement
                For Each d In DirectCast(s, DeclareVariableStatement).Declarations
                    Dim tr As New Translator(Me, d)
                    Dim t = tr.TypeOfRef(d.DataType)
                    Dim tableType = LoadTableType(d.DataType)
                    If tableType IsNot Nothing Then
                        CreateTableVar(d.VariableName.Value, tableType)
                    Else
                        scope.Vars(d.VariableName.Value) = New Variable With {.Type = t, .Value = If(d.Value Is Nothing, Nothing, Coerce(Eval(d.Value), t))}
                    End If
                Next
            Case TypeOf s Is DeclareTableVariableStatement
                Dim b = DirectCast(s, DeclareTableVariableStatement).Body
                CreateTableVar(b.VariableName.Value, b.Definition)
            Case TypeOf s Is SetVariableStatement : ExecSet(DirectCast(s, SetVariableStatement))
            Case TypeOf s Is IfStatement
                Dim i = DirectCast(s, IfStatement)
                If Pred(i.Predicate) Then Return Exec(i.ThenStatement)
                If i.ElseStatement IsNot Nothing Then Return Exec(i.ElseStatement)
            Case TypeOf s Is WhileStatement
                Dim w = DirectCast(s, WhileStatement)
                While Pred(w.Predicate)
                    Dim f = Exec(w.Statement)
                    If f = Flow.Break Then Exit While
                    If f = Flow.Return Then Return f
                End While
            Case TypeOf s Is BeginEndBlockStatement : Return ExecList(DirectCast(s, BeginEndBlockStatement).StatementList.Statements)
            Case TypeOf s Is BreakStatement : Return Flow.Break
            Case TypeOf s Is ContinueStatement : Return Flow.Continue
            Case TypeOf s Is ReturnStatement
                Dim r = DirectCast(s, ReturnStatement)
                If r.Expression IsNot Nothing Then scope.ReturnValue = CInt(Coerce(Eval(r.Expression), TType.IntT))
                Return Flow.Return
            Case TypeOf s Is TryCatchStatement
                Dim t = DirectCast(s, TryCatchStatement)
                Try
                    Return ExecList(t.TryStatements.Statements)
                Catch ex As TsqlError
                    LastErrorNumber = ex.Number : LastErrorMessage = ex.Message
                    Return ExecList(t.CatchStatements.Statements)
                End Try
            Case TypeOf s Is DeclareCursorStatement
                Dim d = DirectCast(s, DeclareCursorStatement)
                cursors(d.Name.Value) = New CursorState With {.Def = d.CursorDefinition.Select}
            Case TypeOf s Is OpenCursorStatement
                Dim c = GetCursor(DirectCast(s, CursorStatement))
                Dim tr As New Translator(Me, c.Def)
                ' The rows are read once at OPEN, so later changes to the table are not seen, and
                ' the options given in DECLARE CURSOR (DYNAMIC, KEYSET, FORWARD_ONLY and the like)
                ' are ignored; SQL Server honours them, and a dynamic cursor there sees such
                ' changes.
                c.Rows = Query(Sql(tr, c.Def), Nothing, Nothing) : c.Pos = -1
            Case TypeOf s Is FetchCursorStatement : ExecFetch(DirectCast(s, FetchCursorStatement))
            Case TypeOf s Is CloseCursorStatement : GetCursor(DirectCast(s, CursorStatement)).Rows = Nothing
            Case TypeOf s Is DeallocateCursorStatement : cursors.Remove(DirectCast(s, CursorStatement).Cursor.Name.Value)
            Case TypeOf s Is PredicateSetStatement
                Dim p = DirectCast(s, PredicateSetStatement)
                If (p.Options And SetOptions.NoCount) <> 0 Then NoCount = p.IsOn
            Case TypeOf s Is SetCommandStatement
                For Each c In DirectCast(s, SetCommandStatement).Commands.OfType(Of GeneralSetCommand)()
                    Dim v = If(TypeOf c.Parameter Is Literal, DirectCast(c.Parameter, Literal).Value, Convert.ToString(Eval(c.Parameter), Inv))
                    Select Case c.CommandType
                        Case GeneralSetCommandType.Language
                            Language = v
                            Dim es = v.StartsWith("span", StringComparison.OrdinalIgnoreCase) OrElse v.StartsWith("espa", StringComparison.OrdinalIgnoreCase)
                            ' Only language names beginning with "span" or "espa" get DATEFIRST 1;
                            ' every other language gets 7. SQL Server takes the value from
                            ' sys.syslanguages, where British and French, for example, have 1.
                            DateFirst = If(es, 1, 7) : MonthFirst = Not es AndAlso v.ToLowerInvariant().Contains("english") AndAlso Not v.ToLowerInvariant().Contains("brit")
                        Case GeneralSetCommandType.DateFirst : DateFirst = CInt(Val(v))
                        Case GeneralSetCommandType.DateFormat : MonthFirst = v.ToLowerInvariant().StartsWith("m")
                    End Select
                Next
            Case TypeOf s Is BeginTransactionStatement : BeginTran()
            Case TypeOf s Is CommitTransactionStatement : CommitTran()
            Case TypeOf s Is RollbackTransactionStatement : RollbackTran()
            Case TypeOf s Is ExecuteStatement : ExecExecute(DirectCast(s, ExecuteStatement))
            Case TypeOf s Is PrintStatement : Out.Message(Convert.ToString(Coerce(Eval(DirectCast(s, PrintStatement).Expression), TType.MaxStrT), Inv))
            Case TypeOf s Is RaiseErrorStatement
                Dim r = DirectCast(s, RaiseErrorStatement)
                Dim msg = Convert.ToString(Eval(r.FirstParameter), Inv)
                Dim args = r.OptionalParameters.Select(Function(p) Convert.ToString(Eval(p), Inv)).ToList()
                Dim k = 0
                ' Each %-specifier is replaced by the argument's text, with its flags, width and
                ' precision ignored. A numeric first argument is used as the message text itself,
                ' whereas SQL Server looks such a number up in sys.messages.
                msg = System.Text.RegularExpressions.Regex.Replace(msg, "%[-+ 0#]*\d*(?:\.\d+)?[sdiuxXo]", Function(m) If(k < args.Count, args(PostInc(k)), m.Value))
                Dim sev = CInt(Coerce(Eval(r.SecondParameter), TType.IntT))
                If sev <= 10 Then Out.Message(msg) Else Throw New TsqlError(50000, msg, sev)
            Case TypeOf s Is ThrowStatement
                Dim t = DirectCast(s, ThrowStatement)
                ' A THROW without arguments re-raises the last caught error wherever it stands,
                ' even outside a CATCH block, where SQL Server rejects it.
                If t.ErrorNumber Is Nothing Then Throw New TsqlError(LastErrorNumber, LastErrorMessage)
                Throw New TsqlError(CInt(Coerce(Eval(t.ErrorNumber), TType.IntT)), Convert.ToString(Eval(t.Message), Inv))
            Case TypeOf s Is UseStatement : UseDatabase(DirectCast(s, UseStatement).DatabaseName.Value)
            Case TypeOf s Is CreateDatabaseStatement
                ' Creating a database that already exists does nothing here, while SQL Server
                ' raises error 1801.
                NonQuery("CREATE DATABASE IF NOT EXISTS " & BQ(DirectCast(s, CreateDatabaseStatement).DatabaseName.Value))
            Case TypeOf s Is CreateTableStatement
                Dim c = DirectCast(s, CreateTableStatement)
                Dim tr As New Translator(Me, c)
                Dim name = c.SchemaObjectName.BaseIdentifier.Value
                Dim ddl = CreateTableSql(tr, tr.TableName(c.SchemaObjectName), c.Definition, name.StartsWith("#"))
                Try
                    NonQuery(ddl)
                Catch ex As TsqlError When ex.Message.Contains("Row size too large")
                    ' Too many long strings for one MariaDB row: the longer ones become TEXT.
                    NonQuery(System.Text.RegularExpressions.Regex.Replace(ddl, "VARCHAR\((\d{3,})\)", "TEXT"))
                End Try
                If name.StartsWith("#") Then tempTables.Add(name)
                InvalidateColumns()
            Case TypeOf s Is DropTableStatement
                Dim d = DirectCast(s, DropTableStatement)
                For Each o In d.Objects
                    Dim tr As New Translator(Me, o)
                    Dim temp = o.BaseIdentifier.Value.StartsWith("#")
                    NonQuery("DROP " & If(temp, "TEMPORARY ", "") & "TABLE " & If(d.IsIfExists, "IF EXISTS ", "") & tr.TableName(o))
                    tempTables.Remove(o.BaseIdentifier.Value)
                Next
                InvalidateColumns()
            Case TypeOf s Is ProcedureStatementBody, TypeOf s Is CreateTypeTableStatement, TypeOf s Is FunctionStatementBody
                Dim kind = If(TypeOf s Is CreateTypeTableStatement, "TYPE", If(TypeOf s Is FunctionStatementBody, "FUNCTION", "PROCEDURE"))
                Dim name As SchemaObjectName
                If TypeOf s Is ProcedureStatementBody Then
                    name = DirectCast(s, ProcedureStatementBody).ProcedureReference.Name
                ElseIf TypeOf s Is FunctionStatementBody Then
                    name = DirectCast(s, FunctionStatementBody).Name
                Else
                    name = DirectCast(s, CreateTypeTableStatement).Name
                End If
                Dim text = String.Concat(s.ScriptTokenStream.Skip(s.FirstTokenIndex).Take(s.LastTokenIndex - s.FirstTokenIndex + 1).Select(Function(t) t.Text))
                ' An existing routine, table type or function with the same name is silently
                ' replaced, even by a plain CREATE; SQL Server raises error 2714 unless CREATE OR
                ' ALTER or ALTER is used.
                StoreRoutine(name, kind, text)
            Case TypeOf s Is DropObjectsStatement AndAlso (TypeOf s Is DropProcedureStatement OrElse TypeOf s Is DropTypeStatement OrElse TypeOf s Is DropFunctionStatement)
                For Each o In DirectCast(s, DropObjectsStatement).Objects
                    ' Dropping a procedure, function or type that does not exist is silent here,
                    ' even without IF EXISTS; SQL Server raises error 3701.
                    If HasRoutines(If(o.DatabaseIdentifier?.Value, "")) Then NonQuery("DELETE FROM " & If(o.DatabaseIdentifier Is Nothing, "", BQ(o.DatabaseIdentifier.Value) & ".") & BQ(Routines) & " WHERE name = " & Q(o.BaseIdentifier.Value))
                Next
            Case TypeOf s Is DropTypeStatement
                Dim o = DirectCast(s, DropTypeStatement).Name
                If HasRoutines("") Then NonQuery("DELETE FROM " & BQ(Routines) & " WHERE name = " & Q(o.BaseIdentifier.Value))
            Case TypeOf s Is ViewStatementBody
                Dim v = DirectCast(s, ViewStatementBody)
                Dim tr As New Translator(Me, v)
                ' CREATE VIEW replaces an existing view of the same name, where SQL Server raises
                ' error 2714.
                NonQuery("CREATE OR REPLACE VIEW " & tr.TableName(v.SchemaObjectName) & " AS " & Sql(tr, v.SelectStatement))
                InvalidateColumns()
            Case TypeOf s Is DropViewStatement
                For Each o In DirectCast(s, DropViewStatement).Objects
                    NonQuery("DROP VIEW " & If(DirectCast(s, DropViewStatement).IsIfExists, "IF EXISTS ", "") & New Translator(Me, o).TableName(o))
                Next
            Case TypeOf s Is AlterTableStatement : ExecAlterTable(DirectCast(s, AlterTableStatement))
            Case TypeOf s Is CreateIndexStatement
                Dim c = DirectCast(s, CreateIndexStatement)
                Dim tr As New Translator(Me, c)
                Try
                    NonQuery("CREATE " & If(c.Unique, "UNIQUE ", "") & "INDEX " & BQ(c.Name.Value) & " ON " & tr.TableName(c.OnName) & " (" &
                             String.Join(", ", c.Columns.Select(Function(x) BQ(x.Column.MultiPartIdentifier.Identifiers.Last().Value))) & ")")
                Catch ex As TsqlError When ex.Number = 50000
                    If Verbose Then Console.Error.WriteLine("index skipped: " & ex.Message)
                End Try
            Case TypeOf s Is TruncateTableStatement
                Dim t = DirectCast(s, TruncateTableStatement)
                Dim name = New Translator(Me, t).TableName(t.TableName)
                ' Inside a transaction TRUNCATE becomes DELETE, which leaves the AUTO_INCREMENT
                ' counter where it was. SQL Server's TRUNCATE always resets the identity to its
                ' seed.
                If TranCount > 0 Then NonQuery("DELETE FROM " & name) Else NonQuery("TRUNCATE TABLE " & name)
            Case TypeOf s Is WaitForStatement
                Dim w = DirectCast(s, WaitForStatement)
                Dim d = ParseDate(Convert.ToString(Eval(w.Parameter), Inv))
                ' Only WAITFOR DELAY waits, using the time of day of the parsed value. WAITFOR
                ' TIME returns at once here, while SQL Server waits until that time.
                If w.WaitForOption = WaitForOption.Delay AndAlso d.HasValue AndAlso cancelled.WaitOne(d.Value.TimeOfDay) Then Throw New TsqlError(0, "Operation cancelled by user.", 11)
            ' These statements are accepted and have no effect. So SAVE TRANSACTION sets no
            ' savepoint, SET XACT_ABORT ON does not roll back on errors, SET IDENTITY_INSERT is
            ' not needed for explicit identity values (SQL Server otherwise raises error 544), and
            ' DROP INDEX leaves the index in place.
            Case TypeOf s Is SetOnOffStatement, TypeOf s Is SetTransactionIsolationLevelStatement, TypeOf s Is SaveTransactionStatement,
                 TypeOf s Is AlterDatabaseStatement, TypeOf s Is CreateSchemaStatement, TypeOf s Is GrantStatement, TypeOf s Is CreateUserStatement,
                 TypeOf s Is CreateLoginStatement, TypeOf s Is DenyStatement, TypeOf s Is RevokeStatement, TypeOf s Is SetIdentityInsertStatement,
                 TypeOf s Is CheckpointStatement, TypeOf s Is DbccStatement, TypeOf s Is DropIndexStatement, TypeOf s Is AlterAuthorizationStatement, TypeOf s Is SetErrorLevelStatement
                ' Nothing to do on MariaDB.
            Case Else
                Throw New TsqlError(40000, "The SQL Server stand-in does not handle " & s.GetType().Name & ".")
        End Select
        Return Flow.Normal
    End Function

    Private Shared Function PostInc(ByRef k As Integer) As Integer
        k += 1 : Return k - 1
    End Function

    ''' <summary>A statement's MariaDB text (without a trailing semicolon).</summary>
    Private Shared Function Sql(tr As Translator, f As TSqlFragment) As String
        Return tr.E(f).Trim().TrimEnd(";"c).Trim()
    End Function

    Private Function Pred(p As BooleanExpression) As Boolean
        Dim tr As New Translator(Me, p)
        Return Convert.ToInt64(Scalar("SELECT CASE WHEN " & tr.E(p) & " THEN 1 ELSE 0 END")) = 1
    End Function

    ''' <summary>A scalar expression's value (MariaDB computes what is not a plain literal or variable).</summary>
    Public Function Eval(e As ScalarExpression) As Object
        If e Is Nothing OrElse TypeOf e Is NullLiteral Then Return Nothing
        If TypeOf e Is StringLiteral Then Return DirectCast(e, StringLiteral).Value
        If TypeOf e Is IntegerLiteral Then Return CLng(DirectCast(e, Literal).Value)
        If TypeOf e Is NumericLiteral Then Return Decimal.Parse(DirectCast(e, Literal).Value, Inv)
        If TypeOf e Is VariableReference Then Return Var(DirectCast(e, VariableReference).Name).Value
        If TypeOf e Is ColumnReferenceExpression AndAlso DirectCast(e, ColumnReferenceExpression).MultiPartIdentifier IsNot Nothing Then
            Return DirectCast(e, ColumnReferenceExpression).MultiPartIdentifier.Identifiers.Last().Value   ' EXEC p ident, SET LANGUAGE x
        End If
        Dim tr As New Translator(Me, e)
        Return Scalar("SELECT " & tr.E(e))
    End Function

    Private Sub Assign(v As VariableReference, kind As AssignmentKind, value As Object)
        Dim x = Var(v.Name)
        If kind <> AssignmentKind.Equals AndAlso x.Value IsNot Nothing AndAlso value IsNot Nothing Then
            If x.Type.IsString Then
                value = CStr(x.Value) & Convert.ToString(value, Inv)
            Else
                Dim a = Convert.ToDecimal(x.Value), b = Convert.ToDecimal(Coerce(value, New TType(SqlKind.Decimal, 0, 38, 10)))
                Select Case kind
                    Case AssignmentKind.AddEquals : value = a + b
                    Case AssignmentKind.SubtractEquals : value = a - b
                    Case AssignmentKind.MultiplyEquals : value = a * b
                    Case AssignmentKind.DivideEquals : value = If(x.Type.IsInteger, Math.Truncate(a / b), a / b)
                    Case AssignmentKind.ModEquals : value = a Mod b
                End Select
            End If
        ElseIf kind <> AssignmentKind.Equals Then
            value = Nothing
        End If
        x.Value = Coerce(value, x.Type)
    End Sub

    Private Sub ExecSet(s As SetVariableStatement)
        If s.Expression Is Nothing Then Return
        Assign(s.Variable, s.AssignmentKind, Eval(s.Expression))
    End Sub

    Private Function GetCursor(s As CursorStatement) As CursorState
        Dim c As CursorState = Nothing
        If cursors.TryGetValue(s.Cursor.Name.Value, c) Then Return c
        Throw New TsqlError(16916, "A cursor with the name '" & s.Cursor.Name.Value & "' does not exist.")
    End Function

    Private Sub ExecFetch(s As FetchCursorStatement)
        Dim c = GetCursor(s)
        If c.Rows Is Nothing Then Throw New TsqlError(16917, "Cursor is not open.")
        Dim o = If(s.FetchType Is Nothing, FetchOrientation.Next, s.FetchType.Orientation)
        Select Case o
            Case FetchOrientation.First : c.Pos = 0
            Case FetchOrientation.Last : c.Pos = c.Rows.Count - 1
            Case FetchOrientation.Prior : c.Pos -= 1
            Case FetchOrientation.Absolute : c.Pos = CInt(Coerce(Eval(s.FetchType.RowOffset), TType.IntT)) - 1
            Case FetchOrientation.Relative : c.Pos += CInt(Coerce(Eval(s.FetchType.RowOffset), TType.IntT))
            Case Else : c.Pos += 1
        End Select
        If c.Pos < 0 OrElse c.Pos >= c.Rows.Count Then
            c.Pos = Math.Max(-1, Math.Min(c.Pos, c.Rows.Count))
            FetchStatus = -1
            Return
        End If
        FetchStatus = 0
        Dim row = c.Rows(c.Pos)
        For i = 0 To Math.Min(s.IntoVariables.Count, row.Length) - 1
            Assign(s.IntoVariables(i), AssignmentKind.Equals, row(i))
        Next
    End Sub

    ' ------------------------------------------------------------ DML

    Private Sub ExecSelect(s As SelectStatement)
        Dim tr As New Translator(Me, s)
        If s.Into IsNot Nothing Then
            Dim name = s.Into.BaseIdentifier.Value
            Dim temp = name.StartsWith("#")
            tr.Drop(s.Into, "INTO")
            ' An existing temporary table of the same name is dropped before SELECT INTO, where
            ' SQL Server would raise error 2714.
            If temp Then NonQuery("DROP TEMPORARY TABLE IF EXISTS " & BQ(name))
            Dim n = NonQuery("CREATE " & If(temp, "TEMPORARY ", "") & "TABLE " & tr.TableName(s.Into) & " AS " & Sql(tr, s))
            If temp Then tempTables.Add(name)
            InvalidateColumns()
            Done(n, &HC3)
            Return
        End If
        Dim qs = TryCast(s.QueryExpression, QuerySpecification)
        If qs IsNot Nothing AndAlso qs.SelectElements.Any(Function(x) TypeOf x Is SelectSetVariable) Then
            Dim rows = Query(Sql(tr, s), Nothing, Nothing)
            If rows.Count > 0 Then
                ' Only the last row is assigned. The whole query runs once with each variable's
                ' value fixed before it starts, so SELECT @s = @s + col, or +=, yields one row's
                ' contribution. SQL Server assigns row by row, so there such an assignment
                ' accumulates over every row.
                Dim last = rows(rows.Count - 1)
                For i = 0 To qs.SelectElements.Count - 1
                    Dim sv = TryCast(qs.SelectElements(i), SelectSetVariable)
                    If sv IsNot Nothing Then Assign(sv.Variable, sv.AssignmentKind, last(i))
                Next
            End If
            Done(rows.Count, &HC1)
            Return
        End If
        Dim names As List(Of String) = Nothing, types As List(Of TType) = Nothing
        Dim result = Query(Sql(tr, s), names, types, tr.ResultColumns(s.QueryExpression))
        Out.ResultSet(names, types, result)
        Done(result.Count, &HC1)
    End Sub

    Private Function Cte(tr As Translator, s As StatementWithCtesAndXmlNamespaces) As String
        Return If(s.WithCtesAndXmlNamespaces Is Nothing, "", tr.E(s.WithCtesAndXmlNamespaces) & " ")
    End Function

    Private Function TargetText(tr As Translator, t As TableReference) As String
        If TypeOf t Is NamedTableReference Then Return tr.TableName(DirectCast(t, NamedTableReference).SchemaObject)
        Return tr.E(t)
    End Function

    Private Shared Function TargetName(t As TableReference) As String
        If TypeOf t Is NamedTableReference Then Return DirectCast(t, NamedTableReference).SchemaObject.BaseIdentifier.Value
        If TypeOf t Is VariableTableReference Then Return DirectCast(t, VariableTableReference).Variable.Name
        Return ""
    End Function

    Private Sub ExecInsert(s As InsertStatement)
        Dim spec = s.InsertSpecification
        Dim tr As New Translator(Me, s)
        Dim cols = tr.TargetColumns(spec.Target)
        Dim names As List(Of String)
        If spec.Columns.Count > 0 Then
            names = spec.Columns.Select(Function(c) c.MultiPartIdentifier.Identifiers.Last().Value).ToList()
        ElseIf cols IsNot Nothing Then
            names = cols.Where(Function(c) Not c.Identity).Select(Function(c) c.Name).ToList()
        Else
            names = New List(Of String)
        End If
        Dim colTypes = names.Select(Function(n) cols?.FirstOrDefault(Function(c) String.Equals(c.Name, n, StringComparison.OrdinalIgnoreCase))?.Type).ToList()
        Dim head = "INSERT INTO " & TargetText(tr, spec.Target) & If(names.Count > 0, " (" & String.Join(", ", names.Select(Function(n) BQ(n))) & ")", "") & " "
        Dim body As String
        If TypeOf spec.InsertSource Is ValuesInsertSource Then
            Dim v = DirectCast(spec.InsertSource, ValuesInsertSource)
            If v.IsDefaultValues Then
                head = "INSERT INTO " & TargetText(tr, spec.Target) & " " : body = "() VALUES ()"
            Else
                body = "VALUES " & String.Join(", ", v.RowValues.Select(Function(r) "(" & String.Join(", ", r.ColumnValues.Select(Function(e, i) tr.EmitTo(e, If(i < colTypes.Count, colTypes(i), Nothing)))) & ")"))
            End If
        ElseIf TypeOf spec.InsertSource Is SelectInsertSource Then
            Dim qs = TryCast(DirectCast(spec.InsertSource, SelectInsertSource).Select, QuerySpecification)
            For i = 0 To If(qs Is Nothing, 0, Math.Min(qs.SelectElements.Count, colTypes.Count)) - 1
                Dim el = TryCast(qs.SelectElements(i), SelectScalarExpression)
                ' a parameter or literal selected into a date or time column is converted as VALUES converts it
                If el IsNot Nothing AndAlso (TypeOf el.Expression Is VariableReference OrElse TypeOf el.Expression Is StringLiteral) Then tr.Override(el.Expression) = tr.EmitTo(el.Expression, colTypes(i))
            Next
            body = Cte(tr, s) & Sql(tr, DirectCast(spec.InsertSource, SelectInsertSource).Select)
        Else
            ' INSERT ... EXEC: the procedure's first result set becomes VALUES.
            Dim capture As New CaptureResults(Out)
            Dim saved = Out
            Out = capture
            Try
                ExecExecuteSpec(DirectCast(spec.InsertSource, ExecuteInsertSource).Execute)
            Finally
                Out = saved
            End Try
            If capture.Rows.Count = 0 Then Done(0, &HC3) : Return
            body = "VALUES " & String.Join(", ", capture.Rows.Select(Function(r) "(" & String.Join(", ", r.Select(Function(x) Lit(x))) & ")"))
        End If
        Dim lastId As Long
        Dim affected = NonQuery(head & body, lastId)
        If lastId > 0 AndAlso cols IsNot Nothing AndAlso cols.Any(Function(c) c.Identity) Then LastIdentity = CDec(lastId + Math.Max(affected, 1) - 1)
        Done(affected, &HC3)
    End Sub

    Private Function SetList(tr As Translator, spec As UpdateSpecification, qualifier As String) As String
        Dim cols = tr.TargetColumns(spec.Target)
        Dim parts As New List(Of String)
        For Each sc In spec.SetClauses
            Dim a = TryCast(sc, AssignmentSetClause)
            If a Is Nothing OrElse a.Column Is Nothing Then Continue For
            Dim ids = a.Column.MultiPartIdentifier.Identifiers
            Dim colName = ids.Last().Value
            Dim t = cols?.FirstOrDefault(Function(c) String.Equals(c.Name, colName, StringComparison.OrdinalIgnoreCase))?.Type
            Dim target = If(ids.Count >= 2, BQ(ids(ids.Count - 2).Value) & "." & BQ(colName), If(qualifier Is Nothing, BQ(colName), BQ(qualifier) & "." & BQ(colName)))
            Dim value = tr.EmitTo(a.NewValue, t)
            Select Case a.AssignmentKind
                Case AssignmentKind.AddEquals : value = If(t IsNot Nothing AndAlso t.IsString, "CONCAT(" & target & ", " & value & ")", target & " + (" & value & ")")
                Case AssignmentKind.SubtractEquals : value = target & " - (" & value & ")"
                Case AssignmentKind.MultiplyEquals : value = target & " * (" & value & ")"
                Case AssignmentKind.DivideEquals : value = target & " / (" & value & ")"
            End Select
            parts.Add(target & " = " & value)
        Next
        Return String.Join(", ", parts)
    End Function

    ''' <summary>Whether a FROM clause names the DML target (by alias or by table name).</summary>
    Private Shared Function FromHas(from As FromClause, name As String) As Boolean
        Dim c As New List(Of TableReference)(from.TableReferences)
        While c.Count > 0
            Dim t = c(0) : c.RemoveAt(0)
            If TypeOf t Is JoinTableReference Then c.Add(DirectCast(t, JoinTableReference).FirstTableReference) : c.Add(DirectCast(t, JoinTableReference).SecondTableReference)
            If TypeOf t Is JoinParenthesisTableReference Then c.Add(DirectCast(t, JoinParenthesisTableReference).Join)
            Dim a = TryCast(t, TableReferenceWithAlias)
            If a IsNot Nothing Then
                Dim nm = If(a.Alias IsNot Nothing, a.Alias.Value, TargetName(t))
                If String.Equals(nm, name, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(TargetName(t), name, StringComparison.OrdinalIgnoreCase) Then Return True
            End If
        End While
        Return False
    End Function

    Private Function Limit(tr As Translator, top As TopRowFilter) As String
        ' With PERCENT the limit is dropped altogether, so UPDATE or DELETE TOP (n) PERCENT
        ' touches every matching row; SQL Server limits it to that share.
        If top Is Nothing OrElse top.Percent Then Return ""
        Return " LIMIT " & tr.E(top.Expression).Trim().Trim("("c, ")"c).Trim()
    End Function

    Private Sub ExecUpdate(s As UpdateStatement)
        Dim spec = s.UpdateSpecification
        Dim tr As New Translator(Me, s)
        Dim sql As String
        If spec.FromClause Is Nothing Then
            sql = "UPDATE " & TargetText(tr, spec.Target) & " SET " & SetList(tr, spec, Nothing) & " " & tr.E(spec.WhereClause) & Limit(tr, spec.TopRowFilter)
        Else
            Dim name = TargetName(spec.Target)
            Dim refs = String.Join(", ", spec.FromClause.TableReferences.Select(Function(t) tr.E(t)))
            If Not FromHas(spec.FromClause, name) Then refs = TargetText(tr, spec.Target) & ", " & refs
            Dim q = If(TypeOf spec.Target Is VariableTableReference AndAlso Not FromHasAlias(spec.FromClause, name), TableVar(name), name)
            sql = "UPDATE " & refs & " SET " & SetList(tr, spec, q) & " " & tr.E(spec.WhereClause)
        End If
        If s.WithCtesAndXmlNamespaces IsNot Nothing Then sql = Cte(tr, s) & sql
        Done(NonQuery(sql), &HC5)
    End Sub

    Private Sub ExecDelete(s As DeleteStatement)
        Dim spec = s.DeleteSpecification
        Dim tr As New Translator(Me, s)
        Dim sql As String
        If spec.FromClause Is Nothing Then
            sql = "DELETE FROM " & TargetText(tr, spec.Target) & " " & tr.E(spec.WhereClause) & Limit(tr, spec.TopRowFilter)
        Else
            Dim name = TargetName(spec.Target)
            Dim refs = String.Join(", ", spec.FromClause.TableReferences.Select(Function(t) tr.E(t)))
            If FromHas(spec.FromClause, name) Then
                Dim q = If(TypeOf spec.Target Is VariableTableReference AndAlso Not FromHasAlias(spec.FromClause, name), TableVar(name), name)
                sql = "DELETE " & BQ(q) & " FROM " & refs & " " & tr.E(spec.WhereClause)
            Else
                sql = "DELETE " & TargetText(tr, spec.Target) & " FROM " & TargetText(tr, spec.Target) & ", " & refs & " " & tr.E(spec.WhereClause)
            End If
        End If
        Done(NonQuery(sql), &HC4)
    End Sub

    Private Shared Function FromHasAlias(from As FromClause, name As String) As Boolean
        Return from.TableReferences.OfType(Of TableReferenceWithAlias)().Any(Function(a) a.Alias IsNot Nothing AndAlso String.Equals(a.Alias.Value, name, StringComparison.OrdinalIgnoreCase))
    End Function

    ' ------------------------------------------------------------ DDL

    ''' <summary>CREATE TABLE for MariaDB: IDENTITY → AUTO_INCREMENT, PRIMARY KEY CLUSTERED → PRIMARY KEY, types mapped;
    ''' foreign keys, checks and storage options are left out.</summary>
    Private Function CreateTableSql(tr As Translator, name As String, def As TableDefinition, temporary As Boolean) As String
        Dim parts As New List(Of String)
        Dim identity As String = Nothing, seed = 1L
        Dim keyCols As New List(Of String)
        For Each cd In def.ColumnDefinitions
            Dim col = cd.ColumnIdentifier.Value
            Dim t = If(cd.DataType Is Nothing, TType.MaxStrT, tr.TypeOfRef(cd.DataType))
            Dim s = BQ(col) & " " & t.MariaDdl()
            If cd.ComputedColumnExpression IsNot Nothing Then
                Dim ct = If(tr.TypeOfExpr(cd.ComputedColumnExpression), TType.MaxStrT)
                parts.Add(BQ(col) & " " & ct.MariaDdl() & " AS (" & tr.E(cd.ComputedColumnExpression) & ") VIRTUAL")
                Continue For
            End If
            Dim notNull = False
            For Each c In cd.Constraints
                If TypeOf c Is NullableConstraintDefinition Then notNull = Not DirectCast(c, NullableConstraintDefinition).Nullable
                Dim u = TryCast(c, UniqueConstraintDefinition)
                If u IsNot Nothing Then
                    If u.IsPrimaryKey Then keyCols.Add(col) : notNull = True Else parts.Add("UNIQUE KEY (" & BQ(col) & KeyLen(t) & ")")
                End If
            Next
            If cd.IdentityOptions IsNot Nothing Then
                identity = col : notNull = True
                ' Only the identity seed is kept. An increment other than 1, as in IDENTITY(1,
                ' 10), is ignored and values rise by 1.
                If cd.IdentityOptions.IdentitySeed IsNot Nothing Then seed = CLng(Val(tr.E(cd.IdentityOptions.IdentitySeed)))
                s &= " NOT NULL AUTO_INCREMENT"
            ElseIf notNull Then
                s &= " NOT NULL"
            Else
                s &= " NULL"
            End If
            If cd.DefaultConstraint IsNot Nothing Then s &= " DEFAULT (" & tr.EmitTo(cd.DefaultConstraint.Expression, t) & ")"
            parts.Add(s)
        Next
        Dim hasPk = keyCols.Count > 0
        If hasPk Then parts.Add("PRIMARY KEY (" & String.Join(", ", keyCols.Select(Function(c) BQ(c))) & ")")
        For Each c In def.TableConstraints
            Dim u = TryCast(c, UniqueConstraintDefinition)
            If u Is Nothing Then Continue For
            Dim cols = String.Join(", ", u.Columns.Select(Function(x) BQ(x.Column.MultiPartIdentifier.Identifiers.Last().Value)))
            If u.IsPrimaryKey Then
                If hasPk Then Continue For
                hasPk = True
                keyCols.AddRange(u.Columns.Select(Function(x) x.Column.MultiPartIdentifier.Identifiers.Last().Value))
                parts.Add("PRIMARY KEY (" & cols & ")")
            Else
                parts.Add("UNIQUE KEY " & If(u.ConstraintIdentifier IsNot Nothing, BQ(u.ConstraintIdentifier.Value) & " ", "") & "(" & cols & ")")
            End If
        Next
        For Each c In def.TableConstraints.OfType(Of DefaultConstraintDefinition)()
            ' DEFAULT ... FOR column inside the table definition.
            For i = 0 To parts.Count - 1
                If c.Column IsNot Nothing AndAlso parts(i).StartsWith(BQ(c.Column.Value) & " ") Then parts(i) &= " DEFAULT (" & tr.E(c.Expression) & ")"
            Next
        Next
        If identity IsNot Nothing AndAlso Not keyCols.Any(Function(k) String.Equals(k, identity, StringComparison.OrdinalIgnoreCase)) Then
            parts.Add("KEY (" & BQ(identity) & ")")
        End If
        Return "CREATE " & If(temporary, "TEMPORARY ", "") & "TABLE " & name & " (" & String.Join(", ", parts) & ")" &
            If(seed <> 1, " AUTO_INCREMENT = " & seed, "") & " DEFAULT CHARSET = utf8mb4"
    End Function

    Private Shared Function KeyLen(t As TType) As String
        Return If(t.IsString AndAlso (t.Length < 0 OrElse t.Length > 1000), "(255)", "")
    End Function

    Private Sub ExecAlterTable(s As AlterTableStatement)
        Dim tr As New Translator(Me, s)
        Dim table = tr.TableName(s.SchemaObjectName)
        If TypeOf s Is AlterTableAddTableElementStatement Then
            Dim def = DirectCast(s, AlterTableAddTableElementStatement).Definition
            For Each cd In def.ColumnDefinitions
                Dim t = tr.TypeOfRef(cd.DataType)
                Dim notNull = cd.Constraints.OfType(Of NullableConstraintDefinition)().Any(Function(c) Not c.Nullable)
                NonQuery("ALTER TABLE " & table & " ADD COLUMN " & BQ(cd.ColumnIdentifier.Value) & " " & t.MariaDdl() & If(notNull, " NOT NULL", " NULL") &
                         If(cd.DefaultConstraint IsNot Nothing, " DEFAULT (" & tr.EmitTo(cd.DefaultConstraint.Expression, t) & ")", ""))
            Next
            For Each c In def.TableConstraints
                If TypeOf c Is DefaultConstraintDefinition Then
                    Dim d = DirectCast(c, DefaultConstraintDefinition)
                    NonQuery("ALTER TABLE " & table & " ALTER COLUMN " & BQ(d.Column.Value) & " SET DEFAULT (" & tr.E(d.Expression) & ")")
                ElseIf TypeOf c Is UniqueConstraintDefinition Then
                    Dim u = DirectCast(c, UniqueConstraintDefinition)
                    Dim cols = String.Join(", ", u.Columns.Select(Function(x) BQ(x.Column.MultiPartIdentifier.Identifiers.Last().Value)))
                    Try
                        ' A key that cannot be added is skipped silently, where SQL Server would
                        ' fail the ALTER TABLE.
                        NonQuery("ALTER TABLE " & table & " ADD " & If(u.IsPrimaryKey, "PRIMARY KEY", "UNIQUE KEY") & " (" & cols & ")")
                    Catch ex As TsqlError When ex.Number = 50000
                    End Try
                End If
            Next
        ElseIf TypeOf s Is AlterTableAlterColumnStatement Then
            Dim a = DirectCast(s, AlterTableAlterColumnStatement)
            If a.DataType IsNot Nothing Then
                Dim notNull = a.AlterTableAlterColumnOption = AlterTableAlterColumnOption.NotNull
                ' MariaDB's MODIFY COLUMN redefines the whole column, so a DEFAULT or
                ' AUTO_INCREMENT it had is lost. In SQL Server, ALTER COLUMN keeps the column's
                ' default constraint.
                NonQuery("ALTER TABLE " & table & " MODIFY COLUMN " & BQ(a.ColumnIdentifier.Value) & " " & tr.TypeOfRef(a.DataType).MariaDdl() & If(notNull, " NOT NULL", " NULL"))
            End If
        ElseIf TypeOf s Is AlterTableDropTableElementStatement Then
            For Each el In DirectCast(s, AlterTableDropTableElementStatement).AlterTableDropTableElements
                ' Only columns are dropped. DROP CONSTRAINT and other elements are ignored,
                ' leaving keys and defaults in place.
                If el.TableElementType = TableElementType.Column Then NonQuery("ALTER TABLE " & table & " DROP COLUMN " & BQ(el.Name.Value))
            Next
        End If
        InvalidateColumns()
    End Sub

    ' ------------------------------------------------------------ table variables

    Private Sub CreateTableVar(name As String, def As TableDefinition)
        Dim table = name & If(scope.Depth > 0, "#" & scope.Depth, "")
        NonQuery("DROP TEMPORARY TABLE IF EXISTS " & BQ(table))
        NonQuery(CreateTableSql(New Translator(Me, def), BQ(table), def, True))
        scope.TableVars(name) = table
        InvalidateColumns()
    End Sub

    Private Sub DropTableVars(s As Scope)
        For Each t In s.TableVars.Values
            Try
                NonQuery("DROP TEMPORARY TABLE IF EXISTS " & BQ(t))
            Catch ex As TsqlError
            End Try
        Next
        If s.TableVars.Count > 0 Then InvalidateColumns()
    End Sub

    ' ------------------------------------------------------------ stored procedures and table types

    Private Sub StoreRoutine(name As SchemaObjectName, kind As String, text As String)
        Dim db = If(name.DatabaseIdentifier Is Nothing, "", BQ(name.DatabaseIdentifier.Value) & ".")
        NonQuery("CREATE TABLE IF NOT EXISTS " & db & BQ(Routines) & " (name VARCHAR(128) NOT NULL PRIMARY KEY, kind VARCHAR(16) NOT NULL, definition LONGTEXT NOT NULL) DEFAULT CHARSET = utf8mb4")
        NonQuery("REPLACE INTO " & db & BQ(Routines) & " (name, kind, definition) VALUES (" & Q(name.BaseIdentifier.Value) & ", " & Q(kind) & ", " & Q(text) & ")")
        InvalidateColumns()
    End Sub

    ''' <summary>A stored procedure's or table type's parsed definition, Nothing if there is none.</summary>
    Private Function LoadRoutine(db As String, name As String) As TSqlStatement
        If Not HasRoutines(If(db, "")) Then Return Nothing
        Dim def As Object
        Try
            def = Scalar("SELECT definition FROM " & If(String.IsNullOrEmpty(db), "", BQ(db) & ".") & BQ(Routines) & " WHERE name = " & Q(name))
        Catch ex As TsqlError
            Return Nothing
        End Try
        If def Is Nothing Then Return Nothing
        Dim text = If(TypeOf def Is Byte(), Encoding.UTF8.GetString(DirectCast(def, Byte())), CStr(def))
        Return Parse(text).Batches(0).Statements(0)
    End Function

    Private Function LoadTableType(dt As DataTypeReference) As TableDefinition
        If Not (TypeOf dt Is UserDataTypeReference) Then Return Nothing
        Dim n = dt.Name
        Return TryCast(LoadRoutine(If(n.DatabaseIdentifier?.Value, Database), n.BaseIdentifier.Value), CreateTypeTableStatement)?.Definition
    End Function

    ''' <summary>Calls a stored procedure: binds arguments, runs its body, returns its return status;
    ''' output arguments get their values back.</summary>
    Public Function CallProc(name As String, args As List(Of ProcArg)) As Integer
        Dim parts = name.Split("."c).Select(Function(p) p.Trim("["c, "]"c)).ToArray()
        Dim db = If(parts.Length >= 3 AndAlso parts(0) <> "", parts(0), Database)
        Dim pname = parts.Last()
        Dim def = TryCast(LoadRoutine(db, pname), ProcedureStatementBodyBase)
        If def Is Nothing Then
            ' A procedure name starting with sp_ that is not stored here returns status 0 without
            ' running anything. SQL Server runs its system procedure or raises error 2812.
            If pname.StartsWith("sp_", StringComparison.OrdinalIgnoreCase) Then Return 0   ' system procedures: nothing to do
            Throw New TsqlError(2812, "Could not find stored procedure '" & pname & "'.")
        End If
        Dim inner As New Scope With {.Depth = scope.Depth + 1}
        Dim saved = scope, savedNoCount = NoCount, savedDb = Database
        Dim bound As New List(Of KeyValuePair(Of ProcArg, String))
        Try
            ' Arguments that match no parameter, by name or position, are ignored here. SQL Server
            ' raises error 8144 for too many arguments and 8145 for an unknown parameter name.
            For i = 0 To def.Parameters.Count - 1
                Dim pp = def.Parameters(i)
                Dim pn = pp.VariableName.Value
                Dim arg = args.FirstOrDefault(Function(a) a.Name IsNot Nothing AndAlso String.Equals(a.Name.TrimStart("@"c), pn.TrimStart("@"c), StringComparison.OrdinalIgnoreCase))
                If arg Is Nothing AndAlso i < args.Count AndAlso args(i).Name Is Nothing Then arg = args(i)
                scope = inner
                Dim tableType = LoadTableType(pp.DataType)
                If tableType IsNot Nothing Then
                    CreateTableVar(pn, tableType)
                    If arg IsNot Nothing AndAlso arg.Tvp IsNot Nothing AndAlso arg.Tvp.Count > 0 Then
                        Dim cols = Columns(Nothing, inner.TableVars(pn)).Where(Function(c) Not c.Identity).ToList()
                        For Each chunk In arg.Tvp.Select(Function(r, k) New With {r, k}).GroupBy(Function(x) x.k \ 500)
                            NonQuery("INSERT INTO " & BQ(inner.TableVars(pn)) & " (" & String.Join(", ", cols.Take(arg.Tvp(0).Length).Select(Function(c) BQ(c.Name))) & ") VALUES " &
                                String.Join(", ", chunk.Select(Function(x) "(" & String.Join(", ", x.r.Select(Function(cv, j) Lit(Coerce(cv, If(j < cols.Count, cols(j).Type, Nothing)), If(j < cols.Count, cols(j).Type, Nothing)))) & ")")))
                        Next
                    End If
                    Continue For
                End If
                Dim t = New Translator(Me, pp).TypeOfRef(pp.DataType)
                scope = saved
                Dim v As Object = Nothing
                If arg IsNot Nothing Then
                    v = arg.Value
                ElseIf pp.Value IsNot Nothing Then
                    v = Eval(pp.Value)
                ElseIf pp.Modifier <> ParameterModifier.Output Then
                    Throw New TsqlError(201, "Procedure or function '" & pname & "' expects parameter '" & pn & "', which was not supplied.")
                End If
                inner.Vars(pn) = New Variable With {.Type = t, .Value = Coerce(v, t)}
                If arg IsNot Nothing AndAlso arg.IsOutput Then bound.Add(New KeyValuePair(Of ProcArg, String)(arg, pn))
            Next
            scope = inner
            If Not String.Equals(db, Database, StringComparison.OrdinalIgnoreCase) Then NonQuery("USE " & BQ(db)) : Database = db
            ExecList(def.StatementList.Statements)
        Finally
            DropTableVars(inner)
            scope = saved : NoCount = savedNoCount
            If Not String.Equals(savedDb, Database, StringComparison.OrdinalIgnoreCase) Then NonQuery("USE " & BQ(savedDb)) : Database = savedDb
        End Try
        For Each b In bound
            b.Key.Value = inner.Vars(b.Value).Value
            b.Key.Type = inner.Vars(b.Value).Type
        Next
        Return inner.ReturnValue
    End Function

    ''' <summary>sp_executesql: statement, parameter declarations ("@a int, @b nvarchar(50) output"), values.</summary>
    Public Function ExecuteSql(stmt As String, decl As String, args As List(Of ProcArg)) As Scope
        Dim declared As New Dictionary(Of String, TType)(StringComparer.OrdinalIgnoreCase)
        For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(If(decl, ""), "(@[\w@#$]+)\s+(?:as\s+)?(\[?[\w.]+\]?)(?:\s*\(\s*(max|\d+)(?:\s*,\s*(\d+))?\s*\))?", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Dim a As New List(Of String)
            If m.Groups(3).Success Then a.Add(m.Groups(3).Value)
            If m.Groups(4).Success Then a.Add(m.Groups(4).Value)
            declared(m.Groups(1).Value) = TType.FromTSql(m.Groups(2).Value.Split("."c).Last(), a)
        Next
        Dim names = declared.Keys.ToList()
        For i = 0 To args.Count - 1
            If args(i).Name Is Nothing AndAlso i < names.Count Then args(i).Name = names(i)
            Dim t As TType = Nothing
            If declared.TryGetValue(args(i).Name, t) AndAlso t IsNot Nothing Then args(i).Type = t
        Next
        Dim bindings = args.ToList()
        For Each n In names
            If Not args.Any(Function(a) String.Equals(a.Name, n, StringComparison.OrdinalIgnoreCase)) Then bindings.Add(New ProcArg With {.Name = n, .Type = declared(n)})
        Next
        Dim sc = RunBatch(stmt, bindings, scope.Depth + 1)
        For Each a In args.Where(Function(x) x.IsOutput)
            Dim v As Variable = Nothing
            If sc.Vars.TryGetValue(a.Name, v) Then a.Value = v.Value : a.Type = v.Type
        Next
        Return sc
    End Function

    Private Sub ExecExecute(s As ExecuteStatement)
        ExecExecuteSpec(s.ExecuteSpecification)
    End Sub

    Private Sub ExecExecuteSpec(spec As ExecuteSpecification)
        If TypeOf spec.ExecutableEntity Is ExecutableStringList Then
            Dim text = String.Concat(DirectCast(spec.ExecutableEntity, ExecutableStringList).Strings.Select(Function(x) Convert.ToString(Eval(x), Inv)))
            RunBatch(text, Nothing, scope.Depth + 1)
            Return
        End If
        Dim p = DirectCast(spec.ExecutableEntity, ExecutableProcedureReference)
        Dim name As String
        If p.ProcedureReference.ProcedureVariable IsNot Nothing Then
            name = CStr(Var(p.ProcedureReference.ProcedureVariable.Name).Value)
        Else
            Dim n = p.ProcedureReference.ProcedureReference.Name
            name = If(n.DatabaseIdentifier IsNot Nothing, n.DatabaseIdentifier.Value & "..", "") & n.BaseIdentifier.Value
        End If
        Dim args = p.Parameters.Select(Function(a) New ProcArg With {.Name = a.Variable?.Name, .IsOutput = a.IsOutput, .Value = Eval(a.ParameterValue),
                                                                     .Type = If(TypeOf a.ParameterValue Is VariableReference, Var(DirectCast(a.ParameterValue, VariableReference).Name).Type, Nothing)}).ToList()
        Dim status As Integer
        If name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            ExecuteSql(CStr(args(0).Value), If(args.Count > 1, CStr(args(1).Value), ""), args.Skip(2).ToList())
        Else
            status = CallProc(name, args)
        End If
        For i = 0 To args.Count - 1
            If args(i).IsOutput AndAlso TypeOf p.Parameters(i).ParameterValue Is VariableReference Then
                Assign(DirectCast(p.Parameters(i).ParameterValue, VariableReference), AssignmentKind.Equals, args(i).Value)
            End If
        Next
        If spec.Variable IsNot Nothing Then Assign(spec.Variable, AssignmentKind.Equals, status)
    End Sub

    ' ------------------------------------------------------------ session state

    Public Sub UseDatabase(db As String)
        If Session.IsSystemDb(db) Then NonQuery("CREATE DATABASE IF NOT EXISTS " & BQ(db))
        NonQuery("USE " & BQ(db))
        Dim old = Database
        Database = db
        InvalidateColumns()
        Out.DatabaseChanged(old, db)
    End Sub

    Public Sub BeginTran()
        If TranCount = 0 Then NonQuery("START TRANSACTION") : Out.TransactionChanged(8)
        TranCount += 1
    End Sub

    Public Sub CommitTran()
        If TranCount = 0 Then Throw New TsqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        TranCount -= 1
        If TranCount = 0 Then NonQuery("COMMIT") : Out.TransactionChanged(9)
    End Sub

    Public Sub RollbackTran()
        If TranCount = 0 Then Throw New TsqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        TranCount = 0
        ' Any savepoint name is ignored, so ROLLBACK TRANSACTION name rolls back the whole
        ' transaction. SQL Server rolls back only to the savepoint and leaves @@TRANCOUNT
        ' unchanged.
        NonQuery("ROLLBACK")
        Out.TransactionChanged(10)
    End Sub

    ''' <summary>What a pooled connection's reset does: temp tables, cursors, options and transaction go.</summary>
    Public Sub Reset(loginDb As String)
        If TranCount > 0 Then
            Try
                NonQuery("ROLLBACK")
            Catch ex As TsqlError
            End Try
            TranCount = 0
        End If
        For Each t In tempTables.ToList()
            Try
                NonQuery("DROP TEMPORARY TABLE IF EXISTS " & BQ(t))
            Catch ex As TsqlError
            End Try
        Next
        tempTables.Clear() : cursors.Clear() : InvalidateColumns()
        NoCount = False : Language = "us_english" : DateFirst = 7 : MonthFirst = False : LastIdentity = Nothing
        If Not String.Equals(Database, loginDb, StringComparison.OrdinalIgnoreCase) Then UseDatabase(loginDb)
    End Sub
End Class

''' <summary>Keeps the first result set (INSERT ... EXEC), passes messages on.</summary>
Public Class CaptureResults
    Implements IResults
    Private ReadOnly inner As IResults
    Public Rows As New List(Of Object())
    Private got As Boolean
    Public Sub New(inner As IResults)
        Me.inner = inner
    End Sub
    Public Sub ResultSet(names As List(Of String), types As List(Of TType), rows As List(Of Object())) Implements IResults.ResultSet
        ' Only the first result set of INSERT ... EXEC is kept, and the rest are dropped. SQL
        ' Server inserts the rows of every result set the procedure returns.
        If Not got Then Me.Rows = rows : got = True
    End Sub
    Public Sub StatementDone(rows As Long, counted As Boolean, depth As Integer, curCmd As Integer) Implements IResults.StatementDone
    End Sub
    Public Sub Message(text As String) Implements IResults.Message
        inner.Message(text)
    End Sub
    Public Sub DatabaseChanged(oldDb As String, newDb As String) Implements IResults.DatabaseChanged
        inner.DatabaseChanged(oldDb, newDb)
    End Sub
    Public Sub TransactionChanged(kind As Integer) Implements IResults.TransactionChanged
        inner.TransactionChanged(kind)
    End Sub
End Class
