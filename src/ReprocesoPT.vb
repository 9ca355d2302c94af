''' <summary>
''' Fills the Datos_Reproceso grid, on form load, with each Reproceso row whose LibrasRestantes is
''' above zero. consulta_reproceso first calls formato_reproceso to rebuild the eight columns, then
''' adds one grid row per record, so column order must match the reader ordinals.
''' </summary>
Public Class ReprocesoPT

    Public Sub consulta_reproceso()

        'CONSULTA EMPAQUES DE LAS CAMARAS

        'COMIENZA UN FORMATO DEL DATAGRID QUE MOSTRAR LA INFORMACIN

        formato_reproceso()

        Dim CONECTIONCEROS As New SqlClient.SqlConnection
        CONECTIONCEROS.ConnectionString = conection
        CONECTIONCEROS.Open()
        Try


        ' The zero is concatenated into the SQL text, so rows with zero or negative remaining
        ' pounds are left out.
        Dim CMDCEROS As New SqlClient.SqlCommand("SELECT * FROM Reproceso where LibrasRestantes > " & 0 & "", CONECTIONCEROS)
        Dim dataCPT As SqlClient.SqlDataReader = CMDCEROS.ExecuteReader
        Do While dataCPT.Read()
            ' Ordinals map by position: table column 11 fills LIBRAS, and column 0 fills the
            ' hidden ID.
            Datos_Reproceso.Rows.Add(dataCPT(2), dataCPT(3), dataCPT(11), dataCPT(7), dataCPT(9), dataCPT(5), dataCPT(6), dataCPT(0))
        Loop
        Finally
            ' Closes the connection even when reading or adding a row throws.
            CONECTIONCEROS.Close()
        End Try
    End Sub
    Private Sub formato_reproceso()
        With Datos_Reproceso
            ' Clearing first keeps repeated calls from stacking duplicate columns.
            .Columns.Clear()
            .Columns.Add("PRODUCTO", "BATCH")
            .Columns.Add("PORCENTAJE", "CODIGO PRESENTACION ")
            .Columns.Add("KG", "LIBRAS")
            .Columns.Add("KG", "PIEZAS")
            .Columns.Add("KG", "MATERIAL")
            .Columns.Add("MOTIVO", "MOTIVO REPROCESO")
            .Columns.Add("KG", "ORIGEN REPROCESO")
            .Columns.Add("ID", "ID")

            .Columns(0).Width = 90
            .Columns(1).Width = 90
            .Columns(2).Width = 90
            .Columns(3).Width = 90
            .Columns(4).Width = 150
            .Columns(5).Width = 250
            .Columns(6).Width = 150
            ' The ID column keeps table column 0 with each row without showing it.
            .Columns(7).Visible = False

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.BackColor = Color.LightGreen
            .Columns(3).DefaultCellStyle.BackColor = Color.LightGreen
        End With
    End Sub

    Private Sub ReprocesoPT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        consulta_reproceso()
    End Sub
End Class
