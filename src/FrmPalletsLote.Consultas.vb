' Builds the column layouts of several DataGridView controls and fills them from SQL Server
' queries keyed on the envasado id in LblIDEnvazado or on the row selected in a pallet or box
' grid. Each consulta_ routine calls its grid's formato_ routine before adding rows, because rows
' are added as positional value lists that must line up with the columns just created. Each query
' opens its own SqlConnection from the shared connection string, reads result columns mostly by
' ordinal, adds one grid row per record and sums pieces and pounds into labels. Shared form fields
' such as Ienvazado, Ipallet, ICaja, lote and codigopresentacion are overwritten along the way, so
' code that reads them later sees values from the last query run. Selecting a pallet feeds
' consulta_cajas, and selecting one of its boxes feeds consulta_piezas.
Imports System.Data.SqlClient

Partial Public Class FrmPalletsLote
    Inherits Form

    ''' <summary>
    ''' Lays out the open-pallets grid: five text columns and a checkbox column at index 5. Column 0
    ''' holds the pallet id that consulta_cajas reads from the current row, so it must stay first.
    ''' </summary>
    Private Sub formato_Pallets()
        With Datos_Pallets
            ' Dropping the current cell first means no column that is about to be removed still
            ' holds the selection.
            .CurrentCell = Nothing
            .Columns.Clear()

            Dim chk As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn
            chk.HeaderText = "COMPLETO"
            chk.Name = "BtnCheck"

            ' Column names repeat (two columns are named FECHA), so all later code addresses these
            ' columns by index, and the add order fixes every width and style below. With five
            ' columns already present, Insert(5, chk) simply appends the checkbox last.
            .Columns.Add("TAG", "ID")
            .Columns.Add("FECHA", "# PALLET INTERNO")
            .Columns.Add("FECHA", "FECHA")
            .Columns.Add("PEDIDO", "NO. PEDIDO")
            .Columns.Add("TARIMA", "TARIMA")
            .Columns.Insert(5, chk)

            .Columns.Item(0).Width = 45
            .Columns.Item(1).Width = 50
            .Columns.Item(2).Width = 65
            .Columns.Item(3).Width = 200
            .Columns.Item(4).Width = 120
            .Columns.Item(5).Width = 60

            ' Index 1 is the internal pallet number column, highlighted orange.
            .Columns(1).DefaultCellStyle.BackColor = Color.Orange

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub
    ''' <summary>
    ''' Same pattern for the finished-pallets grid, with a checkbox column at index 5. Column 0
    ''' holds the pallet id that consulta_cajaspalletscompletos reads from the current row.
    ''' </summary>
    Private Sub formato_PalletsCompletos()
        With Datos_PalletsTerminados
            .CurrentCell = Nothing
            .Columns.Clear()

            Dim chk As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn
            chk.HeaderText = "CORREGIR"
            chk.Name = "BtnCheck"

            .Columns.Add("TAG", "ID")
            .Columns.Add("LOTE", "# PALLET INTERNO")
            .Columns.Add("FECHA", "FECHA")
            .Columns.Add("LOTE", "CODIGO(S)")
            .Columns.Add("PEDIDO", "No. PEDIDO")
            .Columns.Insert(5, chk)

            .Columns.Item(0).Width = 60
            .Columns.Item(1).Width = 80
            .Columns.Item(2).Width = 80
            .Columns.Item(3).Width = 290
            .Columns.Item(4).Width = 100
            .Columns.Item(5).Width = 65

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False

            ' Names the grid directly, but inside the With block it is the same as .Columns(1).
            Datos_PalletsTerminados.Columns(1).DefaultCellStyle.BackColor = Color.LightGray
        End With
    End Sub

    ''' <summary>
    ''' Lays out the boxes grid: eleven text columns at indices 0–10, then a button column at 11.
    ''' consulta_cajas adds eleven values per row, so they fill indices 0–10 and the button cell
    ''' gets no value. The button column can be built before the grid is cleared because it is not
    ''' added until after Columns.Clear.
    ''' </summary>
    Private Sub formato_Cajas()
        With Datos_Cajas

            Dim chk As DataGridViewButtonColumn = New DataGridViewButtonColumn
            chk.HeaderText = "COMPLETAR"
            chk.Name = "BtnCheck"

            .CurrentCell = Nothing
            .Columns.Clear()
            .Columns.Add("ID", "ID")
            .Columns.Add("FECHA", "FECHA")
            .Columns.Add("CODIGO", "CODIGO")
            .Columns.Add("LOTE", "LOTE")
            .Columns.Add("CAJAS", "CAJAS COMPLETAS")
            .Columns.Add("CAJAS", "CAJAS COMBINADAS")

            .Columns.Add("FECHA", "HORA INICIO")
            .Columns.Add("CODIGO", "HORA FIN")
            .Columns.Add("LOTE", "TIEMPO EMPACADO")
            .Columns.Add("CAJAS", "FECHA CADUCIDAD")
            .Columns.Add("CAJAS", "TEMPERATURA")

            .Columns.Insert(11, chk)

            ' The box id stays in hidden column 0 because consulta_piezas reads it back from the
            ' current row. Widths are set only for indices 1–5 and 11; the others keep the grid's
            ' default width.
            .Columns.Item(0).Visible = False
            .Columns.Item(1).Width = 100
            .Columns.Item(2).Width = 150
            .Columns.Item(3).Width = 100
            .Columns.Item(4).Width = 90
            .Columns.Item(5).Width = 90
            .Columns.Item(11).Width = 80

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub
    ''' <summary>
    ''' Three-column layout for the boxes of a finished pallet, filled by
    ''' consulta_cajaspalletscompletos with box number, presentation code and lot text in that
    ''' order. Unlike the other formatters, it does not reset CurrentCell before clearing.
    ''' </summary>
    Private Sub formato_CajasPalletsCompletos()
        With Datos_DetallePalletsTerminados
            .Columns.Clear()
            .Columns.Add("TAG", "No. CAJA")
            .Columns.Add("LOTE", "CODIGO")
            .Columns.Add("LOTE", "LOTE")
            .Columns.Item(0).Width = 150
            .Columns.Item(1).Width = 150
            .Columns.Item(2).Width = 250
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub

    ''' <summary>
    ''' Piece-detail layout. consulta_piezas adds id, code, lot and piece count in that order, and
    ''' the id stays in hidden column 0.
    ''' </summary>
    Private Sub formato_piezas()
        With Datos_Piezas
            .Columns.Clear()
            .Columns.Add("ID", "ID")
            .Columns.Add("TAG", "CODIGO")
            .Columns.Add("LOTE", "LOTE")
            .Columns.Add("TAG", "No. PIEZAS")
            .Columns.Item(0).Visible = False
            .Columns.Item(1).Width = 100
            .Columns.Item(2).Width = 180
            .Columns.Item(3).Width = 130
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub

    Private Sub formato_piezascompletas()

    End Sub

    ''' <summary>
    ''' Two chained queries. The first turns the current envasado id into a presentation-production
    ''' id; the second lists reprocessing rows for that id with origin 'PT' and the presentation
    ''' text shown in LblPresentacion. CInt throws InvalidCastException if the label text is not
    ''' numeric.
    ''' </summary>
    Public Sub consulta_reprocesos()
        Dim Piezasreproceso As Decimal = 0
        Dim LibrasRepro As Decimal = 0
        Dim presentacion As String = ""

        Dim IdPresentacion As Integer
        Ienvazado = CInt(LblIDEnvazado.Text)

        ' The grid is formatted before any query, so it is emptied even when no rows come back.
        formato_Reprocesos()
        presentacion = LblPresentacion.Text
        IdPresentacion = 0

        Dim CONECTAR_ENV As New SqlConnection
        CONECTAR_ENV.ConnectionString = conection
        CONECTAR_ENV.Open()
        Dim CMD_ENV As New SqlCommand("SELECT id_presentacionproduccion FROM Envazado_lotes where Id_envasado = @Id_envasado", CONECTAR_ENV)
        CMD_ENV.Parameters.AddWithValue("@Id_envasado", Ienvazado)
        Dim ENV_LECTOR As SqlDataReader = CMD_ENV.ExecuteReader

        ' If several rows match, the loop keeps the last one; if none match, IdPresentacion stays
        ' 0 and the second query is run with 0.
        While ENV_LECTOR.Read
            IdPresentacion = CInt(ENV_LECTOR(0))
        End While
        CONECTAR_ENV.Close()

        Dim CONECTAR_REPROCESO As New SqlConnection
        CONECTAR_REPROCESO.ConnectionString = conection
        CONECTAR_REPROCESO.Open()

        Dim CMD_Reproceso As New SqlCommand("SELECT * FROM Reproceso where Id_presentacionproduccion = @Id_presentacionproduccion and OrigenReproceso = 'PT' and presentacion = @presentacion", CONECTAR_REPROCESO)
        CMD_Reproceso.Parameters.AddWithValue("@Id_presentacionproduccion", IdPresentacion)
        CMD_Reproceso.Parameters.AddWithValue("@presentacion", presentacion)
        Dim LECTOR_Reproceso As SqlDataReader = CMD_Reproceso.ExecuteReader

        While LECTOR_Reproceso.Read
            ' The row takes result ordinals 0, 12 (shown as a date), 7, 4, 13 and 5. Ordinal 7 is
            ' summed as pieces and ordinal 4 as pounds. For example, records with (7=10, 4=2.5)
            ' and (7=5, 4=1.5) give 15 pieces and 4 pounds.
            Datos_Reproceso.Rows.Add(LECTOR_Reproceso(0), Format(LECTOR_Reproceso(12), "dd/MM/yyyy"), LECTOR_Reproceso(7), LECTOR_Reproceso(4), LECTOR_Reproceso(13), LECTOR_Reproceso(5))
            ' Adding an Object field to a Decimal depends on late-bound conversion, so the column
            ' must hold a numeric value.
            Piezasreproceso = LECTOR_Reproceso(7) + Piezasreproceso
            LibrasRepro = LECTOR_Reproceso(4) + LibrasRepro
        End While
        CONECTAR_REPROCESO.Close()

        LblPzasReproceso.Text = Piezasreproceso
        LblLibrasReproceso.Text = LibrasRepro
        ' Fixed default selections; setting SelectedIndex 6 requires at least seven items,
        ' otherwise ArgumentOutOfRangeException is thrown.
        CmbTReproceso.SelectedIndex = 0
        CmbOrigenreproceso.SelectedIndex = 1
        CmbMotivoRepro.SelectedIndex = 6
    End Sub
    ''' <summary>
    ''' Lists leftover pieces for the current envasado id: ordinal 4 is shown as a date, and
    ''' ordinals 5 and 6 are summed into the piece and pound labels.
    ''' </summary>
    Public Sub consulta_Sobrantes()
        Dim PzasSobrantes As Decimal = 0
        Dim LibrasSob As Decimal = 0
        Ienvazado = CInt(LblIDEnvazado.Text)

        formato_Sobrantes()
        Dim CONECTAR_Sobrante As New SqlConnection
        CONECTAR_Sobrante.ConnectionString = conection
        CONECTAR_Sobrante.Open()

        Dim CMD_Sobrante As New SqlCommand("SELECT * FROM Piezas_Sobrantes where Id_Envasado = @Id_Envasado", CONECTAR_Sobrante)
        CMD_Sobrante.Parameters.AddWithValue("@Id_Envasado", Ienvazado)
        Dim LECTOR_Sobrante As SqlDataReader = CMD_Sobrante.ExecuteReader

        While LECTOR_Sobrante.Read
            Datos_Sobrntes.Rows.Add(LECTOR_Sobrante(0), Format(LECTOR_Sobrante(4), "dd/MM/yyyy"), LECTOR_Sobrante(5), LECTOR_Sobrante(6))
            PzasSobrantes = LECTOR_Sobrante(5) + PzasSobrantes
            LibrasSob = LECTOR_Sobrante(6) + LibrasSob
        End While
        CONECTAR_Sobrante.Close()

        LblPzasSobrantes.Text = PzasSobrantes
        LblLbsSobrantes.Text = LibrasSob

    End Sub
    ''' <summary>
    ''' Sample pieces for the current envasado id. Ordinals 5 and 6 are summed as pieces and pounds,
    ''' and ordinal 7 is shown without being totalled. Afterwards the origin combo is set to index
    ''' 1.
    ''' </summary>
    Public Sub consulta_Muestras()
        Dim PzasMuestras As Decimal = 0
        Dim LibrasMuestras As Decimal = 0
        Ienvazado = CInt(LblIDEnvazado.Text)

        formato_Muestras()
        Dim CONECTAR_Muestra As New SqlConnection
        CONECTAR_Muestra.ConnectionString = conection
        CONECTAR_Muestra.Open()

        Dim CMD_Muestra As New SqlCommand("SELECT * FROM Piezas_Muestra where Id_Envasado = @Id_Envasado", CONECTAR_Muestra)
        CMD_Muestra.Parameters.AddWithValue("@Id_Envasado", Ienvazado)
        Dim LECTOR_Muestra As SqlDataReader = CMD_Muestra.ExecuteReader

        While LECTOR_Muestra.Read
            Datos_Muestra.Rows.Add(LECTOR_Muestra(0), Format(LECTOR_Muestra(4), "dd/MM/yyyy"), LECTOR_Muestra(5), LECTOR_Muestra(6), LECTOR_Muestra(7))
            PzasMuestras = LECTOR_Muestra(5) + PzasMuestras
            LibrasMuestras = LECTOR_Muestra(6) + LibrasMuestras
        End While
        CONECTAR_Muestra.Close()

        LblPzasMuestra.Text = PzasMuestras
        LblLibrasMuestra.Text = LibrasMuestras
        CmbOrigenMuestra.SelectedIndex = 1
    End Sub

    Public Sub consulta_IQF()
        ' With no lot rows, nothing runs at all, including formato_IQF, so the IQF grid and labels
        ' keep whatever they showed before.
        If (Datos_Lotes.RowCount > 0) Then
            Dim PzasIQF As Decimal = 0
            Dim LibrasIQF As Decimal = 0
            Ienvazado = CInt(LblIDEnvazado.Text)

            formato_IQF()
            Dim CONECTAR_IQF As New SqlConnection
            CONECTAR_IQF.ConnectionString = conection
            CONECTAR_IQF.Open()

            Dim CMD_IQF As New SqlCommand("SELECT * FROM Piezas_IQF where Id_Envasado = @Id_Envasado", CONECTAR_IQF)
            CMD_IQF.Parameters.AddWithValue("@Id_Envasado", Ienvazado)
            Dim LECTOR_IQF As SqlDataReader = CMD_IQF.ExecuteReader

            While LECTOR_IQF.Read
                ' Eleven values. Ordinal 4 is formatted as a date and ordinals 10–12 as HH:mm
                ' times; ordinals 5 and 6 feed the totals.
                Datos_IQF.Rows.Add(LECTOR_IQF(0), Format(LECTOR_IQF(4), "dd/MM/yyyy"), LECTOR_IQF(5), LECTOR_IQF(6), LECTOR_IQF(7), LECTOR_IQF(8), LECTOR_IQF(9), Format(LECTOR_IQF(10), "HH:mm"), Format(LECTOR_IQF(11), "HH:mm"), Format(LECTOR_IQF(12), "HH:mm"), LECTOR_IQF(13))
                PzasIQF = LECTOR_IQF(5) + PzasIQF
                LibrasIQF = LECTOR_IQF(6) + LibrasIQF
            End While
            CONECTAR_IQF.Close()

            LblPzasIQF.Text = PzasIQF
            LblLibrasIQF.Text = LibrasIQF
        End If
    End Sub

    ''' <summary>
    ''' Reads the lot for the current envasado id, then each Detail_Envasado row for that id, and
    ''' for every detail row looks up the catalogue's pieces per box and description before adding a
    ''' summary row.
    ''' </summary>
    Public Sub consulta_CodigosPresentacion()
        Dim TotalPzas As Decimal = 0
        Dim TotalLibras As Decimal = 0

        formato_ResumenPresentaciones()

        Dim idEnvazado As Integer
        idEnvazado = CInt(LblIDEnvazado.Text)

        '**************************Obtiene los lotes
        Dim CONECTAR As New SqlConnection
        CONECTAR.ConnectionString = conection
        CONECTAR.Open()

        ' Because the filter is on the same id the loop reads back, Ienvazado ends equal to
        ' idEnvazado either way. The loop's real effect is setting the shared lote field.
        Dim CMD_LOTE As New SqlCommand("SELECT Id_Envasado, id_lote FROM Envazado_lotes where Id_envasado = @Id_envasado", CONECTAR)
        CMD_LOTE.Parameters.AddWithValue("@Id_envasado", idEnvazado)
        Dim LECTOR_LOTES As SqlDataReader = CMD_LOTE.ExecuteReader

        ' The loop keeps the last matching row. If nothing matches, lote keeps its earlier value.
        Ienvazado = idEnvazado
        While LECTOR_LOTES.Read
            Ienvazado = CInt(LECTOR_LOTES(0))
            lote = CStr(LECTOR_LOTES(1))
        End While

        CONECTAR.Close()
        '**************************

        '**************************Obtiene las Presentaciones del lote
        Dim CONECTAR_ENV As New SqlConnection
        CONECTAR_ENV.ConnectionString = conection
        CONECTAR_ENV.Open()
        Dim CMD_ENV As New SqlCommand("SELECT * FROM Detalle_Envasado where Id_Envasado = @Id_Envasado", CONECTAR_ENV)
        CMD_ENV.Parameters.AddWithValue("@Id_Envasado", Ienvazado)
        ' The outer reader stays open while the nested lookups run, so each lookup uses its own
        ' connection; a single SqlConnection allows only one open reader unless MARS is enabled.
        Dim LECTOR_ENVAZADO As SqlDataReader = CMD_ENV.ExecuteReader

        While LECTOR_ENVAZADO.Read
            ' Reset on every outer row, so a code missing from the catalogue shows 0 pieces per
            ' box and an empty description rather than the previous row's values.
            Dim piezas As Integer = 0
            Dim nomPresentacion As String = ""
            ' Shared field; after the loop it holds the last detail row's code.
            codigopresentacion = CStr(LECTOR_ENVAZADO(3))

            '**************************Obtiene la descripcion del Codigo
            Dim CONECTAR_PRESENTACION As New SqlConnection
            CONECTAR_PRESENTACION.ConnectionString = conection
            CONECTAR_PRESENTACION.Open()
            Dim CMD_PRESENTACION As New SqlCommand("SELECT pzas_caja, Descripcion FROM catalogo_presentaciones where codigo_presentacion = @codigo_presentacion", CONECTAR_PRESENTACION)
            CMD_PRESENTACION.Parameters.AddWithValue("@codigo_presentacion", codigopresentacion)
            Dim LECTOR_PRESENTACION As SqlDataReader = CMD_PRESENTACION.ExecuteReader

            While LECTOR_PRESENTACION.Read
                piezas = CInt(LECTOR_PRESENTACION(0))
                nomPresentacion = CStr(LECTOR_PRESENTACION(1))
            End While
            CONECTAR_PRESENTACION.Close()
            '*******************************************************

            Datos_ResumenPresentacion.Rows.Add(LECTOR_ENVAZADO(0), LECTOR_ENVAZADO(2), LECTOR_ENVAZADO(3), nomPresentacion, LECTOR_ENVAZADO(4), piezas, LECTOR_ENVAZADO(5))
            TotalPzas = LECTOR_ENVAZADO(5) + TotalPzas
            TotalLibras = LECTOR_ENVAZADO(6) + TotalLibras
        End While

        CONECTAR_ENV.Close()
        '**************************



    End Sub

    ''' <summary>
    ''' Runs only when the presentation summary has rows. LblCodigo, parsed as an integer, selects
    ''' secondary-packaging rows by Id_DetalleEnvazadoLote. Four totals are kept: ordinals 5, 6 and
    ''' 7 as pieces and ordinal 12 as pounds.
    ''' </summary>
    Public Sub consulta_EmpaqueSecundario()
        Dim PzasTEtiq As Decimal = 0
        Dim PzasTTapadas As Decimal = 0
        Dim PzasEnfaj As Decimal = 0
        Dim LibrasTSecun As Decimal = 0

        If Datos_ResumenPresentacion.RowCount > 0 Then
            Dim idPresentacionProd As Integer
            idPresentacionProd = CInt(LblCodigo.Text)
            Ienvazado = CInt(LblIDEnvazado.Text)

            formato_EmpSecundario()

            Dim CONECTAR_SECUNDARIO As New SqlConnection
            CONECTAR_SECUNDARIO.ConnectionString = conection
            CONECTAR_SECUNDARIO.Open()
            Dim CMD_SECUNDARIO As New SqlCommand("SELECT * FROM Piezas_EmpSecundario where Id_DetalleEnvazadoLote = @Id_DetalleEnvazadoLote", CONECTAR_SECUNDARIO)
            CMD_SECUNDARIO.Parameters.AddWithValue("@Id_DetalleEnvazadoLote", idPresentacionProd)
            Dim LECTOR_SECUNDARIO As SqlDataReader = CMD_SECUNDARIO.ExecuteReader

            While LECTOR_SECUNDARIO.Read
                ' Ordinal 12 is placed before 11 in the row, and ordinals 8 and 9 are shown as
                ' HH:mm times.
                Datos_Secundario.Rows.Add(LECTOR_SECUNDARIO(0), Format(LECTOR_SECUNDARIO(4), "dd/MM/yyyy"), LECTOR_SECUNDARIO(5), LECTOR_SECUNDARIO(6), LECTOR_SECUNDARIO(7), LECTOR_SECUNDARIO(12), LECTOR_SECUNDARIO(11), Format(LECTOR_SECUNDARIO(8), "HH:mm"), Format(LECTOR_SECUNDARIO(9), "HH:mm"), LECTOR_SECUNDARIO(10))
                PzasTEtiq = LECTOR_SECUNDARIO(5) + PzasTEtiq
                PzasTTapadas = LECTOR_SECUNDARIO(6) + PzasTTapadas
                PzasEnfaj = LECTOR_SECUNDARIO(7) + PzasEnfaj
                LibrasTSecun = LECTOR_SECUNDARIO(12) + LibrasTSecun
            End While

            CONECTAR_SECUNDARIO.Close()

            LblPzasTEtiq.Text = PzasTEtiq
            LblPzasTTapadas.Text = PzasTTapadas
            LblPzasTenfaj.Text = PzasEnfaj
            LblLibrasTSecun.Text = LibrasTSecun
        End If
    End Sub

    ''' <summary>
    ''' Waste rows for the current envasado id, limited to origin 'PT'. Here the date is ordinal 8,
    ''' pieces are ordinal 4 and pounds are ordinal 5, unlike the neighbouring tables.
    ''' </summary>
    Public Sub consulta_Desecho()
        Dim PzasDesecho As Decimal = 0
        Dim LibrasDesecho As Decimal = 0
        Ienvazado = CInt(LblIDEnvazado.Text)

        formato_Desecho()
        Dim CONECTAR_Desecho As New SqlConnection
        CONECTAR_Desecho.ConnectionString = conection
        CONECTAR_Desecho.Open()

        Dim CMD_Desecho As New SqlCommand("SELECT * FROM Piezas_Desecho where Id_Envasado = @Id_Envasado and OrigenDesecho = 'PT'", CONECTAR_Desecho)
        CMD_Desecho.Parameters.AddWithValue("@Id_Envasado", Ienvazado)
        Dim LECTOR_Desecho As SqlDataReader = CMD_Desecho.ExecuteReader

        While LECTOR_Desecho.Read
            Datos_Desecho.Rows.Add(LECTOR_Desecho(0), Format(LECTOR_Desecho(8), "dd/MM/yyyy"), LECTOR_Desecho(4), LECTOR_Desecho(5), LECTOR_Desecho(13))
            PzasDesecho = LECTOR_Desecho(4) + PzasDesecho
            LibrasDesecho = LECTOR_Desecho(5) + LibrasDesecho
        End While
        CONECTAR_Desecho.Close()

        LblPzasDesecho.Text = PzasDesecho
        LblLibrasDesecho.Text = LibrasDesecho
        CmbOrigenDesecho.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Pressurized pieces for the current envasado id. The date is formatted with dashes, unlike
    ''' the slash format used by the other grids; ordinals 5 and 6 are summed.
    ''' </summary>
    Public Sub consulta_presurizado()
        Dim PzasPresurizadas As Decimal = 0
        Dim LibrasPresurizadas As Decimal = 0
        Ienvazado = CInt(LblIDEnvazado.Text)

        formato_Presurizado()
        Dim CONECTAR_Presurizado As New SqlConnection
        CONECTAR_Presurizado.ConnectionString = conection
        CONECTAR_Presurizado.Open()

        Dim CMD_Presurizado As New SqlCommand("SELECT * FROM Piezas_Presurizadas where Id_Envasado = @Id_Envasado", CONECTAR_Presurizado)
        CMD_Presurizado.Parameters.AddWithValue("@Id_Envasado", Ienvazado)
        Dim LECTOR_Presurizado As SqlDataReader = CMD_Presurizado.ExecuteReader

        While LECTOR_Presurizado.Read
            Datos_Presurizado.Rows.Add(LECTOR_Presurizado(0), Format(LECTOR_Presurizado(4), "dd-MM-yyyy"), LECTOR_Presurizado(5), LECTOR_Presurizado(6), LECTOR_Presurizado(7))
            PzasPresurizadas = LECTOR_Presurizado(5) + PzasPresurizadas
            LibrasPresurizadas = LECTOR_Presurizado(6) + LibrasPresurizadas
        End While
        CONECTAR_Presurizado.Close()

        LblPzasPresurizadas.Text = PzasPresurizadas
        LblLibrasPresurizadas.Text = LibrasPresurizadas
    End Sub

    ''' <summary>
    ''' Needs a current row in the boxes grid, because its hidden column 0 supplies the box id. With
    ''' rows present but no current row, CurrentRow is Nothing and the lookup fails.
    ''' </summary>
    Public Sub consulta_piezas()
        If Datos_Cajas.RowCount > 0 Then

            Dim TotalPiezas As Decimal = 0

            ICaja = CInt(Datos_Cajas.Item(0, Datos_Cajas.CurrentRow.Index).Value)

            formato_piezas()
            Dim CONECTAR_Piezas As New SqlConnection
            CONECTAR_Piezas.ConnectionString = conection
            CONECTAR_Piezas.Open()

            Dim CMD_Piezas As New SqlCommand("SELECT * FROM Piezas_Cajas where Id_CajasPallet = @Id_CajasPallet", CONECTAR_Piezas)
            CMD_Piezas.Parameters.AddWithValue("@Id_CajasPallet", ICaja)
            Dim LECTOR_Piezas As SqlDataReader = CMD_Piezas.ExecuteReader

            While LECTOR_Piezas.Read
                Datos_Piezas.Rows.Add(LECTOR_Piezas(0), LECTOR_Piezas(4), LECTOR_Piezas(3), LECTOR_Piezas(6))
                ' Ordinal 6 is both the displayed piece count and the only summed value, e.g. 12 +
                ' 8 gives LblPiezas = 20.
                TotalPiezas = LECTOR_Piezas(6) + TotalPiezas
            End While
            CONECTAR_Piezas.Close()

            LblPiezas.Text = TotalPiezas
        End If
    End Sub

    Public Sub consulta_piezascompletas()
    End Sub

    ''' <summary>
    ''' Lists the boxes of the pallet selected in Datos_Pallets, colours each row by its observation
    ''' text, and totals ordinal 1 into LblCajas.
    ''' </summary>
    Public Sub consulta_cajas()
        Dim paso As Integer = 0
        Dim Nombre As String = ""
        Dim Ingreso As Date
        Dim PzasTotales As Decimal
        Dim FechaInicio As Date
        Dim FechaFin As Date
        Dim Hora As Integer = 0
        Dim Cajas As Integer = 0
        Dim observacion As String = ""
        Dim TempAmb As Decimal = 0
        Dim fechaCad As Date


        If Datos_Pallets.RowCount > 0 Then
            Ipallet = CInt(Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value)

            formato_Cajas()
            Dim CONECTAR_Cajas As New SqlConnection
            CONECTAR_Cajas.ConnectionString = conection
            CONECTAR_Cajas.Open()
            ' Finally closes the connection even when a cast fails partway through. Rows already
            ' added stay in the grid, and LblCajas is then not updated.
            Try

            Dim CMD_Cajas As New SqlCommand("select * from Cajas_Pallet  where Id_Pallet = @Id_Pallet", CONECTAR_Cajas)
            CMD_Cajas.Parameters.AddWithValue("@Id_Pallet", Ipallet)
            Dim LECTOR_Cajas As SqlDataReader = CMD_Cajas.ExecuteReader

            While LECTOR_Cajas.Read
                ' Shared field; after the loop it holds the id of the pallet's last box.
                ICaja = CInt(LECTOR_Cajas(0))
                ' CDate and CDec throw on null or non-convertible values, which ends the loop
                ' through the Finally block.
                Ingreso = CDate(LECTOR_Cajas(4))
                FechaInicio = CDate(LECTOR_Cajas(8))
                FechaFin = CDate(LECTOR_Cajas(9))
                TempAmb = CDec(LECTOR_Cajas(12))
                fechaCad = CDate(LECTOR_Cajas(11))
                PzasTotales = CDec(LECTOR_Cajas(10))
                observacion = CStr(LECTOR_Cajas(15))

                codigopresentacion = CStr(LECTOR_Cajas(7))
                Nombre = CStr(LECTOR_Cajas(6))
                Datos_Cajas.Rows.Add(ICaja, Format(Ingreso, "dd/MM/yyyy"), codigopresentacion, Nombre, LECTOR_Cajas(1), LECTOR_Cajas(16), Format(FechaInicio, "HH:mm"), Format(FechaFin, "HH:mm"), PzasTotales, Format(fechaCad, "dd/MM/yyy"), TempAmb)

                ' INCOMPLETO rows turn red and COMPLETO rows white; any other text leaves the
                ' grid's default style.
                If observacion = "INCOMPLETO" Then
                    Datos_Cajas.Rows(Datos_Cajas.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Red
                Else
                    If observacion = "COMPLETO" Then
                        Datos_Cajas.Rows(Datos_Cajas.Rows.Count - 1).DefaultCellStyle.BackColor = Color.White
                    End If
                End If
                ' Sums complete boxes from ordinal 1; for example, rows with 10, 10 and 4 give
                ' LblCajas = 24.
                Cajas = Cajas + LECTOR_Cajas(1)
            End While
            Finally
                CONECTAR_Cajas.Close()
            End Try

            LblCajas.Text = Cajas

        End If
    End Sub

    ''' <summary>
    ''' No RowCount guard here: a current row in the finished-pallets grid must exist. Columns are
    ''' read by name rather than ordinal. Each box also triggers a nested query for its distinct
    ''' lots.
    ''' </summary>
    Public Sub consulta_cajaspalletscompletos()
        Dim paso As Integer = 0
        Dim Nombre As String = ""
        Dim conteocaja As Integer = 0
        Dim estadocaja As String = ""

        Ipallet = CInt(Datos_PalletsTerminados.Item(0, Datos_PalletsTerminados.CurrentRow.Index).Value)
        formato_CajasPalletsCompletos()
        Dim CONECTAR_Cajas2 As New SqlConnection
        CONECTAR_Cajas2.ConnectionString = conection
        CONECTAR_Cajas2.Open()

        Dim CMD_Cajas2 As New SqlCommand("select * from Cajas_Pallet  where Id_Pallet = @Id_Pallet", CONECTAR_Cajas2)
        CMD_Cajas2.Parameters.AddWithValue("@Id_Pallet", Ipallet)
        Dim LECTOR_Cajas2 As SqlDataReader = CMD_Cajas2.ExecuteReader


        While LECTOR_Cajas2.Read
            ICaja = CInt(LECTOR_Cajas2("Id_CajaPallet"))
            estadocaja = CStr(LECTOR_Cajas2("Estado_Caja"))
            codigopresentacion = CStr(LECTOR_Cajas2("Codigo_Presentacion"))
            Nombre = ""

            ' Only non-combined boxes start from their own lot; combined boxes start empty and
            ' rely on the lots found in Piezas_Cajas.
            If LECTOR_Cajas2("Caja_Combinada") = "NO" Then
                Nombre = LECTOR_Cajas2("Lote")
            End If

            Dim CONECTAR_Piezas2 As New SqlConnection
            CONECTAR_Piezas2.ConnectionString = conection
            CONECTAR_Piezas2.Open()
            Dim CMD_Piezas2 As New SqlCommand("SELECT distinct(Lote) FROM Piezas_Cajas  where Id_CajasPallet = @Id_CajasPallet", CONECTAR_Piezas2)
            CMD_Piezas2.Parameters.AddWithValue("@Id_CajasPallet", ICaja)
            Dim LECTOR_Piezas2 As SqlDataReader = CMD_Piezas2.ExecuteReader

            ' Each lot is prepended. For example, with start "L1" and lots A then B, the text
            ' becomes "A  L1" and then "B  A  L1". Without ORDER BY, the order of the distinct
            ' results is not fixed.
            While LECTOR_Piezas2.Read
                Nombre = LECTOR_Piezas2(0) & "  " & Nombre
            End While

            CONECTAR_Piezas2.Close()
            ' conteocaja holds the previous row's box id, so a box id repeated in consecutive rows
            ' is shown once; non-adjacent repeats are still added. Because it starts at 0, a first
            ' box with id 0 would be skipped.
            If Not conteocaja = ICaja Then

                Datos_DetallePalletsTerminados.Rows.Add(LECTOR_Cajas2("No_Caja"), codigopresentacion, Nombre)

                If estadocaja = "INCOMPLETO" Then
                    Datos_DetallePalletsTerminados.Rows(Datos_DetallePalletsTerminados.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Red
                End If
            End If

            conteocaja = ICaja
        End While
        CONECTAR_Cajas2.Close()
    End Sub
End Class
