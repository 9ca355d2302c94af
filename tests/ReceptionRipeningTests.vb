' Fruit reception and ripening runs: a reception header, its tickets, bins and trips
' in FrmReciba2, its listing, a ripening run in FormDestupado, and the reports built on them,
' driven through the real forms.
Imports System.Reflection

Public Class ReceptionRipeningTests
    Implements IDisposable

    ''' <summary>
    ''' The application's default form instances. Reading a property here gives its current
    ''' instance, or a new one if it has none. Setting it to Nothing disposes and drops that
    ''' instance, which Reset and the tests rely on.
    ''' </summary>
    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    ''' <summary>
    ''' Eight uppercase hexadecimal characters from a new GUID, made once per test instance. Every
    ''' supplier, BICO, invoice and formula a test writes carries it, so rows from other runs on the
    ''' same database are not matched.
    ''' </summary>
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    ''' <summary>
    ''' Compared with each sheet's LastWriteTimeUtc in Sheets. Going back one second also admits
    ''' files written in the second before this instance was built, and older files from earlier
    ''' tests are left out.
    ''' </summary>
    Private ReadOnly Start As Date = Date.UtcNow.AddSeconds(-1)

    ''' <summary>What failed inside a dialog handled by OnDialogOf, thrown again by Rethrow.</summary>
    Private Failure As Exception

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. Reset runs first,
    ''' so no default form left by an earlier test is handed out again.
    ''' </summary>
    Public Sub New()
        Ui.Watch()
        Reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies OpenForms first, because disposing a form removes it from that collection,
        ' and changing a collection while enumerating it throws.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        ' Runs after every open form is disposed, so the next test's first read of any of these
        ' properties builds a fresh form.
        Reset()
    End Sub

    ''' <summary>Drops the default instances these tests use, so that none is reused hidden and stale
    ''' (a closed modal dialog, or one another test left), which would skip its Load and list.</summary>
    Private Sub Reset()
        ' Every name must be a property of the MyForms class. CallByName binds late and throws at
        ' run time on a name it cannot find.
        For Each n In {"FrmReciba2", "FrmListadoRecepcion", "FormDestupado", "FrmListadoMaduracion2", "FrmBuscar", "FrmConsultaCorridasLote",
                       "FrmConsultaLotesRecibidos", "FrmDescuentosDestupado", "FrmReporteDestupado", "FrmReporteRecepcionYlavadoFruta", "FrmPapeletas"}
            ' The Set call with Nothing is the same as assigning F.FrmReciba2 = Nothing, written
            ' once by name for the whole list.
            CallByName(F, n, CallType.Set, New Object() {Nothing})
        Next
    End Sub

    ''' <summary>Handles the first modal T that opens: act runs out of the watcher's tick (so that the
    ''' message boxes it opens are answered), and the dialog is closed afterwards whatever happens.</summary>
    Private Sub OnDialogOf(Of T As Form)(act As Action(Of T))
        ' Each OnDialogOf call gets its own flag, captured by the lambda below. A second dialog of
        ' the same type, or a nested OnDialogOf for another type, is not mixed up with this one.
        Dim busy = False
        Ui.OnDialog = Sub(f)
                          Dim x = TryCast(f, T)
                          ' Forms of other types are skipped, and so is any later form of type T
                          ' once the first has been taken, so act runs at most once per call.
                          If busy OrElse x Is Nothing Then Return
                          busy = True
                          ' BeginInvoke only posts act to x's message queue and returns at once.
                          ' Act then runs inside the modal loop of the ShowDialog that opened x,
                          ' while the PerformClick that opened it is still blocked.
                          x.BeginInvoke(Sub()
                                            Try
                                                act(x)
                                            Catch ex As Exception
                                                ' Act runs inside a posted callback, so an exception
                                                ' thrown there would escape through the message loop
                                                ' and never reach the test. It is kept here and
                                                ' thrown by Rethrow once the opening click returns.
                                                ' This also covers Assert calls made inside act.
                                                Failure = ex
                                            Finally
                                                ' Closing the modal form ends its ShowDialog, which
                                                ' lets the blocked click return. The check skips
                                                ' forms that act already closed, for example through
                                                ' FrmBuscar's Aceptar.
                                                If Not x.IsDisposed AndAlso x.Visible Then x.Close()
                                            End Try
                                        End Sub)
                      End Sub
    End Sub

    Private Sub Rethrow()
        ' Failure is never cleared, so once a dialog has failed, every later Rethrow in the same
        ' test throws again. The original exception is kept as the inner exception, with its
        ' stack.
        If Failure IsNot Nothing Then Throw New Exception("In the dialog: " & Failure.Message, Failure)
    End Sub

    ''' <summary>
    ''' Calls a form's event handler directly by name, even a private one. A handler with no
    ''' parameters gets none. Otherwise the given args are passed, or a (Nothing, EventArgs.Empty)
    ''' sender and event pair when none are given.
    ''' </summary>
    Private Shared Sub Run(target As Object, handler As String, ParamArray args() As Object)
        ' GetMethod returns Nothing for a name that doesn't exist, and the Invoke call below then
        ' throws a NullReferenceException.
        Dim m = target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        m.Invoke(target, If(m.GetParameters().Length = 0, Nothing, If(args.Length > 0, args, New Object() {Nothing, EventArgs.Empty})))
    End Sub

    ''' <summary>Takes the row of FrmBuscar's list whose column (1 unless told) reads text, as a double-click does.</summary>
    Private Sub Pick(text As String, Optional column As Integer = 1)
        Dim g = F.FrmBuscar.Datos_Busqueda
        ' First throws InvalidOperationException when no row matches, so a supplier or lot missing
        ' from the list fails the test here. The match column can differ from the column the
        ' current cell is set on.
        g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(column).Value) = text).Cells(1)
        Run(F.FrmBuscar, "Aceptar")
        Ui.Pump(50)
    End Sub

    ''' <summary>The text of every sheet the Excel stand-in wrote during this test.</summary>
    Private Function Sheets() As String
        ' If with two arguments returns the first value unless it is Nothing, so the temp folder
        ' is used only when GALBEREN_EXCEL_OUT is not set.
        Dim dir = If(Environment.GetEnvironmentVariable("GALBEREN_EXCEL_OUT"), IO.Path.GetTempPath())
        ' All matching sheets are joined with line feeds, so tests can look for a lot or supplier
        ' in any one of them with a single Contains.
        Return String.Join(vbLf, New IO.DirectoryInfo(dir).GetFiles("*.tsv").Where(Function(x) x.LastWriteTimeUtc >= Start).Select(Function(x) IO.File.ReadAllText(x.FullName)))
    End Function

    ''' <summary>A reception opened as FrmListadoRecepcion opens one, its supplier picked through
    ''' FrmBuscar, saved with Guardar, with one 100 kg ticket.</summary>
    Private Function NewReception(Optional ticket As Boolean = True) As GalbeRen.FrmReciba2
        ' The U suffix gives Pick a name that only this test instance wrote.
        Ui.Exec("INSERT INTO Catalogo_Proveedores (Nombre_Proveedor) VALUES (@p0)", "PROV " & U)
        F.FrmListadoRecepcion.Show()
        Dim r = F.FrmReciba2
        r.Show()
        ' A past day from the 1st of last month (the listings' range), so that no day runs past the 99
        ' lots its two-digit consecutive allows, however often the tests run on one database.
        Dim days = (Date.Today - New Date(Date.Today.Year, Date.Today.Month, 1).AddMonths(If(Date.Today.Month > 1, -1, 0))).Days
        ' Random.Next excludes its upper bound, so the offset runs from 1 to days and the date is
        ' never today. The one exception is when days is 0 (the 1st of January): Next(0, 1)
        ' returns 0, which gives today.
        r.FechaReciba.Value = Date.Today.AddDays(-New Random().Next(Math.Min(1, days), days + 1))
        ' The handler must be set before the click, because PerformClick only returns after the
        ' modal FrmBuscar it opens has been closed.
        OnDialogOf(Of GalbeRen.FrmBuscar)(Sub(b) Pick("PROV " & U))
        ' The supplier picked in FrmBuscar is what fills TxtProveedor, as the first test checks.
        r.BtnBuscaProveedor.PerformClick()
        Rethrow()
        r.TxtBICO.Text = "B" & U
        r.TxtNoFactura.Text = "F" & U
        ' Guardar gives LblFolio the reception id and LblLote the new lot, and unlocks the body
        ' where tickets and bins are added.
        r.BtnGuardar.PerformClick()
        ' The leading 7 and random digits vary the ticket number, because a number already listed
        ' in the reception is refused, as shown by the repeated-ticket test.
        If ticket Then AddTicket(r, "7" & CInt(Rnd() * 99999), "100")
        Return r
    End Function

    Private Shared Sub AddTicket(r As GalbeRen.FrmReciba2, number As String, kg As String)
        r.TxtReferencia.Text = number
        r.TxtKgs.Text = kg
        ' Needs at least two entries in CmbResponable, or setting index 1 throws
        ' ArgumentOutOfRangeException.
        r.CmbResponable.SelectedIndex = 1
        ' This fixed value is what the ticket click receives in TxtEconomico.
        r.TxtEconomico.Text = "NA6995C"
        r.BtnAregarTicket.PerformClick()
    End Sub

    ''' <summary>A bin of kg emptied from 8:00 in the given seconds (12 min 45 s unless told).</summary>
    Private Shared Sub AddBin(r As GalbeRen.FrmReciba2, kg As String, Optional seconds As Integer = 765)
        r.TxtKgsR.Text = kg
        ' Index 0 on both combos takes each list's first entry. Without a chamber the bin is
        ' refused, as BinWithoutChamberIsRefused shows.
        r.CmbCamara.SelectedIndex = 0
        r.CmbTFruta.SelectedIndex = 0
        r.DTHInicio.Value = Date.Today.AddHours(8)
        ' With seconds = 0, the start and end are equal, which is refused. With the default of 765
        ' seconds, the stored accumulated time reads "12.45".
        r.DTHFin.Value = Date.Today.AddHours(8).AddSeconds(seconds)
        r.BtnAgregar.PerformClick()
    End Sub

    ''' <summary>A reception with one bin of kg, closed, and its default instance dropped so that the next one
    ''' opens afresh; returns its id.</summary>
    Private Function ClosedReception(kg As String) As Integer
        Dim r = NewReception()
        AddBin(r, kg)
        ' The id is read before Close, since the form can't be used once it is closed and dropped.
        Dim id = CInt(r.LblFolio.Text)
        r.Close()
        ' Without this, the next F.FrmReciba2, in NewReception or in the listing's Editar, would
        ' return the closed form.
        F.FrmReciba2 = Nothing
        Return id
    End Function

    <Fact>
    Public Sub GuardarSavesTheReceptionHeaderWithANewLotAndOpensTheBody()
        ' No ticket is added, so the header alone is checked.
        Dim r = NewReception(False)
        Assert.Equal("PROV " & U, r.TxtProveedor.Text)
        Dim id = CInt(r.LblFolio.Text)
        ' The lot shown on the form is the one written to the database, and the next assertion
        ' shows it starts with the reception date as yyMMdd.
        Assert.Equal(r.LblLote.Text, CStr(Ui.Scalar("SELECT Lote_REC FROM Reciba WHERE Id_Reciba = @p0", id)))
        Assert.Equal(Format(r.FechaReciba.Value, "yyMMdd"), r.LblLote.Text.Substring(0, 6))
        ' The join by supplier name shows the header was stored with the supplier picked through
        ' FrmBuscar, not just any supplier.
        Assert.Equal("F" & U, CStr(Ui.Scalar("SELECT Nofactura FROM Reciba R JOIN Catalogo_Proveedores P ON P.Id_Proveedor = R.Id_Proveedor_REC WHERE Id_Reciba = @p0 AND Nombre_Proveedor = @p1", id, "PROV " & U)))
        Assert.Contains("Informacion Guardada", Ui.Messages)
        ' After Guardar the header can't be saved again, and GroupBox3, which holds the body, is
        ' unlocked.
        Assert.False(r.BtnGuardar.Enabled)
        Assert.True(r.GroupBox3.Enabled)
    End Sub

    <Fact>
    Public Sub SupplierSearchTwiceInARowListsEverySupplierEachTime()
        Ui.Exec("INSERT INTO Catalogo_Proveedores (Nombre_Proveedor) VALUES (@p0), (@p1)", "PROV " & U, "OTRO " & U)
        ' The count covers every supplier, including the two just inserted. Each of the two
        ' openings below must list all of them, whatever was typed in TxtBuscar before.
        Dim todos = CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Proveedores"))
        F.FrmListadoRecepcion.Show()
        Dim r = F.FrmReciba2
        r.Show()
        ' Each opening lists every supplier: the filter typed in the first one is gone in the second.
        Dim filas As New List(Of Integer)
        For i = 1 To 2
            OnDialogOf(Of GalbeRen.FrmBuscar)(Sub(b)
                                                  Ui.Pump(100)
                                                  filas.Add(b.Datos_Busqueda.RowCount)
                                                  ' The filter is typed before picking, so a form that
                                                  ' kept it would show fewer rows the second time.
                                                  b.TxtBuscar.Text = "PROV " & U
                                                  Pick("PROV " & U)
                                              End Sub)
            r.BtnBuscaProveedor.PerformClick()
            Rethrow()
        Next
        ' Assert.Equal compares the expected array with the list element by element, so both
        ' openings are checked.
        Assert.Equal({todos, todos}, filas)
        Assert.Equal("PROV " & U, r.TxtProveedor.Text)
    End Sub

    <Fact>
    Public Sub GuardarWithoutSupplierIsRefused()
        F.FrmListadoRecepcion.Show()
        ' Counted before the click, so the last assertion shows no reception row was added.
        Dim before = CInt(Ui.Scalar("SELECT count(*) FROM Reciba"))
        F.FrmReciba2.Show()
        F.FrmReciba2.BtnGuardar.PerformClick()
        Assert.Contains("informacion incompleta, favor de verificar", Ui.Messages)
        Assert.Equal(before, CInt(Ui.Scalar("SELECT count(*) FROM Reciba")))
    End Sub

    <Fact>
    Public Sub TicketAddsPoundsToTheLotAndARepeatedTicketOrOneWithoutKilosIsRefused()
        Dim r = NewReception(False)
        ' The kilos box is empty as the form opens; the click threw converting it.
        AddTicket(r, "4242", "")
        Assert.Contains("informacion incompleta, favor de verificar", Ui.Messages)
        Assert.Equal(0, r.DatosReciba.RowCount)
        AddTicket(r, "4242", "100")
        ' 100 kg × 2.2046 = 220.46, so Kgs_Recibidos_REC holds pounds despite its name.
        Assert.Equal(220.46D, CDec(Ui.Scalar("SELECT Kgs_Recibidos_REC FROM Reciba WHERE Id_Reciba = @p0", CInt(r.LblFolio.Text))))
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_RecibaTicket WHERE Id_Reciba = @p0 AND No_Ticket = 4242", CInt(r.LblFolio.Text))))
        ' Same number 4242 as the saved ticket: refused, and the grid still has one row.
        AddTicket(r, "4242", "100")
        Assert.Contains("El No_ticket ya se encuentra en la lista", Ui.Messages)
        Assert.Equal(1, r.DatosReciba.RowCount)
    End Sub

    <Fact>
    Public Sub BinsAreNumberedAfterTheLotAndUpdateTheProcessTotal()
        Dim r = NewReception()
        AddBin(r, "50")
        AddBin(r, "20")
        Dim id = CInt(r.LblFolio.Text)
        ' Bins are named after the lot with a sequence number: lot-1 for the first added, lot-2
        ' for the second.
        Assert.Equal(2, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_RecibaBinsProceso WHERE Id_Reciba = @p0 AND Id_BinProceso IN (@p1, @p2)", id, r.LblLote.Text & "-1", r.LblLote.Text & "-2")))
        ' (50 + 20) kg × 2.2046 = 154.322 lb, the bins' total in Kgs_Verdes_REC.
        Assert.Equal(154.322D, CDec(Ui.Scalar("SELECT Kgs_Verdes_REC FROM Reciba WHERE Id_Reciba = @p0", id)))
        ' 765 s is 12 min 45 s. It is stored as minutes and seconds joined by a point, not as the
        ' decimal minutes 12.75.
        Assert.Equal("12.45", CStr(Ui.Scalar("SELECT Tiempo_acumulado FROM Detalle_RecibaBinsProceso WHERE Id_BinProceso = @p0 AND Id_Reciba = @p1", r.LblLote.Text & "-1", id)))
        ' FormDestupado's bin grid also has a column named IMPRIMIR, found by name in
        ' ReturnSlipAndBinLabelArePrintedForTheSelectedBin.
        Assert.Equal("IMPRIMIR", r.DatosBinsProceso.Columns(10).Name)
    End Sub

    ' 50 kg (110.23 lb) emptied in 12 min 45 s is 8.6455 lb a minute; "12.45" read as minutes gave 8.8538.
    <Fact>
    Public Sub WashingRateIsPoundsPerMinuteOfTheEmptyingTime()
        Dim r = NewReception()
        AddBin(r, "50")
        Assert.Equal(8.6455D, CDec(Ui.Scalar("SELECT Ritmo_Lavado FROM Detalle_RecibaBinsProceso WHERE Id_BinProceso = @p0 AND Id_Reciba = @p1", r.LblLote.Text & "-1", CInt(r.LblFolio.Text))))
    End Sub

    ' Start and end left at the same time gave no washing rate to divide by, and the click threw.
    <Fact>
    Public Sub BinWithEqualStartAndEndTimesIsRefused()
        Dim r = NewReception()
        ' Zero seconds puts DTHFin on the same 8:00 as DTHInicio.
        AddBin(r, "50", 0)
        Assert.Contains("informacion incompleta, favor de verificar", Ui.Messages)
        ' Neither the grid nor the database gets the bin.
        Assert.Equal(0, r.DatosBinsProceso.RowCount)
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_RecibaBinsProceso WHERE Id_Reciba = @p0", CInt(r.LblFolio.Text))))
    End Sub

    <Fact>
    Public Sub BinWithoutChamberIsRefused()
        ' CmbCamara is left unselected, while kilos and fruit type are filled in.
        Dim r = NewReception()
        r.TxtKgsR.Text = "50"
        r.CmbTFruta.SelectedIndex = 0
        r.BtnAgregar.PerformClick()
        Assert.Contains("informacion incompleta, favor de verificar", Ui.Messages)
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_RecibaBinsProceso WHERE Id_Reciba = @p0", CInt(r.LblFolio.Text))))
    End Sub

    <Fact>
    Public Sub TripsAreNumberedAndRemovedLastFirst()
        Dim r = NewReception()
        ' Each click adds the next trip number, so two clicks leave trip 2 as the last.
        r.BtnAregarViaje.PerformClick()
        r.BtnAregarViaje.PerformClick()
        Assert.Equal("2", r.lblViajesTotales.Text)
        r.BtnEliminarViaje.PerformClick()
        ' Removing a trip marks it IsDisabled = 1 rather than deleting its row.
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Reciba_Viajes WHERE Id_Reciba = @p0 AND NoViaje = 2 AND IsDisabled = 1", CInt(r.LblFolio.Text))))
        ' TxtNoViaje still shows 2 after the removal.
        Assert.Equal("2", r.TxtNoViaje.Text)
    End Sub

    <Fact>
    Public Sub ListingOpensAReceptionForEditingAndEditarUpdatesItsHeader()
        Dim id = ClosedReception("50")
        Dim l = F.FrmListadoRecepcion
        ' The listing is refreshed by hand, so it includes the reception just closed, whose random
        ' date falls inside its range.
        l.consulta_RecibaAvo()
        ' Column 1 of the listing holds the reception id.
        l.DatosRecibaAvo.CurrentCell = l.DatosRecibaAvo.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(1).Value) = id).Cells(1)
        l.BtnEditar.PerformClick()
        Dim e = F.FrmReciba2
        Assert.Equal(id, CInt(e.LblFolio.Text))
        ' The one bin and the one ticket that ClosedReception left are loaded back into the body.
        Assert.Equal(1, e.DatosBinsProceso.RowCount)
        Assert.Equal(1, e.DatosReciba.RowCount)
        Assert.Equal("PROV " & U, e.TxtProveedor.Text)
        ' An existing reception can only be changed through Editar, not saved again.
        Assert.False(e.BtnGuardar.Enabled)
        e.TxtObservaciones.Text = "OBS " & U
        e.BtnEditar.PerformClick()
        Assert.Contains("Informacion Actualizada", Ui.Messages)
        Assert.Equal("OBS " & U, CStr(Ui.Scalar("SELECT Observaciones FROM Reciba WHERE Id_Reciba = @p0", id)))
    End Sub

    ' An impossible end date and Enter in the listing is reported, not thrown out of the key handler.
    <Fact>
    Public Sub ListingReportsAnImpossibleEndDateOnEnter()
        Dim l = F.FrmListadoRecepcion
        l.Show()
        ' 31 February does not exist, so the date is rejected.
        l.MaskFfin.Text = "31/02/2026"
        Ui.Raise(l.MaskFfin, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Contains("Fecha no válida", Ui.Messages)
    End Sub

    <Fact>
    Public Sub NuevoFromTheListingOpensAnUnsavedReceptionWithItsBodyLocked()
        F.FrmListadoRecepcion.Show()
        ' Nullable, so that if the dialog never opened, locked stays Nothing and Assert.True
        ' fails.
        Dim locked As Boolean? = Nothing
        ' The state is read while Nuevo's FrmReciba2 is shown modally. At that point the body is
        ' locked, Guardar is enabled, and the proposed lot already starts with today's date.
        OnDialogOf(Of GalbeRen.FrmReciba2)(Sub(r) locked = Not r.GroupBox3.Enabled AndAlso r.BtnGuardar.Enabled AndAlso r.LblLote.Text.StartsWith(Format(Date.Today, "yyMMdd")))
        F.FrmListadoRecepcion.BtnNuevo.PerformClick()
        Rethrow()
        Assert.True(locked)
        ' Nuevo leaves "NUEVO" in Modulo.Seleccion.
        Assert.Equal("NUEVO", GalbeRen.Modulo.Seleccion)
    End Sub

    <Fact>
    Public Sub EliminarDeletesOnlyAReceptionWithoutTickets()
        Dim r = NewReception()
        Dim id = CInt(r.LblFolio.Text)
        ' This reception has a ticket but no bin, yet it gets the message about related bins, and
        ' it stays stored.
        r.BtnEliminar.PerformClick()
        Assert.Contains("No es posible eliminar un Lote si este contiene uno o mas Bins relacionados", Ui.Messages)
        r.Close()
        F.FrmReciba2 = Nothing
        ' A reception without tickets is deleted.
        Dim empty = NewReception(False)
        Dim id2 = CInt(empty.LblFolio.Text)
        empty.BtnEliminar.PerformClick()
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Reciba WHERE Id_Reciba = @p0", id)))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Reciba WHERE Id_Reciba = @p0", id2)))
    End Sub

    <Fact>
    Public Sub PapeletasPrintsOneLabelPerBin()
        Dim r = NewReception()
        AddBin(r, "50")
        ' One label per bin: the only bin, lot-1, appears in a sheet with the supplier's name.
        r.BtnImprimirPapeletas.PerformClick()
        Dim sheet = Sheets()
        Assert.Contains(r.LblLote.Text & "-1", sheet)
        Assert.Contains("PROV " & U, sheet)
    End Sub

    ''' <summary>A run created with Guardar in FormDestupado, with the reception's lot added.</summary>
    Private Function NewRun(r As GalbeRen.FrmReciba2) As GalbeRen.FormDestupado
        F.FrmListadoMaduracion2.Show()
        Dim d = F.FormDestupado
        d.Show()
        ' The production option is stored as "PRODUCCION" in Tipo_Proceso.
        d.RadioButtonProduccion.Checked = True
        ' Guardar creates the run, takes the next folio and stores it in Folios.
        d.BtnGuardar.PerformClick()
        ' Column 0 of the lot list holds the reception id. CStr(CInt(...)) turns LblFolio into the
        ' plain number the list shows.
        OnDialogOf(Of GalbeRen.FrmBuscar)(Sub(b) Pick(CStr(CInt(r.LblFolio.Text)), 0))
        d.BtnBuscarLote.PerformClick()
        Rethrow()
        ' Adds the picked lot to the run, which loads its pending bins into DatosBinsProceso.
        d.BtmAgregarLote.PerformClick()
        Return d
    End Function

    <Fact>
    Public Sub RunIsCreatedWithTheNextFolioAndTakesALotWithItsPendingBins()
        Dim r = NewReception()
        AddBin(r, "50")
        ' The expected folio is the stored counter plus one, read before the run is made.
        Dim folio = CInt(Ui.Scalar("SELECT Folio_Corrida FROM Folios")) + 1
        Dim d = NewRun(r)
        Assert.Equal(folio, CInt(d.LblFolio.Text))
        Assert.Equal("PRODUCCION", CStr(Ui.Scalar("SELECT Tipo_Proceso FROM Corrida_Lote WHERE Folio_Corrida = @p0", folio)))
        Assert.Equal(folio, CInt(Ui.Scalar("SELECT Folio_Corrida FROM Folios")))
        Assert.Equal(r.LblLote.Text, CStr(Ui.Scalar("SELECT Lote FROM Detalle_CorridaLote WHERE Folio_Corrida = @p0", folio)))
        Assert.Equal(1, d.DatosLotes.RowCount)
        ' The run's pending bin grid shows the lot's first bin.
        Assert.Equal(r.LblLote.Text & "-1", d.DatosBinsProceso.Item(0, 0).Value)
    End Sub

    <Fact>
    Public Sub RipeningABinRecordsItsLossAndClosesTheReceptionThenRegresarUndoesIt()
        Dim r = NewReception()
        AddBin(r, "50")
        Dim id = CInt(r.LblFolio.Text)
        Dim d = NewRun(r)
        d.DatosBinsProceso.CurrentCell = d.DatosBinsProceso.Item(0, 0)
        ' The cell click is called by name, with explicit sender and arguments, to load the
        ' selected bin into the ripening boxes.
        Run(d, "DatosBinsProceso_CellClick", Nothing, New DataGridViewCellEventArgs(0, 0))
        d.txtMadurosKG.Text = "45"
        ' 45 kg × 2.2046 = 99.207 lb ripe.
        Assert.Equal("99.207", d.txtMaduros.Text)
        ' 110.23 − 99.207 = 11.023 lb lost.
        Assert.Equal("11.023", d.TxtDif.Text)
        ' The loss as a share of the green weight: 5 kg of 50, or 10.00 %.
        Assert.Equal("10.00", d.TxtProcentajeDesh.Text)
        d.BtnAgregarMaduro.PerformClick()
        Assert.Equal(99.207D, CDec(Ui.Scalar("SELECT LbsMaduros FROM Detalle_BinCorrida WHERE Bin = @p0 AND Id_Lote = @p1", r.LblLote.Text & "-1", id)))
        ' Estatus 1 marks the bin as ripened.
        Assert.Equal(1, CInt(Ui.Scalar("SELECT Estatus FROM Detalle_RecibaBinsProceso WHERE Id_BinProceso = @p0 AND Id_Reciba = @p1", r.LblLote.Text & "-1", id)))
        ' Its only bin is ripened, so the reception is closed too.
        Assert.Equal(1, CInt(Ui.Scalar("SELECT Estatus FROM Reciba WHERE Id_Reciba = @p0", id)))
        ' The lot line of the run carries the ripe pounds of its bins.
        Assert.Equal(99.207D, CDec(Ui.Scalar("SELECT LbsMaduros FROM Detalle_CorridaLote WHERE Id_Lote = @p0", id)))
        ' The ripened bin leaves the pending grid.
        Assert.Equal(0, d.DatosBinsProceso.RowCount)
        d.Datos_Maduracion.CurrentCell = d.Datos_Maduracion.Item(0, 0)
        d.DatosLotes.Rows(0).Selected = True
        ' Regresar undoes the ripening for the bin current in Datos_Maduracion and the selected
        ' lot row. The bin's run row is deleted and the reception reopens.
        d.BtnRegresarBin.PerformClick()
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_BinCorrida WHERE Bin = @p0 AND Id_Lote = @p1", r.LblLote.Text & "-1", id)))
        Assert.Equal(0, CInt(Ui.Scalar("SELECT Estatus FROM Reciba WHERE Id_Reciba = @p0", id)))
    End Sub

    <Fact>
    Public Sub RegresarWithAnotherLotSelectedLeavesTheBinsLotAsItWas()
        Dim id2 = ClosedReception("30")
        Dim r = NewReception()
        Dim id = CInt(r.LblFolio.Text)
        Dim d = RipenedRun(r)
        Dim folio = CInt(d.LblFolio.Text)
        ' The second reception's lot joins the run.
        OnDialogOf(Of GalbeRen.FrmBuscar)(Sub(b) Pick(CStr(id2), 0))
        d.BtnBuscarLote.PerformClick()
        Rethrow()
        d.BtmAgregarLote.PerformClick()
        Assert.Equal(2, d.DatosLotes.RowCount)
        ' Read before Regresar, so the lot's ripe pounds can be compared afterwards.
        Dim antes = CDec(Ui.Scalar("SELECT LbsMaduros FROM Detalle_CorridaLote WHERE Id_Lote = @p0 AND Folio_Corrida = @p1", id, folio))
        ' The first lot's ripened bin is current while the second lot's row is selected.
        d.Datos_Maduracion.CurrentCell = d.Datos_Maduracion.Item(0, 0)
        ' The lot list's column 0 holds the reception id. Here it selects the second reception's
        ' row.
        d.DatosLotes.CurrentCell = d.DatosLotes.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(0).Value) = id2).Cells(1)
        d.BtnRegresarBin.PerformClick()
        Assert.Equal(antes, CDec(Ui.Scalar("SELECT LbsMaduros FROM Detalle_CorridaLote WHERE Id_Lote = @p0 AND Folio_Corrida = @p1", id, folio)))
        ' The bin's run row is still there, so nothing was returned.
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_BinCorrida WHERE Bin = @p0 AND Id_Corrida = @p1", r.LblLote.Text & "-1", folio)))
    End Sub

    <Fact>
    Public Sub RipeningWithoutABinIsRefused()
        F.FrmListadoMaduracion2.Show()
        F.FormDestupado.Show()
        ' No bin was clicked, so the ripening is refused.
        F.FormDestupado.BtnAgregarMaduro.PerformClick()
        Assert.Contains("No es posible, favor de verificar", Ui.Messages)
    End Sub

    <Fact>
    Public Sub ReceptionReportLotPickerGoesBackToTheReportAfterPapeletasCloses()
        ' Modulo.referencia is set as the reception report sets it before opening FrmPapeletas,
        ' and closing FrmPapeletas clears it.
        GalbeRen.Modulo.referencia = "PAPELETAS"
        F.FrmPapeletas.Show()
        F.FrmPapeletas.Close()
        Assert.Equal("", GalbeRen.Modulo.referencia)
    End Sub

    <Fact>
    Public Sub InventoryReportListsTheReception()
        Dim r = NewReception()
        AddBin(r, "50")
        Dim rep = F.FrmReporteInventarioMaduracion
        rep.Show()
        ' The report starts on the reception's own date, so its random past date is inside the
        ' range.
        rep.DTPFechaInicio.Value = r.FechaReciba.Value
        rep.BtnAceptar.PerformClick()
        ' The BICO typed in NewReception identifies the reception in the report.
        Assert.Contains("B" & U, Sheets())
    End Sub
    ''' <summary>A reception with one 50 kg bin ripened to 45 kg in a new run.</summary>
    Private Function RipenedRun(r As GalbeRen.FrmReciba2) As GalbeRen.FormDestupado
        AddBin(r, "50")
        Dim d = NewRun(r)
        ' The only pending bin is at row 0, so the click takes it without setting the current cell
        ' first.
        Run(d, "DatosBinsProceso_CellClick", Nothing, New DataGridViewCellEventArgs(0, 0))
        d.txtMadurosKG.Text = "45"
        d.BtnAgregarMaduro.PerformClick()
        Return d
    End Function

    ''' <summary>Opens FrmDescuentosDestupado on the run's lot, as a double-click on its row does, and hands it to act.</summary>
    Private Sub Descuentos(d As GalbeRen.FormDestupado, act As Action(Of GalbeRen.FrmDescuentosDestupado))
        ' Type inference gives OnDialogOf the type from act's parameter, FrmDescuentosDestupado.
        OnDialogOf(act)
        ' Row 0 is the run's only lot in the tests that call this.
        d.DatosLotes.CurrentCell = d.DatosLotes.Item(1, 0)
        ' No arguments are given, so the handler gets a Nothing sender and EventArgs.Empty.
        Run(d, "DatosLotes_DoubleClick")
        Rethrow()
    End Sub

    ''' <summary>Books 2 of the first waste type on the run's lot in FrmDescuentosDestupado and saves it.</summary>
    Private Sub BookWaste(d As GalbeRen.FormDestupado)
        Descuentos(d, Sub(x)
                          x.CmbTDesecho.SelectedIndex = 0
                          x.TxtCantDesecho.Text = "2"
                          ' Both buttons' handlers are called by name, adding the waste line and
                          ' then saving the whole dialog.
                          Run(x, "BtmAgregarLote_Click")
                          Run(x, "BtnAceptar_Click")
                      End Sub)
    End Sub

    ''' <summary>Returns 10 of the run's lot as a bin of the given type (CmbTDevolucion's index) in
    ''' FrmDescuentosDestupado and saves it.</summary>
    Private Sub ReturnBin(d As GalbeRen.FormDestupado, tipo As Integer)
        Descuentos(d, Sub(x)
                          x.CmbTDevolucion.SelectedIndex = tipo
                          x.Txtcantidaddev.Text = "10"
                          ' Button2_Click adds the return line. Its bin type follows tipo, and the
                          ' tests show 0 gives an id with -DV and 2 gives one with -DPL.
                          Run(x, "Button2_Click")
                          Run(x, "BtnAceptar_Click")
                      End Sub)
    End Sub

    <Fact>
    Public Sub WasteOfALotIsBookedInFrmDescuentosDestupado()
        Dim r = NewReception()
        Dim d = RipenedRun(r)
        ' A quantity that is not a number saves neither waste nor a return.
        Descuentos(d, Sub(x)
                          x.CmbTDesecho.SelectedIndex = 0
                          ' "2a", and below "1O" with a letter O, are not numbers. Neither line is
                          ' saved, and no Aceptar runs in this dialog.
                          x.TxtCantDesecho.Text = "2a"
                          x.BtmAgregarLote.PerformClick()
                          x.CmbTDevolucion.SelectedIndex = 0
                          x.Txtcantidaddev.Text = "1O"
                          x.Button2.PerformClick()
                      End Sub)
        BookWaste(d)
        Dim idDetalle = CInt(Ui.Scalar("SELECT Id_DetalleCorridaLote FROM Detalle_CorridaLote WHERE Folio_Corrida = @p0", CInt(d.LblFolio.Text)))
        ' Only BookWaste's 2 is stored for the run's lot line.
        Assert.Equal(2D, CDec(Ui.Scalar("SELECT Cantidad FROM DesechoDestupado WHERE Id_DetalleCorridaLote = @p0", idDetalle)))
        ' Saving also turns the waste into pounds on the lot line, spread over its four waste
        ' columns.
        Assert.True(CDec(Ui.Scalar("SELECT LbsDesecho + LbsBasura + LbsMuestra + LbsDesechoTupo FROM Detalle_CorridaLote WHERE Id_DetalleCorridaLote = @p0", idDetalle)) > 0)
    End Sub

    <Fact>
    Public Sub RemovingAWasteRowAnsweredNoChangesNothing()
        Dim r = NewReception()
        Dim d = RipenedRun(r)
        Dim shown As List(Of String) = Nothing
        Descuentos(d, Sub(x)
                          x.CmbTDesecho.SelectedIndex = 0
                          x.TxtCantDesecho.Text = "2"
                          Run(x, "BtmAgregarLote_Click")
                          ' Messages shown so far, including any from adding the line, are
                          ' cleared, so only what removal shows is kept.
                          Ui.Messages.Clear()
                          Ui.Answer = DialogResult.No
                          ' Column 1, row 0 is the waste line just added.
                          x.Datos_Desechos.CurrentCell = x.Datos_Desechos.Item(1, 0)
                          x.BtnQuitarLote.PerformClick()
                          Ui.Answer = DialogResult.Yes
                          shown = Ui.Messages.ToList()
                      End Sub)
        ' Only the question: no "saved" message after the No.
        Assert.Single(shown)
        Dim idDetalle = CInt(Ui.Scalar("SELECT Id_DetalleCorridaLote FROM Detalle_CorridaLote WHERE Folio_Corrida = @p0", CInt(d.LblFolio.Text)))
        ' The line added by BtmAgregarLote_Click is still stored after the No, though Aceptar
        ' never ran.
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM DesechoDestupado WHERE Id_DetalleCorridaLote = @p0", idDetalle)))
    End Sub

    <Fact>
    Public Sub EditarOfTheRunListingOpensTheRun()
        Dim r = NewReception()
        Dim folio = CInt(RipenedRun(r).LblFolio.Text)
        F.FormDestupado.Close()
        ' Dropped so that Editar in the listing opens a new FormDestupado and loads the run from
        ' the database.
        F.FormDestupado = Nothing
        Dim l = F.FrmListadoMaduracion2
        ' The run listing is refreshed by hand to include the new run. Its column 1 holds the
        ' folio.
        l.consulta_Corridas()
        l.DatosRecibaAvo.CurrentCell = l.DatosRecibaAvo.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(1).Value) = folio).Cells(1)
        ' The run opens modally: it is read while it is shown.
        Dim visto = False
        OnDialogOf(Of GalbeRen.FormDestupado)(Sub(d)
                                                   ' An Assert that fails here throws inside the
                                                   ' dialog. The exception is kept and thrown by
                                                   ' Rethrow after the click.
                                                   Assert.Equal(folio, CInt(d.LblFolio.Text))
                                                   Assert.Equal(1, d.DatosLotes.RowCount)
                                                   Assert.Equal(1, d.Datos_Maduracion.RowCount)
                                                   ' An existing run can't be saved again, as with a
                                                   ' reception opened from its listing.
                                                   Assert.False(d.BtnGuardar.Enabled)
                                                   visto = True
                                               End Sub)
        l.BtnEditar.PerformClick()
        Rethrow()
        ' Shows act ran at all. Without it, a dialog that never opened would pass silently.
        Assert.True(visto)
    End Sub

    <Fact>
    Public Sub RipeUsedReportAndBinsExitOrderListTheRunsBins()
        Dim r = NewReception()
        Dim folio = CInt(RipenedRun(r).LblFolio.Text)
        ' Built with New and the folio, not as a default instance, so Reset does not cover it and
        ' Dispose closes it with the other open forms.
        Dim bins As New GalbeRen.FrmBinsProcesados(folio)
        bins.Show()
        bins.Button1.PerformClick()
        Assert.Contains(r.LblLote.Text & "-1", Sheets())
        ' Modulo.Reporte chooses what FrmReporteDestupado's picker lists and builds.
        GalbeRen.Modulo.Reporte = "FRUTAMADURAUTILIZADA"
        OnDialogOf(Of GalbeRen.FrmConsultaCorridasLote)(Sub(c)
                                                             c.DatosRecibaAvo.CurrentCell = c.DatosRecibaAvo.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(1).Value) = folio).Cells(1)
                                                             c.BtnAceptar.PerformClick()
                                                         End Sub)
        Dim rep = F.FrmReporteDestupado
        rep.Show()
        ' Opens the run picker modally. The handler above picks the run by folio in column 1 and
        ' accepts.
        rep.BtnConsMaterial.PerformClick()
        Rethrow()
        rep.BtnAceptar.PerformClick()
        Assert.Contains(r.LblLote.Text & "-1", Sheets())
    End Sub

    <Fact>
    Public Sub RunPickerShowsTheRunsKilogramsUnderKgsTotCorrida()
        Dim r = NewReception()
        Dim d = RipenedRun(r)
        Dim folio = CInt(d.LblFolio.Text)
        ' The lot's waste is booked and saved, which stores the run's totals in kg and lb.
        BookWaste(d)
        Dim kgs = CDec(Ui.Scalar("SELECT KgsTotalCorrida FROM Corrida_Lote WHERE Folio_Corrida = @p0", folio))
        ' The kilogram and pound totals differ, so the check below tells which of the two the
        ' picker shows.
        Assert.NotEqual(kgs, CDec(Ui.Scalar("SELECT LibrasTotalFverdeU FROM Corrida_Lote WHERE Folio_Corrida = @p0", folio)))
        Dim shown As Object = Nothing
        GalbeRen.Modulo.Reporte = "FRUTAMADURAUTILIZADA"
        OnDialogOf(Of GalbeRen.FrmConsultaCorridasLote)(Sub(c)
                                                             Dim g = c.DatosRecibaAvo
                                                             ' Column 13 of the picker is headed "KGS TOT
                                                             ' CORRIDA".
                                                             Assert.Equal("KGS TOT CORRIDA", g.Columns(13).HeaderText)
                                                             ' Read inside the dialog, since its grid is gone
                                                             ' once it closes, and compared only after the click
                                                             ' returns.
                                                             shown = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(1).Value) = folio).Cells(13).Value
                                                         End Sub)
        F.FrmReporteDestupado.Show()
        F.FrmReporteDestupado.BtnConsMaterial.PerformClick()
        Rethrow()
        Assert.Equal(kgs, CDec(shown))
    End Sub

    <Theory>
    <InlineData("RECEPCIONYLAVADOFRUTA")>
    <InlineData("TICKETPESADA")>
    Public Sub ReceptionReportsAreBuiltForTheLotPickedFromTheList(reporte As String)
        Dim r = NewReception()
        AddBin(r, "50")
        Dim id = CInt(r.LblFolio.Text)
        ' Each InlineData value selects a different report in the same lot picker and report form.
        GalbeRen.Modulo.Reporte = reporte
        PickLot(id)
        Dim rep = F.FrmReporteRecepcionYlavadoFruta
        rep.Show()
        rep.BtnConsMaterial.PerformClick()
        Rethrow()
        ' The picked lot is written into TxtLote.
        Assert.StartsWith(r.LblLote.Text, rep.TxtLote.Text)
        rep.BtnAceptar.PerformClick()
        Assert.Contains("PROV " & U, Sheets())
    End Sub

    <Fact>
    Public Sub WashingReportOfALotWithNoBinsYetIsBuilt()
        Dim r = NewReception()
        Dim id = CInt(r.LblFolio.Text)
        GalbeRen.Modulo.Reporte = "RECEPCIONYLAVADOFRUTA"
        PickLot(id)
        Dim rep = F.FrmReporteRecepcionYlavadoFruta
        rep.Show()
        rep.BtnConsMaterial.PerformClick()
        Rethrow()
        ' No bin washed yet: no minutes, and so no rate.
        rep.BtnAceptar.PerformClick()
        ' The sheet still has the label for the washing rate, with no rate beside it.
        Assert.Contains("Ritmo e fruta lavada (LB/MIN):", Sheets())
    End Sub

    <Fact>
    Public Sub LotPickerAceptarOnARangeWithoutLotsKeepsThePickerOpen()
        GalbeRen.Modulo.Reporte = "RECEPCIONYLAVADOFRUTA"
        Dim rep = F.FrmReporteRecepcionYlavadoFruta
        rep.Show()
        Dim abierto = False
        OnDialogOf(Of GalbeRen.FrmConsultaLotesRecibidos)(Sub(c)
                                                               ' A two-day range in 2001 that the dates set by
                                                               ' NewReception never reach.
                                                               c.MaskFInicio.Text = "01/01/2001"
                                                               c.MaskFfin.Text = "02/01/2001"
                                                               ' The list is reloaded for the typed range before
                                                               ' Aceptar, leaving no row to take.
                                                               c.consulta_RecibaAvo()
                                                               c.BtnAceptar.PerformClick()
                                                               ' Read right after Aceptar: still visible with no
                                                               ' rows means the picker stayed open.
                                                               abierto = c.Visible AndAlso c.DatosRecibaAvo.RowCount = 0
                                                           End Sub)
        rep.BtnConsMaterial.PerformClick()
        Rethrow()
        Assert.True(abierto)
    End Sub

    ''' <summary>Picks the reception id in the FrmConsultaLotesRecibidos dialog the next click opens.</summary>
    Private Sub PickLot(id As Integer)
        OnDialogOf(Of GalbeRen.FrmConsultaLotesRecibidos)(Sub(c)
                                                               ' Column 1 of the lot picker holds the reception id.
                                                               c.DatosRecibaAvo.CurrentCell = c.DatosRecibaAvo.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(1).Value) = id).Cells(1)
                                                               c.BtnAceptar.PerformClick()
                                                           End Sub)
    End Sub

    <Fact>
    Public Sub ReceptionReportWithoutALotAsksForOne()
        GalbeRen.Modulo.Reporte = "RECEPCIONYLAVADOFRUTA"
        F.FrmReporteRecepcionYlavadoFruta.Show()
        F.FrmReporteRecepcionYlavadoFruta.BtnAceptar.PerformClick()
        Assert.Contains("Selecciona primero un lote.", Ui.Messages)
    End Sub
    <Fact>
    Public Sub ReturnBinIsCreatedInFrmDescuentosDestupadoAndItsSlipReprintedInFrmPapeletas()
        Dim r = NewReception()
        Dim d = RipenedRun(r)
        Dim id = CInt(r.LblFolio.Text)
        ' Type 0 gives a return bin whose id begins with the lot and -DV.
        ReturnBin(d, 0)
        ' Camara 'NA' marks the return bin among the lot's bins.
        Dim bin = CStr(Ui.Scalar("SELECT Id_BinProceso FROM Detalle_RecibaBinsProceso WHERE Id_Reciba = @p0 AND Camara = 'NA'", id))
        Assert.StartsWith(r.LblLote.Text & "-DV", bin)
        ' The return is also recorded in DevolucionDestupado under the lot and that bin.
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM DevolucionDestupado WHERE Lote = @p0 AND Bin = @p1", r.LblLote.Text, bin)))
        ' Sets up the lot picker that FrmPapeletas' BtnConsMaterial opens.
        PickLot(id)
        Dim p = F.FrmPapeletas
        p.Show()
        p.BtnConsMaterial.PerformClick()
        Rethrow()
        p.ComboBox1.SelectedIndex = 0
        p.BtnAceptar.PerformClick()
        ' Closed before Sheets is read.
        p.Close()
        Assert.Contains(bin, Sheets())
    End Sub

    <Fact>
    Public Sub PlanningReturnBinAfterTheTenthTakesTheEleventhNumber()
        Dim r = NewReception()
        Dim d = RipenedRun(r)
        Dim id = CInt(r.LblFolio.Text)
        ' The lot's tenth planning return bin, as FrmDescuentosDestupado writes one.
        Ui.Exec("INSERT INTO Detalle_RecibaBinsProceso (Id_Reciba, Id_BinProceso, Kgs_Bin, Camara, Id_DevolucionCorrida) VALUES (@p0, @p1, 22.046, 'NA', @p2)", id, r.LblLote.Text & "-DPL10", CInt(d.LblFolio.Text))
        ReturnBin(d, 2)
        ' The lot has one planning return bin, numbered 10. The new one takes 11, not 2, which a
        ' count of the lot's planning bins plus one would give.
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_RecibaBinsProceso WHERE Id_Reciba = @p0 AND Id_BinProceso = @p1", id, r.LblLote.Text & "-DPL11")))
    End Sub

    <Fact>
    Public Sub WashingLogExportAndWasteAnnexAreBuilt()
        Dim r = NewReception()
        Dim d = RipenedRun(r)
        ' BtnImprimir prints for the lot whose row is current.
        d.DatosLotes.CurrentCell = d.DatosLotes.Item(1, 0)
        d.BtnImprimir.PerformClick()
        Ui.Pump()
        Assert.Contains(r.LblLote.Text, Sheets())
        Dim l = F.FrmListadoRecepcion
        ' Refreshed so the listing includes this reception, found by id in column 1.
        l.consulta_RecibaAvo()
        l.DatosRecibaAvo.CurrentCell = l.DatosRecibaAvo.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(1).Value) = CInt(r.LblFolio.Text)).Cells(1)
        l.BtnExcel.PerformClick()
        Ui.Pump()
        Assert.Contains("PROV " & U, Sheets())
    End Sub
    <Fact>
    Public Sub QuitarAndEliminarTicketRemoveTheLastBinAndTicket()
        Dim r = NewReception()
        Dim id = CInt(r.LblFolio.Text)
        AddBin(r, "50")
        ' Quitar removes the last bin, the only one here, and the green pounds drop back to 0.
        r.BtnQuitar.PerformClick()
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_RecibaBinsProceso WHERE Id_Reciba = @p0", id)))
        Assert.Equal(0D, CDec(Ui.Scalar("SELECT Kgs_Verdes_REC FROM Reciba WHERE Id_Reciba = @p0", id)))
        ' The prefix 9 keeps this number apart from the 7-prefixed ticket made by NewReception.
        AddTicket(r, "9" & CInt(Rnd() * 99999), "50")
        ' Removes the 50 kg ticket added last, leaving the 100 kg one: 220.46 lb. With no bin
        ' processed, the difference is all of it.
        r.BtnEliminarTicket.PerformClick()
        ' LblAprovechados shows the pounds with four decimals.
        Assert.Equal("220.4600", r.LblAprovechados.Text)
        Assert.Equal(220.46D, CDec(Ui.Scalar("SELECT Kgs_Dif_REC FROM Reciba WHERE Id_Reciba = @p0", id)))
        ' Removes the remaining first ticket, so nothing received is left.
        r.BtnEliminarTicket.PerformClick()
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_RecibaTicket WHERE Id_Reciba = @p0", id)))
        Assert.Equal(0D, CDec(Ui.Scalar("SELECT Kgs_Recibidos_REC FROM Reciba WHERE Id_Reciba = @p0", id)))
    End Sub

    <Fact>
    Public Sub TicketCoveringProcessedBinsCannotBeRemovedAndTicketsRecomputeTheYield()
        Dim r = NewReception()
        AddBin(r, "50")
        ' The only ticket covers a processed bin, so it is refused and stays stored.
        r.BtnEliminarTicket.PerformClick()
        Assert.Contains("No es posible eliminar un Lote si este contiene uno o mas Bins relacionados", Ui.Messages)
        Dim id = CInt(r.LblFolio.Text)
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_RecibaTicket WHERE Id_Reciba = @p0", id)))
        ' 110.23 lb processed of 330.69 received is 33.3333 %; removing the 50 kg ticket again gives
        ' 50 % and a difference of 220.46 - 110.23 (110.46 when the processed pounds were rounded).
        AddTicket(r, "8" & CInt(Rnd() * 99999), "50")
        Assert.Equal(33.3333D, CDec(Ui.Scalar("SELECT Kgs_Rendimiento_REC FROM Reciba WHERE Id_Reciba = @p0", id)))
        r.BtnEliminarTicket.PerformClick()
        Assert.Equal(110.23D, CDec(Ui.Scalar("SELECT Kgs_Dif_REC FROM Reciba WHERE Id_Reciba = @p0", id)))
        Assert.Equal(50D, CDec(Ui.Scalar("SELECT Kgs_Rendimiento_REC FROM Reciba WHERE Id_Reciba = @p0", id)))
    End Sub

    <Fact>
    Public Sub ReturnSlipAndBinLabelArePrintedForTheSelectedBin()
        Dim r = NewReception()
        AddBin(r, "50")
        ' Sets the current bin for the return slip.
        r.DatosBinsProceso.CurrentCell = r.DatosBinsProceso.Item(0, 0)
        r.BtnImprimir.PerformClick()
        Ui.Pump()
        Assert.Contains(r.LblLote.Text, Sheets())
        Dim d = NewRun(r)
        ' Clicking the IMPRIMIR column of FormDestupado's pending bin grid prints that bin's
        ' label, which names lot-1.
        Run(d, "DatosBinsProceso_CellClick", Nothing, New DataGridViewCellEventArgs(d.DatosBinsProceso.Columns("IMPRIMIR").Index, 0))
        Ui.Pump()
        Assert.Contains(r.LblLote.Text & "-1", Sheets())
    End Sub

    ' With no bin row there is no current row; the return slip of the reception is printed all the same.
    <Fact>
    Public Sub ReturnSlipOfAReceptionWithoutBinsIsPrinted()
        Dim r = NewReception()
        ' No bin row means no current bin row.
        r.BtnImprimir.PerformClick()
        Ui.Pump()
        Assert.Contains("PROV " & U, Sheets())
    End Sub
    <Fact>
    Public Sub ConservationChambersReportIsBuilt()
        ' A leftover of a packing is listed under the formula of that packing's batch.
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno, FechaEmision, FechaActualizacion, EstatusLiberacion) VALUES (@p0, 1002, @p1, @p2, @p2, 0)", "SOBRA " & U, "S" & U, Today)
        ' MAX takes the newest row in case the internal code is repeated.
        Dim formula = CInt(Ui.Scalar("SELECT MAX(Id_Formula) FROM Catalogo_Formulas WHERE Codigo_Interno = @p0", "S" & U))
        Ui.Sobrante("SOBRA " & U, "S" & U, formula)
        Dim rep = F.FrmReporteCamarasConservacion
        rep.Show()
        rep.Button1.PerformClick()
        Ui.Pump()
        ' The sheet's header is checked by the company name it prints.
        Assert.Contains("ALIMENTOS EJEMPLO S.A.", Ui.ExcelSheet("Camara Conservacion"))
        ' The sheet's columns are separated by tabs: the leftover label, the formula's internal
        ' code, then its name.
        Assert.Contains("PZAS SOBRANTES" & vbTab & "S" & U & vbTab & "SOBRA " & U, Ui.ExcelSheet("Camara Conservacion"))
    End Sub

    <Fact>
    Public Sub SecondNuevoFromTheListingStoresTheSecondReceptionWithItsOwnPounds()
        Ui.Exec("INSERT INTO Catalogo_Proveedores (Nombre_Proveedor) VALUES (@p0), (@p1)", "PROV " & U, "OTRO " & U)
        Dim l = F.FrmListadoRecepcion
        l.Show()
        ' Two receptions as a person makes them: Nuevo, a supplier, Guardar and one ticket, then Atrás.
        Dim folios As New List(Of Integer)
        ' Each tuple gives a supplier, a ticket number and the kilos.
        For Each x In {("PROV " & U, "501", "1200"), ("OTRO " & U, "502", "800")}
            OnDialogOf(Of GalbeRen.FrmReciba2)(Sub(r)
                                                    ' Set inside act, so FrmBuscar is handled only once
                                                    ' this reception's dialog is up. It has its own busy
                                                    ' flag.
                                                    OnDialogOf(Of GalbeRen.FrmBuscar)(Sub(b) Pick(x.Item1))
                                                    r.BtnBuscaProveedor.PerformClick()
                                                    Rethrow()
                                                    r.TxtNoFactura.Text = "F" & U
                                                    r.BtnGuardar.PerformClick()
                                                    AddTicket(r, x.Item2, x.Item3)
                                                    ' The folio is read inside the dialog, before it
                                                    ' closes.
                                                    folios.Add(CInt(r.LblFolio.Text))
                                                End Sub)
            l.BtnNuevo.PerformClick()
            Rethrow()
        Next
        ' Two distinct ids show the second Nuevo stored a new reception, not the first one again.
        Assert.Equal(2, folios.Distinct().Count())
        ' 1200 kg × 2.2046 = 2645.52 lb for the first reception.
        Assert.Equal(2645.52D, CDec(Ui.Scalar("SELECT Kgs_Recibidos_REC FROM Reciba WHERE Id_Reciba = @p0", folios(0))))
        ' 800 kg × 2.2046 = 1763.68 lb for the second, its own ticket alone.
        Assert.Equal(1763.68D, CDec(Ui.Scalar("SELECT Kgs_Recibidos_REC FROM Reciba WHERE Id_Reciba = @p0", folios(1))))
    End Sub
End Class
