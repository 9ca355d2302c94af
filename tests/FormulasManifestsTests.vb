' Formulas, batches, carriers, the fruit requirement and exits: a refused formula edit and an export, the lots
' a batch's undone distribution gives back, a new carrier and its trucks, a requirement's lines, an exit's movements.
Public Class FormulasManifestsTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for every test, so U gives each test its own eight-character
    ''' suffix for all the names and codes it inserts.
    ''' </summary>
    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()

    ''' <summary>
    ''' Runs before each test; Dispose closes the forms after each one, so no screen left open
    ''' carries into the next test.
    ''' </summary>
    Public Sub New()
        Ui.Watch()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.CloseForms()
    End Sub

    ''' <summary>
    ''' Inserts the ingredient "SAL "&amp;U (code "C"&amp;U, unit 1002) and returns its id, looked
    ''' up by name. Every test calls it at most once, since a second call would add a same-named
    ''' row.
    ''' </summary>
    Private Function Producto() As Integer
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, CodigoInterno) VALUES (@p0, 'INGREDIENTES', 'INGREDIENTES', 1002, 'ACTIVO', @p1)", "SAL " & U, "C" & U)
        Return CInt(Ui.Scalar("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", "SAL " & U))
    End Function

    ''' <summary>
    ''' Inserts the formula "MEZCLA "&amp;U with 300 mixer pounds. When idProducto &gt; 0 it also
    ''' adds that product as a 100-unit component; 0 leaves the formula without components. It
    ''' always adds the presentation "VASO "&amp;U (code "P"&amp;U) packaged under this formula: 12
    ''' pieces per box, 100 boxes per pallet.
    ''' </summary>
    Private Function Formula(idProducto As Integer) As Integer
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno, FechaEmision, FechaActualizacion, LbsMezcladora, EstatusLiberacion) VALUES (@p0, 1002, @p1, @p2, @p2, 300, 0)", "MEZCLA " & U, "M" & U, Today)
        Dim id = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Codigo_Interno = @p0", "M" & U))
        If idProducto > 0 Then Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (@p0, @p1, 100)", idProducto, id)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 12, 100, 8, 5, @p1, @p2)", "VASO " & U, id, "P" & U)
        Return id
    End Function

    <Fact>
    Public Sub Formulas_EditarRespondidoNoNoGuarda()
        Dim prod = "SAL " & U
        Producto()
        Dim idf = Formula(0)
        ' With no WHERE clause, this fills the NULL columns of every formula in the table, not
        ' only the new one, before the screen loads them all.
        Ui.Exec("UPDATE Catalogo_Formulas SET Id_UnidadMedida = ISNULL(Id_UnidadMedida, 1002), Codigo_Interno = ISNULL(Codigo_Interno, ''), Observaciones = ISNULL(Observaciones, ''), FechaEmision = ISNULL(FechaEmision, @p0), FechaActualizacion = ISNULL(FechaActualizacion, @p0), EstatusLiberacion = ISNULL(EstatusLiberacion, 0)", Today)
        Dim fm = F.FrmFormulas
        fm.Show()
        Ui.Pump()
        Dim fila = fm.Datos_Paquetes.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = idf)
        fm.Datos_Paquetes.CurrentCell = fila.Cells(1)
        ' Runs the grid's double-click handler directly for the formula's row, loading it into the
        ' editor.
        Run(fm, "Datos_Paquetes_CellDoubleClick", New DataGridViewCellEventArgs(1, fila.Index))
        ' Saved without components, it still exports.
        fm.BtnExcel.PerformClick()
        Ui.Pump()
        Assert.Contains("Reporte generado exitosamente", Ui.Messages)
        Assert.Contains("MEZCLA " & U, Ui.ExcelSheet("REPORTE"))
        ' Adds the product as a component, then changes the mixer pounds from 300 to 450. That
        ' makes the edit match an existing record and raise the duplicate prompt.
        fm.TxtProducto.Text = prod : fm.TxtCantidad.Text = "100"
        Run(fm, "BtnAgregar_Click_1")
        fm.TxtLbsMezcladora.Text = "450"
        ' No to the prompt must leave 300 stored. Yes, given just after, must store 450.
        Ui.Watch(DialogResult.No)
        fm.BtnEditar.PerformClick()
        Assert.Contains("Ya existe un registro con la informacion deseada, ¡deseas continuar?", Ui.Messages)
        Assert.Equal(300D, CDec(Ui.Scalar("SELECT LbsMezcladora FROM Catalogo_Formulas WHERE Id_Formula = @p0", idf)))
        Ui.Watch(DialogResult.Yes)
        fm.BtnEditar.PerformClick()
        Assert.Equal(450D, CDec(Ui.Scalar("SELECT LbsMezcladora FROM Catalogo_Formulas WHERE Id_Formula = @p0", idf)))
    End Sub

    <Fact>
    Public Sub Batch_EliminarDistribucionDevuelveACadaLoteLoQueDio()
        Dim idp = Producto()
        Formula(idp)
        ' A random run base, so each lot's Id_Corrida (base plus 10, 6 or 8) differs between runs.
        Dim corrida = New Random().Next(1000000, 9000000)
        For Each l In {10, 6, 8}
            Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, Almacen, Id_Documento, Id_Corrida) VALUES (@p0, @p1, @p2, @p3, 'INGREDIENTES', 1, @p4)", idp, "L" & l & U, l, Today, corrida + l)
        Next
        F.FrmListadoLotes.Show()
        Ui.Pump()
        Run(F.FrmListadoLotes, "BtnNuevo_Click")
        Dim bt = F.FrmBatch
        ' The shared presentation code is set before the batch's Nuevo runs.
        GalbeRen.Modulo.codigopresentacion = "P" & U
        Run(bt, "BtnNuevo_Click")
        bt.TxtFormula.Text = "MEZCLA " & U : bt.TxtCodigo.Text = "P" & U : bt.TxtPresentacion.Text = "VASO " & U
        bt.TxtCapacidad.Text = "20"
        bt.Button2.PerformClick()
        Run(bt, "BtnGuardar_Click")
        Run(bt, "BtnDistribuir_Click")
        Dim existencia = Function(l As Integer) CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Lote = @p0", "L" & l & U))
        ' A capacity of 20 is expected to take all 6 from L6, all 8 from L8 and 6 of L10's 10,
        ' leaving {0, 0, 4}.
        Assert.Equal({0D, 0D, 4D}, {existencia(6), existencia(8), existencia(10)})
        Run(bt, "BtnEliminarDist_Click")
        ' Undoing the distribution must give each lot exactly what it gave, clear the batch's
        ' detail rows and zero its process pounds.
        Assert.Equal({6D, 8D, 10D}, {existencia(6), existencia(8), existencia(10)})
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Detalle_LotificacionProductos WHERE Id_Presentacion = @p0", "P" & U)))
        Assert.Equal(0D, CDec(Ui.Scalar("SELECT Libras_Proceso FROM Lotificacion_Productos WHERE Id_Presentacion = @p0", "P" & U)))
    End Sub

    <Fact>
    Public Sub Transportistas_CamionesSeRecarganYNuevoLimpia()
        Dim tr = F.FrmTransportistas
        tr.Show()
        Ui.Pump()
        tr.TxtEmpresa.Text = "FLETES " & U : tr.TxtContacto.Text = "ANA" : tr.TxtDomicilio.Text = "CALLE 1" : tr.TxtCiudad.Text = "URUAPAN"
        tr.CmbEstado.SelectedIndex = 0 : tr.TxtCorreo.Text = "ANA@FLETES.MX"
        Run(tr, "BtnGuardar_Click")
        ' The carrier just saved is located by company name, because its position in the grid is
        ' not fixed.
        Dim fila = tr.Datos_Transportistas.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "FLETES " & U).Index
        tr.Datos_Transportistas.CurrentCell = tr.Datos_Transportistas(1, fila)
        Ui.Raise(tr.Datos_Transportistas, "OnCellClick", New DataGridViewCellEventArgs(1, fila))
        ' The mail is listed under CORREO and comes back into its box; no second phone is stored.
        Assert.Equal({"", "ANA@FLETES.MX"}, {CStr(tr.Datos_Transportistas(10, fila).Value), CStr(tr.Datos_Transportistas(11, fila).Value)})
        Assert.Equal({"ANA@FLETES.MX", ""}, {tr.TxtCorreo.Text, tr.TxtTelefono1.Text})
        ' Each pass adds one truck from TxtTractor. Both must be listed afterwards, in the order
        ' added.
        For Each t In {"T1", "T2"}
            tr.TxtTractor.Text = t
            Run(tr, "AgregarTransporte_Click")
        Next
        Assert.Equal({"T1", "T2"}, tr.Datos_Transportes.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
        ' Nuevo must blank the carrier's fields.
        Run(tr, "BtnNuevo_Click")
        Assert.Equal("", tr.TxtEmpresa.Text & tr.TxtContacto.Text & tr.TxtDomicilio.Text & tr.TxtCiudad.Text)
        ' No driver is listed now: deleting one says that none is selected.
        Ui.Messages.Clear()
        tr.Button2.PerformClick()
        Assert.Equal({"No se ha seleccionado registro para eliminar"}, Ui.Messages.ToArray())
    End Sub

    ' Listing the carriers, and a carrier's drivers and trucks, and deleting a driver, give the connection back to the pool:
    ' the next connection opened is that same one (the screen's own pool here, so that no other test's connection is handed out).
    <Fact>
    Public Sub Transportistas_ListasDevuelvenSuConexion()
        Ui.Exec("INSERT INTO Catalogo_Transportistas (Empresa, Nombre, Ciudad, Estado) VALUES (@p0, 'ANA', 'URUAPAN', 'MICHOACAN')", "FLETES " & U)
        Ui.Exec("INSERT INTO Catalogo_Choferes (Nombre_Chofer, Telefono, Empresa_Chofer, Id_Transportista) SELECT @p0, '', Empresa, Id_Transportista FROM Catalogo_Transportistas WHERE Empresa = @p1", "JUAN " & U, "FLETES " & U)
        Dim conexion = GalbeRen.Modulo.conection
        ' A unique Application Name changes the connection string, and SqlClient keeps a separate
        ' pool per distinct string.
        GalbeRen.Modulo.conection = conexion & ";Application Name=Transportistas " & U
        Try
            ' @@SPID is the server session id. Seeing the same id after each step shows the pooled
            ' connection was returned rather than another one being opened.
            Dim primera = CInt(Ui.Scalar("SELECT @@SPID"))
            Dim tr = F.FrmTransportistas
            tr.Show()
            Ui.Pump()
            Assert.Equal(primera, CInt(Ui.Scalar("SELECT @@SPID")))
            Dim g = tr.Datos_Transportistas
            Dim fila = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "FLETES " & U).Index
            g.CurrentCell = g(1, fila)
            Ui.Raise(g, "OnCellClick", New DataGridViewCellEventArgs(1, fila))
            Assert.Equal(primera, CInt(Ui.Scalar("SELECT @@SPID")))
            tr.Datos_Choferes.CurrentCell = tr.Datos_Choferes(1, 0)
            ' OK answers the delete confirmation.
            Ui.Answer = DialogResult.OK
            tr.Button2.PerformClick()
            Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Choferes WHERE Nombre_Chofer = @p0", "JUAN " & U)))
            Assert.Equal(primera, CInt(Ui.Scalar("SELECT @@SPID")))
        Finally
            ' Restored in Finally so later tests go back to the shared connection string even when
            ' an assert fails.
            GalbeRen.Modulo.conection = conexion
        End Try
    End Sub

    <Fact>
    Public Sub Requerimiento_LineaSinCajasNoTomaElPlanDeOtra()
        Dim idf = Formula(Producto())
        Dim idPres = CInt(Ui.Scalar("SELECT Id_Presentacion FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0", "P" & U))
        Ui.Exec("INSERT INTO Requerimiento_Fruta (Fecha, NumerosPedidos) VALUES (@p0, @p1)", Today, "R" & U)
        Dim folio = CInt(Ui.Scalar("SELECT Id_RequerimientoFruta FROM Requerimiento_Fruta WHERE NumerosPedidos = @p0", "R" & U))
        Dim lineas(1) As Integer
        For i = 0 To 1
            ' Two lines of the same requirement, formula and presentation, ordered 1 and 2. Each
            ' gets one box "#1", of 5 and 10 boxes respectively.
            Ui.Exec("INSERT INTO Detalle_RequerimientoFruta (Id_RequerimientoFruta, Id_Formula, Id_Presentacion, Presentacion, Orden) VALUES (@p0, @p1, @p2, '8 ONZAS', @p3)", folio, idf, idPres, i + 1)
            lineas(i) = CInt(Ui.Scalar("SELECT MAX(Id_DetalleRequerimientoFruta) FROM Detalle_RequerimientoFruta"))
            Ui.Exec("INSERT INTO Caja_RequerimientoFruta (Id_DetalleRequerimientoFruta, NumCaja, CantidadCaja) VALUES (@p0, '#1', @p1)", lineas(i), 5 * (i + 1))
        Next
        Dim lista = F.FrmListadoRequerimientoDeFruta
        ' The listing's mode and the folio are set before Show, so they are in place when the
        ' screen loads.
        lista.StatusForm = "EDITAR"
        Dim rf = F.FrmRequerimientoDeFruta
        rf.TxtFolioRequerimiento.Text = CStr(folio)
        rf.Show()
        Ui.Pump()
        ' The tab count is kept so the box removal can be checked for adding or dropping none.
        Dim pestanas = rf.TbRequerimientoFruta.TabCount
        Assert.Equal(60D, CDec(rf.DGVRequerimientoDeFruta(43, 0).Value))

        ' The first line's only box is removed: its row and stored totals come to 0, the second keeps its own.
        Dim col = rf.DGVRequerimientoDeFruta.Columns("CAJA").Index
        rf.DGVRequerimientoDeFruta.CurrentCell = rf.DGVRequerimientoDeFruta(col, 0)
        Run(rf, "DGVRequerimientoDeFruta_CellClick", New DataGridViewCellEventArgs(col, 0))
        ' OK answers the removal confirmation.
        Ui.Watch(DialogResult.OK)
        rf.BtnQuitarCaja.PerformClick()
        Assert.Equal({0D, 120D}, {CDec(rf.DGVRequerimientoDeFruta(43, 0).Value), CDec(rf.DGVRequerimientoDeFruta(43, 1).Value)})
        Assert.Equal(0D, CDec(Ui.Scalar("SELECT Piezas_Totales FROM Detalle_RequerimientoFruta WHERE Id_DetalleRequerimientoFruta = @p0", lineas(0))))
        Assert.Equal(pestanas, rf.TbRequerimientoFruta.TabCount)
    End Sub

    ''' <summary>Salida por Fórmula as the menu opens it (the listing's Nuevo, the screen shown modally): after
    ''' each formula picked in FrmBuscar, Presentación lists that formula's presentations and no other.</summary>
    <Fact>
    Public Sub SalidaPorFormula_PresentacionListaLasDeLaFormulaElegida()
        Dim codigos As New Dictionary(Of String, String())
        For Each n In {"A", "B"}
            Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno, Observaciones, FechaEmision, FechaActualizacion, LbsMezcladora, EstatusLiberacion) VALUES (@p0, 1002, @p1, '', @p2, @p2, 300, 0)", "FORMULA " & n & U, n & U, Today)
            Dim id = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Codigo_Interno = @p0", n & U))
            ' Each formula gets two presentation codes, for example "A1"&U and "A2"&U. They are
            ' already in sorted order, matching the sorted listing compared below.
            codigos(n) = {n & "1" & U, n & "2" & U}
            For Each c In codigos(n)
                Ui.Exec("INSERT INTO Catalogo_Presentaciones (VidaUtil, Descripcion, Pzas_Caja, Cajas_Pallet, Id_Material, Cantidad, Id_UnidadMedida, Fajillas, Id_Paquete, Codigo_Presentacion, PesoBruto_Cajas, Presentacion) VALUES (30, @p0, 12, 100, 0, 8, 5, 0, @p1, @p2, 7, '8 ONZAS')", "VASO " & c, id, c)
            Next
        Next
        ' Selects the FrmBuscar row whose second column equals the text, raises its double click
        ' and pumps briefly so the pick takes effect.
        Dim dobleClic = Sub(b As GalbeRen.FrmBuscar, texto As String)
                            b.Datos_Busqueda.CurrentCell = b.Datos_Busqueda.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = texto).Cells(1)
                            Ui.Raise(b.Datos_Busqueda, "OnDoubleClick")
                            Ui.Pump(50)
                        End Sub
        Dim listadas As New Dictionary(Of String, String())
        Dim lista = F.FrmListadoSalidaPorDesecho
        lista.Show()
        Ui.InDialog(Of GalbeRen.FrmSalidaPorDesecho)(AddressOf lista.BtnNuevo.PerformClick,
            Sub(d)
                ' The folio comes from the clock in the same way as in the other tests, giving a
                ' seven- or eight-digit number.
                d.TxtFolio.Text = CStr(CInt(Date.Now.Ticks \ 10000 Mod 90000000) + 1000000)
                d.CmbTSalida.Text = "MUESTRAS I+D"
                d.BtnGuardar.PerformClick()
                For Each n In {"A", "B"}
                    ' For each formula, first picks it through the formula search, then captures
                    ' the presentation search's first column, sorted.
                    Ui.InDialog(Of GalbeRen.FrmBuscar)(AddressOf d.BtnFormula.PerformClick, Sub(b) dobleClic(b, "FORMULA " & n & U))
                    Ui.InDialog(Of GalbeRen.FrmBuscar)(AddressOf d.BtnPresentacion.PerformClick,
                        Sub(b) listadas(n) = b.Datos_Busqueda.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).OrderBy(Function(c) c).ToArray())
                Next
            End Sub)
        lista.Close()
        ' Each formula's list must be exactly its own two codes. Any code of A showing up under B
        ' fails the test.
        Assert.Equal(codigos("A"), listadas("A"))
        Assert.Equal(codigos("B"), listadas("B"))
    End Sub

    ''' <summary>A finished-goods reception (RECEPCION PT) takes the formula's ingredient out of production and
    ''' puts it into PT, so the product's balance ends where it began; removing the presentation from the saved
    ''' exit removes both movements.</summary>
    <Fact>
    Public Sub SalidaPorDesecho_RecepcionPTConservaElSaldoYQuitarBorraSusMovimientos()
        Dim idp = Producto()
        Formula(idp)
        ' Seeds a production movement with an ExistenciaLBS of 50. saldo reads that column from
        ' the product's latest movement.
        Ui.Exec("INSERT INTO Movimientos_Inventario (Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_Operacion, Lote, Estatus, Almacen) VALUES (@p0, 'ENTRADA', 'E', @p1, 'SAL', 20, 20, 50, 50, 'COMPRA', 'NA', 'ACTIVO', 'PRODUCCION')", Today, idp)
        Dim saldo = Function() CDec(Ui.Scalar("SELECT ExistenciaLBS FROM Movimientos_Inventario WHERE Id_Movimiento = (SELECT MAX(Id_Movimiento) FROM Movimientos_Inventario WHERE Id_Producto = @p0)", idp))
        Dim folio = CStr(CInt(Date.Now.Ticks \ 10000 Mod 90000000) + 1000000)
        Dim lista = F.FrmListadoSalidaPorDesecho
        lista.Show()
        Ui.InDialog(Of GalbeRen.FrmSalidaPorDesecho)(AddressOf lista.BtnNuevo.PerformClick,
            Sub(d)
                d.TxtFolio.Text = folio
                d.CmbTSalida.Text = "RECEPCION PT"
                d.BtnGuardar.PerformClick()
                d.TxtCodigo.Text = "P" & U : d.LblPresentacion.Text = "VASO " & U : d.TxtLibras.Text = ""
                ' With the pounds box cleared, adding asks for the missing field and adds nothing.
                d.BtnAgregarPresentacion.PerformClick()
                Assert.Equal({"Algunos campos estan vacios"}, Ui.Messages.ToArray())
                Assert.Equal(0, d.DatosPresentaciones.Rows.Count)
                d.TxtLibras.Text = "10"
                d.BtnAgregarPresentacion.PerformClick()
                ' Adding 10 pounds must leave the latest balance at 50, since the reception takes
                ' out and puts in the same amount.
                Assert.Equal(50D, saldo())
                d.DatosPresentaciones.CurrentCell = d.DatosPresentaciones(0, 0)
                Ui.Answer = DialogResult.OK
                d.BtnQuitarPresentacion.PerformClick()
            End Sub)
        lista.Close()
        ' Removing the presentation must delete every movement referencing the folio.
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Movimientos_Inventario WHERE Referencia = @p0", folio)))
    End Sub

    ''' <summary>Two exits saved under one folio with different concepts, as the save allows: deleting the second
    ''' leaves the first with its presentation, its products and its movement.</summary>
    <Fact>
    Public Sub SalidaPorDesecho_EliminarDejaLaOtraSalidaDelFolio()
        Dim idf = Formula(Producto())
        ' A second presentation of the same formula, code "Q"&U, so each exit below adds a
        ' different one.
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 12, 100, 16, 5, @p1, @p2)", "TARRO " & U, idf, "Q" & U)
        Dim folio = CStr(CInt(Date.Now.Ticks \ 10000 Mod 90000000) + 1000000)
        Dim lista = F.FrmListadoSalidaPorDesecho
        lista.Show()
        Ui.InDialog(Of GalbeRen.FrmSalidaPorDesecho)(AddressOf lista.BtnNuevo.PerformClick,
            Sub(d)
                ' Two exits share the folio: MUESTRAS I+D with presentation P, then SALIDAS POR
                ' MERMA with Q. Nuevo comes before each, and Eliminar acts on the second, which is
                ' current.
                For Each salida In {({"MUESTRAS I+D", "P"}), ({"SALIDAS POR MERMA", "Q"})}
                    d.BtnNuevo.PerformClick()
                    d.TxtFolio.Text = folio : d.CmbTSalida.Text = salida(0)
                    d.BtnGuardar.PerformClick()
                    d.TxtCodigo.Text = salida(1) & U : d.TxtLibras.Text = "10"
                    d.BtnAgregarPresentacion.PerformClick()
                Next
                Ui.Answer = DialogResult.OK
                d.BtnEliminar.PerformClick()
            End Sub)
        lista.Close()
        Dim cuenta = Function(sql As String) CInt(Ui.Scalar(sql, folio))
        ' One row per table means only the second exit's header, detail, product and movement were
        ' removed.
        Assert.Equal({1, 1, 1, 1}, {cuenta("SELECT count(*) FROM SalidaPorDesecho WHERE Folio = @p0"),
                                    cuenta("SELECT count(*) FROM Detalle_SalidaPorDesecho WHERE Folio = @p0"),
                                    cuenta("SELECT count(*) FROM Detalle_ProductosDesecho WHERE Folio = @p0"),
                                    cuenta("SELECT count(*) FROM Movimientos_Inventario WHERE Referencia = @p0")})
        ' The rows left must all belong to the first exit: its concept, its presentation code and
        ' its movement's operation.
        Assert.Equal({"MUESTRAS I+D", "P" & U, "MUESTRAS I+D"}, {CStr(Ui.Scalar("SELECT Concepto_Salida FROM SalidaPorDesecho WHERE Folio = @p0", folio)),
                                                                 CStr(Ui.Scalar("SELECT Codigo_Presentacion FROM Detalle_ProductosDesecho WHERE Folio = @p0", folio)),
                                                                 CStr(Ui.Scalar("SELECT Operacion FROM Movimientos_Inventario WHERE Referencia = @p0", folio))})
    End Sub
End Class
