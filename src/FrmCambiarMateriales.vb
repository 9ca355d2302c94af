Imports System.Data.SqlClient

Public Class FrmCambiarMateriales
    ''' <summary>
    ''' Zero means no product has been chosen. BtnGuardar refuses to save while it is 0, and
    ''' FormClosed sets it back to 0.
    ''' </summary>
    Public idProducto As Integer = 0

    Private Sub BtnBuscar_Click(sender As Object, e As EventArgs) Handles BtnBuscar.Click
        ' Both shared flags are set before the modal search opens. ShowDialog blocks until that
        ' dialog closes.
        Buscar = "CAMBIAR_MATERIALES"
        BusquedaProducto = "CAMBIAR_MATERIALES"
        FrmBuscar.ShowDialog()
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        If TxtProducto.Text = "" Or idProducto = 0 Then
            MsgBox("Informacion incompleta, favor de verificar")
            Exit Sub
        End If
        ' The material row of the selected presentation takes the new material.
        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        ' The row is matched by the lot and old material shown in the labels plus the shared
        ' referenciaInteger. If nothing matches, no row changes and the success message still
        ' appears.
        Dim cm As New SqlCommand("UPDATE Lotificacion_Materiales SET Id_Producto = @IdProducto, Producto = @Producto WHERE Lote = @Lote AND Producto = @Material AND Id_PresentacionPiezas = @Id", cn)
        cm.Parameters.AddWithValue("@IdProducto", idProducto)
        cm.Parameters.AddWithValue("@Producto", TxtProducto.Text)
        cm.Parameters.AddWithValue("@Lote", LblLote.Text)
        cm.Parameters.AddWithValue("@Material", LblMaterial.Text)
        cm.Parameters.AddWithValue("@Id", referenciaInteger)
        cm.ExecuteNonQuery()
        cn.Close()
        ' Reloads the materials on FrmProduccionEnvasado so it shows the new product.
        FrmProduccionEnvasado.consultamateriales()
        MsgBox("Informacion guardada correctamente")
        Me.Close()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub FrmCambiarMateriales_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Clearing both values means a reopened form fails the save check until a product is
        ' chosen again.
        TxtProducto.Text = ""
        idProducto = 0
    End Sub
End Class
