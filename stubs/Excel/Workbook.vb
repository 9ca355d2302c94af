' Stand-in for Microsoft Office Excel's interop, written for GalbeRen: a workbook and its sheets.
' SaveAs writes a real .xlsx (ClosedXML); ExportAsFixedFormat writes a PDF of the sheets' cells
' (PDFsharp).
Imports System.IO
Imports ClosedXML.Excel
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace Microsoft.Office.Interop.Excel

    Public Class Workbook
        Friend ReadOnly App As Application
        Friend ReadOnly Wb As XLWorkbook
        Friend ReadOnly Window As Window
        Friend ReadOnly SheetList As New List(Of Worksheet)
        Friend ActiveSheet As Worksheet
        Friend SheetCount As Integer
        Friend Name As String

        Friend Sub New(app As Application, wb As XLWorkbook, name As String)
            Me.App = app
            Me.Wb = wb
            Me.Name = name
            Window = New Window(Me)
            For Each ws In wb.Worksheets
                SheetList.Add(New Worksheet(Me, ws))
            Next
            SheetCount = SheetList.Count
            If SheetList.Count = 0 Then Worksheets.Add() Else ActiveSheet = SheetList(0)
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return Worksheets
            End Get
        End Property

        ''' <summary>Writes the workbook as an .xlsx file at the path given, pictures whose files exist included.</summary>
        Public Sub SaveAs(Filename As Object, Optional FileFormat As Object = Nothing)
            For Each s In SheetList
                For Each p In s.ShapeList
                    p.Pic?.Delete()
                    p.Pic = Nothing
                    If Not File.Exists(p.FileName) Then Continue For
                    p.Pic = s.Ws.AddPicture(p.FileName).MoveTo(CInt(p.Left / 0.75), CInt(p.Top / 0.75))
                    If p.Width > 0 AndAlso p.Height > 0 Then p.Pic.WithSize(CInt(p.Width / 0.75), CInt(p.Height / 0.75))
                Next
            Next
            ' FileFormat is ignored, so the file is always written as .xlsx, whatever format Excel
            ' would have been asked to use.
            Wb.SaveAs(CStr(Filename))
            Name = CStr(Filename).Split("\"c, "/"c).Last()
            App.WriteSheets()
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing)
            ' SaveChanges is ignored and the workbook is simply dropped, whereas Excel saves it
            ' first when SaveChanges is True.
            App.Books.Remove(Me)
            If App.Active Is Me Then App.Active = App.Books.LastOrDefault()
        End Sub

        ''' <summary>
        ''' Writes the cells of the workbook's sheets (those with any) as a PDF, pages From to To; a name
        ''' without an extension gets ".pdf", as Excel does.
        ''' </summary>
        Public Sub ExportAsFixedFormat(Type As XlFixedFormatType, Optional Filename As Object = Nothing, Optional Quality As Object = Nothing,
                                       Optional IncludeDocProperties As Object = Nothing, Optional IgnorePrintAreas As Object = Nothing,
                                       Optional From As Object = Nothing, Optional [To] As Object = Nothing, Optional OpenAfterPublish As Object = Nothing)
            ' Type, Quality and the other options are ignored, so this always writes a PDF,
            ' whereas Excel writes XPS for xlTypeXPS. Only cell text is drawn, with no borders,
            ' fills, italics or pictures.
            Dim target = If(CStr(Filename), Name)
            If Path.GetExtension(target.Split("\"c, "/"c).Last()) = "" Then target &= ".pdf"
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New Fonts()
            Dim first = If(From Is Nothing, 1, CInt(From)), last = If([To] Is Nothing, Integer.MaxValue, CInt([To]))
            Dim doc As New PdfDocument(), pageNo = 0
            For Each s In SheetList.Where(Function(x) x.Ws.LastRowUsed(Worksheet.Shown) IsNot Nothing)
                Dim ws = s.Ws, ps = ws.PageSetup
                Dim lastRow = ws.LastRowUsed(Worksheet.Shown).RowNumber(), lastCol = ws.LastColumnUsed(Worksheet.Shown).ColumnNumber()
                Dim landscape = ps.PageOrientation = ClosedXML.Excel.XLPageOrientation.Landscape
                Dim pageW = If(landscape, 792.0, 612.0), pageH = If(landscape, 612.0, 792.0)
                Dim left = ps.Margins.Left * 72, top = ps.Margins.Top * 72
                Dim x(lastCol + 1) As Double
                For c = 1 To lastCol
                    x(c + 1) = x(c) + s.ColumnPoints(c)
                Next
                ' Scaled down to the page's width, as FitToPagesWide = 1 prints.
                Dim k = Math.Min(1.0, (pageW - left - ps.Margins.Right * 72) / Math.Max(1.0, x(lastCol + 1)))
                x = x.Select(Function(v) v * k).ToArray()
                Dim g As XGraphics = Nothing, y = Double.MaxValue
                For r = 1 To lastRow
                    Dim h = If(ws.Row(r).IsHidden, 0, ws.Row(r).Height) * k
                    If y + h > pageH - ps.Margins.Bottom * 72 Then
                        g?.Dispose()
                        g = Nothing
                        pageNo += 1
                        If pageNo > last Then Exit For
                        If pageNo >= first Then
                            Dim page = doc.AddPage()
                            page.Width = XUnit.FromPoint(pageW)
                            page.Height = XUnit.FromPoint(pageH)
                            g = XGraphics.FromPdfPage(page)
                        End If
                        y = top
                    End If
                    For c = 1 To If(g Is Nothing, 0, lastCol)
                        Dim text = s.CellText(r, c), cell = ws.Cell(r, c)
                        If text = "" OrElse h = 0 Then Continue For
                        Dim w = x(c + 1) - x(c), hh = h
                        If cell.IsMerged() Then
                            Dim m = cell.MergedRange().RangeAddress.LastAddress
                            w = x(Math.Min(m.ColumnNumber, lastCol) + 1) - x(c)
                            hh = Enumerable.Range(r, m.RowNumber - r + 1).Sum(Function(i) ws.Row(i).Height) * k
                        End If
                        Dim st = cell.Style, f = New XFont("Arial", Math.Max(1.0, st.Font.FontSize * k), If(st.Font.Bold, XFontStyleEx.Bold, XFontStyleEx.Regular))
                        Dim place = New XRect(left + x(c) + 1, y, w - 2, hh), align = st.Alignment.Horizontal
                        If st.Alignment.WrapText Then
                            Dim lines As New Layout.XTextFormatter(g) With {.Alignment = If(align = XLAlignmentHorizontalValues.Center, Layout.XParagraphAlignment.Center,
                                If(align = XLAlignmentHorizontalValues.Right, Layout.XParagraphAlignment.Right, Layout.XParagraphAlignment.Left))}
                            lines.DrawString(s.CellText(r, c, False), f, XBrushes.Black, place)
                        Else
                            g.DrawString(text, f, XBrushes.Black, place, If(align = XLAlignmentHorizontalValues.Center, XStringFormats.Center,
                                         If(align = XLAlignmentHorizontalValues.Right, XStringFormats.CenterRight, XStringFormats.CenterLeft)))
                        End If
                    Next
                    y += h
                Next
                g?.Dispose()
                If pageNo >= last Then Exit For
            Next
            If doc.PageCount = 0 Then doc.AddPage()
            doc.Save(target)
        End Sub
    End Class

    ''' <summary>The fonts the PDF uses: Arial on Windows, else DejaVu Sans or any TrueType font found.</summary>
    Friend Class Fonts
        Implements IFontResolver

        Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Return New FontResolverInfo(If(bold, "bold", "regular"))
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            Dim bold = faceName = "bold", win = Environment.GetFolderPath(Environment.SpecialFolder.Fonts)
            Dim found = {Path.Combine(win, If(bold, "arialbd.ttf", "arial.ttf")),
                         If(bold, "/usr/share/fonts/truetype/dejavu/DejaVuSans-Bold.ttf", "/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf")}.
                         FirstOrDefault(AddressOf File.Exists)
            If found Is Nothing Then found = Directory.EnumerateFiles("/usr/share/fonts", "*.ttf", SearchOption.AllDirectories).First()
            Return File.ReadAllBytes(found)
        End Function
    End Class

    ''' <summary>The sheets of a workbook, in their order.</summary>
    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly Book As Workbook

        Friend Sub New(book As Workbook)
            Me.Book = book
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                Return If(TypeOf Index Is String, Book.SheetList.First(Function(s) s.Name = CStr(Index)), Book.SheetList(CInt(Index) - 1))
            End Get
        End Property

        ''' <summary>A new sheet, Hoja2, Hoja3..., put before the active sheet (or before or after the one given) and made active.</summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Worksheet
            ' Count and Type are ignored, so each call adds exactly one worksheet, whereas Excel
            ' adds Count sheets.
            Dim at = If(After IsNot Nothing, Book.SheetList.IndexOf(After) + 1, If(Before IsNot Nothing, Book.SheetList.IndexOf(Before), Math.Max(0, Book.SheetList.IndexOf(Book.ActiveSheet))))
            Book.SheetCount += 1
            Do While Book.Wb.Worksheets.Contains("Hoja" & Book.SheetCount)
                Book.SheetCount += 1
            Loop
            Dim s As New Worksheet(Book, Book.Wb.Worksheets.Add("Hoja" & Book.SheetCount, at + 1))
            Book.SheetList.Insert(at, s)
            Book.ActiveSheet = s
            Book.App.Changed = True
            Return s
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Book.SheetList.ToArray().GetEnumerator()
        End Function
    End Class

End Namespace
