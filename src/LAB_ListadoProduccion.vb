' A Windows Forms window that lists laboratory production records between two dates typed into
' masked boxes. On load it puts the first day of the previous month (or 1 January in January) in
' the start box and today in the end box, then runs the query. consulta_lotes rebuilds the grid
' columns through formato_lotes and calls the stored procedure LAB_GetProduccion with both dates.
' It adds one grid row per record, including a three-digit day of year from DevolverDiaJuliano.
' Double-clicking a row opens LAB_FisicoQuimico with that row's values and reloads the list when
' the dialog reports a changed average.
Imports System.Data.SqlClient
Public Class LAB_ListadoProduccion

    Sub consulta_lotes()

        'DECLARACIONES
        If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then
            ' On a bad date the grid keeps whatever it showed before and no connection is opened.
            MsgBox("Fecha no válida")
            Exit Sub
        End If
        Dim FechaInicial As Date = MaskFInicio.Text
        ' Both dates are converted from the masked text using the current culture. Text that does
        ' not fill the mask is reported above, before any query runs.
        Dim FechaFinal As Date = MaskFfin.Text
        Dim fecha As String = ""
        Dim JulianoComparativa As Date
        Dim Juliano As String = ""

        'EJECUTAMOS LA INSTRUCCION SQL

        formato_lotes()

        Dim conexion As New SqlConnection
        conexion.ConnectionString = conection
        conexion.Open()

        Dim men As New SqlCommand("LAB_GetProduccion", conexion)
        men.CommandType = CommandType.StoredProcedure
        ' The dates go to the procedure as typed Date parameters, not as text.
        men.Parameters.AddWithValue("@fechaInicial", FechaInicial)
        men.Parameters.AddWithValue("@fechaFinal", FechaFinal)
        Dim lector As SqlDataReader
        lector = men.ExecuteReader

        'LEER INFORMACION
        Do While lector.Read()


            'PARA DÍA JULIANO 
            JulianoComparativa = Format(lector("FechaProduccion"), "dd/MM/yy")
            ' The date is first formatted as dd/MM/yy text and then read back into a Date, so the
            ' day of year is taken from that reparsed value.
            Juliano = DevolverDiaJuliano(JulianoComparativa)

            'INFORMACION QUE SERA AGREGADA EN EL DATAGRIDVIEW
            Datos_Lotes.Rows.Add(Format(lector("FechaProduccion"), "dd/MM/yy"), lector("IdProduccionLab"), Juliano, lector("FirmezaPromedio"), lector("TemperaturaPromedio"), lector("PhMax"), lector("PhMin"))
        Loop

        conexion.Close()

    End Sub

    ''' <summary>
    ''' Counts the days from 1 January of the same year and adds one, so 1 January gives 1. The
    ''' result is zero-padded to three digits, for example 5 February gives 35 + 1 = 36, returned as
    ''' "036".
    ''' </summary>
    Public Function DevolverDiaJuliano(ByVal dtFecha As Date) As String
        Dim dtPrimero As Date
        Dim intDias As Integer
        Dim strJuliano As String
        dtPrimero = DateSerial(Year(dtFecha), 1, 1)
        ' With a day interval the week arguments have no effect on the count.
        intDias = DateDiff(DateInterval.Day, dtPrimero, dtFecha, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
        strJuliano = intDias.ToString
        If Len(strJuliano) = 1 Then
            strJuliano = "00" & strJuliano
        ElseIf Len(strJuliano) = 2 Then
            strJuliano = "0" & strJuliano
        End If
        DevolverDiaJuliano = strJuliano
    End Function


    Private Sub formato_lotes()

        ' The double-click handler reads cells by the names Temperatura, Firmeza, FechaProduccion
        ' and IdProduccion, so renaming them breaks that handler.
        Datos_Lotes.Columns.Clear()
        Datos_Lotes.Columns.Add("FechaProduccion", "FECHA PRODUCCION")
        Datos_Lotes.Columns.Add("IdProduccion", "Id Produccion")
        Datos_Lotes.Columns.Add("Juliano", "JULIANO")
        Datos_Lotes.Columns.Add("Firmeza", "FIRMEZA PROMEDIO")
        Datos_Lotes.Columns.Add("Temperatura", "TEMPERATURA PROMEDIO")
        Datos_Lotes.Columns.Add("PhMax", "MAX PH")
        Datos_Lotes.Columns.Add("PhMin", "MIN PH")


        'ORDENAR TABLA
        Datos_Lotes.Columns(0).Width = 100
        Datos_Lotes.Columns(1).Width = 100
        Datos_Lotes.Columns(2).Width = 100
        Datos_Lotes.Columns(3).Width = 100
        Datos_Lotes.Columns(4).Width = 100
        Datos_Lotes.Columns(5).Width = 100
        Datos_Lotes.Columns(6).Width = 100


        'ALINEAMIENTO COLUMNAS
        Datos_Lotes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns.Item(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns.Item(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns.Item(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    End Sub

    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        ' Only the end box reruns the query on Enter; the start box has no such handler.
        If e.KeyCode = Keys.Enter Then
            consulta_lotes()
        End If
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        ' The form's default instance is disposed after ShowDialog, so the next reference creates
        ' a new instance.
        With LAB_FisicoQuimico
            .LimpiarProduccion()
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub BtnSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub LAB_ListadoProduccion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim fecha_max As Date
        Dim fecha_min As Date
        Dim fechaformateadaini, fechaformateadaact As String

        'asignar mes anterior

        If (Date.Now.Month > 1) Then
            ' In March, for example, the start date is 1 February of the same year. January falls
            ' to the Else branch, so the range never crosses into the previous year.
            fecha_min = New DateTime(Date.Now.Year, (Date.Now.Month - 1), 1)
            fechaformateadaini = Format(fecha_min, "dd/MM/yyyy")
            MaskFInicio.Text = fechaformateadaini

        Else
            fecha_min = New DateTime(Date.Now.Year, Date.Now.Month, 1)
            fechaformateadaini = Format(fecha_min, "dd/MM/yyyy")
            MaskFInicio.Text = fechaformateadaini
        End If


        fecha_max = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        fechaformateadaact = Format(fecha_max, "dd/MM/yyyy")
        MaskFfin.Text = fechaformateadaact


        'Mostrar lotes
        consulta_lotes()

    End Sub

    Private Sub Datos_Lotes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Lotes.CellDoubleClick
        ' An empty grid has no current row to read from.
        If Datos_Lotes.RowCount < 1 Then
            Exit Sub
        End If
        With LAB_FisicoQuimico
            .txtTemperatura.Text = Convert.ToString(Datos_Lotes.Item("Temperatura", Datos_Lotes.CurrentRow.Index).Value)
            .txtFirmeza.Text = Convert.ToString(Datos_Lotes.Item("Firmeza", Datos_Lotes.CurrentRow.Index).Value)
            ' The dd/MM/yy grid text is converted back to a date using the current culture.
            .dtpFechaProduccion.Value = CDate(Datos_Lotes.Item("FechaProduccion", Datos_Lotes.CurrentRow.Index).Value)
            Dim id As Integer = Convert.ToInt32(Datos_Lotes.Item("IdProduccion", Datos_Lotes.CurrentRow.Index).Value)
            .idProduccion = id
            .lblIdProduccion.Text = id
            ' The grids are filled once the form has loaded inside ShowDialog: Mono's grid binds again
            ' when its handle is made, and a row coloured before that loses its colour.
            AddHandler .Load, Sub()
                                  .SeedProduccionData()
                                  .SeedBaaderData()
                              End Sub
            .ShowDialog()

            ' The list is queried again only when the dialog sets this flag, which refreshes the
            ' averages shown.
            If (.promedioModificado) Then
                consulta_lotes()
            End If
            .Dispose()
        End With
    End Sub


End Class
