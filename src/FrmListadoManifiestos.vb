' Lists shipping manifests whose shipment date falls between the two masked date boxes, in one
' grid that switches between two layouts. The manifest layout has one row per manifest, with
' pallet, box, piece and weight totals from extra queries per manifest. The shipments layout has
' distinct date and container rows under grey date header rows, with an editable delay flag and
' reason. Every reload raises cargando, so CellValueChanged saves only a user's tick or choice;
' each save writes to Manifiestos and rebuilds the shipments layout. Editing fills the
' FrmManifiestos default instance from the selected row, and the Excel button copies the manifest
' layout into a new workbook.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Data.OleDb
Imports System.IO.File

Public Class FrmListadoManifiestos
    ''' <summary>
    ''' True while the shipments layout is shown. It is flipped only after the query has run, and it
    ''' blocks editing, whose cell indices assume the manifest layout.
    ''' </summary>
    Dim verEmbarques As Boolean = False
    ' Mono raises CellValueChanged for the rows the code adds too; only a user's change is saved.
    Dim cargando As Boolean = False

    ''' <summary>
    ''' Reads every manifest in the range with one query. For each row it runs two more queries on
    ''' fresh connections, because the outer reader keeps its own connection busy until the loop
    ''' ends. The first query gives pallets and boxes, the second pieces and weight, and then one
    ''' grid row is added.
    ''' </summary>
    Public Sub consulta_Manifiesto()
        ' The check comes before cargando is raised and the columns are rebuilt, so a bad date
        ' leaves the current grid and its layout untouched.
        If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then
            MsgBox("Fecha no válida")
            Exit Sub
        End If
        cargando = True
        ' Both boxes are parsed with the current culture, so the dd/MM/yyyy text written in Load
        ' reads back correctly only under a day-first culture. An incomplete date is reported
        ' above, before the grid is cleared.
        Dim FechaInicio As Date = MaskFInicio.Text
        Dim fechaFin As Date = MaskFfin.Text
        ' The pallet query aggregates without GROUP BY, so it returns exactly one row even for a
        ' manifest with no pallets (0 and 0). Both values are therefore overwritten for each
        ' manifest.
        Dim pallets As Integer = 0, Cajas As Integer = 0
        formato_manifiesto()
        Dim conn As SqlConnection
        conn = New SqlConnection()
        conn.ConnectionString = conection
        conn.Open()
        ' The CTE joins "order, " for each distinct order of the manifest; STUFF with length 0
        ' inserts nothing. LEN ignores the trailing space, so "101, 102, " gives 9 and LEFT(…, 8)
        ' keeps "101, 102". A detail with no matching order concatenates NULL into ", ", and a
        ' manifest with no details yields NULL. NULL <> ", " is not true, so both cases fall back
        ' to the manifest's own No_Pedido, or "-". A missing arrival date becomes 1900-01-01 and
        ' shows as 01/01/1900.
        Dim con As New SqlCommand("with cte as(SELECT  Id_Manifiesto, Fecha_Embarque, Transportista, Factura, Cliente, isnull(Fecha_Llegada,'1900-01-01')Fecha_Llegada, No_Contenedor, PlacasContenedor, paisdestino, demora,  stuff((select distinct concat(p.Num_Pedido,', ') from Detalle_Manifiesto dm left join Pedidos p on dm.Id_Pedido=p.Id_Pedido where dm.Id_Manifiesto=m.Id_Manifiesto for XML PATH('')),1,0,'')Pedidos  FROM Manifiestos M WHERE Fecha_Embarque BETWEEN @fechaInicio AND @fechaFin) select id_manifiesto,Fecha_Embarque,Transportista,Factura,Cliente,Fecha_Llegada, No_Contenedor, PlacasContenedor, paisdestino, demora,  case when Pedidos<>', ' then left(Pedidos,len(Pedidos)-1) else (select isnull(No_Pedido,'-')from Manifiestos ma where ma.Id_Manifiesto=cte.Id_Manifiesto)end as Pedidos from cte ORDER BY Fecha_Embarque", conn)
        ' Both bounds are midnight and BETWEEN includes both. A Fecha_Embarque stored with a time
        ' after midnight on the end day therefore falls outside the range.
        con.Parameters.AddWithValue("@fechaInicio", FechaInicio.Date)
        con.Parameters.AddWithValue("@fechaFin", fechaFin.Date)
        Dim manifiestos As SqlDataReader
        manifiestos = con.ExecuteReader()
        While manifiestos.Read

            Dim mostrarDemora As String

            Dim IdManifiesto As Integer = manifiestos(0)
            Dim conn_Pallets As SqlConnection
            conn_Pallets = New SqlConnection()
            conn_Pallets.ConnectionString = conection
            conn_Pallets.Open()
            ' Pallets are counted once however many boxes they hold. Because of the inner join to
            ' cajas_pallet, a pallet with no box rows is not counted.
            Dim con_Pallets As New SqlCommand("select count(distinct dm.id_pallet) as 'NoPallets',isnull(sum(no_caja),0) as Cajas from detalle_manifiesto DM  inner join pallets_lote P on P.No_pallet = DM.id_pallet inner join cajas_pallet C on C.id_pallet = p.No_pallet where id_manifiesto = @idManifiesto", conn_Pallets)
            con_Pallets.Parameters.AddWithValue("@idManifiesto", manifiestos("Id_Manifiesto"))
            Dim rr_pallets As SqlDataReader
            rr_pallets = con_Pallets.ExecuteReader()
            While rr_pallets.Read()
                Cajas = rr_pallets("Cajas")
                pallets = rr_pallets("Nopallets")
            End While
            conn_Pallets.Close()
            Dim totalPiezas As Integer = 0
            Dim Kilos As Decimal = 0
            Dim connDetalle As SqlConnection
            connDetalle = New SqlConnection()
            connDetalle.ConnectionString = conection
            connDetalle.Open()
            ' Each box row contributes cantidad × No_Piezas, divided by 16 when the unit is ONZAS.
            ' For example, 12 pieces of an 8-ounce presentation give 96 / 16 = 6, so ounce
            ' presentations add pounds. Other units are added as they are. The expression has no
            ' alias and is read by ordinal 4 below.
            Dim conDetalle As New SqlCommand("  select c.No_Piezas, c.codigo_presentacion, cp.cantidad, UM.Unidad_Medida,  case  when UM.Unidad_Medida = 'ONZAS' THEN ((cp.cantidad *  c.No_Piezas)/ 16) else   (cp.cantidad *  c.No_Piezas)  end from detalle_manifiesto DM inner join pallets_lote P on P.No_pallet = DM.id_pallet inner join cajas_pallet C on C.id_pallet = p.No_pallet inner join Catalogo_Presentaciones CP on CP.codigo_Presentacion  = c.Codigo_Presentacion inner join Catalogo_unidadmedida UM on CP.id_unidadmedida  = UM.Id_UnidadMedida where id_manifiesto = @idManifiesto", connDetalle)
            conDetalle.Parameters.AddWithValue("@idManifiesto", manifiestos("Id_Manifiesto"))
            Dim rrDetalle As SqlDataReader
            rrDetalle = conDetalle.ExecuteReader()
            While rrDetalle.Read()
                totalPiezas += rrDetalle("No_Piezas")
                ' Despite its name, Kilos holds the pound total shown under LIBRAS. The KILOS cell
                ' is derived from it when the row is added, e.g. 6 × 0.4536 = 2.7216.
                Kilos += rrDetalle(4)
            End While

            connDetalle.Close()

            Dim demora As Boolean = manifiestos!demora
            If demora Then
                mostrarDemora = "CON DEMORA"
            Else
                mostrarDemora = "OK"

            End If

            ' Values go in the order of the 16 columns from formato_manifiesto. The edit handler
            ' reads indices 0–5 and the export reads 0, 1, 4, 8, 11 and 14. Dates are written as
            ' dd/MM/yyyy text, which both of those read back as dates.
            Datos_Manifiesto.Rows.Add(
           manifiestos("Id_Manifiesto"),
            Format(manifiestos("Fecha_Embarque"), "dd/MM/yyyy"),
            manifiestos("Transportista"),
            Format(manifiestos("Fecha_Llegada"), "dd/MM/yyyy"),
            manifiestos("Factura"),
            manifiestos("Cliente"),
            manifiestos("Pedidos"),
            pallets, Cajas, totalPiezas, Kilos, Convert.ToDouble(Kilos) * 0.4536,
            manifiestos("No_Contenedor"),
            manifiestos("PlacasContenedor"),
            manifiestos("paisdestino"),
            mostrarDemora)


        End While
        ' The Rows.Add calls above raised CellValueChanged while cargando was True. Only from here
        ' on does a change count as the user's.
        conn.Close()
        cargando = False
    End Sub

    ''' <summary>
    ''' Clears rows and columns so the grid can switch from the shipments layout. Several column
    ''' names repeat (FACTURA, CLIENTE, PEDIDOS), so cells in this layout are reached by index, not
    ''' by name.
    ''' </summary>
    Private Sub formato_manifiesto()
        Datos_Manifiesto.Rows.Clear()
        Datos_Manifiesto.Columns.Clear()
        Datos_Manifiesto.Columns.Add("FOLIO", "FOLIO MANIFIESTO")
        Datos_Manifiesto.Columns.Add("F EMBARQUE", "FECHA EMBARQUE")
        Datos_Manifiesto.Columns.Add("TRANSPORTISTA", "TRANSPORTISTA")
        Datos_Manifiesto.Columns.Add("F LLEGADA", "FECHA LLEGADA")
        Datos_Manifiesto.Columns.Add("FACTURA", "FACTURA")
        Datos_Manifiesto.Columns.Add("CLIENTE", "CLIENTE")
        Datos_Manifiesto.Columns.Add("PEDIDOS", "PEDIDOS")
        Datos_Manifiesto.Columns.Add("FACTURA", "PALLETS")
        Datos_Manifiesto.Columns.Add("CLIENTE", "CAJAS")
        Datos_Manifiesto.Columns.Add("PEDIDOS", "PIEZAS")
        Datos_Manifiesto.Columns.Add("CLIENTE", "LIBRAS")
        Datos_Manifiesto.Columns.Add("PEDIDOS", "KILOS")
        Datos_Manifiesto.Columns.Add("PEDIDOS", "No. CONTENEDOR")
        Datos_Manifiesto.Columns.Add("CLIENTE", "PLACAS CONTENEDOR")
        Datos_Manifiesto.Columns.Add("PEDIDOS", "DESTINO")
        Datos_Manifiesto.Columns.Add("DEMORA", "DEMORA")
        Datos_Manifiesto.Columns(0).Width = 77
        Datos_Manifiesto.Columns(1).Width = 80
        Datos_Manifiesto.Columns(2).Width = 260
        Datos_Manifiesto.Columns(3).Width = 80
        Datos_Manifiesto.Columns(4).Width = 78
        Datos_Manifiesto.Columns(5).Width = 160
        ' Only the orders column sizes itself to its longest list; the first six columns have
        ' fixed widths.
        Datos_Manifiesto.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Datos_Manifiesto.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Manifiesto.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Manifiesto.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    End Sub
    Private Sub FrmListadoManifiestos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Si presiono esc cerrar
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Return
        End If
    End Sub

    ''' <summary>
    ''' Fills the range and loads the manifest layout, so the form opens with verEmbarques False and
    ''' the grid in step with it.
    ''' </summary>
    Private Sub FrmListadoManifiestos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim curr As String, fmonthFin As Date, fmonthIni As Date
        ' The start is the first day of the previous month. In January, Month − 1 would be 0 and
        ' the Date constructor would throw, so the first of the current month is used. On 20/03
        ' the range is 01/02–20/03; on 10/01 it is 01/01–10/01.
        If Date.Now.Month > 1 Then
            Dim fechaInicio = New Date(Date.Now.Year, Date.Now.Month - 1, 1)
            MaskFInicio.Text = Format(fechaInicio, "dd/MM/yyyy")
        Else
            fmonthIni = New Date(Date.Now.Year, Date.Now.Month, 1)
            MaskFInicio.Text = Format(fmonthIni, "dd/MM/yyyy")
        End If
        fmonthFin = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        curr = Date.Now.ToLongDateString
        MaskFfin.Text = Format(fmonthFin, "dd/MM/yyyy")

        consulta_Manifiesto()

    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        ' The arrival date is disabled for a new manifest; the edit handler enables it when
        ' filling an existing one.
        FrmManifiestos.DTFechaLlegada.Enabled = False
        FrmManifiestos.ShowDialog()
        ' Disposing the default instance makes the next reference create a new FrmManifiestos, so
        ' no state carries over between openings.
        FrmManifiestos.Dispose()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles both a double-click on the grid and the Edit button. It acts only when EstaAbierto
    ''' returns False for FrmManifiestos and the manifest layout is shown.
    ''' </summary>
    Private Sub Datos_Manifiesto_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Manifiesto.DoubleClick, BtnEditar.Click

        If EstaAbierto(FrmManifiestos) = False And verEmbarques = False Then
            If Datos_Manifiesto.RowCount > 0 Then

                Dim _estatus As Integer = 0, i As Integer = 0
                ' Seleccion is assigned before the dialog opens, so it is already set when the
                ' form's own Load handlers run.
                Seleccion = "EDITAR"
                Dim _NumBatea As Integer = 0

                Dim _NoEconomico As String = ""
                Dim NumBatea As Integer = 0
                Dim NoEconomico As String = ""
                Dim nombreChofer = "", idChofer As Integer = 0


                ' Load sets the next folio and rebuilds the pallet grid, so the manifest is filled by
                ' a Load handler of its own, which runs after it inside ShowDialog. Disposed when
                ' closed, the next opening is a fresh form.
                AddHandler FrmManifiestos.Load, Sub()
                ' The fill runs only while the detail grid is empty, so detail rows are never
                ' added twice. CurrentRow still names the row chosen before ShowDialog, because
                ' the modal dialog keeps the list from changing.
                With FrmManifiestos
                    'Rutina Para Validar A La Hora De Editar Que El Detalle Del Manifiesto Este Vacio
                    If .Detalle_Manifiesto.RowCount < 1 Then

                        .DTFechaLlegada.Enabled = True
                        .LblFolio.Text = Datos_Manifiesto(0, Datos_Manifiesto.CurrentRow.Index).Value
                        ' The grid cell holds text, and a String ignores the numeric format "000".
                        ' The dd/MM/yyyy text therefore reaches the date picker unchanged, as at
                        ' the arrival date below.
                        .DTFechaEmb.Text = String.Format("{0:000}", Datos_Manifiesto(1, Datos_Manifiesto.CurrentRow.Index).Value)
                        .TxtTransportista.Text = Datos_Manifiesto(2, Datos_Manifiesto.CurrentRow.Index).Value
                        .DTFechaLlegada.Text = String.Format("{0:000}", Datos_Manifiesto(3, Datos_Manifiesto.CurrentRow.Index).Value)
                        .TxtFactura.Text = Datos_Manifiesto(4, Datos_Manifiesto.CurrentRow.Index).Value
                        .TxtCliente.Text = Datos_Manifiesto(5, Datos_Manifiesto.CurrentRow.Index).Value

                        Dim conn_EditarManifiesto As SqlConnection
                        conn_EditarManifiesto = New SqlConnection()
                        conn_EditarManifiesto.ConnectionString = conection
                        conn_EditarManifiesto.Open()
                        ' Fields are read by ordinal (9–31), so the mapping depends on the column
                        ' order of Manifiestos. If several rows matched the folio, the last one's
                        ' values would remain.
                        Dim cons_EditarManifiesto As New SqlCommand("SELECT * FROM Manifiestos where Id_Manifiesto = @idManifiesto", conn_EditarManifiesto)
                        cons_EditarManifiesto.Parameters.AddWithValue("@idManifiesto", .LblFolio.Text)
                        Dim rr_EditarManifiesto As SqlDataReader
                        rr_EditarManifiesto = cons_EditarManifiesto.ExecuteReader()

                        While rr_EditarManifiesto.Read()
                            .TxtTemperaturaCProgramada.Text = rr_EditarManifiesto(9)
                            .TxtTermografo.Text = rr_EditarManifiesto(10)
                            .TxtNoContenedor.Text = rr_EditarManifiesto(11)
                            NumBatea = rr_EditarManifiesto(12)
                            idChofer = rr_EditarManifiesto(13)
                            .TxtPlacasContenedor.Text = rr_EditarManifiesto(14)
                            .TxtUbicacionT.Text = rr_EditarManifiesto(15)
                            .TxtCargaAlcanzada.Text = rr_EditarManifiesto(16)
                            .TxtCPorte.Text = rr_EditarManifiesto(17)
                            .TxtTempInical.Text = rr_EditarManifiesto(18)
                            .TxtTempMedia.Text = rr_EditarManifiesto(19)
                            .TxtTempFinal.Text = rr_EditarManifiesto(20)
                            .TxtMarcaModelo.Text = rr_EditarManifiesto(21)
                            .TxtCBAire.Text = rr_EditarManifiesto(22)
                            .TxtPlacasTractor.Text = rr_EditarManifiesto(23)
                            ' Column 27 overwrites the value from column 23 written just above;
                            ' column 23 ends up only in NoEconomico, and from there in
                            ' CmbNoEconomico.
                            .TxtPlacasTractor.Text = rr_EditarManifiesto(27)
                            .TxtCapacidadCajas.Text = rr_EditarManifiesto(24)
                            .CmbPais.Text = rr_EditarManifiesto(25)
                            .TxtObservaciones.Text = rr_EditarManifiesto(26)
                            NoEconomico = rr_EditarManifiesto(23)
                            .TxtNoCandado.Text = rr_EditarManifiesto(30)
                            ' Column 31 is the delay flag. It sets both the label text and its
                            ' colour, unlike the plain "OK" / "CON DEMORA" text in the list.
                            If rr_EditarManifiesto(31) = True Then
                                .LblDemora.Text = "CON DEMORA"
                                .LblDemora.ForeColor = Color.DarkRed
                            Else
                                .LblDemora.Text = "OK (A TIEMPO)"
                                .LblDemora.ForeColor = Color.DarkGreen
                            End If

                        End While
                        conn_EditarManifiesto.Close()

                        Dim conn_choferes As SqlConnection
                        conn_choferes = New SqlConnection()
                        conn_choferes.ConnectionString = conection
                        conn_choferes.Open()
                        ' The driver id from column 13 is looked up for its name in column 1. With
                        ' no matching row nombreChofer stays "", so the driver combo is left with
                        ' empty text.
                        Dim cons_choferes As New SqlCommand("SELECT * FROM Catalogo_Choferes where id_Chofer = @idChofer", conn_choferes)
                        cons_choferes.Parameters.AddWithValue("@idChofer", idChofer)
                        Dim rr_choferes As SqlDataReader
                        rr_choferes = cons_choferes.ExecuteReader()

                        While rr_choferes.Read()
                            nombreChofer = rr_choferes(1).ToString
                        End While
                        conn_choferes.Close()

                        .CmbNoEconomico.Text = NoEconomico
                        .CmbChofer.Text = nombreChofer
                        ' The header fields and combos are filled before these two calls, and the
                        ' saved detail rows are added after them.
                        FrmManifiestos.desbloquear_manifiesto()

                        FrmManifiestos.consulta_Pallets()

                        Dim numpallets As Integer = 0
                        Dim conn_pallets_detalle As SqlConnection
                        conn_pallets_detalle = New SqlConnection()
                        conn_pallets_detalle.ConnectionString = conection
                        conn_pallets_detalle.Open()
                        ' The left join keeps detail rows without a matching order and gives them
                        ' "" as the order number. Rows are added with an empty first cell.
                        Dim cmd_pallets_detalle As New SqlCommand("select DM.*,ISNULL(P.Num_Pedido,'')Pedido from Detalle_Manifiesto DM left join Pedidos P on DM.Id_Pedido=P.Id_Pedido where Id_Manifiesto=@idManifiesto", conn_pallets_detalle)
                        cmd_pallets_detalle.Parameters.AddWithValue("@idManifiesto", .LblFolio.Text)
                        Dim rr_pallets_detalle As SqlDataReader
                        rr_pallets_detalle = cmd_pallets_detalle.ExecuteReader()

                        While rr_pallets_detalle.Read()
                            .Detalle_Manifiesto.Rows.Add("", rr_pallets_detalle("Id_Pallet"), rr_pallets_detalle("PalletInterno"), rr_pallets_detalle("Marca"), rr_pallets_detalle("Temperatura"), rr_pallets_detalle("PesoTarima"), rr_pallets_detalle("Pedido"))
                            numpallets = numpallets + 1
                        End While

                        conn_pallets_detalle.Close()

                        ' The count is of detail rows read for the manifest, not of distinct
                        ' pallet ids.
                        FrmManifiestos.LblNumPallets.Text = numpallets
                    End If
                End With
                End Sub
                ' ShowDialog raises Load, which runs the handler added above after the form's own
                ' Load code.
                FrmManifiestos.ShowDialog()
                FrmManifiestos.Dispose()

            End If
        End If
    End Sub

    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter rebuilds the manifest layout from the dates currently in both boxes.
            consulta_Manifiesto()
        End If
    End Sub
    ''' <summary>
    ''' The export assumes the manifest layout and reads columns 0, 1, 4, 8, 11 and 14 (folio,
    ''' shipment date, invoice, boxes, kilos, destination). The shipments layout has only seven
    ''' columns, so nothing is exported while it is shown.
    ''' </summary>
    Private Sub BtnExcel_Click(sender As Object, e As EventArgs) Handles BtnExcel.Click
        If Datos_Manifiesto.Columns.Contains("motivo") Then Exit Sub
        'declaraciones
        Dim y As Integer = 6
        Dim x As Integer = 7
        Dim totalPiezas As Decimal = 0
        Dim totalLibras As Decimal = 0
        'nueva instancia de excel
        Dim appExcel As Microsoft.Office.Interop.Excel.Application
        Dim libro As Microsoft.Office.Interop.Excel.Workbook
        Dim mesTexto As String = ""
        Dim hojaTrabajo As Microsoft.Office.Interop.Excel.Worksheet
        Dim Contador As Integer = 0
        Dim totalSembrado As Decimal = 0
        Dim totalCosechado As Decimal = 0
        Dim totalRechezo As Decimal = 0
        Dim variedad As String = ""
        Dim pallets As Integer = 0
        Dim PesoNeto As Decimal = 0
        Dim totalPesoNeto As Decimal = 0


        ' Excel is shown at once, so the sheet fills in view. The worksheet is added to the new
        ' workbook and its second Name assignment, REPORTE, is the one kept.
        appExcel = New Microsoft.Office.Interop.Excel.Application
        appExcel.Visible = True
        libro = appExcel.Workbooks.Add()
        hojaTrabajo = libro.Worksheets.Add()
        hojaTrabajo.Name = "DISPERSION"
        hojaTrabajo.Name = "REPORTE"
        ''para el titulo 
        hojaTrabajo.Range("B2:C7").Merge()
        hojaTrabajo.Range("D2:M3").Merge()
        hojaTrabajo.Range("D2:M3").Interior.ColorIndex = 14
        hojaTrabajo.Range("D2:M3").Font.ColorIndex = 2
        hojaTrabajo.Range("D4:J5").Merge()
        hojaTrabajo.Range("K4:M5").Merge()
        hojaTrabajo.Range("D6:E6").Merge()
        hojaTrabajo.Range("F6:G6").Merge()
        hojaTrabajo.Range("H6:I6").Merge()
        hojaTrabajo.Range("J6:K6").Merge()
        hojaTrabajo.Range("L6:M6").Merge()
        hojaTrabajo.Range("D7:E7").Merge()
        hojaTrabajo.Range("F7:G7").Merge()
        hojaTrabajo.Range("H7:I7").Merge()
        hojaTrabajo.Range("J7:K7").Merge()
        hojaTrabajo.Range("L7:M7").Merge()
        hojaTrabajo.Range(hojaTrabajo.Cells(2, 2), hojaTrabajo.Cells(7, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        hojaTrabajo.Range(hojaTrabajo.Cells(2, 2), hojaTrabajo.Cells(7, 13)).WrapText = True
        hojaTrabajo.Range("D2:M7").Font.Name = "Arial"

        hojaTrabajo.Range("D2:M3").Value = "EMPRESA DE EJEMPLO SA DE CV"
        hojaTrabajo.Range("D2:M3").Font.Bold = True
        hojaTrabajo.Range("D2:M3").Font.Italic = True
        hojaTrabajo.Range("D2:M3").Font.Size = 20
        hojaTrabajo.Range("D2:M3").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hojaTrabajo.Range("D4:J5").Value = "LISTADO DE MANIFIESTOS"
        hojaTrabajo.Range("D4:J5").Font.Size = 16
        hojaTrabajo.Range("D4:J5").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hojaTrabajo.Range("K4:M5").Font.Name = "Arial Narrow"
        hojaTrabajo.Range("K4:M5").Value = "Calle Ejemplo No.1 Col. Centro C.P. 00000 Ciudad Ejemplo, Mex."
        hojaTrabajo.Range("K4:M5").Font.Size = 12
        hojaTrabajo.Range("K4:M5").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ''logo: 
        hojaTrabajo.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", MsoTriState.msoFalse, MsoTriState.msoCTrue, 70, 25, 100, 80)

        ' The table heading goes on row 10, leaving rows 8 and 9 blank under the block; data
        ' starts on row 11.
        y = 10

        hojaTrabajo.Cells(y, 3) = "FOLIO"
        hojaTrabajo.Cells(y, 4) = "FECHA EMBARQUE"
        hojaTrabajo.Range(hojaTrabajo.Cells(y, 4), hojaTrabajo.Cells(y, 5)).Merge()
        hojaTrabajo.Cells(y, 6) = "MES EMBARQUE"
        hojaTrabajo.Cells(y, 7) = "FACTURA"
        hojaTrabajo.Range(hojaTrabajo.Cells(y, 7), hojaTrabajo.Cells(y, 8)).Merge()
        hojaTrabajo.Cells(y, 9) = "CAJAS"
        hojaTrabajo.Cells(y, 10) = "KILOGRAMOS"
        hojaTrabajo.Cells(y, 11) = "PAIS DESTINO"
        hojaTrabajo.Range(hojaTrabajo.Cells(y, 11), hojaTrabajo.Cells(y, 12)).Merge()

        hojaTrabajo.Range(hojaTrabajo.Cells(y, 3), hojaTrabajo.Cells(y, 12)).Font.Bold = True
        y = y + 1
        ' Each grid row becomes one sheet row. Date, invoice and destination each span two merged
        ' cells, matching the merged headings above them.
        For Each fila As DataGridViewRow In Datos_Manifiesto.Rows

            hojaTrabajo.Cells(y, 3) = Datos_Manifiesto(0, fila.Index).Value

            ' The grid cell holds dd/MM/yyyy text, converted with the current culture, so it reads
            ' correctly only under a day-first culture. The month name also comes from that
            ' culture, e.g. MARZO under Spanish. Writing a Date, not text, leaves Excel a real
            ' date value.
            Dim fecha As Date = Datos_Manifiesto(1, fila.Index).Value
            Dim mes As String = fecha.ToString("MMMM").ToUpper
            hojaTrabajo.Cells(y, 4) = fecha
            hojaTrabajo.Range(hojaTrabajo.Cells(y, 4), hojaTrabajo.Cells(y, 5)).Merge()
            hojaTrabajo.Cells(y, 6) = mes

            hojaTrabajo.Cells(y, 7) = Datos_Manifiesto(4, fila.Index).Value
            hojaTrabajo.Range(hojaTrabajo.Cells(y, 7), hojaTrabajo.Cells(y, 8)).Merge()
            hojaTrabajo.Cells(y, 9) = Datos_Manifiesto(8, fila.Index).Value
            hojaTrabajo.Cells(y, 10) = Datos_Manifiesto(11, fila.Index).Value
            hojaTrabajo.Cells(y, 11) = Datos_Manifiesto(14, fila.Index).Value
            hojaTrabajo.Range(hojaTrabajo.Cells(y, 11), hojaTrabajo.Cells(y, 12)).Merge()

            y = y + 1
        Next


        ' By now y is one past the last data row, so the centred and bordered range includes one
        ' empty row below the data.
        hojaTrabajo.Columns(10).ColumnWidth = 25
        hojaTrabajo.Columns(6).ColumnWidth = 15
        hojaTrabajo.Range(hojaTrabajo.Cells(10, 3), hojaTrabajo.Cells(y, 12)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        hojaTrabajo.Range(hojaTrabajo.Cells(10, 3), hojaTrabajo.Cells(y, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        MsgBox("Reporte generado exitosamente")
    End Sub

    ''' <summary>
    ''' Builds the seven-column shipments layout. A hidden grupo flag marks date header rows, then
    ''' come date, container, arrival date and delay text, the demora check box and the motivo list.
    ''' The motivo column's presence is what the export and the save handler test to tell the
    ''' layouts apart.
    ''' </summary>
    Private Sub formato_embarques()
        Datos_Manifiesto.Rows.Clear()
        Datos_Manifiesto.Columns.Clear()
        Dim columnaDemora As New DataGridViewCheckBoxColumn()
        columnaDemora.HeaderText = "DEMORADO"
        columnaDemora.Name = "demora"
        columnaDemora.ReadOnly = False
        columnaDemora.Width = 60

        Dim columnaMotivo As New DataGridViewComboBoxColumn()
        columnaMotivo.HeaderText = "MOTIVO"
        columnaMotivo.Name = "motivo"
        columnaMotivo.Items.Add("Despachado en sábado")
        columnaMotivo.Items.Add("Fuera de Horario")
        columnaMotivo.Items.Add("Retraso de Producción")
        columnaMotivo.Items.Add("Retraso de PT")

        Datos_Manifiesto.Columns.Add("grupo", "Grupo")
        Datos_Manifiesto.Columns("grupo").Visible = False
        Datos_Manifiesto.Columns.Add("F EMBARQUE", "FECHA EMBARQUE")
        Datos_Manifiesto.Columns.Add("CONTENEDOR", "NO. CONTENEDOR")
        Datos_Manifiesto.Columns.Add("F LLEGADA", "FECHA LLEGADA")
        Datos_Manifiesto.Columns.Add("DEMORA TEXTO", "DEMORA")
        Datos_Manifiesto.Columns.Add(columnaDemora)
        Datos_Manifiesto.Columns.Add(columnaMotivo)

        Datos_Manifiesto.Columns(1).Width = 150 ' fecha embarque
        Datos_Manifiesto.Columns(2).Width = 150 ' no. contenedor
        Datos_Manifiesto.Columns(3).Width = 150 ' llegada
        Datos_Manifiesto.Columns(4).Width = 150 ' demora texto
        Datos_Manifiesto.Columns(5).Width = 100 ' demora
        Datos_Manifiesto.Columns(6).Width = 150 ' motivo

        ' Everything is locked first and then only the check box and the list are reopened, so
        ' these two are the only edits that can reach CellValueChanged.
        For Each col As DataGridViewColumn In Datos_Manifiesto.Columns
            col.ReadOnly = True
        Next
        Datos_Manifiesto.Columns("demora").ReadOnly = False
        Datos_Manifiesto.Columns("motivo").ReadOnly = False
        ' Mono creates the form's BindingContext when a MOTIVO cell first opens its list, and that
        ' commits the cell inside its BeginEdit: the reload in CellValueChanged then ends the grid.
        ' It is created here, while no cell is being edited.
        Datos_Manifiesto.BindingContext = BindingContext
    End Sub
    ''' <summary>
    ''' The button text names the layout the next click will open. verEmbarques is set after the
    ''' query, so it changes only once the new layout has been built.
    ''' </summary>
    Private Sub BtnVerEmbarques_Click(sender As Object, e As EventArgs) Handles BtnVerEmbarques.Click
        If verEmbarques = False Then
            BtnVerEmbarques.Text = "Ver Manifiestos"
            consulta_embarques()
            verEmbarques = True
        Else
            BtnVerEmbarques.Text = "Ver Embarques"
            consulta_Manifiesto()
            verEmbarques = False
        End If
    End Sub

    ''' <summary>
    ''' Reads distinct date, container, arrival, delay and reason combinations in the range. A date
    ''' header row is added whenever the date changes, and afterwards header rows are shaded and
    ''' delayed rows tinted. cargando stays True throughout, so rows and colours set here are not
    ''' saved back.
    ''' </summary>
    Public Sub consulta_embarques()
        cargando = True
        formato_embarques()

        ' Nothing makes this Date.MinValue, so the first record always differs and gets a header.
        ' Rows of one date share a header only when the reader returns them one after another.
        Dim ultima_fechaEmbarque As DateTime = Nothing
        Dim demoraTexto As String = Nothing

        Dim conn As New SqlConnection With {
            .ConnectionString = conection
        }
        conn.Open()
        Dim cmd As New SqlCommand("SELECT DISTINCT Fecha_Embarque, No_Contenedor, Fecha_Llegada, ISNULL(Demora,0) AS Demora, Motivo FROM Manifiestos WHERE Fecha_Embarque BETWEEN @fechaInicio AND @fechaFin", conn)
        ' CDate uses the current culture, like the day-first text written in Load.
        cmd.Parameters.AddWithValue("@fechaInicio", CDate(MaskFInicio.Text))
        cmd.Parameters.AddWithValue("@fechaFin", CDate(MaskFfin.Text))
        Dim rr As SqlDataReader = cmd.ExecuteReader()
        Dim demora As Object
        Dim demoraNumero As Boolean

        While rr.Read
            ' ISNULL in the query turns a missing flag into 0, so the Boolean conversion gives
            ' False and the text "OK". The raw value goes into the check box cell.
            demora = rr("Demora")
            demoraNumero = demora
            If demoraNumero Then
                demoraTexto = "CON DEMORA"
            Else
                demoraTexto = "OK"
            End If
            If ultima_fechaEmbarque <> rr("Fecha_Embarque") Then
                ultima_fechaEmbarque = rr("Fecha_Embarque")
                ' A header row carries only grupo = True and the date; its other cells stay empty.
                Datos_Manifiesto.Rows.Add(True, Format(ultima_fechaEmbarque, "dd/MM/yyyy"))
            End If
            Datos_Manifiesto.Rows.Add(False, Format(rr("Fecha_Embarque"), "dd/MM/yyyy"), rr("No_Contenedor"), Format(rr("Fecha_Llegada"), "dd/MM/yyyy"), demoraTexto, demora, rr("Motivo"))
        End While


        conn.Close()

        ' Header rows are shaded first. Their empty demora cell converts to False, so the second
        ' pass tints only delayed data rows and leaves the headers grey.
        For Each row As DataGridViewRow In Datos_Manifiesto.Rows
            If Convert.ToBoolean(row.Cells("grupo").Value) Then
                row.DefaultCellStyle.BackColor = Color.LightGray
            End If
        Next

        For Each row As DataGridViewRow In Datos_Manifiesto.Rows
            If Convert.ToBoolean(row.Cells("demora").Value) Then
                row.DefaultCellStyle.BackColor = Color.FromArgb(255, 208, 207)
            End If
        Next
        cargando = False
    End Sub

    Private Sub Datos_Manifiesto_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles Datos_Manifiesto.CurrentCellDirtyStateChanged
        ' Committing as soon as the cell turns dirty makes a tick or a list choice raise
        ' CellValueChanged at once, instead of when the cell is left.
        If Datos_Manifiesto.IsCurrentCellDirty Then
            Datos_Manifiesto.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Mono's check box cell never marks itself dirty when ticked, so the handler above never runs:
    ''' the tick's edit is ended here, which saves it at once, as on .NET.
    ''' </summary>
    Private Sub Datos_Manifiesto_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Manifiesto.CellContentClick
        If TypeOf Datos_Manifiesto.CurrentCell Is DataGridViewCheckBoxCell Then Datos_Manifiesto.EndEdit()
    End Sub

    ''' <summary>
    ''' Saves a delay tick or reason change. The update matches on shipment date and container, so
    ''' every manifest sharing that pair gets the same flag and reason. The whole layout is then
    ''' reloaded, which recomputes the row colours.
    ''' </summary>
    Private Sub Datos_Manifiesto_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Manifiesto.CellValueChanged
        If cargando Then Exit Sub
        ' Only the shipments layout has the motivo column; a cell changed in the manifest layout is
        ' not saved.
        If Datos_Manifiesto.Columns.Contains("motivo") AndAlso (e.ColumnIndex = Datos_Manifiesto.Columns("demora").Index OrElse e.ColumnIndex = Datos_Manifiesto.Columns("motivo").Index) AndAlso e.RowIndex >= 0 Then
            Dim row = Datos_Manifiesto.Rows(e.RowIndex)
            Dim isGroupRow = Convert.ToBoolean(row.Cells("grupo").Value)
            Dim demora = Convert.ToBoolean(row.Cells("demora").Value)
            ' An empty reason cell converts to "" rather than Nothing, so the parameter always has
            ' a value.
            Dim motivo As String = Convert.ToString(row.Cells("motivo").Value)
            ' The cell holds dd/MM/yyyy text, parsed with the current culture into a midnight
            ' date. It matches only a Fecha_Embarque stored at midnight.
            Dim fechaEmbarque As Date = row.Cells("F EMBARQUE").Value
            Dim noContenedor As String = row.Cells("CONTENEDOR").Value

            Dim conn = New SqlConnection With {
                    .ConnectionString = conection
                }
            conn.Open()

            ' Header rows have no container to match, so their edit is cancelled and nothing is
            ' written.
            If Not isGroupRow Then
                Dim updateCmd As New SqlCommand("UPDATE Manifiestos SET Demora = @demora, Motivo = @motivo WHERE Fecha_Embarque = @fecha AND No_Contenedor = @contenedor", conn)
                updateCmd.Parameters.AddWithValue("@fecha", fechaEmbarque)
                updateCmd.Parameters.AddWithValue("@contenedor", noContenedor)
                updateCmd.Parameters.AddWithValue("@demora", demora)
                updateCmd.Parameters.AddWithValue("@motivo", motivo)
                updateCmd.ExecuteNonQuery()
                ' The reload rebuilds every row and raises cargando, so the changes it makes do
                ' not re-enter this save.
                consulta_embarques()
            Else
                Datos_Manifiesto.CancelEdit()
            End If
            conn.Close()
        End If
    End Sub
End Class
