' Lists the active batches (Estatus 1) whose batch date falls in the range typed into two masked
' boxes and shows them in a grid. For each batch it looks up the formula name and the presentation
' name in the catalog tables and adds one grid row. On load the range is set to the current month
' and the query runs at once. Accepting copies the selected row's lot, presentation code and
' presentation name into shared variables, writes them as a reference into the traceability report
' form, and closes.
Imports System.Data.SqlClient

Public Class FrmListadoBatch
    Sub consulta_lotes()
        Dim formula As String = ""
        Dim nombre_pre As String = ""
        Dim id_formula As Integer = 0
        Dim precio As String = ""
        ' Rebuilding the columns first also empties the grid, so each run starts clean and the
        ' seven values added per row match the seven columns.
        Call formato_lotes()

        Dim conectstring As New SqlConnection
        conectstring.ConnectionString = conection
        Try
        conectstring.Open()
        Dim consql As New SqlClient.SqlCommand("SELECT * FROM Lotificacion WHERE Estatus = " & 1 & " and Fecha_Lotificacion BETWEEN @FechaInicio AND @FechaFin", conectstring)
        ' The bounds go in as the masked text, so the server has to convert them to dates. BETWEEN
        ' includes both ends of the range.
        consql.Parameters.AddWithValue("@FechaInicio", MaskFInicio.Text)
        consql.Parameters.AddWithValue("@FechaFin", MaskFfin.Text)
        Dim conread As SqlDataReader
        conread = consql.ExecuteReader

        ' formula and nombre_pre are reset per batch, so a batch with no catalog match shows
        ' them empty. With several matches, the last one wins.
        While conread.Read
            formula = ""
            nombre_pre = ""
            ' Column 2 of Lotificacion holds the formula id and column 8 the presentation code.
            ' The shared codigopresentacion is overwritten on every batch read.
            id_formula = conread.Item(2)
            codigopresentacion = conread.Item(8)

            ' Each lookup opens its own connection because the outer reader keeps conectstring
            ' busy until the loop ends.
            Dim conectstringFi As New SqlClient.SqlConnection
            conectstringFi.ConnectionString = conection
            Try
            conectstringFi.Open()
            Dim consqlFPI As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Formulas WHERE Id_Formula = " & id_formula & "", conectstringFi)
            Dim conreadFPI As SqlDataReader
            conreadFPI = consqlFPI.ExecuteReader
            While conreadFPI.Read
                formula = conreadFPI.Item(1).ToString
            End While
            Finally
                conectstringFi.Close()
            End Try
            Dim conectstringPre As New SqlClient.SqlConnection
            conectstringPre.ConnectionString = conection
            Try
            conectstringPre.Open()
            Dim consqlPres As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @CodigoPresentacion", conectstringPre)
            consqlPres.Parameters.AddWithValue("@CodigoPresentacion", codigopresentacion)
            Dim conreadPres As SqlDataReader
            conreadPres = consqlPres.ExecuteReader
            While conreadPres.Read
                nombre_pre = conreadPres.Item(1)
            End While
            Finally
                conectstringPre.Close()
            End Try
            ' Row order is lot, presentation code, presentation name, formula, quantity, then
            ' batch columns 3 and 5 shortened to two-digit years for the entry and expiry dates.
            Datos_Lotes.Rows.Add(conread.Item(1), conread.Item(8), nombre_pre, formula, conread.Item(4), Format(conread.Item(3), "dd/MM/yy"), Format(conread.Item(5), "dd/MM/yy"))
        End While
        Finally
            conectstring.Close()
        End Try

    End Sub

    Private Sub formato_lotes()
        Datos_Lotes.Columns.Clear()
        Datos_Lotes.Columns.Add("LOTE", "# LOTE")
        Datos_Lotes.Columns.Add("FECHAI", "CODIGO PRESENTACION")
        Datos_Lotes.Columns.Add("FECHAI", "PRESENTACION")
        Datos_Lotes.Columns.Add("FORMULA", "FORMULA")
        Datos_Lotes.Columns.Add("CANT", "CANTIDAD BATCH")
        Datos_Lotes.Columns.Add("FECHAI", "FECHA INGRESO")
        Datos_Lotes.Columns.Add("FECHA", "FECHA CADUCIDAD")

        ' Only the first six columns get a set width and centred cells. The expiry column keeps
        ' the grid defaults.
        Datos_Lotes.Columns(0).Width = 100
        Datos_Lotes.Columns(1).Width = 120
        Datos_Lotes.Columns(2).Width = 120
        Datos_Lotes.Columns(3).Width = 120
        Datos_Lotes.Columns(4).Width = 120
        Datos_Lotes.Columns(5).Width = 120

        Datos_Lotes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    End Sub

    Private Sub FrmListadoBatch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Firstday As Date
        Dim Lastday As Date
        ' For a 30-day month, Firstday is the 1st, and adding one month then subtracting one day
        ' gives the 30th. For a leap-year February the same steps give the 29th.
        Firstday = New Date(Date.Now.Year, Date.Now.Month, 1)
        Lastday = Firstday.AddMonths(1).AddDays(-1)

        MaskFInicio.Text = Format(Firstday, "dd/MM/yyyy")
        MaskFfin.Text = Format(Lastday, "dd/MM/yyyy")
        Call consulta_lotes()

    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Without a selected row there is nothing to return, so the form stays open.
        If Datos_Lotes.CurrentRow Is Nothing Then Exit Sub
        Lote = Datos_Lotes(0, Datos_Lotes.CurrentRow.Index).Value
        codigopresentacion = Datos_Lotes(1, Datos_Lotes.CurrentRow.Index).Value
        Presentacion = Datos_Lotes(2, Datos_Lotes.CurrentRow.Index).Value


        ' The reference reads "lot -code -presentation" and is built from the first three cells of
        ' the selected row.
        FrmReporteTrazabilidad.TxtReferencia.Text = Lote + " -" + codigopresentacion + " -" + Presentacion
        Me.Close()
    End Sub
End Class
