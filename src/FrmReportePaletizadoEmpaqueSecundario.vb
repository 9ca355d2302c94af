' Builds a two-sheet Excel report of secondary-packaging pieces and pallets for a chosen date
' range, then opens Excel's print dialog. The Aceptar handler turns both date pickers into
' yyyy-MM-dd strings and passes them to two SQL Server queries. Each reader fills its own sheet
' through the shared row counter j, which is reset so both tables start at the same row. Limpiar
' resets the pickers and is run on load and by the Limpiar button. The workbook stays open and
' unsaved in Excel for the user.
Imports System.Data.SqlClient
Public Class FrmReportePaletizadoEmpaqueSecundario
    ''' <summary>
    ''' Puts both pickers back to a fixed default range whose start is before its end, so Aceptar
    ''' produces a report straight away.
    ''' </summary>
    Private Sub Limpiar()
        DTPFechaInicio.Value = #01/01/2023#
        DTPFechaFin.Value = #08/31/2023#
    End Sub
    Private Sub FrmReportePaletizadoEmpaqueSecundario_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Limpiar()
    End Sub

    ''' <summary>
    ''' Does the whole export in one pass: it creates the workbook and sheets, writes the headers,
    ''' streams each query into its sheet, sets up the pages, and only then hands Excel back to the
    ''' user.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click

        Dim FechaInicio As String = ""
        Dim FechaFin As String = ""
        ' Formatting to yyyy-MM-dd drops the time part of each picker, so each query filter
        ' compares whole dates in an unambiguous text form.
        FechaInicio = Format(DTPFechaInicio.Value, "yyyy-MM-dd")
        FechaFin = Format(DTPFechaFin.Value, "yyyy-MM-dd")


        Dim FechaActual As String = ""
        Dim CodigoProd As String = ""
        Dim CodigoProd2 As String = ""
        Dim CodigoProd3 As String = ""
        Dim CodigoProd4 As String = ""
        Dim CodigoProd5 As String = ""
        Dim CodigoProd6 As String = ""
        Dim CodigoProd7 As String = ""
        Dim CodigoProd8 As String = ""
        Dim CodigoProd9 As String = ""
        Dim CodigoProd10 As String = ""
        Dim CodigoProd11 As String = ""
        ' j is the current worksheet row; row 10 holds the column headers and data starts at row
        ' 11.
        Dim i As Integer = 9
        Dim j As Integer = 10
        Dim cerrar As Boolean
        Dim excel As Microsoft.Office.Interop.Excel.Application
        Dim libros_trabajo As Microsoft.Office.Interop.Excel.Workbook
        Dim hoja_trabajo, HojaPal, HojaE As Microsoft.Office.Interop.Excel.Worksheet
        Dim colorFondo, color2 As Color
        Dim ColorIndice As Integer = 2

        ' The header fill colour; the header text uses palette index 2 (ColorIndice), which is
        ' white in Excel's default palette.
        colorFondo = Color.FromArgb(0, 31, 78, 121)
        color2 = Color.FromArgb(0, 191, 191, 191)

        ' The check compares the full picker values; when the start is after the end, the empty
        ' branch means no workbook is created and no message is shown.
        If DTPFechaInicio.Value > DTPFechaFin.Value Then
        Else
            'Elementos basicos de Excel
            excel = New Microsoft.Office.Interop.Excel.Application
            excel.Visible = True
            ' Minimising and then maximising leaves the visible window maximised, so the user
            ' watches the sheets fill while input is blocked.
            excel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
            excel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized
            excel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait
            excel.Interactive = False 'Deshabilita la entrada del usuario hasta que se termine de ejecutar la macro, para evitar que el usuario manipule la hoja
            libros_trabajo = excel.Workbooks.Add                         'Aqui se anade un libro nuevo
            ' Worksheets.Add inserts each new sheet before the active one, so the pallet sheet
            ' added next ends up to the left of this one.
            hoja_trabajo = CType(libros_trabajo.Worksheets.Add(), Microsoft.Office.Interop.Excel.Worksheet)
            HojaPal = CType(libros_trabajo.Worksheets.Add(), Microsoft.Office.Interop.Excel.Worksheet)

            For Each XWnd As Microsoft.Office.Interop.Excel.Window In excel.Windows
                XWnd.Activate()
            Next

            ' The shared header helper writes each sheet's title block; the tables below it start
            ' at row 10.
            Encabezado_SGCI_V2(hoja_trabajo, "EMPAQUE SECUNDARIO", 2, "EMPAQUE SECUNDARIO", "-", "-", "-", "-", 1, 1, 65, 30)
            Encabezado_SGCI_V2(HojaPal, "PALETIZADO", 2, "PALETIZADO", "-", "-", "-", "-", 1, 1, 65, 30)

            j = 10

            hoja_trabajo.Cells(j, 2) = "FECHA"
            hoja_trabajo.Cells(j, 3) = "CÓDIGO"
            hoja_trabajo.Range(hoja_trabajo.Cells(j, 3), hoja_trabajo.Cells(j, 5)).Merge ' Combinar casillas
            hoja_trabajo.Cells(j, 6) = "PRODUCTO"
            hoja_trabajo.Range(hoja_trabajo.Cells(j, 6), hoja_trabajo.Cells(j, 9)).Merge ' Combinar casillas
            hoja_trabajo.Cells(j, 10) = "PRESENTACIÓN"
            hoja_trabajo.Range(hoja_trabajo.Cells(j, 10), hoja_trabajo.Cells(j, 11)).Merge ' Combinar casillas
            hoja_trabajo.Cells(j, 12) = "HORA_INICIO"
            hoja_trabajo.Cells(j, 13) = "HORA_FIN"

            ' Styling covers B to M, the full width of the merged header.
            hoja_trabajo.Range(hoja_trabajo.Cells(j, 2), hoja_trabajo.Cells(j, 13)).Interior.Color = colorFondo
            hoja_trabajo.Range(hoja_trabajo.Cells(j, 2), hoja_trabajo.Cells(j, 13)).Font.ColorIndex = ColorIndice
            hoja_trabajo.Range(hoja_trabajo.Cells(j, 2), hoja_trabajo.Cells(j, 13)).Font.Bold = True ' negrita
            hoja_trabajo.Range(hoja_trabajo.Cells(j, 2), hoja_trabajo.Cells(j, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'bordes
            hoja_trabajo.Range(hoja_trabajo.Cells(j, 2), hoja_trabajo.Cells(j, 13)).Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter 'Alinear al centro


            ' The pallet sheet repeats the same header so both tables line up column for column.
            HojaPal.Cells(j, 2) = "FECHA"
            HojaPal.Cells(j, 3) = "CÓDIGO"
            HojaPal.Range(HojaPal.Cells(j, 3), HojaPal.Cells(j, 5)).Merge ' Combinar casillas
            HojaPal.Cells(j, 6) = "PRODUCTO"
            HojaPal.Range(HojaPal.Cells(j, 6), HojaPal.Cells(j, 9)).Merge ' Combinar casillas
            HojaPal.Cells(j, 10) = "PRESENTACIÓN"
            HojaPal.Range(HojaPal.Cells(j, 10), HojaPal.Cells(j, 11)).Merge ' Combinar casillas
            HojaPal.Cells(j, 12) = "HORA_INICIO"
            HojaPal.Cells(j, 13) = "HORA_FIN"

            HojaPal.Range(HojaPal.Cells(j, 2), HojaPal.Cells(j, 13)).Interior.Color = colorFondo
            HojaPal.Range(HojaPal.Cells(j, 2), HojaPal.Cells(j, 13)).Font.ColorIndex = ColorIndice
            HojaPal.Range(HojaPal.Cells(j, 2), HojaPal.Cells(j, 13)).Font.Bold = True ' negrita
            HojaPal.Range(HojaPal.Cells(j, 2), HojaPal.Cells(j, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'bordes
            HojaPal.Range(HojaPal.Cells(j, 2), HojaPal.Cells(j, 13)).Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter 'Alinear al centro

            ' Moves past the header so the first data row is 11.
            j = j + 1

            Dim ConSQLEmp As New SqlConnection
            Dim cmdSQLEmp As SqlCommand
            Dim dtrEmp As SqlDataReader

            ConSQLEmp.ConnectionString = conection
            ConSQLEmp.Open()
            ' The inner joins leave out pieces whose presentation code or unit has no catalog row.
            ' PRESENTACIÓN joins quantity and unit with a space, e.g. 500 and "g" give "500 g".
            ' The times come back from the server already as HH:mm text.
            cmdSQLEmp = New SqlCommand(" select PES.Fecha AS FECHA,PES.Codigo_Presentacion AS CÓDIGO,CP.Descripcion AS PRODUCTO,CONCAT(CP.Cantidad, ' ', UM.Unidad_Medida) AS PRESENTACIÓN," & _
                                    "  FORMAT(PES.HoraInicio, 'HH:mm') AS HORA_INICIO,FORMAT(PES.HoraFin, 'HH:mm') AS HORA_FIN " & _
                                    " from Piezas_EmpSecundario PES " & _
                                    " INNER JOIN Catalogo_Presentaciones CP ON CP.Codigo_Presentacion=PES.Codigo_Presentacion " & _
                                    " INNER JOIN Catalogo_UnidadMedida UM on UM.Id_UnidadMedida = CP.Id_UnidadMedida " & _
                                    " where PES.Fecha between @FechaInicio and @FechaFin " & _
                                    " ORDER BY PES.Fecha ", ConSQLEmp)
            ' The parameters are sent as strings, and the server converts them to compare with
            ' Fecha. BETWEEN includes both ends.
            cmdSQLEmp.Parameters.AddWithValue("@FechaInicio", FechaInicio)
            cmdSQLEmp.Parameters.AddWithValue("@FechaFin", FechaFin)
            dtrEmp = cmdSQLEmp.ExecuteReader

            ' A NULL in another column becomes DBNull, and assigning it to a String throws. A
            ' missing HoraInicio or HoraFin is written as an empty cell.
            While dtrEmp.Read
                FechaActual = Format(dtrEmp(0), "yyyy-MM-dd")
                CodigoProd = dtrEmp(1)
                CodigoProd2 = dtrEmp(2)
                CodigoProd3 = dtrEmp(3)
                CodigoProd4 = dtrEmp(4).ToString()
                CodigoProd5 = dtrEmp(5).ToString()

                hoja_trabajo.Cells(j, 2) = FechaActual
                hoja_trabajo.Cells(j, 3) = CodigoProd
                ' Each data row repeats the header merges so every value spans the same columns as
                ' its heading.
                hoja_trabajo.Range(hoja_trabajo.Cells(j, 3), hoja_trabajo.Cells(j, 5)).Merge ' Combinar casillas
                hoja_trabajo.Cells(j, 6) = CodigoProd2
                hoja_trabajo.Range(hoja_trabajo.Cells(j, 6), hoja_trabajo.Cells(j, 9)).Merge ' Combinar casillas
                hoja_trabajo.Cells(j, 10) = CodigoProd3
                hoja_trabajo.Range(hoja_trabajo.Cells(j, 10), hoja_trabajo.Cells(j, 11)).Merge ' Combinar casillas
                hoja_trabajo.Cells(j, 12) = CodigoProd4
                hoja_trabajo.Cells(j, 13) = CodigoProd5
                hoja_trabajo.Range(hoja_trabajo.Cells(j, 2), hoja_trabajo.Cells(j, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'bordes
                hoja_trabajo.Range(hoja_trabajo.Cells(j, 2), hoja_trabajo.Cells(j, 13)).Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter 'Alinear al centro

                j = j + 1

            End While
            ' The reader is closed before its connection. The pallet query then runs on a new
            ' connection of its own.
            dtrEmp.Close()
            ConSQLEmp.Close()

            ' j was advanced by the packaging rows, e.g. three rows leave it at 14. The reset
            ' makes pallet rows start at row 11 as well.
            j = 11
            Dim ConSQLPal As New SqlConnection
            Dim cmdSQLPal As SqlCommand
            Dim dtrPal As SqlDataReader

            ConSQLPal.ConnectionString = conection
            ConSQLPal.Open()
            ' For each pallet in the range, three subqueries gather the distinct codes,
            ' descriptions and presentations of its boxes into one text each with FOR XML PATH.
            ' STUFF(…, 1, 2, '') removes the leading ", ", so codes A1 and B2 give ", A1, B2" and
            ' then "A1, B2". The time subqueries use length 0, which removes nothing. They return
            ' the earliest start and latest end as HH:mm text, and because that form is
            ' zero-padded and 24-hour, text order matches time order.
            cmdSQLPal = New SqlCommand(" SELECT PL.Fecha_Pallet, " & _
                                       " (SELECT STUFF((SELECT DISTINCT ', ' + CP.Codigo_Presentacion AS CÓDIGO" &
                                       " FROM Cajas_Pallet CP  " &
                                       " WHERE PL.No_Pallet=CP.Id_Pallet" &
                                       " FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 2, '') AS CÓDIGO), " & _
                                       " (SELECT STUFF((SELECT DISTINCT ', ' + CPR.Descripcion AS PRODUCTO" &
                                       " FROM Cajas_Pallet CP" &
                                       " INNER JOIN Catalogo_Presentaciones CPR ON CP.Codigo_Presentacion=CPR.Codigo_Presentacion " &
                                       " WHERE PL.No_Pallet=CP.Id_Pallet" &
                                       " FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 2, '') AS PRODUCTO), " & _
                                       " (SELECT STUFF((SELECT DISTINCT ', ' + CONCAT(CPR.Cantidad, ' ', UM.Unidad_Medida) AS PRESENTACIÓN" &
                                       " FROM Cajas_Pallet CP " &
                                       " INNER JOIN Catalogo_Presentaciones CPR ON CP.Codigo_Presentacion=CPR.Codigo_Presentacion" &
                                       " INNER JOIN Catalogo_UnidadMedida UM on UM.Id_UnidadMedida = CPR.Id_UnidadMedida " &
                                       " WHERE PL.No_Pallet=CP.Id_Pallet FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 2, '') " & _
                                       "AS PRESENTACIÓN), " & _
                                       " (SELECT STUFF((SELECT  MIN(FORMAT(HoraIniEmpacado, 'HH:mm')) FROM Cajas_Pallet CP  " & _
                                    " WHERE PL.No_Pallet=CP.Id_Pallet" & _
                                    " FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 0, '') AS HORA_INICIO), " & _
                                       " (SELECT STUFF((SELECT MAX(FORMAT(HoraFinEmpacado, 'HH:mm')) FROM Cajas_Pallet CP  " & _
                                    " WHERE PL.No_Pallet=CP.Id_Pallet" & _
                                    " FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 0, '') AS HORA_FIN) " & _
                                    " FROM Pallets_Lote PL " & _
                                    " WHERE Fecha_Pallet between @FechaInicio and @FechaFin ", ConSQLPal)
            ' The same date strings as the packaging query, so both sheets cover one range.
            cmdSQLPal.Parameters.AddWithValue("@FechaInicio", FechaInicio)
            cmdSQLPal.Parameters.AddWithValue("@FechaFin", FechaFin)
            dtrPal = cmdSQLPal.ExecuteReader

            ' A pallet with no rows in Cajas_Pallet gets NULL in every subquery, and those
            ' columns are written as empty cells. There is no ORDER BY, so pallets come in whatever
            ' order the server returns.
            While dtrPal.Read
                ' Date formatting matches the packaging sheet so both columns read the same way.
                FechaActual = Format(dtrPal(0), "yyyy-MM-dd")
                CodigoProd6 = dtrPal(1).ToString()
                CodigoProd7 = dtrPal(2).ToString()
                CodigoProd8 = dtrPal(3).ToString()
                CodigoProd9 = dtrPal(4).ToString()
                CodigoProd10 = dtrPal(5).ToString()

                HojaPal.Cells(j, 2) = FechaActual
                HojaPal.Cells(j, 3) = CodigoProd6
                HojaPal.Range(HojaPal.Cells(j, 3), HojaPal.Cells(j, 5)).Merge ' Combinar casillas
                HojaPal.Cells(j, 6) = CodigoProd7
                HojaPal.Range(HojaPal.Cells(j, 6), HojaPal.Cells(j, 9)).Merge ' Combinar casillas
                HojaPal.Cells(j, 10) = CodigoProd8
                HojaPal.Range(HojaPal.Cells(j, 10), HojaPal.Cells(j, 11)).Merge ' Combinar casillas
                HojaPal.Cells(j, 12) = CodigoProd9
                HojaPal.Cells(j, 13) = CodigoProd10
                ' Borders are drawn row by row, so they stop at the last written row.
                HojaPal.Range(HojaPal.Cells(j, 2), HojaPal.Cells(j, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'bordes
                HojaPal.Range(HojaPal.Cells(j, 2), HojaPal.Cells(j, 13)).Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter 'Alinear al centro

                j = j + 1

            End While
            dtrPal.Close()
            ConSQLPal.Close()


            ' Portrait, with margins given in centimetres and converted to points. Zoom must be
            ' False for the FitToPages settings to apply: the width fits one page while
            ' FitToPagesTall = False lets the height run over as many pages as needed.
            hoja_trabajo.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlPortrait ' PAGESETUP
            hoja_trabajo.PageSetup.LeftMargin = excel.CentimetersToPoints(0.64)
            hoja_trabajo.PageSetup.RightMargin = excel.CentimetersToPoints(1.4)
            hoja_trabajo.PageSetup.BottomMargin = excel.CentimetersToPoints(1.5)
            hoja_trabajo.PageSetup.Zoom = False
            hoja_trabajo.PageSetup.FitToPagesTall = False
            hoja_trabajo.PageSetup.FitToPagesWide = 1

            ' Same page setup for the pallet sheet, so both print alike.
            HojaPal.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlPortrait ' PAGESETUP
            HojaPal.PageSetup.LeftMargin = excel.CentimetersToPoints(0.64)
            HojaPal.PageSetup.RightMargin = excel.CentimetersToPoints(1.4)
            HojaPal.PageSetup.BottomMargin = excel.CentimetersToPoints(1.5)
            HojaPal.PageSetup.Zoom = False
            HojaPal.PageSetup.FitToPagesTall = False
            HojaPal.PageSetup.FitToPagesWide = 1

            ' The cursor and input must be restored before the print shortcut is sent, otherwise
            ' Excel would still refuse user interaction in the dialog.
            excel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            excel.Interactive = True

            ' Sends Ctrl+P to the Excel window to open its print dialog for the active sheet.
            excel.SendKeys("^p") ' CTRL + letra P

            '-----Para permitir que se abra el cuadro de dialogo de impresion
            excel.SendKeys("{NUMLOCK}")

            '--- Desbloquea Microsoft Excel para poder usarlo
            excel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            excel.Interactive = True

            '----------Fin de exportacion

        End If

    End Sub

    ''' <summary>
    ''' Closes only this form; any Excel workbook already generated stays open.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the default date range without touching any workbook already exported.
    ''' </summary>
    Private Sub BtnLimpiar_Click(sender As Object, e As EventArgs) Handles BtnLimpiar.Click
        Limpiar()
    End Sub

End Class
