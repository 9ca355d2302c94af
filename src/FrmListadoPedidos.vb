' Lists orders whose order date falls in a chosen range, grouped under one gray header row per
' distinct date. The user can open an order in FrmPedidos or export the checked orders to an Excel
' workbook and print it. Load fills the date fields and calls consulta_Pedidos. consulta_Pedidos
' always rebuilds the grid through formato_Pedidos, so column positions and names stay fixed for
' EditarPedido and the export. The two grid event handlers commit checkbox edits at once and copy
' a header row's check to the orders below it, using the actualizando flag to stop recursion.
' Button1_Click turns the checked folios into numbered SQL parameters through AgregarFolios and
' reuses them in three commands. Last, it sets RequiImpresa and reloads the list.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Public Class FrmListadoPedidos

    ''' <summary>
    ''' Is True only while CellValueChanged writes selection cells itself, so those writes don't
    ''' start the propagation again.
    ''' </summary>
    Dim actualizando As Boolean = False

    ''' <summary>
    ''' Reads every order in the range in Fecha_Pedido order and adds a header row whenever the date
    ''' changes, then the order's own row. For example, orders dated 3, 3 and 5 give: header 3,
    ''' order, order, header 5, order.
    ''' </summary>
    Public Sub consulta_Pedidos()
        formato_Pedidos()

        ' Both fields must hold a complete date the current culture can parse, or the list stays
        ' empty and no query runs. BETWEEN includes both ends of the range.
        Dim FInicio As Date
        Dim Ffin As Date
        If Not Date.TryParse(Me.MaskFInicio.Text, FInicio) OrElse Not Date.TryParse(Me.MaskFfin.Text, Ffin) Then Exit Sub
        Dim Cliente As Integer = 0
        Dim NomCliente As String = ""

        Dim conect_cliente As New SqlConnection
        Dim Num_Pedido As String = ""
        Dim Tipo_Proceso As String = ""
        Dim Estatus As String = ""
        ' Starts at the default Date value, so the first order read normally opens a group.
        Dim fecha As Date
        Dim impresa As Boolean
        conect_cliente.ConnectionString = conection
        conect_cliente.Open()
        ' Reads by ordinal tie this method to the table's column order: 0 is the folio, 1 the
        ' client id, 2 the order date, 3 the date shown as FECHA EMBARQUE, and 4 to 6 the columns
        ' whose nulls are checked below.
        Dim sql_consult As New SqlCommand("SELECT * FROM Pedidos WHERE Fecha_Pedido BETWEEN @inicio AND @fin order by Fecha_Pedido", conect_cliente)
        sql_consult.Parameters.AddWithValue("@inicio", FInicio)
        sql_consult.Parameters.AddWithValue("@fin", Ffin)
        ' This reader keeps conect_cliente busy until the loop ends, so each client lookup below
        ' needs a connection of its own.
        Dim sql_reader As SqlDataReader = sql_consult.ExecuteReader()
        While sql_reader.Read()
            Cliente = sql_reader(1)
            ' Runs one extra connection and query per order row to turn the client id into the
            ' name in column 1 of Catalogo_Clientes.
            Dim conect_clave As New SqlConnection
            conect_clave.ConnectionString = conection
            conect_clave.Open()
            Dim sql_clave As New SqlCommand("SELECT * FROM Catalogo_Clientes WHERE Id_Cliente = @cliente", conect_clave)
            sql_clave.Parameters.AddWithValue("@cliente", Cliente)
            Dim reader_clave As SqlDataReader = sql_clave.ExecuteReader()
            While reader_clave.Read()
                NomCliente = reader_clave(1)
            End While
            conect_clave.Close()

            ' Uses ordinal 4 for the null test but the column name for the read, so both must
            ' point to Num_Pedido.
            If sql_reader.IsDBNull(4) Then
                Num_Pedido = "---"
            Else
                Num_Pedido = sql_reader("Num_Pedido")
            End If

            If sql_reader.IsDBNull(5) Then
                Tipo_Proceso = "NA"
            Else
                Tipo_Proceso = sql_reader("Tipo_Proceso")
            End If

            If sql_reader.IsDBNull(6) Then
                Estatus = "NA"
            Else
                Estatus = sql_reader("Estatus")
            End If

            ' Rows with a null RequiImpresa count as not printed. The Excel export sets this flag
            ' to 1 for every order it includes.
            If IsDBNull(sql_reader.Item("RequiImpresa")) Then
                impresa = False
            Else
                impresa = sql_reader.Item("RequiImpresa")
            End If
            Dim fechaDescargar As String = ""

            ' Prefers Fecha_Llegada and falls back to Fecha_Entrega when Fecha_Llegada is null.
            ' Either way the value is shown as dd/MM/yyyy in the FECHA ENTREGA column.
            If IsDBNull(sql_reader.Item("Fecha_Llegada")) Then
                fechaDescargar = Format(sql_reader.Item("Fecha_Entrega"), "dd/MM/yyyy")
            Else
                fechaDescargar = Format(sql_reader.Item("Fecha_Llegada"), "dd/MM/yyyy")
            End If
            ' Compares full DateTime values, so if stored order dates carry a time, two orders on
            ' the same day at different times get separate header rows.
            If fecha <> sql_reader(2) Then
                fecha = sql_reader(2) ' nueva fecha encontrada
                ' A header row sets grupo to True and stores the raw Date in FECHA, leaving every
                ' other cell empty. EditarPedido, the export and the selection handler all test
                ' grupo to tell these rows apart.
                Datos_Entradas.Rows.Add(True, False, False, fecha)
            End If
            ' Cell order must match the column order built in formato_Pedidos: grupo, seleccion,
            ' impresa, FECHA, FOLIO, NUM_PEDIDO, SERIE, NOMBRE, LLEGADA, AREA, ESTATUS.
            Datos_Entradas.Rows.Add(False, False, impresa, Format(sql_reader(2), "dd/MM/yyyy"), sql_reader(0).ToString, Num_Pedido, NomCliente, Format(sql_reader(3), "dd/MM/yyyy"), fechaDescargar, Tipo_Proceso, Estatus)

        End While

        ' Convert.ToBoolean treats an empty grupo cell as False, so only header rows are painted
        ' gray.
        For Each row As DataGridViewRow In Datos_Entradas.Rows
            Dim esGrupo As Boolean = Convert.ToBoolean(row.Cells("grupo").Value)
            If esGrupo Then
                row.DefaultCellStyle.BackColor = Color.LightGray
            End If
        Next

        conect_cliente.Close()
    End Sub

    ''' <summary>
    ''' Clears and recreates all eleven columns in a fixed order. Widths here, the positional
    ''' Rows.Add calls and EditarPedido's index reads (3 to 8) all depend on this order. Some
    ''' internal names differ from their headers: SERIE shows the client, NOMBRE the shipment date
    ''' and LLEGADA the delivery date.
    ''' </summary>
    Private Sub formato_Pedidos()
        Me.Datos_Entradas.Columns.Clear()
        ' Crear columna de selección manualmente
        Dim checkBoxColumn As New DataGridViewCheckBoxColumn()
        checkBoxColumn.HeaderText = "SELECCIÓN"
        checkBoxColumn.Name = "seleccion"
        checkBoxColumn.ReadOnly = False ' Para permitir edición de casillas en la misma columna
        checkBoxColumn.Width = 60
        ' Crear columna de REQUERIMIENTO manualmente
        Dim checkBoxImpresa As New DataGridViewCheckBoxColumn()
        checkBoxImpresa.HeaderText = "REQUI. IMPRESA"
        checkBoxImpresa.Name = "impresa"
        checkBoxImpresa.ReadOnly = True
        checkBoxImpresa.Width = 60

        ' Agregar columnas al DataGridView
        Me.Datos_Entradas.Columns.Add("grupo", "Grupo")
        ' grupo is column 0, which is why EditarPedido reads the header flag by index 0.
        Me.Datos_Entradas.Columns("grupo").Visible = False
        Me.Datos_Entradas.Columns.Add(checkBoxColumn)
        Me.Datos_Entradas.Columns.Add(checkBoxImpresa)
        Me.Datos_Entradas.Columns.Add("FECHA", "FECHA PEDIDO")
        Me.Datos_Entradas.Columns.Add("FOLIO", "FOLIO")
        Me.Datos_Entradas.Columns.Add("NUM_PEDIDO", "PEDIDO")
        Me.Datos_Entradas.Columns.Add("SERIE", "CLIENTE")
        Me.Datos_Entradas.Columns.Add("NOMBRE", "FECHA EMBARQUE")
        Me.Datos_Entradas.Columns.Add("LLEGADA", "FECHA ENTREGA")
        Me.Datos_Entradas.Columns.Add("AREA", "ÁREA")
        Me.Datos_Entradas.Columns.Add("ESTATUS", "ESTATUS")

        'Tamaño de Columnas
        Me.Datos_Entradas.Columns(3).Width = 80
        Me.Datos_Entradas.Columns(4).Width = 60
        Me.Datos_Entradas.Columns(5).Width = 118
        Me.Datos_Entradas.Columns(6).Width = 180
        Me.Datos_Entradas.Columns(7).Width = 80
        Me.Datos_Entradas.Columns(8).Width = 80
        Me.Datos_Entradas.Columns(9).Width = 100
        Me.Datos_Entradas.Columns(10).Width = 100

        ' Dejar todas las columnas en solo lectura
        For Each column As DataGridViewColumn In Datos_Entradas.Columns
            ' Makes the REQUI. IMPRESA checkbox display-only. The next line reopens only the
            ' selection column for editing.
            column.ReadOnly = True
        Next
        ' La columna de selección sí puede editarse
        Datos_Entradas.Columns("seleccion").ReadOnly = False ' Para poder marcar/desmarcar
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Replaces whatever the main menu panel holds with FrmContenedor as an embedded child that
    ''' fills the panel. TopLevel must be False first, because WinForms refuses to add a top-level
    ''' form to a control collection.
    ''' </summary>
    Private Sub FrmListadoPedidos_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If MnuPrincipal.PanelContenedor.Controls.Count > 0 Then
            MnuPrincipal.PanelContenedor.Controls.Clear()
        End If
        FrmContenedor.TopLevel = False
        FrmContenedor.Dock = DockStyle.Fill

        MnuPrincipal.PanelContenedor.Controls.Add(FrmContenedor)
        FrmContenedor.Show()
    End Sub

    ''' <summary>
    ''' Sets the default range from the first day of the previous month to today. In January it
    ''' starts on 1 January of the current year instead of reaching back into December. For example,
    ''' on 15 March the range is 01/02 to 15/03.
    ''' </summary>
    Private Sub FrmListadoPedidos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Date.Now.Month > 1 Then ' Si estamos en febrero en adelante
            Dim PrimerDiaDelMesAnterior As New Date(Date.Now.Year, Date.Now.Month - 1, 1)
            Me.MaskFInicio.Text = Format(PrimerDiaDelMesAnterior, "dd/MM/yyyy")
        Else ' Si estamos en enero
            Dim PrimerDiaDelMesAnterior As New Date(Date.Now.Year, Date.Now.Month, 1)
            Me.MaskFInicio.Text = Format(PrimerDiaDelMesAnterior, "dd/MM/yyyy")
        End If
        ' Despite its name, this holds today's date, not the month's last day.
        Dim UltimoDiaDelMes As New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)

        Me.MaskFfin.Text = Format(UltimoDiaDelMes, "dd/MM/yyyy")
        formato_Pedidos()
        consulta_Pedidos()
    End Sub

    ''' <summary>
    ''' Sets Seleccion to "NUEVO" and opens FrmPedidos for a new order: saving is allowed, product
    ''' search is off and the order number can be typed. EditarPedido leaves these three controls in
    ''' the opposite state.
    ''' </summary>
    Private Sub BtnNuevo_Click_1(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        Seleccion = "NUEVO"
        FrmPedidos.Show()
        FrmPedidos.BtnGuardar.Enabled = True
        FrmPedidos.BtnBuscarProducto.Enabled = False
        FrmPedidos.txtNumPedido.Enabled = True
    End Sub

    ''' <summary>
    ''' Pressing Enter in the end-date field is the shown way to rerun the query after editing the
    ''' range.
    ''' </summary>
    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        If e.KeyCode = Keys.Enter Then
            consulta_Pedidos()
        End If
    End Sub

    ''' <summary>
    ''' Copies the current grid row's header fields into FrmPedidos. It then reads the order's
    ''' process type and status, and then each detail line with its product presentation. Each line
    ''' is converted into pieces and boxes and added to FrmPedidos.Datos_Combo, and the total
    ''' pounds, boxes and pieces go into the form's labels. Double-click and the Editar button both
    ''' run it.
    ''' </summary>
    Private Sub EditarPedido()
        Seleccion = "EDITAR"
        Dim producto As Integer = 0
        Dim pza As String = ""
        Dim codigo As String = ""
        Dim cantidad As Decimal = 0.0
        Dim cajas As Integer = 0
        Dim piezas As Integer = 0
        Dim lbs As Decimal = 0.0
        Dim tcajas As Integer = 0
        Dim tpiezas As Integer = 0
        With FrmPedidos
            ' An order is only loaded while FrmPedidos has no detail rows, so opening a second
            ' order while one is loaded does nothing. With an empty grid there is no current row
            ' and nothing opens.
            If .Datos_Combo.RowCount < 1 AndAlso Datos_Entradas.CurrentRow IsNot Nothing Then
                'valida que la primer columna sea visible o activa y no cargue nada, para mantenerla solo en modo lectura "visible"
                Dim esGrupo As Boolean = CType(Datos_Entradas(0, Datos_Entradas.CurrentRow.Index).Value, Boolean)
                'si la primer columna esta activa, no abre la edición del registro
                If esGrupo = True Then
                    Exit Sub
                End If
                .Show()
                .FechaPedido.Text = CType(Datos_Entradas(3, Datos_Entradas.CurrentRow.Index).Value, String)
                ' LblFolio becomes the @folio value for both queries below, so whatever text it
                ' ends up holding is what the database is searched for.
                .LblFolio.Text = String.Format("{0:000}", Datos_Entradas(4, Datos_Entradas.CurrentRow.Index).Value)
                .txtNumPedido.Text = CType(Datos_Entradas(5, Datos_Entradas.CurrentRow.Index).Value, String)
                .TxtCliente.Text = CType(Datos_Entradas(6, Datos_Entradas.CurrentRow.Index).Value, String)
                .FechaEmbarque.Text = CType(Datos_Entradas(7, Datos_Entradas.CurrentRow.Index).Value, String)
                .FechaLlegada.Text = CType(Datos_Entradas(8, Datos_Entradas.CurrentRow.Index).Value, String)
                Dim conect_variosPed As New SqlConnection
                conect_variosPed.ConnectionString = conection
                conect_variosPed.Open()
                Dim sql_ConsPedidos As New SqlCommand("SELECT Tipo_Proceso, Estatus " &
                                                      "FROM Pedidos where Id_Pedido = @folio", conect_variosPed)
                ' AddWithValue sends the label text as a string, so the server converts it when
                ' comparing with Id_Pedido.
                sql_ConsPedidos.Parameters.AddWithValue("@folio", .LblFolio.Text)
                Dim reader_consPedidos As SqlDataReader = sql_ConsPedidos.ExecuteReader()
                While reader_consPedidos.Read()
                    If reader_consPedidos.IsDBNull(0) Then
                    Else
                        ' PRODUCCION or I+D selects the matching radio button and disables both,
                        ' so the process type can't be changed while editing. Any other value
                        ' leaves the radios as they were.
                        If reader_consPedidos("Tipo_Proceso") = "PRODUCCION" And Not reader_consPedidos("Tipo_Proceso") Is DBNull.Value Then
                            .RadioButtonProduccion.Checked = True
                            .RadioButtonID.Enabled = False
                            .RadioButtonProduccion.Enabled = False
                        ElseIf reader_consPedidos("Tipo_Proceso") = "I+D" And Not reader_consPedidos("Tipo_Proceso") Is DBNull.Value Then
                            .RadioButtonID.Checked = True
                            .RadioButtonID.Enabled = False
                            .RadioButtonProduccion.Enabled = False
                        End If
                    End If
                    ' A null status shows as "NA", the same placeholder the list uses.
                    If reader_consPedidos("Estatus") Is DBNull.Value Then
                        .lblEstatus.Text = "NA"
                    Else
                        .lblEstatus.Text = reader_consPedidos("Estatus")
                    End If

                End While
                conect_variosPed.Close()
                Dim conect_DetallePedido As New SqlConnection
                conect_DetallePedido.ConnectionString = conection
                conect_DetallePedido.Open()
                Dim sql_DetallePedido As New SqlCommand("SELECT * FROM Detalle_Pedido where Id_Pedido = @folio", conect_DetallePedido)
                sql_DetallePedido.Parameters.AddWithValue("@folio", .LblFolio.Text)
                Dim reader_DetallePedido As SqlDataReader = sql_DetallePedido.ExecuteReader()
                ' Each detail line gives the presentation id (ordinal 2) and quantity (ordinal 3).
                ' The quantity is added to the pound total before any conversion.
                While reader_DetallePedido.Read()
                    'Obtener datos de pedidos y detalles
                    producto = reader_DetallePedido(2)
                    cantidad = reader_DetallePedido(3)
                    lbs = lbs + cantidad
                    Dim conect_producto As New SqlConnection
                    conect_producto.ConnectionString = conection
                    conect_producto.Open()
                    Dim sql_producto As New SqlCommand("SELECT * FROM Catalogo_Presentaciones CP inner join Catalogo_UnidadMedida CUM on CP.Id_UnidadMedida=CUM.Id_UnidadMedida" &
                                                       " where id_Presentacion = @producto",
                                                       conect_producto)
                    sql_producto.Parameters.AddWithValue("@producto", producto)
                    Dim reader_producto As SqlDataReader = sql_producto.ExecuteReader()
                    While reader_producto.Read()
                        pza = reader_producto(1)
                        codigo = reader_producto(9)
                        ' ONZAS presentations: the quantity times 16, divided by the
                        ' presentation's ounces, gives the pieces. For example, 10 × 16 / 8 = 20
                        ' pieces, and with 12 pieces per box, 20 / 12 = 1.67 stored in an Integer
                        ' rounds to 2 boxes.
                        If reader_producto("Unidad_Medida") = "ONZAS" Then
                            tpiezas = (reader_DetallePedido("Cantidad") * 16) / reader_producto("Cantidad")
                            tcajas = tpiezas / reader_producto("Pzas_Caja")
                        ElseIf reader_producto("Unidad_Medida") = "LIBRAS" Then
                            tpiezas = reader_DetallePedido("Cantidad") / reader_producto("Cantidad")
                            tcajas = tpiezas / reader_producto("Pzas_Caja")
                        End If
                        cajas = cajas + tcajas
                        piezas = piezas + tpiezas
                    End While
                    conect_producto.Close()
                    ' One grid line per detail row: quantity, boxes, pieces, internal code (column
                    ' 9 of the join) and presentation name (column 1).
                    .Datos_Combo.Rows.Add(cantidad, tcajas, tpiezas, codigo, pza)
                End While
                conect_DetallePedido.Close()
                ' Puts FrmPedidos in edit mode: no saving a new order, product search available,
                ' order number locked.
                .BtnGuardar.Enabled = False
                .BtnBuscarProducto.Enabled = True
                .lblLibras.Text = lbs
                .lblCajas.Text = cajas
                .lblPiezas.Text = piezas
                .txtNumPedido.Enabled = False
            End If

        End With
    End Sub

    Private Sub Datos_Entradas_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Entradas.DoubleClick
        EditarPedido()
    End Sub

    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        EditarPedido()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub Panel4_Paint(sender As Object, e As PaintEventArgs) Handles Panel4.Paint

    End Sub

    Private Sub AgregarFolios(comando As SqlCommand, folios As List(Of String))
        For i As Integer = 0 To folios.Count - 1
            comando.Parameters.AddWithValue("@folio" & i, folios(i))
        Next
    End Sub

    ''' <summary>
    ''' Builds a printable requirement workbook from the checked orders. The first sheet lists
    ''' packaging products grouped by client, with the client's order numbers in a merged
    ''' observations cell. Products whose name contains "display" go to a second sheet in the same
    ''' layout. Both sheets get a signature block, the orders are marked as printed, the grid is
    ''' reloaded and Excel's print dialog is opened.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim fila As Integer = 9
        Dim mExcel As Excel.Application
        Dim libro As Excel.Workbook
        Dim hoja As Excel.Worksheet
        Dim color1 As Color = Color.FromArgb(0, 197, 224, 179)
        Dim color2 As Color = Color.FromArgb(0, 217, 217, 217)

        Dim fecha As Date = Today


        Dim ClienteNombre As String = ""
        Dim ClienteCercano As String = ""

        Dim Producto As String = ""
        Dim pedido As String = ""
        Dim Sigla1 As String = ""
        Dim Sigla2 As String = ""
        Dim Sigla3 As String = ""
        Dim Sigla4 As String = ""
        Dim Sigla5 As String = ""
        Dim JulianoFecha As String = ""
        Dim dia As String = ""

        Dim margen As Integer = 40

        mExcel = New Excel.Application()

        'Hacemos visible el libro de Excel
        mExcel.Visible = True
        mExcel.WindowState = CInt(Excel.XlWindowState.xlMinimized)
        mExcel.WindowState = CInt(Excel.XlWindowState.xlMaximized)
        mExcel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait
        ' Blocks user input in Excel while the sheet is filled. The Finally block turns it back on
        ' even after an error.
        mExcel.Interactive = False

        'Creamos un libro
        libro = mExcel.Workbooks.Add()

        hoja = libro.Worksheets.Add()
        ' Rows 1 through 13 repeat at the top of every printed page.
        hoja.PageSetup.PrintTitleRows = "$1:$13" ' Repite los encabezados en cada página

        ' Recorrer todas las ventanas de Excel para forzar la renderización
        For Each ventana As Microsoft.Office.Interop.Excel.Window In mExcel.Windows
            ventana.Activate()
        Next

        'Insercion de Tabla en Excel
        Call Modulo.Encabezado_SGCI_V2(hoja, "REQUERIMIENTO M.EMPAQUE", 4, "REQUERIMIENTO DE INGREDIENTES / MATERIALES DE EMPAQUE", "VFF-ALM-REG-005", "21/10/2020", "29/12/2025", "05", 1, 1, 117, 30)

        With hoja
            ' Ajustar posiciones del logo
            Dim logo As Microsoft.Office.Interop.Excel.Shape = hoja.Shapes.Item("LogoEmpresa")
            logo.Left = 185
            logo.Top = 30

            'Instruccion 1
            fila = 9
            .Cells(fila, 4) = "Llenar los campos con la información requerida cada vez que se realice un requerimiento de material o ingrediente."
            .Range(.Cells(fila, 4), .Cells(fila, 15)).Merge
            .Range(.Cells(fila, 2), .Cells(fila, 4)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            .Range(.Cells(fila, 2), .Cells(fila, 4)).WrapText = True
            .Cells(fila, 2).Font.Bold = True
            'Espacio en filas
            fila = fila + 1
            'espacio entre Columnas
            fila = fila + 1

            ' The column heading row is row 11. Each field spans merged columns: B:C date, D:E
            ' code, F:H description, I:J unit, K:L quantity, M:N time, O:P observations. Data rows
            ' on both sheets reuse these spans.
            .Cells(fila, 2) = "Fecha de Entrega"
            .Range(.Cells(fila, 2), .Cells(fila, 3)).Merge
            .Cells(fila, 4) = "Código Interno"
            .Range(.Cells(fila, 4), .Cells(fila, 5)).Merge
            .Cells(fila, 6) = "Descripción del material"
            .Range(.Cells(fila, 6), .Cells(fila, 8)).Merge
            .Cells(fila, 9) = "Unidad de medida"
            .Range(.Cells(fila, 9), .Cells(fila, 10)).Merge
            .Cells(fila, 11) = "Cantidad requerida"
            .Range(.Cells(fila, 11), .Cells(fila, 12)).Merge
            .Cells(fila, 13) = "Hora de entrega"
            .Range(.Cells(fila, 13), .Cells(fila, 14)).Merge
            .Cells(fila, 15) = "Observaciones"
            .Range(.Cells(fila, 15), .Cells(fila, 16)).Merge

            .Range(.Cells(fila, 2), .Cells(fila, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            .Range(.Cells(fila, 2), .Cells(fila, 16)).Interior.Color = RGB(31, 78, 121)
            .Range(.Cells(fila, 2), .Cells(fila, 16)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            ' xlHAlignCenter has the same numeric value as xlVAlignCenter, so this centers the
            ' text vertically.
            .Range(.Cells(fila, 2), .Cells(fila, 16)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            .Range(.Cells(fila, 2), .Cells(fila, 16)).WrapText = True
            .Range(.Cells(fila, 2), .Cells(fila, 16)).Font.Color = RGB(255, 255, 255)

            fila = fila + 1

            Dim productoNombre As String = String.Empty
            Dim filaInicio As Integer = 0
            Dim Cajas As String = ""
            Dim pedidosConcatenados As New List(Of String)

            ' Collects the FOLIO of each checked row that is not a date header. If(…, False) turns
            ' an empty checkbox value into False.
            For Each fila2 As DataGridViewRow In Datos_Entradas.Rows
                ' Verificar que no sea una fila de actualización
                If Not fila2.IsNewRow Then
                    ' Comprobar si se debe escribir "X" en la celda de selección de la columna requerimiento impresa
                    Dim valorSeleccion As Boolean = CBool(If(fila2.Cells("seleccion").Value, False))
                    Dim grupoFila As Boolean = CBool(If(fila2.Cells("grupo").Value, False))

                    'si el resultados es True 
                    If valorSeleccion AndAlso Not grupoFila Then
                        ' Si está seleccionado y no es una fila agrupadora, se agrega el pedido a la lista para concatenar
                        pedidosConcatenados.Add(fila2.Cells("FOLIO").Value.ToString())
                    End If
                End If
            Next
            ' Concatenar los pedidos separados por comas
            Dim ListaPedidosConcatenados As String = String.Join(",", pedidosConcatenados.Select(Function(p, i) "@folio" & i))
            ' The IN lists below contain only parameter names, such as "@folio0,@folio1,@folio2"
            ' for three checked orders, never folio values. With nothing checked the list is
            ' empty, SQL Server rejects the resulting "IN ()", and the first Catch shows the error
            ' without marking anything printed.
            Dim conectInsert As New SqlConnection

            conectInsert.ConnectionString = conection
            conectInsert.Open()

            Try
                ' Returns one row per client that owns a checked order, with that client's checked
                ' Num_Pedido values joined by FOR XML PATH. STUFF removes the leading ", ", so
                ' orders 101 and 102 come out as "101, 102".
                Dim ConsultaClientes As String = $"
                SELECT 
                    CC.Nombre_Cliente,
                    STUFF((
                        SELECT ', ' + CAST(P.Num_Pedido AS VARCHAR)
                        FROM Pedidos P
                        WHERE P.Id_Cliente = CC.Id_Cliente
                          AND P.Id_Pedido IN ({ListaPedidosConcatenados})
                        FOR XML PATH('')
                    ), 1, 2, '') AS Pedidos
                FROM Catalogo_Clientes CC
                WHERE CC.Id_Cliente IN (
                    SELECT Id_Cliente
                    FROM Pedidos
                    WHERE Id_Pedido IN ({ListaPedidosConcatenados})
                )
                "
                ' Ejecutar consulta
                Dim SqlClientes As New SqlCommand(ConsultaClientes, conectInsert)
                AgregarFolios(SqlClientes, pedidosConcatenados)
                Dim Clientes_reader As SqlDataReader = SqlClientes.ExecuteReader()

                ' Diccionario para almacenar pedidos por cliente
                Dim pedidos As New Dictionary(Of String, String)

                While Clientes_reader.Read()
                    Dim cliente As String = Clientes_reader("Nombre_Cliente").ToString()
                    ' Turns "101, 102" into one order number per line for the observations cell.
                    Dim pedidosCliente As String = Clientes_reader("Pedidos").ToString().Replace(", ", vbNewLine) ' Separar por saltos de línea

                    ' Dictionary.Add throws if two client rows share a name, which ends the export
                    ' through the general Catch.
                    pedidos.Add(cliente, pedidosCliente)
                End While
                Clientes_reader.Close()

                ' filaInsert marks the first data row of the current client block, so the time and
                ' observations cells can be merged down the whole block.
                Dim filaInsert As Integer = 0
                Dim ClienteActual As String = ""
                Dim ClienteCount As Integer = 0

                ' Consulta para obtener los productos del pedido seleccionado
                Dim sqlcomand As New SqlCommand($"SELECT Fecha_Entrega, DPP.producto, sum(DPP.Cantidad) AS Piezas, sum(DPP.CantidadKG) AS Kilos, DPP.Tproducto, ISNULL(CP.CodigoInterno, '') as CodigoInterno,  
                Nombre_Cliente , U.Unidad_Medida
                FROM Detalle_ProductosPedido DPP  
                inner JOIN Catalogo_Productos CP on DPP.Id_Producto=CP.Id_Producto 
                inner join Pedidos AS PED on DPP.No_Pedido=PED.Id_Pedido 
                inner join Catalogo_Clientes AS CLI on PED.Id_Cliente=CLI.Id_Cliente 
                INNER JOIN Catalogo_UnidadMedida AS U ON U.Id_UnidadMedida = CP.Id_UnidadMedida
                 WHERE  DPP.producto NOT LIKE '%Film%' AND DPP.producto NOT LIKE '%Charola%' AND DPP.Tproducto = 'M. ENVASADO' AND No_Pedido IN ({ListaPedidosConcatenados}) GROUP BY DPP.Producto, DPP.Tproducto, CP.CodigoInterno, Nombre_Cliente, Fecha_Entrega, U.Unidad_Medida  ORDER BY Nombre_Cliente, Fecha_Entrega ", conectInsert)
                ' The query sums packaging lines ('M. ENVASADO', excluding Film and Charola
                ' products) per product, client, delivery date and unit, ordered by client then
                ' date. The client header logic depends on that order to keep each client's rows
                ' together.
                AgregarFolios(sqlcomand, pedidosConcatenados)
                ' Allows the aggregate query up to 500 seconds instead of the default 30.
                sqlcomand.CommandTimeout = 500
                Dim reader As SqlDataReader = sqlcomand.ExecuteReader()

                Dim Displayfilas As New DataTable

                Dim ClienteActual2 As String = ""

                ' Buffers display products so they can be written to the second sheet after the
                ' main sheet is finished. The column name "Fecha_Entrea" must match the one read
                ' back in the loop below.
                Displayfilas.Columns.Add("Fecha_Entrea", GetType(DateTime))
                Displayfilas.Columns.Add("CodigoInterno")
                Displayfilas.Columns.Add("producto")
                Displayfilas.Columns.Add("unidadMedida")
                Displayfilas.Columns.Add("Pieza")
                Displayfilas.Columns.Add("cliente")

                While reader.Read()
                    ' Supongamos que `Displayfilas` es un DataTable previamente definido
                    Dim tempProducto As String = reader("producto").ToString()
                    Dim TempCliente As String = reader("Nombre_Cliente").ToString()
                    ' Checks for "display" anywhere in the product name, ignoring case.
                    If tempProducto.IndexOf("display", StringComparison.OrdinalIgnoreCase) >= 0 Then
                        'guarda las filas en una tabla aparte y se ponen al final de todos los pedidos
                        Displayfilas.Rows.Add(reader("Fecha_Entrega"), reader("CodigoInterno"), reader("producto"), reader("Unidad_Medida"), reader("Piezas"), TempCliente)
                    Else
                        ' Agregar cliente si es nuevo


                        If TempCliente <> ClienteActual Then
                            ' Agregar nueva fila para el cliente
                            hoja.Cells(fila, 2) = TempCliente
                            ' On a client change, a light-blue row merged across B:P carries the
                            ' client name above that client's products.
                            .Range(.Cells(fila, 2), .Cells(fila, 16)).Merge
                            .Range(.Cells(fila, 2), .Cells(fila, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                            .Range(.Cells(fila, 2), .Cells(fila, 16)).Interior.Color = RGB(189, 215, 238)
                            fila = fila + 1
                            filaInsert += 1
                        End If

                        ' The delivery date is written as a raw value with no number format,
                        ' unlike the display sheet.
                        hoja.Cells(fila, 2) = reader("Fecha_Entrega")
                        .Range(.Cells(fila, 2), .Cells(fila, 3)).Merge
                        hoja.Cells(fila, 4) = reader("CodigoInterno")
                        .Range(.Cells(fila, 4), .Cells(fila, 5)).Merge
                        hoja.Cells(fila, 6) = reader("producto")
                        .Range(.Cells(fila, 6), .Cells(fila, 8)).Merge
                        hoja.Cells(fila, 9) = reader("Unidad_Medida")
                        .Range(.Cells(fila, 9), .Cells(fila, 10)).Merge
                        If reader("Tproducto").ToString() = "INGREDIENTE" Then
                            'si proviene del catalogo de ingredientes, obtener kilos
                            hoja.Cells(fila, 11) = reader("Kilos")
                        Else
                            hoja.Cells(fila, 11) = reader("Piezas")
                        End If
                        .Range(.Cells(fila, 11), .Cells(fila, 12)).Merge
                        ' Repeats the client-change test after the data row is written, so the
                        ' first product row of a client becomes filaInsert and gets the order list
                        ' in column O. Later rows widen the merges. For example, rows 13 to 15 of
                        ' one client end as O13:P15 showing the list once.
                        If TempCliente <> ClienteActual Then
                            ClienteActual = TempCliente ' actualizamos el nombre del cliente
                            'FilaCliente
                            filaInsert = fila
                            If pedidos.ContainsKey(TempCliente) Then
                                hoja.Cells(fila, 15) = pedidos(TempCliente)
                            End If
                            ClienteCount += 1
                        End If
                        .Range(.Cells(filaInsert, 13), .Cells(fila, 14)).Merge
                        .Range(.Cells(filaInsert, 15), .Cells(fila, 16)).Merge

                        ' Autofits every row of the current client block after each row is added.
                        .Rows($"{filaInsert}:{fila}").AutoFit()
                        .Range(.Cells(fila, 2), .Cells(fila, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                        .Range(.Cells(fila, 2), .Cells(fila, 16)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                        fila += 1
                    End If
                End While
                ' Closed here because the reader is done. It is reopened later only for the
                ' RequiImpresa update.
                conectInsert.Close()

                ' Borders run from the heading row 11 to the last data row written.
                .Range(.Cells(11, 2), .Cells(fila - 1, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

                ' Inserción de espacios y generacion de tablas para Observaciones.
                fila += 8
                'Generar un espacio en blanco para separar la fila de observaciones  
                hoja.Cells(fila, 5) = ""
                ' Writes an empty, merged, centered spacer row eight rows below the table.
                .Range(.Cells(fila, 3), .Cells(fila, 5)).Merge
                hoja.Cells(fila, 8) = ""
                .Range(.Cells(fila, 8), .Cells(fila, 10)).Merge
                .Range(.Cells(fila, 2), .Cells(fila, 11)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                'Respresenta cuantas filas debe de bajar para seguir realizando LOS ESPACIOS PARA LAS FIRMAS
                fila += 3
                ' Places the two signature labels, each with a top border that acts as the
                ' signature line.
                hoja.Cells(fila, 6) = "Solicitó"
                .Range(.Cells(fila, 6), .Cells(fila, 7)).Merge
                .Range(.Cells(fila, 6), .Cells(fila, 7)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
                hoja.Cells(fila, 10) = "Recibió solicitud"
                .Range(.Cells(fila, 10), .Cells(fila, 13)).Merge
                .Range(.Cells(fila, 10), .Cells(fila, 13)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
                .Range(.Cells(fila, 2), .Cells(fila, 11)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                ' ***************** PARA EL REQUERIMIENTO DE DISPLAY. *****************+++++++
                Dim sheetDisplay = hoja.Parent.Sheets.Add()
                ' sheetDisplay is declared without a type, and Parent returns Object, so its
                ' members are resolved at run time.
                sheetDisplay.Name = "REQUERIMIENTO DISPLAYS"

                ' Copiar las filas 1 a 11 del encabezado desde Sheet1 hacia Sheet2
                hoja.Rows("1:11").Copy()
                ' Copies the header block, instruction and column headings (rows 1 to 11) through
                ' the clipboard, so the display sheet starts with the same layout.
                sheetDisplay.Rows("1:11").PasteSpecial()

                ' Seleccionar y copiar la imagen (LogoEmpresa) usando la API de Excel
                hoja.Shapes.Item("LogoEmpresa").Copy()

                ' Pegar la imagen en la hoja de destino (Sheet2)
                sheetDisplay.Paste()

                'Liberar el portapapeles
                hoja.Application.CutCopyMode = 0

                ' Ajustar posiciones del logo
                Dim logo2 As Microsoft.Office.Interop.Excel.Shape = CType(sheetDisplay.Shapes.Item("LogoEmpresa"), Microsoft.Office.Interop.Excel.Shape)
                ' Finds the pasted logo by the same shape name. If no shape on the new sheet has
                ' it, Item fails and the general Catch reports it.
                logo2.Left = 185
                logo2.Top = 30

                ' Display rows start at row 12, right under the copied block.
                Dim DFila As Integer = 12
                Dim Dclientepedido As String = ""

                Dim Pedidocount As Integer = 0
                Dim clientecount2 As Integer = 0

                ' Rows arrive in the main query's client and date order, because the DataTable
                ' keeps insertion order. The client grouping below therefore works the same way as
                ' on the first sheet.
                For Each row As DataRow In Displayfilas.Rows
                    ' Ejemplo: mostrar datos
                    Dim fechaE As Date = CDate(row("Fecha_Entrea").ToString())
                    Dim codigo As String = row("CodigoInterno").ToString()
                    Dim producto2 As String = row("producto").ToString()
                    Dim UnidadMedida As String = row("unidadMedida").ToString()
                    Dim pieza As String = row("Pieza").ToString()
                    Dim cliente As String = row("cliente").ToString()    ' Agregar cliente si es nuevo

                    If cliente <> ClienteActual2 Then
                        ' Agregar nueva fila para el cliente
                        sheetDisplay.Cells(DFila, 2) = cliente
                        sheetDisplay.Range(sheetDisplay.Cells(DFila, 2), sheetDisplay.Cells(DFila, 16)).Merge
                        sheetDisplay.Range(sheetDisplay.Cells(DFila, 2), sheetDisplay.Cells(DFila, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                        sheetDisplay.Range(sheetDisplay.Cells(DFila, 2), sheetDisplay.Cells(DFila, 16)).Interior.Color = RGB(189, 215, 238)
                        DFila = DFila + 1
                        clientecount2 += 1
                    End If
                    'Agregar nuevo registro
                    sheetDisplay.Cells(DFila, 2).Value = fechaE
                    ' The date is stored as a Date with an explicit dd-mm-yyyy format.
                    sheetDisplay.Cells(DFila, 2).NumberFormat = "dd-mm-yyyy"
                    sheetDisplay.Range(sheetDisplay.Cells(DFila, 2), sheetDisplay.Cells(DFila, 3)).Merge
                    sheetDisplay.Cells(DFila, 4) = codigo
                    sheetDisplay.Range(sheetDisplay.Cells(DFila, 4), sheetDisplay.Cells(DFila, 5)).Merge
                    sheetDisplay.Cells(DFila, 6) = producto2
                    sheetDisplay.Range(sheetDisplay.Cells(DFila, 6), sheetDisplay.Cells(DFila, 8)).Merge
                    sheetDisplay.Cells(DFila, 9) = UnidadMedida
                    sheetDisplay.Range(sheetDisplay.Cells(DFila, 9), sheetDisplay.Cells(DFila, 10)).Merge
                    sheetDisplay.Cells(DFila, 11) = pieza
                    sheetDisplay.Range(sheetDisplay.Cells(DFila, 11), sheetDisplay.Cells(DFila, 12)).Merge
                    If cliente <> ClienteActual2 Then
                        ClienteActual2 = cliente ' actualizamos el nombre del cliente
                        'FilaCliente
                        filaInsert = DFila
                        If pedidos.ContainsKey(cliente) Then
                            sheetDisplay.Cells(DFila, 15) = pedidos(cliente)
                        End If
                        ClienteCount += 1
                    End If
                    sheetDisplay.Range(sheetDisplay.Cells(filaInsert, 13), sheetDisplay.Cells(DFila, 14)).Merge
                    sheetDisplay.Range(sheetDisplay.Cells(filaInsert, 15), sheetDisplay.Cells(DFila, 16)).Merge
                    sheetDisplay.Rows($"{filaInsert}:{DFila}").AutoFit()
                    sheetDisplay.Range(sheetDisplay.Cells(DFila, 2), sheetDisplay.Cells(DFila, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    sheetDisplay.Range(sheetDisplay.Cells(DFila, 2), sheetDisplay.Cells(DFila, 16)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    DFila = DFila + 1
                Next
                ' Dejamos una fila de separación
                DFila = DFila + 2
                'marca como impreso los pedidos vistos anteriormente
                conectInsert.Open()
                ' Uses the same placeholders and parameters as the queries. The flag is set once
                ' both sheets are filled, before the print dialog opens.
                Dim RequiImp As New SqlCommand(String.Format("UPDATE Pedidos SET RequiImpresa = 1 WHERE Id_Pedido IN ({0})", ListaPedidosConcatenados), conectInsert)
                AgregarFolios(RequiImp, pedidosConcatenados)
                RequiImp.ExecuteNonQuery()
                conectInsert.Close()

                ' Copies the five rows ending at the signature row, including the blank spacer row
                ' three rows above it, so the display sheet gets the same signature block two rows
                ' below its last data row.
                .Rows($"{fila - 4}:{fila}").Copy()
                sheetDisplay.Rows($"{DFila}:{DFila + 4}").PasteSpecial()
                hoja.Application.CutCopyMode = 0
                'formularios
                formato_Pedidos()
                ' Reloading shows the new REQUI. IMPRESA checks and clears all selections.
                consulta_Pedidos()
                'CORRECCION DE COLUMNAS ANCHAS
                .Columns(6).ColumnWidth = 40
                ' Column F is the first column of the merged description span, and it is widened
                ' on both sheets.
                sheetDisplay.Columns(6).ColumnWidth = 40
                'Propiedades de visualización de Hoja de excel.
                .PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait
                .PageSetup.LeftMargin = mExcel.CentimetersToPoints(1.4)
                .PageSetup.RightMargin = mExcel.CentimetersToPoints(1.4)
                .PageSetup.BottomMargin = mExcel.CentimetersToPoints(1.5)
                ' Zoom must be False for the FitToPages settings to apply: one page wide, as many
                ' pages tall as needed.
                .PageSetup.Zoom = False
                .PageSetup.FitToPagesTall = False
                .PageSetup.FitToPagesWide = 1

                With sheetDisplay
                    .PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait
                    .PageSetup.LeftMargin = mExcel.CentimetersToPoints(1.4)
                    .PageSetup.RightMargin = mExcel.CentimetersToPoints(1.4)
                    .PageSetup.BottomMargin = mExcel.CentimetersToPoints(1.5)
                    .PageSetup.Zoom = False
                    .PageSetup.FitToPagesTall = False
                    .PageSetup.FitToPagesWide = 1
                End With

                mExcel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                mExcel.Interactive = True
                ' Input is turned back on just before, so the Ctrl+P sent to Excel's active window
                ' opens its print dialog.
                mExcel.SendKeys("^p")
                mExcel.SendKeys("{NUMLOCK}")
                mExcel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                mExcel.Interactive = True
                'en caso de error de codigo SQL
            Catch ex As SqlException
                ' Handle SQL-specific errors
                Dim errorMessage As String = $"SQL Error: {ex.Message}"
                ' On an error, Excel stays open with whatever was written so far, and the message
                ' box shows the cause.
                MessageBox.Show(errorMessage)

                ' Handle general errors
            Catch ex As Exception
                Dim errorMessage As String = $"Error: {ex.Message}"
                MessageBox.Show(errorMessage)
            Finally
                ' Closing an already closed SqlConnection does nothing, so this is harmless after
                ' the earlier Close. Restoring Excel's cursor and input here keeps the workbook
                ' usable after any failure.
                conectInsert.Close()
                mExcel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                mExcel.Interactive = True
            End Try
        End With

    End Sub

    'Si los datos cambian, actualizara el grid view
    Private Sub Datos_Entradas_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles Datos_Entradas.CurrentCellDirtyStateChanged
        ' A checkbox edit is not committed until the cell loses focus. Committing here makes
        ' CellValueChanged fire on every click.
        If Datos_Entradas.IsCurrentCellDirty Then
            Datos_Entradas.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    'limitar al datagridview para que no marquen los pedidos agrupados
    Private Sub Datos_Entradas_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Entradas.CellValueChanged
        ' Skips the events caused by this handler's own writes to selection cells.
        If actualizando Then Exit Sub ' Evitar ejecución mientras estamos actualizando

        ' Only the selection column reacts. RowIndex is -1 for the column header.
        If e.ColumnIndex = Datos_Entradas.Columns("seleccion").Index AndAlso e.RowIndex >= 0 Then
            actualizando = True

            Dim fila = Datos_Entradas.Rows(e.RowIndex)
            Dim esGrupo As Boolean = Convert.ToBoolean(fila.Cells("grupo").Value)
            Dim valorSeleccion As Boolean = Convert.ToBoolean(fila.Cells("seleccion").Value)
            Dim fechaGrupo = fila.Cells("FECHA").Value

            ' Checking or unchecking a date header sets every order row below it, up to the next
            ' header or the end of the grid. For example, with headers at rows 0 and 3, checking
            ' row 0 sets rows 1 and 2. Checking an order row affects only that row.
            If esGrupo Then
                ' Si es un grupo (fila con fecha)
                ' Marcar/Desmarcar todas las filas debajo hasta encontrar otro grupo
                For i As Integer = e.RowIndex + 1 To Datos_Entradas.Rows.Count - 1
                    Dim filaSiguiente = Datos_Entradas.Rows(i)
                    If Convert.ToBoolean(filaSiguiente.Cells("grupo").Value) Then
                        Exit For ' Encontramos el siguiente grupo, salimos del ciclo
                    End If
                    filaSiguiente.Cells("seleccion").Value = valorSeleccion
                Next
            End If

            ' Cleared after the loop so the user's next clicks are handled again.
            actualizando = False
        End If
    End Sub

End Class
