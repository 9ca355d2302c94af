' Orders, manifests, finished-goods exits, carriers and the shipping reports, driven
' through the real forms against the SQL Server stand-in.
Imports System.Reflection

''' <summary>
''' Every test works on the program's default form instances reached through F and keys the rows it
''' seeds with a number from Unico, so its queries by folio, lot, invoice or order number find only
''' its own rows. Each test closes the forms it opened in a Finally block, so a failed assertion
''' still leaves the default instances closed for the next test.
''' </summary>
Public Class ShippingOrdersTests

    ''' <summary>The program's default form instances (My.Forms).</summary>
    Private Shared Function F() As GalbeRen.My.MyProject.MyForms
        Return GalbeRen.My.MyProject.Forms
    End Function

    ''' <summary>
    ''' Ticks \ 10000 is whole milliseconds. In VB \ binds tighter than Mod, so the count is reduced
    ''' Mod 90,000,000 and then shifted by 1,000,000, which keeps the result in
    ''' 1,000,000..90,999,999, inside Integer. Example: 123456789 ms gives 33456789 + 1000000 =
    ''' 34456789. Two calls in the same millisecond return the same number, and values repeat every
    ''' 90,000,000 ms, about 25 hours.
    ''' </summary>
    Private Shared Function Unico() As Integer
        Return CInt(Date.Now.Ticks \ 10000 Mod 90000000) + 1000000
    End Function

    ''' <summary>Saves in sm the header of invoice u: order 1, 2 pallets, client "CLIENTE " &amp; u.</summary>
    Private Shared Sub GuardaEncabezado(sm As GalbeRen.FrmSalidaPorManifiesto, u As Integer)
        ' u reaches the folio box through implicit Integer-to-String conversion.
        ' SalidaPorManifiesto_AgregaConPorcentajeYQuitarRevierteMovimientos later finds the saved
        ' header by No_Factura = u, so this box is what is stored as the invoice. Guardar is
        ' pressed only after all four boxes hold their values.
        sm.TxtFolio.Text = u
        sm.TxtNPedido.Text = "1"
        sm.TxtNPallets.Text = "2"
        sm.TxtCliente.Text = "CLIENTE " & u
        sm.BtnGuardar.PerformClick()
    End Sub

    ''' <summary>Calls a form's private event handler, the way its control would.</summary>
    Private Shared Sub Raise(f As Object, handler As String, Optional args As EventArgs = Nothing)
        ' GetMethod looks the handler up by name among public and non-public instance methods.
        ' Invoke passes the form itself as sender, not the control that would normally raise the
        ' event, and EventArgs.Empty when args is omitted. A misspelt name makes GetMethod return
        ' Nothing, so Invoke fails with NullReferenceException; an overloaded name raises
        ' AmbiguousMatchException. An exception thrown inside the handler arrives wrapped in
        ' TargetInvocationException.
        f.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).Invoke(f, {f, If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>Types texto into a listing's end date and presses Enter there, as a user's key does.</summary>
    Private Shared Sub EnterEnFechaFin(fin As MaskedTextBox, texto As String)
        fin.Text = texto
        Ui.Raise(fin, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>A stock record of waste PT, as packing leaves it ('10 LIBRAS' pieces).</summary>
    Private Shared Function StockDesecho(lote As String, piezas As Integer) As Integer
        ' The row is seeded as wholly unused: Piezas equals Piezas_Restantes and Libras equals
        ' LibrasRestantes, at 10 lb a piece, so 20 pieces store 200 lb. The product 'F-PRUEBA' is
        ' the same code that EligeStock puts into Modulo.codigopresentacion and TxtProducto.
        Ui.Exec("INSERT INTO Piezas_Desecho(Lote, Presentacion, Piezas, Libras, LibrasRestantes, Fecha, Piezas_Restantes, Producto) VALUES (@p0, '10 LIBRAS', @p1, @p2, @p2, '2026-01-01', @p1, 'F-PRUEBA')", lote, piezas, piezas * 10)
        ' The id is read back as the highest Id_Desecho of the lot. In
        ' ListadoSalidaPT_ReabreCadaLineaConSuExistencia two rows share one lot, and each call
        ' reads the highest id present right after its own insert.
        Return CInt(Ui.Scalar("SELECT MAX(Id_Desecho) FROM Piezas_Desecho where Lote = @p0", lote))
    End Function

    ''' <summary>Fills SalidasPT's line as FrmBuscar does after picking a stock record.</summary>
    Private Shared Sub EligeStock(s As GalbeRen.SalidasPT, id As Integer, lote As String, piezas As Integer, sacar As Integer)
        ' Modulo.folio carries the chosen stock record's id to SalidasPT. The code, presentation,
        ' lot and stock boxes copy the seeded 'F-PRUEBA' and '10 LIBRAS' row, so the form's
        ' quantity checks compare against the same stock that was inserted.
        GalbeRen.Modulo.folio = id
        GalbeRen.Modulo.codigopresentacion = "F-PRUEBA"
        s.TxtProducto.Text = "F-PRUEBA"
        s.LblPresentacion.Text = "10 LIBRAS"
        s.txtlote.Text = lote
        s.TxtPzasExistencia.Text = piezas
        s.TxtLbsExistencia.Text = piezas * 10
        ' The pieces to take are written last.
        ' SalidaPT_PiezasAMedioEscribirNoTruenanYLuegoCalculan shows TxtLbsDes following this box:
        ' 5 pieces of 10 lb become "50". Tests that want other pounds, such as
        ' SalidaPT_FolioVacioYPiezasDeMasMuestranSuMensaje, overwrite TxtLbsDes after this call.
        s.TxtPzasDes.Text = sacar
    End Sub

    ''' <summary>
    ''' concepto selects the kind of exit. The default is the waste exit;
    ''' SalidaPT_ImprimeSobrantesSinRecepcionRastreable passes "SALIDA PIEZAS SOBRANTES" to draw
    ''' from the leftovers table instead.
    ''' </summary>
    Private Shared Function NuevaSalidaDesecho(Optional concepto As String = "SALIDA DESECHOPT") As GalbeRen.SalidasPT
        ' The same concept goes into Modulo.BusquedaProducto and into TxtConcepto before the exit
        ' form is shown. The listing FrmListadoSalidaPT is opened first and left open, and every
        ' caller closes it together with the exit in its own Finally.
        GalbeRen.Modulo.BusquedaProducto = concepto
        F.FrmListadoSalidaPT.Show()
        Dim s = F.SalidasPT
        s.TxtConcepto.Text = concepto
        s.Show()
        ' Folio and destination are set after Show, so they are the values present when a test
        ' presses Guardar. The folio is a fresh Unico number, which no saved exit shares.
        s.TxtFolio.Text = Unico()
        s.CmbDestino.Text = "LABORATORIO"
        Return s
    End Function

    <Fact>
    Public Sub SalidaPT_GuardaAgregaYEliminaDevolviendoExistencia()
        Ui.Watch(DialogResult.OK)
        Dim lote = "LD" & Unico()
        Dim id = StockDesecho(lote, 20)
        Dim s = NuevaSalidaDesecho()
        Try
            Dim folio = CInt(s.TxtFolio.Text)
            s.BtnGuardar.PerformClick()
            Dim salida = CInt(Ui.Scalar("SELECT Id_SalidaPTDesecho FROM SalidaPTDesecho where Folio = @p0", folio))
            ' Guardar leaves the new header's id in Modulo.referenciaInteger. The assertion ties
            ' that id to the row found by the folio typed in the form.
            Assert.Equal(salida, GalbeRen.Modulo.referenciaInteger)

            EligeStock(s, id, lote, 20, 5)
            s.BtnAgregar.PerformClick()
            ' 5 pieces at 10 lb each are stored as 50 lb on the detail line, and the stock's
            ' remaining pieces drop from 20 to 15.
            Assert.Equal(50D, CDec(Ui.Scalar("SELECT Libras FROM Detalle_SalidaPTDesecho where Id_SalidaPTDesecho = @p0", salida)))
            Assert.Equal(15, CInt(Ui.Scalar("SELECT Piezas_Restantes FROM Piezas_Desecho where Id_Desecho = @p0", id)))

            ' Eliminar must undo both sides. Piezas_Restantes returns to 20 and LibrasRestantes to
            ' 200 (20 × 10), and both the header and every detail line of that header are gone.
            s.BtnEliminar.PerformClick()
            Assert.Contains("Registro Eliminado", Ui.Messages)
            Assert.Equal(20, CInt(Ui.Scalar("SELECT Piezas_Restantes FROM Piezas_Desecho where Id_Desecho = @p0", id)))
            Assert.Equal(200D, CDec(Ui.Scalar("SELECT LibrasRestantes FROM Piezas_Desecho where Id_Desecho = @p0", id)))
            Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM SalidaPTDesecho where Folio = @p0", folio)))
            Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_SalidaPTDesecho where Id_SalidaPTDesecho = @p0", salida)))
        Finally
            s.Close()
            F.FrmListadoSalidaPT.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SalidaPT_MensajesDeEncabezadoVacioYCantidadMayor()
        ' Two refusals are checked: an empty destination blocks the header save, and asking for 5
        ' pieces when 3 remain is refused without touching the stock.
        Ui.Watch()
        Dim lote = "LM" & Unico()
        Dim id = StockDesecho(lote, 3)
        Dim s = NuevaSalidaDesecho()
        Try
            s.CmbDestino.Text = ""
            s.BtnGuardar.PerformClick()
            Assert.Equal(" Falta Informacion, favor de verificar", Ui.Messages.Last())

            ' With a destination the header saves, so the Agregar that follows is checked against
            ' the stock of 3 pieces.
            s.CmbDestino.Text = "OTROS"
            s.BtnGuardar.PerformClick()
            EligeStock(s, id, lote, 3, 5)
            s.BtnAgregar.PerformClick()
            Assert.Equal("La cantidad que intentas eliminar es mayor a la existencia, favor de verificar", Ui.Messages.Last())
            ' The refused line leaves Piezas_Restantes at the seeded 3.
            Assert.Equal(3, CInt(Ui.Scalar("SELECT Piezas_Restantes FROM Piezas_Desecho where Id_Desecho = @p0", id)))
        Finally
            s.Close()
            F.FrmListadoSalidaPT.Close()
        End Try
    End Sub

    ' An emptied folio box asks for the missing data; more pieces than the stock holds are refused
    ' even when their pounds fit.
    <Fact>
    Public Sub SalidaPT_FolioVacioYPiezasDeMasMuestranSuMensaje()
        Ui.Watch()
        Dim lote = "LP" & Unico()
        Dim id = StockDesecho(lote, 3)
        Dim s = NuevaSalidaDesecho()
        Try
            ' The generated folio is kept aside and put back after the refused save, so the second
            ' Guardar stores the header under the same unique number.
            Dim folio = s.TxtFolio.Text
            s.TxtFolio.Text = ""
            s.BtnGuardar.PerformClick()
            Assert.Equal(" Falta Informacion, favor de verificar", Ui.Messages.Last())

            s.TxtFolio.Text = folio
            s.BtnGuardar.PerformClick()
            EligeStock(s, id, lote, 3, 5)
            ' The pounds are overwritten to 20 after EligeStock has computed 50. 20 lb fits within
            ' the 30 lb in stock, yet the 5 pieces asked for exceed the 3 held, so the refusal
            ' must still appear.
            s.TxtLbsDes.Text = "20"
            s.BtnAgregar.PerformClick()
            Assert.Equal("La cantidad que intentas eliminar es mayor a la existencia, favor de verificar", Ui.Messages.Last())
            Assert.Equal(3, CInt(Ui.Scalar("SELECT Piezas_Restantes FROM Piezas_Desecho where Id_Desecho = @p0", id)))
        Finally
            s.Close()
            F.FrmListadoSalidaPT.Close()
        End Try
    End Sub

    ' A folio that already exists saves no header, and leaves no way to add lines to the exit saved before.
    <Fact>
    Public Sub SalidaPT_FolioRepetidoNoAgregaLineasALaSalidaAnterior()
        Ui.Watch()
        Dim lote = "LF" & Unico()
        Dim id = StockDesecho(lote, 10)
        Dim s = NuevaSalidaDesecho()
        Try
            Dim folio = s.TxtFolio.Text
            s.BtnGuardar.PerformClick()
            ' The first header's id is kept before Nuevo clears the form, so the detail count
            ' below can look at that earlier exit.
            Dim anterior = GalbeRen.Modulo.referenciaInteger
            s.BtnNuevo.PerformClick()
            s.TxtFolio.Text = folio
            s.CmbDestino.Text = "OTROS"
            ' The second Guardar reuses the folio and is refused. The Agregar after it must add no
            ' line to the earlier header (count 0) and must take nothing from the 10-piece stock.
            s.BtnGuardar.PerformClick()
            Assert.Equal("No Folio ya existe, favor de verificar", Ui.Messages.Last())

            EligeStock(s, id, lote, 10, 2)
            s.BtnAgregar.PerformClick()
            Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_SalidaPTDesecho where Id_SalidaPTDesecho = @p0", anterior)))
            Assert.Equal(10, CInt(Ui.Scalar("SELECT Piezas_Restantes FROM Piezas_Desecho where Id_Desecho = @p0", id)))
        Finally
            s.Close()
            F.FrmListadoSalidaPT.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SalidaPT_PiezasAMedioEscribirNoTruenanYLuegoCalculan()
        Ui.Watch()
        Dim s = NuevaSalidaDesecho()
        Try
            ' Stock id 0 is passed and no button is pressed, so the test looks only at the
            ' pieces-to-pounds field, starting from 5 pieces giving "50".
            EligeStock(s, 0, "LP" & Unico(), 20, 5)
            Assert.Equal("50", s.TxtLbsDes.Text)
            ' A lone sign or a letter typed on the way: the pounds stay as they were.
            s.TxtPzasDes.Text = "-"
            s.TxtPzasDes.Text = "3a"
            Assert.Equal("50", s.TxtLbsDes.Text)
            ' Once the text is a whole number again, the pounds follow it: 3 × 10 = "30".
            s.TxtPzasDes.Text = "3"
            Assert.Equal("30", s.TxtLbsDes.Text)
        Finally
            s.Close()
            F.FrmListadoSalidaPT.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ListadoSalidaPT_ReabreCadaLineaConSuExistencia()
        Ui.Watch()
        Dim lote = "LR" & Unico()
        Dim id1 = StockDesecho(lote, 10)
        Dim id2 = StockDesecho(lote, 10)
        Dim s = NuevaSalidaDesecho()
        ' The folio is read before Guardar; the listing row is matched on it later, in cell 2.
        Dim folio = CInt(s.TxtFolio.Text)
        s.BtnGuardar.PerformClick()
        ' Lines of 1 and 2 pieces come from the two stock rows in that order. The reopened grid
        ' must list id1 and then id2 in its first cell.
        EligeStock(s, id1, lote, 10, 1) : s.BtnAgregar.PerformClick()
        EligeStock(s, id2, lote, 10, 2) : s.BtnAgregar.PerformClick()
        ' The exit is closed before consulta_Salidas refreshes the listing, so the listing is
        ' rebuilt with the header just saved.
        s.Close()

        Dim lista = F.FrmListadoSalidaPT
        lista.consulta_Salidas()
        ' The double-click opens the exit modally, after its Load: what it shows is read while it is up.
        Dim lineas As Integer = 0, ids As Integer() = Nothing, folioVisto = "", guardar = True
        Ui.OnDialog = Sub(d)
                          ' The callback ignores any dialog that is not a SalidasPT. For the exit,
                          ' it copies the row count, the first-cell ids, the folio and the Guardar
                          ' state into locals and closes the form. The assertions then run once
                          ' the double-click handler has returned.
                          If TypeOf d IsNot GalbeRen.SalidasPT Then Return
                          Dim grid = DirectCast(d, GalbeRen.SalidasPT).Datos_CapturaSalida
                          lineas = grid.RowCount
                          ids = grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells(0).Value)).ToArray()
                          folioVisto = DirectCast(d, GalbeRen.SalidasPT).TxtFolio.Text
                          guardar = DirectCast(d, GalbeRen.SalidasPT).BtnGuardar.Enabled
                          d.Close()
                      End Sub
        Try
            ' The listing row is picked by the folio in column 2 and made current. The handler is
            ' then raised with that cell's coordinates, as a real double-click would leave them.
            Dim fila = lista.Datos_Salidas.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(2).Value) = folio)
            lista.Datos_Salidas.CurrentCell = fila.Cells(2)
            Raise(lista, "Datos_Salidas_CellDoubleClick", New DataGridViewCellEventArgs(2, fila.Index))
            Assert.Equal(2, lineas)
            Assert.Equal({id1, id2}, ids)
            Assert.Equal(folio, CInt(folioVisto))
            ' A reopened exit must come up with Guardar disabled.
            Assert.False(guardar)
        Finally
            ' OnDialog is set back to Nothing in Finally, also when an assertion has failed.
            Ui.OnDialog = Nothing
            F.SalidasPT.Close()
            lista.Close()
        End Try
    End Sub

    ''' <summary>Prints the exit on screen and returns the sheet the Excel stand-in wrote for it.</summary>
    Private Shared Function ImprimeSalida(s As GalbeRen.SalidasPT, hoja As String) As String
        Ui.Pump(0)
        s.BtnImprimir.PerformClick()
        Ui.Pump()
        ' hoja is the sheet name to read back. Callers pass "SALIDA DE DESECHO" or "SALIDA DE
        ' PIEZAS SOBRANTES" according to the concept of the exit printed.
        Return Ui.ExcelSheet(hoja)
    End Function

    ' A waste exit of organic fruit, printed on a day that has a conventional exit before it: its
    ' sheet carries its folio and its own type.
    <Fact>
    Public Sub SalidaPT_ImprimeDesechoConSuFolioYSuTipo()
        Ui.Watch()
        ' u keys every row seeded here: the lot prefixes LC, LO and LA, and the production,
        ' formula and bin ids, which all equal u.
        Dim u = Unico()
        Dim convencional = StockDesecho("LC" & u, 5)
        ' Stock packed from a mixer batch whose avocado lot came from an organic reception.
        Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion(Id_DetallePresentacionProduccion, Id_Produccion, Id_Formula, No_Batch, Libras_Batch, Fecha_Produccion) VALUES (@p0, @p0, @p0, 'B1', 500, '2026-01-01')", u)
        Ui.Exec("INSERT INTO Detalle_PresentacionesPiezas(Id_PresentacionProduccion, PiezasEnviadas, Presentacion, Fecha) VALUES (@p0, 5, '10 LIBRAS', '2026-01-01')", u)
        ' The mixer lot row links production detail u to avocado lot "LA"+u, and the reception of
        ' that lot is flagged Organico = 1. This is the chain the printed type has to follow back
        ' from the stock.
        Ui.Exec("INSERT INTO LotesAguacateMezcladora(id_DetallePresentacionProduccion, Id_Bin, LoteUsado, Libras) VALUES (@p0, @p0, @p1, 500)", u, "LA" & u)
        Ui.Exec("INSERT INTO Reciba(Id_Proveedor_REC, Lote_REC, Fecha_Reciba_REC, Organico) VALUES (0, @p0, '2026-01-01', 1)", "LA" & u)
        Ui.Exec("INSERT INTO Envazado_Lotes(Id_PresentacionProduccion) VALUES (@p0)", u)
        Dim organico = StockDesecho("LO" & u, 5)
        ' The organic stock gets the packing row's id, read as MAX(Id_Envasado) of production u.
        ' The conventional stock is left without a packing id.
        Ui.Exec("UPDATE Piezas_Desecho SET Id_Envasado = (SELECT MAX(Id_Envasado) FROM Envazado_Lotes where Id_PresentacionProduccion = @p0) where Id_Desecho = @p1", u, organico)
        Dim s = NuevaSalidaDesecho()
        Try
            s.BtnGuardar.PerformClick()
            EligeStock(s, convencional, "LC" & u, 5, 1) : s.BtnAgregar.PerformClick()
            ' Nuevo after the conventional line starts a second exit, saved with destination
            ' OTROS. That exit takes the organic line and is the one printed.
            s.BtnNuevo.PerformClick()
            s.CmbDestino.Text = "OTROS"
            s.BtnGuardar.PerformClick()
            EligeStock(s, organico, "LO" & u, 5, 2) : s.BtnAgregar.PerformClick()
            Dim hoja = ImprimeSalida(s, "SALIDA DE DESECHO")
            ' Celdas finds the first row with a cell exactly "FOLIO:", and the folio must be in
            ' cell 13 of that row.
            Assert.Equal(CInt(s.TxtFolio.Text), CInt(Celdas(hoja, "FOLIO:")(13)))
            ' The type goes in G of the row above the column headers (its label is lost in the merge).
            Dim filas = hoja.Split(CChar(vbLf)).Select(Function(l) l.TrimEnd(CChar(vbCr)).Split(CChar(vbTab))).ToList()
            ' FindIndex returns the index of the column-header row, and the row above it must read
            ' "Organico" in cell 6 (column G). If no row held "Fecha de Salida", the index would
            ' be -2 and the lookup would throw.
            Assert.Equal("Organico", filas(filas.FindIndex(Function(c) c.Contains("Fecha de Salida")) - 1)(6))
        Finally
            s.Close()
            F.FrmListadoSalidaPT.Close()
        End Try
    End Sub

    ' Leftover pieces put aside at palletizing, with no packing record to trace them to a reception.
    <Fact>
    Public Sub SalidaPT_ImprimeSobrantesSinRecepcionRastreable()
        Ui.Watch()
        Dim lote = "LS" & Unico()
        ' The leftover stock row holds 6 pieces and 60 lb, all still unused, in Piezas_Sobrantes
        ' rather than Piezas_Desecho. Its id is read back by lot.
        Ui.Exec("INSERT INTO Piezas_Sobrantes(Codigo_Presentacion, Lote, Presentacion, Piezas, Libras, Piezas_Sobrantes, Libras_Sobrantes) VALUES ('F-PRUEBA', @p0, '10 LIBRAS', 6, 60, 6, 60)", lote)
        Dim id = CInt(Ui.Scalar("SELECT MAX(Id_PiezasSobrantes) FROM Piezas_Sobrantes where Lote = @p0", lote))
        Dim s = NuevaSalidaDesecho("SALIDA PIEZAS SOBRANTES")
        Try
            s.BtnGuardar.PerformClick()
            ' EligeStock serves this table too: the leftovers id goes to Modulo.folio, and 4 of
            ' the 6 pieces of 10 lb are taken.
            EligeStock(s, id, lote, 6, 4) : s.BtnAgregar.PerformClick()
            Dim fila = Celdas(ImprimeSalida(s, "SALIDA DE PIEZAS SOBRANTES"), lote)
            Assert.Equal({"F-PRUEBA", "4", "40"}, {fila(0), fila(8), fila(9)})
        Finally
            s.Close()
            F.FrmListadoSalidaPT.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Pedidos_GuardaEncabezadoYRechazaVacioYDuplicado()
        Ui.Watch()
        Dim u = Unico()
        Ui.Exec("INSERT INTO Catalogo_Clientes(Nombre_Cliente, RFC) VALUES (@p0, 'XAXX010101000')", "CLIENTE " & u)
        Dim lista = F.FrmListadoPedidos
        lista.Show()
        lista.BtnNuevo.PerformClick()
        Dim p = F.FrmPedidos
        Try
            ' The proposed folio is the stored Folio_Pedidos plus one, read before anything is
            ' saved.
            Dim folio = CInt(p.LblFolio.Text)
            Assert.Equal(CInt(Ui.Scalar("SELECT Folio_Pedidos FROM Folios")) + 1, folio)
            Assert.Equal({"PIEZAS", "CAJAS", "LIBRAS"}, p.ComboUnidad.Items.Cast(Of String).ToArray())

            ' Saving with no client, process type or order number is refused. This screen's
            ' message ends with a period, unlike the other missing-data messages checked in this
            ' file.
            p.BtnGuardar.PerformClick()
            Assert.Equal(" Falta Informacion, favor de verificar.", Ui.Messages.Last())

            p.TxtCliente.Text = "CLIENTE " & u
            p.RadioButtonProduccion.Checked = True
            p.txtNumPedido.Text = "PED-" & u
            p.BtnGuardar.PerformClick()
            ' The production radio button is stored as Tipo_Proceso "PRODUCCION", and the header's
            ' Id_Pedido is the folio shown on the form.
            Assert.Equal("PRODUCCION", Ui.Scalar("SELECT Tipo_Proceso FROM Pedidos where Id_Pedido = @p0 and Num_Pedido = @p1", folio, "PED-" & u))
            ' The save advances Folios to the folio just used, so the following Nuevo proposes
            ' folio + 1.
            Assert.Equal(folio, CInt(Ui.Scalar("SELECT Folio_Pedidos FROM Folios")))
            Assert.Equal("INCOMPLETO", p.lblEstatus.Text)

            p.BtnNuevo.PerformClick()
            Assert.Equal(folio + 1, CInt(p.LblFolio.Text))
            p.TxtCliente.Text = "CLIENTE " & u
            ' The second order uses the other process type but the same order number. A different
            ' process type does not get past the duplicate-number check.
            p.RadioButtonID.Checked = True
            p.txtNumPedido.Text = "PED-" & u
            p.BtnGuardar.PerformClick()
            Assert.StartsWith("El No. de Pedido ya se capturó", Ui.Messages.Last())
        Finally
            p.Close()
            lista.Close()
        End Try
    End Sub

    ''' <summary>Opens FrmPedidos from its list, saves the header of an order for a new catalog client
    ''' ("CLIENTE u", order number "PED-u") and runs work on it while it is shown.</summary>
    Private Shared Sub NuevoPedido(u As Integer, work As Action(Of GalbeRen.FrmPedidos))
        ' The client is inserted with an empty RFC, which is enough for the order header to be
        ' saved.
        Ui.Exec("INSERT INTO Catalogo_Clientes(Nombre_Cliente, RFC) VALUES (@p0, '')", "CLIENTE " & u)
        Dim lista = F.FrmListadoPedidos
        lista.Show()
        lista.BtnNuevo.PerformClick()
        Dim p = F.FrmPedidos
        Try
            p.TxtCliente.Text = "CLIENTE " & u
            p.RadioButtonProduccion.Checked = True
            p.txtNumPedido.Text = "PED-" & u
            ' The header is saved before work runs, so work finds an order with its folio in
            ' LblFolio to add lines to. The form and the list are closed afterwards, even when
            ' work fails an assertion.
            p.BtnGuardar.PerformClick()
            work(p)
        Finally
            p.Close()
            lista.Close()
        End Try
    End Sub

    ''' <summary>A catalog presentation codigo, "PULPA " & codigo, of one unit (Id_UnidadMedida unidad) a piece,
    ''' 12 pieces a box and 50 boxes a pallet, of formula u.</summary>
    Private Shared Sub PresentacionDePedido(codigo As String, unidad As Integer, u As Integer)
        ' Each call inserts one presentation: Descripcion "PULPA " + codigo, 12 pieces a box, 50
        ' boxes a pallet, Cantidad 1, Id_Paquete u. Tests pass 1002 for pound presentations and 2
        ' for the KILOGRAMOS one, as their comments say.
        Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 12, 50, 1, @p1, @p2, @p3)", "PULPA " & codigo, unidad, u, codigo)
    End Sub

    ''' <summary>Adds to the order shown in p a line of cantidad unidad of a presentation made by PresentacionDePedido.</summary>
    Private Shared Sub AgregaLinea(p As GalbeRen.FrmPedidos, codigo As String, cantidad As String, unidad As String)
        p.TxtCodigo.Text = codigo
        p.TxtProducto.Text = "PULPA " & codigo
        p.TxtCantidad.Text = cantidad
        p.ComboUnidad.SelectedItem = unidad
        ' ComboUnidad is set by item text, one of "PIEZAS", "CAJAS" or "LIBRAS". cantidad is
        ' passed as text, the way a user types it.
        p.BtnAgregar.PerformClick()
    End Sub

    <Fact>
    Public Sub Pedidos_ClienteFueraDelCatalogoNoTomaElClienteAnterior()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        NuevoPedido(u, Sub(p)
                           ' The catalog client's id is read once and reused for the edit checks
                           ' below.
                           Dim cliente = CInt(Ui.Scalar("SELECT Id_Cliente FROM Catalogo_Clientes where Nombre_Cliente = @p0", "CLIENTE " & u))
                           Assert.Equal(cliente, CInt(Ui.Scalar("SELECT Id_Cliente FROM Pedidos where Num_Pedido = @p0", "PED-" & u)))
                           ' The next order is for a name typed by hand that the catalog lacks: it is saved, under no client.
                           p.BtnNuevo.PerformClick()
                           ' Nuevo gives the second order its own folio, read before the save so
                           ' its row can be found by Id_Pedido and number.
                           Dim folio = CInt(p.LblFolio.Text)
                           p.TxtCliente.Text = "MOSTRADOR " & u
                           p.RadioButtonProduccion.Checked = True
                           p.txtNumPedido.Text = "PEDM-" & u
                           p.BtnGuardar.PerformClick()
                           ' A hand-typed name that the catalog lacks is saved with Id_Cliente 0.
                           Assert.Equal(0, CInt(Ui.Scalar("SELECT Id_Cliente FROM Pedidos where Id_Pedido = @p0 and Num_Pedido = @p1", folio, "PEDM-" & u)))
                           ' Editing: a catalog client is stored, then a name the catalog lacks stores no client, not the earlier one.
                           p.TxtCliente.Text = "CLIENTE " & u
                           p.BtnEditar.PerformClick()
                           Assert.Equal(cliente, CInt(Ui.Scalar("SELECT Id_Cliente FROM Pedidos where Id_Pedido = @p0", folio)))
                           p.TxtCliente.Text = "MOSTRADOR " & u
                           p.BtnEditar.PerformClick()
                           Assert.Equal(0, CInt(Ui.Scalar("SELECT Id_Cliente FROM Pedidos where Id_Pedido = @p0", folio)))
                           Assert.Equal("Informacion Actualizada", Ui.Messages.Last())
                       End Sub)
    End Sub

    Private Shared Function Transportista(u As Integer) As String
        ' Seeds a carrier with one driver and one truck, all tied to the carrier's
        ' Id_Transportista (read back with MAX for the company name), and returns the company
        ' name. The manifest tests type the matching "CHOFER "+u and "T"+u into the driver and
        ' truck boxes.
        Dim empresa = "TRANSPORTES " & u
        Ui.Exec("INSERT INTO Catalogo_Transportistas(Empresa, Nombre, Ciudad, Estado) VALUES (@p0, 'CONTACTO', 'URUAPAN', 'MICHOACAN')", empresa)
        Dim idt = Ui.Scalar("SELECT MAX(Id_Transportista) FROM Catalogo_Transportistas where Empresa = @p0", empresa)
        Ui.Exec("INSERT INTO Catalogo_Choferes(Nombre_Chofer, Telefono, Empresa_Chofer, Id_Transportista) VALUES (@p0, '', @p1, @p2)", "CHOFER " & u, empresa, idt)
        Ui.Exec("INSERT INTO Catalogo_Transporte(No_Tractor, Tipo_Camion, Placas_Tractor, Id_Transportista) VALUES (@p0, 'TORTON', 'ABC', @p1)", "T" & u, idt)
        Return empresa
    End Function

    <Fact>
    Public Sub Manifiestos_GuardaEditaLlegadaYElimina()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        Dim empresa = Transportista(u)
        Ui.Exec("INSERT INTO Catalogo_Clientes(Nombre_Cliente, RFC) VALUES (@p0, '')", "CLIENTE " & u)
        Dim lista = F.FrmListadoManifiestos
        lista.Show()
        Try
            ' Nuevo opens the manifest modally: the job runs while it is shown.
            Ui.InDialog(Of GalbeRen.FrmManifiestos)(AddressOf lista.BtnNuevo.PerformClick, Sub(m)
            ' The first Guardar, with nothing filled, is refused.
            m.BtnGuardar.PerformClick()
            Assert.Equal("Hacen falta datos obligatorios. Favor de verificar.", Ui.Messages.Last())

            ' LblFolio shows the manifest's Id_Manifiesto, which is used below to find its row.
            Dim folio = m.LblFolio.Text
            m.TxtCliente.Text = "CLIENTE " & u
            m.TxtTransportista.Text = empresa
            m.CmbChofer.Text = "CHOFER " & u
            m.CmbNoEconomico.Text = "T" & u
            m.TxtFactura.Text = "FAC" & u
            ' Each of the five temperature and load boxes gets 3.5.
            For Each t In {m.TxtTemperaturaCProgramada, m.TxtCargaAlcanzada, m.TxtTempInical, m.TxtTempMedia, m.TxtTempFinal}
                t.Text = "3.5"
            Next
            m.CmbPais.Text = "USA"
            m.BtnGuardar.PerformClick()
            Assert.Contains("Registros Satisfactorio", Ui.Messages)
            Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Manifiestos where Id_Manifiesto = @p0 and Factura = @p1", folio, "FAC" & u)))

            ' Guardar is re-enabled here so it can be pressed again on the same folio; that save
            ' is refused as a duplicate.
            m.BtnGuardar.Enabled = True
            m.BtnGuardar.PerformClick()
            Assert.Equal("No es posible duplicar Registro", Ui.Messages.Last())

            ' Editar must store the new arrival date and observations and keep the client id taken
            ' from the catalog name.
            m.DTFechaLlegada.Value = New Date(2026, 3, 4)
            m.TxtObservaciones.Text = "EDITADO"
            m.BtnEditar.PerformClick()
            Assert.Equal("Informacion Actualizada", Ui.Messages.Last())
            Assert.Equal(New Date(2026, 3, 4), CDate(Ui.Scalar("SELECT Fecha_Llegada FROM Manifiestos where Id_Manifiesto = @p0", folio)))
            Assert.Equal("EDITADO", Ui.Scalar("SELECT Observaciones FROM Manifiestos where Id_Manifiesto = @p0", folio))
            Assert.Equal(CInt(Ui.Scalar("SELECT Id_Cliente FROM Catalogo_Clientes where Nombre_Cliente = @p0", "CLIENTE " & u)), CInt(Ui.Scalar("SELECT Id_Cliente FROM Manifiestos where Id_Manifiesto = @p0", folio)))

            ' Eliminar deletes the row. A second Eliminar then finds nothing selected and says so.
            m.BtnEliminar.PerformClick()
            Assert.Equal("Registro Eliminado", Ui.Messages.Last())
            Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Manifiestos where Id_Manifiesto = @p0", folio)))
            m.BtnEliminar.PerformClick()
            Assert.Equal("No se ha seleccionado registro para eliminar", Ui.Messages.Last())
            End Sub)
        Finally
            lista.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SalidaPorDesecho_SeAbreDesdeSuListadoGuardaYSeReabre()
        Ui.Watch()
        Dim folio = Unico()
        Dim lista = F.FrmListadoSalidaPorDesecho
        lista.Show()
        Dim d = F.FrmSalidaPorDesecho
        Ui.InDialog(d, AddressOf lista.BtnNuevo.PerformClick,
                    Sub()
                        ' The folio is typed as the unique number, and the header must be found by
                        ' that folio together with the concept 'MUESTRAS I+D'.
                        d.TxtFolio.Text = folio
                        d.CmbTSalida.Text = "MUESTRAS I+D"
                        d.TxtObservaciones.Text = "PRUEBA"
                        d.BtnGuardar.PerformClick()
                        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM SalidaPorDesecho where Folio = @p0 and Concepto_Salida = 'MUESTRAS I+D'", folio)))
                        ' Guardar is re-enabled to try the same folio again, and that save is
                        ' refused.
                        d.BtnGuardar.Enabled = True
                        d.BtnGuardar.PerformClick()
                        Assert.Equal("No Folio ya existe, favor de verificar", Ui.Messages.Last())
                    End Sub)
        Try
            ' After the dialog closes, the listing must hold exactly one row for the folio (Single
            ' throws on none or on several), with the concept in cell 2.
            Dim fila = lista.Datos_Manifiesto.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells(0).Value) = folio)
            Assert.Equal("MUESTRAS I+D", fila.Cells(2).Value)
            lista.Datos_Manifiesto.CurrentCell = fila.Cells(0)
            Dim abierta = F.FrmSalidaPorDesecho
            ' The listing's double-click handler is raised with no event arguments. The reopened
            ' form must show the saved folio and observations and have Guardar disabled.
            Ui.InDialog(abierta, Sub() Raise(lista, "Datos_Manifiesto_DoubleClick"),
                        Sub()
                            Assert.Equal(CStr(folio), abierta.TxtFolio.Text)
                            Assert.Equal("PRUEBA", abierta.TxtObservaciones.Text)
                            Assert.False(abierta.BtnGuardar.Enabled)
                        End Sub)
        Finally
            lista.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SalidaPorDesecho_EliminarNoBorraMovimientosDeOtrosModulos()
        Ui.Watch(DialogResult.OK)
        Dim folio = Unico()
        ' A movement belonging to another module, Operacion 'SALIDAMANIFIESTO' with Referencia
        ' equal to the folio, is seeded before an exit with the same folio is saved and deleted.
        Ui.Exec("INSERT INTO Movimientos_Inventario(Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, Tipo_operacion, Estatus, Almacen) VALUES ('2026-01-01', 'SALIDAMANIFIESTO', @p0, 1, 'OTRO', -1, 0, 'SALIDAXMANIFIESTO', 'ACTIVO', 'PT')", folio)
        Dim lista = F.FrmListadoSalidaPorDesecho
        lista.Show()
        Dim d = F.FrmSalidaPorDesecho
        Try
            Ui.InDialog(d, AddressOf lista.BtnNuevo.PerformClick,
                        Sub()
                            d.TxtFolio.Text = folio
                            d.CmbTSalida.Text = "SALIDAS POR MERMA"
                            d.BtnGuardar.PerformClick()
                            d.BtnEliminar.PerformClick()
                        End Sub)
            Assert.Equal("Registro Eliminado", Ui.Messages.Last())
            Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM SalidaPorDesecho where Folio = @p0", folio)))
            ' The deletion removes the exit header, yet the other module's movement with the same
            ' Referencia must remain.
            Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Movimientos_Inventario where Referencia = @p0", folio)))
        Finally
            lista.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Transportistas_AltaDeEmpresaYBajaDeCamion()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        Dim t = F.FrmTransportistas
        t.Show()
        Try
            ' Guardar on the empty form answers with the duplicate-record message, not a
            ' missing-data one, and the test pins that text.
            t.BtnGuardar.PerformClick()
            Assert.Equal("Esta intentado duplicar un registro", Ui.Messages.Last())

            t.TxtEmpresa.Text = "FLETES " & u
            t.TxtContacto.Text = "JUAN"
            t.TxtDomicilio.Text = "CONOCIDO"
            t.TxtCiudad.Text = "URUAPAN"
            ' The state is chosen by its index in CmbEstado.
            t.CmbEstado.SelectedIndex = 15
            t.BtnGuardar.PerformClick()
            ' The new carrier is found by company name, and its grid row by the id in cell 0. The
            ' cell-click handler is raised on column 1 so that the truck added next is tied to
            ' this carrier, as the count by Id_Transportista checks.
            Dim id = CInt(Ui.Scalar("SELECT Id_Transportista FROM Catalogo_Transportistas where Empresa = @p0", "FLETES " & u))
            Dim fila = t.Datos_Transportistas.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells(0).Value) = id)
            t.Datos_Transportistas.CurrentCell = fila.Cells(1)
            Raise(t, "Datos_Transportistas_CellClick", New DataGridViewCellEventArgs(1, fila.Index))

            t.TxtTractor.Text = "TR" & u
            t.AgregarTransporte.PerformClick()
            Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Transporte where Id_Transportista = @p0", id)))
            ' The carrier is clicked again before the deletion. The truck grid's first row is then
            ' made current, and Button1 deletes it, leaving no truck in the table or in the grid.
            t.Datos_Transportistas.CurrentCell = fila.Cells(1)
            Raise(t, "Datos_Transportistas_CellClick", New DataGridViewCellEventArgs(1, fila.Index))
            t.Datos_Transportes.CurrentCell = t.Datos_Transportes.Rows(0).Cells(1)
            t.Button1.PerformClick()
            Assert.Equal("Registro Eliminado", Ui.Messages.Last())
            Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Transporte where Id_Transportista = @p0", id)))
            Assert.Equal(0, t.Datos_Transportes.RowCount)
        Finally
            t.Close()
        End Try
    End Sub
    ''' <summary>Opens FrmManifiestos from its list, saves a header for a new client and carrier and runs work on
    ''' it while it is shown (Nuevo opens it modally).</summary>
    Private Shared Sub NuevoManifiesto(u As Integer, work As Action(Of GalbeRen.FrmManifiestos))
        ' Fills the same header fields as Manifiestos_GuardaEditaLlegadaYElimina and runs work
        ' after Guardar, inside the modal dialog. FrmListadoManifiestos stays open after this
        ' returns, and every caller closes it in its own Finally.
        Dim empresa = Transportista(u)
        Ui.Exec("INSERT INTO Catalogo_Clientes(Nombre_Cliente, RFC) VALUES (@p0, '')", "CLIENTE " & u)
        F.FrmListadoManifiestos.Show()
        Ui.InDialog(Of GalbeRen.FrmManifiestos)(AddressOf F.FrmListadoManifiestos.BtnNuevo.PerformClick, Sub(m)
        m.TxtCliente.Text = "CLIENTE " & u
        m.TxtTransportista.Text = empresa
        m.CmbChofer.Text = "CHOFER " & u
        m.CmbNoEconomico.Text = "T" & u
        m.TxtFactura.Text = "FAC" & u
        For Each t In {m.TxtTemperaturaCProgramada, m.TxtCargaAlcanzada, m.TxtTempInical, m.TxtTempMedia, m.TxtTempFinal}
            t.Text = "3.5"
        Next
        m.CmbPais.Text = "USA"
        m.BtnGuardar.PerformClick()
        work(m)
        End Sub)
    End Sub

    <Fact>
    Public Sub Manifiestos_EditarDesdeLaListaAbreElManifiestoConSusDatos()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        ' folio is filled from inside the dialog callback, after the save, and used once the
        ' dialog has closed.
        Dim folio = 0
        NuevoManifiesto(u, Sub(m) folio = CInt(m.LblFolio.Text))
        Dim lista = F.FrmListadoManifiestos
        Try
            lista.Datos_Manifiesto.CurrentCell = lista.Datos_Manifiesto.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = folio).Cells(0)
            Dim visto = ""
            ' visto joins the folio, the invoice, the driver, whether the arrival-date picker is
            ' enabled and the detail grid's column count. For folio 5 and u 34456789, the expected
            ' text is "5 FAC34456789 CHOFER 34456789 True 7".
            Ui.InDialog(Of GalbeRen.FrmManifiestos)(AddressOf lista.BtnEditar.PerformClick,
                Sub(m) visto = CInt(m.LblFolio.Text) & " " & m.TxtFactura.Text & " " & m.CmbChofer.Text & " " & m.DTFechaLlegada.Enabled & " " & m.Detalle_Manifiesto.ColumnCount)
            Assert.Equal(folio & " FAC" & u & " CHOFER " & u & " True 7", visto)
        Finally
            lista.Close()
        End Try
    End Sub

    ' An incomplete end date and Enter in the manifest list is reported, not thrown out of the key handler.
    <Fact>
    Public Sub Manifiestos_FechaIncompletaYEnterSeAvisa()
        Ui.Watch()
        Dim lista = F.FrmListadoManifiestos
        lista.Show()
        Try
            ' "15" is not a complete date for the end-date mask.
            EnterEnFechaFin(lista.MaskFfin, "15")
            Assert.Contains("Fecha no válida", Ui.Messages)
        Finally
            lista.Close()
        End Try
    End Sub

    ' A reason picked in the shipments layout is saved when its cell is left, and the list is rebuilt.
    <Fact>
    Public Sub Manifiestos_MotivoElegidoEnEmbarquesSeGuarda()
        Ui.Watch()
        Dim u = Unico()
        ' The manifest is seeded directly, with today as both shipment and arrival date and
        ' container "C"+u. The row is removed again in Finally.
        Ui.Exec("INSERT INTO Manifiestos(Id_Manifiesto, Fecha_Embarque, Fecha_Llegada, No_Contenedor) VALUES (@p0, @p1, @p1, @p2)", u, Today, "C" & u)
        Dim lista = F.FrmListadoManifiestos
        lista.Show()
        Try
            Dim g = lista.Datos_Manifiesto
            lista.BtnVerEmbarques.PerformClick()
            ' fila is a function, not a value: the grid is rebuilt after the reason is saved, so
            ' the row is looked up again each time, by the container in cell 2 of the shipments
            ' layout.
            Dim fila = Function() g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = "C" & u)
            ' Clicks on the MOTIVO cell (the second opens its list), then one on the row's date.
            Dim clic = Sub(columna As Integer)
                           ' The cell's display rectangle gives a point 5 pixels inside its
                           ' top-left corner, and mouse down and up are raised on the grid at that
                           ' point.
                           Dim c = g.GetCellDisplayRectangle(columna, fila().Index, False)
                           Dim m As New MouseEventArgs(MouseButtons.Left, 1, c.X + 5, c.Y + 5, 0)
                           Ui.Raise(g, "OnMouseDown", m)
                           Ui.Raise(g, "OnMouseUp", m)
                           Ui.Pump()
                       End Sub
            clic(6)
            clic(6)
            ' The combo opened by the second click takes the reason. The click on column 1 then
            ' leaves the cell, which is when the reason is saved.
            DirectCast(g.EditingControl, ComboBox).SelectedItem = "Fuera de Horario"
            clic(1)
            ' The reason must be stored in Manifiestos.Motivo and shown in cell 6 of the rebuilt
            ' row.
            Assert.Equal("Fuera de Horario", Ui.Scalar("SELECT Motivo FROM Manifiestos where Id_Manifiesto = @p0", u))
            Assert.Equal("Fuera de Horario", CStr(fila().Cells(6).Value))
            ' Exportar reads the manifest layout's columns, which the shipments layout lacks.
            lista.BtnExcel.PerformClick()
            Assert.DoesNotContain("Reporte generado exitosamente", Ui.Messages)
            ' Back in the manifest layout, a cell typed over is not saved as a delay or reason.
            lista.BtnVerEmbarques.PerformClick()
            ' In the manifest layout, the row is found by Id_Manifiesto in cell 0. Typing "X" into
            ' cell 2 must end the edit without error and keep the typed value in the grid.
            g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = u).Cells(2)
            g.BeginEdit(True)
            g.EditingControl.Text = "X"
            Assert.True(g.EndEdit())
            Assert.Equal("X", CStr(g.CurrentCell.Value))
        Finally
            lista.Close()
            Ui.Exec("DELETE FROM Manifiestos WHERE Id_Manifiesto = @p0", u)
        End Try
    End Sub

    ''' <summary>A complete pallet, not yet shipped, of a new order P+u; returns its number.</summary>
    Private Shared Function PalletDePedido(u As Integer) As Integer
        ' Mod binds tighter than +, so the pallet number lies in 90000..99998. For u = 34456789,
        ' 34456789 Mod 9999 = 235, giving pallet 90235. Two values of u that differ by a multiple
        ' of 9999 share a pallet number.
        Dim pallet = 90000 + u Mod 9999
        ' Order u has number "P"+u and status COMPLETO. The pallet is COMPLETO and 'SIN ENVIAR',
        ' tied to that order, with internal number INT1.
        Ui.Exec("INSERT INTO Pedidos(Id_Pedido, Id_Cliente, Fecha_Pedido, Num_Pedido, Estatus) VALUES (@p0, 0, '2026-01-01', @p1, 'COMPLETO')", u, "P" & u)
        Ui.Exec("INSERT INTO Pallets_Lote(No_Pallet, Fecha_Pallet, Estado_Pallet, Estado_Envio, Id_Pedido, NoPalletInterno, Formula) VALUES (@p0, '2026-01-01', 'COMPLETO', 'SIN ENVIAR', @p1, 'INT1', '')", pallet, u)
        Return pallet
    End Function

    <Fact>
    Public Sub Manifiestos_AgregaPalletImprimeListaDeEmpaqueYQuitaPallet()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        Dim pallet = PalletDePedido(u)
        ' Presentation "C"+u packs 12 a box, and the pallet gets one box row: box 3, lot "L"+u, 36
        ' pieces.
        Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Codigo_Presentacion) VALUES (@p0, 12, 50, 10, 1002, @p1)", "GUACAMOLE " & u, "C" & u)
        Ui.Exec("INSERT INTO Cajas_Pallet(No_Caja, Id_Pallet, Lote, Codigo_Presentacion, Piezas_Requeridas, No_Piezas, Caja_Combinada) VALUES (3, @p0, @p1, @p2, 12, 36, 'NO')", pallet, "L" & u, "C" & u)
        Dim r = F.FrmReporteManifiesto
        Try
            NuevoManifiesto(u, Sub(m)
            Dim folio = CInt(m.LblFolio.Text)
            ' The TAG combo item is chosen by the pallet number it starts with, and Single
            ' requires exactly one such item.
            m.CmbTAG.SelectedItem = m.CmbTAG.Items.Cast(Of String).Single(Function(t) t.StartsWith(CStr(pallet)))
            ' Agregar_Pallet must mark the pallet ENVIADO, store a detail line carrying the
            ' pallet's order u, and show 1 in the pallet counter.
            m.Agregar_Pallet.PerformClick()
            Assert.Equal("ENVIADO", Ui.Scalar("SELECT Estado_Envio FROM Pallets_Lote where No_Pallet = @p0", pallet))
            Assert.Equal(u, CInt(Ui.Scalar("SELECT Id_Pedido FROM Detalle_Manifiesto where Id_Manifiesto = @p0 and Id_Pallet = @p1", folio, pallet)))
            Assert.Equal("1", m.LblNumPallets.Text)

            ' The packing list takes Modulo.Reporte and Modulo.folio, plus the manifest number in
            ' TxtLote, the same three inputs ImprimeReporte sets.
            GalbeRen.Modulo.Reporte = "LISTA DE EMPAQUE"
            GalbeRen.Modulo.folio = folio
            r.Show()
            r.TxtLote.Text = folio
            r.BtnAceptar.PerformClick()
            Dim hoja = Ui.ExcelSheet("LISTA DE EMPAQUE")
            Assert.Contains("GUACAMOLE " & u, hoja)
            ' The row for lot "L"+u must show 36 pieces and then 3 boxes, separated by tabs.
            Assert.Matches("L" & u & "\t+36\t+3\b", hoja)

            ' Removing the pallet needs a current cell in the manifest's detail grid. Afterwards
            ' the pallet is 'SIN ENVIAR' again and the manifest has no detail lines.
            m.Detalle_Manifiesto.CurrentCell = m.Detalle_Manifiesto.Rows(0).Cells(1)
            m.Eliminar_Pallet.PerformClick()
            Assert.Equal("SIN ENVIAR", Ui.Scalar("SELECT Estado_Envio FROM Pallets_Lote where No_Pallet = @p0", pallet))
            Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Manifiesto where Id_Manifiesto = @p0", folio)))
            End Sub)
        Finally
            r.Close()
            F.FrmListadoManifiestos.Close()
        End Try
    End Sub

    ''' <summary>A box of the pallet with its piece lines (lot, presentation, pieces).</summary>
    Private Shared Sub CajaConPiezas(pallet As Integer, cajas As Integer, lote As String, codigo As String, combinada As String, ParamArray piezas() As Object)
        ' piezas is read in triples (lot, presentation code, pieces), one Piezas_Cajas row per
        ' triple. A length that is not a multiple of 3 raises IndexOutOfRangeException, and no
        ' triples leave a box with no piece rows. cajas is stored as No_Caja, the number of boxes
        ' the row counts.
        Ui.Exec("INSERT INTO Cajas_Pallet(No_Caja, Id_Pallet, Lote, Codigo_Presentacion, Fecha_Caducidad, Piezas_Requeridas, Caja_Combinada) VALUES (@p0, @p1, @p2, @p3, '2026-06-30', 12, @p4)", cajas, pallet, lote, codigo, combinada)
        ' The box's id is taken as the highest Id_CajaPallet of the pallet, and the piece rows
        ' reference it.
        Dim id = Ui.Scalar("SELECT MAX(Id_CajaPallet) FROM Cajas_Pallet where Id_Pallet = @p0", pallet)
        For i = 0 To piezas.Length - 1 Step 3
            Ui.Exec("INSERT INTO Piezas_Cajas(Id_CajasPallet, Id_Pallet, Lote, Codigo_Presentacion, No_Piezas) VALUES (@p0, @p1, @p2, @p3, @p4)", id, pallet, piezas(i), piezas(i + 1), piezas(i + 2))
        Next
    End Sub

    ' A product and lot in plain boxes and in two mixed boxes prints once in the packing list.
    <Fact>
    Public Sub ListaDeEmpaque_LoteEnDosCajasCombinadasSeImprimeUnaVez()
        Ui.Watch()
        Dim u = Unico()
        Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Codigo_Presentacion) VALUES (@p0, 12, 50, 10, 1002, @p1)", "GUACAMOLE " & u, "C" & u)
        ' The plain row of 2 boxes has no piece rows. Each mixed box ('SI') has one piece line of
        ' 6 pieces of the same lot and code.
        CajaConPiezas(u, 2, "K" & u, "C" & u, "NO")
        For Each caja In {1, 2}
            CajaConPiezas(u, 1, "K" & u, "C" & u, "SI", "K" & u, "C" & u, 6)
        Next
        ' The pallet number is u itself, with no Pallets_Lote row. No_Pedido is then set to "P"+u
        ' directly in the manifest.
        ManifiestoConPallets(u, u)
        Ui.Exec("UPDATE Manifiestos SET No_Pedido = @p1 WHERE Id_Manifiesto = @p0", u, "P" & u)
        Dim hoja = ImprimeReporte("LISTA DE EMPAQUE", u, "LISTA DE EMPAQUE")
        ' Two plain boxes of 12 pieces and 6 pieces in each mixed box: 36 pieces in 4 boxes.
        Assert.Single(hoja.Split(CChar(vbLf)), Function(l) l.Contains("K" & u & vbTab))
        ' Both the lot row and the totals row must read 36 pieces and 4 boxes.
        Assert.Matches("K" & u & "\t+36\t+4\b", hoja)
        Assert.Matches("Totales:\t+36\t+4\b", hoja)
    End Sub

    ' A mixed box of seven lots lists all of them, past 100 characters, in the Lotes cell.
    <Fact>
    Public Sub ListaDeEmpaque_CajaCombinadaDeSieteLotesLosListaTodos()
        Ui.Watch()
        Dim u = Unico()
        Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Codigo_Presentacion) VALUES (@p0, 12, 50, 10, 1002, @p1)", "GUACAMOLE " & u, "C" & u)
        CajaConPiezas(u, 2, "K" & u, "C" & u, "NO")
        ' Seven triples of 2 pieces each, for lots A, B, D, E, F, G and K, each with u appended.
        CajaConPiezas(u, 1, "K" & u, "C" & u, "SI", "A" & u, "C" & u, 2, "B" & u, "C" & u, 2, "D" & u, "C" & u, 2, "E" & u, "C" & u, 2,
                      "F" & u, "C" & u, 2, "G" & u, "C" & u, 2, "K" & u, "C" & u, 2)
        ManifiestoConPallets(u, u)
        Ui.Exec("UPDATE Manifiestos SET No_Pedido = @p1 WHERE Id_Manifiesto = @p0", u, "P" & u)
        Dim hoja = ImprimeReporte("LISTA DE EMPAQUE", u, "LISTA DE EMPAQUE")
        ' The expected Lotes text joins "lot / 2 pzas" entries with single spaces. With an 8-digit
        ' u each entry is 18 characters, so the seven entries reach 132 characters.
        Assert.Contains(String.Join(" ", "ABDEFGK".Select(Function(l) l & u & " / 2 pzas")), hoja)
    End Sub

    ' The printed manifest: a MIX box's count goes in "# de Cajas" (H) and its rows keep "NO" in
    ' "Caja Combinada" (M); a lot in two combined boxes is marked SI.
    <Fact>
    Public Sub Manifiestos_ImprimeCajaMixYCajasCombinadasEnSusColumnas()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        Dim pallet = PalletDePedido(u)
        For Each p In {"C", "D"}
            ' Two presentations, "C"+u and "D"+u, each 12 a box with a gross box weight of 2.
            Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Codigo_Presentacion, PesoBruto_Cajas) VALUES (@p0, 12, 50, 10, 1002, @p1, 2)", p & "GUACAMOLE " & u, p & u)
        Next
        ' The MIX box row counts 2 boxes and holds two lines: 5 pieces of "M"+u as C and 3 pieces
        ' of "N"+u as D. Two single mixed boxes of lot "K"+u follow, with 6 pieces each.
        CajaConPiezas(pallet, 2, "M" & u, "MIX", "MIX", "M" & u, "C" & u, 5, "N" & u, "D" & u, 3)
        CajaConPiezas(pallet, 1, "K" & u, "C" & u, "SI", "K" & u, "C" & u, 6)
        CajaConPiezas(pallet, 1, "K" & u, "C" & u, "SI", "K" & u, "C" & u, 6)
        Try
            NuevoManifiesto(u, Sub(m)
            ' The pallet goes into the manifest, and BtnExcel prints it while the dialog is still
            ' open.
            m.CmbTAG.SelectedItem = m.CmbTAG.Items.Cast(Of String).Single(Function(t) t.StartsWith(CStr(pallet)))
            m.Agregar_Pallet.PerformClick()
            m.BtnExcel.PerformClick()
            End Sub)
            Dim filas = Ui.ExcelSheet("MANIFIESTO").Split(CChar(vbLf))
            ' fila finds the single printed line that starts with the lot and a tab, and splits it
            ' into cells.
            Dim fila = Function(lote As String) filas.Single(Function(l) l.StartsWith(lote & vbTab)).Split(CChar(vbTab))
            ' A to O: Lote (A:B), Caducidad, Producto (D:G), # de Cajas, # de Piezas, Peso Caja, Peso Tarima, Peso Total, Caja Combinada, Lotes (N:O).
            Assert.Equal({"CGUACAMOLE " & u, "2", "5", "NO"}, {fila("M" & u)(3), fila("M" & u)(7), fila("M" & u)(8), fila("M" & u)(12)})
            ' Only the first line of the MIX box carries its box count; the N line's column H is
            ' empty.
            Assert.Equal({"DGUACAMOLE " & u, "", "3", "NO"}, {fila("N" & u)(3), fila("N" & u)(7), fila("N" & u)(8), fila("N" & u)(12)})
            ' The two combined boxes of K print as 2 boxes, marked SI.
            Assert.Equal({"2", "SI"}, {fila("K" & u)(7), fila("K" & u)(12)})
        Finally
            F.FrmListadoManifiestos.Close()
        End Try
    End Sub

    ' A lot of a presentation counted in pieces prints no weight of the lot printed before it.
    <Fact>
    Public Sub Manifiestos_LoteEnPiezasNoRepiteElPesoDelLoteAnterior()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        Dim pallet = PalletDePedido(u)
        For Each pres In {({"L", "1002"}), ({"Z", "1"})}
            ' Two presentations with Cantidad 1 and a gross box weight of 2: "L"+u in unit 1002
            ' and "Z"+u in unit 1. Description and code are the same text, since @p0 is used
            ' twice. Each gets a row of 2 boxes with 24 pieces in its own lot.
            Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Codigo_Presentacion, PesoBruto_Cajas) VALUES (@p0, 12, 50, 1, @p1, @p0, 2)", pres(0) & u, CInt(pres(1)))
            Ui.Exec("INSERT INTO Cajas_Pallet(No_Caja, Id_Pallet, Lote, Codigo_Presentacion, Piezas_Requeridas, No_Piezas, Caja_Combinada, Fecha_Caducidad) VALUES (2, @p0, @p1, @p2, 12, 24, 'NO', '2026-06-01')", pallet, "LOTE" & pres(0) & u, pres(0) & u)
        Next
        Try
            NuevoManifiesto(u, Sub(m)
            m.CmbTAG.SelectedItem = m.CmbTAG.Items.Cast(Of String).Single(Function(t) t.StartsWith(CStr(pallet)))
            m.Agregar_Pallet.PerformClick()
            m.BtnExcel.PerformClick()
            End Sub)
            Dim filas = Ui.ExcelSheet("MANIFIESTO").Split(CChar(vbLf))
            ' Cell 11 is column L of the line that starts with the lot.
            Dim peso = Function(lote As String) filas.Single(Function(l) l.StartsWith(lote & vbTab)).Split(CChar(vbTab))(11)
            ' Column L, Peso Total: 24 one-pound pieces weigh 24 lb; the pieces of the other lot nothing.
            Assert.Equal({"24", "0"}, {peso("LOTEL" & u), peso("LOTEZ" & u)})
        Finally
            F.FrmListadoManifiestos.Close()
        End Try
    End Sub

    <Theory>
    <InlineData("MANIFIESTOCARGA")>
    <InlineData("INGREDIENTESMATERIALES")>
    Public Sub ReporteManifiesto_AceptarSinManifiestosEnElPeriodoNoEligeNada(reporte As String)
        Ui.Watch()
        GalbeRen.Modulo.Reporte = reporte
        Dim r = F.FrmReporteManifiesto
        r.Show()
        Try
            Ui.InDialog(Of GalbeRen.FrmListadoManifiestoReporte)(AddressOf r.BtnConsMaterial.PerformClick,
                Sub(l)
                    l.MaskFInicio.Text = "01/01/1990"
                    EnterEnFechaFin(l.MaskFfin, "31/01/1990")
                    Assert.Equal(0, l.Datos_Manifiesto.RowCount)
                    l.BtnAceptar.PerformClick()
                End Sub)
            Assert.Equal("", r.TxtLote.Text)
        Finally
            r.Close()
        End Try
    End Sub

    ''' <summary>Runs one of FrmReporteManifiesto's reports for a manifest (or order) as its list leaves it
    ''' chosen, and returns the sheet it printed.</summary>
    Private Shared Function ImprimeReporte(reporte As String, folio As Integer, hoja As String) As String
        ' Lets an Excel left by an earlier test write its sheets first, so the newest sheet is this report's.
        Ui.Pump(0)
        ' The report screen takes its kind from Modulo.Reporte and its manifest (or order) from
        ' Modulo.folio and TxtLote, all set before Aceptar.
        GalbeRen.Modulo.Reporte = reporte
        GalbeRen.Modulo.folio = folio
        Dim r = F.FrmReporteManifiesto
        r.Show()
        Try
            r.TxtLote.Text = CStr(folio)
            r.BtnAceptar.PerformClick()
            Ui.Pump()
            ' The sheet is read before Finally closes the form, and the form is closed also when
            ' reading the sheet fails.
            Return Ui.ExcelSheet(hoja)
        Finally
            r.Close()
        End Try
    End Function

    ''' <summary>The cells of the first printed row that has a cell equal to texto (in column columna, if given).</summary>
    Private Shared Function Celdas(hoja As String, texto As String, Optional columna As Integer = -1) As String()
        ' Each line is stripped of a trailing CR and split on tabs. Without columna, c.Contains is
        ' Enumerable.Contains on the cell array, so a cell must equal texto exactly rather than
        ' merely contain it. With columna, only that cell is compared, and shorter rows are
        ' skipped. First throws InvalidOperationException when no row matches.
        Return hoja.Split(CChar(vbLf)).Select(Function(l) l.TrimEnd(CChar(vbCr)).Split(CChar(vbTab))).First(Function(c) If(columna < 0, c.Contains(texto), c.Length > columna AndAlso c(columna) = texto))
    End Function

    Private Shared Sub ManifiestoConPallets(u As Integer, ParamArray pallets() As Integer)
        ' Manifest u gets invoice "FAC"+u, client "CLIENTE "+u and destination USA. One detail row
        ' per pallet follows, with temperature 2, pallet weight 40 and internal number
        ' "INT"+pallet.
        Ui.Exec("INSERT INTO Manifiestos(Id_Manifiesto, Fecha_Embarque, Transportista, Factura, Cliente, PaisDestino) VALUES (@p0, '2026-01-01', 'TRANSPORTES', @p1, @p2, 'USA')", u, "FAC" & u, "CLIENTE " & u)
        ' With no pallets, only the header exists. The pallet numbers need not have a Pallets_Lote
        ' row.
        For Each p In pallets
            Ui.Exec("INSERT INTO Detalle_Manifiesto(Id_Manifiesto, Id_Pallet, Temperatura, Marca, PesoTarima, PalletInterno) VALUES (@p0, @p1, 2, '', 40, @p2)", u, p, "INT" & p)
        Next
    End Sub

    ' Each line of a MIX box keeps "NO" in "Caja Combinada" (M); the crossed-out Lotes are N:O.
    <Fact>
    Public Sub ReporteManifiesto_CajaMixConservaElNoDeCadaLinea()
        Ui.Watch()
        Dim u = Unico()
        Dim pallet = PalletDePedido(u)
        For Each p In {"C", "D"}
            Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Codigo_Presentacion, PesoBruto_Cajas) VALUES (@p0, 12, 50, 10, 1002, @p1, 2)", p & "GUACAMOLE " & u, p & u)
        Next
        CajaConPiezas(pallet, 2, "M" & u, "MIX", "MIX", "M" & u, "C" & u, 5, "N" & u, "D" & u, 3)
        ' The MIX box sits directly on the pallet, and both of its lines must keep NO in cell 12
        ' (column M) when printed from the report screen.
        ManifiestoConPallets(u, pallet)
        Dim hoja = ImprimeReporte("MANIFIESTOCARGA", u, "MANIFIESTO")
        Assert.Equal({"NO", "NO"}, {Celdas(hoja, "M" & u, 0)(12), Celdas(hoja, "N" & u, 0)(12)})
    End Sub

    ' A manifest saved before any pallet is added still prints its header.
    <Fact>
    Public Sub ReporteManifiesto_ManifiestoSinPalletsSeImprime()
        Ui.Watch()
        Dim u = Unico()
        ' No pallets are passed, so the manifest is a header alone.
        ManifiestoConPallets(u)
        Assert.Contains("CLIENTE " & u, ImprimeReporte("MANIFIESTOCARGA", u, "MANIFIESTO"))
    End Sub

    ' A pallet of the manifest with no row in Pallets_Lote prints without an order number.
    <Fact>
    Public Sub ReporteManifiesto_PalletSinRegistroDePalletSeImprime()
        Ui.Watch()
        Dim u = Unico()
        ManifiestoConPallets(u, u)
        ' Pallet u has no Pallets_Lote row, and the printed manifest must still carry its internal
        ' number " INT"+u.
        Assert.Contains(" INT" & u, ImprimeReporte("MANIFIESTOCARGA", u, "MANIFIESTO"))
    End Sub

    ' A lot of a presentation counted in pieces has no pound weight: it must not print the previous
    ' pallet's lot weight nor add it to its pallet's net weight.
    <Fact>
    Public Sub ReporteManifiesto_LoteEnPiezasNoRepiteElPesoDelLoteAnterior()
        Ui.Watch()
        Dim u = Unico()
        For Each pres In {({"L", "1002"}), ({"Z", "1"})}
            Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Codigo_Presentacion, PesoBruto_Cajas) VALUES (@p0, 12, 50, 1, @p1, @p0, 2)", pres(0) & u, CInt(pres(1)))
            ' The L lot goes on pallet u and the Z lot on pallet u+1, both ENVIADO, each with its
            ' own internal number.
            Dim pallet = If(pres(0) = "L", u, u + 1)
            Ui.Exec("INSERT INTO Pallets_Lote(No_Pallet, Fecha_Pallet, Estado_Pallet, Estado_Envio, NoPalletInterno, Formula) VALUES (@p0, '2026-01-01', 'COMPLETO', 'ENVIADO', @p1, '')", pallet, "INT" & pallet)
            Ui.Exec("INSERT INTO Cajas_Pallet(No_Caja, Id_Pallet, Lote, Codigo_Presentacion, Piezas_Requeridas, No_Piezas, Caja_Combinada, Fecha_Caducidad) VALUES (2, @p0, @p1, @p2, 12, 24, 'NO', '2026-06-01')", pallet, "LOTE" & pres(0) & u, pres(0) & u)
        Next
        ManifiestoConPallets(u, u, u + 1)
        Dim hoja = ImprimeReporte("MANIFIESTOCARGA", u, "MANIFIESTO")
        ' Column L: 24 one-pound pieces weigh 24 lb; the pieces of the second pallet weigh nothing.
        Assert.Equal("24", Celdas(hoja, "LOTEL" & u)(11))
        Assert.Equal("0", Celdas(hoja, "LOTEZ" & u)(11))
        ' The "Peso Bruto Lb:" lines, one per pallet in manifest order, carry the weight in cell
        ' 12. They must read 24 for the pound pallet and 0 for the pieces pallet, so the earlier
        ' 24 is not carried over.
        Assert.Equal({"24", "0"}, hoja.Split(CChar(vbLf)).Where(Function(l) l.StartsWith("Peso Bruto Lb:")).Select(Function(l) l.TrimEnd(CChar(vbCr)).Split(CChar(vbTab))(12)).ToArray())
    End Sub

    ''' <summary>A one-pound presentation "I"+u made by formula u (ingredient "SAL "+u at pct %), with one
    ''' tray per box, and the manifest u with pallet u; returns u.</summary>
    Private Shared Function PresentacionConFormula(pct As Integer) As Integer
        Dim u = Unico()
        ' The first product is the formula's ingredient, stored at pct as its Cantidad_Producto in
        ' formula u. CHAROLA is the packing material, one per box (MaterialPor 'CAJA').
        Ui.Exec("INSERT INTO Catalogo_Productos(Nombre_Producto, Estatus_Producto, CodigoInterno) VALUES (@p0, 'ACTIVO', @p1)", "SAL " & u, "SA" & u)
        Ui.Exec("INSERT INTO Catalogo_Productos(Nombre_Producto, Estatus_Producto, CodigoInterno) VALUES (@p0, 'ACTIVO', @p1)", "CHAROLA " & u, "CH" & u)
        Ui.Exec("INSERT INTO Detalle_Formulas(Id_Producto, Id_Formula, Cantidad_Producto) VALUES ((SELECT Id_Producto FROM Catalogo_Productos where Nombre_Producto = @p0), @p1, @p2)", "SAL " & u, u, pct)
        ' Presentation "I"+u holds 10 one-pound pieces a box, with Id_Paquete u linking it to the
        ' formula.
        Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 10, 50, 1, 1002, @p1, @p2)", "PULPA " & u, u, "I" & u)
        Dim pres = CInt(Ui.Scalar("SELECT Id_Presentacion FROM Catalogo_Presentaciones where Codigo_Presentacion = @p0", "I" & u))
        Ui.Exec("INSERT INTO Detalle_Presentaciones(Id_Presentacion, Id_Producto, Nombre_Producto, Cantidad, MaterialPor) VALUES (@p0, (SELECT Id_Producto FROM Catalogo_Productos where Nombre_Producto = @p1), 'CAJA', 1, 'CAJA')", pres, "CHAROLA " & u)
        ' Manifest u gets pallet u, which EnvasadoConAjuste then fills with boxes.
        ManifiestoConPallets(u, u)
        Return u
    End Function

    ''' <summary>Packs 100 pieces of presentation "I"+u from production produccion under a new packing code, boxes
    ''' them on pallet u, and records the ingredient's lotification row of that production.</summary>
    Private Shared Sub EnvasadoConAjuste(u As Integer, produccion As Integer, necesarias As Decimal, ajuste As Decimal)
        ' Each call makes a new packing row for produccion and a packing code of 100 pieces of
        ' "I"+u. It then adds a box row of 10 boxes and 100 pieces on pallet u, whose lot is
        ' "LOTE" plus the code's id, so each call prints as its own lot.
        Ui.Exec("INSERT INTO Envazado_Lotes(Id_PresentacionProduccion) VALUES (@p0)", produccion)
        Dim envasado = CInt(Ui.Scalar("SELECT MAX(Id_Envasado) FROM Envazado_Lotes where Id_PresentacionProduccion = @p0", produccion))
        Ui.Exec("INSERT INTO Detalle_Envasado(Id_Envasado, Codigo_Presentacion, Pzas_Empacadas) VALUES (@p0, @p1, 100)", envasado, "I" & u)
        Dim codigo = CInt(Ui.Scalar("SELECT MAX(Id_CodigoEnvasado) FROM Detalle_Envasado where Id_Envasado = @p0", envasado))
        Ui.Exec("INSERT INTO Cajas_Pallet(No_Caja, Id_Pallet, Id_CodigoEnvasado, Lote, Codigo_Presentacion, Piezas_Requeridas, No_Piezas, Caja_Combinada) VALUES (10, @p0, @p1, @p2, @p3, 10, 100, 'NO')", u, codigo, "LOTE" & codigo, "I" & u)
        ' The ingredient's lotification row stores necesarias as Libras_Necesarias and ajuste as
        ' AjusteLbs, flagged AdicionCantidad 'SI' and tied to produccion.
        Ui.Exec("INSERT INTO Lotificacion_Productos(Id_Producto, Libras_Necesarias, Producto, AdicionCantidad, AjusteLbs, Id_DetallePresentacionesProduccion) VALUES (0, @p0, @p1, 'SI', @p2, @p3)", necesarias, "SAL " & u, ajuste, produccion)
    End Sub

    ' One packing code whose lotification row has equal adjustment and base: the adjustment comes from
    ' its production batch (500 lb at 12 % is 60 lb, 65 lb were added: 5 lb over, 1 % of the 100 lb).
    <Fact>
    Public Sub IngredientesMateriales_AjusteSaleDelBatchDeLaProduccion()
        Ui.Watch()
        Dim u = PresentacionConFormula(12)
        ' The production's id is not one of the packing codes' ids.
        Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion(Id_DetallePresentacionProduccion, Id_Produccion, Id_Formula, No_Batch, Libras_Batch, Fecha_Produccion) VALUES (@p0, @p0, @p0, 'B1', 500, '2026-01-01')", u)
        EnvasadoConAjuste(u, u, 65, 65)
        Dim fila = Celdas(ImprimeReporte("INGREDIENTESMATERIALES", u, "MANIFIESTO"), "SAL " & u, 1)
        ' Cells 5 to 8 of the ingredient's row: 12 lb for 100 lb packed at 12 %, 12 × 0.4536 =
        ' 5.4432, then the 1 lb adjustment and 1 × 0.4536 = 0.4536.
        Assert.Equal({"12", "5.4432", "1", "0.4536"}, {fila(5), fila(6), fila(7), fila(8)})
    End Sub

    ' Two packing codes: the first lot was adjusted by 1 lb, the second not at all; the second must
    ' not add the first one's adjustment again.
    <Fact>
    Public Sub IngredientesMateriales_LoteSinAjusteNoRepiteElAjusteAnterior()
        Ui.Watch()
        Dim u = PresentacionConFormula(10)
        ' The first code has Libras_Necesarias 55 and AjusteLbs 5; the second has 55 and 0.
        ' Neither production has a Detalle_PresentacionesProduccion row here.
        EnvasadoConAjuste(u, u, 55, 5)
        EnvasadoConAjuste(u, u + 1, 55, 0)
        Dim fila = Celdas(ImprimeReporte("INGREDIENTESMATERIALES", u, "MANIFIESTO"), "SAL " & u, 1)
        ' Two codes of 100 lb at 10 % give 20 lb, and 20 × 0.4536 = 9.072. The adjustment stays at
        ' 1, coming from the first code only.
        Assert.Equal({"20", "9.072", "1", "0.4536"}, {fila(5), fila(6), fila(7), fila(8)})
    End Sub

    ' A presentation counted in pieces, after a one-pound one, has no pounds of its own to print.
    <Fact>
    Public Sub IngredientesMateriales_PresentacionEnPiezasNoRepiteLasLibrasAnteriores()
        Ui.Watch()
        Dim u = PresentacionConFormula(10)
        EnvasadoConAjuste(u, u, 55, 0)
        ' A second presentation, "J"+u, uses Id_UnidadMedida 1 on the same formula u. Its box row
        ' holds 5 boxes and 50 pieces with no packing code.
        Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 10, 50, 1, 1, @p1, @p2)", "PIEZA " & u, u, "J" & u)
        Ui.Exec("INSERT INTO Cajas_Pallet(No_Caja, Id_Pallet, Lote, Codigo_Presentacion, Piezas_Requeridas, No_Piezas, Caja_Combinada) VALUES (5, @p0, @p1, @p2, 10, 50, 'NO')", u, "LOTEJ" & u, "J" & u)
        Dim hoja = ImprimeReporte("INGREDIENTESMATERIALES", u, "MANIFIESTO")
        ' Columns I (pieces) and L (pounds).
        Assert.Equal({"100", "100"}, {Celdas(hoja, "I" & u, 1)(8), Celdas(hoja, "I" & u, 1)(11)})
        Assert.Equal({"50", "0"}, {Celdas(hoja, "J" & u, 1)(8), Celdas(hoja, "J" & u, 1)(11)})
    End Sub

    <Fact>
    Public Sub DisposicionProductoCalidad_ExportaLasSalidasDeDesechoDelPeriodo()
        Ui.Watch()
        Dim lote = "LQ" & Unico()
        Dim id = StockDesecho(lote, 8)
        Dim s = NuevaSalidaDesecho()
        ' One waste exit of 4 of 8 pieces is saved, and both its forms are closed before the
        ' report opens.
        s.BtnGuardar.PerformClick()
        EligeStock(s, id, lote, 8, 4)
        s.BtnAgregar.PerformClick()
        s.Close()
        F.FrmListadoSalidaPT.Close()
        Dim d = F.FrmDisposicionProductoCalidad
        d.Show()
        Try
            ' The period is today only, and the exit just saved is expected in it. The typed
            ' description must also appear in the sheet.
            d.DTPFechaInicial.Value = Today
            d.DTPFechaFinal.Value = Today
            d.TxtDescripcion.Text = "PRODUCTO CADUCADO"
            d.BtnAceptar.PerformClick()
            Dim hoja = Ui.ExcelSheet("DISPOSICI")
            Assert.Contains(lote, hoja)
            Assert.Contains("PRODUCTO CADUCADO", hoja)
        Finally
            d.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MuestrasRetencion_ExportaLasMuestrasYLimpiarRegresaAHoy()
        Ui.Watch()
        Dim lote = "MR" & Unico()
        ' A sample row of 2 pieces and 20 lb, dated today, for LABORATORIO, with Id_Envasado 0.
        Ui.Exec("INSERT INTO Piezas_Muestra(Id_Envasado, Presentacion, Lote, Fecha, Piezas, Libras, Para) VALUES (0, '10 LIBRAS', @p0, @p1, 2, 20, 'LABORATORIO')", lote, Today)
        Dim r = F.FrmReporteMuestrasRetencion
        r.Show()
        Try
            ' The range from three days ago to today covers the sample. Limpiar must then set the
            ' start picker back to today.
            r.DTPFechaInicial.Value = Today.AddDays(-3)
            r.DTPFechaFinal.Value = Today
            r.BtnAceptar.PerformClick()
            Assert.Contains(lote, Ui.ExcelSheet("MUESTRAS"))
            r.BtnLimpiar.PerformClick()
            Assert.Equal(Today, r.DTPFechaInicial.Value.Date)
        Finally
            r.Close()
        End Try
    End Sub

    ' The exit-of-product sheet shows the chosen period on its date row also for a period with no samples.
    <Fact>
    Public Sub SalidaProducto_PeriodoSinMuestrasLlevaSuFecha()
        Ui.Watch()
        Dim dia = New Date(1995, 2, 3)
        ' FrmMenu2 is hidden, not closed, after the report has been run from its menu item.
        Dim m = F().FrmMenu2
        m.Show()
        Try
            ' The report form opens modally from the menu item. Both pickers get the same day, and
            ' Aceptar runs inside the dialog.
            Ui.InDialog(Of GalbeRen.FrmReporteSalidaProducto)(
                AddressOf m.ReporteDeSalidaDeProductoToolStripMenuItem.PerformClick,
                Sub(r)
                    r.DTHInicio.Value = dia
                    r.DTHFin.Value = dia
                    r.BtnAceptar.PerformClick()
                End Sub)
        Finally
            m.Hide()
        End Try
        ' The sheet is read after the menu is hidden. The line holding "Fecha:" must show the
        ' chosen start and end in day/month/year order, joined by AL.
        Dim fecha = Ui.ExcelSheet("SALIDA DE REPROCESO").Split(CChar(vbLf)).First(Function(l) l.Contains("Fecha:"))
        Assert.Contains("03/02/1995 AL 03/02/1995", fecha)
    End Sub

    <Fact>
    Public Sub SalidaPorManifiesto_AgregaConPorcentajeYQuitarRevierteMovimientos()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        ' AGUACATE enters formula u at 60 %, and CHAROLA is one per box of presentation "S"+u,
        ' which packs 12 one-pound pieces a box.
        Ui.Exec("INSERT INTO Catalogo_Productos(Nombre_Producto, Estatus_Producto, CodigoInterno) VALUES (@p0, 'ACTIVO', @p1)", "AGUACATE " & u, "AG" & u)
        Ui.Exec("INSERT INTO Catalogo_Productos(Nombre_Producto, Estatus_Producto, CodigoInterno) VALUES (@p0, 'ACTIVO', @p1)", "CHAROLA " & u, "CH" & u)
        Dim ing = CInt(Ui.Scalar("SELECT Id_Producto FROM Catalogo_Productos where Nombre_Producto = @p0", "AGUACATE " & u))
        Dim mat = CInt(Ui.Scalar("SELECT Id_Producto FROM Catalogo_Productos where Nombre_Producto = @p0", "CHAROLA " & u))
        Ui.Exec("INSERT INTO Detalle_Formulas(Id_Producto, Id_Formula, Cantidad_Producto) VALUES (@p0, @p1, 60)", ing, u)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 12, 50, 1, 1002, @p1, @p2)", "PULPA " & u, u, "S" & u)
        Dim pres = CInt(Ui.Scalar("SELECT Id_Presentacion FROM Catalogo_Presentaciones where Codigo_Presentacion = @p0", "S" & u))
        Ui.Exec("INSERT INTO Detalle_Presentaciones(Id_Presentacion, Id_Producto, Nombre_Producto, Cantidad, MaterialPor) VALUES (@p0, @p1, 'CHAROLA', 1, 'CAJA')", pres, mat)
        Dim lista = F.FrmListadoSalidaPorManifiesto
        lista.Show()
        Dim sm = F.FrmSalidaPorManifiesto
        Ui.InDialog(sm, AddressOf lista.BtnNuevo.PerformClick,
                    Sub()
                        ' The header is saved with invoice u, and exactly one SalidaPorManifiesto
                        ' row must carry it.
                        GuardaEncabezado(sm, u)
                        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM SalidaPorManifiesto where No_Factura = @p0", u)))

                        sm.TxtFormula.Text = "F" & u
                        sm.TxtCodigo.Text = "S" & u
                        sm.LblPresentacion.Text = "PULPA " & u
                        ' Two boxes of presentation "S"+u are added to the header just saved.
                        sm.TxtCajas.Text = "2"
                        sm.BtnAgregarPresentacion.PerformClick()
                        ' 2 boxes of 12 one-pound pieces; the ingredient is 60 % of the 24 lb.
                        Assert.Equal(24D, CDec(Ui.Scalar("SELECT PesoNetoLB FROM Detalle_SalidaPorManifiesto where No_Factura = @p0", u)))
                        ' The ingredient is stored with Porcentaje 60 and Cantidad 24 × 0.60 =
                        ' 14.4.
                        Assert.Equal(60D, CDec(Ui.Scalar("SELECT Porcentaje FROM Detalle_ProductosManifiesto where No_Factura = @p0 and Id_Producto = @p1", u, ing)))
                        Assert.Equal(14.4D, CDec(Ui.Scalar("SELECT Cantidad FROM Detalle_ProductosManifiesto where No_Factura = @p0 and Id_Producto = @p1", u, ing)))
                        ' Two inventory movements with Operacion 'SALIDAMANIFIESTO' must reference
                        ' the invoice, stored as text.
                        Assert.Equal(2, CInt(Ui.Scalar("SELECT count(*) FROM Movimientos_Inventario where Referencia = @p0 and Operacion = 'SALIDAMANIFIESTO'", CStr(u))))
                        ' One tray a box: 2 trays stored and printed, whatever the 2 pallets.
                        Assert.Equal(2D, CDec(Ui.Scalar("SELECT Cantidad FROM Detalle_ProductosManifiesto where No_Factura = @p0 and Id_Producto = @p1", u, mat)))
                        Ui.Pump(0)
                        sm.BtnImprimir.PerformClick()
                        Ui.Pump()
                        ' In the printed REPORTE, the row whose cell 8 is "CHAROLA "+u must show 2
                        ' in cell 11.
                        Assert.Equal("2", Celdas(Ui.ExcelSheet("REPORTE"), "CHAROLA " & u, 8)(11))

                        ' Quitar on the first presentation row must remove both its movements and
                        ' its detail line.
                        sm.DatosPresentaciones.CurrentCell = sm.DatosPresentaciones.Rows(0).Cells(0)
                        sm.BtnQuitarPresentacion.PerformClick()
                        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Movimientos_Inventario where Referencia = @p0 and Operacion = 'SALIDAMANIFIESTO'", CStr(u))))
                        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_SalidaPorManifiesto where No_Factura = @p0", u)))
                    End Sub)
        lista.Close()
    End Sub

    ' Saving a header gives back each connection it opens, one per pallet material too: in a pool of two (the
    ' screen's own, so no other test's connection is counted) the save of both seeded materials goes through,
    ' and the next connection opened is the first one again.
    <Fact>
    Public Sub SalidaPorManifiesto_GuardarDevuelveSusConexiones()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        Dim conexion = GalbeRen.Modulo.conection
        ' Application Name carries u, so the connection string differs from every other test's.
        ' With Max Pool Size=2, a connection that is not given back leaves a later open waiting,
        ' and Connect Timeout=3 ends that wait within seconds.
        GalbeRen.Modulo.conection = conexion & ";Application Name=Manifiesto " & u & ";Max Pool Size=2;Connect Timeout=3"
        Dim lista = F.FrmListadoSalidaPorManifiesto
        Try
            ' @@SPID taken first names the server session of the first pooled connection, and the
            ' same session must come back after the save.
            Dim primera = CInt(Ui.Scalar("SELECT @@SPID"))
            lista.Show()
            Dim sm = F.FrmSalidaPorManifiesto
            Ui.InDialog(sm, AddressOf lista.BtnNuevo.PerformClick, Sub() GuardaEncabezado(sm, u))
            Assert.Equal(2, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_ProductosManifiesto where No_Factura = @p0", u)))
            Assert.Equal(primera, CInt(Ui.Scalar("SELECT @@SPID")))
        Finally
            lista.Close()
            GalbeRen.Modulo.conection = conexion
        End Try
    End Sub

    <Fact>
    Public Sub SalidaPorManifiesto_EnterConLaFechaBorradaNoTruena()
        Ui.Watch()
        Dim lista = F.FrmListadoSalidaPorManifiesto
        lista.Show()
        Try
            ' An empty end date followed by Enter must leave the listing intact, still showing its
            ' 5 columns.
            EnterEnFechaFin(lista.MaskFfin, "")
            Assert.Equal(5, lista.Datos_Manifiesto.ColumnCount)
        Finally
            lista.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Pedidos_AgregaYQuitaLineaConTotales()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        Ui.Exec("INSERT INTO Catalogo_Clientes(Nombre_Cliente, RFC) VALUES (@p0, '')", "CLIENTE " & u)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 12, 50, 1, 1002, @p1, @p2)", "PULPA " & u, u, "S" & u)
        Dim lista = F.FrmListadoPedidos
        lista.Show()
        lista.BtnNuevo.PerformClick()
        Dim p = F.FrmPedidos
        Try
            Dim folio = CInt(p.LblFolio.Text)
            p.TxtCliente.Text = "CLIENTE " & u
            ' This order uses the RadioButtonID process type.
            p.RadioButtonID.Checked = True
            p.txtNumPedido.Text = "PED-" & u
            p.BtnGuardar.PerformClick()

            p.TxtCodigo.Text = "S" & u
            p.TxtProducto.Text = "PULPA " & u
            p.TxtCantidad.Text = "2"
            ' 2 boxes of a presentation with 12 one-pound pieces a box.
            p.ComboUnidad.SelectedItem = "CAJAS"
            p.BtnAgregar.PerformClick()
            ' 2 boxes of 12 one-pound pieces are 24 lb.
            Assert.Equal(24D, CDec(Ui.Scalar("SELECT Cantidad FROM Detalle_Pedido where Id_Pedido = @p0", folio)))
            ' The total labels must read 24 lb, 2 boxes and 24 pieces.
            Assert.Equal({"24", "2", "24"}, {p.lblLibras.Text, p.lblCajas.Text, p.lblPiezas.Text})
            ' Pressing Agregar again with the same code is refused.
            p.BtnAgregar.PerformClick()
            Assert.Equal("Este Producto ya esta en la lista", Ui.Messages.Last())

            ' Quitar on the first row must delete the order line and set the pounds back to "0".
            p.Datos_Combo.CurrentCell = p.Datos_Combo.Rows(0).Cells(0)
            p.BtnQuitar.PerformClick()
            Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Pedido where Id_Pedido = @p0", folio)))
            Assert.Equal("0", p.lblLibras.Text)
        Finally
            p.Close()
            lista.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Pedidos_QuitarLineaCuyoCodigoYaNoEstaEnElCatalogoNoBorraOtraLinea()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        For Each c In {"S", "T"}
            ' Two presentations, S and T, on the same formula u, both in the pound unit.
            PresentacionDePedido(c & u, 1002, u)
        Next
        NuevoPedido(u, Sub(p)
                           Dim folio = CInt(p.LblFolio.Text)
                           For Each c In {"S", "T"}
                               AgregaLinea(p, c & u, "2", "CAJAS")
                           Next
                           Dim otra = CInt(Ui.Scalar("SELECT Id_Presentacion FROM Catalogo_Presentaciones where Codigo_Presentacion = @p0", "T" & u))
                           ' The first line's presentation gets another code in the catalog while the order is open.
                           Ui.Exec("UPDATE Catalogo_Presentaciones SET Codigo_Presentacion = @p0 where Codigo_Presentacion = @p1", "X" & u, "S" & u)
                           p.Datos_Combo.CurrentCell = p.Datos_Combo.Rows(0).Cells(0)
                           ' Removing the first row must remove only that row. The grid keeps the
                           ' T line (code in cell 3), and its Detalle_Pedido row stays, found by
                           ' T's Id_Presentacion read before the code change.
                           p.BtnQuitar.PerformClick()
                           Assert.Equal({"T" & u}, p.Datos_Combo.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)).ToArray())
                           ' The line still on screen keeps its order line.
                           Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Pedido where Id_Pedido = @p0 and Id_Presentacion = @p1", folio, otra)))
                       End Sub)
    End Sub

    <Fact>
    Public Sub Pedidos_QuitarLineaEnKilogramosSinPiezasNiCajas()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        ' A presentation in KILOGRAMOS: the line gets no pieces or boxes, shown as empty cells.
        PresentacionDePedido("KG" & u, 2, u)
        NuevoPedido(u, Sub(p)
                           Dim folio = CInt(p.LblFolio.Text)
                           ' 10 LIBRAS of a KILOGRAMOS presentation total 10 lb, with no boxes or
                           ' pieces.
                           AgregaLinea(p, "KG" & u, "10", "LIBRAS")
                           Assert.Equal({"10", "0", "0"}, {p.lblLibras.Text, p.lblCajas.Text, p.lblPiezas.Text})
                           p.Datos_Combo.CurrentCell = p.Datos_Combo.Rows(0).Cells(0)
                           ' Quitar must leave an empty grid, zero totals and no order line.
                           p.BtnQuitar.PerformClick()
                           Assert.Equal(0, p.Datos_Combo.RowCount)
                           Assert.Equal({"0", "0", "0"}, {p.lblLibras.Text, p.lblCajas.Text, p.lblPiezas.Text})
                           Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_Pedido where Id_Pedido = @p0", folio)))
                       End Sub)
    End Sub

    ' The order's dispersion sheet: a line in KILOGRAMOS needs no pieces, boxes or pallets, not
    ' those of the line before it.
    <Fact>
    Public Sub Pedidos_DispersionLineaEnKilogramosNoTomaLasPiezasDeLaAnterior()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        ' Two presentations of formula u, "LB"+u in unit 1002 and "KG"+u in unit 2, each ordered
        ' as 24 LIBRAS.
        PresentacionDePedido("LB" & u, 1002, u)
        PresentacionDePedido("KG" & u, 2, u)
        NuevoPedido(u, Sub(p)
                           AgregaLinea(p, "LB" & u, "24", "LIBRAS")
                           AgregaLinea(p, "KG" & u, "24", "LIBRAS")
                           ' BtnImprimir writes the dispersion sheet while the order is still
                           ' open.
                           p.BtnImprimir.PerformClick()
                           Ui.Pump()
                       End Sub)
        Dim filas = Ui.ExcelSheet("DISPERSION PEDIDO").Split(CChar(vbLf)).Select(Function(l) l.TrimEnd(CChar(vbCr)).Split(CChar(vbTab)))
        ' piezas returns cells 7 to 9 (columns H to J) of the first row whose first cell is the
        ' code.
        Dim piezas = Function(codigo As String) filas.First(Function(c) c(0) = codigo).Skip(7).Take(3).ToArray()
        ' PZAS, CAJAS, PALLETS: 24 one-pound pieces fill 2 boxes of 12 and one pallet.
        Assert.Equal({"24", "2", "1"}, piezas("LB" & u))
        Assert.Equal({"0", "0", "0"}, piezas("KG" & u))
    End Sub

    <Fact>
    Public Sub ReporteFacturacion_PedidoSinManifiestoSeExporta()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        ' Order "PF"+u has no manifest. Its single line is 24 lb of a presentation of 12 one-pound
        ' pieces a box, with a gross box weight of 13.
        Ui.Exec("INSERT INTO Pedidos(Id_Pedido, Id_Cliente, Fecha_Pedido, Num_Pedido, Estatus) VALUES (@p0, 0, '2026-01-01', @p1, 'COMPLETO')", u, "PF" & u)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Fajillas, Id_Paquete, Codigo_Presentacion, PesoBruto_Cajas, Presentacion) VALUES (@p0, 12, 50, 1, 1002, 0, @p1, @p2, 13, @p0)", "PULPA " & u, u, "B" & u)
        Dim pres = CInt(Ui.Scalar("SELECT Id_Presentacion FROM Catalogo_Presentaciones where Codigo_Presentacion = @p0", "B" & u))
        Ui.Exec("INSERT INTO Detalle_Pedido(Id_Pedido, Id_Presentacion, Cantidad) VALUES (@p0, @p1, 24)", u, pres)
        ' FACTURACION takes the order id from Modulo.referencia and the order number from TxtLote.
        GalbeRen.Modulo.Reporte = "FACTURACION"
        GalbeRen.Modulo.referencia = CStr(u)
        Dim r = F.FrmReporteManifiesto
        Try
            r.Show()
            r.TxtLote.Text = "PF" & u
            r.BtnAceptar.PerformClick()
            ' No manifest: the shipment number shows manifest 0, and 24 lb of 12 one-pound pieces are 2 boxes.
            Dim hoja = Ui.ExcelSheet("FACTURACI")
            Assert.Contains("PF" & u & " (0)", hoja)
            ' The row must read code, description, "12 - 1 LB", 24 lb, order number and 2 boxes,
            ' separated by tabs.
            Assert.Matches("B" & u & "\t+PULPA " & u & "\t+12 - 1 LB\t+24\t+PF" & u & "\t+2\t", hoja)
        Finally
            r.Close()
        End Try
    End Sub

    ' Three presentations in one order: with avocado, without avocado and counted in pieces. Each row
    ' shows its own avocado percentage and pieces, not the previous row's, and the totals add them.
    <Fact>
    Public Sub ReporteFacturacion_CadaPresentacionConSuAguacateYSusPiezas()
        Ui.Watch(DialogResult.OK)
        Dim u = Unico()
        Ui.Exec("INSERT INTO Pedidos(Id_Pedido, Id_Cliente, Fecha_Pedido, Num_Pedido, Estatus) VALUES (@p0, 0, '2026-01-01', @p1, 'COMPLETO')", u, "PA" & u)
        ' Formula u has AGUACATE HASS at 60 %, while formula u+1 gets no rows here.
        Ui.Exec("INSERT INTO Detalle_Formulas(Id_Producto, Id_Formula, Cantidad_Producto) VALUES ((SELECT Id_Producto FROM Catalogo_Productos where Nombre_Producto = 'AGUACATE HASS'), @p0, 60)", u)
        ' Each array holds the code letter, formula, unit and pounds ordered: A in pounds on
        ' formula u for 24, N in pounds on u+1 for 12, and Z in unit 1 on u+1 for 12.
        For Each pres In {({"A", u, 1002, 24}), ({"N", u + 1, 1002, 12}), ({"Z", u + 1, 1, 12})}
            Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Fajillas, Id_Paquete, Codigo_Presentacion, PesoBruto_Cajas, Presentacion) VALUES (@p0, 12, 50, 1, @p1, 0, @p2, @p3, 13, @p0)", "PULPA " & pres(0) & u, pres(2), pres(1), pres(0) & u)
            Ui.Exec("INSERT INTO Detalle_Pedido(Id_Pedido, Id_Presentacion, Cantidad) VALUES (@p0, (SELECT Id_Presentacion FROM Catalogo_Presentaciones where Codigo_Presentacion = @p1), @p2)", u, pres(0) & u, pres(3))
        Next
        GalbeRen.Modulo.referencia = CStr(u)
        Dim hoja = ImprimeReporte("FACTURACION", u, "FACTURACI")
        ' Columns H (pieces), O (avocado %) and P (avocado lb).
        Dim cols = Function(texto As String) Celdas(hoja, texto).Where(Function(c, i) i = 7 OrElse i = 14 OrElse i = 15).ToArray()
        ' A: 24 pieces, 60 % and 24 × 0.6 = 14.4 lb. N: 12 pieces, 0 % and no avocado. Z: no
        ' pieces, 0 % and no avocado.
        Assert.Equal({"24", "60.0000%", "14.4"}, cols("A" & u))
        Assert.Equal({"12", "0%", ""}, cols("N" & u))
        Assert.Equal({"", "0%", ""}, cols("Z" & u))
        ' The totals add 24 + 12 = 36 pieces and 14.4 lb of avocado, with NA for the percentage.
        Assert.Equal({"36", "NA", "14.4"}, cols("TOTALES:"))
    End Sub
End Class
