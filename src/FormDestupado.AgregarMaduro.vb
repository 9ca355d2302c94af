Imports System.Data.SqlClient
Partial Public Class FormDestupado
    Inherits System.Windows.Forms.Form

    ''' <summary>Id_RecibaBinProceso of the bin picked in DatosBinsProceso.</summary>
    Dim IdBinSeleccionado As Integer = 0

    ''' <summary>
    ''' Reloads DatosBinsProceso with the pending bins (Estatus 0) of the current lot row.
    ''' </summary>
    Sub consultabins()
        ' This clears the grid and sets LblTotalBinsLote to "0" before the check below, so with no
        ' current lot both stay empty.
        formato_BinsProceso()
        If DatosLotes.CurrentRow Is Nothing Then Exit Sub
        Dim total As Decimal = 0
        Dim cn As New SqlConnection(conection)
        cn.Open()
        Dim cmd As New SqlCommand("SELECT Id_BinProceso, Kgs_Bin, Camara, Id_RecibaBinProceso FROM Detalle_RecibaBinsProceso WHERE Id_Reciba = @IdReciba AND Estatus = 0", cn)
        ' Column 0 of DatosLotes is hidden and holds the lot id. That id is compared with
        ' Id_Reciba here and in BtnAgregarMaduro_Click.
        cmd.Parameters.AddWithValue("@IdReciba", CInt(DatosLotes.Item(0, DatosLotes.CurrentRow.Index).Value))
        Dim dr As SqlDataReader = cmd.ExecuteReader
        While dr.Read
            ' Four values fill the grid by position. Column 3 (IdBin) is what CellClick stores in
            ' IdBinSeleccionado, and the IMPRIMIR button column at index 4 is left empty.
            DatosBinsProceso.Rows.Add(dr(0), dr(1), dr(2).ToString, dr(3))
            ' For example, bins of 120.5 and 80 give a total shown as "200.50".
            total = total + dr(1)
        End While
        cn.Close()
        LblTotalBinsLote.Text = Format(total, "0.00")
    End Sub

    ''' <summary>
    ''' Reloads DatosLotes from Detalle_CorridaLote of the run in LblFolio, in the column order
    ''' FrmListadoMaduracion2 uses.
    ''' </summary>
    Public Sub consulta_corridalotes()
        ' This rebuilds the columns, which drops the old rows, so a reload does not duplicate
        ' lots.
        formato_Lotes()
        Dim cn As New SqlConnection(conection)
        cn.Open()
        Dim cmd As New SqlCommand("SELECT * FROM Detalle_CorridaLote where Folio_Corrida = @Folio", cn)
        cmd.Parameters.AddWithValue("@Folio", CInt(LblFolio.Text))
        Dim r As SqlDataReader = cmd.ExecuteReader
        While r.Read
            ' Reader columns 2–10 fill grid columns 0–8, but the rest are reordered: 17, 11, 15,
            ' 16, 12, 13 and 14 fill columns 9–15. BtnAgregarMaduro_Click reads cells 3, 4, 5, 14
            ' and 15 by these positions.
            DatosLotes.Rows.Add(r.Item(2), r.Item(3), r.Item(4), r.Item(5), r.Item(6), r.Item(7), r.Item(8), r.Item(9), r.Item(10), r.Item(17), r.Item(11), r.Item(15), r.Item(16), r.Item(12), r.Item(13), r.Item(14))
        End While
        cn.Close()
    End Sub

    Private Sub txtMadurosKG_Click(sender As Object, e As EventArgs) Handles txtMadurosKG.Click, txtMadurosKG.GotFocus
        ' Selecting on both click and focus lets a typed value replace the old one.
        txtMadurosKG.SelectAll()
    End Sub

    Private Sub txtMadurosKG_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMadurosKG.KeyPress
        ' Enter acts like Tab to move to the next field.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim ascii As Short = Asc(e.KeyChar)
        ' A result of 0 from NumerosDecimales rejects the key.
        ascii = NumerosDecimales(ascii)
        If ascii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Ripe kg to lb into txtMaduros, then the loss (green - ripe lb) and its percentage.
    ''' </summary>
    Private Sub txtMadurosKG_TextChanged(sender As Object, e As EventArgs) Handles txtMadurosKG.TextChanged
        If txtMadurosKG.Text = "" Then
            ' Assigning "0" raises TextChanged again, so the nested call computes with 0.
            ' SelectAll makes the next digit replace that 0.
            txtMadurosKG.Text = 0
            txtMadurosKG.SelectAll()
        End If
        ' The conversion runs only while control is False, which Load sets.
        If control = False Then
            ' The factor 2.2046 turns kg into lb, so 100 kg shows "220.46". The "0.####" format
            ' drops trailing zeros.
            txtMaduros.Text = Format(Convert.ToDouble(CDec(txtMadurosKG.Text)) * 2.2046, "0.####")
            ' For example, 250.00 green lb less 220.46 ripe lb gives 29.54. The percentage is
            ' 29.54 × 100 / 250, shown as "11.82". With zero green weight the percentage text is
            ' left as it was.
            TxtDif.Text = Format(CDec(LblVerdes.Text) - CDec(txtMaduros.Text), "0.####")
            If CDec(LblVerdes.Text) <> 0 Then
                TxtProcentajeDesh.Text = Format(CDec(TxtDif.Text) * 100 / CDec(LblVerdes.Text), "0.00")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks a pending bin into LblBin/LblVerdes; the IMPRIMIR column prints its slip.
    ''' </summary>
    Private Sub DatosBinsProceso_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosBinsProceso.CellClick
        ' A click on the header row has RowIndex -1.
        If e.RowIndex < 0 Then Exit Sub
        If DatosBinsProceso.Columns(e.ColumnIndex).Name = "IMPRIMIR" Then
            If MsgBox("¿Deseas reimprimir papeleta?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                imprimir_papeleta()
            End If
        Else
            ' Columns 0, 1 and 3 are the bin number, its green weight and its Id_RecibaBinProceso.
            ' Resetting the kg box then recalculates against the new green weight.
            LblBin.Text = DatosBinsProceso.Item(0, e.RowIndex).Value
            LblVerdes.Text = Format(CDec(DatosBinsProceso.Item(1, e.RowIndex).Value), "0.00")
            IdBinSeleccionado = DatosBinsProceso.Item(3, e.RowIndex).Value
            txtMadurosKG.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Creates the run header (Corrida_Lote) with the next folio of Folios.
    ''' </summary>
    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        ' consulta_corrida puts the stored folio plus one in LblFolio. The insert uses that value,
        ' and actualiza_folio then stores it, so the next run gets the following number.
        consulta_corrida()
        Dim cn As New SqlConnection(conection)
        cn.Open()
        Dim cmd As New SqlCommand("INSERT INTO Corrida_Lote(Folio_Corrida, Fecha_Corrida, Tipo_Proceso) VALUES (@Folio, @Fecha, @Tipo)", cn)
        cmd.Parameters.AddWithValue("@Folio", CInt(LblFolio.Text))
        ' The date is sent as yyyy-MM-dd text, so any time part is dropped.
        cmd.Parameters.AddWithValue("@Fecha", Format(FechaProceso.Value, "yyyy-MM-dd"))
        ' With neither option checked, Tipo_Proceso is stored as NULL.
        cmd.Parameters.AddWithValue("@Tipo", If(RadioButtonID.Checked, "I+D", If(RadioButtonProduccion.Checked, "PRODUCCION", CObj(DBNull.Value))))
        cmd.ExecuteNonQuery()
        cn.Close()
        actualiza_folio()
        ' Disabling Guardar prevents a second insert of the same header. Lots can be searched only
        ' once the run exists.
        bloquear_encabezado()
        BtnBuscarLote.Enabled = True
        FrmListadoMaduracion2.consulta_Corridas()
        MsgBox("Informacion Guardada", MsgBoxStyle.OkOnly)
    End Sub

    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        Dim cn As New SqlConnection(conection)
        cn.Open()
        ' Only the run whose folio is shown in LblFolio is updated.
        Dim cmd As New SqlCommand("UPDATE Corrida_Lote SET Fecha_Corrida = @Fecha, Tipo_Proceso = @Tipo WHERE Folio_Corrida = @Folio", cn)
        cmd.Parameters.AddWithValue("@Fecha", Format(FechaProceso.Value, "yyyy-MM-dd"))
        cmd.Parameters.AddWithValue("@Tipo", If(RadioButtonID.Checked, "I+D", If(RadioButtonProduccion.Checked, "PRODUCCION", CObj(DBNull.Value))))
        cmd.Parameters.AddWithValue("@Folio", CInt(LblFolio.Text))
        cmd.ExecuteNonQuery()
        cn.Close()
        FrmListadoMaduracion2.consulta_Corridas()
        MsgBox("Informacion Actualizada", MsgBoxStyle.OkOnly)
    End Sub

    ''' <summary>
    ''' Adds the lot picked in FrmBuscar (Modulo.folio = Id_Reciba) to the run.
    ''' </summary>
    Private Sub BtmAgregarLote_Click(sender As Object, e As EventArgs) Handles BtmAgregarLote.Click
        If Txtlote.Text = "" Then
            MsgBox("informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim cn As New SqlConnection(conection)
        cn.Open()
        Dim cmd As New SqlCommand("INSERT INTO Detalle_CorridaLote(Folio_Corrida, Id_Lote, Lote, LbsLote) VALUES (@Folio, @IdLote, @Lote, @LbsLote)", cn)
        cmd.Parameters.AddWithValue("@Folio", CInt(LblFolio.Text))
        cmd.Parameters.AddWithValue("@IdLote", folio)
        cmd.Parameters.AddWithValue("@Lote", Txtlote.Text)
        ' The lot's pounds come from LblTotalLote, and the lot id comes from the shared folio
        ' value.
        cmd.Parameters.AddWithValue("@LbsLote", CDec(LblTotalLote.Text))
        cmd.ExecuteNonQuery()
        cn.Close()
        consulta_corridalotes()
        ' The new lot is the last row. Cell 1 is used because column 0 is hidden, and consultabins
        ' then reads this current row.
        DatosLotes.CurrentCell = DatosLotes.Rows(DatosLotes.RowCount - 1).Cells(1)
        consultabins()
        FrmListadoMaduracion2.consulta_Corridas()
    End Sub

    ''' <summary>
    ''' Records the picked bin as ripened: the inverse of BtnRegresarBin_Click.
    ''' </summary>
    Private Sub BtnAgregarMaduro_Click(sender As Object, e As EventArgs) Handles BtnAgregarMaduro.Click
        ' "-" is set by limpiacajascuerpo and "" by limpiaencabezado, so both mean no bin is
        ' picked. A zero ripe weight is also refused.
        If LblBin.Text = "-" Or LblBin.Text = "" Or CDec(txtMaduros.Text) = 0 Then
            MsgBox("No es posible, favor de verificar", vbCritical)
            Exit Sub
        End If
        ' These values are read once so the same numbers go into the bin, lot, run and Reciba
        ' updates.
        Dim verdes As Decimal = CDec(LblVerdes.Text), maduros As Decimal = CDec(txtMaduros.Text)
        Dim dif As Decimal = CDec(TxtDif.Text), porcen As Decimal = CDec(TxtProcentajeDesh.Text)
        Dim cn As New SqlConnection(conection)
        cn.Open()
        Dim cmd As New SqlCommand("SELECT Id_Reciba FROM Detalle_RecibaBinsProceso WHERE Id_RecibaBinProceso = @IdBin", cn)
        cmd.Parameters.AddWithValue("@IdBin", IdBinSeleccionado)
        ' The bin's receipt id picks the lot row below and the Reciba row updated at 302.
        Dim IdReciba As Integer = cmd.ExecuteScalar
        cmd = New SqlCommand("INSERT INTO Detalle_BinCorrida(Id_Corrida, Id_Lote, Bin, LbsVerdes, LbsMaduros, LbsDiferiencia, Porcentaje, LbsMuestra, Hora_IniVaciado, Hora_FinVaciado, TiempoAcum, Temperatura, Id_DetalleRecibaBinsProceso) VALUES (@Folio, @IdLote, @Bin, @Verdes, @Maduros, @Dif, @Porcen, @Firmeza, @HoraIni, @HoraFin, @Tiempo, @Temp, @IdBin)", cn)
        cmd.Parameters.AddWithValue("@Folio", CInt(LblFolio.Text))
        cmd.Parameters.AddWithValue("@IdLote", IdReciba)
        cmd.Parameters.AddWithValue("@Bin", LblBin.Text)
        cmd.Parameters.AddWithValue("@Verdes", verdes)
        cmd.Parameters.AddWithValue("@Maduros", maduros)
        cmd.Parameters.AddWithValue("@Dif", dif)
        cmd.Parameters.AddWithValue("@Porcen", porcen)
        cmd.Parameters.AddWithValue("@Firmeza", CDec(TxtFirmeza.Text))
        cmd.Parameters.AddWithValue("@HoraIni", DTHInicio.Value)
        cmd.Parameters.AddWithValue("@HoraFin", DTHFin.Value)
        ' Both times are cut to hours and minutes before the difference is taken. For example,
        ' 08:15 to 09:05 gives 50, and an end earlier than the start gives a negative count.
        cmd.Parameters.AddWithValue("@Tiempo", DateDiff(DateInterval.Minute, CDate(DTHInicio.Value.ToShortTimeString), CDate(DTHFin.Value.ToShortTimeString)))
        cmd.Parameters.AddWithValue("@Temp", CDec(TxtTemperatura.Text))
        cmd.Parameters.AddWithValue("@IdBin", IdBinSeleccionado)
        cmd.ExecuteNonQuery()
        ' Estatus 1 takes the bin out of the pending list that consultabins loads.
        ' consulta_EstatusReciba counts the bins still at 0.
        cmd = New SqlCommand("UPDATE Detalle_RecibaBinsProceso SET Estatus = 1, Kgs_Maduros = @Maduros, Kgs_Deshidratacion = @Dif, Porcen_Deshidratacion = @Porcen WHERE Id_RecibaBinProceso = @IdBin", cn)
        cmd.Parameters.AddWithValue("@Maduros", maduros)
        cmd.Parameters.AddWithValue("@Dif", dif)
        cmd.Parameters.AddWithValue("@Porcen", porcen)
        cmd.Parameters.AddWithValue("@IdBin", IdBinSeleccionado)
        cmd.ExecuteNonQuery()
        ' The lot totals grow by this bin, read from the lot's row as BtnRegresarBin reads them.
        For Each row As DataGridViewRow In DatosLotes.Rows
            If CInt(row.Cells(0).Value) = IdReciba Then
                ' The new lot percentage comes from the updated sums. For example, 500 green lb
                ' with 55 lb of loss gives 11.00.
                Dim binsLote As Decimal = CDec(row.Cells(3).Value) + verdes
                Dim deshLote As Decimal = CDec(row.Cells(5).Value) + dif
                cmd = New SqlCommand("UPDATE Detalle_CorridaLote SET LbsBinProcesados = @Bins, LbsMaduros = @Maduros, LbsDeshidratacion = @Desh, PorcentajeDeshidratacion = @Porcen, LbsTotalLote = @Total, LbsTotalFVerdeU = @FVerdeU WHERE Id_Lote = @IdLote AND Folio_Corrida = @Folio", cn)
                cmd.Parameters.AddWithValue("@Bins", binsLote)
                cmd.Parameters.AddWithValue("@Maduros", CDec(row.Cells(4).Value) + maduros)
                cmd.Parameters.AddWithValue("@Desh", deshLote)
                cmd.Parameters.AddWithValue("@Porcen", Math.Round(100 * deshLote / binsLote, 2))
                cmd.Parameters.AddWithValue("@Total", CDec(row.Cells(14).Value) + maduros)
                cmd.Parameters.AddWithValue("@FVerdeU", CDec(row.Cells(15).Value) + verdes)
                cmd.Parameters.AddWithValue("@IdLote", IdReciba)
                cmd.Parameters.AddWithValue("@Folio", CInt(LblFolio.Text))
                cmd.ExecuteNonQuery()
            End If
        Next
        ' The run totals are summed from the ripened bins, as BtnRegresarBin does.
        formato_maduracion()
        consulta_bincorrida()
        ' For example, bins of 250/220/30 and 200/180/20 sum to 450, 400 and 50, and the
        ' percentage is 11.11.
        Dim sv As Decimal = 0, sm As Decimal = 0, sd As Decimal = 0
        For Each row As DataGridViewRow In Datos_Maduracion.Rows
            sv = sv + row.Cells(1).Value
            sm = sm + row.Cells(2).Value
            sd = sd + row.Cells(3).Value
        Next
        LblKgsVerdes.Text = Format(sv, "0.00") : LblVerdesT.Text = LblKgsVerdes.Text
        LblKgsMaduros.Text = Format(sm, "0.00") : LblMadurosT.Text = LblKgsMaduros.Text
        LblKgsDif.Text = Format(sd, "0.00") : LblDifT.Text = LblKgsDif.Text
        ' With no green weight the percentage shows "0.00" rather than dividing by zero.
        LblPorcentajeDeshi.Text = Format(If(sv > 0, 100 * sd / sv, 0), "0.00") : LblPorcentajeT.Text = LblPorcentajeDeshi.Text
        cmd = New SqlCommand("UPDATE Corrida_Lote SET LbsVerdesBin = @LbsVerdesBin, LbsMadurosT = @LbsMadurosT, LbsDeshidratacion = @LbsDeshidratacion, PorcentajeDeshidratacion = @PorcentajeDeshidratacion WHERE Folio_Corrida = @Folio", cn)
        cmd.Parameters.AddWithValue("@LbsVerdesBin", sv)
        cmd.Parameters.AddWithValue("@LbsMadurosT", sm)
        cmd.Parameters.AddWithValue("@LbsDeshidratacion", sd)
        ' The percentage is read back from its label, so the stored value is rounded to two
        ' decimals.
        cmd.Parameters.AddWithValue("@PorcentajeDeshidratacion", CDec(LblPorcentajeDeshi.Text))
        cmd.Parameters.AddWithValue("@Folio", CInt(LblFolio.Text))
        cmd.ExecuteNonQuery()
        ' The Reciba row receives the sums over all bins of the run, not only this lot's bins.
        cmd = New SqlCommand("UPDATE Reciba SET  Kgs_VerdesProcesados_REC = @KgsVerdes, Kgs_Maduros_MAD = @KgsMaduros, Kgs_Deshidrata_MAD = @KgsDif, Porcen_Deshidra_MAD = @PorcenDeshi  where Id_Reciba=@IdReciba", cn)
        cmd.Parameters.AddWithValue("@KgsVerdes", sv)
        cmd.Parameters.AddWithValue("@KgsMaduros", sm)
        cmd.Parameters.AddWithValue("@KgsDif", sd)
        cmd.Parameters.AddWithValue("@PorcenDeshi", CDec(LblPorcentajeDeshi.Text))
        cmd.Parameters.AddWithValue("@IdReciba", IdReciba)
        cmd.ExecuteNonQuery()
        cn.Close()
        ' LblBin goes back to "-", so the check at 233 blocks the same bin until a new one is
        ' picked.
        limpiacajascuerpo()
        consulta_corridalotes()
        ' The lot is found again by its id and made current through visible cell 1.
        ' consulta_EstatusReciba and consultabins both read the current row.
        For Each row As DataGridViewRow In DatosLotes.Rows
            If CInt(row.Cells(0).Value) = IdReciba Then DatosLotes.CurrentCell = row.Cells(1)
        Next
        consulta_EstatusReciba()
        consultabins()
        ' This refreshes the run list kept by FrmListadoMaduracion2.
        FrmListadoMaduracion2.consulta_Corridas()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Close()
    End Sub

End Class
