' Follow-up of issues 21-23 from the program's start: a batch whose lots the user picks before Distribuir.
Public Class FollowUpJobsTests
    Implements IDisposable

    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()

    Public Sub New()
        Ui.Watch()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.CloseForms()
    End Sub

    ''' <summary>Opens the modal FrmBuscar through abrir and picks the row whose column 1 reads texto.</summary>
    Private Sub Pick(texto As String, abrir As Action)
        Ui.OnDialog = Sub(d As Form)
                          Dim b = TryCast(d, GalbeRen.FrmBuscar)
                          If b Is Nothing Then Return
                          b.Datos_Busqueda.CurrentCell = b.Datos_Busqueda.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = texto).Cells(1)
                          Run(b, "Datos_Busqueda_DoubleClick")
                      End Sub
        Ui.Pump()
        abrir()
    End Sub

    <Fact>
    Public Sub Batch_LotesElegidosAntesDeDistribuirSeDescarganUnaVez()
        Dim prod = "CHILE " & U
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Id_UnidadMedida, Estatus_Producto) VALUES (@p0, 'INGREDIENTES', 1002, 'ACTIVO')", prod)
        Dim idp = CInt(Ui.Scalar("SELECT MAX(Id_Producto) FROM Catalogo_Productos WHERE Nombre_Producto = @p0", prod))
        ' Two entries of 30 and 20 lb, as FrmCapturaEntrada writes them.
        Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, Id_Documento, Almacen, Id_Corrida) VALUES (@p0, @p1, 30, @p3, 0, 'INGREDIENTES', 1), (@p0, @p2, 20, @p3, 0, 'INGREDIENTES', 2)", idp, "A" & U, "B" & U, Today)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno, FechaEmision, FechaActualizacion, LbsMezcladora, EstatusLiberacion) VALUES (@p0, 1002, @p1, @p2, @p2, 40, 1)", "BATCH " & U, "B" & U, Today)
        Dim idf = CInt(Ui.Scalar("SELECT Id_Formula FROM Catalogo_Formulas WHERE Codigo_Interno = @p0", "B" & U))
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) VALUES (@p0, @p1, 100)", idp, idf)
        Ui.Exec("INSERT INTO Catalogo_Presentaciones (Descripcion, Cantidad, Id_UnidadMedida, Id_Paquete, Codigo_Presentacion) VALUES (@p0, 1, 1002, @p1, @p2)", "BOLSA " & U, idf, "P" & U)

        F.FrmListadoLotes.Show()
        Ui.Pump()
        F.FrmListadoLotes.BtnNuevo.PerformClick()
        Dim bt = F.FrmBatch
        bt.BtnNuevo.PerformClick()
        Pick("BATCH " & U, AddressOf bt.Button1.PerformClick)
        Pick("BOLSA " & U, AddressOf bt.Button3.PerformClick)
        bt.TxtCapacidad.Text = "40"
        bt.Button2.PerformClick()
        bt.BtnGuardar.PerformClick()
        ' Both lots picked in the grid, then Distribuir: 30 lb from A and the 10 lb left from B.
        For Each l In {"A", "B"}
            Pick(l & U, Sub() Run(bt, "Datos_Combo_CellDoubleClick", New DataGridViewCellEventArgs(0, 0)))
        Next
        bt.BtnDistribuir.PerformClick()
        Assert.Equal(10D, CDec(Ui.Scalar("SELECT Libras_descargadas FROM Detalle_LotificacionProductos WHERE Id_Producto = @p0 AND Id_Lote = @p1", idp, "B" & U)))
        Assert.Equal(10D, CDec(Ui.Scalar("SELECT Existencia FROM Existencias WHERE Lote = @p0", "B" & U)))
        Assert.Equal(1, CInt(Ui.Scalar("SELECT Estatus FROM Lotificacion WHERE Id_Presentacion = @p0", "P" & U)))
    End Sub
End Class
