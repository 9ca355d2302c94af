Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.Globalization
Public Class FrmTrazabilidadPorProducto

    ''' <summary>
    ''' txtSaco is not cleared here, so a sack filter survives a new product search.
    ''' </summary>
    Private Sub limpia_cajas()
        Me.TxtProducto.Text = ""
        Me.CmbLotes.Text = ""
        ' Items.Clear empties the drop-down list itself, in addition to the typed text cleared on
        ' the line above.
        Me.CmbLotes.Items.Clear()
    End Sub

    Private Sub BtnBuscarProducto_Click(sender As Object, e As EventArgs) Handles BtnBuscarProducto.Click
        ' Clearing first empties the lot list, so lots loaded for a previous product cannot be
        ' picked with a new one.
        limpia_cajas()
        ' These module-level values are set before FrmBuscar is shown, so the search form opens in
        ' product mode for traceability.
        Buscar = "PRODUCTO"
        BusquedaProducto = "TRAZABILIDAD"
        ' The result grid and the search window are both set to 550 by 300 before every opening,
        ' because the size is not kept between searches.
        FrmBuscar.Datos_Busqueda.Size = New Size(550, 300)
        FrmBuscar.Datos_Busqueda.RowHeadersVisible = False
        FrmBuscar.Size = New Size(550, 300)
        ' PointToScreen turns the form-relative spot under TxtProducto into screen coordinates,
        ' because FrmBuscar is a separate window placed in screen coordinates. A modal list keeps
        ' its place only with a Manual start (its FormClosing sets CenterParent).
        Dim puntoNuevo As Point = Me.PointToScreen(New Point(Me.TxtProducto.Location.X - 20, Me.TxtProducto.Location.Y + Me.TxtProducto.Size.Height))
        FrmBuscar.StartPosition = FormStartPosition.Manual
        FrmBuscar.Location = puntoNuevo
        ' ShowDialog blocks this handler until the search window closes, so the Dispose below runs
        ' only after the user has finished searching.
        FrmBuscar.ShowDialog()
        ' Disposing the default instance makes the next FrmBuscar reference create a new form.
        ' That is why the size, position and search mode are set again on every click.
        FrmBuscar.Dispose()
    End Sub

    Private Sub FrmTrazabilidadPorProducto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each load starts with an empty product and lot list, so BtnAceptar_Click shows the
        ' incomplete-information message until both are chosen again.
        limpia_cajas()
    End Sub

    ''' <summary>
    ''' Each click starts a new Excel instance and fills a new workbook. Nothing here saves or
    ''' closes that workbook, so it stays open for the user. The variable row tracks the next free
    ''' worksheet row in either layout.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        Dim row As Integer
        Dim column As Integer
        Dim pro_lib As Decimal
        Dim des_lib As Decimal
        Dim mer_lib As Decimal
        Dim len_lib As Decimal
        Dim it_lib As Decimal
        Dim muestra_lib As Decimal
        Dim saco As String
        Dim Nombre_Formula As String
        Dim pro_lib_acu As Decimal
        Dim des_lib_acu As Decimal
        Dim mer_lib_acu As Decimal
        Dim len_lib_acu As Decimal
        Dim it_lib_acu As Decimal
        Dim inv_ini_lib As Decimal
        Dim inv_act_lib As Decimal
        Dim hay_lbs As Decimal
        Dim Nombre_TComp As String
        Dim X As Integer
        Dim produccion As Integer
        Dim Fecha_Produccion As Date
        Dim exist As Integer
        Dim Traspaso As Integer
        Dim Desecho As Integer
        Dim Merma As Integer
        Dim folio_existencia As Integer
        Dim Desplazamiento As Integer
        Dim Fecha_iduetria As Date
        Dim Fecha_temp As Date
        Dim ffruta As Integer
        Dim fmaduros As Integer
        Dim fdefec As Integer
        Dim fmuestra As Integer
        Dim fproduccion As Integer
        Dim RecepcionProducto As Integer
        Dim lbsInv As Decimal
        Dim lbsCam As Decimal
        Dim CadenaSaco As String
        Dim cultura As CultureInfo
        Dim FormatoFecha As DateTimeFormatInfo
        Dim dia$
        Dim mes$
        Dim ano As String
        Dim pos As Integer
        Dim dia2$
        Dim mes2$

        ' Both product and lot are required. Otherwise nothing is opened in Excel and a critical
        ' message is shown.
        If TxtProducto.Text <> "" And CmbLotes.Text <> "" Then
            row = 9
            column = 1
            pro_lib = 0
            des_lib = 0
            mer_lib = 0
            len_lib = 0
            it_lib = 0
            CadenaSaco = ""
            X = 0
            lbsInv = 0
            lbsCam = 0
            ffruta = 0
            fmaduros = 0
            len_lib_acu = 0
            it_lib_acu = 0
            inv_act_lib = 0
            fdefec = 0
            fmuestra = 0
            fproduccion = 0
            hay_lbs = 0
            saco = ""
            muestra_lib = 0
            RecepcionProducto = 0
            dia2$ = ""
            mes2$ = ""
            Nombre_Formula = ""
            Nombre_TComp = ""
            folio_existencia = 0
            produccion = 0
            Desplazamiento = 1
            ' An empty sack box means no sack filter. The SQL fragment and the @NoSaco parameter
            ' are both added only when a sack was typed, and they must stay paired.
            Dim result As String = If(String.IsNullOrEmpty(txtSaco.Text), Nothing, txtSaco.Text)
            Dim saco_b As String = ""
            If result IsNot Nothing Then
                saco_b = " AND NoSaco = @NoSaco"
            End If
            ' Month abbreviations come from Format, which uses the thread's current culture.
            ' Title-casing uses the TextInfo of this UI culture.
            cultura = System.Threading.Thread.CurrentThread.CurrentUICulture
            FormatoFecha = cultura.DateTimeFormat

            ' Excel is made visible before anything is written, so the user watches the sheet
            ' fill. The instance is never quit in this method and stays open after it returns.
            Dim exApp As New Excel.Application
            exApp.Visible = True
            exApp.WindowState = Excel.XlWindowState.xlMinimized
            exApp.WindowState = Excel.XlWindowState.xlMaximized
            ' The wait cursor stays over Excel until it is set back to the default once the report
            ' is written.
            exApp.Cursor = Excel.XlMousePointer.xlWait
            ' With Interactive off, the user cannot click in Excel while cells are being written.
            ' Interactive and the cursor are set back at the end of the branch.
            exApp.Interactive = False
            Dim exLibro As Excel.Workbook
            exLibro = exApp.Workbooks.Add
            Dim exHoja As Excel.Worksheet
            ' exHoja is a newly added sheet rather than one of the new workbook's default sheets.
            ' It receives the main report in both layouts.
            exHoja = exLibro.Worksheets.Add
            ' Every window of this Excel instance is activated in turn. This instance holds only
            ' the one new workbook, so its window ends up in front.
            For Each wndw As Excel.Window In exApp.Windows
                wndw.Activate()
            Next
            Encabezado_SGCI(exHoja, "TRAZABILIDAD", 2, "Trazabilidad de: " & TxtProducto.Text & " Lote: " & CmbLotes.Text, "-", "-", "-", "PRODUCCIÓN", 1, 1, 65, 30)
            Dim pocision As Integer = 1
            ' row is set back to 9 after the header call, so the column headers of both layouts
            ' start on row 9.
            row = 9
            ' Only this exact product text switches to the avocado reception-versus-runs layout.
            ' Any other product gets the per-sack traceability report.
            If TxtProducto.Text <> "AGUACATE HASS" Then
                exHoja.Cells(row, 1) = "Fecha"
                ' Each header label is merged over two rows and a span of columns. Run rows below
                ' reuse the same spans: columns 2 to 4 hold the lot, 5 to 6 the code, 7 to 9 the
                ' formula, 10 to 11 the pounds and 12 to 14 the sack.
                exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row + 1, 1)).Merge()
                exHoja.Cells(row, 2) = "Lote"
                exHoja.Range(exHoja.Cells(row, 2), exHoja.Cells(row + 1, 4)).Merge()
                exHoja.Cells(row, 5) = "Codigo de Producto"
                exHoja.Range(exHoja.Cells(row, 5), exHoja.Cells(row + 1, 6)).Merge()
                exHoja.Cells(row, 7) = "Fórmula"
                exHoja.Range(exHoja.Cells(row, 7), exHoja.Cells(row + 1, 9)).Merge()
                exHoja.Cells(row, 10) = "Libras"
                exHoja.Range(exHoja.Cells(row, 10), exHoja.Cells(row + 1, 11)).Merge()
                exHoja.Cells(row, 12) = "No. Saco"
                exHoja.Range(exHoja.Cells(row, 12), exHoja.Cells(row + 1, 14)).Merge()
                ' Only column 1 is widened, to fit the dd/Mmm/yyyy date text. The other columns
                ' keep their width and rely on the merges and on wrapping.
                exHoja.Columns(1).ColumnWidth = 20
                exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row + 1, 14)).Interior.Color = Color.Black
                exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row + 1, 14)).Font.Color = Color.White
                exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row + 1, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row + 1, 14)).WrapText = True
                exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Font.Bold = True
                exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row + 1, 14)).HorizontalAlignment = Excel.Constants.xlCenter
                exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row + 1, 14)).VerticalAlignment = Excel.Constants.xlCenter
                ' The header used rows 9 and 10, so the first sack entry starts on row 11.
                row = row + 2

                ' cn stays open through the whole sack loop because lector reads from it. It is
                ' closed only after the RECEPCIONES sheet has been filled.
                Dim cn As New SqlClient.SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' Each row is one sack entry per date and existence record, with summed pounds.
                ' Those pounds are the sack's initial inventory, and Id_Existencia ties the later
                ' waste and transfer queries to that entry.
                Dim sqlC As New SqlClient.SqlCommand(" SELECT fecha, sum(cantidadlbs), NoSaco, Id_Existencia FROM entradas  inner join Detalle_Entradas on entradas.Folio_Entrada  = detalle_entradas.Folio_Entrada  where  detalle_entradas.Id_Producto = @Id_Producto AND detalle_entradas.lote = @Lote " & saco_b & " group by Fecha, NoSaco, Id_Existencia order by fecha", cn)
                ' folio is passed as the product id. The lot is the combo box text as typed or
                ' picked, so any text the user types is sent as the lot.
                sqlC.Parameters.AddWithValue("@Id_Producto", folio)
                sqlC.Parameters.AddWithValue("@Lote", CmbLotes.Text)
                If result IsNot Nothing Then
                    sqlC.Parameters.AddWithValue("@NoSaco", result)
                End If
                Dim lector As SqlClient.SqlDataReader = sqlC.ExecuteReader()

                ' Each entry row produces one block, in this order: a black INV. INICIAL row, then
                ' one row per production run with grey daily-balance rows where the day changes.
                ' After that come the DESECHOS, MERMAS, LABORATORIO and I + D sections, and a
                ' green INV. FINAL SACO row closes the block.
                While lector.Read()
                    ' The same date goes into three variables with different lives. Fecha is
                    ' overwritten by every later row for display. Fecha_Produccion stays fixed as
                    ' the run filter. Fecha_iduetria moves forward as daily balance rows are
                    ' written.
                    Fecha = lector.Item(0)
                    Fecha_Produccion = lector.Item(0)
                    Fecha_iduetria = lector.Item(0)
                    pro_lib = lector.Item(1)
                    ' The running total of pounds used restarts for every sack entry.
                    pro_lib_acu = 0
                    ' inv_ini_lib keeps the entry pounds for the daily and final balances, because
                    ' pro_lib is reused for each later row's own pounds.
                    inv_ini_lib = lector.Item(1)
                    saco = lector.Item(2)
                    exist = lector.Item(3)
                    ' The day is zero-padded, so the 5th becomes 05.
                    dia$ = Fecha.ToString("dd")
                    mes$ = Format(Fecha, "MMM")
                    ' Some cultures return the abbreviated month with a trailing period. Cutting
                    ' at the period and title-casing gives a month such as "Ene" in the
                    ' dd/Mmm/yyyy text.
                    pos = mes$.IndexOf("."c)
                    If (pos = -1) Then
                        mes = cultura.TextInfo.ToTitleCase(mes)
                    Else
                        mes = cultura.TextInfo.ToTitleCase(mes.Substring(0, pos))
                    End If
                    ano = Fecha.ToString("yyyy")

                    ' The date is written as text built from its parts, for example 05/Ene/2024
                    ' when the culture abbreviates January as ene.
                    exHoja.Cells(row, 1) = dia$ & "/" & mes & "/" & ano
                    exHoja.Cells(row, 5) = "INV. INICIAL"
                    exHoja.Range(exHoja.Cells(row, 2), exHoja.Cells(row, 9)).Merge()
                    exHoja.Cells(row, 10) = pro_lib
                    exHoja.Range(exHoja.Cells(row, 10), exHoja.Cells(row, 11)).Merge()
                    ' A leading apostrophe makes Excel store the sack number as text, so leading
                    ' zeros are kept and the value is not turned into a number.
                    exHoja.Cells(row, 12) = "'" & saco
                    exHoja.Range(exHoja.Cells(row, 12), exHoja.Cells(row, 14)).Merge()

                    ' The entry row is styled white on black like the column header, so each sack
                    ' block starts with a clear separator.
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).WrapText = True
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).HorizontalAlignment = Excel.Constants.xlCenter
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Font.Bold = True
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Interior.Color = Color.Black
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Font.Color = Color.White

                    row = row + 1
                    Dim lote_ref As String
                    ' A second connection is needed because lector still holds cn open, and a
                    ' connection without MARS allows only one open reader at a time. cn3 and cn4
                    ' below are separate for the same reason.
                    Dim cn2 As New SqlClient.SqlConnection
                    cn2.ConnectionString = conection
                    cn2.Open()
                    ' With SELECT *, later reads go by column position across the four joined
                    ' tables. Any column added to these tables shifts items 1, 4, 7, 8 and 10.
                    ' Only rows from the PRODUCCIÓN warehouse and the entry's own date are
                    ' counted.
                    Dim sqlC2 As New SqlClient.SqlCommand("" _
                                                          & " select * from Detalle_LotificacionProductos DL " _
                                                          & " inner join Detalle_Entradas DE ON DL.Id_detalleEntrada=DE.Id_DetalleEntrada " _
                                                          & " inner join Entradas E on E.Folio_Entrada=DE.Folio_Entrada " _
                                                          & " inner join Existencias EX on EX.Id_Existencia = DL.Id_Existencia " _
                                                          & " where DL.Id_Producto = @Id_Producto and DL.Id_Lote = @Lote AND DL.NoSaco = @NoSaco " _
                                                          & " AND EX.Almacen = 'PRODUCCIÓN' " _
                                                          & " AND Fecha = @Fecha order by dl.Id_Lotificacion ", cn2)
                    sqlC2.Parameters.AddWithValue("@Id_Producto", folio)
                    sqlC2.Parameters.AddWithValue("@Lote", CmbLotes.Text)
                    sqlC2.Parameters.AddWithValue("@NoSaco", saco)
                    ' The date is sent as yyyy-MM-dd text and converted by SQL Server when it is
                    ' compared with Fecha.
                    sqlC2.Parameters.AddWithValue("@Fecha", Format(Fecha_Produccion, "yyyy-MM-dd"))
                    Dim lector2 As SqlClient.SqlDataReader = sqlC2.ExecuteReader()
                    ' Each lotification row is one use of this sack in a production run, read in
                    ' Id_Lotificacion order. Each read writes at most one grey balance row and
                    ' exactly one run row.
                    While lector2.Read()
                        ' Item 7 serves as the production folio for the Produccion lookup, item 1
                        ' as the lot shown, item 8 as the formula id and item 4 as the pounds.
                        produccion = lector2.Item(7)
                        lote_ref = lector2.Item(7)
                        lote = lector2.Item(1)
                        Nombre_Formula = lector2.Item(8)
                        pro_lib = lector2.Item(4)
                        ' pro_lib_acu grows by each run's pounds, and both the daily balance and
                        ' the final balance subtract it from inv_ini_lib. Example: runs of 30 lb
                        ' and 20 lb leave it at 50.
                        pro_lib_acu = pro_lib_acu + lector2.Item(4)
                        ' saco is replaced by the value from the lotification row. The waste,
                        ' shrinkage, lab and R&D queries below therefore filter on the last row's
                        ' sack, or on the entry's sack when no row was read.
                        saco = lector2.Item(10)
                        ' cn3 and cn4 are opened and closed inside every run iteration, while cn
                        ' and cn2 still hold their open readers.
                        Dim cn3 As New SqlClient.SqlConnection
                        cn3.ConnectionString = conection
                        cn3.Open()
                        Dim sqlC3 As New SqlClient.SqlCommand("select * from catalogo_formulas where id_formula = @id_formula", cn3)
                        ' If no formula matches, Nombre_TComp keeps the name from the previous
                        ' row.
                        sqlC3.Parameters.AddWithValue("@id_formula", Nombre_Formula)
                        Dim lector3 As SqlClient.SqlDataReader = sqlC3.ExecuteReader()
                        While lector3.Read()
                            ' Item 1 of the formula catalog row becomes the displayed formula
                            ' name. When several rows match, the last one read wins.
                            Nombre_TComp = lector3.Item(1)
                        End While
                        cn3.Close()
                        Dim Traslado As String = ""
                        Dim cn4 As New SqlClient.SqlConnection
                        cn4.ConnectionString = conection
                        cn4.Open()
                        ' The run's Produccion row supplies the run date in item 2.
                        Dim sqlC4 As New SqlClient.SqlCommand("SELECT * from Produccion  WHERE Folio_Produccion = @Folio_Produccion", cn4)
                        sqlC4.Parameters.AddWithValue("@Folio_Produccion", produccion)
                        Dim lector4 As SqlClient.SqlDataReader = sqlC4.ExecuteReader()
                        While lector4.Read()
                            Traslado = lector4.Item(1)
                            ' Fecha now holds the run date, which the run row below displays.
                            ' Fecha_temp keeps a copy for the day comparison.
                            Fecha = lector4.Item(2)
                            Fecha_temp = Fecha
                        End While
                        cn4.Close()
                        ' If the production run falls on a later day than the entry, a grey "INV.
                        ' INICIAL DEL DÍA" row shows the sack's balance before this run. Same-day
                        ' runs add no extra row.
                        If Date.Compare(Fecha_iduetria, Fecha_temp) = 0 Then
                        ElseIf Date.Compare(Fecha_iduetria, Fecha_temp) < 0 Then
                            exHoja.Cells(row, 5) = "INV. INICIAL DEL DÍA"
                            exHoja.Range(exHoja.Cells(row, 2), exHoja.Cells(row, 9)).Merge()
                            ' This is the balance before the current run, because pro_lib_acu
                            ' already includes it. Example: an initial 100 lb, a first run of 30
                            ' lb gives 100 - 30 + 30 = 100, and a second run of 20 lb gives 100 -
                            ' 50 + 20 = 70.
                            exHoja.Cells(row, 10) = (inv_ini_lib - pro_lib_acu + lector2.Item(4))
                            exHoja.Range(exHoja.Cells(row, 10), exHoja.Cells(row, 11)).Merge()
                            ' The sack shown here is the one from the current lotification row.
                            exHoja.Cells(row, 12) = "'" & saco
                            exHoja.Range(exHoja.Cells(row, 12), exHoja.Cells(row, 14)).Merge()
                            exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                            exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).WrapText = True
                            exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).HorizontalAlignment = Excel.Constants.xlCenter
                            exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).VerticalAlignment = Excel.Constants.xlCenter
                            exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Font.Bold = True
                            ' The grey fill sets these balance rows apart from the white run rows
                            ' around them.
                            exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Interior.Color = RGB(191, 191, 191)
                            ' Advancing the compared date means later runs on that same day do not
                            ' repeat the daily balance row. If the Produccion query returned no
                            ' row, Fecha_temp still holds the previous run's date.
                            Fecha_iduetria = Fecha_temp
                            ' This date cell is filled with Format directly, so unlike the other
                            ' rows its month is neither cut at a period nor title-cased. The merge
                            ' above starts at column 2, so column 1 stays a separate cell.
                            exHoja.Cells(row, 1) = Format(Fecha_iduetria, "dd/MMM/yyyy")
                            row = row + 1
                        End If
                        ' The run row's date is Fecha. It is the Produccion date when that query
                        ' found a row, and otherwise the value from the last assignment, which is
                        ' the entry date on the first run.
                        dia$ = Fecha.ToString("dd")
                        mes$ = Format(Fecha, "MMM")
                        pos = mes$.IndexOf("."c)
                        If (pos = -1) Then
                            mes = cultura.TextInfo.ToTitleCase(mes)
                        Else
                            mes = cultura.TextInfo.ToTitleCase(mes.Substring(0, pos))
                        End If
                        ano = Fecha.ToString("yyyy")
                        exHoja.Cells(row, 1) = dia$ & "/" & mes & "/" & ano
                        ' lote holds the lotification row's own lot value, and that value is shown
                        ' here instead of the combo box text.
                        exHoja.Cells(row, 2) = lote
                        exHoja.Range(exHoja.Cells(row, 2), exHoja.Cells(row, 4)).Merge()
                        ' Column 5 shows the formula id and column 7 its catalog name, which is
                        ' looked up per row through cn3.
                        exHoja.Cells(row, 5) = Nombre_Formula
                        exHoja.Range(exHoja.Cells(row, 5), exHoja.Cells(row, 6)).Merge()
                        exHoja.Cells(row, 7) = Nombre_TComp
                        exHoja.Range(exHoja.Cells(row, 7), exHoja.Cells(row, 9)).Merge()
                        ' Only this run's pounds are shown. The running total appears only in the
                        ' grey balance rows and the final row.
                        exHoja.Cells(row, 10) = pro_lib
                        exHoja.Range(exHoja.Cells(row, 10), exHoja.Cells(row, 11)).Merge()
                        exHoja.Cells(row, 12) = "'" & saco
                        exHoja.Range(exHoja.Cells(row, 12), exHoja.Cells(row, 14)).Merge()
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).WrapText = True
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).HorizontalAlignment = Excel.Constants.xlCenter
                        ' The next run or section header goes on the following line.
                        row = row + 1
                    End While
                    ' Closing cn2 also ends lector2. Each section query below uses its own
                    ' connection.
                    cn2.Close()
                    ' Section headers span columns 1 to 14 as one merged, colored row.
                    exHoja.Cells(row, 1) = "DESECHOS"
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Font.Color = Color.Black
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Font.Bold = True
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Merge()
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Interior.Color = RGB(191, 129, 148)
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).HorizontalAlignment = Excel.Constants.xlCenter
                    row = row + 1
                    ' The per-section totals and row counters restart for each sack entry, because
                    ' every section belongs to one entry.
                    des_lib_acu = 0
                    Desecho = 0
                    ' A new connection is used for the waste query because cn is still busy with
                    ' lector.
                    Dim cnDe As New SqlClient.SqlConnection
                    cnDe.ConnectionString = conection
                    cnDe.Open()
                    ' Waste is matched by product, lot, sack and the existence id, so waste booked
                    ' against another entry of the same sack is not counted here.
                    Dim sqlCDes As New SqlClient.SqlCommand("SELECT fecha_Salida, libras, Saco FROM DesechoProduccion where Id_Producto = @Id_Producto AND lote = @Lote and Saco = @Saco AND IExistencia = @IExistencia", cnDe)
                    sqlCDes.Parameters.AddWithValue("@Id_Producto", folio)
                    sqlCDes.Parameters.AddWithValue("@Lote", CmbLotes.Text)
                    sqlCDes.Parameters.AddWithValue("@Saco", saco)
                    sqlCDes.Parameters.AddWithValue("@IExistencia", exist)
                    Dim lectorDes As SqlClient.SqlDataReader = sqlCDes.ExecuteReader()
                    While lectorDes.Read()
                        ' Desecho counts rows only so that the check after the loop knows whether
                        ' to remove the DESECHOS header.
                        Desecho = Desecho + 1
                        Fecha = lectorDes.Item(0)
                        pro_lib = lectorDes.Item(1)
                        ' saco is taken from the waste row, which the query matched on @Saco, and
                        ' it is reused by the sections that follow.
                        saco = lectorDes.Item(2)
                        ' des_lib_acu sums the waste pounds, which the final balance subtracts.
                        des_lib_acu = des_lib_acu + lectorDes.Item(1)
                        dia$ = Fecha.ToString("dd")
                        mes$ = Format(Fecha, "MMM")
                        pos = mes$.IndexOf("."c)
                        If (pos = -1) Then
                            mes = cultura.TextInfo.ToTitleCase(mes)
                        Else
                            mes = cultura.TextInfo.ToTitleCase(mes.Substring(0, pos))
                        End If
                        ano = Fecha.ToString("yyyy")
                        exHoja.Cells(row, 1) = dia$ & "/" & mes & "/" & ano
                        ' The label sits in column 5, inside the area merged from column 2 to 9,
                        ' as in the INV. INICIAL row.
                        exHoja.Cells(row, 5) = "DESECHO"
                        exHoja.Range(exHoja.Cells(row, 2), exHoja.Cells(row, 9)).Merge()
                        exHoja.Range(exHoja.Cells(row, 2), exHoja.Cells(row, 9)).Font.Bold = True
                        exHoja.Cells(row, 10) = pro_lib
                        exHoja.Range(exHoja.Cells(row, 10), exHoja.Cells(row, 11)).Merge()
                        exHoja.Cells(row, 12) = "'" & saco
                        exHoja.Range(exHoja.Cells(row, 12), exHoja.Cells(row, 14)).Merge()
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).WrapText = True
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).HorizontalAlignment = Excel.Constants.xlCenter
                        row = row + 1
                    End While
                    ' With no waste rows, step back onto the "DESECHOS" header and delete that
                    ' row. The next section's header is then written in its place. The same
                    ' pattern follows each section.
                    If Desecho = 0 Then
                        row = row - 1
                        ' Deleting the whole row moves everything below it up by one, so row again
                        ' points at the now-empty line where the header was.
                        exHoja.Cells(row, 1).EntireRow.Delete()
                    End If
                    cnDe.Close()
                    ' The MERMAS header lands right after the last waste row, or on the line the
                    ' deleted DESECHOS header used.
                    exHoja.Cells(row, 1) = "MERMAS"
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Font.Color = Color.Black
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Font.Bold = True
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Merge()
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Interior.Color = RGB(191, 129, 148)
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).HorizontalAlignment = Excel.Constants.xlCenter
                    row = row + 1
                    mer_lib_acu = 0
                    Merma = 0
                    Dim cnMer As New SqlClient.SqlConnection
                    cnMer.ConnectionString = conection
                    cnMer.Open()
                    ' Shrinkage uses the same four filters as waste, on the MermaProduccion table.
                    Dim sqlCMer As New SqlClient.SqlCommand("SELECT fecha_Salida, libras, Saco FROM MermaProduccion where Id_Producto = @Id_Producto AND lote = @Lote and Saco = @Saco AND IExistencia = @IExistencia", cnMer)
                    sqlCMer.Parameters.AddWithValue("@Id_Producto", folio)
                    sqlCMer.Parameters.AddWithValue("@Lote", CmbLotes.Text)
                    sqlCMer.Parameters.AddWithValue("@Saco", saco)
                    sqlCMer.Parameters.AddWithValue("@IExistencia", exist)
                    Dim lectorMer As SqlClient.SqlDataReader = sqlCMer.ExecuteReader()
                    While lectorMer.Read()
                        Merma = Merma + 1
                        Fecha = lectorMer.Item(0)
                        pro_lib = lectorMer.Item(1)
                        ' mer_lib_acu sums the shrinkage pounds for the final balance.
                        mer_lib_acu = mer_lib_acu + lectorMer.Item(1)
                        saco = lectorMer.Item(2)
                        dia$ = Fecha.ToString("dd")
                        mes$ = Format(Fecha, "MMM")
                        pos = mes$.IndexOf("."c)
                        If (pos = -1) Then
                            mes = cultura.TextInfo.ToTitleCase(mes)
                        Else
                            mes = cultura.TextInfo.ToTitleCase(mes.Substring(0, pos))
                        End If
                        ano = Fecha.ToString("yyyy")
                        exHoja.Cells(row, 1) = dia$ & "/" & mes & "/" & ano
                        exHoja.Cells(row, 5) = "MERMA"
                        exHoja.Range(exHoja.Cells(row, 2), exHoja.Cells(row, 9)).Merge()
                        exHoja.Range(exHoja.Cells(row, 2), exHoja.Cells(row, 9)).Font.Bold = True
                        exHoja.Cells(row, 10) = pro_lib
                        exHoja.Range(exHoja.Cells(row, 10), exHoja.Cells(row, 11)).Merge()
                        exHoja.Cells(row, 12) = "'" & saco
                        exHoja.Range(exHoja.Cells(row, 12), exHoja.Cells(row, 14)).Merge()
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).WrapText = True
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).HorizontalAlignment = Excel.Constants.xlCenter
                        row = row + 1
                    End While
                    cnMer.Close()
                    ' Same empty-section cleanup: without shrinkage rows the MERMAS header row is
                    ' deleted, and LABORATORIO reuses its line.
                    If Merma = 0 Then
                        row = row - 1
                        exHoja.Cells(row, 1).EntireRow.Delete()
                    End If
                    exHoja.Cells(row, 1) = "LABORATORIO"
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Font.Color = Color.Black
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Font.Bold = True
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Merge()
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Interior.Color = RGB(191, 129, 148)
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).HorizontalAlignment = Excel.Constants.xlCenter
                    row = row + 1
                    ' The explicit reset matters because a local declared inside a VB loop body
                    ' without an initializer keeps its value from the previous iteration.
                    Dim lab_lib As Decimal
                    lab_lib = 0
                    Traspaso = 0

                    Dim cnLab As New SqlClient.SqlConnection
                    cnLab.ConnectionString = conection
                    cnLab.Open()
                    ' Lab transfers are filtered by the same product, lot, sack and existence id
                    ' as the waste and shrinkage sections.
                    Dim sqlCLab As New SqlClient.SqlCommand("SELECT fecha_Salida, libras, Saco FROM TraspasosLAB where Id_Producto = @Id_Producto AND lote = @Lote and Saco = @Saco AND IExistencia = @IExistencia", cnLab)
                    sqlCLab.Parameters.AddWithValue("@Id_Producto", folio)
                    sqlCLab.Parameters.AddWithValue("@Lote", CmbLotes.Text)
                    sqlCLab.Parameters.AddWithValue("@Saco", saco)
                    sqlCLab.Parameters.AddWithValue("@IExistencia", exist)
                    Dim lectorLab As SqlClient.SqlDataReader = sqlCLab.ExecuteReader()
                    While lectorLab.Read()
                        ' Traspaso counts lab rows here and is reset further down to count R&D
                        ' rows.
                        Traspaso = Traspaso + 1
                        Fecha = lectorLab.Item(0)
                        pro_lib = lectorLab.Item(1)
                        saco = lectorLab.Item(2)
                        ' lab_lib sums the lab pounds, which the final balance subtracts.
                        lab_lib = lab_lib + lectorLab.Item(1)
                        dia$ = Fecha.ToString("dd")
                        mes$ = Format(Fecha, "MMM")
                        pos = mes$.IndexOf("."c)
                        If (pos = -1) Then
                            mes = cultura.TextInfo.ToTitleCase(mes)
                        Else
                            mes = cultura.TextInfo.ToTitleCase(mes.Substring(0, pos))
                        End If
                        ano = Fecha.ToString("yyyy")
                        exHoja.Cells(row, 1) = dia$ & "/" & mes & "/" & ano
                        exHoja.Cells(row, 5) = "LABORATORIO"
                        exHoja.Range(exHoja.Cells(row, 2), exHoja.Cells(row, 9)).Merge()
                        exHoja.Range(exHoja.Cells(row, 2), exHoja.Cells(row, 9)).Font.Bold = True
                        exHoja.Cells(row, 10) = pro_lib
                        exHoja.Range(exHoja.Cells(row, 10), exHoja.Cells(row, 11)).Merge()
                        exHoja.Cells(row, 12) = "'" & saco
                        exHoja.Range(exHoja.Cells(row, 12), exHoja.Cells(row, 14)).Merge()
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).WrapText = True
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).HorizontalAlignment = Excel.Constants.xlCenter
                        row = row + 1

                    End While
                    cnLab.Close()
                    ' Without lab rows the LABORATORIO header is deleted, and the R&D header takes
                    ' its line.
                    If Traspaso = 0 Then
                        row = row - 1
                        exHoja.Cells(row, 1).EntireRow.Delete()
                    End If
                    ' The R&D section follows the same header, rows and cleanup pattern as the
                    ' three sections above it.
                    exHoja.Cells(row, 1) = "INVESTIGACIÓN Y DESARROLLO"
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Font.Color = Color.Black
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Font.Bold = True
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Merge()
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Interior.Color = RGB(191, 129, 148)
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).HorizontalAlignment = Excel.Constants.xlCenter
                    row = row + 1
                    Dim ide_lib As Decimal
                    ide_lib = 0
                    Traspaso = 0
                    ' A closed SqlConnection can be opened again with the same connection string,
                    ' so cnLab is reused for the R&D query.
                    cnLab.ConnectionString = conection
                    cnLab.Open()
                    ' sqlCLab and lectorLab are replaced by the R&D command and its reader. The
                    ' previous reader ended when cnLab was closed.
                    sqlCLab = New SqlClient.SqlCommand("SELECT fecha_Salida, libras, Saco FROM TraspasosImD where Id_Producto = @Id_Producto AND lote = @Lote and Saco = @Saco AND IExistencia = @IExistencia", cnLab)
                    sqlCLab.Parameters.AddWithValue("@Id_Producto", folio)
                    sqlCLab.Parameters.AddWithValue("@Lote", CmbLotes.Text)
                    sqlCLab.Parameters.AddWithValue("@Saco", saco)
                    sqlCLab.Parameters.AddWithValue("@IExistencia", exist)
                    lectorLab = sqlCLab.ExecuteReader()
                    While lectorLab.Read()
                        Traspaso = Traspaso + 1
                        Fecha = lectorLab.Item(0)
                        pro_lib = lectorLab.Item(1)
                        saco = lectorLab.Item(2)
                        ' ide_lib sums the R&D pounds for the final balance.
                        ide_lib = ide_lib + lectorLab.Item(1)
                        dia$ = Fecha.ToString("dd")
                        mes$ = Format(Fecha, "MMM")
                        pos = mes$.IndexOf("."c)
                        If (pos = -1) Then
                            mes = cultura.TextInfo.ToTitleCase(mes)
                        Else
                            mes = cultura.TextInfo.ToTitleCase(mes.Substring(0, pos))
                        End If
                        ano = Fecha.ToString("yyyy")
                        exHoja.Cells(row, 1) = dia$ & "/" & mes & "/" & ano
                        exHoja.Cells(row, 5) = "I + D"
                        exHoja.Range(exHoja.Cells(row, 2), exHoja.Cells(row, 9)).Merge()
                        exHoja.Range(exHoja.Cells(row, 2), exHoja.Cells(row, 9)).Font.Bold = True
                        exHoja.Cells(row, 10) = pro_lib
                        exHoja.Range(exHoja.Cells(row, 10), exHoja.Cells(row, 11)).Merge()
                        exHoja.Cells(row, 12) = "'" & saco
                        exHoja.Range(exHoja.Cells(row, 12), exHoja.Cells(row, 14)).Merge()
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).WrapText = True
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).HorizontalAlignment = Excel.Constants.xlCenter
                        row = row + 1

                    End While
                    cnLab.Close()
                    ' If R&D has no rows, its header row is deleted and the final balance row
                    ' below takes its place.
                    If Traspaso = 0 Then
                        row = row - 1
                        exHoja.Cells(row, 1).EntireRow.Delete()
                    End If
                    exHoja.Range(exHoja.Cells(row, 2), exHoja.Cells(row, 4)).Merge()
                    ' The final row is written at the current line, so it sits directly under the
                    ' last section that had rows.
                    exHoja.Cells(row, 5) = "INV. FINAL SACO"
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 9)).Merge()
                    ' Final balance = initial inventory - (production use + waste + shrinkage +
                    ' R&D + lab). Example: 100 - (50 + 5 + 2 + 1 + 3) = 39 lb.
                    exHoja.Cells(row, 10) = inv_ini_lib - (pro_lib_acu + des_lib_acu + mer_lib_acu + ide_lib + lab_lib)
                    exHoja.Range(exHoja.Cells(row, 10), exHoja.Cells(row, 11)).Merge()
                    ' The sack shown is the last value assigned to saco within this block.
                    exHoja.Cells(row, 12) = "'" & saco
                    exHoja.Range(exHoja.Cells(row, 12), exHoja.Cells(row, 14)).Merge()
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).WrapText = True
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).HorizontalAlignment = Excel.Constants.xlCenter
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Font.Bold = True
                    ' The green fill marks the end of the sack block.
                    exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 14)).Interior.Color = RGB(169, 208, 142)
                    ' The next sack entry's block starts directly below the final row, with no
                    ' blank line between blocks.
                    row = row + 1
                End While
                ' Closing lector while leaving cn open lets sqlC run again on the same connection.
                lector.Close()
                ' The first reader had to be closed before cn could run a command again.
                ' Re-executing sqlC returns the same entry rows, which feed the RECEPCIONES sheet.
                lector = sqlC.ExecuteReader()
                Dim sheet As Excel.Worksheet
                ' Worksheets.Add with no arguments inserts the sheet before the active one, so
                ' RECEPCIONES ends up ahead of the traceability sheet.
                sheet = exLibro.Worksheets.Add
                sheet.Name = "RECEPCIONES"
                row = 1
                ' The title spans columns 1 to 4 of the new sheet and names the product as typed.
                sheet.Cells(row, 1) = "RECEPCIONES DE " & TxtProducto.Text
                sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).Merge()
                sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).Font.Bold = True
                sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).Interior.Color = RGB(169, 208, 142)
                ' Row 2 is left blank, and the column headers go on row 3.
                row = row + 2
                sheet.Cells(row, 1) = "Fecha"
                sheet.Cells(row, 2) = "Cantidad"
                sheet.Range(sheet.Cells(row, 2), sheet.Cells(row, 2)).Merge()
                sheet.Cells(row, 3) = "No. Saco"
                sheet.Range(sheet.Cells(row, 3), sheet.Cells(row, 4)).Merge()
                ' Column 1 is widened so the date text fits. The sack number spans the merged
                ' columns 3 and 4.
                sheet.Columns(1).ColumnWidth = 25
                sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).WrapText = True
                sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).HorizontalAlignment = Excel.Constants.xlCenter
                sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).Font.Bold = True
                sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).Font.Color = Color.White
                sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).Interior.Color = Color.Black
                row = row + 1
                ' One line per entry, in the same date order as the main sheet, starting on row 4.
                While lector.Read()
                    Fecha = lector.Item(0)
                    Fecha_Produccion = lector.Item(0)
                    Fecha_iduetria = lector.Item(0)
                    pro_lib = lector.Item(1)
                    pro_lib_acu = 0
                    inv_ini_lib = lector.Item(1)
                    saco = lector.Item(2)
                    exist = lector.Item(3)
                    dia$ = Fecha.ToString("dd")
                    mes$ = Format(Fecha, "MMM")
                    pos = mes$.IndexOf("."c)
                    If (pos = -1) Then
                        mes = cultura.TextInfo.ToTitleCase(mes)
                    Else
                        mes = cultura.TextInfo.ToTitleCase(mes.Substring(0, pos))
                    End If
                    ano = Fecha.ToString("yyyy")
                    ' The same day/Mmm/year text is used as on the main sheet.
                    sheet.Cells(row, 1) = dia$ & "/" & mes & "/" & ano
                    sheet.Cells(row, 2) = pro_lib
                    sheet.Cells(row, 3) = "'" & saco
                    sheet.Range(sheet.Cells(row, 3), sheet.Cells(row, 4)).Merge()
                    sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    ' The RECEPCIONES rows repeat the entry date, summed pounds and sack from the
                    ' first query.
                    sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).WrapText = True
                    sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).HorizontalAlignment = Excel.Constants.xlCenter
                    sheet.Range(sheet.Cells(row, 1), sheet.Cells(row, 4)).Font.Color = Color.Black
                    row = row + 1
                End While
                ' Closing cn also ends the second reader that was open on it.
                cn.Close()
            Else
                ' The avocado layout writes one row for each reception-and-run pair across 16
                ' columns. Reciba and Corrdia hold the ids read from the queries below.
                Dim Reciba, Corrdia As Integer
                Dim Cantidad_Recepcion As Decimal
                Dim Maduros_Produccion As Decimal
                Dim Desecho_Producion As Decimal
                Dim Muestra_Produccion As Decimal
                Dim Fruta_Produccion As Decimal
                Dim Existencia_Produccion As Decimal
                Dim Deshidra_Produccion As Decimal

                '====================================RECEPCIONES=============================================================================
                exHoja.Cells(row, 1) = "Fecha Recepcion"
                exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row + 1, 2)).Merge()
                ' Each of the eight headers is merged over two rows and two columns, and the data
                ' rows reuse the same column pairs.
                exHoja.Cells(row, 3) = "Libras Recibidas"
                exHoja.Range(exHoja.Cells(row, 3), exHoja.Cells(row + 1, 4)).Merge()
                exHoja.Cells(row, 5) = "Libras Maduras"
                exHoja.Range(exHoja.Cells(row, 5), exHoja.Cells(row + 1, 6)).Merge()
                exHoja.Cells(row, 7) = "Libras Deshidratadas"
                exHoja.Range(exHoja.Cells(row, 7), exHoja.Cells(row + 1, 8)).Merge()
                exHoja.Cells(row, 9) = "Libras Desecho"
                exHoja.Range(exHoja.Cells(row, 9), exHoja.Cells(row + 1, 10)).Merge()
                exHoja.Cells(row, 11) = "libras Muestra"
                exHoja.Range(exHoja.Cells(row, 11), exHoja.Cells(row + 1, 12)).Merge()
                exHoja.Cells(row, 13) = "Pulpa aprovechada Produccion"
                exHoja.Range(exHoja.Cells(row, 13), exHoja.Cells(row + 1, 14)).Merge()
                exHoja.Cells(row, 15) = "Existencia en Camaras de Maduracion"
                exHoja.Range(exHoja.Cells(row, 15), exHoja.Cells(row + 1, 16)).Merge()
                exHoja.Columns(1).ColumnWidth = 20
                exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row + 1, 16)).Interior.ColorIndex = 15
                exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row + 1, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row + 1, 16)).WrapText = True
                exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row + 1, 16)).HorizontalAlignment = Excel.Constants.xlCenter

                ' The headers took rows 9 and 10, so data starts on row 11.
                row = row + 2
                ' cn2 keeps the reception reader open while cn3 runs each reception's run query,
                ' so the two need separate connections.
                Dim cn2 = New SqlClient.SqlConnection
                cn2.ConnectionString = conection
                cn2.Open()
                ' Receptions are matched only by Lote_Rec equal to the chosen lot. The product
                ' text is not part of this filter.
                Dim sqlC2 = New SqlClient.SqlCommand("Select * from Reciba where Lote_Rec = @Lote", cn2)
                sqlC2.Parameters.AddWithValue("@Lote", CmbLotes.Text)
                Dim lector2 As SqlClient.SqlDataReader = sqlC2.ExecuteReader()
                While lector2.Read()
                    Reciba = lector2.Item(0)
                    ' Reception fields are read by position: column 3 is the date and column 6 the
                    ' pounds received.
                    Fecha = lector2.Item(3)
                    Cantidad_Recepcion = lector2.Item(6)
                    ' cn3 is opened for each reception row and closed after that reception's runs
                    ' are written.
                    Dim cn3 As New SqlClient.SqlConnection
                    cn3.ConnectionString = conection
                    cn3.Open()
                    ' Runs are filtered by lot only, not by reception. N receptions of a lot with
                    ' M runs therefore produce N × M rows, each showing that reception's date and
                    ' pounds.
                    Dim sqlC3 As New SqlClient.SqlCommand("SELECT lbsdeshidratacion, lbsMaduros, lbsdesecho + lbsbasura, lbsMuestra, lbsfverde + lbsFMaduraDev + LbsFMaduraDevPlan, lbsbinprocesados, folio_Corrida from Detalle_CorridaLote " & "  where Lote = @Lote", cn3)
                    sqlC3.Parameters.AddWithValue("@Lote", CmbLotes.Text)
                    Dim lector3 As SqlClient.SqlDataReader = sqlC3.ExecuteReader()
                    ' SQL addition returns NULL if any added column is NULL. Items 2 and 4 are
                    ' therefore NULL whenever one of their parts is, and assigning a NULL item to
                    ' these Decimal variables raises an InvalidCastException.
                    While lector3.Read()
                        Deshidra_Produccion = lector3.Item(0) 'deshidratados
                        Maduros_Produccion = lector3.Item(1) 'maduros
                        Desecho_Producion = lector3.Item(2) 'merma de desecho
                        Muestra_Produccion = lector3.Item(3) 'muestra
                        Fruta_Produccion = lector3.Item(4) 'fruta sin madurar
                        Existencia_Produccion = lector3.Item(5)
                        Corrdia = lector3.Item(6) 'Folio de la corrida
                        ' Every run row shows the reception's date and pounds, not a date of the
                        ' run itself.
                        dia$ = Fecha.ToString("dd")
                        mes$ = Format(Fecha, "MMM")
                        pos = mes$.IndexOf("."c)
                        If (pos = -1) Then
                            mes = cultura.TextInfo.ToTitleCase(mes)
                        Else
                            mes = cultura.TextInfo.ToTitleCase(mes.Substring(0, pos))
                        End If
                        ano = Fecha.ToString("yyyy")
                        ' The date occupies the merged columns 1 and 2, matching the Fecha
                        ' Recepcion header.
                        exHoja.Cells(row, 1) = dia$ & "/" & mes & "/" & ano
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 2)).Merge()
                        exHoja.Cells(row, 3) = Cantidad_Recepcion
                        exHoja.Range(exHoja.Cells(row, 3), exHoja.Cells(row, 4)).Merge()
                        ' Mature pounds minus unripe and returned fruit. Example: 600 - 100 = 500.
                        exHoja.Cells(row, 5) = Maduros_Produccion - Fruta_Produccion
                        exHoja.Range(exHoja.Cells(row, 5), exHoja.Cells(row, 6)).Merge()
                        exHoja.Cells(row, 7) = Deshidra_Produccion
                        exHoja.Range(exHoja.Cells(row, 7), exHoja.Cells(row, 8)).Merge()
                        exHoja.Cells(row, 9) = Desecho_Producion
                        exHoja.Range(exHoja.Cells(row, 9), exHoja.Cells(row, 10)).Merge()
                        exHoja.Cells(row, 11) = Muestra_Produccion
                        exHoja.Range(exHoja.Cells(row, 11), exHoja.Cells(row, 12)).Merge()
                        ' Pulp used = bins processed - fruit - waste - sample - dehydrated.
                        ' Example: 1000 - 100 - 50 - 20 - 30 = 800 lb.
                        exHoja.Cells(row, 13) = Existencia_Produccion - Fruta_Produccion - Desecho_Producion - Muestra_Produccion - Deshidra_Produccion
                        exHoja.Range(exHoja.Cells(row, 13), exHoja.Cells(row, 14)).Merge()
                        ' Pounds left in the ripening chambers = received - (processed - fruit).
                        ' Example: 1200 - (1000 - 100) = 300 lb.
                        exHoja.Cells(row, 15) = Cantidad_Recepcion - (Existencia_Produccion - Fruta_Produccion)
                        exHoja.Range(exHoja.Cells(row, 15), exHoja.Cells(row, 16)).Merge()
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 16)).WrapText = True
                        exHoja.Range(exHoja.Cells(row, 1), exHoja.Cells(row, 16)).HorizontalAlignment = Excel.Constants.xlCenter
                        ' Advancing by two leaves a blank row between runs.
                        row = row + 2
                    End While
                    ' Closing cn3 also ends lector3 before the next reception opens its own
                    ' connection.
                    cn3.Close()
                End While
                ' Closing cn2 ends the reception reader once every reception has been written.
                cn2.Close()


            End If
            ' Restoring interactivity and the default cursor hands the finished workbook over to
            ' the user.
            exApp.Interactive = True
            exApp.Cursor = Excel.XlMousePointer.xlDefault
            exApp.Interactive = True
        Else
            ' The critical-style message leaves the form open, so the missing product or lot can
            ' be filled in.
            MsgBox("Información Incompleta", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        ' Me.Close does not touch any Excel instance opened earlier by BtnAceptar_Click, so those
        ' instances stay open.
        Me.Close()
    End Sub
End Class
