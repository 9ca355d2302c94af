' Lists pallet-processing lots whose lot date falls between two dates typed in masked boxes. On
' load the range is set to the current month and queried at once. Pressing Enter in the end-date
' box queries again. consulta_lotes validates both dates, rebuilds the grid layout through
' formato_lotes, then reads matching Palletizado rows into the grid.
Imports System.Data.SqlClient
Public Class FrmListadoLotesPaletizado

    Sub consulta_lotes()
        Dim producto As String = ""
        Dim PrecioDevuelto As String = ""
        Dim total As Integer = 0
        Dim estado As String = ""
        ' The text converts to Date under the current culture; an incomplete mask is reported and stops the query.
        Dim inicio As Date
        Dim lote As String = ""
        Dim final As Date
        If Not Date.TryParse(MaskFInicio.Text, inicio) OrElse Not Date.TryParse(MaskFfin.Text, final) Then
            MsgBox("Fecha no valida")
            Exit Sub
        End If

        ' Runs before any rows are added, so each query fills a fresh six-column layout that
        ' matches the six values passed to Rows.Add.
        formato_lotes()

        Dim cnn As SqlConnection
        cnn = New SqlConnection()
        cnn.ConnectionString = conection
        cnn.Open()
        Try

        Dim cmb As SqlCommand
        cmb = New SqlCommand("SELECT * FROM Palletizado WHERE Fecha_Lote BETWEEN @inicio AND @final", cnn)
        ' Both bounds are sent as year/month/day text, and BETWEEN includes both end dates.
        cmb.Parameters.AddWithValue("@inicio", Format(inicio, "yyyy/MM/dd"))
        cmb.Parameters.AddWithValue("@final", Format(final, "yyyy/MM/dd"))
        Dim reader As SqlDataReader
        reader = cmb.ExecuteReader()

        While reader.Read
            ' Values go in by position, so reader field 11 lands in the fourth column, ahead of
            ' fields 4 and 5.
            Datos_Lotes.Rows.Add(Format(reader(1), "dd/MM/yy"), reader(2), reader(3), reader(11), reader(4), reader(5))
        End While
        reader.Close()

        Finally
            ' Closes the connection even when the query or the read throws.
            cnn.Close()
        End Try

    End Sub

    'DEFINE L FORMATO DE LA TABLA DE CONSULTAS.
    Private Sub formato_lotes()
        Datos_Lotes.Columns.Clear()
        ' Several columns share the name FECHA, so the code below addresses columns by index.
        Datos_Lotes.Columns.Add("FECHAI", "FECHA PROCESO")
        Datos_Lotes.Columns.Add("LOTE", "FOLIO PROCESO")
        Datos_Lotes.Columns.Add("FECHA", "LOTE AGUACATE")
        Datos_Lotes.Columns.Add("FECHA", "LIBRAS LOTE")
        Datos_Lotes.Columns.Add("FECHA", "LIBRAS EMPACADAS")
        Datos_Lotes.Columns.Add("FECHA", "CAJAS EMPACADAS")

        Datos_Lotes.Columns(0).Width = 150
        Datos_Lotes.Columns(1).Width = 150
        Datos_Lotes.Columns(2).Width = 150
        Datos_Lotes.Columns(3).Width = 150

        'Centra los encabezados de la tabla de esta consulta
        Datos_Lotes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' PARA USAR LA FILA DONDE CENTRAR 
        Datos_Lotes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    End Sub

    Private Sub FrmListadoLotesPaletizado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim PrimerDiaDelMes = New Date(Date.Now.Year, Date.Now.Month, 1)
        ' The first of the next month minus one day gives the month's last day, whether it has 28,
        ' 29, 30 or 31 days.
        Dim UltimoDiaDelMes = PrimerDiaDelMes.AddMonths(1).AddDays(-1)
        ' Written day-first here and read back by Date.TryParse under the current culture.
        MaskFInicio.Text = Format(PrimerDiaDelMes, "dd/MM/yyyy")
        MaskFfin.Text = Format(UltimoDiaDelMes, "dd/MM/yyyy")
        consulta_lotes()
    End Sub

    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            consulta_lotes()
        End If
    End Sub

    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub

    Private Sub Datos_Lotes_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Lotes.CellContentClick

    End Sub
End Class
