' Lists rows of the Entradas table whose date falls in a chosen range in the DatosCombo grid, and
' lets the user open the selected one in FrmCompraIngredientes, start a new one there, or export
' it with its detail lines to a new Excel worksheet. On load the range defaults to Monday through
' Saturday of the current week and consulta_Entradas fills the grid. Pressing Enter in the
' end-date box refills it. The edit and export handlers read the selected row by fixed column
' index, so they depend on the layout built by formato_Entradas. Every database step opens its own
' SqlConnection from the shared conection string.
Imports System.Data.SqlClient
Imports System.Data.Sql
Public Class FrmListadoEntradasSalidas
    Dim Ireciba As Integer = 0
    Dim IProveedor As Integer = 0
    Dim Ialmacen As Integer = 0
    ''' <summary>
    ''' Korigen, lote, producto and cantidadkg are overwritten per detail line by the edit and
    ''' export handlers, so between calls they hold whatever the last processed line left in them.
    ''' </summary>
    Dim Korigen As Decimal = 0
    Dim Tproceso As Decimal = 0
    Dim desecho As Decimal = 0
    Dim lote As String = ""
    Dim almacen As String = ""
    Dim producto As String = ""
    ''' <summary>
    ''' Concepto, SEMANA, almacen and fecha are overwritten for each header row read by
    ''' consulta_Entradas.
    ''' </summary>
    Dim Concepto As String = ""
    Dim SProveedor As String = ""
    Dim SEMANA As Integer = 0
    Dim cantidadkg As Decimal = 0
    Dim fecha As Date
    Dim Ibin As String = ""
    Dim pesada As Decimal = 0
    Dim diferencia As Decimal = 0



    ''' <summary>
    ''' Validates both date boxes, rebuilds the grid columns and then appends one grid row per
    ''' matching Entradas row, ordered by Folio_Entrada.
    ''' </summary>
    Public Sub consulta_Entradas()
        Dim Faux As String = ""
        Dim Folio As Integer = 0

        ' The masked text is converted with the current culture; a blank or incomplete mask is
        ' reported and the query never runs.
        If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then
            MsgBox("Fecha no válida")
            Exit Sub
        End If
        Dim FechaIni As Date = MaskFInicio.Text
        Dim FechaFin As Date = (MaskFfin.Text)


        ' Columns must exist before Rows.Add below, and their order has to match the value order
        ' passed there.
        formato_Entradas()
        Dim conexion = New SqlConnection

        conexion.ConnectionString = conection

        conexion.Open()
        Dim comando As New SqlCommand("SELECT * FROM Entradas WHERE Fecha BETWEEN @FechaIni AND @FechaFin order by Folio_Entrada", conexion)
        ' Only the date part of each boundary is sent, so any time of day typed or implied in the
        ' masks is discarded before filtering.
        comando.Parameters.AddWithValue("@FechaIni", FechaIni.Date)
        comando.Parameters.AddWithValue("@FechaFin", FechaFin.Date)
        Dim reader As SqlDataReader = comando.ExecuteReader

        ' Fields are read by ordinal: 1 is the folio, 2 the date, 3 the concept, 5 the week and 6
        ' the warehouse text; a reordering of the table's columns would shift every value.
        Do While reader.Read() = True
            Folio = Convert.ToInt32(reader.Item(1))
            Concepto = Convert.ToString(reader.Item(3))
            fecha = Convert.ToDateTime(reader.Item(2))
            SEMANA = Convert.ToInt32(reader.Item(5))
            almacen = Convert.ToString(reader.Item(6))

            ' Values go in as week, date, folio, concept and warehouse, which lands them in grid
            ' columns 0 to 4 as laid out by formato_Entradas.
            DatosCombo.Rows.Add(SEMANA, Format(fecha, "dd/MM/yyyy"), Folio, Concepto, almacen)


        Loop

        ' The reader is never closed on its own; closing the connection here ends it as well.
        conexion.Close()
    End Sub
    ''' <summary>
    ''' Fixes the grid layout that the other handlers rely on: index 0 week (hidden), 1 date, 2
    ''' folio, 3 concept, 4 warehouse.
    ''' </summary>
    Private Sub formato_Entradas()
        DatosCombo.Columns.Clear()
        DatosCombo.Columns.Add("FECHA", "SEMANA")
        DatosCombo.Columns.Add("FECHA", "FECHA ENTRADA")
        DatosCombo.Columns.Add("ENTRADA", "FOLIO ENTRADA")
        DatosCombo.Columns.Add("CON", "CONCEPTO")
        DatosCombo.Columns.Add("ALMACEN", "ALMACEN")


        ' The week stays in the row so the edit handler can copy it to TxtSemana, but it is not
        ' shown.
        DatosCombo.Columns(0).Visible = False
        DatosCombo.Columns(1).Width = 120
        DatosCombo.Columns(2).Width = 120
        DatosCombo.Columns(3).Width = 300
        DatosCombo.Columns(4).Width = 150

        DatosCombo.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosCombo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    End Sub

    ''' <summary>
    ''' Weekday with FirstDayOfWeek.Monday returns 1 for Monday through 7 for Sunday. On a Thursday
    ''' it returns 4, so the start is Now plus (1 - 4) = -3 days, the Monday, and the end is Now
    ''' plus (6 - 4) = 2 days, the Saturday. On a Sunday it returns 7, giving -6 and -1, the Monday
    ''' and Saturday just before.
    ''' </summary>
    Private Sub FrmListadoEntradasSalidas_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim fecha As Date
        fecha = DateAdd("d", 1 - Weekday(Now, FirstDayOfWeek.Monday), Now)
        MaskFInicio.Text = Format(fecha, "dd/MM/yyyy")

        Dim fechaFin As Date
        fechaFin = DateAdd("d", 6 - Weekday(Now, FirstDayOfWeek.Monday), Now)
        MaskFfin.Text = Format(fechaFin, "dd/MM/yyyy")
        ' The masks are filled in dd/MM/yyyy before querying, and consulta_Entradas converts them
        ' back with the current culture.
        Me.consulta_Entradas()

    End Sub

    ''' <summary>
    ''' Serves both a double click on the grid and BtnEditar. Nothing happens when EstaAbierto
    ''' returns True for FrmCompraIngredientes; otherwise that form is shown in edit mode and filled
    ''' from the current grid row and its detail lines. The grid needs a current row for the index
    ''' reads below.
    ''' </summary>
    Private Sub DatosCombo_DoubleClick(sender As Object, e As System.EventArgs) Handles DatosCombo.DoubleClick, BtnEditar.Click
        If EstaAbierto(FrmCompraIngredientes) = False Then
            ' Seleccion is shared outside this form and is set to "EDITAR" before the other form
            ' is filled.
            Seleccion = "EDITAR"

            Dim folioent As Integer = 0

            Dim pcto As Integer = 0
            Dim pdto As String = ""
            Dim cantidad As Decimal = 0
            Dim fol As Integer = 0

            Dim bin As String
            bin = ""

            With FrmCompraIngredientes
                .Show()

                .TxtSemana.Text = DatosCombo(0, DatosCombo.CurrentRow.Index).Value
                .cmbAlmacen.Text = DatosCombo(4, DatosCombo.CurrentRow.Index).Value
                .FechaEntrada.Text = DatosCombo(1, DatosCombo.CurrentRow.Index).Value
                ' The folio is padded to at least three digits, so 7 becomes "007" while 1234
                ' stays "1234".
                .LblFolio.Text = String.Format("{0:000}", DatosCombo(2, DatosCombo.CurrentRow.Index).Value)
                .CmbConcenpto.Text = DatosCombo(3, DatosCombo.CurrentRow.Index).Value


                Dim conexion = New SqlConnection

                conexion.ConnectionString = conection

                conexion.Open()
                Dim comando1 As New SqlCommand("SELECT * FROM Detalle_Entradas where Folio_Entrada = @Folio", conexion)
                ' The parameter value is the padded label text, not the integer from the grid.
                comando1.Parameters.AddWithValue("@Folio", .LblFolio.Text)
                Dim reader As SqlDataReader = comando1.ExecuteReader

                Do While reader.Read

                    ' Detail fields by ordinal: 0 goes to the last grid column, 2 is the product
                    ' id, 3 and 4 are the two quantities, 5 the lot and 7 the bin.
                    fol = Convert.ToInt32(reader.Item(0))
                    pcto = Convert.ToInt32(reader.Item(2))
                    cantidad = Convert.ToDecimal(reader.Item(3))
                    cantidadkg = Convert.ToDecimal(reader.Item(4))
                    lote = Convert.ToString(reader.Item(5))
                    bin = Convert.ToString(reader.Item(7))

                    ' The product name lookup runs on its own connection because the first
                    ' connection still has the detail reader open, and it is closed again on every
                    ' line.
                    Dim conexion2 = New SqlConnection

                    conexion2.ConnectionString = conection

                    conexion2.Open()
                    Dim cmppro As New SqlCommand("SELECT * FROM Catalogo_Productos where id_Producto = @IdProducto", conexion2)
                    cmppro.Parameters.AddWithValue("@IdProducto", pcto)

                    Dim readerpro As SqlDataReader = cmppro.ExecuteReader

                    ' If no product matches, the line shows no name.
                    pdto = ""
                    ' Should several catalog rows share the id, the name of the last one read is
                    ' kept.
                    Do While readerpro.Read
                        pdto = Convert.ToString(readerpro.Item(1))
                    Loop
                    conexion2.Close()
                    .Datos_CapturaEntrada.Rows.Add(pdto, lote, bin, cantidad, cantidadkg, fol)

                Loop
                conexion.Close()

                ' Saving is disabled in edit mode while both the header and body input areas are
                ' unlocked. BtnNuevo does the opposite: it enables saving and locks the body.
                .BtnGuardar.Enabled = False
                .desbloquear_cuerpo()
                .desbloquear_encabezado()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Prepares FrmCompraIngredientes for a new entry. Seleccion is not set here, and no rows are
    ''' copied into the form.
    ''' </summary>
    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click

        FrmCompraIngredientes.BtnGuardar.Enabled = True
        FrmCompraIngredientes.desbloquear_encabezado()
        FrmCompraIngredientes.bloquear_cuerpo()
        FrmCompraIngredientes.Show()

    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only Enter triggers a requery; other keys keep their normal editing behaviour in the mask.
    ''' </summary>
    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        If e.KeyCode = Keys.Enter Then
            consulta_Entradas()

        End If
    End Sub

    ''' <summary>
    ''' Builds a printable sheet for the folio in the selected grid row. The header block spans
    ''' B2:M7, the entry's header fields go on row 10, the column titles on row 12 and one line per
    ''' detail row from row 13. Three signature lines follow two rows after the last detail line.
    ''' Excel is made visible before the sheet is filled, so the user watches it being built.
    ''' </summary>
    Private Sub BtnExcel_Click(sender As System.Object, e As System.EventArgs) Handles BtnExcel.Click
        Dim fila As Integer = 6
        Dim col As Integer = 0
        Dim ren As Integer = 0
        Dim nu As Integer = 1
        Dim Efinal As Decimal = 0
        Dim kilos As Decimal = 0
        Dim libras As Decimal = 0
        Dim folio As Integer = 0
        '--------------------------------------------------------------
        Dim Exceapp As Microsoft.Office.Interop.Excel.Application
        Dim ExcelWB As Microsoft.Office.Interop.Excel.Workbook
        Dim MidleWs As Microsoft.Office.Interop.Excel.Worksheet
        Dim valor As String = ""
        Dim valor2 As String = ""
        Dim txt As String = ""
        Dim RowIndex As Integer = 0
        Dim TotalTodo As Decimal = 0
        Dim TotalGeneral As Decimal = 0
        Dim sw As Integer = 0
        Dim sw2 As Integer = 0
        Dim primero As Integer = 0

        Dim IdProducto As Integer = 0
        Dim Saldo As Decimal = 0
        Dim SaldoInicial As Decimal = 0
        Dim Cliente As Integer = 0
        Dim largo As Integer = 0
        Dim Sumagen As Decimal = 0
        Dim ia As Integer = 0
        Dim valorFinal As String = ""
        Dim Tenvio As Decimal = 0
        Dim Tpedida As Decimal = 0
        Dim kgs As Decimal = 0

        Exceapp = New Microsoft.Office.Interop.Excel.Application
        ''muestre en pantalla excel
        Exceapp.Visible = True
        '""creando documento""
        ExcelWB = Exceapp.Workbooks.Add

        '-hoja-
        MidleWs = ExcelWB.Worksheets.Add
        '""nombre de la hoja""
        MidleWs.Name = "ENTRADAS"


        MidleWs.Name = "REPORTE"
        '""encabezado""
        ' ---espacios para el logo
        MidleWs.Range("B2:C7").Merge()

        'Titulo
        MidleWs.Range("D2:M3").Merge()
        MidleWs.Range("D2:M3").Interior.ColorIndex = 14
        MidleWs.Range("D2:M3").Font.ColorIndex = 2


        MidleWs.Range("D4:J5").Merge()
        MidleWs.Range("K4:M5").Merge()

        MidleWs.Range("D6:E6").Merge()
        MidleWs.Range("F6:G6").Merge()
        MidleWs.Range("H6:I6").Merge()
        MidleWs.Range("J6:K6").Merge()
        MidleWs.Range("L6:M6").Merge()

        MidleWs.Range("D7:E7").Merge()
        MidleWs.Range("F7:G7").Merge()
        MidleWs.Range("H7:I7").Merge()
        MidleWs.Range("J7:K7").Merge()
        MidleWs.Range("L7:M7").Merge()


        'Definiendo bordes alrededor del rango
        MidleWs.Range(MidleWs.Cells(2, 2), MidleWs.Cells(7, 13)).Borders.LineStyle = _
        Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        'activa el ajuste de texto
        MidleWs.Range(MidleWs.Cells(2, 2), MidleWs.Cells(7, 13)).WrapText = True

        With MidleWs
            .Range("D2:M7").Font.Name = "Arial"

            .Range("D2:M3").Value = "COMERCIALIZADORA EJEMPLO SA DE CV"
            .Range("D2:M3").Font.Bold = True
            .Range("D2:M3").Font.Italic = True
            .Range("D2:M3").Font.Size = 20
            .Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            .Range("D4:J5").Value = "Bit 65 - Requerimiento de maeriales e ingredientes a almacen general"
            .Range("D4:J5").Font.Size = 16
            .Range("D4:J5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            .Range("K4:M5").Font.Name = "Arial Narrow"
            .Range("K4:M5").Value = "Av. Ejemplo No.100 Col. Centro C.P. 00000 Ciudad Ejemplo, Mex."
            .Range("K4:M5").Font.Size = 12
            .Range("K4:M5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            .Range("D6:E6").Value = "Fecha de Emision:"
            .Range("D6:E6").Font.Size = 12
            .Range("D6:E6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            .Range("F6:G6").Value = "Ultima Emision:"
            .Range("F6:G6").Font.Size = 12
            .Range("F6:G6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            .Range("H6:I6").Value = "Núm. de Revisión:"
            .Range("H6:I6").Font.Size = 12
            .Range("H6:I6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            .Range("J6:K6").Value = "PRODUCTO"
            .Range("J6:K6").Font.Size = 12
            .Range("J6:K6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            .Range("L6:M6").Value = "Pagina:"
            .Range("L6:M6").Font.Size = 12
            .Range("L6:M6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            .Range("D7:E7").Value = ""
            .Range("D7:E7").Font.Size = 12
            .Range("D7:E7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            .Range("F7:G7").Value = ""
            .Range("F7:G7").Font.Size = 12
            .Range("F7:G7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            .Range("H7:I7").Value = ""
            .Range("H7:I7").Font.Size = 12
            .Range("H7:I7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            .Range("J7:K7").Value = ""
            .Range("J7:K7").Font.Size = 12
            .Range("J7:K7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            .Range("L7:M7").Value = ""
            .Range("L7:M7").Font.Size = 12
            .Range("L7:M7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            '---------------------------LOGO---------------------------------------------------------------------
            .Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 70, 25, 100, 80)

            '---------------------------Aqui iniciamos con los registros para impresion. Columnas encabezado
            fila = 10
            ' The folio comes from grid column 2; the row itself must still be selected when the
            ' button is pressed.
            folio = DatosCombo(2, DatosCombo.CurrentRow.Index).Value
            Dim conexion2 = New SqlConnection

            conexion2.ConnectionString = conection

            conexion2.Open()
            Dim cmpemg As New SqlCommand("SELECT *  FROM Entradas where Folio_Entrada  =  @Folio", conexion2)
            cmpemg.Parameters.AddWithValue("@Folio", folio)

            Dim readerin As SqlDataReader = cmpemg.ExecuteReader

            ' Every match is written to the same row 10, so if more than one Entradas row had this
            ' folio, the last one read would be the one shown.
            Do While readerin.Read

                .Cells(fila, 2) = "CONCEPTO:"
                .Cells(fila, 2).Interior.ColorIndex = 43
                .Cells(fila, 3) = readerin.Item(3)
                .Range(.Cells(fila, 3), .Cells(fila, 6)).Merge()
                .Cells(fila, 7) = "FECHA:"
                .Cells(fila, 7).interior.ColorIndex = 43
                ' The date is written here as yyyy/MM/dd, unlike the dd/MM/yyyy used in the grid.
                .Cells(fila, 8) = Format(readerin.Item(2), "yyyy/MM/dd")
                .Range(.Cells(fila, 8), .Cells(fila, 9)).Merge()
                .Cells(fila, 10) = "FOLIO"
                .Cells(fila, 10).Interior.ColorIndex = 43
                .Cells(fila, 11) = readerin.Item(1)
                'Definiendo bordes alrededor del rango
                .Range(.Cells(fila, 2), .Cells(fila, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                'activa el ajuste de texto
                .Range(.Cells(fila, 2), .Cells(fila, 11)).WrapText = True
            Loop
            conexion2.Close()

            '-Columns encabezado
            fila = fila + 2

            .Cells(fila, 2) = "PRODUCTO"
            .Cells(fila, 2).Interior.ColorIndex = 43
            .Range(.Cells(fila, 2), .Cells(fila, 5)).Merge()

            .Cells(fila, 6) = "LOTE"

            .Cells(fila, 6).Interior.ColorIndex = 43

            .Range(.Cells(fila, 6), .Cells(fila, 7)).Merge()

            .Cells(fila, 8) = "EXISTENCIA KGS / PZAS"
            .Cells(fila, 8).Interior.ColorIndex = 43

            .Range(.Cells(fila, 8), .Cells(fila, 9)).Merge()

            .Cells(fila, 10) = "EXISTENCIA LIBRAS"
            .Cells(fila, 10).Interior.ColorIndex = 43


            .Range(.Cells(fila, 10), .Cells(fila, 11)).Merge()

            'Definiendo bordes alrededor del rango
            .Range(.Cells(fila, 2), .Cells(fila, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            'activa el ajuste de texto
            .Range(.Cells(fila, 2), .Cells(fila, 11)).WrapText = True

            ' Detail lines start on row 13.
            fila = fila + 1

            Dim conexion = New SqlConnection

            conexion.ConnectionString = conection

            conexion.Open()
            Dim comando As New SqlCommand("SELECT * FROM Detalle_Entradas where Folio_Entrada = @Folio", conexion)
            comando.Parameters.AddWithValue("@Folio", folio)
            Dim reader As SqlDataReader = comando.ExecuteReader

            Do While reader.Read

                ' Ordinal 4 goes under the KGS / PZAS title and ordinal 3 under the LIBRAS title,
                ' the same two quantity fields the edit handler shows.
                IProducto = Convert.ToInt32(reader.Item(2))
                Korigen = Convert.ToDecimal(reader.Item(4))
                Efinal = Convert.ToDecimal(reader.Item(3))
                lote = Convert.ToString(reader.Item(5))

                Dim conexion3 = New SqlConnection

                conexion3.ConnectionString = conection

                conexion3.Open()

                Dim cmpac As New SqlCommand("SELECT *  FROM Catalogo_productos where Id_Producto  =  @IdProducto", conexion3)
                cmpac.Parameters.AddWithValue("@IdProducto", IProducto)

                Dim readerPro As SqlDataReader = cmpac.ExecuteReader

                ' producto is not cleared before this lookup, so a product id with no catalog row
                ' keeps the name written for the previous line.
                Do While readerPro.Read

                    producto = Convert.ToString(readerPro.Item(1))

                Loop

                conexion3.Close()

                .Cells(fila, 2) = producto
                .Range(.Cells(fila, 2), .Cells(fila, 5)).Merge()
                .Cells(fila, 6) = lote
                .Range(.Cells(fila, 6), .Cells(fila, 7)).Merge()
                .Cells(fila, 8) = Korigen
                .Range(.Cells(fila, 8), .Cells(fila, 9)).Merge()
                .Cells(fila, 10) = Efinal
                .Range(.Cells(fila, 10), .Cells(fila, 11)).Merge()

                ' Only the value in the KGS / PZAS column decides the colour, but the colour is
                ' applied to both quantity columns, H through K.
                If Korigen < 0 Then
                    .Range(.Cells(fila, 8), .Cells(fila, 11)).Font.Color = RGB(255, 0, 0)
                Else
                    .Range(.Cells(fila, 8), .Cells(fila, 11)).Font.Color = RGB(10, 10, 10)
                End If

                'Definiendo bordes alrededor del rango
                .Range(.Cells(fila, 2), .Cells(fila, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                'activa el ajuste de texto
                .Range(.Cells(fila, 2), .Cells(fila, 11)).WrapText = True

                fila = fila + 1
            Loop

            conexion.Close()
            ' With three detail lines, fila ends at 16 after the loop and the signature lines go
            ' on row 18.
            fila = fila + 2


            .Cells(fila, 2) = "Solicito:___________________________"

            .Cells(fila, 6) = "Recibio:___________________________"
            .Cells(fila, 10) = "Reviso:___________________________"

        End With

    End Sub

    Private Sub DatosCombo_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosCombo.CellContentClick

    End Sub

    ''' <summary>
    ''' Rejected keystrokes are not handled here; an incomplete end date is caught by the IsDate
    ''' check in consulta_Entradas instead.
    ''' </summary>
    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub

    Private Sub BtnImprimir_Click(sender As Object, e As EventArgs)

    End Sub
End Class
