' Handles the delete, date-edit and exit buttons of the finished-product transfer form, plus a
' lot-number date calculation. Four transfer types each map to their own header table and detail
' table. Every database step opens its own SqlConnection from the shared conection string and
' closes it before the next step. Deleting checks the header, then the details, then removes the
' header and rolls back the shared folio counter in Folios. It then closes the form and refreshes
' the FrmListadoTraspasos listing. Closing the form by any route clears BusquedaFormulario and
' closes FrmBuscar.
Imports System.Data.SqlClient
Partial Public Class FrmTraspasosPT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Date built from the lot number by CompararJuliano and then compared with the exit date.
    ''' </summary>
    Dim FechaJuliana As Date

    ''' <summary>
    ''' Me.Close raises FormClosing and FormClosed, which already clear BusquedaFormulario and close
    ''' FrmBuscar, so the two lines after it repeat that reset.
    ''' </summary>
    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
        BusquedaFormulario = ""
        FrmBuscar.Close()
    End Sub

    ''' <summary>
    ''' Resets the form for a new capture: clears the fields, applies the exit-capture layout,
    ''' reloads the transfers and enables saving and notes.
    ''' </summary>
    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        limpiacajas()
        formato_CapturaSalida()
        consulta_traspasos()
        BtnGuardar.Enabled = True
        TxtObservaciones.Enabled = True
    End Sub

    ''' <summary>
    ''' Deletes the transfer header shown in TxtFolio. The table set is chosen by the text of
    ''' CmbTipoTraspaso, and any other text does nothing. Each branch runs the same sequence. The
    ''' header must exist, the user must confirm, and the header must have no detail rows. After the
    ''' delete, the folio counter is rolled back and the form closes. DiasRestantes is not read
    ''' below.
    ''' </summary>
    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        ' Keeps the last value read from the Folios counter column, adjusted before it is written
        ' back.
        Dim DiasRestantes As Integer = 0
        Dim folio As Integer = 0

        ' REPROCESO uses TraspasosPT for headers and Detalle_TraspasosPT for details.
        If CmbTipoTraspaso.Text = "REPROCESO" Then
            Dim Conexion As SqlConnection = New SqlConnection
            Conexion.ConnectionString = conection
            Conexion.Open()
            ' The folio is passed as a parameter here, so text that is not numeric gives a zero
            ' count instead of an error at this step.
            Dim comando As SqlCommand = New SqlCommand("SELECT count(*) FROM TraspasosPT where Folio = @Folio", Conexion)
            comando.Parameters.AddWithValue("@Folio", TxtFolio.Text)
            Dim count As Integer = comando.ExecuteScalar()
            Conexion.Close()

            ' The OkCancel result is ignored, so either button leaves the method without deleting.
            If count = 0 Then
                MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
                Exit Sub
            Else
                Dim MsgAdvertencia As DialogResult = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)
                If MsgAdvertencia = Windows.Forms.DialogResult.OK Then
                    Dim Conexión2 As SqlConnection = New SqlConnection
                    Conexión2.ConnectionString = conection
                    Conexión2.Open()
                    ' From here TxtFolio must hold numeric text, because CInt is applied to it.
                    ' Details are matched on Id_Traspaso, which holds the header folio.
                    Dim comando2 As SqlCommand = New SqlCommand("SELECT count(*) FROM Detalle_TraspasosPT where Id_Traspaso = " & CInt(TxtFolio.Text) & "", Conexión2)
                    Dim count2 As Integer = comando2.ExecuteScalar()
                    ' A header with any detail rows is never deleted. Only an empty header passes
                    ' this check.
                    If count2 = 0 Then
                        Conexión2.Close()
                        Dim conexion3 As SqlConnection = New SqlConnection
                        conexion3.ConnectionString = conection
                        conexion3.Open()
                        Dim cmd6 As SqlCommand = New SqlCommand("DELETE FROM TraspasosPT where Folio = " & CInt(TxtFolio.Text) & " ", conexion3)
                        cmd6.ExecuteNonQuery()
                        conexion3.Close()
                        Dim Conexion4 As SqlConnection = New SqlConnection
                        Conexion4.ConnectionString = conection
                        Conexion4.Open()
                        Dim comando3 As SqlCommand = New SqlCommand("SELECT count(*) FROM TraspasosPT", Conexion4)
                        Dim count3 As Integer = comando3.ExecuteScalar()
                        Conexion4.Close()

                        Dim Conexion5 As SqlConnection = New SqlConnection
                        Conexion5.ConnectionString = conection
                        Conexion5.Open()

                        ' Reads every row of Folios and keeps column 16 of the last row read as
                        ' the current counter.
                        Dim cmd3 As SqlCommand = New SqlCommand("select * from Folios", Conexion5)
                        Dim dr3 As SqlDataReader = cmd3.ExecuteReader
                        While dr3.Read
                            folio = dr3.Item(16) 'Asignar folio
                        End While
                        ' The counter only goes back when the deleted folio is the latest one
                        ' issued. For example, with the counter at 25, deleting folio 25 sets it
                        ' to 24 so that 25 is issued again. Deleting folio 20 leaves it at 25. The
                        ' Integer is compared with the text after VB converts the text to a
                        ' number.
                        If folio = TxtFolio.Text Then
                            folio = folio - 1
                        Else
                            folio = folio
                        End If
                        Conexion5.Close()
                        Dim Conexion7 As SqlConnection = New SqlConnection
                        Conexion7.ConnectionString = conection
                        Conexion7.Open()
                        ' With no WHERE clause, every row of Folios gets this value.
                        Dim Actualizar As SqlCommand = New SqlCommand("UPDATE Folios SET Folio_TraspasosPT = " & folio & "", Conexion7)
                        Actualizar.ExecuteNonQuery()
                        Conexion7.Close()

                        ' Closing first runs the closing handlers, and only then are the message,
                        ' Referencia and the listing refresh processed.
                        Me.Close()
                        MsgBox("Registro Eliminado")
                        ' Sets Referencia to the deleted type so that consulta_traspasos and later
                        ' edits use that type.
                        Referencia = "REPROCESO"
                        consulta_traspasos()
                        FrmListadoTraspasos.consulta_Traspasos()
                    Else
                        Conexión2.Close()
                        MsgBox("No es posible eliminar este registro por que el documento tiene movimientos, favor de verificar")
                    End If
                End If
            End If
        ElseIf CmbTipoTraspaso.Text = "PULPA" Then
            Dim Conexion As SqlConnection = New SqlConnection
            Conexion.ConnectionString = conection
            Conexion.Open()
            ' Existence check on the pulp header table, with the folio bound as a parameter.
            Dim comando As SqlCommand = New SqlCommand("SELECT count(*) FROM TraspasosPulpaPT where Folio = @Folio", Conexion)
            comando.Parameters.AddWithValue("@Folio", TxtFolio.Text)
            Dim count As Integer = comando.ExecuteScalar()
            Conexion.Close()

            ' An unknown folio stops here, whichever button is pressed.
            If count = 0 Then
                MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
                Exit Sub
            Else
                Dim MsgAdvertencia As DialogResult = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)
                If MsgAdvertencia = Windows.Forms.DialogResult.OK Then
                    Dim Conexión2 As SqlConnection = New SqlConnection
                    Conexión2.ConnectionString = conection
                    Conexión2.Open()
                    ' Pulp details live in Detalle_TraspasosPTPulpa, keyed by Id_Traspaso.
                    Dim comando2 As SqlCommand = New SqlCommand("SELECT count(*) FROM Detalle_TraspasosPTPulpa where Id_Traspaso = " & CInt(TxtFolio.Text) & "", Conexión2)
                    Dim count2 As Integer = comando2.ExecuteScalar()
                    ' Delete only when the pulp header has no detail rows.
                    If count2 = 0 Then
                        Conexión2.Close()
                        Dim conexion3 As SqlConnection = New SqlConnection
                        conexion3.ConnectionString = conection
                        conexion3.Open()
                        Dim cmd6 As SqlCommand = New SqlCommand("DELETE FROM TraspasosPulpaPT where Folio = " & CInt(TxtFolio.Text) & " ", conexion3)
                        cmd6.ExecuteNonQuery()
                        conexion3.Close()

                        Dim Conexion4 As SqlConnection = New SqlConnection
                        Conexion4.ConnectionString = conection
                        Conexion4.Open()
                        Dim comando3 As SqlCommand = New SqlCommand("SELECT count(*) FROM TraspasosPulpaPT", Conexion4)
                        Dim count3 As Integer = comando3.ExecuteScalar()
                        Conexion4.Close()

                        Dim Conexion5 As SqlConnection = New SqlConnection
                        Conexion5.ConnectionString = conection
                        Conexion5.Open()
                        ' Same counter read as the REPROCESO branch: column 16 of the last Folios
                        ' row.
                        Dim cmd3 As SqlCommand = New SqlCommand("select * from Folios", Conexion5)
                        Dim dr3 As SqlDataReader = cmd3.ExecuteReader
                        While dr3.Read
                            folio = dr3.Item(16) 'Asignar folio
                        End While

                        ' Steps back by one only when the deleted folio equals the current
                        ' counter.
                        If folio = TxtFolio.Text Then
                            folio = folio - 1
                        Else
                            folio = folio
                        End If
                        Conexion5.Close()

                        Dim Conexion7 As SqlConnection = New SqlConnection
                        Conexion7.ConnectionString = conection
                        Conexion7.Open()
                        ' Writes the adjusted value to the Folio_TraspasosPT column of every
                        ' Folios row, the same column the other branches update.
                        Dim Actualizar As SqlCommand = New SqlCommand("UPDATE Folios SET Folio_TraspasosPT = " & folio & "", Conexion7)
                        Actualizar.ExecuteNonQuery()

                        Conexion7.Close()
                        Me.Close()
                        MsgBox("Registro Eliminado")
                        ' Sets Referencia to PULPA for the refresh and later date edits.
                        Referencia = "PULPA"
                        consulta_traspasos()
                        FrmListadoTraspasos.consulta_Traspasos()
                    Else
                        Conexión2.Close()
                        MsgBox("No es posible eliminar este registro por que el documento tiene movimientos, favor de verificar")
                    End If
                End If
            End If
        ElseIf CmbTipoTraspaso.Text = "PIEZAS SOBRANTES" Then
            Dim Conexion As SqlConnection = New SqlConnection
            Conexion.ConnectionString = conection
            Conexion.Open()
            ' Existence check on the leftover-pieces header table.
            Dim comando As SqlCommand = New SqlCommand("SELECT count(*) FROM TraspasosSobrantesPT where Folio = @Folio", Conexion)
            comando.Parameters.AddWithValue("@Folio", TxtFolio.Text)
            Dim count As Integer = comando.ExecuteScalar()
            Conexion.Close()

            If count = 0 Then
                MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
                Exit Sub
            Else
                Dim MsgAdvertencia As DialogResult = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)
                If MsgAdvertencia = Windows.Forms.DialogResult.OK Then
                    Dim Conexión2 As SqlConnection = New SqlConnection
                    Conexión2.ConnectionString = conection
                    Conexión2.Open()
                    ' Leftover-piece details keyed by Id_Traspaso, and the folio text must be
                    ' numeric here.
                    Dim comando2 As SqlCommand = New SqlCommand("SELECT count(*) FROM Detalle_TraspasosSobrantesPT where Id_Traspaso = " & CInt(TxtFolio.Text) & "", Conexión2)
                    Dim count2 As Integer = comando2.ExecuteScalar()
                    ' Any detail row blocks the delete and leads to the message in the Else
                    ' branch.
                    If count2 = 0 Then
                        Conexión2.Close()
                        Dim conexion3 As SqlConnection = New SqlConnection
                        conexion3.ConnectionString = conection
                        conexion3.Open()
                        Dim cmd6 As SqlCommand = New SqlCommand("DELETE FROM TraspasosSobrantesPT where Folio = " & CInt(TxtFolio.Text) & " ", conexion3)
                        cmd6.ExecuteNonQuery()
                        conexion3.Close()
                        Dim Conexion4 As SqlConnection = New SqlConnection
                        Conexion4.ConnectionString = conection
                        Conexion4.Open()
                        Dim comando3 As SqlCommand = New SqlCommand("SELECT count(*) FROM TraspasosSobrantesPT", Conexion4)
                        Dim count3 As Integer = comando3.ExecuteScalar()
                        Conexion4.Close()

                        Dim Conexion5 As SqlConnection = New SqlConnection
                        Conexion5.ConnectionString = conection
                        Conexion5.Open()
                        ' Reads the counter from column 16, keeping the last row's value.
                        Dim cmd3 As SqlCommand = New SqlCommand("select * from Folios", Conexion5)
                        Dim dr3 As SqlDataReader = cmd3.ExecuteReader
                        While dr3.Read
                            folio = dr3.Item(16) 'Asignar folio
                        End While

                        ' Rolls back only when the deleted folio was the last one issued.
                        If folio = TxtFolio.Text Then
                            folio = folio - 1
                        Else
                            folio = folio
                        End If
                        Conexion5.Close()
                        Dim Conexion7 As SqlConnection = New SqlConnection
                        Conexion7.ConnectionString = conection
                        Conexion7.Open()
                        ' Stores the result in Folio_TraspasosPT for all Folios rows.
                        Dim Actualizar As SqlCommand = New SqlCommand("UPDATE Folios SET Folio_TraspasosPT = " & folio & "", Conexion7)
                        Actualizar.ExecuteNonQuery()
                        Conexion7.Close()
                        Me.Close()
                        MsgBox("Registro Eliminado")
                        ' Sets Referencia to this type's label before the refresh.
                        Referencia = "PIEZAS SOBRANTES"
                        consulta_traspasos()
                        FrmListadoTraspasos.consulta_Traspasos()
                    Else
                        Conexión2.Close()
                        MsgBox("No es posible eliminar este registro por que el documento tiene movimientos, favor de verificar")
                    End If
                End If
            End If
        ElseIf CmbTipoTraspaso.Text = "REPROCESO 2" Then
            Dim Conexion As SqlConnection = New SqlConnection
            Conexion.ConnectionString = conection
            Conexion.Open()
            ' Existence check on the second reprocess header table.
            Dim comando As SqlCommand = New SqlCommand("SELECT count(*) FROM TraspasosReproceso2PT where Folio = @Folio", Conexion)
            comando.Parameters.AddWithValue("@Folio", TxtFolio.Text)
            Dim count As Integer = comando.ExecuteScalar()
            Conexion.Close()

            If count = 0 Then
                MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
                Exit Sub
            Else
                Dim MsgAdvertencia As DialogResult = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)
                If MsgAdvertencia = Windows.Forms.DialogResult.OK Then
                    Dim Conexión2 As SqlConnection = New SqlConnection
                    Conexión2.ConnectionString = conection
                    Conexión2.Open()
                    ' Counts this type's detail rows for the folio, and any row blocks the delete.
                    Dim comando2 As SqlCommand = New SqlCommand("SELECT count(*) FROM Detalle_TraspasosPTReproceso2 where Id_Traspaso = " & CInt(TxtFolio.Text) & "", Conexión2)
                    Dim count2 As Integer = comando2.ExecuteScalar()
                    If count2 = 0 Then
                        Conexión2.Close()
                        Dim conexion3 As SqlConnection = New SqlConnection
                        conexion3.ConnectionString = conection
                        conexion3.Open()
                        Dim cmd6 As SqlCommand = New SqlCommand("DELETE FROM TraspasosReproceso2PT where Folio = " & CInt(TxtFolio.Text) & " ", conexion3)
                        cmd6.ExecuteNonQuery()
                        conexion3.Close()
                        Dim Conexion4 As SqlConnection = New SqlConnection
                        Conexion4.ConnectionString = conection
                        Conexion4.Open()
                        Dim comando3 As SqlCommand = New SqlCommand("SELECT count(*) FROM TraspasosReproceso2PT", Conexion4)
                        Dim count3 As Integer = comando3.ExecuteScalar()
                        Conexion4.Close()
                        Dim Conexion5 As SqlConnection = New SqlConnection
                        Conexion5.ConnectionString = conection
                        Conexion5.Open()
                        ' Counter read from column 16 of the last Folios row.
                        Dim cmd3 As SqlCommand = New SqlCommand("select * from Folios", Conexion5)
                        Dim dr3 As SqlDataReader = cmd3.ExecuteReader
                        While dr3.Read
                            folio = dr3.Item(16) 'Asignar folio
                        End While

                        ' Decrements only for the newest folio. For example, with a counter of 8,
                        ' deleting folio 8 gives 7.
                        If folio = TxtFolio.Text Then
                            folio = folio - 1
                        Else
                            folio = folio
                        End If
                        Conexion5.Close()
                        Dim Conexion7 As SqlConnection = New SqlConnection
                        Conexion7.ConnectionString = conection
                        Conexion7.Open()
                        ' Written to Folio_TraspasosPT across all Folios rows.
                        Dim Actualizar As SqlCommand = New SqlCommand("UPDATE Folios SET Folio_TraspasosPT = " & folio & "", Conexion7)
                        Actualizar.ExecuteNonQuery()
                        Conexion7.Close()

                        Me.Close()
                        MsgBox("Registro Eliminado")
                        ' Sets Referencia so the refresh reloads this type.
                        Referencia = "REPROCESO 2"
                        consulta_traspasos()
                        FrmListadoTraspasos.consulta_Traspasos()
                    Else
                        Conexión2.Close()
                        MsgBox("No es posible eliminar este registro por que el documento tiene movimientos, favor de verificar")
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changes only the Fecha of the current header to the date in FechaSalida. The table is chosen
    ''' by Referencia, not by the combo. Each table accepts an alternate label, and any other
    ''' Referencia does nothing after the confirmation.
    ''' </summary>
    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click

        Dim fecha As Date
        ' The control text is converted implicitly to Date, so it must be a date readable in the
        ' current culture.
        fecha = FechaSalida.Text

        If MsgBox("¿Desea modificar la fecha?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            If Referencia = "REPROCESO" Or Referencia = "REPROCESO ENV. A CAMARAS" Then
                Dim Conexión3 As SqlConnection = New SqlConnection
                Conexión3.ConnectionString = conection
                Conexión3.Open()
                ' The date is written as a yyyy/MM/dd literal inside the SQL text, and the folio
                ' is a parameter.
                Dim cmd2 As SqlCommand = New SqlCommand("UPDATE TraspasosPT SET Fecha='" & Format(fecha, "yyyy/MM/dd") & "' where  Folio= @Folio", Conexión3)
                cmd2.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                cmd2.ExecuteNonQuery()
                Conexión3.Close()
                MsgBox("Fecha Modificada", MsgBoxStyle.Information)
                ' Refreshes the listing and keeps this form on top, because the listing may come
                ' forward when reloaded.
                FrmListadoTraspasos.consulta_Traspasos()
                Me.BringToFront()


            ElseIf Referencia = "PULPA" Or Referencia = "PULPA ENV. A CAMARAS" Then
                Dim Conexión3 As SqlConnection = New SqlConnection
                Conexión3.ConnectionString = conection
                Conexión3.Open()
                ' Same update applied to TraspasosPulpaPT.
                Dim cmd2 As SqlCommand = New SqlCommand("UPDATE TraspasosPulpaPT SET Fecha='" & Format(fecha, "yyyy/MM/dd") & "' where  Folio= @Folio", Conexión3)
                cmd2.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                cmd2.ExecuteNonQuery()
                Conexión3.Close()
                MsgBox("Fecha Modificada", MsgBoxStyle.Information)
                FrmListadoTraspasos.consulta_Traspasos()
                Me.BringToFront()


            ElseIf Referencia = "PIEZAS SOBRANTES" Or Referencia = "PZAS SOBRANTES" Then
                Dim Conexión3 As SqlConnection = New SqlConnection
                Conexión3.ConnectionString = conection
                Conexión3.Open()
                ' Same update applied to TraspasosSobrantesPT.
                Dim cmd2 As SqlCommand = New SqlCommand("UPDATE TraspasosSobrantesPT SET Fecha='" & Format(fecha, "yyyy/MM/dd") & "' where  Folio= @Folio", Conexión3)
                cmd2.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                cmd2.ExecuteNonQuery()
                Conexión3.Close()
                MsgBox("Fecha Modificada", MsgBoxStyle.Information)
                FrmListadoTraspasos.consulta_Traspasos()
                Me.BringToFront()
            ElseIf Referencia = "REPROCESO 2" Then
                Dim Conexión3 As SqlConnection = New SqlConnection
                Conexión3.ConnectionString = conection
                Conexión3.Open()
                ' Same update applied to TraspasosReproceso2PT.
                Dim cmd2 As SqlCommand = New SqlCommand("UPDATE TraspasosReproceso2PT SET Fecha='" & Format(fecha, "yyyy/MM/dd") & "' where  Folio= @Folio", Conexión3)
                cmd2.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                cmd2.ExecuteNonQuery()
                Conexión3.Close()
                MsgBox("Fecha Modificada", MsgBoxStyle.Information)
                FrmListadoTraspasos.consulta_Traspasos()
                Me.BringToFront()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Runs after FormClosing, so the same reset happens twice on every close. Closing an already
    ''' closed FrmBuscar has no further effect.
    ''' </summary>
    Private Sub FrmTraspasosPT_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        BusquedaFormulario = ""
        FrmBuscar.Close()
    End Sub

    ''' <summary>
    ''' Clears the shared search context whenever the form is closing, whichever way it is closed.
    ''' </summary>
    Private Sub FrmTraspasosPT_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        BusquedaFormulario = ""
        FrmBuscar.Close()
    End Sub

    ''' <summary>
    ''' Turns the lot number into a date and stores in DiasDiferencia the days from that date to the
    ''' exit date. The first lot character is the last digit of the year, and the next three are the
    ''' day of the year. txtlote must have at least four characters, and these must be digits, or
    ''' the conversions throw.
    ''' </summary>
    Private Sub CompararJuliano()
        Dim YearJuliano As String
        Dim TamañoYear, NumeroLote1, NumeroLote2, YearconFechaJuliana, NumeroAño As Integer
        YearJuliano = Now.Year
        TamañoYear = Len(YearJuliano)
        NumeroLote1 = txtlote.Text.Substring(1, 3)
        NumeroLote2 = txtlote.Text.Substring(0, 1)
        ' Drops the last digit of the current year. For example, 2024 gives 202.
        NumeroAño = YearJuliano.Substring(0, TamañoYear - 1)
        ' Appends the lot's year digit. With lot 4045 in 2024, this gives 2024 and day 45. A lot
        ' digit above the current last digit gives a future year, such as 9 giving 2029.
        YearconFechaJuliana = CInt(NumeroAño & NumeroLote2)
        ' The string 1/1/year is 1 January whichever order the culture puts day and month in.
        FechaJuliana = CDate("1/1/" & YearconFechaJuliana)
        ' Day 1 maps to 1 January, so day 45 gives 14 February.
        FechaJuliana = FechaJuliana.AddDays(NumeroLote1 - 1)
        ' Both dates are formatted without time, so the result counts whole calendar days. It is
        ' negative when the exit date comes before the lot date.
        DiasDiferencia = DateDiff("d", Format(FechaJuliana, "yyyy/MM/dd"), Format(FechaSalida.Value, "yyyy/MM/dd"))
    End Sub

End Class
