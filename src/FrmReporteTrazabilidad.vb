' Builds a traceability report in a new, visible Excel workbook from SQL Server tables. It reports
' either every active batch on a chosen date or a single batch and presentation. Two radio buttons
' set which inputs are enabled, and Aceptar reads that choice to pick a branch. Both branches
' follow the same chain: the batch header from Lotificacion, product rows from
' Lotificacion_Productos with names from Catalogo_Productos and lot/quantity pairs from
' Detalle_LotificacionProductos, then reprocess lines from Reproceso_Batch. The lot branch uses
' the shared values lote, codigopresentacion and Presentacion as they stand when Aceptar is
' pressed, while the date branch overwrites them for each batch.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Public Class FrmReporteTrazabilidad

    Private Sub FrmReporteTrazabilidad_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Setting Checked raises RFecha_CheckedChanged, so the form opens in date mode with the
        ' date picker enabled and the batch button disabled.
        RFecha.Checked = True

    End Sub
    ''' <summary>
    ''' Date mode enables only the date picker and clears the reference text, which the lot branch
    ''' of BtnAceptar_Click requires to be non-empty.
    ''' </summary>
    Private Sub RFecha_CheckedChanged(sender As Object, e As EventArgs) Handles RFecha.CheckedChanged
        DTFecha.Enabled = True
        TxtReferencia.Enabled = False
        TxtReferencia.Text = ""
        BtnLote.Enabled = False


    End Sub

    ''' <summary>
    ''' Lot mode disables the date picker and the reference box, clears the reference text and
    ''' enables the button that opens the batch list.
    ''' </summary>
    Private Sub RLote_CheckedChanged(sender As Object, e As EventArgs) Handles RLote.CheckedChanged
        DTFecha.Enabled = False
        TxtReferencia.Enabled = False
        TxtReferencia.Text = ""
        BtnLote.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens FrmListadoBatch modally through its default instance, so this form waits until that
    ''' dialog is closed.
    ''' </summary>
    Private Sub BtnLote_Click(sender As Object, e As EventArgs) Handles BtnLote.Click
        FrmListadoBatch.ShowDialog()
    End Sub

    ''' <summary>
    ''' The date branch loops over batches and stacks one block per batch, while the lot branch
    ''' fills a fixed layout for one batch. Each query opens its own SqlConnection because a
    ''' connection holds only one open SqlDataReader at a time without MARS, and the outer readers
    ''' stay open while the inner lookups run.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click

        ' Incremento is the worksheet row being written; it is advanced after each block so
        ' sections stack downward without overlapping.
        Dim Incremento As Integer = 6
        ' max is the column cursor for detail lot/quantity pairs; it is reset to 4 before each
        ' product.
        Dim max As Integer = 7
        Dim Cantidad As Decimal = 0
        Dim Fecha As String = ""
        Dim xApp As Excel.Application
        Dim xLibro As Excel.Workbook
        Dim Libro As String = ""
        Dim xHoja As Excel.Worksheet
        Dim Continua As Integer = 0
        Dim CantidadBatch As Decimal = 0
        Dim CantidadProducto As Decimal = 0
        Dim x As Integer = 0
        Dim Contador As Integer = 0
        Dim CantidadSalida As Decimal = 0
        Dim Lote1 As Integer = 0
        Dim Columna1 As Integer = 0
        Dim encontrar1 As Integer = 0
        Dim IdBatch1 As Integer = 0
        Dim Coloca1 As Integer = 0
        Dim Producto As String = ""
        Dim Renglon As Integer = 0
        Dim Fila As Integer = 1
        ' Date mode runs whenever RFecha is checked; otherwise the lot branch runs.
        If RFecha.Checked = True Then

            Dim Validar As String = "NO"

            'Abrimos Excel
            xApp = New Excel.Application()
            ' Excel is made visible before anything is written, so the user watches the sheet
            ' fill, and the workbook is left open and unsaved.
            xApp.Visible = True
            xLibro = xApp.Workbooks.Add

            'Creamos Hoja
            xHoja = xLibro.Worksheets.Add()
            xHoja.Name = "MANIFIESTO"



            '=====================================================================================================================================================================================================================
            '=====================================================================================================================================================================================================================
            Dim oRango = xHoja.Cells(1, 1)
            ' Places the logo relative to cell A1: half a column width right of A1's left edge,
            ' then 170 points to the left, and never below 1. For example, a 48-point column at
            ' left 0 gives 0 + 24 - 170 = -146, so Left becomes 1.
            Dim respectoAlColumnaIzquierda As Double = oRango.Offset(0, 1).Left - oRango.Left
            Dim Left As Single = oRango.Left + (respectoAlColumnaIzquierda / 2) - 170
            If Left < 1 Then Left = 1
            Dim respectoAlFilaSuperior As Double = oRango.Offset(1, 0).Top - oRango.Top
            ' The vertical position is worked out the same way: a 15-point row at top 0 gives 0 +
            ' 7.5 - 127.5 = -120, which is clamped to 1, so the logo normally sits at the top-left
            ' corner.
            Dim Top As Single = oRango.Top + (respectoAlFilaSuperior / 2) - 127.5
            If Top < 1 Then Top = 1
            ' The picture is embedded (LinkToFile false, SaveWithDocument true) at 110 x 70
            ' points; the picture is skipped if the file is not at this path.
            If System.IO.File.Exists("C:\Users\Midevel\Desktop\Brarotra-lge.gif") Then xHoja.Shapes.AddPicture("C:\Users\Midevel\Desktop\Brarotra-lge.gif", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoTrue, Left, Top, 110, 70)
            'Encabezados

            xHoja.Range("C3:F3").Merge()
            xHoja.Range("C3:F3").Font.Name = "Arial"
            xHoja.Range("C3:F3").Value = "BRAROTRA FRESH FOOD SAPI DE CV"
            xHoja.Range("C3:F3").Font.Size = 12
            xHoja.Range("C3:F3").HorizontalAlignment = Excel.Constants.xlCenter

            xHoja.Range("C4:F4").Merge()
            xHoja.Range("C4:F4").Font.Name = "Arial"
            xHoja.Range("C4:F4").Value = "REPORTE DE TRAZABILIDAD"
            xHoja.Range("C4:F4").Font.Size = 12
            xHoja.Range("C4:F4").HorizontalAlignment = Excel.Constants.xlCenter

            xHoja.Range("C5:F5").Merge()
            xHoja.Range("C5:F5").Font.Name = "Arial"
            ' The third title line shows the date picker's display text, while the query below
            ' uses a separately formatted value.
            xHoja.Range("C5:F5").Value = "del " & DTFecha.Text
            xHoja.Range("C5:F5").Font.Size = 12
            xHoja.Range("C5:F5").HorizontalAlignment = Excel.Constants.xlCenter
            ' The titles occupy rows 3 to 5, so moving from 6 to 7 starts the first batch block on
            ' row 7.
            Incremento = Incremento + 1


            '=====================================================================================================================================================================================================================
            '=====================================================================================================================================================================================================================
            Fecha = DTFecha.Value.ToString("yyyy/MM/dd")


            Using conexion1 As New SqlConnection
            conexion1.ConnectionString = (conection)
            conexion1.Open()
            Dim comando1 As New SqlCommand("SELECT * FROM Lotificacion where Fecha_lotificacion = @Fecha and estatus = 1", conexion1)
            comando1.Parameters.AddWithValue("@Fecha", Fecha)
            Dim Dr1 As SqlDataReader


            Dr1 = comando1.ExecuteReader
            ' Each batch produces one block. Row N holds LOTE, CODIGO PRESENTACION and CAPACIDAD,
            ' row N+1 the presentation name, row N+3 the column headings, and products start at
            ' N+4. With the first batch on row 7, the headings land on row 10 and the products
            ' start on row 11.
            While Dr1.Read
                'Cantidades
                Cantidad = CDec(Dr1.Item(4))
                ' lote and codigopresentacion are shared values overwritten here for each batch,
                ' and every nested query below reads them. After the loop they hold the last
                ' batch's values.
                lote = Dr1.Item(1)
                codigopresentacion = Dr1.Item(8)

                xHoja.Cells(Incremento, 1) = "LOTE:"
                xHoja.Cells(Incremento, 1).Font.Bold = True

                xHoja.Cells(Incremento, 4) = "CODIGO PRESENTACION:"
                xHoja.Cells(Incremento, 4).Font.Bold = True

                xHoja.Cells(Incremento, 7) = "CAPACIDAD:"
                xHoja.Cells(Incremento, 7).Font.Bold = True
                xHoja.Cells(Incremento, 2) = lote
                xHoja.Cells(Incremento, 6) = codigopresentacion

                xHoja.Cells(Incremento, 8) = Cantidad


                Incremento = Incremento + 1

                Using conexionPresentacion As New SqlConnection
                conexionPresentacion.ConnectionString = (conection)
                conexionPresentacion.Open()
                Dim comandoPresentacion As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion = @Codigo", conexionPresentacion)
                comandoPresentacion.Parameters.AddWithValue("@Codigo", codigopresentacion)
                Dim DrPresentacion As SqlDataReader

                DrPresentacion = comandoPresentacion.ExecuteReader
                ' If several catalog rows match, the last one's name wins; if none match,
                ' Presentacion keeps whatever value it already had.
                While DrPresentacion.Read
                    Presentacion = DrPresentacion.Item(1)
                End While
                conexionPresentacion.Close()
                End Using

                xHoja.Cells(Incremento, 1) = "PRESENTACION:"
                xHoja.Cells(Incremento, 1).Font.Bold = True
                xHoja.Cells(Incremento, 3) = Presentacion
                xHoja.Cells(Incremento, 3).Font.Bold = True

                ' Skips one blank row before the headings; only column A of the heading row gets
                ' the grey fill and 8-point Arial.
                Incremento = Incremento + 2
                xHoja.Cells(Incremento, 1).Font.Name = "Arial"
                xHoja.Cells(Incremento, 1).Interior.ColorIndex = 15
                xHoja.Cells(Incremento, 1).Font.Size = 8
                xHoja.Cells(Incremento, 1).Font.Name = "Arial"
                xHoja.Cells(Incremento, 1).Font.Size = 8

                xHoja.Cells(Incremento, 1).Value = "PRODUCTO"
                xHoja.Cells(Incremento, 4).Value = "LOTE 1"
                xHoja.Cells(Incremento, 5).Value = "CANT. 1"
                xHoja.Cells(Incremento, 6).Value = "LOTE 2"
                xHoja.Cells(Incremento, 7).Value = "CANT. 2"
                xHoja.Cells(Incremento, 8).Value = "LOTE 3"
                xHoja.Cells(Incremento, 9).Value = "CANT. 3"


                Incremento = Incremento + 1



                Using conexion As New SqlConnection
                conexion.ConnectionString = (conection)
                conexion.Open()
                ' Runs inside the outer batch loop, so it lists the products for the batch and
                ' presentation just read from Dr1.
                Dim comando As New SqlCommand("SELECT * FROM Lotificacion_Productos where Id_Batch = @Lote and Id_Presentacion = @Presentacion ", conexion)
                comando.Parameters.AddWithValue("@Lote", lote)
                comando.Parameters.AddWithValue("@Presentacion", codigopresentacion)
                Dim Dr As SqlDataReader


                Dr = comando.ExecuteReader
                ' Each product of this batch gets one sheet row, with the product name in column
                ' A.
                While Dr.Read
                    IProducto = Dr.Item(2)

                    max = 4
                    Using conexion2 As New SqlConnection
                    conexion2.ConnectionString = (conection)
                    conexion2.Open()
                    Dim Comando2 As New SqlCommand("SELECT * FROM Catalogo_Productos where ID_Producto = @IdProducto", conexion2)
                    Comando2.Parameters.AddWithValue("@IdProducto", IProducto)
                    Dim Dr2 As SqlDataReader
                    Dr2 = Comando2.ExecuteReader
                    ' When the catalog has no matching product, column A of this row stays blank
                    ' but the row is still used.
                    While Dr2.Read
                        xHoja.Cells(Incremento, 1) = Dr2.Item(1)
                    End While
                    conexion2.Close()
                    End Using
                    Using conexionDetalle As New SqlConnection
                    conexionDetalle.ConnectionString = (conection)
                    conexionDetalle.Open()
                    ' Detail rows must match product, batch and presentation together; their items
                    ' 3 and 4 supply each lot/quantity pair.
                    Dim comandoDetalle As New SqlCommand("SELECT * FROM Detalle_LotificacionProductos where Id_Producto = @IdProducto and Id_Batch = @Lote and Id_Presentacion = @Presentacion", conexionDetalle)
                    comandoDetalle.Parameters.AddWithValue("@IdProducto", IProducto)
                    comandoDetalle.Parameters.AddWithValue("@Lote", lote)
                    comandoDetalle.Parameters.AddWithValue("@Presentacion", codigopresentacion)
                    Dim DrDetalle As SqlDataReader

                    DrDetalle = comandoDetalle.ExecuteReader

                    ' Each detail row fills one pair and moves two columns right. The first pair
                    ' goes to columns 4 and 5 (LOTE 1, CANT. 1), the second to 6 and 7, and the
                    ' third to 8 and 9. A fourth detail row would go to columns 10 and 11, which
                    ' have no heading.
                    While DrDetalle.Read
                        xHoja.Cells(Incremento, max) = DrDetalle.Item(3)
                        max = max + 1
                        xHoja.Cells(Incremento, max) = DrDetalle.Item(4)
                        max = max + 1


                    End While
                    conexionDetalle.Close()
                    End Using



                    ' Advances one row per product even when the product has no detail rows.
                    Incremento = Incremento + 1
                End While
                conexion.Close()
                End Using
                ' Leaves one blank row before the REPROCESO label.
                Incremento = Incremento + 1

                xHoja.Cells(Incremento, 1) = "REPROCESO:"
                xHoja.Cells(Incremento, 1).Font.Bold = True
                Using conexionBatch As New SqlConnection
                conexionBatch.ConnectionString = (conection)
                conexionBatch.Open()
                Dim ComandoBatch As New SqlCommand("SELECT * FROM Reproceso_Batch WHERE Id_Batch = @Lote and Codigo_Presentacion = @Presentacion", conexionBatch)
                ComandoBatch.Parameters.AddWithValue("@Lote", lote)
                ComandoBatch.Parameters.AddWithValue("@Presentacion", codigopresentacion)
                Dim DrBatch As SqlDataReader
                DrBatch = ComandoBatch.ExecuteReader
                ' Reprocess entries start on the label's own row in column B, written as
                ' item3-item4-item5 followed by "Lbs", and each entry takes a new row. For
                ' example, with products on rows 11 and 12 the label lands on row 14. With no
                ' reprocess rows, the next batch then starts on row 16.
                Do While DrBatch.Read

                    xHoja.Cells(Incremento, 2) = DrBatch.Item(3) & "-" & DrBatch.Item(4) & "-" & DrBatch.Item(5) & "Lbs"


                    Incremento = Incremento + 1
                Loop
                conexionBatch.Close()
                End Using

                ' Leaves the gap before the next batch block. With one reprocess entry on row 14,
                ' Incremento is 15, so the next block starts on row 17.
                Incremento = Incremento + 2
            End While
            conexion1.Close()
            End Using



        Else

            ' The lot branch runs only when the reference box has text; otherwise a message is
            ' shown and no workbook is created.
            If TxtReferencia.Text <> "" Then

                ' '''''''''''''''''''''''''''' PorLOTE ''''''''''''''''''''''''''''''''''''''''''''''''''
                Dim Validar As String = "NO"

                'Abrimos Excel
                xApp = New Excel.Application()
                xApp.Visible = True
                xLibro = xApp.Workbooks.Add

                'Creamos Hoja
                xHoja = xLibro.Worksheets.Add()
                xHoja.Name = "MANIFIESTO"

                '=====================================================================================================================================================================================================================
                '=====================================================================================================================================================================================================================
                Dim oRango = xHoja.Cells(1, 1)
                Dim respectoAlColumnaIzquierda As Double = oRango.Offset(0, 1).Left - oRango.Left
                Dim Left As Single = oRango.Left + (respectoAlColumnaIzquierda / 2) - 170
                If Left < 1 Then Left = 1
                Dim respectoAlFilaSuperior As Double = oRango.Offset(1, 0).Top - oRango.Top
                Dim Top As Single = oRango.Top + (respectoAlFilaSuperior / 2) - 127.5
                If Top < 1 Then Top = 1
                If System.IO.File.Exists("C:\Users\Midevel\Desktop\Brarotra-lge.gif") Then xHoja.Shapes.AddPicture("C:\Users\Midevel\Desktop\Brarotra-lge.gif", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoTrue, Left, Top, 110, 70)
                'Encabezados

                xHoja.Range("C3:F3").Merge()
                xHoja.Range("C3:F3").Font.Name = "Arial"
                xHoja.Range("C3:F3").Value = "BRAROTRA FRESH FOOD SAPI DE CV"
                xHoja.Range("C3:F3").Font.Size = 12
                xHoja.Range("C3:F3").HorizontalAlignment = Excel.Constants.xlCenter

                xHoja.Range("C4:F4").Merge()
                xHoja.Range("C4:F4").Font.Name = "Arial"
                xHoja.Range("C4:F4").Value = "REPORTE DE TRAZABILIDAD"
                xHoja.Range("C4:F4").Font.Size = 12
                xHoja.Range("C4:F4").HorizontalAlignment = Excel.Constants.xlCenter

                ' Lot mode uses a fixed layout. Labels sit in rows 6 and 7, values are written
                ' beside them after the Lotificacion lookup, column headings are on row 10 and
                ' products start on row 11.
                xHoja.Range("A6").Value = "FECHA:"
                xHoja.Range("A6").Font.Bold = True

                xHoja.Range("D6").Value = "LOTE:"
                xHoja.Range("D6").Font.Bold = True


                xHoja.Range("G6").Value = "CODIGO PRESENTACION:"
                xHoja.Range("G6").Font.Bold = True


                xHoja.Range("A7").Value = "PRESENTACION:"
                xHoja.Range("A7:B7").Font.Bold = True


                xHoja.Range("G7").Value = "CAPACIDAD:"
                xHoja.Range("G7").Font.Bold = True


                xHoja.Range("G1").Value = "GalbeRen"
                xHoja.Range("G1").Font.Name = "Calibri"
                xHoja.Range("G1").Font.Size = 9

                xHoja.Range("A10:I10").Font.Name = "Arial"
                xHoja.Range("A10:I10").Interior.ColorIndex = 15
                xHoja.Range("A10:I10").Font.Size = 8
                ' Only rows 11 to 20 get 8-point Arial, so product rows past the tenth keep the
                ' default font.
                xHoja.Range("A11:I20").Font.Name = "Arial"
                xHoja.Range("A11:I20").Font.Size = 8

                xHoja.Range("A10").Value = "PRODUCTO"
                xHoja.Range("D10").Value = "LOTE 1"
                xHoja.Range("E10").Value = "CANT. 1"
                xHoja.Range("F10").Value = "LOTE 2"
                xHoja.Range("G10").Value = "CANT. 2"
                xHoja.Range("H10").Value = "LOTE 3"
                xHoja.Range("I10").Value = "CANT. 3"

                xHoja.Range("A7").Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                xHoja.Range("A8").Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                xHoja.Range("A10:H10").Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous



                Dim conexionBusqueda As New SqlConnection
                conexionBusqueda.ConnectionString = (conection)
                conexionBusqueda.Open()
                ' Filters on the shared lote and codigopresentacion; If(value, "") substitutes an
                ' empty string when a value is Nothing, so AddWithValue is never handed Nothing.
                Dim comandoBusqueda As New SqlCommand("SELECT * FROM Lotificacion where Id_Batch = @Lote and Id_Presentacion = @Presentacion", conexionBusqueda)
                comandoBusqueda.Parameters.AddWithValue("@Lote", If(lote, ""))
                comandoBusqueda.Parameters.AddWithValue("@Presentacion", If(codigopresentacion, ""))
                Dim DrBusqueda As SqlDataReader
                DrBusqueda = comandoBusqueda.ExecuteReader
                ' If several rows match, the last one's date and capacity are kept; if none match,
                ' Fecha stays empty and Cantidad stays 0 on the sheet.
                While DrBusqueda.Read
                    IdBatch1 = DrBusqueda.Item(2)
                    Fecha = DrBusqueda.Item(3)
                    Cantidad = DrBusqueda.Item(4)
                End While
                conexionBusqueda.Close()
                xHoja.Range("B6").Value = Fecha
                xHoja.Range("B6").Font.Bold = False


                xHoja.Range("E6").Value = lote
                xHoja.Range("E6").Font.Bold = False


                xHoja.Range("I6").Value = codigopresentacion
                xHoja.Range("I6").Font.Bold = False


                ' Presentacion is written as it currently stands, since this branch does not look
                ' it up.
                xHoja.Range("C7").Value = Presentacion
                xHoja.Range("C7").Font.Bold = False


                xHoja.Range("H7").Value = Cantidad
                xHoja.Range("H7").Font.Bold = False


                ' Product rows restart at 11, directly under the headings on row 10.
                Incremento = 11

                Dim conexion As New SqlConnection
                conexion.ConnectionString = (conection)
                conexion.Open()
                Dim comando As New SqlCommand("SELECT * FROM Lotificacion_Productos where Id_Batch = @Lote and Id_Presentacion = @Presentacion ", conexion)
                comando.Parameters.AddWithValue("@Lote", If(lote, ""))
                comando.Parameters.AddWithValue("@Presentacion", If(codigopresentacion, ""))
                Dim Dr As SqlDataReader
                Dr = comando.ExecuteReader
                ' Same per-product steps as the date branch: the name goes in column A, then
                ' lot/quantity pairs from column 4, with max reset to 4 for each product.
                While Dr.Read

                    IProducto = Dr.Item(2)
                    max = 4
                    Dim conexion2 As New SqlConnection
                    conexion2.ConnectionString = (conection)
                    conexion2.Open()
                    Dim Comando2 As New SqlCommand("SELECT * FROM Catalogo_Productos where ID_Producto = @IdProducto", conexion2)
                    Comando2.Parameters.AddWithValue("@IdProducto", IProducto)
                    Dim Dr2 As SqlDataReader
                    Dr2 = Comando2.ExecuteReader
                    While Dr2.Read
                        xHoja.Cells(Incremento, 1) = Dr2.Item(1)
                    End While
                    conexion2.Close()

                    Dim conexion1 As New SqlConnection
                    conexion1.ConnectionString = (conection)
                    conexion1.Open()
                    Dim comando1 As New SqlCommand("SELECT * FROM Detalle_LotificacionProductos where Id_Producto = @IdProducto and Id_Batch = @Lote and Id_Presentacion = @Presentacion", conexion1)
                    comando1.Parameters.AddWithValue("@IdProducto", IProducto)
                    comando1.Parameters.AddWithValue("@Lote", If(lote, ""))
                    comando1.Parameters.AddWithValue("@Presentacion", If(codigopresentacion, ""))
                    Dim Dr1 As SqlDataReader
                    Dr1 = comando1.ExecuteReader
                    While Dr1.Read
                        xHoja.Cells(Incremento, max) = Dr1.Item(3)
                        max = max + 1
                        xHoja.Cells(Incremento, max) = Dr1.Item(4)
                        max = max + 1

                    End While
                    conexion1.Close()
                    Incremento = Incremento + 1
                End While
                conexion.Close()

                ' Leaves one blank row after the last product, then writes the REPROCESO label;
                ' reprocess lines start on the label's row in column B. With three products on
                ' rows 11 to 13, the label lands on row 15.
                Incremento = Incremento + 1
                xHoja.Cells(Incremento, 1) = "REPROCESO:"
                xHoja.Cells(Incremento, 1).Font.Bold = True

                Dim conexionReproceso As New SqlConnection
                conexionReproceso.ConnectionString = (conection)
                conexionReproceso.Open()
                Dim comandoReproceso As New SqlCommand("SELECT * FROM Reproceso_Batch WHERE Id_Batch = @Lote and Codigo_Presentacion = @Presentacion", conexionReproceso)
                comandoReproceso.Parameters.AddWithValue("@Lote", If(lote, ""))
                comandoReproceso.Parameters.AddWithValue("@Presentacion", If(codigopresentacion, ""))
                Dim DrReproceso As SqlDataReader
                DrReproceso = comandoReproceso.ExecuteReader

                Do While DrReproceso.Read

                    xHoja.Cells(Incremento, 2) = DrReproceso.Item(3) & "-" & DrReproceso.Item(4) & "-" & DrReproceso.Item(5) & "Lbs"

                    Incremento = Incremento + 1
                Loop
                conexionReproceso.Close()

            Else
                ' Shown when lot mode is selected but the reference box is empty; nothing is
                ' opened.
                MsgBox("No ha selecciondado ningun registro")

            End If
        End If

    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        ' Closes the form without building a report; an Excel window opened by an earlier Aceptar
        ' stays open.
        Me.Close()
    End Sub
End Class
