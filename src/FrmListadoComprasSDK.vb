' Lists the purchase records whose date falls in a range typed into two masked boxes, and opens
' related forms from the resulting grid. Loading the form fills both boxes with today's date and
' runs the query, and pressing Enter in the end box runs it again. Each query rebuilds the grid's
' columns before reading rows. Double-clicking a row, or pressing Edit, copies that row into
' FrmDetalleCompra, loads its detail lines and shows that form modally. The grid can also be
' copied into a new Excel workbook.
Imports System.Data.Sql
Imports System.Data.SqlClient


Public Class FrmListadoComprasSDK
    ''' <summary>
    ''' Fills the grid with Compras rows whose FECHA lies between the two dates, both ends included,
    ''' so 01/03 to 05/03 returns rows dated 01/03 through 05/03.
    ''' </summary>
    Private Sub consulta_documentoscompra()
        ' Rebuilding the columns also drops any rows from an earlier query, so each call starts
        ' from an empty grid.
        formato_grid()
        ' The text is converted to a Date; if the mask is incomplete or invalid the list stays empty.
        Dim FechaI As Date
        Dim FechaF As Date
        If Not Date.TryParse(MaskFInicio.Text, FechaI) OrElse Not Date.TryParse(MaskFfin.Text, FechaF) Then Exit Sub

        Dim mycon As New SqlConnection
        Try
        mycon.ConnectionString = conection
        mycon.Open()
        Dim myCmd As New SqlCommand("select * FROM Compras where FECHA between @FechaI and @FechaF", mycon)
        myCmd.Parameters.AddWithValue("@FechaI", FechaI.Date)
        myCmd.Parameters.AddWithValue("@FechaF", FechaF.Date)
        Dim myDR As SqlDataReader = myCmd.ExecuteReader
        While myDR.Read
            ' Reader columns 0–4, 6 and 7 fill the seven grid columns in order, and reader column
            ' 5 is skipped; the date in column 1 is shown as day-month-year.
            DatosCombo.Rows.Add(myDR(0), Format(myDR(1), "dd-MM-yyyy"), myDR(2), myDR(3), myDR(4), myDR(6), myDR(7))
        End While
        Finally
            mycon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The column order set here is the one DatosCombo_DoubleClick and the Excel export rely on
    ''' when they read cells by index.
    ''' </summary>
    Private Sub formato_grid()
        DatosCombo.Columns.Clear()
        DatosCombo.Columns.Add("FECHA", "ID")
        DatosCombo.Columns.Add("FECHA", "FECHA")
        DatosCombo.Columns.Add("LOTE", "CONCEPTO")
        DatosCombo.Columns.Add("LOTE", "SERIE")
        DatosCombo.Columns.Add("HUERTO", "FOLIO")
        DatosCombo.Columns.Add("PRODUCTOR", "PROVEEDOR")
        DatosCombo.Columns.Add("PRECIO", "TOTAL")

        DatosCombo.Columns(1).Width = 60
        DatosCombo.Columns(2).Width = 120
        DatosCombo.Columns(3).Width = 60
        DatosCombo.Columns(4).Width = 60
        DatosCombo.Columns(5).Width = 340
        DatosCombo.Columns(6).Width = 80
    End Sub


    Private Sub FrmListadoComprasSDK_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fecha_hoy As Date = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        Dim fecha As Date = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        Dim fectext As String = Date.Now().ToLongDateString()
        ' Both boxes start on today's date, so the first list shows only today's purchases.
        MaskFInicio.Text = Format(fecha_hoy, "dd/MM/yyyy")
        MaskFfin.Text = Format(fecha, "dd/MM/yyyy")

        formato_grid()
        consulta_documentoscompra()

    End Sub


    Private Sub DatosCombo_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DatosCombo.CellContentClick

    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click

    End Sub

    Private Sub MaskFInicio_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles MaskFInicio.MaskInputRejected

    End Sub

    Private Sub MaskFfin_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MaskFfin.KeyDown
        ' Enter in the end-date box re-runs the query with the current range.
        If e.KeyCode = Keys.Enter Then
            consulta_documentoscompra()
        End If
    End Sub
    Private Sub MaskFfin_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub

    Private Sub Panel4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel4.Paint

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The same date range is passed to the extraction form before it is shown modally.
        FrmListadoComprasExtraer.MaskFInicio.Text = MaskFInicio.Text
        FrmListadoComprasExtraer.MaskFfin.Text = MaskFfin.Text
        FrmListadoComprasExtraer.ShowDialog()
    End Sub

    Private Sub DatosCombo_DockChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatosCombo.DockChanged

    End Sub

    Private Sub DatosCombo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatosCombo.DoubleClick
        If DatosCombo.Rows.Count > 0 Then
            ' The detail form's grid is reset first so rows from an earlier purchase don't remain.
            FrmDetalleCompra.formato_grid()
            ' Cell 0 holds the purchase ID, which selects the detail lines below.
            Dim ID As Object = DatosCombo(0, DatosCombo.CurrentRow.Index).Value
            FrmDetalleCompra.TxtConcepto.Text = DatosCombo(2, DatosCombo.CurrentRow.Index).Value
            FrmDetalleCompra.MaskFInicio.Text = DatosCombo(1, DatosCombo.CurrentRow.Index).Value
            FrmDetalleCompra.TxtSerie.Text = DatosCombo(3, DatosCombo.CurrentRow.Index).Value
            FrmDetalleCompra.TxtFolio.Text = DatosCombo(4, DatosCombo.CurrentRow.Index).Value
            FrmDetalleCompra.TxtProveedor.Text = DatosCombo(5, DatosCombo.CurrentRow.Index).Value

            Dim mycon2 As New SqlConnection
            Try
            mycon2.ConnectionString = conection
            mycon2.Open()
            Dim myCmd10 As New SqlCommand("select dc.*, UM.unidad_medida FROM Detalle_Compra DC inner join Catalogo_unidadmedida UM on DC.Id_unidadmedida = UM.Id_unidadmedida where Id_compra = @Id_compra", mycon2)
            myCmd10.Parameters.AddWithValue("@Id_compra", ID)
            Dim myDR10 As SqlDataReader = myCmd10.ExecuteReader

            While myDR10.Read

                ' Each detail row is added in the reader order shown, leaving out reader columns 1
                ' and 5.
                FrmDetalleCompra.Resumen.Rows.Add(myDR10(0), myDR10(2), myDR10(3), myDR10(4), myDR10(13), myDR10(6), myDR10(7), myDR10(8), myDR10(9), myDR10(10), myDR10(11), myDR10(12))
                ' Each detail row combines its value with the label's current text, so the labels
                ' build up over all of the purchase's lines.
                FrmDetalleCompra.Label6.Text = myDR10(4) + FrmDetalleCompra.Label6.Text
                FrmDetalleCompra.Label7.Text = myDR10(7) + FrmDetalleCompra.Label7.Text
                FrmDetalleCompra.Label9.Text = myDR10(8) + FrmDetalleCompra.Label9.Text
                FrmDetalleCompra.Label11.Text = myDR10(9) + FrmDetalleCompra.Label11.Text
            End While
            Finally
                mycon2.Close()
            End Try
            ' The detail form is shown only after the connection is closed, so it sees every
            ' loaded line.
            FrmDetalleCompra.ShowDialog()
        End If
    End Sub

    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        ' Edit behaves exactly like a double-click on the current row.
        DatosCombo_DoubleClick(sender, e)
    End Sub

    Private Sub BtnExcel_Click(sender As Object, e As EventArgs) Handles BtnExcel.Click
        Dim ExcelApp As New Microsoft.Office.Interop.Excel.Application
        Dim libro As Microsoft.Office.Interop.Excel.Workbook = ExcelApp.Workbooks.Add
        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet = libro.Worksheets.Add
        Encabezado_SGCI(hoja, "COMPRAS", 2, "LISTADO DE COMPRAS", "-", "-", "-", "Compras", 1, 1, 65, 30)
        ' Headers go on row 9 and data from row 10, one column right of the grid's index; grid
        ' cell column 2, row 3 lands in row 13, column 4 (D).
        For c As Integer = 0 To DatosCombo.Columns.Count - 1
            hoja.Cells(9, c + 2) = DatosCombo.Columns(c).HeaderText
            For r As Integer = 0 To DatosCombo.Rows.Count - 1
                hoja.Cells(r + 10, c + 2) = DatosCombo(c, r).Value
            Next
        Next
        ' Excel is made visible only after every cell is written, so the user sees the finished
        ' sheet.
        ExcelApp.Visible = True
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
