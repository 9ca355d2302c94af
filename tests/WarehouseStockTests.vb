' Warehouse: entries and exits made through the capture screens, read back by the
' kardex, the exit lines, the direct exit's stock pick and the inventory and requisition sheets.
Public Class WarehouseStockTests
    Implements IDisposable

    ''' <summary>
    ''' F is the project's default form collection, so each form used below is the same instance
    ''' across a test's steps until it is closed.
    ''' </summary>
    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    ''' <summary>
    ''' U is the first eight hex digits of a new GUID in upper case. It is appended to every
    ''' product, lot and concept a test creates, so each test finds its own rows by name even when
    ''' other rows already exist.
    ''' </summary>
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()

    ''' <summary>
    ''' xUnit creates a new instance of the class for each test and disposes it afterwards, so this
    ''' teardown runs once per test and forms left open do not reach the next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.CloseForms()
    End Sub

    ''' <summary>A new catalog product and an entry document in almacen with one line per lot (lb).</summary>
    Private Function Entrada(almacen As String, ParamArray libras() As String) As String
        ' The product name depends only on U, so Entrada is called at most once per test. A second
        ' call would insert a second product with the same name.
        Dim prod = "PROD " & U
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 'INGREDIENTES', 'INGREDIENTES', 1002, 'ACTIVO')", prod)
        Dim lista = F.frmListadoEntradas
        lista.Show()
        Dim ce = F.FrmCapturaEntrada
        ' Guardar runs before any Agregar, so every line is added under the folio that the saved
        ' header gets.
        Ui.InDialog(ce, Sub() Run(lista, "BtnNuevo_Click"),
                    Sub()
                        ce.TxtConcepto.Text = "E " & U
                        ce.cmbalmacen.Text = almacen
                        Run(ce, "BtnGuardar_Click")
                        GalbeRen.Modulo.referencia = "INGREDIENTES"
                        For i = 0 To libras.Length - 1
                            ' Each lot is "L", the line's index and U, so the lots of one call
                            ' differ: ("22.046", "44.092") gives lots L0… and L1…. The quantity
                            ' typed is in pounds.
                            ce.TxtProducto.Text = prod : ce.TxtLote.Text = "L" & i & U : ce.TxtCantidad.Text = libras(i)
                            Run(ce, "BtnAgregar_Click")
                        Next
                    End Sub)
        lista.Close()
        Return prod
    End Function

    <Fact>
    Public Sub Kardex_ListaEntradaYSalidaCapturadasConSusSaldos()
        Ui.Watch()
        ' 110.23 lb is 50 kg, and the kardex rows below show both figures.
        Dim prod = Entrada("INGREDIENTES", "110.23")
        F.FrmListadoSalidas.Show()
        Dim cs = F.FrmCapturaSalida
        cs.Show()
        cs.cmbalmacen.Text = "INGREDIENTES"
        Run(cs, "BtnGuardar_Click")
        cs.TxtProducto.Text = prod
        ' The pick mode is set before FrmExistencias opens, and it names the capture form in use,
        ' as PickLot's modes do in the other tests.
        GalbeRen.Modulo.BusquedaProducto = "CAPTURASALIDA"
        Dim ex = F.FrmExistencias
        ex.Show()
        ex.Datos_Lotes.CurrentCell = ex.Datos_Lotes(0, 0)
        Run(ex, "Datos_Lotes_CellDoubleClick", New DataGridViewCellEventArgs(0, 0))
        ' 22.046 lb is the 10 kg that the assert on the exit line expects.
        cs.TxtCantidad.Text = "22.046"
        Run(cs, "BtnAgregar_Click")
        ' The exit line keeps the 10 kg taken, not the lot's 50 kg.
        Assert.Equal(10D, CDec(Ui.Scalar("SELECT CantidadKGPzas FROM Detalle_Salidas WHERE Id_Salida = @p0", CInt(cs.LblFolio.Text))))

        Dim k = F.FrmKardex
        k.Show()
        Assert.Contains("INGREDIENTES", k.cmbalmacen.Items.Cast(Of String))
        k.FechaInicio.Value = Today : k.FechaFin.Value = Today
        k.Opcion1.Checked = True
        k.cmbalmacen.Text = "INGREDIENTES"
        Run(k, "BtnAceptar_Click")
        Ui.Pump()
        ' The sheet is cut so that it starts at the product's own row. By the asserts below, index
        ' 1 is the entry, index 3 holds the column totals and index 4 holds the balance.
        Dim hoja = Ui.ExcelSheet("REPORTE").Split({vbLf}, StringSplitOptions.None).SkipWhile(Function(l) Not l.Contains(prod)).ToList()
        Assert.Equal({"ENTRADA", "50", "110.23"}, {hoja(1).Split(vbTab)(3), hoja(1).Split(vbTab)(10), hoja(1).Split(vbTab)(11)})
        ' The totals row keeps entries in columns 10–11 and exits as negatives in 12–13: +50 kg /
        ' 110.23 lb and −10 kg / −22.046 lb.
        Assert.Equal({"50", "110.23", "-10", "-22.046"}, hoja(3).Split(vbTab).Skip(10).Take(4).ToArray())
        ' 50 − 10 = 40 kg and 110.23 − 22.046 = 88.184 lb.
        Assert.Equal({"40", "88.184"}, hoja(4).Split(vbTab).Skip(12).Take(2).ToArray())
    End Sub

    <Fact>
    Public Sub SalidaDirecta_OfreceLaExistenciaPTQueListaSuBusqueda()
        Ui.Watch()
        Dim prod = Entrada("INGREDIENTES", "22.046")
        F.FrmListadoSalidas2.Show()
        Dim cs = F.FrmCapturaSalida2
        cs.Show()
        ' The direct exit's almacén list holds PT and nothing else.
        Assert.Equal({"PT"}, cs.cmbalmacen.Items.Cast(Of String).ToArray())
        cs.TxtProducto.Text = prod
        cs.BtnBuscarLote.Enabled = True
        ' A product with no PT movement is listed with no stock.
        Dim fila As Object() = Nothing
        ' The handler ignores any other dialog. It copies columns 3 and 4 of the first lot row and
        ' then closes the pick list.
        Ui.OnDialog = Sub(d As Form)
                          Dim ex = TryCast(d, GalbeRen.FrmExistencias)
                          If ex Is Nothing Then Return
                          fila = {ex.Datos_Lotes(3, 0).Value, ex.Datos_Lotes(4, 0).Value}
                          ex.Close()
                      End Sub
        cs.BtnBuscarLote.PerformClick()
        ' If no FrmExistencias dialog appears, fila stays Nothing and the Select throws, so the
        ' test fails instead of passing.
        Assert.Equal({0D, 0D}, fila.Select(Function(v) CDec(v)).ToArray())
    End Sub

    ''' <summary>The lines of the REPORTE sheet of the inventory report chosen in the menu (reporte), with
    ''' Aceptar on all products or, given producto, on that one alone.</summary>
    Private Function Inventario(reporte As String, Optional producto As String = Nothing) As String()
        Dim inv = F.FrmInventarioActualGeneral
        inv.Show()
        ' The report kind is shared module state, so it is set before Aceptar reads it.
        GalbeRen.Modulo.Reporte = reporte
        If producto Is Nothing Then
            inv.Opcion1.Checked = True
        Else
            inv.Opcion2.Checked = True
            inv.TxtProducto.Text = producto
        End If
        Run(inv, "BtnAceptar_Click")
        Ui.Pump()
        Return Ui.ExcelSheet("REPORTE").Split({vbLf}, StringSplitOptions.None)
    End Function

    <Fact>
    Public Sub InventarioPorProducto_SumaLosLotesDeUnAlmacen()
        Ui.Watch()
        Dim prod = Entrada("INGREDIENTES", "22.046", "44.092")
        ' The two lots give 22.046 + 44.092 = 66.138 lb, which is 30 kg. Assert.Single requires
        ' the lots to be summed into one row for the product.
        Dim filas = Inventario("PRODUCTO").Where(Function(l) l.StartsWith(prod & vbTab)).ToArray()
        Assert.Single(filas)
        Assert.Equal({"30", "66.138", "INGREDIENTES"}, {filas(0).Split(vbTab)(4), filas(0).Split(vbTab)(6), filas(0).Split(vbTab)(8)})
    End Sub

    <Fact>
    Public Sub InventarioPorProducto_UnSoloProductoTitulaCadaColumnaDeSusLotes()
        Ui.Watch()
        Dim prod = Entrada("INGREDIENTES", "22.046")
        Dim hoja = Inventario("PRODUCTO", prod)
        Dim titulos = hoja.First(Function(l) l.StartsWith("PRODUCTO" & vbTab)).Split(vbTab)
        Dim fila = hoja.First(Function(l) l.StartsWith(prod & vbTab)).Split(vbTab)
        ' Title and value are read from the same column index, so each figure is checked under its
        ' own heading (columns 4, 8, 10, 12).
        Assert.Equal({"LOTE", "L0" & U, "EXISTENCIA KGS / PZAS", "10", "EXISTENCIA LIBRA", "22.046", "ALMACEN", "INGREDIENTES"},
                     {titulos(4), fila(4), titulos(8), fila(8), titulos(10), fila(10), titulos(12), fila(12)})
    End Sub

    <Fact>
    Public Sub InventarioPorLoteYSaco_KilosYLibrasBajoSusTitulos()
        Ui.Watch()
        Dim prod = Entrada("INGREDIENTES", "22.046")
        Dim hoja = Inventario("LOTEYSACO")
        Dim titulos = hoja.First(Function(l) l.StartsWith("PRODUCTO" & vbTab)).Split(vbTab)
        Dim fila = hoja.First(Function(l) l.StartsWith(prod & vbTab)).Split(vbTab)
        Assert.Equal({"EXISTENCIA KGS / PZAS", "10", "EXISTENCIA LIBRAS", "22.046"}, {titulos(8), fila(8), titulos(10), fila(10)})
    End Sub
End Class
