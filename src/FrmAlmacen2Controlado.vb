' Builds a printable Excel report of ingredient and packaging-material totals for every production
' batch whose production date falls in the chosen range. BtnAceptar_Click drives the whole run. It
' lays out the sheet headers and walks each batch and its reprocess additions through nested SQL
' queries. It adds the quantities into two in-memory DataTables keyed by name, then sorts them,
' writes them to the sheet in bulk and opens Excel's print command. The class-level fields act as
' scratch state shared by those loops and by AgregarMaterial, so each value must be set before the
' step that reads it.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Public Class FrmAlmacen2Controlado
    ''' <summary>
    ''' Date bounds as yyyy-MM-dd text, set at the start of each report run and passed as query
    ''' parameters; BETWEEN in the batch query makes both ends inclusive.
    ''' </summary>
    Dim FechaInicio As String = ""
    Dim FechaFin As String = ""
    Dim FilasIngredientes As Integer = 0
    Dim FilasMateriales As Integer = 0
    Dim Id_Envasado As String = ""
    ''' <summary>
    ''' Key of the production batch being processed. The ingredient-lot, piece and both reprocess
    ''' queries all filter on it, so it must stay unchanged until that batch's inner loops finish.
    ''' </summary>
    Dim Id_DetallePresentacionProduccion_M As String = ""
    Dim Folio_Produccion As String = ""
    Dim Id_Formula_M As String = ""
    Dim Id_Producto As String = ""
    Dim Id_detallepresentacionpiezas_M As String = ""
    ''' <summary>
    ''' The _R1 fields hold the row currently read from the cold-room reprocess query. Its formula,
    ''' batch pounds, piece count, presentation and source production key feed the ingredient and
    ''' material steps for that reprocess.
    ''' </summary>
    Dim Id_Formula_R1 As String = ""
    Dim Libras_Batch_R1 As Decimal = 0
    Dim Pzas_Envazadas_R1 As Integer = 0
    Dim Id_DetallePresentacionProduccion_R1 As String = ""
    Dim Id_detallepresentacionpiezas_R1 As String = ""
    Dim Presentacion_R1 As String = ""
    Dim Pzas_Envazadas_M As Integer = 0
    Dim Libras_Batch_M As Decimal = 0
    Dim AjusteAguacate As Decimal = 0
    Dim LibrasTotal_M As Decimal = 0
    ''' <summary>
    ''' _R2 fields take one row of the Reproceso_Agregado query and _R2_SM one row of the
    ''' Reproceso_AgregadoReproceso2 query; their piece counts, piece record ids and presentations
    ''' are what reach the material totals.
    ''' </summary>
    Dim Pzas_Envazadas_R2 As Integer = 0
    Dim Id_DetallePresentacionProduccion_R2 As String = ""
    Dim Id_detallepresentacionpiezas_R2 As String = ""
    Dim Presentacion_R2 As String = ""
    Dim Id_Formula_R2 As String = ""
    Dim Libras_Batch_R2 As Decimal = 0
    Dim Id_Formula_R2_SM As String = ""
    Dim Libras_Batch_R2_SM As Decimal = 0
    Dim Pzas_Envazadas_R2_SM As Integer = 0
    Dim Id_DetallePresentacionProduccion_R2_SM As String = ""
    Dim Id_detallepresentacionpiezas_R2_SM As String = ""
    Dim Presentacion_R2_SM As String = ""
    Dim Fecha_Produccion As String = ""
    Dim Presentacion_M As String = ""
    Dim Codigo_Presentacion As String = ""
    Dim Formula As String = ""
    ''' <summary>
    ''' Scratch values for one formula ingredient, overwritten on every formula row read, for the
    ''' main batch and for each reprocess alike.
    ''' </summary>
    Dim CantidadIngrediente As Decimal = 0
    Dim NombreIngrediente As String = ""
    Dim CodigoInternoIngrediente As String = ""
    Dim AdicionCantidad As String = ""
    Dim AjusteLbs As Decimal = 0
    ''' <summary>
    ''' Scratch values for one packaging material. AgregarMaterial reads CodigoInternoMaterial,
    ''' NombreMaterial, UnidadMaterial and MaterialNecesario straight from these fields, so all four
    ''' must be assigned before it is called.
    ''' </summary>
    Dim CantidadMaterial As Decimal = 0
    Dim NombreMaterial As String = ""
    Dim CodigoInternoMaterial As String = ""
    Dim UnidadMaterial As String = ""
    Dim CompararMaterial As String = ""
    ''' <summary>
    ''' Per-ingredient quantity in pounds and its kilogram equivalent, recomputed for each formula
    ''' row before being merged into the ingredient table.
    ''' </summary>
    Dim IngredienteNecesarioLB As Decimal = 0
    Dim IngredienteNecesarioKG As Decimal = 0
    Dim MaterialNecesario As Decimal = 0
    ''' <summary>
    ''' Working values for the lot adjustment: LibrasNecesarias and AjusteLbs come from a
    ''' Lotificacion_Productos row, LibrasOriginal is their difference and CalcularLibras the
    ''' proportional amount added.
    ''' </summary>
    Dim LibrasNecesarias As Decimal = 0
    Dim LibrasOriginal As Decimal = 0
    Dim CalcularLibras As Decimal = 0
    Dim SumarAjusteLibras As Decimal = 0
    ''' <summary>
    ''' Value read from the cold-room reprocess row that picks how its materials are counted: "PT"
    ''' uses the source batch's piece lots, "PRODUCCION" uses a single catalog product, and any
    ''' other value adds no materials.
    ''' </summary>
    Dim OrigenReproceso As String = ""
    ''' <summary>
    ''' Footer totals, reset to zero at the start of each run. Only the main batch's piece groups
    ''' feed TotalPiezasEnvasadas and only cold-room reprocess rows feed TotalPiezasReproceso1.
    ''' </summary>
    Dim TotalPiezasEnvasadas As Integer = 0
    Dim TotalPiezasReproceso1 As Integer = 0
    ''' <summary>
    ''' Restores both date pickers to today's date, so a fresh run covers a single day, and moves
    ''' focus to Label1, off the pickers.
    ''' </summary>
    Private Sub Limpiar()
        DTPFechaInicio.Value = Today
        DTPFechaFin.Value = Today
        Label1.Focus()
    End Sub
    ''' <summary>
    ''' Adds MaterialNecesario to the row of NombreMaterial, or adds a new row for it.
    ''' </summary>
    Private Sub AgregarMaterial(Tabla As DataTable)
        ' Rows are matched on NombreMaterial only, so a later entry with the same name but a
        ' different code or unit is folded into the first row, which keeps its original code and
        ' unit. Quantities add: with 62 already stored and MaterialNecesario 93, the row becomes
        ' 155. CantidadMaterial must be a Decimal column for Field(Of Decimal) to read it.
        Dim bandera As Boolean = False
        For Each otherRow As DataRow In Tabla.Rows
            If otherRow("NombreMaterial").ToString = NombreMaterial Then
                otherRow.SetField(Of Decimal)("CantidadMaterial", otherRow.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                bandera = True
                Exit For
            End If
        Next
        ' No name matched, or the table was still empty, so a new row starts the total at
        ' MaterialNecesario.
        If bandera = False Then
            Dim filita As DataRow = Tabla.NewRow
            filita("CodigoInternoMaterial") = CodigoInternoMaterial
            filita("NombreMaterial") = NombreMaterial
            filita("CantidadMaterial") = MaterialNecesario
            filita("UnidadMaterial") = UnidadMaterial
            Tabla.Rows.Add(filita)
        End If
    End Sub
    Private Sub FrmAlmacen2Controlado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Resetting on load means both pickers show today each time the form opens.
        Limpiar()
    End Sub
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' An end date earlier than the start stops the run with a message and leaves Excel
        ' untouched; equal dates are allowed and give a one-day report.
        If DTPFechaInicio.Value <= DTPFechaFin.Value Then
            FechaInicio = Format(DTPFechaInicio.Value, "yyyy-MM-dd")
            FechaFin = Format(DTPFechaFin.Value, "yyyy-MM-dd")
            ' Sheet rows are fixed: the date line is row 9, the section title row 11, the column
            ' headers row 13, and data starts at row 14, a value the write-out below sets again by
            ' hand.
            Dim FilaExcel As Integer = 9
            Dim TamanoColumna As Integer = 2
            ' Fill color shared by every header band and footer label cell.
            Dim ColorFila As Color = Color.FromArgb(0, 31, 78, 121)
            ' A new visible Excel instance is started for every run. The wait cursor and
            ' Interactive = False block user input into Excel while the sheet is built; both are
            ' restored in the Catch and again before printing.
            Dim App As New Excel.Application
            App.Visible = True
            App.WindowState = Excel.XlWindowState.xlMinimized
            App.WindowState = Excel.XlWindowState.xlMaximized
            App.Cursor = Excel.XlMousePointer.xlWait
            App.Interactive = False
            Dim [lib] As Excel.Workbook = App.Workbooks.Add
            Dim sheet As Excel.Worksheet = [lib].Worksheets.Add()
            For Each wb As Excel.Window In App.Windows
                wb.Activate()
            Next
            ' Encabezado_SGCI_V2 receives the sheet with fixed title text and numbers; everything
            ' from row 9 onward is written by this method.
            Encabezado_SGCI_V2(sheet, "ALMACÉN 2 CONTROLADO", 2, "ALMACÉN 2 CONTROLADO", "-", "-", "-", "-", 1, 1, 65, 30)
            sheet.Cells(FilaExcel, 9) = "FECHA:"
            sheet.Cells(FilaExcel, 10) = DTPFechaInicio.Value & " al " & DTPFechaFin.Value
            sheet.Range(sheet.Cells(FilaExcel, 10), sheet.Cells(FilaExcel, 14)).Merge()
            sheet.Range(sheet.Cells(FilaExcel, 9), sheet.Cells(FilaExcel, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            sheet.Range(sheet.Cells(FilaExcel, 9), sheet.Cells(FilaExcel, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
            sheet.Cells.Item(FilaExcel, 9).Interior.Color = ColorFila
            ' TamanoColumna is used here as a font ColorIndex, not a width; index 2 in Excel's
            ' default palette is white, drawn over the ColorFila fill.
            sheet.Cells.Item(FilaExcel, 9).Font.ColorIndex = TamanoColumna
            sheet.Cells.Item(FilaExcel, 9).Font.Bold = True
            FilaExcel = FilaExcel + 2
            ' The title band spans A:N, the full width of both side-by-side tables.
            sheet.Cells(FilaExcel, 1) = "LISTADO DE INGREDIENTES Y MATERIALES"
            sheet.Range(sheet.Cells(FilaExcel, 1), sheet.Cells(FilaExcel, 14)).Merge()
            sheet.Range(sheet.Cells(FilaExcel, 1), sheet.Cells(FilaExcel, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            sheet.Range(sheet.Cells(FilaExcel, 1), sheet.Cells(FilaExcel, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
            sheet.Range(sheet.Cells(FilaExcel, 1), sheet.Cells(FilaExcel, 14)).Interior.Color = ColorFila
            sheet.Range(sheet.Cells(FilaExcel, 1), sheet.Cells(FilaExcel, 14)).Font.ColorIndex = TamanoColumna
            sheet.Range(sheet.Cells(FilaExcel, 1), sheet.Cells(FilaExcel, 14)).Font.Bold = True
            FilaExcel = FilaExcel + 2
            ' Ingredient headers occupy A:F with B:D merged for the name; the data rows repeat
            ' that merge so names line up under the header.
            sheet.Cells(FilaExcel, 1) = "CÓDIGO INTERNO"
            sheet.Cells(FilaExcel, 2) = "INGREDIENTES"
            sheet.Cells(FilaExcel, 5) = "LIBRAS"
            sheet.Cells(FilaExcel, 6) = "KILOS"
            sheet.Range(sheet.Cells(FilaExcel, 2), sheet.Cells(FilaExcel, 4)).Merge()
            sheet.Range(sheet.Cells(FilaExcel, 1), sheet.Cells(FilaExcel, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            sheet.Range(sheet.Cells(FilaExcel, 1), sheet.Cells(FilaExcel, 6)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
            sheet.Range(sheet.Cells(FilaExcel, 1), sheet.Cells(FilaExcel, 6)).Interior.Color = ColorFila
            sheet.Range(sheet.Cells(FilaExcel, 1), sheet.Cells(FilaExcel, 6)).Font.ColorIndex = TamanoColumna
            sheet.Range(sheet.Cells(FilaExcel, 1), sheet.Cells(FilaExcel, 6)).Font.Bold = True
            ' Material headers occupy H:N with I:L merged; column G stays empty between the two
            ' tables.
            sheet.Cells(FilaExcel, 8) = "CÓDIGO INTERNO"
            sheet.Cells(FilaExcel, 9) = "MATERIALES"
            sheet.Cells(FilaExcel, 13) = "CANTIDAD"
            sheet.Cells(FilaExcel, 14) = "UNIDAD"
            sheet.Range(sheet.Cells(FilaExcel, 9), sheet.Cells(FilaExcel, 12)).Merge()
            sheet.Range(sheet.Cells(FilaExcel, 8), sheet.Cells(FilaExcel, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            sheet.Range(sheet.Cells(FilaExcel, 8), sheet.Cells(FilaExcel, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
            sheet.Range(sheet.Cells(FilaExcel, 8), sheet.Cells(FilaExcel, 14)).Interior.Color = ColorFila
            sheet.Range(sheet.Cells(FilaExcel, 8), sheet.Cells(FilaExcel, 14)).Font.ColorIndex = TamanoColumna
            sheet.Range(sheet.Cells(FilaExcel, 8), sheet.Cells(FilaExcel, 14)).Font.Bold = True
            'CONSULTAS PARA SACAR LOS TOTALES DE INGREDIENTES
            Dim TablaIngredientes As New DataTable
            ' Both tables collect running totals keyed by name. Each new quantity is added to the
            ' row with the same name or starts a new row, so each name appears once per report.
            Dim TablaMateriales As New DataTable
            ' Libras, Kilos and CantidadMaterial are typed Decimal so Field(Of Decimal) can read
            ' them when adding; the text columns keep DataColumn's default String type.
            Dim Columna11 As DataColumn
            Columna11 = New DataColumn
            Columna11.ColumnName = "CodigoInternoIngrediente"
            TablaIngredientes.Columns.Add(Columna11)
            Columna11 = New DataColumn
            Columna11 = New DataColumn
            Columna11.ColumnName = "NombreIngrediente"
            TablaIngredientes.Columns.Add(Columna11)
            Columna11 = New DataColumn
            Columna11 = New DataColumn
            Columna11.DataType = System.Type.GetType("System.Decimal")
            Columna11.ColumnName = "Libras"
            TablaIngredientes.Columns.Add(Columna11)
            Columna11 = New DataColumn
            Columna11.DataType = System.Type.GetType("System.Decimal")
            Columna11.ColumnName = "Kilos"
            TablaIngredientes.Columns.Add(Columna11)
            Columna11 = New DataColumn
            Columna11.ColumnName = "CodigoInternoMaterial"
            TablaMateriales.Columns.Add(Columna11)
            Columna11 = New DataColumn
            Columna11 = New DataColumn
            Columna11.ColumnName = "NombreMaterial"
            TablaMateriales.Columns.Add(Columna11)
            Columna11 = New DataColumn
            Columna11 = New DataColumn
            Columna11.DataType = System.Type.GetType("System.Decimal")
            Columna11.ColumnName = "CantidadMaterial"
            TablaMateriales.Columns.Add(Columna11)
            Columna11 = New DataColumn
            ' DataTable column lookups are case-insensitive when only one column matches, so the
            ' later reads and writes through "UnidadMaterial" reach this column.
            Columna11.ColumnName = "unidadMaterial"
            TablaMateriales.Columns.Add(Columna11)
            Columna11 = New DataColumn
            ' The totals are fields, not locals, so they are zeroed here to keep a previous run's
            ' counts out of this report.
            TotalPiezasEnvasadas = 0
            TotalPiezasReproceso1 = 0
            ' cn carries the outer batch reader for the whole loop. Every nested query opens its
            ' own connection because a SqlDataReader keeps its connection busy until closed, so no
            ' second command can run on cn while Linea is open unless multiple active result sets
            ' are enabled in the connection string.
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Try
            ' Selects every production-type batch dated within the range, ordered by batch key.
            ' Columns are read by position from SELECT * over the join, so Item(2), Item(7) and
            ' Item(0) depend on the column order of both tables; adding or reordering columns
            ' shifts them.
            Dim cmd As New SqlCommand(" select * from Detalle_PresentacionesProduccion DPP " & _
                                      " inner join Produccion P ON P.Folio_Produccion = DPP.Id_Produccion " & _
                                        " where P.Fecha_Produccion between @FechaInicio and @FechaFin " & _
                                        " and Tipo_Proceso = 'PRODUCCION' order by DPP.Id_DetallePresentacionProduccion ", cn)
            cmd.Parameters.AddWithValue("@FechaInicio", FechaInicio)
            cmd.Parameters.AddWithValue("@FechaFin", FechaFin)
            Dim Linea As SqlDataReader = cmd.ExecuteReader
            While Linea.Read = True
                Id_Formula_M = Linea.Item(2)
                Libras_Batch_M = Linea.Item(7)
                ' LibrasTotal_M is the base for every ingredient amount of this batch.
                LibrasTotal_M = Libras_Batch_M
                Id_DetallePresentacionProduccion_M = Linea.Item(0)
                Dim cn3 As New SqlConnection
                cn3.ConnectionString = conection
                cn3.Open()
                ' One row per formula ingredient, with the product catalog joined for its name and
                ' code. The positional reads below (14, 21, 15, 12) refer to the combined column
                ' list of the three joined tables.
                Dim cmd11 As New SqlCommand(" select * from Catalogo_Formulas CF " & _
                                                       " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " & _
                                                        " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " & _
                                                        " where CF.Id_Formula = @Id_Formula ", cn3)
                cmd11.Parameters.AddWithValue("@Id_Formula", Id_Formula_M)
                Dim lineaR As SqlDataReader = cmd11.ExecuteReader
                While lineaR.Read = True
                    Id_Producto = lineaR.Item(14)
                    CodigoInternoIngrediente = lineaR.Item(21)
                    NombreIngrediente = lineaR.Item(15)
                    CantidadIngrediente = lineaR.Item(12)
                    ' CantidadIngrediente is taken as a percentage of the batch: 12.5 with a 400
                    ' lb batch gives 12.5 / 100 * 400 = 50 lb.
                    IngredienteNecesarioLB = CantidadIngrediente / 100 * LibrasTotal_M
                    SumarAjusteLibras = 0
                    ' Only an ingredient named exactly "Aguacate Hass" skips the lot lookup and
                    ' keeps its pure percentage amount; every other name is checked for added
                    ' quantities in this batch's lots.
                    If NombreIngrediente <> "Aguacate Hass" Then
                        'CONSULTA PARA OBTENER EL AJUSTE DE LIBRAS EN LOS DEMAS INGREDIENTES
                        Dim cn6 As New SqlConnection
                        cn6.ConnectionString = conection
                        cn6.Open()
                        Dim cmd15 As New SqlCommand(" select * from Lotificacion_Productos " & _
                                                    " where Id_DetallePresentacionesProduccion = @Id_DetallePresentacionProduccion " & _
                                                    " and Id_Producto = @Id_Producto ", cn6)
                        cmd15.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", Id_DetallePresentacionProduccion_M)
                        cmd15.Parameters.AddWithValue("@Id_Producto", Id_Producto)
                        Dim lineaR7 As SqlDataReader = cmd15.ExecuteReader
                        ' Each matching lot row updates IngredienteNecesarioLB, and the next row
                        ' works from that updated value, so several rows compound. A row whose
                        ' AdicionCantidad is not "SI" adds nothing.
                        While lineaR7.Read = True
                            AdicionCantidad = lineaR7.Item(10)
                            AjusteLbs = lineaR7.Item(11)
                            LibrasNecesarias = lineaR7.Item(3)
                            If AdicionCantidad = "SI" Then
                                ' Worked example: a lot row with LibrasNecesarias 110 and
                                ' AjusteLbs 10 gives LibrasOriginal 100, so a 50 lb need grows by
                                ' 50 * 10 / 100 = 5 to 55 lb.
                                LibrasOriginal = LibrasNecesarias - AjusteLbs
                                CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                SumarAjusteLibras = CalcularLibras
                                IngredienteNecesarioLB = IngredienteNecesarioLB + SumarAjusteLibras
                            End If
                        End While
                        cn6.Close()
                    End If
                    ' Converts pounds to kilograms through Double and back into the Decimal field:
                    ' 50 lb / 2.20462 is about 22.6796 kg. Kilos is derived separately for each
                    ' addition, so the summed Kilos matches the summed Libras only up to rounding.
                    IngredienteNecesarioKG = Convert.ToDouble(IngredienteNecesarioLB) / 2.20462
                    Dim bandera As Boolean
                    ' Merge by name. A match adds both quantities and exits with bandera True;
                    ' every non-matching row sets it False, so after the loop it is True only when
                    ' some row matched. For the very first ingredient the table is empty and
                    ' bandera's default False triggers the insert.
                    For Each otherRow As DataRow In TablaIngredientes.Rows
                        If otherRow("NombreIngrediente").ToString = NombreIngrediente Then
                            otherRow.SetField(Of Decimal)("Libras", otherRow.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                            otherRow.SetField(Of Decimal)("Kilos", otherRow.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                            bandera = True
                            Exit For
                        Else
                            bandera = False
                        End If
                    Next
                    If bandera = False Then
                        Dim filita As DataRow = TablaIngredientes.NewRow
                        filita("CodigoInternoIngrediente") = CodigoInternoIngrediente
                        filita("NombreIngrediente") = NombreIngrediente
                        filita("Libras") = IngredienteNecesarioLB
                        filita("Kilos") = IngredienteNecesarioKG
                        TablaIngredientes.Rows.Add(filita)
                    End If
                End While
                ' Closing cn3 here ends the formula reader before the piece queries below open
                ' their own connections.
                cn3.Close()
                'CONSULTA PARA SACAR LA CANTIDAD DE LOS MATERIALES EN M. ENVASADO
                Dim ComparaPresentacion As String = ""
                Dim cn2 As New SqlConnection
                cn2.ConnectionString = conection
                cn2.Open()
                ' Lists every piece record of the batch; each one is checked below against a sum
                ' of shipped pieces for its presentation.
                Dim cmd9 As New SqlCommand(" SELECT * FROM Detalle_PresentacionesPiezas " & _
                                             " WHERE Id_PresentacionProduccion = @Id_PresentacionProduccion " & _
                                            " order by Id_DetallePresentacionPiezas,Presentacion desc ", cn2)
                cmd9.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_M)
                Dim lineaR4 As SqlDataReader = cmd9.ExecuteReader
                While lineaR4.Read = True
                    Id_detallepresentacionpiezas_M = lineaR4.Item(0)
                    Presentacion_M = lineaR4.Item(4)
                    Dim cnPresentaciones As New SqlConnection
                    cnPresentaciones.ConnectionString = conection
                    cnPresentaciones.Open()
                    ' Sums PiezasEnviadas over the batch's piece records whose presentation
                    ' contains Presentacion_M as a substring, one row per distinct presentation,
                    ' so a name containing another one comes back as its own group too.
                    Dim cmdPresentaciones As New SqlCommand(" SELECT SUM(PiezasEnviadas),Presentacion FROM Detalle_PresentacionesPiezas " & _
                                                            " WHERE Id_PresentacionProduccion = @Id_PresentacionProduccion" & _
                                                            " and Presentacion like '%' + @Presentacion + '%'" & _
                                                            " GROUP BY Presentacion ", cnPresentaciones)
                    cmdPresentaciones.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_M)
                    cmdPresentaciones.Parameters.AddWithValue("@Presentacion", Presentacion_M)
                    Dim lineaPresentaciones As SqlDataReader = cmdPresentaciones.ExecuteReader
                    While lineaPresentaciones.Read = True
                        ' The test uses the piece row's presentation while the stored value is the
                        ' group name from the query. After a piece row for a presentation is
                        ' counted, a following row with that same presentation is skipped, while a
                        ' row with a different one starts a new count. Each counted group adds its
                        ' summed pieces to TotalPiezasEnvasadas.
                        If ComparaPresentacion <> Presentacion_M Then
                            Pzas_Envazadas_M = lineaPresentaciones.Item(0)
                            ComparaPresentacion = lineaPresentaciones.Item(1)
                            TotalPiezasEnvasadas = TotalPiezasEnvasadas + Pzas_Envazadas_M
                            'CONSULTA PARA SACAR LOS MATERIALES DE CADA PIEZA
                            Dim cn4 As New SqlConnection
                            cn4.ConnectionString = conection
                            cn4.Open()
                            ' Packaging lots of this piece record, limited to catalog products
                            ' whose quality is "M. Envasado"; quantities are scaled by the summed
                            ' pieces of the presentation, not by this record alone.
                            Dim cmd13 As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " & _
                                                       " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " & _
                                                        " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " & _
                                                        " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", cn4)
                            cmd13.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_detallepresentacionpiezas_M)
                            Dim lineaR6 As SqlDataReader = cmd13.ExecuteReader
                            While lineaR6.Read = True
                                CodigoInternoMaterial = lineaR6.Item(16)
                                NombreMaterial = lineaR6.Item(10)
                                ' Any material whose name begins with the four characters "Film"
                                ' is sized by a piece ratio; every other material counts one unit
                                ' per piece.
                                CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                UnidadMaterial = lineaR6.Item(20)
                                If CompararMaterial = "Film" Then
                                    ' Film worked example: 1200 pieces of "2 ONZAS" give 1200 *
                                    ' 0.93 / 18 = 62, while 1200 pieces of any other presentation
                                    ' give 1200 * 0.93 / 12 = 93. The presentation must equal "2
                                    ' ONZAS" exactly to use 18.
                                    If Presentacion_M = "2 ONZAS" Then
                                        MaterialNecesario = (Pzas_Envazadas_M * 0.93) / 18
                                    Else
                                        MaterialNecesario = (Pzas_Envazadas_M * 0.93) / 12
                                    End If
                                Else
                                    ' Non-film materials: CInt rounds the piece count to a whole
                                    ' number, so 1200 pieces need 1200 units.
                                    MaterialNecesario = CInt(Pzas_Envazadas_M * 1)
                                End If
                                ' Same name-keyed merge as AgregarMaterial, with bandera ending
                                ' True only when an existing row matched.
                                Dim bandera As Boolean
                                For Each otherRow As DataRow In TablaMateriales.Rows
                                    If otherRow("NombreMaterial").ToString = NombreMaterial Then
                                        otherRow.SetField(Of Decimal)("CantidadMaterial", otherRow.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                        bandera = True
                                        Exit For
                                    Else
                                        bandera = False
                                    End If
                                Next
                                If bandera = False Then
                                    Dim filita As DataRow = TablaMateriales.NewRow
                                    filita("CodigoInternoMaterial") = CodigoInternoMaterial
                                    filita("NombreMaterial") = NombreMaterial
                                    filita("CantidadMaterial") = MaterialNecesario
                                    filita("UnidadMaterial") = UnidadMaterial
                                    TablaMateriales.Rows.Add(filita)
                                End If
                            End While
                            cn4.Close()
                        End If
                    End While
                    cnPresentaciones.Close()
                End While
                cn2.Close()
                'CONSULTA PARA SACAR LOS REPROCESOS AGREGADOS DE CAMARAS
                Dim cn7 As New SqlConnection
                cn7.ConnectionString = conection
                cn7.Open()
                Dim cmd16 As New SqlCommand(" SELECT * FROM Reproceso_AgregadodeCamaras  RA " & _
                                            " inner join Detalle_TraspasosPT  DT on DT.Id_DetalleTraspaso = RA.Id_Detalletraspaso " & _
                                            " inner join Detalle_PresentacionesProduccion dpp on  ra.Id_PresentacionProduccion = dpp.id_detallepresentacionproduccion " & _
                                            " inner join Reproceso R on R.Id_Reproceso = DT.Id_Reproceso " & _
                                            " inner join Detalle_PresentacionesProduccion dpp2 on  r.Id_PresentacionProduccion = dpp2.id_detallepresentacionproduccion " & _
                                            " inner join Envazado_Lotes EL on EL.Id_PresentacionProduccion=dpp2.Id_DetallePresentacionProduccion " & _
                                            " WHERE dpp.Id_DetallePresentacionProduccion = @Id_DetallePresentacionProduccion ", cn7)
                cmd16.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", Id_DetallePresentacionProduccion_M)
                Dim lineaR8 As SqlDataReader = cmd16.ExecuteReader
                While lineaR8.Read = True
                    ' Counts the distinct packaging-lot presentations of the reprocess sources
                    ' linked to this batch. The query filters only on the batch key, so the count
                    ' is the same for every row of lineaR8.
                    Dim contarpresentaciones As Integer = 0
                    Dim cn36 As New SqlConnection
                    cn36.ConnectionString = conection
                    cn36.Open()
                    Dim cmd50 As New SqlCommand(" SELECT EL.Presentacion FROM Reproceso_AgregadodeCamaras  RA " & _
                                               " inner join Detalle_TraspasosPT  DT on DT.Id_DetalleTraspaso = RA.Id_Detalletraspaso " & _
                                               " inner join Detalle_PresentacionesProduccion dpp on  ra.Id_PresentacionProduccion = dpp.id_detallepresentacionproduccion " & _
                                               " inner join Reproceso R on R.Id_Reproceso = DT.Id_Reproceso " & _
                                               " inner join Detalle_PresentacionesProduccion dpp2 on  r.Id_PresentacionProduccion = dpp2.id_detallepresentacionproduccion " & _
                                           " inner join Envazado_Lotes EL on EL.Id_PresentacionProduccion=dpp2.Id_DetallePresentacionProduccion " & _
                                               " WHERE dpp.Id_DetallePresentacionProduccion = @Id_DetallePresentacionProduccion" & _
                                                " group by EL.Presentacion " & _
                                               " ORDER BY EL.Presentacion DESC ", cn36)
                    cmd50.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", Id_DetallePresentacionProduccion_M)
                    Dim lineaR38 As SqlDataReader = cmd50.ExecuteReader
                    While lineaR38.Read = True
                        contarpresentaciones = contarpresentaciones + 1
                    End While
                    cn36.Close()
                    ' Formula, batch pounds and source production key come from positions 77, 3
                    ' and 75 of the joined row.
                    Id_Formula_R1 = lineaR8.Item(77)
                    Libras_Batch_R1 = lineaR8.Item(3)
                    Pzas_Envazadas_R1 = lineaR8.Item(4)
                    ' Pieces of every cold-room reprocess row go to the footer total, whichever
                    ' branch below handles its materials.
                    TotalPiezasReproceso1 = TotalPiezasReproceso1 + Pzas_Envazadas_R1
                    Id_DetallePresentacionProduccion_R1 = lineaR8.Item(75)
                    ' With exactly one presentation the reprocess presentation comes from column
                    ' 60; with none or several it comes from column 117 of the current joined row.
                    If contarpresentaciones = 1 Then
                        Presentacion_R1 = lineaR8.Item(60)
                    Else
                        Presentacion_R1 = lineaR8.Item(117)
                    End If
                    OrigenReproceso = lineaR8.Item(63)
                    Dim productoR1 = "" : productoR1 = lineaR8.Item(65)
                    Dim cn9 As New SqlConnection
                    cn9.ConnectionString = conection
                    cn9.Open()
                    ' Ingredients of the reprocess formula are worked out as for the main batch,
                    ' but from Libras_Batch_R1, with lot adjustments looked up under the source
                    ' batch's key, and merged into the same ingredient table.
                    Dim cmd17 As New SqlCommand(" select * from Catalogo_Formulas CF " & _
                                                       " inner join Detalle_Formulas DF on CF.Id_Formula = DF.Id_Formula " & _
                                                        " inner join Catalogo_Productos CPR on CPR.Id_Producto = DF.Id_Producto " & _
                                                        " where CF.Id_Formula = @Id_Formula ", cn9)
                    cmd17.Parameters.AddWithValue("@Id_Formula", Id_Formula_R1)
                    Dim lineaR10 As SqlDataReader = cmd17.ExecuteReader
                    While lineaR10.Read = True
                        Id_Producto = lineaR10.Item(14)
                        CodigoInternoIngrediente = lineaR10.Item(21)
                        NombreIngrediente = lineaR10.Item(15)
                        CantidadIngrediente = lineaR10.Item(12)
                        IngredienteNecesarioLB = CantidadIngrediente / 100 * Libras_Batch_R1
                        SumarAjusteLibras = 0
                        If NombreIngrediente <> "Aguacate Hass" Then
                            'CONSULTA PARA OBTENER EL AJUSTE DE LIBRAS EN LOS DEMAS INGREDIENTES
                            Dim cn11 As New SqlConnection
                            cn11.ConnectionString = conection
                            cn11.Open()
                            Dim cmd20 As New SqlCommand(" select * from Lotificacion_Productos " & _
                                                        " where Id_DetallePresentacionesProduccion = @Id_DetallePresentacionProduccion " & _
                                                        " and Id_Producto = @Id_Producto ", cn11)
                            cmd20.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", Id_DetallePresentacionProduccion_R1)
                            cmd20.Parameters.AddWithValue("@Id_Producto", Id_Producto)
                            Dim lineaR12 As SqlDataReader = cmd20.ExecuteReader
                            While lineaR12.Read = True
                                AdicionCantidad = lineaR12.Item(10)
                                AjusteLbs = lineaR12.Item(11)
                                LibrasNecesarias = lineaR12.Item(3)
                                If AdicionCantidad = "SI" Then
                                    LibrasOriginal = LibrasNecesarias - AjusteLbs
                                    CalcularLibras = (IngredienteNecesarioLB * AjusteLbs) / LibrasOriginal
                                    SumarAjusteLibras = CalcularLibras
                                    IngredienteNecesarioLB = IngredienteNecesarioLB + SumarAjusteLibras
                                End If
                            End While
                            cn11.Close()
                        End If
                        IngredienteNecesarioKG = Convert.ToDouble(IngredienteNecesarioLB) / 2.20462
                        Dim bandera As Boolean
                        For Each otherRow As DataRow In TablaIngredientes.Rows
                            If otherRow("NombreIngrediente").ToString = NombreIngrediente Then
                                otherRow.SetField(Of Decimal)("Libras", otherRow.Field(Of Decimal)("Libras") + IngredienteNecesarioLB)
                                otherRow.SetField(Of Decimal)("Kilos", otherRow.Field(Of Decimal)("Kilos") + IngredienteNecesarioKG)
                                bandera = True
                                Exit For
                            Else
                                bandera = False
                            End If
                        Next
                        If bandera = False Then
                            Dim filita As DataRow = TablaIngredientes.NewRow
                            filita("CodigoInternoIngrediente") = CodigoInternoIngrediente
                            filita("NombreIngrediente") = NombreIngrediente
                            filita("Libras") = IngredienteNecesarioLB
                            filita("Kilos") = IngredienteNecesarioKG
                            TablaIngredientes.Rows.Add(filita)
                        End If
                    End While
                    cn9.Close()
                    ' "PT" reprocess: walks the source batch's piece records whose presentation
                    ' contains Presentacion_R1. Materials are sized by Pzas_Envazadas_R1, the
                    ' reprocess row's piece count; the summed shipped pieces are queried only to
                    ' decide whether a record is counted.
                    If OrigenReproceso = "PT" Then
                        'CONSULTA PARA SACAR LA CANTIDAD DE LOS MATERIALES EN M. ENVASADO
                        ComparaPresentacion = ""
                        Dim cn47 As New SqlConnection
                        cn47.ConnectionString = conection
                        cn47.Open()
                        Dim cmd71 As New SqlCommand(" SELECT * FROM Detalle_PresentacionesPiezas " & _
                                                     " WHERE Id_PresentacionProduccion = @Id_PresentacionProduccion " & _
                                                    " and Presentacion like '%' + @Presentacion + '%' " & _
                                                    " order by Id_DetallePresentacionPiezas,Presentacion desc ", cn47)
                        cmd71.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_R1)
                        cmd71.Parameters.AddWithValue("@Presentacion", Presentacion_R1)
                        Dim lineaR35 As SqlDataReader = cmd71.ExecuteReader
                        While lineaR35.Read = True
                            ' Reuses the _M piece fields; the main batch's piece loop has already
                            ' finished, so their earlier values are no longer read.
                            Id_detallepresentacionpiezas_M = lineaR35.Item(0)
                            Presentacion_M = lineaR35.Item(4)
                            Dim cnPresentaciones As New SqlConnection
                            cnPresentaciones.ConnectionString = conection
                            cnPresentaciones.Open()
                            Dim cmdPresentaciones As New SqlCommand(" SELECT SUM(PiezasEnviadas),Presentacion FROM Detalle_PresentacionesPiezas " & _
                                                                    " WHERE Id_PresentacionProduccion = @Id_PresentacionProduccion " & _
                                                                    " and Presentacion like '%' + @Presentacion + '%' " & _
                                                                    " GROUP BY Presentacion ", cnPresentaciones)
                            cmdPresentaciones.Parameters.AddWithValue("@Id_PresentacionProduccion", Id_DetallePresentacionProduccion_R1)
                            cmdPresentaciones.Parameters.AddWithValue("@Presentacion", Presentacion_M)
                            Dim lineaPresentaciones As SqlDataReader = cmdPresentaciones.ExecuteReader
                            While lineaPresentaciones.Read = True
                                ' Unlike the main loop, the stored value is the piece row's own
                                ' presentation, so adjacent piece records with the same
                                ' presentation are counted once per reprocess row.
                                If ComparaPresentacion <> Presentacion_M Then
                                    ComparaPresentacion = Presentacion_M
                                    'CONSULTA PARA SACAR LOS MATERIALES DE CADA PIEZA
                                    Dim cn48 As New SqlConnection
                                    cn48.ConnectionString = conection
                                    cn48.Open()
                                    Dim cmd72 As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " & _
                                                               " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " & _
                                                                " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " & _
                                                                " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", cn48)
                                    cmd72.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_detallepresentacionpiezas_M)
                                    Dim lineaR36 As SqlDataReader = cmd72.ExecuteReader
                                    While lineaR36.Read = True
                                        CodigoInternoMaterial = lineaR36.Item(16)
                                        NombreMaterial = lineaR36.Item(10)
                                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                                        UnidadMaterial = lineaR36.Item(20)
                                        If CompararMaterial = "Film" Then
                                            If Presentacion_M = "2 ONZAS" Then
                                                MaterialNecesario = (Pzas_Envazadas_R1 * 0.93) / 18
                                            Else
                                                MaterialNecesario = (Pzas_Envazadas_R1 * 0.93) / 12
                                            End If
                                        Else
                                            MaterialNecesario = CInt(Pzas_Envazadas_R1 * 1)
                                        End If
                                        Dim bandera As Boolean
                                        For Each otherRow As DataRow In TablaMateriales.Rows
                                            If otherRow("NombreMaterial").ToString = NombreMaterial Then
                                                otherRow.SetField(Of Decimal)("CantidadMaterial", otherRow.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                                bandera = True
                                                Exit For
                                            Else
                                                bandera = False
                                            End If
                                        Next
                                        If bandera = False Then
                                            Dim filita As DataRow = TablaMateriales.NewRow
                                            filita("CodigoInternoMaterial") = CodigoInternoMaterial
                                            filita("NombreMaterial") = NombreMaterial
                                            filita("CantidadMaterial") = MaterialNecesario
                                            filita("UnidadMaterial") = UnidadMaterial
                                            TablaMateriales.Rows.Add(filita)
                                        End If
                                    End While
                                    cn48.Close()
                                End If
                            End While
                            cnPresentaciones.Close()
                        End While
                        cn47.Close()
                    ElseIf OrigenReproceso = "PRODUCCION" Then
                        Dim cn35 As New SqlConnection
                        cn35.ConnectionString = conection
                        cn35.Open()
                        Dim cmd49 As New SqlCommand(" SELECT * FROM  Catalogo_Productos CP " & _
                                                    " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " & _
                                                    " where CP.Id_Producto = @Id_Producto and CP.Calidad_Producto = 'M. Envasado' ", cn35)
                        cmd49.Parameters.AddWithValue("@Id_Producto", productoR1)
                        Dim lineaR37 As SqlDataReader = cmd49.ExecuteReader
                        While lineaR37.Read = True
                            CodigoInternoMaterial = lineaR37.Item(7)
                            NombreMaterial = lineaR37.Item(1)
                            CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                            UnidadMaterial = lineaR37.Item(11)
                            If CompararMaterial = "Film" Then
                                ' Film sizing here tests Presentacion_R1, the presentation picked
                                ' from the reprocess row, because no piece record is read in this
                                ' branch.
                                If Presentacion_R1 = "2 ONZAS" Then
                                    MaterialNecesario = (Pzas_Envazadas_R1 * 0.93) / 18
                                Else
                                    MaterialNecesario = (Pzas_Envazadas_R1 * 0.93) / 12
                                End If
                            Else
                                MaterialNecesario = CInt(Pzas_Envazadas_R1 * 1)
                            End If
                            Dim bandera As Boolean
                            For Each otherRow As DataRow In TablaMateriales.Rows
                                If otherRow("NombreMaterial").ToString = NombreMaterial Then
                                    otherRow.SetField(Of Decimal)("CantidadMaterial", otherRow.Field(Of Decimal)("CantidadMaterial") + MaterialNecesario)
                                    bandera = True
                                    Exit For
                                Else
                                    bandera = False
                                End If
                            Next
                            If bandera = False Then
                                Dim filita As DataRow = TablaMateriales.NewRow
                                filita("CodigoInternoMaterial") = CodigoInternoMaterial
                                filita("NombreMaterial") = NombreMaterial
                                filita("CantidadMaterial") = MaterialNecesario
                                filita("UnidadMaterial") = UnidadMaterial
                                TablaMateriales.Rows.Add(filita)
                            End If
                        End While
                        cn35.Close()
                    End If
                End While
                cn7.Close()
                'CONSULTA PARA SACAR LOS REPROCESOS DE SOBRA MAQUILA
                Dim cn31 As New SqlConnection
                cn31.ConnectionString = conection
                cn31.Open()
                Dim cmd43 As New SqlCommand(" SELECT * FROM Reproceso_Agregado  RA " & _
                                            " inner join Detalle_PresentacionesProduccion dpp on  ra.Id_PresentacionProduccion = dpp.id_detallepresentacionproduccion " & _
                                            " inner join Reproceso   R on R.Id_Reproceso = ra.Id_Reproceso " & _
                                            " inner join Detalle_PresentacionesProduccion dpp2 on  r.Id_PresentacionProduccion = dpp2.id_detallepresentacionproduccion " & _
                                            " inner join Envazado_Lotes EL on EL.Id_PresentacionProduccion=dpp2.Id_DetallePresentacionProduccion " & _
                                            " WHERE dpp.Id_DetallePresentacionProduccion = @Id_DetallePresentacionProduccion ", cn31)
                cmd43.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", Id_DetallePresentacionProduccion_M)
                Dim lineaR29 As SqlDataReader = cmd43.ExecuteReader
                While lineaR29.Read = True
                    Id_Formula_R2 = lineaR29.Item(65)
                    Libras_Batch_R2 = lineaR29.Item(3)
                    Pzas_Envazadas_R2 = lineaR29.Item(4)
                    Id_DetallePresentacionProduccion_R2 = lineaR29.Item(63)
                    ' The piece record id comes straight from the joined row at position 157, so
                    ' only that record's packaging lots are used, scaled by the row's piece count
                    ' from position 4.
                    Id_detallepresentacionpiezas_R2 = lineaR29.Item(157)
                    Presentacion_R2 = lineaR29.Item(48)
                    'CONSULTA PARA SACAR LOS MATERIALES DE CADA PIEZA
                    Dim cn33 As New SqlConnection
                    cn33.ConnectionString = conection
                    cn33.Open()
                    Dim cmd45 As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " & _
                                               " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " & _
                                                " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " & _
                                                " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", cn33)
                    cmd45.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_detallepresentacionpiezas_R2)
                    Dim lineaR31 As SqlDataReader = cmd45.ExecuteReader
                    While lineaR31.Read = True
                        CodigoInternoMaterial = lineaR31.Item(16)
                        NombreMaterial = lineaR31.Item(10)
                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                        UnidadMaterial = lineaR31.Item(20)
                        If CompararMaterial = "Film" Then
                            If Presentacion_R2 = "2 ONZAS" Then
                                MaterialNecesario = (Pzas_Envazadas_R2 * 0.93) / 18
                            Else
                                MaterialNecesario = (Pzas_Envazadas_R2 * 0.93) / 12
                            End If
                        Else
                            MaterialNecesario = CInt(Pzas_Envazadas_R2 * 1)
                        End If
                        ' AgregarMaterial reads the four material fields just assigned and merges
                        ' by name, just as the inline merges above do.
                        AgregarMaterial(TablaMateriales)
                    End While
                    cn33.Close()
                End While
                cn31.Close()
                'CONSULTA PARA SACAR LOS REPROCESOS DE SOBRA MAQUILA
                Dim cn22 As New SqlConnection
                cn22.ConnectionString = conection
                cn22.Open()
                Dim cmd29 As New SqlCommand(" SELECT * FROM Reproceso_AgregadoReproceso2 RA " & _
                                            "  inner join Detalle_TraspasosPTReproceso2  DT on RA.id_detalletraspaso  = DT.Id_DetalleTraspaso " & _
                                            "  inner join Reproceso R on R.Id_Reproceso = DT.Id_Reproceso2 " & _
                                            " inner join Envazado_Lotes EL on EL.Id_PresentacionProduccion=R.Id_PresentacionProduccion " & _
                                            " where RA.Id_DetallePresentacionProduccion = @Id_DetallePresentacionProduccion ", cn22)
                cmd29.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", Id_DetallePresentacionProduccion_M)
                Dim lineaR20 As SqlDataReader = cmd29.ExecuteReader
                While lineaR20.Read = True
                    Id_Formula_R2_SM = lineaR20.Item(65)
                    Libras_Batch_R2_SM = lineaR20.Item(3)
                    Pzas_Envazadas_R2_SM = lineaR20.Item(4)
                    Id_DetallePresentacionProduccion_R2_SM = lineaR20.Item(61)
                    Id_detallepresentacionpiezas_R2_SM = lineaR20.Item(93)
                    Presentacion_R2_SM = lineaR20.Item(41)
                    'CONSULTA PARA SACAR LOS MATERIALES DE CADA PIEZA
                    Dim cn23 As New SqlConnection
                    cn23.ConnectionString = conection
                    cn23.Open()
                    Dim cmd31 As New SqlCommand(" SELECT * FROM Lotificacion_Materiales LM " & _
                                               " inner join Catalogo_Productos CP on LM.Id_Producto= CP.Id_Producto " & _
                                                " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida=CU.Id_UnidadMedida " & _
                                                " where LM.Id_PresentacionPiezas = @Id_PresentacionPiezas and CP.Calidad_Producto = 'M. Envasado' ", cn23)
                    cmd31.Parameters.AddWithValue("@Id_PresentacionPiezas", Id_detallepresentacionpiezas_R2_SM)
                    Dim lineaR21 As SqlDataReader = cmd31.ExecuteReader
                    While lineaR21.Read = True
                        CodigoInternoMaterial = lineaR21.Item(16)
                        NombreMaterial = lineaR21.Item(10)
                        CompararMaterial = Microsoft.VisualBasic.Left(NombreMaterial, 4)
                        UnidadMaterial = lineaR21.Item(20)
                        If CompararMaterial = "Film" Then
                            If Presentacion_R2_SM = "2 ONZAS" Then
                                MaterialNecesario = (Pzas_Envazadas_R2_SM * 0.93) / 18
                            Else
                                MaterialNecesario = (Pzas_Envazadas_R2_SM * 0.93) / 12
                            End If
                        Else
                            MaterialNecesario = CInt(Pzas_Envazadas_R2_SM * 1)
                        End If
                        AgregarMaterial(TablaMateriales)
                    End While
                    cn23.Close()
                End While
                cn22.Close()
            End While
            cn.Close()
            Catch
                App.Cursor = Excel.XlMousePointer.xlDefault
                App.Interactive = True
                cn.Close()
                Throw
            End Try
            'ORDENAR ALFABETICAMENTE TABLA DE INGREDIENTES
            TablaIngredientes.DefaultView.Sort = "NombreIngrediente ASC"
            ' ToTable copies the rows in the view's sort order, so the index loops below read
            ' names alphabetically.
            TablaIngredientes = TablaIngredientes.DefaultView.ToTable
            ' Upper bound, not count: 15 ingredients give 14, and the arrays are indexed 0 to 14.
            Dim FilasTablaIngredientes As Integer = TablaIngredientes.Rows.Count - 1
            ' Two-column text matrix of codes and names, written to A:B in one Range assignment
            ' instead of cell by cell; because B:D is merged on each row, the name shows across
            ' the merge.
            Dim MatrizIngredientes(FilasTablaIngredientes, 1) As String
            FilaExcel = 14
            ' This loop only formats rows 14 onward (merge, borders, centering); values are
            ' written afterwards in bulk.
            For i = 0 To FilasTablaIngredientes
                MatrizIngredientes(i, 0) = TablaIngredientes.Rows(i).Item("CodigoInternoIngrediente")
                MatrizIngredientes(i, 1) = TablaIngredientes.Rows(i).Item("NombreIngrediente")
                sheet.Range(sheet.Cells(FilaExcel, 2), sheet.Cells(FilaExcel, 4)).Merge()
                sheet.Range(sheet.Cells(FilaExcel, 1), sheet.Cells(FilaExcel, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheet.Range(sheet.Cells(FilaExcel, 1), sheet.Cells(FilaExcel, 6)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                FilaExcel = FilaExcel + 1
            Next
            Dim MatrizNumerosIngredientes(FilasTablaIngredientes, 1) As Double
            For i = 0 To FilasTablaIngredientes
                ' Rounded to four decimal places, so 22.67961 becomes 22.6796.
                MatrizNumerosIngredientes(i, 0) = Math.Round(TablaIngredientes.Rows(i).Item("Libras"), 4)
                MatrizNumerosIngredientes(i, 1) = Math.Round(TablaIngredientes.Rows(i).Item("Kilos"), 4)
            Next
            FilaExcel = 14
            ' Each target range is exactly FilasTablaIngredientes + 1 rows tall, matching the
            ' arrays: 15 ingredients go to A14:B28 and E14:F28.
            sheet.Range("A" & FilaExcel & ":B" & FilaExcel + FilasTablaIngredientes).Value = MatrizIngredientes
            sheet.Range("E" & FilaExcel & ":F" & FilaExcel + FilasTablaIngredientes).Value = MatrizNumerosIngredientes
            ' Widens the two code columns, A and H, to the same width.
            sheet.Columns.Range("A:A").ColumnWidth = 16.14
            sheet.Columns.Range("H:H").ColumnWidth = 16.14
            'ORDENAR ALFABETICAMENTE TABLA DE MATERIALES
            TablaMateriales.DefaultView.Sort = "NombreMaterial ASC"
            TablaMateriales = TablaMateriales.DefaultView.ToTable
            Dim FilasTablaMateriales As Integer = TablaMateriales.Rows.Count - 1
            Dim MatrizMateriales(FilasTablaMateriales, 1) As String
            FilaExcel = 14
            For i = 0 To FilasTablaMateriales
                MatrizMateriales(i, 0) = TablaMateriales.Rows(i).Item("CodigoInternoMaterial")
                MatrizMateriales(i, 1) = TablaMateriales.Rows(i).Item("NombreMaterial")
                sheet.Range(sheet.Cells(FilaExcel, 9), sheet.Cells(FilaExcel, 12)).Merge()
                sheet.Range(sheet.Cells(FilaExcel, 8), sheet.Cells(FilaExcel, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheet.Range(sheet.Cells(FilaExcel, 8), sheet.Cells(FilaExcel, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                FilaExcel = FilaExcel + 1
            Next
            ' Quantities and units are built as separate one-column arrays because M and N are not
            ' next to H:I.
            Dim MatrizNumerosMateriales(FilasTablaMateriales, 0) As Double
            For i = 0 To FilasTablaMateriales
                MatrizNumerosMateriales(i, 0) = Math.Round(TablaMateriales.Rows(i).Item("CantidadMaterial"), 4)
            Next
            Dim MatrizUnidad(FilasTablaMateriales, 0) As String
            For i = 0 To FilasTablaMateriales
                MatrizUnidad(i, 0) = TablaMateriales.Rows(i).Item("UnidadMaterial")
            Next
            FilaExcel = 14
            ' Materials start at row 14 beside the ingredients: codes and names to H:I, with names
            ' showing across merged I:L, quantities to M and units to N.
            sheet.Range("H" & FilaExcel & ":I" & FilaExcel + FilasTablaMateriales).Value = MatrizMateriales
            sheet.Range("M" & FilaExcel & ":M" & FilaExcel + FilasTablaMateriales).Value = MatrizNumerosMateriales
            sheet.Range("N" & FilaExcel & ":N" & FilaExcel + FilasTablaMateriales).Value = MatrizUnidad
            ' Totals always go four rows below the last material row: with 5 materials (upper
            ' bound 4) that is row 14 + 4 + 4 = 22. When the ingredient list is longer, the
            ' sign-off row follows the ingredients instead: 20 ingredients (upper bound 19) put it
            ' at row 14 + 19 + 4 = 37, below both tables.
            If FilasTablaIngredientes > FilasTablaMateriales Then
                sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 8) = "Total Piezas Envasadas"
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 8), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 9)).Merge()
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 8), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 9)).Font.Bold = True
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 8), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 10)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 8), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 10)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 8), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 9)).Interior.Color = ColorFila
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 8), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 9)).Font.ColorIndex = TamanoColumna
                sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 10) = TotalPiezasEnvasadas
                sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 12) = "Total Piezas Reproceso"
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 12), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 13)).Merge()
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 12), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 13)).Font.Bold = True
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 12), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 12), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 12), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 13)).Interior.Color = ColorFila
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 12), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 13)).Font.ColorIndex = TamanoColumna
                sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 14) = TotalPiezasReproceso1
                FilaExcel = FilaExcel + FilasTablaIngredientes + 4
                sheet.Cells(FilaExcel, 11) = "Verificó"
                sheet.Range(sheet.Cells(FilaExcel, 11), sheet.Cells(FilaExcel, 14)).Font.Bold = True
                ' The bottom border on the row above "Verificó", across K:N, draws the signature
                ' line.
                sheet.Range(sheet.Cells(FilaExcel - 1, 11), sheet.Cells(FilaExcel - 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                sheet.Range(sheet.Cells(FilaExcel, 11), sheet.Cells(FilaExcel, 14)).Merge()
                sheet.Range(sheet.Cells(FilaExcel, 11), sheet.Cells(FilaExcel, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Else
                sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 8) = "Total Piezas Envasadas"
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 8), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 9)).Merge()
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 8), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 9)).Font.Bold = True
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 8), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 10)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 8), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 10)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 8), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 9)).Interior.Color = ColorFila
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 8), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 9)).Font.ColorIndex = TamanoColumna
                sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 10) = TotalPiezasEnvasadas
                sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 12) = "Total Piezas Reproceso"
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 12), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 13)).Merge()
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 12), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 13)).Font.Bold = True
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 12), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 12), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 14)).Cells.HorizontalAlignment = Excel.Constants.xlCenter
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 12), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 13)).Interior.Color = ColorFila
                sheet.Range(sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 12), sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 13)).Font.ColorIndex = TamanoColumna
                sheet.Cells(FilaExcel + FilasTablaMateriales + 4, 14) = TotalPiezasReproceso1

                ' In this branch the sign-off row is computed from the materials count, four rows
                ' below the totals row.
                FilaExcel = FilaExcel + FilasTablaMateriales + 8
                ' Worked example: with 10 materials (upper bound 9) the totals land on row 27 and
                ' "Verificó" on row 31.
                sheet.Cells(FilaExcel, 11) = "Verificó"
                sheet.Range(sheet.Cells(FilaExcel, 11), sheet.Cells(FilaExcel, 14)).Font.Bold = True
                sheet.Range(sheet.Cells(FilaExcel - 1, 11), sheet.Cells(FilaExcel - 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                sheet.Range(sheet.Cells(FilaExcel, 11), sheet.Cells(FilaExcel, 14)).Merge()
                sheet.Range(sheet.Cells(FilaExcel, 11), sheet.Cells(FilaExcel, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            End If
            ' Print layout: landscape with custom margins; with Zoom off, FitToPagesWide 1 and
            ' FitToPagesTall False, the sheet is scaled to one page wide and as many pages tall as
            ' needed.
            sheet.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
            sheet.PageSetup.LeftMargin = App.CentimetersToPoints(0.64)
            sheet.PageSetup.RightMargin = App.CentimetersToPoints(1.4)
            sheet.PageSetup.BottomMargin = App.CentimetersToPoints(1.5)
            sheet.PageSetup.Zoom = False
            sheet.PageSetup.FitToPagesTall = False
            sheet.PageSetup.FitToPagesWide = 1
            ' Input is restored before the keystrokes are sent. Excel's SendKeys queues Ctrl+P,
            ' which opens printing, then a NUMLOCK keystroke.
            App.Cursor = Excel.XlMousePointer.xlDefault
            App.Interactive = True
            App.SendKeys("^p")
            App.SendKeys("{NUMLOCK}")
            ' Cursor and interactivity are set again after the keystrokes; the Excel instance is
            ' left open for the user.
            App.Cursor = Excel.XlMousePointer.xlDefault
            App.Interactive = True
        Else
            ' Reached only when the start date is after the end date.
            MsgBox("Rango de fecha incorrecto", MsgBoxStyle.Information)
        End If

    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        ' Closes the form; a report workbook already opened stays in its own Excel instance.
        Close()
    End Sub

    Private Sub BtnLimpiar_Click(sender As Object, e As EventArgs) Handles BtnLimpiar.Click
        ' Same reset as on load.
        Limpiar()
    End Sub
End Class
