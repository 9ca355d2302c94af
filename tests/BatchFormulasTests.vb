' Batches, formulas and ingredient reports: the ingredient entry capture, the formula
' catalog, the old-model batch screen and the production waste list, driven through the real forms.
Imports System.Reflection

Public Class BatchFormulasTests
    Implements IDisposable

    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    ''' <summary>
    ''' Eight upper-case hex characters cut from a new GUID. Every product, lot, formula and
    ''' presentation a test creates carries this suffix, so rows left by other tests never match its
    ''' queries. xUnit builds a fresh instance per test, so each test gets its own suffix.
    ''' </summary>
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()

    ''' <summary>
    ''' Ui.Watch runs before any form is touched. Later calls with DialogResult.OK re-arm it just
    ''' before steps that raise a confirmation box.
    ''' </summary>
    Public Sub New()
        Ui.Watch()
    End Sub

    ''' <summary>
    ''' Closes every form the test opened, so the default instances in F do not carry state into the
    ''' next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.CloseForms()
    End Sub

    ''' <summary>
    ''' Inserts an active ingredient measured in unit 1002 and returns its id. The internal code is
    ''' "C" plus the suffix. The id is read back as the highest Id_Producto with that name, so a
    ''' repeated name still yields the row just inserted.
    ''' </summary>
    Private Function Producto(nombre As String) As Integer
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, CodigoInterno) VALUES (@p0, 'INGREDIENTES', 'INGREDIENTES', 1002, 'ACTIVO', @p1)", nombre, "C" & U)
        Return CInt(Ui.Scalar("SELECT MAX(Id_Producto) FROM Catalogo_Productos WHERE Nombre_Producto = @p0", nombre))
    End Function

    ''' <summary>The formula catalog and its report read every formula's unit, dates and release flag, which
    ''' FrmFormulas always writes; rows other tests insert without them are completed first.</summary>
    Private Shared Sub FormulasCompletas()
        ' ISNULL keeps any value already present, and the WHERE clause limits the update to rows
        ' missing at least one of the five columns. Complete rows are left untouched, including
        ' the ones FrmFormulas writes.
        Ui.Exec("UPDATE Catalogo_Formulas SET Id_UnidadMedida = ISNULL(Id_UnidadMedida, 1002), Codigo_Interno = ISNULL(Codigo_Interno, ''), FechaEmision = ISNULL(FechaEmision, @p0), FechaActualizacion = ISNULL(FechaActualizacion, @p0), EstatusLiberacion = ISNULL(EstatusLiberacion, 0) WHERE Id_UnidadMedida IS NULL OR Codigo_Interno IS NULL OR FechaEmision IS NULL OR FechaActualizacion IS NULL OR EstatusLiberacion IS NULL", Today)
    End Sub

    ''' <summary>Clicks boton and accepts, in the FrmBuscar it opens (modal or not), the row whose column 1 reads
    ''' texto. The window activations of forms and message boxes shown just before are let through first (a
    ''' late one deactivates FrmBuscar, which then closes itself).</summary>
    Private Sub PickInBuscar(texto As String, boton As Button)
        ' Hands the button's PerformClick to the Action overload, so button-opened and
        ' event-opened searches share one picking routine.
        PickInBuscar(texto, AddressOf boton.PerformClick)
    End Sub

    Private Sub PickInBuscar(texto As String, abrir As Action)
        ' The picker matches on column 1 of Datos_Busqueda. First throws if no row reads texto, so
        ' a missing candidate fails the test here instead of later. After the double-click accepts
        ' the row, the window is closed only if it is still visible.
        Dim elige = Sub(d As Form)
                        Dim b = TryCast(d, GalbeRen.FrmBuscar)
                        If b Is Nothing Then Return
                        Dim fila = b.Datos_Busqueda.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = texto)
                        b.Datos_Busqueda.CurrentCell = fila.Cells(1)
                        Run(b, "Datos_Busqueda_DoubleClick")
                        If b.Visible Then b.Close()
                    End Sub
        ' Registered before the search opens, so a modal FrmBuscar is handled while abrir is still
        ' blocked inside ShowDialog.
        Ui.OnDialog = elige
        ' Pump runs before abrir so that activations still queued from earlier forms or message
        ' boxes are spent first and cannot deactivate the search window once it is up.
        Ui.Pump()
        abrir()
        ' A modeless FrmBuscar has returned control by this point, so the first visible one is
        ' picked directly. If the modal path already closed its window, nothing is visible and
        ' this step does nothing.
        Dim abierto = Application.OpenForms.OfType(Of GalbeRen.FrmBuscar).FirstOrDefault(Function(x) x.Visible)
        If abierto IsNot Nothing Then elige(abierto)
    End Sub

    ''' <summary>The cells of the first sheet row whose cell at columna reads texto.</summary>
    Private Shared Function FilaDeHoja(hoja As String, columna As Integer, texto As String) As String()
        ' Lines are split on LF, and a trailing CR is trimmed before splitting on tabs, so both
        ' line-ending styles give the same cells. The length check skips short rows. For example,
        ' with columna 8, a row of only five cells is never compared. First throws when no row
        ' matches.
        Return hoja.Split(ChrW(10)).Select(Function(l) l.TrimEnd(ChrW(13)).Split(ChrW(9))).First(Function(c) c.Length > columna AndAlso c(columna) = texto)
    End Function

    <Fact>
    Public Sub EntradaDeAlmacen_AgregaYQuitaUnaLinea()
        ' The product is new to this test, so its existence and movement rows can be counted
        ' without filtering out anyone else's.
        Dim prod = "AJO " & U
        Dim id = Producto(prod)
        Dim ce = F.FrmCapturaEntrada
        ce.Show()
        Ui.Pump()
        ce.TxtConcepto.Text = "COMPRA " & U
        ce.cmbalmacen.Text = "INGREDIENTES"
        ' Saving the header assigns the document folio shown in LblFolio. Lines can be added only
        ' after this, which is why BtnAgregar is checked to be enabled.
        Run(ce, "BtnGuardar_Click")
        Dim folio = CInt(ce.LblFolio.Text)
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Entradas WHERE Folio_Entrada = @p0 AND Almacen = 'INGREDIENTES'", folio)))
        Assert.True(ce.BtnAgregar.Enabled)

        PickInBuscar(prod, ce.BtnBuscarProducto)
        Assert.Equal(prod, ce.TxtProducto.Text)
        ce.TxtLote.Text = "L" & U
        ce.TxtSaco.Text = "3"
        ce.TxtCantidad.Text = "22.046"
        Run(ce, "BtnAgregar_Click")
        ' The 22.046 typed in TxtCantidad shows up unchanged in four places: as the lot's
        ' existence, in a detail row tied to that existence and sack 3, in the second detail
        ' table, and as the pound quantity of the inventory movement referenced by the folio.
        Assert.Equal(22.046D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Id_Producto = @p0 AND Lote = @p1", id, "L" & U)))
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Entradas DE INNER JOIN Existencias E ON E.Id_Existencia = DE.Id_Existencia WHERE DE.Folio_Entrada = @p0 AND DE.Id_Producto = @p1 AND DE.NoSaco = '3'", folio, id)))
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_EntradasDOS WHERE Folio_Entrada = @p0 AND Id_Producto = @p1", folio, id)))
        Assert.Equal(22.046D, CDec(Ui.Scalar("SELECT CantidadLBS FROM Movimientos_Inventario WHERE Referencia = @p0 AND Id_Producto = @p1", folio, id)))

        ' The same product and lot twice on one document is refused.
        ce.TxtProducto.Text = prod : ce.TxtLote.Text = "L" & U : ce.TxtCantidad.Text = "5"
        ' Only the quantity differs from the line already on the grid. The product and the lot
        ' match it, and that match is what triggers the refusal.
        Run(ce, "BtnAgregar_Click")
        Assert.Contains("el producto ya esta en la lista", Ui.Messages)

        ' Quitar takes the stock back out and removes the line, its copy and its movement.
        Ui.Watch(DialogResult.OK)
        ' Quitar works on the grid's current row, so the only line (column 0, row 0) is selected
        ' first.
        ce.Datos_CapturaEntrada.CurrentCell = ce.Datos_CapturaEntrada(0, 0)
        Run(ce, "BtnQuitar_Click")
        ' Existence is filtered by product alone, which is enough because this product has only
        ' the one lot. Removing the 22.046 lb that were entered brings it back to 0.
        Assert.Equal(0D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Id_Producto = @p0", id)))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Entradas WHERE Folio_Entrada = @p0", folio)))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Movimientos_Inventario WHERE Referencia = @p0 AND Id_Producto = @p1", folio, id)))
    End Sub

    <Fact>
    Public Sub EntradaDeAlmacen_RechazaEncabezadoOLineaIncompletos()
        Dim ce = F.FrmCapturaEntrada
        ce.Show()
        Ui.Pump()
        ' Nothing has been typed into the freshly shown form, so the header save is refused and
        ' BtnAgregar stays disabled. Calling Agregar directly then hits the line check as well.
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
        FormulasCompletas()
        Dim fm = F.FrmFormulas
        fm.Show()
        Ui.Pump()
        fm.TxtDescripcion.Text = "GUACAMOLE " & U
        fm.TxtCodigo.Text = "F" & U
        ' The unit text is read from the catalogue for id 1002, so the combo is given a value that
        ' exists in it rather than a hard-coded name.
        fm.CmbUnidadMedida.Text = CStr(Ui.Scalar("SELECT Unidad_Medida FROM Catalogo_UnidadMedida WHERE Id_UnidadMedida = 1002"))
        fm.TxtLbsMezcladora.Text = "400"
        fm.FechaEmision.Value = Today : fm.FechaActualizacion.Value = Today
        Run(fm, "BtnGuardar_Click")
        ' The new formula is found by its unique code "F" plus the suffix. Its id drives every
        ' later lookup in the grid and the detail table.
        Dim idf = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Codigo_Interno = @p0", "F" & U))

        ' A second formula with that code is refused.
        fm.TxtDescripcion.Text = "OTRA " & U : fm.TxtCodigo.Text = "F" & U
        ' The description changes but the code stays the same, so the duplicate check must key on
        ' the code to produce "Esta Formula ya Existe".
        fm.CmbUnidadMedida.Text = CStr(Ui.Scalar("SELECT Unidad_Medida FROM Catalogo_UnidadMedida WHERE Id_UnidadMedida = 1002"))
        Run(fm, "BtnGuardar_Click")
        Assert.Contains("Esta Formula ya Existe", Ui.Messages)

        ' Column 0 of Datos_Paquetes holds the formula id. Double-clicking that row loads the
        ' formula into the form, so the component added next belongs to idf.
        Dim fila = fm.Datos_Paquetes.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = idf)
        fm.Datos_Paquetes.CurrentCell = fila.Cells(1)
        Run(fm, "Datos_Paquetes_CellDoubleClick", New DataGridViewCellEventArgs(1, fila.Index))
        PickInBuscar(prod, fm.BtnBuscarProducto)
        fm.TxtCantidad.Text = "12.5"
        ' The handler name ends in _1, and it is invoked under that exact name. The 12.5 typed is
        ' stored as the component quantity.
        Run(fm, "BtnAgregar_Click_1")
        Assert.Equal(12.5D, CDec(Ui.Scalar("SELECT Cantidad_Producto FROM Detalle_Formulas WHERE Id_Formula = @p0", idf)))

        ' Excel exports the selected formula with its component.
        Run(fm, "BtnExcel_Click")
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("REPORTE")
        Assert.Contains("GUACAMOLE " & U, hoja)
        Assert.Contains(prod, hoja)

        Ui.Watch(DialogResult.OK)
        ' Eliminar removes the formula and also its components, which is why both tables are
        ' counted for idf.
        Run(fm, "BtnEliminar_Click")
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Formulas WHERE Id_Formula = @p0", idf)))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Formulas WHERE Id_Formula = @p0", idf)))
    End Sub

    <Fact>
    Public Sub Formulas_SinSeleccionNoEliminaNinguna()
        ' One complete formula is inserted so the grid cannot be empty. The refusal therefore
        ' comes from having no selection, not from a missing row.
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno, FechaEmision, FechaActualizacion, EstatusLiberacion) VALUES (@p0, 1002, @p1, @p2, @p2, 0)", "SALSA " & U, "S" & U, Today)
        FormulasCompletas()
        ' The whole-table count before and after catches any deletion, not only one of this test's
        ' rows.
        Dim antes = CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Formulas"))
        Dim fm = F.FrmFormulas
        fm.Show()
        Ui.Pump()
        Run(fm, "BtnEliminar_Click")
        Assert.Contains("No se ha seleccionado registro para eliminar", Ui.Messages)
        Assert.Equal(antes, CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Formulas")))
    End Sub

    <Fact>
    Public Sub Batch_TomaFormulaYPresentacionDelBuscadorGuardaYDistribuyeLotes()
        Dim prod = "LIMON " & U
        Dim idp = Producto(prod)
        ' A 150 lb lot of the ingredient comes in through the entry capture.
        Dim ce = F.FrmCapturaEntrada
        ce.Show()
        ' The lot goes into the PRODUCCION warehouse, where Distribuir later draws it from. Values
        ' are set straight on the controls, without a pump after Show.
        ce.TxtConcepto.Text = "COMPRA " & U : ce.cmbalmacen.Text = "PRODUCCION"
        Run(ce, "BtnGuardar_Click")
        ce.TxtProducto.Text = prod : ce.TxtLote.Text = "L" & U : ce.TxtCantidad.Text = "150"
        Run(ce, "BtnAgregar_Click")
        ce.Close()
        ' The formula is released (EstatusLiberacion 1) and has a 300 lb mixer size. Its single
        ' component is the lemon at 25, and its presentation code is "P" plus the suffix.
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno, FechaEmision, FechaActualizacion, LbsMezcladora, EstatusLiberacion) VALUES (@p0, 1002, @p1, @p2, @p2, 300, 1)", "BATCH " & U, "B" & U, Today)
        Dim idf = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Codigo_Interno = @p0", "B" & U))
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (@p0, @p1, 25)", idp, idf)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 16, 1002, @p1, @p2)", "BOLSA " & U, idf, "P" & U)

        F.FrmListadoLotes.Show()
        Ui.Pump()
        ' FrmBatch is reached through the lot list's Nuevo, the same path a user takes, and then
        ' reset with its own Nuevo before any picks.
        Run(F.FrmListadoLotes, "BtnNuevo_Click")
        Ui.Pump()
        Dim bt = F.FrmBatch
        Run(bt, "BtnNuevo_Click")
        PickInBuscar("BATCH " & U, bt.Button1)
        Assert.Equal("BATCH " & U, bt.TxtFormula.Text)
        ' Picking the presentation by its description fills TxtCodigo with its code, which the
        ' following assertion checks.
        PickInBuscar("BOLSA " & U, bt.Button3)
        Assert.Equal("P" & U, bt.TxtCodigo.Text)

        bt.TxtCapacidad.Text = "400"
        ' With a capacity of 400, the component's 25 gives 400 × 25 / 100 = 100 lb needed. That
        ' figure appears in grid column 2 and, after saving, in Libras_Necesarias.
        bt.Button2.PerformClick()
        Assert.Equal(prod, CStr(bt.Datos_Combo(0, 0).Value))
        Assert.Equal(100D, CDec(bt.Datos_Combo(2, 0).Value))
        Run(bt, "BtnGuardar_Click")
        Assert.Contains("Informacion guardada correctamente", Ui.Messages)
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Lotificacion WHERE Id_Presentacion = @p0 AND Id_Paquete = @p1", "P" & U, idf)))
        Assert.Equal(100D, CDec(Ui.Scalar("SELECT Libras_Necesarias FROM Lotificacion_Productos WHERE Id_Presentacion = @p0 AND Id_Producto = @p1", "P" & U, idp)))

        ' Distribuir draws the 100 lb from the lot and marks the batch fully covered.
        Run(bt, "BtnDistribuir_Click")
        Assert.Equal("L" & U, CStr(bt.Datos_Combo(3, 0).Value))
        Assert.Equal(100D, CDec(Ui.Scalar("SELECT Libras_descargadas FROM Detalle_LotificacionProductos WHERE Id_Presentacion = @p0 AND Id_Lote = @p1", "P" & U, "L" & U)))
        Assert.Equal(100D, CDec(Ui.Scalar("SELECT Libras_Proceso FROM Lotificacion_Productos WHERE Id_Presentacion = @p0 AND Id_Producto = @p1", "P" & U, idp)))
        Assert.Equal(50D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Id_Producto = @p0 AND Lote = @p1", idp, "L" & U)))
        Assert.Equal(1, CInt(Ui.Scalar("SELECT Estatus FROM Lotificacion WHERE Id_Presentacion = @p0", "P" & U)))

        ' Undo, with a second lot picked into the row after Distribuir (so never drawn): only the drawn lot gets its pounds back.
        Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, Almacen) VALUES (@p0, @p1, 40, @p2, 'PRODUCCION')", idp, "K" & U, Today)
        bt.Datos_Combo.CurrentCell = bt.Datos_Combo(3, 0)
        PickInBuscar("K" & U, Sub() Run(bt, "Datos_Combo_CellDoubleClick", New DataGridViewCellEventArgs(3, 0)))
        Run(bt, "BtnEliminarDist_Click")
        ' After the undo, lot L is back to 150 (50 + 100) and K stays at 40. This shows that only
        ' the recorded discharge is reversed, not whatever lot the grid currently names.
        Assert.Equal({150D, 40D}, {"L", "K"}.Select(Function(l) CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Id_Producto = @p0 AND Lote = @p1", idp, l & U))).ToArray())
        Assert.Equal(0D, CDec(Ui.Scalar("SELECT Libras_Proceso FROM Lotificacion_Productos WHERE Id_Presentacion = @p0 AND Id_Producto = @p1", "P" & U, idp)))
    End Sub

    ' The lot list's double-click: with no lot listed it opens nothing; on a lot whose batch is loaded it shows that
    ' batch's reprocess history once, for the batch's own presentation, also after the list was read again.
    <Fact>
    Public Sub ListadoLotes_DobleClicSinLotesYElHistorialDeReprocesoUnaVez()
        Dim idp = Producto("NARANJA " & U)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno, FechaEmision, FechaActualizacion, LbsMezcladora, EstatusLiberacion) VALUES (@p0, 1002, @p1, @p2, @p2, 300, 1)", "BATCH " & U, "B" & U, Today)
        Dim idf = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Codigo_Interno = @p0", "B" & U))
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 16, 1002, @p1, @p2), (@p3, 16, 1002, @p1, @p4)", "BOLSA " & U, idf, "P" & U, "CAJA " & U, "O" & U)
        ' Two batches of today as FrmBatch saves them; the other presentation's is listed last.
        Dim lote = (Today.Year Mod 10) & Today.DayOfYear.ToString("000") & "01"
        ' Both batches share the number, formula and day and differ only in presentation. Only the
        ' "P" presentation gets an ingredient row, so loading it must show exactly one grid row.
        Ui.Exec("INSERT INTO Lotificacion (Id_Batch, Id_Paquete, Fecha_Lotificacion, Cantidad_Batch, Fecha_Caducidad, Estatus, Estatus_Pedido, Id_Presentacion, Hora_Inicio, Hora_Fin, Id_LotificacionProceso) VALUES (@p0, @p1, @p2, 400, @p2, 0, 0, @p3, '08:00:00', '09:00:00', 0), (@p0, @p1, @p2, 400, @p2, 0, 0, @p4, '08:00:00', '09:00:00', 0)", lote, idf, Today, "P" & U, "O" & U)
        Ui.Exec("INSERT INTO Lotificacion_Productos (Id_Batch, Id_Producto, Libras_Necesarias, Libras_Proceso, Libras_Faltantes, Id_Presentacion) VALUES (@p0, @p1, 100, 0, 100, @p2)", lote, idp, "P" & U)
        ' Each call adds one reprocess record for the "P" presentation of this batch, under the
        ' folio given.
        Dim reproceso = Sub(folio As String) Ui.Exec("INSERT INTO Reproceso_Batch (Id_Reproceso, Id_Batch, Codigo_Presentacion, Id_BatchReprocesado, Codigo_PresentacionReprocesado, Libras, Id_PresentacionProduccion, Piezas) VALUES (1, @p0, @p1, @p2, @p1, 12, 0, 0)", lote, "P" & U, folio)
        reproceso("900001")

        Dim ll = F.FrmListadoLotes
        ll.Show()
        Ui.Pump()
        Dim g = ll.Datos_Lotes
        Dim dobleClic = Sub() Ui.Raise(g, "OnDoubleClick")
        ' A range far in the past lists no lots. The double-click must then leave FrmBatch hidden
        ' instead of failing on an empty grid.
        ll.MaskFInicio.Text = "01/01/2000" : ll.MaskFfin.Text = "02/01/2000"
        ll.consulta_lotes()
        Assert.Equal(0, g.RowCount)
        dobleClic()
        Assert.False(F.FrmBatch.Visible)

        ll.MaskFInicio.Text = Format(Today, "dd/MM/yyyy") : ll.MaskFfin.Text = Format(Today, "dd/MM/yyyy")
        ll.consulta_lotes()
        ' The row is chosen by the presentation code in column 1, because both lots share the
        ' batch number.
        Dim elige = Sub() g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "P" & U).Cells(0)
        Dim historial = Function() F.FrmBatch.Datos_Reproceso.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
        elige()
        dobleClic()
        Assert.Equal("P" & U, F.FrmBatch.TxtCodigo.Text)
        Assert.Equal(1, F.FrmBatch.Datos_Combo.RowCount)
        Assert.Equal({"900001"}, historial())
        ' A second double-click on the same lot must not append the history again, so it still
        ' lists one folio.
        elige()
        dobleClic()
        Assert.Equal({"900001"}, historial())
        reproceso("900002")
        ' The list is read again after the second reprocess is added. The next double-click must
        ' show both folios in order, with neither repeated.
        ll.consulta_lotes()
        elige()
        dobleClic()
        Assert.Equal({"900001", "900002"}, historial())
    End Sub

    <Fact>
    Public Sub Batch_ElLoteDelBuscadorLlenaElSiguientePardeLaFila()
        Dim prod = "PAPA " & U
        Dim idp = Producto(prod)
        Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, Almacen) VALUES (@p0, @p1, 80, @p2, 'PRODUCCION')", idp, "K" & U, Today)
        Dim bt = F.FrmBatch
        bt.Show()
        Ui.Pump()
        ' The row is written straight into the grid: product, percentage, then 100 lb needed.
        ' Column 3 is the first lot cell.
        bt.Datos_Combo.Rows.Add(prod, "25 %", 100)
        bt.Datos_Combo.CurrentCell = bt.Datos_Combo(3, 0)
        ' Double-clicking the ingredient lists its stock lots; the pick fills lot 1, a second pick lot 2.
        PickInBuscar("K" & U, Sub() Run(bt, "Datos_Combo_CellDoubleClick", New DataGridViewCellEventArgs(3, 0)))
        Assert.Equal("K" & U, CStr(bt.Datos_Combo(3, 0).Value))
        Assert.Equal(80D, CDec(bt.Datos_Combo(4, 0).Value))
        PickInBuscar("K" & U, Sub() Run(bt, "Datos_Combo_CellDoubleClick", New DataGridViewCellEventArgs(3, 0)))
        Assert.Equal("K" & U, CStr(bt.Datos_Combo(5, 0).Value))
    End Sub

    ' The mixer's avocado bin search, narrowed by typing a lot: the bins keep the columns of the first list, so the
    ' pick takes the bin and its ripe pounds.
    <Fact>
    Public Sub LotesAguacate_AlEscribirElLoteLaBusquedaConservaLasColumnas()
        ' Random.Next excludes its upper bound, so the run folio lies between 1000000 and 8999999.
        Dim corrida = New Random().Next(1000000, 9000000)
        Ui.Exec("INSERT INTO Detalle_CorridaLote (Folio_Corrida, Id_Lote, Lote) VALUES (@p0, 1, @p1)", corrida, "LA" & U)
        Ui.Exec("INSERT INTO Detalle_BinCorrida (Id_Corrida, Id_Lote, Bin, LbsMaduros, Hora_IniVaciado, Hora_FinVaciado) VALUES (@p0, 1, @p1, 1000, @p2, @p3)", corrida, "BIN" & U, Today.AddHours(8), Today.AddHours(9))
        ' The run folio is placed on FrmProduccionEnvasado's label before the search. The bin
        ' inserted for this run carries 1000 ripe pounds.
        F.FrmProduccionEnvasado.LblFoliodestupado.Text = CStr(corrida)
        Dim m = F.FrmLotesAguacateMezcladora
        m.TxtRendimiento.Text = "90"
        Ui.InDialog(Of GalbeRen.FrmBuscar)(Sub() Run(m, "BtnBuscar_Click"),
            Sub(b)
                b.TxtBuscar.Text = "LA" & U
                ' After the lot filter is typed, column 5 must still hold the start time of
                ' emptying. This shows that the narrowed list kept the first list's column layout.
                Assert.Equal(Today.AddHours(8), CDate(b.Datos_Busqueda(5, 0).Value))
                b.Datos_Busqueda.CurrentCell = b.Datos_Busqueda(1, 0)
                Run(b, "Datos_Busqueda_DoubleClick")
            End Sub)
        Assert.Equal("BIN" & U, m.TxtBin.Text)
        ' With a yield of 90, the 1000 ripe pounds give 1000 × 90 / 100 = 900.
        Assert.Equal(900D, CDec(m.TxtRendLibras.Text))
    End Sub

    <Fact>
    Public Sub Mermas_ListaYQuitarDevuelveLaExistencia()
        Dim prod = "CEBOLLA " & U
        Dim id = Producto(prod)
        ' The lot holds 40 lb. The waste record of 10 lb points back to this existence through
        ' IExistencia, which is the row Quitar credits.
        Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, ExistenciaKGS, Almacen) VALUES (@p0, @p1, 40, @p2, 18.144, 'PRODUCCION')", id, "M" & U, Today)
        Dim idEx = CInt(Ui.Scalar("SELECT Id_Existencia FROM Existencias WHERE Lote = @p0", "M" & U))
        Ui.Exec("INSERT INTO MermaProduccion (Fecha_Salida, Id_Producto, Producto, Lote, Saco, Libras, IExistencia) VALUES (@p0, @p1, @p2, @p3, '1', 10, @p4)", Today, id, prod, "M" & U, idEx)

        ' Modulo.referencia is set before the form is shown, which selects the production-waste
        ' listing in FrmConsultasProduccion. The row is then found by its lot in column 3.
        GalbeRen.Modulo.referencia = "MERMAPRODUCCION"
        Dim cp = F.FrmConsultasProduccion
        cp.Show()
        Ui.Pump()
        Dim fila = cp.Datos_Grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(3).Value) = "M" & U)
        cp.Datos_Grid.CurrentCell = fila.Cells(1)
        Ui.Watch(DialogResult.OK)
        Run(cp, "BtnQuitarFormula_Click")
        ' Removing the 10 lb waste line returns it to the lot: 40 + 10 = 50.
        Assert.Equal(50D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Id_Existencia = @p0", idEx)))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM MermaProduccion WHERE Lote = @p0", "M" & U)))
    End Sub

    <Fact>
    Public Sub Reportes_AvisanSinDatosDeEntrada()
        ' FrmConsultaBatch warns when no lot was picked, before starting Excel.
        GalbeRen.Modulo.Reporte = "PREPARACIONINGREDIENTES"
        F.FrmConsultaBatch.Show()
        Ui.Pump()
        Run(F.FrmConsultaBatch, "BtnAceptar_Click")
        Assert.Contains("Selecciona primero un lote.", Ui.Messages)

        Dim ci = F.FrmReporteConsumoInternoIngredientes
        ci.Show()
        Ui.Pump()
        ' The dates are day-first, so the start is the 10th and the end the 1st of the same month.
        ' That inverted range must be rejected.
        ci.MaskFInicio.Text = "10/02/2024" : ci.MaskFfin.Text = "01/02/2024"
        Run(ci, "BtnAceptar_Click")
        Assert.Contains("La fecha de inicio no puede ser mayor a la fecha final.", Ui.Messages)
    End Sub

    <Fact>
    Public Sub ConsumoInterno_IngredienteSinNombreNoDetieneElReporte()
        ' The day is spread over about 3000 days from 2040, according to the suffix's hash, so the
        ' range is unlikely to contain anyone else's internal-consumption rows. The row itself has
        ' product id 0 and a null name.
        Dim fecha = New Date(2040, 1, 1).AddDays(Math.Abs(U.GetHashCode()) Mod 3000)
        Ui.Exec("INSERT INTO TraspasosImD (Fecha_Salida, Id_Producto, Producto, Lote, Saco, Libras, IExistencia) VALUES (@p0, 0, NULL, @p1, '1', 5, 0)", fecha, "L" & U)
        Dim ci = F.FrmReporteConsumoInternoIngredientes
        ci.Show()
        Ui.Pump()
        ci.MaskFInicio.Text = Format(fecha, "dd/MM/yyyy") : ci.MaskFfin.Text = Format(fecha, "dd/MM/yyyy")
        ci.BtnAceptar.PerformClick()
        Ui.Pump()
        ' The report must still reach the CONSUMO sheet and list the lot, even though the
        ' ingredient has no name.
        Assert.Contains("L" & U, Ui.ExcelSheet("CONSUMO"))
    End Sub

    <Fact>
    Public Sub PreparacionDeIngredientes_ImprimeSoloLosCodigosDeSuMezcladora()
        ' A mixer batch packed under one presentation code.
        Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion (Id_Produccion, Id_Formula, Formula, Codigo_Presentacion, Presentacion, No_Batch, Libras_Batch, Fecha_Produccion) VALUES (0, 0, @p0, @p1, '16 ONZAS', @p2, 500, @p3)", "PICO " & U, "P" & U, "B" & U, Today)
        ' The id of the mixer row just inserted is what the report receives as
        ' Modulo.referenciaInteger. The packaging lot and its detail are tied to it, so "E" plus
        ' the suffix is the only code of this mixer.
        Dim mezcladora = CInt(Ui.Scalar("SELECT MAX(Id_DetallePresentacionProduccion) FROM Detalle_PresentacionesProduccion WHERE No_Batch = @p0", "B" & U))
        Ui.Exec("INSERT INTO Envazado_Lotes (Id_PresentacionProduccion, Presentacion) VALUES (@p0, '16 ONZAS')", mezcladora)
        Ui.Exec("INSERT INTO Detalle_Envasado (Id_Envasado, Codigo_Presentacion, Pzas_Empacadas) SELECT Id_Envasado, @p1, 10 FROM Envazado_Lotes WHERE Id_PresentacionProduccion = @p0", mezcladora, "E" & U)
        GalbeRen.Modulo.Reporte = "PREPARACIONINGREDIENTES"
        GalbeRen.Modulo.referenciaInteger = mezcladora
        F.FrmConsultaBatch.Show()
        Ui.Pump()
        ' The same sheet printed twice in one session.
        For vez = 1 To 2
            ' The lot text is rewritten on each pass in the form "id- formula- batch", and the
            ' report runs twice in the same session.
            F.FrmConsultaBatch.TxtLote.Text = mezcladora & "- PICO " & U & "- B" & U
            Run(F.FrmConsultaBatch, "BtnAceptar_Click")
            Ui.Pump()
        Next
        Dim hoja = Ui.ExcelSheet("PREPARACI")
        ' The code must appear once followed by ", ", but never twice in a row. Codes from the
        ' first print must not pile onto the second.
        Assert.Contains("E" & U & ", ", hoja)
        Assert.DoesNotContain("E" & U & ", E" & U, hoja)
    End Sub

    <Fact>
    Public Sub AjusteIngredientesMezcladoras_SinMezcladorasConservaLosEncabezados()
        ' A run saved on a day with no mixer batch added to it.
        Dim dia = New Date(2001, 1, 10)
        ' The folio is the current time as HHmmssf, at most seven digits, so it fits in an Integer
        ' and differs between runs. The production on that day has no mixer batches.
        Ui.Exec("INSERT INTO Produccion (Folio_Produccion, Fecha_Produccion, Estatus_Paletizado, Tipo_Proceso) VALUES (@p0, @p1, 'SIN PROCESAR', 'PRODUCCION')", CInt(Date.Now.ToString("HHmmssf")), dia)
        Dim aj = F.FrmAjusteIngredientesMezcladoras
        aj.Show()
        Ui.Pump()
        aj.DTPFechaInicio.Value = dia
        aj.DTPFechaFin.Value = dia
        Run(aj, "BtnAceptar_Click")
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("TOTAL INGREDIENTES")
        ' With no mixer rows, the sheet must still carry its headers and contain no #N/A from
        ' lookups over empty ranges.
        Assert.Contains("Total Libras Necesarias", hoja)
        Assert.DoesNotContain("#N/A", hoja)
    End Sub

    <Fact>
    Public Sub Reportes_DiaDeProduccionAvisaFechaMalaYNoAceptaSinFilas()
        ' The mixer report's day picker: Enter on an impossible end date is reported, and Aceptar on a range
        ' with no production leaves the picker open with nothing picked.
        GalbeRen.Modulo.Reporte = "LLENADOMEZCLADORA"
        Dim rl = F.ReporteLlenadoMezcladoras
        rl.Show()
        Ui.Pump()
        ' Enter is raised on the masked box itself, the way a user would confirm a date.
        Dim enter = Sub(m As MaskedTextBox) Ui.Raise(m, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Ui.InDialog(Of GalbeRen.FrmConsultaProduccionDiaria)(AddressOf rl.BtnConsMaterial.PerformClick,
                                                             Sub(d)
                                                                 ' The 31st of February does not exist, so Enter must
                                                                 ' report "Fecha no válida".
                                                                 d.MaskFfin.Text = "31/02/2024"
                                                                 enter(d.MaskFfin)
                                                                 Assert.Contains("Fecha no válida", Ui.Messages)
                                                                 d.MaskFInicio.Text = "01/01/1991" : d.MaskFfin.Text = "02/01/1991"
                                                                 enter(d.MaskFfin)
                                                                 Assert.Equal(0, d.Datos_Lotes.RowCount)
                                                                 ' A range with no production gives an empty list.
                                                                 ' Aceptar must then leave the picker open, and
                                                                 ' TxtLote on the report stays empty.
                                                                 d.BtnAceptar.PerformClick()
                                                                 Assert.True(d.Visible)
                                                             End Sub)
        Assert.Equal("", rl.TxtLote.Text)
    End Sub

    <Fact>
    Public Sub ReporteFormulas_ExportaCadaFormulaConSusComponentes()
        Dim prod = "TOMATE " & U
        Dim idp = Producto(prod)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno, FechaEmision, FechaActualizacion, EstatusLiberacion) VALUES (@p0, 1002, @p1, @p2, @p2, 1)", "PICO " & U, "R" & U, Today)
        FormulasCompletas()
        ' The component is tied to the formula through its code, with 40 as the quantity, so the
        ' sheet must show both the formula name and the product.
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) SELECT @p0, Id_Formula, 40 FROM Catalogo_Formulas WHERE Codigo_Interno = @p1", idp, "R" & U)
        Dim rf = F.FrmreporteFormulas
        rf.Show()
        Ui.Pump()
        Run(rf, "BtnAceptar_Click")
        Assert.Contains("Reporte generado exitosamente", Ui.Messages)
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("REPORTE")
        Assert.Contains("PICO " & U, hoja)
        Assert.Contains(prod, hoja)
    End Sub
    <Fact>
    Public Sub ReporteFormulas_ComponenteSinProductoEnElCatalogoNoRepiteElAnterior()
        Dim prod = "CEBOLLA " & U
        Dim idp = Producto(prod)
        ' A component whose product was later removed from the catalog.
        Dim borrado = Producto("CILANTRO " & U)
        ' The product is inserted and then deleted, leaving a component id that no longer exists
        ' in the catalogue.
        Ui.Exec("DELETE FROM Catalogo_Productos WHERE Id_Producto = @p0", borrado)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno, FechaEmision, FechaActualizacion, EstatusLiberacion) VALUES (@p0, 1002, @p1, @p2, @p2, 1)", "SALSA " & U, "S" & U, Today)
        FormulasCompletas()
        ' The 70 component is inserted before the 30 one. The test relies on the sheet listing
        ' them in that order, as consecutive rows.
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) SELECT @p0, Id_Formula, 70 FROM Catalogo_Formulas WHERE Codigo_Interno = @p1", idp, "S" & U)
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) SELECT @p0, Id_Formula, 30 FROM Catalogo_Formulas WHERE Codigo_Interno = @p1", borrado, "S" & U)
        Dim rf = F.FrmreporteFormulas
        rf.Show()
        Ui.Pump()
        rf.BtnAceptar.PerformClick()
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("REPORTE")
        Dim filas = hoja.Split(ChrW(10)).Select(Function(l) l.Split(ChrW(9))).ToList()
        ' The sheet rows are located by the product name in column 1, and column 4 holds the
        ' quantity. The row right after the 70 line is the orphaned 30 component. Its empty name
        ' shows that the previous row's product was not reused.
        Dim i = filas.FindIndex(Function(c) c.Length > 4 AndAlso c(1) = prod)
        Assert.Equal("70", filas(i)(4))
        Assert.Equal("30", filas(i + 1)(4))
        Assert.Equal("", filas(i + 1)(1))
    End Sub

    <Fact>
    Public Sub MaterialesIngredientesPorDia_SeccionesVaciasConservanEncabezadosYElReprocesoLlevaSuPresentacion()
        ' A production day whose presentation has no pieces sent yet and one reprocess sent to the chambers, as
        ' FrmMaterialReproceso writes it (Presentacion holds the code); no "REPROCESO 2" and no discarded pieces.
        Dim dia = New Date(2001, 2, 14)
        Dim folio = CInt(Date.Now.ToString("HHmmssf"))
        Ui.Exec("INSERT INTO Produccion (Folio_Produccion, Fecha_Produccion, Estatus_Paletizado, Tipo_Proceso) VALUES (@p0, @p1, 'SIN PROCESAR', 'PRODUCCION')", folio, dia)
        Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion (Id_Produccion, Id_Formula, Formula, Codigo_Presentacion, Presentacion, No_Batch, Libras_Batch, Fecha_Produccion) VALUES (@p0, 0, @p1, @p2, @p3, @p4, 500, @p5)", folio, "PICO " & U, "P" & U, "16 ONZAS " & U, "B" & U, dia)
        Dim dpp = CInt(Ui.Scalar("SELECT MAX(Id_DetallePresentacionProduccion) FROM Detalle_PresentacionesProduccion WHERE No_Batch = @p0", "B" & U))
        ' The reprocess row stores the presentation code in Presentacion and refers to the mixer
        ' row through dpp, under batch "B" plus the suffix.
        Ui.Exec("INSERT INTO Reproceso (Id_PresentacionProduccion, Lote, Presentacion, LibrasTotal, Observaciones, OrigenReproceso, Piezas, Id_Producto, Producto, LibrasDescargadas, LibrasRestantes, Fecha, Tipo_Reproceso, Piezas_Faltantes) VALUES (@p0, @p1, @p2, 20, 'MAL SELLADO', 'PRODUCCION', 5, 0, @p3, 0, 20, @p4, 'REPROCESO ENV. A CAMARAS', 5)", dpp, "B" & U, "P" & U, "CHAROLA " & U, dia)
        GalbeRen.Modulo.Reporte = "INGREDIENTESPRODUCCIONXDIA"
        Dim mi = F.FrmReporteMaterialesIngredientes
        mi.Show()
        Ui.Pump()
        ' EligeDiaDeProduccion is handed the button that opens the day picker, together with dia
        ' and folio, before Aceptar builds the workbook.
        EligeDiaDeProduccion(AddressOf mi.BtnConsMaterial.PerformClick, dia, folio)
        mi.BtnAceptar.PerformClick()
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("MATERIALES E INGREDIENTES")
        Assert.DoesNotContain("#N/A", hoja)
        ' The reprocess row is found by its batch in column 8. It must show the presentation code
        ' in column 1 and the production presentation's name in column 3.
        Dim reproceso = FilaDeHoja(hoja, 8, "B" & U)
        Assert.Equal("P" & U, reproceso(1))
        Assert.Equal("16 ONZAS " & U, reproceso(3))
    End Sub

    <Fact>
    Public Sub RegistroConsumoDeIngredientes_LoteDeDosPresentacionesSeCuentaUnaVez()
        ' A run folio whose formula 7 batch number serves two presentations on two days, and whose formula 8
        ' has nothing lotified yet.
        Dim dia = New Date(2001, 2, 15)
        Dim folio = CInt(Date.Now.ToString("HHmmssf"))
        Ui.Exec("INSERT INTO Reciba (Id_Proveedor_REC, Lote_REC, Fecha_Reciba_REC) VALUES (0, @p0, @p1)", "R" & U, dia)
        Dim reciba = CInt(Ui.Scalar("SELECT MAX(Id_Reciba) FROM Reciba WHERE Lote_REC = @p0", "R" & U))
        Ui.Exec("INSERT INTO Detalle_CorridaLote (Folio_Corrida, Id_Lote, Lote) VALUES (@p0, @p1, @p2)", folio, reciba, "R" & U)
        Ui.Exec("INSERT INTO Produccion (Folio_Produccion, Fecha_Produccion, Id_Reciba, Estatus_Paletizado, Tipo_Proceso) VALUES (@p0, @p1, @p0, 'SIN PROCESAR', 'PRODUCCION')", folio, dia)
        ' Formula 7's batch appears under two presentations on consecutive days, while formula 8
        ' uses the same batch number but has no ingredient rows.
        For Each p In {New With {.Formula = 7, .Codigo = "P1" & U, .Dia = dia}, New With {.Formula = 7, .Codigo = "P2" & U, .Dia = dia.AddDays(1)}, New With {.Formula = 8, .Codigo = "P3" & U, .Dia = dia}}
            Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion (Id_Produccion, Id_Formula, Formula, Codigo_Presentacion, Presentacion, No_Batch, Libras_Batch, Fecha_Produccion) VALUES (@p0, @p1, @p2, @p3, '16 ONZAS', @p4, 500, @p5)", folio, p.Formula, "PICO " & p.Formula & " " & U, p.Codigo, "B" & U, p.Dia)
        Next
        ' A single 10 lb salt line for formula 7 is tied to the run folio through Id_Lotificacion.
        Ui.Exec("INSERT INTO Lotificacion_Productos (Id_Batch, Id_Producto, Libras_Necesarias, Libras_Proceso, Libras_Faltantes, Tipo_Producto, Producto, Id_Lotificacion, Id_Formula, AdicionCantidad, AjusteLbs) VALUES (@p0, 0, 10, 10, 0, 'INGREDIENTE', @p1, @p2, 7, 'NO', 0)", "B" & U, "SAL " & U, folio)
        GalbeRen.Modulo.Reporte = "BIT 71"
        ' The report form is shown modally here, so the day pick and Aceptar run inside the dialog
        ' handler.
        Ui.InDialog(Of GalbeRen.FrmReporteMaterialesIngredientes)(Sub() F.FrmReporteMaterialesIngredientes.ShowDialog(),
                                                                  Sub(mi)
                                                                      EligeDiaDeProduccion(AddressOf mi.BtnConsMaterial.PerformClick, dia, folio)
                                                                      mi.BtnAceptar.PerformClick()
                                                                  End Sub)
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("CONSUMO DE INGREDIENTES")
        ' Column 9 of the salt row must read 10, not 20. The batch serves two presentations but
        ' must be counted only once.
        Assert.Equal("10", FilaDeHoja(hoja, 0, "SAL " & U)(9))
        Assert.DoesNotContain("#N/A", hoja)
    End Sub

    <Fact>
    Public Sub SalidaIngredientes_MermaDesdeElMenuYDevolucionesModalConLaVentanaAbierta()
        Dim prod = "PEREJIL " & U
        Dim id = Producto(prod)
        Ui.Exec("INSERT INTO MermaProduccion (Fecha_Salida, Id_Producto, Producto, Lote, Saco, Libras, IExistencia) VALUES (@p0, @p1, @p2, @p3, '2', 7.5, 0)", Today, id, prod, "E" & U)
        Dim m = F.FrmMenu2
        m.Show()
        Ui.Pump()
        Try
            ' The menu's Merma entry opens the salida report. Its Aceptar is invoked directly, and
            ' the sheet must list the waste product and its lot.
            m.MermaToolStripMenuItem.PerformClick()
            Ui.Pump()
            Run(F.FrmReporteSalidaIngredientes, "BtnAceptar_Click")
            Ui.Pump()
            Dim hoja = Ui.ExcelSheet("MERMA INGREDIENTES")
            Assert.Contains(prod, hoja)
            Assert.Contains("E" & U, hoja)

            ' The modal entry opens the same form while the modeless one is still open.
            Dim abiertas As New List(Of String)
            ' Every dialog opened from here on is recorded by type name and closed at once. The
            ' list therefore shows what the Devoluciones entry opened.
            Ui.OnDialog = Sub(d)
                              abiertas.Add(d.GetType().Name)
                              d.Close()
                          End Sub
            m.DevolucionesToolStripMenuItem1.PerformClick()
            ' Exactly one dialog must open, of the same form type that is already open modelessly,
            ' and Modulo.Reporte must switch to the returns report.
            Assert.Equal({"FrmReporteSalidaIngredientes"}, abiertas.ToArray())
            Assert.Equal("DEVOLUCIONESALMACEN", GalbeRen.Modulo.Reporte)
        Finally
            ' The menu is hidden in Finally so that a failed assertion does not leave it visible
            ' for the next test.
            m.Hide()
        End Try
    End Sub

    ' In the warehouse returns sheet, a return whose product is no longer in the catalogue (renamed since) has no
    ' unit of measure, not the unit of the return listed before it.
    <Fact>
    Public Sub SalidaIngredientes_DevolucionSinProductoEnCatalogoNoTomaLaUnidadDeLaAnterior()
        Dim prod = "CILANTRO " & U
        Dim id = Producto(prod)
        Dim dia = New Date(1996, 4, 5)
        Ui.Exec("INSERT INTO DevolucionesProduccion (Fecha_Devolucion, Id_Producto, Producto, Lote, Saco, Libras, IExistencia) VALUES (@p0, @p1, @p2, @p3, '1', 5, 0)", dia, id, prod, "D" & U)
        ' The second return keeps the real product id but carries a name that does not match any
        ' catalogue product.
        Ui.Exec("INSERT INTO DevolucionesProduccion (Fecha_Devolucion, Id_Producto, Producto, Lote, Saco, Libras, IExistencia) VALUES (@p0, @p1, @p2, @p3, '2', 3, 0)", dia, id, "PEREJIL VIEJO " & U, "V" & U)
        Dim m = F.FrmMenu2
        m.Show()
        Ui.Pump()
        Try
            Ui.InDialog(Of GalbeRen.FrmReporteSalidaIngredientes)(
                AddressOf m.DevolucionesToolStripMenuItem1.PerformClick,
                Sub(r)
                    r.DTHInicio.Value = dia
                    r.DTHFin.Value = dia
                    r.BtnAceptar.PerformClick()
                End Sub)
        Finally
            m.Hide()
        End Try
        Ui.Pump()
        ' Sheet rows are split on LF and cells on tab. Column 11 holds the unit of measure.
        Dim filas = Ui.ExcelSheet("_Hoja2_").Split(CChar(vbLf))
        Assert.Equal("LIBRAS", filas.First(Function(l) l.Contains(prod)).Split(CChar(vbTab))(11))
        ' The row whose name is not in the catalogue must have an empty unit, not the "LIBRAS" of
        ' the row listed before it.
        Assert.Equal("", filas.First(Function(l) l.Contains("PEREJIL VIEJO " & U)).Split(CChar(vbTab))(11))
    End Sub

    <Fact>
    Public Sub Batch_LotesElegidosAntesDeDistribuirSeDescarganUnaVez()
        Dim idp = Producto("CHILE " & U)
        ' Two entries of 30 and 20 lb, as FrmCapturaEntrada writes them.
        Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, Id_Documento, Almacen, Id_Corrida) VALUES (@p0, @p1, 30, @p3, 0, 'INGREDIENTES', 1), (@p0, @p2, 20, @p3, 0, 'INGREDIENTES', 2)", idp, "A" & U, "B" & U, Today)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno, FechaEmision, FechaActualizacion, LbsMezcladora, EstatusLiberacion) VALUES (@p0, 1002, @p1, @p2, @p2, 40, 1)", "BATCH " & U, "B" & U, Today)
        Dim idf = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Codigo_Interno = @p0", "B" & U))
        ' The component is at 100 and the capacity is set to 40, so 40 × 100 / 100 = 40 lb are
        ' needed.
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (@p0, @p1, 100)", idp, idf)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 1, 1002, @p1, @p2)", "BOLSA " & U, idf, "P" & U)

        F.FrmListadoLotes.Show()
        Ui.Pump()
        F.FrmListadoLotes.BtnNuevo.PerformClick()
        Dim bt = F.FrmBatch
        bt.BtnNuevo.PerformClick()
        PickInBuscar("BATCH " & U, bt.Button1)
        PickInBuscar("BOLSA " & U, bt.Button3)
        bt.TxtCapacidad.Text = "40"
        bt.Button2.PerformClick()
        bt.BtnGuardar.PerformClick()
        ' A batch whose lots the user picks in the grid before Distribuir. Both lots picked, then Distribuir: 30 lb from A and the 10 lb left from B.
        For Each l In {"A", "B"}
            ' Both lots are picked into row 0 before distributing. Each pick goes through the
            ' search opened by double-clicking column 0.
            PickInBuscar(l & U, Sub() Run(bt, "Datos_Combo_CellDoubleClick", New DataGridViewCellEventArgs(0, 0)))
        Next
        bt.BtnDistribuir.PerformClick()
        ' Of the 40 lb needed, 30 lb come from A and the remaining 10 lb from B. B is discharged
        ' 10 lb only once and is left with 20 − 10 = 10 lb, and the batch is marked fully covered.
        Assert.Equal(10D, CDec(Ui.Scalar("SELECT Libras_descargadas FROM Detalle_LotificacionProductos WHERE Id_Producto = @p0 AND Id_Lote = @p1", idp, "B" & U)))
        Assert.Equal(10D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Lote = @p0", "B" & U)))
        Assert.Equal(1, CInt(Ui.Scalar("SELECT Estatus FROM Lotificacion WHERE Id_Presentacion = @p0", "P" & U)))
    End Sub
End Class
