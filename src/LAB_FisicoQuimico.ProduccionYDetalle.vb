' Keeps a laboratory form's production-day and lot-detail records in step with SQL Server, and
' imports physicochemical results from Excel workbooks. The import reads each sheet row by row
' into a DataTable and sends the whole table to a stored procedure as one table-valued parameter.
' The form's fields idProduccion and idDetalleProduccion carry the selected production day and
' detail row, and zero means none is selected. The save, add, edit and delete handlers all read
' these fields. LimpiarProduccion and LimpiarDetalle reset them to zero, and after most writes
' SeedProduccionData reloads the grid. Lot codes are built when a presentation is chosen, from the
' year digit, the day of year and a per-presentation consecutive number.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class LAB_FisicoQuimico
    Inherits System.Windows.Forms.Form

#Region "Importar de Excel"

    ''' <summary>
    ''' Does nothing if the file dialog is cancelled. Otherwise it opens the chosen workbook through
    ''' Excel interop and makes one stored-procedure call per worksheet, so each sheet is imported
    ''' separately.
    ''' </summary>
    Private Sub importExcel()
        Dim ofd As New OpenFileDialog()
        ofd.Filter = "Archivos Excel|*.xlsx;*.xls"
        ofd.Title = "Selecciona un archivo de Excel"

        If ofd.ShowDialog() = DialogResult.OK Then
            Dim filePath As String = ofd.FileName
            ' The normal path and the outer Catch both close the workbook without saving and quit
            ' this Excel instance.
            Dim xlApp As New Excel.Application()
            Dim xlWorkbook As Excel.Workbook = xlApp.Workbooks.Open(filePath)

            Dim lotesConErrorHora As New List(Of String)

            Try
                For Each worksheet As Excel.Worksheet In xlWorkbook.Sheets

                    Dim range As Excel.Range = worksheet.UsedRange

                    ' Crear un DataTable para mapear al tipo FQType
                    Dim dt As New DataTable()
                    ' Values in a table-valued parameter are matched by position, so this column
                    ' order has to follow the column order of the server's FQType type.
                    dt.Columns.Add("Fecha", GetType(DateTime))
                    dt.Columns.Add("Presentacion", GetType(String))
                    dt.Columns.Add("Lote", GetType(Integer))
                    dt.Columns.Add("HoraInicioFQ", GetType(DateTime))
                    dt.Columns.Add("Ph", GetType(Decimal))
                    dt.Columns.Add("Sal", GetType(Decimal))
                    dt.Columns.Add("Trozo", GetType(Decimal))
                    dt.Columns.Add("Viscosidad", GetType(Integer))
                    dt.Columns.Add("MateriaSeca", GetType(Decimal))
                    dt.Columns.Add("Aceite", GetType(Decimal))
                    dt.Columns.Add("Apariencia", GetType(Boolean))
                    dt.Columns.Add("Olor", GetType(Boolean))
                    dt.Columns.Add("Sabor", GetType(Boolean))
                    dt.Columns.Add("Textura", GetType(Boolean))
                    dt.Columns.Add("Tupo", GetType(Integer))
                    dt.Columns.Add("Cascara", GetType(Integer))
                    dt.Columns.Add("Semilla", GetType(Integer))
                    dt.Columns.Add("HoraFinFQ", GetType(DateTime))
                    dt.Columns.Add("Ajustado", GetType(Boolean))

                    Dim rowCount As Integer = range.Rows.Count

                    ' Data starts at row 7. Cells(i, c) counts from the top-left cell of
                    ' UsedRange. The loop stops at the first row whose column 22 is blank, so rows
                    ' below a gap are never read.
                    For i As Integer = 7 To rowCount ' Fila 7 en adelante
                        Try
                            ' Column 22 only marks whether the row holds data. The lot number
                            ' stored in the row is read from column 8.
                            Dim loteRaw = CType(range.Cells(i, 22), Excel.Range).Value
                            Dim esSalsa As Boolean = True

                            If loteRaw IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(loteRaw.ToString()) Then

                                ' LEER TODAS LAS COLUMNAS (incluyendo hora de inicio)
                                Dim fechaRaw = CType(range.Cells(i, 2), Excel.Range).Value      ' Fecha
                                Dim presentacionRaw = CType(range.Cells(i, 7), Excel.Range).Value
                                Dim loteRaw1 = CType(range.Cells(i, 8), Excel.Range).Value
                                Dim horaInicioRaw = CType(range.Cells(i, 9), Excel.Range).Value
                                Dim phRaw = CType(range.Cells(i, 10), Excel.Range).Value
                                Dim viscosidadRaw = CType(range.Cells(i, 13), Excel.Range).Value
                                Dim salRaw = CType(range.Cells(i, 14), Excel.Range).Value
                                Dim trozoRaw = CType(range.Cells(i, 17), Excel.Range).Value
                                Dim materiaSecaRaw = CType(range.Cells(i, 20), Excel.Range).Value
                                Dim aceiteRaw = CType(range.Cells(i, 21), Excel.Range).Value
                                Dim apariencia = CType(range.Cells(i, 23), Excel.Range).Value
                                Dim olor = CType(range.Cells(i, 24), Excel.Range).Value
                                Dim sabor = CType(range.Cells(i, 25), Excel.Range).Value
                                Dim tupoRaw = CType(range.Cells(i, 26), Excel.Range).Value
                                Dim cascaraRaw = CType(range.Cells(i, 27), Excel.Range).Value
                                Dim semillaRaw = CType(range.Cells(i, 28), Excel.Range).Value
                                Dim horaFinRaw = CType(range.Cells(i, 29), Excel.Range).Value
                                Dim ajustadoRaw = CType(range.Cells(i, 31), Excel.Range).Value

                                ' CALCULAR HORAS DE INICIO Y FIN EXACTAS
                                Dim fecha As DateTime?
                                Dim horaFQInicio As DateTime?
                                Dim horaFQFin As DateTime?

                                ' The date and both hour cells must all be present. If any is
                                ' missing, fecha and both hours are sent as null.
                                If fechaRaw IsNot Nothing AndAlso horaInicioRaw IsNot Nothing AndAlso horaFinRaw IsNot Nothing Then
                                    fecha = CDate(fechaRaw)
                                    Dim minutosCarga As Double = CDbl(horaInicioRaw)
                                    ' An Excel time cell holds a fraction of a day. For example,
                                    ' 0.375 becomes 9 hours, so the start time is the production
                                    ' date at 09:00. A value above 1 rolls into the next day.
                                    Dim timeSpanCarga As TimeSpan = TimeSpan.FromDays(minutosCarga)
                                    horaFQInicio = fecha.Value.Date.Add(timeSpanCarga)
                                    Dim minutosSalsa As Double = CDbl(horaFinRaw)
                                    Dim timeSpanSalsa As TimeSpan = TimeSpan.FromDays(minutosSalsa)
                                    horaFQFin = fecha.Value.Date.Add(timeSpanSalsa)
                                End If

                                Dim presentacion As String = If(presentacionRaw?.ToString(), "")
                                Dim lote = ConvertirAEntero(loteRaw1)
                                Dim ph = ConvertirADecimal(phRaw)
                                Dim viscosidad = ConvertirAEntero(viscosidadRaw)
                                ' A percent-formatted cell returns its fraction, so a cell shown
                                ' as 2.5% reads as 0.025 and is stored as 2.5.
                                Dim sal = ConvertirADecimal(salRaw) * 100
                                Dim trozo = ConvertirADecimal(trozoRaw) * 100
                                Dim materiaSeca = ConvertirADecimal(materiaSecaRaw) * 100
                                Dim aceite = ConvertirADecimal(aceiteRaw) * 100

                                Dim tupo = ConvertirAEntero(tupoRaw)
                                Dim cascara = ConvertirAEntero(cascaraRaw)
                                Dim semilla = ConvertirAEntero(semillaRaw)

                                ' True for any non-blank content in column 31 and False for an
                                ' empty cell, so this value is never null.
                                Dim ajustado As Boolean? = (ajustadoRaw IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(ajustadoRaw.ToString()))

                                ' Agregar fila al DataTable
                                ' A sensory check passes when its cell reads "OK", as the day's grid shows it.
                                dt.Rows.Add(fecha, presentacion, lote, horaFQInicio, ph, sal, trozo, viscosidad, materiaSeca, aceite, CStr(apariencia) = "OK", CStr(olor) = "OK", CStr(sabor) = "OK", esSalsa, tupo, cascara, semilla, horaFQFin, ajustado)

                            Else
                                Exit For
                            End If

                        Catch ex As Exception
                            ' A conversion that throws, such as CDbl on text in an hour cell,
                            ' drops only this row. The error is logged and the row is painted
                            ' yellow, and the loop goes on with the next row.
                            Console.WriteLine($"Error en fila {i}: {ex.Message}")
                            worksheet.Rows(i).Interior.Color = RGB(255, 255, 0) ' marcas error
                        End Try
                    Next

                    ' Opens a new connection for each sheet. The whole sheet's table goes to
                    ' LAB_ImportExcel in this single call.
                    Using con As New SqlClient.SqlConnection(conection)
                        con.Open()

                        Using cmd As New SqlClient.SqlCommand("LAB_ImportExcel", con)
                            cmd.CommandType = CommandType.StoredProcedure
                            Dim param As New SqlClient.SqlParameter("@Datos", SqlDbType.Structured)

                            ' Must name the table type defined on the server, or the call fails
                            ' and the outer Catch ends the import.
                            param.TypeName = "FQType"
                            param.Value = dt
                            cmd.Parameters.Add(param)
                            cmd.ExecuteNonQuery()
                        End Using
                    End Using

                Next

                xlWorkbook.Close(False)
                xlApp.Quit()

            Catch ex As Exception
                ' Any failure outside the row-level catch ends the import here. Excel is closed,
                ' the error is shown to the user, and sheets sent so far stay stored.
                xlWorkbook.Close(False)
                xlApp.Quit()
                MessageBox.Show("Error al importar: " & ex.Message)

            End Try

        End If
    End Sub

    ' Método para convertir valores con porcentaje a decimal
    Private Function ConvertirADecimal(valor As Object) As Decimal?
        ' A missing value gives 0, not null, and a failed parse also gives 0. Callers therefore
        ' never receive Nothing, even though the return type allows it.
        If valor Is Nothing Then Return 0D

        Dim textoValor As String = valor.ToString().Trim()

        ' Eliminar caracteres no deseados
        If textoValor.EndsWith("%") Then
            ' Text such as "12.5 %" becomes "12.5". Only text that ends with a percent sign is
            ' changed, and then every % in it is removed.
            textoValor = textoValor.Replace("%", "").Trim()
        End If

        ' Convertir el valor a decimal
        Dim resultado As Decimal
        ' TryParse uses the current culture, so the accepted decimal separator depends on the
        ' machine's regional settings.
        If Decimal.TryParse(textoValor, resultado) Then
            Return resultado
        Else
            Return 0D ' Valor por defecto si la conversión falla
        End If
    End Function

    ' Método para convertir textos a enteros
    Private Function ConvertirAEntero(valor As Object) As Integer?
        ' As with ConvertirADecimal, both a missing value and a failed parse give 0 and never
        ' null.
        If valor Is Nothing Then Return 0

        Dim textoValor As String = valor.ToString().Trim()

        ' Eliminar espacios
        textoValor = textoValor.Replace(" ", "")

        ' Convertir el valor a entero
        Dim resultado As Integer
        ' All spaces were removed above, so "1 200" parses as 1200. Text with decimals such as
        ' "12.5" fails and gives 0.
        If Integer.TryParse(textoValor, resultado) Then
            Return resultado
        Else
            Return 0 ' Valor por defecto si la conversión falla
        End If
    End Function

#End Region

#Region "Eliminar"
    ''' <summary>
    ''' Marks the first selected detail row as disabled with IsDisabled = 1 instead of deleting it,
    ''' then reloads the production grid.
    ''' </summary>
    Private Sub btnEliminarDetalle_Click(sender As Object, e As EventArgs) Handles btnEliminarDetalle.Click
        If DatosProduccion.SelectedRows.Count = 0 Then Return
        Dim conn As New SqlClient.SqlConnection()
        conn.ConnectionString = conection
        conn.Open()

        Dim cmd As New SqlClient.SqlCommand("UPDATE LAB_DetalleProduccion SET IsDisabled = 1 WHERE IdDetalleProduccion = @idDetalleProduccion", conn)

        cmd.CommandType = CommandType.Text
        ' Needs a selected row; with none the button does nothing (checked above).
        cmd.Parameters.AddWithValue("@idDetalleProduccion", ConvertirAEntero(DatosProduccion.SelectedRows(0).Cells("IdDetalleProduccion").Value))
        cmd.ExecuteNonQuery()

        conn.Close()
        SeedProduccionData()
    End Sub
#End Region

#Region "Producción"

    Private Sub btnNuevaProduccion_Click(sender As Object, e As EventArgs) Handles btnNuevaProduccion.Click
        LimpiarProduccion()
    End Sub

    ''' <summary>
    ''' Returns the form to a new, unsaved production day. With idProduccion at zero, the save
    ''' button inserts a new row and the add-detail button refuses to run.
    ''' </summary>
    Public Sub LimpiarProduccion()
        idProduccion = 0
        lblIdProduccion.Text = 0

        dgvBaader.DataSource = Nothing
        dgvBaader.Columns.Clear()

        DatosProduccion.DataSource = Nothing
        DatosProduccion.Columns.Clear()

        txtFirmeza.Text = ""
        txtTemperatura.Text = ""

        dtpFechaProduccion.Enabled = True
        ' The date picker is enabled again so a new production date can be chosen.
        dtpFechaProduccion.Value = Today

        promedioModificado = False

        LimpiarDetalle()
    End Sub

#End Region

#Region "Detalle de Producción"

    ''' <summary>
    ''' Clears the detail inputs and the selected detail and relation ids, and shows only the add
    ''' and delete buttons.
    ''' </summary>
    Private Sub LimpiarDetalle()

        txtLote.Text = ""
        txtRelacion.Text = ""

        ' Setting the index to -1 raises cmbPresentacion_SelectedIndexChanged, which ignores
        ' negative indexes, so no lot code is generated here.
        cmbPresentacion.SelectedIndex = -1
        cmbPresentacion.Text = "SELECCIONAR PRESENTACION... "

        cmbMSeca.SelectedIndex = -1
        cmbMezcladora.SelectedIndex = -1

        idDetalleProduccion = 0
        idRelacion = 0

        lblIdDetalleProduccion.Text = "ID"
        lblPresentacion.Text = "PRESENTACIÓN"
        lblLote.Text = "LOTE"

        ' Each assignment raises ValueChanged and fills txtTiempoTotal. The text box is cleared on
        ' the next lines, after both pickers are set, so it ends up blank.
        dtpInicio.Value = DateTime.Now
        dtpFin.Value = DateTime.Now
        txtTiempoTotal.Text = ""
        txtViscosidad.Text = ""
        txtTupo.Text = ""
        txtCascara.Text = ""
        txtSemilla.Text = ""
        txtAceite.Text = ""
        txtMseca.Text = ""
        txtObservaciones.Text = ""

        chkApariencia.Checked = False
        chkOlor.Checked = False
        chkTextura.Checked = False
        chkSabor.Checked = False

        dgvPh.DataSource = Nothing
        dgvSal.DataSource = Nothing
        dgvTrozo.DataSource = Nothing
        dgvPh.Columns.Clear()
        dgvSal.Columns.Clear()
        dgvTrozo.Columns.Clear()

        btnEditarDetalle.Visible = False
        btnNuevoDetalle.Visible = False
        btnAgregarDetalle.Visible = True

        btnEliminarDetalle.Visible = True

        ' With no row selected, the delete handler returns at once until the user selects a row
        ' again.
        DatosProduccion.ClearSelection()
        DatosProduccion.CurrentCell = Nothing

    End Sub

    Private Sub btnAgregarDetalle_Click(sender As Object, e As EventArgs) Handles btnAgregarDetalle.Click
        ' A detail row needs a saved production day, which is created by btnGuardarProduccion or
        ' selected elsewhere in the form.
        If idProduccion = 0 Then
            MessageBox.Show("Seleccione un día de producción.")
            Exit Sub
        End If

        ' Crear una conexión
        Dim conn As New SqlClient.SqlConnection()
        conn.ConnectionString = conection
        ' The insert computes NoRegistro as the number of detail rows already stored for this
        ' production plus one. For example, 3 existing rows give 4, and disabled rows are counted
        ' too.
        conn.Open()

        ' Crear un comando
        Dim cmd As New SqlClient.SqlCommand("
            INSERT INTO LAB_DetalleProduccion (
                IdPresentacion,
                IdProduccion,
                Lote,
                Relacion,
                NoRegistro
            )
            VALUES (
                @idPresentacion,
                @idProduccion,
                @lote,
                @relacion,
                (SELECT COUNT(*) FROM LAB_DetalleProduccion WHERE IdProduccion = @idProduccion) + 1
            )
        ", conn)

        cmd.Parameters.AddWithValue("@idPresentacion", cmbPresentacion.SelectedValue)
        cmd.Parameters.AddWithValue("@idProduccion", idProduccion)
        cmd.Parameters.AddWithValue("@Lote", txtLote.Text)
        cmd.Parameters.AddWithValue("@relacion", txtRelacion.Text)

        cmd.ExecuteNonQuery()

        ' Cerrar la conexión
        conn.Close()

        LimpiarDetalle()
        SeedProduccionData()
    End Sub

#End Region

#Region "Guardar Producción"

    ''' <summary>
    ''' Inserts a new production day when idProduccion is zero, and otherwise updates the existing
    ''' one.
    ''' </summary>
    Private Sub btnGuardarProduccion_Click(sender As Object, e As EventArgs) Handles btnGuardarProduccion.Click
        Dim conn As New SqlClient.SqlConnection()
        conn.ConnectionString = conection
        conn.Open()

        If idProduccion = 0 Then
            ' Crear un comando para el INSERT
            Dim cmd As New SqlClient.SqlCommand("
                INSERT INTO LAB_Produccion (
                    FechaProduccion,
                    FirmezaPromedio,
                    TemperaturaPromedio
                )
                VALUES (
                    @fechaProduccion,
                    @firmeza,
                    @temperatura
                )
                SELECT SCOPE_IDENTITY()
            ", conn)

            ' Pasar el valor DateTime directamente
            cmd.Parameters.AddWithValue("@fechaProduccion", Me.dtpFechaProduccion.Value)

            ' Pasar el valor del combo/texto convertido a Decimal
            cmd.Parameters.AddWithValue("@firmeza", ConvertirADecimal(Me.txtFirmeza.Text))
            ' The averages are typed text. An empty box gives 0 and "85%" gives 85. Unlike the
            ' Excel import, the value is not multiplied by 100.
            cmd.Parameters.AddWithValue("@temperatura", ConvertirADecimal(Me.txtTemperatura.Text))

            ' Ejecutar el comando y obtener el ID generado
            idProduccion = cmd.ExecuteScalar()
            ' idProduccion now holds the SCOPE_IDENTITY value returned in the same batch as the
            ' insert. Later saves therefore take the UPDATE branch, and detail rows can be added.
            lblIdProduccion.Text = idProduccion

            ' Cerrar la conexión
            conn.Close()

            ' Llamar a las rutinas de carga de datos
            SeedProduccionData()
            ' The new production day is reloaded into both grids before the form continues.
            SeedBaaderData()

        Else
            ' Crear un comando para el UPDATE
            Dim cmd As New SqlClient.SqlCommand("
                UPDATE LAB_Produccion SET
                    FechaProduccion = @fechaProduccion,
                    FirmezaPromedio = @firmeza,
                    TemperaturaPromedio = @temperatura
                WHERE idProduccionLab = @idProduccion
            ", conn)

            ' Pasar el valor DateTime directamente
            cmd.Parameters.AddWithValue("@fechaProduccion", Me.dtpFechaProduccion.Value)

            ' Pasar el valor del combo/texto convertido a Decimal
            cmd.Parameters.AddWithValue("@firmeza", ConvertirADecimal(Me.txtFirmeza.Text))
            cmd.Parameters.AddWithValue("@temperatura", ConvertirADecimal(Me.txtTemperatura.Text))
            ' Filters on the idProduccionLab column using the current idProduccion.
            cmd.Parameters.AddWithValue("@idProduccion", idProduccion)

            ' Ejecutar el comando para actualizar
            cmd.ExecuteNonQuery()

            ' Cerrar la conexión
            conn.Close()
        End If

        ' Both branches end by clearing the detail inputs and setting promedioModificado.
        LimpiarDetalle()
        promedioModificado = True
    End Sub

#End Region

#Region "Funciones"


    Public Sub consulta_folioFormula()


    End Sub
    ''' <summary>
    ''' Returns the day of the year, counting 1 January as day 1.
    ''' </summary>
    Function DevolverDiaJuliano(ByVal dtFecha As Date) As Integer
        Dim dtFecha1 As Date = DateSerial(Year(dtFecha), 1, 1)
        ' The week arguments have no effect on a day interval. For example, 1 February is 31 days
        ' after 1 January, so it returns 32.
        Return CInt(DateDiff(DateInterval.Day, dtFecha1, dtFecha, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
    End Function


#End Region

#Region "Lote"

    ''' <summary>
    ''' Proposes a lot code in txtLote whenever a presentation is chosen for the current production
    ''' day.
    ''' </summary>
    Private Sub cmbPresentacion_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPresentacion.SelectedIndexChanged
        If cmbPresentacion.SelectedIndex >= 0 Then
            Dim row As DataRowView = cmbPresentacion.SelectedItem
            Dim str As String = row("Id_Presentacion").ToString

            Dim primeraPosicion As String = ""
            Dim juliano As String = ""
            Dim Consecutivo As String = "01"
            Dim idRM As String = ""
            Dim noRegistro As Integer = 0
            Dim lote1 As String = ""
            ' The year digit comes from today's date, while the day-of-year part comes from the
            ' production date picker.
            Dim anioactual As String = DateTime.Today.Year
            Dim veces1 As Integer = 0
            Dim FechaProduccion As Date = dtpFechaProduccion.Text

            Dim conn As New SqlClient.SqlConnection()
            conn.ConnectionString = conection
            conn.Open()

            ' Counts this production's rows for the chosen presentation whose Relacion is null or
            ' 0. Only those rows take part in the consecutive number.
            Dim com As New SqlClient.SqlCommand("SELECT count(*) FROM  LAB_DetalleProduccion where IdProduccion=@idProduccion AND IdPresentacion = @idPresentacion and (Relacion IS NULL OR Relacion = 0)", conn)
            com.Parameters.AddWithValue("@idProduccion", idProduccion)
            com.Parameters.AddWithValue("@idPresentacion", str)
            Dim result As Integer = com.ExecuteScalar()


            ' The first such lot of the day gets consecutive 01.
            If result = 0 Then
                Consecutivo = "01"
            Else
                Dim conn6 As New SqlClient.SqlConnection()
                conn6.ConnectionString = conection
                conn6.Open()

                ' Runs on conn, which is still open, and keeps the last value read as the highest
                ' Lote.
                Dim com6 As New SqlClient.SqlCommand("SELECT max(Lote) FROM  LAB_DetalleProduccion  where IdProduccion=@idProduccion AND IdPresentacion = @idPresentacion and (Relacion IS NULL OR Relacion = 0)", conn)
                com6.Parameters.AddWithValue("@idProduccion", idProduccion)
                com6.Parameters.AddWithValue("@idPresentacion", str)
                Dim myData6 As SqlClient.SqlDataReader = com6.ExecuteReader


                While myData6.Read
                    lote1 = myData6.Item(0)
                End While

                conn6.Close()

                ' Mid is 1-based, so characters 5 and 6 of the existing lot hold its consecutive
                ' number. In "503203" that is "03", which becomes 4.
                Consecutivo = Mid(lote1, 5, 2)
                Consecutivo = CInt(Consecutivo) + 1

                ' Only a single digit is padded, so 9 becomes "09". After 99 the consecutive
                ' number becomes "100".
                If Len(Consecutivo) = 1 Then
                    Consecutivo = "0" & Consecutivo
                End If

            End If


            conn.Close()
            ' The fourth character of the year text is its last digit.
            primeraPosicion = Mid(anioactual, 4, 1)
            juliano = DevolverDiaJuliano(FechaProduccion)

            ' Pads the day of year to three digits, so day 32 becomes "032".
            If Len(juliano) = 1 Then
                juliano = "00" & juliano
            ElseIf Len(juliano) = 2 Then
                juliano = "0" & juliano
            Else
                'son 3
            End If

            ' For example, a year ending in 5, day 32 and a highest existing lot of "503203" give
            ' "503204".
            txtLote.Text = primeraPosicion & juliano & Consecutivo

        End If
    End Sub

#End Region

#Region "Editar Producción"

    Private Sub btnNuevoDetalle_Click(sender As Object, e As EventArgs) Handles btnNuevoDetalle.Click
        LimpiarDetalle()
    End Sub

    ''' <summary>
    ''' Updates the presentation, lot and relation of the detail row held in idDetalleProduccion,
    ''' then reloads the grid.
    ''' </summary>
    Private Sub btnEditarDetalle_Click(sender As Object, e As EventArgs) Handles btnEditarDetalle.Click
        ' Crear una conexión
        Dim conn As New SqlClient.SqlConnection()
        conn.ConnectionString = conection
        conn.Open()

        If idProduccion = 0 Then
            MessageBox.Show("Hola")
        End If


        ' Crear un comando para el UPDATE
        Dim cmd As New SqlClient.SqlCommand("
                UPDATE LAB_DetalleProduccion SET
                    IdPresentacion = @idPresentacion,
                    Lote = @Lote,
                    Relacion = @relacion
                WHERE idDetalleProduccion = @idDetalleProduccion
            ", conn)

        cmd.Parameters.AddWithValue("@idPresentacion", cmbPresentacion.SelectedValue)
        cmd.Parameters.AddWithValue("@idDetalleProduccion", idDetalleProduccion)
        cmd.Parameters.AddWithValue("@Lote", txtLote.Text)
        ' Relacion is converted here, so a blank or non-numeric box stores 0. A value of 0 puts
        ' the row back into the lot consecutive count.
        cmd.Parameters.AddWithValue("@relacion", ConvertirAEntero(txtRelacion.Text))

        ' Ejecutar el comando para actualizar
        cmd.ExecuteNonQuery()

        ' Cerrar la conexión
        conn.Close()

        MessageBox.Show("Registro Editado")
        SeedProduccionData()
    End Sub

#End Region

#Region "Tiempo"

    Private Sub dtpInicio_ValueChanged(sender As Object, e As EventArgs) Handles dtpInicio.ValueChanged
        calcularTiempoTotal()
    End Sub

    Private Sub dtpFin_ValueChanged(sender As Object, e As EventArgs) Handles dtpFin.ValueChanged
        calcularTiempoTotal()
    End Sub

    ''' <summary>
    ''' Shows the time between the start and end pickers.
    ''' </summary>
    Private Sub calcularTiempoTotal()
        ' Obtener los valores de los DateTimePickers
        Dim fechaInicio As DateTime = dtpInicio.Value
        ' The "hh" format shows only the hours part of the difference and drops whole days. For
        ' example, 08:15 to 10:45 shows "02:30", and a 26-hour span shows "02:00".
        Dim fechaFin As DateTime = dtpFin.Value

        ' Calcular la diferencia entre las fechas
        Dim tiempoTotal As TimeSpan = fechaFin - fechaInicio

        ' Mostrar el resultado en el TextBox en el formato "hh:mm"
        txtTiempoTotal.Text = tiempoTotal.ToString("hh\:mm")
    End Sub


#End Region

End Class
