' Event handlers on the lot form that add IQF, reprocess, waste and sample records to the selected
' packing lot, and delete sample, waste, reprocess and pressurized records from it. Every add or
' delete follows the same order: write the detail row, call the matching consulta_ routine, copy
' the piece and pound total labels into the lot's columns in Envazado_Lotes, then call
' consulta_Lotes. The UPDATE reads the labels only after the consulta_ call returns, so that call
' has to stay in front of it. The handlers share module-level state: conection, Ienvazado, lote
' and codigopresentacion are set here and read across handlers.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Class FrmPalletsLote
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves one IQF freezing record for the selected lot. A missing formula label shows the
    ''' message below. An empty pounds box does nothing and shows no message.
    ''' </summary>
    Private Sub BtnAgregarIQF_Click(sender As System.Object, e As System.EventArgs) Handles BtnAgregarIQF.Click
        Dim fechahoy As Date = DTFechaPallet.Value
        Dim idp As Integer = 0
        Dim idp2 As Integer = 0
        Dim pesp As Decimal = 0
        Dim formula As String = ""
        Dim batch As String = ""
        Dim fechai As Date = DTFechaIQF.Value
        If LblFormula.Text <> "" Then
            If TxtLibrasIQF.Text <> "" Then
                ' Ienvazado is module-level and is also used by the UPDATE further down. CInt
                ' throws if the label is empty or not numeric.
                Ienvazado = CInt(LblIDEnvazado.Text)
                lote = LblBatch2.Text

                ' Going through ToLongTimeString drops the date part of each picker, so all three
                ' times fall on the same day and only the time of day counts. An exit time
                ' earlier than the start is taken as falling on the next day, as across midnight.
                Dim HI As Date = CDate(DTHInicio.Value.ToLongTimeString)
                Dim HT As Date = CDate(DTHTerminoIng.Value.ToLongTimeString)
                Dim HS As Date = CDate(DTHSalida.Value.ToLongTimeString)
                If HS < HI Then HS = HS.AddDays(1)
                Dim horas, segundos As Integer
                Dim minutos As String
                horas = CInt(DateDiff(DateInterval.Hour, HI, HS))
                ' DateDiff returns whole minutes here. The seconds come separately from the next
                ' line's total seconds Mod 60. For example, 08:00:00 to 09:15:30 gives minutos 75
                ' and segundos 30.
                minutos = DateDiff(DateInterval.Minute, HI, HS)
                segundos = (DateDiff(DateInterval.Second, HI, HS)) Mod 60

                Dim minutostotales As String
                ' The fraction holds seconds, not decimal minutes: 75 minutes 30 seconds becomes
                ' "75.30", not 75.5. Format pads single seconds, so 5 seconds gives "75.05".
                minutostotales = minutos & "." & Format(segundos, "00")
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' The date is taken from DTFechaIQF, not DTFechaPallet. The three times are stored
                ' as HH:mm only, so their seconds and any added day are dropped. TiempoAcum is
                ' written into the SQL without quotes, so it goes in as a number. The
                ' temperatures, pieces and pounds are passed as the raw text-box strings, and the
                ' server converts them.
                Dim cmd5 As New SqlCommand("INSERT INTO Piezas_IQF(Id_Envasado, Formula, Lote, Fecha , Piezas, Libras, TempAlIngresar, Temp, TempAlSalir, HoraInicio,HoraTermino, HoraSalida, TiempoAcum) VALUES (" & Ienvazado & ", @Formula, @Lote,'" & Format(fechai, "yyyy/MM/dd") & "',@Piezas,@Libras,@TempAlIngresar,@Temp,@TempAlSalir, '" & Format(HI, "HH:mm") & "', '" & Format(HT, "HH:mm") & "', '" & Format(HS, "HH:mm") & "'," & minutostotales & ")", cn)
                cmd5.Parameters.AddWithValue("@Formula", LblFormula.Text)
                cmd5.Parameters.AddWithValue("@Lote", lote)
                cmd5.Parameters.AddWithValue("@Piezas", TxtPiezasIQF.Text)
                cmd5.Parameters.AddWithValue("@Libras", TxtLibrasIQF.Text)
                cmd5.Parameters.AddWithValue("@TempAlIngresar", TxtTemperaturaAIQF.Text)
                cmd5.Parameters.AddWithValue("@Temp", TxtTemperaturaTIQF.Text)
                cmd5.Parameters.AddWithValue("@TempAlSalir", TxtTemperaturaSIQF.Text)
                cmd5.ExecuteNonQuery()
                ' The connection is closed before the grid refresh, which opens its own.
                cn.Close()

                ' Must run before the UPDATE below: LblPzasIQF and LblLibrasIQF are read only
                ' after this call returns.
                consulta_IQF()

                Dim cn2 As New SqlConnection
                cn2.ConnectionString = conection
                cn2.Open()

                ' Stores the label totals on the lot, replacing its previous values rather than
                ' adding to them.
                Dim cmd3 As New SqlCommand("UPDATE Envazado_Lotes SET PzasIQFT = @Pzas, LibrasIQFT = @Libras   where Id_envasado = " & Ienvazado & "", cn2)
                cmd3.Parameters.AddWithValue("@Pzas", LblPzasIQF.Text)
                cmd3.Parameters.AddWithValue("@Libras", LblLibrasIQF.Text)
                cmd3.ExecuteNonQuery()
                cn2.Close()
                ' Unlike the other add handlers, this one does not reselect the lot row in
                ' Datos_Lotes after the reload.
                consulta_Lotes()
            End If
        Else
            MsgBox("Selecciona el lote a procesar", vbInformation)
        End If
    End Sub
    ''' <summary>
    ''' Selecting all on click and on focus means typing replaces the current count instead of
    ''' adding digits to it.
    ''' </summary>
    Private Sub TxtPiezasIQF_Click(sender As System.Object, e As System.EventArgs) Handles TxtPiezasIQF.Click
        TxtPiezasIQF.SelectAll()
    End Sub
    Private Sub TxtPiezasIQF_GotFocus(sender As System.Object, e As System.EventArgs) Handles TxtPiezasIQF.GotFocus
        TxtPiezasIQF.SelectAll()
    End Sub

    ''' <summary>
    ''' Turns the piece count into pounds and writes the result into TxtLibrasIQF, so it overwrites
    ''' any pounds typed by hand each time the count changes. Setting Text to "0" on an empty box
    ''' raises this event again before the current run finishes.
    ''' </summary>
    Private Sub TxtPiezasIQF_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtPiezasIQF.TextChanged
        If TxtPiezasIQF.Text = "" Then
            TxtPiezasIQF.Text = "0"
        End If

        If TxtLibrasIQF.Text = "" Then
            TxtLibrasIQF.Text = "0"
        End If


        ' Cantidad is the weight per piece in UMedida. With ONZAS it is divided by 16: 8 oz per
        ' piece times 10 pieces gives 5 lb. With any other unit LibrasI keeps whatever value it
        ' already had.
        If UMedida = "LIBRAS" Then
            ' CDec throws if the pieces box holds anything that is not a number.
            LibrasI = Cantidad * CDec(TxtPiezasIQF.Text)
        ElseIf UMedida = "ONZAS" Then
            LibrasI = (Cantidad / 16) * CDec(TxtPiezasIQF.Text)
        End If
        TxtLibrasIQF.Text = LibrasI
    End Sub

    ''' <summary>
    ''' Adds a reprocess record for the selected lot. It needs pieces, pounds, origin and type, but
    ''' does not check the reason combo. With a formula present and any of those four empty, it does
    ''' nothing and shows no message.
    ''' </summary>
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        Dim batch As String = ""
        If LblFormula.Text <> "" Then
            If TxtReprocesoT.Text <> "" And TxtLibrasReprocesoT.Text <> "" And CmbOrigenreproceso.Text <> "" And CmbTReproceso.Text <> "" Then
                Ienvazado = CInt(LblIDEnvazado.Text)
                Presentacion = LblPresentacion.Text
                ' CInt throws here if LblIDMezcladora is empty, before anything is written.
                IFormula = CInt(LblIDMezcladora.Text)
                batch = LblBatch2.Text
                Dim idpres As Integer = 0
                Dim cn00 As New SqlConnection
                cn00.ConnectionString = conection
                cn00.Open()
                ' Reads the lot's presentation-production id. If there are several rows, the last
                ' one read wins. If there are none, idpres stays 0 and is inserted as 0.
                Dim cmd00 As New SqlCommand("SELECT id_presentacionproduccion FROM Envazado_lotes where Id_envasado = " & Ienvazado & "", cn00)
                Dim dr2 As SqlDataReader
                dr2 = cmd00.ExecuteReader
                While dr2.Read
                    idpres = dr2(0)
                End While
                cn00.Close()

                ' Converts the picker's display text back to a Date using the current culture's
                ' date format.
                Dim fechar As Date = DTReproceso.Text

                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' A new reprocess row starts untouched. LibrasRestantes equals LibrasTotal,
                ' LibrasDescargadas is 0 and Piezas_Faltantes equals Piezas. OrigenReproceso is
                ' fixed to 'PT' and Producto is empty. @Motivo fills both Observaciones and
                ' motivo. IProducto comes from module state, not from this form's controls. CInt
                ' throws if the piece text is not a whole number.
                Dim cmd5 As New SqlCommand("INSERT INTO Reproceso(Id_PresentacionProduccion, Lote,  Presentacion, LibrasTotal, Observaciones, OrigenReproceso, Piezas, Id_Producto, Producto, LibrasDescargadas, LibrasRestantes, Fecha, Tipo_Reproceso, Piezas_Faltantes, Origen, motivo) VALUES (" & idpres & ", @Lote,@Presentacion, " & CDec(TxtLibrasReprocesoT.Text) & ", @Motivo, 'PT', " & CInt(TxtReprocesoT.Text) & "," & IProducto & ", '', " & 0 & ", " & CDec(TxtLibrasReprocesoT.Text) & ", '" & Format(fechar, "yyyy-MM-dd") & "', @TipoReproceso, " & CDec(TxtReprocesoT.Text) & ", @Origen,@Motivo)", cn)
                cmd5.Parameters.AddWithValue("@Lote", batch)
                cmd5.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)
                cmd5.Parameters.AddWithValue("@Motivo", CmbMotivoRepro.Text)
                cmd5.Parameters.AddWithValue("@TipoReproceso", CmbTReproceso.Text)
                cmd5.Parameters.AddWithValue("@Origen", CmbOrigenreproceso.Text)
                cmd5.ExecuteNonQuery()
                cn.Close()
                ' Must run before the UPDATE, which copies LblPzasReproceso and LblLibrasReproceso
                ' as they stand after this call.
                consulta_reprocesos()

                Dim cn2 As New SqlConnection
                cn2.ConnectionString = conection
                cn2.Open()

                Dim cmd3 As New SqlCommand("UPDATE Envazado_Lotes SET Reproceso = @Pzas, ReprocesoLBS = @Libras   where Id_envasado = " & Ienvazado & "", cn2)
                cmd3.Parameters.AddWithValue("@Pzas", LblPzasReproceso.Text)
                cmd3.Parameters.AddWithValue("@Libras", LblLibrasReproceso.Text)
                cmd3.ExecuteNonQuery()
                cn2.Close()
                consulta_Lotes()
                ' Reselects the lot row that matches the lot label, comparing it with column 0.
                ' Only the first match is highlighted. Setting Selected does not move CurrentRow.
                For Each row As DataGridViewRow In Datos_Lotes.Rows
                    If LblIDEnvazado.Text = Datos_Lotes.Item(0, row.Index).Value Then
                        Datos_Lotes.Rows(row.Index).Selected = True
                        Exit For
                    End If
                Next
            End If
        Else
            MsgBox("Selecciona el lote a procesar", vbInformation)
        End If
    End Sub

    ''' <summary>
    ''' Adds a waste record for the selected lot. It needs pieces and an origin. The pounds box is
    ''' not checked, and its text is passed as it is.
    ''' </summary>
    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        Dim fechahoy As Date = DTDesecho.Value
        Dim idp As Integer = 0
        Dim idp2 As Integer = 0
        Dim pesp As Decimal = 0
        If LblFormula.Text <> "" Then
            If TxtPzasDesecho.Text <> "" And CmbOrigenDesecho.Text <> "" Then
                Ienvazado = CInt(LblIDEnvazado.Text)
                lote = LblBatch2.Text
                codigopresentacion = LblFormula.Text
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' The @Piezas and @Libras parameters are each used twice, so Piezas_Restantes and
                ' LibrasRestantes start equal to the entered amounts. OrigenDesecho is fixed to
                ' 'PT', and the date comes from DTDesecho.
                Dim cmd5 As New SqlCommand("INSERT INTO Piezas_Desecho(Id_Envasado, lote, Presentacion , Piezas, Libras, OrigenDesecho, LibrasRestantes, Fecha, Piezas_Restantes, Origen) VALUES (" & Ienvazado & ", @Lote, @Presentacion,@Piezas,@Libras,'PT',@Libras,'" & Format(fechahoy, "yyyy/MM/dd") & "',@Piezas,@Origen)", cn)
                ' Modulo.lote is the same module variable that was just set from LblBatch2.
                cmd5.Parameters.AddWithValue("@Lote", Modulo.lote)
                cmd5.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)
                cmd5.Parameters.AddWithValue("@Piezas", TxtPzasDesecho.Text)
                cmd5.Parameters.AddWithValue("@Libras", TxtLibrasDesecho.Text)
                cmd5.Parameters.AddWithValue("@Origen", CmbOrigenDesecho.Text)
                cmd5.ExecuteNonQuery()
                cn.Close()
                consulta_Desecho()

                Dim cn2 As New SqlConnection
                cn2.ConnectionString = conection
                cn2.Open()

                ' Copies the waste totals that consulta_Desecho left in the labels onto the lot.
                Dim cmd3 As New SqlCommand("UPDATE Envazado_Lotes SET Desecho = @Pzas, DesechoLBS = @Libras   where Id_envasado = " & Ienvazado & "", cn2)
                cmd3.Parameters.AddWithValue("@Pzas", LblPzasDesecho.Text)
                cmd3.Parameters.AddWithValue("@Libras", LblLibrasDesecho.Text)
                cmd3.ExecuteNonQuery()
                cn2.Close()
                consulta_Lotes()

                For Each row As DataGridViewRow In Datos_Lotes.Rows
                    If LblIDEnvazado.Text = Datos_Lotes.Item(0, row.Index).Value Then
                        Datos_Lotes.Rows(row.Index).Selected = True
                        Exit For
                    End If
                Next
            End If
        Else
            MsgBox("Selecciona el lote a procesar", vbInformation)
        End If


    End Sub

    Private Sub GroupBox7_Enter(sender As System.Object, e As System.EventArgs) Handles GroupBox7.Enter

    End Sub

    ''' <summary>
    ''' Adds a sample record. The outer test also requires a destination, so an empty destination
    ''' combo shows the "select the lot" message even when a lot is selected.
    ''' </summary>
    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        Dim idp As Integer = 0
        Dim idp2 As Integer = 0
        Dim pesp As Decimal = 0
        Dim fechahoy As Date = DTMuestras.Value
        If LblFormula.Text <> "" And CmbOrigenMuestra.Text <> "" Then
            If TxtPzasMuestra.Text <> "" And CmbOrigenMuestra.Text <> "" Then
                Ienvazado = CInt(LblIDEnvazado.Text)
                lote = LblBatch2.Text
                codigopresentacion = LblFormula.Text
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' Para stores the destination chosen in CmbOrigenMuestra. The sample date comes
                ' from DTMuestras.
                Dim cmd5 As New SqlCommand("INSERT INTO Piezas_Muestra(Id_Envasado, Presentacion, Lote, Fecha , Piezas, Libras, Para) VALUES (" & Ienvazado & ", @Presentacion, @Lote,'" & Format(fechahoy, "yyyy/MM/dd") & "',@Piezas,@Libras,@Para)", cn)
                cmd5.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)
                cmd5.Parameters.AddWithValue("@Lote", lote)
                cmd5.Parameters.AddWithValue("@Piezas", TxtPzasMuestra.Text)
                cmd5.Parameters.AddWithValue("@Libras", TxtLibrasMuestra.Text)
                cmd5.Parameters.AddWithValue("@Para", CmbOrigenMuestra.Text)
                cmd5.ExecuteNonQuery()
                cn.Close()
                consulta_Muestras()

                Dim cn2 As New SqlConnection
                cn2.ConnectionString = conection
                cn2.Open()

                ' Overwrites the lot's sample totals with the labels as consulta_Muestras left
                ' them.
                Dim cmd3 As New SqlCommand("UPDATE Envazado_Lotes SET Muestras = @Pzas, MuestrasLbs = @Libras   where Id_Envasado = " & Ienvazado & "", cn2)
                cmd3.Parameters.AddWithValue("@Pzas", LblPzasMuestra.Text)
                cmd3.Parameters.AddWithValue("@Libras", LblLibrasMuestra.Text)
                cmd3.ExecuteNonQuery()
                cn2.Close()


                consulta_Lotes()

                For Each row As DataGridViewRow In Datos_Lotes.Rows
                    If LblIDEnvazado.Text = Datos_Lotes.Item(0, row.Index).Value Then
                        Datos_Lotes.Rows(row.Index).Selected = True
                        Exit For
                    End If
                Next

            End If
        Else
            MsgBox("Selecciona el lote a procesar", vbInformation)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the sample row under the grid's current row after an OK/Cancel confirmation, then
    ''' recalculates the lot's sample totals. Nothing happens without a lot id or with an empty
    ''' grid.
    ''' </summary>
    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        Dim idp As Integer = 0
        Dim pesp As Decimal = 0
        Dim nombrep As String = ""
        Dim piezas As Integer = 0
        Dim lote As String = ""
        Dim Estado As String = "INCOMPLETO"
        Dim Idenvasado As Integer = 0
        Dim idm As String = ""
        Dim seleccionado As Integer = 0
        Dim librass As Decimal = 0
        Dim Fecha As Date
        If LblIDEnvazado.Text <> "" Then
            If Datos_Muestra.RowCount > 0 Then
                Dim mensaje As MsgBoxResult = MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel)
                If mensaje = MsgBoxResult.Ok Then
                    ' Column 0 of the current row holds Id_Muestra, the key used by the DELETE.
                    seleccionado = Datos_Muestra.Item(0, Datos_Muestra.CurrentRow.Index).Value
                    codigopresentacion = LblFormula.Text
                    piezas = Datos_Muestra.Item(2, Datos_Muestra.CurrentRow.Index).Value
                    librass = Datos_Muestra.Item(3, Datos_Muestra.CurrentRow.Index).Value
                    lote = LblBatch2.Text
                    Dim cn As New SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()

                    Dim cmd3 As New SqlCommand("DELETE FROM  Piezas_Muestra where Id_Muestra = " & seleccionado & "", cn)
                    cmd3.ExecuteNonQuery()
                    cn.Close()
                    consulta_Muestras()

                    Dim cn2 As New SqlConnection
                    cn2.ConnectionString = conection
                    cn2.Open()

                    ' Ienvazado is not reassigned in this handler. It keeps the value set by the
                    ' last handler that assigned it.
                    Dim cmd As New SqlCommand("UPDATE Envazado_Lotes SET Muestras = @Pzas, MuestrasLbs = @Libras   where Id_envasado = " & Ienvazado & "", cn2)
                    cmd.Parameters.AddWithValue("@Pzas", LblPzasMuestra.Text)
                    cmd.Parameters.AddWithValue("@Libras", LblLibrasMuestra.Text)
                    cmd.ExecuteNonQuery()
                    cn2.Close()
                    consulta_Lotes()
                    For Each row As DataGridViewRow In Datos_Lotes.Rows
                        If LblIDEnvazado.Text = Datos_Lotes.Item(0, row.Index).Value Then
                            Datos_Lotes.Rows(row.Index).Selected = True
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the sample removal, applied to Piezas_Desecho and the lot's Desecho and
    ''' DesechoLbs columns.
    ''' </summary>
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        Dim idp As Integer = 0
        Dim pesp As Decimal = 0
        Dim nombrep As String = ""
        Dim piezas As Integer = 0
        Dim lote As String = ""
        Dim Estado As String = "INCOMPLETO"
        Dim Idenvasado As Integer = 0
        Dim idm As String = ""
        Dim seleccionado As Integer = 0
        Dim librass As Decimal = 0
        Dim Fecha As Date
        If LblIDEnvazado.Text <> "" Then
            If Datos_Desecho.RowCount > 0 Then
                Dim mensaje As MsgBoxResult = MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel)
                If mensaje = MsgBoxResult.Ok Then
                    seleccionado = Datos_Desecho.Item(0, Datos_Desecho.CurrentRow.Index).Value
                    codigopresentacion = LblFormula.Text
                    piezas = Datos_Desecho.Item(2, Datos_Desecho.CurrentRow.Index).Value
                    librass = Datos_Desecho.Item(3, Datos_Desecho.CurrentRow.Index).Value
                    lote = LblBatch2.Text
                    Dim cn As New SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()

                    ' Deletes by Id_Desecho, read from column 0 of Datos_Desecho's current row.
                    Dim cmd3 As New SqlCommand("DELETE FROM  Piezas_Desecho where Id_Desecho = " & seleccionado & "", cn)
                    cmd3.ExecuteNonQuery()
                    cn.Close()
                    consulta_Desecho()

                    Dim cn2 As New SqlConnection
                    cn2.ConnectionString = conection
                    cn2.Open()

                    ' Ienvazado again comes from earlier module state, since this handler does not
                    ' set it.
                    Dim cmd As New SqlCommand("UPDATE Envazado_Lotes SET Desecho = @Pzas, DesechoLbs = @Libras   where Id_envasado = " & Ienvazado & "", cn2)
                    cmd.Parameters.AddWithValue("@Pzas", LblPzasDesecho.Text)
                    cmd.Parameters.AddWithValue("@Libras", LblLibrasDesecho.Text)
                    cmd.ExecuteNonQuery()
                    cn2.Close()
                    consulta_Lotes()

                    For Each row As DataGridViewRow In Datos_Lotes.Rows
                        If LblIDEnvazado.Text = Datos_Lotes.Item(0, row.Index).Value Then
                            Datos_Lotes.Rows(row.Index).Selected = True
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes a reprocess row. Unlike the other removals, it sets Ienvazado from the label and
    ''' wraps the whole sequence in Try, so any failure is shown as a message box instead of
    ''' escaping the handler.
    ''' </summary>
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        Dim idp As Integer = 0
        Dim pesp As Decimal = 0
        Dim nombrep As String = ""
        Dim piezas As Integer = 0
        Dim lote As String = ""
        Dim Estado As String = "INCOMPLETO"
        Dim Idenvasado As Integer = 0
        Dim idm As String = ""
        Dim seleccionado As Integer = 0
        Dim librass As Decimal = 0
        Dim Fecha As Date
        If LblIDEnvazado.Text <> "" Then
            If Datos_Reproceso.RowCount > 0 Then
                Dim mensaje As MsgBoxResult = MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel)
                If mensaje = MsgBoxResult.Ok Then
                    Try
                        Ienvazado = CInt(LblIDEnvazado.Text)
                        seleccionado = Datos_Reproceso.Item(0, Datos_Reproceso.CurrentRow.Index).Value
                        codigopresentacion = LblFormula.Text
                        piezas = Datos_Reproceso.Item(2, Datos_Reproceso.CurrentRow.Index).Value
                        librass = Datos_Reproceso.Item(3, Datos_Reproceso.CurrentRow.Index).Value
                        lote = LblBatch2.Text
                        ' Using disposes each connection even when an exception jumps to the
                        ' Catch.
                        Using cn As New SqlConnection
                        cn.ConnectionString = conection
                        cn.Open()

                        Dim cmd3 As New SqlCommand("DELETE FROM  Reproceso where Id_Reproceso = " & seleccionado & "", cn)
                        cmd3.ExecuteNonQuery()
                        cn.Close()
                        End Using
                        consulta_reprocesos()

                        ' The DELETE and this UPDATE run on separate connections with no
                        ' transaction, so an exception here leaves the DELETE in place while the
                        ' lot keeps its previous totals.
                        Using cn2 As New SqlConnection
                        cn2.ConnectionString = conection
                        cn2.Open()

                        Dim cmd As New SqlCommand("UPDATE Envazado_Lotes SET Reproceso = @Pzas, ReprocesoLbs = @Libras   where Id_envasado = " & Ienvazado & "", cn2)
                        cmd.Parameters.AddWithValue("@Pzas", LblPzasReproceso.Text)
                        cmd.Parameters.AddWithValue("@Libras", LblLibrasReproceso.Text)
                        cmd.ExecuteNonQuery()
                        cn2.Close()
                        End Using
                        consulta_Lotes()

                        For Each row As DataGridViewRow In Datos_Lotes.Rows
                            If LblIDEnvazado.Text = Datos_Lotes.Item(0, row.Index).Value Then
                                Datos_Lotes.Rows(row.Index).Selected = True
                                Exit For
                            End If
                        Next

                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try


                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes a pressurized-pieces row by Id_Presurizado and writes the recalculated labels to
    ''' Pzas_Prezurizadas and Libras_Presurizadas.
    ''' </summary>
    Private Sub Button5_Click_1(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Dim idp As Integer = 0
        Dim pesp As Decimal = 0
        Dim nombrep As String = ""
        Dim piezas As Integer = 0
        Dim lote As String = ""
        Dim Estado As String = "INCOMPLETO"
        Dim Idenvasado As Integer = 0
        Dim idm As String = ""
        Dim seleccionado As Integer = 0
        Dim librass As Decimal = 0
        Dim Fecha As Date
        If LblIDEnvazado.Text <> "" Then
            If Datos_Presurizado.RowCount > 0 Then
                Dim mensaje As MsgBoxResult = MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel)
                If mensaje = MsgBoxResult.Ok Then
                    seleccionado = Datos_Presurizado.Item(0, Datos_Presurizado.CurrentRow.Index).Value
                    codigopresentacion = LblFormula.Text
                    piezas = Datos_Presurizado.Item(2, Datos_Presurizado.CurrentRow.Index).Value
                    librass = Datos_Presurizado.Item(3, Datos_Presurizado.CurrentRow.Index).Value
                    lote = LblBatch2.Text
                    Dim cn As New SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()

                    Dim cmd3 As New SqlCommand("DELETE FROM  Piezas_Presurizadas where Id_Presurizado = " & seleccionado & "", cn)
                    cmd3.ExecuteNonQuery()
                    cn.Close()
                    consulta_presurizado()

                    Dim cn2 As New SqlConnection
                    cn2.ConnectionString = conection
                    cn2.Open()

                    ' Uses the module's Ienvazado as it stands, since this handler does not set
                    ' it.
                    Dim cmd As New SqlCommand("UPDATE Envazado_Lotes SET Pzas_Prezurizadas = @Pzas, Libras_Presurizadas = @Libras   where Id_envasado = " & Ienvazado & "", cn2)
                    cmd.Parameters.AddWithValue("@Pzas", LblPzasPresurizadas.Text)
                    cmd.Parameters.AddWithValue("@Libras", LblLibrasPresurizadas.Text)
                    cmd.ExecuteNonQuery()
                    cn2.Close()
                    ' No lot row is reselected after this reload, unlike the waste, sample and
                    ' reprocess handlers.
                    consulta_Lotes()

                End If
            End If
        End If
    End Sub
End Class
