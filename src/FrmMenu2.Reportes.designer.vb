Partial Class FrmMenu2
    Inherits System.Windows.Forms.Form

    Friend WithEvents InventarioActualPorLotesGeneralToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistroFrutaMaduraUtilizadaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteDeFacturaciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteDeIngredientesYMaterialesUtilizadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteDeEmpacadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidaDeReprocesoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidaDeProductoTerminadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidaPorMermaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProductoTerminadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArmadoDePalletsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidaDeDesechoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidaDeReprocesoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaduracionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InventarioEnMaduraciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TraspasosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteReprocesoAgregadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteDeProductoIngresadoAIQFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InventarioActualPorLoteYSacoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteDeIngredientesUtilizadosAUnaFechaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReemimprimirPapeletasDeIdentificaciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteAdicionDeReproceso2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReporteDeReprocesoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrazabilidadToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorIngredienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorBatchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesechosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MuestrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReprocesosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportePiezasEnPTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteDeIngredientesYMaterialesPorDiaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistroConsumoDeIngredientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConsumoInternoDeIngredientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteSalidaDeIngredientesYMaterialesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesechoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MermaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DevolucionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteDeProductoEnCamarasDeMaduraciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManfiestosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
