' Faults of Windows Forms under Mono: each test shows the form as its caller does and raises the
' control's own event (OnDoubleClick, OnKeyDown, OnClick...), as a user's mouse or key would.
Imports System.Reflection

Public Class MonoControlsTests
    Implements IDisposable

    Private ReadOnly F As GalbeRen.My.MyProject.MyForms = GalbeRen.My.MyProject.Forms
    Private ReadOnly U As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()

    Public Sub New()
        Ui.Watch()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.CloseForms()
    End Sub

    ''' <summary>Double-clicks a grid's cell: it becomes current, then the grid raises CellDoubleClick and DoubleClick.</summary>
    Private Shared Sub DobleClic(g As DataGridView, col As Integer, row As Integer)
        g.CurrentCell = g.Item(col, row)
        Raise(g, "OnCellDoubleClick", New DataGridViewCellEventArgs(col, row))
        Raise(g, "OnDoubleClick")
    End Sub

    ''' <summary>Runs abrir (which shows a modal form) and hands each modal form that opens, once, to accion; an
    ''' exception there closes the dialogs and is thrown again here.</summary>
    Private Shared Sub Modal(abrir As Action, accion As Action(Of Form))
        Dim vistos As New List(Of Form), falla As Exception = Nothing
        Ui.OnDialog = Sub(d)
                          If vistos.Contains(d) Then Return
                          vistos.Add(d)
                          Try
                              accion(d)
                          Catch ex As Exception
                              falla = If(falla, ex)
                              For Each v In vistos : v.Close() : Next
                          End Try
                      End Sub
        abrir()
        Ui.OnDialog = Nothing
        If falla IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(falla).Throw()
    End Sub

    ' A stored formula with a component is reopened by double-click (Rows.Add had one value too many).
    <Fact>
    Public Sub Formulas_DobleClicAbreFormulaConComponentes()
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, CodigoInterno) VALUES (@p0, 'INGREDIENTES', 'INGREDIENTES', 1002, 'ACTIVO', @p1)", "SAL " & U, "C" & U)
        Ui.Exec("INSERT INTO Catalogo_Formulas (Nombre_Formula, Id_UnidadMedida, Codigo_Interno, FechaEmision, FechaActualizacion, LbsMezcladora, EstatusLiberacion) VALUES (@p0, 1002, @p1, @p2, @p2, 300, 0)", "MOLE " & U, "M" & U, Today)
        Ui.Exec("INSERT INTO Detalle_Formulas (Id_Producto, Id_Formula, Cantidad_Producto) SELECT (SELECT MAX(Id_Producto) FROM Catalogo_Productos WHERE CodigoInterno = @p0), Id_Formula, 100 FROM Catalogo_Formulas WHERE Codigo_Interno = @p1", "C" & U, "M" & U)
        Ui.Exec("UPDATE Catalogo_Formulas SET Codigo_Interno = ISNULL(Codigo_Interno, ''), FechaEmision = ISNULL(FechaEmision, @p0), FechaActualizacion = ISNULL(FechaActualizacion, @p0), Id_UnidadMedida = ISNULL(Id_UnidadMedida, 1002), EstatusLiberacion = ISNULL(EstatusLiberacion, 0)", Today)
        Dim fm = F.FrmFormulas
        fm.Show()
        Ui.Pump()
        Dim fila = fm.Datos_Paquetes.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "M" & U)
        DobleClic(fm.Datos_Paquetes, 1, fila.Index)
        Assert.Equal("SAL " & U, CStr(fm.Datos_Combo(1, 0).Value))
    End Sub

    ' The packed-lot list opens FrmPalletsLote, and the lab listing opens its day, from the dd/MM/yy grid date.
    <Fact>
    Public Sub Fechas_DobleClicAbrePalletsLoteYElDiaDeLaboratorio()
        Ui.Exec("INSERT INTO Produccion (Folio_Produccion, Fecha_Produccion, Lote_Aguacate, Estatus_Paletizado, Tipo_Proceso) VALUES (97017, @p0, @p1, 'SIN PROCESAR', 'ENVASADO')", Today, "A" & U)
        Dim fecha As Date
        ' FrmPalletsLote opens modal inside the double-click: it is read and closed once shown.
        AddHandler F.FrmPalletsLote.Shown, Sub(s, e)
                                               fecha = F.FrmPalletsLote.DTFecha.Value.Date
                                               F.FrmPalletsLote.Close()
                                           End Sub
        Modal(AddressOf F.BuscarLotesEnvasados.ShowDialog,
              Sub(d)
                  Dim g = F.BuscarLotesEnvasados.Datos_Lotes
                  DobleClic(g, 0, g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(3).Value) = "A" & U).Index)
                  d.Close()
              End Sub)
        Assert.Equal(Today, fecha)

        Ui.Exec("INSERT INTO LAB_Produccion (FechaProduccion, FirmezaPromedio, TemperaturaPromedio) VALUES (@p0, 11, 19)", Today)
        Dim id = CInt(Ui.Scalar("SELECT MAX(IdProduccionLab) FROM LAB_Produccion"))
        ' The day opens modal inside the double-click: it is read and closed once shown.
        Dim idLab = "", fechaLab As Date
        AddHandler F.LAB_FisicoQuimico.Shown, Sub(s, e)
                                                  idLab = F.LAB_FisicoQuimico.lblIdProduccion.Text
                                                  fechaLab = F.LAB_FisicoQuimico.dtpFechaProduccion.Value.Date
                                                  F.LAB_FisicoQuimico.Close()
                                              End Sub
        Modal(AddressOf F.LAB_ListadoProduccion.ShowDialog,
              Sub(d)
                  If d IsNot F.LAB_ListadoProduccion Then Return
                  Dim g = F.LAB_ListadoProduccion.Datos_Lotes
                  ' Only the row's CellDoubleClick, which opens the day: the OnDoubleClick that raises it takes the
                  ' cell under the pointer, which here could be another row (and open a second day).
                  Dim fila = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(1).Value) = id).Index
                  g.CurrentCell = g.Item(0, fila)
                  Raise(g, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, fila))
                  d.Close()
              End Sub)
        Assert.Equal(CStr(id), idLab)
        Assert.Equal(Today, fechaLab)
    End Sub
    ' The packed-lot list: an impossible end date and Enter is reported, not thrown out of the key handler.
    <Fact>
    Public Sub LotesEnvasados_FechaImposibleYEnterSeAvisa()
        F.BuscarLotesEnvasados = Nothing
        Ui.InDialog(Of GalbeRen.BuscarLotesEnvasados)(AddressOf F.BuscarLotesEnvasados.ShowDialog,
                                                      Sub(b)
                                                          b.MaskFfin.Text = "31/02/2026"
                                                          Raise(b.MaskFfin, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                                      End Sub)
        Assert.Contains("Fecha no válida", Ui.Messages)
    End Sub
    ' The lot list takes the double-clicked row's lot, and a second pick refills its grid.
    <Fact>
    Public Sub Existencias_TomaElLoteDelRenglonYSeReabre()
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, CodigoInterno) VALUES (@p0, 'INGREDIENTES', 'INGREDIENTES', 1002, 'ACTIVO', @p1)", "ANIS " & U, "C" & U)
        Dim id = CInt(Ui.Scalar("SELECT Id_Producto FROM Catalogo_Productos WHERE Nombre_Producto = @p0", "ANIS " & U))
        For Each lote In {"L1" & U, "L2" & U}
            Ui.Exec("INSERT INTO Existencias (Id_Producto, Lote, Existencia, FechaIngreso, Id_Documento, ExistenciaKGS, Almacen, NoSaco) VALUES (@p0, @p1, 100, @p2, 1, 45.36, 'INGREDIENTES', '1')", id, lote, Today)
        Next
        Dim cs = F.FrmCapturaSalida
        cs.Show()
        cs.TxtProducto.Text = "ANIS " & U
        cs.BtnBuscarLote.Enabled = True   ' as FrmBuscar's product pick leaves it
        For Each fila In {1, 0}
            ' The double-click names its row; the current row is still the first, whose cell is being edited.
            Modal(AddressOf cs.BtnBuscarLote.PerformClick, Sub(d) Raise(F.FrmExistencias.Datos_Lotes, "OnCellDoubleClick", New DataGridViewCellEventArgs(2, fila)))
            Assert.Equal("L" & (fila + 1) & U, cs.TxtLote.Text)
        Next
    End Sub
    ' The manifest list rebuilds its columns while a cell is current (the DEMORADO tick, the way back to manifests).
    <Fact>
    Public Sub Manifiestos_DemoraYVueltaALaListaRehacenLaRejilla()
        Dim folio = CInt(Ui.Scalar("SELECT ISNULL(MAX(Id_Manifiesto), 0) + 1 FROM Manifiestos"))
        Ui.Exec("INSERT INTO Manifiestos (Id_Manifiesto, Fecha_Embarque, Fecha_Llegada, No_Contenedor, Demora) VALUES (@p0, @p1, @p1, @p2, 0)", folio, Today, "C" & U)
        Modal(AddressOf F.FrmListadoManifiestos.ShowDialog,
              Sub(d)
                  Dim lm = F.FrmListadoManifiestos, g = lm.Datos_Manifiesto
                  lm.BtnVerEmbarques.PerformClick()
                  Dim fila = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = "C" & U).Index
                  g.CurrentCell = g(5, fila)
                  Raise(g, "OnCellContentClick", New DataGridViewCellEventArgs(5, fila))
                  Assert.Equal("CON DEMORA", CStr(g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = "C" & U).Cells(4).Value))
                  lm.BtnVerEmbarques.PerformClick()
                  ' A double-click (two clicks) on a manifest leaves its cell in edit mode; Enter in the end date reloads the list.
                  fila = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = CStr(folio)).Index
                  Dim c = g.GetCellDisplayRectangle(0, fila, False)
                  For Each n In {1, 2}
                      Dim clic As New MouseEventArgs(MouseButtons.Left, n, c.X + 5, c.Y + 5, 0)
                      Raise(g, "OnMouseDown", clic)
                      Raise(g, "OnMouseUp", clic)
                  Next
                  Raise(lm.MaskFfin, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                  Assert.Contains(g.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(0).Value) = CStr(folio))
                  d.Close()
              End Sub)
        Assert.True(CBool(Ui.Scalar("SELECT Demora FROM Manifiestos WHERE Id_Manifiesto = @p0", folio)))
        Ui.Exec("DELETE FROM Manifiestos WHERE Id_Manifiesto = @p0", folio)   ' the next manifest saved takes this folio
    End Sub
    ''' <summary>Opens the weekly fruit orders as the menu does and picks the week of dia in FrmSeleccionarSemana.</summary>
    Private Function Semana(dia As Date) As GalbeRen.FrmSolicitudFruta
        Dim sf = F.FrmSolicitudFruta
        sf.Show()
        Modal(AddressOf sf.BtnSeleccionar.PerformClick,
              Sub(d)
                  Dim ss = F.FrmSeleccionarSemana, g = ss.Datos_Peridoos
                  ss.ComboBox2.SelectedItem = ss.ComboBox2.Items.Cast(Of Object).First(Function(a) CInt(a) = dia.Year)
                  g.CurrentCell = g(1, g.Rows.Cast(Of DataGridViewRow).First(Function(r) CDate(r.Cells(2).Value) <= dia AndAlso CDate(r.Cells(3).Value) >= dia).Index)
                  Raise(g, "OnClick")
                  ss.BtnSeleccionar.PerformClick()
              End Sub)
        Return sf
    End Function

    ' A Planeado typed into the week's grid and ended with Enter is saved and the grid rebuilt; one cleared, or left with
    ' only a sign, is saved as zero.
    <Fact>
    Public Sub SolicitudFruta_PlaneadoTecleadoReconstruyeLaSemana()
        Dim p = Semana(New Date(2025, 6, 25)).DatosPedidos, id = CInt(p(0, 2).Value)
        For Each tecleado In {"6.5", "", "6.5", "-"}
            p.CurrentCell = p(2, p.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = id).Index)
            p.BeginEdit(True)
            p.EditingControl.Text = tecleado
            Raise(p, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Ui.Pump()
            Assert.Equal(If(tecleado = "6.5", "6.50", "0.00"), CStr(p.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = id).Cells(2).Value))
            Assert.Equal(If(tecleado = "6.5", 6.5D, 0D), CDec(Ui.Scalar("SELECT Planeado FROM BD_BIODataWareHouseBraroTra.dbo.Fact_ProyeccionFruta WHERE Id_FactProyeccionFruta = @p0", id)))
        Next
    End Sub

    ' The visit screen's tab buttons swap its pages while the clicked button has the focus.
    <Fact>
    Public Sub Visitas_LosBotonesCambianDePestana()
        Dim paginas As New List(Of String)
        Modal(AddressOf F.Visitas_Actuales.ShowDialog,
              Sub(d)
                  Dim v = F.Visitas_Actuales
                  For Each b In {v.Btn3VisC, v.Btn2Rep, v.Btn4VisP, v.Btn1AccT}
                      b.Focus()
                      b.PerformClick()
                      paginas.Add(String.Join(",", v.Contenedor.TabPages.Cast(Of TabPage).Select(Function(t) t.Name)))
                  Next
                  d.Close()
              End Sub)
        Assert.Equal({"TbVisConcluidas", "TbVisReportes", "TbVisPendientes", "TbVisAcceso"}, paginas.ToArray())
    End Sub

    ' Cancelar of the product disposition closes the dialog and gives the main window back.
    <Fact>
    Public Sub DisposicionProducto_CancelarDevuelveElMenu()
        Dim m = F.FrmMenu2
        m.Show()
        Modal(AddressOf m.DisposiciónDeProductoToolStripMenuItem1.PerformClick, Sub(d) F.FrmDisposicionProductoCalidad.BtnCancelar.PerformClick())
        Assert.True(m.Enabled)
    End Sub

    ' A double-clicked material brings its status and description into the fields Editar writes.
    <Fact>
    Public Sub Materiales_DobleClicCargaEstatusYDescripcion()
        Ui.Exec("INSERT INTO Catalogo_Productos (Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, Descripcion_Producto, CodigoInterno) VALUES (@p0, 'INGREDIENTES', 'INGREDIENTES', 1002, 'INACTIVO', 'SACO 25 KG', @p1)", "COMINO " & U, "C" & U)
        Dim m = F.FrmMenu2
        m.Show()
        Dim estado = ""
        Modal(AddressOf m.SubMnuIngSecos.PerformClick,
              Sub(d)
                  Dim fm = F.FrmMateriales, g = fm.Datos_Productos
                  g.CurrentCell = g(2, g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "C" & U).Index)
                  Raise(g, "OnDoubleClick")
                  estado = fm.RInactivo.Checked & " " & fm.TxtObsevaciones.Text
                  d.Close()
              End Sub)
        F.FrmMateriales.Dispose()   ' the closed dialog keeps the loaded fields
        Assert.Equal("True SACO 25 KG", estado)
    End Sub

    ' Esc typed in the reception closes it.
    <Fact>
    Public Sub Reciba_EscLaCierra()
        Dim lr = F.FrmListadoRecepcion, cerrada = False
        lr.Show()
        Modal(AddressOf lr.BtnNuevo.PerformClick,
              Sub(d)
                  ' The key reaches the focused control, as X delivers it, as a WM_CHAR message.
                  Dim c = If(d.ActiveControl, d), tecla = Message.Create(c.Handle, &H102, New IntPtr(27), IntPtr.Zero)
                  Dim args = New Object() {tecla}
                  c.GetType().GetMethod("ProcessKeyMessage", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, args)
                  cerrada = Not d.Visible
                  d.Close()
              End Sub)
        Assert.True(cerrada)
    End Sub

    ' The three database radios of the exits report sit side by side, each wide enough for its text.
    <Fact>
    Public Sub MaterialIngredienteSalida_LasBasesNoSeEncimen()
        Dim m = F.FrmMenu2, cajas As New List(Of Drawing.Rectangle), anchos As New List(Of Boolean)
        m.Show()
        Modal(AddressOf m.ReporteDeIngredientesYMaterialesUtilizadosSalidasToolStripMenuItem.PerformClick,
              Sub(d)
                  Dim ms = F.FrmMaterialIngredienteSalida
                  For Each rb In {ms.Rb2021, ms.Rb2022, ms.Rb2023}
                      cajas.Add(rb.Bounds)
                      anchos.Add(rb.Width >= rb.PreferredSize.Width AndAlso rb.Right <= ms.ClientSize.Width)
                  Next
                  d.Close()
              End Sub)
        Assert.False(cajas(0).IntersectsWith(cajas(1)) OrElse cajas(1).IntersectsWith(cajas(2)))
        Assert.DoesNotContain(False, anchos)
    End Sub
End Class
