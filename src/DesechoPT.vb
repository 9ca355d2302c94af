' Shows every Piezas_Desecho record with more than zero pieces in a grid. When the form loads, it
' calls consulta_desecho, which first rebuilds the six columns with formato_desecho and then adds
' one row per record, filling cells by position.
Imports System.Data.SqlClient
Public Class DesechoPT
    Public Sub consulta_desecho()
        Dim suma, suma_lbs As Decimal
        suma = 0
        Dim cont As Integer = 0
        Dim Folio_Errores As String = ""
        Dim Fecha_Servidor As String = ""
        Dim suma_piezas As Decimal
        suma_piezas = 0
        formato_desecho()
        'coneccion a la BDD
        Using cn4 As New SqlConnection
        cn4.ConnectionString = conection
        'abrir la coneccion
        cn4.Open()
        Dim x_Sql10 As New SqlCommand("SELECT * FROM Piezas_Desecho where Piezas > " & 0 & "", cn4)
        Using x_Data10 As SqlDataReader = x_Sql10.ExecuteReader
        While (x_Data10.Read)
            ' Field 0 goes into the hidden ID column, and fields 2 to 6 fill batch, presentation
            ' code, pieces, pounds and origin in that order.
            Datos_Grid.Rows.Add(x_Data10(0), x_Data10(2), x_Data10(3), x_Data10(4), x_Data10(5), x_Data10(6))
        End While
        End Using
        'cerrar conexion
        cn4.Close()
        End Using
    End Sub
    Private Sub formato_desecho()
        With Datos_Grid
            ' Clearing the columns also drops existing rows, so each call to consulta_desecho
            ' starts with an empty grid.
            .Columns.Clear()
            .Columns.Add("ID", "ID")
            .Columns.Add("PRODUCTO", "BATCH")
            .Columns.Add("PORCENTAJE", "CODIGO PRESENTACION ")
            .Columns.Add("KG", "PZAS DESECHO")
            .Columns.Add("KG", "LBS DESECHO")
            .Columns.Add("KG", "ORIGEN DESECHO")
            .Columns(5).Width = 120
            .Columns(1).Width = 90
            .Columns(2).Width = 90
            .Columns(3).Width = 90
            .Columns(4).Width = 90
            ' The ID column stays in the grid but is hidden, so each row keeps field 0 without
            ' showing it.
            .Columns(0).Visible = False
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.BackColor = Color.LightGreen
        End With
    End Sub

    Private Sub DesechoPT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'realizar consulta
        consulta_desecho()
    End Sub
End Class
