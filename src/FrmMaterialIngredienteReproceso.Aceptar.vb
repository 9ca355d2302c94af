Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmMaterialIngredienteReproceso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the reprocess report for one button press. Validation runs in a fixed order: a
    ''' database year, then a start date not after the end date, then a non-empty reprocess type.
    ''' The first failure shows its message and opens nothing. Past validation, the handler starts
    ''' Excel and writes the heading rows. It then totals ingredients and materials from the chosen
    ''' year's database into two name-keyed DataTables, writes them from row 14 down, adds the
    ''' "Verificó" line and opens printing.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        ' Or evaluates all three radio buttons and any checked one passes. Each year block further
        ' down tests its own button again, so the data read follows whichever buttons are checked.
        If Rb2023.Checked Or Rb2022.Checked Or Rb2021.Checked = True Then
            ' Equal dates pass and give a one-day range.
            If DTPFechaInicio.Value <= DTPFechaFin.Value Then
                ' Any non-empty text passes here, including text that matches none of the three
                ' literals below. In that case no header is drawn and Reproceso keeps its previous
                ' value. No year block runs a query either, because each block tests the same
                ' literals. The sheet still gets its headings, empty tables, the "Verificó" line
                ' and the print keystrokes.
                If CmbTipoProceso.Text <> "" Then
                    ' Only the date part reaches SQL, as yyyy-MM-dd text. Every query compares
                    ' with BETWEEN, which includes both ends. Example: 2023-03-01 to 2023-03-31
                    ' covers all of March when the compared column holds dates without times.
                    FechaInicio = Format((Me.DTPFechaInicio.Value), "yyyy-MM-dd")
                    ' FechaInicio and FechaFin are bound as @FechaInicio and @FechaFin by the
                    ' outer query of every year block, so all three databases are read over the
                    ' same range, both ends included.
                    FechaFin = Format((Me.DTPFechaFin.Value), "yyyy-MM-dd")
                    ' x is the current sheet row. It moves 9 → 11 → 13, so the column headings sit
                    ' on row 13, and the data writers later restart x at 14.
                    Dim x As Integer = 9
                    ' i is the counter for the array-filling loops at the end.
                    Dim i As Integer = 0
                    ' c is an Excel ColorIndex for heading text. In the default palette, index 2
                    ' is white, set against the dark fill held in Color.
                    Dim c As Integer = 2
                    ' The same fill is used for every heading cell and band on the sheet.
                    Dim Color As Color = Color.FromArgb(0, 31, 78, 121)

                    ' Excel runs as its own process driven through COM Interop. Every Cells or
                    ' Range call below is a cross-process call, which is why the data values are
                    ' later written as whole arrays rather than cell by cell.
                    Dim xlApp As New Excel.Application()
                    Dim oWkBook As Excel.Workbook
                    Dim oWkST As Excel.Worksheet

                    ' Excel is shown from the start. The minimize and maximize pair leaves its
                    ' window maximized.
                    xlApp.Visible = True
                    xlApp.WindowState = Excel.XlWindowState.xlMinimized
                    xlApp.WindowState = Excel.XlWindowState.xlMaximized
                    ' The wait cursor and Interactive = False keep keyboard and mouse input out of
                    ' Excel while the sheet is written. Both are restored near the end. No handler
                    ' here restores them, so an exception from any query in between leaves Excel
                    ' non-interactive with the wait cursor.
                    xlApp.Cursor = Excel.XlMousePointer.xlWait

                    xlApp.Interactive = False

                    ' Workbooks.Add creates a workbook with its default sheets.
                    oWkBook = xlApp.Workbooks.Add

                    ' Worksheets.Add inserts one more sheet. All output below goes to this sheet
                    ' only.
                    oWkST = oWkBook.Worksheets.Add

                    ' Activates each Excel window in turn, leaving the last one in the collection
                    ' active.
                    For Each objWin As Excel.Window In xlApp.Windows
                        objWin.Activate()
                    Next

                    ' The chosen type sets both the header drawn by Encabezado_SGCI_V2 and the
                    ' Reproceso text shown on row 9. These literals must match the combo items,
                    ' because the year blocks test the same strings to decide which queries run.
                    If CmbTipoProceso.Text = "REPROCESO 1 Y PULPA" Then
                        ' The three calls differ only in their title texts. The sheet, the value
                        ' 2, the four "-" arguments and the trailing 1, 1, 65, 30 are the same in
                        ' each, so whatever those arguments control is identical for every
                        ' reprocess type.
                        Encabezado_SGCI_V2(oWkST, "REPROCESO 1 Y PULPA", 2, "INGREDIENTES Y MATERIALES UTILIZADOS REPROCESO 1 Y PULPA", "-", "-", "-", "-", 1, 1, 65, 30)
                        ' Reproceso is written only in these three branches and read only for the
                        ' row-9 value. It is display text, while CmbTipoProceso.Text is what the
                        ' year blocks test to decide which queries run.
                        Reproceso = "REPROCESO 1 Y PULPA"
                    ElseIf CmbTipoProceso.Text = "REPROCESO 2" Then
                        Encabezado_SGCI_V2(oWkST, "REPROCESO 2", 2, "INGREDIENTES Y MATERIALES UTILIZADOS REPROCESO 2", "-", "-", "-", "-", 1, 1, 65, 30)
                        Reproceso = "REPROCESO 2"
                    ElseIf CmbTipoProceso.Text = "TODO" Then
                        Encabezado_SGCI_V2(oWkST, "REPROCESO 1-PULPA-REPROCESO 2", 2, "INGREDIENTES Y MATERIALES UTILIZADOS REPROCESO 1, 2 Y PULPA", "-", "-", "-", "-", 1, 1, 65, 30)
                        Reproceso = "REPROCESO 1 - PULPA - REPROCESO 2"
                    End If

                    oWkST.Cells(x, 2) = "TIPO REPROCESO:"
                    oWkST.Cells(x, 4) = Reproceso
                    oWkST.Range(oWkST.Cells(x, 4), oWkST.Cells(x, 7)).Merge()
                    ' The border range B:G is applied after the D:G merge, so one continuous
                    ' outline wraps the label and the merged value together.
                    oWkST.Range(oWkST.Cells(x, 2), oWkST.Cells(x, 7)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    oWkST.Range(oWkST.Cells(x, 2), oWkST.Cells(x, 7)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    ' Only the label cell gets the dark fill and white text. The merged value
                    ' beside it keeps the default background, as does the date value further
                    ' right.
                    oWkST.Cells(x, 2).Interior.Color = Color
                    oWkST.Cells(x, 2).Font.ColorIndex = c
                    ' The bold on column 9 is set again a few lines down. A cell's format does not
                    ' depend on when its text is written.
                    oWkST.Cells(x, 9).Font.Bold = True

                    ' Merges the label across B:C after its text is already in B. Excel keeps the
                    ' top-left value when merging, so the text survives.
                    oWkST.Range(oWkST.Cells(x, 2), oWkST.Cells(x, 3)).Merge()
                    oWkST.Cells(x, 9) = "FECHA:"
                    ' Unlike the query parameters, this joins the full DateTime values, converted
                    ' with the current culture's default format. A time of day set on either
                    ' picker shows up in the printed range.
                    oWkST.Cells(x, 10) = DTPFechaInicio.Value & " al " & DTPFechaFin.Value
                    oWkST.Range(oWkST.Cells(x, 10), oWkST.Cells(x, 14)).Merge()
                    oWkST.Range(oWkST.Cells(x, 9), oWkST.Cells(x, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    oWkST.Range(oWkST.Cells(x, 9), oWkST.Cells(x, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    oWkST.Cells(x, 9).Interior.Color = Color
                    oWkST.Cells(x, 9).Font.ColorIndex = c
                    oWkST.Cells(x, 9).Font.Bold = True

                    ' Leaves a blank row so the title band lands on row 11.
                    x = x + 2

                    ' The title band spans A:N, the full width of both tables.
                    oWkST.Cells(x, 1) = "LISTADO DE INGREDIENTES Y MATERIALES"
                    oWkST.Range(oWkST.Cells(x, 1), oWkST.Cells(x, 14)).Merge()
                    oWkST.Range(oWkST.Cells(x, 1), oWkST.Cells(x, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    oWkST.Range(oWkST.Cells(x, 1), oWkST.Cells(x, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    ' Unlike row 9, the fill, white text and bold here cover the whole merged A:N
                    ' band rather than a single label cell.
                    oWkST.Range(oWkST.Cells(x, 1), oWkST.Cells(x, 14)).Interior.Color = Color
                    oWkST.Range(oWkST.Cells(x, 1), oWkST.Cells(x, 14)).Font.ColorIndex = c
                    oWkST.Range(oWkST.Cells(x, 1), oWkST.Cells(x, 14)).Font.Bold = True

                    ' Leaves a blank row so the column headings land on row 13.
                    x = x + 2

                    ' The ingredient table occupies A:F: code in A, name in B merged through D,
                    ' pounds in E, kilos in F. The data loop merges B:D on every data row to
                    ' match.
                    oWkST.Cells(x, 1) = "CÓDIGO INTERNO"
                    oWkST.Cells(x, 2) = "INGREDIENTES"
                    oWkST.Cells(x, 5) = "LIBRAS"
                    ' Pounds in E and kilos in F line up with the two-column Double array written
                    ' to E:F once all data is collected.
                    oWkST.Cells(x, 6) = "KILOS"
                    ' The same B:D merge is repeated on every data row, so the name always
                    ' occupies B. The array write into A:B then lands each name in its merged
                    ' cell.
                    oWkST.Range(oWkST.Cells(x, 2), oWkST.Cells(x, 4)).Merge()
                    oWkST.Range(oWkST.Cells(x, 1), oWkST.Cells(x, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    oWkST.Range(oWkST.Cells(x, 1), oWkST.Cells(x, 6)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    oWkST.Range(oWkST.Cells(x, 1), oWkST.Cells(x, 6)).Interior.Color = Color
                    oWkST.Range(oWkST.Cells(x, 1), oWkST.Cells(x, 6)).Font.ColorIndex = c
                    oWkST.Range(oWkST.Cells(x, 1), oWkST.Cells(x, 6)).Font.Bold = True
                    oWkST.Cells(x, 8) = "CÓDIGO INTERNO"
                    oWkST.Cells(x, 9) = "MATERIALES"
                    ' Quantity in M and unit in N each receive a single-column array at the end,
                    ' which is why these two headings are not merged.
                    oWkST.Cells(x, 13) = "CANTIDAD"
                    oWkST.Cells(x, 14) = "UNIDAD"
                    oWkST.Range(oWkST.Cells(x, 9), oWkST.Cells(x, 12)).Merge()
                    oWkST.Range(oWkST.Cells(x, 8), oWkST.Cells(x, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    oWkST.Range(oWkST.Cells(x, 8), oWkST.Cells(x, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    oWkST.Range(oWkST.Cells(x, 8), oWkST.Cells(x, 14)).Interior.Color = Color
                    oWkST.Range(oWkST.Cells(x, 8), oWkST.Cells(x, 14)).Font.ColorIndex = c
                    oWkST.Range(oWkST.Cells(x, 8), oWkST.Cells(x, 14)).Font.Bold = True

                    'DECLARACION DE TABLAS
                    Dim ListaIngredientes As New DataTable()
                    ' Both tables are accumulators. They hold one row per distinct name, and
                    ' amounts are added across every lot of every query block that runs.
                    Dim ListaMateriales As New DataTable()
                    'No. DE COLUMNAS 
                    Dim col As New DataColumn()
                    'COLUMNAS PARA REPROCESO 1 Y PULPA 

                    col.ColumnName = "CodigoInternoIngrediente"
                    ' Columns created without a DataType are String. Only Libras, Kilos and
                    ' CantidadMaterial are Decimal, and they are the only columns read back with
                    ' Field(Of Decimal) for summing.
                    ListaIngredientes.Columns.Add(col)
                    ' Each repeated New DataColumn() only replaces an object that is never added.
                    ' The column that gets added is always the one named just before Columns.Add.
                    col = New DataColumn()
                    col = New DataColumn()
                    col.ColumnName = "NombreIngrediente"
                    ListaIngredientes.Columns.Add(col)
                    col = New DataColumn()
                    col = New DataColumn()
                    ' Type.GetType("System.Decimal") resolves to Decimal, so Libras stores Decimal
                    ' values. Field(Of Decimal) can then read the running total back without a
                    ' cast.
                    col.DataType = Type.GetType("System.Decimal")
                    col.ColumnName = "Libras"
                    ListaIngredientes.Columns.Add(col)
                    col = New DataColumn()
                    col.DataType = Type.GetType("System.Decimal")
                    col.ColumnName = "Kilos"
                    ListaIngredientes.Columns.Add(col)

                    ' Materials get the same layout as ingredients: two text columns for code and
                    ' name, one Decimal quantity and a text unit.
                    col = New DataColumn()
                    col.ColumnName = "CodigoInternoMaterial"
                    ListaMateriales.Columns.Add(col)
                    col = New DataColumn()
                    col = New DataColumn()
                    col.ColumnName = "NombreMaterial"
                    ' NombreMaterial is both the merge key in every material loop and the sort key
                    ' before the table is written.
                    ListaMateriales.Columns.Add(col)
                    col = New DataColumn()
                    col = New DataColumn()
                    col.DataType = Type.GetType("System.Decimal")
                    ' CantidadMaterial is the only summed column. The code and unit of a material
                    ' keep whatever the first row added under that name carried.
                    col.ColumnName = "CantidadMaterial"
                    ListaMateriales.Columns.Add(col)
                    col = New DataColumn()
                    ' This column is named with a lowercase u, while rows write
                    ' row("UnidadMaterial"). DataColumnCollection falls back to a case-insensitive
                    ' match when there is no exact one, so both spellings reach this column.
                    col.ColumnName = "unidadMaterial"
                    ListaMateriales.Columns.Add(col)
                    col = New DataColumn()

                    ' CN carries the outer query of each block and keeps its reader open while the
                    ' nested lookups run. A SqlConnection allows one open reader at a time unless
                    ' Multiple Active Result Sets is enabled, which is why each nested lookup gets
                    ' its own connection.
                    Dim CN As New SqlConnection()
                    ' CMD and RD are reused by every outer query. A new reader is taken only after
                    ' CN.Close has ended the previous one, because CN can host one open reader at
                    ' a time.
                    Dim CMD As SqlCommand
                    Dim RD As SqlDataReader
                    Dim CN_SELECT As SqlConnection
                    Dim CMD_SELECT As SqlCommand
                    Dim RD_SELECT As SqlDataReader
                    Dim CN_ENVAZADO As SqlConnection
                    Dim CMD_ENVAZADO As SqlCommand
                    Dim RD_ENVAZADO As SqlDataReader
                    ' CN_INGREDIENTES holds the formula reader in the reprocess-2 blocks and in
                    ' the 2022 and 2021 blocks. It plays the role that CN_SELECT plays in the 2023
                    ' transfer and pulp blocks.
                    Dim CN_INGREDIENTES As SqlConnection
                    Dim CMD_INGREDIENTES As SqlCommand
                    Dim RD_INGREDIENTES As SqlDataReader
                    Dim CN_AJUSTEINGREDIENTES As SqlConnection
                    Dim CMD_AJUSTEINGREDIENTES As SqlCommand
                    Dim RD_AJUSTEINGREDIENTES As SqlDataReader
                    ' Used only in the zero-original fallback. Four readers are open at that
                    ' point: RD, the formula reader, RD_AJUSTEINGREDIENTES and this one, each on
                    ' its own connection.
                    Dim CN_DETALLEPPRODUCCION As SqlConnection
                    Dim CMD_DETALLEPPRODUCCION As SqlCommand
                    Dim RD_DETALLEPPRODUCCION As SqlDataReader
                    Dim CN_MATERIALES As SqlConnection
                    Dim CMD_MATERIALES As SqlCommand
                    Dim RD_MATERIALES As SqlDataReader
                    ' CN_CHAR serves both the COUNT(*) queries of the 2023 transfer block and the
                    ' lotted-material readers of the other blocks. Each use creates and opens a
                    ' fresh connection object.
                    Dim CN_CHAR As SqlConnection
                    Dim CMD_CHAR As SqlCommand
                    Dim RD_CHAR As SqlDataReader
                    ' CMD_CHAR_PRESENTACIONES and CMD_PRESENTACIONES_REPROCESO have no reader
                    ' variables of their own. Their rows are read through RD_CHAR and
                    ' RD_PRESENTACIONES.
                    Dim CN_CHAR_PRESENTACIONES As SqlConnection
                    Dim CMD_CHAR_PRESENTACIONES As SqlCommand
                    ' Within the 2023 transfer block, CN_PRESENTACIONES is reused first for the
                    ' presentation count and then for the packaging-product fallback.
                    Dim CN_PRESENTACIONES As SqlConnection
                    Dim CMD_PRESENTACIONES As SqlCommand
                    Dim RD_PRESENTACIONES As SqlDataReader
                    Dim CN_PRESENTACIONES_REPROCESO As SqlConnection
                    Dim CMD_PRESENTACIONES_REPROCESO As SqlCommand
                    Dim CN_DETALLE_PRESENTACIONES As SqlConnection
                    Dim CMD_DETALLE_PRESENTACIONES As SqlCommand
                    Dim RD_DETALLE_PRESENTACIONES As SqlDataReader
                    ' Total_CHAR holds the COUNT(*) results that decide between lotted materials
                    ' and the catalog fallbacks.
                    Dim Total_CHAR As Integer
                    ' Set only inside the zero-original fallback, from the produced pounds of the
                    ' production detail.
                    Dim LibrasProducidas As Decimal
                    ' Both flags are assigned on every pass of the matching loops and are never
                    ' reset before a loop. An empty table runs zero passes. That happens only
                    ' before the first row exists, while the flag still holds its initial False.
                    Dim AgregarIgrediente As Boolean
                    Dim AgregarMaterial As Boolean
                    ' conection serves the 2023 data. The 2022 and 2021 blocks reassign CN's
                    ' connection string, which is only allowed while CN is closed.
                    CN.ConnectionString = conection


                    'INICIA CENSO DATA 2023 EN SU DB
                    If Rb2023.Checked = True Then
                        If CmbTipoProceso.Text = "REPROCESO 1 Y PULPA" Or CmbTipoProceso.Text = "TODO" Then
                            ' CN opens once for the outer query and stays open while RD is read.
                            ' Every nested lookup below opens and closes its own connection once
                            ' per row.
                            CN.Open()
                            CMD = New SqlCommand(" SELECT * FROM TraspasosPT TPT " _
                                                 & " inner join Detalle_TraspasosPT DTPT ON TPT.Folio=DTPT.Id_Traspaso  " _
                                                 & " inner join Reproceso R ON R.Id_Reproceso=DTPT.Id_Reproceso " _
                                                 & " inner join detalle_presentacionesproduccion DPP on R.Id_PresentacionProduccion =DPP.Id_DetallePresentacionProduccion " _
                                                 & " /*inner join Envazado_Lotes EL on EL.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion*/ " _
                                                 & " WHERE TPT.Fecha between @FechaInicio and @FechaFin ", CN)
                            ' AddWithValue sends the yyyy-MM-dd strings as text, and SQL Server
                            ' converts them for the comparison with Fecha.
                            CMD.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            CMD.Parameters.AddWithValue("@FechaFin", FechaFin)
                            RD = CMD.ExecuteReader
                            ' Each row of RD is one reprocess detail inside a transfer dated in
                            ' the range. The body first expands that row's formula into
                            ' ingredients, then its packaging into materials.
                            While RD.Read
                                ' Positions come from SELECT * over TraspasosPT,
                                ' Detalle_TraspasosPT, Reproceso and
                                ' detalle_presentacionesproduccion, in join order. A column added
                                ' to any of these tables shifts every index read from RD.
                                Presentacion = RD(9)
                                ' The sample's pieces and pounds drive everything below: pounds
                                ' scale the formula, and pieces scale the packaging.
                                PiezasMuestras = RD(11)
                                LibrasMuestras = RD(12)
                                ' LibrasTotal_M is the base weight for every ingredient line of
                                ' this lot.
                                LibrasTotal_M = LibrasMuestras
                                ' IdFormula from position 38 keys the formula query below. The
                                ' "NA" branch is the only place that replaces it for this row.
                                IdFormula = RD(38)
                                ' This production detail id keys both the packaging lookup in
                                ' Envazado_Lotes and the adjustment lookup in
                                ' Lotificacion_Productos.
                                Id_DetallePresentacionProduccion_M = RD(36)
                                ' The lot is used only to match the Envazado_Lotes row.
                                Id_Lote_R = RD(10)

                                ' A separate connection is needed because RD is still open on CN.
                                CN_SELECT = New SqlConnection()
                                CN_SELECT.ConnectionString = conection
                                CN_SELECT.Open()
                                ' The join to Catalogo_UnidadMedida supplies the Unidad_Medida
                                ' column, which the loop reads by name rather than by position.
                                CMD_SELECT = New SqlCommand(" select * from Catalogo_Presentaciones CP " _
                                                            & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                            & " where CP.Descripcion = @Descripcion and CP.Estatus = '1' ", CN_SELECT)
                                ' At this point Presentacion is still the raw text from position
                                ' 9, so the lookup matches it against the catalog description.
                                CMD_SELECT.Parameters.AddWithValue("@Descripcion", Presentacion)
                                RD_SELECT = CMD_SELECT.ExecuteReader
                                ' Matches on description among rows with Estatus '1'. When several
                                ' rows match, the last one wins. With no match, Presentacion keeps
                                ' the raw description.
                                While RD_SELECT.Read
                                    ' Joins catalog position 5 with the unit description
                                    ' (Unidad_Medida). The Envazado_Lotes lookup and the "2 ONZAS"
                                    ' comparisons below expect this combined text.
                                    Presentacion = RD_SELECT(5) & " " & RD_SELECT("Unidad_Medida")
                                End While
                                ' Closed before the packaging lookup, so between lookups of the
                                ' same lot only CN stays open.
                                CN_SELECT.Close()

                                ' Cleared for each lot, so a lot without an Envazado_Lotes row
                                ' searches materials with an empty id rather than the previous
                                ' lot's id.
                                Id_PresentacionPiezas = ""
                                CN_ENVAZADO = New SqlConnection()
                                CN_ENVAZADO.ConnectionString = conection
                                CN_ENVAZADO.Open()
                                ' Finds the packaging record for this production detail, lot and
                                ' presentation. Its position 55 is the pieces id that keys
                                ' Lotificacion_Materiales in the 2023 schema.
                                CMD_ENVAZADO = New SqlCommand(" select * from Envazado_Lotes WHERE Id_PresentacionProduccion =  @Id_PresentacionProduccion " _
                                                              & " and Id_Lote =  @Id_Lote and Presentacion =  @Presentacion ", CN_ENVAZADO)
                                ' The three keys are production detail, lot and the rebuilt
                                ' presentation text. A lot whose Envazado_Lotes.Presentacion
                                ' differs from the catalog's "value unit" text finds no packaging
                                ' row and keeps the empty pieces id.
                                CMD_ENVAZADO.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                CMD_ENVAZADO.Parameters.AddWithValue("@Id_Lote", Id_Lote_R)
                                CMD_ENVAZADO.Parameters.AddWithValue("@Presentacion", Presentacion)
                                RD_ENVAZADO = CMD_ENVAZADO.ExecuteReader
                                While RD_ENVAZADO.Read
                                    ' When several rows match, the last one wins.
                                    Id_PresentacionPiezas = RD_ENVAZADO(55)
                                End While
                                CN_ENVAZADO.Close()

                                ' A presentation of "NA" takes its formula from the
                                ' Catalogo_Presentaciones row coded "NA", replacing the formula
                                ' read from the lot.
                                If Presentacion = "NA" Then
                                    ' Presentacion can equal "NA" only when the description lookup
                                    ' above found no row, because a catalog match always joins two
                                    ' parts with a space.
                                    CN_SELECT = New SqlConnection()
                                    CN_SELECT.ConnectionString = conection
                                    CN_SELECT.Open()
                                    CMD_SELECT = New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion =  @Codigo_Presentacion ", CN_SELECT)
                                    ' Inside this branch Presentacion is "NA", so the same text
                                    ' serves as the codigo_Presentacion key.
                                    CMD_SELECT.Parameters.AddWithValue("@Codigo_Presentacion", Presentacion)
                                    RD_SELECT = CMD_SELECT.ExecuteReader
                                    While RD_SELECT.Read
                                        IdFormula = RD_SELECT(8)
                                        CantidadMaterial = RD_SELECT(5)
                                    End While
                                    CN_SELECT.Close()
                                End If

                                ' A new connection is needed here because the formula reader stays
                                ' open on CN_SELECT while each line's adjustment lookup runs on a
                                ' connection of its own.
                                CN_SELECT = New SqlConnection()
                                CN_SELECT.ConnectionString = conection
                                CN_SELECT.Open()
                                ' Formula header, its detail lines and the product of each line.
                                ' Positions used: 14 product id, 21 internal code, 15 name, 12 the
                                ' line's share of the formula in percent.
                                CMD_SELECT = New SqlCommand(" select * from Catalogo_Formulas CF " _
                                                            & " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " _
                                                            & " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " _
                                                            & " where CF.Id_Formula = @Id_Formula ", CN_SELECT)
                                ' If no formula matches IdFormula, the loop below runs zero times
                                ' and this lot adds no ingredients. Its materials are still added
                                ' further down.
                                CMD_SELECT.Parameters.AddWithValue("@Id_Formula", IdFormula)
                                RD_SELECT = CMD_SELECT.ExecuteReader
                                While RD_SELECT.Read
                                    ' Id_producto first holds each formula line's product for the
                                    ' adjustment lookup. After the loop, position 26 replaces it
                                    ' only when that column is not null. Otherwise it still holds
                                    ' the last line's product when the materials are looked up.
                                    Id_producto = RD_SELECT(14)
                                    CodigoInternoIngrediente = RD_SELECT(21)
                                    ' The name read here is the merge key for ListaIngredientes.
                                    ' The code beside it is stored only when the name is new.
                                    NombreIngrediente = RD_SELECT(15)
                                    ' CantidadIngrediente is a percentage of the lot weight, not a
                                    ' weight, which is why it is divided by 100 before scaling.
                                    CantidadIngrediente = RD_SELECT(12)
                                    ' A formula line is a percentage of the lot weight. Example:
                                    ' 12.5 percent of a 400 lb sample is 0.125 × 400 = 50 lb.
                                    IngredienteNecesarioLB = ((CantidadIngrediente / 100) * LibrasTotal_M)
                                    ' Reset for each ingredient line. It holds the adjustment
                                    ' computed from Lotificacion_Productos for this line only.
                                    SumarAjusteLibras = 0

                                    ' The avocado line keeps its plain percentage and skips the
                                    ' recorded adjustment. The 2021 blocks compare with the
                                    ' upper-case spelling "AGUACATE HASS" instead.
                                    If NombreIngrediente <> "Aguacate Hass" Then
                                        ' Opened once per ingredient line. A ten-line formula with
                                        ' one avocado line opens nine adjustment connections for
                                        ' each lot.
                                        CN_AJUSTEINGREDIENTES = New SqlConnection()
                                        CN_AJUSTEINGREDIENTES.ConnectionString = conection
                                        CN_AJUSTEINGREDIENTES.Open()
                                        ' Recorded lot quantities for this production detail and
                                        ' product. Positions used: 3 pounds needed, 10 whether an
                                        ' addition was made, 11 pounds of that addition.
                                        CMD_AJUSTEINGREDIENTES = New SqlCommand(" select * from Lotificacion_Productos " _
                                                                                & " where Id_DetallePresentacionesProduccion = @Id_DetallePresentacionesProduccion " _
                                                                                & " and Id_Producto = @Id_Producto ", CN_AJUSTEINGREDIENTES)
                                        ' Matching on production detail and product reads every
                                        ' Lotificacion_Productos row for this ingredient in this
                                        ' lot. With none, the plain percentage stands.
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_DetallePresentacionesProduccion", Id_DetallePresentacionProduccion_M)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                        RD_AJUSTEINGREDIENTES = CMD_AJUSTEINGREDIENTES.ExecuteReader
                                        ' Each "SI" row scales the current IngredienteNecesarioLB
                                        ' and writes the result back, so a second "SI" row
                                        ' compounds. Example: 50 lb with two rows of 2 lb over 100
                                        ' lb becomes 51 lb, then 51 + 51 × 2 / 100 = 52.02 lb.
                                        While RD_AJUSTEINGREDIENTES.Read
                                            ' All three fields are read before the "SI" test. Rows
                                            ' marked otherwise still overwrite them without
                                            ' changing the amount.
                                            AdicionCantidad = RD_AJUSTEINGREDIENTES(10)
                                            AjusteLbs = RD_AJUSTEINGREDIENTES(11)
                                            LibrasNecesarias = RD_AJUSTEINGREDIENTES(3)
                                            ' Only rows marked "SI" carry an addition to scale.
                                            If AdicionCantidad = "SI" Then
                                                ' The recorded need includes the addition, so
                                                ' subtracting the addition gives the weight before
                                                ' it.
                                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                                'CALCULAR LIBRAS ORIGINALES 2020 Y 2021
                                                If LibrasOriginal <> 0 Then
                                                    ' Applies the recorded addition to the sample weight
                                                    ' in the same ratio. Example: 102 lb needed with a 2
                                                    ' lb addition gives an original of 100 lb. For a 50
                                                    ' lb sample share, 50 × 2 / 100 = 1 lb, so
                                                    ' SumarAjusteLibras becomes 51 lb.
                                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / (LibrasOriginal)
                                                    SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                Else 'SI EL RESULTADO ES 0 SIGNIFICA QUE FUERON LOTES ANTERIORES AL 2021, QUE NO SE TOMÓ EN CUENTA EL AJUSTE DE 0.20% DE PESO
                                                    ' A zero original goes here. The original weight is
                                                    ' then rebuilt from the produced pounds of the
                                                    ' production detail, so the division above never
                                                    ' runs with a zero divisor.
                                                    CN_DETALLEPPRODUCCION = New SqlConnection()
                                                    ' Opened from inside the adjustment loop, while RD,
                                                    ' RD_SELECT and RD_AJUSTEINGREDIENTES are all still
                                                    ' open on their own connections.
                                                    CN_DETALLEPPRODUCCION.ConnectionString = conection
                                                    CN_DETALLEPPRODUCCION.Open()
                                                    CMD_DETALLEPPRODUCCION = New SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion =  @Id_DetallePresentacionProduccion ", CN_DETALLEPPRODUCCION)
                                                    CMD_DETALLEPPRODUCCION.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                                    RD_DETALLEPPRODUCCION = CMD_DETALLEPPRODUCCION.ExecuteReader
                                                    ' Normally one detail row matches the id. With
                                                    ' several, each pass recomputes from the same
                                                    ' IngredienteNecesarioLB, and the last pass's result
                                                    ' stands.
                                                    While RD_DETALLEPPRODUCCION.Read
                                                        LibrasProducidas = 0
                                                        ' Position 7 of Detalle_PresentacionesProduccion is
                                                        ' the produced pounds of the detail.
                                                        LibrasProducidas = RD_DETALLEPPRODUCCION(7)
                                                        ' Example: 12.5 percent of 800 lb produced is an
                                                        ' original of 100 lb. With 102 lb recorded as
                                                        ' needed, the addition is 2 lb, and the ratio then
                                                        ' scales it as above.
                                                        LibrasOriginal = (CantidadIngrediente / 100) * LibrasProducidas
                                                        ' AjusteLbs is rebuilt here as the recorded need
                                                        ' minus the rebuilt original. This replaces the
                                                        ' position-11 value, which equals the recorded need
                                                        ' whenever this branch is reached.
                                                        AjusteLbs = LibrasNecesarias - LibrasOriginal
                                                        CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / (LibrasOriginal)
                                                        SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                    End While
                                                    CN_DETALLEPPRODUCCION.Close()
                                                End If

                                                ' Reached only for "SI" rows. If the fallback finds
                                                ' no production-detail row, SumarAjusteLibras is
                                                ' still 0 from its reset, so the ingredient's pounds
                                                ' for this lot become 0.
                                                IngredienteNecesarioLB = SumarAjusteLibras
                                            End If
                                        End While
                                        ' Closed per ingredient line, after every adjustment row
                                        ' for it has been applied.
                                        CN_AJUSTEINGREDIENTES.Close()
                                    End If

                                    'CONVERTIR LIBRAS A KILOGRAMOS
                                    IngredienteNecesarioKG = (Convert.ToDouble(IngredienteNecesarioLB) / 2.20462)

                                    ' The kilogram figure just computed divides by 2.20462 pounds
                                    ' per kilogram, so 51 lb gives about 23.1332 kg. The merge is
                                    ' keyed by name, not code. The first code seen for a name
                                    ' stays in the row, and later lots only add pounds and kilos.
                                    For Each row As DataRow In ListaIngredientes.Rows
                                        If row("NombreIngrediente").ToString() = NombreIngrediente Then
                                            ' Field(Of Decimal) reads the running total. It is
                                            ' never DBNull, because every new row is created with
                                            ' both amounts set.
                                            row.SetField(Of Decimal)("Libras", row.[Field](Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            ' Pounds and kilos are summed separately and rounded
                                            ' only when written. Each kilo total therefore equals
                                            ' the pound total divided by 2.20462, apart from
                                            ' arithmetic rounding.
                                            row.SetField(Of Decimal)("Kilos", row.[Field](Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            AgregarIgrediente = True
                                            Exit For
                                        Else
                                            AgregarIgrediente = False
                                        End If
                                    Next

                                    ' A name not yet in the table starts a new row with this lot's
                                    ' amounts.
                                    If AgregarIgrediente = False Then
                                        ' NewRow builds a row with this table's columns. The row
                                        ' joins the table only at Rows.Add, after all four fields
                                        ' are set.
                                        Dim row As DataRow = ListaIngredientes.NewRow()
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        ListaIngredientes.Rows.Add(row)
                                    End If
                                End While
                                ' RD is still on the same transfer row, so positions 24 and 26
                                ' read next belong to the lot just expanded.
                                CN_SELECT.Close()

                                ' Position 24 is the reprocess origin. "PRODUCCION" and "PT" pick
                                ' different material sources, and any other value adds no
                                ' materials for this lot.
                                OrigenReproceso = RD(24)
                                'SABER QUE ID_PRODUCTO VA A RETIRAR DEL ENVAZADO
                                If IsDBNull(RD(26)) = False Then
                                    ' Position 26 is the product to take from packaging. The
                                    ' variable is replaced only when that column is not null.
                                    Id_producto = RD(26)
                                End If

                                ' A reprocess from production takes the packaging product itself
                                ' as the material, limited to catalog products of quality 'M.
                                ' Envasado'.
                                If OrigenReproceso = "PRODUCCION" Then
                                    ' The lookup uses position 26 when it was present, and
                                    ' otherwise the last formula line's product. It is filtered to
                                    ' quality 'M. Envasado', so a product outside that quality
                                    ' returns no row and adds no material.
                                    CN_MATERIALES = New SqlConnection()
                                    CN_MATERIALES.ConnectionString = conection
                                    CN_MATERIALES.Open()
                                    CMD_MATERIALES = New SqlCommand(" SELECT * FROM Catalogo_Productos CP " _
                                                                    & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                    & " where CP.Id_Producto =  @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", CN_MATERIALES)
                                    ' If(Id_producto, "") sends an empty string in place of
                                    ' Nothing.
                                    CMD_MATERIALES.Parameters.AddWithValue("@Id_Producto", If(Id_producto, ""))
                                    RD_MATERIALES = CMD_MATERIALES.ExecuteReader
                                    ' Usually one catalog row per product id. Each row read is one
                                    ' material, handled by the rule its name selects.
                                    While RD_MATERIALES.Read
                                        ' Positions in Catalogo_Productos joined to
                                        ' Catalogo_UnidadMedida: 7 internal code, 1 name, 11 unit
                                        ' description.
                                        CodigoInternoMaterial = RD_MATERIALES(7)
                                        NombreMaterial = RD_MATERIALES(1)
                                        ' The first four characters pick the rule. Film is scaled
                                        ' by presentation, "Char" expands into the lot's
                                        ' materials, and anything else counts one per piece. Left
                                        ' returns the whole name when it is shorter than four
                                        ' characters.
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = RD_MATERIALES(11)

                                        If CompararMaterial = "Film" Then
                                            ' Film is computed from sample pieces as pieces ×
                                            ' 0.93, divided by 18 for "2 ONZAS" and by 12
                                            ' otherwise. Example: 1,200 pieces gives 1,116, then
                                            ' 62 for two ounces or 93 for any other presentation.
                                            ' Convert.ToInt32 first rounds a fractional piece
                                            ' count to a whole number, with ties going to the even
                                            ' one.
                                            If Presentacion = "2 ONZAS" Then
                                                'Calculo necesario para las 2 onzas
                                                MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 18)
                                            Else
                                                'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                                MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 12)
                                            End If
                                        ElseIf CompararMaterial = "Char" Or CompararMaterial = "CHAR" Then
                                            ' Counts the 'M. Envasado' materials lotted against
                                            ' this lot's pieces id. Above zero, the lotted
                                            ' materials replace the "Char" item. At zero, the
                                            ' "Char" item itself is counted once per piece.
                                            CN_CHAR = New SqlConnection()
                                            CN_CHAR.ConnectionString = conection
                                            CN_CHAR.Open()
                                            CMD_CHAR = New SqlCommand(" SELECT count(*) FROM Lotificacion_Materiales LM " _
                                                                      & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                                      & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                      & " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", CN_CHAR)
                                            ' Id_PresentacionPiezas is the id found in
                                            ' Envazado_Lotes for this lot, or the empty string set
                                            ' earlier when no packaging row matched.
                                            CMD_CHAR.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_PresentacionPiezas)
                                            ' COUNT(*) always returns a number, so zero is the
                                            ' only empty case. ExecuteScalar's Object result is
                                            ' converted to Integer on assignment.
                                            Total_CHAR = CMD_CHAR.ExecuteScalar
                                            ' Closed right after the count, so the row query below
                                            ' starts on its own connection.
                                            CN_CHAR.Close()
                                            If Total_CHAR > 0 Then
                                                ' Same joins as the count, now returning the rows.
                                                ' Lotificacion_Materiales columns come first, which
                                                ' moves the positions to 16 code, 10 name, 20 unit.
                                                CN_CHAR_PRESENTACIONES = New SqlConnection()
                                                CN_CHAR_PRESENTACIONES.ConnectionString = conection
                                                CN_CHAR_PRESENTACIONES.Open()
                                                ' The filter matches the count exactly, so the rows
                                                ' read here are the ones just counted.
                                                CMD_CHAR_PRESENTACIONES = New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " _
                                                                      & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                                      & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                      & " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", CN_CHAR_PRESENTACIONES)
                                                CMD_CHAR_PRESENTACIONES.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_PresentacionPiezas)
                                                RD_CHAR = CMD_CHAR_PRESENTACIONES.ExecuteReader
                                                While RD_CHAR.Read
                                                    ' Overwrites the "Char" item's code, name and unit.
                                                    ' Each lotted material is what gets added, not the
                                                    ' "Char" item.
                                                    CodigoInternoMaterial = RD_CHAR(16)
                                                    NombreMaterial = RD_CHAR(10)
                                                    ' CompararMaterial is recomputed from the lotted
                                                    ' material's own name. A film inside the lot is
                                                    ' scaled, while every other lotted item counts per
                                                    ' piece.
                                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                    UnidadMaterial = RD_CHAR(20)

                                                    If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                                        If Presentacion = "2 ONZAS" Then
                                                            'Calculo necesario para las 2 onzas
                                                            MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 18)
                                                        Else
                                                            'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                                            MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 12)
                                                        End If
                                                    Else
                                                        ' One unit per sample piece, so 1,200 pieces add
                                                        ' 1,200.
                                                        MaterialNecesario = PiezasMuestras * 1
                                                    End If
                                                    ' The same name-keyed merge as for ingredients.
                                                    ' Quantities under one name are summed whatever
                                                    ' their code or unit.
                                                    For Each row As DataRow In ListaMateriales.Rows
                                                        ' Rows merged from earlier lots and earlier blocks
                                                        ' can match here, because both tables live for the
                                                        ' whole handler.
                                                        If row("NombreMaterial").ToString() = NombreMaterial Then
                                                            row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                            AgregarMaterial = True
                                                            Exit For
                                                        Else
                                                            AgregarMaterial = False
                                                        End If
                                                    Next

                                                    If AgregarMaterial = False Then
                                                        Dim row As DataRow = ListaMateriales.NewRow()
                                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                        row("NombreMaterial") = NombreMaterial
                                                        ' The row stores the lotted material's own code and
                                                        ' unit, taken from positions 16 and 20, not the
                                                        ' "Char" item's.
                                                        row("CantidadMaterial") = MaterialNecesario
                                                        row("UnidadMaterial") = UnidadMaterial
                                                        ListaMateriales.Rows.Add(row)
                                                    End If
                                                End While
                                                ' Closed after all lotted rows are merged. The outer
                                                ' loop then moves to the next catalog row for the
                                                ' product, usually none.
                                                CN_CHAR_PRESENTACIONES.Close()
                                            Else

                                                MaterialNecesario = PiezasMuestras * 1
                                                For Each row As DataRow In ListaMateriales.Rows
                                                    If row("NombreMaterial").ToString() = NombreMaterial Then
                                                        row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                        AgregarMaterial = True
                                                        Exit For
                                                    Else
                                                        AgregarMaterial = False
                                                    End If
                                                Next

                                                If AgregarMaterial = False Then
                                                    Dim row As DataRow = ListaMateriales.NewRow()
                                                    row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                    row("NombreMaterial") = NombreMaterial
                                                    row("CantidadMaterial") = MaterialNecesario
                                                    row("UnidadMaterial") = UnidadMaterial
                                                    ListaMateriales.Rows.Add(row)
                                                End If

                                            End If
                                        Else

                                            ' An item that is neither film nor "Char" is counted
                                            ' once per piece.
                                            MaterialNecesario = PiezasMuestras * 1
                                            For Each row As DataRow In ListaMateriales.Rows
                                                If row("NombreMaterial").ToString() = NombreMaterial Then
                                                    row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                    AgregarMaterial = True
                                                    Exit For
                                                Else
                                                    AgregarMaterial = False
                                                End If
                                            Next

                                            If AgregarMaterial = False Then
                                                Dim row As DataRow = ListaMateriales.NewRow()
                                                row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                row("NombreMaterial") = NombreMaterial
                                                row("CantidadMaterial") = MaterialNecesario
                                                row("UnidadMaterial") = UnidadMaterial
                                                ListaMateriales.Rows.Add(row)
                                            End If
                                        End If

                                    End While
                                    ' Closes the catalog connection of the PRODUCCION path. The PT
                                    ' path opens its own connections.
                                    CN_MATERIALES.Close()
                                ElseIf OrigenReproceso = "PT" Then
                                    ' A reprocess from finished product takes the materials lotted
                                    ' against the pieces id. With none, it falls back to the
                                    ' presentation's material list, and then to the packaging
                                    ' product.
                                    CN_CHAR = New SqlConnection()
                                    CN_CHAR.ConnectionString = conection
                                    CN_CHAR.Open()
                                    ' The same count as in the "Char" path. Here it decides
                                    ' whether the lot has any lotted materials at all.
                                    CMD_CHAR = New SqlCommand(" SELECT count(*) FROM Lotificacion_Materiales LM  " _
                                                              & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                              & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                              & " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", CN_CHAR)
                                    CMD_CHAR.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_PresentacionPiezas)
                                    ' Total_CHAR is reassigned for every lot, so no count carries
                                    ' over from a previous row.
                                    Total_CHAR = CMD_CHAR.ExecuteScalar
                                    CN_CHAR.Close()
                                    ' Zero means no 'M. Envasado' material is lotted against this
                                    ' pieces id.
                                    If Total_CHAR > 0 Then
                                        CN_CHAR_PRESENTACIONES = New SqlConnection()
                                        CN_CHAR_PRESENTACIONES.ConnectionString = conection
                                        CN_CHAR_PRESENTACIONES.Open()
                                        CMD_CHAR_PRESENTACIONES = New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM  " _
                                                              & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                              & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                              & " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", CN_CHAR_PRESENTACIONES)
                                        CMD_CHAR_PRESENTACIONES.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_PresentacionPiezas)
                                        RD_CHAR = CMD_CHAR_PRESENTACIONES.ExecuteReader
                                        ' Every lotted material is added directly. There is no
                                        ' "Char" item to replace on this path.
                                        While RD_CHAR.Read
                                            ' Positions 16, 10 and 20 are the same as in the
                                            ' "Char" expansion, because the joined tables are the
                                            ' same.
                                            CodigoInternoMaterial = RD_CHAR(16)
                                            NombreMaterial = RD_CHAR(10)
                                            CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                            UnidadMaterial = RD_CHAR(20)

                                            If CompararMaterial = "Film" Then
                                                If Presentacion = "2 ONZAS" Then
                                                    'Calculo necesario para las 2 onzas
                                                    MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 18)
                                                Else
                                                    'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                                    MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 12)
                                                End If
                                            Else
                                                MaterialNecesario = PiezasMuestras * 1
                                            End If
                                            For Each row As DataRow In ListaMateriales.Rows
                                                If row("NombreMaterial").ToString() = NombreMaterial Then
                                                    row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                    AgregarMaterial = True
                                                    Exit For
                                                Else
                                                    AgregarMaterial = False
                                                End If
                                            Next

                                            If AgregarMaterial = False Then
                                                Dim row As DataRow = ListaMateriales.NewRow()
                                                row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                row("NombreMaterial") = NombreMaterial
                                                row("CantidadMaterial") = MaterialNecesario
                                                row("UnidadMaterial") = UnidadMaterial
                                                ListaMateriales.Rows.Add(row)
                                            End If
                                        End While
                                        CN_CHAR_PRESENTACIONES.Close()
                                    Else
                                        ' Fallback for a finished-product reprocess with no lotted
                                        ' materials.
                                        Dim PresentacionCompararReproceso As String = ""
                                        Dim Id_Presentacion As String = ""
                                        Dim M_Presentacion As String = ""
                                        ' Position 9 is the raw description from the transfer row,
                                        ' from before the catalog rewrite that Presentacion
                                        ' received at the start of the row.
                                        PresentacionCompararReproceso = RD(9)
                                        ' The count uses the same description and Estatus filter
                                        ' as the row query that follows, so a positive count means
                                        ' that query returns at least one row.
                                        CN_PRESENTACIONES = New SqlConnection()
                                        CN_PRESENTACIONES.ConnectionString = conection
                                        CN_PRESENTACIONES.Open()
                                        CMD_PRESENTACIONES = New SqlCommand(" SELECT count(*) from Catalogo_Presentaciones CP  " _
                                                                            & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                            & " where CP.Descripcion = @Descripcion and CP.Estatus = '1' ", CN_PRESENTACIONES)
                                        CMD_PRESENTACIONES.Parameters.AddWithValue("@Descripcion", PresentacionCompararReproceso)
                                        ' The count comes first, so the packaging-product fallback
                                        ' runs only when no active catalog presentation has this
                                        ' description.
                                        Dim Total_Presentaciones As Integer = CMD_PRESENTACIONES.ExecuteScalar
                                        CN_PRESENTACIONES.Close()
                                        ' Every active catalog row with this description is
                                        ' expanded, and each adds its own material list. A
                                        ' material shared by two matching rows is therefore added
                                        ' once per row.
                                        If Total_Presentaciones > 0 Then
                                            CN_PRESENTACIONES_REPROCESO = New SqlConnection()
                                            CN_PRESENTACIONES_REPROCESO.ConnectionString = conection
                                            CN_PRESENTACIONES_REPROCESO.Open()
                                            CMD_PRESENTACIONES_REPROCESO = New SqlCommand(" select * from Catalogo_Presentaciones CP " _
                                                                            & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                            & " where CP.Descripcion = @Descripcion and CP.Estatus = '1' ", CN_PRESENTACIONES_REPROCESO)
                                            CMD_PRESENTACIONES_REPROCESO.Parameters.AddWithValue("@Descripcion", PresentacionCompararReproceso)
                                            RD_PRESENTACIONES = CMD_PRESENTACIONES_REPROCESO.ExecuteReader
                                            While RD_PRESENTACIONES.Read
                                                ' Position 0 is taken as the presentation id that
                                                ' keys detalle_presentaciones.
                                                Id_Presentacion = RD_PRESENTACIONES(0)
                                                ' M_Presentacion rebuilds the same "value unit" text
                                                ' from this catalog row. The film test below uses
                                                ' it.
                                                M_Presentacion = RD_PRESENTACIONES(5) & " " & RD_PRESENTACIONES("Unidad_Medida")

                                                ' A third nested connection: while this one is read,
                                                ' RD is open on CN and RD_PRESENTACIONES on
                                                ' CN_PRESENTACIONES_REPROCESO.
                                                CN_DETALLE_PRESENTACIONES = New SqlConnection()
                                                CN_DETALLE_PRESENTACIONES.ConnectionString = conection
                                                CN_DETALLE_PRESENTACIONES.Open()
                                                ' Materials defined for the presentation in
                                                ' detalle_presentaciones, limited to Tipo_Material
                                                ' 'M. Envasado'. Positions: 14 code, 8 name, 18
                                                ' unit.
                                                CMD_DETALLE_PRESENTACIONES = New SqlCommand(" select * from detalle_presentaciones DP " _
                                                       & " inner join Catalogo_Productos CP on DP.Id_Producto= CP.Id_Producto " _
                                                       & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                       & " where Id_Presentacion = @Id_Presentacion and Tipo_Material = 'M. Envasado' ", CN_DETALLE_PRESENTACIONES)
                                                ' Id_Presentacion is declared String, so
                                                ' AddWithValue sends it as text.
                                                CMD_DETALLE_PRESENTACIONES.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                                RD_DETALLE_PRESENTACIONES = CMD_DETALLE_PRESENTACIONES.ExecuteReader
                                                ' Every 'M. Envasado' material of the presentation
                                                ' is added for this lot, each scaled by the sample
                                                ' pieces.
                                                While RD_DETALLE_PRESENTACIONES.Read
                                                    CodigoInternoMaterial = RD_DETALLE_PRESENTACIONES(14)
                                                    NombreMaterial = RD_DETALLE_PRESENTACIONES(8)
                                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                    UnidadMaterial = RD_DETALLE_PRESENTACIONES(18)

                                                    If CompararMaterial = "Film" Then
                                                        ' Tests M_Presentacion, the text of the catalog row
                                                        ' being expanded, rather than the lot's
                                                        ' Presentacion.
                                                        If M_Presentacion = "2 ONZAS" Then
                                                            'Calculo necesario para las 2 onzas
                                                            MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 18)
                                                        Else
                                                            'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                                            MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 12)
                                                        End If
                                                    Else
                                                        ' Non-film materials of the presentation count one
                                                        ' per sample piece, like every other per-piece rule
                                                        ' in this block.
                                                        MaterialNecesario = PiezasMuestras * 1
                                                    End If


                                                    For Each row As DataRow In ListaMateriales.Rows
                                                        If row("NombreMaterial").ToString() = NombreMaterial Then
                                                            row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                            AgregarMaterial = True
                                                            Exit For
                                                        Else
                                                            AgregarMaterial = False
                                                        End If
                                                    Next

                                                    If AgregarMaterial = False Then
                                                        Dim row As DataRow = ListaMateriales.NewRow()
                                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                        row("NombreMaterial") = NombreMaterial
                                                        row("CantidadMaterial") = MaterialNecesario
                                                        row("UnidadMaterial") = UnidadMaterial
                                                        ListaMateriales.Rows.Add(row)
                                                    End If

                                                End While
                                                ' Closed once per catalog row, so each matching
                                                ' presentation gets a fresh connection for its
                                                ' materials.
                                                CN_DETALLE_PRESENTACIONES.Close()
                                            End While
                                            CN_PRESENTACIONES_REPROCESO.Close()
                                        Else
                                            ' The fallback when no active catalog presentation has
                                            ' the description. It takes the packaging product
                                            ' itself, as on the PRODUCCION path, but without any
                                            ' "Char" expansion.
                                            CN_PRESENTACIONES = New SqlConnection()
                                            CN_PRESENTACIONES.ConnectionString = conection
                                            CN_PRESENTACIONES.Open()
                                            CMD_PRESENTACIONES = New SqlCommand(" SELECT * FROM Catalogo_Productos CP " _
                                                                            & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                            & " where CP.Id_Producto =  @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", CN_PRESENTACIONES)
                                            ' As on the PRODUCCION path, Id_producto is position
                                            ' 26 when present, and otherwise the last formula
                                            ' line's product.
                                            CMD_PRESENTACIONES.Parameters.AddWithValue("@Id_Producto", If(Id_producto, ""))
                                            RD_PRESENTACIONES = CMD_PRESENTACIONES.ExecuteReader
                                            While RD_PRESENTACIONES.Read
                                                ' Positions 7, 1 and 11 match the PRODUCCION catalog
                                                ' query, which uses the same joins.
                                                CodigoInternoMaterial = RD_PRESENTACIONES(7)
                                                NombreMaterial = RD_PRESENTACIONES(1)
                                                CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                UnidadMaterial = RD_PRESENTACIONES(11)

                                                ' Both branches set MaterialNecesario and then share
                                                ' the merge below.
                                                If CompararMaterial = "Film" Then
                                                    If Presentacion = "2 ONZAS" Then
                                                        'Calculo necesario para las 2 onzas
                                                        MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 18)
                                                    Else
                                                        'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                                        MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 12)
                                                    End If
                                                Else
                                                    MaterialNecesario = PiezasMuestras * 1
                                                End If


                                                For Each row As DataRow In ListaMateriales.Rows
                                                    If row("NombreMaterial").ToString() = NombreMaterial Then
                                                        row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                        AgregarMaterial = True
                                                        Exit For
                                                    Else
                                                        AgregarMaterial = False
                                                    End If
                                                Next

                                                If AgregarMaterial = False Then
                                                    Dim row As DataRow = ListaMateriales.NewRow()
                                                    row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                    row("NombreMaterial") = NombreMaterial
                                                    row("CantidadMaterial") = MaterialNecesario
                                                    row("UnidadMaterial") = UnidadMaterial
                                                    ListaMateriales.Rows.Add(row)
                                                End If

                                            End While
                                            CN_PRESENTACIONES.Close()
                                        End If
                                    End If
                                End If
                            End While
                            ' Ends the transfer query. Every lot it returned has already been
                            ' merged into the two tables.
                            CN.Close()

                            ' Pulp transfers for the same range. CN.Close above also closed RD, so
                            ' CN can be reopened for the next outer query.
                            CN.Open()
                            ' Positions come from SELECT * over TraspasosPulpaPT,
                            ' Detalle_TraspasosPTPulpa and Reproceso_Pulpa, in that order.
                            CMD = New SqlCommand(" SELECT * FROM TraspasosPulpaPT TPPT " _
                                                 & " inner join Detalle_TraspasosPTPulpa DTPPT ON TPPT.Folio=DTPPT.Id_Traspaso " _
                                                 & " inner join Reproceso_Pulpa RP ON RP.Id_PulpaReproceso=DTPPT.Id_PulpaReproceso " _
                                                 & " WHERE TPPT.Fecha between @FechaInicio and @FechaFin ", CN)
                            CMD.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            CMD.Parameters.AddWithValue("@FechaFin", FechaFin)
                            RD = CMD.ExecuteReader
                            ' Each row is one pulp reprocess inside a pulp transfer dated in the
                            ' range. The body adds its formula's ingredients and then its
                            ' packaging product.
                            While RD.Read
                                ' For pulp, position 9 is treated as a presentation code and
                                ' looked up by codigo_Presentacion, not by description.
                                Presentacion = RD(9)
                                PiezasMuestras = RD(11)
                                ' Pieces and pounds are read from positions 11 and 12 of this
                                ' join, the same indexes the transfer query uses.
                                LibrasMuestras = RD(12)
                                LibrasTotal_M = LibrasMuestras
                                ' A pulp row names no production detail, so no lot's adjustment
                                ' applies to its ingredients.
                                Id_DetallePresentacionProduccion_M = ""

                                CN_SELECT = New SqlConnection()
                                CN_SELECT.ConnectionString = conection
                                CN_SELECT.Open()
                                ' Looked up by code. When no catalog row has the code, IdFormula
                                ' keeps the value from the previous row or block, and that formula
                                ' is expanded.
                                CMD_SELECT = New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion =  @Codigo_Presentacion ", CN_SELECT)
                                CMD_SELECT.Parameters.AddWithValue("@Codigo_Presentacion", Presentacion)
                                RD_SELECT = CMD_SELECT.ExecuteReader
                                While RD_SELECT.Read
                                    ' The catalog row supplies the formula at position 8.
                                    IdFormula = RD_SELECT(8)
                                    CantidadMaterial = RD_SELECT(5)
                                End While
                                CN_SELECT.Close()

                                ' The formula query is the same as the transfer block's. Only the
                                ' source of IdFormula differs.
                                CN_SELECT = New SqlConnection()
                                CN_SELECT.ConnectionString = conection
                                CN_SELECT.Open()
                                CMD_SELECT = New SqlCommand(" select * from Catalogo_Formulas CF " _
                                                            & " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " _
                                                            & " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " _
                                                            & " where CF.Id_Formula = @Id_Formula ", CN_SELECT)
                                ' If(IdFormula, "") sends an empty string in place of Nothing.
                                CMD_SELECT.Parameters.AddWithValue("@Id_Formula", If(IdFormula, ""))
                                RD_SELECT = CMD_SELECT.ExecuteReader
                                While RD_SELECT.Read
                                    Id_producto = RD_SELECT(14)
                                    CodigoInternoIngrediente = RD_SELECT(21)
                                    NombreIngrediente = RD_SELECT(15)
                                    CantidadIngrediente = RD_SELECT(12)
                                    IngredienteNecesarioLB = ((CantidadIngrediente / 100) * LibrasTotal_M)
                                    ' Reset per ingredient line, as in the transfer block.
                                    SumarAjusteLibras = 0

                                    If NombreIngrediente <> "Aguacate Hass" Then
                                        'CALCULAR AJUSTE DE LIBRAS DE LOS INGREDIENTES AGREGADOS
                                        CN_AJUSTEINGREDIENTES = New SqlConnection()
                                        CN_AJUSTEINGREDIENTES.ConnectionString = conection
                                        CN_AJUSTEINGREDIENTES.Open()
                                        CMD_AJUSTEINGREDIENTES = New SqlCommand(" select * from Lotificacion_Productos " _
                                                                                & " where Id_DetallePresentacionesProduccion = @Id_DetallePresentacionesProduccion " _
                                                                                & " and Id_Producto = @Id_Producto ", CN_AJUSTEINGREDIENTES)
                                        ' If(…, "") replaces only Nothing. The empty string set
                                        ' for pulp rows passes through unchanged.
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_DetallePresentacionesProduccion", If(Id_DetallePresentacionProduccion_M, ""))
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                        RD_AJUSTEINGREDIENTES = CMD_AJUSTEINGREDIENTES.ExecuteReader
                                        While RD_AJUSTEINGREDIENTES.Read
                                            AdicionCantidad = RD_AJUSTEINGREDIENTES(10)
                                            AjusteLbs = RD_AJUSTEINGREDIENTES(11)
                                            LibrasNecesarias = RD_AJUSTEINGREDIENTES(3)
                                            If AdicionCantidad = "SI" Then
                                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                                'CALCULAR LIBRAS ORIGINALES 2020 Y 2021
                                                If LibrasOriginal <> 0 Then
                                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / (LibrasOriginal)
                                                    SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                Else 'SI EL RESULTADO ES 0 SIGNIFICA QUE FUERON LOTES ANTERIORES AL 2021, QUE NO SE TOMÓ EN CUENTA EL AJUSTE DE 0.20% DE PESO
                                                    CN_DETALLEPPRODUCCION = New SqlConnection()
                                                    CN_DETALLEPPRODUCCION.ConnectionString = conection
                                                    CN_DETALLEPPRODUCCION.Open()
                                                    CMD_DETALLEPPRODUCCION = New SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion =  @Id_DetallePresentacionProduccion ", CN_DETALLEPPRODUCCION)
                                                    CMD_DETALLEPPRODUCCION.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", If(Id_DetallePresentacionProduccion_M, ""))
                                                    RD_DETALLEPPRODUCCION = CMD_DETALLEPPRODUCCION.ExecuteReader
                                                    While RD_DETALLEPPRODUCCION.Read
                                                        LibrasProducidas = 0
                                                        LibrasProducidas = RD_DETALLEPPRODUCCION(7)
                                                        LibrasOriginal = (CantidadIngrediente / 100) * LibrasProducidas
                                                        AjusteLbs = LibrasNecesarias - LibrasOriginal
                                                        CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / (LibrasOriginal)
                                                        SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                    End While
                                                    CN_DETALLEPPRODUCCION.Close()
                                                End If

                                                IngredienteNecesarioLB = SumarAjusteLibras
                                            End If
                                        End While
                                        CN_AJUSTEINGREDIENTES.Close()
                                    End If

                                    'CONVERTIR LIBRAS A KILOGRAMOS
                                    IngredienteNecesarioKG = (Convert.ToDouble(IngredienteNecesarioLB) / 2.20462)

                                    For Each row As DataRow In ListaIngredientes.Rows
                                        If row("NombreIngrediente").ToString() = NombreIngrediente Then
                                            row.SetField(Of Decimal)("Libras", row.[Field](Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            row.SetField(Of Decimal)("Kilos", row.[Field](Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            AgregarIgrediente = True
                                            Exit For
                                        Else
                                            AgregarIgrediente = False
                                        End If
                                    Next

                                    If AgregarIgrediente = False Then
                                        Dim row As DataRow = ListaIngredientes.NewRow()
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        ' Pulp ingredients merge into the same table as transfer
                                        ' ingredients, so a name used in both is summed across
                                        ' them.
                                        ListaIngredientes.Rows.Add(row)
                                    End If

                                End While
                                CN_SELECT.Close()


                                'SABER QUE ID_PRODUCTO VA A RETIRAR DEL ENVAZADO
                                If IsDBNull(RD(25)) = False Then
                                    ' The product to take is at position 25 in this query, against
                                    ' 26 in the transfer query, because the joined tables differ.
                                    Id_producto = RD(25)
                                End If

                                ' Pulp always takes the packaging product from the catalog. There
                                ' is no origin branch and no "Char" expansion here.
                                CN_MATERIALES = New SqlConnection()
                                CN_MATERIALES.ConnectionString = conection
                                CN_MATERIALES.Open()
                                CMD_MATERIALES = New SqlCommand(" SELECT * FROM Catalogo_Productos CP  " _
                                                                & " INNER JOIN Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                & " where  CP.id_producto = @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", CN_MATERIALES)
                                ' Id_producto is position 25 when present. Otherwise it still
                                ' holds the last product of the pulp formula.
                                CMD_MATERIALES.Parameters.AddWithValue("@Id_Producto", If(Id_producto, ""))
                                RD_MATERIALES = CMD_MATERIALES.ExecuteReader
                                While RD_MATERIALES.Read
                                    CodigoInternoMaterial = RD_MATERIALES(7)
                                    NombreMaterial = RD_MATERIALES(1)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = RD_MATERIALES(11)

                                    If CompararMaterial = "Film" Then
                                        ' Presentacion here is the raw pulp code from position 9,
                                        ' since this block never rebuilds it. The "2 ONZAS" test
                                        ' therefore compares the code text.
                                        If Presentacion = "2 ONZAS" Then
                                            'Calculo necesario para las 2 onzas
                                            MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 18)
                                        Else
                                            'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                            MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 12)
                                        End If
                                    Else
                                        ' Non-film products count one per sample piece.
                                        MaterialNecesario = PiezasMuestras * 1
                                    End If
                                    For Each row As DataRow In ListaMateriales.Rows
                                        If row("NombreMaterial").ToString() = NombreMaterial Then
                                            row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            AgregarMaterial = True
                                            Exit For
                                        Else
                                            AgregarMaterial = False
                                        End If
                                    Next

                                    If AgregarMaterial = False Then
                                        Dim row As DataRow = ListaMateriales.NewRow()
                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                        row("NombreMaterial") = NombreMaterial
                                        row("CantidadMaterial") = MaterialNecesario
                                        row("UnidadMaterial") = UnidadMaterial
                                        ListaMateriales.Rows.Add(row)
                                    End If
                                End While
                                ' Closed per pulp row, before RD moves on.
                                CN_MATERIALES.Close()

                            End While
                            ' CN is closed before the next branch, which reopens it with the same
                            ' or a different connection string.
                            CN.Close()

                        End If
                        If CmbTipoProceso.Text = "REPROCESO 2" Or CmbTipoProceso.Text = "TODO" Then
                            CN.Open()
                            ' SELECT * over Reproceso, then detalle_presentacionesproduccion. The
                            ' commented join adds no columns. Positions: 3 presentation, 7 sample
                            ' pieces, 4 sample pounds, 20 formula, 18 production detail, 24 lot.
                            CMD = New SqlCommand(" SELECT *  FROM Reproceso R   " _
                                                 & " inner join detalle_presentacionesproduccion DPP on r.Id_PresentacionProduccion = dpp.Id_DetallePresentacionProduccion " _
                                                 & " /*inner join Envazado_Lotes EL on EL.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion*/ " _
                                                 & " WHERE Fecha between @FechaInicio and @FechaFin and OrigenReproceso = 'PT' AND TIpo_Reproceso = 'REPROCESO 2' ", CN)
                            CMD.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            CMD.Parameters.AddWithValue("@FechaFin", FechaFin)
                            RD = CMD.ExecuteReader
                            ' Rows come from Reproceso directly rather than through a transfer,
                            ' filtered to origin 'PT' and type 'REPROCESO 2'.
                            While RD.Read


                                ' Used as read for the Envazado_Lotes match and the "2 ONZAS"
                                ' test. This block does not convert it through the catalog.
                                Presentacion = RD(3)
                                PiezasMuestras = RD(7) 'PiezasMuestraLote
                                LibrasMuestras = RD(4) 'LibrasMuestrasLote
                                LibrasTotal_M = LibrasMuestras
                                ' Position 20 supplies the formula. Unlike the transfer block, no
                                ' "NA" replacement follows.
                                IdFormula = RD(20)

                                Id_DetallePresentacionProduccion_M = RD(18)
                                ' The lot at position 24 matches Envazado_Lotes, together with the
                                ' production detail and the raw presentation.
                                Id_Lote_R = RD(24)
                                ' This block keeps the pieces id in
                                ' Id_detallepresentacionpiezas_M. The lotted-material queries
                                ' below read this variable, not Id_PresentacionPiezas.
                                Id_detallepresentacionpiezas_M = ""

                                CN_ENVAZADO = New SqlConnection()
                                CN_ENVAZADO.ConnectionString = conection
                                CN_ENVAZADO.Open()
                                CMD_ENVAZADO = New SqlCommand(" select * from Envazado_Lotes WHERE Id_PresentacionProduccion =  @Id_PresentacionProduccion " _
                                                              & " and Id_Lote =  @Id_Lote and Presentacion =  @Presentacion ", CN_ENVAZADO)
                                CMD_ENVAZADO.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                CMD_ENVAZADO.Parameters.AddWithValue("@Id_Lote", Id_Lote_R)
                                CMD_ENVAZADO.Parameters.AddWithValue("@Presentacion", Presentacion)
                                RD_ENVAZADO = CMD_ENVAZADO.ExecuteReader
                                While RD_ENVAZADO.Read
                                    Id_detallepresentacionpiezas_M = RD_ENVAZADO(55)
                                End While
                                CN_ENVAZADO.Close()

                                ' Holds the formula reader open during the adjustment lookups, the
                                ' role CN_SELECT plays in the transfer block.
                                CN_INGREDIENTES = New SqlConnection()
                                CN_INGREDIENTES.ConnectionString = conection
                                CN_INGREDIENTES.Open()
                                CMD_INGREDIENTES = New SqlCommand(" select * from Catalogo_Formulas CF " _
                                                                  & " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " _
                                                                  & " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " _
                                                                  & " where CF.Id_Formula = @Id_Formula ", CN_INGREDIENTES)
                                CMD_INGREDIENTES.Parameters.AddWithValue("@Id_Formula", IdFormula)
                                RD_INGREDIENTES = CMD_INGREDIENTES.ExecuteReader
                                ' The per-line percentage, adjustment, conversion and merge follow
                                ' the transfer block's steps on the same database.
                                While RD_INGREDIENTES.Read
                                    Id_producto = RD_INGREDIENTES(14)
                                    CodigoInternoIngrediente = RD_INGREDIENTES(21)
                                    NombreIngrediente = RD_INGREDIENTES(15)
                                    CantidadIngrediente = RD_INGREDIENTES(12)
                                    IngredienteNecesarioLB = ((CantidadIngrediente / 100) * LibrasTotal_M)
                                    SumarAjusteLibras = 0


                                    If NombreIngrediente <> "Aguacate Hass" Then
                                        CN_AJUSTEINGREDIENTES = New SqlConnection()
                                        CN_AJUSTEINGREDIENTES.ConnectionString = conection
                                        CN_AJUSTEINGREDIENTES.Open()
                                        CMD_AJUSTEINGREDIENTES = New SqlCommand(" select * from Lotificacion_Productos " _
                                                                                & " where Id_DetallePresentacionesProduccion = @Id_DetallePresentacionesProduccion " _
                                                                                & " and Id_Producto = @Id_Producto ", CN_AJUSTEINGREDIENTES)
                                        ' The adjustment is keyed by the production detail at
                                        ' position 18 of this query.
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_DetallePresentacionesProduccion", Id_DetallePresentacionProduccion_M)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                        RD_AJUSTEINGREDIENTES = CMD_AJUSTEINGREDIENTES.ExecuteReader
                                        While RD_AJUSTEINGREDIENTES.Read
                                            AdicionCantidad = RD_AJUSTEINGREDIENTES(10)
                                            AjusteLbs = RD_AJUSTEINGREDIENTES(11)
                                            LibrasNecesarias = RD_AJUSTEINGREDIENTES(3)
                                            If AdicionCantidad = "SI" Then
                                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                                'CALCULAR LIBRAS ORIGINALES 2020 Y 2021
                                                If LibrasOriginal <> 0 Then
                                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                    SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                Else 'SI EL RESULTADO ES 0 SIGNIFICA QUE FUERON LOTES ANTERIORES AL 2021, QUE NO SE TOMÓ EN CUENTA EL AJUSTE DE 0.20% DE PESO
                                                    CN_DETALLEPPRODUCCION = New SqlConnection()
                                                    CN_DETALLEPPRODUCCION.ConnectionString = conection
                                                    CN_DETALLEPPRODUCCION.Open()
                                                    CMD_DETALLEPPRODUCCION = New SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion =  @Id_DetallePresentacionProduccion ", CN_DETALLEPPRODUCCION)
                                                    CMD_DETALLEPPRODUCCION.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                                    RD_DETALLEPPRODUCCION = CMD_DETALLEPPRODUCCION.ExecuteReader
                                                    While RD_DETALLEPPRODUCCION.Read
                                                        LibrasProducidas = 0
                                                        LibrasProducidas = RD_DETALLEPPRODUCCION(7)
                                                        LibrasOriginal = (CantidadIngrediente / 100) * LibrasProducidas
                                                        AjusteLbs = LibrasNecesarias - LibrasOriginal
                                                        CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                        SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                    End While
                                                    CN_DETALLEPPRODUCCION.Close()
                                                End If
                                                IngredienteNecesarioLB = SumarAjusteLibras
                                            End If
                                        End While
                                        CN_AJUSTEINGREDIENTES.Close()
                                    End If

                                    'CONVERTIR LIBRAS A KILOGRAMOS
                                    IngredienteNecesarioKG = (Convert.ToDouble(IngredienteNecesarioLB) / 2.20462)

                                    For Each row As DataRow In ListaIngredientes.Rows
                                        If row("NombreIngrediente").ToString() = NombreIngrediente Then
                                            row.SetField(Of Decimal)("Libras", row.[Field](Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            row.SetField(Of Decimal)("Kilos", row.[Field](Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            AgregarIgrediente = True
                                            Exit For
                                        Else
                                            AgregarIgrediente = False
                                        End If
                                    Next
                                    If AgregarIgrediente = False Then
                                        Dim row As DataRow = ListaIngredientes.NewRow()
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        ListaIngredientes.Rows.Add(row)
                                    End If

                                End While
                                ' Closed before the materials step, so from here only CN and the
                                ' materials connections are open.
                                CN_INGREDIENTES.Close()

                                ' Origin is at position 6 and the product to take at position 8 in
                                ' this query.
                                OrigenReproceso = RD(6)
                                'SABER QUE ID_PRODUCTO VA A RETIRAR DEL ENVAZADO
                                If IsDBNull(RD(8)) = False Then
                                    Id_producto = RD(8)
                                End If

                                ' The origin read from position 6 chooses between the catalog
                                ' product path and the lotted-material path below.
                                If OrigenReproceso = "PRODUCCION" Then
                                    CN_MATERIALES = New SqlConnection()
                                    CN_MATERIALES.ConnectionString = conection
                                    CN_MATERIALES.Open()
                                    CMD_MATERIALES = New SqlCommand(" SELECT * FROM Catalogo_Productos CP " _
                                                                    & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                    & " where CP.Id_Producto =  @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", CN_MATERIALES)
                                    CMD_MATERIALES.Parameters.AddWithValue("@Id_Producto", If(Id_producto, ""))
                                    RD_MATERIALES = CMD_MATERIALES.ExecuteReader
                                    While RD_MATERIALES.Read
                                        CodigoInternoMaterial = RD_MATERIALES(7)
                                        NombreMaterial = RD_MATERIALES(1)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = RD_MATERIALES(11)

                                        If CompararMaterial = "Film" Then
                                            If Presentacion = "2 ONZAS" Then
                                                'Calculo necesario para las 2 onzas
                                                MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 18)
                                            Else
                                                'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                                MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 12)
                                            End If
                                        ElseIf CompararMaterial = "Char" Or CompararMaterial = "CHAR" Then
                                            ' A fresh CN_CHAR is opened per "Char" item and stays
                                            ' open while RD_CHAR merges each lotted material.
                                            CN_CHAR = New SqlConnection()
                                            CN_CHAR.ConnectionString = conection
                                            CN_CHAR.Open()
                                            ' Here the "Char" expansion reads the lotted rows
                                            ' without a count first. With none, nothing is added
                                            ' for the "Char" item.
                                            CMD_CHAR = New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " _
                                                                      & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                                      & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                      & " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", CN_CHAR)
                                            ' Keyed by the pieces id found for this row, or by the
                                            ' empty string when no packaging row matched.
                                            CMD_CHAR.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_detallepresentacionpiezas_M)
                                            RD_CHAR = CMD_CHAR.ExecuteReader
                                            While RD_CHAR.Read
                                                CodigoInternoMaterial = RD_CHAR(16)
                                                NombreMaterial = RD_CHAR(10)
                                                CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                UnidadMaterial = RD_CHAR(20)

                                                If CompararMaterial = "Film" Then
                                                    If Presentacion = "2 ONZAS" Then
                                                        'Calculo necesario para las 2 onzas
                                                        MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 18)
                                                    Else
                                                        'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                                        MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 12)
                                                    End If
                                                Else
                                                    MaterialNecesario = PiezasMuestras * 1
                                                End If
                                                For Each row As DataRow In ListaMateriales.Rows
                                                    If row("NombreMaterial").ToString() = NombreMaterial Then
                                                        row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                        AgregarMaterial = True
                                                        Exit For
                                                    Else
                                                        AgregarMaterial = False
                                                    End If
                                                Next

                                                If AgregarMaterial = False Then
                                                    Dim row As DataRow = ListaMateriales.NewRow()
                                                    row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                    row("NombreMaterial") = NombreMaterial
                                                    row("CantidadMaterial") = MaterialNecesario
                                                    row("UnidadMaterial") = UnidadMaterial
                                                    ListaMateriales.Rows.Add(row)
                                                End If
                                            End While
                                            CN_CHAR.Close()
                                        Else

                                            ' A catalog item that is neither film nor "Char"
                                            ' counts one per sample piece from position 7.
                                            MaterialNecesario = PiezasMuestras * 1
                                            For Each row As DataRow In ListaMateriales.Rows
                                                If row("NombreMaterial").ToString() = NombreMaterial Then
                                                    row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                    AgregarMaterial = True
                                                    Exit For
                                                Else
                                                    AgregarMaterial = False
                                                End If
                                            Next

                                            If AgregarMaterial = False Then
                                                Dim row As DataRow = ListaMateriales.NewRow()
                                                row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                row("NombreMaterial") = NombreMaterial
                                                row("CantidadMaterial") = MaterialNecesario
                                                row("UnidadMaterial") = UnidadMaterial
                                                ListaMateriales.Rows.Add(row)
                                            End If
                                        End If
                                    End While
                                    CN_MATERIALES.Close()
                                ElseIf OrigenReproceso = "PT" Then
                                    ' For origin 'PT', the lotted materials of this row's pieces
                                    ' id are added directly.
                                    CN_CHAR = New SqlConnection()
                                    CN_CHAR.ConnectionString = conection
                                    CN_CHAR.Open()
                                    ' Lotted materials only. This block has no presentation
                                    ' fallback.
                                    CMD_CHAR = New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM  " _
                                                              & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                              & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                              & " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", CN_CHAR)
                                    CMD_CHAR.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_detallepresentacionpiezas_M)
                                    RD_CHAR = CMD_CHAR.ExecuteReader
                                    While RD_CHAR.Read
                                        CodigoInternoMaterial = RD_CHAR(16)
                                        NombreMaterial = RD_CHAR(10)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = RD_CHAR(20)

                                        ' Every lotted row gets the same scaling and then the
                                        ' shared merge, film or not.
                                        If CompararMaterial = "Film" Then
                                            If Presentacion = "2 ONZAS" Then
                                                'Calculo necesario para las 2 onzas
                                                MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 18)
                                            Else
                                                'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                                MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 12)
                                            End If
                                        Else
                                            MaterialNecesario = PiezasMuestras * 1
                                        End If
                                        For Each row As DataRow In ListaMateriales.Rows
                                            If row("NombreMaterial").ToString() = NombreMaterial Then
                                                row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                AgregarMaterial = True
                                                Exit For
                                            Else
                                                AgregarMaterial = False
                                            End If
                                        Next

                                        If AgregarMaterial = False Then
                                            Dim row As DataRow = ListaMateriales.NewRow()
                                            row("CodigoInternoMaterial") = CodigoInternoMaterial
                                            row("NombreMaterial") = NombreMaterial
                                            row("CantidadMaterial") = MaterialNecesario
                                            row("UnidadMaterial") = UnidadMaterial
                                            ListaMateriales.Rows.Add(row)
                                        End If
                                    End While
                                    CN_CHAR.Close()
                                End If
                            End While
                            ' CN is reopened next for the reprocess-2 transfers on the same
                            ' database.
                            CN.Close()

                            ' Reprocess-2 transfers in the range, added on top of the Reproceso
                            ' rows read above.
                            CN.Open()
                            ' Positions come from TraspasosReproceso2PT,
                            ' Detalle_TraspasosPTReproceso2, Reproceso and
                            ' detalle_presentacionesproduccion. The lot is at position 42 here,
                            ' against 10 in the reprocess-1 transfer query.
                            CMD = New SqlCommand(" SELECT * FROM TraspasosReproceso2PT TR2PT " _
                                                 & " inner join Detalle_TraspasosPTReproceso2 DTR2PT ON TR2PT.Folio=DTR2PT.Id_Traspaso " _
                                                 & " inner join Reproceso R ON R.Id_Reproceso=DTR2PT.Id_Reproceso2 " _
                                                 & " inner join detalle_presentacionesproduccion DPP on R.Id_PresentacionProduccion =DPP.Id_DetallePresentacionProduccion " _
                                                 & " /*inner join Envazado_Lotes EL on EL.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion*/ " _
                                                 & " WHERE TR2PT.Fecha between @FechaInicio and @FechaFin ", CN)
                            CMD.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            CMD.Parameters.AddWithValue("@FechaFin", FechaFin)

                            RD = CMD.ExecuteReader
                            ' Each row is one reprocess-2 detail inside a transfer dated in the
                            ' range.
                            While RD.Read


                                Presentacion = RD(9)
                                PiezasMuestras = RD(11)
                                LibrasMuestras = RD(12)
                                LibrasTotal_M = LibrasMuestras
                                ' The formula at 38 and the production detail at 36 are read as in
                                ' the reprocess-1 transfer query. Only the lot index differs.
                                IdFormula = RD(38)
                                Id_DetallePresentacionProduccion_M = RD(36)
                                Id_Lote_R = RD(42)


                                OrigenReproceso = RD(24)

                                ' Cleared for each lot, so a lot without a packaging record
                                ' matches materials with an empty id.
                                Id_detallepresentacionpiezas_M = ""
                                CN_ENVAZADO = New SqlConnection()
                                CN_ENVAZADO.ConnectionString = conection
                                CN_ENVAZADO.Open()
                                CMD_ENVAZADO = New SqlCommand(" select * from Envazado_Lotes WHERE Id_PresentacionProduccion =  @Id_PresentacionProduccion " _
                                                              & " and Id_Lote =  @Id_Lote and Presentacion =  @Presentacion ", CN_ENVAZADO)
                                CMD_ENVAZADO.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                CMD_ENVAZADO.Parameters.AddWithValue("@Id_Lote", Id_Lote_R)
                                CMD_ENVAZADO.Parameters.AddWithValue("@Presentacion", Presentacion)
                                RD_ENVAZADO = CMD_ENVAZADO.ExecuteReader
                                While RD_ENVAZADO.Read
                                    Id_detallepresentacionpiezas_M = RD_ENVAZADO(55)
                                End While
                                CN_ENVAZADO.Close()


                                CN_INGREDIENTES = New SqlConnection()
                                CN_INGREDIENTES.ConnectionString = conection
                                CN_INGREDIENTES.Open()
                                CMD_INGREDIENTES = New SqlCommand(" select * from Catalogo_Formulas CF " _
                                                                  & " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " _
                                                                  & " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " _
                                                                  & " where CF.Id_Formula = @Id_Formula ", CN_INGREDIENTES)
                                CMD_INGREDIENTES.Parameters.AddWithValue("@Id_Formula", IdFormula)
                                RD_INGREDIENTES = CMD_INGREDIENTES.ExecuteReader
                                While RD_INGREDIENTES.Read
                                    Id_producto = RD_INGREDIENTES(14)
                                    CodigoInternoIngrediente = RD_INGREDIENTES(21)
                                    NombreIngrediente = RD_INGREDIENTES(15)
                                    CantidadIngrediente = RD_INGREDIENTES(12)
                                    ' Example: 10 percent of a 300 lb sample is 0.1 × 300 = 30 lb
                                    ' before any adjustment.
                                    IngredienteNecesarioLB = ((CantidadIngrediente / 100) * LibrasTotal_M)
                                    SumarAjusteLibras = 0

                                    If NombreIngrediente <> "Aguacate Hass" Then
                                        CN_AJUSTEINGREDIENTES = New SqlConnection()
                                        CN_AJUSTEINGREDIENTES.ConnectionString = conection
                                        CN_AJUSTEINGREDIENTES.Open()
                                        CMD_AJUSTEINGREDIENTES = New SqlCommand(" select * from Lotificacion_Productos " _
                                                                                & " where Id_DetallePresentacionesProduccion = @Id_DetallePresentacionesProduccion " _
                                                                                & " and Id_Producto = @Id_Producto ", CN_AJUSTEINGREDIENTES)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_DetallePresentacionesProduccion", Id_DetallePresentacionProduccion_M)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                        RD_AJUSTEINGREDIENTES = CMD_AJUSTEINGREDIENTES.ExecuteReader
                                        While RD_AJUSTEINGREDIENTES.Read
                                            AdicionCantidad = RD_AJUSTEINGREDIENTES(10)
                                            AjusteLbs = RD_AJUSTEINGREDIENTES(11)
                                            LibrasNecesarias = RD_AJUSTEINGREDIENTES(3)
                                            If AdicionCantidad = "SI" Then
                                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                                'CALCULAR LIBRAS ORIGINALES 2020 Y 2021
                                                If LibrasOriginal <> 0 Then
                                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                    SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                Else 'SI EL RESULTADO ES 0 SIGNIFICA QUE FUERON LOTES ANTERIORES AL 2021, QUE NO SE TOMÓ EN CUENTA EL AJUSTE DE 0.20% DE PESO
                                                    CN_DETALLEPPRODUCCION = New SqlConnection()
                                                    CN_DETALLEPPRODUCCION.ConnectionString = conection
                                                    CN_DETALLEPPRODUCCION.Open()
                                                    CMD_DETALLEPPRODUCCION = New SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion =  @Id_DetallePresentacionProduccion ", CN_DETALLEPPRODUCCION)
                                                    CMD_DETALLEPPRODUCCION.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                                    RD_DETALLEPPRODUCCION = CMD_DETALLEPPRODUCCION.ExecuteReader
                                                    While RD_DETALLEPPRODUCCION.Read
                                                        LibrasProducidas = 0
                                                        LibrasProducidas = RD_DETALLEPPRODUCCION(7)
                                                        LibrasOriginal = (CantidadIngrediente / 100) * LibrasProducidas
                                                        AjusteLbs = LibrasNecesarias - LibrasOriginal
                                                        CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                        SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                    End While
                                                    CN_DETALLEPPRODUCCION.Close()
                                                End If


                                                IngredienteNecesarioLB = SumarAjusteLibras
                                            End If
                                        End While
                                        CN_AJUSTEINGREDIENTES.Close()
                                    End If

                                    'CONVERTIR LIBRAS A KILOGRAMOS
                                    IngredienteNecesarioKG = (Convert.ToDouble(IngredienteNecesarioLB) / 2.20462)

                                    For Each row As DataRow In ListaIngredientes.Rows
                                        If row("NombreIngrediente").ToString() = NombreIngrediente Then
                                            row.SetField(Of Decimal)("Libras", row.[Field](Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            row.SetField(Of Decimal)("Kilos", row.[Field](Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            AgregarIgrediente = True
                                            Exit For
                                        Else
                                            AgregarIgrediente = False
                                        End If
                                    Next

                                    If AgregarIgrediente = False Then
                                        Dim row As DataRow = ListaIngredientes.NewRow()
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        ListaIngredientes.Rows.Add(row)
                                    End If

                                End While
                                ' The formula connection closes before the material lookup, so
                                ' only CN and CN_MATERIALES are open while materials are read.
                                CN_INGREDIENTES.Close()

                                CN_MATERIALES = New SqlConnection()
                                CN_MATERIALES.ConnectionString = conection
                                CN_MATERIALES.Open()
                                ' Materials for these transfers always come from the lot's lotted
                                ' rows, whatever the origin.
                                CMD_MATERIALES = New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM  " _
                                                                & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                                & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                & " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", CN_MATERIALES)
                                ' Keyed by the pieces id that Envazado_Lotes gave for this row.
                                CMD_MATERIALES.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_detallepresentacionpiezas_M)
                                RD_MATERIALES = CMD_MATERIALES.ExecuteReader
                                While RD_MATERIALES.Read
                                    CodigoInternoMaterial = RD_MATERIALES(16)
                                    NombreMaterial = RD_MATERIALES(10)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = RD_MATERIALES(20)

                                    If CompararMaterial = "Film" Then
                                        If Presentacion = "2 ONZAS" Then
                                            'Calculo necesario para las 2 onzas
                                            MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 18)
                                        Else
                                            'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                            MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 12)
                                        End If
                                    Else
                                        ' Non-film lotted materials count one per sample piece.
                                        MaterialNecesario = PiezasMuestras * 1
                                    End If
                                    For Each row As DataRow In ListaMateriales.Rows
                                        If row("NombreMaterial").ToString() = NombreMaterial Then
                                            row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            AgregarMaterial = True
                                            Exit For
                                        Else
                                            AgregarMaterial = False
                                        End If
                                    Next

                                    If AgregarMaterial = False Then
                                        Dim row As DataRow = ListaMateriales.NewRow()
                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                        row("NombreMaterial") = NombreMaterial
                                        row("CantidadMaterial") = MaterialNecesario
                                        row("UnidadMaterial") = UnidadMaterial
                                        ListaMateriales.Rows.Add(row)
                                    End If
                                End While
                                CN_MATERIALES.Close()
                            End While
                            ' Closes the last 2023 query, leaving CN closed and free to take
                            ' another connection string.
                            CN.Close()

                        End If
                    End If
                    'FINALIZA CENSO DATA 2023

                    'INICIA CENSO DATA 2022 EN SU DB
                    If Rb2022.Checked = True Then
                        ' The 2022 schema: reprocess rows joined through Envazado_Lotes, origin
                        ' 'PT'. REPROCESO 2 is excluded here and read by the next block.
                        If CmbTipoProceso.Text = "REPROCESO 1 Y PULPA" Or CmbTipoProceso.Text = "TODO" Then
                            ' CN is closed at this point. Setting ConnectionString on an open
                            ' SqlConnection throws.
                            CN.ConnectionString = conection2022
                            ' The year blocks run in the fixed order 2023, 2022, 2021. The 2023
                            ' block relies on CN still holding conection from the assignment
                            ' before it, since only the later blocks reassign it.
                            CN.Open()
                            ' SELECT * over Envazado_Lotes, Reproceso and
                            ' Detalle_PresentacionesProduccion, in that order. Any column change
                            ' in these 2022 tables shifts the positions read below.
                            CMD = New SqlCommand(" SELECT * FROM Envazado_Lotes EL " _
                                                   & " inner join Reproceso R on EL.Id_PresentacionProduccion=R.Id_PresentacionProduccion " _
                                                   & " inner join Detalle_PresentacionesProduccion DPP on R.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion " _
                                                   & " where R.Fecha between @FechaInicio and @FechaFin and OrigenReproceso = 'PT' AND R.Tipo_Reproceso <> 'REPROCESO 2' ", CN)
                            CMD.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            CMD.Parameters.AddWithValue("@FechaFin", FechaFin)
                            RD = CMD.ExecuteReader
                            ' Each row is a packaging lot joined to its reprocess and production
                            ' detail. This query has no transfer table.
                            While RD.Read
                                ' 2022 positions: 75 formula, 59 sample pounds, 62 pieces packed,
                                ' 73 production detail, 1 lotification, 2 lot, 58 presentation
                                ' code.
                                Id_Formula_M = RD(75)
                                LibrasMuestras = RD(59)
                                ' In the 2022 and 2021 blocks, material amounts use the pieces
                                ' packed from position 62, not sample pieces.
                                Pzas_Envazadas_M = RD(62)
                                LibrasTotal_M = LibrasMuestras
                                Id_DetallePresentacionProduccion_M = RD(73)
                                ' Lotification, lot and presentation code are three of the four
                                ' keys of the 2022 adjustment lookup. The fourth is the product.
                                Id_Lotificacion = RD(1)
                                Id_Lote = RD(2)
                                Id_Presentacion = RD(58)

                                If Id_Presentacion = "NA" Then
                                    ' Works like the 2023 "NA" case, on the 2022 database and
                                    ' keyed by the code at position 58.
                                    CN_SELECT = New SqlConnection()
                                    CN_SELECT.ConnectionString = conection2022
                                    CN_SELECT.Open()
                                    CMD_SELECT = New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion =  @Codigo_Presentacion ", CN_SELECT)
                                    CMD_SELECT.Parameters.AddWithValue("@Codigo_Presentacion", Id_Presentacion)
                                    RD_SELECT = CMD_SELECT.ExecuteReader
                                    While RD_SELECT.Read
                                        Id_Formula_M = RD_SELECT(8)
                                        CantidadMaterial = RD_SELECT(5)
                                    End While
                                End If

                                CN_SELECT = New SqlConnection()
                                CN_SELECT.ConnectionString = conection2022
                                CN_SELECT.Open()
                                CMD_SELECT = New SqlCommand(" select * from Catalogo_Presentaciones CP " _
                                                            & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                            & " where CP.Codigo_Presentacion = @Codigo_Presentacion ", CN_SELECT)
                                CMD_SELECT.Parameters.AddWithValue("@Codigo_Presentacion", Id_Presentacion)
                                RD_SELECT = CMD_SELECT.ExecuteReader
                                While RD_SELECT.Read
                                    ' Presentacion_M joins catalog position 5 with position 15,
                                    ' and the "2 ONZAS" tests of these blocks compare against it.
                                    ' With no catalog match it keeps its value from the previous
                                    ' row or block.
                                    Presentacion_M = RD_SELECT(5) & " " & RD_SELECT(15)
                                End While

                                CN_INGREDIENTES = New SqlConnection()
                                CN_INGREDIENTES.ConnectionString = conection2022
                                CN_INGREDIENTES.Open()
                                CMD_INGREDIENTES = New SqlCommand(" select * from Catalogo_Formulas CF " _
                                                                    & " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " _
                                                                    & " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " _
                                                                    & " where CF.Id_Formula = @Id_Formula ", CN_INGREDIENTES)
                                ' The formula is the one from position 75, or the catalog's when
                                ' the code is "NA".
                                CMD_INGREDIENTES.Parameters.AddWithValue("@Id_Formula", Id_Formula_M)
                                RD_INGREDIENTES = CMD_INGREDIENTES.ExecuteReader
                                While RD_INGREDIENTES.Read
                                    Id_producto = RD_INGREDIENTES(14)
                                    CodigoInternoIngrediente = RD_INGREDIENTES(21)
                                    NombreIngrediente = RD_INGREDIENTES(15)
                                    CantidadIngrediente = RD_INGREDIENTES(12)
                                    IngredienteNecesarioLB = ((CantidadIngrediente / 100) * LibrasTotal_M)
                                    SumarAjusteLibras = 0

                                    If NombreIngrediente <> "Aguacate Hass" Then
                                        CN_AJUSTEINGREDIENTES = New SqlConnection()
                                        CN_AJUSTEINGREDIENTES.ConnectionString = conection2022
                                        CN_AJUSTEINGREDIENTES.Open()
                                        ' In 2022, adjustment rows are keyed by lotification,
                                        ' presentation, batch (the lot from position 2) and
                                        ' product, instead of by production detail.
                                        CMD_AJUSTEINGREDIENTES = New SqlCommand(" select * from Lotificacion_Productos " _
                                                                                & " where Id_Lotificacion = @Id_Lotificacion and Id_Presentacion = @Id_Presentacion " _
                                                                                & " and Id_Batch = @Id_Batch and Id_Producto = @Id_Producto ", CN_AJUSTEINGREDIENTES)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Lotificacion", Id_Lotificacion)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Batch", Id_Lote)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                        RD_AJUSTEINGREDIENTES = CMD_AJUSTEINGREDIENTES.ExecuteReader
                                        While RD_AJUSTEINGREDIENTES.Read
                                            AdicionCantidad = RD_AJUSTEINGREDIENTES(10)
                                            AjusteLbs = RD_AJUSTEINGREDIENTES(11)
                                            LibrasNecesarias = RD_AJUSTEINGREDIENTES(3)
                                            If AdicionCantidad = "SI" Then
                                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                                'CALCULAR LIBRAS ORIGINALES 2020 Y 2021
                                                If LibrasOriginal <> 0 Then
                                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                    SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                Else  'SI EL RESULTADO ES 0 SIGNIFICA QUE FUERON LOTES ANTERIORES AL 2021, QUE NO SE TOMÓ EN CUENTA EL AJUSTE DE 0.20% DE PESO
                                                    ' The fallback rebuilds the original weight from the
                                                    ' produced pounds of the 2022 production detail,
                                                    ' with the same formula as in 2023.
                                                    CN_DETALLEPPRODUCCION = New SqlConnection()
                                                    CN_DETALLEPPRODUCCION.ConnectionString = conection2022
                                                    CN_DETALLEPPRODUCCION.Open()
                                                    CMD_DETALLEPPRODUCCION = New SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion =  @Id_DetallePresentacionProduccion ", CN_DETALLEPPRODUCCION)
                                                    CMD_DETALLEPPRODUCCION.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                                    RD_DETALLEPPRODUCCION = CMD_DETALLEPPRODUCCION.ExecuteReader
                                                    While RD_DETALLEPPRODUCCION.Read
                                                        LibrasProducidas = 0
                                                        LibrasProducidas = RD_DETALLEPPRODUCCION(7)
                                                        LibrasOriginal = (CantidadIngrediente / 100) * LibrasProducidas
                                                        AjusteLbs = LibrasNecesarias - LibrasOriginal
                                                        CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                        SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                    End While
                                                    CN_DETALLEPPRODUCCION.Close()
                                                End If
                                                IngredienteNecesarioLB = SumarAjusteLibras
                                            End If
                                        End While
                                        CN_AJUSTEINGREDIENTES.Close()
                                    End If

                                    'CONVERTIR LIBRAS A KILOGRAMOS
                                    IngredienteNecesarioKG = (Convert.ToDouble(IngredienteNecesarioLB) / 2.20462)


                                    For Each row As DataRow In ListaIngredientes.Rows
                                        If row("NombreIngrediente").ToString() = NombreIngrediente Then
                                            row.SetField(Of Decimal)("Libras", row.[Field](Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            row.SetField(Of Decimal)("Kilos", row.[Field](Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            AgregarIgrediente = True
                                            Exit For
                                        Else
                                            AgregarIgrediente = False
                                        End If
                                    Next
                                    If AgregarIgrediente = False Then
                                        Dim row As DataRow = ListaIngredientes.NewRow()
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        ListaIngredientes.Rows.Add(row)
                                    End If

                                End While
                                CN_INGREDIENTES.Close()
                                ' Position 61 is the origin. Position 63, the product to take,
                                ' replaces Id_producto only when it is not null.
                                OrigenReproceso = RD(61)
                                'SABER QUE ID_PRODUCTO VA A RETIRAR DEL ENVAZADO
                                If IsDBNull(RD(63)) = False Then
                                    Id_producto = RD(63)
                                End If

                                ' And evaluates both comparisons. A production reprocess with
                                ' product 0 has no catalog product: its name comes from position
                                ' 64, with code "S/N" and unit "PIEZA".
                                If OrigenReproceso = "PRODUCCION" And Id_producto = 0 Then
                                    ' When position 63 is null, Id_producto still holds the last
                                    ' formula line's product here, and that value decides between
                                    ' this branch and the catalog branch.
                                    CodigoInternoMaterial = "S/N"
                                    ' The name comes straight from position 64, so the merge key
                                    ' is whatever text that column holds.
                                    NombreMaterial = RD(64)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = "PIEZA"
                                    If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                        ' Film in this schema uses the pieces packed from position
                                        ' 62 with the same 0.93 and 18 or 12 divisors. Example:
                                        ' 600 pieces gives 558, then 31 for "2 ONZAS" or 46.5
                                        ' otherwise.
                                        If Presentacion_M = "2 ONZAS" Then
                                            'Calculo necesario para las 2 onzas
                                            MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                        Else
                                            'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                            MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                        End If
                                    Else
                                        ' Counted per piece packed, so 600 pieces add 600.
                                        MaterialNecesario = ((Pzas_Envazadas_M) * 1)
                                    End If

                                    For Each row As DataRow In ListaMateriales.Rows
                                        If row("NombreMaterial").ToString() = NombreMaterial Then
                                            row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            AgregarMaterial = True
                                            Exit For
                                        Else
                                            AgregarMaterial = False
                                        End If
                                    Next

                                    If AgregarMaterial = False Then
                                        Dim row As DataRow = ListaMateriales.NewRow()
                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                        row("NombreMaterial") = NombreMaterial
                                        row("CantidadMaterial") = MaterialNecesario
                                        row("UnidadMaterial") = UnidadMaterial
                                        ListaMateriales.Rows.Add(row)
                                    End If

                                ElseIf OrigenReproceso = "PRODUCCION" And Id_producto <> 0 Then
                                    ' Rereads position 63, the value already checked above.
                                    Id_producto = RD(63)
                                    CN_MATERIALES = New SqlConnection()
                                    CN_MATERIALES.ConnectionString = conection2022
                                    CN_MATERIALES.Open()
                                    CMD_MATERIALES = New SqlCommand(" SELECT * FROM Catalogo_Productos CP " _
                                                                           & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                           & " where CP.Id_Producto =  @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", CN_MATERIALES)
                                    CMD_MATERIALES.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                    RD_MATERIALES = CMD_MATERIALES.ExecuteReader
                                    While RD_MATERIALES.Read
                                        CodigoInternoMaterial = RD_MATERIALES(7)
                                        NombreMaterial = RD_MATERIALES(1)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = RD_MATERIALES(11)
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion_M = "2 ONZAS" Then
                                                'Calculo necesario para las 2 onzas
                                                MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                            Else
                                                'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                                MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                            End If
                                        ElseIf CompararMaterial = "Char" Or CompararMaterial = "CHAR" Then
                                            CN_CHAR = New SqlConnection()
                                            CN_CHAR.ConnectionString = conection2022
                                            CN_CHAR.Open()
                                            ' 2022 lots key Lotificacion_Materiales by
                                            ' Id_PresentacionProduccion rather than by a pieces
                                            ' id. The extra leading column moves the positions to
                                            ' 17 code, 11 name, 21 unit.
                                            CMD_CHAR = New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " _
                                                                            & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                                            & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                            & " where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", CN_CHAR)
                                            ' Keyed by production detail, so every 'M. Envasado'
                                            ' material lotted to that detail replaces the "Char"
                                            ' item.
                                            CMD_CHAR.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                            RD_CHAR = CMD_CHAR.ExecuteReader
                                            While RD_CHAR.Read
                                                CodigoInternoMaterial = RD_CHAR(17)
                                                NombreMaterial = RD_CHAR(11)
                                                CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                UnidadMaterial = RD_CHAR(21)
                                                If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                                    If Presentacion_M = "2 ONZAS" Then
                                                        MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                                    Else
                                                        MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                                    End If
                                                Else
                                                    MaterialNecesario = (Pzas_Envazadas_M) * 1
                                                End If

                                                For Each row As DataRow In ListaMateriales.Rows
                                                    If row("NombreMaterial").ToString() = NombreMaterial Then
                                                        row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                        AgregarMaterial = True
                                                        Exit For
                                                    Else
                                                        AgregarMaterial = False
                                                    End If
                                                Next

                                                If AgregarMaterial = False Then
                                                    Dim row As DataRow = ListaMateriales.NewRow()
                                                    row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                    row("NombreMaterial") = NombreMaterial
                                                    row("CantidadMaterial") = MaterialNecesario
                                                    row("UnidadMaterial") = UnidadMaterial
                                                    ListaMateriales.Rows.Add(row)
                                                End If
                                            End While
                                            CN_CHAR.Close()
                                        Else

                                            ' Items that are neither film nor "Char" count one per
                                            ' piece packed.
                                            MaterialNecesario = (Pzas_Envazadas_M) * 1
                                            For Each row As DataRow In ListaMateriales.Rows
                                                If row("NombreMaterial").ToString() = NombreMaterial Then
                                                    row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                    AgregarMaterial = True
                                                    Exit For
                                                Else
                                                    AgregarMaterial = False
                                                End If
                                            Next


                                            If AgregarMaterial = False Then
                                                Dim row As DataRow = ListaMateriales.NewRow()
                                                row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                row("NombreMaterial") = NombreMaterial
                                                row("CantidadMaterial") = MaterialNecesario
                                                row("UnidadMaterial") = UnidadMaterial
                                                ListaMateriales.Rows.Add(row)
                                            End If

                                        End If
                                    End While
                                    CN_MATERIALES.Close()
                                Else
                                    'REPROCESO 1 Y PULPA @PT
                                    'SELECT PARA SABER SI YA ESTA REGISTRADO CON ELIMINAR BOM CHAR O SEAL CUP Y SALSA)
                                    'FORMA ANTIGUA DE LOTIFICACIÓN 2022

                                    CN_MATERIALES = New SqlConnection()
                                    ' Every origin other than "PRODUCCION", including 'PT', takes
                                    ' all 'M. Envasado' materials lotted against the production
                                    ' detail.
                                    CN_MATERIALES.ConnectionString = conection2022
                                    CN_MATERIALES.Open()
                                    CMD_MATERIALES = New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " _
                                                                       & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                                       & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                       & " where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", CN_MATERIALES)
                                    ' Uses the same key as the "Char" expansion. This path has no
                                    ' catalog product step.
                                    CMD_MATERIALES.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                    RD_MATERIALES = CMD_MATERIALES.ExecuteReader
                                    While RD_MATERIALES.Read
                                        CodigoInternoMaterial = RD_MATERIALES(17)
                                        NombreMaterial = RD_MATERIALES(11)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = RD_MATERIALES(21)

                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion_M = "2 ONZAS" Then
                                                MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                            Else
                                                MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                            End If
                                        Else
                                            MaterialNecesario = (Pzas_Envazadas_M) * 1
                                        End If

                                        For Each row As DataRow In ListaMateriales.Rows
                                            If row("NombreMaterial").ToString() = NombreMaterial Then
                                                row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                AgregarMaterial = True
                                                Exit For
                                            Else
                                                AgregarMaterial = False
                                            End If
                                        Next

                                        If AgregarMaterial = False Then
                                            Dim row As DataRow = ListaMateriales.NewRow()
                                            row("CodigoInternoMaterial") = CodigoInternoMaterial
                                            row("NombreMaterial") = NombreMaterial
                                            row("CantidadMaterial") = MaterialNecesario
                                            row("UnidadMaterial") = UnidadMaterial
                                            ListaMateriales.Rows.Add(row)
                                        End If
                                    End While
                                    CN_MATERIALES.Close()
                                End If
                            End While
                            ' Closes the 2022 reprocess-1 query. The reprocess-2 branch reopens CN
                            ' on the same database.
                            CN.Close()

                        End If
                        ' Year 2022, reprocess 2: same joins and positions as the block above,
                        ' limited to Tipo_Reproceso 'REPROCESO 2'.
                        If CmbTipoProceso.Text = "REPROCESO 2" Or CmbTipoProceso.Text = "TODO" Then
                            CN.ConnectionString = conection2022
                            CN.Open()
                            CMD = New SqlCommand(" SELECT * FROM Envazado_Lotes EL " _
                                                   & " inner join Reproceso R on EL.Id_PresentacionProduccion=R.Id_PresentacionProduccion " _
                                                   & " inner join Detalle_PresentacionesProduccion DPP on R.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion " _
                                                   & " where R.Fecha between @FechaInicio and @FechaFin and OrigenReproceso = 'PT' AND R.Tipo_Reproceso = 'REPROCESO 2' ", CN)
                            CMD.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            CMD.Parameters.AddWithValue("@FechaFin", FechaFin)
                            RD = CMD.ExecuteReader
                            ' From here the body matches the 2022 reprocess-1 block step for step.
                            ' Only the query's type filter differs.
                            While RD.Read
                                Id_Formula_M = RD(75)
                                LibrasMuestras = RD(59)
                                Pzas_Envazadas_M = RD(62)
                                LibrasTotal_M = LibrasMuestras
                                Id_DetallePresentacionProduccion_M = RD(73)
                                Id_Lotificacion = RD(1)
                                Id_Lote = RD(2)
                                Id_Presentacion = RD(58)

                                If Id_Presentacion = "NA" Then
                                    CN_SELECT = New SqlConnection()
                                    CN_SELECT.ConnectionString = conection2022
                                    CN_SELECT.Open()
                                    CMD_SELECT = New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion =  @Codigo_Presentacion ", CN_SELECT)
                                    CMD_SELECT.Parameters.AddWithValue("@Codigo_Presentacion", Id_Presentacion)
                                    RD_SELECT = CMD_SELECT.ExecuteReader
                                    While RD_SELECT.Read
                                        Id_Formula_M = RD_SELECT(8)
                                        CantidadMaterial = RD_SELECT(5)
                                    End While
                                End If

                                CN_SELECT = New SqlConnection()
                                CN_SELECT.ConnectionString = conection2022
                                CN_SELECT.Open()
                                CMD_SELECT = New SqlCommand(" select * from Catalogo_Presentaciones CP " _
                                                            & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                            & " where CP.Codigo_Presentacion = @Codigo_Presentacion ", CN_SELECT)
                                CMD_SELECT.Parameters.AddWithValue("@Codigo_Presentacion", Id_Presentacion)
                                RD_SELECT = CMD_SELECT.ExecuteReader
                                While RD_SELECT.Read
                                    Presentacion_M = RD_SELECT(5) & " " & RD_SELECT(15)
                                End While

                                CN_INGREDIENTES = New SqlConnection()
                                CN_INGREDIENTES.ConnectionString = conection2022
                                CN_INGREDIENTES.Open()
                                CMD_INGREDIENTES = New SqlCommand(" select * from Catalogo_Formulas CF " _
                                                                    & " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " _
                                                                    & " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " _
                                                                    & " where CF.Id_Formula = @Id_Formula ", CN_INGREDIENTES)
                                CMD_INGREDIENTES.Parameters.AddWithValue("@Id_Formula", Id_Formula_M)
                                RD_INGREDIENTES = CMD_INGREDIENTES.ExecuteReader
                                While RD_INGREDIENTES.Read
                                    Id_producto = RD_INGREDIENTES(14)
                                    CodigoInternoIngrediente = RD_INGREDIENTES(21)
                                    NombreIngrediente = RD_INGREDIENTES(15)
                                    CantidadIngrediente = RD_INGREDIENTES(12)
                                    ' Example: 8 percent of a 250 lb sample is 0.08 × 250 = 20 lb
                                    ' before any adjustment.
                                    IngredienteNecesarioLB = ((CantidadIngrediente / 100) * LibrasTotal_M)
                                    SumarAjusteLibras = 0

                                    If NombreIngrediente <> "Aguacate Hass" Then
                                        CN_AJUSTEINGREDIENTES = New SqlConnection()
                                        CN_AJUSTEINGREDIENTES.ConnectionString = conection2022
                                        CN_AJUSTEINGREDIENTES.Open()
                                        CMD_AJUSTEINGREDIENTES = New SqlCommand(" select * from Lotificacion_Productos " _
                                                                                & " where Id_Lotificacion = @Id_Lotificacion and Id_Presentacion = @Id_Presentacion " _
                                                                                & " and Id_Batch = @Id_Batch and Id_Producto = @Id_Producto ", CN_AJUSTEINGREDIENTES)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Lotificacion", Id_Lotificacion)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Batch", Id_Lote)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                        RD_AJUSTEINGREDIENTES = CMD_AJUSTEINGREDIENTES.ExecuteReader
                                        While RD_AJUSTEINGREDIENTES.Read
                                            AdicionCantidad = RD_AJUSTEINGREDIENTES(10)
                                            AjusteLbs = RD_AJUSTEINGREDIENTES(11)
                                            LibrasNecesarias = RD_AJUSTEINGREDIENTES(3)
                                            If AdicionCantidad = "SI" Then
                                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                                'CALCULAR LIBRAS ORIGINALES 2020 Y 2021
                                                If LibrasOriginal <> 0 Then
                                                    ' Example: 51 lb needed with 1 lb added gives an
                                                    ' original of 50 lb. A 20 lb share then gains 20 × 1
                                                    ' / 50 = 0.4 lb, for 20.4 lb.
                                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                    SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                Else  'SI EL RESULTADO ES 0 SIGNIFICA QUE FUERON LOTES ANTERIORES AL 2021, QUE NO SE TOMÓ EN CUENTA EL AJUSTE DE 0.20% DE PESO
                                                    CN_DETALLEPPRODUCCION = New SqlConnection()
                                                    CN_DETALLEPPRODUCCION.ConnectionString = conection2022
                                                    CN_DETALLEPPRODUCCION.Open()
                                                    CMD_DETALLEPPRODUCCION = New SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion =  @Id_DetallePresentacionProduccion ", CN_DETALLEPPRODUCCION)
                                                    CMD_DETALLEPPRODUCCION.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                                    RD_DETALLEPPRODUCCION = CMD_DETALLEPPRODUCCION.ExecuteReader
                                                    While RD_DETALLEPPRODUCCION.Read
                                                        LibrasProducidas = 0
                                                        LibrasProducidas = RD_DETALLEPPRODUCCION(7)
                                                        LibrasOriginal = (CantidadIngrediente / 100) * LibrasProducidas
                                                        AjusteLbs = LibrasNecesarias - LibrasOriginal
                                                        CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                        SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                    End While
                                                    CN_DETALLEPPRODUCCION.Close()
                                                End If
                                                IngredienteNecesarioLB = SumarAjusteLibras
                                            End If
                                        End While
                                        CN_AJUSTEINGREDIENTES.Close()
                                    End If

                                    'CONVERTIR LIBRAS A KILOGRAMOS
                                    IngredienteNecesarioKG = (Convert.ToDouble(IngredienteNecesarioLB) / 2.20462)


                                    For Each row As DataRow In ListaIngredientes.Rows
                                        If row("NombreIngrediente").ToString() = NombreIngrediente Then
                                            row.SetField(Of Decimal)("Libras", row.[Field](Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            row.SetField(Of Decimal)("Kilos", row.[Field](Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            AgregarIgrediente = True
                                            Exit For
                                        Else
                                            AgregarIgrediente = False
                                        End If
                                    Next
                                    If AgregarIgrediente = False Then
                                        Dim row As DataRow = ListaIngredientes.NewRow()
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        ListaIngredientes.Rows.Add(row)
                                    End If

                                End While
                                CN_INGREDIENTES.Close()
                                ' Origin and the product to take are read after the formula loop.
                                ' Only here does Id_producto change from an ingredient to the
                                ' packaging product.
                                OrigenReproceso = RD(61)
                                'SABER QUE ID_PRODUCTO VA A RETIRAR DEL ENVAZADO
                                If IsDBNull(RD(63)) = False Then
                                    Id_producto = RD(63)
                                End If

                                ' A production origin with product 0 writes one "S/N" row named
                                ' from position 64. Any other production row goes to the catalog.
                                If OrigenReproceso = "PRODUCCION" And Id_producto = 0 Then
                                    CodigoInternoMaterial = "S/N"
                                    NombreMaterial = RD(64)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = "PIEZA"
                                    If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                        If Presentacion_M = "2 ONZAS" Then
                                            'Calculo necesario para las 2 onzas
                                            MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                        Else
                                            'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                            MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                        End If
                                    Else
                                        MaterialNecesario = ((Pzas_Envazadas_M) * 1)
                                    End If

                                    For Each row As DataRow In ListaMateriales.Rows
                                        If row("NombreMaterial").ToString() = NombreMaterial Then
                                            row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            AgregarMaterial = True
                                            Exit For
                                        Else
                                            AgregarMaterial = False
                                        End If
                                    Next

                                    If AgregarMaterial = False Then
                                        Dim row As DataRow = ListaMateriales.NewRow()
                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                        row("NombreMaterial") = NombreMaterial
                                        row("CantidadMaterial") = MaterialNecesario
                                        row("UnidadMaterial") = UnidadMaterial
                                        ListaMateriales.Rows.Add(row)
                                    End If

                                ElseIf OrigenReproceso = "PRODUCCION" And Id_producto <> 0 Then
                                    Id_producto = RD(63)
                                    CN_MATERIALES = New SqlConnection()
                                    CN_MATERIALES.ConnectionString = conection2022
                                    CN_MATERIALES.Open()
                                    CMD_MATERIALES = New SqlCommand(" SELECT * FROM Catalogo_Productos CP " _
                                                                           & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                           & " where CP.Id_Producto =  @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", CN_MATERIALES)
                                    CMD_MATERIALES.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                    RD_MATERIALES = CMD_MATERIALES.ExecuteReader
                                    While RD_MATERIALES.Read
                                        CodigoInternoMaterial = RD_MATERIALES(7)
                                        NombreMaterial = RD_MATERIALES(1)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = RD_MATERIALES(11)
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion_M = "2 ONZAS" Then
                                                'Calculo necesario para las 2 onzas
                                                MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                            Else
                                                'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                                MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                            End If
                                        ElseIf CompararMaterial = "Char" Or CompararMaterial = "CHAR" Then
                                            CN_CHAR = New SqlConnection()
                                            CN_CHAR.ConnectionString = conection2022
                                            CN_CHAR.Open()
                                            ' Lotted materials of the production detail replace
                                            ' the "Char" item, as in the 2022 reprocess-1 block.
                                            CMD_CHAR = New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " _
                                                                            & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                                            & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                            & " where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", CN_CHAR)
                                            CMD_CHAR.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                            RD_CHAR = CMD_CHAR.ExecuteReader
                                            While RD_CHAR.Read
                                                CodigoInternoMaterial = RD_CHAR(17)
                                                NombreMaterial = RD_CHAR(11)
                                                CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                UnidadMaterial = RD_CHAR(21)
                                                If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                                    If Presentacion_M = "2 ONZAS" Then
                                                        MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                                    Else
                                                        MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                                    End If
                                                Else
                                                    MaterialNecesario = (Pzas_Envazadas_M) * 1
                                                End If


                                                For Each row As DataRow In ListaMateriales.Rows
                                                    If row("NombreMaterial").ToString() = NombreMaterial Then
                                                        row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                        AgregarMaterial = True
                                                        Exit For
                                                    Else
                                                        AgregarMaterial = False
                                                    End If
                                                Next

                                                If AgregarMaterial = False Then
                                                    Dim row As DataRow = ListaMateriales.NewRow()
                                                    row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                    row("NombreMaterial") = NombreMaterial
                                                    row("CantidadMaterial") = MaterialNecesario
                                                    row("UnidadMaterial") = UnidadMaterial
                                                    ListaMateriales.Rows.Add(row)
                                                End If
                                            End While
                                            CN_CHAR.Close()
                                        Else

                                            MaterialNecesario = (Pzas_Envazadas_M) * 1
                                            For Each row As DataRow In ListaMateriales.Rows
                                                If row("NombreMaterial").ToString() = NombreMaterial Then
                                                    row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                    AgregarMaterial = True
                                                    Exit For
                                                Else
                                                    AgregarMaterial = False
                                                End If
                                            Next


                                            If AgregarMaterial = False Then
                                                Dim row As DataRow = ListaMateriales.NewRow()
                                                row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                row("NombreMaterial") = NombreMaterial
                                                row("CantidadMaterial") = MaterialNecesario
                                                row("UnidadMaterial") = UnidadMaterial
                                                ListaMateriales.Rows.Add(row)
                                            End If

                                        End If
                                    End While
                                    CN_MATERIALES.Close()
                                Else
                                    'REPROCESO 1 Y PULPA @PT
                                    'SELECT PARA SABER SI YA ESTA REGISTRADO CON ELIMINAR BOM CHAR O SEAL CUP Y SALSA)
                                    'FORMA ANTIGUA DE LOTIFICACIÓN 2022

                                    CN_MATERIALES = New SqlConnection()
                                    CN_MATERIALES.ConnectionString = conection2022
                                    CN_MATERIALES.Open()
                                    ' Origins other than "PRODUCCION" take every lotted 'M.
                                    ' Envasado' material of the production detail.
                                    CMD_MATERIALES = New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " _
                                                                       & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                                       & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                       & " where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", CN_MATERIALES)
                                    CMD_MATERIALES.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                    RD_MATERIALES = CMD_MATERIALES.ExecuteReader
                                    While RD_MATERIALES.Read
                                        CodigoInternoMaterial = RD_MATERIALES(17)
                                        NombreMaterial = RD_MATERIALES(11)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = RD_MATERIALES(21)

                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion_M = "2 ONZAS" Then
                                                MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                            Else
                                                MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                            End If
                                        Else
                                            MaterialNecesario = (Pzas_Envazadas_M) * 1
                                        End If


                                        For Each row As DataRow In ListaMateriales.Rows
                                            If row("NombreMaterial").ToString() = NombreMaterial Then
                                                row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                AgregarMaterial = True
                                                Exit For
                                            Else
                                                AgregarMaterial = False
                                            End If
                                        Next

                                        If AgregarMaterial = False Then
                                            Dim row As DataRow = ListaMateriales.NewRow()
                                            row("CodigoInternoMaterial") = CodigoInternoMaterial
                                            row("NombreMaterial") = NombreMaterial
                                            row("CantidadMaterial") = MaterialNecesario
                                            row("UnidadMaterial") = UnidadMaterial
                                            ListaMateriales.Rows.Add(row)
                                        End If
                                    End While
                                    CN_MATERIALES.Close()
                                End If
                            End While
                            ' Closes the 2022 reprocess-2 query before the 2021 blocks change CN's
                            ' connection string.
                            CN.Close()

                        End If
                    End If
                    'FINALIZA CENSO DATA 2022

                    'INICIA CENSO DATA 2021 EN SU DB
                    If Rb2021.Checked = True Then
                        If CmbTipoProceso.Text = "REPROCESO 1 Y PULPA" Or CmbTipoProceso.Text = "TODO" Then
                            ' CN is closed here as well, so the switch to the 2021 database is
                            ' allowed.
                            CN.ConnectionString = conection2021
                            CN.Open()
                            ' Same joins as 2022, but the 2021 tables put the formula at position
                            ' 74 and the production detail at 72, one lower than in 2022. The
                            ' other positions match.
                            CMD = New SqlCommand(" SELECT * FROM Envazado_Lotes EL " _
                                    & " inner join Reproceso R on EL.Id_PresentacionProduccion=R.Id_PresentacionProduccion " _
                                    & " inner join Detalle_PresentacionesProduccion DPP on R.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion " _
                                    & " where R.Fecha between @FechaInicio and @FechaFin and OrigenReproceso = 'PT' AND R.Tipo_Reproceso <> 'REPROCESO 2' ", CN)
                            CMD.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            CMD.Parameters.AddWithValue("@FechaFin", FechaFin)
                            RD = CMD.ExecuteReader
                            While RD.Read
                                Id_Formula_M = RD(74)
                                LibrasMuestras = RD(59)
                                Pzas_Envazadas_M = RD(62)
                                LibrasTotal_M = LibrasMuestras
                                Id_DetallePresentacionProduccion_M = RD(72)
                                Id_Lotificacion = RD(1)
                                Id_Lote = RD(2)
                                Id_Presentacion = RD(58)

                                'SELECT PARA SABER SI YA ESTA REGISTRADO CON ELIMINAR BOM CHAR O SEAL CUP Y SALSA)

                                If Id_Presentacion = "NA" Then
                                    CN_SELECT = New SqlConnection()
                                    CN_SELECT.ConnectionString = conection2021
                                    CN_SELECT.Open()
                                    CMD_SELECT = New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion =  @Codigo_Presentacion ", CN_SELECT)
                                    CMD_SELECT.Parameters.AddWithValue("@Codigo_Presentacion", Id_Presentacion)
                                    RD_SELECT = CMD_SELECT.ExecuteReader
                                    While RD_SELECT.Read
                                        Id_Formula_M = RD_SELECT(8)
                                        CantidadMaterial = RD_SELECT(5)
                                    End While
                                End If

                                CN_SELECT = New SqlConnection()
                                CN_SELECT.ConnectionString = conection2021
                                CN_SELECT.Open()
                                CMD_SELECT = New SqlCommand(" select * from Catalogo_Presentaciones CP " _
                                                            & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                            & " where CP.Codigo_Presentacion = @Codigo_Presentacion ", CN_SELECT)
                                CMD_SELECT.Parameters.AddWithValue("@Codigo_Presentacion", Id_Presentacion)
                                RD_SELECT = CMD_SELECT.ExecuteReader
                                While RD_SELECT.Read
                                    Presentacion_M = RD_SELECT(5) & " " & RD_SELECT(15)
                                End While

                                CN_INGREDIENTES = New SqlConnection()
                                CN_INGREDIENTES.ConnectionString = conection2021
                                CN_INGREDIENTES.Open()
                                CMD_INGREDIENTES = New SqlCommand(" select * from Catalogo_Formulas CF " _
                                                                    & " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " _
                                                                    & " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " _
                                                                    & " where CF.Id_Formula = @Id_Formula ", CN_INGREDIENTES)
                                CMD_INGREDIENTES.Parameters.AddWithValue("@Id_Formula", Id_Formula_M)
                                RD_INGREDIENTES = CMD_INGREDIENTES.ExecuteReader
                                While RD_INGREDIENTES.Read
                                    Id_producto = RD_INGREDIENTES(14)
                                    CodigoInternoIngrediente = RD_INGREDIENTES(21)
                                    NombreIngrediente = RD_INGREDIENTES(15)
                                    CantidadIngrediente = RD_INGREDIENTES(12)
                                    ' Example: 5 percent of a 400 lb sample is 0.05 × 400 = 20 lb.
                                    IngredienteNecesarioLB = ((CantidadIngrediente / 100) * LibrasTotal_M)
                                    SumarAjusteLibras = 0

                                    ' The 2021 data is compared with the upper-case "AGUACATE
                                    ' HASS".
                                    If NombreIngrediente <> "AGUACATE HASS" Then
                                        CN_AJUSTEINGREDIENTES = New SqlConnection()
                                        ' Opened on the 2021 database, with the same four lookup
                                        ' keys as in 2022.
                                        CN_AJUSTEINGREDIENTES.ConnectionString = conection2021
                                        CN_AJUSTEINGREDIENTES.Open()
                                        ' Keyed by lotification, presentation, batch and product,
                                        ' as in 2022.
                                        CMD_AJUSTEINGREDIENTES = New SqlCommand(" select * from Lotificacion_Productos " _
                                                                                & " where Id_Lotificacion = @Id_Lotificacion and Id_Presentacion = @Id_Presentacion " _
                                                                                & " and Id_Batch = @Id_Batch and Id_Producto = @Id_Producto ", CN_AJUSTEINGREDIENTES)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Lotificacion", Id_Lotificacion)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Batch", Id_Lote)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                        RD_AJUSTEINGREDIENTES = CMD_AJUSTEINGREDIENTES.ExecuteReader
                                        While RD_AJUSTEINGREDIENTES.Read
                                            AdicionCantidad = RD_AJUSTEINGREDIENTES(10)
                                            AjusteLbs = RD_AJUSTEINGREDIENTES(11)
                                            LibrasNecesarias = RD_AJUSTEINGREDIENTES(3)
                                            If AdicionCantidad = "SI" Then
                                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                                'CALCULAR LIBRAS ORIGINALES 2020 Y 2021
                                                If LibrasOriginal <> 0 Then
                                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                    SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                Else  'SI EL RESULTADO ES 0 SIGNIFICA QUE FUERON LOTES ANTERIORES AL 2021, QUE NO SE TOMÓ EN CUENTA EL AJUSTE DE 0.20% DE PESO
                                                    CN_DETALLEPPRODUCCION = New SqlConnection()
                                                    CN_DETALLEPPRODUCCION.ConnectionString = conection2021
                                                    CN_DETALLEPPRODUCCION.Open()
                                                    CMD_DETALLEPPRODUCCION = New SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion =  @Id_DetallePresentacionProduccion ", CN_DETALLEPPRODUCCION)
                                                    CMD_DETALLEPPRODUCCION.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                                    RD_DETALLEPPRODUCCION = CMD_DETALLEPPRODUCCION.ExecuteReader
                                                    While RD_DETALLEPPRODUCCION.Read
                                                        LibrasProducidas = 0
                                                        LibrasProducidas = RD_DETALLEPPRODUCCION(7)
                                                        LibrasOriginal = (CantidadIngrediente / 100) * LibrasProducidas
                                                        AjusteLbs = LibrasNecesarias - LibrasOriginal
                                                        CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                        SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                    End While
                                                    CN_DETALLEPPRODUCCION.Close()
                                                End If
                                                IngredienteNecesarioLB = SumarAjusteLibras
                                            End If
                                        End While
                                        CN_AJUSTEINGREDIENTES.Close()
                                    End If

                                    'CONVERTIR LIBRAS A KILOGRAMOS
                                    IngredienteNecesarioKG = (Convert.ToDouble(IngredienteNecesarioLB) / 2.20462)

                                    For Each row As DataRow In ListaIngredientes.Rows
                                        If row("NombreIngrediente").ToString() = NombreIngrediente Then
                                            row.SetField(Of Decimal)("Libras", row.[Field](Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            row.SetField(Of Decimal)("Kilos", row.[Field](Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            AgregarIgrediente = True
                                            Exit For
                                        Else
                                            AgregarIgrediente = False
                                        End If
                                    Next


                                    If AgregarIgrediente = False Then
                                        Dim row As DataRow = ListaIngredientes.NewRow()
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        ListaIngredientes.Rows.Add(row)
                                    End If

                                End While
                                CN_INGREDIENTES.Close()
                                OrigenReproceso = RD(61)
                                'SABER QUE ID_PRODUCTO VA A RETIRAR DEL ENVAZADO
                                If IsDBNull(RD(63)) = False Then
                                    Id_producto = RD(63)
                                End If

                                ' The same three-way split on origin and product as in 2022, on
                                ' the 2021 database.
                                If OrigenReproceso = "PRODUCCION" And Id_producto = 0 Then
                                    CodigoInternoMaterial = "S/N"
                                    NombreMaterial = RD(64)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = "PIEZA"
                                    If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                        If Presentacion_M = "2 ONZAS" Then
                                            'Calculo necesario para las 2 onzas
                                            MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                        Else
                                            'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                            MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                        End If
                                    Else
                                        MaterialNecesario = ((Pzas_Envazadas_M) * 1)
                                    End If

                                    For Each row As DataRow In ListaMateriales.Rows
                                        If row("NombreMaterial").ToString() = NombreMaterial Then
                                            row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            AgregarMaterial = True
                                            Exit For
                                        Else
                                            AgregarMaterial = False
                                        End If
                                    Next

                                    If AgregarMaterial = False Then
                                        Dim row As DataRow = ListaMateriales.NewRow()
                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                        row("NombreMaterial") = NombreMaterial
                                        row("CantidadMaterial") = MaterialNecesario
                                        row("UnidadMaterial") = UnidadMaterial
                                        ListaMateriales.Rows.Add(row)
                                    End If

                                ElseIf OrigenReproceso = "PRODUCCION" And Id_producto <> 0 Then
                                    Id_producto = RD(63)
                                    CN_MATERIALES = New SqlConnection()
                                    CN_MATERIALES.ConnectionString = conection2021
                                    CN_MATERIALES.Open()
                                    CMD_MATERIALES = New SqlCommand(" SELECT * FROM Catalogo_Productos CP " _
                                                                           & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                           & " where CP.Id_Producto =  @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", CN_MATERIALES)
                                    CMD_MATERIALES.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                    RD_MATERIALES = CMD_MATERIALES.ExecuteReader
                                    While RD_MATERIALES.Read
                                        CodigoInternoMaterial = RD_MATERIALES(7)
                                        NombreMaterial = RD_MATERIALES(1)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        ' In the 2021 catalog join the unit description is at
                                        ' position 9, not 11.
                                        UnidadMaterial = RD_MATERIALES(9)
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion = "2 ONZAS" Then
                                                'Calculo necesario para las 2 onzas
                                                MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 18)
                                            Else
                                                'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                                MaterialNecesario = ((Convert.ToInt32(PiezasMuestras) * 0.93) / 12)
                                            End If
                                        ElseIf CompararMaterial = "Char" Or CompararMaterial = "CHAR" Then
                                            CN_CHAR = New SqlConnection()
                                            CN_CHAR.ConnectionString = conection2021
                                            CN_CHAR.Open()
                                            CMD_CHAR = New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " _
                                                                      & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                                      & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                      & " where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", CN_CHAR)
                                            ' Keyed by production detail as in 2022. Only the unit
                                            ' position differs.
                                            CMD_CHAR.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                            RD_CHAR = CMD_CHAR.ExecuteReader
                                            While RD_CHAR.Read
                                                CodigoInternoMaterial = RD_CHAR(17)
                                                NombreMaterial = RD_CHAR(11)
                                                CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                ' 2021 lotted rows keep code at 17 and name at 11,
                                                ' with the unit at 19 instead of 21.
                                                UnidadMaterial = RD_CHAR(19)

                                                If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                                    If Presentacion_M = "2 ONZAS" Then
                                                        MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                                    Else
                                                        MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                                    End If
                                                Else
                                                    MaterialNecesario = (Pzas_Envazadas_M) * 1
                                                End If
                                                For Each row As DataRow In ListaMateriales.Rows
                                                    If row("NombreMaterial").ToString() = NombreMaterial Then
                                                        row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                        AgregarMaterial = True
                                                        Exit For
                                                    Else
                                                        AgregarMaterial = False
                                                    End If
                                                Next

                                                If AgregarMaterial = False Then
                                                    Dim row As DataRow = ListaMateriales.NewRow()
                                                    row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                    row("NombreMaterial") = NombreMaterial
                                                    row("CantidadMaterial") = MaterialNecesario
                                                    row("UnidadMaterial") = UnidadMaterial
                                                    ListaMateriales.Rows.Add(row)
                                                End If
                                            End While
                                            CN_CHAR.Close()
                                        Else

                                            MaterialNecesario = (Pzas_Envazadas_M) * 1
                                            For Each row As DataRow In ListaMateriales.Rows
                                                If row("NombreMaterial").ToString() = NombreMaterial Then
                                                    row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                    AgregarMaterial = True
                                                    Exit For
                                                Else
                                                    AgregarMaterial = False
                                                End If
                                            Next

                                            If AgregarMaterial = False Then
                                                Dim row As DataRow = ListaMateriales.NewRow()
                                                row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                row("NombreMaterial") = NombreMaterial
                                                row("CantidadMaterial") = MaterialNecesario
                                                row("UnidadMaterial") = UnidadMaterial
                                                ListaMateriales.Rows.Add(row)
                                            End If

                                        End If
                                    End While
                                    CN_MATERIALES.Close()
                                Else
                                    'FORMA ANTIGUA DE LOTIFICACIÓN 2021
                                    CN_MATERIALES = New SqlConnection()
                                    ' Every origin other than "PRODUCCION" takes all 'M. Envasado'
                                    ' materials lotted against the production detail, with the
                                    ' unit at position 19.
                                    CN_MATERIALES.ConnectionString = conection2021
                                    CN_MATERIALES.Open()
                                    CMD_MATERIALES = New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " _
                                                                           & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                                           & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                           & " where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", CN_MATERIALES)
                                    CMD_MATERIALES.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                    RD_MATERIALES = CMD_MATERIALES.ExecuteReader
                                    While RD_MATERIALES.Read
                                        CodigoInternoMaterial = RD_MATERIALES(17)
                                        NombreMaterial = RD_MATERIALES(11)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = RD_MATERIALES(19)

                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion_M = "2 ONZAS" Then
                                                MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                            Else
                                                MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                            End If
                                        Else
                                            MaterialNecesario = (Pzas_Envazadas_M) * 1
                                        End If

                                        For Each row As DataRow In ListaMateriales.Rows
                                            If row("NombreMaterial").ToString() = NombreMaterial Then
                                                row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                AgregarMaterial = True
                                                Exit For
                                            Else
                                                AgregarMaterial = False
                                            End If
                                        Next

                                        If AgregarMaterial = False Then
                                            Dim row As DataRow = ListaMateriales.NewRow()
                                            row("CodigoInternoMaterial") = CodigoInternoMaterial
                                            row("NombreMaterial") = NombreMaterial
                                            row("CantidadMaterial") = MaterialNecesario
                                            row("UnidadMaterial") = UnidadMaterial
                                            ListaMateriales.Rows.Add(row)
                                        End If
                                    End While
                                    CN_MATERIALES.Close()
                                End If
                            End While
                            ' Closes the 2021 reprocess-1 query.
                            CN.Close()

                        End If

                        ' Year 2021, reprocess 2: same joins and positions as the 2021 block
                        ' above, limited to Tipo_Reproceso 'REPROCESO 2'.
                        If CmbTipoProceso.Text = "REPROCESO 2" Or CmbTipoProceso.Text = "TODO" Then
                            CN.ConnectionString = conection2021
                            CN.Open()
                            CMD = New SqlCommand(" SELECT * FROM Envazado_Lotes EL " _
                                    & " inner join Reproceso R on EL.Id_PresentacionProduccion=R.Id_PresentacionProduccion " _
                                    & " inner join Detalle_PresentacionesProduccion DPP on R.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion " _
                                    & " where R.Fecha between @FechaInicio and @FechaFin and OrigenReproceso = 'PT' AND R.Tipo_Reproceso = 'REPROCESO 2' ", CN)
                            CMD.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            CMD.Parameters.AddWithValue("@FechaFin", FechaFin)
                            RD = CMD.ExecuteReader
                            ' The steps follow the 2021 reprocess-1 block, on rows of type
                            ' 'REPROCESO 2'.
                            While RD.Read
                                ' Formula at 74 and production detail at 72, as in the other 2021
                                ' block.
                                Id_Formula_M = RD(74)
                                LibrasMuestras = RD(59)
                                Pzas_Envazadas_M = RD(62)
                                LibrasTotal_M = LibrasMuestras
                                Id_DetallePresentacionProduccion_M = RD(72)
                                Id_Lotificacion = RD(1)
                                Id_Lote = RD(2)
                                Id_Presentacion = RD(58)

                                'SELECT PARA SABER SI YA ESTA REGISTRADO CON ELIMINAR BOM CHAR O SEAL CUP Y SALSA)

                                If Id_Presentacion = "NA" Then
                                    CN_SELECT = New SqlConnection()
                                    CN_SELECT.ConnectionString = conection2021
                                    CN_SELECT.Open()
                                    CMD_SELECT = New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion =  @Codigo_Presentacion ", CN_SELECT)
                                    CMD_SELECT.Parameters.AddWithValue("@Codigo_Presentacion", Id_Presentacion)
                                    RD_SELECT = CMD_SELECT.ExecuteReader
                                    While RD_SELECT.Read
                                        Id_Formula_M = RD_SELECT(8)
                                        CantidadMaterial = RD_SELECT(5)
                                    End While
                                End If

                                CN_SELECT = New SqlConnection()
                                CN_SELECT.ConnectionString = conection2021
                                CN_SELECT.Open()
                                CMD_SELECT = New SqlCommand(" select * from Catalogo_Presentaciones CP " _
                                                            & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                            & " where CP.Codigo_Presentacion = @Codigo_Presentacion ", CN_SELECT)
                                CMD_SELECT.Parameters.AddWithValue("@Codigo_Presentacion", Id_Presentacion)
                                RD_SELECT = CMD_SELECT.ExecuteReader
                                While RD_SELECT.Read
                                    Presentacion_M = RD_SELECT(5) & " " & RD_SELECT(15)
                                End While

                                CN_INGREDIENTES = New SqlConnection()
                                CN_INGREDIENTES.ConnectionString = conection2021
                                CN_INGREDIENTES.Open()
                                CMD_INGREDIENTES = New SqlCommand(" select * from Catalogo_Formulas CF " _
                                                                    & " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " _
                                                                    & " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " _
                                                                    & " where CF.Id_Formula = @Id_Formula ", CN_INGREDIENTES)
                                CMD_INGREDIENTES.Parameters.AddWithValue("@Id_Formula", Id_Formula_M)
                                RD_INGREDIENTES = CMD_INGREDIENTES.ExecuteReader
                                While RD_INGREDIENTES.Read
                                    Id_producto = RD_INGREDIENTES(14)
                                    CodigoInternoIngrediente = RD_INGREDIENTES(21)
                                    NombreIngrediente = RD_INGREDIENTES(15)
                                    CantidadIngrediente = RD_INGREDIENTES(12)
                                    IngredienteNecesarioLB = ((CantidadIngrediente / 100) * LibrasTotal_M)
                                    SumarAjusteLibras = 0

                                    ' Upper-case spelling, matching the other 2021 block.
                                    If NombreIngrediente <> "AGUACATE HASS" Then
                                        CN_AJUSTEINGREDIENTES = New SqlConnection()
                                        CN_AJUSTEINGREDIENTES.ConnectionString = conection2021
                                        CN_AJUSTEINGREDIENTES.Open()
                                        CMD_AJUSTEINGREDIENTES = New SqlCommand(" select * from Lotificacion_Productos " _
                                                                                & " where Id_Lotificacion = @Id_Lotificacion and Id_Presentacion = @Id_Presentacion " _
                                                                                & " and Id_Batch = @Id_Batch and Id_Producto = @Id_Producto ", CN_AJUSTEINGREDIENTES)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Lotificacion", Id_Lotificacion)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Batch", Id_Lote)
                                        CMD_AJUSTEINGREDIENTES.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                        RD_AJUSTEINGREDIENTES = CMD_AJUSTEINGREDIENTES.ExecuteReader
                                        While RD_AJUSTEINGREDIENTES.Read
                                            AdicionCantidad = RD_AJUSTEINGREDIENTES(10)
                                            AjusteLbs = RD_AJUSTEINGREDIENTES(11)
                                            LibrasNecesarias = RD_AJUSTEINGREDIENTES(3)
                                            If AdicionCantidad = "SI" Then
                                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                                'CALCULAR LIBRAS ORIGINALES 2020 Y 2021
                                                If LibrasOriginal <> 0 Then
                                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                    SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                Else  'SI EL RESULTADO ES 0 SIGNIFICA QUE FUERON LOTES ANTERIORES AL 2021, QUE NO SE TOMÓ EN CUENTA EL AJUSTE DE 0.20% DE PESO
                                                    CN_DETALLEPPRODUCCION = New SqlConnection()
                                                    CN_DETALLEPPRODUCCION.ConnectionString = conection2021
                                                    CN_DETALLEPPRODUCCION.Open()
                                                    CMD_DETALLEPPRODUCCION = New SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion =  @Id_DetallePresentacionProduccion ", CN_DETALLEPPRODUCCION)
                                                    CMD_DETALLEPPRODUCCION.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                                    RD_DETALLEPPRODUCCION = CMD_DETALLEPPRODUCCION.ExecuteReader
                                                    While RD_DETALLEPPRODUCCION.Read
                                                        LibrasProducidas = 0
                                                        LibrasProducidas = RD_DETALLEPPRODUCCION(7)
                                                        LibrasOriginal = (CantidadIngrediente / 100) * LibrasProducidas
                                                        AjusteLbs = LibrasNecesarias - LibrasOriginal
                                                        CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                        SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                    End While
                                                    CN_DETALLEPPRODUCCION.Close()
                                                End If
                                                IngredienteNecesarioLB = SumarAjusteLibras
                                            End If
                                        End While
                                        CN_AJUSTEINGREDIENTES.Close()
                                    End If

                                    'CONVERTIR LIBRAS A KILOGRAMOS
                                    IngredienteNecesarioKG = (Convert.ToDouble(IngredienteNecesarioLB) / 2.20462)

                                    For Each row As DataRow In ListaIngredientes.Rows
                                        If row("NombreIngrediente").ToString() = NombreIngrediente Then
                                            row.SetField(Of Decimal)("Libras", row.[Field](Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            row.SetField(Of Decimal)("Kilos", row.[Field](Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            AgregarIgrediente = True
                                            Exit For
                                        Else
                                            AgregarIgrediente = False
                                        End If
                                    Next


                                    If AgregarIgrediente = False Then
                                        Dim row As DataRow = ListaIngredientes.NewRow()
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        ListaIngredientes.Rows.Add(row)
                                    End If

                                End While
                                CN_INGREDIENTES.Close()
                                OrigenReproceso = RD(61)
                                'SABER QUE ID_PRODUCTO VA A RETIRAR DEL ENVAZADO
                                If IsDBNull(RD(63)) = False Then
                                    Id_producto = RD(63)
                                End If

                                If OrigenReproceso = "PRODUCCION" And Id_producto = 0 Then
                                    CodigoInternoMaterial = "S/N"
                                    NombreMaterial = RD(64)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = "PIEZA"
                                    If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                        If Presentacion_M = "2 ONZAS" Then
                                            'Calculo necesario para las 2 onzas
                                            MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                        Else
                                            'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                            MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                        End If
                                    Else
                                        MaterialNecesario = ((Pzas_Envazadas_M) * 1)
                                    End If

                                    For Each row As DataRow In ListaMateriales.Rows
                                        If row("NombreMaterial").ToString() = NombreMaterial Then
                                            row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            AgregarMaterial = True
                                            Exit For
                                        Else
                                            AgregarMaterial = False
                                        End If
                                    Next

                                    If AgregarMaterial = False Then
                                        Dim row As DataRow = ListaMateriales.NewRow()
                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                        row("NombreMaterial") = NombreMaterial
                                        row("CantidadMaterial") = MaterialNecesario
                                        row("UnidadMaterial") = UnidadMaterial
                                        ListaMateriales.Rows.Add(row)
                                    End If

                                ElseIf OrigenReproceso = "PRODUCCION" And Id_producto <> 0 Then
                                    Id_producto = RD(63)
                                    CN_MATERIALES = New SqlConnection()
                                    CN_MATERIALES.ConnectionString = conection2021
                                    CN_MATERIALES.Open()
                                    CMD_MATERIALES = New SqlCommand(" SELECT * FROM Catalogo_Productos CP " _
                                                                           & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                           & " where CP.Id_Producto =  @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", CN_MATERIALES)
                                    CMD_MATERIALES.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                    RD_MATERIALES = CMD_MATERIALES.ExecuteReader
                                    While RD_MATERIALES.Read
                                        CodigoInternoMaterial = RD_MATERIALES(7)
                                        NombreMaterial = RD_MATERIALES(1)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = RD_MATERIALES(9)
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            ' In this block the catalog film test uses
                                            ' Presentacion_M and pieces packed, as the 2022 blocks
                                            ' do.
                                            If Presentacion_M = "2 ONZAS" Then
                                                'Calculo necesario para las 2 onzas
                                                MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                            Else
                                                'Calculo necesario para las 3, 4, 5, 8 onzas, libras, kilos, granel
                                                MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                            End If
                                        ElseIf CompararMaterial = "Char" Or CompararMaterial = "CHAR" Then
                                            CN_CHAR = New SqlConnection()
                                            CN_CHAR.ConnectionString = conection2021
                                            CN_CHAR.Open()
                                            CMD_CHAR = New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " _
                                                                      & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                                      & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                      & " where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", CN_CHAR)
                                            CMD_CHAR.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                            RD_CHAR = CMD_CHAR.ExecuteReader
                                            While RD_CHAR.Read
                                                CodigoInternoMaterial = RD_CHAR(17)
                                                NombreMaterial = RD_CHAR(11)
                                                CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                UnidadMaterial = RD_CHAR(19)

                                                If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                                    If Presentacion_M = "2 ONZAS" Then
                                                        MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                                    Else
                                                        MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                                    End If
                                                Else
                                                    MaterialNecesario = (Pzas_Envazadas_M) * 1
                                                End If
                                                For Each row As DataRow In ListaMateriales.Rows
                                                    If row("NombreMaterial").ToString() = NombreMaterial Then
                                                        row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                        AgregarMaterial = True
                                                        Exit For
                                                    Else
                                                        AgregarMaterial = False
                                                    End If
                                                Next

                                                If AgregarMaterial = False Then
                                                    Dim row As DataRow = ListaMateriales.NewRow()
                                                    row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                    row("NombreMaterial") = NombreMaterial
                                                    row("CantidadMaterial") = MaterialNecesario
                                                    row("UnidadMaterial") = UnidadMaterial
                                                    ListaMateriales.Rows.Add(row)
                                                End If
                                            End While
                                            CN_CHAR.Close()
                                        Else

                                            MaterialNecesario = (Pzas_Envazadas_M) * 1
                                            For Each row As DataRow In ListaMateriales.Rows
                                                If row("NombreMaterial").ToString() = NombreMaterial Then
                                                    row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                    AgregarMaterial = True
                                                    Exit For
                                                Else
                                                    AgregarMaterial = False
                                                End If
                                            Next

                                            If AgregarMaterial = False Then
                                                Dim row As DataRow = ListaMateriales.NewRow()
                                                row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                row("NombreMaterial") = NombreMaterial
                                                row("CantidadMaterial") = MaterialNecesario
                                                row("UnidadMaterial") = UnidadMaterial
                                                ListaMateriales.Rows.Add(row)
                                            End If

                                        End If
                                    End While
                                    CN_MATERIALES.Close()
                                Else
                                    'FORMA ANTIGUA DE LOTIFICACIÓN 2021
                                    CN_MATERIALES = New SqlConnection()
                                    CN_MATERIALES.ConnectionString = conection2021
                                    CN_MATERIALES.Open()
                                    CMD_MATERIALES = New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " _
                                                                           & " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " _
                                                                           & " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " _
                                                                           & " where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", CN_MATERIALES)
                                    CMD_MATERIALES.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_M)
                                    RD_MATERIALES = CMD_MATERIALES.ExecuteReader
                                    While RD_MATERIALES.Read
                                        CodigoInternoMaterial = RD_MATERIALES(17)
                                        NombreMaterial = RD_MATERIALES(11)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = RD_MATERIALES(19)

                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion_M = "2 ONZAS" Then
                                                MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 18)
                                            Else
                                                MaterialNecesario = (((Pzas_Envazadas_M) * 0.93) / 12)
                                            End If
                                        Else
                                            MaterialNecesario = (Pzas_Envazadas_M) * 1
                                        End If

                                        For Each row As DataRow In ListaMateriales.Rows
                                            If row("NombreMaterial").ToString() = NombreMaterial Then
                                                row.SetField(Of Decimal)("CantidadMaterial", row.[Field](Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                AgregarMaterial = True
                                                Exit For
                                            Else
                                                AgregarMaterial = False
                                            End If
                                        Next

                                        If AgregarMaterial = False Then
                                            Dim row As DataRow = ListaMateriales.NewRow()
                                            row("CodigoInternoMaterial") = CodigoInternoMaterial
                                            row("NombreMaterial") = NombreMaterial
                                            row("CantidadMaterial") = MaterialNecesario
                                            row("UnidadMaterial") = UnidadMaterial
                                            ListaMateriales.Rows.Add(row)
                                        End If
                                    End While
                                    CN_MATERIALES.Close()
                                End If
                            End While
                            ' Closes the last 2021 query. CN is left closed, still holding
                            ' conection2021.
                            CN.Close()


                        End If
                    End If

                    'FINALIZA CENSO DATA 2021

                    ListaIngredientes.DefaultView.Sort = "NombreIngrediente ASC"
                    ' Sorting a DefaultView does not reorder Rows. ToTable copies the rows in view
                    ' order, so Rows(i) below runs alphabetically by name, and the table variable
                    ' now points at that copy.
                    ListaIngredientes = ListaIngredientes.DefaultView.ToTable

                    ' The highest row index. It is -1 when no ingredient was found, in which case
                    ' the loops below run zero times.
                    Dim No_Ingredientes As Integer = ListaIngredientes.Rows.Count - 1

                    'ARMADO DE ARRAYS PARA GUARDAR CODIGOS INTERNOS INGREDIENTES Y PRODUCCION

                    Dim ArrayIngrediente(No_Ingredientes, 1) As String
                    ' VB bounds are upper indexes, so (No_Ingredientes, 1) gives No_Ingredientes +
                    ' 1 rows by 2 columns. That is the shape of A:B for codes and names, and of
                    ' E:F for pounds and kilos.
                    Dim ArrayProduccionIngrediente(No_Ingredientes, 1) As Double

                    ' The first data row, one below the headings on row 13.
                    x = 14
                    ' Merge, borders and centring are applied row by row for exactly the rows that
                    ' will receive data. The name goes to B, the top-left cell of the B:D merge.
                    For i = 0 To No_Ingredientes
                        'LLENAR
                        ArrayIngrediente(i, 0) = ListaIngredientes.Rows(i).Item("CodigoInternoIngrediente")
                        ArrayIngrediente(i, 1) = ListaIngredientes.Rows(i).Item("NombreIngrediente")
                        oWkST.Range(oWkST.Cells(x, 2), oWkST.Cells(x, 4)).Merge()
                        oWkST.Range(oWkST.Cells(x, 1), oWkST.Cells(x, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        oWkST.Range(oWkST.Cells(x, 1), oWkST.Cells(x, 6)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                        x = x + 1
                    Next

                    ' Amounts are rounded to four decimals before writing, so 23.13323 becomes
                    ' 23.1332. Midpoints round to even.
                    For i = 0 To No_Ingredientes
                        'LLENAR KILOS Y LIBRAS
                        ArrayProduccionIngrediente(i, 0) = Math.Round(ListaIngredientes.Rows(i).Item("Libras"), 4)
                        ArrayProduccionIngrediente(i, 1) = Math.Round(ListaIngredientes.Rows(i).Item("Kilos"), 4)
                    Next


                    ' Reset because the formatting loop left x one row past the last ingredient
                    ' row.
                    x = 14
                    ' One Range.Value assignment writes the whole block in a single COM call. The
                    ' range must have as many rows and columns as the array. Example: 10
                    ' ingredients give No_Ingredientes 9 and the range A14:B23.
                    If No_Ingredientes >= 0 Then
                        ' The guard matters because, with no ingredients, the address would be
                        ' A14:B13. Excel reads that as rows 13 and 14, so without the guard the
                        ' header row would be overwritten.
                        oWkST.Range("A" & x & ":" & "B" & x + No_Ingredientes).Value = ArrayIngrediente
                        ' E:F takes the two Double columns. C and D remain the rest of each merged
                        ' name cell.
                        oWkST.Range("E" & x & ":" & "F" & x + No_Ingredientes).Value = ArrayProduccionIngrediente
                    End If

                    'AJUSTAMOS EL ANCHO AUTOMATICO DE LA COLUMNA
                    oWkST.Columns("A:A").ColumnWidth = 16.14
                    ' Columns A and H hold the internal codes of the two tables.
                    oWkST.Columns("H:H").ColumnWidth = 16.14

                    'FIN DE INGREDIENTES

                    'INICIAN LISTADOS DE MATERIALES
                    ListaMateriales.DefaultView.Sort = "NombreMaterial ASC"
                    ' Same sorted copy as for ingredients, so materials are listed alphabetically
                    ' by name.
                    ListaMateriales = ListaMateriales.DefaultView.ToTable

                    ' As for ingredients, -1 means no material rows, and every loop below then
                    ' runs zero times.
                    Dim No_Materiales As Integer = ListaMateriales.Rows.Count - 1

                    'ARMADO DE ARRAYS PARA GUARDAR CODIGOS INTERNOS MATERIALES Y CANTIDAD  

                    Dim ArrayMaterial(No_Materiales, 1) As String
                    ' Quantity and unit each fill one column, so they are two-dimensional arrays
                    ' with a single column. A one-dimensional array assigned to a vertical range
                    ' would be read as a row.
                    Dim ArrayProduccionMaterial(No_Materiales, 0) As Double
                    Dim ArrayUnidadMaterial(No_Materiales, 0) As String


                    'Array Materiales
                    'LLENAR CÓDIGOS INTERNOS Y MATERIALES
                    x = 14

                    For i = 0 To No_Materiales
                        ArrayMaterial(i, 0) = ListaMateriales.Rows(i).Item("CodigoInternoMaterial")
                        ArrayMaterial(i, 1) = ListaMateriales.Rows(i).Item("NombreMaterial")
                        ' I:L is merged on each data row to match the heading merge on row 13.
                        oWkST.Range(oWkST.Cells(x, 9), oWkST.Cells(x, 12)).Merge()
                        oWkST.Range(oWkST.Cells(x, 8), oWkST.Cells(x, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        oWkST.Range(oWkST.Cells(x, 8), oWkST.Cells(x, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                        x = x + 1
                    Next

                    For i = 0 To No_Materiales
                        ArrayProduccionMaterial(i, 0) = Math.Round(ListaMateriales.Rows(i).Item("CantidadMaterial"), 4)
                    Next

                    For i = 0 To No_Materiales
                        ' Read as "UnidadMaterial", which reaches the column created as
                        ' "unidadMaterial".
                        ArrayUnidadMaterial(i, 0) = ListaMateriales.Rows(i).Item("UnidadMaterial")
                    Next

                    ' Reset because the formatting loop moved x past the last material row.
                    x = 14
                    ' Code goes to H and name to I, the top-left cell of the I:L merge.
                    If No_Materiales >= 0 Then
                        oWkST.Range("H" & x & ":" & "I" & x + No_Materiales).Value = ArrayMaterial
                        ' Example: 6 materials give No_Materiales 5, which writes M14:M19 and
                        ' N14:N19.
                        oWkST.Range("M" & x & ":" & "M" & x + No_Materiales).Value = ArrayProduccionMaterial
                        oWkST.Range("N" & x & ":" & "N" & x + No_Materiales).Value = ArrayUnidadMaterial
                    End If

                    'VERIFICAR QUE TABLA HA GENERADO MÁS COLUMNAS
                    If No_Ingredientes > No_Materiales Then
                        ' Uses the longer of the two tables. Equal counts take the Else branch
                        ' with the same result. x is 14 here. Example: 10 ingredients and 6
                        ' materials give 14 + 9 + 4 = row 27, while the last data row is 23.
                        x = x + No_Ingredientes + 4
                        'AGREGAR VERIFICÓ AL FINAL DE LA HOJA DE CÁLCULO
                        oWkST.Cells(x, 11) = "Verificó"
                        oWkST.Range(oWkST.Cells(x, 11), oWkST.Cells(x, 14)).Font.Bold = True
                        ' The bottom edge of K:N on the row above forms the signature line over
                        ' "Verificó".
                        oWkST.Range(oWkST.Cells(x - 1, 11), oWkST.Cells(x - 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        oWkST.Range(oWkST.Cells(x, 11), oWkST.Cells(x, 14)).Merge()
                        oWkST.Range(oWkST.Cells(x, 11), oWkST.Cells(x, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                    Else
                        ' Example: 4 ingredients and 6 materials give 14 + 5 + 4 = 23, with the
                        ' last data row on 19 and the signature line on row 22. With both tables
                        ' empty, 14 − 1 + 4 puts the label on row 17.
                        x = x + No_Materiales + 4
                        'AGREGAR VERIFICÓ AL FINAL DE LA HOJA DE CÁLCULO
                        oWkST.Cells(x, 11) = "Verificó"
                        oWkST.Range(oWkST.Cells(x, 11), oWkST.Cells(x, 14)).Font.Bold = True
                        oWkST.Range(oWkST.Cells(x - 1, 11), oWkST.Cells(x - 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        oWkST.Range(oWkST.Cells(x, 11), oWkST.Cells(x, 14)).Merge()
                        oWkST.Range(oWkST.Cells(x, 11), oWkST.Cells(x, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    End If


                    'CONFIGURAR PÁGINA
                    oWkST.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
                    ' PageSetup margins are in points. CentimetersToPoints converts, so 0.64 cm is
                    ' about 18.1 pt.
                    oWkST.PageSetup.LeftMargin = xlApp.CentimetersToPoints(0.64)
                    oWkST.PageSetup.RightMargin = xlApp.CentimetersToPoints(1.4)
                    oWkST.PageSetup.BottomMargin = xlApp.CentimetersToPoints(1.5)


                    'AJUSTAR ÁREA IMPRIMIR 
                    oWkST.PageSetup.Zoom = False
                    ' With Zoom set to False, the FitToPages settings control scaling. The sheet
                    ' is fitted to one page wide, and False for tall lets the height run to as
                    ' many pages as needed.
                    oWkST.PageSetup.FitToPagesTall = False
                    ' One page wide keeps all fourteen columns A:N on each printed page.
                    oWkST.PageSetup.FitToPagesWide = 1

                    ' The cursor and interactivity are restored before the keystrokes, so the
                    ' print command reaches an Excel that accepts input.
                    xlApp.Cursor = Excel.XlMousePointer.xlDefault

                    xlApp.Interactive = True

                    'FORZAR UNA IMPRESIÓN RAPIDA
                    xlApp.SendKeys("^p")
                    ' ^p sends Ctrl+P to Excel's active window. SendKeys queues the keystrokes and
                    ' returns without waiting for the print dialog.
                    xlApp.SendKeys("{NUMLOCK}")

                    ' Set again after the keystrokes, to the same values set just before them.
                    xlApp.Cursor = Excel.XlMousePointer.xlDefault

                    xlApp.Interactive = True

                Else
                    ' Reached when the type combo is empty. The date and year checks have already
                    ' passed.
                    MsgBox("Seleccionar tipo de reproceso.", vbInformation)
                End If
            Else
                ' Reached only when the start date is after the end date.
                MsgBox("Rango de fechas no válido.", vbInformation)
            End If
        Else
            ' Reached when none of the three year radio buttons is checked.
            MsgBox("Seleccionar año de la base de datos.", vbInformation)
        End If
    End Sub

End Class
