' SQL Server stand-in for GalbeRen: the TDS 7.4 wire format (packets, tokens, data types)
' as far as Mono's System.Data.SqlClient uses it.
Imports System.IO
Imports System.Data.SqlTypes

''' <summary>The SQL Server types the stand-in reasons about, for variables, parameters and result columns.</summary>
Public Enum SqlKind
    None
    Int
    BigInt
    SmallInt
    TinyInt
    Bit
    [Decimal]
    Money
    Float
    Real
    DateTime
    DateTime2
    [Date]
    Time
    NVarChar
    VarBinary
    Guid
End Enum

Public Class TType
    Public Kind As SqlKind
    Public Length As Integer          ' characters or bytes; -1 = max
    Public Precision As Integer
    Public Scale As Integer

    Public Sub New(k As SqlKind, Optional len As Integer = 0, Optional prec As Integer = 0, Optional scale As Integer = 0)
        Kind = k : Length = len : Precision = prec : Me.Scale = scale
    End Sub
    Public Shared ReadOnly IntT As New TType(SqlKind.Int), BigIntT As New TType(SqlKind.BigInt), BitT As New TType(SqlKind.Bit),
        FloatT As New TType(SqlKind.Float), DateTimeT As New TType(SqlKind.DateTime), DateT As New TType(SqlKind.Date),
        TimeT As New TType(SqlKind.Time), StrT As New TType(SqlKind.NVarChar, 4000), MaxStrT As New TType(SqlKind.NVarChar, -1),
        IdentT As New TType(SqlKind.Decimal, 0, 38, 0)

    Public ReadOnly Property IsString As Boolean
        Get
            Return Kind = SqlKind.NVarChar
        End Get
    End Property
    Public ReadOnly Property IsDate As Boolean
        Get
            Return Kind = SqlKind.DateTime OrElse Kind = SqlKind.DateTime2 OrElse Kind = SqlKind.Date
        End Get
    End Property
    Public ReadOnly Property IsInteger As Boolean
        Get
            Return Kind = SqlKind.Int OrElse Kind = SqlKind.BigInt OrElse Kind = SqlKind.SmallInt OrElse Kind = SqlKind.TinyInt OrElse Kind = SqlKind.Bit
        End Get
    End Property
    Public ReadOnly Property IsNumeric As Boolean
        Get
            Return IsInteger OrElse Kind = SqlKind.Decimal OrElse Kind = SqlKind.Money OrElse Kind = SqlKind.Float OrElse Kind = SqlKind.Real
        End Get
    End Property

    ''' <summary>A T-SQL type name with its arguments: int, nvarchar(50), decimal(18,2), varchar(max)...</summary>
    Public Shared Function FromTSql(name As String, args As IList(Of String)) As TType
        Dim a0 = If(args IsNot Nothing AndAlso args.Count > 0, args(0), Nothing)
        Dim n = If(a0 Is Nothing, 0, If(a0.ToLowerInvariant() = "max", -1, CInt(Val(a0))))
        Select Case name.ToLowerInvariant().Trim("["c, "]"c)
            Case "int", "integer" : Return New TType(SqlKind.Int)
            Case "bigint" : Return New TType(SqlKind.BigInt)
            Case "smallint" : Return New TType(SqlKind.SmallInt)
            Case "tinyint" : Return New TType(SqlKind.TinyInt)
            Case "bit" : Return New TType(SqlKind.Bit)
            Case "decimal", "numeric", "dec"
                Return New TType(SqlKind.Decimal, 0, If(n > 0, n, 18), If(args IsNot Nothing AndAlso args.Count > 1, CInt(Val(args(1))), 0))
            Case "money" : Return New TType(SqlKind.Money, 0, 19, 4)
            Case "smallmoney" : Return New TType(SqlKind.Money, 0, 10, 4)
            Case "float" : Return If(n > 0 AndAlso n <= 24, New TType(SqlKind.Real), New TType(SqlKind.Float))
            Case "real" : Return New TType(SqlKind.Real)
            Case "datetime", "smalldatetime" : Return New TType(SqlKind.DateTime)
            ' datetimeoffset becomes datetime2, so the offset is not kept, unlike SQL Server.
            Case "datetime2", "datetimeoffset" : Return New TType(SqlKind.DateTime2)
            Case "date" : Return New TType(SqlKind.Date)
            Case "time" : Return New TType(SqlKind.Time)
            ' A char, varchar or binary type given without a length gets 30 here in every context.
            ' SQL Server uses 30 only in CAST and CONVERT and 1 in declarations. Every character
            ' type also becomes Unicode nvarchar here.
            Case "char", "varchar", "nchar", "nvarchar", "character", "sysname"
                Return New TType(SqlKind.NVarChar, If(a0 Is Nothing, If(name.ToLowerInvariant() = "sysname", 128, 30), n))
            Case "text", "ntext", "xml", "sql_variant" : Return New TType(SqlKind.NVarChar, -1)
            Case "binary", "varbinary" : Return New TType(SqlKind.VarBinary, If(a0 Is Nothing, 30, n))
            Case "image", "timestamp", "rowversion" : Return New TType(SqlKind.VarBinary, -1)
            Case "uniqueidentifier" : Return New TType(SqlKind.Guid)
        End Select
        Return Nothing
    End Function

    ''' <summary>A MariaDB column type as SHOW COLUMNS gives it: int(11), varchar(50), tinyint(1), datetime(3)...</summary>
    Public Shared Function FromMaria(colType As String) As TType
        Dim t = colType.ToLowerInvariant()
        Dim m = System.Text.RegularExpressions.Regex.Match(t, "^(\w+)(?:\((\d+)(?:,(\d+))?\))?")
        Dim name = m.Groups(1).Value, a = Val(m.Groups(2).Value), b = Val(m.Groups(3).Value)
        Select Case name
            Case "int", "mediumint" : Return New TType(SqlKind.Int)
            Case "bigint" : Return New TType(SqlKind.BigInt)
            Case "smallint" : Return New TType(SqlKind.SmallInt)
            Case "tinyint" : Return If(a = 1, New TType(SqlKind.Bit), New TType(SqlKind.TinyInt))
            Case "bit" : Return New TType(SqlKind.Bit)
            Case "decimal" : Return New TType(SqlKind.Decimal, 0, CInt(If(a > 0, a, 10)), CInt(b))
            Case "double" : Return New TType(SqlKind.Float)
            Case "float" : Return New TType(SqlKind.Real)
            Case "datetime", "timestamp" : Return If(a > 3, New TType(SqlKind.DateTime2), New TType(SqlKind.DateTime))
            Case "date" : Return New TType(SqlKind.Date)
            Case "time" : Return New TType(SqlKind.Time)
            Case "char", "varchar" : Return New TType(SqlKind.NVarChar, CInt(a))
            Case "tinytext", "text", "mediumtext", "longtext", "json", "enum", "set" : Return New TType(SqlKind.NVarChar, -1)
            Case "binary", "varbinary" : Return New TType(SqlKind.VarBinary, CInt(a))
            Case "tinyblob", "blob", "mediumblob", "longblob" : Return New TType(SqlKind.VarBinary, -1)
        End Select
        Return Nothing
    End Function

    ''' <summary>The MariaDB column type used in CREATE TABLE for this type.</summary>
    Public Function MariaDdl() As String
        Select Case Kind
            Case SqlKind.Int : Return "INT"
            Case SqlKind.BigInt : Return "BIGINT"
            Case SqlKind.SmallInt : Return "SMALLINT"
            Case SqlKind.TinyInt : Return "TINYINT UNSIGNED"
            Case SqlKind.Bit : Return "TINYINT(1)"
            Case SqlKind.Decimal, SqlKind.Money : Return "DECIMAL(" & Precision & "," & Scale & ")"
            Case SqlKind.Float : Return "DOUBLE"
            Case SqlKind.Real : Return "FLOAT"
            Case SqlKind.DateTime : Return "DATETIME(3)"
            Case SqlKind.DateTime2 : Return "DATETIME(6)"
            Case SqlKind.Date : Return "DATE"
            Case SqlKind.Time : Return "TIME(6)"
            Case SqlKind.NVarChar : Return If(Length < 0 OrElse Length > 4000, "LONGTEXT", If(Length > 1000, "TEXT", "VARCHAR(" & Math.Max(Length, 1) & ")"))
            Case SqlKind.VarBinary : Return If(Length < 0 OrElse Length > 8000, "LONGBLOB", "VARBINARY(" & Math.Max(Length, 1) & ")")
            Case SqlKind.Guid : Return "CHAR(36)"
        End Select
        Return "LONGTEXT"
    End Function

    ''' <summary>The target of a MariaDB CAST(x AS ...) for this type.</summary>
    Public Function MariaCast() As String
        Select Case Kind
            Case SqlKind.Int, SqlKind.BigInt, SqlKind.SmallInt, SqlKind.TinyInt, SqlKind.Bit : Return "SIGNED"
            Case SqlKind.Decimal, SqlKind.Money : Return "DECIMAL(" & Math.Min(Precision, 65) & "," & Scale & ")"
            Case SqlKind.Float, SqlKind.Real : Return "DOUBLE"
            Case SqlKind.DateTime : Return "DATETIME(3)"
            Case SqlKind.DateTime2 : Return "DATETIME(6)"
            Case SqlKind.Date : Return "DATE"
            Case SqlKind.Time : Return "TIME(6)"
            Case SqlKind.VarBinary : Return "BINARY"
        End Select
        Return "CHAR"
    End Function

    Public Overrides Function ToString() As String
        Return Kind.ToString().ToLowerInvariant() & If(Length <> 0, "(" & Length & ")", "") & If(Precision > 0, "(" & Precision & "," & Scale & ")", "")
    End Function
End Class

''' <summary>Reads a request payload: little-endian numbers and UCS-2 strings.</summary>
Public Class TdsReader
    Public ReadOnly Buf As Byte()
    Public Pos As Integer
    Public Sub New(b As Byte(), Optional p As Integer = 0)
        Buf = b : Pos = p
    End Sub
    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= Buf.Length
        End Get
    End Property
    Public Function U8() As Integer
        Pos += 1 : Return Buf(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(Buf, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(Buf, Pos - 4)
    End Function
    Public Function I64() As Long
        Pos += 8 : Return BitConverter.ToInt64(Buf, Pos - 8)
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Buffer.BlockCopy(Buf, Pos, r, 0, n) : Pos += n
        Return r
    End Function
    Public Function UStr(chars As Integer) As String
        Pos += chars * 2 : Return Encoding.Unicode.GetString(Buf, Pos - chars * 2, chars * 2)
    End Function
    Public Function BVarchar() As String
        Return UStr(U8())
    End Function
    ''' <summary>Skips ALL_HEADERS (transaction descriptor etc.) at the start of a request.</summary>
    Public Sub SkipAllHeaders()
        Dim total = BitConverter.ToInt32(Buf, Pos)
        If total >= 4 AndAlso total <= Buf.Length - Pos Then Pos += total
    End Sub
End Class

''' <summary>What a TYPE_INFO said about a parameter or TVP column.</summary>
Public Class TdsTypeInfo
    Public Code As Integer
    Public MaxLen As Integer
    Public Prec As Integer
    Public Scale As Integer
    Public TypeName As String
    Public Columns As List(Of TdsTypeInfo)
    Public Flags As Integer
    Public ReadOnly Property Plp As Boolean
        Get
            Return (MaxLen = &HFFFF AndAlso (Code = &HA5 OrElse Code = &HA7 OrElse Code = &HE7)) OrElse Code = &HF1
        End Get
    End Property

    ''' <summary>The SQL Server type the client declared.</summary>
    Public Function ToTType() As TType
        Select Case Code
            Case &H30 : Return New TType(SqlKind.TinyInt)
            Case &H32, &H68 : Return TType.BitT
            Case &H34 : Return New TType(SqlKind.SmallInt)
            Case &H38 : Return TType.IntT
            Case &H7F : Return TType.BigIntT
            Case &H26 : Return New TType(If(MaxLen = 8, SqlKind.BigInt, If(MaxLen = 2, SqlKind.SmallInt, If(MaxLen = 1, SqlKind.TinyInt, SqlKind.Int))))
            Case &H3B : Return New TType(SqlKind.Real)
            Case &H3E : Return TType.FloatT
            Case &H6D : Return New TType(If(MaxLen = 4, SqlKind.Real, SqlKind.Float))
            Case &H3C, &H7A, &H6E : Return New TType(SqlKind.Money, 0, 19, 4)
            Case &H6A, &H6C, &H37, &H3F : Return New TType(SqlKind.Decimal, 0, Prec, Scale)
            Case &H3A, &H3D, &H6F : Return TType.DateTimeT
            Case &H28 : Return TType.DateT
            Case &H29 : Return TType.TimeT
            Case &H2A, &H2B : Return New TType(SqlKind.DateTime2)
            Case &HA7, &HAF, &HE7, &HEF : Return New TType(SqlKind.NVarChar, If(MaxLen = &HFFFF, -1, If(Code >= &HE7, MaxLen \ 2, MaxLen)))
            Case &H23, &H63, &HF1 : Return TType.MaxStrT
            Case &HA5, &HAD, &H22 : Return New TType(SqlKind.VarBinary, If(MaxLen = &HFFFF, -1, MaxLen))
            Case &H24 : Return New TType(SqlKind.Guid)
        End Select
        Return TType.MaxStrT
    End Function

    Public Shared Function Read(r As TdsReader) As TdsTypeInfo
        Dim t As New TdsTypeInfo With {.Code = r.U8()}
        Select Case t.Code
            Case &H1F, &H30, &H32, &H34, &H38, &H3A, &H3B, &H3C, &H3D, &H3E, &H7A, &H7F, &H28
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24, &H25, &H27, &H2D, &H2F : t.MaxLen = r.U8()
            Case &H6A, &H6C, &H37, &H3F : t.MaxLen = r.U8() : t.Prec = r.U8() : t.Scale = r.U8()
            Case &H29, &H2A, &H2B : t.Scale = r.U8()
            Case &HA5, &HAD : t.MaxLen = r.U16()
            Case &HA7, &HAF, &HE7, &HEF : t.MaxLen = r.U16() : r.Pos += 5
            Case &H22 : t.MaxLen = r.I32()
            Case &H23, &H63 : t.MaxLen = r.I32() : r.Pos += 5
            Case &HF1 : If r.U8() <> 0 Then r.BVarchar() : r.BVarchar() : r.UStr(r.U16())
            Case &HF3
                r.BVarchar() : r.BVarchar() : t.TypeName = r.BVarchar()
            ' Type codes not listed here, such as sql_variant or CLR user types, are refused with
            ' NotSupportedException, although SQL Server accepts parameters of those types.
            Case Else : Throw New NotSupportedException("TDS data type 0x" & Hex(t.Code))
        End Select
        Return t
    End Function

    Private Shared ReadOnly Base1900 As New DateTime(1900, 1, 1)

    ''' <summary>Reads one value of this type; Nothing is NULL. A TVP comes back as a list of rows.</summary>
    Public Function ReadValue(r As TdsReader) As Object
        Select Case Code
            Case &H1F : Return Nothing
            Case &H30 : Return CByte(r.U8())
            Case &H32 : Return r.U8() <> 0
            Case &H34 : Return BitConverter.ToInt16(r.Bytes(2), 0)
            Case &H38 : Return r.I32()
            Case &H7F : Return r.I64()
            Case &H3B : Return BitConverter.ToSingle(r.Bytes(4), 0)
            Case &H3E : Return BitConverter.ToDouble(r.Bytes(8), 0)
            Case &H3C : Return Money8(r)
            Case &H7A : Return CDec(r.I32()) / 10000D
            Case &H3D : Return DateTime8(r)
            Case &H3A : Dim d = r.U16(), m = r.U16() : Return Base1900.AddDays(d).AddMinutes(m)
            Case &H28
                If r.U8() = 0 Then Return Nothing
                Return New DateTime(1, 1, 1).AddDays(Int3(r))
            Case &H29, &H2A, &H2B
                Dim n = r.U8()
                If n = 0 Then Return Nothing
                Dim tl = If(Scale <= 2, 3, If(Scale <= 4, 4, 5))
                Dim ticks As Long = 0
                For i = 0 To tl - 1 : ticks = ticks Or (CLng(r.U8()) << (8 * i)) : Next
                For i = Scale To 6 : ticks *= 10 : Next
                If Code = &H29 Then Return New TimeSpan(ticks)
                Dim d = New DateTime(1, 1, 1).AddDays(Int3(r)).AddTicks(ticks)
                ' The two-byte offset is skipped, so a datetimeoffset parameter arrives as its UTC
                ' date and time with the offset dropped.
                If Code = &H2B Then r.Pos += 2
                Return d
            Case &HF3 : Return ReadTvp(r)
        End Select
        Dim data As Byte()
        If Plp Then
            Dim total = r.I64()
            If total = -1 Then Return Nothing
            Dim ms As New MemoryStream
            Do
                Dim n = r.I32()
                If n = 0 Then Exit Do
                ms.Write(r.Buf, r.Pos, n) : r.Pos += n
            Loop
            data = ms.ToArray()
        ElseIf Code = &HA5 OrElse Code = &HA7 OrElse Code = &HAD OrElse Code = &HAF OrElse Code = &HE7 OrElse Code = &HEF Then
            Dim n = r.U16()
            If n = &HFFFF Then Return Nothing
            data = r.Bytes(n)
        ElseIf Code = &H22 OrElse Code = &H23 OrElse Code = &H63 Then
            Dim n = r.I32()
            If n = -1 Then Return Nothing
            data = r.Bytes(n)
        Else
            Dim n = r.U8()
            If n = 0 Then Return Nothing
            Select Case Code
                Case &H26
                    Select Case n
                        Case 1 : Return CByte(r.U8())
                        Case 2 : Return BitConverter.ToInt16(r.Bytes(2), 0)
                        Case 4 : Return r.I32()
                        Case Else : Return r.I64()
                    End Select
                Case &H68 : Return r.U8() <> 0
                Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(r.Bytes(4), 0)), BitConverter.ToDouble(r.Bytes(8), 0))
                Case &H6E : Return If(n = 4, CDec(r.I32()) / 10000D, Money8(r))
                Case &H6F
                    If n = 8 Then Return DateTime8(r)
                    Dim d = r.U16(), m = r.U16() : Return Base1900.AddDays(d).AddMinutes(m)
                Case &H6A, &H6C, &H37, &H3F
                    Dim positive = r.U8() = 1
                    Dim mag = r.Bytes(n - 1)
                    Dim ints(3) As Integer
                    For i = 0 To mag.Length - 1 : ints(i \ 4) = ints(i \ 4) Or (CInt(mag(i)) << (8 * (i Mod 4))) : Next
                    ' A decimal value with more digits than System.Decimal holds throws
                    ' OverflowException at .Value, while SQL Server accepts up to 38 digits.
                    Return New SqlDecimal(CByte(Math.Max(Prec, 1)), CByte(Scale), positive, ints).Value
                Case &H24 : Return New Guid(r.Bytes(16))
            End Select
            data = r.Bytes(n)
        End If
        Select Case Code
            Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(data)
            Case &HA7, &HAF, &H23, &H27, &H2F : Return Encoding.GetEncoding(28591).GetString(data)
            Case &HF1 : Return Encoding.Unicode.GetString(data)
        End Select
        Return data
    End Function

    Private Shared Function Int3(r As TdsReader) As Integer
        Return r.U8() Or (r.U8() << 8) Or (r.U8() << 16)
    End Function
    Private Shared Function Money8(r As TdsReader) As Decimal
        Dim hi = CLng(r.I32()), lo = CLng(CUInt(r.I32() And &HFFFFFFFFL))
        Return CDec((hi << 32) Or lo) / 10000D
    End Function
    Private Shared Function DateTime8(r As TdsReader) As DateTime
        Dim days = r.I32(), ticks = CUInt(r.I32() And &HFFFFFFFFL)
        Return Base1900.AddDays(days).AddMilliseconds(Math.Round(ticks / 0.3))
    End Function

    ''' <summary>A table-valued parameter: the column types go into Columns, the rows come back.</summary>
    Private Function ReadTvp(r As TdsReader) As List(Of Object())
        Dim n = r.U16()
        Columns = New List(Of TdsTypeInfo)
        If n <> &HFFFF Then
            For i = 1 To n
                r.I32()
                Dim flags = r.U16()
                Dim c = Read(r)
                c.Flags = flags
                r.BVarchar()
                Columns.Add(c)
            Next
        End If
        Do
            Dim tok = r.U8()
            If tok = 0 Then Exit Do
            Dim cnt = r.U16()
            r.Pos += cnt * If(tok = &H10, 3, 2)
        Loop
        Dim rows As New List(Of Object())
        While r.U8() = 1
            Dim row(Columns.Count - 1) As Object
            For i = 0 To Columns.Count - 1
                If (Columns(i).Flags And &H200) = 0 Then row(i) = Columns(i).ReadValue(r)
            Next
            rows.Add(row)
        End While
        Return rows
    End Function
End Class

''' <summary>Builds a response message out of tokens.</summary>
Public Class TokenWriter
    Private ms As New MemoryStream
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}   ' SQL_Latin1_General_CP1_CI_AS

    Public ReadOnly Property Length As Long
        Get
            Return ms.Length
        End Get
    End Property
    Public Function ToArray() As Byte()
        Return ms.ToArray()
    End Function
    Public Sub Clear()
        ms = New MemoryStream()
    End Sub
    Public Sub B(v As Integer)
        ms.WriteByte(CByte(v And 255))
    End Sub
    Public Sub Raw(data As Byte())
        ms.Write(data, 0, data.Length)
    End Sub
    Public Sub U16(v As Integer)
        B(v) : B(v >> 8)
    End Sub
    Public Sub I32(v As Integer)
        Raw(BitConverter.GetBytes(v))
    End Sub
    Public Sub I64(v As Long)
        Raw(BitConverter.GetBytes(v))
    End Sub
    Public Sub BVarchar(s As String)
        s = If(s, "")
        If s.Length > 255 Then s = s.Substring(0, 255)
        B(s.Length) : Raw(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarchar(s As String)
        s = If(s, "")
        U16(s.Length) : Raw(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub EnvChange(type As Integer, newValue As String, oldValue As String)
        Dim nv = Encoding.Unicode.GetBytes(newValue), ov = Encoding.Unicode.GetBytes(oldValue)
        B(&HE3) : U16(3 + nv.Length + ov.Length) : B(type)
        B(newValue.Length) : Raw(nv) : B(oldValue.Length) : Raw(ov)
    End Sub
    Public Sub EnvChangeBytes(type As Integer, newValue As Byte(), oldValue As Byte())
        B(&HE3) : U16(3 + newValue.Length + oldValue.Length) : B(type)
        B(newValue.Length) : Raw(newValue) : B(oldValue.Length) : Raw(oldValue)
    End Sub
    Public Sub LoginAck(tdsVersion As Byte())
        Dim name = "Microsoft SQL Server"
        B(&HAD) : U16(1 + 4 + 1 + name.Length * 2 + 4) : B(1) : Raw(tdsVersion) : BVarchar(name)
        B(15) : B(0) : B(&H7) : B(&HD0)
    End Sub
    Public Sub Done(token As Integer, status As Integer, curCmd As Integer, rows As Long)
        B(token) : U16(status) : U16(curCmd) : I64(rows)
    End Sub
    ''' <summary>ERROR (0xAA) or INFO (0xAB).</summary>
    Public Sub Message(isError As Boolean, number As Integer, state As Integer, cls As Integer, text As String, proc As String, line As Integer)
        Dim server = "GALBEREN"
        text = If(text, "")
        If text.Length > 4000 Then text = text.Substring(0, 4000)
        proc = If(proc, "")
        B(If(isError, &HAA, &HAB))
        U16(4 + 1 + 1 + 2 + text.Length * 2 + 1 + server.Length * 2 + 1 + proc.Length * 2 + 4)
        I32(number) : B(state) : B(cls) : UsVarchar(text) : BVarchar(server) : BVarchar(proc) : I32(line)
    End Sub
    Public Sub ReturnStatus(v As Integer)
        B(&H79) : I32(v)
    End Sub
    Public Sub ReturnValue(ordinal As Integer, name As String, t As TType, v As Object)
        B(&HAC) : U16(ordinal) : BVarchar(name) : B(1) : I32(0) : U16(1)
        TypeInfo(t) : Value(t, v)
    End Sub
    Public Sub ColMetadata(names As IList(Of String), types As IList(Of TType))
        B(&H81) : U16(names.Count)
        For i = 0 To names.Count - 1
            ' Every column is sent with the same fixed flags, which mark it nullable whatever the
            ' MariaDB column allows. SQL Server sends each column's own nullability.
            I32(0) : U16(&H9) : TypeInfo(types(i)) : BVarchar(names(i))
        Next
    End Sub
    Public Sub Row(types As IList(Of TType), values As Object())
        B(&HD1)
        For i = 0 To types.Count - 1 : Value(types(i), values(i)) : Next
    End Sub

    Private Shared Function DecLen(prec As Integer) As Integer
        Return If(prec <= 9, 5, If(prec <= 19, 9, If(prec <= 28, 13, 17)))
    End Function
    Private Shared Function IntLen(k As SqlKind) As Integer
        Return If(k = SqlKind.BigInt, 8, If(k = SqlKind.SmallInt, 2, If(k = SqlKind.TinyInt, 1, 4)))
    End Function

    Public Sub TypeInfo(t As TType)
        Select Case t.Kind
            Case SqlKind.Int, SqlKind.BigInt, SqlKind.SmallInt, SqlKind.TinyInt : B(&H26) : B(IntLen(t.Kind))
            Case SqlKind.Bit : B(&H68) : B(1)
            ' money is sent as decimal (0x6A) with its precision and scale, so the client sees
            ' decimal(19,4) or decimal(10,4) rather than the money type SQL Server would send.
            Case SqlKind.Decimal, SqlKind.Money : B(&H6A) : B(DecLen(t.Precision)) : B(t.Precision) : B(t.Scale)
            Case SqlKind.Float : B(&H6D) : B(8)
            Case SqlKind.Real : B(&H6D) : B(4)
            Case SqlKind.DateTime : B(&H6F) : B(8)
            ' datetime2 here and time below always go out with scale 7, whatever scale the column
            ' or variable was declared with.
            Case SqlKind.DateTime2 : B(&H2A) : B(7)
            Case SqlKind.Date : B(&H28)
            Case SqlKind.Time : B(&H29) : B(7)
            Case SqlKind.Guid : B(&H24) : B(16)
            Case SqlKind.VarBinary : B(&HA5) : U16(If(t.Length < 0 OrElse t.Length > 8000, &HFFFF, Math.Max(t.Length, 1)))
            ' Every character type, varchar and text included, goes out as nvarchar with one fixed
            ' collation, where SQL Server would send single-byte types for the non-Unicode ones.
            Case Else : B(&HE7) : U16(If(t.Length < 0 OrElse t.Length > 4000, &HFFFF, Math.Max(t.Length, 1) * 2)) : Raw(Collation)
        End Select
    End Sub

    Private Shared ReadOnly Base1900 As New DateTime(1900, 1, 1)

    Public Sub Value(t As TType, v As Object)
        If TypeOf v Is DBNull Then v = Nothing
        Select Case t.Kind
            Case SqlKind.Int, SqlKind.BigInt, SqlKind.SmallInt, SqlKind.TinyInt
                If v Is Nothing Then B(0) : Return
                Dim n = IntLen(t.Kind), l = Convert.ToInt64(v)
                B(n) : Raw(BitConverter.GetBytes(l).Take(n).ToArray())
            Case SqlKind.Bit
                If v Is Nothing Then B(0) Else B(1) : B(If(Convert.ToBoolean(v), 1, 0))
            Case SqlKind.Decimal, SqlKind.Money
                If v Is Nothing Then B(0) : Return
                Dim sd = SqlDecimal.ConvertToPrecScale(New SqlDecimal(Convert.ToDecimal(v)), t.Precision, t.Scale)
                Dim n = DecLen(t.Precision)
                B(n) : B(If(sd.IsPositive, 1, 0))
                Dim data = sd.Data
                For i = 0 To n - 2 : B(data(i \ 4) >> (8 * (i Mod 4))) : Next
            Case SqlKind.Float
                If v Is Nothing Then B(0) Else B(8) : Raw(BitConverter.GetBytes(Convert.ToDouble(v)))
            Case SqlKind.Real
                If v Is Nothing Then B(0) Else B(4) : Raw(BitConverter.GetBytes(Convert.ToSingle(v)))
            Case SqlKind.DateTime
                If v Is Nothing Then B(0) : Return
                Dim d = CDate(v)
                Dim days = CInt((d.Date - Base1900).TotalDays)
                Dim ticks = CLng(Math.Round(d.TimeOfDay.Ticks / 10000.0 * 0.3))
                If ticks >= 25920000 Then days += 1 : ticks = 0
                B(8) : I32(days) : I32(CInt(ticks))
            Case SqlKind.DateTime2, SqlKind.Date, SqlKind.Time
                If v Is Nothing Then B(0) : Return
                Dim d As DateTime, tod As Long
                If TypeOf v Is TimeSpan Then
                    tod = DirectCast(v, TimeSpan).Ticks Mod TimeSpan.TicksPerDay
                Else
                    d = CDate(v) : tod = d.TimeOfDay.Ticks
                End If
                Dim days = CInt((d.Date - DateTime.MinValue).TotalDays)
                B(If(t.Kind = SqlKind.Date, 3, If(t.Kind = SqlKind.Time, 5, 8)))
                If t.Kind <> SqlKind.Date Then Raw(BitConverter.GetBytes(tod).Take(5).ToArray())
                If t.Kind <> SqlKind.Time Then Raw(BitConverter.GetBytes(days).Take(3).ToArray())
            Case SqlKind.Guid
                If v Is Nothing Then B(0) Else B(16) : Raw(If(TypeOf v Is Guid, DirectCast(v, Guid), New Guid(v.ToString())).ToByteArray())
            Case Else
                Dim data As Byte() = Nothing
                If v IsNot Nothing Then data = If(TypeOf v Is Byte(), DirectCast(v, Byte()), Encoding.Unicode.GetBytes(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
                If t.Kind = SqlKind.NVarChar AndAlso TypeOf v Is Byte() Then data = Encoding.Unicode.GetBytes(Encoding.UTF8.GetString(DirectCast(v, Byte())))
                Dim isMax = t.Length < 0 OrElse t.Length > If(t.Kind = SqlKind.VarBinary, 8000, 4000)
                If Not isMax Then
                    If data Is Nothing Then U16(&HFFFF) Else U16(data.Length) : Raw(data)
                ElseIf data Is Nothing Then
                    I64(-1)
                Else
                    I64(data.Length)
                    If data.Length > 0 Then I32(data.Length) : Raw(data)
                    I32(0)
                End If
        End Select
    End Sub
End Class

''' <summary>Reads and writes whole TDS messages over a socket, splitting them into packets.</summary>
Public Class TdsPackets
    Private ReadOnly s As Stream
    Public PacketSize As Integer = 4096
    Public Spid As Integer
    Private packetId As Integer = 1

    Public Sub New(stream As Stream, spid As Integer)
        s = stream : Me.Spid = spid
    End Sub

    Private Function ReadFull(b As Byte(), n As Integer) As Boolean
        Dim off = 0
        While off < n
            Dim k = s.Read(b, off, n - off)
            If k <= 0 Then Return False
            off += k
        End While
        Return True
    End Function

    ''' <summary>One message (packets up to the one marked end-of-message); Nothing when the client has gone.</summary>
    Public Function Read(ByRef type As Integer, ByRef status As Integer) As Byte()
        Dim ms As New MemoryStream, hdr(7) As Byte, first = True
        Do
            If Not ReadFull(hdr, 8) Then Return Nothing
            Dim len = hdr(2) * 256 + hdr(3)
            If first Then type = hdr(0) : status = hdr(1) : first = False
            If len > 8 Then
                Dim body(len - 9) As Byte
                If Not ReadFull(body, len - 8) Then Return Nothing
                ms.Write(body, 0, len - 8)
            End If
            If (hdr(1) And 1) <> 0 Then Exit Do
        Loop
        Return ms.ToArray()
    End Function

    Public Sub Write(type As Integer, data As Byte())
        Dim max = PacketSize - 8, off = 0
        Do
            Dim n = Math.Min(max, data.Length - off)
            Dim p(n + 7) As Byte
            p(0) = CByte(type) : p(1) = CByte(If(off + n >= data.Length, 1, 0))
            p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And 255)
            p(4) = CByte((Spid >> 8) And 255) : p(5) = CByte(Spid And 255) : p(6) = CByte(packetId) : p(7) = 0
            packetId = (packetId + 1) Mod 256
            Buffer.BlockCopy(data, off, p, 8, n)
            s.Write(p, 0, p.Length)
            off += n
        Loop While off < data.Length
        s.Flush()
    End Sub
End Class
