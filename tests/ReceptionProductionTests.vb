' Wrong results in reception, ripening and packing production, driven through the
' real forms as the program joins them.
Imports System.Reflection

''' <summary>
''' xUnit builds a new instance of this class for each Fact and calls Dispose after it, so the
''' constructor and Dispose bracket every test, while the module fields and default form instances
''' reset in Dispose are shared across tests.
''' </summary>
Public Class ReceptionProductionTests
    Implements IDisposable

    ''' <summary>
    ''' F is the project's default-instance form collection: reading a form property creates the
    ''' form on first use, and setting it to Nothing disposes it, so the next read yields a fresh
    ''' instance.
    ''' </summary>
    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    ''' <summary>
    ''' U is the first 8 of the 32 hex digits of a new GUID, upper-cased; it suffixes every name,
    ''' lot and code a test inserts, so its lookups by name cannot match rows of another test or an
    ''' earlier run.
    ''' </summary>
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    ''' <summary>
    ''' Both ids are filled only by RunWithBatch and are meaningful only in tests that call it
    ''' first.
    ''' </summary>
    Private IdFormula, IdIngrediente As Integer
    ''' <summary>
    ''' Name of the packing-material product inserted by RunWithBatch; the reprocess test picks it
    ''' in the material dialog.
    ''' </summary>
    Private Material As String

    Public Sub New()
        Ui.Watch()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.CloseForms()
        ' Every name here must be a form property of My.Forms spelled exactly; CallByName throws
        ' at run time for an unknown name.
        For Each n In {"FrmReciba2", "FrmListadoRecepcion", "FrmBuscar", "FrmPapeletas", "FrmReporteDestupado", "FrmProduccionEnvasado",
                       "FrmListadoBatchxDIa", "FrmLotes", "FrmMaterialReproceso", "FrmPresentacionReproceso", "FrmLotesReproceso2"}
            ' Setting each default instance to Nothing disposes it, so forms left filled or open
            ' by this test do not carry their state into the next one.
            CallByName(F, n, CallType.Set, New Object() {Nothing})
        Next
        ' Module fields are shared and outlive the test instance, so referencia is reset here for
        ' the next test.
        GalbeRen.Modulo.referencia = ""
    End Sub

    ''' <summary>
    ''' Handlers in the forms are usually private, so they are found by name through reflection with
    ''' non-public binding; a missing name leaves m as Nothing and Invoke fails, and an exception
    ''' raised inside the handler arrives wrapped in a TargetInvocationException.
    ''' </summary>
    Private Shared Sub Run(target As Object, handler As String, Optional e As EventArgs = Nothing)
        Dim m = target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' Parameterless methods get no arguments; handlers get Nothing as sender and e, or
        ' EventArgs.Empty when no e was passed.
        m.Invoke(target, If(m.GetParameters().Length = 0, Nothing, New Object() {Nothing, If(e, EventArgs.Empty)}))
    End Sub

    ''' <summary>
    ''' Converting every scalar to Decimal lets assertions compare counts, ids and weights alike
    ''' with Decimal literals such as 5D.
    ''' </summary>
    Private Shared Function Id(sql As String, ParamArray values() As Object) As Decimal
        Return CDec(Ui.Scalar(sql, values))
    End Function

    ''' <summary>Handles each modal form once, after the watcher's tick, and closes it.</summary>
    Private Sub OnEachDialog(act As Action(Of Form))
        ' The set makes act run once per dialog instance even if the same form is reported more
        ' than once.
        Dim seen As New HashSet(Of Form)
        Ui.OnDialog = Sub(d)
                          ' BeginInvoke queues act on the dialog's thread, so it runs from the
                          ' dialog's own message loop once it is showing rather than inside the
                          ' call that reported it.
                          If seen.Add(d) Then d.BeginInvoke(Sub()
                                                                Try
                                                                    act(d)
                                                                Finally
                                                                    ' Closing in Finally ends the modal loop even when
                                                                    ' act throws or leaves the dialog open, so the click
                                                                    ' that opened it can return and the test does not
                                                                    ' hang.
                                                                    If d.Visible Then d.Close()
                                                                End Try
                                                            End Sub)
                      End Sub
    End Sub

    ''' <summary>A reception saved from FrmReciba2 as the listing opens it, its supplier picked in
    ''' FrmBuscar, with one 100 kg ticket of the given number.</summary>
    Private Function Reception(proveedor As String, ticket As String) As GalbeRen.FrmReciba2
        Ui.Exec("INSERT INTO Catalogo_Proveedores (Nombre_Proveedor) VALUES (@p0)", proveedor)
        F.FrmListadoRecepcion.Show()
        Dim r = F.FrmReciba2
        r.Show()
        ' A past day from the 1st of last month (the listing's range), as the reception tests pick it.
        Dim days = (Date.Today - New Date(Date.Today.Year, Date.Today.Month, 1).AddMonths(If(Date.Today.Month > 1, -1, 0))).Days
        ' Next(1, 43) gives 1 to 42 days back, 14 March to 1 February; on 1 January days is 0,
        ' Next(0, 1) returns 0 and the date stays today.
        r.FechaReciba.Value = Date.Today.AddDays(-New Random().Next(Math.Min(1, days), days + 1))
        ' The supplier list is modal: the pick is made while it is open.
        OnEachDialog(Sub(d)
                         Dim g = F.FrmBuscar.Datos_Busqueda
                         ' Column 1 holds the supplier name; First throws if the inserted supplier
                         ' is not listed, which fails the test there.
                         g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(1).Value) = proveedor).Cells(1)
                         Run(F.FrmBuscar, "Aceptar")
                         Ui.Pump(50)
                     End Sub)
        ' This click opens the modal supplier list, and the handler registered above makes the
        ' pick while it is open.
        r.BtnBuscaProveedor.PerformClick()
        ' Cleared so later dialogs of the test are not handled by this pick.
        Ui.OnDialog = Nothing
        r.TxtBICO.Text = "B" & U
        r.TxtNoFactura.Text = "F" & U
        ' The header is saved before the ticket fields are filled and the ticket is added.
        r.BtnGuardar.PerformClick()
        r.TxtReferencia.Text = ticket
        r.TxtKgs.Text = "100"
        r.CmbResponable.SelectedIndex = 1
        r.TxtEconomico.Text = "NA6995C"
        r.BtnAregarTicket.PerformClick()
        Return r
    End Function

    ''' <summary>
    ''' Uses the first chamber and first fruit type and a 12-minute emptying window, 08:00 to 08:12
    ''' today; both lists must hold at least one item.
    ''' </summary>
    Private Shared Sub AddBin(r As GalbeRen.FrmReciba2, kg As String)
        r.TxtKgsR.Text = kg
        r.CmbCamara.SelectedIndex = 0
        r.CmbTFruta.SelectedIndex = 0
        r.DTHInicio.Value = Date.Today.AddHours(8)
        r.DTHFin.Value = Date.Today.AddHours(8).AddMinutes(12)
        r.BtnAgregar.PerformClick()
    End Sub

    Private Sub CloseReception()
        F.FrmReciba2.Close()
        ' Without clearing the default instance, the next Reception would read back the closed
        ' form instead of a new one.
        F.FrmReciba2 = Nothing
    End Sub

    <Fact>
    Public Sub EditarOpensAReceptionWithItsOwnSupplierAndWritesNothing()
        ' Both receptions carry ticket 4711 under different suppliers; the folio label gives the
        ' first one's id.
        Dim reciba = CInt(Reception("PA " & U, "4711").LblFolio.Text)
        CloseReception()
        Reception("PB " & U, "4711")
        CloseReception()
        ' Set directly so the last assertion shows whether opening the reception in Editar wrote
        ' the value back.
        Ui.Exec("UPDATE Reciba SET DiferenciaTicket = 5 WHERE Id_Reciba = @p0", reciba)
        Dim l = F.FrmListadoRecepcion
        ' Reloads the listing so both receptions created above appear in it.
        l.consulta_RecibaAvo()
        ' Column 1 holds the reception id; the first reception is selected, not the last one
        ' saved.
        l.DatosRecibaAvo.CurrentCell = l.DatosRecibaAvo.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(1).Value) = reciba).Cells(1)
        l.BtnEditar.PerformClick()
        Assert.Equal("PA " & U, F.FrmReciba2.TxtProveedor.Text)
        Assert.Equal(5D, Id("SELECT DiferenciaTicket FROM Reciba WHERE Id_Reciba = @p0", reciba))
    End Sub

    <Fact>
    Public Sub EliminarTicketKeepsTheSameTicketOfAnotherReception()
        ' Both receptions share ticket 4712, so deleting by ticket number alone would reach the
        ' other reception's row.
        Dim otra = CInt(Reception("PA " & U, "4712").LblFolio.Text)
        CloseReception()
        Dim r = Reception("PB " & U, "4712")
        r.BtnEliminarTicket.PerformClick()
        ' The ticket of the open second reception must be gone, while the first keeps its single
        ' row.
        Assert.Equal(0D, Id("SELECT count(*) FROM Detalle_RecibaTicket WHERE Id_Reciba = @p0", CInt(r.LblFolio.Text)))
        Assert.Equal(1D, Id("SELECT count(*) FROM Detalle_RecibaTicket WHERE Id_Reciba = @p0 AND No_Ticket = 4712", otra))
    End Sub

    <Fact>
    Public Sub BinAfterAReturnBinTakesTheNextNumber()
        Dim r = Reception("PA " & U, "4713")
        ' This first regular bin precedes the return bin inserted below.
        AddBin(r, "50")
        ' The green-fruit return bin FrmDescuentosDestupado adds to the reception.
        Ui.Exec("INSERT INTO Detalle_RecibaBinsProceso (Id_Reciba, Id_BinProceso, Kgs_Bin, Camara) VALUES (@p0, @p1, 5, 'NA')", CInt(r.LblFolio.Text), r.LblLote.Text & "-DV1")
        AddBin(r, "20")
        ' The next regular bin must be numbered lote-2, so the -DV1 row must not shift the
        ' numbering.
        Assert.Equal(1D, Id("SELECT count(*) FROM Detalle_RecibaBinsProceso WHERE Id_Reciba = @p0 AND Id_BinProceso = @p1", CInt(r.LblFolio.Text), r.LblLote.Text & "-2"))
    End Sub

    <Fact>
    Public Sub PapeletaOfAnOrganicReturnBinNamesItsType()
        Dim lote = U & "ORG"
        ' Id_Reciba 0 ties the return bin to no reception; only the lot, the -DV1 suffix and
        ' today's creation date matter.
        Ui.Exec("INSERT INTO Detalle_RecibaBinsProceso (Id_Reciba, Id_BinProceso, Kgs_Bin, Camara, Fecha_CreacionBinDevolucion) VALUES (0, @p0, 5, 'NA', @p1)", lote & "-DV1", Date.Today)
        Dim p = F.FrmPapeletas
        p.Show()
        p.TxtLote.Text = lote
        ' The combo is filled by hand with the return bin, so the slip is asked for exactly that
        ' bin.
        p.ComboBox1.Items.Add(lote & "-DV1")
        p.ComboBox1.SelectedIndex = 0
        p.BtnAceptar.PerformClick()
        Assert.Contains("DEVOLUCIÓN FRUTA VERDE (LB)", Ui.ExcelSheet("FRUTA"))
    End Sub

    <Fact>
    Public Sub DestupadoReportPrintsTheRunsClosingTotals()
        ' Example: at 14:03:27.5 the text is 1403275; the largest value, 2359599, fits an Integer.
        Dim folio = CInt(Date.Now.ToString("HHmmssf"))
        ' A past day keeps these rows out of the listings' ranges and of the day's lot numbering.
        Ui.Exec("INSERT INTO Reciba (Id_Proveedor_REC, Lote_REC, Fecha_Reciba_REC) VALUES (0, @p0, '2019-01-02')", U)
        ' U is unique, so this reads back exactly the reception just inserted.
        Dim reciba = CInt(Id("SELECT Id_Reciba FROM Reciba WHERE Lote_REC = @p0", U))
        Ui.Exec("INSERT INTO Corrida_Lote (Folio_Corrida, Fecha_Corrida, Tipo_Proceso) VALUES (@p0, '2019-01-02', 'PRODUCCION')", folio)
        Ui.Exec("INSERT INTO Detalle_CorridaLote (Folio_Corrida, Id_Lote, Lote) VALUES (@p0, @p1, @p2)", folio, reciba, U)
        ' One bin of 100 lb green, 90 lb ripe and 10 lb difference, so the ripe total is 90 and
        ' the difference 10.
        Ui.Exec("INSERT INTO Detalle_BinCorrida (Id_Corrida, Id_Lote, Bin, LbsVerdes, LbsMaduros, LbsDiferiencia, Hora_IniVaciado, Hora_FinVaciado) VALUES (@p0, @p1, @p2, 100, 90, 10, @p3, @p3)", folio, reciba, U & "-1", Date.Today)
        ' The report form reads which report to build and which run from these module fields.
        GalbeRen.Modulo.Reporte = "FRUTAMADURAUTILIZADA"
        GalbeRen.Modulo.folio = folio
        Dim rep = F.FrmReporteDestupado
        rep.Show()
        rep.TxtLote.Text = folio & "- " & Date.Today
        rep.BtnAceptar.PerformClick()
        ' The sheet text has rows split by line feeds and cells by tabs; empty cells are dropped
        ' so the totals land at positions 1, 3, 5 and 7.
        Dim fila = Ui.ExcelSheet("FRUTA").Split(CChar(vbLf)).First(Function(x) x.StartsWith("Fruta Madura utilizada Total")).Split(CChar(vbTab)).Where(Function(x) x <> "").ToArray()
        ' Formatting with 0.## turns 90.00 into 90, so the values compare whatever decimals the
        ' sheet prints.
        Assert.Equal({"90", "90", "10", "10"}, {fila(1), fila(3), fila(5), fila(7)}.Select(Function(x) CDec(x).ToString("0.##")))
    End Sub

    ''' <summary>A formula of avocado and one ingredient with two presentations (16 oz and 5 lb), and
    ''' a new run saved with Guardar, with a 500 lb batch picked, on the packing screen shown here over
    ''' the listing, which Guardar refreshes (the listing's Nuevo opens it modally, which ProductionTests
    ''' drives).</summary>
    Private Function RunWithBatch() As GalbeRen.FrmProduccionEnvasado
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 'INGREDIENTES', 1002, 'ACTIVO')", "SAL " & U)
        IdIngrediente = CInt(Id("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", "SAL " & U))
        Material = "ETIQUETA 16 OZ " & U
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 'M. ENVASADO', 1, 'ACTIVO')", Material)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula) VALUES (@p0)", "FORMULA " & U)
        IdFormula = CInt(Id("SELECT Id_Formula FROM Catalogo_Formulas WHERE Nombre_Formula = @p0", "FORMULA " & U))
        ' Product 1 at 90 and the new ingredient at 10 make up the formula, so a 500 lb batch
        ' needs 50 lb of the ingredient.
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (1, @p0, 90), (@p1, @p0, 10)", IdFormula, IdIngrediente)
        ' 16 OZ packs 12 pieces a box and 5 LB packs 4, both on 100 boxes a pallet; each gets its
        ' own U-based code.
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion, Presentacion) VALUES ('16 OZ', 12, 100, 16, 5, @p0, @p1, '16 ONZAS'), ('5 LB', 4, 100, 5, 1002, @p0, @p2, '5 LIBRAS')", IdFormula, "P" & U, "Q" & U)
        F.FrmListadoBatchxDIa.Show()
        Dim pe = F.FrmProduccionEnvasado
        pe.Show()
        pe.LblFoliodestupado.Text = "001"
        ' 1000 lb of ripe fruit is the total the saved run reports in kilograms.
        pe.LblTotalLbs.Text = "1000"
        pe.RadioButtonProduccion.Checked = True
        Run(pe, "BtnGuardar_Click")
        ' The form reads the chosen formula's id from this module field rather than from the text
        ' box.
        GalbeRen.Modulo.referenciaInteger = IdFormula
        pe.TxtFormula.Text = "FORMULA " & U
        pe.TxtCodigo.Text = "P" & U
        pe.LblBatch.Text = "B" & U
        pe.TxtlibrasBatch.Text = "500"
        pe.Dtinillenado.Value = Today.AddHours(10)
        pe.DTFinllenado.Value = Today.AddHours(10).AddMinutes(5)
        pe.TxtTMezclado.Text = "15"
        Run(pe, "BtnAgregarPresentacion_Click")
        ' Column 1 of the first row is selected before the Click1 and DoubleClick handlers run on
        ' it.
        pe.DatosPresentaciones.CurrentCell = pe.DatosPresentaciones(1, 0)
        Run(pe, "DatosPresentaciones_Click1")
        Run(pe, "DatosPresentaciones_DoubleClick")
        Return pe
    End Function

    Private Shared Sub AddPieces(pe As GalbeRen.FrmProduccionEnvasado, presentacion As String, piezas As String)
        pe.CmbPresentacionPzas.SelectedItem = presentacion
        pe.TxtNPiezasenvasado.Text = piezas
        Run(pe, "Btnaddpiezas_Click")
    End Sub

    <Fact>
    Public Sub NewRunWritesItsRipeFruitInKilograms()
        Dim pe = RunWithBatch()
        ' 1000 lb times about 0.4536 kg per lb gives 453.6 kg.
        Assert.Equal(453.6D, Id("SELECT FrutaMaduraKG FROM Produccion WHERE Folio_Produccion = @p0", CInt(pe.LblFolio.Text)))
    End Sub

    <Fact>
    Public Sub RemovingThePresentationsLastEntryKeepsTheOtherEntriesTotals()
        Dim pe = RunWithBatch()
        AddPieces(pe, "16 ONZAS", "10")
        AddPieces(pe, "5 LIBRAS", "2")
        ' Only the last entry, the 2 pieces of 5 LB, is removed.
        Run(pe, "btnremovepzas_Click")
        Dim mezcladora = CInt(pe.LblIDMezcladora.Text)
        Assert.Equal(1, pe.Datos_PEnvasado.RowCount)
        Assert.Equal(10D, Id("SELECT Unidades_Producidas FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora))
        ' 500 lb batch minus 10 pieces of 16 oz (10 lb) leaves 490 lb of shrink for the remaining
        ' entry.
        Assert.Equal(490D, Id("SELECT Merma FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora))
    End Sub

    <Fact>
    Public Sub ReprocessSlipShowsThePresentationSent()
        Dim pe = RunWithBatch()
        AddPieces(pe, "16 ONZAS", "10")
        OnEachDialog(Sub(d)
                         ' The presentation dialog comes first; any other dialog is taken to be
                         ' the material dialog, and DirectCast throws if it is not.
                         If TypeOf d Is GalbeRen.FrmPresentacionReproceso Then
                             Dim p = DirectCast(d, GalbeRen.FrmPresentacionReproceso)
                             p.ComboBox1.SelectedItem = "16 ONZAS"
                             p.Button1.PerformClick()
                         Else
                             Dim m = DirectCast(d, GalbeRen.FrmMaterialReproceso)
                             m.ComboMaterial.SelectedItem = Material
                             m.TxtCantidadProducto.Text = "4"
                             m.CmbMotivoRepro.SelectedIndex = 2
                             ' The basket list may be empty, so an item is picked only when there
                             ' is one.
                             If m.CmbCanasto.Items.Count > 0 Then m.CmbCanasto.SelectedIndex = 0
                             m.BtnAgregarPresentacion.PerformClick()
                             m.DatosReproceso.CurrentCell = m.DatosReproceso(0, 0)
                             ' The click is sent on the IMPRIMIR column of the added row, which
                             ' prints the slip the assertion reads.
                             Run(m, "DatosReproceso_CellClick", New DataGridViewCellEventArgs(m.DatosReproceso.Columns("IMPRIMIR").Index, 0))
                             Ui.Pump()
                         End If
                     End Sub)
        Run(pe, "BtnEnvRepro1_Click")
        ' The slip must have a line starting with LOTE that names the presentation sent.
        Assert.Contains(Ui.ExcelSheet("IDENTIFICACION").Split(CChar(vbLf)), Function(x) x.StartsWith("LOTE") AndAlso x.Contains("16 ONZAS"))
    End Sub

    <Fact>
    Public Sub PulpTransferLineIsAddedToTheBatch()
        Dim pe = RunWithBatch()
        ' A pulp transfer line of type PULPA, as FrmTraspasosPT saves it.
        Dim folio = CInt(Date.Now.ToString("HHmmssf"))
        ' The time-based folio keeps this transfer apart from other transfers.
        Ui.Exec("INSERT INTO TraspasosPulpaPT (Folio, Fecha, Observaciones, Tipo_Traspaso) VALUES (@p0, @p1, '', 'PULPA')", folio, Date.Today)
        ' The line has 8 lb and 4 pieces still missing, under the run's own code P plus U as its
        ' lot.
        Ui.Exec("INSERT INTO Detalle_TraspasosPTPulpa (Id_Traspaso, Formula, Presentacion, Lote, Piezas, Libras, Id_PulpaReproceso, LibrasFaltantes, PiezasFaltantes, Tipo) VALUES (@p0, 'PULPA 100%', 'NA', @p1, 4, 8, 0, 8, 4, 'PULPA')", folio, "P" & U)
        OnEachDialog(Sub(d)
                         Dim r = DirectCast(d, GalbeRen.FrmLotesReproceso2)
                         ' Column 2 holds the lot; the row of this test's transfer is picked
                         ' before its Click handler runs.
                         r.Datos_Reproceso.CurrentCell = r.Datos_Reproceso.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(2).Value) = "P" & U).Cells(0)
                         Run(r, "Datos_Reproceso_Click")
                         r.txtcantidad.Text = "3"
                         r.txtpzas.Text = "1"
                         r.BtnAgregar.PerformClick()
                     End Sub)
        ' The click on ADDREPROCESO in the first presentation row opens the modal lot list handled
        ' above.
        Run(pe, "DatosPresentaciones_CellClick1", New DataGridViewCellEventArgs(pe.DatosPresentaciones.Columns("ADDREPROCESO").Index, 0))
        Dim detalle = Id("SELECT Id_DetalleTraspasoPulpa FROM Detalle_TraspasosPTPulpa WHERE Lote = @p0", "P" & U)
        Assert.Equal(3D, Id("SELECT Libras FROM Reproceso_AgregadodePulpa WHERE Id_DetalleTraspaso = @p0 AND Id_PresentacionProduccion = @p1", detalle, CInt(pe.LblIDMezcladora.Text)))
        ' Taking 3 of the 8 missing pounds leaves 5.
        Assert.Equal(5D, Id("SELECT LibrasFaltantes FROM Detalle_TraspasosPTPulpa WHERE Id_DetalleTraspasoPulpa = @p0", detalle))
    End Sub

    <Fact>
    Public Sub UndoingAPartialLotAssignmentRestoresTheMissingPounds()
        Dim pe = RunWithBatch()
        ' A 100 lb lot of the ingredient in stock, as the receiving screens leave it.
        Ui.Exec("INSERT INTO Entradas (Folio_Entrada, Fecha, Concepto, Almacen) VALUES (1, @p0, @p1, 'PRODUCCIÓN')", Today, "E" & U)
        Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, Id_Documento, ExistenciaKGS, Almacen, NoSaco) VALUES (@p0, @p1, 100, @p2, 1, 45.36, 'PRODUCCION', 'S1')", IdIngrediente, "L" & U, Today)
        ' The entry and stock rows are found by their U-based concept and lot, so the detail row
        ' links exactly these two.
        Ui.Exec("INSERT INTO Detalle_Entradas (Folio_Entrada, Id_Producto, Lote, NoSaco, Id_Entrada, Id_Existencia) VALUES (1, @p0, @p1, 'S1', @p2, @p3)", IdIngrediente, "L" & U, Id("SELECT Id_Entrada FROM Entradas WHERE Concepto = @p0", "E" & U), Id("SELECT Id_Existencia FROM Existencias WHERE Lote = @p0", "L" & U))
        ' 30 of the 50 lb needed are assigned, then the assignment is undone.
        For Each deshacer In {False, True}
            ' The first pass assigns and the second undoes; each pass sets the answer used for its
            ' own dialog.
            Ui.Answer = If(deshacer, DialogResult.OK, DialogResult.Yes)
            OnEachDialog(Sub(d)
                             Dim l = DirectCast(d, GalbeRen.FrmLotes)
                             l.TxtCantLibras.Text = "30"
                             If deshacer Then l.BtnEliminar.PerformClick() Else l.BtnDistribuir.PerformClick()
                         End Sub)
            pe.DatosIngredientes.CurrentCell = pe.DatosIngredientes(0, 0)
            ' Double-clicking the ingredient row opens the modal lot dialog handled just above.
            Run(pe, "DatosIngredientes_CellDoubleClick1", New DataGridViewCellEventArgs(0, 0))
        Next
        ' After the undo, the missing pounds return to the full 50 lb of the 500 lb batch at 10
        ' parts in 100.
        Assert.Equal(50D, Id("SELECT Libras_Faltantes FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @p0", CInt(pe.LblIDMezcladora.Text)))
    End Sub
End Class
