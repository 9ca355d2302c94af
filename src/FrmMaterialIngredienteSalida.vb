Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient

Partial Public Class FrmMaterialIngredienteSalida
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the report for the year chosen by the radio buttons. Each year branch repeats the
    ''' same steps but differs in connection string, query shape, column ordinals and which exit
    ''' types exist. A change to the layout or to the quantity rules has to be made in all three
    ''' branches to keep the reports consistent.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Row 9 is where the "TIPO SALIDA" and "FECHA" line is written. Every later row position
        ' in this method is counted from this start value.
        Dim Fila As Integer = 9
        ' ColorLetra is a palette index, not an RGB value, which is why every heading assigns it
        ' through Font.ColorIndex and never through Font.Color. The same variable colours the
        ' heading text in all three year branches, so changing it here recolours every heading in
        ' every report.
        Dim ColorLetra As Integer = 2
        ' The same header colour is used for every shaded heading cell and row in the sheet.
        Dim ColorEncabezado As Color = Color.FromArgb(0, 31, 78, 121)
        ' The check compares full DateTime values, time of day included, before anything is
        ' created. An invalid range, an empty output type and a missing year are each reported in
        ' that order, and no Excel instance is started for them.
        If (DTPFechaInicio.Value <= DTPFechaFin.Value) = True Then
            ' Only emptiness is tested here. A non-empty text that matches none of the option
            ' literals still enters a year branch, where no query section runs. Both tables stay
            ' empty, no data rows are written, and the signature label lands on row 14 - 1 + 4 =
            ' 17.
            If CmbTipoSalida.Text <> "" Then
                ' The year buttons are tested in the order 2023, 2022, 2021, and only the first
                ' one checked is used. Only this 2023 branch handles "SALIDA DE PULPA 100%". With
                ' 2022 or 2021 that choice matches no header option and no query section, so it
                ' gives the empty-table layout.
                If Rb2023.Checked = True Then
                    ' The yyyy-MM-dd strings drop the time of day. BETWEEN includes both ends, so
                    ' records dated on the start and end days are included.
                    FechaInicio = Format(DTPFechaInicio.Value, "yyyy-MM-dd")
                    ' FechaInicio and FechaFin are not declared in this method. Every query
                    ' section of the branch binds them as parameters, which is why both are set
                    ' here before Excel is started and before any section runs.
                    FechaFin = Format(DTPFechaFin.Value, "yyyy-MM-dd")

                    ' Each click starts a separate Excel process and leaves it open and visible
                    ' for the user. Nothing in this method closes it or releases its COM objects.
                    Dim xlApp As New Excel.Application()
                    ' Making Excel visible before any cell is written lets the user watch the
                    ' sheet fill in behind the wait cursor set below.
                    xlApp.Visible = True
                    xlApp.WindowState = Excel.XlWindowState.xlMinimized
                    ' The window ends maximized. Going through the minimized state first means the
                    ' window changes state whatever state Excel opened in.
                    xlApp.WindowState = Excel.XlWindowState.xlMaximized
                    ' The wait cursor and Interactive = False keep the user from clicking into the
                    ' sheet while it is being filled. Both are restored just before printing.
                    xlApp.Cursor = Excel.XlMousePointer.xlWait
                    xlApp.Interactive = False
                    ' Workbooks.Add creates a new book with Excel's default sheets. Worksheets.Add
                    ' then inserts one more sheet before the active one and makes it active.
                    ' xlhoja refers to that inserted sheet, so the report sits on the first tab
                    ' and the default sheets stay empty after it.
                    Dim xlBook As Excel.Workbook
                    Dim xlhoja As Excel.Worksheet

                    'Agregar libro
                    xlBook = xlApp.Workbooks.Add()

                    'Agregar Hoja Dentro de Libro
                    xlhoja = xlBook.Worksheets.Add()

                    ' Activating each window in turn leaves the last one in xlApp.Windows active.
                    ' In this new instance holding one new book, that is the report's window, the
                    ' one that later receives the keystrokes.
                    For Each xlWin As Excel.Window In xlApp.Windows
                        xlWin.Activate()
                    Next
                    'Encabezado Formato
                    If CmbTipoSalida.Text = "SALIDA DE DESECHO" Then
                        ' The combo text must match one of these literals exactly. Otherwise no
                        ' header is written and Salida keeps the text from the previous report in
                        ' this session.
                        Encabezado_SGCI_V2(xlhoja, "SALIDA DE DESECHO", 2, "INGREDIENTES Y MATERIALES UTILIZADOS SALIDA DE DESECHO", "-", "-", "-", "-", 1, 1, 65, 30)
                        Salida = "SALIDA DE DESECHO"

                    ElseIf CmbTipoSalida.Text = "SALIDA DE REPROCESO" Then
                        ' Each option passes its label both to Encabezado_SGCI_V2 and to Salida.
                        ' All the other arguments are the same for every option, so the options
                        ' differ only in their text.
                        Encabezado_SGCI_V2(xlhoja, "SALIDA DE REPROCESO", 2, "INGREDIENTES Y MATERIALES UTILIZADOS SALIDA DE REPROCESO", "-", "-", "-", "-", 1, 1, 65, 30)
                        Salida = "SALIDA DE REPROCESO"

                    ElseIf CmbTipoSalida.Text = "SALIDA DE PULPA 100%" Then
                        Encabezado_SGCI_V2(xlhoja, "SALIDA DE PULPA 100%", 2, "INGREDIENTES Y MATERIALES UTILIZADOS SALIDA DE PULPA 100%", "-", "-", "-", "-", 1, 1, 65, 30)
                        Salida = "SALIDA DE PULPA 100%"

                    ElseIf CmbTipoSalida.Text = "TODO" Then
                        Encabezado_SGCI_V2(xlhoja, "DESECHO - REPROCESO - PULPA", 2, "INGREDIENTES Y MATERIALES UTILIZADOS SALIDA DE DESECHO - REPROCESO - PULPA", "-", "-", "-", "-", 1, 1, 65, 30)
                        Salida = "DESECHO - REPROCESO - PULPA"

                    End If

                    ' Row 9 holds two labelled blocks. The exit type spans B:G and the date range
                    ' spans I:N, with column H left empty between them.
                    xlhoja.Cells.Item(Fila, 2) = "TIPO SALIDA:"
                    xlhoja.Cells.Item(Fila, 4) = Salida
                    ' D9:G9 is merged right after D9 gets its value, while E:G are still empty, so
                    ' Excel has no other value to discard. Every merge in this method follows this
                    ' pattern: each is done while only its top-left cell, or no cell at all, holds
                    ' a value.
                    xlhoja.Range(xlhoja.Cells(Fila, 4), xlhoja.Cells(Fila, 7)).Merge()
                    xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 7)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 7)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    ' Fill and font colour are set on B9 alone, before B9:C9 is merged further
                    ' down. The merged cell takes the formatting of B9, its top-left cell, so the
                    ' shading covers the whole merged label.
                    xlhoja.Cells.Item(Fila, 2).Interior.Color = ColorEncabezado
                    ' ColorIndex 2 is white in Excel's default palette, giving white text on the
                    ' dark header fill.
                    xlhoja.Cells.Item(Fila, 2).Font.ColorIndex = ColorLetra
                    ' A cell keeps its formatting when a value is written into it later, so this
                    ' bold on I9 still applies once "FECHA:" is written there. The same bold is
                    ' set again after the fill.
                    xlhoja.Cells.Item(Fila, 9).Font.Bold = True
                    xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 3)).Merge()

                    xlhoja.Cells.Item(Fila, 9) = "FECHA:"
                    ' The date text is built from the picker values converted with the current
                    ' culture, not from the yyyy-MM-dd strings sent to the queries, so its format
                    ' follows the machine's settings.
                    xlhoja.Cells.Item(Fila, 10) = DTPFechaInicio.Value & " al " & DTPFechaFin.Value
                    ' Merging J9:N9 turns the five cells into one wide cell, so the start and end
                    ' dates fit in a single merged area to the right of the label.
                    xlhoja.Range(xlhoja.Cells(Fila, 10), xlhoja.Cells(Fila, 14)).Merge()
                    ' Borders on I9:N9 outline the date block as a unit. Only I9 gets the dark
                    ' fill and white text, so the dates themselves show on the default background.
                    xlhoja.Range(xlhoja.Cells(Fila, 9), xlhoja.Cells(Fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 9), xlhoja.Cells(Fila, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    xlhoja.Cells.Item(Fila, 9).Interior.Color = ColorEncabezado
                    xlhoja.Cells.Item(Fila, 9).Font.ColorIndex = ColorLetra
                    xlhoja.Cells.Item(Fila, 9).Font.Bold = True

                    ' The title row is row 11, spanning A:N.
                    Fila = Fila + 2
                    ' A11 holds the title, and the merge across A:N makes it span both lists, so
                    ' it stays centred over the full report width whatever the two lists contain.
                    xlhoja.Cells.Item(Fila, 1) = "LISTADO DE INGREDIENTES Y MATERIALES"
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Merge()
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    ' Unlike row 9, where only the label cells are shaded, the fill and white text
                    ' here cover the whole A:N range.
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Interior.Color = ColorEncabezado
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Font.ColorIndex = ColorLetra
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Font.Bold = True

                    ' The column headers are on row 13. Ingredients use A:F with the name merged
                    ' across B:D. Materials use H:N with the name merged across I:L. Column G
                    ' stays empty between the two lists.
                    Fila = Fila + 2
                    ' These headings name the four columns the ingredient arrays fill later: code
                    ' and name from DataIngredientes, pounds and kilos from DataLOT.
                    xlhoja.Cells.Item(Fila, 1) = "CÓDIGO INTERNO"
                    xlhoja.Cells.Item(Fila, 2) = "INGREDIENTES"
                    xlhoja.Cells.Item(Fila, 5) = "LIBRAS"
                    xlhoja.Cells.Item(Fila, 6) = "KILOS"
                    ' B13:D13 is merged only after "INGREDIENTES" is written to B13. E and F lie
                    ' outside the merge, so the LIBRAS and KILOS headings keep cells of their own.
                    xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 4)).Merge()
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Interior.Color = ColorEncabezado
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Font.ColorIndex = ColorLetra
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Font.Bold = True

                    xlhoja.Cells.Item(Fila, 8) = "CÓDIGO INTERNO"
                    xlhoja.Cells.Item(Fila, 9) = "MATERIALES"
                    xlhoja.Cells.Item(Fila, 13) = "CANTIDAD"
                    xlhoja.Cells.Item(Fila, 14) = "UNIDAD"
                    ' Merging I13:L13 leaves J, K and L without cells of their own in the heading
                    ' row. Every material data row gets the same I:L merge, so the columns line up
                    ' under the heading.
                    xlhoja.Range(xlhoja.Cells(Fila, 9), xlhoja.Cells(Fila, 12)).Merge()
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Interior.Color = ColorEncabezado
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Font.ColorIndex = ColorLetra
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Font.Bold = True

                    ' The two tables hold one row per distinct item name. Amounts accumulate into
                    ' them across every exit row and every selected exit type.
                    Dim dtIngredientes As New DataTable
                    Dim dtMateriales As New DataTable
                    ' col is reused for every column. A fresh DataColumn is created, named, typed
                    ' and added to one table. A DataColumn can belong to only one table, so a new
                    ' one has to exist before each Add.
                    Dim col As DataColumn

                    'Creamos las columnas de los datos para Ingredientes
                    col = New DataColumn
                    ' With no DataType set, the column is String, so whatever value the formula
                    ' query returns as a code is stored in its string form.
                    col.ColumnName = "CodigoInternoIngrediente"
                    dtIngredientes.Columns.Add(col)

                    col = New DataColumn
                    col = New DataColumn
                    col.ColumnName = "NombreIngrediente"
                    dtIngredientes.Columns.Add(col)

                    col = New DataColumn
                    col = New DataColumn
                    ' The Decimal type lets Field(Of Decimal) read back the running totals below.
                    ' The code and name columns default to String.
                    col.DataType = System.Type.GetType("System.Decimal")
                    col.ColumnName = "Libras"
                    dtIngredientes.Columns.Add(col)

                    col = New DataColumn
                    col.DataType = System.Type.GetType("System.Decimal")
                    ' Kilos is Decimal like Libras, so the merge loops can read both running
                    ' totals back the same way with Field(Of Decimal).
                    col.ColumnName = "Kilos"
                    dtIngredientes.Columns.Add(col)

                    'Creamos las columnas de los datos para los Materiales
                    col = New DataColumn
                    ' The material code column is untyped like the ingredient code, so codes are
                    ' held as strings until they are copied into the write-out array.
                    col.ColumnName = "CodigoInternoMaterial"
                    dtMateriales.Columns.Add(col)

                    col = New DataColumn
                    col = New DataColumn
                    col.ColumnName = "NombreMaterial"
                    dtMateriales.Columns.Add(col)

                    col = New DataColumn
                    col = New DataColumn
                    col.DataType = System.Type.GetType("System.Decimal")
                    ' CantidadMaterial is Decimal, so the merge loops can read the running amount
                    ' back with Field(Of Decimal) before adding the next quantity to it.
                    col.ColumnName = "CantidadMaterial"
                    dtMateriales.Columns.Add(col)

                    col = New DataColumn
                    ' The lookups below spell this column "UnidadMaterial". They still find it
                    ' because DataTable column lookups ignore case when there is no exact match.
                    ' Adding a second column whose name differs from this one only in case would
                    ' make those lookups ambiguous.
                    col.ColumnName = "unidadMaterial"
                    dtMateriales.Columns.Add(col)

                    col = New DataColumn

                    ' One SqlConnection object serves the main query of every section. Each
                    ' section opens it, reads its exit rows and closes it, so the sections run
                    ' strictly one after another on the same object.
                    Dim ConexionLectura As New SqlConnection()
                    ' All 2023 queries, including the nested lookups, use this same connection
                    ' string.
                    ConexionLectura.ConnectionString = conection

                    If CmbTipoSalida.Text = "SALIDA DE DESECHO" Or CmbTipoSalida.Text = "TODO" Then
                        ' The connection is opened inside the section test, so it is opened only
                        ' for the sections that actually run.
                        ConexionLectura.Open()
                        ' The text after "--" is an SQL comment that runs to the end of the
                        ' string, so no origin filter applies here. Rows of every origin come
                        ' back, and the PT / PRODUCCION branch below decides where materials are
                        ' read from. Anything appended to this string after the "--" would also be
                        ' commented out.
                        Dim Consultalectura As New SqlCommand(" select * from SalidaPTDesecho SD   inner join Detalle_SalidaPTDesecho DSD ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho   inner join Piezas_Desecho PD on PD.Id_Desecho=DSD.Id_PiezasDesecho   inner join Envazado_Lotes EL on pd.id_envasado = el.Id_Envasado   inner join Detalle_PresentacionesProduccion DPP  on DPP.Id_DetallePresentacionProduccion = EL.Id_PresentacionProduccion   WHERE SD.Fecha between @FechaInicio and @FechaFin --and OrigenDesecho = 'PT' ", ConexionLectura)
                        ' The dates are bound as parameters rather than pasted into the SQL text.
                        ' AddWithValue infers a string parameter from the yyyy-MM-dd text, and SQL
                        ' Server converts it when comparing it with SD.Fecha.
                        Consultalectura.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                        Consultalectura.Parameters.AddWithValue("@FechaFin", FechaFin)
                        ' ExecuteReader streams the exit rows. Each row is processed completely,
                        ' through the presentation lookup, the ingredients and then the materials,
                        ' before the next row is read.
                        Dim drLectura As SqlDataReader = Consultalectura.ExecuteReader
                        While drLectura.Read()
                            ' Every field is read by ordinal from a SELECT * over five joined
                            ' tables, so each index depends on the column order of all of them.
                            ' Adding, removing or reordering a column in any joined table shifts
                            ' these positions without raising an error.
                            Presentacion = drLectura.Item(8)
                            ' Pieces drive the material quantities and pounds drive the ingredient
                            ' quantities, so these two columns feed separate halves of the report.
                            PiezasMuestras = drLectura.Item(10)
                            LibrasMuestras = drLectura.Item(11)
                            IdFormula = drLectura.Item(88)
                            ' Id_PresentacionPiezas keys the packaging-lot query in the PT branch.
                            ' In this year's database, materials are tied to that id rather than
                            ' to Id_PresentacionProduccion.
                            Id_PresentacionPiezas = drLectura.Item(82)
                            ' This value is compared exactly with "PT" and "PRODUCCION" further
                            ' down, so a value with different case or padding matches neither
                            ' branch.
                            OrigenDesecho = drLectura.Item(19)
                            ' Position 24 is the desecho's own product, the one the PRODUCCION
                            ' branch below looks up.
                            Id_producto = drLectura.Item(24)

                            ' A new connection is opened because ConexionLectura still has
                            ' drLectura open. A SqlConnection without multiple active result sets
                            ' can serve only one open reader at a time.
                            Dim ConexionLecturaPR As New SqlConnection()
                            ConexionLecturaPR.ConnectionString = conection
                            ConexionLecturaPR.Open()
                            ' The catalog is matched on codigo_Presentacion using the presentation
                            ' text read from the exit row. The two must hold identical text for
                            ' the lookup to find a row.
                            Dim ConsultalecturaPR As New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion =  @Presentacion ", ConexionLecturaPR)
                            ' If(Presentacion, "") substitutes an empty string only when the
                            ' variable is Nothing. A parameter whose value is Nothing is not sent
                            ' to the server, and the query would then fail for a missing parameter
                            ' instead of simply matching no rows.
                            ConsultalecturaPR.Parameters.AddWithValue("@Presentacion", If(Presentacion, ""))
                            Dim drPR As SqlDataReader = ConsultalecturaPR.ExecuteReader
                            While drPR.Read()
                                ' When the presentation catalog has a matching row, it replaces
                                ' the formula taken from the exit row. If it has several, the last
                                ' one read wins. If it has none, IdFormula keeps the value read
                                ' from the exit row.
                                IdFormula = drPR.Item(8)
                                ' Of the sections in this branch, only pulpa multiplies by
                                ' CantidadMaterial. The desecho and reproceso formulas count
                                ' non-film materials at one per piece.
                                CantidadMaterial = drPR.Item(5)
                            End While
                            ' Closing this connection also ends drPR. The values the lookup
                            ' assigned stay in the shared variables for the rest of this exit row.
                            ConexionLecturaPR.Close()

                            ' The ingredient step must come after the presentation lookup, because
                            ' IdFormula is final only once the catalog has had the chance to
                            ' replace it. Swapping the two steps would compute ingredients from
                            ' the exit row's own formula.
                            Dim ConexionLecturaIng As New SqlConnection()
                            ConexionLecturaIng.ConnectionString = conection
                            ConexionLecturaIng.Open()
                            ' One row comes back per ingredient line of the formula. Each line
                            ' adds its share of this exit row's weight to the totals.
                            Dim ConsultalecturaIng As New SqlCommand(" select * from Catalogo_Formulas CF  inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula  inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto  where CF.Id_Formula = @IdFormula ", ConexionLecturaIng)
                            ' This parameter uses the same If(…, "") guard as the presentation
                            ' parameter, for the same reason.
                            ConsultalecturaIng.Parameters.AddWithValue("@IdFormula", If(IdFormula, ""))
                            Dim drIng As SqlDataReader = ConsultalecturaIng.ExecuteReader
                            While drIng.Read()
                                ' Code at 21, name at 15 and amount at 12 are positions in the
                                ' formula join. All three year branches read these same positions,
                                ' so any schema change to these tables has to be checked against
                                ' every branch.
                                CodigoInternoIngrediente = drIng.Item(21)
                                NombreIngrediente = drIng.Item(15)
                                CantidadIngrediente = drIng.Item(12)

                                ' CantidadIngrediente is treated as a percentage of the batch
                                ' weight. For example, 12.5 with LibrasMuestras = 40 gives 0.125 *
                                ' 40 = 5 lb.
                                IngredienteNecesarioLB = (CDbl(CantidadIngrediente) / 100) * LibrasMuestras
                                ' 2.20462 is pounds per kilogram. For example, 5 lb / 2.20462 ≈
                                ' 2.2680 kg.
                                IngredienteNecesarioKG = (CDbl(IngredienteNecesarioLB) / 2.20462)

                                Dim ingreso As Boolean
                                ' Ingredients are merged by name, not by code. A later row with
                                ' the same name but a different code is added into the first row
                                ' and keeps the first code. The flag is rewritten on every pass
                                ' and the loop exits on a match, so it ends True only when a row
                                ' with this name exists.
                                For Each dr As DataRow In dtIngredientes.Rows
                                    ' The search walks every row already in the table. Each
                                    ' ingredient line therefore costs one pass over the distinct
                                    ' names collected so far, across all sections that have run.
                                    If dr("NombreIngrediente").ToString = NombreIngrediente Then

                                        ' The new amount is added to the stored total in place, so
                                        ' one row keeps accumulating across exit rows, sections
                                        ' and formulas until the report is written.
                                        dr.SetField("Libras", dr.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                        dr.SetField("Kilos", dr.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                        ingreso = True

                                        Exit For
                                    Else
                                        ingreso = False
                                    End If
                                Next

                                ' The flag is declared without an initializer inside the loop, so
                                ' Visual Basic keeps its value from the previous pass. It is still
                                ' False on the very first pass, which is the only time the table
                                ' is empty and the For Each runs zero times.
                                If ingreso = False Then
                                    Dim drNew As DataRow
                                    ' NewRow returns a row shaped like this table but detached
                                    ' from it. The row joins the table, and becomes visible to
                                    ' later name searches, only once Rows.Add runs.
                                    drNew = dtIngredientes.NewRow
                                    drNew("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                    drNew("NombreIngrediente") = NombreIngrediente
                                    drNew("Libras") = IngredienteNecesarioLB
                                    drNew("Kilos") = IngredienteNecesarioKG
                                    dtIngredientes.Rows.Add(drNew)
                                End If


                            End While
                            ' After this Close only the outer connection is open, until the
                            ' materials step opens its own lookup connection.
                            ConexionLecturaIng.Close()

                            Dim ConexionLecturaMal As New SqlConnection()
                            ConexionLecturaMal.ConnectionString = conection
                            ' This connection is opened before the origin is tested. It is
                            ' therefore open even for rows that take the separate PRODUCCION
                            ' connection or match neither literal, and it is closed after the
                            ' origin branch in every case.
                            ConexionLecturaMal.Open()
                            ' The origin picks the material source. "PT" reads the packaging lots
                            ' tied to Id_PresentacionPiezas. "PRODUCCION" reads the product
                            ' catalog entry for Id_producto. Any other value adds no materials for
                            ' this row, though ingredients were already added above.
                            If OrigenDesecho = "PT" Then
                                ' Only products in the 'M. Envasado' category are counted as
                                ' materials. Other products attached to the lot are skipped.
                                Dim ConsultalecturaMal As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM   inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", ConexionLecturaMal)
                                ' Materials here are keyed by Id_PresentacionPiezas from the exit
                                ' row, with the same Nothing guard as the other parameters.
                                ConsultalecturaMal.Parameters.AddWithValue("@Id_PresentacionPiezas", If(Id_PresentacionPiezas, ""))
                                ' Each lot row is one material attached to the presentation, and
                                ' the loop adds one quantity per row. A material listed twice for
                                ' the same id is therefore counted twice.
                                Dim DrLM As SqlDataReader = ConsultalecturaMal.ExecuteReader
                                While DrLM.Read()

                                    ' These positions are ordinals in the three-table join. A
                                    ' schema change in Lotificacion_Materiales, Catalogo_Productos
                                    ' or Catalogo_UnidadMedida moves them.
                                    CodigoInternoMaterial = DrLM.Item(16)
                                    ' The name comes from position 10 of the lot join. The film
                                    ' test and the merge by name both work from this one value.
                                    NombreMaterial = DrLM.Item(10)
                                    ' Only the first four characters are compared, so any name
                                    ' starting with "Film" takes the film formula. Left returns
                                    ' the whole string when it is shorter than four characters.
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = DrLM.Item(20)

                                    If CompararMaterial = "Film" Then

                                        ' In this branch Presentacion is the raw value from the
                                        ' exit row, so the "2 ONZAS" test depends on that column
                                        ' holding exactly this text.
                                        If Presentacion = "2 ONZAS" Then
                                            ' Film is worked out from the piece count. For 120
                                            ' pieces of "2 ONZAS", 120 * 0.93 / 18 = 6.2. For any
                                            ' other presentation, 120 * 0.93 / 12 = 9.3. CInt
                                            ' rounds PiezasMuestras to a whole number first,
                                            ' halves to even, so 10.5 pieces counts as 10.
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                        Else
                                            ' Any other presentation text takes the divisor 12.
                                            ' Each piece then adds 0.0775 of film, against about
                                            ' 0.0517 per piece with the divisor 18.
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                        End If
                                    Else
                                        ' Every other packaging material counts one unit per
                                        ' piece, so 120 pieces add 120. This path uses
                                        ' PiezasMuestras unrounded.
                                        MaterialNecesario = PiezasMuestras * 1
                                    End If

                                    ' ingresoMat works like the ingredient flag: it ends True only
                                    ' when the loop finds a row with this material name.
                                    Dim ingresoMat As Boolean
                                    For Each dr As DataRow In dtMateriales.Rows
                                        ' Materials are merged by name in the same way as
                                        ' ingredients. The code and unit of the first row with a
                                        ' given name are kept.
                                        If dr("NombreMaterial").ToString = NombreMaterial Then

                                            ' The material total grows in place just as the
                                            ' ingredient totals do, so every source of the same
                                            ' material name adds into one amount.
                                            dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            ingresoMat = True

                                            Exit For
                                        Else
                                            ingresoMat = False
                                        End If
                                    Next

                                    If ingresoMat = False Then
                                        Dim drNew As DataRow
                                        drNew = dtMateriales.NewRow
                                        drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                        drNew("NombreMaterial") = NombreMaterial
                                        drNew("CantidadMaterial") = MaterialNecesario
                                        drNew("UnidadMaterial") = UnidadMaterial
                                        dtMateriales.Rows.Add(drNew)


                                    End If

                                End While
                                ' Closing here also ends DrLM. The same connection receives a
                                ' second Close after the origin branch.
                                ConexionLecturaMal.Close()

                            ElseIf OrigenDesecho = "PRODUCCION" Then

                                ' A second lookup connection opens here while ConexionLecturaMal,
                                ' opened before the origin test, stays open and idle. This path
                                ' therefore holds three connections at once: the outer one,
                                ' ConexionLecturaMal and this one.
                                Dim ConexionLecturaMalProd As New SqlConnection()
                                ConexionLecturaMalProd.ConnectionString = conection
                                ConexionLecturaMalProd.Open()
                                ' This reads a single catalog product by id, limited to 'M.
                                ' Envasado'. At most one material is added per exit row on this
                                ' path.
                                Dim ConsultalecturaMalProd As New SqlCommand(" SELECT * FROM Catalogo_Productos CP   INNER JOIN Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where  CP.id_producto = @Id_producto and CP.Calidad_Producto = 'M. Envasado' ", ConexionLecturaMalProd)
                                ' Id_producto comes from position 24 of the exit row and is read
                                ' fresh for every row in this section.
                                ConsultalecturaMalProd.Parameters.AddWithValue("@Id_producto", If(Id_producto, ""))
                                Dim DrLMP As SqlDataReader = ConsultalecturaMalProd.ExecuteReader
                                While DrLMP.Read()

                                    ' The positions here belong to the two-table catalog join and
                                    ' differ from the lot query above, so they cannot be copied
                                    ' between the two paths.
                                    CodigoInternoMaterial = DrLMP.Item(7)
                                    ' Name at 1, code at 7 and unit at 11 are positions in the
                                    ' product-and-unit join. The same positions are read wherever
                                    ' this join is used in the 2023 and 2022 branches.
                                    NombreMaterial = DrLMP.Item(1)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = DrLMP.Item(11)

                                    If CompararMaterial = "Film" Then

                                        If Presentacion = "2 ONZAS" Then
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                        Else
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                        End If
                                    Else
                                        ' Non-film materials on this path count one unit per
                                        ' piece, as on the lot path. For example, 40 pieces add
                                        ' 40.
                                        MaterialNecesario = PiezasMuestras * 1
                                    End If

                                    Dim ingresoMatProd As Boolean
                                    For Each dr As DataRow In dtMateriales.Rows
                                        If dr("NombreMaterial").ToString = NombreMaterial Then

                                            dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            ingresoMatProd = True

                                            Exit For
                                        Else
                                            ingresoMatProd = False
                                        End If
                                    Next

                                    If ingresoMatProd = False Then
                                        Dim drNew As DataRow
                                        drNew = dtMateriales.NewRow
                                        drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                        drNew("NombreMaterial") = NombreMaterial
                                        drNew("CantidadMaterial") = MaterialNecesario
                                        drNew("UnidadMaterial") = UnidadMaterial
                                        dtMateriales.Rows.Add(drNew)


                                    End If

                                End While
                                ' This closes the product connection. ConexionLecturaMal is closed
                                ' right after it, outside the origin branch.
                                ConexionLecturaMalProd.Close()
                            End If
                            ' SqlConnection.Close on a connection that is already closed does
                            ' nothing, so the PT path, which closed this connection inside its
                            ' branch, is unaffected by this second call.
                            ConexionLecturaMal.Close()


                        End While
                        ' The connection must be closed before the next section calls Open again,
                        ' because Open on an already open connection throws. Closing it also ends
                        ' drLectura.
                        ConexionLectura.Close()
                    End If
                    If CmbTipoSalida.Text = "SALIDA DE REPROCESO" Or CmbTipoSalida.Text = "TODO" Then
                        ConexionLectura.Open()
                        ' The "--" comments out the origin filter here as well. The Envazado_Lotes
                        ' row joined is the one of the reprocess's own presentation, so each
                        ' Reproceso row is read and counted once.
                        Dim Consultalectura As New SqlCommand(" select * from SalidaPTReproceso SR   inner join Detalle_SalidaPTReproceso DSR ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso   inner join Reproceso R ON R.Id_Reproceso=DSR.Id_PiezasReproceso   inner join detalle_presentacionesproduccion DPP on R.Id_PresentacionProduccion =DPP.Id_DetallePresentacionProduccion   inner join Envazado_Lotes EL on EL.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion and EL.Presentacion = R.Presentacion   WHERE SR.Fecha between @FechaInicio and @FechaFin --and OrigenReproceso = 'PT' ", ConexionLectura)
                        Consultalectura.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                        Consultalectura.Parameters.AddWithValue("@FechaFin", FechaFin)
                        Dim drLectura As SqlDataReader = Consultalectura.ExecuteReader
                        ' Each reprocess row goes through the same three lookups as a desecho row:
                        ' presentation catalog, formula ingredients, then materials by origin.
                        While drLectura.Read()

                            ' Positions 8, 10 and 11 give presentation, pieces and pounds here,
                            ' just as in the desecho query.
                            Presentacion = drLectura.Item(8)
                            PiezasMuestras = drLectura.Item(10)
                            LibrasMuestras = drLectura.Item(11)
                            ' These positions differ from the desecho section because this query
                            ' joins different tables in a different order. The indexes cannot be
                            ' copied between sections.
                            IdFormula = drLectura.Item(33)
                            ' The pieces id used for the lot query sits at 125 in this wide join,
                            ' far from position 82 in the desecho query.
                            Id_PresentacionPiezas = drLectura.Item(125)
                            ' OrigenReproceso is the variable the material branch of this section
                            ' tests. OrigenDesecho is not consulted here.
                            OrigenReproceso = drLectura.Item(19)
                            ' In this section Id_producto is read from every exit row, so the
                            ' PRODUCCION path below always uses the current row's product.
                            Id_producto = drLectura.Item(21)

                            Dim ConexionLecturaPR As New SqlConnection()
                            ConexionLecturaPR.ConnectionString = conection
                            ConexionLecturaPR.Open()
                            ' This is the same catalog lookup as in the desecho section. When it
                            ' finds a row, it overrides the formula read from the exit row.
                            Dim ConsultalecturaPR As New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion =  @Presentacion ", ConexionLecturaPR)
                            ConsultalecturaPR.Parameters.AddWithValue("@Presentacion", If(Presentacion, ""))
                            Dim drPR As SqlDataReader = ConsultalecturaPR.ExecuteReader
                            While drPR.Read()
                                IdFormula = drPR.Item(8)
                                CantidadMaterial = drPR.Item(5)
                            End While
                            ConexionLecturaPR.Close()


                            ' The formula settled above drives this ingredient query, and the
                            ' amounts use LibrasMuestras from the current reprocess row.
                            Dim ConexionLecturaIng As New SqlConnection()
                            ConexionLecturaIng.ConnectionString = conection
                            ConexionLecturaIng.Open()
                            Dim ConsultalecturaIng As New SqlCommand(" select * from Catalogo_Formulas CF  inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula  inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto  where CF.Id_Formula = @IdFormula ", ConexionLecturaIng)
                            ConsultalecturaIng.Parameters.AddWithValue("@IdFormula", If(IdFormula, ""))
                            Dim drIng As SqlDataReader = ConsultalecturaIng.ExecuteReader
                            While drIng.Read()
                                CodigoInternoIngrediente = drIng.Item(21)
                                NombreIngrediente = drIng.Item(15)
                                CantidadIngrediente = drIng.Item(12)


                                IngredienteNecesarioLB = (CDbl(CantidadIngrediente) / 100) * LibrasMuestras
                                IngredienteNecesarioKG = (CDbl(IngredienteNecesarioLB) / 2.20462)

                                Dim ingreso As Boolean
                                For Each dr As DataRow In dtIngredientes.Rows
                                    If dr("NombreIngrediente").ToString = NombreIngrediente Then

                                        dr.SetField("Libras", dr.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                        dr.SetField("Kilos", dr.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                        ingreso = True
                                        Exit For
                                    Else
                                        ingreso = False
                                    End If
                                Next

                                If ingreso = False Then
                                    Dim drNew As DataRow
                                    drNew = dtIngredientes.NewRow
                                    drNew("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                    drNew("NombreIngrediente") = NombreIngrediente
                                    drNew("Libras") = IngredienteNecesarioLB
                                    drNew("Kilos") = IngredienteNecesarioKG
                                    dtIngredientes.Rows.Add(drNew)
                                End If


                            End While
                            ConexionLecturaIng.Close()

                            Dim ConexionLecturaMal As New SqlConnection()
                            ConexionLecturaMal.ConnectionString = conection
                            ' As in desecho, this lookup connection is opened for every exit row
                            ' before the origin is known.
                            ConexionLecturaMal.Open()
                            ' The reproceso origin is compared with the same two literals as
                            ' desecho.
                            If OrigenReproceso = "PT" Then
                                Dim ConsultalecturaMal As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM   inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", ConexionLecturaMal)
                                ' The reprocess row's own pieces id, read from position 125,
                                ' selects the lot materials.
                                ConsultalecturaMal.Parameters.AddWithValue("@Id_PresentacionPiezas", If(Id_PresentacionPiezas, ""))
                                Dim DrLM As SqlDataReader = ConsultalecturaMal.ExecuteReader
                                While DrLM.Read()

                                    ' The lot query text matches the desecho section, so its
                                    ' positions 16, 10 and 20 are the same there too.
                                    CodigoInternoMaterial = DrLM.Item(16)
                                    NombreMaterial = DrLM.Item(10)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = DrLM.Item(20)

                                    If CompararMaterial = "Film" Then

                                        If Presentacion = "2 ONZAS" Then
                                            ' Film amounts here use the reprocess row's piece
                                            ' count with the same divisors, 18 and 12.
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                        Else
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                        End If
                                    Else
                                        MaterialNecesario = PiezasMuestras * 1
                                    End If

                                    Dim ingresoMat As Boolean
                                    For Each dr As DataRow In dtMateriales.Rows
                                        If dr("NombreMaterial").ToString = NombreMaterial Then

                                            dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            ingresoMat = True

                                            Exit For
                                        Else
                                            ingresoMat = False
                                        End If
                                    Next

                                    If ingresoMat = False Then
                                        Dim drNew As DataRow
                                        drNew = dtMateriales.NewRow
                                        drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                        drNew("NombreMaterial") = NombreMaterial
                                        drNew("CantidadMaterial") = MaterialNecesario
                                        drNew("UnidadMaterial") = UnidadMaterial
                                        dtMateriales.Rows.Add(drNew)


                                    End If

                                End While
                                ConexionLecturaMal.Close()

                            ElseIf OrigenReproceso = "PRODUCCION" Then
                                Dim ConexionLecturaMalProd As New SqlConnection()
                                ConexionLecturaMalProd.ConnectionString = conection
                                ConexionLecturaMalProd.Open()
                                Dim ConsultalecturaMalProd As New SqlCommand(" SELECT * FROM Catalogo_Productos CP   INNER JOIN Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where  CP.id_producto = @Id_producto and CP.Calidad_Producto = 'M. Envasado' ", ConexionLecturaMalProd)
                                ConsultalecturaMalProd.Parameters.AddWithValue("@Id_producto", If(Id_producto, ""))
                                Dim DrLMP As SqlDataReader = ConsultalecturaMalProd.ExecuteReader
                                While DrLMP.Read()

                                    CodigoInternoMaterial = DrLMP.Item(7)
                                    NombreMaterial = DrLMP.Item(1)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = DrLMP.Item(11)

                                    If CompararMaterial = "Film" Then

                                        If Presentacion = "2 ONZAS" Then
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                        Else
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                        End If
                                    Else
                                        MaterialNecesario = PiezasMuestras * 1
                                    End If

                                    Dim ingresoMatProd As Boolean
                                    For Each dr As DataRow In dtMateriales.Rows
                                        If dr("NombreMaterial").ToString = NombreMaterial Then

                                            dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            ingresoMatProd = True

                                            Exit For
                                        Else
                                            ingresoMatProd = False
                                        End If
                                    Next

                                    If ingresoMatProd = False Then
                                        Dim drNew As DataRow
                                        drNew = dtMateriales.NewRow
                                        drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                        drNew("NombreMaterial") = NombreMaterial
                                        drNew("CantidadMaterial") = MaterialNecesario
                                        drNew("UnidadMaterial") = UnidadMaterial
                                        dtMateriales.Rows.Add(drNew)

                                    End If

                                End While
                                ConexionLecturaMalProd.Close()
                            End If
                            ' As in desecho, this second Close has no effect after the PT path
                            ' already closed the connection inside its branch.
                            ConexionLecturaMal.Close()


                        End While
                        ' Closing here lets the pulpa section call Open on the same object next.
                        ConexionLectura.Close()
                    End If
                    If CmbTipoSalida.Text = "SALIDA DE PULPA 100%" Or CmbTipoSalida.Text = "TODO" Then
                        ConexionLectura.Open()
                        ' Pulpa rows are not joined to the lot tables. The formula and the
                        ' per-piece material factor come only from the presentation catalog lookup
                        ' below.
                        Dim Consultalectura As New SqlCommand(" select * from SalidaPTPulpa SP  inner join Detalle_SalidaPTPulpa DSP ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa  inner join Reproceso_Pulpa RP ON RP.Id_PulpaReproceso=DSP.Id_PulpaReproceso  WHERE SP.Fecha between @FechaInicio and @FechaFin ", ConexionLectura)
                        ' Pulpa exit rows are filtered on SP.Fecha with the same bound date
                        ' strings.
                        Consultalectura.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                        Consultalectura.Parameters.AddWithValue("@FechaFin", FechaFin)
                        Dim drLectura As SqlDataReader = Consultalectura.ExecuteReader
                        ' Each pulpa row goes through the presentation lookup, the ingredients and
                        ' the catalog product, with no origin test in between.
                        While drLectura.Read()

                            ' Positions 8, 10 and 11 hold presentation, pieces and pounds here as
                            ' in the other sections. Id_producto sits at 20 because this join has
                            ' a different shape.
                            Presentacion = drLectura.Item(8)
                            PiezasMuestras = drLectura.Item(10)
                            LibrasMuestras = drLectura.Item(11)
                            Id_producto = drLectura.Item(20)

                            Dim ConexionLecturaPR As New SqlConnection()
                            ConexionLecturaPR.ConnectionString = conection
                            ConexionLecturaPR.Open()
                            Dim ConsultalecturaPR As New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion =  @Presentacion ", ConexionLecturaPR)
                            ConsultalecturaPR.Parameters.AddWithValue("@Presentacion", If(Presentacion, ""))
                            Dim drPR As SqlDataReader = ConsultalecturaPR.ExecuteReader
                            While drPR.Read()
                                ' In this section IdFormula and CantidadMaterial are set only
                                ' here. When no catalog row matches, both keep whatever the
                                ' previous exit row left in them.
                                IdFormula = drPR.Item(8)
                                CantidadMaterial = drPR.Item(5)
                            End While
                            ConexionLecturaPR.Close()


                            Dim ConexionLecturaIng As New SqlConnection()
                            ConexionLecturaIng.ConnectionString = conection
                            ConexionLecturaIng.Open()
                            ' The ingredients come from the formula taken from the presentation
                            ' catalog, not from any column of the pulpa row.
                            Dim ConsultalecturaIng As New SqlCommand(" select * from Catalogo_Formulas CF  inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula  inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto  where CF.Id_Formula = @IdFormula ", ConexionLecturaIng)
                            ConsultalecturaIng.Parameters.AddWithValue("@IdFormula", If(IdFormula, ""))
                            Dim drIng As SqlDataReader = ConsultalecturaIng.ExecuteReader
                            ' The ingredient loop is the same as in the other sections, with this
                            ' pulpa row's pounds as the base weight.
                            While drIng.Read()
                                CodigoInternoIngrediente = drIng.Item(21)
                                NombreIngrediente = drIng.Item(15)
                                CantidadIngrediente = drIng.Item(12)

                                ' For example, a pulpa row of 200 lb with an ingredient at 3 adds
                                ' 0.03 * 200 = 6 lb, which is about 2.7216 kg after the division
                                ' below.
                                IngredienteNecesarioLB = (CDbl(CantidadIngrediente) / 100) * LibrasMuestras
                                IngredienteNecesarioKG = (CDbl(IngredienteNecesarioLB) / 2.20462)

                                Dim ingreso As Boolean
                                For Each dr As DataRow In dtIngredientes.Rows
                                    If dr("NombreIngrediente").ToString = NombreIngrediente Then

                                        dr.SetField("Libras", dr.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                        dr.SetField("Kilos", dr.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                        ingreso = True
                                        Exit For
                                    Else
                                        ingreso = False
                                    End If
                                Next

                                If ingreso = False Then
                                    Dim drNew As DataRow
                                    drNew = dtIngredientes.NewRow
                                    drNew("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                    drNew("NombreIngrediente") = NombreIngrediente
                                    drNew("Libras") = IngredienteNecesarioLB
                                    drNew("Kilos") = IngredienteNecesarioKG
                                    dtIngredientes.Rows.Add(drNew)

                                End If


                            End While
                            ConexionLecturaIng.Close()


                            ' Pulpa does not branch on origin. Materials always come from the
                            ' catalog entry of Id_producto, limited to the 'M. Envasado' category.
                            Dim ConexionLecturaMalProd As New SqlConnection()
                            ConexionLecturaMalProd.ConnectionString = conection
                            ConexionLecturaMalProd.Open()
                            ' The product lookup keys on Id_producto from position 20 of the pulpa
                            ' row and keeps only 'M. Envasado' products. A product of any other
                            ' category adds no material for this row.
                            Dim ConsultalecturaMalProd As New SqlCommand(" SELECT * FROM Catalogo_Productos CP   INNER JOIN Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where  CP.id_producto = @Id_producto and CP.Calidad_Producto = 'M. Envasado' ", ConexionLecturaMalProd)
                            ConsultalecturaMalProd.Parameters.AddWithValue("@Id_producto", If(Id_producto, ""))
                            Dim DrLMP As SqlDataReader = ConsultalecturaMalProd.ExecuteReader
                            While DrLMP.Read()

                                ' Positions 7, 1 and 11 are the same as on the 2023 PRODUCCION
                                ' path, because the query text is identical.
                                CodigoInternoMaterial = DrLMP.Item(7)
                                NombreMaterial = DrLMP.Item(1)
                                CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                UnidadMaterial = DrLMP.Item(11)

                                ' The film rule is the same as in the other sections. Only the
                                ' non-film branch differs.
                                If CompararMaterial = "Film" Then

                                    If Presentacion = "2 ONZAS" Then
                                        MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                    Else
                                        MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                    End If
                                Else
                                    ' Unlike the desecho and reproceso sections, non-film
                                    ' materials are scaled by the catalog factor. For example, 50
                                    ' pieces with CantidadMaterial = 2 gives 100.
                                    MaterialNecesario = PiezasMuestras * CantidadMaterial
                                End If

                                Dim ingresoMatProd As Boolean
                                For Each dr As DataRow In dtMateriales.Rows
                                    If dr("NombreMaterial").ToString = NombreMaterial Then

                                        ' Pulpa quantities add into the same material rows as
                                        ' desecho and reproceso quantities whenever the names
                                        ' match exactly.
                                        dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                        ingresoMatProd = True

                                        Exit For
                                    Else
                                        ingresoMatProd = False
                                    End If
                                Next

                                If ingresoMatProd = False Then
                                    Dim drNew As DataRow = dtMateriales.NewRow
                                    drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                    drNew("NombreMaterial") = NombreMaterial
                                    drNew("CantidadMaterial") = MaterialNecesario
                                    drNew("UnidadMaterial") = UnidadMaterial
                                    dtMateriales.Rows.Add(drNew)

                                End If

                            End While
                            ' This section opens its product connection directly, outside any
                            ' origin branch, and closes that same connection here.
                            ConexionLecturaMalProd.Close()

                        End While
                        ' After this Close no section reopens ConexionLectura. The rest of the
                        ' branch works only on the two in-memory tables and the sheet.
                        ConexionLectura.Close()
                    End If

                    'ORDENAR LOS DATOS PARA PODER IMPRIMIRLOS
                    'PARA INGREDIENTES
                    dtIngredientes.DefaultView.Sort = "NombreIngrediente ASC"
                    ' Setting Sort only orders the view. ToTable copies the rows in that order
                    ' into a new table, which is needed because Rows(i) below follows table order,
                    ' not view order.
                    dtIngredientes = dtIngredientes.DefaultView.ToTable

                    ' This is the upper bound, not the count. VB array declarations take upper
                    ' bounds, so 10 ingredients give RowsIngredientes = 9 and arrays of 10 rows.
                    Dim RowsIngredientes As Integer = dtIngredientes.Rows.Count - 1
                    ' With no ingredients the upper bound is -1, which Visual Basic accepts as an
                    ' array with zero rows. The loops below then run zero times, and the guarded
                    ' range write further down is skipped.
                    Dim DataIngredientes(RowsIngredientes, 1) As String
                    ' Data starts at row 14, the column-header row plus one: 9 + 2 + 2 + 1. Moving
                    ' any heading row means changing this 14 and the three other places in the
                    ' branch that reset Fila to 14.
                    Fila = 14
                    ' This first pass fills the code and name array and formats each data row. The
                    ' actual values reach Excel later in one bulk write.
                    For Fila2 = 0 To RowsIngredientes
                        ' The String array receives the table's values. The codes were already
                        ' stored as strings in the table.
                        DataIngredientes(Fila2, 0) = dtIngredientes.Rows(Fila2)("CodigoInternoIngrediente")
                        DataIngredientes(Fila2, 1) = dtIngredientes.Rows(Fila2)("NombreIngrediente")

                        ' Each data row gets the same B:D merge and borders as the header row, so
                        ' names line up under "INGREDIENTES".
                        xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 4)).Merge()
                        ' Borders and centring cover A:F on each data row, matching the heading
                        ' row above.
                        xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Cells.HorizontalAlignment = Excel.Constants.xlCenter

                        ' Fila advances one row per ingredient, so after the loop it points just
                        ' below the last ingredient. It is reset to 14 before the bulk write.
                        Fila += 1
                    Next

                    ' A separate Double array carries pounds and kilos, so Excel receives numbers
                    ' for columns E and F rather than values copied through the code-and-name
                    ' array.
                    Dim DataLOT(RowsIngredientes, 1) As Double

                    For Fila2 = 0 To RowsIngredientes
                        ' Values are rounded to four decimals, halves to even, before they are
                        ' written. For example, 2.26796 becomes 2.2680. The totals in the tables
                        ' stay unrounded.
                        DataLOT(Fila2, 0) = Math.Round(dtIngredientes.Rows(Fila2)("Libras"), 4)
                        ' Kilos are rounded separately from pounds, so a rounded kilo value need
                        ' not equal the rounded pound value divided by 2.20462.
                        DataLOT(Fila2, 1) = Math.Round(dtIngredientes.Rows(Fila2)("Kilos"), 4)
                    Next
                    ' The reset is needed because the formatting loop left Fila past the last row,
                    ' and the range addresses below are built from it.
                    Fila = 14
                    ' The target range must have the same shape as the array. 10 ingredients write
                    ' A14:B23 from a 10 x 2 array. Column B is the left cell of the B:D merge, so
                    ' the name shows across all three columns. Writing the whole array in one
                    ' assignment needs a single call into Excel instead of one per cell.
                    If RowsIngredientes >= 0 Then
                        xlhoja.Range("A" & Fila & ":" & "B" & Fila + RowsIngredientes).Value() = DataIngredientes
                        ' Pounds go to E and kilos to F, matching the "LIBRAS" and "KILOS" headers set
                        ' in columns 5 and 6.
                        xlhoja.Range("E" & Fila & ":" & "F" & Fila + RowsIngredientes).Value() = DataLOT
                    End If
                    ' Only the two code columns, A for ingredients and H for materials, are
                    ' widened. The other columns keep Excel's default width.
                    xlhoja.Columns.Range("A:A").ColumnWidth = 16.14
                    ' H gets the same width as A, so the two code columns match across the two
                    ' lists.
                    xlhoja.Columns.Range("H:H").ColumnWidth = 16.14
                    'PARA LOS MATERIALES

                    dtMateriales.DefaultView.Sort = "NombreMaterial ASC"
                    ' The same ToTable step is needed for materials, for the same reason as with
                    ' ingredients.
                    dtMateriales = dtMateriales.DefaultView.ToTable

                    ' Materials get their own upper bound, independent of the ingredient count.
                    ' The two lists are written side by side from the same starting row.
                    Dim RowsMateriales As Integer = dtMateriales.Rows.Count - 1
                    Dim DataMateriales(RowsMateriales, 1) As String
                    ' Both lists start on row 14, so ingredient number n and material number n
                    ' share a sheet row.
                    Fila = 14
                    For Fila3 = 0 To RowsMateriales
                        DataMateriales(Fila3, 0) = dtMateriales.Rows(Fila3)("CodigoInternoMaterial")
                        DataMateriales(Fila3, 1) = dtMateriales.Rows(Fila3)("NombreMaterial")

                        ' Material names sit in I, the left cell of the I:L merge, under
                        ' "MATERIALES". Borders cover H:N to match the header row.
                        xlhoja.Range(xlhoja.Cells(Fila, 9), xlhoja.Cells(Fila, 12)).Merge()
                        xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter

                        Fila += 1
                    Next

                    ' The extra dimension of size one makes this a one-column two-dimensional
                    ' array, which is the shape Range.Value takes for a single column.
                    Dim DataLOTMat(RowsMateriales, 0) As Double

                    For Fila3 = 0 To RowsMateriales
                        DataLOTMat(Fila3, 0) = Math.Round(dtMateriales.Rows(Fila3)("CantidadMaterial"), 4)
                    Next

                    ' Units get their own single-column array because column N holds unit names
                    ' while column M holds the numeric amounts.
                    Dim DataUnMat(RowsMateriales, 0) As String
                    For Fila3 = 0 To RowsMateriales
                        ' The column was created as "unidadMaterial". DataColumnCollection looks
                        ' names up without regard to case when there is no exact match, so
                        ' "UnidadMaterial" resolves to it.
                        DataUnMat(Fila3, 0) = dtMateriales.Rows(Fila3)("UnidadMaterial")

                    Next

                    ' As in the ingredient block, Fila is reset here because the formatting loop
                    ' moved it.
                    Fila = 14
                    ' Codes go to H and names to I. Amounts go to M and units to N, each from its
                    ' own single-column array.
                    If RowsMateriales >= 0 Then
                        xlhoja.Range("H" & Fila & ":" & "I" & Fila + RowsMateriales).Value() = DataMateriales
                        ' M and N are written as separate single-column ranges because their
                        ' arrays hold different element types, Double for amounts and String for
                        ' units.
                        xlhoja.Range("M" & Fila & ":" & "M" & Fila + RowsMateriales).Value() = DataLOTMat
                        xlhoja.Range("N" & Fila & ":" & "N" & Fila + RowsMateriales).Value() = DataUnMat
                    End If

                    ' The signature line is placed three rows below the longer list. For example,
                    ' with 10 ingredients and 6 materials, RowsIngredientes = 9 and Fila = 14 + 9
                    ' + 4 = 27. The last data row is 23, rows 24 to 26 stay empty, and the line is
                    ' drawn on row 26 over K:N. When both lists have the same length, the Else
                    ' branch gives the same row.
                    If RowsIngredientes > RowsMateriales Then
                        ' Fila holds 14 here from the reset above. The offset lands below the
                        ' lists only if nothing moves Fila in between.
                        Fila = Fila + RowsIngredientes + 4
                        xlhoja.Cells(Fila, 11) = "Verificó"
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).Font.Bold = True
                        ' The bottom border of the row above, across K:N, forms the line that sits
                        ' over the "Verificó" label.
                        xlhoja.Range(xlhoja.Cells(Fila - 1, 11), xlhoja.Cells(Fila - 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        ' The label cell K is merged across K:N after its text is written, while
                        ' L:N are still empty.
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).Merge()
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Else
                        ' This branch also covers two empty tables. With both upper bounds at -1,
                        ' Fila = 14 - 1 + 4 = 17, so the line is drawn on row 16 and the label
                        ' sits on row 17.
                        Fila = Fila + RowsMateriales + 4
                        xlhoja.Cells(Fila, 11) = "Verificó"
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).Font.Bold = True
                        xlhoja.Range(xlhoja.Cells(Fila - 1, 11), xlhoja.Cells(Fila - 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).Merge()
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    End If
                    ' Landscape orientation gives the fourteen report columns, A through N, more
                    ' width on each page.
                    xlhoja.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
                    ' Margins are set in points, so centimetres are converted first: 0.64 cm is
                    ' about 18.1 points, 1.4 cm about 39.7 and 1.5 cm about 42.5. TopMargin is not
                    ' set here.
                    xlhoja.PageSetup.LeftMargin = xlApp.CentimetersToPoints(0.64)
                    xlhoja.PageSetup.RightMargin = xlApp.CentimetersToPoints(1.4)
                    xlhoja.PageSetup.BottomMargin = xlApp.CentimetersToPoints(1.5)
                    ' Zoom must be False for Excel to honour the FitToPages settings.
                    ' FitToPagesTall = False lets the sheet run to as many pages as it needs while
                    ' FitToPagesWide = 1 keeps it one page wide.
                    xlhoja.PageSetup.Zoom = False
                    xlhoja.PageSetup.FitToPagesTall = False
                    xlhoja.PageSetup.FitToPagesWide = 1
                    ' The default cursor is restored before the print shortcut, so the wait cursor
                    ' is gone while the print dialog is up.
                    xlApp.Cursor = Excel.XlMousePointer.xlDefault
                    ' Interactive is turned back on before the print shortcut is sent. With it
                    ' off, Excel ignores keyboard input and the print dialog could not be used.
                    xlApp.Interactive = True
                    ' SendKeys delivers Ctrl+P to Excel's active window, which is why that window
                    ' was activated earlier. The keystrokes are sent after all writing and
                    ' formatting is done.
                    xlApp.SendKeys("^p")
                    ' {NUMLOCK} is queued right after the print shortcut and toggles the
                    ' keyboard's Num Lock state.
                    xlApp.SendKeys("{NUMLOCK}")
                    ' Cursor and Interactive are set again to the same values they already hold.
                    xlApp.Cursor = Excel.XlMousePointer.xlDefault
                    xlApp.Interactive = True

                ElseIf Rb2022.Checked = True Then
                    ' The 2022 branch keeps the same sheet layout but reads from conection2022,
                    ' with its own queries and column ordinals.
                    FechaInicio = Format(DTPFechaInicio.Value, "yyyy-MM-dd")
                    FechaFin = Format(DTPFechaFin.Value, "yyyy-MM-dd")


                    ' The Excel setup is the same as in the 2023 branch: a new visible instance, a
                    ' new book and an inserted sheet that receives the report.
                    Dim xlApp As New Excel.Application()
                    xlApp.Visible = True
                    xlApp.WindowState = Excel.XlWindowState.xlMinimized
                    xlApp.WindowState = Excel.XlWindowState.xlMaximized
                    xlApp.Cursor = Excel.XlMousePointer.xlWait
                    xlApp.Interactive = False
                    Dim xlBook As Excel.Workbook
                    Dim xlhoja As Excel.Worksheet

                    'Agregar libro
                    xlBook = xlApp.Workbooks.Add()

                    'Agregar Hoja Dentro de Libro
                    xlhoja = xlBook.Worksheets.Add()

                    For Each xlWin As Excel.Window In xlApp.Windows
                        xlWin.Activate()
                    Next

                    'Encabezado Formato
                    If CmbTipoSalida.Text = "SALIDA DE DESECHO" Then
                        Encabezado_SGCI_V2(xlhoja, "SALIDA DE DESECHO", 2, "INGREDIENTES Y MATERIALES UTILIZADOS SALIDA DE DESECHO", "-", "-", "-", "-", 1, 1, 65, 30)
                        Salida = "SALIDA DE DESECHO"

                    ElseIf CmbTipoSalida.Text = "SALIDA DE REPROCESO" Then
                        Encabezado_SGCI_V2(xlhoja, "SALIDA DE REPROCESO", 2, "INGREDIENTES Y MATERIALES UTILIZADOS SALIDA DE REPROCESO", "-", "-", "-", "-", 1, 1, 65, 30)
                        Salida = "SALIDA DE REPROCESO"

                    ElseIf CmbTipoSalida.Text = "TODO" Then
                        Encabezado_SGCI_V2(xlhoja, "DESECHO - REPROCESO", 2, "INGREDIENTES Y MATERIALES UTILIZADOS SALIDA DE DESECHO - REPROCESO", "-", "-", "-", "-", 1, 1, 65, 30)
                        Salida = "DESECHO - REPROCESO"

                    End If

                    ' Fila still holds its starting 9 here, because only the branch that runs
                    ' changes it.
                    xlhoja.Cells.Item(Fila, 2) = "TIPO SALIDA:"
                    xlhoja.Cells.Item(Fila, 4) = Salida
                    xlhoja.Range(xlhoja.Cells(Fila, 4), xlhoja.Cells(Fila, 7)).Merge()
                    xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 7)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 7)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    xlhoja.Cells.Item(Fila, 2).Interior.Color = ColorEncabezado
                    xlhoja.Cells.Item(Fila, 2).Font.ColorIndex = ColorLetra
                    xlhoja.Cells.Item(Fila, 9).Font.Bold = True
                    xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 3)).Merge()

                    xlhoja.Cells.Item(Fila, 9) = "FECHA:"
                    xlhoja.Cells.Item(Fila, 10) = DTPFechaInicio.Value & " al " & DTPFechaFin.Value
                    xlhoja.Range(xlhoja.Cells(Fila, 10), xlhoja.Cells(Fila, 14)).Merge()
                    xlhoja.Range(xlhoja.Cells(Fila, 9), xlhoja.Cells(Fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 9), xlhoja.Cells(Fila, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    xlhoja.Cells.Item(Fila, 9).Interior.Color = ColorEncabezado
                    xlhoja.Cells.Item(Fila, 9).Font.ColorIndex = ColorLetra
                    xlhoja.Cells.Item(Fila, 9).Font.Bold = True

                    Fila = Fila + 2
                    xlhoja.Cells.Item(Fila, 1) = "LISTADO DE INGREDIENTES Y MATERIALES"
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Merge()
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Interior.Color = ColorEncabezado
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Font.ColorIndex = ColorLetra
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Font.Bold = True

                    Fila = Fila + 2
                    xlhoja.Cells.Item(Fila, 1) = "CÓDIGO INTERNO"
                    xlhoja.Cells.Item(Fila, 2) = "INGREDIENTES"
                    xlhoja.Cells.Item(Fila, 5) = "LIBRAS"
                    xlhoja.Cells.Item(Fila, 6) = "KILOS"
                    xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 4)).Merge()
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Interior.Color = ColorEncabezado
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Font.ColorIndex = ColorLetra
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Font.Bold = True

                    xlhoja.Cells.Item(Fila, 8) = "CÓDIGO INTERNO"
                    xlhoja.Cells.Item(Fila, 9) = "MATERIALES"
                    xlhoja.Cells.Item(Fila, 13) = "CANTIDAD"
                    xlhoja.Cells.Item(Fila, 14) = "UNIDAD"
                    xlhoja.Range(xlhoja.Cells(Fila, 9), xlhoja.Cells(Fila, 12)).Merge()
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Interior.Color = ColorEncabezado
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Font.ColorIndex = ColorLetra
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Font.Bold = True

                    ' The tables get the same columns and types as in 2023, so the write-out code
                    ' at the end of this branch works unchanged.
                    Dim dtIngredientes As New DataTable
                    Dim dtMateriales As New DataTable
                    Dim col As DataColumn

                    'Creamos las columnas de los datos para Ingredientes
                    col = New DataColumn
                    col.ColumnName = "CodigoInternoIngrediente"
                    dtIngredientes.Columns.Add(col)

                    col = New DataColumn
                    col = New DataColumn
                    col.ColumnName = "NombreIngrediente"
                    dtIngredientes.Columns.Add(col)

                    col = New DataColumn
                    col = New DataColumn
                    col.DataType = System.Type.GetType("System.Decimal")
                    col.ColumnName = "Libras"
                    dtIngredientes.Columns.Add(col)

                    col = New DataColumn
                    col.DataType = System.Type.GetType("System.Decimal")
                    col.ColumnName = "Kilos"
                    dtIngredientes.Columns.Add(col)

                    'Creamos las columnas de los datos para los Materiales
                    col = New DataColumn
                    col.ColumnName = "CodigoInternoMaterial"
                    dtMateriales.Columns.Add(col)

                    col = New DataColumn
                    col = New DataColumn
                    col.ColumnName = "NombreMaterial"
                    dtMateriales.Columns.Add(col)

                    col = New DataColumn
                    col = New DataColumn
                    col.DataType = System.Type.GetType("System.Decimal")
                    col.ColumnName = "CantidadMaterial"
                    dtMateriales.Columns.Add(col)

                    col = New DataColumn
                    col.ColumnName = "unidadMaterial"
                    dtMateriales.Columns.Add(col)

                    col = New DataColumn

                    Dim ConexionLectura As New SqlConnection()
                    ' All queries in this branch, including the nested lookups, use
                    ' conection2022.
                    ConexionLectura.ConnectionString = conection2022

                    ' In this year the desecho date filter is on PD.Fecha. The 2023
                    ' SalidaPTDesecho tables are not part of this join.
                    If CmbTipoSalida.Text = "SALIDA DE DESECHO" Or CmbTipoSalida.Text = "TODO" Then
                        ConexionLectura.Open()
                        ' Here the origin filter is active, so only 'PT' desecho rows are read.
                        ' The join starts from Envazado_Lotes and matches on
                        ' Id_PresentacionProduccion, so each desecho row appears once per lot row
                        ' of its presentation.
                        Dim Consultalectura As New SqlCommand(" select * from Envazado_Lotes EL  inner join Piezas_Desecho PD on EL.Id_PresentacionProduccion=PD.Id_PresentacionProduccion  inner join Detalle_PresentacionesProduccion DPP on PD.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion  where PD.Fecha between @FechaInicio and @FechaFin and OrigenDesecho = 'PT' ", ConexionLectura)
                        Consultalectura.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                        Consultalectura.Parameters.AddWithValue("@FechaFin", FechaFin)
                        Dim drLectura As SqlDataReader = Consultalectura.ExecuteReader
                        ' Each row is processed completely, formula, presentation text,
                        ' ingredients, then materials, before the next row is read. The shared
                        ' variables are not cleared between rows, so any value not reassigned for
                        ' a row keeps the previous row's value.
                        While drLectura.Read()
                            ' The ordinals follow the Envazado_Lotes, Piezas_Desecho,
                            ' Detalle_PresentacionesProduccion column order in this year's schema.
                            PiezasMuestras = drLectura.Item(59)
                            ' Pieces at 59 and pounds at 60 feed materials and ingredients, as in
                            ' 2023.
                            LibrasMuestras = drLectura.Item(60)
                            ' Here the row gives a presentation code rather than text. The
                            ' readable Presentacion used by the film test is looked up from this
                            ' code further down.
                            codigopresentacion = drLectura.Item(58)
                            ' IdFormula at 71 is the formula used unless the "NA" case below
                            ' replaces it from the catalog.
                            IdFormula = drLectura.Item(71)
                            ' Id_PresentacionProduccion at 69 keys the lot materials in this year.
                            Id_PresentacionProduccion = drLectura.Item(69)
                            OrigenDesecho = drLectura.Item(61)

                            ' When the product column is null, Id_producto is left unchanged
                            ' rather than set.
                            If IsDBNull(drLectura.Item(65)) = False Then
                                Id_producto = drLectura.Item(65)
                            End If

                            ' For the "NA" presentation code, the formula comes from the catalog
                            ' entry whose code is "NA".
                            If codigopresentacion = "NA" Then
                                ' The NA lookup opens its own connection, separate from the outer
                                ' one that still has drLectura open.
                                Dim ConexionLecturaPR As New SqlConnection()
                                ConexionLecturaPR.ConnectionString = conection2022
                                ConexionLecturaPR.Open()
                                Dim ConsultalecturaPR As New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion =  @Presentacion ", ConexionLecturaPR)
                                ' No Nothing guard is used on this parameter because this block
                                ' runs only when codigopresentacion equals "NA".
                                ConsultalecturaPR.Parameters.AddWithValue("@Presentacion", codigopresentacion)
                                Dim drPR As SqlDataReader = ConsultalecturaPR.ExecuteReader
                                While drPR.Read()
                                    ' If the "NA" code has several catalog entries, the last row
                                    ' read sets IdFormula.
                                    IdFormula = drPR.Item(8)
                                    CantidadMaterial = drPR.Item(5)

                                End While
                                ConexionLecturaPR.Close()
                            End If

                            ' This text lookup runs for every exit row, NA or not, once the
                            ' formula is settled.
                            Dim ConexionLecturaPRes As New SqlConnection()
                            ConexionLecturaPRes.ConnectionString = conection2022
                            ConexionLecturaPRes.Open()
                            ' This turns the presentation code into readable text from the catalog
                            ' and its unit of measure.
                            Dim ConsultalecturaPres As New SqlCommand(" select * from Catalogo_Presentaciones CP  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where CP.Codigo_Presentacion = @codigopresentacion ", ConexionLecturaPRes)
                            ConsultalecturaPres.Parameters.AddWithValue("@codigopresentacion", If(codigopresentacion, ""))
                            Dim drPRes As SqlDataReader = ConsultalecturaPres.ExecuteReader
                            While drPRes.Read()
                                ' Presentacion is built as column 5, a space, then column 15. The
                                ' "2 ONZAS" test below only matches when these two parts join to
                                ' exactly that text. When no row is found, the previous text is
                                ' kept.
                                Presentacion = drPRes.Item(5) & " " & drPRes.Item(15)
                            End While
                            ConexionLecturaPRes.Close()

                            ' Ingredients follow the formula settled above and use this row's
                            ' pounds.
                            Dim ConexionLecturaIng As New SqlConnection()
                            ConexionLecturaIng.ConnectionString = conection2022
                            ConexionLecturaIng.Open()
                            Dim ConsultalecturaIng As New SqlCommand(" select * from Catalogo_Formulas CF  inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula  inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto  where CF.Id_Formula = @IdFormula ", ConexionLecturaIng)
                            ConsultalecturaIng.Parameters.AddWithValue("@IdFormula", If(IdFormula, ""))
                            Dim drIng As SqlDataReader = ConsultalecturaIng.ExecuteReader
                            While drIng.Read()
                                CodigoInternoIngrediente = drIng.Item(21)
                                NombreIngrediente = drIng.Item(15)
                                CantidadIngrediente = drIng.Item(12)

                                ' The ingredient rule is the same as in 2023: the formula's
                                ' percentage times the pounds, then pounds converted to kilos.
                                IngredienteNecesarioLB = (CDbl(CantidadIngrediente) / 100) * LibrasMuestras
                                IngredienteNecesarioKG = (CDbl(IngredienteNecesarioLB) / 2.20462)

                                Dim ingreso As Boolean
                                For Each dr As DataRow In dtIngredientes.Rows
                                    If dr("NombreIngrediente").ToString = NombreIngrediente Then

                                        dr.SetField("Libras", dr.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                        dr.SetField("Kilos", dr.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                        ingreso = True

                                        Exit For
                                    Else
                                        ingreso = False
                                    End If
                                Next

                                If ingreso = False Then
                                    Dim drNew As DataRow
                                    drNew = dtIngredientes.NewRow
                                    drNew("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                    drNew("NombreIngrediente") = NombreIngrediente
                                    drNew("Libras") = IngredienteNecesarioLB
                                    drNew("Kilos") = IngredienteNecesarioKG
                                    dtIngredientes.Rows.Add(drNew)
                                End If


                            End While
                            ConexionLecturaIng.Close()

                            Dim ConexionLecturaMal As New SqlConnection()
                            ConexionLecturaMal.ConnectionString = conection2022
                            ConexionLecturaMal.Open()
                            ' PT rows read the lot materials keyed by Id_PresentacionProduccion.
                            If OrigenDesecho = "PT" Then
                                ' In this year's database, materials are keyed by
                                ' Id_PresentacionProduccion rather than by a pieces id.
                                Dim ConsultalecturaMal As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM   inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", ConexionLecturaMal)
                                ConsultalecturaMal.Parameters.AddWithValue("@Id_PresentacionProduccion", If(Id_PresentacionProduccion, ""))
                                Dim DrLM As SqlDataReader = ConsultalecturaMal.ExecuteReader
                                While DrLM.Read()

                                    ' The positions here are one higher than in the 2023 lot
                                    ' query, 17/11/21 against 16/10/20, because the table shapes
                                    ' differ. They are not interchangeable.
                                    CodigoInternoMaterial = DrLM.Item(17)
                                    NombreMaterial = DrLM.Item(11)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = DrLM.Item(21)
                                    ' The film rule and its divisors are the same as in 2023, but
                                    ' Presentacion now comes from the catalog text built above
                                    ' rather than from the exit row.
                                    If CompararMaterial = "Film" Then

                                        If Presentacion = "2 ONZAS" Then
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                        Else
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                        End If
                                    Else
                                        MaterialNecesario = PiezasMuestras * 1
                                    End If
                                    Dim ingresoMat As Boolean
                                    For Each dr As DataRow In dtMateriales.Rows
                                        If dr("NombreMaterial").ToString = NombreMaterial Then

                                            dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            ingresoMat = True

                                            Exit For
                                        Else
                                            ingresoMat = False
                                        End If
                                    Next

                                    If ingresoMat = False Then
                                        Dim drNew As DataRow
                                        drNew = dtMateriales.NewRow
                                        drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                        drNew("NombreMaterial") = NombreMaterial
                                        drNew("CantidadMaterial") = MaterialNecesario
                                        drNew("UnidadMaterial") = UnidadMaterial
                                        dtMateriales.Rows.Add(drNew)


                                    End If

                                End While
                                ConexionLecturaMal.Close()

                            ElseIf OrigenDesecho = "PRODUCCION" Then
                                ' Under PRODUCCION, an "NA" presentation reads the product itself
                                ' from the catalog. Any other presentation reads the packaging
                                ' lots as the PT path does.
                                If codigopresentacion = "NA" Then
                                    ' Unlike the lot query, this one has no Calidad_Producto
                                    ' filter, so the product is listed whatever its category. It
                                    ' reuses ConexionLecturaMal, which was opened above and has no
                                    ' other reader open.
                                    Dim ConsultalecturaMalProd As New SqlCommand(" SELECT * FROM Catalogo_Productos CP   inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where CP.Id_Producto = @Id_producto ", ConexionLecturaMal)
                                    ' Because a null product column leaves Id_producto unchanged,
                                    ' this lookup can use the product id of an earlier row.
                                    ConsultalecturaMalProd.Parameters.AddWithValue("@Id_producto", If(Id_producto, ""))
                                    Dim DrLMP As SqlDataReader = ConsultalecturaMalProd.ExecuteReader
                                    While DrLMP.Read()

                                        CodigoInternoMaterial = DrLMP.Item(7)
                                        NombreMaterial = DrLMP.Item(1)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = DrLMP.Item(11)
                                        If CompararMaterial = "Film" Then

                                            If Presentacion = "2 ONZAS" Then
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                            Else
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                            End If
                                        Else
                                            MaterialNecesario = PiezasMuestras * 1
                                        End If

                                        Dim ingresoMatProd As Boolean
                                        For Each dr As DataRow In dtMateriales.Rows
                                            If dr("NombreMaterial").ToString = NombreMaterial Then

                                                dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                ingresoMatProd = True

                                                Exit For
                                            Else
                                                ingresoMatProd = False
                                            End If
                                        Next

                                        If ingresoMatProd = False Then
                                            Dim drNew As DataRow
                                            drNew = dtMateriales.NewRow
                                            drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                            drNew("NombreMaterial") = NombreMaterial
                                            drNew("CantidadMaterial") = MaterialNecesario
                                            drNew("UnidadMaterial") = UnidadMaterial
                                            dtMateriales.Rows.Add(drNew)


                                        End If

                                    End While
                                    ' This path closes the shared lookup connection inside its own
                                    ' branch, as the PT path does.
                                    ConexionLecturaMal.Close()
                                Else
                                    ' This query is the same as the PT path and gives the same
                                    ' result for this exit row.
                                    Dim ConsultalecturaMalProd As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM   inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", ConexionLecturaMal)
                                    ConsultalecturaMalProd.Parameters.AddWithValue("@Id_PresentacionProduccion", If(Id_PresentacionProduccion, ""))
                                    Dim DrLMP As SqlDataReader = ConsultalecturaMalProd.ExecuteReader
                                    While DrLMP.Read()

                                        ' Positions 17, 11 and 21 are the same as on the PT path,
                                        ' because the query text is identical.
                                        CodigoInternoMaterial = DrLMP.Item(17)
                                        NombreMaterial = DrLMP.Item(11)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = DrLMP.Item(21)

                                        If CompararMaterial = "Film" Then

                                            If Presentacion = "2 ONZAS" Then
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                            Else
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                            End If
                                        Else
                                            MaterialNecesario = PiezasMuestras * 1
                                        End If
                                        Dim ingresoMatProd As Boolean
                                        For Each dr As DataRow In dtMateriales.Rows
                                            If dr("NombreMaterial").ToString = NombreMaterial Then

                                                dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                ingresoMatProd = True

                                                Exit For
                                            Else
                                                ingresoMatProd = False
                                            End If
                                        Next

                                        If ingresoMatProd = False Then
                                            Dim drNew As DataRow
                                            drNew = dtMateriales.NewRow
                                            drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                            drNew("NombreMaterial") = NombreMaterial
                                            drNew("CantidadMaterial") = MaterialNecesario
                                            drNew("UnidadMaterial") = UnidadMaterial
                                            dtMateriales.Rows.Add(drNew)

                                        End If

                                    End While
                                    ConexionLecturaMal.Close()
                                End If

                            End If


                        End While
                        ' Closing the outer connection here lets the reproceso section open it
                        ' again.
                        ConexionLectura.Close()
                    End If
                    ' Reproceso in this year also starts from Envazado_Lotes and filters on the
                    ' reprocess date, R.Fecha.
                    If CmbTipoSalida.Text = "SALIDA DE REPROCESO" Or CmbTipoSalida.Text = "TODO" Then
                        ConexionLectura.Open()
                        ' Only 'PT' reprocess rows are read, and rows of type 'REPROCESO 2' are
                        ' excluded.
                        Dim Consultalectura As New SqlCommand(" SELECT * FROM Envazado_Lotes EL  inner join Reproceso R on EL.Id_PresentacionProduccion=R.Id_PresentacionProduccion  inner join Detalle_PresentacionesProduccion DPP on R.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion  where R.Fecha between @FechaInicio and @FechaFin and OrigenReproceso = 'PT' AND R.Tipo_Reproceso <> 'REPROCESO 2' ", ConexionLectura)
                        Consultalectura.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                        Consultalectura.Parameters.AddWithValue("@FechaFin", FechaFin)
                        Dim drLectura As SqlDataReader = Consultalectura.ExecuteReader
                        ' Reprocess rows go through the same steps in the same order as desecho
                        ' rows: formula, presentation text, ingredients, materials.
                        While drLectura.Read()

                            ' In this query pieces are at 62 and pounds at 59. This order differs
                            ' from the desecho query at 59 and 60, so the two sections cannot
                            ' share index constants.
                            PiezasMuestras = drLectura.Item(62)
                            LibrasMuestras = drLectura.Item(59)
                            ' The presentation code is at 58 here, as in desecho, so the catalog
                            ' lookups below behave the same way.
                            codigopresentacion = drLectura.Item(58)
                            IdFormula = drLectura.Item(75)
                            ' Id_PresentacionProduccion is taken from position 23 in this join,
                            ' not 69 as in desecho.
                            Id_PresentacionProduccion = drLectura.Item(23)
                            OrigenReproceso = drLectura.Item(61)
                            ' Id_producto is assigned here without a null check, unlike the
                            ' desecho section.
                            Id_producto = drLectura.Item(63)

                            ' As in desecho, the "NA" code takes the formula of its catalog entry.
                            If codigopresentacion = "NA" Then
                                Dim ConexionLecturaPR As New SqlConnection()
                                ConexionLecturaPR.ConnectionString = conection2022
                                ConexionLecturaPR.Open()
                                Dim ConsultalecturaPR As New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion =  @Presentacion ", ConexionLecturaPR)
                                ConsultalecturaPR.Parameters.AddWithValue("@Presentacion", codigopresentacion)
                                Dim drPR As SqlDataReader = ConsultalecturaPR.ExecuteReader
                                While drPR.Read()
                                    IdFormula = drPR.Item(8)
                                    CantidadMaterial = drPR.Item(5)
                                End While
                                ConexionLecturaPR.Close()
                            End If

                            ' The readable presentation text is rebuilt for each reprocess row,
                            ' just as for desecho rows.
                            Dim ConexionLecturaPRes As New SqlConnection()
                            ConexionLecturaPRes.ConnectionString = conection2022
                            ConexionLecturaPRes.Open()
                            Dim ConsultalecturaPres As New SqlCommand(" select * from Catalogo_Presentaciones CP  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where CP.Codigo_Presentacion = @codigopresentacion ", ConexionLecturaPRes)
                            ConsultalecturaPres.Parameters.AddWithValue("@codigopresentacion", If(codigopresentacion, ""))
                            Dim drPRes As SqlDataReader = ConsultalecturaPres.ExecuteReader
                            While drPRes.Read()
                                ' This rebuilds the presentation text that the "2 ONZAS" film test
                                ' depends on.
                                Presentacion = drPRes.Item(5) & " " & drPRes.Item(15)
                            End While
                            ConexionLecturaPRes.Close()

                            Dim ConexionLecturaIng As New SqlConnection()
                            ConexionLecturaIng.ConnectionString = conection2022
                            ConexionLecturaIng.Open()
                            Dim ConsultalecturaIng As New SqlCommand(" select * from Catalogo_Formulas CF  inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula  inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto  where CF.Id_Formula = @IdFormula ", ConexionLecturaIng)
                            ConsultalecturaIng.Parameters.AddWithValue("@IdFormula", If(IdFormula, ""))
                            Dim drIng As SqlDataReader = ConsultalecturaIng.ExecuteReader
                            While drIng.Read()
                                CodigoInternoIngrediente = drIng.Item(21)
                                NombreIngrediente = drIng.Item(15)
                                CantidadIngrediente = drIng.Item(12)

                                ' Every ingredient amount in this section scales with the pounds
                                ' read at position 59.
                                IngredienteNecesarioLB = (CDbl(CantidadIngrediente) / 100) * LibrasMuestras
                                IngredienteNecesarioKG = (CDbl(IngredienteNecesarioLB) / 2.20462)

                                Dim ingreso As Boolean
                                For Each dr As DataRow In dtIngredientes.Rows
                                    If dr("NombreIngrediente").ToString = NombreIngrediente Then

                                        dr.SetField("Libras", dr.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                        dr.SetField("Kilos", dr.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                        ingreso = True
                                        Exit For
                                    Else
                                        ingreso = False
                                    End If
                                Next

                                If ingreso = False Then
                                    Dim drNew As DataRow
                                    drNew = dtIngredientes.NewRow
                                    drNew("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                    drNew("NombreIngrediente") = NombreIngrediente
                                    drNew("Libras") = IngredienteNecesarioLB
                                    drNew("Kilos") = IngredienteNecesarioKG
                                    dtIngredientes.Rows.Add(drNew)
                                End If


                            End While
                            ConexionLecturaIng.Close()

                            Dim ConexionLecturaMal As New SqlConnection()
                            ConexionLecturaMal.ConnectionString = conection2022
                            ConexionLecturaMal.Open()
                            ' The materials logic is the same as the desecho section of this year,
                            ' keyed by Id_PresentacionProduccion.
                            If OrigenReproceso = "PT" Then
                                Dim ConsultalecturaMal As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM   inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", ConexionLecturaMal)
                                ConsultalecturaMal.Parameters.AddWithValue("@Id_PresentacionProduccion", If(Id_PresentacionProduccion, ""))
                                Dim DrLM As SqlDataReader = ConsultalecturaMal.ExecuteReader
                                While DrLM.Read()

                                    CodigoInternoMaterial = DrLM.Item(17)
                                    NombreMaterial = DrLM.Item(11)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = DrLM.Item(21)

                                    If CompararMaterial = "Film" Then

                                        If Presentacion = "2 ONZAS" Then
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                        Else
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                        End If
                                    Else
                                        MaterialNecesario = PiezasMuestras * 1
                                    End If

                                    Dim ingresoMat As Boolean
                                    For Each dr As DataRow In dtMateriales.Rows
                                        If dr("NombreMaterial").ToString = NombreMaterial Then

                                            dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            ingresoMat = True

                                            Exit For
                                        Else
                                            ingresoMat = False
                                        End If
                                    Next

                                    If ingresoMat = False Then
                                        Dim drNew As DataRow
                                        drNew = dtMateriales.NewRow
                                        drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                        drNew("NombreMaterial") = NombreMaterial
                                        drNew("CantidadMaterial") = MaterialNecesario
                                        drNew("UnidadMaterial") = UnidadMaterial
                                        dtMateriales.Rows.Add(drNew)


                                    End If

                                End While
                                ConexionLecturaMal.Close()

                            ElseIf OrigenReproceso = "PRODUCCION" Then
                                If codigopresentacion = "NA" Then
                                    ' With no category filter, the product row itself is counted
                                    ' as a material.
                                    Dim ConsultalecturaMalProd As New SqlCommand(" SELECT * FROM Catalogo_Productos CP   inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where CP.Id_Producto = @Id_producto ", ConexionLecturaMal)
                                    ConsultalecturaMalProd.Parameters.AddWithValue("@Id_producto", If(Id_producto, ""))
                                    Dim DrLMP As SqlDataReader = ConsultalecturaMalProd.ExecuteReader
                                    While DrLMP.Read()

                                        CodigoInternoMaterial = DrLMP.Item(7)
                                        NombreMaterial = DrLMP.Item(1)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = DrLMP.Item(11)
                                        If CompararMaterial = "Film" Then

                                            If Presentacion = "2 ONZAS" Then
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                            Else
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                            End If
                                        Else
                                            MaterialNecesario = PiezasMuestras * 1
                                        End If

                                        Dim ingresoMatProd As Boolean
                                        For Each dr As DataRow In dtMateriales.Rows
                                            If dr("NombreMaterial").ToString = NombreMaterial Then

                                                dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                ingresoMatProd = True

                                                Exit For
                                            Else
                                                ingresoMatProd = False
                                            End If
                                        Next

                                        If ingresoMatProd = False Then
                                            Dim drNew As DataRow
                                            drNew = dtMateriales.NewRow
                                            drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                            drNew("NombreMaterial") = NombreMaterial
                                            drNew("CantidadMaterial") = MaterialNecesario
                                            drNew("UnidadMaterial") = UnidadMaterial
                                            dtMateriales.Rows.Add(drNew)


                                        End If

                                    End While
                                    ConexionLecturaMal.Close()
                                Else
                                    ' PRODUCCION rows with any code other than "NA" read the same
                                    ' lot materials as PT rows, keyed by
                                    ' Id_PresentacionProduccion.
                                    Dim ConsultalecturaMalProd As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM   inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", ConexionLecturaMal)
                                    ConsultalecturaMalProd.Parameters.AddWithValue("@Id_PresentacionProduccion", If(Id_PresentacionProduccion, ""))
                                    Dim DrLMP As SqlDataReader = ConsultalecturaMalProd.ExecuteReader
                                    While DrLMP.Read()

                                        CodigoInternoMaterial = DrLMP.Item(17)
                                        NombreMaterial = DrLMP.Item(11)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = DrLMP.Item(21)

                                        If CompararMaterial = "Film" Then

                                            If Presentacion = "2 ONZAS" Then
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                            Else
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                            End If
                                        Else
                                            MaterialNecesario = PiezasMuestras * 1
                                        End If

                                        Dim ingresoMatProd As Boolean
                                        For Each dr As DataRow In dtMateriales.Rows
                                            If dr("NombreMaterial").ToString = NombreMaterial Then

                                                dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                ingresoMatProd = True

                                                Exit For
                                            Else
                                                ingresoMatProd = False
                                            End If
                                        Next

                                        If ingresoMatProd = False Then
                                            Dim drNew As DataRow
                                            drNew = dtMateriales.NewRow
                                            drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                            drNew("NombreMaterial") = NombreMaterial
                                            drNew("CantidadMaterial") = MaterialNecesario
                                            drNew("UnidadMaterial") = UnidadMaterial
                                            dtMateriales.Rows.Add(drNew)

                                        End If

                                    End While
                                    ConexionLecturaMal.Close()
                                End If


                            End If


                        End While
                        ' After this Close the 2022 branch reads no more data. Only the tables and
                        ' the sheet are used from here on.
                        ConexionLectura.Close()
                    End If

                    'ORDENAR LOS DATOS PARA PODER IMPRIMIRLOS
                    'PARA INGREDIENTES
                    dtIngredientes.DefaultView.Sort = "NombreIngrediente ASC"
                    ' The same ordering and write-out as in the 2023 branch. Rows start at 14 and
                    ' the ranges follow the array sizes.
                    dtIngredientes = dtIngredientes.DefaultView.ToTable

                    ' The write-out follows the 2023 steps exactly: sort, arrays, formatting pass,
                    ' bulk write, signature and page setup.
                    Dim RowsIngredientes As Integer = dtIngredientes.Rows.Count - 1
                    Dim DataIngredientes(RowsIngredientes, 1) As String
                    Fila = 14
                    For Fila2 = 0 To RowsIngredientes
                        DataIngredientes(Fila2, 0) = dtIngredientes.Rows(Fila2)("CodigoInternoIngrediente")
                        DataIngredientes(Fila2, 1) = dtIngredientes.Rows(Fila2)("NombreIngrediente")

                        xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 4)).Merge()
                        xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Cells.HorizontalAlignment = Excel.Constants.xlCenter

                        Fila += 1
                    Next

                    Dim DataLOT(RowsIngredientes, 1) As Double

                    For Fila2 = 0 To RowsIngredientes
                        DataLOT(Fila2, 0) = Math.Round(dtIngredientes.Rows(Fila2)("Libras"), 4)
                        DataLOT(Fila2, 1) = Math.Round(dtIngredientes.Rows(Fila2)("Kilos"), 4)
                    Next
                    Fila = 14
                    ' Only the ingredient code and name go through this range. The amounts are
                    ' written separately to E:F.
                    If RowsIngredientes >= 0 Then
                        xlhoja.Range("A" & Fila & ":" & "B" & Fila + RowsIngredientes).Value() = DataIngredientes
                        xlhoja.Range("E" & Fila & ":" & "F" & Fila + RowsIngredientes).Value() = DataLOT
                    End If
                    xlhoja.Columns.Range("A:A").ColumnWidth = 16.14
                    xlhoja.Columns.Range("H:H").ColumnWidth = 16.14
                    'PARA LOS MATERIALES

                    dtMateriales.DefaultView.Sort = "NombreMaterial ASC"
                    dtMateriales = dtMateriales.DefaultView.ToTable

                    Dim RowsMateriales As Integer = dtMateriales.Rows.Count - 1
                    Dim DataMateriales(RowsMateriales, 1) As String
                    Fila = 14
                    For Fila3 = 0 To RowsMateriales
                        DataMateriales(Fila3, 0) = dtMateriales.Rows(Fila3)("CodigoInternoMaterial")
                        DataMateriales(Fila3, 1) = dtMateriales.Rows(Fila3)("NombreMaterial")

                        xlhoja.Range(xlhoja.Cells(Fila, 9), xlhoja.Cells(Fila, 12)).Merge()
                        xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter

                        Fila += 1
                    Next

                    Dim DataLOTMat(RowsMateriales, 0) As Double

                    For Fila3 = 0 To RowsMateriales
                        DataLOTMat(Fila3, 0) = Math.Round(dtMateriales.Rows(Fila3)("CantidadMaterial"), 4)
                    Next

                    Dim DataUnMat(RowsMateriales, 0) As String
                    For Fila3 = 0 To RowsMateriales
                        DataUnMat(Fila3, 0) = dtMateriales.Rows(Fila3)("UnidadMaterial")

                    Next

                    Fila = 14
                    If RowsMateriales >= 0 Then
                        xlhoja.Range("H" & Fila & ":" & "I" & Fila + RowsMateriales).Value() = DataMateriales
                        xlhoja.Range("M" & Fila & ":" & "M" & Fila + RowsMateriales).Value() = DataLOTMat
                        xlhoja.Range("N" & Fila & ":" & "N" & Fila + RowsMateriales).Value() = DataUnMat
                    End If

                    ' The signature row sits three empty rows below the longer list, as worked out
                    ' in the 2023 branch.
                    If RowsIngredientes > RowsMateriales Then
                        ' Fila is back at 14 here from the last reset, so the offset is measured
                        ' from the first data row.
                        Fila = Fila + RowsIngredientes + 4
                        xlhoja.Cells(Fila, 11) = "Verificó"
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).Font.Bold = True
                        xlhoja.Range(xlhoja.Cells(Fila - 1, 11), xlhoja.Cells(Fila - 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).Merge()
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Else
                        Fila = Fila + RowsMateriales + 4
                        xlhoja.Cells(Fila, 11) = "Verificó"
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).Font.Bold = True
                        xlhoja.Range(xlhoja.Cells(Fila - 1, 11), xlhoja.Cells(Fila - 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).Merge()
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    End If
                    ' Page setup matches 2023: landscape orientation, the same margins, and one
                    ' page wide.
                    xlhoja.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
                    xlhoja.PageSetup.LeftMargin = xlApp.CentimetersToPoints(0.64)
                    xlhoja.PageSetup.RightMargin = xlApp.CentimetersToPoints(1.4)
                    xlhoja.PageSetup.BottomMargin = xlApp.CentimetersToPoints(1.5)
                    xlhoja.PageSetup.Zoom = False
                    xlhoja.PageSetup.FitToPagesTall = False
                    ' The output is one page wide and as many pages tall as needed. Zoom must stay
                    ' False for this to apply.
                    xlhoja.PageSetup.FitToPagesWide = 1
                    xlApp.Cursor = Excel.XlMousePointer.xlDefault
                    xlApp.Interactive = True
                    ' Interactive was set True just above, so the print dialog opened by this
                    ' shortcut accepts input.
                    xlApp.SendKeys("^p")
                    ' The Num Lock toggle follows the print shortcut, as in 2023.
                    xlApp.SendKeys("{NUMLOCK}")
                    xlApp.Cursor = Excel.XlMousePointer.xlDefault
                    xlApp.Interactive = True

                ElseIf Rb2021.Checked = True Then
                    ' The 2021 branch mirrors 2022 with conection2021, apart from the unit column
                    ' positions and the uppercase film test.
                    FechaInicio = Format(DTPFechaInicio.Value, "yyyy-MM-dd")
                    FechaFin = Format(DTPFechaFin.Value, "yyyy-MM-dd")

                    Dim xlApp As New Excel.Application()
                    xlApp.Visible = True
                    xlApp.WindowState = Excel.XlWindowState.xlMinimized
                    xlApp.WindowState = Excel.XlWindowState.xlMaximized
                    xlApp.Cursor = Excel.XlMousePointer.xlWait
                    xlApp.Interactive = False
                    Dim xlBook As Excel.Workbook
                    Dim xlhoja As Excel.Worksheet

                    'Agregar libro
                    xlBook = xlApp.Workbooks.Add()

                    'Agregar Hoja Dentro de Libro
                    xlhoja = xlBook.Worksheets.Add()

                    ' This loop is the same as in the other branches: the last window in the
                    ' collection ends active.
                    For Each xlWin As Microsoft.Office.Interop.Excel.Window In xlApp.Windows
                        xlWin.Activate()
                    Next

                    'Encabezado Formato
                    If CmbTipoSalida.Text = "SALIDA DE DESECHO" Then
                        Encabezado_SGCI_V2(xlhoja, "SALIDA DE DESECHO", 2, "INGREDIENTES Y MATERIALES UTILIZADOS SALIDA DE DESECHO", "-", "-", "-", "-", 1, 1, 65, 30)
                        Salida = "SALIDA DE DESECHO"

                    ElseIf CmbTipoSalida.Text = "SALIDA DE REPROCESO" Then
                        Encabezado_SGCI_V2(xlhoja, "SALIDA DE REPROCESO", 2, "INGREDIENTES Y MATERIALES UTILIZADOS SALIDA DE REPROCESO", "-", "-", "-", "-", 1, 1, 65, 30)
                        Salida = "SALIDA DE REPROCESO"

                    ElseIf CmbTipoSalida.Text = "TODO" Then
                        Encabezado_SGCI_V2(xlhoja, "DESECHO - REPROCESO", 2, "INGREDIENTES Y MATERIALES UTILIZADOS SALIDA DE DESECHO - REPROCESO", "-", "-", "-", "-", 1, 1, 65, 30)
                        Salida = "DESECHO - REPROCESO"

                    End If
                    ' Fila is still 9 in this branch as well, so the heading rows land where they
                    ' do in the other branches.
                    xlhoja.Cells.Item(Fila, 2) = "TIPO SALIDA:"
                    xlhoja.Cells.Item(Fila, 4) = Salida
                    xlhoja.Range(xlhoja.Cells(Fila, 4), xlhoja.Cells(Fila, 7)).Merge()
                    xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 7)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 7)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    xlhoja.Cells.Item(Fila, 2).Interior.Color = ColorEncabezado
                    xlhoja.Cells.Item(Fila, 2).Font.ColorIndex = ColorLetra
                    xlhoja.Cells.Item(Fila, 9).Font.Bold = True
                    xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 3)).Merge()

                    xlhoja.Cells.Item(Fila, 9) = "FECHA:"
                    xlhoja.Cells.Item(Fila, 10) = DTPFechaInicio.Value & " al " & DTPFechaFin.Value
                    xlhoja.Range(xlhoja.Cells(Fila, 10), xlhoja.Cells(Fila, 14)).Merge()
                    xlhoja.Range(xlhoja.Cells(Fila, 9), xlhoja.Cells(Fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 9), xlhoja.Cells(Fila, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    xlhoja.Cells.Item(Fila, 9).Interior.Color = ColorEncabezado
                    xlhoja.Cells.Item(Fila, 9).Font.ColorIndex = ColorLetra
                    xlhoja.Cells.Item(Fila, 9).Font.Bold = True

                    Fila = Fila + 2
                    xlhoja.Cells.Item(Fila, 1) = "LISTADO DE INGREDIENTES Y MATERIALES"
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Merge()
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Interior.Color = ColorEncabezado
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Font.ColorIndex = ColorLetra
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 14)).Font.Bold = True

                    Fila = Fila + 2
                    xlhoja.Cells.Item(Fila, 1) = "CÓDIGO INTERNO"
                    xlhoja.Cells.Item(Fila, 2) = "INGREDIENTES"
                    xlhoja.Cells.Item(Fila, 5) = "LIBRAS"
                    xlhoja.Cells.Item(Fila, 6) = "KILOS"
                    xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 4)).Merge()
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Interior.Color = ColorEncabezado
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Font.ColorIndex = ColorLetra
                    xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Font.Bold = True

                    xlhoja.Cells.Item(Fila, 8) = "CÓDIGO INTERNO"
                    xlhoja.Cells.Item(Fila, 9) = "MATERIALES"
                    xlhoja.Cells.Item(Fila, 13) = "CANTIDAD"
                    xlhoja.Cells.Item(Fila, 14) = "UNIDAD"
                    xlhoja.Range(xlhoja.Cells(Fila, 9), xlhoja.Cells(Fila, 12)).Merge()
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Interior.Color = ColorEncabezado
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Font.ColorIndex = ColorLetra
                    xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Font.Bold = True

                    Dim dtIngredientes As New DataTable
                    Dim dtMateriales As New DataTable
                    Dim col As DataColumn

                    'Creamos las columnas de los datos para Ingredientes
                    col = New DataColumn
                    col.ColumnName = "CodigoInternoIngrediente"
                    dtIngredientes.Columns.Add(col)

                    col = New DataColumn
                    col = New DataColumn
                    col.ColumnName = "NombreIngrediente"
                    dtIngredientes.Columns.Add(col)

                    col = New DataColumn
                    col = New DataColumn
                    col.DataType = System.Type.GetType("System.Decimal")
                    col.ColumnName = "Libras"
                    dtIngredientes.Columns.Add(col)

                    col = New DataColumn
                    col.DataType = System.Type.GetType("System.Decimal")
                    col.ColumnName = "Kilos"
                    dtIngredientes.Columns.Add(col)

                    'Creamos las columnas de los datos para los Materiales
                    col = New DataColumn
                    col.ColumnName = "CodigoInternoMaterial"
                    dtMateriales.Columns.Add(col)

                    col = New DataColumn
                    col = New DataColumn
                    col.ColumnName = "NombreMaterial"
                    dtMateriales.Columns.Add(col)

                    col = New DataColumn
                    col = New DataColumn
                    col.DataType = System.Type.GetType("System.Decimal")
                    col.ColumnName = "CantidadMaterial"
                    dtMateriales.Columns.Add(col)

                    col = New DataColumn
                    col.ColumnName = "unidadMaterial"
                    dtMateriales.Columns.Add(col)

                    col = New DataColumn

                    Dim ConexionLectura As New SqlConnection()
                    ' The main queries of this branch and the nested lookups read from the 2021
                    ' database.
                    ConexionLectura.ConnectionString = conection2021

                    If CmbTipoSalida.Text = "SALIDA DE DESECHO" Or CmbTipoSalida.Text = "TODO" Then
                        ConexionLectura.Open()
                        ' The query text matches 2022. Only the database behind it changes.
                        Dim Consultalectura As New SqlCommand(" select * from Envazado_Lotes EL  inner join Piezas_Desecho PD on EL.Id_PresentacionProduccion=PD.Id_PresentacionProduccion  inner join Detalle_PresentacionesProduccion DPP on PD.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion  where PD.Fecha between @FechaInicio and @FechaFin and OrigenDesecho = 'PT' ", ConexionLectura)
                        Consultalectura.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                        Consultalectura.Parameters.AddWithValue("@FechaFin", FechaFin)
                        Dim drLectura As SqlDataReader = Consultalectura.ExecuteReader
                        ' As in 2022, each desecho row settles its formula, then its presentation
                        ' text, then adds its ingredients and materials.
                        While drLectura.Read()
                            ' Pieces, pounds and the presentation code are read at 59, 60 and 58,
                            ' the same positions as the 2022 desecho query.
                            PiezasMuestras = drLectura.Item(59)
                            LibrasMuestras = drLectura.Item(60)
                            codigopresentacion = drLectura.Item(58)
                            ' In this section the differences from 2022 lie in the unit positions
                            ' and the film test, not in these row positions.
                            IdFormula = drLectura.Item(71)
                            Id_PresentacionProduccion = drLectura.Item(69)
                            OrigenDesecho = drLectura.Item(61)

                            ' When the product column is null, Id_producto keeps its previous
                            ' value.
                            If IsDBNull(drLectura.Item(65)) = False Then
                                Id_producto = drLectura.Item(65)
                            End If

                            ' The "NA" code takes the formula of its catalog entry in the 2021
                            ' database.
                            If codigopresentacion = "NA" Then
                                Dim ConexionLecturaPR As New SqlConnection()
                                ConexionLecturaPR.ConnectionString = conection2021
                                ConexionLecturaPR.Open()
                                Dim ConsultalecturaPR As New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion =  @Presentacion ", ConexionLecturaPR)
                                ConsultalecturaPR.Parameters.AddWithValue("@Presentacion", codigopresentacion)
                                Dim drPR As SqlDataReader = ConsultalecturaPR.ExecuteReader
                                While drPR.Read()
                                    IdFormula = drPR.Item(8)
                                    CantidadMaterial = drPR.Item(5)

                                End While
                                ConexionLecturaPR.Close()
                            End If

                            ' The presentation text is read from the 2021 catalog with the same
                            ' positions, 5 and 15, as in 2022.
                            Dim ConexionLecturaPRes As New SqlConnection()
                            ConexionLecturaPRes.ConnectionString = conection2021
                            ConexionLecturaPRes.Open()
                            Dim ConsultalecturaPres As New SqlCommand(" select * from Catalogo_Presentaciones CP  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where CP.Codigo_Presentacion = @codigopresentacion ", ConexionLecturaPRes)
                            ConsultalecturaPres.Parameters.AddWithValue("@codigopresentacion", If(codigopresentacion, ""))
                            Dim drPRes As SqlDataReader = ConsultalecturaPres.ExecuteReader
                            While drPRes.Read()
                                ' The film test compares against this rebuilt text, so its two
                                ' parts must join to "2 ONZAS" exactly.
                                Presentacion = drPRes.Item(5) & " " & drPRes.Item(15)
                            End While
                            ConexionLecturaPRes.Close()


                            Dim ConexionLecturaIng As New SqlConnection()
                            ConexionLecturaIng.ConnectionString = conection2021
                            ConexionLecturaIng.Open()
                            Dim ConsultalecturaIng As New SqlCommand(" select * from Catalogo_Formulas CF  inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula  inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto  where CF.Id_Formula = @IdFormula ", ConexionLecturaIng)
                            ConsultalecturaIng.Parameters.AddWithValue("@IdFormula", If(IdFormula, ""))
                            Dim drIng As SqlDataReader = ConsultalecturaIng.ExecuteReader
                            While drIng.Read()
                                CodigoInternoIngrediente = drIng.Item(21)
                                NombreIngrediente = drIng.Item(15)
                                CantidadIngrediente = drIng.Item(12)

                                ' For example, 40 lb and an ingredient at 2.5 add 0.025 * 40 = 1
                                ' lb, about 0.4536 kg.
                                IngredienteNecesarioLB = (CDbl(CantidadIngrediente) / 100) * LibrasMuestras
                                IngredienteNecesarioKG = (CDbl(IngredienteNecesarioLB) / 2.20462)

                                Dim ingreso As Boolean
                                For Each dr As DataRow In dtIngredientes.Rows
                                    If dr("NombreIngrediente").ToString = NombreIngrediente Then

                                        dr.SetField("Libras", dr.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                        dr.SetField("Kilos", dr.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                        ingreso = True

                                        Exit For
                                    Else
                                        ingreso = False
                                    End If
                                Next

                                If ingreso = False Then
                                    Dim drNew As DataRow
                                    drNew = dtIngredientes.NewRow
                                    drNew("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                    drNew("NombreIngrediente") = NombreIngrediente
                                    drNew("Libras") = IngredienteNecesarioLB
                                    drNew("Kilos") = IngredienteNecesarioKG
                                    dtIngredientes.Rows.Add(drNew)
                                End If


                            End While
                            ConexionLecturaIng.Close()

                            Dim ConexionLecturaMal As New SqlConnection()
                            ConexionLecturaMal.ConnectionString = conection2021
                            ConexionLecturaMal.Open()
                            If OrigenDesecho = "PT" Then
                                Dim ConsultalecturaMal As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM   inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", ConexionLecturaMal)
                                ConsultalecturaMal.Parameters.AddWithValue("@Id_PresentacionProduccion", If(Id_PresentacionProduccion, ""))
                                Dim DrLM As SqlDataReader = ConsultalecturaMal.ExecuteReader
                                While DrLM.Read()

                                    CodigoInternoMaterial = DrLM.Item(17)
                                    NombreMaterial = DrLM.Item(11)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    ' In this year the unit sits at position 19 rather than 21,
                                    ' while the code and name keep 17 and 11.
                                    UnidadMaterial = DrLM.Item(19)

                                    ' This year also accepts the uppercase prefix "FILM". Other
                                    ' casings such as "film" still take the per-piece branch.
                                    If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then

                                        If Presentacion = "2 ONZAS" Then
                                            ' For example, 36 pieces of "2 ONZAS" give 36 * 0.93 /
                                            ' 18 = 1.86.
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                        Else
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                        End If
                                    Else
                                        MaterialNecesario = PiezasMuestras * 1
                                    End If

                                    Dim ingresoMat As Boolean
                                    For Each dr As DataRow In dtMateriales.Rows
                                        If dr("NombreMaterial").ToString = NombreMaterial Then

                                            dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            ingresoMat = True

                                            Exit For
                                        Else
                                            ingresoMat = False
                                        End If
                                    Next

                                    If ingresoMat = False Then
                                        Dim drNew As DataRow
                                        drNew = dtMateriales.NewRow
                                        drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                        drNew("NombreMaterial") = NombreMaterial
                                        drNew("CantidadMaterial") = MaterialNecesario
                                        drNew("UnidadMaterial") = UnidadMaterial
                                        dtMateriales.Rows.Add(drNew)


                                    End If

                                End While
                                ConexionLecturaMal.Close()

                            ElseIf OrigenDesecho = "PRODUCCION" Then
                                If codigopresentacion = "NA" Then
                                    Dim ConsultalecturaMalProd As New SqlCommand(" SELECT * FROM Catalogo_Productos CP   inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where CP.Id_Producto = @Id_producto ", ConexionLecturaMal)
                                    ConsultalecturaMalProd.Parameters.AddWithValue("@Id_producto", If(Id_producto, ""))
                                    Dim DrLMP As SqlDataReader = ConsultalecturaMalProd.ExecuteReader
                                    While DrLMP.Read()

                                        CodigoInternoMaterial = DrLMP.Item(7)
                                        NombreMaterial = DrLMP.Item(1)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        ' The unit sits at 9 in this year's catalog join, against
                                        ' 11 in 2022 and 2023.
                                        UnidadMaterial = DrLMP.Item(9)


                                        ' The product on this path passes the same two-casing film
                                        ' test as the lot path.
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then

                                            If Presentacion = "2 ONZAS" Then
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                            Else
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                            End If
                                        Else
                                            MaterialNecesario = PiezasMuestras * 1
                                        End If

                                        Dim ingresoMatProd As Boolean
                                        For Each dr As DataRow In dtMateriales.Rows
                                            If dr("NombreMaterial").ToString = NombreMaterial Then

                                                dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                ingresoMatProd = True

                                                Exit For
                                            Else
                                                ingresoMatProd = False
                                            End If
                                        Next

                                        If ingresoMatProd = False Then
                                            Dim drNew As DataRow
                                            drNew = dtMateriales.NewRow
                                            drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                            drNew("NombreMaterial") = NombreMaterial
                                            drNew("CantidadMaterial") = MaterialNecesario
                                            drNew("UnidadMaterial") = UnidadMaterial
                                            dtMateriales.Rows.Add(drNew)


                                        End If

                                    End While
                                    ConexionLecturaMal.Close()
                                Else
                                    Dim ConsultalecturaMalProd As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM   inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", ConexionLecturaMal)
                                    ConsultalecturaMalProd.Parameters.AddWithValue("@Id_PresentacionProduccion", If(Id_PresentacionProduccion, ""))
                                    Dim DrLMP As SqlDataReader = ConsultalecturaMalProd.ExecuteReader
                                    While DrLMP.Read()

                                        CodigoInternoMaterial = DrLMP.Item(17)
                                        NombreMaterial = DrLMP.Item(11)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        ' On this lot path the unit is read at 19, like the PT lot
                                        ' path of this year.
                                        UnidadMaterial = DrLMP.Item(19)

                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then

                                            If Presentacion = "2 ONZAS" Then
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                            Else
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                            End If
                                        Else
                                            MaterialNecesario = PiezasMuestras * 1
                                        End If

                                        Dim ingresoMatProd As Boolean
                                        For Each dr As DataRow In dtMateriales.Rows
                                            If dr("NombreMaterial").ToString = NombreMaterial Then

                                                dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                ingresoMatProd = True

                                                Exit For
                                            Else
                                                ingresoMatProd = False
                                            End If
                                        Next

                                        If ingresoMatProd = False Then
                                            Dim drNew As DataRow
                                            drNew = dtMateriales.NewRow
                                            drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                            drNew("NombreMaterial") = NombreMaterial
                                            drNew("CantidadMaterial") = MaterialNecesario
                                            drNew("UnidadMaterial") = UnidadMaterial
                                            dtMateriales.Rows.Add(drNew)

                                        End If

                                    End While
                                    ConexionLecturaMal.Close()
                                End If


                            End If


                        End While
                        ConexionLectura.Close()
                    End If
                    ' The reproceso query text is the same as in 2022, run against the 2021
                    ' database.
                    If CmbTipoSalida.Text = "SALIDA DE REPROCESO" Or CmbTipoSalida.Text = "TODO" Then
                        ConexionLectura.Open()
                        Dim Consultalectura As New SqlCommand(" SELECT * FROM Envazado_Lotes EL  inner join Reproceso R on EL.Id_PresentacionProduccion=R.Id_PresentacionProduccion  inner join Detalle_PresentacionesProduccion DPP on R.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion  where R.Fecha between @FechaInicio and @FechaFin and OrigenReproceso = 'PT' AND R.Tipo_Reproceso <> 'REPROCESO 2' ", ConexionLectura)
                        Consultalectura.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                        Consultalectura.Parameters.AddWithValue("@FechaFin", FechaFin)
                        Dim drLectura As SqlDataReader = Consultalectura.ExecuteReader
                        ' Each reprocess row runs the same lookups in the same order as the
                        ' desecho rows of this year.
                        While drLectura.Read()

                            ' Pieces at 62, pounds at 59 and the code at 58 match the 2022
                            ' reproceso positions. The formula position is the one that differs.
                            PiezasMuestras = drLectura.Item(62)
                            LibrasMuestras = drLectura.Item(59)
                            codigopresentacion = drLectura.Item(58)
                            ' The formula id is read from position 74 here, against 75 in the 2022
                            ' reproceso query.
                            IdFormula = drLectura.Item(74)
                            ' Id_PresentacionProduccion is read at 23, as in the 2022 reproceso
                            ' section.
                            Id_PresentacionProduccion = drLectura.Item(23)
                            OrigenReproceso = drLectura.Item(61)

                            ' Unlike the 2022 reproceso section, a null product column leaves
                            ' Id_producto unchanged.
                            If IsDBNull(drLectura.Item(63)) = False Then
                                Id_producto = drLectura.Item(63)
                            End If

                            If codigopresentacion = "NA" Then
                                Dim ConexionLecturaPR As New SqlConnection()
                                ConexionLecturaPR.ConnectionString = conection2021
                                ConexionLecturaPR.Open()
                                Dim ConsultalecturaPR As New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion =  @Presentacion ", ConexionLecturaPR)
                                ConsultalecturaPR.Parameters.AddWithValue("@Presentacion", codigopresentacion)
                                Dim drPR As SqlDataReader = ConsultalecturaPR.ExecuteReader
                                While drPR.Read()
                                    IdFormula = drPR.Item(8)
                                    CantidadMaterial = drPR.Item(5)
                                End While
                                ConexionLecturaPR.Close()
                            End If

                            Dim ConexionLecturaPRes As New SqlConnection()
                            ConexionLecturaPRes.ConnectionString = conection2021
                            ConexionLecturaPRes.Open()
                            Dim ConsultalecturaPres As New SqlCommand(" select * from Catalogo_Presentaciones CP  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where CP.Codigo_Presentacion = @codigopresentacion ", ConexionLecturaPRes)
                            ConsultalecturaPres.Parameters.AddWithValue("@codigopresentacion", If(codigopresentacion, ""))
                            Dim drPRes As SqlDataReader = ConsultalecturaPres.ExecuteReader
                            While drPRes.Read()
                                ' The film divisor later depends on this joined text, which is
                                ' rebuilt for each reprocess row.
                                Presentacion = drPRes.Item(5) & " " & drPRes.Item(15)
                            End While
                            ConexionLecturaPRes.Close()

                            Dim ConexionLecturaIng As New SqlConnection()
                            ConexionLecturaIng.ConnectionString = conection2021
                            ConexionLecturaIng.Open()
                            Dim ConsultalecturaIng As New SqlCommand(" select * from Catalogo_Formulas CF  inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula  inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto  where CF.Id_Formula = @IdFormula ", ConexionLecturaIng)
                            ConsultalecturaIng.Parameters.AddWithValue("@IdFormula", If(IdFormula, ""))
                            Dim drIng As SqlDataReader = ConsultalecturaIng.ExecuteReader
                            While drIng.Read()
                                CodigoInternoIngrediente = drIng.Item(21)
                                NombreIngrediente = drIng.Item(15)
                                CantidadIngrediente = drIng.Item(12)

                                ' For example, a reprocess row of 80 lb with an ingredient at 10
                                ' adds 8 lb, about 3.6287 kg.
                                IngredienteNecesarioLB = (CDbl(CantidadIngrediente) / 100) * LibrasMuestras
                                IngredienteNecesarioKG = (CDbl(IngredienteNecesarioLB) / 2.20462)

                                Dim ingreso As Boolean
                                For Each dr As DataRow In dtIngredientes.Rows
                                    If dr("NombreIngrediente").ToString = NombreIngrediente Then

                                        dr.SetField("Libras", dr.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                        dr.SetField("Kilos", dr.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                        ingreso = True
                                        Exit For
                                    Else
                                        ingreso = False
                                    End If
                                Next

                                If ingreso = False Then
                                    Dim drNew As DataRow
                                    drNew = dtIngredientes.NewRow
                                    drNew("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                    drNew("NombreIngrediente") = NombreIngrediente
                                    drNew("Libras") = IngredienteNecesarioLB
                                    drNew("Kilos") = IngredienteNecesarioKG
                                    dtIngredientes.Rows.Add(drNew)
                                End If


                            End While
                            ConexionLecturaIng.Close()

                            Dim ConexionLecturaMal As New SqlConnection()
                            ConexionLecturaMal.ConnectionString = conection2021
                            ConexionLecturaMal.Open()
                            If OrigenReproceso = "PT" Then
                                Dim ConsultalecturaMal As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM   inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", ConexionLecturaMal)
                                ConsultalecturaMal.Parameters.AddWithValue("@Id_PresentacionProduccion", If(Id_PresentacionProduccion, ""))
                                Dim DrLM As SqlDataReader = ConsultalecturaMal.ExecuteReader
                                While DrLM.Read()

                                    ' Lot positions 17, 11 and 19 are the same as in the desecho
                                    ' section of this year.
                                    CodigoInternoMaterial = DrLM.Item(17)
                                    NombreMaterial = DrLM.Item(11)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = DrLM.Item(19)

                                    ' The same two-casing film test as the desecho section of this
                                    ' year.
                                    If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then

                                        If Presentacion = "2 ONZAS" Then
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                        Else
                                            MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                        End If
                                    Else
                                        MaterialNecesario = PiezasMuestras * 1
                                    End If

                                    Dim ingresoMat As Boolean
                                    For Each dr As DataRow In dtMateriales.Rows
                                        If dr("NombreMaterial").ToString = NombreMaterial Then

                                            dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            ingresoMat = True

                                            Exit For
                                        Else
                                            ingresoMat = False
                                        End If
                                    Next

                                    If ingresoMat = False Then
                                        Dim drNew As DataRow
                                        drNew = dtMateriales.NewRow
                                        drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                        drNew("NombreMaterial") = NombreMaterial
                                        drNew("CantidadMaterial") = MaterialNecesario
                                        drNew("UnidadMaterial") = UnidadMaterial
                                        dtMateriales.Rows.Add(drNew)


                                    End If

                                End While
                                ConexionLecturaMal.Close()

                            ElseIf OrigenReproceso = "PRODUCCION" Then
                                If codigopresentacion = "NA" Then
                                    ' This reads the product itself without a category filter, on
                                    ' the connection opened above.
                                    Dim ConsultalecturaMalProd As New SqlCommand(" SELECT * FROM Catalogo_Productos CP   inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where CP.Id_Producto = @Id_producto ", ConexionLecturaMal)
                                    ConsultalecturaMalProd.Parameters.AddWithValue("@Id_producto", If(Id_producto, ""))
                                    Dim DrLMP As SqlDataReader = ConsultalecturaMalProd.ExecuteReader
                                    While DrLMP.Read()

                                        CodigoInternoMaterial = DrLMP.Item(7)
                                        NombreMaterial = DrLMP.Item(1)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        ' The unit is at 9 here, as on the desecho PRODUCCION path
                                        ' of this year.
                                        UnidadMaterial = DrLMP.Item(9)
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then

                                            If Presentacion = "2 ONZAS" Then
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                            Else
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                            End If
                                        Else
                                            MaterialNecesario = PiezasMuestras * 1
                                        End If

                                        Dim ingresoMatProd As Boolean
                                        For Each dr As DataRow In dtMateriales.Rows
                                            If dr("NombreMaterial").ToString = NombreMaterial Then

                                                dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                ingresoMatProd = True

                                                Exit For
                                            Else
                                                ingresoMatProd = False
                                            End If
                                        Next

                                        If ingresoMatProd = False Then
                                            Dim drNew As DataRow
                                            drNew = dtMateriales.NewRow
                                            drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                            drNew("NombreMaterial") = NombreMaterial
                                            drNew("CantidadMaterial") = MaterialNecesario
                                            drNew("UnidadMaterial") = UnidadMaterial
                                            dtMateriales.Rows.Add(drNew)


                                        End If

                                    End While
                                    ConexionLecturaMal.Close()
                                Else
                                    Dim ConsultalecturaMalProd As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM   inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida  where LM.Id_PresentacionProduccion = @Id_PresentacionProduccion and CP.Calidad_Producto = 'M. Envasado' ", ConexionLecturaMal)
                                    ConsultalecturaMalProd.Parameters.AddWithValue("@Id_PresentacionProduccion", If(Id_PresentacionProduccion, ""))
                                    Dim DrLMP As SqlDataReader = ConsultalecturaMalProd.ExecuteReader
                                    While DrLMP.Read()

                                        CodigoInternoMaterial = DrLMP.Item(17)
                                        NombreMaterial = DrLMP.Item(11)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = DrLMP.Item(19)

                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then

                                            If Presentacion = "2 ONZAS" Then
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 18)
                                            Else
                                                MaterialNecesario = ((CInt(PiezasMuestras) * 0.93) / 12)
                                            End If
                                        Else
                                            MaterialNecesario = PiezasMuestras * 1
                                        End If

                                        Dim ingresoMatProd As Boolean
                                        For Each dr As DataRow In dtMateriales.Rows
                                            If dr("NombreMaterial").ToString = NombreMaterial Then

                                                dr.SetField("CantidadMaterial", dr.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                ingresoMatProd = True

                                                Exit For
                                            Else
                                                ingresoMatProd = False
                                            End If
                                        Next

                                        If ingresoMatProd = False Then
                                            Dim drNew As DataRow
                                            drNew = dtMateriales.NewRow
                                            drNew("CodigoInternoMaterial") = CodigoInternoMaterial
                                            drNew("NombreMaterial") = NombreMaterial
                                            drNew("CantidadMaterial") = MaterialNecesario
                                            drNew("UnidadMaterial") = UnidadMaterial
                                            dtMateriales.Rows.Add(drNew)

                                        End If

                                    End While
                                    ConexionLecturaMal.Close()
                                End If


                            End If


                        End While
                        ' This is the last Close of the outer connection in the 2021 branch. From
                        ' here only the in-memory tables feed the sheet.
                        ConexionLectura.Close()
                    End If

                    'ORDENAR LOS DATOS PARA PODER IMPRIMIRLOS
                    'PARA INGREDIENTES
                    dtIngredientes.DefaultView.Sort = "NombreIngrediente ASC"
                    ' The same ordering and write-out as in the other year branches.
                    dtIngredientes = dtIngredientes.DefaultView.ToTable

                    ' The write-out below is the same as in the other branches. Only the data
                    ' collected above differs.
                    Dim RowsIngredientes As Integer = dtIngredientes.Rows.Count - 1
                    Dim DataIngredientes(RowsIngredientes, 1) As String
                    Fila = 14
                    For Fila2 = 0 To RowsIngredientes
                        DataIngredientes(Fila2, 0) = dtIngredientes.Rows(Fila2)("CodigoInternoIngrediente")
                        DataIngredientes(Fila2, 1) = dtIngredientes.Rows(Fila2)("NombreIngrediente")

                        xlhoja.Range(xlhoja.Cells(Fila, 2), xlhoja.Cells(Fila, 4)).Merge()
                        xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        xlhoja.Range(xlhoja.Cells(Fila, 1), xlhoja.Cells(Fila, 6)).Cells.HorizontalAlignment = Excel.Constants.xlCenter

                        Fila += 1
                    Next

                    Dim DataLOT(RowsIngredientes, 1) As Double

                    For Fila2 = 0 To RowsIngredientes
                        DataLOT(Fila2, 0) = Math.Round(dtIngredientes.Rows(Fila2)("Libras"), 4)
                        DataLOT(Fila2, 1) = Math.Round(dtIngredientes.Rows(Fila2)("Kilos"), 4)
                    Next
                    Fila = 14
                    ' The range height equals the number of ingredient rows, starting at row 14.
                    If RowsIngredientes >= 0 Then
                        xlhoja.Range("A" & Fila & ":" & "B" & Fila + RowsIngredientes).Value() = DataIngredientes
                        xlhoja.Range("E" & Fila & ":" & "F" & Fila + RowsIngredientes).Value() = DataLOT
                    End If
                    xlhoja.Columns.Range("A:A").ColumnWidth = 16.14
                    xlhoja.Columns.Range("H:H").ColumnWidth = 16.14
                    'PARA LOS MATERIALES

                    dtMateriales.DefaultView.Sort = "NombreMaterial ASC"
                    dtMateriales = dtMateriales.DefaultView.ToTable

                    Dim RowsMateriales As Integer = dtMateriales.Rows.Count - 1
                    Dim DataMateriales(RowsMateriales, 1) As String
                    Fila = 14
                    For Fila3 = 0 To RowsMateriales
                        DataMateriales(Fila3, 0) = dtMateriales.Rows(Fila3)("CodigoInternoMaterial")
                        DataMateriales(Fila3, 1) = dtMateriales.Rows(Fila3)("NombreMaterial")

                        xlhoja.Range(xlhoja.Cells(Fila, 9), xlhoja.Cells(Fila, 12)).Merge()
                        xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        xlhoja.Range(xlhoja.Cells(Fila, 8), xlhoja.Cells(Fila, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter

                        Fila += 1
                    Next

                    Dim DataLOTMat(RowsMateriales, 0) As Double

                    For Fila3 = 0 To RowsMateriales
                        DataLOTMat(Fila3, 0) = Math.Round(dtMateriales.Rows(Fila3)("CantidadMaterial"), 4)
                    Next

                    Dim DataUnMat(RowsMateriales, 0) As String
                    For Fila3 = 0 To RowsMateriales
                        DataUnMat(Fila3, 0) = dtMateriales.Rows(Fila3)("UnidadMaterial")

                    Next

                    Fila = 14
                    If RowsMateriales >= 0 Then
                        xlhoja.Range("H" & Fila & ":" & "I" & Fila + RowsMateriales).Value() = DataMateriales
                        xlhoja.Range("M" & Fila & ":" & "M" & Fila + RowsMateriales).Value() = DataLOTMat
                        xlhoja.Range("N" & Fila & ":" & "N" & Fila + RowsMateriales).Value() = DataUnMat
                    End If

                    ' The signature row is computed from the longer of the two lists, as in the
                    ' other branches.
                    If RowsIngredientes > RowsMateriales Then
                        ' For example, with 5 ingredients and 2 materials, Fila = 14 + 4 + 4 = 22.
                        ' The last ingredient is on row 18, and the line is drawn on row 21.
                        Fila = Fila + RowsIngredientes + 4
                        xlhoja.Cells(Fila, 11) = "Verificó"
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).Font.Bold = True
                        xlhoja.Range(xlhoja.Cells(Fila - 1, 11), xlhoja.Cells(Fila - 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).Merge()
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Else
                        ' For example, with 12 ingredients and 20 materials, this branch applies:
                        ' Fila = 14 + 19 + 4 = 37, and the line sits on row 36.
                        Fila = Fila + RowsMateriales + 4
                        xlhoja.Cells(Fila, 11) = "Verificó"
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).Font.Bold = True
                        xlhoja.Range(xlhoja.Cells(Fila - 1, 11), xlhoja.Cells(Fila - 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).Merge()
                        xlhoja.Range(xlhoja.Cells(Fila, 11), xlhoja.Cells(Fila, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    End If
                    xlhoja.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
                    xlhoja.PageSetup.LeftMargin = xlApp.CentimetersToPoints(0.64)
                    xlhoja.PageSetup.RightMargin = xlApp.CentimetersToPoints(1.4)
                    xlhoja.PageSetup.BottomMargin = xlApp.CentimetersToPoints(1.5)
                    xlhoja.PageSetup.Zoom = False
                    xlhoja.PageSetup.FitToPagesTall = False
                    xlhoja.PageSetup.FitToPagesWide = 1
                    xlApp.Cursor = Excel.XlMousePointer.xlDefault
                    xlApp.Interactive = True
                    ' The print dialog is opened only after Interactive is back on.
                    xlApp.SendKeys("^p")
                    xlApp.SendKeys("{NUMLOCK}")
                    xlApp.Cursor = Excel.XlMousePointer.xlDefault
                    xlApp.Interactive = True

                Else
                    ' Reached when the date range and exit type are valid but no year is selected.
                    ' No Excel instance has been started at this point.
                    MsgBox("Seleccionar Fuente.", MsgBoxStyle.Information)
                End If
            Else
                ' An empty exit type is rejected before a year is checked.
                MsgBox("Seleccionar tipo de salida.", MsgBoxStyle.Information)
            End If
        Else
            ' A start date later than the end date is rejected before anything else.
            MsgBox("Rango de fechas no válido.", MsgBoxStyle.Information)
        End If
    End Sub
End Class
