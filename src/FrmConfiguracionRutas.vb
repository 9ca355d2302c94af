Imports System.Data.SqlClient
''' <summary>
''' Configuracion de rutas de recorrido: FrmBuscarConfiguracion (o FrmBuscar "RUTAS") carga una ruta guardada
''' en TxtNombreRecorrido/Detalle_Ruta y deja su Id_Ruta en codigopresentacion; FrmBuscarRuta da el punto
''' de control a agregar. Guardar escribe Rec_Rutas y Rec_DetalleRutas.
''' </summary>
Public Class FrmConfiguracionRutas

    ''' <summary>
    ''' Resets the form to a new route, because an empty codigopresentacion makes the next Guardar
    ''' insert instead of update.
    ''' </summary>
    Private Sub limpiar()
        codigopresentacion = ""
        TxtNombreRecorrido.Text = "" : TxtHoraInicio.Text = "" : TxtHoraFin.Text = ""
        Detalle_Ruta.Columns.Clear()
        ' Rebuilding the columns also clears the rows. CLAVE is hidden and only holds the 0 that
        ' BtnAgregar puts there.
        For Each col In {"CLAVE", "CODIGO", "PUNTO DE CONTROL", "HORA INICIO", "HORA FIN"}
            Detalle_Ruta.Columns.Add(col, col)
        Next
        Detalle_Ruta.Columns(0).Visible = False
        Detalle_Ruta.Columns(2).Width = 220
    End Sub

    Private Sub FrmConfiguracionRutas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        limpiar()
    End Sub

    Private Sub BtnBuscarRuta_Click(sender As Object, e As EventArgs) Handles BtnBuscarRuta.Click
        limpiar()
        FrmBuscarConfiguracion.ShowDialog()
    End Sub

    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        ' The flag stays False unless FrmBuscarRuta sets it, so closing the dialog without a
        ' choice adds nothing.
        PbSeleccionPCntrol = False
        FrmBuscarRuta.ShowDialog()
        If PbSeleccionPCntrol = False Then Exit Sub
        Dim cn As New SqlConnection(conection)
        cn.Open()
        Dim cdm As New SqlCommand("SELECT * FROM Rec_PuntosControl WHERE Id_PuntoControl = @id", cn)
        cdm.Parameters.AddWithValue("@id", IPUblicPControl)
        Dim dr As SqlDataReader = cdm.ExecuteReader
        While dr.Read
            ' Code and name come from columns 1 and 2 of Rec_PuntosControl by position, and the
            ' hours are whatever the boxes hold when the point is added, so each point can get its
            ' own.
            Detalle_Ruta.Rows.Add(0, dr(1).ToString, dr(2).ToString, TxtHoraInicio.Text, TxtHoraFin.Text)
        End While
        cn.Close()
        Detalle_Ruta.ClearSelection()
    End Sub

    Private Sub BtnQuitar_Click(sender As Object, e As EventArgs) Handles BtnQuitar.Click
        If Detalle_Ruta.CurrentRow IsNot Nothing Then Detalle_Ruta.Rows.Remove(Detalle_Ruta.CurrentRow)
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        ' A route needs a name and at least one control point.
        If TxtNombreRecorrido.Text = "" Or Detalle_Ruta.Rows.Count = 0 Then
            MsgBox("Necesita completar todos los campos", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim cn As New SqlConnection(conection)
        cn.Open()
        Dim cdm As SqlCommand
        If codigopresentacion = "" Then
            ' SCOPE_IDENTITY returns the id just created in this scope, and it is kept in
            ' codigopresentacion so the detail inserts below use it.
            cdm = New SqlCommand("INSERT INTO Rec_Rutas (Nombre_Ruta) VALUES (@nombre) SELECT SCOPE_IDENTITY()", cn)
            cdm.Parameters.AddWithValue("@nombre", TxtNombreRecorrido.Text)
            codigopresentacion = CInt(cdm.ExecuteScalar).ToString
        Else
            cdm = New SqlCommand("UPDATE Rec_Rutas SET Nombre_Ruta = @nombre WHERE Id_Ruta = @ruta", cn)
            cdm.Parameters.AddWithValue("@nombre", TxtNombreRecorrido.Text)
            cdm.Parameters.AddWithValue("@ruta", codigopresentacion)
            cdm.ExecuteNonQuery()
            ' The old detail is deleted and written again in full, so the stored points and their
            ' order follow the grid's current rows.
            cdm = New SqlCommand("DELETE FROM Rec_DetalleRutas WHERE Id_Ruta = @ruta", cn)
            cdm.Parameters.AddWithValue("@ruta", codigopresentacion)
            cdm.ExecuteNonQuery()
        End If
        For i As Integer = 0 To Detalle_Ruta.Rows.Count - 1
            ' The point id is looked up by code: MAX picks the highest id when several points
            ' share a code, and gives NULL when none does.
            cdm = New SqlCommand("INSERT INTO Rec_DetalleRutas (Id_Ruta, Orden, Codigo, Hora_Inicio, Id_PuntoControl, Hora_Fin) VALUES (@ruta, @orden, @codigo, @inicio, (SELECT MAX(Id_PuntoControl) FROM Rec_PuntosControl WHERE Codigo = @codigo), @fin)", cn)
            cdm.Parameters.AddWithValue("@ruta", codigopresentacion)
            ' Orden is the 1-based grid position, so the first row is stored as 1.
            cdm.Parameters.AddWithValue("@orden", i + 1)
            cdm.Parameters.AddWithValue("@codigo", Detalle_Ruta.Item(1, i).Value.ToString)
            cdm.Parameters.AddWithValue("@inicio", Detalle_Ruta.Item(3, i).Value.ToString)
            cdm.Parameters.AddWithValue("@fin", Detalle_Ruta.Item(4, i).Value.ToString)
            cdm.ExecuteNonQuery()
        Next
        cn.Close()
        MsgBox("Ruta guardada", MsgBoxStyle.Information)
        ' limpiar clears codigopresentacion, so saving again after this starts a new route.
        limpiar()
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        limpiar()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
