' Builds a printable Excel sheet that lists reprocess sent to production for the date in DTHInicio
' and the type chosen in CmbTipo. BtnAceptar_Click starts Excel and writes a fixed header and
' column titles. It then reads SQL Server tables picked by the type text and writes one row per
' record from sheet row 13 down, adding up pieces and pounds as it goes. After the rows come a
' total row, an observations block and two signature lines, followed by page setup and Excel's
' print dialog. limpiar resets the date and the type; it runs on load and from BtnLimpiar, so no
' rows are produced until a type is chosen again.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop


Public Class FrmReprocesoPT

    ''' <summary>
    ''' Builds the whole report in one pass. Data rows start at sheet row 13 and the footer follows
    ''' the last data row. Several declared accumulators are not read. Only SumFrasco and SumLibras
    ''' reach the sheet, in the total row.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Row cursor for the sheet. Each block writes at fila and then moves it down, so the
        ' footer's position depends on how many data rows were written.
        Dim fila As Integer = 9
        Dim RangoLetra As Integer = 1
        Dim SumFrascoSem As Decimal = 0
        Dim SumLibrasSem As Decimal = 0
        Dim DatosExcel As String
        Dim SumFrascoso As Decimal = 0
        Dim SumLibrasso As Decimal = 0
        Dim AppExcel As Excel.Application
        Dim libroExcel As Excel.Workbook
        Dim base As String = ""
        Dim hojaExcel As Excel.Worksheet
        Dim TotFrasco As Integer = 0
        Dim TotLibras As Decimal = 0
        Dim TotKilogramos As Decimal = 0
        Dim ERFrasco As Integer = 0
        Dim ERLibras As Decimal = 0
        Dim ERKilogramos As Decimal = 0
        Dim Taras As Decimal = 0
        Dim SumFrasco As Decimal = 0
        Dim SumLibras As Decimal = 0
        Dim SumKilogramos As Decimal = 0
        Dim CPFrasco As Decimal = 0
        Dim CPLibras As Decimal = 0
        Dim PMLibras As Decimal = 0
        Dim fecha As Date
        Dim producto As String = ""
        Dim presentacion As String = ""
        Dim piezas As Decimal = 0
        Dim seccion As String = ""
        Dim orden As Integer = 0
        Dim cont As Integer = 1
        Dim letra As String = ""
        Dim faltantes As Integer = 0

        ' The picker's time part is dropped later, because each query passes the date formatted as
        ' yyyy/MM/dd and compares it with the Fecha column.
        fecha = DTHInicio.Value
        ' Excel is made visible before anything is written, so the user watches the sheet being
        ' filled.
        AppExcel = New Excel.Application
        AppExcel.Visible = True
        AppExcel.WindowState = Excel.XlWindowState.xlMinimized
        AppExcel.WindowState = Excel.XlWindowState.xlMaximized
        ' A wait cursor and Interactive = False keep the user from typing into the sheet while
        ' cells are being written. Both are restored just before printing.
        AppExcel.Cursor = Excel.XlMousePointer.xlWait
        AppExcel.Interactive = False

        ' A new workbook gets one extra worksheet added. All later writes go to that added sheet
        ' through hojaExcel.
        libroExcel = AppExcel.Workbooks.Add()
        hojaExcel = libroExcel.Worksheets.Add()

        ' Activates each open Excel window in turn; the last one in the collection ends up active.
        For Each ventana As Excel.Window In AppExcel.Windows
            ventana.Activate()
        Next


        ' Colocar el encabezado con programa SGCI
        Encabezado_SGCI_V2(hojaExcel, "REPROCESO ENVIADO A PRODUCCIÓN", 3, "REPROCESO ENVIADO A PRODUCCIÓN", "VFF-PRT-REG-009", "08/10/2019", "29/12/2025", "05", 1, 1, 125, 29)

        ' Column A holds the date and column B starts the merged product area. The other columns
        ' keep their default widths.
        hojaExcel.Columns(1).ColumnWidth = 12.57
        hojaExcel.Columns(2).ColumnWidth = 8.86

        ' Row 9 is the first row after the area used by the header call above; the instructions
        ' text takes rows 9 and 10.
        fila = 9
        hojaExcel.Cells(fila, 2).Font.Size = 12
        ' The instruction text is merged across B9:O10 with wrap on, so the long sentence shows
        ' over two row heights instead of spilling to the right.
        hojaExcel.Cells(fila, 2) = "Llenar los espacios con la información solicitada cada vez que se envíe reproceso al área de producción, así como colocar la palabra de orgánico o convencional según sea el tipo de producto. "
        hojaExcel.Range(hojaExcel.Cells(fila, 2), hojaExcel.Cells(fila + 1, 15)).Merge()
        hojaExcel.Range(hojaExcel.Cells(fila, 2), hojaExcel.Cells(fila + 1, 15)).WrapText = True

        ' Moves to row 11, the product-type row.
        fila = fila + 2

        ' Label in A:E with a dark blue fill and white font (ColorIndex 2). The value in F:P is
        ' always the literal CONVENCIONAL, whatever the type chosen.
        hojaExcel.Cells(fila, 1) = "Tipo de Producto"
        hojaExcel.Cells(fila, 1).Interior.Color = RGB(31, 78, 121)
        hojaExcel.Cells(fila, 1).Font.ColorIndex = 2
        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 5)).Merge()
        hojaExcel.Cells(fila, 6) = "CONVENCIONAL"
        hojaExcel.Range(hojaExcel.Cells(fila, 6), hojaExcel.Cells(fila, 16)).Merge()

        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter
        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).WrapText = True

        ' Row 12 holds the column titles.
        fila = fila + 1

        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Font.Size = 13
        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        ' A fixed 25-point height with vertical centring keeps the 13-point titles readable when
        ' they wrap.
        hojaExcel.Rows(fila).RowHeight = 25

        ' Column layout used by every later row: A date, B:F product, G:H lot, I:J presentation, K
        ' pieces, L:M delivered, N:O received, P pounds. The data and total rows repeat these same
        ' merges so their cells line up under the titles.
        hojaExcel.Cells(fila, 1) = "Fecha"
        hojaExcel.Cells(fila, 2) = "Producto"
        hojaExcel.Range(hojaExcel.Cells(fila, 2), hojaExcel.Cells(fila, 6)).Merge()

        hojaExcel.Range(hojaExcel.Cells(fila, 7), hojaExcel.Cells(fila, 8)).Merge()
        hojaExcel.Cells(fila, 7) = "Lote"
        hojaExcel.Cells(fila, 9) = "Presentación"
        hojaExcel.Range(hojaExcel.Cells(fila, 9), hojaExcel.Cells(fila, 10)).Merge()
        hojaExcel.Cells(fila, 11) = "N° Piezas"
        hojaExcel.Cells(fila, 12) = "Entregó"
        hojaExcel.Range(hojaExcel.Cells(fila, 12), hojaExcel.Cells(fila, 13)).Merge()
        hojaExcel.Cells(fila, 14) = "Recibió"
        hojaExcel.Range(hojaExcel.Cells(fila, 14), hojaExcel.Cells(fila, 15)).Merge()
        hojaExcel.Cells(fila, 16) = "Libras"

        ' Gives the title row the same dark blue fill and white font as the product-type label.
        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Interior.Color = RGB(31, 78, 121)
        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Font.ColorIndex = 2
        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).WrapText = True
        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).HorizontalAlignment = Excel.Constants.xlCenter

        ' Row 13 is the first data row. The merge of the delivered and received columns below
        ' relies on this value.
        fila = fila + 1

        Dim Destino As String = ""
        Dim IdTraspaso As Integer = 0
        Dim DestinoDetalle As String = ""
        Dim DestinoNP As String = ""
        Dim Receptor As String = ""
        Dim Factura As String = ""
        Dim uM As String = ""
        Dim IdEmpaque As Integer = 0
        '--Aqui empiezan los detalles ----'
        If CmbTipo.Text = "REPROCESO 1 Y PULPA" Then
            ' Opens the connection for the header query on TraspasosPT. Each detail query opens
            ' its own second connection, because a SqlConnection without MARS allows only one open
            ' reader, and this reader stays open while details are read.
            Using ConsultaDetalleTraspaso As New SqlConnection
            ConsultaDetalleTraspaso.ConnectionString = conection
            ConsultaDetalleTraspaso.Open()

            ' The date is passed as a formatted string, so the match relies on SQL Server
            ' converting yyyy/MM/dd into the Fecha column's type.
            Dim comando As SqlCommand = New SqlCommand("SELECT * FROM TraspasosPT WHERE Fecha = @Fecha", ConsultaDetalleTraspaso)
            comando.Parameters.AddWithValue("@Fecha", Format(fecha, "yyyy/MM/dd"))
            Dim DatosConsulta As SqlDataReader = comando.ExecuteReader()

            ' For each transfer header on the date, column 1 is taken as the transfer id used to
            ' fetch its detail lines.
            While DatosConsulta.Read()
                IdTraspaso = DatosConsulta.Item(1)


                'Hacemos la nueva Consulta para extraer los datos
                Using ConsultaDetallleTraspaso As New SqlConnection
                ' A second connection is opened for each header row, which keeps the outer reader
                ' usable.
                ConsultaDetallleTraspaso.ConnectionString = conection
                ConsultaDetallleTraspaso.Open()

                ' Detail columns are read by position: 2 product, 3 presentation, 4 lot, 5 pieces,
                ' 6 pounds. Reordering the table's columns would shift every value on the sheet.
                Dim commando As SqlCommand = New SqlCommand("SELECT * FROM Detalle_TraspasosPT WHERE Id_Traspaso = @IdTraspaso", ConsultaDetallleTraspaso)
                commando.Parameters.AddWithValue("@IdTraspaso", IdTraspaso)
                Dim DatosConsultaDetalle As SqlDataReader = commando.ExecuteReader()

                While DatosConsultaDetalle.Read()


                    lote = DatosConsultaDetalle.Item(4)
                    piezas = DatosConsultaDetalle.Item(5)
                    TotLibras = DatosConsultaDetalle.Item(6)
                    producto = DatosConsultaDetalle.Item(2)
                    presentacion = DatosConsultaDetalle.Item(3)
                    Dim TotKilos As Decimal = TotLibras / piezas
                    uM = "LB"
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Font.Size = 12
                    ' Column A gets a day-abbreviated month-year format first. The yyyy-MM-dd
                    ' string written next is parsed by Excel as a date and shown in that format.
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 1)).NumberFormat = "dd-mmm-yyyy"

                    hojaExcel.Cells(fila, 1) = Format(fecha, "yyyy-MM-dd")

                    ' Product names over 27 characters get a 40-point row, so the wrapped name in
                    ' the merged B:F cell shows on two lines. A 30-character name gets 40, a
                    ' 20-character name gets 20.
                    If producto.Length > 27 Then
                        hojaExcel.Rows(fila).RowHeight = 40
                    Else
                        hojaExcel.Rows(fila).RowHeight = 20
                    End If
                    hojaExcel.Cells(fila, 2) = producto
                    hojaExcel.Range(hojaExcel.Cells(fila, 2), hojaExcel.Cells(fila, 6)).Merge()
                    ' The leading apostrophe makes Excel store the lot as text. This keeps leading
                    ' zeros and stops lot codes from being turned into numbers or dates.
                    hojaExcel.Cells(fila, 7) = "'" & lote
                    hojaExcel.Range(hojaExcel.Cells(fila, 7), hojaExcel.Cells(fila, 8)).Merge()
                    hojaExcel.Cells(fila, 9) = presentacion
                    hojaExcel.Range(hojaExcel.Cells(fila, 9), hojaExcel.Cells(fila, 10)).Merge()
                    hojaExcel.Cells(fila, 11) = piezas
                    ' Pieces and pounds build up across every table read in this branch. For
                    ' example, rows of 10 and 5 pieces give 15 in the total row.
                    SumFrasco = SumFrasco + piezas
                    hojaExcel.Range(hojaExcel.Cells(fila, 12), hojaExcel.Cells(fila, 13)).Merge()
                    hojaExcel.Range(hojaExcel.Cells(fila, 14), hojaExcel.Cells(fila, 15)).Merge()
                    hojaExcel.Cells(fila, 16) = TotLibras
                    SumLibras = SumLibras + TotLibras
                    ' Borders, wrapping and centring are applied to each row as it is written, so
                    ' the table grows one formatted row at a time.
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).WrapText = True
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).HorizontalAlignment = Excel.Constants.xlCenter
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                    ' Moves on after each detail line, so rows from different transfers sit next
                    ' to each other with no gap.
                    fila = fila + 1
                End While
                ' Ends this header's detail connection before the next header row is read.
                ConsultaDetallleTraspaso.Close()
                End Using

            End While
            ConsultaDetalleTraspaso.Close()
            End Using


            ' The pulp transfers for the same date are appended right under the regular ones and
            ' share the same totals, so both tables appear as one list.
            Dim ConsultaDetalleTraspaso2 = New SqlConnection
            ConsultaDetalleTraspaso2.ConnectionString = conection
            ConsultaDetalleTraspaso2.Open()

            ' TraspasosPulpaPT follows the same header and detail pattern as above. Its details
            ' come from Detail_TraspasosPTPulpa with the same column positions.
            Dim comando2 As SqlCommand = New SqlCommand("SELECT * FROM TraspasosPulpaPT WHERE Fecha = @Fecha", ConsultaDetalleTraspaso2)
            comando2.Parameters.AddWithValue("@Fecha", Format(fecha, "yyyy/MM/dd"))
            Dim DatosConsulta2 As SqlDataReader = comando2.ExecuteReader()
            While DatosConsulta2.Read()
                IdTraspaso = DatosConsulta2.Item(1)


                'Hacemos la nueva Consulta para extraer los datos
                Dim ConsultaDetallleTraspaso2 = New SqlConnection
                ConsultaDetallleTraspaso2.ConnectionString = conection
                ConsultaDetallleTraspaso2.Open()

                Dim commando2 As SqlCommand = New SqlCommand("SELECT * FROM Detalle_TraspasosPTPulpa WHERE Id_Traspaso = @IdTraspaso", ConsultaDetallleTraspaso2)
                commando2.Parameters.AddWithValue("@IdTraspaso", IdTraspaso)
                Dim DatosConsultaDetalle2 As SqlDataReader = commando2.ExecuteReader()
                ' Each pulp detail line is written with the same layout, height rule and
                ' lot-as-text prefix as the regular transfers.
                While DatosConsultaDetalle2.Read()

                    producto = DatosConsultaDetalle2.Item(2)
                    lote = DatosConsultaDetalle2.Item(4)
                    piezas = DatosConsultaDetalle2.Item(5)
                    TotLibras = DatosConsultaDetalle2.Item(6)
                    presentacion = DatosConsultaDetalle2.Item(3)
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Font.Size = 12
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 1)).NumberFormat = "dd-mmm-yyyy"

                    hojaExcel.Cells(fila, 1) = Format(fecha, "yyyy-MM-dd")

                    If producto.Length > 27 Then
                        hojaExcel.Rows(fila).RowHeight = 40
                    Else
                        hojaExcel.Rows(fila).RowHeight = 20
                    End If
                    hojaExcel.Cells(fila, 2) = producto
                    hojaExcel.Range(hojaExcel.Cells(fila, 2), hojaExcel.Cells(fila, 6)).Merge()
                    hojaExcel.Cells(fila, 7) = "'" & lote
                    hojaExcel.Range(hojaExcel.Cells(fila, 7), hojaExcel.Cells(fila, 8)).Merge()
                    hojaExcel.Cells(fila, 9) = presentacion
                    hojaExcel.Range(hojaExcel.Cells(fila, 9), hojaExcel.Cells(fila, 10)).Merge()
                    hojaExcel.Cells(fila, 11) = piezas
                    SumFrasco = SumFrasco + piezas
                    hojaExcel.Range(hojaExcel.Cells(fila, 12), hojaExcel.Cells(fila, 13)).Merge()
                    hojaExcel.Range(hojaExcel.Cells(fila, 14), hojaExcel.Cells(fila, 15)).Merge()
                    hojaExcel.Cells(fila, 16) = TotLibras
                    SumLibras = SumLibras + TotLibras
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).WrapText = True
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).HorizontalAlignment = Excel.Constants.xlCenter
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                    fila = fila + 1

                End While
                ConsultaDetallleTraspaso2.Close()
            End While

            ConsultaDetalleTraspaso2.Close()

        ElseIf CmbTipo.Text = "PIEZAS SOBRANTES" Then

            ' The leftover-pieces branch reads only TraspasosSobrantesPT and its detail table,
            ' using the same column positions and row layout.
            Dim ConsultaDetalleTraspaso2 = New SqlConnection
            ConsultaDetalleTraspaso2.ConnectionString = conection
            ConsultaDetalleTraspaso2.Open()

            Dim comando2 As SqlCommand = New SqlCommand("SELECT * FROM TraspasosSobrantesPT WHERE Fecha = @Fecha", ConsultaDetalleTraspaso2)
            comando2.Parameters.AddWithValue("@Fecha", Format(fecha, "yyyy/MM/dd"))
            Dim DatosConsulta2 As SqlDataReader = comando2.ExecuteReader()
            While DatosConsulta2.Read()
                ' Column 1 of the leftover header is the id passed to the detail query.
                IdTraspaso = DatosConsulta2.Item(1)


                'Hacemos la nueva Consulta para extraer los datos
                Dim ConsultaDetallleTraspaso2 = New SqlConnection
                ConsultaDetallleTraspaso2.ConnectionString = conection
                ConsultaDetallleTraspaso2.Open()

                Dim commando2 As SqlCommand = New SqlCommand("SELECT * FROM Detalle_TraspasosSobrantesPT WHERE Id_Traspaso = @IdTraspaso", ConsultaDetallleTraspaso2)
                commando2.Parameters.AddWithValue("@IdTraspaso", IdTraspaso)
                Dim DatosConsultaDetalle2 As SqlDataReader = commando2.ExecuteReader()
                ' Each leftover detail line becomes one sheet row and adds to the same piece and
                ' pound totals.
                While DatosConsultaDetalle2.Read()

                    producto = DatosConsultaDetalle2.Item(2)
                    lote = DatosConsultaDetalle2.Item(4)
                    piezas = DatosConsultaDetalle2.Item(5)
                    TotLibras = DatosConsultaDetalle2.Item(6)
                    presentacion = DatosConsultaDetalle2.Item(3)
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Font.Size = 12
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 1)).NumberFormat = "dd-mmm-yyyy"

                    hojaExcel.Cells(fila, 1) = Format(fecha, "yyyy-MM-dd")

                    If producto.Length > 27 Then
                        hojaExcel.Rows(fila).RowHeight = 40
                    Else
                        hojaExcel.Rows(fila).RowHeight = 20
                    End If
                    hojaExcel.Cells(fila, 2) = producto
                    hojaExcel.Range(hojaExcel.Cells(fila, 2), hojaExcel.Cells(fila, 6)).Merge()
                    hojaExcel.Cells(fila, 2) = producto
                    hojaExcel.Cells(fila, 7) = "'" & lote
                    hojaExcel.Range(hojaExcel.Cells(fila, 7), hojaExcel.Cells(fila, 8)).Merge()
                    hojaExcel.Cells(fila, 9) = presentacion
                    hojaExcel.Range(hojaExcel.Cells(fila, 9), hojaExcel.Cells(fila, 10)).Merge()
                    hojaExcel.Cells(fila, 11) = piezas
                    SumFrasco = SumFrasco + piezas
                    hojaExcel.Range(hojaExcel.Cells(fila, 12), hojaExcel.Cells(fila, 13)).Merge()
                    hojaExcel.Range(hojaExcel.Cells(fila, 14), hojaExcel.Cells(fila, 15)).Merge()
                    hojaExcel.Cells(fila, 16) = TotLibras
                    SumLibras = SumLibras + TotLibras
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).WrapText = True
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).HorizontalAlignment = Excel.Constants.xlCenter
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                    fila = fila + 1

                End While
                ConsultaDetallleTraspaso2.Close()
            End While

            ConsultaDetalleTraspaso2.Close()
        ElseIf CmbTipo.Text = "REPROCESO 2" Then

            ' The second reprocess type first lists records taken straight from the Reproceso
            ' table, then the REPROCESO 2 transfers, all under one set of totals.
            Dim ConsultaDetalleTraspaso2 = New SqlConnection
            ConsultaDetalleTraspaso2.ConnectionString = conection
            ConsultaDetalleTraspaso2.Open()

            ' The rows are filtered by date, by origin PT and by the type text. The join adds
            ' dpp.Formula after all of Reproceso's columns, and the positions read below depend on
            ' that column order.
            Dim comando2 As SqlCommand = New SqlCommand("SELECT r.*, dpp.Formula  FROM Reproceso R inner join detalle_presentacionesproduccion DPP on r.Id_PresentacionProduccion = dpp.Id_DetallePresentacionProduccion  WHERE Fecha = @Fecha and OrigenReproceso = 'PT' AND TIpo_Reproceso = 'REPROCESO 2'", ConsultaDetalleTraspaso2)
            comando2.Parameters.AddWithValue("@Fecha", Format(fecha, "yyyy/MM/dd"))
            Dim DatosConsulta2 As SqlDataReader = comando2.ExecuteReader()

            ' Each Reproceso row maps directly to one sheet row with no detail lookup. Here the
            ' pieces come from column 7, the pounds from column 4 and the product from column 18.
            While DatosConsulta2.Read()

                IdTraspaso = DatosConsulta2.Item(1)
                producto = DatosConsulta2.Item(18)
                lote = DatosConsulta2.Item(2)
                presentacion = DatosConsulta2.Item(3)
                piezas = DatosConsulta2.Item(7)
                TotLibras = DatosConsulta2.Item(4)
                base = DatosConsulta2.Item(13)
                hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Font.Size = 12
                hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 1)).NumberFormat = "dd-mmm-yyyy"

                hojaExcel.Cells(fila, 1) = Format(fecha, "yyyy-MM-dd")

                If producto.Length > 27 Then
                    hojaExcel.Rows(fila).RowHeight = 40
                Else
                    hojaExcel.Rows(fila).RowHeight = 20
                End If
                hojaExcel.Cells(fila, 2) = producto
                hojaExcel.Range(hojaExcel.Cells(fila, 2), hojaExcel.Cells(fila, 6)).Merge()
                hojaExcel.Cells(fila, 7) = "'" & lote
                hojaExcel.Range(hojaExcel.Cells(fila, 7), hojaExcel.Cells(fila, 8)).Merge()
                hojaExcel.Cells(fila, 9) = presentacion
                hojaExcel.Range(hojaExcel.Cells(fila, 9), hojaExcel.Cells(fila, 10)).Merge()
                hojaExcel.Cells(fila, 11) = piezas
                ' This branch adds to the same running totals as the transfers appended after it.
                SumFrasco = SumFrasco + piezas
                hojaExcel.Range(hojaExcel.Cells(fila, 12), hojaExcel.Cells(fila, 13)).Merge()
                hojaExcel.Range(hojaExcel.Cells(fila, 14), hojaExcel.Cells(fila, 15)).Merge()
                hojaExcel.Cells(fila, 16) = TotLibras
                SumLibras = SumLibras + TotLibras
                hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).WrapText = True
                hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).HorizontalAlignment = Excel.Constants.xlCenter
                hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                fila = fila + 1

            End While
            ConsultaDetalleTraspaso2.Close()



            ' Transfers of the second reprocess type follow the direct Reproceso rows, in the same
            ' header and detail pattern as the first branch.
            Dim ConsultaDetalleTraspaso = New SqlConnection
            ConsultaDetalleTraspaso.ConnectionString = conection
            ConsultaDetalleTraspaso.Open()

            Dim comando As SqlCommand = New SqlCommand("SELECT * FROM TraspasosReproceso2PT WHERE Fecha = @Fecha", ConsultaDetalleTraspaso)
            comando.Parameters.AddWithValue("@Fecha", Format(fecha, "yyyy/MM/dd"))
            Dim DatosConsulta As SqlDataReader = comando.ExecuteReader()
            While DatosConsulta.Read()
                IdTraspaso = DatosConsulta.Item(1)

                'Hacemos la nueva Consulta para extraer los datos
                Dim ConsultaDetallleTraspaso = New SqlConnection
                ConsultaDetallleTraspaso.ConnectionString = conection
                ConsultaDetallleTraspaso.Open()

                ' The detail columns for these transfers use the same positions as
                ' Detalle_TraspasosPT.
                Dim commando As SqlCommand = New SqlCommand("SELECT * FROM Detalle_TraspasosPTReproceso2 WHERE Id_Traspaso = @IdTraspaso", ConsultaDetallleTraspaso)
                commando.Parameters.AddWithValue("@IdTraspaso", IdTraspaso)
                Dim DatosConsultaDetalle As SqlDataReader = commando.ExecuteReader()
                While DatosConsultaDetalle.Read()

                    lote = DatosConsultaDetalle.Item(4)
                    piezas = DatosConsultaDetalle.Item(5)
                    TotLibras = DatosConsultaDetalle.Item(6)
                    producto = DatosConsultaDetalle.Item(2)
                    presentacion = DatosConsultaDetalle.Item(3)
                    Dim TotKilos As Decimal = TotLibras / piezas
                    uM = "LB"
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Font.Size = 12
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 1)).NumberFormat = "dd-mmm-yyyy"

                    hojaExcel.Cells(fila, 1) = Format(fecha, "yyyy-MM-dd")

                    If producto.Length > 27 Then
                        hojaExcel.Rows(fila).RowHeight = 40
                    Else
                        hojaExcel.Rows(fila).RowHeight = 20
                    End If
                    hojaExcel.Cells(fila, 2) = producto
                    hojaExcel.Range(hojaExcel.Cells(fila, 2), hojaExcel.Cells(fila, 6)).Merge()
                    hojaExcel.Cells(fila, 7) = "'" & lote
                    hojaExcel.Range(hojaExcel.Cells(fila, 7), hojaExcel.Cells(fila, 8)).Merge()
                    hojaExcel.Cells(fila, 9) = presentacion
                    hojaExcel.Range(hojaExcel.Cells(fila, 9), hojaExcel.Cells(fila, 10)).Merge()
                    hojaExcel.Cells(fila, 11) = piezas
                    SumFrasco = SumFrasco + piezas
                    hojaExcel.Range(hojaExcel.Cells(fila, 12), hojaExcel.Cells(fila, 13)).Merge()
                    hojaExcel.Range(hojaExcel.Cells(fila, 14), hojaExcel.Cells(fila, 15)).Merge()
                    hojaExcel.Cells(fila, 16) = TotLibras
                    SumLibras = SumLibras + TotLibras
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).WrapText = True
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).HorizontalAlignment = Excel.Constants.xlCenter
                    hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                    fila = fila + 1
                End While
                ConsultaDetallleTraspaso.Close()

            End While
            ConsultaDetalleTraspaso.Close()

        End If


        ' fila is still 13 only when no rows were written, and then this merge is skipped. With
        ' three rows fila is 16, so L13:M15 and N13:O15 each become one block for a single
        ' delivered and received signature.
        If fila > 13 Then
            hojaExcel.Range(hojaExcel.Cells(13, 12), hojaExcel.Cells(fila - 1, 13)).Merge()
            hojaExcel.Range(hojaExcel.Cells(13, 12), hojaExcel.Cells(fila - 1, 13)).WrapText = True
            hojaExcel.Range(hojaExcel.Cells(13, 14), hojaExcel.Cells(fila - 1, 15)).Merge()
            hojaExcel.Range(hojaExcel.Cells(13, 14), hojaExcel.Cells(fila - 1, 15)).WrapText = True
        End If

        ' The total row sits right under the last data row, or at row 13 when there was no data.
        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Font.Size = 12
        hojaExcel.Cells(fila, 1) = "Total:"
        ' Totals go under the pieces column (K) and the pounds column (P), lining up with the data
        ' columns above them.
        hojaExcel.Cells(fila, 11) = SumFrasco
        hojaExcel.Cells(fila, 16) = SumLibras

        ' Repeats the data-row merges so the total row keeps the same column grid.
        hojaExcel.Range(hojaExcel.Cells(fila, 2), hojaExcel.Cells(fila, 6)).Merge()
        hojaExcel.Range(hojaExcel.Cells(fila, 7), hojaExcel.Cells(fila, 8)).Merge()
        hojaExcel.Range(hojaExcel.Cells(fila, 9), hojaExcel.Cells(fila, 10)).Merge()
        hojaExcel.Range(hojaExcel.Cells(fila, 12), hojaExcel.Cells(fila, 13)).Merge()
        hojaExcel.Range(hojaExcel.Cells(fila, 14), hojaExcel.Cells(fila, 15)).Merge()

        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        ' Diagonal lines over B:J and L:O mark the cells of the total row that hold no value.
        hojaExcel.Range(hojaExcel.Cells(fila, 2), hojaExcel.Cells(fila, 10)).Borders.Item(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
        hojaExcel.Range(hojaExcel.Cells(fila, 12), hojaExcel.Cells(fila, 15)).Borders.Item(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).WrapText = True

        hojaExcel.Range(hojaExcel.Cells(fila, 11), hojaExcel.Cells(fila, 16)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

        ' Leaves two blank rows before the observations block.
        fila = fila + 3
        hojaExcel.Cells(fila, 1).Font.Size = 13

        ' Only the second reprocess type carries its name into the observations label; every other
        ' case gets a plain label.
        If CmbTipo.Text = "REPROCESO 2" Then
            hojaExcel.Cells(fila, 1) = "Observaciones: REPROCESO 2"
        Else
            hojaExcel.Cells(fila, 1) = "Observaciones:"
        End If
        ' Two blank lines, each merged across A:P, with top, inner and bottom borders and a
        ' diagonal, form the writing area under the label.
        hojaExcel.Range(hojaExcel.Cells(fila + 1, 1), hojaExcel.Cells(fila + 1, 16)).Merge()
        hojaExcel.Range(hojaExcel.Cells(fila + 2, 1), hojaExcel.Cells(fila + 2, 16)).Merge()
        hojaExcel.Range(hojaExcel.Cells(fila + 1, 1), hojaExcel.Cells(fila + 2, 16)).RowHeight = 20
        hojaExcel.Range(hojaExcel.Cells(fila + 1, 1), hojaExcel.Cells(fila + 2, 16)).Borders.Item(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        hojaExcel.Range(hojaExcel.Cells(fila + 1, 1), hojaExcel.Cells(fila + 2, 16)).Borders.Item(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlContinuous
        hojaExcel.Range(hojaExcel.Cells(fila + 1, 1), hojaExcel.Cells(fila + 2, 16)).Borders.Item(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
        hojaExcel.Range(hojaExcel.Cells(fila + 1, 1), hojaExcel.Cells(fila + 2, 16)).Borders.Item(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous

        ' Signature lines are bottom borders over C:E and L:N, three rows below the observations
        ' area.
        fila = fila + 6
        hojaExcel.Range(hojaExcel.Cells(fila, 3), hojaExcel.Cells(fila, 5)).Borders.Item(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        hojaExcel.Range(hojaExcel.Cells(fila, 12), hojaExcel.Cells(fila, 14)).Borders.Item(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous

        ' The labels sit two rows under the lines and are merged to the same column spans, so each
        ' label is centred under its line.
        fila = fila + 2
        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 16)).Font.Size = 13
        hojaExcel.Cells(fila, 3) = "Realizó"
        hojaExcel.Cells(fila, 12) = "Revisó"

        hojaExcel.Range(hojaExcel.Cells(fila, 3), hojaExcel.Cells(fila, 5)).Merge()
        hojaExcel.Range(hojaExcel.Cells(fila, 12), hojaExcel.Cells(fila, 14)).Merge()
        hojaExcel.Range(hojaExcel.Cells(fila, 1), hojaExcel.Cells(fila, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

        ' The print area is the sheet's used range at this point, so it covers the header area and
        ' the signature labels.
        hojaExcel.PageSetup.PrintArea = hojaExcel.UsedRange.Address
        hojaExcel.PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait
        hojaExcel.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
        hojaExcel.PageSetup.LeftMargin = AppExcel.CentimetersToPoints(1.7)
        hojaExcel.PageSetup.RightMargin = AppExcel.CentimetersToPoints(1.7)
        hojaExcel.PageSetup.TopMargin = AppExcel.CentimetersToPoints(0.9)
        hojaExcel.PageSetup.CenterHorizontally = True
        ' Zoom must be False for FitToPagesWide to take effect; the page then shrinks to one page
        ' wide, and its height follows the number of rows.
        hojaExcel.PageSetup.Zoom = False
        hojaExcel.PageSetup.FitToPagesWide = 1
        ' Gives input back to the user before the print dialog is opened.
        AppExcel.Cursor = Excel.XlMousePointer.xlDefault
        AppExcel.Interactive = True
        ' Sends Ctrl+P to Excel to open its print dialog on the finished sheet.
        AppExcel.SendKeys("^p")
        ' Sends a NumLock keystroke, which toggles the keyboard's NumLock state.
        AppExcel.SendKeys("{NUMLOCK}")
    End Sub



    ''' <summary>
    ''' Closes the form without building a report.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pressing Escape closes the form, the same as the cancel button.
    ''' </summary>
    Private Sub FrmReprocesoPT_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Each time the form opens, it starts on today's date with no type chosen.
    ''' </summary>
    Private Sub FrmReprocesoPT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        limpiar()

    End Sub

    ''' <summary>
    ''' Resets the inputs; the Excel sheet already built is not affected.
    ''' </summary>
    Private Sub BtnLimpiar_Click(sender As Object, e As EventArgs) Handles BtnLimpiar.Click
        limpiar()
    End Sub
    ''' <summary>
    ''' Shared reset used on load and by BtnLimpiar.
    ''' </summary>
    Private Sub limpiar()
        DTHInicio.Value = Today
        ' Index -1 clears the selection, so CmbTipo.Text matches none of the three types until the
        ' user picks one.
        CmbTipo.SelectedIndex = -1

    End Sub
End Class
