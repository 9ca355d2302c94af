' Lists exit-by-manifest records between two dates typed into masked boxes, lets the user open one
' for editing or start a new one in FrmSalidaPorManifiesto, and copies the list to an Excel sheet.
' Load fills the boxes with the current month and runs the query, and pressing Enter in either box
' runs it again. Each query rebuilds the grid's columns before adding rows, and the edit and
' export handlers read cells by position, so they depend on the column order set in
' formato_manifiesto.
Imports System.Data.SqlClient
Public Class FrmListadoSalidaPorManifiesto
    Public Sub consulta_Manifiesto()
        Dim primerd As DateTime
        Dim ultimod As DateTime
        primerd = New DateTime(DateTime.Now.Year, DateTime.Now.Month, 1)
        ultimod = primerd.AddMonths(1).AddDays(-1)

        Dim marcadeldia As String = System.DateTime.Now.ToLongDateString()
        Dim fechaInicio As Date
        Dim fechaFin As Date
        ' If either box does not parse as a date, nothing is queried and the grid keeps the rows
        ' it already shows.
        If Not Date.TryParse(MaskFInicio.Text, fechaInicio) OrElse Not Date.TryParse(MaskFfin.Text, fechaFin) Then Exit Sub


        ' Clearing and re-adding the columns also drops all existing rows, so each query starts
        ' from an empty grid.
        Call formato_manifiesto()

        Using conexionBase As New SqlConnection
        conexionBase.ConnectionString = conection
        conexionBase.Open()

        Dim consultalistadoportrasn As New SqlCommand("SELECT * FROM SalidaPorManifiesto WHERE Fecha BETWEEN @FechaInicio AND @FechaFin", conexionBase)
        ' Only the date part is sent, and BETWEEN includes both ends.
        consultalistadoportrasn.Parameters.Add("@FechaInicio", SqlDbType.DateTime).Value = fechaInicio.Date
        consultalistadoportrasn.Parameters.Add("@FechaFin", SqlDbType.DateTime).Value = fechaFin.Date
        Using registro As SqlDataReader = consultalistadoportrasn.ExecuteReader()
        While registro.Read
            ' Reader fields are placed by position: field 1 is the invoice, field 2 is the date as
            ' dd/MM/yyyy text, field 5 is the client, field 3 is the order and field 4 is the
            ' pallet count, matching the five headers in formato_manifiesto.
            Datos_Manifiesto.Rows.Add(registro(1), Format(registro(2), "dd/MM/yyyy"), registro(5), registro(3), registro(4))
        End While
        End Using
        conexionBase.Close()
        End Using

    End Sub

    Private Sub formato_manifiesto()
        ' Column indexes 0 to 4 set here are the positions the edit handler and the export read
        ' back.
        Datos_Manifiesto.Columns.Clear()
        Datos_Manifiesto.Columns.Add("CLAVE", "No FACTURA")
        Datos_Manifiesto.Columns.Add("FECHA", "FECHA")
        Datos_Manifiesto.Columns.Add("FECHA", "CLIENTE")
        Datos_Manifiesto.Columns.Add("TRANSPORTISTA", "NO PEDIDO")
        Datos_Manifiesto.Columns.Add("PEDIDO", "NO PALLETS")


        Datos_Manifiesto.Columns(0).Width = 100
        Datos_Manifiesto.Columns(1).Width = 100
        Datos_Manifiesto.Columns(2).Width = 250
        Datos_Manifiesto.Columns(3).Width = 100
        Datos_Manifiesto.Columns(3).Width = 100

        Datos_Manifiesto.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Manifiesto.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    Private Sub FrmListadoSalidaPorManifiesto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'PARA QUE SE MUESTRE EL MES EN EN QUE ESTAMOS LABORANDO
        Dim primerd As DateTime
        Dim ultimod As DateTime
        ' For a 30-day month, primerd is day 1, and one month later minus one day gives day 30, so
        ' the range covers the whole month.
        primerd = New DateTime(DateTime.Now.Year, DateTime.Now.Month, 1)
        ultimod = primerd.AddMonths(1).AddDays(-1)

        Dim marcadeldia As String = System.DateTime.Now.ToLongDateString()
        MaskFInicio.Text = Format(primerd, "dd/MM/yyyy")
        MaskFfin.Text = Format(ultimod, "dd/MM/yyyy")
        ' Runs after both boxes are filled, so the first query always has a parseable range.
        Call consulta_Manifiesto()
    End Sub

    Private Sub Datos_Manifiesto_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Manifiesto.CellContentClick

    End Sub

    ''' <summary>
    ''' Serves both the grid double-click and the Edit button, and both act on the current row.
    ''' </summary>
    Private Sub Datos_Manifiesto_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Manifiesto.DoubleClick, BtnEditar.Click
        If Datos_Manifiesto.CurrentRow Is Nothing Then Exit Sub
        ' Shared mode flag for the edit form to read.
        Seleccion = "EDITAR"

        Dim columnanumero As Integer = 0
        Dim cod_suc As String = ""
        Dim columnacolecto As Integer = 0
        Dim cod_colec As String = ""
        Dim clave As String = ""
        Dim No_Factura As String = ""
        With FrmSalidaPorManifiesto
            ' Its Load builds the grid's columns, so the manifest is filled in after it.
            AddHandler .Load, Sub()
            ' Filling only an empty detail grid keeps the detail rows from being added twice if
            ' Load fires again.
            If .DatosPresentaciones.RowCount < 1 Then
                .TxtFolio.Text = Datos_Manifiesto.Item(0, Datos_Manifiesto.CurrentRow.Index).Value
                No_Factura = Datos_Manifiesto.Item(0, Datos_Manifiesto.CurrentRow.Index).Value
                ' The cell already holds dd/MM/yyyy text, and a string ignores the numeric format,
                ' so the date passes through unchanged.
                .FechaLotificacion.Text = String.Format("{0:000}", Datos_Manifiesto.Item(1, Datos_Manifiesto.CurrentRow.Index).Value)
                .TxtCliente.Text = Datos_Manifiesto.Item(2, Datos_Manifiesto.CurrentRow.Index).Value
                .TxtNPedido.Text = Datos_Manifiesto.Item(3, Datos_Manifiesto.CurrentRow.Index).Value
                .TxtNPallets.Text = Datos_Manifiesto.Item(4, Datos_Manifiesto.CurrentRow.Index).Value
                'CONSULTAS DE DETALLE

                Using conexion_bse As New SqlConnection
                conexion_bse.ConnectionString = conection
                conexion_bse.Open()

                Dim consultar_detalle As New SqlCommand("SELECT * FROM Detalle_SalidaPorManifiesto where No_Factura = @No_Factura", conexion_bse)
                consultar_detalle.Parameters.AddWithValue("@No_Factura", No_Factura)
                Using registro As SqlDataReader = consultar_detalle.ExecuteReader()
                While registro.Read
                    ' Detail fields 2 through 7 go into the six detail columns in order.
                    .DatosPresentaciones.Rows.Add(registro(2), registro(3), registro(4), registro(5), registro(6), registro(7))
                End While
                End Using
                conexion_bse.Close()
                End Using

                ' With the header locked and the body open, only the detail lines can be edited,
                ' and saving is switched off.
                .bloquear_encabezado()
                .desbloquear_cuerpo()
                .BtnGuardar.Enabled = False


            End If
            End Sub
            .ShowDialog()
            ' Disposing the default instance makes the next opening build a fresh form with its
            ' Load handler attached again.
            .Dispose()
        End With
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        ' The body is locked and the header is opened before showing, which is the reverse of the
        ' edit path.
        FrmSalidaPorManifiesto.bloquear_cuerpo()
        FrmSalidaPorManifiesto.desbloquear_encabezado()
        FrmSalidaPorManifiesto.ShowDialog()
        ' Disposed once closed, so that the next opening starts from a fresh form.
        FrmSalidaPorManifiesto.Dispose()
    End Sub

    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        ' Enter reruns the query with both boxes as they now stand.
        If e.KeyCode = Keys.Enter Then
            Call consulta_Manifiesto()
        End If
    End Sub

    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub

    Private Sub MaskFInicio_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFInicio.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call consulta_Manifiesto()
        End If
    End Sub

    Private Sub MaskFInicio_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFInicio.MaskInputRejected

    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The listed exits to a sheet, as FrmListadoComprasSDK writes its list.
    ''' </summary>
    Private Sub BtnExcel_Click(sender As Object, e As EventArgs) Handles BtnExcel.Click
        Dim ExcelApp As New Microsoft.Office.Interop.Excel.Application
        Dim libro As Microsoft.Office.Interop.Excel.Workbook = ExcelApp.Workbooks.Add
        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet = libro.Worksheets.Add
        Encabezado_SGCI(hoja, "SALIDAS POR MANIFIESTO", 2, "LISTADO DE SALIDAS POR MANIFIESTO", "-", "-", "-", "Almacen", 1, 1, 65, 30)
        ' Headers go on sheet row 9 from column 2 on, and grid cell (column c, row r) lands at row
        ' r+10, column c+2, so row 0, column 0 becomes row 10, column 2.
        For c As Integer = 0 To Datos_Manifiesto.Columns.Count - 1
            hoja.Cells(9, c + 2) = Datos_Manifiesto.Columns(c).HeaderText
            For r As Integer = 0 To Datos_Manifiesto.Rows.Count - 1
                hoja.Cells(r + 10, c + 2) = Datos_Manifiesto(c, r).Value
            Next
        Next
        ' The sheet is shown only after it is filled, and Excel is left open for the user.
        ExcelApp.Visible = True
    End Sub
End Class
