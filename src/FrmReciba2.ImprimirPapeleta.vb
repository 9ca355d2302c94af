' Builds and prints an Excel identification sheet for one reciba, with one label per process bin.
' It reads the reciba header, counts its bins and looks up the provider name. It then lists either
' the single bin in sbin or every bin of the folio in LblFolio, stacking a label block per row
' down one worksheet. A row counter y carries the layout from block to block. Excel input is
' locked during construction and unlocked before the print dialog is opened.
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class FrmReciba2
    Inherits System.Windows.Forms.Form

    Sub imprimir_papeleta()
        ' Starts at 9 so the first label begins under the header area written by
        ' Encabezado_SGCI_V2. The header call does not move it, and it is set to 9 again after
        ' that call.
        Dim y As Integer = 9
        Dim N As Integer = 1
        Dim cajas2 As Integer = 0
        Dim cajas1 As Integer = 0
        Dim TotalCatCajas, TotalCatCajas2 As Decimal
        Dim pesodevolucion As Decimal = 0
        Dim myworkbook As Excel.Workbook
        Dim nombreimg As String = ""
        Dim WSheet, Sheet As Excel.Worksheet
        Dim proveedor2 As Integer = 0
        Dim Por As Decimal = 0
        Dim MS As Decimal = 0
        Dim totalbins As Decimal = 0
        Dim muestra As String = 0
        Dim rmuestra As String = 0
        Dim proveedor As String

        Dim Lote As String = ""
        Dim Turno As String = ""
        Dim TotalProduccionMP As Decimal = 0
        Dim Contador As Integer = 1
        Dim cb_tipo As String = ""
        Dim muestra2 As Decimal

        Dim tipo As Integer = 0
        ' Fill color for every caption cell; CFuente is the matching font palette index.
        Dim CFondo = Color.FromArgb(0, 31, 78, 121)
        Dim CFuente = 2
        ' Clears the shared Modulo.Producto before the sheet is built; only Modulo.Fecha and
        ' Modulo.lote are set again below.
        Modulo.Producto = ""
        '//////////// Inicio Excel
        Dim MiApp As New Excel.Application
        ' The window is shown, minimized and then maximized, which brings the workbook to the
        ' front. A wait cursor and Interactive = False then block user input while cells are
        ' written.
        MiApp.Visible = True
        MiApp.WindowState = Excel.XlWindowState.xlMinimized
        MiApp.WindowState = Excel.XlWindowState.xlMaximized
        MiApp.Cursor = Excel.XlMousePointer.xlWait
        MiApp.Interactive = False
        '/////// Creando el libro
        myworkbook = MiApp.Workbooks.Add
        WSheet = myworkbook.Worksheets.Add
        ' Activates each Excel window so the new workbook is the active one before the header is
        ' drawn.
        For Each W As Excel.Window In MiApp.Windows
            W.Activate()
        Next

        Encabezado_SGCI_V2(WSheet, "IDENTIFICACIÓN DE MATERIA PRIMA", 2, "IDENTIFICACIÓN DE MATERIA PRIMA", "VFF-LMF-REG-006", "11/11/2019", "29/12/2025", "03", 1, 1, 65, 29)
        y = 9
        Dim cn1 As New SqlClient.SqlConnection
        '''''AQUI SE CARGA INFORMACION GENERAL DE LA RECIBA

        cn1.ConnectionString = conection
        cn1.Open()
        Dim dr1 As SqlClient.SqlDataReader
        Dim cmd1 As SqlClient.SqlCommand
        ' If the folio matches no row, every value below keeps its default (0 or empty). If it
        ' matches several, the last row read wins.
        cmd1 = New SqlClient.SqlCommand("SELECT * FROM Reciba WHERE Id_Reciba = @folio", cn1)
        cmd1.Parameters.AddWithValue("@folio", LblFolio.Text)
        dr1 = cmd1.ExecuteReader()
        While dr1.Read()
            Modulo.Fecha = dr1(3)
            Modulo.lote = dr1(2)
            MS = dr1(23)
            proveedor2 = dr1(1)
            TotalProduccionMP = dr1(19)
            Lote = dr1(24)
            Turno = dr1(25)
            cb_tipo = dr1(26)
            muestra2 = dr1(27)
            ' Column 32 drives the ORGANICO/CONVENCIONAL word in each label title: 1 gives
            ' ORGANICO and any other value, including 0 when no row was found, gives CONVENCIONAL.
            tipo = dr1(32)
        End While
        cn1.Close()
        Dim tipo2 As String = ""
        If tipo = 1 Then
            tipo2 = "ORGANICO"
        Else
            tipo2 = "CONVENCIONAL"
        End If
        Dim TotalBin As Integer = 0
        Dim cn5 As New SqlClient.SqlConnection
        Dim cmd5 As SqlClient.SqlCommand
        Dim dr5 As SqlClient.SqlDataReader
        cn5.ConnectionString = conection
        cn5.Open()
        ' Uses the same filter as the list query in the Else branch below. TotalBin therefore
        ' equals the number of labels printed for a folio, and it also caps how many extra header
        ' copies are inserted.
        cmd5 = New SqlClient.SqlCommand("SELECT count(*) FROM Detalle_RecibaBinsProceso WHERE Id_Reciba  = @folio and Id_DevolucionCorrida is null ", cn5)
        cmd5.Parameters.AddWithValue("@folio", LblFolio.Text)
        dr5 = cmd5.ExecuteReader()
        While dr5.Read()
            TotalBin = dr5(0)
        End While
        dr5.Close()
        cn5.Close()
        Dim cn6 As New SqlClient.SqlConnection
        Dim cmd6 As SqlClient.SqlCommand
        Dim dr6 As SqlClient.SqlDataReader
        cn6.ConnectionString = conection
        cn6.Open()
        ' Only column 1 of the provider row is kept. If no provider matches, proveedor is never
        ' assigned and the Proveedor cell receives no name.
        cmd6 = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Proveedores WHERE Id_Proveedor  = @proveedor", cn6)
        cmd6.Parameters.AddWithValue("@proveedor", proveedor2)
        dr6 = cmd6.ExecuteReader()
        While dr6.Read()
            proveedor = dr6(1).ToString
        End While
        cn6.Close()

        ' Labels are drawn only when the folio has bins or a specific bin was requested. Otherwise
        ' the sheet holds just the header and still goes through page setup and the print dialog.
        If TotalBin <> 0 Or sbin <> "" Then

            '///////// PRIMER CICLO PARA REGISTRAR LOS BINS
            Dim cicloindetefinido As Integer = 1
            ' VALIDACION STRING O NUMERO EN CURSER 
            Dim cn As New SqlClient.SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim dr As SqlClient.SqlDataReader
            Dim cmd

            ' A non-empty sbin selects one bin by Id_BinProceso and ignores the folio. Because
            ' sbin lives outside this method and is overwritten in the loop, a later call takes
            ' this branch unless sbin is reset before it.
            If sbin <> "" Then
                cmd = New SqlClient.SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso WHERE Id_BinProceso  = @bin ", cn)
                cmd.Parameters.AddWithValue("@bin", sbin)
            Else
                cmd = New SqlClient.SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso WHERE Id_Reciba  = @folio and Id_DevolucionCorrida is null ", cn)
                cmd.Parameters.AddWithValue("@folio", LblFolio.Text)
            End If
            dr = cmd.ExecuteReader()
            While dr.Read()
                ' Columns 15 to 18 of the bin row feed Caracterización, Floración, Días de corte
                ' and Días de frío, in the order they are read here. Column 3 is the weight in
                ' pounds.
                sbin = dr(2)
                totalbins = dr(3)
                muestra = dr(16)
                rmuestra = dr(15)
                cajas1 = dr(17)
                cajas2 = dr(18)

                ' Each block spans columns 2 to 13. With y = 9, the title takes row 9 and Lote
                ' rows 10-15. Fecha takes 16-19, Días 20-24, Floración 25-30, Proveedor 31-36, LB
                ' 37-41, KG 42-47 and Materia seca 48-51. Observaciones starts at 52 and covers
                ' 52-56.
                WSheet.Cells(y, 2) = "IDENTIFICACIÓN DE MATERIA PRIMA (" + tipo2 + ")"

                WSheet.Cells(y, 2).Interior.Color = CFondo
                WSheet.Cells(y, 2).Font.ColorIndex = CFuente
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y, 13)).Font.Size = 18
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y, 13)).Font.Bold = True
                WSheet.Cells(y, 2).HorizontalAlignment = Excel.Constants.xlCenter
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y, 13)).Merge()
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y, 13)).WrapText = True
                y = y + 1
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 42, 13)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter


                WSheet.Cells(y, 2) = "Lote"
                WSheet.Cells(y, 2).interior.Color = CFondo
                WSheet.Cells(y, 2).Font.ColorIndex = CFuente
                ' Each caption merges columns 2-4 over the same height as its value cell. A
                ' caption and its value therefore line up as one bordered band, and y advances by
                ' that height.
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 5, 4)).Merge()
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y, 4)).Font.Size = 18
                WSheet.Cells(y, 2).HorizontalAlignment = Excel.Constants.xlCenter
                WSheet.Cells(y, 5) = sbin
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y, 13)).Font.Size = 48
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y, 13)).Font.Bold = True
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y, 13)).HorizontalAlignment = Excel.Constants.xlCenter
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y + 5, 13)).Merge()
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 5, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 5, 13)).WrapText = True
                y = y + 6
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 42, 13)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                WSheet.Cells(y, 2) = "Fecha de ingreso a maduración"
                WSheet.Cells(y, 2).interior.Color = CFondo
                WSheet.Cells(y, 2).Font.ColorIndex = CFuente
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 3, 4)).Merge()
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y, 4)).Font.Size = 18
                WSheet.Cells(y, 2).HorizontalAlignment = Excel.Constants.xlCenter
                WSheet.Cells(y, 5) = Format(Modulo.Fecha, "yyyy-MM-dd")
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y, 13)).Font.Size = 18
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y, 13)).HorizontalAlignment = Excel.Constants.xlCenter
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y + 3, 13)).Merge()
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 3, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 3, 13)).WrapText = True
                y = y + 4
                Dim FilaExcelInterior = y
                WSheet.Cells(y, 2) = "Días de corte"
                WSheet.Cells(y, 2).interior.Color = CFondo
                WSheet.Cells(y, 2).Font.ColorIndex = CFuente
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 4, 4)).Merge()
                WSheet.Cells(y, 5) = cajas1
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y + 4, 7)).Merge()
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y, 7)).Font.Size = 18
                WSheet.Cells(y, 8) = "Días de frío"
                WSheet.Cells(y, 8).interior.Color = CFondo
                WSheet.Cells(y, 8).Font.ColorIndex = CFuente
                WSheet.Range(WSheet.Cells(y, 8), WSheet.Cells(y + 4, 10)).Merge()
                WSheet.Cells(y, 11) = cajas2
                WSheet.Range(WSheet.Cells(y, 11), WSheet.Cells(y + 4, 13)).Merge()
                WSheet.Range(WSheet.Cells(y, 11), WSheet.Cells(y, 13)).Font.Size = 18
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 4, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 4, 13)).WrapText = True
                y = y + 5
                WSheet.Cells(y, 2) = "Floración"
                WSheet.Cells(y, 2).interior.Color = CFondo
                WSheet.Cells(y, 2).Font.ColorIndex = CFuente
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 5, 4)).Merge()
                WSheet.Cells(y, 5) = muestra
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y + 5, 7)).Merge()
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y, 7)).Font.Size = 18
                WSheet.Cells(y, 8) = "Caracterización"
                WSheet.Cells(y, 8).interior.Color = CFondo
                WSheet.Cells(y, 8).Font.ColorIndex = CFuente
                WSheet.Range(WSheet.Cells(y, 8), WSheet.Cells(y + 5, 10)).Merge()
                WSheet.Cells(y, 11) = rmuestra
                WSheet.Range(WSheet.Cells(y, 11), WSheet.Cells(y + 5, 13)).Merge()
                WSheet.Range(WSheet.Cells(y, 11), WSheet.Cells(y, 13)).Font.Size = 18
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 5, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 5, 13)).WrapText = True
                y = y + 6
                WSheet.Cells(y, 2) = "Proveedor"
                WSheet.Cells(y, 2).interior.Color = CFondo
                WSheet.Cells(y, 2).Font.ColorIndex = CFuente
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 5, 4)).Merge()
                WSheet.Cells(y, 5) = proveedor
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y + 5, 13)).Merge()
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y, 13)).Font.Size = 18
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 5, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 5, 13)).WrapText = True
                y = y + 6
                WSheet.Cells(y, 2) = "Peso de fruta convencional (LB)"
                WSheet.Cells(y, 2).interior.Color = CFondo
                WSheet.Cells(y, 2).Font.ColorIndex = CFuente
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 4, 4)).Merge()
                WSheet.Cells(y, 5) = totalbins
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y + 4, 13)).Merge()
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y, 13)).Font.Size = 18
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 4, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 4, 13)).WrapText = True
                y = y + 5

                WSheet.Cells(y, 2) = "Peso de fruta convencional (KG)"
                WSheet.Cells(y, 2).interior.Color = CFondo
                WSheet.Cells(y, 2).Font.ColorIndex = CFuente
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 5, 4)).Merge()
                ' Converts pounds to kilograms with 0.4536 and keeps up to four decimals; for
                ' example, 1000 LB gives 453.6.
                WSheet.Cells(y, 5) = Format(Convert.ToDouble(totalbins) * 0.4536, "#.####")
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y + 5, 13)).Merge()
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y, 13)).Font.Size = 18

                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 5, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 5, 13)).WrapText = True
                y = y + 6
                WSheet.Cells(y, 2) = "% Materia seca"
                WSheet.Cells(y, 2).interior.Color = CFondo
                WSheet.Cells(y, 2).Font.ColorIndex = CFuente
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 3, 4)).Merge()
                WSheet.Cells(y, 5) = MS
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y + 3, 13)).Merge()
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y, 13)).Font.Size = 18
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 3, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 3, 13)).WrapText = True
                y = y + 4
                WSheet.Cells(y, 2) = "Observaciones"
                WSheet.Cells(y, 2).interior.Color = CFondo
                WSheet.Cells(y, 2).Font.ColorIndex = CFuente
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 4, 4)).Merge()
                WSheet.Range(WSheet.Cells(y, 5), WSheet.Cells(y + 4, 13)).Merge()
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 4, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                WSheet.Range(WSheet.Cells(y, 2), WSheet.Cells(y + 4, 13)).WrapText = True
                WSheet.Range(WSheet.Cells(FilaExcelInterior, 2), WSheet.Cells(y, 13)).Font.Size = 18
                WSheet.Range(WSheet.Cells(FilaExcelInterior, 2), WSheet.Cells(y, 13)).HorizontalAlignment = Excel.Constants.xlCenter
                '/// SIGUIENTE CICLO VALIDACION DE COPIA DE HOJA
                If Boton And cicloindetefinido < TotalBin Then
                    ' Rows 2:7 hold the header area built by Encabezado_SGCI_V2. From y = 52,
                    ' adding 19 places the copy at row 71, and adding 7 starts the next title at
                    ' row 78.
                    WSheet.Rows("2:7").Copy()
                    y += 19
                    WSheet.Rows(y & ":" & y + 6).PasteSpecial(Excel.XlPasteType.xlPasteAllUsingSourceTheme)
                    ' The logo is embedded rather than linked. It is positioned 5 points right of
                    ' and 15 points below the top-left of the pasted header's column 2 cell, with
                    ' a fixed size in points.
                    WSheet.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, WSheet.Cells(y, 2).Left + 5, WSheet.Cells(y, 2).Top + 15, 112, 73.08)
                    y += 7
                    cicloindetefinido += 1

                End If
            End While
            cn.Close()
        End If

        ' Deleting column 1 after layout shifts all content left one column. Every cell reference
        ' above uses the pre-deletion columns 2 to 13.
        WSheet.Columns(1).Delete()
        WSheet.PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait
        WSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
        WSheet.PageSetup.LeftMargin = MiApp.CentimetersToPoints(1.4)
        WSheet.PageSetup.RightMargin = MiApp.CentimetersToPoints(1.3)
        WSheet.PageSetup.BottomMargin = MiApp.CentimetersToPoints(1.5)
        WSheet.PageSetup.TopMargin = MiApp.CentimetersToPoints(1.5)
        ' Zoom must be False for the FitToPages settings to apply. With FitToPagesTall = False,
        ' the sheet is scaled to one page wide and runs onto as many pages as the stacked labels
        ' need.
        WSheet.PageSetup.Zoom = False

        WSheet.PageSetup.FitToPagesTall = False
        WSheet.PageSetup.FitToPagesWide = 1
        WSheet.PageSetup.CenterHorizontally = True

        ' Restores the cursor and user input before the keystrokes below. Without this, the print
        ' dialog opened by Ctrl+P could not receive input.
        MiApp.Cursor = Excel.XlMousePointer.xlDefault
        MiApp.Interactive = True

        MiApp.SendKeys("^p")
        MiApp.SendKeys("{NUMLOCK}")

    End Sub


End Class
