' SQL Server stand-in for GalbeRen: values — literals for MariaDB, T-SQL conversions, date text.
Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>An error the client sees as a SqlException with this number.</summary>
Public Class TsqlError
    Inherits Exception
    Public ReadOnly Number As Integer, Severity As Integer, State As Integer
    Public Sub New(number As Integer, message As String, Optional severity As Integer = 16, Optional state As Integer = 1)
        MyBase.New(message)
        Me.Number = number : Me.Severity = severity : Me.State = state
    End Sub
End Class

Public Module Values
    Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Public ReadOnly Base1900 As New DateTime(1900, 1, 1)

    ''' <summary>A string literal for MariaDB (sql_mode NO_BACKSLASH_ESCAPES: only the quote doubles).</summary>
    Public Function Q(s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    ''' <summary>A quoted MariaDB identifier.</summary>
    Public Function BQ(s As String) As String
        Return "`" & s.Replace("`", "``") & "`"
    End Function

    ''' <summary>A value as a MariaDB literal of the given T-SQL type (Nothing: by the value's own type).</summary>
    Public Function Lit(v As Object, Optional t As TType = Nothing) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return "NULL"
        If TypeOf v Is String Then Return Q(DirectCast(v, String))
        If TypeOf v Is Boolean Then Return If(DirectCast(v, Boolean), "1", "0")
        If TypeOf v Is DateTime Then
            Dim d = DirectCast(v, DateTime)
            If t IsNot Nothing AndAlso t.Kind = SqlKind.Date Then Return "DATE'" & d.ToString("yyyy-MM-dd", Inv) & "'"
            Return "TIMESTAMP'" & d.ToString("yyyy-MM-dd HH:mm:ss.ffffff", Inv) & "'"
        End If
        If TypeOf v Is TimeSpan Then
            Dim ts = DirectCast(v, TimeSpan)
            Return "TIME'" & CInt(Math.Floor(ts.TotalHours)).ToString(Inv) & ":" & ts.Minutes.ToString("00") & ":" & ts.Seconds.ToString("00") & "." & (ts.Ticks Mod 10000000 \ 10).ToString("000000") & "'"
        End If
        If TypeOf v Is Double OrElse TypeOf v Is Single Then
            Dim d = Convert.ToDouble(v)
            Return If(Double.IsNaN(d) OrElse Double.IsInfinity(d), "NULL", d.ToString("R", Inv))
        End If
        If TypeOf v Is Byte() Then
            Dim b = DirectCast(v, Byte())
            Return If(b.Length = 0, "''", "X'" & BitConverter.ToString(b).Replace("-", "") & "'")
        End If
        If TypeOf v Is Guid Then Return Q(v.ToString())
        Return Convert.ToString(v, Inv)
    End Function

    Private ReadOnly DateRx As New Regex("^\s*(?:(?<y>\d{4})[-/.](?<m>\d{1,2})[-/.](?<d>\d{1,2})|(?<d>\d{1,2})[-/.](?<m>\d{1,2})[-/.](?<y>\d{4})|(?<y>\d{4})(?<m>\d{2})(?<d>\d{2}))" &
        "(?:[ T]+(?<H>\d{1,2}):(?<M>\d{2})(?::(?<S>\d{2})(?:[.:,](?<F>\d{1,7}))?)?\s*(?<p>[ap]\.?\s*m\.?)?)?\s*$", RegexOptions.IgnoreCase)
    Private ReadOnly TimeRx As New Regex("^\s*(?<H>\d{1,2}):(?<M>\d{2})(?::(?<S>\d{2})(?:[.:,](?<F>\d{1,7}))?)?\s*(?<p>[ap]\.?\s*m\.?)?\s*$", RegexOptions.IgnoreCase)

    ''' <summary>Date text as the program's SQL Server login read it: yyyy/MM/dd, yyyy-MM-dd, yyyyMMdd or day-first
    ''' dd/MM/yyyy (month-first when monthFirst), with an optional time (24 h, or with a. m./p. m.).</summary>
    Public Function ParseDate(s As String, Optional monthFirst As Boolean = False) As DateTime?
        If s Is Nothing Then Return Nothing
        If s.Trim() = "" Then Return Base1900
        Dim m = DateRx.Match(s)
        Dim y As Integer, mo As Integer, d As Integer
        If m.Success Then
            y = CInt(m.Groups("y").Value) : mo = CInt(m.Groups("m").Value) : d = CInt(m.Groups("d").Value)
            If monthFirst AndAlso s.Trim().IndexOfAny({"/"c, "-"c, "."c}) < 4 Then Dim x = mo : mo = d : d = x
        Else
            m = TimeRx.Match(s)
            If Not m.Success Then
                Dim r As DateTime
                If DateTime.TryParse(s, Inv, DateTimeStyles.None, r) Then Return r
                Return Nothing
            End If
            y = 1900 : mo = 1 : d = 1
        End If
        If mo < 1 OrElse mo > 12 OrElse d < 1 OrElse d > DateTime.DaysInMonth(y, mo) Then Return Nothing
        Dim res = New DateTime(y, mo, d)
        If m.Groups("H").Success Then
            Dim h = CInt(m.Groups("H").Value)
            Dim p = m.Groups("p").Value.ToLowerInvariant()
            If p.StartsWith("p") AndAlso h < 12 Then h += 12
            If p.StartsWith("a") AndAlso h = 12 Then h = 0
            res = res.AddHours(h).AddMinutes(CInt(m.Groups("M").Value))
            If m.Groups("S").Success Then res = res.AddSeconds(CInt(m.Groups("S").Value))
            If m.Groups("F").Success Then res = res.AddTicks(CLng(m.Groups("F").Value.PadRight(7, "0"c)))
        End If
        Return res
    End Function

    Private Function ConvFail(v As Object, t As TType) As TsqlError
        If t.IsDate OrElse t.Kind = SqlKind.Time Then Return New TsqlError(241, "Conversion failed when converting date and/or time from character string.")
        Return New TsqlError(245, "Conversion failed when converting the nvarchar value '" & Convert.ToString(v, Inv) & "' to data type " & t.Kind.ToString().ToLowerInvariant() & ".")
    End Function

    ''' <summary>Converts a value to a T-SQL type the way an assignment to a variable of that type does.</summary>
    Public Function Coerce(v As Object, t As TType) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
        If t Is Nothing Then Return v
        Dim s = TryCast(v, String)
        If TypeOf v Is Byte() AndAlso t.Kind <> SqlKind.VarBinary Then s = Encoding.UTF8.GetString(DirectCast(v, Byte())) : v = s
        Select Case t.Kind
            Case SqlKind.Int, SqlKind.BigInt, SqlKind.SmallInt, SqlKind.TinyInt
                Dim l As Long
                If s IsNot Nothing Then
                    Dim dd As Decimal
                    If s.Trim() = "" Then
                        l = 0
                    ElseIf Not Long.TryParse(s.Trim(), NumberStyles.Integer, Inv, l) Then
                        If Not Decimal.TryParse(s.Trim(), NumberStyles.Float, Inv, dd) Then Throw ConvFail(v, t)
                        ' A string such as '1.5' is parsed as a decimal and truncated to 1 here,
                        ' unlike SQL Server, which fails converting such a string to int.
                        l = CLng(Math.Truncate(dd))
                    End If
                ElseIf TypeOf v Is Boolean Then
                    l = If(DirectCast(v, Boolean), 1, 0)
                ElseIf TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal Then
                    l = CLng(Math.Truncate(Convert.ToDecimal(v)))
                ElseIf TypeOf v Is DateTime Then
                    l = CLng(Math.Floor((DirectCast(v, DateTime) - Base1900).TotalDays))
                Else
                    l = Convert.ToInt64(v)
                End If
                If t.Kind = SqlKind.BigInt Then Return l
                ' Only the int range is checked, so SmallInt and TinyInt accept any int value,
                ' unlike SQL Server, which raises arithmetic overflow beyond their own ranges.
                If l > Integer.MaxValue OrElse l < Integer.MinValue Then Throw New TsqlError(8115, "Arithmetic overflow error converting expression to data type int.")
                Return CInt(l)
            Case SqlKind.Bit
                If s IsNot Nothing Then
                    Select Case s.Trim().ToLowerInvariant()
                        Case "true", "1" : Return True
                        Case "false", "0", "" : Return False
                    End Select
                    Throw ConvFail(v, t)
                End If
                If TypeOf v Is Boolean Then Return v
                Return Convert.ToDecimal(v) <> 0
            Case SqlKind.Decimal, SqlKind.Money
                Dim d As Decimal
                If s IsNot Nothing Then
                    If s.Trim() = "" Then Throw ConvFail(v, t)
                    If Not Decimal.TryParse(s.Trim(), NumberStyles.Float, Inv, d) Then Throw ConvFail(v, t)
                ElseIf TypeOf v Is Boolean Then
                    d = If(DirectCast(v, Boolean), 1D, 0D)
                Else
                    d = Convert.ToDecimal(v)
                End If
                ' Only the scale is applied and the precision is never checked, unlike SQL Server,
                ' which raises arithmetic overflow when a value exceeds the declared precision.
                Return Math.Round(d, Math.Min(t.Scale, 28), MidpointRounding.AwayFromZero)
            Case SqlKind.Float, SqlKind.Real
                If s IsNot Nothing Then
                    Dim d As Double
                    If s.Trim() = "" Then Return 0.0
                    If Not Double.TryParse(s.Trim(), NumberStyles.Float, Inv, d) Then Throw ConvFail(v, t)
                    Return d
                End If
                If TypeOf v Is Boolean Then Return If(DirectCast(v, Boolean), 1.0, 0.0)
                Return Convert.ToDouble(v)
            Case SqlKind.DateTime, SqlKind.DateTime2, SqlKind.Date
                Dim d As DateTime
                If TypeOf v Is DateTime Then
                    d = DirectCast(v, DateTime)
                ElseIf TypeOf v Is TimeSpan Then
                    d = Base1900.Add(DirectCast(v, TimeSpan))
                ElseIf s IsNot Nothing Then
                    Dim p = ParseDate(s)
                    If Not p.HasValue Then Throw ConvFail(v, t)
                    d = p.Value
                ElseIf TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Integer OrElse TypeOf v Is Long Then
                    ' Numbers are also accepted for the date type here, unlike SQL Server, which
                    ' does not allow explicit conversion from int to date. Times for datetime keep
                    ' full tick precision instead of rounding to 1/300 of a second.
                    d = Base1900.AddDays(Convert.ToDouble(v))
                Else
                    Throw ConvFail(v, t)
                End If
                Return If(t.Kind = SqlKind.Date, d.Date, d)
            Case SqlKind.Time
                If TypeOf v Is TimeSpan Then Return v
                If TypeOf v Is DateTime Then Return DirectCast(v, DateTime).TimeOfDay
                If s IsNot Nothing Then
                    Dim p = ParseDate(s)
                    If Not p.HasValue Then Throw ConvFail(v, t)
                    Return p.Value.TimeOfDay
                End If
                Throw ConvFail(v, t)
            Case SqlKind.NVarChar
                If s Is Nothing Then
                    If TypeOf v Is DateTime Then
                        ' Dates become ISO text here, unlike SQL Server, whose default conversion
                        ' of datetime to nvarchar gives text such as "Jan  1 1900 12:00AM".
                        s = DirectCast(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
                    ElseIf TypeOf v Is Boolean Then
                        s = If(DirectCast(v, Boolean), "1", "0")
                    ElseIf TypeOf v Is Double Then
                        s = DirectCast(v, Double).ToString("R", Inv)
                    Else
                        s = Convert.ToString(v, Inv)
                    End If
                End If
                If t.Length > 0 AndAlso s.Length > t.Length Then s = s.Substring(0, t.Length)
                Return s
            Case SqlKind.VarBinary
                If TypeOf v Is Byte() Then Return v
                Return Encoding.UTF8.GetBytes(Convert.ToString(v, Inv))
            Case SqlKind.Guid
                ' Text that is not a valid GUID throws .NET's FormatException here instead of a
                ' TsqlError.
                Return If(TypeOf v Is Guid, v, New Guid(Convert.ToString(v, Inv)))
        End Select
        Return v
    End Function

    ''' <summary>The SQL Server type of a .NET value (a parameter bound without a declaration).</summary>
    Public Function TypeOfValue(v As Object) As TType
        ' Short and Byte map to int here, unlike SqlClient, which infers smallint and tinyint for
        ' them.
        If TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return TType.IntT
        If TypeOf v Is Long Then Return TType.BigIntT
        If TypeOf v Is Boolean Then Return TType.BitT
        If TypeOf v Is Decimal Then Return New TType(SqlKind.Decimal, 0, 38, Math.Min(28, (Decimal.GetBits(DirectCast(v, Decimal))(3) >> 16) And 255))
        If TypeOf v Is Double OrElse TypeOf v Is Single Then Return TType.FloatT
        If TypeOf v Is DateTime Then Return TType.DateTimeT
        If TypeOf v Is TimeSpan Then Return TType.TimeT
        If TypeOf v Is Byte() Then Return New TType(SqlKind.VarBinary, -1)
        Return TType.MaxStrT
    End Function

    ''' <summary>CRC-32 as MariaDB's CRC32() computes it: object ids of OBJECT_ID and sys.objects.</summary>
    Public Function Crc32(s As String) As Long
        ' Object ids come from a CRC of the lowercased name here, while SQL Server assigns object
        ' ids on its own.
        Dim c As UInteger = &HFFFFFFFFUI
        For Each b In Encoding.UTF8.GetBytes(s.ToLowerInvariant())
            c = c Xor b
            For k = 0 To 7
                c = If((c And 1UI) <> 0, (c >> 1) Xor &HEDB88320UI, c >> 1)
            Next
        Next
        Return CLng(c Xor &HFFFFFFFFUI)
    End Function
End Module
