' Packing production: a run, its mixer batches, packed baskets and their materials,
' and the dialogs FrmProduccionEnvasado opens, driven through the real forms.
Imports System.Reflection

''' <summary>
''' Packing-production tests that drive the forms' default instances. Each test inserts its own
''' catalog rows with names ending in U, works FrmProduccionEnvasado and the dialogs it opens
''' through their event handlers, then checks the rows written and what the grids show. Catalogs
''' must run before NewRun and AddBatch, because the ids it stores in the fields are read by
''' AddBatch and by the assertions. xUnit builds a new instance for every test and calls Dispose
''' after it.
''' </summary>
Public Class ProductionTests
    Implements IDisposable

    ''' <summary>
    ''' The project's My.Forms collection, with one default instance per form. Tests reach the forms
    ''' that button clicks open through it. They also set controls on forms before another form's
    ''' handler opens them, as FrmLotesReproceso's labels are set before FrmBatch's Agregar.
    ''' </summary>
    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    ''' <summary>
    ''' Eight upper-case hex characters from a new GUID, different in every test instance. They are
    ''' appended to product, formula, lot and presentation names, so a query by name finds only the
    ''' rows this test inserted.
    ''' </summary>
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    ''' <summary>
    ''' Ids of the rows Catalogs inserts. They stay 0 in a test that never calls Catalogs, such as
    ''' the run-saving and pulp tests, which never read them.
    ''' </summary>
    Private IdFormula, IdIngrediente, IdMaterial As Integer
    ''' <summary>
    ''' The name of the per-piece packing material. Send and the waste dialog select it in their
    ''' material combos, so it must match the Catalogo_Productos row exactly.
    ''' </summary>
    Private Material As String

    Public Sub New()
        Ui.Watch()
    End Sub

    ''' <summary>
    ''' Assigning Nothing to a My.Forms property disposes that default instance, so the next test
    ''' gets a new form instead of one still holding this test's grids and labels.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        F.FrmProduccionEnvasado = Nothing
        F.FrmListadoBatchxDIa = Nothing
        F.FrmLotes = Nothing
        F.FrmMaterialReproceso = Nothing
        F.FrmPresentacionReproceso = Nothing
        F.FrmLotesReproceso2 = Nothing
        F.FrmLotesReproceso = Nothing
        F.FrmAdicionReproceso2 = Nothing
        F.FrmBatch = Nothing
        ' referencia is a shared module field that several helpers set to choose a mode
        ' (REPROCESO1, REPROCESO2, REPROCESO 2). Clearing it keeps one test's mode from leaking
        ' into the next.
        GalbeRen.Modulo.referencia = ""
    End Sub

    ''' <summary>Handles each modal form once, after the watcher's tick, so that the message boxes
    ''' it opens are answered too; a failing handler closes the form, so the test does not hang.</summary>
    Private Sub OnEachDialog(act As Action(Of Form))
        ' One set per call, captured by the handler. Add returns False for a form already in the
        ' set, so act runs at most once per form even if the handler is given that form again.
        Dim seen As New HashSet(Of Form)
        Ui.OnDialog = Sub(d)
                          ' BeginInvoke queues act on the form's own thread to run after the
                          ' handler has returned. By then the form's modal loop is pumping
                          ' messages, so the message boxes act causes can appear and be answered.
                          If seen.Add(d) Then d.BeginInvoke(Sub()
                                                                Try
                                                                    act(d)
                                                                Catch ex As Exception
                                                                    ' The exception is swallowed on purpose. Closing the
                                                                    ' form ends its ShowDialog, so the click that opened
                                                                    ' it returns and the test fails on its own
                                                                    ' assertions instead of waiting forever on an open
                                                                    ' modal form.
                                                                    d.Close()
                                                                End Try
                                                            End Sub)
                      End Sub
    End Sub

    ''' <summary>
    ''' Column 1 of the chosen row becomes the current cell because Aceptar takes whatever row is
    ''' current. Aceptar is private, so reflection reaches it. If no such method existed, GetMethod
    ''' would return Nothing and Invoke would throw a NullReferenceException.
    ''' </summary>
    Private Shared Sub Pick(b As GalbeRen.FrmBuscar, fila As DataGridViewRow)
        b.Datos_Busqueda.CurrentCell = fila.Cells(1)
        b.GetType().GetMethod("Aceptar", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b, Nothing)
    End Sub

    Private Shared Function Id(sql As String, ParamArray values() As Object) As Integer
        Return CInt(Ui.Scalar(sql, values))
    End Function

    ''' <summary>Catalog rows the formulas and presentations screens would hold: a formula of
    ''' avocado and one ingredient, and a 16 oz presentation packed with one label per piece.</summary>
    Private Sub Catalogs()
        ' The ingredient is created first because its Id_Producto is needed in the formula rows
        ' below.
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 'INGREDIENTES', 1002, 'ACTIVO')", "SAL " & U)
        IdIngrediente = Id("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", "SAL " & U)
        Material = "ETIQUETA 16 OZ " & U
        ' The packing material uses the class M. ENVASADO, the same class the presentation detail
        ' row below gives it as Tipo_Material.
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 'M. ENVASADO', 1, 'ACTIVO')", Material)
        IdMaterial = Id("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", Material)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula) VALUES (@p0)", "FORMULA " & U)
        IdFormula = Id("SELECT Id_Formula FROM Catalogo_Formulas WHERE Nombre_Formula = @p0", "FORMULA " & U)
        ' Product 1 at 90 and the ingredient at 10 make a 90/10 formula, so a 500 lb batch needs
        ' 50 lb of the ingredient. Product 1 is the avocado line, which gets no lot row.
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (1, @p0, 90), (@p1, @p0, 10)", IdFormula, IdIngrediente)
        ' Id_Paquete carries the formula id, linking the presentation to the formula.
        ' Codigo_Presentacion "P"&U is the code AddBatch types into TxtCodigo. Presentacion '16
        ' ONZAS' is the text AddBatch puts in LblPresentacion and the tests pick in combos. Each
        ' piece is 16 oz, so 16 pieces weigh 16 lb.
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion, Presentacion) VALUES ('16 OZ', 12, 100, 16, 5, @p0, @p1, '16 ONZAS')", IdFormula, "P" & U)
        Dim IdPresentacion = Id("SELECT Id_Presentacion FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0", "P" & U)
        ' MaterialPor PIEZA with Cantidad 1 means one label per piece, so 16 pieces packed need 16
        ' labels, as AddPiecesRecordsTheBasketItsMaterialsAndTheTotals asserts.
        Ui.Exec("INSERT INTO Detalle_Presentaciones (Id_Presentacion, Id_Producto, Nombre_Producto, Cantidad, MaterialPor, Tipo_Material) VALUES (@p0, @p1, @p2, 1, 'PIEZA', 'M. ENVASADO')", IdPresentacion, IdMaterial, Material)
    End Sub

    ''' <summary>A new run, saved with Guardar, as the avocado-lot pick leaves it, on the packing screen
    ''' given (the one FrmListadoBatchxDIa's Nuevo opens modally) or else shown here over the listing
    ''' (which Guardar refreshes), so that the test goes on with it.</summary>
    Private Function NewRun(Optional radio As Boolean = True, Optional pe As GalbeRen.FrmProduccionEnvasado = Nothing) As GalbeRen.FrmProduccionEnvasado
        ' Inside a dialog handler, pe is the modal screen already open, and nothing else is shown.
        If pe Is Nothing Then
            F.FrmListadoBatchxDIa.Show()
            pe = F.FrmProduccionEnvasado
            pe.Show()
        End If
        ' These two labels are normally filled by the avocado-lot pick. "001" and "1000" give
        ' Guardar a header to save. AvocadoBinsAreRecordedForTheMixer later overwrites the first
        ' label with its own run number.
        pe.LblFoliodestupado.Text = "001"
        pe.LblTotalLbs.Text = "1000"
        ' Enabling the header group and Guardar by hand reproduces the state that pick leaves the
        ' screen in.
        pe.GroupEncabezado.Enabled = True
        pe.BtnGuardar.Enabled = True
        ' With radio False no process type is chosen. That is the case
        ' GuardarStartsARunOnlyWithAProcessType expects Guardar to refuse.
        pe.RadioButtonProduccion.Checked = radio
        Run(pe, "BtnGuardar_Click")
        Return pe
    End Function

    ''' <summary>Fills the batch boxes of the MEZCLADORAS panel as the formula pick does and adds
    ''' the batch; returns its id.</summary>
    Private Function AddBatch(pe As GalbeRen.FrmProduccionEnvasado, lote As String, Optional libras As String = "500", Optional llenado As Integer = 300) As Integer
        ' The formula id goes into referenciaInteger, the module field the formula pick fills,
        ' before the batch boxes are set.
        GalbeRen.Modulo.referenciaInteger = IdFormula
        pe.TxtFormula.Text = "FORMULA " & U
        pe.TxtCodigo.Text = "P" & U
        pe.LblPresentacion.Text = "16 ONZAS"
        ' The lot typed here becomes the batch's No_Batch. AddBatch's closing query, and later
        ' lookups by "B"&U, find the row through it.
        pe.LblBatch.Text = lote
        pe.TxtlibrasBatch.Text = libras
        pe.TxtNPiezasenvasado.Text = "1"
        ' Filling starts at 10:00 today and ends llenado seconds later. The default 300 s is 5 min
        ' 0 s, which the minutes.seconds form stores as 5.00.
        pe.Dtinillenado.Value = Today.AddHours(10)
        pe.DTFinllenado.Value = Today.AddHours(10).AddSeconds(llenado)
        pe.TxtTMezclado.Text = "15"
        Run(pe, "BtnAgregarPresentacion_Click")
        ' The id is found by lot and formula, not taken as the newest row, so rows inserted by
        ' other connections cannot change it. isnull(max(...), 0) yields 0 when the add was
        ' refused, which is how callers tell a saved batch from a refused one.
        Return Id("SELECT isnull(max(Id_DetallePresentacionProduccion), 0) FROM Detalle_PresentacionesProduccion WHERE No_Batch = @p0 AND Id_Formula = @p1", lote, IdFormula)
    End Function

    ''' <summary>Picks the batch row as a double click on DatosPresentaciones does.</summary>
    Private Shared Sub SelectBatch(pe As GalbeRen.FrmProduccionEnvasado)
        ' The newest batch is the grid's last row. Its column 1 becomes the current cell before
        ' the handlers read the selection.
        pe.DatosPresentaciones.CurrentCell = pe.DatosPresentaciones(1, pe.DatosPresentaciones.RowCount - 1)
        ' Click1 runs before DoubleClick, in the order a mouse double click raises them.
        Run(pe, "DatosPresentaciones_Click1")
        Run(pe, "DatosPresentaciones_DoubleClick")
    End Sub

    Private Sub AddPieces(pe As GalbeRen.FrmProduccionEnvasado, piezas As String)
        ' Index 0 picks the first presentation the combo lists. The number of pieces then goes in
        ' the box Btnaddpiezas reads.
        pe.CmbPresentacionPzas.SelectedIndex = 0
        pe.TxtNPiezasenvasado.Text = piezas
        Run(pe, "Btnaddpiezas_Click")
    End Sub

    <Fact>
    Public Sub GuardarStartsARunOnlyWithAProcessType()
        ' The listing's Nuevo opens the screen modally: the run is saved while it is up.
        Dim folio = "", pestanas = False
        ' The handler runs inside the modal screen that Nuevo opens. It first saves with no
        ' process type, which is refused with the message asserted below. It then checks
        ' Produccion and saves again. The folio is read between the two calls, so it can be looked
        ' up once Nuevo returns.
        OnEachDialog(Sub(d)
                         Dim pe = NewRun(False, DirectCast(d, GalbeRen.FrmProduccionEnvasado))
                         folio = pe.LblFolio.Text
                         pe.RadioButtonProduccion.Checked = True
                         Run(pe, "BtnGuardar_Click")
                         ' TabControl1 is read before the form closes. True shows that the second,
                         ' accepted Guardar unlocked the tabs.
                         pestanas = pe.TabControl1.Enabled
                         d.Close()
                     End Sub)
        F.FrmListadoBatchxDIa.Show()
        ' PerformClick returns only after the modal screen has closed, so the assertions below see
        ' everything the handler left.
        F.FrmListadoBatchxDIa.BtnNuevo.PerformClick()
        Assert.Contains("Selecciona el tipo de proceso y el número de pedido", Ui.Messages)
        ' Folio_Produccion is compared as an integer, so the label text goes through CInt. The
        ' saved run starts as SIN PROCESAR, with Tipo_Proceso PRODUCCION from the radio checked
        ' before the second save.
        Assert.Equal("SIN PROCESAR", Ui.Scalar("SELECT Estatus_Paletizado FROM Produccion WHERE Folio_Produccion = @p0", CInt(folio)))
        Assert.Equal("PRODUCCION", Ui.Scalar("SELECT Tipo_Proceso FROM Produccion WHERE Folio_Produccion = @p0", CInt(folio)))
        Assert.True(pestanas)
    End Sub

    <Fact>
    Public Sub AddBatchSavesTheMixerAndItsIngredientLots()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        ' AddBatch returns 0 when no row was saved for its lot and formula, so a non-zero id
        ' proves the add went through.
        Assert.NotEqual(0, mezcladora)
        ' The batch row points back to its run through Id_Produccion, which is the number LblFolio
        ' shows.
        Assert.Equal(CInt(pe.LblFolio.Text), Id("SELECT Id_Produccion FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora))
        ' 10 % of 500 lb; the avocado line of the formula gets no lot row.
        Assert.Equal(50D, CDec(Ui.Scalar("SELECT Libras_Necesarias FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @p0 AND Id_Producto = @p1", mezcladora, IdIngrediente)))
        ' Exactly one lot row per batch, for the single ingredient. The avocado line adds none.
        Assert.Equal(1, Id("SELECT count(*) FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @p0", mezcladora))
        ' Filling times of 2 min 5 s and 2 min 50 s are stored as minutes and seconds, 2.05 and 2.50.
        Dim llenado = Function(lote As String, segundos As Integer) CDec(Ui.Scalar("SELECT TiempoLlenado FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", AddBatch(pe, lote, llenado:=segundos)))
        ' Each call adds its own batch, with lot C or D, so the two filling times land on separate
        ' rows and cannot overwrite each other.
        Assert.Equal({2.05D, 2.5D}, {llenado("C" & U, 125), llenado("D" & U, 170)})
        ' A formula whose avocado line is at 0 % saves its batch with the ingredient lot too.
        Ui.Exec("UPDATE Detalle_Formulas SET Cantidad_Producto = 0 WHERE Id_Formula = @p0 AND Id_Producto = 1", IdFormula)
        Dim sinAguacate = AddBatch(pe, "E" & U)
        Assert.Equal(1, Id("SELECT count(*) FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @p0", sinAguacate))
    End Sub

    <Fact>
    Public Sub AddBatchRefusesADuplicateLotAndMissingData()
        Catalogs()
        Dim pe = NewRun()
        AddBatch(pe, "B" & U)
        ' The second add repeats lot B for the same presentation. It is refused with the
        ' duplicate-lot message.
        AddBatch(pe, "B" & U)
        Assert.Contains("El lote ya existe para esta presentación. Favor de verificar.", Ui.Messages)
        ' An empty lot is refused as incomplete.
        AddBatch(pe, "")
        Assert.Contains("Informacion incompleta, favor de verificar", Ui.Messages)
        ' Counting over the formula shows that only the first add wrote a batch row.
        Assert.Equal(1, Id("SELECT count(*) FROM Detalle_PresentacionesProduccion WHERE Id_Formula = @p0", IdFormula))
    End Sub

    ''' <summary>Runs work while four threads, standing in for other workstations, keep running insert.</summary>
    Private Shared Sub WhileOtherWorkstationsInsert(insert As Action, work As Action)
        ' alto is a local captured by the lambdas. VB lifts it into one closure object shared by
        ' all the threads, so setting it to True in Finally ends every thread's loop.
        Dim alto = False
        ' Four threads, each calling insert in a loop until alto is set.
        Dim otras = Enumerable.Range(0, 4).Select(Function(i) New Threading.Thread(Sub()
                                                                                      Do Until alto
                                                                                          insert()
                                                                                      Loop
                                                                                  End Sub)).ToList()
        otras.ForEach(Sub(t) t.Start())
        ' A short pause lets the threads start inserting before work runs, so their rows
        ' interleave with work's own.
        Threading.Thread.Sleep(100)
        ' Finally stops and joins the threads even when work throws, so no thread keeps inserting
        ' after the test has ended.
        Try
            work()
        Finally
            alto = True
            otras.ForEach(Sub(t) t.Join())
        End Try
    End Sub

    ' Each mixer batch stores its own pulp (batch pounds plus adjustment), not the running total left by
    ' the batch saved before it: 500 lb, then 300 lb with a 20 lb adjustment, store 500 and 320.
    <Fact>
    Public Sub EachMixerBatchStoresItsOwnPulp()
        Catalogs()
        Dim pe = NewRun()
        Dim primera = AddBatch(pe, "A" & U)
        ' The adjustment is typed only before the second add. The first batch keeps its 500 lb,
        ' and the 300 lb batch becomes 300 + 20 = 320.
        pe.TxtAjusteAguacate.Text = "20"
        Dim segunda = AddBatch(pe, "B" & U, "300")
        Dim pulpa = Function(mezcladora As Integer) CDec(Ui.Scalar("SELECT PulpaObtenidaLB FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora))
        Assert.Equal({500D, 320D}, {pulpa(primera), pulpa(segunda)})
    End Sub

    <Fact>
    Public Sub AddBatchKeepsItsOwnIdsWhileOtherWorkstationsSave()
        Catalogs()
        Dim pe = NewRun()
        ' Other workstations keep saving batches and ingredient lots of their own while this one saves.
        Dim mezcladora As Integer
        ' The threads write batches with lot "X"&U and Id_Produccion 0, plus ingredient-lot rows
        ' for that lot. An id taken from the latest row instead of this batch's own would point at
        ' one of them.
        WhileOtherWorkstationsInsert(Sub()
                                         Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion (Id_Produccion, Id_Formula, No_Batch, Fecha_Produccion) VALUES (0, 0, @p0, @p1)", "X" & U, Today)
                                         Ui.Exec("INSERT INTO Lotificacion_Productos (Id_Batch, Id_Producto) VALUES (@p0, 0)", "X" & U)
                                     End Sub,
                                     Sub() mezcladora = AddBatch(pe, "B" & U))
        ' The label must show the same id that AddBatch found by lot and formula.
        Assert.Equal(CStr(mezcladora), pe.LblIDMezcladora.Text)
        Assert.Equal(1, Id("SELECT count(*) FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @p0", mezcladora))
        ' Column 12 of the first ingredient row holds its Id_LotificacionProductos. The row it
        ' names must carry this batch's lot B, not the other threads' X.
        Assert.Equal("B" & U, Ui.Scalar("SELECT Id_Batch FROM Lotificacion_Productos WHERE Id_LotificacionProductos = @p0", CInt(pe.DatosIngredientes(12, 0).Value)))
    End Sub

    <Fact>
    Public Sub AddPiecesRecordsTheBasketItsMaterialsAndTheTotals()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        AddPieces(pe, "10")
        AddPieces(pe, "6")
        ' Two adds give two basket rows, numbered 1 and 2.
        Assert.Equal(2, Id("SELECT count(*) FROM Detalle_PresentacionesPiezas WHERE Id_PresentacionProduccion = @p0", mezcladora))
        Assert.Equal(2, Id("SELECT max(No_Canasto) FROM Detalle_PresentacionesPiezas WHERE Id_PresentacionProduccion = @p0", mezcladora))
        ' The packed total is 10 + 6 = 16 pieces.
        Assert.Equal(16, Id("SELECT Pzas_Envazadas FROM Envazado_lotes WHERE Id_PresentacionProduccion = @p0", mezcladora))
        ' One label per piece for the 16 pieces of the presentation.
        Assert.Equal(16D, CDec(Ui.Scalar("SELECT Cantidad_Necesaria FROM Lotificacion_Materiales WHERE Lote = @p0 AND Id_Producto = @p1", "B" & U, IdMaterial)))
        ' 16 pieces of 16 oz are 16 lb; the rest of the 500 lb batch is waste.
        Assert.Equal(16D, CDec(Ui.Scalar("SELECT Unidades_Producidas FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora)))
        Assert.Equal(484D, CDec(Ui.Scalar("SELECT Merma FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora)))
        ' The packed grid shows one row per basket.
        Assert.Equal(2, pe.Datos_PEnvasado.RowCount)
    End Sub

    <Fact>
    Public Sub AddPiecesNeedsABatchAPresentationAndPieces()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        ' Zero pieces is refused as incomplete, and no basket row is written.
        AddPieces(pe, "0")
        Assert.Contains("Informacion incompleta, favor de verificar", Ui.Messages)
        Assert.Equal(0, Id("SELECT count(*) FROM Detalle_PresentacionesPiezas WHERE Id_PresentacionProduccion = @p0", mezcladora))
    End Sub

    <Fact>
    Public Sub RemovePiecesTakesBackTheLastBasket()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        AddPieces(pe, "10")
        AddPieces(pe, "6")
        ' Removing takes back the last basket, the 6 pieces. That leaves one basket with 10
        ' pieces, which at 16 oz each weigh 10 lb.
        Run(pe, "btnremovepzas_Click")
        Assert.Equal(1, Id("SELECT count(*) FROM Detalle_PresentacionesPiezas WHERE Id_PresentacionProduccion = @p0", mezcladora))
        Assert.Equal(10, Id("SELECT Pzas_Envazadas FROM Envazado_lotes WHERE Id_PresentacionProduccion = @p0", mezcladora))
        Assert.Equal(10D, CDec(Ui.Scalar("SELECT Unidades_Producidas FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora)))
    End Sub

    ''' <summary>A run whose batch has a basket of 10 pieces of 16 oz and a basket of 5 lb pieces left
    ''' with no Envazado_lotes row, as an add that failed half-way leaves it; its pounds sort first.</summary>
    Private Function RunWithStrayBasket() As GalbeRen.FrmProduccionEnvasado
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        AddPieces(pe, "10")
        ' The stray basket is written straight to the table: 4 pieces in basket 9, 20 lb of '5
        ' LIBRAS', with no Envazado_lotes row behind it.
        Ui.Exec("INSERT INTO Detalle_PresentacionesPiezas (Id_PresentacionProduccion, PiezasEnviadas, No_Canasto, Presentacion, Fecha, LibrasEnviadas) VALUES (@p0, 4, 9, '5 LIBRAS', @p1, 20)", mezcladora, Today)
        Return pe
    End Function

    <Fact>
    Public Sub SummaryShowsEachPresentationsOwnPounds()
        Dim pe = RunWithStrayBasket()
        ' Selecting the batch again reloads the summary after the stray insert.
        SelectBatch(pe)
        ' One row showing 10 lb means the stray basket's 20 lb neither adds a row nor joins the 16
        ' oz pounds.
        Assert.Equal(1, pe.Resumen_Piezas.RowCount)
        Assert.Equal(10D, CDec(pe.Resumen_Piezas(3, 0).Value))
    End Sub

    <Fact>
    Public Sub RemovePiecesKeepsEachPresentationsOwnPoundsInTheSummary()
        Dim pe = RunWithStrayBasket()
        ' Adding 6 pieces and then removing the last basket must bring the 16 oz pounds back to
        ' 10, not to the stray basket's figure.
        AddPieces(pe, "6")
        Run(pe, "btnremovepzas_Click")
        Assert.Equal(10D, CDec(pe.Resumen_Piezas(3, 0).Value))
    End Sub

    <Fact>
    Public Sub DeleteBatchIsRefusedOnceALotIsAssigned()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        ' An ingredient lot distributed to the batch (FrmLotes writes the run folio as Id_Lotificacion).
        Dim lotificacion = Id("SELECT Id_LotificacionProductos FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @p0", mezcladora)
        ' The distribution row names this batch's ingredient-lot row through
        ' Id_LotificacionProducto: 5 lb taken from lot 'L1' under the run's folio.
        Ui.Exec("INSERT INTO Detalle_LotificacionProductos (Id_Batch, Id_Producto, Id_Lote, Libras_descargadas, Id_Lotificacion, Id_Formula, Id_LotificacionProducto) VALUES (@p0, @p1, 'L1', 5, @p2, @p3, @p4)", "B" & U, IdIngrediente, CInt(pe.LblFolio.Text), IdFormula, lotificacion)
        ' While a lot is assigned, Quitar leaves the batch row in place.
        Run(pe, "BtnQuitarFormula_Click_1")
        Assert.Equal(1, Id("SELECT count(*) FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora))
        Ui.Exec("DELETE FROM Detalle_LotificacionProductos WHERE Id_LotificacionProducto = @p0", lotificacion)
        ' Once the distribution row is gone, the same Quitar deletes the batch.
        Run(pe, "BtnQuitarFormula_Click_1")
        Assert.Equal(0, Id("SELECT count(*) FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora))
    End Sub

    <Fact>
    Public Sub ExtraWaterShowsAmongTheBatchIngredients()
        Catalogs()
        ' AGUA is inserted only when absent, so repeated runs against the same database do not
        ' pile up copies.
        If Id("SELECT count(*) FROM Catalogo_Productos WHERE Nombre_Producto = 'AGUA' AND Calidad_Producto = 'INGREDIENTES'") = 0 Then
            Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto) VALUES ('AGUA', 'INGREDIENTES', 1002, 'ACTIVO')")
        End If
        Dim pe = NewRun()
        AddBatch(pe, "B" & U)
        SelectBatch(pe)
        ' The handler is set before Button5_Click_1 opens FrmIngredientesAdicion. It adds the
        ' combo's first item at 12 lb, then closes the form if Agregar left it open.
        OnEachDialog(Sub(d)
                         Dim ad = DirectCast(d, GalbeRen.FrmIngredientesAdicion)
                         ad.ComboBox1.SelectedIndex = 0
                         ad.TxtLbs.Text = "12"
                         ad.BtnAgregar.PerformClick()
                         If ad.Visible Then ad.Close()
                     End Sub)
        Run(pe, "Button5_Click_1")
        Assert.Contains(pe.DatosIngredientes.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(0).Value) = "AGUA")
    End Sub

    <Fact>
    Public Sub ExtraMaterialForATwoOuncePresentation()
        Catalogs()
        ' A second presentation of the same formula: 2 oz pieces, 24 to a box. It gives the batch
        ' a presentation other than 16 ONZAS to pack.
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion, Presentacion) VALUES ('2 OZ', 24, 100, 2, 5, @p0, @p1, '2 ONZAS')", IdFormula, "Q" & U)
        Dim film = "Film 2 OZ " & U
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 'M. ENVASADO', 1, 'ACTIVO')", film)
        Dim pe = NewRun()
        AddBatch(pe, "B" & U)
        SelectBatch(pe)
        pe.CmbPresentacionPzas.SelectedItem = "2 ONZAS"
        pe.TxtNPiezasenvasado.Text = "100"
        Run(pe, "Btnaddpiezas_Click")
        ' The 2 ONZAS summary row is made current and clicked, so the extra material below is
        ' charged to that presentation.
        pe.Resumen_Piezas.CurrentCell = pe.Resumen_Piezas.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "2 ONZAS").Cells(1)
        Run(pe, "Resumen_Piezas_Click")
        OnEachDialog(Sub(d)
                         Dim ad = DirectCast(d, GalbeRen.FrmIngredientesAdicion)
                         ' 100 pieces of 2 oz take 100 x 0.93 / 18 of film.
                         ad.ComboBox1.SelectedItem = film
                         ad.BtnAgregar.PerformClick()
                         If ad.Visible Then ad.Close()
                     End Sub)
        Run(pe, "Button9_Click")
        ' 100 × 0.93 / 18 = 93 / 18 = 5.1666…, stored as 5.1667. Nothing has been supplied yet, so
        ' the missing amount equals the needed amount.
        Assert.Equal(5.1667D, CDec(Ui.Scalar("SELECT Cantidad_Necesaria FROM Lotificacion_Materiales WHERE Lote = @p0 AND Producto = @p1", "B" & U, film)))
        Assert.Equal(5.1667D, CDec(Ui.Scalar("SELECT Cantidad_Faltante FROM Lotificacion_Materiales WHERE Lote = @p0 AND Producto = @p1", "B" & U, film)))
    End Sub

    <Fact>
    Public Sub AdditionTimesAreSavedOnTheBatch()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        OnEachDialog(Sub(d)
                         Dim t = DirectCast(d, GalbeRen.FrmTiempoEnvasado)
                         ' CheckBox1 turns on the first addition: 20 lb, with 3 and 4 in its rev
                         ' and time boxes. A1lbs is compared as the text "20".
                         t.CheckBox1.Checked = True
                         t.txtlb1.Text = "20"
                         t.txtrev1.Text = "3"
                         t.txtT1.Text = "4"
                         t.BtnAceptar.PerformClick()
                         If t.Visible Then t.Close()
                     End Sub)
        Run(pe, "Button6_Click")
        Assert.Equal("20", Ui.Scalar("SELECT A1lbs FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora))
    End Sub

    <Fact>
    Public Sub ChangeMaterialReplacesThePresentationsPackingMaterial()
        Catalogs()
        Dim nuevo = "FILM 16 OZ " & U
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 'M. ENVASADO', 1, 'ACTIVO')", nuevo)
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        AddPieces(pe, "10")
        ' The current summary row is the presentation whose materials the grid then lists.
        pe.Resumen_Piezas.CurrentCell = pe.Resumen_Piezas(1, 0)
        Run(pe, "Resumen_Piezas_Click")
        ' The handler covers two dialogs. The CHANGE MATERIAL cell opens FrmCambiarMateriales,
        ' whose BtnBuscar opens FrmBuscar. There the new film is picked by name, and then Guardar
        ' saves.
        OnEachDialog(Sub(d)
                         If TypeOf d Is GalbeRen.FrmBuscar Then
                             Dim b = DirectCast(d, GalbeRen.FrmBuscar)
                             Pick(b, b.Datos_Busqueda.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = nuevo))
                         Else
                             Dim c = DirectCast(d, GalbeRen.FrmCambiarMateriales)
                             c.BtnBuscar.PerformClick()
                             c.BtnGuardar.PerformClick()
                         End If
                     End Sub)
        ' The column is looked up by name, not by a fixed index.
        Dim col = pe.DatosMateriales.Columns("CHANGE MATERIAL").Index
        Run(pe, "DatosMateriales_CellClick", New DataGridViewCellEventArgs(col, 0))
        ' The material row of lot B now names the new film in the table, and the grid's first cell
        ' shows it too.
        Assert.Equal(nuevo, Ui.Scalar("SELECT Producto FROM Lotificacion_Materiales WHERE Lote = @p0", "B" & U))
        Assert.Equal(nuevo, pe.DatosMateriales(0, 0).Value)
    End Sub

    <Fact>
    Public Sub AvocadoBinsAreRecordedForTheMixer()
        Catalogs()
        ' Adding 1000 to the largest Id_Corrida gives a run number that no existing bin row uses.
        Dim corrida = CInt(Id("SELECT isnull(max(Id_Corrida), 0) FROM Detalle_BinCorrida") + 1000)
        Ui.Exec("INSERT INTO Detalle_CorridaLote (Folio_Corrida, Id_Lote, Lote) VALUES (@p0, 1, @p1)", corrida, "LA" & U)
        Ui.Exec("INSERT INTO Detalle_BinCorrida (Id_Corrida, Id_Lote, Bin, LbsMaduros) VALUES (@p0, 1, 'BIN1', 1000)", corrida)
        Dim pe = NewRun()
        ' This replaces the "001" NewRun wrote with the run number the inserted lot and bin rows
        ' carry.
        pe.LblFoliodestupado.Text = corrida
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        OnEachDialog(Sub(d)
                         If TypeOf d Is GalbeRen.FrmBuscar Then
                             Dim b = DirectCast(d, GalbeRen.FrmBuscar)
                             ' The first row of the pick list is taken.
                             Pick(b, b.Datos_Busqueda.Rows(0))
                         Else
                             Dim m = DirectCast(d, GalbeRen.FrmLotesAguacateMezcladora)
                             ' A 90 % yield on the 1000 lb bin gives 1000 × 90 / 100 = 900 lb, the
                             ' Libras asserted below. LoteUsado comes from the Detalle_CorridaLote
                             ' row, "LA"&U.
                             m.TxtRendimiento.Text = "90"
                             m.BtnBuscar.PerformClick()
                             m.BtnAgregar.PerformClick()
                             m.Close()
                         End If
                     End Sub)
        Run(pe, "BtnLotesAguacate_Click")
        Assert.Equal(900D, CDec(Ui.Scalar("SELECT Libras FROM LotesAguacateMezcladora WHERE id_DetallePresentacionProduccion = @p0", mezcladora)))
        Assert.Equal("LA" & U, Ui.Scalar("SELECT LoteUsado FROM LotesAguacateMezcladora WHERE id_DetallePresentacionProduccion = @p0", mezcladora))
    End Sub

    <Fact>
    Public Sub WastePiecesAreRecordedForThePickedPresentation()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        ' Before any presentation is packed and picked, the waste button refuses with the message
        ' asserted.
        Run(pe, "btnPzasDesecho_Click")
        Assert.Contains("Selecciona la presentacion a desechar", Ui.Messages)
        AddPieces(pe, "10")
        pe.Resumen_Piezas.CurrentCell = pe.Resumen_Piezas(1, 0)
        Run(pe, "Resumen_Piezas_Click")
        ' Types each text in turn into the pieces box of the waste window, then saves it with motivo.
        Dim desecha = Sub(tecleado As String(), motivo As String)
                          OnEachDialog(Sub(d)
                                           Dim w = DirectCast(d, GalbeRen.FrmPiezasDesecho)
                                           w.ComboMaterial.SelectedItem = Material
                                           ' Each text replaces the previous one, so the box holds
                                           ' "-" alone before it holds "3".
                                           For Each t In tecleado
                                               w.TxtCantidadProducto.Text = t
                                           Next
                                           w.TxtObservaciones.Text = motivo
                                           w.BtnAgregarPresentacion.PerformClick()
                                           ' The form is closed even after a successful save, so
                                           ' the next btnPzasDesecho call opens a fresh window.
                                           w.Close()
                                       End Sub)
                          Run(pe, "btnPzasDesecho_Click")
                      End Sub
        desecha({"2"}, "GOLPEADO")
        Assert.Equal(2D, CDec(Ui.Scalar("SELECT Piezas FROM Piezas_DesechoProduccion WHERE Id_PresentacionProduccion = @p0 AND Motivo = 'GOLPEADO'", mezcladora)))
        ' A minus sign typed first in the waste pieces box (before the digits) leaves the form up.
        desecha({"-", "3"}, "SIGNO")
        Assert.Equal(3D, CDec(Ui.Scalar("SELECT Piezas FROM Piezas_DesechoProduccion WHERE Id_PresentacionProduccion = @p0 AND Motivo = 'SIGNO'", mezcladora)))
    End Sub

    <Fact>
    Public Sub ListingOpensASavedRunWithItsBatches()
        Catalogs()
        Dim pe = NewRun()
        Dim folio = pe.LblFolio.Text
        AddBatch(pe, "B" & U)
        ' Dropping the default instance makes the listing's double click open a new screen, so
        ' what it shows comes from the saved rows and not from the form that wrote them.
        F.FrmProduccionEnvasado = Nothing
        Dim lista = F.FrmListadoBatchxDIa
        ' The listing is reloaded so it includes the run just saved, which is then found by the
        ' folio in column 2.
        lista.consulta_lotes()
        Dim fila = lista.Datos_Lotes.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(2).Value) = CInt(folio))
        lista.Datos_Lotes.CurrentCell = fila.Cells(0)
        ' The run opens modally: it is read while it is up.
        Dim filas = 0, lote As Object = Nothing, abierto = ""
        OnEachDialog(Sub(d)
                         Dim p = DirectCast(d, GalbeRen.FrmProduccionEnvasado)
                         filas = p.DatosPresentaciones.RowCount
                         ' Column 3 of the first batch row holds the batch lot.
                         lote = p.DatosPresentaciones(3, 0).Value
                         abierto = p.LblFolio.Text
                         d.Close()
                     End Sub)
        Run(lista, "Datos_Lotes_DoubleClick")
        Assert.Equal(1, filas)
        Assert.Equal("B" & U, lote)
        Assert.Equal(CInt(folio), CInt(abierto))
    End Sub
    ''' <summary>A stock lot of a product in the production warehouse, traced to an entry of
    ''' the given warehouse as the receiving screens leave it; returns its Existencias id.</summary>
    Private Function Lot(idProducto As Integer, libras As Decimal, Optional almacen As String = "PRODUCCIÓN") As Integer
        ' An entry with folio 1 whose concept "E"&U identifies it.
        ' AnIDLotShowsItsWarehouseAndTheConceptOfItsSourceEntry reads that concept back as the
        ' lot's source document.
        Ui.Exec("INSERT INTO Entradas (Folio_Entrada, Fecha, Concepto, Almacen) VALUES (1, @p0, @p1, @p2)", Today, "E" & U, almacen)
        ' ExistenciaKGS is the pounds times 0.4536, about the kilograms in a pound. The lot is
        ' "L"&U in sack S1 of the PRODUCCION warehouse.
        Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, Id_Documento, ExistenciaKGS, Almacen, NoSaco) VALUES (@p0, @p1, @p2, @p3, 1, @p2 * 0.4536, 'PRODUCCION', 'S1')", idProducto, "L" & U, libras, Today)
        Dim existencia = Id("SELECT Id_Existencia FROM Existencias WHERE Lote = @p0", "L" & U)
        ' The entry detail ties the stock row to the entry found by its concept, through
        ' Id_Entrada and Id_Existencia.
        Ui.Exec("INSERT INTO Detalle_Entradas (Folio_Entrada, Id_Producto, Lote, NoSaco, Id_Entrada, Id_Existencia) VALUES (1, @p0, @p1, 'S1', @p2, @p3)", idProducto, "L" & U, Id("SELECT Id_Entrada FROM Entradas WHERE Concepto = @p0", "E" & U), existencia)
        Return existencia
    End Function

    ''' <summary>Opens FrmLotes on the batch's ingredient as a double click on DatosIngredientes
    ''' does and runs act on it; the input boxes it opens get the answers in turn, and
    ''' FrmTraspasos, if it opens, goes to traspasos.</summary>
    Private Sub Lots(pe As GalbeRen.FrmProduccionEnvasado, act As Action(Of GalbeRen.FrmLotes), Optional traspasos As Action(Of GalbeRen.FrmTraspasos) = Nothing, Optional respuestas As String() = Nothing)
        ' With no answers given the queue starts empty. A Dequeue on it throws
        ' InvalidOperationException, which OnEachDialog handles by closing that form.
        Dim cola As New Queue(Of String)(If(respuestas, {}))
        OnEachDialog(Sub(d)
                         If TypeOf d Is GalbeRen.FrmLotes Then
                             act(DirectCast(d, GalbeRen.FrmLotes))
                             If d.Visible Then d.Close()
                         ElseIf TypeOf d Is GalbeRen.FrmTraspasos Then
                             traspasos(DirectCast(d, GalbeRen.FrmTraspasos))
                             If d.Visible Then d.Close()
                         Else
                             ' Any other modal form is treated as an input box. Its first TextBox
                             ' gets the next answer, and setting DialogResult on a modal form
                             ' closes it as accepted.
                             d.Controls.OfType(Of TextBox).First().Text = cola.Dequeue()
                             d.DialogResult = DialogResult.OK
                         End If
                     End Sub)
        ' Cell (0, 0) is the first ingredient row, the only one, since the avocado line gets no
        ' lot row.
        pe.DatosIngredientes.CurrentCell = pe.DatosIngredientes(0, 0)
        Run(pe, "DatosIngredientes_CellDoubleClick1", New DataGridViewCellEventArgs(0, 0))
    End Sub

    Private Function Stock(existencia As Integer) As Decimal
        Return CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Id_Existencia = @p0", existencia))
    End Function

    <Fact>
    Public Sub DistributeAssignsTheLotToTheIngredient()
        Catalogs()
        Dim existencia = Lot(IdIngrediente, 100)
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        Lots(pe, Sub(l)
                     l.TxtCantLibras.Text = "30"
                     l.BtnDistribuir.PerformClick()
                 End Sub)
        ' 100 lb in stock less the 30 distributed leaves 70.
        Assert.Equal(70D, Stock(existencia))
        Assert.Equal(30D, CDec(Ui.Scalar("SELECT Libras_Proceso FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @p0", mezcladora)))
        ' The batch needs 50 lb (10 % of 500). After 30 in process, 50 − 30 = 20 lb are still
        ' missing.
        Assert.Equal(20D, CDec(Ui.Scalar("SELECT Libras_Faltantes FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @p0", mezcladora)))
        Assert.Equal(30D, CDec(Ui.Scalar("SELECT Libras_descargadas FROM Detalle_LotificacionProductos WHERE Id_Existencia = @p0", existencia)))
        ' The stock movement records the 30 lb as an outflow, −30.
        Assert.Equal(-30D, CDec(Ui.Scalar("SELECT CantidadLBS FROM Movimientos_Inventario WHERE Operacion = 'SALIDAPRODUCCION' AND Lote = @p0", "L" & U)))
        Assert.Equal("L" & U, pe.DatosIngredientes(3, 0).Value)
    End Sub

    <Fact>
    Public Sub DistributeRefusesMoreThanTheLotHolds()
        Catalogs()
        Dim existencia = Lot(IdIngrediente, 20)
        Dim pe = NewRun()
        AddBatch(pe, "B" & U)
        SelectBatch(pe)
        Lots(pe, Sub(l)
                     l.TxtCantLibras.Text = "40"
                     l.BtnDistribuir.PerformClick()
                 End Sub)
        Assert.Contains("No hay suficiente existencia de este lote, favor de cambiar a otro lote", Ui.Messages)
        ' A request for 40 lb from a 20 lb lot is refused, and the stock stays 20.
        Assert.Equal(20D, Stock(existencia))
    End Sub

    <Fact>
    Public Sub DistributeWithAnEmptyAmountWritesNothing()
        Catalogs()
        Dim existencia = Lot(IdIngrediente, 100)
        Dim pe = NewRun()
        AddBatch(pe, "B" & U)
        SelectBatch(pe)
        pe.DatosIngredientes.CurrentCell = pe.DatosIngredientes(0, 0)
        ' What the click throws would end the program; InDialog throws it here.
        Ui.InDialog(Of GalbeRen.FrmLotes)(Sub() Run(pe, "DatosIngredientes_CellDoubleClick1", New DataGridViewCellEventArgs(0, 0)),
                                          Sub(l)
                                              l.TxtCantLibras.Text = ""
                                              l.BtnDistribuir.PerformClick()
                                          End Sub)
        Assert.Equal(100D, Stock(existencia))
    End Sub

    <Fact>
    Public Sub AdjustRaisesTheRequiredPoundsWithAnExtraRow()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        Ui.Answer = DialogResult.OK
        ' Answering 80 for the required pounds adds a row marked AdicionCantidad 'SI' with
        ' Libras_Necesarias 80 and AjusteLbs 80 − 50 = 30.
        Lots(pe, Sub(l) l.BtnAjustar.PerformClick(), respuestas:={"80"})
        Assert.Equal(30D, CDec(Ui.Scalar("SELECT AjusteLbs FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @p0 AND AdicionCantidad = 'SI'", mezcladora)))
        Assert.Equal(80D, CDec(Ui.Scalar("SELECT Libras_Necesarias FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @p0 AND AdicionCantidad = 'SI'", mezcladora)))
        ' A non-numeric answer, then an empty one. Each is rejected with the two messages asserted
        ' below.
        Lots(pe, Sub(l) l.BtnAjustar.PerformClick(), respuestas:={"muchas"})
        Lots(pe, Sub(l) l.BtnAjustar.PerformClick(), respuestas:={""})
        Assert.Contains("error", Ui.Messages)
        Assert.Contains("Verifica la informacion", Ui.Messages)
        ' Two rows: the batch's original one and the single accepted adjustment.
        Assert.Equal(2, Id("SELECT count(*) FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @p0", mezcladora))
    End Sub

    <Fact>
    Public Sub ShrinkageAndWasteLowerTheLotAndLeaveAHistory()
        Catalogs()
        Dim existencia = Lot(IdIngrediente, 100)
        Dim pe = NewRun()
        AddBatch(pe, "B" & U)
        SelectBatch(pe)
        Lots(pe, Sub(l) l.BtnMermaProduccion.PerformClick(), respuestas:={"10"})
        Lots(pe, Sub(l) l.BtnDesechoProduccion.PerformClick(), respuestas:={"5"})
        ' 100 − 10 shrinkage − 5 waste = 85. Each of the two also leaves its own transfer-history
        ' row.
        Assert.Equal(85D, Stock(existencia))
        Assert.Equal(10D, CDec(Ui.Scalar("SELECT Libras FROM MermaProduccion WHERE IExistencia = @p0", existencia)))
        Assert.Equal(5D, CDec(Ui.Scalar("SELECT Libras FROM DesechoProduccion WHERE IExistencia = @p0", existencia)))
        Assert.Equal(2, Id("SELECT count(*) FROM Historial_Traspasos WHERE Id_Existencia = @p0", existencia))
    End Sub

    <Fact>
    Public Sub ShrinkageNeedsANumberWithinTheStock()
        Catalogs()
        Dim existencia = Lot(IdIngrediente, 100)
        Dim pe = NewRun()
        AddBatch(pe, "B" & U)
        SelectBatch(pe)
        ' A word instead of a number, then 150 lb against 100 in stock. Both are refused and the
        ' stock stays 100.
        Lots(pe, Sub(l) l.BtnMermaProduccion.PerformClick(), respuestas:={"diez"})
        Lots(pe, Sub(l) l.BtnMermaProduccion.PerformClick(), respuestas:={"150"})
        Assert.Contains("Debes escribir un número válido.", Ui.Messages)
        Assert.Contains("Existencia insuficiente, favor de verificar", Ui.Messages)
        Assert.Equal(100D, Stock(existencia))
    End Sub

    <Fact>
    Public Sub ShrinkageAndTransferRefuseANegativeAmount()
        Catalogs()
        Dim existencia = Lot(IdIngrediente, 100)
        Dim pe = NewRun()
        AddBatch(pe, "B" & U)
        SelectBatch(pe)
        ' Minus ten is rejected both as shrinkage and as a transfer to I+D, so no row is written
        ' in either table.
        Lots(pe, Sub(l) l.BtnMermaProduccion.PerformClick(), respuestas:={"-10"})
        Lots(pe, Sub(l) l.BtnRendiemineto.PerformClick(), respuestas:={"-10"})
        Assert.Equal(100D, Stock(existencia))
        Assert.Equal(0, Id("SELECT count(*) FROM MermaProduccion WHERE IExistencia = @p0", existencia))
        Assert.Equal(0, Id("SELECT count(*) FROM TraspasosImD WHERE IExistencia = @p0", existencia))
    End Sub

    <Fact>
    Public Sub TransfersToIDAndLaboratoryCreateTheirLots()
        Catalogs()
        Dim existencia = Lot(IdIngrediente, 100)
        Dim pe = NewRun()
        AddBatch(pe, "B" & U)
        SelectBatch(pe)
        Lots(pe, Sub(l) l.BtnRendiemineto.PerformClick(), respuestas:={"10"})
        Lots(pe, Sub(l) l.BtnRendimientoLab.PerformClick(), respuestas:={"4"})
        ' 100 − 10 to I+D − 4 to the laboratory = 86. Each destination gets a lot of the same name
        ' in its own warehouse.
        Assert.Equal(86D, Stock(existencia))
        Assert.Equal(10D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Lote = @p0 AND Almacen = 'I+D'", "L" & U)))
        Assert.Equal(4D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Lote = @p0 AND Almacen = 'LABORATORIO'", "L" & U)))
        Assert.Equal(10D, CDec(Ui.Scalar("SELECT Libras FROM TraspasosImD WHERE IExistencia = @p0", existencia)))
        Assert.Equal(4D, CDec(Ui.Scalar("SELECT Libras FROM TraspasosLAB WHERE IExistencia = @p0", existencia)))
    End Sub

    <Fact>
    Public Sub AnIDLotShowsItsWarehouseAndTheConceptOfItsSourceEntry()
        Catalogs()
        Lot(IdIngrediente, 100)
        Dim pe = NewRun()
        AddBatch(pe, "B" & U)
        SelectBatch(pe)
        Lots(pe, Sub(l) l.BtnRendiemineto.PerformClick(), respuestas:={"10"})
        ' An I+D run lists the I+D lots.
        pe.RadioButtonID.Checked = True
        Dim almacen As Object = Nothing, documento As Object = Nothing
        Lots(pe, Sub(l)
                     ' The I+D lot is found by name. Its columns 6 and 7 hold the warehouse and
                     ' the concept of the source entry.
                     Dim fila = l.Datos_Lotes.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(3).Value) = "L" & U)
                     almacen = fila.Cells(6).Value
                     documento = fila.Cells(7).Value
                 End Sub)
        Assert.Equal("I+D", almacen)
        Assert.Equal("E" & U, documento)
    End Sub

    <Fact>
    Public Sub ReturnsGiveATransferBackToTheLot()
        Catalogs()
        Dim existencia = Lot(IdIngrediente, 100)
        Dim pe = NewRun()
        AddBatch(pe, "B" & U)
        SelectBatch(pe)
        Lots(pe, Sub(l) l.BtnRendiemineto.PerformClick(), respuestas:={"10"})
        Ui.Answer = DialogResult.OK
        Lots(pe, Sub(l)
                     ' The first lot row is selected before Devoluciones opens FrmTraspasos.
                     l.Datos_Lotes.Rows(0).Selected = True
                     l.BtnDevoluciones.PerformClick()
                 End Sub,
             Sub(t)
                 ' "1 + D" lists the I+D transfers. Then the btnDevolver cell of the first row is
                 ' clicked, with the grid passed along as sender.
                 t.cmbTraspasos.SelectedItem = "1 + D"
                 Run(t, "dgvTraspasos_CellContentClick", New DataGridViewCellEventArgs(t.dgvTraspasos.Columns("btnDevolver").Index, 0), t.dgvTraspasos)
             End Sub)
        Assert.Contains("Acción Completa", Ui.Messages)
        ' The 10 lb come back: 90 + 10 = 100. The I+D lot drops to 0 and its transfer row is
        ' removed.
        Assert.Equal(100D, Stock(existencia))
        Assert.Equal(0D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Lote = @p0 AND Almacen = 'I+D'", "L" & U)))
        Assert.Equal(0, Id("SELECT count(*) FROM TraspasosImD WHERE IExistencia = @p0", existencia))
    End Sub

    <Fact>
    Public Sub PackingTimesAreUpdatedOnEveryBasketOfTheMixer()
        Catalogs()
        Dim pe = NewRun()
        ' With no batch selected, the update refuses with the message asserted.
        Run(pe, "Button2_Click_2")
        Assert.Contains("Selecciona la presentacion para actualizar las horas", Ui.Messages)
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        AddPieces(pe, "10")
        AddPieces(pe, "6")
        pe.DTHInicio.Value = Today.AddHours(11)
        ' 11:00:00 to 11:30:15 is 30 min 15 s. It is stored as 30.15 on both baskets, with 11 as
        ' the start hour.
        pe.DTHFin.Value = Today.AddHours(11).AddMinutes(30).AddSeconds(15)
        Run(pe, "Button2_Click_2")
        Assert.Contains("Informacion actualizada!!", Ui.Messages)
        Assert.Equal(2, Id("SELECT count(*) FROM Detalle_PresentacionesPiezas WHERE Id_PresentacionProduccion = @p0 AND TiempoEnvasado = 30.15", mezcladora))
        Assert.Equal(11, CDate(Ui.Scalar("SELECT max(HoraIniEnvasado) FROM Detalle_PresentacionesPiezas WHERE Id_PresentacionProduccion = @p0", mezcladora)).Hour)
    End Sub

    <Fact>
    Public Sub AjusteCellEditSavesTheAdjustmentAndTheShrinkage()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        ' The adjustment column is found by its header text.
        Dim col = pe.DatosPresentaciones.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.HeaderText = "Ajuste(LB)").Index
        pe.DatosPresentaciones.CurrentCell = pe.DatosPresentaciones(col, 0)
        pe.DatosPresentaciones(col, 0).Value = "7"
        Run(pe, "DatosPresentaciones_CellEndEdit", New DataGridViewCellEventArgs(col, 0))
        Assert.Equal(7D, CDec(Ui.Scalar("SELECT AjusteAguacate FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora)))
        ' With nothing packed, the shrinkage is 500 + 7 = 507, against 484 = 500 − 16 once 16 lb
        ' are packed.
        Assert.Equal(507D, CDec(Ui.Scalar("SELECT Merma FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora)))
    End Sub

    ''' <summary>Fills FrmMaterialReproceso's send row (material, pieces, reason, basket) and adds it.</summary>
    Private Sub Send(m As GalbeRen.FrmMaterialReproceso, piezas As String)
        m.ComboMaterial.SelectedItem = Material
        m.TxtCantidadProducto.Text = piezas
        ' Index 2 of the reasons combo. The basket is picked only when the combo is enabled and
        ' has items, since index 0 of an empty combo would throw ArgumentOutOfRangeException.
        m.CmbMotivoRepro.SelectedIndex = 2
        If m.CmbCanasto.Enabled AndAlso m.CmbCanasto.Items.Count > 0 Then m.CmbCanasto.SelectedIndex = 0
        m.BtnAgregarPresentacion.PerformClick()
    End Sub

    <Fact>
    Public Sub ReprocessToColdRoomsSendsPiecesOfThePickedPresentationAndPrintsItsSlip()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        AddPieces(pe, "10")
        OnEachDialog(Sub(d)
                         ' One handler serves both dialogs. FrmPresentacionReproceso picks 16
                         ' ONZAS, and its Button1 opens FrmMaterialReproceso.
                         If TypeOf d Is GalbeRen.FrmPresentacionReproceso Then
                             Dim p = DirectCast(d, GalbeRen.FrmPresentacionReproceso)
                             p.ComboBox1.SelectedItem = "16 ONZAS"
                             p.Button1.PerformClick()
                         Else
                             Dim m = DirectCast(d, GalbeRen.FrmMaterialReproceso)
                             ' Two rows are sent, 4 pieces and then 3.
                             Send(m, "4")
                             Send(m, "3")
                             ' The slip of the first of the two rows sent.
                             Dim col = m.DatosReproceso.Columns("IMPRIMIR").Index
                             m.DatosReproceso.CurrentCell = m.DatosReproceso(0, 0)
                             Run(m, "DatosReproceso_CellClick", New DataGridViewCellEventArgs(col, 0))
                             Ui.Pump()
                             m.Close()
                         End If
                     End Sub)
        Run(pe, "BtnEnvRepro1_Click")
        ' 4 pieces of 16 oz weigh 4 lb, the first row's LibrasTotal. It went to basket 1, the
        ' first one Send picked.
        Assert.Equal(4D, CDec(Ui.Scalar("SELECT LibrasTotal FROM Reproceso WHERE Id_PresentacionProduccion = @p0 AND Tipo_Reproceso = 'REPROCESO ENV. A CAMARAS'", mezcladora)))
        Assert.Equal("16 ONZAS", Ui.Scalar("SELECT Presentacion FROM Reproceso WHERE Id_PresentacionProduccion = @p0", mezcladora))
        Assert.Equal(1, Id("SELECT No_Canasto FROM Reproceso WHERE Id_PresentacionProduccion = @p0", mezcladora))
        ' The batch's total sent to reprocess is 4 + 3 = 7 lb.
        Assert.Equal(7D, CDec(Ui.Scalar("SELECT ProductoAReprocesoLB FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora)))
        Dim hoja = Ui.ExcelSheet("IDENTIFICACION")
        Assert.Contains("FORMULA " & U, hoja)
        Assert.Contains("B" & U, hoja)
        Assert.Contains("ENTREGO:", hoja)
        ' The printed slip carries the first row's 4 pieces, not the second row's 3.
        Assert.Contains("N° PIEZAS" & vbTab & vbTab & vbTab & "4" & vbTab, hoja)
    End Sub

    <Fact>
    Public Sub ReprocessTwoIsSentOnlyWithItsDataComplete()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        AddPieces(pe, "10")
        OnEachDialog(Sub(d)
                         Dim m = DirectCast(d, GalbeRen.FrmMaterialReproceso)
                         ' Zero pieces is refused. The later 2 pieces are saved as the only row,
                         ' with 2 lb left.
                         Send(m, "0")
                         Send(m, "2")
                         m.Close()
                     End Sub)
        ' A summary row must be current before btnenvrepro2 runs.
        pe.Resumen_Piezas.CurrentCell = pe.Resumen_Piezas(1, 0)
        Run(pe, "btnenvrepro2_Click")
        Assert.Contains("Informacion incompleta, favor de verificar", Ui.Messages)
        Assert.Equal(1, Id("SELECT count(*) FROM Reproceso WHERE Id_PresentacionProduccion = @p0 AND Tipo_Reproceso = 'REPROCESO 2'", mezcladora))
        Assert.Equal(2D, CDec(Ui.Scalar("SELECT LibrasRestantes FROM Reproceso WHERE Id_PresentacionProduccion = @p0", mezcladora)))
    End Sub

    ''' <summary>Sends pieces of the selected batch's presentation to reprocess 2, as btnenvrepro2 does.</summary>
    Private Sub SendReprocessTwo(pe As GalbeRen.FrmProduccionEnvasado, piezas As String)
        AddPieces(pe, "10")
        OnEachDialog(Sub(d)
                         Send(DirectCast(d, GalbeRen.FrmMaterialReproceso), piezas)
                         d.Close()
                     End Sub)
        pe.Resumen_Piezas.CurrentCell = pe.Resumen_Piezas(1, 0)
        Run(pe, "btnenvrepro2_Click")
    End Sub

    <Fact>
    Public Sub ReprocessSentKeepsItsOwnIdWhileOtherWorkstationsSend()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        AddPieces(pe, "10")
        ' Other workstations keep sending reprocess of their own batches while this one sends.
        Dim enviado = 0
        OnEachDialog(Sub(d)
                         Dim m = DirectCast(d, GalbeRen.FrmMaterialReproceso)
                         ' The other threads write reprocess rows for batch 0 with lot X while
                         ' Send saves this one.
                         WhileOtherWorkstationsInsert(Sub() Ui.Exec("INSERT INTO Reproceso (Id_PresentacionProduccion, Lote, OrigenReproceso, Tipo_Reproceso) VALUES (0, @p0, 'PRODUCCION', 'REPROCESO 2')", "X" & U),
                                                      Sub() Send(m, "2"))
                         ' Column 4 of the first sent row holds the Id_Reproceso the form kept.
                         ' That row must belong to this batch.
                         enviado = CInt(m.DatosReproceso(4, 0).Value)
                         d.Close()
                     End Sub)
        pe.Resumen_Piezas.CurrentCell = pe.Resumen_Piezas(1, 0)
        Run(pe, "btnenvrepro2_Click")
        Assert.Equal(mezcladora, Id("SELECT Id_PresentacionProduccion FROM Reproceso WHERE Id_Reproceso = @p0", enviado))
    End Sub

    ''' <summary>The FrmLotesReproceso2 that the run's BtnReproceso2 opens next picks the reprocess and hands
    ''' itself to agrega, then closes.</summary>
    Private Sub TakeReprocessTwo(reproceso As Integer, agrega As Action(Of GalbeRen.FrmLotesReproceso2))
        ' The handler must be set before BtnReproceso2_Click opens the dialog. The row is found by
        ' its id in column 0, and Click loads it before agrega types the amounts.
        OnEachDialog(Sub(d)
                         Dim r = DirectCast(d, GalbeRen.FrmLotesReproceso2)
                         Dim fila = r.Datos_Reproceso.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(0).Value) = reproceso)
                         r.Datos_Reproceso.CurrentCell = fila.Cells(0)
                         Run(r, "Datos_Reproceso_Click")
                         agrega(r)
                         r.Close()
                     End Sub)
    End Sub

    ''' <summary>Batch B sends 2 pieces to reprocess 2; batch C is then added and picked to take them.
    ''' Returns the reprocess id, and batch C's id in otra.</summary>
    Private Function ReprocessTwoOfBatchB(pe As GalbeRen.FrmProduccionEnvasado, Optional ByRef otra As Integer = 0) As Integer
        AddBatch(pe, "B" & U)
        SelectBatch(pe)
        ' 2 pieces of 16 oz, so the reprocess starts with 2 lb.
        SendReprocessTwo(pe, "2")
        Dim reproceso = Id("SELECT Id_Reproceso FROM Reproceso WHERE Lote = @p0", "B" & U)
        ' Batch C is added and then selected, so the reprocess is taken into C, and its id goes
        ' back through the ByRef otra.
        otra = AddBatch(pe, "C" & U)
        SelectBatch(pe)
        Return reproceso
    End Function

    <Fact>
    Public Sub ReprocessTwoIsAddedToAnotherBatchWithinWhatIsLeft()
        Catalogs()
        Dim pe = NewRun()
        Dim otra As Integer
        Dim reproceso = ReprocessTwoOfBatchB(pe, otra)
        TakeReprocessTwo(reproceso, Sub(r)
                                        ' 5 lb against the 2 left is refused. 1.5 lb with 1 piece
                                        ' is accepted, leaving 2 − 1.5 = 0.5 lb, and C records 1.5
                                        ' lb used.
                                        r.txtcantidad.Text = "5"
                                        r.BtnAgregar.PerformClick()
                                        r.txtcantidad.Text = "1.5"
                                        r.txtpzas.Text = "1"
                                        r.BtnAgregar.PerformClick()
                                    End Sub)
        Run(pe, "BtnReproceso2_Click")
        Assert.Contains("La cantidad es mayor a la existencias, favor de verificar", Ui.Messages)
        Assert.Equal(1.5D, CDec(Ui.Scalar("SELECT Libras FROM Reproceso_Agregado WHERE Id_Reproceso = @p0 AND Id_PresentacionProduccion = @p1", reproceso, otra)))
        Assert.Equal(0.5D, CDec(Ui.Scalar("SELECT LibrasRestantes FROM Reproceso WHERE Id_Reproceso = @p0", reproceso)))
        Assert.Equal(1.5D, CDec(Ui.Scalar("SELECT ReprocesoUtilizadoLB FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", otra)))
    End Sub

    <Fact>
    Public Sub ReprocessTwoIsTakenFromWhatIsLeftNow()
        Catalogs()
        Dim pe = NewRun()
        Dim reproceso = ReprocessTwoOfBatchB(pe)
        TakeReprocessTwo(reproceso, Sub(r)
                                        ' Another workstation adds 0.5 lb of the same reprocess to its batch meanwhile.
                                        Ui.Exec("UPDATE Reproceso SET LibrasRestantes = LibrasRestantes - 0.5 WHERE Id_Reproceso = @p0", reproceso)
                                        r.txtcantidad.Text = "1"
                                        r.txtpzas.Text = "1"
                                        ' 2 − 0.5 taken elsewhere − 1 here = 0.5 left. Working
                                        ' from the 2 read when the row was loaded would leave 1.
                                        r.BtnAgregar.PerformClick()
                                    End Sub)
        Run(pe, "BtnReproceso2_Click")
        Assert.Equal(0.5D, CDec(Ui.Scalar("SELECT LibrasRestantes FROM Reproceso WHERE Id_Reproceso = @p0", reproceso)))
    End Sub

    <Fact>
    Public Sub ReprocessTwoAddedThroughTheLotsDialogComesOffThatReprocessAndGoesBackOnRemoval()
        Catalogs()
        Dim pe = NewRun()
        Dim reproceso = ReprocessTwoOfBatchB(pe)
        ' The labels as the run's pulp-reprocess button fills them; BtnReproceso2 leaves referencia
        ' at the second mode, in which FrmBatch's Agregar opens the dialog.
        F.FrmLotesReproceso.LblCodigo.Text = "P" & U
        F.FrmLotesReproceso.LblBatch.Text = "C" & U
        F.FrmLotesReproceso.LblID.Text = pe.LblFolio.Text
        GalbeRen.Modulo.referencia = "REPROCESO2"
        Ui.InDialog(Of GalbeRen.FrmLotesReproceso)(Sub() Run(F.FrmBatch, "BtnAgregar_Click"),
                                                  Sub(l)
                                                      l.Datos_Reproceso.CurrentCell = l.Datos_Reproceso.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(0).Value) = reproceso).Cells(1)
                                                      l.txtcantidad.Text = "1.5"
                                                      l.txtpzas.Text = "1"
                                                      l.BtnAgregar.PerformClick()
                                                      ' The added row shows 1.5 lb. 2 − 1.5 = 0.5 lb and 2
                                                      ' − 1 = 1 piece remain on the reprocess.
                                                      Assert.Equal(1.5D, CDec(l.Datos_ReprocesoAgregado(3, 0).Value))
                                                      Assert.Equal(0.5D, CDec(Ui.Scalar("SELECT LibrasRestantes FROM Reproceso WHERE Id_Reproceso = @p0", reproceso)))
                                                      Assert.Equal(1, Id("SELECT Piezas_Faltantes FROM Reproceso WHERE Id_Reproceso = @p0", reproceso))
                                                      l.Datos_ReprocesoAgregado.CurrentCell = l.Datos_ReprocesoAgregado(1, 0)
                                                      ' Quitar on that added row gives both amounts back
                                                      ' and removes its batch link.
                                                      l.BtnQuitar.PerformClick()
                                                  End Sub)
        Assert.Equal(2D, CDec(Ui.Scalar("SELECT LibrasRestantes FROM Reproceso WHERE Id_Reproceso = @p0", reproceso)))
        Assert.Equal(2, Id("SELECT Piezas_Faltantes FROM Reproceso WHERE Id_Reproceso = @p0", reproceso))
        Assert.Equal(0, Id("SELECT count(*) FROM Reproceso2_Batch WHERE Id_Reproceso = @p0", reproceso))
    End Sub

    <Fact>
    Public Sub LotsDialogListsTheReprocessAddedToThePresentation()
        Dim pe = NewRun()
        ' A transfer line added to the presentation, as the dialog's Agregar writes it in its first mode.
        Ui.Exec("INSERT INTO Reproceso_Batch (Id_Reproceso, Id_Batch, Codigo_Presentacion, Id_BatchReprocesado, Codigo_PresentacionReprocesado, Libras, Id_PresentacionProduccion, Piezas) VALUES (7, @p0, @p1, @p2, @p1, 3.5, @p3, 2)", "C" & U, "P" & U, "B" & U, CInt(pe.LblFolio.Text))
        F.FrmLotesReproceso.LblID.Text = pe.LblFolio.Text
        GalbeRen.Modulo.referencia = "REPROCESO1"
        Ui.InDialog(Of GalbeRen.FrmLotesReproceso)(Sub() Run(F.FrmBatch, "BtnAgregar_Click"),
                                                  Sub(l)
                                                      ' Columns 1, 3 and 4 of the added grid show the
                                                      ' reprocessed batch, its pounds and its pieces.
                                                      Assert.Equal("B" & U, l.Datos_ReprocesoAgregado(1, 0).Value)
                                                      Assert.Equal(3.5D, CDec(l.Datos_ReprocesoAgregado(3, 0).Value))
                                                      Assert.Equal(2, CInt(l.Datos_ReprocesoAgregado(4, 0).Value))
                                                  End Sub)
    End Sub

    <Fact>
    Public Sub AdditionOfReprocessTwoAssignsATransferLineToABatchLot()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        Dim detalle = TransferLine()
        AssignTransferLine(detalle)
        Ui.Messages.Clear()
        Run(pe, "Button5_Click_2")
        Assert.Contains("Informacion guardada correctamente", Ui.Messages)
        ' The 4 lb assigned are saved against this run's folio and the batch B row.
        Assert.Equal(4D, CDec(Ui.Scalar("SELECT Libras FROM Reproceso_AgregadoReproceso2 WHERE Id_DetalleTraspaso = @p0 AND Id_FolioProduccion = @p1", detalle, CInt(pe.LblFolio.Text))))
        Assert.Equal(mezcladora, Id("SELECT Id_DetallePresentacionProduccion FROM Reproceso_AgregadoReproceso2 WHERE Id_DetalleTraspaso = @p0", detalle))
        ' The line was left with 6 lb (6 pieces of 16 oz taken), and 6 − 4 = 2 remain.
        Assert.Equal(2D, CDec(Ui.Scalar("SELECT LibrasFaltantes FROM Detalle_TraspasosPTReproceso2 WHERE Id_DetalleTraspaso = @p0", detalle)))
    End Sub

    <Fact>
    Public Sub AdditionOfReprocessTwoTakesFromWhatTheLineHasNow()
        Catalogs()
        Dim pe = NewRun()
        AddBatch(pe, "B" & U)
        Dim detalle = TransferLine()
        ' The line's figures are read before the assignment, so the deltas below can be checked.
        Dim libras = CDec(Ui.Scalar("SELECT LibrasFaltantes FROM Detalle_TraspasosPTReproceso2 WHERE Id_DetalleTraspaso = @p0", detalle))
        Dim piezas = Id("SELECT PiezasFaltantes FROM Detalle_TraspasosPTReproceso2 WHERE Id_DetalleTraspaso = @p0", detalle)
        ' Another workstation assigns 1 lb and 1 piece of the same line meanwhile.
        AssignTransferLine(detalle, Sub() Ui.Exec("UPDATE Detalle_TraspasosPTReproceso2 SET LibrasFaltantes = LibrasFaltantes - 1, PiezasFaltantes = PiezasFaltantes - 1 WHERE Id_DetalleTraspaso = @p0", detalle))
        Run(pe, "Button5_Click_2")
        Assert.Contains("Informacion guardada correctamente", Ui.Messages)
        ' 1 lb taken elsewhere plus 4 here comes off the starting pounds, and 1 + 2 = 3 pieces
        ' come off the starting pieces.
        Assert.Equal(libras - 5D, CDec(Ui.Scalar("SELECT LibrasFaltantes FROM Detalle_TraspasosPTReproceso2 WHERE Id_DetalleTraspaso = @p0", detalle)))
        Assert.Equal(piezas - 3, Id("SELECT PiezasFaltantes FROM Detalle_TraspasosPTReproceso2 WHERE Id_DetalleTraspaso = @p0", detalle))
    End Sub

    ''' <summary>A reprocess-2 transfer line of the test formula, saved through FrmTraspasosPT as its pick of a
    ''' source leaves it (10 lb and 5 pieces in stock, 6 taken); returns its Id_DetalleTraspaso.</summary>
    Private Function TransferLine() As Integer
        ' The last digit of the year, the day of the year in three digits, then U. For example,
        ' year digit 6 and day 45 give "6045" followed by U.
        Dim lote = (Today.Year Mod 10) & Today.DayOfYear.ToString("000") & U
        GalbeRen.Modulo.referencia = "REPROCESO 2"
        F.FrmListadoTraspasos.Show()
        ' Nuevo opens the transfer modally: the line is added while it is up.
        OnEachDialog(Sub(d)
                         Dim t = DirectCast(d, GalbeRen.FrmTraspasosPT)
                         ' HHmmssf is hour, minute, second and tenth of a second, such as 1305094.
                         ' It is at most 2359599, which fits an Integer.
                         t.TxtFolio.Text = CStr(CInt(Date.Now.ToString("HHmmssf")))
                         t.BtnGuardar.PerformClick()
                         GalbeRen.Modulo.folio = 0
                         t.TxtProducto.Text = "FORMULA " & U
                         t.LblPresentacion.Text = "16 ONZAS"
                         t.txtlote.Text = lote
                         ' The source holds 10 lb and 5 pieces, and 6 pieces are taken onto the
                         ' line.
                         t.TxtLbsExistencia.Text = "10"
                         t.TxtPzasExistencia.Text = "5"
                         t.TxtPzasDes.Text = "6"
                         t.BtnAgregar.PerformClick()
                         t.Close()
                     End Sub)
        ' Finally disposes the listing even when Nuevo throws, so the next access through F
        ' creates a new one.
        Try
            F.FrmListadoTraspasos.BtnNuevo.PerformClick()
        Finally
            F.FrmListadoTraspasos.Dispose()
        End Try
        ' The line is found by its generated lot, which no other test shares.
        Return Id("SELECT Id_DetalleTraspaso FROM Detalle_TraspasosPTReproceso2 WHERE Lote = @p0", lote)
    End Function

    ''' <summary>The FrmAdicionReproceso2 that the run's Button5 opens next assigns 4 lb and 2 pieces of the
    ''' transfer line to batch B; meanwhile runs once the line is picked.</summary>
    Private Sub AssignTransferLine(detalle As Integer, Optional meanwhile As Action = Nothing)
        OnEachDialog(Sub(d)
                         Dim a = DirectCast(d, GalbeRen.FrmAdicionReproceso2)
                         a.Datos_Reprocesos2.CurrentCell = a.Datos_Reprocesos2.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = detalle).Cells(0)
                         Run(a, "Datos_Reprocesos2_Click")
                         ' meanwhile runs after Click has loaded the line and before the amounts
                         ' are typed, so the figures the dialog read are already stale when
                         ' Agregar writes.
                         If meanwhile IsNot Nothing Then meanwhile()
                         a.txtcantidad.Text = "4"
                         a.txtpzas.Text = "2"
                         a.CmbLote.SelectedItem = "B" & U
                         a.BtnAgregar.PerformClick()
                         a.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub PulpIsSentToConservationWithTheRunFolio()
        ' This test needs no Catalogs. Its only material is the bag inserted here.
        Dim bolsa = "BOLSA PULPA " & U
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 'M. ENVASADO', 1, 'ACTIVO')", bolsa)
        Dim pe = NewRun()
        OnEachDialog(Sub(d)
                         Dim m = DirectCast(d, GalbeRen.FrmMaterialReproceso)
                         m.ComboMaterial.SelectedItem = bolsa
                         ' 3 bags holding 12 lb of pulp, which Libras_Restantes must show below.
                         m.TxtCantidadProducto.Text = "3"
                         m.TxtLibrasProducto.Text = "12"
                         m.CmbMotivoRepro.SelectedIndex = 2
                         m.BtnAgregarPresentacion.PerformClick()
                         ' The run's list may hold pulp sent before; the row of this bag is the one printed.
                         Dim fila = m.DatosReproceso.Rows.Cast(Of DataGridViewRow).Last(Function(r) CStr(r.Cells(0).Value) = bolsa).Index
                         m.DatosReproceso.CurrentCell = m.DatosReproceso(0, fila)
                         Run(m, "DatosReproceso_CellClick", New DataGridViewCellEventArgs(m.DatosReproceso.Columns("IMPRIMIR").Index, fila))
                         Ui.Pump()
                         m.Close()
                     End Sub)
        Run(pe, "Button4_Click")
        Assert.Contains("Informacion guardada correctamente", Ui.Messages)
        ' The slip shows the pieces and lot of the pulp sent.
        Dim hoja = Ui.ExcelSheet("IDENTIFICACION")
        Assert.Contains("N° PIEZAS" & vbTab & vbTab & vbTab & "3" & vbTab, hoja)
        ' The lot the pulp row was given is looked up and must appear on the printed slip.
        Assert.Contains(CStr(Ui.Scalar("SELECT Lote FROM Reproceso_Pulpa WHERE Id_Produccion = @p0 AND Producto = @p1", CInt(pe.LblFolio.Text), bolsa)), hoja)
        Assert.Equal(12D, CDec(Ui.Scalar("SELECT Libras_Restantes FROM Reproceso_Pulpa WHERE Id_Produccion = @p0 AND Producto = @p1 AND Tipo_Reproceso = 'PULPA ENV. A CAMARAS'", CInt(pe.LblFolio.Text), bolsa)))
    End Sub
End Class
