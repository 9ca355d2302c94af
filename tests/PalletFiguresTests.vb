' FrmPalletsLote's figures on a lot packed through FrmProduccionEnvasado and opened as BuscarLotesEnvasados
' opens it, through PalletJobsTests' own packing and opening steps.
Imports System.Reflection
Imports GalbeRen

Public Class PalletFiguresTests

    ' Slip: complete boxes store the pounds of their pieces (boxes × pieces a box × ounces a piece / 16), as
    ' the MIX boxes and the manifests weigh them: 2 boxes of 12 pieces of 12 oz are 18 lb.
    <Fact>
    Public Sub CajasCompletas_LibrasDeSusPiezas()
        Using j As New PalletJobsTests
            Dim m = Function(n As String) GetType(PalletJobsTests).GetMethod(n, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static)
            Dim u = CStr(GetType(PalletJobsTests).GetField("U", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(j))
            Dim folio = 0
            m("Envasa").Invoke(j, Nothing)
            m("EnPallets").Invoke(j, {"12", New Action(Of FrmPalletsLote)(
                Sub(p)
                    p.CmbCodigoProducto.SelectedItem = p.CmbCodigoProducto.Items.Cast(Of Object).First(Function(i) i.ToString().Contains("C12" & u))
                    p.BtnAgregarCodigoProducto.PerformClick()
                    m("ClickCelda").Invoke(Nothing, {p.Datos_ResumenPresentacion, 1, 0})
                    folio = CInt(m("RegistraPallet").Invoke(Nothing, {p}))
                    p.TxtCajasDescargar.Text = "2"
                    p.BtnAgregarDetPal.PerformClick()
                End Sub)})
            Assert.Equal(18D, CDec(Ui.Scalar("SELECT Libras FROM Cajas_Pallet WHERE Id_Pallet = @p0", folio)))
        End Using
    End Sub

    ' Slip: each mixer batch stores its own pulp (batch pounds plus adjustment), not the running total
    ' left by the batch saved before it: 500 lb, then 300 lb with a 20 lb adjustment, store 500 and 320.
    <Fact>
    Public Sub Mezcladoras_CadaUnaGuardaSuPulpa()
        Dim F = GalbeRen.My.MyProject.Forms
        Dim u = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
        Ui.Watch()
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula) VALUES (@p0)", "FORMULA " & u)
        Dim formula = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Nombre_Formula = @p0", "FORMULA " & u))
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (1, @p0, 100)", formula)
        F.FrmProduccionEnvasado = Nothing
        F.FrmListadoBatchxDIa.Show()
        Try
            Ui.InDialog(Of FrmProduccionEnvasado)(AddressOf F.FrmListadoBatchxDIa.BtnNuevo.PerformClick,
                        Sub(pe)
                            pe.LblFoliodestupado.Text = "001"
                            pe.LblTotalLbs.Text = "1000"
                            pe.RadioButtonProduccion.Checked = True
                            Ui.Run(pe, "BtnGuardar_Click")
                            For Each b In New String()() {New String() {"A", "500", "0"}, New String() {"B", "300", "20"}}
                                Modulo.referenciaInteger = formula
                                pe.TxtFormula.Text = "FORMULA " & u
                                pe.TxtCodigo.Text = "C" & u
                                pe.LblPresentacion.Text = "12 ONZAS"
                                pe.LblBatch.Text = b(0) & u
                                pe.TxtlibrasBatch.Text = b(1)
                                pe.TxtAjusteAguacate.Text = b(2)
                                pe.TxtNPiezasenvasado.Text = "1"
                                pe.TxtTMezclado.Text = "15"
                                pe.Dtinillenado.Value = Today.AddHours(10)
                                pe.DTFinllenado.Value = Today.AddHours(10).AddMinutes(5)
                                Ui.Run(pe, "BtnAgregarPresentacion_Click")
                            Next
                        End Sub)
        Finally
            F.FrmListadoBatchxDIa = Nothing
            F.FrmProduccionEnvasado = Nothing
        End Try
        Dim pulpa = Function(lote As String) CDec(Ui.Scalar("SELECT PulpaObtenidaLB FROM Detalle_PresentacionesProduccion WHERE No_Batch = @p0 AND Id_Formula = @p1", lote & u, formula))
        Assert.Equal({500D, 320D}, {pulpa("A"), pulpa("B")})
    End Sub

    ' Slip: the packed-product report takes a presentation's first and last pack times as times, not as text:
    ' baskets packed 09:00 to 11:30 a. m. and 01:00 to 02:30 p. m. (the 12-hour text the packing screen stores)
    ' show 09:00, 14:30 and 330 min.
    <Fact>
    Public Sub ReporteProductoEnvasado_HorasDeMananaYTarde()
        Dim F = GalbeRen.My.MyProject.Forms
        Dim u = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
        Dim dia = New Date(2001, 3, 14)
        Dim folio = CInt(Date.Now.ToString("HHmmssf"))
        Ui.Watch()
        Ui.Exec("INSERT INTO Produccion (Folio_Produccion, Fecha_Produccion, Estatus_Paletizado, Tipo_Proceso) VALUES (@p0, @p1, 'SIN PROCESAR', 'PRODUCCION')", folio, dia)
        Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion (Id_Produccion, Id_Formula, Formula, Codigo_Presentacion, Presentacion, No_Batch, Libras_Batch, Fecha_Produccion) VALUES (@p0, 0, @p1, @p2, '12 ONZAS', @p3, 500, @p4)", folio, "FORMULA " & u, "C" & u, "B" & u, dia)
        Dim dpp = CInt(Ui.Scalar("SELECT MAX(Id_DetallePresentacionProduccion) FROM Detalle_PresentacionesProduccion WHERE No_Batch = @p0", "B" & u))
        Dim hora = Function(h As Double) CStr(CDate(Today.AddHours(h).ToLongTimeString))
        For Each c In New Double()() {New Double() {1, 9, 11.5}, New Double() {2, 13, 14.5}}
            Ui.Exec("INSERT INTO Detalle_PresentacionesPiezas (Id_PresentacionProduccion, PiezasEnviadas, No_Canasto, Presentacion, Fecha, LibrasEnviadas, HoraIniEnvasado, HoraFinEnvasado) VALUES (@p0, 48, @p1, '12 ONZAS', @p2, 36, @p3, @p4)", dpp, CInt(c(0)), dia, hora(c(1)), hora(c(2)))
        Next
        Modulo.Reporte = "PRODUCTOENVASADO"
        Try
            Ui.InDialog(Of FrmReporteProductoEnvasado)(Sub() F.FrmReporteProductoEnvasado.ShowDialog(),
                        Sub(r)
                            Ui.InDialog(Of FrmConsultaProduccionDiaria)(AddressOf r.BtnConsMaterial.PerformClick,
                                        Sub(d)
                                            d.MaskFInicio.Text = Format(dia, "dd/MM/yyyy") : d.MaskFfin.Text = Format(dia, "dd/MM/yyyy")
                                            GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d.MaskFfin, {New KeyEventArgs(Keys.Enter)})
                                            d.Datos_Lotes.CurrentCell = d.Datos_Lotes.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(1).Value) = folio).Cells(1)
                                            d.BtnAceptar.PerformClick()
                                        End Sub)
                            r.BtnAceptar.PerformClick()
                        End Sub)
        Finally
            F.FrmReporteProductoEnvasado = Nothing
            F.FrmConsultaProduccionDiaria = Nothing
        End Try
        Ui.Pump()
        Dim fila = Ui.ExcelSheet("PRODUCTO ENVASADO").Split(ChrW(10)).Select(Function(l) l.TrimEnd(ChrW(13)).Split(ChrW(9))).First(Function(x) x(0) = "B" & u)
        Assert.Equal({"09:00", "14:30", "330 min"}, fila.Skip(7).Take(3).ToArray())
    End Sub
End Class
