Imports System.Data.SqlClient
''' <summary>
''' Lists transfer detail rows that still have pounds left. The user can send part of one to a
''' production batch, or record it as waste against the folio in LblBatch, and can undo either
''' entry. Adding inserts the entry and then reduces LibrasFaltantes and PiezasFaltantes on the
''' detail row. Removing restores those amounts and then deletes the entry. Each add or remove ends
''' by rebuilding the grids from the database.
''' </summary>
Public Class FrmAdicionReproceso2
    Dim cantidad As Decimal = 0
    Dim Iunidad As Integer = 0
    Dim presentacion As String = ""
    Dim unidad As String = ""
    Dim LibrasT As Decimal = 0
    ''' <summary>
    ''' Read from ordinal 7 of each pending row in the same loops that set Itraspaso. Each new row
    ''' overwrites it.
    ''' </summary>
    Dim IMovimiento As Integer = 0
    Dim origen As String = ""
    Dim MATERIAL As String = ""
    Dim Imaterial As Integer = 0
    ''' <summary>
    ''' Written from ordinal 0 of every row the pending-grid loaders read. After a load it holds the
    ''' id of the last row listed, not of the row the user selected.
    ''' </summary>
    Dim Itraspaso As Integer = 0
    ''' <summary>
    ''' Receives ordinal 14 of the row being loaded before it is formatted into column 1. A NULL
    ''' there makes the assignment throw, because a Date cannot hold DBNull.
    ''' </summary>
    Dim fecha As Date
    ''' <summary>
    ''' Receives ordinal 11 of the row being loaded, which is shown in the TIPO column and later
    ''' copied into the motive box by a row click. Converting DBNull to String throws.
    ''' </summary>
    Dim tipo As String
    ''' <summary>
    ''' Process-type filter shared by LLenarComboLote and CmbLote_SelectedIndexChanged. It has no
    ''' initializer and keeps its last value. Until one of the FrmProduccionEnvasado radio buttons
    ''' has been checked, the lot queries are built without a process name.
    ''' </summary>
    Dim Tipo_Proceso As String
    Dim PiezasT As Integer = 0

    ''' <summary>
    ''' Opening the form runs the same reset that BtnLimpiar and both closing events use. That
    ''' reloads the formula list, the lot list and all three grids before the user sees the form.
    ''' </summary>
    Private Sub FrmAdicionReproceso2_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' LblBatch.Text must already hold a numeric folio before the form loads. The reload
        ' queries run CInt on it, and the designer default "-" throws.
        LimpiarFiltros()
    End Sub

    ''' <summary>
    ''' Rebuilds the eight columns of the pending grid. Column names repeat (PORCENTAJE three times
    ''' counting the header pair, KG for pounds, pieces and type), so no code addresses these
    ''' columns by name. Every reader and every Rows.Add call here works by position instead.
    ''' </summary>
    Private Sub formato_reprocesos2()
        With Datos_Reprocesos2
            ' Clearing the columns also drops every row, so calling this before a reload empties
            ' the grid. Rows.Add elsewhere passes values in this column order, and other methods
            ' read cells by index: 0 id, 3 formula, 5 pounds, 6 pieces, 7 type.
            .Columns.Clear()
            .Columns.Add("ID", "ID")
            .Columns.Add("FECHA", "FECHA")
            .Columns.Add("PRODUCTO", "LOTE")
            .Columns.Add("PORCENTAJE", "FORMULA")
            .Columns.Add("PORCENTAJE", "PRESENTACION ")
            .Columns.Add("KG", "LBS REPROCESO")
            .Columns.Add("KG", "PZAS REPROCESO")
            .Columns.Add("KG", "TIPO")

            .Columns(0).Width = 50
            .Columns(1).Width = 80
            .Columns(2).Width = 200
            .Columns(3).Width = 100
            .Columns(4).Width = 100
            .Columns(5).Width = 100
            .Columns(6).Width = 90
            .Columns(7).Width = 200

            .RowHeadersVisible = False

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the grid of assignments already stored for the folio. consulta_reprocesoAGREGADO2
    ''' calls it first and then adds seven values per row in this column order. Column 3 holds
    ''' pounds and column 4 pieces, which the totals and BtnQuitar_Click read.
    ''' </summary>
    Private Sub formato_reprocesoAGREGADO2()
        With Datos_ReprocesoAgregado2
            .Columns.Clear()
            ' Columns 0 and 1 are hidden but carry the assignment id and the detail id.
            ' BtnQuitar_Click needs both to delete the row and restore the quantities.
            .Columns.Add("ID", "ID")
            .Columns.Add("ID", "ID REPROCESO")
            .Columns.Add("PRODUCTO", "LOTE")
            .Columns.Add("KG", "LBS REPROCESO")
            .Columns.Add("KG", "PZAS REPROCESO")
            .Columns.Add("KG", "TIPO")
            ' Column 6 shows No_Lote, the batch number that was picked in CmbLote when the
            ' assignment was saved.
            .Columns.Add("LOTE", "LOTE ASIGNADO")

            .Columns(0).Visible = False
            .Columns(1).Visible = False

            ' Only the five visible columns get a width. The hidden id columns keep their default
            ' width.
            .Columns(2).Width = 175
            .Columns(3).Width = 175
            .Columns(4).Width = 175
            .Columns(5).Width = 175
            .Columns(6).Width = 175

            .RowHeadersVisible = False

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the waste grid with six columns. consulta_DesechoreprocesoAGREGADO2 fills them in
    ''' the same order as its SELECT list, and BtnQuitar_Click reads them back at the same
    ''' positions.
    ''' </summary>
    Private Sub formato_DesechoreprocesoAGREGADO2()
        With Datos_DesechoReproceso2
            .Columns.Clear()
            ' Same layout as the assigned grid without the lot column. Column 5 holds
            ' MotivoDesecho, and both id columns stay visible.
            .Columns.Add("ID", "ID")
            .Columns.Add("ID", "ID REPROCESO")
            .Columns.Add("PRODUCTO", "LOTE")
            .Columns.Add("KG", "LBS REPROCESO")
            .Columns.Add("KG", "PZAS REPROCESO")
            .Columns.Add("KG", "TIPO")

            .Columns(0).Visible = True

            .RowHeadersVisible = False

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub

    ''' <summary>
    ''' Refills the assigned grid for the folio in LblBatch and recomputes its totals from scratch
    ''' on each call. Formatting first clears the grid, so a folio with no stored assignments ends
    ''' with an empty grid and both labels showing 0.
    ''' </summary>
    Private Sub consulta_reprocesoAGREGADO2()
        Dim LIBRAS As Decimal = 0
        Dim PIEZAS As Integer = 0
        formato_reprocesoAGREGADO2()
        Dim sql_conexion As New SqlConnection
        sql_conexion.ConnectionString = conection
        sql_conexion.Open()
        ' The inner join lists only assignments whose detail row still exists. The lot shown in
        ' column 2 comes from the detail row, while No_Lote in column 6 comes from the assignment
        ' itself.
        Dim sql_comando As SqlCommand = New SqlCommand(" SELECT r.Id_Reproceso2Agregado, r.Id_detalletraspaso, DT.lote, r.Libras, r.Piezas, " &
                                                       " r.origenreproceso, R.No_Lote " &
                                                       " FROM Reproceso_AgregadoReproceso2 R inner join Detalle_TraspasosPTReproceso2 " &
                                                       " DT on R.id_detalletraspaso  = DT.Id_DetalleTraspaso " &
                                                       " where R.Id_FolioProduccion= " & CInt(LblBatch.Text) & "", sql_conexion)

        Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
        While sql_leer.Read()
            ' The seven reader values fill the seven columns that formato_reprocesoAGREGADO2 just
            ' created, in SELECT order.
            Datos_ReprocesoAgregado2.Rows.Add(sql_leer(0), sql_leer(1), sql_leer(2), sql_leer(3), sql_leer(4), sql_leer(5), sql_leer(6))
            ' Running totals for the current folio. Example: rows of 50 and 20.25 lbs show 70.25
            ' in LblLibras. A NULL in Libras or Piezas makes the addition throw.
            PIEZAS = sql_leer(4) + PIEZAS
            LIBRAS = sql_leer(3) + LIBRAS
        End While

        sql_conexion.Close()
        ' The numeric totals reach the labels by implicit conversion, so their text follows the
        ' current culture's number format.
        LblPzas.Text = PIEZAS
        LblLibras.Text = LIBRAS
    End Sub

    ''' <summary>
    ''' Reloads the pending grid with every detail row that still has pounds, ignoring all filter
    ''' controls. Add, remove and clear all call this, so after any of them the grid is back to the
    ''' unfiltered list even if BtnBuscar_Click had narrowed it.
    ''' </summary>
    Private Sub consulta_reprocesos2()
        formato_reprocesos2()
        Dim sql_conexion As New SqlConnection
        sql_conexion.ConnectionString = conection
        sql_conexion.Open()
        ' The literal 0 is concatenated into the text, so the condition reads LibrasFaltantes > 0.
        ' A row with pieces left but zero pounds is excluded here and in every filtered variant.
        Dim sql_comando As SqlCommand = New SqlCommand("SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                       "DT.id_traspaso=T.folio where DT.LibrasFaltantes > " & 0 & "", sql_conexion)
        Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
        While sql_leer.Read()
            ' These class fields are overwritten for each row, and after the loop they hold the
            ' last row's values.
            Itraspaso = sql_leer(0)
            IMovimiento = sql_leer(7)
            tipo = sql_leer(11)
            fecha = sql_leer(14)
            ' SELECT * makes these reads depend on column order. Ordinals 9 and 10 are the ones
            ' BtnQuitar_Click treats as the detail row's remaining pounds and pieces, and 14 is
            ' read as the date. A column added to either joined table shifts every ordinal used
            ' here and in BtnBuscar_Click.
            Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
        End While
        sql_conexion.Close()
    End Sub

    ''' <summary>
    ''' Follows the same pattern as consulta_reprocesoAGREGADO2, but for the waste table. It clears
    ''' the waste grid, lists the entries of the folio in LblBatch and writes their pounds and
    ''' pieces totals to the two waste labels.
    ''' </summary>
    Private Sub consulta_DesechoreprocesoAGREGADO2()
        Dim LIBRAS As Decimal = 0
        Dim PIEZAS As Integer = 0
        formato_DesechoreprocesoAGREGADO2()
        Dim sql_conexion As New SqlConnection
        sql_conexion.ConnectionString = conection
        sql_conexion.Open()
        ' Only entries for the current folio are listed. Each is joined to its detail row so that
        ' the lot can be shown.
        Dim sql_comando As SqlCommand = New SqlCommand(" SELECT D.Id_DesechoReproceso2Agregado, D.Id_detalletraspaso, DT.lote, D.Libras, D.Piezas, " &
                                                       " D.MotivoDesecho " &
                                                       " FROM Desecho_AgregadoReproceso2 D inner join Detalle_TraspasosPTReproceso2 " &
                                                       " DT on D.id_detalletraspaso  = DT.Id_DetalleTraspaso " &
                                                       "  where D.Id_FolioProduccion = " & CInt(LblBatch.Text) & "", sql_conexion)
        Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
        While sql_leer.Read()
            Datos_DesechoReproceso2.Rows.Add(sql_leer(0), sql_leer(1), sql_leer(2), sql_leer(3), sql_leer(4), sql_leer(5))
            ' The totals start at 0 on every call, so a folio with no waste shows 0 and 0 rather
            ' than keeping earlier figures.
            PIEZAS = sql_leer(4) + PIEZAS
            LIBRAS = sql_leer(3) + LIBRAS
        End While

        sql_conexion.Close()
        LblPzasDesecho.Text = PIEZAS
        LblLibrasDesecho.Text = LIBRAS
    End Sub

    Private Sub DTPFechaBusquedaFiltros_ValueChanged(sender As Object, e As EventArgs) Handles DTPFechaBusquedaFiltros.ValueChanged
        ' Toggling ChkHabilitar refills the list as well.
        LLenarComboFormula()
    End Sub

    ''' <summary>
    ''' Fills the formula filter with each formula once, taken from rows that still have pounds
    ''' left. The filter date applies only while ChkHabilitar is checked. Any error leaves the list
    ''' empty with no message.
    ''' </summary>
    Private Sub LLenarComboFormula()
        Dim FechaBusqueda As String = ""
        ' The picker value is turned into yyyy-MM-dd text, so only its date part reaches the query
        ' and the time of day is dropped.
        FechaBusqueda = Format(DTPFechaBusquedaFiltros.Value, "yyyy-MM-dd")
        If ChkHabilitar.Checked = True Then
            Try
                ' The list is cleared inside the Try, before the connection opens. A failed query
                ' therefore leaves the list empty rather than showing formulas from an earlier
                ' date.
                CmbFormulaFiltros.Items.Clear()
                Dim conect As New SqlConnection
                conect.ConnectionString = conection
                conect.Open()
                ' DISTINCT keeps one entry per formula even when several pending rows share it.
                ' The date is compared as text against the Fecha column.
                Dim cmd As SqlCommand = New SqlCommand("SELECT distinct(Formula) FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                       "DT.id_traspaso=T.folio where DT.LibrasFaltantes >0 and Fecha= '" & FechaBusqueda & "' ", conect)
                Dim reader As SqlDataReader
                reader = cmd.ExecuteReader()
                While reader.Read()
                    ' Items are added as the raw column values. BtnBuscar_Click later reads the
                    ' chosen one back through CmbFormulaFiltros.Text and matches it exactly.
                    CmbFormulaFiltros.Items.Add(reader("Formula"))
                End While
                conect.Close()
            Catch ex As Exception
            End Try
        Else
            Try
                CmbFormulaFiltros.Items.Clear()
                Dim conect As New SqlConnection
                conect.ConnectionString = conection
                conect.Open()
                ' Same query without the Fecha condition, used while ChkHabilitar is unchecked, so
                ' formulas from every date are offered.
                Dim cmd As SqlCommand = New SqlCommand("SELECT distinct(Formula) FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                       "DT.id_traspaso=T.folio where DT.LibrasFaltantes >0 ", conect)
                Dim reader As SqlDataReader
                reader = cmd.ExecuteReader()
                While reader.Read()
                    CmbFormulaFiltros.Items.Add(reader("Formula"))
                End While
                conect.Close()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills CmbLote with the batch numbers of production rows on the DTPFechaLote date whose
    ''' formula equals LblFormula and whose process type matches the radio buttons. There is no
    ''' DISTINCT, so a batch number found in several matching rows appears once for each.
    ''' </summary>
    Private Sub LLenarComboLote()
        Dim FechaLote As String = ""
        With FrmProduccionEnvasado
            ' Reads the radio buttons on the FrmProduccionEnvasado default instance. If neither is
            ' checked, Tipo_Proceso keeps the value from an earlier call.
            If .RadioButtonProduccion.Checked = True Then
                Tipo_Proceso = "PRODUCCION"
            ElseIf .RadioButtonID.Checked = True Then
                Tipo_Proceso = "I+D"
            End If
        End With
        FechaLote = Format(DTPFechaLote.Value, "yyyy-MM-dd")
        Dim conect As New SqlConnection
        Try
            ' Cleared before the query, so any failure below leaves the lot list empty.
            CmbLote.Items.Clear()
            conect.ConnectionString = conection
            conect.Open()
            Dim cmd As SqlCommand = New SqlCommand(" select DPP.Formula,DPP.No_Batch,DPP.Id_DetallePresentacionProduccion from Produccion P  inner join Detalle_PresentacionesProduccion DPP on " &
                                                   "P.Folio_Produccion=DPP.Id_Produccion  where P.Fecha_Produccion = '" & FechaLote & "' and Formula = @Formula and Tipo_Proceso = '" & Tipo_Proceso & "' ", conect)
            ' LblFormula is "-" until a pending row is clicked, so calls made from LimpiarFiltros
            ' filter on that literal text.
            cmd.Parameters.AddWithValue("@Formula", LblFormula.Text)
            Dim reader As SqlDataReader
            reader = cmd.ExecuteReader()
            While reader.Read()
                CmbLote.Items.Add(reader("No_Batch"))
            End While
            conect.Close()
        Catch ex As Exception
            ' Errors are swallowed after the connection is closed. The user sees only an empty lot
            ' list and no message.
            conect.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resets every filter and input, then reloads the lists and all three grids through
    ''' LimpiarFiltros.
    ''' </summary>
    Private Sub BtnLimpiar_Click(sender As Object, e As EventArgs) Handles BtnLimpiar.Click
        LimpiarFiltros()
    End Sub

    ''' <summary>
    ''' Puts the form back to its starting state: today's dates, empty filters and inputs, no
    ''' formula or mixer chosen and both check boxes off. It then reloads the lists and the three
    ''' grids.
    ''' </summary>
    Private Sub LimpiarFiltros()
        ' Setting the pickers can raise their ValueChanged handlers, which reload the formula and
        ' lot lists before the explicit calls below.
        DTPFechaBusquedaFiltros.Value = Today()
        DTPFechaLote.Value = Today()
        ' Clearing the items of a drop-down list combo also empties its Text, which
        ' BtnBuscar_Click reads as no formula filter.
        CmbFormulaFiltros.Items.Clear()
        CmbLote.Items.Clear()
        TxtLibrasFiltros.Text = ""
        txtLoteFiltros.Text = ""
        txtcantidad.Text = ""
        txtpzas.Text = ""
        Txtmotivo.Text = ""
        ' The dashes mark that no pending row or batch has been picked. LLenarComboLote and
        ' BtnAgregar_Click read these labels as they stand.
        LblFormula.Text = "-"
        LblIdMezcladora.Text = "-"
        ' If the box was checked, this raises ChkHabilitar_CheckedChanged. That handler disables
        ' the date picker and refills the formula list before the explicit call below.
        ChkHabilitar.Checked = False
        ' If the box was checked, this raises ChkDesecho_CheckedChanged, which disables the motive
        ' box and clears the inputs again. If the box was already unchecked no event fires, and
        ' the motive box keeps its current enabled state.
        ChkDesecho.Checked = False
        ' Runs after the three text boxes are cleared, so the lot pickers end up disabled.
        BloquearLote()
        LLenarComboFormula()
        LLenarComboLote()
        ' Each query rebuilds its grid from the database, so this also discards the current row
        ' selection.
        consulta_reprocesos2()
        consulta_reprocesoAGREGADO2()
        consulta_DesechoreprocesoAGREGADO2()
    End Sub

    ''' <summary>
    ''' Rebuilds the pending grid from whichever filters are filled. Each branch runs the same join
    ''' as consulta_reprocesos2 with extra conditions and reads rows with the same ordinals. An
    ''' ordinal change has to be repeated in all sixteen branches and in consulta_reprocesos2.
    ''' </summary>
    Private Sub BtnBuscar_Click(sender As Object, e As EventArgs) Handles BtnBuscar.Click
        Dim FechaFiltro As String = ""
        ' The date filter is yyyy-MM-dd text. It is compared with Fecha only in the eight branches
        ' under a checked ChkHabilitar.
        FechaFiltro = Format(DTPFechaBusquedaFiltros.Value, "yyyy-MM-dd")
        ' There is one branch for each of the eight combinations of empty and filled filters, both
        ' with and without the date. Formula is an exact match; pounds and lot match by prefix.
        If ChkHabilitar.Checked = True Then
            ' Formatting clears the grid before any branch runs. The eight conditions are
            ' exclusive and cover every mix of empty and filled filters, so exactly one branch
            ' refills it.
            formato_reprocesos2()
            ' CmbFormulaFiltros is a drop-down list, so its Text is empty only while nothing is
            ' selected.
            If CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text = "" Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                ' No filter filled: every pending row of the chosen date is listed.
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and Fecha= '" & FechaFiltro & "' ", sql_conexion)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            ElseIf (CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text = "") Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and Fecha='" & FechaFiltro & "' and Formula = @Formula ", sql_conexion)
                ' The formula is passed as a parameter and must equal the stored value exactly,
                ' with no prefix matching.
                sql_comando.Parameters.AddWithValue("@Formula", CmbFormulaFiltros.Text)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            ElseIf (CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text = "") Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                ' LIKE with a trailing % makes a prefix match on the text form of LibrasFaltantes.
                ' Example: typing 12 matches rows with 12, 120.5 and 1250 pounds left, but not
                ' 112.
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and Fecha= '" & FechaFiltro & "' and LibrasFaltantes like @Libras + '%' ", sql_conexion)
                sql_comando.Parameters.AddWithValue("@Libras", TxtLibrasFiltros.Text)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            ElseIf (CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text <> "") Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                ' The lot is also a prefix match. Typing A1 finds lots A1, A10 and A123, but not
                ' BA1.
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and Fecha= '" & FechaFiltro & "' and Lote like @Lote + '%' ", sql_conexion)
                sql_comando.Parameters.AddWithValue("@Lote", txtLoteFiltros.Text)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            ElseIf (CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text = "") Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                ' Formula and pounds combine with AND, so a row has to satisfy both as well as the
                ' date.
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and Fecha= '" & FechaFiltro & "' and Formula = @Formula " &
                                                               "and LibrasFaltantes like @Libras + '%' ", sql_conexion)
                sql_comando.Parameters.AddWithValue("@Formula", CmbFormulaFiltros.Text)
                sql_comando.Parameters.AddWithValue("@Libras", TxtLibrasFiltros.Text)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            ElseIf (CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text <> "") Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and Fecha= '" & FechaFiltro & "' and Formula = @Formula " &
                                                               "and Lote like @Lote + '%' ", sql_conexion)
                sql_comando.Parameters.AddWithValue("@Formula", CmbFormulaFiltros.Text)
                sql_comando.Parameters.AddWithValue("@Lote", txtLoteFiltros.Text)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            ElseIf (CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text <> "") Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and Fecha= '" & FechaFiltro & "' and LibrasFaltantes like @Libras + '%' " &
                                                               "and Lote like @Lote + '%' ", sql_conexion)
                sql_comando.Parameters.AddWithValue("@Libras", TxtLibrasFiltros.Text)
                sql_comando.Parameters.AddWithValue("@Lote", txtLoteFiltros.Text)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            ElseIf (CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text <> "") Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                ' All three filters plus the date. A row is listed only when it meets each of
                ' them.
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and Fecha= '" & FechaFiltro & "' and Formula = @Formula " &
                                                               "and LibrasFaltantes like @Libras + '%' and " &
                                                               "Lote like @Lote + '%' ", sql_conexion)
                sql_comando.Parameters.AddWithValue("@Formula", CmbFormulaFiltros.Text)
                sql_comando.Parameters.AddWithValue("@Libras", TxtLibrasFiltros.Text)
                sql_comando.Parameters.AddWithValue("@Lote", txtLoteFiltros.Text)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            End If

        ElseIf ChkHabilitar.Checked = False Then
            ' With the date check off, the date picker value is ignored even if it was changed
            ' earlier.
            formato_reprocesos2()
            ' Same eight combinations as the dated group, each without the Fecha condition.
            If CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text = "" Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                ' With nothing filled, this gives the same list as consulta_reprocesos2.
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 ", sql_conexion)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            ElseIf (CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text = "") Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and Formula = @Formula ", sql_conexion)
                sql_comando.Parameters.AddWithValue("@Formula", CmbFormulaFiltros.Text)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            ElseIf (CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text = "") Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and LibrasFaltantes like @Libras + '%' ", sql_conexion)
                sql_comando.Parameters.AddWithValue("@Libras", TxtLibrasFiltros.Text)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            ElseIf (CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text <> "") Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and Lote like @Lote + '%' ", sql_conexion)
                sql_comando.Parameters.AddWithValue("@Lote", txtLoteFiltros.Text)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            ElseIf (CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text = "") Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and Formula = @Formula " &
                                                               "and LibrasFaltantes like @Libras + '%' ", sql_conexion)
                sql_comando.Parameters.AddWithValue("@Formula", CmbFormulaFiltros.Text)
                sql_comando.Parameters.AddWithValue("@Libras", TxtLibrasFiltros.Text)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            ElseIf (CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text = "" And txtLoteFiltros.Text <> "") Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and Formula = @Formula " &
                                                               "and Lote like @Lote + '%' ", sql_conexion)
                sql_comando.Parameters.AddWithValue("@Formula", CmbFormulaFiltros.Text)
                sql_comando.Parameters.AddWithValue("@Lote", txtLoteFiltros.Text)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            ElseIf (CmbFormulaFiltros.Text = "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text <> "") Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and LibrasFaltantes like @Libras + '%' " &
                                                               "and Lote like @Lote + '%' ", sql_conexion)
                sql_comando.Parameters.AddWithValue("@Libras", TxtLibrasFiltros.Text)
                sql_comando.Parameters.AddWithValue("@Lote", txtLoteFiltros.Text)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            ElseIf (CmbFormulaFiltros.Text <> "" And TxtLibrasFiltros.Text <> "" And txtLoteFiltros.Text <> "") Then
                Dim sql_conexion As New SqlConnection
                sql_conexion.ConnectionString = conection
                sql_conexion.Open()
                Dim sql_comando As SqlCommand = New SqlCommand(" SELECT * FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on " &
                                                               "DT.id_traspaso=T.folio  where DT.LibrasFaltantes >0 and Formula = @Formula " &
                                                               "and LibrasFaltantes like @Libras + '%' and " &
                                                               "Lote like @Lote + '%' ", sql_conexion)
                sql_comando.Parameters.AddWithValue("@Formula", CmbFormulaFiltros.Text)
                sql_comando.Parameters.AddWithValue("@Libras", TxtLibrasFiltros.Text)
                sql_comando.Parameters.AddWithValue("@Lote", txtLoteFiltros.Text)
                Dim sql_leer As SqlDataReader = sql_comando.ExecuteReader()
                While sql_leer.Read()
                    Itraspaso = sql_leer(0)
                    IMovimiento = sql_leer(7)
                    tipo = sql_leer(11)
                    fecha = sql_leer(14)
                    Datos_Reprocesos2.Rows.Add(sql_leer(0), Format(fecha, "dd/MM/yyyy"), sql_leer(4), sql_leer(2), sql_leer(3), sql_leer(9), sql_leer(10), tipo)
                End While
                sql_conexion.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the amounts typed for the selected pending row. It records them as an assignment to a
    ''' production batch, or as waste when ChkDesecho is checked, then subtracts them from that
    ''' detail row and reloads the grids.
    ''' </summary>
    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        ' With no pending rows the click does nothing. Otherwise CurrentRow is taken as the row
        ' the amounts belong to.
        If Datos_Reprocesos2.RowCount > 0 Then
            Dim cantidad, cantidad_vieja As Decimal
            Dim lote, nombre_producto, presentacion As String
            Dim auxId_reproceso As Integer
            Dim kg_Nuevo, VAR_KG_NUEVO, VAR_KG_NUEVO_pz As Decimal
            Dim Count As Integer
            Dim min_totalempaque As Decimal
            Dim Id_reproceso2 As Integer
            Dim pzas As Integer
            Dim libras As Decimal
            Dim Folio As Integer

            cantidad = 0
            cantidad_vieja = 0
            lote = ""
            nombre_producto = ""
            presentacion = ""
            auxId_reproceso = 0
            kg_Nuevo = 0
            VAR_KG_NUEVO = 0
            VAR_KG_NUEVO_pz = 0
            Count = 0
            min_totalempaque = 0
            Id_reproceso2 = 0
            pzas = 0
            libras = 0
            ' Implicit conversion of the label text, so LblBatch.Text must hold the numeric
            ' production folio.
            Folio = LblBatch.Text
            ' Columns 5, 6 and 0 of the pending grid hold remaining pounds, remaining pieces and
            ' the detail id, in the order formato_reprocesos2 defines.
            kg_Nuevo = Datos_Reprocesos2.Item(5, Datos_Reprocesos2.CurrentRow.Index).Value
            pzas = Datos_Reprocesos2.Item(6, Datos_Reprocesos2.CurrentRow.Index).Value
            Id_reproceso2 = Datos_Reprocesos2.Item(0, Datos_Reprocesos2.CurrentRow.Index).Value
            ' The unchecked path assigns to a batch and needs a chosen lot. The checked path
            ' records waste and needs a typed motive instead.
            If ChkDesecho.Checked = False Then
                ' Pounds, pieces, motive and lot are all required. If any is empty the click does
                ' nothing and shows no message.
                If txtcantidad.Text <> "" And txtpzas.Text <> "" And Txtmotivo.Text <> "" And CmbLote.Text <> "" Then
                    ' The implicit conversion follows the current culture. Non-numeric text throws
                    ' here, before anything is written.
                    Dim libras_capturadas As Decimal = txtcantidad.Text
                    ' CInt rounds half to even, so 4.5 pieces becomes 4 and 5.5 becomes 6. The
                    ' INSERT converts the same box again, with the same rounding.
                    Dim piezas_capturadas As Decimal = CInt(txtpzas.Text)
                    ' Both captured quantities must fit within what the selected row still has.
                    ' Example: a row with 120.5 lbs and 10 pieces left accepts 50 lbs and 4 pieces
                    ' and keeps 70.5 and 6. Once pounds reach 0 the row leaves the pending grid,
                    ' because its queries keep only LibrasFaltantes > 0, even if pieces remain.
                    If libras_capturadas <= kg_Nuevo And piezas_capturadas <= pzas Then
                        VAR_KG_NUEVO = kg_Nuevo - libras_capturadas
                        VAR_KG_NUEVO_pz = pzas - piezas_capturadas

                        Dim sql_conexion2 As New SqlConnection
                        sql_conexion2.ConnectionString = conection
                        sql_conexion2.Open()
                        ' Looks up a catalog product by a fixed name and stores the first column
                        ' of the last matching row in IProducto. With no match, IProducto keeps
                        ' its earlier value.
                        Dim sql2 As SqlCommand = New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = 'AGUACATE HASS'", sql_conexion2)
                        Dim sql_leer2 As SqlDataReader = sql2.ExecuteReader()
                        While sql_leer2.Read()
                            IProducto = sql_leer2(0)
                        End While
                        sql_conexion2.Close()

                        Dim sql_conexion As New SqlConnection
                        sql_conexion.ConnectionString = conection
                        sql_conexion.Open()
                        ' The new row is tied to the selected detail row by Id_reproceso2 and to
                        ' the folio in LblBatch. The pounds and pieces written are the same values
                        ' just checked against the remaining amounts.
                        Dim sql_comando As SqlCommand = New SqlCommand("INSERT INTO Reproceso_AgregadoReproceso2(Id_Detalletraspaso, Id_FolioProduccion, " &
                                                                       "Libras,  Piezas, OrigenReproceso,No_Lote,Id_DetallePresentacionProduccion) " &
                                                                       " VALUES (" & Id_reproceso2 & "," & Folio & ", " & libras_capturadas & ", " &
                                                                       CInt(txtpzas.Text) & ",@Motivo,@Lote,@IdMezcladora)", sql_conexion)
                        ' In this path the motive box is disabled and holds the TIPO value copied
                        ' from the pending grid on row click. That value is stored as
                        ' OrigenReproceso.
                        sql_comando.Parameters.AddWithValue("@Motivo", Txtmotivo.Text)
                        ' The chosen batch number is stored as No_Lote. It comes back in the LOTE
                        ' ASIGNADO column of the assigned grid.
                        sql_comando.Parameters.AddWithValue("@Lote", CmbLote.Text)
                        ' LblIdMezcladora is set by CmbLote_SelectedIndexChanged. It stays "-" if
                        ' no production row matched the chosen lot.
                        sql_comando.Parameters.AddWithValue("@IdMezcladora", LblIdMezcladora.Text)
                        sql_comando.ExecuteNonQuery()
                        sql_conexion.Close()

                        ' Both assigned and waste grids are reloaded so their totals include the
                        ' new row.
                        consulta_reprocesoAGREGADO2()
                        consulta_DesechoreprocesoAGREGADO2()

                        Dim var_sumalibras As Decimal = 0
                        ' Sums column 3 of the reloaded assigned grid. This is the same pounds
                        ' total that consulta_reprocesoAGREGADO2 already wrote to LblLibras.
                        For Each row As DataGridViewRow In Datos_ReprocesoAgregado2.Rows
                            var_sumalibras = Datos_ReprocesoAgregado2.Item(3, row.Index).Value + var_sumalibras
                        Next

                        'UPDATE
                        Dim sql_conexionU As New SqlConnection
                        sql_conexionU.ConnectionString = conection
                        sql_conexionU.Open()
                        ' Subtracts the captured amounts in SQL from the values stored now.
                        Dim sql_comandoU As SqlCommand = New SqlCommand("UPDATE Detalle_TraspasosPTReproceso2 SET PiezasFaltantes  = PiezasFaltantes - " & piezas_capturadas & "," &
                                                                        " LibrasFaltantes  = LibrasFaltantes - " & libras_capturadas & " where Id_DetalleTraspaso = " & Id_reproceso2 & "", sql_conexionU)
                        sql_comandoU.ExecuteNonQuery()
                        sql_conexionU.Close()

                        ' Reloading drops the row from the pending grid once its pounds reach 0.
                        consulta_reprocesos2()

                        txtcantidad.Text = ""
                        txtpzas.Text = ""
                        Txtmotivo.Text = ""
                        ' Resetting the formula, lot and mixer fields means a pending row has to
                        ' be clicked again before the next assignment.
                        LblFormula.Text = "-"
                        LblIdMezcladora.Text = "-"
                        ' When the date differs from today, setting the picker raises
                        ' DTPFechaLote_ValueChanged. That reloads lots for formula "-", and the
                        ' next line clears the list anyway.
                        DTPFechaLote.Value = Today()
                        CmbLote.Items.Clear()
                        CmbLote.SelectedIndex = -1
                        ' With the three inputs now empty, the lot pickers are disabled until the
                        ' next row click fills the boxes again.
                        BloquearLote()
                        MsgBox("Informacion guardada correctamente")
                    Else
                        ' Nothing is written, and the typed values stay in place so they can be
                        ' corrected.
                        MsgBox("La cantidad es mayor a la existencias, favor de verificar", MsgBoxStyle.Critical)
                    End If
                End If

            ElseIf ChkDesecho.Checked = True Then

                ' A waste entry needs no lot, only pounds, pieces and a motive. Here the motive is
                ' typed by the user, since checking ChkDesecho enables the box.
                If txtcantidad.Text <> "" And txtpzas.Text <> "" And Txtmotivo.Text <> "" Then
                    ' Uses the same culture-dependent pounds conversion and half-to-even pieces
                    ' rounding as the assignment path.
                    Dim libras_capturadas As Decimal = txtcantidad.Text
                    Dim piezas_capturadas As Decimal = CInt(txtpzas.Text)
                    ' Waste is capped by the same remaining pounds and pieces check as an
                    ' assignment. Example: with 30 lbs left, typing 30 passes and typing 30.01 is
                    ' refused.
                    If libras_capturadas <= kg_Nuevo And piezas_capturadas <= pzas Then
                        VAR_KG_NUEVO = kg_Nuevo - libras_capturadas
                        VAR_KG_NUEVO_pz = pzas - piezas_capturadas

                        Dim sql_conexion2 As New SqlConnection
                        sql_conexion2.ConnectionString = conection
                        sql_conexion2.Open()
                        Dim sql2 As SqlCommand = New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = 'AGUACATE HASS'", sql_conexion2)
                        Dim sql_leer2 As SqlDataReader = sql2.ExecuteReader()
                        While sql_leer2.Read()
                            IProducto = sql_leer2(0)
                        End While
                        sql_conexion2.Close()

                        Dim sql_conexion As New SqlConnection
                        sql_conexion.ConnectionString = conection
                        sql_conexion.Open()
                        ' A waste row stores only the detail id, folio, amounts and motive. No
                        ' batch number or production detail id is recorded.
                        Dim sql_comando As SqlCommand = New SqlCommand("INSERT INTO Desecho_AgregadoReproceso2(Id_Detalletraspaso, Id_FolioProduccion, Libras,  " &
                                                                       "Piezas, MotivoDesecho) VALUES (" & Id_reproceso2 & "," & Folio & ", " & libras_capturadas & ", " &
                                                                       "" & CInt(txtpzas.Text) & ",@Motivo)", sql_conexion)
                        sql_comando.Parameters.AddWithValue("@Motivo", Txtmotivo.Text)
                        sql_comando.ExecuteNonQuery()
                        sql_conexion.Close()

                        consulta_reprocesoAGREGADO2()
                        consulta_DesechoreprocesoAGREGADO2()

                        Dim var_sumalibras As Decimal = 0
                        For Each row As DataGridViewRow In Datos_ReprocesoAgregado2.Rows
                            var_sumalibras = Datos_ReprocesoAgregado2.Item(3, row.Index).Value + var_sumalibras
                        Next

                        'UPDATE
                        Dim sql_conexionU As New SqlConnection
                        sql_conexionU.ConnectionString = conection
                        sql_conexionU.Open()
                        ' Waste reduces the detail row exactly as an assignment does, so both
                        ' kinds of entry draw from the same remaining amounts.
                        Dim sql_comandoU As SqlCommand = New SqlCommand("UPDATE Detalle_TraspasosPTReproceso2 SET PiezasFaltantes  = PiezasFaltantes - " & piezas_capturadas & "," &
                                                                        " LibrasFaltantes  = LibrasFaltantes - " & libras_capturadas & " where Id_DetalleTraspaso = " & Id_reproceso2 & "", sql_conexionU)
                        sql_comandoU.ExecuteNonQuery()
                        sql_conexionU.Close()

                        ' The reload drops the row from the pending list if this waste used up its
                        ' pounds.
                        consulta_reprocesos2()

                        ' Unlike the assignment path, the formula, lot and mixer fields are left
                        ' as they are.
                        txtcantidad.Text = ""
                        txtpzas.Text = ""
                        Txtmotivo.Text = ""

                        MsgBox("Informacion guardada correctamente")
                    Else
                        ' Nothing is saved, and the inputs are kept for correction.
                        MsgBox("La cantidad es mayor a la existencias, favor de verificar", MsgBoxStyle.Critical)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Undoes the selected assignment or waste entry. It reads the detail row's current remaining
    ''' amounts and adds the entry's pounds and pieces back. It then writes those totals, deletes
    ''' the entry and reloads all three grids.
    ''' </summary>
    Private Sub BtnQuitar_Click(sender As Object, e As EventArgs) Handles BtnQuitar.Click
        Dim VAR_SumaTotal As Decimal = 0
        Dim VAR_KG_NUEVO As Decimal = 0
        Dim VAR_KG_viejo As Decimal = 0
        Dim lote As String = ""
        Dim folioBatch As String = ""
        Dim MotivoDesecho As String = ""
        Dim Folio As Integer = 0
        Dim masBalanza As Decimal = 0
        Dim Variable_Masbalanza As Decimal = 0
        Dim Count As Integer = 0
        Dim masbalanza_pzas As Integer = 0
        Dim Variable_Masbalanzadb As Decimal = 0
        Dim LIBRAS As Decimal = 0

        ' ChkDesecho chooses which list a removal works on: unchecked removes from the assigned
        ' grid, checked from the waste grid. Both give the quantities back to the same detail row.
        If ChkDesecho.Checked = False Then
            ' With no entries listed the click does nothing and shows no message.
            If Datos_ReprocesoAgregado2.RowCount > 0 Then
                Dim id_detalletraspaso As Integer
                Dim Id_Reproceso2Agregado As Integer
                Dim origen As String

                folioBatch = FrmBatch.LblFolio.Text
                ' Columns 0 and 1 are the hidden assignment id and detail id. Columns 3 and 4 hold
                ' the pounds and pieces to give back.
                lote = Datos_ReprocesoAgregado2.Item(2, Datos_ReprocesoAgregado2.CurrentRow.Index).Value
                masBalanza = Datos_ReprocesoAgregado2.Item(3, Datos_ReprocesoAgregado2.CurrentRow.Index).Value
                masbalanza_pzas = Datos_ReprocesoAgregado2.Item(4, Datos_ReprocesoAgregado2.CurrentRow.Index).Value
                id_detalletraspaso = Datos_ReprocesoAgregado2.Item(1, Datos_ReprocesoAgregado2.CurrentRow.Index).Value
                Id_Reproceso2Agregado = Datos_ReprocesoAgregado2.Item(0, Datos_ReprocesoAgregado2.CurrentRow.Index).Value
                ' Column 5 of the assigned grid is OrigenReproceso, the type text saved with the
                ' assignment.
                origen = Datos_ReprocesoAgregado2.Item(5, Datos_ReprocesoAgregado2.CurrentRow.Index).Value

                Dim sql_conexionU As New SqlConnection
                sql_conexionU.ConnectionString = conection
                sql_conexionU.Open()
                ' The remaining quantities come from the database, not from Datos_Reprocesos2,
                ' because a row whose pounds reached 0 is no longer listed in that grid.
                Dim sql_comandoU As SqlCommand = New SqlCommand("SELECT * FROM Detalle_TraspasosPTReproceso2 where Id_Detalletraspaso = " & id_detalletraspaso & "", sql_conexionU)
                Dim sql_leerU As SqlDataReader = sql_comandoU.ExecuteReader()
                ' With several rows matching the id, the last one read sets both sums.
                While sql_leerU.Read()
                    ' Ordinal 9 of the detail row is its remaining pounds and 10 its remaining
                    ' pieces, the same ordinals the pending grid shows as LBS and PZAS. Example:
                    ' with 70.5 lbs and 6 pieces left, removing an assignment of 50 lbs and 4
                    ' pieces writes back 120.5 and 10.
                    VAR_KG_NUEVO = sql_leerU(9) + masBalanza
                    VAR_KG_viejo = sql_leerU(10) + masbalanza_pzas
                End While
                sql_conexionU.Close()

                ' BtnAgregar_Click subtracts inside SQL. Here, by contrast, absolute values are
                ' written, computed from the read just before.
                Dim sql_conexionUP As New SqlConnection
                sql_conexionUP.ConnectionString = conection
                sql_conexionUP.Open()
                ' If no detail row matched, both sums stay 0 and this update matches no row, so
                ' only the delete below takes effect.
                Dim sql_comandoUP As SqlCommand = New SqlCommand("UPDATE  Detalle_TraspasosPTReproceso2 SET piezasfaltantes = " & VAR_KG_viejo & ",   " &
                                                                "LibrasFaltantes = " & VAR_KG_NUEVO & "  where Id_Detalletraspaso = " & id_detalletraspaso & "", sql_conexionUP)
                sql_comandoUP.ExecuteNonQuery()
                sql_conexionUP.Close()


                Dim conect As New SqlConnection
                conect.ConnectionString = conection
                conect.Open()
                ' Deletes by the hidden assignment id from column 0. Only the selected entry is
                ' removed, even when several entries share the same detail row and amounts.
                Dim comando As SqlCommand = New SqlCommand("DELETE FROM  Reproceso_AgregadoReproceso2 WHERE " &
                                                           "Id_Reproceso2Agregado = " & Id_Reproceso2Agregado & "", conect)
                comando.ExecuteNonQuery()
                conect.Close()

                ' The restored row reappears in the pending grid once its pounds are above 0
                ' again. Example: a detail row used up at 0 lbs comes back with 50 lbs after a
                ' 50-lb assignment is removed.
                consulta_reprocesos2()
                consulta_reprocesoAGREGADO2()
                consulta_DesechoreprocesoAGREGADO2()

                Dim var_sumalibras As Decimal = 0
                For Each row As DataGridViewRow In Datos_ReprocesoAgregado2.Rows
                    var_sumalibras = Datos_ReprocesoAgregado2.Item(3, row.Index).Value + var_sumalibras
                Next
                MsgBox("Informacion guardada correctamente")
            End If
        ElseIf (ChkDesecho.Checked = True) Then
            If Datos_DesechoReproceso2.RowCount > 0 Then
                Dim id_detalletraspaso As Integer
                Dim Id_Reproceso2Agregado As Integer
                Dim origen As String

                folioBatch = FrmBatch.LblFolio.Text
                ' The waste grid is read at the same column positions as the assigned grid. Here
                ' column 5 is MotivoDesecho.
                lote = Datos_DesechoReproceso2.Item(2, Datos_DesechoReproceso2.CurrentRow.Index).Value
                masBalanza = Datos_DesechoReproceso2.Item(3, Datos_DesechoReproceso2.CurrentRow.Index).Value
                masbalanza_pzas = Datos_DesechoReproceso2.Item(4, Datos_DesechoReproceso2.CurrentRow.Index).Value
                id_detalletraspaso = Datos_DesechoReproceso2.Item(1, Datos_DesechoReproceso2.CurrentRow.Index).Value
                Id_Reproceso2Agregado = Datos_DesechoReproceso2.Item(0, Datos_DesechoReproceso2.CurrentRow.Index).Value
                origen = Datos_DesechoReproceso2.Item(5, Datos_DesechoReproceso2.CurrentRow.Index).Value

                Dim sql_conexionU As New SqlConnection
                sql_conexionU.ConnectionString = conection
                sql_conexionU.Open()
                Dim sql_comandoU As SqlCommand = New SqlCommand("SELECT * FROM Detalle_TraspasosPTReproceso2 where Id_Detalletraspaso = " & id_detalletraspaso & "", sql_conexionU)
                Dim sql_leerU As SqlDataReader = sql_comandoU.ExecuteReader()
                While sql_leerU.Read()
                    ' Adds the waste pounds and pieces back to the stored remaining amounts, as
                    ' the assignment branch does.
                    VAR_KG_NUEVO = sql_leerU(9) + masBalanza
                    VAR_KG_viejo = sql_leerU(10) + masbalanza_pzas
                End While
                sql_conexionU.Close()

                Dim sql_conexionUP As New SqlConnection
                sql_conexionUP.ConnectionString = conection
                sql_conexionUP.Open()
                Dim sql_comandoUP As SqlCommand = New SqlCommand("UPDATE  Detalle_TraspasosPTReproceso2 SET piezasfaltantes = " & VAR_KG_viejo & ",   " &
                                                                "LibrasFaltantes = " & VAR_KG_NUEVO & "  where Id_Detalletraspaso = " & id_detalletraspaso & "", sql_conexionUP)
                sql_comandoUP.ExecuteNonQuery()
                sql_conexionUP.Close()

                Dim conect As New SqlConnection
                conect.ConnectionString = conection
                conect.Open()
                ' Column 0 of the waste grid holds Id_DesechoReproceso2Agregado, which was read
                ' into Id_Reproceso2Agregado above.
                Dim comando As SqlCommand = New SqlCommand("DELETE FROM  Desecho_AgregadoReproceso2 WHERE " &
                                                           "Id_DesechoReproceso2Agregado = " & Id_Reproceso2Agregado & "", conect)
                comando.ExecuteNonQuery()
                conect.Close()

                ' Reloading all three grids shows the restored amounts and the reduced waste
                ' totals.
                consulta_reprocesos2()
                consulta_reprocesoAGREGADO2()
                consulta_DesechoreprocesoAGREGADO2()

                Dim var_sumalibras As Decimal = 0
                For Each row As DataGridViewRow In Datos_ReprocesoAgregado2.Rows
                    var_sumalibras = Datos_ReprocesoAgregado2.Item(3, row.Index).Value + var_sumalibras
                Next
                MsgBox("Informacion guardada correctamente")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clicking a pending row copies all of its remaining pounds and pieces as the starting
    ''' amounts, its type into the motive box and its formula into LblFormula. Lower the amounts for
    ''' a partial assignment.
    ''' </summary>
    Private Sub Datos_Reprocesos2_Click(sender As Object, e As EventArgs) Handles Datos_Reprocesos2.Click
        If Datos_Reprocesos2.RowCount > 0 Then
            ' Uses CurrentRow, so a click on a header or an empty area still acts on the row that
            ' was already current.
            txtcantidad.Text = Datos_Reprocesos2.Item(5, Datos_Reprocesos2.CurrentRow.Index).Value
            txtpzas.Text = Datos_Reprocesos2.Item(6, Datos_Reprocesos2.CurrentRow.Index).Value
            ' The type text fills the motive box even in waste mode, where the box is enabled and
            ' can be overwritten before saving.
            Txtmotivo.Text = Datos_Reprocesos2.Item(7, Datos_Reprocesos2.CurrentRow.Index).Value
            ' LblFormula becomes the @Formula value for both lot queries, in LLenarComboLote and
            ' CmbLote_SelectedIndexChanged.
            LblFormula.Text = Datos_Reprocesos2.Item(3, Datos_Reprocesos2.CurrentRow.Index).Value
            ' With all three boxes filled this enables the lot pickers. The next call then loads
            ' the batches for the new formula.
            BloquearLote()
            LLenarComboLote()
            Txtmotivo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Both closing events reload every list and grid, so closing needs a reachable database and a
    ''' numeric LblBatch.Text.
    ''' </summary>
    Private Sub FrmAdicionReproceso2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        LimpiarFiltros()
    End Sub

    ''' <summary>
    ''' Runs after FormClosing, so one close reloads everything twice.
    ''' </summary>
    Private Sub FrmAdicionReproceso2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        LimpiarFiltros()
    End Sub

    Private Sub ChkHabilitar_CheckedChanged(sender As Object, e As EventArgs) Handles ChkHabilitar.CheckedChanged
        ' The picker is usable only while the date filter is on. LLenarComboFormula and
        ' BtnBuscar_Click read the same check box to decide whether to filter by date.
        If ChkHabilitar.Checked = True Then
            DTPFechaBusquedaFiltros.Enabled = True
        Else
            DTPFechaBusquedaFiltros.Enabled = False
        End If
        LLenarComboFormula()
    End Sub

    ''' <summary>
    ''' Unchecking also clears the quantities, so a waste entry in progress is not carried into an
    ''' assignment. ChkDesecho starts hidden in the designer.
    ''' </summary>
    Private Sub ChkDesecho_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDesecho.CheckedChanged
        If ChkDesecho.Checked = True Then
            ' Checking does not clear the boxes, so the type text copied by a row click stays in
            ' the motive box until the user replaces it.
            Txtmotivo.Enabled = True
        ElseIf ChkDesecho.Checked = False Then
            Txtmotivo.Enabled = False
            Txtmotivo.Text = ""
            txtcantidad.Text = ""
            txtpzas.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Changing the lot date reloads batches for the current formula. LimpiarFiltros and
    ''' BtnAgregar_Click set this picker, so they can trigger this handler as well.
    ''' </summary>
    Private Sub DTPFechaLote_ValueChanged(sender As Object, e As EventArgs) Handles DTPFechaLote.ValueChanged
        LLenarComboLote()
    End Sub

    ''' <summary>
    ''' Looks up the production detail id for the chosen batch and shows it in LblIdMezcladora.
    ''' BtnAgregar_Click saves that label as Id_DetallePresentacionProduccion.
    ''' </summary>
    Private Sub CmbLote_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbLote.SelectedIndexChanged
        Dim FechaLote As String = ""
        FechaLote = Format(DTPFechaLote.Value, "yyyy-MM-dd")
        ' Same radio-button rule as LLenarComboLote, read again so the lookup uses the process
        ' type selected when the batch is picked.
        With FrmProduccionEnvasado
            If .RadioButtonProduccion.Checked = True Then
                Tipo_Proceso = "PRODUCCION"
            ElseIf .RadioButtonID.Checked = True Then
                Tipo_Proceso = "I+D"
            End If
        End With
        Try
            Dim conect As New SqlConnection
            conect.ConnectionString = conection
            conect.Open()
            ' Matches on date, formula, batch number and process type. With several matches
            ' LblIdMezcladora ends with the last one read; with none it keeps its previous text.
            Dim cmd As SqlCommand = New SqlCommand(" select DPP.Id_DetallePresentacionProduccion from Produccion P  inner join Detalle_PresentacionesProduccion DPP on " &
                                                   "P.Folio_Produccion=DPP.Id_Produccion  WHERE P.Fecha_Produccion = '" & FechaLote & "' AND " &
                                                   "DPP.Formula = @Formula  AND DPP.No_Batch = @Lote and Tipo_Proceso = '" & Tipo_Proceso & "' ", conect)
            cmd.Parameters.AddWithValue("@Formula", LblFormula.Text)
            ' CmbLote.Text holds the batch just selected and is matched exactly against No_Batch.
            cmd.Parameters.AddWithValue("@Lote", CmbLote.Text)
            Dim reader As SqlDataReader = cmd.ExecuteReader()

            While reader.Read()
                ' The id is shown as text and is passed back as the @IdMezcladora parameter when
                ' the assignment is saved.
                LblIdMezcladora.Text = reader(0)

            End While
            conect.Close()
        Catch ex As Exception
            ' Unlike the list loaders, a failure here resets the label and shows the error text.
            LblIdMezcladora.Text = "-"
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The lot pickers are enabled only when pounds, pieces and motive all have text. This is
    ''' evaluated only when called, not on each text change, so typing into the boxes does not
    ''' enable them by itself.
    ''' </summary>
    Private Sub BloquearLote()
        ' Only the three inputs are checked here, not CmbLote. An empty lot is refused later by
        ' BtnAgregar_Click in the assignment path.
        If txtcantidad.Text <> "" And txtpzas.Text <> "" And Txtmotivo.Text <> "" Then
            DTPFechaLote.Enabled = True
            CmbLote.Enabled = True
        Else
            ' Disabled pickers keep their value and items. They are unavailable until a row click
            ' fills all three inputs.
            DTPFechaLote.Enabled = False
            CmbLote.Enabled = False
        End If
    End Sub

End Class
