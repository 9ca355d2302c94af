' Main menu form that opens the application's other screens and shows status information: a
' production day code, the active database and a running clock. On load it builds the day code
' from DevolverDiaJuliano, reads the shared conection string in Verifica_BDD to label and color
' the window, and starts Timer1 to keep the date and time current. Ctrl+Alt+R can switch the
' shared connection string to a test database once, and then reruns Verifica_BDD. Most of the
' other handlers open a single form. Some first set a shared value (Reporte, FamiliaAlmacen or
' BusquedaProducto) or a label on the target form, so one form can serve several menu entries.
Partial Public Class FrmMenu2
    Inherits System.Windows.Forms.Form

    'este codigo es para que exista animacion en los formularios
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' Starts from the base parameters so the standard form styles are kept. The Or then
            ' adds one extra style bit without clearing any bits already set.
            Dim cp As CreateParams = MyBase.CreateParams
            cp.Style = cp.Style Or &H20000
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Returns the day of the year, counting from 1. It counts whole days from 1 January of the
    ''' same year and adds one. For example, 1 January gives 0 + 1 = 1, 1 February gives 31 + 1 =
    ''' 32, and 31 December of a leap year gives 366. The first-day-of-week and first-week arguments
    ''' only affect week intervals, so they do not change a day count.
    ''' </summary>
    Function DevolverDiaJuliano(ByVal dtFecha As Date) As Integer
        Dim dtInicio As Date
        dtInicio = DateSerial(Year(dtFecha), 1, 1)

        Return DateDiff(DateInterval.Day, dtInicio, dtFecha,
                           vbSunday, FirstWeekOfYear.Jan1) + 1
    End Function

    ''' <summary>
    ''' Builds the status-bar code from three parts: the last digit of the year, the day of the year
    ''' padded to three digits, and the fixed suffix "01". For example, 5 February 2024 gives "4" +
    ''' "036" + "01", which displays as "Dia Juliano: 403601".
    ''' </summary>
    Sub consulta_juliano()
        Dim ultimoDigito As String = ""
        Dim dia As String = ""
        Dim planta As Date
        Dim MAaQUINA As String
        MAaQUINA = "01"
        Dim maqui2 As String = ""
        planta = Date.Today

        ' The integer year is converted to text here. Mid then takes its fourth character, which
        ' assumes a four-digit year.
        Dim anio As String = Date.Today.Year
        ultimoDigito = Mid(anio, 4, 1)
        ' The integer day number is stored as text, so Len below counts its digits.
        dia = DevolverDiaJuliano(planta)
        ' Pads the day to three characters: 7 becomes "007" and 45 becomes "045". Values from 100
        ' to 366 already have three digits and are left as they are.
        If Len(dia) = 1 Then
            dia = "00" & dia
        ElseIf Len(dia) = 2 Then
            dia = "0" & dia
        End If

        Me.ToolStripStatusLabel3.Text = "Dia Juliano: " & ultimoDigito & dia & MAaQUINA
        Me.ToolStripStatusLabel3.ForeColor = Color.GreenYellow

    End Sub

    ''' <summary>
    ''' Acts only on Ctrl+Alt+R, and only while bddPruebas is False. Setting the flag after the
    ''' switch stops the shortcut from offering the change again during the same run.
    ''' </summary>
    Private Sub FrmMenu2_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.R And e.Control And e.Alt And bddPruebas = False Then
            Dim rpta As MsgBoxResult
            rpta = MsgBox("¿Deseas cambiar a la Base de Datos de Pruebas?", vbYesNo)
            If rpta = vbYes Then
                ' Overwrites the shared connection string. Verifica_BDD is then called so the
                ' status bar and colors reflect the new target.
                conection = "Data Source=testpc.example\SQLEXPRESS;Initial Catalog=BD_GalbeRen;User Id=sa;Password=YOUR_PASSWORD;Connect Timeout=120"
                bddPruebas = True
                Verifica_BDD()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Derives the status-bar database label from the shared connection string. It splits on ';'
    ''' and uses only the first two segments, so it expects Data Source first and Initial Catalog
    ''' second. A string with fewer than two segments would make arrayCon(1) fail.
    ''' </summary>
    Sub Verifica_BDD()
        ' Starts the clock timer. Verifica_BDD runs on load, so this is where the periodic time
        ' and date refresh begins.
        Timer1.Enabled = True
        Dim arrayCon() As String = Split(conection, ";")

        ' Strips the key names and joins the two values as a path-like label. For example, "Data
        ' Source=SRV\SQLEXPRESS" and "Initial Catalog=DB" become "BDD: \\SRV\SQLEXPRESS\DB".
        ToolStripStatusLabel2.Text = Replace(arrayCon(0), "Data Source=", "BDD: \\") & Replace(arrayCon(1), "Initial Catalog=", "\")

        ' Uses And, so the suffix and red color apply only when the label matches neither of the
        ' two recognised database labels. Any other server or catalog is flagged as a test
        ' database.
        If ToolStripStatusLabel2.Text <> "BDD: \\dbserver.example\SQLEXPRESS\BD_GalbeRen" And ToolStripStatusLabel2.Text <> "BDD: \\dbserver.example\SQLEXPRESS\BD_GalbeRen23" Then
            ToolStripStatusLabel2.Text += " (Pruebas)"
            ToolStripStatusLabel2.ForeColor = Color.FromArgb(255, 51, 51)
        Else
            ToolStripStatusLabel2.ForeColor = Color.GreenYellow

        End If


        ' This check runs on the same label text. The " (Pruebas)" suffix was only added to
        ' unrecognised labels, so the two recognised labels still match exactly here. Each branch
        ' sets the banner label, the form background and the text colors for its database.
        If ToolStripStatusLabel2.Text = "BDD: \\dbserver.example\SQLEXPRESS\BD_GalbeRen" Then
            LblAño.Visible = True
            Me.LblAño.Text = "Empresa Ejemplo 2021"
            Me.BackColor = Color.FromArgb(241, 167, 167)
            Me.lblHora.ForeColor = Color.FromArgb(24, 78, 56)
            Me.LblAño.ForeColor = Color.Black
            Me.lblFecha.ForeColor = Color.Black

        ElseIf ToolStripStatusLabel2.Text = "BDD: \\dbserver.example\SQLEXPRESS\BD_GalbeRen23" Then
            LblAño.Visible = True
            Me.LblAño.Text = "Bienvenido!"
            Me.BackColor = Color.White
            Me.lblHora.ForeColor = Color.FromArgb(24, 78, 56)
            Me.LblAño.ForeColor = Color.Black
            Me.lblFecha.ForeColor = Color.Black
        Else
            LblAño.Visible = False
            Me.BackColor = Color.White
            Me.lblHora.ForeColor = Color.FromArgb(24, 78, 56)
            Me.LblAño.ForeColor = Color.Black
            Me.lblFecha.ForeColor = Color.Black

        End If
    End Sub

    ''' <summary>
    ''' Fills the status bar before the form is shown. Verifica_BDD also starts Timer1.
    ''' </summary>
    Private Sub FrmMenu2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        consulta_juliano()
        Verifica_BDD()
        SetMaximumSize(Me)

        consulta_juliano()

        ' Sets the date right away because the timer fills the labels only on its first tick.
        ' lblHora stays unchanged until then.
        lblFecha.Text = DateTime.Now.ToLongDateString

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The "hh" format is a 12-hour clock with no AM/PM marker, so 14:05 is shown as "02:05".
        lblHora.Text = System.DateTime.Now.ToString("hh:mm")
        lblFecha.Text = DateTime.Now.ToLongDateString

    End Sub

    ''' <summary>
    ''' One handler serves the exit button and two menu items. End stops the whole application
    ''' immediately, not just this form.
    ''' </summary>
    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click, MnuSalir.Click, MnuApagar.Click
        End
    End Sub

    Private Sub MnuPedidos_Click(sender As Object, e As EventArgs) Handles MnuPedidos.Click
        ' Show opens the listing modelessly on its default instance, so the menu remains usable
        ' while the listing is open.
        FrmListadoPedidos.Show()
    End Sub

    Private Sub BtnPedidos_Click(sender As Object, e As EventArgs) Handles BtnPedidos.Click
        FrmListadoPedidos.Show()
    End Sub

    Private Sub MnuClientes_Click(sender As Object, e As EventArgs) Handles MnuClientes.Click
        ' ShowDialog opens the form modally, which blocks this menu until the dialog is closed.
        FrmClientes.ShowDialog()
    End Sub

    Private Sub MnuProveedores_Click(sender As Object, e As EventArgs) Handles MnuProveedores.Click
        FrmProveedores.ShowDialog()
    End Sub

    Private Sub MnuFormulas_Click(sender As Object, e As EventArgs) Handles MnuFormulas.Click
        FrmFormulas.Show()
    End Sub

    Private Sub MnuPresentaciones_Click(sender As Object, e As EventArgs) Handles MnuPresentaciones.Click
        FrmPresentaciones.Show()
    End Sub
    Private Sub SubMnuIngIQF_Click(sender As Object, e As EventArgs)
        ' Sets the shared family filter before the materials form opens. The four handlers in this
        ' group differ only in this value.
        FamiliaAlmacen = "IQF"
        FrmMateriales.ShowDialog()
    End Sub
    Private Sub SubMnuIngFrescos_Click(sender As Object, e As EventArgs)
        FamiliaAlmacen = "FRESCOS"
        FrmMateriales.ShowDialog()
    End Sub

    ''' <summary>
    ''' This handler is wired to its menu item and selects the "INGREDIENTES" family.
    ''' </summary>
    Private Sub SubMnuIngSecos_Click(sender As Object, e As EventArgs) Handles SubMnuIngSecos.Click
        FamiliaAlmacen = "INGREDIENTES"
        FrmMateriales.ShowDialog()
    End Sub

    Private Sub SubMnuMateriales_Click(sender As Object, e As EventArgs) Handles SubMnuMateriales.Click
        FamiliaAlmacen = "EMPAQUE Y EMBALAJE"
        FrmMateriales.ShowDialog()
    End Sub
    Private Sub MnuEntradas_Click(sender As Object, e As EventArgs) Handles MnuEntradas.Click
        FrmListadoEntradasSalidas.Show()
    End Sub

    Private Sub MnuReciba_Click(sender As Object, e As EventArgs) Handles MnuReciba.Click
        FrmListadoRecepcion.Show()
    End Sub

    Private Sub SubMnuBatch_Click(sender As Object, e As EventArgs) Handles SubMnuBatch.Click
        FrmListadoLotes.Show()
    End Sub


    Private Sub BtnEntradas_Click(sender As Object, e As EventArgs) Handles BtnEntradas.Click
        FrmListadoEntradasSalidas.Show()
    End Sub

    Private Sub BntRecibaFruta_Click(sender As Object, e As EventArgs) Handles BntRecibaFruta.Click
        FrmListadoRecepcion.Show()
    End Sub

    Private Sub BtnBatch_Click(sender As Object, e As EventArgs) Handles BtnBatch.Click
        ' The button opens a different listing (FrmListadoBatchxDIa) from the SubMnuBatch menu
        ' entry, which opens FrmListadoLotes.
        FrmListadoBatchxDIa.ShowDialog()
    End Sub

    Private Sub AlmacenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlmacenToolStripMenuItem.Click
        FrmAlmacenes.ShowDialog()
    End Sub

    Private Sub UnidadesDeMedidaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnidadesDeMedidaToolStripMenuItem.Click
        FrmUnidadMedida.ShowDialog()
    End Sub

    Private Sub TodosToolStripMenuItem_Click(sender As Object, e As EventArgs)
        FamiliaAlmacen = "TODOS"
        FrmMateriales.ShowDialog()
    End Sub

    Private Sub BtnManifiestos_Click(sender As Object, e As EventArgs)
        FrmListadoSalidaPorManifiesto.ShowDialog()
    End Sub


    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        FrmTransportistas.ShowDialog()
    End Sub


    Private Sub BtnSalidas_Click(sender As Object, e As EventArgs) Handles BtnSalidas.Click
        FrmListadoSalidas.ShowDialog()
    End Sub

    Private Sub TrazabilidadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrazabilidadToolStripMenuItem.Click

    End Sub

    Private Sub RendimientosToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles RendimientosToolStripMenuItem1.Click

    End Sub

    Private Sub AguacateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AguacateToolStripMenuItem.Click
        ' Reporte is a shared selector set before the report form opens, so that form can serve
        ' more than one report type.
        Reporte = "GENERAL"
        FrmReportePorFecha.ShowDialog()
    End Sub



    Private Sub CatalogoPuntosControlToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CatalogoPuntosControlToolStripMenuItem.Click
        FrmCatalogoUbicaciones.Show()
    End Sub

    Private Sub ConfiguracionDeRutasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConfiguracionDeRutasToolStripMenuItem.Click
        FrmConfiguracionRutas.Show()
    End Sub

    Private Sub VerificacionDeRecorridosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerificacionDeRecorridosToolStripMenuItem.Click
        FrmVerificarRecorridos.Show()
    End Sub

    Private Sub ReportesToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles ReportesToolStripMenuItem.Click
        FrmConsRepRecorridos.Show()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is bound to the PreparacionIngredientesToolStripMenuItem menu
    ''' item, not to a button.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles PreparacionIngredientesToolStripMenuItem.Click
        FrmListadoPIngredientes.ShowDialog()
    End Sub

    Private Sub ActivoFijoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivoFijoToolStripMenuItem.Click
        Catalogo_ActivoFijo.ShowDialog()
    End Sub

    Private Sub AccesoTrabajadoresToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AccesoTrabajadoresToolStripMenuItem.Click
        Visitas_Actuales.ShowDialog()
    End Sub

    Private Sub TrabajadoresToolStripMenuItem_Click(sender As Object, e As EventArgs)
        FrmCatalogo_Trabajadores.ShowDialog()
    End Sub

    Private Sub AguacateToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        FrmProveedores.ShowDialog()
    End Sub

    Private Sub DispersionDeFrutaUtilizadaPorDiaToolStripMenuItem_Click(sender As Object, e As EventArgs)
        FrmListadoLoteAguacates.Show()
    End Sub

    Private Sub ReporteLlenadoMezcladorasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteLlenadoMezcladorasToolStripMenuItem.Click
        ' ReporteLlenadoMezcladoras is opened with several selectors: LLENADOMEZCLADORA here, and
        ' MEZCLADORASPORDIA, INGREDIENTESPORDIA, PRODUCCIONPORDIA and PREPARACIONINGREDIENTES in
        ' other handlers.
        Reporte = "LLENADOMEZCLADORA"
        ReporteLlenadoMezcladoras.ShowDialog()
    End Sub

    Private Sub ReporteProductoEnvasadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteProductoEnvasadoToolStripMenuItem.Click
        Reporte = "PRODUCTOENVASADO"
        FrmReporteProductoEnvasado.ShowDialog()
    End Sub

    Private Sub PreparacionDeIngredientesPorBatchToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs)
        Reporte = "MEZCLADORASPORDIA"
        ReporteLlenadoMezcladoras.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs)
        Reporte = "INGREDIENTESPORDIA"
        ReporteLlenadoMezcladoras.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs)
        Reporte = "PRODUCCIONPORDIA"
        ReporteLlenadoMezcladoras.ShowDialog()
    End Sub

    Private Sub SalidaPorManifiestoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalidaPorManifiestoToolStripMenuItem.Click
        ' FrmReporteManifiesto is shared by three selectors: MANIFIESTOCARGA here, FACTURACION and
        ' INGREDIENTESMATERIALES.
        Reporte = "MANIFIESTOCARGA"
        FrmReporteManifiesto.ShowDialog()
    End Sub

    ''' <summary>
    ''' One handler serves both the BtnManifiesto2 button and the ManfiestosToolStripMenuItem menu
    ''' item.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles BtnManifiesto2.Click, ManfiestosToolStripMenuItem.Click
        FrmListadoManifiestos.ShowDialog()
    End Sub

    ''' <summary>
    ''' The handler name ends in _1 because Button2_Click is already used above for the manifest
    ''' controls. This one handles the control actually named Button2.
    ''' </summary>
    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        BuscarLotesEnvasados.ShowDialog()


    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        FrmListadoSalidaPorDesecho.ShowDialog()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs)
        frmListadoEntradas.ShowDialog()
    End Sub

    Private Sub PresentacionesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PresentacionesToolStripMenuItem.Click
        FrmReportePresentaciones.ShowDialog()
    End Sub

    Private Sub KardexDeMovimientosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KardexDeMovimientosToolStripMenuItem.Click
        FrmKardex.ShowDialog()
    End Sub

    Private Sub InventarioActualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InventarioActualToolStripMenuItem.Click
        FrmInventarioActual.ShowDialog()
    End Sub

    Private Sub EntradaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EntradaToolStripMenuItem.Click
        frmListadoEntradas.ShowDialog()
    End Sub

    Private Sub SalidaPorManifiestoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SalidaPorManifiestoToolStripMenuItem1.Click
        FrmListadoSalidaPorManifiesto.ShowDialog()
    End Sub

    Private Sub SalidaPorFormulaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalidaPorFormulaToolStripMenuItem.Click
        ' The menu text says formula, but the form opened is the waste-exit listing,
        ' FrmListadoSalidaPorDesecho.
        FrmListadoSalidaPorDesecho.ShowDialog()
    End Sub

    Private Sub SalidaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalidaToolStripMenuItem.Click
        FrmListadoSalidas2.ShowDialog()
    End Sub

    Private Sub FormulasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FormulasToolStripMenuItem.Click
        FrmreporteFormulas.ShowDialog()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs)
        FrmListadoSalidas2.ShowDialog()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs)
        FrmListadoMaduracion2.ShowDialog()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        FrmListadoMaduracion2.ShowDialog()
    End Sub

    Private Sub ToolStripTextBox1_Click(sender As Object, e As EventArgs)
    End Sub


    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click


    End Sub

    Private Sub RecepcionYLavadoDeFrutaExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecepcionYLavadoDeFrutaExcelToolStripMenuItem.Click
        ' The same report form serves two selectors: RECEPCIONYLAVADOFRUTA here and TICKETPESADA
        ' in the next handler.
        Reporte = "RECEPCIONYLAVADOFRUTA"
        FrmReporteRecepcionYlavadoFruta.ShowDialog()
    End Sub

    Private Sub TicketDePesadaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TicketDePesadaToolStripMenuItem.Click
        Reporte = "TICKETPESADA"
        FrmReporteRecepcionYlavadoFruta.ShowDialog()

    End Sub

    Private Sub InventarioActualPorLotesGeneralToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InventarioActualPorLotesGeneralToolStripMenuItem.Click
        ' FrmInventarioActualGeneral is opened with either PRODUCTO here or LOTEYSACO from the
        ' per-lot-and-sack entry.
        Reporte = "PRODUCTO"
        FrmInventarioActualGeneral.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click

    End Sub

    Private Sub RegistroFrutaMaduraUtilizadaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistroFrutaMaduraUtilizadaToolStripMenuItem.Click
        Reporte = "FRUTAMADURAUTILIZADA"
        FrmReporteDestupado.ShowDialog()
    End Sub

    Private Sub ManifiestosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManifiestosToolStripMenuItem.Click

    End Sub

    Private Sub ReporteDeFacturaciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeFacturaciónToolStripMenuItem.Click
        Reporte = "FACTURACION"
        FrmReporteManifiesto.ShowDialog()
    End Sub

    Private Sub ReporteDeIngredientesYMaterialesUtilizadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeIngredientesYMaterialesUtilizadosToolStripMenuItem.Click
        Reporte = "INGREDIENTESMATERIALES"
        FrmReporteManifiesto.ShowDialog()
    End Sub

    Private Sub ReporteDeEmpacadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeEmpacadoToolStripMenuItem.Click
        ' FrmReporteProductoTerminado is shared by the EMPACADO and PRODUCTOIQF selectors.
        Reporte = "EMPACADO"
        FrmReporteProductoTerminado.ShowDialog()
    End Sub

    Private Sub SalidaDeDesechoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalidaDeDesechoToolStripMenuItem.Click
        ' BusquedaProducto, not Reporte, is the shared selector for FrmListadoSalidaPT. It is
        ' assigned before the dialog opens.
        BusquedaProducto = "SALIDA DESECHOPT"
        FrmListadoSalidaPT.ShowDialog()

    End Sub

    Private Sub SalidaDeReprocesoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SalidaDeReprocesoToolStripMenuItem1.Click
        ' This handler sets the same value, "SALIDA PIEZAS SOBRANTES", as
        ' SalidaDePiezasSobrantesToolStripMenuItem_Click below.
        BusquedaProducto = "SALIDA PIEZAS SOBRANTES"
        FrmListadoSalidaPT.ShowDialog()
    End Sub

    Private Sub SalidaDeSobranteToolStripMenuItem_Click(sender As Object, e As EventArgs)
        BusquedaProducto = "SALIDA SOBRANTE"
        FrmListadoSalidaPT.ShowDialog()
    End Sub

    Private Sub SalidaDePiezasSobrantesToolStripMenuItem_Click(sender As Object, e As EventArgs)
        BusquedaProducto = "SALIDA PIEZAS SOBRANTES"
        FrmListadoSalidaPT.ShowDialog()
    End Sub

    Private Sub InventariosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InventariosToolStripMenuItem.Click

    End Sub

    Private Sub InventarioEnMaduraciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InventarioEnMaduraciónToolStripMenuItem.Click
        FrmInventarioActualMaduracion.ShowDialog()
    End Sub

    Private Sub TraspasosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TraspasosToolStripMenuItem.Click

    End Sub

    Private Sub ReporteDeIngredientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeIngredientesToolStripMenuItem.Click
        Reporte = "PREPARACIONINGREDIENTES"
        ReporteLlenadoMezcladoras.ShowDialog()
    End Sub

    Private Sub ReporteDeProductoEnReprocesoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeProductoEnReprocesoToolStripMenuItem.Click
        ' Four menu entries open this same report form. Here the difference is the caption written
        ' on its default instance's label before ShowDialog, not a Reporte value.
        FrmReporteReproceso.LblNombre.Text = "Reproceso enviado a camaras"
        FrmReporteReproceso.ShowDialog()
    End Sub

    Private Sub ReporteReprocesoAgregadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteReprocesoAgregadoToolStripMenuItem.Click
        FrmReporteReproceso.LblNombre.Text = "Adicion de Reproceso"
        FrmReporteReproceso.ShowDialog()
    End Sub

    Private Sub ReporteDeProductoIngresadoAIQFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeProductoIngresadoAIQFToolStripMenuItem.Click
        Reporte = "PRODUCTOIQF"
        FrmReporteProductoTerminado.ShowDialog()
    End Sub

    Private Sub InventarioActualPorLoteYSacoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InventarioActualPorLoteYSacoToolStripMenuItem.Click
        Reporte = "LOTEYSACO"
        FrmInventarioActualGeneral.ShowDialog()
    End Sub

    Private Sub ReporteDeIngredientesUtilizadosAUnaFechaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeIngredientesUtilizadosAUnaFechaToolStripMenuItem.Click
        ' The label text here names the ingredients-used report. This entry shares
        ' FrmReporteReproceso with the three reprocess entries.
        FrmReporteReproceso.LblNombre.Text = "Reporte de Ingredientes Utilizados"
        FrmReporteReproceso.ShowDialog()
    End Sub

    Private Sub ReemimprimirPapeletasDeIdentificaciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReemimprimirPapeletasDeIdentificaciónToolStripMenuItem.Click
        FrmPapeletas.ShowDialog()
    End Sub

    Private Sub ReporteAdicionDeReproceso2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteAdicionDeReproceso2ToolStripMenuItem.Click
        FrmReporteReproceso.LblNombre.Text = "Adicion de Reproceso 2"
        FrmReporteReproceso.ShowDialog()
    End Sub

    Private Sub ReporteDeReprocesoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeReprocesoToolStripMenuItem.Click
        ' This entry opens FrmReprocesoPT directly, with no shared selector set beforehand.
        FrmReprocesoPT.ShowDialog()
    End Sub
End Class
