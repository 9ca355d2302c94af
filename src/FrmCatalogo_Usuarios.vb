''' <summary>
''' Pairs with the designer partial, which creates and lays out every control.
''' </summary>
Public Class FrmCatalogo_Usuarios
    Private Sub CAcopio_CheckedChanged(sender As Object, e As EventArgs) Handles CIngredientes.CheckedChanged

    End Sub
End Class
