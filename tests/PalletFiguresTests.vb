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
End Class
