' Tests of the pallets / finished-goods part: FrmPalletsLote, FrmTraspasosPT, FrmReporteReproceso,
' FrmReporteProductoTerminado and their guards, driven through the real forms.
Imports GalbeRen

Public Class PalletsTests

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
            Assert.Contains(codigo, Ui.ExcelSheet())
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
            frm.Close()
        End Try
    End Sub
End Class
