' Builds a retention-samples report as a new Excel worksheet through COM interop, then opens
' Excel's print dialog on it. The Aceptar handler writes the fixed header, the chosen date range
' and the column headings. It then fills one sheet row per record returned by a stored procedure
' for that range, and adds a signature block and a manual page break after every 46 records. A
' final signature block closes any partial last page, after which print layout is set and Ctrl+P
' is sent to Excel. The other two handlers close the form or reset both date pickers to today.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel

Public Class FrmReporteMuestrasRetencion
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Row cursor for the sheet; it starts at the parameters row 9, moves to 11 for the column
        ' headings and to 13 for the first data row, and only grows after that.
        Dim i As Integer = 9
        ' Data rows per printed page; the loop writes a signature block and a page break each time
        ' this many rows have been written since the last break.
        Dim records As Integer = 46
        Dim misExcel As Excel.Application
        Dim ObjetoLibro As Excel.Workbook
        Dim ObjetoHoja As Excel.Worksheet
        Dim headerColor As Color
        Dim ColorEncabezado As Color
        Dim FechaActual = Today
        Dim Formato As String = ""
        Dim Revision As String = ""
        Dim Pagina As String = ""
        Dim Codigo As String = ""
        Dim TipoCrema As String = ""
        Dim CodigoFormula As String = ""
        Dim NumeroLote As String = ""
        Dim Cantidad As String = ""
        Dim Unidad As String = ""
        Dim FechaElaboracion As String = ""
        Dim FechaVencimiento As String = ""
        headerColor = Color.FromArgb(0, 197, 224, 179)
        ColorEncabezado = Color.FromArgb(0, 217, 217, 217)
        ' Excel is shown at once, but the wait cursor and Interactive = False keep user input off
        ' the sheet while it is filled; the error exit and the normal end both undo these two
        ' settings.
        misExcel = New Excel.Application() ' Creamos la aplicación de excel
        misExcel.Visible = True
        misExcel.WindowState = Excel.XlWindowState.xlMinimized
        misExcel.WindowState = Excel.XlWindowState.xlMaximized
        misExcel.Cursor = Excel.XlMousePointer.xlWait
        misExcel.Interactive = False
        ObjetoLibro = misExcel.Workbooks.Add() ' Creamos el libro de trabajo
        ObjetoHoja = ObjetoLibro.Worksheets.Add()
        ' Rows 1 to 12 hold the header, the date-parameter row and the two-row column headings, so
        ' they repeat at the top of every printed page.
        ObjetoHoja.PageSetup.PrintTitleRows = "$1:$12"
        For Each objWindow As Excel.Window In misExcel.Windows
            objWindow.Activate()
        Next
        'Encabezado
        Encabezado_SGCI_V2(ObjetoHoja, "MUESTRAS DE RETENCIÓN", 2, "MUESTRAS DE RETENCIÓN", " VFF-COC-REG-020 ", "19/11/2019", "06/02/2025", "02", 1, 1, 117, 30)
        ' The header call must come first, since these lines look up a shape named LogoEmpresa on
        ' the sheet and move it, in points.
        ObjetoHoja.Shapes.Item("LogoEmpresa").Left = 64 'Izquierda
        ObjetoHoja.Shapes.Item("LogoEmpresa").Top = 30 'posición vertical en el libro
        'PARAMETROS DE REPORTE
        ObjetoHoja.Cells(i, 2) = "Fecha Inicial"
        ' Row 9 holds three label and value pairs: start date label in B with its value merged
        ' over C:D, end date label merged over F:G with its value over H:I, and today's date label
        ' in K with its value over L:M.
        ObjetoHoja.Cells(i, 2).Interior.Color = ColorEncabezado
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 3), ObjetoHoja.Cells(i, 4)).Merge()
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i, 4)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i, 4)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i, 4)).WrapText = True
        ObjetoHoja.Cells(i, 2).Font.Bold = True
        ' Dates are written as yyyy-MM-dd text, matching the other two value cells in this row.
        ObjetoHoja.Cells(i, 3) = Format(Me.DTPFechaInicial.Value, "yyyy-MM-dd")
        ObjetoHoja.Cells(i, 6) = "Fecha Final"
        ObjetoHoja.Cells(i, 6).Interior.Color = ColorEncabezado
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 6), ObjetoHoja.Cells(i, 7)).Merge()
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 8), ObjetoHoja.Cells(i, 9)).Merge()
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 6), ObjetoHoja.Cells(i, 9)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 6), ObjetoHoja.Cells(i, 9)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 6), ObjetoHoja.Cells(i, 9)).WrapText = True
        ObjetoHoja.Cells(i, 6).Font.Bold = True
        ObjetoHoja.Cells(i, 8) = Format(Me.DTPFechaFinal.Value, "yyyy-MM-dd")
        ObjetoHoja.Cells(i, 11) = "Fecha"
        ObjetoHoja.Cells(i, 11).Interior.Color = ColorEncabezado
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 12), ObjetoHoja.Cells(i, 13)).Merge()
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 11), ObjetoHoja.Cells(i, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 11), ObjetoHoja.Cells(i, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 11), ObjetoHoja.Cells(i, 13)).WrapText = True
        ObjetoHoja.Cells(i, 11).Font.Bold = True
        ObjetoHoja.Cells(i, 12) = Format(Today, "yyyy-MM-dd")
        i = 11
        'ENCABEZADOS
        ObjetoHoja.Cells(i, 2) = "Fecha Ingreso"
        ' Each heading spans rows 11 and 12; the B:C, E:H and L:M spans are merged again on every
        ' data row so values line up under their headings.
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i + 1, 3)).Merge()
        ObjetoHoja.Cells(i, 4) = "Lote"
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 4), ObjetoHoja.Cells(i + 1, 4)).Merge()
        ObjetoHoja.Cells(i, 5) = "Presentacion"
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 5), ObjetoHoja.Cells(i + 1, 8)).Merge()
        ObjetoHoja.Cells(i, 9) = "Cantidad"
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 9), ObjetoHoja.Cells(i + 1, 9)).Merge()
        ObjetoHoja.Cells(i, 10) = "Fecha de Caducidad"
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 10), ObjetoHoja.Cells(i + 1, 11)).Merge()
        ObjetoHoja.Cells(i, 12) = "Descripción"
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 12), ObjetoHoja.Cells(i + 1, 13)).Merge()
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i + 1, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i + 1, 13)).Interior.Color = ColorEncabezado
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i + 1, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i + 1, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i + 1, 13)).WrapText = True
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i + 1, 13)).Font.Bold = True
        'ASIGNACION DE ENCABEZADOS E OBTENCION DE VARIABLE GLOBAL (CONNECTION)
        i += 2
        ' msgError doubles as the failure flag: any non-empty value after the Using block stops
        ' the report before the signatures and print setup.
        Dim msgError As String = String.Empty
        Dim regLeidos As Integer = 0
        Dim regLimite As Integer = 50
        ' conection is the connection string defined outside this form; the Using block closes the
        ' connection on every way out.
        Using conectionSQL As New SqlConnection(conection)
            Try
                conectionSQL.Open()
            Catch ex As Exception
                msgError = "Error: " & ex.Message
            End Try
            ' If Open threw, the state is not Open, and the Else branch replaces the caught text
            ' with the fixed connection message.
            If conectionSQL.State = ConnectionState.Open Then
                Using cmd As New SqlCommand("sp_GetMuestrasRetencion", conectionSQL)
                    cmd.CommandType = CommandType.StoredProcedure
                    cmd.CommandTimeout = 300
                    ' .Date drops the time part of each picker, so a start picked in the afternoon
                    ' is sent as midnight of that day.
                    cmd.Parameters.AddWithValue("@dateStart", Me.DTPFechaInicial.Value.Date)
                    cmd.Parameters.AddWithValue("@dateEnd", Me.DTPFechaFinal.Value.Date)
                    Try
                        ' Each result row fills columns B, D, E, I, J and L from reader columns 1
                        ' to 6, in that order; reader column 0 is not written.
                        Dim reader As SqlDataReader = cmd.ExecuteReader()
                        While reader.Read() = True
                            ObjetoHoja.Cells(i, 2) = reader.Item(1)
                            ObjetoHoja.Cells(i, 4) = reader.Item(2)
                            ObjetoHoja.Cells(i, 5) = reader.Item(3)
                            ObjetoHoja.Cells(i, 9) = reader.Item(4)
                            ObjetoHoja.Cells(i, 10) = reader.Item(5)
                            ObjetoHoja.Cells(i, 12) = reader.Item(6)
                            ' Merges B:C, E:H and L:M on each data row, the same spans as the
                            ' headings above.
                            ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i, 3)).Merge()
                            ObjetoHoja.Range(ObjetoHoja.Cells(i, 5), ObjetoHoja.Cells(i, 8)).Merge()
                            ObjetoHoja.Range(ObjetoHoja.Cells(i, 12), ObjetoHoja.Cells(i, 13)).Merge()
                            ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                            i += 1
                            regLeidos += 1
                            ' Example: the first page holds data rows 13 to 58; after the 46th row
                            ' i is 59, the labels go on row 62, the role names with top borders on
                            ' row 65, a page break is set above row 66, and the next page's data
                            ' starts at row 66.
                            If regLeidos >= records Then
                                i += 3
                                ObjetoHoja.Cells(i, 3) = "Entregó"
                                ObjetoHoja.Range(ObjetoHoja.Cells(i, 3), ObjetoHoja.Cells(i, 4)).Merge()
                                ObjetoHoja.Cells(i, 7) = "Elaboró"
                                ObjetoHoja.Range(ObjetoHoja.Cells(i, 7), ObjetoHoja.Cells(i, 8)).Merge()
                                ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                                ObjetoHoja.Cells(i, 11) = "Revisó"
                                ObjetoHoja.Range(ObjetoHoja.Cells(i, 11), ObjetoHoja.Cells(i, 12)).Merge()
                                ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                                i += 3
                                ' The empty first cell is still merged and given a top border, so
                                ' a signature line is drawn under Entregó without a role name.
                                ObjetoHoja.Cells(i, 3) = ""
                                ObjetoHoja.Range(ObjetoHoja.Cells(i, 3), ObjetoHoja.Cells(i, 4)).Merge()
                                ObjetoHoja.Range(ObjetoHoja.Cells(i, 3), ObjetoHoja.Cells(i, 4)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous 'cuadro abajo
                                ObjetoHoja.Cells(i, 7) = "Auxiliar de calidad"
                                ObjetoHoja.Range(ObjetoHoja.Cells(i, 7), ObjetoHoja.Cells(i, 8)).Merge()
                                ObjetoHoja.Range(ObjetoHoja.Cells(i, 7), ObjetoHoja.Cells(i, 8)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous 'cuadro abajo
                                ObjetoHoja.Cells(i, 11) = "Supervisor de Control de Calidad"
                                ObjetoHoja.Range(ObjetoHoja.Cells(i, 11), ObjetoHoja.Cells(i, 12)).Merge()
                                ObjetoHoja.Range(ObjetoHoja.Cells(i, 11), ObjetoHoja.Cells(i, 12)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous 'cuadro abajo
                                ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                                ObjetoHoja.HPageBreaks.Add(ObjetoHoja.Cells(i + 1, 1))
                                i = i + 1
                                ' Resetting the counter makes the block after the loop run only
                                ' for a partial last page.
                                regLeidos = 0
                            End If
                        End While
                    Catch ex As SqlException
                        ' Read errors leave the rows already written on the sheet; only the
                        ' message is recorded.
                        msgError = "SQL Error: " & ex.Message
                    Catch ex As Exception
                        msgError = "Error: " & ex.Message
                    End Try
                End Using
            Else
                msgError = "Error: No se pudo establecer la conexión a sql."
            End If
        End Using
        ' On failure the cursor and Interactive are restored so Excel stays usable, and the
        ' handler returns with the partly built workbook left open.
        If msgError <> String.Empty Then
            misExcel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            misExcel.Interactive = True
            MessageBox.Show(msgError)
            Exit Sub
        End If
        ' Closes a last page holding 1 to 45 rows with the same signature block; when the record
        ' count is zero or an exact multiple of 46, regLeidos is 0 here and nothing more is
        ' written.
        If regLeidos > 0 Then
            i = i + 3
            ObjetoHoja.Cells(i, 3) = "Entregó"
            ObjetoHoja.Range(ObjetoHoja.Cells(i, 3), ObjetoHoja.Cells(i, 4)).Merge()
            ObjetoHoja.Cells(i, 7) = "Elaboró"
            ObjetoHoja.Range(ObjetoHoja.Cells(i, 7), ObjetoHoja.Cells(i, 8)).Merge()
            ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            ObjetoHoja.Cells(i, 11) = "Revisó"
            ObjetoHoja.Range(ObjetoHoja.Cells(i, 11), ObjetoHoja.Cells(i, 12)).Merge()
            ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            i += 3
            ObjetoHoja.Cells(i, 3) = ""
            ObjetoHoja.Range(ObjetoHoja.Cells(i, 3), ObjetoHoja.Cells(i, 4)).Merge()
            ObjetoHoja.Range(ObjetoHoja.Cells(i, 3), ObjetoHoja.Cells(i, 4)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous 'cuadro abajo
            ObjetoHoja.Cells(i, 7) = "Auxiliar de calidad"
            ObjetoHoja.Range(ObjetoHoja.Cells(i, 7), ObjetoHoja.Cells(i, 8)).Merge()
            ObjetoHoja.Range(ObjetoHoja.Cells(i, 7), ObjetoHoja.Cells(i, 8)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous 'cuadro abajo
            ObjetoHoja.Cells(i, 11) = "Supervisor de Control de Calidad"
            ObjetoHoja.Range(ObjetoHoja.Cells(i, 11), ObjetoHoja.Cells(i, 12)).Merge()
            ObjetoHoja.Range(ObjetoHoja.Cells(i, 11), ObjetoHoja.Cells(i, 12)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous 'cuadro abajo
            ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        End If
        ' Ajustar ancho de las columnas
        ObjetoHoja.Range("K:L").ColumnWidth = 11.5
        ' Centers row i, the row where the cursor ended.
        ObjetoHoja.Range(ObjetoHoja.Cells(i, 2), ObjetoHoja.Cells(i, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter 'centrar texto o números
        ' Configurar impresión
        ObjetoHoja.PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait            ' Establecer orientación a vertical
        ObjetoHoja.PageSetup.LeftMargin = misExcel.CentimetersToPoints(0.64)            ' Establecer márgenes a 0.64 cm
        ObjetoHoja.PageSetup.RightMargin = misExcel.CentimetersToPoints(1.4)            ' Establecer márgenes a 1.4 cm
        ObjetoHoja.PageSetup.BottomMargin = misExcel.CentimetersToPoints(1.5)            ' Establecer márgenes a 1.5 cm
        ' Zoom = False hands scaling to the fit settings: one page wide with height unconstrained,
        ' so the manual breaks every 46 rows decide the vertical pagination.
        ObjetoHoja.PageSetup.Zoom = False
        ObjetoHoja.PageSetup.FitToPagesTall = False
        ObjetoHoja.PageSetup.FitToPagesWide = 1
        misExcel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        misExcel.Interactive = True
        'MOSTRAR VENTANA DE CONFIGURACIÓN DE IMPRESIÓN
        misExcel.SendKeys("^p")
        misExcel.SendKeys("{NUMLOCK}")
        misExcel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        misExcel.Interactive = True
    End Sub
    ''' <summary>
    ''' Closes the form without building a report.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Bound to BtnLimpiar through Handles; sets both pickers to today, so the next report covers a
    ''' single day.
    ''' </summary>
    Private Sub limpiar() Handles BtnLimpiar.Click
        Me.DTPFechaInicial.Value = Today
        Me.DTPFechaFinal.Value = Today
    End Sub
End Class
