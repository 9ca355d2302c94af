' Handles the events of a packaging-lot form: removing IQF piece records, adding presentation
' codes to a lot, choosing a lot or a code from a grid, recording leftover pieces, and turning
' piece counts into pounds. Each database write opens its own SqlConnection from the shared
' `conection` string, runs one statement and closes it. It then calls a consulta_ method to reload
' a grid. The lot-total UPDATEs read their values from labels only after that reload call, so the
' order of the two steps matters. Choosing a lot in Datos_Lotes sets LblIDEnvazado, and most
' buttons check that label or LblFormula before touching the database.
Imports System.Data.SqlClient

Partial Public Class FrmPalletsLote
    Inherits Form

    ''' <summary>
    ''' Deletes the IQF row selected in Datos_IQF and then writes the lot's IQF piece and pound
    ''' totals back to Envazado_Lotes. It does nothing unless a lot is loaded (LblIDEnvazado not
    ''' empty), the grid has at least one row and the user confirms with OK.
    ''' </summary>
    Private Sub BtnQuitarIQF_Click(sender As Object, e As EventArgs) Handles BtnQuitarIQF.Click

        Dim _IDIQF As Integer = 0
        Dim Libras As Decimal = 0.0
        Dim codigoproducto As String = ""
        Dim Piezas As Integer = 0
        Dim presentacion As String = ""
        Dim fecha_act As DateTime
        Dim estado As String = "INCOMPLETO"
        Dim Pallet As Integer = 0
        Dim Batch As String = ""
        Dim IDIQF As Integer = 0
        Dim LibrasIQF As Decimal = 0.0

        If LblIDEnvazado.Text <> "" Then

            If Datos_IQF.RowCount > 0 Then

                If MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                    ' Column 0 of the current row holds the Id_IQF used in the DELETE below.
                    IDIQF = Datos_IQF.Item(0, Datos_IQF.CurrentRow.Index).Value
                    ' Sets the form-level codigopresentacion from LblFormula. This replaces any
                    ' value that an earlier code addition stored there.
                    codigopresentacion = LblFormula.Text
                    Piezas = Datos_IQF.Item(2, Datos_IQF.CurrentRow.Index).Value 'Piezas del código de producto que se va eleiminar
                    LibrasIQF = Datos_IQF.Item(3, Datos_IQF.CurrentRow.Index).Value
                    Batch = LblBatch2.Text


                    Dim conexion1_IQF As New SqlConnection
                    conexion1_IQF.ConnectionString = conection
                    conexion1_IQF.Open()
                    Dim comando1_IQF As New SqlCommand("DELETE FROM  Piezas_IQF where Id_IQF = " & CStr(IDIQF) & "", conexion1_IQF)
                    comando1_IQF.ExecuteNonQuery()
                    conexion1_IQF.Close()
                    ' The refresh runs after the DELETE and before the UPDATE, so the LblPzasIQF
                    ' and LblLibrasIQF values sent below are read after the grid has been
                    ' reloaded.
                    consulta_IQF()

                    Dim conexion2_IQF As New SqlConnection
                    conexion2_IQF.ConnectionString = conection
                    conexion2_IQF.Open()
                    ' The row is chosen by the form-level Ienvazado, which lines such as the
                    ' code-addition and leftover handlers set from LblIDEnvazado, not by reading
                    ' the label here.
                    Dim comando2_IQF As New SqlCommand("UPDATE Envazado_Lotes SET PzasIQFT = @PzasIQFT, LibrasIQFT = @LibrasIQFT   where Id_envasado = " & CStr(Ienvazado) & "", conexion2_IQF)
                    ' AddWithValue with a String sends the label text as a string parameter, and
                    ' SQL Server converts it to the column's type; text that isn't a number makes
                    ' ExecuteNonQuery throw.
                    comando2_IQF.Parameters.AddWithValue("@PzasIQFT", LblPzasIQF.Text)
                    comando2_IQF.Parameters.AddWithValue("@LibrasIQFT", LblLibrasIQF.Text)
                    comando2_IQF.ExecuteNonQuery()
                    conexion2_IQF.Close()

                    ' Reloading Datos_Lotes drops its selection, so the loop below selects the
                    ' open lot's row again.
                    consulta_Lotes()

                    For Each row As DataGridViewRow In Datos_Lotes.Rows
                        ' Compares the label text with the cell's Object value using VB's
                        ' late-bound comparison, and stops at the first match. If no row matches,
                        ' nothing stays selected.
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
    ''' Keeps CheckMix and CheckCaja mutually exclusive. Unchecking the other box raises its
    ''' handler, but that handler only acts when its box is checked, so the two never loop.
    ''' </summary>
    Private Sub CheckMix_CheckedChanged(sender As Object, e As EventArgs) Handles CheckMix.CheckedChanged

        If CheckMix.Checked = True Then
            CheckCaja.Checked = False
        End If

    End Sub

    Private Sub CheckCaja_CheckedChanged(sender As Object, e As EventArgs) Handles CheckCaja.CheckedChanged

        If CheckCaja.Checked = True Then
            CheckMix.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Has no Handles clause and an empty body, so this declaration attaches it to no control.
    ''' </summary>
    Private Sub BtnAgregarSecundario_Click(sender As Object, e As EventArgs)


    End Sub

    Private Sub BtnEliminarSecundario_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Click and GotFocus both select all the text, so typing replaces the whole value whether the
    ''' box is reached by mouse or by Tab. The same pair repeats for the boxes below.
    ''' </summary>
    Private Sub TxtSecEtiquetado_Click(sender As Object, e As EventArgs)
        Me.TxtSecEtiquetado.SelectAll()
    End Sub

    Private Sub TxtSecEtiquetado_GotFocus(sender As Object, e As EventArgs)
        Me.TxtSecEtiquetado.SelectAll()
    End Sub

    Private Sub TxtSecEtiquetado_KeyPress(sender As Object, e As KeyPressEventArgs)


    End Sub

    ''' <summary>
    ''' Turns the piece count into pounds: LIBRAS gives Cantidad × pieces, and ONZAS gives Cantidad
    ''' / 16 × pieces. For example, ONZAS with Cantidad 8 and 3 pieces gives 8 / 16 × 3 = 1.5 lb.
    ''' This handler has no Handles clause here.
    ''' </summary>
    Private Sub TxtSecEtiquetado_TextChanged(sender As Object, e As EventArgs)
        ' Clearing the box puts "0" back, which raises TextChanged again, but only once, because
        ' the text is no longer empty.
        If TxtSecEtiquetado.Text = "" Then
            TxtSecEtiquetado.Text = "0"
        End If

        If TxtLbsSecund.Text = "" Then
            TxtLbsSecund.Text = "0"
        End If

        ' If UMedida is neither value, LibrasI is not assigned here and keeps whatever the last
        ' handler that used it stored.
        If UMedida = "LIBRAS" Then
            ' CDec throws InvalidCastException when the text isn't numeric, for example a lone "-"
            ' or a letter.
            LibrasI = Cantidad * CDec(TxtSecEtiquetado.Text)
        ElseIf UMedida = "ONZAS" Then
            LibrasI = (Cantidad / 16) * CDec(TxtSecEtiquetado.Text)
        End If

        ' Assigning the Decimal to Text turns it into a string in the current culture's number
        ' format.
        TxtLbsSecund.Text = LibrasI

    End Sub

    ''' <summary>
    ''' Same conversion for pressurised pieces, wired through Handles. For example, LIBRAS with
    ''' Cantidad 2.5 and 4 pieces writes 10 to TxtLbsPresurizadas.
    ''' </summary>
    Private Sub TxtPzasPresurizadas_TextChanged(sender As Object, e As EventArgs) Handles TxtPzasPresurizadas.TextChanged
        If TxtPzasPresurizadas.Text = "" Then
            TxtPzasPresurizadas.Text = "0"
        End If

        If TxtLbsPresurizadas.Text = "" Then
            TxtLbsPresurizadas.Text = "0"
        End If

        If UMedida = "LIBRAS" Then
            LibrasI = Cantidad * CDec(TxtPzasPresurizadas.Text)
        ElseIf UMedida = "ONZAS" Then
            LibrasI = (Cantidad / 16) * CDec(TxtPzasPresurizadas.Text)
        End If

        TxtLbsPresurizadas.Text = LibrasI
    End Sub

    Private Sub TxtSecTapadas_Click(sender As Object, e As EventArgs)
        Me.TxtSecTapadas.SelectAll()
    End Sub

    Private Sub TxtSecTapadas_GotFocus(sender As Object, e As EventArgs)
        Me.TxtSecTapadas.SelectAll()
    End Sub

    ''' <summary>
    ''' Writes to the same TxtLbsSecund as the labelling and banding handlers, so the pounds shown
    ''' come from whichever of the three boxes changed last.
    ''' </summary>
    Private Sub TxtSecTapadas_TextChanged(sender As Object, e As EventArgs)
        If TxtSecTapadas.Text = "" Then
            TxtSecTapadas.Text = "0"
        End If

        If TxtLbsSecund.Text = "" Then
            TxtLbsSecund.Text = "0"
        End If

        If UMedida = "LIBRAS" Then
            LibrasI = Cantidad * CDec(TxtSecTapadas.Text)
        ElseIf UMedida = "ONZAS" Then
            LibrasI = (Cantidad / 16) * CDec(TxtSecTapadas.Text)
        End If

        TxtLbsSecund.Text = LibrasI
    End Sub

    Private Sub TxtSecEnfajillado_Click(sender As Object, e As EventArgs)
        Me.TxtSecEnfajillado.SelectAll()
    End Sub

    Private Sub TxtSecEnfajillado_GotFocus(sender As Object, e As EventArgs)
        Me.TxtSecEnfajillado.SelectAll()
    End Sub

    ''' <summary>
    ''' Third box feeding TxtLbsSecund, using the same LIBRAS and ONZAS formula as the other piece
    ''' boxes.
    ''' </summary>
    Private Sub TxtSecEnfajillado_TextChanged(sender As Object, e As EventArgs)
        If TxtSecEnfajillado.Text = "" Then
            TxtSecEnfajillado.Text = "0"
        End If

        If TxtLbsSecund.Text = "" Then
            TxtLbsSecund.Text = "0"
        End If

        If UMedida = "LIBRAS" Then
            LibrasI = Cantidad * CDec(TxtSecEnfajillado.Text)
        ElseIf UMedida = "ONZAS" Then
            LibrasI = (Cantidad / 16) * CDec(TxtSecEnfajillado.Text)
        End If

        TxtLbsSecund.Text = LibrasI
    End Sub

    Private Sub TxtReprocesoT_Click(sender As Object, e As EventArgs) Handles TxtReprocesoT.Click
        Me.TxtReprocesoT.SelectAll()
    End Sub

    Private Sub TxtReprocesoT_GotFocus(sender As Object, e As EventArgs) Handles TxtReprocesoT.GotFocus
        Me.TxtReprocesoT.SelectAll()
    End Sub

    ''' <summary>
    ''' Reprocess pieces go into TxtLibrasReprocesoT. If UMedida is LIBRAS and Cantidad is 0, any
    ''' count gives 0 lb.
    ''' </summary>
    Private Sub TxtReprocesoT_TextChanged(sender As Object, e As EventArgs) Handles TxtReprocesoT.TextChanged

        If TxtReprocesoT.Text = "" Then
            TxtReprocesoT.Text = "0"
        End If

        If TxtLibrasReprocesoT.Text = "" Then
            TxtLibrasReprocesoT.Text = "0"
        End If

        If UMedida = "LIBRAS" Then
            LibrasI = Cantidad * CDec(TxtReprocesoT.Text)
        ElseIf UMedida = "ONZAS" Then
            LibrasI = (Cantidad / 16) * CDec(TxtReprocesoT.Text)
        End If

        TxtLibrasReprocesoT.Text = LibrasI

    End Sub

    Private Sub TxtPzasDesecho_Click(sender As Object, e As EventArgs) Handles TxtPzasDesecho.Click
        Me.TxtPzasDesecho.SelectAll()
    End Sub

    Private Sub TxtPzasDesecho_GotFocus(sender As Object, e As EventArgs) Handles TxtPzasDesecho.GotFocus
        Me.TxtPzasDesecho.SelectAll()
    End Sub

    ''' <summary>
    ''' Waste pieces go into TxtLibrasDesecho, using the same formula and the same shared LibrasI.
    ''' </summary>
    Private Sub TxtPzasDesecho_TextChanged(sender As Object, e As EventArgs) Handles TxtPzasDesecho.TextChanged

        If TxtPzasDesecho.Text = "" Then
            TxtPzasDesecho.Text = "0"
        End If

        If TxtLibrasDesecho.Text = "" Then
            TxtLibrasDesecho.Text = "0"
        End If

        If UMedida = "LIBRAS" Then
            LibrasI = Cantidad * CDec(TxtPzasDesecho.Text)
        ElseIf UMedida = "ONZAS" Then
            LibrasI = (Cantidad / 16) * CDec(TxtPzasDesecho.Text)
        End If

        TxtLibrasDesecho.Text = LibrasI

    End Sub

    Private Sub TxtPzasMuestra_Click(sender As Object, e As EventArgs) Handles TxtPzasMuestra.Click
        Me.TxtPzasMuestra.SelectAll()
    End Sub

    Private Sub TxtPzasMuestra_GotFocus(sender As Object, e As EventArgs) Handles TxtPzasMuestra.GotFocus
        Me.TxtPzasMuestra.SelectAll()
    End Sub

    ''' <summary>
    ''' Sample pieces go into TxtLibrasMuestra. An empty box becomes "0" first, so CDec always gets
    ''' text.
    ''' </summary>
    Private Sub TxtPzasMuestra_TextChanged(sender As Object, e As EventArgs) Handles TxtPzasMuestra.TextChanged

        If TxtPzasMuestra.Text = "" Then
            TxtPzasMuestra.Text = "0"
        End If

        If TxtLibrasMuestra.Text = "" Then
            TxtLibrasMuestra.Text = "0"
        End If

        If UMedida = "LIBRAS" Then
            LibrasI = Cantidad * CDec(TxtPzasMuestra.Text)
        ElseIf UMedida = "ONZAS" Then
            LibrasI = (Cantidad / 16) * CDec(TxtPzasMuestra.Text)
        End If

        TxtLibrasMuestra.Text = LibrasI

    End Sub

    Private Sub TxtNoPalletInt_Click(sender As Object, e As EventArgs) Handles TxtNoPalletInt.Click
        Me.TxtNoPalletInt.SelectAll()
    End Sub

    Private Sub TxtNoPalletInt_GotFocus(sender As Object, e As EventArgs) Handles TxtNoPalletInt.GotFocus
        Me.TxtNoPalletInt.SelectAll()
    End Sub

    Private Sub TxtCajasDescargar_Click(sender As Object, e As EventArgs) Handles TxtCajasDescargar.Click
        Me.TxtCajasDescargar.SelectAll()
    End Sub

    Private Sub TxtCajasDescargar_GotFocus(sender As Object, e As EventArgs) Handles TxtCajasDescargar.GotFocus
        Me.TxtCajasDescargar.SelectAll()
    End Sub

    Private Sub TxtTemperaturaEmpacado_Click(sender As Object, e As EventArgs) Handles TxtTemperaturaEmpacado.Click
        Me.TxtTemperaturaEmpacado.SelectAll()
    End Sub

    Private Sub TxtTemperaturaEmpacado_GotFocus(sender As Object, e As EventArgs) Handles TxtTemperaturaEmpacado.GotFocus
        Me.TxtTemperaturaEmpacado.SelectAll()
    End Sub

    Private Sub TxtPiezasDescargar_Click(sender As Object, e As EventArgs) Handles TxtPiezasDescargar.Click
        Me.TxtPiezasDescargar.SelectAll()
    End Sub

    Private Sub TxtPiezasDescargar_GotFocus(sender As Object, e As EventArgs) Handles TxtPiezasDescargar.GotFocus
        Me.TxtPiezasDescargar.SelectAll()
    End Sub

    Private Sub TxtLbsPresurizadas_Click(sender As Object, e As EventArgs) Handles TxtLbsPresurizadas.Click
        Me.TxtLbsPresurizadas.SelectAll()
    End Sub

    Private Sub TxtLbsPresurizadas_GotFocus(sender As Object, e As EventArgs) Handles TxtLbsPresurizadas.GotFocus
        Me.TxtLbsPresurizadas.SelectAll()
    End Sub

    Private Sub TxtLibrasIQF_Click(sender As Object, e As EventArgs) Handles TxtLibrasIQF.Click
        Me.TxtLibrasIQF.SelectAll()
    End Sub

    Private Sub TxtLibrasIQF_GotFocus(sender As Object, e As EventArgs) Handles TxtLibrasIQF.GotFocus
        Me.TxtLibrasIQF.SelectAll()
    End Sub

    Private Sub TxtTemperaturaAIQF_Click(sender As Object, e As EventArgs) Handles TxtTemperaturaAIQF.Click
        Me.TxtTemperaturaAIQF.SelectAll()
    End Sub

    Private Sub TxtTemperaturaAIQF_GotFocus(sender As Object, e As EventArgs) Handles TxtTemperaturaAIQF.GotFocus
        Me.TxtTemperaturaAIQF.SelectAll()
    End Sub

    Private Sub TxtTemperaturaTIQF_Click(sender As Object, e As EventArgs) Handles TxtTemperaturaTIQF.Click
        Me.TxtTemperaturaTIQF.SelectAll()
    End Sub

    Private Sub TxtTemperaturaTIQF_GotFocus(sender As Object, e As EventArgs) Handles TxtTemperaturaTIQF.GotFocus
        Me.TxtTemperaturaTIQF.SelectAll()
    End Sub

    Private Sub TxtTemperaturaSIQF_Click(sender As Object, e As EventArgs) Handles TxtTemperaturaSIQF.Click
        Me.TxtTemperaturaSIQF.SelectAll()
    End Sub

    Private Sub TxtTemperaturaSIQF_GotFocus(sender As Object, e As EventArgs) Handles TxtTemperaturaSIQF.GotFocus
        Me.TxtTemperaturaSIQF.SelectAll()
    End Sub


    ''' <summary>
    ''' This and the TxtLbsSecund pair below have no Handles clause, so these declarations attach
    ''' them to no control.
    ''' </summary>
    Private Sub TxtTempSecundario_Click(sender As Object, e As EventArgs)
        Me.TxtTempSecundario.SelectAll()
    End Sub

    Private Sub TxtTempSecundario_GotFocus(sender As Object, e As EventArgs)
        Me.TxtTempSecundario.SelectAll()
    End Sub

    Private Sub TxtLbsSecund_Click(sender As Object, e As EventArgs)
        Me.TxtLbsSecund.SelectAll()
    End Sub

    Private Sub TxtLbsSecund_GotFocus(sender As Object, e As EventArgs)
        Me.TxtLbsSecund.SelectAll()
    End Sub

    Private Sub TxtLibrasReprocesoT_Click(sender As Object, e As EventArgs) Handles TxtLibrasReprocesoT.Click
        Me.TxtLibrasReprocesoT.SelectAll()
    End Sub

    Private Sub TxtLibrasReprocesoT_GotFocus(sender As Object, e As EventArgs) Handles TxtLibrasReprocesoT.GotFocus
        Me.TxtLibrasReprocesoT.SelectAll()
    End Sub

    Private Sub TxtLibrasDesecho_Click(sender As Object, e As EventArgs) Handles TxtLibrasDesecho.Click
        Me.TxtLibrasDesecho.SelectAll()
    End Sub

    Private Sub TxtLibrasDesecho_GotFocus(sender As Object, e As EventArgs) Handles TxtLibrasDesecho.GotFocus
        Me.TxtLibrasDesecho.SelectAll()
    End Sub

    Private Sub TxtLibrasMuestra_Click(sender As Object, e As EventArgs) Handles TxtLibrasMuestra.Click
        Me.TxtLibrasMuestra.SelectAll()
    End Sub

    Private Sub TxtLibrasMuestra_GotFocus(sender As Object, e As EventArgs) Handles TxtLibrasMuestra.GotFocus
        Me.TxtLibrasMuestra.SelectAll()
    End Sub

    ''' <summary>
    ''' Opens FrmBuscar in formula-search mode for the current process. The shared Buscar and
    ''' BusquedaProducto values and referenciaInteger are set before the dialog opens.
    ''' </summary>
    Private Sub BtnFormula_Click(sender As Object, e As EventArgs) Handles BtnFormula.Click

        Buscar = "FORMULAENVASADO"
        BusquedaProducto = "FORMULAENVASADO"
        ' CInt throws if LblFolioProceso is empty or not a whole number, and then the dialog never
        ' opens.
        referenciaInteger = CInt(LblFolioProceso.Text)
        FrmBuscar.Label9.Text = "Codigo Formula"
        FrmBuscar.Datos_Busqueda.Size = New Size(1000, 350)
        FrmBuscar.Size = New Size(1100, 400)
        ' ShowDialog blocks until the search form closes, and the form is disposed straight after.
        FrmBuscar.ShowDialog()
        FrmBuscar.Dispose()

    End Sub

    Private Sub CmbCodigoProducto_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub CmbPresentacion_SelectedIndexChanged(sender As Object, e As EventArgs)


    End Sub

    Private Sub BtnAgregarCodigoProducto_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Datos_ResumenPresentacion_CellClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub Datos_ResumenPresentacion_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub CtnRend2_Enter(sender As Object, e As EventArgs) Handles CtnRend2.Enter

    End Sub

    Private Sub CtnRend3_Enter(sender As Object, e As EventArgs) Handles CtnRend3.Enter

    End Sub

    ''' <summary>
    ''' Has no Handles clause. When called, it refills the code combo and then reloads the batch
    ''' data, in that order.
    ''' </summary>
    Private Sub CmbPresentacion_SelectedIndexChanged_1(sender As Object, e As EventArgs)

        Llenar_comboscodigoproducto()
        actulizadatosBatch()

    End Sub

    ''' <summary>
    ''' Adds the combo's presentation code to the loaded lot as a new Detail_Envasado row with zero
    ''' packed pieces and pounds. It then selects the new row in Datos_ResumenPresentacion. It needs
    ''' LblFormula, LblPresentacion and the combo text to be non-empty, and it refuses a code the
    ''' lot already has.
    ''' </summary>
    Private Sub BtnAgregarCodigoProducto_Click_1(sender As Object, e As EventArgs) Handles BtnAgregarCodigoProducto.Click

        If LblFormula.Text <> "" Then


            If LblPresentacion.Text <> "" And CmbCodigoProducto.Text <> "" Then


                Dim conexion1_ As New SqlConnection
                conexion1_.ConnectionString = conection
                conexion1_.Open()

                Dim Idpresentacion As Integer = 0

                ' The first four characters of the combo text are read as the presentation id. For
                ' example, "0012 …" gives 12. Text shorter than four characters is used whole, and
                ' CInt throws if it isn't numeric.
                Idpresentacion = CInt(Microsoft.VisualBasic.Left(CmbCodigoProducto.Text, 4))

                ' conexion3 serves both the duplicate count and the max-id query. It is closed at
                ' the end of either branch.
                Dim conexion3 As New SqlConnection
                conexion3.ConnectionString = conection
                conexion3.Open()
                ' Runs on conexion1_. If several rows match, the loop keeps the last one. If none
                ' match, codigopresentacion keeps its earlier value.
                Dim _codigopresentacion As New SqlCommand("SELECT Codigo_Presentacion FROM Catalogo_Presentaciones where Id_presentacion = " & CStr(Idpresentacion) & "", conexion1_)
                Dim _reader_codigo As SqlDataReader = _codigopresentacion.ExecuteReader()
                While _reader_codigo.Read()
                    codigopresentacion = _reader_codigo.Item(0)
                End While
                conexion1_.Close()

                ' The duplicate check is per lot: the same code can exist in another id_envasado.
                Dim _validacion__ As New SqlCommand("SELECT count(*) FROM Detalle_Envasado where Codigo_Presentacion = @Codigo_Presentacion and id_envasado = @id_envasado", conexion3)
                _validacion__.Parameters.AddWithValue("@Codigo_Presentacion", codigopresentacion)
                _validacion__.Parameters.AddWithValue("@id_envasado", LblIDEnvazado.Text)
                ' ExecuteScalar returns an Object, which is converted to Integer here. COUNT(*)
                ' never returns NULL, so a code with no rows gives 0.
                Dim CodigosEnLote As Integer = _validacion__.ExecuteScalar()

                If CodigosEnLote = 0 Then


                    ' Ienvazado and lote are form-level values. Other statements in the form, such
                    ' as the IQF totals UPDATE, use them after this point.
                    Ienvazado = CInt(LblIDEnvazado.Text)
                    lote = LblBatch2.Text

                    Dim conexion2_ As New SqlConnection
                    conexion2_.ConnectionString = conection
                    conexion2_.Open()

                    ' The new row starts with Pzas_Empacadas and Libras_Empacadas both 0. The lot
                    ' id is joined into the SQL text, and the other values are sent as parameters.
                    Dim _agregar_CODIGO As New SqlCommand("INSERT INTO Detalle_Envasado(Id_Envasado, Presentacion, Codigo_Presentacion, Lote,  Pzas_Empacadas, Libras_Empacadas) VALUES (" + CStr(Ienvazado) + ", @Presentacion, @Codigo_Presentacion, @Lote, " & CStr(0) & ", " & CStr(0) & ")", conexion2_)
                    _agregar_CODIGO.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)
                    _agregar_CODIGO.Parameters.AddWithValue("@Codigo_Presentacion", codigopresentacion)
                    _agregar_CODIGO.Parameters.AddWithValue("@Lote", lote)
                    _agregar_CODIGO.ExecuteNonQuery()
                    conexion2_.Close()

                    Dim codigo As Integer = 0

                    ' This is the largest id_codigoenvasado for this lot and presentation code. It
                    ' is taken as the id of the row just inserted.
                    Dim comando2 As New SqlCommand("SELECT max(id_codigoenvasado) FROM Detalle_Envasado where Id_Envasado = " & CStr(Ienvazado) & " and Codigo_Presentacion = @Codigo_Presentacion", conexion3)
                    comando2.Parameters.AddWithValue("@Codigo_Presentacion", codigopresentacion)
                    Dim reader2 As SqlDataReader = comando2.ExecuteReader()
                    While reader2.Read()
                        codigo = reader2.Item(0)
                    End While
                    conexion3.Close()
                    ' LblCodigo is set only when the message box returns Ok. The row search below
                    ' depends on LblCodigo.
                    Dim msg1 As MsgBoxResult = MsgBox("Codigo agregado correctamente, a continuacion sera procesado")
                    If msg1 = MsgBoxResult.Ok Then
                        LblCodigo.Text = codigo
                    End If
                    ' Reloads the code grid so the new row exists before the loop looks for it.
                    consulta_CodigosPresentacion()

                    ' The new code's row is matched on column 0, and the loop stops at the first
                    ' match.
                    For Each row As DataGridViewRow In Datos_ResumenPresentacion.Rows
                        If LblCodigo.Text = CStr(Datos_ResumenPresentacion.Item(0, row.Index).Value) Then
                            Datos_ResumenPresentacion.Rows(row.Index).Selected = True
                            Exit For
                        End If
                    Next


                Else

                    ' The duplicate path also closes conexion3, because it was opened before the
                    ' check.
                    conexion3.Close()
                    MsgBox("El codigo ya se encuentra en la lista", MsgBoxStyle.Information)

                End If


            Else
                MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Information)
            End If


        Else
            MsgBox("Selecciona el lote a procesar", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' After a Yes answer, copies the current row into the labels, using column 0 for the id, 1 for
    ''' the presentation, 2 for the code, 3 for the description and 4 for the lot. It then loads the
    ''' secondary packing and the formulas for that code. A No answer clears the selection.
    ''' </summary>
    Private Sub Datos_ResumenPresentacion_CellClick1(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_ResumenPresentacion.CellClick


        If Datos_ResumenPresentacion.RowCount > 0 Then

            If MsgBox("¡Quieres procesar este codigo de producto?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                LblCodigo.Text = Datos_ResumenPresentacion.Item(0, Datos_ResumenPresentacion.CurrentRow.Index).Value
                Lblcodigopresentacion.Text = Datos_ResumenPresentacion.Item(2, Datos_ResumenPresentacion.CurrentRow.Index).Value
                LblPresentacion.Text = Datos_ResumenPresentacion.Item(1, Datos_ResumenPresentacion.CurrentRow.Index).Value
                LblDescripcion.Text = Datos_ResumenPresentacion.Item(3, Datos_ResumenPresentacion.CurrentRow.Index).Value
                LblLote.Text = Datos_ResumenPresentacion.Item(4, Datos_ResumenPresentacion.CurrentRow.Index).Value

                consulta_EmpaqueSecundario()
                CONSULTA_FORMULAS()
            Else
                Datos_ResumenPresentacion.ClearSelection()

            End If
        End If


    End Sub

    Private Sub Datos_ResumenPresentacion_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_ResumenPresentacion.CellContentClick

    End Sub


    ''' <summary>
    ''' Switches the form to the lot picked in Datos_Lotes. Column 0 becomes LblIDEnvazado and
    ''' column 1 becomes LblPresentacion. Every dependent grid is then refreshed.
    ''' </summary>
    Private Sub Datos_Lotes_CellClick1(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Lotes.CellClick

        If Datos_Lotes.RowCount > 0 Then

            If MsgBox("¡Quieres procesar este codigo de producto?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then


                ' If the picked row's column 0 equals the lot already open, nothing is reloaded.
                If LblIDEnvazado.Text = Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value Then

                    ' Re-picking the open lot only shows this message, so its boxes and grids are
                    ' left as they are.
                    MsgBox("Esta presentacion ya se esta procesado", MsgBoxStyle.Information)

                Else

                    limpia_cajas_codigoproducto()

                    LblPresentacion.Text = Datos_Lotes.Item(1, Datos_Lotes.CurrentRow.Index).Value
                    ' LblIDEnvazado gets its new value before any of the refresh calls below run.
                    LblIDEnvazado.Text = Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value
                    actulizadatosBatch()
                    Llenar_comboscodigoproducto()
                    consulta_presurizado()
                    consulta_IQF()
                    consulta_Sobrantes()
                    consulta_Desecho()
                    consulta_Muestras()
                    consulta_reprocesos()

                    ' The presentation-code grid is refreshed last, after the batch, combo and
                    ' per-category queries.
                    consulta_CodigosPresentacion()

                End If
            Else

                Datos_Lotes.ClearSelection()
            End If

        End If

    End Sub


    Private Sub Datos_Lotes_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Lotes.CellContentClick

    End Sub

    ''' <summary>
    ''' Records leftover pieces for the loaded lot and then rewrites the lot's leftover totals. It
    ''' needs LblFormula and TxtPzasSobrantes to be non-empty; if the piece box is empty, nothing
    ''' happens and no message is shown.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click


        Dim IDSECUNDARIO As Integer = 0
        Dim Sobrante As Integer = 0
        Dim Libras As Decimal = 0.0
        ' The date is read from DTSobrante when the button is clicked.
        Dim fecha_act As DateTime = DTSobrante.Value

        If LblFormula.Text <> "" Then

            If TxtPzasSobrantes.Text <> "" Then
                ' CInt throws if LblIDEnvazado is empty or not numeric, even when LblFormula has
                ' text.
                Ienvazado = CInt(LblIDEnvazado.Text)
                lote = LblBatch2.Text

                codigopresentacion = LblFormula.Text

                Dim conexion1 As New SqlConnection
                conexion1.ConnectionString = conection
                conexion1.Open()
                ' @Piezas and @Libras are each bound to two columns, so Piezas equals
                ' Piezas_Sobrantes and Libras equals Libras_Sobrantes in the new row.
                Dim comando1 As New SqlCommand("INSERT INTO Piezas_Sobrantes(Id_Envasado, Presentacion, Lote, Fecha , Piezas, Libras, Piezas_Sobrantes, Libras_Sobrantes) VALUES (" & CStr(Ienvazado) & ", @Presentacion, @Lote, @Fecha, @Piezas, @Libras, @Piezas, @Libras)", conexion1)
                comando1.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)
                comando1.Parameters.AddWithValue("@Lote", lote)
                ' The date is sent as text in year/month/day order with slashes, not as a DateTime
                ' parameter.
                comando1.Parameters.AddWithValue("@Fecha", Format(fecha_act, "yyyy/MM/dd"))
                comando1.Parameters.AddWithValue("@Piezas", TxtPzasSobrantes.Text)
                comando1.Parameters.AddWithValue("@Libras", TxtLbsSobrantes.Text)
                comando1.ExecuteNonQuery()
                conexion1.Close()
                ' Refreshing the leftovers runs before the UPDATE, so LblPzasSobrantes and
                ' LblLbsSobrantes are read after this call.
                consulta_Sobrantes()

                Dim conexion2 As New SqlConnection
                conexion2.ConnectionString = conection
                conexion2.Open()
                Dim comando2 As New SqlCommand("UPDATE Envazado_Lotes SET Pzas_Sobrantes = @Pzas_Sobrantes, Libras_Sobrantes = @Libras_Sobrantes   where Id_Envasado = " & CStr(Ienvazado) & "", conexion2)
                comando2.Parameters.AddWithValue("@Pzas_Sobrantes", LblPzasSobrantes.Text)
                comando2.Parameters.AddWithValue("@Libras_Sobrantes", LblLbsSobrantes.Text)
                comando2.ExecuteNonQuery()
                conexion2.Close()

                ' As in the IQF removal, Datos_Lotes is reloaded and the open lot's row is
                ' selected again by matching column 0.
                consulta_Lotes()

                For Each row As DataGridViewRow In Datos_Lotes.Rows
                    If LblIDEnvazado.Text = Datos_Lotes.Item(0, row.Index).Value Then
                        Datos_Lotes.Rows(row.Index).Selected = True
                        Exit For
                    End If
                Next
            End If

        Else
            MsgBox("Selecciona el lote a procesar", MsgBoxStyle.Information)
        End If


    End Sub


End Class
