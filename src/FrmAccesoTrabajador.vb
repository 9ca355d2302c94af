' Records an attendance punch for the worker whose ID is in the shared PIDAccesoTrabajador
' variable, and shows that worker's photo, name, department and time. The Load handler checks that
' the worker exists and reads the worker row. It then compares the worker's latest Checadas row
' with the current time to decide whether to insert a new row and which Status value to use.
' Afterward it resets the shared ID and sets PbRegAcceso. The timer closes the form, and the close
' handler releases the photo.
Imports System.Data.SqlClient
Public Class FrmAccesoTrabajador
    Private Sub FrmAccesoTrabajador_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The first connection carries the reads; it opens outside the Try, but the Finally still
        ' closes it if anything later fails.
        Dim Conexion As New SqlConnection
        Conexion.ConnectionString = conection
        Conexion.Open()

        ' The inserts need a second connection because the first one still has a SqlDataReader
        ' open, which blocks other commands unless multiple active result sets are enabled.
        Dim Conexion2 As New SqlConnection
        Try
        Conexion2.ConnectionString = conection
        Conexion2.Open()

        ' Hoy keeps the full current time for the time-of-day checks and the Hora column; Today is
        ' midnight of the current date and fills the Fecha column.
        Dim Hoy As DateTime = Now
        Dim Today As DateTime = DateAndTime.Today
        Dim SQLComando As SqlCommand = New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Trabajador = @Id", Conexion)
        SQLComando.Parameters.AddWithValue("@Id", PIDAccesoTrabajador)
        Dim retorno As Integer = CInt(SQLComando.ExecuteScalar.ToString)
        ' An ID with no worker row skips both display and insertion, but still reaches the reset
        ' below.
        If retorno = 0 Then

        Else

            SQLComando = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Id_Trabajador = @Id ", Conexion)
            SQLComando.Parameters.AddWithValue("@Id", PIDAccesoTrabajador)
            Dim SQLleer As SqlDataReader = SQLComando.ExecuteReader
            While SQLleer.Read
                Try
                    ' Column 10 holds a photo path, and a missing or unreadable file falls back to
                    ' the embedded resource image. Columns are read by position, so they depend on
                    ' the table's column order.
                    PicActivo.Image = Image.FromFile(SQLleer(10).ToString)
                Catch ex As Exception
                    PicActivo.Image = CType(My.Resources.ResourceManager.GetObject("mono"), Image)
                End Try
                LTrabajador.Text = SQLleer(1).ToString
                LDepartamento.Text = SQLleer(8).ToString
                LHora.Text = Format((Hoy), "hh:mm tt")
            End While
            SQLleer.Close()


            ' A count of zero means the worker has never punched, so there is no earlier row to
            ' compare against.
            SQLComando = New SqlCommand("SELECT COUNT(*) FROM Checadas WHERE  Id_Trabajador = @Id", Conexion)
            SQLComando.Parameters.AddWithValue("@Id", PIDAccesoTrabajador)
            retorno = CInt(SQLComando.ExecuteScalar.ToString)

            If retorno = 0 Then
                ' Both bounds are strict: 03:00 gets Status 2, while exactly 00:00 or any time
                ' from 07:00 on gets Status 1.
                If Hoy.TimeOfDay > TimeSpan.Parse("0:00") And Hoy.TimeOfDay < TimeSpan.Parse("07:00") Then
                    SQLComando = New SqlCommand("INSERT INTO Checadas(Id_Trabajador, Fecha, Hora,Status) VALUES (@Id, @Fecha, @Hora,2) ", Conexion)
                    SQLComando.Parameters.AddWithValue("@Id", PIDAccesoTrabajador)
                    SQLComando.Parameters.AddWithValue("@Fecha", Format(Today, "yyyy/MM/dd"))
                    SQLComando.Parameters.AddWithValue("@Hora", Format(Hoy, "yyyy/MM/dd HH:mm"))
                    SQLComando.ExecuteNonQuery()
                Else
                    SQLComando = New SqlCommand("INSERT INTO Checadas(Id_Trabajador, Fecha, Hora,Status) VALUES (@Id, @Fecha, @Hora,1) ", Conexion)
                    SQLComando.Parameters.AddWithValue("@Id", PIDAccesoTrabajador)
                    SQLComando.Parameters.AddWithValue("@Fecha", Format(Today, "yyyy/MM/dd"))
                    SQLComando.Parameters.AddWithValue("@Hora", Format(Hoy, "yyyy/MM/dd HH:mm"))
                    SQLComando.ExecuteNonQuery()
                End If

            Else
                ' Fetches only the worker's most recent punch, the row with the highest id_acceso.
                SQLComando = New SqlCommand("SELECT * FROM Checadas  where Id_Trabajador = @Id and id_acceso = (SELECT max(id_acceso) FROM Checadas where Id_Trabajador = @Id)", Conexion)
                SQLComando.Parameters.AddWithValue("@Id", PIDAccesoTrabajador)
                SQLleer = SQLComando.ExecuteReader
                While SQLleer.Read


                    Dim status As Integer = CInt(SQLleer(4).ToString)
                    ' The stored values are formatted to strings and converted back, so fecha
                    ' carries no time part and the day difference below is a whole number of days.
                    Dim Hora As DateTime = Format(SQLleer(3), "yyyy-MM-dd hh:mm tt")
                    Dim fecha As DateTime = Format(SQLleer(2), "yyyy-MM-dd")


                    Dim dif As Long = DateDiff(DateInterval.Day, fecha, Today)
                    ' Example: last punch 08:00 and now 12:30 gives hour 4, which blocks the
                    ' insert; at 13:30 it gives 5, and the insert goes ahead.
                    Dim hour As Long = DateDiff(DateInterval.Hour, Hora, Hoy)


                    If dif = 0 Then


                        ' The five-hour gap applies only when the last punch has today's date;
                        ' older punches are never blocked.
                        If hour < 5 Then
                            MsgBox("Por el momento no puedes hacer resgistros", vbExclamation, )

                        Else
                            ' Strictly between 13:00 and 20:00 the new row gets Status 1, and at
                            ' any other time Status 2; the two branches below repeat this rule.
                            If Hoy.TimeOfDay > TimeSpan.Parse("13:00:00") And Hoy.TimeOfDay < TimeSpan.Parse("20:00:00") Then

                                SQLComando = New SqlCommand("INSERT INTO Checadas(Id_Trabajador, Fecha, Hora,Status) VALUES (@Id, @Fecha, @Hora,1) ", Conexion2)
                                SQLComando.Parameters.AddWithValue("@Id", PIDAccesoTrabajador)
                                SQLComando.Parameters.AddWithValue("@Fecha", Format(Today, "yyyy/MM/dd"))
                                SQLComando.Parameters.AddWithValue("@Hora", Format(Hoy, "yyyy/MM/dd HH:mm"))
                                SQLComando.ExecuteNonQuery()
                            Else

                                SQLComando = New SqlCommand("INSERT INTO Checadas(Id_Trabajador, Fecha, Hora,Status) VALUES (@Id, @Fecha, @Hora,2) ", Conexion2)
                                SQLComando.Parameters.AddWithValue("@Id", PIDAccesoTrabajador)
                                SQLComando.Parameters.AddWithValue("@Fecha", Format(Today, "yyyy/MM/dd"))
                                SQLComando.Parameters.AddWithValue("@Hora", Format(Hoy, "yyyy/MM/dd HH:mm"))
                                SQLComando.ExecuteNonQuery()
                            End If

                        End If
                    ElseIf dif = 1 Then
                        ' Last punch yesterday, e.g. 23:00 yesterday with now 01:00, inserts at
                        ' once with Status 2.
                        If Hoy.TimeOfDay > TimeSpan.Parse("13:00:00") And Hoy.TimeOfDay < TimeSpan.Parse("20:00:00") Then
                            SQLComando = New SqlCommand("INSERT INTO Checadas(Id_Trabajador, Fecha, Hora,Status) VALUES (@Id, @Fecha, @Hora,1) ", Conexion2)
                            SQLComando.Parameters.AddWithValue("@Id", PIDAccesoTrabajador)
                            SQLComando.Parameters.AddWithValue("@Fecha", Format(Today, "yyyy/MM/dd"))
                            SQLComando.Parameters.AddWithValue("@Hora", Format(Hoy, "yyyy/MM/dd HH:mm"))
                            SQLComando.ExecuteNonQuery()
                        Else
                            SQLComando = New SqlCommand("INSERT INTO Checadas(Id_Trabajador, Fecha, Hora,Status) VALUES (@Id, @Fecha, @Hora,2) ", Conexion2)
                            SQLComando.Parameters.AddWithValue("@Id", PIDAccesoTrabajador)
                            SQLComando.Parameters.AddWithValue("@Fecha", Format(Today, "yyyy/MM/dd"))
                            SQLComando.Parameters.AddWithValue("@Hora", Format(Hoy, "yyyy/MM/dd HH:mm"))
                            SQLComando.ExecuteNonQuery()
                        End If
                    Else
                        ' Gaps of two or more days land here, as does a negative dif when the last
                        ' row's date is later than today.
                        If Hoy.TimeOfDay > TimeSpan.Parse("13:00:00") And Hoy.TimeOfDay < TimeSpan.Parse("20:00:00") Then
                            SQLComando = New SqlCommand("INSERT INTO Checadas(Id_Trabajador, Fecha, Hora,Status) VALUES (@Id, @Fecha, @Hora,1) ", Conexion2)
                            SQLComando.Parameters.AddWithValue("@Id", PIDAccesoTrabajador)
                            SQLComando.Parameters.AddWithValue("@Fecha", Format(Today, "yyyy/MM/dd"))
                            SQLComando.Parameters.AddWithValue("@Hora", Format(Hoy, "yyyy/MM/dd HH:mm"))
                            SQLComando.ExecuteNonQuery()
                        Else
                            SQLComando = New SqlCommand("INSERT INTO Checadas(Id_Trabajador, Fecha, Hora,Status) VALUES (@Id, @Fecha, @Hora,2) ", Conexion2)
                            SQLComando.Parameters.AddWithValue("@Id", PIDAccesoTrabajador)
                            SQLComando.Parameters.AddWithValue("@Fecha", Format(Today, "yyyy/MM/dd"))
                            SQLComando.Parameters.AddWithValue("@Hora", Format(Hoy, "yyyy/MM/dd HH:mm"))
                            SQLComando.ExecuteNonQuery()
                        End If
                    End If
                End While
                SQLleer.Close()
            End If

        End If


        ' Reached only without an exception; an exception skips this reset and goes straight to
        ' the Finally.
        PIDAccesoTrabajador = 0
        PbRegAcceso = True

        Finally
            Conexion.Close()
            Conexion2.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Image.FromFile keeps the file locked until the image is disposed, so the control is cleared
    ''' first and the image is then disposed on close.
    ''' </summary>
    Private Sub FrmAccesoTrabajador_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dim img As Image = PicActivo.Image
        PicActivo.Image = Nothing
        If img IsNot Nothing Then img.Dispose()
    End Sub

    ''' <summary>
    ''' Closes the form on the timer's tick, which runs the close handler above.
    ''' </summary>
    Private Sub Temporizador_Tick(sender As Object, e As EventArgs) Handles Temporizador.Tick
        Me.Close()
    End Sub
End Class
