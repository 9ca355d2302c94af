' Exports worker access records to a new, visible Excel worksheet named ACCESO, in one of four
' layouts chosen by oprpt. Layout 1 lists the workers of department folio over the picked range.
' Layout 2 lists every worker for the Dim_Periodos period that contains today, layout 3 lists one
' worker, PbISelTRabajador, and layout 4 lists ACTIVO workers with Apoyo EMPAQUE. Each branch
' opens its own connections from conection and builds the same heading rows. It then reads
' Vig_AccesoTrabajador rows and looks up names and departments in Catalogo_Trabajadores and
' Catalogo_Departamentos on other connections, so the outer readers can stay open. For each day it
' turns the two entry/exit pairs into hours through HoraDeAcceso and DateDiff, writes the row, and
' keeps a running total that is written beside a worker's last row when the group changes and once
' more after the loop.
Imports System.Data.SqlClient
Imports System
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports System.Math
Partial Public Class Visitas_Actuales
    Inherits System.Windows.Forms.Form

    ''' <summary>An access time read as text and back to Date; a NULL time is Date.MinValue (00:00).</summary>
    Private Shared Function HoraDeAcceso(valor As Object) As Date
        ' CDate parses the text with the current culture's date and time rules. Every entry and
        ' exit goes through this same conversion, so DateDiff later compares them on one basis.
        Return If(IsDBNull(valor), Date.MinValue, CDate(valor.ToString()))
    End Function

    ''' <summary>
    ''' Chooses one of four report layouts from oprpt; any other value leaves the method without
    ''' doing anything. Every branch starts from DtFechaInicio and DtFechaFin, but branch 2 replaces
    ''' that range with the current period when Dim_Periodos has a row containing today.
    ''' </summary>
    Private Sub BtnExpExcel_Click(sender As System.Object, e As System.EventArgs) Handles BtnExpExcel.Click

        ' vrow is shared by branches 1, 2 and 4 and moves in step with vrow2. It marks the row
        ' where a new worker group begins, so the top border drawn there separates one worker's
        ' rows from the next.
        Dim vrow As Integer = 4

        If oprpt = 1 Then
            ' Three connections to the same database let nested readers run. Without multiple
            ' active result sets, a SqlConnection allows only one open reader at a time, and
            ' conect1 keeps the worker reader open while conectA runs the access queries.
            Dim conect1 As New SqlConnection
            conect1.ConnectionString = conection
            conect1.Open()

            Dim conectA As New SqlConnection
            conectA.ConnectionString = conection
            conectA.Open()

            Dim conectB As New SqlConnection
            conectB.ConnectionString = conection
            conectB.Open()

            ' The Finally block closes all three connections even when a query or an Excel call
            ' throws; the exception still reaches the caller.
            Try

            ' Visible is set before any cell is filled, so the rows appear in the open Excel
            ' window as they are written, and the workbook is left open for the user.
            Dim xlApp = New Microsoft.Office.Interop.Excel.Application ' Create Excel Application
            xlApp.Visible = True ' or False
            Dim wkBook = xlApp.Workbooks.Add ' Create New workbook
            Dim wkSheet As Microsoft.Office.Interop.Excel.Worksheet
            ' Worksheets.Add inserts a fresh sheet into the new workbook, and all the output below
            ' goes to that sheet.
            wkSheet = wkBook.Worksheets.Add()
            wkSheet.Name = "ACCESO"
            xlApp.ActiveWindow.DisplayGridlines = False
            wkSheet.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
            wkSheet.PageSetup.LeftMargin = 0.3 ' entre 0.01 y 3
            wkSheet.PageSetup.RightMargin = 0.3 ' entre 0.01 y 3
            wkSheet.Columns.Font.Size = "9"
            ' Row 1 holds the title in merged A1:E1 and a label in merged F1:G1, aligned right.
            wkSheet.Columns.Range("A1:E1").Merge()
            wkSheet.Columns.Range("F1:G1").Merge()
            wkSheet.Range("A1:G1").Font.fontstyle = "BOLD"
            wkSheet.Cells(1, 1) = "CONTROL DE ACCESO DEL PERSONAL AGRICOLA EJEMPLO"
            wkSheet.Cells(1, 6) = "GALBEREN"

            wkSheet.Range("F1:G1").HorizontalAlignment = Excel.Constants.xlRight
            ' Row 3 is the header bar, with a black fill and white bold 11-point text across A to
            ' J, and data starts on row 4. Column H is headed HORAS and J is headed TOTAL at the
            ' end, while this branch writes each day's hours to J and each worker's sum to K.
            wkSheet.Range("A3:J3").Interior.color = RGB(0, 0, 0)
            wkSheet.Range("A3:J3").Font.color = RGB(255, 255, 255)
            wkSheet.Range("A3:J3").Font.fontstyle = "BOLD"
            wkSheet.Range("A3:J3").Font.size = 11
            wkSheet.Cells(3, 1) = "NOMBRE"
            wkSheet.Cells(3, 2) = "DEPARTAMENTO"
            wkSheet.Cells(3, 3) = "FECHA"
            wkSheet.Cells(3, 4) = "ENTRADA"
            wkSheet.Cells(3, 5) = "SALIDA"
            wkSheet.Cells(3, 6) = "ENTRADA"
            wkSheet.Cells(3, 7) = "SALIDA"
            wkSheet.Cells(3, 8) = "HORAS"

            wkSheet.Range("A3:J3").HorizontalAlignment = Excel.Constants.xlCenter
            Dim vrow2 As Integer = 4

            Dim i As Decimal
            Dim HORAS As Decimal
            Dim HORASF As Decimal
            Dim vFecha1 As Date
            Dim vFecha2 As Date

            ' The two date controls give the range. Only their date part survives the formatting
            ' below.
            vFecha1 = DtFechaInicio.Value
            vFecha2 = DtFechaFin.Value

            Dim vtrabajador As Integer = 0

            i = 0
            HORAS = 0


            Dim vNombre As String = ""
            Dim vFechaIni As String
            Dim vFechaFin As String

            ' The dates are sent as yyyy/MM/dd text, and SQL Server converts them when comparing
            ' with FECHA. BETWEEN includes both end dates.
            vFechaIni = Format(vFecha1, "yyyy/MM/dd")
            vFechaFin = Format(vFecha2, "yyyy/MM/dd")

            ' Counts the workers of department folio first. With none, the whole loop is skipped
            ' and only the final total line runs.
            Dim comando As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Departamento = @folio", conect1)
            comando.Parameters.AddWithValue("@folio", folio)
            Dim ctdg As Integer
            ctdg = Integer.Parse(comando.ExecuteScalar().ToString())

            If ctdg <> 0 Then

                Dim vdepa As Integer = 0
                Dim fdepa As String = ""

                ' Workers are read in id order on conect1. This reader stays open for the whole
                ' loop, which is why every access query inside it uses conectA.
                comando = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Id_Departamento = @folio order by id_trabajador", conect1)
                comando.Parameters.AddWithValue("@folio", folio)
                Dim reader As SqlDataReader
                reader = comando.ExecuteReader()
                While reader.Read()
                    ' reader(0) is taken as the worker id that filters Vig_AccesoTrabajador below;
                    ' later reader(1) gives the name and reader(8) the department text shown in
                    ' the sheet.
                    vtrabajador = reader(0)

                    'Si existe el trabjador

                    Dim command As New SqlCommand("SELECT *  FROM Vig_AccesoTrabajador WHERE FECHA BETWEEN @fechaIni AND @fechaFin and Id_trabajador = @trabajador", conectA)
                    command.Parameters.AddWithValue("@fechaIni", vFechaIni)
                    command.Parameters.AddWithValue("@fechaFin", vFechaFin)
                    command.Parameters.AddWithValue("@trabajador", vtrabajador)
                    Dim ctd As Integer
                    ' ExecuteScalar on this SELECT * returns the first column of the first
                    ' matching row, or Nothing when nothing matches. Nothing converts to 0 here,
                    ' so a worker with no access rows in the range is skipped and gets no border,
                    ' rows or total.
                    ctd = command.ExecuteScalar()


                    'Si hay registros

                    If ctd <> 0 Then

                        ' Before a new worker starts, the previous worker's running total goes in
                        ' column K on that worker's last row (vrow2 - 1). The vrow2 <> 4 test
                        ' skips this for the first group, when no row has been written yet.
                        If vrow2 <> 4 Then
                            wkSheet.Cells(vrow2 - 1, 11).NumberFormat = "[h]:mm"
                            wkSheet.Cells(vrow2 - 1, 11) = ("" & Math.Truncate(HORAS) & ":" & Convert.ToInt32((HORAS Mod 1) * 60) & ":00")

                        End If

                        ' The reset comes after the previous total was written, so each worker's
                        ' sum covers only their own days.
                        HORAS = 0
                        i = 0

                        vNombre = reader(1).ToString()
                        fdepa = reader(8).ToString()


                        ' The top border across A to J on row vrow marks where this worker's rows
                        ' begin.
                        wkSheet.Range(wkSheet.Cells(vrow, 1), wkSheet.Cells(vrow, 10)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous

                        ' Uses the same filter as the probe above, now ordered by date. conectA is
                        ' free for it because ExecuteScalar leaves no reader open.
                        Dim command2 As New SqlCommand("SELECT *  FROM Vig_AccesoTrabajador WHERE FECHA BETWEEN @fechaIni AND @fechaFin and Id_trabajador = @trabajador order by fecha", conectA)
                        command2.Parameters.AddWithValue("@fechaIni", vFechaIni)
                        command2.Parameters.AddWithValue("@fechaFin", vFechaFin)
                        command2.Parameters.AddWithValue("@trabajador", vtrabajador)
                        Dim readerC As SqlDataReader
                        readerC = command2.ExecuteReader()
                        While readerC.Read()
                            ' readerC(2) is the access date; columns 3 to 6 are first entry, first
                            ' exit, second entry and second exit.
                            Dim vFechAcce As Date = readerC(2)
                            Dim vFechaAccesTexto As String = Format(vFechAcce, "yyyy/MM/dd")
                            ' Times are converted to text and back to Date. A NULL column becomes
                            ' Date.MinValue, and a pair with a NULL time counts as 0 hours.
                            Dim vEntrada1 As Date = HoraDeAcceso(readerC(3))
                            Dim vEntrada1Txto As String = Format(vEntrada1, "HH:mm")
                            Dim vSalida1 As Date = HoraDeAcceso(readerC(4))
                            Dim vSalida1Txto As String = Format(vSalida1, "HH:mm")

                            Dim vEntrada2 As Date = HoraDeAcceso(readerC(5))
                            Dim vEntrada2Txto As String = Format(vEntrada2, "HH:mm")
                            Dim vSalida2 As Date = HoraDeAcceso(readerC(6))
                            Dim vSalida2Txto As String = Format(vSalida2, "HH:mm")

                            Dim VHT11 As Decimal
                            Dim VHT22 As Decimal

                            ' DateDiff gives the minutes from entry to exit, and dividing by 60
                            ' gives hours as a fraction. Example: 08:00 to 16:20 is 500 minutes,
                            ' and 500 / 60 = 8.3333 hours.
                            VHT11 = DateDiff(DateInterval.Minute, vEntrada1, vSalida1) / 60
                            VHT22 = DateDiff(DateInterval.Minute, vEntrada2, vSalida2) / 60

                            ' A pair counts 0 when its exit comes before its entry or either time
                            ' is NULL. A NULL entry would otherwise give a large positive span
                            ' from MinValue, and a NULL exit a negative one. Example: entry 14:00
                            ' with a NULL exit gives a negative span and is zeroed.
                            If VHT11 < 0 OrElse IsDBNull(readerC(3)) OrElse IsDBNull(readerC(4)) Then
                                VHT11 = 0
                            End If

                            If VHT22 < 0 OrElse IsDBNull(readerC(5)) OrElse IsDBNull(readerC(6)) Then
                                VHT22 = 0
                            End If

                            ' HORASF is this day's hours. HORAS keeps adding up for the worker
                            ' until the next group resets it.
                            HORASF = VHT11 + VHT22
                            HORAS = HORASF + HORAS



                            ' Name and department are repeated on every row of the worker.
                            wkSheet.Cells(vrow2, 1) = vNombre
                            wkSheet.Cells(vrow2, 2) = fdepa
                            wkSheet.Cells(vrow2, 3) = vFechaAccesTexto
                            wkSheet.Cells(vrow2, 4) = vEntrada1Txto
                            wkSheet.Cells(vrow2, 5) = vSalida1Txto
                            wkSheet.Cells(vrow2, 6) = vEntrada2Txto
                            wkSheet.Cells(vrow2, 7) = vSalida2Txto

                            ' The hours are written as h:m:00 text, which Excel converts to a
                            ' time, and [h]:mm shows hours past 24 without wrapping. Example:
                            ' 8.3333 gives Truncate 8, and 0.3333 * 60 is rounded by
                            ' Convert.ToInt32 to 20, so the cell shows 8:20.
                            wkSheet.Cells(vrow2, 10).NumberFormat = "[h]:mm"
                            wkSheet.Cells(vrow2, 10) = ("" & Math.Truncate(HORASF) & ":" & Convert.ToInt32((HORASF Mod 1) * 60) & ":00")

                            ' Both counters move together, so vrow2 is always the next free row.
                            vrow2 = vrow2 + 1
                            vrow = vrow + 1

                        End While


                        ' Closing readerC frees conectA for the next worker's probe query.
                        readerC.Close()

                    End If

                End While

                reader.Close()
            Else
                'No hay trabajadores del departamento...
            End If
            ' Writes the last worker's sum, since the loop writes a total only when the next
            ' worker begins. If nothing was listed, vrow2 is still 4, so 0:0:00 lands in K3 on the
            ' header row.
            wkSheet.Cells(vrow2 - 1, 11).NumberFormat = "[h]:mm"
            wkSheet.Cells(vrow2 - 1, 11) = ("" & Math.Truncate(HORAS) & ":" & Convert.ToInt32((HORAS Mod 1) * 60) & ":00")

            ' Here TOTAL is written before AutoFit, so column J's width also fits that header.
            wkSheet.Cells(3, 10) = "TOTAL"

            wkSheet.Range("A:Z").EntireColumn.AutoFit()
            Finally
            ' The three connections are closed in order, after the sheet is finished or after a
            ' failure.
            conect1.Close()
            conectA.Close()
            conectB.Close()
            End Try

        ElseIf oprpt = 2 Then

            ' Branch 2 lists every worker's access rows for the current period, grouped by worker
            ' id. conectA reads the access rows, conectB looks up the worker and conectC the
            ' department, while the outer readers stay open.
            Dim conectA As New SqlConnection
            conectA.ConnectionString = conection
            conectA.Open()

            Dim conectB As New SqlConnection
            conectB.ConnectionString = conection
            conectB.Open()

            Dim conectC As New SqlConnection
            conectC.ConnectionString = conection
            conectC.Open()

            Dim xlApp = New Microsoft.Office.Interop.Excel.Application ' Create Excel Application
            xlApp.Visible = True ' or False
            Dim wkBook = xlApp.Workbooks.Add ' Create New workbook
            Dim wkSheet As Microsoft.Office.Interop.Excel.Worksheet
            wkSheet = wkBook.Worksheets.Add()
            wkSheet.Name = "ACCESO"
            xlApp.ActiveWindow.DisplayGridlines = False
            wkSheet.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
            wkSheet.PageSetup.LeftMargin = 0.3 ' entre 0.01 y 3
            wkSheet.PageSetup.RightMargin = 0.3 ' entre 0.01 y 3
            wkSheet.Columns.Font.Size = "9"
            wkSheet.Columns.Range("A1:E1").Merge()
            wkSheet.Columns.Range("F1:G1").Merge()
            wkSheet.Range("A1:G1").Font.fontstyle = "BOLD"
            ' The title text differs slightly from branch 1; the rest of the header block matches.
            wkSheet.Cells(1, 1) = "CONTROL DE ACCESO AGRICOLA EJEMPLO"
            wkSheet.Cells(1, 6) = "GALBEREN"

            wkSheet.Range("F1:G1").HorizontalAlignment = Excel.Constants.xlRight
            wkSheet.Range("A3:J3").Interior.color = RGB(0, 0, 0)
            wkSheet.Range("A3:J3").Font.color = RGB(255, 255, 255)
            wkSheet.Range("A3:J3").Font.fontstyle = "BOLD"
            wkSheet.Range("A3:J3").Font.size = 11
            wkSheet.Cells(3, 1) = "NOMBRE"
            wkSheet.Cells(3, 2) = "DEPARTAMENTO"
            wkSheet.Cells(3, 3) = "FECHA"
            wkSheet.Cells(3, 4) = "ENTRADA"
            wkSheet.Cells(3, 5) = "SALIDA"
            wkSheet.Cells(3, 6) = "ENTRADA"
            wkSheet.Cells(3, 7) = "SALIDA"
            wkSheet.Cells(3, 8) = "HORAS"

            wkSheet.Range("A3:J3").HorizontalAlignment = Excel.Constants.xlCenter
            Dim vrow2 As Integer = 4

            Dim i As Decimal
            Dim vcont As Integer = 0

            Dim vFecha1 As Date
            Dim vFecha2 As Date
            Dim HORAS As Decimal
            Dim HORASF As Decimal

            vFecha1 = DtFechaInicio.Value
            vFecha2 = DtFechaFin.Value

            i = 0
            HORAS = 0

            Dim Vtrabajador As String = ""
            Dim vIdPrev As Integer = 0
            Dim depa As Integer = 0
            Dim DepaDesc As String = ""

            Dim CtdgSem As Integer = 0
            Dim CtdgYear As Integer = 0

            ' The picked start date is replaced by today, and the Dim_Periodos row that contains
            ' today supplies the range. If several rows match, the last one read wins. If none
            ' match, vFecha1 stays today and vFecha2 keeps the DtFechaFin value.
            vFecha1 = Date.Today
            Dim comando01 As New SqlCommand("select distinct(isnull(year(Fecha_Inicio),'0')), semana, fecha_inicio, fecha_fin  from Dim_Periodos  where Fecha_Inicio <= @fecha and Fecha_Fin >= @fecha", conectA)
            comando01.Parameters.AddWithValue("@fecha", Format(vFecha1, "yyyy/MM/dd"))
            Dim readerP As SqlDataReader
            readerP = comando01.ExecuteReader()
            While readerP.Read()

                CtdgYear = readerP(0)
                CtdgSem = readerP(1)
                vFecha1 = readerP(2)
                vFecha2 = readerP(3)
            End While
            ' Closing conectA also closes readerP, which is still open, so the reopened connection
            ' can run the next command.
            conectA.Close()

            conectA.Open()

            Dim vFechaIni As String
            Dim vFechaFin As String

            vFechaIni = Format(vFecha1, "yyyy/MM/dd")
            vFechaFin = Format(vFecha2, "yyyy/MM/dd")

            ' Counts the access rows in the period. With none, only the final total line runs,
            ' which writes 0:0:00 into K3.
            Dim commando01 As New SqlCommand("SELECT COUNT(*) FROM Vig_AccesoTrabajador WHERE FECHA BETWEEN @fechaIni AND @fechaFin", conectA)
            commando01.Parameters.AddWithValue("@fechaIni", vFechaIni)
            commando01.Parameters.AddWithValue("@fechaFin", vFechaFin)
            Dim ctd As Integer
            ctd = Integer.Parse(commando01.ExecuteScalar().ToString())

            If ctd <> 0 Then

                Dim vtotaltra As Integer = 0
                Dim fdepa As String = ""

                ' Ordering by Id_Trabajador and then Fecha keeps each worker's days together and
                ' in date order, which the grouping on id changes below depends on.
                commando01 = New SqlCommand("SELECT * FROM Vig_AccesoTrabajador WHERE FECHA BETWEEN @fechaIni AND @fechaFin order by Id_Trabajador, Fecha", conectA)
                commando01.Parameters.AddWithValue("@fechaIni", vFechaIni)
                commando01.Parameters.AddWithValue("@fechaFin", vFechaFin)
                Dim reader01 As SqlDataReader
                reader01 = commando01.ExecuteReader()
                While reader01.Read()

                    ' reader01(1) is the worker id and reader01(7) a flag whose zero value marks
                    ' the day as absent. Both go through text and are converted back to Integer
                    ' implicitly.
                    Dim vtrabajad1 As Integer = reader01(1).ToString()
                    Dim vAsistio02 As Integer = reader01(7).ToString()

                    ' A count of 0 skips the catalog reader below, and the name and department
                    ' then stay blank for this worker.
                    Dim commando02 As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Trabajador = @trabajador", conectB)
                    commando02.Parameters.AddWithValue("@trabajador", vtrabajad1)
                    Dim ctrab02 As Integer
                    ctrab02 = commando02.ExecuteScalar()


                    ' A new group starts when the worker id changes. Vtrabajador and DepaDesc are
                    ' cleared then, so a worker id with no catalog entry is listed with a blank
                    ' name and department and totalled on its own.
                    If vrow2 = 4 OrElse vtrabajad1 <> vIdPrev Then
                        ' No earlier total exists on the first row. Otherwise the previous
                        ' worker's total goes in column K on that worker's last row.
                        If vrow2 <> 4 Then
                            wkSheet.Cells(vrow2 - 1, 11).NumberFormat = "[h]:mm"
                            wkSheet.Cells(vrow2 - 1, 11) = ("" & Math.Truncate(HORAS) & ":" & Convert.ToInt32((HORAS Mod 1) * 60) & ":00")

                        End If

                        HORAS = 0
                        i = 0
                        ' vrow equals vrow2 at this point, so the border sits above this worker's
                        ' first row.
                        wkSheet.Range(wkSheet.Cells(vrow, 1), wkSheet.Cells(vrow, 10)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
                        Vtrabajador = ""
                        DepaDesc = ""
                        ' vIdPrev keeps the id so the next access row can tell whether the worker
                        ' changed.
                        vIdPrev = vtrabajad1
                    End If

                    If ctrab02 <> 0 Then

                        ' The catalog is read again for every access row, not once per worker.
                        ' Column 1 gives the name and column 7 the department id.
                        commando02 = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Id_Trabajador = @trabajador", conectB)
                        commando02.Parameters.AddWithValue("@trabajador", vtrabajad1)
                        Dim readerT As SqlDataReader
                        readerT = commando02.ExecuteReader()
                        While readerT.Read()
                            Vtrabajador = readerT(1).ToString()
                            depa = readerT(7).ToString()

                            ' conectC is used because readerT still holds conectB open.
                            Dim commando04 As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Id_Departamento = @departamento", conectC)
                            commando04.Parameters.AddWithValue("@departamento", depa)
                            Dim ctd4 As Integer
                            ctd4 = commando04.ExecuteScalar()


                            If ctd4 <> 0 Then

                                ' If several department rows match, the description from the last
                                ' one read is kept.
                                commando04 = New SqlCommand("SELECT * FROM Catalogo_Departamentos WHERE Id_Departamento = @departamento", conectC)
                                commando04.Parameters.AddWithValue("@departamento", depa)
                                Dim reader4 As SqlDataReader
                                reader4 = commando04.ExecuteReader()
                                While reader4.Read()

                                    DepaDesc = reader4(1).ToString()

                                End While

                                ' Closing reader4 frees conectC for the department lookup on the
                                ' next access row.
                                reader4.Close()

                            End If

                        End While

                        ' Closing readerT frees conectB for the next row's catalog count.
                        readerT.Close()

                    End If


                    Dim vFechAcce As Date = reader01(2)
                    Dim vFechaAccesTexto As String = Format(vFechAcce, "yyyy/MM/dd")
                    Dim vEntrada1 As Date = HoraDeAcceso(reader01(3))
                    Dim vEntrada1Txto As String = Format(vEntrada1, "HH:mm")
                    Dim vSalida1 As Date = HoraDeAcceso(reader01(4))
                    Dim vSalida1Txto As String = Format(vSalida1, "HH:mm")

                    Dim vEntrada2 As Date = HoraDeAcceso(reader01(5))
                    Dim vEntrada2Txto As String = Format(vEntrada2, "HH:mm")
                    Dim vSalida2 As Date = HoraDeAcceso(reader01(6))
                    Dim vSalida2Txto As String = Format(vSalida2, "HH:mm")

                    Dim VHT1 As Decimal
                    Dim VHT2 As Decimal


                    ' Pair hours are computed with the same rules as in branch 1, even for absent
                    ' days. Only the running total and the display depend on the attendance flag.
                    VHT1 = DateDiff(DateInterval.Minute, vEntrada1, vSalida1) / 60
                    VHT2 = DateDiff(DateInterval.Minute, vEntrada2, vSalida2) / 60

                    If VHT1 < 0 OrElse IsDBNull(reader01(3)) OrElse IsDBNull(reader01(4)) Then
                        VHT1 = 0
                    End If

                    If VHT2 < 0 OrElse IsDBNull(reader01(5)) OrElse IsDBNull(reader01(6)) Then
                        VHT2 = 0
                    End If

                    HORASF = VHT1 + VHT2
                    ' Only attended days add their hours to the running total.
                    If vAsistio02 <> 0 Then
                        HORAS = HORASF + HORAS
                    End If

                    wkSheet.Cells(vrow2, 1) = Vtrabajador
                    wkSheet.Cells(vrow2, 2) = DepaDesc
                    wkSheet.Cells(vrow2, 3) = vFechaAccesTexto


                    ' Present days show the four times and the day's hours in J. Absent days leave
                    ' D to G empty and show AUSENTE in red in J.
                    If vAsistio02 <> 0 Then

                        wkSheet.Cells(vrow2, 4) = vEntrada1Txto
                        wkSheet.Cells(vrow2, 5) = vSalida1Txto
                        wkSheet.Cells(vrow2, 6) = vEntrada2Txto
                        wkSheet.Cells(vrow2, 7) = vSalida2Txto

                        wkSheet.Cells(vrow2, 10).NumberFormat = "[h]:mm"
                        wkSheet.Cells(vrow2, 10) = ("" & Math.Truncate(HORASF) & ":" & Convert.ToInt32((HORASF Mod 1) * 60) & ":00")

                    Else
                        wkSheet.Cells(vrow2, 10) = "AUSENTE"
                        wkSheet.Cells(vrow2, 10).font.color = System.Drawing.Color.Red

                    End If

                    ' vrow advances with vrow2 so the next group's border lands on its first row.
                    vrow2 = vrow2 + 1
                    vrow = vrow + 1

                End While

                reader01.Close()


            Else
                'No hay registros

            End If
            wkSheet.Cells(vrow2 - 1, 11).NumberFormat = "[h]:mm"
            ' Writes the total for the last worker in the week, because the loop only writes a
            ' total on a change of worker.
            wkSheet.Cells(vrow2 - 1, 11) = ("" & Math.Truncate(HORAS) & ":" & Convert.ToInt32((HORAS Mod 1) * 60) & ":00")

            ' Here AutoFit runs before TOTAL is written, so J's width is fitted without that
            ' header text.
            wkSheet.Range("A:Z").EntireColumn.AutoFit()
            wkSheet.Cells(3, 10) = "TOTAL"
            conectA.Close()
            conectB.Close()
            conectC.Close()

        ElseIf oprpt = 3 Then
            ' Branch 3 lists one worker, PbISelTRabajador, over the picked range in date order.
            ' With one worker there are no groups, so it draws no borders and leaves vrow alone.
            Dim conectA As New SqlConnection
            conectA.ConnectionString = conection
            conectA.Open()

            Dim conectB As New SqlConnection
            conectB.ConnectionString = conection
            conectB.Open()

            Dim conectC As New SqlConnection
            conectC.ConnectionString = conection
            conectC.Open()


            Dim xlApp = New Microsoft.Office.Interop.Excel.Application ' Create Excel Application
            xlApp.Visible = True ' or False
            Dim wkBook = xlApp.Workbooks.Add ' Create New workbook
            Dim wkSheet As Microsoft.Office.Interop.Excel.Worksheet
            wkSheet = wkBook.Worksheets.Add()
            wkSheet.Name = "ACCESO"
            xlApp.ActiveWindow.DisplayGridlines = False
            wkSheet.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
            wkSheet.PageSetup.LeftMargin = 0.3 ' entre 0.01 y 3
            wkSheet.PageSetup.RightMargin = 0.3 ' entre 0.01 y 3
            wkSheet.Columns.Font.Size = "9"
            wkSheet.Columns.Range("A1:E1").Merge()
            wkSheet.Columns.Range("F1:G1").Merge()
            wkSheet.Range("A1:G1").Font.fontstyle = "BOLD"
            wkSheet.Cells(1, 1) = "CONTROL DE ACCESO AGRICOLA EJEMPLO"
            wkSheet.Cells(1, 6) = "GALBEREN"

            ' Right alignment here spans F1:J1, while the merged label still covers F1:G1.
            wkSheet.Range("F1:J1").HorizontalAlignment = Excel.Constants.xlRight
            wkSheet.Range("A3:J3").Interior.color = RGB(0, 0, 0)
            wkSheet.Range("A3:J3").Font.color = RGB(255, 255, 255)
            wkSheet.Range("A3:J3").Font.fontstyle = "BOLD"
            wkSheet.Range("A3:J3").Font.size = 11
            wkSheet.Cells(3, 1) = "NOMBRE"
            wkSheet.Cells(3, 2) = "DEPARTAMENTO"
            wkSheet.Cells(3, 3) = "FECHA"
            wkSheet.Cells(3, 4) = "ENTRADA"
            wkSheet.Cells(3, 5) = "SALIDA"
            wkSheet.Cells(3, 6) = "ENTRADA"
            wkSheet.Cells(3, 7) = "SALIDA"
            wkSheet.Cells(3, 8) = "HORAS"

            wkSheet.Range("A3:J3").HorizontalAlignment = Excel.Constants.xlCenter
            Dim vrow2 As Integer = 4

            Dim vFecha1 As Date
            Dim vFecha2 As Date
            Dim HORAS As Decimal
            Dim HORASF As Decimal

            vFecha1 = DtFechaInicio.Value
            vFecha2 = DtFechaFin.Value

            HORAS = 0

            Dim vFechaIni As String
            Dim vFechaFin As String

            vFechaIni = Format(vFecha1, "yyyy/MM/dd")
            vFechaFin = Format(vFecha2, "yyyy/MM/dd")

            ' Counting first means an empty result writes no data rows and no total, so the sheet
            ' keeps only its headers.
            Dim commando01 As New SqlCommand("SELECT COUNT(*) FROM Vig_AccesoTrabajador WHERE Id_Trabajador = @trabajador and FECHA BETWEEN @fechaIni AND @fechaFin", conectA)
            commando01.Parameters.AddWithValue("@trabajador", PbISelTRabajador)
            commando01.Parameters.AddWithValue("@fechaIni", vFechaIni)
            commando01.Parameters.AddWithValue("@fechaFin", vFechaFin)
            Dim VCnt As Integer
            VCnt = Integer.Parse(commando01.ExecuteScalar().ToString())

            If VCnt <> 0 Then

                Dim vdepa As Integer = 0
                Dim fdepa As String = ""

                ' The date order makes the sheet read as one timeline for the selected worker.
                commando01 = New SqlCommand("SELECT * FROM Vig_AccesoTrabajador WHERE Id_Trabajador = @trabajador and FECHA BETWEEN @fechaIni AND @fechaFin order by fecha", conectA)
                commando01.Parameters.AddWithValue("@trabajador", PbISelTRabajador)
                commando01.Parameters.AddWithValue("@fechaIni", vFechaIni)
                commando01.Parameters.AddWithValue("@fechaFin", vFechaFin)
                Dim reader01 As SqlDataReader
                reader01 = commando01.ExecuteReader()
                While reader01.Read()

                    Dim vtrabajad1 As Integer = reader01(1).ToString()
                    ' vNombre is reset on each row, but fdepa is declared outside the loop. A row
                    ' whose department is not found therefore keeps the previous department text.
                    Dim vNombre As String = ""


                    ' Every row carries the same worker id, so this lookup finds the same name
                    ' each time.
                    Dim commando02 As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Trabajador = @trabajador", conectB)
                    commando02.Parameters.AddWithValue("@trabajador", vtrabajad1)
                    Dim ctrab02 As Integer
                    ctrab02 = commando02.ExecuteScalar()


                    If ctrab02 <> 0 Then

                        commando02 = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Id_Trabajador = @trabajador", conectB)
                        commando02.Parameters.AddWithValue("@trabajador", vtrabajad1)
                        Dim readerT As SqlDataReader
                        readerT = commando02.ExecuteReader()
                        While readerT.Read()
                            vNombre = readerT(1).ToString()
                            vdepa = readerT(7).ToString()

                            Dim commando04 As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Id_Departamento = @departamento", conectC)
                            commando04.Parameters.AddWithValue("@departamento", vdepa)
                            Dim ctd4 As Integer
                            ctd4 = commando04.ExecuteScalar()

                            If ctd4 <> 0 Then

                                commando04 = New SqlCommand("SELECT * FROM Catalogo_Departamentos WHERE Id_Departamento = @departamento", conectC)
                                commando04.Parameters.AddWithValue("@departamento", vdepa)
                                Dim reader4 As SqlDataReader
                                reader4 = commando04.ExecuteReader()
                                While reader4.Read()

                                    fdepa = reader4(1).ToString()

                                End While

                                reader4.Close()

                            End If

                        End While

                        readerT.Close()

                    End If

                    Dim vFechAcce As Date = reader01(2)
                    Dim vFechaAccesTexto As String = Format(vFechAcce, "yyyy/MM/dd")
                    Dim vEntrada1 As Date = HoraDeAcceso(reader01(3))
                    Dim vEntrada1Txto As String = Format(vEntrada1, "HH:mm")
                    Dim vSalida1 As Date = HoraDeAcceso(reader01(4))
                    Dim vSalida1Txto As String = Format(vSalida1, "HH:mm")

                    Dim vEntrada2 As Date = HoraDeAcceso(reader01(5))
                    Dim vEntrada2Txto As String = Format(vEntrada2, "HH:mm")
                    Dim vSalida2 As Date = HoraDeAcceso(reader01(6))
                    Dim vSalida2Txto As String = Format(vSalida2, "HH:mm")

                    Dim VHT1 As Decimal
                    Dim VHT2 As Decimal


                    ' The per-pair hours and the zeroing rules match the other branches.
                    VHT1 = DateDiff(DateInterval.Minute, vEntrada1, vSalida1) / 60
                    VHT2 = DateDiff(DateInterval.Minute, vEntrada2, vSalida2) / 60

                    If VHT1 < 0 OrElse IsDBNull(reader01(3)) OrElse IsDBNull(reader01(4)) Then
                        VHT1 = 0
                    End If

                    If VHT2 < 0 OrElse IsDBNull(reader01(5)) OrElse IsDBNull(reader01(6)) Then
                        VHT2 = 0
                    End If

                    HORASF = VHT1 + VHT2
                    HORAS = HORASF + HORAS

                    wkSheet.Cells(vrow2, 1) = vNombre
                    wkSheet.Cells(vrow2, 2) = fdepa
                    wkSheet.Cells(vrow2, 3) = vFechaAccesTexto
                    wkSheet.Cells(vrow2, 4) = vEntrada1Txto
                    wkSheet.Cells(vrow2, 5) = vSalida1Txto
                    wkSheet.Cells(vrow2, 6) = vEntrada2Txto
                    wkSheet.Cells(vrow2, 7) = vSalida2Txto

                    ' This branch puts each day's hours under HORAS in column H and the worker's
                    ' total in column J.
                    wkSheet.Cells(vrow2, 8).NumberFormat = "[h]:mm"
                    wkSheet.Cells(vrow2, 8) = ("" & Math.Truncate(HORASF) & ":" & Convert.ToInt32((HORASF Mod 1) * 60) & ":00")

                    vrow2 = vrow2 + 1

                End While

                reader01.Close()

                ' The total sits in J on the last listed row. It is written inside the VCnt test,
                ' so nothing is written to the header row when the result is empty.
                wkSheet.Cells(vrow2 - 1, 10).NumberFormat = "[h]:mm"
                wkSheet.Cells(vrow2 - 1, 10) = ("" & Math.Truncate(HORAS) & ":" & Convert.ToInt32((HORAS Mod 1) * 60) & ":00")


            End If


            wkSheet.Range("A:Z").EntireColumn.AutoFit()
            wkSheet.Cells(3, 10) = "TOTAL"

            conectA.Close()
            conectB.Close()
            conectC.Close()

        ElseIf oprpt = 4 Then


            ' Branch 4 lists ACTIVO workers with Apoyo EMPAQUE over the picked range, grouped by
            ' name, with the department looked up per worker.
            Dim conectA As New SqlConnection
            conectA.ConnectionString = conection
            conectA.Open()

            Dim conectB As New SqlConnection
            conectB.ConnectionString = conection
            conectB.Open()

            Dim conectC As New SqlConnection
            conectC.ConnectionString = conection
            conectC.Open()

            Dim xlApp = New Microsoft.Office.Interop.Excel.Application ' Create Excel Application
            xlApp.Visible = True ' or False
            Dim wkBook = xlApp.Workbooks.Add ' Create New workbook
            Dim wkSheet As Microsoft.Office.Interop.Excel.Worksheet
            wkSheet = wkBook.Worksheets.Add()
            wkSheet.Name = "ACCESO"
            xlApp.ActiveWindow.DisplayGridlines = False
            wkSheet.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
            wkSheet.PageSetup.LeftMargin = 0.3 ' entre 0.01 y 3
            wkSheet.PageSetup.RightMargin = 0.3 ' entre 0.01 y 3
            wkSheet.Columns.Font.Size = "9"
            wkSheet.Columns.Range("A1:E1").Merge()
            wkSheet.Columns.Range("F1:G1").Merge()
            wkSheet.Range("A1:G1").Font.fontstyle = "BOLD"
            wkSheet.Cells(1, 1) = "CONTROL DE ACCESO AGRICOLA EJEMPLO"
            wkSheet.Cells(1, 6) = "GALBEREN"

            wkSheet.Range("F1:G1").HorizontalAlignment = Excel.Constants.xlRight
            wkSheet.Range("A3:J3").Interior.color = RGB(0, 0, 0)
            wkSheet.Range("A3:J3").Font.color = RGB(255, 255, 255)
            wkSheet.Range("A3:J3").Font.fontstyle = "BOLD"
            wkSheet.Range("A3:J3").Font.size = 11
            wkSheet.Cells(3, 1) = "NOMBRE"
            wkSheet.Cells(3, 2) = "DEPARTAMENTO"
            wkSheet.Cells(3, 3) = "FECHA"
            wkSheet.Cells(3, 4) = "ENTRADA"
            wkSheet.Cells(3, 5) = "SALIDA"
            wkSheet.Cells(3, 6) = "ENTRADA"
            wkSheet.Cells(3, 7) = "SALIDA"
            wkSheet.Cells(3, 8) = "HORAS"

            wkSheet.Range("A3:J3").HorizontalAlignment = Excel.Constants.xlCenter
            Dim vrow2 As Integer = 4

            Dim i As Decimal
            Dim vcont As Integer = 0

            Dim vFecha1 As Date
            Dim vFecha2 As Date
            Dim HORAS As Decimal
            Dim HORASF As Decimal

            vFecha1 = DtFechaInicio.Value
            vFecha2 = DtFechaFin.Value

            i = 0
            HORAS = 0

            Dim Vtrabajador As String = ""


            Dim vFechaIni As String
            Dim vFechaFin As String

            vFechaIni = Format(vFecha1, "yyyy/MM/dd")
            vFechaFin = Format(vFecha2, "yyyy/MM/dd")

            ' This count covers all workers in the range, not only EMPAQUE ones, so a nonzero
            ' count can still be followed by an empty join below.
            Dim commando01 As New SqlCommand("SELECT COUNT(*) FROM Vig_AccesoTrabajador WHERE FECHA BETWEEN @fechaIni AND @fechaFin", conectA)
            commando01.Parameters.AddWithValue("@fechaIni", vFechaIni)
            commando01.Parameters.AddWithValue("@fechaFin", vFechaFin)
            Dim ctd As Integer
            ctd = Integer.Parse(commando01.ExecuteScalar().ToString())

            If ctd <> 0 Then


                Dim vdepa As Integer = 0
                Dim fdepa As String = ""

                ' This query lists the access rows within the chosen range of ACTIVO workers with
                ' Apoyo EMPAQUE. Only the Vig_AccesoTrabajador columns are returned, so index 1 is
                ' AT.Id_Trabajador. Ordering by Nombre keeps each worker's rows together for the
                ' name-change grouping below.
                commando01 = New SqlCommand("SELECT AT.* FROM Catalogo_Trabajadores CT inner join Vig_AccesoTrabajador AT on ct.Id_Trabajador = at.Id_Trabajador  WHERE AT.FECHA BETWEEN @fechaIni AND @fechaFin and CT.Status = 'ACTIVO' and CT.Apoyo = 'EMPAQUE' order by Nombre", conectA)
                commando01.Parameters.AddWithValue("@fechaIni", vFechaIni)
                commando01.Parameters.AddWithValue("@fechaFin", vFechaFin)
                Dim reader01 As SqlDataReader
                reader01 = commando01.ExecuteReader()
                While reader01.Read()

                    Dim vIdTrabajador As Integer

                    ' The Integer receives the id text through implicit conversion.
                    vIdTrabajador = reader01(1).ToString()

                    ' The current row came from Vig_AccesoTrabajador for this id, so this count,
                    ' which has no date filter, is at least 1, and the catalog lookup below always
                    ' runs.
                    Dim commando02 As New SqlCommand("SELECT COUNT(*) FROM Vig_AccesoTrabajador  WHERE Id_Trabajador = @trabajador", conectB)
                    commando02.Parameters.AddWithValue("@trabajador", vIdTrabajador)
                    Dim ctd02 As Integer
                    ctd02 = commando02.ExecuteScalar()


                    If ctd02 <> 0 Then


                        commando02 = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Id_Trabajador = @trabajador", conectB)
                        commando02.Parameters.AddWithValue("@trabajador", vIdTrabajador)
                        Dim readerT As SqlDataReader
                        readerT = commando02.ExecuteReader()
                        While readerT.Read()

                            ' A new group is detected by comparing names, not ids. Vtrabajador
                            ' starts empty, so the first row always starts a group, and adjacent
                            ' rows of two workers with the same name fall into one group.
                            If Vtrabajador = readerT(1).ToString() Then
                            Else
                                ' This is skipped for the first group because nothing has been
                                ' listed yet. Otherwise the previous name's total goes in column K
                                ' on its last row.
                                If vrow2 <> 4 Then
                                    wkSheet.Cells(vrow2 - 1, 11).NumberFormat = "[h]:mm"
                                    wkSheet.Cells(vrow2 - 1, 11) = ("" & Math.Truncate(HORAS) & ":" & Convert.ToInt32((HORAS Mod 1) * 60) & ":00")

                                End If

                                HORAS = 0
                                i = 0
                                wkSheet.Range(wkSheet.Cells(vrow, 1), wkSheet.Cells(vrow, 10)).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous

                            End If


                            ' The name is stored after the comparison, so the next access row
                            ' compares against it.
                            Vtrabajador = readerT(1).ToString()
                            ' vdepa is an Integer, so column 7's value is converted implicitly and
                            ' then used to find the department text.
                            vdepa = readerT(7).ToString()

                            Dim commando04 As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Id_Departamento = @departamento", conectC)
                            commando04.Parameters.AddWithValue("@departamento", vdepa)
                            Dim ctd4 As Integer
                            ctd4 = commando04.ExecuteScalar()


                            ' When no department matches, fdepa keeps the text from an earlier
                            ' worker.
                            If ctd4 <> 0 Then

                                commando04 = New SqlCommand("SELECT * FROM Catalogo_Departamentos WHERE Id_Departamento = @departamento", conectC)
                                commando04.Parameters.AddWithValue("@departamento", vdepa)
                                Dim reader4 As SqlDataReader
                                reader4 = commando04.ExecuteReader()
                                While reader4.Read()

                                    fdepa = reader4(1).ToString()

                                End While

                                reader4.Close()

                            End If



                        End While

                        ' Closing readerT frees conectB for the next row's count query.
                        readerT.Close()

                    End If

                    ' Indices 2 to 6 are the Vig_AccesoTrabajador date and time columns.
                    Dim vFechAcce As Date = reader01(2)
                    Dim vFechaAccesTexto As String = Format(vFechAcce, "yyyy/MM/dd")
                    Dim vEntrada1 As Date = HoraDeAcceso(reader01(3))
                    Dim vEntrada1Txto As String = Format(vEntrada1, "HH:mm")
                    Dim vSalida1 As Date = HoraDeAcceso(reader01(4))
                    Dim vSalida1Txto As String = Format(vSalida1, "HH:mm")

                    Dim vEntrada2 As Date = HoraDeAcceso(reader01(5))
                    Dim vEntrada2Txto As String = Format(vEntrada2, "HH:mm")
                    Dim vSalida2 As Date = HoraDeAcceso(reader01(6))
                    Dim vSalida2Txto As String = Format(vSalida2, "HH:mm")

                    Dim VHT1 As Decimal
                    Dim VHT2 As Decimal


                    ' Worked example: 07:00 to 12:30 and 13:30 to 17:00 give 5.5 + 3.5 = 9 hours,
                    ' and Convert.ToInt32(0 * 60) is 0, so the cell text is 9:0:00.
                    VHT1 = DateDiff(DateInterval.Minute, vEntrada1, vSalida1) / 60
                    VHT2 = DateDiff(DateInterval.Minute, vEntrada2, vSalida2) / 60

                    If VHT1 < 0 OrElse IsDBNull(reader01(3)) OrElse IsDBNull(reader01(4)) Then
                        VHT1 = 0
                    End If

                    If VHT2 < 0 OrElse IsDBNull(reader01(5)) OrElse IsDBNull(reader01(6)) Then
                        VHT2 = 0
                    End If

                    HORASF = VHT1 + VHT2
                    HORAS = HORASF + HORAS

                    wkSheet.Cells(vrow2, 1) = Vtrabajador
                    wkSheet.Cells(vrow2, 2) = fdepa
                    wkSheet.Cells(vrow2, 3) = vFechaAccesTexto
                    wkSheet.Cells(vrow2, 4) = vEntrada1Txto
                    wkSheet.Cells(vrow2, 5) = vSalida1Txto
                    wkSheet.Cells(vrow2, 6) = vEntrada2Txto
                    wkSheet.Cells(vrow2, 7) = vSalida2Txto

                    wkSheet.Cells(vrow2, 10).NumberFormat = "[h]:mm"
                    ' Each day's hours go to J, as in branches 1 and 2, and the group total goes
                    ' to K.
                    wkSheet.Cells(vrow2, 10) = ("" & Math.Truncate(HORASF) & ":" & Convert.ToInt32((HORASF Mod 1) * 60) & ":00")

                    vrow2 = vrow2 + 1
                    vrow = vrow + 1

                End While

                reader01.Close()
            End If
            ' Writes the last group's total after the loop. With an empty result it lands in K3 on
            ' the header row.
            wkSheet.Cells(vrow2 - 1, 11).NumberFormat = "[h]:mm"
            wkSheet.Cells(vrow2 - 1, 11) = ("" & Math.Truncate(HORAS) & ":" & Convert.ToInt32((HORAS Mod 1) * 60) & ":00")
            ' AutoFit runs before TOTAL is written, as in branches 2 and 3.
            wkSheet.Range("A:Z").EntireColumn.AutoFit()
            wkSheet.Cells(3, 10) = "TOTAL"
            conectA.Close()
            conectB.Close()
            conectC.Close()
        End If
    End Sub


End Class
