Imports System.Data.SqlClient
''' <summary>
''' Reporte de recorridos: la ruta la da FrmConsRecRuta (IPUblicSelRuta), el vigilante FrmConsRecVigilante
''' (IPUblicSelVig) y el periodo los dos calendarios (FStartDRepVigPeriodo/FEndDRepVigPeriodo); lista los
''' puntos de control de la ruta con sus horas.
''' </summary>
Public Class FrmConsRepRecorridos

    Private Sub BtnRuta_Click(sender As Object, e As EventArgs) Handles BtnRuta.Click
        ' The flag is reset before the dialog opens so that a True left by an earlier pick does
        ' not reload the route name when the dialog closes without a choice.
        PbSeleccionSelRuta = False
        FrmConsRecRuta.ShowDialog()
        If PbSeleccionSelRuta Then TxtRuta.Text = nombre("SELECT Nombre_Ruta FROM Rec_Rutas WHERE Id_Ruta = @id", IPUblicSelRuta)
    End Sub

    Private Sub BtnVigilante_Click(sender As Object, e As EventArgs) Handles BtnVigilante.Click
        PbSeleccionSelVig = False
        FrmConsRecVigilante.ShowDialog()
        If PbSeleccionSelVig Then TxtVigilante.Text = nombre("SELECT Nombre FROM Catalogo_Trabajadores WHERE Id_Trabajador = @id", IPUblicSelVig)
    End Sub

    Private Function nombre(ByVal sql As String, ByVal id As Integer) As String
        Dim cn As New SqlConnection(conection)
        cn.Open()
        Dim cdm As New SqlCommand(sql, cn)
        cdm.Parameters.AddWithValue("@id", id)
        nombre = cdm.ExecuteScalar.ToString
        cn.Close()
    End Function

    Private Sub BtnConsultar_Click(sender As Object, e As EventArgs) Handles BtnConsultar.Click
        If TxtRuta.Text = "" Then
            MsgBox("Seleccione una ruta", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Only the date parts are kept in the shared period fields.
        FStartDRepVigPeriodo = DtFechaInicio.Value.Date
        FEndDRepVigPeriodo = DtFechaFin.Value.Date
        Datos_Recorridos.Columns.Clear()
        For Each col In {"ORDEN", "CODIGO", "PUNTO DE CONTROL", "HORA INICIO", "HORA FIN"}
            Datos_Recorridos.Columns.Add(col, col)
        Next
        Datos_Recorridos.Columns(2).Width = 220
        Dim cn As New SqlConnection(conection)
        cn.Open()
        ' The report is filtered by route alone, and the guard and period appear only in
        ' LblPeriodo. LEFT JOIN keeps detail rows whose code has no control point, and those rows
        ' show an empty name.
        Dim cdm As New SqlCommand("SELECT d.Orden, d.Codigo, p.Nombre, d.Hora_Inicio, d.Hora_Fin FROM Rec_DetalleRutas d LEFT JOIN Rec_PuntosControl p ON p.Codigo = d.Codigo WHERE d.Id_Ruta = @ruta ORDER BY d.Orden", cn)
        cdm.Parameters.AddWithValue("@ruta", IPUblicSelRuta)
        Dim dr As SqlDataReader = cdm.ExecuteReader
        While dr.Read
            Datos_Recorridos.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString, dr(3).ToString, dr(4).ToString)
        End While
        cn.Close()
        LblPeriodo.Text = TxtVigilante.Text & " Del " & Format(FStartDRepVigPeriodo, "dd/MM/yyyy") & " Al " & Format(FEndDRepVigPeriodo, "dd/MM/yyyy")
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
