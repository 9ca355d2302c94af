' Records secondary-packing, leftover-piece and sample entries for a packaging lot, removes
' product codes and reopens finished pallets, all against SQL Server tables. Each button handler
' reads the selected grid row or the form's labels and runs one or two parameterized commands,
' each on a connection opened and closed around it with the shared conection string. It then calls
' a consulta_ method to reload the affected grid and reselects the matching row. The form fields
' UMedida and Cantidad drive a piece-to-pound conversion that several TextChanged handlers write
' into a pounds box through the shared LibrasI field. Where a lot total is written back, it is
' read from a label after the reload, so the reload has to come first.
Imports System.Data.SqlClient
Partial Public Class FrmPalletsLote
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' After an OK confirmation, deletes the Piezas_Sobrantes row selected in Datos_Sobrntes and
    ''' then rewrites the lot's leftover totals in Envazado_Lotes. Nothing happens unless
    ''' LblIDEnvazado holds a lot id and the grid has rows. The whole sequence runs inside one Try,
    ''' so any failure is only shown in a message box.
    ''' </summary>
    Private Sub Button2_Click_2(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim IDDPallet As Integer = 0
        Dim PzasSobrantes As Decimal = 0
        Dim Lote As String = ""
        Dim PzasSobrantesI As Integer = 0
        Dim Papel As String = ""
        Dim Fecha As Date
        Dim EstadoPallet As String = "INCOMPLETO"
        Dim IDEnvasado As Integer = 0
        Dim IDLote As String = ""
        Dim IDCodigo As Integer = 0
        Dim Libras As Decimal = 0

        If LblIDEnvazado.Text <> "" Then
            If Datos_Sobrntes.RowCount > 0 Then
                If MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    Try
                        ' Column 0 of the current row holds the key used by the DELETE. The reads
                        ' of columns 2 and 3 go through CInt and CDec and raise, caught below, if
                        ' those cells do not convert.
                        IDCodigo = Datos_Sobrntes.Item(0, Datos_Sobrntes.CurrentRow.Index).Value
                        Presentacion = Me.LblPresentacion.Text
                        PzasSobrantesI = CInt(Datos_Sobrntes.Item(2, Datos_Sobrntes.CurrentRow.Index).Value)
                        Libras = CDec(Datos_Sobrntes.Item(3, Datos_Sobrntes.CurrentRow.Index).Value)
                        IDLote = LblBatch2.Text

                        Dim ConexionMuestra As New SqlConnection
                        ConexionMuestra.ConnectionString = conection
                        ConexionMuestra.Open()
                        Dim QUERYMuestra As New SqlCommand("DELETE FROM  Piezas_Sobrantes where Id_PiezasSobrantes = @id", ConexionMuestra)
                        QUERYMuestra.Parameters.AddWithValue("@id", IDCodigo)
                        QUERYMuestra.ExecuteNonQuery()
                        ConexionMuestra.Close()

                        ' The reload comes before the UPDATE because the totals written there are
                        ' read from LblPzasSobrantes and LblLbsSobrantes only after this call. The
                        ' UPDATE therefore stores whatever values this reload leaves in those
                        ' labels.
                        consulta_Sobrantes()

                        Dim Conexion As New SqlConnection
                        Conexion.ConnectionString = conection
                        Conexion.Open()
                        Dim QUERY As New SqlCommand("UPDATE Envazado_Lotes SET Pzas_Sobrantes = @pzas, Libras_Sobrantes = @libras   where Id_Envasado = @id", Conexion)
                        QUERY.Parameters.AddWithValue("@pzas", CDec(Me.LblPzasSobrantes.Text))
                        QUERY.Parameters.AddWithValue("@libras", CDec(Me.LblLbsSobrantes.Text))
                        ' Ienvazado is a form-level field that this handler does not assign, so
                        ' the row updated is the one last stored there, for example by the
                        ' add-secondary or sample handlers.
                        QUERY.Parameters.AddWithValue("@id", Ienvazado)
                        QUERY.ExecuteNonQuery()
                        Conexion.Close()
                        consulta_Lotes()
                        ' Each row's first cell is compared loosely with the label text. The loop
                        ' stops at the first match, so at most one row is selected, and if none
                        ' matches the selection stays as the reload left it.
                        For Each row As DataGridViewRow In Me.Datos_Lotes.Rows
                            If Me.LblIDEnvazado.Text = Datos_Lotes.Item(0, row.Index).Value Then
                                Datos_Lotes.Rows(row.Index).Selected = True
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                        ' The DELETE completes on its own connection before the UPDATE runs, so a
                        ' failure after it leaves the leftover row removed while Envazado_Lotes
                        ' keeps its former totals.
                        MsgBox(ex.Message)
                    End Try

                End If
            End If
        End If
    End Sub

    Private Sub TxtLibrasDesecho_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtLibrasDesecho.TextChanged

    End Sub

    ''' <summary>
    ''' Turns the typed leftover piece count into pounds in TxtLbsSobrantes from UMedida and
    ''' Cantidad. Writing "0" into an empty box raises TextChanged again, so the handler re-enters
    ''' once with a value that converts. Non-numeric text makes CDec throw, and nothing here catches
    ''' it.
    ''' </summary>
    Private Sub TxtPzasSobrantes_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtPzasSobrantes.TextChanged
        If Me.TxtPzasSobrantes.Text = "" Then
            Me.TxtPzasSobrantes.Text = "0"
        End If
        If Me.TxtLbsSobrantes.Text = "" Then
            Me.TxtLbsSobrantes.Text = "0"
        End If
        ' With LIBRAS, Cantidad is used as pounds per piece. With ONZAS it is divided by 16 first,
        ' e.g. 12 and 20 pieces give 12 / 16 * 20 = 15 pounds. Any other unit leaves LibrasI at
        ' its last value, so the box shows the previous result.
        If UMedida = "LIBRAS" Then
            LibrasI = (Cantidad * CDec(Me.TxtPzasSobrantes.Text))
        ElseIf UMedida = "ONZAS" Then
            LibrasI = ((Cantidad / 16) * CDec(Me.TxtPzasSobrantes.Text))
        End If
        ' LibrasI becomes text through an implicit conversion that uses the current culture's
        ' number format.
        Me.TxtLbsSobrantes.Text = LibrasI
    End Sub

    Private Sub BtnAgregarSecundario_Click_1(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub TxtTempSecundario_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtTempSecundario.TextChanged

    End Sub

    ''' <summary>
    ''' Selecting all on click and on focus lets a new count overwrite the old one instead of being
    ''' appended to it. The tapadas and enfajillado boxes have the same pair.
    ''' </summary>
    Private Sub TxtSecEtiquetado_Click1(sender As System.Object, e As System.EventArgs) Handles TxtSecEtiquetado.Click
        Me.TxtSecEtiquetado.SelectAll()
    End Sub

    Private Sub TxtSecEtiquetado_GotFocus1(sender As System.Object, e As System.EventArgs) Handles TxtSecEtiquetado.GotFocus
        Me.TxtSecEtiquetado.SelectAll()
    End Sub

    ''' <summary>
    ''' Same piece-to-pound conversion as for leftovers, written into TxtLbsSecund. The etiquetado,
    ''' tapadas and enfajillado boxes all run it on that one pounds box. The box therefore reflects
    ''' whichever count was edited last, and that value is what the add handler stores as Libras.
    ''' </summary>
    Private Sub TxtSecEtiquetado_TextChanged_1(sender As System.Object, e As System.EventArgs) Handles TxtSecEtiquetado.TextChanged
        If Me.TxtSecEtiquetado.Text = "" Then
            Me.TxtSecEtiquetado.Text = "0"
        End If
        If Me.TxtLbsSecund.Text = "" Then
            Me.TxtLbsSecund.Text = "0"
        End If
        If Me.UMedida = "LIBRAS" Then
            Me.LibrasI = Me.Cantidad * CDec(Me.TxtSecEtiquetado.Text)
        ElseIf Me.UMedida = "ONZAS" Then
            Me.LibrasI = Me.Cantidad / 16 * CDec(Me.TxtSecEtiquetado.Text)
        End If
        Me.TxtLbsSecund.Text = Me.LibrasI
    End Sub

    ''' <summary>
    ''' Inserts one Piezas_EmpSecundario row for the selected lot and product code from the form's
    ''' counts, date, times and temperature, then reloads the secondary grid. Only the three count
    ''' boxes are checked for text. The temperature box is converted with CDec unchecked, so empty
    ''' or non-numeric text there raises before the insert runs.
    ''' </summary>
    Private Sub BtnAgregarSecundario_Click_2(sender As System.Object, e As System.EventArgs) Handles BtnAgregarSecundario.Click
        Dim Fech As Date = DTSecundario.Value
        Dim IDDPallet As Integer = 0
        Dim PzasSobrantes As Integer = 0
        Dim PzasEnfajilladas As Integer = 0
        Dim PzasEtiquetadas As Integer = 0
        Dim Duracion As String = ""
        Dim duracion2 As String = ""
        Dim ID As Integer

        ' Needs at least one lot row and a product code in LblCodigo; otherwise only the prompt to
        ' pick a lot is shown.
        If Me.Datos_Lotes.RowCount > 0 And Me.LblCodigo.Text <> "" Then
            If TxtSecEnfajillado.Text <> "" And TxtSecEtiquetado.Text <> "" And TxtSecTapadas.Text <> "" Then
                ' These assignments go to form-level fields, not locals, so the lot id, batch and
                ' presentation code stay set after this handler. Other handlers, such as the
                ' leftover delete, read them later.
                Ienvazado = CInt(Me.LblIDEnvazado.Text)
                ID = CInt(Me.LblCodigo.Text)
                lote = Me.LblBatch2.Text
                codigopresentacion = Me.Lblcodigopresentacion.Text

                Dim Conexion As New SqlConnection
                Conexion.ConnectionString = conection
                Conexion.Open()
                ' Columns are read by position from SELECT *, so the column order of
                ' Catalogo_Presentaciones matters: 0 feeds Ipresentacion, 2 piezasPorCaja, 3
                ' CajasPorPallet, 5 the Cantidad used by the pound conversions, and 6 Iunidad. If
                ' several rows match, the last one wins; if none match, the fields keep their
                ' earlier values.
                Dim QUERY As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @codigo", Conexion)
                QUERY.Parameters.AddWithValue("@codigo", codigopresentacion)
                Dim Lector As SqlDataReader
                Lector = QUERY.ExecuteReader
                While Lector.Read = True
                    Ipresentacion = CInt(Lector(0))
                    CajasPorPallet = CInt(Lector(3))
                    piezasPorCaja = CInt(Lector(2))
                    Cantidad = CDec(Lector(5))
                    Iunidad = CInt(Lector(6))
                End While
                ' Closing the connection also ends the reader, which is not closed on its own.
                Conexion.Close()
                ' ToLongTimeString drops the date, so both values fall on the same day. An end
                ' earlier than the start is taken as falling on the next day, as across midnight.
                Dim IniSec As Date = DTSecInicio.Value.ToLongTimeString()
                Dim FinSec As Date = DTSecFin.Value.ToLongTimeString()
                If FinSec < IniSec Then FinSec = FinSec.AddDays(1)
                Dim Horas As Integer = DateDiff(DateInterval.Hour, IniSec, FinSec)
                ' Worked example: a start of 23:50:10 and an end of 00:05:40 put the end before
                ' the start, so one day is added. The span is then 930 seconds, giving 15 whole
                ' minutes and 930 Mod 60 = 30 seconds, so duration2 becomes "15.30". That means
                ' minutes and seconds, not a decimal fraction of a minute.
                Duracion = DateDiff(DateInterval.Minute, IniSec, FinSec)
                Dim Segundos As Integer = DateDiff(DateInterval.Second, IniSec, FinSec)
                Segundos = Segundos Mod 60
                duracion2 = Duracion & "." & Segundos.ToString("00")


                Dim Conexion3 As New SqlConnection
                Conexion3.ConnectionString = conection
                ' duration2 is placed in the SQL text as a numeric literal, while every other
                ' value is a parameter. Because the row comes from INSERT ... SELECT on
                ' Catalogo_presentaciones, the four lot columns at the end are copied from the
                ' catalog row. No row is inserted when the code is not in the catalog, and one row
                ' is inserted per matching catalog row.
                Dim QUERY3 As New SqlCommand("INSERT INTO Piezas_EmpSecundario(Id_DetalleEnvazadolote, Codigo_Presentacion, Lote, Fecha , PzasEtiquetadas, Pzastapadas, PzasEnfajilladas, HoraInicio,HoraFin,  TiempoAcum, Temperatura, Libras, LoteTapa, LoteFajilla, LoteEtiquetaLateral, LoteEtiquetaTapa) SELECT @id, @codigo, @lote,@fecha,@etiquetadas,@tapadas,@enfajilladas, @inicio, @fin," & duracion2 & ",@temperatura, @libras, LoteTapa, LoteFajilla, LoteEtiquetaLateral, LoteEtiquetaTapa FROM Catalogo_presentaciones WHERE Codigo_presentacion = @codigo ", Conexion3)
                QUERY3.Parameters.AddWithValue("@id", ID)
                QUERY3.Parameters.AddWithValue("@codigo", codigopresentacion)
                QUERY3.Parameters.AddWithValue("@lote", lote)
                ' The date is sent as "yyyy/MM/dd" text and the times as "HH:mm" text, leaving SQL
                ' Server to convert them. Seconds are dropped from the stored times, and the day
                ' added to FinSec does not appear in its text.
                QUERY3.Parameters.AddWithValue("@fecha", Format(Fech, "yyyy/MM/dd"))
                QUERY3.Parameters.AddWithValue("@etiquetadas", CDec(TxtSecEtiquetado.Text))
                QUERY3.Parameters.AddWithValue("@tapadas", CDec(TxtSecTapadas.Text))
                QUERY3.Parameters.AddWithValue("@enfajilladas", CDec(TxtSecEnfajillado.Text))
                QUERY3.Parameters.AddWithValue("@inicio", Format(IniSec, "HH:mm"))
                QUERY3.Parameters.AddWithValue("@fin", Format(FinSec, "HH:mm"))
                QUERY3.Parameters.AddWithValue("@temperatura", CDec(TxtTempSecundario.Text))
                QUERY3.Parameters.AddWithValue("@libras", CDec(TxtLbsSecund.Text))
                Conexion3.Open()
                ' Finally closes the connection even when the insert fails. The exception still
                ' leaves this handler, so the reload and reselect below do not run.
                Try
                    QUERY3.ExecuteNonQuery()
                Finally
                    Conexion3.Close()
                End Try
                consulta_EmpaqueSecundario()

                For Each row As DataGridViewRow In Me.Datos_Lotes.Rows
                    If Me.LblIDEnvazado.Text = Datos_Lotes.Item(0, row.Index).Value Then
                        Datos_Lotes.Rows(row.Index).Selected = True
                        Exit For
                    End If
                Next
            End If
        Else
            ' Shown only when the lot or code is missing; an empty count box skips everything
            ' without a message.
            MsgBox("Selecciona el lote a procesar", MsgBoxStyle.Information)

        End If

    End Sub

    Private Sub TxtSecTapadas_Click1(sender As System.Object, e As System.EventArgs) Handles TxtSecTapadas.Click
        Me.TxtSecTapadas.SelectAll()
    End Sub

    Private Sub TxtSecTapadas_GotFocus1(sender As System.Object, e As System.EventArgs) Handles TxtSecTapadas.GotFocus
        Me.TxtSecTapadas.SelectAll()
    End Sub

    Private Sub TxtSecTapadas_TextChanged_1(sender As System.Object, e As System.EventArgs) Handles TxtSecTapadas.TextChanged
        If Me.TxtSecTapadas.Text = "" Then
            Me.TxtSecTapadas.Text = "0"
        End If
        If Me.TxtLbsSecund.Text = "" Then
            Me.TxtLbsSecund.Text = "0"
        End If
        If Me.UMedida = "LIBRAS" Then
            Me.LibrasI = Me.Cantidad * CDec(Me.TxtSecTapadas.Text)
        ElseIf Me.UMedida = "ONZAS" Then
            Me.LibrasI = Me.Cantidad / 16 * CDec(Me.TxtSecTapadas.Text)
        End If
        Me.TxtLbsSecund.Text = Me.LibrasI
    End Sub

    Private Sub TxtSecEnfajillado_Click1(sender As System.Object, e As System.EventArgs) Handles TxtSecEnfajillado.Click
        Me.TxtSecEnfajillado.SelectAll()
    End Sub

    Private Sub TxtSecEnfajillado_GotFocus1(sender As System.Object, e As System.EventArgs) Handles TxtSecEnfajillado.GotFocus
        Me.TxtSecEnfajillado.SelectAll()
    End Sub

    Private Sub TxtSecEnfajillado_TextChanged_1(sender As System.Object, e As System.EventArgs) Handles TxtSecEnfajillado.TextChanged
        If Me.TxtSecEnfajillado.Text = "" Then
            Me.TxtSecEnfajillado.Text = "0"
        End If
        If Me.TxtLbsSecund.Text = "" Then
            Me.TxtLbsSecund.Text = "0"
        End If
        If Me.UMedida = "LIBRAS" Then
            Me.LibrasI = Me.Cantidad * CDec(Me.TxtSecEnfajillado.Text)
        ElseIf Me.UMedida = "ONZAS" Then
            Me.LibrasI = Me.Cantidad / 16 * CDec(Me.TxtSecEnfajillado.Text)
        End If
        Me.TxtLbsSecund.Text = Me.LibrasI
    End Sub


    ''' <summary>
    ''' Deletes the Piezas_EmpSecundario row selected in Datos_Secundario, keyed by its column 0,
    ''' without asking for confirmation. It then reloads the secondary grid and reselects the code
    ''' row in Datos_ResumenPresentacion whose first cell matches LblCodigo. Columns 2 to 4 of the
    ''' row are converted to Integer on the way, so a cell that does not convert raises before the
    ''' delete.
    ''' </summary>
    Private Sub BtnEliminarSecundario_Click_1(sender As System.Object, e As System.EventArgs) Handles BtnEliminarSecundario.Click
        Dim IDDPallet As Integer = 0
        Dim PzasSobrantes As Decimal = 0
        Dim Lote As String = ""
        Dim PzasSobrantesI As Integer = 0
        Dim Papel As String = ""
        Dim Fecha As Date
        Dim EstadoPallet As String = "INCOMPLETO"
        Dim IDEnvasado As Integer = 0
        Dim IDLote As String = ""
        Dim IDCodigo As Integer = 0
        Dim IDCodigo2 As Integer = 0

        If Me.LblIDEnvazado.Text <> "" Then
            If Me.Datos_Secundario.RowCount > 0 Then
                IDCodigo = CInt(Me.Datos_Secundario.Item(0, Datos_Secundario.CurrentRow.Index).Value)
                PzasSobrantesI = Me.Datos_Secundario.Item(2, Datos_Secundario.CurrentRow.Index).Value
                IDEnvasado = Me.Datos_Secundario.Item(3, Datos_Secundario.CurrentRow.Index).Value
                IDCodigo2 = Me.Datos_Secundario.Item(4, Datos_Secundario.CurrentRow.Index).Value
                IDLote = Me.LblBatch2.Text

                Dim Conexion As New SqlConnection
                Conexion.ConnectionString = conection
                Conexion.Open()
                Dim QUERY As New SqlCommand("DELETE FROM  Piezas_EmpSecundario where Id_PzasEmpSecundario = @id", Conexion)
                QUERY.Parameters.AddWithValue("@id", IDCodigo)
                QUERY.ExecuteNonQuery()
                Conexion.Close()

                consulta_EmpaqueSecundario()
                For Each row As DataGridViewRow In Me.Datos_ResumenPresentacion.Rows
                    If Me.LblCodigo.Text = Datos_ResumenPresentacion.Item(0, row.Index).Value Then
                        Datos_ResumenPresentacion.Rows(row.Index).Selected = True
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub


    Private Sub Paletizado_Click(sender As System.Object, e As System.EventArgs) Handles Paletizado.Click

    End Sub


    ''' <summary>
    ''' After confirmation, deletes the selected Detalle_envasado product code only when no
    ''' cajas_pallet row refers to it, so any boxes under a code must be removed first. Column 0
    ''' supplies the id, and column 2 supplies the presentation code stored in the form field
    ''' codigopresentacion.
    ''' </summary>
    Private Sub BtnQuitarCodigoProducto_Click(sender As System.Object, e As System.EventArgs) Handles BtnQuitarCodigoProducto.Click
        Dim ID As Integer = 0

        If MsgBox("¿Deseas quitar este registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            If Me.Datos_ResumenPresentacion.RowCount > 0 Then
                codigopresentacion = Me.Datos_ResumenPresentacion.Item(2, Datos_ResumenPresentacion.CurrentRow.Index).Value
                ID = CInt(Me.Datos_ResumenPresentacion.Item(0, Datos_ResumenPresentacion.CurrentRow.Index).Value)
                ' An id of 0 is treated as no code selected and only produces the prompt.
                If ID <> 0 Then


                    Dim ConexionValidacion As New SqlConnection
                    ConexionValidacion.ConnectionString = conection
                    ConexionValidacion.Open()
                    Dim QueryValidacion As New SqlCommand("SELECT count(*) FROM cajas_pallet where Id_CodigoEnvasado = @id", ConexionValidacion)
                    QueryValidacion.Parameters.AddWithValue("@id", ID)
                    ' COUNT(*) always returns one row, so ExecuteScalar yields a number here even
                    ' when the code has no boxes.
                    Dim rowsAffected2 As Integer = CInt(QueryValidacion.ExecuteScalar())

                    ConexionValidacion.Close()

                    If rowsAffected2 = 0 Then

                        Dim Conexion As New SqlConnection
                        Conexion.ConnectionString = conection
                        Conexion.Open()
                        Dim QUERY As New SqlCommand("DELETE FROM Detalle_envasado where Id_Codigoenvasado = @id", Conexion)
                        QUERY.Parameters.AddWithValue("@id", ID)
                        QUERY.ExecuteNonQuery()
                        Conexion.Close()
                        consulta_CodigosPresentacion()
                        ' Clearing LblCodigo makes the add-secondary handler refuse to run until
                        ' another code is selected.
                        Me.LblCodigo.Text = ""
                    Else
                        MsgBox("El codigo contiene cajas, es necesario eliminarlas para continuar con el proceso")
                    End If

                Else

                    MsgBox("Selecciona el codigo a eliminar")
                End If

            End If
        End If
    End Sub

    Private Sub Datos_Pallets_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Pallets.CellContentClick

    End Sub



    Private Sub CmbOrigenreproceso_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbOrigenreproceso.SelectedIndexChanged

    End Sub

    Private Sub CmbFormula_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub Panel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    ''' <summary>
    ''' Reacts only to clicks in the column named BtnCheck. After a Yes, the pallet number from
    ''' column 0 of the current row is stored in TIpallet and its Pallets_Lote state is set back to
    ''' INCOMPLETO. Both pallet grids are reloaded so the state change shows in each, and the detail
    ''' grid's columns are cleared so it stops showing the reopened pallet.
    ''' </summary>
    Private Sub Datos_PalletsTerminados_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_PalletsTerminados.CellContentClick
        If Datos_PalletsTerminados.Columns(e.ColumnIndex).Name = "BtnCheck" Then

            If MsgBox("¿Desea Regresar este Pallet a Paletizado?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                TIpallet = CInt(Datos_PalletsTerminados.Item(0, Datos_PalletsTerminados.CurrentRow.Index).Value)
                Dim Conexion7 As New SqlConnection
                Conexion7.ConnectionString = conection
                Conexion7.Open()
                Dim QUERY As New SqlCommand("UPDATE Pallets_Lote SET Estado_Pallet = 'INCOMPLETO' where No_Pallet = @pallet", Conexion7)
                QUERY.Parameters.AddWithValue("@pallet", TIpallet)
                QUERY.ExecuteNonQuery()
                Conexion7.Close()
                consulta_Pallets()
                consulta_PalletsCompletos()
                Datos_DetallePalletsTerminados.Columns.Clear()
            End If
        End If

    End Sub

    Private Sub CmbPedido_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbPedido.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Type-ahead for CmbPedido: the list drops down on every key, including control keys, which
    ''' then return early with their normal behaviour. For other keys, the text before the caret
    ''' plus the typed character is looked up, first as an exact item and then as the first item
    ''' that starts with it.
    ''' </summary>
    Private Sub CmbPedido_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbPedido.KeyPress
        Me.CmbPedido.DroppedDown = True

        If Char.IsControl(e.KeyChar) Then
            Return
        End If

        Dim texto As String = Me.CmbPedido.Text.Substring(0, Me.CmbPedido.SelectionStart) & e.KeyChar

        ' Se busca la palabra dentro de la lista
        Dim index As Integer = Me.CmbPedido.FindStringExact(texto)
        ' si es -1 quiere decir que no encontró ninguna palabra exacta
        ' y entonces relizamos una búsqueda con esta palabra
        If index = -1 Then
            index = Me.CmbPedido.FindString(texto)
        End If

        ' Mostramos el resultado
        Me.CmbPedido.SelectedIndex = index
        ' The part after what was typed is left selected, so the next key replaces the suggestion.
        ' Example: with items PED100 and PED200 and the text "PE" with the caret at 2, typing D
        ' gives "PED". There is no exact match, so FindString picks PED100, the caret moves to 3
        ' and "100" is highlighted.
        Me.CmbPedido.SelectionStart = texto.Length
        Me.CmbPedido.SelectionLength = Me.CmbPedido.Text.Length - Me.CmbPedido.SelectionStart


        ' Previene que se produzca más de una búsqueda
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Records a sample withdrawal for the lot in Piezas_Muestra, then copies the sample totals
    ''' into Envazado_Lotes. LblFormula and CmbOrigenMuestra must both be set, or the pick-a-lot
    ''' prompt appears. The piece box and CmbOrigenMuestra2 must also be filled, or nothing happens.
    ''' CmbOrigenMuestra2's text goes into the Para column.
    ''' </summary>
    Private Sub Button14_Click(sender As System.Object, e As System.EventArgs) Handles Button14.Click
        Dim IDEnvasado As Integer = 0
        Dim IDCodigo As Integer = 0
        Dim Libras As Decimal
        Dim Fecha As Date = DTMuestras.Value
        If Me.LblFormula.Text <> "" And Me.CmbOrigenMuestra.Text <> "" Then
            If Me.TxtPzasMuestra2.Text <> "" And Me.CmbOrigenMuestra2.Text <> "" Then

                Ienvazado = CInt(Me.LblIDEnvazado.Text)
                lote = Me.LblBatch2.Text
                ' Here codigopresentacion takes LblFormula, not the code label the add-secondary
                ' handler uses, and the insert below does not read it.
                codigopresentacion = Me.LblFormula.Text

                Dim Conexion2 As New SqlConnection
                Conexion2.ConnectionString = conection
                Conexion2.Open()
                Dim QUERY2 As New SqlCommand("INSERT INTO Piezas_Muestra(Id_Envasado, Presentacion, Lote, Fecha , Piezas, Libras, Para) VALUES (@id, @presentacion, @lote,@fecha,@piezas,@libras,@para)", Conexion2)
                QUERY2.Parameters.AddWithValue("@id", Ienvazado)
                QUERY2.Parameters.AddWithValue("@presentacion", Me.LblPresentacion.Text)
                QUERY2.Parameters.AddWithValue("@lote", lote)
                QUERY2.Parameters.AddWithValue("@fecha", Format(Fecha, "yyyy/MM/dd"))
                QUERY2.Parameters.AddWithValue("@piezas", CDec(Me.TxtPzasMuestra2.Text))
                QUERY2.Parameters.AddWithValue("@libras", CDec(Me.TxtLibrasMuestra2.Text))
                QUERY2.Parameters.AddWithValue("@para", Me.CmbOrigenMuestra2.Text)
                QUERY2.ExecuteNonQuery()
                Conexion2.Close()
                ' The sample grid is reloaded before the UPDATE because the totals written are
                ' read from LblPzasMuestra and LblLibrasMuestra afterwards. The insert and the
                ' update run on separate connections with no transaction, so a failing update
                ' leaves the sample row stored.
                consulta_Muestras()

                Dim Conexion4 As New SqlConnection
                Conexion4.ConnectionString = conection
                Conexion4.Open()
                Dim QUERY4 As New SqlCommand("UPDATE Envazado_Lotes SET Muestras = @muestras, MuestrasLbs = @muestrasLbs   where Id_Envasado = @id", Conexion4)
                QUERY4.Parameters.AddWithValue("@muestras", CDec(Me.LblPzasMuestra.Text))
                QUERY4.Parameters.AddWithValue("@muestrasLbs", CDec(Me.LblLibrasMuestra.Text))
                QUERY4.Parameters.AddWithValue("@id", Ienvazado)
                QUERY4.ExecuteNonQuery()
                Conexion4.Close()
                consulta_Lotes()
                For Each row As DataGridViewRow In Me.Datos_Lotes.Rows
                    If Me.LblIDEnvazado.Text = Datos_Lotes.Item(0, row.Index).Value Then
                        Datos_Lotes.Rows(row.Index).Selected = True
                        Exit For
                    End If
                Next
            End If
        Else
            MsgBox("Selecciona el lote a procesar", MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Same conversion as the other count boxes. It keeps TxtLibrasMuestra2 numeric, which the
    ''' sample insert needs for its CDec.
    ''' </summary>
    Private Sub TxtPzasMuestra2_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtPzasMuestra2.TextChanged
        If Me.TxtPzasMuestra2.Text = "" Then
            Me.TxtPzasMuestra2.Text = "0"
        End If
        If Me.TxtLibrasMuestra2.Text = "" Then
            Me.TxtLibrasMuestra2.Text = "0"
        End If
        If UMedida = "LIBRAS" Then
            LibrasI = (Cantidad * CDec(Me.TxtPzasMuestra2.Text))
        ElseIf UMedida = "ONZAS" Then
            LibrasI = ((Cantidad / 16) * CDec(Me.TxtPzasMuestra2.Text))
        End If
        Me.TxtLibrasMuestra2.Text = LibrasI
    End Sub

    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        ' Modal, as this form is; disposed once closed, so the next opening starts unfiltered and
        ' reloaded.
        LotesMateriales.ShowDialog()
        LotesMateriales.Dispose()
    End Sub
End Class
