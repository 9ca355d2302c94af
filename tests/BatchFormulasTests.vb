' Batches, formulas and ingredient reports (part g4): the ingredient entry capture, the formula
' catalog, the old-model batch screen and the production waste list, driven through the real forms.
Imports System.Reflection

Public Class BatchFormulasTests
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

    Private Shared Sub Run(target As Object, handler As String, Optional e As EventArgs = Nothing)
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, New Object() {Nothing, If(e, EventArgs.Empty)})
    End Sub

    Private Function Producto(nombre As String) As Integer
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, CodigoInterno) VALUES (@p0, 'INGREDIENTES', 'INGREDIENTES', 1002, 'ACTIVO', @p1)", nombre, "C" & U)
        Return CInt(Ui.Scalar("SELECT MAX(Id_Producto) FROM Catalogo_Productos WHERE Nombre_Producto = @p0", nombre))
    End Function

    ''' <summary>Answers the next FrmBuscar by accepting the row whose column 1 reads texto.</summary>
    Private Sub PickInBuscar(texto As String)
        Ui.OnDialog = Sub(d)
                          Dim b = TryCast(d, GalbeRen.FrmBuscar)
                          If b Is Nothing Then Return
                          Dim fila = b.Datos_Busqueda.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = texto)
                          b.Datos_Busqueda.CurrentCell = fila.Cells(1)
                          Run(b, "Datos_Busqueda_DoubleClick")
                          If b.Visible Then b.Close()
                      End Sub
    End Sub

    <Fact>
    Public Sub EntradaDeAlmacen_AgregaYQuitaUnaLinea()
        Dim prod = "AJO " & U
        Dim id = Producto(prod)
        Dim ce = F.FrmCapturaEntrada
        ce.Show()
        ce.cmbalmacen.Text = "INGREDIENTES"
        Run(ce, "BtnGuardar_Click")
        Dim folio = CInt(ce.LblFolio.Text)
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Entradas WHERE Folio_Entrada = @p0 AND Almacen = 'INGREDIENTES'", folio)))
        Assert.True(ce.BtnAgregar.Enabled)

        PickInBuscar(prod)
        ce.BtnBuscarProducto.PerformClick()
        Assert.Equal(prod, ce.TxtProducto.Text)
        ce.TxtLote.Text = "L" & U
        ce.TxtSaco.Text = "3"
        ce.TxtCantidad.Text = "22.046"
        Run(ce, "BtnAgregar_Click")
        Assert.Equal(22.046D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Id_Producto = @p0 AND Lote = @p1", id, "L" & U)))
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Entradas DE INNER JOIN Existencias E ON E.Id_Existencia = DE.Id_Existencia WHERE DE.Folio_Entrada = @p0 AND DE.Id_Producto = @p1 AND DE.NoSaco = '3'", folio, id)))
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_EntradasDOS WHERE Folio_Entrada = @p0 AND Id_Producto = @p1", folio, id)))
        Assert.Equal(22.046D, CDec(Ui.Scalar("SELECT CantidadLBS FROM Movimientos_Inventario WHERE Referencia = @p0 AND Id_Producto = @p1", folio, id)))

        ' The same product and lot twice on one document is refused.
        ce.TxtProducto.Text = prod : ce.TxtLote.Text = "L" & U : ce.TxtCantidad.Text = "5"
        Run(ce, "BtnAgregar_Click")
        Assert.Contains("el producto ya esta en la lista", Ui.Messages)

        ' Quitar takes the stock back out and removes the line, its copy and its movement.
        Ui.Watch(DialogResult.OK)
        ce.Datos_CapturaEntrada.CurrentCell = ce.Datos_CapturaEntrada(0, 0)
        Run(ce, "BtnQuitar_Click")
        Assert.Equal(0D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Id_Producto = @p0", id)))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Entradas WHERE Folio_Entrada = @p0", folio)))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Movimientos_Inventario WHERE Referencia = @p0 AND Id_Producto = @p1", folio, id)))
    End Sub

    <Fact>
    Public Sub EntradaDeAlmacen_RechazaEncabezadoOLineaIncompletos()
        Dim ce = F.FrmCapturaEntrada
        ce.Show()
        Run(ce, "BtnGuardar_Click")
        Assert.Contains("informacion incompleta, verifica todos los campos", Ui.Messages)
        Assert.False(ce.BtnAgregar.Enabled)
        Run(ce, "BtnAgregar_Click")
        Assert.Contains("Informacion incompleta, favor de verificar", Ui.Messages)
    End Sub

    <Fact>
    Public Sub Formulas_GuardaAgregaComponenteYEliminaLaFormula()
        Dim prod = "CILANTRO " & U
        Producto(prod)
        Dim fm = F.FrmFormulas
        fm.Show()
        fm.TxtDescripcion.Text = "GUACAMOLE " & U
        fm.TxtCodigo.Text = "F" & U
        fm.CmbUnidadMedida.Text = CStr(Ui.Scalar("SELECT Unidad_Medida FROM Catalogo_UnidadMedida WHERE Id_UnidadMedida = 1002"))
        fm.TxtLbsMezcladora.Text = "400"
        fm.FechaEmision.Value = Today : fm.FechaActualizacion.Value = Today
        Run(fm, "BtnGuardar_Click")
        Dim idf = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Codigo_Interno = @p0", "F" & U))

        ' A second formula with that code is refused.
        fm.TxtDescripcion.Text = "OTRA " & U : fm.TxtCodigo.Text = "F" & U
        fm.CmbUnidadMedida.Text = CStr(Ui.Scalar("SELECT Unidad_Medida FROM Catalogo_UnidadMedida WHERE Id_UnidadMedida = 1002"))
        Run(fm, "BtnGuardar_Click")
        Assert.Contains("Esta Formula ya Existe", Ui.Messages)

        Dim fila = fm.Datos_Paquetes.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = idf)
        fm.Datos_Paquetes.CurrentCell = fila.Cells(1)
        Run(fm, "Datos_Paquetes_CellDoubleClick", New DataGridViewCellEventArgs(1, fila.Index))
        PickInBuscar(prod)
        fm.BtnBuscarProducto.PerformClick()
        fm.TxtCantidad.Text = "12.5"
        Run(fm, "BtnAgregar_Click_1")
        Assert.Equal(12.5D, CDec(Ui.Scalar("SELECT Cantidad_Producto FROM Detalle_Formulas WHERE Id_Formula = @p0", idf)))

        Ui.Watch(DialogResult.OK)
        Run(fm, "BtnEliminar_Click")
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Formulas WHERE Id_Formula = @p0", idf)))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Formulas WHERE Id_Formula = @p0", idf)))
    End Sub

    <Fact>
    Public Sub Formulas_SinSeleccionNoEliminaNinguna()
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno, EstatusLiberacion) VALUES (@p0, 1002, @p1, 0)", "SALSA " & U, "S" & U)
        Dim antes = CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Formulas"))
        Dim fm = F.FrmFormulas
        fm.Show()
        Run(fm, "BtnEliminar_Click")
        Assert.Contains("No se ha seleccionado registro para eliminar", Ui.Messages)
        Assert.Equal(antes, CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Formulas")))
    End Sub

    <Fact>
    Public Sub Batch_TomaFormulaYPresentacionDelBuscadorYGuarda()
        Dim prod = "LIMON " & U
        Dim idp = Producto(prod)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno, LbsMezcladora, EstatusLiberacion) VALUES (@p0, 1002, @p1, 300, 1)", "BATCH " & U, "B" & U)
        Dim idf = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Codigo_Interno = @p0", "B" & U))
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (@p0, @p1, 25)", idp, idf)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 16, 1002, @p1, @p2)", "BOLSA " & U, idf, "P" & U)

        F.FrmListadoLotes.Show()
        Run(F.FrmListadoLotes, "BtnNuevo_Click")
        Dim bt = F.FrmBatch
        Run(bt, "BtnNuevo_Click")
        PickInBuscar("BATCH " & U)
        bt.Button1.PerformClick()
        Assert.Equal("BATCH " & U, bt.TxtFormula.Text)
        PickInBuscar("BOLSA " & U)
        bt.Button3.PerformClick()
        Assert.Equal("P" & U, bt.TxtCodigo.Text)

        bt.TxtCapacidad.Text = "400"
        bt.Button2.PerformClick()
        Assert.Equal(prod, CStr(bt.Datos_Combo(0, 0).Value))
        Assert.Equal(100D, CDec(bt.Datos_Combo(2, 0).Value))
        Run(bt, "BtnGuardar_Click")
        Assert.Contains("Informacion guardada correctamente", Ui.Messages)
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Lotificacion WHERE Id_Presentacion = @p0 AND Id_Paquete = @p1", "P" & U, idf)))
        Assert.Equal(100D, CDec(Ui.Scalar("SELECT Libras_Necesarias FROM Lotificacion_Productos WHERE Id_Presentacion = @p0 AND Id_Producto = @p1", "P" & U, idp)))
    End Sub

    <Fact>
    Public Sub Mermas_ListaYQuitarDevuelveLaExistencia()
        Dim prod = "CEBOLLA " & U
        Dim id = Producto(prod)
        Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, ExistenciaKGS, Almacen) VALUES (@p0, @p1, 40, @p2, 18.144, 'PRODUCCION')", id, "M" & U, Today)
        Dim idEx = CInt(Ui.Scalar("SELECT Id_Existencia FROM Existencias WHERE Lote = @p0", "M" & U))
        Ui.Exec("INSERT INTO MermaProduccion (Fecha_Salida, Id_Producto, Producto, Lote, Saco, Libras, IExistencia) VALUES (@p0, @p1, @p2, @p3, '1', 10, @p4)", Today, id, prod, "M" & U, idEx)

        GalbeRen.Modulo.referencia = "MERMAPRODUCCION"
        Dim cp = F.FrmConsultasProduccion
        cp.Show()
        Dim fila = cp.Datos_Grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(3).Value) = "M" & U)
        cp.Datos_Grid.CurrentCell = fila.Cells(1)
        Ui.Watch(DialogResult.OK)
        Run(cp, "BtnQuitarFormula_Click")
        Assert.Equal(50D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Id_Existencia = @p0", idEx)))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM MermaProduccion WHERE Lote = @p0", "M" & U)))
    End Sub

    <Fact>
    Public Sub Reportes_AvisanSinDatosDeEntrada()
        ' FrmConsultaBatch warns when no lot was picked, before starting Excel.
        GalbeRen.Modulo.Reporte = "PREPARACIONINGREDIENTES"
        F.FrmConsultaBatch.Show()
        Run(F.FrmConsultaBatch, "BtnAceptar_Click")
        Assert.Contains("Selecciona primero un lote.", Ui.Messages)

        Dim ci = F.FrmReporteConsumoInternoIngredientes
        ci.Show()
        ci.MaskFInicio.Text = "10/02/2024" : ci.MaskFfin.Text = "01/02/2024"
        Run(ci, "BtnAceptar_Click")
        Assert.Contains("La fecha de inicio no puede ser mayor a la fecha final.", Ui.Messages)
    End Sub

    <Fact>
    Public Sub ReporteFormulas_ExportaCadaFormulaConSusComponentes()
        Dim prod = "TOMATE " & U
        Dim idp = Producto(prod)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno, EstatusLiberacion) VALUES (@p0, 1002, @p1, 1)", "PICO " & U, "R" & U)
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) SELECT @p0, Id_Formula, 40 FROM Catalogo_Formulas WHERE Codigo_Interno = @p1", idp, "R" & U)
        Dim rf = F.FrmreporteFormulas
        rf.Show()
        Run(rf, "BtnAceptar_Click")
        Assert.Contains("Reporte generado exitosamente", Ui.Messages)
        Dim hoja = Ui.ExcelSheet()
        Assert.Contains("PICO " & U, hoja)
        Assert.Contains(prod, hoja)
    End Sub
End Class
