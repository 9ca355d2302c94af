' Manages one week of daily fruit projections. Choosing a week seeds the Dim_Fecha and
' Fact_ProyeccionFruta tables with a row per day, then loads those rows into an editable grid with
' a totals grid below it. Each committed cell edit writes the whole row back, recomputes that
' row's compliance and reloads both grids from the database. The selected week travels in shared
' values (PbId, PBISemana, PBIPeriodo) and in the form fields FechaConsulta and Itiempo; Dim_Fecha
' fills Itiempo and the seeding loop reads it, so Dim_Fecha must run after FechaConsulta is set. A
' further button exports the week to a workbook and a PDF and mails them.
Imports System.Threading
Imports System.Globalization
Imports System.Data.SqlClient
Imports System.Text
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.IO

Public Class FrmSolicitudFruta

    ''' <summary>
    ''' Day being worked on. The Activated handler and generar_archivo set it to the period's start,
    ''' each seeding pass moves it one day forward, and Dim_Fecha reads it.
    ''' </summary>
    Dim FechaConsulta As Date

    ''' <summary>
    ''' Outputs of Dim_Fecha: the three week numbers it writes into a new Dim_Fecha row, and
    ''' Itiempo, the Id_Tiempo of the row for FechaConsulta. The seeding loop uses Itiempo to find
    ''' or create that day's projection.
    ''' </summary>
    Dim Isemana, IsemanaAcopio, Isemanald, Itiempo As Integer
    ''' <summary>
    ''' Key of the current grid row, taken from the hidden CLAVE column by DatosPedidos_Click.
    ''' </summary>
    Dim IPSemana As Integer = 0
    ''' <summary>
    ''' Reassigned each time the grid shows an editing control. Because it is WithEvents, the
    ''' KeyPress filter below follows whichever text box is being edited. It is detached when a
    ''' combo or checkbox editor leaves the field Nothing.
    ''' </summary>
    Private WithEvents cellTextBox As DataGridViewTextBoxEditingControl
    Private WithEvents dtp As New DateTimePicker
    Private WithEvents checkbox As New DataGridViewCheckBoxColumn

    ''' <summary>
    ''' Rebuilds both grids for the week in PBISemana and the year in PBIPeriodo. It resets the
    ''' columns and adds one row per Fact_ProyeccionFruta row in date order, coloured by status and
    ''' verified state. It then sums the week into the totals row and the compliance label. If the
    ''' week has no rows, nothing is rebuilt and both grids keep what they already show. It is
    ''' called after a week is seeded and, through BeginInvoke, after every saved edit.
    ''' </summary>
    Public Sub consultar_proyeccion()

        Dim BSWL, verificado_valor As Boolean
        BSWL = False

        Dim Conexion = New SqlClient.SqlConnection
        Conexion.ConnectionString = conectionAGROBI
        Conexion.Open()
        ' Joins through dim_fecha because projection rows carry only Id_Tiempo. The week filter is
        ' on SemanaLD, the value Dim_Fecha takes from the second date range of Dim_Periodos.
        Dim CContratos = New SqlClient.SqlCommand("select count(*) from Fact_ProyeccionFruta FP inner join dim_fecha DF on FP.id_tiempo = DF.id_tiempo where df.semanald = " & PBISemana & " and df.año = " & PBIPeriodo & "", Conexion)
        Dim ConCContratos As Integer = CContratos.ExecuteScalar().ToString

        If Not ConCContratos = 0 Then
            ' Mono raises CellValueChanged for every cell that Rows.Add fills: the fill runs unjoined.
            RemoveHandler DatosPedidos.CellValueChanged, AddressOf DatosPedidos_CellValueChanged
            ' Both layouts are rebuilt before filling. formato_distribucion clears rows and
            ' columns, and clearing the totals columns also drops the old totals row, so the
            ' totals row added later is always row 0.
            formato_distribucion()
            formato_total()

            CContratos = New SqlClient.SqlCommand("select fecha,fp.* from Fact_ProyeccionFruta FP inner join dim_fecha DF on FP.id_tiempo = DF.id_tiempo where  df.semanald = " & PBISemana & " and df.año = " & PBIPeriodo & " order by fecha ", Conexion)
            Dim ConRD0 As SqlDataReader = CContratos.ExecuteReader
            Dim x As Integer = 0

            Do While ConRD0.Read

                ' Position 13 of the reader drives the VERIFICADO checkbox: 0 leaves it unchecked,
                ' and any other value checks it.
                If ConRD0(13) = 0 Then
                    BSWL = False
                Else
                    BSWL = True
                End If

                ' Reader positions are 'fecha' followed by the table's own column order, so adding
                ' or reordering Fact_ProyeccionFruta columns shifts every index here and in
                ' generar_archivo. Position 1 fills the hidden CLAVE column, which the edit
                ' handler uses as Id_FactProyeccionFruta. Position 5 is scaled by 100 into a
                ' percentage, and the DETALLE ENTREGA button cell gets an empty string.
                DatosPedidos.Rows.Add(ConRD0(1), Format(ConRD0(0), "dddd") & " " & Format(ConRD0(0), "dd-MM-yyyy"), Format(ConRD0(3), "##0.00"), Format(ConRD0(4), "##0.00"), Format(ConRD0(14), "##0.00"), Format(ConRD0(15), "##0.00"), Format(ConRD0(5) * 100, "##0.00"), ConRD0(6), Format(ConRD0(9), "##0.00"), Format(ConRD0(10), "##0.00"), Format(ConRD0(11), "dd-MM-yyyy"), ConRD0(8), "", BSWL)

                ' Status colours paint columns 0 to 11 only, leaving the button and checkbox to
                ' the verified colouring below. A status other than these four keeps the default
                ' cell colours. generar_archivo uses the same four colours for its rows.
                If ConRD0(8) = "CANCELADO" Then
                    DatosPedidos.Item(0, x).Style.BackColor = Color.FromArgb(255, 0, 0)
                    DatosPedidos.Item(1, x).Style.BackColor = Color.FromArgb(255, 0, 0)
                    DatosPedidos.Item(2, x).Style.BackColor = Color.FromArgb(255, 0, 0)
                    DatosPedidos.Item(3, x).Style.BackColor = Color.FromArgb(255, 0, 0)
                    DatosPedidos.Item(4, x).Style.BackColor = Color.FromArgb(255, 0, 0)
                    DatosPedidos.Item(5, x).Style.BackColor = Color.FromArgb(255, 0, 0)
                    DatosPedidos.Item(6, x).Style.BackColor = Color.FromArgb(255, 0, 0)
                    DatosPedidos.Item(7, x).Style.BackColor = Color.FromArgb(255, 0, 0)
                    DatosPedidos.Item(8, x).Style.BackColor = Color.FromArgb(255, 0, 0)
                    DatosPedidos.Item(9, x).Style.BackColor = Color.FromArgb(255, 0, 0)
                    DatosPedidos.Item(10, x).Style.BackColor = Color.FromArgb(255, 0, 0)
                    DatosPedidos.Item(11, x).Style.BackColor = Color.FromArgb(255, 0, 0)
                ElseIf ConRD0(8) = "SIN LEER" Then
                    DatosPedidos.Item(0, x).Style.BackColor = Color.FromArgb(255, 255, 255)
                    DatosPedidos.Item(1, x).Style.BackColor = Color.FromArgb(255, 255, 255)
                    DatosPedidos.Item(2, x).Style.BackColor = Color.FromArgb(255, 255, 255)
                    DatosPedidos.Item(3, x).Style.BackColor = Color.FromArgb(255, 255, 255)
                    DatosPedidos.Item(4, x).Style.BackColor = Color.FromArgb(255, 255, 255)
                    DatosPedidos.Item(5, x).Style.BackColor = Color.FromArgb(255, 255, 255)
                    DatosPedidos.Item(6, x).Style.BackColor = Color.FromArgb(255, 255, 255)
                    DatosPedidos.Item(7, x).Style.BackColor = Color.FromArgb(255, 255, 255)
                    DatosPedidos.Item(8, x).Style.BackColor = Color.FromArgb(255, 255, 255)
                    DatosPedidos.Item(9, x).Style.BackColor = Color.FromArgb(255, 255, 255)
                    DatosPedidos.Item(10, x).Style.BackColor = Color.FromArgb(255, 255, 255)
                    DatosPedidos.Item(11, x).Style.BackColor = Color.FromArgb(255, 255, 255)
                ElseIf ConRD0(8) = "STAND BY" Then
                    DatosPedidos.Item(0, x).Style.BackColor = Color.FromArgb(255, 255, 0)
                    DatosPedidos.Item(1, x).Style.BackColor = Color.FromArgb(255, 255, 0)
                    DatosPedidos.Item(2, x).Style.BackColor = Color.FromArgb(255, 255, 0)
                    DatosPedidos.Item(3, x).Style.BackColor = Color.FromArgb(255, 255, 0)
                    DatosPedidos.Item(4, x).Style.BackColor = Color.FromArgb(255, 255, 0)
                    DatosPedidos.Item(5, x).Style.BackColor = Color.FromArgb(255, 255, 0)
                    DatosPedidos.Item(6, x).Style.BackColor = Color.FromArgb(255, 255, 0)
                    DatosPedidos.Item(7, x).Style.BackColor = Color.FromArgb(255, 255, 0)
                    DatosPedidos.Item(8, x).Style.BackColor = Color.FromArgb(255, 255, 0)
                    DatosPedidos.Item(9, x).Style.BackColor = Color.FromArgb(255, 255, 0)
                    DatosPedidos.Item(10, x).Style.BackColor = Color.FromArgb(255, 255, 0)
                    DatosPedidos.Item(11, x).Style.BackColor = Color.FromArgb(255, 255, 0)
                ElseIf ConRD0(8) = "CONFIRMADO" Then
                    DatosPedidos.Item(0, x).Style.BackColor = Color.FromArgb(146, 208, 80)
                    DatosPedidos.Item(1, x).Style.BackColor = Color.FromArgb(146, 208, 80)
                    DatosPedidos.Item(2, x).Style.BackColor = Color.FromArgb(146, 208, 80)
                    DatosPedidos.Item(3, x).Style.BackColor = Color.FromArgb(146, 208, 80)
                    DatosPedidos.Item(4, x).Style.BackColor = Color.FromArgb(146, 208, 80)
                    DatosPedidos.Item(5, x).Style.BackColor = Color.FromArgb(146, 208, 80)
                    DatosPedidos.Item(6, x).Style.BackColor = Color.FromArgb(146, 208, 80)
                    DatosPedidos.Item(7, x).Style.BackColor = Color.FromArgb(146, 208, 80)
                    DatosPedidos.Item(8, x).Style.BackColor = Color.FromArgb(146, 208, 80)
                    DatosPedidos.Item(9, x).Style.BackColor = Color.FromArgb(146, 208, 80)
                    DatosPedidos.Item(10, x).Style.BackColor = Color.FromArgb(146, 208, 80)
                    DatosPedidos.Item(11, x).Style.BackColor = Color.FromArgb(146, 208, 80)
                End If

                ' A verified row (position 13 equal to 1) turns its button and checkbox light blue
                ' and locks the checkbox, so verification cannot be undone from the grid. Other
                ' non-zero values check the box but set neither the colour nor the lock.
                If ConRD0(13) = 0 Then
                    DatosPedidos.Item(12, x).Style.BackColor = Color.White
                    DatosPedidos.Item(13, x).Style.BackColor = Color.White
                ElseIf ConRD0(13) = 1 Then
                    DatosPedidos.Item(12, x).Style.BackColor = Color.LightBlue
                    DatosPedidos.Item(13, x).Style.BackColor = Color.LightBlue
                    DatosPedidos.Item(13, x).ReadOnly = True
                End If

                ' x tracks the index of the row just added. It matches the index Rows.Add returns
                ' because the grid was emptied before the loop.
                x += 1
            Loop
            ConRD0.Close()
            AddHandler DatosPedidos.CellValueChanged, AddressOf DatosPedidos_CellValueChanged


            Dim Fruta, Comprada, PorcCump, PorcCump1, PorcCump2, TFruta, TComprada As Decimal

            Fruta = 0
            Comprada = 0
            PorcCump = 0
            PorcCump1 = 0
            PorcCump2 = 0
            TFruta = 0
            TComprada = 0


            ' Week totals count only rows whose status is neither CANCELADO nor SIN LEER, so
            ' freshly seeded rows (status SIN LEER) add nothing. ISNULL turns each sum into 0 when
            ' no row qualifies. The single result row overwrites the four zeroed totals.
            Dim CContratos3 = New SqlClient.SqlCommand("select ISNULL(sum(fp.planeado),'0'), ISNULL(sum(fp.entregado),'0'),ISNULL(sum(fp.Planeado_Canica),'0'), ISNULL(sum(fp.Entregado_Canica),'0') from Fact_ProyeccionFruta FP inner join dim_fecha DF on FP.id_tiempo = DF.id_tiempo where  df.semanald = " & PBISemana & " and df.año = " & PBIPeriodo & " and fp.estatus <> 'CANCELADO' and fp.estatus <> 'SIN LEER'", Conexion)
            Dim ConRD2 As SqlDataReader = CContratos3.ExecuteReader
            Do While ConRD2.Read
                Fruta = ConRD2(0)
                Comprada = ConRD2(1)
                TFruta = ConRD2(2)
                TComprada = ConRD2(3)
            Loop
            ConRD2.Close()

            ' Compliance picks a formula by which plans are non-zero. Process only gives
            ' delivered/planned, canica only gives its own ratio, and both give the plain average
            ' of the two. Each ratio is rounded to two decimals by the Format round trip. Example:
            ' 10 t planned and 7 delivered for process, with 20 and 5 for canica, gives 0.70 and
            ' 0.25, averaged to 0.475. With both plans at zero, PorcCump stays 0.
            If Not Fruta = 0 And TFruta = 0 Then
                PorcCump = Format(Comprada / Fruta, "##0.00")
            ElseIf TFruta <> 0 And Fruta = 0 Then
                PorcCump = Format(TComprada / TFruta, "##0.00")
            ElseIf TFruta <> 0 And Fruta <> 0 Then
                PorcCump1 = Format(Comprada / Fruta, "##0.00")
                PorcCump2 = Format(TComprada / TFruta, "##0.00")
                PorcCump = (PorcCump1 + PorcCump2) / 2
            End If

            ' The label takes the fraction, which the % format multiplies by 100, so 0.475 shows
            ' as 47.50%. The totals row is given the value already multiplied by 100.
            LblCumplimiento.Text = Format(PorcCump, "##0.00%")
            Datos_Total.Rows.Add("", "TOTALES: ", Fruta, Comprada, TFruta, TComprada, Format(PorcCump * 100, "##0.00"))
            ' Converted to a percentage for the bands below. 40 or less paints the totals row red,
            ' above 40 up to 70 yellow, and above 70 green. The 0.475 example becomes 47.5 and
            ' lands in yellow; a week with nothing planned is 0 and red.
            PorcCump = PorcCump * 100

            If PorcCump <= 40 Then

                Datos_Total.Item(0, 0).Style.BackColor = Color.FromArgb(255, 0, 0)
                Datos_Total.Item(1, 0).Style.BackColor = Color.FromArgb(255, 0, 0)
                Datos_Total.Item(2, 0).Style.BackColor = Color.FromArgb(255, 0, 0)
                Datos_Total.Item(3, 0).Style.BackColor = Color.FromArgb(255, 0, 0)
                Datos_Total.Item(4, 0).Style.BackColor = Color.FromArgb(255, 0, 0)
                Datos_Total.Item(5, 0).Style.BackColor = Color.FromArgb(255, 0, 0)
                Datos_Total.Item(6, 0).Style.BackColor = Color.FromArgb(255, 0, 0)
            ElseIf PorcCump > 40 And PorcCump <= 70 Then
                Datos_Total.Item(0, 0).Style.BackColor = Color.FromArgb(255, 255, 0)
                Datos_Total.Item(1, 0).Style.BackColor = Color.FromArgb(255, 255, 0)
                Datos_Total.Item(2, 0).Style.BackColor = Color.FromArgb(255, 255, 0)
                Datos_Total.Item(3, 0).Style.BackColor = Color.FromArgb(255, 255, 0)
                Datos_Total.Item(4, 0).Style.BackColor = Color.FromArgb(255, 255, 0)
                Datos_Total.Item(5, 0).Style.BackColor = Color.FromArgb(255, 255, 0)
                Datos_Total.Item(6, 0).Style.BackColor = Color.FromArgb(255, 255, 0)
            ElseIf PorcCump > 70 Then
                Datos_Total.Item(0, 0).Style.BackColor = Color.FromArgb(146, 208, 80)
                Datos_Total.Item(1, 0).Style.BackColor = Color.FromArgb(146, 208, 80)
                Datos_Total.Item(2, 0).Style.BackColor = Color.FromArgb(146, 208, 80)
                Datos_Total.Item(3, 0).Style.BackColor = Color.FromArgb(146, 208, 80)
                Datos_Total.Item(4, 0).Style.BackColor = Color.FromArgb(146, 208, 80)
                Datos_Total.Item(5, 0).Style.BackColor = Color.FromArgb(146, 208, 80)
                Datos_Total.Item(6, 0).Style.BackColor = Color.FromArgb(146, 208, 80)
            End If
        End If

        ' One connection serves the count and every reader above, and it is closed on both the
        ' empty and the filled path.
        Conexion.Close()

    End Sub

    ''' <summary>
    ''' Finds the Dim_Fecha row for FechaConsulta, creating it when absent, and leaves its Id_Tiempo
    ''' in Itiempo. A new row takes its calendar parts from the date and its names from the current
    ''' and en-US cultures. Its week numbers come from the Dim_Periodos rows whose date ranges cover
    ''' the day.
    ''' </summary>
    Private Sub Dim_Fecha()

        Dim Hoy As Date = Date.Today
        Dim Conexion = New SqlClient.SqlConnection
        Conexion.ConnectionString = conectionAGROBI
        Conexion.Open()
        ' Dates are matched as yyyy-MM-dd text, so the comparison does not depend on the culture's
        ' date format.
        Dim ConsultaFecha As SqlCommand = New SqlCommand("SELECT count(*) FROM Dim_Fecha WHERE Fecha  = '" & Format(FechaConsulta, "yyyy-MM-dd") & "'", Conexion)
        Dim ConFecha As Integer = ConsultaFecha.ExecuteScalar

        If ConFecha = 0 Then
            Dim Idioma As CultureInfo = Thread.CurrentThread.CurrentUICulture
            ' Spanish names come from the current culture through Format and ToString. English
            ' names come from a fixed en-US culture, so the English columns are the same on every
            ' machine.
            Dim isoCultureInfo As New CultureInfo("en-US", False)
            Dim isoTextInfo As DateTimeFormatInfo = isoCultureInfo.DateTimeFormat
            Dim Dia_Fecha As Integer = FechaConsulta.Day
            Dim Mes_Fecha As Integer = FechaConsulta.Month
            Dim Año_Fecha As Integer = FechaConsulta.Year
            Dim Nombre_DIa_Semana_ESP As String = FechaConsulta.ToString("dddd").ToUpper
            Dim Nombre_Mes_Semana_ESP As String = Format(FechaConsulta, "MMMM").ToUpper
            Dim Nombre_Mes_Semana_ENG As String = isoTextInfo.MonthNames(FechaConsulta.Month - 1).ToUpper
            Dim Nombre_DIa_Semana_ENG As String = isoTextInfo.DayNames(FechaConsulta.DayOfWeek).ToUpper
            ' DayOfWeek counts from Sunday = 0, so the stored day number runs from 2 for Sunday to
            ' 8 for Saturday; Monday, for example, stores 3.
            Dim Numero_DIa_Semana As Integer = FechaConsulta.DayOfWeek + 2
            ' A month name that contains a period is cut at the first one before title-casing, so
            ' only the text before it is stored.
            Dim index As Integer = Nombre_Mes_Semana_ESP.IndexOf("."c)

            If index = -1 Then
                Nombre_Mes_Semana_ESP = Idioma.TextInfo.ToTitleCase(Nombre_Mes_Semana_ESP)
            Else
                Nombre_Mes_Semana_ESP = Idioma.TextInfo.ToTitleCase(Nombre_Mes_Semana_ESP.Substring(0, index))
            End If

            Dim Conexion2 = New SqlClient.SqlConnection
            Conexion2.ConnectionString = conectionAGROBI
            Conexion2.Open()
            ' The first date range (fecha_inicio to fecha_fin) supplies the week at position 3 and
            ' the acopio week at position 4, written as Semana and Semana_Agro. If several periods
            ' cover the day, the last one read wins.
            Dim CContratos1 As New SqlClient.SqlCommand("SELECT * FROM Dim_Periodos where fecha_inicio  <=  '" & Format(FechaConsulta, "yyyy-MM-dd") & "' and fecha_fin  >=  '" & Format(FechaConsulta, "yyyy-MM-dd") & "'", Conexion2)
            Dim ConRD1 As SqlDataReader = CContratos1.ExecuteReader
            Do While ConRD1.Read
                Isemana = ConRD1(3)
                IsemanaAcopio = ConRD1(4)

            Loop
            ConRD1.Close()


            ' The second range (fecha_inicio2 to fecha_fin2) supplies position 7, stored as
            ' SemanaLD, which is the week consultar_proyeccion and generar_archivo filter on.
            Dim CContratos3 As New SqlClient.SqlCommand("SELECT * FROM Dim_Periodos where fecha_inicio2  <=  '" & Format(FechaConsulta, "yyyy-MM-dd") & "' and fecha_fin2  >=  '" & Format(FechaConsulta, "yyyy-MM-dd") & "'", Conexion2)

            Dim ConRD3 As SqlDataReader = CContratos3.ExecuteReader
            Do While ConRD3.Read
                Isemanald = ConRD3(7)
            Loop
            ConRD3.Close()

            Conexion2.Close()

            ' Numero_DIa_Mes repeats the day of the month, and Fecha_carga records the day the row
            ' was created.
            ConsultaFecha = New SqlCommand("INSERT INTO Dim_Fecha (Fecha, Año, Mes, Dia, Semana, Semana_Agro, Numero_DIa_Semana, Numero_DIa_Mes, Nombre_DIa_Semana_ESP, Nombre_DIa_Semana_ENG, Nombre_Mes_Semana_ESP, Nombre_Mes_Semana_ENG, Fecha_carga, SemanaLD) VALUES ('" & Format(FechaConsulta, "yyyy-MM-dd") & "', " & Año_Fecha & "," & Mes_Fecha & ", " & Dia_Fecha & "," & Isemana & "," & IsemanaAcopio & "," & Numero_DIa_Semana & ", " & Dia_Fecha & ", '" & Nombre_DIa_Semana_ESP & "', '" & Nombre_DIa_Semana_ENG & "', '" & Nombre_Mes_Semana_ESP & "', '" & Nombre_Mes_Semana_ENG & "',  '" & Format(Hoy, "yyyy/MM/dd") & "'," & Isemanald & ")", Conexion)
            ConsultaFecha.ExecuteNonQuery()

            ' The new row's id is read back as the highest Id_Tiempo in the table. This relies on
            ' ids growing with each insert.
            Dim CContratos As New SqlClient.SqlCommand("SELECT max(Id_Tiempo) FROM Dim_Fecha ", Conexion)
            Dim ConRD0 As SqlDataReader = CContratos.ExecuteReader
            Do While ConRD0.Read
                Itiempo = ConRD0(0)
            Loop
            ConRD0.Close()

        Else
            ' For an existing row, position 0 is taken as its Id_Tiempo.
            Dim CContratos As New SqlClient.SqlCommand("SELECT * FROM Dim_Fecha WHERE  fecha  = '" & Format(FechaConsulta, "yyyy-MM-dd") & "'", Conexion)
            Dim ConRD0 As SqlDataReader = CContratos.ExecuteReader
            Do While ConRD0.Read
                Itiempo = ConRD0(0)
            Loop
            ConRD0.Close()
        End If
        Conexion.Close()
    End Sub

    ''' <summary>
    ''' Lays out the seven-column totals grid. A hidden first column and a label column line up with
    ''' the daily grid's hidden key and date columns. They are followed by the process and canica
    ''' totals and the overall percentage. Columns are addressed by index because the names PLANEADO
    ''' and ENTREGADO repeat.
    ''' </summary>
    Private Sub formato_total()

        Datos_Total.Columns.Clear()
        Datos_Total.Columns.Add("", "")
        Datos_Total.Columns.Add("", "")
        Datos_Total.Columns.Add("PLANEADO", "TOTAL PROCESO")
        Datos_Total.Columns.Add("ENTREGADO", "TOTAL ENTREGADAS")
        Datos_Total.Columns.Add("PLANEADO", "TOTAL CANICA")
        Datos_Total.Columns.Add("ENTREGADO", "TOTAL ENTREGADAS")
        Datos_Total.Columns.Add("%", "TOTAL %")

        ' These widths repeat those of the daily grid's first seven columns, so each total sits
        ' under its daily column.
        Datos_Total.Columns(0).Width = 65
        Datos_Total.Columns(1).Width = 110
        Datos_Total.Columns(2).Width = 110
        Datos_Total.Columns(3).Width = 110
        Datos_Total.Columns(4).Width = 110
        Datos_Total.Columns(5).Width = 110
        Datos_Total.Columns(6).Width = 140

        Datos_Total.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Total.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Total.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Total.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Total.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Total.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Total.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Total.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Datos_Total.Columns(0).Visible = False
        Datos_Total.Columns(0).ReadOnly = False
        Datos_Total.Columns(1).ReadOnly = False
        Datos_Total.Columns(2).ReadOnly = False
        Datos_Total.Columns(3).ReadOnly = False
        Datos_Total.Columns(4).ReadOnly = False
        Datos_Total.Columns(5).ReadOnly = False
        Datos_Total.Columns(6).ReadOnly = False

    End Sub

    ''' <summary>
    ''' Resets the daily grid to its fourteen columns, dropping every row, and clears the compliance
    ''' label. Other methods address cells by index, so the order added here fixes the layout: 0
    ''' hidden key, 1 date, 2 to 5 process and canica tonnages, 6 percent, 7 fruit type, 8 and 9
    ''' prices, 10 delivery date, 11 status, 12 detail button, 13 verified checkbox.
    ''' </summary>
    Private Sub formato_distribucion()
        LblCumplimiento.Text = "-"

        Dim col_3 As New DataGridViewCheckBoxColumn
        col_3.Name = "Verificado"
        col_3.HeaderText = "VERIFICADO"

        Dim cbo_1 As New DataGridViewComboBoxColumn
        cbo_1.Name = "Estatus"
        cbo_1.HeaderText = "ESTATUS"
        ' The status list must hold the exact texts stored in the database and tested by the
        ' colouring code. A stored value missing from a combo's items is reported through
        ' DataError, which this form cancels.
        cbo_1.Items.Add("CONFIRMADO")
        cbo_1.Items.Add("STAND BY")
        cbo_1.Items.Add("CANCELADO")
        cbo_1.Items.Add("SIN LEER")

        Dim cbo_2 As New DataGridViewComboBoxColumn
        cbo_2.Name = "TipoFruta"
        cbo_2.HeaderText = "TIPO FRUTA"
        cbo_2.Items.Add("PROCESO")
        cbo_2.Items.Add("CANICA")
        cbo_2.Items.Add("PROCESO/CANICA")

        Dim col_5 As New DataGridViewButtonColumn
        col_5.Name = "Btn"
        col_5.HeaderText = "DETALLE ENTREGA"

        DatosPedidos.Rows.Clear()
        DatosPedidos.Columns.Clear()
        DatosPedidos.Columns.Add("CLAVE", "CLAVE")
        DatosPedidos.Columns.Add("FECHA", "FECHA")
        DatosPedidos.Columns.Add("PLANEADO", "TN. PLANEADAS PROCESO")
        DatosPedidos.Columns.Add("ENTREGADO", "TN. PROCESO ENTREGADAS")
        DatosPedidos.Columns.Add("PLANEADO", "TN. PLANEADAS CANICA")
        DatosPedidos.Columns.Add("ENTREGADO", "TN. CANICA ENTREGADAS")
        DatosPedidos.Columns.Add("%", "%")
        DatosPedidos.Columns.Add(cbo_2)
        DatosPedidos.Columns.Add("PRECIO MAXIMO", "PRECIO MINIMO")
        DatosPedidos.Columns.Add("PRECIO MAXIMO", "PRECIO MAXIMO")
        DatosPedidos.Columns.Add("PRECIO MAXIMO", "FECHA ENTREGADA")
        DatosPedidos.Columns.Add(cbo_1)
        DatosPedidos.Columns.Add(col_5)
        DatosPedidos.Columns.Add(col_3)

        DatosPedidos.Columns(0).Width = 65
        DatosPedidos.Columns(1).Width = 110
        DatosPedidos.Columns(2).Width = 110
        DatosPedidos.Columns(3).Width = 110
        DatosPedidos.Columns(4).Width = 110
        DatosPedidos.Columns(5).Width = 110
        DatosPedidos.Columns(6).Width = 140
        DatosPedidos.Columns(7).Width = 130
        DatosPedidos.Columns(8).Width = 130
        DatosPedidos.Columns(9).Width = 130
        DatosPedidos.Columns(10).Width = 90
        DatosPedidos.Columns(13).Width = 75

        DatosPedidos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DatosPedidos.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        DatosPedidos.Columns(0).Visible = False
        ' Date, percentage and delivery date are not editable. The date comes from Dim_Fecha, and
        ' the percentage is recomputed on every save.
        DatosPedidos.Columns(1).ReadOnly = True
        DatosPedidos.Columns(6).ReadOnly = True
        DatosPedidos.Columns(10).ReadOnly = True

    End Sub

    ''' <summary>
    ''' Seleccionar runs this once the week dialog closes, and so may Activated. The work runs
    ''' only when a selection has raised SeleccionSemana, and the flag is cleared so later
    ''' activations do nothing.
    ''' </summary>
    Private Sub FrmSolicitudFruta_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If SeleccionSemana = True Then

            'Label Fechas de Consulta
            Dim Conexion4 = New SqlClient.SqlConnection
            Conexion4.ConnectionString = conectionAGROBI
            Conexion4.Open()
            ' PbId selects the Dim_Periodos row. A count of zero (Nothing for an Integer) skips
            ' the label and leaves FechaConsulta unchanged.
            Dim CConsulta2 = New SqlClient.SqlCommand("SELECT COUNT(*) FROM Dim_Periodos WHERE Id_periodo =" & PbId & "", Conexion4)
            Dim Cconrd2 As Integer = CConsulta2.ExecuteScalar().ToString
            If Not Cconrd2 = Nothing Then
                CConsulta2 = New SqlClient.SqlCommand("SELECT *   FROM Dim_Periodos  WHERE Id_periodo =" & PbId & "", Conexion4)
                Dim CONRD05 As SqlDataReader = CConsulta2.ExecuteReader
                Do While CONRD05.Read()
                    ' Position 7 is the week number, and positions 5 and 6 are the start and end
                    ' dates. The start date becomes the first day to seed.
                    LFechas.Text = "Semana: " & CONRD05(7) & " del " & Format(CONRD05(5), "dd/MM/yyyy") & " al " & Format(CONRD05(6), "dd/MM/yyyy")
                    FechaConsulta = Format(CONRD05(5), "dd/MM/yyyy")
                Loop
                CONRD05.Close()

            End If
            Conexion4.Close()

            SeleccionSemana = False


            ' Seeds six consecutive days from the period's start. The counter runs from 1 to 6,
            ' and each pass handles FechaConsulta and then moves it forward, so it ends six days
            ' past the start. Example: a start on Monday covers Monday to Saturday.
            Dim Secuencia_dias As Integer = 1
            Do
                Dim Conexion = New SqlClient.SqlConnection
                Conexion.ConnectionString = conectionAGROBI
                Conexion.Open()

                ' Must run before the count below, since it sets Itiempo for the current
                ' FechaConsulta.
                Call Dim_Fecha()

                Dim Condatos0 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT COUNT(*) FROM Fact_ProyeccionFruta WHERE id_tiempo =" & Itiempo & "", Conexion)
                Dim ConCondatos0 As Integer = Condatos0.ExecuteScalar().ToString
                ' A count of zero (equal to Nothing) means the day has no projection yet. A
                ' placeholder row is then inserted with zero tonnages and prices, type CANICA,
                ' status SIN LEER and today's date as delivery date. Days that already have a row
                ' are left alone, so selecting the same week again adds no duplicates.
                If ConCondatos0 = Nothing Then
                    CConsulta2 = New SqlClient.SqlCommand("INSERT INTO Fact_ProyeccionFruta (Id_Tiempo, Planeado, Entregado, Cumplimiento, TipoFruta, Precio, Estatus, PrecioMIN, PrecioMAX, FechaEntrega, Verificado, Planeado_Canica, Entregado_Canica) VALUES (" & Itiempo & ",  0, 0, 0,'CANICA', 0, 'SIN LEER',0,0,'" & Format(Date.Today, "yyyy-MM-dd") & "',0, 0, 0)", Conexion)
                    CConsulta2.ExecuteScalar()

                End If
                Conexion.Close()

                'Incrementar fecha para el siguiente ciclo
                Me.FechaConsulta = Me.FechaConsulta.AddDays(1)
                Secuencia_dias += 1

            Loop While Secuencia_dias <= 6

            ' Loads the grid once all six days exist. Rows are found by PBISemana and PBIPeriodo,
            ' not by the dates just seeded.
            Call consultar_proyeccion()

        End If
    End Sub

    ''' <summary>
    ''' Builds the empty layouts so both grids show their headers before any week is chosen.
    ''' </summary>
    Private Sub FrmSolicitudFruta_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call formato_distribucion()
        Call formato_total()

    End Sub

    Private Sub PicConsSemana_Click(sender As Object, e As EventArgs)
        FrmSeleccionarSemana.Show()
    End Sub


    Private Sub BtnSeleccionar_Click(sender As Object, e As EventArgs) Handles BtnSeleccionar.Click
        ' The dialog is modal, so the Activated call below runs only after the week dialog has
        ' closed.
        FrmSeleccionarSemana.ShowDialog()
        ' Mono raises no Activated when the dialog closes, so the chosen week is loaded here too.
        FrmSolicitudFruta_Activated(Me, EventArgs.Empty)
    End Sub

    Private Sub DatosPedidos_Click(sender As Object, e As EventArgs)

        If Not DatosPedidos.RowCount = 0 Then
            IPSemana = DatosPedidos.Item(0, DatosPedidos.CurrentRow.Index).Value
        End If

    End Sub

    Private Sub cellTextBox_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) _
    Handles cellTextBox.KeyDown
    End Sub

    Private Sub cellTextBox_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) _
    Handles cellTextBox.KeyUp
    End Sub

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' The form receives key events before the focused control does.
        Me.KeyPreview = True
    End Sub

    ''' <summary>
    ''' Restricts typing in the grid's editable text cells (tonnages and prices) to a signed
    ''' decimal. Digits and control keys pass, and a leading sign is allowed once. Either comma or
    ''' period becomes the culture's decimal separator, which is accepted once. Any other key is
    ''' swallowed by setting Handled.
    ''' </summary>
    Private Sub cellTextBox_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) _
    Handles cellTextBox.KeyPress
        Dim txt As TextBox = TryCast(sender, TextBox)

        If IsNothing(txt) Then
            e.Handled = True
            Exit Sub
        End If

        Dim AllowKeys As Boolean
        Dim decSeparator As String = Nothing
        Dim DecimalKey As Boolean
        Dim SignKey As Boolean

        Select Case e.KeyChar
            Case ",", "."

                decSeparator = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
                ' The typed key is replaced, so ',' and '.' both produce the separator of the
                ' current culture.
                e.KeyChar = decSeparator(0)
                ' When the box is empty or its whole text is selected, the separator is not typed
                ' directly. Instead SendKeys types a 0 and then the separator, and the original
                ' key is swallowed. Example: pressing '.' in an empty cell under a culture that
                ' uses ',' gives '0,'.
                If Not (txt.TextLength <> 0 AndAlso txt.SelectionLength <> txt.TextLength) OrElse
                   (txt.TextLength = 1 AndAlso (txt.Text.Contains("-") OrElse Me.Text.Contains("+"))) Then

                    ' Il minimo possibile è 0 oppure - (segni senza numeri),
                    ' aggiungo uno 0 prima che le venga inviata la virgola
                    SendKeys.Send("{0}")
                    ' ...e aggiungo la virgola dopo lo zero
                    SendKeys.Send("{" & decSeparator & "}")
                    e.Handled = True
                    Exit Sub
                End If
                ' indico che voglio tenere questo tasto
                DecimalKey = True
                AllowKeys = True

            Case "+", "-"
                ' indico che voglio tenere questo tasto
                SignKey = True
                AllowKeys = True

            Case Else
                If Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) Then
                    AllowKeys = True
                Else
                    ' scarto tutto il resto
                    e.Handled = True
                    Exit Sub
                End If
        End Select

        ' Se il testo è selezionato per intero allora lo cancello

        If AllowKeys And txt.SelectionLength = txt.TextLength Then
            ' An empty box counts as fully selected because both lengths are 0, so clearing it
            ' changes nothing.
            txt.Text = String.Empty
        End If

        ' Controllo se si tratta del segno
        If SignKey Then
            ' A sign is kept only at the start position while the text has no '-' and no '+'.
            ' Typing '-' after digits, or a second sign, is swallowed.
            If Not (txt.SelectionStart = 0 AndAlso txt.Text.IndexOf("-") < 0) OrElse txt.Text.IndexOf("+") >= 0 Then
                e.Handled = True
                Exit Sub
            End If
        End If

        ' La virgola non può iniziare ed essere solo una e i segni sono solo i primi
        If DecimalKey Then
            ' Rejects a second separator, wherever the caret is.
            If txt.Text.IndexOf(decSeparator) >= 0 Then
                e.Handled = True
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the picker's text back into the cell that dtp_Enter saved in Tag, so Enter must have
    ''' run first. The picker is then hidden.
    ''' </summary>
    Private Sub dtp_CloseUp(sender As Object, e As System.EventArgs) Handles dtp.CloseUp
        Dim ActiveDatePicker As DataGridViewCell = dtp.Tag

        ActiveDatePicker.Value = dtp.Text

        dtp.Hide()
    End Sub

    ''' <summary>
    ''' Starts the picker at the current cell's text, or at today when the cell is empty, and
    ''' remembers that cell in Tag for dtp_CloseUp.
    ''' </summary>
    Private Sub dtp_Enter(sender As Object, e As System.EventArgs) Handles dtp.Enter
        Dim cell As DataGridViewCell = DatosPedidos.CurrentCell

        If Not cell.Value Is Nothing Then

            dtp.Text = cell.Value.ToString()

        Else

            dtp.Value = Date.Today

        End If

        dtp.Tag = DatosPedidos.CurrentCell
    End Sub

    ''' <summary>
    ''' Column 12 is the DETALLE ENTREGA button, and header clicks (row -1) are ignored. The row key
    ''' and date text go into the shared referenciaInteger and referenciaDate, and the date text
    ''' into the detail form's mask box, before that form opens modally.
    ''' </summary>
    Private Sub DatosPedidos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosPedidos.CellClick

        Dim columna As Integer
        columna = e.ColumnIndex

        If columna = 12 AndAlso e.RowIndex >= 0 Then

            referenciaInteger = DatosPedidos.Item(0, DatosPedidos.CurrentRow.Index).Value
            referenciaDate = DatosPedidos.Item(1, DatosPedidos.CurrentRow.Index).Value
            FrmDetalleSolicitudfruta.MaskFInicio.Text = DatosPedidos.Item(1, DatosPedidos.CurrentRow.Index).Value
            FrmDetalleSolicitudfruta.ShowDialog()

        End If

    End Sub

    Private Sub DatosPedidos_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DatosPedidos.EditingControlShowing
        ' TryCast yields Nothing for combo and checkbox editors, which detaches the key filter
        ' from them.
        cellTextBox = TryCast(e.Control, DataGridViewTextBoxEditingControl)
    End Sub


    ''' <summary>
    ''' Saves the current row after any committed change. Empty numeric cells become 0, and every
    ''' editable field of the row is written back with one UPDATE each, not only the changed one.
    ''' Compliance is recomputed from the row's tonnages and stored, and a full reload is queued.
    ''' Nothing is written when the key no longer matches a Fact_ProyeccionFruta row.
    ''' </summary>
    Private Sub DatosPedidos_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DatosPedidos.CellValueChanged

        Dim idvalor, columna, verificado_valor As Integer
        ' Row and column come from CurrentRow and CurrentCell rather than from the event
        ' arguments, so the handler saves whichever row is current when it runs.
        idvalor = DatosPedidos.Item(0, DatosPedidos.CurrentRow.Index).Value
        columna = DatosPedidos.CurrentCell.ColumnIndex
        verificado_valor = 0

        ' A tonnage or price left empty, or with only a sign, is stored as zero.
        If (columna >= 2 And columna <= 5 Or columna = 8 Or columna = 9) AndAlso (DatosPedidos.CurrentCell.Value & "").Trim("-"c, "+"c) = "" Then
            ' Detached around the assignment so that writing 0 does not re-enter this handler. The
            ' check covers columns 2 to 5, 8 and 9.
            RemoveHandler DatosPedidos.CellValueChanged, AddressOf DatosPedidos_CellValueChanged
            DatosPedidos.CurrentCell.Value = "0"
            AddHandler DatosPedidos.CellValueChanged, AddressOf DatosPedidos_CellValueChanged
        End If

        'Comprobar si hay valores numericos para cada fila
        Dim Conexion3 = New SqlClient.SqlConnection
        Conexion3.ConnectionString = conectionAGROBI
        Conexion3.Open()
        Dim Conexion4 = New SqlClient.SqlConnection
        Conexion4.ConnectionString = conectionAGROBI
        Conexion4.Open()

        ' Existence is checked first; a zero count (equal to Nothing) skips all writes and the
        ' reload.
        Dim Condatos0 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT COUNT(*) FROM Fact_proyeccionfruta WHERE Id_FactProyeccionFruta = " & idvalor & "", Conexion3)
        Dim ConCondatos0 As Integer = Condatos0.ExecuteScalar().ToString
        If Not ConCondatos0 = Nothing Then

            ' Column 13 holds True when the verified box is checked, and it is stored as 1 or 0.
            If DatosPedidos.Item(13, DatosPedidos.CurrentRow.Index).Value = True Then
                verificado_valor = 1
            Else
                verificado_valor = 0
            End If

            ' Each tonnage passes through Convert.ToDecimal. A cell whose text is not a number
            ' throws at its own UPDATE, after the earlier columns have already been written.
            Dim CConsulta4 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE Fact_proyeccionfruta SET Planeado = " & Convert.ToDecimal(DatosPedidos.Item(2, DatosPedidos.CurrentRow.Index).Value) & " WHERE Id_FactProyeccionFruta = " & idvalor & "", Conexion3)
            CConsulta4.ExecuteNonQuery()

            CConsulta4 = New SqlClient.SqlCommand("UPDATE Fact_proyeccionfruta SET Entregado = " & Convert.ToDecimal(DatosPedidos.Item(3, DatosPedidos.CurrentRow.Index).Value) & " WHERE Id_FactProyeccionFruta = " & idvalor & "", Conexion3)
            CConsulta4.ExecuteNonQuery()

            CConsulta4 = New SqlClient.SqlCommand("UPDATE Fact_proyeccionfruta SET Planeado_Canica = " & Convert.ToDecimal(DatosPedidos.Item(4, DatosPedidos.CurrentRow.Index).Value) & " WHERE Id_FactProyeccionFruta = " & idvalor & "", Conexion3)
            CConsulta4.ExecuteNonQuery()

            CConsulta4 = New SqlClient.SqlCommand("UPDATE Fact_proyeccionfruta SET Entregado_Canica = " & Convert.ToDecimal(DatosPedidos.Item(5, DatosPedidos.CurrentRow.Index).Value) & " WHERE Id_FactProyeccionFruta = " & idvalor & "", Conexion3)
            CConsulta4.ExecuteNonQuery()

            ' Fruit type, prices, delivery date and status are sent as parameters, with an empty
            ' cell turned into an empty string.
            CConsulta4 = New SqlClient.SqlCommand("UPDATE Fact_proyeccionfruta SET Tipofruta = @valor WHERE Id_FactProyeccionFruta = " & idvalor & "", Conexion3)
            CConsulta4.Parameters.AddWithValue("@valor", DatosPedidos.Item(7, DatosPedidos.CurrentRow.Index).Value & "")
            CConsulta4.ExecuteNonQuery()

            CConsulta4 = New SqlClient.SqlCommand("UPDATE Fact_proyeccionfruta SET precioMin = @valor WHERE Id_FactProyeccionFruta = " & idvalor & "", Conexion3)
            CConsulta4.Parameters.AddWithValue("@valor", DatosPedidos.Item(8, DatosPedidos.CurrentRow.Index).Value & "")
            CConsulta4.ExecuteNonQuery()

            CConsulta4 = New SqlClient.SqlCommand("UPDATE Fact_proyeccionfruta SET preciomax = @valor WHERE Id_FactProyeccionFruta = " & idvalor & "", Conexion3)
            CConsulta4.Parameters.AddWithValue("@valor", DatosPedidos.Item(9, DatosPedidos.CurrentRow.Index).Value & "")
            CConsulta4.ExecuteNonQuery()

            CConsulta4 = New SqlClient.SqlCommand("UPDATE Fact_proyeccionfruta SET verificado = " & verificado_valor & " WHERE Id_FactProyeccionFruta = " & idvalor & "", Conexion3)
            CConsulta4.ExecuteNonQuery()

            CConsulta4 = New SqlClient.SqlCommand("UPDATE Fact_proyeccionfruta SET fechaentrega = @valor WHERE Id_FactProyeccionFruta = " & idvalor & "", Conexion3)
            CConsulta4.Parameters.AddWithValue("@valor", DatosPedidos.Item(10, DatosPedidos.CurrentRow.Index).Value & "")
            CConsulta4.ExecuteNonQuery()

            CConsulta4 = New SqlClient.SqlCommand("UPDATE Fact_proyeccionfruta SET Estatus = @valor WHERE Id_FactProyeccionFruta = " & idvalor & "", Conexion3)
            CConsulta4.Parameters.AddWithValue("@valor", DatosPedidos.Item(11, DatosPedidos.CurrentRow.Index).Value & "")
            CConsulta4.ExecuteNonQuery()

            Dim Fruta, Comprada, PorcCump, PorcCump1, PorcCump2 As Decimal
            Comprada = Convert.ToDecimal(DatosPedidos.Item(3, DatosPedidos.CurrentRow.Index).Value)
            Fruta = Convert.ToDecimal(DatosPedidos.Item(2, DatosPedidos.CurrentRow.Index).Value)
            Dim TFruta, TComprada As Decimal
            TComprada = Convert.ToDecimal(DatosPedidos.Item(5, DatosPedidos.CurrentRow.Index).Value)
            TFruta = Convert.ToDecimal(DatosPedidos.Item(4, DatosPedidos.CurrentRow.Index).Value)

            PorcCump = 0
            PorcCump1 = 0
            PorcCump2 = 0

            ' Uses the same choice of formula as consultar_proyeccion, for this row alone and
            ' without rounding. Example: 10 planned and 8 delivered for process with no canica
            ' plan gives 0.8, stored as Cumplimiento, and after the reload the grid shows 80.00. A
            ' row with both plans at zero stores 0.
            If Not Fruta = 0 And TFruta = 0 Then
                PorcCump = Comprada / Fruta
            ElseIf Not TFruta = 0 And Fruta = 0 Then
                PorcCump = TComprada / TFruta
            ElseIf Not TFruta = 0 And Not Fruta = 0 Then
                PorcCump1 = Comprada / Fruta
                PorcCump2 = TComprada / TFruta
                PorcCump = (PorcCump1 + PorcCump2) / 2
            End If

            CConsulta4 = New SqlClient.SqlCommand("UPDATE Fact_proyeccionfruta SET Cumplimiento = " & PorcCump & " WHERE Id_FactProyeccionFruta = " & idvalor & "", Conexion3)
            CConsulta4.ExecuteNonQuery()

            ' Unjoined while set: Mono raises CellValueChanged even for an unchanged value.
            RemoveHandler DatosPedidos.CellValueChanged, AddressOf DatosPedidos_CellValueChanged
            ' Shows the stored fraction until the queued reload replaces the cell with the
            ' percentage read back from the database.
            DatosPedidos.Rows(DatosPedidos.CurrentRow.Index).Cells(6).Value = Format(PorcCump, "##0.00")
            AddHandler DatosPedidos.CellValueChanged, AddressOf DatosPedidos_CellValueChanged

            ' restaurar fila
            If columna = 2 Then
                ' Re-sets the current cell to the edited column for the columns listed here. An
                ' edit in any other column leaves the current cell where the grid put it.
                DatosPedidos.CurrentCell = DatosPedidos(2, DatosPedidos.CurrentRow.Index)
            ElseIf columna = 3 Then
                DatosPedidos.CurrentCell = DatosPedidos(3, DatosPedidos.CurrentRow.Index)
            ElseIf columna = 6 Then
                DatosPedidos.CurrentCell = DatosPedidos(6, DatosPedidos.CurrentRow.Index)
            ElseIf columna = 8 Then
                DatosPedidos.CurrentCell = DatosPedidos(8, DatosPedidos.CurrentRow.Index)
            ElseIf columna = 7 Then
                DatosPedidos.CurrentCell = DatosPedidos(7, DatosPedidos.CurrentRow.Index)
            ElseIf columna = 9 Then
                DatosPedidos.CurrentCell = DatosPedidos(9, DatosPedidos.CurrentRow.Index)
            ElseIf columna = 13 Then
                DatosPedidos.CurrentCell = DatosPedidos(13, DatosPedidos.CurrentRow.Index)
            End If

            ' Rebuilds columns, rows, colours and totals from the database, so the grid shows what
            ' was stored; it runs once the grid has finished moving off the edited cell (Mono
            ' raises this event in the middle of that move).
            BeginInvoke(New MethodInvoker(AddressOf consultar_proyeccion))

        End If
        Conexion3.Close()
        Conexion4.Close()

    End Sub


    Private Sub BntCerrar_Click(sender As Object, e As EventArgs) Handles BntCerrar.Click
        Close()
    End Sub

    ''' <summary>
    ''' Sends one fixed message with PrecioBanda.pdf from the PDF folder attached, through the
    ''' server and port in the application settings. It reports success, or the exception text, in a
    ''' message box.
    ''' </summary>
    Sub ENVIAR()

        Dim correo As New MailMessage("maduracion@empresa.example", "sistemas1@empresa.example") 'quien manda y quien recibe
        Dim smtp As New SmtpClient(My.Settings.ServidorCorreo, My.Settings.PuertoCorreo)  'servidor de correo
        correo.IsBodyHtml = True
        correo.Subject = "ASUNTO: Se han realizado cambios" 'titulo del correo
        correo.Body = "MENSAJE: Analizar modificaciones y evaluar" ' mensaje del correo
        correo.BodyEncoding = System.Text.Encoding.GetEncoding(1252) ' codificacion de texto

        Dim Adjunto As New Attachment("C:\PDFs\PrecioBanda.pdf") 'pdf a adjuntar
        correo.Attachments.Add(Adjunto)

        Try
            smtp.Send(correo)
            MessageBox.Show("Su mensaje de correo ha sido enviado.", "Correo enviado", MessageBoxButtons.OK)
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error al enviar correo", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the selected week and mails it twice. generar_archivo writes ProgramaPedidos.xlsx
    ''' and ProgramaPedidos.pdf into the PDF folder; the first message carries the PDF and the
    ''' second the workbook. An exception from either send is caught and dropped, so the closing
    ''' message box appears in every case.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim Conexion = New SqlClient.SqlConnection
        Conexion.ConnectionString = conectionAGROBI
        Conexion.Open()

        Dim Item As String = PBISemana
        Dim FechaC As Date = Today
        ' generar archivo pdf-------------------------------------------------------------------------------
        Dim filepath As String = "C:\PDFs\"
        ' The folder must exist before generar_archivo saves into it.
        If Not System.IO.Directory.Exists(filepath) Then
            System.IO.Directory.CreateDirectory(filepath)
        End If

        generar_archivo()

        '''''''''''''ENVIAR CORREO
        '''''''''''''''' 1.-----------------------------------------------------------------------------------
        Dim correo As New MailMessage("maduracion@empresa.example", " sistemas1@empresa.example,sistemas@empresa.example, maduracion@socio.example") 'quien manda y quien recibe
        Dim smtp As New SmtpClient(My.Settings.ServidorCorreo, My.Settings.PuertoCorreo)  'servidor de correo
        correo.IsBodyHtml = True
        correo.Subject = "PROGRAMA PEDIDOS SEMANA: " & PBISemana & " " 'titulo del correo
        correo.Body = "Se le notifica por este medio que se han realizado cambios al cumplimiento semanal de pedidos semana: " & PBISemana ' mensaje del correo
        correo.BodyEncoding = System.Text.Encoding.GetEncoding(1252) ' codificacion de texto
        Dim Adjunto As New Attachment("C:\PDFs\ProgramaPedidos.pdf") 'pdf a adjuntar
        correo.Attachments.Add(Adjunto)
        Try
            smtp.Credentials = New Net.NetworkCredential("<SMTP_USER>", "<SMTP_PASSWORD>")
            smtp.Send(correo) 'enviar correo 
        Catch ex As Exception
        End Try

        ' 2.-----------------------------------------------------------------------------------
        correo = New MailMessage("maduracion@empresa.example", "sistemas@socio.example") 'quien manda y quien recibe
        smtp = New SmtpClient(My.Settings.ServidorCorreo, My.Settings.PuertoCorreo)  'servidor de correo
        correo.IsBodyHtml = True
        correo.Subject = " CUMPLIMIENTO PEDIDOS SEMANA: " & PBISemana & "" 'titulo del correo
        correo.Body = "Se le notifica por este medio que se han realizado cambios al cumplimiento semanal de pedidos semana: " & PBISemana ' mensaje del correo
        correo.BodyEncoding = System.Text.Encoding.GetEncoding(1252) ' codificacion de texto
        Adjunto = New Attachment("C:\PDFs\ProgramaPedidos.xlsx") 'archivo a adjuntar
        correo.Attachments.Add(Adjunto)
        Try
            smtp.Credentials = New Net.NetworkCredential("<SMTP_USER>", "<SMTP_PASSWORD>")
            smtp.Send(correo) 'enviar correo 
        Catch ex As Exception
        End Try


        MsgBox("SU MENSAJE DE CORREO HA SIDO ENVIADO")

    End Sub

    ''' <summary>
    ''' Builds the week's report in a new Excel instance through Interop. The sheet gets title rows,
    ''' a header row, one row per projection from row 4 coloured by status, and a totals row
    ''' beneath. It saves the workbook as ProgramaPedidos.xlsx, exports it to PDF and quits Excel.
    ''' As side effects it also refreshes the period label, FechaConsulta and the compliance label.
    ''' </summary>
    Private Sub generar_archivo()

        Dim Conexion = New SqlClient.SqlConnection
        Conexion.ConnectionString = conectionAGROBI
        Conexion.Open()
        Dim Conexion4 = New SqlClient.SqlConnection
        Conexion4.ConnectionString = conectionAGROBI
        Conexion4.Open()
        ' This local Isemana hides the field of the same name, so the week shown in the report
        ' never changes the value Dim_Fecha left in the field.
        Dim Isemana As Integer = 0

        ''label de fechas
        Dim CConsulta1 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT COUNT(*) FROM Dim_Periodos WHERE Id_periodo =" & PbId & "", Conexion)
        Dim Cconrd1 As Integer = CConsulta1.ExecuteScalar().ToString

        If Not Cconrd1 = Nothing Then
            CConsulta1 = New SqlClient.SqlCommand("SELECT *   FROM Dim_Periodos  WHERE Id_periodo =" & PbId & "", Conexion)
            Dim CONRD0 As SqlDataReader = CConsulta1.ExecuteReader
            Do While CONRD0.Read()
                LFechas.Text = "Semana: " & CONRD0(7) & " del " & Format(CONRD0(5), "dd/MM/yyyy") & " al " & Format(CONRD0(6), "dd/MM/yyyy")
                FechaConsulta = Format(CONRD0(5), "dd/MM/yyyy")
                Isemana = CONRD0(7)

            Loop
            CONRD0.Close()

        End If

        Dim xlApp As Excel.Application
        Dim xlWorkBook As Excel.Workbook
        Dim xlWorkSheet As Excel.Worksheet
        xlApp = New Excel.Application
        xlWorkBook = xlApp.Workbooks.Add()
        xlWorkSheet = xlWorkBook.Worksheets.Add()
        xlWorkSheet.Name = "PROGRAMA PEDIDOS"
        xlApp.ActiveWindow.DisplayGridlines = False
        xlWorkSheet.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
        xlWorkSheet.PageSetup.LeftMargin = 0.3
        xlWorkSheet.PageSetup.RightMargin = 0.3
        xlWorkSheet.Columns.Font.Size = "15"
        xlWorkSheet.Range("A1:G1").Font.Size = 15
        xlWorkSheet.Columns.Range("A1:G1").ColumnWidth = 15

        ' Row 1 holds the title merged over columns A to E and a fixed label in G. Row 2 holds the
        ' week and period merged across A to G.
        xlWorkSheet.Columns.Range("A1:E1").Merge()
        xlWorkSheet.Columns.Range("G1:G1").Merge()
        xlWorkSheet.Range("A1:G1").Font.FontStyle = "BOLD"
        xlWorkSheet.Range("A2:G2").Font.FontStyle = "BOLD"
        xlWorkSheet.Range("A2:G2").HorizontalAlignment = Excel.Constants.xlCenter
        xlWorkSheet.Columns.Range("A2:G2").Merge()
        xlWorkSheet.Range("A2:G2").Font.FontStyle = "BOLD"
        xlWorkSheet.Range("A2:G2").HorizontalAlignment = Excel.Constants.xlCenter
        ''''''''''

        xlWorkSheet.Cells(1, 1) = "CUMPLIMIENTO DE PEDIDOS"
        xlWorkSheet.Cells(1, 7) = "GALBEREN"
        xlWorkSheet.Cells(2, 1) = "SEMANA: " & Isemana & " PERIODO: " & PBIPeriodo
        xlWorkSheet.Range("E1:G1").HorizontalAlignment = Excel.Constants.xlRight
        xlWorkSheet.Range("A3:G3").Interior.Color = RGB(0, 0, 0)
        xlWorkSheet.Range("A3:G3").Font.Color = RGB(255, 255, 255)
        xlWorkSheet.Range("A3:G3").Font.FontStyle = "BOLD"
        xlWorkSheet.Range("A3:G3").Font.Size = 15

        xlWorkSheet.Cells(3, 1) = "FECHA"
        xlWorkSheet.Cells(3, 2) = "TON. PLANEADAS"
        xlWorkSheet.Cells(3, 3) = "TON. ENTREGADAS"
        xlWorkSheet.Cells(3, 4) = "%"
        xlWorkSheet.Cells(3, 5) = "TIPO FRUTA"
        xlWorkSheet.Cells(3, 6) = "PRECIO"
        xlWorkSheet.Cells(3, 7) = "ESTATUS"
        ' Centring covers rows 3 to 12 only, and rows past 12 keep Excel's default alignment. With
        ' six days, the data fill rows 4 to 9 and the totals take row 10, all inside that range.
        xlWorkSheet.Range("A3:G12").HorizontalAlignment = Excel.Constants.xlCenter
        ''''''''''

        Dim Fruta As Decimal
        Fruta = 0
        ' y is the next sheet row to write. Data start at row 4, and the totals go on the row
        ' after the last one written.
        Dim y As Integer = 4
        Dim CContratos2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("select count(*) from Fact_ProyeccionFruta FP inner join dim_fecha DF on FP.id_tiempo = DF.id_tiempo where df.semanald = " & PBISemana & " and df.año = " & PBIPeriodo & "", Conexion)
        Dim ConCContratos2 As Integer = CContratos2.ExecuteScalar().ToString

        ' A zero count skips the data rows, which leaves the totals on row 4.
        If Not ConCContratos2 = Nothing Then

            Dim CContratos As New SqlClient.SqlCommand("select fecha,fp.* from Fact_ProyeccionFruta FP inner join dim_fecha DF on FP.id_tiempo = DF.id_tiempo where  df.semanald = " & PBISemana & " and df.año = " & PBIPeriodo & " order by fecha ", Conexion)
            Dim ConRD0 As SqlDataReader = CContratos.ExecuteReader
            Dim x As Integer = 1
            Do While ConRD0.Read

                xlWorkSheet.Cells(y, 1) = Format(ConRD0(0), "dd-MM-yyyy")
                xlWorkSheet.Cells(y, 2) = Format(ConRD0(3), "##0.00")
                xlWorkSheet.Cells(y, 3) = Format(ConRD0(4), "##0.00")
                xlWorkSheet.Cells(y, 4) = Format(ConRD0(5) * 100, "##0.00")
                xlWorkSheet.Cells(y, 5) = ConRD0(6)
                ' Column F takes position 7 of the reader, a value the daily grid does not show.
                xlWorkSheet.Cells(y, 6) = Format(ConRD0(7), "##0.00")
                xlWorkSheet.Cells(y, 7) = ConRD0(8)

                If ConRD0(8) = "CANCELADO" Then
                    xlWorkSheet.Range(xlWorkSheet.Cells(y, 1), xlWorkSheet.Cells(y, 7)).Interior.Color = RGB(255, 0, 0)

                ElseIf ConRD0(8) = "SIN LEER" Then
                    xlWorkSheet.Range(xlWorkSheet.Cells(y, 1), xlWorkSheet.Cells(y, 7)).Interior.Color = RGB(255, 255, 255)

                ElseIf ConRD0(8) = "STAND BY" Then
                    xlWorkSheet.Range(xlWorkSheet.Cells(y, 1), xlWorkSheet.Cells(y, 7)).Interior.Color = RGB(255, 255, 0)

                ElseIf ConRD0(8) = "CONFIRMADO" Then
                    xlWorkSheet.Range(xlWorkSheet.Cells(y, 1), xlWorkSheet.Cells(y, 7)).Interior.Color = RGB(146, 208, 80)

                End If

                y = y + 1
            Loop
            ConRD0.Close()

        End If
        ''''''''''''''' PORCENTAJE
        Dim TFruta_pie, TComprada_pie, PorcCump_pie As Decimal
        TFruta_pie = 0
        TComprada_pie = 0
        PorcCump_pie = 0

        ' Unlike the grid's totals, the report sums only the process tonnages (planeado and
        ' entregado), with the same exclusion of CANCELADO and SIN LEER rows.
        Dim CContratos3 = New SqlClient.SqlCommand("select ISNULL(sum(fp.planeado),'0'), ISNULL(sum(fp.entregado),'0') from Fact_ProyeccionFruta FP inner join dim_fecha DF on FP.id_tiempo = DF.id_tiempo where  df.semanald = " & PBISemana & " and df.año = " & PBIPeriodo & " and fp.estatus <> 'CANCELADO' and fp.estatus <> 'SIN LEER'", Conexion)
        Dim ConRD2 As SqlDataReader = CContratos3.ExecuteReader
        Do While ConRD2.Read
            TFruta_pie = ConRD2(0)
            TComprada_pie = ConRD2(1)
        Loop
        ConRD2.Close()

        ' With nothing planned the ratio stays 0. Otherwise it is delivered/planned rounded to two
        ' decimals; for example, 24 of 30 tonnes gives 0.80.
        If Not TFruta_pie = 0 Then
            PorcCump_pie = Format(TComprada_pie / TFruta_pie, "##0.00")
        End If

        ' Overwrites the compliance label with this process-only ratio, which shows as 80.00% in
        ' the example until the next reload.
        LblCumplimiento.Text = Format(PorcCump_pie, "##0.00%")


        xlWorkSheet.Cells(y, 1) = "TOTALES: "
        xlWorkSheet.Cells(y, 2) = Format(TFruta_pie, "##0.0")
        xlWorkSheet.Cells(y, 3) = Format(TComprada_pie, "##0.0")
        ' The % format multiplies by 100, so 0.80 is written as 80.00%.
        xlWorkSheet.Cells(y, 4) = Format(PorcCump_pie, "##0.00%")

        xlWorkSheet.Range("A:Z").EntireColumn.AutoFit()

        Dim PDF As String
        PDF = "C:\PDFs\ProgramaPedidos.xlsx"

        ' Any earlier workbook is deleted first, so SaveAs writes a fresh file at the same path
        ' that Button1_Click attaches.
        If System.IO.File.Exists(PDF) Then
            System.IO.File.Delete(PDF)
            xlWorkBook.SaveAs(PDF)
        Else
            xlWorkBook.SaveAs(PDF)
        End If

        ' The PDF name is given without an extension, and Excel adds .pdf, producing the
        ' ProgramaPedidos.pdf that Button1_Click attaches. Only pages 1 to 10 are exported, and
        ' the file is not opened afterwards.
        xlWorkBook.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, "C:\PDFs\ProgramaPedidos", Excel.XlFixedFormatQuality.xlQualityStandard, True, True, 1, 10, False)

        ' Quits the Excel instance created above once both files exist, and the references are
        ' then dropped.
        xlApp.Quit()

        xlWorkBook = Nothing
        xlApp = Nothing
        Conexion.Close()
        Conexion4.Close()


    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub DatosPedidos_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosPedidos.CellContentClick

    End Sub

    ''' <summary>
    ''' Handling the event with Cancel set keeps the grid from showing its default error dialog when
    ''' a value cannot be shown or committed. One such case is a stored status or fruit type that is
    ''' missing from a combo column's items.
    ''' </summary>
    Private Sub DatosPedidos_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DatosPedidos.DataError
        e.Cancel = True
    End Sub
End Class
