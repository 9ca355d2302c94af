' Saves the header of a stock transfer and then adds its detail lines, drawing pounds and pieces
' down from a source record. BtnGuardar_Click picks one of four header tables from the form's
' referencia value, refuses a folio already in that table, inserts the header and stores the folio
' in Folios. BtnAgregar_Click picks the detail table from the transfer-type combo box, writes a
' line keyed by the folio in TxtFolio, shows it in the Datos_CapturaSalida grid and writes the
' reduced stock back to the source row identified by the form's folio value. A header is expected
' before details, since every detail carries TxtFolio as its Id_Traspaso.
Imports System.Data.SqlClient

Partial Public Class FrmTraspasosPT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Day gap read by BtnAgregar_Click right after it calls CompararJuliano; nothing else here
    ''' writes it, so the REPROCESO 2 limit depends on that call having set it.
    ''' </summary>
    Dim DiasDiferencia As Integer

    ''' <summary>
    ''' Writes the transfer header once per folio. The header table comes from referencia, not from
    ''' the combo box, and each pair of accepted names maps to the same table. A referencia that
    ''' matches none of the listed values writes nothing and shows no message.
    ''' </summary>
    Private Sub BtnGuardar_Click(sender As System.Object, e As System.EventArgs) Handles BtnGuardar.Click
        Dim LbsExistencia As Decimal = 0
        Dim formato As String = ""

        ' Because And and AndAlso share precedence and group left to right, this reads (folio not
        ' empty AndAlso folio <> 0) And type not empty. An empty folio therefore skips the numeric
        ' comparison, while non-numeric folio text reaches it and raises a conversion error under
        ' late binding.
        If TxtFolio.Text <> "" AndAlso TxtFolio.Text <> 0 And CmbTipoTraspaso.Text <> "" Then

            Dim fecha As Date
            ' The date picker text is converted to Date with the current culture's rules; text
            ' that does not parse throws here, before any database work.
            fecha = FechaSalida.Text

            ' REPROCESO and its cameras variant share the TraspasosPT table.
            If referencia = "REPROCESO" Or referencia = "REPROCESO ENV. A CAMARAS" Then

                Dim cn3 As New SqlConnection()
                cn3.ConnectionString = conection
                cn3.Open()
                ' The count runs on its own connection and is closed before the insert. The check
                ' and the insert are two separate round trips, not one atomic step.
                Dim cmd3 As New SqlCommand("SELECT count(*) FROM TraspasosPT where Folio = @Folio", cn3)
                cmd3.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                Dim existe As Integer = CInt(cmd3.ExecuteScalar())
                cn3.Close()
                ' Only a folio with no header row in this table is saved; a repeated folio gets
                ' the critical message and leaves both tables untouched.
                If existe = 0 Then
                    Dim cn As New SqlConnection()
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cmd As New SqlCommand("INSERT INTO TraspasosPT(Folio, Fecha, Observaciones, Tipo_Traspaso) VALUES (@Folio, @Fecha, @Observaciones, @Tipo_Traspaso)", cn)
                    cmd.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    ' The date is sent as formatted text rather than as a Date parameter, so SQL
                    ' Server converts the string on its side.
                    cmd.Parameters.AddWithValue("@Fecha", Format(fecha, "yyyy/MM/dd"))
                    cmd.Parameters.AddWithValue("@Observaciones", TxtObservaciones.Text)
                    cmd.Parameters.AddWithValue("@Tipo_Traspaso", CmbTipoTraspaso.Text)
                    cmd.ExecuteNonQuery()
                    cn.Close()

                    Dim cn2 As New SqlConnection()
                    cn2.ConnectionString = conection
                    cn2.Open()
                    ' The statement has no WHERE clause, so every row of Folios receives this
                    ' folio in Folio_TraspasosPT. All four branches write this same column.
                    Dim cmd2 As New SqlCommand("UPDATE Folios SET Folio_TraspasosPT = @Folio", cn2)
                    cmd2.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    cmd2.ExecuteNonQuery()
                    cn2.Close()

                    ' These steps run only after both statements succeed. Disabling the button
                    ' stops this form from inserting the same header a second time.
                    BtnGuardar.Enabled = False
                    desbloquear_cuerpo()
                    bloquear_encabezado()
                    FrmListadoTraspasos.consulta_Traspasos()
                Else
                    MsgBox("No Folio ya existe, favor de verificar", MsgBoxStyle.Critical)
                End If



            ElseIf referencia = "PULPA" Or referencia = "PULPA ENV. A CAMARAS" Then

                Dim cn3 As New SqlConnection()
                cn3.ConnectionString = conection
                cn3.Open()
                ' PULPA and its cameras variant use TraspasosPulpaPT, but the folio is still
                ' recorded in Folios.Folio_TraspasosPT.
                Dim cmd3 As New SqlCommand("SELECT count(*) FROM TraspasosPulpaPT where Folio = @Folio", cn3)
                cmd3.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                Dim existe As Integer = CInt(cmd3.ExecuteScalar())
                cn3.Close()
                If existe = 0 Then
                    Dim cn As New SqlConnection()
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cmd As New SqlCommand("INSERT INTO TraspasosPulpaPT(Folio, Fecha, Observaciones, Tipo_Traspaso) VALUES (@Folio, @Fecha, @Observaciones, @Tipo_Traspaso)", cn)
                    cmd.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    cmd.Parameters.AddWithValue("@Fecha", Format(fecha, "yyyy/MM/dd"))
                    cmd.Parameters.AddWithValue("@Observaciones", TxtObservaciones.Text)
                    cmd.Parameters.AddWithValue("@Tipo_Traspaso", CmbTipoTraspaso.Text)
                    cmd.ExecuteNonQuery()
                    cn.Close()

                    Dim cn2 As New SqlConnection()
                    cn2.ConnectionString = conection
                    cn2.Open()
                    Dim cmd2 As New SqlCommand("UPDATE Folios SET Folio_TraspasosPT = @Folio", cn2)
                    cmd2.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    cmd2.ExecuteNonQuery()
                    cn2.Close()

                    BtnGuardar.Enabled = False
                    desbloquear_cuerpo()
                    bloquear_encabezado()
                    FrmListadoTraspasos.consulta_Traspasos()
                Else
                    MsgBox("No Folio ya existe, favor de verificar", MsgBoxStyle.Critical)
                End If


            ElseIf referencia = "PIEZAS SOBRANTES" Or referencia = "PZAS SOBRANTES" Then

                Dim cn3 As New SqlConnection()
                cn3.ConnectionString = conection
                cn3.Open()
                ' Both spellings of leftover pieces share TraspasosSobrantesPT.
                Dim cmd3 As New SqlCommand("SELECT count(*) FROM TraspasosSobrantesPT where Folio = @Folio", cn3)
                cmd3.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                Dim existe As Integer = CInt(cmd3.ExecuteScalar())
                cn3.Close()
                If existe = 0 Then
                    Dim cn As New SqlConnection()
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cmd As New SqlCommand("INSERT INTO TraspasosSobrantesPT(Folio, Fecha, Observaciones, Tipo_Traspaso) VALUES (@Folio, @Fecha, @Observaciones, @Tipo_Traspaso)", cn)
                    cmd.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    cmd.Parameters.AddWithValue("@Fecha", Format(fecha, "yyyy/MM/dd"))
                    cmd.Parameters.AddWithValue("@Observaciones", TxtObservaciones.Text)
                    cmd.Parameters.AddWithValue("@Tipo_Traspaso", CmbTipoTraspaso.Text)
                    cmd.ExecuteNonQuery()
                    cn.Close()

                    Dim cn2 As New SqlConnection()
                    cn2.ConnectionString = conection
                    cn2.Open()
                    Dim cmd2 As New SqlCommand("UPDATE Folios SET Folio_TraspasosPT = @Folio", cn2)
                    cmd2.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    cmd2.ExecuteNonQuery()
                    cn2.Close()

                    BtnGuardar.Enabled = False
                    desbloquear_cuerpo()
                    bloquear_encabezado()
                    FrmListadoTraspasos.consulta_Traspasos()
                Else
                    MsgBox("No Folio ya existe, favor de verificar", MsgBoxStyle.Critical)
                End If

            ElseIf referencia = "REPROCESO 2" Then
                Dim cn3 As New SqlConnection()
                cn3.ConnectionString = conection
                cn3.Open()
                ' REPROCESO 2 matches only this exact text and has its own header table.
                Dim cmd3 As New SqlCommand("SELECT count(*) FROM TraspasosReproceso2PT where Folio = @Folio", cn3)
                cmd3.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                Dim existe As Integer = CInt(cmd3.ExecuteScalar())
                cn3.Close()
                If existe = 0 Then
                    Dim cn As New SqlConnection()
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cmd As New SqlCommand("INSERT INTO TraspasosReproceso2PT(Folio, Fecha, Observaciones, Tipo_Traspaso) VALUES (@Folio, @Fecha, @Observaciones, @Tipo_Traspaso)", cn)
                    cmd.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    cmd.Parameters.AddWithValue("@Fecha", Format(fecha, "yyyy/MM/dd"))
                    cmd.Parameters.AddWithValue("@Observaciones", TxtObservaciones.Text)
                    cmd.Parameters.AddWithValue("@Tipo_Traspaso", CmbTipoTraspaso.Text)
                    cmd.ExecuteNonQuery()
                    cn.Close()

                    Dim cn2 As New SqlConnection()
                    cn2.ConnectionString = conection
                    cn2.Open()
                    Dim cmd2 As New SqlCommand("UPDATE Folios SET Folio_TraspasosPT = @Folio", cn2)
                    cmd2.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    cmd2.ExecuteNonQuery()
                    cn2.Close()

                    BtnGuardar.Enabled = False
                    desbloquear_cuerpo()
                    bloquear_encabezado()
                    FrmListadoTraspasos.consulta_Traspasos()
                Else
                    MsgBox("No Folio ya existe, favor de verificar", MsgBoxStyle.Critical)
                End If

            End If
        Else
            ' Reached when the folio is empty or zero or no transfer type is chosen; nothing is
            ' written.
            MsgBox(" Falta Informacion, favor de verificar")
        End If
    End Sub

    ''' <summary>
    ''' Adds one detail line to the current transfer. The detail table is chosen by
    ''' CmbTipoTraspaso.Text, while the Tipo column and the grid row take referencia. Each branch
    ''' inserts the line, reads back its id, adds it to the grid and updates the source stock. The
    ''' search form refresh at the end runs on every path.
    ''' </summary>
    Private Sub BtnAgregar_Click(sender As System.Object, e As System.EventArgs) Handles BtnAgregar.Click
        ' All fields must be filled; TxtProducto is tested twice, which changes nothing.
        If TxtProducto.Text <> "" And TxtLbsDes.Text <> "" And txtlote.Text <> "" And TxtProducto.Text <> "" And TxtPzasDes.Text <> "" Then
            Dim LbsExistencia As Decimal = 0
            Dim PzasExistencia As Integer = 0


            ' And does not short-circuit, so all three comparisons run and non-numeric text
            ' throws. Example: existence 100.500 and unload 30.25 passes; unload 120 fails and
            ' shows the message below; unload 0 or pieces 0 fails the same way.
            If CDec(TxtLbsDes.Text) <= CDec(TxtLbsExistencia.Text) And TxtLbsDes.Text > 0 And TxtPzasDes.Text > 0 Then

                Dim FolioTraspaso As Integer = 0
                Dim id As Integer = 0

                ' The folio text is converted implicitly to Integer and becomes Id_Traspaso of the
                ' detail row. This ties the line to the header saved by BtnGuardar_Click.
                FolioTraspaso = TxtFolio.Text

                ' A combo text other than the four handled here inserts nothing, yet limpiacajas
                ' still runs afterwards.
                If CmbTipoTraspaso.Text = "REPROCESO" Then

                    Dim cn As New SqlConnection()
                    cn.ConnectionString = conection
                    cn.Open()
                    ' A new line starts with nothing unloaded. LibrasDescargadas is 0,
                    ' LibrasFaltantes equals the full pounds and PiezasFaltantes equals the full
                    ' pieces. The form's folio value is stored as the source id, the same value
                    ' used below to find the Reproceso row.
                    Dim cmd As New SqlCommand("INSERT INTO Detalle_TraspasosPT(Id_Traspaso, Formula, Presentacion,  Lote,  Piezas, Libras, Id_Reproceso, LibrasDescargadas, LibrasFaltantes, PiezasFaltantes, Tipo) VALUES (@Id_Traspaso, @Formula, @Presentacion, @Lote, @Piezas, @Libras, @Id_Origen, @LibrasDescargadas, @LibrasFaltantes, @PiezasFaltantes, @Tipo)", cn)
                    cmd.Parameters.AddWithValue("@Id_Traspaso", FolioTraspaso)
                    cmd.Parameters.AddWithValue("@Formula", TxtProducto.Text)
                    cmd.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)
                    cmd.Parameters.AddWithValue("@Lote", txtlote.Text)
                    cmd.Parameters.AddWithValue("@Piezas", TxtPzasDes.Text)
                    cmd.Parameters.AddWithValue("@Libras", CDec(TxtLbsDes.Text))
                    cmd.Parameters.AddWithValue("@Id_Origen", folio)
                    cmd.Parameters.AddWithValue("@LibrasDescargadas", 0)
                    cmd.Parameters.AddWithValue("@LibrasFaltantes", CDec(TxtLbsDes.Text))
                    cmd.Parameters.AddWithValue("@PiezasFaltantes", CInt(TxtPzasDes.Text))
                    cmd.Parameters.AddWithValue("@Tipo", referencia)
                    cmd.ExecuteNonQuery()


                    ' Takes this transfer's highest id as the new line's id, so lines that other
                    ' users add to other transfers meanwhile are not taken.
                    Dim cmd0001 As New SqlCommand("SELECT max(id_DetalleTraspaso) FROM Detalle_TraspasosPT WHERE Id_Traspaso = @Id_Traspaso", cn)
                    cmd0001.Parameters.AddWithValue("@Id_Traspaso", FolioTraspaso)
                    ' MAX always returns exactly one row. Right after the insert it is not NULL,
                    ' so the loop sets id once.
                    Dim dr0001 As SqlDataReader = cmd0001.ExecuteReader()

                    While dr0001.Read()
                        id = dr0001(0)
                    End While
                    dr0001.Close()
                    ' The detail insert and the stock update below run on different connections
                    ' with no transaction between them. A failure in the update leaves the detail
                    ' row already written.
                    cn.Close()

                    ' The grid row mirrors the inserted values in a fixed column order and ends
                    ' with the detail id just read. The row and the database line stay linked
                    ' through that id.
                    Datos_CapturaSalida.Rows.Add(New Object() {folio, TxtProducto.Text, LblPresentacion.Text, txtlote.Text, TxtPzasDes.Text, TxtLbsDes.Text, referencia, id})

                    ' Example: existence 100.5 minus unload 30.25 formats as "70.250" and converts
                    ' back to Decimal 70.25. A result of exactly zero formats as ".000" and still
                    ' converts to 0.
                    LbsExistencia = Format(CDec(TxtLbsExistencia.Text) - CDec(TxtLbsDes.Text), "#.000")
                    ' Pieces go through the same Decimal format and then into an Integer. Example:
                    ' 12 − 5 gives "7.000", which becomes 7.
                    PzasExistencia = Format(CDec(TxtPzasExistencia.Text) - CDec(TxtPzasDes.Text), "#.000")

                    Dim cn2 As New SqlConnection()
                    cn2.ConnectionString = conection
                    cn2.Open()
                    ' Writes the new remaining pounds and pieces back to the source row, matched
                    ' by the same folio value used as Id_Origen. Later lines then compare against
                    ' the reduced stock.
                    Dim cmd2 As New SqlCommand("UPDATE Reproceso SET LibrasRestantes = @Libras, Piezas_Faltantes = @Piezas where Id_Reproceso = @Id", cn2)
                    cmd2.Parameters.AddWithValue("@Libras", LbsExistencia)
                    cmd2.Parameters.AddWithValue("@Piezas", PzasExistencia)
                    cmd2.Parameters.AddWithValue("@Id", folio)
                    cmd2.ExecuteNonQuery()

                    cn2.Close()

                ElseIf CmbTipoTraspaso.Text = "PIEZAS SOBRANTES" Then

                    Dim cn As New SqlConnection()
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cmd As New SqlCommand("INSERT INTO Detalle_TraspasosSobrantesPT(Id_Traspaso, Formula, Presentacion,  Lote,  Piezas, Libras, Id_PiezasSobrantes, LibrasDescargadas, LibrasFaltantes, PiezasFaltantes, Tipo) VALUES (@Id_Traspaso, @Formula, @Presentacion, @Lote, @Piezas, @Libras, @Id_Origen, @LibrasDescargadas, @LibrasFaltantes, @PiezasFaltantes, @Tipo)", cn)
                    cmd.Parameters.AddWithValue("@Id_Traspaso", FolioTraspaso)
                    cmd.Parameters.AddWithValue("@Formula", TxtProducto.Text)
                    cmd.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)
                    cmd.Parameters.AddWithValue("@Lote", txtlote.Text)
                    cmd.Parameters.AddWithValue("@Piezas", TxtPzasDes.Text)
                    cmd.Parameters.AddWithValue("@Libras", CDec(TxtLbsDes.Text))
                    cmd.Parameters.AddWithValue("@Id_Origen", folio)
                    cmd.Parameters.AddWithValue("@LibrasDescargadas", 0)
                    cmd.Parameters.AddWithValue("@LibrasFaltantes", CDec(TxtLbsDes.Text))
                    cmd.Parameters.AddWithValue("@PiezasFaltantes", CInt(TxtPzasDes.Text))
                    cmd.Parameters.AddWithValue("@Tipo", referencia)
                    cmd.ExecuteNonQuery()


                    ' The same per-transfer MAX read, here over Id_DetalleTraspasoSobrantes.
                    Dim cmd0001 As New SqlCommand("SELECT max(Id_DetalleTraspasoSobrantes) FROM Detalle_TraspasosSobrantesPT WHERE Id_Traspaso = @Id_Traspaso", cn)
                    cmd0001.Parameters.AddWithValue("@Id_Traspaso", FolioTraspaso)
                    Dim dr0001 As SqlDataReader = cmd0001.ExecuteReader()

                    While dr0001.Read()
                        id = dr0001(0)
                    End While
                    dr0001.Close()
                    cn.Close()

                    Datos_CapturaSalida.Rows.Add(New Object() {folio, TxtProducto.Text, LblPresentacion.Text, txtlote.Text, TxtPzasDes.Text, TxtLbsDes.Text, referencia, id})

                    LbsExistencia = Format(CDec(TxtLbsExistencia.Text) - CDec(TxtLbsDes.Text), "#.000")
                    PzasExistencia = Format(CDec(TxtPzasExistencia.Text) - CDec(TxtPzasDes.Text), "#.000")

                    Dim cn2 As New SqlConnection()
                    cn2.ConnectionString = conection
                    cn2.Open()
                    ' The source row is found by Id_PiezasSobrantes, which equals the folio value
                    ' inserted as Id_PiezasSobrantes above.
                    Dim cmd2 As New SqlCommand("UPDATE Piezas_Sobrantes SET Libras_Sobrantes = @Libras, Piezas_Sobrantes = @Piezas where Id_PiezasSobrantes = @Id", cn2)
                    cmd2.Parameters.AddWithValue("@Libras", LbsExistencia)
                    cmd2.Parameters.AddWithValue("@Piezas", PzasExistencia)
                    cmd2.Parameters.AddWithValue("@Id", folio)
                    cmd2.ExecuteNonQuery()

                    cn2.Close()

                ElseIf CmbTipoTraspaso.Text = "PULPA" Then
                    Dim cn As New SqlConnection()
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cmd As New SqlCommand("INSERT INTO Detalle_TraspasosPTPulpa(Id_Traspaso, Formula, Presentacion,  Lote,  Piezas, Libras, Id_PulpaReproceso, LibrasDescargadas, LibrasFaltantes, PiezasFaltantes, Tipo) VALUES (@Id_Traspaso, @Formula, @Presentacion, @Lote, @Piezas, @Libras, @Id_Origen, @LibrasDescargadas, @LibrasFaltantes, @PiezasFaltantes, @Tipo)", cn)
                    cmd.Parameters.AddWithValue("@Id_Traspaso", FolioTraspaso)
                    cmd.Parameters.AddWithValue("@Formula", TxtProducto.Text)
                    cmd.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)
                    cmd.Parameters.AddWithValue("@Lote", txtlote.Text)
                    cmd.Parameters.AddWithValue("@Piezas", TxtPzasDes.Text)
                    cmd.Parameters.AddWithValue("@Libras", CDec(TxtLbsDes.Text))
                    cmd.Parameters.AddWithValue("@Id_Origen", folio)
                    cmd.Parameters.AddWithValue("@LibrasDescargadas", 0)
                    cmd.Parameters.AddWithValue("@LibrasFaltantes", CDec(TxtLbsDes.Text))
                    cmd.Parameters.AddWithValue("@PiezasFaltantes", CInt(TxtPzasDes.Text))
                    cmd.Parameters.AddWithValue("@Tipo", referencia)
                    cmd.ExecuteNonQuery()

                    ' The same MAX read over id_DetalleTraspasoPulpa, limited to this transfer.
                    Dim cmd0001 As New SqlCommand("SELECT max(id_DetalleTraspasoPulpa) FROM Detalle_TraspasosPTPulpa WHERE Id_Traspaso = @Id_Traspaso", cn)
                    cmd0001.Parameters.AddWithValue("@Id_Traspaso", FolioTraspaso)
                    Dim dr0001 As SqlDataReader = cmd0001.ExecuteReader()

                    While dr0001.Read()
                        id = dr0001(0)
                    End While
                    dr0001.Close()
                    cn.Close()

                    Datos_CapturaSalida.Rows.Add(New Object() {folio, TxtProducto.Text, LblPresentacion.Text, txtlote.Text, TxtPzasDes.Text, TxtLbsDes.Text, referencia, id})

                    LbsExistencia = Format(CDec(TxtLbsExistencia.Text) - CDec(TxtLbsDes.Text), "#.000")
                    PzasExistencia = Format(CDec(TxtPzasExistencia.Text) - CDec(TxtPzasDes.Text), "#.000")

                    Dim cn2 As New SqlConnection()
                    cn2.ConnectionString = conection
                    cn2.Open()
                    ' The pulp source table names its remaining columns Libras_Restantes and
                    ' Piezas_Restantes. They differ from the Reproceso columns, so the statements
                    ' cannot be shared.
                    Dim cmd2 As New SqlCommand("UPDATE Reproceso_Pulpa SET Libras_Restantes = @Libras, Piezas_Restantes = @Piezas where Id_PulpaReproceso = @Id", cn2)
                    cmd2.Parameters.AddWithValue("@Libras", LbsExistencia)
                    cmd2.Parameters.AddWithValue("@Piezas", PzasExistencia)
                    cmd2.Parameters.AddWithValue("@Id", folio)
                    cmd2.ExecuteNonQuery()
                    cn2.Close()

                ElseIf CmbTipoTraspaso.Text = "REPROCESO 2" Then

                    ' DiasDiferencia is read right after this call. Only values 0 through 4
                    ' inclusive let the line through: 4 passes, while 5 or −1 shows the days-limit
                    ' message and writes nothing.
                    CompararJuliano()
                    If DiasDiferencia >= 0 And DiasDiferencia <= 4 Then
                        Dim cn As New SqlConnection()
                        cn.ConnectionString = conection
                        cn.Open()
                        Dim cmd As New SqlCommand("INSERT INTO Detalle_TraspasosPTReproceso2(Id_Traspaso, Formula, Presentacion,  Lote,  Piezas, Libras, Id_Reproceso2, LibrasDescargadas, LibrasFaltantes, PiezasFaltantes, Tipo) VALUES (@Id_Traspaso, @Formula, @Presentacion, @Lote, @Piezas, @Libras, @Id_Origen, @LibrasDescargadas, @LibrasFaltantes, @PiezasFaltantes, @Tipo)", cn)
                        cmd.Parameters.AddWithValue("@Id_Traspaso", FolioTraspaso)
                        cmd.Parameters.AddWithValue("@Formula", TxtProducto.Text)
                        cmd.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)
                        cmd.Parameters.AddWithValue("@Lote", txtlote.Text)
                        cmd.Parameters.AddWithValue("@Piezas", TxtPzasDes.Text)
                        cmd.Parameters.AddWithValue("@Libras", CDec(TxtLbsDes.Text))
                        cmd.Parameters.AddWithValue("@Id_Origen", folio)
                        cmd.Parameters.AddWithValue("@LibrasDescargadas", 0)
                        cmd.Parameters.AddWithValue("@LibrasFaltantes", CDec(TxtLbsDes.Text))
                        cmd.Parameters.AddWithValue("@PiezasFaltantes", CInt(TxtPzasDes.Text))
                        cmd.Parameters.AddWithValue("@Tipo", referencia)
                        cmd.ExecuteNonQuery()

                        ' The same per-transfer MAX read, here on Detalle_TraspasosPTReproceso2.
                        Dim cmd0001 As New SqlCommand("SELECT max(id_DetalleTraspaso) FROM Detalle_TraspasosPTReproceso2 WHERE Id_Traspaso = @Id_Traspaso", cn)
                        cmd0001.Parameters.AddWithValue("@Id_Traspaso", FolioTraspaso)
                        Dim dr0001 As SqlDataReader = cmd0001.ExecuteReader()

                        While dr0001.Read()
                            id = dr0001(0)
                        End While
                        dr0001.Close()
                        cn.Close()

                        Datos_CapturaSalida.Rows.Add(New Object() {folio, TxtProducto.Text, LblPresentacion.Text, txtlote.Text, TxtPzasDes.Text, TxtLbsDes.Text, referencia, id})

                        LbsExistencia = Format(CDec(TxtLbsExistencia.Text) - CDec(TxtLbsDes.Text), "#.000")
                        PzasExistencia = Format(CDec(TxtPzasExistencia.Text) - CDec(TxtPzasDes.Text), "#.000")


                        Dim cn2 As New SqlConnection()
                        cn2.ConnectionString = conection
                        cn2.Open()
                        ' REPROCESO 2 keeps its lines in their own detail table but draws stock
                        ' from the same Reproceso table as REPROCESO.
                        Dim cmd2 As New SqlCommand("UPDATE Reproceso SET LibrasRestantes = @Libras, Piezas_Faltantes = @Piezas where Id_Reproceso = @Id", cn2)
                        cmd2.Parameters.AddWithValue("@Libras", LbsExistencia)
                        cmd2.Parameters.AddWithValue("@Piezas", PzasExistencia)
                        cmd2.Parameters.AddWithValue("@Id", folio)
                        cmd2.ExecuteNonQuery()
                        cn2.Close()
                    Else
                        MsgBox("Error: No se puede agregar. Límite de días Permitidos Superados", MsgBoxStyle.Critical)
                    End If
                End If

                ' Runs once the quantity check passes, whichever branch ran. This includes a line
                ' refused by the day limit and a type that matched no branch.
                limpiacajas()
            Else
                ' Also shown when the unloaded pounds or pieces are zero or negative, not only
                ' when they exceed the stock.
                MsgBox("La cantidad que intentas eliminar es mayor a la existencia, favor de verificar", MsgBoxStyle.Critical)
            End If
        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If

        ' Runs on every path, including rejected input, and passes this button's sender and event
        ' args to the search form's handler.
        FrmBuscar.TxtBuscar_TextChanged(sender, e)

    End Sub

End Class
