' FrmPalletsLote's jobs on lots packed through FrmProduccionEnvasado, with FrmPalletsLote opened as
' BuscarLotesEnvasados' double-click opens it (ShowDialog): each job runs while the dialog is up.
Imports GalbeRen

''' <summary>
''' Tests of FrmPalletsLote and of the listings around it, on runs packed by Envasa. Each test
''' builds its own rows, tagged with U. Envasa, EnPallets, RegistraPallet, ClickCelda and the field
''' U are also looked up by name through reflection from PalletFiguresTests, so renaming any of them
''' breaks those tests. IDisposable lets xUnit call Dispose after each test on the instance it
''' created for that test.
''' </summary>
Public Class PalletJobsTests
    Implements IDisposable

    ''' <summary>
    ''' Points at the project's default form instances: reading a property that is Nothing creates
    ''' the form anew.
    ''' </summary>
    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    ''' <summary>
    ''' The first 8 hex digits of a new GUID, upper-cased. They are appended to names, codes and
    ''' lots, such as "L" &amp; U for the batch lot, so lookups by these texts find only this test's
    ''' rows in a shared database.
    ''' </summary>
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    ''' <summary>
    ''' The run's folio, read from LblFolio in Envasa. EnPallets and ReportePTPorDia find the run's
    ''' row by it, so they must be called after Envasa; before that it is 0.
    ''' </summary>
    Private Folio As Integer

    ''' <summary>
    ''' Setting a My.Forms default instance to Nothing disposes it. Each form below is therefore
    ''' rebuilt on its next access, and no grid, field or Tag left by one test reaches the next.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        F.FrmPalletsLote = Nothing
        F.BuscarLotesEnvasados = Nothing
        F.FrmProduccionEnvasado = Nothing
        F.FrmListadoBatchxDIa = Nothing
        F.FrmListadoProductoTerminado = Nothing
        F.FrmTraspasosPT = Nothing
        F.FrmListadoTraspasos = Nothing
        F.FrmListadoTraspasosProduccion = Nothing
        F.FrmBuscar = Nothing
    End Sub

    ''' <summary>
    ''' CurrentCell is set before the event is raised, so handlers that read CurrentRow or
    ''' CurrentCell see the same cell that the event arguments name.
    ''' </summary>
    Private Shared Sub ClickCelda(g As DataGridView, col As Integer, row As Integer)
        g.CurrentCell = g.Item(col, row)
        Raise(g, "OnCellClick", New DataGridViewCellEventArgs(col, row))
    End Sub

    ''' <summary>A formula with a 12 oz and an 8 oz code (12 pieces a box), packed in one mixer batch of a new
    ''' run through FrmProduccionEnvasado, which the listing's Nuevo opens modally: 100 pieces of each
    ''' presentation.</summary>
    Private Sub Envasa()
        Ui.Watch()
        ' The formula is created by name and its id is read back by that name. U makes the name
        ' unique, so the scalar comes from a single row.
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula) VALUES (@p0)", "FORMULA " & U)
        Dim formula = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Nombre_Formula = @p0", "FORMULA " & U))
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (1, @p0, 100)", formula)
        For Each oz In {12, 8}
            ' Two presentations, 12 oz and 8 oz, each with 12 pieces a box and 100 boxes a pallet,
            ' coded C12 & U and C8 & U. They are tied to the formula through Id_Paquete.
            Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion, Presentacion, Estatus, Fajillas) VALUES (@p0, 12, 100, @p1, 5, @p2, @p3, @p0, 1, 1)", oz & " ONZAS", oz, formula, "C" & oz & U)
        Next
        ' The pallet material is inserted only when no row has that name, so repeated runs keep
        ' one. RegistraPallet and the pallet tests pick it by this text.
        If CInt(Ui.Scalar("SELECT COUNT(*) FROM Catalogo_Productos WHERE Nombre_Producto = 'TARIMA PRUEBA'")) = 0 Then Ui.Exec("INSERT INTO Catalogo_Productos(Nombre_Producto) VALUES ('TARIMA PRUEBA')")
        ' Clearing the default instance makes the listing's Nuevo open a new packing form instead
        ' of one left by an earlier Envasa.
        F.FrmProduccionEnvasado = Nothing
        F.FrmListadoBatchxDIa.Show()
        Ui.InDialog(Of FrmProduccionEnvasado)(AddressOf F.FrmListadoBatchxDIa.BtnNuevo.PerformClick,
                    Sub(pe)
                        ' The header fields are filled before BtnGuardar_Click. The folio the save
                        ' produces is read from LblFolio right after it.
                        pe.LblFoliodestupado.Text = "001"
                        pe.LblTotalLbs.Text = "1000"
                        pe.RadioButtonProduccion.Checked = True
                        Ui.Run(pe, "BtnGuardar_Click")
                        Folio = CInt(pe.LblFolio.Text)
                        ' The batch line below is added with Modulo.referenciaInteger holding this
                        ' formula's id, alongside TxtFormula and TxtCodigo.
                        Modulo.referenciaInteger = formula
                        pe.TxtFormula.Text = "FORMULA " & U
                        pe.TxtCodigo.Text = "C12" & U
                        pe.LblPresentacion.Text = "12 ONZAS"
                        pe.LblBatch.Text = "L" & U
                        pe.TxtlibrasBatch.Text = "500"
                        pe.TxtNPiezasenvasado.Text = "1"
                        pe.TxtTMezclado.Text = "15"
                        ' Filling runs from 10:00 to 10:05 today, so the end time is after the
                        ' start time.
                        pe.Dtinillenado.Value = Today.AddHours(10)
                        pe.DTFinllenado.Value = Today.AddHours(10).AddMinutes(5)
                        Ui.Run(pe, "BtnAgregarPresentacion_Click")
                        ' The batch row is found by its lot in column 3 and made current. The
                        ' Click1 and DoubleClick handlers then act on that batch.
                        pe.DatosPresentaciones.CurrentCell = pe.DatosPresentaciones.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(3).Value) = "L" & U).Cells(1)
                        Ui.Run(pe, "DatosPresentaciones_Click1")
                        Ui.Run(pe, "DatosPresentaciones_DoubleClick")
                        ' Each presentation is chosen by its exact text and given 100 pieces, so
                        ' the lot holds both 12 ONZAS and 8 ONZAS.
                        For Each oz In {"12 ONZAS", "8 ONZAS"}
                            pe.CmbPresentacionPzas.SelectedIndex = pe.CmbPresentacionPzas.FindStringExact(oz)
                            pe.TxtNPiezasenvasado.Text = "100"
                            Ui.Run(pe, "Btnaddpiezas_Click")
                        Next
                    End Sub)
        ' The listing is dropped once the packing dialog has closed.
        F.FrmListadoBatchxDIa = Nothing
    End Sub

    ''' <summary>Double-clicks the run in BuscarLotesEnvasados; in the FrmPalletsLote it shows, picks the batch
    ''' through BtnFormula and FrmBuscar, opens the lot of the presentation and runs the job.</summary>
    Private Sub EnPallets(presentacion As String, job As Action(Of FrmPalletsLote))
        ' BeginInvoke callbacks run inside the dialog's message loop, so an exception thrown there
        ' would not reach this method. The first failure is kept here and thrown at the end
        ' instead.
        Dim fallo As Exception = Nothing
        ' Makes sure only the first FrmPalletsLote handed to the lambda gets the job.
        Dim visto = False
        ' Only the first FrmBuscar gets the batch pick. Any FrmBuscar shown later, during the job,
        ' is left alone.
        Dim elegido = False
        Ui.Watch()
        ' Order of steps: the double-click shows FrmPalletsLote, and its deferred callback clicks
        ' BtnFormula. That click shows FrmBuscar, whose own deferred callback picks the lot and
        ' accepts. When the FrmBuscar dialog returns, BtnFormula's call returns too, and the
        ' FrmPalletsLote callback goes on to the lot and the job.
        Ui.OnDialog = Sub(d)
                          ' BtnFormula's batch pick, modal over FrmPalletsLote: the batch is taken once.
                          If TypeOf d Is FrmBuscar AndAlso Not elegido Then
                              elegido = True
                              d.BeginInvoke(Sub()
                                                Try
                                                    ' The batch is found by its lot in column 3, and
                                                    ' cell 1 is made current so Aceptar takes that row.
                                                    F.FrmBuscar.Datos_Busqueda.CurrentCell = F.FrmBuscar.Datos_Busqueda.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(3).Value) = "L" & U).Cells(1)
                                                    ' Aceptar is private, so it is reached through
                                                    ' reflection as an instance method that takes no
                                                    ' arguments.
                                                    F.FrmBuscar.GetType().GetMethod("Aceptar", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.FrmBuscar, Nothing)
                                                Catch ex As Exception
                                                    fallo = ex
                                                    ' Closing the search ends BtnFormula's modal call.
                                                    ' The check at 434 then stops before the lot and the
                                                    ' job run.
                                                    d.Close()
                                                End Try
                                            End Sub)
                          End If
                          ' Any other form, and any later showing of FrmPalletsLote, is passed
                          ' over.
                          If TypeOf d IsNot FrmPalletsLote OrElse visto Then Return
                          visto = True
                          d.BeginInvoke(Sub()
                                            Try
                                                Dim p = DirectCast(d, FrmPalletsLote)
                                                p.BtnFormula.PerformClick()
                                                If fallo IsNot Nothing Then Return
                                                ' The lot row is matched by a prefix of its column-1
                                                ' text: "12" matches "12 ONZAS" but not "8 ONZAS".
                                                ' The click opens that lot.
                                                ClickCelda(p.Datos_Lotes, 1, p.Datos_Lotes.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value).StartsWith(presentacion)).Index)
                                                job(p)
                                            Catch ex As Exception
                                                fallo = ex
                                            Finally
                                                d.Close()
                                            End Try
                                        End Sub)
                      End Sub
        Dim b = F.BuscarLotesEnvasados
        b.Show()
        ' The run's row is found by Folio in column 2, and its column-0 cell is made current
        ' before the double-click.
        b.Datos_Lotes.CurrentCell = b.Datos_Lotes(0, b.Datos_Lotes.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(2).Value) = Folio).Index)
        ' This call returns only after the callback at 440 has closed FrmPalletsLote, so by then
        ' the job has finished.
        Raise(b.Datos_Lotes, "OnDoubleClick", EventArgs.Empty)
        b.Close()
        ' ToString keeps the inner exception's type and stack trace in the message of the new
        ' exception.
        If fallo IsNot Nothing Then Throw New Exception(fallo.ToString())
    End Sub

    ''' <summary>
    ''' Returns the scalar as text, for comparisons against CONCAT results such as "10/6".
    ''' </summary>
    Private Shared Function Q(sql As String, ParamArray v() As Object) As String
        Return CStr(Ui.Scalar(sql, v))
    End Function

    ' Jobs: open a lot packed by the program (a second click on it is refused), IQF and leftover
    ' pieces added and removed, a second sample, saving the lot, and the discard list of Button4.
    <Fact>
    Public Sub Lote_IQF_Sobrantes_Muestra_Guardar()
        Envasa()
        EnPallets("12", Sub(p)
                            ' The lot's Id_Envasado: every Envazado_Lotes query below is keyed by
                            ' it.
                            Dim env = CInt(p.LblIDEnvazado.Text)
                            Assert.Equal("L" & U, Q("SELECT Id_Lote FROM Envazado_Lotes WHERE Id_Envasado = @p0", env))
                            ' Clicking the lot row that is already open must be refused, with the
                            ' message checked next.
                            ClickCelda(p.Datos_Lotes, 1, p.Datos_Lotes.CurrentRow.Index)
                            Assert.Contains("Esta presentacion ya se esta procesado", Ui.Messages)
                            ' 10 IQF pieces (7.5 lb) and 6 leftover pieces (4.5 lb) are added. The
                            ' totals are then checked together as "10/6".
                            p.TxtPiezasIQF.Text = "10" : p.TxtLibrasIQF.Text = "7.5"
                            p.TxtTemperaturaAIQF.Text = "5" : p.TxtTemperaturaTIQF.Text = "-10" : p.TxtTemperaturaSIQF.Text = "-18"
                            p.BtnAgregarIQF.PerformClick()
                            p.TxtPzasSobrantes.Text = "6" : p.TxtLbsSobrantes.Text = "4.5"
                            p.Button7.PerformClick()
                            Assert.Equal("10/6", Q("SELECT CONCAT(PzasIQFT, '/', Pzas_Sobrantes) FROM Envazado_Lotes WHERE Id_Envasado = @p0", env))
                            Ui.Answer = DialogResult.OK
                            ' The first row of each grid is made current before its removal button
                            ' is clicked. Both totals then go back to "0/0".
                            p.Datos_IQF.CurrentCell = p.Datos_IQF(1, 0)
                            p.BtnQuitarIQF.PerformClick()
                            p.Datos_Sobrntes.CurrentCell = p.Datos_Sobrntes(1, 0)
                            p.Button2.PerformClick()
                            Assert.Equal("0/0", Q("SELECT CONCAT(PzasIQFT, '/', Pzas_Sobrantes) FROM Envazado_Lotes WHERE Id_Envasado = @p0", env))
                            ' A second sample of 2 pieces is added, and the lot's Muestras must be
                            ' 2.
                            p.TxtPzasMuestra2.Text = "2"
                            p.Button14.PerformClick()
                            Assert.Equal(2, CInt(Ui.Scalar("SELECT Muestras FROM Envazado_Lotes WHERE Id_Envasado = @p0", env)))
                            p.BtnGuardar.PerformClick()
                            Assert.Equal(1, CInt(Ui.Scalar("SELECT EstatusGuardar FROM Envazado_Lotes WHERE Id_Envasado = @p0", env)))
                            ' 4 pieces (3 lb) are discarded first, so the list opened by Button4
                            ' has one row for this lot.
                            p.TxtPzasDesecho.Text = "4" : p.TxtLibrasDesecho.Text = "3"
                            p.Button11.PerformClick()
                            Dim filas = -1
                            ' The handler is replaced for the discard list. filas stays -1 if
                            ' DesechoPT never shows, which fails the assert just as a wrong row
                            ' count does.
                            Ui.OnDialog = Sub(d)
                                              If TypeOf d Is DesechoPT Then filas = DirectCast(d, DesechoPT).Datos_Grid.Rows.Cast(Of DataGridViewRow).Count(Function(r) CStr(r.Cells(1).Value) = "L" & U) : d.Close()
                                          End Sub
                            p.Button4.PerformClick()
                            Assert.Equal(1, filas)
                        End Sub)
    End Sub

    ' Jobs: code, pallet, a combined box with pieces put in and taken out, the box and the pallet
    ' deleted; a pallet closed, corrected from the completed list (CORREGIR), and a code with boxes kept.
    <Fact>
    Public Sub Pallets_Cajas_Piezas_Corregir()
        Envasa()
        EnPallets("12", Sub(p)
                            ' The lot's code C12 & U is added and chosen in the summary, so boxes
                            ' are put under it.
                            p.CmbCodigoProducto.SelectedItem = p.CmbCodigoProducto.Items.Cast(Of Object).First(Function(i) i.ToString().Contains("C12" & U))
                            p.BtnAgregarCodigoProducto.PerformClick()
                            ClickCelda(p.Datos_ResumenPresentacion, 1, 0)
                            Dim folio = RegistraPallet(p)
                            ' With CheckCaja ticked, one box is added. Five pieces are then put
                            ' into the box at row 0, and the Piezas_Cajas sum must be 5.
                            p.CheckCaja.Checked = True
                            p.TxtCajasDescargar.Text = "1"
                            p.BtnAgregarDetPal.PerformClick()
                            ClickCelda(p.Datos_Cajas, 1, 0)
                            p.TxtPiezasDescargar.Text = "5"
                            p.Button3.PerformClick()
                            Assert.Equal(5, CInt(Ui.Scalar("SELECT SUM(No_Piezas) FROM Piezas_Cajas WHERE Id_Pallet = @p0", folio)))
                            ' The box is clicked again before its piece row is removed. The box is
                            ' then deleted with CheckCaja cleared.
                            ClickCelda(p.Datos_Cajas, 1, 0)
                            p.Datos_Piezas.CurrentCell = p.Datos_Piezas(1, 0)
                            p.BtnquitarPieza.PerformClick()
                            p.CheckCaja.Checked = False
                            p.BtnEliminarDetPal.PerformClick()
                            Ui.Answer = DialogResult.OK
                            ' The pallet is deleted, and no Pallets_Lote row may keep its number.
                            p.BtnEliminarPallet.PerformClick()
                            Assert.Equal(0, CInt(Ui.Scalar("SELECT COUNT(*) FROM Pallets_Lote WHERE No_Pallet = @p0", folio)))
                            Ui.Answer = DialogResult.Yes
                            ' A second pallet gets a plain box at row 0. CheckMix adds the MIX box
                            ' at row 1, and 5 pieces go into that MIX box.
                            folio = RegistraPallet(p)
                            p.TxtCajasDescargar.Text = "1"
                            p.BtnAgregarDetPal.PerformClick()
                            p.CheckMix.Checked = True
                            p.BtnAgregarDetPal.PerformClick()
                            ClickCelda(p.Datos_Cajas, 1, 1)
                            p.TxtPiezasDescargar.Text = "5"
                            p.Button3.PerformClick()
                            ' A mouse press on column 11 of the MIX row must leave that box
                            ' COMPLETO in Cajas_Pallet.
                            Pulsa(p.Datos_Cajas, 11, 1)
                            Assert.Equal("COMPLETO", Q("SELECT Estado_Caja FROM Cajas_Pallet WHERE Id_Pallet = @p0 AND Caja_Combinada = 'MIX'", folio))
                            ' A press on column 5 of the current pallet row is followed by finding
                            ' the pallet on the Completos tab.
                            Pulsa(p.Datos_Pallets, 5, p.Datos_Pallets.CurrentRow.Index)
                            p.Tabcontrol.SelectedTab = p.Completos
                            Dim k = p.Datos_PalletsTerminados.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = folio).Index
                            p.Datos_PalletsTerminados.CurrentCell = p.Datos_PalletsTerminados(1, k)
                            ' Clicking the finished pallet loads its detail, which holds 2 boxes:
                            ' the plain one and the MIX one.
                            Raise(p.Datos_PalletsTerminados, "OnClick", EventArgs.Empty)
                            Assert.Equal(2, p.Datos_DetallePalletsTerminados.RowCount)
                            Dim c = p.Datos_PalletsTerminados.Columns("BtnCheck").Index
                            p.Datos_PalletsTerminados.CurrentCell = p.Datos_PalletsTerminados(c, k)
                            ' The content click on the BtnCheck column sets the pallet back to
                            ' INCOMPLETO.
                            Raise(p.Datos_PalletsTerminados, "OnCellContentClick", New DataGridViewCellEventArgs(c, k))
                            Assert.Equal("INCOMPLETO", Q("SELECT Estado_Pallet FROM Pallets_Lote WHERE No_Pallet = @p0", folio))
                            p.Tabcontrol.SelectedTab = p.Lotes
                            Ui.Answer = DialogResult.OK
                            ' A code that still holds boxes cannot be removed, and the message
                            ' says so.
                            p.BtnQuitarCodigoProducto.PerformClick()
                            Assert.Contains("El codigo contiene cajas, es necesario eliminarlas para continuar con el proceso", Ui.Messages)
                        End Sub)
    End Sub

    ' Faults: a box taken off a pallet reverses its pallet material counted by piece (1 a piece, 12 pieces:
    ' -12, not 0), and a formula ingredient of 0.01 lb or less with its own negated pounds and kilograms
    ' (0.1 % of 9 lb: -0.009 lb, -0.0041 kg), not positive with the kilograms of the ingredient before it.
    <Fact>
    Public Sub Pallets_QuitarCaja_RevierteMaterialPorPiezaEIngredienteMenor()
        Envasa()
        Dim formula = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Nombre_Formula = @p0", "FORMULA " & U))
        ' Two products are created: TAPA, a pallet material counted by piece, and SAL, an
        ' ingredient at 0.1 of the formula.
        Ui.Exec("INSERT INTO Catalogo_Productos(Nombre_Producto) VALUES (@p0), (@p1)", "TAPA " & U, "SAL " & U)
        Dim tapa = CInt(Ui.Scalar("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", "TAPA " & U))
        Dim sal = CInt(Ui.Scalar("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", "SAL " & U))
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (@p0, @p1, 0.1)", sal, formula)
        Ui.Exec("INSERT INTO Detalle_Presentaciones (Id_Presentacion, Id_Producto, Nombre_Producto, Cantidad, MaterialPor, Tipo_Material) VALUES ((SELECT Id_Presentacion FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0), @p1, @p2, 1, 'PIEZA', 'M. PALETIZADO')", "C12" & U, tapa, "TAPA " & U)
        Dim folio = 0
        EnPallets("12", Sub(p)
                            p.CmbCodigoProducto.SelectedItem = p.CmbCodigoProducto.Items.Cast(Of Object).First(Function(i) i.ToString().Contains("C12" & U))
                            p.BtnAgregarCodigoProducto.PerformClick()
                            ClickCelda(p.Datos_ResumenPresentacion, 1, 0)
                            folio = RegistraPallet(p)
                            ' One box of 12 pieces is added and then deleted. The deletion writes
                            ' the reversing material rows.
                            p.TxtCajasDescargar.Text = "1"
                            p.BtnAgregarDetPal.PerformClick()
                            ClickCelda(p.Datos_Cajas, 1, 0)
                            p.BtnEliminarDetPal.PerformClick()
                        End Sub)
        ' Cantidad and CantidadKG are read together for one product of this pallet.
        Dim material = Function(producto As Integer) Q("SELECT CONCAT(Cantidad, '/', CantidadKG) FROM Detalle_MaterialPallet WHERE Id_Pallet = @p0 AND Id_Producto = @p1", folio, producto)
        ' 1 per piece × 12 pieces reversed gives -12.
        Assert.Equal("-12.0000/-12.0000", material(tapa))
        ' 12 pieces × 12 oz / 16 = 9 lb; 0.1 % of 9 lb = 0.009 lb; 0.009 × 0.45359237 ≈ 0.0041 kg.
        ' Both are negated.
        Assert.Equal("-0.0090/-0.0041", material(sal))
    End Sub

    ''' <summary>A mouse click on a grid cell (Mono ends the edit of a check or button cell it leaves).</summary>
    Private Shared Sub Pulsa(g As DataGridView, col As Integer, row As Integer)
        ' cutOverflow False gives the full cell rectangle. The press lands 5 px inside its
        ' top-left corner. Only a mouse press is raised, with no release.
        Dim rc = g.GetCellDisplayRectangle(col, row, False)
        Raise(g, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, rc.X + 5, rc.Y + 5, 0))
    End Sub

    Private Shared Function RegistraPallet(p As FrmPalletsLote) As Integer
        p.Tabcontrol.SelectedTab = p.Paletizado
        ' The next pallet number is taken as Folio_Pallet + 1 before registering; for example, 41
        ' gives 42. The new row is then found by that number.
        Dim folio = CInt(Ui.Scalar("SELECT Folio_Pallet FROM Folios")) + 1
        p.CmbTarimas.Text = "TARIMA PRUEBA"
        p.BtnRegistrarPallet.PerformClick()
        ' Clicking the new pallet's row makes it current, so boxes are added to it.
        ClickCelda(p.Datos_Pallets, 1, p.Datos_Pallets.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = folio).Index)
        Return folio
    End Function

    ' Slip: the per-day ingredients and materials report finds the packed lots of the run, both presentations.
    <Fact>
    Public Sub ReportePTPorDia_LotesDelEnvasado()
        Envasa()
        ' The report kind is stored before the listing is created by the access below.
        Modulo.referencia = "REPORTEPTPORDIA"
        Dim r = F.FrmListadoProductoTerminado
        r.Show()
        Try
            ' The run's row is found by Folio in column 1.
            r.Datos_Lotes.CurrentCell = r.Datos_Lotes(1, r.Datos_Lotes.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(1).Value) = Folio).Index)
            r.BtnAceptar.PerformClick()
            Ui.Pump()
            Dim hoja = Ui.ExcelSheet("REPORTE")
            ' Each presentation must start a line of the sheet, so both packed lots are listed.
            Assert.Contains(vbLf & "12 ONZAS", hoja)
            Assert.Contains(vbLf & "8 ONZAS", hoja)
        Finally
            ' The listing is closed even when an assert fails, so the next test starts without it
            ' open.
            r.Close()
        End Try
    End Sub
    ' Enter in the end-date box with the date half typed leaves the listing as it is.
    <Fact>
    Public Sub ReportePTPorDia_FechaIncompletaNoCierraLaLista()
        Ui.Watch()
        Modulo.referencia = "REPORTEPTPORDIA"
        Dim r = F.FrmListadoProductoTerminado
        r.Show()
        Try
            Dim filas = r.Datos_Lotes.RowCount
            ' "15" leaves the masked date half typed. Enter must leave the row count unchanged.
            r.MaskFfin.Text = "15"
            Raise(r.MaskFfin, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal(filas, r.Datos_Lotes.RowCount)
        Finally
            r.Close()
        End Try
    End Sub
    ' Enter in the I+D transfer list's end-date box with the date half typed leaves the list empty,
    ' and a double-click on the empty list opens nothing.
    <Fact>
    Public Sub TraspasosID_FechaIncompletaVaciaLaListaYElDobleClicNoAbreNada()
        Ui.Watch()
        Dim listado = F.FrmListadoTraspasosProduccion
        listado.Show()
        Try
            listado.MaskFfin.Text = "15"
            Raise(listado.MaskFfin, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            ' A half-typed date leaves the list with no rows.
            Assert.Equal(0, listado.Datos_Traspasos.RowCount)
            Dim abiertas = 0
            ' Every form handed to the lambda is counted and closed. A double-click on the empty
            ' grid must leave the count at 0.
            Ui.OnDialog = Sub(d)
                              abiertas += 1
                              d.Close()
                          End Sub
            Raise(listado.Datos_Traspasos, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal(0, abiertas)
        Finally
            listado.Close()
        End Try
    End Sub
    ' Slip: reprocess stock of type REPROCESO 2, entered in FrmPalletsLote, is listed by the REPROCESO 2
    ' transfer's search, also when its lot is typed.
    <Fact>
    Public Sub TraspasoReproceso2_ListaSuExistencia()
        Envasa()
        EnPallets("12", Sub(p)
                            ' The reprocess type at index 2 is entered with 5 pieces (3.75 lb)
                            ' through Button9.
                            p.CmbTReproceso.SelectedIndex = 2
                            p.TxtReprocesoT.Text = "5" : p.TxtLibrasReprocesoT.Text = "3.75"
                            p.Button9.PerformClick()
                        End Sub)
        ' A new FrmBuscar is used, not the one EnPallets left, so it loads this search.
        F.FrmBuscar = Nothing
        Modulo.referencia = "REPROCESO 2"
        F.FrmListadoTraspasos.Show()
        ' Nuevo opens the transfer, and the transfer its search, modally: the search's lots are read while it
        ' is up, before and after the lot is typed.
        Dim lotes As New List(Of String), tecleado As New List(Of String)
        ' The Tag marks the transfer as handled, so it is saved only once. Its folio is the time
        ' as HHmmssf; for example, 10:15:30.4 gives 1015304. BtnBuscarProducto then opens
        ' FrmBuscar, whose branch reads the lots before and right after the lot is typed.
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is FrmBuscar Then
                              Dim b = DirectCast(d, FrmBuscar)
                              lotes.AddRange(b.Datos_Busqueda.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)))
                              b.TxtBuscar.Text = "L" & U
                              tecleado.AddRange(b.Datos_Busqueda.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)))
                              b.Close()
                          ElseIf TypeOf d Is FrmTraspasosPT AndAlso d.Tag Is Nothing Then
                              d.Tag = 1
                              d.BeginInvoke(Sub()
                                                Dim t = DirectCast(d, FrmTraspasosPT)
                                                t.TxtFolio.Text = DateTime.Now.ToString("HHmmssf")
                                                t.BtnGuardar.PerformClick()
                                                t.BtnBuscarProducto.PerformClick()
                                                d.Close()
                                            End Sub)
                          End If
                      End Sub
        F.FrmListadoTraspasos.BtnNuevo.PerformClick()
        ' The handler is cleared so no later form in this process is caught by it.
        Ui.OnDialog = Nothing
        Assert.Contains("L" & U, lotes)
        Assert.Contains("L" & U, tecleado)
    End Sub

    ' Slips: Traspasos a I+D gives FrmTraspasosPT its type, so Nuevo + Guardar saves the header, and the next
    ' Nuevo starts without the last notes; a reopened transfer prints its lines and its folio.
    <Fact>
    Public Sub TraspasosID_GuardaReabreEImprime()
        Ui.Watch()
        ' ×10 leaves room for the two saves, which use folio + 1 and folio + 2; for example,
        ' 1015304 gives 10153041 and 10153042.
        Dim folio = CInt(DateTime.Now.ToString("HHmmssf")) * 10
        Dim notas As New List(Of String), reabierto = False
        Ui.OnDialog = Sub(d)
                          ' Tag is set while a transfer is handled and cleared at 708. The same
                          ' instance, if shown again by the second Nuevo, is handled again.
                          If TypeOf d IsNot FrmTraspasosPT OrElse d.Tag IsNot Nothing Then Return
                          d.Tag = 1
                          d.BeginInvoke(Sub()
                                            Dim t = DirectCast(d, FrmTraspasosPT)
                                            If reabierto Then
                                                ' the double-click opens it modally too: it prints while it is up
                                                t.BtnImprimir.PerformClick()
                                                d.Close()
                                                Return
                                            End If
                                            ' The notes are recorded as each new transfer opens,
                                            ' before anything is typed. The second entry must be
                                            ' empty.
                                            notas.Add(t.TxtObservaciones.Text)
                                            t.TxtFolio.Text = folio + notas.Count
                                            t.TxtObservaciones.Text = "NOTA I+D"
                                            t.BtnGuardar.PerformClick()
                                            d.Tag = Nothing
                                            d.Close()
                                        End Sub)
                      End Sub
        Dim listado = F.FrmListadoTraspasosProduccion
        listado.Show()
        listado.BtnNuevo.PerformClick()
        listado.BtnNuevo.PerformClick()
        ' The first transfer saved from this list must have the REPROCESO type.
        Assert.Equal("REPROCESO", Q("SELECT Tipo_Traspaso FROM TraspasosPT WHERE Folio = @p0", folio + 1))
        Assert.Equal("", notas(1))
        ' A detail line, lot LT & U with 3.75 lb, is added to the first transfer. The reopened
        ' transfer must print it.
        Ui.Exec("INSERT INTO Detalle_TraspasosPT (Id_Traspaso, Formula, Presentacion, Lote, Piezas, Libras, Id_Reproceso, Tipo) VALUES (@p0, 'F', '12 ONZAS', @p1, 5, 3.75, 0, 'REPROCESO')", folio + 1, "LT" & U)
        ' Dropping the form makes the double-click build a new transfer that loads the line just
        ' inserted.
        F.FrmTraspasosPT = Nothing
        ' The list is queried again so the row for folio + 1 is there to double-click.
        listado.consulta_Traspasos()
        listado.Datos_Traspasos.CurrentCell = listado.Datos_Traspasos(1, listado.Datos_Traspasos.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(2).Value) = folio + 1).Index)
        ' Switches the handler to the print branch before the double-click opens the transfer.
        reabierto = True
        Raise(listado.Datos_Traspasos, "OnDoubleClick", EventArgs.Empty)
        Ui.OnDialog = Nothing
        Ui.Pump()
        Dim hoja = Ui.ExcelSheet("REPORTE")
        Assert.Contains("LT" & U, hoja)
        Assert.Contains("Folio:" & vbTab & vbTab & (folio + 1), hoja)
        ' the pound total keeps the rows' fractions
        Assert.Contains(vbTab & "3.75", hoja.Split(CChar(vbLf)).First(Function(l) l.StartsWith("Total:")))
    End Sub

    ' Slip: once its batch is picked, FrmPalletsLote offers the catalog's pallet materials and the open orders
    ' (Mono raises no Activated when its modal pick-list closes), so a pallet is registered with both.
    <Fact>
    Public Sub Pallets_TarimaYPedidoDeSusListas()
        Envasa()
        ' The order id is 1,000,000,000 plus the first 7 hex digits of U. The largest value is
        ' 1,000,000,000 + 268,435,455 = 1,268,435,455, which stays below Int32.MaxValue.
        Ui.Exec("INSERT INTO Pedidos(Id_Pedido, Id_Cliente, Fecha_Pedido, Fecha_Entrega, Num_Pedido, Tipo_Proceso, Estatus, Fecha_Llegada) VALUES (@p0, 0, @p1, @p1, @p2, 'PRODUCCION', 'INCOMPLETO', @p1)", 1000000000 + Convert.ToInt32(U.Substring(0, 7), 16), Today, "P" & U)
        EnPallets("12", Sub(p)
                            p.Tabcontrol.SelectedTab = p.Paletizado
                            ' Both lists are picked by exact text. The assert shows that both
                            ' entries were offered and taken.
                            p.CmbTarimas.SelectedIndex = p.CmbTarimas.FindStringExact("TARIMA PRUEBA")
                            p.CmbPedido.SelectedIndex = p.CmbPedido.FindStringExact("P" & U)
                            Assert.Equal({"TARIMA PRUEBA", "P" & U}, {p.CmbTarimas.Text, p.CmbPedido.Text})
                            Dim folio = CInt(Ui.Scalar("SELECT Folio_Pallet FROM Folios")) + 1
                            p.BtnRegistrarPallet.PerformClick()
                            ' The joined row checks that the new pallet stored both the material
                            ' and the order.
                            Assert.Equal("TARIMA PRUEBA/P" & U, Q("SELECT CONCAT(l.Tarima, '/', d.Num_Pedido) FROM Pallets_Lote l JOIN Pedidos d ON d.Id_Pedido = l.Id_Pedido WHERE l.No_Pallet = @p0", folio))
                        End Sub)
    End Sub
End Class
