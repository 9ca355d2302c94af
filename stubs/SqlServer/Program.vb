' SQL Server stand-in for GalbeRen: the console program. It listens for SqlClient on 127.0.0.1:1433
' and hands the work to MariaDB, or loads T-SQL script files into MariaDB (--load), or runs one batch (--sql).
'
'   mono SqlServer.exe [--port N] [--verbose]          serve (port also from SQLSERVER_PORT; default 1433)
'   mono SqlServer.exe --load DATABASE FILE.sql...      run scripts (split at GO), creating DATABASE if missing
'   mono SqlServer.exe --sql DATABASE "T-SQL"           run one batch, print result sets as tab-separated text
'   mono SqlServer.exe --translate DATABASE "T-SQL"     print the MariaDB statements a batch becomes (nothing is changed)
' MariaDB is reached at MARIADB_HOST:MARIADB_PORT (127.0.0.1:3307) as MARIADB_USER (root), MARIADB_PASSWORD ('').
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions

Module Program
    Function Main(args As String()) As Integer
        Dim a = args.ToList()
        If a.Remove("--verbose") OrElse Environment.GetEnvironmentVariable("SQLSERVER_VERBOSE") = "1" Then Executor.Verbose = True
        Try
            If a.Count >= 3 AndAlso a(0) = "--load" Then Return Load(a(1), a.Skip(2).ToList())
            If a.Count >= 3 AndAlso (a(0) = "--sql" OrElse a(0) = "--translate") Then Return RunSql(a(1), String.Join(" ", a.Skip(2)), a(0) = "--translate")
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
        Dim port = 1433
        Dim env = Environment.GetEnvironmentVariable("SQLSERVER_PORT")
        If Not String.IsNullOrEmpty(env) Then port = CInt(env)
        Dim i = a.IndexOf("--port")
        If i >= 0 AndAlso i + 1 < a.Count Then port = CInt(a(i + 1))
        If a.Count = 1 AndAlso IsNumeric(a(0)) Then port = CInt(a(0))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & port & ", MariaDB at " &
                          If(Environment.GetEnvironmentVariable("MARIADB_HOST"), "127.0.0.1") & ":" & If(Environment.GetEnvironmentVariable("MARIADB_PORT"), "3307"))
        Do
            Dim c = listener.AcceptTcpClient()
            Dim s As New Session(c)
            Dim t As New Threading.Thread(AddressOf s.Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Function

    ''' <summary>Runs T-SQL script files through the stand-in's own interpreter, batch by batch.</summary>
    Function Load(db As String, files As List(Of String)) As Integer
        Dim errors = 0
        Using conn = Session.OpenMaria(Nothing)
            Using c As New MySqlConnector.MySqlCommand("CREATE DATABASE IF NOT EXISTS " & BQ(db) & "; USE " & BQ(db), conn)
                c.ExecuteNonQuery()
            End Using
            Dim out As New ConsoleResults With {.Quiet = True}
            Dim x As New Executor(conn, db, out)
            For Each f In files
                Dim text = IO.File.ReadAllText(f)
                Dim line = 1
                For Each batch In Regex.Split(text, "^[ \t]*GO[ \t]*(?:\d+[ \t]*)?(?:--[^\r\n]*)?\r?$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    If batch.Trim() <> "" Then
                        Try
                            x.RunBatch(batch)
                        Catch ex As TsqlError
                            errors += 1
                            Console.Error.WriteLine(f & ":" & (line + LeadingLines(batch)) & ": error " & ex.Number & ": " & ex.Message)
                        End Try
                    End If
                    line += batch.Count(Function(ch) ch = vbLf(0))
                Next
            Next
        End Using
        If errors > 0 Then Console.Error.WriteLine(errors & " batch(es) failed")
        Return If(errors > 0, 1, 0)
    End Function

    Private Function LeadingLines(batch As String) As Integer
        Dim n = 0
        For Each ch In batch
            If ch = vbLf(0) Then
                n += 1
            ElseIf Not Char.IsWhiteSpace(ch) Then
                Exit For
            End If
        Next
        Return n
    End Function

    Function RunSql(db As String, sql As String, translateOnly As Boolean) As Integer
        Using conn = Session.OpenMaria(db)
            Dim x As New Executor(conn, db, New ConsoleResults) With {.DryRun = If(translateOnly, New List(Of String), Nothing)}
            Try
                x.RunBatch(sql)
                If translateOnly Then x.DryRun.ForEach(AddressOf Console.WriteLine)
            Catch ex As TsqlError
                Console.Error.WriteLine("error " & ex.Number & ": " & ex.Message)
                Return 1
            End Try
        End Using
        Return 0
    End Function
End Module

''' <summary>Results as text (loader and --sql).</summary>
Public Class ConsoleResults
    Implements IResults
    Public Quiet As Boolean

    Public Sub ResultSet(names As List(Of String), types As List(Of TType), rows As List(Of Object())) Implements IResults.ResultSet
        If Quiet OrElse names.Count = 0 Then Return
        Console.WriteLine(String.Join(vbTab, names))
        For Each r In rows
            Console.WriteLine(String.Join(vbTab, r.Select(Function(v) If(v Is Nothing, "NULL", If(TypeOf v Is DateTime, DirectCast(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss.fff", Inv), Convert.ToString(v, Inv))))))
        Next
    End Sub
    Public Sub StatementDone(rows As Long, counted As Boolean, depth As Integer, curCmd As Integer) Implements IResults.StatementDone
    End Sub
    Public Sub Message(text As String) Implements IResults.Message
        Console.WriteLine(text)
    End Sub
    Public Sub DatabaseChanged(oldDb As String, newDb As String) Implements IResults.DatabaseChanged
    End Sub
    Public Sub TransactionChanged(kind As Integer) Implements IResults.TransactionChanged
    End Sub
End Class
