' Removes a selected waste record from a destemming run and then recalculates and saves every
' weight total that depends on it. After the user confirms, the click handler deletes the row,
' refreshes the waste list and writes the open FormDestupado's kilo labels to Reciba. It then
' copies this form's textboxes into the run's lot grid and updates Detalle_CorridaLote. Finally it
' re-totals the grid into Corrida_Lote, and into Produccion when the run's first column is 1. The
' handler shares Ireciba, x and IProducto with the rest of the class, and the order matters
' because each step reads what the step before refreshed.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Globalization.CultureInfo

Partial Public Class FrmDescuentosDestupado
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sums are accumulated in the Bts* Decimals, which start at zero. Weights in the grid are
    ''' pounds, and 0.4536 converts between pounds and kilos.
    ''' </summary>
    Private Sub BtnQuitarLote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQuitarLote.Click
        Dim BtsDesecho, BtsBasura, BtsDesechoTupo As Decimal
        Dim BtsVerde, BtsDevFMProd, BtsDevFMPlani, BtsMuestra As Decimal
        Dim BtsTotal, BtsTotalFVerdeU As Decimal
        Dim KgsTotal As Decimal
        Dim foliocorrida As Integer = 0
        Dim IDD As Integer = 0
        Dim NombreLote As String = ""
        Dim Libras As String = 0
        Dim LbsTotalCorline As Decimal
        Dim LbsMadCorline As Decimal
        Dim LbsKgsCorline As Decimal

        ' Nothing happens when the list is empty. Once a row exists, the steps after the
        ' confirmation block run only when the user answered Yes.
        If Datos_Desechos.Rows.Count > 0 Then
            ' Refers to the project's default FormDestupado instance, so every label and grid read
            ' below belongs to the form the user already has open.
            Dim form As GalbeRen.FormDestupado = FormDestupado
            Dim fechaProcess As Date = form.FechaProceso.Value


            ' The folio and reciba id come from label text through implicit conversion, so a
            ' non-numeric label throws here before anything is deleted.
            foliocorrida = form.LblFolio.Text
            Ireciba = Me.LblIdReciba.Text
            ' Reads the selected row, not row 0. Column 0 is the record key, column 1 is the text
            ' shown in the prompt and column 2 is the weight.
            IDD = Me.Datos_Desechos(0, Me.Datos_Desechos.CurrentRow.Index).Value
            Libras = Me.Datos_Desechos(1, Me.Datos_Desechos.CurrentRow.Index).Value
            LbsMadCorline = Me.Datos_Desechos(2, Me.Datos_Desechos.CurrentRow.Index).Value
            ' Divides by 0.4536 to show the weight in pounds. For example, 4.536 in column 2 is
            ' shown as 10 Libras.
            Dim DES As DialogResult = MsgBox("Se eliminara el '" & Libras & "' con  " & Format(LbsMadCorline / 0.4536, "#.###") & " Libras, ¿Deseas Continuar?", MsgBoxStyle.YesNo)
            If DES = DialogResult.Yes Then
                Dim CnDel As New SqlConnection
                Dim CMdDel As SqlCommand
                CnDel.ConnectionString = conection
                CnDel.Open()
                ' The delete is keyed only on the record id, and it is committed before any total
                ' is recalculated.
                CMdDel = New SqlCommand("delete from DesechoDestupado where Id_desechodestupado = @IdDesecho", CnDel)
                CMdDel.Parameters.AddWithValue("@IdDesecho", IDD)
                CMdDel.ExecuteNonQuery()
                CnDel.Close()

                ' Reloads the waste list, so the grid no longer shows the removed row.
                consulta_Desechos()

                Dim CnS As New SqlConnection
                Dim CMdS As SqlCommand
                CnS.ConnectionString = conection
                CnS.Open()
                ' Writes the kilo and dehydration labels as they stand at this moment, which is
                ' before consulta_EstatusReciba and actualiza_pesos run below.
                CMdS = New SqlCommand("UPDATE Reciba SET  Kgs_VerdesProcesados_REC = @KgsVerdes, Kgs_Maduros_MAD = @KgsMaduros, Kgs_Deshidrata_MAD = @KgsDif, Porcen_Deshidra_MAD = @PorcenDeshi  where Id_Reciba=@IdReciba", CnS)
                CMdS.Parameters.AddWithValue("@KgsVerdes", CDec(form.LblKgsVerdes.Text))
                CMdS.Parameters.AddWithValue("@KgsMaduros", CDec(form.LblKgsMaduros.Text))
                CMdS.Parameters.AddWithValue("@KgsDif", CDec(form.LblKgsDif.Text))
                CMdS.Parameters.AddWithValue("@PorcenDeshi", CDec(form.LblPorcentajeDeshi.Text))
                CMdS.Parameters.AddWithValue("@IdReciba", Ireciba)
                CMdS.ExecuteNonQuery()
                CnS.Close()

            Else
                ' Answering No leaves the database and both forms untouched.
                Exit Sub
            End If
            '    Consultamos el estatus de la reciba para sber cuanto produjo
            FormDestupado.consulta_EstatusReciba()

            '   ===================================================================================
            actualiza_pesos()

            ' Copies the recalculated textboxes into row x of the lot grid, columns 7 to 15. x
            ' must already point at this lot's row, or another lot's figures are overwritten.
            form.DatosLotes(7, x).Value = TxtDesecho.Text
            form.DatosLotes(8, x).Value = TxtBasura.Text
            form.DatosLotes(9, x).Value = TxtDesechoTupo.Text
            form.DatosLotes(10, x).Value = TxtVerde.Text
            form.DatosLotes(11, x).Value = TxtDevFMProduccion.Text
            form.DatosLotes(12, x).Value = TxtDevFMPlaneacion.Text
            form.DatosLotes(13, x).Value = TxtMuestra.Text
            form.DatosLotes(14, x).Value = TxtTotal.Text
            form.DatosLotes(15, x).Value = TxtTFVerdeU.Text

            Dim Id_RecibaF As Integer
            Dim conx As New SqlConnection
            Dim cmdx As SqlCommand
            conx.ConnectionString = conection
            conx.Open()
            ' The lot row is matched by Id_Lote equal to the reciba id together with the run
            ' folio, so only this lot within this run changes.
            cmdx = New SqlCommand("UPDATE Detalle_CorridaLote SET  LbsDesecho = @LbsDesecho, LbsBasura = @LbsBasura,LbsDesechoTupo = @LbsDesechoTupo, LbsFVerde = @LbsFVerde, LbsFMaduraDev = @LbsFMaduraDev, LbsFMaduraDevPlan = @LbsFMaduraDevPlan, LbsMuestra = @LbsMuestra, LbsTotalFVerdeU = @LbsTotalFVerdeU, LbsTotalLote = @LbsTotalLote where Id_Lote = @IdLote and Folio_Corrida = @FolioCorrida", conx)
            cmdx.Parameters.AddWithValue("@LbsDesecho", CDec(Me.TxtDesecho.Text))
            cmdx.Parameters.AddWithValue("@LbsBasura", CDec(Me.TxtBasura.Text))
            cmdx.Parameters.AddWithValue("@LbsDesechoTupo", CDec(Me.TxtDesechoTupo.Text))
            cmdx.Parameters.AddWithValue("@LbsFVerde", CDec(Me.TxtVerde.Text))
            cmdx.Parameters.AddWithValue("@LbsFMaduraDev", CDec(Me.TxtDevFMProduccion.Text))
            cmdx.Parameters.AddWithValue("@LbsFMaduraDevPlan", CDec(Me.TxtDevFMPlaneacion.Text))
            cmdx.Parameters.AddWithValue("@LbsMuestra", CDec(Me.TxtMuestra.Text))
            cmdx.Parameters.AddWithValue("@LbsTotalFVerdeU", CDec(Me.TxtTFVerdeU.Text))
            cmdx.Parameters.AddWithValue("@LbsTotalLote", CDec(Me.TxtTotal.Text))
            cmdx.Parameters.AddWithValue("@IdLote", Ireciba)
            cmdx.Parameters.AddWithValue("@FolioCorrida", foliocorrida)
            cmdx.ExecuteNonQuery()
            conx.Close()

            ' Reloads the lot grid on the open form after the detail update has been saved.
            form.consulta_corridalotes()


            Dim con As New SqlConnection
            Dim CmdR As SqlCommand
            Dim Dr As SqlDataReader
            con.ConnectionString = conection
            con.Open()
            ' If several rows match, the last one read sets IProducto, and if none match it keeps
            ' its previous value.
            CmdR = New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = 'AGUACATE HASS'", con)
            Dr = CmdR.ExecuteReader
            While Dr.Read
                IProducto = Dr(0)
            End While
            con.Close()

            ' Totals every lot row, including row x as written above, so the run totals include
            ' the deleted waste's effect.
            For Each l As DataGridViewRow In form.DatosLotes.Rows
                BtsDesecho = form.DatosLotes(7, l.Index).Value + BtsDesecho
                BtsBasura = form.DatosLotes(8, l.Index).Value + BtsBasura
                BtsDesechoTupo = form.DatosLotes(9, l.Index).Value + BtsDesechoTupo
                BtsVerde = form.DatosLotes(10, l.Index).Value + BtsVerde
                BtsDevFMProd = form.DatosLotes(11, l.Index).Value + BtsDevFMProd
                BtsDevFMPlani = form.DatosLotes(12, l.Index).Value + BtsDevFMPlani
                BtsMuestra = form.DatosLotes(13, l.Index).Value + BtsMuestra
                BtsTotal = form.DatosLotes(14, l.Index).Value + BtsTotal
                BtsTotalFVerdeU = form.DatosLotes(15, l.Index).Value + BtsTotalFVerdeU
            Next

            ' The "#.00" format drops the leading zero, so a total of 0 shows as ".00" and 0.5
            ' shows as ".50".
            form.LblDesechoT.Text = Format(BtsDesecho, "#.00")
            form.LblBasuraT.Text = Format(BtsBasura, "#.00")
            form.LblDesechoTupoT.Text = Format(BtsDesechoTupo, "#.00")
            form.LblFVerdeDevT.Text = Format(BtsVerde, "#.00")
            form.LblFMaduraDevT.Text = Format(BtsDevFMProd, "#.00")
            form.LblFMaduraDevTPlaneacion.Text = Format(BtsDevFMPlani, "#.00")
            form.LblMuestraT.Text = Format(BtsMuestra, "#.00")
            form.LbsTotalCorrida.Text = Format(BtsTotal, "#.00")
            form.LblTFverde.Text = Format(BtsTotalFVerdeU, "#.00")
            Dim FCorrida As Integer = form.LblFolio.Text

            ' Converts the mature-pound label to kilos and rounds to five decimals through
            ' formatting. For example, 100 lb becomes "45.36000", which is stored as 45.36.
            KgsTotal = Format(CDec(form.LblKgsMaduros.Text) * 0.4536, "#.00000")


            Dim Cn As New SqlConnection
            Cn.ConnectionString = conection
            Cn.Open()
            Dim CMd As SqlCommand
            ' Saves the grid totals and the kilo total for the whole run, matched only by folio.
            CMd = New SqlCommand("UPDATE Corrida_Lote SET   LbsDesechoT = @LbsDesechoT, LbsBasuraT = @LbsBasuraT,LbsDesechoTupoT = @LbsDesechoTupoT, LbsVerdeT = @LbsVerdeT, LbsMadurosDevT = @LbsMadurosDevT, LbsMadurosDevTPlan = @LbsMadurosDevTPlan, LbsMuestra = @LbsMuestra, LibrasTotalCorrida = @LibrasTotalCorrida, KgsTotalCorrida = @KgsTotalCorrida, LibrasTotalFverdeU = @LibrasTotalFverdeU where Folio_Corrida =@FolioCorrida", Cn)
            CMd.Parameters.AddWithValue("@LbsDesechoT", BtsDesecho)
            CMd.Parameters.AddWithValue("@LbsBasuraT", BtsBasura)
            CMd.Parameters.AddWithValue("@LbsDesechoTupoT", BtsDesechoTupo)
            CMd.Parameters.AddWithValue("@LbsVerdeT", BtsVerde)
            CMd.Parameters.AddWithValue("@LbsMadurosDevT", BtsDevFMProd)
            CMd.Parameters.AddWithValue("@LbsMadurosDevTPlan", BtsDevFMPlani)
            CMd.Parameters.AddWithValue("@LbsMuestra", BtsMuestra)
            CMd.Parameters.AddWithValue("@LibrasTotalCorrida", BtsTotal)
            CMd.Parameters.AddWithValue("@KgsTotalCorrida", KgsTotal)
            CMd.Parameters.AddWithValue("@LibrasTotalFverdeU", BtsTotalFVerdeU)
            CMd.Parameters.AddWithValue("@FolioCorrida", foliocorrida)
            CMd.ExecuteNonQuery()
            Cn.Close()

            Dim Existencia As Integer = 0

            Dim con3 As New SqlConnection
            Dim Cmd3 As SqlCommand
            Dim Dr3 As SqlDataReader
            con3.ConnectionString = conection
            con3.Open()
            ' Existencia takes the first column of the last Corrida_Lote row for this folio, and
            ' it stays 0 when there is no such row.
            Cmd3 = New SqlCommand("SELECT * FROM Corrida_Lote where Folio_Corrida =@FolioCorrida", con3)
            Cmd3.Parameters.AddWithValue("@FolioCorrida", foliocorrida)
            Dr3 = Cmd3.ExecuteReader()
            While Dr3.Read()
                Existencia = Dr3(0)
            End While
            con3.Close()

            ' Produccion is updated only when that value is exactly 1. Its fruit weights become
            ' the run's kilo and pound totals for this reciba.
            If Existencia = 1 Then
                Dim Cnx As New SqlConnection
                Cnx.ConnectionString = conection
                Cnx.Open()
                Dim CmdP As SqlCommand

                CmdP = New SqlCommand("UPDATE Produccion SET   FrutaMaduraKg = @FrutaMaduraKg, FrutaMaduraLB = @FrutaMaduraLB where Id_Reciba =@IdReciba", Cnx)
                CmdP.Parameters.AddWithValue("@FrutaMaduraKg", KgsTotal)
                CmdP.Parameters.AddWithValue("@FrutaMaduraLB", BtsTotal)
                CmdP.Parameters.AddWithValue("@IdReciba", Ireciba)
                CmdP.ExecuteNonQuery()
                Cnx.Close()
            End If


            ' Refreshes the run listing so it shows the new totals.
            FrmListadoMaduracion2.consulta_Corridas()
            ' Clears only the local reference. The default FormDestupado instance stays open.
            form = Nothing
            MsgBox("Infomacion guardada correctamente", MsgBoxStyle.Information)

        End If
    End Sub

    ''' <summary>
    ''' Has no body, so entering the group box runs no code.
    ''' </summary>
    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    ''' <summary>
    ''' Has no body, so changing the kilo total box triggers nothing.
    ''' </summary>
    Private Sub TxtTotalKG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtTotalKG.TextChanged

    End Sub

    ''' <summary>
    ''' Has no body, so the total box being rewritten by actualiza_pesos causes no further work.
    ''' </summary>
    Private Sub TxtTotal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtTotal.TextChanged

    End Sub

    ''' <summary>
    ''' Has no body, so changes to this total are not reacted to.
    ''' </summary>
    Private Sub TxtTFVerdeU_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtTFVerdeU.TextChanged

    End Sub
    ''' <summary>
    ''' Has no body, so changing the mature-kilo box triggers nothing.
    ''' </summary>
    Private Sub TxtMaduroKG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMaduroKG.TextChanged

    End Sub

End Class
