' Builds a billing report for the selected orders in a new, visible Excel workbook and then opens
' Excel's print dialog. Facturacion gets the comma-separated order ids in the form's referencia
' field through ParametrosPedidos, which turns them into SQL parameters for each IN clause it is
' used in. Facturacion fills a fixed header block from the most recent manifest linked to those
' orders. It then writes one row per presentation, with weights derived from the product catalog
' and the avocado share of its formula, followed by a totals row, signature lines and page setup.
' Along the way it writes the form fields Fecha, Presentacion and codigopresentacion, and it reads
' the connection string from conection.
Imports System.Data.SqlClient

Partial Public Class FrmReporteManifiesto
    Inherits System.Windows.Forms.Form

#Region "Exportar facturacion"
    ''' <summary>
    ''' One row cursor, inicializar, drives the whole layout, and every block below advances it. The
    ''' header block must occupy rows 9 to 15, because the gross-weight total is later written
    ''' straight into row 15.
    ''' </summary>
    Private Sub Facturacion()
        Dim inicializar As Integer = 6
        Dim Fila_logo As Integer = 7
        Dim Total_Piezas As Decimal = 0

        Dim x As Microsoft.Office.Interop.Excel.Application
        Dim w As Microsoft.Office.Interop.Excel.Workbook
        Dim NombreUnidadMedida As String = ""
        Dim m_objSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim PiezasID As Integer = 0
        Dim Total_Peso_Bruto As Decimal = 0
        Dim NetoL As Decimal = 0
        Dim PEnvioVE As Decimal = 0
        Dim Empresa As String = ""
        Dim IdUnidadMedida As Integer = 0
        Dim USDA As Decimal = 0
        Dim NetoK As Decimal = 0
        Dim CajasID As Integer = 0
        Dim Total_Peso_Neto As Integer = 0
        Dim BrutoL As Decimal = 0
        Dim BrutoK As Decimal = 0
        Dim ContadorHoja As Integer = 0
        Dim TotalHojas As Integer = 0
        Dim CLTE As String = ""
        Dim Acaopa As Integer = 0
        Dim PesoXCaja As Integer = 0
        Dim Pais As String = ""
        Dim O_Compra As String = ""
        Dim PesoLibras As Decimal = 0
        Dim PiezaPorCaja As Integer = 0
        Dim LoteIdentifacion As Integer = 1
        Dim Lote As String = ""
        Dim BOE As String = "NO"
        Dim PAISDESTINO As String = ""
        Dim TRANSPORTISTA As String = ""
        Dim GrPorcentaje As Decimal = 0
        Dim ManifiestoId As Integer = 0
        Dim Existe As Integer = 0
        Dim Referencia_cliente As String = ""
        Dim CLVSAAC As Integer = 0
        Dim Numero_sello As String = ""
        Dim Noserie As String = ""
        Dim Codigo_sello As String = ""
        Dim Marcas As String = ""
        Dim Contador_datos As Integer = 0
        Dim TablaPESO As String = 0
        Dim Total_Peso_Bruto1 As Decimal = 0
        Dim TOTAL_PESO_NETO1 As Decimal = 0
        Dim TotalNetoUnidades As Decimal = 0
        Dim Total_Piezas_gen As Decimal = 0
        Dim PresentacionesID As Integer = 0
        Dim ClvSat As Decimal = 0
        Dim CTNR_CJ As String = ""
        Dim GUIA_AWB As String = ""
        Dim PesoLibralote As Decimal = 0
        Dim cbLoteAguacate As Decimal = 0
        Dim total_peso_bruto_Aguacate As Decimal = 0
        Dim PesoBruto As Decimal = 0
        Dim totalpesobrutoKgFila As Decimal = 0
        Dim lblPesoTotal As Decimal = 0
        ' Excel is shown before it is filled. Interactive = False and the wait cursor keep the
        ' user out of the sheet until the end of the method sets both back.
        x = New Microsoft.Office.Interop.Excel.Application
        x.Visible = True
        x.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
        x.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized

        'muestra la ventana de excel
        x.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait
        x.Interactive = False
        ' The new sheet added to the new workbook is the only one written to; every later cell
        ' write goes through m_objSheet.
        w = x.Workbooks.Add(Reflection.Missing.Value)
        m_objSheet = w.Worksheets.Add()

        For Each wi As Microsoft.Office.Interop.Excel.Window In x.Windows
            wi.Activate()
        Next

        'MODULO_EXCEL
        Modulo.Encabezado_SGCI_V2(m_objSheet, "REPORTE DE FACTURACIÓN", 2, "REPORTE DE FACTURACIÓN", "VFF-PRT-REG-012", "10/10/2019", "29/12/2025", "04", 1, 1, 65, 29)

        Dim Modelo As String = ""
        Dim cont As SqlConnection
        cont = New SqlConnection
        cont.ConnectionString = conection
        ' conection is the form-level connection string used by every query in this method.
        cont.Open()

        Dim consulta_dla As New SqlCommand("", cont)
        ' Only one row is read. TOP 1 ordered by Id_Manifiesto descending picks the highest
        ' manifest id among those linked to the chosen orders. The left joins keep orders that are
        ' on no manifest; ISNULL turns their missing id into 0, so they sort last.
        ' ParametrosPedidos must be called on this same command, because it adds the @Id_PedidoN
        ' parameters to it.
        consulta_dla.CommandText = "select distinct top 1 isnull(Fecha_Embarque,'')Fecha_Embarque,isnull(PaisDestino,'')PaisDestino,isnull(M.Id_Manifiesto,'')Id_Manifiesto,isnull(M.Cliente,'')Cliente, isnull(Placas_Tractor,'')Placas_Tractor,isnull(No_Contenedor,'')No_Contenedor,isnull(CF.Nombre_Chofer,'')Chofer, isnull(M.NEconomico,'')NEconomico,isnull(M.MarcayModelo,'')Modelo_Camion,isnull(Transportista,'')Transportista,isnull(PlacasContenedor,'')PlacasContenedor,P.Num_Pedido from Pedidos P left join Detalle_Manifiesto DM on P.Id_Pedido=DM.Id_Pedido left join Manifiestos M on DM.Id_Manifiesto=M.Id_Manifiesto left join Catalogo_Choferes CF on M.Id_Chofer=CF.Id_Chofer where P.Id_Pedido in (" & ParametrosPedidos(consulta_dla) & ") order by Id_Manifiesto desc"
        Dim dr4 As SqlDataReader
        dr4 = consulta_dla.ExecuteReader
        ' If no row comes back, every variable keeps its starting value, so ManifiestoId stays 0
        ' and the pallet count below is taken for manifest 0. Several variables receive columns
        ' that differ from their names: Numero_sello gets the container plates, Codigo_sello the
        ' economic number, Noserie the tractor plates, Referencia_cliente the client and GUIA_AWB
        ' the driver name.
        While dr4.Read
            Fecha = dr4("Fecha_Embarque")
            PAISDESTINO = dr4("PaisDestino")
            ManifiestoId = dr4("Id_Manifiesto")
            TRANSPORTISTA = dr4("Transportista")
            CTNR_CJ = dr4("No_Contenedor")
            Numero_sello = dr4("PlacasContenedor")
            Codigo_sello = dr4("NEconomico")
            Noserie = dr4("Placas_Tractor")
            Referencia_cliente = dr4("Cliente")
            Modelo = dr4("Modelo_Camion")
            GUIA_AWB = dr4("Chofer")
        End While
        cont.Close()

        ' The shipment number shown in the header and in each detail row is the lot text typed in
        ' the form, not a database value.
        Lote = TxtLote.Text
        'CREAR PAGINA

        inicializar = 9

        ' Each header row follows the same pattern. A label goes in columns B to D on dark fill
        ' with white font and its value in E to G. A second label goes in H to J and its value in
        ' K to M, then borders and wrapping cover B to M.
        m_objSheet.Cells(inicializar, 2) = "Fecha de Salida"
        m_objSheet.Cells(inicializar, 2).Interior.Color = RGB(31, 78, 121)
        m_objSheet.Cells(inicializar, 2).Font.ColorIndex = 2
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 4)).Merge()


        ' A missing shipment date comes back from ISNULL on a date column as 1900-01-01, and for
        ' that value the date cell is left empty.
        If Fecha <> "1900-01-01" Then
            m_objSheet.Cells(inicializar, 5).NumberFormat = "dd-mmmm-yyy"
            m_objSheet.Cells(inicializar, 5) = Format(Fecha, "yyyy-MM-dd")
        End If
        m_objSheet.Range(m_objSheet.Cells(inicializar, 5), m_objSheet.Cells(inicializar, 7)).Merge()
        m_objSheet.Range(m_objSheet.Cells(inicializar, 5), m_objSheet.Cells(inicializar, 7)).Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

        m_objSheet.Cells(inicializar, 8) = "Número de Embarque"
        m_objSheet.Cells(inicializar, 8).Interior.Color = RGB(31, 78, 121)
        m_objSheet.Cells(inicializar, 8).Font.ColorIndex = 2
        m_objSheet.Range(m_objSheet.Cells(inicializar, 8), m_objSheet.Cells(inicializar, 10)).Merge()

        ' Shows the lot followed by the manifest id in parentheses; for example, lot A12 on
        ' manifest 57 gives "A12 (57)".
        m_objSheet.Cells(inicializar, 11) = Lote & " (" & ManifiestoId & ")"
        m_objSheet.Range(m_objSheet.Cells(inicializar, 11), m_objSheet.Cells(inicializar, 13)).Merge()
        m_objSheet.Range(m_objSheet.Cells(inicializar, 11), m_objSheet.Cells(inicializar, 13)).Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 13)).WrapText = True

        'DESTINO Y CLIENTE
        inicializar += 1
        m_objSheet.Cells(inicializar, 2) = "Destino"
        m_objSheet.Cells(inicializar, 2).Interior.Color = RGB(31, 78, 121)
        m_objSheet.Cells(inicializar, 2).Font.ColorIndex = 2
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 4)).Merge()
        ' For the country code USA a fixed destination text is written instead of the code; any
        ' other value is written as stored.
        If PAISDESTINO = "USA" Then
            m_objSheet.Cells(inicializar, 5) = "Pharr TX USA 78577"
        Else
            m_objSheet.Cells(inicializar, 5) = PAISDESTINO
        End If

        m_objSheet.Range(m_objSheet.Cells(inicializar, 5), m_objSheet.Cells(inicializar, 7)).Merge()

        m_objSheet.Cells(inicializar, 8) = "Cliente"
        m_objSheet.Cells(inicializar, 8).Interior.Color = RGB(31, 78, 121)
        m_objSheet.Cells(inicializar, 8).Font.ColorIndex = 2
        m_objSheet.Range(m_objSheet.Cells(inicializar, 8), m_objSheet.Cells(inicializar, 10)).Merge()
        m_objSheet.Cells(inicializar, 11) = Referencia_cliente
        m_objSheet.Range(m_objSheet.Cells(inicializar, 11), m_objSheet.Cells(inicializar, 13)).Merge()
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 13)).WrapText = True

        inicializar += 1
        m_objSheet.Cells(inicializar, 2) = "Placas del Tractor"
        m_objSheet.Cells(inicializar, 2).Interior.Color = RGB(31, 78, 121)
        m_objSheet.Cells(inicializar, 2).Font.ColorIndex = 2
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 4)).Merge()
        m_objSheet.Cells(inicializar, 5) = Noserie
        m_objSheet.Range(m_objSheet.Cells(inicializar, 5), m_objSheet.Cells(inicializar, 7)).Merge()

        m_objSheet.Cells(inicializar, 8) = "Número de Contenedor"
        m_objSheet.Cells(inicializar, 8).Interior.Color = RGB(31, 78, 121)
        m_objSheet.Cells(inicializar, 8).Font.ColorIndex = 2
        m_objSheet.Range(m_objSheet.Cells(inicializar, 8), m_objSheet.Cells(inicializar, 10)).Merge()
        m_objSheet.Cells(inicializar, 11) = CTNR_CJ
        m_objSheet.Range(m_objSheet.Cells(inicializar, 11), m_objSheet.Cells(inicializar, 13)).Merge()
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 13)).WrapText = True

        inicializar += 1
        m_objSheet.Cells(inicializar, 2) = "Datos del Operador"
        m_objSheet.Cells(inicializar, 2).Interior.Color = RGB(31, 78, 121)
        m_objSheet.Cells(inicializar, 2).Font.ColorIndex = 2
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 4)).Merge()
        m_objSheet.Cells(inicializar, 5) = GUIA_AWB
        m_objSheet.Range(m_objSheet.Cells(inicializar, 5), m_objSheet.Cells(inicializar, 7)).Merge()

        m_objSheet.Cells(inicializar, 8) = "Número de Tractor"
        m_objSheet.Cells(inicializar, 8).Interior.Color = RGB(31, 78, 121)
        m_objSheet.Cells(inicializar, 8).Font.ColorIndex = 2
        m_objSheet.Range(m_objSheet.Cells(inicializar, 8), m_objSheet.Cells(inicializar, 10)).Merge()
        m_objSheet.Cells(inicializar, 11) = Codigo_sello
        m_objSheet.Range(m_objSheet.Cells(inicializar, 11), m_objSheet.Cells(inicializar, 13)).Merge()
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 13)).WrapText = True

        inicializar += 1
        m_objSheet.Cells(inicializar, 2) = "Modelo y Marca del Camión"
        m_objSheet.Cells(inicializar, 2).Interior.Color = RGB(31, 78, 121)
        m_objSheet.Cells(inicializar, 2).Font.ColorIndex = 2
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 4)).Merge()
        m_objSheet.Cells(inicializar, 5) = Modelo
        m_objSheet.Range(m_objSheet.Cells(inicializar, 5), m_objSheet.Cells(inicializar, 7)).Merge()

        m_objSheet.Cells(inicializar, 8) = "Compañía Transportista"
        m_objSheet.Cells(inicializar, 8).Interior.Color = RGB(31, 78, 121)
        m_objSheet.Cells(inicializar, 8).Font.ColorIndex = 2
        m_objSheet.Range(m_objSheet.Cells(inicializar, 8), m_objSheet.Cells(inicializar, 10)).Merge()
        m_objSheet.Cells(inicializar, 11) = TRANSPORTISTA
        ' Company names longer than 30 characters get font size 10 so they fit the merged K to M
        ' cell.
        If TRANSPORTISTA.Length > 30 Then
            m_objSheet.Range(m_objSheet.Cells(inicializar, 11), m_objSheet.Cells(inicializar, 11)).Cells.Font.Size = 10
        End If
        m_objSheet.Range(m_objSheet.Cells(inicializar, 11), m_objSheet.Cells(inicializar, 13)).Merge()

        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 13)).WrapText = True

        inicializar += 1
        m_objSheet.Cells(inicializar, 2) = "Placas del Contenedor"
        m_objSheet.Cells(inicializar, 2).Interior.Color = RGB(31, 78, 121)
        m_objSheet.Cells(inicializar, 2).Font.ColorIndex = 2
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 4)).Merge()
        m_objSheet.Cells(inicializar, 5) = Numero_sello
        m_objSheet.Range(m_objSheet.Cells(inicializar, 5), m_objSheet.Cells(inicializar, 7)).Merge()

        m_objSheet.Cells(inicializar, 8) = "Número de Sello"
        m_objSheet.Cells(inicializar, 8).Interior.Color = RGB(31, 78, 121)
        m_objSheet.Cells(inicializar, 8).Font.ColorIndex = 2
        m_objSheet.Range(m_objSheet.Cells(inicializar, 8), m_objSheet.Cells(inicializar, 10)).Merge()
        ' The seal number is always written as NA. The variable named Numero_sello holds the
        ' container plates, which are shown in the left half of this row.
        m_objSheet.Cells(inicializar, 11) = "NA"
        m_objSheet.Range(m_objSheet.Cells(inicializar, 11), m_objSheet.Cells(inicializar, 13)).Merge()
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 13)).WrapText = True

        inicializar += 1
        m_objSheet.Cells(inicializar, 2) = "Peso Bruto Total"
        m_objSheet.Cells(inicializar, 2).Interior.Color = RGB(31, 78, 121)
        m_objSheet.Cells(inicializar, 2).Font.ColorIndex = 2
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 4)).Merge()
        ' The gross-weight value starts empty. It is filled after the detail loop, once the
        ' per-row gross weights are summed, by writing to row 15 directly.
        m_objSheet.Cells(inicializar, 5) = ""
        m_objSheet.Range(m_objSheet.Cells(inicializar, 5), m_objSheet.Cells(inicializar, 7)).Merge()

        m_objSheet.Cells(inicializar, 8) = "Número de Pallets"
        m_objSheet.Cells(inicializar, 8).Interior.Color = RGB(31, 78, 121)
        m_objSheet.Cells(inicializar, 8).Font.ColorIndex = 2
        m_objSheet.Range(m_objSheet.Cells(inicializar, 8), m_objSheet.Cells(inicializar, 10)).Merge()
        Dim cont2 As SqlConnection
        cont2 = New SqlConnection
        cont2.ConnectionString = conection
        cont2.Open()
        ' COUNT(Id_Pallet) counts the manifest's detail rows that have a non-null pallet id and
        ' always returns one row, so the loop writes the cell exactly once.
        Dim consulta3 As New SqlCommand("select count(Id_Pallet) from Detalle_Manifiesto where Id_Manifiesto=@Id_Manifiesto", cont2)
        consulta3.Parameters.AddWithValue("@Id_Manifiesto", ManifiestoId)
        Dim dr0 As SqlDataReader
        dr0 = consulta3.ExecuteReader
        While dr0.Read
            m_objSheet.Cells(inicializar, 11) = dr0(0)
        End While
        cont2.Close()
        m_objSheet.Range(m_objSheet.Cells(inicializar, 11), m_objSheet.Cells(inicializar, 13)).Merge()
        m_objSheet.Range(m_objSheet.Cells(inicializar, 11), m_objSheet.Cells(inicializar, 13)).Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        m_objSheet.Range(m_objSheet.Cells(inicializar, 2), m_objSheet.Cells(inicializar, 13)).WrapText = True

        ' Leaves a blank row before the instruction line and another before the column headers.
        ' With the header ending at row 15, the instruction goes to row 17, the headers to row 19
        ' and the first detail row to row 20.
        inicializar += 2
        m_objSheet.Cells(inicializar, 1) = "Llenar los espacios con la información solicitada, cada vez que se tenga una orden de compra de producto."
        inicializar += 2
        m_objSheet.Cells(inicializar, 1) = "Código de Producto"
        m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 2)).Merge()
        m_objSheet.Cells(inicializar, 3) = "Producto"
        m_objSheet.Range(m_objSheet.Cells(inicializar, 3), m_objSheet.Cells(inicializar, 5)).Merge()
        m_objSheet.Cells(inicializar, 6) = "Presentación"
        m_objSheet.Range(m_objSheet.Cells(inicializar, 6), m_objSheet.Cells(inicializar, 7)).Merge()
        m_objSheet.Cells(inicializar, 8) = "Piezas"
        m_objSheet.Cells(inicializar, 9) = "Número de pedido"
        m_objSheet.Cells(inicializar, 10) = "Cajas"
        m_objSheet.Cells(inicializar, 11) = "Peso neto en lb"
        m_objSheet.Cells(inicializar, 12) = "Peso neto en kg"
        m_objSheet.Cells(inicializar, 13) = "Peso bruto en lb"
        m_objSheet.Cells(inicializar, 14) = "Peso bruto en kg"
        m_objSheet.Cells(inicializar, 15) = "Aguacate (%)"
        m_objSheet.Cells(inicializar, 16) = "lb aguacate total"
        ' The headers span columns A to P, and the detail and totals rows reuse the same merges:
        ' A-B for code, C-E for product and F-G for presentation.
        m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 16)).Interior.Color = RGB(217, 217, 217)
        m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 16)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 16)).WrapText = True
        m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 16)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

        inicializar += 1
        Dim CantidadPresentaciones As Integer = 0

        Dim contFac As SqlConnection
        contFac = New SqlConnection
        contFac.ConnectionString = conection
        contFac.Open()
        Dim cmdNCT As New SqlCommand("", contFac)
        ' Sums the ordered quantity per presentation over all selected orders, so a presentation
        ' that appears in several orders still gets a single row. The quantity is treated below as
        ' net pounds: it is shown as net lb and multiplied by 0.4536 for kg.
        cmdNCT.CommandText = "select id_presentacion,sum(Cantidad)Cantidad from Detalle_Pedido where id_Pedido  in (" & ParametrosPedidos(cmdNCT) & ") group by id_presentacion"
        Dim drNCT As SqlDataReader
        drNCT = cmdNCT.ExecuteReader
        ' Each pass writes one row and then adds to the running totals. The variables declared at
        ' the top are reused from pass to pass rather than reset, except where a line below sets
        ' them to 0.
        While drNCT.Read

            PresentacionesID = drNCT("id_presentacion")
            Total_Piezas = drNCT("Cantidad")

            'CONSULTA DE LA PRESENTACION.
            Dim conSe As New SqlConnection
            conSe.ConnectionString = conection
            conSe.Open()

            Dim ConsultaS As New SqlCommand("SELECT * FROM Catalogo_presentaciones CP inner join Catalogo_UnidadMedida UM on CP.Id_UnidadMedida =  UM.Id_UnidadMedida  WHERE Id_Presentacion = @Id_Presentacion", conSe)
            ConsultaS.Parameters.AddWithValue("@Id_Presentacion", PresentacionesID)
            Dim DR As SqlDataReader
            DR = ConsultaS.ExecuteReader
            ' SELECT * over a join means the index-based reads depend on the column order of both
            ' tables. The unit name read at index 19 is replaced by Abreviacion_UnidadMedida a few
            ' lines later, and it is that abbreviation the LB/OZ check compares. If no catalog row
            ' is found, the values from the previous presentation stay in place.
            While DR.Read

                CantidadPresentaciones = DR(2)
                NombreUnidadMedida = DR(19)
                PesoXCaja = DR(6)
                PesoLibras = DR(5)
                Presentacion = DR(11)
                ' Presentacion and codigopresentacion are form-level fields, so after this method
                ' they hold the last presentation written.
                codigopresentacion = DR("Codigo_Presentacion")
                PesoBruto = DR("PesoBruto_Cajas")
                PiezaPorCaja = DR("Fajillas")
                NombreUnidadMedida = DR("Abreviacion_UnidadMedida")
                Existe = DR("id_paquete")

            End While
            conSe.Close()

            Dim Consulta_aguacate As New SqlConnection
            Consulta_aguacate.ConnectionString = conection
            Consulta_aguacate.Open()
            ' Existe holds the presentation's id_paquete and is used here as the formula id.
            ' PesoLibralote is reset per presentation, so a formula with no AGUACATE HASS row
            ' gives 0.
            Dim Consulta_pg As New SqlCommand(" SELECT * from Detalle_Formulas DF inner join catalogo_productos CP ON DF.Id_Producto = CP.Id_Producto where DF.Id_Formula = @Id_Formula and CP.Nombre_Producto = 'AGUACATE HASS'", Consulta_aguacate)
            Consulta_pg.Parameters.AddWithValue("@Id_Formula", Existe)
            Dim Find_pg As SqlDataReader
            Find_pg = Consulta_pg.ExecuteReader
            PesoLibralote = 0
            While Find_pg.Read
                PesoLibralote = Find_pg("Cantidad_Producto")
            End While
            Consulta_aguacate.Close()


            'UNIDADES  NETO

            Total_Peso_Neto = 0
            If NombreUnidadMedida = "LB" Then
                ' The ordered quantity is divided by the per-piece weight to get pieces, e.g. 1200
                ' / 2 LB = 600. Total_Peso_Neto is an Integer, so the formatted string is
                ' converted back and rounded. A unit other than LB or OZ leaves 0.
                Total_Peso_Neto = Format(Total_Piezas / PesoLibras, "#.00")

            ElseIf NombreUnidadMedida = "OZ" Then
                ' Ounce weights are turned into pounds before dividing: 8 OZ is 0.5 lb, so 1200 lb
                ' of product gives 2400 pieces. PesoLibras must be nonzero for either unit, since
                ' Decimal division by zero throws.
                Total_Peso_Neto = Format(Total_Piezas / (PesoLibras / 16), "#.00")
            End If

            ' Boxes are pieces divided by pieces per box, and assigning to an Integer rounds the
            ' result. For example, 600 pieces at 12 per box gives 50, and 605 gives 50.42, which
            ' rounds to 50.
            CajasID = Total_Peso_Neto / CantidadPresentaciones

            ' Despite the Kg in its name, this product of boxes and per-box gross weight is shown
            ' in the gross lb column and multiplied by 0.4536 for the gross kg column. For
            ' example, 50 boxes at 25 per box gives 1250 lb, about 567 kg.
            totalpesobrutoKgFila = CajasID * PesoBruto

            ' Avocado pounds are the net quantity times the formula percentage; 1200 lb at 40
            ' gives 480. NetoK converts the same quantity to kilograms, so 1200 lb becomes 544.32
            ' kg.
            cbLoteAguacate = Format(Total_Piezas * (PesoLibralote / 100), "#.00")
            NetoK = Format(CDbl(Total_Piezas) * 0.4536, "#.00")

            m_objSheet.Cells.Item(inicializar, 1) = codigopresentacion
            m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 2)).Merge()
            m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 2)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            m_objSheet.Cells.Item(inicializar, 3) = Presentacion
            ' Presentation names longer than 30 characters get a row height of 30 so the wrapped
            ' text has room for two lines.
            If Presentacion.Length > 30 Then
                m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 1)).RowHeight = 30
            End If
            m_objSheet.Range(m_objSheet.Cells(inicializar, 3), m_objSheet.Cells(inicializar, 5)).Merge()
            ' Without Fajillas the cell shows pieces per box and unit weight, such as "12 - 2 LB".
            ' Otherwise it shows the Fajillas count, pieces per Fajilla and unit weight; Fajillas
            ' 4 with 12 pieces gives "4 / 3 - 2 LB".
            If PiezaPorCaja = 0 Then
                m_objSheet.Cells.Item(inicializar, 6) = CantidadPresentaciones & " - " & PesoLibras & " " & NombreUnidadMedida
            Else

                m_objSheet.Cells.Item(inicializar, 6) = PiezaPorCaja & " / " & CantidadPresentaciones / PiezaPorCaja & " - " & PesoLibras & " " & NombreUnidadMedida

            End If

            m_objSheet.Range(m_objSheet.Cells(inicializar, 6), m_objSheet.Cells(inicializar, 7)).Merge()

            m_objSheet.Range(m_objSheet.Cells.Item(inicializar, 6), m_objSheet.Cells.Item(inicializar, 16)).Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter


            ' The ##,# format applies only to the pieces and boxes columns, which are written as
            ' plain numbers.
            m_objSheet.Cells(inicializar, 8).NumberFormat = "##,#"
            m_objSheet.Cells(inicializar, 10).NumberFormat = "##,#"
            m_objSheet.Cells.Item(inicializar, 8) = Total_Peso_Neto
            m_objSheet.Cells.Item(inicializar, 9) = Lote
            m_objSheet.Cells.Item(inicializar, 10) = CajasID
            ' Weight cells are formulas with the value embedded as text. A value that is whole at
            ' two decimals shows with thousands separators and no decimals, so 1200 shows as
            ' "1,200"; otherwise it keeps one or two decimals, so 544.32 stays "544.32". TEXT
            ' returns a string, so these cells hold text rather than numbers.
            m_objSheet.Cells.Item(inicializar, 11) = "=IF(ROUND(" & Total_Piezas & ",2)=INT(" & Total_Piezas & "),TEXT(" & Total_Piezas & ",""##,#""),TEXT(" & Total_Piezas & ", ""##,#.0#""))"
            m_objSheet.Cells.Item(inicializar, 12) = "=IF(ROUND(" & NetoK & ",2)=INT(" & NetoK & "),TEXT(" & NetoK & ",""##,#""),TEXT(" & NetoK & ", ""##,#.0#""))"
            m_objSheet.Cells.Item(inicializar, 13) = "=IF(ROUND(" & totalpesobrutoKgFila & ",2)=INT(" & totalpesobrutoKgFila & "),TEXT(" & totalpesobrutoKgFila & ",""##,#""),TEXT(" & totalpesobrutoKgFila & ", ""##,#.0#""))"
            m_objSheet.Cells.Item(inicializar, 14) = "=IF(ROUND(" & Convert.ToDouble(totalpesobrutoKgFila) * 0.4536 & ",2)=INT(" & Convert.ToDouble(totalpesobrutoKgFila) * 0.4536 & "),TEXT(" & Convert.ToDouble(totalpesobrutoKgFila) * 0.4536 & ",""##,#""),TEXT(" & Convert.ToDouble(totalpesobrutoKgFila) * 0.4536 & ", ""##,#.0#""))"
            ' The percentage is written as text with a percent sign appended, not as a number with
            ' percent format.
            m_objSheet.Cells.Item(inicializar, 15) = PesoLibralote & "%"
            m_objSheet.Cells.Item(inicializar, 16) = "=IF(ROUND(" & cbLoteAguacate & ",2)=INT(" & cbLoteAguacate & "),TEXT(" & cbLoteAguacate & ",""##,#""),TEXT(" & cbLoteAguacate & ", ""##,#.0#""))"

            m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 16)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 16)).Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 16)).WrapText = True


            ' Moves to the next row and adds this row to the running totals, which follow the
            ' columns rather than the names. Total_Piezas_gen adds pieces and TotalNetoUnidades
            ' adds boxes. Total_Peso_Bruto1 adds net lb and TOTAL_PESO_NETO1 adds net kg.
            ' lblPesoTotal adds gross lb and total_peso_bruto_Aguacate adds avocado lb.
            inicializar = inicializar + 1
            Total_Piezas_gen = Total_Peso_Neto + Total_Piezas_gen
            TotalNetoUnidades = CajasID + TotalNetoUnidades
            Total_Peso_Bruto1 = Decimal.Add(Total_Piezas, Total_Peso_Bruto1)
            TOTAL_PESO_NETO1 = Decimal.Add(NetoK, TOTAL_PESO_NETO1)
            lblPesoTotal = Decimal.Add(totalpesobrutoKgFila, lblPesoTotal)
            total_peso_bruto_Aguacate = Decimal.Add(total_peso_bruto_Aguacate, cbLoteAguacate)

        End While
        contFac.Close()
        ' The totals row lands right after the last detail row. With no presentations it is row 20
        ' and every total is 0.
        m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 2)).Merge()
        m_objSheet.Cells(inicializar, 3) = "TOTALES:"
        m_objSheet.Cells(inicializar, 3).Interior.Color = RGB(217, 217, 217)
        m_objSheet.Range(m_objSheet.Cells(inicializar, 3), m_objSheet.Cells(inicializar, 5)).Merge()
        m_objSheet.Range(m_objSheet.Cells(inicializar, 3), m_objSheet.Cells(inicializar, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        m_objSheet.Cells(inicializar, 6) = "NA"
        m_objSheet.Range(m_objSheet.Cells(inicializar, 6), m_objSheet.Cells(inicializar, 7)).Merge()

        m_objSheet.Cells(inicializar, 8).NumberFormat = "##,#"
        m_objSheet.Cells(inicializar, 10).NumberFormat = "##,#"
        'OTROS
        m_objSheet.Cells(inicializar, 8) = Total_Piezas_gen
        m_objSheet.Cells(inicializar, 9) = "NA"
        m_objSheet.Cells(inicializar, 10) = TotalNetoUnidades

        'Peso total en Lb
        m_objSheet.Cells(inicializar, 11) = "=IF(ROUND(" & Total_Peso_Bruto1 & ",2)=INT(" & Total_Peso_Bruto1 & "),TEXT(" & Total_Peso_Bruto1 & ",""##,#""),TEXT(" & Total_Peso_Bruto1 & ",""##,#.0#""))"
        'Peso total de Kg
        m_objSheet.Cells(inicializar, 12) = "=IF(ROUND(" & TOTAL_PESO_NETO1 & ",2)=INT(" & TOTAL_PESO_NETO1 & "),TEXT(" & TOTAL_PESO_NETO1 & ",""##,#""),TEXT(" & TOTAL_PESO_NETO1 & ",""##,#.0#""))"
        'Peso bruto total en Lb
        m_objSheet.Cells(inicializar, 13) = "=IF(ROUND(" & lblPesoTotal & ",2)=INT(" & lblPesoTotal & "),TEXT(" & lblPesoTotal & ",""##,#""),TEXT(" & lblPesoTotal & ",""##,#.0#""))"

        ' Fills the Peso Bruto Total value in the header (row 15, column E) with the summed gross
        ' pounds plus an Lb suffix. This fixed address holds only while the header keeps its seven
        ' rows starting at row 9.
        m_objSheet.Cells(15, 5) = "=IF(ROUND(" & lblPesoTotal & ",2)=INT(" & lblPesoTotal & "),TEXT(" & lblPesoTotal & ",""##,#""),TEXT(" & lblPesoTotal & ",""##,#.0#"")) & ""  Lb"""

        ' The gross kg total converts the summed gross pounds with the same 0.4536 factor used on
        ' each row.
        m_objSheet.Cells(inicializar, 14) = "=IF(ROUND(" & Convert.ToDouble(lblPesoTotal) * 0.4536 & ",2)=INT(" & Convert.ToDouble(lblPesoTotal) * 0.4536 & "),TEXT(" & Convert.ToDouble(lblPesoTotal) * 0.4536 & ",""##,#""),TEXT(" & Convert.ToDouble(lblPesoTotal) * 0.4536 & ",""##,#.0#""))"
        m_objSheet.Cells(inicializar, 15) = "NA"
        m_objSheet.Cells(inicializar, 16) = "=IF(ROUND(" & total_peso_bruto_Aguacate & ",2)=INT(" & total_peso_bruto_Aguacate & "),TEXT(" & total_peso_bruto_Aguacate & ",""##,#""),TEXT(" & total_peso_bruto_Aguacate & ", ""##,#.0#""))"

        m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 16)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

        m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 16)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        m_objSheet.Range(m_objSheet.Cells(inicializar, 1), m_objSheet.Cells(inicializar, 16)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        m_objSheet.Range(m_objSheet.Cells(inicializar, 3), m_objSheet.Cells(inicializar, 16)).WrapText = True
        m_objSheet.Range(m_objSheet.Cells(inicializar, 3), m_objSheet.Cells(inicializar, 16)).Font.Bold = True
        ' Leaves two blank rows and draws the two signature lines, C to E and J to L, as bottom
        ' borders; the next row holds their captions.
        inicializar = inicializar + 3
        m_objSheet.Range("C" & inicializar & ":" & "E" & inicializar).Merge()
        m_objSheet.Range("C" & inicializar & ":" & "E" & inicializar).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        m_objSheet.Range("J" & inicializar & ":" & "L" & inicializar).Merge()
        m_objSheet.Range("J" & inicializar & ":" & "L" & inicializar).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        inicializar = inicializar + 1
        m_objSheet.Range("C" & inicializar & ":" & "E" & inicializar).Merge()

        m_objSheet.Range("C" & inicializar & ":" & "E" & inicializar).Value = "Realizó"
        m_objSheet.Range("C" & inicializar & ":" & "E" & inicializar).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        m_objSheet.Range("J" & inicializar & ":" & "L" & inicializar).Merge()
        m_objSheet.Range("J" & inicializar & ":" & "L" & inicializar).Value = "Revisó"
        m_objSheet.Range("J" & inicializar & ":" & "L" & inicializar).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        'PARA PAGINAR
        m_objSheet.PageSetup.PrintArea = m_objSheet.UsedRange.Address
        m_objSheet.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlPortrait
        m_objSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter
        m_objSheet.PageSetup.LeftMargin = x.CentimetersToPoints(1.5)
        m_objSheet.PageSetup.RightMargin = x.CentimetersToPoints(1.5)
        m_objSheet.PageSetup.TopMargin = x.CentimetersToPoints(2.0)
        m_objSheet.PageSetup.CenterHorizontally = True
        m_objSheet.PageSetup.Zoom = False
        m_objSheet.PageSetup.FitToPagesWide = 1

        ' Returns control to the user, brings the Excel window up again and sends Ctrl+P to open
        ' the print dialog. SendKeys goes to the active window, so this depends on Excel having
        ' focus.
        x.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        x.Interactive = True
        x.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
        x.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized
        x.SendKeys("^p")
        x.SendKeys("{NUMLOCK}")

    End Sub

    Private Function ParametrosPedidos(cmd As SqlCommand) As String
        Dim valores() As String = referencia.Split(","c)
        Dim nombres(valores.Length - 1) As String
        For i As Integer = 0 To valores.Length - 1
            nombres(i) = "@Id_Pedido" & i
            cmd.Parameters.AddWithValue(nombres(i), valores(i).Trim())
        Next
        Return String.Join(",", nombres)
    End Function
#End Region


End Class
