' Builds a printable fruit-return slip in a new Excel workbook, using COM Interop, for the bin
' selected in the DatosBinsProceso grid. The bin id comes from the grid's current row. Characters
' of that id pick the return type, and Detalle_RecibaBinsProceso supplies the quantity. The sheet
' is laid out as a header followed by bin, date, quantity and signature blocks. A running row
' counter x places the blocks, and each block advances it by the rows it merges. At the end
' Excel's cursor and input are restored and Ctrl+P is sent to the visible Excel window.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class FormDestupado
    Inherits System.Windows.Forms.Form

    Private Sub imprimir_papeleta()
        ' x is the worksheet row where the next block starts; it is set to 9 again before the body
        ' and stepped to 10 for the first block.
        Dim x = 9
        Dim i = 1
        Dim boxes = 0
        Dim y = 0

        Dim pbins_den As Decimal = 0
        Dim Ptrabajadores As Decimal = 0
        Dim cajas_calver As Decimal = 0

        Dim InstanciaExcel As Excel.Application
        Dim Libro As Excel.Workbook
        Dim Producto As String = ""

        Dim Hoja As Excel.Worksheet
        Dim Hoja2 As Excel.Worksheet
        Dim i_cant = 0
        Dim peso As Decimal = 0
        Dim total_peso As Decimal = 0
        Dim total_cantidad As Decimal = 0
        Dim c_ejes As String = 0
        Dim tot_tarimas As String = 0
        Dim peso_mostrado As Decimal = 0
        Dim peso_real_bin As Decimal = 0

        Dim descuento_eje As Integer = 0
        Dim total_ejes As Integer = 0
        Dim firma As Integer = 0
        Dim peso_final As Decimal = 0
        Dim observaciones As String
        Dim tarimas_final As Decimal = 0

        Dim cultivo As String = ""
        Dim tipo_bin As String = ""
        Dim empresa_corta As String = ""

        Dim peso_bins_mostrado As Decimal = 0
        Dim t_bins As Integer = 0
        Dim j_trab As Integer = 0
        Dim j_tar As Integer = 1
        Dim salida_embarque As String = ""
        Dim total_cajas As Decimal = 0
        Dim tcajas_calibre As Decimal = 0
        Dim total_cejes As Decimal = 0

        Dim bcolor As Integer = RGB(168, 208, 141)

        Modulo.Producto = ""

        InstanciaExcel = New Excel.Application()
        InstanciaExcel.Visible = True
        InstanciaExcel.WindowState = Excel.XlWindowState.xlMinimized
        InstanciaExcel.WindowState = Excel.XlWindowState.xlMaximized
        ' Excel shows a wait cursor and ignores user input while the sheet is built; the Finally
        ' at the end of the layout restores both even if a step throws.
        InstanciaExcel.Cursor = Excel.XlMousePointer.xlWait
        InstanciaExcel.Interactive = False
        Try

        Libro = InstanciaExcel.Workbooks.Add

        For Each Ventana As Excel.Window In InstanciaExcel.Windows
            Ventana.Activate()
        Next

        ' The new sheet is added to a fresh workbook and renamed, so it is the sheet the later
        ' print shortcut acts on.
        Hoja = Libro.Worksheets.Add

        Hoja.Name = "DEVOLUCIÓN FRUTA"

        ' The merged A2:B7 area is where the logo picture is placed below, at 4 points from the
        ' left and 29 from the top.
        Hoja.Range("A2:B7").Merge()

        Hoja.Range("C2:K3").Merge()


        Hoja.Range("C4:K7").Merge()

        Hoja.Range(Hoja.Cells(2, 1), Hoja.Cells(7, 11)).Borders.LineStyle = Excel.XlLineStyle.xlDouble
        Hoja.Range(Hoja.Cells(2, 1), Hoja.Cells(7, 11)).WrapText = True

        Hoja.Range("C2:K7").Font.Name = "Arial Narrow"

        Hoja.Range("C2:K3").Value = "HUERTOS DEL NORTE S.A."
        Hoja.Range("C2:K3").Interior.Color = RGB(0, 102, 0)
        ' ColorIndex 2 is white in Excel's default palette, giving white text on the dark green
        ' title bar.
        Hoja.Range("C2:K3").Font.ColorIndex = 2
        Hoja.Range("C2:K3").Font.Bold = True
        Hoja.Range("C2:K3").Font.Italic = True
        Hoja.Range("C2:K3").Font.Size = 20
        Hoja.Range("C2:K3").Cells.HorizontalAlignment = Excel.Constants.xlCenter
        Hoja.Range("C2:K3").Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        Hoja.Range("C4:K7").Value = "Devolución de Fruta"
        Hoja.Range("C4:K7").Font.Size = 24
        Hoja.Range("C4:K7").Cells.HorizontalAlignment = Excel.Constants.xlCenter
        Hoja.Range("C4:K7").Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        Hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, Left:=4, Top:=29, Width:=112, Height:=73.08F)

        x = 9

        ' Column 0 of the grid's current row holds the bin id; if the grid has no current row,
        ' CurrentRow is Nothing and this line throws while Excel is already open.
        Dim id_bin As String = DatosBinsProceso(0, DatosBinsProceso.CurrentRow.Index).Value
        Dim tipo_devolucion As String = ""


        ' Mid is 1-based, so this compares characters 10 and 11 of the id, and the next branches
        ' compare characters 10 to 12. If none match, tipo_devolucion stays empty and the quantity
        ' label becomes just " (LB)".
        If Mid(id_bin, 10, 2) = "DV" Then
            tipo_devolucion = "DEVOLUCIÓN FRUTA VERDE"
        ElseIf Mid(id_bin, 10, 3) = "DPR" Then
            tipo_devolucion = "DEVOLUCIÓN POR PRODUCCIÓN"
        ElseIf Mid(id_bin, 10, 3) = "DPL" Then
            tipo_devolucion = "DEVOLUCIÓN POR PLANEACIÓN"
        End If
        Dim cn As New SqlConnection
        Dim record As SqlDataReader
        Dim cmd As SqlCommand

        cn.ConnectionString = conection
        cn.Open()
        Try
        cmd = New SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso WHERE Id_BinProceso  = @id_bin", cn)
        cmd.Parameters.AddWithValue("@id_bin", id_bin)
        ' Each row read overwrites total_cantidad with its fourth column (index 3), so with
        ' several matching rows the last one read wins, and with none the slip shows 0.
        record = cmd.ExecuteReader
        While record.Read()
            total_cantidad = record(3)
        End While
        Finally
            ' Closing in Finally releases the connection even when the query or a read fails.
            cn.Close()
        End Try

        x = x + 1


        ' With x = 10 this centres rows 10 to 23 vertically, covering every body block: bin 10–13,
        ' date 14–16, quantity 17–20 and signatures 21–23.
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 13, 11)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter


        Hoja.Cells(x, 1) = "No. BIN"
        Hoja.Cells(x, 1).interior.Color = bcolor

        ' Each block puts its label in columns A–C and its value in D–K, merging the same number
        ' of rows in both.
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 3, 3)).Merge()

        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x, 3)).Font.Size = 24

        Hoja.Cells(x, 1).HorizontalAlignment = Excel.Constants.xlCenter

        Hoja.Cells(x, 4) = id_bin

        Hoja.Range(Hoja.Cells(x, 4), Hoja.Cells(x, 11)).Font.Size = 48
        Hoja.Range(Hoja.Cells(x, 4), Hoja.Cells(x, 11)).Font.Bold = True

        Hoja.Range(Hoja.Cells(x, 4), Hoja.Cells(x, 11)).HorizontalAlignment = Excel.Constants.xlCenter
        Hoja.Range(Hoja.Cells(x, 4), Hoja.Cells(x + 3, 11)).Merge()

        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 3, 11)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 3, 1)).WrapText = True

        ' Steps past the four bin rows, so the date block starts at row 14.
        x = x + 4
        Dim fila_fecha As Integer = x

        Hoja.Cells(x, 1) = "FECHA INGRESO MADURACIÓN"
        Hoja.Cells(x, 1).interior.Color = bcolor
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x, 3)).Font.Size = 18
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x, 3)).Font.Bold = True
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 2, 3)).Merge()

        ' CDate parses the text by the current culture and throws if FechaProceso does not hold a
        ' valid date.
        Hoja.Cells(x, 4) = CDate(FechaProceso.Text)

        Hoja.Range(Hoja.Cells(x, 4), Hoja.Cells(x + 2, 11)).Merge()
        Hoja.Range(Hoja.Cells(x, 4), Hoja.Cells(x, 11)).Font.Size = 24
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 2, 11)).HorizontalAlignment = Excel.Constants.xlCenter
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 2, 11)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 2, 11)).WrapText = True


        ' Steps past the three date rows to row 17.
        x = x + 3
        Hoja.Cells(x, 1) = tipo_devolucion & " (LB)"
        Hoja.Cells(x, 1).interior.Color = bcolor
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x, 3)).Font.Size = 18
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x, 3)).Font.Bold = True

        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 3, 3)).Merge()

        Hoja.Cells(x, 4) = total_cantidad
        Hoja.Range(Hoja.Cells(x, 4), Hoja.Cells(x, 11)).Font.Size = 24

        Hoja.Range(Hoja.Cells(x, 4), Hoja.Cells(x + 3, 11)).Merge()


        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 3, 11)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 3, 11)).WrapText = True
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 3, 11)).HorizontalAlignment = Excel.Constants.xlCenter

        ' Steps past the four quantity rows to row 21.
        x = x + 4

        Hoja.Cells(x, 1) = "ENTREGÓ:"
        Hoja.Cells(x, 1).interior.Color = bcolor
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x, 3)).Font.Size = 18
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x, 3)).Font.Bold = True


        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 2, 3)).Merge()

        ' D–F is left blank as the signature space for the deliverer, as J–K is for the receiver
        ' further on.
        Hoja.Range(Hoja.Cells(x, 4), Hoja.Cells(x + 2, 6)).Merge()


        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 2, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 2, 6)).WrapText = True

        Hoja.Cells(x, 7) = "RECIBIÓ:"
        Hoja.Range(Hoja.Cells(x, 7), Hoja.Cells(x, 9)).Font.Size = 18
        Hoja.Range(Hoja.Cells(x, 7), Hoja.Cells(x, 9)).Font.Bold = True
        Hoja.Cells(x, 7).interior.Color = bcolor

        Hoja.Range(Hoja.Cells(x, 7), Hoja.Cells(x + 2, 9)).Merge()

        Hoja.Range(Hoja.Cells(x, 7), Hoja.Cells(x + 2, 9)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

        Hoja.Range(Hoja.Cells(x, 10), Hoja.Cells(x + 2, 11)).Merge()

        Hoja.Range(Hoja.Cells(x, 10), Hoja.Cells(x + 2, 11)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

        Hoja.Range(Hoja.Cells(x, 10), Hoja.Cells(x + 2, 11)).WrapText = True


        Hoja.Range(Hoja.Cells(x, 1), Hoja.Cells(x + 2, 11)).HorizontalAlignment = Excel.Constants.xlCenter


        ' With Zoom off, FitToPagesWide = 1 and FitToPagesTall = False scale the sheet to one
        ' landscape letter page wide with no limit on height.
        With Hoja.PageSetup
            .Orientation = Excel.XlPageOrientation.xlLandscape
            .PaperSize = Excel.XlPaperSize.xlPaperLetter
            .LeftMargin = InstanciaExcel.CentimetersToPoints(1.5)
            .RightMargin = InstanciaExcel.CentimetersToPoints(1.5)
            .BottomMargin = InstanciaExcel.CentimetersToPoints(1.5)
            .Zoom = False
            .CenterHorizontally = True
            .FitToPagesTall = False
            .FitToPagesWide = 1
        End With

        Finally
            ' Restoring Interactive before SendKeys runs matters because keystrokes are not
            ' handled while Excel ignores input.
            InstanciaExcel.Cursor = Excel.XlMousePointer.xlDefault
            InstanciaExcel.Interactive = True
        End Try

        ' SendKeys sends Ctrl+P to the active application, opening Excel's print dialog for the
        ' new sheet; it runs outside the Try, so an error during layout skips it.
        InstanciaExcel.SendKeys("^p")

        InstanciaExcel.SendKeys("{NUMLOCK}")


    End Sub

End Class
