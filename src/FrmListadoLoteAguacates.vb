' Lists avocado receptions (Reciba rows) whose date falls in the range typed in the two masked
' date boxes, and lets the user pick one for the yield report. On load the range defaults to the
' current calendar month and the grid is filled once. Each reception row triggers a separate
' supplier lookup before the grid row is added. Accepting copies the chosen lot and supplier into
' FrmReporteRendAguacate's reference box and closes the form.
Imports System.Data.SqlClient

Public Class FrmListadoLoteAguacates

    Dim Ireciba As Integer = 0
    Dim IProveedor As Integer = 0
    Dim Ialmacen As Integer = 0
    Dim Korigen As Decimal = 0
    Dim Tproceso As Decimal = 0
    Dim desecho As Decimal = 0
    Dim almacen As String = ""
    Dim producto As String = ""
    Dim SProveedor As String = ""
    Dim fecha As Date
    Dim Ibin As String = ""
    Dim pesada As Decimal = 0
    Dim diferencia As Decimal = 0
    Dim basura As Decimal = 0

    Public Sub consulta_lotesAguacate()
        Dim CRecibas As String = ""
        Dim reciba As Integer = 0

        Dim inicio As Date = CDate(MaskFInicio.Text)
        Dim fin As Date = CDate(MaskFfin.Text)

        ' Rebuilding the columns also empties the grid's rows, so each run starts with no earlier
        ' results.
        formato_lotesAguacate()
        Using conn As New SqlConnection
        conn.ConnectionString = conection
        conn.Open()
        Dim cmd As New SqlCommand("SELECT * FROM Reciba WHERE Fecha_Reciba_REC BETWEEN @inicio AND @fin", conn)
        cmd.Parameters.AddWithValue("@inicio", inicio.Date)
        cmd.Parameters.AddWithValue("@fin", fin.Date)
        Dim mostrar As SqlDataReader = cmd.ExecuteReader
        While mostrar.Read
            ' Reader columns are read by position: 0 id, 1 supplier id, 2 lot, 3 date, 8 waste, 9
            ' trash, 10 process total.
            Ireciba = mostrar(0)
            IProveedor = mostrar(1)
            lote = mostrar(2)
            fecha = mostrar(3)
            desecho = mostrar(8)
            basura = mostrar(9)
            Tproceso = mostrar(10)

            ' Reset before the lookup so a supplier id with no catalog match shows an empty name
            ' instead of the previous row's name.
            SProveedor = ""
            ' A second connection is used because the outer connection still has its reader open.
            Using conn2 As New SqlConnection
            conn2.ConnectionString = conection
            conn2.Open()
            Dim cmd2 As New SqlCommand("SELECT * FROM Catalogo_Proveedores  WHERE Id_Proveedor = @proveedor", conn2)
            cmd2.Parameters.AddWithValue("@proveedor", IProveedor)
            Dim mostrar2 As SqlDataReader = cmd2.ExecuteReader
            While mostrar2.Read
                ' If several catalog rows match, the last one read wins.
                SProveedor = mostrar2(1).ToString
            End While
            conn2.Close()
            End Using

            ' Pads the id to four digits, e.g. 42 becomes "0042"; 12345 stays "12345".
            folio = (String.Format("{0:0000}", Ireciba))
            DatosRecibaAvo.Rows.Add(Format(fecha, "dd/MM/yyyy"), folio, lote, SProveedor, desecho, Tproceso)
        End While
        conn.Close()
        End Using
    End Sub

    Private Sub formato_lotesAguacate()
        DatosRecibaAvo.Columns.Clear()
        DatosRecibaAvo.Columns.Add("FECHA", "FECHA RECIBA")
        DatosRecibaAvo.Columns.Add("FR", "FOLIO RECIBA")
        DatosRecibaAvo.Columns.Add("LOTE", "No. LOTE")
        DatosRecibaAvo.Columns.Add("NOMBRE", "NOMBRE PROVEEDOR")
        DatosRecibaAvo.Columns.Add("CANTIDAD", "DESECHO")
        DatosRecibaAvo.Columns.Add("TOTAL", "TOTAL PROCESO")
        DatosRecibaAvo.Columns(0).Width = 100
        DatosRecibaAvo.Columns(1).Width = 80
        DatosRecibaAvo.Columns(2).Width = 80
        DatosRecibaAvo.Columns(3).Width = 320
        DatosRecibaAvo.Columns(4).Width = 80
        DatosRecibaAvo.Columns(5).Width = 80
        DatosRecibaAvo.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosRecibaAvo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub


    Private Sub FrmListadoLoteAguacates_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim currentDate As New Date(Date.Now.Year, Date.Now.Month, 1)
        Dim inicio As Date = currentDate
        ' First day of next month minus one day gives this month's last day, e.g. day 30 in a
        ' 30-day month.
        Dim fin As Date = currentDate.AddMonths(1).AddDays(-1)
        MaskFInicio.Text = Format(inicio, "dd/MM/yyyy")
        MaskFfin.Text = Format(fin, "dd/MM/yyyy")
        consulta_lotesAguacate()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        If DatosRecibaAvo.CurrentRow Is Nothing Then Exit Sub
        ' Columns 2 and 3 are the lot and supplier name, in the order set up by
        ' formato_lotesAguacate.
        lote = DatosRecibaAvo(2, DatosRecibaAvo.CurrentRow.Index).Value
        SProveedor = DatosRecibaAvo(3, DatosRecibaAvo.CurrentRow.Index).Value
        FrmReporteRendAguacate.TxtReferencia.Text = lote + " - " + SProveedor
        Me.Close()
    End Sub

    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub
End Class
