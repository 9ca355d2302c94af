''' <summary>
''' Catalogo de activo fijo sobre EnlaceDatos: lista Catalogo_ActivoF, da de alta con el folio de
''' Folios_Catalogos y abre la consulta de proveedores (que llena TxtProveedor), la exportacion y el reporte.
''' </summary>
Public Class Catalogo_ActivoFijo
    ''' <summary>
    ''' One data context serves every query and the save. The folio row read at 45 is tracked by it,
    ''' so the single SubmitChanges at 52 writes both the new folio value and the new asset.
    ''' </summary>
    Dim conexion As New EnlaceDatos

    Private Sub consultar_activos()
        ' Removing every column also empties the grid's rows, so each reload starts from nothing
        ' and rows are never duplicated.
        Datos_Activos.Columns.Clear()
        For Each col In {"CODIGO", "FECHA", "FACTURA", "DESCRIPCION", "MODELO", "SERIE", "COSTO", "RESPONSABLE"}
            Datos_Activos.Columns.Add(col, col)
        Next
        ' Column 3 is DESCRIPCION, the only column given a fixed width.
        Datos_Activos.Columns(3).Width = 220
        For Each cons In (From a In conexion.Catalogo_ActivoF Select a).ToList
            ' The values follow the order of the eight column names above, and the date is shown
            ' day first.
            Datos_Activos.Rows.Add(cons.Codigo, Format(cons.Fecha, "dd/MM/yyyy"), cons.Factura, cons.Descripcion_Activo, cons.Modelo, cons.Serie, cons.Monto_Original, cons.Responsable)
        Next
        Datos_Activos.ClearSelection()
    End Sub

    Private Sub limpiar()
        TxtCodigo.Text = "" : TxtFactura.Text = "" : TxtDescripcion.Text = "" : TxtModelo.Text = ""
        TxtSerie.Text = "" : TxtMonto.Text = "" : TxtResponsable.Text = "" : TxtProveedor.Text = ""
        CmbDepartamento.SelectedIndex = -1 : CmbMoneda.SelectedIndex = -1 : CmbClasificacion.SelectedIndex = -1
        DtFecha.Value = Today
        PbSeleccionProveedorAct = False
    End Sub

    Private Sub Catalogo_ActivoFijo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CmbDepartamento.DisplayMember = "Departamento" : CmbDepartamento.ValueMember = "Id_Departamento"
        CmbDepartamento.DataSource = (From d In conexion.Catalogo_Departamentos Select d).ToList
        CmbMoneda.DisplayMember = "Moneda" : CmbMoneda.ValueMember = "Id_Moneda"
        CmbMoneda.DataSource = (From m In conexion.Catalogo_Monedass Select m).ToList
        CmbClasificacion.DisplayMember = "Clasificacion" : CmbClasificacion.ValueMember = "Id_Clasificacion"
        CmbClasificacion.DataSource = (From c In conexion.Catalogo_ClasificacionActivos Select c).ToList
        ' Setting DataSource selects the first item of each combo, so limpiar runs after the
        ' bindings to leave all three blank.
        limpiar()
        consultar_activos()
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        ' A record needs a code, a description and a chosen provider. The flag is reset by
        ' limpiar, so each new record needs its own provider pick.
        If TxtCodigo.Text = "" Or TxtDescripcion.Text = "" Or PbSeleccionProveedorAct = False Then
            MsgBox("Necesita completar todos los campos", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' First throws if Folios_Catalogos has no row.
        Dim folio = (From f In conexion.Folios_Catalogos Select f).First
        ' A null folio counts as 0, so the first asset gets Id 1. A stored 41 becomes 42, and 42
        ' is also the new Id_AFijo.
        folio.Folio_ActivoF = folio.Folio_ActivoF.GetValueOrDefault + 1
        Dim activo As New Catalogo_ActivoF With {.Id_AFijo = folio.Folio_ActivoF, .Codigo = TxtCodigo.Text, .Fecha = DtFecha.Value.Date,
            .Factura = TxtFactura.Text, .Descripcion_Activo = TxtDescripcion.Text, .Modelo = TxtModelo.Text, .Serie = TxtSerie.Text,
            .Monto_Original = Val(TxtMonto.Text), .Id_Proveedor = PbIDProveedorAct, .Id_Departamento = CmbDepartamento.SelectedValue,
            .Id_Moneda = CmbMoneda.SelectedValue, .Responsable = TxtResponsable.Text, .RutaImg = "", .Id_Clasificacion = CmbClasificacion.SelectedValue}
        conexion.Catalogo_ActivoF.InsertOnSubmit(activo)
        conexion.SubmitChanges()
        MsgBox("Registro guardado", MsgBoxStyle.Information)
        limpiar()
        ' The grid is rebuilt from the database after the save, so the new asset appears in the
        ' list.
        consultar_activos()
    End Sub

    Private Sub BtnProveedor_Click(sender As Object, e As EventArgs) Handles BtnProveedor.Click
        Consultar_ProveedorActivos.ShowDialog()
    End Sub

    Private Sub BtnExportar_Click(sender As Object, e As EventArgs) Handles BtnExportar.Click
        ConsExpActivoFijo.ShowDialog()
    End Sub

    Private Sub BtnReporte_Click(sender As Object, e As EventArgs) Handles BtnReporte.Click
        ConsRepActivoFijo.ShowDialog()
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        limpiar()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
