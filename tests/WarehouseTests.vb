' Warehouse: exit and entry documents, the lot pick-list, the materials catalog and
' the checks of the materials reports, driven through the real forms.
Imports System.Reflection

''' <summary>
''' Each test drives real forms by calling their handlers or clicking their buttons. It then checks
''' the database or the exported sheet. The data a test needs is inserted first under names ending
''' in U. Report tests use a day in the 2040s derived from U, so only their own rows fall on it.
''' </summary>
Public Class WarehouseTests
    Implements IDisposable

    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()

    ''' <summary>
    ''' Runs after every test, as xUnit disposes each test's instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.CloseForms()
    End Sub

    ''' <summary>A catalog product of the given family; returns its id.</summary>
    Private Function Producto(nombre As String, Optional familia As String = "INGREDIENTES") As Integer
        ' CodigoInterno is "C" & U for every product this helper makes. The report asserts find
        ' ingredient rows in the sheets by this code. Two products made through the helper in one
        ' test would share the code.
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, CodigoInterno) VALUES (@p0, @p1, 'INGREDIENTES', 1002, 'ACTIVO', @p2)", nombre, familia, "C" & U)
        ' The id is read back by name, which holds because each name carries U.
        Return CInt(Ui.Scalar("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", nombre))
    End Function

    ''' <summary>Picks the first lot of FrmExistencias as a double-click on its row does.</summary>
    Private Sub PickLot(modo As String)
        ' The mode is set before Show and the double-click, so both see which capture form the
        ' pick belongs to.
        GalbeRen.Modulo.BusquedaProducto = modo
        Dim ex = F.FrmExistencias
        ex.Show()
        ' The first row is made current, as a user's click would, before the double-click handler
        ' runs on cell (0, 0).
        ex.Datos_Lotes.CurrentCell = ex.Datos_Lotes(0, 0)
        Run(ex, "Datos_Lotes_CellDoubleClick", New DataGridViewCellEventArgs(0, 0))
    End Sub

    <Fact>
    Public Sub SalidaDeAlmacen_AgregaYQuitaUnaLinea()
        Ui.Watch()
        Dim prod = "HARINA " & U
        Dim id = Producto(prod)
        ' A single lot of 100 in Existencia (45.36 in ExistenciaKGS). The 10 typed later comes off
        ' Existencia (100 → 90) and shows as −10 in the movement's CantidadLBS.
        Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, Id_Documento, ExistenciaKGS, Almacen, NoSaco) VALUES (@p0, @p1, 100, @p2, 1, 45.36, 'INGREDIENTES', '1')", id, "L" & U, Today)
        F.FrmListadoSalidas.Show()
        Dim cs = F.FrmCapturaSalida
        cs.Show()
        cs.cmbalmacen.Text = "INGREDIENTES"
        Run(cs, "BtnGuardar_Click")
        ' The folio shown after Guardar is the Salidas key, checked together with the INGREDIENTES
        ' almacén.
        Dim folio = CInt(cs.LblFolio.Text)
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Salidas WHERE Id_Salida = @p0 AND Almacen = 'INGREDIENTES'", folio)))

        GalbeRen.Modulo.referencia = "INGREDIENTES"
        cs.TxtProducto.Text = prod
        PickLot("CAPTURASALIDA")
        cs.TxtCantidad.Text = "10"
        Run(cs, "BtnAgregar_Click")
        ' These three asserts check that one Agregar decreases the lot, adds one detail line and
        ' writes one movement under the folio.
        Assert.Equal(90D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Id_Producto = @p0", id)))
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Salidas WHERE Id_Salida = @p0 AND Id_Producto = @p1", folio, id)))
        Assert.Equal(-10D, CDec(Ui.Scalar("SELECT CantidadLBS FROM Movimientos_Inventario WHERE Referencia = @p0 AND Id_Producto = @p1", folio, id)))

        ' Quitar gives the stock back and removes the line and its movement.
        Ui.Watch(DialogResult.OK)
        ' Quitar acts on the current row, so the only line is selected first.
        cs.Datos_CapturaSalida.CurrentCell = cs.Datos_CapturaSalida(0, 0)
        Run(cs, "BtnQuitar_Click")
        ' Quitar is the reverse of Agregar: stock is back at 100, and neither a detail line nor a
        ' movement is left for the folio.
        Assert.Equal(100D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Id_Producto = @p0", id)))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Salidas WHERE Id_Salida = @p0", folio)))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Movimientos_Inventario WHERE Referencia = @p0 AND Id_Producto = @p1", folio, id)))
    End Sub

    <Fact>
    Public Sub SalidaDeAlmacen_EnterConLaFechaBorradaVaciaLaLista()
        Ui.Watch()
        Dim lista = F.FrmListadoSalidas
        lista.Show()
        ' With the start date cleared, Enter in the end date gives a list with no rows.
        lista.MaskFInicio.Text = ""
        Ui.Raise(lista.MaskFfin, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal(0, lista.DatosCombo.RowCount)
        ' Exportar on the empty list opens no workbook and leaves the list up.
        lista.BtnExcel.PerformClick()
        ' The form is still visible after Exportar on the empty list.
        Assert.True(lista.Visible)
    End Sub

    <Fact>
    Public Sub SalidaDirecta_GuardaLineaYLaListaLaReabre()
        Ui.Watch()
        Dim prod = "PULPA " & U
        Dim id = Producto(prod)
        ' The product has no Existencias row, only one PT movement of 50 (110.23 lb). The 50 shown
        ' later in TxtExistencia comes from this movement.
        Ui.Exec("INSERT INTO Movimientos_Inventario (Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, CantidadLBS, Tipo_Operacion, Lote, Estatus, Almacen) VALUES (@p0, 'ENTRADA', '0', @p1, @p2, 50, 110.23, 'ENTRADA', 'NA', 'ACTIVO', 'PT')", Today, id, prod)
        Dim lista = F.FrmListadoSalidas2
        lista.Show()
        Dim cs = F.FrmCapturaSalida2
        cs.Show()
        ' The exit type carries U, so it is not one of the combo's listed entries.
        cs.CmbTSalida.Text = "SALIDA DIRECTA " & U
        cs.cmbalmacen.Text = "PT"
        Run(cs, "BtnGuardar_Click")
        Dim folio = CInt(cs.LblFolio.Text)
        cs.TxtProducto.Text = prod
        PickLot("CAPTURASALIDA2")
        ' The stock shown after the pick equals the movement's 50, in the same unit as Cantidad.
        Assert.Equal(50D, CDec(cs.TxtExistencia.Text))
        cs.TxtCantidad.Text = "20"
        Run(cs, "BtnAgregar_Click")
        Assert.Equal(20D, CDec(Ui.Scalar("SELECT Cantidad FROM Detalle_SalidasDOS WHERE Folio_Salida = @p0 AND Id_Producto = @p1", folio, id)))
        ' The exit adds a −20 movement in PT: 50 − 20 = 30.
        Assert.Equal(30D, CDec(Ui.Scalar("SELECT SUM(Cantidad) FROM Movimientos_Inventario WHERE Id_Producto = @p0 AND Almacen = 'PT'", id)))
        ' The capture form is closed before the list is used. The list then has a row for the new
        ' folio in column 1.
        cs.Close()

        ' The list shows the new exit and a double-click opens it with its line.
        Dim fila = lista.DatosCombo.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(1).Value) = folio)
        ' The row is made current before the double-click, and the event args carry the same row
        ' index.
        lista.DatosCombo.CurrentCell = fila.Cells(0)
        Dim abierta = F.FrmCapturaSalida2
        Ui.InDialog(abierta, Sub() Run(lista, "DatosCombo_CellDoubleClick", New DataGridViewCellEventArgs(0, fila.Index)),
                    Sub()
                        ' The reopened form shows the saved folio and its line's product in the
                        ' first cell.
                        Assert.Equal(folio, CInt(abierta.LblFolio.Text))
                        Assert.Equal(prod, abierta.Datos_CapturaSalida(0, 0).Value)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SalidaDirecta_EditarEnLaListaVaciaNoAbreNadaYEnUnaFilaLaAbre()
        Ui.Watch()
        ' Folio 99001 is dated 15 January 1990, far from other test data, so only this row falls
        ' in the ranges below.
        Ui.Exec("INSERT INTO Salidas_DOS (Folio, Fecha, Concepto, Almacen) VALUES (99001, '1990-01-15', @p0, 'PT')", "SALIDA " & U)
        Dim lista = F.FrmListadoSalidas2
        lista.Show()
        lista.MaskFInicio.Text = "01/01/1990"
        ' The range 1–14 January leaves out the 15th, so the list is empty and Editar has no row
        ' to open.
        lista.MaskFfin.Text = "14/01/1990"
        Run(lista, "MaskFfin_KeyDown", New KeyEventArgs(Keys.Enter))
        Dim abiertas = 0
        ' The handler counts every dialog that opens and closes it, so abiertas stays 0 only if
        ' Editar opens nothing.
        Ui.OnDialog = Sub(d)
                          abiertas += 1
                          d.Close()
                      End Sub
        lista.BtnEditar.PerformClick()
        Assert.Equal(0, abiertas)

        ' Extending the end date to the 31st brings the 15 January exit into the list.
        lista.MaskFfin.Text = "31/01/1990"
        Run(lista, "MaskFfin_KeyDown", New KeyEventArgs(Keys.Enter))
        lista.DatosCombo.CurrentCell = lista.DatosCombo(0, 0)
        Dim abierta = F.FrmCapturaSalida2
        Ui.InDialog(abierta, AddressOf lista.BtnEditar.PerformClick, Sub() Assert.Equal(99001, CInt(abierta.LblFolio.Text)))
    End Sub

    <Fact>
    Public Sub EntradaDeIngredientes_GuardaLineaYLaListaLaReabre()
        Ui.Watch()
        Dim prod = "AZUCAR " & U
        Dim id = Producto(prod)
        Dim lista = F.FrmListadoEntradasSalidas
        lista.Show()
        ' The end date is set to today in dd/MM/yyyy, so the entry saved today is in the list's
        ' range when it reloads.
        lista.MaskFfin.Text = Format(Today, "dd/MM/yyyy")
        Run(lista, "BtnNuevo_Click")
        Dim ci = F.FrmCompraIngredientes
        ci.CmbConcenpto.Text = "COMPRA " & U
        ci.cmbAlmacen.Text = "INGREDIENTES"
        Run(ci, "BtnGuardar_Click")
        ' The folio is read after Guardar. It is the Folio_Entrada that the detail line is looked
        ' up by.
        Dim folio = CInt(ci.LblFolio.Text)
        GalbeRen.Modulo.referencia = "INGREDIENTES"
        ci.TxtProducto.Text = prod
        ci.TxtLote.Text = "L" & U
        ci.TxtBin.Text = "B1"
        ' 22.046 lb is stored as 10 kg in CantidadKg.
        ci.TxtCantidad.Text = "22.046"
        Run(ci, "BtnAgregar_Click")
        Assert.Equal(10D, CDec(Ui.Scalar("SELECT CantidadKg FROM Detalle_Entradas WHERE Folio_Entrada = @p0 AND Id_Producto = @p1", folio, id)))
        ci.Close()

        ' In this list the folio is in column 2, unlike the exit lists, which use column 1.
        Dim fila = lista.DatosCombo.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(2).Value) = folio)
        lista.DatosCombo.CurrentCell = fila.Cells(1)
        Run(lista, "DatosCombo_DoubleClick")
        Dim abierta = F.FrmCompraIngredientes
        Assert.Equal("COMPRA " & U, abierta.CmbConcenpto.Text)
        Assert.Equal("B1", abierta.Datos_CapturaEntrada(2, 0).Value)
        ' A reopened entry shows its concept and its line's bin in column 2, and Guardar is
        ' disabled.
        Assert.False(abierta.BtnGuardar.Enabled)
    End Sub

    <Fact>
    Public Sub Capturas_SinEncabezadoOExistencia_AvisanYNoGuardan()
        Ui.Watch()
        F.FrmListadoSalidas2.Show()
        Dim cs = F.FrmCapturaSalida2
        cs.Show()
        ' Guardar with nothing filled in shows the header message and saves no Salidas_DOS row.
        ' The next Agregar shows the line message.
        Run(cs, "BtnGuardar_Click")
        Assert.Contains("informacion incompleta, verifica todos los campos", Ui.Messages)
        Run(cs, "BtnAgregar_Click")
        Assert.Contains("Informacion incompleta, favor de verificar", Ui.Messages)
        ' Every field is filled, but the 6 requested is more than the 5 in stock, so Agregar
        ' refuses with the quantity message.
        cs.TxtProducto.Text = "X" : cs.TxtLote.Text = "NA" : cs.TxtExistencia.Text = "5" : cs.TxtCantidad.Text = "6"
        Run(cs, "BtnAgregar_Click")
        Assert.Contains("La cantidad que intentas eliminar es mayor a la existencia, favor de verificar", Ui.Messages)
        ' After all three refusals there is still no header row for the folio on the form.
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Salidas_DOS WHERE Folio = @p0", CInt(cs.LblFolio.Text))))
    End Sub

    <Fact>
    Public Sub Materiales_GuardaYRechazaCodigoRepetido()
        Ui.Watch()
        ' The family is shared module state, set before the form opens.
        GalbeRen.Modulo.FamiliaAlmacen = "INGREDIENTES"
        Dim m = F.FrmMateriales
        m.Show()
        Run(m, "BtnGuardar_Click")
        Assert.Contains("informacion incompleta, verifica todos los campos", Ui.Messages)
        m.TxtProducto.Text = "CANELA " & U
        m.TxtCodigoInterno.Text = "K" & U
        m.CmbFamilia.Text = "Secos"
        m.CmbTipoProducto.Text = "Ingredientes"
        ' Choosing LIBRAS saves unit id 1002, the same id the Producto helper writes directly.
        m.CmbUnidadMedida.Text = "LIBRAS"
        m.RActivo.Checked = True
        m.TxtMinimo.Text = "1"
        m.TxtMaximo.Text = "9"
        Run(m, "BtnGuardar_Click")
        Assert.Contains("Registros Satisfactorio", Ui.Messages)
        Assert.Equal(1002, CInt(Ui.Scalar("SELECT Id_UnidadMedida FROM Catalogo_Productos WHERE CodigoInterno = @p0", "K" & U)))
        m.TxtProducto.Text = "OTRA CANELA " & U
        m.TxtCodigoInterno.Text = "K" & U
        ' A new name with the same internal code is refused, and a count of exactly one proves
        ' that no second row was written.
        Run(m, "BtnGuardar_Click")
        Assert.Contains("Codigo de producto ya existe, favor de verificar", Ui.Messages)
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Productos WHERE CodigoInterno = @p0", "K" & U)))
        ' A search that finds nothing empties the list; a double-click on it loads nothing.
        m.TextBox1.Text = "NADA " & U
        ' The search for a name that matches nothing empties the grid.
        Ui.Raise(m.TextBox1, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal(0, m.Datos_Productos.RowCount)
        Ui.Raise(m.Datos_Productos, "OnDoubleClick")
        ' The double-click on the empty grid leaves the fields as they were, so the last name
        ' typed is still there.
        Assert.Equal("OTRA CANELA " & U, m.TxtProducto.Text)
    End Sub

    <Fact>
    Public Sub ReportesDeMateriales_ValidanFechasTipoYFuente()
        Ui.Watch()
        Dim r = F.FrmMaterialIngredienteSalida
        r.Show()
        ' The start date is a day after the end date. Both Aceptar buttons check the range, so the
        ' message appears twice.
        r.DTPFechaInicio.Value = Today.AddDays(1)
        r.DTPFechaFin.Value = Today
        Run(r, "BtnAceptar2_Click")
        Run(r, "BtnAceptar_Click")
        Assert.Equal(2, Ui.Messages.Where(Function(x) x = "Rango de fechas no válido.").Count())
        r.DTPFechaInicio.Value = Today
        ' With a valid range, the checks come in order: first the exit type, then, once a type is
        ' chosen, the source database.
        Run(r, "BtnAceptar2_Click")
        Assert.Contains("Seleccionar tipo de salida.", Ui.Messages)
        r.CmbTipoSalida.Text = "TODO"
        Run(r, "BtnAceptar2_Click")
        Assert.Contains("Seleccionar Fuente.", Ui.Messages)

        Dim rp = F.FrmMaterialIngredienteReproceso
        rp.Show()
        ' The reprocess report with no year chosen asks for the database year.
        Run(rp, "BtnAceptar_Click")
        Assert.Contains("Seleccionar año de la base de datos.", Ui.Messages)
    End Sub

    <Fact>
    Public Sub ReportePorFecha_CancelarCierra()
        Ui.Watch()
        Dim r = F.FrmReportePorFecha
        r.Show()
        Run(r, "BtnCancelar_Click")
        ' Cancelar disposes the form, not just hides it.
        Assert.True(r.IsDisposed)
    End Sub
    <Fact>
    Public Sub ReporteSalidas_PulpaYDesechoSumanIngredientesYMateriales()
        Ui.Watch()
        ' Adding U's hash modulo 3000 to 1 January 2040 gives a day about eight years later at
        ' most, so the report's one-day range holds only this test's rows.
        Dim fecha = New Date(2040, 1, 1).AddDays(Math.Abs(U.GetHashCode()) Mod 3000)
        Dim ing = Producto("CHILE " & U)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula) VALUES (@p0)", "F" & U)
        Dim formula = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Nombre_Formula = @p0", "F" & U))
        ' The formula's one ingredient, at 40, is what turns a line's pounds into ingredient
        ' pounds: 40 % of 50 lb is 20 lb.
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (@p0, @p1, 40)", ing, formula)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion, Estatus) VALUES (@p0, 2, 5, @p1, @p0, 1)", "P" & U, formula)
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, CodigoInterno) VALUES (@p0, 'EMPAQUE Y EMBALAJE', 'M. Envasado', 1, 'ACTIVO', @p1)", "Tapa " & U, "T" & U)
        Dim tapa = CInt(Ui.Scalar("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", "Tapa " & U))
        Ui.Exec("INSERT INTO Reproceso_Pulpa (Id_Produccion, Id_producto, Lote) VALUES (0, @p0, @p1)", tapa, U)
        Ui.Exec("INSERT INTO SalidaPTPulpa (Folio, Fecha) VALUES (1, @p0)", fecha)
        ' One pulp exit line of 100 pieces and 50 lb. It points to the Reproceso_Pulpa row whose
        ' product is the cap.
        Ui.Exec("INSERT INTO Detalle_SalidaPTPulpa (Id_SalidaPTPulpa, Presentacion, Piezas, Libras, Id_PulpaReproceso) VALUES ((SELECT MAX(Id_SalidaPTPulpa) FROM SalidaPTPulpa), @p0, 100, 50, (SELECT Id_PulpaReproceso FROM Reproceso_Pulpa WHERE Lote = @p1))", "P" & U, U)
        Dim r = F.FrmMaterialIngredienteSalida
        r.Show()
        r.DTPFechaInicio.Value = fecha
        r.DTPFechaFin.Value = fecha
        r.CmbTipoSalida.Text = "SALIDA DE PULPA 100%"
        r.Rb2023.Checked = True
        Run(r, "BtnAceptar2_Click")
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("PULPA")
        ' 40 % of 50 lb of pulp, and 2 caps for each of the 100 pieces.
        Assert.Contains("C" & U & vbTab & "CHILE " & U & vbTab & vbTab & vbTab & "20" & vbTab & "9.0719", hoja)
        ' The materials table starts one column further right than the ingredients, hence the
        ' extra tab before the count. The 200 comes from 100 pieces at 2 caps each.
        Assert.Contains("T" & U & vbTab & "Tapa " & U & vbTab & vbTab & vbTab & vbTab & "200" & vbTab & "PIEZAS", hoja)

        ' A desecho of production of the same day, 30 pieces whose product is a bag: Aceptar's report counts the
        ' bag, not the cap that the pulp report above last read.
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, CodigoInterno) VALUES (@p0, 'EMPAQUE Y EMBALAJE', 'M. Envasado', 1, 'ACTIVO', @p1)", "Bolsa " & U, "B" & U)
        Dim bolsa = CInt(Ui.Scalar("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", "Bolsa " & U))
        Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion (Id_Produccion, Id_Formula, No_Batch, Fecha_Produccion) VALUES (0, @p0, @p1, @p2)", formula, U, fecha)
        Ui.Exec("INSERT INTO Envazado_Lotes (Id_PresentacionProduccion, Presentacion, id_DetallePresentacionPiezas) VALUES ((SELECT Id_DetallePresentacionProduccion FROM Detalle_PresentacionesProduccion WHERE No_Batch = @p0), @p1, 0)", U, "P" & U)
        ' The waste row's product is the bag, and its 30 pieces and 50 lb match the exit line
        ' below.
        Ui.Exec("INSERT INTO Piezas_Desecho (Id_Envasado, Lote, Presentacion, Piezas, Libras, OrigenDesecho, Id_Producto) VALUES ((SELECT MAX(Id_Envasado) FROM Envazado_Lotes WHERE Presentacion = @p0), @p1, @p0, 30, 50, 'PRODUCCION', @p2)", "P" & U, U, bolsa)
        Ui.Exec("INSERT INTO SalidaPTDesecho (Folio, Fecha) VALUES (1, @p0)", fecha)
        Ui.Exec("INSERT INTO Detalle_SalidaPTDesecho (Id_SalidaPTDesecho, Presentacion, Piezas, Libras, Id_PiezasDesecho) VALUES ((SELECT MAX(Id_SalidaPTDesecho) FROM SalidaPTDesecho), @p0, 30, 50, (SELECT Id_Desecho FROM Piezas_Desecho WHERE Lote = @p1))", "P" & U, U)
        r.CmbTipoSalida.Text = "SALIDA DE DESECHO"
        ' This report runs through BtnAceptar, while the pulp report above ran through
        ' BtnAceptar2.
        Run(r, "BtnAceptar_Click")
        Ui.Pump()
        hoja = Ui.ExcelSheet("DESECHO")
        ' The ingredient line is the same 20 lb as for the pulp, since both lines are 50 lb of the
        ' same formula.
        Assert.Contains("C" & U & vbTab & "CHILE " & U & vbTab & vbTab & vbTab & "20" & vbTab & "9.0719", hoja)
        Assert.Contains("B" & U & vbTab & "Bolsa " & U & vbTab & vbTab & vbTab & vbTab & "30" & vbTab & "PIEZAS", hoja)
        ' The cap read by the pulp report must not appear in the waste report.
        Assert.DoesNotContain("Tapa " & U, hoja)

        ' A reprocess exit of the same day, 30 pieces (50 lb) of presentation P of a batch packed in P and Q: it is
        ' counted once, with the jars of P's pieces and not the labels of Q's.
        For Each m In {"Tarro ", "Etiqueta "}
            ' m(0) is the name's first letter, so the codes are "T" & U for the jar and "E" & U
            ' for the label.
            Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, CodigoInterno) VALUES (@p0, 'EMPAQUE Y EMBALAJE', 'M. Envasado', 1, 'ACTIVO', @p1)", m & U, m(0) & U)
        Next
        Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion (Id_Produccion, Id_Formula, No_Batch, Fecha_Produccion) VALUES (0, @p0, @p1, @p2)", formula, "R" & U, fecha)
        ' lote is the batch id that both presentations and the reprocess row point to.
        Dim lote = CInt(Ui.Scalar("SELECT Id_DetallePresentacionProduccion FROM Detalle_PresentacionesProduccion WHERE No_Batch = @p0", "R" & U))
        For Each p In {"P", "Q"}
            ' P and Q each get 60 pieces sent, their own packing row and their own material: the
            ' jar for P, the label for Q.
            Ui.Exec("INSERT INTO Detalle_PresentacionesPiezas (Id_PresentacionProduccion, PiezasEnviadas, Presentacion, Fecha) VALUES (@p0, 60, @p1, @p2)", lote, p & U, fecha)
            Dim piezas = CInt(Ui.Scalar("SELECT Id_DetallePresentacionPiezas FROM Detalle_PresentacionesPiezas WHERE Presentacion = @p0", p & U))
            Ui.Exec("INSERT INTO Envazado_Lotes (Id_PresentacionProduccion, Id_Lote, Presentacion, id_DetallePresentacionPiezas) VALUES (@p0, @p1, @p2, @p3)", lote, "R" & U, p & U, piezas)
            Ui.Exec("INSERT INTO Lotificacion_Materiales (Id_Producto, Producto, Id_PresentacionPiezas) VALUES ((SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0), @p0, @p1)", If(p = "P", "Tarro ", "Etiqueta ") & U, piezas)
        Next
        ' The reprocess takes 30 pieces (50 lb) of presentation P only.
        Ui.Exec("INSERT INTO Reproceso (Id_PresentacionProduccion, Lote, Presentacion, LibrasTotal, OrigenReproceso, Piezas, Fecha, Tipo_Reproceso) VALUES (@p0, @p1, @p2, 50, 'PT', 30, @p3, 'REPROCESO 1')", lote, "R" & U, "P" & U, fecha)
        Ui.Exec("INSERT INTO SalidaPTReproceso (Folio, Fecha) VALUES (1, @p0)", fecha)
        Ui.Exec("INSERT INTO Detalle_SalidaPTReproceso (Id_SalidaPTReproceso, Presentacion, Lote, Piezas, Libras, Id_PiezasReproceso) VALUES ((SELECT MAX(Id_SalidaPTReproceso) FROM SalidaPTReproceso), @p0, @p1, 30, 50, (SELECT Id_Reproceso FROM Reproceso WHERE Lote = @p1))", "P" & U, "R" & U)
        r.CmbTipoSalida.Text = "SALIDA DE REPROCESO"
        ' PerformClick runs the same handler as calling BtnAceptar_Click directly, but through the
        ' button.
        r.BtnAceptar.PerformClick()
        Ui.Pump()
        hoja = Ui.ExcelSheet("REPROCESO")
        Assert.Contains("C" & U & vbTab & "CHILE " & U & vbTab & vbTab & vbTab & "20" & vbTab & "9.0719", hoja)
        ' 30 jars, one per reprocessed piece of P. Q's label must not appear, although the batch
        ' also packed Q.
        Assert.Contains("T" & U & vbTab & "Tarro " & U & vbTab & vbTab & vbTab & vbTab & "30" & vbTab & "PIEZAS", hoja)
        Assert.DoesNotContain("Etiqueta " & U, hoja)

        ' The same day in 2022, a waste of 100 pieces (50 lb) whose presentation code is NA: its formula is the one the
        ' 2022 catalog gives NA (20 % salt), not the one this year's catalog gives the presentation that the report
        ' above read last.
        Dim lote22 = LoteAnterior("BD_GalbeRen22", fecha)
        Ui.Exec("INSERT INTO BD_GalbeRen22.dbo.Catalogo_Formulas (Nombre_Formula) VALUES (@p0)", "NA" & U)
        Dim na = CInt(Ui.Scalar("SELECT Id_Formula FROM BD_GalbeRen22.dbo.Catalogo_Formulas WHERE Nombre_Formula = @p0", "NA" & U))
        Ui.Exec("INSERT INTO BD_GalbeRen22.dbo.Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES ((SELECT Id_Producto FROM BD_GalbeRen22.dbo.Catalogo_Productos WHERE Nombre_Producto = @p0), @p1, 20)", "SAL " & U, na)
        ' In the 2022 catalog, code NA maps to the 20 % formula through Id_Paquete.
        Ui.Exec("INSERT INTO BD_GalbeRen22.dbo.Catalogo_Presentaciones (Descripcion, Cantidad, Id_Paquete, Codigo_Presentacion) VALUES ('PULPA', 1, @p0, 'NA')", na)
        ' The waste row is coded NA and tied to the 2022 batch, with 100 pieces and 50 lb.
        Ui.Exec("INSERT INTO BD_GalbeRen22.dbo.Piezas_Desecho (Lote, Presentacion, Piezas, Libras, OrigenDesecho, Fecha, Id_Producto, Id_PresentacionProduccion) VALUES (@p0, 'NA', 100, 50, 'PT', @p1, 0, @p2)", U, fecha, lote22)
        r.CmbTipoSalida.Text = "SALIDA DE DESECHO"
        r.Rb2022.Checked = True
        r.BtnAceptar.PerformClick()
        Ui.Pump()
        hoja = Ui.ExcelSheet("DESECHO")
        ' 20 % of 50 lb is 10 lb, which is 4.5359 kg. The batch's cup is counted once per piece:
        ' 100, with the unit name made in LoteAnterior.
        Assert.Contains("C" & U & vbTab & "SAL " & U & vbTab & vbTab & vbTab & "10" & vbTab & "4.5359", hoja)
        Assert.Contains("M" & U & vbTab & "Vaso " & U & vbTab & vbTab & vbTab & vbTab & "100" & vbTab & "PZA" & U, hoja)
    End Sub
    <Fact>
    Public Sub ReportesSalidasYReprocesos_SinMovimientosConservanLosEncabezados()
        Ui.Watch()
        Dim r = F.FrmMaterialIngredienteSalida
        r.Show()
        ' A day with no exits gives no ingredients and no materials.
        r.DTPFechaInicio.Value = New Date(1999, 1, 4)
        r.DTPFechaFin.Value = New Date(1999, 1, 4)
        r.CmbTipoSalida.Text = "SALIDA DE PULPA 100%"
        r.Rb2023.Checked = True
        ' Both Aceptar buttons write the PULPA sheet, and each must keep the header row even when
        ' there are no rows.
        For Each boton In {r.BtnAceptar2, r.BtnAceptar}
            boton.PerformClick()
            Ui.Pump()
            Assert.Contains(Encabezados, Ui.ExcelSheet("PULPA"))
        Next
        ' The reprocess report has the same two tables.
        Assert.Contains(Encabezados, ReporteReprocesos(New Date(1999, 1, 4)))
    End Sub
    ''' <summary>
    ''' The shared header row has the ingredients (code, name, pounds, kilos), an empty column, then
    ''' the materials (code, name).
    ''' </summary>
    Private Const Encabezados = "CÓDIGO INTERNO" & vbTab & "INGREDIENTES" & vbTab & vbTab & vbTab & "LIBRAS" & vbTab & "KILOS" & vbTab & vbTab & "CÓDIGO INTERNO" & vbTab & "MATERIALES"
    <Fact>
    Public Sub ReporteReprocesos_PeliculaDe2OnzasPorPieza()
        Ui.Watch()
        Dim fecha = New Date(2040, 1, 1).AddDays(Math.Abs(U.GetHashCode()) Mod 3000)
        ' LoteEnReproceso sends 180 pieces (50 lb) of the 2 oz presentation to reprocess on a PT
        ' transfer of fecha.
        LoteEnReproceso(fecha)
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, CodigoInterno) VALUES (@p0, 'EMPAQUE Y EMBALAJE', 'M. Envasado', 1, 'ACTIVO', @p1)", "Film " & U, "M" & U)
        Dim film = CInt(Ui.Scalar("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", "Film " & U))
        ' The film is a presentation material counted by the piece (MaterialPor 'PIEZA'), one per
        ' piece.
        Ui.Exec("INSERT INTO Detalle_Presentaciones (Id_Presentacion, Id_Producto, Nombre_Producto, Cantidad, MaterialPor, Tipo_Material) VALUES ((SELECT Id_Presentacion FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0), @p1, @p2, 1, 'PIEZA', 'M. Envasado')", "P" & U, film, "Film " & U)
        Dim hoja = ReporteReprocesos(fecha)
        ' 40 % of 50 lb; the presentation's film for "2 ONZAS" is 180 pieces * 0.93 / 18.
        Assert.Contains("C" & U & vbTab & "AJO " & U & vbTab & vbTab & vbTab & "20" & vbTab & "9.0719", hoja)
        ' 180 × 0.93 / 18 = 167.4 / 18 = 9.3.
        Assert.Contains("M" & U & vbTab & "Film " & U & vbTab & vbTab & vbTab & vbTab & "9.3" & vbTab & "PIEZAS", hoja)
        ' Each lot's lookups close their connections, so the pool serves the next lot: with 60 more lots on the
        ' transfer, the report opens only a few new sessions on the server.
        Dim folio = Math.Abs(U.GetHashCode()) Mod 1000000000
        For i = 1 To 60
            ' Each new lot copies the batch of lot U, so all 61 lines resolve to the same 40 %
            ' formula.
            Ui.Exec("INSERT INTO Reproceso (Id_PresentacionProduccion, Lote, OrigenReproceso) SELECT Id_PresentacionProduccion, @p1, 'PT' FROM Reproceso WHERE Lote = @p0", U, U & "-" & i)
            Ui.Exec("INSERT INTO Detalle_TraspasosPT (Id_Traspaso, Presentacion, Lote, Piezas, Libras, Id_Reproceso) VALUES (@p0, @p1, @p2, 180, 50, (SELECT Id_Reproceso FROM Reproceso WHERE Lote = @p2))", folio, "P" & U, U & "-" & i)
        Next
        Dim antes = NuevaSesion()
        ' 61 lines at 20 lb each give 1220 lb.
        Assert.Contains("C" & U & vbTab & "AJO " & U & vbTab & vbTab & vbTab & "1220" & vbTab, ReporteReprocesos(fecha))
        ' NuevaSesion opens a session of its own, so the difference is at least 1. The cap of 10
        ' allows a few sessions for the report, but not one per lot.
        Assert.InRange(NuevaSesion() - antes, 1, 10)
    End Sub
    <Fact>
    Public Sub ReporteReprocesos_AjusteDeLibrasSumaSoloElExcedente()
        Ui.Watch()
        Dim fecha = New Date(2040, 1, 1).AddDays(Math.Abs(U.GetHashCode()) Mod 3000)
        Dim ids = LoteEnReproceso(fecha)
        Dim ing = ids(0), formula = ids(1), dpp = ids(2)
        ' The batch's ingredient line and FrmLotes' adjustment of it from 80 to 100 lb.
        Ui.Exec("INSERT INTO Lotificacion_Productos (Id_Batch, Id_Producto, Libras_Necesarias, Libras_Proceso, Libras_Faltantes, Tipo_Producto, Producto, Id_Formula, AdicionCantidad, AjusteLbs, Id_DetallePresentacionesProduccion) VALUES (@p0, @p1, 80, 80, 0, 'INGREDIENTE', @p2, @p3, 'NO', 0, @p4)", U, ing, "AJO " & U, formula, dpp)
        Ui.Exec("INSERT INTO Lotificacion_Productos (Id_Batch, Id_Producto, Libras_Necesarias, Libras_Proceso, Libras_Faltantes, Tipo_Producto, Producto, Id_Formula, AdicionCantidad, AjusteLbs, Id_DetallePresentacionesProduccion) VALUES (@p0, @p1, 100, 0, 100, 'INGREDIENTE', @p2, @p3, 'SI', 20, @p4)", U, ing, "AJO " & U, formula, dpp)
        ' 40 % of 50 lb is 20 lb, a quarter more with the batch's adjustment.
        Assert.Contains("C" & U & vbTab & "AJO " & U & vbTab & vbTab & vbTab & "25" & vbTab & "11.3398", ReporteReprocesos(fecha))
        ' A pulp transfer of the same day, 50 lb of the presentation, adds its plain 20 lb: the batch's adjustment is not its own.
        Ui.Exec("INSERT INTO Reproceso_Pulpa (Id_Produccion, Id_producto, Lote) VALUES (0, 0, @p0)", "PU" & U)
        ' Same folio formula as the other transfers. The pulp transfer is dated fecha.
        Ui.Exec("INSERT INTO TraspasosPulpaPT (Folio, Fecha) VALUES (@p0, @p1)", Math.Abs(U.GetHashCode()) Mod 1000000000, fecha)
        Ui.Exec("INSERT INTO Detalle_TraspasosPTPulpa (Id_Traspaso, Presentacion, Lote, Piezas, Libras, Id_PulpaReproceso) VALUES (@p0, @p1, @p2, 10, 50, (SELECT Id_PulpaReproceso FROM Reproceso_Pulpa WHERE Lote = @p2))", Math.Abs(U.GetHashCode()) Mod 1000000000, "P" & U, "PU" & U)
        ' 25 lb for the batch's lot plus a plain 20 lb for the pulp line is 45 lb, which is
        ' 20.4117 kg.
        Assert.Contains("C" & U & vbTab & "AJO " & U & vbTab & vbTab & vbTab & "45" & vbTab & "20.4117", ReporteReprocesos(fecha))
        ' Each pulp line's lookups close their connections: with 30 more lines on the pulp transfer, the report opens only
        ' a few new sessions on the server.
        For i = 1 To 30
            ' Every line is identical to the first, so each adds 20 lb.
            Ui.Exec("INSERT INTO Detalle_TraspasosPTPulpa (Id_Traspaso, Presentacion, Lote, Piezas, Libras, Id_PulpaReproceso) VALUES (@p0, @p1, @p2, 10, 50, (SELECT Id_PulpaReproceso FROM Reproceso_Pulpa WHERE Lote = @p2))", Math.Abs(U.GetHashCode()) Mod 1000000000, "P" & U, "PU" & U)
        Next
        Dim antes = NuevaSesion()
        ' 25 + 31 × 20 = 645 lb.
        Assert.Contains("C" & U & vbTab & "AJO " & U & vbTab & vbTab & vbTab & "645" & vbTab, ReporteReprocesos(fecha))
        Assert.InRange(NuevaSesion() - antes, 1, 10)
    End Sub
    <Fact>
    Public Sub ReporteReprocesos_Reproceso2DeVariosLotes()
        Ui.Watch()
        Dim fecha = New Date(2040, 1, 1).AddDays(Math.Abs(U.GetHashCode()) Mod 3000)
        ' Index 2 of the returned array is the batch id.
        Dim dpp = LoteEnReproceso(fecha)(2)
        ' 30 reprocess-2 lots of the batch on fecha (180 pieces, 50 lb each), all sent on a reprocess-2 transfer of fecha.
        Dim folio = Math.Abs(U.GetHashCode()) Mod 1000000000
        Ui.Exec("INSERT INTO TraspasosReproceso2PT (Folio, Fecha) VALUES (@p0, @p1)", folio, fecha)
        For i = 1 To 30
            ' Each lot is "U-i", with 180 pieces and 50 lb of presentation P on fecha.
            Ui.Exec("INSERT INTO Reproceso (Id_PresentacionProduccion, Lote, Presentacion, LibrasTotal, OrigenReproceso, Piezas, Fecha, Tipo_Reproceso) VALUES (@p0, @p1, @p2, 50, 'PT', 180, @p3, 'REPROCESO 2')", dpp, U & "-" & i, "P" & U, fecha)
            Ui.Exec("INSERT INTO Detalle_TraspasosPTReproceso2 (Id_Traspaso, Presentacion, Lote, Piezas, Libras, Id_Reproceso2) VALUES (@p0, @p1, @p2, 180, 50, (SELECT Id_Reproceso FROM Reproceso WHERE Lote = @p2))", folio, "P" & U, U & "-" & i)
        Next
        ' The session count is taken after the setup, so only the report's own sessions are
        ' measured.
        Dim antes = NuevaSesion()
        ' 40 % of 50 lb for each lot, counted once from the lots and once from the transfer.
        Assert.Contains("C" & U & vbTab & "AJO " & U & vbTab & vbTab & vbTab & "1200" & vbTab, ReporteReprocesos(fecha, "REPROCESO 2", "REPROCESO 2"))
        ' Each lot's packing lookup closes its connection, so the pool serves the next lot: the report opens only a
        ' few new sessions on the server.
        Assert.InRange(NuevaSesion() - antes, 1, 10)
    End Sub
    ''' <summary>The number the SQL Server stand-in gives a new session (one more for each session it opens).</summary>
    Private Function NuevaSesion() As Integer
        ' Pooling=False makes Open start a new server session instead of reusing a pooled one, so
        ' @@SPID reflects the sessions opened since the last call.
        Using cn As New SqlConnection(GalbeRen.Modulo.conection & ";Pooling=False"), cmd As New SqlCommand("SELECT @@SPID", cn)
            cn.Open()
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function
    ''' <summary>Batch U of fecha, of a 40 % one-ingredient formula (AJO) packed as the 2 oz presentation "P" &amp; U, sent
    ''' to reprocess on a PT transfer of fecha (180 pieces, 50 lb); returns {ingredient id, formula id, batch id}.</summary>
    Private Function LoteEnReproceso(fecha As Date) As Integer()
        ' Same formula as the tests that add lines to this transfer, so they can find the transfer
        ' without a return value.
        Dim folio = Math.Abs(U.GetHashCode()) Mod 1000000000
        Dim ing = Producto("AJO " & U)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula) VALUES (@p0)", "F" & U)
        Dim formula = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Nombre_Formula = @p0", "F" & U))
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (@p0, @p1, 40)", ing, formula)
        ' Description and code are both "P" & U. Cantidad 2 with unit 5 is the "2 ONZAS" that the
        ' film's rule reads, and Id_Paquete links the presentation to the formula.
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion, Estatus) VALUES (@p0, 2, 5, @p1, @p0, 1)", "P" & U, formula)
        Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion (Id_Produccion, Id_Formula, No_Batch, Fecha_Produccion) VALUES (0, @p0, @p1, @p2)", formula, U, fecha)
        Dim dpp = CInt(Ui.Scalar("SELECT Id_DetallePresentacionProduccion FROM Detalle_PresentacionesProduccion WHERE No_Batch = @p0", U))
        Ui.Exec("INSERT INTO Reproceso (Id_PresentacionProduccion, Lote, OrigenReproceso) VALUES (@p0, @p1, 'PT')", dpp, U)
        Ui.Exec("INSERT INTO TraspasosPT (Folio, Fecha) VALUES (@p0, @p1)", folio, fecha)
        ' The transfer line points to reprocess lot U through the subquery on its Lote.
        Ui.Exec("INSERT INTO Detalle_TraspasosPT (Id_Traspaso, Presentacion, Lote, Piezas, Libras, Id_Reproceso) VALUES (@p0, @p1, @p2, 180, 50, (SELECT Id_Reproceso FROM Reproceso WHERE Lote = @p2))", folio, "P" & U, U)
        Return {ing, formula, dpp}
    End Function
    ''' <summary>FrmMaterialIngredienteReproceso's report of type tipo (REPROCESO 1 Y PULPA unless told) of fecha from
    ''' this year's database, run with Aceptar; returns its sheet named hoja.</summary>
    Private Function ReporteReprocesos(fecha As Date, Optional tipo As String = "REPROCESO 1 Y PULPA", Optional hoja As String = "REPROCESO 1") As String
        Dim r = F.FrmMaterialIngredienteReproceso
        r.Show()
        r.DTPFechaInicio.Value = fecha
        r.DTPFechaFin.Value = fecha
        ' The type picks the report, and hoja must be the sheet that report writes, as in the
        ' Reproceso 2 test.
        r.CmbTipoProceso.Text = tipo
        r.Rb2023.Checked = True
        r.BtnAceptar.PerformClick()
        Ui.Pump()
        Return Ui.ExcelSheet(hoja)
    End Function
    <Fact>
    Public Sub Almacenes_GuardaYModifica()
        Ui.Watch(DialogResult.OK)
        Dim a = F.FrmAlmacenes
        a.Show()
        ' Guardar with empty fields gives the incomplete-data message.
        Run(a, "BtnGuardar_Click")
        Assert.Contains("informacion incompleta, verifica todos los campos", Ui.Messages)
        a.TxtNombreAlmacen.Text = "CAMARA " & U
        a.TxtTipoAlmacen.Text = "FRIO"
        a.TxtUbicacionAlmacen.Text = "NAVE 1"
        Run(a, "BtnGuardar_Click")
        Dim id = CInt(Ui.Scalar("SELECT Id_Almacen FROM Catalogo_Almacenes WHERE Nombre_Almacen = @p0", "CAMARA " & U))
        ' The message after saving contains the new almacén's id.
        Assert.Contains(CStr(id), Ui.Messages)
        Dim fila = a.Datos_Almacenes.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = id)
        a.Datos_Almacenes.CurrentCell = fila.Cells(0)
        ' The double-click on the saved row loads it for editing, and Editar then updates the
        ' database row.
        Run(a, "Datos_Almacenes_DoubleClick")
        a.TxtUbicacionAlmacen.Text = "NAVE 2"
        Run(a, "BtnEditar_Click")
        Assert.Equal("NAVE 2", Ui.Scalar("SELECT Ubicacion_Almacen FROM Catalogo_Almacenes WHERE Id_Almacen = @p0", id))
    End Sub

    <Fact>
    Public Sub Presentaciones_GuardaYRechazaCodigoRepetido()
        Ui.Watch()
        Dim p = F.FrmPresentaciones
        p.Show()
        Ui.Pump()
        Run(p, "BtnGuardar_Click")
        Assert.Contains("informacion incompleta, verifica todos los campos", Ui.Messages)
        p.TxtCodigo.Text = "PR" & U
        p.TxtDescripcion.Text = "SALSA " & U
        p.TxtCajasxPallet.Text = "90"
        p.TxtCajasProducto.Text = "12"
        p.TxtCantidad.Text = "2"
        p.CmbUnidadMedida.Text = "ONZAS"
        p.TxtFajillas.Text = "0"
        p.TxtPesoBrutoCajas.Text = "1.5"
        p.TxtVidaUtil.Text = "30"
        Run(p, "BtnGuardar_Click")
        Assert.Contains("Registros Satisfactorio", Ui.Messages)
        ' The saved quantity and unit read back as "2 ONZAS".
        Assert.Equal("2 ONZAS", CStr(Ui.Scalar("SELECT CONCAT(CP.Cantidad, ' ', CU.Unidad_Medida) FROM Catalogo_Presentaciones CP INNER JOIN Catalogo_UnidadMedida CU ON CP.Id_UnidadMedida = CU.Id_UnidadMedida WHERE Codigo_Presentacion = @p0", "PR" & U)))
        ' A second Guardar with the same code is refused, and only one row with the code exists.
        Run(p, "BtnGuardar_Click")
        Assert.Contains("El codigo de Producto ya existe", Ui.Messages)
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0", "PR" & U)))
    End Sub

    ''' <summary>A presentation with every box the edit reads; returns its id.</summary>
    Private Function Presentacion(codigo As String) As Integer
        ' Every column the edit form reads is filled, so a double-click can load it without empty
        ' fields.
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Fajillas, Id_Paquete, Codigo_Presentacion, PesoBruto_Cajas, Presentacion, VidaUtil) VALUES (@p0, 12, 90, 2, 5, 0, 0, @p0, 1.5, '2 ONZAS', 30)", codigo)
        Return CInt(Ui.Scalar("SELECT Id_Presentacion FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0", codigo))
    End Function

    <Fact>
    Public Sub Presentaciones_NuevoNoReusaElIdDeLaUltimaBorrada()
        Ui.Watch()
        Presentacion("PA" & U)
        Dim borrada = Presentacion("PB" & U)
        ' The presentation just created, with the highest id, is deleted.
        Ui.Exec("DELETE FROM Catalogo_Presentaciones WHERE Id_Presentacion = @p0", borrada)
        Dim p = F.FrmPresentaciones
        p.Show()
        Ui.Pump()
        p.BtnNuevo.PerformClick()
        ' Nuevo's folio is one past the deleted id. A folio of MAX(Id_Presentacion) + 1 would hand
        ' out the deleted id again.
        Assert.Equal(borrada + 1, CInt(p.LblFolio.Text))
    End Sub

    <Fact>
    Public Sub Presentaciones_EditarGuardaLaVidaUtil()
        Ui.Watch(DialogResult.OK)
        Dim id = Presentacion("PV" & U)
        Dim p = F.FrmPresentaciones
        p.Show()
        Ui.Pump()
        ' The row is found by code in column 0, and the double-click loads it into the fields
        ' before Editar.
        p.Datos_Presentacion.CurrentCell = p.Datos_Presentacion.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "PV" & U).Cells(0)
        Ui.Raise(p.Datos_Presentacion, "OnDoubleClick")
        p.TxtVidaUtil.Text = "45"
        p.BtnEditar.PerformClick()
        Assert.Contains("Registros Modificado", Ui.Messages)
        ' The VidaUtil stored is the edited 45.
        Assert.Equal(45, CInt(Ui.Scalar("SELECT VidaUtil FROM Catalogo_Presentaciones WHERE Id_Presentacion = @p0", id)))
    End Sub

    <Fact>
    Public Sub ListadoEntradas_ReabreLaEntradaConSusLineas()
        Ui.Watch()
        Dim prod = "SAL " & U
        Producto(prod)
        Dim lista = F.frmListadoEntradas
        lista.Show()
        ' folio is set inside the dialog's lambda and read after the dialog is done.
        Dim ce = F.FrmCapturaEntrada, folio = 0
        Ui.InDialog(ce, Sub() Run(lista, "BtnNuevo_Click"),
                    Sub()
                        ce.TxtConcepto.Text = "DEVOLUCION " & U
                        ce.cmbalmacen.Text = "INGREDIENTES"
                        Run(ce, "BtnGuardar_Click")
                        folio = CInt(ce.LblFolio.Text)
                        ce.TxtProducto.Text = prod
                        ce.TxtLote.Text = "L" & U
                        ce.TxtCantidad.Text = "11"
                        Run(ce, "BtnAgregar_Click")
                    End Sub)

        ' In this list the folio is in column 1.
        Dim fila = lista.DatosCombo.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(1).Value) = folio)
        lista.DatosCombo.CurrentCell = fila.Cells(0)
        Dim abierta = F.FrmCapturaEntrada
        Ui.InDialog(abierta, Sub() Run(lista, "DatosCombo_DoubleClick"),
                    Sub()
                        Assert.Equal("DEVOLUCION " & U, abierta.TxtConcepto.Text)
                        ' The reopened entry shows the line's product in column 0 and its lot in
                        ' column 1.
                        Assert.Equal(prod, abierta.Datos_CapturaEntrada(0, 0).Value)
                        Assert.Equal("L" & U, abierta.Datos_CapturaEntrada(1, 0).Value)
                    End Sub)
        ' Nuevo after the edit opens a fresh entry: the next folio, no lines, Guardar on.
        Dim nueva = F.FrmCapturaEntrada
        Ui.InDialog(nueva, Sub() Run(lista, "BtnNuevo_Click"),
                    Sub()
                        ' The next folio is one past the edited entry's folio, the grid is empty
                        ' and Guardar is enabled, so the edit's state is gone.
                        Assert.Equal(folio + 1, CInt(nueva.LblFolio.Text))
                        Assert.Equal(0, nueva.Datos_CapturaEntrada.RowCount)
                        Assert.True(nueva.BtnGuardar.Enabled)
                    End Sub)
    End Sub
    <Fact>
    Public Sub ReportePresentaciones_PorFormulaListaSusPresentaciones()
        Ui.Watch()
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula) VALUES (@p0)", "FR" & U)
        Dim formula = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Nombre_Formula = @p0", "FR" & U))
        For Each codigo In {"A" & U, "B" & U}
            ' Two presentations of formula FR, with 12 pieces per box and 90 boxes per pallet.
            ' Only A gets a material.
            Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 12, 90, 8, 5, @p1, @p0)", codigo, formula)
        Next
        Ui.Exec("INSERT INTO Detalle_Presentaciones (Id_Presentacion, Id_Producto, Nombre_Producto, Cantidad, MaterialPor, Tipo_Material) VALUES ((SELECT Id_Presentacion FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0), 1, @p1, 1, 'CAJA', 'M. Envasado')", "A" & U, "Caja " & U)
        Dim r = F.FrmReportePresentaciones
        r.Show()
        r.Opcion2.Checked = True
        r.CmbFormula.Text = "FR" & U
        Run(r, "BtnAceptar_Click")
        Ui.Pump()
        Assert.Contains("Reporte generado exitosamente", Ui.Messages)
        Dim hoja = Ui.ExcelSheet("REPORTE")
        ' Row for A: code, description, then 12 and 90 with empty columns between them.
        Assert.Contains("A" & U & vbTab & vbTab & "A" & U & vbTab & vbTab & vbTab & "12" & vbTab & vbTab & "90", hoja)
        Assert.Contains("B" & U & vbTab, hoja)
        Assert.Contains("Caja " & U, hoja)
    End Sub
    <Fact>
    Public Sub ReportePorFecha_UnaColumnaPorLotificacion()
        Ui.Watch()
        Dim fecha = New Date(2040, 1, 1).AddDays(Math.Abs(U.GetHashCode()) Mod 3000)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 12, 90, 8, 5, 0, @p1)", "GUACAMOLE " & U, "G" & U)
        ' One batch on fecha that refers to the presentation by its code G & U, with 250 lb and
        ' 500 pieces.
        Ui.Exec("INSERT INTO Lotificacion (Id_Batch, Id_Paquete, Fecha_Lotificacion, Cantidad_Batch, Id_Presentacion, Piezas) VALUES (@p0, 0, @p1, 250, @p2, 500)", U, fecha, "G" & U)
        Dim r = F.FrmReportePorFecha
        r.Show()
        r.FechaInicio.Value = fecha
        r.FechaFin.Value = fecha
        Run(r, "BtnAceptar_Click")
        Ui.Pump()
        ' The report lays each batch out as a column. Rows 6, 8, 10 and 11 hold description, code,
        ' pieces and pounds.
        Dim hoja = Ui.ExcelSheet("REPORTE").Split({vbLf}, StringSplitOptions.None)
        Assert.Equal("GUACAMOLE " & U, hoja(6).Split(vbTab)(1))
        Assert.Equal("G" & U, hoja(8).Split(vbTab)(1))
        Assert.Equal("500", hoja(10).Split(vbTab)(1))
        Assert.Equal("250", hoja(11).Split(vbTab)(1))
    End Sub
    <Fact>
    Public Sub ReportePorFecha_CodigoFueraDelCatalogoNoTomaElNombreDelLoteAnterior()
        Ui.Watch()
        Dim fecha = New Date(2040, 1, 1).AddDays(Math.Abs(U.GetHashCode()) Mod 3000)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 12, 90, 8, 5, 0, @p1)", "GUACAMOLE " & U, "G" & U)
        ' The second batch's code is no longer in the catalog.
        For Each codigo In {"G" & U, "X" & U}
            ' Both batches are dated fecha. The second uses code X & U, which is not in the
            ' catalog.
            Ui.Exec("INSERT INTO Lotificacion (Id_Batch, Id_Paquete, Fecha_Lotificacion, Cantidad_Batch, Id_Presentacion, Piezas) VALUES (@p0, 0, @p1, 250, @p2, 500)", U, fecha, codigo)
        Next
        Dim r = F.FrmReportePorFecha
        r.Show()
        r.FechaInicio.Value = fecha
        r.FechaFin.Value = fecha
        Run(r, "BtnAceptar_Click")
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("REPORTE").Split({vbLf}, StringSplitOptions.None)
        Assert.Equal("X" & U, hoja(8).Split(vbTab)(2))
        ' The second batch's description must be empty, not the first batch's name.
        ' ElementAtOrDefault & "" also treats a missing cell as empty.
        Assert.Equal("", hoja(6).Split(vbTab).ElementAtOrDefault(2) & "")
    End Sub
    <Fact>
    Public Sub ReporteEstatusCaptura_MarcaLoQueFaltaCapturar()
        Ui.Watch()
        Dim fecha = New Date(2040, 1, 1).AddDays(Math.Abs(U.GetHashCode()) Mod 3000)
        Dim folio = Math.Abs(U.GetHashCode()) Mod 1000000000
        Ui.Exec("INSERT INTO Produccion (Folio_Produccion, Fecha_Produccion, Tipo_Proceso) VALUES (@p0, @p1, 'PRODUCCION')", folio, fecha)
        ' A1lbs and A1Rev are the only capture fields filled.
        Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion (Id_Produccion, Id_Formula, Codigo_Presentacion, No_Batch, Fecha_Produccion, A1lbs, A1Rev) VALUES (@p0, 0, @p1, '7', @p2, '10', 'OK')", folio, "E" & U, fecha)
        Dim r = F.FrmReporteEstatusCaptura
        r.Show()
        r.DTHInicio.Value = fecha
        r.DTHFin.Value = fecha
        Run(r, "BtnAceptar_Click")
        Ui.Pump()
        Dim fila = Ui.ExcelSheet("Hoja2").Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains("E" & U)).Split(vbTab)
        Assert.Equal(CStr(folio), fila(0))
        ' The row is found by the presentation code, and its folio is in column 0. From column 5,
        ' "Ok" and "X" mark each capture field.
        Assert.Equal({"Ok", "X", "X", "Ok", "X", "Ok", "Ok"}, fila.Skip(5).Take(7).ToArray())
    End Sub
    <Fact>
    Public Sub DistribuirLotes_DivideEnCapasYQuitaLaUltima()
        Ui.Watch()
        ' A layer of 100 with EstatusDistribuir 0.
        Ui.Exec("INSERT INTO Existencia_CapasProducto (Producto, Lote, Existencia, EstatusDistribuir) VALUES (@p0, @p1, 100, 0)", "SAL " & U, "L" & U)
        Dim capa = CInt(Ui.Scalar("SELECT Id_Capa FROM Existencia_CapasProducto WHERE Lote = @p0", "L" & U))
        Dim d = F.FrmDistribuirLotes
        d.Show()
        ' What FrmBuscar's "DISTRIBUIR" pick writes into the form.
        d.TxtProducto.Text = "SAL " & U : d.TxtLote.Text = "L" & U : d.TxtTotal.Text = "100"
        ' The layer id goes into the shared module value that BtnAgregar_Click reads.
        GalbeRen.Modulo.referenciaInteger = capa
        d.TxtCantidad.Text = "3"
        Run(d, "BtnAgregar_Click")
        ' 100 split into 3 gives three rows of 33.33.
        Assert.Equal(3, CInt(Ui.Scalar("SELECT count(*) FROM Capa_Producto WHERE Id_ExistenciaCapa = @p0 AND Cantidad = 33.33", capa)))
        ' Distributing sets the layer's status to 1.
        Assert.Equal(1, CInt(Ui.Scalar("SELECT EstatusDistribuir FROM Existencia_CapasProducto WHERE Id_Capa = @p0", capa)))
        ' Quitar removes one layer, in the database and in the grid.
        Run(d, "BtnQuitar_Click")
        Assert.Equal(2, CInt(Ui.Scalar("SELECT count(*) FROM Capa_Producto WHERE Id_ExistenciaCapa = @p0", capa)))
        Assert.Equal(2, d.Datos_CapturaEntrada.RowCount)
    End Sub
    <Fact>
    Public Sub Kardex_DeUnProductoListaEntradasYSalidas()
        Ui.Watch()
        Dim prod = "OREGANO " & U
        Dim id = Producto(prod)
        Dim ayer = Today.AddDays(-1)
        Ui.Exec("INSERT INTO Movimientos_Inventario (Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_Operacion, Lote, Estatus, Almacen) VALUES (@p0, 'ENTRADA DE ALMACEN', '7', @p1, @p2, 10, 10, 22.046, 22.046, 'ENTRADA DIRECTA', 'L1', 'ACTIVO', 'INGREDIENTES')", ayer, id, prod)
        ' 10 kg in yesterday and −4 kg today leave 6 kg, which is 13.2276 lb.
        Ui.Exec("INSERT INTO Movimientos_Inventario (Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_Operacion, Lote, Estatus, Almacen) VALUES (@p0, 'SALIDA POR MERMA', '8', @p1, @p2, -4, 6, -8.8184, 13.2276, 'SALIDA DIRECTA', 'L1', 'ACTIVO', 'INGREDIENTES')", Today, id, prod)
        Dim hoja = Kardex(prod, ayer)
        Assert.Contains("ENTRADA DE ALMACEN", hoja)
        Assert.Contains("SALIDA POR MERMA", hoja)
        ' The total row shows the pounds to three decimals: 13.228.
        Assert.Contains(vbTab & "6" & vbTab & "13.228", hoja.Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains("EXISTENCIA TOTAL")))
    End Sub
    <Fact>
    Public Sub Kardex_DeUnProductoDejaFueraLoCanceladoYPoneLasSalidasEnSalidas()
        Ui.Watch()
        Dim prod = "TOMILLO " & U
        Dim id = Producto(prod)
        Dim ayer = Today.AddDays(-1)
        Ui.Exec("INSERT INTO Movimientos_Inventario (Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_Operacion, Lote, Estatus, Almacen) VALUES (@p0, 'ENTRADA', '7', @p1, @p2, 10, 10, 22.046, 22.046, 'ENTRADA DIRECTA', 'L1', 'ACTIVO', 'INGREDIENTES')", ayer, id, prod)
        Ui.Exec("INSERT INTO Movimientos_Inventario (Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_Operacion, Lote, Estatus, Almacen) VALUES (@p0, 'SALIDA POR MERMA', '8', @p1, @p2, -4, 6, -8.8184, 13.2276, 'SALIDA DIRECTA', 'L1', 'ACTIVO', 'INGREDIENTES')", Today, id, prod)
        ' A mixer's exit that FrmLotes cancelled.
        Ui.Exec("INSERT INTO Movimientos_Inventario (Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_Operacion, Lote, Estatus, Almacen) VALUES (@p0, 'SALIDAPRODUCCION', '9', @p1, @p2, -3, 0, -6.6138, 0, 'SALIDAXMEXCLADORA', 'L1', 'CANCELADO', 'INGREDIENTES')", Today, id, prod)
        Dim hoja = Kardex(prod, ayer).Split({vbLf}, StringSplitOptions.None).SkipWhile(Function(l) Not l.Contains(prod)).ToList()
        ' Entries under ENTRADAS (K, L), exits under SALIDAS (M, N), as the headings say.
        Assert.Equal({"ENTRADA", "10", "22.046"}, {hoja(1).Split(vbTab)(4), hoja(1).Split(vbTab)(10), hoja(1).Split(vbTab)(11)})
        ' Exits go under the SALIDAS columns 12–13 and show −8.8184 to three decimals.
        Assert.Equal({"SALIDA POR MERMA", "-4", "-8.818"}, {hoja(2).Split(vbTab)(4), hoja(2).Split(vbTab)(12), hoja(2).Split(vbTab)(13)})
        Assert.Equal({"10", "22.046", "-4", "-8.818"}, hoja(3).Split(vbTab).Skip(10).Take(4).ToArray())
        ' 10 − 4 = 6 kg and 22.046 − 8.8184 = 13.2276, shown as 13.228.
        Assert.Equal({"EXISTENCIA TOTAL", "6", "13.228"}, {hoja(4).Split(vbTab)(5), hoja(4).Split(vbTab)(12), hoja(4).Split(vbTab)(13)})
    End Sub
    ''' <summary>The kardex of one INGREDIENTES product from desde to today, as FrmKardex's Aceptar exports it;
    ''' returns its sheet.</summary>
    Private Function Kardex(prod As String, desde As Date) As String
        Dim k = F.FrmKardex
        k.Show()
        k.FechaInicio.Value = desde
        k.FechaFin.Value = Today
        ' Opcion2 limits the kardex to the product in TxtProducto.
        k.Opcion2.Checked = True
        k.cmbalmacen.Text = "INGREDIENTES"
        k.TxtProducto.Text = prod
        Run(k, "BtnAceptar_Click")
        Ui.Pump()
        Return Ui.ExcelSheet("REPORTE")
    End Function
    <Fact>
    Public Sub InventarioGeneral_BuscaUnProductoYListaSusLotes()
        Ui.Watch()
        Dim prod = "COMINO " & U
        Dim id = Producto(prod)
        ' One lot of 22.046 lb (Existencia), which is 10 kg (ExistenciaKGS).
        Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, Id_Documento, ExistenciaKGS, Almacen, NoSaco) VALUES (@p0, @p1, 22.046, @p2, 5, 10, 'INGREDIENTES', '4')", id, "L" & U, Today)
        Dim inv = F.FrmInventarioActualGeneral
        inv.Show()
        GalbeRen.Modulo.Reporte = "PRODUCTO"
        inv.Opcion2.Checked = True
        ' The product is picked in FrmBuscar by name in column 1, and the double-click writes it
        ' back to the inventory form.
        Ui.OnDialog = Sub(d As Form)
                          Dim b = TryCast(d, GalbeRen.FrmBuscar)
                          If b Is Nothing Then Return
                          b.Datos_Busqueda.CurrentCell = b.Datos_Busqueda.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = prod).Cells(1)
                          Run(b, "Datos_Busqueda_DoubleClick")
                          If b.Visible Then b.Close()
                      End Sub
        inv.BtnBuscarProducto.PerformClick()
        Assert.Equal(prod, inv.TxtProducto.Text)
        Run(inv, "BtnAceptar_Click")
        Ui.Pump()
        Assert.Contains("Reporte generado exitosamente", Ui.Messages)
        Dim fila = Ui.ExcelSheet("REPORTE").Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains("L" & U)).Split(vbTab)
        ' Name, kilos, pounds and almacén are in columns 0, 8, 10 and 12.
        Assert.Equal({prod, "10", "22.046", "INGREDIENTES"}, {fila(0), fila(8), fila(10), fila(12)})
    End Sub
    <Fact>
    Public Sub Requisicion_ImprimeLaEntradaSeleccionada()
        Ui.Watch()
        Dim prod = "PIMIENTA " & U
        Producto(prod)
        Dim lista = F.FrmListadoEntradasSalidas
        lista.Show()
        lista.MaskFfin.Text = Format(Today, "dd/MM/yyyy")
        Run(lista, "BtnNuevo_Click")
        Dim ci = F.FrmCompraIngredientes
        ci.CmbConcenpto.Text = "REQ " & U
        ci.cmbAlmacen.Text = "INGREDIENTES"
        Run(ci, "BtnGuardar_Click")
        Dim folio = CInt(ci.LblFolio.Text)
        GalbeRen.Modulo.referencia = "INGREDIENTES"
        ' 22.046 lb is the 10 kg checked on the printed line.
        ci.TxtProducto.Text = prod : ci.TxtLote.Text = "L" & U : ci.TxtBin.Text = "B2" : ci.TxtCantidad.Text = "22.046"
        Run(ci, "BtnAgregar_Click")
        ci.Close()
        Dim fila = lista.DatosCombo.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(2).Value) = folio)
        ' The printed entry is the row that is current when Exportar is clicked.
        lista.DatosCombo.CurrentCell = fila.Cells(1)
        lista.BtnExcel.PerformClick()
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("REPORTE").Split({vbLf}, StringSplitOptions.None)
        Assert.Contains("Bit 65 - Requerimiento", String.Join(vbLf, hoja))
        ' Row 9 has the concept label and value from column 1, and the folio in column 10. Row 12
        ' has the product's line.
        Assert.Equal({"CONCEPTO:", "REQ " & U}, hoja(9).Split(vbTab).Skip(1).Take(2).ToArray())
        Assert.Equal(CStr(folio), hoja(9).Split(vbTab)(10))
        Assert.Equal({prod, "L" & U, "10", "22.046"}, {hoja(12).Split(vbTab)(1), hoja(12).Split(vbTab)(5), hoja(12).Split(vbTab)(7), hoja(12).Split(vbTab)(9)})
    End Sub
    <Fact>
    Public Sub DistribuirLotes_ImprimeLaPapeletaDeUnaCapa()
        Ui.Watch()
        Producto("ACEITE " & U)
        Ui.Exec("INSERT INTO Compras (Fecha, Folio) VALUES (@p0, 1)", New Date(2024, 3, 5))
        Ui.Exec("INSERT INTO Detalle_Compra (Id_Compra, Codigo_producto, Producto, Id_UnidadMedida, Lote, Ubicacion, Fecha_Caducidad) VALUES ((SELECT MAX(Id_Compra) FROM Compras), @p0, @p1, 1002, @p2, 'RACK 3', @p3)", "C" & U, "ACEITE " & U, "L" & U, New Date(2025, 3, 5))
        ' The layer points to the purchase line, which supplies the location and the dates on the
        ' slip.
        Ui.Exec("INSERT INTO Existencia_CapasProducto (Producto, Lote, Existencia, EstatusDistribuir, Id_DetalleCompra) VALUES (@p0, @p1, 60, 0, (SELECT Id_DetalleCompra FROM Detalle_Compra WHERE Lote = @p1))", "ACEITE " & U, "L" & U)
        Dim capa = ImprimePapeleta("ACEITE " & U, 1)
        ' The reprint question is part of the print path.
        Assert.Contains("¿Deseas reimprimir papeleta?", Ui.Messages)
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("IDENTIFICA")
        ' Every value is wrapped in tabs, so only whole cells match. Dates are printed as
        ' day-month-year, and the layer id also appears between asterisks.
        For Each valor In {capa, "C" & U, "ACEITE " & U, "L" & U, "LIBRAS", "RACK 3", "05-03-2024", "05-03-2025", "*" & capa & "*"}
            Assert.Contains(vbTab & valor & vbTab, hoja & vbTab)
        Next
    End Sub
    <Fact>
    Public Sub DistribuirLotes_ImprimeLaPapeletaDeUnProductoFueraDelCatalogo()
        Ui.Watch()
        Ui.Exec("INSERT INTO Compras (Fecha, Folio) VALUES (@p0, 1)", New Date(2024, 3, 5))
        ' A purchase line whose commercial code matches no catalog product (FrmListadoComprasExtraer keeps it).
        Ui.Exec("INSERT INTO Detalle_Compra (Id_Compra, Codigo_producto, Producto, Id_UnidadMedida, Lote, Ubicacion, Fecha_Caducidad) VALUES ((SELECT MAX(Id_Compra) FROM Compras), @p0, @p1, 1002, @p2, 'RACK 4', @p3)", "X" & U, "VINAGRE " & U, "L" & U, New Date(2025, 3, 5))
        ' The layer has product id 0, and its purchase line's code matches no catalog product.
        Ui.Exec("INSERT INTO Existencia_CapasProducto (Id_Producto, Producto, Lote, Existencia, EstatusDistribuir, Id_DetalleCompra) VALUES (0, @p0, @p1, 60, 0, (SELECT Id_DetalleCompra FROM Detalle_Compra WHERE Lote = @p1))", "VINAGRE " & U, "L" & U)
        Dim capa = ImprimePapeleta("VINAGRE " & U, 0)
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("IDENTIFICA")
        ' Only the layer id, lot, location, expiry date and starred id are checked.
        For Each valor In {capa, "L" & U, "RACK 4", "05-03-2025", "*" & capa & "*"}
            Assert.Contains(vbTab & valor & vbTab, hoja & vbTab)
        Next
    End Sub
    ''' <summary>Divides producto's lot (60 in stock) into 2 layers in FrmDistribuirLotes, filled as FrmBuscar's
    ''' "DISTRIBUIR" pick leaves it, and clicks IMPRIMIR on row fila; returns that row's layer.</summary>
    Private Function ImprimePapeleta(producto As String, fila As Integer) As String
        Dim d = F.FrmDistribuirLotes
        d.Show()
        ' The same fields FrmBuscar's DISTRIBUIR pick fills in, plus the layer id in
        ' referenciaInteger.
        d.TxtProducto.Text = producto : d.TxtLote.Text = "L" & U : d.TxtTotal.Text = "60"
        GalbeRen.Modulo.referenciaInteger = CInt(Ui.Scalar("SELECT Id_Capa FROM Existencia_CapasProducto WHERE Lote = @p0", "L" & U))
        d.TxtCantidad.Text = "2"
        Run(d, "BtnAgregar_Click")
        ' Column 0 of each row holds that row's layer id.
        Dim capa = CStr(d.Datos_CapturaEntrada(0, fila).Value)
        Dim imprimir = d.Datos_CapturaEntrada.Columns("IMPRIMIR").Index
        d.Datos_CapturaEntrada.CurrentCell = d.Datos_CapturaEntrada(imprimir, fila)
        ' The IMPRIMIR column is found by name, and the click on it prints that row's slip.
        Run(d, "Datos_CapturaEntrada_CellClick", New DataGridViewCellEventArgs(imprimir, fila))
        Return capa
    End Function
    <Fact>
    Public Sub InventarioActual_UnRenglonPorLoteConSuExistencia()
        Ui.Watch()
        Dim prod = "CLAVO " & U
        Dim id = Producto(prod)
        For Each lbs In {10D, 20D}
            ' The same lot twice: 10 lb (5 kg) and 20 lb (10 kg).
            Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, Id_Documento, ExistenciaKGS, Almacen, NoSaco) VALUES (@p0, @p1, @p2, @p3, 1, @p4, 'INGREDIENTES', '1')", id, "L" & U, lbs, Today, lbs / 2D)
        Next
        Dim inv = F.FrmInventarioActual
        inv.Show()
        inv.Opcion1.Checked = True
        Run(inv, "BtnAceptar_Click")
        Ui.Pump()
        Assert.Contains("Reporte generado exitosamente", Ui.Messages)
        Dim filas = Ui.ExcelSheet("REPORTE").Split({vbLf}, StringSplitOptions.None).Where(Function(l) l.Contains("L" & U)).ToArray()
        Assert.Single(filas)
        Dim c = filas(0).Split(vbTab)
        ' One row for the lot with 5 + 10 = 15 kg and 10 + 20 = 30 lb.
        Assert.Equal({prod, "L" & U, "15", "30", "INGREDIENTES"}, {c(0), c(4), c(6), c(8), c(10)})
    End Sub
    <Fact>
    Public Sub CatalogoUbicaciones_GuardaModificaYElimina()
        Ui.Watch()
        Dim c = F.FrmCatalogoUbicaciones
        c.Show()
        Run(c, "BtnGuardar_Click")
        ' Guardar with empty fields shows this message and saves nothing.
        Assert.Contains("Necesita completar todos los campos para continuar con el registro", Ui.Messages)
        c.TxtCodigo.Text = "PC" & U : c.TxtNombre.Text = "BASCULA " & U
        Run(c, "BtnGuardar_Click")
        c.TxtCodigo.Text = "PC" & U : c.TxtNombre.Text = "OTRA"
        ' A second Guardar with the same code but another name is refused.
        Run(c, "BtnGuardar_Click")
        Assert.Contains("Ya existe un punto de control con el mismo codigo", Ui.Messages)
        Dim fila = c.Datos_PControl.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "PC" & U)
        c.Datos_PControl.CurrentCell = fila.Cells(1)
        ' A click on the row loads it. Modificar then renames it, and after a fresh click Eliminar
        ' deletes it.
        Run(c, "Datos_PControl_Click")
        c.TxtNombre.Text = "ANDEN " & U
        Run(c, "BtnModificar_Click")
        Assert.Equal("ANDEN " & U, Ui.Scalar("SELECT Nombre FROM Rec_PuntosControl WHERE Codigo = @p0", "PC" & U))
        c.Datos_PControl.CurrentCell = c.Datos_PControl.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "PC" & U).Cells(1)
        Run(c, "Datos_PControl_Click")
        Run(c, "BtnEliminar_Click")
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Rec_PuntosControl WHERE Codigo = @p0", "PC" & U)))
    End Sub
    <Fact>
    Public Sub CatalogoUbicaciones_EliminarTrasGuardarNoBorraLaFilaPulsadaAntes()
        Ui.Watch()
        Dim c = F.FrmCatalogoUbicaciones
        c.Show()
        c.TxtCodigo.Text = "PA" & U : c.TxtNombre.Text = "BASCULA " & U
        Run(c, "BtnGuardar_Click")
        ' PA is clicked before PB is saved, and the save reloads the grid.
        c.Datos_PControl.CurrentCell = c.Datos_PControl.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "PA" & U).Cells(1)
        Run(c, "Datos_PControl_Click")
        c.TxtCodigo.Text = "PB" & U : c.TxtNombre.Text = "ANDEN " & U
        Run(c, "BtnGuardar_Click")
        ' No row is clicked after the save reloaded the grid.
        c.TxtCodigo.Text = "PB" & U : c.TxtNombre.Text = "ANDEN " & U
        ' Eliminar with no row clicked since the reload must not delete PA, which was clicked
        ' before.
        Run(c, "BtnEliminar_Click")
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Rec_PuntosControl WHERE Codigo = @p0", "PA" & U)))
    End Sub
    <Fact>
    Public Sub Almacen2Controlado_IngredientesYMaterialesDeLaProduccion()
        Ui.Watch()
        Dim fecha = New Date(2040, 1, 1).AddDays(Math.Abs(U.GetHashCode()) Mod 3000)
        ' Index 2 of the returned array is the batch id.
        Dim dpp = ProduccionAlmacen2(fecha)(2)
        ' 5 leftover pieces of the batch's reprocess added back to it.
        Ui.Exec("INSERT INTO Reproceso (Id_PresentacionProduccion, Lote, Presentacion) VALUES (@p0, @p1, '8 ONZAS')", dpp, "R" & U)
        Ui.Exec("INSERT INTO Envazado_Lotes (Id_Lotificacion, Id_Lote, Presentacion, Id_PresentacionProduccion, id_DetallePresentacionPiezas) VALUES (1, @p0, '8 ONZAS', @p1, (SELECT Id_DetallePresentacionPiezas FROM Detalle_PresentacionesPiezas WHERE Id_PresentacionProduccion = @p1))", "R" & U, dpp)
        ' The added reprocess brings 5 pieces and 10 lb back into the batch.
        Ui.Exec("INSERT INTO Reproceso_Agregado (Id_Reproceso, Id_PresentacionProduccion, Libras, Piezas) VALUES ((SELECT Id_Reproceso FROM Reproceso WHERE Lote = @p0), @p1, 10, 5)", "R" & U, dpp)
        Dim r = F.FrmAlmacen2Controlado
        r.Show()
        ' The start date is after the end date, so Aceptar refuses with the range message before a
        ' valid range is tried.
        r.DTPFechaInicio.Value = fecha.AddDays(1)
        r.DTPFechaFin.Value = fecha
        Run(r, "BtnAceptar_Click")
        Assert.Contains("Rango de fecha incorrecto", Ui.Messages)
        r.DTPFechaInicio.Value = fecha
        Run(r, "BtnAceptar_Click")
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("ALMAC")
        ' 40 % of the 200 lb batch; one cap per piece sent and per leftover piece added.
        Assert.Contains("C" & U & vbTab & "ACHIOTE " & U & vbTab & vbTab & vbTab & "80" & vbTab & "36.2874", hoja)
        Assert.Contains("T" & U & vbTab & "Tapa " & U & vbTab & vbTab & vbTab & vbTab & "125" & vbTab & "PIEZAS", hoja)
        ' The total of packed pieces is the 120 sent, without the 5 added ones.
        Assert.Contains("Total Piezas Envasadas" & vbTab & vbTab & "120", hoja)
    End Sub
    <Fact>
    Public Sub Almacen2Controlado_AjusteDeLibrasSumaSoloElExcedente()
        Ui.Watch()
        Dim fecha = New Date(2040, 1, 1).AddDays(Math.Abs(U.GetHashCode()) Mod 3000)
        Dim ids = ProduccionAlmacen2(fecha)
        Dim ing = ids(0), formula = ids(1), dpp = ids(2)
        ' The batch's 80 lb of the ingredient, and FrmLotes' adjustment of it to 100 lb (20 lb more).
        Ui.Exec("INSERT INTO Lotificacion_Productos (Id_Batch, Id_Producto, Libras_Necesarias, Libras_Proceso, Libras_Faltantes, Tipo_Producto, Producto, Id_Formula, AdicionCantidad, AjusteLbs, Id_DetallePresentacionesProduccion) VALUES (@p0, @p1, 80, 80, 0, 'INGREDIENTE', @p2, @p3, 'NO', 0, @p4)", U, ing, "ACHIOTE " & U, formula, dpp)
        Ui.Exec("INSERT INTO Lotificacion_Productos (Id_Batch, Id_Producto, Libras_Necesarias, Libras_Proceso, Libras_Faltantes, Tipo_Producto, Producto, Id_Formula, AdicionCantidad, AjusteLbs, Id_DetallePresentacionesProduccion) VALUES (@p0, @p1, 100, 0, 100, 'INGREDIENTE', @p2, @p3, 'SI', 20, @p4)", U, ing, "ACHIOTE " & U, formula, dpp)
        Dim r = F.FrmAlmacen2Controlado
        r.Show()
        r.DTPFechaInicio.Value = fecha
        r.DTPFechaFin.Value = fecha
        Run(r, "BtnAceptar_Click")
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("ALMAC")
        ' 100 lb is 45.3593 kg, because the adjustment's 20 lb comes on top of the 80.
        Assert.Contains("C" & U & vbTab & "ACHIOTE " & U & vbTab & vbTab & vbTab & "100" & vbTab & "45.3593", hoja)
        ' The sign-off goes below the totals row, which keeps its reprocess pieces.
        Dim totales = hoja.Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains("Total Piezas Envasadas"))
        ' The totals row has no sign-off text, but it has the reprocess pieces column.
        Assert.DoesNotContain("Verific", totales)
        Assert.Contains("Total Piezas Reproceso", totales)
    End Sub
    ''' <summary>A production run on fecha: a 40 % one-ingredient formula (ACHIOTE), its 200 lb batch with
    ''' 120 pieces sent, and one cap a piece; returns {ingredient id, formula id, batch id}.</summary>
    Private Function ProduccionAlmacen2(fecha As Date) As Integer()
        ' The folio is derived from U, as in the other helpers. Here it is the Produccion folio.
        Dim folio = Math.Abs(U.GetHashCode()) Mod 1000000000
        Dim ing = Producto("ACHIOTE " & U)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula) VALUES (@p0)", "F2" & U)
        Dim formula = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Nombre_Formula = @p0", "F2" & U))
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (@p0, @p1, 40)", ing, formula)
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, CodigoInterno) VALUES (@p0, 'EMPAQUE Y EMBALAJE', 'M. Envasado', 1, 'ACTIVO', @p1)", "Tapa " & U, "T" & U)
        Dim tapa = CInt(Ui.Scalar("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", "Tapa " & U))
        Ui.Exec("INSERT INTO Produccion (Folio_Produccion, Fecha_Produccion, Tipo_Proceso) VALUES (@p0, @p1, 'PRODUCCION')", folio, fecha)
        ' One batch of 200 lb on fecha, using the formula whose one ingredient is 40.
        Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion (Id_Produccion, Id_Formula, No_Batch, Libras_Batch, Fecha_Produccion) VALUES (@p0, @p1, @p2, 200, @p3)", folio, formula, U, fecha)
        Dim dpp = CInt(Ui.Scalar("SELECT Id_DetallePresentacionProduccion FROM Detalle_PresentacionesProduccion WHERE No_Batch = @p0", U))
        Ui.Exec("INSERT INTO Detalle_PresentacionesPiezas (Id_PresentacionProduccion, PiezasEnviadas, Presentacion, Fecha) VALUES (@p0, 120, '8 ONZAS', @p1)", dpp, fecha)
        ' The cap is a material of the batch's packing row, one per piece.
        Ui.Exec("INSERT INTO Lotificacion_Materiales (Id_Producto, Producto, Id_PresentacionPiezas) VALUES (@p0, @p1, (SELECT Id_DetallePresentacionPiezas FROM Detalle_PresentacionesPiezas WHERE Id_PresentacionProduccion = @p2))", tapa, "Tapa " & U, dpp)
        Return {ing, formula, dpp}
    End Function
    ''' <summary>A lot in an older year's database (BD_GalbeRen22 or BD_GalbeRen): a 40 % one-ingredient formula,
    ''' its presentation, batch and packing, and one packing material; returns the batch id.</summary>
    Private Function LoteAnterior(db As String, fecha As Date) As Integer
        ' Every table name is written as db.dbo.Table, so the rows go into the given year's
        ' database.
        Dim t = db & ".dbo."
        ' A unit named PZA & U. The reports print it after the material count.
        Ui.Exec("INSERT INTO " & t & "Catalogo_UnidadMedida (Unidad_Medida) VALUES (@p0)", "PZA" & U)
        Dim um = CInt(Ui.Scalar("SELECT Id_UnidadMedida FROM " & t & "Catalogo_UnidadMedida WHERE Unidad_Medida = @p0", "PZA" & U))
        ' The ingredient gets code "C" & U and the cup gets "M" & U. The report rows are matched
        ' by these codes.
        Ui.Exec("INSERT INTO " & t & "Catalogo_Productos (Nombre_Producto, Calidad_Producto, Id_UnidadMedida, CodigoInterno) VALUES (@p0, 'INGREDIENTES', @p1, @p2)", "SAL " & U, um, "C" & U)
        Ui.Exec("INSERT INTO " & t & "Catalogo_Productos (Nombre_Producto, Calidad_Producto, Id_UnidadMedida, CodigoInterno) VALUES (@p0, 'M. Envasado', @p1, @p2)", "Vaso " & U, um, "M" & U)
        Ui.Exec("INSERT INTO " & t & "Catalogo_Formulas (Nombre_Formula) VALUES (@p0)", "F" & U)
        Dim formula = CInt(Ui.Scalar("SELECT Id_Formula FROM " & t & "Catalogo_Formulas WHERE Nombre_Formula = @p0", "F" & U))
        Ui.Exec("INSERT INTO " & t & "Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES ((SELECT Id_Producto FROM " & t & "Catalogo_Productos WHERE Nombre_Producto = @p0), @p1, 40)", "SAL " & U, formula)
        ' Presentation "P" & U in that database. It has no Id_Paquete, so the formula is reached
        ' through the batch.
        Ui.Exec("INSERT INTO " & t & "Catalogo_Presentaciones (Descripcion, Cantidad, Id_UnidadMedida, Codigo_Presentacion) VALUES (@p0, 8, @p1, @p0)", "P" & U, um)
        Ui.Exec("INSERT INTO " & t & "Detalle_PresentacionesProduccion (Id_Produccion, Id_Formula, No_Batch, Fecha_Produccion) VALUES (0, @p0, @p1, @p2)", formula, U, fecha)
        Dim dpp = CInt(Ui.Scalar("SELECT Id_DetallePresentacionProduccion FROM " & t & "Detalle_PresentacionesProduccion WHERE No_Batch = @p0", U))
        ' The packing row for the batch, with presentation "P" & U.
        Ui.Exec("INSERT INTO " & t & "Envazado_Lotes (Id_Lotificacion, Id_Lote, Presentacion, Id_PresentacionProduccion) VALUES (1, @p0, @p1, @p2)", U, "P" & U, dpp)
        ' The cup is tied to the batch, not to a piece row.
        Ui.Exec("INSERT INTO " & t & "Lotificacion_Materiales (Id_Producto, Producto, Id_PresentacionProduccion) VALUES ((SELECT Id_Producto FROM " & t & "Catalogo_Productos WHERE Nombre_Producto = @p0), @p0, @p1)", "Vaso " & U, dpp)
        Return dpp
    End Function
    <Fact>
    Public Sub ReporteSalidas_Desecho2022LeeLaBaseDe2022()
        Ui.Watch()
        Dim fecha = New Date(2040, 1, 1).AddDays(Math.Abs(U.GetHashCode()) Mod 3000)
        Dim dpp = LoteAnterior("BD_GalbeRen22", fecha)
        ' A waste row in the 2022 database: 100 pieces and 50 lb of "P" & U, tied to the batch.
        Ui.Exec("INSERT INTO BD_GalbeRen22.dbo.Piezas_Desecho (Lote, Presentacion, Piezas, Libras, OrigenDesecho, Fecha, Id_Producto, Id_PresentacionProduccion) VALUES (@p0, @p1, 100, 50, 'PT', @p2, 0, @p3)", U, "P" & U, fecha, dpp)
        Dim r = F.FrmMaterialIngredienteSalida
        r.Show()
        r.DTPFechaInicio.Value = fecha
        r.DTPFechaFin.Value = fecha
        r.CmbTipoSalida.Text = "SALIDA DE DESECHO"
        ' Rb2022 makes the report read BD_GalbeRen22, where the rows above are.
        r.Rb2022.Checked = True
        Run(r, "BtnAceptar2_Click")
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("DESECHO")
        ' 40 % of 50 lb of waste, and one cup for each of the 100 pieces.
        Assert.Contains("C" & U & vbTab & "SAL " & U & vbTab & vbTab & vbTab & "20" & vbTab & "9.0719", hoja)
        Assert.Contains("M" & U & vbTab & "Vaso " & U & vbTab & vbTab & vbTab & vbTab & "100" & vbTab & "PZA" & U, hoja)
    End Sub
    <Fact>
    Public Sub ReporteReprocesos_Reproceso2021LeeLaBaseDe2021()
        Ui.Watch()
        Dim fecha = New Date(2040, 1, 1).AddDays(Math.Abs(U.GetHashCode()) Mod 3000)
        Dim dpp = LoteAnterior("BD_GalbeRen", fecha)
        ' A REPROCESO 1 row in BD_GalbeRen: 100 pieces and 50 lb of the batch on fecha.
        Ui.Exec("INSERT INTO BD_GalbeRen.dbo.Reproceso (Id_PresentacionProduccion, Lote, Presentacion, LibrasTotal, OrigenReproceso, Piezas, Id_Producto, Fecha, Tipo_Reproceso) VALUES (@p0, @p1, @p2, 50, 'PT', 100, 0, @p3, 'REPROCESO 1')", dpp, U, "P" & U, fecha)
        Dim r = F.FrmMaterialIngredienteReproceso
        r.Show()
        r.DTPFechaInicio.Value = fecha
        r.DTPFechaFin.Value = fecha
        r.CmbTipoProceso.Text = "REPROCESO 1 Y PULPA"
        ' Rb2021 makes the report read BD_GalbeRen.
        r.Rb2021.Checked = True
        Run(r, "BtnAceptar_Click")
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("REPROCESO 1")
        ' 40 % of 50 lb is 20 lb, which is 9.0719 kg. The 100 cups are one per piece.
        Assert.Contains("C" & U & vbTab & "SAL " & U & vbTab & vbTab & vbTab & "20" & vbTab & "9.0719", hoja)
        Assert.Contains("M" & U & vbTab & "Vaso " & U & vbTab & vbTab & vbTab & vbTab & "100" & vbTab & "PZA" & U, hoja)
    End Sub
End Class
