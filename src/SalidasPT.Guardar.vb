' Records an exit on the SalidasPT form in two stages: first a header is saved, then detail lines
' are added under it. BusquedaProducto holds the concept text captured when the product search was
' opened. It selects one of four table sets, each made up of a header table, a detail table and a
' stock table that the detail rows draw from. Saving inserts a header only if no header with the
' same Folio and TipoSalida exists, stores the new header id in referenciaInteger, then locks the
' header and unlocks the body. Adding a line checks the entered quantities against the shown
' existence, inserts a detail row keyed by referenciaInteger and folio, writes the remaining
' quantities back to the stock record, and clears the line boxes. A header must therefore be saved
' before any line is added.
Imports System.Data.SqlClient
Partial Public Class SalidasPT
    Inherits System.Windows.Forms.Form

    Private Sub BtnBuscarProducto_Click(sender As System.Object, e As System.EventArgs) Handles BtnBuscarProducto.Click
        ' These shared values are set before the search dialog opens. BusquedaProducto is the
        ' value that BtnGuardar_Click and BtnAgregar_Click later compare to pick their tables, so
        ' the concept in force at the last search decides the branch, not whatever TxtConcepto
        ' holds at save time.
        Buscar = "SALIDAPT"
        BusquedaProducto = TxtConcepto.Text
        BusquedaFormulario = "SalidasPT"

        ' The grid is kept 10 pixels narrower and 50 pixels shorter than the window (740x450
        ' inside 750x500), so it fits within the window's borders and title bar.
        FrmBuscar.Width = 750
        FrmBuscar.Height = 500
        FrmBuscar.Datos_Busqueda.Width = 740
        FrmBuscar.Datos_Busqueda.Height = 450

        ' The offsets are in this form's client coordinates and are converted to screen
        ' coordinates, so the search window opens just below and to the right of the product box.
        ' A modal list keeps its place only with a Manual start (its FormClosing sets CenterParent).
        Dim posicion As Point = Me.PointToScreen(New Point(TxtProducto.Location.X + 5, TxtProducto.Location.Y + 215))
        FrmBuscar.StartPosition = FormStartPosition.Manual
        FrmBuscar.Location = posicion
        ' ShowDialog blocks until the search window closes, so the user cannot touch this form
        ' while picking a product.
        FrmBuscar.ShowDialog()

    End Sub

    Private Sub BtnSalir_Click(sender As System.Object, e As System.EventArgs) Handles BtnSalir.Click
        ' Close only raises the closing sequence and then returns, so the two lines after it still
        ' run and reset the search state even after this form starts closing.
        Me.Close()

        BusquedaFormulario = ""
        FrmBuscar.Close()
    End Sub

    Private Sub BtnGuardar_Click(sender As System.Object, e As System.EventArgs) Handles BtnGuardar.Click
        Dim ConexionEncab As System.Data.SqlClient.SqlConnection
        ' This flag turns True only on a successful header insert, and it alone gates the
        ' follow-up steps after the branches. A duplicate folio, or a BusquedaProducto that
        ' matches none of the four values, leaves it False, so nothing more happens.
        Dim guardado As Boolean = False

        ' Comparing the text with 0 converts it to a number, so the folio has to be numeric and
        ' nonzero. Because AndAlso checks for an empty folio first, an empty string never reaches
        ' that conversion.
        If TxtFolio.Text <> "" AndAlso TxtFolio.Text <> 0 AndAlso TxtConcepto.Text <> "" AndAlso CmbDestino.Text <> "" Then
            If BusquedaProducto = "SALIDA PIEZAS SOBRANTES" Then
                ' The text is converted to a Date using the current culture, then formatted again
                ' below as a year/month/day string for the Fecha parameter.
                Dim fechasalidaPTsobrantes As Date = FechaSalida.Text
                ConexionEncab = New SqlConnection()
                ConexionEncab.ConnectionString = conection
                ' This connection stays open while the insert and the id lookup each open their
                ' own connection with the same string. It is closed only after the whole branch
                ' finishes.
                ConexionEncab.Open()

                Dim comm_EncabSalidaSobrantes As New SqlCommand("SELECT count(*) FROM SalidaPT where Folio = @Folio and TipoSalida = @TipoSalida", ConexionEncab)
                comm_EncabSalidaSobrantes.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                comm_EncabSalidaSobrantes.Parameters.AddWithValue("@TipoSalida", TxtConcepto.Text)
                ' A header counts as a duplicate only when both Folio and TipoSalida match, so the
                ' same folio can be reused under a different concept.
                Dim count As Integer = comm_EncabSalidaSobrantes.ExecuteScalar()
                If count = 0 Then

                    Dim ConexionEncabInsert As System.Data.SqlClient.SqlConnection
                    ConexionEncabInsert = New SqlConnection()
                    ConexionEncabInsert.ConnectionString = conection
                    ConexionEncabInsert.Open()

                    ' Observaciones is filled from the destination combo, not from a free-text
                    ' notes field.
                    Dim comm As New SqlCommand("INSERT INTO SalidaPT(Folio, Fecha, Observaciones, TipoSalida) VALUES (@Folio, @Fecha, @Observaciones, @TipoSalida)", ConexionEncabInsert)
                    comm.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    comm.Parameters.AddWithValue("@Fecha", Format(fechasalidaPTsobrantes, "yyyy/MM/dd"))
                    comm.Parameters.AddWithValue("@Observaciones", CmbDestino.Text)
                    comm.Parameters.AddWithValue("@TipoSalida", TxtConcepto.Text)
                    comm.ExecuteNonQuery()
                    ConexionEncabInsert.Close()

                    Dim ConexionEncabselectReferencia As System.Data.SqlClient.SqlConnection
                    ConexionEncabselectReferencia = New SqlConnection()
                    ConexionEncabselectReferencia.ConnectionString = conection
                    ConexionEncabselectReferencia.Open()

                    ' The count above was zero before the insert, so this maximum is normally the
                    ' id of the row just inserted.
                    Dim comm_referenciaSalidasSobrantes As New SqlCommand("SELECT max(Id_SalidaPT) FROM SalidaPT where Folio = @Folio and TipoSalida = @TipoSalida", ConexionEncabselectReferencia)
                    comm_referenciaSalidasSobrantes.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    comm_referenciaSalidasSobrantes.Parameters.AddWithValue("@TipoSalida", TxtConcepto.Text)
                    Dim reader1 As SqlDataReader = comm_referenciaSalidasSobrantes.ExecuteReader()

                    ' The aggregate returns a single row, so the loop runs once. It leaves the new
                    ' header id in referenciaInteger, which BtnAgregar_Click uses as the parent
                    ' key for every detail line added afterwards.
                    While reader1.Read()
                        referenciaInteger = reader1(0)
                    End While
                    ConexionEncabselectReferencia.Close()
                    guardado = True
                Else
                    ' The header is left untouched and guardado stays False, so the body stays
                    ' locked and the folio is not advanced.
                    MsgBox("No Folio ya existe, favor de verificar", MsgBoxStyle.Critical)
                End If
                ConexionEncab.Close()

            ElseIf BusquedaProducto = "SALIDA DESECHOPT" Then
                ' This branch repeats the pattern of the one above: a duplicate check on Folio
                ' plus TipoSalida, an insert, then a max-id lookup into referenciaInteger. It
                ' works on SalidaPTDesecho and its Id_SalidaPTDesecho key.
                Dim fechasalidaPTdesecho As Date = FechaSalida.Text
                Dim ConexionEncabDesecho As System.Data.SqlClient.SqlConnection
                ConexionEncabDesecho = New SqlConnection()
                ConexionEncabDesecho.ConnectionString = conection
                ConexionEncabDesecho.Open()

                Dim comm_EncabSalidaDesecho As New SqlCommand("SELECT count(*) FROM SalidaPTDesecho where Folio = @Folio and TipoSalida = @TipoSalida", ConexionEncabDesecho)
                comm_EncabSalidaDesecho.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                comm_EncabSalidaDesecho.Parameters.AddWithValue("@TipoSalida", TxtConcepto.Text)
                Dim count As Integer = comm_EncabSalidaDesecho.ExecuteScalar()
                If count = 0 Then
                    Dim ConexionEncabInsertDesecho As System.Data.SqlClient.SqlConnection
                    ConexionEncabInsertDesecho = New SqlConnection()
                    ConexionEncabInsertDesecho.ConnectionString = conection
                    ConexionEncabInsertDesecho.Open()

                    Dim comm_desechos As New SqlCommand("INSERT INTO SalidaPTDesecho(Folio, Fecha, Observaciones, TipoSalida) VALUES (@Folio, @Fecha, @Observaciones, @TipoSalida)", ConexionEncabInsertDesecho)
                    comm_desechos.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    comm_desechos.Parameters.AddWithValue("@Fecha", Format(fechasalidaPTdesecho, "yyyy/MM/dd"))
                    comm_desechos.Parameters.AddWithValue("@Observaciones", CmbDestino.Text)
                    comm_desechos.Parameters.AddWithValue("@TipoSalida", TxtConcepto.Text)
                    comm_desechos.ExecuteNonQuery()
                    ConexionEncabInsertDesecho.Close()

                    Dim ConexionEncabselecReferencia As System.Data.SqlClient.SqlConnection
                    ConexionEncabselecReferencia = New SqlConnection()
                    ConexionEncabselecReferencia.ConnectionString = conection
                    ConexionEncabselecReferencia.Open()
                    ' This reads the maximum Id_SalidaPTDesecho for this folio and concept, which
                    ' is the row inserted just above.
                    Dim commReferenciaDesechos As New SqlCommand("SELECT max(Id_SalidaPTDesecho) FROM SalidaPTDesecho where Folio = @Folio and TipoSalida = @TipoSalida", ConexionEncabselecReferencia)
                    commReferenciaDesechos.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    commReferenciaDesechos.Parameters.AddWithValue("@TipoSalida", TxtConcepto.Text)
                    Dim readerdesechos As SqlDataReader = commReferenciaDesechos.ExecuteReader()
                    While readerdesechos.Read()
                        referenciaInteger = readerdesechos(0)
                    End While
                    ConexionEncabselecReferencia.Close()
                    guardado = True
                Else
                    MsgBox("No Folio ya existe, favor de verificar", MsgBoxStyle.Critical)
                End If
                ConexionEncabDesecho.Close()

            ElseIf BusquedaProducto = "SALIDA REPROCESO" Then
                ' This branch follows the same check, insert and id-lookup sequence as the others,
                ' against SalidaPTReproceso and Id_SalidaPTReproceso.
                Dim fechasalidaPTreproceso As Date = FechaSalida.Text
                Dim ConexionEncabReproceso As System.Data.SqlClient.SqlConnection
                ConexionEncabReproceso = New SqlConnection()
                ConexionEncabReproceso.ConnectionString = conection
                ConexionEncabReproceso.Open()

                Dim comm_EncabSalidaReproceso As New SqlCommand("SELECT count(*) FROM SalidaPTReproceso where Folio = @Folio and TipoSalida = @TipoSalida", ConexionEncabReproceso)
                comm_EncabSalidaReproceso.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                comm_EncabSalidaReproceso.Parameters.AddWithValue("@TipoSalida", TxtConcepto.Text)
                Dim count As Integer = comm_EncabSalidaReproceso.ExecuteScalar()
                If count = 0 Then

                    Dim ConexionEncabInsertReprceso As System.Data.SqlClient.SqlConnection
                    ConexionEncabInsertReprceso = New SqlConnection()
                    ConexionEncabInsertReprceso.ConnectionString = conection
                    ConexionEncabInsertReprceso.Open()

                    Dim comm_reproceso As New SqlCommand("INSERT INTO SalidaPTReproceso(Folio, Fecha, Observaciones, TipoSalida) VALUES (@Folio, @Fecha, @Observaciones, @TipoSalida)", ConexionEncabInsertReprceso)
                    comm_reproceso.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    comm_reproceso.Parameters.AddWithValue("@Fecha", Format(fechasalidaPTreproceso, "yyyy/MM/dd"))
                    comm_reproceso.Parameters.AddWithValue("@Observaciones", CmbDestino.Text)
                    comm_reproceso.Parameters.AddWithValue("@TipoSalida", TxtConcepto.Text)
                    comm_reproceso.ExecuteNonQuery()
                    ConexionEncabInsertReprceso.Close()

                    Dim ConexionEncavSelectReferencia As System.Data.SqlClient.SqlConnection
                    ConexionEncavSelectReferencia = New SqlConnection()
                    ConexionEncavSelectReferencia.ConnectionString = conection
                    ConexionEncavSelectReferencia.Open()

                    ' referenciaInteger takes this value, so later detail lines attach to the
                    ' reproceso header just created.
                    Dim commReferenciaReproceso As New SqlCommand("SELECT max(Id_SalidaPTReproceso) FROM SalidaPTReproceso where Folio = @Folio and TipoSalida = @TipoSalida", ConexionEncavSelectReferencia)
                    commReferenciaReproceso.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    commReferenciaReproceso.Parameters.AddWithValue("@TipoSalida", TxtConcepto.Text)
                    Dim readerreproceso As SqlDataReader = commReferenciaReproceso.ExecuteReader()

                    While readerreproceso.Read()
                        referenciaInteger = readerreproceso(0)
                    End While
                    ConexionEncavSelectReferencia.Close()
                    guardado = True
                Else
                    MsgBox("No Folio ya existe, favor de verificar", MsgBoxStyle.Critical)
                End If
                ConexionEncabReproceso.Close()

            ElseIf BusquedaProducto = "SALIDA PULPA 100%" Then
                ' This branch follows the same sequence again, against SalidaPTPulpa and
                ' Id_SalidaPTPulpa.
                Dim fechasalidaPTpulpa As Date = FechaSalida.Text
                Dim ConexiongEncabPulpa As SqlConnection
                ConexiongEncabPulpa = New SqlConnection
                ConexiongEncabPulpa.ConnectionString = conection
                ConexiongEncabPulpa.Open()

                Dim comm_EncabSalidaPulpa As New SqlCommand("SELECT count(*) FROM SalidaPTPulpa where Folio = @Folio and TipoSalida = @TipoSalida", ConexiongEncabPulpa)
                comm_EncabSalidaPulpa.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                comm_EncabSalidaPulpa.Parameters.AddWithValue("@TipoSalida", TxtConcepto.Text)
                Dim count As Integer = comm_EncabSalidaPulpa.ExecuteScalar()

                If count = 0 Then
                    'Quiere decir que ese cod no existe, hay que insertarlo 
                    Dim ConexionPulpaInsert As SqlConnection
                    ConexionPulpaInsert = New SqlConnection()
                    ConexionPulpaInsert.ConnectionString = conection
                    ConexionPulpaInsert.Open()

                    Dim comm_pulpa As New SqlCommand("INSERT INTO SalidaPTPulpa(Folio, Fecha, Observaciones, TipoSalida) VALUES (@Folio, @Fecha, @Observaciones, @TipoSalida)", ConexionPulpaInsert)
                    comm_pulpa.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    comm_pulpa.Parameters.AddWithValue("@Fecha", Format(fechasalidaPTpulpa, "yyyy/MM/dd"))
                    comm_pulpa.Parameters.AddWithValue("@Observaciones", CmbDestino.Text)
                    comm_pulpa.Parameters.AddWithValue("@TipoSalida", TxtConcepto.Text)
                    comm_pulpa.ExecuteNonQuery()
                    ConexionPulpaInsert.Close()

                    Dim CoexionPulpa As SqlConnection
                    CoexionPulpa = New SqlConnection
                    CoexionPulpa.ConnectionString = conection

                    CoexionPulpa.Open()

                    ' This connection is separate from the insert connection above, which is
                    ' already closed, and the id lookup runs on it.
                    Dim commPulpa As New SqlCommand("SELECT max(Id_SalidaPTPulpa) FROM SalidaPTPulpa where Folio = @Folio and TipoSalida = @TipoSalida", CoexionPulpa)
                    commPulpa.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    commPulpa.Parameters.AddWithValue("@TipoSalida", TxtConcepto.Text)
                    Dim readerPulpa As SqlDataReader = commPulpa.ExecuteReader()

                    While readerPulpa.Read()
                        referenciaInteger = readerPulpa(0)
                    End While

                    CoexionPulpa.Close()
                    guardado = True
                Else
                    MsgBox("No Folio ya existe, favor de verificar", MsgBoxStyle.Critical)
                End If
                ConexiongEncabPulpa.Close()

            End If
            ' The follow-up steps run in this order only after a header was inserted. Disabling
            ' the save button stops a second header from being inserted for the same entry, and
            ' the body controls are opened for BtnAgregar_Click. The listing form then reloads so
            ' it shows the new exit.
            If guardado Then
                actualiza_folio()
                BtnGuardar.Enabled = False
                desbloquear_cuerpo()
                bloquear_encabezado()
                FrmListadoSalidaPT.consulta_Salidas()
            End If
        Else
            ' This is reached when the folio is empty or zero, or when the concept or destination
            ' is blank.
            MsgBox(" Falta Informacion, favor de verificar")

        End If
    End Sub

    ''' <summary>
    ''' Only the line-level boxes are cleared. The header fields and referenciaInteger are left as
    ''' they are, so more lines can be added under the same header.
    ''' </summary>
    Private Sub limpiacajas()
        TxtProducto.Text = ""
        LblPresentacion.Text = ""
        TxtPzasExistencia.Text = ""
        TxtLbsExistencia.Text = ""
        txtlote.Text = ""
        TxtPzasDes.Text = ""
        TxtLbsDes.Text = ""
    End Sub

    Private Sub BtnAgregar_Click(sender As System.Object, e As System.EventArgs) Handles BtnAgregar.Click

        ' All five line inputs must be non-empty before any conversion is tried. And evaluates
        ' every term, but each one is a plain string comparison.
        If TxtProducto.Text <> "" And TxtLbsDes.Text <> "" And txtlote.Text <> "" And TxtProducto.Text <> "" And TxtPzasDes.Text <> "" Then
            Dim libarasRestantes As Decimal = 0
            ' Pounds and pieces are both limited by the existence.
            If CDec(TxtLbsDes.Text) <= CDec(TxtLbsExistencia.Text) AndAlso CInt(TxtPzasDes.Text) <= CInt(TxtPzasExistencia.Text) Then
                ' Worked example: an existence of 10 pieces and 25.5 pounds, with 4 pieces and
                ' 10.5 pounds taken out, leaves 6 pieces and 15.0 pounds. These remainders are
                ' written to the stock record in whichever branch runs.
                Dim piezasRestantesDesechos As Integer = 0
                piezasRestantesDesechos = CInt(TxtPzasExistencia.Text) - CInt(TxtPzasDes.Text)
                libarasRestantes = CDec(TxtLbsExistencia.Text) - CDec(TxtLbsDes.Text)
                ' Each exit type pairs a detail table with the stock table it draws from, using
                ' the same four BusquedaProducto values as BtnGuardar_Click.
                If BusquedaProducto = "SALIDA DESECHOPT" Then
                    Dim ConexionDetalleDesechosSelect As System.Data.SqlClient.SqlConnection
                    ConexionDetalleDesechosSelect = New SqlConnection()
                    ConexionDetalleDesechosSelect.ConnectionString = conection
                    ConexionDetalleDesechosSelect.Open()
                    ' The same stock record, identified by folio, can be added only once under a
                    ' given header. A second attempt finds count 1 and skips the insert and the
                    ' stock update.
                    Dim comm_detalleDesechosSelect As New SqlCommand("SELECT count(*) FROM Detalle_SalidaPTDesecho where Id_SalidaPTDesecho = " & referenciaInteger & " and Id_PiezasDesecho = " & folio & "", ConexionDetalleDesechosSelect)
                    Dim count As Integer = comm_detalleDesechosSelect.ExecuteScalar()
                    If count = 0 Then
                        Dim ConexionDetalleDesechosI As System.Data.SqlClient.SqlConnection
                        ConexionDetalleDesechosI = New SqlConnection()
                        ConexionDetalleDesechosI.ConnectionString = conection
                        ConexionDetalleDesechosI.Open()

                        ' referenciaInteger links the line to the header saved by
                        ' BtnGuardar_Click, and folio records which Piezas_Desecho row the
                        ' quantities came from.
                        Dim commdetalleDesechosI As New SqlCommand("INSERT INTO Detalle_SalidaPTDesecho(Id_SalidaPTDesecho, Producto, Presentacion,  Lote,  Piezas, Libras, Id_PiezasDesecho) VALUES (" & referenciaInteger & ", @Producto, @Presentacion, @Lote, @Piezas, @Libras, " & folio & ")", ConexionDetalleDesechosI)
                        commdetalleDesechosI.Parameters.AddWithValue("@Producto", codigopresentacion)
                        commdetalleDesechosI.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)
                        commdetalleDesechosI.Parameters.AddWithValue("@Lote", txtlote.Text)
                        commdetalleDesechosI.Parameters.AddWithValue("@Piezas", TxtPzasDes.Text)
                        commdetalleDesechosI.Parameters.AddWithValue("@Libras", CDec(TxtLbsDes.Text))
                        commdetalleDesechosI.ExecuteNonQuery()
                        ConexionDetalleDesechosI.Close()
                        ' The grid row is added only after the database insert returns. Its
                        ' columns are folio, product, presentation, lot, pieces and pounds.
                        Datos_CapturaSalida.Rows.Add(folio, TxtProducto.Text, LblPresentacion.Text, txtlote.Text, TxtPzasDes.Text, TxtLbsDes.Text)

                        Dim ConexionDesecho As System.Data.SqlClient.SqlConnection
                        ConexionDesecho = New SqlConnection()
                        ConexionDesecho.ConnectionString = conection
                        ConexionDesecho.Open()

                        ' The remaining quantities come from the existence shown in the text
                        ' boxes, not from a fresh read of the row. The row is set to exactly those
                        ' values, not reduced by a delta.
                        comm_detalleDesechosSelect = New SqlCommand("UPDATE Piezas_Desecho SET LibrasRestantes = @LibrasRestantes, Piezas_Restantes = " & piezasRestantesDesechos & " where Id_Desecho = " & folio & "", ConexionDesecho)
                        comm_detalleDesechosSelect.Parameters.AddWithValue("@LibrasRestantes", libarasRestantes)
                        comm_detalleDesechosSelect.ExecuteNonQuery()

                        ConexionDesecho.Close()
                    End If
                    ConexionDetalleDesechosSelect.Close()

                ElseIf BusquedaProducto = "SALIDA REPROCESO" Then

                    Dim ConexionDetalleReproceso As System.Data.SqlClient.SqlConnection
                    ConexionDetalleReproceso = New SqlConnection()
                    ConexionDetalleReproceso.ConnectionString = conection
                    ConexionDetalleReproceso.Open()

                    ' The duplicate check here is on Id_SalidaPTReproceso and Id_PiezasReproceso,
                    ' following the same rule as the desecho branch.
                    Dim comm_detalleReproceso As New SqlCommand("SELECT count(*) FROM Detalle_SalidaPTReproceso where Id_SalidaPTReproceso = " & referenciaInteger & " and Id_PiezasReproceso = " & folio & "", ConexionDetalleReproceso)
                    Dim count As Integer = comm_detalleReproceso.ExecuteScalar()
                    If count = 0 Then
                        Dim ConexionDetalleReprocesoInsert As System.Data.SqlClient.SqlConnection
                        ConexionDetalleReprocesoInsert = New SqlConnection()
                        ConexionDetalleReprocesoInsert.ConnectionString = conection
                        ConexionDetalleReprocesoInsert.Open()

                        ' folio is stored as Id_PiezasReproceso, while the stock row updated below
                        ' is matched on Id_Reproceso using the same folio value.
                        Dim commDetalleReprocesoI As New SqlCommand("INSERT INTO Detalle_SalidaPTReproceso(Id_SalidaPTReproceso, Producto, Presentacion,  Lote,  Piezas, Libras, Id_PiezasReproceso) VALUES (" & referenciaInteger & ", @Producto, @Presentacion, @Lote, @Piezas, @Libras, " & folio & ")", ConexionDetalleReprocesoInsert)
                        commDetalleReprocesoI.Parameters.AddWithValue("@Producto", codigopresentacion)
                        commDetalleReprocesoI.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)
                        commDetalleReprocesoI.Parameters.AddWithValue("@Lote", txtlote.Text)
                        commDetalleReprocesoI.Parameters.AddWithValue("@Piezas", TxtPzasDes.Text)
                        commDetalleReprocesoI.Parameters.AddWithValue("@Libras", CDec(TxtLbsDes.Text))
                        commDetalleReprocesoI.ExecuteNonQuery()
                        ConexionDetalleReprocesoInsert.Close()
                        Datos_CapturaSalida.Rows.Add(folio, TxtProducto.Text, LblPresentacion.Text, txtlote.Text, TxtPzasDes.Text, TxtLbsDes.Text)

                        'se hace el update en el encabezado de la existencia de reporceso
                        Dim ConnexionReproceso As SqlConnection
                        ConnexionReproceso = New SqlConnection
                        ConnexionReproceso.ConnectionString = conection
                        ConnexionReproceso.Open()

                        ' In this table the remaining piece count goes into Piezas_Faltantes, and
                        ' the remaining pounds go into LibrasRestantes.
                        Dim commUpdateReproceso As New SqlCommand("UPDATE Reproceso SET LibrasRestantes = @LibrasRestantes, Piezas_Faltantes = " & piezasRestantesDesechos & "  where Id_Reproceso = " & folio & "", ConnexionReproceso)
                        commUpdateReproceso.Parameters.AddWithValue("@LibrasRestantes", libarasRestantes)
                        commUpdateReproceso.ExecuteNonQuery()

                        ConnexionReproceso.Close()

                    End If
                    ConexionDetalleReproceso.Close()

                ElseIf BusquedaProducto = "SALIDA PIEZAS SOBRANTES" Then

                    Dim ConexionDetalleSobrantes As System.Data.SqlClient.SqlConnection
                    ConexionDetalleSobrantes = New SqlConnection()
                    ConexionDetalleSobrantes.ConnectionString = conection
                    ConexionDetalleSobrantes.Open()

                    ' The check here uses Detalle_SalidaPT, Id_SalidaPT and Id_PiezasSobrantes,
                    ' the detail side of the SalidaPT headers saved in the first branch of
                    ' BtnGuardar_Click.
                    Dim comm_detalleSobrantes As New SqlCommand("SELECT count(*) FROM Detalle_SalidaPT where Id_SalidaPT = " & referenciaInteger & " and Id_PiezasSobrantes = " & folio & "", ConexionDetalleSobrantes)
                    Dim count As Integer = comm_detalleSobrantes.ExecuteScalar()
                    If count = 0 Then
                        Dim ConexionDetalleSobrantesInsert As System.Data.SqlClient.SqlConnection
                        ConexionDetalleSobrantesInsert = New SqlConnection()
                        ConexionDetalleSobrantesInsert.ConnectionString = conection
                        ConexionDetalleSobrantesInsert.Open()

                        ' The detail row is keyed the same way as in the other branches: the
                        ' header id from referenciaInteger and the stock id from folio.
                        Dim commDetalleSobrantesI As New SqlCommand("INSERT INTO Detalle_SalidaPT(Id_SalidaPT, Producto, Presentacion,  Lote,  Piezas, Libras, Id_PiezasSobrantes) VALUES (" & referenciaInteger & ", @Producto, @Presentacion, @Lote, @Piezas, @Libras, " & folio & ")", ConexionDetalleSobrantesInsert)
                        commDetalleSobrantesI.Parameters.AddWithValue("@Producto", codigopresentacion)
                        commDetalleSobrantesI.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)
                        commDetalleSobrantesI.Parameters.AddWithValue("@Lote", txtlote.Text)
                        commDetalleSobrantesI.Parameters.AddWithValue("@Piezas", TxtPzasDes.Text)
                        commDetalleSobrantesI.Parameters.AddWithValue("@Libras", CDec(TxtLbsDes.Text))
                        commDetalleSobrantesI.ExecuteNonQuery()
                        ConexionDetalleSobrantesInsert.Close()
                        Datos_CapturaSalida.Rows.Add(folio, TxtProducto.Text, LblPresentacion.Text, txtlote.Text, TxtPzasDes.Text, TxtLbsDes.Text)
                        'se hace el update en la tabla de piezas sobrantes
                        Dim ConexionSobrantes As SqlConnection
                        ConexionSobrantes = New SqlConnection
                        ConexionSobrantes.ConnectionString = conection
                        ConexionSobrantes.Open()

                        ' Piezas_Sobrantes and Libras_Sobrantes are overwritten with the
                        ' remainders, so the stock row then shows only what is left after this
                        ' exit.
                        comm_detalleSobrantes = New SqlCommand("UPDATE Piezas_Sobrantes SET Libras_Sobrantes = @LibrasRestantes, Piezas_Sobrantes = " & piezasRestantesDesechos & " where Id_PiezasSobrantes = " & folio & "", ConexionSobrantes)
                        comm_detalleSobrantes.Parameters.AddWithValue("@LibrasRestantes", libarasRestantes)
                        comm_detalleSobrantes.ExecuteNonQuery()
                        ConexionSobrantes.Close()
                    End If
                    ConexionDetalleSobrantes.Close()

                ElseIf BusquedaProducto = "SALIDA PULPA 100%" Then

                    Dim CoexionDetallePulpa As SqlConnection
                    CoexionDetallePulpa = New SqlConnection()
                    CoexionDetallePulpa.ConnectionString = conection
                    CoexionDetallePulpa.Open()

                    ' Pulpa lines are matched on Id_PulpaReproceso, which holds the same folio
                    ' used to find the Reproceso_Pulpa row below.
                    Dim comm_detallePulpa As New SqlCommand("SELECT count(*) FROM Detalle_SalidaPTPulpa where Id_SalidaPTPulpa = " & referenciaInteger & " and Id_PulpaReproceso = " & folio & "", CoexionDetallePulpa)
                    Dim count As Integer = comm_detallePulpa.ExecuteScalar()

                    If count = 0 Then
                        'quiere decir que no exciste en el detlla salidaypt pluapa

                        Dim CoexionDV As SqlConnection
                        CoexionDV = New SqlConnection()
                        CoexionDV.ConnectionString = conection
                        CoexionDV.Open()

                        ' The detail row is inserted with the header id from referenciaInteger and
                        ' the stock id from folio, as in the other three branches.
                        Dim commDV As New SqlCommand("INSERT INTO Detalle_SalidaPTPulpa(Id_SalidaPTPulpa, Producto, Presentacion,  Lote,  Piezas, Libras, Id_PulpaReproceso) VALUES (" & referenciaInteger & ", @Producto, @Presentacion, @Lote, @Piezas, @Libras, " & folio & ")", CoexionDV)
                        commDV.Parameters.AddWithValue("@Producto", codigopresentacion)
                        commDV.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)
                        commDV.Parameters.AddWithValue("@Lote", txtlote.Text)
                        commDV.Parameters.AddWithValue("@Piezas", TxtPzasDes.Text)
                        commDV.Parameters.AddWithValue("@Libras", CDec(TxtLbsDes.Text))
                        commDV.ExecuteNonQuery()
                        CoexionDV.Close()
                        Datos_CapturaSalida.Rows.Add(folio, TxtProducto.Text, LblPresentacion.Text, txtlote.Text, TxtPzasDes.Text, TxtLbsDes.Text)

                        Dim ConexionPulpaUpdate As SqlConnection
                        ConexionPulpaUpdate = New SqlConnection()
                        ConexionPulpaUpdate.ConnectionString = conection
                        ConexionPulpaUpdate.Open()

                        ' Libras_Restantes and Piezas_Restantes on the Reproceso_Pulpa row are set
                        ' to the remainders computed before the branches.
                        comm_detallePulpa = New SqlCommand("UPDATE Reproceso_Pulpa SET Libras_Restantes = @LibrasRestantes, Piezas_Restantes = " & piezasRestantesDesechos & " where Id_PulpaReproceso = " & folio & "", ConexionPulpaUpdate)
                        comm_detallePulpa.Parameters.AddWithValue("@LibrasRestantes", libarasRestantes)
                        comm_detallePulpa.ExecuteNonQuery()
                        ConexionPulpaUpdate.Close()
                    End If
                    CoexionDetallePulpa.Close()

                End If
                ' This runs whenever the quantity check passed. When the stock record was already
                ' on this header, the boxes are cleared without an insert and without a message.
                limpiacajas()
            Else
                ' This is shown when either the pounds or the pieces entered exceed the existence,
                ' and nothing is written.
                MsgBox("La cantidad que intentas eliminar es mayor a la existencia, favor de verificar", MsgBoxStyle.Critical)
            End If
        Else
            ' This is shown when any of the required line fields is empty.
            MsgBox("el codigo ya esta en la lista", MsgBoxStyle.Critical)

        End If
        ' The search form's text-changed handler is called directly, and the call is reached on
        ' every path through this method, including the ones that show an error.
        FrmBuscar.TxtBuscar_TextChanged(sender, e)
    End Sub

End Class
