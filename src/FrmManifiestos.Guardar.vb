' Saves a shipping manifest from the form and removes pallets from its detail grid, using SQL
' Server through the shared connection string conection. Saving runs in a fixed order: it checks
' the required fields, registers the driver if no row has that name, and checks that the folio is
' not already a manifest. It then looks up the client, driver, truck and carrier IDs by their
' displayed text, inserts the manifest row and refreshes this form and the manifest list. Each
' query opens its own connection and closes it before the next one opens. Removing a pallet
' deletes it from the database first, then from the grid, then refreshes the pallet lists.
Imports System.Data.SqlClient

Partial Public Class FrmManifiestos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the manifest whose folio is shown in LblFolio. If client, driver, truck number or
    ''' carrier text is empty, it only shows a message and writes nothing.
    ''' </summary>
    Private Sub BtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGuardar.Click
        ' These IDs start at 0. If a lookup below finds no matching row, the ID stays 0 and that 0
        ' is written into the manifest.
        Dim ID_Cliente As Integer
        Dim ID_Chofer As Integer
        Dim ID_Camion As Integer
        Dim ID_Transportista As Integer

        ' The plain And evaluates all four comparisons, which is harmless because each one only
        ' reads a Text property.
        If TxtCliente.Text <> "" And CmbChofer.Text <> "" And CmbNoEconomico.Text <> "" And TxtTransportista.Text <> "" Then


            '(SECCION PARA VALIDAD QUE SI NO EXISTE EL CHOFER SE CREA)
            'Valida si es que el chofer es existente o no en el catalogo de choferes registrados.
            '-----------------------------------------------------------------------------------------------------
            Dim CnsValidaSiExisteChofer As New SqlConnection
            CnsValidaSiExisteChofer.ConnectionString = conection
            CnsValidaSiExisteChofer.Open()
            ' Counts drivers whose name equals the combo text exactly. Zero means the driver is
            ' not in the catalog; any other count means it is.
            Dim consulta1 As New SqlCommand("select count(id_Chofer) from Catalogo_Choferes where Nombre_Chofer=@Chofer", CnsValidaSiExisteChofer)
            consulta1.Parameters.AddWithValue("@Chofer", CmbChofer.Text)
            Dim existeChofer As Integer
            Try
                ' ExecuteScalar returns an Object, and VB converts it implicitly to Integer here.
                existeChofer = consulta1.ExecuteScalar()
            Finally
                CnsValidaSiExisteChofer.Close()
            End Try
            'Si no existe igual a cero, procede a dar de alta al nuevo chofer en el catalogo de choferes registrados.
            If existeChofer = 0 Then
                'Dar de alta insert
                Dim conGuardarChofer As New SqlConnection
                conGuardarChofer.ConnectionString = conection
                conGuardarChofer.Open()
                ' The values are positional, so they must follow the table's column order: name,
                ' 0, carrier text, and the lowest id_Transportista whose Empresa matches. If no
                ' carrier matches, the subquery gives NULL. The driver is added before the folio
                ' check, so it stays in the catalog even when the save is then rejected as a
                ' duplicate.
                Dim guardachofer As New SqlCommand("INSERT INTO Catalogo_Choferes VALUES(@Chofer,0,@Transportista,(select top 1 id_Transportista from Catalogo_Transportistas where Empresa = @Transportista order by id_Transportista asc ))", conGuardarChofer)
                guardachofer.Parameters.AddWithValue("@Chofer", CmbChofer.Text)
                guardachofer.Parameters.AddWithValue("@Transportista", TxtTransportista.Text)
                Try
                    guardachofer.ExecuteNonQuery()
                Finally
                    conGuardarChofer.Close()
                End Try
            End If
            '-----------------------------------------------------------------------------------------------------
            Dim ObtieneFolio_existente As New SqlConnection
            ObtieneFolio_existente.ConnectionString = conection
            ObtieneFolio_existente.Open()
            ' A count of zero means the folio is new and the insert goes ahead. Any other count
            ' leads to the duplicate message below.
            Dim ConsultaFolio As New SqlCommand("SELECT count(*) FROM Manifiestos where Id_Manifiesto = @Folio", ObtieneFolio_existente)
            ConsultaFolio.Parameters.AddWithValue("@Folio", LblFolio.Text)
            Dim ExisteFolio As Integer
            Try
                ExisteFolio = ConsultaFolio.ExecuteScalar()
            Finally
                ObtieneFolio_existente.Close()
            End Try
            '-----------------------------------------------------------------------------------------------------


            If ExisteFolio = 0 Then

                '----------------------------------------------------------------------------------------------------
                Dim existecliente As New SqlConnection
                existecliente.ConnectionString = conection
                existecliente.Open()
                ' Column 0 of SELECT * is read as the client ID, so the table's first column must
                ' be its key. The loop keeps the last row read, so if two clients share the name
                ' with ids 4 and 9 returned in that order, ID_Cliente ends as 9.
                Dim consultacliente As New SqlCommand("SELECT * FROM Catalogo_Clientes where Nombre_Cliente = @Cliente", existecliente)
                consultacliente.Parameters.AddWithValue("@Cliente", TxtCliente.Text)
                Try
                Dim existec As SqlDataReader = consultacliente.ExecuteReader()
                While existec.Read
                    ID_Cliente = existec(0)
                End While
                Finally
                    existecliente.Close()
                End Try

                Dim existecliente2 As New SqlConnection
                existecliente2.ConnectionString = conection
                existecliente2.Open()
                ' Runs after the possible insert above, so a driver registered a moment ago is
                ' found here. Column 0 is again read as the ID, and the last matching row wins.
                Dim consultacliente2 As New SqlCommand("SELECT * FROM Catalogo_Choferes where Nombre_Chofer = @Chofer", existecliente2)
                consultacliente2.Parameters.AddWithValue("@Chofer", CmbChofer.Text)
                Try
                Dim existec2 As SqlDataReader = consultacliente2.ExecuteReader()
                While existec2.Read
                    ID_Chofer = existec2(0)
                End While
                Finally
                    existecliente2.Close()
                End Try

                Dim existeCamion As New SqlConnection
                existeCamion.ConnectionString = conection
                existeCamion.Open()
                ' The truck is matched by No_Tractor against the economic-number combo text, and
                ' its column 0 becomes ID_Camion.
                Dim consultaCamion As New SqlCommand("SELECT * FROM Catalogo_Transporte where No_Tractor = @NoTractor", existeCamion)
                consultaCamion.Parameters.AddWithValue("@NoTractor", CmbNoEconomico.Text)
                Try
                Dim existeA As SqlDataReader = consultaCamion.ExecuteReader()
                While existeA.Read
                    ID_Camion = existeA(0)
                End While
                Finally
                    existeCamion.Close()
                End Try

                Dim existeTransportista As New SqlConnection
                existeTransportista.ConnectionString = conection
                existeTransportista.Open()
                ' The carrier is matched by Empresa. If several rows match, the last one read
                ' wins, which can differ from the lowest id used when the driver was inserted.
                Dim consultaTransportista As New SqlCommand("SELECT * FROM Catalogo_Transportistas where Empresa = @Transportista", existeTransportista)
                consultaTransportista.Parameters.AddWithValue("@Transportista", TxtTransportista.Text)
                Try
                Dim existeT As SqlDataReader = consultaTransportista.ExecuteReader()
                While existeT.Read
                    ID_Transportista = existeT(0)
                End While
                Finally
                    existeTransportista.Close()
                End Try

                Dim FechaEmbarque As Date = DTFechaEmb.Value
                '----------------------------------------------------------------------------------------------------------------------
                Dim cmd As New SqlConnection
                cmd.ConnectionString = Modulo.conection
                cmd.Open()
                Try

                '--------------------------------------------------------------------
                'Guardar Manifiesto
                Dim registrarManifiesto As New SqlCommand("INSERT INTO Manifiestos (Id_Manifiesto, Fecha_Embarque, Id_Transportista, Transportista , No_Pedido, Factura, Id_Cliente, Cliente, TemperaturaCProgramada, Termografo,  No_Contenedor, Id_Camion, Id_Chofer, PlacasContenedor, Ubicacion_Termografo, TemperaturaCAlcanzada, Cporte, TemperaturaInicial, TemperaturaMedia, TemperaturaFinal, MarcayModelo, BAire, NEconomico, Capacidad, PaisDestino, Observaciones, Placas_Tractor, Fecha_Llegada,No_Candado) VALUES ( @Folio, @FechaEmbarque, @IdTransportista, @Transportista, @NoPedido, @Factura, @IdCliente, @Cliente, @TempProgramada, @Termografo, @NoContenedor, @IdCamion, @IdChofer, @PlacasContenedor, @UbicacionT, @CargaAlcanzada, @CPorte, @TempInicial, @TempMedia, @TempFinal, @MarcaModelo, @CBAire, @NoEconomico, @Capacidad, @Pais, @Observaciones, @PlacasTractor,'1900-01-01', @NoCandado)", cmd)
                registrarManifiesto.Parameters.AddWithValue("@Folio", LblFolio.Text)
                ' The shipment date is sent as a yyyy/MM/dd string rather than a Date, so the
                ' server parses it.
                registrarManifiesto.Parameters.AddWithValue("@FechaEmbarque", Format(FechaEmbarque, "yyyy/MM/dd"))
                registrarManifiesto.Parameters.AddWithValue("@IdTransportista", ID_Transportista)
                registrarManifiesto.Parameters.AddWithValue("@Transportista", TxtTransportista.Text)
                ' If(sNumPedido, "") sends an empty string when sNumPedido is Nothing, so the
                ' parameter always carries a value.
                registrarManifiesto.Parameters.AddWithValue("@NoPedido", If(sNumPedido, ""))
                registrarManifiesto.Parameters.AddWithValue("@Factura", TxtFactura.Text)
                registrarManifiesto.Parameters.AddWithValue("@IdCliente", ID_Cliente)
                registrarManifiesto.Parameters.AddWithValue("@Cliente", TxtCliente.Text)
                registrarManifiesto.Parameters.AddWithValue("@TempProgramada", TxtTemperaturaCProgramada.Text)
                registrarManifiesto.Parameters.AddWithValue("@Termografo", TxtTermografo.Text)
                registrarManifiesto.Parameters.AddWithValue("@NoContenedor", TxtNoContenedor.Text)
                registrarManifiesto.Parameters.AddWithValue("@IdCamion", ID_Camion)
                registrarManifiesto.Parameters.AddWithValue("@IdChofer", ID_Chofer)
                registrarManifiesto.Parameters.AddWithValue("@PlacasContenedor", TxtPlacasContenedor.Text)
                registrarManifiesto.Parameters.AddWithValue("@UbicacionT", TxtUbicacionT.Text)
                registrarManifiesto.Parameters.AddWithValue("@CargaAlcanzada", TxtCargaAlcanzada.Text)
                registrarManifiesto.Parameters.AddWithValue("@CPorte", TxtCPorte.Text)
                registrarManifiesto.Parameters.AddWithValue("@TempInicial", TxtTempInical.Text)
                registrarManifiesto.Parameters.AddWithValue("@TempMedia", TxtTempMedia.Text)
                registrarManifiesto.Parameters.AddWithValue("@TempFinal", TxtTempFinal.Text)
                registrarManifiesto.Parameters.AddWithValue("@MarcaModelo", TxtMarcaModelo.Text)
                registrarManifiesto.Parameters.AddWithValue("@CBAire", TxtCBAire.Text)
                registrarManifiesto.Parameters.AddWithValue("@NoEconomico", CmbNoEconomico.Text)
                registrarManifiesto.Parameters.AddWithValue("@Capacidad", TxtCapacidadCajas.Text)
                registrarManifiesto.Parameters.AddWithValue("@Pais", CmbPais.Text)
                registrarManifiesto.Parameters.AddWithValue("@Observaciones", TxtObservaciones.Text)
                registrarManifiesto.Parameters.AddWithValue("@PlacasTractor", TxtPlacasTractor.Text)
                registrarManifiesto.Parameters.AddWithValue("@NoCandado", TxtNoCandado.Text)
                ' If this throws, the Finally block only closes the connection. The message, the
                ' refresh calls and the disabling of the button below are then skipped, and the
                ' button stays enabled for a retry.
                registrarManifiesto.ExecuteNonQuery()
                Finally
                    cmd.Close()
                End Try
                '---------------------------------------------------------------------
                MsgBox("Registros Satisfactorio")

                ' These calls run only after the insert succeeded, in this order: unlock the form,
                ' advance the folio, refresh the list on FrmListadoManifiestos through its default
                ' instance, and reload the pallets.
                desbloquear_manifiesto()

                actualiza_folio()
                FrmListadoManifiestos.consulta_Manifiesto()

                consulta_Pallets()

                Me.CmbTAG.Focus()
                '-------------------------------------------------------------------
                BtnGuardar.Enabled = False


            Else
                ' The OkCancel result is ignored, so both buttons just close the message without
                ' saving.
                MsgBox("No es posible duplicar Registro", MsgBoxStyle.OkCancel)
            End If
        Else
            'Si algun campo principal esta vacio, manda un mensaje diciendo que llene esos campos.
            MsgBox("Hacen falta datos obligatorios. Favor de verificar.", MsgBoxStyle.OkCancel)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the pallet in the grid's current row from this folio's detail, after the user
    ''' confirms.
    ''' </summary>
    Private Sub Eliminar_Pallet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Eliminar_Pallet.Click
        If MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

            If Detalle_Manifiesto.RowCount > 0 Then

                ' Column 1 of the current row holds the pallet ID. It is stored in the form-level
                ' IPallet, where other code in the class can read it.
                IPallet = Detalle_Manifiesto.Item(1, Detalle_Manifiesto.CurrentRow.Index).Value

                Dim Cns As New SqlConnection
                Cns.ConnectionString = Modulo.conection
                Cns.Open()

                ' Matching on both folio and pallet removes that pallet only from this manifest's
                ' detail.
                Dim cmddel As New SqlCommand("DELETE FROM Detalle_Manifiesto where Id_Manifiesto = @Folio and  Id_Pallet = @IdPallet", Cns)
                cmddel.Parameters.AddWithValue("@Folio", LblFolio.Text)
                cmddel.Parameters.AddWithValue("@IdPallet", IPallet)
                cmddel.ExecuteNonQuery()

                Cns.Close()

                ' The grid row is removed only after the database delete has run, so the grid
                ' mirrors the table.
                Detalle_Manifiesto.Rows.Remove(Detalle_Manifiesto.CurrentRow)

                ' VB converts the label text to a number, subtracts one and writes it back as
                ' text, so "12" becomes "11".
                LblNumPallets.Text = LblNumPallets.Text - 1

            End If

            ' These refreshes run whenever the user confirms, even when the grid was empty and
            ' nothing was deleted.
            actualiza_palletSinEnviar()

            consulta_Pallets()
        End If
    End Sub

    Private Sub BtnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
