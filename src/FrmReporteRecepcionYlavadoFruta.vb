' Builds one of two printable Excel reports for the reception record selected by the shared folio,
' using Office interop, and chooses between them by the value of Reporte. The
' RECEPCIONYLAVADOFRUTA layout is a washing log: labelled header cells, a row per weighing ticket,
' a row per processed bin, and totals for wash time, washed weight and rate. The TICKETPESADA
' layout is a received-fruit sheet whose weights can be converted from pounds to kilograms through
' the rbKgs option. Both follow the same order: start a visible Excel instance, lock it while
' cells are written, set up the page, unlock it, then send Ctrl+P to it. Load shows the unit
' options only for the ticket report, and FormClosing clears the shared selection.
Imports Microsoft.Office.Interop

''' <summary>
''' The form reads and writes variables that it does not declare itself, including Reporte, folio,
''' Fecha, lote, Producto, referencia and conection. Their values persist between openings of the
''' form, and FormClosing resets Reporte and referencia for that reason.
''' </summary>
Public Class FrmReporteRecepcionYlavadoFruta

    ''' <summary>
    ''' Opens the lot query dialog modally, so this handler waits until the dialog closes. Nothing
    ''' is read back here; the report buttons afterwards rely on TxtLote and folio.
    ''' </summary>
    Private Sub BtnConsMaterial_Click(sender As Object, e As EventArgs) Handles BtnConsMaterial.Click
        FrmConsultaLotesRecibidos.ShowDialog()
    End Sub

    ''' <summary>
    ''' Does all the report work. Nothing is produced when TxtLote is empty, and nothing is produced
    ''' when Reporte matches neither of the two branch values.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Only the text box is checked. Every query below filters on folio, not on the text in
        ' TxtLote, so the two have to be set together.
        If TxtLote.Text <> "" Then
            ' Both branches start writing at row 9. Every block below advances fila itself, so
            ' inserting a row means moving every later offset as well.
            Dim fila As Integer = 9
            Dim proveedor As Integer = 0
            Dim muestraMSP As Decimal = 0
            Dim PesoFrutaLavada As Decimal = 0
            Dim NombreProveedor As String = ""
            Dim IdTicket As String = ""
            Dim huerto_origen As String = ""
            Dim Causa_retraso As String = ""
            Dim estimado_arribo As Decimal = 0
            Dim huerto As String = ""
            Dim pesotara As Decimal = 0
            Dim horaInicio As DateTime
            Dim TiempoLavado As Decimal = 0
            Dim tecnologia As Integer = 0
            Dim eco_otro As String = ""
            ' Has no initializer, so it starts at 0. It is assigned only once the record loop has
            ' finished, from the accumulated bin minutes.
            Dim TiempoLavadoBinsTotal As Decimal
            Dim cliente_proveedor As String = ""
            Dim Observaciones As String = ""

            ' This fill and font colour index 2 are applied to every label cell of the washing
            ' log. Changing these two locals restyles all labels in that layout; the TICKETPESADA
            ' branch does not use them.
            Dim BackColor As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 31, 78, 121)
            Dim Font As Integer = 2

            ' Any other value of Reporte falls through both branches and does nothing after the
            ' lot check.
            If Reporte = "RECEPCIONYLAVADOFRUTA" Then
                ' Cleared before the report is built, because the shared value would otherwise
                ' carry over from earlier use.
                Producto = ""

                ' A new Excel instance is created on every click and left open for the user.
                ' Nothing here closes or releases it.
                Dim AppE As New Microsoft.Office.Interop.Excel.Application
                AppE.Visible = True
                ' Minimizing and then maximizing leaves the new window maximized.
                AppE.WindowState = Excel.XlWindowState.xlMinimized

                AppE.WindowState = Excel.XlWindowState.xlMaximized
                ' The wait cursor together with Interactive = False blocks user input while cells
                ' are written. Both are restored in the Catch block on failure and before SendKeys
                ' on success, because the print dialog needs interaction.
                AppE.Cursor = Excel.XlMousePointer.xlWait
                AppE.Interactive = False

                Dim LibE As Microsoft.Office.Interop.Excel.Workbook
                LibE = AppE.Workbooks.Add

                Dim HojaE As Microsoft.Office.Interop.Excel.Worksheet

                ' Worksheets.Add inserts a new sheet into the new workbook, and HojaE holds it as
                ' the target for all writes below.
                HojaE = LibE.Worksheets.Add()

                ' Activates every window of this Excel instance, so the workbook just added ends
                ' up in front.
                For Each xlwind As Microsoft.Office.Interop.Excel.Window In AppE.Windows
                    xlwind.Activate()
                Next

                ' The form heading is written first. The data rows below start at row 9, as set by
                ' fila.
                Call Encabezado_SGCI_V2(HojaE, "REGISTRO LAVADO FRUTA", 2, "RECEPCIÓN Y LAVADO DE FRUTA", "VFF-LMF-REG-002", "11/10/2019", "29/12/2025", "06", 1, 1, 65, 30)

                ' Only columns 4 and 5 are resized; all other columns keep Excel's default width.
                HojaE.Columns(4).ColumnWidth = 14.14
                HojaE.Columns(5).ColumnWidth = 7.29

                ' Sums the per-bin minutes from column 22 across every record and every bin. It is
                ' declared outside the record loop, so several Reciba rows add into one total.
                Dim TotalLibras As Decimal = 0
                ' The main connection stays open for the whole record loop and is closed in
                ' Finally. The Try starts after Open, so a failure in Open is not handled by the
                ' Catch below.
                Dim CADCosecha As New SqlClient.SqlConnection
                CADCosecha.ConnectionString = conection
                CADCosecha.Open()
                Try

                ' Columns are read by ordinal position, so the column order of Reciba must match
                ' the indexes used below.
                Dim comentarioCom As New SqlClient.SqlCommand("SELECT * FROM Reciba WHERE Id_Reciba = @folio", CADCosecha)
                comentarioCom.Parameters.AddWithValue("@folio", folio)
                Dim drComent As SqlClient.SqlDataReader
                drComent = comentarioCom.ExecuteReader
                ' Each Reciba row returned repeats the whole block below, starting where the
                ' previous block ended plus one blank row. If no row is returned, only the totals
                ' and signature area is written, showing zeros.
                While drComent.Read
                    ' The numeric and date columns must not be NULL, since DBNull cannot convert
                    ' to Decimal or Date through these implicit assignments and the loop would
                    ' throw into the Catch.
                    Fecha = drComent(3)
                    lote = drComent(2)
                    PesoFrutaLavada = drComent(6)
                    muestraMSP = drComent(23)
                    proveedor = drComent(1)
                    estimado_arribo = drComent(19)
                    Causa_retraso = drComent(24)
                    huerto_origen = drComent(25)
                    huerto = drComent(26)
                    pesotara = drComent(27)
                    horaInicio = drComent(30)
                    TiempoLavado = drComent(29)
                    tecnologia = drComent(32)
                    cliente_proveedor = drComent(33)
                    Observaciones = drComent(34)

                    ' A second connection is needed because drComent keeps an open reader on
                    ' CADCosecha, and a connection without multiple active result sets cannot run
                    ' another command while that reader is open.
                    Using provNombre As New SqlClient.SqlConnection
                    provNombre.ConnectionString = conection
                    provNombre.Open()

                    Dim comentarioProv As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Proveedores WHERE Id_Proveedor  = @proveedor", provNombre)
                    comentarioProv.Parameters.AddWithValue("@proveedor", proveedor)
                    Dim drProv As SqlClient.SqlDataReader
                    drProv = comentarioProv.ExecuteReader
                    ' The last row returned wins. If no provider matches, NombreProveedor keeps
                    ' its previous value: empty for the first record, the prior record's name
                    ' otherwise.
                    While drProv.Read
                        NombreProveedor = drProv(1).ToString
                    End While
                    provNombre.Close()
                    End Using

                    ' The current UI culture decides the language of the month names produced by
                    ' the "MMMM" format below.
                    Dim culture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentUICulture
                    Dim dtfi As System.Globalization.DateTimeFormatInfo = culture.DateTimeFormat

                    ' The date is assembled by hand as day-month-year. For example, day 5 of
                    ' October in a Spanish culture gives "05", then "octubre" becomes "Octubre",
                    ' and the cell reads "05-Octubre-" followed by the four-digit year.
                    Dim dia As String = Fecha.ToString("dd")
                    Dim mes As String = Format(Fecha, "MMMM")
                    ' If the month name contains a period, it is cut at the first one before being
                    ' title-cased. A name without a period is only title-cased.
                    Dim nDot As Integer = mes.IndexOf("."c)
                    If (nDot = (-1)) Then
                        mes = culture.TextInfo.ToTitleCase(mes)
                    Else
                        mes = culture.TextInfo.ToTitleCase(mes.Substring(0, nDot))
                    End If
                    Dim ano As String = Fecha.ToString("yyyy")

                    ' Only the value 1 prints ORGANICO; every other value, including 0, prints
                    ' CONVENCIONAL.
                    If tecnologia = 1 Then
                        eco_otro = "ORGANICO"
                    Else
                        eco_otro = "CONVENCIONAL"
                    End If

                    'CONVENCIONAL U ORGANICO
                    HojaE.Cells(fila, 1) = "¿Convencional u orgánico?"
                    HojaE.Cells(fila, 1).Font.Name = "Arial"
                    HojaE.Cells(fila, 1).Interior.Color = BackColor
                    HojaE.Cells(fila, 1).Font.ColorIndex = Font

                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 3)).Merge()

                    ' The first border and wrap call covers columns 1-7. It is repeated for
                    ' columns 1-14 once the right-hand pair has been written.
                    HojaE.Cells(fila, 4) = eco_otro
                    HojaE.Range(HojaE.Cells(fila, 4), HojaE.Cells(fila, 7)).Merge()
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 7)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 7)).WrapText = True

                    'CLIENTE U PROVEEDOR
                    HojaE.Cells(fila, 8) = "Factura"
                    HojaE.Cells(fila, 8).Font.Name = "Arial"
                    HojaE.Cells(fila, 8).interior.Color = BackColor
                    HojaE.Cells(fila, 8).Font.ColorIndex = Font

                    HojaE.Range(HojaE.Cells(fila, 8), HojaE.Cells(fila, 10)).Merge()
                    HojaE.Cells(fila, 11) = cliente_proveedor
                    HojaE.Range(HojaE.Cells(fila, 11), HojaE.Cells(fila, 14)).Merge()
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).WrapText = True

                    'FECHA RECEPCION
                    fila = fila + 1
                    HojaE.Cells(fila, 1) = "Fecha de recepción"
                    HojaE.Cells(fila, 1).Font.Name = "Arial"
                    HojaE.Cells(fila, 1).Interior.Color = BackColor
                    HojaE.Cells(fila, 1).Font.ColorIndex = Font

                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 3)).Merge()
                    HojaE.Cells(fila, 4) = dia + "-" + mes + "-" + ano
                    HojaE.Range(HojaE.Cells(fila, 4), HojaE.Cells(fila, 7)).Merge()

                    'FECHA LAVADO
                    Dim dia_lavado As String = horaInicio.ToString("dd")
                    Dim mes_lavado As String = Format(horaInicio, "MMMM")
                    Dim nDot1 As Integer = mes_lavado.IndexOf("."c)
                    If (nDot1 = (-1)) Then
                        mes_lavado = culture.TextInfo.ToTitleCase(mes_lavado)
                    Else
                        mes_lavado = culture.TextInfo.ToTitleCase(mes_lavado.Substring(0, nDot1))
                    End If
                    Dim ano_lavado As String = horaInicio.ToString("yyyy")

                    HojaE.Cells(fila, 8) = "Fecha de lavado"
                    HojaE.Cells(fila, 8).Font.Name = "Arial"
                    HojaE.Cells(fila, 8).interior.Color = BackColor
                    HojaE.Cells(fila, 8).Font.ColorIndex = Font

                    HojaE.Range(HojaE.Cells(fila, 8), HojaE.Cells(fila, 10)).Merge()
                    HojaE.Cells(fila, 11) = dia_lavado + "-" + mes_lavado + "-" + ano_lavado
                    HojaE.Range(HojaE.Cells(fila, 11), HojaE.Cells(fila, 14)).Merge()
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).WrapText = True

                    'ORIGEN FRUTA
                    fila = fila + 1
                    HojaE.Cells(fila, 1) = "Origen de la fruta"
                    HojaE.Cells(fila, 1).Font.Name = "Arial"
                    HojaE.Cells(fila, 1).Interior.Color = BackColor
                    HojaE.Cells(fila, 1).Font.ColorIndex = Font

                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 3)).Merge()
                    ' Column 24 of the record is what appears under "Origen de la fruta".
                    HojaE.Cells(fila, 4) = Causa_retraso
                    HojaE.Range(HojaE.Cells(fila, 4), HojaE.Cells(fila, 7)).Merge()

                    'FOLIO BITA COS
                    HojaE.Cells(fila, 8) = "N° de Folio de Bitácora de cosecha"
                    HojaE.Cells(fila, 8).Font.Name = "Arial"
                    HojaE.Cells(fila, 8).interior.Color = BackColor
                    HojaE.Cells(fila, 8).Font.ColorIndex = Font

                    HojaE.Range(HojaE.Cells(fila, 8), HojaE.Cells(fila, 10)).Merge()
                    ' The leading apostrophe makes Excel store the value as text, so a
                    ' numeric-looking folio keeps leading zeros and is not reformatted.
                    HojaE.Cells(fila, 11) = "'" + huerto_origen
                    HojaE.Cells(fila, 11).HorizontalAlignment = Excel.Constants.xlLeft
                    HojaE.Range(HojaE.Cells(fila, 11), HojaE.Cells(fila, 14)).Merge()
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).WrapText = True

                    'REGISTRO INSCRIPCION
                    fila = fila + 1
                    HojaE.Cells(fila, 1) = "Registro de inscripción de huerto"
                    HojaE.Cells(fila, 1).Font.Name = "Arial"
                    HojaE.Cells(fila, 1).Interior.Color = BackColor
                    HojaE.Cells(fila, 1).Font.ColorIndex = Font

                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 3)).Merge()
                    ' The same apostrophe prefix keeps the orchard registration as text.
                    HojaE.Cells(fila, 4) = "'" + huerto
                    HojaE.Range(HojaE.Cells(fila, 4), HojaE.Cells(fila, 7)).Merge()

                    'LOTE
                    HojaE.Cells(fila, 8) = "Lote"
                    HojaE.Cells(fila, 8).Font.Name = "Arial"
                    HojaE.Cells(fila, 8).interior.Color = BackColor
                    HojaE.Cells(fila, 8).Font.ColorIndex = Font
                    ' In this row the lot value starts at column 9, not 11, and is merged across
                    ' 9-14. The "Lote" label occupies column 8 only.
                    HojaE.Cells(fila, 9) = lote

                    HojaE.Range(HojaE.Cells(fila, 9), HojaE.Cells(fila, 14)).Merge()
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).WrapText = True

                    'TICKET PESADA
                    fila = fila + 1
                    HojaE.Cells(fila, 1) = "N° de ticket de pesada"
                    HojaE.Cells(fila, 1).Font.Name = "Arial"
                    HojaE.Cells(fila, 1).Interior.Color = BackColor
                    HojaE.Cells(fila, 1).Font.ColorIndex = Font

                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 3)).Merge()
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 3)).VerticalAlignment = Excel.XlVAlign.xlVAlignTop

                    ' The tare label sits in column 6 and its value in column 7. Column 5 of this
                    ' row is merged with column 4 later, when the ticket numbers are written.
                    HojaE.Cells(fila, 6) = "Tara de Bin"
                    HojaE.Cells(fila, 6).Font.Name = "Arial"
                    HojaE.Cells(fila, 6).VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    HojaE.Cells(fila, 6).Interior.Color = BackColor
                    HojaE.Cells(fila, 6).Font.ColorIndex = Font
                    HojaE.Cells(fila, 7) = pesotara
                    HojaE.Cells(fila, 7).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    ' vbLf inside the text together with WrapText puts the label on two lines
                    ' within one cell.
                    HojaE.Cells(fila, 8) = "% Materia" + vbLf + "seca"
                    HojaE.Cells(fila, 8).VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    HojaE.Cells(fila, 8).Font.Name = "Arial"
                    HojaE.Cells(fila, 8).interior.Color = BackColor
                    HojaE.Cells(fila, 8).Font.ColorIndex = Font
                    HojaE.Cells(fila, 9) = muestraMSP
                    HojaE.Range(HojaE.Cells(fila, 9), HojaE.Cells(fila, 10)).Merge()
                    HojaE.Cells(fila, 9).HorizontalAlignment = Excel.Constants.xlLeft

                    HojaE.Cells(fila, 11) = "Proveedor"
                    HojaE.Cells(fila, 11).VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    HojaE.Cells(fila, 11).Font.Name = "Arial"
                    HojaE.Cells(fila, 11).interior.Color = BackColor
                    HojaE.Cells(fila, 11).Font.ColorIndex = Font
                    ' The value range is merged before the name is written, and the smaller font
                    ' helps long provider names fit within columns 12-14.
                    HojaE.Range(HojaE.Cells(fila, 12), HojaE.Cells(fila, 14)).Merge()
                    HojaE.Cells(fila, 12).Font.Size = 10.5
                    HojaE.Cells(fila, 12) = NombreProveedor

                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).WrapText = True

                    ' This row holds the column titles for the detail table below. Paired columns
                    ' 5-6, 7-8 and 12-13 match the merges used on every bin row.
                    fila = fila + 1

                    ' The fill, font and colour are applied to the whole title row at once, rather
                    ' than cell by cell as in the header rows.
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).Font.Name = "Arial"
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).Interior.Color = BackColor
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).Font.ColorIndex = Font

                    HojaE.Cells(fila, 1) = "Peso fruta" & vbLf & "Ticket (LB)"
                    HojaE.Cells(fila, 2) = "Peso" & vbLf & "neto de fruta" & vbLf & "recibida" & vbLf & "(LB)"
                    HojaE.Cells(fila, 3) = "Peso neto" & vbLf & "rechazado" & vbLf & "(LB)"
                    HojaE.Cells(fila, 4) = "Peso neto fruta" & vbLf & "facturada (LB)"

                    HojaE.Cells(fila, 5) = "Número" & vbLf & "de Bins"
                    HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila, 6)).Merge()

                    HojaE.Cells(fila, 7) = "Caracterización de la" & vbLf & "fruta"
                    HojaE.Range(HojaE.Cells(fila, 7), HojaE.Cells(fila, 8)).Merge()

                    HojaE.Cells(fila, 9) = "Hora de" & vbLf & "Inicio de" & vbLf & "lavado "
                    HojaE.Cells(fila, 10) = "Hora de" & vbLf & "término de" & vbLf & "lavado "
                    HojaE.Cells(fila, 11) = "Tiempo de" & vbLf & "lavado" & vbLf & "(MIN)"
                    HojaE.Cells(fila, 12) = "Ritmo de fruta lavada" & vbLf & "(LB)"
                    HojaE.Range(HojaE.Cells(fila, 12), HojaE.Cells(fila, 13)).Merge()

                    HojaE.Cells(fila, 14) = "Peso de" & vbLf & "fruta" & vbLf & "lavada (LB)"

                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).WrapText = True
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                    ' inicio is the first data row. Ticket rows and bin rows both start here and
                    ' overlap: tickets fill column 1 and bins fill columns 5-14.
                    fila = fila + 1
                    ' Column 29 of the record is written into column 2 of the first data row only.
                    ' The TICKETPESADA branch shows the same column as the received weight.
                    HojaE.Cells(fila, 2) = TiempoLavado

                    ' contaFila counts tickets, so that the invoiced weight is written only on the
                    ' first ticket row.
                    Dim inicio = fila
                    Dim contaFila = 0

                    ' A separate connection is used again because drComent is still open on the
                    ' main one.
                    Using cadTicket As New SqlClient.SqlConnection
                    cadTicket.ConnectionString = conection
                    cadTicket.Open()

                    Dim comentarioTickets As New SqlClient.SqlCommand("SELECT * FROM Detalle_RecibaTicket WHERE Id_Reciba  = @folio", cadTicket)
                    comentarioTickets.Parameters.AddWithValue("@folio", folio)
                    Dim drTickets As SqlClient.SqlDataReader
                    drTickets = comentarioTickets.ExecuteReader
                    ' Each ticket adds one row, with its weight from column 3 placed in column 1.
                    While drTickets.Read
                        ' Each ticket number is prepended, so the list ends up in reverse reading
                        ' order with a trailing space. For example, tickets A then B give "A " and
                        ' then "B A ".
                        IdTicket = drTickets(2) & " " & IdTicket
                        HojaE.Cells(fila, 1) = drTickets(3)
                        ' Only the first ticket row gets the invoiced weight: record column 4
                        ' minus column 5. In the TICKETPESADA branch these same columns are the
                        ' ticket weight and the DEVOLUCION amount.
                        If contaFila = 0 Then
                            HojaE.Cells(fila, 4) = drComent(4) - drComent(5)
                        End If
                        contaFila = contaFila + 1
                        fila = fila + 1
                    End While
                    cadTicket.Close()
                    End Using
                    ' FinFila is the first row below the last ticket. fila is then rewound so the
                    ' bin rows start again at inicio.
                    Dim FinFila As Integer
                    FinFila = fila
                    fila = inicio
                    ' inicio - 2 is the "N° de ticket de pesada" row, so the collected ticket
                    ' numbers fill the empty columns 4-5 of that row.
                    HojaE.Cells(fila - 2, 4) = IdTicket
                    HojaE.Cells(fila - 2, 4).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    HojaE.Range(HojaE.Cells(fila - 2, 4), HojaE.Cells(fila - 2, 5)).Merge()
                    ' The rejected weight, record column 5, goes only into the first data row of
                    ' column 3.
                    HojaE.Cells(fila, 3) = drComent(5)

                    Using CadBinProceso As New SqlClient.SqlConnection
                    CadBinProceso.ConnectionString = conection
                    CadBinProceso.Open()

                    ' Bins whose camara is 'NA' are left out of the wash table.
                    Dim comentarioBins As New SqlClient.SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso WHERE Id_Reciba  = @folio and camara <> 'NA'", CadBinProceso)
                    comentarioBins.Parameters.AddWithValue("@folio", folio)
                    Dim drBins As SqlClient.SqlDataReader
                    drBins = comentarioBins.ExecuteReader

                    Dim diahoraI, diahoraT As Date

                    ' One row per bin, starting at inicio, next to the ticket rows.
                    While drBins.Read
                        diahoraI = drBins(20)
                        diahoraT = drBins(21)

                        HojaE.Cells(fila, 5) = drBins(2)
                        HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila, 6)).Merge()
                        HojaE.Cells(fila, 7) = drBins(15)
                        HojaE.Range(HojaE.Cells(fila, 7), HojaE.Cells(fila, 8)).Merge()

                        ' Start and end times are shown in 24-hour format without the date.
                        HojaE.Cells(fila, 9) = Format(diahoraI, "HH:mm")
                        HojaE.Cells(fila, 10) = Format(diahoraT, "HH:mm")
                        HojaE.Cells(fila, 11) = drBins(22)

                        ' The minutes from column 22 feed the "Tiempo total" line. For example,
                        ' bins of 30, 25 and 40 minutes give 95.
                        TotalLibras = TotalLibras + drBins(22)

                        ' "#.##" keeps at most two decimals and drops trailing zeros, so 12.3
                        ' stays "12.3" and 12.3456 becomes "12.35". The result is written as text.
                        HojaE.Cells(fila, 12) = Format(drBins(23), "#.##")
                        HojaE.Range(HojaE.Cells(fila, 12), HojaE.Cells(fila, 13)).Merge()
                        HojaE.Cells(fila, 14) = Format(drBins(3), "#.##")

                        HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).WrapText = True
                        HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).HorizontalAlignment = Excel.Constants.xlCenter

                        ' After the loop, fila is inicio plus the number of bins.
                        fila = fila + 1
                    End While

                    CadBinProceso.Close()
                    End Using

                    ' Column 1 is merged from the row below the last ticket down to the last bin
                    ' row and crossed with a diagonal. For example, with inicio 16, two tickets
                    ' and five bins, FinFila is 18 and fila is 21, so rows 18-20 are merged.
                    HojaE.Range(HojaE.Cells(FinFila, 1), HojaE.Cells(fila - 1, 1)).Merge()
                    HojaE.Range(HojaE.Cells(FinFila, 1), HojaE.Cells(fila - 1, 1)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous

                    ' Columns 2-4 keep their single value on row inicio. The rows below it, down
                    ' to the last bin row, are merged and crossed with a diagonal.
                    HojaE.Range(HojaE.Cells(inicio + 1, 2), HojaE.Cells(fila - 1, 2)).Merge()
                    HojaE.Range(HojaE.Cells(inicio + 1, 2), HojaE.Cells(fila - 1, 2)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous

                    HojaE.Range(HojaE.Cells(inicio + 1, 3), HojaE.Cells(fila - 1, 3)).Merge()
                    HojaE.Range(HojaE.Cells(inicio + 1, 3), HojaE.Cells(fila - 1, 3)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous

                    HojaE.Range(HojaE.Cells(inicio + 1, 4), HojaE.Cells(fila - 1, 4)).Merge()
                    HojaE.Range(HojaE.Cells(inicio + 1, 4), HojaE.Cells(fila - 1, 4)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous

                    ' Leaves one blank row before the next record's block or before the totals.
                    fila = fila + 1
                End While
                Catch
                    AppE.Cursor = Excel.XlMousePointer.xlDefault
                    AppE.Interactive = True
                    Throw
                Finally
                CADCosecha.Close()
                End Try

                ' The totals block is written only after every record has been processed. It is
                ' not reached if the Try block threw.
                HojaE.Cells(fila, 1) = "Tiempo total de fruta lavada (MIN):"
                HojaE.Cells(fila, 1).Interior.Color = BackColor
                HojaE.Cells(fila, 1).Font.ColorIndex = Font
                HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 4)).Merge()
                ' The total shown as minutes is the sum of the per-bin column 22 values gathered
                ' in TotalLibras.
                TiempoLavadoBinsTotal = TotalLibras
                HojaE.Cells(fila, 5) = TiempoLavadoBinsTotal
                HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila, 14)).Merge()

                HojaE.Cells(fila + 1, 1) = "Peso total de fruta lavada (LB):"
                HojaE.Cells(fila + 1, 1).Interior.Color = BackColor
                HojaE.Cells(fila + 1, 1).Font.ColorIndex = Font
                HojaE.Range(HojaE.Cells(fila + 1, 1), HojaE.Cells(fila + 1, 4)).Merge()
                ' Comes from column 6 of the last record read, because each loop pass overwrites
                ' PesoFrutaLavada.
                HojaE.Cells(fila + 1, 5) = PesoFrutaLavada
                HojaE.Range(HojaE.Cells(fila + 1, 5), HojaE.Cells(fila + 1, 14)).Merge()

                HojaE.Cells(fila + 2, 1) = "Ritmo e fruta lavada (LB/MIN):"
                HojaE.Cells(fila + 2, 1).Interior.Color = BackColor
                HojaE.Cells(fila + 2, 1).Font.ColorIndex = Font
                HojaE.Range(HojaE.Cells(fila + 2, 1), HojaE.Cells(fila + 2, 4)).Merge()
                ' The rate is weight divided by total minutes and is skipped when no bin minutes
                ' were summed, which leaves the cell empty. For example, 9000 over 144 gives
                ' "62.5", and values below 1 lose the leading zero, so 0.5 shows as ".5".
                If TiempoLavadoBinsTotal <> 0 Then HojaE.Cells(fila + 2, 5) = Format(PesoFrutaLavada / TiempoLavadoBinsTotal, "#.###")

                HojaE.Range(HojaE.Cells(fila + 2, 5), HojaE.Cells(fila + 2, 14)).Merge()
                ' Rows fila to fila + 2, columns 1-4, are the three total labels. They are bolded
                ' and filled together.
                HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila + 2, 4)).Font.Name = "Arial"
                HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila + 2, 4)).Font.Bold = True
                HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila + 2, 4)).Interior.Color = BackColor
                HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila + 2, 4)).Font.ColorIndex = Font

                HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila + 2, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila + 2, 14)).WrapText = True
                HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila + 2, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila + 2, 14)).IndentLevel = 1
                ' Skips three rows so the observation line stands apart from the totals.
                fila = fila + 4

                HojaE.Cells(fila, 1).Font.Name = "Arial"
                ' Column 19 of the last record is printed as the waste amount in pounds, followed
                ' by the free-text observations.
                HojaE.Cells(fila, 1) = "Observaciones:   Desecho: " & estimado_arribo & "Lbs, " & Observaciones & ""
                HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                ' These bottom borders draw blank ruled lines below the observation text for
                ' handwritten notes.
                HojaE.Range(HojaE.Cells(fila + 2, 1), HojaE.Cells(fila + 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous

                ' The signature area starts five rows below the observations: a caption row, then
                ' a ruled line two rows lower, then the role names.
                fila = fila + 5
                HojaE.Cells(fila, 3) = "Realizó"
                HojaE.Cells(fila, 3).Font.Name = "Arial"
                HojaE.Cells(fila, 3).Font.Bold = True
                HojaE.Range(HojaE.Cells(fila, 3), HojaE.Cells(fila, 5)).Merge()
                HojaE.Cells(fila, 10) = "Revisó"
                HojaE.Cells(fila, 10).Font.Name = "Arial"
                HojaE.Cells(fila, 10).Font.Bold = True
                HojaE.Range(HojaE.Cells(fila, 10), HojaE.Cells(fila, 12)).Merge()
                HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).HorizontalAlignment = Excel.Constants.xlCenter

                ' The bottom border on the merged cells forms the signature line above each role
                ' name.
                fila = fila + 2
                HojaE.Range(HojaE.Cells(fila, 3), HojaE.Cells(fila, 5)).Merge()
                HojaE.Range(HojaE.Cells(fila, 3), HojaE.Cells(fila, 5)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                HojaE.Range(HojaE.Cells(fila, 10), HojaE.Cells(fila, 12)).Merge()
                HojaE.Range(HojaE.Cells(fila, 10), HojaE.Cells(fila, 12)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous

                fila = fila + 1
                HojaE.Cells(fila, 3) = "Auxiliar de lavado de fruta"
                HojaE.Range(HojaE.Cells(fila, 3), HojaE.Cells(fila, 5)).Merge()
                HojaE.Cells(fila, 10) = "Supervisor de lavado y maduración."
                HojaE.Range(HojaE.Cells(fila, 10), HojaE.Cells(fila, 12)).Merge()

                HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).Font.Name = "Arial"
                HojaE.Range(HojaE.Cells(fila, 1), HojaE.Cells(fila, 14)).HorizontalAlignment = Excel.Constants.xlCenter

                fila = fila + 4

                ' Zoom must be False for the FitToPages settings to apply. The sheet is then one
                ' page wide, with as many pages tall as needed.
                HojaE.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape
                HojaE.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
                HojaE.PageSetup.LeftMargin = AppE.CentimetersToPoints(1.5)
                HojaE.PageSetup.RightMargin = AppE.CentimetersToPoints(1.3)
                HojaE.PageSetup.BottomMargin = AppE.CentimetersToPoints(1.5)
                HojaE.PageSetup.Zoom = False
                HojaE.PageSetup.FitToPagesTall = False
                HojaE.PageSetup.FitToPagesWide = 1

                ' Input is restored before the keystrokes, because the print dialog they open
                ' needs user interaction.
                AppE.Cursor = Excel.XlMousePointer.xlDefault
                AppE.Interactive = True

                ' Ctrl+P is sent to Excel, which opens its print dialog. NUMLOCK is then sent as a
                ' separate keystroke.
                AppE.SendKeys("^p")
                AppE.SendKeys("{NUMLOCK}")

            ElseIf Reporte = "TICKETPESADA" Then

                ' The ticket report keeps its own locals and reuses the ones declared above the
                ' branch, such as fila, proveedor and NombreProveedor.
                Dim tipo_reporte As String
                Dim factor As Decimal
                tipo_reporte = ""
                factor = 0
                Dim Chofer As String = ""
                Dim noEconomico As String = ""
                Dim PesoFruta1 As Decimal = 0
                Dim PesoTotalNetoFruta As Decimal = 0
                Dim pesoneto As Decimal = 0
                Dim PesoBin As Decimal = 0
                Dim pesobrutoBin As Decimal = 0
                Dim TotalPesofrutalavada As Decimal = 0
                Dim FechaLoteProveedor As Date

                ' Producto is cleared here too, just as in the washing-log branch.
                Producto = ""

                ' Excel is started and locked in the same sequence as in the washing-log branch.
                Dim AppE As New Microsoft.Office.Interop.Excel.Application
                AppE.Visible = True
                AppE.WindowState = Excel.XlWindowState.xlMinimized

                AppE.WindowState = Excel.XlWindowState.xlMaximized
                AppE.Cursor = Excel.XlMousePointer.xlWait
                AppE.Interactive = False

                Dim LibE As Microsoft.Office.Interop.Excel.Workbook
                LibE = AppE.Workbooks.Add

                Dim HojaE As Microsoft.Office.Interop.Excel.Worksheet

                HojaE = LibE.Worksheets.Add()

                For Each xlwind As Microsoft.Office.Interop.Excel.Window In AppE.Windows
                    xlwind.Activate()
                Next
                ' The new sheet is renamed, so a second sheet with this name in the same workbook
                ' would fail. Each click creates its own workbook.
                HojaE.Name = "NÚMERO ENTREGA"

                ' Rows 2-7 form the page heading: a logo area in B2:C7, a title band in D2:M3, the
                ' report name in D4:I7 and the address block in J4:M7.
                HojaE.Range("B2:C7").Merge()
                HojaE.Range("D2:M3").Merge()
                HojaE.Range("D2:M3").Interior.Color() = RGB(0, 102, 0)
                HojaE.Range("D2:M3").Font.ColorIndex() = 2
                HojaE.Range("D4:I7").Merge()
                HojaE.Range("K4:M5").Merge()
                HojaE.Range("J4:M7").Merge()
                ' A double border is drawn around the whole heading block, columns 2-13.
                HojaE.Range(HojaE.Cells(2, 2), HojaE.Cells(7, 13)).Borders.LineStyle = Excel.XlLineStyle.xlDouble
                HojaE.Range(HojaE.Cells(2, 2), HojaE.Cells(7, 13)).WrapText = True

                HojaE.Range("D2:M7").Font.Name = "Arial Narrow"

                ' The heading texts are fixed literals and do not depend on the record.
                HojaE.Range("D2:M3").Value = "FRUTAS EJEMPLO S.A. DE C.V."
                HojaE.Range("D2:M3").Font.Bold = True
                HojaE.Range("D2:M3").Font.Italic = True
                HojaE.Range("D2:M3").Font.Size = 20
                HojaE.Range("D2:M3").Cells.HorizontalAlignment = Excel.Constants.xlCenter
                HojaE.Range("D2:M3").Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                HojaE.Range("D4:I7").Value = "Reporte de Fruta Recibida"
                HojaE.Range("D4:I7").Font.Size = 22
                HojaE.Range("D4:I7").Cells.HorizontalAlignment = Excel.Constants.xlCenter
                HojaE.Range("D4:I7").Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                HojaE.Range("J4:M7").Font.Name = "Arial Narrow"
                HojaE.Range("J4:M7").Value = "Calle Ejemplo No. 1 Col. Centro" & vbLf & "C.P. 00000 Ciudad Ejemplo, Mex."
                HojaE.Range("J4:M7").Font.Size = 12
                HojaE.Range("J4:M7").Cells.HorizontalAlignment = Excel.Constants.xlCenter
                HojaE.Range("J4:M7").Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                ' The logo is loaded from a fixed absolute path and placed at fixed point
                ' coordinates. AddPicture fails if the file is missing.
                HojaE.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 65, 30, 112, 73.08)

                ' This connection is closed after the record loop, outside any Try block.
                Dim CADCosecha As New SqlClient.SqlConnection
                CADCosecha.ConnectionString = conection
                CADCosecha.Open()

                Dim comentarioCom As New SqlClient.SqlCommand("SELECT * FROM Reciba WHERE Id_Reciba = @folio", CADCosecha)
                comentarioCom.Parameters.AddWithValue("@folio", folio)
                Dim drComent As SqlClient.SqlDataReader
                drComent = comentarioCom.ExecuteReader

                ' Each Reciba row produces one full block. After the loop, the DEVOLUCION section
                ' uses whatever values the last row left behind.
                While drComent.Read
                    ' In kilograms, each pound value is multiplied by 0.45359237 and rounded to a
                    ' whole number, with halves rounded away from zero. For example, 1000 lb gives
                    ' 453.59237, which becomes 454.
                    If rbKgs.Checked = True Then
                        pesobrutoBin = CInt(Math.Round(drComent(5) * 0.45359237, MidpointRounding.AwayFromZero))
                        PesoBin = CInt(Math.Round(drComent(6) * 0.45359237, MidpointRounding.AwayFromZero))
                        PesoFruta1 = CInt(Math.Round(drComent(4) * 0.45359237, MidpointRounding.AwayFromZero))
                        pesoneto = CInt(Math.Round(drComent(20) * 0.45359237, MidpointRounding.AwayFromZero))
                        tipo_reporte = "KGS"
                        PesoTotalNetoFruta = CInt(Math.Round(drComent(29) * 0.45359237, MidpointRounding.AwayFromZero))
                        TotalPesofrutalavada = CInt(Math.Round(drComent(28) * 0.45359237, MidpointRounding.AwayFromZero))
                        ' The bin capacity shown in the sheet is one of two fixed constants,
                        ' picked by the chosen unit. It is not read from the record.
                        factor = 449.999963788837D
                    Else
                        ' In pounds, the record values are used unchanged and may keep decimals.
                        pesobrutoBin = drComent(5)
                        PesoBin = drComent(6)
                        PesoFruta1 = drComent(4)
                        pesoneto = drComent(20)
                        tipo_reporte = "LBS"
                        PesoTotalNetoFruta = drComent(29)
                        TotalPesofrutalavada = drComent(28)
                        factor = 992.0801D
                    End If

                    ' These fields are the same in both units and are overwritten by each record.
                    Fecha = drComent(3)
                    lote = drComent(2)
                    proveedor = drComent(1)
                    huerto_origen = drComent(25)
                    pesotara = drComent(27)
                    muestraMSP = drComent(23)
                    FechaLoteProveedor = drComent(31)
                    Causa_retraso = drComent(24)
                    huerto = drComent(26)

                    'Proveedor
                    Dim proveedores As New SqlClient.SqlConnection
                    proveedores.ConnectionString = conection
                    proveedores.Open()

                    Dim comentarioProveedor As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Proveedores WHERE Id_Proveedor  = @proveedor", proveedores)
                    comentarioProveedor.Parameters.AddWithValue("@proveedor", proveedor)
                    Dim drProveedor As SqlClient.SqlDataReader
                    drProveedor = comentarioProveedor.ExecuteReader
                    While drProveedor.Read
                        NombreProveedor = drProveedor(1).ToString
                    End While
                    proveedores.Close()

                    'Chofer
                    Dim cadChofer As New SqlClient.SqlConnection
                    cadChofer.ConnectionString = conection
                    cadChofer.Open()

                    ' DISTINCT is applied to each driver and vehicle-number pair, so one driver
                    ' with two vehicles appears twice.
                    Dim comentarioChofer As New SqlClient.SqlCommand("SELECT distinct Responsable,No_Economico FROM Detalle_RecibaTicket WHERE Id_Reciba  = @folio", cadChofer)
                    comentarioChofer.Parameters.AddWithValue("@folio", folio)
                    Dim drChofer As SqlClient.SqlDataReader
                    drChofer = comentarioChofer.ExecuteReader

                    ' Each driver name is prepended with a period separator. For example, X then Y
                    ' give "X." and then "Y.X.". noEconomico keeps only the last row's value.
                    While drChofer.Read
                        Chofer = drChofer(0).ToString & "." & Chofer
                        noEconomico = drChofer(1).ToString
                    End While

                    cadChofer.Close()

                    ' The block uses a grid shifted one column right of the washing log: label in
                    ' 2-4 with gray fill (index 15), value in 5-8, label in 9-10, value in 11-13.
                    ' Column 1 is removed at the end.
                    HojaE.Cells(fila, 2) = "Proveedor:"
                    HojaE.Cells(fila, 2).Interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 4)).Merge()
                    HojaE.Cells(fila, 5) = NombreProveedor
                    HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila, 8)).Merge()

                    HojaE.Cells(fila, 9) = "No:"
                    HojaE.Cells(fila, 9).interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 9), HojaE.Cells(fila, 10)).Merge()
                    ' Column 0 of the record is what appears next to "No:".
                    HojaE.Cells(fila, 11) = drComent(0)
                    HojaE.Range(HojaE.Cells(fila, 11), HojaE.Cells(fila, 13)).Merge()

                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).WrapText = True
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).HorizontalAlignment = Excel.Constants.xlLeft

                    fila = fila + 1
                    HojaE.Cells(fila, 2) = "Nombre del chofer:"
                    HojaE.Cells(fila, 2).Interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 4)).Merge()
                    HojaE.Cells(fila, 5) = Chofer
                    HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila, 8)).Merge()

                    HojaE.Cells(fila, 9) = "Fecha:"
                    HojaE.Cells(fila, 9).interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 9), HojaE.Cells(fila, 10)).Merge()
                    HojaE.Range(HojaE.Cells(fila, 11), HojaE.Cells(fila, 13)).Merge()
                    ' Fecha is written as a Date, so the dd-mmmm-yyyy number format decides how it
                    ' looks.
                    HojaE.Range(HojaE.Cells(fila, 11), HojaE.Cells(fila, 11)).NumberFormat = "dd-mmmm-yyyy"
                    HojaE.Cells(fila, 11) = Fecha

                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).WrapText = True
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).HorizontalAlignment = Excel.Constants.xlLeft

                    fila = fila + 1
                    HojaE.Cells(fila, 2) = "Condiciones Vehiculo:"
                    HojaE.Cells(fila, 2).Interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 4)).Merge()
                    HojaE.Cells(fila, 5) = "Limpio"
                    HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila, 8)).Merge()

                    HojaE.Cells(fila, 9) = "Lote Proveedor:"
                    HojaE.Cells(fila, 9).interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 9), HojaE.Cells(fila, 10)).Merge()

                    HojaE.Cells(fila, 11).NumberFormat = "dd-mmmm-yyyy"
                    ' The lot date is written as a year/month/day string rather than as a Date
                    ' value.
                    HojaE.Cells(fila, 11) = Format(FechaLoteProveedor, "yyyy/MM/dd")
                    HojaE.Range(HojaE.Cells(fila, 11), HojaE.Cells(fila, 13)).Merge()

                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).WrapText = True
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).HorizontalAlignment = Excel.Constants.xlLeft

                    fila = fila + 1
                    HojaE.Cells(fila, 2) = "Documento Origen:"
                    HojaE.Cells(fila, 2).Interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 4)).Merge()
                    HojaE.Cells(fila, 5) = huerto_origen
                    HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila, 8)).Merge()

                    HojaE.Cells(fila, 9) = "% Materia Seca:"
                    HojaE.Cells(fila, 9).interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 9), HojaE.Cells(fila, 10)).Merge()
                    HojaE.Cells(fila, 11) = muestraMSP
                    HojaE.Range(HojaE.Cells(fila, 11), HojaE.Cells(fila, 13)).Merge()

                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).WrapText = True
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).HorizontalAlignment = Excel.Constants.xlLeft


                    fila = fila + 1
                    HojaE.Cells(fila, 2) = "Nombre de quien elaboró:"
                    HojaE.Cells(fila, 2).Interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 4)).Merge()
                    ' The preparer's name is fixed text, not taken from the record.
                    HojaE.Cells(fila, 5) = "Ing. Juan Pérez"
                    HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila, 8)).Merge()

                    HojaE.Cells(fila, 9) = "Pesada del proveedor:"
                    HojaE.Cells(fila, 9).interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 9), HojaE.Cells(fila, 10)).Merge()
                    ' The four-decimal format also applies to kilogram values, which are whole
                    ' numbers after rounding, so they show as .0000.
                    HojaE.Cells(fila, 11).NumberFormat = "#,##0.0000"
                    HojaE.Cells(fila, 11) = PesoFruta1
                    HojaE.Range(HojaE.Cells(fila, 11), HojaE.Cells(fila, 13)).Merge()

                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).WrapText = True
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).HorizontalAlignment = Excel.Constants.xlLeft


                    fila = fila + 1
                    HojaE.Cells(fila, 2) = "Origen de la fruta:"
                    HojaE.Cells(fila, 2).Interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 4)).Merge()
                    ' Column 24 of the record again appears under "Origen de la fruta", as in the
                    ' washing log.
                    HojaE.Cells(fila, 5) = Causa_retraso
                    HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila, 8)).Merge()

                    Dim CADCosechaBin As New SqlClient.SqlConnection
                    CADCosechaBin.ConnectionString = conection
                    CADCosechaBin.Open()

                    ' Counts the bin rows for this folio on yet another connection, because
                    ' drComent is still open.
                    Dim comentarioComBin As New SqlClient.SqlCommand("SELECT count(*) FROM Detalle_RecibaBinsProceso WHERE Id_Reciba  = @folio", CADCosechaBin)
                    comentarioComBin.Parameters.AddWithValue("@folio", folio)
                    Dim num_bins_devueltas As Integer = comentarioComBin.ExecuteScalar()
                    HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila, 8)).Merge()

                    HojaE.Cells(fila, 9) = "Daño de la devolucion:"
                    HojaE.Cells(fila, 9).interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 9), HojaE.Cells(fila, 10)).Merge()
                    HojaE.Range(HojaE.Cells(fila, 11), HojaE.Cells(fila, 13)).Merge()
                    ' The damage cell is left empty and crossed with a diagonal.
                    HojaE.Range(HojaE.Cells(fila, 11), HojaE.Cells(fila, 13)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                    CADCosechaBin.Close()

                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).WrapText = True
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).HorizontalAlignment = Excel.Constants.xlLeft
                    fila = fila + 1

                    HojaE.Cells(fila, 2) = "Número de Huerto:"
                    HojaE.Cells(fila, 2).Interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 4)).Merge()
                    HojaE.Cells(fila, 5) = huerto
                    HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila, 8)).Merge()
                    HojaE.Cells(fila, 9).NumberFormat = "#,##0.0000"
                    ' The label carries the unit text chosen above, "KGS" or "LBS".
                    HojaE.Cells(fila, 9) = "Capacidad de bin (" & tipo_reporte & "):"
                    HojaE.Cells(fila, 9).interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 9), HojaE.Cells(fila, 10)).Merge()
                    HojaE.Cells(fila, 11) = factor
                    HojaE.Cells(fila, 11).NumberFormat = "#,##0.0000"
                    HojaE.Range(HojaE.Cells(fila, 11), HojaE.Cells(fila, 13)).Merge()

                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).WrapText = True
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).HorizontalAlignment = Excel.Constants.xlLeft

                    fila = fila + 1
                    'Placas del vehiculo
                    HojaE.Cells(fila, 2) = "Placas del vehiculo:"
                    HojaE.Cells(fila, 2).Interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 4)).Merge()
                    ' The vehicle number from the driver query is what appears under "Placas del
                    ' vehiculo".
                    HojaE.Cells(fila, 5) = noEconomico
                    HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila, 8)).Merge()
                    HojaE.Cells(fila, 9) = "Tara de bin:"
                    HojaE.Cells(fila, 9).interior.ColorIndex = 15
                    HojaE.Range(HojaE.Cells(fila, 9), HojaE.Cells(fila, 10)).Merge()
                    HojaE.Cells(fila, 11).NumberFormat = "#,##0.0000"
                    HojaE.Cells(fila, 11) = pesotara
                    HojaE.Range(HojaE.Cells(fila, 11), HojaE.Cells(fila, 13)).Merge()

                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).WrapText = True
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 13)).HorizontalAlignment = Excel.Constants.xlLeft

                    ' One blank row separates the header grid from the bins table.
                    fila = fila + 2
                    'lotes Bins
                    HojaE.Cells(fila, 2) = "Bins"
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 11)).Merge()
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 11)).Font.Color = 15
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 11)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    fila = fila + 1
                    HojaE.Cells(fila, 2) = "Lote"
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 3)).Merge()
                    HojaE.Cells(fila, 4) = "Peso de Ticket"
                    HojaE.Range(HojaE.Cells(fila, 4), HojaE.Cells(fila, 5)).Merge()
                    HojaE.Cells(fila, 6) = "Peso Recibido(" & tipo_reporte & ")"
                    HojaE.Range(HojaE.Cells(fila, 6), HojaE.Cells(fila, 7)).Merge()
                    HojaE.Cells(fila, 8) = "Diferencia (" & tipo_reporte & ")"
                    HojaE.Range(HojaE.Cells(fila, 8), HojaE.Cells(fila, 9)).Merge()
                    HojaE.Cells(fila, 10) = "Tamaño de Aguacate"
                    HojaE.Range(HojaE.Cells(fila, 10), HojaE.Cells(fila, 11)).Merge()
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 11)).Font.Color = 15
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 11)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    fila = fila + 1
                    'Lote1
                    HojaE.Cells(fila, 2) = lote
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 3)).Merge()
                    HojaE.Cells(fila, 4).NumberFormat = "#,##0.0000"
                    HojaE.Cells(fila, 4) = PesoFruta1
                    HojaE.Range(HojaE.Cells(fila, 4), HojaE.Cells(fila, 5)).Merge()
                    HojaE.Cells(fila, 6).NumberFormat = "#,##0.0000"
                    HojaE.Cells(fila, 6) = PesoTotalNetoFruta
                    HojaE.Range(HojaE.Cells(fila, 6), HojaE.Cells(fila, 7)).Merge()
                    HojaE.Cells(fila, 8).NumberFormat = "#,##0.0000"
                    HojaE.Cells(fila, 8) = TotalPesofrutalavada
                    HojaE.Range(HojaE.Cells(fila, 8), HojaE.Cells(fila, 9)).Merge()
                    HojaE.Range(HojaE.Cells(fila, 10), HojaE.Cells(fila, 11)).Merge()
                    ' The avocado-size cell is left empty and crossed with a diagonal.
                    HojaE.Range(HojaE.Cells(fila, 10), HojaE.Cells(fila, 11)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 11)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 11)).WrapText = True
                    HojaE.Range(HojaE.Cells(fila, 2), HojaE.Cells(fila, 11)).HorizontalAlignment = Excel.Constants.xlCenter
                    ' After the data row, fila moves three rows down in total, so each record's
                    ' block ends with two blank rows.
                    fila = fila + 1
                    fila = fila + 2

                End While

                'Devoluciones
                CADCosecha.Close()
                ' The DEVOLUCION block sits in columns 5-9 of the three rows starting at fila. If
                ' no record was read, it shows zeros and whatever Fecha already held.
                HojaE.Cells(fila, 5) = "DEVOLUCION"
                HojaE.Cells(fila, 5).Interior.ColorIndex = 15
                HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila, 6)).Merge()
                HojaE.Cells(fila, 7) = pesobrutoBin
                HojaE.Cells(fila, 7).NumberFormat = "#,##0.0000"
                HojaE.Range(HojaE.Cells(fila, 7), HojaE.Cells(fila, 9)).Merge()
                HojaE.Cells(fila + 1, 5) = "FECHA DEVOLUCION"
                HojaE.Cells(fila + 1, 5).Interior.ColorIndex = 15
                HojaE.Range(HojaE.Cells(fila + 1, 5), HojaE.Cells(fila + 1, 6)).Merge()
                HojaE.Cells(fila + 1, 7) = Fecha
                HojaE.Range(HojaE.Cells(fila + 1, 7), HojaE.Cells(fila + 1, 9)).Merge()
                HojaE.Cells(fila + 2, 5) = "TOTAL A PAGAR (" & tipo_reporte & ")"
                HojaE.Cells(fila + 2, 5).Interior.ColorIndex = 15
                HojaE.Range(HojaE.Cells(fila + 2, 5), HojaE.Cells(fila + 2, 6)).Merge()
                HojaE.Cells(fila + 2, 7).NumberFormat = "#,##0.0000"
                ' Each weight is rounded separately before subtracting in kilograms. For example,
                ' 1000 lb minus 100 lb gives 900 in LBS, while in KGS it gives 454 minus 45 = 409,
                ' not the 408 that converting 900 directly would give.
                HojaE.Cells(fila + 2, 7) = PesoFruta1 - pesobrutoBin
                HojaE.Range(HojaE.Cells(fila + 2, 7), HojaE.Cells(fila + 2, 9)).Merge()

                HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila + 2, 9)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila + 2, 9)).WrapText = True
                HojaE.Range(HojaE.Cells(fila, 5), HojaE.Cells(fila + 2, 9)).HorizontalAlignment = Excel.Constants.xlCenter

                ' Deleting column A shifts every block one column left, so the heading and grids
                ' built from column 2 start at column A when printed.
                HojaE.Columns(1).Delete()

                HojaE.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape
                HojaE.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
                HojaE.PageSetup.LeftMargin = AppE.CentimetersToPoints(1.6)
                HojaE.PageSetup.RightMargin = AppE.CentimetersToPoints(1.4)
                HojaE.PageSetup.BottomMargin = AppE.CentimetersToPoints(1.5)
                HojaE.PageSetup.Zoom = False
                HojaE.PageSetup.FitToPagesTall = False
                HojaE.PageSetup.FitToPagesWide = 1
                ' Centering horizontally and fitting to one page width keep the narrower ticket
                ' sheet in the middle of the landscape page.
                HojaE.PageSetup.CenterHorizontally = True

                AppE.Cursor = Excel.XlMousePointer.xlDefault
                AppE.Interactive = True

                ' As in the other branch, input is restored first and then Ctrl+P and NUMLOCK are
                ' sent to Excel.
                AppE.SendKeys("^p")
                AppE.SendKeys("{NUMLOCK}")
            End If

        Else
            ' Shown when no lot has been selected; nothing else happens in that case.
            MessageBox.Show("Selecciona primero un lote.", "Falta información.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Clears the shared report selection and the lot text, so a later opening of the form starts
    ''' without a report type or lot.
    ''' </summary>
    Private Sub FrmReporteRecepcionYlavadoFruta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Reporte = ""
        referencia = ""
        TxtLote.Text = ""
    End Sub

    ''' <summary>
    ''' Escape closes the form in the same way as the Cancel button, which also runs the FormClosing
    ''' reset.
    ''' </summary>
    Private Sub FrmReporteRecepcionYlavadoFruta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Only the ticket report shows the unit options, and it defaults to kilograms. For other
    ''' reports the options keep their designer settings and rbKgs is not checked here.
    ''' </summary>
    Private Sub FrmReporteRecepcionYlavadoFruta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Reporte = "TICKETPESADA" Then
            rbKgs.Visible = True
            rbKgs.Checked = True
            rbLbs.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Closing through this button also triggers the FormClosing reset of Reporte, referencia and
    ''' the lot text.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub
End Class
