' Warehouse: a PT entry made on the entry screen, taken out by a direct exit
' whose lot is picked by a double-click in the stock list.
Public Class WarehousePtExitTests
    Implements IDisposable

    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.CloseForms()
    End Sub

    <Fact>
    Public Sub SalidaDirecta_TomaLaEntradaPTConDobleClicEnLaCeldaEditada()
        Ui.Watch()
        Dim prod = "PT " & U
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 'INGREDIENTES', 'INGREDIENTES', 1002, 'ACTIVO')", prod)
        Dim lista = F.frmListadoEntradas
        lista.Show()
        Dim ce = F.FrmCapturaEntrada
        Ui.InDialog(ce, Sub() Run(lista, "BtnNuevo_Click"),
                    Sub()
                        ce.cmbalmacen.SelectedIndex = ce.cmbalmacen.Items.IndexOf("PT")
                        Assert.Equal("PT", ce.cmbalmacen.Text)   ' the almacén that the direct exit's stock list sums
                        Run(ce, "BtnGuardar_Click")
                        ce.TxtProducto.Text = prod : ce.TxtLote.Text = "L" & U : ce.TxtCantidad.Text = "110.23"
                        Run(ce, "BtnAgregar_Click")
                    End Sub)
        lista.Close()
        F.FrmListadoSalidas2.Show()
        Dim cs = F.FrmCapturaSalida2
        cs.Show()
        cs.CmbTSalida.Text = "SALIDA DIRECTA" : cs.cmbalmacen.Text = "PT"
        Run(cs, "BtnGuardar_Click")
        cs.TxtProducto.Text = prod
        cs.BtnBuscarLote.Enabled = True   ' as FrmBuscar's product pick leaves it
        ' Under Mono the cell being edited (EditOnEnter) takes both clicks of the double-click.
        Ui.OnDialog = Sub(d As Form)
                          Dim ex = TryCast(d, GalbeRen.FrmExistencias)
                          If ex Is Nothing Then Return
                          ex.Datos_Lotes.CurrentCell = ex.Datos_Lotes.Item(2, 0)
                          ex.Datos_Lotes.BeginEdit(True)
                          Dim t = ex.Datos_Lotes.EditingControl
                          Ui.Raise(t, "OnDoubleClick")
                          If ex.Visible Then ex.Close()
                      End Sub
        cs.BtnBuscarLote.PerformClick()
        Assert.Equal(50D, CDec(cs.TxtExistencia.Text))
        cs.TxtCantidad.Text = "10"
        Run(cs, "BtnAgregar_Click")
        Dim id = Ui.Scalar("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", prod)
        Assert.Equal(10D, CDec(Ui.Scalar("SELECT Cantidad FROM Detalle_SalidasDOS WHERE Id_Producto = @p0", id)))
        Assert.Equal(40D, CDec(Ui.Scalar("SELECT SUM(Cantidad) FROM Movimientos_Inventario WHERE Id_Producto = @p0 AND Almacen = 'PT'", id)))
    End Sub
End Class
