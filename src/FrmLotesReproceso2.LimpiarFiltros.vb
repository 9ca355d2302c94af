' Resets the form's filter and entry fields to defaults, then reloads the formula list and the
' rework queries, both from the Clear button and when the form closes.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Server
Partial Public Class FrmLotesReproceso2
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtLibrasFiltros As System.Windows.Forms.TextBox
    Friend WithEvents txtLoteFiltros As System.Windows.Forms.TextBox

    Private Sub LimpiarFiltros()
        DTPFechaBusquedaFiltros.Value = Today
        ' Clearing first keeps LLenarComboFormula from appending duplicate items.
        CmbFormulaFiltros.Items.Clear()
        TxtLibrasFiltros.Text = ""
        txtLoteFiltros.Text = ""
        txtcantidad.Text = ""
        txtpzas.Text = ""
        Txtmotivo.Text = ""
        ChkHabilitar.Checked = False


        LLenarComboFormula()
        ' Any other referencia value skips both queries.
        If referencia = "REPROCESO1" Then
            consulta_reproceso()
        ElseIf referencia = "REPROCESO2" Then
            consulta_reproceso2()
        End If

        ' Runs whatever referencia holds.
        consulta_reprocesoAGREGADO()

    End Sub

    Private Sub BtnLimpiar_Click(sender As Object, e As EventArgs) Handles BtnLimpiar.Click
        LimpiarFiltros()
    End Sub

    Private Sub FrmLotesReproceso2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, so the reload queries run then too.
        LimpiarFiltros()
    End Sub
End Class
