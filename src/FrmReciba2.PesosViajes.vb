' Keeps a reception lot's weights in step between kilogram inputs, pound fields and the Reciba
' table, and manages the numbered trips stored for the lot in Reciba_Viajes. Kilogram boxes
' convert to pounds on every edit. The pound values feed recalculations of ticket difference,
' usable weight and weight difference, which are written straight back to the row whose Id_Reciba
' is LblFolio, and then consulta_RecibaAvo is called on FrmListadoRecepcion. When the form-level
' control flag is True, the kilogram-to-pound copies and the ticket-difference write are
' suppressed. Trips are inserted with the number MostrarViajesReciba last proposed, and removal
' only disables the last listed trip, so MostrarViajesReciba runs after each change to refresh the
' grid, the count and the next number.
Partial Public Class FrmReciba2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every change of the received pound weight, including when
    ''' TxtPesoRecibidoKG_TextChanged writes its converted value here. Blank fields become "0" first
    ''' so the CDec calls below never get empty text; writing "0" into TxtPesoRecibido raises this
    ''' event again, and that nested pass finds a number.
    ''' </summary>
    Private Sub TxtPesoRecibido_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtPesoRecibido.TextChanged
        'Peso Recibido Libras
        If TxtPesoRecibido.Text = "" Then
            TxtPesoRecibido.Text = "0"
        End If
        'Total Lote
        If LblTotalLote.Text = "" Then
            LblTotalLote.Text = "0"
        End If

        'Diferencia de Tickets
        If lblDifTickets.Text = "" Then
            lblDifTickets.Text = "0"
        End If

        'Verficamos que sea diferente de cero
        If CDec(LblTotalLote.Text) <> 0 And control = False Then
            ' Ticket difference is received pounds minus lot total, with the total formatted to
            ' four decimals first; 1010 received against a lot total of 1000 gives 10.
            lblDifTickets.Text = Convert.ToDouble(CDec(TxtPesoRecibido.Text)) - Format(CDec(LblTotalLote.Text), "#.0000")
            ' A connection is opened for each edit and closed by Using; besides the difference,
            ' the UPDATE stores the received weight and LblTotalProceso as Kgs_Verdes_REC for the
            ' folio's row.
            Using SqlRecibidodif As New SqlClient.SqlConnection
            SqlRecibidodif.ConnectionString = conection
            SqlRecibidodif.Open()
            Dim sqlRB As New SqlClient.SqlCommand("UPDATE Reciba SET  DiferenciaTicket = @difTicket, PesoRecibido = @pesoRecibido,  Kgs_Verdes_REC = @kgsVerdes where Id_Reciba = @idReciba", SqlRecibidodif)
            sqlRB.Parameters.AddWithValue("@difTicket", CDec(lblDifTickets.Text))
            sqlRB.Parameters.AddWithValue("@pesoRecibido", CDec(TxtPesoRecibido.Text))
            sqlRB.Parameters.AddWithValue("@kgsVerdes", CDec(LblTotalProceso.Text))
            sqlRB.Parameters.AddWithValue("@idReciba", CInt(LblFolio.Text))
            sqlRB.ExecuteNonQuery()
            End Using
            ' Reached only after ExecuteNonQuery returns; an exception from the write skips this
            ' call.
            FrmListadoRecepcion.consulta_RecibaAvo()
        End If
    End Sub

    ''' <summary>
    ''' Only a Yes answer reprints the return slip through imprimir_devolucion.
    ''' </summary>
    Private Sub BtnImprimir_Click(sender As System.Object, e As System.EventArgs) Handles BtnImprimir.Click
        Dim preguntaImp As MsgBoxResult
        preguntaImp = MsgBox("¿Deseas reimprimir papeleta de devolucion?", MsgBoxStyle.YesNo)
        If preguntaImp = MsgBoxResult.Yes Then
            imprimir_devolucion()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box empty puts 0 back, so the TextChanged conversion always has a number to
    ''' parse.
    ''' </summary>
    Private Sub TxtKgs_LostFocus(sender As System.Object, e As System.EventArgs) Handles TxtKgs.LostFocus
        If TxtKgs.Text = "" Then
            TxtKgs.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Each edit converts kilograms to pounds with the 2.2046 factor; "0.####" keeps up to four
    ''' decimals without trailing zeros, so 100 becomes 220.46. A cleared box is set to 0 and
    ''' selected so the next keystroke replaces the zero.
    ''' </summary>
    Private Sub TxtKgs_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtKgs.TextChanged
        If TxtKgs.Text = "" Then
            TxtKgs.Text = 0
            TxtKgs.SelectAll()
        End If
        TxtKgsOrigen.Text = Format(Convert.ToDouble(CDec(TxtKgs.Text)) * 2.2046, "0.####")
    End Sub

    Private Sub TxtKgsR_LostFocus(sender As System.Object, e As System.EventArgs) Handles TxtKgsR.LostFocus
        If TxtKgsR.Text = "" Then
            TxtKgsR.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Same conversion as TxtKgs_TextChanged, filling TxtKgsRecibidos; 50 kg becomes 110.23.
    ''' </summary>
    Private Sub TxtKgsR_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtKgsR.TextChanged
        If TxtKgsR.Text = "" Then
            TxtKgsR.Text = 0
            TxtKgsR.SelectAll()
        End If
        TxtKgsRecibidos.Text = Format(Convert.ToDouble(CDec(TxtKgsR.Text)) * 2.2046, "0.####")
    End Sub

    ''' <summary>
    ''' The pound value goes into TxtPesoRecibido, whose TextChanged then recalculates and saves the
    ''' ticket difference; while control is True the pound field keeps whatever value it already
    ''' has.
    ''' </summary>
    Private Sub TxtPesoRecibidoKG_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtPesoRecibidoKG.TextChanged
        If TxtPesoRecibidoKG.Text = "" Then
            TxtPesoRecibidoKG.Text = 0
            TxtPesoRecibidoKG.SelectAll()
        End If
        If control = False Then
            TxtPesoRecibido.Text = Format(Convert.ToDouble(CDec(TxtPesoRecibidoKG.Text)) * 2.2046, "0.####")
        End If
    End Sub

    ''' <summary>
    ''' Click and GotFocus both select the whole text so a typed value replaces the old one.
    ''' </summary>
    Private Sub TxtDesechoKG_Click(sender As System.Object, e As System.EventArgs) Handles TxtDesechoKG.Click
        Me.TxtDesechoKG.SelectAll()
    End Sub

    Private Sub TxtDesechoKG_GotFocus(sender As System.Object, e As System.EventArgs) Handles TxtDesechoKG.GotFocus
        Me.TxtDesechoKG.SelectAll()
    End Sub

    ''' <summary>
    ''' Unlike the received-weight handler, control here only gates the pound copy; the
    ''' recalculation and UPDATE below still run whenever the lot total is nonzero.
    ''' </summary>
    Private Sub TxtDesechoKG_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtDesechoKG.TextChanged
        If TxtDesechoKG.Text = "" Then
            TxtDesechoKG.Text = 0
            TxtDesechoKG.SelectAll()
        End If
        If control = False Then
            TxtDesecho.Text = Format(Convert.ToDouble(CDec(TxtDesechoKG.Text)) * 2.2046, "0.####")
        End If

        'No aptos
        If TxtNoAptos.Text = "" Then
            TxtNoAptos.Text = "0"
        End If

        'aprovechados
        If LblAprovechados.Text = "" Then
            LblAprovechados.Text = "0"
        End If

        'Total Lote
        If LblTotalLote.Text = "" Then
            LblTotalLote.Text = "0"
        End If

        'Kgs. Dif.
        If LblKgsDif.Text = "" Then
            LblKgsDif.Text = "0"
        End If

        'Verficamos que sea diferente de cero
        If CDec(LblTotalLote.Text) <> 0 Then
            ' Usable weight is lot total minus waste minus unfit, and the difference compares it
            ' with LblTotalProceso: total 1000, waste 50 and unfit 20 give 930.0000, and a process
            ' total of 900 then gives 30.0000.
            LblAprovechados.Text = Format(CDec(LblTotalLote.Text) - CDec(TxtDesecho.Text) - CDec(TxtNoAptos.Text), "#.0000")
            LblKgsDif.Text = Format(CDec(LblAprovechados.Text) - CDec(LblTotalProceso.Text), "#.0000")
            Using SqlRecibidoprocde As New SqlClient.SqlConnection
            SqlRecibidoprocde.ConnectionString = conection
            SqlRecibidoprocde.Open()
            ' The same UPDATE is issued from TxtNoAptosKG_TextChanged, so editing either waste or
            ' unfit writes both current values together with yield and difference.
            Dim sqlRB As New SqlClient.SqlCommand("UPDATE Reciba SET  Kgs_Recibidos_REC = @kgsRecibidos, Kgs_Devolucion_REC = @kgsDevolucion,  Kgs_Verdes_REC = @kgsVerdes, Kgs_Desecho_REC = @kgsDesecho,  Kgs_Rendimiento_REC = @kgsRendimiento, Kgs_Dif_REC = @kgsDif where Id_Reciba=@idReciba", SqlRecibidoprocde)
            sqlRB.Parameters.AddWithValue("@kgsRecibidos", CDec(LblTotalLote.Text))
            sqlRB.Parameters.AddWithValue("@kgsDevolucion", CDec(TxtNoAptos.Text))
            sqlRB.Parameters.AddWithValue("@kgsVerdes", CDec(LblTotalProceso.Text))
            ' These three values are passed as the fields' text, not converted with CDec like the
            ' others.
            sqlRB.Parameters.AddWithValue("@kgsDesecho", TxtDesecho.Text)
            sqlRB.Parameters.AddWithValue("@kgsRendimiento", LblRendimiento.Text)
            sqlRB.Parameters.AddWithValue("@kgsDif", LblKgsDif.Text)
            sqlRB.Parameters.AddWithValue("@idReciba", CInt(LblFolio.Text))
            sqlRB.ExecuteNonQuery()
            End Using
            FrmListadoRecepcion.consulta_RecibaAvo()
        End If

    End Sub

    ''' <summary>
    ''' Counterpart of TxtDesechoKG_TextChanged for the unfit weight: it fills TxtNoAptos in pounds
    ''' and repeats the same recalculation and update.
    ''' </summary>
    Private Sub TxtNoAptosKG_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtNoAptosKG.TextChanged
        If TxtNoAptosKG.Text = "" Then
            TxtNoAptosKG.Text = 0
            TxtNoAptosKG.SelectAll()
        End If
        If control = False Then
            TxtNoAptos.Text = Format(Convert.ToDouble(CDec(TxtNoAptosKG.Text)) * 2.2046, "0.####")
        End If

        'Desecho
        If TxtDesecho.Text = "" Then
            TxtDesecho.Text = "0"
        End If

        'aprovechados
        If LblAprovechados.Text = "" Then
            LblAprovechados.Text = "0"
        End If

        'Total Lote
        If LblTotalLote.Text = "" Then
            LblTotalLote.Text = "0"
        End If

        'Verficamos que sea diferente de cero
        If CDec(LblTotalLote.Text) <> 0 Then
            ' Same formula as in the waste handler, so both handlers leave LblAprovechados and
            ' LblKgsDif identical for the same inputs.
            LblAprovechados.Text = Format(CDec(LblTotalLote.Text) - CDec(TxtDesecho.Text) - CDec(TxtNoAptos.Text), "#.0000")
            LblKgsDif.Text = Format(CDec(LblAprovechados.Text) - CDec(LblTotalProceso.Text), "#.0000")
            Using SqlProcDev As New SqlClient.SqlConnection
            SqlProcDev.ConnectionString = conection
            SqlProcDev.Open()
            Dim sqlRB As New SqlClient.SqlCommand("UPDATE Reciba SET  Kgs_Recibidos_REC = @kgsRecibidos, Kgs_Devolucion_REC = @kgsDevolucion,  Kgs_Verdes_REC = @kgsVerdes, Kgs_Desecho_REC = @kgsDesecho,  Kgs_Rendimiento_REC = @kgsRendimiento, Kgs_Dif_REC = @kgsDif where Id_Reciba=@idReciba", SqlProcDev)
            sqlRB.Parameters.AddWithValue("@kgsRecibidos", CDec(LblTotalLote.Text))
            sqlRB.Parameters.AddWithValue("@kgsDevolucion", CDec(TxtNoAptos.Text))
            sqlRB.Parameters.AddWithValue("@kgsVerdes", CDec(LblTotalProceso.Text))
            sqlRB.Parameters.AddWithValue("@kgsDesecho", TxtDesecho.Text)
            sqlRB.Parameters.AddWithValue("@kgsRendimiento", LblRendimiento.Text)
            sqlRB.Parameters.AddWithValue("@kgsDif", LblKgsDif.Text)
            sqlRB.Parameters.AddWithValue("@idReciba", CInt(LblFolio.Text))
            sqlRB.ExecuteNonQuery()
            End Using
            FrmListadoRecepcion.consulta_RecibaAvo()
        End If

    End Sub

    Private Sub Label19_Click(sender As System.Object, e As System.EventArgs) Handles Label19.Click

    End Sub

    Private Sub DatosBinsProceso_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DatosBinsProceso.CellContentClick

    End Sub

    ''' <summary>
    ''' No body; the checkbox's effect is handled in CheckCaja_Click.
    ''' </summary>
    Private Sub CheckCaja_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckCaja.CheckedChanged

    End Sub

    Private Sub GroupBox1_Enter(sender As System.Object, e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Checking appends "ORG" to the lot label; unchecking does not strip the suffix but calls
    ''' consulta_folioLote to rebuild the label.
    ''' </summary>
    Private Sub CheckCaja_Click(sender As System.Object, e As System.EventArgs) Handles CheckCaja.Click
        If CheckCaja.Checked Then
            LblLote.Text = LblLote.Text + "ORG"
        Else
            consulta_folioLote()
        End If

    End Sub

    Private Sub TxtNoFactura_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFactura.KeyPress
        ' Enter is swallowed and sent on as a Tab so focus moves to the next control.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        ' LetrasNumeros receives the character code; a return value of 0 rejects the key.
        Dim k As Short = Asc(e.KeyChar)
        k = LetrasNumeros(k)
        If k = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtNoFactura_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtNoFactura.TextChanged

    End Sub

    ''' <summary>
    ''' Only letters, control keys and whitespace get through, so Backspace still works; letters are
    ''' upper-cased as they are typed.
    ''' </summary>
    Private Sub CmbResponable_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbResponable.KeyPress
        If Char.IsLetter(e.KeyChar) = False AndAlso Char.IsControl(e.KeyChar) = False AndAlso Char.IsWhiteSpace(e.KeyChar) = False Then
            e.Handled = True
        End If
        If (Char.IsLetter(e.KeyChar) = True) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    Private Sub BtnImprimirPapeletas_Click(sender As System.Object, e As System.EventArgs) Handles BtnImprimirPapeletas.Click
        Dim pregunta As MsgBoxResult
        pregunta = MsgBox("¿Deseas imprimir papeletas?", MsgBoxStyle.YesNo)
        If (pregunta = MsgBoxResult.Yes) Then
            ' sbin and Boton are form-level fields, set here before imprimir_papeleta starts.
            sbin = ""
            Boton = True
            imprimir_papeleta()
        End If
    End Sub

    Private Sub Panel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    ''' <summary>
    ''' Inserts one trip for the current folio, using the trip number that MostrarViajesReciba last
    ''' put in TxtNoViaje.
    ''' </summary>
    Private Sub BtnAregarViaje_Click(sender As System.Object, e As System.EventArgs) Handles BtnAregarViaje.Click
        Try
            Dim Lote As Integer = Convert.ToInt32(LblFolio.Text)
            Dim fechaViajeReciba As Date = FechaReciba.Value
            Dim idViajeReciba As Nullable(Of Integer)
            ' Only the time of day from each picker is stored, as long-time strings; the date
            ' comes from FechaReciba.
            Dim HoraInicio As String = DTHViajeInicio.Value.ToLongTimeString
            Dim HoraFin As String = DTHViajeFin.Value.ToLongTimeString
            ' Reset on every attempt, even when no row ends up inserted.
            segundosacumulados = 0

            'Obtenemos el total de kilos verdes
            If (DatosReciba.RowCount > 0) Then
                'insertamos
                Using SqlConn As New SqlClient.SqlConnection
                SqlConn.ConnectionString = conection
                SqlConn.Open()

                ' A non-numeric trip number throws here; the Catch shows the message and nothing
                ' is inserted.
                idViajeReciba = Convert.ToInt32(TxtNoViaje.Text)
                Dim sqlComm As New SqlClient.SqlCommand("INSERT INTO Reciba_Viajes(Id_Reciba, NoViaje, HoraInicio, HoraFin, Fecha) VALUES (@idReciba, @noViaje, @horaInicio, @horaFin, @fecha)", SqlConn)
                sqlComm.Parameters.AddWithValue("@idReciba", Lote)
                sqlComm.Parameters.AddWithValue("@noViaje", idViajeReciba)
                sqlComm.Parameters.AddWithValue("@horaInicio", HoraInicio)
                sqlComm.Parameters.AddWithValue("@horaFin", HoraFin)
                sqlComm.Parameters.AddWithValue("@fecha", fechaViajeReciba)
                sqlComm.ExecuteNonQuery()
                End Using
                ' The reload shows the new trip and moves TxtNoViaje on to the next number.
                MostrarViajesReciba()
            Else
                MsgBox("No hay datos en reciba, favor de verificar", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the trip grid, the next trip number and the trip count for LblFolio; all three
    ''' queries ignore rows with IsDisabled = 1.
    ''' </summary>
    Public Sub MostrarViajesReciba()
        FormatoViajesReciba()
        Dim Lote As Integer = Convert.ToInt32(LblFolio.Text)

        ' Creamos el numero de viaje
        Dim SqlCurrentNoViaje As New SqlClient.SqlConnection
        SqlCurrentNoViaje.ConnectionString = conection
        SqlCurrentNoViaje.Open()
        ' ISNULL makes the first trip number 1 when no active trips exist. With active trips 1, 2
        ' and 3 the next is 4; after trip 3 is disabled it is 3 again.
        Dim sqlViaje As New SqlClient.SqlCommand("SELECT ISNULL(Max(NoViaje),0) + 1 FROM Reciba_Viajes WHERE Id_Reciba = @idReciba AND IsDisabled = 0", SqlCurrentNoViaje)
        sqlViaje.Parameters.AddWithValue("@idReciba", Lote)
        Dim NoViajeActual As Integer = Convert.ToInt32(sqlViaje.ExecuteScalar)
        TxtNoViaje.Text = NoViajeActual

        ' ---------------- Consultamos los viajes totales ----------------
        Dim sqlViajeTotales As New SqlClient.SqlCommand("SELECT COUNT(*) FROM Reciba_Viajes WHERE Id_Reciba = @idReciba AND IsDisabled = 0", SqlCurrentNoViaje)
        sqlViajeTotales.Parameters.AddWithValue("@idReciba", Lote)
        Dim ViajesTotales As Integer = Convert.ToInt32(sqlViajeTotales.ExecuteScalar)
        lblViajesTotales.Text = ViajesTotales


        ' Ordering by NoViaje puts the highest active number in the last grid row, and
        ' BtnEliminarViaje_Click reads that row.
        Dim sqlCom As New SqlClient.SqlCommand("SELECT * FROM Reciba_Viajes where IsDisabled = 0 AND Id_Reciba = @idReciba ORDER BY NoViaje", SqlCurrentNoViaje)
        sqlCom.Parameters.AddWithValue("@idReciba", Lote)
        Dim sqlRead As SqlClient.SqlDataReader = sqlCom.ExecuteReader
        While sqlRead.Read
            DatosViajesReciba.Rows.Add(sqlRead("NoViaje"), sqlRead("horaInicio"), sqlRead("HoraFin"))
        End While
        SqlCurrentNoViaje.Close()
    End Sub

    ''' <summary>
    ''' Recreates the three trip columns with fixed widths and centered text; MostrarViajesReciba
    ''' calls it before it adds any rows.
    ''' </summary>
    Private Sub FormatoViajesReciba()
        With DatosViajesReciba
            .Columns.Clear()

            .Columns.Add("NOVIAJE", "No. Viaje")
            .Columns.Add("HORAINICIO", "Hora Inicio")
            .Columns.Add("HORAFIN", "Hora Fin")

            'ANCHOS DE COLUMNAS
            .Columns(0).Width = 130
            .Columns(1).Width = 160
            .Columns(2).Width = 160

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub

    Private Sub BtnEliminarViaje_Click(sender As System.Object, e As System.EventArgs) Handles BtnEliminarViaje.Click
        Try
            Dim pregunta As MsgBoxResult
            ' The confirmation is shown only when DatosReciba has rows; otherwise the click does
            ' nothing.
            If DatosReciba.RowCount > 0 Then
                pregunta = MsgBox("¿Eliminar este registro?", MsgBoxStyle.YesNo)

                If pregunta = MsgBoxResult.Yes Then
                    ' Takes column 0 of the last grid row, which holds the highest active trip
                    ' number because of the query's ordering.
                    Dim NoViaje As Integer = DatosViajesReciba.Item(0, DatosViajesReciba.Rows(DatosViajesReciba.RowCount - 1).Index).Value
                    Dim Lote As Integer = Convert.ToInt32(LblFolio.Text)

                    Dim SqlConn As New SqlClient.SqlConnection
                    SqlConn.ConnectionString = conection
                    SqlConn.Open()
                    ' The row is kept and only flagged, so it drops out of all three queries in
                    ' MostrarViajesReciba and its number can be reused.
                    Dim sqlComm As New SqlClient.SqlCommand("UPDATE Reciba_Viajes SET IsDisabled = 1 WHERE Id_Reciba = @idReciba AND NoViaje = @noViaje", SqlConn)
                    sqlComm.Parameters.AddWithValue("@idReciba", Lote)
                    sqlComm.Parameters.AddWithValue("@noViaje", NoViaje)
                    sqlComm.ExecuteNonQuery()
                    SqlConn.Close()

                    ' The reload removes the trip from the grid and recomputes the count and next
                    ' number.
                    MostrarViajesReciba()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

End Class
