' SQL Server stand-in for GalbeRen: turns one parsed T-SQL statement (ScriptDom) into MariaDB SQL,
' and infers the SQL Server type of expressions (for `+`, date text, and result columns).
Imports Microsoft.SqlServer.TransactSql.ScriptDom

Public Class ColInfo
    Public Name As String
    Public Type As TType
    Public Identity As Boolean
End Class

Public Class Translator
    Private ReadOnly X As Executor
    Private ReadOnly toks As IList(Of TSqlParserToken)
    Private ReadOnly kids As New Dictionary(Of TSqlFragment, List(Of TSqlFragment))
    Private ReadOnly parents As New Dictionary(Of TSqlFragment, TSqlFragment)
    Private ReadOnly types As New Dictionary(Of TSqlFragment, TType)
    Private ReadOnly ctes As New Dictionary(Of String, CommonTableExpression)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>Text to put in place of a fragment (statement-level rewrites).</summary>
    Public ReadOnly Override As New Dictionary(Of TSqlFragment, String)
    ''' <summary>Tokens to leave out (the INTO of SELECT ... INTO).</summary>
    Public ReadOnly SkipTokens As New HashSet(Of Integer)

    Private Class Collector
        Inherits TSqlFragmentVisitor
        Public ReadOnly List As New List(Of TSqlFragment)
        Public Overrides Sub Visit(node As TSqlFragment)
            List.Add(node)
        End Sub
    End Class

    Public Sub New(x As Executor, root As TSqlFragment)
        Me.X = x
        toks = root.ScriptTokenStream
        Dim c As New Collector
        root.Accept(c)
        Dim order = c.List.Select(Function(n, i) New KeyValuePair(Of TSqlFragment, Integer)(n, i)).
            Where(Function(p) p.Key.FirstTokenIndex >= 0 AndAlso p.Key.LastTokenIndex >= p.Key.FirstTokenIndex).
            OrderBy(Function(p) p.Key.FirstTokenIndex).ThenByDescending(Function(p) p.Key.LastTokenIndex).ThenBy(Function(p) p.Value)
        Dim stack As New Stack(Of TSqlFragment)
        For Each p In order
            Dim n = p.Key
            If kids.ContainsKey(n) Then Continue For
            While stack.Count > 0 AndAlso stack.Peek().LastTokenIndex < n.FirstTokenIndex
                stack.Pop()
            End While
            If stack.Count > 0 Then parents(n) = stack.Peek() : kids(stack.Peek()).Add(n)
            kids(n) = New List(Of TSqlFragment)
            stack.Push(n)
            Dim cte = TryCast(n, CommonTableExpression)
            If cte IsNot Nothing Then ctes(cte.ExpressionName.Value) = cte
            Dim st = TryCast(n, StatementWithCtesAndXmlNamespaces)
            If st IsNot Nothing AndAlso st.OptimizerHints.Count > 0 Then
                ' OPTION (...) has no MariaDB counterpart: its tokens are left out.
                Dim a = st.OptimizerHints(0).FirstTokenIndex, b = st.OptimizerHints.Last().LastTokenIndex
                While a > 0 AndAlso Not toks(a).Text.Equals("OPTION", StringComparison.OrdinalIgnoreCase) : a -= 1 : End While
                While b < st.LastTokenIndex AndAlso toks(b).Text <> ")" : b += 1 : End While
                For i = a To b : SkipTokens.Add(i) : Next
                For Each h In st.OptimizerHints : Override(h) = "" : Next
            End If
        Next
    End Sub

    ' ---------------------------------------------------------------- emission

    ''' <summary>The MariaDB text of a fragment.</summary>
    Public Function E(f As TSqlFragment) As String
        If f Is Nothing Then Return ""
        Dim o As String = Nothing
        If Override.TryGetValue(f, o) Then Return o
        Select Case True
            Case TypeOf f Is StringLiteral : Return Q(DirectCast(f, StringLiteral).Value)
            Case TypeOf f Is Identifier : Return BQ(DirectCast(f, Identifier).Value)
            Case TypeOf f Is VariableReference : Return VarLit(DirectCast(f, VariableReference).Name)
            Case TypeOf f Is GlobalVariableExpression : Return GlobalVar(DirectCast(f, GlobalVariableExpression).Name)
            Case TypeOf f Is ColumnReferenceExpression : Return ColRef(DirectCast(f, ColumnReferenceExpression))
            Case TypeOf f Is NamedTableReference
                Dim t = DirectCast(f, NamedTableReference)
                Dim tn = TableName(t.SchemaObject)
                Return tn & If(t.Alias IsNot Nothing, " AS " & BQ(t.Alias.Value), If(tn.StartsWith("("), " AS " & BQ(t.SchemaObject.BaseIdentifier.Value), ""))
            Case TypeOf f Is VariableTableReference
                Dim t = DirectCast(f, VariableTableReference)
                Return BQ(X.TableVar(t.Variable.Name)) & If(t.Alias IsNot Nothing, " AS " & BQ(t.Alias.Value), "")
            Case TypeOf f Is SchemaObjectName : Return TableName(DirectCast(f, SchemaObjectName))
            Case TypeOf f Is SelectScalarExpression
                Dim s = DirectCast(f, SelectScalarExpression)
                Return E(s.Expression) & If(s.ColumnName IsNot Nothing, " AS " & BQ(s.ColumnName.Value), "")
            Case TypeOf f Is SelectSetVariable
                Return E(DirectCast(f, SelectSetVariable).Expression)
            Case TypeOf f Is QuerySpecification : Return QSpec(DirectCast(f, QuerySpecification))
            Case TypeOf f Is FunctionCall : Return Func(DirectCast(f, FunctionCall))
            Case TypeOf f Is ConvertCall
                Dim c = DirectCast(f, ConvertCall) : Return Conv(c.DataType, c.Parameter, c.Style)
            Case TypeOf f Is TryConvertCall
                Dim c = DirectCast(f, TryConvertCall) : Return Conv(c.DataType, c.Parameter, c.Style)
            Case TypeOf f Is CastCall
                Dim c = DirectCast(f, CastCall) : Return Conv(c.DataType, c.Parameter, Nothing)
            Case TypeOf f Is TryCastCall
                Dim c = DirectCast(f, TryCastCall) : Return Conv(c.DataType, c.Parameter, Nothing)
            Case TypeOf f Is IIfCall
                Dim c = DirectCast(f, IIfCall) : Return "IF(" & E(c.Predicate) & ", " & E(c.ThenExpression) & ", " & E(c.ElseExpression) & ")"
            Case TypeOf f Is ParameterlessCall
                ' Every parameterless call other than CURRENT_TIMESTAMP (CURRENT_USER,
                ' SESSION_USER, SYSTEM_USER, USER) gives the fixed text 'dbo'. In SQL Server these
                ' give the name of the current user or login.
                Return If(DirectCast(f, ParameterlessCall).ParameterlessCallType = ParameterlessCallType.CurrentTimestamp, "NOW(3)", "'dbo'")
            Case TypeOf f Is BinaryExpression : Return Binary(DirectCast(f, BinaryExpression))
            Case TypeOf f Is BooleanComparisonExpression
                Dim b = DirectCast(f, BooleanComparisonExpression)
                Dim t1 = TypeOfExpr(b.FirstExpression), t2 = TypeOfExpr(b.SecondExpression)
                Dim op As String
                Select Case b.ComparisonType
                    Case BooleanComparisonType.Equals : op = "="
                    Case BooleanComparisonType.GreaterThan : op = ">"
                    Case BooleanComparisonType.LessThan : op = "<"
                    Case BooleanComparisonType.GreaterThanOrEqualTo, BooleanComparisonType.NotLessThan : op = ">="
                    Case BooleanComparisonType.LessThanOrEqualTo, BooleanComparisonType.NotGreaterThan : op = "<="
                    Case Else : op = "<>"
                End Select
                Return EmitTo(b.FirstExpression, t2) & " " & op & " " & EmitTo(b.SecondExpression, t1)
            Case TypeOf f Is BooleanTernaryExpression
                Dim b = DirectCast(f, BooleanTernaryExpression), t = TypeOfExpr(b.FirstExpression)
                Return E(b.FirstExpression) & If(b.TernaryExpressionType = BooleanTernaryExpressionType.NotBetween, " NOT", "") & " BETWEEN " &
                    EmitTo(b.SecondExpression, t) & " AND " & EmitTo(b.ThirdExpression, t)
            Case TypeOf f Is InPredicate
                Dim p = DirectCast(f, InPredicate)
                If p.Subquery IsNot Nothing Then
                    Dim sq = E(p.Subquery)
                    Dim qs = TryCast(p.Subquery.QueryExpression, QuerySpecification)
                    If qs IsNot Nothing AndAlso qs.TopRowFilter IsNot Nothing Then sq = "(SELECT * FROM " & sq & " AS `_in`)"
                    Return E(p.Expression) & If(p.NotDefined, " NOT", "") & " IN " & sq
                End If
                Dim t = TypeOfExpr(p.Expression)
                Return E(p.Expression) & If(p.NotDefined, " NOT", "") & " IN (" & String.Join(", ", p.Values.Select(Function(v) EmitTo(v, t))) & ")"
            Case TypeOf f Is DataTypeReference : Return TypeOfRef(DirectCast(f, DataTypeReference)).MariaDdl()
            Case TypeOf f Is WithCtesAndXmlNamespaces
                Dim w = DirectCast(f, WithCtesAndXmlNamespaces)
                Dim recursive = w.CommonTableExpressions.Any(Function(c) Refers(c.QueryExpression, c.ExpressionName.Value))
                Return "WITH " & If(recursive, "RECURSIVE ", "") & String.Join(", ", w.CommonTableExpressions.Select(Function(c) E(c)))
            Case TypeOf f Is BinaryQueryExpression AndAlso DirectCast(f, BinaryQueryExpression).OrderByClause IsNot Nothing
                ' The ORDER BY of a UNION names result columns: MariaDB takes no table qualifier there.
                For Each ob In DirectCast(f, BinaryQueryExpression).OrderByClause.OrderByElements
                    Dim c = TryCast(ob.Expression, ColumnReferenceExpression)
                    If c?.MultiPartIdentifier IsNot Nothing AndAlso c.MultiPartIdentifier.Count > 1 Then Override(c) = BQ(c.MultiPartIdentifier.Identifiers.Last().Value)
                Next
            Case TypeOf f Is PrimaryExpression AndAlso DirectCast(f, PrimaryExpression).Collation IsNot Nothing
                ' Whatever collation a COLLATE clause names becomes utf8mb4_general_ci, which
                ' ignores case. SQL Server applies the named collation, including case- and
                ' accent-sensitive ones.
                Override(DirectCast(f, PrimaryExpression).Collation) = "utf8mb4_general_ci"
        End Select
        Return Generic(f)
    End Function

    Private Function Generic(f As TSqlFragment) As String
        Dim sb As New StringBuilder, ch = kids(f), k = 0, i = f.FirstTokenIndex
        While i <= f.LastTokenIndex
            While k < ch.Count AndAlso ch(k).FirstTokenIndex < i
                k += 1
            End While
            If k < ch.Count AndAlso ch(k).FirstTokenIndex = i Then
                sb.Append(E(ch(k))) : i = ch(k).LastTokenIndex + 1 : k += 1
            Else
                sb.Append(Tok(i)) : i += 1
            End If
        End While
        Return sb.ToString()
    End Function

    Private Function Tok(i As Integer) As String
        If SkipTokens.Contains(i) Then Return " "
        Dim t = toks(i)
        Select Case t.TokenType
            Case TSqlTokenType.SingleLineComment, TSqlTokenType.MultilineComment, TSqlTokenType.WhiteSpace : Return " "
        End Select
        Return t.Text
    End Function

    ''' <summary>Leaves out a fragment and the keyword token just before it (INTO x, TOP n ...).</summary>
    Public Sub Drop(f As TSqlFragment, keyword As String)
        Override(f) = ""
        Dim i = f.FirstTokenIndex - 1
        While i >= 0 AndAlso (toks(i).TokenType = TSqlTokenType.WhiteSpace OrElse toks(i).TokenType = TSqlTokenType.MultilineComment OrElse toks(i).TokenType = TSqlTokenType.SingleLineComment)
            i -= 1
        End While
        If i >= 0 AndAlso String.Equals(toks(i).Text, keyword, StringComparison.OrdinalIgnoreCase) Then SkipTokens.Add(i)
    End Sub

    Private Function Refers(f As TSqlFragment, name As String) As Boolean
        Dim c As New Collector : f.Accept(c)
        Return c.List.OfType(Of NamedTableReference)().Any(Function(t) String.Equals(t.SchemaObject.BaseIdentifier.Value, name, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Function VarLit(name As String) As String
        Dim v = X.Var(name)
        Return Lit(v.Value, v.Type)
    End Function

    Private Function GlobalVar(name As String) As String
        Select Case name.ToUpperInvariant()
            Case "@@IDENTITY" : Return Lit(X.LastIdentity)
            Case "@@ROWCOUNT" : Return X.RowCount.ToString(Inv)
            Case "@@FETCH_STATUS" : Return X.FetchStatus.ToString(Inv)
            Case "@@TRANCOUNT" : Return X.TranCount.ToString(Inv)
            Case "@@ERROR" : Return X.LastErrorNumber.ToString(Inv)
            Case "@@SPID" : Return X.Spid.ToString(Inv)
            Case "@@DATEFIRST" : Return X.DateFirst.ToString(Inv)
            Case "@@LANGUAGE" : Return Q(X.Language)
            ' The server and service names are fixed text here. SQL Server gives the name of the
            ' running server and instance.
            Case "@@SERVERNAME", "@@SERVICENAME" : Return "'GALBEREN'"
            ' @@VERSION is fixed text here, whereas SQL Server reports the build that is actually
            ' running.
            Case "@@VERSION" : Return "'Microsoft SQL Server 2019 (GalbeRen stand-in on MariaDB)'"
        End Select
        ' Any other @@ global gives NULL here. SQL Server has a value for each of its globals (for
        ' example @@MAX_CONNECTIONS).
        Return "NULL"
    End Function

    Private Function ColRef(c As ColumnReferenceExpression) As String
        If c.MultiPartIdentifier Is Nothing Then Return Generic(c)
        Dim ids = c.MultiPartIdentifier.Identifiers
        Dim n = ids.Count
        If c.ColumnType = ColumnType.Wildcard Then Return If(n > 0, BQ(ids(n - 1).Value) & ".*", "*")
        If n >= 2 Then Return BQ(ids(n - 2).Value) & "." & BQ(ids(n - 1).Value)
        Return BQ(ids(0).Value)
    End Function

    ''' <summary>db.dbo.T → `db`.`T`; dbo.T → `T`; #t → the session's temporary table; sys.* and INFORMATION_SCHEMA.* views.</summary>
    Public Function TableName(s As SchemaObjectName) As String
        Dim name = s.BaseIdentifier.Value
        Dim schema = If(s.SchemaIdentifier Is Nothing, "", s.SchemaIdentifier.Value.ToLowerInvariant())
        Dim db = If(s.DatabaseIdentifier Is Nothing, "", s.DatabaseIdentifier.Value)
        If schema = "sys" OrElse schema = "information_schema" Then Return SystemView(schema, name.ToLowerInvariant(), db)
        If name.StartsWith("#") OrElse db = "" OrElse db.Equals("tempdb", StringComparison.OrdinalIgnoreCase) Then Return BQ(name)
        Return BQ(db) & "." & BQ(name)
    End Function

    Private Function SystemView(schema As String, name As String, db As String) As String
        Dim dbx = If(db = "", "DATABASE()", Q(db))
        Dim r As String
        Select Case name
            Case "objects", "tables", "procedures", "types", "table_types", "views", "sysobjects"
                ' sys.objects here lists only tables, views and the routines kept in
                ' _standin_routines. Its object_id is CRC32 of the lowercased name, and schema_id
                ' is always 1. SQL Server's sys.objects also holds constraints, keys and other
                ' objects, with ids the server assigns.
                r = "(SELECT TABLE_NAME AS name, CRC32(LOWER(TABLE_NAME)) AS object_id, CRC32(LOWER(TABLE_NAME)) AS id, IF(TABLE_TYPE='VIEW','V','U') AS type, IF(TABLE_TYPE='VIEW','V','U') AS xtype, 1 AS schema_id, CREATE_TIME AS create_date FROM information_schema.TABLES WHERE TABLE_NAME <> '_standin_routines' AND TABLE_SCHEMA = " & dbx &
                    If(X.HasRoutines(db), " UNION ALL SELECT name, CRC32(LOWER(name)), CRC32(LOWER(name)), IF(kind='TYPE','TT',LEFT(kind,1)), IF(kind='TYPE','TT',LEFT(kind,1)), 1, NULL FROM " & If(db = "", "", BQ(db) & ".") & "`_standin_routines`", "") & ")"
                Select Case name
                    Case "tables" : r = "(SELECT * FROM " & r & " AS `_o` WHERE type = 'U')"
                    Case "views" : r = "(SELECT * FROM " & r & " AS `_o` WHERE type = 'V')"
                    Case "procedures" : r = "(SELECT * FROM " & r & " AS `_o` WHERE type = 'P')"
                    Case "types", "table_types" : r = "(SELECT name, object_id AS user_type_id, object_id AS type_table_object_id, 1 AS is_table_type, 1 AS is_user_defined, schema_id FROM " & r & " AS `_o` WHERE type = 'TT')"
                End Select
            Case "columns", "syscolumns"
                If schema = "information_schema" Then Return "(SELECT * FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = " & dbx & ")"
                r = "(SELECT COLUMN_NAME AS name, CRC32(LOWER(TABLE_NAME)) AS object_id, CRC32(LOWER(TABLE_NAME)) AS id, ORDINAL_POSITION AS column_id FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = " & dbx & ")"
            ' sys.schemas has one row here, dbo with id 1, whatever schemas exist. SQL Server
            ' lists every schema in the database.
            Case "schemas" : r = "(SELECT 'dbo' AS name, 1 AS schema_id)"
            Case "databases", "sysdatabases" : r = "(SELECT SCHEMA_NAME AS name, CRC32(SCHEMA_NAME) AS database_id FROM information_schema.SCHEMATA)"
            Case Else
                Return "(SELECT * FROM information_schema." & BQ(name.ToUpperInvariant()) & " WHERE TABLE_SCHEMA = " & dbx & ")"
        End Select
        Return r
    End Function

    Private Function QSpec(q As QuerySpecification) As String
        Dim xml = TryCast(q.ForClause, XmlForClause)
        If xml IsNot Nothing Then
            ' FOR XML PATH('') string aggregation: GROUP_CONCAT of the select list.
            Dim parts = q.SelectElements.OfType(Of SelectScalarExpression)().Select(Function(s) E(s.Expression)).ToList()
            Dim expr = If(parts.Count = 1, parts(0), "CONCAT_WS(''," & String.Join(",", parts) & ")")
            Dim rest = " " & E(q.FromClause) & " " & E(q.WhereClause)
            If q.GroupByClause IsNot Nothing Then
                ' One string per group, then all groups joined.
                Return "SELECT GROUP_CONCAT(`_x` SEPARATOR '') FROM (SELECT " & If(q.UniqueRowFilter = UniqueRowFilter.Distinct, "DISTINCT ", "") & expr & " AS `_x`" & rest & " " &
                    E(q.GroupByClause) & " " & E(q.HavingClause) & " " & E(q.OrderByClause) & ") AS `_g`"
            End If
            If q.SelectElements.Any(Function(el) HasAggregate(el)) Then Return "SELECT " & expr & rest   ' one row: nothing to join
            Return "SELECT GROUP_CONCAT(" & If(q.UniqueRowFilter = UniqueRowFilter.Distinct, "DISTINCT ", "") & expr &
                If(q.OrderByClause IsNot Nothing, " " & E(q.OrderByClause), "") & " SEPARATOR '')" & rest
        End If
        Dim limit = ""
        If q.TopRowFilter IsNot Nothing Then
            ' TOP n PERCENT gets no LIMIT at all, so every row comes back. SQL Server returns only
            ' that percentage of the rows.
            If Not q.TopRowFilter.Percent Then limit = " LIMIT " & E(q.TopRowFilter.Expression).Trim().Trim("("c, ")"c).Trim()
            Override(q.TopRowFilter) = ""
        End If
        If q.ForClause IsNot Nothing Then Override(q.ForClause) = ""
        Return Generic(q) & limit
    End Function

    Private Function HasAggregate(f As TSqlFragment) As Boolean
        Dim fc = TryCast(f, FunctionCall)
        If fc IsNot Nothing AndAlso fc.OverClause Is Nothing AndAlso
           {"COUNT", "SUM", "MIN", "MAX", "AVG", "COUNT_BIG", "STRING_AGG"}.Contains(fc.FunctionName.Value.ToUpperInvariant()) Then Return True
        If TypeOf f Is ScalarSubquery Then Return False
        Return kids(f).Any(Function(k) HasAggregate(k))
    End Function

    ' ------------------------------------------------------------- functions

    Private Shared Function DatePart(f As ScalarExpression) As String
        Dim s As String
        If TypeOf f Is ColumnReferenceExpression Then
            s = DirectCast(f, ColumnReferenceExpression).MultiPartIdentifier.Identifiers.Last().Value
        ElseIf TypeOf f Is Literal Then
            s = DirectCast(f, Literal).Value
        Else
            Return "DAY"
        End If
        Select Case s.ToLowerInvariant()
            Case "year", "yy", "yyyy" : Return "YEAR"
            Case "quarter", "qq", "q" : Return "QUARTER"
            Case "month", "mm", "m" : Return "MONTH"
            Case "dayofyear", "dy", "y" : Return "DAYOFYEAR"
            Case "week", "wk", "ww" : Return "WEEK"
            Case "iso_week", "isowk", "isoww" : Return "ISO_WEEK"
            Case "weekday", "dw", "w" : Return "WEEKDAY"
            Case "hour", "hh" : Return "HOUR"
            Case "minute", "mi", "n" : Return "MINUTE"
            Case "second", "ss", "s" : Return "SECOND"
            Case "millisecond", "ms" : Return "MILLISECOND"
        End Select
        Return "DAY"
    End Function

    ''' <summary>An argument where a date goes: date text becomes a date literal.</summary>
    Private Function DateArg(ex As ScalarExpression) As String
        ' A time counts from 1900-01-01, as SQL Server's date functions take it.
        If TypeOfExpr(ex)?.Kind = SqlKind.Time Then Return "TIMESTAMP('1900-01-01', " & E(ex) & ")"
        Return EmitTo(ex, TType.DateTimeT)
    End Function

    Private Function DatePartSql(part As String, d As String) As String
        Select Case part
            Case "DAYOFYEAR", "YEAR", "QUARTER", "MONTH", "DAY", "HOUR", "MINUTE", "SECOND" : Return part & "(" & d & ")"
            Case "MILLISECOND" : Return "FLOOR(MICROSECOND(" & d & ")/1000)"
            Case "ISO_WEEK" : Return "WEEK(" & d & ", 3)"
            Case "WEEKDAY" : Return "((DAYOFWEEK(" & d & ") + 6 - " & (X.DateFirst Mod 7) & ") % 7 + 1)"
            Case "WEEK" : Return "FLOOR((DAYOFYEAR(" & d & ") - 1 + (DAYOFWEEK(MAKEDATE(YEAR(" & d & "), 1)) + 6 - " & (X.DateFirst Mod 7) & ") % 7) / 7) + 1"
        End Select
        Return "DAY(" & d & ")"
    End Function

    Private Shared ReadOnly MonthsEs As String() = {"Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"}
    Private Shared ReadOnly MonthsEn As String() = {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"}
    Private Shared ReadOnly DaysEs As String() = {"Domingo", "Lunes", "Martes", "Miércoles", "Jueves", "Viernes", "Sábado"}
    Private Shared ReadOnly DaysEn As String() = {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"}

    Private Function Func(fc As FunctionCall) As String
        Dim name = fc.FunctionName.Value.ToUpperInvariant()
        Dim a = fc.Parameters
        ' (SELECT ... FOR XML PATH(''), TYPE).value('.', 'nvarchar(max)') is the aggregated text itself.
        If TypeOf fc.CallTarget Is ExpressionCallTarget Then Return E(DirectCast(fc.CallTarget, ExpressionCallTarget).Expression)
        Dim args = Function() String.Join(", ", a.Select(Function(p) E(p)))
        Dim distinct = If(fc.UniqueRowFilter = UniqueRowFilter.Distinct, "DISTINCT ", "")
        Dim over = If(fc.OverClause IsNot Nothing, " " & E(fc.OverClause), "")
        Select Case name
            Case "ISNULL"
                ' ISNULL has the first argument's type: the second is converted to it.
                Dim t0 = TypeOfExpr(a(0))
                If a.Count = 2 AndAlso t0 IsNot Nothing AndAlso Not t0.IsString Then Return "IFNULL(" & E(a(0)) & ", " & IsNullDefault(a(1), t0) & ")"
                Return "IFNULL(" & args() & ")"
            ' SYSDATETIME and SYSDATETIMEOFFSET become local time to milliseconds. SQL Server's
            ' SYSDATETIME keeps up to seven fractional digits, and SYSDATETIMEOFFSET also carries
            ' the time-zone offset.
            Case "GETDATE", "SYSDATETIME", "CURRENT_TIMESTAMP", "SYSDATETIMEOFFSET" : Return "NOW(3)"
            Case "GETUTCDATE", "SYSUTCDATETIME" : Return "UTC_TIMESTAMP(3)"
            Case "LEN" : Return "CHAR_LENGTH(RTRIM(" & E(a(0)) & "))"
            ' Any string type counts two bytes per character here. SQL Server counts one byte per
            ' character for char and varchar in single-byte collations.
            Case "DATALENGTH" : Return If(TypeOfExpr(a(0))?.IsString, "(CHAR_LENGTH(" & E(a(0)) & ")*2)", "LENGTH(" & E(a(0)) & ")")
            Case "CHARINDEX" : Return "LOCATE(" & args() & ")"
            Case "REPLICATE" : Return "REPEAT(" & args() & ")"
            Case "STUFF" : Return "INSERT(" & args() & ")"
            Case "CONCAT" : Return "CONCAT_WS(''," & args() & ")"
            Case "SQUARE" : Return "POWER(" & E(a(0)) & ", 2)"
            Case "ATN2" : Return "ATAN2(" & args() & ")"
            Case "CHOOSE" : Return "ELT(" & args() & ")"
            Case "NEWID" : Return "UUID()"
            Case "COUNT_BIG" : Return "COUNT(" & distinct & args() & ")" & over
            Case "AVG"
                If If(TypeOfExpr(a(0))?.IsInteger, False) Then Return "TRUNCATE(AVG(" & distinct & args() & ")" & over & ", 0)"
            Case "CHAR", "NCHAR" : Return "CHAR(" & E(a(0)) & " USING utf8mb4)"
            Case "UNICODE" : Return "ORD(" & E(a(0)) & ")"
            ' The second argument (the quote character) is ignored, and a ] inside the name is not
            ' doubled. SQL Server honours the quote character, doubles a closing ], and returns
            ' NULL for input longer than 128 characters.
            Case "QUOTENAME" : Return "CONCAT('[', " & E(a(0)) & ", ']')"
            ' The argument is ignored, so this always gives the current database. SQL Server's
            ' DB_NAME(id) gives the name of the database with that id.
            Case "DB_NAME" : Return "DATABASE()"
            ' These give the fixed text 'sa'. SQL Server gives the actual database user or login
            ' name.
            Case "USER_NAME", "SUSER_NAME", "SUSER_SNAME", "CURRENT_USER", "SYSTEM_USER" : Return "'sa'"
            ' HOST_NAME is fixed text here, whereas SQL Server gives the client workstation's
            ' name.
            Case "HOST_NAME" : Return "'localhost'"
            ' APP_NAME gives '' here. SQL Server gives the application name the client set on the
            ' connection.
            Case "APP_NAME" : Return "''"
            ' This gives the same value as @@IDENTITY. SQL Server's SCOPE_IDENTITY leaves out
            ' identity values made by triggers or other scopes.
            Case "SCOPE_IDENTITY" : Return Lit(X.LastIdentity)
            Case "IDENT_CURRENT"
                Return "(SELECT AUTO_INCREMENT - 1 FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = " & E(a(0)) & ")"
            Case "OBJECT_ID"
                Dim sl = TryCast(a(0), StringLiteral)
                If sl IsNot Nothing Then
                    Return If(X.ObjectExists(sl.Value), Crc32(X.BaseName(sl.Value)).ToString(Inv), "NULL")
                End If
            Case "ERROR_MESSAGE" : Return Q(X.LastErrorMessage)
            Case "ERROR_NUMBER" : Return X.LastErrorNumber.ToString(Inv)
            ' Severity, state and line are fixed values here. SQL Server reports the actual
            ' severity, state and line number of the error being handled.
            Case "ERROR_SEVERITY" : Return "16"
            Case "ERROR_STATE" : Return "1"
            Case "ERROR_LINE" : Return "1"
            ' Always NULL here, whereas SQL Server gives the name of the procedure or trigger
            ' where the error occurred.
            Case "ERROR_PROCEDURE" : Return "NULL"
            Case "ISNUMERIC"
                ' SQL Server's ISNUMERIC also returns 1 for text such as a lone currency sign or
                ' digits with thousands separators. This pattern accepts only an optional sign,
                ' digits with at most one dot, and an optional exponent, with NULL giving 0.
                Return "IFNULL(" & E(a(0)) & " REGEXP '^[[:space:]]*[-+]?([0-9]+[.]?[0-9]*|[.][0-9]+)([eE][-+]?[0-9]+)?[[:space:]]*$', 0)"
            ' Any non-NULL value counts as a date here, so ISDATE('abc') gives 1. SQL Server
            ' returns 1 only when the text is a valid date or time. For NULL both give 0.
            Case "ISDATE" : Return "(" & E(a(0)) & " IS NOT NULL)"
            Case "ROUND"
                If a.Count = 3 Then Return "IF(" & E(a(2)) & " <> 0, TRUNCATE(" & E(a(0)) & ", " & E(a(1)) & "), ROUND(" & E(a(0)) & ", " & E(a(1)) & "))"
            Case "LOG" : If a.Count = 2 Then Return "LOG(" & E(a(1)) & ", " & E(a(0)) & ")"
            Case "EOMONTH"
                Return If(a.Count = 2, "LAST_DAY(DATE_ADD(" & DateArg(a(0)) & ", INTERVAL (" & E(a(1)) & ") MONTH))", "LAST_DAY(" & DateArg(a(0)) & ")")
            Case "DATEFROMPARTS"
                Return "DATE_ADD(DATE_ADD(MAKEDATE(" & E(a(0)) & ", 1), INTERVAL (" & E(a(1)) & ") - 1 MONTH), INTERVAL (" & E(a(2)) & ") - 1 DAY)"
            Case "YEAR", "MONTH", "DAY" : Return name & "(" & DateArg(a(0)) & ")"
            Case "DATEADD"
                Dim part = DatePart(a(0)), n = E(a(1)), d = DateArg(a(2))
                Select Case part
                    Case "DAYOFYEAR", "WEEKDAY" : part = "DAY"
                    Case "ISO_WEEK" : part = "WEEK"
                    Case "MILLISECOND" : Return "DATE_ADD(" & d & ", INTERVAL (" & n & ") * 1000 MICROSECOND)"
                End Select
                Return "DATE_ADD(" & d & ", INTERVAL (" & n & ") " & part & ")"
            Case "DATEDIFF", "DATEDIFF_BIG"
                Dim part = DatePart(a(0)), d1 = DateArg(a(1)), d2 = DateArg(a(2))
                Select Case part
                    Case "YEAR" : Return "(YEAR(" & d2 & ") - YEAR(" & d1 & "))"
                    Case "QUARTER" : Return "((YEAR(" & d2 & ")*4 + QUARTER(" & d2 & ")) - (YEAR(" & d1 & ")*4 + QUARTER(" & d1 & ")))"
                    Case "MONTH" : Return "((YEAR(" & d2 & ")*12 + MONTH(" & d2 & ")) - (YEAR(" & d1 & ")*12 + MONTH(" & d1 & ")))"
                    Case "WEEK", "ISO_WEEK" : Return "(((TO_DAYS(" & d2 & ") - DAYOFWEEK(" & d2 & ")) - (TO_DAYS(" & d1 & ") - DAYOFWEEK(" & d1 & "))) DIV 7)"
                    Case "HOUR" : Return "(FLOOR(TO_SECONDS(" & d2 & ")/3600) - FLOOR(TO_SECONDS(" & d1 & ")/3600))"
                    Case "MINUTE" : Return "(FLOOR(TO_SECONDS(" & d2 & ")/60) - FLOOR(TO_SECONDS(" & d1 & ")/60))"
                    Case "SECOND" : Return "(TO_SECONDS(" & d2 & ") - TO_SECONDS(" & d1 & "))"
                    Case "MILLISECOND" : Return "(TIMESTAMPDIFF(MICROSECOND, " & d1 & ", " & d2 & ") DIV 1000)"
                End Select
                Return "DATEDIFF(" & d2 & ", " & d1 & ")"
            Case "DATEPART" : Return DatePartSql(DatePart(a(0)), DateArg(a(1)))
            Case "DATENAME"
                Dim part = DatePart(a(0)), d = DateArg(a(1))
                ' Only Spanish and English names are produced; any other language setting falls
                ' back to English. SQL Server returns month and day names in the session's
                ' language.
                Dim es = X.Language.StartsWith("span", StringComparison.OrdinalIgnoreCase) OrElse X.Language.StartsWith("espa", StringComparison.OrdinalIgnoreCase)
                If part = "MONTH" Then Return "ELT(MONTH(" & d & "), " & String.Join(", ", If(es, MonthsEs, MonthsEn).Select(Function(m) Q(m))) & ")"
                If part = "WEEKDAY" Then Return "ELT(DAYOFWEEK(" & d & "), " & String.Join(", ", If(es, DaysEs, DaysEn).Select(Function(m) Q(m))) & ")"
                Return "CAST(" & DatePartSql(part, d) & " AS CHAR)"
            Case "FORMAT"
                Dim fmt = TryCast(a(1), StringLiteral)
                Dim t = TypeOfExpr(a(0))
                If fmt IsNot Nothing AndAlso (If(t?.IsDate, False) OrElse If(t?.Kind = SqlKind.Time, False) OrElse (t Is Nothing AndAlso System.Text.RegularExpressions.Regex.IsMatch(fmt.Value, "yy|MM|dd|HH|hh|mm"))) Then
                    Return DateFormat(E(a(0)), NetToMariaFormat(fmt.Value))
                End If
                If fmt IsNot Nothing AndAlso System.Text.RegularExpressions.Regex.IsMatch(fmt.Value, "^[NnFf]\d*$") Then
                    Dim dec = If(fmt.Value.Length > 1, fmt.Value.Substring(1), "2")
                    Return If(Char.ToUpperInvariant(fmt.Value(0)) = "N"c, "FORMAT(" & E(a(0)) & ", " & dec & ")", "CAST(ROUND(" & E(a(0)) & ", " & dec & ") AS CHAR)")
                End If
                Return "CAST(" & E(a(0)) & " AS CHAR)"
            Case "STRING_AGG"
                Dim order = ""
                If fc.WithinGroupClause IsNot Nothing Then order = " " & E(fc.WithinGroupClause.OrderByClause)
                Return "GROUP_CONCAT(" & E(a(0)) & order & " SEPARATOR " & E(a(1)) & ")"
        End Select
        Dim callName = If(fc.CallTarget IsNot Nothing OrElse Not IsBuiltin(name), BQ(fc.FunctionName.Value), fc.FunctionName.Value)
        Return callName & "(" & distinct & If(a.Count = 0 AndAlso name = "COUNT", "*", args()) & ")" & over
    End Function

    Private Shared Function IsBuiltin(name As String) As Boolean
        Return Not name.StartsWith("FN_") AndAlso Not name.StartsWith("UFN")
    End Function

    ''' <summary>TIME_FORMAT where the format has only time parts (it takes TIME and DATETIME alike), else DATE_FORMAT.</summary>
    Private Shared Function DateFormat(x As String, fmt As String) As String
        Dim timeOnly = System.Text.RegularExpressions.Regex.Replace(fmt, "%[HhiklspfT]", "").IndexOf("%"c) < 0
        Return If(timeOnly, "TIME_FORMAT(", "DATE_FORMAT(") & x & ", " & Q(fmt) & ")"
    End Function

    Private Shared Function NetToMariaFormat(f As String) As String
        Dim rx As New System.Text.RegularExpressions.Regex("yyyy|yy|MMMM|MMM|MM|M|dddd|ddd|dd|d|HH|H|hh|h|mm|m|ss|s|fff|tt|\\.|.")
        Dim sb As New StringBuilder
        For Each m As System.Text.RegularExpressions.Match In rx.Matches(f)
            Select Case m.Value
                Case "yyyy" : sb.Append("%Y")
                Case "yy" : sb.Append("%y")
                Case "MMMM" : sb.Append("%M")
                Case "MMM" : sb.Append("%b")
                Case "MM" : sb.Append("%m")
                Case "M" : sb.Append("%c")
                Case "dddd" : sb.Append("%W")
                Case "ddd" : sb.Append("%a")
                Case "dd" : sb.Append("%d")
                Case "d" : sb.Append("%e")
                Case "HH" : sb.Append("%H")
                Case "H" : sb.Append("%k")
                Case "hh" : sb.Append("%h")
                Case "h" : sb.Append("%l")
                Case "mm" : sb.Append("%i")
                Case "ss", "s" : sb.Append("%s")
                Case "fff" : sb.Append("%f")
                Case "tt" : sb.Append("%p")
                Case "%" : sb.Append("%%")
                Case Else : sb.Append(If(m.Value.StartsWith("\"), m.Value.Substring(1), m.Value))
            End Select
        Next
        Return sb.ToString()
    End Function

    ''' <summary>CONVERT/CAST, with the date styles the program uses (8/108 hh:mi:ss, 103 dd/mm/yyyy, 114 ...).</summary>
    Private Function Conv(dt As DataTypeReference, arg As ScalarExpression, style As ScalarExpression) As String
        Return ConvTo(TypeOfRef(dt), arg, style)
    End Function

    ''' <summary>ISNULL's second argument as the first argument's type t, as SQL Server converts it: '' is 0 for a
    ''' number (SQL Server refuses it for a decimal), 1900-01-01 for a date. Text that cannot be converted stays as it is.</summary>
    Private Function IsNullDefault(ex As ScalarExpression, t As TType) As String
        Dim src = TypeOfExpr(ex)
        If src Is Nothing OrElse src.Kind = t.Kind OrElse t.Kind = SqlKind.VarBinary OrElse t.Kind = SqlKind.Guid Then Return E(ex)
        If src.IsNumeric AndAlso Not t.IsInteger Then Return E(ex)
        If TypeOf ex Is StringLiteral Then
            Dim s = DirectCast(ex, StringLiteral).Value
            If (t.Kind = SqlKind.Decimal OrElse t.Kind = SqlKind.Money) AndAlso s.Trim() = "" Then Return Lit(0D, t)
            Try
                Return Lit(Coerce(s, t), t)
            Catch ce As TsqlError
                Return E(ex)
            End Try
        End If
        Return ConvTo(t, ex, Nothing)
    End Function

    Private Function ConvTo(t As TType, arg As ScalarExpression, style As ScalarExpression) As String
        Dim src = TypeOfExpr(arg)
        Dim st = -1
        If style IsNot Nothing Then st = CInt(Val(E(style).Trim("("c, ")"c, " "c)))
        If t Is Nothing Then Return E(arg)
        If t.IsString Then
            Dim s As String
            Dim dateStyle = src Is Nothing AndAlso st >= 0 AndAlso Array.IndexOf({1, 2, 3, 4, 5, 6, 7, 8, 10, 11, 12, 14, 20, 21, 23, 24, 25, 100, 101, 102, 103, 104, 105, 106, 107, 108, 110, 111, 112, 114, 120, 121, 126, 127}, st) >= 0
            If dateStyle OrElse (src IsNot Nothing AndAlso (src.IsDate OrElse src.Kind = SqlKind.Time)) Then
                If src Is Nothing Then src = TType.DateTimeT
                Dim fmt As String = Nothing
                Select Case st
                    Case 1 : fmt = "%m/%d/%y"
                    Case 101 : fmt = "%m/%d/%Y"
                    Case 2 : fmt = "%y.%m.%d"
                    Case 102 : fmt = "%Y.%m.%d"
                    Case 3 : fmt = "%d/%m/%y"
                    Case 103 : fmt = "%d/%m/%Y"
                    Case 4 : fmt = "%d.%m.%y"
                    Case 104 : fmt = "%d.%m.%Y"
                    Case 5 : fmt = "%d-%m-%y"
                    Case 105 : fmt = "%d-%m-%Y"
                    Case 6 : fmt = "%d %b %y"
                    Case 106 : fmt = "%d %b %Y"
                    Case 7 : fmt = "%b %d, %y"
                    Case 107 : fmt = "%b %d, %Y"
                    Case 8, 24, 108 : fmt = "%H:%i:%s"
                    Case 10 : fmt = "%m-%d-%y"
                    Case 110 : fmt = "%m-%d-%Y"
                    Case 11 : fmt = "%y/%m/%d"
                    Case 111 : fmt = "%Y/%m/%d"
                    Case 12 : fmt = "%y%m%d"
                    Case 112 : fmt = "%Y%m%d"
                    Case 14, 114 : fmt = "%H:%i:%s:%f"
                    Case 20, 120 : fmt = "%Y-%m-%d %H:%i:%s"
                    Case 21, 25, 121 : fmt = "%Y-%m-%d %H:%i:%s.%f"
                    Case 23 : fmt = "%Y-%m-%d"
                    Case 126, 127 : fmt = "%Y-%m-%dT%H:%i:%s.%f"
                    Case 0, 100, -1
                        fmt = If(src.Kind = SqlKind.Date, "%Y-%m-%d", If(src.Kind = SqlKind.Time, "%H:%i:%s", "%b %e %Y %l:%i%p"))
                    Case 9, 109 : fmt = "%b %e %Y %l:%i:%s:%f%p"
                    Case 13, 113 : fmt = "%d %b %Y %H:%i:%s:%f"
                    Case Else : fmt = "%Y-%m-%d %H:%i:%s"
                End Select
                s = DateFormat(E(arg), fmt)
                If fmt.Contains("%f") Then s = "REGEXP_REPLACE(" & s & ", '([0-9]{3})[0-9]{3}', '\1')"
            Else
                s = "CAST(" & E(arg) & " AS CHAR)"
            End If
            Dim len = If(t.Length = 0, 30, t.Length)
            Return If(len > 0 AndAlso len < 4000, "LEFT(" & s & ", " & len & ")", s)
        End If
        If t.IsDate OrElse t.Kind = SqlKind.Time Then
            Dim sl = TryCast(arg, StringLiteral)
            If sl IsNot Nothing Then
                Dim d = ParseDate(sl.Value, st = 101 OrElse st = 1 OrElse st = 110 OrElse st = 10)
                If d.HasValue Then Return "CAST(" & Lit(d.Value) & " AS " & t.MariaCast() & ")"
            End If
            If src IsNot Nothing AndAlso src.IsString Then
                Dim sx = E(arg)
                Dim fmt = If(st = 101 OrElse st = 1, "%m/%d/%Y", "%d/%m/%Y")
                ' Text holding only a time ('01:00:00 PM', '13:00') is that time on 1900-01-01, as SQL Server reads it.
                Dim hora = "IF(" & sx & " REGEXP '^ *[0-9]{1,2}:[0-9]{2}(:[0-9]{2})? *[ap]m *$', TIME(STR_TO_DATE(TRIM(" & sx & "), IF(" & sx & " REGEXP ':[0-9]{2}:', '%h:%i:%s %p', '%h:%i %p'))), IF(" & sx & " REGEXP '^ *[0-9]{1,2}:[0-9]{2}', TIME(" & sx & "), NULL))"
                Return "CAST(IF(" & sx & " REGEXP '^ *[0-9]{1,2}[-/.][0-9]{1,2}[-/.][0-9]{4}', STR_TO_DATE(REPLACE(REPLACE(" & sx & ", '-', '/'), '.', '/'), '" & fmt & " %H:%i:%s'), COALESCE(TIMESTAMP('1900-01-01', " & hora & "), " & sx & ")) AS " & t.MariaCast() & ")"
            End If
            Return "CAST(" & EmitTo(arg, t) & " AS " & t.MariaCast() & ")"
        End If
        If t.Kind = SqlKind.Bit Then Return "(CASE WHEN " & E(arg) & " IS NULL THEN NULL WHEN CAST(" & E(arg) & " AS CHAR) IN ('true','1') OR " & E(arg) & " <> 0 THEN 1 ELSE 0 END)"
        If t.IsInteger AndAlso src IsNot Nothing AndAlso Not src.IsInteger AndAlso Not src.IsString Then Return "CAST(TRUNCATE(" & E(arg) & ", 0) AS SIGNED)"
        Return "CAST(" & E(arg) & " AS " & t.MariaCast() & ")"
    End Function

    Private Function Binary(b As BinaryExpression) As String
        Dim t1 = TypeOfExpr(b.FirstExpression), t2 = TypeOfExpr(b.SecondExpression)
        Select Case b.BinaryExpressionType
            Case BinaryExpressionType.Add
                If IsConcat(b) Then
                    Dim parts As New List(Of String)
                    FlattenConcat(b, parts)
                    Return "CONCAT(" & String.Join(", ", parts) & ")"
                End If
                If t1 IsNot Nothing AndAlso t1.IsDate AndAlso t2 IsNot Nothing AndAlso t2.IsNumeric Then Return "DATE_ADD(" & E(b.FirstExpression) & ", INTERVAL (" & E(b.SecondExpression) & ") DAY)"
            Case BinaryExpressionType.Subtract
                If t1 IsNot Nothing AndAlso t1.IsDate AndAlso t2 IsNot Nothing AndAlso t2.IsNumeric Then Return "DATE_SUB(" & E(b.FirstExpression) & ", INTERVAL (" & E(b.SecondExpression) & ") DAY)"
            Case BinaryExpressionType.Divide
                If t1 IsNot Nothing AndAlso t2 IsNot Nothing AndAlso t1.IsInteger AndAlso t2.IsInteger Then Return "(" & E(b.FirstExpression) & " DIV " & E(b.SecondExpression) & ")"
        End Select
        Return Generic(b)
    End Function

    Private Function IsConcat(b As BinaryExpression) As Boolean
        If b.BinaryExpressionType <> BinaryExpressionType.Add Then Return False
        Dim t1 = TypeOfExpr(b.FirstExpression), t2 = TypeOfExpr(b.SecondExpression)
        Return (t1 Is Nothing OrElse t1.IsString) AndAlso (t2 Is Nothing OrElse t2.IsString) AndAlso (t1 IsNot Nothing OrElse t2 IsNot Nothing)
    End Function

    Private Sub FlattenConcat(ex As ScalarExpression, parts As List(Of String))
        Dim b = TryCast(ex, BinaryExpression)
        If b IsNot Nothing AndAlso IsConcat(b) AndAlso Not Override.ContainsKey(b) Then
            FlattenConcat(b.FirstExpression, parts) : FlattenConcat(b.SecondExpression, parts)
        Else
            parts.Add(E(ex))
        End If
    End Sub

    ''' <summary>An expression put where a value of type t goes: date text and 'True'/'False' become what t needs.</summary>
    Public Function EmitTo(ex As ScalarExpression, t As TType) As String
        If t IsNot Nothing AndAlso (t.IsDate OrElse t.Kind = SqlKind.Time OrElse t.Kind = SqlKind.Bit) Then
            Dim s As String = Nothing
            If TypeOf ex Is StringLiteral Then
                s = DirectCast(ex, StringLiteral).Value
            ElseIf TypeOf ex Is VariableReference Then
                s = TryCast(X.Var(DirectCast(ex, VariableReference).Name).Value, String)
            End If
            If s IsNot Nothing Then
                If t.Kind = SqlKind.Bit Then
                    If s.Trim().Equals("true", StringComparison.OrdinalIgnoreCase) Then Return "1"
                    If s.Trim().Equals("false", StringComparison.OrdinalIgnoreCase) Then Return "0"
                Else
                    Dim d = ParseDate(s, X.MonthFirst)
                    If d.HasValue Then Return If(t.Kind = SqlKind.Time, Lit(d.Value.TimeOfDay), Lit(d.Value, t))
                End If
            End If
        End If
        Return E(ex)
    End Function

    ' ------------------------------------------------------------- types

    Public Function TypeOfRef(dt As DataTypeReference) As TType
        If dt Is Nothing Then Return Nothing
        Dim args As New List(Of String)
        Dim p = TryCast(dt, ParameterizedDataTypeReference)
        If p IsNot Nothing Then
            For Each pa In p.Parameters : args.Add(pa.Value) : Next
        End If
        Return If(TType.FromTSql(dt.Name.BaseIdentifier.Value, args), TType.MaxStrT)
    End Function

    ''' <summary>The SQL Server type of an expression, Nothing when it cannot be told.</summary>
    Public Function TypeOfExpr(ex As ScalarExpression) As TType
        If ex Is Nothing Then Return Nothing
        Dim t As TType = Nothing
        If types.TryGetValue(ex, t) Then Return t
        types(ex) = Nothing
        t = Infer(ex)
        types(ex) = t
        Return t
    End Function

    Private Function Infer(ex As ScalarExpression) As TType
        Select Case True
            Case TypeOf ex Is StringLiteral : Return New TType(SqlKind.NVarChar, Math.Max(1, DirectCast(ex, StringLiteral).Value.Length))
            Case TypeOf ex Is IntegerLiteral
                Dim l As Long
                Return If(Long.TryParse(DirectCast(ex, Literal).Value, l) AndAlso (l > Integer.MaxValue OrElse l < Integer.MinValue), TType.BigIntT, TType.IntT)
            Case TypeOf ex Is NumericLiteral
                Dim v = DirectCast(ex, Literal).Value
                Dim dot = v.IndexOf("."c)
                Dim sc = If(dot < 0, 0, v.Length - dot - 1)
                Return New TType(SqlKind.Decimal, 0, Math.Max(v.Replace(".", "").TrimStart("0"c).Length, sc + 1), sc)
            Case TypeOf ex Is RealLiteral : Return TType.FloatT
            Case TypeOf ex Is MoneyLiteral : Return New TType(SqlKind.Money, 0, 19, 4)
            Case TypeOf ex Is NullLiteral : Return Nothing
            Case TypeOf ex Is VariableReference
                Return X.Var(DirectCast(ex, VariableReference).Name).Type
            Case TypeOf ex Is GlobalVariableExpression
                Dim n = DirectCast(ex, GlobalVariableExpression).Name.ToUpperInvariant()
                If n = "@@IDENTITY" Then Return TType.IdentT
                If n = "@@VERSION" OrElse n = "@@SERVERNAME" OrElse n = "@@LANGUAGE" OrElse n = "@@SERVICENAME" Then Return TType.StrT
                Return TType.IntT
            Case TypeOf ex Is ColumnReferenceExpression : Return ColType(DirectCast(ex, ColumnReferenceExpression))
            Case TypeOf ex Is ParenthesisExpression : Return TypeOfExpr(DirectCast(ex, ParenthesisExpression).Expression)
            Case TypeOf ex Is UnaryExpression : Return TypeOfExpr(DirectCast(ex, UnaryExpression).Expression)
            Case TypeOf ex Is BinaryExpression
                Dim b = DirectCast(ex, BinaryExpression)
                If IsConcat(b) Then Return TType.MaxStrT
                Return Arith(b.BinaryExpressionType, TypeOfExpr(b.FirstExpression), TypeOfExpr(b.SecondExpression))
            Case TypeOf ex Is ConvertCall : Return TypeOfRef(DirectCast(ex, ConvertCall).DataType)
            Case TypeOf ex Is CastCall : Return TypeOfRef(DirectCast(ex, CastCall).DataType)
            Case TypeOf ex Is TryConvertCall : Return TypeOfRef(DirectCast(ex, TryConvertCall).DataType)
            Case TypeOf ex Is TryCastCall : Return TypeOfRef(DirectCast(ex, TryCastCall).DataType)
            Case TypeOf ex Is IIfCall
                Dim c = DirectCast(ex, IIfCall) : Return If(TypeOfExpr(c.ThenExpression), TypeOfExpr(c.ElseExpression))
            Case TypeOf ex Is CoalesceExpression
                For Each ce In DirectCast(ex, CoalesceExpression).Expressions
                    Dim t = TypeOfExpr(ce)
                    If t IsNot Nothing Then Return t
                Next
                Return Nothing
            Case TypeOf ex Is NullIfExpression : Return TypeOfExpr(DirectCast(ex, NullIfExpression).FirstExpression)
            Case TypeOf ex Is CaseExpression
                Dim c = DirectCast(ex, CaseExpression)
                Dim whens As IEnumerable(Of WhenClause) = If(TypeOf c Is SearchedCaseExpression, DirectCast(c, SearchedCaseExpression).WhenClauses.Cast(Of WhenClause)(), DirectCast(c, SimpleCaseExpression).WhenClauses.Cast(Of WhenClause)())
                Dim best As TType = Nothing
                For Each t In whens.Select(Function(w) TypeOfExpr(w.ThenExpression)).Concat({TypeOfExpr(c.ElseExpression)})
                    If t Is Nothing Then Continue For
                    If best Is Nothing Then
                        best = t
                    ElseIf best.IsNumeric AndAlso t.IsNumeric Then
                        best = Arith(BinaryExpressionType.Add, best, t)
                    End If
                Next
                Return best
            Case TypeOf ex Is ScalarSubquery : Return FirstColumnType(DirectCast(ex, ScalarSubquery).QueryExpression)
            Case TypeOf ex Is LeftFunctionCall, TypeOf ex Is RightFunctionCall : Return TType.StrT
            Case TypeOf ex Is ParameterlessCall
                Return If(DirectCast(ex, ParameterlessCall).ParameterlessCallType = ParameterlessCallType.CurrentTimestamp, TType.DateTimeT, TType.StrT)
            Case TypeOf ex Is FunctionCall : Return FuncType(DirectCast(ex, FunctionCall))
        End Select
        Return Nothing
    End Function

    Private Shared Function Rank(t As TType) As Integer
        Select Case t.Kind
            Case SqlKind.DateTime, SqlKind.DateTime2 : Return 10
            Case SqlKind.Float : Return 9
            Case SqlKind.Real : Return 8
            Case SqlKind.Decimal : Return 7
            Case SqlKind.Money : Return 6
            Case SqlKind.BigInt : Return 5
            Case SqlKind.Int : Return 4
            Case SqlKind.SmallInt : Return 3
            Case SqlKind.TinyInt : Return 2
            Case SqlKind.Bit : Return 1
        End Select
        Return 0
    End Function

    Private Shared Function AsDec(t As TType) As TType
        Select Case t.Kind
            Case SqlKind.Decimal, SqlKind.Money : Return t
            Case SqlKind.BigInt : Return New TType(SqlKind.Decimal, 0, 19, 0)
            Case SqlKind.Bit : Return New TType(SqlKind.Decimal, 0, 1, 0)
        End Select
        Return New TType(SqlKind.Decimal, 0, 10, 0)
    End Function

    Private Shared Function Arith(op As BinaryExpressionType, a As TType, b As TType) As TType
        If a Is Nothing Then Return If(b IsNot Nothing AndAlso b.IsNumeric, b, Nothing)
        If b Is Nothing Then Return If(a.IsNumeric OrElse a.IsDate, a, Nothing)
        If a.IsString AndAlso b.IsString Then Return TType.MaxStrT
        If a.IsString Then Return b
        If b.IsString Then Return a
        Dim hi = If(Rank(a) >= Rank(b), a, b)
        If hi.Kind = SqlKind.Bit Then Return TType.IntT
        If hi.Kind <> SqlKind.Decimal AndAlso Not (hi.Kind = SqlKind.Money AndAlso op = BinaryExpressionType.Divide) Then
            If hi.Kind = SqlKind.Money AndAlso (Rank(a) = 7 OrElse Rank(b) = 7) Then Return AsDec(If(Rank(a) = 7, a, b))
            Return hi
        End If
        Dim xa = AsDec(a), y = AsDec(b)
        Dim p As Integer, s As Integer
        Select Case op
            Case BinaryExpressionType.Multiply : s = xa.Scale + y.Scale : p = xa.Precision + y.Precision + 1
            Case BinaryExpressionType.Divide : s = Math.Max(6, xa.Scale + y.Precision + 1) : p = xa.Precision - xa.Scale + y.Scale + s
            Case Else : s = Math.Max(xa.Scale, y.Scale) : p = Math.Max(xa.Precision - xa.Scale, y.Precision - y.Scale) + s + 1
        End Select
        If p > 38 Then
            Dim intDigits = p - s
            s = Math.Max(Math.Min(s, 6), 38 - intDigits)
            If s < 0 Then s = 0
            p = 38
        End If
        Return New TType(SqlKind.Decimal, 0, p, Math.Min(s, p))
    End Function

    Private Function FuncType(f As FunctionCall) As TType
        If TypeOf f.CallTarget Is ExpressionCallTarget Then Return TType.MaxStrT
        Dim a = f.Parameters
        Dim t0 = If(a.Count > 0, TypeOfExpr(a(0)), Nothing)
        Select Case f.FunctionName.Value.ToUpperInvariant()
            Case "COUNT", "LEN", "CHARINDEX", "DATEDIFF", "DATEPART", "YEAR", "MONTH", "DAY", "DATALENGTH", "ISNUMERIC", "ISDATE",
                 "ERROR_NUMBER", "ERROR_SEVERITY", "ERROR_STATE", "ERROR_LINE", "OBJECT_ID", "UNICODE", "ASCII", "PATINDEX", "SIGN"
                Return TType.IntT
            Case "COUNT_BIG", "ROW_NUMBER", "RANK", "DENSE_RANK", "NTILE", "DATEDIFF_BIG" : Return TType.BigIntT
            Case "SUM"
                If t0 Is Nothing Then Return Nothing
                If t0.Kind = SqlKind.Int OrElse t0.Kind = SqlKind.SmallInt OrElse t0.Kind = SqlKind.TinyInt Then Return TType.IntT
                If t0.Kind = SqlKind.Decimal Then Return New TType(SqlKind.Decimal, 0, 38, t0.Scale)
                If t0.Kind = SqlKind.Bit Then Return Nothing
                Return t0
            Case "AVG"
                If t0 Is Nothing Then Return Nothing
                If t0.Kind = SqlKind.SmallInt OrElse t0.Kind = SqlKind.TinyInt Then Return TType.IntT
                If t0.Kind = SqlKind.Decimal Then Return New TType(SqlKind.Decimal, 0, 38, Math.Max(t0.Scale, 6))
                If t0.Kind = SqlKind.Bit Then Return Nothing
                Return t0
            Case "MIN", "MAX", "ABS", "FLOOR", "CEILING", "ROUND", "ISNULL", "LAG", "LEAD", "FIRST_VALUE", "LAST_VALUE"
                If f.FunctionName.Value.ToUpperInvariant() = "ISNULL" AndAlso t0 Is Nothing AndAlso a.Count > 1 Then Return TypeOfExpr(a(1))
                Return t0
            Case "GETDATE", "GETUTCDATE", "SYSDATETIME", "SYSUTCDATETIME", "CURRENT_TIMESTAMP" : Return TType.DateTimeT
            Case "DATEADD"
                Dim t2 = If(a.Count > 2, TypeOfExpr(a(2)), Nothing)
                Return If(t2 Is Nothing OrElse t2.IsString, TType.DateTimeT, t2)
            Case "EOMONTH", "DATEFROMPARTS" : Return TType.DateT
            Case "SCOPE_IDENTITY", "IDENT_CURRENT" : Return TType.IdentT
            Case "NEWID" : Return New TType(SqlKind.Guid)
            Case "SQRT", "POWER", "SQUARE", "LOG", "LOG10", "EXP", "PI", "RAND", "SIN", "COS", "TAN", "ATAN", "ATN2", "ASIN", "ACOS"
                Return TType.FloatT
            Case "SUBSTRING", "LTRIM", "RTRIM", "TRIM", "UPPER", "LOWER", "REPLACE", "REVERSE"
                Return If(t0 IsNot Nothing AndAlso t0.IsString, t0, TType.StrT)
            Case "STUFF", "CONCAT", "CONCAT_WS", "DATENAME", "FORMAT", "STR", "REPLICATE", "SPACE", "CHAR", "NCHAR", "QUOTENAME",
                 "STRING_AGG", "DB_NAME", "USER_NAME", "SUSER_SNAME", "HOST_NAME", "APP_NAME", "ERROR_MESSAGE", "ERROR_PROCEDURE"
                Return TType.MaxStrT
            Case "IIF", "CHOOSE" : Return If(a.Count > 1, TypeOfExpr(a(1)), Nothing)
        End Select
        Return Nothing
    End Function

    ' Column types: resolve a column against the FROM clauses around it (innermost first).

    Private Function ColType(c As ColumnReferenceExpression) As TType
        If c.MultiPartIdentifier Is Nothing OrElse c.ColumnType <> ColumnType.Regular Then Return Nothing
        Dim ids = c.MultiPartIdentifier.Identifiers
        Dim col = ids(ids.Count - 1).Value
        Dim qual = If(ids.Count >= 2, ids(ids.Count - 2).Value, Nothing)
        Dim f As TSqlFragment = c
        While parents.TryGetValue(f, f)
            For Each src In Sources(f)
                If qual IsNot Nothing AndAlso Not String.Equals(qual, src.Key, StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim t = SourceColumn(src.Value, col)
                If t IsNot Nothing Then Return t
            Next
        End While
        Return Nothing
    End Function

    ''' <summary>The table sources visible at a query or DML fragment: alias (or name) → source.</summary>
    Private Function Sources(f As TSqlFragment) As List(Of KeyValuePair(Of String, TSqlFragment))
        Dim r As New List(Of KeyValuePair(Of String, TSqlFragment))
        Dim refs As New List(Of TableReference)
        Dim from As FromClause = Nothing
        If TypeOf f Is QuerySpecification Then from = DirectCast(f, QuerySpecification).FromClause
        If TypeOf f Is UpdateDeleteSpecificationBase Then
            Dim u = DirectCast(f, UpdateDeleteSpecificationBase)
            from = u.FromClause : refs.Add(u.Target)
        End If
        If TypeOf f Is InsertSpecification Then refs.Add(DirectCast(f, InsertSpecification).Target)
        If from IsNot Nothing Then refs.AddRange(from.TableReferences)
        Dim stack As New Stack(Of TableReference)(refs.AsEnumerable().Reverse())
        While stack.Count > 0
            Dim t = stack.Pop()
            If TypeOf t Is JoinTableReference Then
                Dim j = DirectCast(t, JoinTableReference)
                stack.Push(j.SecondTableReference) : stack.Push(j.FirstTableReference)
            ElseIf TypeOf t Is JoinParenthesisTableReference Then
                stack.Push(DirectCast(t, JoinParenthesisTableReference).Join)
            ElseIf TypeOf t Is NamedTableReference Then
                Dim n = DirectCast(t, NamedTableReference)
                r.Add(New KeyValuePair(Of String, TSqlFragment)(If(n.Alias IsNot Nothing, n.Alias.Value, n.SchemaObject.BaseIdentifier.Value), n))
            ElseIf TypeOf t Is VariableTableReference Then
                Dim n = DirectCast(t, VariableTableReference)
                r.Add(New KeyValuePair(Of String, TSqlFragment)(If(n.Alias IsNot Nothing, n.Alias.Value, n.Variable.Name), n))
            ElseIf TypeOf t Is QueryDerivedTable Then
                Dim n = DirectCast(t, QueryDerivedTable)
                r.Add(New KeyValuePair(Of String, TSqlFragment)(If(n.Alias IsNot Nothing, n.Alias.Value, ""), n))
            End If
        End While
        Return r
    End Function

    Private Function SourceColumn(src As TSqlFragment, col As String) As TType
        If TypeOf src Is NamedTableReference Then
            Dim n = DirectCast(src, NamedTableReference)
            Dim cte As CommonTableExpression = Nothing
            If n.SchemaObject.SchemaIdentifier Is Nothing AndAlso ctes.TryGetValue(n.SchemaObject.BaseIdentifier.Value, cte) Then
                If cte.Columns IsNot Nothing AndAlso cte.Columns.Count > 0 Then
                    Dim i = cte.Columns.ToList().FindIndex(Function(ci) String.Equals(ci.Value, col, StringComparison.OrdinalIgnoreCase))
                    Return If(i >= 0, QueryColumnType(cte.QueryExpression, Nothing, i), Nothing)
                End If
                Return QueryColumnType(cte.QueryExpression, col, -1)
            End If
            Dim db = If(n.SchemaObject.DatabaseIdentifier Is Nothing, Nothing, n.SchemaObject.DatabaseIdentifier.Value)
            Dim cols = X.Columns(db, n.SchemaObject.BaseIdentifier.Value)
            Return cols?.FirstOrDefault(Function(ci) String.Equals(ci.Name, col, StringComparison.OrdinalIgnoreCase))?.Type
        End If
        If TypeOf src Is VariableTableReference Then
            Dim cols = X.Columns(Nothing, X.TableVar(DirectCast(src, VariableTableReference).Variable.Name))
            Return cols?.FirstOrDefault(Function(ci) String.Equals(ci.Name, col, StringComparison.OrdinalIgnoreCase))?.Type
        End If
        If TypeOf src Is QueryDerivedTable Then Return QueryColumnType(DirectCast(src, QueryDerivedTable).QueryExpression, col, -1)
        Return Nothing
    End Function

    Private Shared Function FirstSpec(q As QueryExpression) As QuerySpecification
        While q IsNot Nothing
            If TypeOf q Is QuerySpecification Then Return DirectCast(q, QuerySpecification)
            If TypeOf q Is BinaryQueryExpression Then
                q = DirectCast(q, BinaryQueryExpression).FirstQueryExpression
            ElseIf TypeOf q Is QueryParenthesisExpression Then
                q = DirectCast(q, QueryParenthesisExpression).QueryExpression
            Else
                Return Nothing
            End If
        End While
        Return Nothing
    End Function

    ''' <summary>The type of a query's column, by name or by position.</summary>
    Private Function QueryColumnType(q As QueryExpression, col As String, index As Integer) As TType
        Dim qs = FirstSpec(q)
        If qs Is Nothing Then Return Nothing
        Dim i = 0
        For Each el In qs.SelectElements
            Dim s = TryCast(el, SelectScalarExpression)
            If s Is Nothing Then
                If TypeOf el Is SelectStarExpression AndAlso col IsNot Nothing Then
                    For Each src In Sources(qs)
                        Dim t = SourceColumn(src.Value, col)
                        If t IsNot Nothing Then Return t
                    Next
                End If
                i += 1 : Continue For
            End If
            If i = index OrElse (col IsNot Nothing AndAlso String.Equals(ElementName(s), col, StringComparison.OrdinalIgnoreCase)) Then Return TypeOfExpr(s.Expression)
            i += 1
        Next
        Return Nothing
    End Function

    Private Function FirstColumnType(q As QueryExpression) As TType
        Dim qs = FirstSpec(q)
        If qs Is Nothing OrElse qs.SelectElements.Count = 0 Then Return Nothing
        If TypeOf qs.ForClause Is XmlForClause Then Return TType.MaxStrT
        Dim s = TryCast(qs.SelectElements(0), SelectScalarExpression)
        Return If(s Is Nothing, Nothing, TypeOfExpr(s.Expression))
    End Function

    ''' <summary>The name SQL Server gives a select-list column: its alias, else the column's name, else ''.</summary>
    Public Shared Function ElementName(s As SelectScalarExpression) As String
        If s.ColumnName IsNot Nothing Then Return s.ColumnName.Value
        Dim x = s.Expression
        While TypeOf x Is ParenthesisExpression   ' distinct(col) names the column col
            x = DirectCast(x, ParenthesisExpression).Expression
        End While
        Dim c = TryCast(x, ColumnReferenceExpression)
        If c IsNot Nothing AndAlso c.MultiPartIdentifier IsNot Nothing Then Return c.MultiPartIdentifier.Identifiers.Last().Value
        Return ""
    End Function

    ''' <summary>Names and inferred types of a query's result columns; Nothing for a column behind a *.</summary>
    Public Function ResultColumns(q As QueryExpression) As List(Of KeyValuePair(Of String, TType))
        Dim qs = FirstSpec(q)
        If qs Is Nothing Then Return Nothing
        Dim r As New List(Of KeyValuePair(Of String, TType))
        For Each el In qs.SelectElements
            Dim s = TryCast(el, SelectScalarExpression)
            If s Is Nothing Then
                r.Add(New KeyValuePair(Of String, TType)(Nothing, Nothing))
            Else
                r.Add(New KeyValuePair(Of String, TType)(ElementName(s), TypeOfExpr(s.Expression)))
            End If
        Next
        Return r
    End Function

    ''' <summary>The columns of a DML target (table, table variable).</summary>
    Public Function TargetColumns(t As TableReference) As List(Of ColInfo)
        If TypeOf t Is NamedTableReference Then
            Dim n = DirectCast(t, NamedTableReference)
            Dim db = If(n.SchemaObject.DatabaseIdentifier Is Nothing, Nothing, n.SchemaObject.DatabaseIdentifier.Value)
            Return X.Columns(db, n.SchemaObject.BaseIdentifier.Value)
        End If
        If TypeOf t Is VariableTableReference Then Return X.Columns(Nothing, X.TableVar(DirectCast(t, VariableTableReference).Variable.Name))
        Return Nothing
    End Function
End Class
