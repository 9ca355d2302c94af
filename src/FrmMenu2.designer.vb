Partial Class FrmMenu2
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMenu2))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Sistema = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuRespaldar = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuRestaurar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuMigrarServidor = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuMigrarWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.MantenimientosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CatalogoPuntosControlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfiguracionDeRutasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerificacionDeRecorridosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActivoFijoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccesoTrabajadoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CatalogotrabajadoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlmacenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EntradaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidaPorManifiestoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidaPorFormulaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuSalir = New System.Windows.Forms.ToolStripMenuItem()
        Me.Catalogos = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuClientes = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuProveedores = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuFormulas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuPresentaciones = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuProductos = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubMnuIngSecos = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.SubMnuMateriales = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.AlmacenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnidadesDeMedidaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.Movimientos = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuPedidos = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ComprasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistribuirLotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuEntradas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSalidas = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidaDeReprocesoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidaDeProductoTerminadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidaPorMermaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTraspasos = New System.Windows.Forms.ToolStripMenuItem()
        Me.Procesos = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuReciba = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuMaduracion = New System.Windows.Forms.ToolStripMenuItem()
        Me.PedidosFrutaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuProcesos = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubMnuBatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreparacionIngredientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MermasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RendimientosToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TraspasosAIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductoTerminadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArmadoDePalletsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesechosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MuestrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReprocesosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidaDeDesechoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidaDeReprocesoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidaDeReprocesosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidaDePulpa100ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TraspasosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReprocesosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Reproceso2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Pulpa100ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PiezasSobrantesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManfiestosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BúsquedaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidasYTraspasosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Configuracion = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuUsuarios = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuPerfiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuProgramas = New System.Windows.Forms.ToolStripMenuItem()
        Me.RendimientosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Reportes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecepcionYLavadoDeFrutaExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TicketDePesadaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeInventarioDeMaduraciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistroFrutaMaduraUtilizadaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReemimprimirPapeletasDeIdentificaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RendimientosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeIngredientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistroConsumoDeIngredientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConsumoInternoDeIngredientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReporteLlenadoMezcladorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteProductoEnvasadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReporteReprocesoAgregadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteAdicionDeReproceso2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeProductoEnReprocesoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReporteDeIngredientesUtilizadosAUnaFechaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeIngredientesYMaterialesPorDiaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteSalidaDeIngredientesYMaterialesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesechoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MermaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DevolucionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReporteDeCapturaDeInformacionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Almacén2ControladoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AguacateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RequerimientoDeFrutaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventarioActualPorLotesGeneralToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventarioActualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventarioActualPorLoteYSacoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KardexDeMovimientosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.MaduracionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventarioEnMaduraciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DevolucionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrazabilidadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeRecepciónDePiezasEnvasadasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeProductoIngresadoAIQFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeEmpaqueSecundarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeEmpacadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeReprocesoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeSalidaDeProductoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReportePiezasEnPTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeProductoEnCamarasDeMaduraciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisposiciónDeProductoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteEmpaqueSecundarioYPaletizadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManifiestosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidaPorManifiestoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeFacturaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListaDeEmpaqueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReporteDeIngredientesYMaterialesUtilizadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeIngredientesYMaterialesUtilizadosCalidadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeIngredientesYMaterialesUtilizadosReprocesosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeIngredientesYMaterialesUtilizadosSalidasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReporteDeAjusteDeIngredientesEnMezcladorasProducciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.CatalogosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PresentacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormulasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrazabilidadToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorIngredienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorBatchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlDeCalidadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisposiciónDeProductoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteMuestrasRetenciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Ayuda = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MnuCambiar = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuApagar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnFrmComprasComercial = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.BtnManifiesto2 = New System.Windows.Forms.Button()
        Me.PictureBox35 = New System.Windows.Forms.PictureBox()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.BtnAyuda = New System.Windows.Forms.Button()
        Me.BtnProgramas = New System.Windows.Forms.Button()
        Me.BtnPerfiles = New System.Windows.Forms.Button()
        Me.BtnAgregarUsuario = New System.Windows.Forms.Button()
        Me.BtnBatch = New System.Windows.Forms.Button()
        Me.BntRecibaFruta = New System.Windows.Forms.Button()
        Me.BtnTraspasos = New System.Windows.Forms.Button()
        Me.BtnSalidas = New System.Windows.Forms.Button()
        Me.BtnEntradas = New System.Windows.Forms.Button()
        Me.BtnPedidos = New System.Windows.Forms.Button()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape5 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.lblHora = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnMinimizar = New System.Windows.Forms.Button()
        Me.LblAño = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CalidadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FísicoQuímicosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'MenuStrip1
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Sistema, Me.Catalogos, Me.Movimientos, Me.Procesos, Me.Configuracion, Me.Reportes, Me.Ayuda})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1299, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        'Sistema
        Me.Sistema.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuRespaldar, Me.MnuRestaurar, Me.ToolStripSeparator1, Me.MnuMigrarServidor, Me.MnuMigrarWeb, Me.ToolStripSeparator2, Me.MnuSalir})
        Me.Sistema.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Sistema.ForeColor = System.Drawing.Color.White
        Me.Sistema.Name = "Sistema"
        Me.Sistema.Size = New System.Drawing.Size(60, 20)
        Me.Sistema.Text = "&Sistema"
        'MnuRespaldar
        Me.MnuRespaldar.Name = "MnuRespaldar"
        Me.MnuRespaldar.Size = New System.Drawing.Size(185, 22)
        Me.MnuRespaldar.Text = "Respaldar Base Datos"
        'MnuRestaurar
        Me.MnuRestaurar.Name = "MnuRestaurar"
        Me.MnuRestaurar.Size = New System.Drawing.Size(185, 22)
        Me.MnuRestaurar.Text = "Restaurar Base Datos"
        'ToolStripSeparator1
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(182, 6)
        'MnuMigrarServidor
        Me.MnuMigrarServidor.Name = "MnuMigrarServidor"
        Me.MnuMigrarServidor.Size = New System.Drawing.Size(185, 22)
        Me.MnuMigrarServidor.Text = "Migrar a Servidor"
        'MnuMigrarWeb
        Me.MnuMigrarWeb.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MantenimientosToolStripMenuItem, Me.ActivoFijoToolStripMenuItem, Me.AccesoTrabajadoresToolStripMenuItem, Me.CatalogotrabajadoresToolStripMenuItem, Me.AlmacenToolStripMenuItem1})
        Me.MnuMigrarWeb.Name = "MnuMigrarWeb"
        Me.MnuMigrarWeb.Size = New System.Drawing.Size(185, 22)
        Me.MnuMigrarWeb.Text = "Programas"
        'MantenimientosToolStripMenuItem
        Me.MantenimientosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CatalogoPuntosControlToolStripMenuItem, Me.ConfiguracionDeRutasToolStripMenuItem, Me.VerificacionDeRecorridosToolStripMenuItem, Me.ReportesToolStripMenuItem})
        Me.MantenimientosToolStripMenuItem.Name = "MantenimientosToolStripMenuItem"
        Me.MantenimientosToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.MantenimientosToolStripMenuItem.Text = "Mantenimientos"
        'CatalogoPuntosControlToolStripMenuItem
        Me.CatalogoPuntosControlToolStripMenuItem.Name = "CatalogoPuntosControlToolStripMenuItem"
        Me.CatalogoPuntosControlToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.CatalogoPuntosControlToolStripMenuItem.Text = "Catalogo Puntos Control"
        'ConfiguracionDeRutasToolStripMenuItem
        Me.ConfiguracionDeRutasToolStripMenuItem.Name = "ConfiguracionDeRutasToolStripMenuItem"
        Me.ConfiguracionDeRutasToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.ConfiguracionDeRutasToolStripMenuItem.Text = "Configuracion de Rutas"
        'VerificacionDeRecorridosToolStripMenuItem
        Me.VerificacionDeRecorridosToolStripMenuItem.Name = "VerificacionDeRecorridosToolStripMenuItem"
        Me.VerificacionDeRecorridosToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.VerificacionDeRecorridosToolStripMenuItem.Text = "Verificacion de Recorridos"
        'ReportesToolStripMenuItem
        Me.ReportesToolStripMenuItem.Name = "ReportesToolStripMenuItem"
        Me.ReportesToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.ReportesToolStripMenuItem.Text = "Reportes"
        'ActivoFijoToolStripMenuItem
        Me.ActivoFijoToolStripMenuItem.Name = "ActivoFijoToolStripMenuItem"
        Me.ActivoFijoToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.ActivoFijoToolStripMenuItem.Text = "Activo Fijo"
        'AccesoTrabajadoresToolStripMenuItem
        Me.AccesoTrabajadoresToolStripMenuItem.Name = "AccesoTrabajadoresToolStripMenuItem"
        Me.AccesoTrabajadoresToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.AccesoTrabajadoresToolStripMenuItem.Text = "Acceso Trabajadores"
        'CatalogotrabajadoresToolStripMenuItem
        Me.CatalogotrabajadoresToolStripMenuItem.Name = "CatalogotrabajadoresToolStripMenuItem"
        Me.CatalogotrabajadoresToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.CatalogotrabajadoresToolStripMenuItem.Text = "Catalogo_trabajadores"
        'AlmacenToolStripMenuItem1
        Me.AlmacenToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EntradaToolStripMenuItem, Me.SalidaToolStripMenuItem, Me.SalidaPorManifiestoToolStripMenuItem1, Me.SalidaPorFormulaToolStripMenuItem})
        Me.AlmacenToolStripMenuItem1.Name = "AlmacenToolStripMenuItem1"
        Me.AlmacenToolStripMenuItem1.Size = New System.Drawing.Size(192, 22)
        Me.AlmacenToolStripMenuItem1.Text = "Almacen"
        'EntradaToolStripMenuItem
        Me.EntradaToolStripMenuItem.Name = "EntradaToolStripMenuItem"
        Me.EntradaToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.EntradaToolStripMenuItem.Text = "Entrada"
        'SalidaToolStripMenuItem
        Me.SalidaToolStripMenuItem.Name = "SalidaToolStripMenuItem"
        Me.SalidaToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SalidaToolStripMenuItem.Text = "Salida Directa"
        'SalidaPorManifiestoToolStripMenuItem1
        Me.SalidaPorManifiestoToolStripMenuItem1.Name = "SalidaPorManifiestoToolStripMenuItem1"
        Me.SalidaPorManifiestoToolStripMenuItem1.Size = New System.Drawing.Size(185, 22)
        Me.SalidaPorManifiestoToolStripMenuItem1.Text = "Salida Por Manifiesto"
        'SalidaPorFormulaToolStripMenuItem
        Me.SalidaPorFormulaToolStripMenuItem.Name = "SalidaPorFormulaToolStripMenuItem"
        Me.SalidaPorFormulaToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SalidaPorFormulaToolStripMenuItem.Text = "Salida Por Formula"
        'ToolStripSeparator2
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(182, 6)
        'MnuSalir
        Me.MnuSalir.Name = "MnuSalir"
        Me.MnuSalir.Size = New System.Drawing.Size(185, 22)
        Me.MnuSalir.Text = "Salir"
        'Catalogos
        Me.Catalogos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuClientes, Me.MnuProveedores, Me.ToolStripMenuItem1, Me.ToolStripSeparator3, Me.MnuFormulas, Me.MnuPresentaciones, Me.MnuProductos, Me.ToolStripSeparator4, Me.AlmacenToolStripMenuItem, Me.UnidadesDeMedidaToolStripMenuItem, Me.ToolStripSeparator9})
        Me.Catalogos.ForeColor = System.Drawing.Color.White
        Me.Catalogos.Name = "Catalogos"
        Me.Catalogos.Size = New System.Drawing.Size(71, 20)
        Me.Catalogos.Text = "Catálogos"
        'MnuClientes
        Me.MnuClientes.Name = "MnuClientes"
        Me.MnuClientes.Size = New System.Drawing.Size(182, 22)
        Me.MnuClientes.Text = "Clientes"
        'MnuProveedores
        Me.MnuProveedores.Name = "MnuProveedores"
        Me.MnuProveedores.Size = New System.Drawing.Size(182, 22)
        Me.MnuProveedores.Text = "Proveedores"
        'ToolStripMenuItem1
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItem1.Text = "Transportistas"
        'ToolStripSeparator3
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(179, 6)
        'MnuFormulas
        Me.MnuFormulas.Name = "MnuFormulas"
        Me.MnuFormulas.Size = New System.Drawing.Size(182, 22)
        Me.MnuFormulas.Text = "Formulas"
        'MnuPresentaciones
        Me.MnuPresentaciones.Name = "MnuPresentaciones"
        Me.MnuPresentaciones.Size = New System.Drawing.Size(182, 22)
        Me.MnuPresentaciones.Text = "Presentaciones"
        'MnuProductos
        Me.MnuProductos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SubMnuIngSecos, Me.ToolStripSeparator5, Me.SubMnuMateriales})
        Me.MnuProductos.Name = "MnuProductos"
        Me.MnuProductos.Size = New System.Drawing.Size(182, 22)
        Me.MnuProductos.Text = "Productos"
        'SubMnuIngSecos
        Me.SubMnuIngSecos.Name = "SubMnuIngSecos"
        Me.SubMnuIngSecos.Size = New System.Drawing.Size(197, 22)
        Me.SubMnuIngSecos.Text = "Ingredientes "
        'ToolStripSeparator5
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(194, 6)
        'SubMnuMateriales
        Me.SubMnuMateriales.Name = "SubMnuMateriales"
        Me.SubMnuMateriales.Size = New System.Drawing.Size(197, 22)
        Me.SubMnuMateriales.Text = "Materiales de Empaque"
        'ToolStripSeparator4
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(179, 6)
        'AlmacenToolStripMenuItem
        Me.AlmacenToolStripMenuItem.Name = "AlmacenToolStripMenuItem"
        Me.AlmacenToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.AlmacenToolStripMenuItem.Text = "Almacen"
        'UnidadesDeMedidaToolStripMenuItem
        Me.UnidadesDeMedidaToolStripMenuItem.Name = "UnidadesDeMedidaToolStripMenuItem"
        Me.UnidadesDeMedidaToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.UnidadesDeMedidaToolStripMenuItem.Text = "Unidades de Medida"
        'ToolStripSeparator9
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(179, 6)
        'Movimientos
        Me.Movimientos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuPedidos, Me.ToolStripSeparator6, Me.ComprasToolStripMenuItem, Me.DistribuirLotesToolStripMenuItem, Me.MnuEntradas, Me.MnuSalidas, Me.MnuTraspasos})
        Me.Movimientos.ForeColor = System.Drawing.Color.White
        Me.Movimientos.Name = "Movimientos"
        Me.Movimientos.Size = New System.Drawing.Size(89, 20)
        Me.Movimientos.Text = "Movimientos"
        'MnuPedidos
        Me.MnuPedidos.Name = "MnuPedidos"
        Me.MnuPedidos.Size = New System.Drawing.Size(151, 22)
        Me.MnuPedidos.Text = "Pedidos"
        'ToolStripSeparator6
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(148, 6)
        'ComprasToolStripMenuItem
        Me.ComprasToolStripMenuItem.Name = "ComprasToolStripMenuItem"
        Me.ComprasToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.ComprasToolStripMenuItem.Text = "Compras"
        'DistribuirLotesToolStripMenuItem
        Me.DistribuirLotesToolStripMenuItem.Name = "DistribuirLotesToolStripMenuItem"
        Me.DistribuirLotesToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.DistribuirLotesToolStripMenuItem.Text = "Distribuir lotes"
        'MnuEntradas
        Me.MnuEntradas.Name = "MnuEntradas"
        Me.MnuEntradas.Size = New System.Drawing.Size(151, 22)
        Me.MnuEntradas.Text = "Entradas"
        'MnuSalidas
        Me.MnuSalidas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalidaDeReprocesoToolStripMenuItem, Me.SalidaDeProductoTerminadoToolStripMenuItem, Me.SalidaPorMermaToolStripMenuItem})
        Me.MnuSalidas.Name = "MnuSalidas"
        Me.MnuSalidas.Size = New System.Drawing.Size(151, 22)
        Me.MnuSalidas.Text = "Salidas"
        'SalidaDeReprocesoToolStripMenuItem
        Me.SalidaDeReprocesoToolStripMenuItem.Name = "SalidaDeReprocesoToolStripMenuItem"
        Me.SalidaDeReprocesoToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.SalidaDeReprocesoToolStripMenuItem.Text = "Salida de Reproceso"
        'SalidaDeProductoTerminadoToolStripMenuItem
        Me.SalidaDeProductoTerminadoToolStripMenuItem.Name = "SalidaDeProductoTerminadoToolStripMenuItem"
        Me.SalidaDeProductoTerminadoToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.SalidaDeProductoTerminadoToolStripMenuItem.Text = "Salida de Producto Terminado"
        'SalidaPorMermaToolStripMenuItem
        Me.SalidaPorMermaToolStripMenuItem.Name = "SalidaPorMermaToolStripMenuItem"
        Me.SalidaPorMermaToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.SalidaPorMermaToolStripMenuItem.Text = "Salida Por Merma"
        'MnuTraspasos
        Me.MnuTraspasos.Name = "MnuTraspasos"
        Me.MnuTraspasos.Size = New System.Drawing.Size(151, 22)
        Me.MnuTraspasos.Text = "Traspasos"
        'Procesos
        Me.Procesos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuReciba, Me.MnuMaduracion, Me.MnuProcesos, Me.ProductoTerminadoToolStripMenuItem, Me.ManfiestosToolStripMenuItem, Me.BúsquedaToolStripMenuItem, Me.CalidadToolStripMenuItem})
        Me.Procesos.ForeColor = System.Drawing.Color.White
        Me.Procesos.Name = "Procesos"
        Me.Procesos.Size = New System.Drawing.Size(66, 20)
        Me.Procesos.Text = "Procesos"
        'MnuReciba
        Me.MnuReciba.Name = "MnuReciba"
        Me.MnuReciba.Size = New System.Drawing.Size(225, 22)
        Me.MnuReciba.Text = "Recepcion y Lavado de Fruta"
        'MnuMaduracion
        Me.MnuMaduracion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PedidosFrutaToolStripMenuItem})
        Me.MnuMaduracion.Name = "MnuMaduracion"
        Me.MnuMaduracion.Size = New System.Drawing.Size(225, 22)
        Me.MnuMaduracion.Text = "Maduracion / Destupado"
        'PedidosFrutaToolStripMenuItem
        Me.PedidosFrutaToolStripMenuItem.Name = "PedidosFrutaToolStripMenuItem"
        Me.PedidosFrutaToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.PedidosFrutaToolStripMenuItem.Text = "Pedidos Fruta"
        'MnuProcesos
        Me.MnuProcesos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TraspasosAIDToolStripMenuItem, Me.SubMnuBatch, Me.PreparacionIngredientesToolStripMenuItem, Me.MermasToolStripMenuItem, Me.RendimientosToolStripMenuItem2})
        Me.MnuProcesos.Name = "MnuProcesos"
        Me.MnuProcesos.Size = New System.Drawing.Size(225, 22)
        Me.MnuProcesos.Text = "Produccion"
        'TraspasosAIDToolStripMenuItem
        Me.TraspasosAIDToolStripMenuItem.Name = "TraspasosAIDToolStripMenuItem"
        Me.TraspasosAIDToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.TraspasosAIDToolStripMenuItem.Text = "Traspasos a I+D"
        Me.SubMnuBatch.Name = "SubMnuBatch"
        Me.SubMnuBatch.Size = New System.Drawing.Size(158, 22)
        Me.SubMnuBatch.Text = "Batch"
        Me.PreparacionIngredientesToolStripMenuItem.Name = "PreparacionIngredientesToolStripMenuItem"
        Me.PreparacionIngredientesToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.PreparacionIngredientesToolStripMenuItem.Text = "Preparación de Ingredientes"
        Me.MermasToolStripMenuItem.Name = "MermasToolStripMenuItem"
        Me.MermasToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.MermasToolStripMenuItem.Text = "Mermas"
        Me.RendimientosToolStripMenuItem2.Name = "RendimientosToolStripMenuItem2"
        Me.RendimientosToolStripMenuItem2.Size = New System.Drawing.Size(158, 22)
        Me.RendimientosToolStripMenuItem2.Text = "Rendimientos"
        'ProductoTerminadoToolStripMenuItem
        Me.ProductoTerminadoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArmadoDePalletsToolStripMenuItem, Me.SalidasToolStripMenuItem, Me.TraspasosToolStripMenuItem})
        Me.ProductoTerminadoToolStripMenuItem.Name = "ProductoTerminadoToolStripMenuItem"
        Me.ProductoTerminadoToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ProductoTerminadoToolStripMenuItem.Text = "Producto Terminado"
        'ArmadoDePalletsToolStripMenuItem
        Me.ArmadoDePalletsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DesechosToolStripMenuItem1, Me.MuestrasToolStripMenuItem, Me.ReprocesosToolStripMenuItem})
        Me.ArmadoDePalletsToolStripMenuItem.Name = "ArmadoDePalletsToolStripMenuItem"
        Me.ArmadoDePalletsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ArmadoDePalletsToolStripMenuItem.Text = "Consultas"
        'DesechosToolStripMenuItem1
        Me.DesechosToolStripMenuItem1.Name = "DesechosToolStripMenuItem1"
        Me.DesechosToolStripMenuItem1.Size = New System.Drawing.Size(134, 22)
        Me.DesechosToolStripMenuItem1.Text = "Desechos"
        'MuestrasToolStripMenuItem
        Me.MuestrasToolStripMenuItem.Name = "MuestrasToolStripMenuItem"
        Me.MuestrasToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.MuestrasToolStripMenuItem.Text = "Muestras"
        'ReprocesosToolStripMenuItem
        Me.ReprocesosToolStripMenuItem.Name = "ReprocesosToolStripMenuItem"
        Me.ReprocesosToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.ReprocesosToolStripMenuItem.Text = "Reprocesos"
        'SalidasToolStripMenuItem
        Me.SalidasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalidaDeDesechoToolStripMenuItem, Me.SalidaDeReprocesoToolStripMenuItem1, Me.SalidaDeReprocesosToolStripMenuItem, Me.SalidaDePulpa100ToolStripMenuItem})
        Me.SalidasToolStripMenuItem.Name = "SalidasToolStripMenuItem"
        Me.SalidasToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SalidasToolStripMenuItem.Text = "Salidas"
        'SalidaDeDesechoToolStripMenuItem
        Me.SalidaDeDesechoToolStripMenuItem.Name = "SalidaDeDesechoToolStripMenuItem"
        Me.SalidaDeDesechoToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.SalidaDeDesechoToolStripMenuItem.Text = "Salida de Desecho"
        'SalidaDeReprocesoToolStripMenuItem1
        Me.SalidaDeReprocesoToolStripMenuItem1.Name = "SalidaDeReprocesoToolStripMenuItem1"
        Me.SalidaDeReprocesoToolStripMenuItem1.Size = New System.Drawing.Size(214, 22)
        Me.SalidaDeReprocesoToolStripMenuItem1.Text = "Salida de Piezas Sobrantes"
        Me.SalidaDeReprocesoToolStripMenuItem1.Visible = False
        'SalidaDeReprocesosToolStripMenuItem
        Me.SalidaDeReprocesosToolStripMenuItem.Name = "SalidaDeReprocesosToolStripMenuItem"
        Me.SalidaDeReprocesosToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.SalidaDeReprocesosToolStripMenuItem.Text = "Salida de Reprocesos"
        'SalidaDePulpa100ToolStripMenuItem
        Me.SalidaDePulpa100ToolStripMenuItem.Name = "SalidaDePulpa100ToolStripMenuItem"
        Me.SalidaDePulpa100ToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.SalidaDePulpa100ToolStripMenuItem.Text = "Salida de Pulpa 100%"
        'TraspasosToolStripMenuItem
        Me.TraspasosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReprocesosToolStripMenuItem1, Me.Reproceso2ToolStripMenuItem, Me.Pulpa100ToolStripMenuItem, Me.PiezasSobrantesToolStripMenuItem})
        Me.TraspasosToolStripMenuItem.Name = "TraspasosToolStripMenuItem"
        Me.TraspasosToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.TraspasosToolStripMenuItem.Text = "Traspasos"
        'ReprocesosToolStripMenuItem1
        Me.ReprocesosToolStripMenuItem1.Name = "ReprocesosToolStripMenuItem1"
        Me.ReprocesosToolStripMenuItem1.Size = New System.Drawing.Size(163, 22)
        Me.ReprocesosToolStripMenuItem1.Text = "Reproceso 1"
        'Reproceso2ToolStripMenuItem
        Me.Reproceso2ToolStripMenuItem.Name = "Reproceso2ToolStripMenuItem"
        Me.Reproceso2ToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.Reproceso2ToolStripMenuItem.Text = "Reproceso 2"
        'Pulpa100ToolStripMenuItem
        Me.Pulpa100ToolStripMenuItem.Name = "Pulpa100ToolStripMenuItem"
        Me.Pulpa100ToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.Pulpa100ToolStripMenuItem.Text = "Pulpa 100%"
        'PiezasSobrantesToolStripMenuItem
        Me.PiezasSobrantesToolStripMenuItem.Name = "PiezasSobrantesToolStripMenuItem"
        Me.PiezasSobrantesToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.PiezasSobrantesToolStripMenuItem.Text = "Piezas Sobrantes"
        Me.PiezasSobrantesToolStripMenuItem.Visible = False
        'ManfiestosToolStripMenuItem
        Me.ManfiestosToolStripMenuItem.Name = "ManfiestosToolStripMenuItem"
        Me.ManfiestosToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ManfiestosToolStripMenuItem.Text = "Manfiestos"
        'BúsquedaToolStripMenuItem
        Me.BúsquedaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalidasYTraspasosToolStripMenuItem})
        Me.BúsquedaToolStripMenuItem.Name = "BúsquedaToolStripMenuItem"
        Me.BúsquedaToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.BúsquedaToolStripMenuItem.Text = "Búsqueda"
        'SalidasYTraspasosToolStripMenuItem
        Me.SalidasYTraspasosToolStripMenuItem.Name = "SalidasYTraspasosToolStripMenuItem"
        Me.SalidasYTraspasosToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.SalidasYTraspasosToolStripMenuItem.Text = "Salidas y Traspasos"
        'Configuracion
        Me.Configuracion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuUsuarios, Me.MnuPerfiles, Me.MnuProgramas, Me.RendimientosToolStripMenuItem})
        Me.Configuracion.ForeColor = System.Drawing.Color.White
        Me.Configuracion.Name = "Configuracion"
        Me.Configuracion.Size = New System.Drawing.Size(94, 20)
        Me.Configuracion.Text = "Configuración"
        'MnuUsuarios
        Me.MnuUsuarios.Name = "MnuUsuarios"
        Me.MnuUsuarios.Size = New System.Drawing.Size(218, 22)
        Me.MnuUsuarios.Text = "Usuarios"
        'MnuPerfiles
        Me.MnuPerfiles.Name = "MnuPerfiles"
        Me.MnuPerfiles.Size = New System.Drawing.Size(218, 22)
        Me.MnuPerfiles.Text = "Perfiles"
        'MnuProgramas
        Me.MnuProgramas.Name = "MnuProgramas"
        Me.MnuProgramas.Size = New System.Drawing.Size(218, 22)
        Me.MnuProgramas.Text = "Programas y Caracteristicas"
        'RendimientosToolStripMenuItem
        Me.RendimientosToolStripMenuItem.Name = "RendimientosToolStripMenuItem"
        Me.RendimientosToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.RendimientosToolStripMenuItem.Text = "Rendimientos"
        'Reportes
        Me.Reportes.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.RendimientosToolStripMenuItem1, Me.InventariosToolStripMenuItem, Me.TrazabilidadToolStripMenuItem, Me.ManifiestosToolStripMenuItem, Me.ToolStripSeparator8, Me.CatalogosToolStripMenuItem, Me.TrazabilidadToolStripMenuItem1, Me.ControlDeCalidadToolStripMenuItem})
        Me.Reportes.ForeColor = System.Drawing.Color.White
        Me.Reportes.Name = "Reportes"
        Me.Reportes.Size = New System.Drawing.Size(65, 20)
        Me.Reportes.Text = "Reportes"
        'ToolStripMenuItem5
        Me.ToolStripMenuItem5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecepcionYLavadoDeFrutaExcelToolStripMenuItem, Me.TicketDePesadaToolStripMenuItem, Me.ReporteDeInventarioDeMaduraciónToolStripMenuItem})
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItem5.Text = "Recepcion y Lavado Fruta"
        'RecepcionYLavadoDeFrutaExcelToolStripMenuItem
        Me.RecepcionYLavadoDeFrutaExcelToolStripMenuItem.Name = "RecepcionYLavadoDeFrutaExcelToolStripMenuItem"
        Me.RecepcionYLavadoDeFrutaExcelToolStripMenuItem.Size = New System.Drawing.Size(331, 22)
        Me.RecepcionYLavadoDeFrutaExcelToolStripMenuItem.Text = "VFF-LMF-REG-002 - Recepción y lavado de fruta"
        'TicketDePesadaToolStripMenuItem
        Me.TicketDePesadaToolStripMenuItem.Name = "TicketDePesadaToolStripMenuItem"
        Me.TicketDePesadaToolStripMenuItem.Size = New System.Drawing.Size(331, 22)
        Me.TicketDePesadaToolStripMenuItem.Text = "Ticket de Pesada"
        'ReporteDeInventarioDeMaduraciónToolStripMenuItem
        Me.ReporteDeInventarioDeMaduraciónToolStripMenuItem.Name = "ReporteDeInventarioDeMaduraciónToolStripMenuItem"
        Me.ReporteDeInventarioDeMaduraciónToolStripMenuItem.Size = New System.Drawing.Size(331, 22)
        Me.ReporteDeInventarioDeMaduraciónToolStripMenuItem.Text = "Reporte de Inventario de Maduración"
        'ToolStripMenuItem6
        Me.ToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegistroFrutaMaduraUtilizadaToolStripMenuItem, Me.ReemimprimirPapeletasDeIdentificaciónToolStripMenuItem})
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItem6.Text = "Destupado"
        'RegistroFrutaMaduraUtilizadaToolStripMenuItem
        Me.RegistroFrutaMaduraUtilizadaToolStripMenuItem.Name = "RegistroFrutaMaduraUtilizadaToolStripMenuItem"
        Me.RegistroFrutaMaduraUtilizadaToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.RegistroFrutaMaduraUtilizadaToolStripMenuItem.Text = "VFF-PRO-REG-002 - Registro Fruta Madura Utilizada"
        'ReemimprimirPapeletasDeIdentificaciónToolStripMenuItem
        Me.ReemimprimirPapeletasDeIdentificaciónToolStripMenuItem.Name = "ReemimprimirPapeletasDeIdentificaciónToolStripMenuItem"
        Me.ReemimprimirPapeletasDeIdentificaciónToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.ReemimprimirPapeletasDeIdentificaciónToolStripMenuItem.Text = "Reemimprimir papeletas de Identificación"
        'RendimientosToolStripMenuItem1
        Me.RendimientosToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReporteDeIngredientesToolStripMenuItem, Me.RegistroConsumoDeIngredientesToolStripMenuItem, Me.ConsumoInternoDeIngredientesToolStripMenuItem, Me.ToolStripSeparator11, Me.ReporteLlenadoMezcladorasToolStripMenuItem, Me.ReporteProductoEnvasadoToolStripMenuItem, Me.ToolStripSeparator12, Me.ReporteReprocesoAgregadoToolStripMenuItem, Me.ReporteAdicionDeReproceso2ToolStripMenuItem, Me.ReporteDeProductoEnReprocesoToolStripMenuItem, Me.ToolStripSeparator14, Me.ReporteDeIngredientesUtilizadosAUnaFechaToolStripMenuItem, Me.ReporteDeIngredientesYMaterialesPorDiaToolStripMenuItem, Me.ReporteSalidaDeIngredientesYMaterialesToolStripMenuItem, Me.ToolStripSeparator16, Me.ReporteDeCapturaDeInformacionToolStripMenuItem, Me.Almacén2ControladoToolStripMenuItem, Me.AguacateToolStripMenuItem, Me.RequerimientoDeFrutaToolStripMenuItem})
        Me.RendimientosToolStripMenuItem1.Name = "RendimientosToolStripMenuItem1"
        Me.RendimientosToolStripMenuItem1.Size = New System.Drawing.Size(209, 22)
        Me.RendimientosToolStripMenuItem1.Text = "Produccion"
        'ReporteDeIngredientesToolStripMenuItem
        Me.ReporteDeIngredientesToolStripMenuItem.Name = "ReporteDeIngredientesToolStripMenuItem"
        Me.ReporteDeIngredientesToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.ReporteDeIngredientesToolStripMenuItem.Text = "VFF-PRO-REG-019 - Preparación de Ingredientes"
        'RegistroConsumoDeIngredientesToolStripMenuItem
        Me.RegistroConsumoDeIngredientesToolStripMenuItem.Name = "RegistroConsumoDeIngredientesToolStripMenuItem"
        Me.RegistroConsumoDeIngredientesToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.RegistroConsumoDeIngredientesToolStripMenuItem.Text = "VFF-PRO-REG-012 - Consumo de Ingredientes"
        'ConsumoInternoDeIngredientesToolStripMenuItem
        Me.ConsumoInternoDeIngredientesToolStripMenuItem.Name = "ConsumoInternoDeIngredientesToolStripMenuItem"
        Me.ConsumoInternoDeIngredientesToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.ConsumoInternoDeIngredientesToolStripMenuItem.Text = "VFF-PRO-REG-013 - Consumo Interno de Ingredientes"
        'ToolStripSeparator11
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(358, 6)
        'ReporteLlenadoMezcladorasToolStripMenuItem
        Me.ReporteLlenadoMezcladorasToolStripMenuItem.Name = "ReporteLlenadoMezcladorasToolStripMenuItem"
        Me.ReporteLlenadoMezcladorasToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.ReporteLlenadoMezcladorasToolStripMenuItem.Text = "VFF-PRO-REG-005 - Llenado de Mezcladoras"
        'ReporteProductoEnvasadoToolStripMenuItem
        Me.ReporteProductoEnvasadoToolStripMenuItem.Name = "ReporteProductoEnvasadoToolStripMenuItem"
        Me.ReporteProductoEnvasadoToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.ReporteProductoEnvasadoToolStripMenuItem.Text = "VFF-PRO-REG-006 - Producto Envasado"
        'ToolStripSeparator12
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(358, 6)
        'ReporteReprocesoAgregadoToolStripMenuItem
        Me.ReporteReprocesoAgregadoToolStripMenuItem.Name = "ReporteReprocesoAgregadoToolStripMenuItem"
        Me.ReporteReprocesoAgregadoToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.ReporteReprocesoAgregadoToolStripMenuItem.Text = "VFF-PRO-REG-003 - Adición de Reproceso 1"
        'ReporteAdicionDeReproceso2ToolStripMenuItem
        Me.ReporteAdicionDeReproceso2ToolStripMenuItem.Name = "ReporteAdicionDeReproceso2ToolStripMenuItem"
        Me.ReporteAdicionDeReproceso2ToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.ReporteAdicionDeReproceso2ToolStripMenuItem.Text = "VFF-PRO-REG-004 - Adicion de Reproceso 2"
        'ReporteDeProductoEnReprocesoToolStripMenuItem
        Me.ReporteDeProductoEnReprocesoToolStripMenuItem.Name = "ReporteDeProductoEnReprocesoToolStripMenuItem"
        Me.ReporteDeProductoEnReprocesoToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.ReporteDeProductoEnReprocesoToolStripMenuItem.Text = "VFF-PRO-REG-016 - Reproceso Enviado a Cámaras"
        'ToolStripSeparator14
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(358, 6)
        'ReporteDeIngredientesUtilizadosAUnaFechaToolStripMenuItem
        Me.ReporteDeIngredientesUtilizadosAUnaFechaToolStripMenuItem.Name = "ReporteDeIngredientesUtilizadosAUnaFechaToolStripMenuItem"
        Me.ReporteDeIngredientesUtilizadosAUnaFechaToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.ReporteDeIngredientesUtilizadosAUnaFechaToolStripMenuItem.Text = "Reporte de Ingredientes Utilizados a una Fecha"
        'ReporteDeIngredientesYMaterialesPorDiaToolStripMenuItem
        Me.ReporteDeIngredientesYMaterialesPorDiaToolStripMenuItem.Name = "ReporteDeIngredientesYMaterialesPorDiaToolStripMenuItem"
        Me.ReporteDeIngredientesYMaterialesPorDiaToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.ReporteDeIngredientesYMaterialesPorDiaToolStripMenuItem.Text = "Reporte de Ingredientes y Materiales por Dia"
        'ReporteSalidaDeIngredientesYMaterialesToolStripMenuItem
        Me.ReporteSalidaDeIngredientesYMaterialesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DesechoToolStripMenuItem, Me.MermaToolStripMenuItem, Me.IDToolStripMenuItem, Me.DevolucionesToolStripMenuItem})
        Me.ReporteSalidaDeIngredientesYMaterialesToolStripMenuItem.Name = "ReporteSalidaDeIngredientesYMaterialesToolStripMenuItem"
        Me.ReporteSalidaDeIngredientesYMaterialesToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.ReporteSalidaDeIngredientesYMaterialesToolStripMenuItem.Text = "Reporte Salida de Ingredientes y Materiales"
        'DesechoToolStripMenuItem
        Me.DesechoToolStripMenuItem.Name = "DesechoToolStripMenuItem"
        Me.DesechoToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.DesechoToolStripMenuItem.Text = "Desecho"
        'MermaToolStripMenuItem
        Me.MermaToolStripMenuItem.Name = "MermaToolStripMenuItem"
        Me.MermaToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.MermaToolStripMenuItem.Text = "Merma"
        'IDToolStripMenuItem
        Me.IDToolStripMenuItem.Name = "IDToolStripMenuItem"
        Me.IDToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.IDToolStripMenuItem.Text = "I+D"
        'DevolucionesToolStripMenuItem
        Me.DevolucionesToolStripMenuItem.Name = "DevolucionesToolStripMenuItem"
        Me.DevolucionesToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.DevolucionesToolStripMenuItem.Text = "Devoluciones"
        'ToolStripSeparator16
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(358, 6)
        'ReporteDeCapturaDeInformacionToolStripMenuItem
        Me.ReporteDeCapturaDeInformacionToolStripMenuItem.Name = "ReporteDeCapturaDeInformacionToolStripMenuItem"
        Me.ReporteDeCapturaDeInformacionToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.ReporteDeCapturaDeInformacionToolStripMenuItem.Text = "Reporte de captura de información"
        'Almacén2ControladoToolStripMenuItem
        Me.Almacén2ControladoToolStripMenuItem.Name = "Almacén2ControladoToolStripMenuItem"
        Me.Almacén2ControladoToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.Almacén2ControladoToolStripMenuItem.Text = "Almacén 2 Controlado"
        Me.AguacateToolStripMenuItem.Name = "AguacateToolStripMenuItem"
        Me.AguacateToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.AguacateToolStripMenuItem.Text = "Aguacate"
        'RequerimientoDeFrutaToolStripMenuItem
        Me.RequerimientoDeFrutaToolStripMenuItem.Name = "RequerimientoDeFrutaToolStripMenuItem"
        Me.RequerimientoDeFrutaToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.RequerimientoDeFrutaToolStripMenuItem.Text = "Requerimiento de Fruta"
        'InventariosToolStripMenuItem
        Me.InventariosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InventarioActualPorLotesGeneralToolStripMenuItem, Me.InventarioActualToolStripMenuItem, Me.InventarioActualPorLoteYSacoToolStripMenuItem, Me.KardexDeMovimientosToolStripMenuItem, Me.ToolStripSeparator13, Me.MaduracionToolStripMenuItem, Me.DevolucionesToolStripMenuItem1})
        Me.InventariosToolStripMenuItem.Name = "InventariosToolStripMenuItem"
        Me.InventariosToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.InventariosToolStripMenuItem.Text = "Inventarios"
        'InventarioActualPorLotesGeneralToolStripMenuItem
        Me.InventarioActualPorLotesGeneralToolStripMenuItem.Name = "InventarioActualPorLotesGeneralToolStripMenuItem"
        Me.InventarioActualPorLotesGeneralToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.InventarioActualPorLotesGeneralToolStripMenuItem.Text = "Inventario Actual por Producto"
        'InventarioActualToolStripMenuItem
        Me.InventarioActualToolStripMenuItem.Name = "InventarioActualToolStripMenuItem"
        Me.InventarioActualToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.InventarioActualToolStripMenuItem.Text = "Inventario Actual por Lote"
        'InventarioActualPorLoteYSacoToolStripMenuItem
        Me.InventarioActualPorLoteYSacoToolStripMenuItem.Name = "InventarioActualPorLoteYSacoToolStripMenuItem"
        Me.InventarioActualPorLoteYSacoToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.InventarioActualPorLoteYSacoToolStripMenuItem.Text = "Inventario Actual por Lote y Saco"
        'KardexDeMovimientosToolStripMenuItem
        Me.KardexDeMovimientosToolStripMenuItem.Name = "KardexDeMovimientosToolStripMenuItem"
        Me.KardexDeMovimientosToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.KardexDeMovimientosToolStripMenuItem.Text = "Kardex de Movimientos"
        'ToolStripSeparator13
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(247, 6)
        'MaduracionToolStripMenuItem
        Me.MaduracionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InventarioEnMaduraciónToolStripMenuItem})
        Me.MaduracionToolStripMenuItem.Name = "MaduracionToolStripMenuItem"
        Me.MaduracionToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.MaduracionToolStripMenuItem.Text = "Maduracion"
        'InventarioEnMaduraciónToolStripMenuItem
        Me.InventarioEnMaduraciónToolStripMenuItem.Name = "InventarioEnMaduraciónToolStripMenuItem"
        Me.InventarioEnMaduraciónToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.InventarioEnMaduraciónToolStripMenuItem.Text = "Inventario en Maduración"
        'DevolucionesToolStripMenuItem1
        Me.DevolucionesToolStripMenuItem1.Name = "DevolucionesToolStripMenuItem1"
        Me.DevolucionesToolStripMenuItem1.Size = New System.Drawing.Size(250, 22)
        Me.DevolucionesToolStripMenuItem1.Text = "Devoluciones"
        'TrazabilidadToolStripMenuItem
        Me.TrazabilidadToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReporteDeRecepciónDePiezasEnvasadasToolStripMenuItem, Me.ReporteDeProductoIngresadoAIQFToolStripMenuItem, Me.ReporteDeEmpaqueSecundarioToolStripMenuItem, Me.ReporteDeEmpacadoToolStripMenuItem, Me.ReporteDeReprocesoToolStripMenuItem, Me.ReporteDeSalidaDeProductoToolStripMenuItem, Me.ToolStripSeparator15, Me.ReportePiezasEnPTToolStripMenuItem, Me.ReporteDeProductoEnCamarasDeMaduraciónToolStripMenuItem, Me.DisposiciónDeProductoToolStripMenuItem, Me.ReporteEmpaqueSecundarioYPaletizadoToolStripMenuItem})
        Me.TrazabilidadToolStripMenuItem.Name = "TrazabilidadToolStripMenuItem"
        Me.TrazabilidadToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.TrazabilidadToolStripMenuItem.Text = "Producto Terminado"
        'ReporteDeRecepciónDePiezasEnvasadasToolStripMenuItem
        Me.ReporteDeRecepciónDePiezasEnvasadasToolStripMenuItem.Name = "ReporteDeRecepciónDePiezasEnvasadasToolStripMenuItem"
        Me.ReporteDeRecepciónDePiezasEnvasadasToolStripMenuItem.Size = New System.Drawing.Size(418, 22)
        Me.ReporteDeRecepciónDePiezasEnvasadasToolStripMenuItem.Text = "400 - Recepción de Piezas Envasadas"
        'ReporteDeProductoIngresadoAIQFToolStripMenuItem
        Me.ReporteDeProductoIngresadoAIQFToolStripMenuItem.Name = "ReporteDeProductoIngresadoAIQFToolStripMenuItem"
        Me.ReporteDeProductoIngresadoAIQFToolStripMenuItem.Size = New System.Drawing.Size(418, 22)
        Me.ReporteDeProductoIngresadoAIQFToolStripMenuItem.Text = "401 - Registro de Producto Ingresado a IQF"
        'ReporteDeEmpaqueSecundarioToolStripMenuItem
        Me.ReporteDeEmpaqueSecundarioToolStripMenuItem.Name = "ReporteDeEmpaqueSecundarioToolStripMenuItem"
        Me.ReporteDeEmpaqueSecundarioToolStripMenuItem.Size = New System.Drawing.Size(418, 22)
        Me.ReporteDeEmpaqueSecundarioToolStripMenuItem.Text = "VFF-PRT-REG-008 - Registro de Empaque Secundario"
        'ReporteDeEmpacadoToolStripMenuItem
        Me.ReporteDeEmpacadoToolStripMenuItem.Name = "ReporteDeEmpacadoToolStripMenuItem"
        Me.ReporteDeEmpacadoToolStripMenuItem.Size = New System.Drawing.Size(418, 22)
        Me.ReporteDeEmpacadoToolStripMenuItem.Text = "VFF-PRT-REG-005 - Empacado"
        'ReporteDeReprocesoToolStripMenuItem
        Me.ReporteDeReprocesoToolStripMenuItem.Name = "ReporteDeReprocesoToolStripMenuItem"
        Me.ReporteDeReprocesoToolStripMenuItem.Size = New System.Drawing.Size(418, 22)
        Me.ReporteDeReprocesoToolStripMenuItem.Text = "VFF-PRT-REG-009 - Registro de Reproceso Enviado a Producción"
        'ReporteDeSalidaDeProductoToolStripMenuItem
        Me.ReporteDeSalidaDeProductoToolStripMenuItem.Name = "ReporteDeSalidaDeProductoToolStripMenuItem"
        Me.ReporteDeSalidaDeProductoToolStripMenuItem.Size = New System.Drawing.Size(418, 22)
        Me.ReporteDeSalidaDeProductoToolStripMenuItem.Text = "VFF-PRT-REG-011 - Registro de Salida de Producto"
        'ToolStripSeparator15
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(415, 6)
        'ReportePiezasEnPTToolStripMenuItem
        Me.ReportePiezasEnPTToolStripMenuItem.Name = "ReportePiezasEnPTToolStripMenuItem"
        Me.ReportePiezasEnPTToolStripMenuItem.Size = New System.Drawing.Size(418, 22)
        Me.ReportePiezasEnPTToolStripMenuItem.Text = "Reporte de Ing. y Mat por dia de Producción"
        'ReporteDeProductoEnCamarasDeMaduraciónToolStripMenuItem
        Me.ReporteDeProductoEnCamarasDeMaduraciónToolStripMenuItem.Name = "ReporteDeProductoEnCamarasDeMaduraciónToolStripMenuItem"
        Me.ReporteDeProductoEnCamarasDeMaduraciónToolStripMenuItem.Size = New System.Drawing.Size(418, 22)
        Me.ReporteDeProductoEnCamarasDeMaduraciónToolStripMenuItem.Text = "Reporte de Producto en Camaras de Conservación"
        'DisposiciónDeProductoToolStripMenuItem
        Me.DisposiciónDeProductoToolStripMenuItem.Name = "DisposiciónDeProductoToolStripMenuItem"
        Me.DisposiciónDeProductoToolStripMenuItem.Size = New System.Drawing.Size(418, 22)
        Me.DisposiciónDeProductoToolStripMenuItem.Text = "VFF-SAN-REG-020 - Disposición de Producto"
        'ReporteEmpaqueSecundarioYPaletizadoToolStripMenuItem
        Me.ReporteEmpaqueSecundarioYPaletizadoToolStripMenuItem.Name = "ReporteEmpaqueSecundarioYPaletizadoToolStripMenuItem"
        Me.ReporteEmpaqueSecundarioYPaletizadoToolStripMenuItem.Size = New System.Drawing.Size(418, 22)
        Me.ReporteEmpaqueSecundarioYPaletizadoToolStripMenuItem.Text = "Reporte Empaque Secundario y Paletizado"
        'ManifiestosToolStripMenuItem
        Me.ManifiestosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalidaPorManifiestoToolStripMenuItem, Me.ReporteDeFacturaciónToolStripMenuItem, Me.ListaDeEmpaqueToolStripMenuItem, Me.ToolStripSeparator10, Me.ReporteDeIngredientesYMaterialesUtilizadosToolStripMenuItem, Me.ReporteDeIngredientesYMaterialesUtilizadosCalidadToolStripMenuItem, Me.ReporteDeIngredientesYMaterialesUtilizadosReprocesosToolStripMenuItem, Me.ReporteDeIngredientesYMaterialesUtilizadosSalidasToolStripMenuItem, Me.ToolStripSeparator7, Me.ReporteDeAjusteDeIngredientesEnMezcladorasProducciónToolStripMenuItem})
        Me.ManifiestosToolStripMenuItem.Name = "ManifiestosToolStripMenuItem"
        Me.ManifiestosToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ManifiestosToolStripMenuItem.Text = "Manifiestos"
        'SalidaPorManifiestoToolStripMenuItem
        Me.SalidaPorManifiestoToolStripMenuItem.Name = "SalidaPorManifiestoToolStripMenuItem"
        Me.SalidaPorManifiestoToolStripMenuItem.Size = New System.Drawing.Size(402, 22)
        Me.SalidaPorManifiestoToolStripMenuItem.Text = "VFF-PRT-REG-013 - Manifiesto de Embarque"
        'ReporteDeFacturaciónToolStripMenuItem
        Me.ReporteDeFacturaciónToolStripMenuItem.Name = "ReporteDeFacturaciónToolStripMenuItem"
        Me.ReporteDeFacturaciónToolStripMenuItem.Size = New System.Drawing.Size(402, 22)
        Me.ReporteDeFacturaciónToolStripMenuItem.Text = "VFF-PRT-REG-012 - Reporte de Facturación"
        'ListaDeEmpaqueToolStripMenuItem
        Me.ListaDeEmpaqueToolStripMenuItem.Name = "ListaDeEmpaqueToolStripMenuItem"
        Me.ListaDeEmpaqueToolStripMenuItem.Size = New System.Drawing.Size(402, 22)
        Me.ListaDeEmpaqueToolStripMenuItem.Text = "VFF-PRT-REG-014 - Lista de Empaque"
        'ToolStripSeparator10
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(399, 6)
        'ReporteDeIngredientesYMaterialesUtilizadosToolStripMenuItem
        Me.ReporteDeIngredientesYMaterialesUtilizadosToolStripMenuItem.Name = "ReporteDeIngredientesYMaterialesUtilizadosToolStripMenuItem"
        Me.ReporteDeIngredientesYMaterialesUtilizadosToolStripMenuItem.Size = New System.Drawing.Size(402, 22)
        Me.ReporteDeIngredientesYMaterialesUtilizadosToolStripMenuItem.Text = "Reporte de Ingredientes  y Materiales Utilizados"
        'ReporteDeIngredientesYMaterialesUtilizadosCalidadToolStripMenuItem
        Me.ReporteDeIngredientesYMaterialesUtilizadosCalidadToolStripMenuItem.Name = "ReporteDeIngredientesYMaterialesUtilizadosCalidadToolStripMenuItem"
        Me.ReporteDeIngredientesYMaterialesUtilizadosCalidadToolStripMenuItem.Size = New System.Drawing.Size(402, 22)
        Me.ReporteDeIngredientesYMaterialesUtilizadosCalidadToolStripMenuItem.Text = "Reporte de Ingredientes  y Materiales Utilizados (Muestras)"
        'ReporteDeIngredientesYMaterialesUtilizadosReprocesosToolStripMenuItem
        Me.ReporteDeIngredientesYMaterialesUtilizadosReprocesosToolStripMenuItem.Name = "ReporteDeIngredientesYMaterialesUtilizadosReprocesosToolStripMenuItem"
        Me.ReporteDeIngredientesYMaterialesUtilizadosReprocesosToolStripMenuItem.Size = New System.Drawing.Size(402, 22)
        Me.ReporteDeIngredientesYMaterialesUtilizadosReprocesosToolStripMenuItem.Text = "Reporte de Ingredientes y Materiales Utilizados (Reprocesos)"
        'ReporteDeIngredientesYMaterialesUtilizadosSalidasToolStripMenuItem
        Me.ReporteDeIngredientesYMaterialesUtilizadosSalidasToolStripMenuItem.Name = "ReporteDeIngredientesYMaterialesUtilizadosSalidasToolStripMenuItem"
        Me.ReporteDeIngredientesYMaterialesUtilizadosSalidasToolStripMenuItem.Size = New System.Drawing.Size(402, 22)
        Me.ReporteDeIngredientesYMaterialesUtilizadosSalidasToolStripMenuItem.Text = "Reporte de Ingredientes y Materiales Utilizados (Salidas)"
        'ToolStripSeparator7
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(399, 6)
        'ReporteDeAjusteDeIngredientesEnMezcladorasProducciónToolStripMenuItem
        Me.ReporteDeAjusteDeIngredientesEnMezcladorasProducciónToolStripMenuItem.Name = "ReporteDeAjusteDeIngredientesEnMezcladorasProducciónToolStripMenuItem"
        Me.ReporteDeAjusteDeIngredientesEnMezcladorasProducciónToolStripMenuItem.Size = New System.Drawing.Size(402, 22)
        Me.ReporteDeAjusteDeIngredientesEnMezcladorasProducciónToolStripMenuItem.Text = "Reporte de Ajuste de Ingredientes en Mezcladoras Producción"
        'ToolStripSeparator8
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(206, 6)
        'CatalogosToolStripMenuItem
        Me.CatalogosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PresentacionesToolStripMenuItem, Me.FormulasToolStripMenuItem})
        Me.CatalogosToolStripMenuItem.Name = "CatalogosToolStripMenuItem"
        Me.CatalogosToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.CatalogosToolStripMenuItem.Text = "Catalogos"
        'PresentacionesToolStripMenuItem
        Me.PresentacionesToolStripMenuItem.Name = "PresentacionesToolStripMenuItem"
        Me.PresentacionesToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.PresentacionesToolStripMenuItem.Text = "Presentaciones"
        'FormulasToolStripMenuItem
        Me.FormulasToolStripMenuItem.Name = "FormulasToolStripMenuItem"
        Me.FormulasToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.FormulasToolStripMenuItem.Text = "Formulas"
        'TrazabilidadToolStripMenuItem1
        Me.TrazabilidadToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PorIngredienteToolStripMenuItem, Me.PorBatchToolStripMenuItem})
        Me.TrazabilidadToolStripMenuItem1.Name = "TrazabilidadToolStripMenuItem1"
        Me.TrazabilidadToolStripMenuItem1.Size = New System.Drawing.Size(209, 22)
        Me.TrazabilidadToolStripMenuItem1.Text = "Trazabilidad"
        'PorIngredienteToolStripMenuItem
        Me.PorIngredienteToolStripMenuItem.Name = "PorIngredienteToolStripMenuItem"
        Me.PorIngredienteToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.PorIngredienteToolStripMenuItem.Text = "Por Ingrediente"
        Me.PorBatchToolStripMenuItem.Name = "PorBatchToolStripMenuItem"
        Me.PorBatchToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.PorBatchToolStripMenuItem.Text = "Por Batch"
        'ControlDeCalidadToolStripMenuItem
        Me.ControlDeCalidadToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisposiciónDeProductoToolStripMenuItem1, Me.ReporteMuestrasRetenciónToolStripMenuItem})
        Me.ControlDeCalidadToolStripMenuItem.Name = "ControlDeCalidadToolStripMenuItem"
        Me.ControlDeCalidadToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ControlDeCalidadToolStripMenuItem.Text = "Control de Calidad"
        'DisposiciónDeProductoToolStripMenuItem1
        Me.DisposiciónDeProductoToolStripMenuItem1.Name = "DisposiciónDeProductoToolStripMenuItem1"
        Me.DisposiciónDeProductoToolStripMenuItem1.Size = New System.Drawing.Size(204, 22)
        Me.DisposiciónDeProductoToolStripMenuItem1.Text = "Disposición de Producto"
        Me.ReporteMuestrasRetenciónToolStripMenuItem.Name = "ReporteMuestrasRetenciónToolStripMenuItem"
        Me.ReporteMuestrasRetenciónToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.ReporteMuestrasRetenciónToolStripMenuItem.Text = "Reporte Muestras Retención"
        'Ayuda
        Me.Ayuda.ForeColor = System.Drawing.Color.White
        Me.Ayuda.Name = "Ayuda"
        Me.Ayuda.Size = New System.Drawing.Size(53, 20)
        Me.Ayuda.Text = "Ayuda"
        'StatusStrip1
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.StatusStrip1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 730)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1299, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        'ToolStripDropDownButton1
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuCambiar, Me.MnuApagar})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(29, 20)
        Me.ToolStripDropDownButton1.Text = "ToolStripDropDownButton1"
        'MnuCambiar
        Me.MnuCambiar.Image = CType(resources.GetObject("MnuCambiar.Image"), System.Drawing.Image)
        Me.MnuCambiar.Name = "MnuCambiar"
        Me.MnuCambiar.Size = New System.Drawing.Size(177, 22)
        Me.MnuCambiar.Text = "Cambiar de Usuario"
        'MnuApagar
        Me.MnuApagar.Image = CType(resources.GetObject("MnuApagar.Image"), System.Drawing.Image)
        Me.MnuApagar.Name = "MnuApagar"
        Me.MnuApagar.Size = New System.Drawing.Size(177, 22)
        Me.MnuApagar.Text = "Apagar"
        'ToolStripStatusLabel1
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(143, 17)
        Me.ToolStripStatusLabel1.Text = "Usuario: Administrador"
        'ToolStripStatusLabel2
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(36, 17)
        Me.ToolStripStatusLabel2.Text = "BDD:"
        'ToolStripStatusLabel3
        Me.ToolStripStatusLabel3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(1076, 17)
        Me.ToolStripStatusLabel3.Spring = True
        Me.ToolStripStatusLabel3.Text = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Panel1
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel1.Controls.Add(Me.BtnFrmComprasComercial)
        Me.Panel1.Controls.Add(Me.Button7)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.BtnManifiesto2)
        Me.Panel1.Controls.Add(Me.PictureBox35)
        Me.Panel1.Controls.Add(Me.BtnSalir)
        Me.Panel1.Controls.Add(Me.BtnAyuda)
        Me.Panel1.Controls.Add(Me.BtnProgramas)
        Me.Panel1.Controls.Add(Me.BtnPerfiles)
        Me.Panel1.Controls.Add(Me.BtnAgregarUsuario)
        Me.Panel1.Controls.Add(Me.BtnBatch)
        Me.Panel1.Controls.Add(Me.BntRecibaFruta)
        Me.Panel1.Controls.Add(Me.BtnTraspasos)
        Me.Panel1.Controls.Add(Me.BtnSalidas)
        Me.Panel1.Controls.Add(Me.BtnEntradas)
        Me.Panel1.Controls.Add(Me.BtnPedidos)
        Me.Panel1.Controls.Add(Me.ShapeContainer1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1299, 64)
        Me.Panel1.TabIndex = 2
        'BtnFrmComprasComercial
        Me.BtnFrmComprasComercial.BackColor = System.Drawing.Color.Transparent
        Me.BtnFrmComprasComercial.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnFrmComprasComercial.FlatAppearance.BorderSize = 0
        Me.BtnFrmComprasComercial.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnFrmComprasComercial.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnFrmComprasComercial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnFrmComprasComercial.Image = CType(resources.GetObject("BtnFrmComprasComercial.Image"), System.Drawing.Image)
        Me.BtnFrmComprasComercial.Location = New System.Drawing.Point(90, 6)
        Me.BtnFrmComprasComercial.Name = "BtnFrmComprasComercial"
        Me.BtnFrmComprasComercial.Size = New System.Drawing.Size(60, 50)
        Me.BtnFrmComprasComercial.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.BtnFrmComprasComercial, "Entradas")
        Me.BtnFrmComprasComercial.UseVisualStyleBackColor = False
        'Button7
        Me.Button7.BackColor = System.Drawing.Color.Transparent
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button7.FlatAppearance.BorderSize = 0
        Me.Button7.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.Button7.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(430, 5)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(60, 50)
        Me.Button7.TabIndex = 35
        Me.ToolTip1.SetToolTip(Me.Button7, "Destupado")
        Me.Button7.UseVisualStyleBackColor = False
        'Button2
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.Button2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(580, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(60, 50)
        Me.Button2.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.Button2, "Empacado")
        Me.Button2.UseVisualStyleBackColor = False
        'BtnManifiesto2
        Me.BtnManifiesto2.BackColor = System.Drawing.Color.Transparent
        Me.BtnManifiesto2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnManifiesto2.FlatAppearance.BorderSize = 0
        Me.BtnManifiesto2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnManifiesto2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnManifiesto2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnManifiesto2.Image = CType(resources.GetObject("BtnManifiesto2.Image"), System.Drawing.Image)
        Me.BtnManifiesto2.Location = New System.Drawing.Point(640, 5)
        Me.BtnManifiesto2.Name = "BtnManifiesto2"
        Me.BtnManifiesto2.Size = New System.Drawing.Size(60, 50)
        Me.BtnManifiesto2.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.BtnManifiesto2, "Manifiestos")
        Me.BtnManifiesto2.UseVisualStyleBackColor = False
        'PictureBox35
        Me.PictureBox35.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox35.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox35.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox35.Image = CType(resources.GetObject("PictureBox35.Image"), System.Drawing.Image)
        Me.PictureBox35.Location = New System.Drawing.Point(1060, 3)
        Me.PictureBox35.Name = "PictureBox35"
        Me.PictureBox35.Size = New System.Drawing.Size(239, 61)
        Me.PictureBox35.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox35.TabIndex = 24
        Me.PictureBox35.TabStop = False
        'BtnSalir
        Me.BtnSalir.BackColor = System.Drawing.Color.Transparent
        Me.BtnSalir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSalir.FlatAppearance.BorderSize = 0
        Me.BtnSalir.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnSalir.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSalir.Image = CType(resources.GetObject("BtnSalir.Image"), System.Drawing.Image)
        Me.BtnSalir.Location = New System.Drawing.Point(1000, 5)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(60, 50)
        Me.BtnSalir.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.BtnSalir, "Cerrar")
        Me.BtnSalir.UseVisualStyleBackColor = False
        'BtnAyuda
        Me.BtnAyuda.BackColor = System.Drawing.Color.Transparent
        Me.BtnAyuda.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.BtnAyuda.FlatAppearance.BorderSize = 0
        Me.BtnAyuda.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnAyuda.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnAyuda.Image = CType(resources.GetObject("BtnAyuda.Image"), System.Drawing.Image)
        Me.BtnAyuda.Location = New System.Drawing.Point(940, 5)
        Me.BtnAyuda.Name = "BtnAyuda"
        Me.BtnAyuda.Size = New System.Drawing.Size(60, 50)
        Me.BtnAyuda.TabIndex = 22
        Me.BtnAyuda.UseVisualStyleBackColor = False
        'BtnProgramas
        Me.BtnProgramas.BackColor = System.Drawing.Color.Transparent
        Me.BtnProgramas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnProgramas.FlatAppearance.BorderSize = 0
        Me.BtnProgramas.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnProgramas.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnProgramas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnProgramas.Image = CType(resources.GetObject("BtnProgramas.Image"), System.Drawing.Image)
        Me.BtnProgramas.Location = New System.Drawing.Point(850, 5)
        Me.BtnProgramas.Name = "BtnProgramas"
        Me.BtnProgramas.Size = New System.Drawing.Size(60, 50)
        Me.BtnProgramas.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.BtnProgramas, "Cambiar Empresa")
        Me.BtnProgramas.UseVisualStyleBackColor = False
        'BtnPerfiles
        Me.BtnPerfiles.BackColor = System.Drawing.Color.Transparent
        Me.BtnPerfiles.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.BtnPerfiles.FlatAppearance.BorderSize = 0
        Me.BtnPerfiles.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnPerfiles.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnPerfiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPerfiles.Image = CType(resources.GetObject("BtnPerfiles.Image"), System.Drawing.Image)
        Me.BtnPerfiles.Location = New System.Drawing.Point(790, 5)
        Me.BtnPerfiles.Name = "BtnPerfiles"
        Me.BtnPerfiles.Size = New System.Drawing.Size(60, 50)
        Me.BtnPerfiles.TabIndex = 20
        Me.BtnPerfiles.UseVisualStyleBackColor = False
        'BtnAgregarUsuario
        Me.BtnAgregarUsuario.BackColor = System.Drawing.Color.Transparent
        Me.BtnAgregarUsuario.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.BtnAgregarUsuario.FlatAppearance.BorderSize = 0
        Me.BtnAgregarUsuario.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnAgregarUsuario.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnAgregarUsuario.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnAgregarUsuario.Image = CType(resources.GetObject("BtnAgregarUsuario.Image"), System.Drawing.Image)
        Me.BtnAgregarUsuario.Location = New System.Drawing.Point(730, 5)
        Me.BtnAgregarUsuario.Name = "BtnAgregarUsuario"
        Me.BtnAgregarUsuario.Size = New System.Drawing.Size(60, 50)
        Me.BtnAgregarUsuario.TabIndex = 19
        Me.BtnAgregarUsuario.UseVisualStyleBackColor = False
        'BtnBatch
        Me.BtnBatch.BackColor = System.Drawing.Color.Transparent
        Me.BtnBatch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnBatch.FlatAppearance.BorderSize = 0
        Me.BtnBatch.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnBatch.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnBatch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnBatch.Image = CType(resources.GetObject("BtnBatch.Image"), System.Drawing.Image)
        Me.BtnBatch.Location = New System.Drawing.Point(490, 5)
        Me.BtnBatch.Name = "BtnBatch"
        Me.BtnBatch.Size = New System.Drawing.Size(60, 50)
        Me.BtnBatch.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.BtnBatch, "Producción")
        Me.BtnBatch.UseVisualStyleBackColor = False
        'BntRecibaFruta
        Me.BntRecibaFruta.BackColor = System.Drawing.Color.Transparent
        Me.BntRecibaFruta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BntRecibaFruta.FlatAppearance.BorderSize = 0
        Me.BntRecibaFruta.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BntRecibaFruta.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BntRecibaFruta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BntRecibaFruta.Image = CType(resources.GetObject("BntRecibaFruta.Image"), System.Drawing.Image)
        Me.BntRecibaFruta.Location = New System.Drawing.Point(370, 5)
        Me.BntRecibaFruta.Name = "BntRecibaFruta"
        Me.BntRecibaFruta.Size = New System.Drawing.Size(60, 50)
        Me.BntRecibaFruta.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.BntRecibaFruta, "Recepción y Lavado de Fruta")
        Me.BntRecibaFruta.UseVisualStyleBackColor = False
        'BtnTraspasos
        Me.BtnTraspasos.BackColor = System.Drawing.Color.Transparent
        Me.BtnTraspasos.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.BtnTraspasos.FlatAppearance.BorderSize = 0
        Me.BtnTraspasos.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnTraspasos.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnTraspasos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnTraspasos.Image = CType(resources.GetObject("BtnTraspasos.Image"), System.Drawing.Image)
        Me.BtnTraspasos.Location = New System.Drawing.Point(274, 5)
        Me.BtnTraspasos.Name = "BtnTraspasos"
        Me.BtnTraspasos.Size = New System.Drawing.Size(60, 50)
        Me.BtnTraspasos.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.BtnTraspasos, "Traspasos")
        Me.BtnTraspasos.UseVisualStyleBackColor = False
        'BtnSalidas
        Me.BtnSalidas.BackColor = System.Drawing.Color.Transparent
        Me.BtnSalidas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSalidas.FlatAppearance.BorderSize = 0
        Me.BtnSalidas.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnSalidas.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnSalidas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSalidas.Image = CType(resources.GetObject("BtnSalidas.Image"), System.Drawing.Image)
        Me.BtnSalidas.Location = New System.Drawing.Point(214, 5)
        Me.BtnSalidas.Name = "BtnSalidas"
        Me.BtnSalidas.Size = New System.Drawing.Size(60, 50)
        Me.BtnSalidas.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.BtnSalidas, "Salidas")
        Me.BtnSalidas.UseVisualStyleBackColor = False
        'BtnEntradas
        Me.BtnEntradas.BackColor = System.Drawing.Color.Transparent
        Me.BtnEntradas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnEntradas.FlatAppearance.BorderSize = 0
        Me.BtnEntradas.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnEntradas.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnEntradas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnEntradas.Image = CType(resources.GetObject("BtnEntradas.Image"), System.Drawing.Image)
        Me.BtnEntradas.Location = New System.Drawing.Point(154, 5)
        Me.BtnEntradas.Name = "BtnEntradas"
        Me.BtnEntradas.Size = New System.Drawing.Size(60, 50)
        Me.BtnEntradas.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.BtnEntradas, "Entradas")
        Me.BtnEntradas.UseVisualStyleBackColor = False
        'BtnPedidos
        Me.BtnPedidos.BackColor = System.Drawing.Color.Transparent
        Me.BtnPedidos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnPedidos.FlatAppearance.BorderSize = 0
        Me.BtnPedidos.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnPedidos.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnPedidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPedidos.Image = CType(resources.GetObject("BtnPedidos.Image"), System.Drawing.Image)
        Me.BtnPedidos.Location = New System.Drawing.Point(10, 5)
        Me.BtnPedidos.Name = "BtnPedidos"
        Me.BtnPedidos.Size = New System.Drawing.Size(60, 50)
        Me.BtnPedidos.TabIndex = 10
        Me.BtnPedidos.Tag = "Pedidos"
        Me.BtnPedidos.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.BtnPedidos, "Pedidos")
        Me.BtnPedidos.UseVisualStyleBackColor = False
        'ShapeContainer1
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape5, Me.LineShape4, Me.LineShape3, Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1299, 64)
        Me.ShapeContainer1.TabIndex = 36
        Me.ShapeContainer1.TabStop = False
        'LineShape5
        Me.LineShape5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.LineShape5.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.LineShape5.Name = "LineShape5"
        Me.LineShape5.SelectionColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.LineShape5.X1 = 926
        Me.LineShape5.X2 = 926
        Me.LineShape5.Y1 = 5
        Me.LineShape5.Y2 = 55
        'LineShape4
        Me.LineShape4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.LineShape4.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.LineShape4.Name = "LineShape4"
        Me.LineShape4.SelectionColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.LineShape4.X1 = 713
        Me.LineShape4.X2 = 713
        Me.LineShape4.Y1 = 5
        Me.LineShape4.Y2 = 55
        'LineShape3
        Me.LineShape3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.LineShape3.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.SelectionColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.LineShape3.X1 = 561
        Me.LineShape3.X2 = 561
        Me.LineShape3.Y1 = 5
        Me.LineShape3.Y2 = 55
        'LineShape2
        Me.LineShape2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.LineShape2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.SelectionColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.LineShape2.X1 = 349
        Me.LineShape2.X2 = 350
        Me.LineShape2.Y1 = 5
        Me.LineShape2.Y2 = 58
        'LineShape1
        Me.LineShape1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.LineShape1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.SelectionColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.LineShape1.X1 = 85
        Me.LineShape1.X2 = 85
        Me.LineShape1.Y1 = 5
        Me.LineShape1.Y2 = 55
        'lblFecha
        Me.lblFecha.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFecha.AutoSize = True
        Me.lblFecha.BackColor = System.Drawing.Color.Transparent
        Me.lblFecha.Font = New System.Drawing.Font("Arial", 24.75!)
        Me.lblFecha.ForeColor = System.Drawing.Color.Black
        Me.lblFecha.Location = New System.Drawing.Point(54, 611)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(106, 38)
        Me.lblFecha.TabIndex = 8
        Me.lblFecha.Text = "Fecha"
        'lblHora
        Me.lblHora.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblHora.AutoSize = True
        Me.lblHora.BackColor = System.Drawing.Color.Transparent
        Me.lblHora.Font = New System.Drawing.Font("Arial", 72.0!)
        Me.lblHora.ForeColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.lblHora.Location = New System.Drawing.Point(40, 490)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(322, 107)
        Me.lblHora.TabIndex = 7
        Me.lblHora.Text = "HORA"
        'ToolTip1
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 6000
        Me.ToolTip1.BackColor = System.Drawing.SystemColors.HighlightText
        Me.ToolTip1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(87, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 40
        'BtnMinimizar
        Me.BtnMinimizar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnMinimizar.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BtnMinimizar.FlatAppearance.BorderSize = 0
        Me.BtnMinimizar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnMinimizar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnMinimizar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnMinimizar.Image = CType(resources.GetObject("BtnMinimizar.Image"), System.Drawing.Image)
        Me.BtnMinimizar.Location = New System.Drawing.Point(1256, 1)
        Me.BtnMinimizar.Name = "BtnMinimizar"
        Me.BtnMinimizar.Size = New System.Drawing.Size(42, 23)
        Me.BtnMinimizar.TabIndex = 9
        Me.BtnMinimizar.TabStop = False
        Me.ToolTip1.SetToolTip(Me.BtnMinimizar, "Minimizar")
        Me.BtnMinimizar.UseVisualStyleBackColor = False
        'LblAño
        Me.LblAño.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblAño.AutoSize = True
        Me.LblAño.BackColor = System.Drawing.Color.Transparent
        Me.LblAño.Font = New System.Drawing.Font("Arial", 24.75!)
        Me.LblAño.ForeColor = System.Drawing.Color.Black
        Me.LblAño.Location = New System.Drawing.Point(853, 634)
        Me.LblAño.Name = "LblAño"
        Me.LblAño.Size = New System.Drawing.Size(146, 38)
        Me.LblAño.TabIndex = 10
        Me.LblAño.Text = "Empresa"
        'ToolStrip1
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 88)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1299, 25)
        Me.ToolStrip1.TabIndex = 12
        Me.ToolStrip1.Text = "ToolStrip1"
        'PictureBox1
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(655, 251)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(559, 357)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        'CalidadToolStripMenuItem
        Me.CalidadToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FísicoQuímicosToolStripMenuItem})
        Me.CalidadToolStripMenuItem.Name = "CalidadToolStripMenuItem"
        Me.CalidadToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.CalidadToolStripMenuItem.Text = "Calidad"
        'FísicoQuímicosToolStripMenuItem
        Me.FísicoQuímicosToolStripMenuItem.Name = "FísicoQuímicosToolStripMenuItem"
        Me.FísicoQuímicosToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FísicoQuímicosToolStripMenuItem.Text = "Físico-Químicos"
        'FrmMenu2
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1299, 752)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.LblAño)
        Me.Controls.Add(Me.BtnMinimizar)
        Me.Controls.Add(Me.lblFecha)
        Me.Controls.Add(Me.lblHora)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1100, 580)
        Me.Name = "FrmMenu2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "23"
        Me.Text = "GalbeRen 1.10"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
