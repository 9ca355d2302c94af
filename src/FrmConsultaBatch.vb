' Builds a printable Excel production record from SQL Server data, with one of two layouts chosen
' by the shared value Modulo.Reporte: an ingredient preparation sheet or a mixer filling sheet.
' The Aceptar handler needs a non-empty TxtLote, and Modulo.folio and Modulo.referenciaInteger
' must already be set. It then starts Excel, runs a chain of parameterized queries and writes
' cells top to bottom through one row counter, f. Each layout ends by setting up the page, handing
' control back to the user and sending Ctrl+P to Excel. The presentation button opens FrmBuscar in
' a search mode that matches the report.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Public Class FrmConsultaBatch

    ''' <summary>
    ''' Fills a new worksheet in one pass. The ingredient branch reads all its header values first,
    ''' while the mixer branch reads them inside its Produccion loop. Both write labels and values
    ''' at row f, advance f by each block's height, and finish with page setup and a print shortcut.
    ''' Every query is a SELECT, so no database row changes; the only output is the open Excel
    ''' window, which is interactive again at the end.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Row cursor for the whole sheet. It starts at 9 and each block adds its own height. The
        ' organic/conventional marks are written to the fixed row 9, so they line up with the
        ' marking row only while f starts at 9.
        Dim f As Integer = 9
        Dim n As Integer = 1
        Dim Pesohorabatch As Decimal = 0
        Dim Productoproducido As Decimal = 0
        Dim ProductoProducidoTotal As Decimal = 0
        Dim Producto As Decimal = 0
        Dim Cantidadproducto As Decimal = 0
        Dim XlApp As Microsoft.Office.Interop.Excel.Application
        Dim XlBook As Microsoft.Office.Interop.Excel.Workbook
        Dim Loteproduccion As String = ""
        Dim XlSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim renglon As Integer = 0
        Dim Loteaguacate As String = ""
        Dim CantidadProductoingrediente As Decimal = 0
        Dim fila0 As Integer = 0
        Dim fila1 As Integer = 0
        Dim TiempoBatch As Decimal = 0
        Dim TiempoBatchnuevo As Decimal = 0
        Dim TiempoBatchtotal As Decimal = 0
        Dim Pallet As Integer = 0
        Dim idIngrediente As Integer = 0
        Dim Ingrediente As String = ""
        Dim codigo As String = ""
        Dim LotesAguacate As String = ""
        Dim Presentacionproducida As String = ""
        Dim pesoportarima As Decimal = 0
        Dim Folioproduccion As Integer = 0
        Dim unidadespallet As Integer = 0
        Dim lpp As Integer = 0
        Dim cuentacolores As Integer = 1
        Dim seleccionOrganico As String = ""
        Dim Productoproducir As Integer = 0
        Dim ProductoMezcladora As String = ""

        ' Excel starts only once a lot is picked; otherwise the branch below just warns.
        If TxtLote.Text <> "" Then
        ' A new Excel process is started on every accepted click, and nothing here reuses or
        ' closes an earlier one, so each report opens in its own Excel window.
        XlApp = New Microsoft.Office.Interop.Excel.Application
        XlApp.Visible = True
        XlApp.WindowState = XlWindowState.xlMinimized
        XlApp.WindowState = XlWindowState.xlMaximized
        ' The wait cursor and Interactive = False keep the user from typing into the sheet while
        ' cells are being written. Each report branch restores both just before its print
        ' keystroke.
        XlApp.Cursor = XlMousePointer.xlWait
        XlApp.Interactive = False
        ' Workbooks.Add creates a workbook with its default sheets, and Worksheets.Add inserts one
        ' more sheet, which becomes active. Every later write targets XlSheet, not the workbook's
        ' other sheets.
        XlBook = XlApp.Workbooks.Add
        XlSheet = XlBook.Worksheets.Add
        End If
        ' The branch is picked by exact string match on Modulo.Reporte. BtnPresentacion tests the
        ' same "PREPARACIONINGREDIENTES" value, so a renamed value must change in both places. A
        ' value that matches neither branch writes nothing to the sheet Excel has just opened.
        If Modulo.Reporte = "PREPARACIONINGREDIENTES" Then
            If TxtLote.Text <> "" Then
                ' Light grey (191, 191, 191) fill used for the label cells throughout this layout.
                Dim colorsubtitulo As Color = Color.FromArgb(0, 191, 191, 191)
                'Obteniendo información apra los encabezados
                Dim fg2 As Integer = 2

                ' A freshly started Excel holds one workbook, so activating each window leaves
                ' that workbook's window active. This matters for the later SendKeys calls, whose
                ' keystrokes go to the active window.
                For Each w As Microsoft.Office.Interop.Excel.Window In XlApp.Windows
                    w.Activate()
                Next

                ' Draws the report heading on XlSheet through the shared module helper, passing
                ' the title text, form code, revision and the remaining numeric arguments as
                ' given. The body below starts at row 9 through f.
                Modulo.Encabezado_SGCI_V2(XlSheet, "PREPARACIÓN DE INGREDIENTES", 1, "PREPARACIÓN DE INGREDIENTES", "VFF-PRO-REG-019", "19/11/2019", "29/12/2025", "04", 1, 1, 15, 30)
                Dim reporte As Integer = 0
                Dim lotes As New SqlConnection
                lotes.ConnectionString = Conection
                lotes.Open()
                ' Reads the production date, the run's receipt id and the mixer fruit type for the
                ' production folio and the selected presentation detail. The loop keeps whatever
                ' the last row holds, so when the run joins several receipts, the last one read
                ' decides. With no rows, seleccionOrganico stays "" and neither box gets an X.
                Dim lote As New SqlCommand("select P.Fecha_Produccion, P.Id_Reciba, R.Organico,DPP.Tipo_Fruta_Mezcladoras from Produccion P inner join Detalle_PresentacionesProduccion DPP on DPP.Id_Produccion=P.Folio_Produccion inner join Detalle_CorridaLote  DCL on DCL.Folio_Corrida  = P.Id_Reciba inner join reciba R on R.Id_Reciba = DCL.Id_Lote  where P.Folio_Produccion = @folio and DPP.Id_DetallePresentacionProduccion = @referencia ", lotes)
                ' Both keys are sent as strings through AddWithValue, so they travel as nvarchar
                ' and SQL Server converts them to the column types when comparing. The same
                ' pattern repeats in every query of this handler.
                lote.Parameters.AddWithValue("@folio", CStr(Modulo.folio))
                lote.Parameters.AddWithValue("@referencia", CStr(Modulo.referenciaInteger))
                Dim rdlotes As SqlDataReader
                rdlotes = lote.ExecuteReader()

                While rdlotes.Read() = True
                    Modulo.Fecha = rdlotes("Fecha_Produccion")
                    Productoproducir = rdlotes("Id_reciba")
                    seleccionOrganico = rdlotes("Tipo_Fruta_Mezcladoras")
                End While
                lotes.Close()

                'Extayendo información
                'consultando lote de aguacate
                Dim lote1 As New SqlConnection
                lote1.ConnectionString = Conection
                lote1.Open()
                ' Collects the distinct avocado lots recorded for this presentation detail; they
                ' are shown together in the "Lotes de aguacate" row.
                Dim comando1 As New SqlCommand("select distinct lam.LoteUsado from lotesaguacatemezcladora lam inner join detalle_presentacionesproduccion dpp on lam.id_DetallePresentacionProduccion=dpp.Id_DetallePresentacionProduccion where dpp.Id_DetallePresentacionProduccion = @referencia", lote1)
                comando1.Parameters.AddWithValue("@referencia", CStr(Modulo.referenciaInteger))
                Dim rdlote As SqlDataReader
                rdlote = comando1.ExecuteReader()
                Dim cuenta As Integer = 0
                ' The first lot is taken as is, and each later one is appended after a comma and
                ' two spaces, so lots L1 then L2 give "L1,  L2". With no rows, LotesAguacate stays
                ' "".
                While rdlote.Read() = True
                    If cuenta > 0 Then
                        LotesAguacate = LotesAguacate & ",  " & rdlote(0)
                    Else
                        LotesAguacate = rdlote(0)
                    End If
                    cuenta = cuenta + 1
                End While
                lote1.Close()

                'Consultando producto a producir
                Dim producto1 As New SqlConnection
                producto1.ConnectionString = Conection
                producto1.Open()
                ' Values are taken by column position from DPP.*. Column 2 is the production folio
                ' and column 6 the production lot. Column 3 fills both codigo and
                ' ProductoMezcladora, and the latter is shown as Producto. Column 7 is the
                ' quantity to produce, and column 20 is added to it for the produced figure. A
                ' change in the table's column order shifts all of these.
                Dim comando3 As New SqlCommand("SELECT DPP.* FROM Detalle_PresentacionesProduccion DPP WHERE  id_detallepresentacionproduccion = @referencia", producto1)
                comando3.Parameters.AddWithValue("@referencia", CStr(Modulo.referenciaInteger))
                Dim rdproducto1 As SqlDataReader
                rdproducto1 = comando3.ExecuteReader()
                ' If several rows matched, the last one read would supply every value. With none,
                ' the zeros and empty strings set at the top of the method are what get written.
                While rdproducto1.Read() = True
                    Folioproduccion = rdproducto1(2)
                    Loteproduccion = rdproducto1(6)
                    codigo = rdproducto1(3)
                    ProductoMezcladora = rdproducto1(3)
                    Cantidadproducto = rdproducto1(7)
                    TiempoBatchtotal = rdproducto1(20)
                End While
                producto1.Close()

                'Obteniendo presntación de producto producido
                Dim producto2 As New SqlConnection
                producto2.ConnectionString = Conection
                producto2.Open()
                ' Only the last distinct presentation read is kept in Presentacionproducida;
                ' earlier ones are overwritten, not joined.
                Dim comando4 As New SqlCommand("SELECT distinct presentacion FROM Detalle_PresentacionesPiezas    WHERE  id_presentacionproduccion = @referencia", producto2)
                comando4.Parameters.AddWithValue("@referencia", CStr(Modulo.referenciaInteger))
                Dim rdproducto2 As SqlDataReader
                rdproducto2 = comando4.ExecuteReader()
                While rdproducto2.Read() = True
                    Presentacionproducida = rdproducto2("Presentacion")
                End While
                producto2.Close()

                'Extrayendo codigo de presentación producida
                Dim codigo1 As New SqlConnection
                codigo1.ConnectionString = Conection
                codigo1.Open()
                ' Gathers the presentation codes packed for this detail through the packing
                ' tables. This query has no DISTINCT, so a code reached through several packing
                ' rows appears once per matching row in the joined text.
                Dim comando7 As New SqlCommand("SELECT  DE.Codigo_Presentacion   FROM Detalle_Envasado DE inner join Envazado_Lotes EL  on el.Id_Envasado  = de.Id_Envasado  inner join Detalle_PresentacionesProduccion  DPP on DPP.Id_DetallePresentacionProduccion  = EL.Id_PresentacionProduccion  WHERE  DPP.Id_DetallePresentacionProduccion = @referencia", codigo1)
                Modulo.codigopresentacion = ""
                comando7.Parameters.AddWithValue("@referencia", CStr(Modulo.referenciaInteger))
                Dim rdCodigo1 As SqlDataReader
                rdCodigo1 = comando7.ExecuteReader()
                While rdCodigo1.Read = True
                    ' Each code is prepended with ", " onto whatever Modulo.codigopresentacion
                    ' already holds. Codes A then B from an empty start give "B, A, ". This branch
                    ' clears it just before this query; the LLENADOMEZCLADORA branch does at its own start.
                    Modulo.codigopresentacion = rdCodigo1("Codigo_Presentacion") & ", " & Modulo.codigopresentacion
                End While
                codigo1.Close()
                ' The marking row is row 9. The instruction spans columns 5 to 8, "C" sits in
                ' column 9 and "O" in column 11, and the bordered boxes cover columns 9 to 12. The
                ' legend goes in row 10.
                XlSheet.Cells(f, 5).Value = "Marcar con una X el tipo de ingrediente requerido."
                XlSheet.Range(XlSheet.Cells(f, 5), XlSheet.Cells(f, 8)).Merge() : XlSheet.Cells(f, 5).Font.Bold = True
                XlSheet.Cells(f, 9).Value = "C" : XlSheet.Cells(f, 11).Value = "O"
                XlSheet.Range(XlSheet.Cells(f, 9), XlSheet.Cells(f, 12)).Borders.LineStyle = XlLineStyle.xlContinuous
                XlSheet.Range(XlSheet.Cells(f, 5), XlSheet.Cells(f, 12)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                f = f + 1
                XlSheet.Cells(f, 9).Value = "C = CONVENCIONAL" : XlSheet.Range(XlSheet.Cells(f, 9), XlSheet.Cells(f, 10)).Merge()
                XlSheet.Cells(f, 11).Value = "O = ORGÁNICO" : XlSheet.Range(XlSheet.Cells(f, 11), XlSheet.Cells(f, 12)).Merge()
                XlSheet.Range(XlSheet.Cells(f, 9), XlSheet.Cells(f, 12)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                ' Tipo_Fruta_Mezcladoras "1" puts a bold X in column 12 beside "O" and strikes the
                ' conventional box (column 10) with a diagonal; "0" does the reverse. Any other
                ' value, including "", leaves both boxes blank.
                If seleccionOrganico = "1" Then 'orgánico
                    XlSheet.Cells(9, 12).Value = "X" : XlSheet.Cells(9, 12).Font.Bold = True
                    XlSheet.Cells(9, 10).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlContinuous
                ElseIf seleccionOrganico = "0" Then 'Convencional
                    XlSheet.Cells(9, 10).Value = "X" : XlSheet.Cells(9, 10).Font.Bold = True
                    XlSheet.Cells(9, 12).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlContinuous
                End If
                ' f goes from 10 to 12, leaving row 11 empty between the legend and the data
                ' block.
                f = f + 2
                ' The date is written as yyyy-MM-dd text while the cell carries a day-month-year
                ' number format. That format changes the display only if Excel takes the text as a
                ' date.
                XlSheet.Cells(f, 1).Value = "Fecha:" : XlSheet.Cells(f, 2).NumberFormat = "dd-mmmm-yyy" : XlSheet.Cells(f, 2).Value = Format(Modulo.Fecha, "yyyy-MM-dd") : XlSheet.Range(XlSheet.Cells(f, 2), XlSheet.Cells(f, 3)).Merge()
                XlSheet.Range(XlSheet.Cells(f, 2), XlSheet.Cells(f, 3)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft : XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 1)).Interior.Color = colorsubtitulo
                ' Producto is merged over columns 5 to 9. The joined presentation codes go in
                ' columns 11 and 12, with the "Código:" label in column 10.
                XlSheet.Cells(f, 4).Value = "Producto:" : XlSheet.Cells(f, 5).Value = ProductoMezcladora : XlSheet.Range(XlSheet.Cells(f, 5), XlSheet.Cells(f, 9)).Merge()
                XlSheet.Range(XlSheet.Cells(f, 4), XlSheet.Cells(f, 4)).Interior.Color = colorsubtitulo
                XlSheet.Cells(f, 10).Value = "Código:" : XlSheet.Range(XlSheet.Cells(f, 10), XlSheet.Cells(f, 10)).Interior.Color = colorsubtitulo : XlSheet.Cells(f, 11).Value = Modulo.codigopresentacion
                XlSheet.Range(XlSheet.Cells(f, 11), XlSheet.Cells(f, 12)).Merge()
                f = f + 1
                ' Presentación and its value span two rows (f and f+1), while each quantity label
                ' uses one row, so this block is two rows tall.
                XlSheet.Cells(f, 1).Value = "Presentación:" : XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f + 1, 1)).Merge()
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f + 1, 1)).Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f + 1, 1)).Interior.Color = colorsubtitulo
                XlSheet.Cells(f, 2).Value = Presentacionproducida : XlSheet.Range(XlSheet.Cells(f, 2), XlSheet.Cells(f + 1, 3)).Merge()
                XlSheet.Range(XlSheet.Cells(f, 2), XlSheet.Cells(f + 1, 3)).Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                XlSheet.Cells(f, 4).Value = "Producto a producir (Lb):" : XlSheet.Range(XlSheet.Cells(f, 4), XlSheet.Cells(f, 6)).Merge() : XlSheet.Range(XlSheet.Cells(f, 4), XlSheet.Cells(f, 6)).Interior.Color = colorsubtitulo
                XlSheet.Cells(f, 7).Value = Cantidadproducto : XlSheet.Range(XlSheet.Cells(f, 7), XlSheet.Cells(f, 8)).Merge()
                XlSheet.Range(XlSheet.Cells(f, 7), XlSheet.Cells(f, 8)).Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                XlSheet.Cells(f + 1, 4).Value = "Producto Producido (Lb):" : XlSheet.Range(XlSheet.Cells(f + 1, 4), XlSheet.Cells(f + 1, 6)).Merge() : XlSheet.Range(XlSheet.Cells(f + 1, 4), XlSheet.Cells(f + 1, 6)).Interior.Color = colorsubtitulo
                ' The produced amount is the sum of detail columns 7 and 20. For example, 1000 to
                ' produce plus 25 gives 1025, while the row above shows 1000 alone.
                XlSheet.Cells(f + 1, 7).Value = Cantidadproducto + TiempoBatchtotal : XlSheet.Range(XlSheet.Cells(f + 1, 7), XlSheet.Cells(f + 1, 8)).Merge()
                XlSheet.Range(XlSheet.Cells(f + 1, 7), XlSheet.Cells(f + 1, 8)).Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                XlSheet.Range(XlSheet.Cells(f, 9), XlSheet.Cells(f + 1, 10)).Merge()
                XlSheet.Cells(f, 9).Value = "Lote de producción:"
                XlSheet.Range(XlSheet.Cells(f, 9), XlSheet.Cells(f + 1, 10)).Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter : XlSheet.Range(XlSheet.Cells(f, 9), XlSheet.Cells(f + 1, 10)).Interior.Color = colorsubtitulo
                ' The leading apostrophe makes Excel store the lot as text, so a lot such as 00123
                ' keeps its zeros and is not turned into a number.
                XlSheet.Cells(f, 11).Value = "'" & Loteproduccion : XlSheet.Range(XlSheet.Cells(f, 11), XlSheet.Cells(f + 1, 12)).Merge() : XlSheet.Range(XlSheet.Cells(f, 11), XlSheet.Cells(f + 1, 12)).Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                ' Wrap text over both rows lets long presentation names and labels fit inside
                ' their merged cells.
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f + 1, 12)).WrapText = True

                ' Trace: the date row is 12 and the presentation rows are 13 and 14, so f becomes
                ' 15 for the lots row.
                f = f + 2
                XlSheet.Cells(f, 1).Value = "Lotes de aguacate:" : XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 2)).Merge() : XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 2)).Interior.Color = colorsubtitulo
                XlSheet.Cells(f, 3).Value = LotesAguacate : XlSheet.Range(XlSheet.Cells(f, 3), XlSheet.Cells(f, 12)).Merge() : XlSheet.Range(XlSheet.Cells(f, 3), XlSheet.Cells(f, 12)).IndentLevel = 1
                ' f-3 reaches back to the date row. With f at 15, the border covers rows 12 to 15
                ' across columns 1 to 12, framing the whole header block.
                XlSheet.Range(XlSheet.Cells(f - 3, 1), XlSheet.Cells(f, 12)).Borders.LineStyle = XlLineStyle.xlContinuous
                f = f + 1
                ' Column headers for the ingredient table, in a single row 32 points high. The
                ' first and second weigh columns each span two cells.
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 12)).Interior.Color = colorsubtitulo
                XlSheet.Cells(f, 1).Value = "Ingrediente" : XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 3)).Merge()
                XlSheet.Cells(f, 4).Value = "Nº Lote" : XlSheet.Range(XlSheet.Cells(f, 4), XlSheet.Cells(f, 5)).Merge()
                XlSheet.Cells(f, 6).Value = "Nº Etiqueta"
                XlSheet.Cells(f, 7).Value = "1era pesada" & vbLf & "(Lb)" : XlSheet.Range(XlSheet.Cells(f, 7), XlSheet.Cells(f, 8)).Merge()
                XlSheet.Cells(f, 9).Value = "2da pesada (Lb)" : XlSheet.Range(XlSheet.Cells(f, 9), XlSheet.Cells(f, 10)).Merge()
                XlSheet.Cells(f, 11).Value = "Total (Lb)" : XlSheet.Range(XlSheet.Cells(f, 11), XlSheet.Cells(f, 12)).Merge()
                XlSheet.Columns(1).ColumnWidth = 15
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 12)).Borders.LineStyle = XlLineStyle.xlContinuous
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 12)).WrapText = True
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 12)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 12)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 12)).RowHeight = 32

                Dim TotaldeLibras As Decimal = 0
                f = f + 1
                Dim consutlaproductos As New SqlConnection
                consutlaproductos.ConnectionString = Conection
                consutlaproductos.Open()
                ' Lists the Lotificacion_Productos lines of this presentation detail, sorted by
                ' product. The right join keeps lines that have no Detalle_LotificacionProductos
                ' row, and isnull gives their lot, sack and pounds a default instead of NULL.
                Dim comand0 As New SqlCommand((("SELECT lp.producto, isnull(dlp.Id_Lote,'') as lote, isnull(DLP.NoSaco,'') as Saco , isnull(dlp.Libras_descargadas,'') as libras " & _
                " FROM Detalle_LotificacionProductos DLP right join Lotificacion_Productos LP on LP.Id_LotificacionProductos = DLP.Id_LotificacionProducto" & _
                " inner join Detalle_PresentacionesProduccion dpp on dpp.Id_DetallePresentacionProduccion = lp.Id_DetallePresentacionesProduccion " & _
                " WHERE DPP.Id_DetallePresentacionProduccion = @referencia") + " order by lp.Producto"), consutlaproductos)
                comand0.Parameters.AddWithValue("@referencia", CStr(Modulo.referenciaInteger))
                Dim rdproductos As SqlDataReader
                rdproductos = comand0.ExecuteReader()
                While rdproductos.Read = True
                    ' Rows whose product is "AGUACATE HASS" are left out of both the table and the
                    ' total; the avocado lots are listed in the row above instead.
                    If rdproductos("producto") <> "AGUACATE HASS" Then
                        XlSheet.Cells(f, 1).Value = rdproductos("producto")
                        ' Names longer than 35 characters get a 30-point row so their wrapped text
                        ' is visible.
                        If rdproductos("producto").ToString.Length > 35 Then
                            XlSheet.Cells(f, 1).RowHeight = 30 : XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 12)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                        End If
                        XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 3)).Merge()
                        ' Lot and sack numbers get the apostrophe prefix for the same reason as
                        ' the production lot: they stay text.
                        XlSheet.Cells(f, 4).Value = "'" & rdproductos("lote")

                        XlSheet.Range(XlSheet.Cells(f, 4), XlSheet.Cells(f, 5)).Merge()
                        Loteaguacate = rdproductos("Saco")
                        ' The recorded pounds go to the first weigh column and again to the Total
                        ' column. The second weigh cells are merged but left empty.
                        XlSheet.Cells(f, 6).Value = "'" & rdproductos("Saco") : XlSheet.Cells(f, 7).Value = rdproductos("libras") : XlSheet.Range(XlSheet.Cells(f, 7), XlSheet.Cells(f, 8)).Merge()
                        XlSheet.Range(XlSheet.Cells(f, 9), XlSheet.Cells(f, 10)).Merge()
                        XlSheet.Cells(f, 11).Value = rdproductos("libras") : XlSheet.Range(XlSheet.Cells(f, 11), XlSheet.Cells(f, 12)).Merge()
                        XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 12)).Borders.LineStyle = XlLineStyle.xlContinuous
                        XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 12)).WrapText = True
                        ' Each listed ingredient adds its pounds to TotaldeLibras. Ingredients of
                        ' 10, 20.5 and 4 lb give 34.5, which is written after the last row.
                        CantidadProductoingrediente = rdproductos("libras")
                        TotaldeLibras = TotaldeLibras + CantidadProductoingrediente
                        f = f + 1
                    End If
                End While
                consutlaproductos.Close()
                ' The total row sits directly below the last ingredient row, with the label in
                ' columns 9 and 10 and the sum in columns 11 and 12.
                XlSheet.Cells(f, 9).Value = "Total (Lb):"
                XlSheet.Range(XlSheet.Cells(f, 9), XlSheet.Cells(f, 10)).Merge()
                XlSheet.Range(XlSheet.Cells(f, 9), XlSheet.Cells(f, 10)).Interior.Color = colorsubtitulo
                XlSheet.Range(XlSheet.Cells(f, 9), XlSheet.Cells(f, 10)).Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                XlSheet.Cells(f, 11).Value = TotaldeLibras : XlSheet.Range(XlSheet.Cells(f, 11), XlSheet.Cells(f, 12)).Merge() : XlSheet.Range(XlSheet.Cells(f, 9), XlSheet.Cells(f, 12)).Borders.LineStyle = XlLineStyle.xlContinuous
                f = f + 1
                ' Three full-width comment rows, the label row plus two blank merged rows, all
                ' bordered together.
                XlSheet.Cells(f, 1).Value = "Comentarios:"
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 12)).Merge()
                XlSheet.Range(XlSheet.Cells(f + 1, 1), XlSheet.Cells(f + 1, 12)).Merge()
                XlSheet.Range(XlSheet.Cells(f + 2, 1), XlSheet.Cells(f + 2, 12)).Merge()

                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f + 2, 12)).Borders.LineStyle = XlLineStyle.xlContinuous


                ' Jumping to f+5 leaves two blank rows after the comment box before the signature
                ' lines.
                f = f + 5
                XlSheet.Cells(f, 2).Value = "Realizó: _____________________________"
                XlSheet.Cells(f, 11).Value = "Revisó: _____________________________"
                XlSheet.Range(XlSheet.Cells(f, 11), XlSheet.Cells(f, 11)).Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                f = f + 3

                ' Portrait letter page with fixed left, right and bottom margins. Turning Zoom off
                ' lets FitToPagesTall and FitToPagesWide of 1 scale the sheet onto one page.
                XlSheet.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlPortrait
                XlSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter

                XlSheet.PageSetup.LeftMargin = XlApp.CentimetersToPoints(1)
                XlSheet.PageSetup.RightMargin = XlApp.CentimetersToPoints(0.8)
                XlSheet.PageSetup.BottomMargin = XlApp.CentimetersToPoints(1.5)

                XlSheet.PageSetup.Zoom = False
                XlSheet.PageSetup.FitToPagesTall = 1
                XlSheet.PageSetup.FitToPagesWide = 1

                ' Cursor and interaction are restored before the keystrokes, so the print dialog
                ' opened by Ctrl+P can be used.
                XlApp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                XlApp.Interactive = True

                ' SendKeys goes to whichever window is active, so Excel must still be in front.
                ' "^p" is Ctrl+P, and the next call sends a Num Lock key press.
                XlApp.SendKeys("^p")
                XlApp.SendKeys("{NUMLOCK}")
            Else
                ' Reached when no lot was picked. Excel was not started in this case, so nothing
                ' needs restoring.
                MessageBox.Show("Selecciona primero un lote.", "Falta información.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        ElseIf Modulo.Reporte = "LLENADOMEZCLADORA" Then

            ' The mixer layout uses columns 1 to 18. It repeats a heading row, a two-row table
            ' header and a detail table for each Produccion row of the folio.
            If TxtLote.Text <> "" Then
                ' Dark blue fill for the heading labels and light grey for the table header. f2
                ' (2) is used as the font ColorIndex, which is white in Excel's default palette.
                Dim col1 As Color = Color.FromArgb(0, 31, 78, 121)
                Dim colortitulos As Color = Color.FromArgb(0, 217, 217, 217)
                'Obteniendo información apra los encabezados
                Dim f2 As Integer = 2

                For Each w As Microsoft.Office.Interop.Excel.Window In XlApp.Windows
                    w.Activate()
                Next

                ' Fixed widths for the date, mixer-time and three Lb/Rev/t column groups; columns
                ' 2, 13, 17 and 18 keep Excel's default width.
                XlSheet.Columns(1).ColumnWidth = 13
                XlSheet.Columns(3).ColumnWidth = 12.57
                XlSheet.Columns(4).ColumnWidth = 8
                XlSheet.Columns(5).ColumnWidth = 8
                XlSheet.Columns(6).ColumnWidth = 8
                XlSheet.Columns(7).ColumnWidth = 8
                XlSheet.Columns(8).ColumnWidth = 8
                XlSheet.Columns(9).ColumnWidth = 8
                XlSheet.Columns(10).ColumnWidth = 8
                XlSheet.Columns(11).ColumnWidth = 8
                XlSheet.Columns(12).ColumnWidth = 8
                XlSheet.Columns(14).ColumnWidth = 12
                XlSheet.Columns(15).ColumnWidth = 11.86
                XlSheet.Columns(16).ColumnWidth = 11.86

                ' Same heading helper as the other layout, called with this form's title, code and
                ' numeric arguments.
                Modulo.Encabezado_SGCI_V2(XlSheet, "LLENADO DE MEZCLADORAS", 3, "LLENADO DE MEZCLADORAS", "VFF-PRO-REG-005", "19/11/2019", "29/12/2025", "04", 1, 1, 134, 29)

                cuentacolores = 1
                seleccionOrganico = ""
                ' Sets the row cursor to 9 so the marking row matches the fixed row 9 that the X
                ' marks below are written to.
                f = 9
                ' In this layout the instruction spans columns 8 to 12 and the C/O boxes move to
                ' columns 13 to 16. The marks therefore go to columns 14 and 16 instead of 10 and
                ' 12.
                XlSheet.Cells(f, 8).Value = "Marcar con una X el tipo de producto a procesar." : XlSheet.Range(XlSheet.Cells(f, 8), XlSheet.Cells(f, 12)).Merge()
                XlSheet.Cells(f, 8).Font.Bold = True
                XlSheet.Cells(f, 13).Value = "C" : XlSheet.Cells(f, 15).Value = "O"
                XlSheet.Range(XlSheet.Cells(f, 13), XlSheet.Cells(f, 16)).Borders.LineStyle = XlLineStyle.xlContinuous
                XlSheet.Range(XlSheet.Cells(f, 13), XlSheet.Cells(f, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                f = f + 1
                XlSheet.Cells(f, 13).Value = "C = CONVENCIONAL" : XlSheet.Range(XlSheet.Cells(f, 13), XlSheet.Cells(f, 14)).Merge()
                XlSheet.Cells(f, 15).Value = "O = ORGÁNICO" : XlSheet.Range(XlSheet.Cells(f, 15), XlSheet.Cells(f, 16)).Merge()
                XlSheet.Range(XlSheet.Cells(f, 13), XlSheet.Cells(f, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

                'Extayendo información
                'Consultando producto a producir
                Dim Encabezados As New SqlConnection
                Encabezados.ConnectionString = Conection
                Encabezados.Open()
                Encabezados.Close()

                If seleccionOrganico = "1" Then
                    'Organico 
                ElseIf seleccionOrganico = "0" Then
                    'Convencional
                End If
                f = f + 2
                ' Heading row: each label cell gets the blue fill with white bold text. The merged
                ' cells beside the labels receive values inside the loop below: date in 2-3,
                ' product in 6-9, presentations in 12-13 and codes in 15-16.
                XlSheet.Cells(f, 1).Value = "Fecha" : XlSheet.Cells(f, 1).Interior.Color = col1 : XlSheet.Cells(f, 1).Font.ColorIndex = f2 : XlSheet.Cells(f, 1).Font.Bold = True
                XlSheet.Range(XlSheet.Cells(f, 2), XlSheet.Cells(f, 3)).Merge()
                XlSheet.Cells(f, 4).Value = "Producto" : XlSheet.Cells(f, 4).interior.color = col1 : XlSheet.Cells(f, 4).Font.ColorIndex = f2 : XlSheet.Cells(f, 4).Font.Bold = True
                XlSheet.Range(XlSheet.Cells(f, 4), XlSheet.Cells(f, 5)).Merge()
                XlSheet.Range(XlSheet.Cells(f, 6), XlSheet.Cells(f, 9)).Merge()
                XlSheet.Cells(f, 10).Value = "Presentación" : XlSheet.Cells(f, 10).interior.color = col1 : XlSheet.Cells(f, 10).Font.ColorIndex = f2 : XlSheet.Cells(f, 10).Font.Bold = True
                XlSheet.Range(XlSheet.Cells(f, 10), XlSheet.Cells(f, 11)).Merge()
                XlSheet.Range(XlSheet.Cells(f, 12), XlSheet.Cells(f, 13)).Merge()
                XlSheet.Cells(f, 14).Value = "Código de Producto" : XlSheet.Cells(f, 14).interior.color = col1 : XlSheet.Cells(f, 14).Font.ColorIndex = f2 : XlSheet.Cells(f, 14).Font.Bold = True
                XlSheet.Range(XlSheet.Cells(f, 15), XlSheet.Cells(f, 16)).Merge()
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 16)).Borders.LineStyle = XlLineStyle.xlContinuous
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 16)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 16)).WrapText = True
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 16)).IndentLevel = 1
                ' Both text accumulators are emptied here, once, before the Produccion loop.
                ' Inside the loop they are only prepended to, so a second Produccion row would add
                ' its codes and presentations to those of the first.
                Modulo.codigopresentacion = ""
                ProductoMezcladora = ""
                cuentacolores = cuentacolores + 1
                fila1 = 0
                Dim consultar As New SqlConnection
                consultar.ConnectionString = Conection
                consultar.Open()
                ' Outer loop over the Produccion rows for Modulo.folio. Column 2 supplies the
                ' date, and the product name comes from Modulo.Producto, which is not set anywhere
                ' in this form.
                Dim comando2 As New SqlCommand("SELECT * FROM Produccion WHERE Folio_Produccion = @folio", consultar)
                comando2.Parameters.AddWithValue("@folio", CStr(Modulo.folio))
                Dim rdfecha As SqlDataReader
                rdfecha = comando2.ExecuteReader()
                While rdfecha.Read
                    Modulo.Fecha = rdfecha(2)
                    fila1 = rdfecha(1)
                    ' Same date handling as the other layout, but with a four-y year format.
                    XlSheet.Cells(f, 2).NumberFormat = "dd-mmmm-yyyy"
                    XlSheet.Cells(f, 2).Value = Format(Modulo.Fecha, "yyyy-MM-dd")
                    XlSheet.Cells(f, 6).Value = Modulo.Producto

                    'Extrayendo codigo de presentación producida
                    Dim codigo1 As New SqlConnection
                    codigo1.ConnectionString = Conection
                    codigo1.Open()
                    ' Here @referencia is compared with DPP.Id_Formula rather than the detail id
                    ' used by the other layout, and @folio with the packing lot's Id_Lotificacion.
                    ' The vbTab inside the SQL text is just whitespace between the two conditions.
                    Dim comando7 As New SqlCommand("SELECT  distinct DE.Codigo_Presentacion   FROM Detalle_Envasado DE inner join Envazado_Lotes EL  on el.Id_Envasado  = de.Id_Envasado  inner join Detalle_PresentacionesProduccion  DPP on DPP.Id_DetallePresentacionProduccion  = EL.Id_PresentacionProduccion   WHERE  DPP.Id_Formula  = @referencia" & vbTab & "and el.Id_Lotificacion = @folio", codigo1)
                    comando7.Parameters.AddWithValue("@referencia", CStr(Modulo.referenciaInteger))
                    comando7.Parameters.AddWithValue("@folio", CStr(Modulo.folio))
                    Dim rdCodigo1 As SqlDataReader
                    rdCodigo1 = comando7.ExecuteReader()
                    While rdCodigo1.Read = True
                        Modulo.codigopresentacion = rdCodigo1("Codigo_Presentacion") & ", " & Modulo.codigopresentacion
                    End While
                    codigo1.Close()
                    ' The joined codes land in the merged cells 15-16 of the heading row, which f
                    ' still points to at this moment.
                    XlSheet.Cells(f, 15).Value = Modulo.codigopresentacion

                    'Extrayendo presentación producida
                    Dim presentacion As New SqlConnection
                    presentacion.ConnectionString = Conection
                    presentacion.Open()
                    ' Same joins and filters as the code query, returning the distinct packed
                    ' presentations that are joined into ProductoMezcladora.
                    Dim comando4 As New SqlCommand("SELECT  distinct DE.presentacion   FROM Detalle_Envasado DE inner join Envazado_Lotes EL  on el.Id_Envasado  = de.Id_Envasado  inner join Detalle_PresentacionesProduccion  DPP on DPP.Id_DetallePresentacionProduccion  = EL.Id_PresentacionProduccion   WHERE  DPP.Id_Formula  = @referencia" & vbTab & "and el.Id_Lotificacion = @folio", presentacion)
                    comando4.Parameters.AddWithValue("@referencia", CStr(Modulo.referenciaInteger))
                    comando4.Parameters.AddWithValue("@folio", CStr(Modulo.folio))
                    Dim Representaprimary2 As SqlDataReader

                    Representaprimary2 = comando4.ExecuteReader()
                    While Representaprimary2.Read = True
                        ' Presentations P1 then P2 give "P2, P1, ".
                        ProductoMezcladora = Representaprimary2("presentacion") & ", " & ProductoMezcladora
                    End While
                    presentacion.Close()
                    XlSheet.Cells(f, 12).Value = ProductoMezcladora
                    f = f + 2

                    ' Two-row grey header across columns 1 to 18. The three ingredient additions
                    ' each span three columns with Lb, Rev and t beneath them, and the
                    ' single-value columns are merged down both rows.
                    XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f + 1, 18)).Interior.Color = colortitulos
                    XlSheet.Cells(f, 1).Value = "Lote" : XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f + 1, 1)).Merge()
                    XlSheet.Cells(f, 2).Value = "No. De Mezcladora" : XlSheet.Range(XlSheet.Cells(f, 2), XlSheet.Cells(f + 1, 2)).Merge()
                    XlSheet.Range(XlSheet.Cells(f, 2), XlSheet.Cells(f, 2)).RowHeight = 30
                    XlSheet.Cells(f, 3).Value = "Hora de" & vbLf & "inicio de" & vbLf & "llenado" : XlSheet.Range(XlSheet.Cells(f, 3), XlSheet.Cells(f + 1, 3)).Merge()
                    XlSheet.Cells(f, 4).Value = "1era. Adición de" & vbLf & "Ingredientes" : XlSheet.Range(XlSheet.Cells(f, 4), XlSheet.Cells(f, 6)).Merge()
                    XlSheet.Cells(f + 1, 4).Value = "Lb" : XlSheet.Cells(f + 1, 5).Value = "Rev" : XlSheet.Cells(f + 1, 6).Value = "t"
                    XlSheet.Cells(f, 7).Value = "2da. Adición de" & vbLf & "Ingredientes" : XlSheet.Range(XlSheet.Cells(f, 7), XlSheet.Cells(f, 9)).Merge()
                    XlSheet.Cells(f + 1, 7).Value = "Lb" : XlSheet.Cells(f + 1, 8).Value = "Rev" : XlSheet.Cells(f + 1, 9).Value = "t"
                    XlSheet.Cells(f, 10).Value = "3era. Adición de" & vbLf & "Ingredientes" : XlSheet.Range(XlSheet.Cells(f, 10), XlSheet.Cells(f, 12)).Merge()
                    XlSheet.Cells(f + 1, 10).Value = "Lb" : XlSheet.Cells(f + 1, 11).Value = "Rev" : XlSheet.Cells(f + 1, 12).Value = "t"
                    XlSheet.Cells(f, 13).Value = "Hora de" & vbLf & "término" & vbLf & "de llenado" : XlSheet.Range(XlSheet.Cells(f, 13), XlSheet.Cells(f + 1, 13)).Merge()
                    XlSheet.Cells(f, 14).Value = "Tiempo" & vbLf & "total de" & vbLf & "llenado" : XlSheet.Range(XlSheet.Cells(f, 14), XlSheet.Cells(f + 1, 14)).Merge()
                    XlSheet.Cells(f, 15).Value = "Libras totales" : XlSheet.Range(XlSheet.Cells(f, 15), XlSheet.Cells(f + 1, 15)).Merge()
                    XlSheet.Cells(f, 16).Value = "Tiempo de mezclado final" : XlSheet.Range(XlSheet.Cells(f, 16), XlSheet.Cells(f + 1, 16)).Merge()
                    XlSheet.Cells(f, 17).Value = "% de Reproceso" : XlSheet.Range(XlSheet.Cells(f, 17), XlSheet.Cells(f + 1, 17)).Merge()
                    XlSheet.Cells(f, 18).Value = "Libras de" & vbLf & "reproceso 1" : XlSheet.Range(XlSheet.Cells(f, 18), XlSheet.Cells(f + 1, 18)).Merge()
                    XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f + 1, 18)).Borders.LineStyle = XlLineStyle.xlContinuous
                    XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 18)).WrapText = True
                    XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f + 1, 18)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f + 1, 18)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

                    ' Data rows begin directly under the two header rows.
                    f = f + 2
                    Dim totallibrasfila0 As Decimal = 0
                    'Consultando producto a producir
                    Dim detalleproduccion As New SqlConnection
                    detalleproduccion.ConnectionString = Conection
                    detalleproduccion.Open()
                    ' One table row per presentation detail of this folio and formula, in the
                    ' order the server returns them.
                    Dim detalleproduccion1 As New SqlCommand("SELECT * FROM Detalle_PresentacionesProduccion WHERE Id_Produccion = @folio and id_formula = @referencia", detalleproduccion)
                    detalleproduccion1.Parameters.AddWithValue("@folio", CStr(Modulo.folio))
                    detalleproduccion1.Parameters.AddWithValue("@referencia", CStr(Modulo.referenciaInteger))
                    Dim rddetalleproduccion1 As SqlDataReader
                    rddetalleproduccion1 = detalleproduccion1.ExecuteReader()
                    While rddetalleproduccion1.Read
                        Dim Iddetalleproduccion As String = ""
                        Dim Reproceso As Decimal = 0

                        ' Column 0 is the detail id that keys the reprocess lookup below.
                        Iddetalleproduccion = rddetalleproduccion1(0)
                        Dim Reproceso1 As New SqlConnection
                        Reproceso1.ConnectionString = Conection
                        Reproceso1.Open()
                        ' Sums the reprocess amounts recorded for this detail. With SELECT * over
                        ' three joined tables, ordinal 3 is the fourth column of
                        ' Reproceso_AgregadodeCamaras, the first table listed, so it depends on
                        ' that table's column order.
                        Dim comandoReproceso1 As New SqlCommand(" SELECT * FROM Reproceso_AgregadodeCamaras  RA " & _
                                                                                " inner join Detalle_TraspasosPT  DT on DT.Id_DetalleTraspaso = ra.Id_Detalletraspaso " & _
                                                                               " inner join Detalle_PresentacionesProduccion dpp on  ra.Id_PresentacionProduccion = dpp.id_detallepresentacionproduccion " & _
                                                                    " WHERE dpp.Id_DetallePresentacionProduccion = @iddetalle", Reproceso1)
                        comandoReproceso1.Parameters.AddWithValue("@iddetalle", Iddetalleproduccion)
                        Dim rdReproceso1 As SqlDataReader
                        rdReproceso1 = comandoReproceso1.ExecuteReader()
                        While rdReproceso1.Read = True
                            Reproceso = Reproceso + rdReproceso1(3)
                        End While
                        Reproceso1.Close()
                        ' Columns 25 and 26 must hold date-times for the start and end of filling,
                        ' which are shown as HH:mm. Column 27 is written as text with " min."
                        ' appended.
                        Dim Inicio As DateTime = rddetalleproduccion1(25) 'hora de iniciode llenado
                        Dim Final As DateTime = rddetalleproduccion1(26) 'Hora de final de Llenado
                        Dim TotalTiempo As String = rddetalleproduccion1(27) 'Tiempo total de Llenado (min)
                        Dim PorcentajeReproceso As Decimal = 0


                        ' Column 6 is the detail's lot, kept as text by the apostrophe; the mixer
                        ' number is read by column name.
                        XlSheet.Cells(f, 1).Value = "'" & rddetalleproduccion1(6)
                        XlSheet.Cells(f, 2).Value = rddetalleproduccion1("NoMezcladora")
                        XlSheet.Cells(f, 3).Value = Format(Inicio, "HH:mm") 'Hora de inicio de llenado 
                        '1ra adición de ingredientes en lbs
                        If rddetalleproduccion1(29) <> "" Then
                            ' Columns 29 to 37 are three additions times (Lb, Rev, t) and go to
                            ' sheet columns 4 to 12 in order. An empty value gets a diagonal line
                            ' across its cell instead of staying blank.
                            XlSheet.Cells(f, 4).Value = rddetalleproduccion1(29)
                        Else
                            XlSheet.Cells(f, 4).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlContinuous
                        End If
                        '1ra adición de ingredientes en revoluciones
                        If rddetalleproduccion1(30) <> "" Then
                            XlSheet.Cells(f, 5).Value = rddetalleproduccion1(30)
                        Else
                            XlSheet.Cells(f, 5).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlContinuous
                        End If
                        '1ra adición de ingredientes, tiempo
                        If rddetalleproduccion1(31) <> "" Then
                            XlSheet.Cells(f, 6).Value = rddetalleproduccion1(31)
                        Else
                            XlSheet.Cells(f, 6).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlContinuous
                        End If
                        '2da adición de ingredientes en lbs
                        If rddetalleproduccion1(32) <> "" Then
                            XlSheet.Cells(f, 7).Value = rddetalleproduccion1(32)
                        Else
                            XlSheet.Cells(f, 7).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlContinuous
                        End If
                        '2da adición de ingredientes en revoluciones
                        If rddetalleproduccion1(33) <> "" Then
                            XlSheet.Cells(f, 8).Value = rddetalleproduccion1(33)
                        Else
                            XlSheet.Cells(f, 8).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlContinuous
                        End If
                        '2da adición de ingredientes, tiempo
                        If rddetalleproduccion1(34) <> "" Then
                            XlSheet.Cells(f, 9).Value = rddetalleproduccion1(34)
                        Else
                            XlSheet.Cells(f, 9).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlContinuous
                        End If
                        '3ra adición de ingredientes en lbs
                        If rddetalleproduccion1(35) <> "" Then
                            XlSheet.Cells(f, 10).Value = rddetalleproduccion1(35)
                        Else
                            XlSheet.Cells(f, 10).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlContinuous
                        End If
                        '3ra adición de ingredientes en revoluciones
                        If rddetalleproduccion1(36) <> "" Then
                            XlSheet.Cells(f, 11).Value = rddetalleproduccion1(36)
                        Else
                            XlSheet.Cells(f, 11).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlContinuous
                        End If
                        '3ra adición de ingredientes, tiempo
                        If rddetalleproduccion1(37) <> "" Then
                            XlSheet.Cells(f, 12).Value = rddetalleproduccion1(37)
                        Else
                            XlSheet.Cells(f, 12).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlContinuous
                        End If
                        XlSheet.Cells(f, 13).Value = Format(Final, "HH:mm") 'hora final de llenado
                        XlSheet.Cells(f, 14).Value = TotalTiempo & " min." 'Tiempo total de llenado
                        ' Libras totales shows columns 7 plus 20, for example 800 + 150 = 950,
                        ' without the reprocess pounds.
                        XlSheet.Cells(f, 15).Value = rddetalleproduccion1(7) + rddetalleproduccion1(20)
                        ' The percentage base also adds ReprocesoUtilizadoLB. With 50 lb of it,
                        ' the base is 800 + 150 + 50 = 1000.
                        totallibrasfila0 = rddetalleproduccion1(7) + rddetalleproduccion1(20) + rddetalleproduccion1("ReprocesoUtilizadoLB")
                        XlSheet.Cells(f, 16).Value = rddetalleproduccion1(28) 'tiempo de mezclado final
                        XlSheet.Cells(f, 18).Value = Reproceso 'Libras de reproceso 1
                        ' The fruit type is re-read for every detail row, and the row-9 mark is
                        ' rewritten each time. If rows disagree, both boxes end up with an X and a
                        ' diagonal.
                        seleccionOrganico = rddetalleproduccion1("Tipo_Fruta_Mezcladoras")

                        If seleccionOrganico = "1" Then
                            'Organico
                            XlSheet.Cells(9, 16).Value = "X" : XlSheet.Cells(9, 16).Font.Bold = True
                            XlSheet.Cells(9, 14).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlContinuous
                        ElseIf seleccionOrganico = "0" Then
                            'Convencional opcion 2
                            XlSheet.Cells(9, 14).Value = "X" : XlSheet.Cells(9, 14).Font.Bold = True
                            XlSheet.Cells(9, 16).Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlContinuous
                        End If

                        Dim Porcentaje As String = ""
                        Porcentaje = rddetalleproduccion1(11)
                        ' Column 11 divided by the base, times 100: 50 lb of 1000 gives 5, and 50
                        ' of 1200 gives 4.1666…, shown as "4.17" by the "#.##" format. Zero or
                        ' negative values write "0".
                        If rddetalleproduccion1(11) > 0 Then
                            PorcentajeReproceso = (100 * rddetalleproduccion1(11)) / totallibrasfila0
                            XlSheet.Cells(f, 17).Value = Format(PorcentajeReproceso, "#.##")
                        Else
                            PorcentajeReproceso = 0
                            XlSheet.Cells(f, 17).Value = "0"
                        End If

                        XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 18)).Borders.LineStyle = XlLineStyle.xlContinuous
                        XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 18)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                        f = f + 1

                    End While
                    ' The detail connection is closed after each Produccion row, while the outer
                    ' connection stays open until every Produccion row is done.
                    detalleproduccion.Close()
                End While
                consultar.Close()
                ' Legend explaining Lb, Rev and t, merged across the full table width directly
                ' under the last data row.
                XlSheet.Cells(f, 1).Value = "Lb: Libras a las que se adicionó el ingrediente. Rev: Revoluciones a las que se adicionó el ingrediente. t: Tiempo de mezclado después de adicionar los ingredientes."
                XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 18)).Merge() : XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 18)).WrapText = True : XlSheet.Range(XlSheet.Cells(f, 1), XlSheet.Cells(f, 18)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                f = f + 2
                ' The comments block has its label in column 1 and a line under columns 2 to 18 of
                ' the label row. Two merged writing rows follow, and only the last of them gets a
                ' bottom line.
                XlSheet.Cells(f, 1).Value = "Comentarios:" : XlSheet.Cells(f, 1).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                XlSheet.Range(XlSheet.Cells(f + 1, 1), XlSheet.Cells(f + 1, 18)).Merge()
                XlSheet.Range(XlSheet.Cells(f + 2, 1), XlSheet.Cells(f + 2, 18)).Merge()
                XlSheet.Range(XlSheet.Cells(f, 2), XlSheet.Cells(f, 18)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = XlLineStyle.xlContinuous
                XlSheet.Range(XlSheet.Cells(f, 2), XlSheet.Cells(f, 18)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                XlSheet.Range(XlSheet.Cells(f + 2, 1), XlSheet.Cells(f + 2, 18)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = XlLineStyle.xlContinuous
                XlSheet.Range(XlSheet.Cells(f + 2, 1), XlSheet.Cells(f + 2, 18)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                f = f + 5
                ' Two blank rows separate the last comment row from the signature lines.
                XlSheet.Cells(f, 3).Value = "Realizó: _____________________"
                XlSheet.Cells(f, 11).Value = "Revisó: _________________________"
                f = f + 3
                ' Landscape letter page with equal 1.5 cm side margins, centered horizontally;
                ' only the width is fitted to one page.
                XlSheet.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape
                XlSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter
                XlSheet.PageSetup.LeftMargin = XlApp.CentimetersToPoints(1.5)
                XlSheet.PageSetup.RightMargin = XlApp.CentimetersToPoints(1.5)
                XlSheet.PageSetup.TopMargin = XlApp.CentimetersToPoints(1)
                XlSheet.PageSetup.CenterHorizontally = True

                XlSheet.PageSetup.Zoom = False
                XlSheet.PageSetup.FitToPagesWide = 1

                XlApp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                XlApp.Interactive = True
                ' Minimizing and then maximizing leaves Excel maximized with the finished sheet
                ' before the print keystroke is sent.
                XlApp.WindowState = XlWindowState.xlMinimized
                XlApp.WindowState = XlWindowState.xlMaximized
                XlApp.SendKeys("^p")
                XlApp.SendKeys("{NUMLOCK}")
            Else 'No hay lote
                ' Shown when the lot box is empty; Excel was not started, so nothing is left to
                ' clean up.
                MessageBox.Show("Selecciona primero un código de presentación", "Falta información.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing the form also runs the FormClosing handler below, which clears TxtLote.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Emptying the lot box means the Aceptar check asks for a new selection if this same form
    ''' instance is shown again.
    ''' </summary>
    Private Sub FrmConsultaBatch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        TxtLote.Text = ""
    End Sub

    ''' <summary>
    ''' Escape closes the form. A form's KeyDown fires while a child control has focus only when
    ''' KeyPreview is enabled.
    ''' </summary>
    Private Sub FrmConsultaBatch_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Chooses the search mode FrmBuscar will use and stores it in both Modulo.Buscar and
    ''' Modulo.BusquedaProducto. The ingredient report gets "PRESENTACIONESPRODUCCION2", and any
    ''' other value of Modulo.Reporte gets "PRESENTACIONESPRODUCCION3".
    ''' </summary>
    Private Sub BtnPresentacion_Click(sender As Object, e As EventArgs) Handles BtnPresentacion.Click
        If Modulo.Reporte = "PREPARACIONINGREDIENTES" Then
            Modulo.Buscar = "PRESENTACIONESPRODUCCION2"
            Modulo.BusquedaProducto = "PRESENTACIONESPRODUCCION2"
        Else
            Modulo.Buscar = "PRESENTACIONESPRODUCCION3"
            Modulo.BusquedaProducto = "PRESENTACIONESPRODUCCION3"
        End If
        ' Relabels the search field and resizes the search form and its grid (520 by 192 inside
        ' 546 by 230), hiding the row headers before the form is shown.
        FrmBuscar.Label9.Text = "Codigo Presentacion"
        FrmBuscar.Datos_Busqueda.Size = New Size(520, 192)
        FrmBuscar.Datos_Busqueda.RowHeadersVisible = False
        FrmBuscar.Size = New Size(546, 230)
        ' The search form is placed just under the "Mezcladora" label. Label3 at (30,72) with
        ' height 16 gives client point (25,91), converted to screen coordinates. A modal list
        ' keeps its place only with a Manual start (its FormClosing sets CenterParent).
        Dim buscador As System.Drawing.Point = Me.PointToScreen(New System.Drawing.Point(Label3.Location.X - 5, Label3.Location.Y + Label3.Size.Height + 3))
        FrmBuscar.StartPosition = FormStartPosition.Manual
        FrmBuscar.Location = buscador
        FrmBuscar.ShowDialog()
        ' FrmBuscar is used through its default instance. Disposing it after the dialog closes
        ' makes the next reference create a new instance, so the sizes and position set here do
        ' not carry over to other callers.
        FrmBuscar.Dispose()
    End Sub

    Private Sub FrmConsultaBatch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
End Class
