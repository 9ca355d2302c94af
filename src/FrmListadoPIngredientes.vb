Imports System.Data.SqlClient

Public Class FrmListadoPIngredientes
    Dim Ireciba As Integer = 0, IProveedor As Integer = 0, Ialmacen As Integer = 0, Korigen As Decimal = 0, Tproceso As Decimal = 0
    Dim desecho As Decimal = 0, lote As String = "", almacen As String = "", producto As String = "", SProveedor As String = "", fecha As Date
    Dim Ibin As String = ""
    Dim pesada As Decimal = 0, diferencia As Decimal = 0
    Public Sub consulta_Entradas() 'Mostrar las entradas de PI
        Dim Hproveedor As String = ""
        Dim i As Integer = 0
        formato_Entradas()
        ' The mask text is converted with the current culture. Incomplete or invalid text leaves
        ' the list empty, and no query runs.
        Dim fechaI As Date
        Dim fechaF As Date
        If Not Date.TryParse(MaskFInicio.Text, fechaI) OrElse Not Date.TryParse(MaskFfin.Text, fechaF) Then Exit Sub
        Dim conexionDB As SqlConnection = New SqlConnection
        Dim ConsultaMaestro As SqlCommand
        Dim LecturadeDatos As SqlDataReader
        conexionDB.ConnectionString = conection
        Try
        conexionDB.Open()
        ' Only fresh-ingredient deliveries with Estatus 0 are listed, and BETWEEN includes both
        ' end dates.
        ConsultaMaestro = New SqlCommand("SELECT * FROM Entradas WHERE Estatus = " & 0 & " and Tipo_Proveedor = 'INGREDIENTES FRESCOS' and Fecha BETWEEN @FechaInicio AND @FechaFin", conexionDB)
        ConsultaMaestro.Parameters.AddWithValue("@FechaInicio", Format(fechaI, "yyyy/MM/dd"))
        ConsultaMaestro.Parameters.AddWithValue("@FechaFin", Format(fechaF, "yyyy/MM/dd"))
        LecturadeDatos = ConsultaMaestro.ExecuteReader
        Do While LecturadeDatos.Read
            ' Fields are read by position from SELECT *: Entradas is Id, folio, date, concept,
            ' supplier; it holds no lot, so the concept fills the LOTE column.
            i = LecturadeDatos(0)
            Hproveedor = LecturadeDatos(4) ' Proveedor
            fecha = LecturadeDatos(2) ' Obtenemos la fecha
            lote = LecturadeDatos(3)
            DatosCombo.Rows.Add(Format(fecha, "dd/MM/yyyy"), i, Hproveedor, lote)

        Loop
        Finally
            conexionDB.Close()
        End Try
    End Sub

    Private Sub formato_Entradas()
        ' Clearing the columns also drops every row, so pressing Enter again reloads the grid
        ' instead of appending to it.
        DatosCombo.Columns.Clear()
        DatosCombo.Columns.Add("FECHA", "FECHA ENTRADA")
        DatosCombo.Columns.Add("ENTRADA", "FOLIO ENTRADA")
        DatosCombo.Columns.Add("CON", "PROVEEDOR")
        DatosCombo.Columns.Add("LOTE", "LOTE")
        DatosCombo.Columns(0).Width = 120
        DatosCombo.Columns(1).Width = 120
        DatosCombo.Columns(2).Width = 300
        DatosCombo.Columns(3).Width = 300
        DatosCombo.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosCombo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    Private Sub FrmListadoEntradasSalidas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim FechaInicio As DateTime = New DateTime(Date.Now.Year, Date.Now.Month, 1)
        ' This is the last day of the month. For a leap-year February, 1 + 1 month − 1 day gives
        ' the 29th.
        Dim FechaFin As Date = FechaInicio.AddMonths(1).AddDays(-1)
        Dim dateString As String = DateTime.Now.ToLongDateString()

        MaskFInicio.Text = Format(FechaInicio, "dd/MM/yyyy")
        MaskFfin.Text = Format(FechaFin, "dd/MM/yyyy")

        Call consulta_Entradas()

    End Sub

    Private Sub DatosCombo_DoubleClick(sender As Object, e As EventArgs) Handles DatosCombo.DoubleClick

        If EstaAbierto(FrmPreparacionIngredientes) = False Then
            If DatosCombo.RowCount > 0 Then ' Ya que tiene datos se pueden editar
                Dim row As Integer = 0
                With FrmPreparacionIngredientes
                    ' The grid is filled only when Datos_Combo has no rows, so the same delivery's
                    ' products are never added twice.
                    ' The form's Load lays out the grid and sets today's date, so the entry is filled
                    ' in by a Load handler added here, which runs after that.
                    AddHandler .Load, Sub()
                    If .Datos_Combo.RowCount < 1 Then
                        ' The zero padding does not survive CInt: a folio of 7 is formatted as
                        ' "007" and converted back to 7.
                        folio = CInt(String.Format("{0:000}", DatosCombo(1, DatosCombo.CurrentRow.Index).Value))
                        .LblFolio.Text = DatosCombo(1, DatosCombo.CurrentRow.Index).Value
                        .LblLote.Text = DatosCombo(3, DatosCombo.CurrentRow.Index).Value
                        .LblProveedor.Text = DatosCombo(2, DatosCombo.CurrentRow.Index).Value
                        .DTFechaProceso.Text = DatosCombo(0, DatosCombo.CurrentRow.Index).Value
                        producto = DatosCombo(3, DatosCombo.CurrentRow.Index).Value
                        'Al  abrir 
                        Dim conexionDB As SqlConnection = New SqlConnection()
                        Dim ConsultaProducto As SqlCommand
                        Dim LecturadeDatos As SqlDataReader
                        conexionDB.ConnectionString = conection
                        conexionDB.Open()
                        ConsultaProducto = New SqlCommand("SELECT * FROM Detalle_Entradas where Id_Entrada = @Folio and Estatus = " & 0 & "", conexionDB)
                        ConsultaProducto.Parameters.AddWithValue("@Folio", folio)
                        LecturadeDatos = ConsultaProducto.ExecuteReader
                        Do While LecturadeDatos.Read
                            IProducto = LecturadeDatos(2)
                            Dim conexionProductos As SqlConnection = New SqlConnection
                            Dim ConsultaProductos As SqlCommand
                            Dim ConsultaLeer As SqlDataReader
                            conexionProductos.ConnectionString = conection
                            conexionProductos.Open()
                            ConsultaProductos = New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = @IdProducto ", conexionProductos)
                            ConsultaProductos.Parameters.AddWithValue("@IdProducto", IProducto)
                            ConsultaLeer = ConsultaProductos.ExecuteReader
                            ' If the product id has no catalog row, producto keeps its previous
                            ' value, which for the first row is the lot text from the line above.
                            Do While ConsultaLeer.Read
                                producto = ConsultaLeer(1)
                            Loop
                            ConsultaLeer.Close()
                            conexionProductos.Close()
                            ' The value order must match Datos_Combo's column order: Detalle_Entradas gives lot 5,
                            ' lb 8, remaining 15, returned 11, waste 12, shrink 13, yield 16 and total 14. The
                            ' five "0" entries fill the columns that are entered later on the preparation screen.
                            ' The row is filled before it joins the grid, as .NET's Rows.Add(values) does (Mono's
                            ' raises CellValueChanged per value); .NET also makes the first cell current, which
                            ' CellValueChanged of the check box below reads.
                            Dim fila As New DataGridViewRow
                            fila.CreateCells(.Datos_Combo, producto, LecturadeDatos(5), LecturadeDatos(8), LecturadeDatos(15), "0", "0", "0", "0", "0", LecturadeDatos(11), LecturadeDatos(12), LecturadeDatos(13), LecturadeDatos(16), LecturadeDatos(14))
                            .Datos_Combo.Rows.Add(fila)
                            .Datos_Combo.CurrentCell = .Datos_Combo(0, 0)
                            ' Row index 14 is the check box column after the fourteen values added
                            ' above. The counter starts at 0, which is correct only because the
                            ' grid was empty when filling began.
                            Dim checkcell As DataGridViewCheckBoxCell = .Datos_Combo.Rows(row).Cells(14)
                            With checkcell
                                .Value = False
                            End With
                            row = row + 1
                        Loop
                        conexionDB.Close()
                    End If
                    End Sub
                    .ShowDialog()
                    .Dispose()
                End With
            End If
        End If
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        FrmCapturaEntrada.BtnGuardar.Enabled = True
        FrmCapturaEntrada.BtnAgregar.Enabled = False
        FrmCapturaEntrada.BtnQuitar.Enabled = False
        FrmPreparacionIngredientes.ShowDialog()
        FrmPreparacionIngredientes.Dispose()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        ' Only Enter runs the query again. Typing a date alone does not refresh the list.
        If e.KeyCode = Keys.Enter Then
            Call consulta_Entradas()
        Else
            Return
        End If
    End Sub

    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        DatosCombo_DoubleClick(sender, e)
    End Sub

    Private Sub DatosCombo_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosCombo.CellContentClick

    End Sub

    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub
End Class
