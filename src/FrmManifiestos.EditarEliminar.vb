Imports System.Data.SqlClient

Partial Public Class FrmManifiestos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads column 0 of the last row the query returns for @valor, as BtnGuardar does; 0 when none.
    ''' </summary>
    Private Function consulta_Id(sql As String, valor As String) As Integer
        ' id stays 0 when the query returns no row, which callers read as "not found". dr(0) is
        ' converted implicitly to Integer, so a DBNull or non-numeric first column throws. Closing
        ' the connection also ends the reader.
        Dim id As Integer = 0
        Dim cone As New SqlConnection
        cone.ConnectionString = conection
        cone.Open()
        Dim cmd As New SqlCommand(sql, cone)
        cmd.Parameters.AddWithValue("@valor", valor)
        Dim dr As SqlDataReader = cmd.ExecuteReader
        While dr.Read
            id = dr(0)
        End While
        cone.Close()
        Return id
    End Function

    ''' <summary>
    ''' Saves the edited header of an existing manifest, arrival date included.
    ''' </summary>
    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        ' count(*) always returns one row, so this gives the number of manifests with the folio in
        ' LblFolio. 0 means nothing saved is loaded, and the update is skipped.
        If consulta_Id("SELECT count(*) FROM Manifiestos where Id_Manifiesto = @valor", LblFolio.Text) = 0 Then
            MsgBox("No se ha seleccionado registro para modificar", MsgBoxStyle.OkCancel)
        Else
            Dim cone As New SqlConnection
            cone.ConnectionString = conection
            cone.Open()
            ' Every header column is overwritten from the form's controls as they are at save
            ' time, so a field left blank on screen is saved blank.
            Dim cmd As New SqlCommand("UPDATE Manifiestos SET Fecha_Embarque = @FechaEmbarque, Id_Transportista = @IdTransportista, Transportista = @Transportista, Factura = @Factura, Id_Cliente = @IdCliente, Cliente = @Cliente, TemperaturaCProgramada = @TempProgramada, Termografo = @Termografo, No_Contenedor = @NoContenedor, Id_Camion = @IdCamion, Id_Chofer = @IdChofer, PlacasContenedor = @PlacasContenedor, Ubicacion_Termografo = @UbicacionT, TemperaturaCAlcanzada = @CargaAlcanzada, Cporte = @CPorte, TemperaturaInicial = @TempInicial, TemperaturaMedia = @TempMedia, TemperaturaFinal = @TempFinal, MarcayModelo = @MarcaModelo, BAire = @CBAire, NEconomico = @NoEconomico, Capacidad = @Capacidad, PaisDestino = @Pais, Observaciones = @Observaciones, Placas_Tractor = @PlacasTractor, Fecha_Llegada = @FechaLlegada, No_Candado = @NoCandado where Id_Manifiesto = @Folio", cone)
            ' Dates are sent as yyyy/MM/dd text, so SQL Server does the conversion to the column
            ' type.
            cmd.Parameters.AddWithValue("@FechaEmbarque", Format(DTFechaEmb.Value, "yyyy/MM/dd"))
            ' Each lookup opens its own connection while cone stays open. A carrier name with no
            ' catalog match stores 0 as its id; the update still runs.
            cmd.Parameters.AddWithValue("@IdTransportista", consulta_Id("SELECT * FROM Catalogo_Transportistas where Empresa = @valor", TxtTransportista.Text))
            cmd.Parameters.AddWithValue("@Transportista", TxtTransportista.Text)
            cmd.Parameters.AddWithValue("@Factura", TxtFactura.Text)
            cmd.Parameters.AddWithValue("@IdCliente", consulta_Id("SELECT * FROM Catalogo_Clientes where Nombre_Cliente = @valor", TxtCliente.Text))
            cmd.Parameters.AddWithValue("@Cliente", TxtCliente.Text)
            cmd.Parameters.AddWithValue("@TempProgramada", TxtTemperaturaCProgramada.Text)
            cmd.Parameters.AddWithValue("@Termografo", TxtTermografo.Text)
            cmd.Parameters.AddWithValue("@NoContenedor", TxtNoContenedor.Text)
            ' The truck id is looked up by the CmbNoEconomico text against No_Tractor, and the
            ' same text is stored again as NEconomico below.
            cmd.Parameters.AddWithValue("@IdCamion", consulta_Id("SELECT * FROM Catalogo_Transporte where No_Tractor = @valor", CmbNoEconomico.Text))
            cmd.Parameters.AddWithValue("@IdChofer", consulta_Id("SELECT * FROM Catalogo_Choferes where Nombre_Chofer = @valor", CmbChofer.Text))
            cmd.Parameters.AddWithValue("@PlacasContenedor", TxtPlacasContenedor.Text)
            cmd.Parameters.AddWithValue("@UbicacionT", TxtUbicacionT.Text)
            cmd.Parameters.AddWithValue("@CargaAlcanzada", TxtCargaAlcanzada.Text)
            cmd.Parameters.AddWithValue("@CPorte", TxtCPorte.Text)
            cmd.Parameters.AddWithValue("@TempInicial", TxtTempInical.Text)
            cmd.Parameters.AddWithValue("@TempMedia", TxtTempMedia.Text)
            cmd.Parameters.AddWithValue("@TempFinal", TxtTempFinal.Text)
            cmd.Parameters.AddWithValue("@MarcaModelo", TxtMarcaModelo.Text)
            cmd.Parameters.AddWithValue("@CBAire", TxtCBAire.Text)
            cmd.Parameters.AddWithValue("@NoEconomico", CmbNoEconomico.Text)
            cmd.Parameters.AddWithValue("@Capacidad", TxtCapacidadCajas.Text)
            cmd.Parameters.AddWithValue("@Pais", CmbPais.Text)
            cmd.Parameters.AddWithValue("@Observaciones", TxtObservaciones.Text)
            cmd.Parameters.AddWithValue("@PlacasTractor", TxtPlacasTractor.Text)
            ' If the user never entered the picker, a 1900 arrival date is saved as shown (see
            ' DTFechaLlegada_Enter).
            cmd.Parameters.AddWithValue("@FechaLlegada", Format(DTFechaLlegada.Value, "yyyy/MM/dd"))
            cmd.Parameters.AddWithValue("@NoCandado", TxtNoCandado.Text)
            ' The same folio text selects the row to update and was checked for existence above.
            cmd.Parameters.AddWithValue("@Folio", LblFolio.Text)
            cmd.ExecuteNonQuery()
            cone.Close()
            MsgBox("Informacion Actualizada")
            ' The listing form reloads only after the update has completed, so it shows the saved
            ' values.
            FrmListadoManifiestos.consulta_Manifiesto()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the manifest and its pallets, which go back to SIN ENVIAR.
    ''' </summary>
    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        If consulta_Id("SELECT count(*) FROM Manifiestos where Id_Manifiesto = @valor", LblFolio.Text) = 0 Then
            MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
        ElseIf MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Dim cone As New SqlConnection
            cone.ConnectionString = conection
            cone.Open()
            ' Pallets are reset first because the subquery finds them through Detalle_Manifiesto.
            ' Once those rows are deleted, the pallets of this manifest can no longer be found.
            Dim cmd As New SqlCommand("UPDATE Pallets_Lote SET Estado_Envio = 'SIN ENVIAR' where No_Pallet in (SELECT Id_Pallet FROM Detalle_Manifiesto where Id_Manifiesto = @Folio)", cone)
            cmd.Parameters.AddWithValue("@Folio", LblFolio.Text)
            cmd.ExecuteNonQuery()
            ' Detail rows go before the header row. The three commands run separately without a
            ' transaction, so a failure midway keeps the steps already done.
            cmd = New SqlCommand("DELETE FROM Detalle_Manifiesto where Id_Manifiesto = @Folio", cone)
            cmd.Parameters.AddWithValue("@Folio", LblFolio.Text)
            cmd.ExecuteNonQuery()
            cmd = New SqlCommand("DELETE FROM Manifiestos where Id_Manifiesto = @Folio", cone)
            cmd.Parameters.AddWithValue("@Folio", LblFolio.Text)
            cmd.ExecuteNonQuery()
            cone.Close()
            MsgBox("Registro Eliminado")
            BtnNuevo_Click(sender, e)
            FrmListadoManifiestos.consulta_Manifiesto()
        End If
    End Sub

    ''' <summary>
    ''' The pallet's order number ends the combo text; it is kept for the header's No_Pedido.
    ''' </summary>
    Private Sub CmbTAG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbTAG.SelectedIndexChanged
        ' InStrRev finds the last "-", and Mid takes everything after it. Example: "A-12-4502"
        ' gives "4502". With no dash, InStrRev returns 0 and Mid starts at 1, so the whole text is
        ' kept.
        sNumPedido = Trim(Mid(CmbTAG.Text, InStrRev(CmbTAG.Text, "-") + 1))
        TxtNumPedido.Text = sNumPedido
        TxtTemperaturaP.Focus()
    End Sub

    ''' <summary>
    ''' 1900-01-01 is the "no arrival yet" placeholder; entering the picker offers today instead.
    ''' </summary>
    Private Sub DTFechaLlegada_Enter(sender As Object, e As EventArgs) Handles DTFechaLlegada.Enter
        ' Only the year is checked, so any 1900 date counts as the placeholder. Any other stored
        ' date is left as it is. Today carries no time part.
        If DTFechaLlegada.Value.Year = 1900 Then
            DTFechaLlegada.Value = Today
        End If
    End Sub
End Class
