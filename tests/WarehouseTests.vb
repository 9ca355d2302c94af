' Warehouse (part g7): exit and entry documents, the lot pick-list, the materials catalog and
' the checks of the materials reports, driven through the real forms.
Imports System.Reflection

Public Class WarehouseTests
    Implements IDisposable

    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()

    Public Sub New()
        Ui.Watch()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>Calls a form's event handler as its control would.</summary>
    Private Shared Sub Run(target As Object, handler As String, Optional e As EventArgs = Nothing)
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, New Object() {Nothing, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>A catalog product of the given family; returns its id.</summary>
    Private Function Producto(nombre As String, Optional familia As String = "INGREDIENTES") As Integer
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, CodigoInterno) VALUES (@p0, @p1, 'INGREDIENTES', 1002, 'ACTIVO', @p2)", nombre, familia, "C" & U)
        Return CInt(Ui.Scalar("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", nombre))
    End Function

    ''' <summary>Picks the first lot of FrmExistencias as a double-click on its row does.</summary>
    Private Sub PickLot(modo As String)
        GalbeRen.Modulo.BusquedaProducto = modo
        Dim ex = F.FrmExistencias
        ex.Show()
        ex.Datos_Lotes.CurrentCell = ex.Datos_Lotes(0, 0)
        Run(ex, "Datos_Lotes_CellDoubleClick", New DataGridViewCellEventArgs(0, 0))
    End Sub

    <Fact>
    Public Sub SalidaDeAlmacen_AgregaYQuitaUnaLinea()
        Dim prod = "HARINA " & U
        Dim id = Producto(prod)
        Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, Id_Documento, ExistenciaKGS, Almacen, NoSaco) VALUES (@p0, @p1, 100, @p2, 1, 45.36, 'INGREDIENTES', '1')", id, "L" & U, Today)
        F.FrmListadoSalidas.Show()
        Dim cs = F.FrmCapturaSalida
        cs.Show()
        cs.cmbalmacen.Text = "INGREDIENTES"
        Run(cs, "BtnGuardar_Click")
        Dim folio = CInt(cs.LblFolio.Text)
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Salidas WHERE Id_Salida = @p0 AND Almacen = 'INGREDIENTES'", folio)))

        GalbeRen.Modulo.referencia = "INGREDIENTES"
        cs.TxtProducto.Text = prod
        PickLot("CAPTURASALIDA")
        cs.TxtCantidad.Text = "10"
        Run(cs, "BtnAgregar_Click")
        Assert.Equal(90D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Id_Producto = @p0", id)))
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Salidas WHERE Id_Salida = @p0 AND Id_Producto = @p1", folio, id)))
        Assert.Equal(-10D, CDec(Ui.Scalar("SELECT CantidadLBS FROM Movimientos_Inventario WHERE Referencia = @p0 AND Id_Producto = @p1", folio, id)))

        ' Quitar gives the stock back and removes the line and its movement.
        Ui.Watch(DialogResult.OK)
        cs.Datos_CapturaSalida.CurrentCell = cs.Datos_CapturaSalida(0, 0)
        Run(cs, "BtnQuitar_Click")
        Assert.Equal(100D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Id_Producto = @p0", id)))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Salidas WHERE Id_Salida = @p0", folio)))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Movimientos_Inventario WHERE Referencia = @p0 AND Id_Producto = @p1", folio, id)))
    End Sub

    <Fact>
    Public Sub SalidaDirecta_GuardaLineaYLaListaLaReabre()
        Dim prod = "PULPA " & U
        Dim id = Producto(prod)
        Ui.Exec("INSERT INTO Movimientos_Inventario (Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, CantidadLBS, Tipo_Operacion, Lote, Estatus, Almacen) VALUES (@p0, 'ENTRADA', '0', @p1, @p2, 50, 110.23, 'ENTRADA', 'NA', 'ACTIVO', 'PT')", Today, id, prod)
        Dim lista = F.FrmListadoSalidas2
        lista.Show()
        Dim cs = F.FrmCapturaSalida2
        cs.Show()
        cs.CmbTSalida.Text = "SALIDA DIRECTA " & U
        cs.cmbalmacen.Text = "PT"
        Run(cs, "BtnGuardar_Click")
        Dim folio = CInt(cs.LblFolio.Text)
        cs.TxtProducto.Text = prod
        PickLot("CAPTURASALIDA2")
        Assert.Equal(50D, CDec(cs.TxtExistencia.Text))
        cs.TxtCantidad.Text = "20"
        Run(cs, "BtnAgregar_Click")
        Assert.Equal(20D, CDec(Ui.Scalar("SELECT Cantidad FROM Detalle_SalidasDOS WHERE Folio_Salida = @p0 AND Id_Producto = @p1", folio, id)))
        Assert.Equal(30D, CDec(Ui.Scalar("SELECT SUM(Cantidad) FROM Movimientos_Inventario WHERE Id_Producto = @p0 AND Almacen = 'PT'", id)))
        cs.Close()

        ' The list shows the new exit and a double-click opens it with its line.
        Dim fila = lista.DatosCombo.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(1).Value) = folio)
        lista.DatosCombo.CurrentCell = fila.Cells(0)
        Run(lista, "DatosCombo_CellDoubleClick", New DataGridViewCellEventArgs(0, fila.Index))
        Dim abierta = F.FrmCapturaSalida2
        Assert.Equal(folio, CInt(abierta.LblFolio.Text))
        Assert.Equal(prod, abierta.Datos_CapturaSalida(0, 0).Value)
    End Sub

    <Fact>
    Public Sub EntradaDeIngredientes_GuardaLineaYLaListaLaReabre()
        Dim prod = "AZUCAR " & U
        Dim id = Producto(prod)
        Dim lista = F.FrmListadoEntradasSalidas
        lista.Show()
        lista.MaskFfin.Text = Format(Today, "dd/MM/yyyy")
        Run(lista, "BtnNuevo_Click")
        Dim ci = F.FrmCompraIngredientes
        ci.CmbConcenpto.Text = "COMPRA " & U
        ci.cmbAlmacen.Text = "INGREDIENTES"
        Run(ci, "BtnGuardar_Click")
        Dim folio = CInt(ci.LblFolio.Text)
        GalbeRen.Modulo.referencia = "INGREDIENTES"
        ci.TxtProducto.Text = prod
        ci.TxtLote.Text = "L" & U
        ci.TxtBin.Text = "B1"
        ci.TxtCantidad.Text = "22.046"
        Run(ci, "BtnAgregar_Click")
        Assert.Equal(10D, CDec(Ui.Scalar("SELECT CantidadKg FROM Detalle_Entradas WHERE Folio_Entrada = @p0 AND Id_Producto = @p1", folio, id)))
        ci.Close()

        Dim fila = lista.DatosCombo.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(2).Value) = folio)
        lista.DatosCombo.CurrentCell = fila.Cells(1)
        Run(lista, "DatosCombo_DoubleClick")
        Dim abierta = F.FrmCompraIngredientes
        Assert.Equal("COMPRA " & U, abierta.CmbConcenpto.Text)
        Assert.Equal("B1", abierta.Datos_CapturaEntrada(2, 0).Value)
        Assert.False(abierta.BtnGuardar.Enabled)
    End Sub

    <Fact>
    Public Sub Capturas_SinEncabezadoOExistencia_AvisanYNoGuardan()
        F.FrmListadoSalidas2.Show()
        Dim cs = F.FrmCapturaSalida2
        cs.Show()
        Run(cs, "BtnGuardar_Click")
        Assert.Contains("informacion incompleta, verifica todos los campos", Ui.Messages)
        Run(cs, "BtnAgregar_Click")
        Assert.Contains("Informacion incompleta, favor de verificar", Ui.Messages)
        cs.TxtProducto.Text = "X" : cs.TxtLote.Text = "NA" : cs.TxtExistencia.Text = "5" : cs.TxtCantidad.Text = "6"
        Run(cs, "BtnAgregar_Click")
        Assert.Contains("La cantidad que intentas eliminar es mayor a la existencia, favor de verificar", Ui.Messages)
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Salidas_DOS WHERE Folio = @p0", CInt(cs.LblFolio.Text))))
    End Sub

    <Fact>
    Public Sub Materiales_GuardaYRechazaCodigoRepetido()
        GalbeRen.Modulo.FamiliaAlmacen = "INGREDIENTES"
        Dim m = F.FrmMateriales
        m.Show()
        Run(m, "BtnGuardar_Click")
        Assert.Contains("informacion incompleta, verifica todos los campos", Ui.Messages)
        m.TxtProducto.Text = "CANELA " & U
        m.TxtCodigoInterno.Text = "K" & U
        m.CmbFamilia.Text = "Secos"
        m.CmbTipoProducto.Text = "Ingredientes"
        m.CmbUnidadMedida.Text = "LIBRAS"
        m.RActivo.Checked = True
        m.TxtMinimo.Text = "1"
        m.TxtMaximo.Text = "9"
        Run(m, "BtnGuardar_Click")
        Assert.Contains("Registros Satisfactorio", Ui.Messages)
        Assert.Equal(1002, CInt(Ui.Scalar("SELECT Id_UnidadMedida FROM Catalogo_Productos WHERE CodigoInterno = @p0", "K" & U)))
        m.TxtProducto.Text = "OTRA CANELA " & U
        m.TxtCodigoInterno.Text = "K" & U
        Run(m, "BtnGuardar_Click")
        Assert.Contains("Codigo de producto ya existe, favor de verificar", Ui.Messages)
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Productos WHERE CodigoInterno = @p0", "K" & U)))
    End Sub

    <Fact>
    Public Sub ReportesDeMateriales_ValidanFechasTipoYFuente()
        Dim r = F.FrmMaterialIngredienteSalida
        r.Show()
        r.DTPFechaInicio.Value = Today.AddDays(1)
        r.DTPFechaFin.Value = Today
        Run(r, "BtnAceptar2_Click")
        Run(r, "BtnAceptar_Click")
        Assert.Equal(2, Ui.Messages.Where(Function(x) x = "Rango de fechas no válido.").Count())
        r.DTPFechaInicio.Value = Today
        Run(r, "BtnAceptar2_Click")
        Assert.Contains("Seleccionar tipo de salida.", Ui.Messages)
        r.CmbTipoSalida.Text = "TODO"
        Run(r, "BtnAceptar2_Click")
        Assert.Contains("Seleccionar Fuente.", Ui.Messages)

        Dim rp = F.FrmMaterialIngredienteReproceso
        rp.Show()
        Run(rp, "BtnAceptar_Click")
        Assert.Contains("Seleccionar año de la base de datos.", Ui.Messages)
    End Sub

    <Fact>
    Public Sub ReportePorFecha_CancelarCierra()
        Dim r = F.FrmReportePorFecha
        r.Show()
        Run(r, "BtnCancelar_Click")
        Assert.True(r.IsDisposed)
    End Sub
End Class
