' Packing production (part g3): a run, its mixer batches, packed baskets and their materials,
' and the dialogs FrmProduccionEnvasado opens, driven through the real forms.
Imports System.Reflection

Public Class ProductionTests
    Implements IDisposable

    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    Private IdFormula, IdIngrediente, IdMaterial As Integer
    Private Material As String

    Public Sub New()
        Ui.Watch()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        F.FrmProduccionEnvasado = Nothing
        F.FrmListadoBatchxDIa = Nothing
    End Sub

    ''' <summary>Calls a form's event handler as its control would.</summary>
    Private Shared Sub Run(target As Object, handler As String, Optional e As EventArgs = Nothing)
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, New Object() {Nothing, If(e, EventArgs.Empty)})
    End Sub

    Private Shared Function Id(sql As String, ParamArray values() As Object) As Integer
        Return CInt(Ui.Scalar(sql, values))
    End Function

    ''' <summary>Catalog rows the formulas and presentations screens would hold: a formula of
    ''' avocado and one ingredient, and a 16 oz presentation packed with one label per piece.</summary>
    Private Sub Catalogs()
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 'INGREDIENTES', 1002, 'ACTIVO')", "SAL " & U)
        IdIngrediente = Id("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", "SAL " & U)
        Material = "ETIQUETA 16 OZ " & U
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 'M. ENVASADO', 1, 'ACTIVO')", Material)
        IdMaterial = Id("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", Material)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula) VALUES (@p0)", "FORMULA " & U)
        IdFormula = Id("SELECT Id_Formula FROM Catalogo_Formulas WHERE Nombre_Formula = @p0", "FORMULA " & U)
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (1, @p0, 90), (@p1, @p0, 10)", IdFormula, IdIngrediente)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion, Presentacion) VALUES ('16 OZ', 12, 100, 16, 5, @p0, @p1, '16 ONZAS')", IdFormula, "P" & U)
        Dim IdPresentacion = Id("SELECT Id_Presentacion FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0", "P" & U)
        Ui.Exec("INSERT INTO Detalle_Presentaciones (Id_Presentacion, Id_Producto, Nombre_Producto, Cantidad, MaterialPor, Tipo_Material) VALUES (@p0, @p1, @p2, 1, 'PIEZA', 'M. ENVASADO')", IdPresentacion, IdMaterial, Material)
    End Sub

    ''' <summary>A new run from FrmListadoBatchxDIa's Nuevo, saved with Guardar, as the avocado-lot
    ''' pick leaves it.</summary>
    Private Function NewRun(Optional radio As Boolean = True) As GalbeRen.FrmProduccionEnvasado
        F.FrmListadoBatchxDIa.Show()
        F.FrmListadoBatchxDIa.BtnNuevo.PerformClick()
        Dim pe = F.FrmProduccionEnvasado
        pe.LblFoliodestupado.Text = "001"
        pe.LblTotalLbs.Text = "1000"
        pe.GroupEncabezado.Enabled = True
        pe.BtnGuardar.Enabled = True
        pe.RadioButtonProduccion.Checked = radio
        Run(pe, "BtnGuardar_Click")
        Return pe
    End Function

    ''' <summary>Fills the batch boxes of the MEZCLADORAS panel as the formula pick does and adds
    ''' the batch; returns its id.</summary>
    Private Function AddBatch(pe As GalbeRen.FrmProduccionEnvasado, lote As String) As Integer
        GalbeRen.Modulo.referenciaInteger = IdFormula
        pe.TxtFormula.Text = "FORMULA " & U
        pe.TxtCodigo.Text = "P" & U
        pe.LblPresentacion.Text = "16 ONZAS"
        pe.LblBatch.Text = lote
        pe.TxtlibrasBatch.Text = "500"
        pe.TxtNPiezasenvasado.Text = "1"
        pe.Dtinillenado.Value = Today.AddHours(10)
        pe.DTFinllenado.Value = Today.AddHours(10).AddMinutes(5)
        pe.TxtTMezclado.Text = "15"
        Run(pe, "BtnAgregarPresentacion_Click")
        Return Id("SELECT isnull(max(Id_DetallePresentacionProduccion), 0) FROM Detalle_PresentacionesProduccion WHERE No_Batch = @p0 AND Id_Formula = @p1", lote, IdFormula)
    End Function

    ''' <summary>Picks the batch row as a click on DatosPresentaciones does.</summary>
    Private Shared Sub SelectBatch(pe As GalbeRen.FrmProduccionEnvasado)
        pe.DatosPresentaciones.CurrentCell = pe.DatosPresentaciones(1, pe.DatosPresentaciones.RowCount - 1)
        Run(pe, "DatosPresentaciones_Click1")
    End Sub

    Private Sub AddPieces(pe As GalbeRen.FrmProduccionEnvasado, piezas As String)
        pe.CmbPresentacionPzas.SelectedIndex = 0
        pe.TxtNPiezasenvasado.Text = piezas
        Run(pe, "Btnaddpiezas_Click")
    End Sub

    <Fact>
    Public Sub GuardarStartsARunOnlyWithAProcessType()
        Dim pe = NewRun(radio:=False)
        Assert.Contains("Selecciona el tipo de proceso y el número de pedido", Ui.Messages)
        Dim folio = pe.LblFolio.Text
        pe.RadioButtonProduccion.Checked = True
        Run(pe, "BtnGuardar_Click")
        Assert.Equal("SIN PROCESAR", Ui.Scalar("SELECT Estatus_Paletizado FROM Produccion WHERE Folio_Produccion = @p0", CInt(folio)))
        Assert.Equal("PRODUCCION", Ui.Scalar("SELECT Tipo_Proceso FROM Produccion WHERE Folio_Produccion = @p0", CInt(folio)))
        Assert.True(pe.TabControl1.Enabled)
    End Sub

    <Fact>
    Public Sub AddBatchSavesTheMixerAndItsIngredientLots()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        Assert.NotEqual(0, mezcladora)
        Assert.Equal(CInt(pe.LblFolio.Text), Id("SELECT Id_Produccion FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora))
        ' 10 % of 500 lb; the avocado line of the formula gets no lot row.
        Assert.Equal(50D, CDec(Ui.Scalar("SELECT Libras_Necesarias FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @p0 AND Id_Producto = @p1", mezcladora, IdIngrediente)))
        Assert.Equal(1, Id("SELECT count(*) FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @p0", mezcladora))
    End Sub

    <Fact>
    Public Sub AddBatchRefusesADuplicateLotAndMissingData()
        Catalogs()
        Dim pe = NewRun()
        AddBatch(pe, "B" & U)
        AddBatch(pe, "B" & U)
        Assert.Contains("El lote ya existe para esta presentación. Favor de verificar.", Ui.Messages)
        AddBatch(pe, "")
        Assert.Contains("Informacion incompleta, favor de verificar", Ui.Messages)
        Assert.Equal(1, Id("SELECT count(*) FROM Detalle_PresentacionesProduccion WHERE Id_Formula = @p0", IdFormula))
    End Sub

    <Fact>
    Public Sub AddPiecesRecordsTheBasketItsMaterialsAndTheTotals()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        AddPieces(pe, "10")
        AddPieces(pe, "6")
        Assert.Equal(2, Id("SELECT count(*) FROM Detalle_PresentacionesPiezas WHERE Id_PresentacionProduccion = @p0", mezcladora))
        Assert.Equal(2, Id("SELECT max(No_Canasto) FROM Detalle_PresentacionesPiezas WHERE Id_PresentacionProduccion = @p0", mezcladora))
        Assert.Equal(16, Id("SELECT Pzas_Envazadas FROM Envazado_lotes WHERE Id_PresentacionProduccion = @p0", mezcladora))
        ' One label per piece for the 16 pieces of the presentation.
        Assert.Equal(16D, CDec(Ui.Scalar("SELECT Cantidad_Necesaria FROM Lotificacion_Materiales WHERE Lote = @p0 AND Id_Producto = @p1", "B" & U, IdMaterial)))
        ' 16 pieces of 16 oz are 16 lb; the rest of the 500 lb batch is waste.
        Assert.Equal(16D, CDec(Ui.Scalar("SELECT Unidades_Producidas FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora)))
        Assert.Equal(484D, CDec(Ui.Scalar("SELECT Merma FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora)))
        Assert.Equal(2, pe.Datos_PEnvasado.RowCount)
    End Sub

    <Fact>
    Public Sub AddPiecesNeedsABatchAPresentationAndPieces()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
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
        Run(pe, "btnremovepzas_Click")
        Assert.Equal(1, Id("SELECT count(*) FROM Detalle_PresentacionesPiezas WHERE Id_PresentacionProduccion = @p0", mezcladora))
        Assert.Equal(10, Id("SELECT Pzas_Envazadas FROM Envazado_lotes WHERE Id_PresentacionProduccion = @p0", mezcladora))
        Assert.Equal(10D, CDec(Ui.Scalar("SELECT Unidades_Producidas FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora)))
    End Sub

    <Fact>
    Public Sub DeleteBatchIsRefusedOnceALotIsAssigned()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        ' An ingredient lot distributed to the batch (FrmLotes writes the run folio as Id_Lotificacion).
        Dim lotificacion = Id("SELECT Id_LotificacionProductos FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @p0", mezcladora)
        Ui.Exec("INSERT INTO Detalle_LotificacionProductos (Id_Batch, Id_Producto, Id_Lote, Libras_descargadas, Id_Lotificacion, Id_Formula, Id_LotificacionProducto) VALUES (@p0, @p1, 'L1', 5, @p2, @p3, @p4)", "B" & U, IdIngrediente, CInt(pe.LblFolio.Text), IdFormula, lotificacion)
        Run(pe, "BtnQuitarFormula_Click_1")
        Assert.Equal(1, Id("SELECT count(*) FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora))
        Ui.Exec("DELETE FROM Detalle_LotificacionProductos WHERE Id_LotificacionProducto = @p0", lotificacion)
        Run(pe, "BtnQuitarFormula_Click_1")
        Assert.Equal(0, Id("SELECT count(*) FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @p0", mezcladora))
    End Sub

    <Fact>
    Public Sub ExtraWaterShowsAmongTheBatchIngredients()
        Catalogs()
        If Id("SELECT count(*) FROM Catalogo_Productos WHERE Nombre_Producto = 'AGUA' AND Calidad_Producto = 'INGREDIENTES'") = 0 Then
            Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto) VALUES ('AGUA', 'INGREDIENTES', 1002, 'ACTIVO')")
        End If
        Dim pe = NewRun()
        AddBatch(pe, "B" & U)
        SelectBatch(pe)
        Ui.OnDialog = Sub(d)
                          Dim ad = DirectCast(d, GalbeRen.FrmIngredientesAdicion)
                          ad.ComboBox1.SelectedIndex = 0
                          ad.TxtLbs.Text = "12"
                          ad.BtnAgregar.PerformClick()
                          ad.Close()
                      End Sub
        Run(pe, "Button5_Click_1")
        Assert.Contains(pe.DatosIngredientes.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(0).Value) = "AGUA")
    End Sub

    <Fact>
    Public Sub AdditionTimesAreSavedOnTheBatch()
        Catalogs()
        Dim pe = NewRun()
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        Ui.OnDialog = Sub(d)
                          Dim t = DirectCast(d, GalbeRen.FrmTiempoEnvasado)
                          t.CheckBox1.Checked = True
                          t.txtlb1.Text = "20"
                          t.txtrev1.Text = "3"
                          t.txtT1.Text = "4"
                          t.BtnAceptar.PerformClick()
                          t.Close()
                      End Sub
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
        pe.Resumen_Piezas.CurrentCell = pe.Resumen_Piezas(1, 0)
        Run(pe, "Resumen_Piezas_Click")
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is GalbeRen.FrmBuscar Then
                              Dim b = DirectCast(d, GalbeRen.FrmBuscar)
                              b.TxtBuscar.Text = nuevo
                              Dim fila = b.Datos_Busqueda.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = nuevo)
                              b.Datos_Busqueda.CurrentCell = fila.Cells(1)
                              b.GetType().GetMethod("Aceptar", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b, Nothing)
                          Else
                              If Application.OpenForms.OfType(Of GalbeRen.FrmBuscar).Any(Function(x) x.Visible) Then Return
                              Dim c = DirectCast(d, GalbeRen.FrmCambiarMateriales)
                              If c.idProducto = 0 Then c.BtnBuscar.PerformClick() Else c.BtnGuardar.PerformClick()
                          End If
                      End Sub
        Dim col = pe.DatosMateriales.Columns("CHANGE MATERIAL").Index
        Run(pe, "DatosMateriales_CellClick", New DataGridViewCellEventArgs(col, 0))
        Assert.Equal(nuevo, Ui.Scalar("SELECT Producto FROM Lotificacion_Materiales WHERE Lote = @p0", "B" & U))
        Assert.Equal(nuevo, pe.DatosMateriales(0, 0).Value)
    End Sub

    <Fact>
    Public Sub AvocadoBinsAreRecordedForTheMixer()
        Catalogs()
        Dim corrida = CInt(Id("SELECT isnull(max(Id_Corrida), 0) FROM Detalle_BinCorrida") + 1000)
        Ui.Exec("INSERT INTO Detalle_CorridaLote (Folio_Corrida, Id_Lote, Lote) VALUES (@p0, 1, @p1)", corrida, "LA" & U)
        Ui.Exec("INSERT INTO Detalle_BinCorrida (Id_Corrida, Id_Lote, Bin, LbsMaduros) VALUES (@p0, 1, 'BIN1', 1000)", corrida)
        Dim pe = NewRun()
        pe.LblFoliodestupado.Text = corrida
        Dim mezcladora = AddBatch(pe, "B" & U)
        SelectBatch(pe)
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is GalbeRen.FrmBuscar Then
                              Dim b = DirectCast(d, GalbeRen.FrmBuscar)
                              b.Datos_Busqueda.CurrentCell = b.Datos_Busqueda(1, 0)
                              b.GetType().GetMethod("Aceptar", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b, Nothing)
                          Else
                              If Application.OpenForms.OfType(Of GalbeRen.FrmBuscar).Any(Function(x) x.Visible) Then Return
                              Dim m = DirectCast(d, GalbeRen.FrmLotesAguacateMezcladora)
                              If m.Datos_Lotes.RowCount > 0 Then
                                  m.Close()
                              ElseIf m.TxtBin.Text = "" Then
                                  m.TxtRendimiento.Text = "90"
                                  m.BtnBuscar.PerformClick()
                              Else
                                  m.BtnAgregar.PerformClick()
                              End If
                          End If
                      End Sub
        Run(pe, "BtnLotesAguacate_Click")
        Assert.Equal(900D, CDec(Ui.Scalar("SELECT Libras FROM LotesAguacateMezcladora WHERE id_DetallePresentacionProduccion = @p0", mezcladora)))
        Assert.Equal("LA" & U, Ui.Scalar("SELECT LoteUsado FROM LotesAguacateMezcladora WHERE id_DetallePresentacionProduccion = @p0", mezcladora))
    End Sub
End Class
