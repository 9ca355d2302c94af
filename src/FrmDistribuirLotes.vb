' Splits one stock layer, identified by the shared referenciaInteger, into several Capa_producto
' sub-layers and prints an identification label for any of them. BtnAgregar inserts the sub-layers
' with an equal share of TxtTotal and flags the parent Existencia_CapasProducto row. BtnQuitar
' deletes the last sub-layer and clears that flag once none remain. Editing the quantity column
' writes back to the database and refreshes LblDiferencia. The grid handlers read the fixed layout
' set by formato_grid (column 0 the Capa_producto id, column 2 the quantity, column 3 the print
' button), and imprimir_papeleta builds the label for the current row in a new Excel workbook
' through interop.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Public Class FrmDistribuirLotes
    ''' <summary>
    ''' Holds the text box currently editing a grid cell, captured in EditingControlShowing;
    ''' declared WithEvents so its events can be bound with a Handles clause.
    ''' </summary>
    Private WithEvents cellTextBox As DataGridViewTextBoxEditingControl
    ''' <summary>
    ''' Reloads the grid with every sub-layer already stored for referenciaInteger, numbering them
    ''' from 1 in the order the reader returns them.
    ''' </summary>
    Public Sub consulta_lotesdistribuidos()
        ' Clearing the columns in formato_grid also drops existing rows, so the grid is rebuilt
        ' from the database instead of appended to.
        formato_grid()
        Dim cont As Integer = 1
        Dim con As New SqlConnection
        con.ConnectionString = conection
        con.Open()
        ' Sub-layers point to their parent through id_existenciacapa; the join in
        ' imprimir_papeleta and the count in BtnQuitar use the same link.
        Dim cmd7 As New SqlCommand("SELECT * FROM Capa_producto where id_existenciacapa = @idexistencia", con)
        cmd7.Parameters.AddWithValue("@idexistencia", referenciaInteger)
        Dim dr7 As SqlDataReader
        dr7 = cmd7.ExecuteReader()
        While dr7.Read()
            ' Fills the ID, # and quantity columns in the order formato_grid creates them; the
            ' third table column goes into the editable quantity column.
            Datos_CapturaEntrada.Rows.Add(dr7(0), cont, dr7(2))
            cont = cont + 1
        End While
        con.Close()
    End Sub
    ''' <summary>
    ''' Builds a one-page identification label for the sub-layer in the current grid row and opens
    ''' Excel's print dialog. Labels go in merged columns B–D and values in merged E–M. Column A is
    ''' deleted at the end, so all indexes here refer to the layout before that shift.
    ''' </summary>
    Private Sub imprimir_papeleta()
        Dim x As Integer = 9, Y As Integer
        Dim z As Integer
        Dim miLibro As Microsoft.Office.Interop.Excel.Workbook
        Dim Hoja_trabajo, Hoja As Microsoft.Office.Interop.Excel.Worksheet
        Dim cel As String = ""
        Dim Excel As Microsoft.Office.Interop.Excel.Application
        Dim renglon As Integer = 0
        Dim existencia, apertura, subtotal As Decimal
        Dim entradas, salidas As Decimal
        entradas = 0
        salidas = 0
        existencia = 0
        subtotal = 0
        Dim costo_i As String = 0
        Dim cantidad_i As String = 0
        Dim cantidad As Decimal
        Dim idetalle As Integer = 0
        Dim uni As Decimal
        uni = 0
        Dim idinsumo As Integer = 0
        Dim itemproducto As String = ""
        Dim idmarca As Integer = 0
        Dim nombremarca, unidadmedida As String
        Dim fechacad, fechaentrenda As Date
        Dim nombreunidad As String = ""
        Dim fechainicial As String
        Dim descripcion As String
        Dim subtotal2 As Decimal
        subtotal2 = 0
        Dim idproveedor As Integer = 0
        Dim idcompra As Integer = 0
        Dim iddetallecompra As Integer = 0
        Dim ubicacion As String = ""
        Dim impresas, preciocompra, precioprorrateo As Decimal
        Dim colorCelda As Color
        Dim contador As Integer = 0
        colorCelda = Color.FromArgb(0, 168, 208, 141)
        descripcion = ""
        ' Excel is shown with a wait cursor and Interactive off so the user cannot type into the
        ' sheet while it is built; both are restored just before printing.
        Excel = New Microsoft.Office.Interop.Excel.Application()
        Excel.Visible = True
        Excel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
        Excel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized
        Excel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait
        Excel.Interactive = False
        ' A new workbook and sheet are used each time, so repeated prints open separate workbooks.
        miLibro = Excel.Workbooks.Add()
        Hoja_trabajo = miLibro.Worksheets.Add()
        For Each ventana As Microsoft.Office.Interop.Excel.Window In Excel.Windows
            ventana.Activate()
        Next
        Call Encabezado_SGCI_Anexos(Hoja_trabajo, "IDENTIFICACIÓN DE PRODUCTOS", 2, "03 ""IDENTIFICACIÓN DE PRODUCTOS""", "Almacén", 1, 1, 65, 29)
        x = 9
        Dim con As New SqlConnection
        Dim cmd4 As SqlCommand
        Dim dr8 As SqlDataReader
        con.ConnectionString = conection
        con.Open()
        ' Left joins keep the sub-layer row even when purchase, catalog, unit or purchase-header
        ' data is missing; those fields then come back as DBNull.
        cmd4 = New SqlCommand("select c.Id_Capa, cp.CodigoInterno, cp.Nombre_Producto, dc.lote, c.cantidad, um.unidad_medida, dc.Ubicacion, com.Fecha, dc.Fecha_Caducidad  from Capa_Producto C left join existencia_capasproducto EC on c.id_existenciacapa = ec.id_capa  left join Detalle_Compra DC on ec.id_DetalleCompra  = dc.Id_DetalleCompra left join Catalogo_productos CP on dc.codigo_producto = cp.CodigoInterno  left join Catalogo_UnidadMedida UM on UM.Id_UnidadMedida = dc.Id_UnidadMedida left join compras Com on com.id_compra = dc.Id_Compra  where c.id_capa = @idcapa", con)
        ' The id comes from column 0 of the row holding the current cell, which is the row whose
        ' IMPRIMIR button raised CellClick.
        cmd4.Parameters.AddWithValue("@idcapa", CInt(Datos_CapturaEntrada.Item(0, Datos_CapturaEntrada.CurrentRow.Index).Value))
        dr8 = cmd4.ExecuteReader()
        While dr8.Read()
            ' The first selected column is c.Id_Capa, so this variable holds the sub-layer id; it
            ' is printed as the Etiqueta value and encoded in the barcode.
            iddetallecompra = dr8(0)
            If Not IsDBNull(dr8(1)) Then itemproducto = dr8(1)
            descripcion = dr8(2).ToString()
            ' lote is not declared in this method, so the value read here stays set after the
            ' call.
            lote = dr8(3).ToString()
            cantidad = dr8(4)
            unidadmedida = dr8(5).ToString()
            ubicacion = dr8(6).ToString()
            ' Only non-null dates are assigned; otherwise the Date stays at its default, which the
            ' = Nothing checks further down turn into a blank cell.
            If Not IsDBNull(dr8(7)) Then fechaentrenda = dr8(7)
            If Not IsDBNull(dr8(8)) Then fechacad = dr8(8)
        End While
        con.Close()
        ' The first body row (row 9) is shaded, merged across B–M and set to 18-point bold, but no
        ' text is written into it here.
        With Hoja_trabajo.Cells(x, 2)
            .Interior.Color = colorCelda
        End With
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Font.Size = 18
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Font.Bold = True
        Hoja_trabajo.Cells(x, 2).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).WrapText = True
        x = x + 1
        ' Vertical centering is applied to 43 rows from here down, which covers the whole label
        ' body in one call.
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x + 42, 13)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        Hoja_trabajo.Cells(x, 2) = "Etiqueta"
        With Hoja_trabajo.Cells(x, 2).Interior
            .Color = colorCelda
        End With
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 4)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 4)).Font.Size = 12
        Hoja_trabajo.Cells(x, 2).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        Hoja_trabajo.Cells(x, 5) = iddetallecompra
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Font.Size = 12
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Font.Bold = True
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).WrapText = True
        x = x + 1
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x + 42, 13)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        Hoja_trabajo.Cells(x, 2) = "Codigo Interno"
        With Hoja_trabajo.Cells(x, 2).Interior
            .Color = colorCelda
        End With
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 4)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 4)).Font.Size = 12
        Hoja_trabajo.Cells(x, 2).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        Hoja_trabajo.Cells(x, 5) = itemproducto
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Font.Size = 12
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).WrapText = True
        x = x + 1
        ' Y marks the Descripción row, the start of the block that is centered horizontally after
        ' the barcode is placed.
        Y = x
        Hoja_trabajo.Cells(x, 2) = "Descripción"
        With Hoja_trabajo.Cells(x, 2).Interior
            .Color = colorCelda
        End With
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 4)).Merge()
        Hoja_trabajo.Cells(x, 5) = descripcion
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Font.Size = 12
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).WrapText = True
        x = x + 1
        Hoja_trabajo.Cells(x, 2) = "Lote"
        With Hoja_trabajo.Cells(x, 2).Interior
            .Color = colorCelda
        End With
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 4)).Merge()
        Hoja_trabajo.Cells(x, 5) = lote
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Font.Size = 12
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).WrapText = True
        x = x + 1
        Hoja_trabajo.Cells(x, 2) = "Unidad de Medida"
        With Hoja_trabajo.Cells(x, 2).Interior
            .Color = colorCelda
        End With
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 4)).Merge()
        Hoja_trabajo.Cells(x, 5) = unidadmedida
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Font.Size = 12
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).WrapText = True
        x = x + 1
        Hoja_trabajo.Cells(x, 2) = "Ubicación"
        With Hoja_trabajo.Cells(x, 2).Interior
            .Color = colorCelda
        End With
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 4)).Merge()
        Hoja_trabajo.Cells(x, 5) = ubicacion
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Font.Size = 12
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).WrapText = True
        x = x + 1
        Hoja_trabajo.Cells(x, 2) = "Fecha de entrada"
        With Hoja_trabajo.Cells(x, 2).Interior
            .Color = colorCelda
        End With
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 4)).Merge()
        ' Comparing a Date to Nothing tests for the default value, so a missing entry date prints
        ' as an empty string instead of 01-01-0001.
        Hoja_trabajo.Cells(x, 5) = If(fechaentrenda = Nothing, "", Format(fechaentrenda, "dd-MM-yyyy"))
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Font.Size = 12
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).WrapText = True
        x = x + 1
        Hoja_trabajo.Cells(x, 2) = "Fecha de caducidad"
        With Hoja_trabajo.Cells(x, 2).Interior
            .Color = colorCelda
        End With
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 4)).Merge()
        Hoja_trabajo.Cells(x, 5) = If(fechacad = Nothing, "", Format(fechacad, "dd-MM-yyyy"))
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Font.Size = 12
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).WrapText = True
        x = x + 1
        Hoja_trabajo.Cells(x, 2) = "Tipo de insumo"
        With Hoja_trabajo.Cells(x, 2).Interior
            .Color = colorCelda
        End With
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 4)).Merge()
        Hoja_trabajo.Cells(x, 5) = "Convencional"
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Font.Size = 12
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).WrapText = True
        x = x + 1
        Hoja_trabajo.Cells(x, 2) = "Condición de insumo"
        With Hoja_trabajo.Cells(x, 2).Interior
            .Color = colorCelda
        End With
        ' Worked layout from the start at row 9: title 9, Etiqueta 10, Codigo Interno 11,
        ' Descripción 12, Lote 13, Unidad 14, Ubicación 15, entry 16, expiry 17, Tipo 18, so this
        ' label spans B19:D31.
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x + 12, 4)).Merge()
        ' The asterisks are the Code 39 start and stop characters; the barcode font renders the
        ' text as bars only when the font is installed on the machine.
        Hoja_trabajo.Cells(x, 5) = "*" & iddetallecompra & "*"
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Font.Size = 55
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x, 13)).Font.Name = "Archon Code 39 Barcode"
        ' The barcode sits in E19:M21 in the worked layout, and the merge below it (E22:M31) is
        ' left as blank space; the border then frames B19:M31.
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x + 2, 13)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 5), Hoja_trabajo.Cells(x + 2, 13)).WrapText = True
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x + 3, 5), Hoja_trabajo.Cells(x + 12, 13)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x + 3, 5), Hoja_trabajo.Cells(x + 12, 13)).WrapText = True
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x + 12, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        ' Centers every row from Descripción through the condition row, B–M.
        Hoja_trabajo.Range(Hoja_trabajo.Cells(Y, 2), Hoja_trabajo.Cells(x, 13)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        ' Skipping 14 rows clears the 13-row condition block plus one blank row; in the worked
        ' layout the signature captions land on row 33.
        x = x + 14
        Hoja_trabajo.Cells(x, 4) = "Realizó"
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 4), Hoja_trabajo.Cells(x, 6)).Merge()
        Hoja_trabajo.Cells(x, 10) = "Verificó"
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 10), Hoja_trabajo.Cells(x, 12)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 1), Hoja_trabajo.Cells(x, 12)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        ' The signature lines are drawn as bottom borders two rows below the captions, row 35 in
        ' the worked layout.
        x = x + 2
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 4), Hoja_trabajo.Cells(x, 6)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 10), Hoja_trabajo.Cells(x, 12)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        x = x + 2
        ' The confidentiality note goes two rows further down, row 37 in the worked layout.
        Hoja_trabajo.Cells(x, 2) = "La información contenida en este documento es confidencial. El uso para fines distintos a los previstos está estrictamente prohibido."
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Merge()
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Font.Size = 13
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).Font.Italic = True
        Hoja_trabajo.Range(Hoja_trabajo.Cells(x, 2), Hoja_trabajo.Cells(x, 13)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        ' Deleting column A shifts the whole label one column left, so B–M becomes A–L in the
        ' printed sheet.
        Hoja_trabajo.Columns(1).Delete()
        Hoja_trabajo.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlPortrait
        Hoja_trabajo.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter
        Hoja_trabajo.PageSetup.LeftMargin = Excel.CentimetersToPoints(1.4)
        Hoja_trabajo.PageSetup.RightMargin = Excel.CentimetersToPoints(1.3)
        Hoja_trabajo.PageSetup.BottomMargin = Excel.CentimetersToPoints(1.5)
        Hoja_trabajo.PageSetup.TopMargin = Excel.CentimetersToPoints(1.2)
        ' Zoom must be False for FitToPagesWide to take effect; FitToPagesTall = False lets the
        ' height run to as many pages as needed while the width is fit to one page.
        Hoja_trabajo.PageSetup.Zoom = False
        Hoja_trabajo.PageSetup.FitToPagesTall = False
        Hoja_trabajo.PageSetup.FitToPagesWide = 1
        Hoja_trabajo.PageSetup.CenterHorizontally = True
        Excel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        Excel.Interactive = True
        ' SendKeys goes to the active window, which is the Excel window activated earlier. Ctrl+P
        ' opens Excel's print dialog, followed by a NumLock keystroke.
        Excel.SendKeys("^p")
        Excel.SendKeys("{NUMLOCK}")
    End Sub
    ''' <summary>
    ''' Rebuilds the grid columns from scratch. The other handlers read column 0 as the sub-layer id
    ''' and column 2 as the quantity, so reordering these columns breaks them.
    ''' </summary>
    Public Sub formato_grid()
        Datos_CapturaEntrada.Columns.Clear()
        Dim button As New DataGridViewButtonColumn()
        button.Name = "IMPRIMIR"
        button.HeaderText = "IMPRIMIR"
        ' The first two columns share the name FECHA, so only the button column has a unique name;
        ' CellClick identifies it by that name.
        Datos_CapturaEntrada.Columns.Add("FECHA", "ID")
        Datos_CapturaEntrada.Columns.Add("FECHA", "# ")
        Datos_CapturaEntrada.Columns.Add("LOTE", "CANTIDAD")
        ' Inserting at index 3 places the print button after the three text columns.
        Datos_CapturaEntrada.Columns.Insert(3, button)
        Datos_CapturaEntrada.Columns(0).Width = 100
        Datos_CapturaEntrada.Columns(1).Width = 100
        Datos_CapturaEntrada.Columns(2).Width = 100
        ' Only the quantity column can be edited, so CellValueChanged normally fires for column 2.
        Datos_CapturaEntrada.Columns(0).ReadOnly = True
        Datos_CapturaEntrada.Columns(1).ReadOnly = True
        Datos_CapturaEntrada.Columns(2).ReadOnly = False

    End Sub
    Private Sub FrmDistribuirLotes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        formato_grid()
    End Sub

    ''' <summary>
    ''' Opens the shared FrmBuscar instance in the search mode given by the Buscar and
    ''' BusquedaProducto values, which are set before the form is shown.
    ''' </summary>
    Private Sub BtnBuscarProducto_Click(sender As Object, e As EventArgs) Handles BtnBuscarProducto.Click
        Buscar = "PRODUCTODISTRIBUIR"
        BusquedaProducto = "DISTRIBUIR"
        FrmBuscar.Label9.Text = "Nombre Ingrediente"
        FrmBuscar.Datos_Busqueda.Size = New Size(585, 200)
        FrmBuscar.Size = New Size(535, 350)
        FrmBuscar.Show()
        Dim Pnt As Point
        ' The popup is placed 5 pixels left of TxtProducto and just below its bottom edge,
        ' converted from form coordinates to screen coordinates.
        Pnt = Me.PointToScreen(New Point(TxtProducto.Location.X - 5, TxtProducto.Location.Y + TxtProducto.Size.Height))
        FrmBuscar.Location = Pnt

    End Sub

    ''' <summary>
    ''' Creates TxtCantidad sub-layers for the parent stock layer. The grid is not cleared first, so
    ''' a second click appends more rows whose # restarts at 1.
    ''' </summary>
    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        ' All three fields must be filled; TxtLote is only checked here and is not used further in
        ' this method.
        If TxtProducto.Text <> "" And TxtCantidad.Text <> "" And TxtLote.Text <> "" Then
            Dim total, subtotal As Decimal
            total = 0
            Dim cont As Integer = 0
            Dim idcapa As Integer = 0
            Dim cant As Integer = 0
            Dim subtotall As Decimal
            subtotall = 0
            Dim i As Integer = 0
            ' Each sub-layer gets TxtTotal divided by the count, rounded by formatting with
            ' "#.##". Example: 10 split into 3 gives 3.3333…, which becomes "3.33" and then 3.33
            ' each, leaving 0.01 unassigned.
            Dim cantidad As Decimal = Format((CDbl(TxtTotal.Text) / CDbl(TxtCantidad.Text)), "#.##")
            ' TxtCantidad.Text is converted implicitly to the loop's upper bound. Each iteration
            ' opens its own connection so the identity read afterwards belongs to that iteration's
            ' insert.
            For i = 1 To TxtCantidad.Text
                Dim con As New SqlConnection
                Dim cmd7 As SqlCommand
                con.ConnectionString = conection
                con.Open()
                cmd7 = New SqlCommand("INSERT INTO Capa_producto(Id_existenciacapa, cantidad) VALUES (@idexistencia, @cantidad)", con)
                cmd7.Parameters.AddWithValue("@idexistencia", referenciaInteger)
                cmd7.Parameters.AddWithValue("@cantidad", cantidad)
                cmd7.ExecuteNonQuery()
                ' The ID column of the new grid row takes the identity generated on this
                ' connection, read right after this insert.
                Dim cmd8 As New SqlCommand("SELECT @@IDENTITY", con)
                Dim dr9 As SqlDataReader
                dr9 = cmd8.ExecuteReader()
                While dr9.Read()
                    idcapa = dr9(0)
                End While
                con.Close()
                ' The grid row is added only after the insert succeeds, carrying the database id
                ' so later edits and deletes can address it.
                Datos_CapturaEntrada.Rows.Add(idcapa, i, cantidad)
            Next
            Dim con1 As New SqlConnection
            Dim cmd10 As SqlCommand
            con1.ConnectionString = conection
            con1.Open()
            ' Marks the parent layer as distributed; BtnQuitar resets this flag to 0 when its last
            ' sub-layer is removed.
            cmd10 = New SqlCommand("UPDATE Existencia_CapasProducto SET EstatusDistribuir = " & CInt(1) & " where id_capa = @idcapa", con1)
            cmd10.Parameters.AddWithValue("@idcapa", referenciaInteger)
            cmd10.ExecuteNonQuery()
            con1.Close()
        End If
    End Sub

    ''' <summary>
    ''' Negative indexes come from header clicks, so the bounds check keeps header clicks from being
    ''' treated as a print request.
    ''' </summary>
    Private Sub Datos_CapturaEntrada_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_CapturaEntrada.CellClick
        'Accion del boton
        If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 AndAlso Datos_CapturaEntrada.Columns(e.ColumnIndex).Name = "IMPRIMIR" Then
            Dim art As MsgBoxResult
            art = MsgBox("¿Deseas reimprimir papeleta?", MsgBoxStyle.YesNo)
            If art = MsgBoxResult.Yes Then
                imprimir_papeleta()
            End If
        End If
    End Sub

    Private Sub Datos_CapturaEntrada_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_CapturaEntrada.CellContentClick

    End Sub

    ''' <summary>
    ''' Writes an edited quantity back to its sub-layer and recomputes how much of TxtTotal is still
    ''' unassigned.
    ''' </summary>
    Private Sub Datos_CapturaEntrada_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_CapturaEntrada.CellValueChanged

        Dim id As Integer = 0
        Dim column As Integer = 0
        ' The row is taken from CurrentRow, and the value from column 2, so the write always
        ' targets the quantity of the row being edited.
        id = Datos_CapturaEntrada.Item(0, Datos_CapturaEntrada.CurrentRow.Index).Value
        column = Datos_CapturaEntrada.CurrentCell.ColumnIndex
        Dim cant As Integer = 0
        Dim con As New SqlConnection
        Dim con1 As New SqlConnection
        Dim cmd As SqlCommand
        con.ConnectionString = conection
        con.Open()
        con1.ConnectionString = conection
        con1.Open()

        Dim cont2 As Integer = 0
        cmd = New SqlCommand("SELECT COUNT(*) FROM capa_producto WHERE Id_capa = @idcapa", con)
        cmd.Parameters.AddWithValue("@idcapa", id)
        cont2 = cmd.ExecuteScalar().ToString()
        ' The update runs only when a sub-layer with that id exists, so a row with no stored match
        ' changes only the label.
        If cont2 <> 0 Then
            cmd = New SqlCommand("UPDATE capa_producto SET cantidad = @cantidad WHERE Id_capa= @idcapa", con)
            cmd.Parameters.AddWithValue("@cantidad", Convert.ToDecimal(Datos_CapturaEntrada.Item(2, Datos_CapturaEntrada.CurrentRow.Index).Value))
            cmd.Parameters.AddWithValue("@idcapa", id)
            cmd.ExecuteNonQuery()
        End If

        Dim sume As Double = 0

        ' Sums column 2 over all grid rows. Example: TxtTotal 10 with rows 3.33, 3.33 and 3.34
        ' gives a difference of 0.
        For Each valor2 As DataGridViewRow In Datos_CapturaEntrada.Rows()

            sume = Datos_CapturaEntrada.Item(2, valor2.Index).Value + sume

        Next
        LblDiferencia.Text = CDbl(TxtTotal.Text) - sume
        con.Close()
        con1.Close()
    End Sub

    Private Sub Datos_CapturaEntrada_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles Datos_CapturaEntrada.EditingControlShowing
        ' TryCast leaves the field Nothing when the editor is not a text box, so handlers of
        ' cellTextBox must allow for Nothing.
        cellTextBox = TryCast(e.Control, DataGridViewTextBoxEditingControl)
    End Sub

    ''' <summary>
    ''' Same popup as BtnBuscarProducto but with the second set of search-mode values.
    ''' </summary>
    Private Sub BtnSalidas_Click(sender As Object, e As EventArgs) Handles BtnSalidas.Click
        Buscar = "PRODUCTODISTRIBUIR2"
        BusquedaProducto = "DISTRIBUIR2"
        FrmBuscar.Label9.Text = "Nombre Ingrediente"
        FrmBuscar.Datos_Busqueda.Size = New Size(585, 200)
        FrmBuscar.Size = New Size(535, 350)
        FrmBuscar.Show()
        Dim Pnt As Point
        Pnt = Me.PointToScreen(New Point(TxtProducto.Location.X - 5, TxtProducto.Location.Y + TxtProducto.Size.Height))
        FrmBuscar.Location = Pnt
    End Sub

    ''' <summary>
    ''' Removes the last sub-layer, not the selected one: the row at RowCount - 1 is deleted from
    ''' both the database and the grid.
    ''' </summary>
    Private Sub BtnQuitar_Click(sender As Object, e As EventArgs) Handles BtnQuitar.Click
        Dim total As Decimal = 0
        Dim subtotal As Decimal = 0
        Dim suma As Decimal = 0
        If Me.Datos_CapturaEntrada.RowCount > 0 Then
            Dim vl As MsgBoxResult
            vl = MsgBox("¿Eliminar este registro?", MsgBoxStyle.YesNo)
            If vl = MsgBoxResult.Yes Then

                'obteniendo el numero de producto que se supone se encentra en la primera columna
                Dim pr As String = Datos_CapturaEntrada.Item(0, Datos_CapturaEntrada.Rows(Datos_CapturaEntrada.RowCount - 1).Index).Value


                Dim con As New SqlConnection
                Dim cmd As SqlCommand
                con.ConnectionString = conection
                con.Open()
                ' The database row is deleted before the grid row so both use the same id read
                ' from column 0.
                cmd = New SqlCommand("DELETE FROM capa_producto where Id_capa = @idcapa ", con)
                cmd.Parameters.AddWithValue("@idcapa", pr)
                cmd.ExecuteNonQuery()
                con.Close()

                'eliminamos la fila del datagrid
                Datos_CapturaEntrada.Rows.Remove(Datos_CapturaEntrada.Rows(Datos_CapturaEntrada.RowCount - 1))

                ' After the removal, the remaining quantities are summed again so LblDiferencia
                ' shows what is left of TxtTotal to assign.
                For Each fila As DataGridViewRow In Datos_CapturaEntrada.Rows()

                    suma += CDec(Datos_CapturaEntrada.Item(2, fila.Index).Value)

                Next

                LblDiferencia.Text = CDbl(TxtTotal.Text) - CDbl(suma)

                Dim con2 As New SqlConnection
                Dim cmd2 As SqlCommand
                con2.ConnectionString = conection
                con2.Open()

                'consultando si ya no quedan mas capas
                Dim cont2 As Integer = 0
                ' Counts what is still stored for the parent rather than what the grid shows, so
                ' rows appended by earlier BtnAgregar clicks also keep the flag set.
                cmd2 = New SqlCommand("SELECT COUNT(*) FROM capa_producto WHERE Id_existenciacapa = @idexistencia", con2)
                cmd2.Parameters.AddWithValue("@idexistencia", referenciaInteger)
                cont2 = cmd2.ExecuteScalar().ToString()
                ' With no sub-layers left, the parent's distribution flag goes back to 0,
                ' reversing the mark set by BtnAgregar.
                If cont2 = 0 Then
                    Dim cmd3 As New SqlCommand("UPDATE  Existencia_capasproducto set estatusdistribuir = " & CInt(0) & " where Id_capa=@idcapa", con2)
                    cmd3.Parameters.AddWithValue("@idcapa", referenciaInteger)
                    cmd3.ExecuteNonQuery()
                End If
                con2.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the form; every change was already written to the database when it was made, so there
    ''' is nothing to save here.
    ''' </summary>
    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()


    End Sub
End Class
