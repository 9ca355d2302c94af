' Opens the program's other windows from this main form's menu entries and buttons. It also lets
' the user move and resize the form with the mouse from its menu strip, panel, status strip and
' body. Several entries share one target form and tell it which listing to show through the shared
' variables referencia, Reporte or BusquedaProducto. Each handler sets that variable just before
' opening the form, so the assignment must stay ahead of the Show or ShowDialog call. Most targets
' open with ShowDialog, which blocks the menu until the window closes; a few open with Show and
' stay usable alongside it. Each mouse surface pairs a MouseMove handler calling SetDirection with
' a MouseDown handler calling ResizeForm or MoveForm, and the menu headers, status labels and
' minimize button put the cursor back to the default arrow.
Partial Public Class FrmMenu2
    Inherits System.Windows.Forms.Form

    Private Sub PorIngredienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PorIngredienteToolStripMenuItem.Click

        ' ShowDialog on the default instance blocks this handler until the user closes the window,
        ' so the main menu can't be used in the meantime.
        FrmTrazabilidadPorProducto.ShowDialog()

    End Sub

    Private Sub PorBatchToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PorBatchToolStripMenuItem.Click
        FrmReporteTrazabilidad.ShowDialog()
    End Sub

    Private Sub ReprocesosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReprocesosToolStripMenuItem.Click
        FrmReporteExistenciasPT.ShowDialog()
    End Sub

    Private Sub DesechosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesechosToolStripMenuItem1.Click
        ' Three entries (desechos, mermas, rendimientos) share the one default instance of
        ' FrmConsultasProduccion. Each sets referencia and the title label before ShowDialog, so
        ' the label and the value always match the entry clicked last rather than an earlier one.
        referencia = "DESECHOPRODUCCION"
        FrmConsultasProduccion.LblTitulo.Text = "DESECHOS PRODUCCION"
        FrmConsultasProduccion.ShowDialog()

    End Sub

    Private Sub TraspasosAIDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TraspasosAIDToolStripMenuItem.Click
        FrmListadoTraspasosProduccion.ShowDialog()
    End Sub

    Private Sub MnuUsuarios_Click(sender As Object, e As EventArgs) Handles MnuUsuarios.Click
        FrmCatalogo_Usuarios.ShowDialog()
    End Sub

    Private Sub MermasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MermasToolStripMenuItem.Click
        ' Of the three entries sharing FrmConsultasProduccion, only this one also resets Reporte
        ' before opening.
        Reporte = ""
        referencia = "MERMAPRODUCCION"
        FrmConsultasProduccion.LblTitulo.Text = "MERMAS PRODUCCION"
        FrmConsultasProduccion.ShowDialog()

    End Sub

    Private Sub RendimientosToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles RendimientosToolStripMenuItem2.Click
        ' The referencia value is passed exactly as written, mixed case included.
        referencia = "TraspasosImD"
        FrmConsultasProduccion.LblTitulo.Text = "RENDIMIENTOS PRODUCCION"
        FrmConsultasProduccion.ShowDialog()
    End Sub

    Private Sub ReportePiezasEnPTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportePiezasEnPTToolStripMenuItem.Click
        ' referencia is set before ShowDialog, so the value is already in place when the listing
        ' opens.
        referencia = "REPORTEPTPORDIA"
        FrmListadoProductoTerminado.ShowDialog()
    End Sub

    Private Sub ReporteDeIngredientesYMaterialesPorDiaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeIngredientesYMaterialesPorDiaToolStripMenuItem.Click

        ' Show returns at once and leaves the window modeless. If this entry is picked while the
        ' form is already open, Show does not raise its Load event again.
        Reporte = "INGREDIENTESPRODUCCIONXDIA"
        FrmReporteMaterialesIngredientes.Show()

    End Sub

    Private Sub RegistroConsumoDeIngredientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistroConsumoDeIngredientesToolStripMenuItem.Click


        ' The same form is opened modelessly by the per-day entry; a window still open is closed
        ' first, since ShowDialog on a visible form throws, and its closing clears Reporte.
        If FrmReporteMaterialesIngredientes.Visible Then FrmReporteMaterialesIngredientes.Close()
        Reporte = "BIT 71"
        FrmReporteMaterialesIngredientes.ShowDialog()
    End Sub

    Private Sub ConsumoInternoDeIngredientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConsumoInternoDeIngredientesToolStripMenuItem.Click

        FrmReporteConsumoInternoIngredientes.Show()

    End Sub

    Private Sub DesechoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesechoToolStripMenuItem.Click

        ' The four exit entries (desecho, merma, I+D and devoluciones) share one modeless form and
        ' differ only in the Reporte value set before Show. Clicking a second one while the window
        ' is open reuses that window instead of opening another.
        Reporte = "DESECHO"
        FrmReporteSalidaIngredientes.Show()

    End Sub

    Private Sub MermaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MermaToolStripMenuItem.Click

        Reporte = "MERMA"
        FrmReporteSalidaIngredientes.Show()

    End Sub

    Private Sub IDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IDToolStripMenuItem.Click

        Reporte = "I+D"
        FrmReporteSalidaIngredientes.Show()

    End Sub

    Private Sub DevolucionesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DevolucionesToolStripMenuItem.Click

        Reporte = "DEVOLUCIONES"
        FrmReporteSalidaIngredientes.Show()

    End Sub

    Private Sub ReporteDeProductoEnCamarasDeMaduraciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeProductoEnCamarasDeMaduraciónToolStripMenuItem.Click


        FrmReporteCamarasConservacion.ShowDialog()


    End Sub

    Private Sub DevolucionesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DevolucionesToolStripMenuItem1.Click


        ' Unlike the four modeless exit entries, this one opens the shared form as a dialog with
        ' its own Reporte value.
        Reporte = "DEVOLUCIONESALMACEN"

        ' The four exit-report entries above open the same form modelessly; a window still open is
        ' closed first, since ShowDialog on a visible form throws.
        If FrmReporteSalidaIngredientes.Visible Then FrmReporteSalidaIngredientes.Close()
        FrmReporteSalidaIngredientes.ShowDialog()

    End Sub

    Private Sub ReporteDeEmpaqueSecundarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeEmpaqueSecundarioToolStripMenuItem.Click

        ' Reporte is set before ShowDialog, so FrmReporteProductoTerminado opens with this value
        ' already assigned.
        Reporte = "SECUNDARIO"

        FrmReporteProductoTerminado.ShowDialog()
    End Sub

    Private Sub ReporteDeSalidaDeProductoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeSalidaDeProductoToolStripMenuItem.Click

        FrmReporteSalidaProducto.ShowDialog()

    End Sub

    Private Sub BtnProgramas_Click(sender As Object, e As EventArgs) Handles BtnProgramas.Click

        FrmListadoOrdenesMantenimiento.ShowDialog()

    End Sub

    Private Sub FrmMenu2_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged

    End Sub

    Private Sub ListaDeEmpaqueToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListaDeEmpaqueToolStripMenuItem.Click

        ' Same order as the other report entries: Reporte first, then the blocking ShowDialog on
        ' FrmReporteManifiesto.
        Reporte = "LISTA DE EMPAQUE"

        FrmReporteManifiesto.ShowDialog()

    End Sub

    Private Sub ReporteDeCapturaDeInformacionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeCapturaDeInformacionToolStripMenuItem.Click

        FrmReporteEstatusCaptura.ShowDialog()

    End Sub

    Private Sub MenuStrip1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MenuStrip1.MouseMove
        ' Every MouseMove on this strip calls SetDirection with the form itself. The panel, the
        ' status strip and the form body make the same call, so all four surfaces share one
        ' behaviour.
        Call SetDirection(Me)
    End Sub

    Private Sub MenuStrip1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MenuStrip1.MouseDown
        ' With the left button down on a form that isn't maximized, the current cursor decides
        ' between resizing and moving. On a maximized form the strip only moves it, and other
        ' buttons do nothing. "And" evaluates both operands, which is harmless since neither has
        ' side effects.
        If e.Button = Windows.Forms.MouseButtons.Left And Me.WindowState <> FormWindowState.Maximized Then
            ' Any of the four sizing cursors (vertical, both diagonals, horizontal) sends the
            ' press to ResizeForm with the direction from resizeDir. Any other cursor, such as the
            ' default arrow that the header MouseMove handlers set, sends it to MoveForm instead.
            If Cursor.Current.Equals(Cursors.SizeNS) Or Cursor.Current.Equals(Cursors.SizeNESW) Or _
                                    Cursor.Current.Equals(Cursors.SizeNWSE) Or Cursor.Current.Equals(Cursors.SizeWE) Then
                Call ResizeForm(Me, resizeDir(Me))
            Else
                Call MoveForm(Me)
            End If
        ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
            ' A maximized form is never resized from here, but the strip still passes the left
            ' press to MoveForm.
            Call MoveForm(Me)
        End If
    End Sub

    Private Sub Panel1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseMove
        Call SetDirection(Me)
    End Sub

    Private Sub Panel1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        ' The panel only resizes. A left press calls ResizeForm with the direction from resizeDir,
        ' without the cursor check the menu strip makes, and does nothing on a maximized form.
        If e.Button = Windows.Forms.MouseButtons.Left And Me.WindowState <> FormWindowState.Maximized Then
            Call ResizeForm(Me, resizeDir(Me))
        End If
    End Sub

    Private Sub FrmMenu2_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Call SetDirection(Me)
    End Sub

    Private Sub FrmMenu2_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Same rule as the panel: a left press on a non-maximized form goes to ResizeForm, and the
        ' form body never calls MoveForm.
        If e.Button = Windows.Forms.MouseButtons.Left And Me.WindowState <> FormWindowState.Maximized Then
            Call ResizeForm(Me, resizeDir(Me))
        End If
    End Sub

    Private Sub StatusStrip1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles StatusStrip1.MouseMove
        Call SetDirection(Me)
    End Sub

    Private Sub StatusStrip1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles StatusStrip1.MouseDown
        ' The status strip follows the panel rule and only resizes; a maximized form ignores the
        ' press.
        If e.Button = Windows.Forms.MouseButtons.Left And Me.WindowState <> FormWindowState.Maximized Then
            Call ResizeForm(Me, resizeDir(Me))
        End If
    End Sub

    Private Sub BtnMinimizar_Click(sender As Object, e As EventArgs) Handles BtnMinimizar.Click
        ' Focus moves to PictureBox35 before minimizing, so the button doesn't hold the focus when
        ' the form is restored.
        Call PictureBox35.Focus()
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub BtnMinimizar_GotFocus(sender As Object, e As EventArgs) Handles BtnMinimizar.GotFocus
        ' Whenever the button gets focus, by Tab or by a click, focus is handed straight to
        ' PictureBox35, so the button never keeps it.
        Call PictureBox35.Focus()
    End Sub

    Private Sub BtnMinimizar_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles BtnMinimizar.MouseMove
        ' Setting Me.Cursor back to Default over the button keeps a sizing cursor from lingering
        ' while the pointer is on it. The same reset is made for each menu header, drop-down
        ' button and status label below.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Sistema_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Sistema.MouseMove
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Catalogos_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Catalogos.MouseMove
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Movimientos_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Movimientos.MouseMove
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Procesos_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Procesos.MouseMove
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Configuracion_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Configuracion.MouseMove
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Reportes_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Reportes.MouseMove
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Ayuda_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Ayuda.MouseMove
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStripDropDownButton1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ToolStripDropDownButton1.MouseMove
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStripStatusLabel1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ToolStripStatusLabel1.MouseMove
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStripStatusLabel2_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ToolStripStatusLabel2.MouseMove
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub SetMaximumSize(ByVal frm As Form)
        ' The working area comes from the screen that contains the form's top-left corner, and it
        ' excludes the taskbar and docked bars. For example, a form on a 1920x1080 screen with a
        ' 40-pixel taskbar at the bottom gets a working area of 1920x1040.
        Dim rect As System.Drawing.Rectangle = Screen.GetWorkingArea(New Point(frm.Location.X, frm.Location.Y))
        ' Only width and height are kept, so the form can grow no larger than that area while its
        ' position is left unchanged. A form later moved to another screen keeps the limit from
        ' the screen measured last.
        frm.MaximumSize = New Size(rect.Width, rect.Height)
    End Sub
    Private Sub ReprocesosToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ReprocesosToolStripMenuItem1.Click
        ' Four entries share FrmListadoTraspasos and differ only in referencia: REPROCESO, PULPA,
        ' PIEZAS SOBRANTES and REPROCESO 2. Each value is set before ShowDialog and passed exactly
        ' as written, spaces and digits included.
        referencia = "REPROCESO"
        FrmListadoTraspasos.ShowDialog()
    End Sub

    Private Sub Pulpa100ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Pulpa100ToolStripMenuItem.Click
        referencia = "PULPA"
        FrmListadoTraspasos.ShowDialog()
    End Sub

    Private Sub PiezasSobrantesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PiezasSobrantesToolStripMenuItem.Click
        referencia = "PIEZAS SOBRANTES"
        FrmListadoTraspasos.ShowDialog()
    End Sub

    Private Sub Reproceso2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Reproceso2ToolStripMenuItem.Click
        referencia = "REPROCESO 2"
        FrmListadoTraspasos.ShowDialog()
    End Sub
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub PictureBox35_Click(sender As Object, e As EventArgs) Handles PictureBox35.Click
    End Sub

    Private Sub PedidosFrutaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PedidosFrutaToolStripMenuItem.Click
        ' Show leaves this request window modeless, so the main menu stays usable while it is
        ' open. A second click while the window is open reuses it rather than creating another.
        FrmSolicitudFruta.Show()
    End Sub

    Private Sub SalidaDeReprocesosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalidaDeReprocesosToolStripMenuItem.Click
        ' Both exit-listing entries use BusquedaProducto rather than referencia to tell
        ' FrmListadoSalidaPT which listing to open: "SALIDA REPROCESO" here and "SALIDA PULPA
        ' 100%" below.
        BusquedaProducto = "SALIDA REPROCESO"
        FrmListadoSalidaPT.ShowDialog()
    End Sub

    Private Sub BtnFrmComprasComercial_Click(sender As Object, e As EventArgs) Handles BtnFrmComprasComercial.Click
        FrmListadoComprasSDK.ShowDialog()
    End Sub

    Private Sub ReporteDeInventarioDeMaduraciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeInventarioDeMaduraciónToolStripMenuItem.Click
        FrmReporteInventarioMaduracion.ShowDialog()
    End Sub

    Private Sub ReporteDeRecepciónDePiezasEnvasadasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeRecepciónDePiezasEnvasadasToolStripMenuItem.Click
        FrmReporteRecepcionPiezasEnvasadas.ShowDialog()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub CatalogotrabajadoresToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CatalogotrabajadoresToolStripMenuItem.Click
        FrmCatalogo_Trabajadores.ShowDialog()

    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

    Private Sub DistribuirLotesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DistribuirLotesToolStripMenuItem.Click
        ' Opened modelessly like the fruit request window, not as a dialog.
        FrmDistribuirLotes.Show()
    End Sub

    Private Sub DisposiciónDeProductoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisposiciónDeProductoToolStripMenuItem.Click
        ' The two disposición entries open different forms. This one opens FrmDisposicionProducto;
        ' the later one opens FrmDisposicionProductoCalidad.
        FrmDisposicionProducto.ShowDialog()
    End Sub

    Private Sub SalidaDePulpa100ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalidaDePulpa100ToolStripMenuItem.Click
        BusquedaProducto = "SALIDA PULPA 100%"
        FrmListadoSalidaPT.ShowDialog()
    End Sub

    Private Sub SalidasYTraspasosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalidasYTraspasosToolStripMenuItem.Click
        FrmBusquedas.ShowDialog()
    End Sub
    Private Sub ReporteDeIngredientesYMaterialesUtilizadosCalidadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeIngredientesYMaterialesUtilizadosCalidadToolStripMenuItem.Click
        FrmMaterialIngredienteCalidad.ShowDialog()
    End Sub

    Private Sub ReporteDeIngredientesYMaterialesUtilizadosReprocesosToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles ReporteDeIngredientesYMaterialesUtilizadosReprocesosToolStripMenuItem.Click
        FrmMaterialIngredienteReproceso.ShowDialog()
    End Sub

    Private Sub ReporteDeIngredientesYMaterialesUtilizadosSalidasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeIngredientesYMaterialesUtilizadosSalidasToolStripMenuItem.Click
        FrmMaterialIngredienteSalida.ShowDialog()
    End Sub

    Private Sub Almacén2ControladoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Almacén2ControladoToolStripMenuItem.Click
        FrmAlmacen2Controlado.ShowDialog()
    End Sub

    Private Sub RequerimientoDeFrutaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RequerimientoDeFrutaToolStripMenuItem.Click
        FrmListadoRequerimientoDeFruta.ShowDialog()
    End Sub

    Private Sub ReporteDeAjusteDeIngredientesEnMezcladorasProducciónToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles ReporteDeAjusteDeIngredientesEnMezcladorasProducciónToolStripMenuItem.Click
        FrmAjusteIngredientesMezcladoras.ShowDialog()

    End Sub

    Private Sub ReporteEmpaqueSecundarioYPaletizadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteEmpaqueSecundarioYPaletizadoToolStripMenuItem.Click
        FrmReportePaletizadoEmpaqueSecundario.ShowDialog()
    End Sub

    Private Sub ReporteMuestrasRetenciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteMuestrasRetenciónToolStripMenuItem.Click
        FrmReporteMuestrasRetencion.ShowDialog()
    End Sub

    Private Sub DisposiciónDeProductoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DisposiciónDeProductoToolStripMenuItem1.Click
        ' This second disposición entry opens FrmDisposicionProductoCalidad, not the form used by
        ' the first entry.
        FrmDisposicionProductoCalidad.ShowDialog()
    End Sub

    Private Sub FísicoQuímicosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FísicoQuímicosToolStripMenuItem.Click
        ' Opened as a dialog with no shared variable set first, like the other entries whose
        ' target needs none.
        LAB_ListadoProduccion.ShowDialog()
    End Sub
End Class
