' The main menu, worker access and visits, the worker catalog, fixed assets, guard
' routes and the small catalogs the menus open, driven through the real forms against the SQL
' Server stand-in.
Imports System.Reflection

Public Class MenusAccessTests

    ''' <summary>
    ''' This is a function rather than a field, so every call reaches My.Forms afresh and returns a
    ''' rebuilt instance after one has been disposed.
    ''' </summary>
    Private Shared Function F() As GalbeRen.My.MyProject.MyForms
        Return GalbeRen.My.MyProject.Forms
    End Function

    Private Shared Function Unico() As String
        ' \ binds tighter than Mod, so Ticks\10000 (milliseconds) is reduced mod 90,000,000 and
        ' then raised by 1,000,000. The result is a string from 1000000 to 90999999. Calls within
        ' the same millisecond return the same string.
        Return CStr(CInt(Date.Now.Ticks \ 10000 Mod 90000000) + 1000000)
    End Function

    Private Shared Sub Raise(f As Object, handler As String, Optional args As EventArgs = Nothing)
        ' The handler is looked up by name among public and non-public instance methods and
        ' invoked with f as sender and args, or EventArgs.Empty when args is Nothing. GetMethod
        ' returns Nothing for an unknown name, so the Invoke then fails.
        f.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).Invoke(f, {f, If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>Puts the grid's current cell on the first row whose column col holds value.</summary>
    Private Shared Sub Elige(g As DataGridView, col As Integer, value As String)
        For Each r As DataGridViewRow In g.Rows
            ' Cells are compared as strings through CStr, and the first matching row in grid order
            ' wins. If no row matches, the Throw below ends the test with the value named.
            If CStr(r.Cells(col).Value) = value Then g.CurrentCell = r.Cells(col) : Return
        Next
        Throw New Exception("no row " & value)
    End Sub

    ''' <summary>Adds a worker through FrmCatalogo_Trabajadores, as its Guardar does.</summary>
    Private Shared Function NuevoTrabajador(nombre As String, codigo As String, Optional depto As String = "INOCUIDAD") As Integer
        ' This is a new instance, not the default one, and Using disposes it. It leaves no open
        ' FrmCatalogo_Trabajadores behind for other tests.
        Using t As New GalbeRen.FrmCatalogo_Trabajadores
            t.Show()
            t.TxtNombre.Text = nombre
            t.CmbDepartamento.Text = depto
            t.TxtCodigo.Text = codigo
            t.CmbApoyo.Text = "EMPAQUE"
            t.CmbStatus.Text = "ACTIVO"
            t.BtnGuardar.PerformClick()
            t.Close()
        End Using
        ' The id is read back by name, so callers pass names made unique with Unico. Callers whose
        ' save is expected to be refused ignore the result.
        Return CInt(Ui.Scalar("SELECT Id_Trabajador FROM Catalogo_Trabajadores where Nombre = @p0", nombre))
    End Function

    ''' <summary>Adds the control point PORTON cod through FrmCatalogoUbicaciones, as its Guardar does; returns its id.</summary>
    Private Shared Function NuevoPunto(cod As String) As Integer
        Using pc As New GalbeRen.FrmCatalogoUbicaciones
            pc.Show()
            pc.TxtCodigo.Text = cod
            pc.TxtNombre.Text = "PORTON " & cod
            ' The form is not closed explicitly; leaving the Using block disposes it.
            pc.BtnGuardar.PerformClick()
        End Using
        ' The control point's id is read back by its code.
        Return CInt(Ui.Scalar("SELECT Id_PuntoControl FROM Rec_PuntosControl where Codigo = @p0", cod))
    End Function

    <Fact>
    Public Sub Menu_AbreLasPantallasDeLaParteYMuestraLaBase()
        Ui.Watch()
        Dim abiertas As New List(Of String)
        ' Each modal screen's type name is recorded, and the screen is closed so the next menu
        ' click can run.
        Ui.OnDialog = Sub(d)
                          abiertas.Add(d.GetType().Name)
                          d.Close()
                      End Sub
        Dim m = F.FrmMenu2
        m.Show()
        Try
            ' The status bar must name the database in use, shown with "(Pruebas)".
            Assert.Contains("(Pruebas)", m.ToolStripStatusLabel2.Text)
            For Each item In {m.MnuClientes, m.MnuProveedores, m.UnidadesDeMedidaToolStripMenuItem, m.ActivoFijoToolStripMenuItem, m.MnuUsuarios, m.InventarioEnMaduraciónToolStripMenuItem, m.ReporteDeIngredientesYMaterialesUtilizadosCalidadToolStripMenuItem}
                item.PerformClick()
                Ui.Pump(100)
            Next
            ' The expected names are in the order the items were clicked. Each of the seven items
            ' must open exactly one modal screen, and no other.
            Assert.Equal({"FrmClientes", "FrmProveedores", "FrmUnidadMedida", "Catalogo_ActivoFijo", "FrmCatalogo_Usuarios", "FrmInventarioActualMaduracion", "FrmMaterialIngredienteCalidad"}, abiertas.ToArray())
            m.ConfiguracionDeRutasToolStripMenuItem.PerformClick()
            ' Configuración de rutas is checked by Visible right after the click, with no dialog
            ' handler, so it opens modeless.
            Assert.True(F.FrmConfiguracionRutas.Visible)
            F.FrmConfiguracionRutas.Close()
        Finally
            ' The menu is hidden rather than closed. Closing a shown modeless form disposes it,
            ' and other tests use this default instance.
            m.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub Menu_RegistroDeConsumoConElReportePorDiaAbiertoAbreElRegistro()
        Ui.Watch()
        Dim m = F.FrmMenu2
        m.Show()
        Try
            m.ReporteDeIngredientesYMaterialesPorDiaToolStripMenuItem.PerformClick()
            Ui.Pump(100)
            ' The per-day report is opened first and stays open modeless while the register item
            ' is clicked.
            Assert.True(F.FrmReporteMaterialesIngredientes.Visible)
            Dim titulo = ""
            Ui.InDialog(Of GalbeRen.FrmReporteMaterialesIngredientes)(Sub() m.RegistroConsumoDeIngredientesToolStripMenuItem.PerformClick(),
                                                                      Sub(r) titulo = r.Text)
            ' The register opens as a FrmReporteMaterialesIngredientes of its own, told apart by
            ' this title.
            Assert.Equal("Registro Consumo de Ingredientes", titulo)
        Finally
            m.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub Menu_BordeCambiaElCursorYElCentroNiMueveNiRedimensiona()
        Dim m = F.FrmMenu2
        m.Show()
        Try
            ' Xvfb's screen is narrower than the menu as laid out, so it is first put wholly on screen.
            m.Bounds = New Drawing.Rectangle(10, 10, 1150, 700)
            ' The client size, not the outer bounds, gives the coordinates passed to the mouse
            ' handlers.
            Dim r0 As Drawing.Rectangle = m.Bounds, w As Integer = m.ClientSize.Width, h As Integer = m.ClientSize.Height
            ' The real cursor is moved and FrmMenu2_MouseMove is called with the same client
            ' point. Both are done, so resizeDir sees a consistent position.
            Dim mueve = Sub(x As Integer, y As Integer)
                            Cursor.Position = m.PointToScreen(New Drawing.Point(x, y))
                            Raise(m, "FrmMenu2_MouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
                        End Sub
            ' Four probes are made, each 2 px inside an edge or at the centre: right edge gives
            ' SizeWE, bottom-right corner gives SizeNWSE, bottom edge gives SizeNS, and centre
            ' gives Default.
            mueve(w - 2, h \ 2)
            Assert.Same(Cursors.SizeWE, GalbeRen.Modulo.resizeDir(m))
            mueve(w - 2, h - 2)
            Assert.Same(Cursors.SizeNWSE, GalbeRen.Modulo.resizeDir(m))
            mueve(w \ 2, h - 2)
            Assert.Same(Cursors.SizeNS, GalbeRen.Modulo.resizeDir(m))
            mueve(w \ 2, h \ 2)
            Assert.Same(Cursors.Default, GalbeRen.Modulo.resizeDir(m))
            ' A left press at the centre must neither move nor resize the window, so Bounds stays
            ' equal to r0.
            Raise(m, "FrmMenu2_MouseDown", New MouseEventArgs(MouseButtons.Left, 1, w \ 2, h \ 2, 0))
            Assert.Equal(r0, m.Bounds)
        Finally
            m.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub Trabajadores_GuardaModificaYElimina()
        Ui.Watch()
        Dim n = "TRAB " & Unico()
        ' The code is prefixed with % and is unique per call through Unico.
        Dim id = NuevoTrabajador(n, "%T" & Unico())
        Assert.Equal("INOCUIDAD", CStr(Ui.Scalar("SELECT Departamento FROM Catalogo_Trabajadores where Id_Trabajador = @p0", id)))
        ' Choosing the department INOCUIDAD also stores its Id_Departamento, 4.
        Assert.Equal(4, CInt(Ui.Scalar("SELECT Id_Departamento FROM Catalogo_Trabajadores where Id_Trabajador = @p0", id)))
        Using t As New GalbeRen.FrmCatalogo_Trabajadores
            t.Show()
            Elige(t.Datos_Trabajadores, 1, n)
            ' Selecting the row and raising the grid's click loads the worker into the fields.
            ' Modificar and Eliminar act on the worker loaded this way.
            Raise(t, "Datos_Trabajadores_Click")
            t.TxtCiudad.Text = "URUAPAN"
            t.BtnModificar.PerformClick()
            Assert.Equal("URUAPAN", CStr(Ui.Scalar("SELECT Ciudad FROM Catalogo_Trabajadores where Id_Trabajador = @p0", id)))
            ' The worker is picked and loaded again before Eliminar.
            Elige(t.Datos_Trabajadores, 1, n)
            Raise(t, "Datos_Trabajadores_Click")
            t.BtnEliminar.PerformClick()
            Assert.Contains("El registro ha sido eliminado", Ui.Messages)
            Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Trabajadores where Id_Trabajador = @p0", id)))
        End Using
    End Sub

    ' A search that matches no name leaves the list empty; a click on the empty list changes nothing.
    <Fact>
    Public Sub Trabajadores_ClicEnLaListaVaciaDeUnaBusqueda()
        Ui.Watch()
        NuevoTrabajador("VACIA " & Unico(), "%V" & Unico())
        Using t As New GalbeRen.FrmCatalogo_Trabajadores
            t.Show()
            t.TxtConsulta.Text = "ZZZ"
            ' Filtering to "ZZZ" must leave no rows, so the click below has no row to load.
            Assert.Equal(0, t.Datos_Trabajadores.RowCount)
            Ui.Raise(t.Datos_Trabajadores, "OnClick")
            Assert.Equal("", t.TxtNombre.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Trabajadores_RechazaVaciosYDuplicados()
        Ui.Watch()
        Dim n = "DUP " & Unico(), c = "%D" & Unico()
        ' Four saves are made: a valid one, one with an empty name, the same name under a new
        ' code, and a new name under the used code. The last three are refused, one message each,
        ' in this order.
        NuevoTrabajador(n, c)
        NuevoTrabajador("", "%X" & Unico())
        NuevoTrabajador(n, "%Y" & Unico())
        NuevoTrabajador(n & " B", c)
        Assert.Equal({"Necesita completar todos los campos para continuar con el registro del trabajador", "Esta intentando duplicar un registro", "Esta intentando duplicar un codigo de trabajador"}, Ui.Messages.ToArray())
        ' Only the first save created a row with code c.
        Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Trabajadores where Codigo = @p0", c)))
    End Sub

    <Fact>
    Public Sub Acceso_GafeteRegistraLaChecadaYRechazaLaRepeticion()
        Ui.Watch()
        Dim n = "ACC " & Unico(), c = "%A" & Unico()
        Dim id = NuevoTrabajador(n, c)
        Dim v As New GalbeRen.Visitas_Actuales
        v.Show()
        Try
            ' Each character of the code is fed through the form's KeyPress handler, one by one,
            ' as a badge reader would type it.
            For Each ch In c
                Raise(v, "Visitas_Actuales_KeyPress", New KeyPressEventArgs(ch))
            Next
            Ui.Pump(300)
            ' The first read records exactly one Checadas row, and the worker shows by name in the
            ' access grid.
            Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Checadas where Id_Trabajador = @p0", id)))
            Assert.Contains(v.Acceso_Trabajadores.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(1).Value) = n)
            Assert.StartsWith("Semana No. ", v.LFecha2.Text)

            ' The refusal opens modal and closes itself (its timer, 1.8 s); it is closed here only if still open at 5 s.
            Dim errorVisto = False, desde = Date.Now
            Ui.OnDialog = Sub(d)
                              If Not TypeOf d Is GalbeRen.FrmAccesoError Then Return
                              errorVisto = True
                              ' The refusal is only closed here after 5 s. Otherwise it must close
                              ' by itself, which the elapsed-time assertion below checks.
                              If (Date.Now - desde).TotalSeconds > 5 Then d.Close()
                          End Sub
            For Each ch In c
                Raise(v, "Visitas_Actuales_KeyPress", New KeyPressEventArgs(ch))
            Next
            Assert.True(errorVisto)
            Assert.True((Date.Now - desde).TotalSeconds < 5)
            ' The repeated read added no second check.
            Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Checadas where Id_Trabajador = @p0", id)))
        Finally
            ' These default-instance screens are closed in Finally, so a failed assertion leaves
            ' none of them open for later tests.
            F.FrmAccesoTrabajador.Close()
            F.FrmAccesoError.Close()
            v.Close()
        End Try
    End Sub

    ' The report by worker takes the worker picked in the worker query, which opens modal over the visits screen.
    <Fact>
    Public Sub Acceso_ConsultaDeTrabajadorDaElElegidoAlReporte()
        Ui.Watch()
        Dim n = "CONS " & Unico()
        Dim id = NuevoTrabajador(n, "%C" & Unico())
        ' The query is filtered to the new worker, the worker is picked and loaded with a grid
        ' click, and then it is accepted. That handed-back choice is what the visits screen reads.
        Ui.OnDialog = Sub(d)
                          Dim c = DirectCast(d, GalbeRen.FrmConsultarTrabajador)
                          c.TxtConsulta.Text = n
                          Elige(c.Datos_Trabajadores, 1, n)
                          Ui.Raise(c.Datos_Trabajadores, "OnClick")
                          c.BtnAceptar.PerformClick()
                      End Sub
        Dim v = F.Visitas_Actuales
        v.Show()
        Try
            ' The reports panel is opened, report 3 (by worker) is chosen, and then the worker
            ' query is opened.
            v.Btn3Rep.PerformClick()
            v.OpReporte3.PerformClick()
            v.BtnConsTrabajador.PerformClick()
            Assert.Equal(n, v.TxtTrabajador.Text)
            ' Besides the text box, the module-level PbISelTRabajador must hold the chosen
            ' worker's id.
            Assert.Equal(id, GalbeRen.Modulo.PbISelTRabajador)
        Finally
            v.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Acceso_AccesosAExcelConEncabezadosYFilasNocturnas()
        Ui.Watch()
        Dim n = "NOC " & Unico()
        Dim id = NuevoTrabajador(n, "%N" & Unico())
        Dim v As New GalbeRen.Visitas_Actuales
        v.Show()
        Try
            ' insertartrabajadores is private, so it is reached by reflection. The first call
            ' writes one access row with Status 0 for the new worker.
            v.GetType().GetMethod("insertartrabajadores", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(v, Nothing)
            Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Vig_AccesoTrabajador where Id_Trabajador = @p0 and Status = 0", id)))
            v.GetType().GetMethod("insertartrabajadores", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(v, Nothing)
            ' The second call counts rows of any status and still finds one, so the worker is not
            ' inserted twice.
            Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Vig_AccesoTrabajador where Id_Trabajador = @p0", id)))

            v.Btn3Rep.PerformClick()
            v.Button3.PerformClick()
            Ui.Pump(300)
            Dim hoja = Ui.ExcelSheet("ACCESO")
            ' The ACCESO sheet opens with the header row, starting NOMBRE, DEPARTAMENTO, ENTRADA.
            Assert.StartsWith("NOMBRE" & vbTab & "DEPARTAMENTO" & vbTab & "ENTRADA", hoja)
        Finally
            v.Close()
        End Try
    End Sub

    ''' <summary>The exported ACCESO sheet, one array of cells a line.</summary>
    Private Shared Function HojaAcceso() As String()()
        ' Lines are split on LF and cells on tab. A trailing empty line gives a one-cell array,
        ' which is why lookups below check c.Length before indexing past column 0.
        Return Ui.ExcelSheet("ACCESO").Split({vbLf}, StringSplitOptions.None).Select(Function(l) l.Split(vbTab)).ToArray()
    End Function

    ' The week's report totals only the days worked, and lists an access row whose worker is not
    ' in the catalog under no name, with its own total.
    <Fact>
    Public Sub Acceso_ReporteSemanalTotalizaSoloLosDiasAsistidosDeCadaTrabajador()
        Ui.Watch()
        Dim n = "SEM " & Unico()
        Dim id = NuevoTrabajador(n, "%S" & Unico())
        ' The catalog worker's row has Status 0. The second row uses id + 500000, a worker not in
        ' the catalog, with Status 1 and times 06:17–14:43.
        Ui.Exec("INSERT INTO Vig_AccesoTrabajador (Id_Trabajador, Fecha, Entrada, Salida, Entrada_D, Salida_D, Status, Entrada3, Salida3) VALUES (@p0, @p1, '07:00', '15:00', '00:00', '00:00', 0, '00:00', '00:00')", id, Today)
        Ui.Exec("INSERT INTO Vig_AccesoTrabajador (Id_Trabajador, Fecha, Entrada, Salida, Entrada_D, Salida_D, Status, Entrada3, Salida3) VALUES (@p0, @p1, '06:17', '14:43', '00:00', '00:00', 1, '00:00', '00:00')", id + 500000, Today)
        Dim v As New GalbeRen.Visitas_Actuales
        v.Show()
        Try
            v.Btn3Rep.PerformClick()
            v.OpReporte2.PerformClick()
            v.BtnExpExcel.PerformClick()
            Ui.Pump(300)
            Dim filas = HojaAcceso()
            Dim ausente = filas.First(Function(c) c(0) = n)
            ' The catalog worker's row is reported as AUSENTE, with a total of 0:0:00.
            Assert.Equal({"AUSENTE", "0:0:00"}, {ausente(9), ausente(10)})
            ' The row outside the catalog has no name to search by, so it is found by its entry
            ' and exit times.
            Dim sinCatalogo = filas.First(Function(c) c.Length > 4 AndAlso c(3) = "06:17" AndAlso c(4) = "14:43")
            ' Name and department are empty. The total is 14:43 − 06:17 = 8 h 26 min, shown as
            ' "8:26:00".
            Assert.Equal({"", "", "8:26:00"}, {sinCatalogo(0), sinCatalogo(1), sinCatalogo(10)})
        Finally
            v.Close()
        End Try
    End Sub

    ' The department's report takes a second shift with no times stored as 0 hours.
    <Fact>
    Public Sub Acceso_ReportePorDepartamentoConSegundoTurnoSinHoras()
        Ui.Watch()
        Dim n = "DEP " & Unico()
        Dim id = NuevoTrabajador(n, "%D" & Unico())
        ' Only Entrada, Salida and Status are set. The second-shift times are left unstored.
        Ui.Exec("INSERT INTO Vig_AccesoTrabajador (Id_Trabajador, Fecha, Entrada, Salida, Status) VALUES (@p0, @p1, '07:00', '11:30', 1)", id, Today)
        Ui.OnDialog = Sub(d)
                          Dim c = DirectCast(d, GalbeRen.FrmConsultaDepartamento)
                          ' The department list is answered by picking INOCUIDAD, the department
                          ' NuevoTrabajador gives by default.
                          Elige(c.Datos_Trabajadores, 1, "INOCUIDAD")
                          Ui.Raise(c.Datos_Trabajadores, "OnClick")
                      End Sub
        Dim v = F.Visitas_Actuales
        v.Show()
        Try
            v.Btn3Rep.PerformClick()
            v.OpReporte1.PerformClick()
            v.BtnConsDepartamento.PerformClick()
            Assert.Equal("INOCUIDAD", v.TxtDepartamento.Text)
            v.BtnExpExcel.PerformClick()
            Ui.Pump(300)
            Dim fila = HojaAcceso().First(Function(c) c(0) = n)
            ' The unstored second shift is exported as 00:00 and 00:00. The total is 11:30 −
            ' 07:00, giving "4:30:00".
            Assert.Equal({"07:00", "11:30", "00:00", "00:00", "4:30:00"}, {fila(3), fila(4), fila(5), fila(6), fila(9)})
        Finally
            v.Close()
        End Try
    End Sub

    <Fact>
    Public Sub VisitasFrecuentes_AceptarCreaLaVisitaDeHoyYNoNoInserta()
        Dim nombre = "VISITANTE " & Unico()
        Ui.Exec("INSERT INTO Catalogo_Visitas (Empresa, Nombre_Visitante, Telefono, Identificacion, No_Identificacion, Id_Trabajador, Placas) VALUES ('PROVEEDORA SA', @p0, '555', 'INE', '123', 0, 'ABC1')", nombre)
        Dim cv As New GalbeRen.ConsultarVFrecuentes
        cv.Show()
        Try
            ' Column 2 of the frequent-visits grid holds the visitor's name. Clicking loads that
            ' visitor for Aceptar.
            Elige(cv.Detalle_VFrecuentes, 2, nombre)
            Raise(cv, "Detalle_VFrecuentes_Click")
            ' Watch is called again with No before Aceptar, and no visit row may be written.
            Ui.Watch(DialogResult.No)
            cv.BtnAceptar.PerformClick()
            Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Visitas_Empaque where Nombre = @p0", nombre)))
        Finally
            cv.Close()
        End Try
        cv = New GalbeRen.ConsultarVFrecuentes
        cv.Show()
        Elige(cv.Detalle_VFrecuentes, 2, nombre)
        Raise(cv, "Detalle_VFrecuentes_Click")
        ' Done again with Yes on a fresh form, the visit is written.
        Ui.Watch(DialogResult.Yes)
        cv.BtnAceptar.PerformClick()
        cv.Close()
        ' The visit is dated today with Status 0. Its identification joins type and number with a
        ' space: "INE" and "123" give "INE 123".
        Assert.Equal("INE 123", CStr(Ui.Scalar("SELECT Identificacion FROM Visitas_Empaque where Nombre = @p0 and Fecha = @p1 and Status = 0", nombre, Today)))

        Dim v As New GalbeRen.Visitas_Actuales
        v.Show()
        Try
            v.Btn3VisP.PerformClick()
            ' The new visit is listed by name in column 2 of the visits grid.
            Assert.Contains(v.Datos_Visitas.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(2).Value) = nombre)
        Finally
            v.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ActivoFijo_GuardaConFolioYExporta()
        Ui.Watch()
        Dim prov = "PROV ACT " & Unico()
        Dim idp = ProveedorActivo(prov)
        ' Two modal screens are answered. The supplier list is answered with a double-click on the
        ' chosen supplier; the export options are accepted and then closed.
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is GalbeRen.Consultar_ProveedorActivos Then
                              Dim c = DirectCast(d, GalbeRen.Consultar_ProveedorActivos)
                              Elige(c.Datos_Proveedores, 1, prov)
                              Raise(c, "Datos_Proveedores_DoubleClick")
                          Else
                              DirectCast(d, GalbeRen.ConsExpActivoFijo).BtnAceptar.PerformClick()
                              d.Close()
                          End If
                      End Sub
        Dim a = F.Catalogo_ActivoFijo
        a.Show()
        Try
            a.BtnGuardar.PerformClick()
            ' An empty save is refused with the incomplete-fields message.
            Assert.Contains("Necesita completar todos los campos", Ui.Messages)
            Dim codigo = "AF" & Unico()
            a.TxtCodigo.Text = codigo
            a.TxtDescripcion.Text = "BASCULA"
            a.TxtFactura.Text = "F-1"
            a.TxtResponsable.Text = "JEFE"
            a.TxtMonto.Text = "1500.5"
            a.CmbClasificacion.SelectedValue = 1
            a.BtnProveedor.PerformClick()
            Assert.Equal(prov, a.TxtProveedor.Text)
            ' The folio is read before saving. The new asset takes folio + 1 as its id, and
            ' Folios_Catalogos is advanced to that same value.
            Dim folio = CInt(Ui.Scalar("SELECT Folio_ActivoF FROM Folios_Catalogos"))
            a.BtnGuardar.PerformClick()
            Assert.Equal(folio + 1, CInt(Ui.Scalar("SELECT Id_AFijo FROM Catalogo_ActivoF where Codigo = @p0", codigo)))
            Assert.Equal(idp, CInt(Ui.Scalar("SELECT Id_Proveedor FROM Catalogo_ActivoF where Codigo = @p0", codigo)))
            Assert.Equal(folio + 1, CInt(Ui.Scalar("SELECT Folio_ActivoF FROM Folios_Catalogos")))

            a.BtnExportar.PerformClick()
            Ui.Pump(300)
            ' The export is read from the ACTIVO sheet, where the new code must appear.
            Assert.Contains(codigo, Ui.ExcelSheet("ACTIVO"))
        Finally
            a.Close()
        End Try
    End Sub

    ''' <summary>A fixed-asset supplier named prov, under the next free id; returns the id.</summary>
    Private Shared Function ProveedorActivo(prov As String) As Integer
        ' The next id is one past the largest, or 1 when the table is empty, through COALESCE. Two
        ' callers reading the same maximum would pick the same id.
        Dim idp = CInt(Ui.Scalar("SELECT COALESCE(MAX(Id_ProveedorAct), 0) + 1 FROM Catalogo_ProveedoresActivos"))
        Ui.Exec("INSERT INTO Catalogo_ProveedoresActivos (Id_ProveedorAct, Razon_Social, Contacto) VALUES (@p0, @p1, 'CONTACTO')", idp, prov)
        Return idp
    End Function

    <Fact>
    Public Sub ActivoFijo_AceptarTomaElProveedorElegido()
        Ui.Watch()
        Dim prov = "PROV ACT " & Unico()
        Dim idp = ProveedorActivo(prov)
        Dim a = F.Catalogo_ActivoFijo
        a.Show()
        Try
            ' The supplier is chosen here with the Aceptar button instead of a double-click, and
            ' must reach TxtProveedor and Id_Proveedor just the same.
            Ui.InDialog(Of GalbeRen.Consultar_ProveedorActivos)(Sub() a.BtnProveedor.PerformClick(),
                Sub(c)
                    Elige(c.Datos_Proveedores, 1, prov)
                    c.BtnAceptar.PerformClick()
                End Sub)
            Assert.Equal(prov, a.TxtProveedor.Text)
            Dim codigo = "AF" & Unico()
            a.TxtCodigo.Text = codigo
            a.TxtDescripcion.Text = "BASCULA"
            a.CmbClasificacion.SelectedValue = 1
            a.BtnGuardar.PerformClick()
            Assert.Equal(idp, CInt(Ui.Scalar("SELECT Id_Proveedor FROM Catalogo_ActivoF where Codigo = @p0", codigo)))
        Finally
            a.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Catalogos_ClientesGuardaModificaEliminaYUnidadesYProveedoresGuardan()
        Ui.Watch(DialogResult.OK)
        Dim c As New GalbeRen.FrmClientes
        c.Show()
        ' With empty fields, Guardar is refused with the incomplete-information message.
        c.BtnGuardar.PerformClick()
        Assert.Contains("informacion incompleta, verifica todos los campos", Ui.Messages)
        Dim n = "CLIENTE " & Unico()
        c.TxtNombre.Text = n
        c.TxtRFC.Text = "XAXX010101000"
        c.BtnGuardar.PerformClick()
        Dim id = CInt(Ui.Scalar("SELECT Id_Cliente FROM Catalogo_Clientes where Nombre_Cliente = @p0", n))
        ' The client is picked by name in column 1 for editing. After the rename, it is picked by
        ' id in column 0 to delete it.
        Elige(c.Datos_Clientes, 1, n)
        Raise(c, "Datos_Clientes_DoubleClick")
        c.TxtNombre.Text = n & " SA"
        c.BtnEditar.PerformClick()
        Assert.Equal(n & " SA", CStr(Ui.Scalar("SELECT Nombre_Cliente FROM Catalogo_Clientes where Id_Cliente = @p0", id)))
        Elige(c.Datos_Clientes, 0, CStr(id))
        Raise(c, "Datos_Clientes_DoubleClick")
        c.BtnEliminar.PerformClick()
        Assert.Equal(0, CInt(Ui.Scalar("SELECT count(*) FROM Catalogo_Clientes where Id_Cliente = @p0", id)))
        c.Close()

        Dim u As New GalbeRen.FrmUnidadMedida
        u.Show()
        Dim un = "UNIDAD " & Unico()
        u.TxtNombre.Text = un
        u.TxtAbreviacion.Text = "UN"
        ' A unit saved with name and abbreviation stores "UN" as Abreviacion_UnidadMedida.
        u.BtnGuardar.PerformClick()
        Assert.Equal("UN", CStr(Ui.Scalar("SELECT Abreviacion_UnidadMedida FROM Catalogo_UnidadMedida where Unidad_Medida = @p0", un)))
        u.Close()

        Dim p = F.FrmProveedores
        p.Show()
        Dim pn = "PROVEEDOR " & Unico()
        p.TxtNombre.Text = pn
        p.CmbTipo.Text = "INGREDIENTES"
        p.BtnGuardar.PerformClick()
        Assert.Equal("INGREDIENTES", CStr(Ui.Scalar("SELECT Tipo_Proveedor FROM Catalogo_Proveedores where Nombre_Proveedor = @p0", pn)))
        p.Close()
    End Sub

    <Fact>
    Public Sub Rutas_GuardaLaRutaLaRecargaYLaReporta()
        Ui.Watch()
        Dim cod = "PC" & Unico(), ruta = "RUTA " & Unico()
        Dim idpc = NuevoPunto(cod)
        ' Three modal screens are answered. FrmBuscarRuta adds the control point by id (column 0).
        ' FrmBuscarConfiguracion reloads the route by name with a double-click. FrmConsRecRuta
        ' picks the route for the report.
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is GalbeRen.FrmBuscarRuta Then
                              Dim b = DirectCast(d, GalbeRen.FrmBuscarRuta)
                              Elige(b.Datos_Rutas, 0, CStr(idpc))
                              Raise(b, "Datos_Rutas_Click")
                              b.BtnAceptar.PerformClick()
                          ElseIf TypeOf d Is GalbeRen.FrmBuscarConfiguracion Then
                              Dim b = DirectCast(d, GalbeRen.FrmBuscarConfiguracion)
                              Elige(b.Datos_Rutas, 1, ruta)
                              Raise(b, "Datos_Rutas_DoubleClick")
                              b.Close()
                          Else
                              Dim b = DirectCast(d, GalbeRen.FrmConsRecRuta)
                              Elige(b.Datos_Rutas, 1, ruta)
                              Raise(b, "Datos_Rutas_Click")
                              b.BtnAceptar.PerformClick()
                          End If
                      End Sub
        Dim r = F.FrmConfiguracionRutas
        r.Show()
        Try
            ' Saving before any name or point is refused.
            r.BtnGuardar.PerformClick()
            Assert.Contains("Necesita completar todos los campos", Ui.Messages)
            r.TxtNombreRecorrido.Text = ruta
            r.TxtHoraInicio.Text = "08:00"
            r.TxtHoraFin.Text = "08:15"
            ' Agregar opens the control-point search, answered above, which adds point idpc to the
            ' route with the hours 08:00 to 08:15.
            r.BtnAgregar.PerformClick()
            r.BtnGuardar.PerformClick()
            Dim idr = CInt(Ui.Scalar("SELECT Id_Ruta FROM Rec_Rutas where Nombre_Ruta = @p0", ruta))
            ' The saved detail row links the route to the point by both id and code, at start time
            ' 08:00.
            Assert.Equal(idpc, CInt(Ui.Scalar("SELECT Id_PuntoControl FROM Rec_DetalleRutas where Id_Ruta = @p0 and Codigo = @p1 and Hora_Inicio = '08:00'", idr, cod)))

            r.BtnBuscarRuta.PerformClick()
            Assert.Equal(ruta, r.TxtNombreRecorrido.Text)
            ' After the reload, row 0, cells 1 to 4, hold code, name, start and end of the point.
            Assert.Equal({cod, "PORTON " & cod, "08:00", "08:15"}, {1, 2, 3, 4}.Select(Function(i) CStr(r.Detalle_Ruta.Rows(0).Cells(i).Value)).ToArray())
        Finally
            r.Close()
        End Try

        Dim rep As New GalbeRen.FrmConsRepRecorridos
        rep.Show()
        rep.BtnConsultar.PerformClick()
        ' Consultar with no route chosen shows this message and lists nothing.
        Assert.Contains("Seleccione una ruta", Ui.Messages)
        rep.BtnRuta.PerformClick()
        rep.BtnConsultar.PerformClick()
        Assert.Equal(ruta, rep.TxtRuta.Text)
        ' Once the route is picked through BtnRuta, the first row of the report names the control
        ' point in column 2.
        Assert.Equal("PORTON " & cod, CStr(rep.Datos_Recorridos.Rows(0).Cells(2).Value))
        rep.Close()
    End Sub

    <Fact>
    Public Sub Rutas_BuscarSinCoincidenciaVaciaLaLista()
        Ui.Watch()
        ' One route exists, so the list had rows before the filter below emptied it.
        Ui.Exec("INSERT INTO Rec_Rutas (Nombre_Ruta) VALUES (@p0)", "RUTA " & Unico())
        Dim r = F.FrmConfiguracionRutas
        r.Show()
        Try
            Ui.InDialog(Of GalbeRen.FrmBuscarConfiguracion)(Sub() r.BtnBuscarRuta.PerformClick(),
                Sub(b)
                    b.TxtRuta.Text = "SIN RUTA " & Unico()
                    Assert.Equal(0, b.Datos_Rutas.Rows.Count)
                    Raise(b, "Datos_Rutas_DoubleClick")
                End Sub)
            ' A double-click on the emptied list loads no route, so the name stays blank.
            Assert.Equal("", r.TxtNombreRecorrido.Text)
        Finally
            r.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Rutas_CancelarNoAgregaElPunto()
        Ui.Watch()
        Dim cod = "PC" & Unico()
        Dim idpc = NuevoPunto(cod)
        Dim r = F.FrmConfiguracionRutas
        r.Show()
        Try
            Ui.InDialog(Of GalbeRen.FrmBuscarRuta)(Sub() r.BtnAgregar.PerformClick(),
                Sub(b)
                    Elige(b.Datos_Rutas, 0, CStr(idpc))
                    Raise(b, "Datos_Rutas_Click")
                    ' The point is picked but Cancelar is pressed, so no detail row is added.
                    b.BtnCancelar.PerformClick()
                End Sub)
            Assert.Equal(0, r.Detalle_Ruta.Rows.Count)
        Finally
            r.Close()
        End Try
    End Sub
End Class
