' Builds an avocado yield report in a new, visible Excel workbook when the accept button is
' pressed. The click handler first writes fixed titles and labels. It then reads the lot's
' reception row, its supplier and the product id from SQL Server and fills the header cells. Next
' it walks each distinct batch and presentation pair of the lot, counts pieces, looks up the
' presentation's quantity and unit, converts to pounds and kilograms, and writes one row per pair
' from row 24, followed by a totals row. Each query opens and closes its own connection built from
' the shared string in conection.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel

Public Class FrmReporteRendAguacate
    Private Sub BtnLote_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the whole report in one pass. It reads Lote, conection, IProducto and
    ''' codigopresentacion from outside the method, and the queries filter by Lote, so its value at
    ''' click time decides which lot is reported.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' i is the sheet row cursor: row 23 holds the batch table headings and data rows start at
        ' 24.
        Dim i As Integer = 23, contador As Integer = 7
        Dim Proveedor As String = ""
        Dim oExcel As Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim batch As String = ""
        Dim totalkg As Decimal = 0
        Dim cantidadpiezas As Decimal = 0
        Dim totallibras As Decimal = 0
        Dim idproveedor As Integer = 0
        Dim idmedida As Integer = 0
        Dim unidadmedida As String = ""
        Dim nombreproveedor As String = ""
        Dim cantidad As Integer = 0
        Dim Total2 As Decimal = 0
        Dim totalpiezas As Decimal = 0
        Dim totales As Decimal = 0
        Dim idbatch As String = ""
        Dim kgrecibidos As Decimal = 0
        Dim kgsdesecho As Decimal = 0
        Dim kgsprocesoenvase As Decimal = 0
        Dim kgs As Decimal = 0
        Dim kgsenviadosmaduracion As Decimal = 0
        Dim desecho As Decimal = 0
        Dim porcentajedesecho As Decimal = 0
        Dim kgmaduracion As Decimal = 0
        Dim kgbasura As Decimal = 0
        Dim porcentajerendimiento As Decimal = 0

        ' Iniciar Excel y abrir el libro de trabajo.
        oExcel = New Excel.Application
        ' Excel is shown before any cell is written, so the user watches the sheet fill. The
        ' workbook is never saved or closed here and stays open for the user.
        oExcel.Visible = True ' Hacer visible la aplicación
        oBook = oExcel.Workbooks.Add

        ' Agregar una hoja al libro de trabajo.
        oSheet = oBook.Worksheets.Add()

        oSheet.Name = "RENDIMIENTO"

        ' Insertar logotipo

        With oSheet.Cells(1, 1)
            Dim Left, Top As Single
            ' The picture position is derived from cell A1: its width and height are the distances
            ' to the next cell right and below. Fixed offsets are applied, then each coordinate is
            ' clamped to at least 1 point so the logo never starts beyond the sheet's top-left
            ' edge.
            Dim ancho As Double = .Offset(0, 1).Left - .Left
            Left = .Left + ancho / 2 - 170.0
            If Left < 1 Then Left = 1
            Dim alto As Double = .Offset(1, 0).Top - .Top
            Top = .Top + alto / 2 - 127.5
            If Top < 1 Then Top = 1
            ' The logo is added only when the file exists at that fixed path; otherwise the report
            ' is built without it.
            If System.IO.File.Exists("C:\Users\Usuario\Desktop\Brarotra-lge.gif") Then
                oSheet.Shapes.AddPicture("C:\Users\Usuario\Desktop\Brarotra-lge.gif", _
                    Microsoft.Office.Core.MsoTriState.msoFalse, _
                    Microsoft.Office.Core.MsoTriState.msoTrue, _
                    Left, Top, 110, 70)
            End If
        End With

        ' Escribir un contenido . Escribir los encabezados de columnas.

        oSheet.Range("C3:F3").Merge()

        oSheet.Range("C3:F3").Font.Name = "Arial"

        oSheet.Range("C3:F3").Value = "BRAROTRA FRESH FOOD SAPI DE CV"

        oSheet.Range("C3:F3").Font.Size = 12

        oSheet.Range("C3:F3").HorizontalAlignment = Excel.Constants.xlCenter

        oSheet.Range("C4:F4").Merge()

        oSheet.Range("C4:F4").Font.Name = "Arial"

        oSheet.Range("C4:F4").Value = "REPORTE RENDIMIENTO DE AGUACATE"

        oSheet.Range("C4:F4").Font.Size = 12

        oSheet.Range("C4:F4").HorizontalAlignment = Excel.Constants.xlCenter

        oSheet.Range("G6").Value = "FECHA:"

        oSheet.Range("G6").Font.Bold = True

        oSheet.Range("A6").Value = "LOTE:"

        oSheet.Range("A6").Font.Bold = True

        oSheet.Range("A7").Font.Bold = True

        oSheet.Range("A7").Value = "PROVEEDOR:"

        oSheet.Range("G7").Font.Bold = True

        oSheet.Range("G7").Value = "No. FACT.:"

        oSheet.Range("B10").Font.Bold = True

        oSheet.Range("B10").Value = "RECEPCION DE FRUTA"

        oSheet.Range("F10").Font.Bold = True

        oSheet.Range("F10").Value = "MADURACION"

        oSheet.Range("A12").Value = "KGS. RECIBIDOS:"

        oSheet.Range("A13").Value = "KGS. DESECHO:"

        oSheet.Range("A14").Value = "KGS. ENVIADOS MADURACION:"

        oSheet.Range("E12").Value = "KGS. MADURACION:"

        oSheet.Range("E13").Value = "DESHIDRATACION %:"

        oSheet.Range("E14").Value = "DESHIDRATACION KGS:"

        oSheet.Range("E15").Value = "KGS. DESECHO:"

        oSheet.Range("E16").Value = "KGS. BASURA:"

        oSheet.Range("E17").Value = "RENDIMIENTO %:"

        oSheet.Range("E18").Value = "RENDIMIENTO KGS:"

        oSheet.Range("E19").Value = "KGS. ENV. PROCESO:"

        oSheet.Range("G1").Value = "GalbeRen"
        oSheet.Range("G1").Font.Name = "Calibri"

        oSheet.Range("G1").Font.Size = 9

        oSheet.Range("D21").Font.Bold = True

        oSheet.Range("D21").Value = "BATCH GENERADOS DEL LOTE"


        oSheet.Cells.Item(i, 1).Value = ("BATCH")
        oSheet.Cells.Item(i, 2).Value = ("PRESENTACION")
        oSheet.Cells.Item(i, 4).Value = ("PIEZAS")
        oSheet.Cells.Item(i, 5).Value = ("LIBRAS")
        oSheet.Cells.Item(i, 6).Value = ("KILOGRAMOS")

        i = i + 1

        Dim conexion As New SqlConnection

        conexion.ConnectionString = conection

        conexion.Open()
        ' Only this first query sits in Try/Finally, so its connection closes even if the read
        ' throws. The later connections are closed once their loops complete.
        Try

        Dim consulta As New SqlCommand("SELECT * FROM Reciba where Lote = @Lote", conexion)
        consulta.Parameters.AddWithValue("@Lote", Lote)
        Dim lector As SqlDataReader
        lector = consulta.ExecuteReader

        ' Each row overwrites every field, so when the lot has several reception rows the last one
        ' read wins. With no rows, the numbers stay 0 and the strings stay empty. Columns are read
        ' by ordinal, so the Reciba column order must stay as it is.
        Do While lector.Read = True
            idbatch = lector.Item(3)
            Proveedor = lector.Item(7)
            idproveedor = lector.Item(1)
            kgrecibidos = lector.Item(4)
            kgsdesecho = lector.Item(8)
            kgsenviadosmaduracion = lector.Item(10)
            desecho = lector.Item(14)
            porcentajedesecho = lector.Item(15)
            kgmaduracion = lector.Item(12)
            kgbasura = lector.Item(13)
            porcentajerendimiento = lector.Item(16)
            kgs = lector.Item(15)

        Loop

        Finally
            conexion.Close()
        End Try

        'Busqueda del Proveedor 

        Dim conection2 As New SqlConnection

        conection2.ConnectionString = conection

        conection2.Open()

        ' Looks up the supplier name by the id taken from the reception row. If no reception row
        ' matched, idproveedor is 0 and nombreproveedor stays empty unless a catalog row has that
        ' id.
        Dim consulta2 As New SqlCommand("SELECT * FROM Catalogo_Proveedores where Id_Proveedor = @IdProveedor", conection2)
        consulta2.Parameters.AddWithValue("@IdProveedor", idproveedor)
        Dim lector2 As SqlDataReader
        lector2 = consulta2.ExecuteReader

        Do While lector2.Read = True
            nombreproveedor = lector2.Item(1)

        Loop

        conection2.Close()

        ' H6 gets the value read from column 7 of Reciba, B7 the catalog supplier name, B6 the lot
        ' and H7 the id read from column 3.
        oSheet.Range("H6").Value = Proveedor

        oSheet.Range("H6").Font.Bold = False

        oSheet.Range("B7").Value = nombreproveedor

        oSheet.Range("B7").Font.Bold = False

        oSheet.Range("B6").Value = Lote

        oSheet.Range("B6").Font.Bold = False

        oSheet.Range("H7").Value = idbatch

        oSheet.Range("H7").Font.Bold = False

        oSheet.Range("C12").Value = kgrecibidos

        oSheet.Range("C12").Font.Bold = False

        oSheet.Range("C13").Value = kgsdesecho

        oSheet.Range("C13").Font.Bold = False

        oSheet.Range("C14").Value = kgsenviadosmaduracion

        oSheet.Range("C14").Font.Bold = False


        ' The G12 to G18 block receives the reception values exactly as assigned here, as plain
        ' values rather than formulas.
        oSheet.Range("G12").Value = kgsenviadosmaduracion

        oSheet.Range("G12").Font.Bold = False

        oSheet.Range("G13").Value = porcentajedesecho

        oSheet.Range("G13").Font.Bold = False

        oSheet.Range("G14").Value = desecho

        oSheet.Range("G14").Font.Bold = False

        oSheet.Range("G15").Value = kgs

        oSheet.Range("G15").Font.Bold = False

        oSheet.Range("G16").Value = kgbasura

        oSheet.Range("G16").Font.Bold = False

        oSheet.Range("G17").Value = porcentajerendimiento

        oSheet.Range("G17").Font.Bold = False

        oSheet.Range("G18").Value = kgmaduracion

        oSheet.Range("G18").Font.Bold = False
        ' Busqueda Id de Producto

        Dim conection5 As New SqlConnection

        conection5.ConnectionString = conection

        conection5.Open()

        ' The product id is found by a fixed product name. The last matching row's first column
        ' goes into IProducto, and with no match IProducto keeps whatever value it already had.
        Dim consulta5 As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = 'AGUACATE HASS'", conection5)
        Dim lector5 As SqlDataReader
        lector5 = consulta5.ExecuteReader

        Do While lector5.Read = True
            IProducto = lector5.Item(0)

        Loop

        conection5.Close()

        'Busqueda de Piezas
        Dim conection3 As New SqlConnection

        conection3.ConnectionString = conection

        conection3.Open()

        ' Each distinct batch and presentation pair of this lot and product yields exactly one
        ' report row below.
        Dim consulta3 As New SqlCommand("select distinct Id_Batch, Id_presentacion from Detalle_LotificacionProductos where Id_Lote = @Lote and Id_Producto = @IdProducto", conection3)
        consulta3.Parameters.AddWithValue("@Lote", Lote)
        consulta3.Parameters.AddWithValue("@IdProducto", CStr(IProducto))
        Dim lector3 As SqlDataReader
        lector3 = consulta3.ExecuteReader

        Do While lector3.Read = True
            codigopresentacion = lector3.Item(1)
            batch = lector3.Item(0)

            contador = 1

            Dim conection6 As New SqlConnection
            conection6.ConnectionString = conection
            conection6.Open()
            ' Pieces are counted in Piezas_Cajas by this pair's batch id, passed as @Lote,
            ' together with the presentation code. count(*) returns 0 when no boxes match.
            Dim consulta6 As New SqlCommand("select count(*)  from Piezas_Cajas where Lote = @Lote and Codigo_Presentacion = @CodigoPresentacion", conection6)
            consulta6.Parameters.AddWithValue("@Lote", batch)
            consulta6.Parameters.AddWithValue("@CodigoPresentacion", codigopresentacion)
            Dim count3 As Integer = consulta6.ExecuteScalar
            cantidadpiezas = count3
            conection6.Close()

            ' Busqueda unidad de medida 
            Dim conection7 As New SqlConnection

            conection7.ConnectionString = conection

            conection7.Open()

            Dim consulta7 As New SqlCommand("SELECT * From Catalogo_Presentaciones where Codigo_Presentacion = @CodigoPresentacion", conection7)
            consulta7.Parameters.AddWithValue("@CodigoPresentacion", codigopresentacion)

            Dim lector7 As SqlDataReader

            lector7 = consulta7.ExecuteReader

            ' The last matching presentation row supplies the unit id from column 6 and the
            ' quantity from column 5. With no match, idmedida and cantidad keep the previous
            ' pair's values, because they are declared outside the loop.
            Do While lector7.Read = True

                idmedida = lector7.Item(6)
                cantidad = lector7.Item(5)

            Loop

            conection7.Close()

            ' Impresion en Hoja 

            oSheet.Cells(i, 1) = batch
            oSheet.Cells(i, 2) = codigopresentacion
            oSheet.Cells(i, 4) = cantidadpiezas

            'Busqueda de UNidad de Medida 

            Dim conection8 As New SqlConnection

            conection8.ConnectionString = conection

            conection8.Open()

            Dim consulta8 As New SqlCommand("SELECT * From Catalogo_UnidadMedida where Id_UnidadMedida = @IdMedida", conection8)
            consulta8.Parameters.AddWithValue("@IdMedida", idmedida)
            Dim lector8 As SqlDataReader
            lector8 = consulta8.ExecuteReader

            ' The unit name comes from column 1. With no match, unidadmedida keeps the previous
            ' pair's value.
            Do While lector8.Read = True
                unidadmedida = lector8.Item(1)
            Loop

            conection8.Close()

            'Calculo de Libras y kilogramos

            If unidadmedida = "ONZAS" Then
                ' Ounces become pounds at 1/16 (0.0625). For example, cantidad 16 with 10 pieces
                ' gives 160 oz, which is 10 lb. Any unit name other than exactly ONZAS or LIBRAS
                ' gives 0 lb for the row.
                totallibras = (cantidad * cantidadpiezas) * 0.0625
            ElseIf unidadmedida = "LIBRAS" Then
                totallibras = cantidad * cantidadpiezas
            Else
                totallibras = 0
            End If

            ' Pounds become kilograms at 0.453592, so the 10 lb example gives 4.53592 kg.
            totalkg = totallibras * 0.453592

            oSheet.Cells(i, 5) = totallibras
            oSheet.Cells(i, 6) = totalkg
            i = i + 1

            ' Running totals: totales sums pieces, Total2 sums pounds and totalpiezas sums
            ' kilograms. They fill columns 4, 5 and 6 of the totals row.
            totales = totales + cantidadpiezas
            Total2 = Total2 + totallibras
            totalpiezas = totalpiezas + totalkg

        Loop

        conection3.Close()

        ' The bottom border goes on the row just after the last data row, which stays empty. With
        ' two pairs written to rows 24 and 25, i is 26 here and the totals land on row 27.
        oSheet.Cells.Item(i, 4).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle =
            Excel.XlLineStyle.xlContinuous

        oSheet.Cells.Item(i, 5).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle =
            Excel.XlLineStyle.xlContinuous

        oSheet.Cells.Item(i, 6).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle =
            Excel.XlLineStyle.xlContinuous

        i = i + 1
        oSheet.Cells.Item(i, 3) = ("Totales:")
        oSheet.Cells.Item(i, 4) = totales
        oSheet.Cells.Item(i, 5) = Total2
        oSheet.Cells.Item(i, 6) = totalpiezas


    End Sub

    ''' <summary>
    ''' Shows the lot list as a modal dialog; this handler returns only after that form closes.
    ''' </summary>
    Private Sub BtnLote_Click_1(sender As Object, e As EventArgs) Handles BtnLote.Click

        FrmListadoLoteAguacates.ShowDialog()

    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint

    End Sub
End Class
