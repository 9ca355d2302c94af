Imports System.Data.SqlClient
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop

''' <summary>
''' Builds production reports in a new Excel workbook from SQL Server data. BtnAceptar_Click picks
''' the layout from the value of Reporte and reads folio, Fecha and the connection string conection,
''' none of which are declared in this class. Each Excel branch writes a fixed header block in rows
''' 2 to 7. It then walks an outer reader over one query, opens a separate connection for each
''' nested lookup, and moves the row cursor GFila down the sheet as it writes. Two report types open
''' FrmConsultaBatch instead. Load retitles the form for those two types, consulta_batch and
''' ComboBox1_SelectedIndexChanged fill the presentation combo and its description, and FormClosing
''' resets Reporte and the controls while Codigopresentacion, Producto, lote and Fecha keep their
''' values.
''' </summary>
Public Class ReporteLlenadoMezcladoras
    ''' <summary>
    ''' Fills ComboBox1 with each presentation code of the production folio once. Items are
    ''' appended, and only FormClosing clears the list.
    ''' </summary>
    Public Sub consulta_batch()
        ' A new connection is opened on each call. folio is concatenated into the query text
        ' without quotes, so it must hold a numeric production id for the WHERE clause to parse.
        Dim conect As New SqlConnection
        conect.ConnectionString = conection
        conect.Open()
        Dim tabla As New SqlCommand("SELECT distinct(Codigo_Presentacion) FROM Detalle_PresentacionesProduccion where Id_Produccion = " & folio & "" & "", conect)
        ' DISTINCT removes duplicates within one call only. Calling the method twice without
        ' FormClosing in between appends the same codes a second time, because items are added to
        ' whatever the list already holds.
        Dim reader As SqlDataReader = tabla.ExecuteReader
        Do While reader.Read
            ' reader(0) is the only selected column. The raw Object is added, so ComboBox1.Text
            ' shows its string form, and that text is what SelectedIndexChanged sends as the
            ' lookup code.
            ComboBox1.Items.Add(reader(0))
        Loop
        ' Closing the connection also ends the reader that is still open on it.
        conect.Close()
    End Sub

    ''' <summary>
    ''' Opens the production lookup form modally. This handler does nothing with that form's result
    ''' itself.
    ''' </summary>
    Private Sub BtnConsMaterial_Click(sender As Object, e As EventArgs) Handles BtnConsMaterial.Click
        ' This is the VB default instance, so the same form object is reused on every click. A
        ' form shown with ShowDialog is hidden, not disposed, when it closes, so its controls keep
        ' their state between openings.
        FrmConsultaProduccionDiaria.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds the report named by Reporte. Each Excel branch starts its own Excel instance, writes
    ''' rows top-down with GFila as the next row to write, and leaves Excel open. Errors from SQL or
    ''' Excel leave the handler as exceptions. Only PRODUCCIONPORDIA closes its connections in a
    ''' Finally before the exception goes on.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Declared without instances, because each branch creates its own. conect2 stays Nothing
        ' until a branch assigns it, and the Finally of PRODUCCIONPORDIA tests for that before
        ' closing it.
        Dim conect, conect2, conect3, conect4 As SqlConnection
        Dim consulta, consulta2, consulta3, consulta4 As SqlCommand
        Dim reader, reader2, reader3, reader4 As SqlDataReader

        ' TxtLote is disabled, so only code fills it. The check tests only the text box, while the
        ' queries use folio and Fecha.
        If TxtLote.Text <> "" Then
            ' Row 9 is the first free row below the header block in rows 2 to 7.
            Dim GFila As Integer = 9
            Dim GColumna As Integer = 1
            ' LoteTotal, TotalGeneral and TotalFilaAcumulado hold the per-block sums of
            ' PRODUCCIONPORDIA. Medida, LoteAcumulado and MedidaAcumulado hold the per-ingredient
            ' sums of INGREDIENTESPORDIA.
            Dim LoteTotal As Decimal = 0
            Dim LoteAcumulado As Decimal = 0
            Dim MedidaAcumulado As Decimal = 0
            Dim GGTotal As Decimal = 0
            Dim Medida As Decimal = 0
            Dim Nombre_Formula As String = ""
            Dim GColumnaAcumulada As Integer = 0
            Dim TotalGeneral As Decimal = 0
            Dim TotalAcumulado As Decimal = 0
            Dim FilaTot As Integer = 0
            Dim ColumnaTot As Integer = 0
            Dim GFilaTot As Integer = 0
            Dim GFilaTotAcumulado As Integer = 0
            Dim TotalFilaAcumulado As Decimal = 0
            Dim TotalFila As Decimal = 0
            Dim Bultos_Piezas As Integer = 0
            Dim Presentacion_Mezcladora As String = ""
            ' Presentacion is assigned only inside the catalog loop of PRODUCTOENVASADO. With no
            ' matching row it keeps the value of the previous record, or stays as initialised for
            ' the first record.
            Dim Presentacion As String = ""
            ' Takes column 1 of each Lotificacion row in PRODUCTOENVASADO, and that value filters
            ' the Detalle_Lotificacion query there.
            Dim Id_Prduccion As Integer = 0
            Dim Id_Formula As Integer = 0
            Dim iniciador As Integer = 1
            ' Reporte selects the branch. A value matching none of them makes the click do
            ' nothing.
            If Reporte = "INGREDIENTESPORDIA" Then
                ' Producto is not declared in this method. Clearing it here as well as per block
                ' means a value left from an earlier click cannot match the first ingredient row.
                Producto = ""
                ' Creating the Application starts a separate Excel instance on every click of this
                ' branch. libro and hoja are COM objects that belong to that instance.
                Dim excel As New Microsoft.Office.Interop.Excel.Application
                Dim libro As Workbook
                Dim hoja As Worksheet

                ' Excel is made visible before filling, so the user sees the rows appear. The
                ' workbook is left open for the user to save.
                excel.Visible = True
                libro = excel.Workbooks.Add
                ' Worksheets.Add inserts before the active sheet, so REPORTE sits alongside the
                ' workbook's default sheets.
                hoja = libro.Worksheets.Add
                ' The rename succeeds because a fresh workbook has no sheet with this name. Excel
                ' rejects a duplicate sheet name with an error.
                hoja.Name = "REPORTE"

                'CABECERA DEL REPORTE
                hoja.Range("B2:C7").Merge() : hoja.Range("D2:M3").Merge() : hoja.Range("D2:M3").Interior.ColorIndex = 14 : hoja.Range("D2:M3").Font.ColorIndex = 2 : hoja.Range("D4:J5").Merge() : hoja.Range("K4:M5").Merge() : hoja.Range("D6:E6").Merge()
                ' The header is a fixed grid over columns B to M. B2:C7 is one merged box, D2:M3
                ' holds the title, D4:J5 the report name and K4:M5 the address. Rows 6 and 7 hold
                ' five label and value pairs, each merged over two columns.
                hoja.Range("F6:G6").Merge() : hoja.Range("H6:I6").Merge() : hoja.Range("J6:K6").Merge() : hoja.Range("L6:M6").Merge() : hoja.Range("D7:E7").Merge() : hoja.Range("F7:G7").Merge() : hoja.Range("H7:I7").Merge()
                hoja.Range("J7:K7").Merge() : hoja.Range("L7:M7").Merge()
                'Datos del reporte
                hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                ' Wrapping lets the long labels and the address break inside their merged cells
                ' instead of spilling into neighbouring cells. It covers the whole B2:M7 box,
                ' including the merged box at B2:C7.
                hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).WrapText = True
                ' Arial covers D2:M7, which includes the address range K4:M5. The Arial Narrow
                ' assignment for the address has to come after this line, or this line would
                ' overwrite it.
                hoja.Range("D2:M7").Font.Name = "Arial"
                hoja.Range("D2:M3").Value = "ALIMENTOS EJEMPLO SA DE CV"
                hoja.Range("D2:M3").Font.Bold = True
                hoja.Range("D2:M3").Font.Italic = True
                hoja.Range("D2:M3").Font.Size = 20
                ' The alignment is set through .Cells of the merged range, so the text is centred
                ' across the whole merged area.
                hoja.Range("D2:M3").Cells.HorizontalAlignment = Constants.xlCenter
                '----------------
                hoja.Range("D4:J5").Value = "BIT 65-A 'Reporte de Ingredientes Utilizados por Dia'"
                hoja.Range("D4:J5").Font.Size = 16
                hoja.Range("D4:J5").Cells.HorizontalAlignment = Constants.xlCenter
                '-----------------
                hoja.Range("K4:M5").Font.Name = "Arial Narrow"
                hoja.Range("K4:M5").Value = "Av. Ejemplo No.100 Col. Centro C.P. 00000 Ciudad Ejemplo, Mex."
                hoja.Range("K4:M5").Font.Size = 12
                hoja.Range("K4:M5").Cells.HorizontalAlignment = Constants.xlCenter
                '-----------------
                hoja.Range("D6:E6").Value = "Fecha de Emision:"
                ' Row 6 holds only labels. Each value sits in the two-column merged cell directly
                ' below it in row 7.
                hoja.Range("D6:E6").Font.Size = 12
                hoja.Range("D6:E6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("F6:G6").Value = "Ultima Emision:"
                hoja.Range("F6:G6").Font.Size = 12
                hoja.Range("F6:G6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("H6:I6").Value = "Núm. de Revisión:"
                hoja.Range("H6:I6").Font.Size = 12
                hoja.Range("H6:I6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("J6:K6").Value = "PRODUCTO"
                hoja.Range("J6:K6").Font.Size = 12
                hoja.Range("J6:K6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("L6:M6").Value = "Pagina:"
                hoja.Range("L6:M6").Font.Size = 12
                hoja.Range("L6:M6").Cells.HorizontalAlignment = Constants.xlCenter
                '--------------------------------------------------------------------------------------------------
                hoja.Range("D7:E7").Value = "19 NOV 2019"
                ' The row 7 values are fixed text written on every run and are not read from the
                ' database, so they are the same for any folio or date.
                hoja.Range("D7:E7").Font.Size = 12
                hoja.Range("D7:E7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("F7:G7").Value = "NA"
                hoja.Range("F7:G7").Font.Size = 12
                hoja.Range("F7:G7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("H7:I7").Value = "00"
                hoja.Range("H7:I7").Font.Size = 12
                hoja.Range("H7:I7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("J7:K7").Value = "Guacamole"
                hoja.Range("J7:K7").Font.Size = 12
                hoja.Range("J7:K7").Cells.HorizontalAlignment = Constants.xlCenter
                ' The page count is fixed text and does not follow how many rows the report
                ' writes.
                hoja.Range("L7:M7").Value = "1 de 1"
                hoja.Range("L7:M7").Font.Size = 12
                hoja.Range("L7:M7").Cells.HorizontalAlignment = Constants.xlCenter
                ' msoFalse and msoCTrue embed a copy of the picture in the workbook instead of
                ' linking the file. Position and size are in points: left 70, top 25, width 100,
                ' height 80.
                hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 70, 25, 100, 80)
                'Obtener datos
                '----------------------------------------------------------------------------------
                'Ingredientes usados en el día
                conect = New SqlClient.SqlConnection
                ' conect stays open for the whole outer loop, because reader pulls the
                ' Lotificacion rows from it one at a time. It is closed only after the last row.
                conect.ConnectionString = conection
                conect.Open()
                ' The date enters the SQL text through Format with yyyy/MM/dd. In a .NET custom
                ' pattern the / is the current culture's date separator, so the literal uses
                ' whatever separator the machine's culture defines.
                consulta = New SqlClient.SqlCommand("SELECT * FROM Lotificacion WHERE Id_Batch = " & folio & " and Fecha_Lotificacion = '" & Format(Fecha, "yyyy/MM/dd") & "'", conect)
                reader = consulta.ExecuteReader
                ' Each Lotificacion row becomes one block. Example starting at row 9 with two
                ' ingredients: row 9 holds date, formula and folio, row 10 the column titles, and
                ' rows 11 and 12 the ingredients. After the gap of three rows, the next block
                ' starts at row 15.
                Do While reader.Read()
                    'Reiniciar valores 
                    Medida = 0
                    ' Medida and MedidaAcumulado are also reset whenever a new ingredient row
                    ' opens. Resetting them here as well keeps a block's totals from depending on
                    ' the previous block.
                    MedidaAcumulado = 0
                    TotalAcumulado = 0
                    ' Clearing Producto makes the first ingredient of every formula block start
                    ' its own row, even when it repeats the last ingredient of the previous block.
                    Producto = ""
                    '1era columna----------------------------------------------
                    hoja.Cells(GFila, 1) = "Fecha:"
                    hoja.Cells(GFila, 1).Interior.ColorIndex = 15
                    hoja.Range(hoja.Cells(GFila, 2), hoja.Cells(GFila, 4)).Merge()
                    '2da columna-----------------------------------------------
                    hoja.Cells(GFila, 5) = "Formula"
                    hoja.Cells(GFila, 5).interior.ColorIndex = 15
                    hoja.Range(hoja.Cells(GFila, 6), hoja.Cells(GFila, 9)).Merge()
                    '3ra columna-----------------------------------------------
                    hoja.Cells(GFila, 10) = "Folio Proceso"
                    hoja.Cells(GFila, 10).Interior.ColorIndex = 15
                    hoja.Range(hoja.Cells(GFila, 10), hoja.Cells(GFila, 11)).Merge()
                    '4ta columna-----------------------------------------------
                    hoja.Range(hoja.Cells(GFila, 12), hoja.Cells(GFila, 13)).Merge()
                    'Datos
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    ' Border and wrap cover A to M of the block's title row, including the cells
                    ' between the merged ranges.
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).WrapText = True
                    'Obtener cada dato-----------------------------------------
                    'Fecha
                    hoja.Cells(GFila, 2) = Fecha
                    'Folio producción
                    hoja.Cells(GFila, 12) = folio
                    'Obtener la formula a partir de la producción 
                    Id_Formula = reader(2)
                    ' Each nested query opens its own connection because the outer reader keeps
                    ' conect busy. A SqlConnection serves one open reader at a time unless MARS is
                    ' enabled. The same applies to the inner connections in the other branches.
                    conect2 = New SqlClient.SqlConnection
                    conect2.ConnectionString = conection
                    conect2.Open()
                    ' Only the second column of Catalogo_Formulas is read, and it is read by
                    ' position. The name therefore comes from whichever column is second in that
                    ' table.
                    consulta2 = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Formulas WHERE Id_Formula = " & Id_Formula & "", conect2)
                    reader2 = consulta2.ExecuteReader
                    ' If several catalog rows match, the last one wins. If none match,
                    ' Nombre_Formula keeps the name from the previous block, because it is not
                    ' reset per block.
                    Do While reader2.Read()
                        ' ToString turns a NULL name into an empty string instead of raising an
                        ' error.
                        Nombre_Formula = reader2(1).ToString
                    Loop
                    conect2.Close()
                    'Formula 
                    hoja.Cells(GFila, 6) = Nombre_Formula
                    '-------------------------------------------------------------
                    GFila = GFila + 1
                    'Asignar los encabezados
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).Interior.ColorIndex = 15
                    ' Title row of the ingredient table: ingredient in A:D, first lot in E:F with
                    ' its quantity in G:H, second lot in I:J with its quantity in K:L, and Total
                    ' in M.
                    hoja.Cells(GFila, 1) = "Ingrediente / Material"
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 4)).Merge()
                    hoja.Cells(GFila, 5) = "Lote"
                    hoja.Range(hoja.Cells(GFila, 5), hoja.Cells(GFila, 6)).Merge()
                    hoja.Cells(GFila, 7) = "Cantidad"
                    hoja.Range(hoja.Cells(GFila, 7), hoja.Cells(GFila, 8)).Merge()
                    hoja.Cells(GFila, 9) = "Lote"
                    hoja.Range(hoja.Cells(GFila, 9), hoja.Cells(GFila, 10)).Merge()
                    hoja.Cells(GFila, 11) = "Cantidad"
                    hoja.Range(hoja.Cells(GFila, 11), hoja.Cells(GFila, 12)).Merge()
                    hoja.Cells(GFila, 13) = "Total"
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).WrapText = True
                    ' Centring applies only to this title row. The ingredient rows written below
                    ' keep Excel's default alignment.
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).HorizontalAlignment = Constants.xlCenter
                    'Obtener los ingredientes de la formula
                    conect4 = New SqlClient.SqlConnection
                    ' conect4 opens after conect2 has closed, so while ingredients are read each
                    ' block holds two open connections, conect and conect4.
                    conect4.ConnectionString = conection
                    conect4.Open()
                    ' The same folio serves as Id_Batch in the outer query and as Id_Lotificacion
                    ' here.
                    consulta4 = New SqlClient.SqlCommand("SELECT * FROM Detalle_LotificacionProductos WHERE Id_Lotificacion  = " & folio & " and Id_Formula = " & Id_Formula & " order by Id_Producto", conect4)
                    ' The reader columns are used by position: 3 is the lot, 4 the quantity, and 6
                    ' the value shown in the ingredient column and compared with Producto.
                    reader4 = consulta4.ExecuteReader
                    ' When this formula has no detail rows, the block keeps only its two title
                    ' rows, and the three-row gap follows directly.
                    Do While reader4.Read()
                        ' Rows arrive ordered by Id_Producto, so all rows of one ingredient come
                        ' together. Consecutive rows with the same column 6 value fold into one
                        ' sheet row, and a change of value opens the next row. Example: the rows
                        ' (A, L1, 10), (A, L1, 5), (A, L2, 3) give Cantidad 15 under L1, then L2
                        ' with 3 in the second lot pair, and a Total of 18.
                        If Producto = reader4(6) Then
                            ' lote holds the first lot seen for the current ingredient. Rows with
                            ' that lot add to the first pair's quantity. Any other lot is shown in
                            ' columns 9 and 11 with the sum of its rows' quantities. Column 13 always
                            ' carries the sum of every row.
                            If lote = reader4(3) Then
                                Medida = Medida + reader4(4)
                                LoteAcumulado = LoteAcumulado + reader4(4)
                                ' Column 7 is overwritten with the running sum of the first lot,
                                ' which replaces the quantity written when the row opened.
                                hoja.Cells(GFila, 7) = LoteAcumulado
                            Else
                                ' Every row whose lot differs from the first adds to one shared
                                ' sum, and column 9 shows the latest such lot. Example: rows L1
                                ' 10, L2 4, L3 6 give L1 with 10 in the first pair, L3 with 10 in
                                ' the second pair, and 20 in Total.
                                Medida = Medida + reader4(4)
                                MedidaAcumulado = MedidaAcumulado + reader4(4)
                                hoja.Cells(GFila, 9) = reader4(3)
                                hoja.Cells(GFila, 11) = MedidaAcumulado
                            End If
                            ' Total is rewritten on every folded row, so after the ingredient's
                            ' last row it holds the sum of all its quantities.
                            hoja.Cells(GFila, 13) = Medida
                        Else
                            ' A different ingredient value opens the next sheet row. The first
                            ' ingredient of each block always lands here, because Producto was
                            ' cleared for the block.
                            GFila = GFila + 1
                            ' Column 1 shows the raw column 6 value, which is the same value later
                            ' compared to detect the next ingredient.
                            hoja.Cells(GFila, 1) = reader4(6)
                            hoja.Cells(GFila, 5) = reader4(3)
                            hoja.Cells(GFila, 7) = reader4(4)
                            ' These merges repeat the title row layout, so each value sits in a
                            ' merged pair under its own title.
                            hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 4)).Merge()
                            hoja.Range(hoja.Cells(GFila, 5), hoja.Cells(GFila, 6)).Merge()
                            hoja.Range(hoja.Cells(GFila, 7), hoja.Cells(GFila, 8)).Merge()
                            hoja.Range(hoja.Cells(GFila, 9), hoja.Cells(GFila, 10)).Merge()
                            hoja.Range(hoja.Cells(GFila, 11), hoja.Cells(GFila, 12)).Merge()
                            ' Producto and lote are kept outside this method, so they survive
                            ' after the click. Producto is cleared per block, but lote changes
                            ' only here.
                            Producto = reader4(6)
                            lote = reader4(3)
                            ' Medida restarts from this row's quantity and becomes the running
                            ' total that later rows of the same ingredient add to.
                            Medida = reader4(4)
                            ' LoteAcumulado starts at this row's quantity. Later rows with the
                            ' same lot add to it and rewrite column 7.
                            LoteAcumulado = reader4(4)
                            ' MedidaAcumulado restarts at 0, so the second lot pair of this row
                            ' counts only this ingredient's other lots.
                            MedidaAcumulado = 0
                            hoja.Cells(GFila, 13) = Medida
                            ' The font colour is set once, when the row opens. Later writes to
                            ' this cell keep it, because the formatting belongs to the cell and
                            ' not to the value.
                            hoja.Cells(GFila, 13).Font.Color = Color.Red
                        End If

                    Loop
                    ' conect4 is closed once per block, before the outer reader moves to the next
                    ' Lotificacion row.
                    conect4.Close()
                    '--------------------------------------------------------------
                    GFila = GFila + 3
                Loop
                ' Closing conect ends the outer reader. Excel stays open with the finished sheet
                ' for the user.
                conect.Close()
            ElseIf Reporte = "MEZCLADORASPORDIA" Then
                ' The Excel setup and header repeat the INGREDIENTESPORDIA branch except for the
                ' report name in D4:J5. A change to the header has to be made in every branch that
                ' writes it.
                Dim excel As New Microsoft.Office.Interop.Excel.Application
                Dim libro As Workbook
                Dim hoja As Worksheet

                excel.Visible = True
                libro = excel.Workbooks.Add
                hoja = libro.Worksheets.Add
                hoja.Name = "REPORTE"

                'CABECERA DEL REPORTE
                hoja.Range("B2:C7").Merge() : hoja.Range("D2:M3").Merge() : hoja.Range("D2:M3").Interior.ColorIndex = 14 : hoja.Range("D2:M3").Font.ColorIndex = 2 : hoja.Range("D4:J5").Merge() : hoja.Range("K4:M5").Merge() : hoja.Range("D6:E6").Merge()
                hoja.Range("F6:G6").Merge() : hoja.Range("H6:I6").Merge() : hoja.Range("J6:K6").Merge() : hoja.Range("L6:M6").Merge() : hoja.Range("D7:E7").Merge() : hoja.Range("F7:G7").Merge() : hoja.Range("H7:I7").Merge()
                hoja.Range("J7:K7").Merge() : hoja.Range("L7:M7").Merge()
                'Datos del reporte
                hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).WrapText = True
                hoja.Range("D2:M7").Font.Name = "Arial"
                hoja.Range("D2:M3").Value = "ALIMENTOS EJEMPLO SA DE CV"
                hoja.Range("D2:M3").Font.Bold = True
                hoja.Range("D2:M3").Font.Italic = True
                hoja.Range("D2:M3").Font.Size = 20
                hoja.Range("D2:M3").Cells.HorizontalAlignment = Constants.xlCenter
                '----------------
                hoja.Range("D4:J5").Value = "BIT 65-A 'Reporte de Mezcladoras por Presentacion por dia'"
                hoja.Range("D4:J5").Font.Size = 16
                hoja.Range("D4:J5").Cells.HorizontalAlignment = Constants.xlCenter
                '-----------------
                hoja.Range("K4:M5").Font.Name = "Arial Narrow"
                hoja.Range("K4:M5").Value = "Av. Ejemplo No.100 Col. Centro C.P. 00000 Ciudad Ejemplo, Mex."
                hoja.Range("K4:M5").Font.Size = 12
                hoja.Range("K4:M5").Cells.HorizontalAlignment = Constants.xlCenter
                '-----------------
                hoja.Range("D6:E6").Value = "Fecha de Emision:"
                hoja.Range("D6:E6").Font.Size = 12
                hoja.Range("D6:E6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("F6:G6").Value = "Ultima Emision:"
                hoja.Range("F6:G6").Font.Size = 12
                hoja.Range("F6:G6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("H6:I6").Value = "Núm. de Revisión:"
                hoja.Range("H6:I6").Font.Size = 12
                hoja.Range("H6:I6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("J6:K6").Value = "PRODUCTO"
                hoja.Range("J6:K6").Font.Size = 12
                hoja.Range("J6:K6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("L6:M6").Value = "Pagina:"
                hoja.Range("L6:M6").Font.Size = 12
                hoja.Range("L6:M6").Cells.HorizontalAlignment = Constants.xlCenter
                '--------------------------------------------------------------------------------------------------
                hoja.Range("D7:E7").Value = "19 NOV 2019"
                hoja.Range("D7:E7").Font.Size = 12
                hoja.Range("D7:E7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("F7:G7").Value = "NA"
                hoja.Range("F7:G7").Font.Size = 12
                hoja.Range("F7:G7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("H7:I7").Value = "00"
                hoja.Range("H7:I7").Font.Size = 12
                hoja.Range("H7:I7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("J7:K7").Value = "Guacamole"
                hoja.Range("J7:K7").Font.Size = 12
                hoja.Range("J7:K7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("L7:M7").Value = "1 de 1"
                hoja.Range("L7:M7").Font.Size = 12
                hoja.Range("L7:M7").Cells.HorizontalAlignment = Constants.xlCenter
                ' AddPicture reads the image from a fixed local path. If the file cannot be read,
                ' Excel raises an error and the click ends with only the header written, because
                ' the data queries come after this call.
                hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 70, 25, 100, 80)
                'Obtener datos
                '----------------------------------------------------------------------------------
                conect = New SqlClient.SqlConnection
                conect.ConnectionString = conection
                conect.Open()
                ' This is the same outer query as the ingredient report: one block per
                ' Lotificacion row of this folio and date.
                consulta = New SqlClient.SqlCommand("SELECT * FROM Lotificacion WHERE Id_Batch = " & folio & " and Fecha_Lotificacion = '" & Format(Fecha, "yyyy/MM/dd") & "'", conect)
                reader = consulta.ExecuteReader
                ' Example starting at row 9 with two presentations, the first with two mixers and
                ' the second with one. Row 9 is the block title, rows 10 to 13 are the first
                ' presentation (code row, mixer title row, two mixers), and rows 14 to 16 are the
                ' second. The next block starts at row 19.
                Do While reader.Read()
                    'Reiniciar valores 
                    LoteAcumulado = 0
                    MedidaAcumulado = 0
                    TotalAcumulado = 0
                    '1era columna----------------------------------------------
                    hoja.Cells(GFila, 1) = "Fecha:"
                    hoja.Cells(GFila, 1).Interior.ColorIndex = 15
                    hoja.Range(hoja.Cells(GFila, 2), hoja.Cells(GFila, 4)).Merge()
                    '2da columna-----------------------------------------------
                    hoja.Cells(GFila, 5) = "Formula"
                    hoja.Cells(GFila, 5).interior.ColorIndex = 15
                    hoja.Range(hoja.Cells(GFila, 6), hoja.Cells(GFila, 9)).Merge()
                    '3ra columna-----------------------------------------------
                    hoja.Cells(GFila, 10) = "Folio Proceso"
                    hoja.Cells(GFila, 10).Interior.ColorIndex = 15
                    hoja.Range(hoja.Cells(GFila, 10), hoja.Cells(GFila, 11)).Merge()
                    '4ta columna-----------------------------------------------
                    hoja.Range(hoja.Cells(GFila, 12), hoja.Cells(GFila, 13)).Merge()
                    'Datos
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).WrapText = True
                    'Obtener cada dato-----------------------------------------
                    'Fecha
                    hoja.Cells(GFila, 2) = Fecha
                    'Folio producción
                    hoja.Cells(GFila, 12) = folio
                    'Obtener la formula a partir de la producción 
                    Id_Formula = reader(2)
                    ' Formula name lookup as in the ingredient report: the last catalog row wins,
                    ' and a missing row leaves the previous block's name.
                    conect2 = New SqlClient.SqlConnection
                    conect2.ConnectionString = conection
                    conect2.Open()
                    consulta2 = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Formulas WHERE Id_Formula = " & Id_Formula & "", conect2)
                    reader2 = consulta2.ExecuteReader
                    Do While reader2.Read()
                        Nombre_Formula = reader2(1).ToString
                    Loop
                    conect2.Close()
                    'Formula 
                    hoja.Cells(GFila, 6) = Nombre_Formula
                    '-------------------------------------------------------------
                    GFila = GFila + 1

                    'Obtener las presentaciones
                    conect2 = New SqlClient.SqlConnection
                    ' conect2 is reused for a second query after it was closed. The presentation
                    ' reader stays open on it while conect3 serves the mixer query for each
                    ' presentation.
                    conect2.ConnectionString = conection
                    conect2.Open()
                    ' Filtered by folio and the block's formula. Each row is one presentation,
                    ' with the code in column 2 and the name in column 3.
                    consulta2 = New SqlClient.SqlCommand("SELECT * FROM Detalle_Lotificacion WHERE Id_Lotificacion = " & folio & " and Id_Formula = " & Id_Formula & "", conect2)
                    reader2 = consulta2.ExecuteReader
                    ' Each presentation gets a code and name row, a mixer header row, and one row
                    ' per mixer.
                    Do While reader2.Read()
                        'Asignar los encabezados
                        hoja.Cells(GFila, 1).interior.ColorIndex = 15
                        ' Presentation row: label in A:B, code value in C:E, name label in F:H and
                        ' name value in I:M.
                        hoja.Cells(GFila, 1) = "Codigo Presentacion"
                        hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 2)).Merge()
                        hoja.Range(hoja.Cells(GFila, 3), hoja.Cells(GFila, 5)).Merge()

                        hoja.Cells(GFila, 6).interior.ColorIndex = 15
                        hoja.Cells(GFila, 6) = "Nombre Presentacion"
                        hoja.Range(hoja.Cells(GFila, 6), hoja.Cells(GFila, 8)).Merge()
                        hoja.Range(hoja.Cells(GFila, 9), hoja.Cells(GFila, 13)).Merge()

                        hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                        ' Wrap and centring are applied to the whole row after the merges, so they
                        ' reach every merged area of the row.
                        hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).WrapText = True
                        hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).HorizontalAlignment = Constants.xlCenter
                        'datos 

                        'codigo
                        hoja.Cells(GFila, 3) = reader2(2)
                        ' Codigopresentacion is not local. It keeps the last code after this
                        ' report ends, and the PRODUCTOENVASADO branch filters by whatever value
                        ' it holds.
                        Codigopresentacion = reader2(2)
                        'Nombre de la presentacion
                        hoja.Cells(GFila, 9) = reader2(3)
                        ' The cursor moves past the presentation row before the mixer title row is
                        ' written.
                        GFila = GFila + 1
                        '--------------------------
                        hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).Interior.ColorIndex = 15
                        ' Mixer title row: number in A:C, Libras in F:H and Piezas in I:K. D:E and
                        ' L:M are merged without a title.
                        hoja.Cells(GFila, 1) = "No. Mezcladora"
                        hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 3)).Merge()
                        hoja.Range(hoja.Cells(GFila, 4), hoja.Cells(GFila, 5)).Merge()
                        hoja.Cells(GFila, 6) = "Libras"
                        hoja.Range(hoja.Cells(GFila, 6), hoja.Cells(GFila, 8)).Merge()
                        hoja.Cells(GFila, 9) = "Piezas"
                        hoja.Range(hoja.Cells(GFila, 9), hoja.Cells(GFila, 11)).Merge()
                        hoja.Range(hoja.Cells(GFila, 12), hoja.Cells(GFila, 13)).Merge()
                        hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                        hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).WrapText = True
                        hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).HorizontalAlignment = Constants.xlCenter
                        GFila = GFila + 1
                        'Detalle de las mezcladoras de la presentacion
                        conect3 = New SqlClient.SqlConnection
                        conect3.ConnectionString = conection
                        conect3.Open()
                        ' The presentation code is passed as a parameter, while folio stays in the
                        ' query text. The parameter takes the code just read from the current
                        ' presentation row.
                        consulta3 = New SqlClient.SqlCommand("SELECT * FROM Detalle_LotificacionMezcladoras where Id_Lotificacion = " & folio & " and codigo_Presentacion = @codigo", conect3)
                        ' If() sends an empty string when Codigopresentacion is Nothing.
                        ' AddWithValue with Nothing would leave the parameter unsupplied, and the
                        ' command would fail.
                        consulta3.Parameters.AddWithValue("@codigo", If(Codigopresentacion, ""))
                        ' A presentation with no mixer rows ends after its two title rows, and the
                        ' next presentation starts right below them.
                        reader3 = consulta3.ExecuteReader
                        Do While reader3.Read
                            ' Column 3 is written through ToString, so a NULL shows as an empty
                            ' cell. Columns 4 and 5 are written as returned under Libras and
                            ' Piezas.
                            hoja.Cells(GFila, 1) = reader3(3).ToString
                            hoja.Cells(GFila, 6) = reader3(4)
                            hoja.Cells(GFila, 9) = reader3(5)
                            hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 3)).Merge()
                            hoja.Range(hoja.Cells(GFila, 4), hoja.Cells(GFila, 5)).Merge()
                            hoja.Range(hoja.Cells(GFila, 6), hoja.Cells(GFila, 8)).Merge()
                            hoja.Range(hoja.Cells(GFila, 9), hoja.Cells(GFila, 11)).Merge()
                            hoja.Range(hoja.Cells(GFila, 12), hoja.Cells(GFila, 13)).Merge()
                            GFila = GFila + 1
                        Loop
                        ' conect3 is closed for each presentation, before reader2 moves to the
                        ' next one.
                        conect3.Close()
                    Loop
                    conect2.Close()
                    '--------------------------------------------------------------
                    GFila = GFila + 2
                Loop
                conect.Close()
            ElseIf Reporte = "PRODUCCIONPORDIA" Then
                ' The Excel setup and header repeat the other branches, with this report's own
                ' name in D4:J5.
                Dim excel As New Microsoft.Office.Interop.Excel.Application
                Dim libro As Workbook
                Dim hoja As Worksheet

                excel.Visible = True
                libro = excel.Workbooks.Add
                hoja = libro.Worksheets.Add
                hoja.Name = "REPORTE"

                'CABECERA DEL REPORTE
                hoja.Range("B2:C7").Merge() : hoja.Range("D2:M3").Merge() : hoja.Range("D2:M3").Interior.ColorIndex = 14 : hoja.Range("D2:M3").Font.ColorIndex = 2 : hoja.Range("D4:J5").Merge() : hoja.Range("K4:M5").Merge() : hoja.Range("D6:E6").Merge()
                hoja.Range("F6:G6").Merge() : hoja.Range("H6:I6").Merge() : hoja.Range("J6:K6").Merge() : hoja.Range("L6:M6").Merge() : hoja.Range("D7:E7").Merge() : hoja.Range("F7:G7").Merge() : hoja.Range("H7:I7").Merge()
                hoja.Range("J7:K7").Merge() : hoja.Range("L7:M7").Merge()
                'Datos del reporte
                hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).WrapText = True
                hoja.Range("D2:M7").Font.Name = "Arial"
                hoja.Range("D2:M3").Value = "ALIMENTOS EJEMPLO SA DE CV"
                hoja.Range("D2:M3").Font.Bold = True
                hoja.Range("D2:M3").Font.Italic = True
                hoja.Range("D2:M3").Font.Size = 20
                hoja.Range("D2:M3").Cells.HorizontalAlignment = Constants.xlCenter
                '----------------
                hoja.Range("D4:J5").Value = "BIT 65-A 'Reporte de Produccion por Dia'"
                hoja.Range("D4:J5").Font.Size = 16
                hoja.Range("D4:J5").Cells.HorizontalAlignment = Constants.xlCenter
                '-----------------
                hoja.Range("K4:M5").Font.Name = "Arial Narrow"
                hoja.Range("K4:M5").Value = "Av. Ejemplo No.100 Col. Centro C.P. 00000 Ciudad Ejemplo, Mex."
                hoja.Range("K4:M5").Font.Size = 12
                hoja.Range("K4:M5").Cells.HorizontalAlignment = Constants.xlCenter
                '-----------------
                hoja.Range("D6:E6").Value = "Fecha de Emision:"
                hoja.Range("D6:E6").Font.Size = 12
                hoja.Range("D6:E6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("F6:G6").Value = "Ultima Emision:"
                hoja.Range("F6:G6").Font.Size = 12
                hoja.Range("F6:G6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("H6:I6").Value = "Núm. de Revisión:"
                hoja.Range("H6:I6").Font.Size = 12
                hoja.Range("H6:I6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("J6:K6").Value = "PRODUCTO"
                hoja.Range("J6:K6").Font.Size = 12
                hoja.Range("J6:K6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("L6:M6").Value = "Pagina:"
                hoja.Range("L6:M6").Font.Size = 12
                hoja.Range("L6:M6").Cells.HorizontalAlignment = Constants.xlCenter
                '--------------------------------------------------------------------------------------------------
                hoja.Range("D7:E7").Value = "19 NOV 2019"
                hoja.Range("D7:E7").Font.Size = 12
                hoja.Range("D7:E7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("F7:G7").Value = "NA"
                hoja.Range("F7:G7").Font.Size = 12
                hoja.Range("F7:G7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("H7:I7").Value = "00"
                hoja.Range("H7:I7").Font.Size = 12
                hoja.Range("H7:I7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("J7:K7").Value = "Guacamole"
                hoja.Range("J7:K7").Font.Size = 12
                hoja.Range("J7:K7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("L7:M7").Value = "1 de 1"
                hoja.Range("L7:M7").Font.Size = 12
                hoja.Range("L7:M7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 70, 25, 100, 80)
                'Obtener datos
                '----------------------------------------------------------------------------------
                conect = New SqlClient.SqlConnection
                conect.ConnectionString = conection
                conect.Open()
                ' The Try covers only the data part. Its Finally closes conect and, if it was
                ' opened, conect2, so a failing query does not leave them open when the exception
                ' leaves the handler.
                Try
                ' The outer query reads Detalle_PresentacionesProduccion, not Lotificacion, and
                ' makes one block per row. Column 2 of each row is taken as the formula id.
                consulta = New SqlClient.SqlCommand("SELECT * FROM Detalle_PresentacionesProduccion WHERE Id_Produccion = " & folio & "", conect)
                reader = consulta.ExecuteReader
                ' Example starting at row 9 with two presentations: row 9 is the block title, row
                ' 10 the column titles, rows 11 and 12 the presentations and row 13 the totals.
                ' The next block starts at row 16.
                Do While reader.Read()
                    'Reiniciar valores 
                    LoteTotal = 0
                    ' The three sums restart per block, so each Totales row covers only that
                    ' block's presentations.
                    TotalFilaAcumulado = 0
                    TotalGeneral = 0
                    '1era columna----------------------------------------------
                    hoja.Cells(GFila, 1) = "Fecha:"
                    hoja.Cells(GFila, 1).Interior.ColorIndex = 15
                    hoja.Range(hoja.Cells(GFila, 2), hoja.Cells(GFila, 4)).Merge()
                    '2da columna-----------------------------------------------
                    hoja.Cells(GFila, 5) = "Formula"
                    hoja.Cells(GFila, 5).interior.ColorIndex = 15
                    hoja.Range(hoja.Cells(GFila, 6), hoja.Cells(GFila, 9)).Merge()
                    '3ra columna-----------------------------------------------
                    hoja.Cells(GFila, 10) = "Folio Proceso"
                    hoja.Cells(GFila, 10).Interior.ColorIndex = 15
                    hoja.Range(hoja.Cells(GFila, 10), hoja.Cells(GFila, 11)).Merge()
                    '4ta columna-----------------------------------------------
                    hoja.Range(hoja.Cells(GFila, 12), hoja.Cells(GFila, 13)).Merge()
                    'Datos
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).WrapText = True
                    'Obtener cada dato-----------------------------------------
                    'Fecha
                    hoja.Cells(GFila, 2) = Fecha
                    'Folio producción
                    hoja.Cells(GFila, 12) = folio
                    'Obtener la formula a partir de la producción 
                    Id_Formula = reader(2)
                    conect2 = New SqlClient.SqlConnection
                    conect2.ConnectionString = conection
                    conect2.Open()
                    consulta2 = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Formulas WHERE Id_Formula = " & Id_Formula & "", conect2)
                    reader2 = consulta2.ExecuteReader
                    Do While reader2.Read()
                        Nombre_Formula = reader2(1).ToString
                    Loop
                    conect2.Close()
                    'Formula 
                    hoja.Cells(GFila, 6) = Nombre_Formula
                    GFila = GFila + 1
                    'Asignar los encabezados
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).Interior.ColorIndex = 15
                    ' Column titles: code in A:B, name in C:G, Libras in H:I, Piezas in J:K and
                    ' mixer count in L:M. The presentation rows below use the same merges.
                    hoja.Cells(GFila, 1) = "Codigo Presentacion"
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 2)).Merge()

                    hoja.Cells(GFila, 3) = "Nombre Presentacion"
                    hoja.Range(hoja.Cells(GFila, 3), hoja.Cells(GFila, 7)).Merge()

                    hoja.Cells(GFila, 8) = "Libras"
                    hoja.Range(hoja.Cells(GFila, 8), hoja.Cells(GFila, 9)).Merge()

                    hoja.Cells(GFila, 10) = "Piezas"
                    hoja.Range(hoja.Cells(GFila, 10), hoja.Cells(GFila, 11)).Merge()

                    hoja.Cells(GFila, 12) = "Cantidad Mezcladoras"
                    hoja.Range(hoja.Cells(GFila, 12), hoja.Cells(GFila, 13)).Merge()

                    ' Column A is widened to 20 characters on every block; repeating it has no
                    ' further effect.
                    hoja.Columns(1).ColumnWidth = 20
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).WrapText = True
                    hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).HorizontalAlignment = Constants.xlCenter

                    GFila = GFila + 1
                    'Obtener las presentaciones
                    conect2 = New SqlClient.SqlConnection
                    ' Presentations come from Detalle_Lotificacion for the folio and this block's
                    ' formula. If several blocks share a formula, each of them lists the same
                    ' presentations.
                    conect2.ConnectionString = conection
                    conect2.Open()
                    consulta2 = New SqlClient.SqlCommand("SELECT * FROM Detalle_Lotificacion WHERE Id_Lotificacion = " & folio & " and Id_Formula = " & Id_Formula & "", conect2)
                    reader2 = consulta2.ExecuteReader
                    Do While reader2.Read()

                        ' The merges come before the values, so each value is written into the
                        ' top-left cell of its merged range and shows across it.
                        hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 2)).Merge()
                        hoja.Range(hoja.Cells(GFila, 3), hoja.Cells(GFila, 7)).Merge()
                        hoja.Range(hoja.Cells(GFila, 8), hoja.Cells(GFila, 9)).Merge()
                        hoja.Range(hoja.Cells(GFila, 10), hoja.Cells(GFila, 11)).Merge()
                        hoja.Range(hoja.Cells(GFila, 12), hoja.Cells(GFila, 13)).Merge()

                        hoja.Cells(GFila, 1) = reader2(2)
                        ' Codigopresentacion is overwritten with each code and then used by the
                        ' count query below. After the loop it keeps the last code read.
                        Codigopresentacion = reader2(2)
                        hoja.Cells(GFila, 3) = reader2(3)
                        ' Column 4 goes under Libras and column 5 under Piezas. These are the same
                        ' values summed into the block totals.
                        hoja.Cells(GFila, 8) = reader2(4)
                        hoja.Cells(GFila, 10) = reader2(5)
                        ' LoteTotal sums the Libras column and TotalGeneral the Piezas column. A
                        ' NULL in either raises an exception, because DBNull does not convert to a
                        ' number. Example: presentations of 120 lb/40 pcs/3 mixers and 80 lb/20
                        ' pcs/2 mixers give totals of 200, 60 and 5.
                        LoteTotal = LoteTotal + reader2(4)
                        TotalGeneral = TotalGeneral + reader2(5)
                        'OBTENER LA CANTIDAD DE MEZCLADORAS
                        Dim conexion As SqlClient.SqlConnection
                        Dim cmd As SqlClient.SqlCommand
                        Dim result As Integer
                        ' The count needs its own connection, because reader2 is still open on
                        ' conect2 and a connection serves one open reader at a time.
                        conexion = New SqlClient.SqlConnection
                        conexion.ConnectionString = conection
                        conexion.Open()
                        ' The inner Try closes the count connection even when the query fails. The
                        ' exception then reaches the outer Finally.
                        Try
                        cmd = New SqlClient.SqlCommand("SELECT count(*) FROM Detalle_LotificacionMezcladoras where Id_Lotificacion = " & folio & " and codigo_Presentacion = @codigo", conexion)
                        cmd.Parameters.AddWithValue("@codigo", If(Codigopresentacion, ""))
                        ' COUNT(*) always returns one row, so ExecuteScalar never yields Nothing
                        ' here. The Object result converts implicitly to Integer.
                        result = cmd.ExecuteScalar()
                        ' The count goes under Cantidad Mezcladoras, and TotalFilaAcumulado adds
                        ' it to the block's mixer total.
                        hoja.Cells(GFila, 12) = result
                        TotalFilaAcumulado = result + TotalFilaAcumulado
                        Finally
                        conexion.Close()
                        End Try
                        ' Each presentation row gets its border after all its values are written.
                        ' The title rows already received theirs.
                        hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                        GFila = GFila + 1
                    Loop
                    conect2.Close()
                    '-------------------------------------------------------------
                    hoja.Cells(GFila, 6).Interior.ColorIndex = 15
                    ' Totales row: the label spans F:G, followed by the three sums under Libras,
                    ' Piezas and mixer count. With the example given above, these are 200, 60 and
                    ' 5.
                    hoja.Cells(GFila, 6) = "Totales:"
                    hoja.Range(hoja.Cells(GFila, 6), hoja.Cells(GFila, 7)).Merge()
                    hoja.Cells(GFila, 8) = LoteTotal
                    hoja.Range(hoja.Cells(GFila, 8), hoja.Cells(GFila, 9)).Merge()
                    hoja.Cells(GFila, 10) = TotalGeneral
                    hoja.Range(hoja.Cells(GFila, 10), hoja.Cells(GFila, 11)).Merge()
                    hoja.Cells(GFila, 12) = TotalFilaAcumulado
                    hoja.Range(hoja.Cells(GFila, 12), hoja.Cells(GFila, 13)).Merge()
                    hoja.Range(hoja.Cells(GFila, 6), hoja.Cells(GFila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    ' Only the three sums in H to M are coloured, and the label keeps the default
                    ' font colour.
                    hoja.Range(hoja.Cells(GFila, 8), hoja.Cells(GFila, 13)).Font.Color = Color.Red

                    '--------------------------------------------------------------
                    GFila = GFila + 3
                Loop
                Finally
                conect.Close()
                ' conect2 is Nothing if the outer query failed before its first block. Closing a
                ' SqlConnection that is already closed raises no error, so the repeated Close
                ' after a normal run has no effect.
                If conect2 IsNot Nothing Then conect2.Close()
                End Try
            ElseIf Reporte = "LLENADOMEZCLADORA" Then

                ' These report types open FrmConsultaBatch instead of building a sheet here.
                FrmConsultaBatch.ShowDialog()

            ElseIf Reporte = "PRODUCTOENVASADO" Then
                ' Same Excel setup as the other branches, but the header grid starts one column
                ' further left, at A to L. The picture is placed at left 20 with a width of 120
                ' points.
                Dim excel As New Microsoft.Office.Interop.Excel.Application
                Dim libro As Workbook
                Dim hoja As Worksheet

                excel.Visible = True
                libro = excel.Workbooks.Add
                hoja = libro.Worksheets.Add
                hoja.Name = "REPORTE"


                'CABECERA DEL REPORTE
                hoja.Range("A2:B7").Merge() : hoja.Range("C2:L3").Merge() : hoja.Range("C2:L3").Interior.ColorIndex = 14 : hoja.Range("C2:L3").Font.ColorIndex = 2 : hoja.Range("C4:I5").Merge() : hoja.Range("J4:L5").Merge() : hoja.Range("C6:D6").Merge()
                ' The merges follow the same pattern shifted left: A2:B7 box, C2:L3 title, C4:I5
                ' report name and J4:L5 address, with rows 6 and 7 paired from C to L.
                hoja.Range("E6:F6").Merge() : hoja.Range("G6:H6").Merge() : hoja.Range("I6:J6").Merge() : hoja.Range("K6:L6").Merge() : hoja.Range("C7:D7").Merge() : hoja.Range("E7:F7").Merge() : hoja.Range("G7:H7").Merge()
                hoja.Range("I7:J7").Merge() : hoja.Range("K7:L7").Merge()
                'Datos del reporte
                hoja.Range(hoja.Cells(2, 1), hoja.Cells(7, 12)).Borders.LineStyle = XlLineStyle.xlContinuous
                hoja.Range(hoja.Cells(2, 1), hoja.Cells(7, 12)).WrapText = True
                ' Arial covers C2:L7 here, again before the address range gets Arial Narrow.
                hoja.Range("C2:L7").Font.Name = "Arial"
                hoja.Range("C2:L3").Value = "ALIMENTOS EJEMPLO SA DE CV"
                hoja.Range("C2:L3").Font.Bold = True
                hoja.Range("C2:L3").Font.Italic = True
                hoja.Range("C2:L3").Font.Size = 20
                hoja.Range("C2:L3").Cells.HorizontalAlignment = Constants.xlCenter
                '----------------
                hoja.Range("C4:I5").Value = "BIT 76 'Registro Producto Envasado'"
                hoja.Range("C4:I5").Font.Size = 16
                hoja.Range("C4:I5").Cells.HorizontalAlignment = Constants.xlCenter
                '-----------------
                hoja.Range("J4:L5").Font.Name = "Arial Narrow"
                hoja.Range("J4:L5").Value = "Av. Ejemplo No.100 Col. Centro C.P. 00000 Ciudad Ejemplo, Mex."
                hoja.Range("J4:L5").Font.Size = 12
                hoja.Range("J4:L5").Cells.HorizontalAlignment = Constants.xlCenter
                '-----------------
                hoja.Range("C6:D6").Value = "Fecha de Emision:"
                hoja.Range("C6:D6").Font.Size = 12
                hoja.Range("C6:D6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("E6:F6").Value = "Ultima Emision:"
                hoja.Range("E6:F6").Font.Size = 12
                hoja.Range("E6:F6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("G6:H6").Value = "Núm. de Revisión:"
                hoja.Range("G6:H6").Font.Size = 12
                hoja.Range("G6:H6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("I6:J6").Value = "PRODUCTO"
                hoja.Range("I6:J6").Font.Size = 12
                hoja.Range("I6:J6").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("K6:L6").Value = "Pagina:"
                hoja.Range("K6:L6").Font.Size = 12
                hoja.Range("K6:L6").Cells.HorizontalAlignment = Constants.xlCenter
                '--------------------------------------------------------------------------------------------------
                hoja.Range("C7:D7").Value = "19 NOV 2019"
                hoja.Range("C7:D7").Font.Size = 12
                hoja.Range("C7:D7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("E7:F7").Value = "NA"
                hoja.Range("E7:F7").Font.Size = 12
                hoja.Range("E7:F7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("G7:H7").Value = "00"
                hoja.Range("G7:H7").Font.Size = 12
                hoja.Range("G7:H7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("I7:J7").Value = "Guacamole"
                hoja.Range("I7:J7").Font.Size = 12
                hoja.Range("I7:J7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Range("K7:L7").Value = "1 de 1"
                hoja.Range("K7:L7").Font.Size = 12
                hoja.Range("K7:L7").Cells.HorizontalAlignment = Constants.xlCenter
                hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 20, 25, 120, 80)

                Dim TColumna As Integer = 1
                Dim ObtenerProduccion As String = ""

                ' Marker row: the label is merged over H to L, "C" is in column 13 and "O" in
                ' column 15, with columns 14 and 16 left for the X.
                hoja.Cells(GFila, 8) = "Marca con una X el tipo de producto procesado"
                hoja.Range(hoja.Cells(GFila, 8), hoja.Cells(GFila, 12)).Merge()
                hoja.Cells(GFila, 13) = "C"
                ' RGB packs red + green×256 + blue×65536, the order Excel's Color expects: 155 +
                ' 222×256 + 155×65536 = 10215067.
                hoja.Cells(GFila, 13).Interior.Color = RGB(155, 222, 155)
                hoja.Cells(GFila, 15) = "O"
                hoja.Cells(GFila, 15).Interior.Color = RGB(155, 222, 155)
                ' Borders and centring cover H to P of the marker row, including the two cells
                ' that can receive the X.
                hoja.Range(hoja.Cells(GFila, 8), hoja.Cells(GFila, 16)).Borders.LineStyle = XlLineStyle.xlContinuous
                hoja.Range(hoja.Cells(GFila, 8), hoja.Cells(GFila, 16)).HorizontalAlignment = Constants.xlCenter

                '----------Consulta la produccion para obtener el tipo de producto----
                conect = New SqlClient.SqlConnection
                conect.ConnectionString = conection
                conect.Open()
                ' The join walks from the production to its presentations, then to the run lots,
                ' then to the reception record, and reads its Organico flag. One row comes back
                ' per presentation and lot pair.
                Dim tabla As New SqlCommand("select  R.Organico from Produccion P inner join Detalle_PresentacionesProduccion DPP on DPP.Id_Produccion=P.Folio_Produccion inner join Detalle_CorridaLote  DCL on DCL.Folio_Corrida  = P.Id_Reciba inner join reciba R on R.Id_Reciba = DCL.Id_Lote  where P.Folio_Produccion ='" & folio & "'", conect)
                ' folio is placed in quotes here, unlike in the other queries, so it reaches the
                ' server as a string literal.
                Dim reader1 As SqlDataReader = tabla.ExecuteReader
                Do While reader1.Read
                    ObtenerProduccion = reader1("Organico")
                Loop
                ' conect is closed here and created again below, because the same variable is
                ' reused for the Lotificacion query.
                conect.Close()

                ' An Organico value of "1" puts the X in column 16, beside the "O" label. Any
                ' other value, or no row at all, marks column 14, beside "C". With several rows,
                ' the last one read decides.
                If ObtenerProduccion = "1" Then
                    ' Row 9 is the same row GFila pointed to when the marker labels were written.
                    hoja.Cells(9, 16) = "X"
                    hoja.Cells(9, 16).Font.Bold = True
                Else
                    hoja.Cells(9, 14) = "X"
                    hoja.Cells(9, 14).Font.Bold = True
                End If

                '-----------------------------------------------------------

                GFila = GFila + 2
                ' Record header in rows 11 and 12: Fecha and Presentacion labels in A with values
                ' in B:D, Producto and Cliente labels in E, Producto's value in F:H on row 11, and
                ' Cliente's value in F:L on row 12.
                hoja.Cells(GFila, 1) = "Fecha:"
                hoja.Cells(GFila + 1, 1) = "Presentacion"
                hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila + 1, 1)).Interior.ColorIndex = 15

                hoja.Range(hoja.Cells(GFila, 2), hoja.Cells(GFila, 4)).Merge()
                hoja.Range(hoja.Cells(GFila + 1, 2), hoja.Cells(GFila + 1, 4)).Merge()
                hoja.Cells(GFila, 5) = "Producto"
                hoja.Cells(GFila + 1, 5) = "Cliente"
                hoja.Range(hoja.Cells(GFila, 5), hoja.Cells(GFila + 1, 5)).Interior.ColorIndex = 15

                hoja.Range(hoja.Cells(GFila, 6), hoja.Cells(GFila, 8)).Merge()

                hoja.Range(hoja.Cells(GFila + 1, 6), hoja.Cells(GFila + 1, 12)).Merge()
                hoja.Cells(GFila, 9) = "Codigo Producto"
                hoja.Range(hoja.Cells(GFila, 9), hoja.Cells(GFila, 10)).Merge()
                ' The Codigo Producto label spans I:J, and its value range K:L is merged on the
                ' next line.
                hoja.Cells(GFila, 9).Interior.ColorIndex = 15

                hoja.Range(hoja.Cells(GFila, 11), hoja.Cells(GFila, 12)).Merge()
                hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila + 1, 12)).Borders.LineStyle = XlLineStyle.xlContinuous
                hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila + 1, 12)).WrapText = True

                ' The column header takes rows 13 and 14, with each label merged over both rows.
                GFila = GFila + 2

                ' Both column title rows, 13 and 14, are shaded from A to L before the labels are
                ' written.
                hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila + 1, 12)).Interior.ColorIndex = 15

                hoja.Cells(GFila, 1) = "N° de lote"
                hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila + 1, 1)).Merge()
                hoja.Cells(GFila, 2) = "Hora de inicio de envasado"
                ' Each title is merged over rows 13 and 14, so the lot rows can start only at row
                ' 15.
                hoja.Range(hoja.Cells(GFila, 2), hoja.Cells(GFila + 1, 3)).Merge()

                hoja.Cells(GFila, 4) = "Hora de termino de envasado"
                hoja.Range(hoja.Cells(GFila, 4), hoja.Cells(GFila + 1, 5)).Merge()

                hoja.Cells(GFila, 6) = "Tiempo de envasado"
                hoja.Range(hoja.Cells(GFila, 6), hoja.Cells(GFila + 1, 7)).Merge()

                hoja.Cells(GFila, 8) = "N° Piezas"
                hoja.Range(hoja.Cells(GFila, 8), hoja.Cells(GFila + 1, 8)).Merge()

                hoja.Cells(GFila, 9) = "Libras envasadas"
                hoja.Range(hoja.Cells(GFila, 9), hoja.Cells(GFila + 1, 9)).Merge()

                hoja.Cells(GFila, 10) = "Realizo"
                hoja.Range(hoja.Cells(GFila, 10), hoja.Cells(GFila + 1, 12)).Merge()

                hoja.Columns(1).ColumnWidth = 20
                hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila + 1, 12)).Borders.LineStyle = XlLineStyle.xlContinuous
                hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila + 1, 12)).WrapText = True
                hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila + 1, 12)).HorizontalAlignment = Constants.xlCenter

                ' TColumna goes from 1 to 2 here.
                TColumna = TColumna + 1
                ' Record values below are placed from row 11, held in GFilaTot: the date, formula
                ' and code on that row, and the presentation on the next.
                GFilaTot = GFila - 2

                ' A new connection replaces the closed one. It stays open while the outer reader
                ' walks the Lotificacion rows.
                conect = New SqlClient.SqlConnection
                conect.ConnectionString = conection
                conect.Open()
                ' The filter uses the Codigopresentacion value held on entry. It is bound when the
                ' reader opens, so the reassignment inside the loop does not change which rows
                ' this query returns.
                tabla = New SqlClient.SqlCommand("SELECT * FROM Lotificacion WHERE Id_Presentacion = @codigo and Fecha_Lotificacion = '" & Format(Fecha, "yyyy/MM/dd") & "'", conect)
                ' Example of the carry-over: running MEZCLADORASPORDIA first leaves the last
                ' presentation code it listed, and this report then shows only the Lotificacion
                ' rows with that Id_Presentacion. FormClosing does not clear the value, so it also
                ' carries into the next opening of the form.
                tabla.Parameters.AddWithValue("@codigo", If(Codigopresentacion, ""))
                reader = tabla.ExecuteReader
                ' Every record writes to the same rows 11 and 12, so the header ends up showing
                ' the last record's values. Each record's lot rows are appended below the column
                ' titles.
                Do While reader.Read
                    'CONSULTA LA PRODUCCION UTILIZA PARA OBTENER LAFORMULA, PRODUCTO Y LA RECETA
                    Fecha = reader(3)
                    ' Fecha was just overwritten with the record's own date. The query text was
                    ' built before that, so the remaining rows are unaffected, but Fecha keeps
                    ' this value after the click.
                    Id_Prduccion = reader(1)
                    Id_Formula = reader(2)
                    ' Codigopresentacion takes column 8 of the record. That code drives the
                    ' catalog lookup and is written to the sheet.
                    Codigopresentacion = reader(8)
                    conect2 = New SqlClient.SqlConnection
                    conect2.ConnectionString = conection
                    conect2.Open()
                    ' Reusing tabla for the inner commands does not disturb the outer reader,
                    ' which was already obtained from the earlier command object.
                    tabla = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Formulas WHERE Id_Formula = " & Id_Formula & "", conect2)
                    reader2 = tabla.ExecuteReader
                    Do While reader2.Read()
                        Nombre_Formula = reader2(1).ToString
                    Loop
                    conect2.Close()
                    'PRESENTACION
                    conect3 = New SqlClient.SqlConnection
                    conect3.ConnectionString = conection
                    conect3.Open()
                    ' The record's code is matched in Catalogo_Presentaciones, and column 1 of the
                    ' match gives the Presentacion text.
                    tabla = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @codigo", conect3)
                    tabla.Parameters.AddWithValue("@codigo", If(Codigopresentacion, ""))
                    reader3 = tabla.ExecuteReader
                    Do While reader3.Read()
                        ' Without ToString, a NULL in this column raises an error when it is
                        ' assigned to the String.
                        Presentacion = reader3(1)
                    Loop
                    conect3.Close()
                    ' The four values go to the fixed rows GFilaTot and GFilaTot + 1, rows 11 and
                    ' 12, and overwrite the previous record's values.
                    hoja.Cells(GFilaTot, 2) = Fecha
                    hoja.Cells(GFilaTot, 6) = Nombre_Formula
                    hoja.Cells(GFilaTot, 11) = Codigopresentacion
                    hoja.Cells(GFilaTot + 1, 2) = Presentacion
                    'PRIMERA TABLA
                    'CONSULTAMOS LA PRESENTACION DE LA PRODUCCION UTILIZADA
                    GFila = Math.Max(GFila, GFilaTot + 4)
                    ' The lot rows start at GFila, which is at least row 15 after the Math.Max
                    ' step, directly below title rows 13 and 14. Later records continue from where
                    ' the previous one stopped, because GFila only grows.
                    conect2 = New SqlClient.SqlConnection
                    conect2.ConnectionString = conection
                    conect2.Open()
                    ' The filter is only Id_Prduccion, not formula or presentation, so every
                    ' Detalle_Lotificacion row of that production is listed under each record that
                    ' carries it.
                    tabla = New SqlClient.SqlCommand("SELECT * FROM Detalle_Lotificacion WHERE Id_Lotificacion = " & Id_Prduccion & "", conect2)
                    reader2 = tabla.ExecuteReader
                    Do While reader2.Read
                        hoja.Range(hoja.Cells(GFila, 2), hoja.Cells(GFila, 3)).Merge()
                        hoja.Range(hoja.Cells(GFila, 4), hoja.Cells(GFila, 5)).Merge()
                        hoja.Range(hoja.Cells(GFila, 6), hoja.Cells(GFila, 7)).Merge()
                        hoja.Range(hoja.Cells(GFila, 10), hoja.Cells(GFila, 12)).Merge()
                        hoja.Range(hoja.Cells(GFila, 1), hoja.Cells(GFila, 12)).Borders.LineStyle = XlLineStyle.xlContinuous
                        ' Column 3 fills N° de lote in A, column 5 N° Piezas in H and column 4
                        ' Libras envasadas in I. The merges repeat the title layout.
                        hoja.Cells(GFila, 1) = reader2(3)
                        hoja.Cells(GFila, 8) = reader2(5)
                        hoja.Cells(GFila, 9) = reader2(4)
                        GFila = GFila + 1
                    Loop
                    conect2.Close()
                Loop
                conect.Close()
                '---------------------------------------------------------------------------------------------------------
            ElseIf Reporte = "PREPARACIONINGREDIENTES" Then
                FrmConsultaBatch.ShowDialog()
            End If
        Else
            ' Shown when TxtLote is empty, before any Excel instance starts or any query runs.
            MessageBox.Show("Selecciona primero un día de producción.", "Falta información.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Reporte is cleared here, so whoever opens the form again must set it before Load reads it.
    ''' The combo is emptied so that consulta_batch starts from a clean list.
    ''' </summary>
    Private Sub ReporteLlenadoMezcladoras_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Reporte is cleared first. Codigopresentacion, Producto, lote and Fecha are not reset
        ' here, and they carry into the next opening of the form.
        Reporte = ""

        ' With TxtLote cleared, BtnAceptar shows its warning on the next opening until code fills
        ' the box again.
        TxtLote.Text = ""

        ' ComboBox1 is left disabled, as in the designer, so code must enable it again before a
        ' presentation can be chosen.
        ComboBox1.Items.Clear()
        ' Text and SelectedIndex are cleared after Items.Clear. Setting SelectedIndex to -1 on an
        ' empty list is allowed.
        ComboBox1.Text = ""
        ComboBox1.SelectedIndex = -1
        ComboBox1.Enabled = False

        ' TextBox1 is cleared here because ComboBox1_SelectedIndexChanged overwrites it only when
        ' a description row is found.
        TextBox1.Text = ""

    End Sub

    ''' <summary>
    ''' KeyPreview is on, so Escape reaches the form even while a child control has focus.
    ''' </summary>
    Private Sub ReporteLlenadoMezcladoras_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' KeyCode excludes modifier flags, so Escape closes the form with or without Shift, Ctrl
        ' or Alt held.
        If e.KeyCode = Keys.Escape Then
            ' Close raises FormClosing, so Escape resets the form in the same way as the Cancelar
            ' button.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Only the two report types that BtnAceptar hands to FrmConsultaBatch retitle the form. For
    ''' any other Reporte value, lblTitulo keeps the text and position it already has.
    ''' </summary>
    Private Sub ReporteLlenadoMezcladoras_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Reporte = "PREPARACIONINGREDIENTES" Then
            lblTitulo.Text = "Reporte Preparación de Ingredientes"
            ' The label is AutoSize, so its width already reflects the new text. "/" yields a
            ' Double, which VB rounds to the nearest even integer for Point. Example: (570 − 291)
            ' / 2 = 139.5 becomes 140.
            lblTitulo.Location = New System.Drawing.Point((Panel2.Size.Width - lblTitulo.Size.Width) / 2, 9)
        ElseIf Reporte = "LLENADOMEZCLADORA" Then
            lblTitulo.Text = "Reporte Llenado de Mezcladora"
            ' Same centring as above: half of the panel's spare width, with the top fixed at 9
            ' pixels.
            lblTitulo.Location = New System.Drawing.Point((Panel2.Size.Width - lblTitulo.Size.Width) / 2, 9)
        End If
    End Sub

    ''' <summary>
    ''' Fills TextBox1 with the chosen code's description. With no matching row, the previous text
    ''' stays; a NULL description shows as empty.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' A new connection is opened on every selection change. The code is bound as a parameter
        ' taken from ComboBox1.Text, not from the selected item.
        Dim conect As New SqlConnection
        conect.ConnectionString = conection
        conect.Open()
        Dim tabla As New SqlCommand("SELECT Descripcion FROM Catalogo_Presentaciones where Codigo_Presentacion = @codigo", conect)
        tabla.Parameters.AddWithValue("@codigo", ComboBox1.Text)
        Dim reader As SqlDataReader = tabla.ExecuteReader
        Do While reader.Read
            ' If several catalog rows match, the last description read is the one that stays.
            TextBox1.Text = reader(0).ToString
        Loop

        conect.Close()
    End Sub

    ''' <summary>
    ''' Close raises FormClosing, which resets Reporte and the controls before the form hides.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub
End Class
