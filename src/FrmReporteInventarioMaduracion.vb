''' <summary>
''' Builds an Excel reception report for a date range picked on the form. Clicking accept opens a
''' SQL Server connection and starts a visible Excel instance with a new sheet. It draws a fixed
''' header block, then writes one row per grouped reception record in the range, from row 10 down.
''' It then adds the logo, fits the layout to one page wide and opens Excel's print dialog.
''' ReporteAnterior builds a wider 22-column layout with the same steps but without Try/Finally
''' cleanup.
''' </summary>
Public Class FrmReporteInventarioMaduracion


    ''' <summary>
    ''' Both pickers start at today, so accepting without changes reports only receptions dated
    ''' today, since the query's BETWEEN includes both ends.
    ''' </summary>
    Private Sub FrmReporteInventarioMaduracion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DTPFechaInicio.Value = Today
        DTPFechaFin.Value = Today
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click

        ' Starts as Nothing so the Finally block can tell whether a reader was ever opened before
        ' it closes it.
        Dim DTAlta As System.Data.SqlClient.SqlDataReader = Nothing
        Dim DTAlta0 As System.Data.SqlClient.SqlDataReader
        ' Holds the reception date between the reader and the sheet, so the cell gets a Date value
        ' rather than raw text.
        Dim FechaReciba As Date
        ' x and y first give the header block's top-left cell (column, row); x is later reused as
        ' the data row counter.
        Dim x As Integer
        Dim y As Integer
        Dim Monitor As System.Data.SqlClient.SqlCommand
        Dim MaxNum As Integer
        '--------------------------------------------------------------
        Dim Sql As System.Data.SqlClient.SqlConnection
        Sql = New System.Data.SqlClient.SqlConnection
        Sql.ConnectionString = conection
        ' The connection opens before the Try, so if Open throws, the Finally block does not run
        ' and nothing else has been created yet.
        Sql.Open()
        Try

        Dim xlapp As Microsoft.Office.Interop.Excel.Application
        xlapp = New Microsoft.Office.Interop.Excel.Application
        ' Excel is shown right away, so the user sees the sheet fill in, and the instance stays
        ' open for the print dialog at the end.
        xlapp.Visible = True
        Dim xlLibro As Microsoft.Office.Interop.Excel.Workbook
        xlLibro = xlapp.Workbooks.Add 'Creando un libro
        Dim xlHoja1 As Microsoft.Office.Interop.Excel.Worksheet
        xlHoja1 = xlLibro.Worksheets.Add() 'Creando una hoja

        ' Activating each Excel window brings the new workbook to the front before the sheet is
        ' filled.
        For Each wd As Microsoft.Office.Interop.Excel.Window In xlapp.Windows
            wd.Activate()
        Next

        xlHoja1.Name = "INVENTARIO MADURACIÓN"
        With xlHoja1
            With .PageSetup
                ' PageSetup margins are in points, so 0.3 is a very thin margin; the page setup
                ' near the end replaces these with centimetre values.
                .LeftMargin = 0.3       'Modifica el margen izquierdo
                .RightMargin = 0.3      'Modifica el margen derecho
                .Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape   'Horientación
            End With
        End With

        ' Sets a base size of 9 for every column; the header ranges below set their own sizes on
        ' top of it.
        xlHoja1.Columns.Font.Size = "9"
        ' With y = 2 and x = 1, Cells(y, x) is A2 and Cells(y + 5, x + 11) is L7, so the whole
        ' header block spans rows 2 to 7 and columns A to L.
        y = 2
        x = 1
        'Modifica  la fuente en las celdas indicadas
        xlHoja1.Range(xlHoja1.Cells(y, x), xlHoja1.Cells(y + 5, x + 11)).Font.Name = "Arial Narrow" 'Asigna La Fuente
        ' Centres the whole A2:L7 block first, so each merged range below inherits centred text.
        xlHoja1.Range(xlHoja1.Cells(y, x), xlHoja1.Cells(y + 5, x + 11)).Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        '----------------------------
        xlHoja1.Range(xlHoja1.Cells(y, x), xlHoja1.Cells(y + 5, x + 1)).Merge() 'Combina las celdas
        ' A2:B7 is merged and bordered as the logo frame; the picture added near the end is placed
        ' at A2's top-left corner to sit in it.
        xlHoja1.Range(xlHoja1.Cells(y, x), xlHoja1.Cells(y + 5, x + 1)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        ' C2:L3 is the title band across the rest of the header width, two rows tall.
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Value = "EMPRESA EJEMPLO S.A."
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Font.Bold = True
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Font.Italic = True
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Font.Size = 20
        ' Green fill with ColorIndex 2, which is white in Excel's default palette, so the title
        ' reads white on green.
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Interior.Color = RGB(0, 102, 0)
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Font.ColorIndex = 2
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes

        ' C4:H5 carries the report title; the next range, I4:L5, fills the remaining width of the
        ' same two rows.
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 2), xlHoja1.Cells(y + 3, x + 7)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 2), xlHoja1.Cells(y + 3, x + 7)).Value = "REPORTE DE INVENTARIO MADURACIÓN"
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 2), xlHoja1.Cells(y + 3, x + 7)).Font.Size = 16 'Aumenta el tamaño del texto
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 2), xlHoja1.Cells(y + 3, x + 7)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 2), xlHoja1.Cells(y + 3, x + 7)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes

        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 8), xlHoja1.Cells(y + 3, x + 11)).Merge() 'Combina las celdas
        ' vbLf puts a line break inside the merged cell, so the text shows on two lines.
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 8), xlHoja1.Cells(y + 3, x + 11)).Value = "Calle Ejemplo 100, Centro" & vbLf & "Ciudad Ejemplo"
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 8), xlHoja1.Cells(y + 3, x + 11)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 8), xlHoja1.Cells(y + 3, x + 11)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 8), xlHoja1.Cells(y + 3, x + 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes

        ' Row 6 (y + 4) holds five labels, each in a two-column pair: C:D, E:F, G:H, I:J and K:L.
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 2), xlHoja1.Cells(y + 4, x + 3)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 2), xlHoja1.Cells(y + 4, x + 3)).Value = "°N Registro"
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 2), xlHoja1.Cells(y + 4, x + 3)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 2), xlHoja1.Cells(y + 4, x + 3)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 4), xlHoja1.Cells(y + 4, x + 5)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 4), xlHoja1.Cells(y + 4, x + 5)).Value = "Fecha de emisión"
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 4), xlHoja1.Cells(y + 4, x + 5)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 4), xlHoja1.Cells(y + 4, x + 5)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 6), xlHoja1.Cells(y + 4, x + 7)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 6), xlHoja1.Cells(y + 4, x + 7)).Value = "Versión"
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 6), xlHoja1.Cells(y + 4, x + 7)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 6), xlHoja1.Cells(y + 4, x + 7)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 8), xlHoja1.Cells(y + 4, x + 9)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 8), xlHoja1.Cells(y + 4, x + 9)).Value = "Departamento/área"
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 8), xlHoja1.Cells(y + 4, x + 9)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 8), xlHoja1.Cells(y + 4, x + 9)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 10), xlHoja1.Cells(y + 4, x + 11)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 10), xlHoja1.Cells(y + 4, x + 11)).Value = "Página"
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 10), xlHoja1.Cells(y + 4, x + 11)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 10), xlHoja1.Cells(y + 4, x + 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        ' Bolds all five label pairs at once, C6:L6, after each pair has been merged.
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 2), xlHoja1.Cells(y + 4, x + 11)).Font.Bold = True

        ' Row 7 (y + 5) holds the values under the same five pairs, so each value sits directly
        ' below its label.
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 2), xlHoja1.Cells(y + 5, x + 3)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 2), xlHoja1.Cells(y + 5, x + 3)).Value = "NA"
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 2), xlHoja1.Cells(y + 5, x + 3)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 2), xlHoja1.Cells(y + 5, x + 3)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 4), xlHoja1.Cells(y + 5, x + 5)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 4), xlHoja1.Cells(y + 5, x + 5)).Value = "NA"
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 4), xlHoja1.Cells(y + 5, x + 5)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 4), xlHoja1.Cells(y + 5, x + 5)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 6), xlHoja1.Cells(y + 5, x + 7)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 6), xlHoja1.Cells(y + 5, x + 7)).Value = "NA"
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 6), xlHoja1.Cells(y + 5, x + 7)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 6), xlHoja1.Cells(y + 5, x + 7)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 8), xlHoja1.Cells(y + 5, x + 9)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 8), xlHoja1.Cells(y + 5, x + 9)).Value = "Maduración y Lavado de Fruta"
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 8), xlHoja1.Cells(y + 5, x + 9)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 8), xlHoja1.Cells(y + 5, x + 9)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 10), xlHoja1.Cells(y + 5, x + 11)).Merge() 'Combina las celdas
        ' The page text is built as "1 de 1" whatever the number of data rows, since no page count
        ' is computed.
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 10), xlHoja1.Cells(y + 5, x + 11)).Value = 1 & " de " & 1
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 10), xlHoja1.Cells(y + 5, x + 11)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 10), xlHoja1.Cells(y + 5, x + 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes


        '----Centrando Columnas-----------------
        xlHoja1.Range("C9:I9").HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        ' Row 9, columns C to I, is the data header band: black fill with white bold text, one
        ' cell per selected column.
        xlHoja1.Range("C9:I9").Interior.Color = RGB(0, 0, 0)
        xlHoja1.Range("C9:I9").Font.Color = RGB(255, 255, 255)
        xlHoja1.Range("C9:I9").Font.FontStyle = "BOLD"
        xlHoja1.Range("C9:I9").Font.Size = 10

        xlHoja1.Cells(9, 3) = "FECHA RECEPCIÓN"
        xlHoja1.Cells(9, 4) = "MES"
        xlHoja1.Cells(9, 5) = "DOCUMENTO DE ORIGEN"
        xlHoja1.Cells(9, 6) = "No. DE REGISTRO DEL HUERTO"
        xlHoja1.Cells(9, 7) = "PESO NETO (KG) RECIBIDO"
        xlHoja1.Cells(9, 8) = "TIPO DE FRUTA"
        xlHoja1.Cells(9, 9) = "DESECHO"


        ' Data rows start at row 10, just below the header band on row 9, and x moves down one row
        ' per record.
        x = 10

        ' Counts every row in Reciba, with no date filter; it only decides whether the detailed
        ' query runs at all.
        Monitor = New System.Data.SqlClient.SqlCommand("SELECT COUNT(*) FROM Reciba ", Sql)
        ' The count is converted to a string and back into the Integer MaxNum; for an empty table
        ' it is 0 and the sheet keeps only its headers.
        MaxNum = CInt(Monitor.ExecuteScalar).ToString
        If MaxNum <> 0 Then
            ' "set language spanish" makes DATENAME return Spanish month names. The DATEADD moves
            ' the base date forward by MONTH - 1 months, so a March reception gives 3 - 1 = 2
            ' months, landing in March, and DATENAME returns "marzo". Weights are divided by
            ' 2.2046, treating stored values as pounds: 220.46 becomes 100 kg. The inner joins
            ' drop receptions with no provider, ticket or bins row. GROUP BY with no aggregates
            ' collapses duplicate rows from those joins. Only rows where Id_DevolucionCorrida is
            ' null are kept.
            Monitor = New System.Data.SqlClient.SqlCommand("set language spanish " +
                                                           "select " +
                                                           "Fecha_Reciba_REC," +
                                                           "DATENAME (MONTH, DATEADD(MONTH," +
                                                           " MONTH(Fecha_Reciba_REC) - 1, '1900-01-01')) " +
                                                           " as Mes, " +
                                                           "REC.BICO, " +
                                                           "Rec.NoHuerto," +
                                                           "(Rec.Kgs_Recibidos_REC/2.2046) AS PesoNetoTicketKG, " +
                                                           "DRB.TipoFruta," +
                                                           "(Rec.Kgs_Desecho_REC/2.2046) as KGDesecho " +
                                                           "from Reciba as Rec " +
                                                           "inner join Catalogo_Proveedores as CP " +
                                                           "on Rec.Id_Proveedor_REC=CP.Id_Proveedor " +
                                                           "inner join Detalle_RecibaTicket as DRT " +
                                                           "on Rec.Id_Reciba=DRT.Id_Reciba  " +
                                                           "inner join Detalle_RecibaBinsProceso as DRB " +
                                                           "on DRB.Id_Reciba=Rec.Id_Reciba " +
                                                           " where rec.Fecha_Reciba_REC between @FechaInicio and @FechaFin" +
                                                           " and Id_DevolucionCorrida IS NULL group by " +
                                                           "Fecha_Reciba_REC,REC.BICO,Rec.NoHuerto, " +
                                                           "Rec.Kgs_Recibidos_REC,Kgs_Desecho_REC, " +
                                                           "TipoFruta  ", Sql)
            ' .Date drops the time of day from the pickers, so both bounds are midnight values and
            ' BETWEEN includes both of them.
            Monitor.Parameters.AddWithValue("@FechaInicio", DTPFechaInicio.Value.Date)
            Monitor.Parameters.AddWithValue("@FechaFin", DTPFechaFin.Value.Date)
            ' The reader returns rows one at a time on the open connection, and each row is
            ' written out before the next is read.
            DTAlta = Monitor.ExecuteReader()
            While DTAlta.Read = True
                ' The field is turned into text and then implicitly back into a Date, so this
                ' conversion follows the current culture's date format.
                FechaReciba = DTAlta(0).ToString
                xlHoja1.Cells(x, 3) = FechaReciba
                ' Column positions in DTAlta match the select list: 1 is Mes, 2 BICO, 3 NoHuerto,
                ' 4 received kg, 5 TipoFruta and 6 waste kg.
                xlHoja1.Cells(x, 4) = DTAlta(1).ToString 'Mes
                xlHoja1.Cells(x, 5) = DTAlta(2).ToString 'BICO
                xlHoja1.Cells(x, 6) = DTAlta(3).ToString 'NoHuerto
                xlHoja1.Cells(x, 7) = DTAlta(4).ToString 'PesoTicketKG
                xlHoja1.Cells(x, 8) = DTAlta(5).ToString 'TipoFruta
                xlHoja1.Cells(x, 9) = DTAlta(6).ToString 'DESECHO

                ' Moving to the next sheet row after each record keeps one reception per row with
                ' no gaps.
                x = x + 1
            End While
            ' The reader is closed once all rows are read; closing it again in Finally has no
            ' effect.
            DTAlta.Close()
        End If

        ' The picture is embedded rather than linked (LinkToFile false, SaveWithDocument true),
        ' placed at A2's left and top, 112 by 73.08 points in size.
        xlHoja1.Shapes.AddPicture("C:\WallsBrarotra\" & "GalbeRen-logo.png",
                                  Microsoft.Office.Core.MsoTriState.msoFalse,
                                  Microsoft.Office.Core.MsoTriState.msoCTrue,
                                  xlHoja1.Range("A2").Left,
                                  xlHoja1.Range("A2").Top, 112, 73.08)
        ' Centring and AutoFit run after the data is written, so column widths account for both
        ' the header and every data row in A to Z.
        xlHoja1.Range("A:Z").HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        xlHoja1.Range("A:Z").EntireColumn.AutoFit()

        With xlHoja1
            With .PageSetup
                .Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape   'Horientación
                ' CentimetersToPoints turns the centimetre margins into the points PageSetup
                ' expects, replacing the earlier 0.3-point margins.
                .LeftMargin = xlapp.CentimetersToPoints(1.5)
                .RightMargin = xlapp.CentimetersToPoints(1.3)
                .BottomMargin = xlapp.CentimetersToPoints(1.5)
                ' Zoom must be False for the FitToPages settings to apply; FitToPagesWide = 1 with
                ' FitToPagesTall = False fits one page wide and as many pages tall as the rows
                ' need.
                .Zoom = False
                .FitToPagesTall = False
                .FitToPagesWide = 1
            End With
        End With

        xlapp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        ' Interactive is turned on so the user can work with the dialog that the keystrokes below
        ' open.
        xlapp.Interactive = True
        ' SendKeys sends Ctrl+P to the active Excel window, opening its print dialog for the
        ' report just built.
        xlapp.SendKeys("^p")
        xlapp.SendKeys("{NUMLOCK}")
        xlapp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        xlapp.Interactive = True
        Finally
        ' The connection and reader close at the end, also when an exception is raised above.
        ' The visible Excel instance stays open.
        If DTAlta IsNot Nothing Then DTAlta.Close()
        ' Closing the connection here covers both normal completion and any exception raised while
        ' building the sheet.
        Sql.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Builds a wider version of the report: the same header block shifted right, 22 data columns
    ''' covering supplier, driver, vehicle, lots, dry matter, and weights in both kilograms and
    ''' pounds. It uses the same connection, Excel and print steps as the accept button, with no
    ''' Try/Finally around them.
    ''' </summary>
    Private Sub ReporteAnterior()

        ' Not initialised, unlike the accept handler's reader; this method has no Finally block
        ' that would check it.
        Dim DTAlta As System.Data.SqlClient.SqlDataReader
        Dim DTAlta0 As System.Data.SqlClient.SqlDataReader
        Dim FechaReciba As Date
        ' Receives the value read from reader index 9 before it is written to sheet column 10.
        Dim Fecha As Date
        Dim x As Integer
        Dim y As Integer
        Dim Monitor As System.Data.SqlClient.SqlCommand
        Dim MaxNum As Integer
        '--------------------------------------------------------------
        Dim Sql As System.Data.SqlClient.SqlConnection
        Sql = New System.Data.SqlClient.SqlConnection
        Sql.ConnectionString = conection
        Sql.Open()

        Dim xlapp As Microsoft.Office.Interop.Excel.Application
        xlapp = New Microsoft.Office.Interop.Excel.Application
        xlapp.Visible = True
        Dim xlLibro As Microsoft.Office.Interop.Excel.Workbook
        xlLibro = xlapp.Workbooks.Add 'Creando un libro
        Dim xlHoja1 As Microsoft.Office.Interop.Excel.Worksheet
        xlHoja1 = xlLibro.Worksheets.Add() 'Creando una hoja

        For Each wd As Microsoft.Office.Interop.Excel.Window In xlapp.Windows
            wd.Activate()
        Next

        xlHoja1.Name = "INVENTARIO MADURACIÓN"
        With xlHoja1
            With .PageSetup
                .LeftMargin = 0.3       'Modifica el margen izquierdo
                .RightMargin = 0.3      'Modifica el margen derecho
                .Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape   'Horientación
            End With
        End With

        xlHoja1.Columns.Font.Size = "9"
        y = 2
        ' With x = 6, the header block runs from column F to column Q (6 to 17), rows 2 to 7. This
        ' places it over the middle of the 22 data columns A to V.
        x = 6
        'Modifica  la fuente en las celdas indicadas
        xlHoja1.Range(xlHoja1.Cells(y, x), xlHoja1.Cells(y + 5, x + 11)).Font.Name = "Arial Narrow" 'Asigna La Fuente
        xlHoja1.Range(xlHoja1.Cells(y, x), xlHoja1.Cells(y + 5, x + 11)).Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        '----------------------------
        xlHoja1.Range(xlHoja1.Cells(y, x), xlHoja1.Cells(y + 5, x + 1)).Merge() 'Combina las celdas
        ' F2:G7 is merged as the logo frame; the logo here uses fixed point coordinates instead of
        ' this cell's position.
        xlHoja1.Range(xlHoja1.Cells(y, x), xlHoja1.Cells(y + 5, x + 1)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Value = "EMPRESA EJEMPLO S.A."
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Font.Bold = True
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Font.Italic = True
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Font.Size = 20
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Interior.Color = RGB(0, 102, 0)
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Font.ColorIndex = 2
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        xlHoja1.Range(xlHoja1.Cells(y, x + 2), xlHoja1.Cells(y + 1, x + 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes

        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 2), xlHoja1.Cells(y + 3, x + 7)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 2), xlHoja1.Cells(y + 3, x + 7)).Value = "REPORTE DE INVENTARIO MADURACIÓN"
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 2), xlHoja1.Cells(y + 3, x + 7)).Font.Size = 16 'Aumenta el tamaño del texto
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 2), xlHoja1.Cells(y + 3, x + 7)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 2), xlHoja1.Cells(y + 3, x + 7)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes

        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 8), xlHoja1.Cells(y + 3, x + 11)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 8), xlHoja1.Cells(y + 3, x + 11)).Value = "Calle Ejemplo 100, Centro" & vbLf & "Ciudad Ejemplo"
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 8), xlHoja1.Cells(y + 3, x + 11)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 8), xlHoja1.Cells(y + 3, x + 11)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        xlHoja1.Range(xlHoja1.Cells(y + 2, x + 8), xlHoja1.Cells(y + 3, x + 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes

        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 2), xlHoja1.Cells(y + 4, x + 3)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 2), xlHoja1.Cells(y + 4, x + 3)).Value = "°N Registro"
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 2), xlHoja1.Cells(y + 4, x + 3)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 2), xlHoja1.Cells(y + 4, x + 3)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 4), xlHoja1.Cells(y + 4, x + 5)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 4), xlHoja1.Cells(y + 4, x + 5)).Value = "Fecha de emisión"
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 4), xlHoja1.Cells(y + 4, x + 5)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 4), xlHoja1.Cells(y + 4, x + 5)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 6), xlHoja1.Cells(y + 4, x + 7)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 6), xlHoja1.Cells(y + 4, x + 7)).Value = "Versión"
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 6), xlHoja1.Cells(y + 4, x + 7)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 6), xlHoja1.Cells(y + 4, x + 7)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 8), xlHoja1.Cells(y + 4, x + 9)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 8), xlHoja1.Cells(y + 4, x + 9)).Value = "Departamento/área"
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 8), xlHoja1.Cells(y + 4, x + 9)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 8), xlHoja1.Cells(y + 4, x + 9)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 10), xlHoja1.Cells(y + 4, x + 11)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 10), xlHoja1.Cells(y + 4, x + 11)).Value = "Página"
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 10), xlHoja1.Cells(y + 4, x + 11)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 10), xlHoja1.Cells(y + 4, x + 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 4, x + 2), xlHoja1.Cells(y + 4, x + 11)).Font.Bold = True

        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 2), xlHoja1.Cells(y + 5, x + 3)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 2), xlHoja1.Cells(y + 5, x + 3)).Value = "NA"
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 2), xlHoja1.Cells(y + 5, x + 3)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 2), xlHoja1.Cells(y + 5, x + 3)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 4), xlHoja1.Cells(y + 5, x + 5)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 4), xlHoja1.Cells(y + 5, x + 5)).Value = "NA"
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 4), xlHoja1.Cells(y + 5, x + 5)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 4), xlHoja1.Cells(y + 5, x + 5)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 6), xlHoja1.Cells(y + 5, x + 7)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 6), xlHoja1.Cells(y + 5, x + 7)).Value = "NA"
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 6), xlHoja1.Cells(y + 5, x + 7)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 6), xlHoja1.Cells(y + 5, x + 7)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 8), xlHoja1.Cells(y + 5, x + 9)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 8), xlHoja1.Cells(y + 5, x + 9)).Value = "Maduración y Lavado de Fruta"
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 8), xlHoja1.Cells(y + 5, x + 9)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 8), xlHoja1.Cells(y + 5, x + 9)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 10), xlHoja1.Cells(y + 5, x + 11)).Merge() 'Combina las celdas
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 10), xlHoja1.Cells(y + 5, x + 11)).Value = 1 & " de " & 1
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 10), xlHoja1.Cells(y + 5, x + 11)).Font.Size = 10
        xlHoja1.Range(xlHoja1.Cells(y + 5, x + 10), xlHoja1.Cells(y + 5, x + 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'Bordes


        '----Centrando Columnas-----------------
        xlHoja1.Range("A9:V9").HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        ' The header band covers A9:V9, all 22 data columns, each with a heading below.
        xlHoja1.Range("A9:V9").Interior.Color = RGB(0, 0, 0)
        xlHoja1.Range("A9:V9").Font.Color = RGB(255, 255, 255)
        xlHoja1.Range("A9:V9").Font.FontStyle = "BOLD"
        xlHoja1.Range("A9:V9").Font.Size = 10

        ' The 22 headings in columns 1 to 22 follow select-list indexes 0 to 21, so column n
        ' carries index n - 1.
        xlHoja1.Cells(9, 1) = "FECHA RECEPCIÓN"
        xlHoja1.Cells(9, 2) = "AÑO"
        xlHoja1.Cells(9, 3) = "MES"
        xlHoja1.Cells(9, 4) = "NÚMERO DE SEMANA"
        xlHoja1.Cells(9, 5) = "PROVEEDOR"
        xlHoja1.Cells(9, 6) = "NOMBRE DEL CHOFER"
        xlHoja1.Cells(9, 7) = "DOCUMENTO DE ORIGEN"
        xlHoja1.Cells(9, 8) = "No. DE REGISTRO DEL HUERTO" 'NoHuerto
        xlHoja1.Cells(9, 9) = "PLACAS DEL VEHÍCULO"
        xlHoja1.Cells(9, 10) = "LOTE DEL PROVEEDOR"
        xlHoja1.Cells(9, 11) = "% DE MATERIA SECA DEL PROVEEDOR"
        xlHoja1.Cells(9, 12) = "LOTE"
        xlHoja1.Cells(9, 13) = "PESO DE TICKET (KG)"
        xlHoja1.Cells(9, 14) = "PESO DE TICKET (LB)"
        xlHoja1.Cells(9, 15) = "PESO NETO (KG) RECIBIDO"
        xlHoja1.Cells(9, 16) = "PESO NETO (LB) RECIBIDO"
        xlHoja1.Cells(9, 17) = "DIFERENCIA EN (KG)"
        xlHoja1.Cells(9, 18) = "DIFERENCIA EN (LB)"
        xlHoja1.Cells(9, 19) = "DESECHO EN (KG)"
        xlHoja1.Cells(9, 20) = "DESECHO EN (LB)"
        xlHoja1.Cells(9, 21) = "DEVOLUCIÓN EN (KG)"
        xlHoja1.Cells(9, 22) = "DEVOLUCIÓN EN (LB)"

        x = 10

        ' Same gate as in the accept handler: the date-free row count only decides whether the
        ' detail query runs.
        Monitor = New System.Data.SqlClient.SqlCommand("SELECT COUNT(*) FROM Reciba ", Sql)
        MaxNum = CInt(Monitor.ExecuteScalar).ToString
        If MaxNum <> 0 Then
            ' Adds the year, the ISO week number (1 to 53, weeks starting Monday) and paired
            ' units. The LB columns are the stored values and the KG columns divide them by
            ' 2.2046, so 440.92 becomes 200 kg. PesodeTicket and PesoNeto read the same column, so
            ' both pairs always match. This query joins only provider and ticket detail and has no
            ' Id_DevolucionCorrida filter. GROUP BY collapses rows made identical by the ticket
            ' join.
            Monitor = New System.Data.SqlClient.SqlCommand("set language spanish " +
                                                           "select " +
                                                           "Fecha_Reciba_REC," +
                                                           "year(Fecha_Reciba_REC) as Año," +
                                                           "DATENAME (MONTH, DATEADD(MONTH," +
                                                           " MONTH(Fecha_Reciba_REC) - 1, '1900-01-01')) " +
                                                           " as Mes, " +
                                                           "DATEPART(ISO_WEEK, Fecha_Reciba_REC) as NumSemana, " +
                                                           "CP.Nombre_Proveedor,DRT.Responsable, REC.BICO, " +
                                                           "Rec.NoHuerto, " +
                                                           "DRT.No_Economico, " +
                                                           "Rec.Lote_Proveedor,Rec.MateriaSeca, Rec.Lote_REC,  " +
                                                           "(Rec.Kgs_Recibidos_REC/2.2046) AS PesodeTicketKG, " +
                                                           "Rec.Kgs_Recibidos_REC AS PesodeTicketLB,(Rec.Kgs_Recibidos_REC/2.2046) AS PesoNetoTicketKG, " +
                                                           "(Rec.Kgs_Recibidos_REC) AS PesoNetoTicketLB," +
                                                           "(rec.Kgs_Dif_REC/2.2046) as DiferenciaKg," +
                                                           "Rec.Kgs_Dif_REC as DiferenciaLB, " +
                                                           "(Rec.Kgs_Desecho_REC/2.2046) as KGDesecho, " +
                                                           "Rec.Kgs_Desecho_REC as DesechoenLB, " +
                                                           "(Rec.Kgs_Devolucion_REC/2.2046) as DevolucionKG, " +
                                                           "Rec.Kgs_Devolucion_REC as DevolucionLB " +
                                                           "from Reciba as Rec " +
                                                           "inner join Catalogo_Proveedores as CP " +
                                                           "on Rec.Id_Proveedor_REC=CP.Id_Proveedor " +
                                                           "inner join Detalle_RecibaTicket as DRT " +
                                                           "on Rec.Id_Reciba=DRT.Id_Reciba  " +
                                                           "where rec.Fecha_Reciba_REC between @FechaInicio and @FechaFin" +
                                                           " group by " +
                                                           "Fecha_Reciba_REC,CP.Nombre_Proveedor,DRT.Responsable," +
                                                           "REC.BICO,Rec.NoHuerto,DRT.No_Economico, " +
                                                           "Rec.Lote_Proveedor,Rec.MateriaSeca,Rec.Lote_REC," +
                                                           "Rec.Kgs_Recibidos_REC,Rec.Kgs_Devolucion_REC,rec.Kgs_Dif_REC,Kgs_Desecho_REC  ", Sql)
            ' Same date bounds as the accept handler, with times stripped, so the range includes
            ' both chosen days.
            Monitor.Parameters.AddWithValue("@FechaInicio", DTPFechaInicio.Value.Date)
            Monitor.Parameters.AddWithValue("@FechaFin", DTPFechaFin.Value.Date)
            DTAlta = Monitor.ExecuteReader()
            ' Each row fills 22 cells on sheet row x, reader index i going to column i + 1.
            While DTAlta.Read = True
                ' The reception date goes through the current culture's text format on its way
                ' into the Date variable.
                FechaReciba = DTAlta(0).ToString
                Fecha = DTAlta(9).ToString
                xlHoja1.Cells(x, 1) = FechaReciba
                xlHoja1.Cells(x, 2) = DTAlta(1).ToString
                xlHoja1.Cells(x, 3) = DTAlta(2).ToString
                xlHoja1.Cells(x, 4) = DTAlta(3).ToString
                xlHoja1.Cells(x, 5) = DTAlta(4).ToString
                xlHoja1.Cells(x, 6) = DTAlta(5).ToString
                xlHoja1.Cells(x, 7) = DTAlta(6).ToString
                xlHoja1.Cells(x, 8) = DTAlta(7).ToString
                xlHoja1.Cells(x, 9) = DTAlta(8).ToString
                ' Column 10, under LOTE DEL PROVEEDOR, gets the value read from index 9 by way of
                ' Fecha.
                xlHoja1.Cells(x, 10) = Fecha
                xlHoja1.Cells(x, 11) = DTAlta(10).ToString
                xlHoja1.Cells(x, 12) = DTAlta(11).ToString 'Lote Recepcion
                xlHoja1.Cells(x, 13) = DTAlta(12).ToString
                xlHoja1.Cells(x, 14) = DTAlta(13).ToString
                xlHoja1.Cells(x, 15) = DTAlta(14).ToString
                xlHoja1.Cells(x, 16) = DTAlta(15).ToString
                xlHoja1.Cells(x, 17) = DTAlta(16).ToString
                xlHoja1.Cells(x, 18) = DTAlta(17).ToString
                xlHoja1.Cells(x, 19) = DTAlta(18).ToString
                xlHoja1.Cells(x, 20) = DTAlta(19).ToString
                xlHoja1.Cells(x, 21) = DTAlta(20).ToString
                xlHoja1.Cells(x, 22) = DTAlta(21).ToString

                x = x + 1
            End While
            DTAlta.Close()
        End If

        ' The logo is placed at fixed coordinates, 365 points from the left and 15 from the top,
        ' instead of at a cell's position.
        xlHoja1.Shapes.AddPicture("C:\WallsBrarotra\" & "GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse,
                                  Microsoft.Office.Core.MsoTriState.msoCTrue, 365, 15, 112, 73.08)
        xlHoja1.Range("A:Z").HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        ' AutoFit runs after all rows are written, so widths fit the longest values in A to Z.
        xlHoja1.Range("A:Z").EntireColumn.AutoFit()

        With xlHoja1
            With .PageSetup
                .Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape   'Horientación
                .LeftMargin = xlapp.CentimetersToPoints(1.5)
                .RightMargin = xlapp.CentimetersToPoints(1.3)
                .BottomMargin = xlapp.CentimetersToPoints(1.5)
                .Zoom = False
                .FitToPagesTall = False
                ' Fits the 22 columns to one page wide, with as many pages tall as needed, after
                ' Zoom is turned off.
                .FitToPagesWide = 1
            End With
        End With

        xlapp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        xlapp.Interactive = True
        ' Opens Excel's print dialog for the finished sheet, as in the accept handler.
        xlapp.SendKeys("^p")
        xlapp.SendKeys("{NUMLOCK}")
        xlapp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        xlapp.Interactive = True
        ' The connection is closed only when every earlier step succeeds; an exception above
        ' leaves it open.
        Sql.Close()

    End Sub

    ''' <summary>
    ''' Closes the form without building a report; any Excel instance already started stays open.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub
End Class
