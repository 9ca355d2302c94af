' Handles the lot grid (DatosLotes) and the maturing-bin grid (Datos_Maduracion) of the run whose
' folio is shown in LblFolio. Double-clicking a lot copies its figures into the
' FrmDescuentosDestupado dialog. Returning a bin resets its database rows, moves it back to
' DatosBinsProceso, subtracts its weights from the lot's totals and rewrites the run totals from
' the grids. A lot can be removed only when the database holds no bins for it in this run, and the
' run only when it holds no lots, so deletions must go bin, then lot, then run. Every query opens
' its own SqlConnection from the shared `conection` string, and the folio label is read again for
' each query.
Imports System.Data.SqlClient
Partial Public Class FormDestupado
    Inherits System.Windows.Forms.Form

#Region "Lote double click"
    ''' <summary>
    ''' Calls consultabins first, then fills the dialog from the current lot row before opening it.
    ''' The dialog's receiving id and lot take columns 0 and 1 as they are. The weights take columns
    ''' 3 to 15, but columns 2 and 6 are skipped, and column 15 feeds TxtTFVerdeU while column 14
    ''' feeds TxtTotal.
    ''' </summary>
    Private Sub DatosLotes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatosLotes.DoubleClick
        If DatosLotes.RowCount > 0 Then
            consultabins()
            Dim lote As String = ""
            With FrmDescuentosDestupado
                .LblIdReciba.Text = DatosLotes.Item(0, DatosLotes.CurrentRow.Index).Value
                .LblLote.Text = DatosLotes.Item(1, DatosLotes.CurrentRow.Index).Value
                lote = DatosLotes.Item(1, DatosLotes.CurrentRow.Index).Value
                ' The "0.0000" pattern always shows four decimals, so a cell holding 12.5 becomes
                ' "12.5000" and a cell holding 0 becomes "0.0000".
                .TxtVerdeSum.Text = Format(DatosLotes.Item(3, DatosLotes.CurrentRow.Index).Value, "0.0000")
                .TxtMaduro.Text = Format(DatosLotes.Item(4, DatosLotes.CurrentRow.Index).Value, "0.0000")
                .txtDif.Text = Format(DatosLotes.Item(5, DatosLotes.CurrentRow.Index).Value, "0.0000")
                .TxtDesecho.Text = Format(DatosLotes.Item(7, DatosLotes.CurrentRow.Index).Value, "0.0000")
                .TxtBasura.Text = Format(DatosLotes.Item(8, DatosLotes.CurrentRow.Index).Value, "0.0000")
                .TxtDesechoTupo.Text = Format(DatosLotes.Item(9, DatosLotes.CurrentRow.Index).Value, "0.0000")
                .TxtVerde.Text = Format(DatosLotes.Item(10, DatosLotes.CurrentRow.Index).Value, "0.0000")
                .TxtDevFMProduccion.Text = Format(DatosLotes.Item(11, DatosLotes.CurrentRow.Index).Value, "0.0000")
                .TxtDevFMPlaneacion.Text = Format(DatosLotes.Item(12, DatosLotes.CurrentRow.Index).Value, "0.0000")
                .TxtMuestra.Text = Format(DatosLotes.Item(13, DatosLotes.CurrentRow.Index).Value, "0.0000")
                .TxtTFVerdeU.Text = Format(DatosLotes.Item(15, DatosLotes.CurrentRow.Index).Value, "0.0000")
                .TxtTotal.Text = Format(DatosLotes.Item(14, DatosLotes.CurrentRow.Index).Value, "0.0000")
                .control = False
                '*********************************************************************************
                '******OBTENER EL ID_DETALLECORRLOTE PARA MODIFICADOR PROPIO DEL FORMULARIO FrmDescuentosDestupado******
                Dim coneccion1 As New SqlConnection
                coneccion1.ConnectionString = conection
                coneccion1.Open()
                ' The lot text goes in as a parameter, while the folio is put into the SQL after
                ' CInt, which throws if LblFolio does not hold a number.
                Dim qry1 As New SqlCommand("SELECT id_DetalleCorridalote FROM Detalle_CorridaLote where Lote = @Lote and Folio_Corrida = " & CInt(LblFolio.Text) & "", coneccion1)
                qry1.Parameters.AddWithValue("@Lote", lote)
                Dim reader1 As SqlDataReader
                reader1 = qry1.ExecuteReader
                ' If several detail rows match, the last one read wins. If none match,
                ' referenciaInteger keeps whatever value it held before the double-click.
                While reader1.Read
                    referenciaInteger = reader1(0)
                End While
                coneccion1.Close()
                '*********************************************************************************
            End With
            ' All the dialog fields and referenciaInteger are set before ShowDialog, so the modal
            ' dialog opens with them in place. This handler resumes only after the dialog closes.
            FrmDescuentosDestupado.ShowDialog()
        End If
    End Sub
