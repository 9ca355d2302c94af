' Builds and prints a one-page fruit return slip in Excel for a single bin. The user picks the lot
' and bin, either directly or through the received-lots lookup dialog. On Aceptar the form reads
' the bin's date and weight from Detalle_RecibaBinsProceso, takes the return type from the bin
' code, and draws a fixed-layout sheet with a title block, bin, date, weight and signature boxes.
' It then opens Excel's print dialog. Closing the form clears the lot, bin list and the shared
' referencia value, so each use starts empty.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports VB = Microsoft.VisualBasic
Imports excel = Microsoft.Office.Interop.Excel
Public Class FrmPapeletas
    Private Sub BtnConsMaterial_Click(sender As Object, e As EventArgs) Handles BtnConsMaterial.Click
        ' referencia is set before the modal lookup opens and is reset to "" in FormClosing, so it
        ' holds "PAPELETAS" only while this form is in use.
        referencia = "PAPELETAS"
        FrmConsultaLotesRecibidos.ShowDialog()
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Both a lot text and a chosen bin are required; otherwise only the warning below is shown
        ' and nothing is opened.
        If (TxtLote.Text <> "" And ComboBox1.SelectedIndex <> -1) Then
            Dim vFechaHoy As Date
            Dim Conex As SqlConnection
            Dim Comando As SqlCommand
            Dim Reader As SqlDataReader
            Conex = New SqlConnection
            Conex.ConnectionString = conection
            ' The connection is opened outside the Try, so the Finally only closes a connection
            ' that did open.
            Conex.Open()
            Try
            Comando = New SqlCommand("select Fecha_CreacionBinDevolucion from Detalle_RecibaBinsProceso where id_BinProceso=@idBin", Conex)
            Comando.Parameters.AddWithValue("@idBin", ComboBox1.Text)
            Reader = Comando.ExecuteReader
            ' If several rows match, the last one read wins; if none match, vFechaHoy keeps the
            ' default Date value and that is what prints as the ripening entry date.
            While Reader.Read
                vFechaHoy = Reader.Item(0)
            End While
            Finally
                Conex.Close()
            End Try

            Dim col As Integer = 9
            Dim row As Integer = 1
            Dim ren As Integer = 0
            Dim col1 As Integer = 0
            Dim var1 As Decimal = 0
            Dim var2 As Decimal = 0
            Dim var3 As Decimal = 0
            Dim cadena As String = ""
            Dim resp As Integer = 0
            Dim pesBruto As Decimal = 0
            Dim pesNeto As Decimal = 0
            Dim varPeso As Decimal = 0
            Dim varTara As String = 0
            Dim varNETO As String = 0
            Dim vPeso_Neto_Pais_Origen As Decimal = 0
            Dim Var_Peso_Neto_USA As Decimal = 0
            Dim vRengDistribucion As Integer = 0
            Dim varRecepCampo As Integer = 0
            Dim Reng35 As Integer = 0
            Dim shrColor As Decimal = 0
            Dim vFechaProducion As String = ""
            Dim vLote As String = ""
            Dim PesoNetoUSA As String = ""
            Dim Var_Cajas_Exportadas As Decimal = 0
            Dim Var_Peso_Neto_Caja As Decimal = 0
            Dim Var_Peso_Bruto_USA As Decimal = 0
            Dim shrRow1 As Integer = 0
            Dim shrRow2 As Integer = 0
            Dim var As Integer = 1
            Dim vCorrida As String = ""
            Dim vPesoUnitLB As Decimal = 0
            Dim vPesoUnitKGS As Decimal = 0
            ' VB's RGB packs red + green*256 + blue*65536, which is the encoding Excel's
            ' Interior.Color expects, so this integer is used directly as the light-green fill of
            ' every label cell.
            Dim Color As Integer = RGB(168, 208, 141)
            Producto = ""

            Dim xlsApp As Excel.Application
            Dim xlsLibro As Excel.Workbook
            Dim xlsHoja1 As Excel.Worksheet

            xlsApp = New Excel.Application
            ' The window is made visible and left maximized; setting it minimized first and then
            ' maximized ends in the maximized state.
            xlsApp.Visible = True
            xlsApp.WindowState = Excel.XlWindowState.xlMinimized
            xlsApp.WindowState = Excel.XlWindowState.xlMaximized
            ' The wait cursor and Interactive = False keep user input out of Excel while the sheet
            ' is being built; both are restored just before printing.
            xlsApp.Cursor = XlMousePointer.xlWait
            xlsApp.Interactive = False
            xlsLibro = xlsApp.Workbooks().Add

            ' Each window is activated in turn, so the last window in the collection ends up
            ' active.
            For Each xlsAction As excel.Window In xlsApp.Windows
                xlsAction.Activate()
            Next

            ' Worksheets.Add inserts a new sheet before the active one and makes it active, and
            ' all later drawing targets this sheet.
            xlsHoja1 = xlsLibro.Worksheets.Add

            xlsHoja1.Name = "DEVOLUCIÓN FRUTA"
            ' A2:B7 is merged as an empty frame for the logo, and C2:K3 and C4:K7 hold the two
            ' title lines; all three blocks share the double border drawn next.
            xlsHoja1.Range("A2:B7").Merge()
            xlsHoja1.Range("C2:K3").Merge()
            xlsHoja1.Range("C4:K7").Merge()

            xlsHoja1.Range(xlsHoja1.Cells(2, 1), xlsHoja1.Cells(7, 11)).Borders.LineStyle = XlLineStyle.xlDouble
            xlsHoja1.Range(xlsHoja1.Cells(2, 1), xlsHoja1.Cells(7, 11)).WrapText = True

            xlsHoja1.Range("C2:K7").Font.Name = "Arial Narrow"
            xlsHoja1.Range("C2:K3").Value = "BRAROTRA FRESH FOOD S.A.P.I. DE C.V."
            xlsHoja1.Range("C2:K3").Interior.Color = RGB(0, 102, 0)
            ' ColorIndex 2 is white in Excel's default palette, giving white text on the dark
            ' green fill.
            xlsHoja1.Range("C2:K3").Font.ColorIndex = 2
            xlsHoja1.Range("C2:K3").Font.Bold = True
            xlsHoja1.Range("C2:K3").Font.Italic = True
            xlsHoja1.Range("C2:K3").Font.Size = 20
            xlsHoja1.Range("C2:K3").Cells.HorizontalAlignment = Excel.Constants.xlCenter
            xlsHoja1.Range("C2:K3").Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            xlsHoja1.Range("C4:K7").Value = "Devolución de Fruta"
            xlsHoja1.Range("C4:K7").Font.Size = 24
            xlsHoja1.Range("C4:K7").Cells.HorizontalAlignment = Excel.Constants.xlCenter
            xlsHoja1.Range("C4:K7").Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

            ' The picture is embedded rather than linked (LinkToFile false, SaveWithDocument true)
            ' at left 4, top 29, size 112 by 73.08 points, which places it over the A2:B7 frame;
            ' the file must exist at this fixed path.
            xlsHoja1.Shapes.AddPicture _
                ("C:\WallsBrarotra\GalbeRen-logo.png", MsoTriState.msoFalse, MsoTriState.msoCTrue, 4, 29, 112, 73.08)

            ' Layout trace: row starts at 9 and becomes 10 before drawing, giving No. BIN rows
            ' 10–13, entry date rows 14–16, weight rows 17–20 and signature boxes rows 21–23.
            row = 9
            Dim binNoSeleccionado As String = ComboBox1.Text
            Dim Texto As String = ""

            ' The type follows the lot's dash: "DV" is tested first, then "DPR" or "DPL", for
            ' an 8-character lot (26121401-DV1) as for an organic one (26121402ORG-DV1). If
            ' nothing matches, Texto stays "" and the weight label prints as " (LB)".
            If Mid(binNoSeleccionado, InStr(binNoSeleccionado, "-") + 1, 2) = "DV" Then
                Texto = "DEVOLUCIÓN FRUTA VERDE"
            Else
                If Mid(binNoSeleccionado, InStr(binNoSeleccionado, "-") + 1, 3) = "DPR" Then
                    Texto = "DEVOLUCIÓN POR PRODUCCIÓN"
                Else
                    If Mid(binNoSeleccionado, InStr(binNoSeleccionado, "-") + 1, 3) = "DPL" Then
                        Texto = "DEVOLUCIÓN POR PLANEACIÓN"
                    End If
                End If

            End If

            Dim Conex1 As SqlConnection
            Dim Comando1 As SqlCommand
            Dim Reader1 As SqlDataReader
            Conex1 = New SqlConnection
            Conex1.ConnectionString = conection
            Conex1.Open()
            Try
            ' SELECT * is read by position: Item(3) is the fourth column in table order. As with
            ' the date query, the last matching row wins, and with no match var3 stays 0.
            Comando1 = New SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso WHERE Id_BinProceso  = @idBin", Conex1)
            Comando1.Parameters.AddWithValue("@idBin", binNoSeleccionado)
            Reader1 = Comando1.ExecuteReader
            While Reader1.Read
                var3 = Reader1.Item(3)
            End While
            Finally
                Conex1.Close()
            End Try

            row = row + 1

            ' row + 13 covers rows 10 through 23, exactly the four boxes drawn below, so all of
            ' them are vertically centred at once.
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 13, 11)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

            'No. DE BIN
            xlsHoja1.Cells(row, 1) = "No. BIN"
            ' Values are written to the top-left cell before merging; Excel keeps only that cell's
            ' value in a merged range, so the text survives the merge.
            xlsHoja1.Cells(row, 1).interior.Color = Color
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 3, 3)).Merge()
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row, 3)).Font.Size = 24
            xlsHoja1.Cells(row, 1).HorizontalAlignment = Excel.Constants.xlCenter
            xlsHoja1.Cells(row, 4) = binNoSeleccionado
            xlsHoja1.Range(xlsHoja1.Cells(row, 4), xlsHoja1.Cells(row, 11)).Font.Size = 48
            xlsHoja1.Range(xlsHoja1.Cells(row, 4), xlsHoja1.Cells(row, 11)).Font.Bold = True
            xlsHoja1.Range(xlsHoja1.Cells(row, 4), xlsHoja1.Cells(row, 11)).HorizontalAlignment = Excel.Constants.xlCenter
            ' Label columns A–C and value columns D–K are merged separately over the same four
            ' rows, so each box has a label half and a value half.
            xlsHoja1.Range(xlsHoja1.Cells(row, 4), xlsHoja1.Cells(row + 3, 11)).Merge()
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 3, 11)).Borders.LineStyle = XlLineStyle.xlContinuous
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 3, 1)).WrapText = True

            'FECHA INGRESO MADURACIÓN
            row = row + 4
            ren = row
            xlsHoja1.Cells(row, 1) = "FECHA INGRESO MADURACIÓN"
            xlsHoja1.Cells(row, 1).interior.Color = Color
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row, 3)).Font.Size = 18
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row, 3)).Font.Bold = True
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 2, 3)).Merge()
            ' vFechaHoy goes into the sheet as a Date, so Excel applies its own date format.
            xlsHoja1.Cells(row, 4) = vFechaHoy
            xlsHoja1.Range(xlsHoja1.Cells(row, 4), xlsHoja1.Cells(row + 2, 11)).Merge()
            xlsHoja1.Range(xlsHoja1.Cells(row, 4), xlsHoja1.Cells(row, 11)).Font.Size = 24
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 2, 11)).HorizontalAlignment = Excel.Constants.xlCenter
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 2, 11)).Borders.LineStyle = XlLineStyle.xlContinuous
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 2, 11)).WrapText = True

            'VERDE o Peso Fruta (lb)
            row = row + 3
            ' The label depends on the type found from the bin code above.
            xlsHoja1.Cells(row, 1) = Texto & " " & "(LB)"
            xlsHoja1.Cells(row, 1).interior.Color = Color
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row, 3)).Font.Size = 18
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row, 3)).Font.Bold = True
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 3, 3)).Merge()
            xlsHoja1.Cells(row, 4) = var3
            xlsHoja1.Range(xlsHoja1.Cells(row, 4), xlsHoja1.Cells(row, 11)).Font.Size = 24
            xlsHoja1.Range(xlsHoja1.Cells(row, 4), xlsHoja1.Cells(row + 3, 11)).Merge()
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 3, 11)).Borders.LineStyle = XlLineStyle.xlContinuous
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 3, 11)).WrapText = True
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 3, 11)).HorizontalAlignment = Excel.Constants.xlCenter

            'FIRMAS
            row = row + 4
            xlsHoja1.Cells(row, 1) = "ENTREGÓ:"
            xlsHoja1.Cells(row, 1).interior.Color = Color
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row, 3)).Font.Size = 18
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row, 3)).Font.Bold = True
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 2, 3)).Merge()
            xlsHoja1.Range(xlsHoja1.Cells(row, 4), xlsHoja1.Cells(row + 2, 6)).Merge()
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 2, 6)).Borders.LineStyle = XlLineStyle.xlContinuous
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 2, 6)).WrapText = True
            xlsHoja1.Cells(row, 7) = "RECIBIÓ:"
            xlsHoja1.Range(xlsHoja1.Cells(row, 7), xlsHoja1.Cells(row, 9)).Font.Size = 18
            xlsHoja1.Range(xlsHoja1.Cells(row, 7), xlsHoja1.Cells(row, 9)).Font.Bold = True
            xlsHoja1.Cells(row, 7).interior.Color = Color
            xlsHoja1.Range(xlsHoja1.Cells(row, 7), xlsHoja1.Cells(row + 2, 9)).Merge()
            xlsHoja1.Range(xlsHoja1.Cells(row, 7), xlsHoja1.Cells(row + 2, 9)).Borders.LineStyle = XlLineStyle.xlContinuous
            xlsHoja1.Range(xlsHoja1.Cells(row, 10), xlsHoja1.Cells(row + 2, 11)).Merge()
            xlsHoja1.Range(xlsHoja1.Cells(row, 10), xlsHoja1.Cells(row + 2, 11)).Borders.LineStyle = XlLineStyle.xlContinuous
            xlsHoja1.Range(xlsHoja1.Cells(row, 10), xlsHoja1.Cells(row + 2, 11)).WrapText = True
            xlsHoja1.Range(xlsHoja1.Cells(row, 1), xlsHoja1.Cells(row + 2, 11)).HorizontalAlignment = Excel.Constants.xlCenter


            xlsHoja1.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
            xlsHoja1.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
            xlsHoja1.PageSetup.LeftMargin = xlsApp.CentimetersToPoints(1.5)
            xlsHoja1.PageSetup.RightMargin = xlsApp.CentimetersToPoints(1.5)
            xlsHoja1.PageSetup.BottomMargin = xlsApp.CentimetersToPoints(1.5)
            ' Zoom must be False for the FitToPages settings to take effect. FitToPagesTall =
            ' False leaves the height unlimited while FitToPagesWide = 1 shrinks the width to one
            ' landscape letter page.
            xlsHoja1.PageSetup.Zoom = False
            xlsHoja1.PageSetup.CenterHorizontally = True
            xlsHoja1.PageSetup.FitToPagesTall = False
            xlsHoja1.PageSetup.FitToPagesWide = 1
            xlsApp.Cursor = XlMousePointer.xlDefault
            ' Excel is made interactive again before the keystrokes below; with Interactive still
            ' False, the print dialog would not accept input.
            xlsApp.Interactive = True

            ' SendKeys sends Ctrl+P to Excel to open its print dialog. The {NUMLOCK} keystroke
            ' that follows toggles the Num Lock state. The application and workbook are left open
            ' for the user.
            xlsApp.SendKeys("^p")
            xlsApp.SendKeys("{NUMLOCK}")
        Else
            MessageBox.Show("Selecciona primero un bin.", "Falta información.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        ' Close raises FormClosing, which does the reset, so cancelling and Escape clean up the
        ' same way.
        Close()
    End Sub

    Private Sub FrmPapeletas_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' TxtLote, the bin list and referencia are cleared so nothing from this run carries into
        ' the next time the form is shown or into the lookup dialog.
        TxtLote.Text = ""
        ComboBox1.Text = ""
        ComboBox1.Items.Clear()
        ComboBox1.SelectedIndex = -1
        referencia = ""
    End Sub

    Private Sub FrmPapeletas_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' The form receives keys pressed in its child controls only when KeyPreview is enabled;
        ' otherwise Escape closes it only while the form itself has focus.
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' No load-time setup; the controls start in the state FormClosing left them in.
    ''' </summary>
    Private Sub FrmPapeletas_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
