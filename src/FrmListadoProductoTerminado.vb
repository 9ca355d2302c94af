' Lists production records for a date range in the Datos_Lotes grid, then either hands the
' selected row to another form or turns it into an Excel report. The shared Reporte value picks
' one of four layouts, and referencia is used only when Reporte names none of its three modes.
' formato_lotes builds the columns, consulta_lotes fills them, and RegistroSeleccionado reads the
' same column positions back, so the three must stay in step. Load sets a default range and
' queries once, and Enter in the end-date box queries again. In the REPORTEPTPORDIA mode the
' selected folio drives reporteptpordia, which builds a worksheet from several catalog lookups and
' keeps per-product totals in two in-memory tables.
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Globalization
Imports Microsoft.Office.Interop

Public Class FrmListadoProductoTerminado
    Dim ILotificacion As Integer = 0
    'CONSULTA PARA DESPLEGAR LISTADO DE LOTES

    Public Sub consulta_lotes()
        ' Rebuilds the grid for the current mode and fills it with rows from the date range in the
        ' two masked boxes. The values passed to each Rows.Add must match the column count that
        ' formato_lotes creates for that mode.
        Dim ICodigo As String = ""
        Dim IPresentacion As String = ""
        Dim Piezas As Integer = 0
        Dim Libras As String = ""
        ' The masked text is read as dd/MM/yyyy. An incomplete or invalid date in either
        ' box leaves the list as it is and no query runs.
        Dim FechaI As Date
        Dim FechaF As String = ""
        Dim Ffinal As Date
        ' The "/" in the pattern is the current culture's date separator, so slash-typed text
        ' parses only where that separator is a slash; the same holds for the "/" that Format
        ' writes into the queries below.
        If Not Date.TryParseExact(MaskFInicio.Text, "dd/MM/yyyy", CultureInfo.CurrentCulture, DateTimeStyles.None, FechaI) OrElse Not Date.TryParseExact(MaskFfin.Text, "dd/MM/yyyy", CultureInfo.CurrentCulture, DateTimeStyles.None, Ffinal) Then
            Exit Sub
        End If
        Dim Fecha As Date

        ' Runs before any query so the grid gets a fresh set of columns, and clearing the columns
        ' of the unbound grid also drops the rows of the previous search. If neither Reporte nor
        ' referencia matches a mode, the old columns and rows stay as they are.
        formato_lotes()
        'FORMATO PARA EL DATAGRIP VIEW

        Dim conn As New SqlConnection
        ' conection is a shared connection string. One connection serves whichever single branch
        ' runs, and each branch opens and closes it itself.
        conn.ConnectionString = conection


        ' Reporte is tested first, and referencia only when Reporte names none of the three modes.
        ' formato_lotes and RegistroSeleccionado use the same order, so a form opened with both
        ' values set behaves as the Reporte mode everywhere.
        If Reporte = "EMPACADO" Then
            conn.Open()
            ' BETWEEN includes both end days. Pounds are summed per day and presentation code, so
            ' one grid row stands for one code on one day, ordered by day.
            Dim sqlCommand2 As New SqlCommand("SELECT fecha,Codigo_Presentacion, sum(Libras)Libras from Cajas_Pallet where fecha is not null AND Fecha BETWEEN '" & Format(FechaI, "yyyy/MM/dd") & "' AND '" & Format(Ffinal, "yyyy/MM/dd") & "' group by fecha, Codigo_Presentacion order by fecha", conn)
            Dim reader2 As SqlDataReader = sqlCommand2.ExecuteReader
            While reader2.Read
                ' The day is turned into dd/MM/yy text here, so the grid holds text with a
                ' two-digit year, and RegistroSeleccionado later passes that text on rather than a
                ' Date.
                Datos_Lotes.Rows.Add(Format(reader2.Item(0), "dd/MM/yy"), reader2.Item(1), reader2.Item(2))
            End While
            conn.Close()

        ElseIf Reporte = "SECUNDARIO" Then
            conn.Open()
            ' Days whose three piece counts are all zero are filtered out, and each remaining day
            ' gives one row with the three sums.
            Dim sqlCommand2 As New SqlCommand("select Fecha,sum(PzasEtiquetadas)PzasEtiquetadas,sum(Pzastapadas)Pzastapadas,sum(PzasEnfajilladas)PzasEnfajilladas from Piezas_EmpSecundario where fecha between '" & Format(FechaI, "yyyy/MM/dd") & "' and '" & Format(Ffinal, "yyyy/MM/dd") & "' and (PzasEtiquetadas>0 or Pzastapadas>0 or PzasEnfajilladas>0) group by Fecha order by Fecha", conn)
            Dim reader2 As SqlDataReader = sqlCommand2.ExecuteReader
            While reader2.Read
                Datos_Lotes.Rows.Add(Format(reader2.Item(0), "dd/MM/yy"), reader2.Item(1), reader2.Item(2), reader2.Item(3))
            End While
            conn.Close()

        ElseIf Reporte = "PRODUCTOIQF" Then
            conn.Open()
            ' Unlike the other branches, the dates are written with hyphens, and the reader picks
            ' values by column alias rather than by position, so reordering the select list does
            ' not shift the grid columns.
            Dim sqlCommand2 As New SqlCommand("select Fecha, sum(Piezas)Piezas, sum(Libras)Libras from Piezas_IQF where Fecha between '" & Format(FechaI, "yyyy-MM-dd") & "' and '" & Format(Ffinal, "yyyy-MM-dd") & "' group by Fecha order by Fecha", conn)
            Dim reader2 As SqlDataReader = sqlCommand2.ExecuteReader
            While reader2.Read
                Datos_Lotes.Rows.Add(Format(reader2.Item("Fecha"), "dd/MM/yy"), reader2.Item("Piezas"), reader2.Item("Libras"))
            End While
            conn.Close()

        ElseIf referencia = "REPORTEPTPORDIA" Then
            conn.Open()
            ' SELECT * is read by ordinal: positions 2, 1, 4 and 7 go to grid columns 0 to 3, so
            ' changing the column order of Produccion changes the grid. Grid column 1 is later
            ' converted with CInt as the folio, so that position must hold a whole number.
            Dim sqlCommand As New SqlCommand("SELECT * FROM Produccion WHERE Fecha_Produccion BETWEEN '" & Format(FechaI, "yyyy/MM/dd") & "' AND '" & Format(Ffinal, "yyyy/MM/dd") & "'", conn)
            Dim reader As SqlDataReader = sqlCommand.ExecuteReader
            While reader.Read
                Datos_Lotes.Rows.Add(Format(reader.Item(2), "dd/MM/yy"), reader.Item(1), reader.Item(4), reader.Item(7), reader.Item("Tipo_Proceso"))
            End While
            conn.Close()
        End If
    End Sub

    'FORMATO PÁRA EL DATAGRID VIEW
    Private Sub formato_lotes()
        ' Defines the grid columns for the active mode, using the same Reporte-then-referencia
        ' order as consulta_lotes. Each branch clears before adding, so switching modes never
        ' mixes layouts, and every branch centers header and cell text.
        If Reporte = "EMPACADO" Then
            Datos_Lotes.Columns.Clear()
            Datos_Lotes.Columns.Add("FECHA", "FECHA EMPACADO")
            Datos_Lotes.Columns.Add("PRESENTACION", "PRESENTACIÓN")
            Datos_Lotes.Columns.Add("LIBRAS", "LIBRAS ENVASADAS")
            Datos_Lotes.Columns(0).Width = 150
            Datos_Lotes.Columns(1).Width = 150
            Datos_Lotes.Columns(2).Width = 150
            Datos_Lotes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ElseIf Reporte = "SECUNDARIO" Then
            Datos_Lotes.Columns.Clear()
            ' Four columns here, for the day plus the three sums that the SECUNDARIO query
            ' returns.
            Datos_Lotes.Columns.Add("FECHA", "FECHA EMPACADO")
            Datos_Lotes.Columns.Add("ETIQUETADAS", "PZAS ETIQUETADAS")
            Datos_Lotes.Columns.Add("TAPADAS", "PZAS TAPADAS")
            Datos_Lotes.Columns.Add("ENFAJILLADAS", "PZAS ANFAJILLADAS")
            Datos_Lotes.Columns(0).Width = 150
            Datos_Lotes.Columns(1).Width = 150
            Datos_Lotes.Columns(2).Width = 150
            Datos_Lotes.Columns(3).Width = 150
            Datos_Lotes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ElseIf Reporte = "PRODUCTOIQF" Then
            Datos_Lotes.Columns.Clear()
            ' Three columns for the IQF day, pieces and pounds, matching the three aliased values
            ' read in consulta_lotes.
            Datos_Lotes.Columns.Add("FECHA", "FECHA IQF")
            Datos_Lotes.Columns.Add("PIEZAS", "PIEZAS IQF")
            Datos_Lotes.Columns.Add("LIBRAS", "LIBRAS IQF")
            Datos_Lotes.Columns(0).Width = 180
            Datos_Lotes.Columns(1).Width = 181
            Datos_Lotes.Columns(2).Width = 180
            Datos_Lotes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ElseIf referencia = "REPORTEPTPORDIA" Then
            ' Five columns for the production-day list. Only the first three get explicit widths
            ' and the rest keep the grid default. Grid column 1 holds the folio that
            ' RegistroSeleccionado converts to a number.
            Datos_Lotes.Columns.Clear()
            Datos_Lotes.Columns.Add("FECHAI", "FECHA PRODUCCION")
            Datos_Lotes.Columns.Add("LOTE", "FOLIO PRODUCCION")
            Datos_Lotes.Columns.Add("FECHA", "FOLIO CORRIDA")
            Datos_Lotes.Columns.Add("FECHA", "FRUTA MADURA LIBRAS")
            Datos_Lotes.Columns.Add("AREA", "ÁREA")
            Datos_Lotes.Columns(0).Width = 100
            Datos_Lotes.Columns(1).Width = 120
            Datos_Lotes.Columns(2).Width = 120
            Datos_Lotes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Lotes.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End If

    End Sub
    ''' <summary>
    ''' Clears referencia when the form closes, so a later opening does not reuse the
    ''' REPORTEPTPORDIA mode; Reporte is left as it is.
    ''' </summary>
    Private Sub FrmListadoProductoTerminado_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        referencia = ""
    End Sub

    Private Sub FrmListadoProductoTerminado_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form in the same way BtnCancelar does, without selecting anything.
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    Private Sub FrmListadoProductoTerminado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only EMPACADO gets its own title, and every other mode shows the lot-list title.
        If Reporte = "EMPACADO" Then
            Label19.Text = "Listado de Presentaciones Empacadas"
        Else
            Label19.Text = "Listado de Lotes"
        End If

        ' Centers the title over Panel2 and keeps its Y. For example, an 800-pixel panel and a
        ' 300-pixel label give 400 − 150 = 250; with an 801-pixel panel the result 250.5 is
        ' rounded by CInt to the even 250.
        Label19.Location = New Point(CInt(Panel2.Size.Width / 2 - Label19.Size.Width / 2), Label19.Location.Y)

        ' The default start is day 1 of the previous month, so month 7 gives day 1 of month 6. In
        ' month 1, subtracting would give month 0, which DateTime rejects, so January starts on
        ' day 1 of the current month instead of going back a year.
        If Date.Now.Month > 1 Then
            Dim fecha As Date = New DateTime(Date.Now.Year, (Date.Now.Month - 1), 1)
            MaskFInicio.Text = Format(fecha, "dd/MM/yyyy")
        Else
            Dim fecha As Date = New DateTime(Date.Now.Year, Date.Now.Month, 1)
            MaskFInicio.Text = Format(fecha, "dd/MM/yyyy")
        End If

        ' Rebuilding the date from year, month and day drops the time of day. The end box gets
        ' today, and the first query then runs with this range.
        Dim FechaF As Date = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        MaskFfin.Text = Format(FechaF, "dd/MM/yyyy")
        consulta_lotes()

    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        ' Closes without acting on the grid, and FormClosed still clears referencia.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds an Excel report for the lot rows of folio. It writes a fixed header, then for each
    ''' lot row a pieces/pounds block and two breakdown tables by product, and finally a summary
    ''' from column V that adds each product's values across all lot rows. Excel stays open for the
    ''' user afterwards.
    ''' </summary>
    Private Sub reporteptpordia()
        ' pos tracks the next sheet row to write. It is set to 10 before the lot loop and moved
        ' down by every block.
        Dim pos As Integer = 9
        Dim pos2 As Integer = 1
        Dim m_Presurizado As Decimal = 0
        Dim m_Reproceso As Decimal = 0
        Dim m_Desecho As Decimal = 0
        Dim m_Muestra As Decimal = 0
        Dim m_Empacadas As Decimal = 0
        Dim m_Sobrantes As Decimal = 0
        Dim PHorneado As Integer
        Dim PMDeshidratado As Decimal


        Dim SalidasP As Integer = 0
        Dim JaladasP As Decimal = 0
        Dim Desechasp As Integer = 0
        Dim Muestrasp As Decimal = 0
        Dim Empacadas As Integer = 0
        Dim Sobrantesp As Integer = 0

        Dim PzasHorneado As Integer = 0
        Dim Presurizado As Integer = 0
        Dim Reproceso As Integer = 0
        Dim Desecho As Integer = 0
        Dim Muestra As Decimal = 0
        Dim Sobrantes As Decimal = 0

        Dim MDeshidratado As Decimal
        Dim LibrasPresurizado As Decimal = 0
        Dim LibrasReproceso As Decimal = 0
        Dim LibrasDesecho As Decimal = 0
        Dim LibrasMuestra As Decimal = 0
        Dim LibrasEmpacadas As Decimal = 0
        Dim LibrasSobrantes As Decimal = 0

        Dim Pallets As Integer = 0
        Dim Reg_Presentaciones As String = ""
        Dim UnidadMedida As String = ""
        Dim PiezasPresentacion As Integer = 0
        Dim Equivalencia As Decimal
        Dim TipoClasificacion As Integer = 0
        Dim PDeshidratado As Integer = 0
        Dim FP As Integer = 0
        Dim PresF As Decimal

        Dim UPiezas As Integer = 0
        Dim UReproceso As Integer = 0
        Dim UDesecho As Integer = 0
        Dim UMuestras As String = ""
        Dim UEmpacado As Integer = 0
        Dim USobrantes As Integer = 0

        Dim Index As Integer = 0
        Dim Clasificacion As String = ""
        Dim IdPresentacion As Integer = 0
        Dim PorcentajeFormula As Decimal
        Dim Equivalencia2 As Decimal

        Dim FilaP As Integer

        Dim PPresurizado As Decimal
        Dim PReproceso As Decimal
        Dim PDesecho As Decimal
        Dim PMuestra As Decimal
        Dim PEmpacado As Decimal
        Dim PSobrante As Decimal

        Dim APresurizado As Decimal
        Dim AReproceso As Decimal
        Dim ADesecho As Decimal
        Dim AMuestra As Decimal
        Dim AEmpacado As Decimal
        Dim ASobrante As Decimal

        Dim Existencia As Boolean
        Dim Existenciap As Boolean


        ' Excel is made visible before building, the cursor is set to wait and user input is
        ' turned off. The Finally block at the end restores both, even when a query or the picture
        ' load throws.
        Dim objexcel As New Excel.Application 'activar la instancia de excel
        objexcel.Visible = True
        objexcel.WindowState = Excel.XlWindowState.xlMinimized 'ventana minimizada
        objexcel.WindowState = Excel.XlWindowState.xlMaximized 'ventana maximizada
        objexcel.Cursor = Excel.XlMousePointer.xlWait 'tipo de cursor
        objexcel.Interactive = False 'bloquear el teclado 
        Try
        Dim libroexcel As Excel.Workbook
        libroexcel = objexcel.Workbooks.Add
        Dim hojaexcel As Excel.Worksheet
        hojaexcel = libroexcel.Worksheets.Add 'agrega una hoja en el libro
        For Each window As Excel.Window In objexcel.Windows
            window.Activate()
        Next
        hojaexcel.Name = "REPORTE"
        hojaexcel.Range("B2:C7").Merge()
        'LOGO EN CELDA
        hojaexcel.Range("D2:M3").Merge()
        hojaexcel.Range("D2:M3").Interior.ColorIndex = 14 'fondo
        hojaexcel.Range("D2:M3").Font.ColorIndex = 2
        hojaexcel.Range("D4:J5").Merge()
        hojaexcel.Range("K4:M5").Merge()

        hojaexcel.Range("D6:E6").Merge()
        hojaexcel.Range("F6:G6").Merge()
        hojaexcel.Range("H6:I6").Merge()
        hojaexcel.Range("J6:K6").Merge()
        hojaexcel.Range("L6:M6").Merge()

        hojaexcel.Range("D7:E7").Merge()
        hojaexcel.Range("F7:G7").Merge()
        hojaexcel.Range("H7:I7").Merge()
        hojaexcel.Range("J7:K7").Merge()
        hojaexcel.Range("L7:M7").Merge()
        ' Borders and wrapping cover the full header block from B2 to M7 (rows 2–7, columns 2–13).
        hojaexcel.Range(hojaexcel.Cells(2, 2), hojaexcel.Cells(7, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous 'bordes
        hojaexcel.Range(hojaexcel.Cells(2, 2), hojaexcel.Cells(7, 13)).WrapText = True

        hojaexcel.Range("D2:M7").Font.Name = "Arial"

        hojaexcel.Range("D2:M3").Value = "EMPRESA EJEMPLO S.A."
        hojaexcel.Range("D2:M3").Font.Bold = True
        hojaexcel.Range("D2:M3").Font.Italic = True
        hojaexcel.Range("D2:M3").Font.Size = 20
        hojaexcel.Range("D2:M3").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hojaexcel.Range("D4:J5").Value = "REPORTE ING. Y MAT. EN PT POR DIA DE PRODUCCIÓN"
        hojaexcel.Range("D4:J5").Font.Size = 14
        hojaexcel.Range("D4:J5").Cells.HorizontalAlignment = Excel.Constants.xlCenter
        hojaexcel.Range("D4:J5").Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        hojaexcel.Range("K4:M5").Font.Name = "Arial Narrow"
        hojaexcel.Range("K4:M5").Value = "Av. Ejemplo No.1 Col. Centro C.P. 00000 Ciudad Ejemplo"
        hojaexcel.Range("K4:M5").Font.Size = 12
        hojaexcel.Range("K4:M5").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hojaexcel.Range("D6:E6").Value = "Fecha de Emisión:"
        hojaexcel.Range("D6:E6").Font.Size = 12
        hojaexcel.Range("D6:E6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hojaexcel.Range("F6:G6").Value = "Ultima Emisión:"
        hojaexcel.Range("F6:G6").Font.Size = 12
        hojaexcel.Range("F6:G6").Cells.HorizontalAlignment = Excel.Constants.xlCenter


        hojaexcel.Range("H6:I6").Value = "Núm. de Revisión:"
        hojaexcel.Range("H6:I6").Font.Size = 12
        hojaexcel.Range("H6:I6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hojaexcel.Range("J6:K6").Value = "PRODUCTO"
        hojaexcel.Range("J6:K6").Font.Size = 12
        hojaexcel.Range("J6:K6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hojaexcel.Range("L6:M6").Value = "Página:"
        hojaexcel.Range("L6:M6").Font.Size = 12
        hojaexcel.Range("L6:M6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ' Row 7 holds the fixed values under the row 6 labels, pair by pair: D7:E7 sits under
        ' D6:E6, and so on through L7:M7.
        hojaexcel.Range("D7:E7").Value = "1"
        hojaexcel.Range("D7:E7").Font.Size = 12
        hojaexcel.Range("D7:E7").Cells.HorizontalAlignment = Excel.Constants.xlCenter


        hojaexcel.Range("F7:G7").Value = "NA"
        hojaexcel.Range("F7:G7").Font.Size = 12
        hojaexcel.Range("F7:G7").Cells.HorizontalAlignment = Excel.Constants.xlCenter


        hojaexcel.Range("H7:I7").Value = "00"
        hojaexcel.Range("H7:I7").Font.Size = 12
        hojaexcel.Range("H7:I7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hojaexcel.Range("J7:K7").Value = "Guacamole"
        hojaexcel.Range("J7:K7").Font.Size = 12
        hojaexcel.Range("J7:K7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hojaexcel.Range("L7:M7").Value = "1 de 1"
        hojaexcel.Range("L7:M7").Font.Size = 12
        hojaexcel.Range("L7:M7").Cells.HorizontalAlignment = Excel.Constants.xlCenter


        ' Embeds the image (not linked, saved with the workbook) 70 points from the left and 25
        ' from the top, sized 100 by 80 points. The file comes from a fixed local path; if it is
        ' absent, AddPicture throws and the rest of the report is skipped, while the Finally block
        ' still restores Excel.
        hojaexcel.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse,
                                    Microsoft.Office.Core.MsoTriState.msoCTrue, 70, 25, 100, 80)

        ' Lot blocks start at row 10, below the header that ends at row 7.
        pos = 10
        '   TABLA PRODUCTO TERMINADO
        Dim TablaPT As New DataTable
        Dim Columna As DataColumn

        ' TablaPT holds one row per product name with six pound totals from the formula tables.
        ' The total columns are typed Decimal so that row.Field(Of Decimal) can read them back
        ' while adding.
        Columna = New DataColumn()
        Columna.ColumnName = "Nombre"
        TablaPT.Columns.Add(Columna)
        Columna = New DataColumn()
        Columna.DataType = System.Type.GetType("System.Decimal")
        Columna.ColumnName = "LibrasPresurizado"
        TablaPT.Columns.Add(Columna)
        Columna = New DataColumn()
        Columna.DataType = System.Type.GetType("System.Decimal")
        Columna.ColumnName = "LibrasReproceso"
        TablaPT.Columns.Add(Columna)
        Columna = New DataColumn()
        Columna.DataType = System.Type.GetType("System.Decimal")
        Columna.ColumnName = "LibrasDesecho"
        TablaPT.Columns.Add(Columna)
        Columna = New DataColumn()
        Columna.DataType = System.Type.GetType("System.Decimal")
        Columna.ColumnName = "LibrasMuestra"
        TablaPT.Columns.Add(Columna)
        Columna = New DataColumn()
        Columna.DataType = System.Type.GetType("System.Decimal")
        Columna.ColumnName = "LibrasEmpacadas"
        TablaPT.Columns.Add(Columna)
        Columna = New DataColumn()
        Columna.DataType = System.Type.GetType("System.Decimal")
        Columna.ColumnName = "LibrasSobrantes"
        TablaPT.Columns.Add(Columna)
        Columna = New DataColumn()
        Columna.DataType = System.Type.GetType("System.Decimal")

        Dim TablaAT As New DataTable
        Dim Columnas As DataColumn

        ' TablaAT holds the matching six piece totals from the presentation detail tables, also
        ' one row per product name.
        Columnas = New DataColumn()
        Columnas.ColumnName = "Nombre"
        TablaAT.Columns.Add(Columnas)
        Columnas = New DataColumn()
        Columnas.DataType = System.Type.GetType("System.Decimal")
        Columnas.ColumnName = "PiezasPresurizado"
        TablaAT.Columns.Add(Columnas)
        Columnas = New DataColumn()
        Columnas.DataType = System.Type.GetType("System.Decimal")
        Columnas.ColumnName = "PiezasReproceso"
        TablaAT.Columns.Add(Columnas)
        Columnas = New DataColumn()
        Columnas.DataType = System.Type.GetType("System.Decimal")
        Columnas.ColumnName = "PiezasDesecho"
        TablaAT.Columns.Add(Columnas)
        Columnas = New DataColumn()
        Columnas.DataType = System.Type.GetType("System.Decimal")
        Columnas.ColumnName = "PiezasMuestra"
        TablaAT.Columns.Add(Columnas)
        Columnas = New DataColumn()
        Columnas.DataType = System.Type.GetType("System.Decimal")
        Columnas.ColumnName = "PiezasEmpacadas"
        TablaAT.Columns.Add(Columnas)
        Columnas = New DataColumn()
        Columnas.DataType = System.Type.GetType("System.Decimal")
        Columnas.ColumnName = "PiezasSobrantes"
        TablaAT.Columns.Add(Columnas)
        Columnas = New DataColumn()
        Columnas.DataType = System.Type.GetType("System.Decimal")

        ' The outer connection keeps its reader open through the whole loop, and without multiple
        ' active result sets a SqlConnection allows only one open reader. So each nested lookup
        ' opens its own connection inside a Using block.
        Using conn As New SqlConnection
        conn.ConnectionString = conection
        conn.Open()
        ' folio is the shared value set from the selected grid row in RegistroSeleccionado. Every
        ' lot row with that Id_Lotificacion produces one block.
        Dim sqlCommand As New SqlCommand("SELECT * from Envazado_Lotes where Id_Lotificacion = " & folio & "", conn)
        Dim reader As SqlDataReader = sqlCommand.ExecuteReader


        While reader.Read
            ' Each block starts with a band row: PIEZAS merged over columns G–L (7–12) and LIBRAS
            ' over M–R (13–18). These match the six piece values and six pound values written two
            ' rows down.
            hojaexcel.Cells(pos, 7) = "PIEZAS"
            hojaexcel.Cells(pos, 7).Interior.ColorIndex = 3
            hojaexcel.Cells(pos, 7).Font.Color = Color.White
            hojaexcel.Range(hojaexcel.Cells(pos, 7), hojaexcel.Cells(pos, 12)).Merge()
            hojaexcel.Cells(pos, 13) = "LIBRAS"
            hojaexcel.Cells(pos, 13).Interior.ColorIndex = 5
            hojaexcel.Cells(pos, 13).Font.Color = Color.White
            hojaexcel.Range(hojaexcel.Cells(pos, 13), hojaexcel.Cells(pos, 18)).Merge()
            hojaexcel.Range(hojaexcel.Cells(pos, 7), hojaexcel.Cells(pos, 18)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous 'bordes
            hojaexcel.Range(hojaexcel.Cells(pos, 7), hojaexcel.Cells(pos, 18)).WrapText = True
            hojaexcel.Range(hojaexcel.Cells(pos, 7), hojaexcel.Cells(pos, 18)).HorizontalAlignment = Excel.Constants.xlCenter
            pos = pos + 1
            ' The shaded column-label row spans A to R. Codigo covers A–B and Presentacion covers
            ' C–E, the same merges used for the value row.
            hojaexcel.Range(hojaexcel.Cells(pos, 1), hojaexcel.Cells(pos, 18)).Interior.ColorIndex = 15
            hojaexcel.Cells(pos, 1) = "Codigo"
            hojaexcel.Range(hojaexcel.Cells(pos, 1), hojaexcel.Cells(pos, 2)).Merge()
            hojaexcel.Cells(pos, 3) = "Presentacion"
            hojaexcel.Range(hojaexcel.Cells(pos, 3), hojaexcel.Cells(pos, 5)).Merge()
            hojaexcel.Cells(pos, 6) = "Lote"
            hojaexcel.Cells(pos, 7) = "Presurizado"
            hojaexcel.Cells(pos, 8) = "Reproceso"
            hojaexcel.Cells(pos, 9) = "Desecho"
            hojaexcel.Cells(pos, 10) = " Muestra"
            hojaexcel.Cells(pos, 11) = "Empacadas"
            hojaexcel.Cells(pos, 12) = "Sobrantes"
            hojaexcel.Cells(pos, 13) = "Presurizado"
            hojaexcel.Cells(pos, 14) = "Reproceso"
            hojaexcel.Cells(pos, 15) = "Desecho"
            hojaexcel.Cells(pos, 16) = "Muestra"
            hojaexcel.Cells(pos, 17) = "Empacadas"
            hojaexcel.Cells(pos, 18) = "Sobrantes"
            hojaexcel.Cells(pos, 12).font.bold = True
            hojaexcel.Cells(pos, 18).font.bold = True
            hojaexcel.Range(hojaexcel.Cells(pos, 1), hojaexcel.Cells(pos, 18)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous 'bordes
            hojaexcel.Range(hojaexcel.Cells(pos, 1), hojaexcel.Cells(pos, 18)).WrapText = True
            hojaexcel.Range(hojaexcel.Cells(pos, 1), hojaexcel.Cells(pos, 18)).HorizontalAlignment = Excel.Constants.xlCenter
            pos = pos + 1
            ' VB's Trim removes only spaces, so tabs are stripped separately, anywhere in the
            ' code. The cleaned code is shown on the sheet and used as the catalog key.
            codigopresentacion = Trim(reader.Item(3).ToString)
            codigopresentacion = Replace(codigopresentacion, vbTab, "")
            lote = reader(2)
            ' The lot values come from fixed ordinals of Envazado_Lotes, so a column reorder in
            ' that table changes every figure below. A null in any of these ordinals makes the
            ' conversion to Integer or Decimal throw.
            PHorneado = reader(11)
            PMDeshidratado = reader(8)
            PDeshidratado = reader(20)
            Presurizado = reader(12)
            MDeshidratado = reader(13)
            Reproceso = reader(9)
            JaladasP = reader(10)
            Desecho = reader(6)
            Muestrasp = reader(7)
            Using conn2 As New SqlConnection
            conn2.ConnectionString = conection
            conn2.Open()
            Dim sqlCommand2 As New SqlCommand("SELECT * from Catalogo_Presentaciones where Codigo_Presentacion = @Codigo", conn2)
            sqlCommand2.Parameters.AddWithValue("@Codigo", Trim(codigopresentacion))
            Dim reader2 As SqlDataReader = sqlCommand2.ExecuteReader
            ' The catalog row supplies the presentation id, name, unit id, factor PresF, formula
            ' id FP and UPiezas. If several rows match, the last wins; if none match, these
            ' variables keep the previous lot row's values, or their initial zeros and empty text
            ' for the first row.
            While reader2.Read
                IdPresentacion = reader2.Item(0)
                Reg_Presentaciones = reader2.Item(1)
                TipoClasificacion = reader2.Item(6)
                PresF = reader2.Item(5)
                FP = reader2.Item(8)
                UPiezas = reader2.Item(2)
            End While
            End Using

            ' Reset before the lookup so that a unit id with no catalog row gives an empty unit,
            ' and therefore an Equivalencia of 0, rather than the previous lot's unit.
            UnidadMedida = ""
            Using conn3 As New SqlConnection
            conn3.ConnectionString = conection
            conn3.Open()
            Dim sqlCommand3 As New SqlCommand("SELECT * from Catalogo_UnidadMedida where Id_UnidadMedida = " & TipoClasificacion & "", conn3)
            Dim reader3 As SqlDataReader = sqlCommand3.ExecuteReader
            While reader3.Read
                UnidadMedida = reader3.Item(1)
            End While
            End Using

            ' Equivalencia turns the Empacadas pieces (PDeshidratado) into pounds. For LIBRAS, 2.5
            ' × 40 = 100.00. For ONZAS the ounces are divided by 16, so 10 oz × 3 pieces = 1.875,
            ' which the "#.00" format rounds to 1.88 before it becomes a Decimal again. Any other
            ' unit gives 0.
            If UnidadMedida = "LIBRAS" Then
                Equivalencia = Format(PresF * PDeshidratado, "#.00")
            ElseIf UnidadMedida = "ONZAS" Then
                Equivalencia = Format((PresF / 16) * PDeshidratado, "#.00")
            Else
                Equivalencia = 0
            End If
            'SOBRANTE DE PALLET EN PIEZAS
            Sobrantesp = PHorneado - Presurizado - Reproceso - Desecho - PDeshidratado
            'SOBRANTE DE PALLET EN LIBRAS
            Sobrantes = PMDeshidratado - MDeshidratado - JaladasP - Muestrasp - Equivalencia


            ' The value row puts pieces in G–L, ending with Sobrantesp = PHorneado − Presurizado −
            ' Reproceso − Desecho − PDeshidratado, e.g. 500 − 20 − 10 − 5 − 400 = 65. Pounds go in
            ' M–R, ending with PMDeshidratado − MDeshidratado − JaladasP − Muestrasp −
            ' Equivalencia. Either remainder can come out negative.
            hojaexcel.Cells(pos, 1) = codigopresentacion
            hojaexcel.Range(hojaexcel.Cells(pos, 1), hojaexcel.Cells(pos, 2)).Merge()
            hojaexcel.Cells(pos, 3) = Reg_Presentaciones
            hojaexcel.Range(hojaexcel.Cells(pos, 3), hojaexcel.Cells(pos, 5)).Merge()
            hojaexcel.Cells(pos, 6) = lote
            hojaexcel.Cells(pos, 7) = PHorneado
            hojaexcel.Cells(pos, 8) = Presurizado
            hojaexcel.Cells(pos, 9) = Reproceso
            hojaexcel.Cells(pos, 10) = Desecho
            hojaexcel.Cells(pos, 11) = PDeshidratado
            hojaexcel.Cells(pos, 12) = Sobrantesp
            hojaexcel.Cells(pos, 13) = PMDeshidratado
            hojaexcel.Cells(pos, 14) = MDeshidratado
            hojaexcel.Cells(pos, 15) = JaladasP
            hojaexcel.Cells(pos, 16) = Muestrasp
            hojaexcel.Cells(pos, 17) = Equivalencia
            hojaexcel.Cells(pos, 18) = Sobrantes
            hojaexcel.Cells(pos, 12).font.bold = True
            hojaexcel.Cells(pos, 18).font.bold = True
            hojaexcel.Range(hojaexcel.Cells(pos, 1), hojaexcel.Cells(pos, 18)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous 'bordes

            pos = pos + 2
            FilaP = pos

            hojaexcel.Cells(pos, 1) = "PRODUCTO"
            hojaexcel.Cells(pos, 4) = "PRESURIZADO"
            hojaexcel.Cells(pos, 5) = "REPROCESO"
            hojaexcel.Cells(pos, 6) = "DESECHO"
            hojaexcel.Cells(pos, 7) = "MUESTRAS"
            hojaexcel.Cells(pos, 8) = "EMPACADO"
            hojaexcel.Cells(pos, 9) = "SOBRANTE"
            hojaexcel.Range(hojaexcel.Cells(pos, 1), hojaexcel.Cells(pos, 9)).Interior.ColorIndex = 15

            pos = pos + 1
            ' The six P-values are reset for each lot row before the product table. PresF is
            ' overwritten inside the loop below, but Equivalencia was already computed from the
            ' catalog PresF, so only the product table uses the detail value.
            PPresurizado = 0
            PReproceso = 0
            PDesecho = 0
            PMuestra = 0
            PEmpacado = 0
            PSobrante = 0

            Using conn20 As New SqlConnection
            conn20.ConnectionString = conection
            conn20.Open()
            ' Each detail row of the presentation names a product, a factor (read into PresF) and
            ' a unit text in UMuestras, which decides how the lot's piece counts are scaled.
            Dim sqlCommand20 As New SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = " & IdPresentacion & "", conn20)
            Dim reader20 As SqlDataReader = sqlCommand20.ExecuteReader
            While reader20.Read
                IProducto = reader20.Item(2)
                PresF = reader20.Item(4)
                UMuestras = reader20.Item(5)

                Using conn30 As New SqlConnection
                conn30.ConnectionString = conection
                conn30.Open()
                ' The product name is looked up by id. If the id has no catalog row, Producto
                ' keeps the name from the previous detail row, and the values are added under that
                ' name.
                Dim sqlCommand30 As New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " & IProducto & "", conn30)
                Dim reader30 As SqlDataReader = sqlCommand30.ExecuteReader
                While reader30.Read
                    Producto = reader30.Item(1)
                End While
                End Using

                If UMuestras = "PALLET" Then

                ElseIf UMuestras = "CAJA" Then
                    ' For CAJA the factor applies per box of UPiezas pieces: PresF 3, PHorneado
                    ' 120 and UPiezas 12 give 3 × 120 / 12 = 30. A UPiezas of 0 makes the Decimal
                    ' division throw DivideByZeroException.
                    PPresurizado = (PresF * PHorneado) / UPiezas
                    PMuestra = (PresF * Presurizado) / UPiezas
                    PReproceso = (PresF * Reproceso) / UPiezas
                    PDesecho = (PresF * Desecho) / UPiezas
                    PEmpacado = (PresF * PDeshidratado) / UPiezas
                    PSobrante = (PresF * Sobrantesp) / UPiezas

                ElseIf UMuestras = "PIEZA" Then
                    ' For PIEZA the factor applies to each piece directly: PresF 0.5 and PHorneado
                    ' 120 give 60.
                    PPresurizado = PresF * PHorneado
                    PMuestra = PresF * Presurizado
                    PReproceso = PresF * Reproceso
                    PDesecho = PresF * Desecho
                    PEmpacado = PresF * PDeshidratado
                    PSobrante = PresF * Sobrantesp
                End If

                ' Adds the values to the row with the same product name, or creates one.
                ' Existencia is reassigned on each pass and the loop stops at the first match, so
                ' it ends True only on a match. While TablaAT is still empty the loop does not
                ' run, and the initial False makes the first product add a row.
                For Each row As DataRow In TablaAT.Rows

                    If row("Nombre").ToString = Producto Then
                        row.SetField("PiezasPresurizado", row.Field(Of Decimal)("PiezasPresurizado") + PPresurizado)
                        row.SetField("PiezasReproceso", row.Field(Of Decimal)("PiezasReproceso") + PMuestra)
                        row.SetField("PiezasDesecho", row.Field(Of Decimal)("PiezasDesecho") + PReproceso)
                        row.SetField("PiezasMuestra", row.Field(Of Decimal)("PiezasMuestra") + PDesecho)
                        row.SetField("PiezasEmpacadas", row.Field(Of Decimal)("PiezasEmpacadas") + PEmpacado)
                        row.SetField("PiezasSobrantes", row.Field(Of Decimal)("PiezasSobrantes") + PSobrante)
                        Existencia = True
                        Exit For
                    Else
                        Existencia = False
                    End If
                Next


                If Not Existencia Then
                    Dim NvoRen As DataRow
                    NvoRen = TablaAT.NewRow
                    NvoRen("Nombre") = Producto
                    NvoRen("PiezasPresurizado") = PPresurizado
                    NvoRen("PiezasReproceso") = PMuestra
                    NvoRen("PiezasDesecho") = PReproceso
                    NvoRen("PiezasMuestra") = PDesecho
                    NvoRen("PiezasEmpacadas") = PEmpacado
                    NvoRen("PiezasSobrantes") = PSobrante
                    TablaAT.Rows.Add(NvoRen)
                End If

                hojaexcel.Cells(pos, 1) = Producto
                hojaexcel.Cells(pos, 4) = PPresurizado
                hojaexcel.Cells(pos, 5) = PMuestra
                hojaexcel.Cells(pos, 6) = PReproceso
                hojaexcel.Cells(pos, 7) = PDesecho
                hojaexcel.Cells(pos, 8) = PEmpacado
                hojaexcel.Cells(pos, 9) = PSobrante
                hojaexcel.Range(hojaexcel.Cells(pos, 1), hojaexcel.Cells(pos, 3)).Interior.ColorIndex = 20
                hojaexcel.Range(hojaexcel.Cells(pos, 1), hojaexcel.Cells(pos, 9)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous 'bordes
                pos = pos + 1
            End While
            '******************************************************************************************************************************************
            '******************************************************************************************************************************************
            '******************************************************************************************************************************************

            End Using
            ' Goes back to FilaP so the formula table sits beside the product table. After it, pos
            ' follows the formula table only.
            pos = FilaP
            hojaexcel.Cells(pos, 11) = "PRODUCTO"
            hojaexcel.Cells(pos, 14) = "PORCENTAJE"
            hojaexcel.Cells(pos, 15) = "PRESURIZADO"
            hojaexcel.Cells(pos, 16) = "REPROCESO"
            hojaexcel.Cells(pos, 17) = "DESECHO"
            hojaexcel.Cells(pos, 18) = "MUESTRAS"
            hojaexcel.Cells(pos, 19) = "EMPACADO"
            hojaexcel.Cells(pos, 20) = "SOBRANTE"
            hojaexcel.Range(hojaexcel.Cells(pos, 11), hojaexcel.Cells(pos, 20)).Interior.ColorIndex = 15
            hojaexcel.Range(hojaexcel.Cells(pos, 11), hojaexcel.Cells(pos, 20)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous 'bordes
            pos = pos + 1
            PPresurizado = 0
            PReproceso = 0
            PDesecho = 0
            PMuestra = 0
            PEmpacado = 0
            PSobrante = 0

            Using conn40 As New SqlConnection
            conn40.ConnectionString = conection
            conn40.Open()
            ' Each formula detail row gives a product id (ordinal 1) and a percentage (ordinal 3),
            ' applied below to every pound figure of the current lot row.
            Dim sqlCommand40 As New SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = " & FP & "", conn40)
            Dim reader40 As SqlDataReader = sqlCommand40.ExecuteReader
            While reader40.Read
                IProducto = reader40.Item(1)
                PorcentajeFormula = reader40.Item(3)

                Using conn50 As New SqlConnection
                conn50.ConnectionString = conection
                conn50.Open()
                Dim sqlCommand50 As New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " & IProducto & "", conn50)
                Dim reader50 As SqlDataReader = sqlCommand50.ExecuteReader
                While reader50.Read
                    Producto = reader50.Item(1)
                End While
                End Using


                ' Each pound figure of the lot row is multiplied by the percentage: with 25 and a
                ' PMDeshidratado of 200, PPresurizado is 0.25 × 200 = 50. Each percentage is
                ' applied on its own, so the products' shares need not add up to 100.
                PPresurizado = (PorcentajeFormula / 100) * PMDeshidratado
                PReproceso = (PorcentajeFormula / 100) * MDeshidratado
                PDesecho = (PorcentajeFormula / 100) * JaladasP
                PMuestra = (PorcentajeFormula / 100) * Muestrasp
                PEmpacado = (PorcentajeFormula / 100) * Equivalencia
                PSobrante = (PorcentajeFormula / 100) * Sobrantes


                ' Uses the same merge-by-name as for TablaAT, with each value going to the column
                ' of the same name. The initial False of Existenciap lets the first product create
                ' a row.
                For Each row As DataRow In TablaPT.Rows
                    If row("Nombre").ToString = Producto Then
                        row.SetField("LibrasPresurizado", row.Field(Of Decimal)("LibrasPresurizado") + PPresurizado)
                        row.SetField("LibrasReproceso", row.Field(Of Decimal)("LibrasReproceso") + PReproceso)
                        row.SetField("LibrasDesecho", row.Field(Of Decimal)("LibrasDesecho") + PDesecho)
                        row.SetField("LibrasMuestra", row.Field(Of Decimal)("LibrasMuestra") + PMuestra)
                        row.SetField("LibrasEmpacadas", row.Field(Of Decimal)("LibrasEmpacadas") + PEmpacado)
                        row.SetField("LibrasSobrantes", row.Field(Of Decimal)("LibrasSobrantes") + PSobrante)
                        Existenciap = True
                        Exit For
                    Else
                        Existenciap = False
                    End If
                Next

                If Not Existenciap Then
                    Dim nuevoren2 As DataRow
                    nuevoren2 = TablaPT.NewRow
                    nuevoren2("Nombre") = Producto
                    nuevoren2("LibrasPresurizado") = PPresurizado
                    nuevoren2("LibrasReproceso") = PReproceso
                    nuevoren2("LibrasDesecho") = PDesecho
                    nuevoren2("LibrasMuestra") = PMuestra
                    nuevoren2("LibrasEmpacadas") = PEmpacado
                    nuevoren2("LibrasSobrantes") = PSobrante
                    TablaPT.Rows.Add(nuevoren2)
                End If
                hojaexcel.Cells(pos, 11) = Producto
                ' The percentage is written with a % suffix, so 25 gives 25%, followed by the six
                ' pound shares in O to T.
                hojaexcel.Cells(pos, 14) = PorcentajeFormula & "%"
                hojaexcel.Cells(pos, 15) = PPresurizado
                hojaexcel.Cells(pos, 16) = PReproceso
                hojaexcel.Cells(pos, 17) = PDesecho
                hojaexcel.Cells(pos, 18) = PMuestra
                hojaexcel.Cells(pos, 19) = PEmpacado
                hojaexcel.Cells(pos, 20) = PSobrante
                hojaexcel.Range(hojaexcel.Cells(pos, 11), hojaexcel.Cells(pos, 14)).Interior.ColorIndex = 20
                hojaexcel.Range(hojaexcel.Cells(pos, 11), hojaexcel.Cells(pos, 20)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous 'bordes

                pos = pos + 1
            End While
            End Using
            ' A blank row separates this lot's block from the next one.
            pos = pos + 1
        End While
        End Using


        ' The summary always starts at row 14 in columns V to AE (22–31), to the right of the
        ' per-lot blocks, however many lot rows came before. Pound rows from TablaPT come first,
        ' and piece rows from TablaAT follow directly under the same header row.
        pos = 14
        hojaexcel.Cells(pos, 22) = "Producto"
        hojaexcel.Range(hojaexcel.Cells(pos, 22), hojaexcel.Cells(pos, 25)).Merge()
        hojaexcel.Cells(pos, 26) = "Presurizado"
        hojaexcel.Cells(pos, 27) = "Reproceso"
        hojaexcel.Cells(pos, 28) = "Desecho"
        hojaexcel.Cells(pos, 29) = " Muestra"
        hojaexcel.Cells(pos, 30) = "Empacadas"
        hojaexcel.Cells(pos, 31) = "Sobrantes"

        hojaexcel.Range(hojaexcel.Cells(pos, 22), hojaexcel.Cells(pos, 31)).Interior.ColorIndex = 20
        hojaexcel.Range(hojaexcel.Cells(pos, 22), hojaexcel.Cells(pos, 31)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous 'bordes
        hojaexcel.Range(hojaexcel.Cells(pos, 22), hojaexcel.Cells(pos, 31)).WrapText = True
        hojaexcel.Range(hojaexcel.Cells(pos, 22), hojaexcel.Cells(pos, 31)).HorizontalAlignment = Excel.Constants.xlCenter

        pos = pos + 1
        ' Writes one row per product, in the order products were first met, with the name merged
        ' over V–Y.
        For i = 0 To TablaPT.Rows.Count - 1
            hojaexcel.Cells(pos, 22) = TablaPT.Rows(i)("Nombre")
            hojaexcel.Range(hojaexcel.Cells(pos, 22), hojaexcel.Cells(pos, 25)).Merge()
            hojaexcel.Cells(pos, 26) = TablaPT.Rows(i)("LibrasPresurizado")
            hojaexcel.Cells(pos, 27) = TablaPT.Rows(i)("LibrasReproceso")
            hojaexcel.Cells(pos, 28) = TablaPT.Rows(i)("LibrasDesecho")
            hojaexcel.Cells(pos, 29) = TablaPT.Rows(i)("LibrasMuestra")
            hojaexcel.Cells(pos, 30) = TablaPT.Rows(i)("LibrasEmpacadas")
            hojaexcel.Cells(pos, 31) = TablaPT.Rows(i)("LibrasSobrantes")
            hojaexcel.Range(hojaexcel.Cells(pos, 22), hojaexcel.Cells(pos, 31)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous 'bordes
            hojaexcel.Range(hojaexcel.Cells(pos, 22), hojaexcel.Cells(pos, 31)).WrapText = True
            hojaexcel.Range(hojaexcel.Cells(pos, 22), hojaexcel.Cells(pos, 31)).HorizontalAlignment = Excel.Constants.xlCenter
            pos = pos + 1
        Next
        '****************************************************************************************************************************************************

        For x = 0 To TablaAT.Rows.Count - 1
            ' Piece totals continue on the row after the last pound total, with no header of their
            ' own.
            hojaexcel.Cells(pos, 22) = TablaAT.Rows(x)("Nombre")
            hojaexcel.Range(hojaexcel.Cells(pos, 22), hojaexcel.Cells(pos, 25)).Merge()
            hojaexcel.Cells(pos, 26) = TablaAT.Rows(x)("PiezasPresurizado")
            hojaexcel.Cells(pos, 27) = TablaAT.Rows(x)("PiezasReproceso")
            hojaexcel.Cells(pos, 28) = TablaAT.Rows(x)("PiezasDesecho")
            hojaexcel.Cells(pos, 29) = TablaAT.Rows(x)("PiezasMuestra")
            hojaexcel.Cells(pos, 30) = TablaAT.Rows(x)("PiezasEmpacadas")
            hojaexcel.Cells(pos, 31) = TablaAT.Rows(x)("PiezasSobrantes")
            hojaexcel.Range(hojaexcel.Cells(pos, 22), hojaexcel.Cells(pos, 31)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous 'bordes
            hojaexcel.Range(hojaexcel.Cells(pos, 22), hojaexcel.Cells(pos, 31)).WrapText = True
            hojaexcel.Range(hojaexcel.Cells(pos, 22), hojaexcel.Cells(pos, 31)).HorizontalAlignment = Excel.Constants.xlCenter
            pos = pos + 1
        Next
        objexcel.WindowState = Excel.XlWindowState.xlMinimized 'ventana minimizada
        objexcel.WindowState = Excel.XlWindowState.xlMaximized 'ventana maximizada
        Finally
        ' Runs on success or failure: restores the cursor and user input, and leaves Excel and the
        ' workbook open.
        objexcel.Cursor = Excel.XlMousePointer.xlDefault
        objexcel.Interactive = True 'Desbloquear el teclado 
        End Try
    End Sub


    Private Sub RegistroSeleccionado()
        ' Acts on the current grid row, using the same mode order as the other methods; with no
        ' current row nothing happens.
        If Datos_Lotes.CurrentRow Is Nothing Then
            Exit Sub
        End If

        If referencia = "REPORTEPTPORDIA" Then
            'asigna variable filtro
            folio = CInt(Datos_Lotes.Item(1, Datos_Lotes.CurrentRow.Index).Value)
            ' The report is built while this form stays open, so another folio can be chosen
            ' afterwards. The CInt above throws if grid column 1 holds text that is not a number.
            reporteptpordia()
        ElseIf Reporte = "PRODUCTOIQF" Then
            Dim Libras As Decimal = 0
            ' Column 0 holds the dd/MM/yy text written by consulta_lotes, so the other form
            ' receives that text with a two-digit year.
            Fecha = Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value
            ' FrmReporteProductoTerminado is used through its default instance. Its TxtLote is
            ' filled and locked before consulta_batch is called, then its ComboBox1 is enabled
            ' with no selection, TextBox1 is emptied, and this form closes.
            FrmReporteProductoTerminado.TxtLote.Text = Fecha
            FrmReporteProductoTerminado.TxtLote.Enabled = False
            FrmReporteProductoTerminado.consulta_batch() ' actualiza datos del gridview en la forma activa
            FrmReporteProductoTerminado.ComboBox1.Enabled = True
            FrmReporteProductoTerminado.ComboBox1.SelectedIndex = -1
            FrmReporteProductoTerminado.TextBox1.Text = ""
            Me.Close() ' cierra la forma
        ElseIf Reporte = "EMPACADO" Then
            Dim Libras As Decimal = 0
            Fecha = Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value
            ' Columns 2 and 1 give the summed pounds and the presentation code. TxtLote gets day,
            ' code and pounds joined by " - ", so a code of P1 with 250 pounds ends in "P1 - 250".
            Libras = Datos_Lotes.Item(2, Datos_Lotes.CurrentRow.Index).Value
            lote = Datos_Lotes.Item(1, Datos_Lotes.CurrentRow.Index).Value
            FrmReporteProductoTerminado.TxtLote.Text = Fecha & " - " & lote & " - " & Libras
            FrmReporteProductoTerminado.TxtLote.Enabled = False
            FrmReporteProductoTerminado.consulta_batch()
            FrmReporteProductoTerminado.ComboBox1.Enabled = True
            ' Selects the combo entry equal to the presentation code, where the other modes clear
            ' the selection instead.
            FrmReporteProductoTerminado.ComboBox1.SelectedItem = lote
            Me.Close()
        ElseIf Reporte = "SECUNDARIO" Then
            Dim PzasEtiquetadas As Decimal = 0
            ' Only the day in column 0 is passed on; the three sums in the row are not used.
            Fecha = Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value
            FrmReporteProductoTerminado.TxtLote.Text = Fecha
            FrmReporteProductoTerminado.TxtLote.Enabled = False
            FrmReporteProductoTerminado.consulta_batch()
            FrmReporteProductoTerminado.ComboBox1.Enabled = True
            FrmReporteProductoTerminado.ComboBox1.SelectedIndex = -1
            FrmReporteProductoTerminado.TextBox1.Text = ""
            Me.Close()

        End If
    End Sub
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Accept and a double-click on any cell go through the same selection path.
        RegistroSeleccionado()
    End Sub

    Private Sub Datos_Lotes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Lotes.CellDoubleClick
        RegistroSeleccionado()
    End Sub

    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        ' Enter in the end-date box re-runs the query with both boxes' current text, and invalid
        ' text in either box leaves the grid unchanged.
        If e.KeyCode = Keys.Enter Then
            consulta_lotes()
        End If
    End Sub

    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub


End Class
