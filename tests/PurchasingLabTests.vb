' Purchasing, fruit requirement, lab and maintenance (part g8): the forms are driven as their
' callers open them, and the results are read back from the database, the grids or the sheets.
Imports System.Reflection

Public Class PurchasingLabTests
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

    ''' <summary>Runs work on the next modal form of type T, then closes it.</summary>
    Private Shared Sub OnModal(Of T As Form)(work As Action(Of T))
        Ui.OnDialog = Sub(frm)
                          If TypeOf frm Is T Then
                              Ui.OnDialog = Nothing
                              work(DirectCast(frm, T))
                              frm.Close()
                          End If
                      End Sub
    End Sub

    ''' <summary>A formula with one presentation (8 ONZAS); returns the formula id.</summary>
    Private Function Formula() As Integer
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno) VALUES (@p0, 1002, @p1)", "GUACAMOLE " & U, "F" & U)
        Dim id = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Nombre_Formula = @p0", "GUACAMOLE " & U))
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 12, 100, 8, 5, @p1, @p2)", "VASO " & U, id, "P" & U)
        Return id
    End Function

    ' ---------------- Maintenance work orders ----------------

    ''' <summary>Creates an order through the list's Nuevo; returns its id.</summary>
    Private Function NuevaOrden(Optional entrega As Boolean = False) As Integer
        Dim lista = F.FrmListadoOrdenesMantenimiento
        lista.Show()
        Dim id As Integer
        OnModal(Of GalbeRen.FrmMantenimientoCorrectivo)(
            Sub(mc)
                mc.TxtSolicita.Text = "SOLICITA " & U
                mc.CmbDepartamento.Text = "MANTENIMIENTO"
                mc.TxtEquipo.Text = "BANDA " & U
                mc.TxtLugarCorrecion.Text = "LINEA 1"
                mc.TxtMotivoCorreccion.Text = "RUIDO"
                mc.ChkHabilitarEntrega.Checked = entrega
                mc.DTPFechaEntrega.Value = New Date(2025, 3, 7)
                mc.BtnGuardar.PerformClick()
                id = CInt(mc.TxtIDMantenimiento.Text)
            End Sub)
        lista.BtnNuevo.PerformClick()
        Return id
    End Function

    <Fact>
    Public Sub OrdenMantenimiento_NuevaSeGuardaConFolioYSaleEnLaLista()
        Dim folio = CInt(Ui.Scalar("SELECT Folio_MantenimientoCorrectivo FROM Folios")) + 1
        Dim id = NuevaOrden()
        Assert.True(id > 0)
        Assert.Equal(folio, CInt(Ui.Scalar("SELECT Folio_Mantenimiento FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id)))
        Assert.Equal(5, CInt(Ui.Scalar("SELECT Id_Departamento FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id)))
        Assert.Equal("INCOMPLETO", Ui.Scalar("SELECT Estatus FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id))
        Assert.Equal("", Ui.Scalar("SELECT Fecha_Entrega FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id))
        Assert.Equal(folio, CInt(Ui.Scalar("SELECT Folio_MantenimientoCorrectivo FROM Folios")))
        Assert.Contains("Orden de mantenimiento guardada", Ui.Messages)
        Dim grid = F.FrmListadoOrdenesMantenimiento.DGVListadoOrdenes
        Assert.Contains(grid.Rows.Cast(Of DataGridViewRow), Function(r) CInt(r.Cells(0).Value) = id AndAlso CStr(r.Cells(3).Value) = "SOLICITA " & U)
    End Sub

    <Fact>
    Public Sub OrdenMantenimiento_SinDatosObligatoriosNoGuardaNiAvisa()
        Dim antes = CInt(Ui.Scalar("SELECT count(*) FROM Mantenimiento_Correctivo"))
        F.FrmListadoOrdenesMantenimiento.Show()
        OnModal(Of GalbeRen.FrmMantenimientoCorrectivo)(
            Sub(mc)
                mc.TxtSolicita.Text = "SOLICITA " & U
                mc.CmbDepartamento.Text = "MANTENIMIENTO"
                mc.BtnGuardar.PerformClick()
            End Sub)
        F.FrmListadoOrdenesMantenimiento.BtnNuevo.PerformClick()
        Assert.Equal(antes, CInt(Ui.Scalar("SELECT count(*) FROM Mantenimiento_Correctivo")))
        Assert.Empty(Ui.Messages)
    End Sub

    <Fact>
    Public Sub OrdenMantenimiento_FechaOpcionalSeGuardaYSeRecargaAlEditar()
        Dim id = NuevaOrden(entrega:=True)
        Assert.Equal("2025-03-07", Ui.Scalar("SELECT Fecha_Entrega FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id))

        ' Double-click reopens it; Editar (OK) writes the new status and text.
        Ui.Watch(DialogResult.OK)
        Dim lista = F.FrmListadoOrdenesMantenimiento
        Dim fila = lista.DGVListadoOrdenes.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = id).Index
        lista.DGVListadoOrdenes.CurrentCell = lista.DGVListadoOrdenes(1, fila)
        Dim cargada As Boolean
        OnModal(Of GalbeRen.FrmMantenimientoCorrectivo)(
            Sub(mc)
                cargada = mc.ChkHabilitarEntrega.Checked AndAlso mc.DTPFechaEntrega.Enabled AndAlso mc.TxtEquipo.Text = "BANDA " & U
                mc.CmbEstatus.Text = "COMPLETO"
                mc.TxtObservaciones.Text = "LISTO " & U
                mc.BtnEditar.PerformClick()
            End Sub)
        Run(lista, "DGVListadoOrdenes_CellDoubleClick", New DataGridViewCellEventArgs(1, fila))
        Assert.True(cargada)
        Assert.Equal("COMPLETO", Ui.Scalar("SELECT Estatus FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id))
        Assert.Equal("LISTO " & U, Ui.Scalar("SELECT Observaciones FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id))
    End Sub

    <Fact>
    Public Sub OrdenMantenimiento_EliminarLaBorra()
        Dim id = NuevaOrden()
        Ui.Watch(DialogResult.OK)
        Dim lista = F.FrmListadoOrdenesMantenimiento
        Dim fila = lista.DGVListadoOrdenes.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = id).Index
        lista.DGVListadoOrdenes.CurrentCell = lista.DGVListadoOrdenes(1, fila)
        OnModal(Of GalbeRen.FrmMantenimientoCorrectivo)(Sub(mc) mc.BtnEliminar.PerformClick())
        Run(lista, "DGVListadoOrdenes_CellDoubleClick", New DataGridViewCellEventArgs(1, fila))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id)))
    End Sub

    ' ---------------- Fruit requirement ----------------

    ''' <summary>Saves a new requirement header from the listing's Nuevo; returns its folio.</summary>
    Private Function NuevoRequerimiento(lista As GalbeRen.FrmListadoRequerimientoDeFruta, Optional work As Action(Of GalbeRen.FrmRequerimientoDeFruta) = Nothing) As Integer
        Dim folio As Integer
        OnModal(Of GalbeRen.FrmRequerimientoDeFruta)(
            Sub(rf)
                rf.TxtNumeroPedido.Text = "A" & U
                rf.BtnGuardar.PerformClick()
                folio = CInt(rf.TxtFolioRequerimiento.Text)
                If work IsNot Nothing Then work(rf)
            End Sub)
        lista.BtnNuevo.PerformClick()
        Return folio
    End Function

    <Fact>
    Public Sub Requerimiento_GuardarCreaElFolioYLoListaLaPantalla()
        Dim lista = F.FrmListadoRequerimientoDeFruta
        lista.Show()
        Dim folio = NuevoRequerimiento(lista)
        Assert.True(folio > 0)
        Assert.Equal("A" & U, Ui.Scalar("SELECT NumerosPedidos FROM Requerimiento_Fruta WHERE Folio = @p0 AND Id_RequerimientoFruta = @p0", folio))
        Assert.Equal(folio, CInt(Ui.Scalar("SELECT Folio_RequerimientoFruta FROM Folios")))
        Assert.Equal("EDITAR", lista.StatusForm)
        Assert.Contains(lista.DGVListadoRequerimiento.Rows.Cast(Of DataGridViewRow), Function(r) CInt(r.Cells(0).Value) = folio AndAlso CStr(r.Cells(2).Value) = "A" & U)
    End Sub

    <Fact>
    Public Sub Requerimiento_SinPedidosAvisaFaltanDatos()
        Dim lista = F.FrmListadoRequerimientoDeFruta
        lista.Show()
        OnModal(Of GalbeRen.FrmRequerimientoDeFruta)(Sub(rf) rf.BtnGuardar.PerformClick())
        lista.BtnNuevo.PerformClick()
        Assert.Contains("Faltan datos por capturar", Ui.Messages)
    End Sub

    <Fact>
    Public Sub Requerimiento_FormulaDelBuscadorAgregaLineaYCaja()
        Dim idFormula = Formula()
        Dim lista = F.FrmListadoRequerimientoDeFruta
        lista.Show()
        Dim lineas, cajas As Integer
        Dim folio = NuevoRequerimiento(lista,
            Sub(rf)
                rf.BtnBuscarFormula.PerformClick()
                Dim b = F.FrmBuscar
                b.TxtBuscar.Text = "GUACAMOLE " & U
                Run(b, "TxtBuscar_TextChanged")
                b.Datos_Busqueda.CurrentCell = b.Datos_Busqueda(1, 0)
                Run(b, "Datos_Busqueda_DoubleClick")
                Assert.Equal(CStr(idFormula), rf.LbIdFormula.Text)
                rf.CmbDescripcion.SelectedIndex = 0
                rf.CmbPresentacion.SelectedIndex = 0
                rf.BtnAgregarFormula.PerformClick()
                lineas = rf.DGVRequerimientoDeFruta.Rows.Count
                ' The line is chosen by its presentation cell, then a box is added to it.
                Dim col = rf.DGVRequerimientoDeFruta.Columns("Presentacion").Index
                rf.DGVRequerimientoDeFruta.CurrentCell = rf.DGVRequerimientoDeFruta(col, 0)
                Run(rf, "DGVRequerimientoDeFruta_CellClick", New DataGridViewCellEventArgs(col, 0))
                rf.CmbCaja.SelectedIndex = 0
                rf.TxtCantidad.Text = "10"
                rf.BtnAgregarCaja.PerformClick()
                cajas = CInt(Ui.Scalar("SELECT count(*) FROM Caja_RequerimientoFruta C INNER JOIN Detalle_RequerimientoFruta D ON D.Id_DetalleRequerimientoFruta = C.Id_DetalleRequerimientoFruta WHERE D.Id_RequerimientoFruta = @p0", CInt(rf.TxtFolioRequerimiento.Text)))
            End Sub)
        Assert.Equal(1, lineas)
        Assert.Equal("8.0000 ONZAS", CStr(Ui.Scalar("SELECT Presentacion FROM Detalle_RequerimientoFruta WHERE Id_RequerimientoFruta = @p0 AND Id_Formula = @p1", folio, idFormula)).Replace(",", "."))
        Assert.Equal(1, cajas)
    End Sub

    ' ---------------- Lab ----------------

    <Fact>
    Public Sub Laboratorio_DiaDetalleLecturaYBaja()
        Formula()
        Dim lab = F.LAB_FisicoQuimico
        F.LAB_ListadoProduccion.Show()
        F.LAB_ListadoProduccion.BtnNuevo.PerformClick()
        lab.txtFirmeza.Text = "12.5"
        lab.txtTemperatura.Text = "20"
        lab.btnGuardarProduccion.PerformClick()
        Dim idProd = CInt(lab.lblIdProduccion.Text)
        Assert.Equal(12.5D, CDec(Ui.Scalar("SELECT FirmezaPromedio FROM LAB_Produccion WHERE IdProduccionLab = @p0", idProd)))

        lab.cmbPresentacion.SelectedValue = CInt(Ui.Scalar("SELECT Id_Presentacion FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0", "P" & U))
        lab.txtLote.Text = "501301"
        lab.txtRelacion.Text = "0"
        lab.btnAgregarDetalle.PerformClick()
        Assert.Equal(1, lab.DatosProduccion.Rows.Count)
        Dim idDet = CInt(Ui.Scalar("SELECT IdDetalleProduccion FROM LAB_DetalleProduccion WHERE IdProduccion = @p0", idProd))

        lab.DatosProduccion.CurrentCell = lab.DatosProduccion(1, 0)
        Run(lab, "DatosProduccion_CellDoubleClick", New DataGridViewCellEventArgs(1, 0))
        lab.txtPh.Text = "4.35"
        lab.btnGuardarPh.PerformClick()
        Assert.Equal(4.35D, CDec(Ui.Scalar("SELECT Valor FROM LAB_FisicoQuimico WHERE Id_DetallePresentacionProduccion = @p0 AND Tipo = 'PH'", idDet)))
        Assert.Equal(1, lab.dgvPh.Rows.Count)

        ' Eliminar hides the detail: it is flagged disabled and leaves the grid.
        lab.DatosProduccion.Rows(0).Selected = True
        lab.btnEliminarDetalle.PerformClick()
        Assert.True(CBool(Ui.Scalar("SELECT IsDisabled FROM LAB_DetalleProduccion WHERE IdDetalleProduccion = @p0", idDet)))
        Assert.Equal(0, lab.DatosProduccion.Rows.Count)
    End Sub

    <Fact>
    Public Sub Laboratorio_DetalleSinDiaPideElDia()
        F.LAB_ListadoProduccion.Show()
        F.LAB_ListadoProduccion.BtnNuevo.PerformClick()
        F.LAB_FisicoQuimico.btnAgregarDetalle.PerformClick()
        Assert.Contains("Seleccione un día de producción.", Ui.Messages)
    End Sub

End Class
