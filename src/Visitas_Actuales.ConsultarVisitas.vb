' Drives the current-visits form: it lays out and fills a grid with today's visits, rebuilds the
' tab control around the access page, and turns keystrokes typed on the form into worker badge
' check-ins. consultar_visitas reads each visit, then looks up its worker and that worker's
' department through separate open connections, so the nested readers never share one. Key presses
' build up the shared Code string until it matches a worker code. The worker's latest Checadas row
' then decides between an error dialog and the check-in dialog, after which Activated runs
' directly to refresh the access tab.
Imports System.Data.SqlClient

Partial Public Class Visitas_Actuales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the ten grid columns from scratch so every fill starts with the same layout; the
    ''' column indexes used here and in consultar_visitas follow the order of the Add calls, with
    ''' CLAVE at index 0.
    ''' </summary>
    Private Sub formato_visitas()
        Datos_Visitas.Columns.Clear()
        Datos_Visitas.Columns.Add("CLAVE", "CLAVE")
        Datos_Visitas.Columns.Add("HORA", "HORA")
        Datos_Visitas.Columns.Add("NOMBRE", "NOMBRE")
        Datos_Visitas.Columns.Add("EMPRESA", "EMPRESA")
        Datos_Visitas.Columns.Add("GAFETE", "GAFETE")
        Datos_Visitas.Columns.Add("PLACAS", "PLACAS")
        Datos_Visitas.Columns.Add("ENTRADA", "ENTRADA")
        Datos_Visitas.Columns.Add("SALIDA", "SALIDA")
        Datos_Visitas.Columns.Add("TRABAJADOR", "TRABAJADOR")
        Datos_Visitas.Columns.Add("DEPARTAMENTO", "DEPARTAMENTO")
        Datos_Visitas.Columns(0).Width = 60
        Datos_Visitas.Columns(1).Width = 60
        Datos_Visitas.Columns(2).Width = 170
        Datos_Visitas.Columns(3).Width = 170
        Datos_Visitas.Columns(4).Width = 60
        Datos_Visitas.Columns(5).Width = 65
        Datos_Visitas.Columns(6).Width = 70
        Datos_Visitas.Columns(7).Width = 68
        Datos_Visitas.Columns(8).Width = 160
        Datos_Visitas.Columns(9).Width = 105

        Datos_Visitas.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Visitas.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Visitas.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Visitas.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Visitas.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Visitas.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' CLAVE holds the visit key from result column 0; it stays in each row but is not shown.
        Datos_Visitas.Columns(0).Visible = False
    End Sub

    ''' <summary>
    ''' Fills the grid with today's visits whose Status is below 2, ordered by status. For each
    ''' visit it looks up the worker named by result column 11 and that worker's department, formats
    ''' the times, adds one grid row and shades it by the value of result column 14.
    ''' </summary>
    Private Sub consultar_visitas()
        formato_visitas()

        'creando consulta abriendo conexion
        Dim consulta, consulta2, consultadepartamentos As New SqlConnection
        Dim orden As SqlCommand
        ' Three connections are opened because a data reader keeps its connection busy until it is
        ' closed: consulta carries the visits reader, consulta2 the worker reader nested inside
        ' it, and consultadepartamentos the department queries nested inside that.
        consulta.ConnectionString = conection
        consulta.Open()

        consulta2.ConnectionString = conection
        consulta2.Open()

        consultadepartamentos.ConnectionString = conection
        consultadepartamentos.Open()

        'datos a insertar
        Dim fecha As DateTime
        Dim fechavisita As DateTime
        Dim fechadep As String
        Dim hora As DateTime
        Dim horadep As String
        Dim horasalida As DateTime
        Dim horasalidadep As String
        Dim horaentrada As DateTime
        Dim horaentradadep As String
        Dim trabajador As String
        Dim departamento As String
        Dim idtrabajador As Integer

        fecha = Today

        ' The count decides whether the full query runs at all; with zero matches the grid keeps
        ' only its empty columns.
        orden = New SqlCommand("SELECT COUNT(*) FROM Visitas_Empaque WHERE FECHA = '" & fecha & "' and Status < 2", consulta)

        Dim num As Integer
        num = orden.ExecuteScalar.ToString()

        If num = 0 Then
        Else
            ' i is used as the grid index of the row just added, so the shading below relies on
            ' the grid holding no rows before this loop other than those added here.
            Dim i As Integer = 0
            orden = New SqlCommand("SELECT * FROM Visitas_Empaque WHERE FECHA = '" & fecha & "' and Status < 2 order by status asc", consulta)
            Dim reader As SqlDataReader
            reader = orden.ExecuteReader
            While reader.Read()
                idtrabajador = reader.Item(11).ToString()
                Dim iddepartamento As Integer = 0
                ' Reset for each visit so a visit whose worker or department is not found shows
                ' empty names instead of the previous row's.
                trabajador = ""
                departamento = ""

                Dim num2 As Integer
                Dim ordentrabajador As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Trabajador = @idtrabajador", consulta2)
                ordentrabajador.Parameters.AddWithValue("@idtrabajador", idtrabajador)
                num2 = ordentrabajador.ExecuteScalar()
                If num2 = 0 Then
                Else
                    ordentrabajador = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Id_Trabajador = @idtrabajador", consulta2)
                    ordentrabajador.Parameters.AddWithValue("@idtrabajador", idtrabajador)
                    Dim readerT As SqlDataReader
                    readerT = ordentrabajador.ExecuteReader
                    While readerT.Read
                        ' Worker column 7 is the department id and column 1 the name; if several
                        ' rows match, the last one read is kept.
                        iddepartamento = readerT.Item(7).ToString()
                        trabajador = readerT.Item(1).ToString()

                        Dim num3 As Integer
                        Dim ordendepartamentos As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Id_Departamento = @iddepartamento", consultadepartamentos)
                        ordendepartamentos.Parameters.AddWithValue("@iddepartamento", iddepartamento)
                        num3 = ordendepartamentos.ExecuteScalar()
                        If num3 = 0 Then
                        Else
                            ordendepartamentos = New SqlCommand("SELECT * FROM Catalogo_Departamentos WHERE Id_Departamento = @iddepartamento", consultadepartamentos)
                            ordendepartamentos.Parameters.AddWithValue("@iddepartamento", iddepartamento)
                            Dim readerD As SqlDataReader
                            readerD = ordendepartamentos.ExecuteReader
                            While readerD.Read
                                departamento = readerD.Item(1).ToString()
                            End While
                            readerD.Close()
                        End If
                    End While
                    readerT.Close()
                End If

                'obteniendo los datos
                fechavisita = reader.Item(4)
                fechadep = Format(fechavisita, "dd/MM/yyyy")

                ' The column text is converted to a DateTime only to be formatted again; HH gives
                ' a 24-hour clock, so 2:05 PM shows as 14:05.
                hora = reader.Item(5).ToString()
                horadep = Format(hora, "HH:mm")

                horasalida = reader.Item(7).ToString()
                horasalidadep = Format(horasalida, "HH:mm")

                horaentrada = reader.Item(8).ToString()
                horaentradadep = Format(horaentrada, "HH:mm")

                ' Result columns map to grid columns in this order: 0 to CLAVE, 5 to HORA, 1 to
                ' NOMBRE, 2 to EMPRESA, 10 to GAFETE, 9 to PLACAS, 7 to ENTRADA and 8 to SALIDA,
                ' followed by the looked-up worker and department.
                Datos_Visitas.Rows.Add(reader.Item(0), horadep, reader.Item(1).ToString(), reader.Item(2).ToString(), reader.Item(10).ToString(), reader.Item(9).ToString(), horasalidadep, horaentradadep, trabajador, departamento)

                ' Only the visible cells, columns 1 to 9, are shaded: a value of 1 gives light
                ' steel blue, 2 gives light gray, and any other value keeps the default
                ' background.
                If reader.Item(14) = 1 Then
                    Datos_Visitas.Item(1, i).Style.BackColor = Color.LightSteelBlue
                    Datos_Visitas.Item(2, i).Style.BackColor = Color.LightSteelBlue
                    Datos_Visitas.Item(3, i).Style.BackColor = Color.LightSteelBlue
                    Datos_Visitas.Item(4, i).Style.BackColor = Color.LightSteelBlue
                    Datos_Visitas.Item(5, i).Style.BackColor = Color.LightSteelBlue
                    Datos_Visitas.Item(6, i).Style.BackColor = Color.LightSteelBlue
                    Datos_Visitas.Item(7, i).Style.BackColor = Color.LightSteelBlue
                    Datos_Visitas.Item(8, i).Style.BackColor = Color.LightSteelBlue
                    Datos_Visitas.Item(9, i).Style.BackColor = Color.LightSteelBlue
                ElseIf reader.Item(14) = 2 Then
                    Datos_Visitas.Item(1, i).Style.BackColor = Color.LightGray
                    Datos_Visitas.Item(2, i).Style.BackColor = Color.LightGray
                    Datos_Visitas.Item(3, i).Style.BackColor = Color.LightGray
                    Datos_Visitas.Item(4, i).Style.BackColor = Color.LightGray
                    Datos_Visitas.Item(5, i).Style.BackColor = Color.LightGray
                    Datos_Visitas.Item(6, i).Style.BackColor = Color.LightGray
                    Datos_Visitas.Item(7, i).Style.BackColor = Color.LightGray
                    Datos_Visitas.Item(8, i).Style.BackColor = Color.LightGray
                    Datos_Visitas.Item(9, i).Style.BackColor = Color.LightGray
                End If

                i = i + 1
            End While

            reader.Close()
            ' Clears whatever selection the grid made while rows were added, so no row appears
            ' highlighted.
            Datos_Visitas.ClearSelection()
        End If


        ' Each connection is closed only after every reader on it has been closed.
        consulta.Close()
        consulta2.Close()
        consultadepartamentos.Close()
    End Sub

    ''' <summary>
    ''' Runs on each activation and also when called from the key-press handler. It acts only while
    ''' PbRegAcceso is True and then resets it, so one setting of the flag gives one refresh of the
    ''' access tab.
    ''' </summary>
    Private Sub Visitas_Actuales_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If PbRegAcceso = True Then
            limpiar_formularios()
            ' limpiar_formularios removed every page, so adding the access page back leaves it as
            ' the only tab.
            Contenedor.TabPages.Add(TbVisAcceso)
            consultar_accesos()
            PbRegAcceso = False
        End If
    End Sub

    Private Sub Visitas_Actuales_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F3 and F4 both open the same window. Setting Handled stops further handling of the key.
        If e.KeyValue = Keys.F3 Then 'ABRIR LAS ULTIMAS VISITAS FRECUENTES F3
            ' ShowDialog blocks until that window closes; disposing the default form instance
            ' makes the next key press get a fresh one.
            ConsultarVFrecuentes.ShowDialog()
            ConsultarVFrecuentes.Dispose()
            e.Handled = True
        End If
        If e.KeyValue = Keys.F4 Then
            ConsultarVFrecuentes.ShowDialog()
            ConsultarVFrecuentes.Dispose()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Treats keystrokes on the form as a badge code. A '%' starts a new code, each character is
    ''' appended to the shared Code, and after every key the code built so far is looked up in
    ''' Catalogo_Trabajadores. For the three keys %, 1, 2, lookups run for '%', '%1' and '%12', and
    ''' only a match goes on to the check-in test.
    ''' </summary>
    Private Sub Visitas_Actuales_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Dim fechayhora As DateTime
        fechayhora = Now
        If e.KeyChar = "%" Then
            ' Resetting before the append keeps '%' as the first character of the new code.
            Code = ""
        End If

        Code = Code & e.KeyChar

        Dim consulta As New SqlConnection
        consulta.ConnectionString = conection
        consulta.Open()
        Dim orden As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Codigo = @codigo", consulta)
        orden.Parameters.AddWithValue("@codigo", Code)
        Dim num As Integer
        Dim reader As SqlDataReader

        num = orden.ExecuteScalar().ToString
        If num = 0 Then
        Else
            ' Reset before the read; if more than one worker has this code, the last id read is
            ' kept.
            PIDAccesoTrabajador = 0
            orden = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Codigo = @codigo ", consulta)
            orden.Parameters.AddWithValue("@codigo", Code)
            reader = orden.ExecuteReader

            While reader.Read()
                PIDAccesoTrabajador = reader.Item(0)
            End While

            reader.Close()

            ' The subquery picks the worker's highest id_acceso, so only the latest check row is
            ' read.
            Dim orden2 As New SqlCommand("SELECT * FROM Checadas  where Id_Trabajador = @idtrabajador and id_acceso = (SELECT max(id_acceso) FROM Checadas where Id_Trabajador = @idtrabajador)", consulta)
            orden2.Parameters.AddWithValue("@idtrabajador", PIDAccesoTrabajador)
            Dim reader2 As SqlDataReader
            reader2 = orden2.ExecuteReader


            Dim WStatus As Integer
            ' Wdias starts at 1 so that a worker with no Checadas row yet (a first check-in) is accepted.
            Dim Wdias As Integer = 1, Whoras As Integer

            While reader2.Read

                Dim wfechaentrada As Date
                Dim wfechanueva As Date
                wfechaentrada = reader2.Item(3)
                ' Formatting the date as yyyy-MM-dd and assigning it back drops its time of day.
                ' fechaactual is the date captured when the form loaded, not the current date.
                wfechanueva = Format(reader2.Item(2), "yyyy-MM-dd")
                Wdias = DateDiff(DateInterval.Day, wfechanueva, fechaactual)
                ' An entry at 08:30 on the same day gives 4 when checked at 12:59 and is refused,
                ' and gives 5 at 13:10 and is accepted.
                Whoras = DateDiff(DateInterval.Hour, wfechaentrada, fechayhora)

                WStatus = reader2.Item(4)
            End While
            reader2.Close()

            ' A check-in is refused when the last one was on the same day and fewer than five hour
            ' boundaries ago.
            ' Clearing the code, refused or not, makes the next keystrokes build a new badge code.
            Code = ""
            If Wdias = 0 And Whoras < 5 Then
                FrmAccesoError.ShowDialog()
                FrmAccesoError.Dispose()
            Else
                FrmAccesoTrabajador.ShowDialog()
                FrmAccesoTrabajador.Dispose()
                ' Called directly so the access tab is rebuilt right away if PbRegAcceso is set at
                ' this point.
                Visitas_Actuales_Activated(sender, e)

            End If
        End If
        consulta.Close()
    End Sub

    Private Sub Visitas_Actuales_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Captured once at load; fechaactual is the reference date for the same-day test in the
        ' key-press handler.
        horaactual = TimeOfDay
        fechaactual = Today
        ' hh with tt gives a 12-hour clock with a designator, so 14:30 shows as 02:30 PM in an
        ' English culture.
        LHora.Text = Format((horaactual), "hh:mm tt")

        consultar_accesos()

        limpiar_formularios()
        ' After load the access page is the only tab, the same state Activated rebuilds.
        Contenedor.TabPages.Add(TbVisAcceso)

        ' The worker and department search fields and their buttons start disabled.
        TxtTrabajador.Enabled = False
        BtnConsTrabajador.Enabled = False
        BtnConsDepartamento.Enabled = False
        TxtDepartamento.Enabled = False
    End Sub
    ''' <summary>
    ''' All four pages are removed so that only the page the caller adds back afterwards is visible.
    ''' The focus moves from the clicked button to the tab control first (Mono's TabControl throws
    ''' when it loses the page that holds the focused control).
    ''' </summary>
    Private Sub limpiar_formularios()
        Contenedor.Focus()
        Contenedor.TabPages.Remove(TbVisPendientes)
        Contenedor.TabPages.Remove(TbVisConcluidas)
        Contenedor.TabPages.Remove(TbVisAcceso)
        Contenedor.TabPages.Remove(TbVisReportes)
    End Sub


    Private Sub TxtBuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtBuscar.KeyPress

    End Sub
End Class
