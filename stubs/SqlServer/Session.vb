' SQL Server stand-in for GalbeRen: one client connection — PRELOGIN, LOGIN7, SQL batches, RPC,
' transaction manager requests and attention — each with its own MariaDB session.
Imports System.Net.Sockets
Imports MySqlConnector

Public Class Session
    Implements IResults

    Private Const DONE_MORE = &H1, DONE_ERROR = &H2, DONE_COUNT = &H10, DONE_ATTN = &H20
    Private Const TokDone = &HFD, TokDoneProc = &HFE, TokDoneInProc = &HFF
    Private Shared nextSpid As Integer = 51

    Private ReadOnly client As TcpClient
    Private ReadOnly pk As TdsPackets
    Private ReadOnly tw As New TokenWriter
    Private X As Executor
    Private loginDb As String
    Private inRpc As Boolean
    Private hasPending As Boolean, pendingToken As Integer, pendingStatus As Integer, pendingCount As Long, pendingCmd As Integer
    Private failed As Boolean
    Private tranId As Long
    Private Shared tranSeq As Long

    Public Sub New(c As TcpClient)
        client = c
        client.NoDelay = True
        pk = New TdsPackets(c.GetStream(), Threading.Interlocked.Increment(nextSpid))
    End Sub

    Private ReadOnly queue As New Concurrent.BlockingCollection(Of Object())
    Private pendingAttn As Integer, skipMarkers As Integer

    ''' <summary>Reads the client's messages on a thread of its own, so that an attention can stop the
    ''' request being worked on; the session's thread works through the requests in order.</summary>
    Private Sub ReadLoop()
        Try
            Do
                Dim type As Integer, status As Integer
                Dim data = pk.Read(type, status)
                If data Is Nothing Then Exit Do
                If type = &H6 Then
                    If Executor.Verbose Then Console.Error.WriteLine("attention")
                    Threading.Interlocked.Increment(pendingAttn)
                    X?.Cancel()
                End If
                queue.Add({type, status, data})
            Loop
        Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
        Finally
            queue.CompleteAdding()
        End Try
    End Sub

    Public Sub Run()
        Dim reader As New Threading.Thread(AddressOf ReadLoop) With {.IsBackground = True}
        reader.Start()
        Try
            For Each m In queue.GetConsumingEnumerable()
                Dim type = CInt(m(0)), status = CInt(m(1)), data = DirectCast(m(2), Byte())
                Select Case type
                    Case &H12 : PreLogin()
                    Case &H10 : If Not Login(data) Then Exit For
                    Case &H1, &H3, &HE
                        If (status And &H18) <> 0 AndAlso X IsNot Nothing Then
                            Guard(Sub() X.Reset(loginDb))
                            tw.EnvChangeBytes(18, {}, {})
                        End If
                        X?.InvalidateColumns()   ' each request learns the tables afresh (a loader may have run meanwhile)
                        If type = &H1 Then
                            Batch(data)
                        ElseIf type = &H3 Then
                            Rpc(data)
                        Else
                            Tm(data)
                        End If
                    Case &H6
                        If skipMarkers > 0 Then
                            skipMarkers -= 1
                        Else
                            Threading.Interlocked.Decrement(pendingAttn)
                            tw.Clear() : tw.Done(TokDone, DONE_ATTN, 0, 0) : pk.Write(&H4, tw.ToArray()) : tw.Clear()
                            X?.ClearCancel()
                        End If
                    Case Else
                        Throw New InvalidOperationException("unexpected TDS packet type 0x" & Hex(type))
                End Select
            Next
        Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
        Catch ex As Exception
            Console.Error.WriteLine("session " & pk.Spid & ": " & ex.ToString())
        Finally
            Try
                If X IsNot Nothing Then X.Conn.Dispose()
            Catch
            End Try
            client.Close()
        End Try
    End Sub

    ''' <summary>Sends the response; a request that an attention stopped answers with DONE(ATTN) alone.</summary>
    Private Sub Send()
        If X IsNot Nothing AndAlso Threading.Volatile.Read(pendingAttn) > 0 Then
            Threading.Interlocked.Decrement(pendingAttn)
            skipMarkers += 1
            tw.Clear() : tw.Done(TokDone, DONE_ATTN, 0, 0)
            hasPending = False
        End If
        pk.Write(&H4, tw.ToArray())
        tw.Clear()
        X?.ClearCancel()
    End Sub

    Private Sub PreLogin()
        ' VERSION, ENCRYPTION (NOT_SUP), INSTOPT, THREADID, MARS; then their data.
        Dim data As Byte() = {15, 0, &H7, &HD0, 0, 0, 2, 0, 0, 0, 0, 0, 0}
        Dim opts = {New Integer() {0, 0, 6}, New Integer() {1, 6, 1}, New Integer() {2, 7, 1}, New Integer() {3, 8, 4}, New Integer() {4, 12, 1}}
        Dim hdr = opts.Length * 5 + 1
        tw.Clear()
        For Each o In opts
            tw.B(o(0)) : tw.B((hdr + o(1)) >> 8) : tw.B(hdr + o(1)) : tw.B(o(2) >> 8) : tw.B(o(2))
        Next
        tw.B(&HFF) : tw.Raw(data)
        Send()
    End Sub

    Public Shared Function MariaConnectionString(db As String) As String
        Dim host = If(Environment.GetEnvironmentVariable("MARIADB_HOST"), "127.0.0.1")
        Dim port = If(Environment.GetEnvironmentVariable("MARIADB_PORT"), "3307")
        Dim user = If(Environment.GetEnvironmentVariable("MARIADB_USER"), "root")
        Dim pw = If(Environment.GetEnvironmentVariable("MARIADB_PASSWORD"), "")
        Return "Server=" & host & ";Port=" & port & ";User ID=" & user & ";Password=" & pw & If(db Is Nothing, "", ";Database=" & db) &
            ";AllowUserVariables=True;GuidFormat=None;ConvertZeroDateTime=True;Pooling=False;CharacterSet=utf8mb4;DefaultCommandTimeout=0;AllowPublicKeyRetrieval=True;SslMode=None"
    End Function

    ''' <summary>Opens the MariaDB session for a client and sets T-SQL-like session options.</summary>
    Public Shared Function OpenMaria(db As String) As MySqlConnection
        Dim c As New MySqlConnection(MariaConnectionString(Nothing))
        c.Open()
        Using cmd As New MySqlCommand("SET SESSION sql_mode = 'MSSQL,NO_BACKSLASH_ESCAPES,NO_ENGINE_SUBSTITUTION', group_concat_max_len = 16777216, div_precision_increment = 6, max_sp_recursion_depth = 0", c)
            cmd.ExecuteNonQuery()
        End Using
        If db IsNot Nothing Then
            Using cmd As New MySqlCommand(If(IsSystemDb(db), "CREATE DATABASE IF NOT EXISTS " & BQ(db) & "; ", "") & "USE " & BQ(db), c)
                cmd.ExecuteNonQuery()
            End Using
        End If
        Return c
    End Function

    Public Shared Function IsSystemDb(db As String) As Boolean
        Return {"master", "tempdb", "model", "msdb"}.Contains(db.ToLowerInvariant())
    End Function

    Private Function Login(data As Byte()) As Boolean
        Dim ver = {data(7), data(6), data(5), data(4)}
        If ver(0) > &H74 OrElse (ver(0) = &H74 AndAlso ver(3) > 4) Then ver = {&H74, 0, 0, 4}
        Dim packetSize = BitConverter.ToInt32(data, 8)
        Dim str = Function(off As Integer) As String
                      Dim o = BitConverter.ToUInt16(data, off), n = BitConverter.ToUInt16(data, off + 2)
                      Return Encoding.Unicode.GetString(data, o, n * 2)
                  End Function
        ' Only the database name (offset 68), and the user name (offset 40) in a failure message,
        ' are read from LOGIN7. The password and the requested language are never looked at, so
        ' any credentials get in and the language is always us_english. SQL Server checks the
        ' login first; here a login fails only when MariaDB cannot open the database.
        loginDb = str(68)
        If loginDb = "" Then loginDb = "master"
        tw.Clear()
        Try
            X = New Executor(OpenMaria(loginDb), loginDb, Me) With {.Spid = pk.Spid}
        Catch ex As MySqlException
            Console.Error.WriteLine("login to '" & loginDb & "' failed: " & ex.Message)
            tw.Message(True, 4060, 1, 11, "Cannot open database """ & loginDb & """ requested by the login. The login failed.", "", 1)
            tw.Message(True, 18456, 1, 14, "Login failed for user '" & str(40) & "'.", "", 1)
            tw.Done(TokDone, DONE_ERROR, 0, 0)
            Send()
            Return False
        End Try
        If packetSize < 512 OrElse packetSize > 32767 Then packetSize = 4096
        tw.EnvChange(1, loginDb, "master")
        tw.Message(False, 5701, 2, 0, "Changed database context to '" & loginDb & "'.", "", 1)
        tw.EnvChangeBytes(7, TokenWriter.Collation, {})
        tw.EnvChange(2, "us_english", "")
        tw.LoginAck(ver)
        tw.EnvChange(4, packetSize.ToString(Inv), "4096")
        tw.Done(TokDone, 0, 0, 0)
        Send()
        pk.PacketSize = packetSize
        Return True
    End Function

    ''' <summary>Runs work for a request; an error becomes an ERROR token and ends the request's work.</summary>
    Private Sub Guard(work As Action)
        Try
            work()
        Catch ex As TsqlError
            ReportError(ex.Number, ex.Severity, ex.State, ex.Message)
        Catch ex As MySqlException
            Dim e = X.MapError(ex, Nothing)
            ReportError(e.Number, e.Severity, e.State, e.Message)
        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is NotSupportedException OrElse TypeOf ex Is InvalidOperationException
            Console.Error.WriteLine("stand-in: " & ex.ToString())
            ReportError(50000, 16, 1, ex.Message)
        End Try
    End Sub

    Private Sub ReportError(number As Integer, severity As Integer, state As Integer, message As String)
        If Executor.Verbose Then Console.Error.WriteLine("  error " & number & ": " & message)
        FlushPending(True)
        X.LastErrorNumber = number : X.LastErrorMessage = message
        tw.Message(True, number, state, severity, message, "", 1)
        failed = True
    End Sub

    Private Sub FlushPending(more As Boolean)
        If Not hasPending Then Return
        tw.Done(pendingToken, pendingStatus Or If(more, DONE_MORE, 0), pendingCmd, pendingCount)
        hasPending = False
    End Sub

    Private Sub Batch(data As Byte())
        Dim r As New TdsReader(data)
        r.SkipAllHeaders()
        Dim text = Encoding.Unicode.GetString(data, r.Pos, data.Length - r.Pos)
        inRpc = False : failed = False
        Guard(Sub() X.RunBatch(text))
        If hasPending AndAlso Not failed Then
            FlushPending(False)
        Else
            FlushPending(True)
            tw.Done(TokDone, If(failed, DONE_ERROR, 0), 0, 0)
        End If
        Send()
    End Sub

    ''' <summary>
    ''' Only five of SQL Server's fifteen well-known RPC procedure ids are named here. The cursor
    ''' procedures and sp_prepexecrpc become "sp_proc" plus their number and go to CallProc as if
    ''' they were ordinary procedures, whereas SQL Server runs them as system procedures.
    ''' </summary>
    Private Shared Function ProcName(id As Integer) As String
        Select Case id
            Case 10 : Return "sp_executesql"
            Case 11 : Return "sp_prepare"
            Case 12 : Return "sp_execute"
            Case 13 : Return "sp_prepexec"
            Case 15 : Return "sp_unprepare"
        End Select
        Return "sp_proc" & id
    End Function

    Private ReadOnly prepared As New Dictionary(Of Integer, KeyValuePair(Of String, String))

    Private Sub Rpc(data As Byte())
        Dim r As New TdsReader(data)
        r.SkipAllHeaders()
        While Not r.AtEnd
            Dim n = r.U16()
            Dim name = If(n = &HFFFF, ProcName(r.U16()), r.UStr(n))
            r.U16()
            Dim args As New List(Of ProcArg)
            While Not r.AtEnd AndAlso r.Buf(r.Pos) <> &HFF AndAlso r.Buf(r.Pos) <> &HFE AndAlso r.Buf(r.Pos) <> &H80
                Dim pname = r.BVarchar()
                Dim status = r.U8()
                Dim ti = TdsTypeInfo.Read(r)
                Dim v = ti.ReadValue(r)
                Dim a As New ProcArg With {.Name = If(pname = "", Nothing, pname), .IsOutput = (status And 1) <> 0, .Type = ti.ToTType()}
                If TypeOf v Is List(Of Object()) Then a.Tvp = DirectCast(v, List(Of Object())) Else a.Value = v
                args.Add(a)
            End While
            If Not r.AtEnd Then r.Pos += 1
            RunRpc(name, args)
        End While
        Send()
    End Sub

    Private Sub RunRpc(name As String, args As List(Of ProcArg))
        If Executor.Verbose Then Console.Error.WriteLine("rpc> " & name & " " & String.Join(", ", args.Select(Function(a) a.Name & "=" & Convert.ToString(If(a.Value, "NULL"), Inv))))
        inRpc = True : failed = False
        Dim status = 0
        Dim handle = 0
        Guard(Sub()
                  Select Case name.ToLowerInvariant()
                      Case "sp_executesql"
                          X.ExecuteSql(CStr(args(0).Value), If(args.Count > 1, CStr(args(1).Value), ""), args.Skip(2).ToList())
                      Case "sp_prepare", "sp_prepexec"
                          ' @handle output, @params, @stmt, values...
                          handle = prepared.Count + 1
                          prepared(handle) = New KeyValuePair(Of String, String)(CStr(args(2).Value), CStr(args(1).Value))
                          args(0).Value = handle : args(0).Type = TType.IntT
                          If name.ToLowerInvariant() = "sp_prepexec" Then X.ExecuteSql(CStr(args(2).Value), CStr(args(1).Value), args.Skip(3).ToList())
                      Case "sp_execute"
                          Dim p = prepared(CInt(args(0).Value))
                          X.ExecuteSql(p.Key, p.Value, args.Skip(1).ToList())
                      Case "sp_unprepare"
                          prepared.Remove(CInt(args(0).Value))
                      Case Else
                          status = X.CallProc(name, args)
                  End Select
              End Sub)
        FlushPending(True)
        tw.ReturnStatus(status)
        For i = 0 To args.Count - 1
            Dim a = args(i)
            If a.IsOutput Then tw.ReturnValue(i, If(a.Name, ""), If(a.Type, TypeOfValue(a.Value)), a.Value)
        Next
        tw.Done(TokDoneProc, If(failed, DONE_ERROR, 0), &HE0, 0)
    End Sub

    Private Sub Tm(data As Byte())
        Dim r As New TdsReader(data)
        r.SkipAllHeaders()
        ' Only the request type is read, so the isolation level and transaction name that a begin
        ' request carries are ignored.
        Dim req = r.U16()
        failed = False
        Select Case req
            Case 5 : Guard(Sub() X.BeginTran())
            Case 7 : Guard(Sub() X.CommitTran())
            Case 8 : Guard(Sub() If X.TranCount > 0 Then X.RollbackTran())
            ' A savepoint request changes nothing and is answered with a plain DONE, where SQL
            ' Server would set a savepoint.
            Case 9
            Case Else
                ReportError(50000, 16, 1, "Transaction manager request " & req & " is not supported.")
        End Select
        tw.Done(TokDone, If(failed, DONE_ERROR, 0), 0, 0)
        Send()
    End Sub

    ' ---------------------------------------------------------------- IResults

    Public Sub ResultSet(names As List(Of String), types As List(Of TType), rows As List(Of Object())) Implements IResults.ResultSet
        FlushPending(True)
        tw.ColMetadata(names, types)
        For Each row In rows
            tw.Row(types, row)
        Next
    End Sub

    Public Sub StatementDone(rows As Long, counted As Boolean, depth As Integer, curCmd As Integer) Implements IResults.StatementDone
        FlushPending(True)
        hasPending = True
        pendingCmd = curCmd
        pendingToken = If(inRpc OrElse depth > 0, TokDoneInProc, TokDone)
        pendingStatus = If(counted, DONE_COUNT, 0)
        pendingCount = If(counted, rows, 0)
    End Sub

    Public Sub Message(text As String) Implements IResults.Message
        FlushPending(True)
        tw.Message(False, 0, 1, 0, text, "", 1)
    End Sub

    Public Sub DatabaseChanged(oldDb As String, newDb As String) Implements IResults.DatabaseChanged
        FlushPending(True)
        tw.EnvChange(1, newDb, oldDb)
    End Sub

    Public Sub TransactionChanged(kind As Integer) Implements IResults.TransactionChanged
        FlushPending(True)
        If kind = 8 Then
            tranId = Threading.Interlocked.Increment(tranSeq)
            tw.EnvChangeBytes(8, BitConverter.GetBytes(tranId), {})
        Else
            tw.EnvChangeBytes(kind, {}, BitConverter.GetBytes(tranId))
        End If
    End Sub
End Class
