' Lists reception (Reciba) records for a date range in the DatosRecibaAvo grid, opens one in
' FrmReciba2 for editing or starts a new one, and exports the selected record to an Excel
' worksheet. Load sets the range and runs consulta_RecibaAvo, and pressing Enter in the end-date
' mask runs it again. The folio in grid column 1 is the key that both Aceptar and BtnExcel_Click
' use to re-read Reciba, the supplier catalogue and the ticket and bin detail tables, each through
' its own SqlConnection built from conection. The class fields are scratch state that these
' methods overwrite on every record they read.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Public Class FrmListadoRecepcion

    ''' <summary>
    ''' Scratch values shared by the query, edit and export methods. Each read overwrites them, so
    ''' they only hold the last record processed. Aceptar sets IProveedor first and then uses it for
    ''' the supplier lookup.
    ''' </summary>
    Dim Ireciba As Integer = 0
    Dim IProveedor As Integer = 0
    Dim Ialmacen As Integer = 0
    Dim Korigen As Decimal = 0
    Dim Tproceso As Decimal = 0
    Dim devolucion As Decimal = 0
    Dim lote As String = ""
    Dim almacen As String = ""
    Dim producto As String = ""
    Dim SProveedor As String = ""
    Dim fecha As Date
    Dim Ibin As String = ""
    Dim pesada As Decimal = 0
    Dim diferencia As Decimal = 0
    Dim basura As Decimal = 0
    Dim Taprovechados As Decimal = 0
    Dim iESTATUS As Integer = 0

    ''' <summary>
    ''' Fills the grid with one row per Reciba record whose reception date falls in the mask range.
    ''' For each record it opens a second connection to fetch the supplier name. The outer reader
    ''' keeps the first connection busy until it is closed, so the lookup cannot run on that same
    ''' connection.
    ''' </summary>
    Sub consulta_RecibaAvo()
        Dim cont As Integer = 0
        Dim Sproceso As String = ""
        Dim Kproceso As Integer = 0
        ' OrElse stops at the first bad field. On invalid input the grid keeps its previous
        ' columns and rows, because the rebuild below never runs.
        If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then
            MsgBox("Fecha no válida")
            Exit Sub
        End If
        ' The columns are rebuilt before any row is read. This empties the grid, so repeated
        ' queries replace the list instead of appending to it.
        formato_Reciba_avo()
        Dim conectar = New SqlConnection
        conectar.ConnectionString = conection
        conectar.Open()

        ' The mask text is converted with the current culture; text that does not convert to a
        ' date is reported above and no query runs.
        Dim fecha_inical As Date = MaskFInicio.Text
        Dim fecha_final As Date = MaskFfin.Text

        ' BETWEEN includes both ends, so records dated on the first or the last day of the range
        ' are listed.
        Dim cmd = New SqlCommand("SELECT * FROM Reciba WHERE Fecha_Reciba_REC BETWEEN @fecha_inicial AND @fecha_final", conectar)
        ' The masks show day/month/year. Re-formatting as year/month/day gives the server date
        ' text that does not depend on the day-month order.
        cmd.Parameters.AddWithValue("@fecha_inicial", Format$(fecha_inical, "yyyy/MM/dd"))
        cmd.Parameters.AddWithValue("@fecha_final", Format$(fecha_final, "yyyy/MM/dd"))
        Dim datos = cmd.ExecuteReader
        While datos.Read
            ' Values are taken by column position from SELECT *, so any change in the Reciba
            ' column order shifts every field read here and in Aceptar and BtnExcel_Click.
            Ireciba = datos(0)
            IProveedor = datos(1)
            lote = datos(2)
            fecha = datos(3)
            devolucion = datos(4)
            Tproceso = datos(5)
            ' The total used is column 6 plus column 20, for example 900 + 15 = 915. Both parts
            ' are also shown on their own in the MADURACION and DIFERENCIA columns.
            Taprovechados = datos(6) + datos(20)
            iESTATUS = datos(17)

            Dim conectar2 = New SqlConnection
            conectar2.ConnectionString = conection
            conectar2.Open()
            Dim cmd2 = New SqlCommand("SELECT * FROM Catalogo_Proveedores  WHERE Id_Proveedor = @id_proveedor", conectar2)
            cmd2.Parameters.AddWithValue("@id_proveedor", IProveedor)
            Dim datos2 = cmd2.ExecuteReader
            While datos2.Read
                SProveedor = datos2(1).ToString
            End While
            conectar2.Close()

            ' Pads the id to four digits, so id 7 is shown as 0007. Aceptar and BtnExcel_Click
            ' read this padded text back from the grid.
            folio = String.Format("{0:0000}", Ireciba)
            ' The nine values must stay in the order of the nine columns created by
            ' formato_Reciba_avo. Column 23 goes under MATERIA SECA.
            DatosRecibaAvo.Rows.Add(Format(fecha, "dd/MM/yyyy"), folio, lote, SProveedor, Tproceso, Taprovechados, datos(6), datos(20), datos(23))
            ' cont is the index of the row just added. This holds because the grid is emptied
            ' first and rows are added only in this loop. Records with status 1 are shaded gray.
            If iESTATUS = 1 Then
                DatosRecibaAvo.Rows.Item(cont).DefaultCellStyle.BackColor = Color.LightGray
            End If
            cont = cont + 1
        End While
        conectar.Close()
    End Sub

    ''' <summary>
    ''' Defines the nine grid columns. Three of them share the name CANTIDAD, so the code reaches
    ''' columns by index, and the widths below are matched to the Add calls by position.
    ''' </summary>
    Private Sub formato_Reciba_avo()
        DatosRecibaAvo.Columns.Clear()
        DatosRecibaAvo.Columns.Add("FECHA", "FECHA RECIBA")
        DatosRecibaAvo.Columns.Add("FR", "FOLIO RECIBA")
        DatosRecibaAvo.Columns.Add("LOTE", "No. LOTE")
        DatosRecibaAvo.Columns.Add("NOMBRE", "NOMBRE PROVEEDOR")
        DatosRecibaAvo.Columns.Add("CANTIDAD", "TOTAL ENTREGADOS")
        DatosRecibaAvo.Columns.Add("CANTIDAD", "TOTAL APROVECHADOS")
        DatosRecibaAvo.Columns.Add("TOTAL", "MADURACION")
        DatosRecibaAvo.Columns.Add("CANTIDAD", "DIFERENCIA +/-")
        DatosRecibaAvo.Columns.Add("CANTIDAD", "MATERIA SECA (%)")
        DatosRecibaAvo.Columns(0).Width = 100
        DatosRecibaAvo.Columns(1).Width = 80
        DatosRecibaAvo.Columns(2).Width = 80
        DatosRecibaAvo.Columns(3).Width = 320
        DatosRecibaAvo.Columns(4).Width = 80
        DatosRecibaAvo.Columns(5).Width = 80
        DatosRecibaAvo.Columns(6).Width = 80
        DatosRecibaAvo.Columns(7).Width = 80
        DatosRecibaAvo.Columns(8).Width = 80
        DatosRecibaAvo.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosRecibaAvo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            consulta_RecibaAvo()
        End If
    End Sub

    ''' <summary>
    ''' Prepares FrmReciba2 for a new record with the header unlocked and the body locked, the
    ''' reverse of the edit path in Aceptar. It shows the form modally, then disposes it so the next
    ''' use of the default form instance starts fresh.
    ''' </summary>
    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        FrmReciba2.desbloquear_encabezado()
        FrmReciba2.bloquear_cuerpo()
        Seleccion = "NUEVO"
        FrmReciba2.ShowDialog()
        FrmReciba2.Dispose()
    End Sub

    Private Sub FrmListadoRecepcion_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Sets the default range to run from the first day of the previous month through today. In
    ''' January it starts on the first of the current month instead, because the previous month
    ''' would be month 0 of the same year, which Date rejects. For example, in month 5 the start is
    ''' day 1 of month 4.
    ''' </summary>
    Private Sub FrmListadoRecepcion_Load(sender As Object, e As EventArgs) Handles Me.Load

        If Date.Now.Month > 1 Then
            Dim Fecha_fin As New Date(Date.Now.Year, Date.Now.Month - 1, 1)
            MaskFInicio.Text = Format$(Fecha_fin, "dd/MM/yyyy")
        Else
            Dim Fecha_fin As New Date(Date.Now.Year, Date.Now.Month, 1)
            MaskFInicio.Text = Format$(Fecha_fin, "dd/MM/yyyy")
        End If

        Dim Fecha_final As New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        Dim Fecha_long = Date.Now.ToLongDateString

        MaskFfin.Text = Format$(Fecha_final, "dd/MM/yyyy")
        ' The grid is filled as soon as the form loads, without waiting for the user.
        consulta_RecibaAvo()

    End Sub

    ''' <summary>
    ''' A double-click opens the current row the same way as the Edit button.
    ''' </summary>
    Private Sub DatosRecibaAvo_DoubleClick1(sender As Object, e As EventArgs) Handles DatosRecibaAvo.DoubleClick
        Aceptar()
    End Sub
    ''' <summary>
    ''' Opens the current grid row in FrmReciba2 without a modal wait, but only when that form is
    ''' not already open. It fills the header from Reciba, the bin and ticket grids from the detail
    ''' tables, and the supplier name from the catalogue. Then it locks the header and unlocks the
    ''' body for editing.
    ''' </summary>
    Private Sub Aceptar()
        If EstaAbierto(FrmReciba2) = False Then
            Dim v As Integer = 0
            Dim c As Integer = 0
            Try
                FrmReciba2.Show()
                With FrmReciba2
                    ' control stays True while the fields are filled and is set back to False only
                    ' after the weight conversions.
                    .control = True

                    ' The cell holds padded text such as "0007". A numeric format leaves a string
                    ' unchanged, and the assignment to an Integer turns it into 7. That is why
                    ' LblFolio shows 7 and the queries below receive the number.
                    v = String.Format("{0:000}", DatosRecibaAvo(1, DatosRecibaAvo.CurrentRow.Index).Value)
                    ' The TOTAL APROVECHADOS value comes from the grid row rather than the
                    ' database.
                    .LblAprovechados.Text = DatosRecibaAvo(5, DatosRecibaAvo.CurrentRow.Index).Value
                    .LblFolio.Text = v
                    Dim sql = New SqlConnection
                    sql.ConnectionString = conection
                    sql.Open()
                    Dim cmd As SqlCommand = New SqlCommand("SELECT * FROM Reciba where Id_Reciba = @id_reciba", sql)
                    cmd.Parameters.AddWithValue("@id_reciba", v)
                    Dim datos As SqlDataReader = cmd.ExecuteReader

                    ' Each Reciba column is copied to its control by position. Assigning a DBNull
                    ' value to a Text property throws, which ends in the Catch below with the form
                    ' only partly filled.
                    While datos.Read
                        IProveedor = datos(1)
                        .LblLote.Text = datos(2)
                        .FechaReciba.Text = datos(3)
                        .LblRendimiento.Text = datos(21)
                        .LblKgsDif.Text = datos(20)
                        .TxtNoAptos.Text = datos(5)
                        .TxtDesecho.Text = datos(19)
                        .LblTotalLote.Text = datos(4)
                        .LblTotalProceso.Text = datos(6)
                        .TxtMSeca.Text = datos(23)
                        .CmbOrigen.Text = datos(24)
                        .TxtBICO.Text = datos(25)
                        .TxtNoHuerto.Text = datos(26)
                        .TxtTara.Text = datos(27)
                        .lblDifTickets.Text = datos(28)
                        .TxtPesoRecibido.Text = datos(29)
                        .Fechalavado.Text = datos(30)
                        .DTLoteProveedor.Text = datos(31)
                        c = datos(32)
                        .TxtObservaciones.Text = datos(34)
                        ' Column 32 drives the check box: 1 checks it and any other value clears
                        ' it.
                        If c = 1 Then
                            .CheckCaja.Checked = True
                        Else
                            .CheckCaja.Checked = False
                        End If
                        .TxtNoFactura.Text = datos(33)
                        .CmbEstadoOrigen.SelectedItem = datos(35)
                    End While

                    ' This connection is closed before the supplier lookup, which uses the
                    ' IProveedor value captured in the loop.
                    sql.Close()

                    Dim conectar1 = New SqlConnection
                    conectar1.ConnectionString = conection
                    conectar1.Open()
                    ' Bin rows whose camara is 'NA' are left out. The ten values are added in an
                    ' order that must match the columns of FrmReciba2's DatosBinsProceso grid.
                    Dim cmd1 = New SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso where Id_Reciba = @id_reciba and camara <> 'NA'", conectar1)
                    cmd1.Parameters.AddWithValue("@id_reciba", v)
                    Dim datos1 = cmd1.ExecuteReader
                    While datos1.Read
                        .DatosBinsProceso.Rows.Add(datos1(2), datos1(3), datos1(9), datos1(15), datos1(16), datos1(17), datos1(18), datos1(20), datos1(21), datos1(22))
                    End While
                    conectar1.Close()

                    Dim sql2 = New SqlConnection
                    sql2.ConnectionString = conection
                    sql2.Open()
                    Dim cmd2 As SqlCommand = New SqlCommand("SELECT * FROM Catalogo_Proveedores where ID_Proveedor = @id_proveedor", sql2)
                    cmd2.Parameters.AddWithValue("@id_proveedor", IProveedor)
                    Dim data2 As SqlDataReader = cmd2.ExecuteReader
                    While data2.Read
                        .TxtProveedor.Text = data2(1)
                    End While
                    sql2.Close()

                    Dim conectar3 = New SqlConnection
                    conectar3.ConnectionString = conection
                    conectar3.Open()
                    ' The ticket rows for this reception fill the four columns of FrmReciba2's
                    ' DatosReciba grid.
                    Dim cmd3 = New SqlCommand("SELECT * FROM Detalle_RecibaTicket where Id_Reciba = @id_reciba", conectar3)
                    cmd3.Parameters.AddWithValue("@id_reciba", v)
                    Dim datos3 = cmd3.ExecuteReader
                    While datos3.Read
                        .DatosReciba.Rows.Add(datos3(2), datos3(3), datos3(4), datos3(5))
                    End While
                    conectar3.Close()
                    .bloquear_encabezado()
                    .desbloquear_cuerpo()

                    ' Converts the stored weights to kilograms by dividing by 2.2046. For example,
                    ' 1000 / 2.2046 = 453.597024..., which the "0.####" format shows as 453.597.
                    ' Text that does not parse as a number throws here and is reported by the
                    ' Catch.
                    .TxtPesoRecibidoKG.Text = Format(CDec(CDbl(.TxtPesoRecibido.Text) / 2.2046), "0.####")
                    .TxtDesechoKG.Text = Format(CDec(CDbl(.TxtDesecho.Text) / 2.2046), "0.####")
                    .control = False

                    ' Runs only after every field and grid is filled and control is back to False.
                    .MostrarViajesReciba()
                End With

            Catch ex As Exception
                ' Any failure, such as no current row or an unconvertible value, is shown as a
                ' message. FrmReciba2 is left open with whatever was loaded before the error.
                MessageBox.Show(ex.Message)
            End Try
            ' Seleccion becomes EDITAR even when loading failed, as long as the form was not
            ' already open.
            Seleccion = "EDITAR"
        End If
    End Sub


    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        Aceptar()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Close()
    End Sub


    ''' <summary>
    ''' Builds a visible Excel workbook for the selected reception. It writes a fixed header block
    ''' in B2:M7, a data block starting at row 9 with labels, a bin and ticket table and a header
    ''' row, and finally totals, observation and signature lines. Nothing happens when the grid is
    ''' empty.
    ''' </summary>
    Private Sub BtnExcel_Click(sender As Object, e As EventArgs) Handles BtnExcel.Click

        If DatosRecibaAvo.RowCount > 0 Then

            ' folio holds the padded text from the grid, for example "0007", and is passed as a
            ' text parameter to the Id_Reciba queries below.
            folio = DatosRecibaAvo(1, DatosRecibaAvo.CurrentRow.Index).Value

            Dim i As Integer = 9
            Dim codigo As Integer = 0
            Dim peso As Decimal = 0
            Dim final As String
            Dim bin As String = ""
            Dim horino As String = ""
            Dim hor As String = ""
            producto = ""
            Dim oExcel As Excel.Application
            Dim oBook As Excel.Workbook
            Dim oSheet As Excel.Worksheet
            ' Excel is shown right away and is never closed here, so the user watches the sheet
            ' being built and saves it from Excel.
            oExcel = New Excel.Application
            oExcel.Visible = True
            oBook = oExcel.Workbooks.Add
            oSheet = oBook.Worksheets.Add
            oSheet.Name = "REPORTE LAVADO FRUTA"

            ''ENCABEZADO''
            oSheet.Range("B2:C7").Merge()
            oSheet.Range("D2:M3").Merge() : oSheet.Range("D2:M3").Interior.ColorIndex = 14 : oSheet.Range("D2:M3").Font.ColorIndex = 2
            oSheet.Range("D4:J5").Merge() : oSheet.Range("K4:M5").Merge()
            oSheet.Range("D6:E6").Merge() : oSheet.Range("F6:G6").Merge() : oSheet.Range("H6:I6").Merge() : oSheet.Range("J6:K6").Merge() : oSheet.Range("L6:M6").Merge()
            oSheet.Range("D7:E7").Merge() : oSheet.Range("F7:G7").Merge() : oSheet.Range("H7:I7").Merge() : oSheet.Range("J7:K7").Merge() : oSheet.Range("L7:M7").Merge()
            ' The header area covers rows 2 to 7 and columns B to M. The data blocks start two
            ' rows below it, at row 9.
            oSheet.Range(oSheet.Cells(2, 2), oSheet.Cells(7, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            oSheet.Range(oSheet.Cells(2, 2), oSheet.Cells(7, 13)).WrapText = True
            oSheet.Range("D2:M7").Font.Name = "Arial"
            oSheet.Range("D2:M3").Value = "EMPRESA EJEMPLO SA DE CV" : oSheet.Range("D2:M3").Font.Bold = True : oSheet.Range("D2:M3").Font.Italic = True
            oSheet.Range("D2:M3").Font.Size = 20 : oSheet.Range("D2:M3").Cells.HorizontalAlignment = Excel.Constants.xlCenter
            oSheet.Range("D4:J5").Value = "BIT 62 'Recepción y lavado de fruta'" : oSheet.Range("D4:J5").Font.Size = 16 : oSheet.Range("D4:J5").Cells.HorizontalAlignment = Excel.Constants.xlCenter
            oSheet.Range("K4:M5").Font.Name = "Arial Narrow" : oSheet.Range("K4:M5").Value = "Av. Ejemplo No.1 Col. Centro C.P. 00000 Ciudad Ejemplo, Mex." : oSheet.Range("K4:M5").Font.Size = 12 : oSheet.Range("K4:M5").Cells.HorizontalAlignment = Excel.Constants.xlCenter
            oSheet.Range("D6:E6").Value = "Fecha de Emision:" : oSheet.Range("D6:E6").Font.Size = 12 : oSheet.Range("D6:E6").Cells.HorizontalAlignment = Excel.Constants.xlCenter
            oSheet.Range("F6:G6").Value = "Ultima Emision:" : oSheet.Range("F6:G6").Font.Size = 12 : oSheet.Range("F6:G6").Cells.HorizontalAlignment = Excel.Constants.xlCenter
            oSheet.Range("H6:I6").Value = "Núm. de Revisión:" : oSheet.Range("H6:I6").Font.Size = 12 : oSheet.Range("H6:I6").Cells.HorizontalAlignment = Excel.Constants.xlCenter
            oSheet.Range("J6:K6").Value = "PRODUCTO" : oSheet.Range("J6:K6").Font.Size = 12 : oSheet.Range("J6:K6").Cells.HorizontalAlignment = Excel.Constants.xlCenter
            oSheet.Range("L6:M6").Value = "Pagina:" : oSheet.Range("L6:M6").Font.Size = 12 : oSheet.Range("L6:M6").Cells.HorizontalAlignment = Excel.Constants.xlCenter
            oSheet.Range("D7:E7").Value = "11/11/2019" : oSheet.Range("D7:E7").Font.Size = 12 : oSheet.Range("D7:E7").Cells.HorizontalAlignment = Excel.Constants.xlCenter
            oSheet.Range("F7:G7").Value = "06/07/2020" : oSheet.Range("F7:G7").Font.Size = 12 : oSheet.Range("F7:G7").Cells.HorizontalAlignment = Excel.Constants.xlCenter
            oSheet.Range("H7:I7").Value = "01" : oSheet.Range("H7:I7").Font.Size = 12 : oSheet.Range("H7:I7").Cells.HorizontalAlignment = Excel.Constants.xlCenter
            oSheet.Range("J7:K7").Value = "Guacamole" : oSheet.Range("J7:K7").Font.Size = 12 : oSheet.Range("J7:K7").Cells.HorizontalAlignment = Excel.Constants.xlCenter
            oSheet.Range("L7:M7").Value = "1 de 1" : oSheet.Range("L7:M7").Font.Size = 12 : oSheet.Range("L7:M7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

            ' The logo is embedded rather than linked, and placed by point offsets over the merged
            ' B2:C7 area. A missing file throws here, before any data is written.
            oSheet.Shapes.AddPicture("C:\WallsEmpresa\GalbeRen-logo.png", MsoTriState.msoFalse, MsoTriState.msoCTrue, 70, 25, 100, 80)

            Dim conectar = New SqlConnection
            conectar.ConnectionString = conection
            conectar.Open()
            Dim cmd = New SqlCommand("SELECT * FROM Reciba WHERE Id_Reciba = @id_reciba", conectar)
            cmd.Parameters.AddWithValue("@id_reciba", folio)
            Dim datos = cmd.ExecuteReader
            ' For each Reciba row with this id, it writes four label rows starting at i, for
            ' example rows 9 to 12. It then skips a row, writes the column header at row 14, and
            ' starts the detail rows at 15.
            While datos.Read

                fecha = datos(3)
                lote = datos(2)
                peso = datos(23)
                codigo = datos(1)
                hor = datos(24)
                horino = datos(25)

                Dim conectar2 = New SqlConnection
                conectar2.ConnectionString = conection
                conectar2.Open()
                Dim cmd2 = New SqlCommand("SELECT * FROM Catalogo_Proveedores WHERE Id_Proveedor  = @id_proveedor", conectar2)
                cmd2.Parameters.AddWithValue("@id_proveedor", codigo)
                Dim data2 = cmd2.ExecuteReader
                While data2.Read
                    final = data2(1).ToString
                End While
                conectar2.Close()

                oSheet.Cells(i, 3) = "Fecha de Recepción:" : oSheet.Cells(i, 3).Interior.ColorIndex = 43 : oSheet.Range(oSheet.Cells(i, 3), oSheet.Cells(i, 4)).Merge()
                oSheet.Cells(i, 5) = fecha : oSheet.Range(oSheet.Cells(i, 5), oSheet.Cells(i, 7)).Merge()
                oSheet.Cells(i, 8) = "Fecha de Lavado" : oSheet.Cells(i, 8).interior.ColorIndex = 43 : oSheet.Range(oSheet.Cells(i, 8), oSheet.Cells(i, 9)).Merge()
                oSheet.Cells(i, 10) = fecha : oSheet.Range(oSheet.Cells(i, 10), oSheet.Cells(i, 12)).Merge()
                oSheet.Range(oSheet.Cells(i, 3), oSheet.Cells(i, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous : oSheet.Range(oSheet.Cells(i, 3), oSheet.Cells(i, 12)).WrapText = True
                i = i + 1
                oSheet.Cells(i, 3) = "Origen de la Fruta" : oSheet.Cells(i, 3).Interior.ColorIndex = 43 : oSheet.Range(oSheet.Cells(i, 3), oSheet.Cells(i, 4)).Merge()
                oSheet.Cells(i, 5) = hor : oSheet.Range(oSheet.Cells(i, 5), oSheet.Cells(i, 7)).Merge()
                oSheet.Cells(i, 8) = "N° de Folio de Bitacora de Cosecha" : oSheet.Cells(i, 8).interior.ColorIndex = 43 : oSheet.Range(oSheet.Cells(i, 8), oSheet.Cells(i, 9)).Merge()
                oSheet.Cells(i, 10) = horino : oSheet.Range(oSheet.Cells(i, 10), oSheet.Cells(i, 12)).Merge()
                oSheet.Range(oSheet.Cells(i, 3), oSheet.Cells(i, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous : oSheet.Range(oSheet.Cells(i, 3), oSheet.Cells(i, 12)).WrapText = True
                i = i + 1
                oSheet.Cells(i, 3) = "Registro de inscripción de huerto" : oSheet.Cells(i, 3).Interior.ColorIndex = 43 : oSheet.Range(oSheet.Cells(i, 3), oSheet.Cells(i, 4)).Merge()
                oSheet.Range(oSheet.Cells(i, 5), oSheet.Cells(i, 7)).Merge()
                oSheet.Cells(i, 8) = "Lote" : oSheet.Cells(i, 8).interior.ColorIndex = 43
                oSheet.Cells(i, 9) = lote : oSheet.Range(oSheet.Cells(i, 9), oSheet.Cells(i, 12)).Merge()
                oSheet.Range(oSheet.Cells(i, 3), oSheet.Cells(i, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous : oSheet.Range(oSheet.Cells(i, 3), oSheet.Cells(i, 12)).WrapText = True
                i = i + 1
                oSheet.Cells(i, 3) = "N° Ticket de pesada" : oSheet.Cells(i, 3).Interior.ColorIndex = 43 : oSheet.Range(oSheet.Cells(i, 3), oSheet.Cells(i, 4)).Merge()
                oSheet.Cells(i, 6) = "Tara de Bin" : oSheet.Cells(i, 6).Interior.ColorIndex = 43 ' Tara
                oSheet.Cells(i, 8) = "% M. Seca" : oSheet.Cells(i, 8).interior.ColorIndex = 43 ' M.S.
                oSheet.Cells(i, 9) = peso
                oSheet.Cells(i, 10) = "Proveedor" : oSheet.Cells(i, 10).interior.ColorIndex = 43 ' Nombre Proveedor
                oSheet.Range(oSheet.Cells(i, 11), oSheet.Cells(i, 12)).Merge()
                oSheet.Cells(i, 11) = final
                oSheet.Range(oSheet.Cells(i, 3), oSheet.Cells(i, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous : oSheet.Range(oSheet.Cells(i, 3), oSheet.Cells(i, 12)).WrapText = True
                ' Skipping two rows leaves one blank row before the table header.
                i = i + 2
                oSheet.Cells(i, 1) = "Bin"
                oSheet.Cells(i, 2) = "Peso de Ticket"
                oSheet.Cells(i, 3) = "Peso de fruta recibida neto"
                oSheet.Cells(i, 4) = "Peso de fruta rechazada neto"
                oSheet.Cells(i, 5) = "Peso de fruta facturada neto"
                oSheet.Cells(i, 6) = "Caracteristicas de la fruta"
                oSheet.Cells(i, 7) = "Hora de Inicio de lavado "
                oSheet.Cells(i, 8) = "Hora de termino de lavado "
                oSheet.Cells(i, 9) = "Tiempo de lavado"
                oSheet.Cells(i, 10) = "Ritmo de lavado"
                oSheet.Cells(i, 11) = "Peso de fruta lavada"
                oSheet.Cells(i, 12) = "Realizo traspado a maduracion"
                oSheet.Cells(i, 13) = "Recibio"
                oSheet.Range(oSheet.Cells(i, 1), oSheet.Cells(i, 13)).Font.Color = 43
                oSheet.Range(oSheet.Cells(i, 1), oSheet.Cells(i, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                oSheet.Range(oSheet.Cells(i, 1), oSheet.Cells(i, 13)).WrapText = True
                oSheet.Range(oSheet.Cells(i, 1), oSheet.Cells(i, 13)).HorizontalAlignment = Excel.Constants.xlCenter
                i = i + 1

                ' H keeps the first detail row so the bin query can write to the same rows as the
                ' tickets.
                Dim H = i
                ' Subconsulta - DESCRIPCION------- 
                Dim conectar3 = New SqlConnection
                conectar3.ConnectionString = conection
                conectar3.Open()
                Dim cmd3 = New SqlCommand("SELECT * FROM Detalle_RecibaTicket WHERE Id_Reciba  = @id_reciba", conectar3)
                cmd3.Parameters.AddWithValue("@id_reciba", folio)
                Dim datos3 = cmd3.ExecuteReader
                While datos3.Read
                    ' Ticket numbers are prepended to the text. Tickets A then B give "B A ".
                    bin = datos3(2) & " " & bin
                    ' Each ticket weight goes into column 2 and column 5.
                    oSheet.Cells(i, 2) = datos3(3)
                    oSheet.Cells(i, 5) = datos3(3)
                    i = i + 1
                End While
                conectar3.Close()
                i = H
                ' Since H is three rows past the ticket-label row, for example 15 - 3 = 12, the
                ' joined ticket numbers land in the value cell next to the ticket label.
                oSheet.Cells(i - 3, 5) = bin

                ' Subconsulta -- Bins Proceso------- TARA DE BINS -----PESO DE BINS ----- CARACTERISTICAS DE LA FRUTA 
                Dim conectar4 = New SqlConnection
                conectar4.ConnectionString = conection
                conectar4.Open()
                Dim cmd4 = New SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso WHERE Id_Reciba  = @id_reciba and camara <>'NA'", conectar4)
                cmd4.Parameters.AddWithValue("@id_reciba", folio)
                Dim datos4 = cmd4.ExecuteReader
                While datos4.Read
                    oSheet.Cells(i, 1) = datos4(2)
                    ' Columns 4 and 5 use the outer Reciba reader, so every bin row shows the same
                    ' values. Column 5 gets column 6 minus column 5, for example 1000 - 50 = 950.
                    ' On rows that have a bin, this replaces the ticket weight written in column 5
                    ' earlier.
                    oSheet.Cells(i, 4) = datos(5)
                    oSheet.Cells(i, 5) = datos(6) - datos(5)
                    oSheet.Cells(i, 6) = datos4(15)
                    oSheet.Cells(i, 11) = datos4(3)
                    oSheet.Range(oSheet.Cells(i, 1), oSheet.Cells(i, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    oSheet.Range(oSheet.Cells(i, 1), oSheet.Cells(i, 13)).WrapText = True
                    oSheet.Range(oSheet.Cells(i, 1), oSheet.Cells(i, 13)).HorizontalAlignment = Excel.Constants.xlCenter
                    i = i + 1
                End While
                conectar4.Close()

                ' Leaves a blank row after the last bin row before the next record's block or the
                ' totals.
                i = i + 2
            End While
            conectar.Close()

            ' The three total labels get merged value cells in G to I. These cells are left empty.
            oSheet.Cells(i, 5) = "Tiempo total de lavado (seg):" : oSheet.Cells(i, 5).Interior.ColorIndex = 43 : oSheet.Range(oSheet.Cells(i, 5), oSheet.Cells(i, 6)).Merge()
            oSheet.Range(oSheet.Cells(i, 7), oSheet.Cells(i, 9)).Merge()

            oSheet.Cells(i + 1, 5) = "Peso total de fruta verde:" : oSheet.Cells(i + 1, 5).Interior.ColorIndex = 43 : oSheet.Range(oSheet.Cells(i + 1, 5), oSheet.Cells(i + 1, 6)).Merge()
            oSheet.Range(oSheet.Cells(i + 1, 7), oSheet.Cells(i + 1, 9)).Merge()

            oSheet.Cells(i + 2, 5) = "Ritmo de produccion:" : oSheet.Cells(i + 2, 5).Interior.ColorIndex = 43 : oSheet.Range(oSheet.Cells(i + 2, 5), oSheet.Cells(i + 2, 6)).Merge()
            oSheet.Range(oSheet.Cells(i + 2, 7), oSheet.Cells(i + 2, 9)).Merge()
            oSheet.Range(oSheet.Cells(i, 5), oSheet.Cells(i + 2, 9)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            oSheet.Range(oSheet.Cells(i, 5), oSheet.Cells(i + 2, 9)).WrapText = True
            oSheet.Range(oSheet.Cells(i, 5), oSheet.Cells(i + 2, 9)).HorizontalAlignment = Excel.Constants.xlCenter
            ' Skips a row after the totals before the observation lines, and skips another row
            ' before the signature lines.
            i = i + 4
            oSheet.Cells(i, 1) = "Observaciones:________________________________________________________________________________________________________"
            oSheet.Cells(i + 1, 1) = "______________________________________________________________________________________________________________________"
            oSheet.Cells(i + 2, 1) = "______________________________________________________________________________________________________________________"
            i = i + 4
            oSheet.Cells(i, 3) = "Realizo:___________________________"
            oSheet.Cells(i, 8) = "Firma de quien verifico:___________________________"
        End If
    End Sub

    Private Sub DatosRecibaAvo_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosRecibaAvo.CellContentClick

    End Sub

    ''' <summary>
    ''' Pressing Enter in the end-date mask reruns the query with the current range.
    ''' </summary>
    Private Sub MaskFfin_KeyDown1(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        If e.KeyCode = Keys.Enter Then
            consulta_RecibaAvo()
        End If
    End Sub

    Private Sub MaskFfin_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskFfin.KeyPress

    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
