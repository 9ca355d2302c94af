' Builds a printable Excel sheet, through Office interop, that reports the ripe fruit used in one
' run. The accept handler first checks that a lot was chosen and that the shared Reporte value
' selects this report. It then reads the run date, each lot of the run with its discard and return
' figures, and each bin of that lot. For every lot it writes a block of tables and adds to a set
' of run totals. Control passes through nested reader loops, each on its own SqlConnection built
' from conection, and the shared folio, Fecha and lote values are read and written along the way.
' The closing handler clears Reporte, referencia and the lot text.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop.Excel
Imports System.Globalization
Imports System.Threading

''' <summary>
''' Form behind the ripe-fruit report; it declares no fields of its own, and all data comes from its
''' controls and from shared values read in the accept handler.
''' </summary>
Public Class FrmReporteDestupado
    Private Sub BtnConsMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnConsMaterial.Click
        ' Opens the run-lot lookup as a modal dialog, so this handler waits until it closes; the
        ' accept handler later depends on TxtLote and folio, neither of which is assigned in this
        ' class.
        FrmConsultaCorridasLote.ShowDialog()
    End Sub
    ''' <summary>
    ''' Acts only when TxtLote holds text; with text but a Reporte other than "FRUTAMADURAUTILIZADA"
    ''' nothing happens at all, and with empty text the user gets a warning instead.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        If TxtLote.Text <> "" Then
            ' Row cursor for the sheet; the first lot block lands at row 11 because each block
            ' starts two rows past the cursor, and row 9 itself is reused at the end for the
            ' avocado-type selector.
            Dim fila As Integer = 9
            Dim columna As Integer = 1
            ' TotalInicio, TotalFinal and TotalPerdida sum the green weight, ripe weight and
            ' weight loss of the bins of the current lot only, and are zeroed at the start of each
            ' lot row.
            Dim TotalInicio As Decimal = 0
            Dim TotalFinal As Decimal = 0
            Dim TotalPerdida As Decimal = 0
            Dim DesechoSD As Decimal = 0
            Dim PorcTotalPerdida As Decimal = 0
            Dim Linea As String = ""
            Dim DesechoPD As Decimal = 0
            Dim DesechoTD As Decimal = 0
            Dim DevolucionFV As Decimal = 0
            Dim DevolucionDPR As Decimal = 0
            Dim DevolucionDPL As Decimal = 0
            ' ProduccionTotal, FMuTotal, EnviadaTotal and DeshidratacionTotal are never reset
            ' inside the lot loop, so after it they hold the sums over every lot of the run.
            Dim ProduccionTotal As Decimal = 0
            Dim FVU_calculo As Decimal = 0
            Dim Lote_ As Integer = 0
            Dim FMU_calculo As Decimal = 0
            Dim DesechoCalidad As Decimal = 0
            Dim PorcDescuentoTD As Decimal = 0
            Dim UtilizadaTotal As Decimal = 0
            Dim FMuTotal As Decimal = 0
            Dim EnviadaTotal As Decimal = 0
            Dim SDTotal As Decimal = 0
            Dim DeshidratacionTotal As Decimal = 0
            Dim ContadorBins As Integer = 0
            ' Keeps the value from the last lot row read; with no lot rows it stays empty and the
            ' selector at row 9 falls into the Else branch.
            Dim tipo_guacate As String = ""

            If Reporte = "FRUTAMADURAUTILIZADA" Then
                ' CtoGris fills labels and table headers, CtoGris2 fills the two type boxes at row
                ' 9.
                Dim CtoGris As Color = Color.FromArgb(0, 191, 191, 191)
                Dim CtoGris2 As Color = Color.FromArgb(0, 217, 217, 217)
                Dim Equipo As Integer = 2

                ' Clears the shared Producto value each time this report is built.
                Producto = ""

                'Variables Excel --------------------------------------------------------
                Dim Libro_ As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
                Dim w_libro As Workbook

                Dim Hoja2 As Worksheet

                Dim _FechaStr As String
                Dim _Mes As String
                Dim Año As String

                'Variables Excel --------------------------------------------------------
                Libro_.Visible = True
                ' Minimizing and then maximizing leaves the Excel window maximized in front of the
                ' user.
                Libro_.WindowState = XlWindowState.xlMinimized
                Libro_.WindowState = XlWindowState.xlMaximized
                ' Wait cursor and Interactive = False keep the user out of Excel while cells are
                ' written; both are undone only after the page setup at the end.
                Libro_.Cursor = XlMousePointer.xlWait
                Libro_.Interactive = False
                ' A fresh workbook is created for each report, so repeated clicks open separate
                ' workbooks.
                w_libro = Libro_.Workbooks.Add

                For Each wind As Window In Libro_.Windows
                    wind.Activate()
                Next

                ' Worksheets.Add inserts a new sheet in front of the active one and makes it
                ' active; every cell written below goes to this sheet.
                Hoja2 = w_libro.Worksheets.Add
                ' Draws the form header on the new sheet with the titles, form code, dates and
                ' layout numbers passed as they stand; this handler's own rows start from row 9
                ' downward.
                Encabezado_SGCI_V2(Hoja2, "FRUTA MADURA", 3, "FRUTA MADURA UTILIZADA", "VFF-PRO-REG-002", "19/11/2019", "29/12/2025", "05", 1, 1, 125, 29)

                ' Reads the run record for folio to get its date into the shared Fecha; with
                ' several rows the last one wins, and with none Fecha keeps whatever value it held
                ' before.
                Dim _ConexionCAI As New SqlConnection
                _ConexionCAI.ConnectionString = conection
                _ConexionCAI.Open()
                Dim _ComandosCAI2 As New SqlCommand("SELECT * FROM Corrida_Lote WHERE Folio_Corrida = @folio", _ConexionCAI)
                _ComandosCAI2.Parameters.AddWithValue("@folio", folio)
                Dim _DataReaderCAI2 As SqlDataReader = _ComandosCAI2.ExecuteReader
                While _DataReaderCAI2.Read
                    Fecha = CDate(_DataReaderCAI2.Item(2))
                End While
                _ConexionCAI.Close()

                ' Lot query: one row per lot of the run, each joined to its reception record;
                ' every column below is taken by position from SELECT *, so the index numbers
                ' depend on the column order of both tables as joined.
                Dim _ConexionCAI2 As New SqlConnection
                _ConexionCAI2.ConnectionString = conection
                _ConexionCAI2.Open()
                Dim _ComandosCAI21 As New SqlCommand("SELECT * FROM Detalle_CorridaLote  dcl inner join reciba R on R.Id_Reciba = DCL.Id_Lote  where dcl.Folio_Corrida   = @folio", _ConexionCAI2)
                _ComandosCAI21.Parameters.AddWithValue("@folio", folio)
                Dim _DataReaderCAI21 As SqlDataReader = _ComandosCAI21.ExecuteReader
                ' Each row read here produces one complete lot block on the sheet, with one bin
                ' table and three summary rows.
                While _DataReaderCAI21.Read
                    TotalInicio = 0
                    TotalFinal = 0
                    TotalPerdida = 0
                    PorcDescuentoTD = 0
                    DesechoSD = 0
                    DesechoPD = 0
                    DevolucionFV = 0
                    DesechoCalidad = 0
                    FMU_calculo = 0
                    FVU_calculo = 0
                    DevolucionDPL = 0
                    DevolucionDPR = 0
                    ' lote is the shared display text for the Lote cell, while Lote_ is the
                    ' numeric lot id used to filter the bin query.
                    lote = _DataReaderCAI21.Item(3).ToString
                    Lote_ = CInt(_DataReaderCAI21.Item(2))
                    ' A NULL in any of these columns makes CDec or CStr throw, which stops the
                    ' report partway through.
                    DesechoSD = CDec(_DataReaderCAI21.Item(9))
                    DesechoPD = CDec(_DataReaderCAI21.Item(10))
                    DesechoTD = CDec(_DataReaderCAI21.Item(17))
                    DevolucionFV = CDec(_DataReaderCAI21.Item(11))
                    DesechoCalidad = CDec(_DataReaderCAI21.Item(12))
                    DevolucionDPL = CDec(_DataReaderCAI21.Item(16))
                    DevolucionDPR = CDec(_DataReaderCAI21.Item(15))
                    tipo_guacate = CStr(_DataReaderCAI21.Item(40))

                    '--Fecha-Actual---------------------------------------------------------------------------------------
                    Dim myCultureInfo As CultureInfo = Thread.CurrentThread.CurrentUICulture
                    Dim myDTFInfo As DateTimeFormatInfo = myCultureInfo.DateTimeFormat

                    ' Date is shown as two-digit day, full month name and four-digit year, joined
                    ' by hyphens.
                    _FechaStr = Fecha.ToString("dd")

                    ' If the month text holds a period, only the part before it is kept before
                    ' title-casing; "marzo" with no period simply becomes "Marzo".
                    _Mes = Format(Fecha, "MMMM")
                    Dim index As Integer = _Mes.IndexOf("."c)
                    If index = -1 Then
                        _Mes = myCultureInfo.TextInfo.ToTitleCase(_Mes)
                    Else
                        _Mes = myCultureInfo.TextInfo.ToTitleCase(_Mes.Substring(0, index))
                    End If

                    Año = Fecha.ToString("yyyy")
                    '---FIN---Fecha-Actual---------------------------------------------------------------------------------

                    fila = fila + 2
                    ' Two-row label block: "Fecha" and "Lote" in column 1, with their values
                    ' merged across columns 2 to 4.
                    Hoja2.Cells(fila, 1) = "Fecha:"
                    Hoja2.Cells(fila, 1).Interior.Color = CtoGris
                    Hoja2.Cells(fila, 1).HorizontalAlignment = XlHAlign.xlHAlignCenter

                    Hoja2.Cells(fila + 1, 1) = "Lote:"
                    Hoja2.Cells(fila + 1, 1).HorizontalAlignment = XlHAlign.xlHAlignCenter
                    Hoja2.Cells(fila + 1, 1).Interior.Color = CtoGris

                    Hoja2.Cells(fila, 2) = _FechaStr + "-" + _Mes + "-" + Año
                    Hoja2.Cells(fila, 2).HorizontalAlignment = XlHAlign.xlHAlignLeft
                    Hoja2.Cells(fila + 1, 2) = lote
                    Hoja2.Range(Hoja2.Cells(fila, 2), Hoja2.Cells(fila, 4)).Merge()
                    Hoja2.Range(Hoja2.Cells(fila + 1, 2), Hoja2.Cells(fila + 1, 4)).Merge()
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 4)).Borders.LineStyle = XlLineStyle.xlContinuous
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 3)).WrapText = True
                    fila = fila + 2

                    ' Bin table header: each caption spans two rows and, except for the last two,
                    ' two columns, so it lines up with the merged bin rows below.
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).Font.Size = 10.5
                    '-------------PRIMER-TABLA----------------------------------
                    Hoja2.Cells(fila, 1) = "Nº Bin"
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 2)).Merge()
                    Hoja2.Cells(fila, 3) = "Hora de inicio" & Chr(10) & "destupado"
                    Hoja2.Range(Hoja2.Cells(fila, 3), Hoja2.Cells(fila + 1, 4)).Merge()
                    Hoja2.Cells(fila, 5) = "Hora de término" & Chr(10) & "destupado"
                    Hoja2.Range(Hoja2.Cells(fila, 5), Hoja2.Cells(fila + 1, 6)).Merge()
                    Hoja2.Cells(fila, 7) = "Peso de fruta verde"
                    Hoja2.Range(Hoja2.Cells(fila, 7), Hoja2.Cells(fila + 1, 8)).Merge()
                    Hoja2.Cells(fila, 9) = "Peso de fruta madura"
                    Hoja2.Range(Hoja2.Cells(fila, 9), Hoja2.Cells(fila + 1, 10)).Merge()
                    Hoja2.Cells(fila, 11) = "Pérdida de peso (lb)"
                    Hoja2.Range(Hoja2.Cells(fila, 11), Hoja2.Cells(fila + 1, 12)).Merge()
                    Hoja2.Cells(fila, 13) = "X Pérdida de peso" & Chr(10) & "(%)"
                    Hoja2.Range(Hoja2.Cells(fila, 13), Hoja2.Cells(fila + 1, 14)).Merge()
                    Hoja2.Cells(fila, 15) = "Monitoreo" & Chr(10) & "de firmeza"
                    Hoja2.Range(Hoja2.Cells(fila, 15), Hoja2.Cells(fila + 1, 15)).Merge()
                    Hoja2.Cells(fila, 16) = "Temperatura" & Chr(10) & "°C"
                    Hoja2.Range(Hoja2.Cells(fila, 16), Hoja2.Cells(fila + 1, 16)).Merge()

                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).Interior.Color = CtoGris
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).Borders.LineStyle = XlLineStyle.xlContinuous
                    ' Sets the height of the first header row only; the second header row keeps
                    ' its default height.
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 16)).RowHeight = 18
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).HorizontalAlignment = XlHAlign.xlHAlignCenter
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).VerticalAlignment = XlVAlign.xlVAlignCenter
                    fila = fila + 2

                    Dim HoraInicio As Date
                    Dim HoraFinal As Date
                    ' A separate connection is opened here because the lot reader still holds
                    ' _ConexionCAI2 open, and a SqlConnection without multiple active result sets
                    ' allows only one open reader at a time.
                    Dim _ConexionCAI4 As New SqlConnection
                    _ConexionCAI4.ConnectionString = conection
                    _ConexionCAI4.Open()
                    ' Bins of this lot within this run, matched by Id_Corrida against folio and
                    ' Id_Lote against the numeric lot id; each bin becomes one sheet row.
                    Dim _ComandosCAI4 As New SqlCommand("SELECT * FROM Detalle_BinCorrida WHERE Id_Corrida  = @folio and Id_Lote = @lote", _ConexionCAI4)
                    _ComandosCAI4.Parameters.AddWithValue("@folio", folio)
                    _ComandosCAI4.Parameters.AddWithValue("@lote", Lote_)
                    Dim _DataReaderCAI4 As SqlDataReader = _ComandosCAI4.ExecuteReader
                    While _DataReaderCAI4.Read
                        HoraInicio = CDate(_DataReaderCAI4.Item(9))
                        HoraFinal = CDate(_DataReaderCAI4.Item(10))
                        Hoja2.Cells(fila, 1) = _DataReaderCAI4.Item(3)
                        Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 2)).Merge()
                        Hoja2.Cells(fila, 3) = Format(HoraInicio, "HH:mm")
                        Hoja2.Range(Hoja2.Cells(fila, 3), Hoja2.Cells(fila, 4)).Merge()
                        Hoja2.Cells(fila, 5) = Format(HoraFinal, "HH:mm")
                        Hoja2.Range(Hoja2.Cells(fila, 5), Hoja2.Cells(fila, 6)).Merge()
                        ' The cell gets the weight as text with " lb" appended, while the total
                        ' adds the raw database value, so the sums stay numeric.
                        Hoja2.Cells(fila, 7) = _DataReaderCAI4.Item(4) & " lb"
                        TotalInicio = _DataReaderCAI4.Item(4) + TotalInicio
                        Hoja2.Range(Hoja2.Cells(fila, 7), Hoja2.Cells(fila, 8)).Merge()
                        Hoja2.Cells(fila, 9) = _DataReaderCAI4.Item(5) & " lb"
                        TotalFinal = _DataReaderCAI4.Item(5) + TotalFinal
                        Hoja2.Range(Hoja2.Cells(fila, 9), Hoja2.Cells(fila, 10)).Merge()
                        Hoja2.Cells(fila, 11) = _DataReaderCAI4.Item(6)
                        TotalPerdida = _DataReaderCAI4.Item(6) + TotalPerdida
                        Hoja2.Range(Hoja2.Cells(fila, 11), Hoja2.Cells(fila, 12)).Merge()
                        Hoja2.Cells(fila, 13) = _DataReaderCAI4.Item(7)
                        Hoja2.Range(Hoja2.Cells(fila, 13), Hoja2.Cells(fila, 14)).Merge()
                        ' Firmness is written with an " lbf" suffix and temperature as the raw
                        ' value; columns 15 and 16 are not merged like the other pairs.
                        Hoja2.Cells(fila, 15) = _DataReaderCAI4.Item(8) & " lbf"
                        Hoja2.Cells(fila, 16) = _DataReaderCAI4.Item(12)
                        Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 16)).Borders.LineStyle = XlLineStyle.xlContinuous
                        Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 16)).WrapText = True
                        Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                        fila = fila + 1
                        UtilizadaTotal = UtilizadaTotal + _DataReaderCAI4.Item(7)
                        ContadorBins = ContadorBins + 1
                    End While

                    ' Ripe fruit used is ripe weight minus every discard, return and quality
                    ' reject: with TotalFinal 1000, SD 20, PD 10, TD 5, DPL 15, DPR 25, DV 30 and
                    ' quality 5, it gives 1000 - 110 = 890.
                    FMU_calculo = TotalFinal - DesechoSD - DesechoPD - DesechoTD - DevolucionDPL - DevolucionDPR - DevolucionFV - DesechoCalidad
                    ' Green fruit used subtracts only the three returns and the quality reject:
                    ' with TotalInicio 1100 and the same figures it gives 1100 - 75 = 1025.
                    FVU_calculo = TotalInicio - DevolucionDPL - DevolucionDPR - DevolucionFV - DesechoCalidad
                    ' The closing totals of the run add up every lot's.
                    FMuTotal += FMU_calculo
                    EnviadaTotal += TotalFinal
                    DeshidratacionTotal += TotalPerdida
                    ProduccionTotal += TotalInicio

                    ' Closing the bin connection here lets the next lot open a new one; it must
                    ' happen after the bin reader is fully consumed.
                    _ConexionCAI4.Close()
                    ' First summary row of the lot, two rows high: sums of green weight, ripe
                    ' weight and weight loss, and the loss percentage.
                    Hoja2.Cells(fila, 1) = "∑ Fruta Verde (lb)"
                    Hoja2.Cells(fila, 1).Interior.Color = CtoGris
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 2)).Merge()
                    Hoja2.Cells(fila, 3) = TotalInicio
                    Hoja2.Range(Hoja2.Cells(fila, 3), Hoja2.Cells(fila + 1, 4)).Merge()
                    Hoja2.Cells(fila, 5) = "∑ Fruta Madura (lb)"
                    Hoja2.Cells(fila, 5).Interior.Color = CtoGris
                    Hoja2.Range(Hoja2.Cells(fila, 5), Hoja2.Cells(fila + 1, 6)).Merge()
                    Hoja2.Cells(fila, 7) = TotalFinal
                    Hoja2.Range(Hoja2.Cells(fila, 7), Hoja2.Cells(fila + 1, 8)).Merge()
                    Hoja2.Cells(fila, 9) = "∑ Pérdida de peso (lb)"
                    Hoja2.Cells(fila, 9).Interior.Color = CtoGris
                    Hoja2.Range(Hoja2.Cells(fila, 9), Hoja2.Cells(fila + 1, 10)).Merge()
                    Hoja2.Cells(fila, 11) = TotalPerdida
                    Hoja2.Range(Hoja2.Cells(fila, 11), Hoja2.Cells(fila + 1, 12)).Merge()
                    Hoja2.Cells(fila, 13) = "X Pérdida de peso (%)"
                    Hoja2.Cells(fila, 13).Interior.Color = CtoGris
                    Hoja2.Range(Hoja2.Cells(fila, 13), Hoja2.Cells(fila + 1, 14)).Merge()

                    ' Loss as a percentage of green weight: 55 lost out of 1100 gives 5, shown as
                    ' "5"; 4.567 shows as "4.57". The pattern drops a bare decimal point, and a
                    ' zero loss yields an empty string; zero green weight shows "N/A" instead of
                    ' dividing by zero.
                    If (TotalInicio <> 0) Then
                        Hoja2.Cells(fila, 15) = Format((TotalPerdida / TotalInicio) * 100, "#.##")
                    Else
                        Hoja2.Cells(fila, 15) = "N/A"
                    End If

                    Hoja2.Range(Hoja2.Cells(fila, 15), Hoja2.Cells(fila + 1, 16)).Merge()
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).Borders.LineStyle = XlLineStyle.xlContinuous
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).WrapText = True
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    fila = fila + 2

                    ' Second summary row: the SD and PD discards from the lot record, then the two
                    ' used-fruit figures worked out above.
                    Hoja2.Cells(fila, 1) = "∑ Desecho SD (lb)"
                    Hoja2.Cells(fila, 1).Interior.Color = CtoGris
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 2)).Merge()
                    Hoja2.Cells(fila, 3) = DesechoSD
                    Hoja2.Range(Hoja2.Cells(fila, 3), Hoja2.Cells(fila + 1, 4)).Merge()
                    Hoja2.Cells(fila, 5) = "∑ Desecho PD (lb)"
                    Hoja2.Cells(fila, 5).Interior.Color = CtoGris
                    Hoja2.Range(Hoja2.Cells(fila, 5), Hoja2.Cells(fila + 1, 6)).Merge()
                    Hoja2.Cells(fila, 7) = DesechoPD
                    Hoja2.Range(Hoja2.Cells(fila, 7), Hoja2.Cells(fila + 1, 8)).Merge()
                    Hoja2.Cells(fila, 9) = "Fruta Madura Utilizada (lb)"
                    Hoja2.Cells(fila, 9).Interior.Color = CtoGris
                    Hoja2.Range(Hoja2.Cells(fila, 9), Hoja2.Cells(fila + 1, 10)).Merge()
                    Hoja2.Cells(fila, 11) = FMU_calculo
                    Hoja2.Range(Hoja2.Cells(fila, 11), Hoja2.Cells(fila + 1, 12)).Merge()
                    Hoja2.Cells(fila, 13) = "Fruta Verde Utilizada (lb)"
                    Hoja2.Cells(fila, 13).Interior.Color = CtoGris
                    Hoja2.Range(Hoja2.Cells(fila, 13), Hoja2.Cells(fila + 1, 14)).Merge()
                    Hoja2.Cells(fila, 15) = FVU_calculo
                    Hoja2.Range(Hoja2.Cells(fila, 15), Hoja2.Cells(fila + 1, 16)).Merge()
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).Borders.LineStyle = XlLineStyle.xlContinuous
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).WrapText = True
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    fila = fila + 2

                    ' TD discard sits alone in a four-column box on its own two rows.
                    Hoja2.Cells(fila, 1) = "∑ Desecho TD (lb)"
                    Hoja2.Cells(fila, 1).Interior.Color = CtoGris
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 2)).Merge()
                    Hoja2.Cells(fila, 3) = DesechoTD
                    Hoja2.Range(Hoja2.Cells(fila, 3), Hoja2.Cells(fila + 1, 4)).Merge()
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 4)).Borders.LineStyle = XlLineStyle.xlContinuous
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 4)).WrapText = True
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 4)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

                    fila = fila + 2
                    ' Returns row is a single row high, with each label merged over three columns
                    ' and its value in the fourth; fila is left on this row, so the next lot block
                    ' starts after one blank row.
                    Hoja2.Cells(fila, 1) = "Devolución de fruta verde (DV)"
                    Hoja2.Cells(fila, 1).Interior.Color = CtoGris
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 3)).Merge()
                    Hoja2.Cells(fila, 4) = DevolucionFV
                    Hoja2.Cells(fila, 5) = "Dev Fruta Madura Producción (DPR)"
                    Hoja2.Cells(fila, 5).Interior.Color = CtoGris
                    Hoja2.Range(Hoja2.Cells(fila, 5), Hoja2.Cells(fila, 7)).Merge()
                    Hoja2.Cells(fila, 8) = DevolucionDPR
                    Hoja2.Cells(fila, 9) = "Dev Fruta Madura Planeación (DPL)"
                    Hoja2.Cells(fila, 9).Interior.Color = CtoGris
                    Hoja2.Range(Hoja2.Cells(fila, 9), Hoja2.Cells(fila, 11)).Merge()
                    Hoja2.Cells(fila, 12) = DevolucionDPL
                    Hoja2.Cells(fila, 13) = "Desecho Calidad (lb)"
                    Hoja2.Cells(fila, 13).Interior.Color = CtoGris
                    Hoja2.Range(Hoja2.Cells(fila, 13), Hoja2.Cells(fila, 15)).Merge()
                    Hoja2.Cells(fila, 16) = DesechoCalidad
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 16)).Borders.LineStyle = XlLineStyle.xlContinuous
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 16)).WrapText = True
                    Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

                End While
                ' Closed only after every lot has been read, since the lot reader uses this
                ' connection for the whole loop.
                _ConexionCAI2.Close()

                ' Run-wide totals row, one row below the last lot block.
                fila = fila + 2
                Hoja2.Cells(fila, 1) = "Fruta Madura utilizada Total (lb)"
                Hoja2.Cells(fila, 1).Interior.Color = CtoGris
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 3)).Merge()
                Hoja2.Cells(fila, 4) = FMuTotal
                Hoja2.Cells(fila, 5) = "Fruta Enviada a Producción total (lb)"
                Hoja2.Cells(fila, 5).Interior.Color = CtoGris
                Hoja2.Range(Hoja2.Cells(fila, 5), Hoja2.Cells(fila, 7)).Merge()
                Hoja2.Cells(fila, 8) = EnviadaTotal
                Hoja2.Cells(fila, 9) = "Deshidratación Total (lb)"
                Hoja2.Cells(fila, 9).Interior.Color = CtoGris
                Hoja2.Range(Hoja2.Cells(fila, 9), Hoja2.Cells(fila, 11)).Merge()
                Hoja2.Cells(fila, 12) = DeshidratacionTotal
                Hoja2.Cells(fila, 13) = "Deshidratación Total (%)"
                Hoja2.Cells(fila, 13).Interior.Color = CtoGris
                Hoja2.Range(Hoja2.Cells(fila, 13), Hoja2.Cells(fila, 15)).Merge()

                ' Run dehydration percentage is total loss over total green weight, not an average
                ' of lot percentages: lots losing 55 of 1100 and 45 of 900 give 100 / 2000 * 100 =
                ' 5, shown as "5". Zero green weight shows "N/A".
                If (ProduccionTotal <> 0) Then
                    Hoja2.Cells(fila, 16) = Format((DeshidratacionTotal / ProduccionTotal) * 100, "#.##")
                Else
                    Hoja2.Cells(fila, 16) = "N/A"
                End If

                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 16)).Borders.LineStyle = XlLineStyle.xlContinuous
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 16)).WrapText = True
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

                fila = fila + 1
                Hoja2.Cells(fila, 1).Font.Italic = True
                ' Legend for the abbreviations used in the labels, merged across two rows and all
                ' sixteen columns.
                Hoja2.Cells(fila, 1) = "Nomenclatura: (PD): Desecho Producción (SD): Desecho Destupado (TD): Desecho Tupo (DV): Devolución Fruta Verde (DPR): Devolución Fruta Producción (DPL): Devolución Fruta Planeación (Lb): Libras X: Promedio ∑: Sumatoria"
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).Merge()
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).Font.Size = 10
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).Borders.LineStyle = XlLineStyle.xlContinuous
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).WrapText = True
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 1, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                fila = fila + 2
                ' Two advances of two rows leave a gap between the legend and the observations
                ' box.
                fila = fila + 2

                Hoja2.Cells(fila, 1) = "Observaciones:"
                Hoja2.Cells(fila, 1).Font.Size = 12

                ' Observations box: four rows merged into one bordered area, with its text
                ' anchored top-left.
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 3, 16)).Merge()
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 3, 16)).HorizontalAlignment = XlHAlign.xlHAlignLeft
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 3, 16)).VerticalAlignment = XlVAlign.xlVAlignTop
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila + 3, 16)).Borders.LineStyle = XlLineStyle.xlContinuous
                fila = fila + 6

                ' Signature captions sit above lines in columns 2–4, 8–10 and 14–16.
                Hoja2.Cells(fila, 2) = "Realizó"
                Hoja2.Range(Hoja2.Cells(fila, 2), Hoja2.Cells(fila, 4)).Merge()

                Hoja2.Cells(fila, 8) = "Conformidad"
                Hoja2.Range(Hoja2.Cells(fila, 8), Hoja2.Cells(fila, 10)).Merge()

                Hoja2.Cells(fila, 14) = "Revisó"
                Hoja2.Range(Hoja2.Cells(fila, 14), Hoja2.Cells(fila, 16)).Merge()
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                fila = fila + 2

                ' Only the bottom edge of each signature range is drawn, forming the line to sign
                ' on.
                Hoja2.Range(Hoja2.Cells(fila, 2), Hoja2.Cells(fila, 4)).Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                Hoja2.Range(Hoja2.Cells(fila, 8), Hoja2.Cells(fila, 10)).Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                Hoja2.Range(Hoja2.Cells(fila, 14), Hoja2.Cells(fila, 16)).Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                fila = fila + 1

                ' Role titles go beneath each signature line, in the same column ranges as the
                ' captions.
                Hoja2.Cells(fila, 2) = "Auxiliar operativo selección y destupado"
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 5)).Merge()

                Hoja2.Cells(fila, 8) = "Supervisor lavado y Maduración"
                Hoja2.Range(Hoja2.Cells(fila, 8), Hoja2.Cells(fila, 10)).Merge()

                Hoja2.Cells(fila, 14) = "Coordinador de producción"
                Hoja2.Range(Hoja2.Cells(fila, 14), Hoja2.Cells(fila, 16)).Merge()
                Hoja2.Range(Hoja2.Cells(fila, 1), Hoja2.Cells(fila, 16)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

                fila = fila + 4
                ' The cursor jumps back to row 9 so the avocado-type selector is written in the
                ' space left above the first lot block.
                fila = 9
                Hoja2.Cells(fila, 7) = "Marcar con una X el tipo de aguacate requerido"
                Hoja2.Range(Hoja2.Cells(fila, 7), Hoja2.Cells(fila, 10)).Merge()

                Hoja2.Cells(fila, 11) = "C"
                Hoja2.Cells(fila, 11).Interior.Color = CtoGris2
                Hoja2.Cells(fila, 13) = "O"
                Hoja2.Cells(fila, 13).Interior.Color = CtoGris2
                Hoja2.Range(Hoja2.Cells(fila, 11), Hoja2.Cells(fila, 14)).Borders.LineStyle = XlLineStyle.xlContinuous
                Hoja2.Range(Hoja2.Cells(fila, 7), Hoja2.Cells(fila, 14)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                ' Type "1" puts the X in column 14, beside the "O" box; any other value, including
                ' empty, puts it in column 12, beside the "C" box. Only the last lot's type is
                ' used.
                If tipo_guacate = "1" Then
                    Hoja2.Cells(9, 14) = "X"
                    Hoja2.Cells(9, 14).Font.Bold = True
                Else
                    Hoja2.Cells(9, 12) = "X"
                    Hoja2.Cells(9, 12).Font.Bold = True
                End If

                'PageSetup

                Hoja2.PageSetup.Orientation = XlPageOrientation.xlLandscape
                ' Landscape letter paper, with margins given in centimetres and converted to
                ' points by Excel.
                Hoja2.PageSetup.PaperSize = XlPaperSize.xlPaperLetter
                Hoja2.PageSetup.LeftMargin = Libro_.CentimetersToPoints(1.5)
                Hoja2.PageSetup.RightMargin = Libro_.CentimetersToPoints(1.3)
                Hoja2.PageSetup.BottomMargin = Libro_.CentimetersToPoints(1.5)
                ' Zoom = False makes Excel use the FitToPages settings: one page wide and as many
                ' pages tall as the content needs.
                Hoja2.PageSetup.Zoom = False
                Hoja2.PageSetup.FitToPagesTall = False
                Hoja2.PageSetup.FitToPagesWide = 1
                ' Hands Excel back to the user now that every cell and setting has been written.
                Libro_.Cursor = XlMousePointer.xlDefault
                Libro_.Interactive = True
                ' Sends Ctrl+P so Excel opens its print dialog; the workbook is never saved by
                ' this code and stays open in Excel.
                Libro_.SendKeys("^p")
                Libro_.SendKeys("{NUMLOCK}")
            End If
        Else
            ' Shown when no lot text has been entered; nothing is created in Excel in this case.
            MessageBox.Show("Selecciona primero un lote.", "Falta información.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Clears the shared report selector and reference, and the lot text, each time the form
    ''' closes, whether by Escape, Cancel or the window's close button.
    ''' </summary>
    Private Sub FrmReporteDestupado_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Reporte = ""
        referencia = ""
        TxtLote.Text = ""

    End Sub
    ''' <summary>
    ''' Escape closes the form; the event reaches this handler only when the form receives key
    ''' events, either directly or before its controls.
    ''' </summary>
    Private Sub FrmReporteDestupado_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub FrmReporteDestupado_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' Closing goes through the FormClosing handler, which clears the shared values.
    ''' </summary>
    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub
End Class
