' Builds an Excel report totalling ingredient pounds, kilograms and packing material quantities
' used by desecho, reproceso and pulpa outputs dated between two picked days, read from one of
' three databases chosen by radio button. Headers fill rows 9 to 13. Each dated output row then
' drives nested queries for formula ingredients and packing materials, each on its own connection
' because the outer reader holds the main one. Results merge into two DataTables keyed by name.
' Ids and presentation text reach later steps through non-local variables, so lookup order
' matters. Both tables are then sorted, written from row 14, and followed by a signature line,
' page setup and Ctrl+P.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.Sql
Imports System.Data.SqlClient
Partial Public Class FrmMaterialIngredienteSalida
    Inherits Form

    '-------------------------REPORTE DE SALIDA DE INGREDIENTES Y MATERIALES------------------------

    Private Sub BtnAceptar2_Click(sender As Object, e As EventArgs) Handles BtnAceptar2.Click
        'VALIDAR FECHAS
        If (DTPFechaInicio.Value <= DTPFechaFin.Value) Then
            'VALIDAD TIPO DE SALIDA
            If CmbTipoSalida.Text <> "" Then
                'OPCIONES DE EXCEL Y CONFIGURACION DEL LIBRO Y HOJA
                If Rb2023.Checked = True Or Rb2022.Checked = True Or Rb2021.Checked = True Then
                    'FORMATEO DE FECHA
                    FechaInicio = Format(DTPFechaInicio.Value, "yyyy-MM-dd")
                    ' Both ends become year-month-day text, for example 5 March 2023 gives
                    ' "2023-03-05". They are bound below as @FechaInicio and @FechaFin, where
                    ' BETWEEN includes both days. All three databases receive the same two
                    ' strings.
                    FechaFin = Format(DTPFechaFin.Value, "yyyy-MM-dd")
                    ' Starts a separate Excel instance through COM interop. Nothing in this
                    ' handler calls Quit, so the workbook stays open for the user after the
                    ' handler returns.
                    Dim myExcelApp As New Excel.Application
                    ' Made visible straight away, so the sheet can be watched while it fills. User
                    ' input is blocked a few lines later instead of hiding the window.
                    myExcelApp.Visible = True
                    ' Minimizing and then maximizing on the next line leaves the Excel window
                    ' maximized. Only the last WindowState decides how it ends up.
                    myExcelApp.WindowState = Excel.XlWindowState.xlMinimized
                    myExcelApp.WindowState = Excel.XlWindowState.xlMaximized
                    Dim colorFondo As Color
                    ' Despite its name, Comienzo is only ever used as the Font.ColorIndex for
                    ' header text. The first data row is the literal 14 further down, not this
                    ' value.
                    Dim Comienzo As Integer = 2
                    ' Alpha 0, red 31, green 78, blue 121. This Color is the fill for the header
                    ' label cells on rows 9, 11 and 13.
                    colorFondo = Color.FromArgb(0, 31, 78, 121)
                    ' A fresh workbook, so the report never writes into a file the user already
                    ' has open in this instance.
                    Dim wb As Excel.Workbook = myExcelApp.Workbooks.Add
                    ' Worksheets.Add inserts one more sheet into the new workbook and returns it.
                    ' Every cell write in the rest of the handler targets this single sheet.
                    Dim mySheet As Excel.Worksheet = wb.Worksheets.Add
                    'SE CREA LA POSICION DE INICIO DEL REPORTE
                    Dim FILA As Integer = 9
                    ' Shows a busy cursor while the queries run. The Finally block puts the
                    ' default cursor back even if a query or a COM call throws.
                    myExcelApp.Cursor = Excel.XlMousePointer.xlWait
                    ' With Interactive off, Excel ignores mouse and keyboard input, so the user
                    ' cannot edit cells while the handler is still writing them. It is switched
                    ' back on before the print shortcut is sent.
                    myExcelApp.Interactive = False
                    ' There is no Catch. Any SQL or COM error still propagates out of the click
                    ' handler, but only after the Finally has restored the cursor and
                    ' interactivity.
                    Try
                    ' Activates each window of this Excel instance in turn, leaving the last one
                    ' in the collection active before any cell is written.
                    For Each vwindows As Excel.Window In myExcelApp.Windows
                        vwindows.Activate()
                    Next
                    'SE CREA EL FORMATO DE ENCABEZADO, Y SE CREA UNO POR PESTAÑA
                    If CmbTipoSalida.Text = "SALIDA DE DESECHO" Then
                        ' Each recognised output type makes the same call with the same "-"
                        ' placeholders and numeric arguments. Only the short and long title
                        ' strings differ between the four branches.
                        Encabezado_SGCI_V2(mySheet, "SALIDA DE DESECHO", 2, "INGREDIENTES Y MATERIALES UTILIZADOS SALIDA DE DESECHO", "-", "-", "-", "-", 1, 1, 65, 30)
                        ' Salida keeps the text that is written into the TIPO SALIDA value cell on
                        ' row 9.
                        Salida = "SALIDA DE DESECHO"
                    ElseIf CmbTipoSalida.Text = "SALIDA DE REPROCESO" Then
                        Encabezado_SGCI_V2(mySheet, "SALIDA DE REPROCESO", 2, "INGREDIENTES Y MATERIALES UTILIZADOS SALIDA DE REPROCESO", "-", "-", "-", "-", 1, 1, 65, 30)
                        Salida = "SALIDA DE REPROCESO"
                    ElseIf CmbTipoSalida.Text = "SALIDA DE PULPA 100%" Then
                        Encabezado_SGCI_V2(mySheet, "SALIDA DE PULPA 100%", 2, "INGREDIENTES Y MATERIALES UTILIZADOS SALIDA DE PULPA 100%", "-", "-", "-", "-", 1, 1, 65, 30)
                        Salida = "SALIDA DE PULPA 100%"
                    ElseIf CmbTipoSalida.Text = "TODO" Then
                        Encabezado_SGCI_V2(mySheet, "DESECHO - REPROCESO - PULPA", 2, "INGREDIENTES Y MATERIALES UTILIZADOS SALIDA DE DESECHO - REPROCESO - PULPA", "-", "-", "-", "-", 1, 1, 65, 30)
                        Salida = "DESECHO - REPROCESO - PULPA"
                    End If
                    'SE CREA EL ENCABEZADO DE RANGO DE FECHA Y TIPO DE SALIDA
                    mySheet.Cells(FILA, 2) = "TIPO SALIDA:"
                    ' If the combo text matches none of the four values, no header call runs and
                    ' Salida keeps whatever it already held. None of the query blocks below match
                    ' either, so both tables stay empty.
                    mySheet.Cells(FILA, 4) = Salida
                    ' D9:G9 is merged so the output type text spans four columns next to the label
                    ' in B9:C9.
                    mySheet.Range(mySheet.Cells(FILA, 4), mySheet.Cells(FILA, 7)).Merge()
                    ' Borders cover B9:G9, label and value together, so the pair reads as one
                    ' framed box.
                    mySheet.Range(mySheet.Cells(FILA, 2), mySheet.Cells(FILA, 7)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    mySheet.Range(mySheet.Cells(FILA, 2), mySheet.Cells(FILA, 7)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    ' Only the label cell B9 is filled and given the header font colour. The
                    ' merged value cells stay plain.
                    mySheet.Cells.Item(FILA, 2).Interior.Color = colorFondo
                    mySheet.Cells.Item(FILA, 2).Font.ColorIndex = Comienzo
                    mySheet.Cells.Item(FILA, 9).Font.Bold = True
                    ' B9 and C9 merge into a single label cell, matching the width used by the
                    ' code column plus part of the name column below.
                    mySheet.Range(mySheet.Cells(FILA, 2), mySheet.Cells(FILA, 3)).Merge()
                    mySheet.Cells(FILA, 9) = "FECHA:"
                    ' Uses the pickers' own Date values through VB's implicit text conversion
                    ' rather than the yyyy-MM-dd strings. The shown range therefore follows the
                    ' machine's regional date format and can include a time of day.
                    mySheet.Cells(FILA, 10) = DTPFechaInicio.Value & " al " & DTPFechaFin.Value
                    ' J9:N9 holds the range text, so its right edge lines up with column N, where
                    ' the material table ends.
                    mySheet.Range(mySheet.Cells(FILA, 10), mySheet.Cells(FILA, 14)).Merge()
                    ' Borders run from the FECHA label in I9 to the end of the range text in N9.
                    mySheet.Range(mySheet.Cells(FILA, 9), mySheet.Cells(FILA, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    mySheet.Range(mySheet.Cells(FILA, 9), mySheet.Cells(FILA, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    ' Same fill and font colour as the TIPO SALIDA label, applied only to the
                    ' label cell I9.
                    mySheet.Cells.Item(FILA, 9).Interior.Color = colorFondo
                    mySheet.Cells.Item(FILA, 9).Font.ColorIndex = Comienzo
                    mySheet.Cells.Item(FILA, 9).Font.Bold = True
                    ' Leaves row 10 blank and moves to row 11 for the table title.
                    FILA = FILA + 2
                    'SE CREA EL TITULO DE TABLA
                    mySheet.Cells(FILA, 1) = "LISTADO DE INGREDIENTES Y MATERIALES"
                    ' A11:N11 is merged so one title spans both tables: ingredients in A:F and
                    ' materials in H:N, with column G as the gap.
                    mySheet.Range(mySheet.Cells(FILA, 1), mySheet.Cells(FILA, 14)).Merge()
                    mySheet.Range(mySheet.Cells(FILA, 1), mySheet.Cells(FILA, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    mySheet.Range(mySheet.Cells(FILA, 1), mySheet.Cells(FILA, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    ' The whole title band gets the header fill, unlike row 9, where only the
                    ' label cells do.
                    mySheet.Range(mySheet.Cells(FILA, 1), mySheet.Cells(FILA, 14)).Interior.Color = colorFondo
                    mySheet.Range(mySheet.Cells(FILA, 1), mySheet.Cells(FILA, 14)).Font.ColorIndex = Comienzo
                    mySheet.Range(mySheet.Cells(FILA, 1), mySheet.Cells(FILA, 14)).Font.Bold = True
                    ' Row 13 becomes the column-header row. Data starts at row 14, which is why
                    ' the writing code later resets FILA to the literal 14 instead of reading it
                    ' from here.
                    FILA = FILA + 2
                    'SE CREAN LAS COLUMNAS PARA LA TABLA DE INGREDIENTE Y OBTENER LOS DATOS DE LA BASE DE DATOS
                    mySheet.Cells(FILA, 1) = "CÓDIGO INTERNO"
                    ' Ingredient headers: code in A, name across B:D, pounds in E, kilos in F. The
                    ' block writes at the end target A:B and E:F to match this layout.
                    mySheet.Cells(FILA, 2) = "INGREDIENTES"
                    mySheet.Cells(FILA, 5) = "LIBRAS"
                    mySheet.Cells(FILA, 6) = "KILOS"
                    ' B13:D13 is merged, the same three columns that each ingredient data row
                    ' merges for its name.
                    mySheet.Range(mySheet.Cells(FILA, 2), mySheet.Cells(FILA, 4)).Merge()
                    ' Borders and colours cover A13:F13 only, so column G stays an unformatted
                    ' separator between the two tables.
                    mySheet.Range(mySheet.Cells(FILA, 1), mySheet.Cells(FILA, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    mySheet.Range(mySheet.Cells(FILA, 1), mySheet.Cells(FILA, 6)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    mySheet.Range(mySheet.Cells(FILA, 1), mySheet.Cells(FILA, 6)).Interior.Color = colorFondo
                    mySheet.Range(mySheet.Cells(FILA, 1), mySheet.Cells(FILA, 6)).Font.ColorIndex = Comienzo
                    mySheet.Range(mySheet.Cells(FILA, 1), mySheet.Cells(FILA, 6)).Font.Bold = True
                    'SE CREAN LAS COLUMNAS PARA LA TABLA DE MATERIALES Y OBTENER LOS DATOS DE LA BASE DE DATOS
                    mySheet.Cells(FILA, 8) = "CÓDIGO INTERNO"
                    ' Material headers: code in H, name across I:L, quantity in M, unit in N.
                    ' These match the later writes to H:I, M and N.
                    mySheet.Cells(FILA, 9) = "MATERIALES"
                    mySheet.Cells(FILA, 13) = "CANTIDAD"
                    mySheet.Cells(FILA, 14) = "UNIDAD"
                    ' I13:L13 is merged to match the per-row merge of the material name cells.
                    mySheet.Range(mySheet.Cells(FILA, 9), mySheet.Cells(FILA, 12)).Merge()
                    mySheet.Range(mySheet.Cells(FILA, 8), mySheet.Cells(FILA, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    mySheet.Range(mySheet.Cells(FILA, 8), mySheet.Cells(FILA, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                    mySheet.Range(mySheet.Cells(FILA, 8), mySheet.Cells(FILA, 14)).Interior.Color = colorFondo
                    mySheet.Range(mySheet.Cells(FILA, 8), mySheet.Cells(FILA, 14)).Font.ColorIndex = Comienzo
                    mySheet.Range(mySheet.Cells(FILA, 8), mySheet.Cells(FILA, 14)).Font.Bold = True
                    'SE CREAN LAS TABLAS SI SE OCUPAN PARA LA INFORMACION QUE VIENE DE LA BASE DE DATOS
                    Dim tableIngredientes As New DataTable
                    ' Collects one row per packing material name in the same way, across all
                    ' outputs.
                    Dim tableMateriales As New DataTable
                    ' One variable is reused for every column. A DataColumn can belong to only one
                    ' table, so a fresh instance has to be assigned before each column is set up
                    ' and added.
                    Dim column As New DataColumn
                    'CREA COLUMNAS
                    column.ColumnName = "CodigoInternoIngrediente"
                    ' No DataType is set, so the code column holds strings.
                    tableIngredientes.Columns.Add(column)
                    column = New DataColumn
                    column = New DataColumn
                    ' The name column is the merge key used by every ingredient search below.
                    column.ColumnName = "NombreIngrediente"
                    tableIngredientes.Columns.Add(column)
                    column = New DataColumn
                    column = New DataColumn
                    ' Decimal typing is required here. The merge step reads this column with
                    ' Field(Of Decimal), and that cast would fail on a string column.
                    column.DataType = System.Type.GetType("System.Decimal")
                    column.ColumnName = "Libras"
                    tableIngredientes.Columns.Add(column)
                    column = New DataColumn
                    ' Kilos is also Decimal, so it can be summed with Field/SetField exactly like
                    ' Libras.
                    column.DataType = System.Type.GetType("System.Decimal")
                    column.ColumnName = "Kilos"
                    tableIngredientes.Columns.Add(column)
                    column = New DataColumn
                    ' Material code, stored as text. It also receives the literal "S/N" for
                    ' materials that have no catalogue product.
                    column.ColumnName = "CodigoInternoMaterial"
                    tableMateriales.Columns.Add(column)
                    column = New DataColumn
                    column = New DataColumn
                    ' Material name is the merge key for the materials table.
                    column.ColumnName = "NombreMaterial"
                    tableMateriales.Columns.Add(column)
                    column = New DataColumn
                    column = New DataColumn
                    ' Decimal so that quantities from different output rows add up through
                    ' Field(Of Decimal) and SetField.
                    column.DataType = System.Type.GetType("System.Decimal")
                    column.ColumnName = "CantidadMaterial"
                    tableMateriales.Columns.Add(column)
                    column = New DataColumn
                    ' Spelled with a lower-case u, while later code writes row("UnidadMaterial").
                    ' DataTable column lookup by name ignores case when no two columns differ only
                    ' in case, so both spellings reach this column.
                    column.ColumnName = "unidadMaterial"
                    tableMateriales.Columns.Add(column)
                    column = New DataColumn
                    'SI SE SELECCIONA EL RADIO DE 2023
                    If Rb2023.Checked = True Then
                        ' 2023 path: one connection object serves all three output blocks in turn.
                        ' Each block opens it and closes it when done, so the next block can call
                        ' Open on the same object.
                        Dim connection As New SqlConnection
                        connection.ConnectionString = conection
                        TotalPiezasEnvasadas = 0
                        'SI SE ELIGIO SALIDA DE DESECHO O LA OPCION DE TODO
                        If CmbTipoSalida.Text = "SALIDA DE DESECHO" Or CmbTipoSalida.Text = "TODO" Then
                            'SE REALIZA UNA CONSULTA EN BASE A LAS FECHAS ELEGIDAS Y OBTIENE LA INFORMACION REQUERIDA, DESECHO
                            connection.Open()
                            ' SELECT * over five joined tables. Every ordinal read below, such as
                            ' 88, 50 or 82, is a position in that combined column list, so adding
                            ' or reordering a column in any of these tables shifts what each read
                            ' picks up.
                            Dim command As New SqlCommand(" select * from SalidaPTDesecho SD " +
                                                      "  inner join Detalle_SalidaPTDesecho DSD ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho " +
                                                      "  inner join Piezas_Desecho PD on PD.Id_Desecho=DSD.Id_PiezasDesecho " +
                                                      "  inner join Envazado_Lotes EL on pd.id_envasado = el.Id_Envasado " +
                                                      "  inner join Detalle_PresentacionesProduccion DPP  on DPP.Id_DetallePresentacionProduccion = EL.Id_PresentacionProduccion " +
                                                      "  WHERE SD.Fecha between @FechaInicio and @FechaFin ", connection)
                            ' The dates are bound as parameters rather than pasted into the SQL
                            ' text, so their text form is never parsed as SQL.
                            command.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            command.Parameters.AddWithValue("@FechaFin", FechaFin)
                            ' This reader stays open on connection for the whole loop. That is why
                            ' every lookup inside the loop opens a connection of its own.
                            Dim ReadDesecho As SqlDataReader = command.ExecuteReader()
                            'SE OBTIENE TODA LA INFORMACION, ALMACENA EN VARIABLES E INICIA EL PROCESO PARA CONTABILIZAR
                            While ReadDesecho.Read
                                'SE ALMACENAN LAS VARIABLES
                                Id_Formula_M = ReadDesecho(88)
                                ' CDec turns ordinal 11 into a Decimal. A NULL there would make
                                ' CDec throw, and the Finally below would then end the report.
                                LibrasMuestras = CDec(ReadDesecho(11))
                                ' Presentation text from ordinal 8. The material step compares it
                                ' with "2 ONZAS" to choose the film divisor.
                                Presentacion = ReadDesecho(8)
                                ' Piece count from ordinal 10. Every material quantity for this
                                ' desecho row is derived from it.
                                Pzas_Envazadas_M = ReadDesecho(10)
                                ' LibrasTotal_M is the pound base that each ingredient percentage
                                ' of this row is applied to.
                                LibrasTotal_M = LibrasMuestras
                                ' Production presentation id. Both the adjustment lookup and its
                                ' theoretical-pound fallback use it as their key.
                                Id_DetallePresentacionProduccion_M = ReadDesecho(50)
                                ' Presentation piece id. The Lotificacion_Materiales lookup at the
                                ' end of this row is filtered by it.
                                Id_detallepresentacionpiezas_M = ReadDesecho(82)

                                '----------ZONA PARA OBTENER LOS INGREDIENTES-----------

                                'SE REALIZA OTRA CONSULTA CON EL ID DE PRESENTACION Y OBTENER TODOS LOS PRODUCTOS
                                Dim connection2 As New SqlConnection
                                connection2.ConnectionString = conection
                                connection2.Open()
                                ' Lists every ingredient of the row's formula: Detalle_Formulas
                                ' gives each ingredient's percentage, and Catalogo_Productos gives
                                ' its name and internal code.
                                Dim commands As New SqlCommand(" select * from Catalogo_Formulas CF " +
                                                      " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " +
                                                      " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " +
                                                      " where CF.Id_Formula = @Id_Formula ", connection2)
                                ' Id_Formula_M comes from ordinal 88 of the current desecho row.
                                commands.Parameters.AddWithValue("@Id_Formula", Id_Formula_M)
                                Dim Readerformulas As SqlDataReader = commands.ExecuteReader()
                                'SE OBTIENE TODA LA INFORMACION Y SE INGRESA INICIA EL PROCESO
                                While Readerformulas.Read
                                    'SE ALMACENAN LAS VARIABLES
                                    Id_producto = Readerformulas(14)
                                    ' Internal code from ordinal 21. It is stored only when the
                                    ' name is seen for the first time.
                                    CodigoInternoIngrediente = Readerformulas(21)
                                    ' The name decides whether this ingredient adds to an existing
                                    ' row or starts a new one.
                                    NombreIngrediente = Readerformulas(15)
                                    ' Percentage of the formula for this ingredient. Dividing by
                                    ' 100 on the next line turns it into a fraction.
                                    CantidadIngrediente = Readerformulas(12)
                                    ' Baseline pounds before any lot correction. For example, 12.5
                                    ' percent of an 80 lb row gives 10 lb.
                                    IngredienteNecesarioLB = (CantidadIngrediente / 100) * LibrasTotal_M
                                    ' Reset for each ingredient. If the fallback lookup further
                                    ' down finds no row, this 0 is what gets copied into
                                    ' IngredienteNecesarioLB.
                                    SumarAjusteLibras = 0
                                    'SE BUSCA LOS AJUSTES DE LIBRAS Y SI ESTA (SI) SE CALCULA EL INGREDIENTE
                                    If NombreIngrediente <> "Aguacate Hass" Then
                                        ' Only an ingredient not named exactly "Aguacate Hass"
                                        ' reaches this point; that one keeps its baseline pounds.
                                        ' A third connection is opened because connection2 still
                                        ' carries Readerformulas.
                                        Dim connectionAjustes As New SqlConnection
                                        connectionAjustes.ConnectionString = conection
                                        connectionAjustes.Open()
                                        ' Correction records for this production presentation and
                                        ' this product. Several rows may come back, and each one
                                        ' marked "SI" is applied on top of the previous result.
                                        Dim CmmAjustes As New SqlCommand(" select * from Lotificacion_Productos " +
                                                                  " where Id_DetallePresentacionesProduccion = @Id_DetallePresentacion " +
                                                      " and Id_Producto = @Id_Producto ", connectionAjustes)
                                        CmmAjustes.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                        Dim ReaderAjustes As SqlDataReader = CmmAjustes.ExecuteReader()
                                        ' Rows are applied in reader order and compound. After the
                                        ' first "SI" row, the adjusted pounds become the baseline
                                        ' for the next one.
                                        While ReaderAjustes.Read
                                            'SE ALMACENAN LAS VARIABLES
                                            AdicionCantidad = ReaderAjustes(10)
                                            ' Pounds added or removed in the lot for this product,
                                            ' from ordinal 11.
                                            AjusteLbs = ReaderAjustes(11)
                                            ' Pounds the lot finally needed, adjustment included,
                                            ' from ordinal 3.
                                            LibrasNecesarias = ReaderAjustes(3)
                                            'SI SE REALIZO ALGUN AJUSTE DE INGREDIENTE SE CALCULA
                                            If AdicionCantidad = "SI" Then
                                                ' Recovers the pounds the lot would have needed
                                                ' without the adjustment.
                                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                                ' A non-zero original lets the adjustment be applied
                                                ' as a ratio. A zero original means the recorded
                                                ' adjustment equals the recorded need, and the Else
                                                ' branch rebuilds the original from theoretical
                                                ' pounds instead.
                                                If LibrasOriginal <> 0 Then
                                                    ' Scales the lot adjustment to this row's pounds.
                                                    ' With 11 lb needed and a 1 lb adjustment, the
                                                    ' original is 10 lb, so a 10 lb baseline gains 10 ×
                                                    ' 1 / 10 = 1 lb.
                                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                    ' In that example the adjusted total is 10 + 1 = 11
                                                    ' lb, which replaces IngredienteNecesarioLB after
                                                    ' the If.
                                                    SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                Else
                                                    ' Yet another connection, because ReaderAjustes is
                                                    ' still open on connectionAjustes.
                                                    Dim connectionObtener As New SqlConnection
                                                    connectionObtener.ConnectionString = conection
                                                    connectionObtener.Open()
                                                    ' Reads the production presentation record to get
                                                    ' its theoretical pound total.
                                                    Dim CmmObtener As New SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion = @Id_DetallePresentacion ", connectionObtener)
                                                    CmmObtener.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                                    Dim ReaderObtener As SqlDataReader = CmmObtener.ExecuteReader()
                                                    ' One id normally gives one row. If several came
                                                    ' back, the calculation from the last one is kept.
                                                    While ReaderObtener.Read
                                                        'OBTIENE EL TOTAL DE LIBRAS TEORICAS Y CALCULA EL AJUSTE DE LIBRAS
                                                        Dim TotalLibrasTeoricas As Decimal = 0
                                                        ' Theoretical pounds of the whole production
                                                        ' presentation, from ordinal 7.
                                                        TotalLibrasTeoricas = ReaderObtener(7)
                                                        ' Rebuilds the original pounds from the percentage.
                                                        ' For example, 12.5 percent of 400 theoretical lb
                                                        ' gives 50 lb.
                                                        LibrasOriginal = CantidadIngrediente / 100 * TotalLibrasTeoricas
                                                        ' The adjustment becomes the difference from the
                                                        ' recorded need. With 55 lb needed, that is 55 − 50
                                                        ' = 5 lb.
                                                        AjusteLbs = LibrasNecesarias - LibrasOriginal
                                                        ' Same ratio as the main branch. A 10 lb baseline
                                                        ' gains 10 × 5 / 50 = 1 lb.
                                                        CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                        ' Baseline plus the extra, 11 lb in that example.
                                                        SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                    End While
                                                    ' Closed right after this single lookup, so it is
                                                    ' not held open for the rest of the adjustment loop.
                                                    connectionObtener.Close()
                                                End If
                                                'SE SUMAN LAS LIBRAS DEL EXCEDENTE DEL AJUSTE
                                                IngredienteNecesarioLB = SumarAjusteLibras
                                            End If
                                        End While
                                        connectionAjustes.Close()
                                    End If
                                    'SE OBTIENEN LAS KILOS NECESARIAS
                                    IngredienteNecesarioKG = (IngredienteNecesarioLB / 2.20462)
                                    'SE BUSCA SI YA SE REGISTRO EL INGREDIENTE
                                    Dim ExisteI As Boolean
                                    ' Linear search by name over the rows gathered so far. On a
                                    ' match, both totals grow and the search stops. With an empty
                                    ' table the loop body never runs, so ExisteI is still False
                                    ' and a row is inserted.
                                    For Each dItemI As DataRow In tableIngredientes.Rows
                                        ' Names are compared as text. Products with the same
                                        ' spelling merge even when their internal codes differ,
                                        ' and the row keeps the code of the first occurrence.
                                        If dItemI("NombreIngrediente").ToString = NombreIngrediente Then
                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                            dItemI.SetField(Of Decimal)("Libras", dItemI.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            ' Kilos were computed as pounds divided by 2.20462, so
                                            ' the 11 lb example adds about 4.9895 kg here. Each
                                            ' addition carries its own division rather than one
                                            ' conversion of the final total.
                                            dItemI.SetField(Of Decimal)("Kilos", dItemI.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            ExisteI = True
                                            Exit For
                                        Else
                                            'EN CONTRARIO 
                                            ExisteI = False
                                        End If
                                    Next dItemI
                                    'NO LO ENCUENTRA CREA FILA  Y INSERTA VALORES
                                    If ExisteI = False Then
                                        ' First occurrence of this name. The new row holds the
                                        ' code, the name and the amounts computed for this
                                        ' ingredient.
                                        Dim row As DataRow
                                        row = tableIngredientes.NewRow
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        tableIngredientes.Rows.Add(row)
                                    End If
                                End While
                                ' Closing connection2 ends Readerformulas before the material
                                ' lookup opens its own connection.
                                connection2.Close()

                                '----------ZONA PARA OBTENER LOS MATERIALES-----------

                                'SE REALIZA UNA CONSULTA EN BASE A LOS MATERIALES DEL LOTE PARA CONTABILIZAR
                                Dim connectionM As New SqlConnection
                                connectionM.ConnectionString = conection
                                connectionM.Open()
                                ' Packing materials recorded for the presentation piece entry,
                                ' limited to products with quality 'M. Envasado'. Ordinals 16, 10
                                ' and 20 below are positions in this three-table SELECT *.
                                Dim CmmM As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " +
                                                      "  inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " +
                                                      "  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                      " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", connectionM)
                                ' Id_detallepresentacionpiezas_M comes from ordinal 82 of the
                                ' desecho row.
                                CmmM.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_detallepresentacionpiezas_M)
                                Dim ReaderM As SqlDataReader = CmmM.ExecuteReader()
                                'SE LEEN LOS DATOS ALMACENADOS EN LAS VARIABLES
                                While ReaderM.Read
                                    'SE ALMACENAN LAS VARIABLES
                                    CodigoInternoMaterial = ReaderM(16)
                                    ' Material name, used as the merge key for the materials
                                    ' table.
                                    NombreMaterial = ReaderM(10)
                                    ' The first four characters decide how the quantity is
                                    ' computed. A name shorter than four characters is taken
                                    ' whole.
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    ' Unit text from the unit-of-measure table. It is kept only
                                    ' for the first row of each name.
                                    UnidadMaterial = ReaderM(20)
                                    'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                    If CompararMaterial = "Film" Then
                                        ' In this block only the mixed-case prefix "Film" counts
                                        ' as film. Within film, presentation "2 ONZAS" uses
                                        ' divisor 18 and any other presentation uses 12.
                                        If Presentacion = "2 ONZAS" Then
                                            ' For 360 pieces: 360 × 0.93 / 18 = 18.6.
                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                        Else
                                            ' For 360 pieces of any other presentation: 360 × 0.93
                                            ' / 12 = 27.9.
                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                        End If
                                    Else
                                        ' Any non-film material counts one unit per piece, so 360
                                        ' pieces give 360.
                                        MaterialNecesario = (Pzas_Envazadas_M * 1)
                                    End If
                                    'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                    Dim Existe As Boolean
                                    ' Same name-based merge as for ingredients, adding only the
                                    ' quantity. The unit of the first occurrence is kept.
                                    For Each dItem As DataRow In tableMateriales.Rows
                                        If dItem("NombreMaterial").ToString = NombreMaterial Then
                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                            dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            Existe = True
                                            Exit For
                                        Else
                                            'EN CONTRARIO SI NO LO ENCUENTRA 
                                            Existe = False
                                        End If
                                    Next dItem
                                    'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                    If Existe = False Then
                                        ' New material name. The unit is written through
                                        ' row("UnidadMaterial"), which resolves to the
                                        ' unidadMaterial column.
                                        Dim row As DataRow
                                        row = tableMateriales.NewRow
                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                        row("NombreMaterial") = NombreMaterial
                                        row("CantidadMaterial") = MaterialNecesario
                                        row("UnidadMaterial") = UnidadMaterial
                                        tableMateriales.Rows.Add(row)
                                    End If
                                End While
                                connectionM.Close()

                            End While
                            ' Must be closed so the reproceso block can call Open on the same
                            ' connection object.
                            connection.Close()
                        End If
                        'SI SE ELIGIO SALIDA DE REPROCESO O LA OPCION DE TODO
                        If CmbTipoSalida.Text = "SALIDA DE REPROCESO" Or CmbTipoSalida.Text = "TODO" Then
                            'SE REALIZA UNA CONSULTA EN BASE A LAS FECHAS ELEGIDAS Y OBTIENE LA INFORMACION REQUERIDA, REPROCESO
                            connection.Open()
                            Dim command As New SqlCommand(" select * from SalidaPTReproceso SR " +
                                                      "  inner join Detalle_SalidaPTReproceso DSR ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso " +
                                                      "  inner join Reproceso R ON R.Id_Reproceso=DSR.Id_PiezasReproceso " +
                                                      "  inner join detalle_presentacionesproduccion DPP on R.Id_PresentacionProduccion =DPP.Id_DetallePresentacionProduccion " +
                                                      "  /*inner join Envazado_Lotes EL on EL.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion*/ " +
                                                      "  WHERE SR.Fecha between @FechaInicio and @FechaFin ", connection)
                            command.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            command.Parameters.AddWithValue("@FechaFin", FechaFin)
                            ' Held open on connection for the whole loop. Every lookup below uses
                            ' its own connection.
                            Dim ReadReproceso As SqlDataReader = command.ExecuteReader()
                            'SE OBTIENE TODA LA INFORMACION, ALMACENA EN VARIABLES E INICIA EL PROCESO PARA CONTABILIZAR
                            While ReadReproceso.Read
                                'SE ALMACENAN LAS VARIABLES
                                Id_Formula_M = ReadReproceso(33)
                                ' Assigned without CDec, so the value goes through an implicit
                                ' conversion from the column's type.
                                LibrasMuestras = ReadReproceso(11)
                                ' Pieces from ordinal 10 drive every material quantity for this
                                ' reproceso row.
                                Pzas_Envazadas_M = ReadReproceso(10)
                                LibrasTotal_M = LibrasMuestras
                                ' Key for the adjustment lookup and for the Envazado_Lotes query
                                ' below.
                                Id_DetallePresentacionProduccion_M = ReadReproceso(31)
                                ' Lot id, used only to find the Envazado_Lotes row.
                                Id_Lote_R = ReadReproceso(9)
                                ' Raw presentation text. It is replaced just below when the
                                ' catalogue has an active entry with this description.
                                Presentacion = ReadReproceso(8)
                                Dim connectionPresentacion As New SqlConnection
                                connectionPresentacion.ConnectionString = conection
                                connectionPresentacion.Open()
                                ' Active presentations (Estatus '1') whose description equals the
                                ' raw text.
                                Dim CmmPresentacion As New SqlCommand(" select * from Catalogo_Presentaciones CP " +
                                                                  " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                                      " where CP.Descripcion = @Presentacion and CP.Estatus = '1' ", connectionPresentacion)
                                CmmPresentacion.Parameters.AddWithValue("@Presentacion", Presentacion)
                                Dim ReaderPresentacion As SqlDataReader = CmmPresentacion.ExecuteReader()
                                ' If several rows match, the last one wins. With no match,
                                ' Presentacion keeps the raw text from ordinal 8.
                                While ReaderPresentacion.Read
                                    ' Rebuilt from catalogue ordinal 5, a space and the unit name.
                                    ' A row holding "2" and "ONZAS" would give "2 ONZAS", the
                                    ' value the film rule tests for.
                                    Presentacion = ReaderPresentacion(5) & " " & ReaderPresentacion("Unidad_Medida")
                                End While
                                connectionPresentacion.Close()
                                'SE OBTIENE EL ID DETALLE DE PRESENTACION PRODUCCION PARA OBTENER FORMULA DE REPROCESO NA
                                Id_detallepresentacionpiezas_M = ""
                                Dim connectionEnvasadoLotes As New SqlConnection
                                connectionEnvasadoLotes.ConnectionString = conection
                                connectionEnvasadoLotes.Open()
                                ' Matches on the rebuilt presentation text, so this query has to
                                ' run after the catalogue lookup above. With no match, the id
                                ' stays empty.
                                Dim CmmEnvasadoLotes As New SqlCommand(" select * from Envazado_Lotes WHERE Id_PresentacionProduccion = @Id_DetallePresentacion " + " and Id_Lote = @Id_Lote " + "and Presentacion = @Presentacion ", connectionEnvasadoLotes)
                                CmmEnvasadoLotes.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                CmmEnvasadoLotes.Parameters.AddWithValue("@Id_Lote", Id_Lote_R)
                                CmmEnvasadoLotes.Parameters.AddWithValue("@Presentacion", Presentacion)
                                Dim ReaderEnvasadoLotes As SqlDataReader = CmmEnvasadoLotes.ExecuteReader()
                                While ReaderEnvasadoLotes.Read
                                    ' Ordinal 55 of the Envazado_Lotes row feeds the material
                                    ' queries later in this row. If several rows match, the last
                                    ' one is kept.
                                    Id_detallepresentacionpiezas_M = ReaderEnvasadoLotes(55)
                                End While
                                connectionEnvasadoLotes.Close()
                                'SI LA PRESENTACION CUENTA CON FORMULA NO ASIGNADA
                                If Presentacion = "NA" Then
                                    ' Only a presentation that still reads "NA" after the rewrite
                                    ' comes here, to take its formula from the catalogue entry
                                    ' coded "NA".
                                    Dim connectionPresentacionFN As New SqlConnection
                                    connectionPresentacionFN.ConnectionString = conection
                                    connectionPresentacionFN.Open()
                                    ' Looks up the "NA" code in Catalogo_Presentaciones by
                                    ' codigo_Presentacion, not by description.
                                    Dim CmmPresentacionFN As New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion = @Presentacion ", connectionPresentacionFN)
                                    CmmPresentacionFN.Parameters.AddWithValue("@Presentacion", Presentacion)
                                    Dim ReaderPresentacionFN As SqlDataReader = CmmPresentacionFN.ExecuteReader()
                                    While ReaderPresentacionFN.Read
                                        ' Replaces the formula id from ordinal 33, so the
                                        ' ingredient query below uses the "NA" catalogue formula.
                                        Id_Formula_M = ReaderPresentacionFN(8)
                                        CantidadMaterial = ReaderPresentacionFN(5)
                                    End While
                                    connectionPresentacionFN.Close()
                                End If

                                '----------ZONA PARA OBTENER LOS INGREDIENTES-----------

                                'SE REALIZA OTRA CONSULTA CON EL ID DE PRESENTACIO N Y OBTENER TODOS LOS PRODUCTOS
                                Dim connectionR As New SqlConnection
                                connectionR.ConnectionString = conection
                                connectionR.Open()
                                ' Same formula query as in the desecho block, now for the
                                ' reproceso row's formula id.
                                Dim CmmR As New SqlCommand(" select * from Catalogo_Formulas CF " +
                                                      " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " +
                                                      " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " +
                                                      " where CF.Id_Formula = @Id_Formula ", connectionR)
                                CmmR.Parameters.AddWithValue("@Id_Formula", Id_Formula_M)
                                Dim ReaderCMM As SqlDataReader = CmmR.ExecuteReader()
                                'SE OBTIENE TODA LA INFORMACION Y SE INGRESA INICIA EL PROCESO
                                While ReaderCMM.Read
                                    'SE ALMACENAN LAS VARIABLES
                                    Id_producto = ReaderCMM(14)
                                    CodigoInternoIngrediente = ReaderCMM(21)
                                    NombreIngrediente = ReaderCMM(15)
                                    CantidadIngrediente = ReaderCMM(12)
                                    ' Baseline from the reproceso pounds. For example, 5 percent
                                    ' of 200 lb gives 10 lb.
                                    IngredienteNecesarioLB = (CantidadIngrediente / 100) * LibrasTotal_M
                                    SumarAjusteLibras = 0
                                    'SE BUSCA LOS AJUSTES DE LIBRAS Y SI ESTA (SI) SE CALCULA EL INGREDIENTE
                                    If NombreIngrediente <> "Aguacate Hass" Then
                                        ' Lot corrections are looked up for every ingredient
                                        ' except the exact name "Aguacate Hass". The connection is
                                        ' separate because connectionR still holds ReaderCMM.
                                        Dim connectionAjustes As New SqlConnection
                                        connectionAjustes.ConnectionString = conection
                                        connectionAjustes.Open()
                                        ' Corrections keyed by production presentation and
                                        ' product, the 2023 layout.
                                        Dim CmmAjustes As New SqlCommand(" select * from Lotificacion_Productos " +
                                                                  " where Id_DetallePresentacionesProduccion = @Id_DetallePresentacion " +
                                                      " and Id_Producto = @Id_Producto ", connectionAjustes)
                                        CmmAjustes.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                        Dim ReaderAjustes As SqlDataReader = CmmAjustes.ExecuteReader()
                                        ' Each "SI" row compounds on the pounds left by the
                                        ' previous one.
                                        While ReaderAjustes.Read
                                            'SE ALMACENAN LAS VARIABLES
                                            AdicionCantidad = ReaderAjustes(10)
                                            AjusteLbs = ReaderAjustes(11)
                                            LibrasNecesarias = ReaderAjustes(3)
                                            'SI SE REALIZO ALGUN AJUSTE DE INGREDIENTE SE CALCULA
                                            If AdicionCantidad = "SI" Then
                                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                                ' A zero original switches to the theoretical-pound
                                                ' fallback.
                                                If LibrasOriginal <> 0 Then
                                                    ' With 24 lb needed and a −6 lb adjustment, the
                                                    ' original is 30 lb, and a 10 lb baseline changes by
                                                    ' 10 × (−6) / 30 = −2 lb. A negative adjustment
                                                    ' therefore lowers the total.
                                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                    ' Baseline plus the scaled adjustment, 8 lb in that
                                                    ' example.
                                                    SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                Else
                                                    Dim connectionObtener As New SqlConnection
                                                    connectionObtener.ConnectionString = conection
                                                    connectionObtener.Open()
                                                    ' Reads the 2023 production presentation record for
                                                    ' its theoretical pounds at ordinal 7.
                                                    Dim CmmObtener As New SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion = @Id_DetallePresentacion ", connectionObtener)
                                                    CmmObtener.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                                    Dim ReaderObtener As SqlDataReader = CmmObtener.ExecuteReader()
                                                    While ReaderObtener.Read
                                                        'OBTIENE EL TOTAL DE LIBRAS TEORICAS Y CALCULA EL AJUSTE DE LIBRAS
                                                        Dim TotalLibrasTeoricas As Decimal = 0
                                                        TotalLibrasTeoricas = ReaderObtener(7)
                                                        ' For example, 5 percent of 200 theoretical lb gives
                                                        ' an original of 10 lb.
                                                        LibrasOriginal = CantidadIngrediente / 100 * TotalLibrasTeoricas
                                                        ' With a recorded need of 12 lb, the adjustment
                                                        ' becomes 2 lb.
                                                        AjusteLbs = LibrasNecesarias - LibrasOriginal
                                                        ' A 10 lb baseline then gains 10 × 2 / 10 = 2 lb,
                                                        ' for 12 lb in all.
                                                        CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                        SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                    End While
                                                    connectionObtener.Close()
                                                End If
                                                'SE SUMAN LAS LIBRAS DEL EXCEDENTE DEL AJUSTE
                                                IngredienteNecesarioLB = SumarAjusteLibras
                                            End If
                                        End While
                                        connectionAjustes.Close()
                                    End If
                                    'SE OBTIENEN LAS KILOS NECESARIAS
                                    IngredienteNecesarioKG = (IngredienteNecesarioLB / 2.20462)
                                    'SE BUSCA SI YA SE REGISTRO EL INGREDIENTE
                                    Dim ExisteI As Boolean
                                    For Each dItemI As DataRow In tableIngredientes.Rows
                                        If dItemI("NombreIngrediente").ToString = NombreIngrediente Then
                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                            dItemI.SetField(Of Decimal)("Libras", dItemI.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            dItemI.SetField(Of Decimal)("Kilos", dItemI.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            ExisteI = True
                                            Exit For
                                        Else
                                            'EN CONTRARIO 
                                            ExisteI = False
                                        End If
                                    Next dItemI
                                    'NO LO ENCUENTRA CREA FILA  Y INSERTA VALORES
                                    If ExisteI = False Then
                                        Dim row As DataRow
                                        row = tableIngredientes.NewRow
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        tableIngredientes.Rows.Add(row)
                                    End If
                                End While
                                ' The ingredient reader is closed before the material branch opens
                                ' further connections.
                                connectionR.Close()

                                '----------ZONA PARA OBTENER LOS MATERIALES-----------

                                'SE BSUCA EL TIPO DE REPROCESO, SI ES DE PRODUCCION
                                OrigenReproceso = ReadReproceso(19)
                                ' Ordinal 19 chooses the material path: PRODUCCION without a
                                ' product, PRODUCCION with a product, or any other origin. A NULL
                                ' product id at ordinal 21 becomes 0, so the zero test picks the
                                ' no-product path.
                                If IsDBNull(ReadReproceso(21)) = False Then
                                    Id_producto = ReadReproceso(21)
                                Else
                                    Id_producto = 0
                                End If
                                'SI ES DE PRODUCCION Y NO CUENTA CON ID_PRODUCTO SE BUSCA Y OBTIENE EL MATERIAL
                                If OrigenReproceso = "PRODUCCION" And Id_producto = 0 Then
                                    ' PRODUCCION origin without a catalogue product, so the code
                                    ' column shows the literal "S/N".
                                    CodigoInternoMaterial = "S/N"
                                    ' The material name is taken straight from ordinal 64 of the
                                    ' joined reproceso row.
                                    NombreMaterial = ReadReproceso(64)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    ' The unit is fixed as "PIEZA" on this path.
                                    UnidadMaterial = "PIEZA"
                                    'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                    If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                        ' Both capitalisations of the film prefix are accepted
                                        ' here. The divisor depends on the rebuilt Presentacion.
                                        If Presentacion = "2 ONZAS" Then
                                            ' For 240 pieces of "2 ONZAS": 240 × 0.93 / 18 = 12.4.
                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                        Else
                                            ' For 240 pieces of another presentation: 240 × 0.93 /
                                            ' 12 = 18.6.
                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                        End If
                                    Else
                                        ' One unit per piece for anything that is not film.
                                        MaterialNecesario = (Pzas_Envazadas_M * 1)
                                    End If
                                    'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                    Dim Existe As Boolean
                                    ' Merged by name with materials coming from every other path
                                    ' and output type.
                                    For Each dItem As DataRow In tableMateriales.Rows
                                        If dItem("NombreMaterial").ToString = NombreMaterial Then
                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                            dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            Existe = True
                                            Exit For
                                        Else
                                            'EN CONTRARIO SI NO LO ENCUENTRA 
                                            Existe = False
                                        End If
                                    Next dItem
                                    'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                    If Existe = False Then
                                        ' "S/N" and "PIEZA" are stored only when this name is new.
                                        ' An existing row keeps its own code and unit.
                                        Dim row As DataRow
                                        row = tableMateriales.NewRow
                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                        row("NombreMaterial") = NombreMaterial
                                        row("CantidadMaterial") = MaterialNecesario
                                        row("UnidadMaterial") = UnidadMaterial
                                        tableMateriales.Rows.Add(row)
                                    End If
                                ElseIf OrigenReproceso = "PRODUCCION" And Id_producto <> 0 Then
                                    'SI ES DE PRODUCCION Y CUENTA CON ID_PRODUCTO SE BUSCA EN LA TABLA CATALAGO_PRODUCTOS EL MATERIAL

                                    Dim connectionR3 As New SqlConnection
                                    connectionR3.ConnectionString = conection
                                    connectionR3.Open()
                                    Dim CmmR3 As New SqlCommand(" SELECT * FROM Catalogo_Productos CP " +
                                                      "  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                      " where CP.Id_Producto = @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", connectionR3)
                                    CmmR3.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                    Dim ReaderCMM3 As SqlDataReader = CmmR3.ExecuteReader()
                                    'SE OBTIENE TODA LA INFORMACION Y SE INGRESA INICIA EL PROCESO
                                    While ReaderCMM3.Read
                                        ' Catalogue ordinals 7, 1 and 11 give code, name and unit
                                        ' in this two-table join.
                                        CodigoInternoMaterial = ReaderCMM3(7)
                                        NombreMaterial = ReaderCMM3(1)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = ReaderCMM3(11)
                                        'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion = "2 ONZAS" Then
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                            Else
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                            End If
                                        ElseIf CompararMaterial = "Char" Or CompararMaterial = "CHAR" Then
                                            'SE REALIZA UNA CONSULTA EN BASE A LOS MATERIALES DEL LOTE PARA CONTABILIZAR
                                            Dim connectionM3 As New SqlConnection
                                            connectionM3.ConnectionString = conection
                                            connectionM3.Open()
                                            ' COUNT(*) over the same join used below decides
                                            ' between listing the lot materials and falling back
                                            ' to the product itself.
                                            Dim CmmM3 As New SqlCommand(" SELECT count(*) FROM Lotificacion_Materiales LM " +
                                                              " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " +
                                                              " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                              " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", connectionM3)
                                            ' Uses the piece entry id found in Envazado_Lotes
                                            ' earlier for this row.
                                            CmmM3.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_detallepresentacionpiezas_M)
                                            'DECLARA LA VARIABLE CON EL RESULTADO DE LA CONSULTA SOBRE LA CANTIDAD DE MATERIALES
                                            Dim CantidadMateriales As Integer
                                            ' ExecuteScalar returns the first column of the first
                                            ' row, which here is the count.
                                            CantidadMateriales = CmmM3.ExecuteScalar
                                            connectionM3.Close()
                                            'SI NO ES IGUAL A 0 ES PORQUE TIENE MATERIALES PARA ENVASADO
                                            If CantidadMateriales > 0 Then
                                                ' The lot lists materials, so each of them is added
                                                ' in place of the Char product. This needs its own
                                                ' connection while ReaderCMM3 is open.
                                                Dim connectionM4 As New SqlConnection
                                                connectionM4.ConnectionString = conection
                                                connectionM4.Open()
                                                ' Same filtered join as the count, now reading the
                                                ' rows.
                                                Dim CmmM4 As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " +
                                                              " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " +
                                                              " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                              " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", connectionM4)
                                                CmmM4.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_detallepresentacionpiezas_M)
                                                Dim ReaderM4 As SqlDataReader = CmmM4.ExecuteReader()
                                                'SE LEEN LOS DATOS ALMACENADOS EN LAS VARIABLES
                                                While ReaderM4.Read
                                                    'SE ALMACENAN LAS VARIABLES
                                                    CodigoInternoMaterial = ReaderM4(16)
                                                    ' Ordinals 10, 16 and 20 of the three-table join, as
                                                    ' in the desecho material lookup.
                                                    NombreMaterial = ReaderM4(10)
                                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                    UnidadMaterial = ReaderM4(20)
                                                    'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                                    If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                                        ' The film rule is applied to each listed lot
                                                        ' material on its own.
                                                        If Presentacion = "2 ONZAS" Then
                                                            ' For 180 pieces of "2 ONZAS": 180 × 0.93 / 18 =
                                                            ' 9.3.
                                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                                        Else
                                                            ' For 180 pieces of another presentation: 180 × 0.93
                                                            ' / 12 = 13.95.
                                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                                        End If
                                                    Else
                                                        MaterialNecesario = (Pzas_Envazadas_M * 1)
                                                    End If
                                                    'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                                    Dim Existe As Boolean
                                                    ' Each lot material merges into the shared materials
                                                    ' table by name.
                                                    For Each dItem As DataRow In tableMateriales.Rows
                                                        If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                            dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                            Existe = True
                                                            Exit For
                                                        Else
                                                            'EN CONTRARIO SI NO LO ENCUENTRA 
                                                            Existe = False
                                                        End If
                                                    Next dItem
                                                    'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                                    If Existe = False Then
                                                        Dim row As DataRow
                                                        row = tableMateriales.NewRow
                                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                        row("NombreMaterial") = NombreMaterial
                                                        row("CantidadMaterial") = MaterialNecesario
                                                        row("UnidadMaterial") = UnidadMaterial
                                                        tableMateriales.Rows.Add(row)
                                                    End If
                                                End While
                                                connectionM4.Close()
                                            Else
                                                'SI SON 0 MATERIALES SE LE DECLARA UN MATERIAL
                                                MaterialNecesario = (Pzas_Envazadas_M * 1)
                                                'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                                Dim Existe As Boolean
                                                ' No lot materials: the Char product itself counts
                                                ' one unit per piece. It still uses the code, name
                                                ' and unit read from the catalogue row at the top of
                                                ' this loop, since nothing has replaced them in
                                                ' between.
                                                For Each dItem As DataRow In tableMateriales.Rows
                                                    If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                        ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                        dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                        Existe = True
                                                        Exit For
                                                    Else
                                                        'EN CONTRARIO SI NO LO ENCUENTRA 
                                                        Existe = False
                                                    End If
                                                Next dItem
                                                'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                                If Existe = False Then
                                                    ' New name, so the catalogue values become the row.
                                                    Dim row As DataRow
                                                    row = tableMateriales.NewRow
                                                    row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                    row("NombreMaterial") = NombreMaterial
                                                    row("CantidadMaterial") = MaterialNecesario
                                                    row("UnidadMaterial") = UnidadMaterial
                                                    tableMateriales.Rows.Add(row)
                                                End If
                                            End If
                                        Else
                                            'SI NO TIENE CHAR
                                            MaterialNecesario = (Pzas_Envazadas_M * 1)
                                            'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                            Dim Existe As Boolean
                                            ' Any other prefix: the catalogue product counts one
                                            ' unit per piece and is merged by name.
                                            For Each dItem As DataRow In tableMateriales.Rows
                                                If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                    ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                    dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                    Existe = True
                                                    Exit For
                                                Else
                                                    'EN CONTRARIO SI NO LO ENCUENTRA 
                                                    Existe = False
                                                End If
                                            Next dItem
                                            'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                            If Existe = False Then
                                                Dim row As DataRow
                                                row = tableMateriales.NewRow
                                                row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                row("NombreMaterial") = NombreMaterial
                                                row("CantidadMaterial") = MaterialNecesario
                                                row("UnidadMaterial") = UnidadMaterial
                                                tableMateriales.Rows.Add(row)
                                            End If
                                        End If
                                    End While
                                    ' Closes the catalogue connection only after every Char
                                    ' sub-query has finished on its own connection.
                                    connectionR3.Close()
                                Else
                                    'SI NO ES DE REPROCESO PRODUCCION SE BUSCA UN PRODUCTO PRIMERO POR MEDIO DE LA FORMULA NA
                                    'SE BUSCA POR MEDIO DEL ID_PRESENTACIONPIEZAS

                                    'SE REALIZA UNA CONSULTA EN BASE A LOS MATERIALES QUE CUENTA PARA CONTABILIZARLOS
                                    Dim connectionM As New SqlConnection
                                    ' Every other origin first counts the packing materials listed
                                    ' for the lot's piece entry, on a connection opened just for
                                    ' the count.
                                    connectionM.ConnectionString = conection
                                    connectionM.Open()
                                    ' Counts the rows of the same join that the next query reads,
                                    ' so a zero skips straight to the presentation fallback.
                                    Dim CmmM As New SqlCommand(" SELECT count(*) FROM Lotificacion_Materiales LM " +
                                                      "  inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " +
                                                      "  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                      " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", connectionM)
                                    CmmM.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_detallepresentacionpiezas_M)
                                    'DECLARA LA VARIABLE CON EL RESULTADO DE LA CONSULTA SOBRE LA CANTIDAD DE MATERIALES
                                    Dim CantidadMateriales As Integer
                                    ' The count comes back from ExecuteScalar and is stored as an
                                    ' Integer.
                                    CantidadMateriales = CmmM.ExecuteScalar
                                    connectionM.Close()
                                    'SI NO ES IGUAL A 0 ES PORQUE TIENE MATERIALES PARA ENVASADO
                                    If CantidadMateriales > 0 Then
                                        ' The lot lists materials: each one is read and added.
                                        Dim connectionM2 As New SqlConnection
                                        connectionM2.ConnectionString = conection
                                        connectionM2.Open()
                                        Dim CmmM2 As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " +
                                                      "  inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " +
                                                      "  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                      " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", connectionM2)
                                        CmmM2.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_detallepresentacionpiezas_M)
                                        Dim ReaderM2 As SqlDataReader = CmmM2.ExecuteReader()
                                        'SE LEEN LOS DATOS ALMACENADOS EN LAS VARIABLES
                                        While ReaderM2.Read
                                            'SE ALMACENAN LAS VARIABLES
                                            CodigoInternoMaterial = ReaderM2(16)
                                            ' Ordinals 10, 16 and 20, as in the other
                                            ' Lotificacion_Materiales reads.
                                            NombreMaterial = ReaderM2(10)
                                            CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                            UnidadMaterial = ReaderM2(20)
                                            'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                            If CompararMaterial = "Film" Then
                                                ' Only the mixed-case prefix "Film" counts as film
                                                ' on this path. The divisor depends on Presentacion.
                                                If Presentacion = "2 ONZAS" Then
                                                    ' For 120 pieces of "2 ONZAS": 120 × 0.93 / 18 =
                                                    ' 6.2.
                                                    MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                                Else
                                                    ' For 120 pieces of another presentation: 120 × 0.93
                                                    ' / 12 = 9.3.
                                                    MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                                End If
                                            Else
                                                MaterialNecesario = (Pzas_Envazadas_M * 1)
                                            End If
                                            'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                            Dim Existe As Boolean
                                            For Each dItem As DataRow In tableMateriales.Rows
                                                If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                    ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                    dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                    Existe = True
                                                    Exit For
                                                Else
                                                    'EN CONTRARIO SI NO LO ENCUENTRA 
                                                    Existe = False
                                                End If
                                            Next dItem
                                            'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                            If Existe = False Then
                                                Dim row As DataRow
                                                row = tableMateriales.NewRow
                                                row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                row("NombreMaterial") = NombreMaterial
                                                row("CantidadMaterial") = MaterialNecesario
                                                row("UnidadMaterial") = UnidadMaterial
                                                tableMateriales.Rows.Add(row)
                                            End If
                                        End While
                                        connectionM2.Close()
                                    Else
                                        'SI NO TIENE MATERIALES SE REALIZA UNA CONSULTA PARA RETOMAR LA PRESENTACION Y SLECCIONAR SU FORMULA DE PRESENTACION
                                        Dim Id_Presentaciones As String = ""
                                        ' Fallback when the lot lists no materials: materials come
                                        ' from the presentation's own definition instead.
                                        Dim Id_Nombre_Presentacion As String = ""
                                        Dim Id_Pzas As String = ""
                                        ' Uses the raw presentation text from ordinal 8, not the
                                        ' rebuilt Presentacion, because the catalogue is searched
                                        ' by its description.
                                        Id_Nombre_Presentacion = ReadReproceso(8)
                                        Dim connectionPresentacionC As New SqlConnection
                                        connectionPresentacionC.ConnectionString = conection
                                        connectionPresentacionC.Open()
                                        ' Counts active presentations with that description to
                                        ' choose between the presentation definition and the
                                        ' product catalogue.
                                        Dim CmmPresentacionC As New SqlCommand(" SELECT count(*) from Catalogo_Presentaciones CP  " +
                                                                  " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida" +
                                                                      " where CP.Descripcion = @Descripcion and CP.Estatus = '1' ", connectionPresentacionC)
                                        CmmPresentacionC.Parameters.AddWithValue("@Descripcion", Id_Nombre_Presentacion)
                                        'DECLARA LA VARIABLE CON EL RESULTADO DE LA CONSULTA SOBRE LA CANTIDAD DE FORMULAS DE PRESENTACIONES
                                        Dim CantidadPresentaciones As Integer
                                        CantidadPresentaciones = CmmPresentacionC.ExecuteScalar
                                        connectionPresentacionC.Close()
                                        'SI NO ES IGUAL A 0 ES PORQUE TIENE FORMULAS DE PRESENTACIONES
                                        If CantidadPresentaciones > 0 Then
                                            'SE INICIA EL PROCESO PARA OBTENER EL NOMBRE DE LA PRESENTACION
                                            Dim connectionPresentacion2 As New SqlConnection
                                            ' At least one active presentation matches: each one
                                            ' contributes its listed materials.
                                            connectionPresentacion2.ConnectionString = conection
                                            connectionPresentacion2.Open()
                                            Dim CmmPresentacion2 As New SqlCommand(" select * from Catalogo_Presentaciones CP  " +
                                                                      " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida" +
                                                                      " where CP.Descripcion = @Descripcion and CP.Estatus = '1' ", connectionPresentacion2)
                                            CmmPresentacion2.Parameters.AddWithValue("@Descripcion", Id_Nombre_Presentacion)
                                            Dim ReaderPresentacion2 As SqlDataReader = CmmPresentacion2.ExecuteReader()
                                            ' With several matching presentations, every one adds
                                            ' its materials for the same piece count.
                                            While ReaderPresentacion2.Read
                                                ' Ordinal 0 is the id passed to the
                                                ' detalle_presentaciones query.
                                                Id_Pzas = ReaderPresentacion2(0)
                                                ' Presentation label rebuilt the same way as
                                                ' Presentacion. This local value, not Presentacion,
                                                ' decides the film divisor below.
                                                Id_Presentaciones = ReaderPresentacion2(5) & " " & ReaderPresentacion2("Unidad_Medida")

                                                '----------ZONA PARA OBTENER LOS MATERIALES-----------

                                                'SE REALIZA UNA CONSULTA PARA OPTENER LOS MATERIALES WEB 
                                                Dim connectionM3 As New SqlConnection
                                                ' Own connection, since ReaderPresentacion2 is still
                                                ' open on connectionPresentacion2.
                                                connectionM3.ConnectionString = conection
                                                connectionM3.Open()
                                                ' Materials defined for the presentation with
                                                ' Tipo_Material 'M. Envasado'. Ordinals 8, 14 and 18
                                                ' are positions in this three-table join.
                                                Dim CmmM3 As New SqlCommand(" select * from detalle_presentaciones DP " +
                                                      "  inner join Catalogo_Productos CP on DP.Id_Producto= CP.Id_Producto " +
                                                      "  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida" +
                                                      " where Id_Presentacion = @Id_Presentacion and Tipo_Material = 'M. Envasado' ", connectionM3)
                                                CmmM3.Parameters.AddWithValue("@Id_Presentacion", Id_Pzas)
                                                Dim ReaderM3 As SqlDataReader = CmmM3.ExecuteReader()
                                                'SE LEEN LOS DATOS ALMACENADOS EN LAS VARIABLES
                                                While ReaderM3.Read
                                                    'SE ALMACENAN LAS VARIABLES
                                                    CodigoInternoMaterial = ReaderM3(14)
                                                    NombreMaterial = ReaderM3(8)
                                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                    UnidadMaterial = ReaderM3(18)
                                                    'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                                    If CompararMaterial = "Film" Then
                                                        ' Mixed-case "Film" only, tested against
                                                        ' Id_Presentaciones.
                                                        If Id_Presentaciones = "2 ONZAS" Then
                                                            ' For 60 pieces of "2 ONZAS": 60 × 0.93 / 18 = 3.1.
                                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                                        Else
                                                            ' For 60 pieces of another presentation: 60 × 0.93 /
                                                            ' 12 = 4.65.
                                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                                        End If
                                                    Else
                                                        MaterialNecesario = (Pzas_Envazadas_M * 1)
                                                    End If
                                                    'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                                    Dim Existe As Boolean
                                                    For Each dItem As DataRow In tableMateriales.Rows
                                                        If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                            dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                            Existe = True
                                                            Exit For
                                                        Else
                                                            'EN CONTRARIO SI NO LO ENCUENTRA 
                                                            Existe = False
                                                        End If
                                                    Next dItem
                                                    'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                                    If Existe = False Then
                                                        Dim row As DataRow
                                                        row = tableMateriales.NewRow
                                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                        row("NombreMaterial") = NombreMaterial
                                                        row("CantidadMaterial") = MaterialNecesario
                                                        row("UnidadMaterial") = UnidadMaterial
                                                        tableMateriales.Rows.Add(row)
                                                    End If
                                                End While
                                                ' Closed inside the presentation loop, once for each
                                                ' presentation.
                                                connectionM3.Close()
                                            End While
                                            connectionPresentacion2.Close()
                                        Else
                                            'SI NO TIENE FORMULAS DE PRESENTACIONES
                                            Dim connectionR3 As New SqlConnection
                                            ' No active presentation either: fall back to the
                                            ' catalogue product of the reproceso row.
                                            connectionR3.ConnectionString = conection
                                            connectionR3.Open()
                                            Dim CmmR3 As New SqlCommand(" SELECT * FROM Catalogo_Productos CP  " +
                                                              " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida" +
                                                              " where CP.Id_Producto = @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", connectionR3)
                                            ' If(Id_producto, "") binds Id_producto unless it is
                                            ' Nothing, in which case an empty string is bound.
                                            CmmR3.Parameters.AddWithValue("@Id_Producto", If(Id_producto, ""))
                                            Dim ReaderCMM3 As SqlDataReader = CmmR3.ExecuteReader()
                                            'SE OBTIENE TODA LA INFORMACION Y SE INGRESA INICIA EL PROCESO
                                            While ReaderCMM3.Read
                                                ' Ordinals 7, 1 and 11 of the product and unit join.
                                                ' Only a product of quality 'M. Envasado' produces
                                                ' rows.
                                                CodigoInternoMaterial = ReaderCMM3(7)
                                                NombreMaterial = ReaderCMM3(1)
                                                CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                UnidadMaterial = ReaderCMM3(11)
                                                'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                                If CompararMaterial = "Film" Then
                                                    ' The film check here uses Presentacion, the rebuilt
                                                    ' label.
                                                    If Presentacion = "2 ONZAS" Then
                                                        ' For 30 pieces of "2 ONZAS": 30 × 0.93 / 18 = 1.55.
                                                        MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                                    Else
                                                        ' For 30 pieces of another presentation: 30 × 0.93 /
                                                        ' 12 = 2.325.
                                                        MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                                    End If
                                                Else
                                                    MaterialNecesario = (Pzas_Envazadas_M * 1)
                                                End If
                                                'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                                Dim Existe As Boolean
                                                For Each dItem As DataRow In tableMateriales.Rows
                                                    If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                        ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                        dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                        Existe = True
                                                        Exit For
                                                    Else
                                                        'EN CONTRARIO SI NO LO ENCUENTRA 
                                                        Existe = False
                                                    End If
                                                Next dItem
                                                'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                                If Existe = False Then
                                                    Dim row As DataRow
                                                    row = tableMateriales.NewRow
                                                    row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                    row("NombreMaterial") = NombreMaterial
                                                    row("CantidadMaterial") = MaterialNecesario
                                                    row("UnidadMaterial") = UnidadMaterial
                                                    tableMateriales.Rows.Add(row)
                                                End If
                                            End While
                                            connectionR3.Close()
                                        End If
                                    End If
                                End If
                            End While
                            ' Closed so the pulpa block can reopen the same connection.
                            connection.Close()
                        End If
                        'SI SE ELIGIO LA OPCION DE PULPA AL 100% O LA OPCION DE TODO
                        If CmbTipoSalida.Text = "SALIDA DE PULPA 100%" Or CmbTipoSalida.Text = "TODO" Then
                            'SE REALIZA UNA CONSULTA EN BASE A LAS FECHAS ELEGIDAS Y OBTIENE LA INFORMACION REQUERIDA,PULPA
                            connection.Open()
                            ' Pulpa outputs in the date range with their Reproceso_Pulpa records.
                            ' Ordinals 8, 10, 11 and 20 below are positions in this three-table
                            ' row.
                            Dim command As New SqlCommand(" select * from SalidaPTPulpa SP " +
                                                      " inner join Detalle_SalidaPTPulpa DSP ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa " +
                                                      " inner join Reproceso_Pulpa RP ON RP.Id_PulpaReproceso=DSP.Id_PulpaReproceso " +
                                                      " WHERE SP.Fecha between @FechaInicio and @FechaFin ", connection)
                            command.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            command.Parameters.AddWithValue("@FechaFin", FechaFin)
                            Dim ReadPulpas As SqlDataReader = command.ExecuteReader()
                            'SE OBTIENE TODA LA INFORMACION, ALMACENA EN VARIABLES E INICIA EL PROCESO PARA CONTABILIZAR
                            While ReadPulpas.Read
                                'SE ALMACENAN LAS VARIABLES
                                Presentacion = ReadPulpas(8)
                                ' CDec turns the piece count into a Decimal. It is the base for
                                ' pulpa material quantities.
                                PiezasMuestras = CDec(ReadPulpas(10))
                                ' Pounds of this pulpa row, used directly as the ingredient base.
                                LibrasMuestras = CDec(ReadPulpas(11))
                                ' Product whose packing material this pulpa row uses.
                                Id_producto = ReadPulpas(20)
                                Dim connectionPresentacion As New SqlConnection
                                connectionPresentacion.ConnectionString = conection
                                connectionPresentacion.Open()
                                ' Presentation catalogue looked up by code, unlike the reproceso
                                ' path, which searches by description.
                                Dim CmmPresentacion As New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion = @Presentacion ", connectionPresentacion)
                                CmmPresentacion.Parameters.AddWithValue("@Presentacion", Presentacion)
                                Dim ReaderPresentacion As SqlDataReader = CmmPresentacion.ExecuteReader()
                                ' If several rows match, the last one wins. IdFormula is a
                                ' different variable from Id_Formula_M and feeds only this pulpa
                                ' path.
                                While ReaderPresentacion.Read
                                    'SE ALMACENAN LAS VARIABLES
                                    IdFormula = ReaderPresentacion(8)
                                    ' Per-piece multiplier for the non-film material quantity
                                    ' below.
                                    CantidadMaterial = ReaderPresentacion(5)
                                End While
                                connectionPresentacion.Close()

                                '----------ZONA PARA OBTENER LOS INGREDIENTES-----------

                                'SE REALIZA OTRA CONSULTA CON EL ID DE PRESENTACIO N Y OBTENER TODOS LOS PRODUCTOS
                                Dim connectionR As New SqlConnection
                                ' Own connection, since ReadPulpas still holds connection.
                                connectionR.ConnectionString = conection
                                connectionR.Open()
                                Dim CmmR As New SqlCommand(" select * from Catalogo_Formulas CF " +
                                                      " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " +
                                                      " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " +
                                                      " where CF.Id_Formula = @Id_Formula ", connectionR)
                                ' An IdFormula of Nothing is bound as an empty string.
                                CmmR.Parameters.AddWithValue("@Id_Formula", If(IdFormula, ""))
                                Dim ReaderCMM As SqlDataReader = CmmR.ExecuteReader()
                                'SE OBTIENE TODA LA INFORMACION Y SE INGRESA INICIA EL PROCESO
                                While ReaderCMM.Read
                                    'SE ALMACENAN LAS VARIABLES
                                    CodigoInternoIngrediente = ReaderCMM(21)
                                    NombreIngrediente = ReaderCMM(15)
                                    CantidadIngrediente = ReaderCMM(12)
                                    ' No lot corrections on the pulpa path: pounds are just the
                                    ' percentage of the row's pounds. For example, 8 percent of 50
                                    ' lb gives 4 lb.
                                    IngredienteNecesarioLB = (CantidadIngrediente / 100) * LibrasMuestras
                                    ' 4 lb gives about 1.8144 kg.
                                    IngredienteNecesarioKG = (IngredienteNecesarioLB / 2.20462)
                                    'SE BUSCA SI YA SE REGISTRO EL INGREDIENTE
                                    Dim ExisteI As Boolean
                                    ' Pulpa ingredients merge into the same rows as desecho and
                                    ' reproceso ingredients of the same name.
                                    For Each dItemI As DataRow In tableIngredientes.Rows
                                        If dItemI("NombreIngrediente").ToString = NombreIngrediente Then
                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                            dItemI.SetField(Of Decimal)("Libras", dItemI.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            dItemI.SetField(Of Decimal)("Kilos", dItemI.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            ExisteI = True
                                            Exit For
                                        Else
                                            'EN CONTRARIO 
                                            ExisteI = False
                                        End If
                                    Next dItemI
                                    'NO LO ENCUENTRA CREA FILA  Y INSERTA VALORES
                                    If ExisteI = False Then
                                        Dim row As DataRow
                                        row = tableIngredientes.NewRow
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        tableIngredientes.Rows.Add(row)
                                    End If
                                End While
                                connectionR.Close()

                                '----------ZONA PARA OBTENER LOS MATERIALES-----------

                                'SE REALIZA UNA CONSULTA EN BASE AL MATERIAL DEL PRODUCTO EN PULPA
                                Dim connectionM As New SqlConnection
                                ' For pulpa, the material is the catalogue product itself rather
                                ' than a lot list.
                                connectionM.ConnectionString = conection
                                connectionM.Open()
                                ' Only a product with quality 'M. Envasado' returns rows, so other
                                ' products add no material.
                                Dim CmmM As New SqlCommand(" SELECT * FROM Catalogo_Productos CP  " +
                                                      "  INNER JOIN Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                      " where  CP.id_producto = @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", connectionM)
                                CmmM.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                Dim ReaderM As SqlDataReader = CmmM.ExecuteReader()
                                'SE LEEN LOS DATOS ALMACENADOS EN LAS VARIABLES
                                While ReaderM.Read
                                    'SE ALMACENAN LAS VARIABLES
                                    CodigoInternoMaterial = ReaderM(7)
                                    ' Ordinals 1, 7 and 11 of the product and unit join.
                                    NombreMaterial = ReaderM(1)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = ReaderM(11)
                                    'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                    If CompararMaterial = "Film" Then
                                        ' Mixed-case "Film" only, with the divisor chosen by
                                        ' Presentacion.
                                        If Presentacion = "2 ONZAS" Then
                                            ' Film for pulpa uses PiezasMuestras: 90 pieces of "2
                                            ' ONZAS" give 90 × 0.93 / 18 = 4.65.
                                            MaterialNecesario = (PiezasMuestras * 0.93 / 18)
                                        Else
                                            ' 90 pieces of another presentation give 90 × 0.93 /
                                            ' 12 = 6.975.
                                            MaterialNecesario = (PiezasMuestras * 0.93 / 12)
                                        End If
                                    Else
                                        ' Non-film uses the presentation's multiplier: 40 pieces
                                        ' with CantidadMaterial 2 give 80.
                                        MaterialNecesario = (PiezasMuestras * CantidadMaterial)
                                    End If
                                    'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                    Dim Existe As Boolean
                                    For Each dItem As DataRow In tableMateriales.Rows
                                        If dItem("NombreMaterial").ToString = NombreMaterial Then
                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                            dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            Existe = True
                                            Exit For
                                        Else
                                            'EN CONTRARIO SI NO LO ENCUENTRA 
                                            Existe = False
                                        End If
                                    Next dItem
                                    'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                    If Existe = False Then
                                        Dim row As DataRow
                                        row = tableMateriales.NewRow
                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                        row("NombreMaterial") = NombreMaterial
                                        row("CantidadMaterial") = MaterialNecesario
                                        row("UnidadMaterial") = UnidadMaterial
                                        tableMateriales.Rows.Add(row)
                                    End If
                                End While
                                connectionM.Close()
                            End While
                            ' Last 2023 block. The main connection is closed before the tables are
                            ' written out.
                            connection.Close()
                        End If
                    ElseIf Rb2022.Checked = True Then
                        'SI SE SELECCIONA EL RADIO DE 2022
                        Dim connection As New SqlConnection
                        ' 2022 path: a separate connection string, and queries that read desecho
                        ' and reproceso from Envazado_Lotes joined by production presentation id.
                        connection.ConnectionString = conection2022
                        'SI SE ELIGIO SALIDA DE DESECHO O LA OPCION DE TODO
                        If CmbTipoSalida.Text = "SALIDA DE DESECHO" Or CmbTipoSalida.Text = "TODO" Then
                            'SE REALIZA UNA CONSULTA EN BASE A LAS FECHAS ELEGIDAS Y OBTIENE LA INFORMACION REQUERIDA,DESECHO
                            connection.Open()
                            ' Desecho pieces of origin 'PT' in the date range. The join is on
                            ' Id_PresentacionProduccion, so the reader returns one row per pairing
                            ' of a desecho record with an Envazado_Lotes row of the same
                            ' production presentation.
                            Dim command As New SqlCommand(" select * from Envazado_Lotes EL " +
                                                      " inner join Piezas_Desecho PD on EL.Id_PresentacionProduccion=PD.Id_PresentacionProduccion " +
                                                      " inner join Detalle_PresentacionesProduccion DPP on PD.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion " +
                                                      " where PD.Fecha between @FechaInicio and @FechaFin and OrigenDesecho = 'PT' ", connection)
                            command.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            command.Parameters.AddWithValue("@FechaFin", FechaFin)
                            Dim ReadDesecho As SqlDataReader = command.ExecuteReader()
                            'SE OBTIENE TODA LA INFORMACION, ALMACENA EN VARIABLES E INICIA EL PROCESO PARA CONTABILIZAR
                            While ReadDesecho.Read
                                'SE ALMACENAN LAS VARIABLES
                                Id_Formula_M = ReadDesecho(71)
                                ' Pounds at ordinal 60, read without CDec.
                                LibrasMuestras = ReadDesecho(60)
                                ' Pieces at ordinal 59 drive the material quantities.
                                Pzas_Envazadas_M = ReadDesecho(59)
                                LibrasTotal_M = LibrasMuestras
                                ' Production presentation id at ordinal 69, used by the
                                ' theoretical-pound fallback and the lot material queries.
                                Id_DetallePresentacionProduccion_M = ReadDesecho(69)
                                ' The lotificacion, lot and presentation ids at ordinals 1 to 3,
                                ' together with the product, make up the 2022 adjustment key.
                                Id_Lotificacion = ReadDesecho(1)
                                Id_Lote = ReadDesecho(2)
                                Id_Presentacion = ReadDesecho(3)
                                Dim connectionPresentacion As New SqlConnection
                                connectionPresentacion.ConnectionString = conection2022
                                connectionPresentacion.Open()
                                ' Presentation catalogue by code, with no status filter. The unit
                                ' name is read by ordinal 15 instead of by column name.
                                Dim CmmPresentacion As New SqlCommand(" select * from Catalogo_Presentaciones CP " +
                                                                  " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                                      " where CP.Codigo_Presentacion = @Id_Presentacion ", connectionPresentacion)
                                CmmPresentacion.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                Dim ReaderPresentacion As SqlDataReader = CmmPresentacion.ExecuteReader()
                                While ReaderPresentacion.Read
                                    ' Presentacion_M, not Presentacion, is the label the 2022 and
                                    ' 2021 film rules compare with "2 ONZAS".
                                    Presentacion_M = ReaderPresentacion(5) & " " & ReaderPresentacion(15)
                                End While
                                connectionPresentacion.Close()

                                '----------ZONA PARA OBTENER LOS INGREDIENTES-----------

                                'SE REALIZA OTRA CONSULTA CON EL ID DE PRESENTACION Y OBTENER TODOS LOS PRODUCTOS
                                Dim connectionR As New SqlConnection
                                connectionR.ConnectionString = conection2022
                                connectionR.Open()
                                Dim CmmR As New SqlCommand(" select * from Catalogo_Formulas CF " +
                                                      " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " +
                                                      " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " +
                                                      " where CF.Id_Formula = @Id_Formula ", connectionR)
                                ' The formula id comes from ordinal 71 of the desecho row.
                                CmmR.Parameters.AddWithValue("@Id_Formula", Id_Formula_M)
                                Dim ReaderCMM As SqlDataReader = CmmR.ExecuteReader()
                                'SE OBTIENE TODA LA INFORMACION Y SE INGRESA INICIA EL PROCESO
                                While ReaderCMM.Read
                                    'SE ALMACENAN LAS VARIABLES
                                    Id_producto = ReaderCMM(14)
                                    CodigoInternoIngrediente = ReaderCMM(21)
                                    NombreIngrediente = ReaderCMM(15)
                                    CantidadIngrediente = ReaderCMM(12)
                                    ' For example, 20 percent of 30 lb gives 6 lb.
                                    IngredienteNecesarioLB = (CantidadIngrediente / 100) * LibrasTotal_M
                                    SumarAjusteLibras = 0
                                    'SE BUSCA LOS AJUSTES DE LIBRAS Y SI ESTA (SI) SE CALCULA EL INGREDIENTE
                                    If NombreIngrediente <> "Aguacate Hass" Then
                                        ' Same exact-name exclusion as in 2023. Every other
                                        ' ingredient gets a correction lookup on its own
                                        ' connection.
                                        Dim connectionAjustes As New SqlConnection
                                        connectionAjustes.ConnectionString = conection2022
                                        connectionAjustes.Open()
                                        ' 2022 corrections are found by lotificacion,
                                        ' presentation, batch and product, not by production
                                        ' presentation id.
                                        Dim CmmAjustes As New SqlCommand(" select * from Lotificacion_Productos " +
                                                                  " where Id_Lotificacion = @Id_Lotificacion and Id_Presentacion = @Id_Presentacion " +
                                                  " and Id_Batch = @Id_Lote and Id_Producto = @Id_Producto ", connectionAjustes)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Lotificacion", Id_Lotificacion)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                        ' The batch column is matched with the lot id read at
                                        ' ordinal 2.
                                        CmmAjustes.Parameters.AddWithValue("@Id_Lote", Id_Lote)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                        Dim ReaderAjustes As SqlDataReader = CmmAjustes.ExecuteReader()
                                        ' Compounding works as in the 2023 blocks: each "SI" row
                                        ' builds on the current pounds.
                                        While ReaderAjustes.Read
                                            'SE ALMACENAN LAS VARIABLES
                                            AdicionCantidad = ReaderAjustes(10)
                                            AjusteLbs = ReaderAjustes(11)
                                            LibrasNecesarias = ReaderAjustes(3)
                                            'SI SE REALIZO ALGUN AJUSTE DE INGREDIENTE SE CALCULA
                                            If AdicionCantidad = "SI" Then
                                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                                ' A zero original falls back to theoretical pounds
                                                ' from the 2022 database.
                                                If LibrasOriginal <> 0 Then
                                                    ' With 7 lb needed and a 1 lb adjustment, the
                                                    ' original is 6 lb, so a 6 lb baseline gains 6 × 1 /
                                                    ' 6 = 1 lb.
                                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                    SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                Else
                                                    Dim connectionObtener As New SqlConnection
                                                    connectionObtener.ConnectionString = conection2022
                                                    connectionObtener.Open()
                                                    ' The fallback reads the 2022 production
                                                    ' presentation record, ordinal 7.
                                                    Dim CmmObtener As New SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion = @Id_DetallePresentacion ", connectionObtener)
                                                    CmmObtener.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                                    Dim ReaderObtener As SqlDataReader = CmmObtener.ExecuteReader()
                                                    While ReaderObtener.Read
                                                        'OBTIENE EL TOTAL DE LIBRAS TEORICAS Y CALCULA EL AJUSTE DE LIBRAS
                                                        Dim TotalLibrasTeoricas As Decimal = 0
                                                        TotalLibrasTeoricas = ReaderObtener(7)
                                                        ' For example, 20 percent of 40 theoretical lb gives
                                                        ' an original of 8 lb.
                                                        LibrasOriginal = CantidadIngrediente / 100 * TotalLibrasTeoricas
                                                        ' With 10 lb needed, the adjustment becomes 2 lb.
                                                        AjusteLbs = LibrasNecesarias - LibrasOriginal
                                                        ' A 6 lb baseline gains 6 × 2 / 8 = 1.5 lb, for 7.5
                                                        ' lb.
                                                        CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                        SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                    End While
                                                    connectionObtener.Close()
                                                End If
                                                'SE SUMAN LAS LIBRAS DEL EXCEDENTE DEL AJUSTE
                                                IngredienteNecesarioLB = SumarAjusteLibras
                                            End If
                                        End While
                                        connectionAjustes.Close()
                                    End If
                                    'SE OBTIENEN LAS KILOS NECESARIAS
                                    IngredienteNecesarioKG = (IngredienteNecesarioLB / 2.20462)
                                    'SE BUSCA SI YA SE REGISTRO EL INGREDIENTE
                                    Dim ExisteI As Boolean
                                    ' Merge by name into the shared ingredient table. The 7.5 lb
                                    ' example adds about 3.4019 kg.
                                    For Each dItemI As DataRow In tableIngredientes.Rows
                                        If dItemI("NombreIngrediente").ToString = NombreIngrediente Then
                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                            dItemI.SetField(Of Decimal)("Libras", dItemI.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            dItemI.SetField(Of Decimal)("Kilos", dItemI.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            ExisteI = True
                                            Exit For
                                        Else
                                            'EN CONTRARIO 
                                            ExisteI = False
                                        End If
                                    Next dItemI
                                    'NO LO ENCUENTRA CREA FILA  Y INSERTA VALORES
                                    If ExisteI = False Then
                                        Dim row As DataRow
                                        row = tableIngredientes.NewRow
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        tableIngredientes.Rows.Add(row)
                                    End If
                                End While
                                connectionR.Close()

                                '----------ZONA PARA OBTENER LOS MATERIALES-----------

                                'SE BSUCA EL TIPO DE REPROCESO, SI ES DE PRODUCCION
                                OrigenReproceso = ReadDesecho(61)
                                ' The origin read just above comes from ordinal 61 of the desecho
                                ' row and chooses the material path. A NULL product id at ordinal
                                ' 65 becomes 0, which sends a PRODUCCION row to the no-product
                                ' path.
                                If IsDBNull(ReadDesecho(65)) = False Then
                                    Id_producto = ReadDesecho(65)
                                Else
                                    Id_producto = 0
                                End If
                                'SI ES DE PRODUCCION Y NO CUENTA CON ID_PRODUCTO SE BUSCA Y OBTIENE EL MATERIAL
                                If OrigenReproceso = "PRODUCCION" And Id_producto = 0 Then
                                    ' PRODUCCION without a product: code "S/N", unit "PIEZA".
                                    CodigoInternoMaterial = "S/N"
                                    ' Name from ordinal 66 of the desecho row.
                                    NombreMaterial = ReadDesecho(66)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = "PIEZA"
                                    'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                    If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                        ' Both capitalisations were accepted. The divisor depends
                                        ' on Presentacion_M.
                                        If Presentacion_M = "2 ONZAS" Then
                                            ' For 540 pieces of "2 ONZAS": 540 × 0.93 / 18 = 27.9.
                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                        Else
                                            ' For 540 pieces of another presentation: 540 × 0.93 /
                                            ' 12 = 41.85.
                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                        End If
                                    Else
                                        MaterialNecesario = (Pzas_Envazadas_M * 1)
                                    End If
                                    'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                    Dim Existe As Boolean
                                    For Each dItem As DataRow In tableMateriales.Rows
                                        If dItem("NombreMaterial").ToString = NombreMaterial Then
                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                            dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            Existe = True
                                            Exit For
                                        Else
                                            'EN CONTRARIO SI NO LO ENCUENTRA 
                                            Existe = False
                                        End If
                                    Next dItem
                                    'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                    If Existe = False Then
                                        Dim row As DataRow
                                        row = tableMateriales.NewRow
                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                        row("NombreMaterial") = NombreMaterial
                                        row("CantidadMaterial") = MaterialNecesario
                                        row("UnidadMaterial") = UnidadMaterial
                                        tableMateriales.Rows.Add(row)
                                    End If
                                ElseIf OrigenReproceso = "PRODUCCION" And Id_producto <> 0 Then
                                    ' Reads ordinal 65 again, giving the same non-zero id tested
                                    ' above.
                                    Id_producto = ReadDesecho(65)
                                    'SI ES DE PRODUCCION Y CUENTA CON ID_PRODUCTO SE BUSCA EN LA TABLA CATALAGO_PRODUCTOS EL MATERIAL
                                    Dim connectionR3 As New SqlConnection
                                    connectionR3.ConnectionString = conection2022
                                    connectionR3.Open()
                                    ' Catalogue product of quality 'M. Envasado'. Otherwise no
                                    ' rows come back and nothing is added.
                                    Dim CmmR3 As New SqlCommand(" SELECT * FROM Catalogo_Productos CP " +
                                                      "  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                      " where CP.Id_Producto = @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", connectionR3)
                                    CmmR3.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                    Dim ReaderCMM3 As SqlDataReader = CmmR3.ExecuteReader()
                                    'SE OBTIENE TODA LA INFORMACION Y SE INGRESA INICIA EL PROCESO
                                    While ReaderCMM3.Read
                                        ' Ordinals 7, 1 and 11 of the 2022 product and unit join.
                                        CodigoInternoMaterial = ReaderCMM3(7)
                                        NombreMaterial = ReaderCMM3(1)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = ReaderCMM3(11)
                                        'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion_M = "2 ONZAS" Then
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                            Else
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                            End If
                                        ElseIf CompararMaterial = "Char" Or CompararMaterial = "CHAR" Then
                                            'SE REALIZA UNA CONSULTA EN BASE A LOS MATERIALES DEL LOTE PARA CONTABILIZAR
                                            Dim connectionM3 As New SqlConnection
                                            connectionM3.ConnectionString = conection2022
                                            connectionM3.Open()
                                            ' In this database Lotificacion_Materiales is keyed by
                                            ' Id_PresentacionProduccion. Ordinals 11, 17 and 21
                                            ' are positions in this join.
                                            Dim CmmM3 As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " +
                                                              " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " +
                                                              " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                              " where LM.Id_PresentacionProduccion = @Id_DetallePresentacion and CP.Calidad_Producto = 'M. Envasado' ", connectionM3)
                                            CmmM3.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                            Dim ReaderM3 As SqlDataReader = CmmM3.ExecuteReader()
                                            'SE LEEN LOS DATOS ALMACENADOS EN LAS VARIABLES
                                            While ReaderM3.Read
                                                'SE ALMACENAN LAS VARIABLES
                                                CodigoInternoMaterial = ReaderM3(17)
                                                NombreMaterial = ReaderM3(11)
                                                CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                UnidadMaterial = ReaderM3(21)
                                                'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                                If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                                    If Presentacion_M = "2 ONZAS" Then
                                                        ' For 72 pieces of "2 ONZAS": 72 × 0.93 / 18 = 3.72.
                                                        MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                                    Else
                                                        ' For 72 pieces of another presentation: 72 × 0.93 /
                                                        ' 12 = 5.58.
                                                        MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                                    End If
                                                Else
                                                    MaterialNecesario = (Pzas_Envazadas_M * 1)
                                                End If
                                                'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                                Dim Existe As Boolean
                                                For Each dItem As DataRow In tableMateriales.Rows
                                                    If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                        ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                        dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                        Existe = True
                                                        Exit For
                                                    Else
                                                        'EN CONTRARIO SI NO LO ENCUENTRA 
                                                        Existe = False
                                                    End If
                                                Next dItem
                                                'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                                If Existe = False Then
                                                    Dim row As DataRow
                                                    row = tableMateriales.NewRow
                                                    row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                    row("NombreMaterial") = NombreMaterial
                                                    row("CantidadMaterial") = MaterialNecesario
                                                    row("UnidadMaterial") = UnidadMaterial
                                                    tableMateriales.Rows.Add(row)
                                                End If
                                            End While
                                            connectionM3.Close()
                                        Else
                                            'SI NO TIENE CHAR
                                            MaterialNecesario = (Pzas_Envazadas_M * 1)
                                            'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                            Dim Existe As Boolean
                                            ' Other prefixes: the catalogue product counts one
                                            ' unit per piece and merges by name.
                                            For Each dItem As DataRow In tableMateriales.Rows
                                                If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                    ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                    dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                    Existe = True
                                                    Exit For
                                                Else
                                                    'EN CONTRARIO SI NO LO ENCUENTRA 
                                                    Existe = False
                                                End If
                                            Next dItem
                                            'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                            If Existe = False Then
                                                Dim row As DataRow
                                                row = tableMateriales.NewRow
                                                row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                row("NombreMaterial") = NombreMaterial
                                                row("CantidadMaterial") = MaterialNecesario
                                                row("UnidadMaterial") = UnidadMaterial
                                                tableMateriales.Rows.Add(row)
                                            End If
                                        End If
                                    End While
                                    connectionR3.Close()
                                Else
                                    'SI NO ES DE REPROCESO PRODUCCION SE BUSCA UN PRODUCTO PRIMERO POR MEDIO DE LA FORMULA NA
                                    'SE BUSCA POR MEDIO DEL ID_PRESENTACIONPIEZAS

                                    'SE REALIZA UNA CONSULTA EN BASE A LOS MATERIALES DEL LOTE PARA CONTABILIZAR
                                    Dim connectionM As New SqlConnection
                                    ' Any other origin reads the lot's packing materials directly,
                                    ' without the count or presentation fallbacks of the 2023
                                    ' reproceso path.
                                    connectionM.ConnectionString = conection2022
                                    connectionM.Open()
                                    ' Same 2022 join as the Char lookup.
                                    Dim CmmM As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " +
                                                      " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " +
                                                      " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                      " where LM.Id_PresentacionProduccion = @Id_DetallePresentacion and CP.Calidad_Producto = 'M. Envasado' ", connectionM)
                                    CmmM.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                    Dim ReaderM As SqlDataReader = CmmM.ExecuteReader()
                                    'SE LEEN LOS DATOS ALMACENADOS EN LAS VARIABLES
                                    While ReaderM.Read
                                        'SE ALMACENAN LAS VARIABLES
                                        CodigoInternoMaterial = ReaderM(17)
                                        ' Name at ordinal 11, with code at 17 and unit at 21.
                                        NombreMaterial = ReaderM(11)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = ReaderM(21)
                                        'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            ' The divisor is chosen by Presentacion_M.
                                            If Presentacion_M = "2 ONZAS" Then
                                                ' For 48 pieces of "2 ONZAS": 48 × 0.93 / 18 = 2.48.
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                            Else
                                                ' For 48 pieces of another presentation: 48 × 0.93 /
                                                ' 12 = 3.72.
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                            End If
                                        Else
                                            MaterialNecesario = (Pzas_Envazadas_M * 1)
                                        End If
                                        'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                        Dim Existe As Boolean
                                        For Each dItem As DataRow In tableMateriales.Rows
                                            If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                Existe = True
                                                Exit For
                                            Else
                                                'EN CONTRARIO SI NO LO ENCUENTRA 
                                                Existe = False
                                            End If
                                        Next dItem
                                        'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                        If Existe = False Then
                                            Dim row As DataRow
                                            row = tableMateriales.NewRow
                                            row("CodigoInternoMaterial") = CodigoInternoMaterial
                                            row("NombreMaterial") = NombreMaterial
                                            row("CantidadMaterial") = MaterialNecesario
                                            row("UnidadMaterial") = UnidadMaterial
                                            tableMateriales.Rows.Add(row)
                                        End If
                                    End While
                                    connectionM.Close()
                                End If
                            End While
                            ' Closed so the 2022 reproceso block can reopen it.
                            connection.Close()
                        End If
                        'SI SE ELIGIO SALIDA DE REPROCESO O LA OPCION DE TODO
                        If CmbTipoSalida.Text = "SALIDA DE REPROCESO" Or CmbTipoSalida.Text = "TODO" Then
                            'SE REALIZA UNA CONSULTA EN BASE A LAS FECHAS ELEGIDAS Y OBTIENE LA INFORMACION REQUERIDA,REPROCESOS
                            connection.Open()
                            ' Reproceso of origin 'PT' in the date range whose Tipo_Reproceso is
                            ' not 'REPROCESO 2'. Under SQL comparison rules, a NULL Tipo_Reproceso
                            ' also fails the <> test and is left out.
                            Dim command As New SqlCommand(" SELECT * FROM Envazado_Lotes EL " +
                                                      " inner join Reproceso R on EL.Id_PresentacionProduccion=R.Id_PresentacionProduccion " +
                                                      " inner join Detalle_PresentacionesProduccion DPP on R.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion " +
                                                      " where R.Fecha between @FechaInicio and @FechaFin and OrigenReproceso = 'PT' AND R.Tipo_Reproceso <> 'REPROCESO 2' ", connection)
                            command.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            command.Parameters.AddWithValue("@FechaFin", FechaFin)
                            Dim ReaderReproceso As SqlDataReader = command.ExecuteReader()
                            'SE OBTIENE TODA LA INFORMACION E INICIA EL PROCESO PARA CONTABILIZAR
                            While ReaderReproceso.Read
                                'SE ALMACENAN LAS VARIABLES
                                Id_Formula_M = ReaderReproceso(75) 'ID DE LA FORMULA
                                LibrasMuestras = ReaderReproceso(59) 'LIBRAS MUESTRAS 
                                Pzas_Envazadas_M = ReaderReproceso(62)    'PIEZAS ENVAZADAS
                                LibrasTotal_M = LibrasMuestras
                                Id_DetallePresentacionProduccion_M = ReaderReproceso(73) 'ID DETALLE PRESENTACIONES PRODUCCION
                                ' The lotificacion and lot ids complete the four-part adjustment
                                ' key.
                                Id_Lotificacion = ReaderReproceso(1)
                                Id_Lote = ReaderReproceso(2)
                                Id_Presentacion = ReaderReproceso(58) 'ID DE PRESENTACION 
                                'SI LA PRESENTACION CUENTA CON FORMULA NO ASIGNADA
                                If Id_Presentacion = "NA" Then
                                    ' A presentation code of "NA" takes its formula from the
                                    ' catalogue entry with that code.
                                    Dim connectionPresentacionFN As New SqlConnection
                                    connectionPresentacionFN.ConnectionString = conection2022
                                    connectionPresentacionFN.Open()
                                    Dim CmmPresentacionFN As New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion = @Id_Presentacion ", connectionPresentacionFN)
                                    CmmPresentacionFN.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                    Dim ReaderPresentacionFN As SqlDataReader = CmmPresentacionFN.ExecuteReader()
                                    While ReaderPresentacionFN.Read
                                        ' Overrides the formula id read from ordinal 75.
                                        Id_Formula_M = ReaderPresentacionFN(8)
                                        CantidadMaterial = ReaderPresentacionFN(5)
                                    End While
                                    connectionPresentacionFN.Close()
                                End If
                                Dim connectionPresentacion As New SqlConnection
                                connectionPresentacion.ConnectionString = conection2022
                                connectionPresentacion.Open()
                                ' Presentation label for the film rule, looked up by code after
                                ' any "NA" handling.
                                Dim CmmPresentacion As New SqlCommand(" select * from Catalogo_Presentaciones CP " +
                                                                  " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                                      " where CP.Codigo_Presentacion = @Id_Presentacion ", connectionPresentacion)
                                CmmPresentacion.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                Dim ReaderPresentacion As SqlDataReader = CmmPresentacion.ExecuteReader()
                                While ReaderPresentacion.Read
                                    Presentacion_M = ReaderPresentacion(5) & " " & ReaderPresentacion(15)
                                End While
                                connectionPresentacion.Close()

                                '----------ZONA PARA OBTENER LOS INGREDIENTES-----------

                                'SE REALIZA OTRA CONSULTA CON EL ID DE PRESENTACION Y OBTENER TODOS LOS PRODUCTOS
                                Dim connectionR As New SqlConnection
                                connectionR.ConnectionString = conection2022
                                connectionR.Open()
                                Dim CmmR As New SqlCommand(" select * from Catalogo_Formulas CF " +
                                                      " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " +
                                                      " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " +
                                                      " where CF.Id_Formula = @Id_Formula ", connectionR)
                                CmmR.Parameters.AddWithValue("@Id_Formula", Id_Formula_M)
                                Dim ReaderCMM As SqlDataReader = CmmR.ExecuteReader()
                                'SE OBTIENE TODA LA INFORMACION Y SE INGRESA INICIA EL PROCESO
                                While ReaderCMM.Read
                                    'SE ALMACENAN LAS VARIABLES
                                    Id_producto = ReaderCMM(14)
                                    CodigoInternoIngrediente = ReaderCMM(21)
                                    NombreIngrediente = ReaderCMM(15)
                                    CantidadIngrediente = ReaderCMM(12)
                                    ' For example, 15 percent of 60 lb gives 9 lb.
                                    IngredienteNecesarioLB = (CantidadIngrediente / 100) * LibrasTotal_M
                                    SumarAjusteLibras = 0
                                    'SE BUSCA LOS AJUSTES DE LIBRAS Y SI ESTA (SI) SE CALCULA EL INGREDIENTE
                                    If NombreIngrediente <> "Aguacate Hass" Then
                                        Dim connectionAjustes As New SqlConnection
                                        connectionAjustes.ConnectionString = conection2022
                                        connectionAjustes.Open()
                                        ' Same four-part key as the 2022 desecho adjustments.
                                        Dim CmmAjustes As New SqlCommand(" select * from Lotificacion_Productos " +
                                                                  " where Id_Lotificacion = @Id_Lotificacion and Id_Presentacion = @Id_Presentacion " +
                                                  " and Id_Batch = @Id_Lote and Id_Producto = @Id_Producto ", connectionAjustes)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Lotificacion", Id_Lotificacion)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Lote", Id_Lote)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                        Dim ReaderAjustes As SqlDataReader = CmmAjustes.ExecuteReader()
                                        While ReaderAjustes.Read
                                            'SE ALMACENAN LAS VARIABLES
                                            AdicionCantidad = ReaderAjustes(10)
                                            AjusteLbs = ReaderAjustes(11)
                                            LibrasNecesarias = ReaderAjustes(3)
                                            'SI SE REALIZO ALGUN AJUSTE DE INGREDIENTE SE CALCULA
                                            If AdicionCantidad = "SI" Then
                                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                                If LibrasOriginal <> 0 Then
                                                    ' With 10 lb needed and a −2 lb adjustment, the
                                                    ' original is 12 lb, so a 9 lb baseline changes by 9
                                                    ' × (−2) / 12 = −1.5 lb.
                                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                    ' Adjusted total is 7.5 lb in that example.
                                                    SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                Else
                                                    Dim connectionObtener As New SqlConnection
                                                    connectionObtener.ConnectionString = conection2022
                                                    connectionObtener.Open()
                                                    Dim CmmObtener As New SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion = @Id_DetallePresentacion ", connectionObtener)
                                                    CmmObtener.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                                    Dim ReaderObtener As SqlDataReader = CmmObtener.ExecuteReader()
                                                    While ReaderObtener.Read
                                                        'OBTIENE EL TOTAL DE LIBRAS TEORICAS Y CALCULA EL AJUSTE DE LIBRAS
                                                        Dim TotalLibrasTeoricas As Decimal = 0
                                                        TotalLibrasTeoricas = ReaderObtener(7)
                                                        ' For example, 15 percent of 80 theoretical lb gives
                                                        ' 12 lb.
                                                        LibrasOriginal = CantidadIngrediente / 100 * TotalLibrasTeoricas
                                                        ' With 9 lb recorded as needed, the adjustment
                                                        ' becomes −3 lb, and a 9 lb baseline then changes by
                                                        ' 9 × (−3) / 12 = −2.25 lb.
                                                        AjusteLbs = LibrasNecesarias - LibrasOriginal
                                                        CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                        SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                    End While
                                                    connectionObtener.Close()
                                                End If
                                                'SE SUMAN LAS LIBRAS DEL EXCEDENTE DEL AJUSTE
                                                IngredienteNecesarioLB = SumarAjusteLibras
                                            End If
                                        End While
                                        connectionAjustes.Close()
                                    End If
                                    'SE OBTIENEN LAS KILOS NECESARIAS
                                    IngredienteNecesarioKG = (IngredienteNecesarioLB / 2.20462)
                                    'SE BUSCA SI YA SE REGISTRO EL INGREDIENTE
                                    Dim ExisteI As Boolean
                                    ' Merge by name. An unadjusted 9 lb adds about 4.0823 kg.
                                    For Each dItemI As DataRow In tableIngredientes.Rows
                                        If dItemI("NombreIngrediente").ToString = NombreIngrediente Then
                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                            dItemI.SetField(Of Decimal)("Libras", dItemI.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            dItemI.SetField(Of Decimal)("Kilos", dItemI.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            ExisteI = True
                                            Exit For
                                        Else
                                            'EN CONTRARIO 
                                            ExisteI = False
                                        End If
                                    Next dItemI
                                    'NO LO ENCUENTRA CREA FILA  Y INSERTA VALORES
                                    If ExisteI = False Then
                                        Dim row As DataRow
                                        row = tableIngredientes.NewRow
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        tableIngredientes.Rows.Add(row)
                                    End If
                                End While
                                connectionR.Close()

                                '----------ZONA PARA OBTENER LOS MATERIALES-----------

                                'SE BSUCA EL TIPO DE REPROCESO, SI ES DE PRODUCCION
                                OrigenReproceso = ReaderReproceso(61)
                                ' Ordinal 61, read just above, chooses the material path as in the
                                ' desecho block.
                                If IsDBNull(ReaderReproceso(63)) = False Then
                                    Id_producto = ReaderReproceso(63)
                                End If
                                'SI ES DE PRODUCCION Y NO CUENTA CON ID_PRODUCTO SE BUSCA Y OBTIENE EL MATERIAL
                                If OrigenReproceso = "PRODUCCION" And Id_producto = 0 Then
                                    ' PRODUCCION with no product: code "S/N", unit "PIEZA".
                                    CodigoInternoMaterial = "S/N"
                                    ' Name from ordinal 64 of the reproceso row.
                                    NombreMaterial = ReaderReproceso(64)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = "PIEZA"
                                    'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                    If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                        If Presentacion_M = "2 ONZAS" Then
                                            ' For 600 pieces of "2 ONZAS": 600 × 0.93 / 18 = 31.
                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                        Else
                                            ' For 600 pieces of another presentation: 600 × 0.93 /
                                            ' 12 = 46.5.
                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                        End If
                                    Else
                                        MaterialNecesario = (Pzas_Envazadas_M * 1)
                                    End If
                                    'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                    Dim Existe As Boolean
                                    For Each dItem As DataRow In tableMateriales.Rows
                                        If dItem("NombreMaterial").ToString = NombreMaterial Then
                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                            dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            Existe = True
                                            Exit For
                                        Else
                                            'EN CONTRARIO SI NO LO ENCUENTRA 
                                            Existe = False
                                        End If
                                    Next dItem
                                    'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                    If Existe = False Then
                                        Dim row As DataRow
                                        row = tableMateriales.NewRow
                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                        row("NombreMaterial") = NombreMaterial
                                        row("CantidadMaterial") = MaterialNecesario
                                        row("UnidadMaterial") = UnidadMaterial
                                        tableMateriales.Rows.Add(row)
                                    End If
                                ElseIf OrigenReproceso = "PRODUCCION" And Id_producto <> 0 Then
                                    ' Ordinal 63 is read again for the catalogue lookup.
                                    Id_producto = ReaderReproceso(63)
                                    'SI ES DE PRODUCCION Y CUENTA CON ID_PRODUCTO SE BUSCA EN LA TABLA CATALAGO_PRODUCTOS EL MATERIAL
                                    Dim connectionR3 As New SqlConnection
                                    connectionR3.ConnectionString = conection2022
                                    connectionR3.Open()
                                    Dim CmmR3 As New SqlCommand(" SELECT * FROM Catalogo_Productos CP " +
                                                      "  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                      " where CP.Id_Producto = @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", connectionR3)
                                    CmmR3.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                    Dim ReaderCMM3 As SqlDataReader = CmmR3.ExecuteReader()
                                    'SE OBTIENE TODA LA INFORMACION Y SE INGRESA INICIA EL PROCESO
                                    While ReaderCMM3.Read
                                        ' Ordinals 7, 1 and 11 of the product and unit join.
                                        CodigoInternoMaterial = ReaderCMM3(7)
                                        NombreMaterial = ReaderCMM3(1)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = ReaderCMM3(11)
                                        'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion_M = "2 ONZAS" Then
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                            Else
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                            End If
                                        ElseIf CompararMaterial = "Char" Or CompararMaterial = "CHAR" Then
                                            'SE REALIZA UNA CONSULTA EN BASE A LOS MATERIALES DEL LOTE PARA CONTABILIZAR
                                            Dim connectionM3 As New SqlConnection
                                            connectionM3.ConnectionString = conection2022
                                            connectionM3.Open()
                                            Dim CmmM3 As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " +
                                                              " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " +
                                                              " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                              " where LM.Id_PresentacionProduccion = @Id_DetallePresentacion and CP.Calidad_Producto = 'M. Envasado' ", connectionM3)
                                            CmmM3.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                            Dim ReaderM3 As SqlDataReader = CmmM3.ExecuteReader()
                                            'SE LEEN LOS DATOS ALMACENADOS EN LAS VARIABLES
                                            While ReaderM3.Read
                                                'SE ALMACENAN LAS VARIABLES
                                                CodigoInternoMaterial = ReaderM3(17)
                                                ' Name at ordinal 11, code at 17 and unit at 21 in
                                                ' this join.
                                                NombreMaterial = ReaderM3(11)
                                                CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                UnidadMaterial = ReaderM3(21)
                                                'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                                If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                                    If Presentacion_M = "2 ONZAS" Then
                                                        ' For 36 pieces of "2 ONZAS": 36 × 0.93 / 18 = 1.86.
                                                        MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                                    Else
                                                        ' For 36 pieces of another presentation: 36 × 0.93 /
                                                        ' 12 = 2.79.
                                                        MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                                    End If
                                                Else
                                                    MaterialNecesario = (Pzas_Envazadas_M * 1)
                                                End If
                                                'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                                Dim Existe As Boolean
                                                For Each dItem As DataRow In tableMateriales.Rows
                                                    If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                        ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                        dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                        Existe = True
                                                        Exit For
                                                    Else
                                                        'EN CONTRARIO SI NO LO ENCUENTRA 
                                                        Existe = False
                                                    End If
                                                Next dItem
                                                'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                                If Existe = False Then
                                                    Dim row As DataRow
                                                    row = tableMateriales.NewRow
                                                    row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                    row("NombreMaterial") = NombreMaterial
                                                    row("CantidadMaterial") = MaterialNecesario
                                                    row("UnidadMaterial") = UnidadMaterial
                                                    tableMateriales.Rows.Add(row)
                                                End If
                                            End While
                                            connectionM3.Close()
                                        Else
                                            'SI NO TIENE CHAR
                                            MaterialNecesario = (Pzas_Envazadas_M * 1)
                                            'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                            Dim Existe As Boolean
                                            ' Other prefixes count one unit per piece.
                                            For Each dItem As DataRow In tableMateriales.Rows
                                                If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                    ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                    dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                    Existe = True
                                                    Exit For
                                                Else
                                                    'EN CONTRARIO SI NO LO ENCUENTRA 
                                                    Existe = False
                                                End If
                                            Next dItem
                                            'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                            If Existe = False Then
                                                Dim row As DataRow
                                                row = tableMateriales.NewRow
                                                row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                row("NombreMaterial") = NombreMaterial
                                                row("CantidadMaterial") = MaterialNecesario
                                                row("UnidadMaterial") = UnidadMaterial
                                                tableMateriales.Rows.Add(row)
                                            End If
                                        End If
                                    End While
                                    connectionR3.Close()
                                Else
                                    'SI NO ES DE REPROCESO PRODUCCION SE BUSCA UN PRODUCTO PRIMERO POR MEDIO DE LA FORMULA NA
                                    'SE BUSCA POR MEDIO DEL ID_PRESENTACIONPIEZAS

                                    'SE REALIZA UNA CONSULTA EN BASE A LOS MATERIALES DEL LOTE PARA CONTABILIZAR
                                    Dim connectionM As New SqlConnection
                                    ' Other origins read the lot's packing materials directly.
                                    connectionM.ConnectionString = conection2022
                                    connectionM.Open()
                                    Dim CmmM As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " +
                                                      " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " +
                                                      " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                      " where LM.Id_PresentacionProduccion = @Id_DetallePresentacion and CP.Calidad_Producto = 'M. Envasado' ", connectionM)
                                    CmmM.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                    Dim ReaderM As SqlDataReader = CmmM.ExecuteReader()
                                    'SE LEEN LOS DATOS ALMACENADOS EN LAS VARIABLES
                                    While ReaderM.Read
                                        'SE ALMACENAN LAS VARIABLES
                                        CodigoInternoMaterial = ReaderM(17)
                                        NombreMaterial = ReaderM(11)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = ReaderM(21)
                                        'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion_M = "2 ONZAS" Then
                                                ' For 900 pieces of "2 ONZAS": 900 × 0.93 / 18 =
                                                ' 46.5.
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                            Else
                                                ' For 900 pieces of another presentation: 900 × 0.93
                                                ' / 12 = 69.75.
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                            End If
                                        Else
                                            MaterialNecesario = (Pzas_Envazadas_M * 1)
                                        End If
                                        'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                        Dim Existe As Boolean
                                        For Each dItem As DataRow In tableMateriales.Rows
                                            If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                Existe = True
                                                Exit For
                                            Else
                                                'EN CONTRARIO SI NO LO ENCUENTRA 
                                                Existe = False
                                            End If
                                        Next dItem
                                        'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                        If Existe = False Then
                                            Dim row As DataRow
                                            row = tableMateriales.NewRow
                                            row("CodigoInternoMaterial") = CodigoInternoMaterial
                                            row("NombreMaterial") = NombreMaterial
                                            row("CantidadMaterial") = MaterialNecesario
                                            row("UnidadMaterial") = UnidadMaterial
                                            tableMateriales.Rows.Add(row)
                                        End If
                                    End While
                                    connectionM.Close()
                                End If
                            End While
                            ' Last 2022 block closes the main connection.
                            connection.Close()
                        End If
                    ElseIf Rb2021.Checked = True Then
                        'SI SE SELECCIONA EL RADIO DE 2021
                        Dim connection As New SqlConnection
                        ' 2021 path: the same query shapes as 2022 against conection2021, with a
                        ' few different ordinals and the upper-case ingredient exclusion.
                        connection.ConnectionString = conection2021
                        'SI SE ELIGIO SALIDA DE DESECHO O LA OPCION DE TODO
                        If CmbTipoSalida.Text = "SALIDA DE DESECHO" Or CmbTipoSalida.Text = "TODO" Then
                            'SE REALIZA UNA CONSULTA EN BASE A LAS FECHAS ELEGIDAS Y OBTIENE LA INFORMACION REQUERIDA,DESECHO
                            connection.Open()
                            ' Same desecho query as 2022: origin 'PT', joined on
                            ' Id_PresentacionProduccion.
                            Dim command As New SqlCommand(" select * from Envazado_Lotes EL " +
                                                      " inner join Piezas_Desecho PD on EL.Id_PresentacionProduccion=PD.Id_PresentacionProduccion " +
                                                      " inner join Detalle_PresentacionesProduccion DPP on PD.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion " +
                                                      " where PD.Fecha between @FechaInicio and @FechaFin and OrigenDesecho = 'PT' ", connection)
                            command.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            command.Parameters.AddWithValue("@FechaFin", FechaFin)
                            Dim ReadDesecho As SqlDataReader = command.ExecuteReader()
                            'SE OBTIENE TODA LA INFORMACION, ALMACENA EN VARIABLES E INICIA EL PROCESO PARA CONTABILIZAR
                            While ReadDesecho.Read
                                'SE ALMACENAN LAS VARIABLES
                                Id_Formula_M = ReadDesecho(71)
                                LibrasMuestras = ReadDesecho(60)
                                Pzas_Envazadas_M = ReadDesecho(59)
                                LibrasTotal_M = LibrasMuestras
                                ' Ordinals 71, 60, 59 and 69 match the 2022 desecho block.
                                Id_DetallePresentacionProduccion_M = ReadDesecho(69)
                                Id_Lotificacion = ReadDesecho(1)
                                Id_Lote = ReadDesecho(2)
                                Id_Presentacion = ReadDesecho(3)
                                'SI LA PRESENTACION CUENTA CON FORMULA NO ASIGNADA
                                If Id_Presentacion = "NA" Then
                                    ' Unlike the 2022 desecho block, this one also applies the
                                    ' "NA" formula lookup.
                                    Dim connectionPresentacionFN As New SqlConnection
                                    connectionPresentacionFN.ConnectionString = conection2021
                                    connectionPresentacionFN.Open()
                                    Dim CmmPresentacionFN As New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion = @Id_Presentacion ", connectionPresentacionFN)
                                    CmmPresentacionFN.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                    Dim ReaderPresentacionFN As SqlDataReader = CmmPresentacionFN.ExecuteReader()
                                    While ReaderPresentacionFN.Read
                                        ' Replaces the formula id read from ordinal 71.
                                        Id_Formula_M = ReaderPresentacionFN(8)
                                        CantidadMaterial = ReaderPresentacionFN(5)
                                    End While
                                    connectionPresentacionFN.Close()
                                End If
                                Dim connectionPresentacion As New SqlConnection
                                connectionPresentacion.ConnectionString = conection2021
                                connectionPresentacion.Open()
                                Dim CmmPresentacion As New SqlCommand(" select * from Catalogo_Presentaciones CP " +
                                                                  " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                                      " where CP.Codigo_Presentacion = @Id_Presentacion ", connectionPresentacion)
                                CmmPresentacion.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                Dim ReaderPresentacion As SqlDataReader = CmmPresentacion.ExecuteReader()
                                While ReaderPresentacion.Read
                                    ' Presentacion_M is the label for the film divisor.
                                    Presentacion_M = ReaderPresentacion(5) & " " & ReaderPresentacion(15)
                                End While
                                connectionPresentacion.Close()

                                '----------ZONA PARA OBTENER LOS INGREDIENTES-----------

                                'SE REALIZA OTRA CONSULTA CON EL ID DE PRESENTACION Y OBTENER TODOS LOS PRODUCTOS
                                Dim connectionR As New SqlConnection
                                connectionR.ConnectionString = conection2021
                                connectionR.Open()
                                Dim CmmR As New SqlCommand(" select * from Catalogo_Formulas CF " +
                                                      " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " +
                                                      " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " +
                                                      " where CF.Id_Formula = @Id_Formula ", connectionR)
                                CmmR.Parameters.AddWithValue("@Id_Formula", Id_Formula_M)
                                Dim ReaderCMM As SqlDataReader = CmmR.ExecuteReader()
                                'SE OBTIENE TODA LA INFORMACION Y SE INGRESA INICIA EL PROCESO
                                While ReaderCMM.Read
                                    'SE ALMACENAN LAS VARIABLES
                                    Id_producto = ReaderCMM(14)
                                    CodigoInternoIngrediente = ReaderCMM(21)
                                    NombreIngrediente = ReaderCMM(15)
                                    CantidadIngrediente = ReaderCMM(12)
                                    ' For example, 25 percent of 16 lb gives 4 lb.
                                    IngredienteNecesarioLB = (CantidadIngrediente / 100) * LibrasTotal_M
                                    SumarAjusteLibras = 0
                                    'SE BUSCA LOS AJUSTES DE LIBRAS Y SI ESTA (SI) SE CALCULA EL INGREDIENTE
                                    If NombreIngrediente <> "AGUACATE HASS" Then
                                        ' The 2021 paths exclude the upper-case spelling "AGUACATE
                                        ' HASS" from correction lookups. Every other name is
                                        ' looked up here.
                                        Dim connectionAjustes As New SqlConnection
                                        connectionAjustes.ConnectionString = conection2021
                                        connectionAjustes.Open()
                                        ' Four-part key: lotificacion, presentation, batch and
                                        ' product.
                                        Dim CmmAjustes As New SqlCommand(" select * from Lotificacion_Productos " +
                                                                  " where Id_Lotificacion = @Id_Lotificacion and Id_Presentacion = @Id_Presentacion " +
                                                  " and Id_Batch = @Id_Lote and Id_Producto = @Id_Producto ", connectionAjustes)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Lotificacion", Id_Lotificacion)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Lote", Id_Lote)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                        Dim ReaderAjustes As SqlDataReader = CmmAjustes.ExecuteReader()
                                        While ReaderAjustes.Read
                                            'SE ALMACENAN LAS VARIABLES
                                            AdicionCantidad = ReaderAjustes(10)
                                            AjusteLbs = ReaderAjustes(11)
                                            LibrasNecesarias = ReaderAjustes(3)
                                            'SI SE REALIZO ALGUN AJUSTE DE INGREDIENTE SE CALCULA
                                            If AdicionCantidad = "SI" Then
                                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                                If LibrasOriginal <> 0 Then
                                                    ' With 5 lb needed and a 1 lb adjustment, the
                                                    ' original is 4 lb, so a 4 lb baseline gains 4 × 1 /
                                                    ' 4 = 1 lb.
                                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                    SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                Else
                                                    Dim connectionObtener As New SqlConnection
                                                    connectionObtener.ConnectionString = conection2021
                                                    connectionObtener.Open()
                                                    Dim CmmObtener As New SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion = @Id_DetallePresentacion ", connectionObtener)
                                                    CmmObtener.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                                    Dim ReaderObtener As SqlDataReader = CmmObtener.ExecuteReader()
                                                    While ReaderObtener.Read
                                                        'OBTIENE EL TOTAL DE LIBRAS TEORICAS Y CALCULA EL AJUSTE DE LIBRAS
                                                        Dim TotalLibrasTeoricas As Decimal = 0
                                                        TotalLibrasTeoricas = ReaderObtener(7)
                                                        ' For example, 25 percent of 20 theoretical lb gives
                                                        ' 5 lb.
                                                        LibrasOriginal = CantidadIngrediente / 100 * TotalLibrasTeoricas
                                                        ' With 6 lb needed, the adjustment becomes 1 lb.
                                                        AjusteLbs = LibrasNecesarias - LibrasOriginal
                                                        ' A 4 lb baseline gains 4 × 1 / 5 = 0.8 lb, for 4.8
                                                        ' lb.
                                                        CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                        SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                    End While
                                                    connectionObtener.Close()
                                                End If
                                                'SE SUMAN LAS LIBRAS DEL EXCEDENTE DEL AJUSTE
                                                IngredienteNecesarioLB = SumarAjusteLibras
                                            End If
                                        End While
                                        connectionAjustes.Close()
                                    End If
                                    'SE OBTIENEN LAS KILOS NECESARIAS
                                    IngredienteNecesarioKG = (IngredienteNecesarioLB / 2.20462)
                                    'SE BUSCA SI YA SE REGISTRO EL INGREDIENTE
                                    Dim ExisteI As Boolean
                                    ' Merge by name. An unadjusted 5 lb adds about 2.2680 kg.
                                    For Each dItemI As DataRow In tableIngredientes.Rows
                                        If dItemI("NombreIngrediente").ToString = NombreIngrediente Then
                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                            dItemI.SetField(Of Decimal)("Libras", dItemI.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            dItemI.SetField(Of Decimal)("Kilos", dItemI.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            ExisteI = True
                                            Exit For
                                        Else
                                            'EN CONTRARIO 
                                            ExisteI = False
                                        End If
                                    Next dItemI
                                    'NO LO ENCUENTRA CREA FILA  Y INSERTA VALORES
                                    If ExisteI = False Then
                                        Dim row As DataRow
                                        row = tableIngredientes.NewRow
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        tableIngredientes.Rows.Add(row)
                                    End If
                                End While
                                connectionR.Close()

                                '----------ZONA PARA OBTENER LOS MATERIALES-----------

                                'SE BSUCA EL TIPO DE REPROCESO, SI ES DE PRODUCCION
                                OrigenReproceso = ReadDesecho(61)
                                ' Ordinal 61 of the desecho row, read just above, selects the
                                ' material path.
                                If IsDBNull(ReadDesecho(65)) = False Then
                                    Id_producto = ReadDesecho(65)
                                End If
                                'SI ES DE PRODUCCION Y NO CUENTA CON ID_PRODUCTO SE BUSCA Y OBTIENE EL MATERIAL
                                If OrigenReproceso = "PRODUCCION" And Id_producto = 0 Then
                                    ' PRODUCCION with product id 0: code "S/N", unit "PIEZA".
                                    CodigoInternoMaterial = "S/N"
                                    ' Name from ordinal 66.
                                    NombreMaterial = ReadDesecho(66)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = "PIEZA"
                                    'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                    If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                        If Presentacion_M = "2 ONZAS" Then
                                            ' For 450 pieces of "2 ONZAS": 450 × 0.93 / 18 =
                                            ' 23.25.
                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                        Else
                                            ' For 450 pieces of another presentation: 450 × 0.93 /
                                            ' 12 = 34.875.
                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                        End If
                                    Else
                                        MaterialNecesario = (Pzas_Envazadas_M * 1)
                                    End If
                                    'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                    Dim Existe As Boolean
                                    For Each dItem As DataRow In tableMateriales.Rows
                                        If dItem("NombreMaterial").ToString = NombreMaterial Then
                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                            dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            Existe = True
                                            Exit For
                                        Else
                                            'EN CONTRARIO SI NO LO ENCUENTRA 
                                            Existe = False
                                        End If
                                    Next dItem
                                    'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                    If Existe = False Then
                                        Dim row As DataRow
                                        row = tableMateriales.NewRow
                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                        row("NombreMaterial") = NombreMaterial
                                        row("CantidadMaterial") = MaterialNecesario
                                        row("UnidadMaterial") = UnidadMaterial
                                        tableMateriales.Rows.Add(row)
                                    End If
                                ElseIf OrigenReproceso = "PRODUCCION" And Id_producto <> 0 Then
                                    Id_producto = ReadDesecho(65)
                                    'SI ES DE PRODUCCION Y CUENTA CON ID_PRODUCTO SE BUSCA EN LA TABLA CATALAGO_PRODUCTOS EL MATERIAL
                                    Dim connectionR3 As New SqlConnection
                                    connectionR3.ConnectionString = conection2021
                                    connectionR3.Open()
                                    Dim CmmR3 As New SqlCommand(" SELECT * FROM Catalogo_Productos CP " +
                                                      "  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                      " where CP.Id_Producto = @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", connectionR3)
                                    CmmR3.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                    Dim ReaderCMM3 As SqlDataReader = CmmR3.ExecuteReader()
                                    'SE OBTIENE TODA LA INFORMACION Y SE INGRESA INICIA EL PROCESO
                                    While ReaderCMM3.Read
                                        CodigoInternoMaterial = ReaderCMM3(7)
                                        NombreMaterial = ReaderCMM3(1)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        ' Unit at ordinal 9 in the 2021 product join, where the
                                        ' 2022 code uses 11.
                                        UnidadMaterial = ReaderCMM3(9)
                                        'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion_M = "2 ONZAS" Then
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                            Else
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                            End If
                                        ElseIf CompararMaterial = "Char" Or CompararMaterial = "CHAR" Then
                                            'SE REALIZA UNA CONSULTA EN BASE A LOS MATERIALES DEL LOTE PARA CONTABILIZAR
                                            Dim connectionM3 As New SqlConnection
                                            connectionM3.ConnectionString = conection2021
                                            connectionM3.Open()
                                            Dim CmmM3 As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " +
                                                              " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " +
                                                              " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                              " where LM.Id_PresentacionProduccion = @Id_DetallePresentacion and CP.Calidad_Producto = 'M. Envasado' ", connectionM3)
                                            CmmM3.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                            Dim ReaderM3 As SqlDataReader = CmmM3.ExecuteReader()
                                            'SE LEEN LOS DATOS ALMACENADOS EN LAS VARIABLES
                                            While ReaderM3.Read
                                                'SE ALMACENAN LAS VARIABLES
                                                CodigoInternoMaterial = ReaderM3(17)
                                                NombreMaterial = ReaderM3(11)
                                                CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                ' Unit at ordinal 19 here, against 21 in the 2022
                                                ' code.
                                                UnidadMaterial = ReaderM3(19)
                                                'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                                If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                                    If Presentacion_M = "2 ONZAS" Then
                                                        ' For 24 pieces of "2 ONZAS": 24 × 0.93 / 18 = 1.24.
                                                        MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                                    Else
                                                        ' For 24 pieces of another presentation: 24 × 0.93 /
                                                        ' 12 = 1.86.
                                                        MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                                    End If
                                                Else
                                                    MaterialNecesario = (Pzas_Envazadas_M * 1)
                                                End If
                                                'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                                Dim Existe As Boolean
                                                For Each dItem As DataRow In tableMateriales.Rows
                                                    If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                        ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                        dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                        Existe = True
                                                        Exit For
                                                    Else
                                                        'EN CONTRARIO SI NO LO ENCUENTRA 
                                                        Existe = False
                                                    End If
                                                Next dItem
                                                'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                                If Existe = False Then
                                                    Dim row As DataRow
                                                    row = tableMateriales.NewRow
                                                    row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                    row("NombreMaterial") = NombreMaterial
                                                    row("CantidadMaterial") = MaterialNecesario
                                                    row("UnidadMaterial") = UnidadMaterial
                                                    tableMateriales.Rows.Add(row)
                                                End If
                                            End While
                                            connectionM3.Close()
                                        Else
                                            'SI NO TIENE CHAR
                                            MaterialNecesario = (Pzas_Envazadas_M * 1)
                                            'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                            Dim Existe As Boolean
                                            ' Other prefixes: one unit per piece, merged by name.
                                            For Each dItem As DataRow In tableMateriales.Rows
                                                If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                    ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                    dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                    Existe = True
                                                    Exit For
                                                Else
                                                    'EN CONTRARIO SI NO LO ENCUENTRA 
                                                    Existe = False
                                                End If
                                            Next dItem
                                            'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                            If Existe = False Then
                                                Dim row As DataRow
                                                row = tableMateriales.NewRow
                                                row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                row("NombreMaterial") = NombreMaterial
                                                row("CantidadMaterial") = MaterialNecesario
                                                row("UnidadMaterial") = UnidadMaterial
                                                tableMateriales.Rows.Add(row)
                                            End If
                                        End If
                                    End While
                                    connectionR3.Close()
                                Else
                                    'SI NO ES DE REPROCESO PRODUCCION SE BUSCA UN PRODUCTO PRIMERO POR MEDIO DE LA FORMULA NA
                                    'SE BUSCA POR MEDIO DEL ID_PRESENTACIONPIEZAS

                                    'SE REALIZA UNA CONSULTA EN BASE A LOS MATERIALES DEL LOTE PARA CONTABILIZAR
                                    Dim connectionM As New SqlConnection
                                    ' Other origins read the lot's packing materials directly.
                                    connectionM.ConnectionString = conection2021
                                    connectionM.Open()
                                    Dim CmmM As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " +
                                                      " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " +
                                                      " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                      " where LM.Id_PresentacionProduccion = @Id_DetallePresentacion and CP.Calidad_Producto = 'M. Envasado' ", connectionM)
                                    CmmM.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                    Dim ReaderM As SqlDataReader = CmmM.ExecuteReader()
                                    'SE LEEN LOS DATOS ALMACENADOS EN LAS VARIABLES
                                    While ReaderM.Read
                                        'SE ALMACENAN LAS VARIABLES
                                        CodigoInternoMaterial = ReaderM(17)
                                        NombreMaterial = ReaderM(11)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        ' Unit at ordinal 19 again.
                                        UnidadMaterial = ReaderM(19)
                                        'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion_M = "2 ONZAS" Then
                                                ' For 1,080 pieces of "2 ONZAS": 1080 × 0.93 / 18 =
                                                ' 55.8.
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                            Else
                                                ' For 1,080 pieces of another presentation: 1080 ×
                                                ' 0.93 / 12 = 83.7.
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                            End If
                                        Else
                                            MaterialNecesario = (Pzas_Envazadas_M * 1)
                                        End If
                                        'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                        Dim Existe As Boolean
                                        For Each dItem As DataRow In tableMateriales.Rows
                                            If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                Existe = True
                                                Exit For
                                            Else
                                                'EN CONTRARIO SI NO LO ENCUENTRA 
                                                Existe = False
                                            End If
                                        Next dItem
                                        'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                        If Existe = False Then
                                            Dim row As DataRow
                                            row = tableMateriales.NewRow
                                            row("CodigoInternoMaterial") = CodigoInternoMaterial
                                            row("NombreMaterial") = NombreMaterial
                                            row("CantidadMaterial") = MaterialNecesario
                                            row("UnidadMaterial") = UnidadMaterial
                                            tableMateriales.Rows.Add(row)
                                        End If
                                    End While
                                    connectionM.Close()
                                End If
                            End While
                            ' Closed before the 2021 reproceso block reopens it.
                            connection.Close()
                        End If
                        'SI SE ELIGIO SALIDA DE REPROCESO O LA OPCION DE TODO
                        If CmbTipoSalida.Text = "SALIDA DE REPROCESO" Or CmbTipoSalida.Text = "TODO" Then
                            'SE REALIZA UNA CONSULTA EN BASE A LAS FECHAS ELEGIDAS Y OBTIENE LA INFORMACION REQUERIDA,REPROCESOS
                            connection.Open()
                            ' Same reproceso filter as 2022: origin 'PT' and Tipo_Reproceso other
                            ' than 'REPROCESO 2'.
                            Dim command As New SqlCommand(" SELECT * FROM Envazado_Lotes EL " +
                                                      " inner join Reproceso R on EL.Id_PresentacionProduccion=R.Id_PresentacionProduccion " +
                                                      " inner join Detalle_PresentacionesProduccion DPP on R.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion " +
                                                      " where R.Fecha between @FechaInicio and @FechaFin and OrigenReproceso = 'PT' AND R.Tipo_Reproceso <> 'REPROCESO 2' ", connection)
                            command.Parameters.AddWithValue("@FechaInicio", FechaInicio)
                            command.Parameters.AddWithValue("@FechaFin", FechaFin)
                            Dim ReaderReproceso As SqlDataReader = command.ExecuteReader()
                            'SE OBTIENE TODA LA INFORMACION E INICIA EL PROCESO PARA CONTABILIZAR
                            While ReaderReproceso.Read
                                'SE ALMACENAN LAS VARIABLES
                                Id_Formula_M = ReaderReproceso(74) 'ID DE LA FORMULA
                                LibrasMuestras = ReaderReproceso(59) 'LIBRAS MUESTRAS 
                                Pzas_Envazadas_M = ReaderReproceso(62)    'PIEZAS ENVAZADAS
                                LibrasTotal_M = LibrasMuestras
                                ' The formula id above is ordinal 74 and this id is ordinal 72,
                                ' one less than the 2022 block reads.
                                Id_DetallePresentacionProduccion_M = ReaderReproceso(72) 'ID DETALLE PRESENTACIONES PRODUCCION
                                Id_Lotificacion = ReaderReproceso(1)
                                Id_Lote = ReaderReproceso(2)
                                Id_Presentacion = ReaderReproceso(58) 'ID DE PRESENTACION 
                                'SI LA PRESENTACION CUENTA CON FORMULA NO ASIGNADA
                                If Id_Presentacion = "NA" Then
                                    ' "NA" handling as in the 2022 reproceso block.
                                    Dim connectionPresentacionFN As New SqlConnection
                                    connectionPresentacionFN.ConnectionString = conection2021
                                    connectionPresentacionFN.Open()
                                    Dim CmmPresentacionFN As New SqlCommand(" SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion = @Id_Presentacion ", connectionPresentacionFN)
                                    CmmPresentacionFN.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                    Dim ReaderPresentacionFN As SqlDataReader = CmmPresentacionFN.ExecuteReader()
                                    While ReaderPresentacionFN.Read
                                        Id_Formula_M = ReaderPresentacionFN(8)
                                        CantidadMaterial = ReaderPresentacionFN(5)
                                    End While
                                    connectionPresentacionFN.Close()
                                End If
                                Dim connectionPresentacion As New SqlConnection
                                connectionPresentacion.ConnectionString = conection2021
                                connectionPresentacion.Open()
                                Dim CmmPresentacion As New SqlCommand(" select * from Catalogo_Presentaciones CP " +
                                                                  " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                                      " where CP.Codigo_Presentacion = @Id_Presentacion ", connectionPresentacion)
                                CmmPresentacion.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                Dim ReaderPresentacion As SqlDataReader = CmmPresentacion.ExecuteReader()
                                While ReaderPresentacion.Read
                                    Presentacion_M = ReaderPresentacion(5) & " " & ReaderPresentacion(15)
                                End While
                                connectionPresentacion.Close()

                                '----------ZONA PARA OBTENER LOS INGREDIENTES-----------

                                'SE REALIZA OTRA CONSULTA CON EL ID DE PRESENTACION Y OBTENER TODOS LOS PRODUCTOS
                                Dim connectionR As New SqlConnection
                                connectionR.ConnectionString = conection2021
                                connectionR.Open()
                                Dim CmmR As New SqlCommand(" select * from Catalogo_Formulas CF " +
                                                      " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " +
                                                      " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " +
                                                      " where CF.Id_Formula = @Id_Formula ", connectionR)
                                CmmR.Parameters.AddWithValue("@Id_Formula", Id_Formula_M)
                                Dim ReaderCMM As SqlDataReader = CmmR.ExecuteReader()
                                'SE OBTIENE TODA LA INFORMACION Y SE INGRESA INICIA EL PROCESO
                                While ReaderCMM.Read
                                    'SE ALMACENAN LAS VARIABLES
                                    Id_producto = ReaderCMM(14)
                                    CodigoInternoIngrediente = ReaderCMM(21)
                                    NombreIngrediente = ReaderCMM(15)
                                    CantidadIngrediente = ReaderCMM(12)
                                    ' For example, 30 percent of 10 lb gives 3 lb.
                                    IngredienteNecesarioLB = (CantidadIngrediente / 100) * LibrasTotal_M
                                    SumarAjusteLibras = 0
                                    'SE BUSCA LOS AJUSTES DE LIBRAS Y SI ESTA (SI) SE CALCULA EL INGREDIENTE
                                    If NombreIngrediente <> "AGUACATE HASS" Then
                                        ' Upper-case exclusion again, then the correction lookup
                                        ' on its own connection.
                                        Dim connectionAjustes As New SqlConnection
                                        connectionAjustes.ConnectionString = conection2021
                                        connectionAjustes.Open()
                                        Dim CmmAjustes As New SqlCommand(" select * from Lotificacion_Productos " +
                                                                  " where Id_Lotificacion = @Id_Lotificacion and Id_Presentacion = @Id_Presentacion " +
                                                  " and Id_Batch = @Id_Lote and Id_Producto = @Id_Producto ", connectionAjustes)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Lotificacion", Id_Lotificacion)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Presentacion", Id_Presentacion)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Lote", Id_Lote)
                                        CmmAjustes.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                        Dim ReaderAjustes As SqlDataReader = CmmAjustes.ExecuteReader()
                                        While ReaderAjustes.Read
                                            'SE ALMACENAN LAS VARIABLES
                                            AdicionCantidad = ReaderAjustes(10)
                                            AjusteLbs = ReaderAjustes(11)
                                            LibrasNecesarias = ReaderAjustes(3)
                                            'SI SE REALIZO ALGUN AJUSTE DE INGREDIENTE SE CALCULA
                                            If AdicionCantidad = "SI" Then
                                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                                If LibrasOriginal <> 0 Then
                                                    ' With 4 lb needed and a 1 lb adjustment, the
                                                    ' original is 3 lb, so a 3 lb baseline gains 1 lb.
                                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                    SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                Else
                                                    Dim connectionObtener As New SqlConnection
                                                    connectionObtener.ConnectionString = conection2021
                                                    connectionObtener.Open()
                                                    Dim CmmObtener As New SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion = @Id_DetallePresentacion ", connectionObtener)
                                                    CmmObtener.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                                    Dim ReaderObtener As SqlDataReader = CmmObtener.ExecuteReader()
                                                    While ReaderObtener.Read
                                                        'OBTIENE EL TOTAL DE LIBRAS TEORICAS Y CALCULA EL AJUSTE DE LIBRAS
                                                        Dim TotalLibrasTeoricas As Decimal = 0
                                                        TotalLibrasTeoricas = ReaderObtener(7)
                                                        ' For example, 30 percent of 20 theoretical lb gives
                                                        ' 6 lb.
                                                        LibrasOriginal = CantidadIngrediente / 100 * TotalLibrasTeoricas
                                                        ' With 7.2 lb needed, the adjustment becomes 1.2 lb.
                                                        AjusteLbs = LibrasNecesarias - LibrasOriginal
                                                        ' A 3 lb baseline gains 3 × 1.2 / 6 = 0.6 lb, for
                                                        ' 3.6 lb.
                                                        CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                                        SumarAjusteLibras = IngredienteNecesarioLB + CalcularLibras
                                                    End While
                                                    connectionObtener.Close()
                                                End If
                                                'SE SUMAN LAS LIBRAS DEL EXCEDENTE DEL AJUSTE
                                                IngredienteNecesarioLB = SumarAjusteLibras
                                            End If
                                        End While
                                        connectionAjustes.Close()
                                    End If
                                    'SE OBTIENEN LAS KILOS NECESARIAS
                                    IngredienteNecesarioKG = (IngredienteNecesarioLB / 2.20462)
                                    'SE BUSCA SI YA SE REGISTRO EL INGREDIENTE
                                    Dim ExisteI As Boolean
                                    ' Merge by name. The 3.6 lb example adds about 1.6329 kg.
                                    For Each dItemI As DataRow In tableIngredientes.Rows
                                        If dItemI("NombreIngrediente").ToString = NombreIngrediente Then
                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                            dItemI.SetField(Of Decimal)("Libras", dItemI.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                            dItemI.SetField(Of Decimal)("Kilos", dItemI.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                            ExisteI = True
                                            Exit For
                                        Else
                                            'EN CONTRARIO 
                                            ExisteI = False
                                        End If
                                    Next dItemI
                                    'NO LO ENCUENTRA CREA FILA  Y INSERTA VALORES
                                    If ExisteI = False Then
                                        Dim row As DataRow
                                        row = tableIngredientes.NewRow
                                        row("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                        row("NombreIngrediente") = NombreIngrediente
                                        row("Libras") = IngredienteNecesarioLB
                                        row("Kilos") = IngredienteNecesarioKG
                                        tableIngredientes.Rows.Add(row)
                                    End If
                                End While
                                connectionR.Close()

                                '----------ZONA PARA OBTENER LOS MATERIALES-----------

                                'SE BSUCA EL TIPO DE REPROCESO, SI ES DE PRODUCCION
                                OrigenReproceso = ReaderReproceso(61)
                                ' Ordinal 61, read just above, chooses the material path.
                                If IsDBNull(ReaderReproceso(63)) = False Then
                                    Id_producto = ReaderReproceso(63)
                                End If
                                'SI ES DE PRODUCCION Y NO CUENTA CON ID_PRODUCTO SE BUSCA Y OBTIENE EL MATERIAL
                                If OrigenReproceso = "PRODUCCION" And Id_producto = 0 Then
                                    ' PRODUCCION with no product: code "S/N", unit "PIEZA".
                                    CodigoInternoMaterial = "S/N"
                                    NombreMaterial = ReaderReproceso(64)
                                    CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                    UnidadMaterial = "PIEZA"
                                    'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                    If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                        If Presentacion_M = "2 ONZAS" Then
                                            ' For 18 pieces of "2 ONZAS": 18 × 0.93 / 18 = 0.93.
                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                        Else
                                            ' For 18 pieces of another presentation: 18 × 0.93 /
                                            ' 12 = 1.395.
                                            MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                        End If
                                    Else
                                        MaterialNecesario = (Pzas_Envazadas_M * 1)
                                    End If
                                    'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                    Dim Existe As Boolean
                                    For Each dItem As DataRow In tableMateriales.Rows
                                        If dItem("NombreMaterial").ToString = NombreMaterial Then
                                            ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                            dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                            Existe = True
                                            Exit For
                                        Else
                                            'EN CONTRARIO SI NO LO ENCUENTRA 
                                            Existe = False
                                        End If
                                    Next dItem
                                    'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                    If Existe = False Then
                                        Dim row As DataRow
                                        row = tableMateriales.NewRow
                                        row("CodigoInternoMaterial") = CodigoInternoMaterial
                                        row("NombreMaterial") = NombreMaterial
                                        row("CantidadMaterial") = MaterialNecesario
                                        row("UnidadMaterial") = UnidadMaterial
                                        tableMateriales.Rows.Add(row)
                                    End If
                                ElseIf OrigenReproceso = "PRODUCCION" And Id_producto <> 0 Then
                                    Id_producto = ReaderReproceso(63)
                                    'SI ES DE PRODUCCION Y CUENTA CON ID_PRODUCTO SE BUSCA EN LA TABLA CATALAGO_PRODUCTOS EL MATERIAL
                                    Dim connectionR3 As New SqlConnection
                                    connectionR3.ConnectionString = conection2021
                                    connectionR3.Open()
                                    Dim CmmR3 As New SqlCommand(" SELECT * FROM Catalogo_Productos CP " +
                                                      "  inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                      " where CP.Id_Producto = @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", connectionR3)
                                    CmmR3.Parameters.AddWithValue("@Id_Producto", Id_producto)
                                    Dim ReaderCMM3 As SqlDataReader = CmmR3.ExecuteReader()
                                    'SE OBTIENE TODA LA INFORMACION Y SE INGRESA INICIA EL PROCESO
                                    While ReaderCMM3.Read
                                        CodigoInternoMaterial = ReaderCMM3(7)
                                        NombreMaterial = ReaderCMM3(1)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        ' Unit at ordinal 9 for the 2021 product join.
                                        UnidadMaterial = ReaderCMM3(9)
                                        'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion_M = "2 ONZAS" Then
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                            Else
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                            End If
                                        ElseIf CompararMaterial = "Char" Or CompararMaterial = "CHAR" Then
                                            'SE REALIZA UNA CONSULTA EN BASE A LOS MATERIALES DEL LOTE PARA CONTABILIZAR
                                            Dim connectionM3 As New SqlConnection
                                            connectionM3.ConnectionString = conection2021
                                            connectionM3.Open()
                                            Dim CmmM3 As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " +
                                                              " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " +
                                                              " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                              " where LM.Id_PresentacionProduccion = @Id_DetallePresentacion and CP.Calidad_Producto = 'M. Envasado' ", connectionM3)
                                            CmmM3.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                            Dim ReaderM3 As SqlDataReader = CmmM3.ExecuteReader()
                                            'SE LEEN LOS DATOS ALMACENADOS EN LAS VARIABLES
                                            While ReaderM3.Read
                                                'SE ALMACENAN LAS VARIABLES
                                                CodigoInternoMaterial = ReaderM3(17)
                                                NombreMaterial = ReaderM3(11)
                                                CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                                ' Unit at ordinal 19.
                                                UnidadMaterial = ReaderM3(19)
                                                'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                                If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                                    If Presentacion_M = "2 ONZAS" Then
                                                        ' For 144 pieces of "2 ONZAS": 144 × 0.93 / 18 =
                                                        ' 7.44.
                                                        MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                                    Else
                                                        ' For 144 pieces of another presentation: 144 × 0.93
                                                        ' / 12 = 11.16.
                                                        MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                                    End If
                                                Else
                                                    MaterialNecesario = (Pzas_Envazadas_M * 1)
                                                End If
                                                'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                                Dim Existe As Boolean
                                                For Each dItem As DataRow In tableMateriales.Rows
                                                    If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                        ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                        dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                        Existe = True
                                                        Exit For
                                                    Else
                                                        'EN CONTRARIO SI NO LO ENCUENTRA 
                                                        Existe = False
                                                    End If
                                                Next dItem
                                                'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                                If Existe = False Then
                                                    Dim row As DataRow
                                                    row = tableMateriales.NewRow
                                                    row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                    row("NombreMaterial") = NombreMaterial
                                                    row("CantidadMaterial") = MaterialNecesario
                                                    row("UnidadMaterial") = UnidadMaterial
                                                    tableMateriales.Rows.Add(row)
                                                End If
                                            End While
                                            connectionM3.Close()
                                        Else
                                            'SI NO TIENE CHAR
                                            MaterialNecesario = (Pzas_Envazadas_M * 1)
                                            'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                            Dim Existe As Boolean
                                            ' Other prefixes: one unit per piece.
                                            For Each dItem As DataRow In tableMateriales.Rows
                                                If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                    ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                    dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                    Existe = True
                                                    Exit For
                                                Else
                                                    'EN CONTRARIO SI NO LO ENCUENTRA 
                                                    Existe = False
                                                End If
                                            Next dItem
                                            'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                            If Existe = False Then
                                                Dim row As DataRow
                                                row = tableMateriales.NewRow
                                                row("CodigoInternoMaterial") = CodigoInternoMaterial
                                                row("NombreMaterial") = NombreMaterial
                                                row("CantidadMaterial") = MaterialNecesario
                                                row("UnidadMaterial") = UnidadMaterial
                                                tableMateriales.Rows.Add(row)
                                            End If
                                        End If
                                    End While
                                    connectionR3.Close()
                                Else
                                    'SI NO ES DE REPROCESO PRODUCCION SE BUSCA UN PRODUCTO PRIMERO POR MEDIO DE LA FORMULA NA
                                    'SE BUSCA POR MEDIO DEL ID_PRESENTACIONPIEZAS

                                    'SE REALIZA UNA CONSULTA EN BASE A LOS MATERIALES DEL LOTE PARA CONTABILIZAR
                                    Dim connectionM As New SqlConnection
                                    ' Other origins read the lot's packing materials directly.
                                    connectionM.ConnectionString = conection2021
                                    connectionM.Open()
                                    Dim CmmM As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " +
                                                      " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " +
                                                      " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " +
                                                      " where LM.Id_PresentacionProduccion = @Id_DetallePresentacion and CP.Calidad_Producto = 'M. Envasado' ", connectionM)
                                    CmmM.Parameters.AddWithValue("@Id_DetallePresentacion", Id_DetallePresentacionProduccion_M)
                                    Dim ReaderM As SqlDataReader = CmmM.ExecuteReader()
                                    'SE LEEN LOS DATOS ALMACENADOS EN LAS VARIABLES
                                    While ReaderM.Read
                                        'SE ALMACENAN LAS VARIABLES
                                        CodigoInternoMaterial = ReaderM(17)
                                        NombreMaterial = ReaderM(11)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = ReaderM(19)
                                        'SE CALCULA EL MATERIAL SEGUN EL TIPO DE LOTE 
                                        If CompararMaterial = "Film" Or CompararMaterial = "FILM" Then
                                            If Presentacion_M = "2 ONZAS" Then
                                                ' For 1,800 pieces of "2 ONZAS": 1800 × 0.93 / 18 =
                                                ' 93.
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 18)
                                            Else
                                                ' For 1,800 pieces of another presentation: 1800 ×
                                                ' 0.93 / 12 = 139.5.
                                                MaterialNecesario = (Pzas_Envazadas_M * 0.93 / 12)
                                            End If
                                        Else
                                            MaterialNecesario = (Pzas_Envazadas_M * 1)
                                        End If
                                        'SE BUSCA SI YA SE REGISTRO EL MATERIAL
                                        Dim Existe As Boolean
                                        For Each dItem As DataRow In tableMateriales.Rows
                                            If dItem("NombreMaterial").ToString = NombreMaterial Then
                                                ' LO ENCUENTRA , TOTALIZA LAS FILAS EN BASE A ESE ID Y SALE DEL FOR
                                                dItem.SetField(Of Decimal)("CantidadMaterial", dItem.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                Existe = True
                                                Exit For
                                            Else
                                                'EN CONTRARIO SI NO LO ENCUENTRA 
                                                Existe = False
                                            End If
                                        Next dItem
                                        'SE CREA EL MATERIAL Y SE INSERTAN LAS CANTIDAD
                                        If Existe = False Then
                                            Dim row As DataRow
                                            row = tableMateriales.NewRow
                                            row("CodigoInternoMaterial") = CodigoInternoMaterial
                                            row("NombreMaterial") = NombreMaterial
                                            row("CantidadMaterial") = MaterialNecesario
                                            row("UnidadMaterial") = UnidadMaterial
                                            tableMateriales.Rows.Add(row)
                                        End If
                                    End While
                                    connectionM.Close()
                                End If
                            End While
                            ' Last 2021 block closes the main connection.
                            connection.Close()
                        End If
                    End If

                    'ORDECAR TABLAS
                    tableIngredientes.DefaultView.Sort = "NombreIngrediente ASC"
                    ' ToTable copies the rows in sorted order into a new table, so the index-based
                    ' reads below walk the ingredients alphabetically by name.
                    tableIngredientes = tableIngredientes.DefaultView.ToTable

                    'SE CREAN VARIABLES PARA CONTABILIZAR CUANTOS INGREDIENTES SE OCUPAN
                    Dim Num As Integer = tableIngredientes.Rows.Count - 1
                    ' Two columns per ingredient, code and name, with the row count set by Num,
                    ' the last row index. An empty table gives Num = −1 and an array with no rows.
                    Dim itemsI((Num), (1)) As String
                    Dim columnasI As Integer
                    'SE DECLARA EL VALOR 14 SI EL FORMATO DEL REPORTE LLEGA A 14 REALIZA UN SALTO DE FILA
                    FILA = 14
                    'SE INICIA UN CICLO CONSECUTIVO HASTA LLEGAR AL NUMERO DE INGREDIENTE TOTALES
                    For columnasI = 0 To Num
                        'SE IMPRIMAN EN EXCEL LOS DATOS 1 POR RENGLON Y SE ALMACENA EN UN ARRAY LA INFORMACION
                        itemsI(columnasI, 0) = tableIngredientes.Rows(columnasI)("CodigoInternoIngrediente")
                        ' The name goes into the array's second column, which lands in column B.
                        itemsI(columnasI, 1) = tableIngredientes.Rows(columnasI)("NombreIngrediente")
                        'SE DECLARA EL FORMATO DE LA TABLA
                        mySheet.Range(mySheet.Cells(FILA, 2), mySheet.Cells(FILA, 4)).Merge()
                        ' Each data row is merged across B:D and framed across A:F cell by cell
                        ' before any values are written. The values then go in as one block.
                        mySheet.Range(mySheet.Cells(FILA, 1), mySheet.Cells(FILA, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        mySheet.Range(mySheet.Cells(FILA, 1), mySheet.Cells(FILA, 6)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                        'SE AUMENTA EN EL ALTO LA FILA
                        FILA = FILA + 1
                    Next
                    'SE CREA UNA TABLA PARA LAS LIBRAS Y KILOS CON VARIABLES INICIADAS
                    Dim itemsLK((Num), (1)) As Double
                    'SE INICIA UN CICLO CONSECUTIVO HASTA LLEGAR AL NUMERO DE INGREDIENTE TOTALES
                    'SE REDONDEA EL INGREDIENTE PARA CREAR LA TABLA EXCEL
                    For columnasI = 0 To Num
                        ' Math.Round keeps four decimals using banker's rounding, so 2.00005
                        ' becomes 2.0000 while 2.00015 becomes 2.0002.
                        itemsLK(columnasI, 0) = Math.Round(tableIngredientes.Rows(columnasI)("Libras"), 4)
                        ' Kilos are rounded the same way into the second column of the numeric
                        ' array.
                        itemsLK(columnasI, 1) = Math.Round(tableIngredientes.Rows(columnasI)("Kilos"), 4)
                    Next
                    ' Back to the first data row, because the formatting loop left FILA one past
                    ' the last ingredient.
                    FILA = 14
                    'SE INSERTA LA INFORMACION EN EL EXCEL
                    If Num >= 0 Then
                        ' One COM call writes the whole code and name block. For five ingredients
                        ' Num is 4, so the range is A14:B18, matching the array's 5 × 2 shape.
                        mySheet.Range("A" & CStr(FILA) & ":" & "B" & CStr(FILA + Num)).Value = itemsI
                        ' Pounds and kilos go into E:F over the same rows. Columns C and D are
                        ' covered by the merged name cell.
                        mySheet.Range("E" & CStr(FILA) & ":" & "F" & CStr(FILA + Num)).Value = itemsLK
                    End If
                    ' Widens column A, the ingredient code column, to fit the codes.
                    mySheet.Columns.Range("A:A").ColumnWidth = 16.14
                    mySheet.Columns.Range("H:H").ColumnWidth = 16.14

                    'ORDENAR TABLAS
                    tableMateriales.DefaultView.Sort = "NombreMaterial ASC"
                    ' Materials are sorted by name and copied into a new table the same way.
                    tableMateriales = tableMateriales.DefaultView.ToTable

                    'SE CREAN VARIABLES PARA CONTABILIZAR CUANTOS MATERIALES SE OCUPAN
                    Dim NumM As Integer = tableMateriales.Rows.Count - 1
                    ' Code and name per material, sized like the ingredient array. It is empty
                    ' when NumM is −1.
                    Dim itemsM((NumM), (1)) As String
                    Dim columnasM As Integer
                    'SE DECLARA EL VALOR 14 SI EL FORMATO DEL REPORTE LLEGA A 14 REALIZA UN SALTO DE FILA
                    FILA = 14
                    'SE INICIA UN CICLO CONSECUTIVO HASTA LLEGAR AL NUMERO DE MATERIALES TOTALES
                    For columnasM = 0 To NumM
                        'SE IMPRIMEN EN EXCEL LOS DATOS 1 POR RENGLON Y SE ALMACENA EN UN ARRAY LA INFORMACION
                        itemsM(columnasM, 0) = tableMateriales.Rows(columnasM)("CodigoInternoMaterial")
                        itemsM(columnasM, 1) = tableMateriales.Rows(columnasM)("NombreMaterial")
                        'SE DECLARA EL FORMATO DE LA TABLA
                        mySheet.Range(mySheet.Cells(FILA, 9), mySheet.Cells(FILA, 12)).Merge()
                        ' Each material row is framed across H:N after its I:L name cells are
                        ' merged to match the header.
                        mySheet.Range(mySheet.Cells(FILA, 8), mySheet.Cells(FILA, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        mySheet.Range(mySheet.Cells(FILA, 8), mySheet.Cells(FILA, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                        'SE AUMENTA EN EL ALTO LA FILA
                        FILA = FILA + 1
                    Next
                    'SE CREA UNA TABLA PARA LAS CANTIDADES Y LA UNIDAD DE MATERIALES CON VARIABLES INICIADAS
                    Dim itemsC((NumM), (0)) As Double
                    ' Units are kept in a separate single-column String array, since column N is
                    ' text while M is numeric.
                    Dim itemsU((NumM), (0)) As String
                    'SE INICIA UN CICLO CONSECUTIVO HASTA LLEGAR AL NUMERO DE MATERIALES TOTALES
                    'SE REDONDEA EL MATERIAL PARA CREAR LA TABLA EXCEL
                    For columnasM = 0 To NumM
                        ' Material quantities are rounded to four decimals, so 34.875 stays
                        ' 34.875.
                        itemsC(columnasM, 0) = Math.Round(tableMateriales.Rows(columnasM)("CantidadMaterial"), 4)
                    Next
                    For columnasM = 0 To NumM
                        itemsU(columnasM, 0) = tableMateriales.Rows(columnasM)("UnidadMaterial")
                    Next
                    ' Reset to 14 for the block writes, as with the ingredients.
                    FILA = 14
                    'SE INSERTA LA INFORMACION EN EL EXCEL
                    If NumM >= 0 Then
                        ' For three materials NumM is 2, so codes and names fill H14:I16.
                        mySheet.Range("H" & CStr(FILA) & ":" & "I" & CStr(FILA + NumM)).Value = itemsM
                        ' Quantities go into column M over the same rows.
                        mySheet.Range("M" & CStr(FILA) & ":" & "M" & CStr(FILA + NumM)).Value = itemsC
                        ' Units go into column N, aligned with their quantities.
                        mySheet.Range("N" & CStr(FILA) & ":" & "N" & CStr(FILA + NumM)).Value = itemsU
                    End If
                    'SE DECLARE DEPENDIENDO EL ULTIMO VALOR DE TABLA DEL REPORTE SE INSERTA EL (VERIFICO)
                    If Num > NumM Then
                        ' Ingredients are the longer list here. With Num = 4 and NumM = 2, the
                        ' last ingredient is on row 18 and the label goes to 14 + 4 + 4 = 22.
                        FILA = FILA + Num + 4
                        mySheet.Cells(FILA, 11) = "Verificó"
                        mySheet.Cells.Item(FILA, 11).Font.Bold = True
                        ' A bottom border on K:N of the row above draws the signature line over
                        ' the label.
                        mySheet.Range(mySheet.Cells(FILA - 1, 11), mySheet.Cells(FILA - 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        ' The label spans K:N, the same columns as the line above it.
                        mySheet.Range(mySheet.Cells(FILA, 11), mySheet.Cells(FILA, 14)).Merge()
                        mySheet.Range(mySheet.Cells(FILA, 11), mySheet.Cells(FILA, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Else
                        ' Materials at least as long, ties included. With NumM = 6 the label lands
                        ' on row 24. With both tables empty both counts are −1, so it lands on row
                        ' 17.
                        FILA = FILA + NumM + 4
                        mySheet.Cells(FILA, 11) = "Verificó"
                        mySheet.Cells.Item(FILA, 11).Font.Bold = True
                        mySheet.Range(mySheet.Cells(FILA - 1, 11), mySheet.Cells(FILA - 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        mySheet.Range(mySheet.Cells(FILA, 11), mySheet.Cells(FILA, 14)).Merge()
                        mySheet.Range(mySheet.Cells(FILA, 11), mySheet.Cells(FILA, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    End If

                    'Configuracion de Pagina

                    mySheet.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
                    ' Margins are given in centimetres and converted to points for Excel.
                    mySheet.PageSetup.LeftMargin = myExcelApp.CentimetersToPoints(0.64)
                    mySheet.PageSetup.RightMargin = myExcelApp.CentimetersToPoints(1.4)
                    mySheet.PageSetup.BottomMargin = myExcelApp.CentimetersToPoints(1.5)
                    ' Zoom must be False for the FitToPages settings to take effect.
                    mySheet.PageSetup.Zoom = False
                    ' False for the height lets the sheet run over as many pages as needed while
                    ' staying one page wide.
                    mySheet.PageSetup.FitToPagesTall = False
                    mySheet.PageSetup.FitToPagesWide = 1
                    'SE CIERRA EL REPORTE Y SE DESACTIVA LA BARRA DE ACTIVIDAD
                    myExcelApp.Cursor = Excel.XlMousePointer.xlDefault
                    ' Interaction and cursor are restored before the print shortcut is sent, so
                    ' the print command that opens can be used.
                    myExcelApp.Interactive = True
                    ' Sends Ctrl+P as keystrokes to the active application, which opens the print
                    ' command when Excel has focus.
                    myExcelApp.SendKeys("^p")
                    ' Sends a Num Lock keystroke straight after, toggling that key's state once.
                    myExcelApp.SendKeys("{NUMLOCK}")
                    myExcelApp.Cursor = Excel.XlMousePointer.xlDefault
                    myExcelApp.Interactive = True
                    Finally
                        ' The Finally runs on success and on error, so a failed query never leaves
                        ' Excel locked with a wait cursor.
                        myExcelApp.Cursor = Excel.XlMousePointer.xlDefault
                        myExcelApp.Interactive = True
                    End Try
                Else
                    ' No source radio button is checked, so nothing is opened or queried.
                    MsgBox("Seleccionar Fuente.", MsgBoxStyle.Information)
                End If
            Else
                ' The output type is empty, so no Excel instance is started.
                MsgBox("Seleccionar tipo de salida.", MsgBoxStyle.Information)
            End If
        Else
            ' The start picker is later than the end picker, compared with time of day included.
            ' Nothing else runs.
            MsgBox("Rango de fechas no válido.", MsgBoxStyle.Information)
        End If
    End Sub

End Class
