' Lists the exits recorded in the Salidas table for a date range, and lets the user open one in
' FrmCapturaSalida or export it to Excel. Each time the form loads, or Enter is pressed in the
' end-date box, consulta_Salidas rebuilds the grid. It calls formato_Salidas first, so the grid
' always has its four columns in a fixed order. The edit and export paths read the selected exit's
' date, folio, concept and store from that grid by column index, not by name. Detail lines come
' from Detalle_Salidas, and each product name is looked up in Catalogo_Productos on its own
' connection.
Imports System.Data.SqlClient

Public Class FrmListadoSalidas
    Dim Ireciba As Integer = 0
    Dim IProveedor As Integer = 0
    Dim Ialmacen As Integer = 0
    Dim Korigen As Decimal = 0
    Dim Tproceso As Decimal = 0
    Dim desecho As Decimal = 0
    ''' <summary>
    ''' Scratch value for the current detail line's lot. The edit loader and the Excel export both
    ''' overwrite it for every line they read.
    ''' </summary>
    Dim lote As String = ""
    Dim almacen As String = ""
    ''' <summary>
    ''' Only the Excel export writes this field. The edit loader declares a local of the same name,
    ''' which hides it there.
    ''' </summary>
    Dim producto As String = ""
    Dim SProveedor As String = ""
    ''' <summary>
    ''' consulta_Salidas overwrites this field once per row read, so afterwards it holds the date of
    ''' the last row listed.
    ''' </summary>
    Dim fecha As Date
    Dim Ibin As String = ""
    Dim pesada As Decimal = 0
    Dim diferencia As Decimal = 0
    ''' <summary>
    ''' Rebuilds the list of exits whose Fecha falls between the two masked dates, inclusive at both
    ''' ends as BETWEEN is. The grid is cleared and its columns recreated before the dates are
    ''' checked, so an unreadable date leaves the grid empty.
    ''' </summary>
    Public Sub consulta_Salidas()
        Dim salida As String = ""
        Dim F_salida As Integer = 0
        ' Clearing the DataGridView's columns also removes its rows, so a repeated query replaces
        ' the list instead of appending to it.
        formato_Salidas()
        Dim Fecha_ini As Date
        Dim fecha_fin As Date

        ' Date.TryParse reads the masked text with the current culture, so an incomplete date such
        ' as "  / /" leaves the list empty and no query runs.
        If Not Date.TryParse(MaskFInicio.Text, Fecha_ini) OrElse Not Date.TryParse(MaskFfin.Text, fecha_fin) Then
            Exit Sub
        End If
        Dim contabla As New SqlConnection
        contabla.ConnectionString = conection
        contabla.Open()
        Dim cmdtabla As New SqlCommand("SELECT * FROM Salidas WHERE Fecha BETWEEN @inicio AND @fin", contabla)
        ' The dates are sent as yyyy/MM/dd strings rather than Date values, so the server converts
        ' them and the dd/MM order shown in the mask never reaches it.
        cmdtabla.Parameters.AddWithValue("@inicio", Format(Fecha_ini, "yyyy/MM/dd"))
        cmdtabla.Parameters.AddWithValue("@fin", Format(fecha_fin, "yyyy/MM/dd"))
        Dim dtrtabla As SqlDataReader = cmdtabla.ExecuteReader()
        ' SELECT * is read by position: field 0 is the id, 1 the concept, 2 the date and 4 the
        ' store. Field 3 is skipped, so a change in the table's column order shifts these values.
        Do While dtrtabla.Read()
            F_salida = CInt(dtrtabla.Item(0))
            salida = CStr(dtrtabla.Item(1))
            fecha = CDate(dtrtabla.Item(2))
            almacen = CStr(dtrtabla.Item(4))

            ' The cells must follow formato_Salidas' order: date, folio, concept, store. The
            ' double-click and Excel handlers read folio from index 1 and the others from 0, 2 and
            ' 3.
            DatosCombo.Rows.Add(Format(fecha, "dd/MM/yyyy"), F_salida, salida, almacen)
        Loop
        contabla.Close()
    End Sub
    ''' <summary>
    ''' Defines the four grid columns. Their indexes are what the rest of the class reads, so
    ''' reordering them here changes which value every handler picks up.
    ''' </summary>
    Private Sub formato_Salidas()
        DatosCombo.Columns.Clear()

        DatosCombo.Columns.Add("FECHA", "FECHA SALIDA")
        DatosCombo.Columns.Add("SALIDA", "FOLIO SALIDA")
        DatosCombo.Columns.Add("CON", "CONCEPTO")
        DatosCombo.Columns.Add("ALMACEN", "ALMACEN")

        DatosCombo.Columns(0).Width = 120
        DatosCombo.Columns(1).Width = 120
        DatosCombo.Columns(2).Width = 300
        DatosCombo.Columns(3).Width = 300

        DatosCombo.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosCombo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    ''' <summary>
    ''' Sets the default range from the first day of the previous month up to today, then loads the
    ''' list.
    ''' </summary>
    Private Sub FrmListadoSalidas_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim fecha_inicio As Date
        Dim fecha_fin As Date
        ' In any month after January the start moves back one month: in March it becomes the first
        ' of February. In January it stays on the first of January of the same year, so the range
        ' never crosses into the previous year and Month - 1 never reaches 0.
        If Now.Month > 1 Then
            fecha_inicio = New Date(Now.Year, Now.Month - 1, 1)
            MaskFInicio.Text = Format(fecha_inicio, "dd/MM/yyyy")
        Else
            fecha_inicio = New Date(Now.Year, Now.Month, 1)
            MaskFInicio.Text = Format(fecha_inicio, "dd/MM/yyyy")
        End If

        ' Built from the year, month and day only, so the end date carries no time of day.
        fecha_fin = New Date(Now.Year, Now.Month, Now.Day)
        Dim fecha_longhoy As String = DateTime.Now.ToLongDateString()
        MaskFfin.Text = Format(fecha_fin, "dd/MM/yyyy")
        consulta_Salidas()
    End Sub

    ''' <summary>
    ''' In new mode only saving is enabled, and adding or removing lines starts disabled. The closed
    ''' form is disposed, so each opening starts from a fresh one.
    ''' </summary>
    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        FrmCapturaSalida.BtnGuardar.Enabled = True
        FrmCapturaSalida.BtnAgregar.Enabled = False
        FrmCapturaSalida.BtnQuitar.Enabled = False
        FrmCapturaSalida.ShowDialog()
        FrmCapturaSalida.Dispose()
    End Sub

    ''' <summary>
    ''' This handler has no body, so a single click on a cell only moves the current row.
    ''' </summary>
    Private Sub DatosCombo_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosCombo.CellContentClick

    End Sub

    ''' <summary>
    ''' Opens the selected exit in FrmCapturaSalida in edit mode. A header row (RowIndex below 0)
    ''' and the -1 sent by BtnEditar when nothing is selected both stop here. Nothing happens either
    ''' when EstaAbierto reports the capture form as already open.
    ''' </summary>
    Private Sub DatosCombo_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosCombo.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        If EstaAbierto(FrmCapturaSalida) = False Then

            ' Seleccion is set before the dialog is shown, so the capture form can read the mode
            ' while it loads and runs.
            Seleccion = "EDITAR"

            Dim idsalida As Integer = 0
            Dim salida As String = ""
            Dim idProductoDetalle As Integer = 0
            Dim producto As String = ""
            Dim cantidad As Decimal = 0
            Dim kilos As Decimal = 0
            Dim Ent As Integer = 0
            Dim orden As String = ""

            With FrmCapturaSalida
                ' The form is filled only while its detail grid is empty. This stops an instance
                ' that already holds lines from being loaded a second time.
                If .Datos_CapturaSalida.RowCount < 1 Then
                    ' Its Load sets today's date, the next folio, empty columns and the buttons, so the
                    ' exit is filled in after it.
                    AddHandler .Load, Sub()
                    If .Datos_CapturaSalida.RowCount < 1 Then
                        ' These lines read the grid's current row, not e.RowIndex. That works for
                        ' a double-click, which moves the current row to the clicked one, and for
                        ' BtnEditar, which passes the current row itself.
                        .FechaSalida.Text = CStr(DatosCombo.Item(0, DatosCombo.CurrentRow.Index).Value)
                        ' The folio is zero-padded to three digits: 7 becomes "007", while 1234
                        ' stays "1234". That padded text is what the detail query below sends as
                        ' @folio.
                        .LblFolio.Text = String.Format("{0:000}", DatosCombo.Item(1, DatosCombo.CurrentRow.Index).Value)
                        .TxtConcepto.Text = CStr(DatosCombo.Item(2, DatosCombo.CurrentRow.Index).Value)
                        .cmbalmacen.Text = CStr(DatosCombo.Item(3, DatosCombo.CurrentRow.Index).Value)
                        Dim cnconsulta As New SqlConnection
                        cnconsulta.ConnectionString = conection
                        cnconsulta.Open()
                        Dim cmdconsulta As New SqlCommand("SELECT * FROM Detalle_Salidas where Id_Salida = @folio", cnconsulta)
                        cmdconsulta.Parameters.AddWithValue("@folio", .LblFolio.Text)
                        ' The reader stays open on cnconsulta for the whole loop, so each product
                        ' lookup opens its own connection instead of running a second command on
                        ' this one.
                        Dim dtrconsulta As SqlDataReader = cmdconsulta.ExecuteReader
                        Do While dtrconsulta.Read()
                            idProductoDetalle = CInt(dtrconsulta.Item(1))
                            cantidad = CDec(dtrconsulta.Item(2))
                            lote = CStr(dtrconsulta.Item(3))
                            kilos = CDec(dtrconsulta.Item(5))
                            Ent = CInt(dtrconsulta.Item(6))
                            orden = CStr(dtrconsulta.Item(7))

                            Dim cnproducto As New SqlConnection
                            cnproducto.ConnectionString = conection
                            cnproducto.Open()
                            Dim cmdproducto As New SqlCommand("SELECT * FROM Catalogo_Productos where id_Producto = @id", cnproducto)
                            cmdproducto.Parameters.AddWithValue("@id", idProductoDetalle)
                            Dim dtrproducto As SqlDataReader = cmdproducto.ExecuteReader
                            ' If several catalog rows match, the last name read wins. If none
                            ' match, producto keeps the previous line's name, because it is
                            ' declared outside the loop.
                            Do While dtrproducto.Read()
                                producto = CStr(dtrproducto.Item(1))
                            Loop
                            cnproducto.Close()
                            ' "#0.###" keeps at most three decimals and drops trailing zeros. For
                            ' example, 2.5 shows as "2.5", 3 as "3" and 0.1234 as "0.123".
                            .Datos_CapturaSalida.Rows.Add(producto, lote, orden, Format(cantidad, "#0.###"), Format(kilos, "#0.###"), Ent)
                        Loop
                        cnconsulta.Close()
                        ' Edit mode is the reverse of BtnNuevo's setup. Saving is disabled, while
                        ' searching for a product and adding or removing lines are enabled.
                        .BtnGuardar.Enabled = False
                        .BtnGuardar.ForeColor = Color.White
                        .BtnBuscarProducto.Enabled = True
                        .BtnQuitar.Enabled = True
                        .BtnAgregar.Enabled = True

                    End If
                    End Sub
                    .ShowDialog()
                    .Dispose()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Only Enter in the end-date box reruns the query. Changing the start date alone does not
    ''' refresh the list until this happens or the form reloads.
    ''' </summary>
    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        If e.KeyCode = Keys.Enter Then
            consulta_Salidas()
        End If
    End Sub

    ' Editar opens the selected exit, as a double-click on its row does.
    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        ' The column index passed is 0, but the double-click handler only reads RowIndex. A row
        ' index of -1 makes it return at once.
        DatosCombo_CellDoubleClick(sender, New DataGridViewCellEventArgs(0, If(DatosCombo.CurrentRow Is Nothing, -1, DatosCombo.CurrentRow.Index)))
    End Sub
    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds a one-sheet report for the selected exit in a visible Excel instance. The report has
    ''' a fixed header block in B2:M7, the exit's header line at row 10, column titles at row 12 and
    ''' one row per detail line from row 13 on.
    ''' </summary>
    Private Sub BtnExcel_Click(sender As Object, e As EventArgs) Handles BtnExcel.Click
        ' With no row selected there is no exit to export, and no workbook is opened.
        If DatosCombo.CurrentRow Is Nothing Then Exit Sub
        Dim Renglon As Integer = 6
        Dim contador As Integer = 0
        Dim ColFecha As Integer = 0
        Dim Folio As Integer = 1

        '-------- datos consulta salidas -------------------
        Dim kilos, libras, cantidadEntradas, cantidadSalidas As Decimal

        cantidadEntradas = 0
        cantidadSalidas = 0
        kilos = 0
        libras = 0


        '-------- Excel -------------------
        Dim Libro As Microsoft.Office.Interop.Excel.Application
        Dim Libro_trabajo As Microsoft.Office.Interop.Excel.Workbook
        Dim Hoja_trabajo As Microsoft.Office.Interop.Excel.Worksheet
        Dim filaFecha As String = ""
        Dim StrConcepto, StrNombre As String
        StrConcepto = ""
        StrNombre = ""
        Dim IlotePadre As Integer = 0
        Dim LotePadre, kilosPadre, LibrasPadre As Decimal
        LotePadre = 0
        kilosPadre = 0
        LibrasPadre = 0
        Dim IloteHijo As Integer = 0
        Dim Lotehijo, kilosHijo, LibrasHijo As Decimal
        Lotehijo = 0
        kilosHijo = 0
        LibrasHijo = 0
        Dim IproductoPadre As Integer = 0
        Dim productoPadre As String = ""
        Dim LoteProductoPadre, KosProductoPadre, LibProductoP As Decimal
        LoteProductoPadre = 0
        KosProductoPadre = 0
        LibProductoP = 0
        Dim IproductoHijo As Integer = 0
        Dim productoHijo As String = ""
        Dim LoteProductoHijo, KosProductohijo, LibproductoHijo As Decimal
        LoteProductoHijo = 0
        KosProductohijo = 0
        LibproductoHijo = 0
        Dim idProduct As Integer = 0
        Dim IdMov As Integer = 0
        Libro = New Microsoft.Office.Interop.Excel.Application()
        ' Excel is shown before anything is written, so the sheet fills in on screen while the
        ' user watches. It stays open after the handler ends.
        Libro.Visible = True

        Libro_trabajo = Libro.Workbooks.Add
        Hoja_trabajo = Libro_trabajo.Worksheets.Add()
        Hoja_trabajo.Name = "ENTRADAS"
        Hoja_trabajo.Name = "REPORTE"

        With Hoja_trabajo

            ' B2:C7 is merged into one empty block, which the picture added below sits over.
            .Range("B2:C7").Merge()

            .Range("D2:M3").Merge()
            .Range("D2:M3").Interior.ColorIndex = 14
            .Range("D2:M3").Font.ColorIndex = 2

            .Range("D4:J5").Merge()

            .Range("K4:M5").Merge()

            .Range("D6:E6").Merge()

            .Range("F6:G6").Merge()

            .Range("H6:I6").Merge()

            .Range("J6:K6").Merge()

            .Range("L6:M6").Merge()

            .Range("D7:E7").Merge()

            .Range("F7:G7").Merge()

            .Range("H7:I7").Merge()

            .Range("J7:K7").Merge()

            .Range("L7:M7").Merge()

            ' Borders and wrapping cover the whole header block, from column 2 (B) to column 13
            ' (M) and from row 2 to row 7.
            .Range(.Cells(2, 2), .Cells(7, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            .Range(.Cells(2, 2), .Cells(7, 13)).WrapText = True

            .Range("D2:M7").Font.Name = "Arial"

            .Range("D2:M3").Value = "EMPRESA EJEMPLO SA DE CV"
            .Range("D2:M3").Font.Bold = True
            .Range("D2:M3").Font.Italic = True
            .Range("D2:M3").Font.Size = 20
            .Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            .Range("D4:J5").Value = "Salidas"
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

            ' Row 7 under the five captions is left blank and bordered, to be filled in by hand on
            ' the printed sheet.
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

        End With

        Dim ruta As String = "C:\WallsBrarotra\GalbeRen-logo.png" 'agregar imagen
        ' The picture is embedded in the workbook, not linked to the file, at 70 by 25 points with
        ' a size of 100 by 80. If the image cannot be loaded, AddPicture throws and none of the
        ' rows below are written.
        Hoja_trabajo.Shapes.AddPicture(ruta, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 70, 25, 100, 80)

        Renglon = 10
        ' The folio is taken from grid column 1 of the current row. The guard at the top ensures
        ' that a current row exists.
        Dim Ifolio As Integer = CInt(DatosCombo.Item(1, DatosCombo.CurrentRow.Index).Value)
        Dim cnconsulta As New SqlConnection
        cnconsulta.ConnectionString = conection
        cnconsulta.Open()
        Dim cmdconsulta As New SqlCommand("SELECT *  FROM Salidas where Id_Salida  =  @folio", cnconsulta)
        cmdconsulta.Parameters.AddWithValue("@folio", Ifolio)
        Dim dtrconsulta As SqlDataReader = cmdconsulta.ExecuteReader
        Do While dtrconsulta.Read()

            Hoja_trabajo.Cells(Renglon, 2).Interior.ColorIndex = 43
            Hoja_trabajo.Cells(Renglon, 3) = dtrconsulta.Item(1)
            Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 3), Hoja_trabajo.Cells(Renglon, 6)).Merge()

            Hoja_trabajo.Cells(Renglon, 7) = "FECHA:"
            Hoja_trabajo.Cells(Renglon, 7).interior.ColorIndex = 43
            Hoja_trabajo.Cells(Renglon, 8) = Format(dtrconsulta.Item(2), "yyyy/MM/dd")
            Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 8), Hoja_trabajo.Cells(Renglon, 9)).Merge()


            Hoja_trabajo.Cells(Renglon, 10) = "FOLIO"
            Hoja_trabajo.Cells(Renglon, 10).Interior.ColorIndex = 43
            Hoja_trabajo.Cells(Renglon, 11) = dtrconsulta.Item(0)


            Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 2), Hoja_trabajo.Cells(Renglon, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 2), Hoja_trabajo.Cells(Renglon, 11)).WrapText = True

            ' The label goes into column B only after its fill colour is set. Column B is left
            ' outside the merged C:F block, so it stays separate from the concept text.
            Hoja_trabajo.Cells(Renglon, 2) = "CONCEPTO:"

        Loop
        cnconsulta.Close()

        ' Two rows below the header line: row 12 holds the column titles, and detail lines start
        ' at row 13.
        Renglon += 2
        Hoja_trabajo.Cells(Renglon, 2) = "PRODUCTO"
        Hoja_trabajo.Cells(Renglon, 2).Interior.ColorIndex = 43
        Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 2), Hoja_trabajo.Cells(Renglon, 5)).Merge()

        Hoja_trabajo.Cells(Renglon, 6) = "LOTE"
        Hoja_trabajo.Cells(Renglon, 6).Interior.ColorIndex = 43
        Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 6), Hoja_trabajo.Cells(Renglon, 7)).Merge()

        Hoja_trabajo.Cells(Renglon, 8) = "EXISTENCIA KGS / PZAS"
        Hoja_trabajo.Cells(Renglon, 8).Interior.ColorIndex = 43
        Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 8), Hoja_trabajo.Cells(Renglon, 9)).Merge()

        Hoja_trabajo.Cells(Renglon, 10) = "EXISTENCIA LIBRAS"
        Hoja_trabajo.Cells(Renglon, 10).Interior.ColorIndex = 43
        Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 10), Hoja_trabajo.Cells(Renglon, 11)).Merge()

        Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 2), Hoja_trabajo.Cells(Renglon, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 2), Hoja_trabajo.Cells(Renglon, 11)).WrapText = True
        Renglon += 1
        Dim cncon2 As New SqlConnection
        cncon2.ConnectionString = conection
        cncon2.Open()
        Dim kilosP, kilosH As Decimal
        kilosP = 0
        kilosH = 0
        Dim cmdcon2 As New SqlCommand("SELECT * FROM Detalle_Salidas where Id_Salida = @folio", cncon2)
        cmdcon2.Parameters.AddWithValue("@folio", Ifolio)
        Dim dtrcon2 As SqlDataReader = cmdcon2.ExecuteReader

        Do While dtrcon2.Read()
            IProducto = CInt(dtrcon2.Item(1))
            kilos = CDec(dtrcon2.Item(5))
            cantidadSalidas = CDec(dtrcon2.Item(2))
            lote = CStr(dtrcon2.Item(3))

            Dim cnconsulta2 As New SqlConnection
            cnconsulta2.ConnectionString = conection
            cnconsulta2.Open()
            Dim cmdconsulta2 As New SqlCommand("SELECT *  FROM Catalogo_productos where Id_Producto  =  @id", cnconsulta2)
            cmdconsulta2.Parameters.AddWithValue("@id", IProducto)
            Dim dtrconsulta2 As SqlDataReader = cmdconsulta2.ExecuteReader
            ' As in the edit loader, the last catalog match wins. If there is no match, the name
            ' from the previous line, or from an earlier use of the field, is kept.
            Do While dtrconsulta2.Read()
                producto = CStr(dtrconsulta2.Item(1))

            Loop

            cnconsulta2.Close()

            Hoja_trabajo.Cells.Item(Renglon, 2) = producto
            Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 2), Hoja_trabajo.Cells(Renglon, 5)).Merge()

            Hoja_trabajo.Cells.Item(Renglon, 6) = lote
            Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 6), Hoja_trabajo.Cells(Renglon, 7)).Merge()

            Hoja_trabajo.Cells.Item(Renglon, 8) = kilos
            Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 8), Hoja_trabajo.Cells(Renglon, 9)).Merge()

            Hoja_trabajo.Cells.Item(Renglon, 10) = cantidadSalidas
            Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 10), Hoja_trabajo.Cells(Renglon, 11)).Merge()

            ' A negative value in field 5 turns H:K red on that line. Any other value prints in
            ' near-black. RGB packs the colour in the order that Excel's Font.Color expects.
            If kilos < 0 Then
                Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 8), Hoja_trabajo.Cells(Renglon, 11)).Font.Color = RGB(255, 0, 0)
            Else
                Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 8), Hoja_trabajo.Cells(Renglon, 11)).Font.Color = RGB(10, 10, 10)
            End If

            Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 2), Hoja_trabajo.Cells(Renglon, 11)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            Hoja_trabajo.Range(Hoja_trabajo.Cells(Renglon, 2), Hoja_trabajo.Cells(Renglon, 11)).WrapText = True
            Renglon += 1
        Loop

        cncon2.Close()

        ' The signature lines go two rows below the last detail line. With three lines in rows 13
        ' to 15, Renglon ends at 16 and the signatures land on row 18.
        Renglon += 2
        Hoja_trabajo.Cells(Renglon, 2) = "Solicito:___________________________"
        Hoja_trabajo.Cells(Renglon, 6) = "Recibio:___________________________"
        Hoja_trabajo.Cells(Renglon, 10) = "Reviso:___________________________"

    End Sub

    ''' <summary>
    ''' Nothing is attached to this method with Handles, and its body is empty.
    ''' </summary>
    Private Sub BtnImprimir_Click(sender As Object, e As EventArgs)

    End Sub

End Class
