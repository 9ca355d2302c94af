Partial Class FrmMenu2
    Inherits System.Windows.Forms.Form

    Friend WithEvents BtnEntradas As System.Windows.Forms.Button
    Friend WithEvents BtnPedidos As System.Windows.Forms.Button
    Friend WithEvents PictureBox35 As System.Windows.Forms.PictureBox
    Friend WithEvents Ayuda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RendimientosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubMnuIngSecos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RendimientosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InventariosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrazabilidadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManifiestosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CatalogosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MantenimientosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CatalogoPuntosControlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfiguracionDeRutasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerificacionDeRecorridosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivoFijoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccesoTrabajadoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReporteDeIngredientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReporteProductoEnvasadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteLlenadoMezcladorasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReporteDeProductoEnReprocesoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnManifiesto2 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PresentacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InventarioActualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KardexDeMovimientosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlmacenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EntradaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidaPorManifiestoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidaPorFormulaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormulasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecepcionYLavadoDeFrutaExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TicketDePesadaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
End Class
