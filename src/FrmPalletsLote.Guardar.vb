' Saves and edits pallet and lot data for this form against SQL Server: it completes mixed boxes
' with their weight in pounds, and records leftover pieces, reprocess pounds, pressurized pieces,
' and packing and IQF times for the selected lot. Each handler opens its own SqlConnection from
' the connection string in conection, runs its statements, closes the connection, and then calls
' the form's consulta_ methods to reload the grids. Several handlers share class-level state,
' including Ienvazado, codigopresentacion, Piezas, Cantidad and Sunidad, so the pressurized-pieces
' button, which sets Ienvazado from the lot label, also decides which lot the save and time
' handlers update. Weights are converted to pounds, with ounces divided by 16 (times 0.0625).
Imports System.Data.SqlClient
Imports System.Object
Partial Public Class FrmPalletsLote
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A click in the BtnCheck column closes out a MIX box: it adds up the pounds of the box's
    ''' pieces, marks the box COMPLETO and reloads both grids. A click in any other column only
    ''' reloads the piece grid, and only when the box grid has rows.
    ''' </summary>
    Private Sub Datos_Cajas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Cajas.CellClick
        If Datos_Cajas.Columns(e.ColumnIndex).Name = "BtnCheck" Then
            ' Column 5 of the box grid holds the box type and column 0 holds its Id_CajaPallet,
            ' and only boxes typed MIX can be completed here.
            If Datos_Cajas.Item(5, e.RowIndex).Value = "MIX" Then
                Dim Conexion As New SqlClient.SqlConnection
                Conexion.ConnectionString = conection
                Conexion.Open()
                ' ICaja is a class member, so the box id stays set after this handler returns.
                ICaja = Datos_Cajas.Item(0, e.RowIndex).Value
                Dim comando12 As New SqlClient.SqlCommand("select Estado_Caja from Cajas_Pallet where Id_CajaPallet= @IdCaja", Conexion)
                comando12.Parameters.AddWithValue("@IdCaja", ICaja)
                ' The box status picks the branch. INCOMPLETO boxes are completed, and COMPLETO
                ' boxes only get a warning, which is checked by running the status query a second
                ' time. Any other status falls through with no message.
                If comando12.ExecuteScalar = "INCOMPLETO" Then
                    Dim Dlibras As Double = 0
                    Dim conPT As New SqlClient.SqlConnection
                    conPT.ConnectionString = conection
                    conPT.Open()
                    ' No_Piezas comes from each Piezas_Cajas row, so each presentation's own
                    ' pieces are multiplied by its own Cantidad.
                    Dim cmdP As New SqlClient.SqlCommand("select PC.Codigo_Presentacion,PC.No_Piezas,CP.Cantidad,CP.Id_UnidadMedida,CUM.Unidad_Medida" _
                                                             & " from Cajas_Pallet CAPA inner join piezas_cajas PC on PC.id_cajaspallet=CAPA.id_cajapallet" _
                                                             & " inner join Catalogo_Presentaciones CP on CP.Codigo_Presentacion=PC.Codigo_Presentacion" _
                                                             & " inner join Catalogo_UnidadMedida CUM on CUM.Id_UnidadMedida=CP.Id_UnidadMedida" _
                                                             & " where CAPA.Id_CajaPallet=@IdCaja", conPT)
                    cmdP.Parameters.AddWithValue("@IdCaja", ICaja)
                    ' The reader returns one row for each presentation packed in the box, with its
                    ' pieces, quantity and unit name.
                    Dim drDatos9 As SqlDataReader = cmdP.ExecuteReader

                    While drDatos9.Read()
                        ' Each row adds its pieces times its quantity, and ounce quantities are
                        ' divided by 16. For example, 24 pieces of an 8 oz presentation add 24 * 8
                        ' / 16 = 12 lb, and 10 pieces of a 2 lb presentation add 20 lb, for a
                        ' total of 32 lb. Rows in any other unit add nothing.
                        If drDatos9.Item("Unidad_Medida") = "ONZAS" Then
                            Dlibras += (drDatos9.Item("No_Piezas") * drDatos9.Item("Cantidad")) / 16
                        ElseIf drDatos9.Item("Unidad_Medida") = "LIBRAS" Then
                            Dlibras += (drDatos9.Item("No_Piezas") * drDatos9.Item("Cantidad"))
                        End If
                    End While
                    conPT.Close()

                    Dim conn As New SqlClient.SqlConnection
                    conn.ConnectionString = conection
                    conn.Open()
                    ' Piezas_Requeridas is copied from the same row's No_Piezas column, so a
                    ' completed box records its actual count as the required count, and Libras
                    ' receives the sum from above.
                    Dim comando As New SqlClient.SqlCommand("UPDATE Cajas_Pallet SET Estado_Caja = 'COMPLETO', Piezas_Requeridas=No_Piezas, Libras= @Libras where Id_CajaPallet = @IdCaja", conn)
                    comando.Parameters.AddWithValue("@Libras", Dlibras)
                    comando.Parameters.AddWithValue("@IdCaja", ICaja)
                    Dim BanderaM = comando.ExecuteNonQuery
                    conn.Close()

                    ' Both grids are reloaded so that the new status and weight show before the
                    ' message appears.
                    consulta_cajas()
                    consulta_piezas()
                    MsgBox("LA CAJA SE HA COMPLETADO")

                ElseIf comando12.ExecuteScalar = "COMPLETO" Then
                    MsgBox("LA CAJA YA SE HA MARCADO COMO COMPLETA ", MsgBoxStyle.Critical)
                End If
                ' Conexion stays open through the whole check, alongside the separate connections
                ' used for the read and the update, and is closed only here.
                Conexion.Close()
            Else
                MsgBox("ESTA NO ES UNA CAJA MIX, FAVOR DE VERIFICAR ", MsgBoxStyle.Critical)
            End If
        Else
            If Datos_Cajas.RowCount > 0 Then
                consulta_piezas()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter is turned into a Tab so focus moves to the next field. Every key is then passed to
    ''' Numeros and discarded when it returns 0, so the box only accepts the keys Numeros allows.
    ''' </summary>
    Private Sub TxtReprocesoPresurizado_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtReprocesoPresurizado.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
        Dim caracter As Short = Asc(e.KeyChar)
        caracter = Numeros(caracter)
        If caracter = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub Datos_Lotes_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    ''' <summary>
    ''' Same Enter-to-Tab handling and Numeros filter as the reprocess box.
    ''' </summary>
    Private Sub txtDesechoPresurizado_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesechoPresurizado.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
        Dim caracter As Short = Asc(e.KeyChar)
        caracter = Numeros(caracter)
        If caracter = 0 Then
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Selecting all the text on click lets a new count replace the old one in a single entry.
    ''' </summary>
    Private Sub TxtPzasPresurizadas_Click(sender As Object, e As EventArgs) Handles TxtPzasPresurizadas.Click
        TxtPzasPresurizadas.SelectAll()
    End Sub

    ''' <summary>
    ''' Selecting all the text on focus does the same when the box is reached with Tab.
    ''' </summary>
    Private Sub TxtPzasPresurizadas_GotFocus(sender As Object, e As EventArgs) Handles TxtPzasPresurizadas.GotFocus
        TxtPzasPresurizadas.SelectAll()
    End Sub

    ''' <summary>
    ''' Same Enter-to-Tab handling and Numeros filter as the other quantity boxes.
    ''' </summary>
    Private Sub TxtPzasPresurizadas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtPzasPresurizadas.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
        Dim caracter As Short = Asc(e.KeyChar)
        caracter = Numeros(caracter)
        If caracter = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the selected lot. After a confirmation it may insert the leftover pieces into
    ''' Piezas_Sobrantes, then it sets EstatusGuardar to 1 for the lot and disables this button.
    ''' Without a formula in LblFormula, only an error message is shown.
    ''' </summary>
    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click

        If LblFormula.Text <> "" Then
            Dim lote As String = ""
            Dim ConvOzLib As Decimal = 0
            Dim sPiezas As String = ""
            codigopresentacion = LblFormula.Text
            lote = LblBatch2.Text

            Dim conn As New SqlClient.SqlConnection
            conn.ConnectionString = conection
            conn.Open()
            ' SELECT * is read by position, so this code depends on the table's column order: 0 is
            ' the presentation id, 2 is pieces per box, 3 is boxes per pallet, 5 is quantity and 6
            ' is the unit id. If several rows match, the last one wins, and if none match, the
            ' class members keep their earlier values.
            Dim comand As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @Codigo", conn)
            comand.Parameters.AddWithValue("@Codigo", codigopresentacion)
            Dim dator As SqlDataReader = comand.ExecuteReader
            While dator.Read
                Ipresentacion = dator(0)
                CajasPorPallet = dator.Item(3)
                piezasPorCaja = dator(2)
                Cantidad = dator(5)
                Iunidad = dator(6)
            End While
            conn.Close()
            ' consulta_UnidadMedida is called after Iunidad is set, and the branch below reads
            ' Sunidad.
            consulta_UnidadMedida()

            ' ConvOzLibras is the weight in pounds of Piezas pieces. For ounces each piece weighs
            ' Cantidad * 0.0625, so 10 pieces of 8 oz give 8 * 0.0625 * 10 = 5 lb; for pounds each
            ' piece weighs Cantidad. For any other unit, ConvOzLibras keeps whatever value it
            ' already held.
            If Sunidad = "ONZAS" Then
                ConvOzLibras = (Cantidad * 0.0625) * Piezas
            ElseIf Sunidad = "LIBRAS" Then
                ConvOzLibras = (Cantidad * Piezas)
            End If


            ' Nothing is inserted when Piezas is zero or less, or when the user answers No, but
            ' the status update further down still runs in both cases.
            If Piezas > 0 Then
                If MsgBox("se enviaran a camara de conservación " & Piezas & " piezas, de la presentacion '" & codigopresentacion & " ¿Deseas continuar?'", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim Conection2 As New SqlClient.SqlConnection
                    Conection2.ConnectionString = conection
                    Conection2.Open()
                    ' @Piezas and @Libras each appear twice, so the original and leftover columns
                    ' start out equal. Presentacion receives the mixer id label, and Id_Proceso
                    ' receives the process folio, which CInt requires to be numeric.
                    Dim Comand2 As New SqlClient.SqlCommand("INSERT INTO Piezas_Sobrantes(Codigo_Presentacion, Lote, Presentacion, Piezas, Libras, Id_Proceso, Id_ProduccionEnvasado, Piezas_Sobrantes, Libras_Sobrantes ) VALUES (@Codigo, @Lote, @Presentacion, @Piezas, @Libras, @IdProceso, @IdEnvasado, @Piezas, @Libras)", Conection2)
                    Comand2.Parameters.AddWithValue("@Codigo", codigopresentacion)
                    Comand2.Parameters.AddWithValue("@Lote", lote)
                    Comand2.Parameters.AddWithValue("@Presentacion", LblIDMezcladora.Text)
                    Comand2.Parameters.AddWithValue("@Piezas", Piezas)
                    Comand2.Parameters.AddWithValue("@Libras", ConvOzLibras)
                    Comand2.Parameters.AddWithValue("@IdProceso", CInt(LblFolioProceso.Text))
                    Comand2.Parameters.AddWithValue("@IdEnvasado", Ienvazado)
                    Dim registro2 = Comand2.ExecuteNonQuery
                    Conection2.Close()
                    MsgBox("se resguardaron " & Piezas & " piezas, de la presentacion '" & codigopresentacion & "'")
                End If
            End If

            Dim conn2 As New SqlClient.SqlConnection
            conn2.ConnectionString = conection
            conn2.Open()
            ' The 1 is joined into the SQL text, giving EstatusGuardar = 1, and this runs whether
            ' or not leftovers were inserted.
            Dim Comand3 As New SqlClient.SqlCommand("UPDATE Envazado_Lotes SET  EstatusGuardar = " & 1 & "  where Id_Envasado = @IdEnvasado", conn2)
            Comand3.Parameters.AddWithValue("@IdEnvasado", Ienvazado)
            Dim Dt = Comand3.ExecuteNonQuery
            conn2.Close()

            ' Disabling the button keeps the lot from being saved again from this screen, and
            ' focus moves to the pallet date.
            BtnGuardar.Enabled = False
            DTFechaPallet.Focus()
            MsgBox("Informacion guardada correctamente", MsgBoxStyle.Information + MsgBoxStyle.MsgBoxRight)
        Else
            MsgBox("No se ha eleccionado  lote a procesar", MsgBoxStyle.Critical)
        End If

    End Sub

    ''' <summary>
    ''' Rewrites the pieces and pounds of existing leftover records instead of inserting new ones,
    ''' and only when Piezas_Sobrantes already has rows for the lot. Unlike the save handler, it
    ''' takes the packing id from LblIDEnvazado and does not change EstatusGuardar.
    ''' </summary>
    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click

        If LblFormula.Text <> "" Then
            Dim lote As String = ""
            Dim ConvOzLib As Decimal = 0
            codigopresentacion = LblFormula.Text
            lote = LblBatch2.Text
            ' Assigning the label text to an Integer converts it implicitly, which raises an
            ' exception if the label is not numeric.
            Dim idEnvasado As Integer = LblIDEnvazado.Text

            Dim conn As New SqlClient.SqlConnection
            conn.ConnectionString = conection
            conn.Open()
            Dim comand As New SqlClient.SqlCommand("SELECT count(*) FROM Piezas_Sobrantes where Id_ProduccionEnvasado = @IdEnvasado", conn)
            comand.Parameters.AddWithValue("@IdEnvasado", idEnvasado)
            Dim dato As Integer = comand.ExecuteScalar
            conn.Close()

            ' A count of zero means no leftovers were recorded for this packing id, so there is
            ' nothing to edit.
            If dato <> 0 Then

                Dim conn33 As New SqlClient.SqlConnection
                conn33.ConnectionString = conection
                conn33.Open()
                ' This is the same positional read as in BtnGuardar_Click, so the same
                ' column-order rule applies.
                Dim comand4 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @Codigo", conn33)
                comand4.Parameters.AddWithValue("@Codigo", codigopresentacion)
                Dim dator2 As SqlDataReader = comand4.ExecuteReader
                While dator2.Read
                    Ipresentacion = dator2(0)
                    CajasPorPallet = dator2.Item(3)
                    piezasPorCaja = dator2(2)
                    Cantidad = dator2(5)
                    Iunidad = dator2(6)

                End While
                conn33.Close()

                consulta_UnidadMedida()
                ' Same ounce-to-pound conversion as in BtnGuardar_Click.
                If Sunidad = "ONZAS" Then
                    ConvOzLibras = (Cantidad * 0.0625) * Piezas
                ElseIf Sunidad = "LIBRAS" Then
                    ConvOzLibras = (Cantidad * Piezas)
                End If

                If Piezas > 0 Then
                    If MsgBox("se enviaran a camara de conservación " & Piezas & " piezas, de la presentacion '" & codigopresentacion & " ¿Deseas continuar?'", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                        Dim Conection2 As New SqlClient.SqlConnection
                        Conection2.ConnectionString = conection
                        Conection2.Open()
                        ' The update matches on Id_ProduccionEnvasado, so every leftover row of
                        ' the lot gets the same values, while Piezas_Sobrantes and
                        ' Libras_Sobrantes keep their earlier values.
                        Dim Comand2 As New SqlClient.SqlCommand("UPDATE Piezas_Sobrantes SET  Libras = @Libras, Piezas = @Piezas    where Id_ProduccionEnvasado = @IdEnvasado", Conection2)
                        Comand2.Parameters.AddWithValue("@Libras", ConvOzLibras)
                        Comand2.Parameters.AddWithValue("@Piezas", Piezas)
                        Comand2.Parameters.AddWithValue("@IdEnvasado", idEnvasado)
                        Dim registro2 = Comand2.ExecuteNonQuery
                        Conection2.Close()

                        MsgBox("se resguardaron " & Piezas & " piezas, de la presentacion '" & codigopresentacion & "'")
                    End If
                End If

            Else
                MsgBox("No existen piezas sobrantes de esta presentacion", MsgBoxStyle.Critical)
            End If
        Else
            MsgBox("No se ha eleccionado  lote a procesar", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Sends the lot's reprocess pounds to the Reproceso table with OrigenReproceso fixed to 'PT'
    ''' and a reason typed by the user. CInt raises an exception when TxtReprocesoT is not numeric.
    ''' </summary>
    Private Sub BtnBuscarLoteAguacate_Click(sender As Object, e As EventArgs)
        If CInt(TxtReprocesoT.Text) > 0 Then
            ' The prompt shows codigopresentacion before the next line reloads it from LblFormula,
            ' so it names whichever presentation the class member held last.
            If MsgBox("se enviaran a reproceso " & CDec(TxtLibrasReprocesoT.Text) & " libras, de la presentacion '" & codigopresentacion & " ¿Deseas continuar?'", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                codigopresentacion = LblFormula.Text
                Dim lote As String = LblBatch2.Text
                Dim Observa As String = ""

                Observa = InputBox("Motivo del Reproceso...", "", 0)
                ' A cancelled or blank reason stops the save before any connection is opened.
                If String.IsNullOrEmpty(Observa) Then
                    MessageBox.Show("Verifica la informacion")
                    Return
                Else
                    Dim conninsertReproceso As New SqlClient.SqlConnection
                    conninsertReproceso.ConnectionString = conection
                    conninsertReproceso.Open()
                    Dim comandInsertReproceso As New SqlClient.SqlCommand("INSERT INTO Reproceso(Id_PresentacionProduccion, No_Batch, Codigo_Presentacion, LibrasTotal,  Observaciones, OrigenReproceso) VALUES (@IdEnvasado, @Lote, @Codigo, @Libras, @Observaciones, 'PT')", conninsertReproceso)
                    comandInsertReproceso.Parameters.AddWithValue("@IdEnvasado", Ienvazado)
                    comandInsertReproceso.Parameters.AddWithValue("@Lote", lote)
                    comandInsertReproceso.Parameters.AddWithValue("@Codigo", codigopresentacion)
                    comandInsertReproceso.Parameters.AddWithValue("@Libras", CDec(TxtLibrasReprocesoT.Text))
                    comandInsertReproceso.Parameters.AddWithValue("@Observaciones", Observa)
                    Dim mensajeR = comandInsertReproceso.ExecuteNonQuery
                    conninsertReproceso.Close()
                    MsgBox("Informacion guardada correctamente!!")

                End If

            Else
                ' Answering No closes the whole form, not just the prompt.
                Me.Close()
            End If
        Else
            MsgBox("No existen piezas a reprocesar de este lote, favor de vericar", MsgBoxStyle.Information)
        End If
    End Sub


    ''' <summary>
    ''' ReprocesoPT opens as a modal dialog, so this form waits until it closes.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ReprocesoPT.ShowDialog()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
        FrmPiezasSobrantes.ShowDialog()
    End Sub

    ''' <summary>
    ''' DesechoPT opens as a modal dialog in the same way.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        DesechoPT.ShowDialog()
    End Sub

    Private Sub Datos_PalletsTerminados_Click(sender As Object, e As EventArgs) Handles Datos_PalletsTerminados.Click
        ' Clicking the finished-pallets grid reloads its boxes only when the grid has rows.
        If Datos_PalletsTerminados.RowCount > 0 Then
            consulta_cajaspalletscompletos()
        End If
    End Sub

    ''' <summary>
    ''' Stores the packing start and end times, the elapsed time, the product temperature and the
    ''' expiry date for the lot in Ienvazado, then reloads the lot grid. Nothing happens when the
    ''' temperature box is empty or the user answers No.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles BtnTiemposEmpacado.Click
        If TxtTemperaturaEmpacado.Text <> "" Then
            Dim KG As Decimal = 0
            Dim tiempo As String = ""
            Dim totalTiempoH As Integer = 0
            Dim totalTiempoM As Integer = 0
            Dim totalTiempoS As Integer = 0
            Dim SafeTiempoH As Integer = 0
            Dim SafeTiempoM As Integer = 0
            Dim SafeTiempoS As Integer = 0
            Dim valorP As Integer = 0

            If MsgBox("¿Deseas actualizar los tiempos de empacado?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                ' Round-tripping through ToLongTimeString keeps only the time of day, so both
                ' values fall on the same date. An end time earlier than the start is taken as
                ' falling on the next day (tFinDia), as across midnight; the stored times stay as read.
                Dim tHIniEmpacado As DateTime = CDate(HinicioEmpacado.Value.ToLongTimeString)
                Dim tHFinEmpacado As DateTime = CDate(HoraFinEmpacado.Value.ToLongTimeString)
                Dim tFinDia As DateTime = If(tHFinEmpacado < tHIniEmpacado, tHFinEmpacado.AddDays(1), tHFinEmpacado)
                ' DateDiff counts whole units of the span, so resultado22 gets whole hours and
                ' SafeTiempoH gets whole minutes.
                Dim resultado22 As Integer = DateDiff(DateInterval.Hour, tHIniEmpacado, tFinDia)
                SafeTiempoH = DateDiff(DateInterval.Minute, tHIniEmpacado, tFinDia)

                Dim resultado22S As Integer = DateDiff(DateInterval.Second, tHIniEmpacado, tFinDia)
                SafeTiempoS += resultado22S
                resultado22S = resultado22S Mod 60
                ' Tiempo is whole minutes, a dot, then leftover seconds, not a decimal fraction.
                ' For example, 08:00:00 to 09:15:30 gives 75 minutes and 4530 s mod 60 = 30,
                ' stored as "75.30"; seconds take two digits, so 5 seconds gives "75.05".
                tiempo = SafeTiempoH & "." & Format(resultado22S, "00")
                totalTiempoH += SafeTiempoH

                ' These lines split the total seconds into hours, minutes and seconds: 4530 s
                ' gives valorP 1, SafeTiempoH 15 and resultado22 30. They run after tiempo is
                ' built, so the stored text still holds the total minutes.
                valorP = Math.Floor(SafeTiempoS / 3600)
                SafeTiempoH = Math.Floor((SafeTiempoS - (valorP * 3600)) / 60)
                resultado22 = SafeTiempoS - (valorP * 3600 + SafeTiempoH * 60)
                ' The expiry text is parsed as a date in the current culture and written as a
                ' yyyy-MM-dd string.
                Dim fecCaducidad As Date = dtFCaducidad.Text
                Dim conn25 As New SqlClient.SqlConnection
                conn25.ConnectionString = conection
                conn25.Open()
                ' The temperature is stored exactly as typed, and the row is chosen by Ienvazado,
                ' so that member must already hold the selected lot.
                Dim comand25 As New SqlClient.SqlCommand("UPDATE Envazado_Lotes SET HoraIniEmpacado = @HoraIni, HoraFinEmpacado = @HoraFin,  TiempoEmpacado = @Tiempo, TemperaturaProducto = @Temperatura, FCaducidad = @FCaducidad where Id_Envasado =@IdEnvasado", conn25)
                comand25.Parameters.AddWithValue("@HoraIni", CStr(tHIniEmpacado))
                comand25.Parameters.AddWithValue("@HoraFin", CStr(tHFinEmpacado))
                comand25.Parameters.AddWithValue("@Tiempo", tiempo)
                comand25.Parameters.AddWithValue("@Temperatura", TxtTemperaturaEmpacado.Text)
                comand25.Parameters.AddWithValue("@FCaducidad", Format(fecCaducidad, "yyyy-MM-dd"))
                comand25.Parameters.AddWithValue("@IdEnvasado", Ienvazado)
                Dim msg555 = comand25.ExecuteNonQuery
                conn25.Close()
                consulta_Lotes()
                MsgBox("Informacion actualizada!!", MsgBoxStyle.Information)
            End If
        End If
    End Sub

    Private Sub Lotes_Click(sender As Object, e As EventArgs) Handles Lotes.Click
    End Sub

    ''' <summary>
    ''' Stores the IQF start, end-of-ingredients and exit times, three temperatures, and the time
    ''' from start to exit for the lot in Ienvazado. The end-of-ingredients time is stored but is
    ''' not part of the elapsed time.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTiemposIQF.Click
        If TxtTemperaturaAIQF.Text <> "" Then
            Dim KG As Decimal = 0
            Dim tiempo As String = ""
            Dim totalTiempoH As Integer = 0
            Dim totalTiempoM As Integer = 0
            Dim totalTiempoS As Integer = 0
            Dim SafeTiempoH As Integer = 0
            Dim SafeTiempoM As Integer = 0
            Dim SafeTiempoS As Integer = 0
            Dim valorP As Integer = 0

            If MsgBox("¿Deseas actualizar los tiempos de empacado?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim tHIniIQF As DateTime = CDate(DTHInicio.Value.ToLongTimeString)
                Dim tHFinIQF As DateTime = CDate(DTHTerminoIng.Value.ToLongTimeString)
                Dim tHSalIQF As DateTime = CDate(DTHSalida.Value.ToLongTimeString)
                ' An exit earlier than the start falls on the next day, as across midnight.
                Dim tSalDia As DateTime = If(tHSalIQF < tHIniIQF, tHSalIQF.AddDays(1), tHSalIQF)

                ' Elapsed hours, minutes and seconds are all counted from the start time to the
                ' exit time.
                Dim resultado22 As Integer = DateDiff(DateInterval.Hour, tHIniIQF, tSalDia)
                SafeTiempoH = DateDiff(DateInterval.Minute, tHIniIQF, tSalDia)

                Dim resultado22S As Integer = DateDiff(DateInterval.Second, tHIniIQF, tSalDia)
                SafeTiempoS += resultado22S
                resultado22S = resultado22S Mod 60
                ' Uses the same minutes-dot-seconds format as the packing time. For example, 3725
                ' s gives 62 minutes and 5 seconds, stored as "62.05".
                tiempo = SafeTiempoH & "." & Format(resultado22S, "00")
                totalTiempoH += SafeTiempoH

                ' Same split into hours, minutes and seconds as in the packing handler, and tiempo
                ' is built before it, so it keeps the total minutes.
                valorP = Math.Floor(SafeTiempoS / 3600)
                SafeTiempoH = Math.Floor((SafeTiempoS - (valorP * 3600)) / 60)
                resultado22 = SafeTiempoS - (valorP * 3600 + SafeTiempoH * 60)

                Dim conn25 As New SqlClient.SqlConnection
                conn25.ConnectionString = conection
                conn25.Open()
                ' The three temperature boxes are stored as typed: A goes into TemperaturaIQF, T
                ' into TemperaturaActIQF and S into TemperaturaSalidaIQF.
                Dim comand25 As New SqlClient.SqlCommand("UPDATE Envazado_Lotes SET HoraIniIQF = @HoraIni, HoraFinIQF = @HoraFin, HoraSalIQF = @HoraSal,  TiempoIQF = @Tiempo, TemperaturaIQF = @TemperaturaA, TemperaturaActIQF = @TemperaturaT, TemperaturaSalidaIQF = @TemperaturaS where Id_Envasado =@IdEnvasado", conn25)
                comand25.Parameters.AddWithValue("@HoraIni", CStr(tHIniIQF))
                comand25.Parameters.AddWithValue("@HoraFin", CStr(tHFinIQF))
                comand25.Parameters.AddWithValue("@HoraSal", CStr(tHSalIQF))
                comand25.Parameters.AddWithValue("@Tiempo", tiempo)
                comand25.Parameters.AddWithValue("@TemperaturaA", TxtTemperaturaAIQF.Text)
                comand25.Parameters.AddWithValue("@TemperaturaT", TxtTemperaturaTIQF.Text)
                comand25.Parameters.AddWithValue("@TemperaturaS", TxtTemperaturaSIQF.Text)
                comand25.Parameters.AddWithValue("@IdEnvasado", Ienvazado)
                Dim msg555 = comand25.ExecuteNonQuery
                conn25.Close()
                consulta_Lotes()
                MsgBox("Informacion actualizada!!", MsgBoxStyle.Information)
            End If
        End If
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DtFechaPresurizado.ValueChanged
    End Sub


    ''' <summary>
    ''' Records one batch of pressurized pieces for the selected lot, copies the form's pressurized
    ''' totals back onto the lot row, and reselects that lot in the reloaded grid. Both the formula
    ''' and presentation labels must be filled, and nothing is saved when the pieces box is empty.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim fechaP = DTFechaPallet.Value
        Dim CajasCompletas As Integer = 0
        Dim CajasIncompletas As Integer = 0
        Dim LibrasTotal As Decimal = 0

        Dim fechaPresurizado = DtFechaPresurizado.Value

        If (LblFormula.Text <> "" And LblPresentacion.Text <> "") Then

            If TxtPzasPresurizadas.Text <> "" Then

                ' Ienvazado is a class member that the save and time handlers read, so this
                ' assignment also points them at this lot.
                Ienvazado = LblIDEnvazado.Text
                lote = LblBatch2.Text
                Dim observaciones As String = ""
                ' The recodified check only changes the Observaciones text of this record.
                If ChkRecodificado.Checked Then
                    observaciones = "RECODIFICADO"
                Else
                    observaciones = ""
                End If
                Dim Conexion10 As New SqlClient.SqlConnection
                Conexion10.ConnectionString = conection
                Conexion10.Open()
                Dim insert10 As New SqlClient.SqlCommand("INSERT INTO Piezas_Presurizadas(Id_Envasado, Lote, Fecha , PiezasPresurizadas, LibrasPresurizadas, Observaciones) VALUES (@IdEnvasado, @Lote, @Fecha, @Piezas, @Libras, @Observaciones)", Conexion10)
                insert10.Parameters.AddWithValue("@IdEnvasado", Ienvazado)
                insert10.Parameters.AddWithValue("@Lote", lote)
                ' Fecha is sent as yyyy/MM/dd text, and pieces and pounds are sent as the raw text
                ' of their boxes, so the server performs the conversions.
                insert10.Parameters.AddWithValue("@Fecha", Format(fechaPresurizado, "yyyy/MM/dd"))
                insert10.Parameters.AddWithValue("@Piezas", TxtPzasPresurizadas.Text)
                insert10.Parameters.AddWithValue("@Libras", TxtLbsPresurizadas.Text)
                insert10.Parameters.AddWithValue("@Observaciones", observaciones)
                Dim msg10 = insert10.ExecuteNonQuery
                Conexion10.Close()
                consulta_presurizado()

                Dim Conexio15 As New SqlClient.SqlConnection()
                Conexio15.ConnectionString = conection
                Conexio15.Open()
                ' The totals written here come from LblPzasPresurizadas and LblLibrasPresurizadas,
                ' not from the text boxes, and they are read after consulta_presurizado has run.
                Dim Comando15 As New SqlClient.SqlCommand("UPDATE Envazado_Lotes SET Pzas_Prezurizadas = @Piezas, Libras_Presurizadas = @Libras   where Id_Envasado = @IdEnvasado", Conexio15)
                Comando15.Parameters.AddWithValue("@Piezas", LblPzasPresurizadas.Text)
                Comando15.Parameters.AddWithValue("@Libras", LblLibrasPresurizadas.Text)
                Comando15.Parameters.AddWithValue("@IdEnvasado", Ienvazado)
                Dim M15 = Comando15.ExecuteNonQuery
                Conexio15.Close()

                consulta_Lotes()

                ' After consulta_Lotes reloads the grid, this loop selects the row whose column 0
                ' equals LblIDEnvazado and stops at the first match.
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
