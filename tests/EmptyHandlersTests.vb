' The empty bodies a user meets (asset report, visits, listings' buttons), the badge
' reader after a refused scan and the rounds report without a route.
Imports System.Reflection

Public Class EmptyHandlersTests

    Private Shared Function F() As GalbeRen.My.MyProject.MyForms
        Return GalbeRen.My.MyProject.Forms
    End Function

    ''' <summary>
    ''' Derives a numeric string from the clock: whole milliseconds (Ticks \ 10000, since \ binds
    ''' tighter than Mod), reduced mod 90,000,000 and raised by 1,000,000, so it is always 1,000,000
    ''' to 90,999,999 and fits CInt. A remainder of 12,345,678 gives "13345678". Two calls in the
    ''' same millisecond return the same string.
    ''' </summary>
    Private Shared Function Unico() As String
        Return CStr(CInt(Date.Now.Ticks \ 10000 Mod 90000000) + 1000000)
    End Function

    <Fact>
    Public Sub ActivoFijo_ReporteDaLosActivosDeLaClasificacionElegida()
        Ui.Watch()
        Dim u = Unico()
        ' Ids far above the catalog's folio, which Catalogo_ActivoFijo's Guardar takes next.
        Dim id = CInt(u)
        ' The MAQ row carries Id_Clasificacion 1 and the PC row 2, both dated Today through @p4.
        ' The asserts below expect the combo's SelectedIndex 1 to report only the second.
        Ui.Exec("INSERT INTO Catalogo_ActivoF (Id_AFijo, Codigo, Fecha, Factura, Descripcion_Activo, Modelo, Serie, Monto_Original, Id_Proveedor, Id_Departamento, Id_Moneda, Responsable, RutaImg, Id_Clasificacion) VALUES (@p0, @p1, @p4, 'F', 'D', 'M', 'S', 1, 0, 1, 1, 'R', '', 1), (@p2, @p3, @p4, 'F', 'D', 'M', 'S', 1, 0, 1, 1, 'R', '', 2)", id, "MAQ" & u, id + 1, "PC" & u, Today)
        ' The handler drives the report dialog that BtnReporte opens modally. Closing it at the
        ' end is what lets that modal call return.
        Ui.OnDialog = Sub(d)
                          Dim r = DirectCast(d, GalbeRen.ConsRepActivoFijo)
                          r.Opcion2.PerformClick()
                          r.CmbClasificacion.SelectedIndex = 1
                          ' Leaving the combo for Aceptar, as a user's click does.
                          Evento(r.CmbClasificacion, "OnLostFocus")
                          r.BtnAceptar.PerformClick()
                          r.Close()
                      End Sub
        Dim a = F.Catalogo_ActivoFijo
        a.Show()
        a.BtnReporte.PerformClick()
        a.Close()
        ' The export is read back by its sheet name after the message loop has been pumped.
        Ui.Pump(300)
        Dim hoja = Ui.ExcelSheet("REPORTE ACTIVO")
        Assert.Contains("PC" & u, hoja)
        Assert.DoesNotContain("MAQ" & u, hoja)
    End Sub

    <Fact>
    Public Sub Recorridos_ConsultarSinRutaSeRechazaAunqueLaVerificacionEligioUna()
        Ui.Watch()
        ' The verification screen leaves the shared flag set after its pick.
        GalbeRen.Modulo.PbSeleccionSelRuta = True
        ' A fresh instance rather than the default one, so the shared flag is the only state it
        ' inherits.
        Dim rep As New GalbeRen.FrmConsRepRecorridos
        rep.Show()
        rep.BtnConsultar.PerformClick()
        rep.Close()
        ' Consultar must still ask for a route even though the flag set above says one was picked.
        Assert.Contains("Seleccione una ruta", Ui.Messages)
    End Sub

    <Fact>
    Public Sub Acceso_TrasUnGafeteRechazadoElSiguienteSeRegistra()
        Ui.Watch()
        Dim u = Unico()
        ' Two active workers with distinct codes: R is the badge to be refused and S the one that
        ' must register.
        Ui.Exec("INSERT INTO Catalogo_Trabajadores (Nombre, Id_Departamento, Departamento, Codigo, RutaImg, Apoyo, Status) VALUES (@p0, 4, 'INOCUIDAD', @p1, '', 'EMPAQUE', 'ACTIVO'), (@p2, 4, 'INOCUIDAD', @p3, '', 'EMPAQUE', 'ACTIVO')", "RECH " & u, "R" & u, "SIG " & u, "S" & u)
        Dim idr = CInt(Ui.Scalar("SELECT Id_Trabajador FROM Catalogo_Trabajadores where Codigo = @p0", "R" & u))
        Dim ids = CInt(Ui.Scalar("SELECT Id_Trabajador FROM Catalogo_Trabajadores where Codigo = @p0", "S" & u))
        ' A punch of a moment ago: the next scan of this badge is refused.
        Ui.Exec("INSERT INTO Checadas (Id_Trabajador, Fecha, Hora, Status) VALUES (@p0, @p1, @p2, 1)", idr, Today, Now)
        Dim v As New GalbeRen.Visitas_Actuales
        v.Show()
        Try
            ' Each character of both codes is fed to the form's KeyPress handler back to back,
            ' with no Enter between them. The refusal of R must not swallow S.
            For Each ch In "R" & u & "S" & u
                Ui.Run(v, "Visitas_Actuales_KeyPress", New KeyPressEventArgs(ch))
            Next
            Ui.Pump(300)
            ' Exactly one punch for S: zero means the second scan was lost, and two means it was
            ' stored twice.
            Assert.Equal(1, CInt(Ui.Scalar("SELECT count(*) FROM Checadas where Id_Trabajador = @p0", ids)))
        Finally
            ' Both access forms are default instances the scans may have opened. Closing them in
            ' Finally stops them from outliving a failed assert.
            F.FrmAccesoTrabajador.Close()
            F.FrmAccesoError.Close()
            v.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Visitas_NuevoDobleClicEntradaYSalida()
        Ui.Watch(DialogResult.Yes)
        Dim nombre = "VISITA " & Unico()
        Ui.Exec("INSERT INTO Catalogo_Visitas (Empresa, Nombre_Visitante, Telefono, Identificacion, No_Identificacion, Id_Trabajador, Placas) VALUES ('EMPRESA', @p0, '1', 'INE', '9', 0, 'X1')", nombre)
        Dim v As New GalbeRen.Visitas_Actuales
        v.Show()
        Try
            ' The frequent visitors open modal: the visitor is double-clicked in them.
            Dim visto = False
            Ui.OnDialog = Sub(d)
                              ' The handler can be called for other dialogs and more than once. It
                              ' acts on the frequent-visitors form until it has seen it visible.
                              If visto OrElse d IsNot F.ConsultarVFrecuentes Then Return
                              Dim cv = F.ConsultarVFrecuentes
                              visto = cv.Visible
                              Dim g = cv.Detalle_VFrecuentes
                              g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = nombre).Cells(2)
                              ' Click comes before DoubleClick, in the order a real double click
                              ' raises them on the grid.
                              Evento(g, "OnClick")
                              Evento(g, "OnDoubleClick")
                          End Sub
            v.BtnNuevo.PerformClick()
            Assert.True(visto)
            ' Nuevo must have stored the visitor with Status 0. Entry moves it to 1 and exit to 2.
            Dim id = CInt(Ui.Scalar("SELECT id FROM Visitas_Empaque where Nombre = @p0 and Status = 0", nombre))

            v.Btn3VisP.PerformClick()
            Dim fila = v.Datos_Visitas.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = id)
            v.Datos_Visitas.CurrentCell = fila.Cells(2)
            v.BtnRegEntrada.PerformClick()
            Assert.Equal(1, CInt(Ui.Scalar("SELECT Status FROM Visitas_Empaque where id = @p0", id)))
            ' The row is found again by id instead of reusing fila, so the test does not rely on
            ' the grid keeping its rows after the entry is registered.
            fila = v.Datos_Visitas.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = id)
            v.Datos_Visitas.CurrentCell = fila.Cells(2)
            v.BtnRegSalida.PerformClick()
            Assert.Equal(2, CInt(Ui.Scalar("SELECT Status FROM Visitas_Empaque where id = @p0", id)))
        Finally
            v.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Invokes Control's protected On… method by name with EventArgs.Empty. Because the call is
    ''' virtual, a control's override (such as the grid's) runs. A name Control does not declare
    ''' yields Nothing, and the call fails.
    ''' </summary>
    Private Shared Sub Evento(c As Control, metodo As String)
        GetType(Control).GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub Destupado_NuevoEmpiezaUnaCorridaConElSiguienteFolio()
        Ui.Watch()
        Dim d = F.FormDestupado
        d.Show()
        Try
            ' A run as FrmListadoMaduracion2 opens it: its lot rows, saving disabled.
            d.DatosLotes.Rows.Add(1, "L", 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1)
            d.DatosLotes.CurrentCell = d.DatosLotes.Rows(0).Cells(1)
            d.BtnGuardar.Enabled = False
            d.BtnNuevo.PerformClick()
            Assert.Equal(0, d.DatosLotes.RowCount)
            Assert.True(d.BtnGuardar.Enabled)
            ' Nuevo must empty the lots, re-enable Guardar and show the next folio padded to four
            ' digits: a MAX(Folio_Corrida) of 41 expects "0042".
            Assert.Equal(String.Format("{0:0000}", CInt(Ui.Scalar("SELECT MAX(Folio_Corrida) FROM Folios")) + 1), d.LblFolio.Text)
        Finally
            d.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Listados_EditarExcelDobleClicYSalirHacenLoDeSuModelo()
        Ui.Watch()
        Dim u = Unico()
        Ui.Exec("INSERT INTO SalidaPorManifiesto (No_Factura, Fecha, No_Pedido, No_pallets, Cliente) VALUES (@p0, @p1, 'P', 1, 'CLIENTE')", "FAC" & u, Today)
        Dim s As New GalbeRen.FrmListadoSalidaPorManifiesto
        s.Show()
        s.BtnExcel.PerformClick()
        s.Close()
        Ui.Pump(300)
        Assert.Contains("FAC" & u, Ui.ExcelSheet("SALIDAS POR MANIFIESTO"))

        ' The manifest id and container number are both u, so the listing's first column can be
        ' matched against u.
        Ui.Exec("INSERT INTO Manifiestos (Id_Manifiesto, Fecha_Embarque, Fecha_Llegada, No_Contenedor) VALUES (@p0, @p1, @p1, @p0)", CInt(u), Today)
        Ui.OnDialog = Sub(l)
                          Dim g = DirectCast(l, GalbeRen.FrmListadoManifiestoReporte).Datos_Manifiesto
                          g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = u).Cells(0)
                          Evento(g, "OnDoubleClick")
                      End Sub
        Dim m = F.FrmReporteManifiesto
        m.Show()
        m.BtnConsMaterial.PerformClick()
        ' The double click in the listing must fill TxtLote with the manifest id followed by " -
        ' ".
        Assert.StartsWith(u & " - ", m.TxtLote.Text)
        m.Close()

        ' The list reads the entry's third column as its date, so Concepto holds one.
        ' The entry is of another day of this month than today, which the preparation's Load sets.
        Dim dia = If(Today.Day = 1, Today.AddDays(1), Today.AddDays(-1))
        Ui.Exec("INSERT INTO Entradas (Folio_Entrada, Fecha, Concepto, Proveedor, Estatus, Tipo_Proveedor) VALUES (1, @p0, @p1, @p2, 0, 'INGREDIENTES FRESCOS')", dia, Format(dia, "dd/MM/yyyy"), "PROV" & u)
        ' The highest Id_Entrada is taken as this insert's id, which holds only while no other
        ' entry is inserted in between.
        Dim id = CStr(Ui.Scalar("SELECT MAX(Id_Entrada) FROM Entradas"))
        Dim p As New GalbeRen.FrmListadoPIngredientes
        p.Show()
        p.DatosCombo.CurrentCell = p.DatosCombo.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = id).Cells(1)
        ' The preparation opens modal, with the entry's folio and date.
        Dim folio = "", fecha As Date
        Ui.OnDialog = Sub(d)
                          Dim pi = DirectCast(d, GalbeRen.FrmPreparacionIngredientes)
                          folio = pi.LblFolio.Text
                          fecha = pi.DTFechaProceso.Value.Date
                          d.Close()
                      End Sub
        p.BtnEditar.PerformClick()
        Assert.Equal(id, folio)
        ' The preparation must take the entry's own date, not the today its Load sets.
        Assert.Equal(dia, fecha)
        p.Close()

        Dim c = F.FrmCatalogo_Usuarios
        c.Show()
        c.BtnSalir.PerformClick()
        ' Salir must hide the user catalog.
        Assert.False(c.Visible)
    End Sub
End Class
