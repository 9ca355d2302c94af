' Two button handlers on this form save a change to a lot, then push the resulting weights through
' three tables: the lot detail row, the run totals and, in one case, the production record. One
' handler inserts a waste entry; the other deletes a return bin after the user confirms and
' rewrites the reception's kilogram figures. After that first write, both follow the same path.
' FormDestupado is refreshed, this form's text boxes are copied into row x of
' FormDestupado.DatosLotes and into Detalle_CorridaLote, and grid columns 7 to 15 are summed into
' run totals. Those totals are shown on FormDestupado and saved to Corrida_Lote, and Produccion is
' updated when the run's Corrida_Lote row reads 1. Each database step opens and closes its own
' connection.
Imports System.Data.SqlClient
Partial Public Class FrmDescuentosDestupado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records one waste quantity for the lot shown in LblLote, then recalculates the lot's and the
    ''' run's weight totals. There is no Try block here, so any exception, such as a non-numeric
    ''' label or a failed query, leaves the handler with the statements before it already run.
    ''' </summary>
    Private Sub BtmAgregarLote_Click(sender As Object, e As EventArgs) Handles BtmAgregarLote.Click
        Dim ConsultDS, ConsultLBS, Desecho, Basura, DesechoTupo, FCV, DevFMP, DevFMPlaneacion, Lbs_Total, FverdeU, MuestraL, TotalDev, MuestraTotal As Decimal
        Dim resultado2 As DialogResult
        Dim folio As Integer = 0

        Dim idproductoDev As Integer
        Dim Lbs, valor As String

        ' AndAlso checks the text is non-empty and numeric before the > 0 comparison turns it
        ' into a number. Text that is not numeric, zero or negative skips the whole save.
        If CmbTDesecho.Text <> "" AndAlso TxtCantDesecho.Text <> "" AndAlso IsNumeric(TxtCantDesecho.Text) AndAlso TxtCantDesecho.Text > 0 Then
            With FormDestupado
                Dim fecha As Date
                fecha = .FechaProceso.Value
                ' The folio label text is converted to Integer implicitly. The folio then selects
                ' the run in every Detalle_CorridaLote, Corrida_Lote and Corrida_Lote lookup
                ' below.
                folio = .LblFolio.Text
                ' Ireciba is set from this form's label. It later serves both as Id_Lote in
                ' Detalle_CorridaLote and as Id_Reciba in Produccion.
                Ireciba = LblIdReciba.Text

                Dim ConexSQL As SqlClient.SqlConnection = New SqlClient.SqlConnection
                ConexSQL.ConnectionString = conection
                ConexSQL.Open()

                Dim ComandoSQL As SqlClient.SqlCommand = New SqlClient.SqlCommand("INSERT INTO DesechoDestupado(Lote, Tipo_Desecho, Cantidad,  Id_DetalleCorridaLote) VALUES (@Lote, @TipoDesecho, @Cantidad, @IdDetalle)", ConexSQL)
                ComandoSQL.Parameters.AddWithValue("@Lote", LblLote.Text)
                ComandoSQL.Parameters.AddWithValue("@TipoDesecho", CmbTDesecho.Text)
                ' The quantity is passed as the typed text. AddWithValue therefore sends a string
                ' parameter, and SQL Server converts it to the Cantidad column type on insert.
                ComandoSQL.Parameters.AddWithValue("@Cantidad", TxtCantDesecho.Text)
                ' Links the new waste row to whatever value referenciaInteger holds when the
                ' button is clicked.
                ComandoSQL.Parameters.AddWithValue("@IdDetalle", referenciaInteger)
                ComandoSQL.ExecuteNonQuery()
                ConexSQL.Close()

                ' The insert is committed before these calls, so the refreshes that follow can see
                ' the new waste row.
                consulta_Desechos()

                FormDestupado.consulta_EstatusReciba()
                ' The text boxes copied below are read after this call, so they carry the values
                ' it leaves in them.
                actualiza_pesos()


                ' Columns 7 to 15 of row x are the same columns summed into run totals further
                ' down. Writing here updates the grid copy of this lot before any totals are
                ' computed.
                .DatosLotes.Item(7, x).Value = TxtDesecho.Text
                .DatosLotes.Item(8, x).Value = TxtBasura.Text
                .DatosLotes.Item(9, x).Value = TxtDesechoTupo.Text
                .DatosLotes.Item(10, x).Value = TxtVerde.Text
                .DatosLotes.Item(11, x).Value = TxtDevFMProduccion.Text
                .DatosLotes.Item(12, x).Value = TxtDevFMPlaneacion.Text
                .DatosLotes.Item(13, x).Value = TxtMuestra.Text
                .DatosLotes.Item(14, x).Value = TxtTotal.Text
                .DatosLotes.Item(15, x).Value = TxtTFVerdeU.Text

                Dim ConexSQL3 As SqlClient.SqlConnection = New SqlClient.SqlConnection
                ConexSQL3.ConnectionString = conection
                ConexSQL3.Open()

                ' Saves the same nine text box values to the lot's detail row. The row is matched
                ' by both the lot id and the run folio, so other runs of the same lot stay
                ' untouched.
                Dim ComandoSQL3 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE Detalle_CorridaLote SET  LbsDesecho = @LbsDesecho, LbsBasura = @LbsBasura, LbsFVerde = @LbsFVerde, LbsFMaduraDev = @LbsFMaduraDev, LbsFMaduraDevPlan = @LbsFMaduraDevPlan, LbsMuestra = @LbsMuestra, LbsTotalFVerdeU = @LbsTotalFVerdeU, LbsTotalLote = @LbsTotalLote, LbsDesechoTupo = @LbsDesechoTupo where Id_Lote = @IdLote and Folio_Corrida = @Folio", ConexSQL3)
                ComandoSQL3.Parameters.AddWithValue("@LbsDesecho", TxtDesecho.Text)
                ComandoSQL3.Parameters.AddWithValue("@LbsBasura", TxtBasura.Text)
                ComandoSQL3.Parameters.AddWithValue("@LbsFVerde", TxtVerde.Text)
                ComandoSQL3.Parameters.AddWithValue("@LbsFMaduraDev", TxtDevFMProduccion.Text)
                ComandoSQL3.Parameters.AddWithValue("@LbsFMaduraDevPlan", TxtDevFMPlaneacion.Text)
                ComandoSQL3.Parameters.AddWithValue("@LbsMuestra", TxtMuestra.Text)
                ComandoSQL3.Parameters.AddWithValue("@LbsTotalFVerdeU", TxtTFVerdeU.Text)
                ComandoSQL3.Parameters.AddWithValue("@LbsTotalLote", TxtTotal.Text)
                ComandoSQL3.Parameters.AddWithValue("@LbsDesechoTupo", TxtDesechoTupo.Text)
                ComandoSQL3.Parameters.AddWithValue("@IdLote", Ireciba)
                ComandoSQL3.Parameters.AddWithValue("@Folio", folio)
                ComandoSQL3.ExecuteNonQuery()
                ConexSQL3.Close()


                ' Called after the detail update, so the grid rows summed below are whatever this
                ' call leaves in DatosLotes.
                .consulta_corridalotes()

                Dim ConexSQL7 As SqlClient.SqlConnection = New SqlClient.SqlConnection
                ConexSQL7.ConnectionString = conection
                ConexSQL7.Open()

                ' The product id is read by exact name. If several rows match, the last one read
                ' wins. If none match, IProducto keeps its previous value.
                Dim ComandoSQL7 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = 'AGUACATE HASS'", ConexSQL7)
                Dim lectorSql7 As SqlClient.SqlDataReader = ComandoSQL7.ExecuteReader
                While lectorSql7.Read()
                    IProducto = lectorSql7.Item(0)
                End While
                ConexSQL7.Close()

                ' Each total starts at zero and adds one cell per grid row. Cell values are
                ' converted to Decimal implicitly, so an empty cell (Nothing) adds 0 and numeric
                ' text adds its value. For example, column 14 holding 120.5 and 80 sums Lbs_Total
                ' to 200.5.
                For Each fila As DataGridViewRow In .DatosLotes.Rows
                    Desecho += .DatosLotes.Item(7, fila.Index).Value
                    Basura += .DatosLotes.Item(8, fila.Index).Value
                    DesechoTupo += .DatosLotes.Item(9, fila.Index).Value
                    FCV += .DatosLotes.Item(10, fila.Index).Value
                    DevFMP += .DatosLotes.Item(11, fila.Index).Value
                    DevFMPlaneacion += .DatosLotes.Item(12, fila.Index).Value
                    MuestraTotal += .DatosLotes.Item(13, fila.Index).Value
                    Lbs_Total += .DatosLotes.Item(14, fila.Index).Value
                    FverdeU += .DatosLotes.Item(15, fila.Index).Value
                Next

                ' The "#.00" format always shows two decimals but has no forced leading digit. For
                ' example, 1234.5 shows as "1234.50", 0.5 as ".50" and 0 as ".00".
                .LblDesechoT.Text = Format(Desecho, "#.00")
                .LblBasuraT.Text = Format(Basura, "#.00")
                .LblDesechoTupoT.Text = Format(DesechoTupo, "#.00")
                .LblFVerdeDevT.Text = Format(FCV, "#.00")
                .LblFMaduraDevT.Text = Format(DevFMP, "#.00")
                .LblFMaduraDevTPlaneacion.Text = Format(DevFMPlaneacion, "#.00")
                .LblMuestraT.Text = Format(MuestraTotal, "#.00")
                .LbsTotalCorrida.Text = Format(Lbs_Total, "#.00")
                .LblTFverde.Text = Format(FverdeU, "#.00")
                ' The mature-weight label is multiplied by 0.4536, the pounds-to-kilograms factor.
                ' The result is rounded through a five-decimal format string and converted back to
                ' Decimal. For example, "100" gives 45.36, formatted as "45.36000", stored as
                ' 45.36.
                Dim kgs As Decimal = Format(CDec(.LblKgsMaduros.Text) * 0.4536, "#.00000")


                Dim ConexSQL2 As SqlClient.SqlConnection = New SqlClient.SqlConnection
                ConexSQL2.ConnectionString = conection
                ConexSQL2.Open()

                ' Overwrites the run's totals with the freshly summed values. Running it again
                ' gives the same result, because every total is recomputed from the whole grid
                ' rather than incremented.
                Dim ComandoSQL2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE Corrida_Lote SET   LbsDesechoT = @LbsDesechoT, LbsBasuraT = @LbsBasuraT,LbsDesechoTupoT = @LbsDesechoTupoT, LbsVerdeT = @LbsVerdeT, LbsMadurosDevT = @LbsMadurosDevT, LbsMadurosDevTPlan = @LbsMadurosDevTPlan, LbsMuestra = @LbsMuestra, LibrasTotalCorrida = @LibrasTotalCorrida, KgsTotalCorrida = @KgsTotalCorrida, LibrasTotalFverdeU = @LibrasTotalFverdeU where Folio_Corrida = @Folio", ConexSQL2)
                ComandoSQL2.Parameters.AddWithValue("@LbsDesechoT", Desecho)
                ComandoSQL2.Parameters.AddWithValue("@LbsBasuraT", Basura)
                ComandoSQL2.Parameters.AddWithValue("@LbsDesechoTupoT", DesechoTupo)
                ComandoSQL2.Parameters.AddWithValue("@LbsVerdeT", FCV)
                ComandoSQL2.Parameters.AddWithValue("@LbsMadurosDevT", DevFMP)
                ComandoSQL2.Parameters.AddWithValue("@LbsMadurosDevTPlan", DevFMPlaneacion)
                ComandoSQL2.Parameters.AddWithValue("@LbsMuestra", MuestraTotal)
                ComandoSQL2.Parameters.AddWithValue("@LibrasTotalCorrida", Lbs_Total)
                ComandoSQL2.Parameters.AddWithValue("@KgsTotalCorrida", kgs)
                ComandoSQL2.Parameters.AddWithValue("@LibrasTotalFverdeU", FverdeU)
                ComandoSQL2.Parameters.AddWithValue("@Folio", folio)
                ComandoSQL2.ExecuteNonQuery()
                ConexSQL2.Close()


                ' Stays 0 when the folio has no Corrida_Lote row, which skips the Produccion
                ' update.
                Dim recibaexiste As Integer = 0
                Dim ConexSQL4 As SqlClient.SqlConnection = New SqlClient.SqlConnection
                ConexSQL4.ConnectionString = conection
                ConexSQL4.Open()

                Dim ComandoSQL4 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM Corrida_Lote where Folio_Corrida = @Folio", ConexSQL4)
                ComandoSQL4.Parameters.AddWithValue("@Folio", folio)
                Dim lectorSql4 As SqlClient.SqlDataReader = ComandoSQL4.ExecuteReader
                ' Keeps the first column of the last row returned for this folio. Only a value of
                ' exactly 1 leads to the Produccion update.
                While lectorSql4.Read()
                    recibaexiste = lectorSql4.Item(0)
                End While
                ConexSQL4.Close()

                If recibaexiste = 1 Then
                    Dim ConexSQL5 As SqlClient.SqlConnection = New SqlClient.SqlConnection
                    ConexSQL5.ConnectionString = conection
                    ConexSQL5.Open()

                    ' Copies the run's kilogram figure and pound total to the production row of
                    ' the same reception id.
                    Dim ComandoSQL5 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE Produccion SET   FrutaMaduraKg = @FrutaMaduraKg, FrutaMaduraLB = @FrutaMaduraLB where Id_Reciba = @IdReciba", ConexSQL5)
                    ComandoSQL5.Parameters.AddWithValue("@FrutaMaduraKg", kgs)
                    ComandoSQL5.Parameters.AddWithValue("@FrutaMaduraLB", Lbs_Total)
                    ComandoSQL5.Parameters.AddWithValue("@IdReciba", Ireciba)
                    ComandoSQL5.ExecuteNonQuery()
                    ConexSQL5.Close()
                End If


                ' Refreshes the run list on FrmListadoMaduracion2 once all writes for this save
                ' are done.
                FrmListadoMaduracion2.consulta_Corridas()


            End With
            ' Reached only when the validation at the top passed, so rejected input leaves the
            ' boxes as typed.
            limpiacajas()
            MsgBox("Infomacion guardada correctamente", MsgBoxStyle.Information)

        End If


    End Sub

    ''' <summary>
    ''' Removes the selected return bin and its process-bin detail, rewrites the reception's
    ''' kilogram figures, then recomputes lot and run totals in the same way as the waste handler.
    ''' An empty returns grid does nothing. Any exception is caught and its message shown.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Desecho, Basura, DesechoTupo, FCV, DevFMP, DevFMPlaneacion, Lbs_Total, FverdeU, MuestraL, TotalDev, MuestraTotal As Decimal
        Dim folio As Integer = 0
        Dim iddevolucion As Integer = 0
        Dim kgsDev As Double
        Dim folioMadurador As String = ""
        Dim resultado As DialogResult
        Dim Lbs, kgs, valor As String
        Dim FrutaD As Decimal
        valor = 0
        If Datos_Devoluciones.Rows.Count > 0 Then
            Try
                With FormDestupado
                    Dim fecha As Date

                    fecha = .FechaProceso.Value
                    folio = .LblFolio.Text
                    Ireciba = LblIdReciba.Text

                    ' Columns 0, 2 and 3 of the current row give the return id, its fruit amount
                    ' and the bin folio. If no row is current, the resulting exception goes to the
                    ' Catch.
                    iddevolucion = Me.Datos_Devoluciones.Item(0, Datos_Devoluciones.CurrentRow.Index).Value
                    FrutaD = Me.Datos_Devoluciones.Item(2, Datos_Devoluciones.CurrentRow.Index).Value
                    folioMadurador = Me.Datos_Devoluciones.Item(3, Datos_Devoluciones.CurrentRow.Index).Value

                    ' The fruit amount is divided by 0.4536 to show pounds, using up to three
                    ' decimals. For example, 10 shows as "22.046".
                    resultado = MsgBox("Se eliminara el Bin de devolucion '" & folioMadurador & "' con  " & Format(CDbl(FrutaD) / 0.4536, "#.###") & " Libras, ¿Deseas Continuar?", vbYesNo)
                    If resultado = vbYes Then
                        Dim ConexSQL1 As SqlClient.SqlConnection = New SqlClient.SqlConnection
                        ConexSQL1.ConnectionString = conection


                        ConexSQL1.Open()
                        ' Both deletes share one connection but run as separate statements. If the
                        ' second fails, the first has already taken effect before the Catch shows
                        ' the message.
                        Dim sql1 As New SqlClient.SqlCommand("delete from detalle_recibabinsproceso where Id_binproceso = @IdBinProceso", ConexSQL1)
                        ' The process-bin row is matched by the bin folio read from column 3, not
                        ' by the return id.
                        sql1.Parameters.AddWithValue("@IdBinProceso", folioMadurador)
                        sql1.ExecuteNonQuery()

                        sql1 = New SqlClient.SqlCommand("delete from DevolucionDestupado where Id_devoluciondestupado = @IdDevolucion", ConexSQL1)
                        sql1.Parameters.AddWithValue("@IdDevolucion", iddevolucion)
                        sql1.ExecuteNonQuery()
                        ConexSQL1.Close()

                        ' Runs after both deletes, so the returns grid no longer lists the removed
                        ' bin.
                        consulta_Devoluciones()

                        Dim ConexSQL As SqlClient.SqlConnection = New SqlClient.SqlConnection
                        ConexSQL.ConnectionString = conection
                        ConexSQL.Open()

                        ' Writes FormDestupado's kilogram and dehydration labels to the reception.
                        ' These labels are read before consulta_EstatusReciba runs below, so they
                        ' hold the values displayed when the user confirmed.
                        Dim COmandSQL As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE Reciba SET  Kgs_VerdesProcesados_REC = @KgsVerdes, Kgs_Maduros_MAD = @KgsMaduros, Kgs_Deshidrata_MAD = @KgsDeshidrata, Porcen_Deshidra_MAD = @PorcenDeshidra  where Id_Reciba = @IdReciba", ConexSQL)
                        COmandSQL.Parameters.AddWithValue("@KgsVerdes", CDec(.LblKgsVerdes.Text))
                        COmandSQL.Parameters.AddWithValue("@KgsMaduros", CDec(.LblKgsMaduros.Text))
                        COmandSQL.Parameters.AddWithValue("@KgsDeshidrata", .LblKgsDif.Text)
                        COmandSQL.Parameters.AddWithValue("@PorcenDeshidra", .LblPorcentajeDeshi.Text)
                        COmandSQL.Parameters.AddWithValue("@IdReciba", Ireciba)
                        COmandSQL.ExecuteNonQuery()
                        ConexSQL.Close()
                    Else
                        ' Declining leaves the handler before any recalculation, so nothing is
                        ' written and no message is shown.
                        Exit Sub
                    End If


                    ' This step runs only when the user confirmed the deletion.
                    FormDestupado.consulta_EstatusReciba()
                    actualiza_pesos()

                    ' Copies the recalculated text boxes into the same grid row and columns 7 to
                    ' 15 as the waste handler, ahead of the detail update and summing.
                    .DatosLotes.Item(7, x).Value = TxtDesecho.Text
                    .DatosLotes.Item(8, x).Value = TxtBasura.Text
                    .DatosLotes.Item(9, x).Value = TxtDesechoTupo.Text
                    .DatosLotes.Item(10, x).Value = TxtVerde.Text
                    .DatosLotes.Item(11, x).Value = TxtDevFMProduccion.Text
                    .DatosLotes.Item(12, x).Value = TxtDevFMPlaneacion.Text
                    .DatosLotes.Item(13, x).Value = TxtMuestra.Text
                    .DatosLotes.Item(14, x).Value = TxtTotal.Text
                    .DatosLotes.Item(15, x).Value = TxtTFVerdeU.Text


                    Dim ConexSQL3 As SqlClient.SqlConnection = New SqlClient.SqlConnection
                    ConexSQL3.ConnectionString = conection
                    ConexSQL3.Open()

                    ' Same detail-row update as the waste handler, keyed by lot id and folio.
                    Dim ComandoSQL3 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE Detalle_CorridaLote SET  LbsDesecho = @LbsDesecho, LbsBasura = @LbsBasura,LbsDesechoTupo = @LbsDesechoTupo, LbsFVerde = @LbsFVerde, LbsFMaduraDev = @LbsFMaduraDev, LbsFMaduraDevPlan = @LbsFMaduraDevPlan, LbsMuestra = @LbsMuestra, LbsTotalFVerdeU = @LbsTotalFVerdeU, LbsTotalLote = @LbsTotalLote where Id_Lote = @IdLote and Folio_Corrida = @Folio", ConexSQL3)
                    ComandoSQL3.Parameters.AddWithValue("@LbsDesecho", TxtDesecho.Text)
                    ComandoSQL3.Parameters.AddWithValue("@LbsBasura", TxtBasura.Text)
                    ComandoSQL3.Parameters.AddWithValue("@LbsDesechoTupo", TxtDesechoTupo.Text)
                    ComandoSQL3.Parameters.AddWithValue("@LbsFVerde", TxtVerde.Text)
                    ComandoSQL3.Parameters.AddWithValue("@LbsFMaduraDev", TxtDevFMProduccion.Text)
                    ComandoSQL3.Parameters.AddWithValue("@LbsFMaduraDevPlan", TxtDevFMPlaneacion.Text)
                    ComandoSQL3.Parameters.AddWithValue("@LbsMuestra", TxtMuestra.Text)
                    ComandoSQL3.Parameters.AddWithValue("@LbsTotalFVerdeU", TxtTFVerdeU.Text)
                    ComandoSQL3.Parameters.AddWithValue("@LbsTotalLote", TxtTotal.Text)
                    ComandoSQL3.Parameters.AddWithValue("@IdLote", Ireciba)
                    ComandoSQL3.Parameters.AddWithValue("@Folio", folio)
                    ComandoSQL3.ExecuteNonQuery()
                    ConexSQL3.Close()

                    .consulta_corridalotes()
                    Dim ConexSQL7 As SqlClient.SqlConnection = New SqlClient.SqlConnection
                    ConexSQL7.ConnectionString = conection
                    ConexSQL7.Open()

                    Dim ComandoSQL7 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = 'AGUACATE HASS'", ConexSQL7)
                    Dim lectorSql7 As SqlClient.SqlDataReader = ComandoSQL7.ExecuteReader
                    While lectorSql7.Read()
                        IProducto = lectorSql7.Item(0)
                    End While
                    ConexSQL7.Close()
                    ' Same per-column summing as the waste handler. Each total starts at zero
                    ' because the locals are declared fresh for each click.
                    For Each fila As DataGridViewRow In .DatosLotes.Rows
                        Desecho += .DatosLotes.Item(7, fila.Index).Value
                        Basura += .DatosLotes.Item(8, fila.Index).Value
                        DesechoTupo += .DatosLotes.Item(9, fila.Index).Value
                        FCV += .DatosLotes.Item(10, fila.Index).Value
                        DevFMP += .DatosLotes.Item(11, fila.Index).Value
                        DevFMPlaneacion += .DatosLotes.Item(12, fila.Index).Value
                        MuestraTotal += .DatosLotes.Item(13, fila.Index).Value
                        Lbs_Total += .DatosLotes.Item(14, fila.Index).Value
                        FverdeU += .DatosLotes.Item(15, fila.Index).Value
                    Next

                    .LblDesechoT.Text = Format(Desecho, "#.00")
                    .LblBasuraT.Text = Format(Basura, "#.00")
                    .LblDesechoTupoT.Text = Format(DesechoTupo, "#.00")
                    .LblFVerdeDevT.Text = Format(FCV, "#.00")
                    .LblFMaduraDevT.Text = Format(DevFMP, "#.00")
                    .LblFMaduraDevTPlaneacion.Text = Format(DevFMPlaneacion, "#.00")
                    .LblMuestraT.Text = Format(MuestraTotal, "#.00")
                    .LbsTotalCorrida.Text = Format(Lbs_Total, "#.00")
                    .LblTFverde.Text = Format(FverdeU, "#.00")


                    ' Same pounds-to-kilograms conversion as the waste handler: the value is
                    ' rounded to five decimals through Format and then converted back to Decimal.
                    Dim kgs1 As Decimal = Format(CDec(.LblKgsMaduros.Text) * 0.4536, "#.00000")


                    Dim ConexSQL2 As SqlClient.SqlConnection = New SqlClient.SqlConnection
                    ConexSQL2.ConnectionString = conection
                    ConexSQL2.Open()
                    Dim ComandoSQL2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE Corrida_Lote SET   LbsDesechoT = @LbsDesechoT, LbsBasuraT = @LbsBasuraT,LbsDesechoTupoT = @LbsDesechoTupoT, LbsVerdeT = @LbsVerdeT, LbsMadurosDevT = @LbsMadurosDevT, LbsMadurosDevTPlan = @LbsMadurosDevTPlan, LbsMuestra = @LbsMuestra, LibrasTotalCorrida = @LibrasTotalCorrida, KgsTotalCorrida = @KgsTotalCorrida, LibrasTotalFverdeU = @LibrasTotalFverdeU where Folio_Corrida = @Folio", ConexSQL2)
                    ComandoSQL2.Parameters.AddWithValue("@LbsDesechoT", Desecho)
                    ComandoSQL2.Parameters.AddWithValue("@LbsBasuraT", Basura)
                    ComandoSQL2.Parameters.AddWithValue("@LbsDesechoTupoT", DesechoTupo)
                    ComandoSQL2.Parameters.AddWithValue("@LbsVerdeT", FCV)
                    ComandoSQL2.Parameters.AddWithValue("@LbsMadurosDevT", DevFMP)
                    ComandoSQL2.Parameters.AddWithValue("@LbsMadurosDevTPlan", DevFMPlaneacion)
                    ComandoSQL2.Parameters.AddWithValue("@LbsMuestra", MuestraTotal)
                    ComandoSQL2.Parameters.AddWithValue("@LibrasTotalCorrida", Lbs_Total)
                    ComandoSQL2.Parameters.AddWithValue("@KgsTotalCorrida", kgs1)
                    ComandoSQL2.Parameters.AddWithValue("@LibrasTotalFverdeU", FverdeU)
                    ComandoSQL2.Parameters.AddWithValue("@Folio", folio)
                    ComandoSQL2.ExecuteNonQuery()
                    ConexSQL2.Close()

                    Dim recibaexiste As Integer = 0
                    Dim ConexSQL4 As SqlClient.SqlConnection = New SqlClient.SqlConnection
                    ConexSQL4.ConnectionString = conection
                    ConexSQL4.Open()

                    Dim ComandoSQL4 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM Corrida_Lote where Folio_Corrida = @Folio", ConexSQL4)
                    ComandoSQL4.Parameters.AddWithValue("@Folio", folio)
                    Dim lectorSql4 As SqlClient.SqlDataReader = ComandoSQL4.ExecuteReader
                    While lectorSql4.Read()
                        recibaexiste = lectorSql4.Item(0)
                    End While
                    ConexSQL4.Close()
                    ' As in the waste handler, production is updated only when the run row's first
                    ' column reads 1.
                    If recibaexiste = 1 Then
                        Dim ConexSQL5 As SqlClient.SqlConnection = New SqlClient.SqlConnection
                        ConexSQL5.ConnectionString = conection
                        ConexSQL5.Open()
                        Dim ComandoSQL5 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE Produccion SET   FrutaMaduraKg = @FrutaMaduraKg, FrutaMaduraLB = @FrutaMaduraLB where Id_Reciba = @IdReciba", ConexSQL5)
                        ComandoSQL5.Parameters.AddWithValue("@FrutaMaduraKg", kgs1)
                        ComandoSQL5.Parameters.AddWithValue("@FrutaMaduraLB", Lbs_Total)
                        ComandoSQL5.Parameters.AddWithValue("@IdReciba", Ireciba)
                        ComandoSQL5.ExecuteNonQuery()
                        ConexSQL5.Close()
                    End If


                    FrmListadoMaduracion2.consulta_Corridas()
                End With

                ' The success message appears only when every step above completed. An exception
                ' skips it and shows the error text instead.
                MsgBox("Infomacion guardada correctamente", MsgBoxStyle.Information)

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If

    End Sub


End Class
