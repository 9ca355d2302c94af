' The main window's entries: the screens joined to FrmMenu2, its visible toolbar, the fresh
' ingredient entry listed for preparation, and the LINQ context built into the program.
Public Class MenuEntriesTests
    Implements IDisposable

    ''' <summary>
    ''' F refers to the project's My.Forms default instances, so each form reached through it is the
    ''' same object the main window's menus open. A default instance is rebuilt on its next access
    ''' once it has been disposed.
    ''' </summary>
    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    ''' <summary>
    ''' Eight uppercase hex digits taken from a fresh GUID. They are appended to every name and code
    ''' inserted here, so lookups by name or code find only this instance's rows.
    ''' </summary>
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()

    ''' <summary>
    ''' xUnit builds a new instance for each test and disposes it afterwards. So Watch runs before
    ''' every test and CloseForms after every test.
    ''' </summary>
    Public Sub New()
        Ui.Watch()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.CloseForms()
    End Sub

    ''' <summary>Clicks a menu item of the main window and hands each modal form it opens to hacer, once.</summary>
    Private Sub Menu(item As ToolStripMenuItem, hacer As Action(Of Form))
        ' A form may be handed to OnDialog more than once. vistos keeps hacer from acting twice on
        ' the same form.
        Dim vistos As New List(Of Form)
        ' The handler is set before the click. A modal form opened by the click keeps PerformClick
        ' from returning until that form closes, so it can only be answered from here.
        Ui.OnDialog = Sub(d)
                          If vistos.Contains(d) Then Return
                          vistos.Add(d)
                          hacer(d)
                      End Sub
        ' The main window is shown first, so the item is clicked on an open FrmMenu2, as a user
        ' would click it.
        F.FrmMenu2.Show()
        item.PerformClick()
        Ui.Pump(100)
    End Sub

    <Fact>
    Public Sub Barra_SusBotonesSeVen()
        Dim m = F.FrmMenu2
        ' These are the eight toolbar buttons whose images are checked.
        For Each b In {m.BntRecibaFruta, m.BtnBatch, m.BtnSalidas, m.Button2, m.Button7, m.BtnManifiesto2, m.BtnFrmComprasComercial, m.BtnProgramas}
            ' The centre pixel is sampled with integer division, so a 32×32 image gives (16,16).
            ' CType throws if a button's image is not a Bitmap.
            Dim px = CType(b.Image, System.Drawing.Bitmap).GetPixel(b.Image.Width \ 2, b.Image.Height \ 2)
            Assert.Equal(255, CInt(px.A))
            ' GetBrightness returns HSL lightness from 0 to 1. The centre must therefore be fully
            ' opaque and light. The button name is the failure message, so a failure shows which
            ' button it was.
            Assert.True(px.GetBrightness() > 0.8F, b.Name)
        Next
    End Sub

    <Fact>
    Public Sub EnlaceDatosDataContext_EstaEnElPrograma()
        ' The type is looked up by name in the assembly that holds FrmMenu2. Assembly.GetType
        ' returns Nothing when the name is absent, which is why NotNull is checked before BaseType
        ' is read.
        Dim t = GetType(GalbeRen.FrmMenu2).Assembly.GetType("GalbeRen.EnlaceDatosDataContext")
        Assert.NotNull(t)
        ' The base type is compared by its full name as a string, so this code needs no reference
        ' to System.Data.Linq itself.
        Assert.Equal("System.Data.Linq.DataContext", t.BaseType.FullName)
    End Sub

    <Fact>
    Public Sub TrazabilidadPorBatch_PorFechaYPorLote()
        ' This presentation has code "P" & U. Its description "BOLSA " & U is the text expected
        ' later in the trazabilidad reference.
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 16, 1002, 1, @p1)", "BOLSA " & U, "P" & U)
        ' A batch of today as FrmBatch numbers it (year digit, day of the year, the presentation's first of the day).
        Dim lote = (Today.Year Mod 10) & Today.DayOfYear.ToString("000") & "01"
        ' The batch of 400 is dated today for both lotification and expiry and points at
        ' presentation "P" & U. A report by today's date should therefore include it.
        Ui.Exec("INSERT INTO Lotificacion (Id_Batch, Id_Paquete, Fecha_Lotificacion, Cantidad_Batch, Fecha_Caducidad, Estatus, Id_Presentacion) VALUES (@p0, 1, @p1, 400, @p1, 1, @p2)", lote, Today, "P" & U)
        ' These are filled inside the dialog callbacks and only asserted after Menu has returned.
        Dim porFecha = "", referencia = "", porLote = ""
        Menu(F.FrmMenu2.PorBatchToolStripMenuItem,
             Sub(d)
                 If TypeOf d Is GalbeRen.FrmListadoBatch Then
                     Dim lb = CType(d, GalbeRen.FrmListadoBatch)
                     ' First throws if no row in column 1 holds the presentation code. Putting the
                     ' current cell on that row's first column selects the lot that BtnAceptar
                     ' hands back.
                     lb.Datos_Lotes.CurrentCell = lb.Datos_Lotes.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "P" & U).Cells(0)
                     lb.BtnAceptar.PerformClick()
                     Return
                 End If
                 ' Run from the dialog's own loop, so that the lot list it opens is answered as well.
                 Dim tz = CType(d, GalbeRen.FrmReporteTrazabilidad)
                 ' The sequence is: accept by date and read the sheet, switch to lot mode, open
                 ' the lot list (answered by the branch above), read the reference, accept again
                 ' and read the sheet. Closing tz ends its modal loop, which lets Menu return.
                 tz.BeginInvoke(New Action(Sub()
                                               tz.BtnAceptar.PerformClick()
                                               Ui.Pump()
                                               porFecha = Ui.ExcelSheet("MANIFIESTO")
                                               tz.RLote.Checked = True
                                               tz.BtnLote.PerformClick()
                                               referencia = tz.TxtReferencia.Text
                                               tz.BtnAceptar.PerformClick()
                                               Ui.Pump()
                                               porLote = Ui.ExcelSheet("MANIFIESTO")
                                               tz.Close()
                                           End Sub))
             End Sub)
        Assert.Contains(lote & vbTab & vbTab & "CODIGO PRESENTACION:" & vbTab & vbTab & "P" & U, porFecha)
        ' The reference joins lot, code and description with " -" separators, e.g. "503701
        ' -PAB12CD34 -BOLSA AB12CD34".
        Assert.Equal(lote & " -P" & U & " -BOLSA " & U, referencia)
        Assert.Contains(lote & vbTab & vbTab & "CODIGO PRESENTACION:" & vbTab & vbTab & "P" & U, porLote)
        ' 400 is the Cantidad_Batch inserted above, and it must appear in the by-lot sheet.
        Assert.Contains("400", porLote)
    End Sub

    <Fact>
    Public Sub TrazabilidadPorBatch_ListaCadaLoteConSuPresentacion()
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 16, 1002, 1, @p1)", "BOLSA " & U, "P" & U)
        ' Two batches of today; the second one's presentation is no longer in the catalog.
        Dim lote = (Today.Year Mod 10) & Today.DayOfYear.ToString("000")
        Ui.Exec("INSERT INTO Lotificacion (Id_Batch, Id_Paquete, Fecha_Lotificacion, Cantidad_Batch, Fecha_Caducidad, Estatus, Id_Presentacion) VALUES (@p0, 1, @p1, 400, @p1, 1, @p2)", lote & "01", Today, "P" & U)
        ' "Q" & U is never inserted into Catalogo_Presentaciones. This is the batch whose
        ' presentation is missing.
        Ui.Exec("INSERT INTO Lotificacion (Id_Batch, Id_Paquete, Fecha_Lotificacion, Cantidad_Batch, Fecha_Caducidad, Estatus, Id_Presentacion) VALUES (@p0, 1, @p1, 300, @p1, 1, @p2)", lote & "02", Today, "Q" & U)
        ' Setting a My.Forms default instance to Nothing disposes it. The next access then builds
        ' a new FrmListadoBatch, which loads both batches.
        F.FrmListadoBatch = Nothing
        Dim presentacion As String = Nothing
        Menu(F.FrmMenu2.PorBatchToolStripMenuItem,
             Sub(d)
                 If TypeOf d Is GalbeRen.FrmListadoBatch Then
                     Dim lb = CType(d, GalbeRen.FrmListadoBatch)
                     ' The row is found by column 1, the code Q. Column 2 is the presentation text
                     ' shown for it.
                     presentacion = CStr(lb.Datos_Lotes.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "Q" & U).Cells(2).Value)
                     ' The list is closed without choosing a lot, so BtnLote returns and tz can
                     ' then be closed.
                     lb.Close()
                     Return
                 End If
                 Dim tz = CType(d, GalbeRen.FrmReporteTrazabilidad)
                 tz.BeginInvoke(New Action(Sub()
                                               tz.RLote.Checked = True
                                               tz.BtnLote.PerformClick()
                                               tz.Close()
                                           End Sub))
             End Sub)
        ' The batch with no catalog presentation is still listed, with an empty presentation cell.
        Assert.Equal("", presentacion)
    End Sub

    <Fact>
    Public Sub ExistenciasPT_ListaElReprocesoConLibras()
        ' A row whose code is in the catalog, then one whose code is not: the second has no name.
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 16, 1002, 1, @p1)", "BOLSA " & U, "P" & U)
        ' Both rows come from origin 'PT' with 30 lb and 3 pieces. They differ only in lot ("S" or
        ' "R" & U) and presentation code.
        Ui.Exec("INSERT INTO Reproceso (Id_PresentacionProduccion, Lote, Presentacion, LibrasTotal, OrigenReproceso, Piezas, Id_Producto, Producto, LibrasRestantes, Fecha, Piezas_Faltantes) VALUES (0, @p0, @p2, 30, 'PT', 3, 0, 'GUACAMOLE', 30, @p1, 3)", "S" & U, Today, "P" & U)
        Ui.Exec("INSERT INTO Reproceso (Id_PresentacionProduccion, Lote, Presentacion, LibrasTotal, OrigenReproceso, Piezas, Id_Producto, Producto, LibrasRestantes, Fecha, Piezas_Faltantes) VALUES (0, @p0, 'P1', 30, 'PT', 3, 0, 'GUACAMOLE', 30, @p1, 3)", "R" & U, Today)
        ' cerrada records whether Cancelar alone made the report invisible.
        Dim hoja = "", cerrada = False
        Menu(F.FrmMenu2.ReprocesosToolStripMenuItem,
             Sub(d)
                 CType(d, GalbeRen.FrmReporteExistenciasPT).BtnAceptar.PerformClick()
                 Ui.Pump()
                 hoja = Ui.ExcelSheet("REPORTE")
                 ' If Cancelar left the form visible, it is closed anyway, so the modal loop ends
                 ' and Menu can return.
                 CType(d, GalbeRen.FrmReporteExistenciasPT).BtnCancelar.PerformClick()
                 cerrada = Not d.Visible
                 If d.Visible Then d.Close()
             End Sub)
        Assert.Contains("R" & U, hoja)
        ' The sheet is split into lines on LF. The first line naming each lot is checked: the S
        ' line must carry the catalog description and the R line must not.
        Assert.Contains("BOLSA " & U, hoja.Split(CChar(vbLf)).First(Function(l) l.Contains("S" & U)))
        Assert.DoesNotContain("BOLSA " & U, hoja.Split(CChar(vbLf)).First(Function(l) l.Contains("R" & U)))
        Assert.Contains("Material", hoja)
        Assert.True(cerrada)
    End Sub

    <Fact>
    Public Sub PreparacionIngredientes_ListaLaEntradaFrescaYCargaSusLineas()
        ' The supplier type 'INGREDIENTES FRESCOS' and the product family 'FRESCOS' make this
        ' entry a fresh-ingredient one.
        Ui.Exec("INSERT INTO Catalogo_Proveedores (Nombre_Proveedor, Tipo_Proveedor) VALUES (@p0, 'INGREDIENTES FRESCOS')", "HUERTO " & U)
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 'FRESCOS', 1002, 'ACTIVO')", "CILANTRO " & U)
        Dim ce = F.FrmCapturaEntrada
        ce.Show()
        ' The entry is captured through FrmCapturaEntrada. Supplier and warehouse are set, the
        ' header is saved, and then one line of 20 CILANTRO under lot "F" & U is added.
        ce.CmbProveedor.SelectedItem = "HUERTO " & U
        ce.cmbalmacen.Text = "INGREDIENTES"
        ce.BtnGuardar.PerformClick()
        ce.TxtProducto.Text = "CILANTRO " & U : ce.TxtLote.Text = "F" & U : ce.TxtCantidad.Text = "20"
        ce.BtnAgregar.PerformClick()
        ce.Close()
        Dim linea = ""
        Menu(F.FrmMenu2.PreparacionIngredientesToolStripMenuItem,
             Sub(d)
                 ' The preparation opens modal inside the double-click.
                 If TypeOf d Is GalbeRen.FrmPreparacionIngredientes Then
                     ' The preparation's grid is read through its default instance. Row 0, columns
                     ' 0, 1 and 3 are product, lot and quantity.
                     Dim g = F.FrmPreparacionIngredientes.Datos_Combo
                     linea = String.Join("|", g(0, 0).Value, g(1, 0).Value, g(3, 0).Value)
                     F.FrmPreparacionIngredientes.Close()
                     Return
                 End If
                 Dim lp = CType(d, GalbeRen.FrmListadoPIngredientes)
                 ' The entry is chosen by supplier name in column 2. The current cell goes on
                 ' column 0 of that row.
                 lp.DatosCombo.CurrentCell = lp.DatosCombo.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = "HUERTO " & U).Cells(0)
                 ' After the watcher's tick, so that it answers the preparation.
                 lp.BeginInvoke(Sub()
                                    Ui.Raise(lp.DatosCombo, "OnDoubleClick")
                                    lp.Close()
                                End Sub)
             End Sub)
        ' The quantity of 20 comes back formatted with four decimals, as "20.0000".
        Assert.Equal("CILANTRO " & U & "|F" & U & "|20.0000", linea)
    End Sub
End Class
