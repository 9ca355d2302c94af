' Builds an Excel sheet of ingredients and materials for the manifest selected by folio. A fixed
' header is drawn first. Then one reader walks the presentations shipped on the manifest, and each
' presentation gets its own block: a summary row of pieces, boxes, pounds and kilos, its packing
' materials in columns J to M, and its formula ingredients with lot adjustments in columns B to I.
' While the blocks are written, two DataTables sum materials and ingredients by name across all
' presentations, and after the loop they are sorted and written as totals from column O onward.
' The row cursor fila and several variables declared outside this method (codigopresentacion,
' Presentacion, IProducto, Producto) are shared between steps, so the order of the steps matters.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop.Excel

Partial Public Class FrmReporteManifiesto
    Inherits System.Windows.Forms.Form

#Region "Reportes"
    ''' <summary>
    ''' Needs conection and folio set before the call. It opens its own Excel instance and leaves
    ''' the workbook open and unsaved for the user, then shows a message when finished.
    ''' </summary>
    Private Sub IngredientesMateriales()


        Dim excel As Microsoft.Office.Interop.Excel.Application
        Dim libro As Microsoft.Office.Interop.Excel.Workbook

        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet
        ' Row cursor for the sheet. It is set again to 10 before the first block, and every block
        ' moves it down.
        Dim fila As Integer = 6
        Dim nocajas As Integer
        Dim codigoproducto As Integer
        Dim porcentaje As Decimal
        Dim litros As Decimal
        Dim litrostotal As Decimal
        Dim Merma As Decimal
        Dim TotalMerma As Decimal
        Dim TotalLibrasProduccion As Decimal
        Dim LibrasN1 As Decimal
        Dim TotalLibras As Decimal
        Dim ajuste As Decimal
        Dim OrdenesReporte As Integer = 7
        Dim Especificaciones As Integer
        Dim PosLotificacion As Integer = 0
        Dim codigoproducto2 As Integer = 0
        Dim NombreProducto2 As String
        Dim Especificaciones2 As Integer = 0
        Dim NormalYogurt As Decimal
        Dim PorcentajeYogurt As Decimal = 0
        Dim SUMKG As Decimal
        Dim SUMLB As Decimal
        Dim Linea As Integer = 1
        Dim unidadMed As String = ""
        Dim adicionCantidad As String = "NO"
        Dim ProdName As String = ""
        Dim codigoInt As String = ""
        Dim pesadoTemp As Decimal
        Dim OrdenPro As Integer = 0
        Dim codigosProduccion As String = ""
        Dim IDlote As Integer = 0
        Dim Lote As String = ""
        Dim Descripcion As String = ""
        Dim PesoD As String = ""
        Dim cantidadItemReporte As Integer = 0
        Dim costo As String = 0
        Dim conte1 As Integer = 0
        Dim SUMLBCOSTO As Decimal
        Dim SUM As Decimal
        Dim cajas As Integer
        Dim ubicacion As String
        Dim PosTempCajas As Integer = 0
        Dim TiempoTemp As Integer
        Dim bulto As Integer
        Dim UMTemp_1 As Integer = 0
        Dim Litros_1 As Decimal
        Dim NoPiezas As Decimal
        Dim CodEnvasados As String = ""
        Dim totPiezas2 As Integer = 0
        Dim totPiezasII As Integer = 0
        Dim KG As Decimal
        Dim PorcentajeFormula As Decimal
        Dim porcentajeAjuste As Decimal
        ' Excel is visible and maximized, so the user watches the sheet fill cell by cell; nothing
        ' here saves or closes it.
        excel = New Microsoft.Office.Interop.Excel.Application
        excel.Visible = True
        excel.WindowState = XlWindowState.xlMaximized
        libro = excel.Workbooks.Add

        ' The new sheet is renamed so the report tab has a fixed name, separate from the default
        ' sheets of the new workbook.
        hoja = libro.Worksheets.Add()
        hoja.Name = "MANIFIESTO"
        ' Header grid covering B2:M7: B2:C7 holds the logo, D2:M3 the title, D4:J5 the subtitle
        ' and K4:M5 the address, and rows 6 and 7 hold five merged two-column label and value
        ' pairs.
        hoja.Range("B2:C7").Merge()
        hoja.Range("D2:M3").Merge()
        hoja.Range("D2:M3").Interior.ColorIndex = 14
        hoja.Range("D2:M3").Font.ColorIndex = 2
        hoja.Range("D4:J5").Merge()
        hoja.Range("K4:M5").Merge()
        hoja.Range("D6:E6").Merge()
        hoja.Range("F6:G6").Merge()
        hoja.Range("H6:I6").Merge()
        hoja.Range("J6:K6").Merge()
        hoja.Range("L6:M6").Merge()
        hoja.Range("D7:E7").Merge()
        hoja.Range("F7:G7").Merge()
        hoja.Range("H7:I7").Merge()
        hoja.Range("J7:K7").Merge()
        hoja.Range("L7:M7").Merge()
        ' Border and wrap cover the whole header rectangle at once, including the logo cells.
        hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).WrapText = True

        hoja.Range("D2:M7").Font.Name = "Arial"

        hoja.Range("D2:M3").Value = "COMERCIALIZADORA EJEMPLO SA"
        hoja.Range("D2:M3").Font.Bold = True
        hoja.Range("D2:M3").Font.Italic = True
        hoja.Range("D2:M3").Font.Size = 20
        hoja.Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("D4:J5").Value = "INGREDIENTES Y MATERIALES UTILIZADOS"
        hoja.Range("D4:J5").Font.Size = 16
        hoja.Range("D4:J5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        hoja.Range("K4:M5").Font.Name = "Arial Narrow"
        hoja.Range("K4:M5").Value = "Av. Principal 123, Zona Centro, CP 00000, Ciudad Ejemplo"
        hoja.Range("K4:M5").Font.Size = 12
        hoja.Range("K4:M5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("D6:E6").Value = "Fecha de Emision:"
        hoja.Range("D6:E6").Font.Size = 12
        hoja.Range("D6:E6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("F6:G6").Value = "Ultima Emision:"
        hoja.Range("F6:G6").Font.Size = 12
        hoja.Range("F6:G6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("H6:I6").Value = "Núm. de Revisión:"
        hoja.Range("H6:I6").Font.Size = 12
        hoja.Range("H6:I6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("J6:K6").Value = "PRODUCTO"
        hoja.Range("J6:K6").Font.Size = 12
        hoja.Range("J6:K6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("L6:M6").Value = "Pagina:"
        hoja.Range("L6:M6").Font.Size = 12
        hoja.Range("L6:M6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        ' The values under the labels are fixed text, not read from the data, so the product name
        ' and "1 de 1" are the same whatever the manifest holds.
        hoja.Range("D7:E7").Value = "1"
        hoja.Range("D7:E7").Font.Size = 12
        hoja.Range("D7:E7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("F7:G7").Value = "NA"
        hoja.Range("F7:G7").Font.Size = 12
        hoja.Range("F7:G7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("H7:I7").Value = "00"
        hoja.Range("H7:I7").Font.Size = 12
        hoja.Range("H7:I7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("J7:K7").Value = "Guacamole"
        hoja.Range("J7:K7").Font.Size = 12
        hoja.Range("J7:K7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("L7:M7").Value = "1 de 1"
        hoja.Range("L7:M7").Font.Size = 12
        hoja.Range("L7:M7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        ' The picture is embedded rather than linked, placed 70 points from the left and 25 from
        ' the top, and sized 100 by 80 points over the logo cells. If the file is not at that
        ' path, Excel raises an error and the report stops here.
        hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 70, 25, 100, 80)
        ' Presentation blocks start at row 10, and both summary tables are also written from row
        ' 10 further right.
        fila = 10
        ' tabla collects formula ingredients and formularios collects packing materials, each with
        ' one row per name summed over every presentation.
        Dim tabla As System.Data.DataTable = New System.Data.DataTable
        Dim formularios As System.Data.DataTable = New System.Data.DataTable

        ' Nombre and Codigo get no DataType, so they are strings. Every later access is by column
        ' name, so the two tables may list their columns in different orders.
        Dim columnaName As DataColumn = New DataColumn
        columnaName.ColumnName = "Nombre"
        tabla.Columns.Add(columnaName)
        Dim columnaCode As DataColumn = New DataColumn
        columnaCode.ColumnName = "Codigo"
        tabla.Columns.Add(columnaCode)

        Dim columnaCode2 As DataColumn = New DataColumn
        columnaCode2.ColumnName = "Codigo"
        formularios.Columns.Add(columnaCode2)
        Dim columnaName2 As DataColumn = New DataColumn
        columnaName2.ColumnName = "Nombre"
        formularios.Columns.Add(columnaName2)

        ' The numeric columns are Decimal so that Field(Of Decimal) can read them back when
        ' amounts are added up.
        Dim columnaLibras As DataColumn = New DataColumn
        columnaLibras.DataType = System.Type.GetType("System.Decimal")
        columnaLibras.ColumnName = "Libras"
        tabla.Columns.Add(columnaLibras)

        Dim columnaKilos As DataColumn = New DataColumn
        columnaKilos.DataType = System.Type.GetType("System.Decimal")
        columnaKilos.ColumnName = "Kilos"
        tabla.Columns.Add(columnaKilos)

        Dim columnaAjusteLB As DataColumn = New DataColumn
        columnaAjusteLB.DataType = System.Type.GetType("System.Decimal")
        columnaAjusteLB.ColumnName = "AjusteLB"
        tabla.Columns.Add(columnaAjusteLB)

        Dim columnaAjusteKG As DataColumn = New DataColumn
        columnaAjusteKG.DataType = System.Type.GetType("System.Decimal")
        columnaAjusteKG.ColumnName = "AjusteKG"
        tabla.Columns.Add(columnaAjusteKG)

        Dim columnaCantidad As DataColumn = New DataColumn
        columnaCantidad.DataType = System.Type.GetType("System.Decimal")
        columnaCantidad.ColumnName = "Cantidad"
        formularios.Columns.Add(columnaCantidad)

        ' Pieces per box from column 2 of the presentation catalog, used to derive the box count
        ' of NORMAL rows.
        Dim tempCajas As Integer = 0

        ' The outer reader stays open for the whole loop, so each lookup inside opens its own
        ' connection rather than sharing this one.
        Using CnGridT As New SqlConnection
        CnGridT.ConnectionString = conection
        CnGridT.Open()
        ' The first half gives one NORMAL row per presentation code with its boxes summed,
        ' skipping blank and MIX codes. The second half gives MIX rows from pieces in mixed boxes,
        ' one per distinct code and box count. UNION drops duplicate rows, and a code can come
        ' back once as NORMAL and again as MIX, each with its own block.
        Dim SDAPRESENTACION As New SqlCommand("SELECT distinct cajas_pallet.Codigo_Presentacion, 'NORMAL' as Tipo_Caja, SUM(Cajas_Pallet.No_Caja) as No_Caja FROM Cajas_Pallet inner join detalle_manifiesto on cajas_pallet.Id_Pallet = detalle_manifiesto.Id_Pallet where Detalle_Manifiesto.Id_Manifiesto  = @folio and Cajas_Pallet.codigo_presentacion <> '' and Cajas_Pallet.codigo_presentacion <> 'MIX' group by Codigo_Presentacion UNION select distinct PC.Codigo_Presentacion, 'MIX', CP.No_Caja from Piezas_Cajas PC inner join Cajas_Pallet CP on CP.Id_CajaPallet=PC.Id_CajasPallet inner join detalle_manifiesto on cp.Id_Pallet = detalle_manifiesto.Id_Pallet where CP.caja_combinada='MIX' AND Id_Manifiesto= @folio", CnGridT)
        SDAPRESENTACION.Parameters.AddWithValue("@folio", folio)

        Dim drapre As SqlDataReader = SDAPRESENTACION.ExecuteReader
        While drapre.Read
            ' Pieces are counted again for each row the outer reader returns.
            totPiezas2 = 0
            codigopresentacion = drapre.Item(0)
            ' For MIX rows the box count comes from the query; for NORMAL rows it is worked out
            ' from pieces further down.
            If drapre("Tipo_Caja") = "MIX" Then
                nocajas = drapre("No_Caja")
            End If
            Using Cn As New SqlConnection
            CN.ConnectionString = conection
            CN.Open()
            ' Fields are read by position. If several catalog rows match, the last one wins; if
            ' none match, the values left from the previous presentation stay.
            Dim SDA As New SqlCommand("SELECT * from Catalogo_Presentaciones where Codigo_Presentacion = @codigo", CN)
            SDA.Parameters.AddWithValue("@codigo", codigopresentacion)
            Dim dr As SqlDataReader = SDA.ExecuteReader
            While dr.Read
                Presentacion = dr.Item(1)
                UMTemp_1 = dr.Item(6) 'Unidad Medida
                Especificaciones2 = dr.Item(8)
                ' Litros_1 keeps column 5 as a Decimal for the presentation weight. NoPiezas keeps
                ' the same column as a Decimal too; it is used for the per-lot weights in the
                ' multi-code branch.
                Litros_1 = dr.Item(5) 'Litros
                NoPiezas = dr.Item(5)
                tempCajas = dr.Item(2)
                ' Column 0 is the presentation id that selects materials from
                ' Detalle_Presentaciones, while column 8 (Especificaciones2) selects the formula
                ' in Detalle_Formulas.
                Especificaciones = dr.Item(0)
            End While
            End Using

            '# Catalogo_UnidadMedida
            Using CnUM As New SqlConnection
            CnUM.ConnectionString = conection
            CnUM.Open()
            Dim SDAUM As New SqlCommand("SELECT * from Catalogo_UnidadMedida where Id_UnidadMedida = @id", CnUM)
            SDAUM.Parameters.AddWithValue("@id", UMTemp_1)
            Dim drUM As SqlDataReader = SDAUM.ExecuteReader
            ' Cleared before reading, so an unmatched unit gives an empty name and, further down,
            ' a weight of zero.
            unidadMed = ""
            While drUM.Read
                unidadMed = drUM.Item(1)



            End While
            End Using
            ' Space-separated list of packing code ids, built by putting each new id at the front.
            ' It decides below whether the single-lot or the multi-lot formula path runs.
            CodEnvasados = ""
            totPiezasII = 0

            Using CnTotPiezas As New SqlConnection
            CnTotPiezas.ConnectionString = conection
            CnTotPiezas.Open()
            ' Pieces in unmixed boxes of this presentation, one row per packing code. Null sums
            ' are skipped, so they neither add pieces nor add a code.
            Dim SDATotPiezas As New SqlCommand("select SUM(No_Piezas)Total_Piezas,Cajas_Pallet.Id_CodigoEnvasado from Cajas_Pallet   inner join Detalle_Manifiesto on Cajas_Pallet.Id_Pallet=Detalle_Manifiesto.Id_Pallet where Detalle_Manifiesto.Id_Manifiesto=@folio and Caja_Combinada='NO' and Codigo_Presentacion=@codigo group by Cajas_Pallet.Id_CodigoEnvasado", CnTotPiezas)
            SDATotPiezas.Parameters.AddWithValue("@folio", folio)
            SDATotPiezas.Parameters.AddWithValue("@codigo", codigopresentacion)
            Dim drTotPiezas As SqlDataReader = SDATotPiezas.ExecuteReader
            While drTotPiezas.Read
                If Not drTotPiezas.IsDBNull(0) Then
                    totPiezas2 += drTotPiezas.Item(0)
                    CodEnvasados = drTotPiezas.Item(1).ToString + " " + CodEnvasados
                End If


            End While
            End Using

            Using CnTotPiezasII As New SqlConnection
            CnTotPiezasII.ConnectionString = conection
            CnTotPiezasII.Open()
            ' Pieces inside mixed boxes. ISNULL turns an empty sum into 0, so every row adds its
            ' code to the list; codes that both queries return appear twice until Distinct removes
            ' them.
            Dim SDATotPiezasII As New SqlCommand(" select ISNULL(SUM(Piezas_Cajas.NO_PIEZAS),'0'),Id_CodigoEnvasado from Piezas_Cajas   inner join detalle_manifiesto on Piezas_Cajas.Id_Pallet = Detalle_Manifiesto.Id_Pallet  where Detalle_Manifiesto.Id_Manifiesto  =@folio and Piezas_Cajas.Codigo_Presentacion = @codigo group by Id_CodigoEnvasado", CnTotPiezasII)
            SDATotPiezasII.Parameters.AddWithValue("@folio", folio)
            SDATotPiezasII.Parameters.AddWithValue("@codigo", codigopresentacion)
            Dim drTotPiezasII As SqlDataReader = SDATotPiezasII.ExecuteReader
            While drTotPiezasII.Read
                totPiezasII += drTotPiezasII.Item(0)
                CodEnvasados = drTotPiezasII.Item(1).ToString + " " + CodEnvasados
            End While
            End Using
            ' The total pieces of the presentation join the unmixed and mixed counts, and that
            ' total feeds the weight, the box count and the PIECE materials.
            totPiezas2 = totPiezas2 + totPiezasII
            If drapre("Tipo_Caja") = "NORMAL" Then
                ' Integer division result assigned to an Integer rounds to the nearest whole
                ' number, with ties going to the even one: 250 pieces at 24 per box gives 10.42,
                ' so 10; 260 gives 10.83, so 11; 252 gives 10.5, so 10.
                nocajas = totPiezas2 / tempCajas
            End If
            ' Presentation weight in pounds: LIBRAS weight per piece × pieces, with ONZAS divided
            ' by 16 first. Example: 8 oz × 100 pieces = 50.00 lb. Formatting to "#.00" rounds to
            ' two decimals before the value converts back. Any other unit gives 0.
            porcentaje = 0
            If unidadMed = "LIBRAS" Then
                porcentaje = Format((Litros_1 * totPiezas2), "#.00")
            ElseIf unidadMed = "ONZAS" Then
                porcentaje = Format(((Litros_1 / 16) * totPiezas2), "#.00")
            End If

            ' Pounds times 0.4536 gives kilograms, rounded to two decimals; 50.00 lb becomes 22.68
            ' kg.
            litros = Format(porcentaje * 0.4536, "#.00")


            ' Header row of the presentation block: code in B:C, name in D:H, pieces in I:J, boxes
            ' in K, pounds in L and kilos in M.
            hoja.Range("B" & fila & ":C" & fila).Merge()
            hoja.Cells(fila, 2) = "Código"
            hoja.Cells(fila, 4) = "Presentación"
            hoja.Range(hoja.Cells(fila, 4), hoja.Cells(fila, 8)).Merge()
            hoja.Cells(fila, 9) = "No de Piezas"
            hoja.Range(hoja.Cells(fila, 9), hoja.Cells(fila, 10)).Merge()
            hoja.Cells(fila, 11) = "No de Cajas"
            hoja.Cells(fila, 12) = "Libras"
            hoja.Cells(fila, 13) = "Kilos"
            hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Font.Bold = True
            hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
            fila = fila + 1
            hoja.Range("B" & fila & ":C" & fila).Merge()
            hoja.Cells(fila, 2) = codigopresentacion
            hoja.Cells(fila, 4) = Presentacion
            hoja.Range(hoja.Cells(fila, 4), hoja.Cells(fila, 8)).Merge()
            hoja.Cells(fila, 9) = totPiezas2
            hoja.Range(hoja.Cells(fila, 9), hoja.Cells(fila, 10)).Merge()

            ' For MIX rows the box cell gets text such as "3 MIX", so that cell is no longer
            ' numeric.
            If drapre("Tipo_Caja") = "NORMAL" Then
                hoja.Cells(fila, 11) = nocajas
            ElseIf drapre("Tipo_Caja") = "MIX" Then
                hoja.Cells(fila, 11) = nocajas & " " & "MIX"
            End If

            hoja.Cells(fila, 12) = porcentaje
            hoja.Cells(fila, 13) = litros
            hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).WrapText = True
            ''''' TOP DE MANIFIESTOS PARTE II
            fila = fila + 2

            ' Two lists share the rows below this header: ingredients on the left (B to I) and
            ' materials on the right (J to M, with the name merged across J:L).
            hoja.Cells(fila, 2) = "Ingrediente"
            hoja.Cells(fila, 5) = "Porcentaje"
            hoja.Cells(fila, 6) = "Libras"
            hoja.Cells(fila, 7) = "Kilos"
            hoja.Cells(fila, 8) = "AjusteLB"
            hoja.Cells(fila, 9) = "AjusteKG"
            hoja.Cells(fila, 10) = "Producto"
            hoja.Cells(fila, 13) = "Piezas"

            hoja.Range("B" & fila & ":M" & fila).Font.Bold = True
            fila = fila + 1
            ' Materials are written first and move fila down. fila then goes back to filaInicio so
            ' the ingredients fill the same rows on the left, and filaFinal keeps the last
            ' material row for choosing where the next block starts.
            Dim filaInicio As Integer = fila
            Dim filaFinal As Integer = fila
            Using CnDetallePresentacion As New SqlConnection
            CnDetallePresentacion.ConnectionString = conection
            CnDetallePresentacion.Open()
            Dim SDADetallePresentacion As New SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = @id order by Nombre_Producto", CnDetallePresentacion)
            SDADetallePresentacion.Parameters.AddWithValue("@id", Especificaciones)
            Dim drDetallePresentacion As SqlDataReader = SDADetallePresentacion.ExecuteReader
            While drDetallePresentacion.Read
                ' Litros_1 now takes the per-unit material quantity from column 4. The
                ' presentation weight survives only in porcentaje, which is why porcentaje was
                ' worked out before this loop.
                IProducto = drDetallePresentacion.Item(2)
                Litros_1 = drDetallePresentacion.Item(4)
                NombreProducto2 = drDetallePresentacion.Item(5)
                Using CnProducto As New SqlConnection
                CnProducto.ConnectionString = conection
                CnProducto.Open()
                Dim SDAProducto As New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = @id", CnProducto)
                SDAProducto.Parameters.AddWithValue("@id", IProducto)
                Dim drProducto As SqlDataReader = SDAProducto.ExecuteReader
                While drProducto.Read
                    ' Producto is the key that merges materials by name, and codigoInt (column 7)
                    ' becomes the code shown in the summary.
                    Producto = drProducto.Item(1)
                    codigoInt = drProducto.Item(7)
                End While

                End Using
                ' PALLET quantities are used as stored, CAJA quantities are multiplied by boxes
                ' and PIEZA quantities by pieces; any other name is used as stored. For example,
                ' 0.5 per box with 10 boxes gives 5.
                If NombreProducto2 = "PALLET" Then
                    GoTo CodigoUnidad
                ElseIf NombreProducto2 = "CAJA" Then
                    Litros_1 = Litros_1 * nocajas
                ElseIf NombreProducto2 = "PIEZA" Then

                    Litros_1 = totPiezas2 * Litros_1
                End If
CodigoUnidad:
                Dim Encontro As Boolean
                ' A material already listed has this amount added to it and keeps the code from
                ' its first row; otherwise a new row is added.
                For Each file As DataRow In formularios.Rows
                    If file("Nombre").ToString = Producto Then
                        file.SetField("Cantidad", file.Field(Of Decimal)("Cantidad") + Litros_1)
                        Encontro = True
                        Exit For
                    Else
                        Encontro = False
                    End If
                Next

                If Encontro = False Then
                    Dim nuevaFila As DataRow = formularios.NewRow
                    nuevaFila("Codigo") = codigoInt
                    nuevaFila("Nombre") = Producto
                    nuevaFila("Cantidad") = Litros_1
                    formularios.Rows.Add(nuevaFila)
                End If
                ' The block shows this presentation's amount, while the merged total appears only
                ' in the summary columns.
                hoja.Cells(fila, 10) = Producto
                hoja.Cells(fila, 13) = Litros_1
                hoja.Range(hoja.Cells(fila, 10), hoja.Cells(fila, 12)).Merge()
                hoja.Range(hoja.Cells(fila, 10), hoja.Cells(fila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                hoja.Range(hoja.Cells(fila, 10), hoja.Cells(fila, 13)).WrapText = True


                filaFinal = fila
                fila = fila + 1
            End While
            End Using
            ' Go back to the first detail row so the ingredients line up beside the materials.
            fila = filaInicio
            Dim Tablalist As String = CodEnvasados.Trim()
            Dim valores As Integer = 0
            Dim conta2 As Integer = 1

            ' The code list is split and Distinct removes repeats, so a code returned by both
            ' piece queries counts once.
            Dim CadenaTabla2() As String = Tablalist.Split(" ")
            Dim Lista2 As New List(Of String)()

            For Each Valor2 As String In CadenaTabla2

                Lista2.Add(Valor2)
            Next
            Dim ListaSinDuplicados As List(Of String) = Lista2.Distinct().ToList()
            Dim contador As Integer = ListaSinDuplicados.Count
            Dim codprod As String = ""
            ' One distinct packing code uses the whole presentation weight for the adjustment.
            ' More than one spreads the adjustment over each lot's own packed weight.
            If contador = 1 Then

                For Each item In ListaSinDuplicados

                    Using cnp As New SqlConnection
                    cnp.ConnectionString = conection
                    cnp.Open()
                    ' Each production row found for the code writes a full copy of the formula
                    ' ingredients, so a code linked to two production rows gives two sets of
                    ' ingredient rows.
                    Dim sdap As New SqlCommand(" select Id_PresentacionProduccion from Detalle_Envasado DE inner join Envazado_Lotes EL on DE.Id_Envasado=EL.Id_Envasado   WHERE Id_CodigoEnvasado = @codigo ", cnp)
                    sdap.Parameters.AddWithValue("@codigo", item)
                    Dim dp As SqlDataReader = sdap.ExecuteReader
                    While dp.Read
                        ' The production id keys the lot lookups for this ingredient pass.
                        codprod = dp(0)

                        Using CnDetallePresentacion1 As New SqlConnection
                        CnDetallePresentacion1.ConnectionString = conection
                        CnDetallePresentacion1.Open()
                        ' Formula lines are joined to the product catalog for name and internal
                        ' code and sorted by name to match the material order.
                        Dim SDADetallePresentacion1 As New SqlCommand("SELECT DF.*,CP.Nombre_Producto, CP.CodigoInterno from Detalle_Formulas DF inner join Catalogo_Productos CP on DF.Id_Producto=CP.Id_Producto where Id_Formula = @formula order by Nombre_Producto", CnDetallePresentacion1)
                        SDADetallePresentacion1.Parameters.AddWithValue("@formula", Especificaciones2)
                        Dim drDetallePresentacion1 As SqlDataReader = SDADetallePresentacion1.ExecuteReader
                        While drDetallePresentacion1.Read
                            IProducto = drDetallePresentacion1.Item(1)
                            PorcentajeFormula = drDetallePresentacion1.Item(3)
                            Producto = drDetallePresentacion1.Item("Nombre_Producto")
                            codigoInt = drDetallePresentacion1.Item("CodigoInterno")
                            ' Ingredient pounds are presentation pounds times the formula
                            ' percentage: 50 lb at 12% gives 6 lb, and 6 × 0.4536 gives 2.7216 kg
                            ' at four decimals.
                            litros = ((porcentaje * PorcentajeFormula) / 100)
                            KG = Format(((Convert.ToDouble(litros)) * 0.4536), "#.0000")
                            ' Cleared for each ingredient, so an ingredient with no lot row ends
                            ' with zero adjustments.
                            SUM = 0
                            ajuste = 0
                            LibrasN1 = 0
                            Dim ajusteKgs As Decimal = 0
                            Dim Merma2 As Decimal = 0
                            TotalMerma = 0
                            TotalLibrasProduccion = 0

                            Using CnLotificacionProductos As New SqlConnection
                            CnLotificacionProductos.ConnectionString = conection
                            CnLotificacionProductos.Open()
                            ' Only lot rows marked AdicionCantidad='SI' for this production and
                            ' ingredient count, and when several match the last one read sets the
                            ' values.
                            Dim SDALotificacionProductos As New SqlCommand(" SELECT * FROM Lotificacion_Productos where Id_DetallePresentacionesProduccion=@id and Producto = @producto and AdicionCantidad='SI' ", CnLotificacionProductos)
                            SDALotificacionProductos.Parameters.AddWithValue("@id", codprod)
                            SDALotificacionProductos.Parameters.AddWithValue("@producto", Producto)
                            Dim drLotificacionProductos As SqlDataReader = SDALotificacionProductos.ExecuteReader
                            While drLotificacionProductos.Read

                                ' When columns 11 and 3 differ, column 11 is the adjustment and
                                ' column 3 the base. When they are equal, the adjustment is worked
                                ' out as AjusteLbs minus batch pounds × formula %: a batch of 200
                                ' lb at 12% expects 24, so AjusteLbs 27 gives an adjustment of 3
                                ' with base 27.
                                If drLotificacionProductos.Item(11) <> drLotificacionProductos.Item(3) Then
                                    ajuste = drLotificacionProductos.Item(11)
                                    LibrasN1 = drLotificacionProductos.Item(3)
                                ElseIf drLotificacionProductos.Item(11) = drLotificacionProductos.Item(3) Then
                                    Using CnDProduccion As New SqlConnection
                                    CnDProduccion.ConnectionString = conection
                                    CnDProduccion.Open()
                                    Dim SDADProduccion As New SqlCommand(" SELECT DP.Libras_Batch,LP.Libras_Necesarias,LP.AjusteLbs  FROM Detalle_PresentacionesProduccion DP inner join Lotificacion_Productos LP  on  DP.Id_DetallePresentacionProduccion=LP.Id_DetallePresentacionesProduccion  WHERE Id_DetallePresentacionProduccion= @id and AdicionCantidad='SI' and LP.Producto = @producto ", CnDProduccion)
                                    SDADProduccion.Parameters.AddWithValue("@id", codprod)
                                    SDADProduccion.Parameters.AddWithValue("@producto", Producto)
                                    Dim drDProduccion As SqlDataReader = SDADProduccion.ExecuteReader
                                    While drDProduccion.Read

                                        Merma2 = drDProduccion.Item(0) * (PorcentajeFormula / 100)
                                        ajusteKgs = drDProduccion.Item(2)
                                        ajuste = ajusteKgs - Merma2
                                        LibrasN1 = drDProduccion.Item(2)


                                    End While

                                    End Using

                                End If
                            End While
                            End Using
                            ' Both branches use the same formula, and a zero adjustment skips it,
                            ' leaving the totals at zero. With an adjustment of 3 and base 27, SUM
                            ' is 24 and porcentajeAjuste is 3×12/24 = 1.5, so 50 lb gives 0.75 lb
                            ' and 0.3402 kg. An adjustment of −2 with base 22 gives −1%, so −0.5
                            ' lb.
                            If ajuste < 0 Then

                                SUM = LibrasN1 - ajuste
                                porcentajeAjuste = (ajuste * PorcentajeFormula) / SUM
                                TotalLibrasProduccion = (porcentaje * porcentajeAjuste) / 100
                                TotalMerma = Format(((Convert.ToDouble(TotalLibrasProduccion)) * 0.4536), "#.0000")
                            ElseIf ajuste > 0 Then

                                SUM = LibrasN1 - ajuste
                                porcentajeAjuste = (ajuste * PorcentajeFormula) / SUM
                                TotalLibrasProduccion = (porcentaje * porcentajeAjuste) / 100
                                TotalMerma = Format(((Convert.ToDouble(TotalLibrasProduccion)) * 0.4536), "#.0000")
                            End If

                            ' Pounds are rounded to four decimals here, to match the kilos already
                            ' rounded by Format.
                            TotalLibrasProduccion = Format(TotalLibrasProduccion, "#.0000")


                            Dim Encontro As Boolean
                            ' Ingredients merge by name across presentations, adding all four
                            ' amounts; the first code seen for a name is kept.
                            For Each filas As DataRow In tabla.Rows
                                If filas("Nombre").ToString = Producto Then
                                    filas.SetField("Libras", filas.Field(Of Decimal)("Libras") + litros)
                                    filas.SetField("Kilos", filas.Field(Of Decimal)("Kilos") + KG)
                                    filas.SetField("AjusteLB", filas.Field(Of Decimal)("AjusteLB") + TotalLibrasProduccion)
                                    filas.SetField("AjusteKG", filas.Field(Of Decimal)("AjusteKG") + TotalMerma)
                                    Encontro = True
                                    Exit For
                                Else
                                    Encontro = False
                                End If

                            Next

                            If Encontro = False Then
                                Dim nuevaFila As DataRow = tabla.NewRow
                                nuevaFila("Codigo") = codigoInt
                                nuevaFila("Nombre") = Producto
                                nuevaFila("Libras") = litros
                                nuevaFila("Kilos") = KG
                                nuevaFila("AjusteLB") = TotalLibrasProduccion
                                nuevaFila("AjusteKG") = TotalMerma
                                tabla.Rows.Add(nuevaFila)
                            End If

                            ' The block row shows this presentation's own values with the
                            ' percentage as text, not the merged totals.
                            hoja.Cells(fila, 2) = Producto
                            hoja.Cells(fila, 5) = PorcentajeFormula & "%"
                            hoja.Cells(fila, 6) = litros
                            hoja.Cells(fila, 7) = KG
                            hoja.Cells(fila, 8) = TotalLibrasProduccion
                            hoja.Cells(fila, 9) = TotalMerma

                            fila = fila + 1
                        End While

                        End Using

                    End While

                    End Using
                Next
            ElseIf contador <> 1 Then

                ' CodProd2 collects the production ids of every packing code into one
                ' space-separated list.
                Dim CodProd2 As String = ""
                Dim CodProd3 As String = ""

                For Each item In ListaSinDuplicados

                    Using cnp As New SqlConnection
                    cnp.ConnectionString = conection
                    cnp.Open()
                    Dim sdap As New SqlCommand(" select Id_PresentacionProduccion,DE.Pzas_Empacadas from Detalle_Envasado DE inner join Envazado_Lotes EL on DE.Id_Envasado=EL.Id_Envasado   WHERE Id_CodigoEnvasado =@codigo ", cnp)
                    sdap.Parameters.AddWithValue("@codigo", item)
                    Dim dp As SqlDataReader = sdap.ExecuteReader
                    While dp.Read

                        ' Each id goes at the front of the list; repeats are removed before use.
                        CodProd2 = dp(0) & " " & CodProd2

                        conta2 = conta2 + 1

                    End While

                    End Using
                Next

                ' conta2 counts production rows read across all packing codes, not the
                ' codes themselves. The formula block runs once, after the rows of every
                ' code are read, using all the production ids gathered. conta2 restarts at
                ' 1 for each presentation because its Dim has an initializer.
                If conta2 > 1 Then

                            ' Each distinct production id is taken as one lot in the weighting
                            ' below.
                            Dim Tablalist2 As String = CodProd2.Trim()

                            Dim CadenaTabla22() As String = Tablalist2.Split(" ")
                            Dim Lista22 As New List(Of String)()

                            For Each Valor22 As String In CadenaTabla22

                                Lista22.Add(Valor22)
                            Next
                            Dim ListaSinDuplicados2 As List(Of String) = Lista22.Distinct().ToList()
                            Dim contador2 As Integer = ListaSinDuplicados2.Count

                            ' One pass over the formula for the whole presentation. Inside it,
                            ' each ingredient loops over every lot and adds up that lot's share of
                            ' the adjustment.
                            Using CnDetallePresentacion1 As New SqlConnection
                            CnDetallePresentacion1.ConnectionString = conection
                            CnDetallePresentacion1.Open()
                            Dim SDADetallePresentacion1 As New SqlCommand("SELECT DF.*,CP.Nombre_Producto, CP.CodigoInterno from Detalle_Formulas DF inner join Catalogo_Productos CP on DF.Id_Producto=CP.Id_Producto where Id_Formula = @formula order by Nombre_Producto", CnDetallePresentacion1)
                            SDADetallePresentacion1.Parameters.AddWithValue("@formula", Especificaciones2)
                            Dim drDetallePresentacion1 As SqlDataReader = SDADetallePresentacion1.ExecuteReader
                            While drDetallePresentacion1.Read
                                IProducto = drDetallePresentacion1.Item(1)
                                PorcentajeFormula = drDetallePresentacion1.Item(3)
                                Producto = drDetallePresentacion1.Item("Nombre_Producto")
                                codigoInt = drDetallePresentacion1.Item("CodigoInterno")

                                ' The base pounds and kilos still come from the whole presentation
                                ' weight; only the adjustment is split by lot.
                                litros = ((porcentaje * PorcentajeFormula) / 100)
                                KG = Format(((Convert.ToDouble(litros)) * 0.4536), "#.0000")
                                SUM = 0
                                ajuste = 0
                                LibrasN1 = 0
                                Dim ajusteKgs As Decimal = 0
                                Dim Merma2 As Decimal = 0
                                TotalMerma = 0
                                TotalLibrasProduccion = 0

                                Dim PzasEnvasadas As Integer

                                Dim LFinal As Decimal = 0
                                Dim MermaFinal As Decimal = 0
                                Dim LficialII As Decimal

                                ' Every distinct production id is checked for lot rows of this
                                ' ingredient, and each matching row adds one share.
                                For Each itemProduccion In ListaSinDuplicados2

                                    Using CnLotificacionProductos As New SqlConnection
                                    CnLotificacionProductos.ConnectionString = conection
                                    CnLotificacionProductos.Open()
                                    Dim SDALotificacionProductos As New SqlCommand(" SELECT * FROM Lotificacion_Productos where Id_DetallePresentacionesProduccion=@id and Producto = @producto and AdicionCantidad='SI' ", CnLotificacionProductos)
                                    SDALotificacionProductos.Parameters.AddWithValue("@id", itemProduccion)
                                    SDALotificacionProductos.Parameters.AddWithValue("@producto", Producto)
                                    Dim drLotificacionProductos As SqlDataReader = SDALotificacionProductos.ExecuteReader
                                    While drLotificacionProductos.Read

                                        Using CnPzasEnvasadas As New SqlConnection
                                        CnPzasEnvasadas.ConnectionString = conection
                                        CnPzasEnvasadas.Open()
                                        ' Pieces packed for the production, one row per distinct
                                        ' count; the last row read sets PzasEnvasadas.
                                        Dim SDAPzasEnvasadas As New SqlCommand(" select DE.Pzas_Empacadas from Detalle_Envasado DE inner join Envazado_Lotes EL on DE.Id_Envasado=EL.Id_Envasado  inner join Lotificacion_Productos as LP ON LP.Id_DetallePresentacionesProduccion=Id_PresentacionProduccion  WHERE LP.Id_DetallePresentacionesProduccion = @id GROUP BY DE.Pzas_Empacadas ", CnPzasEnvasadas)
                                        SDAPzasEnvasadas.Parameters.AddWithValue("@id", itemProduccion)
                                        Dim drPzasEnvasadas As SqlDataReader = SDAPzasEnvasadas.ExecuteReader
                                        While drPzasEnvasadas.Read

                                            PzasEnvasadas = drPzasEnvasadas.Item(0)

                                        End While
                                        End Using

                                        ' Packed weight of this lot in pounds: piece weight ×
                                        ' packed pieces, with ounces divided by 16 first. Example:
                                        ' 8 oz, 120 pieces → 60.00 lb. Any other unit gives 0.
                                        LficialII = 0
                                        If unidadMed = "LIBRAS" Then
                                            LficialII = Format((NoPiezas * PzasEnvasadas), "#.00")
                                        ElseIf unidadMed = "ONZAS" Then
                                            LficialII = Format(((NoPiezas / 16) * PzasEnvasadas), "#.00")
                                        End If


                                        ' Same rule as the single-lot path for choosing the
                                        ' adjustment and its base.
                                        If drLotificacionProductos.Item(11) <> drLotificacionProductos.Item(3) Then
                                            ajuste = drLotificacionProductos.Item(11)
                                            LibrasN1 = drLotificacionProductos.Item(3)
                                        ElseIf drLotificacionProductos.Item(11) = drLotificacionProductos.Item(3) Then
                                            Using CnDProduccion As New SqlConnection
                                            CnDProduccion.ConnectionString = conection
                                            CnDProduccion.Open()
                                            Dim SDADProduccion As New SqlCommand(" SELECT DP.Libras_Batch,LP.Libras_Necesarias,LP.AjusteLbs  FROM Detalle_PresentacionesProduccion DP inner join Lotificacion_Productos LP  on  DP.Id_DetallePresentacionProduccion=LP.Id_DetallePresentacionesProduccion  WHERE Id_DetallePresentacionProduccion= @id and AdicionCantidad='SI' and LP.Producto = @producto ", CnDProduccion)
                                            SDADProduccion.Parameters.AddWithValue("@id", itemProduccion)
                                            SDADProduccion.Parameters.AddWithValue("@producto", Producto)
                                            Dim drDProduccion As SqlDataReader = SDADProduccion.ExecuteReader
                                            While drDProduccion.Read


                                                Merma2 = drDProduccion.Item(0) * (PorcentajeFormula / 100)
                                                ajusteKgs = drDProduccion.Item(2)
                                                ajuste = ajusteKgs - Merma2

                                                LibrasN1 = drDProduccion.Item(2)


                                            End While

                                            End Using

                                        End If

                                        ' Cleared for each lot row so that a zero adjustment adds
                                        ' nothing. Example: a 60 lb lot at porcentajeAjuste 1.5
                                        ' gives 0.9 lb and 0.4082 kg, and a second 40 lb lot adds
                                        ' 0.6 lb, for a total of 1.5 lb.
                                        LFinal = 0
                                        MermaFinal = 0
                                        If ajuste < 0 Then

                                            SUM = LibrasN1 - ajuste
                                            porcentajeAjuste = (ajuste * PorcentajeFormula) / SUM
                                            LFinal = (LficialII * porcentajeAjuste) / 100
                                            MermaFinal = Format(((Convert.ToDouble(LFinal)) * 0.4536), "#.0000")
                                        ElseIf ajuste > 0 Then

                                            SUM = LibrasN1 - ajuste
                                            porcentajeAjuste = (ajuste * PorcentajeFormula) / SUM
                                            LFinal = (LficialII * porcentajeAjuste) / 100

                                            MermaFinal = Format(((Convert.ToDouble(LFinal)) * 0.4536), "#.0000")
                                        End If


                                        ' Lots with a zero adjustment add nothing.
                                        TotalLibrasProduccion = TotalLibrasProduccion + LFinal
                                        TotalMerma = TotalMerma + MermaFinal

                                    End While
                                    End Using

                                Next
                                ' The summed pounds are rounded to four decimals before being
                                ' merged and written; kilos were already rounded per lot.
                                TotalLibrasProduccion = Format(TotalLibrasProduccion, "#.0000")
                                Dim Encontro As Boolean
                                ' Merge into the ingredient totals by name, the same as in the
                                ' single-lot path.
                                For Each filas As DataRow In tabla.Rows
                                    If filas("Nombre").ToString = Producto Then
                                        filas.SetField("Libras", filas.Field(Of Decimal)("Libras") + litros)
                                        filas.SetField("Kilos", filas.Field(Of Decimal)("Kilos") + KG)
                                        filas.SetField("AjusteLB", filas.Field(Of Decimal)("AjusteLB") + TotalLibrasProduccion)
                                        filas.SetField("AjusteKG", filas.Field(Of Decimal)("AjusteKG") + TotalMerma)
                                        Encontro = True
                                        Exit For
                                    Else
                                        Encontro = False
                                    End If

                                Next

                                If Encontro = False Then
                                    Dim nuevaFila As DataRow = tabla.NewRow
                                    nuevaFila("Codigo") = codigoInt
                                    nuevaFila("Nombre") = Producto
                                    nuevaFila("Libras") = litros
                                    nuevaFila("Kilos") = KG
                                    nuevaFila("AjusteLB") = TotalLibrasProduccion
                                    nuevaFila("AjusteKG") = TotalMerma
                                    tabla.Rows.Add(nuevaFila)
                                End If

                                ' The multi-lot values are written on the left, beside the
                                ' materials of this block.
                                hoja.Cells(fila, 2) = Producto
                                hoja.Cells(fila, 5) = PorcentajeFormula & "%"
                                hoja.Cells(fila, 6) = litros
                                hoja.Cells(fila, 7) = KG
                                hoja.Cells(fila, 8) = TotalLibrasProduccion
                                hoja.Cells(fila, 9) = TotalMerma

                                fila = fila + 1
                            End While
                            End Using


                        End If

            End If
            ' The next block starts two blank rows below whichever list ran longer. If materials
            ' end on row 20 and ingredients on 18, the next block starts at 23; if ingredients end
            ' on 24, it starts at 27.
            If fila <= filaFinal Then
                fila = filaFinal + 3
            Else
                fila = fila + 2
            End If

        End While

        End Using
        ' The totals are written from row 10 to the right of every block, so they share rows with
        ' the first blocks without overlapping their columns.
        fila = 10

        hoja.Cells(fila, 15) = "CODIGO"
        hoja.Cells(fila, 16) = "PRODUCTO"
        hoja.Cells(fila, 19) = "LIBRAS"
        hoja.Cells(fila, 20) = "KGS"
        hoja.Cells(fila, 21) = "AJUSTELB"
        hoja.Cells(fila, 22) = "AJUSTEKG"
        hoja.Cells(fila, 15).Font.Bold = True
        hoja.Cells(fila, 16).Font.Bold = True
        hoja.Cells(fila, 19).Font.Bold = True
        hoja.Cells(fila, 20).Font.Bold = True
        hoja.Cells(fila, 21).Font.Bold = True
        hoja.Cells(fila, 22).Font.Bold = True
        fila = fila + 1
        ' Sorting the view and copying it with ToTable gives a new table whose rows are in name
        ' order.
        tabla.DefaultView.Sort = "Nombre ASC"
        tabla = tabla.DefaultView.ToTable
        ' contarfilas is the last index, and VB array bounds are upper limits, so each array holds
        ' exactly one entry per row.
        Dim contarfilas As Integer = tabla.Rows.Count - 1
        Dim codigosArr(contarfilas, 1) As String

        For i = 0 To contarfilas
            ' DataTable column lookup ignores case when only one column matches, so "codigo"
            ' reaches Codigo.
            codigosArr(i, 0) = tabla.Rows(i).Item("codigo")
            codigosArr(i, 1) = tabla.Rows(i).Item("nombre")
        Next
        ' The Decimal totals are converted to Double so the array can go to Excel in one
        ' assignment.
        Dim ingredientesArr(contarfilas, 3) As Double

        For i = 0 To contarfilas
            ingredientesArr(i, 0) = tabla.Rows(i).Item("Libras")
            ingredientesArr(i, 1) = tabla.Rows(i).Item("Kilos")
            ingredientesArr(i, 2) = tabla.Rows(i).Item("AjusteLB")
            ingredientesArr(i, 3) = tabla.Rows(i).Item("AjusteKG")
        Next
        ' Codes and names fill O:P and the four totals fill S:V on the same rows, leaving Q and R
        ' empty; the range height matches the array so each row lands in place.
        hoja.Range("O" & fila & ":" & "P" & fila + contarfilas).Value = codigosArr
        hoja.Range("S" & fila & ":" & "V" & fila + contarfilas).Value = ingredientesArr

        ' The material totals start again at row 10 in W onward: code in W, name in X and quantity
        ' in Z.
        fila = 10

        hoja.Cells(fila, 23) = "CODIGO"
        hoja.Cells(fila, 24) = "PRODUCTO"
        hoja.Cells(fila, 26) = "CANTIDAD"
        hoja.Cells(fila, 23).Font.Bold = True
        hoja.Cells(fila, 26).Font.Bold = True
        fila = fila + 1
        ' Materials are sorted by name the same way before being copied out.
        formularios.DefaultView.Sort = "Nombre ASC"
        formularios = formularios.DefaultView.ToTable
        contarfilas = formularios.Rows.Count - 1
        Dim formulasArr(contarfilas, 1) As String

        For i = 0 To contarfilas
            formulasArr(i, 0) = formularios.Rows(i).Item("codigo")
            formulasArr(i, 1) = formularios.Rows(i).Item("nombre")
        Next

        ' A one-column 2D array is needed so the single Z range takes one value per row.
        Dim cantidadArr(contarfilas, 0) As Double

        For i = 0 To contarfilas
            cantidadArr(i, 0) = formularios.Rows(i).Item("Cantidad")
        Next
        hoja.Range("W" & fila & ":" & "X" & fila + contarfilas).Value = formulasArr
        hoja.Range("Z" & fila & ":" & "Z" & fila + contarfilas).Value = cantidadArr
        ' Shown only after both summaries are written; any error earlier stops the method before
        ' this point.
        MsgBox("Reporte Generado con exito", MsgBoxStyle.Information)
    End Sub
#End Region

End Class
