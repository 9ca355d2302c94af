' Handles two buttons on the form: cancel closes the form without further steps, while clear calls
' Limpiar.
Partial Public Class FrmMaterialIngredienteReproceso
    Inherits Form

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Close()
    End Sub
    Private Sub BtnLimpiar_Click(sender As Object, e As EventArgs) Handles BtnLimpiar.Click
        Limpiar()
    End Sub
End Class
