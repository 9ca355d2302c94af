' Builds a printable shipping manifest in a new, visible Excel instance for the folio shown in
' LblFolio, then sends Excel the print shortcut. The manifest fields come from one Manifiestos
' row, and the order numbers come from Detalle_Manifiesto joined to Pedidos. Each pallet in
' Detalle_Manifiesto becomes a block: a header, a column heading, one row per lot or per MIX piece
' line, a totals row and a weight row, filled from Cajas_Pallet, Piezas_Cajas and the presentation
' and unit catalogs. A line counter, h3, decides where manual page breaks go, and each new page
' gets a copy of the header area and a page-number formula. While the pallet reader is open, every
' other query runs on a connection of its own.
Imports System.Data.SqlClient

Partial Public Class FrmManifiestos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs synchronously on the UI thread. Every cell is written through COM calls into the Excel
    ''' process, so the form stays busy until the print keystrokes are sent.
    ''' </summary>
    Private Sub BtnExcel_Click(sender As Object, e As EventArgs) Handles BtnExcel.Click
        ' Current sheet row. Its start value is replaced before any cell is written: row 9 for the
        ' fill guide and row 22 for the pallet detail.
        Dim fila As Integer = 6
        Dim filades As Integer = 7
        Dim Totalcajas As Decimal = 0
        Dim pesotarimas As Decimal = 0
        Dim Excel As Microsoft.Office.Interop.Excel.Application
        Dim libro As Microsoft.Office.Interop.Excel.Workbook
        Dim DescUMedida As String = ""
        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet
        Dim Destino As String = ""
        Dim TotalPallet As Decimal = 0
        Dim TotalPiezasPorPallet As Decimal = 0
        Dim UnidadMedida As Integer = 0
        Dim Transportista As String = ""
        Dim PiezasSueltas As Decimal = 0
        Dim CajasNormales As Integer = 0
        Dim PiezasCajas As Integer = 0
        Dim PiezasCombinadas As Integer = 0
        Dim CajasCombinadas As Decimal = 0
        Dim PlacasTractor As String = ""
        Dim CodPres2 As String = ""
        Dim NumPedidos As String = ""
        Dim Chofer As String = ""
        Dim Cantidad As Integer = 0
        Dim PesoTotal As Decimal = 0
        Dim NoPiezas As Integer = 1
        Dim Camion As String = ""
        Dim Tracto As String = ""
        Dim NumTractor As String = ""
        Dim Temperatura As Decimal = 0
        Dim TempInicial As Decimal = 0
        Dim TempMedia As Decimal = 0
        Dim TempFinal As Decimal = 0
        Dim NumOrdendeProduccion As String = ""
        Dim Candado As String = ""
        Dim MarcaModelo As String = ""
        Dim PesoTarima As Decimal = 0
        Dim PiezasPorCaja As Integer = 0
        Dim CartaPorte As String = ""
        Dim TempSetPoint As Decimal = 0
        Dim Sacarlote As Integer = 0
        Dim NumTermografo As String = ""
        Dim PesoCaja As Decimal = 0
        Dim BultosPIezas As Decimal = 0
        Dim BultosPiezasNumeros As Decimal = 0
        Dim PesoNeto As Decimal = 0
        Dim PesoBruto As Decimal = 0
        Dim LoteTextPiezas As String = ""
        Dim LoteTarima As String = ""
        Dim LoteTextCaja As String = ""
        Dim CajasPallet As Integer = 0
        '-----------------AQUI COMIENZA LO NUEVO DEL EXCEL----------------------------
        Dim H5 As Integer = 0
        Dim FechaCaducidad As Date


        ' A new Excel process is started on every click, and the finished workbook is left open in
        ' it.
        Excel = New Microsoft.Office.Interop.Excel.Application
        Excel.Visible = True
        ' Setting minimized and then maximized leaves the window maximized. The same pair is
        ' repeated after the sheet is finished, just before the print keystrokes.
        Excel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
        Excel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized
        Excel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait
        ' Input is blocked and the wait cursor shown while the sheet is built. Both are restored
        ' at the end, or when reading the manifest data fails; an exception elsewhere leaves
        ' Excel in that state.
        Excel.Interactive = False

        ' Worksheets.Add inserts the new sheet before the active one, so hoja becomes the first
        ' sheet and the workbook's own first sheet moves to index 2. The page count is later
        ' written to Sheets(2).A1 and read by formulas as Hoja1!A1. The two agree only while that
        ' second sheet is the one named Hoja1.
        libro = Excel.Workbooks.Add
        hoja = libro.Worksheets.Add()


        ' Activates each window of the instance. With the single workbook created above, this is
        ' its one window.
        For Each w As Microsoft.Office.Interop.Excel.Window In Excel.Windows
            w.Activate()
        Next

        ' The sheet header is drawn by this shared routine. Whatever it leaves in B2:M7 is what
        ' each page break later copies to the top of the new page, and M7 is overwritten with a
        ' page-number formula once a break occurs.
        Modulo.Encabezado_SGCI_V2(hoja, "MANIFIESTO", 2, "MANIFIESTO DE EMBARQUE", "VFF-PRT-REG-013", "10/10/2021", "29/12/2025", "06", 1, 1, 64, 29)


        Dim Manifiesto As Integer = 0
        ' Implicit conversion from the label text. Text that is not a whole number throws
        ' InvalidCastException here, which is outside the Try below.
        Manifiesto = LblFolio.Text
        'INFORMACION DEL MANIFIESTO
        Dim conn0 As New SqlConnection
        conn0.ConnectionString = Modulo.conection
        Try
        conn0.Open()
        ' Columns are read by ordinal position, so the loop depends on the column order of
        ' Manifiestos. With more than one matching row the last one wins. With none, every local
        ' keeps its initial empty or zero value and Fecha keeps whatever it held before. A NULL in
        ' any of these columns fails the conversion to String or Decimal and lands in the Catch.
        Dim cmd0Manifiesto As New SqlCommand("SELECT * FROM Manifiestos  " & _
                                             "WHERE Id_Manifiesto = " & Manifiesto & "", conn0)
        Dim Reader0 As SqlDataReader
        Reader0 = cmd0Manifiesto.ExecuteReader
        While Reader0.Read

            Fecha = Reader0.Item(2)
            Chofer = Reader0.Item(8)
            Destino = Reader0.Item(25)
            Transportista = Reader0.Item(4)
            Camion = Reader0.Item(11)
            Tracto = Reader0.Item(14)
            NumTractor = Reader0.Item(23)
            CartaPorte = Reader0.Item(17)
            TempSetPoint = Reader0.Item(9)
            NumTermografo = Reader0.Item(10)
            Temperatura = Reader0.Item(16)
            TempInicial = Reader0.Item(18)
            TempMedia = Reader0.Item(19)
            TempFinal = Reader0.Item(20)
            MarcaModelo = Reader0.Item(21)
            PlacasTractor = Reader0.Item(27)
            NumOrdendeProduccion = Reader0.Item(6)
            Candado = Reader0.Item(30)

        End While
        Catch
            ' Restores the pointer and input before rethrowing the same exception with Throw, so a
            ' failed read does not leave Excel locked. The Finally still closes the connection.
            Excel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Excel.Interactive = True
            Throw
        Finally
            conn0.Close()
        End Try
        ' The same connection object is reopened for the order-number query. The earlier reader
        ' was closed when its connection closed.
        conn0.Open()

        '--SACAR LOS PEDIDOS ASOCIADOS AL MANIFIESTO
        NumPedidos = ""
        ' Returns the distinct order numbers for the manifest, sorted by Num_Pedido. The left join
        ' keeps detail rows whose Id_Pedido has no match in Pedidos.
        Dim contadorPedidos As New SqlCommand("select distinct P.Num_Pedido from Detalle_Manifiesto DM " & _
                                              "left join Pedidos P on DM.Id_Pedido=P.Id_Pedido where DM.Id_Manifiesto=" & Manifiesto & " order by Num_Pedido", conn0)
        Dim contadorReader As SqlDataReader
        contadorReader = contadorPedidos.ExecuteReader
        While contadorReader.Read
            ' Each number is appended with a leading separator, which the Remove below strips. For
            ' orders 101 and 105 the loop builds ", 101, 105", and removing the first two
            ' characters gives "101, 105". With no rows the string stays empty and Remove is
            ' skipped; on a string shorter than two characters it would throw.
            NumPedidos = NumPedidos & ", " & contadorReader.Item("Num_Pedido")

        End While
        ' Closed before the sheet is filled; this connection object is not used again.
        conn0.Close()
        If NumPedidos <> "" Then
            NumPedidos = NumPedidos.Remove(0, 2)
        End If

        '-------LLENADO DE EXCEL


        'MANDAR LA GUIA DE COMO SE LLENA EL FORMULARIO
        fila = 9
        ' Row 9 carries the fill instruction across B:M, bordered above and below. The label and
        ' value block starts two rows lower, at row 11.
        hoja.Cells(fila, 2).Font.Name = "Calibri"

        hoja.Cells(fila, 2) = "Llenar la información solicitada cada vez que se complete el producto solicitado en la orden de compra."
        hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Merge()

        fila = fila + 2

        ' Rows 11 to 20 hold the manifest header. Each grey label is followed by its value merged
        ' across the next columns, up to column M at the far right.
        hoja.Cells(fila, 2) = "Fecha"
        hoja.Cells(fila, 2).Font.Name = "Calibri"
        hoja.Cells(fila, 2).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 3)).Cells.NumberFormat = "dd-mmmm-yyyy"
        hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 3)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        ' The date is written as yyyy-MM-dd text, which Excel turns into a date value on entry.
        ' The dd-mmmm-yyyy format set just above then controls how it displays.
        hoja.Cells(fila, 3) = Format(Fecha, "yyyy-MM-dd")

        hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()

        hoja.Cells(fila, 6) = "Cliente"
        hoja.Cells(fila, 6).Font.Name = "Calibri"
        hoja.Cells(fila, 6).Interior.Color = RGB(217, 217, 217)
        ' The value placed under the Cliente label is the column read into Chofer (ordinal 8).
        hoja.Cells(fila, 7) = Chofer
        hoja.Range(hoja.Cells(fila, 7), hoja.Cells(fila, 13)).Merge()

        'Informacion del lugar de destino

        hoja.Cells(fila + 1, 2) = "Lugar de Destino"
        hoja.Cells(fila + 1, 2).Font.Name = "Calibri"
        hoja.Cells(fila + 1, 2).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 1, 2), hoja.Cells(fila + 1, 4)).Merge()
        ' Only the exact value "USA" is replaced by a fixed location text. Any other destination,
        ' including a different letter case, prints as stored.
        If Destino = "USA" Then
            hoja.Cells(fila + 1, 5) = "Pharr TX USA 78577"
        Else
            hoja.Cells(fila + 1, 5) = Destino
        End If
        hoja.Range(hoja.Cells(fila + 1, 5), hoja.Cells(fila + 1, 9)).Merge()


        hoja.Cells(fila + 1, 10) = "Número de Pedido"
        hoja.Cells(fila + 1, 10).Font.Name = "Calibri"
        hoja.Cells(fila + 1, 10).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 1, 10), hoja.Cells(fila + 1, 11)).Merge()
        hoja.Cells(fila + 1, 12) = NumPedidos
        hoja.Range(hoja.Cells(fila + 1, 12), hoja.Cells(fila + 1, 13)).Merge()

        'Informacion de la compañia transportista

        hoja.Cells(fila + 2, 2) = "Compañía Transportista"
        hoja.Cells(fila + 2, 2).Font.Name = "Calibri"
        hoja.Cells(fila + 2, 2).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 2, 2), hoja.Cells(fila + 2, 4)).Merge()

        hoja.Cells(fila + 2, 5) = Transportista
        hoja.Range(hoja.Cells(fila + 2, 5), hoja.Cells(fila + 2, 13)).Merge()

        'Informacion del contenedor
        hoja.Cells(fila + 3, 2) = "Número del Contenedor y Placas"
        hoja.Cells(fila + 3, 2).Font.Name = "Calibri"
        hoja.Cells(fila + 3, 2).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 3, 2), hoja.Cells(fila + 3, 5)).Merge()
        ' Container number and plates are joined with one space, so an empty part leaves a leading
        ' or trailing space.
        hoja.Cells(fila + 3, 6) = Camion & " " & Tracto
        hoja.Range(hoja.Cells(fila + 3, 6), hoja.Cells(fila + 3, 13)).Merge()

        'Informacion del camion

        hoja.Cells(fila + 4, 2) = "Marca y Modelo del Camión"
        hoja.Cells(fila + 4, 2).Font.Name = "Calibri"
        hoja.Cells(fila + 4, 2).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 4, 2), hoja.Cells(fila + 4, 5)).Merge()
        hoja.Cells(fila + 4, 6) = MarcaModelo
        hoja.Range(hoja.Cells(fila + 4, 6), hoja.Cells(fila + 4, 13)).Merge()

        'Informacion del tracto

        hoja.Cells(fila + 5, 2) = "Número del Tractor y Placas"
        hoja.Cells(fila + 5, 2).Font.Name = "Calibri"
        hoja.Cells(fila + 5, 2).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 5, 2), hoja.Cells(fila + 5, 5)).Merge()
        hoja.Cells(fila + 5, 6) = NumTractor & " " & PlacasTractor
        hoja.Range(hoja.Cells(fila + 5, 6), hoja.Cells(fila + 5, 13)).Merge()

        'Informacion de la carta porte y del termografo
        hoja.Cells(fila + 6, 2) = "Carta Porte"
        hoja.Cells(fila + 6, 2).Font.Name = "Calibri"
        hoja.Cells(fila + 6, 2).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 6, 2), hoja.Cells(fila + 6, 4)).Merge()
        hoja.Cells(fila + 6, 5) = CartaPorte
        hoja.Range(hoja.Cells(fila + 6, 5), hoja.Cells(fila + 6, 7)).Merge()
        hoja.Range(hoja.Cells(fila + 6, 5), hoja.Cells(fila + 6, 7)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

        hoja.Cells(fila + 6, 8) = "Número de Termógrafo"
        hoja.Cells(fila + 6, 8).Font.Name = "Calibri"
        hoja.Cells(fila + 6, 8).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 6, 8), hoja.Cells(fila + 6, 9)).Merge()
        hoja.Cells(fila + 6, 10) = NumTermografo
        hoja.Range(hoja.Cells(fila + 6, 10), hoja.Cells(fila + 6, 13)).Merge()
        'Temperatura de Carga
        hoja.Cells(fila + 7, 2) = "Temperatura de Carga Programada"
        hoja.Cells(fila + 7, 2).Font.Name = "Calibri"
        hoja.Cells(fila + 7, 2).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 7, 2), hoja.Cells(fila + 7, 5)).Merge()
        ' The programmed and reached temperatures are labelled °F, while the three load
        ' temperatures on the next row are labelled °C. Decimals become text here, so the decimal
        ' separator follows the current culture.
        hoja.Cells(fila + 7, 6) = TempSetPoint & " " & "°F"
        hoja.Range(hoja.Cells(fila + 7, 6), hoja.Cells(fila + 7, 8)).Merge()

        hoja.Cells(fila + 7, 9) = "Temperatura Alcanzada"
        hoja.Cells(fila + 7, 9).Font.Name = "Calibri"
        hoja.Cells(fila + 7, 9).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 7, 9), hoja.Cells(fila + 7, 11)).Merge()
        hoja.Cells(fila + 7, 12) = Temperatura & " " & "°F"
        hoja.Range(hoja.Cells(fila + 7, 12), hoja.Cells(fila + 7, 13)).Merge()
        'Temperatura de Carga inicial
        hoja.Cells(fila + 8, 2) = "Temperatura de Carga Inicial"
        hoja.Cells(fila + 8, 2).Font.Name = "Calibri"
        hoja.Cells(fila + 8, 2).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 8, 2), hoja.Cells(fila + 8, 4)).Merge()
        hoja.Cells(fila + 8, 5) = TempInicial & " " & "°C"

        hoja.Cells(fila + 8, 6) = "Temperatura de Carga Media"
        hoja.Cells(fila + 8, 6).Font.Name = "Calibri"
        hoja.Cells(fila + 8, 6).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 8, 6), hoja.Cells(fila + 8, 8)).Merge()
        hoja.Cells(fila + 8, 9) = TempMedia & " " & "°C"

        hoja.Cells(fila + 8, 10) = "Temperatura de Carga Final"
        hoja.Cells(fila + 8, 10).Font.Name = "Calibri"
        hoja.Cells(fila + 8, 10).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 8, 10), hoja.Cells(fila + 8, 12)).Merge()
        hoja.Cells(fila + 8, 13) = TempFinal & " " & "°C"

        'Informacion de factura y candado
        hoja.Cells(fila + 9, 2) = "Factura"
        hoja.Cells(fila + 9, 2).Font.Name = "Calibri"
        hoja.Cells(fila + 9, 2).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 9, 2), hoja.Cells(fila + 9, 4)).Merge()
        ' The Factura value is the column read into NumOrdendeProduccion (ordinal 6).
        hoja.Cells(fila + 9, 5) = NumOrdendeProduccion
        hoja.Range(hoja.Cells(fila + 9, 5), hoja.Cells(fila + 9, 8)).Merge()

        hoja.Cells(fila + 9, 9) = "N° Candado"
        hoja.Cells(fila + 9, 9).Font.Name = "Calibri"
        hoja.Cells(fila + 9, 9).Interior.Color = RGB(217, 217, 217)
        hoja.Range(hoja.Cells(fila + 9, 9), hoja.Cells(fila + 9, 10)).Merge()
        ' The leading apostrophe makes Excel keep the lock number as text, so leading zeros and
        ' long digit strings are not turned into a number.
        hoja.Cells(fila + 9, 11) = "'" & Candado
        hoja.Range(hoja.Cells(fila + 9, 11), hoja.Cells(fila + 9, 13)).Merge()
        hoja.Range(hoja.Cells(fila + 9, 11), hoja.Cells(fila + 9, 13)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

        ' One border and wrap pass covers the whole B11:M20 block, after all its merges are made.
        hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila + 9, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila + 9, 13)).WrapText = True


        '--------------------------------------AQUI EMPIEZA LA EL ENCABEZADO DEL DETALLE DEL MANIFIESTO
        Dim h3 As Integer = 12
        ' h3 counts printed lines on the current page against a budget of 71 and starts at 12 for
        ' page one. CargarFecha is the current page number. Contador counts printed pallets for
        ' the final page check.
        Dim CargarFecha As Integer = 1
        Dim Contador As Integer = 0
        fila = 22
        codigopresentacion = ""
        CodPres2 = ""
        Dim connPaginas As New SqlConnection
        connPaginas.ConnectionString = Modulo.conection
        connPaginas.Open()
        ' connPaginas stays open with this reader for the whole pallet loop. Without multiple
        ' active result sets, a connection allows only one open reader, so every query inside the
        ' loop uses another connection. Pallets print in Id_Pallet order.
        Dim contadorpaginas As New SqlCommand("SELECT * from Detalle_Manifiesto where Id_Manifiesto = " & CInt(LblFolio.Text) & " order by Id_Pallet", connPaginas)
        Dim paginas As SqlDataReader
        paginas = contadorpaginas.ExecuteReader

        While paginas.Read


            '---Contando las filas de lotes de la tarima
            Dim contadorPag1 As New SqlConnection
            contadorPag1.ConnectionString = Modulo.conection
            contadorPag1.Open()
            ' ReadersPag estimates how many item rows the pallet will take, and only the page
            ' check uses it. The first branch counts, for each presentation and lot among non-MIX
            ' boxes, the distinct Caja_Combinada values (1 or 2). The second branch counts piece
            ' lines inside MIX boxes. Example: a lot with both NO and SI boxes, a lot with only NO
            ' boxes and a MIX box of 4 lines give 2 + 1 + 4 = 7. The second branch always returns
            ' one row, so the sum is never NULL.
            Dim contPag As New SqlCommand("select sum(Lotes)Filas from    (select count(lote)Lotes from        (select distinct Codigo_Presentacion, lote,Caja_Combinada from Cajas_Pallet where Id_Pallet=" & paginas("Id_Pallet") & " and Caja_Combinada<>'MIX')cte " & _
                                          "   group by Codigo_Presentacion,lote " & _
                                          "UNION ALL " & _
                                          "select count(PC.Lote)Lotes from Cajas_Pallet CP " & _
                                          "inner join Piezas_Cajas PC on CP.Id_CajaPallet=PC.Id_CajasPallet " & _
                                          "where CP.Id_Pallet=" & paginas("Id_Pallet") & " and CP.Caja_Combinada='MIX')a", contadorPag1)
            Dim ReadersPag As Integer = contPag.ExecuteScalar
            '--------------------------------

            '--Sacando Id_Pedido de la tarima

            Dim contadorPag2 As New SqlCommand("select isnull(Id_Pedido,'NULL') from Pallets_Lote where No_Pallet='" & paginas("Id_Pallet") & "'", contadorPag1)
            Dim Readers As String = contadorPag2.ExecuteScalar
            If Readers Is Nothing Then Readers = "NULL"
            '--------------------------------

            '--Sacando Num_Pedido de la tarima

            Dim contadorPag3 As New SqlCommand("select isnull(Num_Pedido,'') from Pedidos where id_Pedido=" & Readers, contadorPag1)
            Dim Readers2 As String = contadorPag3.ExecuteScalar
            contadorPag1.Close()
            '--------------------------------

            If (h3 + ReadersPag + 5) > 71 Then

                ' A new page starts when this pallet's estimated rows plus 5 fixed lines would
                ' pass 71. Example: h3 at 60 and ReadersPag 8 give 73, so the break goes in before
                ' the pallet header. The italic merged row written first is an empty spacer at the
                ' foot of the old page.
                hoja.Cells(fila, 1).Font.Italic = True
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Merge()
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

                fila = fila + 1

                ' A manual break on a row puts the page boundary above it, so the next row starts
                ' the new page.
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 1)).PageBreak = Microsoft.Office.Interop.Excel.XlPageBreak.xlPageBreakManual

                fila = fila + 1

                ' Repeats the header area at the top of the new page, in rows fila to fila+5.
                hoja.Range("B2:M7").Copy(Destination:=hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila + 5, 14)))

                Dim Worksheet As Microsoft.Office.Interop.Excel.Worksheet
                ' The running page number goes into A1 of the second sheet and is overwritten at
                ' each break, so it ends as the total page count. Every page-number formula in
                ' column M reads that cell, so three pages show 1 de 3, 2 de 3 and 3 de 3. If no
                ' break occurs, this cell is never written and M7 keeps what the header routine
                ' put there.
                Worksheet = Excel.Sheets(2)
                CargarFecha = CargarFecha + 1
                Worksheet.Cells(1, 1) = CargarFecha

                ' M7 on page one is rewritten with the same formula at every break. The new page's
                ' own number goes into the matching cell of its copied header.
                hoja.Cells(7, 13) = "=""1 de ""&Hoja1!A1"
                hoja.Cells(fila + 5, 13) = "=""" & CargarFecha & " de ""&Hoja1!A1"

                ' Skips the six copied header rows plus one blank row. The line budget restarts
                ' from zero here, not from the 12 used for page one.
                fila = fila + 7
                h3 = 0

            End If

            ' Per-pallet totals start from zero here. Cantidad is not reset and carries over from
            ' earlier rows.
            CajasPallet = 0
            BultosPiezasNumeros = 0
            BultosPIezas = 0
            PesoNeto = 0
            PesoBruto = 0

            'LLENADO DE INFORMACION DE CADA PALLET

            IPallet = paginas.Item(2)
            ' When no order was found, Readers2 is Nothing, which concatenates as empty, so the
            ' label starts with the separating space.
            LoteTarima = Readers2 & " " & paginas.Item(6)
            PesoTarima = paginas.Item(5)

            hoja.Cells(fila, 1) = "Pallet:"
            hoja.Cells(fila, 1).Interior.Color = RGB(217, 217, 217)
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 5)).Merge()

            hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 6)).Cells.NumberFormat = "000"
            hoja.Cells(fila, 6) = LoteTarima
            hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 8)).Merge()

            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 8)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter


            hoja.Cells(fila, 9) = "Temperatura:"
            hoja.Cells(fila, 9).Interior.Color = RGB(217, 217, 217)
            hoja.Range(hoja.Cells(fila, 9), hoja.Cells(fila, 12)).Merge()

            hoja.Cells(fila, 13) = paginas.Item(3) & "° C"
            hoja.Range(hoja.Cells(fila, 13), hoja.Cells(fila, 15)).Merge()
            hoja.Range(hoja.Cells(fila, 9), hoja.Cells(fila, 15)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).WrapText = True
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Font.Bold = True

            fila = fila + 1


            hoja.Cells(fila, 1) = "Lote"
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 2)).Merge()
            hoja.Cells(fila, 3) = "Fecha de Caducidad"
            hoja.Cells(fila, 4) = "Producto"
            hoja.Range(hoja.Cells(fila, 4), hoja.Cells(fila, 7)).Merge()
            hoja.Cells(fila, 8) = "# de" & vbLf & "Cajas"
            hoja.Cells(fila, 9) = "# de" & vbLf & "Piezas"
            hoja.Cells(fila, 10) = "Peso Caja"
            hoja.Cells(fila, 11) = "Peso Tarima"
            hoja.Cells(fila, 12) = "Peso" & vbLf & "Total"
            hoja.Cells(fila, 13) = "Caja" & vbLf & "Combinada"
            hoja.Cells(fila, 14) = "Lotes"
            hoja.Range(hoja.Cells(fila, 14), hoja.Cells(fila, 15)).Merge()

            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Interior.Color = RGB(217, 217, 217)
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).WrapText = True
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Font.Bold = True
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

            fila = fila + 1
            ' With the 3 added after the weight row and one per item row, a pallet with N item
            ' rows adds N+6 to h3. Each row with combined boxes adds one more. Celda keeps the
            ' first item row so column K can be merged from it down to the last item row.
            h3 = h3 + 3
            Dim Celda As Integer = fila

            '----CONSULTAR LAS PRESENTACIONES QUE SE ENCUENTRAN EN LA TARIMA EN CajasPallet
            Dim conn2P0 As New SqlConnection
            Dim cmd5 As SqlCommand
            Dim Reader5 As SqlDataReader
            conn2P0.ConnectionString = Modulo.conection
            conn2P0.Open()

            ' Each distinct non-empty presentation on the pallet is handled in turn. After Trim,
            ' the code MIX takes the per-box branch below and every other code takes the per-lot
            ' branch.
            cmd5 = New SqlCommand("SELECT distinct(codigo_presentacion) from Cajas_Pallet where Id_Pallet = " & IPallet & " and codigo_presentacion <> ''", conn2P0)
            Reader5 = cmd5.ExecuteReader

            While Reader5.Read

                codigopresentacion = Trim(Reader5.Item(0))

                If codigopresentacion <> "MIX" Then

                    '-----Consulta para ver si la presentacion utiliza medidas--------------------
                    Dim conn2P As New SqlConnection
                    Dim cmd2 As SqlCommand
                    Dim Reader2 As SqlDataReader
                    conn2P.ConnectionString = Modulo.conection
                    conn2P.Open()

                    ' Catalog columns are read by ordinal: 1 description, 2 pieces per box, 5 the
                    ' per-piece quantity used for weight, 6 the unit id and 10 the empty box
                    ' weight. If no catalog row matches, these fields keep the previous
                    ' presentation's values.
                    cmd2 = New SqlCommand("SELECT * from Catalogo_Presentaciones where codigo_presentacion =@Codigo ", conn2P)
                    cmd2.Parameters.AddWithValue("@Codigo", Trim(codigopresentacion))
                    Reader2 = cmd2.ExecuteReader

                    While Reader2.Read
                        Presentacion = Reader2.Item(1)
                        Cantidad = Reader2.Item(5)
                        UnidadMedida = Reader2.Item(6)
                        PiezasPorCaja = Reader2.Item(2)
                        PesoCaja = Reader2.Item(10)
                    End While
                    conn2P.Close()


                    Dim conn3P As New SqlConnection
                    Dim cmd3 As SqlCommand
                    Dim Reader3 As SqlDataReader
                    conn3P.ConnectionString = Modulo.conection
                    conn3P.Open()

                    ' DescUMedida is cleared first, so a unit id with no catalog row yields an
                    ' empty description and, below, a product weight of 0.
                    cmd3 = New SqlCommand("SELECT * from Catalogo_UnidadMedida where Id_UnidadMedida =" & UnidadMedida & "", conn3P)
                    Reader3 = cmd3.ExecuteReader
                    DescUMedida = ""

                    While Reader3.Read
                        DescUMedida = Reader3.Item(1)
                    End While
                    conn3P.Close()


                    Dim conn2 As New SqlConnection
                    Dim cmd2dos As SqlCommand
                    Dim Reader2dos As SqlDataReader
                    conn2.ConnectionString = Modulo.conection
                    conn2.Open()

                    ' Writes one item row per distinct lot and expiry pair. The box and piece
                    ' counts below filter by lot only, so a lot with two expiry dates gets two
                    ' rows with the same counts.
                    cmd2dos = New SqlCommand("SELECT distinct(lote),Fecha_Caducidad from Cajas_Pallet where Id_Pallet = " & IPallet & " and codigo_presentacion =@Codigo", conn2)
                    cmd2dos.Parameters.AddWithValue("@Codigo", Trim(codigopresentacion))
                    Reader2dos = cmd2dos.ExecuteReader

                    While Reader2dos.Read

                        lote = Reader2dos.Item(0)


                        hoja.Cells.Item(fila, 1) = "'" & lote
                        hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 2)).Merge()

                        ' The expiry date goes through a dd/MM/yyyy string and back into a Date,
                        ' parsed under the current culture, before Excel receives it.
                        FechaCaducidad = Format(Reader2dos.Item(1), "dd/MM/yyyy")
                        hoja.Cells.Item(fila, 3) = FechaCaducidad


                        hoja.Cells.Item(fila, 4) = Presentacion
                        hoja.Range(hoja.Cells(fila, 4), hoja.Cells(fila, 7)).Merge()

                        ' These per-row counters reset for each row; the pallet totals outside
                        ' this loop keep accumulating.
                        CajasCombinadas = 0
                        PiezasCombinadas = 0
                        CajasNormales = 0
                        PiezasCajas = 0
                        LoteTextPiezas = ""
                        LoteTextCaja = ""

                        '------CAJAS NORMALES-----------------
                        Dim conn2M As New SqlConnection
                        Dim cmd2M As SqlCommand
                        Dim Reader2M As SqlDataReader
                        conn2M.ConnectionString = Modulo.conection
                        conn2M.Open()

                        ' For normal boxes, No_Caja is summed per Piezas_Requeridas group, and
                        ' pieces are that sum times the group's pieces per box. Groups of 12
                        ' pieces with 5 boxes and 10 pieces with 2 boxes give 7 boxes and 60 + 20
                        ' = 80 pieces. With no matching rows, both stay at 0.
                        cmd2M = New SqlCommand("SELECT sum   (No_Caja), (sum(No_Caja) * Piezas_Requeridas) from Cajas_Pallet where Id_Pallet = " & IPallet & " and codigo_presentacion =@Codigo and Lote = @Lote AND Caja_Combinada = 'NO' group by Piezas_Requeridas", conn2M)
                        cmd2M.Parameters.AddWithValue("@Codigo", Trim(codigopresentacion))
                        cmd2M.Parameters.AddWithValue("@Lote", lote)
                        Reader2M = cmd2M.ExecuteReader
                        While Reader2M.Read
                            CajasNormales = Reader2M(0) + CajasNormales
                            PiezasCajas = Reader2M(1) + PiezasCajas
                        End While
                        conn2M.Close()


                        Dim connCantCajasCombinadas As New SqlConnection
                        Dim cmcantCajasCombinadas As SqlCommand
                        Dim readercantCajasCombinadas As SqlDataReader
                        connCantCajasCombinadas.ConnectionString = Modulo.conection
                        connCantCajasCombinadas.Open()
                        ' Combined boxes are counted as rows marked SI, one box per row, unlike
                        ' normal boxes, whose No_Caja is summed. COUNT always returns one row,
                        ' which is 0 when there are none.
                        cmcantCajasCombinadas = New SqlCommand("SELECT COUNT(No_Caja) from Cajas_Pallet where Id_Pallet = " & IPallet & " and codigo_presentacion =@Codigo and Lote = @Lote AND Caja_Combinada = 'SI'", connCantCajasCombinadas)
                        cmcantCajasCombinadas.Parameters.AddWithValue("@Codigo", codigopresentacion)
                        cmcantCajasCombinadas.Parameters.AddWithValue("@Lote", lote)
                        readercantCajasCombinadas = cmcantCajasCombinadas.ExecuteReader

                        While readercantCajasCombinadas.Read
                            CajasCombinadas = readercantCajasCombinadas(0)
                        End While

                        connCantCajasCombinadas.Close()

                        Dim ConnLoteC As New SqlConnection
                        Dim cmclotecantc As SqlCommand
                        Dim readerLoteca As SqlDataReader
                        Dim QuerySlect As String
                        ConnLoteC.ConnectionString = Modulo.conection
                        ConnLoteC.Open()

                        ' Builds the Lotes text for column N. For each SI box of this lot, every
                        ' piece line becomes lot/pieces and goes on top of the text so far,
                        ' separated by a line feed. The text is not cleared between boxes, so the
                        ' cell ends up holding the lines of all the lot's combined boxes. Lines
                        ' A1/4 then B2/6 give B2/6 above A1/4.
                        QuerySlect = "SELECT Id_CajaPallet from Cajas_Pallet where Id_Pallet = " & IPallet & " and codigo_presentacion =@Codigo and Lote = @Lote AND Caja_Combinada = 'SI'"
                        cmclotecantc = New SqlCommand(QuerySlect, ConnLoteC)
                        cmclotecantc.Parameters.AddWithValue("@Codigo", codigopresentacion)
                        cmclotecantc.Parameters.AddWithValue("@Lote", lote)
                        readerLoteca = cmclotecantc.ExecuteReader
                        While readerLoteca.Read
                            Sacarlote = readerLoteca(0)

                            Dim cantidadPiezas As New SqlConnection
                            Dim conitelc As SqlCommand
                            Dim readecantiF As SqlDataReader
                            Dim QuersysCan As String
                            cantidadPiezas.ConnectionString = Modulo.conection
                            cantidadPiezas.Open()
                            QuersysCan = "SELECT LOTE, NO_Piezas from Piezas_Cajas  where Id_CajasPallet = " & Sacarlote & ""
                            conitelc = New SqlCommand(QuersysCan, cantidadPiezas)
                            readecantiF = conitelc.ExecuteReader
                            While readecantiF.Read
                                PiezasCombinadas = readecantiF(1)
                                LoteTextPiezas = readecantiF(0) & "/" & readecantiF(1)
                                If LoteTextCaja <> "" Then
                                    LoteTextCaja = LoteTextPiezas & vbLf & LoteTextCaja
                                Else
                                    LoteTextCaja = LoteTextPiezas
                                End If
                            End While


                            cantidadPiezas.Close()
                            hoja.Cells.Item(fila, 14) = LoteTextCaja
                            hoja.Range(hoja.Cells(fila, 14), hoja.Cells(fila, 15)).Merge()
                            hoja.Range(hoja.Cells(fila, 14), hoja.Cells(fila, 15)).WrapText = True

                        End While
                        ConnLoteC.Close()

                        '--------------------CANTIDAD DE PIEZAS DE LOTES CON CAJAS COMBINADAS-----------
                        'Cantidad de piezas -------
                        PiezasCombinadas = 0


                        Dim ConnLote As New SqlConnection
                        Dim cmclote As SqlCommand
                        Dim readerlote As SqlDataReader
                        ConnLote.ConnectionString = Modulo.conection
                        ConnLote.Open()

                        ' To count pieces in combined boxes, every SI box of this presentation on
                        ' the pallet is searched, whatever its own lot. Only its piece lines whose
                        ' Lote equals the current lot are added. Column 6 of Piezas_Cajas is taken
                        ' by position as the piece count.
                        cmclote = New SqlCommand("SELECT Id_CajaPallet from Cajas_Pallet where Id_Pallet = " & IPallet & " and codigo_presentacion =@Codigo AND Caja_Combinada = 'SI'", ConnLote)
                        cmclote.Parameters.AddWithValue("@Codigo", codigopresentacion)
                        readerlote = cmclote.ExecuteReader
                        While readerlote.Read
                            Sacarlote = readerlote.Item(0)


                            Dim cantidadPiezasCombinadas As New SqlConnection
                            Dim conitel As SqlCommand
                            Dim readecantiFCombinadas As SqlDataReader
                            cantidadPiezasCombinadas.ConnectionString = Modulo.conection
                            cantidadPiezasCombinadas.Open()

                            conitel = New SqlCommand("SELECT * from Piezas_Cajas  where Id_CajasPallet = " & Sacarlote & " and Lote = @Lote", cantidadPiezasCombinadas)
                            conitel.Parameters.AddWithValue("@Lote", lote)

                            readecantiFCombinadas = conitel.ExecuteReader
                            While readecantiFCombinadas.Read
                                PiezasCombinadas = readecantiFCombinadas(6) + PiezasCombinadas
                            End While
                            cantidadPiezasCombinadas.Close()

                        End While
                        ConnLote.Close()
                        '----------------------------------------------------------------------------


                        'Cantidad de cajas y piezas totales
                        CajasNormales = CajasNormales + CajasCombinadas
                        PiezasCajas = PiezasCajas + PiezasCombinadas
                        BultosPIezas = CajasNormales + BultosPIezas
                        BultosPiezasNumeros = PiezasCajas + BultosPiezasNumeros
                        PesoTotal = 0
                        ' Product weight in pounds depends on the unit. LIBRAS multiplies pieces
                        ' by the per-piece quantity; ONZAS divides that quantity by 16 first. 84
                        ' pieces of 8 ounces give 8 / 16 × 84 = 42 lb. Any other unit leaves the
                        ' weight at 0.
                        If DescUMedida = "LIBRAS" Then
                            PesoTotal = (PiezasCajas * Cantidad)
                        ElseIf DescUMedida = "ONZAS" Then
                            PesoTotal = ((Cantidad / 16) * PiezasCajas)
                        End If


                        ' Column J and the gross total use box count times empty box weight; for
                        ' example, 8 boxes of 1.5 give 12. Product weight goes only to column L
                        ' and the net total.
                        PesoBruto = ((CajasNormales * PesoCaja) + PesoBruto)

                        hoja.Cells.Item(fila, 10) = (CajasNormales * PesoCaja)
                        hoja.Cells.Item(fila, 12) = PesoTotal
                        PesoNeto = PesoTotal + PesoNeto
                        hoja.Cells.Item(fila, 8) = CajasNormales
                        hoja.Cells.Item(fila, 9) = PiezasCajas

                        ' With no combined box the row marks NO. One or more combined boxes mark
                        ' SI, set a 30-point row height for the multi-line Lotes text and count one
                        ' more row for the page check.
                        If CajasCombinadas = 0 Then
                            hoja.Cells.Item(fila, 13) = "NO"
                            ' A diagonal border fills the empty Lotes cell of a row without
                            ' combined boxes.
                            hoja.Range(hoja.Cells(fila, 14), hoja.Cells(fila, 15)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        Else
                            hoja.Cells.Item(fila, 13) = "SI"


                            hoja.Rows(fila).RowHeight = 30
                            h3 = h3 + 1
                        End If
                        hoja.Range(hoja.Cells(fila, 14), hoja.Cells(fila, 15)).Merge()

                        hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).WrapText = True
                        hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                        hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

                        ' The row's combined box total is what reaches the pallet box count in
                        ' column H of the totals row.
                        CajasPallet = CajasNormales + CajasPallet
                        fila = fila + 1
                        h3 = h3 + 1

                    End While

                    conn2.Close()

                    '------PIEZAS SUELTAS SIN CAJA EN LA TARIMA-----------------
                    Dim connSueltas As New SqlConnection
                    Dim cmdSueltas As SqlCommand
                    Dim ReaderSueltas As SqlDataReader
                    connSueltas.ConnectionString = Modulo.conection
                    connSueltas.Open()

                    ' Loose pieces are the piece lines recorded on this pallet for this
                    ' presentation whose lot appears in no Cajas_Pallet row of the pallet.
                    ' DISTINCT over lot, code and piece count collapses two identical lines into
                    ' one row.
                    cmdSueltas = New SqlCommand("select distinct PIEZAS.Lote, PIEZAS.Codigo_Presentacion, piezas.No_Piezas  from Piezas_Cajas PIEZAS LEFT join (select distinct Lote from Cajas_Pallet where Id_Pallet= " & IPallet & " ) CAJAS on CAJAS.Lote=PIEZAS.Lote where Id_Pallet= " & IPallet & " AND CAJAS.LOTE IS NULL AND PIEZAS.Codigo_Presentacion=@Codigo", connSueltas)
                    cmdSueltas.Parameters.AddWithValue("@Codigo", Trim(codigopresentacion))
                    ReaderSueltas = cmdSueltas.ExecuteReader

                    While ReaderSueltas.Read

                        lote = ReaderSueltas.Item(0)
                        PiezasSueltas = ReaderSueltas.Item(2)

                        Dim connPresSueltas As New SqlConnection
                        connPresSueltas.ConnectionString = Modulo.conection
                        connPresSueltas.Open()
                        ' The catalog row is read again for each loose line. The same code was
                        ' read above, so this only refreshes the same fields.
                        Dim cmdPresSueltas As New SqlCommand("SELECT * from Catalogo_Presentaciones where codigo_presentacion =@Codigo ", connPresSueltas)
                        cmdPresSueltas.Parameters.AddWithValue("@Codigo", Trim(codigopresentacion))
                        Dim ReaderPresSueltas As SqlDataReader = cmdPresSueltas.ExecuteReader
                        While ReaderPresSueltas.Read
                            Presentacion = ReaderPresSueltas.Item(1)
                            Cantidad = ReaderPresSueltas.Item(5)
                            UnidadMedida = ReaderPresSueltas.Item(6)
                            PiezasPorCaja = ReaderPresSueltas.Item(2)
                            PesoCaja = ReaderPresSueltas.Item(10)
                        End While
                        connPresSueltas.Close()

                        hoja.Cells.Item(fila, 1) = "'" & lote
                        hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 2)).Merge()

                        hoja.Cells.Item(fila, 4) = Presentacion
                        hoja.Range(hoja.Cells(fila, 4), hoja.Cells(fila, 7)).Merge()

                        ' Loose rows show 0 boxes and 0 weights. Only their pieces are added to
                        ' the pallet total; they add nothing to the gross or net weight.
                        hoja.Cells.Item(fila, 8) = "0"
                        hoja.Cells.Item(fila, 9) = PiezasSueltas
                        hoja.Cells.Item(fila, 10) = "0"
                        hoja.Cells.Item(fila, 12) = "0"

                        hoja.Range(hoja.Cells(fila, 14), hoja.Cells(fila, 15)).Merge()
                        hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).WrapText = True
                        hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                        hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

                        BultosPiezasNumeros = PiezasSueltas + BultosPiezasNumeros
                        fila = fila + 1
                        h3 = h3 + 1

                    End While

                    connSueltas.Close()


                ElseIf codigopresentacion = "MIX" Then


                    Dim connL As New SqlConnection
                    Dim cmdL As SqlCommand
                    Dim Reader3L As SqlDataReader
                    connL.ConnectionString = Modulo.conection
                    connL.Open()

                    ' Each MIX box prints one row per piece line, with product, unit and weight
                    ' joined from the catalogs. Its No_Caja goes into a cell in column H merged
                    ' over those rows and is added to the pallet's box totals. Weight follows the
                    ' same LIBRAS and ONZAS rule as above.
                    cmdL = New SqlCommand("select * from Cajas_Pallet where Id_Pallet = " & IPallet & " and Codigo_Presentacion = 'MIX'", connL)
                    Reader3L = cmdL.ExecuteReader
                    While Reader3L.Read

                        ' ColumnaMix remembers the box's first row so column H and N:O can be
                        ' merged over all its piece lines afterwards.
                        Dim ColumnaMix As Integer = fila

                        'POR CADA CAJA MIX SE ENTRA A OBTENER LAS PIEZAS QUE SE ENCUENTRAN EN "PIEZAS_CAJAS"

                        Dim idCajaPallet As Integer = Reader3L.Item("Id_CajaPallet")

                        Dim connmix As New SqlConnection
                        Dim cmdmix As SqlCommand
                        Dim Reader3Mix As SqlDataReader
                        connmix.ConnectionString = Modulo.conection
                        connmix.Open()

                        ' Inner joins drop piece lines whose presentation or unit has no catalog
                        ' row, so those lines are neither printed nor counted. Columns are read by
                        ' name here.
                        cmdmix = New SqlCommand("select * from Piezas_Cajas PC inner join Catalogo_Presentaciones CP on PC.Codigo_Presentacion=CP.Codigo_Presentacion inner join Catalogo_UnidadMedida CUM on CUM.Id_UnidadMedida=CP.Id_UnidadMedida  where Id_CajasPallet = " & idCajaPallet, connmix)
                        Reader3Mix = cmdmix.ExecuteReader

                        While Reader3Mix.Read

                            PesoTotal = 0
                            If Reader3Mix.Item("Unidad_Medida") = "LIBRAS" Then
                                PesoTotal = (Reader3Mix.Item("No_Piezas") * Reader3Mix.Item("Cantidad"))
                            ElseIf Reader3Mix.Item("Unidad_Medida") = "ONZAS" Then
                                ' This is the same pounds rule in a different order: 6 pieces of 8
                                ' ounces give 6 × 8 / 16 = 3 lb.
                                PesoTotal = ((Reader3Mix.Item("No_Piezas") * Reader3Mix.Item("Cantidad")) / 16)
                            End If

                            hoja.Cells.Item(fila, 1) = "'" & Reader3Mix.Item("Lote")
                            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 2)).Merge()

                            hoja.Cells.Item(fila, 4) = Reader3Mix.Item("Descripcion")
                            hoja.Range(hoja.Cells(fila, 4), hoja.Cells(fila, 7)).Merge()

                            hoja.Cells.Item(fila, 9) = Reader3Mix.Item("No_Piezas")

                            hoja.Cells.Item(fila, 12) = PesoTotal

                            hoja.Cells.Item(fila, 13) = "NO"
                            hoja.Range(hoja.Cells(fila, 14), hoja.Cells(fila, 15)).Merge()
                            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).WrapText = True
                            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

                            fila = fila + 1

                            h3 = h3 + 1

                            ' MIX pieces and product weight feed the pallet totals. No box weight
                            ' is added, so the gross total leaves out MIX boxes.
                            BultosPiezasNumeros = BultosPiezasNumeros + Reader3Mix.Item("No_Piezas")

                            PesoNeto = PesoNeto + PesoTotal

                        End While

                        connmix.Close()

                        ' If the box has no matching piece lines, fila - 1 is the row above
                        ' ColumnaMix. Excel accepts the two rows in either order, so the merge
                        ' covers that row and ColumnaMix, and No_Caja lands in the row above.
                        hoja.Range("H" & ColumnaMix & ":H" & fila - 1).Merge()
                        hoja.Range("H" & ColumnaMix & ":H" & fila - 1).Value = Reader3L.Item("No_Caja")
                        hoja.Range("H" & ColumnaMix & ":H" & fila - 1).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                        hoja.Range("N" & ColumnaMix & ":O" & fila - 1).Merge()
                        hoja.Range("N" & ColumnaMix & ":O" & fila - 1).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous


                        ' The box's No_Caja, not a count of its rows, is added to the pallet's box
                        ' totals.
                        BultosPIezas = BultosPIezas + Reader3L.Item("No_Caja")

                        CajasPallet = CajasPallet + Reader3L.Item("No_Caja")

                    End While

                    connL.Close()

                End If

                ' Column K is merged from the first item row down to the last one written so far
                ' and holds the tare weight. This runs after each presentation, so the merge grows
                ' to cover the whole pallet.
                hoja.Range(hoja.Cells(Celda, 11), hoja.Cells(fila - 1, 11)).Merge()
                hoja.Range(hoja.Cells(Celda, 11), hoja.Cells(fila - 1, 11)).Value2 = PesoTarima
                hoja.Range(hoja.Cells(Celda, 11), hoja.Cells(fila - 1, 11)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

            End While
            conn2P0.Close()


            ' Totals row for the pallet: boxes, pieces, total box weight, tare and product weight
            ' in columns H to L.
            hoja.Cells(fila, 1) = "Total:"
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 2)).Font.Bold = True
            hoja.Cells(fila, 1).Interior.Color = RGB(217, 217, 217)
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 2)).Merge()
            hoja.Cells(fila, 3).Interior.Color = RGB(217, 217, 217)
            hoja.Range(hoja.Cells(fila, 4), hoja.Cells(fila, 7)).Merge()
            hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            hoja.Cells(fila, 8) = CajasPallet
            hoja.Cells(fila, 9) = BultosPiezasNumeros
            hoja.Cells(fila, 10) = PesoBruto
            hoja.Cells(fila, 11) = PesoTarima
            hoja.Cells(fila, 12) = PesoNeto
            hoja.Range(hoja.Cells(fila, 8), hoja.Cells(fila, 12)).Font.Bold = True

            hoja.Range(hoja.Cells(fila, 14), hoja.Cells(fila, 15)).Merge()
            hoja.Range(hoja.Cells(fila, 13), hoja.Cells(fila, 15)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).WrapText = True
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter


            fila = fila + 1
            ' Gross weight is total box weight plus tare; net weight is product weight alone. With
            ' 12 lb of boxes, a 40 lb tare and 42 lb of product, the row shows 52 and 42.
            hoja.Cells(fila, 1) = "Peso Bruto Lb:"

            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 5)).Merge()
            hoja.Cells(fila, 6) = PesoBruto + PesoTarima
            hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 8)).Merge()
            hoja.Cells(fila, 9) = "Peso Neto Lb:"
            hoja.Range(hoja.Cells(fila, 9), hoja.Cells(fila, 12)).Merge()
            hoja.Cells(fila, 13) = PesoNeto
            hoja.Range(hoja.Cells(fila, 13), hoja.Cells(fila, 15)).Merge()
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Interior.Color = RGB(217, 217, 217)
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Font.Bold = True
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).WrapText = True
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

            ' Skips one blank row before the next pallet block.
            fila = fila + 2

            h3 = h3 + 3
            Contador = Contador + 1

        End While
        connPaginas.Close()

        ' Before the closing text, checks whether 3 lines, 12 more and half the pallet count,
        ' rounded, still fit in the 71-line budget. Math.Round uses banker's rounding, and the
        ' added 0.1 makes halves round up: 1 pallet gives 0.6 → 1, 3 give 1.6 → 2, 4 give 2.1 → 2.
        ' With h3 at 55 and 3 pallets, 55 + 3 + 2 + 12 = 72 starts a new page.
        If h3 + 3 + Math.Round(Contador / 2 + 0.1, 0) + 12 > 71 Then


            hoja.Cells(fila, 1).Font.Italic = True
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Merge()
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

            fila = fila + 1

            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 1)).PageBreak = Microsoft.Office.Interop.Excel.XlPageBreak.xlPageBreakManual

            fila = fila + 1

            ' Follows the same page-break steps as inside the pallet loop: spacer row, manual
            ' break, copied header and page-number formulas.
            hoja.Range("B2:M7").Copy(Destination:=hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila + 5, 14)))

            Dim Worksheet As Microsoft.Office.Interop.Excel.Worksheet
            Worksheet = Excel.Sheets(2)
            CargarFecha = CargarFecha + 1
            Worksheet.Cells(1, 1) = CargarFecha


            hoja.Cells(7, 13) = "=""1 de ""&Hoja1!A1"
            hoja.Cells(fila + 5, 13) = "=""" & CargarFecha & " de ""&Hoja1!A1"

            ' Advances past the copied header only, one row less than the break inside the loop.
            fila = fila + 6
            h3 = 0

        End If

        '-----------------------------------------------FIRMAS-----------------
        fila = fila + 2
        '-----------------------------------------------FIRMAS-----------------------------
        'Insertar texto
        fila = fila + 1

        ' An empty merged A:O row whose bottom border draws a rule above the transport note.
        hoja.Range("A" & fila & ":O" & fila).Merge()
        hoja.Range("A" & fila & ":O" & fila).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        hoja.Range("A" & fila & ":O" & fila).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        fila = fila + 1

        hoja.Range("A" & fila & ":O" & fila).Merge()
        hoja.Range("A" & fila & ":O" & fila).WrapText = True
        hoja.Range("A" & fila & ":O" & fila).Value = "La compañía transportista debera de tener el compromiso por mantener la temperatura del contenedor a 0°F(-18°C) cuando sea un producto congelado  y cuando se trate de un producto refrigerado se mantendrá a 35°F (0 -3°C). "

        ' A fixed 30-point height gives room for the wrapped note across A:O.
        hoja.Range("A" & fila & ":O" & fila).Rows.RowHeight = 30

        hoja.Range("A" & fila & ":O" & fila).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter


        '-----------------------------------------------FIRMAS-----------------------------
        'Insertar texto
        fila = fila + 3

        ' Draws two signature lines, C:E and J:L, each a merged cell with only a bottom border.
        ' The labels go in the same columns on the next row.
        hoja.Range("C" & fila & ":E" & fila).Merge()
        hoja.Range("C" & fila & ":E" & fila).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

        hoja.Range("J" & fila & ":L" & fila).Merge()
        hoja.Range("J" & fila & ":L" & fila).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous


        fila = fila + 1

        hoja.Range("C" & fila & ":E" & fila).Merge()
        hoja.Range("C" & fila & ":E" & fila).Value = "Realizó"
        hoja.Range("C" & fila & ":E" & fila).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

        hoja.Range("J" & fila & ":L" & fila).Merge()
        hoja.Range("J" & fila & ":L" & fila).Value = "Revisó"
        hoja.Range("J" & fila & ":L" & fila).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

        ' Sets letter portrait with 1 cm side margins and 1.2 cm top and bottom margins. Zoom
        ' False with FitToPagesWide 1 and FitToPagesTall False scales the width to one page and
        ' leaves the height free, so the manual breaks above decide where pages end.
        hoja.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlPortrait
        hoja.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter
        hoja.PageSetup.LeftMargin = Excel.CentimetersToPoints(1)
        hoja.PageSetup.RightMargin = Excel.CentimetersToPoints(1)
        hoja.PageSetup.TopMargin = Excel.CentimetersToPoints(1.2)
        hoja.PageSetup.BottomMargin = Excel.CentimetersToPoints(1.2)
        hoja.PageSetup.CenterHorizontally = True
        hoja.PageSetup.Zoom = False
        hoja.PageSetup.FitToPagesTall = False
        hoja.PageSetup.FitToPagesWide = 1

        ' Cursor and input are restored before the keystrokes below; while Interactive is False,
        ' Excel blocks keyboard and mouse input.
        Excel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        Excel.Interactive = True
        Excel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
        Excel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized
        ' SendKeys queues keystrokes to Excel: Ctrl+P opens the print dialog, followed by a Num
        ' Lock keystroke. Nothing waits for the dialog, and the method returns with the workbook
        ' still open.
        Excel.SendKeys("^p")
        Excel.SendKeys("{NUMLOCK}")
    End Sub

End Class
