' Builds a three-sheet Excel report of mixer ingredient use for the production runs between two
' picked dates. The Aceptar handler walks nested readers, each on its own connection: Produccion
' rows of type PRODUCCION, then each run's presentation batches, then each batch's formula
' ingredients, then each ingredient's lot rows. Every lot row becomes one line on the detail sheet
' and is summed by ingredient name into three DataTables: per batch, per production run and for
' the whole range. The first two are sorted, written and cleared when their batch or run ends; the
' third is written once, under a TOTALES row.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Form whose two date pickers bound the report; Aceptar builds it, Cancelar closes the form and
''' Limpiar puts both dates back to today.
''' </summary>
Public Class FrmAjusteIngredientesMezcladoras

    ''' <summary>
    ''' Sets both pickers to today at midnight, so a fresh form reports a single day and passes the
    ''' start-not-after-end check in the Aceptar handler.
    ''' </summary>
    Private Sub Limpiar()
        DTPFechaInicio.Value = Today
        DTPFechaFin.Value = Today
    End Sub

    ''' <summary>
    ''' Starts the form with the same defaults the Limpiar button restores.
    ''' </summary>
    Private Sub FrmAjusteIngredientesMezcladoras_Load(sender As Object, e As EventArgs) Handles Me.Load
        Limpiar()
    End Sub

    ''' <summary>
    ''' Runs the whole report in one pass: set up three aggregation tables, open Excel, query
    ''' production data nested four levels deep, and write each sheet as the loops finish. Nothing
    ''' is written to the database. The Excel instance is left open for the user to print or save.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        Dim FechaInicio As String = ""
        Dim FechaFin As String = ""
        Dim IdProduccion As String = ""
        Dim FechaProduccion As String = ""
        Dim IdDetallePresentacionesProduccion As String = ""
        Dim IdFormula As String = ""
        Dim Formula As String = ""
        Dim PesoMezcladora As Decimal = 0.0
        Dim Lote As Integer = 0
        Dim IdProducto As String = ""
        Dim Porcentaje As Decimal = 0.0
        Dim NombreIngrediente As String = ""
        Dim CodigoInternoIngrediente As String = ""
        Dim LibrasNecesarias As Decimal = 0.0
        Dim LibrasAjuste As Decimal = 0.0
        Dim LibrasProceso As Decimal = 0.0
        Dim KilosProceso As Decimal = 0.0
        Dim AreaMezcladora As String = ""
        Dim IndicadorLote As String = ""
        ' Per-batch table: filled for one presentation batch, written to the general sheet, then
        ' cleared before the next batch.
        Dim TablaDetalleIngredientesXMezcladora = New DataTable()
        ' Per-run table: collects every batch of one production run, is written to the total sheet
        ' under that run's header, then cleared.
        Dim TablaGeneralIngredientesXMezcladora = New DataTable()
        ' Range-wide table: never cleared, so it holds sums over every run in the date range for
        ' the final TOTALES block.
        Dim TablaTotalIngredientesXFecha = New DataTable()

        ' Each DataColumn object can belong to only one table, so a new instance is created for
        ' every table even though all three share the same seven column names.
        Dim ColumnaNombreIngrediente, ColumnaCodigoIngrediente, ColumnaPorcentaje, ColumnaLibrasNecesarias, ColumnaLibrasAjuste, ColumnaLibrasProceso, ColumnaKilosProceso As DataColumn

        ' The name and code columns have no DataType and so default to String; the aggregation
        ' loops compare names as text.
        ColumnaNombreIngrediente = New DataColumn
        ColumnaNombreIngrediente.ColumnName = "NombreIngrediente"
        TablaDetalleIngredientesXMezcladora.Columns.Add(ColumnaNombreIngrediente)

        ColumnaNombreIngrediente = New DataColumn
        ColumnaNombreIngrediente.ColumnName = "NombreIngrediente"
        TablaGeneralIngredientesXMezcladora.Columns.Add(ColumnaNombreIngrediente)

        ColumnaNombreIngrediente = New DataColumn
        ColumnaNombreIngrediente.ColumnName = "NombreIngrediente"
        TablaTotalIngredientesXFecha.Columns.Add(ColumnaNombreIngrediente)

        ColumnaCodigoIngrediente = New DataColumn
        ColumnaCodigoIngrediente.ColumnName = "CodigoInternoIngrediente"
        TablaDetalleIngredientesXMezcladora.Columns.Add(ColumnaCodigoIngrediente)

        ColumnaCodigoIngrediente = New DataColumn
        ColumnaCodigoIngrediente.ColumnName = "CodigoInternoIngrediente"
        TablaGeneralIngredientesXMezcladora.Columns.Add(ColumnaCodigoIngrediente)

        ColumnaCodigoIngrediente = New DataColumn
        ColumnaCodigoIngrediente.ColumnName = "CodigoInternoIngrediente"
        TablaTotalIngredientesXFecha.Columns.Add(ColumnaCodigoIngrediente)

        ' Porcentaje is also left untyped, so it is stored as text and converted back to a number
        ' when copied into the Double array for the general sheet.
        ColumnaPorcentaje = New DataColumn
        ColumnaPorcentaje.ColumnName = "Porcentaje"
        TablaDetalleIngredientesXMezcladora.Columns.Add(ColumnaPorcentaje)

        ColumnaPorcentaje = New DataColumn
        ColumnaPorcentaje.ColumnName = "Porcentaje"
        TablaGeneralIngredientesXMezcladora.Columns.Add(ColumnaPorcentaje)

        ColumnaPorcentaje = New DataColumn
        ColumnaPorcentaje.ColumnName = "Porcentaje"
        TablaTotalIngredientesXFecha.Columns.Add(ColumnaPorcentaje)

        ' The four weight columns are typed Decimal so that DR.Field(Of Decimal) can read them
        ' back and add to them during aggregation.
        ColumnaLibrasNecesarias = New DataColumn
        ColumnaLibrasNecesarias.DataType = System.Type.GetType("System.Decimal")
        ColumnaLibrasNecesarias.ColumnName = "LibrasNecesarias"
        TablaDetalleIngredientesXMezcladora.Columns.Add(ColumnaLibrasNecesarias)

        ColumnaLibrasNecesarias = New DataColumn
        ColumnaLibrasNecesarias.DataType = System.Type.GetType("System.Decimal")
        ColumnaLibrasNecesarias.ColumnName = "LibrasNecesarias"
        TablaGeneralIngredientesXMezcladora.Columns.Add(ColumnaLibrasNecesarias)

        ColumnaLibrasNecesarias = New DataColumn
        ColumnaLibrasNecesarias.DataType = System.Type.GetType("System.Decimal")
        ColumnaLibrasNecesarias.ColumnName = "LibrasNecesarias"
        TablaTotalIngredientesXFecha.Columns.Add(ColumnaLibrasNecesarias)

        ' The column is named "LibrasAuste", and every read and write in this handler uses that
        ' exact spelling; renaming it means changing every one of them.
        ColumnaLibrasAjuste = New DataColumn
        ColumnaLibrasAjuste.DataType = System.Type.GetType("System.Decimal")
        ColumnaLibrasAjuste.ColumnName = "LibrasAuste"
        TablaDetalleIngredientesXMezcladora.Columns.Add(ColumnaLibrasAjuste)

        ColumnaLibrasAjuste = New DataColumn
        ColumnaLibrasAjuste.DataType = System.Type.GetType("System.Decimal")
        ColumnaLibrasAjuste.ColumnName = "LibrasAuste"
        TablaGeneralIngredientesXMezcladora.Columns.Add(ColumnaLibrasAjuste)

        ColumnaLibrasAjuste = New DataColumn
        ColumnaLibrasAjuste.DataType = System.Type.GetType("System.Decimal")
        ColumnaLibrasAjuste.ColumnName = "LibrasAuste"
        TablaTotalIngredientesXFecha.Columns.Add(ColumnaLibrasAjuste)

        ColumnaLibrasProceso = New DataColumn
        ColumnaLibrasProceso.DataType = System.Type.GetType("System.Decimal")
        ColumnaLibrasProceso.ColumnName = "LibrasProceso"
        TablaDetalleIngredientesXMezcladora.Columns.Add(ColumnaLibrasProceso)

        ColumnaLibrasProceso = New DataColumn
        ColumnaLibrasProceso.DataType = System.Type.GetType("System.Decimal")
        ColumnaLibrasProceso.ColumnName = "LibrasProceso"
        TablaGeneralIngredientesXMezcladora.Columns.Add(ColumnaLibrasProceso)

        ColumnaLibrasProceso = New DataColumn
        ColumnaLibrasProceso.DataType = System.Type.GetType("System.Decimal")
        ColumnaLibrasProceso.ColumnName = "LibrasProceso"
        TablaTotalIngredientesXFecha.Columns.Add(ColumnaLibrasProceso)

        ColumnaKilosProceso = New DataColumn
        ColumnaKilosProceso.DataType = System.Type.GetType("System.Decimal")
        ColumnaKilosProceso.ColumnName = "KilosProceso"
        TablaDetalleIngredientesXMezcladora.Columns.Add(ColumnaKilosProceso)

        ColumnaKilosProceso = New DataColumn
        ColumnaKilosProceso.DataType = System.Type.GetType("System.Decimal")
        ColumnaKilosProceso.ColumnName = "KilosProceso"
        TablaGeneralIngredientesXMezcladora.Columns.Add(ColumnaKilosProceso)

        ColumnaKilosProceso = New DataColumn
        ColumnaKilosProceso.DataType = System.Type.GetType("System.Decimal")
        ColumnaKilosProceso.ColumnName = "KilosProceso"
        TablaTotalIngredientesXFecha.Columns.Add(ColumnaKilosProceso)

        ' The dates go to SQL as yyyy-MM-dd text, a form SQL Server reads the same way under any
        ' language setting.
        FechaInicio = Format(DTPFechaInicio.Value, "yyyy-MM-dd")
        FechaFin = Format(DTPFechaFin.Value, "yyyy-MM-dd")

        ' Fila is the row cursor shared by the detail and general sheets. Both sheets put each
        ' header at the same row number, so content pasted from one lines up with the other.
        Dim Fila As Integer = 9
        Dim Fila_Inicio_DetalleIngredientesXMezcladora As Integer
        ' Separate row cursor for the total sheet. It moves only once per production run, not once
        ' per batch.
        Dim Fila_Inicio_GeneralIngredientesXMezcladora As Integer = 10
        ' Used as the Font.ColorIndex of every label cell, not as a column number.
        Dim Celda As Integer = 2
        Dim ColorTextoCelda, ColorFondoCelda As Color
        Dim ChangeColor As Boolean
        Dim App As Excel.Application
        Dim Libro As Excel.Workbook
        Dim Hoja_DetalleIngredientesXMezcladora, Hoja_GeneralIngredientesXMezcladora, Hoja_TotalIngredientesXFecha As Excel.Worksheet
        Dim Ventana As Excel.Window

        ' Despite its name, ColorTextoCelda is used as the fill of label and heading cells.
        ' ColorFondoCelda is the grey used to highlight ingredient rows.
        ColorTextoCelda = Color.FromArgb(0, 31, 78, 121) 'Añil 
        ColorFondoCelda = Color.FromArgb(0, 191, 191, 191)

        ' A start date later than the end date skips all Excel and database work and only shows
        ' the message at the end of the handler.
        If DTPFechaInicio.Value <= DTPFechaFin.Value Then
            ' The Excel window is made visible at once, so the user watches the sheets fill.
            App = New Excel.Application 'Creando nueva aplicacion Excel
            App.Visible = True 'Hacemos visible la aplicacion
            ' Minimizing and then maximizing leaves the new Excel window maximized.
            App.WindowState = Excel.XlWindowState.xlMinimized 'Minimizamos la ventana
            App.WindowState = Excel.XlWindowState.xlMaximized 'Maximizamos la ventana
            App.Cursor = Excel.XlMousePointer.xlWait 'cambiando el cursor
            ' Keeps the user from typing into the workbook while cells are being written; the
            ' Finally block turns input back on.
            App.Interactive = False 'Para que no puedan interactuar con la aplicacion

            Libro = App.Workbooks.Add 'Creamos otro libro
            ' Worksheets.Add inserts each new sheet before the active one and makes it active, so
            ' the last one added (the total sheet) is first in the tab order and the detail sheet
            ' is last.
            Hoja_DetalleIngredientesXMezcladora = Libro.Worksheets.Add 'Añadimos Hoja a excel
            Hoja_GeneralIngredientesXMezcladora = Libro.Worksheets.Add 'Añadimos Hoja a excel
            Hoja_TotalIngredientesXFecha = Libro.Worksheets.Add 'Añadimos Hoja a excel

            For Each Ventana In App.Windows
                Ventana.Activate()
            Next

            ' Each sheet gets its title from Encabezado_SGCI_V2 with the same fixed arguments
            ' before any data is written; data then starts at row 10.
            Call Encabezado_SGCI_V2(Hoja_DetalleIngredientesXMezcladora, "DETALLE INGREDIENTES MEZCLADORA", 2, " DETALLE AJUSTE DE INGREDIENTES X MEZCLADORAS", "-", "-", "-", "-", 1, 1, 65, 30)
            Call Encabezado_SGCI_V2(Hoja_GeneralIngredientesXMezcladora, "GENERAL INGREDIENTES MEZCLADORA", 2, "GENERAL AJUSTE DE INGREDIENTES X MEZCLADORAS", "-", "-", "-", "-", 1, 1, 65, 30)
            Call Encabezado_SGCI_V2(Hoja_TotalIngredientesXFecha, "TOTAL INGREDIENTES PRODUCCIÓN", 2, "TOTAL DE INGREDIENTES X FECHA PRODUCCIÓN", "-", "-", "-", "-", 1, 1, 65, 30)

            ' Row 10 is the first data row on the detail and general sheets and matches the
            ' starting value of the total sheet's cursor.
            Fila = 10
            ' Declared outside the Try so the Finally block can close it even when Open or a query
            ' throws.
            Dim Hijo As SqlConnection = New SqlConnection
            ' There is no Catch, so any database or Excel error still runs the Finally cleanup and
            ' then escapes this handler, leaving a half-filled workbook on screen.
            Try
            Dim OrderNo As SqlCommand
            Dim Lector As SqlDataReader
            Dim NumeroIngredientesLote_Productos, Cont, Cont2 As Integer
            ' Two-dimensional arrays with one column (or four) are used so that each can be
            ' assigned to a multi-cell Range.Value in a single Excel call instead of one call per
            ' cell.
            Dim Result, Result2 As String(,)
            Dim Valor_Adicional_Porcentaje, Valor_LibrasNecesarias, Valor_LibrasAjuste, Valor_LibrasProceso, Valor_KilosProceso As Double(,)
            Dim Valor_Porcentaje_Ingrediente_Total_Produccion As Double(,)

            Hijo.ConnectionString = conection
            Hijo.Open()

            ' BETWEEN includes both end dates. Only rows whose Tipo_Proceso is exactly PRODUCCION
            ' are reported.
            OrderNo = New SqlCommand(" SELECT * FROM Produccion WHERE Fecha_Produccion between @FechaInicio and @FechaFin and Tipo_Proceso = 'PRODUCCION' ", Hijo)
            OrderNo.Parameters.AddWithValue("@FechaInicio", FechaInicio)
            OrderNo.Parameters.AddWithValue("@FechaFin", FechaFin)

            ' This reader stays open on Hijo while every inner query runs. A SqlConnection allows
            ' only one open reader unless MARS is on, so each nested query opens its own
            ' connection.
            Lector = OrderNo.ExecuteReader()
            Do While Lector.Read = True
                ' Columns are read by position from SELECT *, so the report depends on the
                ' Produccion table's column order: position 1 is the id, 2 the date and 15 the
                ' area.
                FechaProduccion = Lector(2)
                IdProduccion = Lector(1)
                AreaMezcladora = Lector(15)

                ' Run header row: "Fecha Producción:" label over B:D, date in E:F, "Folio
                ' Producción:" over G:H, id in I, "Área" over J:K, area name over L:M.
                Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 2) = "Fecha Producción:"
                Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 4)).Merge()
                Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2).Interior.Color = ColorTextoCelda
                Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2).Font.ColorIndex = Celda
                Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2).Font.Bold = True

                Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 5) = FechaProduccion
                Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 5), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 6)).Merge()

                Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 7) = "Folio Producción:"
                Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 7), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 8)).Merge()
                Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 7).Interior.Color = ColorTextoCelda
                Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 7).Font.ColorIndex = Celda
                Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 7).Font.Bold = True

                Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 9) = IdProduccion

                Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 10) = "Área"
                Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 10), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 11)).Merge()
                Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 10).Interior.Color = ColorTextoCelda
                Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 10).Font.ColorIndex = Celda
                Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 10).Font.Bold = True

                Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 12) = AreaMezcladora
                Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 12), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Merge()

                ' Borders and centering cover B through M, the same width as every later row on
                ' the detail sheet.
                Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Cells.HorizontalAlignment = Excel.Constants.xlCenter

                ' The finished header row is copied and pasted with its formats into the same row
                ' of the general sheet and into the total sheet's current row. PasteSpecial with
                ' no arguments pastes everything.
                Hoja_DetalleIngredientesXMezcladora.Rows(Fila & ":" & Fila).Copy
                Hoja_GeneralIngredientesXMezcladora.Rows(Fila & ":" & Fila).PasteSpecial
                Hoja_TotalIngredientesXFecha.Rows(Fila_Inicio_GeneralIngredientesXMezcladora & ":" & Fila_Inicio_GeneralIngredientesXMezcladora).PasteSpecial

                ' Skipping two rows leaves one blank row between the run header and its first
                ' batch.
                Fila = Fila + 2

                ' Own connection because the Produccion reader is still open on Hijo; the Using
                ' disposes it even if the batch loop throws.
                Using Hijo_DetallePresentacionesProduccion As SqlConnection = New SqlConnection
                Dim OrderNo_DetallePresentacionesProduccion As SqlCommand
                Dim Lector_DetallePresentacionesProduccion As SqlDataReader

                Hijo_DetallePresentacionesProduccion.ConnectionString = conection
                Hijo_DetallePresentacionesProduccion.Open()

                ' One row per presentation batch of the run; each batch carries its formula, mixer
                ' weight and lot number.
                OrderNo_DetallePresentacionesProduccion = New SqlCommand(" SELECT * FROM Detalle_PresentacionesProduccion WHERE Id_Produccion = @IdProduccion ", Hijo_DetallePresentacionesProduccion)
                OrderNo_DetallePresentacionesProduccion.Parameters.AddWithValue("@IdProduccion", IdProduccion)
                Lector_DetallePresentacionesProduccion = OrderNo_DetallePresentacionesProduccion.ExecuteReader()
                Do While Lector_DetallePresentacionesProduccion.Read = True

                    ' Again read by position: 0 is the batch id, 2 the formula id, 3 the formula
                    ' name, 6 the lot and 7 the mixer weight in pounds.
                    IdDetallePresentacionesProduccion = Lector_DetallePresentacionesProduccion(0)
                    IdFormula = Lector_DetallePresentacionesProduccion(2)
                    Formula = Lector_DetallePresentacionesProduccion(3)
                    PesoMezcladora = Lector_DetallePresentacionesProduccion(7)
                    Lote = Lector_DetallePresentacionesProduccion(6)

                    ' Batch header row: "Fórmula:" in B, formula name over C:F, mixer pounds in I,
                    ' lot over L:M.
                    Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 2) = "Fórmula:"
                    Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2).Interior.Color = ColorTextoCelda
                    Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2).Font.ColorIndex = Celda
                    Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2).Font.Bold = True

                    Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 3) = Formula
                    Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 3), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 6)).Merge()


                    Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 7) = "Mezcladora (LBS):"
                    Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 7), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 8)).Merge()
                    Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 7).Interior.Color = ColorTextoCelda
                    Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 7).Font.ColorIndex = Celda
                    Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 7).Font.Bold = True

                    Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 9) = PesoMezcladora

                    Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 10) = "Lote:"
                    Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 10), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 11)).Merge()
                    Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 10).Interior.Color = ColorTextoCelda
                    Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 10).Font.ColorIndex = Celda
                    Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 10).Font.Bold = True

                    Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 12) = Lote
                    Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 12), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Merge()

                    ' The next row holds the column headings for the ingredient lines. Its row
                    ' number is saved so the general sheet's summary can start right below it.
                    Fila = Fila + 1
                    Fila_Inicio_DetalleIngredientesXMezcladora = Fila

                    Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 2) = "Ingredientes"
                    Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 5)).Merge()

                    Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 6) = "Código Interno"
                    Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 7) = "Porcentaje"
                    Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 8) = "Libras Necesarias"
                    Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 9) = "Libras Ajuste"
                    Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 10) = "Libras Proceso"
                    Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 10), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 11)).Merge()
                    Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 12) = "Kilos Proceso"
                    Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 12), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Merge()

                    Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Interior.Color = ColorTextoCelda
                    Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Font.ColorIndex = Celda
                    Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Font.Bold = True

                    ' Fila - 1 is the batch header row, so one border and centering call covers
                    ' both it and the heading row.
                    Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila - 1, 2), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila - 1, 2), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Cells.HorizontalAlignment = Excel.Constants.xlCenter

                    ' Both rows go to the general sheet at the same row numbers. The summed
                    ' ingredient rows written later start just below them.
                    Hoja_DetalleIngredientesXMezcladora.Rows(Fila - 1 & ":" & Fila).Copy
                    Hoja_GeneralIngredientesXMezcladora.Rows(Fila - 1 & ":" & Fila).PasteSpecial

                    ' Third connection, needed while both outer readers are still open.
                    Using Hijo_FormulasDetalle As SqlConnection = New SqlConnection
                    Dim OrderNo_FormulasDetalle As SqlCommand
                    Dim Lector_FormulasDetalle As SqlDataReader

                    Hijo_FormulasDetalle.ConnectionString = conection
                    Hijo_FormulasDetalle.Open()

                    ' Ingredients of the batch's formula come in product-name order, so the detail
                    ' lines are alphabetical within each batch.
                    OrderNo_FormulasDetalle = New SqlCommand(" select * from Detalle_Formulas DF inner join Catalogo_Productos CP ON DF.Id_Producto=CP.Id_Producto where Id_Formula = @IdFormula order by CP.Nombre_Producto ", Hijo_FormulasDetalle)
                    OrderNo_FormulasDetalle.Parameters.AddWithValue("@IdFormula", IdFormula)
                    Lector_FormulasDetalle = OrderNo_FormulasDetalle.ExecuteReader()
                    Do While Lector_FormulasDetalle.Read = True

                        ' Positions in the joined row: 1 is the product id, 3 the formula
                        ' percentage, 6 the product name and 12 the internal code. Adding columns
                        ' to either table shifts these.
                        IdProducto = Lector_FormulasDetalle(1)
                        Porcentaje = Lector_FormulasDetalle(3)
                        NombreIngrediente = Lector_FormulasDetalle(6)
                        CodigoInternoIngrediente = Lector_FormulasDetalle(12)

                        ' Fourth connection, for the lot rows of one ingredient in one batch.
                        Using Hijo_LotificacionProducto As SqlConnection = New SqlConnection
                        Dim OrderNo_LotificacionProducto As SqlCommand
                        Dim Lector_LotificacionProducto As SqlDataReader

                        Hijo_LotificacionProducto.ConnectionString = conection
                        Hijo_LotificacionProducto.Open()

                        ' An ingredient with no lot rows for this batch produces no detail line
                        ' and adds nothing to any of the three tables, because all of that work
                        ' happens inside this reader's loop.
                        OrderNo_LotificacionProducto = New SqlCommand(" SELECT * FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @IdDetallePresentacionesProduccion  and Id_Producto = @IdProducto  order by Producto ", Hijo_LotificacionProducto)
                        OrderNo_LotificacionProducto.Parameters.AddWithValue("@IdDetallePresentacionesProduccion", IdDetallePresentacionesProduccion)
                        OrderNo_LotificacionProducto.Parameters.AddWithValue("@IdProducto", IdProducto)
                        Lector_LotificacionProducto = OrderNo_LotificacionProducto.ExecuteReader()
                        ' Runs once per lot row. An ingredient drawn from several lots gives
                        ' several detail lines, and each lot row adds its values to the running
                        ' sums.
                        Do While Lector_LotificacionProducto.Read = True

                            ' Fifth connection, opened only to count the lot rows of this
                            ' ingredient.
                            Using Hijo_ContadoLotificacionProducto As SqlConnection = New SqlConnection
                            Dim OrderNo_ContadoLotificacionProducto As SqlCommand
                            Dim Lector_ContadoLotificacionProducto As SqlDataReader

                            Hijo_ContadoLotificacionProducto.ConnectionString = conection
                            Hijo_ContadoLotificacionProducto.Open()

                            ' Same filter as the lot query, so the count is the number of lot rows
                            ' this loop will visit; it is the same on every pass.
                            OrderNo_ContadoLotificacionProducto = New SqlCommand(" SELECT COUNT(*) FROM Lotificacion_Productos WHERE Id_DetallePresentacionesProduccion = @IdDetallePresentacionesProduccion  and Id_Producto = @IdProducto ", Hijo_ContadoLotificacionProducto)
                            OrderNo_ContadoLotificacionProducto.Parameters.AddWithValue("@IdDetallePresentacionesProduccion", IdDetallePresentacionesProduccion)
                            OrderNo_ContadoLotificacionProducto.Parameters.AddWithValue("@IdProducto", IdProducto)

                            Lector_ContadoLotificacionProducto = OrderNo_ContadoLotificacionProducto.ExecuteReader()
                            Do While Lector_ContadoLotificacionProducto.Read = True
                                NumeroIngredientesLote_Productos = Lector_ContadoLotificacionProducto(0)
                            Loop
                            Hijo_ContadoLotificacionProducto.Close()
                            End Using

                            ' Pounds the formula calls for, rounded to two decimals with halves
                            ' rounded up and away from zero. Example: mixer 500 lb at 1.253 %
                            ' gives 6.265, which becomes 6.27 (banker's rounding would give 6.26).
                            LibrasNecesarias = Math.Round((PesoMezcladora) * (Porcentaje / 100), 2, MidpointRounding.AwayFromZero)
                            ' Lot-row positions: 3 is the pounds actually used and 10 the lot
                            ' indicator compared with "SI" below.
                            LibrasProceso = Lector_LotificacionProducto(3)
                            IndicadorLote = Lector_LotificacionProducto(10)
                            ' Positive means more was used than the formula asks for, negative
                            ' means less. Example: 6.50 used against 6.27 needed gives 0.23.
                            LibrasAjuste = LibrasProceso - LibrasNecesarias
                            ' Converts pounds to kilograms by dividing by 2.205. The division is
                            ' done in Double and stored back as Decimal. Example: 6.50 lb gives
                            ' about 2.947845, shown later as 2.9478.
                            KilosProceso = (LibrasProceso / 2.205)

                            ' Linear search by ingredient name; a match adds all four weights to
                            ' that row and stops the search. Code and percentage are kept from the
                            ' first occurrence. Two products that share a name are merged into one
                            ' row.
                            Dim ExisteDetalleProduccion As Boolean = False
                            For Each DR As DataRow In TablaDetalleIngredientesXMezcladora.Rows
                                If DR("NombreIngrediente").ToString = NombreIngrediente Then   'NOMBRE
                                    DR.SetField("LibrasNecesarias", DR.Field(Of Decimal)("LibrasNecesarias") + LibrasNecesarias)
                                    DR.SetField("LibrasAuste", DR.Field(Of Decimal)("LibrasAuste") + LibrasAjuste)
                                    DR.SetField("LibrasProceso", DR.Field(Of Decimal)("LibrasProceso") + LibrasProceso)
                                    DR.SetField("KilosProceso", DR.Field(Of Decimal)("KilosProceso") + KilosProceso)
                                    ExisteDetalleProduccion = True
                                    Exit For
                                Else
                                    ExisteDetalleProduccion = False
                                End If
                            Next

                            ' No row with this name yet, so a new one is started with this lot
                            ' row's values.
                            If ExisteDetalleProduccion = False Then
                                Dim Fila_Detalle As DataRow = TablaDetalleIngredientesXMezcladora.NewRow()
                                Fila_Detalle("NombreIngrediente") = NombreIngrediente
                                Fila_Detalle("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                Fila_Detalle("Porcentaje") = Porcentaje
                                Fila_Detalle("LibrasNecesarias") = LibrasNecesarias
                                Fila_Detalle("LibrasAuste") = LibrasAjuste
                                Fila_Detalle("LibrasProceso") = LibrasProceso
                                Fila_Detalle("KilosProceso") = KilosProceso
                                TablaDetalleIngredientesXMezcladora.Rows.Add(Fila_Detalle)
                            End If

                            ' Same search-or-add step on the per-run table, so one ingredient used
                            ' in several batches of a run sums into one row.
                            Dim ExisteGeneralProduccion As Boolean = False
                            For Each DR As DataRow In TablaGeneralIngredientesXMezcladora.Rows
                                If DR("NombreIngrediente").ToString = NombreIngrediente Then
                                    DR.SetField("LibrasNecesarias", DR.Field(Of Decimal)("LibrasNecesarias") + LibrasNecesarias)
                                    DR.SetField("LibrasAuste", DR.Field(Of Decimal)("LibrasAuste") + LibrasAjuste)
                                    DR.SetField("LibrasProceso", DR.Field(Of Decimal)("LibrasProceso") + LibrasProceso)
                                    DR.SetField("KilosProceso", DR.Field(Of Decimal)("KilosProceso") + KilosProceso)
                                    ExisteGeneralProduccion = True
                                    Exit For
                                Else
                                    ExisteGeneralProduccion = False
                                End If
                            Next

                            If ExisteGeneralProduccion = False Then
                                Dim Fila_Detalle As DataRow = TablaGeneralIngredientesXMezcladora.NewRow()
                                Fila_Detalle("NombreIngrediente") = NombreIngrediente
                                Fila_Detalle("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                Fila_Detalle("Porcentaje") = Porcentaje
                                Fila_Detalle("LibrasNecesarias") = LibrasNecesarias
                                Fila_Detalle("LibrasAuste") = LibrasAjuste
                                Fila_Detalle("LibrasProceso") = LibrasProceso
                                Fila_Detalle("KilosProceso") = KilosProceso
                                TablaGeneralIngredientesXMezcladora.Rows.Add(Fila_Detalle)
                            End If

                            ' Same step on the range-wide table, which sums the ingredient over
                            ' every run in the dates.
                            Dim ExisteTotalFechaProduccion As Boolean = False
                            For Each DR As DataRow In TablaTotalIngredientesXFecha.Rows
                                If DR("NombreIngrediente").ToString = NombreIngrediente Then
                                    DR.SetField("LibrasNecesarias", DR.Field(Of Decimal)("LibrasNecesarias") + LibrasNecesarias)
                                    DR.SetField("LibrasAuste", DR.Field(Of Decimal)("LibrasAuste") + LibrasAjuste)
                                    DR.SetField("LibrasProceso", DR.Field(Of Decimal)("LibrasProceso") + LibrasProceso)
                                    DR.SetField("KilosProceso", DR.Field(Of Decimal)("KilosProceso") + KilosProceso)
                                    ExisteTotalFechaProduccion = True
                                    Exit For
                                Else
                                    ExisteTotalFechaProduccion = False
                                End If
                            Next

                            If ExisteTotalFechaProduccion = False Then
                                Dim Fila_Detalle As DataRow = TablaTotalIngredientesXFecha.NewRow()
                                Fila_Detalle("NombreIngrediente") = NombreIngrediente
                                Fila_Detalle("CodigoInternoIngrediente") = CodigoInternoIngrediente
                                Fila_Detalle("Porcentaje") = Porcentaje
                                Fila_Detalle("LibrasNecesarias") = LibrasNecesarias
                                Fila_Detalle("LibrasAuste") = LibrasAjuste
                                Fila_Detalle("LibrasProceso") = LibrasProceso
                                Fila_Detalle("KilosProceso") = KilosProceso
                                TablaTotalIngredientesXFecha.Rows.Add(Fila_Detalle)
                            End If

                            ' The ingredient line goes on the row after the heading row or after
                            ' the previous ingredient line.
                            Fila = Fila + 1

                            ' Ingredient line layout matches the headings: name over B:E, code F,
                            ' percentage G, needed H, adjustment I, used over J:K, kilos over L:M.
                            Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 2) = NombreIngrediente
                            Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 5)).Merge()
                            Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 6) = CodigoInternoIngrediente
                            Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 7) = Porcentaje
                            Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 8) = LibrasNecesarias
                            Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 9) = LibrasAjuste
                            Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 10) = LibrasProceso
                            Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 10), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 11)).Merge()
                            ' Only the displayed kilos are rounded to four decimals. The value
                            ' added to the tables keeps full precision and is rounded again when
                            ' written.
                            Hoja_DetalleIngredientesXMezcladora.Cells.Item(Fila, 12) = Math.Round(KilosProceso, 4, MidpointRounding.AwayFromZero)
                            Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 12), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Merge()

                            Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                            Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Cells.HorizontalAlignment = Excel.Constants.xlCenter

                            ' Grey fill when the ingredient has more than one lot row in this
                            ' batch, so every line of a split ingredient is shaded.
                            If NumeroIngredientesLote_Productos > 1 Then
                                Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Interior.Color = ColorFondoCelda
                            End If

                            ' A lot row whose indicator is exactly "SI" is also shaded. Either
                            ' rule alone is enough.
                            If IndicadorLote = "SI" Then
                                Hoja_DetalleIngredientesXMezcladora.Range(Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 2), Hoja_DetalleIngredientesXMezcladora.Cells(Fila, 13)).Interior.Color = ColorFondoCelda
                            End If
                        Loop
                        Hijo_LotificacionProducto.Close()
                        End Using
                    Loop
                    Hijo_FormulasDetalle.Close()
                    End Using

                    ' Sorting the DefaultView and calling ToTable gives a new, name-ordered table.
                    ' The variable is repointed to it, so the later Clear and the next batch's
                    ' searches use the sorted copy.
                    TablaDetalleIngredientesXMezcladora.DefaultView.Sort = "NombreIngrediente ASC"
                    TablaDetalleIngredientesXMezcladora = TablaDetalleIngredientesXMezcladora.DefaultView.ToTable()

                    Cont = 0
                    ' Upper bound for the arrays below. An empty batch gives -1, so every For loop
                    ' is skipped and the arrays have no rows.
                    Dim NumeroFilas As Integer = TablaDetalleIngredientesXMezcladora.Rows.Count - 1

                    ' Moves past the heading row to the first summary row on the general sheet,
                    ' which is also the first detail-line row on the detail sheet. The summary
                    ' never has more rows than the detail lines it sums, so it stays inside that
                    ' block.
                    Fila_Inicio_DetalleIngredientesXMezcladora = Fila_Inicio_DetalleIngredientesXMezcladora + 1

                    ' Cont tracks the sheet row offset in step with i, so merges and shading land
                    ' on the same row as the value written for index i.
                    ReDim Result(NumeroFilas, 0)
                    Cont = 0
                    For i As Integer = 0 To NumeroFilas
                        Result(i, 0) = TablaDetalleIngredientesXMezcladora.Rows(i).Item("NombreIngrediente")
                        ' Merging B:E for each summary row copies the detail sheet's layout. The
                        ' values themselves are written later in one call per column.
                        With Hoja_GeneralIngredientesXMezcladora.Range(Hoja_GeneralIngredientesXMezcladora.Cells(Fila_Inicio_DetalleIngredientesXMezcladora + Cont, 2), Hoja_GeneralIngredientesXMezcladora.Cells(Fila_Inicio_DetalleIngredientesXMezcladora + Cont, 5))
                            .Merge()
                        End With
                        Cont = Cont + 1
                    Next

                    ReDim Result2(NumeroFilas, 0)
                    For i As Integer = 0 To NumeroFilas
                        Result2(i, 0) = TablaDetalleIngredientesXMezcladora.Rows(i).Item("CodigoInternoIngrediente")
                    Next

                    ' Values come from the untyped Porcentaje column, so the stored text is
                    ' converted to Double here.
                    ReDim Valor_Adicional_Porcentaje(NumeroFilas, 0)
                    For i As Integer = 0 To NumeroFilas
                        Valor_Adicional_Porcentaje(i, 0) = TablaDetalleIngredientesXMezcladora.Rows(i).Item("Porcentaje")
                    Next

                    ReDim Valor_LibrasNecesarias(NumeroFilas, 0)
                    Cont = 0
                    For i As Integer = 0 To NumeroFilas
                        Valor_LibrasNecesarias(i, 0) = TablaDetalleIngredientesXMezcladora.Rows(i).Item("LibrasNecesarias")
                    Next

                    ReDim Valor_LibrasAjuste(NumeroFilas, 0)
                    Cont = 0
                    ' Besides filling the array, this loop shades B:M of any summary row whose
                    ' summed adjustment is not zero. On the general sheet, shading means an
                    ' overall difference for the batch, not a split lot.
                    For i As Integer = 0 To NumeroFilas
                        Valor_LibrasAjuste(i, 0) = TablaDetalleIngredientesXMezcladora.Rows(i).Item("LibrasAuste")

                        Dim LibrasAjuste_TablaDetalleIngredientesXMezcladora As Decimal = TablaDetalleIngredientesXMezcladora.Rows(i).Item("LibrasAuste")
                        If LibrasAjuste_TablaDetalleIngredientesXMezcladora <> 0 Then
                            With Hoja_GeneralIngredientesXMezcladora.Range(Hoja_GeneralIngredientesXMezcladora.Cells(Fila_Inicio_DetalleIngredientesXMezcladora + Cont, 2), Hoja_GeneralIngredientesXMezcladora.Cells(Fila_Inicio_DetalleIngredientesXMezcladora + Cont, 13))
                                .Interior.Color = ColorFondoCelda
                            End With
                        End If

                        Cont = Cont + 1
                    Next

                    ReDim Valor_LibrasProceso(NumeroFilas, 0)
                    Cont = 0
                    ' Merges J:K and then L:M so pounds used and kilos sit in the same merged
                    ' cells as on the detail sheet.
                    For i As Integer = 0 To NumeroFilas
                        Valor_LibrasProceso(i, 0) = TablaDetalleIngredientesXMezcladora.Rows(i).Item("LibrasProceso")
                        With Hoja_GeneralIngredientesXMezcladora.Range(Hoja_GeneralIngredientesXMezcladora.Cells(Fila_Inicio_DetalleIngredientesXMezcladora + Cont, 10), Hoja_GeneralIngredientesXMezcladora.Cells(Fila_Inicio_DetalleIngredientesXMezcladora + Cont, 11))
                            .Merge()
                        End With
                        Cont = Cont + 1
                    Next

                    ReDim Valor_KilosProceso(NumeroFilas, 0)
                    Cont = 0
                    For i As Integer = 0 To NumeroFilas
                        ' Kilos are rounded to four decimals, the same as on the detail lines.
                        Valor_KilosProceso(i, 0) = Math.Round(TablaDetalleIngredientesXMezcladora.Rows(i).Item("KilosProceso"), 4, MidpointRounding.AwayFromZero)
                        With Hoja_GeneralIngredientesXMezcladora.Range(Hoja_GeneralIngredientesXMezcladora.Cells(Fila_Inicio_DetalleIngredientesXMezcladora + Cont, 12), Hoja_GeneralIngredientesXMezcladora.Cells(Fila_Inicio_DetalleIngredientesXMezcladora + Cont, 13))
                            .Merge()
                        End With
                        Cont = Cont + 1
                    Next

                    ' Skipped when the batch has no ingredients. With NumeroFilas at -1 the
                    ' address would run from the first row to the row above it, which is still a
                    ' two-cell range.
                    If NumeroFilas >= 0 Then
                    ' Each one-column array fills its column from the first summary row down; H
                    ' through J hold the summed pounds and L the kilos.
                    Hoja_GeneralIngredientesXMezcladora.Range("B" & Fila_Inicio_DetalleIngredientesXMezcladora & ":" & "B" & Fila_Inicio_DetalleIngredientesXMezcladora + NumeroFilas).Value = Result
                    Hoja_GeneralIngredientesXMezcladora.Range("F" & Fila_Inicio_DetalleIngredientesXMezcladora & ":" & "F" & Fila_Inicio_DetalleIngredientesXMezcladora + NumeroFilas).Value = Result2
                    Hoja_GeneralIngredientesXMezcladora.Range("G" & Fila_Inicio_DetalleIngredientesXMezcladora & ":" & "G" & Fila_Inicio_DetalleIngredientesXMezcladora + NumeroFilas).Value = Valor_Adicional_Porcentaje
                    Hoja_GeneralIngredientesXMezcladora.Range("H" & Fila_Inicio_DetalleIngredientesXMezcladora & ":" & "H" & Fila_Inicio_DetalleIngredientesXMezcladora + NumeroFilas).Value = Valor_LibrasNecesarias

                    Hoja_GeneralIngredientesXMezcladora.Range("I" & Fila_Inicio_DetalleIngredientesXMezcladora & ":" & "I" & Fila_Inicio_DetalleIngredientesXMezcladora + NumeroFilas).Value = Valor_LibrasAjuste
                    Hoja_GeneralIngredientesXMezcladora.Range("J" & Fila_Inicio_DetalleIngredientesXMezcladora & ":" & "J" & Fila_Inicio_DetalleIngredientesXMezcladora + NumeroFilas).Value = Valor_LibrasProceso
                    Hoja_GeneralIngredientesXMezcladora.Range("L" & Fila_Inicio_DetalleIngredientesXMezcladora & ":" & "L" & Fila_Inicio_DetalleIngredientesXMezcladora + NumeroFilas).Value = Valor_KilosProceso
                    End If

                    ' Border and centering for the whole summary block, B through M.
                    Hoja_GeneralIngredientesXMezcladora.Range(Hoja_GeneralIngredientesXMezcladora.Cells(Fila_Inicio_DetalleIngredientesXMezcladora, 2), Hoja_GeneralIngredientesXMezcladora.Cells(Fila_Inicio_DetalleIngredientesXMezcladora + NumeroFilas, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    Hoja_GeneralIngredientesXMezcladora.Range(Hoja_GeneralIngredientesXMezcladora.Cells(Fila_Inicio_DetalleIngredientesXMezcladora, 2), Hoja_GeneralIngredientesXMezcladora.Cells(Fila_Inicio_DetalleIngredientesXMezcladora + NumeroFilas, 13)).Cells.HorizontalAlignment = Excel.Constants.xlCenter

                    ' Empties the per-batch table so the next batch starts from zero; the per-run
                    ' and range tables keep their sums.
                    TablaDetalleIngredientesXMezcladora.Clear()
                    ChangeColor = False

                    ' Leaves a blank row between this batch's detail lines and the next batch
                    ' header.
                    Fila = Fila + 2
                Loop
                Hijo_DetallePresentacionesProduccion.Close()
                End Using

                ' Extra spacing on the detail and general sheets before the next run header.
                Fila = Fila + 2

                ' The per-run table is sorted the same way before being written to the total
                ' sheet.
                TablaGeneralIngredientesXMezcladora.DefaultView.Sort = "NombreIngrediente ASC"
                TablaGeneralIngredientesXMezcladora = TablaGeneralIngredientesXMezcladora.DefaultView.ToTable()
                Cont2 = 0
                Dim NumeroFilas2 As Integer = TablaGeneralIngredientesXMezcladora.Rows.Count - 1

                ReDim Result(NumeroFilas2, 0)
                Cont2 = 0

                ' The run header was pasted at the total sheet's current row, so this moves to the
                ' row below it for column headings.
                Fila_Inicio_GeneralIngredientesXMezcladora = Fila_Inicio_GeneralIngredientesXMezcladora + 1

                ' The total sheet has no percentage column: G to J hold needed pounds, adjustment,
                ' pounds used and kilos, one column to the left of their general-sheet places.
                Hoja_TotalIngredientesXFecha.Cells.Item(Fila_Inicio_GeneralIngredientesXMezcladora, 2) = "Ingredientes"
                Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 5)).Merge()
                Hoja_TotalIngredientesXFecha.Cells.Item(Fila_Inicio_GeneralIngredientesXMezcladora, 6) = "Código Interno"
                Hoja_TotalIngredientesXFecha.Cells.Item(Fila_Inicio_GeneralIngredientesXMezcladora, 7) = "Total Libras Necesarias"
                Hoja_TotalIngredientesXFecha.Cells.Item(Fila_Inicio_GeneralIngredientesXMezcladora, 8) = "Total Libras Ajuste"
                Hoja_TotalIngredientesXFecha.Cells.Item(Fila_Inicio_GeneralIngredientesXMezcladora, 9) = "Total Libras Proceso"
                Hoja_TotalIngredientesXFecha.Cells.Item(Fila_Inicio_GeneralIngredientesXMezcladora, 10) = "Total Kilos Proceso"

                Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 10)).Interior.Color = ColorTextoCelda
                Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 10)).Font.ColorIndex = Celda
                Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 10)).Font.Bold = True
                ' Wrapping lets the long "Total ..." headings break inside narrow columns; the
                ' vertical centering keeps the wrapped text aligned.
                Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 10)).WrapText = True
                Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 10)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                ' First ingredient row of this run's block on the total sheet.
                Fila_Inicio_GeneralIngredientesXMezcladora = Fila_Inicio_GeneralIngredientesXMezcladora + 1

                For i As Integer = 0 To NumeroFilas2
                    Result(i, 0) = TablaGeneralIngredientesXMezcladora.Rows(i).Item("NombreIngrediente")
                    With Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora + Cont2, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora + Cont2, 5))
                        .Merge()
                    End With
                    Cont2 = Cont2 + 1
                Next

                ReDim Result2(NumeroFilas2, 0)
                For i As Integer = 0 To NumeroFilas2
                    Result2(i, 0) = TablaGeneralIngredientesXMezcladora.Rows(i).Item("CodigoInternoIngrediente")
                Next

                ' One four-column array carries needed, adjustment, used and kilos, so a single
                ' assignment fills G:J for the whole block.
                ReDim Valor_Porcentaje_Ingrediente_Total_Produccion(NumeroFilas2, 3)
                Cont2 = 0
                For i As Integer = 0 To NumeroFilas2
                    Valor_Porcentaje_Ingrediente_Total_Produccion(i, 0) = TablaGeneralIngredientesXMezcladora.Rows(i).Item("LibrasNecesarias")
                    Valor_Porcentaje_Ingrediente_Total_Produccion(i, 1) = TablaGeneralIngredientesXMezcladora.Rows(i).Item("LibrasAuste")
                    Valor_Porcentaje_Ingrediente_Total_Produccion(i, 2) = TablaGeneralIngredientesXMezcladora.Rows(i).Item("LibrasProceso")
                    Valor_Porcentaje_Ingrediente_Total_Produccion(i, 3) = Math.Round(TablaGeneralIngredientesXMezcladora.Rows(i).Item("KilosProceso"), 4, MidpointRounding.AwayFromZero)

                    Dim LibrasAjuste_TablaGeneralIngredientesXMezcladora As Decimal = TablaGeneralIngredientesXMezcladora.Rows(i).Item("LibrasAuste")
                    ' Same shading rule as on the general sheet: any run total with a non-zero
                    ' adjustment is greyed across B:J.
                    If LibrasAjuste_TablaGeneralIngredientesXMezcladora <> 0 Then
                        With Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora + Cont2, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora + Cont2, 10))
                            .Interior.Color = ColorFondoCelda
                        End With
                    End If

                    Cont2 = Cont2 + 1
                Next

                ' Skipped when the run had no ingredient rows, for the same reason as the
                ' general-sheet guard.
                If NumeroFilas2 >= 0 Then
                Hoja_TotalIngredientesXFecha.Range("B" & Fila_Inicio_GeneralIngredientesXMezcladora & ":" & "B" & Fila_Inicio_GeneralIngredientesXMezcladora + NumeroFilas2).Value = Result
                Hoja_TotalIngredientesXFecha.Range("F" & Fila_Inicio_GeneralIngredientesXMezcladora & ":" & "F" & Fila_Inicio_GeneralIngredientesXMezcladora + NumeroFilas2).Value = Result2
                Hoja_TotalIngredientesXFecha.Range("G" & Fila_Inicio_GeneralIngredientesXMezcladora & ":" & "J" & Fila_Inicio_GeneralIngredientesXMezcladora + NumeroFilas2).Value = Valor_Porcentaje_Ingrediente_Total_Produccion
                End If

                ' Starts one row up so the heading row shares the border and centering.
                Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora - 1, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora + NumeroFilas2, 10)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora - 1, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora + NumeroFilas2, 10)).Cells.HorizontalAlignment = Excel.Constants.xlCenter

                ' Cont2 now equals the number of ingredient rows, so the next run header lands
                ' after one blank row. Example: header at 10, headings at 11, rows 12 to 14 for
                ' three ingredients; the cursor becomes 12 + 3 + 1 = 16, leaving row 15 empty.
                Fila_Inicio_GeneralIngredientesXMezcladora = Fila_Inicio_GeneralIngredientesXMezcladora + Cont2 + 1

                ' Clears the per-run sums so the next production run starts from zero.
                TablaGeneralIngredientesXMezcladora.Clear()
                ChangeColor = False
            Loop

            ' The Produccion reader is done here. The Finally block calls Close again, which does
            ' nothing on a closed connection.
            Hijo.Close()

            ' The grand total block starts one row below the cursor left by the last run. Example:
            ' a cursor of 16 puts "TOTALES" on row 17.
            Fila_Inicio_GeneralIngredientesXMezcladora = Fila_Inicio_GeneralIngredientesXMezcladora + 1

            Hoja_TotalIngredientesXFecha.Cells.Item(Fila_Inicio_GeneralIngredientesXMezcladora, 2) = "TOTALES"
            ' The TOTALES banner spans B:M, wider than the B:J total blocks above it.
            Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 13)).Merge()
            Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 13)).Interior.Color = ColorTextoCelda
            Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 13)).Font.ColorIndex = Celda
            Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 13)).Font.Bold = True
            Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 13)).Cells.HorizontalAlignment = Excel.Constants.xlCenter

            ' Range-wide sums are sorted by name like the other blocks.
            TablaTotalIngredientesXFecha.DefaultView.Sort = "NombreIngrediente ASC"
            TablaTotalIngredientesXFecha = TablaTotalIngredientesXFecha.DefaultView.ToTable()
            Cont2 = 0
            Dim NumeroFilas3 As Integer = TablaTotalIngredientesXFecha.Rows.Count - 1

            ReDim Result(NumeroFilas3, 0)

            ' The merges and shading below run before the cursor moves past the banner and heading
            ' rows, so they use an offset of 2 from the TOTALES row to reach the same first data
            ' row the values are written to later.
            Cont2 = 2
            Fila = 12
            For i As Integer = 0 To NumeroFilas3
                Result(i, 0) = TablaTotalIngredientesXFecha.Rows(i).Item("NombreIngrediente")
                With Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora + Cont2, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora + Cont2, 5))
                    .Merge()
                End With
                Cont2 = Cont2 + 1
            Next

            ReDim Result2(NumeroFilas3, 0)
            For i As Integer = 0 To NumeroFilas3
                Result2(i, 0) = TablaTotalIngredientesXFecha.Rows(i).Item("CodigoInternoIngrediente")
            Next

            ' Offset reset to 2 so shading lines up with the data rows, not the banner or heading.
            ReDim Valor_Porcentaje_Ingrediente_Total_Produccion(NumeroFilas3, 3)
            Cont2 = 2
            For i As Integer = 0 To NumeroFilas3
                Valor_Porcentaje_Ingrediente_Total_Produccion(i, 0) = TablaTotalIngredientesXFecha.Rows(i).Item("LibrasNecesarias")
                Valor_Porcentaje_Ingrediente_Total_Produccion(i, 1) = TablaTotalIngredientesXFecha.Rows(i).Item("LibrasAuste")
                Valor_Porcentaje_Ingrediente_Total_Produccion(i, 2) = TablaTotalIngredientesXFecha.Rows(i).Item("LibrasProceso")
                Valor_Porcentaje_Ingrediente_Total_Produccion(i, 3) = Math.Round(TablaTotalIngredientesXFecha.Rows(i).Item("KilosProceso"), 4, MidpointRounding.AwayFromZero)

                Dim LibrasAjuste_TablaTotalIngredientesXFecha As Decimal = TablaTotalIngredientesXFecha.Rows(i).Item("LibrasAuste")
                If LibrasAjuste_TablaTotalIngredientesXFecha <> 0 Then
                    With Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora + Cont2, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora + Cont2, 10))
                        .Interior.Color = ColorFondoCelda
                    End With
                End If

                Cont2 = Cont2 + 1
            Next

            ' Row after TOTALES takes the same headings as each run block.
            Fila_Inicio_GeneralIngredientesXMezcladora = Fila_Inicio_GeneralIngredientesXMezcladora + 1

            Hoja_TotalIngredientesXFecha.Cells.Item(Fila_Inicio_GeneralIngredientesXMezcladora, 2) = "Ingredientes"
            Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 5)).Merge()
            Hoja_TotalIngredientesXFecha.Cells.Item(Fila_Inicio_GeneralIngredientesXMezcladora, 6) = "Código Interno"
            Hoja_TotalIngredientesXFecha.Cells.Item(Fila_Inicio_GeneralIngredientesXMezcladora, 7) = "Total Libras Necesarias"
            Hoja_TotalIngredientesXFecha.Cells.Item(Fila_Inicio_GeneralIngredientesXMezcladora, 8) = "Total Libras Ajuste"
            Hoja_TotalIngredientesXFecha.Cells.Item(Fila_Inicio_GeneralIngredientesXMezcladora, 9) = "Total Libras Proceso"
            Hoja_TotalIngredientesXFecha.Cells.Item(Fila_Inicio_GeneralIngredientesXMezcladora, 10) = "Total Kilos Proceso"

            Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 10)).Interior.Color = ColorTextoCelda
            Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 10)).Font.ColorIndex = Celda
            Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 10)).Font.Bold = True
            Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 10)).WrapText = True
            Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora, 10)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

            ' First grand-total data row, the same row the offset of 2 pointed at above.
            Fila_Inicio_GeneralIngredientesXMezcladora = Fila_Inicio_GeneralIngredientesXMezcladora + 1

            ' Skipped when no lot rows were found in the whole range; the banner and headings are
            ' still written.
            If NumeroFilas3 >= 0 Then
            Hoja_TotalIngredientesXFecha.Range("B" & Fila_Inicio_GeneralIngredientesXMezcladora & ":" & "B" & Fila_Inicio_GeneralIngredientesXMezcladora + NumeroFilas3).Value = Result
            Hoja_TotalIngredientesXFecha.Range("F" & Fila_Inicio_GeneralIngredientesXMezcladora & ":" & "F" & Fila_Inicio_GeneralIngredientesXMezcladora + NumeroFilas3).Value = Result2

            Hoja_TotalIngredientesXFecha.Range("G" & Fila_Inicio_GeneralIngredientesXMezcladora & ":" & "J" & Fila_Inicio_GeneralIngredientesXMezcladora + NumeroFilas3).Value = Valor_Porcentaje_Ingrediente_Total_Produccion
            End If

            ' Border and centering from the heading row down to the last grand-total row.
            Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora - 1, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora + NumeroFilas3, 10)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            Hoja_TotalIngredientesXFecha.Range(Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora - 1, 2), Hoja_TotalIngredientesXFecha.Cells(Fila_Inicio_GeneralIngredientesXMezcladora + NumeroFilas3, 10)).Cells.HorizontalAlignment = Excel.Constants.xlCenter

            Hoja_DetalleIngredientesXMezcladora.Columns("F:F").ColumnWidth = 13.43
            Hoja_GeneralIngredientesXMezcladora.Columns("F:F").ColumnWidth = 13.43

            Hoja_DetalleIngredientesXMezcladora.Columns("H:H").ColumnWidth = 15.57
            Hoja_GeneralIngredientesXMezcladora.Columns("H:H").ColumnWidth = 15.57

            Hoja_DetalleIngredientesXMezcladora.Columns("I:I").ColumnWidth = 11.57
            Hoja_GeneralIngredientesXMezcladora.Columns("I:I").ColumnWidth = 11.57

            ' All three sheets get the same print setup: portrait orientation, with left, right
            ' and bottom margins given in centimetres and converted to points.
            Hoja_DetalleIngredientesXMezcladora.PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait
            Hoja_DetalleIngredientesXMezcladora.PageSetup.LeftMargin = App.CentimetersToPoints(0.64)
            Hoja_DetalleIngredientesXMezcladora.PageSetup.RightMargin = App.CentimetersToPoints(1.4)
            Hoja_DetalleIngredientesXMezcladora.PageSetup.BottomMargin = App.CentimetersToPoints(1.5)
            ' Zoom must be False for the FitToPages settings to apply. FitToPagesTall False lets
            ' the sheet run to as many pages as needed, while FitToPagesWide 1 keeps every column
            ' on one page width.
            Hoja_DetalleIngredientesXMezcladora.PageSetup.Zoom = False
            Hoja_DetalleIngredientesXMezcladora.PageSetup.FitToPagesTall = False
            Hoja_DetalleIngredientesXMezcladora.PageSetup.FitToPagesWide = 1

            Hoja_GeneralIngredientesXMezcladora.PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait
            Hoja_GeneralIngredientesXMezcladora.PageSetup.LeftMargin = App.CentimetersToPoints(0.64)
            Hoja_GeneralIngredientesXMezcladora.PageSetup.RightMargin = App.CentimetersToPoints(1.4)
            Hoja_GeneralIngredientesXMezcladora.PageSetup.BottomMargin = App.CentimetersToPoints(1.5)
            Hoja_GeneralIngredientesXMezcladora.PageSetup.Zoom = False
            Hoja_GeneralIngredientesXMezcladora.PageSetup.FitToPagesTall = False
            Hoja_GeneralIngredientesXMezcladora.PageSetup.FitToPagesWide = 1

            Hoja_TotalIngredientesXFecha.PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait
            Hoja_TotalIngredientesXFecha.PageSetup.LeftMargin = App.CentimetersToPoints(0.64)
            Hoja_TotalIngredientesXFecha.PageSetup.RightMargin = App.CentimetersToPoints(1.4)
            Hoja_TotalIngredientesXFecha.PageSetup.BottomMargin = App.CentimetersToPoints(1.5)
            Hoja_TotalIngredientesXFecha.PageSetup.Zoom = False
            Hoja_TotalIngredientesXFecha.PageSetup.FitToPagesTall = False
            Hoja_TotalIngredientesXFecha.PageSetup.FitToPagesWide = 1

            ' Input is turned back on before the key presses, because Excel must accept them.
            App.Cursor = Excel.XlMousePointer.xlDefault 'Volvemos a poner el cursor por defecto
            App.Interactive = True
            ' Sends Ctrl+P to Excel, which opens its print dialog for the finished workbook.
            App.SendKeys("^p")
            App.SendKeys("{NUMLOCK}")

            App.Cursor = Excel.XlMousePointer.xlDefault 'Volvemos a poner el cursor por defecto
            App.Interactive = True
            Finally
                Hijo.Close()
                App.Cursor = Excel.XlMousePointer.xlDefault
                App.Interactive = True
            End Try
        Else
            ' Only reached when the start date is later than the end date; no workbook is created.
            MsgBox("Rango de Fechas Incorrecto", vbInformation)
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without building a report.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts both dates back to today, the same as when the form opens.
    ''' </summary>
    Private Sub BtnLimpiar_Click(sender As Object, e As EventArgs) Handles BtnLimpiar.Click
        Limpiar()
    End Sub
End Class
