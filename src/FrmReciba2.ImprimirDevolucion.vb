' Builds a one-sheet "returned raw material" form in a new, visible Excel workbook and then starts
' printing it. The method first reads the Reciba row for the folio shown in LblFolio. If the grid
' has a current row, it also reads the bin-process detail for that row. It then looks up the
' supplier name using the supplier id taken from the Reciba row, so the queries must run in that
' order. Next it writes lot, supplier, weight and organic status into merged, bordered blocks,
' adds signature lines and page setup, and sends Ctrl+P. Fecha, lote, Producto and conection are
' members of the form shared with its other code.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class FrmReciba2
    Inherits System.Windows.Forms.Form

    'Exportar excel
    Private Sub imprimir_devolucion()
        ' Fila is reset to 10 before anything is written; the rows above are left to the header
        ' built by Encabezado_SGCI_V2.
        Dim Fila As Integer = 9
        Dim ColumnaEncabezado As Integer = 1
        Dim Bin2 As Integer = 0
        Dim Contador As Integer = 0
        Dim peso As Decimal = 0
        Dim PesoDevolucion As Decimal = 0
        Dim PesoNeto As Decimal = 0
        'Abre el libro de excel (equivalente a un archivo de excel)
        Dim ObjetoExcel As Excel.Application
        Dim LibroExcel As Excel.Workbook
        Dim NombreProducto As String = ""
        'Crea hojas de excel 
        Dim HojaExcel As Excel.Worksheet
        Dim Hoja2 As Excel.Worksheet
        Dim IdProveedor As Integer = 0
        Dim PesoBruto As Decimal = 0
        Dim IOrgano2 As Decimal = 0
        Dim pesod As Decimal = 0
        Dim DesLote As String = 0
        Dim DesLote2 As String = 0
        Dim Tara As Decimal = 0
        Dim Merma As Decimal = 0
        Dim TotalBins As Integer = 0
        Dim BinsDevueltos As Integer = 0
        Dim IdBin As Integer = 0
        Dim PesoBin As Decimal = 0
        Dim NombreProveedor As String = ""
        Dim PesoPromedio As Decimal = 0
        Dim Observaciones As String = ""
        Dim percala3 As String = ""
        Dim percala2 As String = ""
        Dim ProyeccionKilos As Decimal = 0
        Dim Columna As Integer = 0
        Dim Renglon As Integer = 0
        Dim NumHoja As Integer = 1
        Dim percala4 As String = ""
        Dim percala5 As Decimal = 0
        Dim Porcentaje As Decimal = 0
        Dim Total As Decimal = 0
        Dim ColorVerde As Color = Color.FromArgb(0, 168, 208, 141)
        Dim Organico As Integer = 0
        Producto = ""
        ' Each call starts a separate Excel instance, and nothing here closes it, so the workbook
        ' stays open for the user after printing.
        ObjetoExcel = New Excel.Application()
        'Se indica que el objeto sera visible 
        ObjetoExcel.Visible = True

        ObjetoExcel.WindowState = Excel.XlWindowState.xlMinimized
        ObjetoExcel.WindowState = Excel.XlWindowState.xlMaximized
        ' The wait cursor and Interactive = False block user input while the sheet is built; both
        ' are restored only near the end of the method, just before the print keystrokes.
        ObjetoExcel.Cursor = Excel.XlMousePointer.xlWait
        ObjetoExcel.Interactive = False

        'Se agrega un libro
        LibroExcel = ObjetoExcel.Workbooks.Add

        ' Worksheets.Add inserts a sheet and returns it; every later write goes to this HojaExcel,
        ' not to any other sheet of the new book.
        HojaExcel = LibroExcel.Worksheets.Add()

        For Each winWindow As Excel.Window In ObjetoExcel.Windows
            winWindow.Activate()
        Next

        Dim ColorFondo As Color
        ColorFondo = Color.FromArgb(0, 31, 78, 120)
        Dim NumLetraBlanca As Integer = 2

        Encabezado_SGCI_V2(HojaExcel, "DEVOLUCIÓN DE MATERIA PRIMA", 2, "DEVOLUCIÓN DE MATERIA PRIMA", vbCrLf + vbCrLf + "LMF-REG-005", "11/11/2019", "19/06/2024", "04", 1, 1, 65, 29)

        ' Open is outside the Try, so a failed Open propagates without reaching Close; once open,
        ' the Finally closes the connection even if the query or a conversion throws.
        Dim LtIdentificacion As New SqlConnection
        LtIdentificacion.ConnectionString = conection
        LtIdentificacion.Open()
        Try
        ' Columns are read by ordinal position, so a change in the Reciba column order shifts
        ' every value. If several rows match, the last one wins; if none match, the variables keep
        ' their defaults (peso 0, IdProveedor 0, Organico 0).
        Dim laIdentificación As New SqlCommand("SELECT * FROM Reciba WHERE Id_Reciba = @IdReciba", LtIdentificacion)
        laIdentificación.Parameters.AddWithValue("@IdReciba", LblFolio.Text)
        Dim dataIdentificación As SqlDataReader = laIdentificación.ExecuteReader()
        While dataIdentificación.Read()
            ' Fecha and lote are form-level fields, so these assignments remain visible to the
            ' rest of the form after this method returns.
            Fecha = dataIdentificación.Item(3)
            lote = dataIdentificación.Item(2)
            peso = dataIdentificación.Item(5)
            IOrgano2 = dataIdentificación.Item(23)
            IdProveedor = dataIdentificación.Item(1)
            ProyeccionKilos = dataIdentificación.Item(19)
            percala2 = dataIdentificación.Item(24)
            percala3 = dataIdentificación.Item(25)
            percala4 = dataIdentificación.Item(26)
            percala5 = dataIdentificación.Item(27)
            Organico = dataIdentificación.Item(32)
        End While
        Finally
            LtIdentificacion.Close()
        End Try
        'multibins

        If DatosBinsProceso.CurrentRow IsNot Nothing Then
        Dim cadena As String
        cadena = DatosBinsProceso.Item(0, DatosBinsProceso.CurrentRow.Index).Value
        ' The id is the first cell's text up to the first hyphen, so "123 - A" gives "123". Text
        ' without a hyphen makes IndexOf return -1, and Substring then throws.
        cadena = cadena.Substring(0, cadena.IndexOf("-")).Trim
        Dim LtBinProceso As New SqlConnection
        LtBinProceso.ConnectionString = conection
        LtBinProceso.Open()
        Try
        Dim laBinProceso As New SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso WHERE Id_BinProceso  = @IdBinProceso", LtBinProceso)
        laBinProceso.Parameters.AddWithValue("@IdBinProceso", cadena)
        Dim dataBinProceso As SqlDataReader = laBinProceso.ExecuteReader()

        While dataBinProceso.Read()
            pesod = dataBinProceso.Item(3)
            DesLote = dataBinProceso.Item(15)
            DesLote2 = dataBinProceso.Item(16)
            Contador = dataBinProceso.Item(17)
            Bin2 = dataBinProceso.Item(18)
        End While
        Finally
            LtBinProceso.Close()
        End Try
        End If

        Dim LtProveedores As New SqlConnection
        LtProveedores.ConnectionString = conection
        LtProveedores.Open()
        Try
        ' IdProveedor comes from the Reciba query above; when no supplier matches, NombreProveedor
        ' stays empty and the supplier cell is left blank.
        Dim laProveedores As New SqlCommand("SELECT * FROM Catalogo_Proveedores WHERE Id_Proveedor  = " & IdProveedor & "", LtProveedores)
        Dim dataProveedores As SqlDataReader = laProveedores.ExecuteReader()
        While dataProveedores.Read()
            NombreProveedor = dataProveedores.Item(1).ToString
        End While
        Finally
            LtProveedores.Close()
        End Try
        Fila = 10
        'SGCI V2
        'INFORMACIÓN GENERAL

        HojaExcel.Cells.Item(Fila, 2) = "IDENTIFICACIÓN DE MATERIA PRIMA"
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila, 13)).Font.Size = 18
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila, 13)).Font.Bold = True
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila, 13)).Merge()
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila, 13)).WrapText = True

        Fila = Fila + 1
        HojaExcel.Cells.Item(Fila, 2) = "Lote"
        ' Each block merges its label across columns 2–5 and its value across columns 6–13 over
        ' several rows, and Fila then advances by the block's height. The lot block spans rows
        ' 11–18, so Fila becomes 19.
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila + 7, 5)).Merge()
        HojaExcel.Cells.Item(Fila, 6) = lote
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 6), HojaExcel.Cells.Item(Fila + 7, 13)).Merge()
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 6), HojaExcel.Cells.Item(Fila + 7, 13)).Font.Size = 48
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 6), HojaExcel.Cells.Item(Fila + 7, 13)).Font.Bold = True
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila + 7, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila + 7, 13)).WrapText = True
        Fila = Fila + 8
        Dim filaProveedor As Integer = Fila

        HojaExcel.Cells.Item(Fila, 2) = "Proveedor"
        ' The supplier block spans seven rows (19–25), and the next block starts at row 26.
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila + 6, 5)).Merge()
        HojaExcel.Cells.Item(Fila, 6) = NombreProveedor
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 6), HojaExcel.Cells.Item(Fila + 6, 13)).Merge()
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila + 6, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila + 6, 13)).WrapText = True

        Fila = Fila + 7
        ' The weight block spans rows 26–33 and shows peso exactly as read from the Reciba row.
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila + 7, 5)).Merge()
        HojaExcel.Cells.Item(Fila, 2) = "Peso de devolución de fruta" & vbLf & vbLf & "(LB)"
        HojaExcel.Cells.Item(Fila, 6) = peso
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 6), HojaExcel.Cells.Item(Fila + 7, 13)).Merge()
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila + 7, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila + 7, 13)).WrapText = True

        Dim StOrganico As String = ""
        ' Only the value 1 prints "ORGÁNICO"; any other value leaves the organic cell blank.
        If Organico = 1 Then
            StOrganico = "ORGÁNICO"
        Else
            StOrganico = ""
        End If

        Fila = Fila + 8
        ' The organic block merges rows 34–42, but Fila stays at 34, its first row. The formatting
        ' ranges below therefore end at row 34, where the block's top-left cell sits.
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila + 8, 5)).Merge()
        HojaExcel.Cells.Item(Fila, 2) = "¿Orgánico? (Marcar con" & vbLf & vbLf & "etiqueta)"
        HojaExcel.Cells.Item(Fila, 6) = StOrganico
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 6), HojaExcel.Cells.Item(Fila + 8, 13)).Merge()
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila + 8, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila + 8, 13)).WrapText = True

        ' Labels get size 18 from row 11 down. Values get size 18 only from row 19 down, so the
        ' lot value in rows 11–18 keeps its size 48.
        HojaExcel.Range(HojaExcel.Cells.Item(11, 2), HojaExcel.Cells.Item(Fila, 5)).Font.Size = 18
        HojaExcel.Range(HojaExcel.Cells.Item(19, 6), HojaExcel.Cells.Item(Fila, 13)).Font.Size = 18
        ' The label column from the title row down gets the dark fill, and font ColorIndex 2 draws
        ' its text in white.
        HojaExcel.Range(HojaExcel.Cells.Item(10, 2), HojaExcel.Cells.Item(Fila, 5)).Interior.Color = ColorFondo
        HojaExcel.Range(HojaExcel.Cells.Item(10, 2), HojaExcel.Cells.Item(Fila, 5)).Font.ColorIndex = NumLetraBlanca

        ' With Fila at 34, the signature captions land on row 44, the underlined signing cells on
        ' row 47, and the role captions on row 49.
        Fila = Fila + 10
        HojaExcel.Cells.Item(Fila, 3) = "Realizó"
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 3), HojaExcel.Cells.Item(Fila, 5)).Merge()
        HojaExcel.Cells.Item(Fila, 10) = "Recibió"
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 10), HojaExcel.Cells.Item(Fila, 12)).Merge()
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 3), HojaExcel.Cells.Item(Fila, 10)).Font.Size = 16
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 3), HojaExcel.Cells.Item(Fila, 10)).Font.Bold = True
        Fila = Fila + 3
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 3), HojaExcel.Cells.Item(Fila, 5)).Merge()
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 3), HojaExcel.Cells.Item(Fila, 5)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 10), HojaExcel.Cells.Item(Fila, 12)).Merge()
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 10), HojaExcel.Cells.Item(Fila, 12)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous

        Fila = Fila + 2
        HojaExcel.Cells.Item(Fila, 2) = "Recepción y Lavado de Fruta"
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila, 6)).Merge()
        HojaExcel.Cells.Item(Fila, 10) = "Proveedor"
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 10), HojaExcel.Cells.Item(Fila, 12)).Merge()
        HojaExcel.Range(HojaExcel.Cells.Item(Fila, 2), HojaExcel.Cells.Item(Fila, 10)).Font.Size = 15


        ' Fila becomes 53, so both alignments cover rows 10–53 in columns 2–13.
        Fila = Fila + 4
        HojaExcel.Range(HojaExcel.Cells.Item(10, 2), HojaExcel.Cells.Item(Fila, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter


        HojaExcel.Range(HojaExcel.Cells.Item(10, 2), HojaExcel.Cells.Item(Fila, 13)).HorizontalAlignment = Excel.Constants.xlCenter

        ' Deleting column 1 shifts everything one column left, so the blocks laid out in columns
        ' 2–13 end up in columns 1–12.
        HojaExcel.Columns(1).Delete()
        HojaExcel.PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait
        HojaExcel.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
        HojaExcel.PageSetup.LeftMargin = ObjetoExcel.CentimetersToPoints(1.5)
        HojaExcel.PageSetup.RightMargin = ObjetoExcel.CentimetersToPoints(1.3)
        HojaExcel.PageSetup.BottomMargin = ObjetoExcel.CentimetersToPoints(1.5)
        HojaExcel.PageSetup.TopMargin = ObjetoExcel.CentimetersToPoints(1.2)
        ' Zoom = False with FitToPagesWide = 1 and FitToPagesTall = False scales the sheet to one
        ' page wide and leaves the page count in height free.
        HojaExcel.PageSetup.Zoom = False
        HojaExcel.PageSetup.FitToPagesTall = False
        HojaExcel.PageSetup.FitToPagesWide = 1
        HojaExcel.PageSetup.CenterHorizontally = True

        ' Cursor and interactivity are restored before the keystrokes are sent so that Excel
        ' accepts them.
        ObjetoExcel.Cursor = Excel.XlMousePointer.xlDefault
        ObjetoExcel.Interactive = True

        ' SendKeys sends Ctrl+P to the Excel application to open printing for the active sheet;
        ' "{NUMLOCK}" then sends a Num Lock keystroke.
        ObjetoExcel.SendKeys("^p")
        ObjetoExcel.SendKeys("{NUMLOCK}")

    End Sub
End Class
