' Handles the form's buttons, radio buttons and temperature box. The two radio buttons record
' whichever one became checked in the shared field radioButtonSeleccionado. The temperature box is
' refilled with 0 whenever it is left empty. Print and Excel hand off to imprimir_desecho and a
' modal FrmBinsProcesados for the current folio.
Partial Public Class FormDestupado
    Inherits System.Windows.Forms.Form

    Private Sub BtnImprimir_Click(sender As Object, e As EventArgs) Handles BtnImprimir.Click
        imprimir_desecho()
    End Sub

    Private Sub RadioButtonProduccion_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonProduccion.CheckedChanged
        ' CheckedChanged fires for both the button being checked and the one being unchecked, so
        ' only the checked sender is stored.
        If sender.Checked = True Then
            radioButtonSeleccionado = sender
        End If
    End Sub

    Private Sub RadioButtonID_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonID.CheckedChanged
        If sender.Checked = True Then
            radioButtonSeleccionado = sender
        End If
    End Sub


    ''' <summary>
    ''' Selecting all on click or focus lets typing replace the old value.
    ''' </summary>
    Private Sub TxtTemperatura_Click(sender As Object, e As EventArgs) Handles TxtTemperatura.Click
        sender.SelectAll()
    End Sub

    Private Sub TxtTemperatura_GotFocus(sender As Object, e As EventArgs) Handles TxtTemperatura.GotFocus
        sender.SelectAll()
    End Sub

    Private Sub TxtTemperatura_LostFocus(sender As Object, e As EventArgs) Handles TxtTemperatura.LostFocus
        If Me.TxtTemperatura.Text = "" Then
            Me.TxtTemperatura.Text = 0
        End If
    End Sub

    Private Sub TxtTemperatura_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtTemperatura.TextChanged
        ' Assigning "0" raises TextChanged again, but the text is no longer empty, so it stops
        ' there; the selection lets the next keystroke overwrite it.
        If Me.TxtTemperatura.Text = "" Then
            Me.TxtTemperatura.Text = 0
            Me.TxtTemperatura.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' A new run, as FrmReciba2's Nuevo does: Load's empty grids and next folio, then the form's
    ''' own clearing routines.
    ''' </summary>
    Private Sub BtnNuevo_Click(sender As System.Object, e As System.EventArgs) Handles BtnNuevo.Click
        FormDestupado_Load(sender, e)
        limpiaencabezado()
        limpiacajas()
    End Sub

    Private Sub Panel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub BtnExcel_Click(sender As Object, e As EventArgs) Handles BtnExcel.Click
        ' CInt throws if the folio label is not a number; Using disposes the dialog once
        ' ShowDialog returns.
        Using FrmExcel As New FrmBinsProcesados(CInt(LblFolio.Text))
            FrmExcel.ShowDialog()
        End Using
    End Sub
End Class
