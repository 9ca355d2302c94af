' Removes a captured transfer line from the output grid and gives its pounds and pieces back to
' the source stock record, and converts a typed piece count into pounds. On removal, ids and
' quantities are read from the selected grid row. The transfer-type combo box chooses which detail
' table loses a row and which balance table gets the quantities back. The current balance is read,
' the removed amounts are added, and the sum is written back. The grid row is dropped only after
' all three database steps succeed.
Imports System.Data.SqlClient

Partial Public Class FrmTraspasosPT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for confirmation, then runs the delete/read/update sequence for the selected row; the
    ''' search refresh at the end runs in every case.
    ''' </summary>
    Private Sub BtnQuitar_Click(sender As System.Object, e As System.EventArgs) Handles BtnQuitar.Click
        Dim CantidadLbs As Decimal = 0
        Dim Id_Reproceso As String = ""
        Dim Cantidad_a_eliminar As Decimal
        Dim Piezas_a_eliminar As Integer = 0
        Dim Id_Articulo As String
        Dim Id_DetallePedido As Integer
        ' Choosing Cancel skips all database work, but control still reaches the final refresh
        ' call.
        If MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel) = vbOK Then
            Dim Id_Detalle As Integer = 0
            Dim Id_DetalleProcesoFilete As Integer = 0
            Dim Operador As String = ""
            Dim Id_Proceso As String = CStr(0)

            ' Needs at least one grid row and a current row; the cell values are converted
            ' implicitly to the declared types of the variables.
            If Datos_CapturaSalida.RowCount > 0 Then
                ' Column 0 holds the id of the source balance record, which keys the lookup and
                ' the update, while column 7 keys the delete of the detail row.
                Id_Detalle = Datos_CapturaSalida.Item(0, Datos_CapturaSalida.CurrentRow.Index).Value

                Id_Articulo = Datos_CapturaSalida.Item(3, Datos_CapturaSalida.CurrentRow.Index).Value
                ' Column 5 (pounds) and column 4 (pieces) are the quantities added back to the
                ' source balance below.
                Cantidad_a_eliminar = Datos_CapturaSalida.Item(5, Datos_CapturaSalida.CurrentRow.Index).Value
                Piezas_a_eliminar = Datos_CapturaSalida.Item(4, Datos_CapturaSalida.CurrentRow.Index).Value
                Id_Reproceso = Datos_CapturaSalida.Item(6, Datos_CapturaSalida.CurrentRow.Index).Value
                Id_DetallePedido = Datos_CapturaSalida.Item(7, Datos_CapturaSalida.CurrentRow.Index).Value


                ' The combo text must match one of the four literals exactly; with any other text
                ' nothing is deleted and the grid row stays.
                If CmbTipoTraspaso.Text = "REPROCESO" Then
                    'Solo actualiza el reproceso
                    Try
                        ' Each statement opens its own connection and none share a transaction, so
                        ' an exception after the delete leaves the detail row gone while the
                        ' balance is unchanged.
                        Dim cn As New SqlConnection
                        cn.ConnectionString = conection
                        cn.Open()
                        ' Deletes by the column-7 value, so the balance restore below does not
                        ' depend on this row still existing.
                        Dim Comand As New SqlCommand("DELETE FROM Detalle_TraspasosPT where Id_DetalleTraspaso = @Id_DetalleTraspaso", cn)
                        Comand.Parameters.AddWithValue("@Id_DetalleTraspaso", Id_DetallePedido)
                        Comand.ExecuteNonQuery()
                        cn.Close()

                        Dim cn2 As New SqlConnection
                        cn2.ConnectionString = conection
                        cn2.Open()
                        ' SELECT * is read by column position, so the ordinals depend on the
                        ' table's column order; with no matching row the totals start from 0, and
                        ' with several rows the last one wins.
                        Dim Comand2 As New SqlCommand("SELECT * FROM Reproceso where Id_Reproceso = @Id_Reproceso", cn2)
                        Comand2.Parameters.AddWithValue("@Id_Reproceso", Id_Detalle)
                        Dim Reader2 As SqlDataReader
                        Reader2 = Comand2.ExecuteReader
                        While Reader2.Read
                            CantidadLbs = Reader2(11)
                            'Libras Restantes
                            Id_DetalleProcesoFilete = Reader2(14)
                            'Piezas Restantes
                        End While
                        cn2.Close()

                        'sumamos las cajas que habiamos eliminado al pedido
                        CantidadLbs = CantidadLbs + Cantidad_a_eliminar
                        ' Id_DetalleProcesoFilete carries the piece balance here; for example 40
                        ' pounds and 10 pieces remaining, plus a removed 5.5 pounds and 2 pieces,
                        ' gives 45.5 and 12.
                        Id_DetalleProcesoFilete = Id_DetalleProcesoFilete + Piezas_a_eliminar
                        'Ahora modificamos el Surtido Y
                        Dim cn3 As New SqlConnection
                        cn3.ConnectionString = conection
                        cn3.Open()
                        ' Writes the totals computed in code rather than incrementing in SQL, so
                        ' the stored value becomes the balance read above plus the removed
                        ' amounts.
                        Dim Comand3 As New SqlCommand("UPDATE Reproceso SET LibrasRestantes = @Libras , Piezas_Faltantes = @Piezas  where Id_Reproceso = @Id_Reproceso", cn3)
                        Comand3.Parameters.AddWithValue("@Libras", CantidadLbs)
                        Comand3.Parameters.AddWithValue("@Piezas", Id_DetalleProcesoFilete)
                        Comand3.Parameters.AddWithValue("@Id_Reproceso", Id_Detalle)
                        Comand3.ExecuteNonQuery()
                        cn3.Close()

                        'Eliminamos el renglón
                        Datos_CapturaSalida.Rows.Remove(Datos_CapturaSalida.CurrentRow)
                    Catch Exception As Exception
                        ' Any failure only shows its message; the grid row is kept, although an
                        ' earlier delete may already have been applied.
                        MsgBox(Exception.Message)
                    End Try
                ElseIf CmbTipoTraspaso.Text = "PIEZAS SOBRANTES" Then
                    'Solo actualiza piezas sobrantes
                    Try

                        Dim cn As New SqlConnection
                        cn.ConnectionString = conection
                        cn.Open()
                        ' Same three-step pattern as the reprocess branch, but against the
                        ' leftover-pieces detail and balance tables.
                        Dim Comand As New SqlCommand("DELETE FROM Detalle_TraspasosSobrantesPT where Id_DetalleTraspasoSobrantes = @Id_DetalleTraspasoSobrantes", cn)
                        Comand.Parameters.AddWithValue("@Id_DetalleTraspasoSobrantes", Id_DetallePedido)
                        Comand.ExecuteNonQuery()
                        cn.Close()
                        'Ahora modificamos en el sobrante.
                        Dim cn2 As New SqlConnection
                        cn2.ConnectionString = conection
                        cn2.Open()
                        Dim Comand2 As New SqlCommand("SELECT * FROM Piezas_Sobrantes where Id_PiezasSobrantes = @Id_PiezasSobrantes", cn2)
                        Comand2.Parameters.AddWithValue("@Id_PiezasSobrantes", Id_Detalle)
                        Dim Reader2 As SqlDataReader
                        Reader2 = Comand2.ExecuteReader
                        While Reader2.Read
                            ' The ordinals are reversed compared with the other branches: position
                            ' 8 supplies pounds and position 7 supplies pieces.
                            CantidadLbs = Reader2(8)
                            'Libras Sobrantes
                            Id_DetalleProcesoFilete = Reader2(7)
                            'PiezasSobrantes
                        End While
                        cn2.Close()

                        'sumamos las cajas que habiamos eliminado al pedido
                        CantidadLbs = CantidadLbs + Cantidad_a_eliminar
                        Id_DetalleProcesoFilete = Id_DetalleProcesoFilete + Piezas_a_eliminar
                        'Ahora modificamos el Surtido Y
                        Dim cn3 As New SqlConnection
                        cn3.ConnectionString = conection
                        cn3.Open()
                        ' Restores both leftover columns on the record named by the grid's column
                        ' 0.
                        Dim Comand3 As New SqlCommand("UPDATE Piezas_Sobrantes SET Libras_Sobrantes = @Libras, Piezas_Sobrantes = @Piezas where Id_PiezasSobrantes = @Id_PiezasSobrantes", cn3)
                        Comand3.Parameters.AddWithValue("@Libras", CantidadLbs)
                        Comand3.Parameters.AddWithValue("@Piezas", Id_DetalleProcesoFilete)
                        Comand3.Parameters.AddWithValue("@Id_PiezasSobrantes", Id_Detalle)
                        Comand3.ExecuteNonQuery()
                        cn3.Close()
                        'Eliminamos el renglón
                        Datos_CapturaSalida.Rows.Remove(Datos_CapturaSalida.CurrentRow)
                    Catch Exception As Exception
                        MsgBox(Exception.Message)
                    End Try

                ElseIf CmbTipoTraspaso.Text = "PULPA" Then
                    'Solo actualiza pulpa

                    Try
                        Dim cn As New SqlConnection
                        cn.ConnectionString = conection
                        cn.Open()
                        ' Pulp branch: deletes from the pulp detail table and restores the pulp
                        ' balance record.
                        Dim Comand As New SqlCommand("DELETE FROM Detalle_TraspasosPTPulpa where Id_DetalleTraspasoPulpa = @Id_DetalleTraspasoPulpa", cn)
                        Comand.Parameters.AddWithValue("@Id_DetalleTraspasoPulpa", Id_DetallePedido)
                        Comand.ExecuteNonQuery()
                        cn.Close()

                        Dim cn2 As New SqlConnection
                        cn2.ConnectionString = conection
                        cn2.Open()
                        Dim Comand2 As New SqlCommand("SELECT * FROM Reproceso_Pulpa where Id_PulpaReproceso = @Id_PulpaReproceso", cn2)
                        Comand2.Parameters.AddWithValue("@Id_PulpaReproceso", Id_Detalle)
                        Dim Reader2 As SqlDataReader
                        Reader2 = Comand2.ExecuteReader
                        While Reader2.Read
                            ' Pounds come from position 4 and pieces from position 5 of
                            ' Reproceso_Pulpa.
                            CantidadLbs = Reader2(4)
                            'Libras Sobrantes
                            Id_DetalleProcesoFilete = Reader2(5)
                            'piezas Sobrantes
                        End While
                        cn2.Close()
                        'Ahora modificamos en el sobrante.

                        'sumamos las cajas que habiamos eliminado al pedido
                        CantidadLbs = CantidadLbs + Cantidad_a_eliminar
                        Id_DetalleProcesoFilete = Id_DetalleProcesoFilete + Piezas_a_eliminar
                        'Ahora modificamos el Surtido Y
                        Dim cn3 As New SqlConnection
                        cn3.ConnectionString = conection
                        cn3.Open()
                        ' Unlike Reproceso, this table's columns are Libras_Restantes and
                        ' Piezas_Restantes.
                        Dim Comand3 As New SqlCommand("UPDATE Reproceso_Pulpa SET Libras_Restantes = @Libras, Piezas_Restantes = @Piezas where Id_PulpaReproceso = @Id_PulpaReproceso", cn3)
                        Comand3.Parameters.AddWithValue("@Libras", CantidadLbs)
                        Comand3.Parameters.AddWithValue("@Piezas", Id_DetalleProcesoFilete)
                        Comand3.Parameters.AddWithValue("@Id_PulpaReproceso", Id_Detalle)
                        Comand3.ExecuteNonQuery()
                        cn3.Close()
                        'Eliminamos el renglón
                        Datos_CapturaSalida.Rows.Remove(Datos_CapturaSalida.CurrentRow)
                    Catch Exception As Exception
                        MsgBox(Exception.Message)
                    End Try
                ElseIf CmbTipoTraspaso.Text = "REPROCESO 2" Then
                    'Solo actualiza Reproceso
                    Try

                        Dim cn As New SqlConnection
                        cn.ConnectionString = conection
                        cn.Open()
                        ' Deletes from a separate detail table but restores the same Reproceso
                        ' record and columns as the REPROCESO branch.
                        Dim Comand As New SqlCommand("DELETE FROM Detalle_TraspasosPTReproceso2 where Id_DetalleTraspaso = @Id_DetalleTraspaso", cn)
                        Comand.Parameters.AddWithValue("@Id_DetalleTraspaso", Id_DetallePedido)
                        Comand.ExecuteNonQuery()
                        cn.Close()

                        Dim cn2 As New SqlConnection
                        cn2.ConnectionString = conection
                        cn2.Open()
                        ' Reads the same ordinals, 11 for pounds and 14 for pieces, as the first
                        ' branch, so both branches depend on one column layout.
                        Dim Comand2 As New SqlCommand("SELECT * FROM Reproceso where Id_Reproceso = @Id_Reproceso", cn2)
                        Comand2.Parameters.AddWithValue("@Id_Reproceso", Id_Detalle)
                        Dim Reader2 As SqlDataReader
                        Reader2 = Comand2.ExecuteReader
                        While Reader2.Read
                            CantidadLbs = Reader2(11)
                            'Libras Restantes
                            Id_DetalleProcesoFilete = Reader2(14)
                            'Piezas Restantes
                        End While
                        cn2.Close()

                        'sumamos las cajas que habiamos eliminado al pedido
                        CantidadLbs = CantidadLbs + Cantidad_a_eliminar
                        Id_DetalleProcesoFilete = Id_DetalleProcesoFilete + Piezas_a_eliminar
                        'Ahora modificamos el Surtido Y
                        Dim cn3 As New SqlConnection
                        cn3.ConnectionString = conection
                        cn3.Open()
                        Dim Comand3 As New SqlCommand("UPDATE Reproceso SET LibrasRestantes = @Libras , Piezas_Faltantes = @Piezas  where Id_Reproceso = @Id_Reproceso", cn3)
                        Comand3.Parameters.AddWithValue("@Libras", CantidadLbs)
                        Comand3.Parameters.AddWithValue("@Piezas", Id_DetalleProcesoFilete)
                        Comand3.Parameters.AddWithValue("@Id_Reproceso", Id_Detalle)
                        Comand3.ExecuteNonQuery()
                        cn3.Close()
                        'Eliminamos el renglón
                        Datos_CapturaSalida.Rows.Remove(Datos_CapturaSalida.CurrentRow)
                    Catch Exception As Exception
                        MsgBox(Exception.Message)
                    End Try
                End If

            End If
        End If
        ' Called whether or not the user confirmed and whether or not a row was removed.
        FrmBuscar.TxtBuscar_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Recomputes the pounds box from the pieces box whenever the pieces text changes, using the
    ''' leading number in the presentation label as the per-piece factor.
    ''' </summary>
    Private Sub TxtPzasDes_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtPzasDes.TextChanged
        Dim Conver As Decimal = 0
        Dim piezas As Decimal = 0
        ' The label text is captured once; it is tested for LIBRAS here and for ONZAS through the
        ' label itself, which hold the same text.
        Dim ResulConver As String = LblPresentacion.Text

        ' With no product entered, the pounds box is not touched.
        If TxtProducto.Text <> "" Then
            ' After the nested call returns, this outer call also goes on and computes with "0".
            If TxtPzasDes.Text = "" Then
                ' Setting the text fires this handler again, and that call computes with 0.
                TxtPzasDes.Text = "0"
            End If
            ' Text that is not a number leaves the pounds box holding its previous value.
            If Not Decimal.TryParse(TxtPzasDes.Text, piezas) Then
                Exit Sub
            End If
            If ResulConver.Contains("LIBRAS") Then
                ' Takes the first two characters of the label as the factor, and CDec raises an
                ' error if they are not numeric; a label starting "25" with 3 pieces gives 75.
                Conver = CDec(Mid(ResulConver, 1, 2))
                'traraba con libras
                TxtLbsDes.Text = Format(CDec(TxtPzasDes.Text) * Conver, "#.####")
            ElseIf LblPresentacion.Text.Contains("ONZAS") Then
                Conver = CDec(Mid(ResulConver, 1, 2))
                ' Ounces are turned into pounds by dividing by 16; a label starting "12" with 4
                ' pieces gives 12 / 16 * 4 = 3. Pieces pass through CInt here, so decimals are
                ' rounded, unlike the pounds branch. A zero result shows as empty text because the
                ' "#.####" pattern has no required digit.
                TxtLbsDes.Text = Format(Conver / 16 * CInt(TxtPzasDes.Text), "#.####")
            End If
        End If
    End Sub

End Class
