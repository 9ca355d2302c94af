' Lists corrective maintenance orders whose date falls in a range chosen with two date pickers,
' and opens a detail form for new or existing orders. On load the range defaults to the first day
' of the previous month through today. BuscarMantenimientoCorrectivo then rebuilds the grid
' columns and refills the rows from the database, and any change to either picker runs that search
' again. Double-clicking a row passes its hidden ID to the detail form. The public Marcador field
' records whether that form was opened for a new order (0) or an existing one (1).
Imports System.Data.SqlClient

Public Class FrmListadoOrdenesMantenimiento

    Public Marcador As Integer

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        Me.Marcador = 0
        FrmMantenimientoCorrectivo.ShowDialog()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub FrmListadoOrdenesMantenimiento_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Fecha As Date
        Dim Text As String

        ' In January the previous month would be month zero, so the range starts on the first of
        ' the current month instead. For example, on 15 March the start is 1 February, and on 10
        ' January it is 1 January.
        If Date.Now.Month > 1 Then
            Fecha = New Date(Date.Now.Year, Date.Now.Month - 1, 1)
            DTPFechaInicio.Text = Format(Fecha, "dd/MM/yyyy")
        Else
            Fecha = New Date(Date.Now.Year, Date.Now.Month, 1)
            DTPFechaInicio.Text = Format(Fecha, "dd/MM/yyyy")
        End If

        Fecha = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        Text = Date.Now.ToLongDateString
        DTPFechaFin.Text = Format(Fecha, "dd/MM/yyyy")

        ' Loads the grid once for the default range.
        BuscarMantenimientoCorrectivo()
    End Sub

    Private Sub FormatoDGVListadoOrdenes()
        With DGVListadoOrdenes

            ' Rebuilding the columns on every search also drops the old rows, so each search fills
            ' an empty grid.
            .Columns.Clear()
            .Columns.Add("ID_MANTENIMIENTO", "ID_MANTENIMIENTO")
            .Columns.Add("FOLIO", "FOLIO")
            .Columns.Add("FECHA SOLICITUD", "FECHA SOLICITUD")
            .Columns.Add("SOLICITANTE", "SOLICITANTE")
            .Columns.Add("DEPARTAMENTO", "DEPARTAMENTO")
            .Columns.Add("ESTATUS", "ESTATUS")
            .Columns.Add("DESCRIPCIÓN", "DESCRIPCIÓN")

            ' Column 0 holds the order ID. It is hidden from the user but read back by the
            ' double-click handler.
            .Columns(0).Visible = False

            .Columns(1).Width = 100
            .Columns(2).Width = 150
            .Columns(3).Width = 250
            .Columns(4).Width = 200
            .Columns(5).Width = 150
            .Columns(6).Width = 350

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With

    End Sub


    Public Sub BuscarMantenimientoCorrectivo()

        With DGVListadoOrdenes
            Dim contador As Integer

            Call FormatoDGVListadoOrdenes()

            Using Cn As New SqlConnection
            Dim Cm As SqlCommand
            Dim Dr As SqlDataReader
            Cn.ConnectionString = conection
            Cn.Open()
            Cm = New SqlCommand("select COUNT(*) from Mantenimiento_Correctivo", Cn)
            Dim tamano As Integer = Cm.ExecuteScalar.ToString
            ' A nonzero count converts to True. When the table is empty the date query is skipped
            ' and the grid shows only headers.
            If tamano Then

                contador = 0

                ' BETWEEN includes both ends. Each picker passes only its date part, with no time
                ' of day.
                Cm = New SqlCommand(" select * from Mantenimiento_Correctivo MC inner join Catalogo_Departamentos CD on MC.Id_Departamento=CD.Id_Departamento  where Fecha between @FechaInicio and @FechaFin ", Cn)
                Cm.Parameters.AddWithValue("@FechaInicio", DTPFechaInicio.Value.Date)
                Cm.Parameters.AddWithValue("@FechaFin", DTPFechaFin.Value.Date)

                Dr = Cm.ExecuteReader
                Using Dr
                While Dr.Read
                    ' Reader ordinals follow the column order of the joined result, so indexes
                    ' such as 25 and 27 move if either table's columns change. The seven values
                    ' must match the seven grid columns in order.
                    DGVListadoOrdenes.Rows.Add(Dr(0), Dr(1), Format(Dr(2), "dd-MM-yyyy"), Dr(4).ToString, Dr(27).ToString, Dr(25).ToString, Dr(8).ToString)
                End While
                Dr.Close()
                End Using

                ' Clears the selection so that no row appears chosen after a refresh.
                DGVListadoOrdenes.ClearSelection()

            End If
            Cn.Close()
            End Using

        End With

    End Sub

    Private Sub DGVListadoOrdenes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVListadoOrdenes.CellDoubleClick
        ' Double-clicking a header gives row index -1, which has no order to open.
        If e.RowIndex < 0 Then Exit Sub
        Marcador = 1

        If e.RowIndex >= 0 Then
            With FrmMantenimientoCorrectivo

                ' Takes the hidden ID from the current row, which is the row just double-clicked.
                .TxtIDMantenimiento.Text = DGVListadoOrdenes.Item(0, DGVListadoOrdenes.CurrentRow.Index).Value

            End With
        End If

        FrmMantenimientoCorrectivo.ShowDialog()

    End Sub

    Private Sub DGVListadoOrdenes_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DGVListadoOrdenes.CellFormatting
        If e.RowIndex >= 0 Then
            With DGVListadoOrdenes
                Dim valor_estado As Object = .Rows(e.RowIndex).Cells("ESTATUS").Value

                ' Runs for every cell. Rows whose status is INCOMPLETO get a white background, and
                ' every other status gets light gray.
                If valor_estado = "INCOMPLETO" Then
                    .Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = If(valor_estado = "INCOMPLETO", Color.White, Color.White)
                Else
                    .Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = If(valor_estado = "COMPLETO", Color.LightGray, Color.LightGray)
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Both pickers rerun the full search whenever their value changes, including when the Load
    ''' handler sets them.
    ''' </summary>
    Private Sub DTPFechaInicio_ValueChanged(sender As Object, e As EventArgs) Handles DTPFechaInicio.ValueChanged
        BuscarMantenimientoCorrectivo()
    End Sub

    Private Sub DTPFechaFin_ValueChanged(sender As Object, e As EventArgs) Handles DTPFechaFin.ValueChanged
        BuscarMantenimientoCorrectivo()
    End Sub

End Class
