' Builds an Excel report of internal ingredient transfers for a chosen date range. On load, the
' form pre-fills the range, running from the first day of the previous month up to today. Accept
' validates the range and opens a new workbook, then writes a header, a legend and column titles.
' It then appends one row per record, first from TraspasosImD and then from TraspasosLAB, and
' finishes with signature lines, page setup and a print shortcut. A single row cursor, VFila, is
' carried through both queries, so laboratory rows continue directly below the I+D rows.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Public Class FrmReporteConsumoInternoIngredientes
    Private Sub FrmReporteConsumoInternoIngredientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Month - 1 would be 0 in January, and the Date constructor rejects that, so January falls
        ' back to the first of the current month. For example, 15 March gives 01/02 of the same
        ' year, while 10 January gives 01/01.
        If Date.Now.Month > 1 Then
            Dim primer_dia As New Date(Date.Now.Year, Date.Now.Month - 1, 1)
            MaskFInicio.Text = Format(primer_dia, "dd/MM/yyyy")
        Else
            Dim primer_dia As New Date(Date.Now.Year, Date.Now.Month, 1)
            MaskFInicio.Text = Format(primer_dia, "dd/MM/yyyy")
        End If

        ' Rebuilding the date from its year, month and day drops the time of day, so the end mask
        ' shows only today's date.
        Dim ultimo_Dia As New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        MaskFfin.Text = Format(ultimo_Dia, "dd/MM/yyyy")

    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click

        Dim colorGristenue As Color

        ' Light gray fill (RGB 191,191,191) used only for the column-title row.
        colorGristenue = System.Drawing.Color.FromArgb(0, 191, 191, 191)

        Dim fila As Integer = 2
        Dim VFila As Integer
        Dim cont As Integer

        ' Both masks must hold a complete date. CDate reads them with the current culture, and a
        ' partly filled mask is reported before Excel is started.
        If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then
            MsgBox("Fecha no válida")
            Exit Sub
        End If
        ' Equal start and end dates pass this check, which gives a single-day report.
        If CDate(MaskFInicio.Text) > CDate(MaskFfin.Text) Then
            MessageBox.Show("La fecha de inicio no puede ser mayor a la fecha final.", "Filtro incorrecto.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If


        ' Row cursor for the sheet: rows 9 and 10 hold the legend, row 12 the column titles, and
        ' data starts at row 13 (9, then +1, +2, +1).
        VFila = 9
        cont = 0
        'Realizamos la activacion de la aplication Excel

        Dim applicationExcel As New Microsoft.Office.Interop.Excel.Application
        applicationExcel.Visible = True
        ' Minimizing and then maximizing leaves the Excel window maximized on screen while the
        ' sheet is filled.
        applicationExcel.WindowState = Excel.XlWindowState.xlMinimized
        applicationExcel.WindowState = Excel.XlWindowState.xlMaximized
        applicationExcel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait
        ' Keyboard and mouse input in Excel stays blocked until the report is finished, when
        ' Interactive is set back to True before printing.
        applicationExcel.Interactive = False

        ''Creamos el libro
        Dim libro As Excel.Workbook
        libro = applicationExcel.Workbooks.Add()

        ''Creamos hoja
        Dim sheeta As Excel.Worksheet
        ' The added sheet becomes the active sheet, and every later write targets it through
        ' sheeta.
        sheeta = CType(libro.Worksheets.Add(), Excel.Worksheet)

        For Each excelWindow As Excel.Window In applicationExcel.Windows
            excelWindow.Activate()
        Next

        Encabezado_SGCI_V2(sheeta, "CONSUMO INTERNO DE INGREDIENTES", 2, "CONSUMO INTERNO DE INGREDIENTES", "VFF-PRO-REG-013", "19/11/2019", "29/12/2025", "03", 1, 1, 64, 29)

        ' Column A holds the dates, so it is widened to fit the dd-mmm-yyyy format.
        sheeta.Range(sheeta.Cells(VFila, 1), sheeta.Cells(VFila, 1)).ColumnWidth = 12

        sheeta.Cells(VFila, 7) = "Marcar con una X el tipo de ingrediente requerido."
        sheeta.Range(sheeta.Cells(VFila, 7), sheeta.Cells(VFila, 10)).Merge()
        sheeta.Cells(VFila, 7).Font.Bold = True

        ' Columns 11 and 13 label the tick boxes, and the border across columns 11 to 14 leaves an
        ' empty boxed cell next to each letter for the X.
        sheeta.Cells(VFila, 11) = "C"

        sheeta.Cells(VFila, 13) = "O"

        sheeta.Range(sheeta.Cells(VFila, 11), sheeta.Cells(VFila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        sheeta.Range(sheeta.Cells(VFila, 7), sheeta.Cells(VFila, 14)).HorizontalAlignment = Excel.Constants.xlCenter

        VFila = VFila + 1

        sheeta.Cells(VFila, 11) = "C = CONVENCIONAL"
        sheeta.Range(sheeta.Cells(VFila, 11), sheeta.Cells(VFila, 12)).Merge()

        sheeta.Cells(VFila, 13) = "O = ORGÁNICO"
        sheeta.Range(sheeta.Cells(VFila, 13), sheeta.Cells(VFila, 14)).Merge()

        sheeta.Range(sheeta.Cells(VFila, 11), sheeta.Cells(VFila, 14)).HorizontalAlignment = Excel.Constants.xlCenter

        VFila = VFila + 2

        ' The column layout set here is reused by every data row: A date, B–E ingredient, F–G lot,
        ' H sack, I–J pounds, K–L department, and M–N receiver. Data rows repeat the same merges
        ' so they line up under these titles.
        sheeta.Range(sheeta.Cells(VFila, 1), sheeta.Cells(VFila, 14)).Font.Size = 12

        sheeta.Cells(VFila, 1).Value = "Fecha"
        sheeta.Cells(VFila, 2).Value = "Ingrediente"
        sheeta.Range(sheeta.Cells(VFila, 2), sheeta.Cells(VFila, 5)).Merge()
        sheeta.Cells(VFila, 6).Value = "Nº Lote"
        sheeta.Range(sheeta.Cells(VFila, 6), sheeta.Cells(VFila, 7)).Merge()
        sheeta.Cells(VFila, 8).Value = "Nº Saco"
        sheeta.Cells(VFila, 9).Value = "Cantidad (Lb)"
        sheeta.Range(sheeta.Cells(VFila, 9), sheeta.Cells(VFila, 10)).Merge()
        sheeta.Cells(VFila, 11).Value = "Departamento"
        sheeta.Range(sheeta.Cells(VFila, 11), sheeta.Cells(VFila, 12)).Merge()
        sheeta.Cells(VFila, 13).Value = "Recibió"
        sheeta.Range(sheeta.Cells(VFila, 13), sheeta.Cells(VFila, 14)).Merge()

        sheeta.Range(sheeta.Cells(VFila, 1), sheeta.Cells(VFila, 14)).Interior.Color = colorGristenue
        sheeta.Range(sheeta.Cells(VFila, 1), sheeta.Cells(VFila, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        sheeta.Range(sheeta.Cells(VFila, 1), sheeta.Cells(VFila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

        VFila = VFila + 1

        Dim conexion As New SqlConnection
        Dim consulta As SqlCommand
        Dim consultaDr As SqlDataReader

        ' The connection is opened before the Try, and Finally closes it even if the query or an
        ' Excel call throws.
        conexion.ConnectionString = conection
        conexion.Open()
        Try

        ' BETWEEN includes both ends, so records dated on the start or end day are listed.
        consulta = New SqlCommand("select * from TraspasosImD where Fecha_Salida between @FechaInicio and @FechaFin", conexion)
        ' The dates are sent as yyyy-MM-dd strings, so the parameter no longer depends on the
        ' dd/MM/yyyy text in the masks.
        consulta.Parameters.AddWithValue("@FechaInicio", Format(CDate(MaskFInicio.Text), "yyyy-MM-dd"))
        consulta.Parameters.AddWithValue("@FechaFin", Format(CDate(MaskFfin.Text), "yyyy-MM-dd"))
        consultaDr = consulta.ExecuteReader

        Do While consultaDr.Read
            sheeta.Range(sheeta.Cells(VFila, 1), sheeta.Cells(VFila, 14)).Font.Size = 12
            sheeta.Range(sheeta.Cells(VFila, 1), sheeta.Cells(VFila, 1)).NumberFormat = "dd-mmm-yyyy"

            sheeta.Range(sheeta.Cells(VFila, 1), sheeta.Cells(VFila, 1)).Value = consultaDr("Fecha_Salida")
            sheeta.Range(sheeta.Cells(VFila, 2), sheeta.Cells(VFila, 5)).Merge()
            sheeta.Range(sheeta.Cells(VFila, 2), sheeta.Cells(VFila, 5)).Value = consultaDr("Producto")
            ' The value of a merged range lives in its top-left cell, so column 2 alone is read
            ' back. Names longer than 42 characters get a 28-point row with wrapping, which gives
            ' room for a second line. A null product reads back as an empty string, so it stays at
            ' normal height.
            If Len(Convert.ToString(sheeta.Range(sheeta.Cells(VFila, 2), sheeta.Cells(VFila, 2)).Value)) > 42 Then
                sheeta.Range(sheeta.Cells(VFila, 2), sheeta.Cells(VFila, 5)).RowHeight = 28
                sheeta.Range(sheeta.Cells(VFila, 2), sheeta.Cells(VFila, 5)).WrapText = True
            End If


            sheeta.Range("F" & CStr(VFila) & ":G" & CStr(VFila)).Merge()
            ' The leading apostrophe makes Excel store the value as text, so a lot such as 007
            ' keeps its zeros instead of becoming 7. Trim removes padding from the column.
            sheeta.Range("F" & CStr(VFila) & ":G" & CStr(VFila)).Value2 = "'" & Trim(consultaDr("Lote"))
            sheeta.Range("H" & CStr(VFila)).Value2 = "'" & consultaDr("Saco")
            sheeta.Range("I" & CStr(VFila) & ":J" & CStr(VFila)).Merge()
            sheeta.Range("I" & CStr(VFila) & ":J" & CStr(VFila)).Value = consultaDr("Libras")
            sheeta.Range("K" & CStr(VFila) & ":L" & CStr(VFila)).Merge()
            ' The department is a fixed label per source table: I+D for TraspasosImD rows here,
            ' and LABORATORIO for TraspasosLAB rows.
            sheeta.Range("K" & CStr(VFila) & ":L" & CStr(VFila)).Value = "I+D"
            ' M–N is merged and bordered but left empty for the receiver's signature.
            sheeta.Range("M" & CStr(VFila) & ":N" & CStr(VFila)).Merge()
            sheeta.Range("A" & CStr(VFila) & ":N" & CStr(VFila)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

            sheeta.Range("A" & CStr(VFila) & ":A" & CStr(VFila)).Cells.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            sheeta.Range("F" & CStr(VFila) & ":L" & CStr(VFila)).Cells.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            sheeta.Range(sheeta.Cells(VFila, 1), sheeta.Cells(VFila, 14)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

            ' VFila is not reset after this loop, so the laboratory query writes its first row
            ' just below the last I+D row.
            VFila = VFila + 1

        Loop
        Finally
            conexion.Close()
        End Try

        Dim conexionLAB As New SqlConnection
        Dim consultaLAB As SqlCommand
        Dim consultaDrLAB As SqlDataReader

        conexionLAB.ConnectionString = conection
        conexionLAB.Open()
        Try

        ' Same date filter and same row layout as the I+D query, on a second connection opened
        ' only after the first has been closed.
        consultaLAB = New SqlCommand("select * from TraspasosLAB where Fecha_Salida between @FechaInicio and @FechaFin", conexionLAB)
        consultaLAB.Parameters.AddWithValue("@FechaInicio", Format(CDate(MaskFInicio.Text), "yyyy-MM-dd"))
        consultaLAB.Parameters.AddWithValue("@FechaFin", Format(CDate(MaskFfin.Text), "yyyy-MM-dd"))
        consultaDrLAB = consultaLAB.ExecuteReader

        Do While consultaDrLAB.Read
            sheeta.Range(sheeta.Cells(VFila, 1), sheeta.Cells(VFila, 14)).Font.Size = 12
            sheeta.Range(sheeta.Cells(VFila, 1), sheeta.Cells(VFila, 1)).NumberFormat = "dd-mmm-yyyy"
            sheeta.Range(sheeta.Cells(VFila, 1), sheeta.Cells(VFila, 1)).Value = consultaDrLAB("Fecha_Salida")
            sheeta.Range(sheeta.Cells(VFila, 2), sheeta.Cells(VFila, 5)).Merge()
            sheeta.Range(sheeta.Cells(VFila, 2), sheeta.Cells(VFila, 5)).Value = consultaDrLAB("Producto")
            If Len(Convert.ToString(sheeta.Range(sheeta.Cells(VFila, 2), sheeta.Cells(VFila, 2)).Value)) > 42 Then
                sheeta.Range(sheeta.Cells(VFila, 2), sheeta.Cells(VFila, 5)).RowHeight = 28
                sheeta.Range(sheeta.Cells(VFila, 2), sheeta.Cells(VFila, 5)).WrapText = True
            End If

            sheeta.Range("F" & CStr(VFila) & ":G" & CStr(VFila)).Merge()
            sheeta.Range("F" & CStr(VFila) & ":G" & CStr(VFila)).Value2 = "'" & Trim(consultaDrLAB("Lote"))
            sheeta.Range("H" & CStr(VFila)).Value2 = "'" & consultaDrLAB("Saco")
            sheeta.Range("I" & CStr(VFila) & ":J" & CStr(VFila)).Merge()
            sheeta.Range("I" & CStr(VFila) & ":J" & CStr(VFila)).Value = consultaDrLAB("Libras")
            sheeta.Range("K" & CStr(VFila) & ":L" & CStr(VFila)).Merge()
            sheeta.Range("K" & CStr(VFila) & ":L" & CStr(VFila)).Value = "LABORATORIO"
            sheeta.Range("M" & CStr(VFila) & ":N" & CStr(VFila)).Merge()
            sheeta.Range("A" & CStr(VFila) & ":N" & CStr(VFila)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

            sheeta.Range("A" & CStr(VFila) & ":A" & CStr(VFila)).Cells.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            sheeta.Range("F" & CStr(VFila) & ":L" & CStr(VFila)).Cells.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            sheeta.Range(sheeta.Cells(VFila, 1), sheeta.Cells(VFila, 14)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

            VFila = VFila + 1

        Loop
        Finally
            conexionLAB.Close()
        End Try

        'Continuamos con el salto de fila para iniciar con las firmas

        VFila = VFila + 3
        ' The signature lines sit three rows below the last data row. With no records at all,
        ' VFila is 13, so they land on row 16.
        sheeta.Cells(VFila, 4) = "Realizó: ________________________"
        sheeta.Cells(VFila, 9) = "Revisó: _________________________"

        VFila = VFila + 3

        sheeta.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlPortrait
        sheeta.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter
        sheeta.PageSetup.LeftMargin = applicationExcel.CentimetersToPoints(0.9)
        sheeta.PageSetup.RightMargin = applicationExcel.CentimetersToPoints(0.9)
        sheeta.PageSetup.TopMargin = applicationExcel.CentimetersToPoints(1.4)
        sheeta.PageSetup.BottomMargin = applicationExcel.CentimetersToPoints(1.5)
        sheeta.PageSetup.CenterHorizontally = True
        ' Zoom must be False for FitToPagesWide to take effect, and this scales the 14 columns to
        ' one page width.
        sheeta.PageSetup.Zoom = False
        sheeta.PageSetup.FitToPagesWide = 1

        ' The normal cursor and user input are restored before the print shortcut is sent, so the
        ' user can work with the print dialog.
        applicationExcel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        applicationExcel.Interactive = True

        ' SendKeys sends Ctrl+P to Excel, which opens its print command for the sheet just built.
        applicationExcel.SendKeys("^p")
        applicationExcel.SendKeys("{NUMLOCK}")

    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    Private Sub FrmReporteConsumoInternoIngredientes_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form the same way the Cancel button does.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
