' Removes a box from a pallet, or a whole pallet, from the packing tables once the user confirms.
' Each handler first counts child rows and refuses while any exist, so removal goes bottom-up:
' pieces before their box, boxes before their pallet. Deleting a box also subtracts its pieces
' from the packing detail it came from, then rewrites the lot's unloaded-piece total from that
' detail. Both handlers read ids from the selected grid rows into form-level fields and open a new
' connection for each query. They then call the form's reload routines to redraw the grids.
Imports System.Data.SqlClient

Partial Public Class FrmPalletsLote
    Inherits System.Windows.Forms.Form

    Private Sub BtnEliminarDetPal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEliminarDetPal.Click

        ' noPiezasCombinadas takes the box's piece count and IAnterior the packing code the box
        ' belongs to. Both stay 0 if the box row is not found.
        Dim noPiezasCombinadas, IAnterior As Integer

        If MsgBox("¿Desea quitar este registro?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            ' Runs only when the box grid has rows. Column 0 of each grid's selected row supplies
            ' the id.
            If Datos_Cajas.RowCount > 0 Then 'If Para verificar la cantidad de Filas
                IAnterior = 0
                Ienvazado = CInt(LblIDEnvazado.Text)
                ICaja = CInt(Datos_Cajas.Item(0, Datos_Cajas.CurrentRow.Index).Value)
                Ipallet = CInt(Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value)

                Dim cone As New SqlConnection
                cone.ConnectionString = conection
                cone.Open()
                Dim x As Integer
                ' A box may only be removed when no Piezas_Cajas rows point at it. Otherwise the
                ' message in the Else branch is shown and nothing is deleted.
                Dim cmd As New SqlCommand("SELECT count(*) FROM Piezas_Cajas where Id_CajasPallet = @IdCaja", cone)
                cmd.Parameters.AddWithValue("@IdCaja", ICaja)
                x = cmd.ExecuteScalar
                cone.Close()

                If x = 0 Then
                    Dim Conex As New SqlConnection
                    Conex.ConnectionString = conection
                    Conex.Open()
                    Dim Comando As New SqlCommand("SELECT * FROM Cajas_Pallet where Id_CajaPallet = @IdCaja", Conex)
                    Comando.Parameters.AddWithValue("@IdCaja", ICaja)
                    Dim DR As SqlDataReader = Comando.ExecuteReader()
                    ' The loop keeps the values of the last row read. The shared fields
                    ' codigopresentacion and NoCajas are overwritten here too.
                    While DR.Read()
                        codigopresentacion = DR.Item("codigo_presentacion")
                        IAnterior = CInt(DR.Item("Id_CodigoEnvasado"))
                        NoCajas = CInt(DR.Item("No_Caja"))
                        noPiezasCombinadas = CInt(DR.Item("No_Piezas"))
                    End While

                    Conex.Close()
                    Dim sql As New SqlConnection
                    sql.ConnectionString = conection
                    sql.Open()
                    ' The box row is deleted only after its packing code and piece count were
                    ' copied into locals, because the later updates need them.
                    Dim ComandoSQL As New SqlCommand("DELETE FROM  Cajas_Pallet where Id_CajaPallet = @IdCaja", sql)
                    ComandoSQL.Parameters.AddWithValue("@IdCaja", ICaja)
                    ComandoSQL.ExecuteNonQuery()
                    sql.Close()

                    Dim Conx As New SqlConnection
                    Conx.ConnectionString = conection
                    Conx.Open()
                    Dim CmdDetalle As New SqlCommand("SELECT * FROM Detalle_envasado where  Id_codigoenvasado = @IdCodigo", Conx)
                    CmdDetalle.Parameters.AddWithValue("@IdCodigo", IAnterior)
                    Dim DReader As SqlDataReader = CmdDetalle.ExecuteReader()
                    ' The loop takes Pzas_Empacadas from the detail row for the box's packing
                    ' code. If several rows match, the last one read is used.
                    While DReader.Read()
                        PiezasDescargadas = DReader.Item("Pzas_Empacadas")
                    End While

                    Conx.Close()

                    ' Gives the box's pieces back to the detail. For example, with 120 packed and
                    ' a box of 24, the update below writes 96.
                    PiezasDescargadas = PiezasDescargadas - noPiezasCombinadas

                    Dim SqlUp As New SqlConnection
                    SqlUp.ConnectionString = conection
                    SqlUp.Open()
                    Dim CmdUp As New SqlCommand("UPDATE Detalle_Envasado SET Pzas_Empacadas = @Piezas where  Id_codigoenvasado = @IdCodigo", SqlUp)
                    CmdUp.Parameters.AddWithValue("@Piezas", PiezasDescargadas)
                    CmdUp.Parameters.AddWithValue("@IdCodigo", IAnterior)
                    CmdUp.ExecuteNonQuery()
                    SqlUp.Close()

                    Dim TotalNoPiezas As Integer = 0
                    'query apara actualizara al cantidad de piezas restantees  en envazdos_lotes
                    Dim cn As New SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()
                    ' This re-reads the detail after the update and sums every matching row. The
                    ' lot total therefore already excludes the removed box; a single row of 96
                    ' gives a total of 96.
                    Dim cm As New SqlCommand("SELECT * FROM Detalle_Envasado where Id_codigoenvasado = @IdCodigo", cn)
                    cm.Parameters.AddWithValue("@IdCodigo", IAnterior)
                    Dim DRs As SqlDataReader = cm.ExecuteReader()
                    While DRs.Read
                        TotalNoPiezas += DRs.Item("Pzas_Empacadas")

                    End While
                    cn.Close()


                    Dim SqlUpdateEnvazadosLote As New SqlConnection
                    SqlUpdateEnvazadosLote.ConnectionString = conection
                    SqlUpdateEnvazadosLote.Open()
                    ' The lot row is chosen by the id from LblIDEnvazado. The sum above was keyed
                    ' by the box's own packing code.
                    Dim CmdUpdEnv As New SqlCommand("UPDATE Envazado_Lotes SET Pzas_EmpacadasDescargadas = @Total where Id_envasado = @IdEnvasado", SqlUpdateEnvazadosLote)
                    CmdUpdEnv.Parameters.AddWithValue("@Total", TotalNoPiezas)
                    CmdUpdEnv.Parameters.AddWithValue("@IdEnvasado", Ienvazado)
                    CmdUpdEnv.ExecuteNonQuery()
                    SqlUpdateEnvazadosLote.Close()


                    ' The reload routines run in this order. The reselection loops below work on
                    ' the refilled grids.
                    consulta_CodigosPresentacion()
                    INSERTAMATERIALNEGATIVO()
                    actulizadatosBatch()
                    consulta_cajas()
                    consulta_Lotes()

                    ' "-" in the label means no lot is selected. Otherwise the lot row whose first
                    ' column equals the label text is selected again, stopping at the first match.
                    If Not LblIDEnvazado.Text = "-" Then
                        For Each fila As DataGridViewRow In Datos_Lotes.Rows
                            If (LblIDEnvazado.Text = Datos_Lotes.Item(0, fila.Index).Value) Then
                                Datos_Lotes.Rows(fila.Index).Selected = True
                                Exit For
                            End If
                        Next
                    End If

                    ' The summary row whose third column matches Lblcodigopresentacion is selected
                    ' again, so the user keeps their place after the reload.
                    For Each fila As DataGridViewRow In Datos_ResumenPresentacion.Rows

                        If (Lblcodigopresentacion.Text = Datos_ResumenPresentacion.Item(2, fila.Index).Value) Then

                            Datos_ResumenPresentacion.Rows(fila.Index).Selected = True
                            Exit For


                        End If

                    Next
                Else
                    MsgBox("Elimina la piezas combinbadas, antes de continuar", MsgBoxStyle.Critical)
                End If
            End If

        End If


    End Sub


    Private Sub BtnEliminarPallet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEliminarPallet.Click
        Dim confirmacion As MsgBoxResult
        confirmacion = MsgBox("¿Deseas quitar este registro?", MsgBoxStyle.OkCancel)

        If confirmacion = MsgBoxResult.Ok Then
            If Datos_Pallets.RowCount > 0 Then
                ' Column 0 of the selected pallet row holds the pallet id used by the count and
                ' the deletes.
                Ipallet = CInt(Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value)
                Dim cone As New SqlConnection
                cone.ConnectionString = conection
                cone.Open()
                Dim x As Integer
                ' A pallet can only be deleted when no Cajas_Pallet rows reference it. Otherwise
                ' the Else message asks the user to remove the boxes first.
                Dim cmd As New SqlCommand("SELECT count(*) FROM Cajas_Pallet where Id_Pallet = @IdPallet", cone)
                cmd.Parameters.AddWithValue("@IdPallet", Ipallet)
                x = cmd.ExecuteScalar
                cone.Close()
                If x = 0 Then
                    Dim Sqlconsulta As New SqlConnection
                    Sqlconsulta.ConnectionString = conection
                    Sqlconsulta.Open()
                    ' The pallet number is the key for all three deletes. They share one
                    ' connection and run in this order.
                    Dim comando As New SqlCommand("DELETE FROM Pallets_Lote where No_Pallet = @IdPallet", Sqlconsulta)
                    comando.Parameters.AddWithValue("@IdPallet", Ipallet)
                    comando.ExecuteNonQuery()
                    comando = New SqlCommand("DELETE FROM Detalle_materialpallet where Id_Pallet = @IdPallet", Sqlconsulta)
                    comando.Parameters.AddWithValue("@IdPallet", Ipallet)
                    comando.ExecuteNonQuery()
                    comando = New SqlCommand("DELETE FROM Material_Pallet where Id_Pallet = @IdPallet", Sqlconsulta)
                    comando.Parameters.AddWithValue("@IdPallet", Ipallet)
                    comando.ExecuteNonQuery()
                    Sqlconsulta.Close()
                    ' These refresh routines run after the deletes are complete, so they read the
                    ' tables without the removed pallet.
                    consulta_RegresarPallet()
                    actualiza_foliopalet()
                    consulta_Pallets()
                    ' When pallets remain, the boxes for the current selection are loaded. When
                    ' none remain, the box and piece grids are only re-formatted, since there is
                    ' no pallet to load from.
                    If Datos_Pallets.RowCount > 0 Then
                        consulta_cajas()
                    Else
                        formato_Cajas()
                        formato_piezas()
                    End If
                Else
                    MsgBox("El Pallet Contiene cajas, es necesario eliminarlas para continuar con el proceso")
                End If
            End If
        End If
    End Sub

End Class
