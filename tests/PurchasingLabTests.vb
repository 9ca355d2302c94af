' Purchasing, fruit requirement, lab and maintenance: the forms are driven as their
' callers open them, and the results are read back from the database, the grids or the sheets.
Imports System.Reflection

''' <summary>
''' End-to-end tests for purchasing, fruit requirements, the lab and maintenance work orders. Each
''' test drives the real forms through clicks, typed text and named event handlers, then checks the
''' outcome in the database, a grid, the recorded messages or an exported sheet. Private helpers do
''' the shared setup: they create a formula with its presentation, save a work order, requirement or
''' lab day, import a workbook, pick a week, or seed a purchase document. Two helpers open their own
''' connections to the warehouse and commercial databases. Each test's rows carry the per-instance
''' suffix U, so runs never share names, codes or lots.
''' </summary>
Public Class PurchasingLabTests
    Implements IDisposable

    ''' <summary>
    ''' The project's default form instances. A form a helper opens through F is the same instance
    ''' the test reads afterwards, such as the listing whose grid is checked once a dialog closes.
    ''' </summary>
    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    ''' <summary>
    ''' The first eight hex digits of a new GUID, in upper case. xUnit builds a fresh instance for
    ''' every test, so each test gets its own suffix for names ("GUACAMOLE "&amp;U), codes
    ''' ("F"&amp;U, "P"&amp;U) and lots ("L"&amp;U, "Z"&amp;U), and its lookups by those values find
    ''' only its own rows.
    ''' </summary>
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()

    ''' <summary>
    ''' xUnit runs this before every test, because each [Fact] gets its own instance. Tests that
    ''' need a different answer call Ui.Watch again with a DialogResult after this.
    ''' </summary>
    Public Sub New()
        Ui.Watch()
    End Sub

    ''' <summary>
    ''' xUnit calls this after every test, whether it passed or failed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.CloseForms()
    End Sub

    ''' <summary>A formula with one presentation (8 ONZAS); returns the formula id.</summary>
    Private Function Formula() As Integer
        ' The formula uses unit 1002 and code "F"&U. Its id is then read back by its unique name.
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno) VALUES (@p0, 1002, @p1)", "GUACAMOLE " & U, "F" & U)
        Dim id = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Nombre_Formula = @p0", "GUACAMOLE " & U))
        ' The presentation holds 12 pieces per box, 100 boxes per pallet and quantity 8 in unit 5,
        ' and it points to the new formula through Id_Paquete. Later helpers find it by its code
        ' "P"&U.
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 12, 100, 8, 5, @p1, @p2)", "VASO " & U, id, "P" & U)
        Return id
    End Function

    ' ---------------- Maintenance work orders ----------------

    ''' <summary>Creates an order through the list's Nuevo; returns its id.</summary>
    Private Function NuevaOrden(Optional entrega As Boolean = False) As Integer
        ' Opens the work-order listing, presses Nuevo, fills every field the save needs and saves.
        ' The new id is read from the form's id box inside the callback and returned once the
        ' dialog is done.
        Dim lista = F.FrmListadoOrdenesMantenimiento
        lista.Show()
        Dim id As Integer
        Ui.InDialog(Of GalbeRen.FrmMantenimientoCorrectivo)(
            Sub() lista.BtnNuevo.PerformClick(),
            Sub(mc)
                mc.TxtSolicita.Text = "SOLICITA " & U
                mc.CmbDepartamento.Text = "MANTENIMIENTO"
                mc.TxtEquipo.Text = "BANDA " & U
                mc.TxtLugarCorrecion.Text = "LINEA 1"
                mc.TxtMotivoCorreccion.Text = "RUIDO"
                ' The delivery date is set in both cases. Only the check decides whether it is
                ' stored: the first test expects an empty Fecha_Entrega when entrega is False.
                mc.ChkHabilitarEntrega.Checked = entrega
                mc.DTPFechaEntrega.Value = New Date(2025, 3, 7)
                mc.BtnGuardar.PerformClick()
                ' CInt throws if the id box is still empty or not numeric, so a failed save fails
                ' the calling test at this line.
                id = CInt(mc.TxtIDMantenimiento.Text)
            End Sub)
        Return id
    End Function

    <Fact>
    Public Sub OrdenMantenimiento_NuevaSeGuardaConFolioYSaleEnLaLista()
        ' The expected folio is the counter plus one. For example, a counter at 41 means the new
        ' order should get folio 42.
        Dim folio = CInt(Ui.Scalar("SELECT Folio_MantenimientoCorrectivo FROM Folios")) + 1
        Dim id = NuevaOrden()
        Assert.True(id > 0)
        Assert.Equal(folio, CInt(Ui.Scalar("SELECT Folio_Mantenimiento FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id)))
        ' The department picked by its text "MANTENIMIENTO" is expected to be stored as id 5.
        Assert.Equal(5, CInt(Ui.Scalar("SELECT Id_Departamento FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id)))
        Assert.Equal("INCOMPLETO", Ui.Scalar("SELECT Estatus FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id))
        ' With delivery disabled, the column is expected to hold an empty string. A NULL would
        ' come back as DBNull and fail this Equal.
        Assert.Equal("", Ui.Scalar("SELECT Fecha_Entrega FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id))
        ' The counter now equals the order's folio, so one save advances it by exactly one.
        Assert.Equal(folio, CInt(Ui.Scalar("SELECT Folio_MantenimientoCorrectivo FROM Folios")))
        Assert.Contains("Orden de mantenimiento guardada", Ui.Messages)
        Dim grid = F.FrmListadoOrdenesMantenimiento.DGVListadoOrdenes
        ' Grid column 0 holds the order id and column 3 holds the requester.
        Assert.Contains(grid.Rows.Cast(Of DataGridViewRow), Function(r) CInt(r.Cells(0).Value) = id AndAlso CStr(r.Cells(3).Value) = "SOLICITA " & U)
    End Sub

    <Fact>
    Public Sub OrdenMantenimiento_SinDatosObligatoriosNoGuardaNiAvisa()
        ' The row count before the attempt. An equal count afterwards shows that nothing was
        ' inserted.
        Dim antes = CInt(Ui.Scalar("SELECT count(*) FROM Mantenimiento_Correctivo"))
        F.FrmListadoOrdenesMantenimiento.Show()
        Ui.InDialog(Of GalbeRen.FrmMantenimientoCorrectivo)(
            Sub() F.FrmListadoOrdenesMantenimiento.BtnNuevo.PerformClick(),
            Sub(mc)
                mc.TxtSolicita.Text = "SOLICITA " & U
                mc.CmbDepartamento.Text = "MANTENIMIENTO"
                ' Equipment, place and reason are left blank, so the save has missing required
                ' fields.
                mc.BtnGuardar.PerformClick()
            End Sub)
        Assert.Equal(antes, CInt(Ui.Scalar("SELECT count(*) FROM Mantenimiento_Correctivo")))
        ' No message at all is expected, neither a success notice nor a warning.
        Assert.Empty(Ui.Messages)
    End Sub

    <Fact>
    Public Sub OrdenMantenimiento_FechaOpcionalSeGuardaYSeRecargaAlEditar()
        Dim id = NuevaOrden(entrega:=True)
        ' When the delivery check is on, the fixed date is stored as year-month-day text.
        Assert.Equal("2025-03-07", Ui.Scalar("SELECT Fecha_Entrega FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id))

        ' Double-click reopens it; Editar (OK) writes the new status and text.
        Ui.Watch(DialogResult.OK)
        Dim lista = F.FrmListadoOrdenesMantenimiento
        ' The order's row is found by its id in column 0. First throws if the listing does not
        ' show it.
        Dim fila = lista.DGVListadoOrdenes.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = id).Index
        ' The current cell is moved to that row before the handler runs, so the form is in the
        ' same state as after a real double-click on column 1.
        lista.DGVListadoOrdenes.CurrentCell = lista.DGVListadoOrdenes(1, fila)
        Dim cargada As Boolean
        Ui.InDialog(Of GalbeRen.FrmMantenimientoCorrectivo)(
            Sub() Run(lista, "DGVListadoOrdenes_CellDoubleClick", New DataGridViewCellEventArgs(1, fila)),
            Sub(mc)
                ' The result is captured inside the dialog and asserted outside it. It requires
                ' the reopened order to show the delivery check on, its date picker enabled and
                ' the saved equipment.
                cargada = mc.ChkHabilitarEntrega.Checked AndAlso mc.DTPFechaEntrega.Enabled AndAlso mc.TxtEquipo.Text = "BANDA " & U
                mc.CmbEstatus.Text = "COMPLETO"
                mc.TxtObservaciones.Text = "LISTO " & U
                mc.BtnEditar.PerformClick()
            End Sub)
        Assert.True(cargada)
        ' Editar must store both the new status and the new observations on the same row.
        Assert.Equal("COMPLETO", Ui.Scalar("SELECT Estatus FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id))
        Assert.Equal("LISTO " & U, Ui.Scalar("SELECT Observaciones FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id))
    End Sub

    <Fact>
    Public Sub OrdenMantenimiento_EliminarLaBorra()
        Dim id = NuevaOrden()
        ' The OK answer is set up before Eliminar is pressed, which lets the delete go through.
        Ui.Watch(DialogResult.OK)
        Dim lista = F.FrmListadoOrdenesMantenimiento
        Dim fila = lista.DGVListadoOrdenes.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = id).Index
        lista.DGVListadoOrdenes.CurrentCell = lista.DGVListadoOrdenes(1, fila)
        Ui.InDialog(Of GalbeRen.FrmMantenimientoCorrectivo)(
            Sub() Run(lista, "DGVListadoOrdenes_CellDoubleClick", New DataGridViewCellEventArgs(1, fila)),
            Sub(mc) mc.BtnEliminar.PerformClick())
        ' Zero rows with the id shows that the row itself is deleted, not just marked.
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Mantenimiento_Correctivo WHERE Id_Mantenimiento_Correctivo = @p0", id)))
    End Sub

    <Fact>
    Public Sub OrdenMantenimiento_ExportarLlenaElFormato()
        ' The order is opened the same way as in the edit test. Exportar is pressed on the loaded
        ' order, and the sheet is then read by its name.
        Dim id = NuevaOrden()
        Dim lista = F.FrmListadoOrdenesMantenimiento
        Dim fila = lista.DGVListadoOrdenes.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = id).Index
        lista.DGVListadoOrdenes.CurrentCell = lista.DGVListadoOrdenes(1, fila)
        Ui.InDialog(Of GalbeRen.FrmMantenimientoCorrectivo)(
            Sub() Run(lista, "DGVListadoOrdenes_CellDoubleClick", New DataGridViewCellEventArgs(1, fila)),
            Sub(mc) mc.BtnExportar.PerformClick())
        Dim hoja = Ui.ExcelSheet("ORDEN DE TRABAJO")
        ' The sheet must contain its title and the order's equipment and requester, which shows
        ' that the loaded order's fields filled the template.
        Assert.Contains("ORDEN DE TRABAJO MANTENIMIENTO CORRECTIVO", hoja)
        Assert.Contains("BANDA " & U, hoja)
        Assert.Contains("SOLICITA " & U, hoja)
    End Sub

    ' ---------------- Fruit requirement ----------------

    ''' <summary>Saves a new requirement header from the listing's Nuevo; returns its folio.</summary>
    Private Function NuevoRequerimiento(lista As GalbeRen.FrmListadoRequerimientoDeFruta, Optional work As Action(Of GalbeRen.FrmRequerimientoDeFruta) = Nothing) As Integer
        ' Opens a new requirement from the listing, enters only the order number "A"&U, saves, and
        ' reads the folio from the form.
        Dim folio As Integer
        Ui.InDialog(Of GalbeRen.FrmRequerimientoDeFruta)(
            Sub() lista.BtnNuevo.PerformClick(),
            Sub(rf)
                rf.TxtNumeroPedido.Text = "A" & U
                rf.BtnGuardar.PerformClick()
                ' CInt throws if the save left the folio box empty.
                folio = CInt(rf.TxtFolioRequerimiento.Text)
                ' The optional work runs after the save while the form is still open, so callers
                ' can add lines and boxes to a requirement that already has a folio.
                If work IsNot Nothing Then work(rf)
            End Sub)
        Return folio
    End Function

    <Fact>
    Public Sub Requerimiento_GuardarCreaElFolioYLoListaLaPantalla()
        Dim lista = F.FrmListadoRequerimientoDeFruta
        lista.Show()
        Dim folio = NuevoRequerimiento(lista)
        Assert.True(folio > 0)
        ' The same parameter is matched against both Folio and Id_RequerimientoFruta, so the
        ' assert requires the folio to equal the row id. Later code relies on this when it passes
        ' the folio box as the requirement id.
        Assert.Equal("A" & U, Ui.Scalar("SELECT NumerosPedidos FROM Requerimiento_Fruta WHERE Folio = @p0 AND Id_RequerimientoFruta = @p0", folio))
        ' The folio counter must now hold this folio.
        Assert.Equal(folio, CInt(Ui.Scalar("SELECT Folio_RequerimientoFruta FROM Folios")))
        ' After a save, the listing's StatusForm is expected to read "EDITAR".
        Assert.Equal("EDITAR", lista.StatusForm)
        ' Listing column 0 is the folio and column 2 is the order numbers.
        Assert.Contains(lista.DGVListadoRequerimiento.Rows.Cast(Of DataGridViewRow), Function(r) CInt(r.Cells(0).Value) = folio AndAlso CStr(r.Cells(2).Value) = "A" & U)
    End Sub

    <Fact>
    Public Sub Requerimiento_SinPedidosAvisaFaltanDatos()
        Dim lista = F.FrmListadoRequerimientoDeFruta
        lista.Show()
        ' The save is pressed on a blank new requirement, so no order number is given.
        Ui.InDialog(Of GalbeRen.FrmRequerimientoDeFruta)(Sub() lista.BtnNuevo.PerformClick(), Sub(rf) rf.BtnGuardar.PerformClick())
        Assert.Contains("Faltan datos por capturar", Ui.Messages)
    End Sub

    <Fact>
    Public Sub Requerimiento_FormulaDelBuscadorAgregaLineaYCaja()
        ' The formula and its 8-ounce presentation that the search below must find.
        Dim idFormula = Formula()
        Dim lista = F.FrmListadoRequerimientoDeFruta
        lista.Show()
        Dim lineas, cajas As Integer
        Dim hoja As String = ""
        Dim folio = NuevoRequerimiento(lista,
            Sub(rf)
                ' The formula list is modal: the pick is made while it is open.
                Ui.InDialog(Of GalbeRen.FrmBuscar)(Sub() rf.BtnBuscarFormula.PerformClick(),
                    Sub(b)
                        ' Typing the unique name and running TextChanged filters the search grid.
                        ' Its first row, column 1, is then selected and double-clicked to pick the
                        ' formula.
                        b.TxtBuscar.Text = "GUACAMOLE " & U
                        Run(b, "TxtBuscar_TextChanged")
                        b.Datos_Busqueda.CurrentCell = b.Datos_Busqueda(1, 0)
                        Run(b, "Datos_Busqueda_DoubleClick")
                        Ui.Pump(50)
                    End Sub)
                ' The picked formula's id must reach the requirement form.
                Assert.Equal(CStr(idFormula), rf.LbIdFormula.Text)
                ' The first description and presentation entries are used. With one presentation
                ' for this formula, the first entry is that presentation.
                rf.CmbDescripcion.SelectedIndex = 0
                rf.CmbPresentacion.SelectedIndex = 0
                rf.BtnAgregarFormula.PerformClick()
                lineas = rf.DGVRequerimientoDeFruta.Rows.Count
                ' The line is chosen by its presentation cell, then a box is added to it.
                Dim col = rf.DGVRequerimientoDeFruta.Columns("Presentacion").Index
                rf.DGVRequerimientoDeFruta.CurrentCell = rf.DGVRequerimientoDeFruta(col, 0)
                ' Selecting the line is what makes the box buttons act on it.
                Run(rf, "DGVRequerimientoDeFruta_CellClick", New DataGridViewCellEventArgs(col, 0))
                rf.CmbCaja.SelectedIndex = 0
                ' One box of the first box type with quantity 10 is added to the selected line.
                rf.TxtCantidad.Text = "10"
                rf.BtnAgregarCaja.PerformClick()
                rf.BtnExportar.PerformClick()
                ' The export runs while the form is still open. The sheet text is kept for the
                ' check after the dialog closes.
                hoja = Ui.ExcelSheet("_-_")
                ' This FROM clause joins boxes to their lines and keeps only this requirement. The
                ' folio box serves as the requirement id because the two are equal.
                Dim deLaLinea = "FROM Caja_RequerimientoFruta C INNER JOIN Detalle_RequerimientoFruta D ON D.Id_DetalleRequerimientoFruta = C.Id_DetalleRequerimientoFruta WHERE D.Id_RequerimientoFruta = @p0"
                ' The count is taken after the first box, and 1 is expected.
                cajas = CInt(Ui.Scalar("SELECT count(*) " & deLaLinea, CInt(rf.TxtFolioRequerimiento.Text)))
                ' An EXTRA box whose quantity reads as box #1's id; a click on TOTAL (right of EXTRA) selects no box to remove.
                rf.DGVRequerimientoDeFruta.CurrentCell = rf.DGVRequerimientoDeFruta(col, 0)
                Run(rf, "DGVRequerimientoDeFruta_CellClick", New DataGridViewCellEventArgs(col, 0))
                rf.CmbCaja.Text = "EXTRA"
                ' At this point the line has one box, so the highest box id is box #1's id. That
                ' number becomes the EXTRA box's quantity.
                rf.TxtCantidad.Text = CStr(Ui.Scalar("SELECT max(C.Id_CajaRequerimientoFruta) " & deLaLinea, CInt(rf.TxtFolioRequerimiento.Text)))
                rf.BtnAgregarCaja.PerformClick()
                Dim total = rf.DGVRequerimientoDeFruta.Columns("Total").Index
                rf.DGVRequerimientoDeFruta.CurrentCell = rf.DGVRequerimientoDeFruta(total, 0)
                Run(rf, "DGVRequerimientoDeFruta_CellClick", New DataGridViewCellEventArgs(total, 0))
                Ui.Answer = DialogResult.OK
                rf.BtnQuitarCaja.PerformClick()
                ' Both boxes must survive BtnQuitarCaja. Box #1 is not removed even though a
                ' quantity equal to its id exists on the line.
                Assert.Equal(2, CInt(Ui.Scalar("SELECT count(*) " & deLaLinea, CInt(rf.TxtFolioRequerimiento.Text))))
            End Sub)
        ' Exactly one line is expected after one BtnAgregarFormula.
        Assert.Equal(1, lineas)
        ' The stored presentation text is compared after replacing commas with dots, so a decimal
        ' comma in the stored text cannot break the comparison.
        Assert.Equal("8 ONZAS", CStr(Ui.Scalar("SELECT Presentacion FROM Detalle_RequerimientoFruta WHERE Id_RequerimientoFruta = @p0 AND Id_Formula = @p1", folio, idFormula)).Replace(",", "."))
        ' The box count was taken before the EXTRA box was added.
        Assert.Equal(1, cajas)
        Assert.Contains("GUACAMOLE " & U, hoja)
    End Sub

    <Fact>
    Public Sub Requerimiento_PedidosDeLaSemanaSinLosDeOtroRequerimiento()
        ' A client owned by this test, with a name unique to U.
        Ui.Exec("INSERT INTO Catalogo_Clientes (Nombre_Cliente, RFC) VALUES (@p0, 'XAXX010101000')", "CLIENTE " & U)
        Dim cliente = CInt(Ui.Scalar("SELECT Id_Cliente FROM Catalogo_Clientes WHERE Nombre_Cliente = @p0", "CLIENTE " & U))
        ' Weekday counts Monday as 1, so this steps back to the Monday of the current week. For
        ' example, on a Wednesday Weekday returns 3, so 1 - 3 = -2 days lands on Monday; on a
        ' Monday it adds 0.
        Dim lunes = Today.AddDays(1 - Weekday(Today, FirstDayOfWeek.Monday))
        ' A random id in 1,000,000 to 8,999,999, since Next excludes its upper bound. Orders A and
        ' B take two consecutive ids.
        Dim id = New Random().Next(1000000, 9000000)
        For Each p In {"A", "B"}
            ' Both orders are active and have Monday as both their order and delivery date, so
            ' both fall in the current week.
            Ui.Exec("INSERT INTO Pedidos (Id_Pedido, Id_Cliente, Fecha_Pedido, Fecha_Entrega, Num_Pedido, Estatus) VALUES (@p0, @p1, @p2, @p2, @p3, 'ACTIVO')", id, cliente, lunes, p & U)
            id += 1
        Next
        Dim lista = F.FrmListadoRequerimientoDeFruta
        lista.Show()
        ' This first requirement claims order "A"&U through its number box.
        NuevoRequerimiento(lista)

        ' A new requirement lists only the week's orders that no requirement holds.
        Dim pedidos As New List(Of String)
        Dim elegido As String = ""
        Ui.InDialog(Of GalbeRen.FrmRequerimientoDeFruta)(Sub() lista.BtnNuevo.PerformClick(),
            Sub(rf)
                Ui.InDialog(Of GalbeRen.FrmSeleccionarPedido)(Sub() rf.BtnBuscarPedidos.PerformClick(),
                    Sub(sp)
                        Dim g = sp.DGVListadoPedidos
                        ' Column 2 of every listed order is collected before one is picked.
                        pedidos.AddRange(g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)))
                        ' Column 1 is the selection check, and it is set only on order "B"&U.
                        g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = "B" & U).Cells(1).Value = True
                        sp.BtnAceptar.PerformClick()
                    End Sub)
                elegido = rf.TxtNumeroPedido.Text
            End Sub)
        Assert.DoesNotContain("A" & U, pedidos)
        Assert.Contains("B" & U, pedidos)
        ' Commas and spaces around the number are trimmed away, so only the bare order number is
        ' compared.
        Assert.Equal("B" & U, elegido.Trim(","c, " "c))
    End Sub

    ''' <summary>Opens the saved requirement folio from its row of the listing, as a double-click on it does.</summary>
    Private Sub AbreRequerimiento(lista As GalbeRen.FrmListadoRequerimientoDeFruta, folio As Integer, work As Action(Of GalbeRen.FrmRequerimientoDeFruta))
        ' The listing is reloaded first so that a folio saved moments ago has a row. Otherwise
        ' First below would throw.
        lista.ConsultarListadoRequerimientoDeFruta()
        Dim fila = lista.DGVListadoRequerimiento.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = folio).Index
        ' Column 0 is the folio column. The double-click handler opens the requirement, and work
        ' runs on it.
        Ui.InDialog(Of GalbeRen.FrmRequerimientoDeFruta)(Sub() Run(lista, "DGVListadoRequerimiento_CellDoubleClick", New DataGridViewCellEventArgs(0, fila)), work)
    End Sub

    ' The master list of a saved requirement: a line dragged below the last line goes last, and that order is saved.
    <Fact>
    Public Sub Requerimiento_ListaMaestraDeUnFolioGuardado()
        Dim idFormula = Formula()
        ' The presentation created by Formula(), found by its code.
        Dim idPres = CInt(Ui.Scalar("SELECT Id_Presentacion FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0", "P" & U))
        ' Gives the formula one recipe line: product 1 with quantity 90.
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (1, @p0, 90)", idFormula)
        Dim lista = F.FrmListadoRequerimientoDeFruta
        lista.Show()
        Dim folio = NuevoRequerimiento(lista)
        Dim lineas As New List(Of Integer)
        For Each cajas In {10, 20}
            ' Two lines of the same formula and presentation, with Orden 1 and 2 in insertion
            ' order.
            Ui.Exec("INSERT INTO Detalle_RequerimientoFruta (Id_RequerimientoFruta, Id_Formula, Id_Presentacion, Presentacion, Orden) VALUES (@p0, @p1, @p2, '8 ONZAS', @p3)", folio, idFormula, idPres, lineas.Count + 1)
            ' The highest detail id of this requirement is the line just inserted.
            lineas.Add(CInt(Ui.Scalar("SELECT max(Id_DetalleRequerimientoFruta) FROM Detalle_RequerimientoFruta WHERE Id_RequerimientoFruta = @p0", folio)))
            ' Each line gets one box "#1". The first line's box holds 10 and the second's holds
            ' 20.
            Ui.Exec("INSERT INTO Caja_RequerimientoFruta (Id_DetalleRequerimientoFruta, NumCaja, CantidadCaja) VALUES (@p0, '#1', @p1)", lineas.Last, cajas)
        Next
        Dim orden As New List(Of Integer)
        AbreRequerimiento(lista, folio,
            Sub(rf)
                Dim g = rf.DGVRequerimientoDeFruta
                ' The display rectangle of row 0's Formula cell, in grid coordinates.
                Dim celda = g.GetCellDisplayRectangle(g.Columns("Formula").Index, 0, False)
                ' The press lands 5 pixels inside that cell, which starts the drag from row 0.
                Raise(g, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, celda.X + 5, celda.Y + 5, 0))
                ' The drop point is 20 pixels below the bottom of row 1, the last line. It is
                ' converted to screen coordinates because DragEventArgs carries screen positions.
                Dim abajo = g.PointToScreen(New Drawing.Point(celda.X + 5, g.GetRowDisplayRectangle(1, False).Bottom + 20))
                ' The dragged data is row 0 itself, offered and performed as a Move.
                Raise(g, "OnDragDrop", New DragEventArgs(New DataObject(g.Rows(0)), 0, abajo.X, abajo.Y, DragDropEffects.Move, DragDropEffects.Move))
                ' The grid order after the drop, read by detail id in column 0.
                orden.AddRange(g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells(0).Value)))
            End Sub)
        ' The first line must now be last. For example, ids [a, b] become [b, a].
        Assert.Equal({lineas(1), lineas(0)}, orden.ToArray())
        ' The new order must also be stored: the first line's Orden becomes 2 and the second's
        ' becomes 1.
        Assert.Equal({2, 1}, lineas.Select(Function(id) CInt(Ui.Scalar("SELECT Orden FROM Detalle_RequerimientoFruta WHERE Id_DetalleRequerimientoFruta = @p0", id))).ToArray())

        ' A third line whose presentation has no pieces per box stops the load: the error is shown, and a reload
        ' (after an edit of a line's reprocess) sums the fruit of the lines read from zero: 24.4944 + 48.9888 kg.
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, NULL, 100, 8, 5, 0, @p1)", "SIN PIEZAS " & U, "N" & U)
        ' The third line uses that presentation and has Orden 3, after the two saved lines.
        Ui.Exec("INSERT INTO Detalle_RequerimientoFruta (Id_RequerimientoFruta, Id_Formula, Id_Presentacion, Presentacion, Orden) SELECT @p0, @p1, Id_Presentacion, '8 ONZAS', 3 FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p2", folio, idFormula, "N" & U)
        ' The messages are cleared so the count taken in the next form covers only its own load.
        Ui.Messages.Clear()
        Dim avisos, filas As Integer
        Dim total As String = ""
        AbreRequerimiento(lista, folio,
            Sub(rf)
                Dim g = rf.DGVRequerimientoDeFruta
                ' Taken straight after loading: the number of messages shown and the number of
                ' rows that made it into the grid.
                avisos = Ui.Messages.Count
                filas = g.Rows.Count
                Dim col = g.Columns("Reproceso_Producto").Index
                ' The reprocess typed into the cell and ended with Enter.
                g.CurrentCell = g(col, 0)
                ' The cell enters edit mode and the editing control's text is replaced, as typing
                ' into the cell would.
                g.BeginEdit(True)
                g.EditingControl.Text = "0"
                Raise(g, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Ui.Pump()
                ' The total is read after the Enter has been handled.
                total = rf.LbFrutaTotal.Text
            End Sub)
        ' One message and two rows: the first two lines load, and the third stops the load with
        ' its error.
        Assert.Equal((1, 2), (avisos, filas))
        ' The label shows the sum, 24.4944 + 48.9888 = 73.4832, as 73 kg. The stored Fruta_Total
        ' below keeps all four decimals.
        Assert.Equal("73", total)
        Assert.Equal(73.4832D, CDec(Ui.Scalar("SELECT Fruta_Total FROM Requerimiento_Fruta WHERE Id_RequerimientoFruta = @p0", folio)))
    End Sub

    ' ---------------- Lab ----------------

    ''' <summary>Saves a production day from the listing's Nuevo (a modal form) and adds one detail; then runs work
    ''' on the form with the detail id, before the form is closed.</summary>
    Private Sub DiaConDetalle(work As Action(Of GalbeRen.LAB_FisicoQuimico, Integer))
        ' Creates the presentation "P"&U that the detail below is added with.
        Formula()
        F.LAB_ListadoProduccion.Show()
        Ui.InDialog(Of GalbeRen.LAB_FisicoQuimico)(
            Sub() F.LAB_ListadoProduccion.BtnNuevo.PerformClick(),
            Sub(lab)
                ' Firmness and temperature are the fields the day needs before it is saved. The
                ' day's id is then read from its label.
                lab.txtFirmeza.Text = "12.5"
                lab.txtTemperatura.Text = "20"
                lab.btnGuardarProduccion.PerformClick()
                Dim idProd = CInt(lab.lblIdProduccion.Text)
                ' The typed firmness must be stored as the day's average.
                Assert.Equal(12.5D, CDec(Ui.Scalar("SELECT FirmezaPromedio FROM LAB_Produccion WHERE IdProduccionLab = @p0", idProd)))
                ' The presentation is chosen by its id, and the lot is 501301 with relation 0.
                lab.cmbPresentacion.SelectedValue = CInt(Ui.Scalar("SELECT Id_Presentacion FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0", "P" & U))
                lab.txtLote.Text = "501301"
                lab.txtRelacion.Text = "0"
                lab.btnAgregarDetalle.PerformClick()
                ' The first detail must give the day's grid exactly one row.
                Assert.Equal(1, lab.DatosProduccion.Rows.Count)
                ' Detail number 1 of the day is the one just added, and its id is passed to work
                ' while the form is still open.
                work(lab, CInt(Ui.Scalar("SELECT IdDetalleProduccion FROM LAB_DetalleProduccion WHERE IdProduccion = @p0 AND NoRegistro = 1", idProd)))
            End Sub)
    End Sub

    <Fact>
    Public Sub Laboratorio_LecturaDePhDelDetalle()
        DiaConDetalle(
            Sub(lab, idDet)
                ' Double-clicking the detail row selects it for the reading buttons.
                lab.DatosProduccion.CurrentCell = lab.DatosProduccion(1, 0)
                Run(lab, "DatosProduccion_CellDoubleClick", New DataGridViewCellEventArgs(1, 0))
                lab.txtPh.Text = "4.35"
                lab.btnGuardarPh.PerformClick()
                ' The reading is stored against the detail with type 'PH'.
                Assert.Equal(4.35D, CDec(Ui.Scalar("SELECT Valor FROM LAB_FisicoQuimico WHERE Id_DetallePresentacionProduccion = @p0 AND Tipo = 'PH'", idDet)))
                ' The pH grid must show the one reading, and the detail row's Ph cell must show
                ' the same value.
                Assert.Equal(1, lab.dgvPh.Rows.Count)
                Assert.Equal(4.35D, CDec(lab.DatosProduccion.Rows(0).Cells("Ph").Value))
                ' The listing of days shows the day's pH range.
                Run(F.LAB_ListadoProduccion, "MaskFfin_KeyDown", New KeyEventArgs(Keys.Enter))
                ' After the listing is refreshed, the day's row is found by its production id in
                ' column 1.
                Dim dia = F.LAB_ListadoProduccion.Datos_Lotes.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = lab.lblIdProduccion.Text)
                ' Column 5 of the listing holds the day's pH range, which here is the one reading.
                ' Column 0 holds today's date as dd/MM/yy.
                Assert.Equal(4.35D, CDec(dia.Cells(5).Value))
                Assert.Equal(Format(Today, "dd/MM/yy"), CStr(dia.Cells(0).Value))
            End Sub)
    End Sub

    <Fact>
    Public Sub Laboratorio_EliminarDetalleLoDaDeBaja()
        DiaConDetalle(
            Sub(lab, idDet)
                ' Eliminar acts on the selected row of the detail grid.
                lab.DatosProduccion.Rows(0).Selected = True
                lab.btnEliminarDetalle.PerformClick()
                ' The delete only sets IsDisabled. The row stays in the table, but the grid no
                ' longer shows it.
                Assert.True(CBool(Ui.Scalar("SELECT IsDisabled FROM LAB_DetalleProduccion WHERE IdDetalleProduccion = @p0", idDet)))
                Assert.Equal(0, lab.DatosProduccion.Rows.Count)
            End Sub)
    End Sub

    ''' <summary>Opens detail row fila of the day's grid as a double-click on it does.</summary>
    Private Shared Sub AbreDetalle(lab As GalbeRen.LAB_FisicoQuimico, fila As Integer)
        ' The current cell is moved to the row before the double-click is raised, so the form
        ' matches a real double-click on that row.
        lab.DatosProduccion.CurrentCell = lab.DatosProduccion(1, fila)
        Ui.Raise(lab.DatosProduccion, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, fila))
    End Sub

    ' A detail with no end time, opened after one that has it, is saved with its own time, not the other's; a
    ' sensory check saved on a detail is checked again when the detail is reopened.
    <Fact>
    Public Sub Laboratorio_DetalleSinHoraFinNoGuardaLaDelAnteriorYLosChecksVuelven()
        DiaConDetalle(
            Sub(lab, idDet)
                ' A second detail with lot 501302 is added. Its id is found as detail number 2 of
                ' the same day.
                lab.cmbPresentacion.SelectedValue = CInt(Ui.Scalar("SELECT Id_Presentacion FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0", "P" & U))
                lab.txtLote.Text = "501302"
                lab.txtRelacion.Text = "0"
                lab.btnAgregarDetalle.PerformClick()
                Dim idDet2 = CInt(Ui.Scalar("SELECT IdDetalleProduccion FROM LAB_DetalleProduccion WHERE IdProduccion = @p0 AND NoRegistro = 2", CInt(lab.lblIdProduccion.Text)))
                ' The first detail is saved with Apariencia checked and a 06:00 to 07:15 span
                ' (7.25 hours after midnight).
                AbreDetalle(lab, 0)
                lab.chkApariencia.Checked = True
                lab.dtpInicio.Value = Today.AddHours(6)
                lab.dtpFin.Value = Today.AddHours(7.25)
                lab.BtnGuardar.PerformClick()
                Assert.True(CBool(Ui.Scalar("SELECT Apariencia FROM LAB_DetalleProduccion WHERE IdDetalleProduccion = @p0", idDet)))
                AbreDetalle(lab, 1)
                ' The second detail is saved without touching its time pickers.
                lab.BtnGuardar.PerformClick()
                Dim fin = CDate(Ui.Scalar("SELECT HoraFinFQ FROM LAB_DetalleProduccion WHERE IdDetalleProduccion = @p0", idDet2))
                ' Its stored end time must be close to the current time, within 5 minutes, not the
                ' first detail's 07:15. The assert message shows the stored value.
                Assert.True(Math.Abs((fin - Date.Now).TotalMinutes) < 5, "HoraFinFQ " & fin.ToString("s"))
                ' Reopening the first detail must restore both its check and its end time.
                AbreDetalle(lab, 0)
                Assert.True(lab.chkApariencia.Checked)
                Assert.Equal(Today.AddHours(7.25), lab.dtpFin.Value)
            End Sub)
    End Sub

    ' A day opened from its row of the listing shows its details coloured (a detail and the one it relates to are
    ' yellow), and once it is closed the listing shows the averages saved in it.
    <Fact>
    Public Sub Laboratorio_DiaDesdeLaListaConSusColoresYLaListaAlCerrar()
        Dim idProd As Integer
        DiaConDetalle(
            Sub(lab, idDet)
                ' The day's id is kept for finding its row in the listing once the dialog is
                ' closed.
                idProd = CInt(lab.lblIdProduccion.Text)
                lab.cmbPresentacion.SelectedValue = CInt(Ui.Scalar("SELECT Id_Presentacion FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0", "P" & U))
                ' Relation 1 ties the second detail to the first. Both rows are then expected to
                ' be yellow.
                lab.txtRelacion.Text = "1"
                lab.btnAgregarDetalle.PerformClick()
            End Sub)
        Dim g = F.LAB_ListadoProduccion.Datos_Lotes
        ' The listing is refreshed so it shows the new day.
        Run(F.LAB_ListadoProduccion, "MaskFfin_KeyDown", New KeyEventArgs(Keys.Enter))
        Dim fila = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(1).Value) = idProd).Index
        Dim colores As New List(Of Drawing.Color)
        g.CurrentCell = g(0, fila)
        Ui.InDialog(Of GalbeRen.LAB_FisicoQuimico)(
            Sub() Ui.Raise(g, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, fila)),
            Sub(lab)
                ' The colours are read right after the day loads, before anything is saved.
                colores.AddRange(lab.DatosProduccion.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.DefaultCellStyle.BackColor))
                lab.txtFirmeza.Text = "13.25"
                lab.btnGuardarProduccion.PerformClick()
            End Sub)
        Assert.Equal({Drawing.Color.LightYellow, Drawing.Color.LightYellow}, colores.ToArray())
        ' Column 3 of the listing must show the new firmness, 13.25, once the dialog has closed.
        Assert.Equal(13.25D, CDec(g.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(1).Value) = idProd).Cells(3).Value))
    End Sub

    ' A detail saved with its sensory checks failed stays pink when it relates to a detail listed after it.
    <Fact>
    Public Sub Laboratorio_DetalleIncumplidoSigueRosaAunqueSeRelacioneConUnoPosterior()
        DiaConDetalle(
            Sub(lab, idDet)
                ' Two more details, with relations 3 and 0. The second detail, relation 3, points
                ' to detail 3, which is added after it.
                For Each relacion In {"3", "0"}
                    lab.cmbPresentacion.SelectedValue = CInt(Ui.Scalar("SELECT Id_Presentacion FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0", "P" & U))
                    lab.txtLote.Text = "501302"
                    lab.txtRelacion.Text = relacion
                    lab.btnAgregarDetalle.PerformClick()
                Next
                ' Row 1 is the detail with relation 3. It is saved with none of its sensory checks
                ' set.
                AbreDetalle(lab, 1)
                lab.BtnGuardar.PerformClick()
                Assert.Equal(Drawing.Color.LightPink, lab.DatosProduccion.Rows(1).DefaultCellStyle.BackColor)
            End Sub)
    End Sub

    <Fact>
    Public Sub Laboratorio_ImportarExcelCreaDiaDetalleYLecturas()
        ' ImportaHoja runs with no extra cells.
        Dim idDet = ImportaHoja(Nothing)
        ' Column 10's 4.2 is stored as the PH reading.
        Assert.Equal(4.2D, CDec(Ui.Scalar("SELECT Valor FROM LAB_FisicoQuimico WHERE Id_DetallePresentacionProduccion = @p0 AND Tipo = 'PH'", idDet)))
        ' Column 14's 0.012 is stored as 1.2 in the SAL reading, a factor of 100.
        Assert.Equal(1.2D, CDec(Ui.Scalar("SELECT Valor FROM LAB_FisicoQuimico WHERE Id_DetallePresentacionProduccion = @p0 AND Tipo = 'SAL'", idDet)))
    End Sub

    ' Slip: the sensory checks are read from their cells ("OK" as the day's grid shows a pass, blank otherwise).
    <Fact>
    Public Sub Laboratorio_ImportarExcelLeeLasCeldasSensoriales()
        Dim idDet = ImportaHoja(Sub(ws)
                                    ' Columns 23 and 25 are marked and column 24 is left blank.
                                    ' The assert below expects Apariencia and Sabor true and Olor
                                    ' false.
                                    ws.Cells(7, 23).Value = "OK"
                                    ws.Cells(7, 25).Value = "OK"
                                End Sub)
        Assert.Equal({True, False, True}, {"Apariencia", "Olor", "Sabor"}.Select(Function(c) CBool(Ui.Scalar("SELECT " & c & " FROM LAB_DetalleProduccion WHERE IdDetalleProduccion = @p0", idDet))).ToArray())
    End Sub

    ''' <summary>Imports, through the lab form's (hidden) import button, a lab workbook with one row read (sheet row
    ''' 7) that celdas may add to; returns the id of the detail it created.</summary>
    Private Function ImportaHoja(celdas As Action(Of Object)) As Integer
        Formula()
        ' A random day within 3000 days of a fixed start and a random six-digit lot, so the final
        ' query finds only this import's detail.
        Dim dia = New Date(2024, 1, 1).AddDays(New Random().Next(0, 3000))
        Dim lote = New Random().Next(100000, 999999)
        ' The workbook is written to the temp folder under a name unique to U.
        Dim archivo = IO.Path.Combine(IO.Path.GetTempPath(), "FQ" & U & ".xlsx")
        ' The lab's workbook, written through the Excel stand-in.
        Dim xl As Object = New Microsoft.Office.Interop.Excel.Application()
        Dim wb As Object = xl.Workbooks.Add()
        Dim ws As Object = wb.Worksheets(1)
        ws.Cells(1, 1).Value = "ANÁLISIS FISICOQUÍMICOS"
        ' Row 7 holds the single record: date, presentation code "P"&U, lot (in columns 8 and 22),
        ' and the values read as readings.
        ws.Cells(7, 2).Value = dia
        ws.Cells(7, 7).Value = "P" & U
        ws.Cells(7, 8).Value = lote
        ws.Cells(7, 9).Value = 0.5
        ws.Cells(7, 10).Value = 4.2
        ws.Cells(7, 14).Value = 0.012
        ws.Cells(7, 22).Value = lote
        ws.Cells(7, 29).Value = 0.55
        ' Extra cells from the caller go in before the save, so they are part of the imported
        ' file.
        celdas?.Invoke(ws)
        wb.SaveAs(archivo)
        ' In the lab form (modal), the file dialog is answered with the workbook, after the watcher's tick (so that
        ' it answers the boxes the dialog may open); the dialog is closed whatever happens.
        Dim fallo As Exception = Nothing
        F.LAB_ListadoProduccion.Show()
        Ui.InDialog(Of GalbeRen.LAB_FisicoQuimico)(
            Sub() F.LAB_ListadoProduccion.BtnNuevo.PerformClick(),
            Sub(lab)
                ' The handler ignores the lab form itself and clears itself on the first other
                ' form, so it acts only once, on the file dialog's form.
                Ui.OnDialog = Sub(frm)
                                  If frm Is lab Then Return
                                  Ui.OnDialog = Nothing
                                  frm.BeginInvoke(Sub()
                                                      Try
                                                          ' The first field of the dialog form that holds a
                                                          ' FileDialog, read by reflection across public and
                                                          ' non-public instance fields. First throws if there
                                                          ' is none, and that error is caught below.
                                                          Dim fd = frm.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).
                                                              Select(Function(f) f.GetValue(frm)).OfType(Of FileDialog).First()
                                                          ' Reads a non-public field of that FileDialog by
                                                          ' name.
                                                          Dim campo = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(fd)
                                                          ' Its folder first (Mono's dialog refuses a file while it shows a folder that is missing).
                                                          For Each nombre In {IO.Path.GetDirectoryName(archivo), archivo}
                                                              ' Each name is typed into the file name box and
                                                              ' confirmed with the open/save button.
                                                              DirectCast(campo("fileNameComboBox"), Control).Text = nombre
                                                              DirectCast(campo("openSaveButton"), Button).PerformClick()
                                                          Next
                                                      Catch ex As Exception
                                                          fallo = ex
                                                      End Try
                                                      ' If the dialog set no result, it is cancelled so
                                                      ' the modal call returns and the test does not hang.
                                                      If frm.DialogResult = DialogResult.None Then frm.DialogResult = DialogResult.Cancel
                                                  End Sub)
                              End Sub
                ' The handler is invoked by name because the button cannot be clicked.
                Run(lab, "Button1_Click")   ' the button is hidden in the designer
            End Sub)
        ' The stored dialog error fails the test with its full text.
        If fallo IsNot Nothing Then Throw New Exception("In the file dialog: " & fallo.ToString())
        ' The imported detail is found by the random day and lot joined to its production day.
        Return CInt(Ui.Scalar("SELECT D.IdDetalleProduccion FROM LAB_DetalleProduccion D INNER JOIN LAB_Produccion P ON P.IdProduccionLab = D.IdProduccion WHERE P.FechaProduccion = @p0 AND D.Lote = @p1", dia, lote))
    End Function

    ' The delete buttons of the reading grids and of the details do nothing while their grid has no row to delete
    ' (a new day has none).
    <Fact>
    Public Sub Laboratorio_EliminarSinFilaNoFalla()
        F.LAB_ListadoProduccion.Show()
        Ui.InDialog(Of GalbeRen.LAB_FisicoQuimico)(
            Sub() F.LAB_ListadoProduccion.BtnNuevo.PerformClick(),
            Sub(lab)
                ' All five delete buttons are pressed on a new day that has no rows. None of them
                ' may throw, and the detail grid must stay empty.
                For Each b In {lab.btnElinimarPh, lab.btnEliminarSal, lab.btnEliminarTrozo, lab.btnEliminarBaader, lab.btnEliminarDetalle}
                    b.PerformClick()
                Next
                Assert.Equal(0, lab.DatosProduccion.Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub Laboratorio_DetalleSinDiaPideElDia()
        F.LAB_ListadoProduccion.Show()
        ' Adding a detail before the day is saved must show the prompt to choose a day.
        Ui.InDialog(Of GalbeRen.LAB_FisicoQuimico)(Sub() F.LAB_ListadoProduccion.BtnNuevo.PerformClick(), Sub(lab) lab.btnAgregarDetalle.PerformClick())
        Assert.Contains("Seleccione un día de producción.", Ui.Messages)
    End Sub

    ' ---------------- Weekly fruit orders (data warehouse) ----------------

    ''' <summary>A value from the data warehouse.</summary>
    Private Shared Function Agrobi(sql As String, ParamArray values() As Object) As Object
        ' The parameters are named @p0, @p1 and so on, in the order of values. ExecuteScalar
        ' returns the first column of the first row, or Nothing when there are no rows. Using
        ' closes the connection on return.
        Using cn As New SqlConnection(GalbeRen.Modulo.conectionAGROBI), cmd As New SqlCommand(sql, cn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Opens the orders screen and picks the week that holds the given day.</summary>
    Private Function Semana(dia As Date) As GalbeRen.FrmSolicitudFruta
        ' Opens the orders screen, chooses the day's year in the week picker, finds the period
        ' that contains the day in the warehouse, selects its row and confirms.
        Dim sf = F.FrmSolicitudFruta
        sf.Show()
        Ui.InDialog(Of GalbeRen.FrmSeleccionarSemana)(Sub() sf.BtnSeleccionar.PerformClick(),
            Sub(ss)
                ' The year is chosen from the items by value. First throws if that year is not
                ' offered.
                ss.ComboBox2.SelectedItem = ss.ComboBox2.Items.Cast(Of Object).First(Function(a) CInt(a) = dia.Year)
                ' The period whose range includes the day. CInt fails if no period covers it.
                Dim id = CInt(Agrobi("SELECT Id_Periodo FROM Dim_Periodos WHERE Fecha_Inicio2 <= @p0 AND Fecha_Fin2 >= @p0", dia))
                ' The period row is found by its id in column 0, and its column 1 cell is made
                ' current before the click handler runs.
                ss.Datos_Peridoos.CurrentCell = ss.Datos_Peridoos(1, ss.Datos_Peridoos.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = id).Index)
                Run(ss, "Datos_Peridoos_Click")
                ss.BtnSeleccionar.PerformClick()
            End Sub)
        ' The Activated handler is run after the picker closes, which is where the screen shows
        ' the chosen week.
        Run(sf, "FrmSolicitudFruta_Activated")
        Return sf
    End Function

    <Fact>
    Public Sub SolicitudFruta_LaSemanaMuestraSeisDiasYGuardaLoEditado()
        Dim dia = New Date(2025, 6, 11)
        Dim sf = Semana(dia)
        ' The week must show 6 day rows.
        Assert.Equal(6, sf.DatosPedidos.Rows.Count)
        ' The third row's warehouse id identifies the record that the edit must update.
        Dim id = CInt(sf.DatosPedidos.Rows(2).Cells(0).Value)
        sf.DatosPedidos.CurrentCell = sf.DatosPedidos(2, 2)
        ' The cell's value is set directly, and the edited text "7.5" is written to Planeado.
        sf.DatosPedidos(2, 2).Value = "7.5"
        Ui.Pump()   ' the grid is rebuilt once the edit is over
        Assert.Equal(7.5D, CDec(Agrobi("SELECT Planeado FROM Fact_ProyeccionFruta WHERE Id_FactProyeccionFruta = @p0", id)))
        ' The edited row is found again by id, since the grid is rebuilt. It must show the value
        ' with two decimals, "7.50".
        Assert.Equal("7.50", CStr(sf.DatosPedidos.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = id).Cells(2).Value))
    End Sub

    <Fact>
    Public Sub SolicitudFruta_EnviarCorreoMandaElPdfYElLibro()
        ' The inbox folder comes from GALBEREN_DATA, or otherwise a .data folder four levels above
        ' the test binaries. New mail is under mail/inbox/new.
        Dim inbox = IO.Path.Combine(If(Environment.GetEnvironmentVariable("GALBEREN_DATA"), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.data")), "mail/inbox/new")
        ' The existing message count, or 0 if the folder does not exist yet.
        Dim antes = If(IO.Directory.Exists(inbox), IO.Directory.GetFiles(inbox).Length, 0)
        Dim sf = Semana(New Date(2025, 6, 18))
        Run(sf, "Button1_Click")
        Assert.Contains("SU MENSAJE DE CORREO HA SIDO ENVIADO", Ui.Messages)
        Dim correos = IO.Directory.GetFiles(inbox).Select(Function(f) IO.File.ReadAllText(f)).ToList()
        ' The send must add exactly two messages.
        Assert.Equal(antes + 2, correos.Count)
        Dim semanaLD = CStr(Agrobi("SELECT SemanaLD FROM Dim_Periodos WHERE Fecha_Inicio2 <= @p0 AND Fecha_Fin2 >= @p0", New Date(2025, 6, 18)))
        ' One message must carry the PDF and the other the workbook. Each subject includes the
        ' week label of the period that contains the day.
        Assert.Contains(correos, Function(c) c.Contains("PROGRAMA PEDIDOS SEMANA: " & semanaLD) AndAlso c.Contains("ProgramaPedidos.pdf"))
        Assert.Contains(correos, Function(c) c.Contains("CUMPLIMIENTO PEDIDOS SEMANA: " & semanaLD) AndAlso c.Contains("ProgramaPedidos.xlsx"))
    End Sub

    <Fact>
    Public Sub SolicitudFruta_DetalleAgregaYQuitaUnaEntrega()
        Dim sf = Semana(New Date(2025, 7, 2))
        ' The id of the second row is the record whose details are added and removed.
        Dim id = CInt(sf.DatosPedidos.Rows(1).Cells(0).Value)
        Dim filas As New List(Of Integer)
        Ui.Watch(DialogResult.OK)
        ' Clicking column 12 of row 1 opens the detail dialog for that record.
        sf.DatosPedidos.CurrentCell = sf.DatosPedidos(12, 1)
        Ui.InDialog(Of GalbeRen.FrmDetalleSolicitudfruta)(Sub() Run(sf, "DatosPedidos_CellClick", New DataGridViewCellEventArgs(12, 1)),
            Sub(d)
                ' The first fruit type and origin, price 12.5 and 3 tonnes are entered, and one
                ' delivery is added.
                d.CmbTfruta.SelectedIndex = 0
                d.txtPrecio.Text = "12.5"
                d.Txttoneladas.Text = "3"
                d.CmbOrigen.SelectedIndex = 0
                d.BtnAgregarPresentacion.PerformClick()
                filas.Add(d.DatosPedidos.Rows.Count)
                ' The 3 tonnes must be stored against the record while the dialog is still open.
                Assert.Equal(3D, CDec(Agrobi("SELECT Toneladas FROM Dim_DetalleProyeccionfruta WHERE Id_FactProyeccion = @p0", id)))
                d.DatosPedidos.CurrentCell = d.DatosPedidos(1, 0)
                ' The row is selected first, then removed. The grid goes from 1 row to 0.
                d.BtnQuitarFormula.PerformClick()
                filas.Add(d.DatosPedidos.Rows.Count)
            End Sub)
        Assert.Equal({1, 0}, filas.ToArray())
        ' The stored detail row must be gone as well.
        Assert.Equal(0, CInt(Agrobi("SELECT count(*) FROM Dim_DetalleProyeccionfruta WHERE Id_FactProyeccion = @p0", id)))
    End Sub

    ' ---------------- Purchases ----------------

    ''' <summary>Runs a statement on the commercial database (nothing in the program writes it).</summary>
    Private Shared Sub Comercial(sql As String, ParamArray values() As Object)
        ' The same positional @p parameters as Agrobi. The statement runs with no result, and
        ' Using closes the connection.
        Using cn As New SqlConnection(GalbeRen.Modulo.conectionCOMERCIAL), cmd As New SqlCommand(sql, cn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>A purchase document of today with one line per amount; returns its folio.</summary>
    Private Function Documento(ParamArray importes() As Double) As Integer
        ' One random id serves as the concept, unit, product and document key. The movements take
        ' id + 1, id + 2 and so on, so they stay apart from each other.
        Dim id = New Random().Next(1000000, 9000000)
        Comercial("INSERT INTO admConceptos VALUES (@p0, 'COMPRA INSUMOS')", id)
        Comercial("INSERT INTO admUnidadesMedidaPeso VALUES (@p0, 'KILOGRAMOS')", id)
        Comercial("INSERT INTO admProductos (CIDPRODUCTO, CCODIGOPRODUCTO, CNOMBREPRODUCTO) VALUES (@p0, @p1, @p2)", id, "C" & U, "SAL " & U)
        ' The document total is the sum of the amounts plus 16% tax. For example, (100, 50) gives
        ' 150 × 1.16 = 174. The series is "S"&U, the supplier is "PROVEEDOR "&U, and the date is
        ' today.
        Comercial("INSERT INTO admDocumentos VALUES (@p0, 19, @p0, @p1, @p0, @p2, @p3, @p4)", id, "S" & U, Today, "PROVEEDOR " & U, importes.Sum() * 1.16)
        For i = 0 To importes.Length - 1
            ' Each line carries its amount, its 16% tax and its total. For example, 100 gives 16
            ' and 116. All lines share lot "L"&U, which expires one year from today.
            Comercial("INSERT INTO admMovimientos VALUES (@p0, @p1, @p1, 1, @p1, @p2, @p2, @p3, @p4, @p5, 'BODEGA', @p6)", id + i + 1, id, importes(i), importes(i) * 0.16, importes(i) * 1.16, "L" & U, Today.AddYears(1))
        Next
        Return id
    End Function

    ''' <summary>Imports every document of today from the listing's extractor.</summary>
    Private Sub Extraer()
        Dim sdk = F.FrmListadoComprasSDK
        sdk.Show()
        ' Button1 on the listing opens the extractor, and the extractor's own Button1 runs the
        ' import.
        Ui.InDialog(Of GalbeRen.FrmListadoComprasExtraer)(Sub() sdk.Button1.PerformClick(), Sub(x) x.Button1.PerformClick())
        ' Enter in the end-date field reloads the listing, so the imported document appears.
        Run(sdk, "MaskFfin_KeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    <Fact>
    Public Sub Compras_ExtraerImportaElDocumentoUnaSolaVez()
        Dim folio = Documento(100, 50)
        Extraer()
        Assert.Contains("Documentos cargados correctamente", Ui.Messages)
        ' The purchase is found by this test's series and the folio. CInt fails if nothing was
        ' imported.
        Dim idCompra = CInt(Ui.Scalar("SELECT Id_Compra FROM Compras WHERE Serie = @p0 AND Folio = @p1", "S" & U, folio))
        Assert.Equal(2, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Compra WHERE Id_Compra = @p0", idCompra)))
        ' There must be exactly one supplier with that name, created by the import.
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Proveedores WHERE Nombre_Proveedor = @p0", "PROVEEDOR " & U)))
        ' The two lines share one lot, and its stock must come to 2.
        Assert.Equal(2D, CDec(Ui.Scalar("SELECT Existencia FROM Existencia_CapasProducto WHERE Lote = @p0", "L" & U)))
        Assert.Contains(F.FrmListadoComprasSDK.DatosCombo.Rows.Cast(Of DataGridViewRow), Function(r) CInt(r.Cells(0).Value) = idCompra)
        F.FrmListadoComprasSDK.BtnExcel.PerformClick()
        ' The exported sheet named "COMPRAS" must list the new supplier.
        Assert.Contains("PROVEEDOR " & U, Ui.ExcelSheet("COMPRAS"))

        ' A document already in Compras is skipped by the next extraction.
        Extraer()
        ' After a second extraction there is still one purchase with the series, and it still has
        ' two lines.
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Compras WHERE Serie = @p0", "S" & U)))
        Assert.Equal(2, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Compra WHERE Id_Compra = @p0", idCompra)))
    End Sub

    <Fact>
    Public Sub Compras_EnterConLaFechaBorradaVaciaLaLista()
        Dim sdk = F.FrmListadoComprasSDK
        sdk.Show()
        ' The start date is cleared before Enter is raised in the end-date field.
        sdk.MaskFInicio.Text = ""
        Ui.Raise(sdk.MaskFfin, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        ' A blank start date must leave the listing with no rows.
        Assert.Equal(0, sdk.DatosCombo.RowCount)
    End Sub

    <Fact>
    Public Sub Compras_DetalleMuestraLosTotalesDeSuDocumento()
        Dim uno = Documento(100, 50)
        Dim dos = Documento(10)
        Extraer()
        Dim sdk = F.FrmListadoComprasSDK
        Dim totales As New List(Of String)
        For Each folio In {uno, dos}
            ' Column 4 of the listing holds the folio, which is the document id returned by
            ' Documento.
            Dim fila = sdk.DatosCombo.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(4).Value) = folio).Index
            sdk.DatosCombo.CurrentCell = sdk.DatosCombo(1, fila)
            Ui.InDialog(Of GalbeRen.FrmDetalleCompra)(Sub() Run(sdk, "DatosCombo_DoubleClick"),
                Sub(d) totales.Add(d.Resumen.Rows.Count & " " & CDec(d.Label7.Text) & " " & CDec(d.Label11.Text)))
        Next
        ' (100, 50) gives 2 rows, subtotal 150 and total 174. (10) gives 1 row, subtotal 10 and
        ' total 11.6, that is 10 × 1.16.
        Assert.Equal({"2 150 174", "1 10 11.6"}, totales.ToArray())
    End Sub

    ' ---------------- Search of exits and transfers ----------------

    <Fact>
    Public Sub Busquedas_SalidaPorLoteSeListaYSeExporta()
        ' An exit of type "DESECHO "&U. Its id is read back by that type.
        Ui.Exec("INSERT INTO SalidaPTDesecho (Folio, Fecha, TipoSalida) VALUES (0, @p0, @p1)", Today, "DESECHO " & U)
        Dim idSalida = CInt(Ui.Scalar("SELECT Id_SalidaPTDesecho FROM SalidaPTDesecho WHERE TipoSalida = @p0", "DESECHO " & U))
        ' One line of the unique product, 8 ONZAS, with lot "Z"&U.
        Ui.Exec("INSERT INTO Detalle_SalidaPTDesecho (Id_SalidaPTDesecho, Producto, Presentacion, Lote, Piezas, Libras, Id_PiezasDesecho) VALUES (@p0, @p1, '8 ONZAS', @p2, 12, 6, 0)", idSalida, "GUACAMOLE " & U, "Z" & U)
        Dim b = F.FrmBusquedas
        b.Show()
        b.CmbTipo.SelectedItem = "Salidas"
        ' Only the first four characters of U are typed, so the lot search works on a prefix of
        ' "Z"&U.
        b.TxtLote.Text = "Z" & U.Substring(0, 4)
        ' For that prefix, the product list must hold exactly this test's product.
        Assert.Equal({"GUACAMOLE " & U}, b.CmbProducto.Items.Cast(Of Object).Select(Function(p) CStr(p)).ToArray())
        b.BtnBuscar.PerformClick()
        Assert.Equal(1, b.DGVBusqueda.Rows.Count)
        ' Column 6 of the result shows the exit type.
        Assert.Equal("DESECHO " & U, CStr(b.DGVBusqueda.Rows(0).Cells(6).Value))
        b.BtnExportar.PerformClick()
        ' The exported sheet named "BÚSQUEDA" must contain the full lot.
        Assert.Contains("Z" & U, Ui.ExcelSheet("BÚSQUEDA"))
    End Sub

End Class
