' Lists production lots from Lotificacion for a date range and opens a chosen lot in FrmBatch. On
' load the end date is set and RIncompletos is checked, which raises CheckedChanged and runs
' consulta_lotes. consulta_lotes rebuilds the grid through formato_lotes, then adds one row per
' lot, fetching the formula and presentation names with their own queries. A double-click copies
' that lot's header, product lines, detail pairs and reprocess history into FrmBatch, passing the
' presentation code between queries through the shared codigopresentacion variable.
Imports System.Data.SqlClient

Public Class FrmListadoLotes
    ''' <summary>
    ''' Fills Datos_Lotes with lots whose Estatus is 0 when RIncompletos is checked or 1 when
    ''' RCompletos is checked. If neither is checked, the grid is still rebuilt but gets no rows.
    ''' </summary>
    Sub consulta_lotes()
        Dim formula As String = ""
        Dim presentacion As String = ""
        Dim id_formula As Integer = 0
        Dim codigo_producto As String = ""
        Dim f1 As Date
        Dim f2 As Date
        ' The mask text is converted to Date by implicit culture-based conversion, so an
        ' incomplete or invalid mask throws here before any query runs.
        f1 = MaskFInicio.Text
        f2 = MaskFfin.Text
        ' Runs first because Columns.Clear also drops every existing row, so each call starts from
        ' an empty grid.
        formato_lotes()
        'Activos
        If RIncompletos.Checked = True Then
            Using conn As New SqlConnection
            conn.ConnectionString = conection
            conn.Open()
            ' The status is concatenated as a fixed literal, while the date bounds are parameters;
            ' BETWEEN includes both end dates.
            Dim comm As New SqlCommand("SELECT * FROM Lotificacion WHERE Estatus = " & 0 & " and Fecha_Lotificacion BETWEEN @fecha_inicio AND @fecha_fin", conn)
            ' The dates go to the server as yyyy/MM/dd strings, so the server must convert them to
            ' compare against Fecha_Lotificacion.
            comm.Parameters.AddWithValue("@fecha_inicio", Format(f1, "yyyy/MM/dd"))
            comm.Parameters.AddWithValue("@fecha_fin", Format(f2, "yyyy/MM/dd"))
            Dim dr As SqlDataReader = comm.ExecuteReader()
            While dr.Read
                formula = ""
                presentacion = ""
                ' Columns are read by ordinal from SELECT *, so reordering the Lotificacion
                ' columns changes what each grid cell shows. Here 1 is the lot, 2 the formula id,
                ' 3 the lotification date, 4 the quantity, 5 the expiry and 8 the presentation
                ' code.
                codigo_producto = dr(1)
                id_formula = dr(2)
                codigopresentacion = dr(8)
                ' A separate connection is opened because dr still holds conn busy, and a second
                ' reader on the same connection would fail.
                Using conn2 As New SqlConnection
                conn2.ConnectionString = conection
                conn2.Open()
                Dim comm2 As New SqlCommand("SELECT * FROM Catalogo_Formulas WHERE Id_Formula = @id_formula", conn2)
                comm2.Parameters.AddWithValue("@id_formula", id_formula)
                Dim dr2 As SqlDataReader = comm2.ExecuteReader()
                ' If several formulas match, the last one read wins; if none match, formula keeps
                ' the empty value reset at the top of the loop.
                While dr2.Read
                    formula = dr2(1).ToString
                End While
                End Using
                Using conn3 As New SqlConnection
                conn3.ConnectionString = conection
                conn3.Open()
                Dim comm3 As New SqlCommand("SELECT * FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @codigo_presentacion", conn3)
                comm3.Parameters.AddWithValue("@codigo_presentacion", codigopresentacion)
                Dim dr3 As SqlDataReader = comm3.ExecuteReader()
                While dr3.Read
                    presentacion = dr3(1)
                End While
                End Using
                ' The seven values follow the column order built by formato_lotes; the dates are
                ' shortened to dd/MM/yy text.
                Datos_Lotes.Rows.Add(dr(1), dr(8), presentacion, formula, dr(4), Format(dr(3), "dd/MM/yy"), Format(dr(5), "dd/MM/yy"))
            End While
            End Using
        ElseIf RCompletos.Checked = True Then
            Using conn As New SqlConnection
            conn.ConnectionString = conection
            conn.Open()
            ' Same flow as the incomplete branch, with status 1 selecting completed lots.
            Dim comm As New SqlCommand("SELECT * FROM Lotificacion WHERE Estatus = " & 1 & " and Fecha_Lotificacion BETWEEN @fecha_inicio AND @fecha_fin", conn)
            comm.Parameters.AddWithValue("@fecha_inicio", Format(f1, "yyyy/MM/dd"))
            comm.Parameters.AddWithValue("@fecha_fin", Format(f2, "yyyy/MM/dd"))
            Dim dr As SqlDataReader = comm.ExecuteReader()
            While dr.Read
                formula = ""
                presentacion = ""
                id_formula = dr(2)
                codigopresentacion = dr(8)
                Using conn2 As New SqlConnection
                conn2.ConnectionString = conection
                conn2.Open()
                Dim comm2 As New SqlCommand("SELECT * FROM Catalogo_Formulas WHERE Id_Formula = @id_formula", conn2)
                comm2.Parameters.AddWithValue("@id_formula", id_formula)
                Dim dr2 As SqlDataReader = comm2.ExecuteReader()
                While dr2.Read
                    formula = dr2(1).ToString
                End While
                End Using
                Using conn3 As New SqlConnection
                conn3.ConnectionString = conection
                conn3.Open()
                Dim comm3 As New SqlCommand("SELECT * FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @codigo_presentacion", conn3)
                comm3.Parameters.AddWithValue("@codigo_presentacion", codigopresentacion)
                Dim dr3 As SqlDataReader = comm3.ExecuteReader()
                While dr3.Read
                    presentacion = dr3(1)
                End While
                End Using
                Datos_Lotes.Rows.Add(dr(1), dr(8), presentacion, formula, dr(4), Format(dr(3), "dd/MM/yy"), Format(dr(5), "dd/MM/yy"))
            End While
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Builds the seven columns that consulta_lotes fills by position. Widths and centering are set
    ''' for indexes 0 to 5 only, so the expiry column keeps the grid defaults.
    ''' </summary>
    Private Sub formato_lotes()
        Datos_Lotes.Columns.Clear()
        Datos_Lotes.Columns.Add("LOTE", "# LOTE")
        Datos_Lotes.Columns.Add("FECHAI", "CODIGO PRESENTACION")
        Datos_Lotes.Columns.Add("FECHAI", "PRESENTACION")
        Datos_Lotes.Columns.Add("FORMULA", "FORMULA")
        Datos_Lotes.Columns.Add("CANT", "CANTIDAD BATCH")
        Datos_Lotes.Columns.Add("FECHAI", "FECHA INGRESO")
        Datos_Lotes.Columns.Add("FECHA", "FECHA CADUCIDAD")

        Datos_Lotes.Columns(0).Width = 100
        Datos_Lotes.Columns(1).Width = 120
        Datos_Lotes.Columns(2).Width = 120
        Datos_Lotes.Columns(3).Width = 120
        Datos_Lotes.Columns(4).Width = 120
        Datos_Lotes.Columns(5).Width = 120

        Datos_Lotes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    Private Sub FrmListadoLotes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' d is the first day of the current month. Adding one month and subtracting a day gives
        ' the month's last day, e.g. day 1 of a 30-day month becomes day 30.
        Dim d As Date = New Date(Date.Now.Year, Date.Now.Month, 1)
        Dim d2 = d.AddMonths(1).AddDays(-1)
        MaskFfin.Text = Format(d2, "dd/MM/yyyy")
        ' Setting Checked raises CheckedChanged, so this line runs the first query, using whatever
        ' MaskFInicio already holds.
        RIncompletos.Checked = True
    End Sub
    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        ' Opens the batch form for a new entry with adding and removing lines disabled.
        FrmBatch.BtnAgregar.Enabled = False
        FrmBatch.BtnQuitar.Enabled = False
        FrmBatch.Show()
    End Sub

    ''' <summary>
    ''' Loads the selected lot into FrmBatch only while its Datos_Combo grid is empty. Otherwise
    ''' only the reprocess history is reloaded, using the folio and code the form already shows.
    ''' </summary>
    Private Sub Datos_Lotes_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Lotes.DoubleClick
        Dim id_formula As Integer = 0
        Dim codigo_producto As Integer = 0
        Dim producto As String = ""
        Dim cantidad_disponible, cantidad_salida, porcentaje_producto, porcentaje_minimo As Decimal
        Dim cantidad As Integer = 0
        Dim filaActual As Integer = 0
        Dim columna As Integer = 3
        Dim fila As Integer = 0
        Dim ID_Batch As String
        With FrmBatch
            If (.Datos_Combo.RowCount < 1) Then
                If Datos_Lotes.CurrentRow Is Nothing Then Exit Sub
                .Show()
                '//Datos de la tabla maestra de lotificacion
                .LblFolio.Text = String.Format("{0:000}", Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value)
                codigopresentacion = Datos_Lotes.Item(1, Datos_Lotes.CurrentRow.Index).Value
                '//Datos del header de la formula
                .TxtCodigo.Text = Datos_Lotes.Item(1, Datos_Lotes.CurrentRow.Index).Value
                .TxtPresentacion.Text = Datos_Lotes.Item(2, Datos_Lotes.CurrentRow.Index).Value
                ID_Batch = .LblFolio.Text
                Dim conn As New SqlConnection
                conn.ConnectionString = conection
                conn.Open()
                ' Matches the lot by batch and presentation. When several rows match, the header
                ' fields and id_formula come from the last row read.
                Dim comm As New SqlCommand("SELECT * FROM Lotificacion where Id_Batch = @id_batch and Id_Presentacion = @codigo_presentacion", conn)
                comm.Parameters.AddWithValue("@id_batch", .LblFolio.Text)
                comm.Parameters.AddWithValue("@codigo_presentacion", codigopresentacion)
                Dim dr As SqlDataReader = comm.ExecuteReader()
                While dr.Read
                    id_formula = dr(2)
                    '//Llenar los datos del header de la formula
                    .FechaLotificacion.Text = dr(3)
                    .TxtCapacidad.Text = dr(4)
                    .FechaCaducidad.Text = dr(5)
                End While
                conn.Close()
                'Datos de la tabla detalle de lotificacion
                Dim conn2 As New SqlConnection
                conn2.ConnectionString = conection
                conn2.Open()
                ' Each row is one product of the lot: ordinal 2 is the product id, 3 the available
                ' quantity, 4 the output quantity.
                Dim comm2 As New SqlCommand("SELECT * FROM Lotificacion_Productos where Id_Batch = @id_batch and Id_Presentacion = @codigo_presentacion ", conn2)
                comm2.Parameters.AddWithValue("@id_batch", .LblFolio.Text)
                comm2.Parameters.AddWithValue("@codigo_presentacion", codigopresentacion)
                Dim dr2 As SqlDataReader = comm2.ExecuteReader()
                While dr2.Read
                    codigo_producto = dr2(2)
                    cantidad_disponible = dr2(3)
                    cantidad_salida = dr2(4)
                    porcentaje_producto = dr2(5)
                    ' Reset per product so its detail pairs start after the three fixed cells:
                    ' product, minimum percent and available quantity.
                    columna = 3
                    ' A new connection is needed because dr2 keeps conn2 busy for the whole loop.
                    Dim conn3 As New SqlConnection
                    conn3.ConnectionString = conection
                    conn3.Open()
                    Dim comm3 As New SqlCommand("SELECT * FROM Catalogo_Productos where ID_Producto = @id_producto", conn3)
                    comm3.Parameters.AddWithValue("@id_producto", codigo_producto)
                    Dim dr3 As SqlDataReader = comm3.ExecuteReader()
                    While dr3.Read
                        producto = dr3(1)
                    End While
                    conn3.Close()
                    Dim conn4 As New SqlConnection
                    conn4.ConnectionString = conection
                    conn4.Open()
                    Dim comm4 As New SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = @id_formula and Id_Producto = @id_producto", conn4)
                    comm4.Parameters.AddWithValue("@id_formula", id_formula)
                    comm4.Parameters.AddWithValue("@id_producto", codigo_producto)
                    Dim dr4 As SqlDataReader = comm4.ExecuteReader()
                    While dr4.Read
                        porcentaje_minimo = dr4(3)
                    End While
                    conn4.Close()
                    '//Llenar los datos de la tabla maestra
                    .Datos_Combo.Rows.Add(producto, porcentaje_minimo & "%", cantidad_disponible)
                    ' Rows whose available quantity equals the output quantity are greyed out.
                    If (cantidad_disponible = cantidad_salida) Then
                        .Datos_Combo.Rows(fila).DefaultCellStyle.BackColor = Color.LightGray
                    End If

                    Dim conn5 As New SqlConnection
                    conn5.ConnectionString = conection
                    conn5.Open()
                    Dim comm5 As New SqlCommand("SELECT * FROM Detalle_LotificacionProductos where Id_Producto = @id_producto and Id_Batch = @id_batch and Id_Presentacion = @codigo_presentacion", conn5)
                    comm5.Parameters.AddWithValue("@id_producto", codigo_producto)
                    comm5.Parameters.AddWithValue("@id_batch", .LblFolio.Text)
                    comm5.Parameters.AddWithValue("@codigo_presentacion", codigopresentacion)
                    Dim dr5 As SqlDataReader = comm5.ExecuteReader()
                    ' Each detail row fills two adjacent cells, e.g. the first goes to columns 3
                    ' and 4 and the second to 5 and 6. Datos_Combo must have that many columns or
                    ' Item throws.
                    While dr5.Read
                        '//Llenar los datos de la tabla detalles
                        .Datos_Combo.Item(columna, fila).Value = dr5(3)
                        columna = columna + 1
                        .Datos_Combo.Item(columna, fila).Value = dr5(4)
                        columna = columna + 1
                    End While
                    conn5.Close()
                    fila = fila + 1
                End While
                conn2.Close()
                Dim conn9 As New SqlConnection
                conn9.ConnectionString = conection
                conn9.Open()
                ' Looks up the formula name with the id taken from the last header row read above.
                Dim comm9 As New SqlCommand("SELECT * FROM Catalogo_Formulas where Id_Formula = @id_formula ", conn9)
                comm9.Parameters.AddWithValue("@id_formula", id_formula)
                Dim dr9 As SqlDataReader = comm9.ExecuteReader()
                While dr9.Read
                    .TxtFormula.Text = dr9(1)
                End While
                conn9.Close()
                ' Enables the grid for viewing and disables saving, since this lot already exists.
                .Datos_Combo.Enabled = True
                .BtnGuardar.Enabled = False
            End If
            '//Historial de reproceso
            Dim conn7 As New SqlConnection
            conn7.ConnectionString = conection
            conn7.Open()
            Dim comm7 As New SqlCommand("SELECT * FROM Reproceso_Batch WHERE Id_Batch = @id_batch and Codigo_Presentacion = @codigo_presentacion", conn7)
            comm7.Parameters.AddWithValue("@id_batch", .LblFolio.Text)
            comm7.Parameters.AddWithValue("@codigo_presentacion", .TxtCodigo.Text)
            Dim dr7 As SqlDataReader = comm7.ExecuteReader()
            ' Cleared before reading so repeated double-clicks do not stack duplicate history
            ' rows.
            .Datos_Reproceso.Rows.Clear()
            While dr7.Read
                .Datos_Reproceso.Rows.Add(dr7(3), dr7(4), dr7(5))
            End While
            conn7.Close()
        End With
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switching options raises CheckedChanged on both radio buttons, so consulta_lotes can run
    ''' twice. Each run rebuilds the grid, so the last run's rows remain.
    ''' </summary>
    Private Sub RAguacates_CheckedChanged(sender As Object, e As EventArgs) Handles RIncompletos.CheckedChanged
        consulta_lotes()
    End Sub

    Private Sub ROtros_CheckedChanged(sender As Object, e As EventArgs) Handles RCompletos.CheckedChanged
        consulta_lotes()
    End Sub

    Private Sub Datos_Lotes_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Lotes.CellContentClick

    End Sub

    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub
End Class
