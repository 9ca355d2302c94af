' Fills ComboBox1 with the distinct presentations recorded for the production id in lblid, then
' adds an "NA" choice. Button1 stores the chosen text in the shared Presentacion variable and
' closes the form. Callers set lblid before showing the form and read Presentacion after it
' closes.
Imports System.Data.SqlClient
Public Class FrmPresentacionReproceso
    Private Sub consulta_presentacioes()
        ComboBox1.Items.Clear()
        Dim Cn As New SqlConnection
        Cn.ConnectionString = conection
        Cn.Open()
        Try

        Dim Datos As SqlDataReader
        Dim consul As String
        consul = "SELECT distinct(presentacion) FROM Detalle_PresentacionesPiezas where id_presentacionproduccion =  @id"
        Dim cmd As New SqlCommand(consul, Cn)
        cmd.Parameters.AddWithValue("@id", lblid.Text)

        Datos = cmd.ExecuteReader
        While Datos.Read
            ComboBox1.Items.Add(Datos.Item(0))
        End While
        Datos.Close()
        Finally
            Cn.Close()
        End Try
        ' NA is added only after the query rows have been read and the connection closed, so it
        ' follows them in the list.
        ComboBox1.Items.Add("NA")
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Button1 is the only code here that sets Presentacion; closing the form any other way
        ' leaves the caller's value unchanged.
        Presentacion = ComboBox1.Text
        Me.Close()

    End Sub

    Private Sub FrmPresentacionReproceso_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        consulta_presentacioes()

    End Sub
End Class
