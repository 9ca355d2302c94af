' Stand-in for Microsoft Office Excel's interop, written for GalbeRen: a worksheet, its page
' setup, page breaks and pictures. Its cells are a ClosedXML worksheet.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Class Worksheet
        Friend ReadOnly Book As Workbook
        Friend ReadOnly Ws As IXLWorksheet
        Friend ReadOnly ShapeList As New List(Of Shape)
        Friend TsvStem, TsvFile As String
        ' The cells written out: those with a value, and merged areas.
        Friend Const Shown = XLCellsUsedOptions.AllContents Or XLCellsUsedOptions.MergedRanges

        Friend Sub New(book As Workbook, ws As IXLWorksheet)
            Me.Book = book
            Me.Ws = ws
        End Sub

        Public Property Name As String
            Get
                Return Ws.Name
            End Get
            Set(value As String)
                Ws.Name = value
                Book.App.Changed = True
            End Set
        End Property

        Public ReadOnly Property Parent As Workbook
            Get
                Return Book
            End Get
        End Property

        Public ReadOnly Property Application As Application
            Get
                Return Book.App
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, Excel.Range.MaxRow, Excel.Range.MaxCol)
            End Get
        End Property

        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return Cells.Range(Cell1, Cell2)
            End Get
        End Property

        Public ReadOnly Property Rows(Optional RowIndex As Object = Nothing) As Range
            Get
                Return Cells.Rows(RowIndex)
            End Get
        End Property

        Public ReadOnly Property Columns(Optional ColumnIndex As Object = Nothing) As Range
            Get
                Return Cells.Columns(ColumnIndex)
            End Get
        End Property

        ''' <summary>From the first to the last cell that holds a value or a format of its own; A1 on an empty sheet.</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                Dim u = Ws.RangeUsed(Shown Or XLCellsUsedOptions.NormalFormats)
                If u Is Nothing Then Return Range("A1")
                Return New Range(Me, u.RangeAddress.FirstAddress.RowNumber, u.RangeAddress.FirstAddress.ColumnNumber, u.RangeAddress.LastAddress.RowNumber, u.RangeAddress.LastAddress.ColumnNumber)
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return New PageSetup(Ws.PageSetup)
            End Get
        End Property

        Public ReadOnly Property HPageBreaks As HPageBreaks
            Get
                Return New HPageBreaks(Ws)
            End Get
        End Property

        Public ReadOnly Property Shapes As Shapes
            Get
                Return New Shapes(Me)
            End Get
        End Property

        ''' <summary>Pastes what was copied: a picture keeps its name; cells go to Destination, else A1.</summary>
        Public Sub Paste(Optional Destination As Object = Nothing, Optional Link As Object = Nothing)
            Dim p = TryCast(Book.App.Clipboard, Shape)
            If p IsNot Nothing Then ShapeList.Add(New Shape With {.Sheet = Me, .Name = p.Name, .FileName = p.FileName, .Left = p.Left, .Top = p.Top, .Width = p.Width, .Height = p.Height})
            TryCast(Book.App.Clipboard, Range)?.CopyTo(If(Destination, Range("A1")))
        End Sub

        ''' <summary>Width of a column in points, as Excel draws it (a standard 8.43 column is 64 pixels, 48 points).</summary>
        Friend Function ColumnPoints(c As Integer) As Double
            Dim col = Ws.Column(c)
            Return If(col.IsHidden, 0, Math.Truncate(col.Width * 7 + 5) * 0.75)
        End Function

        ''' <summary>The text a cell shows: formatted, formulas worked out; the hidden cells of a merged area show nothing.</summary>
        Friend Function CellText(r As Integer, c As Integer, Optional oneLine As Boolean = True) As String
            Dim cell = Ws.Cell(r, c)
            If cell.IsMerged() AndAlso Not cell.MergedRange().FirstCell().Address.Equals(cell.Address) Then Return ""
            Dim text As String
            Try
                Dim v = cell.Value
                If v.IsError Then
                    text = v.ToString()
                ElseIf v.IsDateTime AndAlso cell.Style.NumberFormat.Format = "" Then
                    Dim d = v.GetDateTime()
                    text = d.ToString("d", CultureInfo.CurrentCulture) & If(d.TimeOfDay = TimeSpan.Zero, "", d.ToString(" H:mm"))
                Else
                    text = cell.GetFormattedString(CultureInfo.CurrentCulture)
                End If
            Catch ex As Exception ' a formula ClosedXML cannot read shows as written
                text = "=" & cell.FormulaA1
            End Try
            Return If(oneLine, Regex.Replace(text, "[\t\r\n]+", " "), text.Replace(vbCr, ""))
        End Function

        ''' <summary>The sheet from A1 to its last used row and column, one line a row, cells split by tabs.</summary>
        Friend Function ToTsv() As String
            Dim sb As New Text.StringBuilder()
            Dim lastRow = Ws.LastRowUsed(Shown)?.RowNumber(), lastCol = Ws.LastColumnUsed(Shown)?.ColumnNumber()
            For r = 1 To If(lastRow, 0)
                Dim row = r
                sb.Append(String.Join(vbTab, Enumerable.Range(1, lastCol.Value).Select(Function(c) CellText(row, c)))).Append(vbLf)
            Next
            Return sb.ToString()
        End Function
    End Class

    ''' <summary>Printing setup; margins are in points, as Excel takes them.</summary>
    Public Class PageSetup
        Private ReadOnly Ps As IXLPageSetup

        Friend Sub New(ps As IXLPageSetup)
            Me.Ps = ps
        End Sub

        Public Property Orientation As XlPageOrientation
            Get
                Return If(Ps.PageOrientation = ClosedXML.Excel.XLPageOrientation.Landscape, XlPageOrientation.xlLandscape, XlPageOrientation.xlPortrait)
            End Get
            Set(value As XlPageOrientation)
                Ps.PageOrientation = If(value = XlPageOrientation.xlLandscape, ClosedXML.Excel.XLPageOrientation.Landscape, ClosedXML.Excel.XLPageOrientation.Portrait)
            End Set
        End Property

        Public Property PaperSize As XlPaperSize
            Get
                Return Ps.PaperSize
            End Get
            Set(value As XlPaperSize)
                Ps.PaperSize = value
            End Set
        End Property

        Public Property LeftMargin As Double
            Get
                Return Ps.Margins.Left * 72
            End Get
            Set(value As Double)
                Ps.Margins.Left = value / 72
            End Set
        End Property

        Public Property RightMargin As Double
            Get
                Return Ps.Margins.Right * 72
            End Get
            Set(value As Double)
                Ps.Margins.Right = value / 72
            End Set
        End Property

        Public Property TopMargin As Double
            Get
                Return Ps.Margins.Top * 72
            End Get
            Set(value As Double)
                Ps.Margins.Top = value / 72
            End Set
        End Property

        Public Property BottomMargin As Double
            Get
                Return Ps.Margins.Bottom * 72
            End Get
            Set(value As Double)
                Ps.Margins.Bottom = value / 72
            End Set
        End Property

        Public Property CenterHorizontally As Boolean
            Get
                Return Ps.CenterHorizontally
            End Get
            Set(value As Boolean)
                Ps.CenterHorizontally = value
            End Set
        End Property

        ''' <summary>A percentage, or False to print by FitToPagesWide and FitToPagesTall.</summary>
        Public Property Zoom As Object
            Get
                Return If(Ps.PagesWide > 0 OrElse Ps.PagesTall > 0, CObj(False), Ps.Scale)
            End Get
            Set(value As Object)
                If TypeOf value Is Boolean Then Ps.PagesWide = Math.Max(Ps.PagesWide, 1) Else Ps.Scale = CInt(value)
            End Set
        End Property

        ''' <summary>Pages across (False: as many as needed).</summary>
        Public Property FitToPagesWide As Object
            Get
                Return Ps.PagesWide
            End Get
            Set(value As Object)
                Ps.PagesWide = If(TypeOf value Is Boolean, 0, CInt(value))
            End Set
        End Property

        ''' <summary>Pages down (False: as many as needed).</summary>
        Public Property FitToPagesTall As Object
            Get
                Return Ps.PagesTall
            End Get
            Set(value As Object)
                Ps.PagesTall = If(TypeOf value Is Boolean, 0, CInt(value))
            End Set
        End Property

        ''' <summary>Rows printed atop every page, such as "$1:$13".</summary>
        Public WriteOnly Property PrintTitleRows As String
            Set(value As String)
                Ps.SetRowsToRepeatAtTop(value.Replace("$", ""))
            End Set
        End Property

        Public WriteOnly Property PrintArea As String
            Set(value As String)
                Ps.PrintAreas.Clear()
                Ps.PrintAreas.Add(value.Replace("$", ""))
            End Set
        End Property
    End Class

    Public Class HPageBreaks
        Private ReadOnly Ws As IXLWorksheet

        Friend Sub New(ws As IXLWorksheet)
            Me.Ws = ws
        End Sub

        ''' <summary>A manual page break above the row of Before.</summary>
        Public Sub Add(Before As Range)
            Ws.PageSetup.AddHorizontalPageBreak(Before.R1 - 1)
        End Sub
    End Class

    Public Class Shapes
        Private ReadOnly Sheet As Worksheet

        Friend Sub New(sheet As Worksheet)
            Me.Sheet = sheet
        End Sub

        Public Function Item(Index As Object) As Shape
            Return Sheet.ShapeList.First(Function(s) s.Name = CStr(Index))
        End Function

        ''' <summary>
        ''' A picture at Left, Top (points). The file is only remembered; it goes into the workbook when
        ''' it is saved, if it exists then, so a missing logo is no error.
        ''' </summary>
        Public Function AddPicture(Filename As String, LinkToFile As Microsoft.Office.Core.MsoTriState, SaveWithDocument As Microsoft.Office.Core.MsoTriState,
                                   Left As Single, Top As Single, Optional Width As Single = -1, Optional Height As Single = -1) As Shape
            Dim s As New Shape With {.Sheet = Sheet, .Name = "Imagen " & (Sheet.ShapeList.Count + 1), .FileName = Filename, .Left = Left, .Top = Top, .Width = Width, .Height = Height}
            Sheet.ShapeList.Add(s)
            Return s
        End Function
    End Class

    Public Class Shape
        Friend Sheet As Worksheet
        Friend FileName As String
        Friend Pic As Drawings.IXLPicture
        Public Property Name As String
        Public Property Left As Single
        Public Property Top As Single
        Friend Width, Height As Single

        Public Sub Copy()
            Sheet.Book.App.Clipboard = Me
        End Sub
    End Class

End Namespace
