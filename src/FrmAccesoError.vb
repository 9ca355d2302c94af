''' <summary>
''' Closes the form on its timer's first tick, so it only appears briefly.
''' </summary>
Public Class FrmAccesoError

    Private Sub FrmAccesoError_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Temporizador_Tick(sender As Object, e As EventArgs) Handles Temporizador.Tick
        Me.Close()

    End Sub
End Class
