Partial Class FrmMenu2
    Inherits System.Windows.Forms.Form

    Friend WithEvents DevolucionesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ReporteDeEmpaqueSecundarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReporteDeSalidaDeProductoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TraspasosAIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListaDeEmpaqueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReporteDeCapturaDeInformacionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnMinimizar As System.Windows.Forms.Button
    Private WithEvents LblAño As System.Windows.Forms.Label
    Friend WithEvents ReprocesosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Pulpa100ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PiezasSobrantesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape4 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape5 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents PedidosFrutaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidaDeReprocesosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnFrmComprasComercial As System.Windows.Forms.Button
    Friend WithEvents ComprasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteDeInventarioDeMaduraciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CatalogotrabajadoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistribuirLotesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisposiciónDeProductoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidaDePulpa100ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BúsquedaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidasYTraspasosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Reproceso2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteDeIngredientesYMaterialesUtilizadosCalidadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteDeIngredientesYMaterialesUtilizadosReprocesosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteDeIngredientesYMaterialesUtilizadosSalidasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Almacén2ControladoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RequerimientoDeFrutaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidaPorManifiestoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