#End Region
#Region "DatosVentaBins"
    Private Sub GroupBox3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Enter

    End Sub

#End Region

#Region "ValidacionesNumeros"


    ''' <summary>
    ''' Enter is swallowed and turned into a Tab, which moves focus to the next control. Every key,
    ''' Enter included, is then passed to NumerosDecimales, and a result of 0 rejects the key.
    ''' </summary>
    Private Sub TxtDif_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDif.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim ascii As Short = Asc(e.KeyChar)
        ascii = NumerosDecimales(ascii)
        If ascii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtDif_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDif.TextChanged

    End Sub

#End Region

#Region "Validacion numeros"
    ''' <summary>
    ''' Uses the same filter as TxtDif: Enter becomes Tab, and NumerosDecimales returning 0 blocks
    ''' the character.
    ''' </summary>
    Private Sub TxtProcentajeDesh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtProcentajeDesh.KeyPress

        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim ascii As Short = Asc(e.KeyChar)
        ascii = NumerosDecimales(ascii)

        If ascii = 0 Then
            e.Handled = True
        End If

    End Sub
#End Region

    Private Sub TxtProcentajeDesh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtProcentajeDesh.TextChanged

    End Sub

    ''' <summary>
    ''' Returns the selected maturing bin to the pending-bin list. It reads the current lot row and
    ''' the current bin row, checks the bin in the database, and resets the bin's records. It then
    ''' subtracts the bin from its lot detail and re-sums the remaining bins into the run header and
    ''' the total labels.
    ''' </summary>
    Private Sub BtnRegresarBin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRegresarBin.Click
        '/////////Algoritmo para el descuento del bin////////////
        Dim reciba As String = ""
        Dim kgmaduros As Decimal = 0
        Dim kgverdes As Decimal = 0
        Dim kgdeshidratacion As Decimal = 0
        Dim porcentajedeshidratacion As Decimal = 0
        Dim kgmaduradosacumverdes As Decimal = 0
        Dim KGSMaduradoAcum As Decimal = 0
        Dim kgS_LoteD As Decimal = 0
        Dim porcentajedeshidratacionAcumverdesD As Decimal = 0
        Dim Id_BinProcesoD As String = ""
        Dim kgsMuestraD As String = ""
        Dim Id_RecibaD As Integer = 0
        Dim muestraD As Integer = 0
        Dim Id_DetalleBinCorridalote As Integer = 0
        Dim kgsmuestrabin As Decimal = 0
        Dim kgsVLoteCorrida As Decimal = 0
        Dim kgdeshidratacionLoteCorrida As Decimal = 0
        Dim porcentajeDeshidCorridaLote As Decimal = 0
        Dim kgMadCorridaLote As Decimal = 0
        Dim kgTotalLoteCorrida As Decimal = 0
        Dim kgTverdeCorridaLote As Decimal = 0
        ' An empty bin grid gives the error message. With rows present, a "No" answer or a lot
        ' selection count other than one ends the handler with no message.
        If Datos_Maduracion.RowCount > 0 Then
            Dim opcion4 As Integer = (MsgBox("¿Eliminar este registro?", vbYesNo))
            If opcion4 = vbYes And DatosLotes.SelectedRows.Count = 1 Then
                ' Lot totals come from lot columns 3, 4, 5, 15 and 14, and the bin's id and
                ' weights come from bin columns 0 to 4. All are read before any row is removed,
                ' because the current rows change afterwards.
                kgsVLoteCorrida = CDec(DatosLotes.Item(3, DatosLotes.CurrentRow.Index).Value)
                kgMadCorridaLote = CDec(DatosLotes.Item(4, DatosLotes.CurrentRow.Index).Value)
                kgdeshidratacionLoteCorrida = CDec(DatosLotes.Item(5, DatosLotes.CurrentRow.Index).Value)
                kgTverdeCorridaLote = CDec(DatosLotes.Item(15, DatosLotes.CurrentRow.Index).Value)
                kgTotalLoteCorrida = CDec(DatosLotes.Item(14, DatosLotes.CurrentRow.Index).Value)
                Id_BinProcesoD = Datos_Maduracion.Item(0, Datos_Maduracion.CurrentRow.Index).Value
                kgverdes = CDec(Datos_Maduracion.Item(1, Datos_Maduracion.CurrentRow.Index).Value)
                kgmaduros = CDec(Datos_Maduracion.Item(2, Datos_Maduracion.CurrentRow.Index).Value)
                kgdeshidratacion = CDec(Datos_Maduracion.Item(3, Datos_Maduracion.CurrentRow.Index).Value)
                kgsmuestrabin = CDec(Datos_Maduracion.Item(4, Datos_Maduracion.CurrentRow.Index).Value)
                '***************************************
                Dim coneccion As New SqlConnection
                coneccion.ConnectionString = conection
                coneccion.Open()
                Dim qry As New SqlCommand("SELECT * from Detalle_RecibaBinsProceso WHERE Id_BinProceso = @Id_BinProceso", coneccion)
                qry.Parameters.AddWithValue("@Id_BinProceso", Id_BinProcesoD)
                Dim reader As SqlDataReader
                reader = qry.ExecuteReader
                ' When several rows match, the last row's values remain. When none match,
                ' Id_RecibaD and muestraD stay 0, and the check below then compares 0 with the lot
                ' id.
                While reader.Read = True
                    Id_RecibaD = reader(1)
                    muestraD = reader(8)
                    kgsMuestraD = reader(9).ToString
                End While
                coneccion.Close()
                ' Only a bin whose Muestra column is 0 and whose lot is the selected lot row is
                ' returned to stock. Any other bin leaves
                ' the grids and database unchanged, and no message is shown.
                If muestraD = 0 AndAlso Id_RecibaD = CInt(DatosLotes.Item(0, DatosLotes.CurrentRow.Index).Value) Then
                    ' The bin goes back to DatosBinsProceso with its id, its green kilograms from
                    ' the grid and its sample kilograms as text from the database.
                    Datos_Maduracion.Rows.Remove(Datos_Maduracion.CurrentRow)
                    DatosBinsProceso.Rows.Add(Id_BinProcesoD, kgverdes, kgsMuestraD)
                    Dim coneccion3 As New SqlConnection
                    coneccion3.ConnectionString = conection
                    coneccion3.Open()
                    ' Two writes follow: the bin's processing row gets status, maturity and sample
                    ' fields set to 0, then the bin's row for this run is deleted from
                    ' Detalle_BinCorrida. Both run on coneccion3, which stays open for the lot
                    ' update below.
                    Dim qry4 As New SqlCommand("UPDATE Detalle_RecibaBinsProceso SET Estatus = 0, Kgs_Maduros = 0, Kgs_Deshidratacion = 0, Porcen_Deshidratacion = 0, Muestra = 0 where Id_Reciba=" & Id_RecibaD & " and Id_BinProceso = @Id_BinProceso", coneccion3)
                    qry4.Parameters.AddWithValue("@Id_BinProceso", Id_BinProcesoD)
                    qry4.ExecuteNonQuery()
                    qry4 = New SqlCommand("DELETE FROM Detalle_BinCorrida where Id_Corrida = " & CInt(LblFolio.Text) & " and Bin = @Bin", coneccion3)
                    qry4.Parameters.AddWithValue("@Bin", Id_BinProcesoD)
                    qry4.ExecuteNonQuery()
                    ' Worked example: lot green 1000 and bin green 200 give 800. Lot dehydration
                    ' 50 and bin dehydration 10 give 40. The bin's green weight is taken from both
                    ' the processed total and the unit green total, and its matured weight from
                    ' both the matured total and the lot total.
                    kgsVLoteCorrida = kgsVLoteCorrida - kgverdes
                    kgMadCorridaLote = kgMadCorridaLote - kgmaduros
                    kgdeshidratacionLoteCorrida = kgdeshidratacionLoteCorrida - kgdeshidratacion
                    kgTverdeCorridaLote = kgTverdeCorridaLote - kgverdes
                    kgTotalLoteCorrida = kgTotalLoteCorrida - kgmaduros
                    'actualizar porcentaje de deshidratacioEn el lote cuando se modifique bin
                    If kgsVLoteCorrida > 0 Then
                        ' Format returns a string, which is converted back to Decimal. With 40 and
                        ' 800, 100 * 40 / 800 = 5, giving "5.00" and then 5.00.
                        porcentajeDeshidCorridaLote = Format((100 * kgdeshidratacionLoteCorrida) / kgsVLoteCorrida, "#.00")
                    Else
                        ' When no green kilograms remain, the percentage is 0, so there is no
                        ' division by zero.
                        porcentajeDeshidCorridaLote = "0"
                    End If
                    'actualizar kgs verres en el lote
                    qry4 = New SqlCommand("UPDATE Detalle_CorridaLote SET  LbsMaduros = " & (kgMadCorridaLote) & ", LbsBinProcesados = " & (kgsVLoteCorrida) & ", LbsDeshidratacion = " & (kgdeshidratacionLoteCorrida) & ", PorcentajeDeshidratacion = " & (porcentajeDeshidCorridaLote) & ", lbsTotalLote = " & (kgTotalLoteCorrida) & ", lbstotalFverdeU = " & (kgTverdeCorridaLote) & " where Id_Lote =" & Id_RecibaD & " and Folio_Corrida = " & CInt(LblFolio.Text) & "", coneccion3)
                    qry4.ExecuteNonQuery()
                    coneccion3.Close()
                    ' Called only after all writes above have finished, so it runs against the
                    ' reset bin and the reduced lot.
                    consulta_EstatusReciba()
                    ' The accumulators are cleared and then refilled from the rows still in
                    ' Datos_Maduracion. That way the run totals cover only the bins that remain
                    ' loaded, not the one just removed.
                    kgmaduros = 0
                    kgdeshidratacion = 0
                    kgsmuestrabin = 0
                    kgverdes = 0
                    For Each row As DataGridViewRow In Datos_Maduracion.Rows
                        Id_BinProcesoD = Datos_Maduracion.Item(0, row.Index).Value
                        kgverdes = kgverdes + (Datos_Maduracion.Item(1, row.Index).Value)
                        kgmaduros = kgmaduros + (Datos_Maduracion.Item(2, row.Index).Value)
                        kgdeshidratacion = kgdeshidratacion + (Datos_Maduracion.Item(3, row.Index).Value)
                        ' Column 4 is summed here, but when the green total is above zero, that
                        ' sum is replaced by the computed percentage below.
                        porcentajedeshidratacion = porcentajedeshidratacion + (Datos_Maduracion.Item(4, row.Index).Value)
                    Next

                    ' With the "#.00" pattern a zero total shows ".00", which CDec later reads
                    ' back as 0 when the run header is written.
                    LblKgsVerdes.Text = Format(kgverdes, "#.00")
                    LblKgsMaduros.Text = Format(kgmaduros, "#.00")

                    LblVerdesT.Text = Format(kgverdes, "#.00")
                    LblMadurosT.Text = Format(kgmaduros, "#.00")

                    LblKgsDif.Text = Format(kgdeshidratacion, "#.00")
                    LblDifT.Text = Format(kgdeshidratacion, "#.00")

                    Dim coneccion1 As New SqlConnection
                    coneccion1.ConnectionString = conection
                    coneccion1.Open()
                    Dim qry2 As New SqlCommand("SELECT * from Reciba WHERE Id_Reciba = " & Id_RecibaD & "", coneccion1)
                    Dim reader2 As SqlDataReader
                    reader2 = qry2.ExecuteReader
                    While reader2.Read = True
                        ' Each matching Reciba row adds the matured text box value to that row's
                        ' column 10, formatted to two decimals.
                        kgmaduradosacumverdes = Format(reader2(10) + txtMaduros.Text, "#.00")
                    End While
                    coneccion1.Close()
                    'Porcentaje de deshidratacion Bin
                    If kgverdes > 0 Then
                        ' Worked example: 400 green and 20 dehydration give 100 * 20 / 400 = 5.00,
                        ' shown in both percentage labels.
                        porcentajedeshidratacion = Format((100 * kgdeshidratacion) / kgverdes, "#.00")
                        LblPorcentajeDeshi.Text = Format(porcentajedeshidratacion, "#.00")
                        LblPorcentajeT.Text = Format(porcentajedeshidratacion, "#.00")
                    Else
                        LblPorcentajeDeshi.Text = "0"
                        LblPorcentajeT.Text = "0"
                    End If

                    ' Scales the matured label by 0.4536, for example 100.00 becomes 45.36.
                    kgmaduradosacumverdes = Format(CDec(LblKgsMaduros.Text) * 0.4536, "#.00")

                    'ActualizarLotes
                    Dim coneccion2 As New SqlConnection
                    coneccion2.ConnectionString = conection
                    coneccion2.Open()
                    ' The run header takes its totals from the labels set just above, parsed back
                    ' with CDec, so those labels must hold numbers at this point.
                    Dim qry3 As New SqlCommand("UPDATE Corrida_Lote SET  LbsVerdesBin = @LbsVerdesBin, LbsMadurosT = @LbsMadurosT, LbsDeshidratacion = @LbsDeshidratacion, PorcentajeDeshidratacion = @PorcentajeDeshidratacion where Folio_Corrida =" & CInt(LblFolio.Text) & "", coneccion2)
                    qry3.Parameters.AddWithValue("@LbsVerdesBin", CDec(LblKgsVerdes.Text))
                    qry3.Parameters.AddWithValue("@LbsMadurosT", CDec(LblKgsMaduros.Text))
                    qry3.Parameters.AddWithValue("@LbsDeshidratacion", CDec(LblKgsDif.Text))
                    qry3.Parameters.AddWithValue("@PorcentajeDeshidratacion", CDec(LblPorcentajeDeshi.Text))
                    qry3.ExecuteNonQuery()
                    coneccion2.Close()
                    ' The sum loop below runs after these calls, so it reads DatosLotes as they
                    ' leave it. Column 14 fills the run total label and column 15 fills the green
                    ' total label.
                    limpiacajascuerpo()
                    consulta_corridalotes()
                    FrmListadoMaduracion2.consulta_Corridas()
                    Dim Tkgs As Integer = 0
                    For Each row As DataGridViewRow In DatosLotes.Rows
                        KGSMaduradoAcum = KGSMaduradoAcum + DatosLotes.Item(14, row.Index).Value
                        kgS_LoteD = kgS_LoteD + DatosLotes.Item(15, row.Index).Value
                        Tkgs = Tkgs + 1
                    Next
                    LbsTotalCorrida.Text = Format(KGSMaduradoAcum, "#.00")
                    LblTFverde.Text = Format(kgS_LoteD, "#.00")
                    MsgBox("Registro eliminado correctamente", vbInformation)
                End If
            End If
        Else
            MsgBox("No es posible, favor de verificar", vbCritical)
        End If
    End Sub

    Private Sub Datos_Maduracion_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Maduracion.CellContentClick

    End Sub

    ''' <summary>
    ''' Selects every lot row whose column 1 equals the first eight characters of the clicked bin's
    ''' id. For a ten-character bin id, only its first eight characters are compared. Each match
    ''' also becomes the current cell, so with several matches the last one ends current.
    ''' </summary>
    Private Sub Datos_Maduracion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Datos_Maduracion.Click
        '//////////////////muestra el lote que se seleccione en cada bin/////////////////////
        If Datos_Maduracion.RowCount > 0 Then
            Dim lote1 As String = ""
            Dim lote2 As String = ""
            lote2 = Datos_Maduracion.Item(0, Datos_Maduracion.CurrentRow.Index).Value
            For Each row As DataGridViewRow In DatosLotes.Rows
                lote1 = DatosLotes.Item(1, row.Index).Value
                If Mid(lote2, 1, 8) = lote1 Then
                    DatosLotes.Rows(row.Index).Selected = True
                    DatosLotes.CurrentCell = DatosLotes.Rows(row.Index).Cells(0)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes the current lot from the run only when Detalle_BinCorrida holds no bins of that lot
    ''' for this folio. After deleting, it removes the grid's last row by index, clears the body
    ''' fields, then calls consulta_corridalotes and the listing form's refresh.
    ''' </summary>
    Private Sub BtnQuitarLote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQuitarLote.Click
        '/////////Algoritmo para el descuento del bin////////////
        Dim kgAcumB As Decimal = 0
        Dim idBinCorridaLote As Decimal = 0
        Dim lote As Decimal = 0
        If DatosLotes.RowCount > 0 Then
            Dim opcion4 As Integer = (MsgBox("¿Eliminar este registro?", vbYesNo))
            If opcion4 = vbYes Then
                Dim id_lote As Integer = DatosLotes.Item(0, DatosLotes.CurrentRow.Index).Value
                Dim coneccion1 As New SqlConnection
                coneccion1.ConnectionString = conection
                coneccion1.Open()
                '************************************************************************************
                Dim qry1 As New SqlCommand("SELECT count(*) FROM Detalle_BinCorrida where Id_Corrida = @Folio and Id_Lote = " & id_lote & "", coneccion1)
                qry1.Parameters.AddWithValue("@Folio", LblFolio.Text)
                Dim reader1 As Integer
                reader1 = qry1.ExecuteScalar
                ' A non-zero count shows the warning, and nothing is deleted. coneccion1 stays
                ' open through either branch and is closed after it.
                If reader1 <> 0 Then
                    'existen registros
                    MsgBox("Existen bins de este lote cargados, eliminar bins antes de conntinuar...", vbOKCancel)
                Else
                    'No existen registros   
                    Dim coneccion2 As New SqlConnection
                    coneccion2.ConnectionString = conection
                    coneccion2.Open()
                    Dim qry2 As New SqlCommand("DELETE FROM Detalle_CorridaLote where Id_Lote = " & id_lote & " and Folio_Corrida = @Folio ", coneccion2)
                    qry2.Parameters.AddWithValue("@Folio", LblFolio.Text)
                    qry2.ExecuteNonQuery()
                    coneccion2.Close()
                    DatosLotes.Rows.Remove(DatosLotes.Rows(DatosLotes.RowCount - 1))
                    limpiacajascuerpo()
                    consulta_corridalotes()
                    FrmListadoMaduracion2.consulta_Corridas()
                    MsgBox("Registro Eliminado correctamente", vbInformation)
                End If
                coneccion1.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the whole run header only when Detalle_CorridaLote has no lots left for this folio,
    ''' then refreshes the listing form and closes this form. Any remaining lot blocks it, so each
    ''' lot must be removed first with BtnQuitarLote.
    ''' </summary>
    Private Sub BtnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEliminar.Click
        '/////////Algoritmo para el descuento del bin////////////
        Dim kgAcumB As Decimal = 0
        Dim idBinCorridaLote As Decimal = 0
        Dim lote As Decimal = 0
        Dim opcion4 As Integer = (MsgBox("¿Eliminar este registro?", vbYesNo))
        If opcion4 = vbYes Then
            Dim coneccion1 As New SqlConnection
            coneccion1.ConnectionString = conection
            coneccion1.Open()
            '*************************************************************
            'VERIFICAR QUE EXISTAN LOTES PARA ELIMINAR LA CORRIDA
            Dim qry1 As New SqlCommand("SELECT count(*) FROM Detalle_CorridaLote where Folio_Corrida = @Folio", coneccion1)
            qry1.Parameters.AddWithValue("@Folio", LblFolio.Text)
            Dim reader1 As Integer
            reader1 = qry1.ExecuteScalar
            ' The count only controls whether the deletion happens: any non-zero value shows the
            ' message and leaves the run untouched.
            If reader1 <> 0 Then
                MsgBox("No se ha seleccionado registro para eliminar", vbOKCancel)
            Else
                'No existen registros
                Dim coneccion2 As New SqlConnection
                coneccion2.ConnectionString = conection
                coneccion2.Open()
                Dim qry2 As New SqlCommand("DELETE FROM Corrida_Lote where Folio_Corrida = @Folio ", coneccion2)
                qry2.Parameters.AddWithValue("@Folio", LblFolio.Text)
                qry2.ExecuteNonQuery()
                coneccion2.Close()
                FrmListadoMaduracion2.consulta_Corridas()
                MsgBox("Registro Eliminado correctamente", vbInformation)
                Me.Close()
            End If
            coneccion1.Close()
        End If
    End Sub

    ''' <summary>
    ''' Selecting all text on click means the next keystroke replaces the value instead of adding to
    ''' it. sender is used late-bound as a TextBox.
    ''' </summary>
    Private Sub TxtFirmeza_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFirmeza.Click
        sender.SelectAll()
    End Sub

    Private Sub TxtFirmeza_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFirmeza.GotFocus
        sender.SelectAll()
    End Sub

    ''' <summary>
    ''' Follows the same Enter-to-Tab and NumerosDecimales filter as the other numeric boxes.
    ''' </summary>
    Private Sub TxtFirmeza_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFirmeza.KeyPress

        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim ascii As Short = Asc(e.KeyChar)
        ascii = NumerosDecimales(ascii)
        If ascii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Leaving the box empty stores "0", so later numeric reads of the text always find a number.
    ''' </summary>
    Private Sub TxtFirmeza_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFirmeza.LostFocus
        If TxtFirmeza.Text = "" Then
            TxtFirmeza.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Setting Text here raises TextChanged again, but the text is then "0", so the handler stops
    ''' after one extra pass. Selecting it lets the next digit overwrite the zero.
    ''' </summary>
    Private Sub TxtFirmeza_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFirmeza.TextChanged
        If TxtFirmeza.Text = "" Then
            TxtFirmeza.Text = 0
            TxtFirmeza.SelectAll()
        End If
    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click

    End Sub

    ''' <summary>
    ''' Updates the emptying start and end times of the current bin. The row is found by the detail
    ''' id in bin column 9, and column 0 is used only in the prompt. The check compares the full
    ''' picker values, but the stored times and minutes use only the time of day.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim tminutos As String = ""
        Dim idbin As String = Datos_Maduracion.Item(0, Datos_Maduracion.CurrentRow.Index).Value
        Dim idcorripro As Integer = Datos_Maduracion.Item(9, Datos_Maduracion.CurrentRow.Index).Value
        If DTHFin.Value > DTHInicio.Value Then
            Dim resp As Integer = (MsgBox("¿Deseas actualizar los tiempos de vaciado del bin " & idbin & " ?", vbYesNo))
            If resp = vbYes Then
                Dim FechaInicio As Date = DTHInicio.Value.ToShortTimeString()
                Dim FechaFin As Date = DTHFin.Value.ToShortTimeString()
                ' Both times go through ToShortTimeString, so seconds are dropped before the
                ' difference: 08:15 to 09:05 gives 50 minutes.
                tminutos = DateDiff(DateInterval.Minute, FechaInicio, FechaFin)
                Dim coneccion As New SqlConnection
                coneccion.ConnectionString = conection
                coneccion.Open()
                ' The hours are stored as "HH:mm" text, and the minute count is put into the SQL
                ' as a number.
                Dim qry4 As New SqlCommand("UPDATE Detalle_BinCorrida SET Hora_IniVaciado = '" & FechaInicio.ToString("HH:mm") & "', Hora_FinVaciado = '" & FechaFin.ToString("HH:mm") & "',  TiempoAcum = " & tminutos & " where Id_DetalleBinCorrida =" & idcorripro & "", coneccion)
                qry4.ExecuteNonQuery()
                coneccion.Close()
                ' After the update, formato_maduracion is called before consulta_bincorrida, and
                ' only then is the confirmation shown.
                formato_maduracion()
                consulta_bincorrida()
                MsgBox("Informacion actualizada!!", vbInformation)
            End If
        Else
            MessageBox.Show("La hora de fin tiene que ser mayor a la hora de inicio.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
