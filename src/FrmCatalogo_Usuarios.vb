''' <summary>
''' Form for a user catalog whose exit button closes it; its CIngredientes check-change handler runs
''' no code.
''' </summary>
Public Class FrmCatalogo_Usuarios
    Private Sub CAcopio_CheckedChanged(sender As Object, e As EventArgs) Handles CIngredientes.CheckedChanged

    End Sub

    ''' <summary>
    ''' This is the only place in this code that closes the form.
    ''' </summary>
    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
