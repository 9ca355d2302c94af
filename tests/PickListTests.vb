' The shared pick-list FrmBuscar driven as a user drives it: shown as its caller shows it, its grid
' and search box given the double-click and the keys through their own event code.
Imports System.Reflection

Public Class PickListTests
    Implements IDisposable

    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    Private ReadOnly U As String = "X" & Guid.NewGuid().ToString("N").Substring(0, 7).ToUpper()

    Public Sub New()
        Ui.Watch(DialogResult.OK)
        Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.CloseForms()
        For Each n In {"FrmBuscar", "FrmPedidos", "FrmBatch", "FrmTraspasosPT", "FrmListadoTraspasos", "SalidasPT", "FrmListadoSalidaPT"}
            CallByName(F, n, CallType.Set, New Object() {Nothing})
        Next
    End Sub

    ''' <summary>A key pressed in c: its WM_KEYDOWN goes through the form's KeyPreview, then c's own OnKeyDown.</summary>
    Private Shared Sub Key(c As Control, k As Keys)
        Dim m = Message.Create(c.Handle, &H100, New IntPtr(k), IntPtr.Zero)
        GetType(Control).GetMethod("ProcessKeyMessage", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {m})
    End Sub

    ''' <summary>FrmPedidos' customer search (shown with Show), narrowed to two new customers A and B.</summary>
    Private Function BuscaCliente() As GalbeRen.FrmBuscar
        Ui.Exec("INSERT INTO Catalogo_Clientes (Nombre_Cliente, RFC) VALUES (@p0, 'RFCA'), (@p1, 'RFCB')", "A " & U, "B " & U)
        F.FrmPedidos.Show()
        Ui.Pump()
        F.FrmPedidos.BtnBuscaCliente.PerformClick()
        Ui.Pump()
        Dim b = F.FrmBuscar
        b.TxtBuscar.Text = U
        Assert.Equal(2, b.Datos_Busqueda.RowCount)
        Return b
    End Function

    <Fact>
    Public Sub DobleClic_EntregaLaFila()
        Dim b = BuscaCliente()
        b.Datos_Busqueda.CurrentCell = b.Datos_Busqueda.Rows(1).Cells(1)
        Ui.Raise(b.Datos_Busqueda, "OnDoubleClick")
        Ui.Pump()
        Assert.Equal("B " & U, F.FrmPedidos.TxtCliente.Text)
        Assert.True(b.IsDisposed)
    End Sub

    <Fact>
    Public Sub EnterEnLaPrimeraFila_AceptaUnaVez()
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 1002, 'ACTIVO')", "PAPA " & U)
        Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, Almacen) VALUES ((SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0), @p1, 80, @p2, 'PRODUCCION')", "PAPA " & U, "K" & U, Today)
        Dim bt = F.FrmBatch
        bt.Show()
        Ui.Pump()
        bt.Datos_Combo.Rows.Add("PAPA " & U, "25 %", 100)
        bt.Datos_Combo.CurrentCell = bt.Datos_Combo(3, 0)
        ' Double-clicking the ingredient opens its lots (one) modally; Enter on the grid takes the first row.
        Ui.OnDialog = Sub(d)
                          Ui.OnDialog = Nothing
                          Dim g = DirectCast(d, GalbeRen.FrmBuscar).Datos_Busqueda
                          g.CurrentCell = g(1, 0)
                          Key(g, Keys.Enter)
                      End Sub
        Ui.Raise(bt.Datos_Combo, "OnCellDoubleClick", New DataGridViewCellEventArgs(3, 0))
        ' The lot fills the first pair only: a second Aceptar would fill the next one too.
        Assert.Equal("K" & U, CStr(bt.Datos_Combo(3, 0).Value))
        Assert.Null(bt.Datos_Combo(5, 0).Value)
    End Sub

    <Fact>
    Public Sub FlechaAbajo_MueveLaFilaQueSeToma()
        Dim b = BuscaCliente()
        Key(b.TxtBuscar, Keys.Down)
        Key(b.TxtBuscar, Keys.Enter)
        Ui.Pump()
        Assert.Equal("B " & U, F.FrmPedidos.TxtCliente.Text)
    End Sub

    ' A presentation picked from FrmPedidos' presentation search and added to the order stores its packaging
    ' counted per pallet for the line's pallets: 1200 lb of one-pound pieces, 12 a box and 50 boxes a pallet,
    ' are 100 boxes on 2 pallets. A presentation without boxes per pallet stores 0 and the line is still added.
    <Theory>
    <InlineData(50, 2)>
    <InlineData(0, 0)>
    Public Sub Pedidos_PresentacionElegidaGuardaSuMaterialPorPallet(cajasPallet As Integer, pallets As Integer)
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 'EMPAQUE Y EMBALAJE', 1, 'ACTIVO')", "TARIMA " & U)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Pzas_Caja, Cajas_Pallet, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 12, @p2, 1, 1002, 0, @p1)", "PULPA " & U, U, cajasPallet)
        Ui.Exec("INSERT INTO Detalle_Presentaciones (Id_Presentacion, Id_Producto, Nombre_Producto, Cantidad, MaterialPor, Tipo_Material) VALUES ((SELECT Id_Presentacion FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @p0), (SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p1), @p1, 1, 'PALLET', 'M. Envasado')", U, "TARIMA " & U)
        F.FrmListadoPedidos.Show()
        F.FrmListadoPedidos.BtnNuevo.PerformClick()
        Dim p = F.FrmPedidos
        p.TxtCliente.Text = "CLIENTE " & U
        p.RadioButtonProduccion.Checked = True
        p.txtNumPedido.Text = "PED-" & U
        p.BtnGuardar.PerformClick()
        p.BtnBuscarProducto.PerformClick()
        Ui.Pump()
        Dim b = F.FrmBuscar
        b.TxtBuscar.Text = U
        b.Datos_Busqueda.CurrentCell = b.Datos_Busqueda.Rows(0).Cells(1)
        Ui.Raise(b.Datos_Busqueda, "OnDoubleClick")
        Ui.Pump()
        Assert.Equal(U, p.TxtCodigo.Text)
        p.TxtCantidad.Text = "1200"
        p.ComboUnidad.SelectedItem = "LIBRAS"
        p.BtnAgregar.PerformClick()
        Assert.Equal(CDec(pallets), CDec(Ui.Scalar("SELECT Cantidad FROM Detalle_ProductosPedido WHERE Codigo_Presentacion = @p0 AND Producto = @p1", U, "TARIMA " & U)))
    End Sub

    ''' <summary>Reprocess stock of lot U (and of lot "P" &amp; U in pulp), listed by the REPROCESO transfer's search.</summary>
    Private Sub Reprocesos(ParamArray libras() As Integer)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula) VALUES (@p0)", "F" & U)
        Ui.Exec("INSERT INTO Detalle_PresentacionesProduccion (Id_Produccion, Id_Formula, Formula, No_Batch) VALUES (0, (SELECT Id_Formula FROM Catalogo_Formulas WHERE Nombre_Formula = @p1), @p1, @p0)", U, "F" & U)
        For i = 0 To libras.Length - 1
            Ui.Exec("INSERT INTO Reproceso (Id_PresentacionProduccion, Lote, LibrasRestantes, Piezas_Faltantes, Tipo_Reproceso, Presentacion, Fecha, Id_Producto, Producto) VALUES ((SELECT Id_DetallePresentacionProduccion FROM Detalle_PresentacionesProduccion WHERE No_Batch = @p0), @p1, @p2, @p2, 'REPROCESO', '16 ONZAS', @p3, 0, 'GUACAMOLE')", U, U & If(i = 0, "", CStr(i)), libras(i), Today)
        Next
        Ui.Exec("INSERT INTO Reproceso_Pulpa (Id_Produccion, Libras_Restantes, Lote) VALUES (0, 10, @p0)", "P" & U)
    End Sub

    ''' <summary>Opens a new REPROCESO transfer from its listing, as the menu's listing does (modally), saves its
    ''' header and runs capture on it while it is up; each pick-list it opens goes to pick. A failure in either
    ''' closes the dialog and is thrown once the listing's Nuevo has returned.</summary>
    Private Sub NuevoTraspaso(capture As Action(Of GalbeRen.FrmTraspasosPT), pick As Action(Of GalbeRen.FrmBuscar))
        Dim falla As Exception = Nothing
        GalbeRen.Modulo.referencia = "REPROCESO"
        F.FrmListadoTraspasos.Show()
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is GalbeRen.FrmBuscar Then
                              Try
                                  pick(DirectCast(d, GalbeRen.FrmBuscar))
                              Catch ex As Exception
                                  falla = If(falla, ex)
                              End Try
                              If d.Visible Then d.Close()
                          ElseIf TypeOf d Is GalbeRen.FrmTraspasosPT AndAlso d.Tag Is Nothing Then
                              d.Tag = 1
                              d.BeginInvoke(Sub()
                                                Try
                                                    Dim t = DirectCast(d, GalbeRen.FrmTraspasosPT)
                                                    t.TxtFolio.Text = CStr(CInt(Date.Now.ToString("HHmmssf")))
                                                    t.BtnGuardar.PerformClick()
                                                    capture(t)
                                                Catch ex As Exception
                                                    falla = If(falla, ex)
                                                End Try
                                                ' a transfer left disabled by its pick-list would not close: the test fails instead of hanging
                                                d.Enabled = True
                                                d.Close()
                                            End Sub)
                          End If
                      End Sub
        F.FrmListadoTraspasos.BtnNuevo.PerformClick()
        Ui.OnDialog = Nothing
        If falla IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(falla).Throw()
    End Sub

    <Fact>
    Public Sub Reprocesos_NoSeCambianPorPulpaAlMostrar()
        Reprocesos(10)
        Dim lotes As List(Of String) = Nothing
        NuevoTraspaso(Sub(t) t.BtnBuscarProducto.PerformClick(),
                      Sub(b) lotes = b.Datos_Busqueda.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)).ToList())
        Assert.Contains(U, lotes)
        Assert.DoesNotContain("P" & U, lotes)
    End Sub

    ' Two picks in a row from a transfer: each reaches the transfer, whose window is enabled again once the
    ' list closes (a modal list that only hid itself left its caller disabled under Mono).
    <Fact>
    Public Sub TraspasoPT_DosElecciones_LleganYLoDejanActivo()
        Reprocesos(10, 20)
        Dim lotes As New List(Of String), activo As New List(Of Boolean), buscado = ""
        NuevoTraspaso(Sub(t)
                          For Each lote In {U & "1", U}
                              buscado = lote
                              t.BtnBuscarProducto.PerformClick()
                              lotes.Add(t.txtlote.Text)
                              activo.Add(t.Enabled AndAlso t.TxtPzasDes.CanFocus)
                          Next
                      End Sub,
                      Sub(b)
                          Dim g = b.Datos_Busqueda
                          g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(3).Value) = buscado).Cells(2)
                          Key(g, Keys.Enter)
                      End Sub)
        Assert.Equal({U & "1", U}, lotes.ToArray())
        Assert.Equal({True, True}, activo.ToArray())
    End Sub

    ' A waste exit opened from its listing and closed again: the listing still lists it on Enter, and its
    ' Nuevo opens a waste exit with its concept and folio.
    <Fact>
    Public Sub ListadoSalidaPT_TrasAbrirUnaSalidaListaYNuevoConservanSuTipo()
        Dim folio = CInt(Date.Now.Ticks \ 10000 Mod 90000000) + 1000000
        Ui.Exec("INSERT INTO SalidaPTDesecho (Folio, Fecha, Observaciones, TipoSalida) VALUES (@p0, @p1, 'LABORATORIO', 'SALIDA DESECHOPT')", folio, Today)
        GalbeRen.Modulo.BusquedaProducto = "SALIDA DESECHOPT"
        Dim lista = F.FrmListadoSalidaPT
        lista.Show()
        Dim concepto As String = Nothing, folioNuevo As String = Nothing
        Ui.OnDialog = Sub(d)
                          If TypeOf d IsNot GalbeRen.SalidasPT Then Return
                          concepto = DirectCast(d, GalbeRen.SalidasPT).TxtConcepto.Text
                          folioNuevo = DirectCast(d, GalbeRen.SalidasPT).TxtFolio.Text
                          d.Close()
                      End Sub
        Dim fila = Function() lista.Datos_Salidas.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CInt(r.Cells(2).Value) = folio)
        lista.Datos_Salidas.CurrentCell = fila().Cells(2)
        Ui.Raise(lista.Datos_Salidas, "OnCellDoubleClick", New DataGridViewCellEventArgs(2, fila().Index))
        Assert.Equal("SALIDA DESECHOPT", concepto)
        Key(lista.MaskFfin, Keys.Enter)
        Assert.NotNull(fila())
        concepto = Nothing
        lista.BtnNuevo.PerformClick()
        Assert.Equal("SALIDA DESECHOPT", concepto)
        Assert.NotEqual("", folioNuevo)
    End Sub

    ' The transfer's product search: the leftover-pieces button lists each leftover with the formula of the packing
    ' it was left from.
    <Fact>
    Public Sub BuscarTraspasoPT_SobrantesListaCadaSobranteConSuEnvasado()
        Ui.Sobrante("SOBRA " & U, "S" & U)
        Dim formulas As String() = Nothing
        NuevoTraspaso(Sub(t) t.BtnBuscarProducto.PerformClick(),
                      Sub(b)
                          b.RSobrantes.PerformClick()
                          formulas = b.Datos_Busqueda.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells(3).Value) = "S" & U).Select(Function(r) CStr(r.Cells(2).Value)).ToArray()
                      End Sub)
        Assert.Equal({"SOBRA " & U}, formulas)
    End Sub
End Class
