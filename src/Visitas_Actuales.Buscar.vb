' Runs the search, visit-registration, tab-switching and clock handlers of the Visitas_Actuales
' form, and sets up the grids of concluded visits and worker access, all against SQL Server
' tables. Typing in TxtBuscar lists today's visits with Status below 2 whose Gafete or Nombre
' starts with the typed text. The current value of op selects the column, and Opcion1 and Opcion2
' set it. Each visit row is completed in code with its worker and department names, read through
' two more connections opened beside the main one. Registering an entry or exit writes a status
' and time to the selected visit and then reloads the list.
Imports System.Data.SqlClient
Partial Public Class Visitas_Actuales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fires on every change of the text. An empty box reloads the list through consultar_visitas.
    ''' Otherwise op 1 searches Gafete and op 2 searches Nombre, and any other value of op leaves
    ''' the grid untouched.
    ''' </summary>
    Private Sub TxtBuscar_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtBuscar.TextChanged
        If TxtBuscar.Text <> "" Then
            If op = 1 Then
                ' Three separate connections are needed because each one carries at most one open
                ' reader here: the visit reader on cn, the worker reader on ct1 and the department
                ' reader on ct2 are all open at the same time inside the nested loops.
                Dim cn, ct1, ct2 As New SqlConnection
                Try
                cn.ConnectionString = conection
                cn.Open()
                ct1.ConnectionString = conection
                ct1.Open()
                ct2.ConnectionString = conection
                ct2.Open()

                ' Called before the count, so it runs even when nothing matches and
                ' consultar_visitas then fills the grid.
                formato_visitas()
                Dim tdh As Date = Today
                Dim v1 As String = TxtBuscar.Text
                ' Only the typed text is a parameter, with % appended, so it is a prefix match.
                ' Typing "12" binds "12%", which matches gafetes 12, 120 and 12B. Today is
                ' embedded as its default text form, so FECHA matches only when the server reads
                ' that text as the same date.
                Dim comando As New SqlCommand("SELECT COUNT(*) FROM Visitas_Empaque WHERE Gafete LIKE @busca and FECHA = '" & tdh & "' and Status < 2", cn)
                comando.Parameters.AddWithValue("@busca", v1 & "%")
                ' The count is turned to text and converted back to Integer. A zero count takes
                ' the Else branch and reloads the full list instead of leaving an empty grid.
                Dim num As Integer = comando.ExecuteScalar.ToString

                If num <> 0 Then
                    comando = New SqlCommand("SELECT * FROM Visitas_Empaque WHERE Gafete LIKE @busca and FECHA = '" & tdh & "' and Status < 2", cn)
                    comando.Parameters.AddWithValue("@busca", v1 & "%")
                    Dim lectura As SqlDataReader = comando.ExecuteReader
                    While (lectura.Read())
                        ' Column 11 of the visit row is the worker id used for the catalogue
                        ' lookups below.
                        Dim idtrabajador As Integer = lectura(11).ToString
                        Dim iddepartamento As Integer = 0
                        Dim trabajador As String = ""
                        Dim departamento As String = ""
                        ' The id is inserted as its digits. For example, worker 42 gives "WHERE
                        ' Id_Trabajador = 42".
                        Dim comando2 As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Trabajador = " & idtrabajador & "", ct1)
                        Dim num2 As Integer = comando2.ExecuteScalar
                        ' If the worker is not in the catalogue, trabajador and departamento stay empty
                        ' and the visit row is still added.
                        If num2 <> 0 Then
                            comando2 = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Id_Trabajador = " & idtrabajador & "", ct1)
                            Dim lectura2 As SqlDataReader = comando2.ExecuteReader
                            While lectura2.Read
                                ' Column 7 of the worker row is the department id and column 1 is
                                ' the name. If several worker rows share the id, the last one read
                                ' wins.
                                iddepartamento = lectura2(7).ToString
                                trabajador = lectura2(1).ToString

                                ' Runs on ct2 while lectura2 is still open on ct1, so the
                                ' department lookup cannot share that connection.
                                Dim comando3 As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Id_Departamento = " & iddepartamento & "", ct2)
                                Dim num3 As Integer = comando3.ExecuteScalar
                                ' A missing department leaves departamento empty.
                                If num3 <> 0 Then
                                    comando3 = New SqlCommand("SELECT * FROM Catalogo_Departamentos WHERE Id_Departamento = " & iddepartamento & "", ct2)
                                    Dim lectura3 As SqlDataReader = comando3.ExecuteReader
                                    While lectura3.Read
                                        departamento = lectura3(1).ToString
                                    End While
                                    lectura3.Close()
                                End If
                            End While
                            lectura2.Close()
                        End If

                        ' Column 4 holds the visit date. Columns 5, 7 and 8 are converted through
                        ' their text form to Date and shown in 24-hour form, so a time of 2:05 PM
                        ' appears as "14:05".
                        Dim fech As Date = lectura(4)
                        Dim formatofecha As String = Format(fech, "dd/MM/yyyy")

                        Dim fech1 As Date = lectura(5).ToString
                        Dim format1 As String = Format(fech1, "HH:mm")

                        Dim fech2 As Date = lectura(7).ToString
                        Dim format2 As String = Format(fech2, "HH:mm")

                        Dim fech3 As Date = lectura(8).ToString
                        Dim format3 As String = Format(fech3, "HH:mm")

                        ' The values follow the header order set by formato_visitasconsluidas:
                        ' CLAVE from column 0, HORA from 5, NOMBRE from 1, EMPRESA from 2, GAFETE
                        ' from 10, PLACAS from 9, ENTRADA from 7, SALIDA from 8, then the worker
                        ' and department names. registrar_visita reads cell 0 as the visit id, so
                        ' CLAVE must stay first.
                        Datos_Visitas.Rows.Add(lectura(0), format1, lectura(1).ToString, lectura(2).ToString, lectura(10).ToString, lectura(9).ToString, format2, format3, trabajador, departamento)
                    End While
                    lectura.Close()
                    ' Leaves the refreshed grid with no row highlighted.
                    Datos_Visitas.ClearSelection()
                Else
                    consultar_visitas()
                End If
                Finally
                ' The Finally block closes all three connections even when a query or conversion
                ' throws part way through the loop.
                cn.Close()
                ct1.Close()
                ct2.Close()
                End Try
            ElseIf op = 2 Then
                Dim cn, ct1, ct2 As New SqlConnection
                Try
                cn.ConnectionString = conection
                cn.Open()
                ct1.ConnectionString = conection
                ct1.Open()
                ct2.ConnectionString = conection
                ct2.Open()

                formato_visitas()
                Dim tdh As Date = Today
                Dim v1 As String = TxtBuscar.Text
                ' Same steps as the Gafete branch except that the prefix is matched on Nombre. A
                ' change to either branch has to be repeated in the other.
                Dim comando As New SqlCommand("SELECT COUNT(*) FROM Visitas_Empaque WHERE Nombre LIKE @busca and FECHA = '" & tdh & "' and Status < 2", cn)
                comando.Parameters.AddWithValue("@busca", v1 & "%")
                Dim num As Integer = comando.ExecuteScalar.ToString

                If num <> 0 Then
                    comando = New SqlCommand("SELECT * FROM Visitas_Empaque WHERE Nombre LIKE @busca and FECHA = '" & tdh & "' and Status < 2", cn)
                    comando.Parameters.AddWithValue("@busca", v1 & "%")
                    Dim lectura As SqlDataReader = comando.ExecuteReader
                    While (lectura.Read())
                        Dim idtrabajador As Integer = lectura(11).ToString
                        Dim iddepartamento As Integer = 0
                        Dim trabajador As String = ""
                        Dim departamento As String = ""
                        Dim comando2 As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Trabajador = " & idtrabajador & "", ct1)
                        Dim num2 As Integer = comando2.ExecuteScalar
                        If num2 <> 0 Then
                            comando2 = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Id_Trabajador = " & idtrabajador & "", ct1)
                            Dim lectura2 As SqlDataReader = comando2.ExecuteReader
                            While lectura2.Read
                                iddepartamento = lectura2(7).ToString
                                trabajador = lectura2(1).ToString

                                Dim comando3 As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Id_Departamento = " & iddepartamento & "", ct2)
                                Dim num3 As Integer = comando3.ExecuteScalar
                                If num3 <> 0 Then
                                    comando3 = New SqlCommand("SELECT * FROM Catalogo_Departamentos WHERE Id_Departamento = " & iddepartamento & "", ct2)
                                    Dim lectura3 As SqlDataReader = comando3.ExecuteReader
                                    While lectura3.Read
                                        departamento = lectura3(1).ToString
                                    End While
                                    lectura3.Close()
                                End If
                            End While
                            lectura2.Close()
                        End If

                        Dim fech As Date = lectura(4)
                        Dim formatofecha As String = Format(fech, "dd/MM/yyyy")

                        Dim fech1 As Date = lectura(5).ToString
                        Dim format1 As String = Format(fech1, "HH:mm")

                        Dim fech2 As Date = lectura(7).ToString
                        Dim format2 As String = Format(fech2, "HH:mm")

                        Dim fech3 As Date = lectura(8).ToString
                        Dim format3 As String = Format(fech3, "HH:mm")

                        Datos_Visitas.Rows.Add(lectura(0), format1, lectura(1).ToString, lectura(2).ToString, lectura(10).ToString, lectura(9).ToString, format2, format3, trabajador, departamento)
                    End While
                    lectura.Close()
                    Datos_Visitas.ClearSelection()
                Else
                    consultar_visitas()
                End If
                Finally
                cn.Close()
                ct1.Close()
                ct2.Close()
                End Try
            End If
        Else
            ' Clearing the box restores the unfiltered list.
            consultar_visitas()
        End If
    End Sub

    Private Sub Datos_Visitas_Click(sender As Object, e As System.EventArgs) Handles Datos_Visitas.Click

    End Sub

    Private Sub Datos_Visitas_DoubleClick(sender As Object, e As System.EventArgs) Handles Datos_Visitas.DoubleClick

    End Sub

    ''' <summary>
    ''' The check uses horaactual as saved on the previous tick and only then refreshes it.
    ''' insertartrabajadores runs only on a tick whose saved time equals 01:00:00 to the second, so
    ''' the timer interval decides whether that moment is ever caught.
    ''' </summary>
    Private Sub Alarma_Tick(sender As System.Object, e As System.EventArgs) Handles Alarma.Tick
        Dim limite As String = "01:00:00"
        If horaactual = limite Then
            insertartrabajadores()
        End If

        horaactual = TimeOfDay
        ' "hh:mm tt" is the 12-hour form with a designator, so 13:05 shows as 01:05 PM. The
        ' designator text depends on the current culture.
        LHora.Text = Format(horaactual, "hh:mm tt")
        fechaactual = Today
        ' "Long Date" is a named format, so the three date labels show the full date in the
        ' current culture's style.
        LFecha.Text = Format(fechaactual, "Long Date")
        LFecha1.Text = Format(fechaactual, "Long Date")
        LFecha3.Text = Format(fechaactual, "Long Date")
    End Sub

    ''' <summary>
    ''' Entrada is paired with status 1, and BtnRegSalida pairs Salida with status 2.
    ''' </summary>
    Private Sub BtnRegEntrada_Click(sender As System.Object, e As System.EventArgs) Handles BtnRegEntrada.Click
        registrar_visita("Entrada", 1)
    End Sub

    Private Sub BtnRegSalida_Click(sender As System.Object, e As System.EventArgs) Handles BtnRegSalida.Click
        registrar_visita("Salida", 2)
    End Sub

    ''' <summary>
    ''' Gives the chosen visit (hidden CLAVE) its status, 1 in or 2 out, and the time, as
    ''' ConsultarVFrecuentes writes a visit; Status 2 moves it to the concluded list.
    ''' </summary>
    Private Sub registrar_visita(ByVal columna As String, ByVal status As Integer)
        ' With no current row the handler returns and nothing in the database changes.
        If Datos_Visitas.CurrentRow Is Nothing Then Exit Sub
        Dim Cn As New SqlConnection(conection)
        Cn.Open()
        ' A parameter cannot name a column, so columna is spliced in as text. It must be an actual
        ' column of Visitas_Empaque, which holds for the two literal callers, "Entrada" and
        ' "Salida".
        Dim VisitaE As New SqlCommand("UPDATE Visitas_Empaque SET Status = @Status, " & columna & " = @Hora WHERE id = @Id", Cn)
        VisitaE.Parameters.AddWithValue("@Status", status)
        ' The time is sent as text in "HH:mm" form, so 9:07 PM is stored as "21:07".
        VisitaE.Parameters.AddWithValue("@Hora", Format(TimeOfDay, "HH:mm"))
        ' Cell 0 of the current row is the hidden CLAVE column, which holds the visit id.
        VisitaE.Parameters.AddWithValue("@Id", Datos_Visitas.Item(0, Datos_Visitas.CurrentRow.Index).Value)
        VisitaE.ExecuteNonQuery()
        Cn.Close()
        ' Reloads the grid so the new status and time appear.
        consultar_visitas()
    End Sub

    ''' <summary>
    ''' A new visit is made from the frequent visitors, as F3 and F4 do.
    ''' </summary>
    Private Sub BtnNuevo_Click(sender As System.Object, e As System.EventArgs) Handles BtnNuevo.Click
        ' ShowDialog blocks until the dialog closes. Disposing the default instance makes the next
        ' access create a new form, so each new visit starts from a fresh dialog.
        ConsultarVFrecuentes.ShowDialog()
        ConsultarVFrecuentes.Dispose()
    End Sub

    ''' <summary>
    ''' Makes TxtBuscar_TextChanged search by Gafete. Opcion2_Click below sets 2 for a search by
    ''' Nombre.
    ''' </summary>
    Private Sub Opcion1_Click(sender As System.Object, e As System.EventArgs) Handles Opcion1.Click
        op = 1
    End Sub

    Private Sub Opcion2_Click(sender As System.Object, e As System.EventArgs) Handles Opcion2.Click
        op = 2
    End Sub

    ''' <summary>
    ''' Btn1VisP through Btn4VisP do the same thing: call limpiar_formularios, add the
    ''' pending-visits page to Contenedor, then load its grid.
    ''' </summary>
    Private Sub Btn1VisP_Click(sender As System.Object, e As System.EventArgs) Handles Btn1VisP.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisPendientes)
        consultar_visitas()
    End Sub

    Private Sub Btn2VisP_Click(sender As System.Object, e As System.EventArgs) Handles Btn2VisP.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisPendientes)
        consultar_visitas()
    End Sub

    Private Sub Btn3VisP_Click(sender As System.Object, e As System.EventArgs) Handles Btn3VisP.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisPendientes)
        consultar_visitas()
    End Sub

    Private Sub Btn4VisP_Click(sender As System.Object, e As System.EventArgs) Handles Btn4VisP.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisPendientes)
        consultar_visitas()
    End Sub

    ''' <summary>
    ''' The four VisC buttons show the concluded-visits page and fill it through
    ''' consultar_visitasconcluidas.
    ''' </summary>
    Private Sub Btn1VisC_Click(sender As System.Object, e As System.EventArgs) Handles Btn1VisC.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisConcluidas)
        consultar_visitasconcluidas()
    End Sub

    Private Sub Btn2VisC_Click(sender As System.Object, e As System.EventArgs) Handles Btn2VisC.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisConcluidas)
        consultar_visitasconcluidas()
    End Sub

    Private Sub Btn3VisC_Click(sender As System.Object, e As System.EventArgs) Handles Btn3VisC.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisConcluidas)
        consultar_visitasconcluidas()
    End Sub

    Private Sub Btn4VisC_Click(sender As System.Object, e As System.EventArgs) Handles Btn4VisC.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisConcluidas)
        consultar_visitasconcluidas()
    End Sub

    ''' <summary>
    ''' The four AccT buttons show the worker-access page and load it through consultar_accesos.
    ''' </summary>
    Private Sub Btn1AccT_Click(sender As System.Object, e As System.EventArgs) Handles Btn1AccT.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisAcceso)
        consultar_accesos()
    End Sub

    Private Sub Btn2AccT_Click(sender As System.Object, e As System.EventArgs) Handles Btn2AccT.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisAcceso)
        consultar_accesos()
    End Sub

    Private Sub Btn3AccT_Click(sender As System.Object, e As System.EventArgs) Handles Btn3AccT.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisAcceso)
        consultar_accesos()
    End Sub

    Private Sub Btn4AccT_Click(sender As System.Object, e As System.EventArgs) Handles Btn4AccT.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisAcceso)
        consultar_accesos()
    End Sub

    ''' <summary>
    ''' The four Rep buttons only show the reports page and load no data here.
    ''' </summary>
    Private Sub Btn1Rep_Click(sender As System.Object, e As System.EventArgs) Handles Btn1Rep.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisReportes)
    End Sub

    Private Sub Btn2Rep_Click(sender As System.Object, e As System.EventArgs) Handles Btn2Rep.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisReportes)
    End Sub

    Private Sub Btn3Rep_Click(sender As System.Object, e As System.EventArgs) Handles Btn3Rep.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisReportes)
    End Sub

    Private Sub Btn4Rep_Click(sender As System.Object, e As System.EventArgs) Handles Btn4Rep.Click
        limpiar_formularios()
        Contenedor.TabPages.Add(TbVisReportes)
    End Sub

    ''' <summary>
    ''' Clearing the columns first keeps repeated calls from stacking duplicate columns, and it also
    ''' removes the grid's rows. The ten columns must stay in the order used by Rows.Add in
    ''' consultar_visitasconcluidas. The widths add up to 988 pixels, of which 928 are visible once
    ''' CLAVE is hidden.
    ''' </summary>
    Private Sub formato_visitasconsluidas()
        Visitas_Concluidas.Columns.Clear()

        Visitas_Concluidas.Columns.Add("CLAVE", "CLAVE")
        Visitas_Concluidas.Columns.Add("HORA", "HORA")
        Visitas_Concluidas.Columns.Add("NOMBRE", "NOMBRE")
        Visitas_Concluidas.Columns.Add("EMPRESA", "EMPRESA")
        Visitas_Concluidas.Columns.Add("GAFETE", "GAFETE")
        Visitas_Concluidas.Columns.Add("PLACAS", "PLACAS")
        Visitas_Concluidas.Columns.Add("ENTRADA", "ENTRADA")
        Visitas_Concluidas.Columns.Add("SALIDA", "SALIDA")
        Visitas_Concluidas.Columns.Add("TRABAJADOR", "TRABAJADOR")
        Visitas_Concluidas.Columns.Add("DEPARTAMENTO", "DEPARTAMENTO")

        Visitas_Concluidas.Columns(0).Width = 60
        Visitas_Concluidas.Columns(1).Width = 60
        Visitas_Concluidas.Columns(2).Width = 170
        Visitas_Concluidas.Columns(3).Width = 170
        Visitas_Concluidas.Columns(4).Width = 60
        Visitas_Concluidas.Columns(5).Width = 65
        Visitas_Concluidas.Columns(6).Width = 70
        Visitas_Concluidas.Columns(7).Width = 68
        Visitas_Concluidas.Columns(8).Width = 160
        Visitas_Concluidas.Columns(9).Width = 105

        Visitas_Concluidas.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Visitas_Concluidas.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Visitas_Concluidas.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Visitas_Concluidas.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Visitas_Concluidas.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Visitas_Concluidas.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Visitas_Concluidas.Columns(0).Visible = False
    End Sub

    ''' <summary>
    ''' Same nested worker and department lookup as the search, but over today's visits with Status
    ''' 2, and it also shades rows.
    ''' </summary>
    Private Sub consultar_visitasconcluidas()
        formato_visitasconsluidas()
        Dim cn, ct1, ct2 As New SqlConnection
        Try
        cn.ConnectionString = conection
        cn.Open()
        ct1.ConnectionString = conection
        ct1.Open()
        ct2.ConnectionString = conection
        ct2.Open()
        Dim tdh As Date = Today
        ' The count covers today's visits of any status, while the reader below selects only
        ' Status 2. A day with only open visits therefore passes the check and then adds no rows.
        Dim comando As New SqlCommand("SELECT COUNT(*) FROM Visitas_Empaque WHERE FECHA = '" & tdh & "' ", cn)
        Dim num As Integer = comando.ExecuteScalar.ToString

        ' contador is the grid index of the row just added. It matches Rows.Add only because the
        ' grid starts empty after the column reset.
        Dim contador As Integer
        If num <> 0 Then

            contador = 0

            comando = New SqlCommand("SELECT * FROM Visitas_Empaque WHERE FECHA = '" & tdh & "' and Status = 2", cn)
            Dim lectura As SqlDataReader = comando.ExecuteReader
            While (lectura.Read())
                Dim idtrabajador As Integer = lectura(11).ToString
                Dim iddepartamento As Integer = 0
                Dim trabajador As String = ""
                Dim departamento As String = ""
                Dim comando2 As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Trabajador = " & idtrabajador & "", ct1)
                Dim num2 As Integer = comando2.ExecuteScalar
                If num2 <> 0 Then
                    comando2 = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Id_Trabajador = " & idtrabajador & "", ct1)
                    Dim lectura2 As SqlDataReader = comando2.ExecuteReader
                    While lectura2.Read
                        iddepartamento = lectura2(7).ToString
                        trabajador = lectura2(1).ToString

                        Dim comando3 As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Id_Departamento = " & iddepartamento & "", ct2)
                        Dim num3 As Integer = comando3.ExecuteScalar
                        If num3 <> 0 Then
                            comando3 = New SqlCommand("SELECT * FROM Catalogo_Departamentos WHERE Id_Departamento = " & iddepartamento & "", ct2)
                            Dim lectura3 As SqlDataReader = comando3.ExecuteReader
                            While lectura3.Read
                                departamento = lectura3(1).ToString
                            End While
                            lectura3.Close()
                        End If
                    End While
                    lectura2.Close()
                End If

                Dim fech As Date = lectura(4)
                Dim formatofecha As String = Format(fech, "dd/MM/yyyy")

                Dim fech1 As Date = lectura(5).ToString
                Dim format1 As String = Format(fech1, "HH:mm")

                Dim fech2 As Date = lectura(7).ToString
                Dim format2 As String = Format(fech2, "HH:mm")

                Dim fech3 As Date = lectura(8).ToString
                Dim format3 As String = Format(fech3, "HH:mm")

                Visitas_Concluidas.Rows.Add(lectura(0), format1, lectura(1).ToString, lectura(2).ToString, lectura(10).ToString, lectura(9).ToString, format2, format3, trabajador, departamento)

                ' When column 14 of the visit row is 2, cells 1 to 9 of that grid row turn light
                ' gray, and the hidden cell 0 is left alone. For example, the third visit read has
                ' contador 2 and so shades grid row 2.
                If CInt(lectura(14)) = 2 Then
                    Visitas_Concluidas.Item(1, contador).Style.BackColor = Color.LightGray
                    Visitas_Concluidas.Item(2, contador).Style.BackColor = Color.LightGray
                    Visitas_Concluidas.Item(3, contador).Style.BackColor = Color.LightGray
                    Visitas_Concluidas.Item(4, contador).Style.BackColor = Color.LightGray
                    Visitas_Concluidas.Item(5, contador).Style.BackColor = Color.LightGray
                    Visitas_Concluidas.Item(6, contador).Style.BackColor = Color.LightGray
                    Visitas_Concluidas.Item(7, contador).Style.BackColor = Color.LightGray
                    Visitas_Concluidas.Item(8, contador).Style.BackColor = Color.LightGray
                    Visitas_Concluidas.Item(9, contador).Style.BackColor = Color.LightGray
                End If

                contador = contador + 1
            End While
            lectura.Close()
            Visitas_Concluidas.ClearSelection()
        End If
        Finally
        cn.Close()
        ct1.Close()
        ct2.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Eight columns, with CLAVE, ENTRADA and ENTRADA1 hidden. Names and headers differ: the column
    ''' named SALIDA shows the header ENTRADA, ENTRADA1 shows SALIDA, and TOTAL HORAS shows TOTAL.
    ''' Code that reads cells by name must use the names, not the headers.
    ''' </summary>
    Private Sub formato_acceso()
        Acceso_Trabajadores.Columns.Clear()

        Acceso_Trabajadores.Columns.Add("CLAVE", "CLAVE")
        Acceso_Trabajadores.Columns.Add("NOMBRE", "NOMBRE")
        Acceso_Trabajadores.Columns.Add("DEPARTAMENTO", "DEPARTAMENTO")

        Acceso_Trabajadores.Columns.Add("ENTRADA", "ENTRADA")
        Acceso_Trabajadores.Columns.Add("SALIDA", "ENTRADA")
        Acceso_Trabajadores.Columns.Add("ENTRADA1", "SALIDA")
        Acceso_Trabajadores.Columns.Add("SALIDA1", "SALIDA")

        Acceso_Trabajadores.Columns.Add("TOTAL HORAS", "TOTAL")

        Acceso_Trabajadores.Columns(0).Width = 60
        Acceso_Trabajadores.Columns(1).Width = 300
        Acceso_Trabajadores.Columns(2).Width = 175
        Acceso_Trabajadores.Columns(3).Visible = False
        Acceso_Trabajadores.Columns(4).Width = 115
        Acceso_Trabajadores.Columns(5).Visible = False
        Acceso_Trabajadores.Columns(6).Width = 115
        Acceso_Trabajadores.Columns(7).Width = 115

        Acceso_Trabajadores.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Acceso_Trabajadores.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Acceso_Trabajadores.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Acceso_Trabajadores.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Acceso_Trabajadores.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' CLAVE stays in the grid as a hidden key, like column 0 of the visit grids.
        Acceso_Trabajadores.Columns(0).Visible = False

    End Sub
End Class
