Imports System.Data.SqlClient
''' <summary>
''' Listing of the waste/consumption exits (SalidaPorDesecho), modelled on
''' FrmListadoSalidaPorManifiesto; it opens FrmSalidaPorDesecho for a new or an existing exit.
''' </summary>
Public Class FrmListadoSalidaPorDesecho
    ''' <summary>
    ''' Does nothing when either mask box fails to parse, so the grid keeps what it showed before.
    ''' Otherwise it rebuilds the columns and appends one row for each SalidaPorDesecho record in
    ''' the range.
    ''' </summary>
    Public Sub consulta_Manifiesto()
        Dim fechaInicio As Date
        Dim fechaFin As Date
        ' Date.TryParse reads the text in the current culture's day and month order, while Load
        ' writes the boxes as day/month/year.
        If Not Date.TryParse(MaskFInicio.Text, fechaInicio) OrElse Not Date.TryParse(MaskFfin.Text, fechaFin) Then Exit Sub
        Call formato_manifiesto()

        Dim conexionBase As New SqlConnection
        conexionBase.ConnectionString = conection
        conexionBase.Open()
        ' BETWEEN includes both ends. Both parameters are midnight values, so if Fecha stores a
        ' time of day, a record at 10:00 on the last day falls outside the range.
        Dim consultalistado As New SqlCommand("SELECT * FROM SalidaPorDesecho WHERE Fecha BETWEEN @FechaInicio AND @FechaFin", conexionBase)
        consultalistado.Parameters.Add("@FechaInicio", SqlDbType.DateTime).Value = fechaInicio.Date
        consultalistado.Parameters.Add("@FechaFin", SqlDbType.DateTime).Value = fechaFin.Date
        Dim registro As SqlDataReader = consultalistado.ExecuteReader()
        While registro.Read
            ' Cells follow the order set by formato_manifiesto: column 1 is FOLIO, column 2 is
            ' FECHA, column 4 is CONCEPTO and column 3 is OBSERVACIONES. The '/' in the format is
            ' the current culture's date separator.
            Datos_Manifiesto.Rows.Add(registro(1), Format(registro(2), "dd/MM/yyyy"), registro(4), registro(3))
        End While
        conexionBase.Close()
    End Sub

    Private Sub formato_manifiesto()
        ' Removing every column also removes the grid's rows, so each query starts from an empty
        ' list.
        Datos_Manifiesto.Columns.Clear()
        Datos_Manifiesto.Columns.Add("FOLIO", "FOLIO")
        Datos_Manifiesto.Columns.Add("FECHA", "FECHA")
        Datos_Manifiesto.Columns.Add("CONCEPTO", "CONCEPTO")
        Datos_Manifiesto.Columns.Add("OBSERVACIONES", "OBSERVACIONES")
        Datos_Manifiesto.Columns(2).Width = 250
        Datos_Manifiesto.Columns(3).Width = 350
        Datos_Manifiesto.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Manifiesto.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    Private Sub FrmListadoSalidaPorDesecho_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Gives the first of the current month. Adding one month and stepping back one day gives
        ' that month's last day: day 30 for a 30-day month, and day 28 or 29 for February.
        Dim primerd As New DateTime(DateTime.Now.Year, DateTime.Now.Month, 1)
        MaskFInicio.Text = Format(primerd, "dd/MM/yyyy")
        MaskFfin.Text = Format(primerd.AddMonths(1).AddDays(-1), "dd/MM/yyyy")
        Call consulta_Manifiesto()
    End Sub

    Private Sub Datos_Manifiesto_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Manifiesto.DoubleClick
        ' This is set before the empty-row check, so it is "EDITAR" even when the method exits
        ' without opening anything.
        Seleccion = "EDITAR"
        If Datos_Manifiesto.CurrentRow Is Nothing Then Exit Sub
        With FrmSalidaPorDesecho
            ' Its Load builds the grid's columns, so the exit is filled in after it.
            AddHandler .Load, Sub()
            ' Fills the form only while its detail grid is still empty. The list's current row is
            ' read at that moment, and it is still the double-clicked row because the list waits
            ' on ShowDialog.
            If .DatosPresentaciones.RowCount < 1 Then
                .TxtFolio.Text = Datos_Manifiesto.Item(0, Datos_Manifiesto.CurrentRow.Index).Value
                .FechaLotificacion.Text = Datos_Manifiesto.Item(1, Datos_Manifiesto.CurrentRow.Index).Value
                .CmbTSalida.Text = Datos_Manifiesto.Item(2, Datos_Manifiesto.CurrentRow.Index).Value
                ' If turns Nothing into an empty string, and a DBNull value also prints as an
                ' empty string through ToString.
                .TxtObservaciones.Text = If(Datos_Manifiesto.Item(3, Datos_Manifiesto.CurrentRow.Index).Value, "").ToString

                Dim conexion_bse As New SqlConnection
                conexion_bse.ConnectionString = conection
                conexion_bse.Open()
                Dim consultar_detalle As New SqlCommand("SELECT * FROM Detalle_SalidaPorDesecho where Folio = @Folio", conexion_bse)
                consultar_detalle.Parameters.AddWithValue("@Folio", .TxtFolio.Text)
                Dim registro As SqlDataReader = consultar_detalle.ExecuteReader()
                While registro.Read
                    ' Columns 2 through 9 of each detail record become the eight cells, in the
                    ' detail grid's column order.
                    .DatosPresentaciones.Rows.Add(registro(2), registro(3), registro(4), registro(5), registro(6), registro(7), registro(8), registro(9))
                End While
                conexion_bse.Close()

                ' These calls are the reverse of the pair that BtnNuevo makes, and BtnGuardar is
                ' disabled for an exit that already exists.
                .bloquear_encabezado()
                .desbloquear_cuerpo()
                .BtnGuardar.Enabled = False
            End If
            End Sub
            .ShowDialog()
            ' The Load handler belongs to this instance, so after Dispose the next double-click
            ' attaches to a fresh form and handlers do not pile up.
            .Dispose()
        End With
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        ' These calls run on the default instance before ShowDialog, and so before its Load event
        ' fires.
        FrmSalidaPorDesecho.bloquear_cuerpo()
        FrmSalidaPorDesecho.desbloquear_encabezado()
        FrmSalidaPorDesecho.ShowDialog()
        ' Disposed once closed, so that the next opening starts from a fresh form.
        FrmSalidaPorDesecho.Dispose()
    End Sub

    ''' <summary>
    ''' One handler serves both mask boxes. Pressing Enter in either one reruns the query with both
    ''' current values.
    ''' </summary>
    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown, MaskFInicio.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call consulta_Manifiesto()
        End If
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
