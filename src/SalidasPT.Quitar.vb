' Lets the user undo one captured finished-product exit line. The remove button returns that
' line's pounds and pieces to the stock table that matches the exit concept, deletes the line's
' detail record under the current exit reference, and drops the row from the capture grid. The
' text in TxtConcepto picks one of four table pairs, and each branch runs the same sequence: read,
' add back, update, delete and commit. A second handler turns a typed piece count into pounds
' using the number at the start of the presentation label. The handlers read conection and
' referenciaInteger as shared state rather than taking them as parameters.
Imports System.Data.SqlClient

Partial Public Class SalidasPT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pieces on the selected grid row, taken from column 4 when a row is removed and added back to
    ''' the stock's piece count. As a field, it still holds the last removed row's value after the
    ''' handler ends.
    ''' </summary>
    Dim ICantidad As Integer

    ''' <summary>
    ''' Column 0 of the selected row is the stock record id. It locates the stock row and, together
    ''' with referenciaInteger, the detail row to delete. If the concept text matches none of the
    ''' four cases, the database is left alone, but the grid row is still removed.
    ''' </summary>
    Private Sub BtnQuitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQuitar.Click
        Dim LibrasRestantes As Decimal = 0
        Dim RestaLibras As Decimal = 0
        Dim index As Integer
        Dim Descripcion As String
        If MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            index = 0
            Dim PiezasSobrantes As Integer = 0
            Dim TextPiezasSobrantes As String = ""

            If Datos_CapturaSalida.RowCount > 0 Then
                ' Values come from the current row, whichever cell is selected. Column 1 is stored
                ' into the shared codigopresentacion, and only columns 4 and 5 feed the stock
                ' arithmetic.
                index = Datos_CapturaSalida.Item(0, Datos_CapturaSalida.CurrentRow.Index).Value
                codigopresentacion = Datos_CapturaSalida.Item(1, Datos_CapturaSalida.CurrentRow.Index).Value
                TextPiezasSobrantes = Datos_CapturaSalida.Item(3, Datos_CapturaSalida.CurrentRow.Index).Value
                ICantidad = Datos_CapturaSalida.Item(4, Datos_CapturaSalida.CurrentRow.Index).Value
                RestaLibras = Datos_CapturaSalida.Item(5, Datos_CapturaSalida.CurrentRow.Index).Value

                ' The concept text must match one of these literals exactly, including case and
                ' spacing.
                If TxtConcepto.Text = "SALIDA DESECHOPT" Then
                    '------------------------ACTUALIZAR PIEZAS_DESECHO---------------------------------------------------
                    Using comando As New SqlConnection
                    comando.ConnectionString = conection
                    comando.Open()
                    Dim cmdpiezas As New SqlCommand("SELECT * FROM Piezas_Desecho where Id_Desecho = @index", comando)
                    cmdpiezas.Parameters.AddWithValue("@index", index)
                    ' Columns are read by position, so this depends on the table's column order.
                    ' Ordinals 7 and 9 pair with the pounds and pieces columns that the UPDATE
                    ' below writes. If no stock row matches, both values stay 0. If several rows
                    ' match, the last one read wins.
                    Dim Pies As SqlDataReader = cmdpiezas.ExecuteReader
                    While Pies.Read = True
                        LibrasRestantes = Pies(7)
                        PiezasSobrantes = Pies(9)
                    End While
                    comando.Close()
                    End Using
                    ' Example: stock holds 50 lb and 10 pieces, and the removed row had 12.5 lb
                    ' and 5 pieces, so the update writes 62.5 and 15.
                    LibrasRestantes = LibrasRestantes + RestaLibras
                    PiezasSobrantes = PiezasSobrantes + ICantidad

                    ' The read, update and delete use separate connections. The stock update is
                    ' committed only after the delete succeeds.
                    Using comandoUpdate As New SqlConnection
                    comandoUpdate.ConnectionString = conection
                    comandoUpdate.Open()
                    Dim transaccion As SqlTransaction = comandoUpdate.BeginTransaction()
                    Dim cmdupdate As New SqlCommand("UPDATE Piezas_Desecho  SET LibrasRestantes = @libras, Piezas_Restantes = @piezas where Id_Desecho = @index", comandoUpdate, transaccion)
                    cmdupdate.Parameters.AddWithValue("@libras", LibrasRestantes)
                    cmdupdate.Parameters.AddWithValue("@piezas", PiezasSobrantes)
                    cmdupdate.Parameters.AddWithValue("@index", index)
                    cmdupdate.ExecuteNonQuery()

                    Using comando2 As New SqlConnection
                    comando2.ConnectionString = conection
                    comando2.Open()
                    ' The delete runs on its own connection outside transaccion, so it is
                    ' committed at once while the stock update is still pending.
                    Dim cmddel As New SqlCommand("DELETE FROM Detalle_SalidaPTDesecho where Id_SalidaPTDesecho = @referencia and  Id_PiezasDesecho  = @index", comando2)
                    cmddel.Parameters.AddWithValue("@referencia", referenciaInteger)
                    cmddel.Parameters.AddWithValue("@index", index)
                    cmddel.ExecuteNonQuery()
                    comando2.Close()
                    End Using
                    ' If the update or delete throws, Commit is never reached, and disposing
                    ' comandoUpdate rolls the pending update back.
                    transaccion.Commit()
                    comandoUpdate.Close()
                    End Using

                ElseIf TxtConcepto.Text = "SALIDA REPROCESO" Then

                    '---------------------------------ACTUALIZAR REPROCESO------------------------------
                    Using comando As New SqlConnection
                    comando.ConnectionString = conection
                    comando.Open()
                    ' Same sequence as the scrap branch, against Reproceso. Here pounds come from
                    ' column 11 and pieces from column 14, and the pieces are written to
                    ' Piezas_Faltantes.
                    Dim cmdpiezas As New SqlCommand("SELECT * FROM Reproceso where Id_Reproceso = @index", comando)
                    cmdpiezas.Parameters.AddWithValue("@index", index)
                    Dim Pies As SqlDataReader = cmdpiezas.ExecuteReader
                    While Pies.Read = True
                        LibrasRestantes = Pies(11)
                        PiezasSobrantes = Pies(14)
                    End While
                    comando.Close()
                    End Using
                    LibrasRestantes = LibrasRestantes + RestaLibras
                    PiezasSobrantes = PiezasSobrantes + ICantidad

                    Using comandoUpdate As New SqlConnection
                    comandoUpdate.ConnectionString = conection
                    comandoUpdate.Open()
                    Dim transaccion As SqlTransaction = comandoUpdate.BeginTransaction()
                    Dim cmdupdate As New SqlCommand("UPDATE Reproceso SET LibrasRestantes = @libras, Piezas_Faltantes = @piezas where Id_Reproceso = @index", comandoUpdate, transaccion)
                    cmdupdate.Parameters.AddWithValue("@libras", LibrasRestantes)
                    cmdupdate.Parameters.AddWithValue("@piezas", PiezasSobrantes)
                    cmdupdate.Parameters.AddWithValue("@index", index)
                    cmdupdate.ExecuteNonQuery()

                    '----------------------------------BORRAR REGISTRO SALIDA PT---------------------------------------
                    Using comando2 As New SqlConnection
                    comando2.ConnectionString = conection
                    comando2.Open()
                    Dim cmddel As New SqlCommand("DELETE FROM Detalle_SalidaPTReproceso where Id_SalidaPTReproceso = @referencia and  Id_PiezasReproceso  = @index", comando2)
                    cmddel.Parameters.AddWithValue("@referencia", referenciaInteger)
                    cmddel.Parameters.AddWithValue("@index", index)
                    cmddel.ExecuteNonQuery()
                    comando2.Close()
                    End Using
                    transaccion.Commit()
                    comandoUpdate.Close()
                    End Using

                ElseIf TxtConcepto.Text = "SALIDA PIEZAS SOBRANTES" Then
                    '------------------------ACTUALIZAR PIEZAS SOBRANTES-----------------------------------------------
                    Using comando As New SqlConnection
                    comando.ConnectionString = conection
                    comando.Open()
                    ' Column order differs in Piezas_Sobrantes: pieces are at ordinal 7 and pounds
                    ' at 8, the reverse of the other tables.
                    Dim cmdsobran As New SqlCommand("SELECT * FROM Piezas_Sobrantes where Id_PiezasSobrantes = @index", comando)
                    cmdsobran.Parameters.AddWithValue("@index", index)
                    Dim Pies As SqlDataReader = cmdsobran.ExecuteReader
                    While Pies.Read = True
                        LibrasRestantes = Pies(8)
                        PiezasSobrantes = Pies(7)
                    End While
                    comando.Close()
                    End Using
                    LibrasRestantes = LibrasRestantes + RestaLibras
                    PiezasSobrantes = PiezasSobrantes + ICantidad

                    Using comandoUpdate As New SqlConnection
                    comandoUpdate.ConnectionString = conection
                    comandoUpdate.Open()
                    Dim transaccion As SqlTransaction = comandoUpdate.BeginTransaction()
                    Dim cmdupdate As New SqlCommand("UPDATE Piezas_Sobrantes SET Libras_Sobrantes = @libras, Piezas_Sobrantes = @piezas where Id_PiezasSobrantes = @index", comandoUpdate, transaccion)
                    cmdupdate.Parameters.AddWithValue("@libras", LibrasRestantes)
                    cmdupdate.Parameters.AddWithValue("@piezas", PiezasSobrantes)
                    cmdupdate.Parameters.AddWithValue("@index", index)
                    cmdupdate.ExecuteNonQuery()
                    '-----------------------------BORRAR REGISTRO SALIDA PT------------------------------------------
                    Using comando2 As New SqlConnection
                    comando2.ConnectionString = conection
                    comando2.Open()
                    Dim cmddel As New SqlCommand("DELETE FROM Detalle_SalidaPT where Id_SalidaPT = @referencia and  Id_Piezassobrantes  = @index", comando2)
                    cmddel.Parameters.AddWithValue("@referencia", referenciaInteger)
                    cmddel.Parameters.AddWithValue("@index", index)
                    cmddel.ExecuteNonQuery()
                    comando2.Close()
                    End Using
                    transaccion.Commit()
                    comandoUpdate.Close()
                    End Using
                ElseIf TxtConcepto.Text = "SALIDA PULPA 100%" Then
                    '------------------------ACTUALIZAR PULPA RESTANTE-----------------------------------------------
                    Using comando As New SqlConnection
                    comando.ConnectionString = conection
                    comando.Open()
                    ' Reproceso_Pulpa keeps pounds at ordinal 4 and pieces at 5, and the matching
                    ' detail row lives in Detalle_SalidaPTPulpa.
                    Dim cmdsobran As New SqlCommand("SELECT * FROM Reproceso_Pulpa where Id_PulpaReproceso = @index", comando)
                    cmdsobran.Parameters.AddWithValue("@index", index)
                    Dim Pies As SqlDataReader = cmdsobran.ExecuteReader
                    While Pies.Read = True
                        LibrasRestantes = Pies(4)
                        PiezasSobrantes = Pies(5)
                    End While
                    comando.Close()
                    End Using
                    LibrasRestantes = LibrasRestantes + RestaLibras
                    PiezasSobrantes = PiezasSobrantes + ICantidad

                    Using comandoUpdate As New SqlConnection
                    comandoUpdate.ConnectionString = conection
                    comandoUpdate.Open()
                    Dim transaccion As SqlTransaction = comandoUpdate.BeginTransaction()
                    Dim cmdupdate As New SqlCommand("UPDATE Reproceso_Pulpa SET Libras_Restantes = @libras, Piezas_Restantes = @piezas where Id_PulpaReproceso = @index", comandoUpdate, transaccion)
                    cmdupdate.Parameters.AddWithValue("@libras", LibrasRestantes)
                    cmdupdate.Parameters.AddWithValue("@piezas", PiezasSobrantes)
                    cmdupdate.Parameters.AddWithValue("@index", index)
                    cmdupdate.ExecuteNonQuery()
                    '-----------------------------BORRAR REGISTRO SALIDA PT------------------------------------------
                    Using comando2 As New SqlConnection
                    comando2.ConnectionString = conection
                    comando2.Open()
                    Dim cmddel As New SqlCommand("DELETE FROM Detalle_SalidaPTPulpa where Id_SalidaPTPulpa = @referencia and  Id_PulpaReproceso  = @index", comando2)
                    cmddel.Parameters.AddWithValue("@referencia", referenciaInteger)
                    cmddel.Parameters.AddWithValue("@index", index)
                    cmddel.ExecuteNonQuery()
                    comando2.Close()
                    End Using
                    transaccion.Commit()
                    comandoUpdate.Close()
                    End Using
                End If
                ' The grid row is removed only after the database branch finishes, so an exception
                ' in any branch leaves the row visible.
                Datos_CapturaSalida.Rows.Remove(Datos_CapturaSalida.CurrentRow)
            End If
        End If
        ' This call sits outside both If blocks, so the search form's handler runs even when the
        ' user cancels or the grid is empty.
        FrmBuscar.TxtBuscar_TextChanged(sender, e)
    End Sub

    Private Sub Datos_CapturaSalida_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_CapturaSalida.CellContentClick

    End Sub

    ''' <summary>
    ''' Keeps the pounds box in step with the pieces box. It does nothing until a product is chosen,
    ''' and it expects the presentation label to begin with a two-character number that CDec can
    ''' convert.
    ''' </summary>
    Private Sub TxtPzasDes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPzasDes.TextChanged
        Dim libras As Decimal = 0
        Dim piezas As Decimal = 0
        Dim presentacion As String = LblPresentacion.Text
        If TxtProducto.Text <> "" Then
            If TxtPzasDes.Text = "" Then
                ' Setting Text raises this handler again, and that nested run parses the new 0
                ' before this run continues.
                TxtPzasDes.Text = "0"
            End If
            ' Non-numeric text leaves TxtLbsDes unchanged.
            If Not Decimal.TryParse(TxtPzasDes.Text, piezas) Then
                Exit Sub
            End If

            If presentacion.Contains("LIBRAS") Then
                ' Example: "25 LIBRAS" gives 25 lb per piece, so 4 pieces show 100. A zero result
                ' shows as an empty box because the pattern uses only # placeholders.
                libras = CDec(Mid(presentacion, 1, 2))
                TxtLbsDes.Text = Format(CDec(TxtPzasDes.Text) * libras, "#.####")
            ElseIf LblPresentacion.Text.Contains("ONZAS") Then
                libras = CDec(Mid(presentacion, 1, 2))
                ' Ounces convert at 16 per pound: "12 ONZAS" with 8 pieces gives 12 / 16 * 8 = 6.
                ' The piece count passes through CInt here, so a fractional entry is rounded to a
                ' whole number, unlike in the pounds branch.
                TxtLbsDes.Text = Format(libras / 16 * CInt(TxtPzasDes.Text), "#.####")
            End If
        End If
    End Sub
End Class
