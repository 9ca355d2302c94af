' Fills grids from SQL Server. The Acceso_Trabajadores grid is filled from the checadas records of
' the Dim_Periodos week that contains today. The Datos_Reporte grid shows either Visitas_Empaque
' or Vig_AccesoTrabajador records for the range picked in DtFechaInicio and DtFechaFin. Each query
' method opens its own connections from the shared conection string and resolves every record's
' worker and department names through Catalogo_Trabajadores and Catalogo_Departamentos. A
' formato_* method rebuilds the grid columns before each query method runs, since cells are then
' written by column index. insertartrabajadores adds today's Vig_AccesoTrabajador rows for workers
' with Status ACTIVO and Apoyo EMPAQUE who have none yet.
Imports System.Data.SqlClient ' incluir libreria
Partial Public Class Visitas_Actuales
    Inherits System.Windows.Forms.Form

    'Funcion para consultar los accesos del trabajador
    Private Sub consultar_accesos()
        ' Builds the Acceso_Trabajadores grid for the current week: each checada whose worker
        ' belongs to the department named INOCUIDAD either opens a new row or fills the last row,
        ' and after every record the hours column is recomputed for all rows.
        Dim LFirst As Boolean = False
        formato_acceso()
        ' Readers are nested, so each needs its own connection: the checadas reader stays open on
        ' Conw while the worker lookup runs on Cona and the department lookup on Conp.
        Dim Conw, Cona, Conp As New SqlConnection  'Establecer la conexion con la BD
        Dim cmd, cmd_conf, cmd_l, cmd_p, cmd_d As SqlCommand
        Dim dr, dr_conf As SqlDataReader
        Dim tsem As Integer
        Dim wsem As Integer = 0
        Dim ini, fin As Date
        'Establecer parametros de conexion
        Conw.ConnectionString = conection
        Conw.Open()
        '
        Cona.ConnectionString = conection
        Cona.Open()
        '
        Conp.ConnectionString = conection
        Conp.Open()

        Dim fechaact As Date = Today
        Dim tai, bai As Integer
        Dim dti, dtf As DateTime
        ' If no period contains today the reader yields no rows, so wsem stays 0 and ini and fin
        ' stay today, which narrows the checadas query below to today only.
        tai = 0
        wsem = 0
        ini = Date.Today
        fin = Date.Today
        'VERIFICA SI LA FECHA SE ENCUENTRA DENTRO DE UNA SEMANA
        cmd = New SqlCommand("select distinct(isnull(year(Fecha_Inicio),'0')), semana, fecha_inicio, fecha_fin  from Dim_Periodos " &
                             " where Fecha_Inicio <= @fecha and Fecha_Fin >= @fecha", Conw)
        ' ini is still today here, sent as yyyy/MM/dd text; the loop keeps the values of the last
        ' row read, so when periods overlap the last one returned wins.
        cmd.Parameters.AddWithValue("@fecha", Format(ini, "yyyy/MM/dd"))
        dr = cmd.ExecuteReader()
        While (dr.Read)
            tai = dr(0)
            wsem = dr(1)
            ini = dr(2)
            fin = dr(3)
        End While
        ' Closing the connection also ends the open reader dr; reopening leaves Conw free for the
        ' next command.
        Conw.Close()
        Conw.Open()
        ' The same caption goes into all three labels, so a change to its text must be made in
        ' each.
        LFecha.Text = "Semana No. " & wsem & " Del " & Format(ini, "dd/MM/yyyy") & " Al " & Format(fin, "dd/MM/yyyy")
        LFecha2.Text = "Semana No. " & wsem & " Del " & Format(ini, "dd/MM/yyyy") & " Al " & Format(fin, "dd/MM/yyyy")
        LFecha3.Text = "Semana No. " & wsem & " Del " & Format(ini, "dd/MM/yyyy") & " Al " & Format(fin, "dd/MM/yyyy")

        'VERIFICA LA CANTIDAD DE FECHAS EN EMPAQUE 
        Dim tasi As Integer
        Dim countf As Integer
        ' The count only gates the detail query; tasi is then reused as scratch, first for catalog
        ' counts and later for column 4 of each checada.
        cmd = New SqlCommand("SELECT COUNT(*) FROM checadas WHERE FECHA between @ini and @fin", Conw)
        cmd.Parameters.AddWithValue("@ini", Format(ini, "yyyy/MM/dd"))
        cmd.Parameters.AddWithValue("@fin", Format(fin, "yyyy/MM/dd"))
        tasi = cmd.ExecuteScalar().ToString()
        'SI SE ENCUENTRAN REGISTROS
        If tasi <> 0 Then
            'OBTENER LOS DATOS DE LOS REGISTROS
            cmd = New SqlCommand("SELECT * FROM checadas WHERE FECHA between @ini and @fin order by id_trabajador, id_acceso", Conw)
            cmd.Parameters.AddWithValue("@ini", Format(ini, "yyyy/MM/dd"))
            cmd.Parameters.AddWithValue("@fin", Format(fin, "yyyy/MM/dd"))
            dr = cmd.ExecuteReader()
            Dim trab, ctrab, dtrab As Integer
            Dim trabn, dtrabn As String
            Dim dhori, dhrlect As Date
            While (dr.Read)
                ' Column 1 of the checada is the worker id; ctrab, trabn and dtrabn are reset so a
                ' worker missing from the catalogs gets department 0 and empty names instead of
                ' the previous record's values.
                trab = dr(1).ToString()
                ctrab = 0
                trabn = ""
                dtrabn = ""
                ' Validar si se encuentra el numero empleado en la tabla de catalogo empleados vigentes
                cmd_l = New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Trabajador = @id", Cona)
                cmd_l.Parameters.AddWithValue("@id", trab)
                tasi = cmd_l.ExecuteScalar()
                If tasi <> 0 Then
                    cmd_l = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Id_Trabajador = @id", Cona)
                    cmd_l.Parameters.AddWithValue("@id", trab)
                    dr_conf = cmd_l.ExecuteReader()
                    While dr_conf.Read()
                        ' Column 7 of the worker row is used as the department id and column 1 as
                        ' the name; if several rows match, the last one read wins.
                        ctrab = dr_conf(7).ToString
                        trabn = dr_conf(1).ToString
                        cmd_d = New SqlCommand("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Id_Departamento = @id", Conp)
                        cmd_d.Parameters.AddWithValue("@id", ctrab)
                        tasi = cmd_d.ExecuteScalar()
                        If tasi <> 0 Then
                            cmd_d = New SqlCommand("SELECT * FROM Catalogo_Departamentos WHERE Id_Departamento = @id", Conp)
                            cmd_d.Parameters.AddWithValue("@id", ctrab)
                            Dim dr_d As SqlDataReader
                            dr_d = cmd_d.ExecuteReader()
                            While dr_d.Read()
                                ' Column 1 of the department row is its name, which decides below
                                ' whether the record reaches the grid.
                                dtrabn = dr_d(1).ToString
                            End While
                            dr_d.Close()
                        End If
                    End While
                    dr_conf.Close()
                End If
                ' Formatting and converting back to Date drops the time of column 2, and the next
                ' line drops the seconds of column 3, so the stored values are a bare date and a
                ' time to the minute.
                dhori = Format(dr.Item(2), "yyyy-MM-dd")
                dhrlect = Format(dr.Item(3), "dd/MM/yyyy HH:mm")
                ' Column 4 of the checada picks the cells: 2 writes the date and time into columns
                ' 5 and 6, any other value adds a new row with them in columns 3 and 4.
                tasi = dr(4)

                ' Records of every other department add nothing to the grid, though the hours pass
                ' below still runs for them.
                If dtrabn = "INOCUIDAD" Then
                    Dim RDp As Integer
                    ' RDp is the row count before this record, so RDp - 1 is the last row and RDp
                    ' is the index a newly added row receives.
                    RDp = Acceso_Trabajadores.RowCount()
                    If tasi = 2 Then

                        If RDp = 0 Then
                            Acceso_Trabajadores.Rows.Add(dr.Item(0), trabn, dtrabn, "0", "0", "0", "0")
                            Acceso_Trabajadores.Item(5, RDp).Value = Format(dhori, "dd-MM-yyyy")
                            Acceso_Trabajadores.Item(6, RDp).Value = Format(dhrlect, "dd/MM/yyyy HH:mm")
                        Else
                            ' A different name in the last row means this worker has no row yet;
                            ' after adding one, RDp is raised so RDp - 1 points at it. Example:
                            ' with 3 rows, the new row lands at index 3 and RDp becomes 4.
                            If Acceso_Trabajadores.Item(1, RDp - 1).Value.ToString <> trabn Then
                                Acceso_Trabajadores.Rows.Add(dr.Item(0), trabn, dtrabn, "0", "0", "0", "0")
                                RDp += 1
                            End If
                            Dim difd_acc2 As Integer
                            ' Column 5 still holding "0" means it has no date yet, so difd_acc2
                            ' becomes 1, which is not greater than 1 and so fills that row.
                            If Acceso_Trabajadores.Item(5, RDp - 1).Value.ToString <> "0" Then
                                dti = Acceso_Trabajadores.Item(5, RDp - 1).Value
                                ' Days from the date already in column 5 to fechaactual; more than
                                ' one starts a new row instead of overwriting. Example: a stored
                                ' date three days earlier gives 3, so a row is added at index RDp.
                                difd_acc2 = DateDiff(DateInterval.Day, dti, fechaactual, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)
                            Else
                                difd_acc2 = 1
                            End If
                            If difd_acc2 > 1 Then
                                Acceso_Trabajadores.Rows.Add(dr.Item(0), trabn, dtrabn, "0", "0", "0", "0")
                                Acceso_Trabajadores.Item(5, RDp).Value = Format(dhori, "dd-MM-yyyy")
                                Acceso_Trabajadores.Item(6, RDp).Value = Format(dhrlect, "dd/MM/yyyy HH:mm")
                            Else
                                Acceso_Trabajadores.Item(5, RDp - 1).Value = Format(dhori, "dd-MM-yyyy")
                                Acceso_Trabajadores.Item(6, RDp - 1).Value = Format(dhrlect, "dd/MM/yyyy HH:mm")
                            End If
                        End If
                    Else
                        ' Rows.Add supplies seven values; column 7 is left to the hours pass
                        ' below.
                        Acceso_Trabajadores.Rows.Add(dr.Item(0), trabn, dtrabn, "0", "0", "0", "0")
                        Acceso_Trabajadores.Item(3, RDp).Value = Format(dhori, "dd-MM-yyyy")
                        Acceso_Trabajadores.Item(4, RDp).Value = Format(dhrlect, "dd/MM/yyyy HH:mm")
                    End If
                End If

                Dim xr As Integer = 0
                Dim difm_ent_sal, difm_inic_fin As Integer
                difm_ent_sal = 0
                difm_inic_fin = 0
                Dim difd_acc As String = ""
                Dim difd_ent, difd_sal, difd_inic, difd_fin As Integer
                difd_ent = 0
                difd_sal = 0
                difd_inic = 0
                difd_fin = 0
                ' After every record this pass recomputes column 7 of all rows, with xr as the row
                ' index; it needs both column 4 and column 6 set to something other than "0".
                For Each row As DataGridViewRow In Acceso_Trabajadores.Rows
                    If Acceso_Trabajadores.Item(4, xr).Value.ToString <> "0" And Acceso_Trabajadores.Item(6, xr).Value.ToString <> "0" Then
                        Dim dt1, dt2 As DateTime
                        dt1 = Acceso_Trabajadores.Item(4, xr).Value
                        dt2 = Acceso_Trabajadores.Item(6, xr).Value
                        ' Minutes from the column 4 value to the column 6 value, shown as hours
                        ' with up to two decimals; example: 90 minutes gives 1.5.
                        difm_ent_sal = DateDiff(DateInterval.Minute, dt1, dt2, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)
                        Acceso_Trabajadores.Item(7, xr).Value = Format(difm_ent_sal / 60, "#.##")
                    Else
                        Acceso_Trabajadores.Item(7, xr).Value = "0"
                    End If
                    ' Zero hours is painted LightCoral and any other value resets the cell to
                    ' White, so a row whose pair is completed later loses the highlight.
                    If Acceso_Trabajadores.Item(7, xr).Value = "0" Then
                        Acceso_Trabajadores.Item(7, xr).Style.BackColor = Color.LightCoral
                    Else
                        Acceso_Trabajadores.Item(7, xr).Style.BackColor = Color.White
                    End If
                    xr = xr + 1
                Next
            End While
            ' ClearSelection keeps the grid from showing a cell as picked once loading ends.
            dr.Close()
            Acceso_Trabajadores.ClearSelection()
        End If
        Conw.Close()
        Cona.Close()
        Conp.Close()
    End Sub
    'Al presionar sobre el boton de Reporte tiempos en empaque.
    Private Sub OpReporte1_Click(sender As Object, e As EventArgs) Handles OpReporte1.Click
        ' oprpt is set to 1 before the query; both report buttons run consultar_repaccesos, and
        ' this one enables only the department search while disabling the worker search and
        ' clearing both texts.
        oprpt = 1
        consultar_repaccesos()
        TxtTrabajador.Enabled = False
        BtnConsTrabajador.Enabled = False
        BtnConsDepartamento.Enabled = True
        TxtDepartamento.Enabled = True
        TxtTrabajador.Text = ""
        TxtDepartamento.Text = ""
    End Sub
    'Al presionar sobre el boton de Reporte Empacadores.
    Private Sub OpReporte2_Click(sender As Object, e As EventArgs) Handles OpReporte2.Click
        ' Report 2 sets oprpt to 2 and disables both the worker and the department search,
        ' clearing their text.
        oprpt = 2
        consultar_repaccesos()
        TxtTrabajador.Enabled = False
        BtnConsTrabajador.Enabled = False
        BtnConsDepartamento.Enabled = False
        TxtDepartamento.Enabled = False
        TxtTrabajador.Text = ""
        TxtDepartamento.Text = ""
    End Sub
    ' Funcion para definir el foramto en el Datagrid para visualizar el reporte de Visitas
    Private Sub formato_repvisitas()
        ' Columns.Clear rebuilds the grid in the visits layout; consultar_repvisitas writes cells
        ' by these indexes, so any reordering here must be matched there. CLAVE stays in column 0,
        ' hidden.
        Datos_Reporte.Columns.Clear()
        Datos_Reporte.Columns.Add("CLAVE", "CLAVE")
        Datos_Reporte.Columns.Add("HORA", "HORA")
        Datos_Reporte.Columns.Add("NOMBRE", "NOMBRE")
        Datos_Reporte.Columns.Add("EMPRESA", "EMPRESA")
        Datos_Reporte.Columns.Add("GAFETE", "GAFETE")
        Datos_Reporte.Columns.Add("PLACAS", "PLACAS")
        Datos_Reporte.Columns.Add("ENTRADA", "ENTRADA")
        Datos_Reporte.Columns.Add("SALIDA", "SALIDA")
        Datos_Reporte.Columns.Add("TRABAJADOR", "TRABAJADOR")
        Datos_Reporte.Columns.Add("DEPARTAMENTO", "DEPARTAMENTO")
        Datos_Reporte.Columns(0).Width = 60
        Datos_Reporte.Columns(1).Width = 60
        Datos_Reporte.Columns(2).Width = 170
        Datos_Reporte.Columns(3).Width = 170
        Datos_Reporte.Columns(4).Width = 60
        Datos_Reporte.Columns(5).Width = 65
        Datos_Reporte.Columns(6).Width = 70
        Datos_Reporte.Columns(7).Width = 68
        Datos_Reporte.Columns(8).Width = 160
        Datos_Reporte.Columns(9).Width = 105
        Datos_Reporte.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Reporte.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Reporte.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Reporte.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Reporte.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Reporte.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Reporte.Columns(0).Visible = False
    End Sub
    'Funcion para consultar las visitas y mostrarlas en el Datagrid 
    Private Sub consultar_repvisitas()
        ' Lists Visitas_Empaque records between the two picked dates, one row each, with times cut
        ' to HH:mm, the linked worker's name and department, and a row color chosen by column 14.
        formato_repvisitas()
        ' Separate connections let the worker and department lookups run while dr1 is still open
        ' on Conr.
        Dim Conr, Conrc, Conrp As New SqlConnection  'Establecer la conexion con la BD
        Dim cmd1, cmd_l, cmd_d As SqlCommand
        Dim dr1 As SqlDataReader
        Dim tsi1 As Integer
        'Establecer parametros de conexion
        Conr.ConnectionString = conection
        Conr.Open()
        '
        Conrc.ConnectionString = conection
        Conrc.Open()
        '
        Conrp.ConnectionString = conection
        Conrp.Open()

        'DEFINICION DE VARIABLES PARA FECHA INICIAL Y FECHA FINAL
        Dim fci, fcf As DateTime  'Fecha Inicial y Fecha Final
        Dim fcis, fcfs As String  'Fecha Inicial y fecha final en formato texto.
        fci = DtFechaInicio.Value
        fcf = DtFechaFin.Value
        ' Here the range is sent as dd/MM/yyyy text, while the access queries in this class send
        ' yyyy/MM/dd.
        fcis = Format(fci, "dd/MM/yyyy")
        fcfs = Format(fcf, "dd/MM/yyyy")
        cmd1 = New SqlCommand("SELECT COUNT(*) FROM Visitas_Empaque WHERE FECHA BETWEEN @ini AND @fin", Conr)
        cmd1.Parameters.AddWithValue("@ini", fcis)
        cmd1.Parameters.AddWithValue("@fin", fcfs)
        tsi1 = cmd1.ExecuteScalar().ToString()
        If tsi1 <> 0 Then
            ' ri counts the rows added in this call and serves as the index of the row just added
            ' when it is colored.
            Dim ri As Integer = 0
            Dim dhori1, dhrlect1, dhrsalr1, dhrsalc1 As Date
            Dim fdia, hent, hsal, hrlect, hrsal As String
            Dim trab, ctrab As Integer
            Dim trabn, dtrabn As String
            cmd1 = New SqlCommand("SELECT * FROM Visitas_Empaque WHERE FECHA BETWEEN @ini AND @fin", Conr)
            cmd1.Parameters.AddWithValue("@ini", fcis)
            cmd1.Parameters.AddWithValue("@fin", fcfs)
            dr1 = cmd1.ExecuteReader()
            While (dr1.Read)
                ' Column 11 of the visit is the worker id looked up in the catalogs.
                trab = dr1(11).ToString()
                ctrab = 0
                trabn = ""
                dtrabn = ""
                cmd_l = New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Trabajador = @id", Conrc)
                cmd_l.Parameters.AddWithValue("@id", trab)
                tsi1 = cmd_l.ExecuteScalar()
                If tsi1 <> 0 Then
                    cmd_l = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Id_Trabajador = @id", Conrc)
                    cmd_l.Parameters.AddWithValue("@id", trab)
                    Dim dr_conf As SqlDataReader
                    dr_conf = cmd_l.ExecuteReader()
                    While dr_conf.Read()
                        ctrab = dr_conf(7).ToString
                        trabn = dr_conf(1).ToString
                        cmd_d = New SqlCommand("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Id_Departamento = @id", Conrp)
                        cmd_d.Parameters.AddWithValue("@id", ctrab)
                        tsi1 = cmd_d.ExecuteScalar()
                        If tsi1 <> 0 Then
                            cmd_d = New SqlCommand("SELECT * FROM Catalogo_Departamentos WHERE Id_Departamento = @id", Conrp)
                            cmd_d.Parameters.AddWithValue("@id", ctrab)
                            Dim dr_d As SqlDataReader
                            dr_d = cmd_d.ExecuteReader()
                            While dr_d.Read()
                                dtrabn = dr_d(1).ToString
                            End While
                            dr_d.Close()
                        End If
                    End While
                    dr_conf.Close()
                End If

                ' Column 4 gives the visit date; columns 5, 7 and 8 pass through ToString and back
                ' to Date, and only their HH:mm part reaches the grid.
                dhori1 = dr1(4)
                fdia = Format(dhori1, "dd/MM/yyyy")
                dhrlect1 = dr1(5).ToString()
                hent = Format(dhrlect1, "HH:mm")
                dhrsalr1 = dr1(7).ToString()
                dhrsalc1 = dr1(8).ToString()
                hrlect = Format(dhrsalr1, "HH:mm")
                hrsal = Format(dhrsalc1, "HH:mm")


                ' Values follow the formato_repvisitas order: key, entry time, columns 1 and 2,
                ' column 10 as GAFETE, column 9 as PLACAS, the times from columns 7 and 8, then
                ' worker and department.
                Datos_Reporte.Rows.Add(dr1(0), hent, dr1(1).ToString(), dr1(2).ToString(), dr1(10).ToString(), dr1(9).ToString(), hrlect, hrsal, trabn, dtrabn)
                ' Column 14 equal to 1 paints cells 1 to 9 LightSteelBlue, 2 paints them
                ' LightGray, any other value keeps the default; the hidden column 0 is left alone.
                If CInt(dr1(14)) = 1 Then
                    Datos_Reporte.Item(1, ri).Style.BackColor = Color.LightSteelBlue
                    Datos_Reporte.Item(2, ri).Style.BackColor = Color.LightSteelBlue
                    Datos_Reporte.Item(3, ri).Style.BackColor = Color.LightSteelBlue
                    Datos_Reporte.Item(4, ri).Style.BackColor = Color.LightSteelBlue
                    Datos_Reporte.Item(5, ri).Style.BackColor = Color.LightSteelBlue
                    Datos_Reporte.Item(6, ri).Style.BackColor = Color.LightSteelBlue
                    Datos_Reporte.Item(7, ri).Style.BackColor = Color.LightSteelBlue
                    Datos_Reporte.Item(8, ri).Style.BackColor = Color.LightSteelBlue
                    Datos_Reporte.Item(9, ri).Style.BackColor = Color.LightSteelBlue
                Else
                    If CInt(dr1(14)) = 2 Then
                        Datos_Reporte.Item(1, ri).Style.BackColor = Color.LightGray
                        Datos_Reporte.Item(2, ri).Style.BackColor = Color.LightGray
                        Datos_Reporte.Item(3, ri).Style.BackColor = Color.LightGray
                        Datos_Reporte.Item(4, ri).Style.BackColor = Color.LightGray
                        Datos_Reporte.Item(5, ri).Style.BackColor = Color.LightGray
                        Datos_Reporte.Item(6, ri).Style.BackColor = Color.LightGray
                        Datos_Reporte.Item(7, ri).Style.BackColor = Color.LightGray
                        Datos_Reporte.Item(8, ri).Style.BackColor = Color.LightGray
                        Datos_Reporte.Item(9, ri).Style.BackColor = Color.LightGray
                    End If
                End If
                ri = ri + 1
            End While
            dr1.Close()
            Datos_Reporte.ClearSelection()
        End If
        Conr.Close()
        Conrc.Close()
        Conrp.Close()
    End Sub
    ' Funcion para definir el foramto en el Datagrid para visualizar el reporte de accesos.
    Private Sub formato_repacceso()
        ' Seven columns for the access report; the second ENTRADA/SALIDA pair gets the distinct
        ' names ENTRADA1 and SALIDA1 while showing the same headers.
        Datos_Reporte.Columns.Clear()
        Datos_Reporte.Columns.Add("CLAVE", "CLAVE")
        Datos_Reporte.Columns.Add("NOMBRE", "NOMBRE")
        Datos_Reporte.Columns.Add("DEPARTAMENTO", "DEPARTAMENTO")
        Datos_Reporte.Columns.Add("ENTRADA", "ENTRADA")
        Datos_Reporte.Columns.Add("SALIDA", "SALIDA")
        Datos_Reporte.Columns.Add("ENTRADA1", "ENTRADA")
        Datos_Reporte.Columns.Add("SALIDA1", "SALIDA")
        Datos_Reporte.Columns(0).Width = 60
        Datos_Reporte.Columns(1).Width = 300
        Datos_Reporte.Columns(2).Width = 175
        Datos_Reporte.Columns(3).Width = 115
        Datos_Reporte.Columns(4).Width = 115
        Datos_Reporte.Columns(5).Width = 115
        Datos_Reporte.Columns(6).Width = 115
        Datos_Reporte.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Reporte.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Reporte.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Reporte.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Reporte.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Reporte.Columns(0).Visible = False
    End Sub
    ''' <summary>
    ''' Lists Vig_AccesoTrabajador rows between the picked dates, sent as yyyy/MM/dd text, adding
    ''' one row per record with name, department and four times; a zero count leaves the freshly
    ''' formatted grid empty.
    ''' </summary>
    Private Sub consultar_repaccesos()
        formato_repacceso()
        Dim Conra, Cona, Cond As New SqlConnection  'Establecer la conexion con la BD
        Dim cmd1, cmd_l, cmd_d As SqlCommand
        Dim dr1 As SqlDataReader
        Dim tsi1 As Integer
        'Establecer parametros de conexion
        Conra.ConnectionString = conection
        Conra.Open()
        '
        Cona.ConnectionString = conection
        Cona.Open()
        '
        Cond.ConnectionString = conection
        Cond.Open()

        'DEFINICION DE VARIABLES PARA FECHA INICIAL Y FECHA FINAL
        Dim fci, fcf As DateTime  'Fecha Inicial y Fecha Final
        Dim fcis, fcfs As String  'Fecha Inicial y fecha final en formato texto.
        fci = DtFechaInicio.Value
        fcf = DtFechaFin.Value
        fcis = Format(fci, "yyyy/MM/dd")
        fcfs = Format(fcf, "yyyy/MM/dd")
        cmd1 = New SqlCommand("SELECT COUNT(*) FROM Vig_AccesoTrabajador WHERE FECHA BETWEEN @ini AND @fin", Conra)
        cmd1.Parameters.AddWithValue("@ini", fcis)
        cmd1.Parameters.AddWithValue("@fin", fcfs)
        tsi1 = cmd1.ExecuteScalar().ToString()
        If tsi1 <> 0 Then

            cmd1 = New SqlCommand("SELECT * FROM Vig_AccesoTrabajador WHERE FECHA BETWEEN @ini AND @fin", Conra)
            cmd1.Parameters.AddWithValue("@ini", fcis)
            cmd1.Parameters.AddWithValue("@fin", fcfs)
            dr1 = cmd1.ExecuteReader()
            Dim trab, ctrab As Integer
            Dim trabn, dtrabn As String
            Dim fecdt, hent, hsal, hentc, hsalc As String
            Dim dhori, dhfil, dhec, dhsc As DateTime
            While (dr1.Read)
                ' Column 1 of the access row is the worker id; the catalog lookup matches the one
                ' in consultar_accesos, run on Cona and Cond.
                trab = dr1(1).ToString()
                ctrab = 0
                trabn = ""
                dtrabn = ""
                cmd_l = New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Trabajador = @id", Cona)
                cmd_l.Parameters.AddWithValue("@id", trab)
                tsi1 = cmd_l.ExecuteScalar()
                If tsi1 <> 0 Then
                    cmd_l = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Id_Trabajador = @id", Cona)
                    cmd_l.Parameters.AddWithValue("@id", trab)
                    Dim dr_conf As SqlDataReader
                    dr_conf = cmd_l.ExecuteReader()
                    While dr_conf.Read()
                        ctrab = dr_conf(7).ToString
                        trabn = dr_conf(1).ToString
                        cmd_d = New SqlCommand("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Id_Departamento = @id", Cond)
                        cmd_d.Parameters.AddWithValue("@id", ctrab)
                        tsi1 = cmd_d.ExecuteScalar()
                        If tsi1 <> 0 Then
                            cmd_d = New SqlCommand("SELECT * FROM Catalogo_Departamentos WHERE Id_Departamento = @id", Cond)
                            cmd_d.Parameters.AddWithValue("@id", ctrab)
                            Dim dr_d As SqlDataReader
                            dr_d = cmd_d.ExecuteReader()
                            While dr_d.Read()
                                dtrabn = dr_d(1).ToString
                            End While
                            dr_d.Close()
                        End If
                    End While
                    dr_conf.Close()
                End If
                ' Only the HH:mm part of each time column is shown; the FECHA column does not go
                ' into the grid. A NULL time is shown as 00:00.
                dhori = HoraDeAcceso(dr1(3))
                hent = Format(dhori, "HH:mm")
                dhfil = HoraDeAcceso(dr1(4))
                hsal = Format(dhfil, "HH:mm")
                dhec = HoraDeAcceso(dr1(5))
                hentc = Format(dhec, "HH:mm")
                dhsc = HoraDeAcceso(dr1(6))
                hsalc = Format(dhsc, "HH:mm")
                ' Column 0 fills the hidden CLAVE column, and columns 3 to 6 fill the two
                ' ENTRADA/SALIDA pairs in order.
                Datos_Reporte.Rows.Add(dr1(0), trabn, dtrabn, hent, hsal, hentc, hsalc)
            End While
            dr1.Close()
            Datos_Reporte.ClearSelection()
        End If
        Conra.Close()
        Cona.Close()
        Cond.Close()

    End Sub
    ''' <summary>
    ''' Makes sure every worker with Status ACTIVO and Apoyo EMPAQUE has a Vig_AccesoTrabajador row
    ''' dated today, inserting one with every time '00:00' and Status 0; a second run on the same
    ''' day inserts nothing because of the count check.
    ''' </summary>
    Private Sub insertartrabajadores()
        ' dr_confir keeps Coni busy while it is read, so each worker's count and insert run on
        ' Conl.
        Dim Coni, Conl, Cono As New SqlConnection
        Dim cmd_i, cmd_l As SqlCommand
        'Establecer parametros de conexion
        Coni.ConnectionString = conection
        Coni.Open()
        '
        Conl.ConnectionString = conection
        Conl.Open()
        '
        Cono.ConnectionString = conection
        Cono.Open()
        Dim idtrab As Integer = 0
        Dim fechahoy As Date = Today

        Dim tsi As Integer
        cmd_i = New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores  " &
                               " WHERE Status = 'ACTIVO' and Apoyo = 'EMPAQUE'", Coni)
        ' The count only gates the reader; tsi is then reused for each worker's count of rows
        ' dated today.
        tsi = CInt(cmd_i.ExecuteScalar()).ToString()

        If tsi <> 0 Then
            cmd_i = New SqlCommand("SELECT Id_Trabajador FROM Catalogo_Trabajadores  " &
                                   " WHERE Status = 'ACTIVO' and Apoyo = 'EMPAQUE'", Coni)
            Dim dr_confir As SqlDataReader = cmd_i.ExecuteReader()

            While dr_confir.Read()
                idtrab = dr_confir.Item(0).ToString()
                cmd_l = New SqlCommand("SELECT COUNT(*) FROM Vig_AccesoTrabajador WHERE FECHA = @fecha and Id_Trabajador = @id", Conl)
                cmd_l.Parameters.AddWithValue("@fecha", Format(fechahoy, "yyyy/MM/dd"))
                cmd_l.Parameters.AddWithValue("@id", idtrab)
                tsi = cmd_l.ExecuteScalar().ToString()
                ' Only a zero count inserts, so a worker who already has any row for today is
                ' skipped whatever its times hold.
                If tsi = 0 Then
                    cmd_l = New SqlCommand("INSERT INTO Vig_AccesoTrabajador(Id_Trabajador, Fecha, Entrada, Salida, Entrada_D, Salida_D, Status, Entrada3, Salida3 ) " &
                                           "VALUES (@id, @fecha, '00:00', '00:00', '00:00', '00:00', 0, '00:00', '00:00') ", Conl)
                    cmd_l.Parameters.AddWithValue("@id", idtrab)
                    cmd_l.Parameters.AddWithValue("@fecha", Format(fechahoy, "yyyy/MM/dd"))
                    cmd_l.ExecuteNonQuery()
                End If
            End While

        End If
        Coni.Close()
        Conl.Close()
        Cono.Close()

    End Sub

End Class
