' Builds a printable shipping-manifest worksheet in a new Excel instance for the manifest whose id
' is held in folio, and finishes by sending Ctrl+P to Excel. It first fills a header grid from the
' Manifiestos row and the list of order numbers linked through Detalle_Manifiesto. It then walks
' the manifest's pallets in Id_Pallet order and prints a block for each: a heading, one row per
' lot or per piece of a mixed box, and two total rows. After the pallets come the closing notes,
' the signature lines and the page setup. Three counters tie the sheet together: cont is the next
' row to write, cont2 counts rows since the last manual page break, and Renglon counts pages for
' the "n de total" labels. Each query opens its own SqlConnection from conection, which is what
' lets readers stay open inside one another.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmReporteManifiesto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs folio to hold the Id_Manifiesto to print and conection to hold a usable SQL Server
    ''' connection string. Fecha, IPallet, codigopresentacion, Presentacion and lote are declared
    ''' outside this method, so the values written to them here are still there after it returns.
    ''' </summary>
    Private Sub Manifiesto()


        ' Row cursor for the sheet. It is reset to 9 before anything is written with it, so the
        ' starting value of 6 is never used for a cell.
        Dim cont As Integer = 6
        Dim AppExcel As Microsoft.Office.Interop.Excel.Application
        Dim libro As Microsoft.Office.Interop.Excel.Workbook
        Dim UnidMed As String = ""
        Dim Hoja As Microsoft.Office.Interop.Excel.Worksheet
        Dim Estado As String = ""
        Dim Medida As Integer = 0
        Dim transportista As String = ""
        ' Pieces of a lot found in Piezas_Cajas but on no box row of the pallet. These are printed
        ' on their own rows with zero boxes and zero weight.
        Dim PiezasSueltas As Decimal = 0
        Dim Cajas As Integer = 0
        Dim Piezas As Integer = 0
        Dim Piezas_Combinadas As Integer = 0
        ' Number of combined ('SI') boxes for the current lot. Only whether it is 0 or above 0
        ' decides the "NO"/"SI" mark and the row height.
        Dim Caja_Combinada As Decimal = 0
        Dim placastract As String = ""
        Dim Facturas As String = ""
        Dim IncidencTxt As String = ""
        Dim PiezasxCaja As Integer = 0
        Dim cadPeso As Decimal = 0
        Dim camion As String = ""
        Dim marcacam As String = ""
        Dim tractor As String = ""
        Dim TempAlcanzada As Decimal = 0
        Dim TempIni As Decimal = 0
        Dim TempMedia As Decimal = 0
        Dim TempFin As Decimal = 0
        Dim NoFactura As String = ""
        Dim Candado As String = ""
        Dim modelocam As String = ""
        Dim PesoDest As Decimal = 0
        Dim cajasxtarima As Integer = 0
        Dim CartaPorte As String = ""
        Dim TempProg As Decimal = 0
        Dim IdCajaPallet As Integer = 0
        Dim termografo As String = ""
        Dim PesoCaja As Decimal = 0
        ' SumaCajas, TotalPiezas, TotalPeso, TotalPesoNeto and TotalCajas are pallet-level sums.
        ' They are zeroed at the top of every pallet and printed in that pallet's Total row.
        Dim SumaCajas As Decimal = 0
        Dim TotalPiezas As Decimal = 0
        Dim TotalPeso As Decimal = 0
        Dim TotalPesoNeto As Decimal = 0
        Dim Lote_Mezcla As String = ""
        Dim PalletTxt As String = ""
        Dim Anotacion As String = ""
        Dim TotalCajas As Integer = 0

        ' Starts a separate Excel process through COM interop and makes it visible while the sheet
        ' is drawn.
        AppExcel = New Microsoft.Office.Interop.Excel.Application
        AppExcel.Visible = True
        AppExcel.WindowState = Excel.XlWindowState.xlMinimized
        AppExcel.WindowState = Excel.XlWindowState.xlMaximized
        ' The wait cursor and Interactive = False keep the user from typing into the sheet while
        ' cells are written. Both are put back near the end of the method.
        AppExcel.Cursor = Excel.XlMousePointer.xlWait
        AppExcel.Interactive = False
        libro = AppExcel.Workbooks.Add()
        ' Worksheets.Add with no arguments inserts the new sheet before the active one, so Hoja is
        ' not the sheet the workbook was created with. The page-break code later writes the page
        ' count into AppExcel.Sheets(2).
        Hoja = libro.Worksheets.Add
        ' Activates every Excel window in turn, so the last one in the collection ends up as the
        ' active window.
        For Each w As Excel.Window In AppExcel.Windows
            w.Activate()
        Next
        ' The page-break code later copies B2:M7 as the heading of each new page, so whatever this
        ' call draws in that block is repeated on every page.
        Encabezado_SGCI_V2(Hoja, "MANIFIESTO", 2, "MANIFIESTO DE EMBARQUE", "VFF-PRT-REG-013", "10/10/2021", "29/12/2025", "06", 1, 1, 64, 29)
        Dim Id_Manifiesto As Integer = 0
        ' folio is read once here. Every query below filters by this copy.
        Id_Manifiesto = folio

        Dim conexion As New SqlClient.SqlConnection

        conexion.ConnectionString = conection
        conexion.Open()

        ' The fields are read by ordinal from SELECT *, so the column order of Manifiestos must
        ' stay as these indexes expect. If several rows come back the last one wins. With no row,
        ' every variable keeps its default and Fecha keeps whatever it held before.
        Dim Listado As New SqlClient.SqlCommand("SELECT * FROM Manifiestos WHERE Id_Manifiesto = " & Id_Manifiesto & "", conexion)
        Dim lector As SqlClient.SqlDataReader = Listado.ExecuteReader
        While lector.Read
            Fecha = lector(2)
            IncidencTxt = lector(8)
            Estado = lector(25)
            transportista = lector(4)
            camion = lector(11)
            marcacam = lector(14)
            tractor = lector(23)
            CartaPorte = lector(17)
            TempProg = lector(9)
            termografo = lector(10)
            TempAlcanzada = lector(16)
            TempIni = lector(18)
            TempMedia = lector(19)
            TempFin = lector(20)
            modelocam = lector(21)
            placastract = lector(27)
            NoFactura = lector(6)
            Candado = lector(30)
        End While
        ' Closing the connection also ends the reader still open on it. Reopening gives the next
        ' command a connection with no open reader.
        conexion.Close()
        conexion.Open()
        Facturas = ""
        Dim comando As SqlClient.SqlCommand
        Dim data As SqlClient.SqlDataReader
        ' The left join keeps manifest lines whose order is missing from Pedidos. DISTINCT lists
        ' each order number once, sorted.
        comando = New SqlClient.SqlCommand("select distinct P.Num_Pedido from Detalle_Manifiesto DM left join Pedidos P on DM.Id_Pedido=P.Id_Pedido where DM.Id_Manifiesto=" & Id_Manifiesto & " order by Num_Pedido", conexion)
        data = comando.ExecuteReader
        While data.Read
            ' Each number is prefixed with ", ", so two orders A1 and B2 build ", A1, B2" before
            ' the prefix is trimmed.
            Facturas = Facturas & ", " & data("Num_Pedido")
        End While
        conexion.Close()
        ' Drops the leading ", " that the loop puts before every order number. With no rows the
        ' string stays empty.
        If Facturas <> "" Then Facturas = Facturas.Remove(0, 2)
        ' Row 9 carries the instruction line across B:M. The data grid that follows spans rows 11
        ' to 20 (cont to cont+9).
        cont = 9
        Hoja.Cells(cont, 2).Font.Name = "Calibri"
        Hoja.Cells(cont, 2) = "Llenar la información solicitada cada vez que se complete el producto solicitado en la orden de compra."
        Hoja.Range(Hoja.Cells(cont, 2), Hoja.Cells(cont, 13)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        Hoja.Range(Hoja.Cells(cont, 2), Hoja.Cells(cont, 13)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        Hoja.Range(Hoja.Cells(cont, 2), Hoja.Cells(cont, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Hoja.Range(Hoja.Cells(cont, 2), Hoja.Cells(cont, 13)).Merge()
        cont = cont + 2
        Hoja.Cells(cont, 2) = "Fecha"
        Hoja.Cells(cont, 2).Font.Name = "Calibri"
        Hoja.Cells(cont, 2).Interior.Color = RGB(217, 217, 217)
        ' The value goes in as yyyy-MM-dd text into a cell formatted dd-mmmm-yyyy. The cell format
        ' decides how it shows once Excel reads the text as a date.
        Hoja.Range(Hoja.Cells(cont, 3), Hoja.Cells(cont, 3)).Cells.NumberFormat = "dd-mmmm-yyyy"
        Hoja.Range(Hoja.Cells(cont, 3), Hoja.Cells(cont, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Hoja.Cells(cont, 3) = Format(Fecha, "yyyy-MM-dd")
        Hoja.Range(Hoja.Cells(cont, 3), Hoja.Cells(cont, 5)).Merge()
        Hoja.Cells(cont, 6) = "Cliente"
        Hoja.Cells(cont, 6).Font.Name = "Calibri"
        Hoja.Cells(cont, 6).Interior.Color = RGB(217, 217, 217)
        ' The value from column 8 of the manifest row is what goes under the "Cliente" label.
        Hoja.Cells(cont, 7) = IncidencTxt
        Hoja.Range(Hoja.Cells(cont, 7), Hoja.Cells(cont, 13)).Merge()
        Hoja.Cells(cont + 1, 2) = "Lugar de Destino"
        Hoja.Cells(cont + 1, 2).Font.Name = "Calibri"
        Hoja.Cells(cont + 1, 2).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 1, 2), Hoja.Cells(cont + 1, 4)).Merge()
        ' "USA" is replaced by a fixed destination text. Any other Estado value is printed as it
        ' is.
        If Estado = "USA" Then
            Hoja.Cells(cont + 1, 5) = "Pharr TX USA 78577"
        Else
            Hoja.Cells(cont + 1, 5) = Estado
        End If
        Hoja.Range(Hoja.Cells(cont + 1, 5), Hoja.Cells(cont + 1, 9)).Merge()
        Hoja.Cells(cont + 1, 10) = "Número de Pedido"
        Hoja.Cells(cont + 1, 10).Font.Name = "Calibri"
        Hoja.Cells(cont + 1, 10).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 1, 10), Hoja.Cells(cont + 1, 11)).Merge()
        Hoja.Cells(cont + 1, 12) = Facturas
        Hoja.Range(Hoja.Cells(cont + 1, 12), Hoja.Cells(cont + 1, 13)).Merge()
        Hoja.Cells(cont + 2, 2) = "Compañía Transportista"
        Hoja.Cells(cont + 2, 2).Font.Name = "Calibri"
        Hoja.Cells(cont + 2, 2).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 2, 2), Hoja.Cells(cont + 2, 4)).Merge()
        Hoja.Cells(cont + 2, 5) = transportista
        Hoja.Range(Hoja.Cells(cont + 2, 5), Hoja.Cells(cont + 2, 13)).Merge()
        Hoja.Cells(cont + 3, 2) = "Número del Contenedor y Placas"
        Hoja.Cells(cont + 3, 2).Font.Name = "Calibri"
        Hoja.Cells(cont + 3, 2).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 3, 2), Hoja.Cells(cont + 3, 5)).Merge()
        ' Container number and truck make share one merged cell, separated by a space. The tractor
        ' row below joins tractor and plates the same way.
        Hoja.Cells(cont + 3, 6) = camion & " " & marcacam
        Hoja.Range(Hoja.Cells(cont + 3, 6), Hoja.Cells(cont + 3, 13)).Merge()
        Hoja.Cells(cont + 4, 2) = "Marca y Modelo del Camión"
        Hoja.Cells(cont + 4, 2).Font.Name = "Calibri"
        Hoja.Cells(cont + 4, 2).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 4, 2), Hoja.Cells(cont + 4, 5)).Merge()
        Hoja.Cells(cont + 4, 6) = modelocam
        Hoja.Range(Hoja.Cells(cont + 4, 6), Hoja.Cells(cont + 4, 13)).Merge()
        Hoja.Cells(cont + 5, 2) = "Número del Tractor y Placas"
        Hoja.Cells(cont + 5, 2).Font.Name = "Calibri"
        Hoja.Cells(cont + 5, 2).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 5, 2), Hoja.Cells(cont + 5, 5)).Merge()
        Hoja.Cells(cont + 5, 6) = tractor & " " & placastract
        Hoja.Range(Hoja.Cells(cont + 5, 6), Hoja.Cells(cont + 5, 13)).Merge()
        Hoja.Cells(cont + 6, 2) = "Carta Porte"
        Hoja.Cells(cont + 6, 2).Font.Name = "Calibri"
        Hoja.Cells(cont + 6, 2).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 6, 2), Hoja.Cells(cont + 6, 4)).Merge()
        Hoja.Cells(cont + 6, 5) = CartaPorte
        Hoja.Range(Hoja.Cells(cont + 6, 5), Hoja.Cells(cont + 6, 7)).Merge()
        Hoja.Range(Hoja.Cells(cont + 6, 5), Hoja.Cells(cont + 6, 7)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Hoja.Cells(cont + 6, 8) = "Número de Termógrafo"
        Hoja.Cells(cont + 6, 8).Font.Name = "Calibri"
        Hoja.Cells(cont + 6, 8).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 6, 8), Hoja.Cells(cont + 6, 9)).Merge()
        Hoja.Cells(cont + 6, 10) = termografo
        Hoja.Range(Hoja.Cells(cont + 6, 10), Hoja.Cells(cont + 6, 13)).Merge()
        Hoja.Cells(cont + 7, 2) = "Temperatura de Carga Programada"
        Hoja.Cells(cont + 7, 2).Font.Name = "Calibri"
        Hoja.Cells(cont + 7, 2).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 7, 2), Hoja.Cells(cont + 7, 5)).Merge()
        ' Programmed and reached temperatures get a °F suffix, while the three load temperatures
        ' on the next row get °C. The numbers themselves are printed without conversion.
        Hoja.Cells(cont + 7, 6) = TempProg & " °F"
        Hoja.Range(Hoja.Cells(cont + 7, 6), Hoja.Cells(cont + 7, 8)).Merge()
        Hoja.Cells(cont + 7, 9) = "Temperatura Alcanzada"
        Hoja.Cells(cont + 7, 9).Font.Name = "Calibri"
        Hoja.Cells(cont + 7, 9).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 7, 9), Hoja.Cells(cont + 7, 11)).Merge()
        Hoja.Cells(cont + 7, 12) = TempAlcanzada & " °F"
        Hoja.Range(Hoja.Cells(cont + 7, 12), Hoja.Cells(cont + 7, 13)).Merge()
        Hoja.Cells(cont + 8, 2) = "Temperatura de Carga Inicial"
        Hoja.Cells(cont + 8, 2).Font.Name = "Calibri"
        Hoja.Cells(cont + 8, 2).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 8, 2), Hoja.Cells(cont + 8, 4)).Merge()
        Hoja.Cells(cont + 8, 5) = TempIni & " °C"
        Hoja.Cells(cont + 8, 6) = "Temperatura de Carga Media"
        Hoja.Cells(cont + 8, 6).Font.Name = "Calibri"
        Hoja.Cells(cont + 8, 6).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 8, 6), Hoja.Cells(cont + 8, 8)).Merge()
        Hoja.Cells(cont + 8, 9) = TempMedia & " °C"
        Hoja.Cells(cont + 8, 10) = "Temperatura de Carga Final"
        Hoja.Cells(cont + 8, 10).Font.Name = "Calibri"
        Hoja.Cells(cont + 8, 10).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 8, 10), Hoja.Cells(cont + 8, 12)).Merge()
        Hoja.Cells(cont + 8, 13) = TempFin & " °C"
        Hoja.Cells(cont + 9, 2) = "Factura"
        Hoja.Cells(cont + 9, 2).Font.Name = "Calibri"
        Hoja.Cells(cont + 9, 2).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 9, 2), Hoja.Cells(cont + 9, 4)).Merge()
        Hoja.Cells(cont + 9, 5) = NoFactura
        Hoja.Range(Hoja.Cells(cont + 9, 5), Hoja.Cells(cont + 9, 8)).Merge()
        Hoja.Cells(cont + 9, 9) = "N° Candado"
        Hoja.Cells(cont + 9, 9).Font.Name = "Calibri"
        Hoja.Cells(cont + 9, 9).Interior.Color = RGB(217, 217, 217)
        Hoja.Range(Hoja.Cells(cont + 9, 9), Hoja.Cells(cont + 9, 10)).Merge()
        ' The leading apostrophe makes Excel store the padlock number as text, so leading zeros
        ' and long digit runs are not turned into a number.
        Hoja.Cells(cont + 9, 11) = "'" & Candado
        Hoja.Range(Hoja.Cells(cont + 9, 11), Hoja.Cells(cont + 9, 13)).Merge()
        Hoja.Range(Hoja.Cells(cont + 9, 11), Hoja.Cells(cont + 9, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        ' Borders and wrapping are applied once over the whole grid, B11:M20, after every cell in
        ' it is filled.
        Hoja.Range(Hoja.Cells(cont, 2), Hoja.Cells(cont + 9, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        Hoja.Range(Hoja.Cells(cont, 2), Hoja.Cells(cont + 9, 13)).WrapText = True
        ' cont2 starts at 12, standing for the rows the header already uses on page one. Renglon
        ' is the current page number. cont4 counts the pallets printed.
        Dim cont2 As Integer = 12
        Dim Renglon As Integer = 1
        Dim cont4 As Integer = 0
        ' Pallet blocks start at row 22, one blank row below the grid.
        cont = 22
        codigopresentacion = ""

        Dim conexion2 As New SqlClient.SqlConnection
        conexion2.ConnectionString = conection
        conexion2.Open()
        ' The outer loop keeps this reader open on conexion2 for the whole report. Every inner
        ' query therefore opens a connection of its own.
        Dim Manifiestos As New SqlClient.SqlCommand("SELECT * from Detalle_Manifiesto where Id_Manifiesto = " & Id_Manifiesto & " order by Id_Pallet", conexion2)
        Dim LECTOR2 As SqlClient.SqlDataReader = Manifiestos.ExecuteReader
        While LECTOR2.Read
            Dim Conn As New SqlClient.SqlConnection
            Conn.ConnectionString = conection
            Conn.Open()
            Dim Cmd As SqlClient.SqlCommand
            Dim C_Piezas As Integer
            ' Estimates how many detail rows the pallet will print before any of them is drawn.
            ' For non-MIX boxes, each code and lot pair counts once per distinct Caja_Combinada
            ' value: a lot with both 'NO' and 'SI' boxes adds 2. Every Piezas_Cajas row of a MIX
            ' box adds 1, and the outer SUM adds both parts.
            Cmd = New SqlClient.SqlCommand("select sum(Lotes)Filas from " &
                                           "   (select count(lote)Lotes from " &
                                           "       (select distinct Codigo_Presentacion, lote,Caja_Combinada from Cajas_Pallet where Id_Pallet=" & LECTOR2("Id_Pallet") & " and Caja_Combinada<>'MIX')cte " &
                                           "   group by Codigo_Presentacion,lote " &
                                           "UNION ALL " &
                                           "select count(PC.Lote)Lotes from Cajas_Pallet CP " &
                                           "inner join Piezas_Cajas PC on CP.Id_CajaPallet=PC.Id_CajasPallet " &
                                           "where CP.Id_Pallet=" & LECTOR2("Id_Pallet") & " and CP.Caja_Combinada='MIX')a", Conn)
            C_Piezas = Cmd.ExecuteScalar
            ' Looks up the order linked to this pallet. When Pallets_Lote has no row,
            ' ExecuteScalar returns Nothing and the text "NULL" is used instead.
            Dim Cmd_Pedido As New SqlClient.SqlCommand("select isnull(Id_Pedido,'NULL') from Pallets_Lote where No_Pallet=@pallet", Conn)
            Cmd_Pedido.Parameters.AddWithValue("@pallet", LECTOR2("Id_Pallet").ToString)
            Dim PedidoP As String = Cmd_Pedido.ExecuteScalar
            If PedidoP Is Nothing Then PedidoP = "NULL"
            ' PedidoP is pasted into the SQL text. With "NULL" the filter becomes id_Pedido=NULL,
            ' which under SQL Server's default ANSI_NULLS matches no row. PedidoTxt is then
            ' Nothing and the pallet label is just a space plus column 6 of the detail row.
            Dim Cmd_NPedido As New SqlClient.SqlCommand("select isnull(Num_Pedido,'') from Pedidos where id_Pedido=" & PedidoP, Conn)
            Dim PedidoTxt As String = Cmd_NPedido.ExecuteScalar
            Conn.Close()
            ' Puts a manual page break before a pallet whose rows would overflow the page. The 5
            ' covers the pallet's fixed rows: heading, column titles, Total, gross/net and the
            ' blank row after it. For example, cont2 = 40 and C_Piezas = 30 give 40 + 30 + 5 = 75
            ' > 71, so the pallet starts on a new page.
            If cont2 + C_Piezas + 5 > 71 Then
                Hoja.Cells(cont, 1).Font.Italic = True
                Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).Merge()
                Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                cont = cont + 1
                ' The break goes on the row after the italic merged row, so that row stays at the
                ' foot of the current page.
                Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 1)).PageBreak = Excel.XlPageBreak.xlPageBreakManual
                cont = cont + 1
                ' Repeats the first page's heading block, B2:M7, at the top of the new page. The
                ' six rows cont to cont+5 receive it.
                Hoja.Range("B2:M7").Copy(Hoja.Range(Hoja.Cells(cont, 2), Hoja.Cells(cont + 5, 14)))
                Dim paste_to As Excel.Worksheet
                ' The page total lives in A1 of the workbook's second sheet and is raised at each
                ' break. The formulas below read it through Hoja1!A1, so they show the right total
                ' only if that reference names the same sheet.
                paste_to = AppExcel.Sheets(2)
                Renglon = Renglon + 1
                paste_to.Cells(1, 1) = Renglon

                ' M7 on page one is rewritten as "1 de" plus the total. Row cont+5, column 13 of
                ' the copied block gets this page's own number, e.g. "3 de" plus the total on the
                ' third page.
                Hoja.Cells(7, 13) = "=""1 de ""&Hoja1!A1"
                Hoja.Cells(cont + 5, 13) = "=""" & Renglon & " de ""&Hoja1!A1"

                ' Skips the six copied heading rows plus one blank row, and starts counting rows
                ' for the new page from zero.
                cont = cont + 7
                cont2 = 0
            End If
            TotalCajas = 0
            TotalPiezas = 0
            SumaCajas = 0
            TotalPeso = 0
            TotalPesoNeto = 0
            ' The pallet id comes from column 2 and the weight printed in the "Peso Tarima" column
            ' from column 5 of the Detalle_Manifiesto row. The pallet's temperature is printed
            ' from column 3.
            IPallet = LECTOR2(2)
            PalletTxt = PedidoTxt & " " & LECTOR2(6)
            PesoDest = LECTOR2(5)
            Hoja.Cells(cont, 1) = "Pallet:"
            Hoja.Cells(cont, 1).Interior.Color = RGB(217, 217, 217)
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 5)).Merge()
            ' The "000" format pads a purely numeric label to three digits. The label built above
            ' is text, so the format only matters when it reads as a number.
            Hoja.Range(Hoja.Cells(cont, 6), Hoja.Cells(cont, 6)).Cells.NumberFormat = "000"
            Hoja.Cells(cont, 6) = PalletTxt
            Hoja.Range(Hoja.Cells(cont, 6), Hoja.Cells(cont, 8)).Merge()
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 8)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Hoja.Cells(cont, 9) = "Temperatura:"
            Hoja.Cells(cont, 9).Interior.Color = RGB(217, 217, 217)
            Hoja.Range(Hoja.Cells(cont, 9), Hoja.Cells(cont, 12)).Merge()
            Hoja.Cells(cont, 13) = LECTOR2(3) & "° C"
            Hoja.Range(Hoja.Cells(cont, 13), Hoja.Cells(cont, 15)).Merge()
            Hoja.Range(Hoja.Cells(cont, 9), Hoja.Cells(cont, 15)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).WrapText = True
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).Font.Bold = True
            cont = cont + 1
            ' Column-title row. Its layout (A:B lot, C expiry, D:G product, H to M figures, N:O
            ' lot notes) is repeated by every detail row below.
            Hoja.Cells(cont, 1) = "Lote"
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 2)).Merge()
            Hoja.Cells(cont, 3) = "Fecha de Caducidad"
            Hoja.Cells(cont, 4) = "Producto"
            Hoja.Range(Hoja.Cells(cont, 4), Hoja.Cells(cont, 7)).Merge()
            Hoja.Cells(cont, 8) = "# de" & vbLf & "Cajas"
            Hoja.Cells(cont, 9) = "# de" & vbLf & "Piezas"
            Hoja.Cells(cont, 10) = "Peso Caja"
            Hoja.Cells(cont, 11) = "Peso Tarima"
            Hoja.Cells(cont, 12) = "Peso" & vbLf & "Total"
            Hoja.Cells(cont, 13) = "Caja" & vbLf & "Combinada"
            Hoja.Cells(cont, 14) = "Lotes"
            Hoja.Range(Hoja.Cells(cont, 14), Hoja.Cells(cont, 15)).Merge()
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).Interior.Color = RGB(217, 217, 217)
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).WrapText = True
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).Font.Bold = True
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            cont = cont + 1
            ' Counts the pallet heading and the column-title row toward page space, plus one more
            ' row. The Total and gross-weight rows are counted later with another 3.
            cont2 = cont2 + 3
            Dim Conn_Pieza As New SqlClient.SqlConnection
            Dim Cmd_Pieza As SqlClient.SqlCommand
            Dim Data_Pieza As SqlClient.SqlDataReader
            ' Fila remembers the pallet's first detail row, so the Peso Tarima column can later be
            ' merged from here to the pallet's last row.
            Dim Fila As Integer = cont
            Conn_Pieza.ConnectionString = conection
            Conn_Pieza.Open()
            ' One pass per distinct presentation code on the pallet. Rows with an empty code are
            ' left out, and "MIX" is handled by its own branch.
            Cmd_Pieza = New SqlClient.SqlCommand("SELECT distinct(codigo_presentacion) from Cajas_Pallet where Id_Pallet = " & IPallet & " and codigo_presentacion <> ''", Conn_Pieza)
            Data_Pieza = Cmd_Pieza.ExecuteReader
            While Data_Pieza.Read
                ' codigopresentacion holds the trimmed code, and the MIX test below compares the
                ' trimmed value.
                codigopresentacion = Trim(Data_Pieza.Item(0))
                If codigopresentacion <> "MIX" Then
                    Dim Connconsultapieza As New SqlClient.SqlConnection
                    Dim Cmdpieza As SqlClient.SqlCommand
                    Connconsultapieza.ConnectionString = conection
                    Connconsultapieza.Open()
                    ' Catalog fields are read by ordinal: description, pieces per box, unit id,
                    ' boxes per pallet and box weight. If several catalog rows match, the last one
                    ' wins.
                    Cmdpieza = New SqlClient.SqlCommand("SELECT * from Catalogo_Presentaciones where codigo_presentacion = @codigo ", Connconsultapieza)
                    Cmdpieza.Parameters.AddWithValue("@codigo", Trim(codigopresentacion))
                    Dim ConsultaPieza As SqlClient.SqlDataReader
                    ConsultaPieza = Cmdpieza.ExecuteReader
                    While ConsultaPieza.Read
                        Presentacion = ConsultaPieza.Item(1)
                        PiezasxCaja = ConsultaPieza.Item(5)
                        Medida = ConsultaPieza.Item(6)
                        cajasxtarima = ConsultaPieza.Item(2)
                        PesoCaja = ConsultaPieza.Item(10)
                    End While
                    Connconsultapieza.Close()
                    Dim Connpz As New SqlClient.SqlConnection
                    Dim Cmdpz As SqlClient.SqlCommand
                    Dim Datapz As SqlClient.SqlDataReader
                    Connpz.ConnectionString = conection
                    Connpz.Open()
                    Cmdpz = New SqlClient.SqlCommand("SELECT * from Catalogo_UnidadMedida where Id_UnidadMedida =" & Medida & "", Connpz)
                    ' Cleared first, so a unit id with no catalog row leaves UnidMed empty. The
                    ' weight formula then matches neither branch and the weight stays 0.
                    UnidMed = ""
                    Datapz = Cmdpz.ExecuteReader
                    While Datapz.Read
                        UnidMed = Datapz.Item(1)
                    End While
                    Connpz.Close()

                    Dim Connnolote As New SqlClient.SqlConnection
                    Dim Cmdnolote As SqlClient.SqlCommand
                    Dim Datanolote As SqlClient.SqlDataReader
                    Connnolote.ConnectionString = conection
                    Connnolote.Open()
                    'Se hace el select para la consulta principal
                    Cmdnolote = New SqlClient.SqlCommand("SELECT distinct(lote),Fecha_Caducidad from Cajas_Pallet where Id_Pallet = " & IPallet & " and codigo_presentacion = @codigo", Connnolote)
                    Cmdnolote.Parameters.AddWithValue("@codigo", Trim(codigopresentacion))
                    Datanolote = Cmdnolote.ExecuteReader
                    While Datanolote.Read
                        lote = Datanolote.Item(0)
                        Hoja.Cells(cont, 1) = "'" & lote
                        Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 2)).Merge()
                        ' The expiry value is formatted as dd/MM/yyyy text and then converted back
                        ' to a Date with the current culture's rules.
                        Dim FechaCad As Date = Format(Datanolote.Item(1), "dd/MM/yyyy")
                        Hoja.Cells(cont, 3) = FechaCad
                        Hoja.Cells(cont, 4) = Presentacion
                        Hoja.Range(Hoja.Cells(cont, 4), Hoja.Cells(cont, 7)).Merge()
                        ' Per-row counters are cleared here. Without this, one lot's boxes, pieces
                        ' and notes would carry into the next lot's row.
                        Caja_Combinada = 0
                        Piezas_Combinadas = 0
                        Cajas = 0
                        Piezas = 0
                        Lote_Mezcla = ""
                        Anotacion = ""
                        Dim conCajas As New SqlClient.SqlConnection
                        Dim comandocajas As SqlClient.SqlCommand
                        Dim DataCajas As SqlClient.SqlDataReader
                        conCajas.ConnectionString = conection
                        conCajas.Open()
                        ' Sums plain ('NO') boxes for this code and lot, one result row per
                        ' Piezas_Requeridas value. For example, 3 boxes of 10 pieces and 2 boxes
                        ' of 12 return (3, 30) and (2, 24). The loop adds them up to Cajas = 5 and
                        ' Piezas = 54.
                        comandocajas = New SqlClient.SqlCommand("SELECT sum(No_Caja), (sum(No_Caja) * Piezas_Requeridas) from Cajas_Pallet where Id_Pallet = " & IPallet & " and codigo_presentacion = @codigo and Lote = @lote AND Caja_Combinada = 'NO'group by Piezas_Requeridas", conCajas)
                        comandocajas.Parameters.AddWithValue("@codigo", Trim(codigopresentacion))
                        comandocajas.Parameters.AddWithValue("@lote", lote)
                        DataCajas = comandocajas.ExecuteReader
                        While DataCajas.Read
                            Cajas = DataCajas.Item(0) + Cajas
                            Piezas = DataCajas.Item(1) + Piezas
                        End While
                        conCajas.Close()
                        Dim conCombinadas As New SqlClient.SqlConnection
                        Dim comandoCombinadas As SqlClient.SqlCommand
                        Dim DataCombinadas As SqlClient.SqlDataReader
                        conCombinadas.ConnectionString = conection
                        conCombinadas.Open()
                        ' Counts the combined ('SI') boxes of the same code and lot. COUNT always
                        ' returns a row, so the loop leaves 0 when there are none.
                        comandoCombinadas = New SqlClient.SqlCommand("SELECT COUNT(No_Caja) from Cajas_Pallet where Id_Pallet = " & IPallet & " and codigo_presentacion = @codigo and Lote = @lote AND Caja_Combinada = 'SI'", conCombinadas)
                        comandoCombinadas.Parameters.AddWithValue("@codigo", codigopresentacion)
                        comandoCombinadas.Parameters.AddWithValue("@lote", lote)
                        DataCombinadas = comandoCombinadas.ExecuteReader
                        While DataCombinadas.Read
                            Caja_Combinada = DataCombinadas.Item(0)
                        End While
                        conCombinadas.Close()
                        Dim conixcombinadas As New SqlClient.SqlConnection
                        Dim comandoixcombinadas As SqlClient.SqlCommand
                        Dim dataixcombinadas As SqlClient.SqlDataReader
                        conixcombinadas.ConnectionString = conection
                        conixcombinadas.Open()
                        ' Walks each combined box of this lot. The lots and piece counts inside
                        ' each box are gathered into the "Lotes" note.
                        comandoixcombinadas = New SqlClient.SqlCommand("SELECT Id_CajaPallet from Cajas_Pallet where Id_Pallet = " & IPallet & " and codigo_presentacion = @codigo and Lote = @lote AND Caja_Combinada = 'SI'", conixcombinadas)
                        comandoixcombinadas.Parameters.AddWithValue("@codigo", codigopresentacion)
                        comandoixcombinadas.Parameters.AddWithValue("@lote", lote)
                        dataixcombinadas = comandoixcombinadas.ExecuteReader
                        While dataixcombinadas.Read
                            IdCajaPallet = dataixcombinadas.Item(0)
                            Dim conPiezas As New SqlClient.SqlConnection
                            Dim comandoPiezas As SqlClient.SqlCommand
                            Dim dataPiezas As SqlClient.SqlDataReader
                            conPiezas.ConnectionString = conection
                            conPiezas.Open()
                            ' Each line of the note is "lot/pieces". Every new line is put in
                            ' front of the earlier ones, so the last piece row read ends up on
                            ' top.
                            comandoPiezas = New SqlClient.SqlCommand("SELECT LOTE, NO_Piezas from Piezas_Cajas  where Id_CajasPallet = " & IdCajaPallet & "", conPiezas)
                            dataPiezas = comandoPiezas.ExecuteReader
                            While dataPiezas.Read
                                Piezas_Combinadas = dataPiezas.Item(1)
                                Lote_Mezcla = dataPiezas.Item(0) & "/" & dataPiezas.Item(1)

                                If Anotacion <> "" Then
                                    Anotacion = Lote_Mezcla & vbLf & Anotacion
                                Else
                                    Anotacion = Lote_Mezcla
                                End If
                            End While
                            conPiezas.Close()
                            ' Anotacion is not cleared between boxes of the same lot. The cell is
                            ' rewritten after each box with the notes of all boxes read so far.
                            Hoja.Cells(cont, 14) = Anotacion
                            Hoja.Range(Hoja.Cells(cont, 14), Hoja.Cells(cont, 15)).Merge()
                            Hoja.Range(Hoja.Cells(cont, 14), Hoja.Cells(cont, 15)).WrapText = True
                        End While
                        conixcombinadas.Close()
                        ' Piezas_Combinadas is recomputed from scratch. It sums column 6 of
                        ' Piezas_Cajas over every combined box of this code whose piece rows carry
                        ' the current lot, whatever lot the box itself is filed under.
                        Piezas_Combinadas = 0
                        Dim conSummixtos As New SqlClient.SqlConnection
                        Dim comandoSumMixtos As SqlClient.SqlCommand
                        Dim dataSumMixtos As SqlClient.SqlDataReader
                        conSummixtos.ConnectionString = conection
                        conSummixtos.Open()
                        comandoSumMixtos = New SqlClient.SqlCommand("SELECT Id_CajaPallet from Cajas_Pallet where Id_Pallet = " & IPallet & " and codigo_presentacion = @codigo AND Caja_Combinada = 'SI'", conSummixtos)
                        comandoSumMixtos.Parameters.AddWithValue("@codigo", codigopresentacion)
                        dataSumMixtos = comandoSumMixtos.ExecuteReader
                        While dataSumMixtos.Read
                            IdCajaPallet = dataSumMixtos.Item(0)
                            Dim coNsumMixtosFinal As New SqlClient.SqlConnection
                            Dim comsumMixtosFinal As SqlClient.SqlCommand
                            Dim Datasummixtosfinal As SqlClient.SqlDataReader
                            coNsumMixtosFinal.ConnectionString = conection
                            coNsumMixtosFinal.Open()
                            comsumMixtosFinal = New SqlClient.SqlCommand("SELECT * from Piezas_Cajas  where Id_CajasPallet = " & IdCajaPallet & " and Lote = @lote", coNsumMixtosFinal)
                            comsumMixtosFinal.Parameters.AddWithValue("@lote", lote)
                            Datasummixtosfinal = comsumMixtosFinal.ExecuteReader
                            While Datasummixtosfinal.Read
                                Piezas_Combinadas = Datasummixtosfinal(6) + Piezas_Combinadas
                            End While
                            coNsumMixtosFinal.Close()
                        End While
                        conSummixtos.Close()
                        ' Combined boxes add to the box count and their matching pieces add to the
                        ' piece count. Both also feed the pallet sums.
                        Cajas = Cajas + Caja_Combinada
                        Piezas = Piezas + Piezas_Combinadas
                        SumaCajas = Cajas + SumaCajas
                        TotalPiezas = Piezas + TotalPiezas

                        'Cálculo de Peso según la medida
                        cadPeso = 0
                        ' LIBRAS multiplies pieces by the catalog's per-box value, and ONZAS
                        ' divides the same product by 16. For example, Piezas 54 with PiezasxCaja
                        ' 8 gives 432 for LIBRAS and 8 / 16 × 54 = 27 for ONZAS. Any other unit
                        ' leaves 0.
                        If UnidMed = "LIBRAS" Then
                            cadPeso = Piezas * PiezasxCaja
                        ElseIf UnidMed = "ONZAS" Then
                            cadPeso = ((PiezasxCaja / 16) * Piezas)
                        End If

                        'Acumuladores de Peso
                        TotalPesoNeto = (Cajas * PesoCaja) + TotalPesoNeto
                        ' The "Peso Caja" column shows boxes times the catalog box weight: 6 boxes
                        ' at 2.5 print 15. The same amount is added to TotalPesoNeto, which feeds
                        ' the gross weight.
                        Hoja.Cells(cont, 10) = Cajas * PesoCaja
                        Hoja.Cells(cont, 12) = cadPeso
                        TotalPeso = cadPeso + TotalPeso
                        Hoja.Cells(cont, 8) = Cajas
                        Hoja.Cells(cont, 9) = Piezas
                        ' A row with no combined boxes is marked "NO" and its empty Lotes cell is
                        ' crossed with a diagonal line. A row with combined boxes is marked "SI"
                        ' and made taller to fit the multi-line note.
                        If Caja_Combinada = 0 Then
                            Hoja.Cells(cont, 13) = "NO"
                            Hoja.Range(Hoja.Cells(cont, 14), Hoja.Cells(cont, 15)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                        ElseIf Caja_Combinada > 0 Then
                            Hoja.Cells(cont, 13) = "SI"
                            ' The taller row is counted as one extra row toward the page-break
                            ' estimate.
                            Hoja.Rows(cont).RowHeight = 30
                            cont2 = cont2 + 1
                        End If


                        Hoja.Range(Hoja.Cells(cont, 14), Hoja.Cells(cont, 15)).Merge()
                        Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).WrapText = True
                        Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                        Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                        ' Each printed lot row moves the cursor one row down and counts one row
                        ' toward the page estimate.
                        TotalCajas = Cajas + TotalCajas
                        cont = cont + 1
                        cont2 = cont2 + 1
                    End While
                    Connnolote.Close()
                    Dim ConnSueltas As New SqlClient.SqlConnection
                    Dim CmdSueltas As SqlClient.SqlCommand
                    Dim DataSueltas As SqlClient.SqlDataReader
                    ConnSueltas.ConnectionString = conection
                    ConnSueltas.Open()
                    ' Finds loose pieces: Piezas_Cajas rows for this pallet and code whose lot
                    ' appears on none of the pallet's box rows. The left join with IS NULL keeps
                    ' only those unmatched lots.
                    CmdSueltas = New SqlClient.SqlCommand("select distinct PIEZAS.Lote, PIEZAS.Codigo_Presentacion, piezas.No_Piezas  from Piezas_Cajas PIEZAS LEFT join (select distinct Lote from Cajas_Pallet where Id_Pallet= " & IPallet & " ) CAJAS on CAJAS.Lote=PIEZAS.Lote where Id_Pallet= " & IPallet & " AND CAJAS.LOTE IS NULL AND PIEZAS.Codigo_Presentacion=@codigo", ConnSueltas)
                    CmdSueltas.Parameters.AddWithValue("@codigo", Trim(codigopresentacion))
                    DataSueltas = CmdSueltas.ExecuteReader
                    While DataSueltas.Read
                        lote = DataSueltas.Item(0)
                        ' No_Piezas of the loose row is printed as the piece count.
                        PiezasSueltas = DataSueltas.Item(2)
                        Dim ConnPresSuelta As New SqlClient.SqlConnection
                        ConnPresSuelta.ConnectionString = conection
                        ConnPresSuelta.Open()
                        ' The catalog row for the code is read again for each loose row. Only the
                        ' description is printed from it, and the other fields it overwrites are
                        ' used by later lots.
                        Dim CmdPresSuelta As New SqlClient.SqlCommand("SELECT * from Catalogo_Presentaciones where codigo_presentacion = @codigo ", ConnPresSuelta)
                        CmdPresSuelta.Parameters.AddWithValue("@codigo", Trim(codigopresentacion))
                        Dim DataPresSuelta As SqlClient.SqlDataReader = CmdPresSuelta.ExecuteReader
                        While DataPresSuelta.Read
                            Presentacion = DataPresSuelta.Item(1)
                            PiezasxCaja = DataPresSuelta.Item(5)
                            Medida = DataPresSuelta.Item(6)
                            cajasxtarima = DataPresSuelta.Item(2)
                            PesoCaja = DataPresSuelta.Item(10)
                        End While
                        ConnPresSuelta.Close()
                        Hoja.Cells(cont, 1) = "'" & lote
                        Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 2)).Merge()
                        Hoja.Cells(cont, 4) = Presentacion
                        Hoja.Range(Hoja.Cells(cont, 4), Hoja.Cells(cont, 7)).Merge()
                        ' Loose pieces print 0 boxes, 0 box weight and 0 total weight. Only their
                        ' pieces are added to the pallet total.
                        Hoja.Cells(cont, 8) = "0"
                        Hoja.Cells(cont, 9) = PiezasSueltas
                        Hoja.Cells(cont, 10) = "0"
                        Hoja.Cells(cont, 12) = "0"
                        Hoja.Range(Hoja.Cells(cont, 14), Hoja.Cells(cont, 15)).Merge()
                        Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).WrapText = True
                        Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                        Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                        TotalPiezas = PiezasSueltas + TotalPiezas
                        cont = cont + 1
                    End While
                    ConnSueltas.Close()
                ElseIf codigopresentacion = "MIX" Then
                    Dim ConMixtosPrin As New SqlClient.SqlConnection
                    Dim ComMixtosPrin As SqlClient.SqlCommand
                    Dim DataMixtosPrin As SqlClient.SqlDataReader

                    ConMixtosPrin.ConnectionString = conection
                    ConMixtosPrin.Open()
                    ' Each MIX box on the pallet is read in full. Its pieces are printed one row
                    ' each from Piezas_Cajas joined to the presentation and unit catalogs.
                    ComMixtosPrin = New SqlClient.SqlCommand("select * from Cajas_Pallet where Id_Pallet = " & IPallet & " and Codigo_Presentacion = 'MIX'", ConMixtosPrin)
                    DataMixtosPrin = ComMixtosPrin.ExecuteReader

                    While DataMixtosPrin.Read
                        Dim Num_Celda As Integer = cont
                        ' A MIX box prints one row per piece it holds. Its box count is written
                        ' once, in column H merged over those rows.
                        Dim Caja_Mixta As Integer = DataMixtosPrin.Item("Id_CajaPallet")
                        Dim ConMixtosDet As New SqlClient.SqlConnection
                        Dim ComMixtosDet As SqlClient.SqlCommand
                        Dim DataMixtosDet As SqlClient.SqlDataReader

                        ConMixtosDet.ConnectionString = conection
                        ConMixtosDet.Open()
                        ' The joins give each piece row its own description, unit name and
                        ' Cantidad, so a mixed box can hold several products in different units.
                        ComMixtosDet = New SqlClient.SqlCommand("select * from Piezas_Cajas PC inner join Catalogo_Presentaciones CP on PC.Codigo_Presentacion=CP.Codigo_Presentacion inner join Catalogo_UnidadMedida CUM on CUM.Id_UnidadMedida=CP.Id_UnidadMedida  where Id_CajasPallet = " & Caja_Mixta, ConMixtosDet)
                        DataMixtosDet = ComMixtosDet.ExecuteReader
                        While DataMixtosDet.Read
                            'Cálculo de Peso según la medida
                            cadPeso = 0
                            ' Piece weight follows the same unit rule as regular lots, using
                            ' Cantidad. For example, 12 pieces with Cantidad 8 give 96 for LIBRAS
                            ' and 96 / 16 = 6 for ONZAS.
                            If DataMixtosDet("Unidad_Medida") = "LIBRAS" Then
                                cadPeso = DataMixtosDet("No_Piezas") * DataMixtosDet("Cantidad")
                            ElseIf DataMixtosDet("Unidad_Medida") = "ONZAS" Then
                                cadPeso = ((DataMixtosDet("No_Piezas") * DataMixtosDet("Cantidad")) / 16)
                            End If

                            Hoja.Cells(cont, 1) = "'" & DataMixtosDet("Lote")
                            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 2)).Merge()
                            Hoja.Cells(cont, 4) = DataMixtosDet("Descripcion")
                            Hoja.Range(Hoja.Cells(cont, 4), Hoja.Cells(cont, 7)).Merge()
                            Hoja.Cells(cont, 9) = DataMixtosDet("No_Piezas")
                            Hoja.Cells(cont, 12) = cadPeso
                            Hoja.Cells(cont, 13) = "NO"
                            Hoja.Range(Hoja.Cells(cont, 14), Hoja.Cells(cont, 15)).Merge()
                            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).WrapText = True
                            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                            ' Unlike the loose-piece rows, each MIX piece row is counted toward
                            ' the page estimate. Its pieces and weight go straight into the pallet
                            ' totals.
                            cont = cont + 1
                            cont2 = cont2 + 1
                            TotalPiezas = TotalPiezas + DataMixtosDet("No_Piezas")
                            TotalPeso = TotalPeso + cadPeso
                        End While
                        ConMixtosDet.Close()
                        ' Column H is merged over the rows this box printed, from Num_Celda to
                        ' cont - 1, and shows the box count once. For example, a box whose three
                        ' pieces filled rows 30 to 32 gets H30:H32.
                        Hoja.Range("H" & Num_Celda & ":H" & cont - 1).Merge()
                        Hoja.Range("H" & Num_Celda & ":H" & cont - 1).Value = DataMixtosPrin("No_Caja")
                        Hoja.Range("H" & Num_Celda & ":H" & cont - 1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                        ' The Lotes cells of a MIX box carry no notes, so the merged N:O area is
                        ' crossed out.
                        Hoja.Range("N" & Num_Celda & ":O" & cont - 1).Merge()
                        Hoja.Range("N" & Num_Celda & ":O" & cont - 1).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                        ' A MIX box's count goes into both pallet box sums once, not once per
                        ' piece row.
                        SumaCajas = SumaCajas + DataMixtosPrin("No_Caja")
                        TotalCajas = TotalCajas + DataMixtosPrin("No_Caja")
                    End While
                    ConMixtosPrin.Close()
                End If
                ' Re-merges Peso Tarima from the pallet's first detail row to the last row written
                ' so far, and sets it to PesoDest. This runs after each presentation code, so the
                ' merge grows, e.g. K25:K27 after the first code and K25:K30 after the second.
                Hoja.Range(Hoja.Cells(Fila, 11), Hoja.Cells(cont - 1, 11)).Merge()
                Hoja.Range(Hoja.Cells(Fila, 11), Hoja.Cells(cont - 1, 11)).Value2 = PesoDest
                Hoja.Range(Hoja.Cells(Fila, 11), Hoja.Cells(cont - 1, 11)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            End While
            Conn_Pieza.Close()
            ' Total row of the pallet. Columns H to L hold box count, pieces, box weight, pallet
            ' weight and net product weight, and the unused cells are crossed out.
            Hoja.Cells(cont, 1) = "Total:"
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 2)).Font.Bold = True
            Hoja.Cells(cont, 1).Interior.Color = RGB(217, 217, 217)
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 2)).Merge()
            Hoja.Cells(cont, 3).Interior.Color = RGB(217, 217, 217)
            Hoja.Range(Hoja.Cells(cont, 4), Hoja.Cells(cont, 7)).Merge()
            Hoja.Range(Hoja.Cells(cont, 3), Hoja.Cells(cont, 7)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
            Hoja.Cells(cont, 8) = TotalCajas
            Hoja.Cells(cont, 9) = TotalPiezas
            Hoja.Cells(cont, 10) = TotalPesoNeto
            Hoja.Cells(cont, 11) = PesoDest
            Hoja.Cells(cont, 12) = TotalPeso
            Hoja.Range(Hoja.Cells(cont, 8), Hoja.Cells(cont, 12)).Font.Bold = True
            Hoja.Range(Hoja.Cells(cont, 14), Hoja.Cells(cont, 15)).Merge()
            Hoja.Range(Hoja.Cells(cont, 13), Hoja.Cells(cont, 15)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).WrapText = True
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            cont = cont + 1
            Hoja.Cells(cont, 1) = "Peso Bruto Lb:"
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 5)).Merge()
            ' Gross weight is box weight plus pallet weight, e.g. 15 + 40 = 55. Net weight is the
            ' product weight summed from the rows.
            Hoja.Cells(cont, 6) = TotalPesoNeto + PesoDest
            Hoja.Range(Hoja.Cells(cont, 6), Hoja.Cells(cont, 8)).Merge()
            Hoja.Cells(cont, 9) = "Peso Neto Lb:"
            Hoja.Range(Hoja.Cells(cont, 9), Hoja.Cells(cont, 12)).Merge()
            Hoja.Cells(cont, 13) = TotalPeso
            Hoja.Range(Hoja.Cells(cont, 13), Hoja.Cells(cont, 15)).Merge()
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).Interior.Color = RGB(217, 217, 217)
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).Font.Bold = True
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).WrapText = True
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            ' Leaves one blank row before the next pallet. The Total and gross rows plus that gap
            ' count as 3 rows toward the page estimate.
            cont = cont + 2
            cont2 = cont2 + 3
            ' Counts pallets so the closing check below can add one row for every two pallets.
            cont4 = cont4 + 1
        End While
        conexion2.Close()
        ' Checks that the closing notes and signatures still fit after the last pallet.
        ' Round(cont4 / 2 + 0.1) rounds up half the pallet count: 3 pallets give 1.6, rounded to
        ' 2, and 4 pallets give 2.1, rounded to 2. The +0.1 avoids the .5 ties that Math.Round
        ' would send to the even number.
        If cont2 + 3 + Math.Round((cont4 / 2) + 0.1, 0) + 12 > 71 Then
            Hoja.Cells(cont, 1).Font.Italic = True
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).Merge()
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 15)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            cont = cont + 1
            Hoja.Range(Hoja.Cells(cont, 1), Hoja.Cells(cont, 1)).PageBreak = Excel.XlPageBreak.xlPageBreakManual
            cont = cont + 1
            ' Same page-break steps as inside the pallet loop. This time only six rows are
            ' skipped, because cont is advanced once more right after.
            Hoja.Range("B2:M7").Copy(Hoja.Range(Hoja.Cells(cont, 2), Hoja.Cells(cont + 5, 14)))
            Dim paste_to As Excel.Worksheet
            paste_to = AppExcel.Sheets(2)
            Renglon = Renglon + 1
            paste_to.Cells(1, 1) = Renglon

            Hoja.Cells(7, 13) = "=""1 de ""&Hoja1!A1"
            Hoja.Cells(cont + 5, 13) = "=""" & Renglon & " de ""&Hoja1!A1"

            cont = cont + 6
            cont2 = 0
        End If
        ' Bottom-bordered row across A:O, followed by the wrapped temperature commitment text on a
        ' row fixed at height 30.
        cont = cont + 1
        Hoja.Range("A" & cont & ":" & "O" & cont).Merge()
        Hoja.Range("A" & cont & ":" & "O" & cont).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Hoja.Range("A" & cont & ":" & "O" & cont).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        cont = cont + 1
        Hoja.Range("A" & cont & ":" & "O" & cont).Merge()
        Hoja.Range("A" & cont & ":" & "O" & cont).WrapText = True
        Hoja.Range("A" & cont & ":" & "O" & cont).Value = "La compañía transportista debera de tener el compromiso por mantener la temperatura del contenedor a 0°F(-18°C) cuando sea un producto congelado  y cuando se trate de un producto refrigerado se mantendrá a 35°F (0 -3°C). "
        Hoja.Range("A" & cont & ":" & "O" & cont).Rows.RowHeight = 30
        Hoja.Range("A" & cont & ":" & "O" & cont).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        ' Two rows are left for signing. C:E and J:L get a bottom line to sign on, with "Realizó"
        ' and "Revisó" on the row below.
        cont = cont + 3
        Hoja.Range("C" & cont & ":" & "E" & cont).Merge()
        Hoja.Range("C" & cont & ":" & "E" & cont).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        Hoja.Range("J" & cont & ":" & "L" & cont).Merge()
        Hoja.Range("J" & cont & ":" & "L" & cont).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        cont = cont + 1
        Hoja.Range("C" & cont & ":" & "E" & cont).Merge()
        Hoja.Range("C" & cont & ":" & "E" & cont).Value = "Realizó"
        Hoja.Range("C" & cont & ":" & "E" & cont).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Hoja.Range("J" & cont & ":" & "L" & cont).Merge()
        Hoja.Range("J" & cont & ":" & "L" & cont).Value = "Revisó"
        Hoja.Range("J" & cont & ":" & "L" & cont).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        ' Letter paper in portrait with 1 cm side and 1.2 cm top/bottom margins, centered
        ' horizontally.
        Hoja.PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait
        Hoja.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
        Hoja.PageSetup.LeftMargin = AppExcel.CentimetersToPoints(1)
        Hoja.PageSetup.RightMargin = AppExcel.CentimetersToPoints(1)
        Hoja.PageSetup.TopMargin = AppExcel.CentimetersToPoints(1.2)
        Hoja.PageSetup.BottomMargin = AppExcel.CentimetersToPoints(1.2)
        Hoja.PageSetup.CenterHorizontally = True
        ' Zoom must be False for the FitToPages settings to take effect. One page wide with
        ' FitToPagesTall False scales the sheet to the page width and lets it run over as many
        ' pages as it needs.
        Hoja.PageSetup.Zoom = False
        Hoja.PageSetup.FitToPagesTall = False
        Hoja.PageSetup.FitToPagesWide = 1
        ' Gives the user control of Excel back before the print shortcut is sent.
        AppExcel.Cursor = Excel.XlMousePointer.xlDefault
        AppExcel.Interactive = True
        ' Minimizing and then maximizing leaves the Excel window maximized.
        AppExcel.WindowState = Excel.XlWindowState.xlMinimized
        AppExcel.WindowState = Excel.XlWindowState.xlMaximized
        ' SendKeys sends Ctrl+P to the active window to open printing. The second call sends the
        ' Num Lock key.
        AppExcel.SendKeys("^p")
        AppExcel.SendKeys("{NUMLOCK}")
    End Sub
End Class
