' Lets the user pick a manifest or order and then runs one of four reports, chosen by the shared
' Reporte value, which must be set before the form opens. On load, the title and field label
' follow that value and the title is recentred. Accept dispatches to the matching report only when
' TxtLote has text. Closing clears the shared values so the next opening starts empty.
Option Explicit On
Option Strict On

Partial Public Class FrmReporteManifiesto
    Dim IPallet As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Botones"
    Private Sub BtnConsMaterial_Click(sender As System.Object, e As System.EventArgs) Handles BtnConsMaterial.Click
        ' ShowDialog blocks here until the listing form is closed.
        My.Forms.FrmListadoManifiestoReporte.ShowDialog()
    End Sub
#End Region

#Region "PersonalizadosF"
    Private Sub FrmReporteManifiesto_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Reporte = "MANIFIESTOCARGA" Then
            Label19.Text = "Reporte de Manifiestos"
            Label3.Text = "Manifiesto"
        ElseIf Reporte = "FACTURACION" Then
            Label19.Text = "Reporte de Facturación"
            Label3.Text = "Pedido"
        ElseIf Reporte = "INGREDIENTESMATERIALES" Then
            Label19.Text = "Ingredientes y Materiales por Manifiesto"
            Label3.Text = "Manifiesto"
        ElseIf Reporte = "LISTA DE EMPAQUE" Then
            Label19.Text = "Lista de Empaque"
            Label3.Text = "Manifiesto"
        End If
        ' Centres the title in Panel2 using its width after the new text is set, e.g. panel 600
        ' and label 200 give X = 300 - 100 = 200.
        Label19.Location = New System.Drawing.Point(CInt(Panel2.Size.Width / 2 - Label19.Size.Width / 2), Label19.Location.Y)
    End Sub
#End Region

#Region "Consultas"
    ''' <summary>
    ''' Runs on every close, whether from Cancel, Escape or the window button.
    ''' </summary>
    Private Sub FrmReporteManifiesto_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        TxtLote.Text = ""
        Reporte = ""
        referencia = ""
    End Sub
#End Region

    Private Sub BtnAceptar_Click(sender As System.Object, e As System.EventArgs) Handles BtnAceptar.Click
        ' If TxtLote is empty, or Reporte matches none of the four values, the Else branch only
        ' shows a warning.
        If TxtLote.Text <> "" And Reporte = "MANIFIESTOCARGA" Then
            Manifiesto()
        ElseIf TxtLote.Text <> "" And Reporte = "FACTURACION" Then
            Facturacion()
        ElseIf TxtLote.Text <> "" And Reporte = "INGREDIENTESMATERIALES" Then
            IngredientesMateriales()
        ElseIf TxtLote.Text <> "" And Reporte = "LISTA DE EMPAQUE" Then
            listaDeEmpaque()
        Else
            ' Only the billing report asks for an order; every other case asks for a manifest.
            If Reporte = "FACTURACION" Then
                MessageBox.Show("Selecciona primero un pedido.", "Falta información.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Selecciona primero un manifiesto.", "Falta información.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End If
    End Sub

    Private Sub BtnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    Private Sub FrmReporteManifiesto_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
