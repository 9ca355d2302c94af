Imports System.Data.SqlClient
''' <summary>
''' Verificacion de recorridos: el codigo leido (o escrito) de un punto de control se marca en la ruta
''' elegida con FrmConsRecRuta, con la hora de la lectura.
''' </summary>
Public Class FrmVerificarRecorridos

    Private Sub BtnRuta_Click(sender As Object, e As EventArgs) Handles BtnRuta.Click
        PbSeleccionSelRuta = False
        FrmConsRecRuta.ShowDialog()
        If PbSeleccionSelRuta = False Then Exit Sub
        Datos_Recorrido.Columns.Clear()
        For Each col In {"CODIGO", "PUNTO DE CONTROL", "HORA INICIO", "HORA FIN", "LECTURA"}
            Datos_Recorrido.Columns.Add(col, col)
        Next
        Datos_Recorrido.Columns(1).Width = 220
        Dim cn As New SqlConnection(conection)
        cn.Open()
        ' Rows come back in d.Orden order. The LEFT JOIN keeps a route code that has no control
        ' point, and its name shows as empty.
        Dim cdm As New SqlCommand("SELECT d.Codigo, p.Nombre, d.Hora_Inicio, d.Hora_Fin, r.Nombre_Ruta FROM Rec_DetalleRutas d INNER JOIN Rec_Rutas r ON r.Id_Ruta = d.Id_Ruta LEFT JOIN Rec_PuntosControl p ON p.Codigo = d.Codigo WHERE d.Id_Ruta = @ruta ORDER BY d.Orden", cn)
        cdm.Parameters.AddWithValue("@ruta", IPUblicSelRuta)
        Dim dr As SqlDataReader = cdm.ExecuteReader
        While dr.Read
            Datos_Recorrido.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString, dr(3).ToString, "")
            ' Every row carries the same route name, so TxtRuta shows it once. With no rows,
            ' TxtRuta keeps its previous text.
            TxtRuta.Text = dr(4).ToString
        End While
        cn.Close()
        TxtCodigo.Focus()
    End Sub

    Private Sub TxtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCodigo.KeyPress
        If e.KeyChar <> ControlChars.Cr Then Exit Sub
        e.Handled = True
        For Each fila As DataGridViewRow In Datos_Recorrido.Rows
            ' Codes are compared as exact text with the CODIGO column, and only the first matching
            ' row is marked. Reading a code again overwrites its time. For example, reads at 14:05
            ' and 14:20 leave 14:20.
            If fila.Cells(0).Value.ToString = TxtCodigo.Text Then
                fila.Cells(4).Value = Format(Now, "HH:mm")
                fila.DefaultCellStyle.BackColor = Color.LightGreen
                TxtCodigo.Text = ""
                Exit Sub
            End If
        Next
        ' This message only appears when no row matched. The box is cleared in both outcomes,
        ' ready for the next read.
        MsgBox("El punto de control no pertenece a la ruta", MsgBoxStyle.Exclamation)
        TxtCodigo.Text = ""
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
