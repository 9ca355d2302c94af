Imports System.Data.SqlClient

''' <summary>
''' Lists fruit requirements within a date range and opens the requirement form to create or edit
''' one.
''' </summary>
Public Class FrmListadoRequerimientoDeFruta

    ' "NUEVO" or "EDITAR": FrmRequerimientoDeFruta reads it to decide its mode.
    Public StatusForm As String

    Private Sub FrmListadoRequerimientoDeFruta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' From February to December the range starts on the first of the previous month. In
        ' January, Month - 1 would be 0 and New Date would throw, so it uses the first of the
        ' current month. For example, on 15 March the range starts on 1 February.
        If Date.Now.Month > 1 Then
            ' Setting a picker's value can raise ValueChanged, so on load the list may be queried
            ' more than once.
            DTPFechaInicio.Value = New Date(Date.Now.Year, Date.Now.Month - 1, 1)
        Else
            DTPFechaInicio.Value = New Date(Date.Now.Year, Date.Now.Month, 1)
        End If
        DTPFechaFin.Value = Date.Today
        ConsultarListadoRequerimientoDeFruta()
    End Sub

    Public Sub ConsultarListadoRequerimientoDeFruta()
        With DGVListadoRequerimiento
            ' Columns are rebuilt on every call, so repeated refreshes from the date pickers never
            ' duplicate them, and removing the columns also empties the old rows.
            .Columns.Clear()
            .Columns.Add("FOLIO", "FOLIO")
            .Columns.Add("FECHA", "FECHA")
            .Columns.Add("PEDIDOS", "PEDIDOS")
            .Columns.Add("FRUTA TOTAL", "FRUTA TOTAL")
            .Columns.Add("FRUTA VERDE", "FRUTA VERDE")
            .Columns(2).Width = 400
        End With

        Dim Cn As New SqlConnection
        Cn.ConnectionString = conection
        Cn.Open()
        ' BETWEEN includes both ends, and both dates are passed without their time part.
        Dim Cm As New SqlCommand("select Folio, Fecha, NumerosPedidos, Fruta_Total, Fruta_Total_Verde from Requerimiento_Fruta where Fecha between @FechaInicio and @FechaFin order by Folio", Cn)
        Cm.Parameters.AddWithValue("@FechaInicio", DTPFechaInicio.Value.Date)
        Cm.Parameters.AddWithValue("@FechaFin", DTPFechaFin.Value.Date)
        Dim Dr As SqlDataReader = Cm.ExecuteReader
        While Dr.Read
            ' Amounts use "0.00", so 12.5 shows as "12.50". The double-click handler reads these
            ' display strings back into the edit form.
            DGVListadoRequerimiento.Rows.Add(Dr(0), Format(Dr(1), "dd/MM/yyyy"), Dr(2).ToString, Format(Dr(3), "0.00"), Format(Dr(4), "0.00"))
        End While
        Cn.Close()
        ' After a refresh, no row is left highlighted.
        DGVListadoRequerimiento.ClearSelection()
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        ' The mode is set before the modal form opens, and the list is not reloaded here after it
        ' closes.
        StatusForm = "NUEVO"
        FrmRequerimientoDeFruta.ShowDialog()
    End Sub

    Private Sub DGVListadoRequerimiento_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVListadoRequerimiento.CellDoubleClick
        ' A double-click on the header row gives RowIndex -1 and is ignored.
        If e.RowIndex >= 0 Then
            StatusForm = "EDITAR"
            With FrmRequerimientoDeFruta
                ' The edit form's controls are filled from the grid's formatted cells before it is
                ' shown, so editing starts from the values on screen, not from a new query.
                .TxtFolioRequerimiento.Text = DGVListadoRequerimiento.Item(0, e.RowIndex).Value
                .DTPFechaRequerimiento.Value = CDate(DGVListadoRequerimiento.Item(1, e.RowIndex).Value)
                .TxtNumeroPedido.Text = DGVListadoRequerimiento.Item(2, e.RowIndex).Value
                .LbFrutaTotal.Text = DGVListadoRequerimiento.Item(3, e.RowIndex).Value
                .LbFrutaVerde.Text = DGVListadoRequerimiento.Item(4, e.RowIndex).Value
            End With
            FrmRequerimientoDeFruta.ShowDialog()
        End If
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A change to either date reloads the list right away.
    ''' </summary>
    Private Sub DTPFechaInicio_ValueChanged(sender As Object, e As EventArgs) Handles DTPFechaInicio.ValueChanged
        ConsultarListadoRequerimientoDeFruta()
    End Sub

    Private Sub DTPFechaFin_ValueChanged(sender As Object, e As EventArgs) Handles DTPFechaFin.ValueChanged
        ConsultarListadoRequerimientoDeFruta()
    End Sub

End Class
