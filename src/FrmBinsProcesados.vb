''' <summary>
''' Windows form that builds a printable "bin release" sheet in a new Excel workbook for one run
''' folio, passed to the constructor and kept in _folio. Clicking Button1 fills a fixed header and
''' label block, then writes one row per bin read from SQL Server for that folio, then adds an
''' observations box and signature lines. After the read loop, the date and summed green weight go
''' back into the label block. The click then opens Excel's print dialog through keystrokes. If the
''' read fails, it shows the error and stops with the partly built workbook still open.
''' </summary>
Public Class FrmBinsProcesados

    Private _folio As Integer

    ''' <summary>
    ''' The folio must be known at construction because the form has no other way to receive it.
    ''' </summary>
    Public Sub New(ByVal folio As Integer)
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._folio = folio
    End Sub

    ''' <summary>
    ''' Excel is made visible first but locked (wait cursor, Interactive off) while the sheet is
    ''' built, and is unlocked again on both the error exit and the print path.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Row cursor for the sheet body; each section advances it, so the rows after the bin list
        ' depend on how many rows were read.
        Dim g As Integer = 9
        Dim Currentcolor As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 197, 224, 179)
        Dim Currentcolorr As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 217, 217, 217)

        Dim dia As Date = Today
        Dim SOLIC_FR_RU As String = ""
        Dim SOLIC_FR_RP As String = ""
        Dim SOLIC_FR_RH As String = ""
        Dim SOLIC_FR_EU As String = ""
        Dim SOLIC_FR_EP As String = ""
        Dim SOLIC_FR_EH As String = ""
        Dim SOLIC_FR_USU As String = ""
        Dim SOLIC_FR_PSU As String = ""
        Dim SOLIC_FR_HSU As String = ""
        Dim REAL_FR_USU As String = ""
        Dim REAL_FR_PSU As String = ""
        Dim REAL_FR_HSU As String = ""

        Dim app As New Microsoft.Office.Interop.Excel.Application
        Dim row = 40
        app.Visible = True
        ' Minimising and then maximising leaves the new Excel window maximised.
        app.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
        app.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized
        app.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait
        app.Interactive = False

        Dim libro As Microsoft.Office.Interop.Excel.Workbook = app.Workbooks.Add
        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet = libro.Worksheets.Add
        ' Rows 1 to 13 repeat on every printed page: the header, the labels in rows 9 to 12 and
        ' the column headings, which land on row 13.
        hoja.PageSetup.PrintTitleRows = "$1:$13"


        ' Activating each window in turn leaves the last window in the collection active.
        For Each wnd As Microsoft.Office.Interop.Excel.Window In app.Windows
            wnd.Activate()
        Next

        ' The body below starts at row 9, after the block this call lays out.
        Encabezado_SGCI_V2(hoja, "SALIDA DE BINS", 1, "ORDEN DE SALIDA DE BINS DE CAMARAS DE MADURACIÓN", "VFF-LMF-REG-003", "09/08/2019", "29/12/2025", "04", 1, 1, 117, 30)
        ' Item looks the shape up by name, so a shape called LogoEmpresa must be on the sheet once
        ' the header call returns.
        Dim LogoEmp As Microsoft.Office.Interop.Excel.Shape = hoja.Shapes.Item("LogoEmpresa")
        LogoEmp.Left = 5
        LogoEmp.Top = 30

        g = 9
        hoja.Cells(g, 2) = "NOTA: Antes de comenzar a descargar, desconectar sensor de pulpa. Rellenar campos con la Información requerida."
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 11)).Merge()
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 4)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 4)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 4)).WrapText = True

        hoja.Cells(g, 2).Font.Bold = True

        g = g + 1
        ' Label rows put grey-filled text in B:E and the value in merged F:K; rows 10 and 11 stay
        ' blank until the bin rows have been read.
        hoja.Cells(g, 2) = "Fecha de entrega"
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 5)).Merge()
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 4)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 4)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 4)).WrapText = True
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 5)).Interior.Color = Currentcolorr
        hoja.Cells(g, 2).Font.Bold = True

        'FECHA
        hoja.Cells(g, 6) = ""
        hoja.Range(hoja.Cells(g, 6), hoja.Cells(g, 11)).Merge()
        hoja.Range(hoja.Cells(g, 6), hoja.Cells(g, 11)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        hoja.Range(hoja.Cells(g, 6), hoja.Cells(g, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(g, 6), hoja.Cells(g, 11)).WrapText = True

        g = g + 1
        hoja.Cells(g, 2) = "Requerimiento de fruta (Peso)"
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 5)).Merge()
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 4)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 4)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 4)).WrapText = True
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 5)).Interior.Color = Currentcolorr
        hoja.Cells(g, 2).Font.Bold = True

        'REQUERIMIENTO DE PESO
        hoja.Cells(g, 6) = ""
        hoja.Range(hoja.Cells(g, 6), hoja.Cells(g, 11)).Merge()
        hoja.Range(hoja.Cells(g, 6), hoja.Cells(g, 11)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        hoja.Range(hoja.Cells(g, 6), hoja.Cells(g, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(g, 6), hoja.Cells(g, 11)).WrapText = True

        g = g + 1
        hoja.Cells(g, 2) = "¿Convencional u orgánica?"
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 5)).Merge()
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 4)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 4)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 4)).WrapText = True
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 5)).Interior.Color = Currentcolorr
        hoja.Cells(g, 2).Font.Bold = True

        'Convencional u orgánica
        Dim Seleccion As String = ""
        ' If neither option is checked, the cell in row 12 is left empty.
        If Opcion1.Checked Then
            Seleccion = Opcion1.Text
        ElseIf Opcion2.Checked Then
            Seleccion = Opcion2.Text
        End If

        hoja.Cells(g, 6) = Seleccion
        hoja.Range(hoja.Cells(g, 6), hoja.Cells(g, 11)).Merge()
        hoja.Range(hoja.Cells(g, 6), hoja.Cells(g, 11)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        hoja.Range(hoja.Cells(g, 6), hoja.Cells(g, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(g, 6), hoja.Cells(g, 11)).WrapText = True

        g = g + 1



        'ENCABEZADOS BINS CORRIDA

        'CAMARA 

        hoja.Cells(g, 2) = "N. Cámara"
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 4)).Merge()

        'LOTE

        hoja.Cells(g, 5) = "Lote"
        hoja.Range(hoja.Cells(g, 5), hoja.Cells(g, 9)).Merge()

        'PESO BIN

        hoja.Cells(g, 10) = "Peso de bin (Verde)"
        hoja.Range(hoja.Cells(g, 10), hoja.Cells(g, 11)).Merge()

        'FORMATO DE CELDAS ENCABEZADOS
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 11)).Interior.Color = Currentcolorr
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 11)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 11)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 11)).WrapText = True
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 11)).Font.Bold = True

        g = g + 1

        ' Empty means success; any caught exception stores its message here, and that decides
        ' whether the sheet is finished or abandoned.
        Dim DatosBin As String = String.Empty
        Dim FechaCorrida As Date
        Dim Resultado As Integer = 0

        Dim localConexionStr = New SqlClient.SqlConnection
        localConexionStr.ConnectionString = conection
        ' Starts at zero and gains each row's LbsVerdes; with bins of 1200, 1150.5 and 1300 it
        ' ends at 3650.5 and is written to F11.
        Dim LbsTotVerdePeso As New Decimal
        Try
        localConexionStr.Open()

        ' For a row with Id_DevolucionCorrida set, the chamber comes from the first row of the
        ' same Id_Reciba that has none; other rows use their own chamber.
        Dim localSqlCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT 
		                CASE
			                WHEN RB.Id_DevolucionCorrida IS NOT NULL THEN (
							                SELECT TOP 1  
							                Camara 
							                FROM Detalle_RecibaBinsProceso 
							                WHERE Id_Reciba = RB.Id_Reciba AND Id_DevolucionCorrida IS NULL)
			                ELSE RB.Camara
		                END As Camara,
		                BC.Bin, 
		                BC.LbsVerdes,
		                CL.Fecha_Corrida
	                FROM Detalle_BinCorrida BC
	                INNER JOIN Detalle_RecibaBinsProceso RB ON RB.Id_RecibaBinProceso = BC.Id_DetalleRecibaBinsProceso
	                INNER JOIN Corrida_Lote CL ON CL.Folio_Corrida = BC.Id_Corrida
	                where Id_Corrida = @folio", localConexionStr)
        localSqlCmd.Parameters.AddWithValue("@folio", _folio)

        ' Errors from opening or executing the query are caught below.
        Dim localSqlReader As SqlClient.SqlDataReader = localSqlCmd.ExecuteReader()

            While localSqlReader.Read
                ' Columns are read by position: 0 chamber into B, 1 bin into E under the Lote
                ' heading, 2 green pounds into J.
                hoja.Cells(g, 2) = localSqlReader(0)
                hoja.Cells(g, 5) = localSqlReader(1)
                hoja.Cells(g, 10) = localSqlReader(2)

                hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 4)).Merge()
                hoja.Range(hoja.Cells(g, 5), hoja.Cells(g, 9)).Merge()
                hoja.Range(hoja.Cells(g, 10), hoja.Cells(g, 11)).Merge()
                ' -4108 is Excel's centre alignment constant.
                hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 11)).HorizontalAlignment = -4108

                ' A NULL LbsVerdes throws here. The Catch below then stops the loop and the sheet
                ' is not sent to print.
                LbsTotVerdePeso += localSqlReader(2)

                ' Overwritten on every row, so the date of the last row read is kept.
                FechaCorrida = localSqlReader(3)
                ' Data starts on row 14; with three rows g ends at 17.
                g = g + 1
            End While


        Catch ex As SqlClient.SqlException
            ' SQL errors get their own prefix; any other failure, such as a type conversion while
            ' summing, gets the generic one.
            DatosBin = "SQL Error: " & ex.Message
        Catch ex As Exception
            DatosBin = "Error: " & ex.Message
        End Try

        localConexionStr.Close()

        ' On failure the cursor and interactivity are restored before the message box, and the
        ' workbook is left open with whatever rows were already written.
        If DatosBin <> String.Empty Then
            app.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            app.Interactive = True
            MessageBox.Show(DatosBin)
            Exit Sub
        End If

        'TOTAL DEL PESO
        If FechaCorrida <> Date.MinValue Then hoja.Cells(10, 6) = FechaCorrida
        ' With no rows read this writes 0.
        hoja.Cells(11, 6) = LbsTotVerdePeso

        ' Borders cover the label rows down to the last bin row; with three bins that is rows 10
        ' to 16, and with none it stops at row 13.
        hoja.Range(hoja.Cells(10, 2), hoja.Cells(g - 1, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

        'OBSERVACIONES
        g = g + 2
        hoja.Cells(g, 2) = "Observaciones:"
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 11)).Interior.Color = Currentcolorr
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 11)).Merge()
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g + 1, 11)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g + 1, 11)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g + 4, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g + 4, 11)).WrapText = True
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 11)).Font.Bold = True
        ' The four rows below the label merge into one free-text box, e.g. rows 20 to 23.
        hoja.Range(hoja.Cells(g + 1, 2), hoja.Cells(g + 4, 11)).Merge()
        hoja.Range(hoja.Cells(g + 1, 2), hoja.Cells(g + 4, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(g + 1, 2), hoja.Cells(g + 2, 11)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

        'FIRMAS
        g = g + 8

        hoja.Cells(g, 3) = "Realizó"
        hoja.Range(hoja.Cells(g, 3), hoja.Cells(g, 5)).Merge()
        hoja.Cells(g, 8) = "Recibió"
        hoja.Range(hoja.Cells(g, 8), hoja.Cells(g, 10)).Merge()
        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 11)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter


        ' Two rows of space are left for signatures; the role titles sit on a top border that
        ' forms the signature line.
        g = g + 3
        hoja.Cells(g, 3) = "Supervisor de lavado y maduración"
        hoja.Range(hoja.Cells(g, 3), hoja.Cells(g, 5)).Merge()
        hoja.Range(hoja.Cells(g, 3), hoja.Cells(g, 5)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Cells(g, 8) = "Auxiliar montacargas"
        hoja.Range(hoja.Cells(g, 8), hoja.Cells(g, 10)).Merge()
        hoja.Range(hoja.Cells(g, 8), hoja.Cells(g, 10)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

        hoja.Range(hoja.Cells(g, 2), hoja.Cells(g, 11)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter


        hoja.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlPortrait

        hoja.PageSetup.LeftMargin = app.CentimetersToPoints(1.4)
        hoja.PageSetup.RightMargin = app.CentimetersToPoints(1.4)
        hoja.PageSetup.BottomMargin = app.CentimetersToPoints(1.5)
        ' Zoom must be False for the FitToPages settings to apply; the sheet is fitted to one page
        ' wide and runs as many pages tall as needed.
        hoja.PageSetup.Zoom = False
        hoja.PageSetup.FitToPagesTall = False
        hoja.PageSetup.FitToPagesWide = 1

        app.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        app.Interactive = True
        ' Interactive was turned back on just above so Excel accepts the keystrokes; Ctrl+P opens
        ' the print dialog in the active window.
        app.SendKeys("^p")
        app.SendKeys("{NUMLOCK}")

        app.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        app.Interactive = True
    End Sub

    ''' <summary>
    ''' Closes the form without touching Excel.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub
End Class
