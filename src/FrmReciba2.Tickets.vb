' Records weigh tickets and processed bins for a reception folio, and lets the user edit that
' folio's header data; keystroke filters and select-all handlers cover its input boxes. The
' running totals live only as label text (LblTotalLote, LblAprovechados, LblTotalProceso,
' LblKgsDif, LblRendimiento). Each add or delete rebuilds them from text and then writes them into
' the Reciba row whose Id_Reciba is LblFolio. Every database step opens its own SqlConnection with
' the form-level conection string, runs one parameterized command and closes it. Both delete
' buttons act on the last grid row, not the selected one, and each Reciba update is followed by
' FrmListadoRecepcion.consulta_RecibaAvo.
Imports System.Data.SqlClient

Partial Public Class FrmReciba2
    Inherits System.Windows.Forms.Form

    Private Sub imprimir_papeletaboton()

    End Sub

    ''' <summary>
    ''' A click in the IMPRIMIR column asks for confirmation first. It then sets the form-level sbin
    ''' and Boton before calling imprimir_papeleta, so both values are in place when that call runs.
    ''' </summary>
    Private Sub DatosBinsProceso_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DatosBinsProceso.CellClick
        If DatosBinsProceso.Columns(e.ColumnIndex).Name = "IMPRIMIR" Then
            Dim result As MsgBoxResult = MsgBox("¿Deseas reimprimir papeleta?", MsgBoxStyle.YesNo)

            If result = MsgBoxResult.Yes Then

                sbin = ""
                ' Column 0 holds the bin id, the same column BtnQuitar deletes by as
                ' Id_BinProceso. CurrentRow is used rather than e.RowIndex; a cell click makes its
                ' row current.
                sbin = DatosBinsProceso.Item(0, DatosBinsProceso.CurrentRow.Index).Value
                Boton = False
                imprimir_papeleta()

            End If

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds LblTotalProceso as the sum of column 1 over every row after a user edit. Only
    ''' SumRegistro is used; the other locals are only set to zero.
    ''' </summary>
    Private Sub DatosBinsProceso_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DatosBinsProceso.CellValueChanged
        Dim Kgs_Reciba As Decimal
        Dim KgsR As Decimal
        Dim Peso_Bin As Decimal
        Dim PesoNeto_bin As Decimal
        Dim kgs_Enviados As Decimal
        Dim Kgs_Verdes As Decimal
        Dim cantidad_Cajas As Decimal
        Dim Kgs_dif As Decimal
        Dim SumRegistro As Decimal

        Kgs_Reciba = 0
        KgsR = 0
        Peso_Bin = 0
        PesoNeto_bin = 0
        kgs_Enviados = 0
        Kgs_Verdes = 0
        cantidad_Cajas = 0
        Kgs_dif = 0
        SumRegistro = 0
        ' Mono raises this event for Rows.Add as well; only a user's edit recomputes the total.
        If Not DatosBinsProceso.IsCurrentCellInEditMode Then Exit Sub

        ' An empty column-1 cell becomes "0" before summing, so the late-bound addition below has
        ' a number to add. In NUEVO mode the cell value is compared directly and in EDITAR through
        ' ToString; in any other mode the cell is left as typed.
        If Seleccion = "NUEVO" Then
            If DatosBinsProceso.Item(1, DatosBinsProceso.CurrentRow.Index).Value = "" Then
                DatosBinsProceso.Item(1, DatosBinsProceso.CurrentRow.Index).Value = "0"
            End If
        ElseIf Seleccion = "EDITAR" Then
            If DatosBinsProceso.Item(1, DatosBinsProceso.CurrentRow.Index).Value.ToString = "" Then
                DatosBinsProceso.Item(1, DatosBinsProceso.CurrentRow.Index).Value = "0"
            End If

        End If

        ' The cell values are added to a Decimal through late binding. For example, cells holding
        ' "2.5" and "3" give 5.5.
        For Each row As DataGridViewRow In DatosBinsProceso.Rows

            SumRegistro = DatosBinsProceso.Item(1, row.Index).Value + SumRegistro

        Next

        ' Only the processed total is refreshed here. LblKgsDif and LblRendimiento change only
        ' when BtnQuitar, BtnAregarTicket or BtnEliminarTicket run.
        LblTotalProceso.Text = SumRegistro

    End Sub

    ''' <summary>
    ''' Committing on every dirty change raises CellValueChanged while the cell is still in edit
    ''' mode, and that is exactly the state the guard in that handler lets through.
    ''' </summary>
    Private Sub DatosBinsProceso_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles DatosBinsProceso.CurrentCellDirtyStateChanged
        If (DatosBinsProceso.IsCurrentCellDirty) Then
            ' commit the current value and use in ValueChanged
            DatosBinsProceso.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the last bin row's Detalle_RecibaBinsProceso record, removes the row, and re-sums
    ''' column 1 into LblTotalProceso. It then rebuilds the difference and the yield and writes all
    ''' totals back to Reciba. The local sbin hides the form-level field of the same name;
    ''' minutosacum is form-level and is reset on every click.
    ''' </summary>
    Private Sub BtnQuitar_Click(sender As System.Object, e As System.EventArgs) Handles BtnQuitar.Click
        Dim kgs_Enviados As Decimal
        Dim sbin As String = ""
        Dim Contador_Cajas As Integer = 0
        Dim Contador_Kilos As Integer = 0
        Dim Banderin As Integer = 0
        Dim Kgs_RecibaAcum As Decimal
        Dim kgs_Enviadosacum As Decimal
        Dim Kgs_dif As Decimal


        kgs_Enviados = 0
        minutosacum = 0
        Kgs_RecibaAcum = 0
        kgs_Enviadosacum = 0
        Kgs_dif = 0

        Dim result As MsgBoxResult

        ' With an empty grid the button does nothing and no prompt appears.
        If DatosBinsProceso.RowCount > 0 Then

            result = MsgBox("¿Eliminar este registro?", MsgBoxStyle.YesNo)

            If result = MsgBoxResult.Yes Then

                '-----ELIMINAR BINS DE DETALLE_RECIBABINSPROCESO-----'
                Dim Contador As Integer = 0
                ' The id is always taken from the last row, whatever row is selected.
                Dim NO_BIN As String = DatosBinsProceso.Item(0, DatosBinsProceso.Rows(DatosBinsProceso.RowCount - 1).Index()).Value

                Dim con As New SqlConnection
                con.ConnectionString = conection
                con.Open()
                Dim cmd As New SqlCommand("DELETE FROM Detalle_RecibaBinsProceso where Id_BinProceso = @IdBinProceso ", con)
                cmd.Parameters.AddWithValue("@IdBinProceso", NO_BIN)
                cmd.ExecuteNonQuery()
                con.Close()


                ' The grid row is removed only after the DELETE returns. If ExecuteNonQuery
                ' throws, the grid is left as it was.
                DatosBinsProceso.Rows.Remove(DatosBinsProceso.Rows(DatosBinsProceso.RowCount - 1))

                For Each row As DataGridViewRow In DatosBinsProceso.Rows
                    ' Each remaining column-1 cell must hold a number for CDec. With no rows left,
                    ' the sum stays 0.
                    Kgs_RecibaAcum = Kgs_RecibaAcum + CDec(DatosBinsProceso.Item(1, row.Index).Value)
                Next

                LblTotalProceso.Text = Kgs_RecibaAcum


                ' The difference is LblAprovechados minus the processed total, for example 1500 −
                ' 850 = 650.0000. With the "#.0000" pattern, zero formats as ".0000", which CDec
                ' later reads back as 0.
                LblKgsDif.Text = Format((CDec(LblAprovechados.Text) - CDec(LblTotalProceso.Text)), "#.0000")

                ' The yield is processed × 100 / lot total, for example 850 × 100 / 1500 =
                ' 56.6667. When LblTotalLote is 0 the Decimal division throws, so the Reciba
                ' update below is not reached.
                LblRendimiento.Text = Format(CDec(LblTotalProceso.Text) * 100 / CDec(LblTotalLote.Text), "#.0000")
                LblRendimiento.Text = Format(CDec(LblRendimiento.Text), "#.0000")


                Dim Cnx3 As New SqlConnection
                Cnx3.ConnectionString = conection
                Cnx3.Open()
                ' This is the same UPDATE the ticket handlers run. Kgs_Verdes_REC receives the
                ' processed total and Kgs_Recibidos_REC the lot total. Desecho, rendimiento and
                ' dif are passed as strings, so the server converts them to the column types.
                Dim sql = New SqlCommand("UPDATE Reciba SET  Kgs_Recibidos_REC = @KgsRecibidos, Kgs_Devolucion_REC = @KgsDevolucion,  Kgs_Verdes_REC = @KgsVerdes, Kgs_Desecho_REC = @KgsDesecho,  Kgs_Rendimiento_REC = @KgsRendimiento, Kgs_Dif_REC = @KgsDif where Id_Reciba=@IdReciba", Cnx3)
                sql.Parameters.AddWithValue("@KgsRecibidos", CDec(LblTotalLote.Text))
                sql.Parameters.AddWithValue("@KgsDevolucion", CDec(TxtNoAptos.Text))
                sql.Parameters.AddWithValue("@KgsVerdes", CDec(LblTotalProceso.Text))
                sql.Parameters.AddWithValue("@KgsDesecho", TxtDesecho.Text)
                sql.Parameters.AddWithValue("@KgsRendimiento", LblRendimiento.Text)
                sql.Parameters.AddWithValue("@KgsDif", LblKgsDif.Text)
                sql.Parameters.AddWithValue("@IdReciba", CInt(LblFolio.Text))
                sql.ExecuteNonQuery()
                Cnx3.Close()

                ' Runs after every Reciba update in this file.
                FrmListadoRecepcion.consulta_RecibaAvo()

            End If

        End If
    End Sub


    ''' <summary>
    ''' Has no Handles clause. TxtReferencia.KeyPress is handled by TxtReferencia_KeyPress1 further
    ''' down.
    ''' </summary>
    Private Sub TxtReferencia_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = LetrasNumeros(Key)

        If Key = Nothing Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter is swallowed and replaced with a Tab keystroke, so Enter moves focus to the next
    ''' control. The character code then goes to LetrasNumeros, and the key is dropped when the
    ''' result equals Nothing, which for a Short is 0. Every KeyPress handler below follows this
    ''' pattern, differing only in which helper it calls.
    ''' </summary>
    Private Sub TxtEconomico_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtEconomico.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = LetrasNumeros(Key)

        If Key = Nothing Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern with NumerosDecimales. This method has no Handles clause, so it runs only if
    ''' wired to an event elsewhere.
    ''' </summary>
    Private Sub TxtKgEnviados_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = NumerosDecimales(Key)

        If Key = Nothing Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtCantBin_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = NumerosDecimales(Key)

        If Key = Nothing Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtKgsBin_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = NumerosDecimales(Key)

        If Key = Nothing Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this method handles TxtKgsOrigenFruta.KeyPress.
    ''' </summary>
    Private Sub TxtOrigenFruta_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKgsOrigenFruta.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = NumerosDecimales(Key)

        If Key = Nothing Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtBICO_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = LetrasNumeros(Key)

        If Key = Nothing Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtNoHuerto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoHuerto.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = LetrasNumeros(Key)

        If Key = Nothing Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Selecting all on both click and focus lets a new value replace the old one instead of being
    ''' appended to it.
    ''' </summary>
    Private Sub TxtKgsR_Click(sender As Object, e As System.EventArgs) Handles TxtKgsR.Click
        TxtKgsR.SelectAll()
    End Sub

    Private Sub TxtKgsR_GotFocus(sender As Object, e As System.EventArgs) Handles TxtKgsR.GotFocus
        TxtKgsR.SelectAll()
    End Sub

    Private Sub TxtKgsR_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKgsR.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = NumerosDecimales(Key)

        If Key = Nothing Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Adds one ticket. It validates the inputs, refuses a ticket number already stored under this
    ''' folio, then adds the grid row, updates the label totals, inserts Detalle_RecibaTicket and
    ''' rewrites the Reciba totals, in that order.
    ''' </summary>
    Private Sub BtnAregarTicket_Click(sender As System.Object, e As System.EventArgs) Handles BtnAregarTicket.Click

        Dim kgs_Enviados As Decimal
        Dim sbin As String = ""
        Dim Contador_Cajas As Integer = 0
        Dim Contador_Kilos As Integer = 0
        Dim Banderin As Integer = 0

        ' TxtKgs stays empty until something is typed in it; empty, it gets the
        ' incomplete-information message as the other three do. Other text must hold a number.
        If TxtKgs.Text <> "" AndAlso CDbl(TxtKgs.Text) <> 0 And CmbResponable.Text <> "" And TxtEconomico.Text <> "" And TxtReferencia.Text <> "" Then


            Dim cnx3 As New SqlConnection
            cnx3.ConnectionString = conection
            cnx3.Open()

            Dim cnt3 As New SqlCommand("SELECT count(*) FROM Detalle_RecibaTicket where No_Ticket= @NoTicket and Id_Reciba = @IdReciba", cnx3)
            ' TxtReferencia accepts only what Numeros lets through, and the guard rules out empty
            ' text. CInt still throws for a number beyond the Int32 range.
            cnt3.Parameters.AddWithValue("@NoTicket", CInt(TxtReferencia.Text))
            cnt3.Parameters.AddWithValue("@IdReciba", LblFolio.Text)
            Dim x3 As Integer = cnt3.ExecuteScalar
            cnx3.Close()

            ' The duplicate test is scoped to Id_Reciba, so the same ticket number can exist under
            ' another folio.
            If x3 = 0 Then

                ' The grid columns are ticket, kilos, economico, responsible, desecho and
                ' no-aptos. Column 1 (TxtKgsOrigen) is what BtnEliminarTicket later reads as the
                ' ticket kilos and what the totals below add.
                DatosReciba.Rows.Add(TxtReferencia.Text, TxtKgsOrigen.Text, TxtEconomico.Text, CmbResponable.Text, TxtDesecho.Text, TxtNoAptos.Text)

                ' The ticket kilos are added to both the lot total and LblAprovechados, and then
                ' the difference and the yield are rebuilt. Example: totals of 1000, processed 850
                ' and a new 500 kg ticket give 1500, 1500, a difference of 650.0000 and 56.6667 %.
                LblTotalLote.Text = Format(CDec(TxtKgsOrigen.Text) + CDec(LblTotalLote.Text), "#.0000")


                LblAprovechados.Text = Format(CDec(TxtKgsOrigen.Text) + CDec(LblAprovechados.Text), "#.0000")

                LblKgsDif.Text = Format(CDec(LblAprovechados.Text) - CDec(LblTotalProceso.Text), "#.0000")
                LblRendimiento.Text = Format(CDec(LblTotalProceso.Text) * 100 / CDec(LblTotalLote.Text), "#.0000")


                Dim Cnx2 As New SqlConnection
                Cnx2.ConnectionString = conection
                Cnx2.Open()
                ' The insert runs after the labels were changed. If it throws, the grid row and
                ' labels keep the new ticket but the database does not.
                Dim SQl2 = New SqlCommand("INSERT INTO Detalle_RecibaTicket(Id_Reciba, No_Ticket, Kgs_Ticket, No_Economico, Responsable)VALUES (@IdReciba,@NoTicket,@KgsTicket,@NoEconomico,@Responsable)", Cnx2)
                SQl2.Parameters.AddWithValue("@IdReciba", LblFolio.Text)
                SQl2.Parameters.AddWithValue("@NoTicket", TxtReferencia.Text)
                SQl2.Parameters.AddWithValue("@KgsTicket", TxtKgsOrigen.Text)
                SQl2.Parameters.AddWithValue("@NoEconomico", TxtEconomico.Text)
                SQl2.Parameters.AddWithValue("@Responsable", CmbResponable.Text)

                SQl2.ExecuteNonQuery()
                Cnx2.Close()


                '////////// actualizar reciba///////

                Cnx3 = New SqlConnection

                Cnx3.ConnectionString = conection
                Cnx3.Open()
                ' The totals written here are the label texts just recomputed above.
                Dim SQl3 = New SqlCommand("UPDATE Reciba SET  Kgs_Recibidos_REC = @KgsRecibidos, Kgs_Devolucion_REC = @KgsDevolucion,  Kgs_Verdes_REC = @KgsVerdes, Kgs_Desecho_REC = @KgsDesecho,  Kgs_Rendimiento_REC = @KgsRendimiento, Kgs_Dif_Rec = @KgsDif where Id_Reciba=@IdReciba", Cnx3)
                SQl3.Parameters.AddWithValue("@KgsRecibidos", CDec(LblTotalLote.Text))
                SQl3.Parameters.AddWithValue("@KgsDevolucion", CDec(TxtNoAptos.Text))
                SQl3.Parameters.AddWithValue("@KgsVerdes", CDec(LblTotalProceso.Text))
                SQl3.Parameters.AddWithValue("@KgsDesecho", TxtDesecho.Text)
                SQl3.Parameters.AddWithValue("@KgsRendimiento", LblRendimiento.Text)
                SQl3.Parameters.AddWithValue("@KgsDif", LblKgsDif.Text)
                SQl3.Parameters.AddWithValue("@IdReciba", CInt(LblFolio.Text))

                SQl3.ExecuteNonQuery()
                Cnx3.Close()

                FrmListadoRecepcion.consulta_RecibaAvo()

            Else

                ' On a duplicate, nothing in the grid, labels or database changes.
                MsgBox("El No_ticket ya se encuentra en la lista", MsgBoxStyle.Critical)

            End If
        Else
            MsgBox("informacion incompleta, favor de verificar", MsgBoxStyle.Critical)

        End If

    End Sub

    ''' <summary>
    ''' Removes the last ticket, but only when its kilos fit within the current difference. The
    ''' remaining rows then rebuild the lot total, or all fields are reset when no row is left, and
    ''' the Reciba totals are rewritten.
    ''' </summary>
    Private Sub BtnEliminarTicket_Click(sender As System.Object, e As System.EventArgs) Handles BtnEliminarTicket.Click
        Dim Kgs_RecibaAcum As Decimal
        Dim kgs_Enviadosacum As Decimal
        Dim Kgs_dif As Decimal

        kgs_Enviadosacum = 0
        Kgs_dif = 0

        Dim result As MsgBoxResult
        If DatosReciba.RowCount > 0 Then

            result = MsgBox("¿Eliminar este registro?", MsgBoxStyle.YesNo)

            If result = MsgBoxResult.Yes Then

                Dim Contador As Integer = 0
                ' The ticket number and kilos are read from columns 0 and 1 of the last row and
                ' converted implicitly to Integer and Decimal.
                Dim NO_TICKET As Integer = DatosReciba.Item(0, DatosReciba.Rows(DatosReciba.RowCount - 1).Index()).Value
                Dim KgsTicket As Decimal = DatosReciba.Item(1, DatosReciba.Rows(DatosReciba.RowCount - 1).Index()).Value


                ' The ticket's kilos may not exceed the unprocessed remainder. With aprovechados
                ' 1500 and processed 850 (difference 650), a 500 kg ticket is removed, leaving
                ' 1000, 850 and 150. With a difference of 400, the same ticket is refused.
                If KgsTicket <= CDec(LblKgsDif.Text) Then

                    '-----ELIMINAR FILA DE DATAGRIDVIEW DE DETALLE_RECIBATICKET-----'
                    Dim con As New SqlConnection
                    con.ConnectionString = conection
                    con.Open()
                    Dim cmd As New SqlCommand("DELETE FROM Detalle_RecibaTicket where No_Ticket = @NoTicket and Id_Reciba = @IdReciba", con)
                    cmd.Parameters.AddWithValue("@NoTicket", NO_TICKET)
                    cmd.Parameters.AddWithValue("@IdReciba", CInt(LblFolio.Text))
                    cmd.ExecuteNonQuery()
                    con.Close()


                    DatosReciba.Rows.Remove(DatosReciba.Rows(DatosReciba.RowCount - 1))

                    If DatosReciba.RowCount > 0 Then

                        ' The lot total is re-summed from the remaining rows, while
                        ' LblAprovechados is only reduced by the removed ticket's kilos.
                        For Each row As DataGridViewRow In DatosReciba.Rows
                            Kgs_RecibaAcum = Kgs_RecibaAcum + CDec(DatosReciba.Item(1, row.Index).Value)
                        Next

                        LblTotalLote.Text = Format(Kgs_RecibaAcum, "#.0000")
                        LblAprovechados.Text = Format(CDec(LblAprovechados.Text) - KgsTicket, "#.0000")

                        ' This difference uses two decimals instead of four, so 150 shows as
                        ' "150.00" until another handler reformats it.
                        LblKgsDif.Text = Format(CDbl(LblAprovechados.Text) - CDec(LblTotalProceso.Text), "#.00")
                        LblRendimiento.Text = Format(CDec(LblTotalProceso.Text) * 100 / CDec(LblTotalLote.Text), "#.0000")
                    Else

                        ' Removing the last ticket clears the header inputs and sets every total,
                        ' including LblTotalProceso, to "0".
                        TxtKgsOrigenFruta.Text = "0"
                        CmbResponable.SelectedIndex = -1
                        TxtEconomico.Text = ""
                        TxtNoAptosKG.Text = "0"
                        LblTotalProceso.Text = "0"
                        TxtReferencia.Text = ""
                        TxtDesecho.Text = "0"
                        TxtDesechoKG.Text = "0"
                        TxtNoAptos.Text = "0"
                        LblKgsDif.Text = "0"
                        LblAprovechados.Text = "0"
                        LblRendimiento.Text = "0"
                        LblTotalLote.Text = "0"
                    End If


                    ' The Reciba update runs in both branches; after the reset branch it stores
                    ' zeros.
                    Dim Cnx3 As New SqlConnection
                    Cnx3.ConnectionString = conection
                    Cnx3.Open()
                    Dim sql = New SqlCommand("UPDATE Reciba SET  Kgs_Recibidos_REC = @KgsRecibidos, Kgs_Devolucion_REC = @KgsDevolucion,  Kgs_Verdes_REC = @KgsVerdes, Kgs_Desecho_REC = @KgsDesecho,  Kgs_Rendimiento_REC = @KgsRendimiento, Kgs_Dif_REC = @KgsDif where Id_Reciba=@IdReciba", Cnx3)
                    sql.Parameters.AddWithValue("@KgsRecibidos", CDec(LblTotalLote.Text))
                    sql.Parameters.AddWithValue("@KgsDevolucion", CDec(TxtNoAptos.Text))
                    sql.Parameters.AddWithValue("@KgsVerdes", CDec(LblTotalProceso.Text))
                    sql.Parameters.AddWithValue("@KgsDesecho", TxtDesecho.Text)
                    sql.Parameters.AddWithValue("@KgsRendimiento", LblRendimiento.Text)
                    sql.Parameters.AddWithValue("@KgsDif", LblKgsDif.Text)
                    sql.Parameters.AddWithValue("@IdReciba", CInt(LblFolio.Text))

                    sql.ExecuteNonQuery()
                    Cnx3.Close()

                    FrmListadoRecepcion.consulta_RecibaAvo()

                Else

                    MsgBox("No es posible eliminar un Lote si este contiene uno o mas Bins relacionados", MsgBoxStyle.Critical)

                End If
            End If


        End If
    End Sub

    ''' <summary>
    ''' The handler actually wired to TxtReferencia. It uses Numeros, which keeps the text
    ''' convertible by the CInt in BtnAregarTicket.
    ''' </summary>
    Private Sub TxtReferencia_KeyPress1(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtReferencia.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = Numeros(Key)

        If Key = Nothing Then
            e.Handled = True
        End If


    End Sub

    Private Sub TxtDesechoKG_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDesechoKG.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = NumerosDecimales(Key)

        If Key = Nothing Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtNoAptosKG_Click(sender As Object, e As System.EventArgs) Handles TxtNoAptosKG.Click
        TxtNoAptosKG.SelectAll()
    End Sub

    Private Sub TxtNoAptosKG_GotFocus(sender As Object, e As System.EventArgs) Handles TxtNoAptosKG.GotFocus
        TxtNoAptosKG.SelectAll()
    End Sub

    Private Sub TxtNoAptosKG_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoAptosKG.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = NumerosDecimales(Key)

        If Key = Nothing Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtKgs_Click(sender As Object, e As System.EventArgs) Handles TxtKgs.Click
        TxtKgs.SelectAll()
    End Sub

    Private Sub TxtKgs_GotFocus(sender As Object, e As System.EventArgs) Handles TxtKgs.GotFocus
        TxtKgs.SelectAll()
    End Sub

    Private Sub TxtKgs_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKgs.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = NumerosDecimales(Key)

        If Key = Nothing Then
            e.Handled = True
        End If


    End Sub

    Private Sub TxtDiasFrio_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDFrio.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = NumerosDecimales(Key)

        If Key = Nothing Then
            e.Handled = True
        End If


    End Sub

    Private Sub TxtMSeca_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMSeca.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = NumerosDecimales(Key)

        If Key = Nothing Then
            e.Handled = True
        End If

    End Sub

    Private Sub TxtBICO_KeyPress1(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBICO.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = LetrasNumeros(Key)

        If Key = Nothing Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Parses the three dates from the control texts before any database work, so text that is not
    ''' a date makes CDate throw and nothing is written. It then checks that the folio exists and
    ''' overwrites the header columns of Reciba.
    ''' </summary>
    Private Sub BtnEditar_Click(sender As System.Object, e As System.EventArgs) Handles BtnEditar.Click

        Dim dFechaReciba As Date = CDate(FechaReciba.Text)
        Dim dFechalavado As Date = CDate(Fechalavado.Text)
        Dim FechaLoteProveedor As Date = CDate(DTLoteProveedor.Text)

        Dim cnx7 As New SqlConnection
        cnx7.ConnectionString = conection
        cnx7.Open()

        Dim cnt7 As New SqlCommand("SELECT count(*) FROM Reciba where Id_Reciba = @IdReciba", cnx7)
        cnt7.Parameters.AddWithValue("@IdReciba", LblFolio.Text)
        Dim x7 As Integer = cnt7.ExecuteScalar
        cnx7.Close()

        ' For an Integer, Nothing is 0, so this branch is taken when no Reciba row has this folio.
        If x7 = Nothing Then
            MsgBox("No se ha seleccionado registro para modificar", MsgBoxStyle.OkCancel)
        Else

            Dim Cnx As New SqlConnection
            Cnx.ConnectionString = conection
            Cnx.Open()
            Dim SQl = New SqlCommand("UPDATE Reciba SET Fecha_Reciba_REC = @FechaReciba, Fecha_Lavado = @FechaLavado,Lote_Proveedor = @LoteProveedor, BICO = @BICO, NoHuerto = @NoHuerto, MateriaSeca = @MateriaSeca, Origenfruta = @Origenfruta,EstadoOrigen = @EstadoOrigen, Nofactura = @Nofactura,Observaciones = @Observaciones where Id_Reciba = @IdReciba", Cnx)
            ' Dates are sent as yyyy-MM-dd strings, which does not depend on the machine's date
            ' format. Lote_Proveedor also receives a date string taken from DTLoteProveedor.
            SQl.Parameters.AddWithValue("@FechaReciba", Format(dFechaReciba, "yyyy-MM-dd"))
            SQl.Parameters.AddWithValue("@FechaLavado", Format(dFechalavado, "yyyy-MM-dd"))
            SQl.Parameters.AddWithValue("@LoteProveedor", Format(FechaLoteProveedor, "yyyy-MM-dd"))
            SQl.Parameters.AddWithValue("@BICO", TxtBICO.Text)
            SQl.Parameters.AddWithValue("@NoHuerto", TxtNoHuerto.Text)
            SQl.Parameters.AddWithValue("@MateriaSeca", TxtMSeca.Text)
            SQl.Parameters.AddWithValue("@Origenfruta", CmbOrigen.Text)
            SQl.Parameters.AddWithValue("@EstadoOrigen", CmbEstadoOrigen.Text)
            SQl.Parameters.AddWithValue("@Nofactura", TxtNoFactura.Text)
            SQl.Parameters.AddWithValue("@Observaciones", TxtObservaciones.Text)
            SQl.Parameters.AddWithValue("@IdReciba", LblFolio.Text)
            SQl.ExecuteNonQuery()
            Cnx.Close()

            MsgBox("Informacion Actualizada", MsgBoxStyle.OkOnly)
        End If

    End Sub

    ''' <summary>
    ''' Same select-all behaviour as the other kilo boxes, so a typed weight replaces the previous
    ''' one.
    ''' </summary>
    Private Sub TxtPesoRecibidoKG_Click(sender As Object, e As System.EventArgs) Handles TxtPesoRecibidoKG.Click
        TxtPesoRecibidoKG.SelectAll()
    End Sub

    Private Sub TxtPesoRecibidoKG_GotFocus(sender As Object, e As System.EventArgs) Handles TxtPesoRecibidoKG.GotFocus
        TxtPesoRecibidoKG.SelectAll()
    End Sub

    Private Sub TxtPesoRecibidoKG_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPesoRecibidoKG.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Key As Short
        Key = Asc(e.KeyChar)
        Key = NumerosDecimales(Key)

        If Key = Nothing Then
            e.Handled = True
        End If
    End Sub


End Class
