''' <summary>
''' Lists finished-product exits of a single type between two dates and opens them in a capture
''' form, either for editing or for a new entry. The shared BusquedaProducto value must be set
''' before this form loads, and it picks the title, the header table read and its TipoSalida filter.
''' Load presets the date range and runs the query, and Enter in the end date runs it again.
''' Double-clicking a row shows the capture form modally and fills its header and detail grid
''' through a Load handler added just before ShowDialog. Nuevo shows the same form with the concept
''' preset, and each dialog is disposed once closed.
''' </summary>
Public Class FrmListadoSalidaPT

    ''' <summary>
    ''' Only some of these fields are written. consulta_Salidas overwrites fecha and observaciones
    ''' for every row it reads, and the edit handler overwrites lote, while pesada and diferencia
    ''' are hidden there by locals of the same name.
    ''' </summary>
    Dim Ireciba As Integer = 0
    Dim IProveedor As Integer = 0
    Dim Ialmacen As Integer = 0
    Dim Korigen As Decimal = 0
    Dim Tproceso As Decimal = 0
    Dim desecho As Decimal = 0
    Dim lote As String = ""
    Dim observaciones As String = ""
    Dim producto As String = ""
    Dim SProveedor As String = ""
    Dim fecha As Date
    Dim Ibin As String = ""
    Dim pesada As Decimal = 0
    Dim diferencia As Decimal = 0

    ''' <summary>
    ''' Rebuilds the grid and fills it from the header table that matches BusquedaProducto, keeping
    ''' rows whose Fecha falls between the two masked dates, both ends included. Load and the Enter
    ''' key in the end date call it. If BusquedaProducto holds anything other than the four handled
    ''' values, the grid gets its columns but no rows.
    ''' </summary>
    Public Sub consulta_Salidas()
        Dim PreIngreso As String = ""
        Dim Ientrada As Integer = 0

        ' Formatting first clears the previous result, so a rerun never appends to old rows; this
        ' also happens when the dates are then rejected.
        formato_Salidas()
        ' CDate reads the masked text with the current culture, so the dd/MM/yyyy text set in Load
        ' is parsed as intended only where the culture puts the day first. A partly filled mask
        ' is reported before CDate reads it.
        If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then
            MsgBox("Fecha no válida")
            Exit Sub
        End If
        Dim f1 As Date = CDate(MaskFInicio.Text)
        Dim f2 As Date = CDate(MaskFfin.Text)
        ' The branches differ only in the table name. The same text is sent again as @tipo, so a
        ' row is listed only when its TipoSalida equals the listing's type.
        If BusquedaProducto = "SALIDA DESECHOPT" Then
            Dim conection1 As New SqlClient.SqlConnection

            conection1.ConnectionString = conection
            conection1.Open()
            'creamos la sentencia
            Dim comand10 As SqlClient.SqlCommand
            ' SELECT * makes the reader's positions follow the table's column order: 0 is the ID,
            ' 1 the folio, 2 the date, 3 the observations and 4 the concept, as the loop reads
            ' them.
            comand10 = New SqlClient.SqlCommand("SELECT * FROM SalidaPTDesecho WHERE Fecha" + " BETWEEN @f1 AND @f2 and TipoSalida = @tipo", conection1)
            ' The dates go as text in year/month/day order, whatever culture parsed them. Day 5 of
            ' month 3 is sent as yyyy/03/05, and SQL Server converts it when comparing with Fecha.
            comand10.Parameters.AddWithValue("@f1", Format(f1, "yyyy/MM/dd"))
            comand10.Parameters.AddWithValue("@f2", Format(f2, "yyyy/MM/dd"))
            comand10.Parameters.AddWithValue("@tipo", BusquedaProducto)
            'creamos un dataReader en el que almacenaremos lo que nos devuelve la consulta
            Dim dr10 As SqlClient.SqlDataReader
            dr10 = comand10.ExecuteReader()
            Do While dr10.Read() = True
                ' These values are assigned to Integer, Date and String variables, so a NULL in
                ' any of these columns throws an InvalidCastException and ends the load partway.
                Ientrada = dr10(1)
                PreIngreso = dr10(4)
                fecha = dr10(2)
                observaciones = dr10(3)
                ' Values are added in the order formato_Salidas created the columns. The concept
                ' (reader column 4) lands under CONCEPTO, the observations (column 3) go under the
                ' column keyed ALMACEN, and the date is shown as dd/MM/yyyy text.
                Datos_Salidas.Rows.Add(dr10(0), Format(fecha, "dd/MM/yyyy"), Ientrada, PreIngreso, observaciones)
            Loop
            conection1.Close()
        ElseIf BusquedaProducto = "SALIDA PIEZAS SOBRANTES" Then
            Dim conection1 As New SqlClient.SqlConnection

            conection1.ConnectionString = conection
            conection1.Open()
            'creamos la sentencia
            Dim comand10 As SqlClient.SqlCommand
            comand10 = New SqlClient.SqlCommand("SELECT * FROM SalidaPT WHERE Fecha" + " BETWEEN @f1 AND @f2 and TipoSalida = @tipo", conection1)
            comand10.Parameters.AddWithValue("@f1", Format(f1, "yyyy/MM/dd"))
            comand10.Parameters.AddWithValue("@f2", Format(f2, "yyyy/MM/dd"))
            comand10.Parameters.AddWithValue("@tipo", BusquedaProducto)
            'creamos un dataReader en el que almacenaremos lo que nos devuelve la consulta
            Dim dr10 As SqlClient.SqlDataReader
            dr10 = comand10.ExecuteReader()
            Do While dr10.Read() = True
                Ientrada = dr10(1)
                PreIngreso = dr10(4)
                fecha = dr10(2)
                observaciones = dr10(3)
                Datos_Salidas.Rows.Add(dr10(0), Format(fecha, "dd/MM/yyyy"), Ientrada, PreIngreso, observaciones)
            Loop
            conection1.Close()
        ElseIf BusquedaProducto = "SALIDA REPROCESO" Then
            Dim conection1 As New SqlClient.SqlConnection

            conection1.ConnectionString = conection
            conection1.Open()
            'creamos la sentencia
            Dim comand10 As SqlClient.SqlCommand
            comand10 = New SqlClient.SqlCommand("SELECT * FROM SalidaPTReproceso WHERE Fecha" + " BETWEEN @f1 AND @f2 and TipoSalida = @tipo", conection1)
            comand10.Parameters.AddWithValue("@f1", Format(f1, "yyyy/MM/dd"))
            comand10.Parameters.AddWithValue("@f2", Format(f2, "yyyy/MM/dd"))
            comand10.Parameters.AddWithValue("@tipo", BusquedaProducto)
            'creamos un dataReader en el que almacenaremos lo que nos devuelve la consulta
            Dim dr10 As SqlClient.SqlDataReader
            dr10 = comand10.ExecuteReader()
            Do While dr10.Read() = True
                Ientrada = dr10(1)
                PreIngreso = dr10(4)
                fecha = dr10(2)
                observaciones = dr10(3)
                Datos_Salidas.Rows.Add(dr10(0), Format(fecha, "dd/MM/yyyy"), Ientrada, PreIngreso, observaciones)
            Loop
            conection1.Close()
        ElseIf BusquedaProducto = "SALIDA PULPA 100%" Then
            Dim conection1 As New SqlClient.SqlConnection

            conection1.ConnectionString = conection
            conection1.Open()
            'creamos la sentencia
            Dim comand10 As SqlClient.SqlCommand
            comand10 = New SqlClient.SqlCommand("SELECT * FROM SalidaPTPulpa WHERE Fecha" + " BETWEEN @f1 AND @f2 and TipoSalida = @tipo", conection1)
            comand10.Parameters.AddWithValue("@f1", Format(f1, "yyyy/MM/dd"))
            comand10.Parameters.AddWithValue("@f2", Format(f2, "yyyy/MM/dd"))
            comand10.Parameters.AddWithValue("@tipo", BusquedaProducto)
            'creamos un dataReader en el que almacenaremos lo que nos devuelve la consulta
            Dim dr10 As SqlClient.SqlDataReader
            dr10 = comand10.ExecuteReader()
            Do While dr10.Read() = True
                Ientrada = dr10(1)
                PreIngreso = dr10(4)
                fecha = dr10(2)
                observaciones = dr10(3)
                Datos_Salidas.Rows.Add(dr10(0), Format(fecha, "dd/MM/yyyy"), Ientrada, PreIngreso, observaciones)
            Loop
            conection1.Close()
        End If
    End Sub

    ''' <summary>
    ''' Defines the five columns whose order both consulta_Salidas and the double-click handler rely
    ''' on; the handler reads cells 0 to 4 by index as ID, date, folio, concept and observations.
    ''' Clearing the columns also removes all rows.
    ''' </summary>
    Private Sub formato_Salidas()
        Datos_Salidas.Columns.Clear()
        Datos_Salidas.Columns.Add("ID", "ID")
        Datos_Salidas.Columns.Add("FECHA", "FECHA SALIDA")
        Datos_Salidas.Columns.Add("SALIDA", "FOLIO SALIDA")
        Datos_Salidas.Columns.Add("CON", "CONCEPTO")
        Datos_Salidas.Columns.Add("ALMACEN", "OBSERVACIONES")
        ' Column 0, the ID, keeps the default width, and the observations column gets the widest
        ' space.
        Datos_Salidas.Columns(1).Width = 120
        Datos_Salidas.Columns(2).Width = 120
        Datos_Salidas.Columns(3).Width = 120
        Datos_Salidas.Columns(4).Width = 350
        Datos_Salidas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Salidas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    ''' <summary>
    ''' Load depends on BusquedaProducto already holding one of the four exit types. With any other
    ''' value the title keeps its designer text and the query shows no rows.
    ''' </summary>
    Private Sub FrmListadoSalidaPT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If BusquedaProducto = "SALIDA DESECHOPT" Then
            LblTitu.Text = "LISTADO DE SALIDAS DE DESECHO PT"
        ElseIf BusquedaProducto = "SALIDA PIEZAS SOBRANTES" Then
            LblTitu.Text = "LISTADO DE SALIDAS DE PIEZAS SOBRANTES"
        ElseIf BusquedaProducto = "SALIDA REPROCESO" Then
            LblTitu.Text = "LISTADO DE SALIDAS DE REPROCESO"
        ElseIf BusquedaProducto = "SALIDA PULPA 100%" Then
            LblTitu.Text = "LISTADO DE SALIDAS DE PULPA 100%"
        End If

        ' The range starts on day 1 of the previous month, so on day 20 of month 7 it covers day 1
        ' of month 6 through day 20 of month 7. In January the previous month would be 0, which
        ' the Date constructor rejects, so the range starts on day 1 of January instead.
        If Now.Month > 1 Then
            Dim inicio As New Date(Now.Year, Now.Month - 1, 1)
            MaskFInicio.Text = Format(inicio, "dd/MM/yyyy")
        Else
            Dim inicio As New Date(Now.Year, Now.Month, 1)
            MaskFInicio.Text = Format(inicio, "dd/MM/yyyy")
        End If
        ' Built from year, month and day only, the end date carries no time of day.
        Dim fin As New Date(Now.Year, Now.Month, Now.Day)
        Dim hoy As String = Now.ToLongDateString
        MaskFfin.Text = Format(fin, "dd/MM/yyyy")
        ' Runs the query with the preset range, so the list is already filled when the form first
        ' appears.
        consulta_Salidas()
    End Sub

    Private Sub Datos_Salidas_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Salidas.CellContentClick

    End Sub

    ''' <summary>
    ''' Opens the capture form in edit mode for the double-clicked exit, copying its header from the
    ''' row and reading its detail rows from the database.
    ''' </summary>
    Private Sub Datos_Salidas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Salidas.CellDoubleClick
        ' Nothing happens when EstaAbierto returns True for FrmCapturaSalida.
        If EstaAbierto(FrmCapturaSalida) = False Then
            Seleccion = "EDITAR"
            Dim ID As Integer = 0
            Dim Concepto As String = ""
            Dim Salida As Integer = 0
            Dim Ingreso As String = ""
            ' These locals hide the form fields of the same name for the whole handler, including
            ' the Load handler below; lote there still refers to the form field.
            Dim pesada As Decimal = 0
            Dim diferencia As Decimal = 0
            Dim solicitar As Integer = 0
            Dim IdentificadorGrid As String = ""
            With SalidasPT
                ' If the capture grid already holds rows, the double-click does nothing, so
                ' another exit's rows are not added on top of them.
                If .Datos_CapturaSalida.RowCount < 1 Then
                    ' The form opens modally, and its Load, run by ShowDialog, formats the grid and
                    ' sets a new folio, today's date and the new-exit buttons; the row is loaded by
                    ' a Load handler added here, which runs after that.
                    AddHandler .Load, Sub()
                        ' The cells are read from the current row when the capture form loads, not
                        ' at the double-click; the dialog opens right away, so that row is still
                        ' the one clicked. The ID kept in referenciaInteger is the @id of the
                        ' detail query.
                        referenciaInteger = Datos_Salidas.Item(0, Datos_Salidas.CurrentRow.Index).Value
                        .FechaSalida.Text = Datos_Salidas.Item(1, Datos_Salidas.CurrentRow.Index).Value
                        ' The folio is padded to three digits: 7 shows as 007, while 1234 keeps
                        ' all four digits.
                        .TxtFolio.Text = String.Format("{0:000}", Datos_Salidas.Item(2, Datos_Salidas.CurrentRow.Index).Value)
                        .TxtConcepto.Text = Datos_Salidas.Item(3, Datos_Salidas.CurrentRow.Index).Value
                        ' The capture form's Load copied its concept, still empty then, into
                        ' BusquedaProducto, which this list and Nuevo read again.
                        BusquedaProducto = .TxtConcepto.Text
                        .CmbDestino.Text = Datos_Salidas.Item(4, Datos_Salidas.CurrentRow.Index).Value


                        Dim producto As String = Datos_Salidas.Item(3, Datos_Salidas.CurrentRow.Index).Value
                        ' The detail table is chosen by the row's own concept, which names one of
                        ' the same four types as the header tables.
                        If Datos_Salidas.Item(3, Datos_Salidas.CurrentRow.Index).Value = "SALIDA PIEZAS SOBRANTES" Then
                            ' The local connection is named conection and hides the shared
                            ' connection string of that name, so the string is reached through
                            ' GalbeRen.conection.
                            Dim conection As New SqlClient.SqlConnection

                            conection.ConnectionString = GalbeRen.conection
                            conection.Open()
                            'creamos la sentencia
                            Dim sentencia1 As SqlClient.SqlCommand
                            ' Detail rows point to their header through its ID, stored in a column
                            ' named after the header table.
                            sentencia1 = New SqlClient.SqlCommand("SELECT * FROM Detalle_SalidaPT where Id_SalidaPT = @id", conection)
                            sentencia1.Parameters.AddWithValue("@id", referenciaInteger)
                            'creamos un dataReader en el que almacenaremos lo que nos devuelve la consulta
                            Dim dr1 As SqlClient.SqlDataReader = sentencia1.ExecuteReader()
                            Do While dr1.Read() = True
                                ' Reader positions 2 to 7 hold code, presentation, lot, weight,
                                ' difference and the detail ID; the ID is moved to the front when
                                ' the row is added to the capture grid. codigopresentacion and
                                ' Presentacion are not declared in this handler.
                                codigopresentacion = dr1(2)
                                Presentacion = dr1(3)
                                lote = dr1(4)
                                pesada = dr1(5)
                                diferencia = dr1(6)
                                ID = dr1(7)
                                .Datos_CapturaSalida.Rows.Add(ID, codigopresentacion, Presentacion, lote, pesada, diferencia)
                            Loop
                            conection.Close()
                        ElseIf Datos_Salidas.Item(3, Datos_Salidas.CurrentRow.Index).Value = "SALIDA DESECHOPT" Then
                            Dim conection As New SqlClient.SqlConnection

                            conection.ConnectionString = GalbeRen.conection
                            conection.Open()
                            'creamos la sentencia
                            Dim sentencia1 As SqlClient.SqlCommand
                            sentencia1 = New SqlClient.SqlCommand("SELECT * FROM Detalle_SalidaPTDesecho where Id_SalidaPTDesecho = @id", conection)
                            sentencia1.Parameters.AddWithValue("@id", referenciaInteger)
                            'creamos un dataReader en el que almacenaremos lo que nos devuelve la consulta
                            Dim dr1 As SqlClient.SqlDataReader = sentencia1.ExecuteReader()
                            Do While dr1.Read() = True
                                codigopresentacion = dr1(2)
                                Presentacion = dr1(3)
                                lote = dr1(4)
                                pesada = dr1(5)
                                diferencia = dr1(6)
                                ID = dr1(7)
                                .Datos_CapturaSalida.Rows.Add(ID, codigopresentacion, Presentacion, lote, pesada, diferencia)
                            Loop
                            conection.Close()
                        ElseIf Datos_Salidas.Item(3, Datos_Salidas.CurrentRow.Index).Value = "SALIDA REPROCESO" Then
                            Dim conection As New SqlClient.SqlConnection

                            conection.ConnectionString = GalbeRen.conection
                            conection.Open()
                            'creamos la sentencia
                            Dim sentencia1 As SqlClient.SqlCommand
                            sentencia1 = New SqlClient.SqlCommand("SELECT * FROM Detalle_SalidaPTReproceso where Id_SalidaPTReproceso = @id", conection)
                            sentencia1.Parameters.AddWithValue("@id", referenciaInteger)
                            'creamos un dataReader en el que almacenaremos lo que nos devuelve la consulta
                            Dim dr1 As SqlClient.SqlDataReader = sentencia1.ExecuteReader()
                            Do While dr1.Read() = True
                                codigopresentacion = dr1(2)
                                Presentacion = dr1(3)
                                lote = dr1(4)
                                pesada = dr1(5)
                                diferencia = dr1(6)
                                ID = dr1(7)
                                .Datos_CapturaSalida.Rows.Add(ID, codigopresentacion, Presentacion, lote, pesada, diferencia)
                            Loop
                            conection.Close()
                        ElseIf Datos_Salidas.Item(3, Datos_Salidas.CurrentRow.Index).Value = "SALIDA PULPA 100%" Then
                            Dim conection As New SqlClient.SqlConnection

                            conection.ConnectionString = GalbeRen.conection
                            conection.Open()
                            'creamos la sentencia
                            Dim sentencia1 As SqlClient.SqlCommand
                            sentencia1 = New SqlClient.SqlCommand("SELECT * FROM Detalle_SalidaPTPulpa where Id_SalidaPTPulpa = @id", conection)
                            sentencia1.Parameters.AddWithValue("@id", referenciaInteger)
                            'creamos un dataReader en el que almacenaremos lo que nos devuelve la consulta
                            Dim dr1 As SqlClient.SqlDataReader = sentencia1.ExecuteReader()
                            Do While dr1.Read() = True
                                codigopresentacion = dr1(2)
                                Presentacion = dr1(3)
                                lote = dr1(4)
                                pesada = dr1(5)
                                diferencia = dr1(6)
                                ID = dr1(7)
                                .Datos_CapturaSalida.Rows.Add(ID, codigopresentacion, Presentacion, lote, pesada, diferencia)
                            Loop
                            conection.Close()
                        End If
                        ' These buttons are set after the detail rows, so they override what the
                        ' capture form's own Load set for a new exit. Saving is disabled while
                        ' adding, removing and product search are enabled, the opposite of the
                        ' Guardar, Agregar and Quitar states that Nuevo sets.
                        .BtnGuardar.Enabled = False
                        .BtnBuscarProducto.Enabled = True
                        .BtnQuitar.Enabled = True
                        .BtnAgregar.Enabled = True
                    End Sub
                    ' This handler waits here until the dialog closes, and the Load handler added
                    ' above runs during this call.
                    .ShowDialog()
                    ' The next opening gets a fresh form, as it did when this one was modeless.
                    .Dispose()
                End If
            End With
        End If

    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        ' New mode enables only Guardar and presets the concept to the listing's type. ShowDialog
        ' blocks this list until the capture form closes, as editing does; each opening then gets
        ' a fresh form, so an edit after a new exit finds an empty grid.
        SalidasPT.BtnGuardar.Enabled = True
        SalidasPT.BtnAgregar.Enabled = False
        SalidasPT.BtnQuitar.Enabled = False
        SalidasPT.TxtConcepto.Text = BusquedaProducto
        SalidasPT.ShowDialog()
        ' The list is not reloaded after the dialog closes; pressing Enter in the end date shows
        ' the new exit.
        SalidasPT.Dispose()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        ' Closing leaves BusquedaProducto unchanged, so it still holds this listing's type
        ' afterwards.
        Me.Close()
    End Sub

    Private Sub BtnImprimir_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Only Enter in the end date reruns the query; changing the start date alone shows nothing new
    ''' until then.
    ''' </summary>
    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        If e.KeyCode = Keys.Enter Then
            consulta_Salidas()
        End If
    End Sub
End Class
