' Manages one production's lab readings in this form: a detail's fields, its pH, salt and piece
' (TROZO) values, and its Baader rows. Each method opens its own SqlConnection from the shared
' conection string, runs one command and closes it. Double-clicking a detail row sets
' idDetalleProduccion and idRelacion, and every later read or write depends on them. Writes then
' call SeedFQData, SeedBaaderData or SeedProduccionData so the grids show the new data. Baader
' rows depend on idProduccion only, not on the selected detail.
Imports System.Data.SqlClient

Partial Public Class LAB_FisicoQuimico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the readings for one Tipo that belong to the current detail or to details linked to it
    ''' in the same production. A detail is linked when its NoRegistro equals idRelacion, or when
    ''' its Relacion equals the current detail's NoRegistro. NoAjuste numbers rows in ascending
    ''' IdRegistro while the rows are returned newest first: IdRegistro 10, 12 and 15 appear as 15
    ''' (3), 12 (2) and 10 (1).
    ''' </summary>
    Public Sub SeedFQData(tipo As String)
        Dim conn = New SqlConnection
        conn.ConnectionString = conection
        conn.Open()
        Dim cmd = New SqlCommand(
            "
            SELECT 
                IdRegistro,
                ROW_NUMBER() OVER (ORDER BY IdRegistro) AS NoAjuste,
                Valor,
                Tipo
            FROM LAB_FisicoQuimico FQ
            INNER JOIN LAB_DetalleProduccion DP ON DP.IdDetalleProduccion = FQ.Id_DetallePresentacionProduccion
            WHERE 
                (Id_DetallePresentacionProduccion = @idDetalleProduccion 
                       OR (IdProduccion = @idProduccion AND NoRegistro = @idRelacion)
    OR (IdProduccion = @idProduccion AND Relacion = (SELECT NoRegistro FROM LAB_DetalleProduccion WHERE IdDetalleProduccion = @idDetalleProduccion))

                )
                AND Tipo = @tipo
            ORDER BY IdRegistro DESC
        ", conn)
        ' This is always the detail id itself; @idRelacion below gets the raw relation.
        cmd.Parameters.AddWithValue("@idDetalleProduccion", Me.idDetalleProduccion)
        cmd.Parameters.AddWithValue("@idProduccion", Me.idProduccion)
        cmd.Parameters.AddWithValue("@tipo", tipo)
        ' idRelacion must be set before this runs. The double-click handler sets it before it
        ' calls this method.
        cmd.Parameters.AddWithValue("@idRelacion", idRelacion)
        Dim adapter = New SqlDataAdapter(cmd)
        Dim table = New DataTable
        adapter.Fill(table)
        ' Each format routine runs before its grid is bound. Any tipo other than these three fills
        ' the table but binds it to no grid.
        Select Case tipo
            Case "PH"
                formato_ph()
                dgvPh.DataSource = table
            Case "SAL"
                formato_sal()
                dgvSal.DataSource = table
            Case "TROZO"
                formato_trozo()
                dgvTrozo.DataSource = table
        End Select
        conn.Close()
    End Sub

    ''' <summary>
    ''' Loads every Baader row of the current production, whatever detail is selected.
    ''' </summary>
    Public Sub SeedBaaderData()
        formato_Baader()
        Dim conn = New SqlConnection
        conn.ConnectionString = conection
        conn.Open()
        ' Style 108 gives hh:mi:ss, and VARCHAR(5) keeps only hh:mi, so 14:35:20 shows as "14:35".
        Dim cmd = New SqlCommand(
            "
            SELECT 
                IdBaader,
                CONVERT(VARCHAR(5), Hora, 108) AS Hora,
	            Ph1,
	            Temperatura1,
	            MateriaSeca1,
	            MateriaIntrinseca1,
	            Ph2,
	            Temperatura2,
	            MateriaSeca2,
	            MateriaIntrinseca2
            FROM LAB_Baader
            WHERE 
                Id_Produccion = @Id_Produccion 
            ORDER BY Hora
        ", conn)
        cmd.Parameters.AddWithValue("@Id_Produccion", Me.idProduccion)

        Dim adapter = New SqlDataAdapter(cmd)
        Dim table = New DataTable
        adapter.Fill(table)
        dgvBaader.DataSource = table
        conn.Close()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the production-level averages typed in txtFirmeza and txtTemperatura to
    ''' LAB_Produccion.
    ''' </summary>
    Private Sub btnGuardarPromedios_Click(sender As Object, e As EventArgs)
        Dim conn = New SqlConnection
        conn.ConnectionString = conection
        conn.Open()
        Dim cmd = New SqlCommand(
            "
            UPDATE LAB_Produccion SET
                FirmezaPromedio = @firmeza,
                TemperaturaPromedio = @temperatura
            WHERE IdProduccion = @idProduccion
        ", conn)
        cmd.Parameters.AddWithValue("@firmeza", ConvertirADecimal(txtFirmeza.Text))
        cmd.Parameters.AddWithValue("@temperatura", ConvertirADecimal(txtTemperatura.Text))
        cmd.Parameters.AddWithValue("@idProduccion", Me.idProduccion)
        cmd.ExecuteNonQuery()
        conn.Close()
        ' This method only ever sets the flag to True, after the update has run.
        Me.promedioModificado = True
        MessageBox.Show("Información Guardada")
    End Sub

    Private Sub DatosProduccion_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosProduccion.CellDoubleClick

        ' Clicks on a header have index -1 and are ignored, so only a real cell loads a detail.
        If (e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0) Then
            ' The row values come from CurrentRow, the row that the double-click made current.
            idDetalleProduccion = CType(Me.DatosProduccion.Item("IdDetalleProduccion", Me.DatosProduccion.CurrentRow.Index).Value, Integer)
            Dim NoRegistro As Object = Me.DatosProduccion.Item("NoRegistro", Me.DatosProduccion.CurrentRow.Index).Value
            ' Stored in idRelacion, which SeedFQData, BtnGuardar_Click, InsertFQ and DeleteFQ all
            ' pass as @idRelacion.
            idRelacion = ConvertirAEntero(Me.DatosProduccion.Item("Relacion", Me.DatosProduccion.CurrentRow.Index).Value).Value
            lblIdDetalleProduccion.Text = NoRegistro.ToString
            Dim Lote As Integer = CType(Me.DatosProduccion.Item("Lote", Me.DatosProduccion.CurrentRow.Index).Value, Integer)
            Dim Presentacion As String = Convert.ToString(Me.DatosProduccion.Item("Presentacion", Me.DatosProduccion.CurrentRow.Index).Value)
            lblLote.Text = Lote.ToString
            lblPresentacion.Text = Presentacion

            Dim rawHoraInicio As Object = DatosProduccion.Item("HoraInicioFQ", Me.DatosProduccion.CurrentRow.Index).Value
            ' A missing start time falls back to the current time, as the end time does below.
            If IsDBNull(rawHoraInicio) OrElse rawHoraInicio Is Nothing Then
                Me.dtpInicio.Value = Date.Now
            Else
                Me.dtpInicio.Value = Convert.ToDateTime(rawHoraInicio)
            End If
            ' A detail with no end time shows the current time.
            Dim rawHoraFin As Object = DatosProduccion.Item("HoraFinFQ", Me.DatosProduccion.CurrentRow.Index).Value
            If (Not IsDBNull(rawHoraFin)) AndAlso (rawHoraFin IsNot Nothing) Then
                Me.dtpFin.Value = Convert.ToDateTime(rawHoraFin)
            Else
                Me.dtpFin.Value = Date.Now
            End If
            Me.txtTiempoTotal.Text = Convert.ToString(Me.DatosProduccion.Item("TiempoTotal", Me.DatosProduccion.CurrentRow.Index).Value)
            Me.txtViscosidad.Text = Convert.ToString(Me.DatosProduccion.Item("Viscosidad", Me.DatosProduccion.CurrentRow.Index).Value)
            Me.txtTupo.Text = Convert.ToString(Me.DatosProduccion.Item("Tupo", Me.DatosProduccion.CurrentRow.Index).Value)
            Me.txtCascara.Text = Convert.ToString(Me.DatosProduccion.Item("Cascara", Me.DatosProduccion.CurrentRow.Index).Value)
            Me.txtSemilla.Text = Convert.ToString(Me.DatosProduccion.Item("Semilla", Me.DatosProduccion.CurrentRow.Index).Value)
            Me.txtAceite.Text = Convert.ToString(Me.DatosProduccion.Item("Aceite", Me.DatosProduccion.CurrentRow.Index).Value)
            Me.txtMseca.Text = Convert.ToString(Me.DatosProduccion.Item("MateriaSeca", Me.DatosProduccion.CurrentRow.Index).Value)
            Me.txtObservaciones.Text = Convert.ToString(Me.DatosProduccion.Item("Observaciones", Me.DatosProduccion.CurrentRow.Index).Value)

            ' Each checkbox is ticked only when its column text is exactly "OK". A DBNull value
            ' turns into an empty string and leaves the box unticked.
            Me.chkApariencia.Checked = DatosProduccion.Item("Apariencia", Me.DatosProduccion.CurrentRow.Index).Value.ToString() = "OK"
            Me.chkOlor.Checked = DatosProduccion.Item("Olor", Me.DatosProduccion.CurrentRow.Index).Value.ToString() = "OK"
            Me.chkTextura.Checked = DatosProduccion.Item("Textura", Me.DatosProduccion.CurrentRow.Index).Value.ToString() = "OK"
            Me.chkSabor.Checked = DatosProduccion.Item("Sabor", Me.DatosProduccion.CurrentRow.Index).Value.ToString() = "OK"

            ' Mezcladora is matched as a string item, while the presentation combo is matched by
            ' its IdPresentacion value.
            Me.cmbMezcladora.SelectedItem = DatosProduccion.Item("Mezcladora", Me.DatosProduccion.CurrentRow.Index).Value.ToString()
            Me.cmbPresentacion.SelectedValue = DatosProduccion.Item("IdPresentacion", Me.DatosProduccion.CurrentRow.Index).Value
            Me.txtLote.Text = Convert.ToString(Me.DatosProduccion.Item("Lote", Me.DatosProduccion.CurrentRow.Index).Value)
            Me.txtRelacion.Text = Convert.ToString(Me.DatosProduccion.Item("Relacion", Me.DatosProduccion.CurrentRow.Index).Value)

            ' These calls must follow the assignments above, because SeedFQData reads
            ' idDetalleProduccion and idRelacion.
            SeedFQData("SAL")
            SeedFQData("PH")
            SeedFQData("TROZO")

            ' Puts the form in edit mode for the loaded detail: editing and starting a new detail
            ' are offered, while adding and deleting are hidden.
            Me.btnEditarDetalle.Visible = True
            Me.btnNuevoDetalle.Visible = True
            Me.btnAgregarDetalle.Visible = False
            Me.btnEliminarDetalle.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Writes the detail fields back to the database. It needs a detail chosen by double-click
    ''' first; idDetalleProduccion 0 means no detail is chosen.
    ''' </summary>
    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        If Me.idDetalleProduccion <> 0 Then
            Dim conn = New SqlConnection
            conn.ConnectionString = conection
            conn.Open()

            ' The same three-way match as in SeedFQData applies here, so linked details in this
            ' production get the same values. As in the read, this match uses the detail id
            ' itself, not the relation number.
            Dim cmd = New SqlCommand(
                "
            UPDATE LAB_DetalleProduccion SET
                Viscosidad = @viscosidad,
                Apariencia = @apariencia,
                Olor = @olor,
                Sabor = @sabor,
                Textura = @textura,
                HoraInicioFQ = @horaInicio,
                HoraFinFQ = @horaFin,
                Tupo = @tupo,
                Cascara = @cascara,
                Semilla = @semilla,
                Observaciones = @observaciones,
                Aceite = @aceite,
                MateriaSeca = @materiaSeca,
                Mezcladora = @mezcladora
            WHERE IdDetalleProduccion = @idDetalleProduccion
            OR (IdProduccion = @idProduccion AND NoRegistro = @idRelacion)
            OR (IdProduccion = @idProduccion AND Relacion = (SELECT NoRegistro FROM LAB_DetalleProduccion WHERE IdDetalleProduccion = @idDetalleProduccion))
        ", conn)

            cmd.Parameters.AddWithValue("@viscosidad", ConvertirADecimal(txtViscosidad.Text))
            ' The four checkboxes are sent as Boolean values, not as the "OK" text that the load
            ' step compares against.
            cmd.Parameters.AddWithValue("@apariencia", chkApariencia.Checked)
            cmd.Parameters.AddWithValue("@olor", chkOlor.Checked)
            cmd.Parameters.AddWithValue("@sabor", chkSabor.Checked)
            cmd.Parameters.AddWithValue("@textura", chkTextura.Checked)
            cmd.Parameters.AddWithValue("@horaInicio", dtpInicio.Value)
            cmd.Parameters.AddWithValue("@horaFin", dtpFin.Value)
            cmd.Parameters.AddWithValue("@tupo", ConvertirAEntero(txtTupo.Text))
            cmd.Parameters.AddWithValue("@cascara", ConvertirAEntero(txtCascara.Text))
            cmd.Parameters.AddWithValue("@semilla", ConvertirAEntero(txtSemilla.Text))
            cmd.Parameters.AddWithValue("@observaciones", txtObservaciones.Text)
            cmd.Parameters.AddWithValue("@aceite", ConvertirADecimal(txtAceite.Text))
            cmd.Parameters.AddWithValue("@materiaSeca", ConvertirADecimal(txtMseca.Text))
            ' The selected combo item goes straight through ConvertirAEntero, so the item must be
            ' a value it can convert.
            cmd.Parameters.AddWithValue("@mezcladora", ConvertirAEntero(cmbMezcladora.SelectedItem))
            cmd.Parameters.AddWithValue("@idDetalleProduccion", Me.idDetalleProduccion)
            cmd.Parameters.AddWithValue("@idProduccion", Me.idProduccion)
            cmd.Parameters.AddWithValue("@idRelacion", Me.idRelacion)
            cmd.ExecuteNonQuery()
            conn.Close()
            MessageBox.Show("Información Guardada")
            ' SeedProduccionData runs only after the update has been sent, so it reads the values
            ' just saved.
            SeedProduccionData()
        Else
            MessageBox.Show("Debe seleccionar un registro primero.")
        End If
    End Sub

    ''' <summary>
    ''' Adds one reading of the given tipo through the LAB_InsertFQ procedure. The value is taken
    ''' from the text box that matches the tipo, and the detail, production and relation ids go
    ''' along with it.
    ''' </summary>
    Private Sub InsertFQ(tipo As String)
        Dim conn = New SqlConnection
        conn.ConnectionString = conection
        conn.Open()
        Dim cmd = New SqlCommand("LAB_InsertFQ", conn)
        cmd.CommandType = CommandType.StoredProcedure
        ' A tipo outside these three adds no @valor parameter, so the procedure is called without
        ' it.
        Select Case tipo
            Case "PH"
                cmd.Parameters.AddWithValue("@valor", ConvertirADecimal(Me.txtPh.Text))
            Case "SAL"
                cmd.Parameters.AddWithValue("@valor", ConvertirADecimal(Me.txtSal.Text))
            Case "TROZO"
                cmd.Parameters.AddWithValue("@valor", ConvertirADecimal(Me.txtTrozo.Text))
        End Select
        cmd.Parameters.AddWithValue("@idDetalleProduccion", Me.idDetalleProduccion)
        cmd.Parameters.AddWithValue("@idProduccion", Me.idProduccion)
        cmd.Parameters.AddWithValue("@tipo", tipo)
        cmd.Parameters.AddWithValue("@idRelacion", Me.idRelacion)
        cmd.ExecuteNonQuery()
        conn.Close()
        ' Reloads only the grid for this tipo, then calls SeedProduccionData.
        SeedFQData(tipo)
        SeedProduccionData()
    End Sub

    ''' <summary>
    ''' Removes the reading selected in the grid for the given tipo through LAB_DeleteFQ. The
    ''' detail, production and relation ids go along with its IdRegistro.
    ''' </summary>
    Private Sub DeleteFQ(tipo As String)
        Dim id As Integer
        ' With no row selected in the matching grid, the method returns before any connection is
        ' opened. For an unknown tipo, id stays 0 and the procedure still runs.
        Select Case tipo
            Case "PH"
                If dgvPh.SelectedRows.Count = 0 Then Return
                id = CType(dgvPh.SelectedRows(0).Cells("IdRegistro").Value, Integer)
            Case "SAL"
                If dgvSal.SelectedRows.Count = 0 Then Return
                id = CType(dgvSal.SelectedRows(0).Cells("IdRegistro").Value, Integer)
            Case "TROZO"
                If dgvTrozo.SelectedRows.Count = 0 Then Return
                id = CType(dgvTrozo.SelectedRows(0).Cells("IdRegistro").Value, Integer)
        End Select
        Dim conn = New SqlConnection
        conn.ConnectionString = conection
        conn.Open()
        Dim cmd = New SqlCommand("LAB_DeleteFQ", conn)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@idRegistro", id)
        cmd.Parameters.AddWithValue("@idDetalleProduccion", Me.idDetalleProduccion)
        cmd.Parameters.AddWithValue("@tipo", tipo)
        cmd.Parameters.AddWithValue("@idProduccion", Me.idProduccion)
        cmd.Parameters.AddWithValue("@idRelacion", Me.idRelacion)
        cmd.ExecuteNonQuery()
        conn.Close()
        ' The same reload pair as in InsertFQ keeps the grid for this tipo and the production data
        ' current after the delete.
        SeedFQData(tipo)
        SeedProduccionData()
    End Sub

    ''' <summary>
    ''' The three save buttons and the three delete buttons below differ only in the tipo string
    ''' they pass, which must match a Case in InsertFQ, DeleteFQ and SeedFQData.
    ''' </summary>
    Private Sub btnGuardarPh_Click(sender As Object, e As EventArgs) Handles btnGuardarPh.Click
        InsertFQ("PH")
    End Sub

    Private Sub btnGuardarSal_Click(sender As Object, e As EventArgs) Handles btnGuardarSal.Click
        InsertFQ("SAL")
    End Sub

    Private Sub btnGuardarTrozo_Click(sender As Object, e As EventArgs) Handles btnGuardarTrozo.Click
        InsertFQ("TROZO")
    End Sub

    Private Sub btnElinimarPh_Click(sender As Object, e As EventArgs) Handles btnElinimarPh.Click
        DeleteFQ("PH")
    End Sub

    Private Sub btnEliminarSal_Click(sender As Object, e As EventArgs) Handles btnEliminarSal.Click
        DeleteFQ("SAL")
    End Sub

    Private Sub btnEliminarTrozo_Click(sender As Object, e As EventArgs) Handles btnEliminarTrozo.Click
        DeleteFQ("TROZO")
    End Sub

    ''' <summary>
    ''' Adds one Baader row for the current production. It has two sets of readings, suffixed 1 and
    ''' 2, taken at the time in dtpHora.
    ''' </summary>
    Private Sub btnAgregarBaader_Click(sender As Object, e As EventArgs) Handles btnAgregarBaader.Click
        ' idProduccion 0 means no production day is selected, so nothing is inserted.
        If (idProduccion = 0) Then
            MessageBox.Show("Seleccione un día de producción.")
        Else

            Dim conn = New SqlConnection
            conn.ConnectionString = conection
            conn.Open()
            Dim cmd = New SqlCommand(
                "
            INSERT INTO LAB_Baader (
                Id_Produccion,                 
                Hora, 
                Ph1,
                Temperatura1,
                MateriaSeca1,
                MateriaIntrinseca1,
                Ph2,
                Temperatura2,
                MateriaSeca2,
                MateriaIntrinseca2
            )
            VALUES (
                @Id_Produccion,
                @hora, 
                @ph1,
                @temperatura1,
                @materiaSeca1,
                @materiaIntrinseca1,
                @ph2,
                @temperatura2,
                @materiaSeca2,
                @materiaIntrinseca2
            )
        ", conn)
            ' The parameters are named, so the order in which they are added does not have to
            ' match the VALUES list.
            cmd.Parameters.AddWithValue("@hora", dtpHora.Value)
            cmd.Parameters.AddWithValue("@ph1", ConvertirADecimal(txtPh1.Text))
            cmd.Parameters.AddWithValue("@temperatura1", ConvertirADecimal(txtTemp1.Text))
            cmd.Parameters.AddWithValue("@materiaSeca1", ConvertirADecimal(txtMSeca1.Text))
            ' Both MateriaIntrinseca values are sent through ConvertirAEntero, while the other
            ' readings go through ConvertirADecimal.
            cmd.Parameters.AddWithValue("@materiaIntrinseca1", ConvertirAEntero(txtMIntrinseca1.Text))
            cmd.Parameters.AddWithValue("@ph2", ConvertirADecimal(txtPh2.Text))
            cmd.Parameters.AddWithValue("@temperatura2", ConvertirADecimal(txtTemp2.Text))
            cmd.Parameters.AddWithValue("@materiaSeca2", ConvertirADecimal(txtMSeca2.Text))
            cmd.Parameters.AddWithValue("@materiaIntrinseca2", ConvertirAEntero(txtMIntrinseca2.Text))
            cmd.Parameters.AddWithValue("@Id_Produccion", Me.idProduccion)
            cmd.ExecuteNonQuery()
            conn.Close()
            ' Re-queries the Baader grid so the new row shows up in the grid's order.
            SeedBaaderData()
        End If
    End Sub

    ''' <summary>
    ''' Deletes by IdBaader alone, so it needs a selected row in dgvBaader; with none it does nothing.
    ''' </summary>
    Private Sub btnEliminarBaader_Click(sender As Object, e As EventArgs) Handles btnEliminarBaader.Click
        If dgvBaader.SelectedRows.Count = 0 Then Return
        ' The IdBaader cell of the first selected row is cast to Integer, so the grid must keep
        ' that column even if it is hidden from view.
        Dim id As Integer = CType(dgvBaader.SelectedRows(0).Cells("IdBaader").Value, Integer)
        Dim conn = New SqlConnection
        conn.ConnectionString = conection
        conn.Open()
        Dim cmd = New SqlCommand(
            "
            DELETE FROM LAB_Baader WHERE IdBaader = @idBaader
        ", conn)
        cmd.Parameters.AddWithValue("@idBaader", id)
        cmd.ExecuteNonQuery()
        conn.Close()
        ' Reloads the Baader grid after the delete so the removed row disappears from the view.
        SeedBaaderData()
    End Sub

    ''' <summary>
    ''' Copies the oil and dry-matter values of the chosen item into txtAceite and txtMseca, which
    ''' BtnGuardar_Click later saves.
    ''' </summary>
    Private Sub cmbMSeca_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMSeca.SelectedIndexChanged
        ' SelectedIndex is -1 when the selection is cleared, and there is then no row to read.
        If cmbMSeca.SelectedIndex < 0 Then
            Return
        End If
        ' The combo must be bound to rows that have Aceite and MateriaSeca columns, since
        ' SelectedItem is cast to DataRowView.
        Dim drv As DataRowView = CType(Me.cmbMSeca.SelectedItem, DataRowView)
        Me.txtAceite.Text = drv.Item("Aceite").ToString()
        Me.txtMseca.Text = drv.Item("MateriaSeca").ToString()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' All of the work is left to importExcel, and this handler reloads no grid afterwards.
        importExcel()
    End Sub

End Class
