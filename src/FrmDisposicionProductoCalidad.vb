' Builds a printable product-disposition form in a new Excel workbook from the rows a SQL Server
' stored procedure returns for a chosen date range. The accept handler drives Excel through COM.
' It writes a header and a two-row column header, then one sheet row per record, and closes each
' page of 19 records with an observations box, signature lines and a manual page break. Form
' controls supply the area, record base, description and observations, which repeat on every row
' or page. On a connection or read error it shows a message and stops; otherwise it sets up the
' page and sends Ctrl+P to Excel.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient

Public Class FrmDisposicionProductoCalidad

    ''' <summary>
    ''' Runs in four steps: create the workbook, write the fixed header rows 9 to 12, stream the
    ''' query rows in pages, then finish the last page and set up printing. Fila is the single
    ''' cursor for the next sheet row and is moved by hand throughout, so every offset below depends
    ''' on the ones before it.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        'Encabezado
        Dim Fila As Integer = 9
        Dim xlobj As Excel.Application
        Dim xlLibro As Excel.Workbook
        Dim xlHoja As Excel.Worksheet
        Dim Color As Color = Color.FromArgb(0, &HC5, &HE0, &HB3) 'verde
        Dim Color2 As Color = Color.FromArgb(0, &HD9, &HD9, &HD9) 'gris
        Dim hoy As Date = Today
        Dim lote As String = ""
        Dim Concatenado As String = ""
        Dim Cantidad As String = ""
        Dim Producto As String = ""
        Dim Base As String = ""
        Dim Descripcion As String = ""
        Dim Banda As String = ""
        Dim Folio As String = ""
        Dim Desecho As String = ""
        Dim Causa As String = ""

        '*****************Creación del libro de trabajo Excel*****************
        xlobj = New Excel.Application
        xlobj.Visible = True 'Para visualizar las ventanas del libro de trabajo, sólo suele usarse en el PC del programador
        xlobj.WindowState = Excel.XlWindowState.xlMinimized 'Crea el libro de trabajo minimizado
        xlobj.WindowState = Excel.XlWindowState.xlMaximized 'Maximiza el libro de trabajo creado
        xlobj.Cursor = Excel.XlMousePointer.xlWait 'Muestra un cursor de reloj de arena
        xlobj.Interactive = False 'Deshabilita la selección de celdas con el ratón

        'Si deseamos que el libro de trabajo sea uno nuevo completamente usaremos la siguiente linea
        xlLibro = xlobj.Workbooks.Add
        '******************Creación de las hojas de trabajo Excel************
        'Añade una hoja de trabajo
        xlHoja = xlLibro.Worksheets.Add
        '*****************Colocamos Formato a los Encabezados*******************
        xlHoja.PageSetup.PrintTitleRows = "$1:$12"

        ' Activates each Excel window in turn, which leaves the last one in the collection active;
        ' the Ctrl+P keystroke sent at the end goes to the window that has focus.
        For Each Window As Excel.Window In xlobj.Windows
            Window.Activate()
        Next
        ' Writes the document header through a shared routine with fixed title, code, date and
        ' layout arguments; nothing in this handler reads those values back.
        Encabezado_SGCI_V2(xlHoja, "DISPOSICIÓN DE PRODUCTO", 2, "DISPOSICIÓN DE PRODUCTO", "VFF-SAN-REG-020", "04/01/2020", "29/12/2025", "04", 1, 1, 117, 30)

        ' Each label cell is grey and bold, and the value cells beside it are merged into one:
        ' date in C:D, area in G:I, folio in L:M.
        xlHoja.Cells(Fila, 2) = "Fecha"
        xlHoja.Cells(Fila, 2).Interior.Color = Color2
        xlHoja.Range(xlHoja.Cells(Fila, 3), xlHoja.Cells(Fila, 4)).Merge()
        xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila, 4)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila, 4)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila, 4)).WrapText = True
        xlHoja.Cells(Fila, 2).Font.Bold = True
        ' Stamps the day the form is generated, not the queried range, as year-month-day text.
        xlHoja.Cells(Fila, 3) = Format(Today, "yyyy-MM-dd")
        xlHoja.Cells(Fila, 6) = "Área"
        xlHoja.Cells(Fila, 6).Interior.Color = Color2
        xlHoja.Range(xlHoja.Cells(Fila, 7), xlHoja.Cells(Fila, 9)).Merge()
        xlHoja.Range(xlHoja.Cells(Fila, 6), xlHoja.Cells(Fila, 9)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        xlHoja.Range(xlHoja.Cells(Fila, 6), xlHoja.Cells(Fila, 9)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(Fila, 6), xlHoja.Cells(Fila, 9)).WrapText = True
        xlHoja.Cells(Fila, 6).Font.Bold = True
        xlHoja.Cells(Fila, 7) = CmbDepartamento.Text
        xlHoja.Cells(Fila, 11) = "Folio"
        xlHoja.Cells(Fila, 11).Interior.Color = Color2
        xlHoja.Range(xlHoja.Cells(Fila, 12), xlHoja.Cells(Fila, 13)).Merge()
        xlHoja.Range(xlHoja.Cells(Fila, 11), xlHoja.Cells(Fila, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        xlHoja.Range(xlHoja.Cells(Fila, 11), xlHoja.Cells(Fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(Fila, 11), xlHoja.Cells(Fila, 13)).WrapText = True
        ' The folio value cells L:M are merged and bordered but left blank.
        xlHoja.Cells(Fila, 11).Font.Bold = True

        Fila = 11

        ' Columns B to E and H:K span both header rows; Disposición and the sanitation block each
        ' split into two sub-columns on the second row, so rows 11 and 12 act as one header band.
        xlHoja.Cells(Fila, 2) = "Producto"
        xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 1, 2)).Merge()
        xlHoja.Cells(Fila, 3) = "Lote"
        xlHoja.Range(xlHoja.Cells(Fila, 3), xlHoja.Cells(Fila + 1, 3)).Merge()
        xlHoja.Cells(Fila, 4) = "Cantidad"
        xlHoja.Range(xlHoja.Cells(Fila, 4), xlHoja.Cells(Fila + 1, 4)).Merge()
        xlHoja.Cells(Fila, 5) = "Base Registro"
        xlHoja.Range(xlHoja.Cells(Fila, 5), xlHoja.Cells(Fila + 1, 5)).Merge()
        xlHoja.Cells(Fila, 6) = "Disposición"
        xlHoja.Range(xlHoja.Cells(Fila, 6), xlHoja.Cells(Fila, 7)).Merge()
        xlHoja.Cells(Fila + 1, 6) = "Reproceso"
        xlHoja.Cells(Fila + 1, 7) = "Desecho"
        xlHoja.Cells(Fila, 8) = "Descripción"
        xlHoja.Range(xlHoja.Cells(Fila, 8), xlHoja.Cells(Fila + 1, 11)).Merge()
        xlHoja.Cells(Fila, 12) = "Uso exclusivo de sanidad"
        xlHoja.Range(xlHoja.Cells(Fila, 12), xlHoja.Cells(Fila, 13)).Merge()
        xlHoja.Cells(Fila + 1, 12) = "Recibe"
        xlHoja.Cells(Fila + 1, 13) = "Fecha de salida"

        ' The whole header band B11:M12 gets borders, grey fill, centring, wrapping and bold in
        ' one pass.
        xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 1, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 1, 13)).Interior.Color = Color2
        xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 1, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 1, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
        xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 1, 13)).WrapText = True
        xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 1, 13)).Font.Bold = True

        '*************************************************
        Fila = Fila + 2
        ' contador counts records on the current page, MaxRow is the page capacity, Incremento
        ' counts pages already closed, and an empty Error_Conexion means no failure so far.
        Dim contador As Integer = 0
        Dim MaxRow As Integer = 19
        Dim Incremento As Integer = 0
        Dim Error_Conexion As String = String.Empty
        ' Opens a connection from the shared conection string; an open failure is recorded rather
        ' than thrown, so the state check below decides whether to query.
        Using conn As New SqlConnection(conection)
            Try
                conn.Open()
            Catch ex As Exception
                Error_Conexion = "Error: " & ex.Message
            End Try
            If conn.State = ConnectionState.Open Then
                Using comm As New SqlCommand("sp_GetDisposicionProductoCalidad", conn)
                    comm.CommandType = CommandType.StoredProcedure
                    ' Allows the stored procedure up to 300 seconds before the command times out.
                    comm.CommandTimeout = 300
                    ' Only the date parts of both pickers are passed, so the time of day on the
                    ' controls does not affect the range.
                    comm.Parameters.AddWithValue("@dateStart", DTPFechaInicial.Value.Date)
                    comm.Parameters.AddWithValue("@dateEnd", DTPFechaFinal.Value.Date)
                    ' Any exception while reading ends the loop. Rows already written stay on the
                    ' sheet, but the error is shown and the sheet is not sent to print.
                    Try
                        Dim reader As SqlDataReader = comm.ExecuteReader()
                        While reader.Read()
                            ' Reads result columns by position: 0 product, 1 lot, 2 quantity, 3
                            ' the value shown after the quantity, 4 folio. CStr on a database null
                            ' throws, which ends the loop through the catch below.
                            lote = CStr(reader(1))
                            Cantidad = CStr(reader(2))
                            ' Base and description come from the form, so every row of the report
                            ' carries the same text.
                            Base = TxtBaseRegistro.Text
                            Descripcion = TxtDescripcion.Text
                            Producto = CStr(reader(0))
                            Folio = CStr(reader(4))
                            Causa = CStr(reader(3))
                            xlHoja.Cells(Fila, 2) = Producto
                            xlHoja.Cells(Fila, 3) = lote
                            ' The quantity cell holds two lines, for example 50 on the first line
                            ' and, when reader(3) is 12, 12 LB on the second.
                            xlHoja.Cells(Fila, 4) = Cantidad & vbNewLine & Causa & " LB"
                            xlHoja.Cells(Fila, 4).WrapText = True
                            xlHoja.Cells(Fila, 5) = Base
                            ' Every record is marked in the Desecho column; the Reproceso column
                            ' is instead merged per page and struck with a diagonal below.
                            xlHoja.Cells(Fila, 7) = "✔"
                            xlHoja.Cells(Fila, 8) = Descripcion
                            xlHoja.Range(xlHoja.Cells(Fila, 8), xlHoja.Cells(Fila, 11)).Merge()

                            ' After this step Fila points one past the last written row; data
                            ' starts at row 13 because Fila was advanced past the two header rows.
                            Fila = Fila + 1
                            contador = contador + 1
                            ' A page is full after 19 records. With the first record on row 13,
                            ' the 19th lands on row 31, Fila becomes 32 and this block closes the
                            ' page.
                            If contador >= MaxRow Then
                                contador = 0
                                Incremento = Incremento + 1
                                ' Steps back so Fila is the last record row of the page, 31 in the
                                ' first-page example.
                                Fila = Fila - 1
                                ' Centring is reapplied from row 13 to the current row, which
                                ' covers earlier pages as well.
                                xlHoja.Range(xlHoja.Cells(13, 2), xlHoja.Cells(Fila, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                                xlHoja.Range(xlHoja.Cells(13, 2), xlHoja.Cells(Fila, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
                                If Incremento = 0 Then
                                    xlHoja.Range(xlHoja.Cells(13, 2), xlHoja.Cells(Fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                                    xlHoja.Range(xlHoja.Cells(13, 2), xlHoja.Cells(Fila, 13)).EntireRow.RowHeight = 45
                                    ' Columns L, M and F are merged into one tall cell per page,
                                    ' so Recibe, Fecha de salida and Reproceso each get a single
                                    ' entry for the whole page.
                                    xlHoja.Range(xlHoja.Cells(13, 12), xlHoja.Cells(Fila, 12)).Merge()
                                    xlHoja.Range(xlHoja.Cells(13, 13), xlHoja.Cells(Fila, 13)).Merge()
                                    xlHoja.Range(xlHoja.Cells(13, 6), xlHoja.Cells(Fila, 6)).Merge()
                                    xlHoja.Range(xlHoja.Cells(13, 6), xlHoja.Cells(Fila, 6)).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                                Else
                                    ' Fila - MaxRow + 1 is the first record row of the page just
                                    ' filled: for the first page 31 - 19 + 1 = 13, so the range is
                                    ' rows 13 to 31.
                                    xlHoja.Range(xlHoja.Cells(Fila - MaxRow + 1, 6), xlHoja.Cells(Fila, 6)).Merge()
                                    xlHoja.Range(xlHoja.Cells(Fila - MaxRow + 1, 6), xlHoja.Cells(Fila, 6)).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                                    xlHoja.Range(xlHoja.Cells(Fila - MaxRow + 1, 12), xlHoja.Cells(Fila, 12)).Merge()
                                    xlHoja.Range(xlHoja.Cells(Fila - MaxRow + 1, 13), xlHoja.Cells(Fila, 13)).Merge()
                                    xlHoja.Range(xlHoja.Cells(Fila - MaxRow + 1, 2), xlHoja.Cells(Fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                                    xlHoja.Range(xlHoja.Cells(Fila - MaxRow + 1, 2), xlHoja.Cells(Fila, 13)).EntireRow.RowHeight = 45
                                End If
                                ' Leaves one blank row, then the observations block takes five
                                ' rows: a grey bold title row and four merged rows holding the
                                ' form's observations text.
                                Fila = Fila + 2
                                xlHoja.Cells(Fila, 2) = "Observaciones:"
                                xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila, 13)).Interior.Color = Color2
                                xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila, 13)).Merge()
                                xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 1, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                                xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 1, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
                                xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 4, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                                xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 4, 13)).WrapText = True
                                xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila, 13)).Font.Bold = True
                                xlHoja.Range(xlHoja.Cells(Fila + 1, 2), xlHoja.Cells(Fila + 4, 13)).Merge()
                                xlHoja.Range(xlHoja.Cells(Fila + 1, 2), xlHoja.Cells(Fila + 4, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                                xlHoja.Cells(Fila + 1, 2) = TxtObservaciones.Text
                                ' Jumps from the title row past the four text rows and three blank
                                ' rows to the signature captions row.
                                Fila = Fila + 8
                                xlHoja.Cells(Fila, 3) = "Autorizó"
                                xlHoja.Range(xlHoja.Cells(Fila, 3), xlHoja.Cells(Fila, 4)).Merge()
                                xlHoja.Cells(Fila, 7) = "Enterado/Entrega"
                                xlHoja.Range(xlHoja.Cells(Fila, 7), xlHoja.Cells(Fila, 8)).Merge()
                                xlHoja.Cells(Fila, 11) = "Desechó"
                                xlHoja.Range(xlHoja.Cells(Fila, 11), xlHoja.Cells(Fila, 12)).Merge()
                                xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                                ' Leaves two blank rows for signatures, then writes the role names
                                ' with a top border on each, which prints as the line to sign on.
                                Fila = Fila + 3

                                xlHoja.Cells(Fila, 3) = "Control de Calidad"
                                xlHoja.Range(xlHoja.Cells(Fila, 3), xlHoja.Cells(Fila, 4)).Merge()
                                xlHoja.Range(xlHoja.Cells(Fila, 3), xlHoja.Cells(Fila, 4)).Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
                                ' The area signature repeats the department chosen on the form.
                                xlHoja.Cells(Fila, 7) = "Área: " & CmbDepartamento.Text
                                xlHoja.Range(xlHoja.Cells(Fila, 7), xlHoja.Cells(Fila, 8)).Merge()
                                xlHoja.Range(xlHoja.Cells(Fila, 7), xlHoja.Cells(Fila, 8)).Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
                                xlHoja.Cells(Fila, 11) = "Sanidad"
                                xlHoja.Range(xlHoja.Cells(Fila, 11), xlHoja.Cells(Fila, 12)).Merge()
                                xlHoja.Range(xlHoja.Cells(Fila, 11), xlHoja.Cells(Fila, 12)).Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous

                                xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                                ' Forces a page break after the role names so the next record
                                ' starts on a new printed page, under the repeated rows 1 to 12.
                                ' In the first-page example the footer runs from row 33 to 44 and
                                ' the next page's records start on row 45.
                                xlHoja.HPageBreaks.Add(xlHoja.Cells(Fila + 1, 1))
                                Fila = Fila + 1
                            End If
                        End While
                    Catch ex As SqlException
                        ' Any read failure lands in Error_Conexion, so the check after the
                        ' connection block handles query errors and connection errors alike.
                        Error_Conexion = "SQL Error: " & ex.Message
                    Catch ex As Exception
                        Error_Conexion = "Error: " & ex.Message
                    End Try
                End Using
            Else
                ' Reached when the open above failed and left the connection closed.
                Error_Conexion = "Error: No se pudo establecer la conexión a sql."
            End If
        End Using

        ' On any error, Excel is returned to the user with the partial sheet still open, and
        ' column widths, page setup and printing are skipped.
        If Error_Conexion <> String.Empty Then
            xlobj.Cursor = Excel.XlMousePointer.xlDefault
            xlobj.Interactive = True
            MsgBox(Error_Conexion)
            Return
        End If

        ' Closes the last page only if it holds records. With no rows, or a count that is an exact
        ' multiple of 19, no extra footer is written; in the multiple case the loop already wrote
        ' the last one.
        If contador > 0 Then
            ' The loop left Fila one past the last record; stepping back makes it the last record
            ' row.
            Fila = Fila - 1
            xlHoja.Range(xlHoja.Cells(13, 2), xlHoja.Cells(Fila, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            If Incremento = 0 Then
                xlHoja.Range(xlHoja.Cells(13, 2), xlHoja.Cells(Fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                xlHoja.Range(xlHoja.Cells(13, 2), xlHoja.Cells(Fila, 13)).EntireRow.RowHeight = 45
                xlHoja.Range(xlHoja.Cells(13, 12), xlHoja.Cells(Fila, 12)).Merge()
                xlHoja.Range(xlHoja.Cells(13, 13), xlHoja.Cells(Fila, 13)).Merge()
                xlHoja.Range(xlHoja.Cells(13, 6), xlHoja.Cells(Fila, 6)).Merge()
                xlHoja.Range(xlHoja.Cells(13, 6), xlHoja.Cells(Fila, 6)).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
            Else
                ' Fila - contador + 1 is the first record row of this last page. With 25 records,
                ' the second page starts at 45, holds 6 rows, and Fila is 50, so the range is 45
                ' to 50.
                xlHoja.Range(xlHoja.Cells(Fila - contador + 1, 12), xlHoja.Cells(Fila, 12)).Merge()
                xlHoja.Range(xlHoja.Cells(Fila - contador + 1, 13), xlHoja.Cells(Fila, 13)).Merge()
                xlHoja.Range(xlHoja.Cells(Fila - contador + 1, 6), xlHoja.Cells(Fila, 6)).Merge()
                xlHoja.Range(xlHoja.Cells(Fila - contador + 1, 6), xlHoja.Cells(Fila, 6)).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                xlHoja.Range(xlHoja.Cells(Fila - contador + 1, 2), xlHoja.Cells(Fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                xlHoja.Range(xlHoja.Cells(Fila - contador + 1, 2), xlHoja.Cells(Fila, 13)).EntireRow.RowHeight = 45
            End If
            xlHoja.Range(xlHoja.Cells(13, 2), xlHoja.Cells(Fila, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            ' Same footer layout as in the loop: one blank row, five observation rows, three blank
            ' rows, captions, two blank rows, role names; no page break follows the last page.
            Fila = Fila + 2
            xlHoja.Cells(Fila, 2) = "Observaciones:"
            xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila, 13)).Interior.Color = Color2
            xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila, 13)).Merge()
            xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 1, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 1, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 4, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila + 4, 13)).WrapText = True
            xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila, 13)).Font.Bold = True
            xlHoja.Range(xlHoja.Cells(Fila + 1, 2), xlHoja.Cells(Fila + 4, 13)).Merge()
            xlHoja.Range(xlHoja.Cells(Fila + 1, 2), xlHoja.Cells(Fila + 4, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            xlHoja.Cells(Fila + 1, 2) = TxtObservaciones.Text
            Fila = Fila + 8
            xlHoja.Cells(Fila, 3) = "Autorizó"
            xlHoja.Range(xlHoja.Cells(Fila, 3), xlHoja.Cells(Fila, 4)).Merge()
            xlHoja.Cells(Fila, 7) = "Enterado/Entrega"
            xlHoja.Range(xlHoja.Cells(Fila, 7), xlHoja.Cells(Fila, 8)).Merge()
            xlHoja.Cells(Fila, 11) = "Desechó"
            xlHoja.Range(xlHoja.Cells(Fila, 11), xlHoja.Cells(Fila, 12)).Merge()
            xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            Fila = Fila + 3
            xlHoja.Cells(Fila, 3) = "Control de Calidad"
            xlHoja.Range(xlHoja.Cells(Fila, 3), xlHoja.Cells(Fila, 4)).Merge()
            xlHoja.Range(xlHoja.Cells(Fila, 3), xlHoja.Cells(Fila, 4)).Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
            xlHoja.Cells(Fila, 7) = "Área: " & CmbDepartamento.Text
            xlHoja.Range(xlHoja.Cells(Fila, 7), xlHoja.Cells(Fila, 8)).Merge()
            xlHoja.Range(xlHoja.Cells(Fila, 7), xlHoja.Cells(Fila, 8)).Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
            xlHoja.Cells(Fila, 11) = "Sanidad"
            xlHoja.Range(xlHoja.Cells(Fila, 11), xlHoja.Cells(Fila, 12)).Merge()
            xlHoja.Range(xlHoja.Cells(Fila, 11), xlHoja.Cells(Fila, 12)).Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous

            xlHoja.Range(xlHoja.Cells(Fila, 2), xlHoja.Cells(Fila, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        End If
        '***************************Final Ciclo
        xlHoja.Range("B:B").ColumnWidth = 35
        ' Widens the product column and the two sanitation columns; the other columns keep Excel's
        ' default width.
        xlHoja.Range("L:M").ColumnWidth = 14
        'A partir de aqui configuramos las opciones para imprimir las hojas del libro Excel
        xlHoja.PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait 'Para poner el contendio en vertical u horizontal
        xlHoja.PageSetup.LeftMargin = xlobj.CentimetersToPoints(0.64)   'Fijamos el margen izquierdo a 0,64 centímetros
        xlHoja.PageSetup.RightMargin = xlobj.CentimetersToPoints(1.4)  'Fijamos el margen derecho a 1,4 centímetros
        xlHoja.PageSetup.BottomMargin = xlobj.CentimetersToPoints(1.5)  'Fijamos el margen inferior a 1,5 centímetros
        ' Zoom must be False for the fit-to-page settings to take effect; one page wide with no
        ' height limit keeps all 12 columns on the page while rows flow onto as many pages as
        ' needed.
        xlHoja.PageSetup.Zoom = False  'Desactivamos el ajuste automático de escala
        xlHoja.PageSetup.FitToPagesTall = False  'No ajustar automáticamente a una hoja de alto
        xlHoja.PageSetup.FitToPagesWide = 1   'Ajustar automáticamente a una hoja de ancho
        ' Input is restored before the keystrokes are sent, since Excel ignores user input while
        ' Interactive is False.
        xlobj.Cursor = Excel.XlMousePointer.xlDefault  'Cambiamos el cursor de reloj de arena por el cursor de selección por defecto
        xlobj.Interactive = True  'Habilitamos la selección de celdas por parte del usuario

        ' Sends Ctrl+P to Excel, which opens its print dialog for the active workbook rather than
        ' printing directly.
        xlobj.SendKeys("^p")  'Imprimimos el libro de trabajo Excel creado mediante código
        xlobj.SendKeys("{NUMLOCK}")
        xlobj.Cursor = Excel.XlMousePointer.xlDefault
        xlobj.Interactive = True
    End Sub

    ''' <summary>
    ''' Selects the first department on open; the combo box must have at least one item or setting
    ''' index 0 throws.
    ''' </summary>
    Private Sub FrmDisposicionProductoCalidad_Load(sender As Object, e As EventArgs) Handles Me.Load
        CmbDepartamento.SelectedIndex = 0
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    Private Sub BtnLimpiar_Click(sender As Object, e As EventArgs) Handles BtnLimpiar.Click
        Limpiar()
    End Sub

    ''' <summary>
    ''' Resets both dates to today, the record base to the default text NA, the department to the
    ''' first entry, and clears description and observations; it runs only from the Clear button.
    ''' </summary>
    Private Sub Limpiar()
        DTPFechaFinal.Value = Today
        DTPFechaInicial.Value = Today
        TxtBaseRegistro.Text = "NA"
        CmbDepartamento.SelectedIndex = 0
        TxtDescripcion.Text = ""
        TxtObservaciones.Text = ""
    End Sub

End Class
