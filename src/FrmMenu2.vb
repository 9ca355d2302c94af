<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMenu2
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ReporteDeAjusteDeIngredientesEnMezcladorasProducciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReporteDeRecepciónDePiezasEnvasadasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' From here on the type is written as Windows.Forms without the System prefix. It resolves
    ''' only because System is imported. A namespace or type called Windows declared inside GalbeRen
    ''' would capture the name and break these lines.
    ''' </summary>
    Friend WithEvents ReporteEmpaqueSecundarioYPaletizadoToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlDeCalidadToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisposiciónDeProductoToolStripMenuItem1 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteMuestrasRetenciónToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents AguacateToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreparacionIngredientesToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubMnuBatch As Windows.Forms.ToolStripMenuItem
    Friend WithEvents MermasToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents RendimientosToolStripMenuItem2 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalidadToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents FísicoQuímicosToolStripMenuItem As Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Dim at class level declares a Private field. It is visible to both parts of this partial
    ''' class but not to other forms. It starts as Nothing until assigned, so string operations on
    ''' it before that point throw NullReferenceException.
    ''' </summary>
    Dim foliojuliano As String

End Class
