''' <summary>
''' Sets up the purchase-detail grid Resumen. formato_grid clears every existing column, puts "0" in
''' four labels, and rebuilds twelve text columns plus a trailing ELIMINAR button column, each with
''' a fixed width. The load and cell-click handlers are empty.
''' </summary>
Public Class FrmDetalleCompra
    Public Sub formato_grid()
        Me.Resumen.Columns.Clear()
        Label6.Text = "0" : Label7.Text = "0" : Label9.Text = "0" : Label11.Text = "0"
        Dim btn_eli As New DataGridViewButtonColumn
        btn_eli.Name = "ELIMINAR"
        btn_eli.HeaderText = "ELIMINAR"
        ' The first argument is the column Name and the second is the header text. Names repeat
        ' (for example "PRECIO" is used five times), so columns are addressed by index below.
        Resumen.Columns.Add("FECHA", "ID")
        Resumen.Columns.Add("FECHA", "CODIGO PRODUCTO")
        Resumen.Columns.Add("LOTE", "NOMBRE PRODUCTO")
        Resumen.Columns.Add("LOTE", "CANTIDAD")
        Resumen.Columns.Add("HUERTO", "U. M.")
        Resumen.Columns.Add("PRODUCTOR", "PRECIO")
        Resumen.Columns.Add("PRECIO", "NETO")
        Resumen.Columns.Add("PRODUCTOR", "IMPUESTO")
        Resumen.Columns.Add("PRECIO", "TOTAL")
        Resumen.Columns.Add("PRECIO", "LOTE")
        Resumen.Columns.Add("PRECIO", "UBICACION")
        Resumen.Columns.Add("F", "FECHA CADUCIDAD")
        ' Index 12 follows the twelve text columns (0–11), so the button becomes the last column.
        ' The width settings below rely on this order.
        Resumen.Columns.Insert(12, btn_eli)

        Resumen.Columns(0).Width = 40
        Resumen.Columns(1).Width = 80
        Resumen.Columns(2).Width = 280
        Resumen.Columns(3).Width = 70
        Resumen.Columns(4).Width = 80
        Resumen.Columns(5).Width = 60
        Resumen.Columns(6).Width = 60
        Resumen.Columns(7).Width = 70
        Resumen.Columns(8).Width = 60
        Resumen.Columns(9).Width = 100
        Resumen.Columns(10).Width = 80
        Resumen.Columns(11).Width = 80
        Resumen.Columns(12).Width = 60
    End Sub

    Private Sub FrmDetalleCompra_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


    End Sub

    Private Sub Resumen_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Resumen.CellContentClick

    End Sub
End Class
