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
                            Ui.EligeDiaDeProduccion(AddressOf r.BtnConsMaterial.PerformClick, dia, folio)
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
