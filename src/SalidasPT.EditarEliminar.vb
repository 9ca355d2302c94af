Imports System.Data.SqlClient

Partial Public Class SalidasPT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tables of the exit type in TxtConcepto: header, header id, stock table, its pounds and
    ''' pieces columns and its id, as BtnGuardar, BtnAgregar and BtnQuitar use them.
    ''' </summary>
    Private Function tablas_Salida() As String()
        ' The exit type is read from TxtConcepto as it reads now, whereas BtnGuardar and
        ' BtnAgregar branch on BusquedaProducto; any text other than these four exact strings
        ' returns Nothing.
        Select Case TxtConcepto.Text
            Case "SALIDA DESECHOPT" : Return {"SalidaPTDesecho", "Id_SalidaPTDesecho", "Piezas_Desecho", "LibrasRestantes", "Piezas_Restantes", "Id_Desecho"}
            ' Reproceso keeps its remaining pieces in Piezas_Faltantes, the same column BtnAgregar
            ' writes.
            Case "SALIDA REPROCESO" : Return {"SalidaPTReproceso", "Id_SalidaPTReproceso", "Reproceso", "LibrasRestantes", "Piezas_Faltantes", "Id_Reproceso"}
            Case "SALIDA PIEZAS SOBRANTES" : Return {"SalidaPT", "Id_SalidaPT", "Piezas_Sobrantes", "Libras_Sobrantes", "Piezas_Sobrantes", "Id_PiezasSobrantes"}
            ' Pulpa spells its pounds column Libras_Restantes, with an underscore, unlike the
            ' other two tables.
            Case "SALIDA PULPA 100%" : Return {"SalidaPTPulpa", "Id_SalidaPTPulpa", "Reproceso_Pulpa", "Libras_Restantes", "Piezas_Restantes", "Id_PulpaReproceso"}
        End Select
        Return Nothing
    End Function

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        formato_CapturaSalida()
        limpiacajas()
        ' BusquedaProducto is copied here so that a save made without a product search still takes
        ' the branch for the chosen concept.
        BusquedaProducto = TxtConcepto.Text
        consulta_Salidas()
        CmbDestino.Text = ""
        ' Both Text and SelectedIndex are reset so no destination stays chosen and BtnGuardar
        ' refuses the header until one is picked.
        CmbDestino.SelectedIndex = -1
        desbloquear_encabezado()
        bloquear_cuerpo()
        BtnGuardar.Enabled = True
    End Sub

    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        Dim t() As String = tablas_Salida()
        ' A zero referenciaInteger means no exit is loaded, the value BtnEliminar leaves after a
        ' delete.
        If t Is Nothing Or referenciaInteger = 0 Then
            MsgBox("No se ha seleccionado registro para modificar", MsgBoxStyle.OkCancel)
        Else
            Dim fecha As Date = FechaSalida.Text
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Only the date and destination change; folio, type and lines stay as saved, and the
            ' table and key names come from tablas_Salida.
            Dim cmd As New SqlCommand("UPDATE " & t(0) & " SET Fecha = @Fecha, Observaciones = @Observaciones where " & t(1) & " = @id", cn)
            cmd.Parameters.AddWithValue("@Fecha", Format(fecha, "yyyy/MM/dd"))
            cmd.Parameters.AddWithValue("@Observaciones", CmbDestino.Text)
            cmd.Parameters.AddWithValue("@id", referenciaInteger)
            cmd.ExecuteNonQuery()
            cn.Close()
            MsgBox("Informacion Actualizada")
            FrmListadoSalidaPT.consulta_Salidas()
        End If
    End Sub

    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        Dim t() As String = tablas_Salida()
        If t Is Nothing Or referenciaInteger = 0 Then
            MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
        ElseIf MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Every line gives its pounds and pieces back to its stock record, as BtnQuitar does.
            For Each row As DataGridViewRow In Datos_CapturaSalida.Rows
                ' For "SALIDA REPROCESO" this runs as Piezas_Faltantes = Piezas_Faltantes +
                ' @piezas on Reproceso, so a line of 20 pieces and 80.25 lb turns 100 and 370.25
                ' back into 120 and 450.5; cells 0, 4 and 5 follow BtnAgregar's column order.
                Dim cmd As New SqlCommand("UPDATE " & t(2) & " SET " & t(3) & " = " & t(3) & " + @libras, " & t(4) & " = " & t(4) & " + @piezas where " & t(5) & " = @index", cn)
                cmd.Parameters.AddWithValue("@libras", CDec(row.Cells(5).Value))
                cmd.Parameters.AddWithValue("@piezas", CInt(row.Cells(4).Value))
                cmd.Parameters.AddWithValue("@index", CInt(row.Cells(0).Value))
                cmd.ExecuteNonQuery()
            Next
            ' Lines are removed before their header, keyed by the same id column; all commands
            ' share one connection without a transaction.
            Dim del As New SqlCommand("DELETE FROM Detalle_" & t(0) & " where " & t(1) & " = @id", cn)
            del.Parameters.AddWithValue("@id", referenciaInteger)
            del.ExecuteNonQuery()
            del = New SqlCommand("DELETE FROM " & t(0) & " where " & t(1) & " = @id", cn)
            del.Parameters.AddWithValue("@id", referenciaInteger)
            del.ExecuteNonQuery()
            cn.Close()
            MsgBox("Registro Eliminado")
            referenciaInteger = 0
            FrmListadoSalidaPT.consulta_Salidas()
            ' Reuses the New handler to leave a blank, unlocked header for the next exit.
            BtnNuevo_Click(sender, e)
        End If
    End Sub

End Class
