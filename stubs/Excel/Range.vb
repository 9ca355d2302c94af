' Stand-in for Microsoft Office Excel's interop, written for GalbeRen: a range of cells and its
' font, fill, borders and conditional formats, kept in the sheet's ClosedXML cells.
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>Rows R1 to R2 and columns C1 to C2 of a sheet; whole rows or columns reach the sheet's edge.</summary>
    Public Class Range
        Friend Const MaxRow As Integer = 1048576, MaxCol As Integer = 16384
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly R1, C1, R2, C2 As Integer
        ' What a lone index counts in Item: "c" cells (row by row), "r" rows, "k" columns.
        Private ReadOnly Kind As Char

        Friend Sub New(sheet As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, Optional kind As Char = "c"c)
            Me.Sheet = sheet
            Me.R1 = Math.Min(r1, r2) : Me.R2 = Math.Min(Math.Max(r1, r2), MaxRow)
            Me.C1 = Math.Min(c1, c2) : Me.C2 = Math.Min(Math.Max(c1, c2), MaxCol)
            Me.Kind = kind
        End Sub

        Private ReadOnly Property Ws As IXLWorksheet
            Get
                Return Sheet.Ws
            End Get
        End Property

        Private ReadOnly Property X As IXLRange
            Get
                Return Ws.Range(R1, C1, R2, C2)
            End Get
        End Property

        Private ReadOnly Property WholeColumns As Boolean
            Get
                Return R1 = 1 AndAlso R2 = MaxRow
            End Get
        End Property

        Private ReadOnly Property WholeRows As Boolean
            Get
                Return C1 = 1 AndAlso C2 = MaxCol
            End Get
        End Property

        ''' <summary>The style to change; whole columns and rows through the sheet's columns and rows, not cell by cell.</summary>
        Private Function Style() As IXLStyle
            If WholeColumns AndAlso WholeRows Then Return Ws.Style
            If WholeColumns Then Return Ws.Columns(C1, C2).Style
            If WholeRows Then Return Ws.Rows(R1, R2).Style
            Return X.Style
        End Function

        Private Sub Touched()
            Sheet.Book.App.Changed = True
        End Sub

        ' ---- Parts of the range ----

        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                If ColumnIndex IsNot Nothing Then
                    Dim c = If(TypeOf ColumnIndex Is String AndAlso Not IsNumeric(ColumnIndex), XLHelper.GetColumnNumberFromLetter(ColumnIndex), CInt(ColumnIndex))
                    Return New Range(Sheet, R1 + CInt(RowIndex) - 1, C1 + c - 1, R1 + CInt(RowIndex) - 1, C1 + c - 1)
                End If
                If Kind = "r"c Then Return Rows(RowIndex)
                If Kind = "k"c Then Return Columns(RowIndex)
                Dim n = CInt(RowIndex) - 1, w = C2 - C1 + 1
                Return New Range(Sheet, R1 + n \ w, C1 + n Mod w, R1 + n \ w, C1 + n Mod w)
            End Get
            Set(value As Object)
                DirectCast(Item(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Sheet, R1, C1, R2, C2)
            End Get
        End Property

        ''' <summary>The rows; Rows(n) is the n-th, Rows("1:11") rows 1 to 11 of the range.</summary>
        Public ReadOnly Property Rows(Optional RowIndex As Object = Nothing) As Range
            Get
                If RowIndex Is Nothing Then Return New Range(Sheet, R1, C1, R2, C2, "r"c)
                If TypeOf RowIndex Is String AndAlso Not IsNumeric(RowIndex) Then Return Range(RowIndex)
                Return New Range(Sheet, R1 + CInt(RowIndex) - 1, C1, R1 + CInt(RowIndex) - 1, C2)
            End Get
        End Property

        ''' <summary>The columns; Columns(n) is the n-th, Columns("H:H") or Columns("A") by letter.</summary>
        Public ReadOnly Property Columns(Optional ColumnIndex As Object = Nothing) As Range
            Get
                If ColumnIndex Is Nothing Then Return New Range(Sheet, R1, C1, R2, C2, "k"c)
                If TypeOf ColumnIndex Is String AndAlso Not IsNumeric(ColumnIndex) Then Return Range(If(CStr(ColumnIndex).Contains(":"), ColumnIndex, ColumnIndex & ":" & ColumnIndex))
                Return New Range(Sheet, R1, C1 + CInt(ColumnIndex) - 1, R2, C1 + CInt(ColumnIndex) - 1)
            End Get
        End Property

        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(Sheet, 1, C1, MaxRow, C2, "k"c)
            End Get
        End Property

        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(Sheet, R1, 1, R2, MaxCol, "r"c)
            End Get
        End Property

        ''' <summary>
        ''' From Cell1 to Cell2: ranges, or addresses such as "A1", "B2:D5", "A:Z" or "1:11" read from
        ''' this range's top-left cell.
        ''' </summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim a = Area(Cell1), b = If(Cell2 Is Nothing, a, Area(Cell2))
                Return New Range(Sheet, Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2))
            End Get
        End Property

        Private Function Area(v As Object) As Range
            If TypeOf v Is Range Then Return v
            Dim m = Regex.Match(CStr(v).Replace("$", "").Trim(), "^([A-Za-z]*)(\d*)(?::([A-Za-z]*)(\d*))?$")
            If Not m.Success OrElse m.Value = "" Then Throw New ArgumentException("Not a range address: " & CStr(v))
            Dim l1 = m.Groups(1).Value, d1 = m.Groups(2).Value
            Dim l2 = If(m.Groups(3).Success, m.Groups(3).Value, l1), d2 = If(m.Groups(4).Success, m.Groups(4).Value, d1)
            Dim ca = If(l1 = "", 1, XLHelper.GetColumnNumberFromLetter(l1)), cb = If(l1 = "", MaxCol, XLHelper.GetColumnNumberFromLetter(l2))
            Dim ra = If(d1 = "", 1, CInt(d1)), rb = If(d1 = "", MaxRow, CInt(d2))
            Return New Range(Sheet, R1 + ra - 1, C1 + ca - 1, R1 + rb - 1, C1 + cb - 1)
        End Function

        Public Function Offset(Optional RowOffset As Integer = 0, Optional ColumnOffset As Integer = 0) As Range
            Return New Range(Sheet, R1 + RowOffset, C1 + ColumnOffset, R2 + RowOffset, C2 + ColumnOffset)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return If(Kind = "r"c, R2 - R1 + 1, If(Kind = "k"c, C2 - C1 + 1, (R2 - R1 + 1) * (C2 - C1 + 1)))
            End Get
        End Property

        Public ReadOnly Property Address As String
            Get
                Dim a = "$" & XLHelper.GetColumnLetterFromNumber(C1) & "$" & R1
                Return If(R1 = R2 AndAlso C1 = C2, a, a & ":$" & XLHelper.GetColumnLetterFromNumber(C2) & "$" & R2)
            End Get
        End Property

        ''' <summary>Distance in points from the sheet's left edge.</summary>
        Public ReadOnly Property Left As Double
            Get
                Return Enumerable.Range(1, C1 - 1).Sum(Function(c) Sheet.ColumnPoints(c))
            End Get
        End Property

        ''' <summary>Distance in points from the sheet's top edge.</summary>
        Public ReadOnly Property Top As Double
            Get
                Return Enumerable.Range(1, R1 - 1).Sum(Function(r) If(Ws.Row(r).IsHidden, 0, Ws.Row(r).Height))
            End Get
        End Property

        ' ---- Values ----

        ''' <summary>One cell's value (Nothing when empty), or a 1-based 2-D array for several.</summary>
        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                ' RangeValueDataType is ignored in this stub, whereas Excel uses it to return
                ' other forms of the value, such as XML.
                Return Read(False)
            End Get
            Set(v As Object)
                Write(v)
            End Set
        End Property

        ''' <summary>As Value, but dates and times come as numbers.</summary>
        Public Property Value2 As Object
            Get
                Return Read(True)
            End Get
            Set(v As Object)
                Write(v)
            End Set
        End Property

        Public Property FormulaR1C1 As Object
            Get
                ' Excel returns a constant cell's value as it stands, and an array for a range of
                ' several cells. This stub always gives the first cell's formula with "=" put in
                ' front, even when that cell holds no formula.
                Return "=" & Ws.Cell(R1, C1).FormulaR1C1
            End Get
            Set(v As Object)
                For Each c In X.Cells()
                    c.FormulaR1C1 = CStr(v)
                Next
                Touched()
            End Set
        End Property

        Private Function Read(numbers As Boolean) As Object
            If R1 = R2 AndAlso C1 = C2 Then Return Plain(Ws.Cell(R1, C1).Value, numbers)
            Dim a = Array.CreateInstance(GetType(Object), {R2 - R1 + 1, C2 - C1 + 1}, {1, 1})
            For r = R1 To R2
                For c = C1 To C2
                    a.SetValue(Plain(Ws.Cell(r, c).Value, numbers), r - R1 + 1, c - C1 + 1)
                Next
            Next
            Return a
        End Function

        Private Shared Function Plain(v As XLCellValue, numbers As Boolean) As Object
            Select Case v.Type
                Case XLDataType.Blank : Return Nothing
                Case XLDataType.Text : Return v.GetText()
                Case XLDataType.Boolean : Return v.GetBoolean()
                Case XLDataType.Number : Return v.GetNumber()
                ' Error cells come back here as text made from the error value, whereas Excel's
                ' interop gives them as Integer error codes.
                Case XLDataType.Error : Return v.ToString()
                Case Else : Return If(numbers, CObj(v.GetUnifiedNumber()), DateTime.FromOADate(v.GetUnifiedNumber()))
            End Select
        End Function

        ''' <summary>
        ''' One value for every cell, or an array laid over the range (a single row or column repeats,
        ''' cells past the array get #N/A). Text starting with "=" is a formula; a leading apostrophe
        ''' keeps text as text and is not shown.
        ''' </summary>
        Private Sub Write(v As Object)
            If TypeOf v Is Range Then v = DirectCast(v, Range).Value
            Dim arr = TryCast(v, Array)
            For r = R1 To R2
                For c = C1 To C2
                    Put(Ws.Cell(r, c), If(arr Is Nothing, v, ArrayItem(arr, r - R1, c - C1)))
                Next
            Next
            Touched()
        End Sub

        Private Shared Function ArrayItem(a As Array, i As Integer, j As Integer) As Object
            If a.Rank = 1 Then
                If a.Length = 1 Then j = 0
                Return If(j < a.Length, a.GetValue(a.GetLowerBound(0) + j), XLError.NoValueAvailable)
            End If
            If a.GetLength(0) = 1 Then i = 0
            If a.GetLength(1) = 1 Then j = 0
            If i >= a.GetLength(0) OrElse j >= a.GetLength(1) Then Return XLError.NoValueAvailable
            Return a.GetValue(a.GetLowerBound(0) + i, a.GetLowerBound(1) + j)
        End Function

        Private Shared Sub Put(cell As IXLCell, v As Object)
            Dim s = TryCast(v, String)
            If s IsNot Nothing AndAlso s.Length > 1 AndAlso s(0) = "="c Then
                ' Text that fails to parse as a formula is stored as plain text in this stub,
                ' whereas Excel raises an error for it.
                Try
                    cell.Worksheet.Workbook.Evaluate(s.Substring(1))
                Catch ex As CalcEngine.ExpressionParseException ' what is no formula stays text
                    cell.Value = s
                    Return
                Catch ex As Exception ' a formula that needs its cell to be worked out
                End Try
                cell.FormulaA1 = s
                Return
            End If
            If s IsNot Nothing AndAlso s.StartsWith("'") Then v = s.Substring(1)
            If TypeOf v Is DBNull Then v = Nothing
            If TypeOf v Is Char Then v = v.ToString()
            ' An error value (#N/A past an array laid over a larger range) stays an error, not its number.
            If TypeOf v Is XLError Then cell.Value = DirectCast(v, XLError) : Return
            If v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso Not TypeOf v Is Boolean AndAlso IsNumeric(v) Then v = CDbl(v)
            cell.Value = XLCellValue.FromObject(v)
        End Sub

        ' ---- Format ----

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Style().Font)
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Style().Fill)
            End Get
        End Property

        Public ReadOnly Property Borders(Optional Index As Object = Nothing) As Border
            Get
                Return New Border(Me, If(Index Is Nothing, 0, CInt(Index)))
            End Get
        End Property

        Public ReadOnly Property FormatConditions As FormatConditions
            Get
                Return New FormatConditions(X)
            End Get
        End Property

        ''' <summary>Characters of the first cell's text, from Start (1-based), for rich-text formatting.</summary>
        Public ReadOnly Property Characters(Optional Start As Integer = 1, Optional Length As Integer = -1) As Characters
            Get
                Dim rich = Ws.Cell(R1, C1).GetRichText()
                Start = Math.Min(Math.Max(Start, 1), rich.Length)
                If Length < 0 OrElse Start - 1 + Length > rich.Length Then Length = rich.Length - Start + 1
                Return New Characters(New Font(rich.Substring(Start - 1, Length).Cast(Of IXLFontBase)().ToArray()))
            End Get
        End Property

        Private Shared ReadOnly HAligns As New Dictionary(Of Integer, XLAlignmentHorizontalValues) From {
            {XlHAlign.xlHAlignCenter, XLAlignmentHorizontalValues.Center}, {XlHAlign.xlHAlignLeft, XLAlignmentHorizontalValues.Left},
            {XlHAlign.xlHAlignRight, XLAlignmentHorizontalValues.Right}, {1, XLAlignmentHorizontalValues.General}}
        Private Shared ReadOnly VAligns As New Dictionary(Of Integer, XLAlignmentVerticalValues) From {
            {XlVAlign.xlVAlignCenter, XLAlignmentVerticalValues.Center}, {XlVAlign.xlVAlignTop, XLAlignmentVerticalValues.Top},
            {-4107, XLAlignmentVerticalValues.Bottom}}

        ''' <summary>xlCenter, xlLeft, xlRight (XlHAlign or Constants).</summary>
        Public Property HorizontalAlignment As Object
            Get
                ' A horizontal alignment missing from HAligns, such as justified, reads as 0 here.
                ' Setting one throws KeyNotFoundException, although Excel accepts it.
                Return HAligns.FirstOrDefault(Function(p) p.Value = Style().Alignment.Horizontal).Key
            End Get
            Set(value As Object)
                Style().Alignment.Horizontal = HAligns(CInt(value))
            End Set
        End Property

        Public Property VerticalAlignment As Object
            Get
                ' Only center, top and bottom are known here. Any other vertical alignment reads
                ' as 0, and setting one throws KeyNotFoundException, although Excel also takes
                ' justified and distributed.
                Return VAligns.FirstOrDefault(Function(p) p.Value = Style().Alignment.Vertical).Key
            End Get
            Set(value As Object)
                Style().Alignment.Vertical = VAligns(CInt(value))
            End Set
        End Property

        Public Property WrapText As Object
            Get
                Return Style().Alignment.WrapText
            End Get
            Set(value As Object)
                Style().Alignment.WrapText = CBool(value)
            End Set
        End Property

        Public Property IndentLevel As Object
            Get
                Return Style().Alignment.Indent
            End Get
            Set(value As Object)
                Style().Alignment.Indent = CInt(value)
            End Set
        End Property

        Public Property NumberFormat As Object
            Get
                Return Style().NumberFormat.Format
            End Get
            Set(value As Object)
                Style().NumberFormat.Format = CStr(value)
            End Set
        End Property

        ''' <summary>Width of the range's columns, in characters.</summary>
        Public Property ColumnWidth As Object
            Get
                ' Excel gives Null when the range's columns differ in width, while this stub
                ' always gives the first column's width.
                Return Ws.Column(C1).Width
            End Get
            Set(value As Object)
                Ws.Columns(C1, C2).Width = CDbl(value)
            End Set
        End Property

        ''' <summary>Height of the range's rows, in points.</summary>
        Public Property RowHeight As Object
            Get
                ' Excel gives Null when the range's rows differ in height, while this stub always
                ' gives the first row's height.
                Return Ws.Row(R1).Height
            End Get
            Set(value As Object)
                Ws.Rows(R1, R2).Height = CDbl(value)
            End Set
        End Property

        ''' <summary>Hides whole columns (or else the range's rows).</summary>
        Public Property Hidden As Object
            Get
                Return If(WholeColumns, Ws.Column(C1).IsHidden, Ws.Row(R1).IsHidden)
            End Get
            Set(value As Object)
                ' Excel only lets Hidden be set on entire rows or columns and raises an error
                ' otherwise. For any other range, this stub hides the range's rows instead.
                If WholeColumns Then
                    If CBool(value) Then Ws.Columns(C1, C2).Hide() Else Ws.Columns(C1, C2).Unhide()
                ElseIf CBool(value) Then
                    Ws.Rows(R1, R2).Hide()
                Else
                    Ws.Rows(R1, R2).Unhide()
                End If
            End Set
        End Property

        ''' <summary>xlPageBreakManual starts a new printed page at the range's first row.</summary>
        Public WriteOnly Property PageBreak As Object
            Set(value As Object)
                ' Other values, xlPageBreakNone among them, are ignored here, whereas Excel
                ' removes the manual break for xlPageBreakNone.
                If CInt(value) = XlPageBreak.xlPageBreakManual Then Ws.PageSetup.AddHorizontalPageBreak(R1 - 1)
            End Set
        End Property

        ' ---- Actions ----

        Public Sub Merge(Optional Across As Object = Nothing)
            ' Across is ignored, so the whole range is always merged into one cell, whereas Excel
            ' merges each row separately when Across is True.
            If R1 = R2 AndAlso C1 = C2 Then Return
            X.Merge()
            Touched()
        End Sub

        ''' <summary>Width of whole rows' cells, or of the range's columns, fitted to their contents.</summary>
        Public Sub AutoFit()
            If WholeRows Then
                Ws.Rows(R1, R2).AdjustToContents()
            ElseIf WholeColumns Then
                Ws.Columns(C1, C2).AdjustToContents()
            Else
                Ws.Columns(C1, C2).AdjustToContents(R1, R2)
            End If
        End Sub

        ''' <summary>Copies values and formats to Destination, or remembers the range for PasteSpecial.</summary>
        Public Sub Copy(Optional Destination As Object = Nothing)
            If Destination Is Nothing Then Sheet.Book.App.Clipboard = Me Else CopyTo(Destination)
        End Sub

        Public Sub PasteSpecial(Optional Paste As Object = Nothing, Optional Operation As Object = Nothing, Optional SkipBlanks As Object = Nothing, Optional Transpose As Object = Nothing)
            ' Paste, Operation, SkipBlanks and Transpose are ignored, so values, formats and row
            ' heights are always copied as by Copy with a destination. Excel pastes only what
            ' Paste selects and can transpose.
            TryCast(Sheet.Book.App.Clipboard, Range)?.CopyTo(Me)
        End Sub

        Friend Sub CopyTo(target As Range)
            Dim lastRow = Math.Min(R2, If(Ws.LastRowUsed(XLCellsUsedOptions.All)?.RowNumber(), 0))
            Dim lastCol = Math.Min(C2, If(Ws.LastColumnUsed(XLCellsUsedOptions.All)?.ColumnNumber(), 0))
            If lastRow < R1 OrElse lastCol < C1 Then Return
            target.Ws.Cell(target.R1, target.C1).CopyFrom(Ws.Range(R1, C1, lastRow, lastCol))
            If WholeRows Then
                For r = R1 To lastRow
                    target.Ws.Row(target.R1 + r - R1).Height = Ws.Row(r).Height
                Next
            End If
            target.Touched()
        End Sub

        ''' <summary>Deletes whole rows or columns, or else the cells, moving those below up.</summary>
        Public Sub Delete(Optional Shift As Object = Nothing)
            If WholeRows Then
                Ws.Rows(R1, R2).Delete()
            ElseIf WholeColumns Then
                Ws.Columns(C1, C2).Delete()
            Else
                ' Shift is ignored and the cells always move up, whereas Excel moves them left for
                ' xlShiftToLeft.
                X.Delete(XLShiftDeletedCells.ShiftCellsUp)
            End If
            Touched()
        End Sub

        ' ---- Colours: Excel's Color is &HBBGGRR (what RGB() gives); a System.Drawing.Color is taken too ----

        Friend Shared Function ColorOf(v As Object) As XLColor
            If TypeOf v Is Drawing.Color Then Return XLColor.FromColor(DirectCast(v, Drawing.Color))
            Dim n = CInt(v)
            Return XLColor.FromArgb(n And &HFF, (n >> 8) And &HFF, (n >> 16) And &HFF)
        End Function

        ''' <summary>Excel's 56-colour palette is ClosedXML's indexed palette from 8 on.</summary>
        Friend Shared Function IndexColor(v As Object) As XLColor
            Return If(CInt(v) > 0, XLColor.FromIndex(CInt(v) + 7), XLColor.NoColor)
        End Function

        Friend Shared Function Bgr(c As XLColor) As Integer
            ' Theme, indexed and absent colours all read as white (&HFFFFFF) here, whereas Excel
            ' gives the colour actually shown, as an RGB number.
            If c.ColorType <> XLColorType.Color Then Return &HFFFFFF
            Return CInt(c.Color.R) Or (CInt(c.Color.G) << 8) Or (CInt(c.Color.B) << 16)
        End Function
    End Class

    ''' <summary>The font of a range's cells, or of some characters of a cell's text.</summary>
    Public Class Font
        Private ReadOnly Fonts As IXLFontBase()

        Friend Sub New(ParamArray fonts As IXLFontBase())
            Me.Fonts = fonts
        End Sub

        Private ReadOnly Property F As IXLFontBase
            Get
                Return Fonts(0)
            End Get
        End Property

        Private Sub SetAll(change As Action(Of IXLFontBase))
            Array.ForEach(Fonts, change)
        End Sub

        Public Property Bold As Object
            Get
                Return F.Bold
            End Get
            Set(value As Object)
                SetAll(Sub(x) x.Bold = CBool(value))
            End Set
        End Property

        Public Property Italic As Object
            Get
                Return F.Italic
            End Get
            Set(value As Object)
                SetAll(Sub(x) x.Italic = CBool(value))
            End Set
        End Property

        Public Property Size As Object
            Get
                Return F.FontSize
            End Get
            Set(value As Object)
                SetAll(Sub(x) x.FontSize = CDbl(value))
            End Set
        End Property

        Public Property Name As Object
            Get
                Return F.FontName
            End Get
            Set(value As Object)
                SetAll(Sub(x) x.FontName = CStr(value))
            End Set
        End Property

        ''' <summary>"Bold", "Italic", "Bold Italic", "Regular" (or Spanish Excel's Negrita, Cursiva, Normal).</summary>
        Public Property FontStyle As Object
            Get
                Return If(F.Bold, If(F.Italic, "Bold Italic", "Bold"), If(F.Italic, "Italic", "Regular"))
            End Get
            Set(value As Object)
                Dim s = CStr(value).ToLowerInvariant()
                SetAll(Sub(x)
                           x.Bold = s.Contains("bold") OrElse s.Contains("negrita")
                           x.Italic = s.Contains("italic") OrElse s.Contains("cursiva")
                       End Sub)
            End Set
        End Property

        Public Property Color As Object
            Get
                Return Range.Bgr(F.FontColor)
            End Get
            Set(value As Object)
                SetAll(Sub(x) x.FontColor = Range.ColorOf(value))
            End Set
        End Property

        Public WriteOnly Property ColorIndex As Object
            Set(value As Object)
                SetAll(Sub(x) x.FontColor = If(CInt(value) > 0, Range.IndexColor(value), XLColor.Black))
            End Set
        End Property
    End Class

    Public Class Interior
        Private ReadOnly F As IXLFill

        Friend Sub New(f As IXLFill)
            Me.F = f
        End Sub

        Public Property Color As Object
            Get
                Return Range.Bgr(F.BackgroundColor)
            End Get
            Set(value As Object)
                F.BackgroundColor = Range.ColorOf(value)
            End Set
        End Property

        Public WriteOnly Property ColorIndex As Object
            Set(value As Object)
                F.BackgroundColor = Range.IndexColor(value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Borders of a range: one edge (Borders(xlEdgeTop)...), or with no index every cell's edges
    ''' (diagonals apart), as Excel's Borders collection.
    ''' </summary>
    Public Class Border
        Private ReadOnly R As Range
        Private ReadOnly Index As Integer

        Friend Sub New(r As Range, index As Integer)
            Me.R = r
            Me.Index = index
        End Sub

        Default Public ReadOnly Property Item(Index As XlBordersIndex) As Border
            Get
                Return New Border(R, Index)
            End Get
        End Property

        ''' <summary>xlContinuous, xlDouble, xlDot, or xlLineStyleNone (-4142).</summary>
        Public WriteOnly Property LineStyle As Object
            Set(value As Object)
                Dim cur = Current()
                Select Case CInt(value)
                    Case XlLineStyle.xlDouble : Apply(XLBorderStyleValues.Double)
                    Case XlLineStyle.xlDot : Apply(XLBorderStyleValues.Dotted)
                    Case -4142 : Apply(XLBorderStyleValues.None)
                    ' Line styles other than double, dot and none, such as xlDash, draw a solid
                    ' line here, whereas Excel draws them as given.
                    Case Else : Apply(If(cur = XLBorderStyleValues.Medium OrElse cur = XLBorderStyleValues.Thick, cur, XLBorderStyleValues.Thin))
                End Select
            End Set
        End Property

        ''' <summary>xlThick, xlMedium, xlThin (2) or xlHairline (1) for a continuous line.</summary>
        Public WriteOnly Property Weight As Object
            Set(value As Object)
                Dim cur = Current()
                If cur = XLBorderStyleValues.Double OrElse cur = XLBorderStyleValues.Dotted Then Return
                Select Case CInt(value)
                    Case XlBorderWeight.xlThick : Apply(XLBorderStyleValues.Thick)
                    Case XlBorderWeight.xlMedium : Apply(XLBorderStyleValues.Medium)
                    Case 1 : Apply(XLBorderStyleValues.Hair)
                    Case Else : Apply(XLBorderStyleValues.Thin)
                End Select
            End Set
        End Property

        Private ReadOnly Property Cells As IXLRange
            Get
                Return R.Sheet.Ws.Range(R.R1, R.C1, R.R2, R.C2)
            End Get
        End Property

        ' The line now drawn on this edge of the range's first cell (its last one for the bottom edge).
        Private Function Current() As XLBorderStyleValues
            Dim b = Cells.FirstCell().Style.Border
            Select Case Index
                Case XlBordersIndex.xlEdgeBottom : Return Cells.LastCell().Style.Border.BottomBorder
                Case XlBordersIndex.xlDiagonalDown, XlBordersIndex.xlDiagonalUp : Return b.DiagonalBorder
                Case XlBordersIndex.xlEdgeTop : Return b.TopBorder
                Case Else : Return b.BottomBorder
            End Select
        End Function

        Private Sub Apply(s As XLBorderStyleValues)
            Dim c = Cells
            ' Indexes not listed here, among them xlEdgeLeft, xlEdgeRight and xlInsideVertical,
            ' change nothing in this stub, whereas Excel draws those edges.
            Select Case Index
                Case 0
                    c.Style.Border.OutsideBorder = s
                    c.Style.Border.InsideBorder = s
                Case XlBordersIndex.xlEdgeTop : c.FirstRow().Style.Border.TopBorder = s
                Case XlBordersIndex.xlEdgeBottom : c.LastRow().Style.Border.BottomBorder = s
                Case XlBordersIndex.xlInsideHorizontal
                    If R.R2 > R.R1 Then R.Sheet.Ws.Range(R.R1, R.C1, R.R2 - 1, R.C2).Style.Border.BottomBorder = s
                Case XlBordersIndex.xlDiagonalDown
                    c.Style.Border.DiagonalBorder = s
                    c.Style.Border.DiagonalDown = True
                Case XlBordersIndex.xlDiagonalUp
                    c.Style.Border.DiagonalBorder = s
                    c.Style.Border.DiagonalUp = True
            End Select
        End Sub
    End Class

    Public Class Characters
        Public ReadOnly Property Font As Font

        Friend Sub New(font As Font)
            Me.Font = font
        End Sub
    End Class

    Public Class FormatConditions
        Private ReadOnly Cells As IXLRange

        Friend Sub New(cells As IXLRange)
            Me.Cells = cells
        End Sub

        ''' <summary>A rule that formats the cells whose value equals Formula1 (xlCellValue, xlEqual).</summary>
        Public Function Add(Type As XlFormatConditionType, Optional [Operator] As Object = Nothing, Optional Formula1 As Object = Nothing, Optional Formula2 As Object = Nothing) As FormatCondition
            If Type <> XlFormatConditionType.xlCellValue OrElse CInt([Operator]) <> XlFormatConditionOperator.xlEqual Then Throw New NotSupportedException("Only xlCellValue/xlEqual rules are supported")
            Return New FormatCondition(Cells.AddConditionalFormat().WhenEquals(CStr(Formula1)))
        End Function
    End Class

    Public Class FormatCondition
        Public ReadOnly Property Font As Font
        Public ReadOnly Property Interior As Interior

        Friend Sub New(style As IXLStyle)
            Font = New Font(style.Font)
            Interior = New Interior(style.Fill)
        End Sub
    End Class

End Namespace
