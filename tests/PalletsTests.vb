' Tests of the pallets / finished-goods part: FrmPalletsLote, FrmTraspasosPT, FrmReporteReproceso,
' FrmReporteProductoTerminado and their guards, driven through the real forms.
Imports GalbeRen

Public Class PalletsTests

    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms

    ''' <summary>Raises a grid's CellClick on a cell, as a user's click does.</summary>
    Private Shared Sub ClickCelda(g As DataGridView, col As Integer, row As Integer)
        g.CurrentCell = g.Item(col, row)
        Ui.Raise(g, "OnCellClick", New DataGridViewCellEventArgs(col, row))
    End Sub

    ''' <summary>A mixer presentation with two packed lots of 12 oz pieces; returns {Id_DetallePresentacionProduccion, Id_Envasado of the second}.</summary>
    Private Shared Function LoteEnvasado(lote As String) As Integer()
        Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion(Id_Produccion, Id_Formula, Formula, No_Batch, Fecha_Produccion) VALUES (9000, 1, 'FORMULA PRUEBA', @p0, @p1)", lote, Date.Today)
        Dim dpp = CInt(Ui.Scalar("SELECT Id_DetallePresentacionProduccion FROM Detalle_PresentacionesProduccion WHERE No_Batch = @p0", lote))
        ' a first lot of the same presentation, so that the picked lot's id and the presentation's differ
        Ui.Exec("INSERT INTO Envazado_Lotes(Id_Lote, Presentacion, OrigenPiezas, Id_PresentacionProduccion, Id_Formula, Pzas_Prezurizadas) VALUES (@p0, '12 ONZAS', 'ENVASADO', @p1, 1, 50)", lote & "B", dpp)
        Ui.Exec("INSERT INTO Envazado_Lotes(Id_Lote, Presentacion, OrigenPiezas, Id_PresentacionProduccion, Id_Formula, Pzas_Prezurizadas) VALUES (@p0, '12 ONZAS', 'ENVASADO', @p1, 1, 100)", lote, dpp)
        Dim envasado = CInt(Ui.Scalar("SELECT Id_Envasado FROM Envazado_Lotes WHERE Id_Lote = @p0", lote))
        ' The lot click ignores a lot whose Id_Envasado equals LblIDMezcladora (the presentation's id). The two
        ' counters can meet once other tests have added rows, so then the lot is added again under the next id.
        If envasado = dpp Then
            Ui.Exec("DELETE FROM Envazado_Lotes WHERE Id_Envasado = @p0", envasado)
            Ui.Exec("INSERT INTO Envazado_Lotes(Id_Lote, Presentacion, OrigenPiezas, Id_PresentacionProduccion, Id_Formula, Pzas_Prezurizadas) VALUES (@p0, '12 ONZAS', 'ENVASADO', @p1, 1, 100)", lote, dpp)
            envasado = CInt(Ui.Scalar("SELECT Id_Envasado FROM Envazado_Lotes WHERE Id_Lote = @p0", lote))
        End If
        Return {dpp, envasado}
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

    ''' <summary>Opens a fresh lot (prefijo and the time) and picks it; with conCodigo, adds a new code and picks it.
    ''' Runs job with the form, the lot and the code (Nothing without one), then closes the form.</summary>
    Private Sub EnLote(prefijo As String, conCodigo As Boolean, job As Action(Of FrmPalletsLote, String, String))
        Dim lote = prefijo & DateTime.Now.ToString("HHmmssfff")
        Dim codigo = If(conCodigo, NuevoCodigo(), Nothing)
        Dim ids = LoteEnvasado(lote)
        Ui.Watch()
        Dim frm = F.FrmPalletsLote
        Try
            AbrePalletsLote(ids(0), lote)
            ClickCelda(frm.Datos_Lotes, 1, 1)
            If conCodigo Then EligeCodigo(frm, codigo)
            job(frm, lote, codigo)
        Finally
            frm.Close()
        End Try
    End Sub

    ' Job: pick a presentation, open its lot, and save the lot's packing and IQF times.
    <Fact>
    Public Sub PalletsLote_AbreLote_y_GuardaTiempos()
        Dim lote = "PL" & DateTime.Now.ToString("HHmmssfff")
        Dim ids = LoteEnvasado(lote)
        Ui.Watch()
        Dim frm = F.FrmPalletsLote
        Try
            AbrePalletsLote(ids(0), lote)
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

    ' A run from 23:55:00 to 00:07:05 the next day lasts 12 min 5 s: stored as 12.05 (minutes.seconds),
    ' neither negative nor 12.5, the number of 12 min 50 s.
    Private Shared ReadOnly Inicio As Date = Date.Today.AddHours(23).AddMinutes(55)
    Private Shared ReadOnly Fin As Date = Date.Today.AddMinutes(7).AddSeconds(5)

    ' Job: the lot's packing and IQF times and an IQF entry of a run past midnight.
    <Fact>
    Public Sub PalletsLote_Tiempos_PasadaLaMedianoche()
        EnLote("PM", False, Sub(frm, lote, codigo)
            frm.Tabcontrol.SelectedTab = frm.Paletizado
            frm.HinicioEmpacado.Value = Inicio
            frm.HoraFinEmpacado.Value = Fin
            frm.TxtTemperaturaEmpacado.Text = "4"
            frm.BtnTiemposEmpacado.PerformClick()
            Assert.Equal(12.05D, CDec(Ui.Scalar("SELECT TiempoEmpacado FROM Envazado_Lotes WHERE Id_Envasado = @p0", frm.LblIDEnvazado.Text)))

            frm.Tabcontrol.SelectedTab = frm.Lotes
            frm.DTHInicio.Value = Inicio
            frm.DTHTerminoIng.Value = Inicio.AddMinutes(4)
            frm.DTHSalida.Value = Fin
            frm.TxtTemperaturaAIQF.Text = "5" : frm.TxtTemperaturaTIQF.Text = "-10" : frm.TxtTemperaturaSIQF.Text = "-18"
            frm.BtnTiemposIQF.PerformClick()
            Assert.Equal(12.05D, CDec(Ui.Scalar("SELECT TiempoIQF FROM Envazado_Lotes WHERE Id_Envasado = @p0", frm.LblIDEnvazado.Text)))
            frm.TxtPiezasIQF.Text = "10" : frm.TxtLibrasIQF.Text = "7.5"
            frm.BtnAgregarIQF.PerformClick()
            Assert.Equal(12.05D, CDec(Ui.Scalar("SELECT TiempoAcum FROM Piezas_IQF WHERE Id_Envasado = @p0", frm.LblIDEnvazado.Text)))
        End Sub)
    End Sub

    ''' <summary>A 12 oz code of the test formula, 12 pieces a box, with its cap lot; and the pallet material.</summary>
    Private Shared Function NuevoCodigo() As String
        Dim codigo = "C" & DateTime.Now.ToString("HHmmssfff")
        Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion, Estatus, LoteTapa, Fajillas) VALUES ('GUACAMOLE 12 OZ', 12, 100, 12, (SELECT Id_UnidadMedida FROM Catalogo_UnidadMedida WHERE Unidad_Medida = 'ONZAS'), 1, @p0, 1, 'T-9', 1)", codigo)
        If CInt(Ui.Scalar("SELECT COUNT(*) FROM Catalogo_Productos WHERE Nombre_Producto = 'TARIMA PRUEBA'")) = 0 Then Ui.Exec("INSERT INTO Catalogo_Productos(Nombre_Producto) VALUES ('TARIMA PRUEBA')")
        Return codigo
    End Function

    ''' <summary>Adds the code to the open lot and picks its row in the summary grid.</summary>
    Private Shared Sub EligeCodigo(frm As FrmPalletsLote, codigo As String)
        frm.CmbCodigoProducto.SelectedItem = frm.CmbCodigoProducto.Items.Cast(Of String).First(Function(i) i.Contains(codigo))
        frm.BtnAgregarCodigoProducto.PerformClick()
        ClickCelda(frm.Datos_ResumenPresentacion, 1, frm.Datos_ResumenPresentacion.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = codigo).Index)
    End Sub

    ''' <summary>Registers a pallet of TARIMA PRUEBA and picks its row; returns its number.</summary>
    Private Shared Function RegistraPallet(frm As FrmPalletsLote) As Integer
        frm.Tabcontrol.SelectedTab = frm.Paletizado
        Dim folio = CInt(Ui.Scalar("SELECT Folio_Pallet FROM Folios")) + 1
        frm.CmbTarimas.Text = "TARIMA PRUEBA"
        frm.BtnRegistrarPallet.PerformClick()
        ClickCelda(frm.Datos_Pallets, 1, frm.Datos_Pallets.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = folio).Index)
        Return folio
    End Function

    ' Job: add a product code to the lot, pick it, register a pallet with its pallet material and
    ' pack complete boxes into it; a pallet with boxes is not deleted.
    <Fact>
    Public Sub PalletsLote_RegistraPallet_y_AgregaCajas()
        Dim lote = "PC" & DateTime.Now.ToString("HHmmssfff")
        Dim codigo = NuevoCodigo()
        Dim ids = LoteEnvasado(lote)
        Ui.Watch()
        Dim frm = F.FrmPalletsLote
        Try
            AbrePalletsLote(ids(0), lote)
            ClickCelda(frm.Datos_Lotes, 1, 1)
            EligeCodigo(frm, codigo)
            Assert.Equal(1, CInt(Ui.Scalar("SELECT COUNT(*) FROM Detalle_Envasado WHERE Id_Envasado = @p0 AND Codigo_Presentacion = @p1", ids(1), codigo)))
            Assert.Equal(codigo, frm.Lblcodigopresentacion.Text)
            frm.BtnAgregarCodigoProducto.PerformClick()
            Assert.Contains("El codigo ya se encuentra en la lista", Ui.Messages)

            Dim folio = RegistraPallet(frm)
            Assert.Equal("INCOMPLETO", Ui.Scalar("SELECT Estado_Pallet FROM Pallets_Lote WHERE No_Pallet = @p0", folio))
            Assert.Equal(1, CInt(Ui.Scalar("SELECT COUNT(*) FROM Detalle_MaterialPallet WHERE Id_Pallet = @p0 AND Producto = 'TARIMA PRUEBA'", folio)))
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

    ' Job: a combined box is filled piece by piece until complete, a MIX box is filled with two
    ' presentations and marked complete from its check column (its pounds from each presentation's
    ' own pieces), and the pallet closes only once no box is left incomplete.
    <Fact>
    Public Sub PalletsLote_CajasCombinadaYMix_y_CierraPallet()
        Dim lote = "PX" & DateTime.Now.ToString("HHmmssfff")
        Dim codigo = NuevoCodigo()
        Dim codigo8 = "D" & codigo.Substring(1)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones(Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion, Estatus, LoteTapa, Fajillas) VALUES ('GUACAMOLE 8 OZ', 12, 100, 8, (SELECT Id_UnidadMedida FROM Catalogo_UnidadMedida WHERE Unidad_Medida = 'ONZAS'), 1, @p0, 1, 'T-9', 1)", codigo8)
        Dim ids = LoteEnvasado(lote)
        Ui.Watch()
        Dim frm = F.FrmPalletsLote
        Try
            AbrePalletsLote(ids(0), lote)
            ClickCelda(frm.Datos_Lotes, 1, 1)
            EligeCodigo(frm, codigo)
            Dim folio = RegistraPallet(frm)
            Dim caja = Function(tipo As String) frm.Datos_Cajas.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(5).Value) = tipo).Index

            frm.CheckCaja.Checked = True
            frm.TxtCajasDescargar.Text = "1"
            frm.BtnAgregarDetPal.PerformClick()
            Assert.Equal("INCOMPLETO", Ui.Scalar("SELECT Estado_Caja FROM Cajas_Pallet WHERE Id_Pallet = @p0 AND Caja_Combinada = 'SI'", folio))
            frm.Datos_Cajas.CurrentCell = frm.Datos_Cajas.Item(1, caja("SI"))
            frm.TxtPiezasDescargar.Text = "12"
            frm.Button3.PerformClick()
            Assert.Equal("COMPLETO", Ui.Scalar("SELECT Estado_Caja FROM Cajas_Pallet WHERE Id_Pallet = @p0 AND Caja_Combinada = 'SI'", folio))
            Assert.Equal(12, CInt(Ui.Scalar("SELECT SUM(No_Piezas) FROM Piezas_Cajas WHERE Id_Pallet = @p0", folio)))

            frm.CheckMix.Checked = True
            frm.TxtCajasDescargar.Text = "2"
            frm.BtnAgregarDetPal.PerformClick()
            frm.Datos_Cajas.CurrentCell = frm.Datos_Cajas.Item(1, caja("MIX"))
            frm.TxtPiezasDescargar.Text = "5"
            frm.Button3.PerformClick()
            Assert.Equal(5, CInt(Ui.Scalar("SELECT No_Piezas FROM Cajas_Pallet WHERE Id_Pallet = @p0 AND Caja_Combinada = 'MIX'", folio)))
            Assert.Equal(17, CInt(Ui.Scalar("SELECT Pzas_EmpacadasDescargadas FROM Envazado_Lotes WHERE Id_Envasado = @p0", ids(1))))
            frm.Tabcontrol.SelectedTab = frm.Lotes
            EligeCodigo(frm, codigo8)
            frm.Tabcontrol.SelectedTab = frm.Paletizado
            frm.Datos_Cajas.CurrentCell = frm.Datos_Cajas.Item(1, caja("MIX"))
            frm.TxtPiezasDescargar.Text = "3"
            frm.Button3.PerformClick()
            Assert.Equal(8, CInt(Ui.Scalar("SELECT No_Piezas FROM Cajas_Pallet WHERE Id_Pallet = @p0 AND Caja_Combinada = 'MIX'", folio)))

            Dim fila = frm.Datos_Pallets.CurrentRow.Index
            ClickCelda(frm.Datos_Pallets, 5, fila)
            Assert.Contains("El Pallet contiene cajas incompletas, favor de verificar", Ui.Messages)
            ClickCelda(frm.Datos_Cajas, 11, caja("MIX"))
            Assert.Contains("LA CAJA SE HA COMPLETADO", Ui.Messages)
            ' 5 x 12 oz + 3 x 8 oz
            Assert.Equal(5.25D, CDec(Ui.Scalar("SELECT Libras FROM Cajas_Pallet WHERE Id_Pallet = @p0 AND Caja_Combinada = 'MIX'", folio)))
            ClickCelda(frm.Datos_Pallets, 5, fila)
            Assert.Equal("COMPLETO", Ui.Scalar("SELECT Estado_Pallet FROM Pallets_Lote WHERE No_Pallet = @p0", folio))
        Finally
            frm.Close()
        End Try
    End Sub

    ' Job: a combined box refuses pieces typed as text with a message, and the form stays up.
    <Fact>
    Public Sub PalletsLote_CajaCombinada_PiezasNoNumericas()
        EnLote("PY", True, Sub(frm, lote, codigo)
            Dim folio = RegistraPallet(frm)
            frm.CheckCaja.Checked = True
            frm.TxtCajasDescargar.Text = "1"
            frm.BtnAgregarDetPal.PerformClick()
            frm.Datos_Cajas.CurrentCell = frm.Datos_Cajas.Item(1, frm.Datos_Cajas.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(5).Value) = "SI").Index)
            frm.TxtPiezasDescargar.Text = "5A"
            frm.Button3.PerformClick()
            Assert.Contains("LA CANTIDAD DE PIEZAS NO ES VALIDA, FAVOR DE VERIFICAR", Ui.Messages)
            Assert.Equal(0, CInt(Ui.Scalar("SELECT COUNT(*) FROM Piezas_Cajas WHERE Id_Pallet = @p0", folio)))
        End Sub)
    End Sub

    ' Job: secondary packing of the picked code is recorded with the cap lot of its catalog row,
    ' and removed again.
    <Fact>
    Public Sub PalletsLote_EmpaqueSecundario_AgregaYQuita()
        Dim lote = "PS" & DateTime.Now.ToString("HHmmssfff")
        Dim codigo = NuevoCodigo()
        Dim ids = LoteEnvasado(lote)
        Ui.Watch()
        Dim frm = F.FrmPalletsLote
        Try
            AbrePalletsLote(ids(0), lote)
            ClickCelda(frm.Datos_Lotes, 1, 1)
            EligeCodigo(frm, codigo)
            frm.TxtSecEtiquetado.Text = "10"
            frm.TxtSecTapadas.Text = "9"
            frm.TxtSecEnfajillado.Text = "8"
            frm.TxtTempSecundario.Text = "5"
            frm.DTSecInicio.Value = Date.Today.AddHours(8)
            frm.DTSecFin.Value = Date.Today.AddHours(8).AddMinutes(20)
            frm.BtnAgregarSecundario.PerformClick()
            Assert.Equal("T-9", Ui.Scalar("SELECT LoteTapa FROM Piezas_EmpSecundario WHERE Codigo_Presentacion = @p0 AND Lote = @p1 AND PzasEtiquetadas = 10 AND TiempoAcum = 20", codigo, lote))
            Assert.Equal("10", frm.LblPzasTEtiq.Text)
            frm.Datos_Secundario.CurrentCell = frm.Datos_Secundario.Item(1, 0)
            frm.BtnEliminarSecundario.PerformClick()
            Assert.Equal(0, CInt(Ui.Scalar("SELECT COUNT(*) FROM Piezas_EmpSecundario WHERE Codigo_Presentacion = @p0", codigo)))
        Finally
            frm.Close()
        End Try
    End Sub

    ' Job: complete boxes and secondary packing of a run past midnight keep its time (see Inicio).
    <Fact>
    Public Sub PalletsLote_CajasYSecundario_PasadaLaMedianoche()
        EnLote("PN", True, Sub(frm, lote, codigo)
            frm.TxtSecEtiquetado.Text = "10"
            frm.TxtSecTapadas.Text = "9"
            frm.TxtSecEnfajillado.Text = "8"
            frm.TxtTempSecundario.Text = "5"
            frm.DTSecInicio.Value = Inicio
            frm.DTSecFin.Value = Fin
            frm.BtnAgregarSecundario.PerformClick()
            Assert.Equal(12.05D, CDec(Ui.Scalar("SELECT TiempoAcum FROM Piezas_EmpSecundario WHERE Codigo_Presentacion = @p0 AND Lote = @p1", codigo, lote)))

            Dim folio = RegistraPallet(frm)
            frm.HinicioEmpacado.Value = Inicio
            frm.HoraFinEmpacado.Value = Fin
            frm.TxtCajasDescargar.Text = "1"
            frm.BtnAgregarDetPal.PerformClick()
            Assert.Equal(12.05D, CDec(Ui.Scalar("SELECT TiempoEmpacado FROM Cajas_Pallet WHERE Id_Pallet = @p0", folio)))
        End Sub)
    End Sub

    ''' <summary>Opens a fresh lot, fills an entry of it, adds it and checks its row (query on @p0 Id_Envasado,
    ''' @p1 lot, @p2 presentation id) and the lot's total column; then removes it (confirmed) and checks both again.</summary>
    Private Sub EntradaDelLote(llena As Action(Of FrmPalletsLote), agrega As Func(Of FrmPalletsLote, Button), quita As Func(Of FrmPalletsLote, Button), grid As Func(Of FrmPalletsLote, DataGridView), filas As String, total As String, piezas As Integer)
        Dim lote = "PE" & DateTime.Now.ToString("HHmmssfff")
        Dim ids = LoteEnvasado(lote)
        Ui.Watch()
        Dim frm = F.FrmPalletsLote
        Try
            AbrePalletsLote(ids(0), lote)
            ClickCelda(frm.Datos_Lotes, 1, 1)
            llena(frm)
            agrega(frm).PerformClick()
            Assert.Equal(1, CInt(Ui.Scalar(filas, ids(1), lote, ids(0))))
            Assert.Equal(piezas, CInt(Ui.Scalar("SELECT " & total & " FROM Envazado_Lotes WHERE Id_Envasado = @p0", ids(1))))
            Ui.Answer = DialogResult.OK
            grid(frm).CurrentCell = grid(frm).Item(1, 0)
            quita(frm).PerformClick()
            Assert.Equal(0, CInt(Ui.Scalar(filas, ids(1), lote, ids(0))))
            Assert.Equal(0, CInt(Ui.Scalar("SELECT " & total & " FROM Envazado_Lotes WHERE Id_Envasado = @p0", ids(1))))
        Finally
            frm.Close()
        End Try
    End Sub

    ' Job: pressurized pieces (recoded) are added to the lot and removed.
    <Fact>
    Public Sub PalletsLote_Presurizado_AgregaYQuita()
        EntradaDelLote(Sub(f)
                           f.TxtPzasPresurizadas.Text = "20"
                           f.TxtLbsPresurizadas.Text = "15"
                           f.ChkRecodificado.Checked = True
                       End Sub,
                       Function(f) f.Button6, Function(f) f.Button5, Function(f) f.Datos_Presurizado,
                       "SELECT COUNT(*) FROM Piezas_Presurizadas WHERE Id_Envasado = @p0 AND Lote = @p1 AND PiezasPresurizadas = 20 AND Observaciones = 'RECODIFICADO'", "Pzas_Prezurizadas", 20)
    End Sub

    ' Job: a reprocess entry of the lot ('PT', with the type and motive Load selects) is added and removed.
    <Fact>
    Public Sub PalletsLote_Reproceso_AgregaYQuita()
        EntradaDelLote(Sub(f)
                           f.TxtReprocesoT.Text = "5"
                           f.TxtLibrasReprocesoT.Text = "3.75"
                       End Sub,
                       Function(f) f.Button9, Function(f) f.Button8, Function(f) f.Datos_Reproceso,
                       "SELECT COUNT(*) FROM Reproceso WHERE Id_PresentacionProduccion = @p2 AND Lote = @p1 AND Piezas = 5 AND OrigenReproceso = 'PT' AND Tipo_Reproceso = 'REPROCESO ENV. A CAMARAS' AND motivo = 'RESELLADO'", "Reproceso", 5)
    End Sub

    ' Job: a discard entry of the lot ('PT') is added and removed.
    <Fact>
    Public Sub PalletsLote_Desecho_AgregaYQuita()
        EntradaDelLote(Sub(f)
                           f.TxtPzasDesecho.Text = "4"
                           f.TxtLibrasDesecho.Text = "3"
                       End Sub,
                       Function(f) f.Button11, Function(f) f.Button10, Function(f) f.Datos_Desecho,
                       "SELECT COUNT(*) FROM Piezas_Desecho WHERE Id_Envasado = @p0 AND Lote = @p1 AND Piezas = 4 AND OrigenDesecho = 'PT'", "Desecho", 4)
    End Sub

    ' Job: a sample of the lot is added and removed.
    <Fact>
    Public Sub PalletsLote_Muestras_AgregaYQuita()
        EntradaDelLote(Sub(f)
                           f.TxtPzasMuestra.Text = "3"
                           f.TxtLibrasMuestra.Text = "2.25"
                       End Sub,
                       Function(f) f.Button13, Function(f) f.Button12, Function(f) f.Datos_Muestra,
                       "SELECT COUNT(*) FROM Piezas_Muestra WHERE Id_Envasado = @p0 AND Lote = @p1 AND Piezas = 3", "Muestras", 3)
    End Sub

    ' Job: a reprocess entry with its pounds box cleared, and a second sample (Agregar 2) with its
    ' destination cleared, are not saved, and the form stays up.
    <Fact>
    Public Sub PalletsLote_ReprocesoSinLibras_y_Muestra2SinDestino()
        EnLote("PV", False, Sub(frm, lote, codigo)
            frm.TxtReprocesoT.Text = "5"
            frm.TxtLibrasReprocesoT.Text = ""
            frm.Button9.PerformClick()
            Assert.Equal(0, CInt(Ui.Scalar("SELECT COUNT(*) FROM Reproceso WHERE Lote = @p0", lote)))

            frm.TxtPzasMuestra2.Text = "2"
            frm.CmbOrigenMuestra2.Text = ""
            frm.Button14.PerformClick()
            Assert.Equal(0, CInt(Ui.Scalar("SELECT COUNT(*) FROM Piezas_Muestra WHERE Lote = @p0", lote)))
        End Sub)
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
        ' LotesMateriales opens modally: its job runs while it is up.
        Dim fallo As Exception = Nothing
        Ui.OnDialog = Sub(d)
                          If TypeOf d IsNot LotesMateriales Then Return
                          Ui.OnDialog = Nothing
                          d.BeginInvoke(Sub()
                                            Try
                                                Dim frm = DirectCast(d, LotesMateriales)
                                                frm.TxtBuscar.Text = nombre
                                                Assert.Equal(1, frm.Datos_Presentacion.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                                                Assert.Contains("12 ONZAS", CStr(frm.Datos_Presentacion.Rows(0).Cells("Presentaciones").Value))
                                                frm.Datos_Presentacion.Rows(0).Cells("LoteTapa").Value = "T-77"
                                                frm.Datos_Presentacion.Rows(0).Cells("LoteFajilla").Value = "F-77"
                                                frm.BtnGuardar.PerformClick()
                                            Catch ex As Exception
                                                fallo = ex
                                            Finally
                                                d.Close()
                                            End Try
                                        End Sub)
                      End Sub
        Try
            pallets.Button15.PerformClick()
            If fallo IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(fallo).Throw()
            Assert.Contains("Los datos se guardaron correctamente.", Ui.Messages)
            Assert.Equal("T-77", Ui.Scalar("SELECT LoteTapa FROM Catalogo_Presentaciones WHERE Id_Paquete = @p0", idf))
            Assert.Equal("F-77", Ui.Scalar("SELECT LoteFajilla FROM Catalogo_Presentaciones WHERE Id_Paquete = @p0", idf))
        Finally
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

    ' Job: the pallet sheet of the packing report lists a pallet registered with no boxes yet, its box columns empty.
    <Fact>
    Public Sub ReportePaletizado_PalletSinCajas()
        Dim fecha = New Date(2041, 1, 1).AddDays(CInt(DateTime.Now.Ticks Mod 3000))
        Dim folio = CInt(DateTime.Now.ToString("HHmmssfff"))
        Ui.Exec("INSERT INTO Pallets_Lote(No_Pallet, Fecha_Pallet, Estado_Pallet, Estado_Envio, Cajas_Combinadas, NoPalletInterno, Formula, Tarima) VALUES (@p0, @p1, 'INCOMPLETO', 'SIN ENVIAR', 'NO', @p2, '', 'TARIMA PRUEBA')", folio, fecha, "PI" & folio)
        Dim frm As New FrmReportePaletizadoEmpaqueSecundario()
        Ui.Watch()
        frm.Show()
        Try
            frm.DTPFechaInicio.Value = fecha
            frm.DTPFechaFin.Value = fecha
            frm.BtnAceptar.PerformClick()
            Ui.Pump()
            Dim fila = Ui.ExcelSheet("PALETIZADO").Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains(Format(fecha, "yyyy-MM-dd"))).Split(vbTab)
            Assert.All(fila.Skip(2), Sub(c) Assert.Equal("", c))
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
        Ui.Raise(frm2, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.True(frm2.IsDisposed OrElse Not frm2.Visible)
    End Sub

    ''' <summary>Runs the reprocess report titled nombre (as FrmMenu2 titles it) for the production process
    ''' on one day and returns the sheet hoja it writes.</summary>
    Private Shared Function ReporteReproceso(nombre As String, dia As Date, hoja As String) As String
        Dim frm As New FrmReporteReproceso()
        frm.LblNombre.Text = nombre
        Ui.Watch()
        frm.Show()
        Try
            frm.DTHInicio.Value = dia
            frm.DTHFin.Value = dia
            frm.radioBtnProduccion.Checked = True
            frm.BtnAceptar.PerformClick()
            Ui.Pump()
            Return Ui.ExcelSheet(hoja)
        Finally
            frm.Close()
        End Try
    End Function

    ''' <summary>A production run of process tipo on dia, with one mixer presentation of formula; returns
    ''' {its folio, the presentation's Id_DetallePresentacionProduccion}.</summary>
    Private Shared Function Produccion(tipo As String, dia As Date, formula As String) As Integer()
        Dim folio = CInt(Ui.Scalar("SELECT COALESCE(MAX(Folio_Produccion), 0) + 1000 FROM Produccion"))
        Ui.Exec("INSERT INTO Produccion (Folio_Produccion, Fecha_Produccion, Lote_Aguacate, Estatus_Paletizado, Tipo_Proceso) VALUES (@p0, @p1, @p2, 'SIN PROCESAR', @p3)", folio, dia, "A" & folio, tipo)
        Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion (Id_Produccion, Id_Formula, Formula, No_Batch, Libras_Batch, ReprocesoUtilizadoLB, Fecha_Produccion) VALUES (@p0, 1, @p1, @p2, 1000, 50, @p3)", folio, formula, "B" & folio, dia)
        Return {folio, CInt(Ui.Scalar("SELECT Id_DetallePresentacionProduccion FROM Detalle_PresentacionesProduccion WHERE Id_Produccion = @p0", folio))}
    End Function

    ' Faults of the cold-storage reprocess report: a pulp reprocess (its id a production folio) took the
    ' product name of the record before it, and pulp sent to the chambers from an I+D run was listed under
    ' production.
    <Fact>
    Public Sub ReporteReproceso_Camaras_PulpaSinProductoAnteriorYSoloDelTipo()
        Dim u = DateTime.Now.ToString("HHmmssfff")
        Dim dia = New Date(2060, 1, 1).AddDays(CInt(u) Mod 3000)
        Dim prod = Produccion("PRODUCCION", dia, "MEZCLA " & u)
        Dim imd = Produccion("I+D", dia, "PRUEBA " & u)
        For Each r In {New Object() {prod(1), "A" & u}, New Object() {prod(0), "B" & u}}
            Ui.Exec("INSERT INTO Reproceso (Id_PresentacionProduccion, Lote, Presentacion, LibrasTotal, Observaciones, OrigenReproceso, Piezas, Id_Producto, Producto, LibrasDescargadas, LibrasRestantes, Fecha, Tipo_Reproceso, Piezas_Faltantes, No_Canasto) VALUES (@p0, @p1, '12 ONZAS', 30, 'RESELLADO', 'PRODUCCION', 40, 0, 'GUACAMOLE', 0, 30, @p2, 'REPROCESO ENV. A CAMARAS', 0, 1)", r(0), r(1), dia)
        Next
        For Each r In {New Object() {prod(0), "P" & u}, New Object() {imd(0), "Q" & u}}
            Ui.Exec("INSERT INTO Reproceso_Pulpa (Libras, Piezas, Id_Produccion, Libras_Restantes, Piezas_Restantes, Origen, Id_producto, Producto, Fecha, Tipo_Reproceso, Motivo, Lote) VALUES (20, 2, @p0, 20, 2, 'PRODUCCION', 0, 'PULPA', @p1, 'PULPA ENV. A CAMARAS', 'RESELLADO', @p2)", r(0), dia, r(1))
        Next
        Dim lineas = ReporteReproceso("Reproceso enviado a camaras", dia, "REPROCESO ENV").Split({vbLf}, StringSplitOptions.None)
        Assert.Contains(vbTab & vbTab & "MEZCLA " & u & vbTab, lineas.Single(Function(l) l.Contains("A" & u)))
        Assert.DoesNotContain("MEZCLA " & u, lineas.Single(Function(l) l.Contains("B" & u)))
        Assert.Single(lineas.Where(Function(l) l.Contains("P" & u)))
        Assert.Empty(lineas.Where(Function(l) l.Contains("Q" & u)))
    End Sub

    ' Faults of the reprocess-2 addition form: its "En proceso" title and its C/O instruction were written
    ' outside their merged boxes and lost; an added reprocess whose source is no mixer presentation (pulp,
    ' a production folio) stopped the report; and a line whose source has no fruit data was marked organic.
    <Fact>
    Public Sub ReporteReproceso_Adicion2_TitulosOrigenDePulpaYSinTipoDeFruta()
        Dim u = DateTime.Now.ToString("HHmmssfff")
        Dim dia = New Date(2060, 1, 1).AddDays(CInt(u) Mod 3000)
        Dim prod = Produccion("PRODUCCION", dia, "MEZCLA " & u)
        Ui.Exec("INSERT INTO Reproceso (Id_PresentacionProduccion, Lote, Presentacion, LibrasTotal, Observaciones, OrigenReproceso, Piezas, Id_Producto, Producto, LibrasDescargadas, LibrasRestantes, Fecha, Tipo_Reproceso, Piezas_Faltantes) VALUES (@p0, @p1, 'PULPA 100%', 10, 'RESELLADO', 'PRODUCCION', 5, 0, 'PULPA', 10, 0, @p2, 'REPROCESO 2', 0)", prod(0), "R" & u, dia)
        Dim reproceso = CInt(Ui.Scalar("SELECT Id_Reproceso FROM Reproceso WHERE Lote = @p0", "R" & u))
        Ui.Exec("INSERT INTO Reproceso_Agregado (Id_Reproceso, Id_PresentacionProduccion, Libras, Piezas, OrigenReproceso) VALUES (@p0, @p1, 10, 5, 'PRODUCCION')", reproceso, prod(1))
        Ui.Exec("INSERT INTO Detalle_TraspasosPTReproceso2 (Id_Traspaso, Formula, Presentacion, Lote, Piezas, Libras, Id_Reproceso2) VALUES (0, @p0, 'PULPA 100%', @p1, 3, 6, @p2)", "TERMINADO " & u, "R" & u, reproceso)
        Dim detalle = CInt(Ui.Scalar("SELECT Id_DetalleTraspaso FROM Detalle_TraspasosPTReproceso2 WHERE Formula = @p0", "TERMINADO " & u))
        Ui.Exec("INSERT INTO Reproceso_AgregadoReproceso2 (Id_Detalletraspaso, Id_FolioProduccion, Libras, Piezas, OrigenReproceso, No_Lote) VALUES (@p0, @p1, 6, 3, 'PRODUCCION', @p2)", detalle, prod(0), "B" & prod(0))
        Dim hoja = ReporteReproceso("Adicion de Reproceso 2", dia, "ADICIÓN DE REPROCESO 2")
        Assert.Contains("En proceso", hoja)
        Assert.Contains("Marca con una X el tipo de producto procesado", hoja)
        Dim lineas = hoja.Split({vbLf}, StringSplitOptions.None).Where(Function(l) l.Contains("R" & u)).ToArray()
        Assert.Equal(2, lineas.Length)
        Assert.StartsWith(vbTab, lineas(0))
        Assert.StartsWith("TERMINADO " & u, lineas(1))
        Assert.DoesNotContain("X", lineas(1).Split(CChar(vbTab)).Skip(15))
    End Sub

    ' Fault of the reprocess addition form: a presentation whose fruit type is not found took the C/O mark
    ' of the presentation before it, in each of its three sources.
    <Fact>
    Public Sub ReporteReproceso_Adicion1_SinTipoDeFrutaNoTomaLaMarcaAnterior()
        Dim u = DateTime.Now.ToString("HHmmssfff")
        Dim dia = New Date(2060, 1, 1).AddDays(CInt(u) Mod 3000)
        Ui.Exec("INSERT INTO Reciba (Id_Proveedor_REC, Lote_REC, Fecha_Reciba_REC, Organico) VALUES (0, @p0, @p1, 1)", "RC" & u, dia)
        Dim reciba = CInt(Ui.Scalar("SELECT Id_Reciba FROM Reciba WHERE Lote_REC = @p0", "RC" & u))
        Ui.Exec("INSERT INTO Detalle_CorridaLote (Folio_Corrida, Id_Lote, Lote) VALUES (@p0, @p1, @p2)", -reciba, reciba, "RC" & u)
        ' an organic presentation (its run's lot), then two with no run behind them
        Dim organica = Produccion("PRODUCCION", dia, "ORGANICA " & u)
        Ui.Exec("UPDATE Produccion SET Id_Reciba = @p0 WHERE Folio_Produccion = @p1", -reciba, organica(0))
        Ui.Exec("UPDATE Detalle_PresentacionesProduccion SET Tipo_Fruta_Mezcladoras = 1 WHERE Id_DetallePresentacionProduccion = @p0", organica(1))
        Dim sobrantes = Produccion("PRODUCCION", dia, "SOBRANTES " & u)
        Dim camaras = Produccion("PRODUCCION", dia, "CAMARAS " & u)
        For Each p In {organica, camaras}
            Ui.Exec("INSERT INTO Detalle_TraspasosPT (Id_Traspaso, Formula, Presentacion, Lote, Piezas, Libras, Id_Reproceso) VALUES (0, 'PT', '12 ONZAS', @p0, 4, 8, 0)", "L" & p(0))
            Ui.Exec("INSERT INTO Reproceso_AgregadodeCamaras (Id_DetalleTraspaso, Id_PresentacionProduccion, Libras, Piezas) VALUES ((SELECT MAX(Id_DetalleTraspaso) FROM Detalle_TraspasosPT), @p0, 8, 4)", p(1))
        Next
        Ui.Exec("INSERT INTO Detalle_TraspasosSobrantesPT (Id_Traspaso, Formula, Presentacion, Lote, Piezas, Libras, Id_PiezasSobrantes) VALUES (0, 'PT', '12 ONZAS', @p0, 4, 8, 0)", "L" & sobrantes(0))
        Ui.Exec("INSERT INTO Reproceso_AgregadoPzasSobrantes (Id_DetalleTraspaso, Id_PresentacionProduccion, Libras, Piezas) VALUES ((SELECT MAX(Id_DetalleTraspasoSobrantes) FROM Detalle_TraspasosSobrantesPT), @p0, 8, 4)", sobrantes(1))
        Dim lineas = ReporteReproceso("Adicion de Reproceso", dia, "ADICIÓN DE REPROCESO 1").Split({vbLf}, StringSplitOptions.None)
        Dim marcas = Function(p As Integer()) lineas.Single(Function(l) l.Contains("L" & p(0))).Split(CChar(vbTab)).Skip(14).Take(2).ToArray()
        Assert.Equal({"", "X"}, marcas(organica))
        Assert.Equal({"", ""}, marcas(sobrantes))
        Assert.Equal({"", ""}, marcas(camaras))
    End Sub

    ' Fault: in the ingredients-used report an ingredient lot used in production with no entry recorded
    ' stopped the report; it is listed with no initial stock.
    <Fact>
    Public Sub ReporteReproceso_Ingredientes_LoteSinEntradas()
        Dim u = DateTime.Now.ToString("HHmmssfff")
        Dim dia = New Date(2060, 1, 1).AddDays(CInt(u) Mod 3000)
        Dim prod = Produccion("PRODUCCION", dia, "MEZCLA " & u)
        Ui.Exec("INSERT INTO Detalle_LotificacionProductos (Id_Batch, Id_Producto, Id_Lote, Libras_descargadas, Producto, Id_Lotificacion) VALUES (@p0, 0, @p1, 30, @p2, @p3)", "B" & prod(0), "I" & u, "SAL " & u, prod(0))
        Dim linea = ReporteReproceso("Reporte de Ingredientes Utilizados", dia, "REPORTE").Split({vbLf}, StringSplitOptions.None).Single(Function(l) l.Contains("I" & u)).Split(CChar(vbTab))
        Assert.Equal({"", "0", "", "", "SAL " & u, "", "", "I" & u, "", "30", "", "-30"}, linea.Take(12))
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

    ' Fault: a completed pallet stored without an internal number (NULL) stopped the form's Load; it is
    ' listed with an empty one, as an open pallet is.
    <Fact>
    Public Sub PalletsLote_Abre_ListaPalletCompletoSinNumeroInterno()
        Dim folio = 900000000 + CInt(DateTime.Now.ToString("HHmmssf"))
        Ui.Exec("INSERT INTO Pallets_Lote(No_Pallet, Fecha_Pallet, Estado_Pallet, Estado_Envio, Formula) VALUES (@p0, @p1, 'COMPLETO', 'SIN ENVIAR', 'FORMULA PRUEBA')", folio, Date.Today)
        Dim frm As New FrmPalletsLote()
        Ui.Watch()
        Try
            frm.Show()
            Dim fila = frm.Datos_PalletsTerminados.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells(0).Value) = folio)
            Assert.Equal("", CStr(fila.Cells(1).Value))
        Finally
            frm.Close()
            Ui.Exec("DELETE FROM Pallets_Lote WHERE No_Pallet = @p0", folio)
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
        ' Nuevo opens the transfer modally: it is saved twice while it is up, and what the first save left is
        ' read between the two.
        Dim tipo = "", tipoGuardado As Object = Nothing, contador = 0
        Ui.OnDialog = Sub(d)
                          If TypeOf d IsNot FrmTraspasosPT OrElse d.Tag IsNot Nothing Then Return
                          d.Tag = 1
                          d.BeginInvoke(Sub()
                                            Dim frm = DirectCast(d, FrmTraspasosPT)
                                            tipo = frm.CmbTipoTraspaso.Text
                                            frm.TxtFolio.Text = folio
                                            frm.TxtObservaciones.Text = "PRUEBA PT"
                                            frm.BtnGuardar.PerformClick()
                                            tipoGuardado = Ui.Scalar("SELECT Tipo_Traspaso FROM TraspasosPT WHERE Folio = @p0", folio)
                                            contador = CInt(Ui.Scalar("SELECT MAX(Folio_TraspasosPT) FROM Folios"))
                                            frm.BtnGuardar.Enabled = True
                                            frm.BtnGuardar.PerformClick()
                                            d.Close()
                                        End Sub)
                      End Sub
        Try
            listado.BtnNuevo.PerformClick()
            Assert.Equal("REPROCESO", tipo)
            Assert.Equal("REPROCESO", tipoGuardado)
            Assert.Equal(folio, contador)
            Assert.Contains("No Folio ya existe, favor de verificar", Ui.Messages)
            Assert.Equal(1, CInt(Ui.Scalar("SELECT COUNT(*) FROM TraspasosPT WHERE Folio = @p0", folio)))
            Assert.Contains(listado.Datos_Salidas.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(2).Value) = CStr(folio))
        Finally
            Ui.OnDialog = Nothing
            ' closing also closes FrmBuscar, which cannot be made while its resources are missing
            F.FrmTraspasosPT.Dispose()
            listado.Dispose()
        End Try
    End Sub

    ' Guard: Enter in the listing's end-date box with the date half typed leaves the list as it is.
    <Fact>
    Public Sub ListadoTraspasos_FechaIncompletaNoCierraLaLista()
        Modulo.referencia = "REPROCESO"
        Ui.Watch()
        Dim listado As New FrmListadoTraspasos()
        listado.Show()
        Try
            Dim filas = listado.Datos_Salidas.RowCount
            listado.MaskFfin.Text = "15"
            Ui.Raise(listado.MaskFfin, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal(filas, listado.Datos_Salidas.RowCount)
        Finally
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
