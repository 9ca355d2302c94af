' Tests of the pallets / finished-goods part: FrmPalletsLote, FrmTraspasosPT, FrmReporteReproceso,
' FrmReporteProductoTerminado and their guards, driven through the real forms.
Imports GalbeRen

Public Class PalletsTests

    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    Sub New() ' DIAG
        Dim w = GetType(Ui).GetField("_Watcher", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Dim t = If(w Is Nothing, Nothing, w.GetType().GetField("thread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(w))
        IO.File.AppendAllText("/tmp/g5thr.log", Threading.Thread.CurrentThread.ManagedThreadId & " watcher:" & If(t Is Nothing, "-", CType(t, Threading.Thread).ManagedThreadId.ToString()) & vbLf)
    End Sub

    ''' <summary>Raises a grid's CellClick on a cell, as a user's click does.</summary>
    Private Shared Sub ClickCelda(g As DataGridView, col As Integer, row As Integer)
        g.CurrentCell = g.Item(col, row)
        g.GetType().GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(col, row)})
    End Sub

    ''' <summary>A mixer presentation with two packed lots of 12 oz pieces; returns {Id_DetallePresentacionProduccion, Id_Envasado of the second}.</summary>
    Private Shared Function LoteEnvasado(lote As String) As Integer()
        Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion(Id_Produccion, Id_Formula, Formula, No_Batch, Fecha_Produccion) VALUES (9000, 1, 'FORMULA PRUEBA', @p0, @p1)", lote, Date.Today)
        Dim dpp = CInt(Ui.Scalar("SELECT Id_DetallePresentacionProduccion FROM Detalle_PresentacionesProduccion WHERE No_Batch = @p0", lote))
        ' a first lot of the same presentation, so that the picked lot's id and the presentation's differ
        Ui.Exec("INSERT INTO Envazado_Lotes(Id_Lote, Presentacion, OrigenPiezas, Id_PresentacionProduccion, Id_Formula, Pzas_Prezurizadas) VALUES (@p0, '12 ONZAS', 'ENVASADO', @p1, 1, 50)", lote & "B", dpp)
        Ui.Exec("INSERT INTO Envazado_Lotes(Id_Lote, Presentacion, OrigenPiezas, Id_PresentacionProduccion, Id_Formula, Pzas_Prezurizadas) VALUES (@p0, '12 ONZAS', 'ENVASADO', @p1, 1, 100)", lote, dpp)
        Return {dpp, CInt(Ui.Scalar("SELECT Id_Envasado FROM Envazado_Lotes WHERE Id_Lote = @p0", lote))}
    End Function

    ''' <summary>Opens FrmPalletsLote as BuscarLotesEnvasados does and picks the presentation as the FORMULAENVASADO
    ''' branch of FrmBuscar's Aceptar does (its lines fill the labels and call limpialotes).</summary>
    Private Function AbrePalletsLote(dpp As Integer, lote As String) As FrmPalletsLote
        Dim frm = F.FrmPalletsLote
        frm.LblFolioProceso.Text = "9000"
        frm.LblLote2.Text = lote
        frm.Show()
        frm.limpia_cajas()
        frm.LblFormula.Text = "FORMULA PRUEBA"
        frm.LblBatch2.Text = lote
        frm.LblIDMezcladora.Text = dpp
        frm.limpialotes()
        Return frm
    End Function

    ' Job: pick a presentation, open its lot, and save the lot's packing and IQF times.
    <Fact>
    Public Sub PalletsLote_AbreLote_y_GuardaTiempos()
        Dim lote = "PL" & DateTime.Now.ToString("HHmmssfff")
        Dim ids = LoteEnvasado(lote)
        Ui.Watch()
        Dim frm = AbrePalletsLote(ids(0), lote)
        Try
            Assert.Equal(2, frm.Datos_Lotes.RowCount)
            ClickCelda(frm.Datos_Lotes, 1, 1)
            Assert.Equal(CStr(ids(1)), frm.LblIDEnvazado.Text)
            Assert.Equal("100", frm.TxtPzasPresurizadas.Text)

            frm.Tabcontrol.SelectedTab = frm.Paletizado
            frm.HinicioEmpacado.Value = Date.Today.AddHours(8)
            frm.HoraFinEmpacado.Value = Date.Today.AddHours(9).AddMinutes(15)
            frm.TxtTemperaturaEmpacado.Text = "4"
            frm.BtnTiemposEmpacado.PerformClick()
            Assert.Contains("Informacion actualizada!!", Ui.Messages)
            Assert.Equal(4D, CDec(Ui.Scalar("SELECT TemperaturaProducto FROM Envazado_Lotes WHERE Id_Envasado = @p0", ids(1))))
            Assert.Equal(75D, CDec(Ui.Scalar("SELECT TiempoEmpacado FROM Envazado_Lotes WHERE Id_Envasado = @p0", ids(1))))

            frm.Tabcontrol.SelectedTab = frm.Lotes
            frm.DTHInicio.Value = Date.Today.AddHours(10)
            frm.DTHTerminoIng.Value = Date.Today.AddHours(10).AddMinutes(30)
            frm.DTHSalida.Value = Date.Today.AddHours(11)
            frm.TxtTemperaturaAIQF.Text = "-18"
            frm.BtnTiemposIQF.PerformClick()
            Assert.Equal(-18D, CDec(Ui.Scalar("SELECT TemperaturaIQF FROM Envazado_Lotes WHERE Id_Envasado = @p0", ids(1))))
            Assert.Equal(60D, CDec(Ui.Scalar("SELECT TiempoIQF FROM Envazado_Lotes WHERE Id_Envasado = @p0", ids(1))))
        Finally
            frm.Close()
        End Try
    End Sub

    ' Job: add a product code to the lot, pick it, register a pallet with its pallet material and
    ' pack complete boxes into it; a pallet with boxes is not deleted.
    <Fact>
    Public Sub PalletsLote_RegistraPallet_y_AgregaCajas()
        Dim lote = "PC" & DateTime.Now.ToString("HHmmssfff")
        Dim codigo = "C" & DateTime.Now.ToString("HHmmssfff")
        Dim ids = LoteEnvasado(lote)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion, Estatus) VALUES ('GUACAMOLE 12 OZ', 12, 100, 12, (SELECT Id_UnidadMedida FROM Catalogo_UnidadMedida WHERE Unidad_Medida = 'ONZAS'), 1, @p0, 1)", codigo)
        If CInt(Ui.Scalar("SELECT COUNT(*) FROM Catalogo_Productos WHERE Nombre_Producto = 'TARIMA PRUEBA'")) = 0 Then Ui.Exec("INSERT INTO Catalogo_Productos(Nombre_Producto) VALUES ('TARIMA PRUEBA')")
        Ui.Watch()
        Dim frm = AbrePalletsLote(ids(0), lote)
        Try
            ClickCelda(frm.Datos_Lotes, 1, 1)
            frm.CmbCodigoProducto.SelectedItem = frm.CmbCodigoProducto.Items.Cast(Of String).First(Function(i) i.Contains(codigo))
            frm.BtnAgregarCodigoProducto.PerformClick()
            Assert.Equal(1, CInt(Ui.Scalar("SELECT COUNT(*) FROM Detalle_Envasado WHERE Id_Envasado = @p0 AND Codigo_Presentacion = @p1", ids(1), codigo)))
            frm.BtnAgregarCodigoProducto.PerformClick()
            Assert.Contains("El codigo ya se encuentra en la lista", Ui.Messages)
            ClickCelda(frm.Datos_ResumenPresentacion, 1, 0)
            Assert.Equal(codigo, frm.Lblcodigopresentacion.Text)

            frm.Tabcontrol.SelectedTab = frm.Paletizado
            Dim folio = CInt(Ui.Scalar("SELECT Folio_Pallet FROM Folios")) + 1
            frm.CmbTarimas.Text = "TARIMA PRUEBA"
            frm.BtnRegistrarPallet.PerformClick()
            Assert.Equal("INCOMPLETO", Ui.Scalar("SELECT Estado_Pallet FROM Pallets_Lote WHERE No_Pallet = @p0", folio))
            Assert.Equal(1, CInt(Ui.Scalar("SELECT COUNT(*) FROM Detalle_MaterialPallet WHERE Id_Pallet = @p0 AND Producto = 'TARIMA PRUEBA'", folio)))
            Dim fila = frm.Datos_Pallets.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = folio).Index
            ClickCelda(frm.Datos_Pallets, 1, fila)
            frm.TxtCajasDescargar.Text = "2"
            frm.BtnAgregarDetPal.PerformClick()
            ' one row holds the boxes packed at once, with their pieces
            Assert.Equal(24, CInt(Ui.Scalar("SELECT No_Piezas FROM Cajas_Pallet WHERE Id_Pallet = @p0 AND Codigo_Presentacion = @p1 AND Estado_Caja = 'COMPLETO'", folio, codigo)))
            Assert.Equal(24, CInt(Ui.Scalar("SELECT Pzas_Empacadas FROM Detalle_Envasado WHERE Id_Envasado = @p0", ids(1))))

            Ui.Watch(DialogResult.OK)
            frm.BtnEliminarPallet.PerformClick()
            Assert.Contains(Ui.Messages, Function(m) m.StartsWith("El Pallet Contiene cajas"))
            Assert.Equal(1, CInt(Ui.Scalar("SELECT COUNT(*) FROM Pallets_Lote WHERE No_Pallet = @p0", folio)))
        Finally
            frm.Close()
        End Try
    End Sub

    ' Job: the packing-material lots of a formula, opened from FrmPalletsLote, are saved through
    ' the stored procedure into its presentations.
    <Fact>
    Public Sub LotesMateriales_GuardaLotesDeLaFormula()
        Dim nombre = "FORMULA LM " & DateTime.Now.ToString("HHmmssfff")
        Ui.Exec("INSERT INTO Catalogo_Formulas(Nombre_Formula, Codigo_Interno) VALUES (@p0, 'LM')", nombre)
        Dim idf = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Nombre_Formula = @p0", nombre))
        Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Id_Paquete, Codigo_Presentacion, Presentacion, Estatus) VALUES ('LM', @p0, @p1, '12 ONZAS', 1)", idf, "LM" & idf)
        Ui.Watch()
        Dim pallets = F.FrmPalletsLote
        pallets.Show()
        pallets.Button15.PerformClick()
        Dim frm = F.LotesMateriales
        Try
            frm.TxtBuscar.Text = nombre
            Assert.Equal(1, frm.Datos_Presentacion.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
            Assert.Contains("12 ONZAS", CStr(frm.Datos_Presentacion.Rows(0).Cells("Presentaciones").Value))
            frm.Datos_Presentacion.Rows(0).Cells("LoteTapa").Value = "T-77"
            frm.Datos_Presentacion.Rows(0).Cells("LoteFajilla").Value = "F-77"
            frm.BtnGuardar.PerformClick()
            Assert.Contains("Los datos se guardaron correctamente.", Ui.Messages)
            Assert.Equal("T-77", Ui.Scalar("SELECT LoteTapa FROM Catalogo_Presentaciones WHERE Id_Paquete = @p0", idf))
            Assert.Equal("F-77", Ui.Scalar("SELECT LoteFajilla FROM Catalogo_Presentaciones WHERE Id_Paquete = @p0", idf))
        Finally
            frm.Close()
            pallets.Close()
        End Try
    End Sub

    ' Job: the packed-product register (EMPACADO) lists the codes of the picked day and writes them to Excel.
    <Fact>
    Public Sub ReporteProductoTerminado_Empacado_ListaCodigosYExporta()
        Dim codigo = "T" & DateTime.Now.ToString("HHmmssfff")
        Ui.Exec("INSERT INTO Cajas_Pallet(No_Caja, Id_Pallet, Fecha, Libras, Lote, Codigo_Presentacion) VALUES (1, 0, @p0, 12.5, 'L-PT', @p1)", New Date(2024, 3, 5), codigo)
        Modulo.Reporte = "EMPACADO"
        Dim frm As New FrmReporteProductoTerminado()
        Ui.Watch()
        frm.Show()
        Try
            Modulo.Fecha = New Date(2024, 3, 5)
            frm.TxtLote.Text = "05/03/24 - " & codigo
            frm.consulta_batch()
            Assert.Contains(codigo, frm.ComboBox1.Items.Cast(Of Object).Select(Function(o) o.ToString()))
            frm.BtnAceptar.PerformClick()
            Ui.Pump()
            Assert.Contains(codigo, Ui.ExcelSheet("PRODUCTO TERMINADO"))
        Finally
            frm.Close()
        End Try
    End Sub

    ' Guard: Aceptar without a picked day asks for one.
    <Fact>
    Public Sub ReporteProductoTerminado_SinDia_PideFecha()
        Modulo.Reporte = "EMPACADO"
        Dim frm As New FrmReporteProductoTerminado()
        Ui.Watch()
        frm.Show()
        Try
            frm.BtnAceptar.PerformClick()
            Ui.Pump()
            Assert.Contains("Selecciona primero una fecha de producción", Ui.Messages)
        Finally
            frm.Close()
        End Try
    End Sub

    ' Rule: every reprocess report needs the process type; the radio buttons now record it, and
    ' Cancelar and Esc close the form.
    <Fact>
    Public Sub ReporteReproceso_TipoDeProceso_y_Cierre()
        Dim frm As New FrmReporteReproceso()
        frm.LblNombre.Text = "Reproceso enviado a camaras"
        Ui.Watch()
        frm.Show()
        frm.BtnAceptar.PerformClick()
        Ui.Pump()
        Assert.Contains("Selecciona el tipo de reproceso que deseas consultar.", Ui.Messages)
        Ui.Messages.Clear()
        frm.radioBtnProduccion.Checked = True
        frm.BtnAceptar.PerformClick()
        Ui.Pump()
        Assert.DoesNotContain("Selecciona el tipo de reproceso que deseas consultar.", Ui.Messages)
        frm.BtnCancelar.PerformClick()
        Assert.True(frm.IsDisposed OrElse Not frm.Visible)

        Dim frm2 As New FrmReporteReproceso()
        frm2.Show()
        frm2.GetType().GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm2, {New KeyEventArgs(Keys.Escape)})
        Assert.True(frm2.IsDisposed OrElse Not frm2.Visible)
    End Sub

    ' Load selects the combos by position (the motive list from FrmMaterialReproceso) and
    ' registering a pallet is refused without a lot or without a pallet material.
    <Fact>
    Public Sub PalletsLote_Abre_y_RegistrarPalletPideLoteYTarima()
        Dim frm As New FrmPalletsLote()
        Ui.Watch()
        frm.Show()
        Try
            Assert.Equal("RESELLADO", frm.CmbMotivoRepro.Text)
            Assert.Equal("REPROCESO ENV. A CAMARAS", frm.CmbTReproceso.Text)
            frm.Tabcontrol.SelectedTab = frm.Paletizado
            frm.BtnRegistrarPallet.PerformClick()
            Ui.Pump()
            Assert.Contains("Selecciona el lote a procesar", Ui.Messages)
            frm.LblFormula.Text = "FORMULA PRUEBA"
            frm.CmbTarimas.Text = ""
            frm.BtnRegistrarPallet.PerformClick()
            Ui.Pump()
            Assert.Contains("Elige el tipo de tarima a utilizar", Ui.Messages)
        Finally
            frm.Close()
        End Try
    End Sub

    ' Job: a reprocess transfer header is saved with its folio, which then moves the folio
    ' counter; the same folio is refused a second time.
    <Fact>
    Public Sub TraspasosPT_GuardaEncabezado_y_RechazaFolioRepetido()
        Dim folio = CInt(DateTime.Now.ToString("HHmmssf"))
        ' opened as FrmMenu2's reprocess entry and the listing's Nuevo open it
        Modulo.referencia = "REPROCESO"
        Ui.Watch()
        Dim listado = F.FrmListadoTraspasos
        listado.Show()
        listado.BtnNuevo.PerformClick()
        Dim frm = F.FrmTraspasosPT
        Try
            Assert.Equal("REPROCESO", frm.CmbTipoTraspaso.Text)
            frm.TxtFolio.Text = folio
            frm.TxtObservaciones.Text = "PRUEBA PT"
            frm.BtnGuardar.PerformClick()
            Assert.Equal("REPROCESO", Ui.Scalar("SELECT Tipo_Traspaso FROM TraspasosPT WHERE Folio = @p0", folio))
            Assert.Equal(folio, CInt(Ui.Scalar("SELECT MAX(Folio_TraspasosPT) FROM Folios")))
            frm.BtnGuardar.Enabled = True
            frm.BtnGuardar.PerformClick()
            Assert.Contains("No Folio ya existe, favor de verificar", Ui.Messages)
            Assert.Equal(1, CInt(Ui.Scalar("SELECT COUNT(*) FROM TraspasosPT WHERE Folio = @p0", folio)))
            Assert.Contains(listado.Datos_Salidas.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(2).Value) = CStr(folio))
        Finally
            ' closing also closes FrmBuscar, which cannot be made while its resources are missing
            frm.Dispose()
            listado.Dispose()
        End Try
    End Sub

    ' Guard: a transfer header is not saved without its type.
    <Fact>
    Public Sub TraspasosPT_GuardarSinTipo_FaltaInformacion()
        Modulo.referencia = ""
        Dim frm As New FrmTraspasosPT()
        Ui.Watch()
        frm.Show()
        Try
            frm.TxtFolio.Text = "0099"
            frm.CmbTipoTraspaso.Text = ""
            frm.BtnGuardar.PerformClick()
            Ui.Pump()
            Assert.Contains(" Falta Informacion, favor de verificar", Ui.Messages)
        Finally
            ' closing also closes FrmBuscar, which cannot be made while its resources are missing
            frm.Dispose()
        End Try
    End Sub
End Class
