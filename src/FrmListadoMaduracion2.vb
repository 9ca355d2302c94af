' Lists avocado runs from Corrida_Lote whose Fecha_Corrida falls between the two masked dates, one
' grid row per run, and shades runs with status 1 in gray. The form fills the range on Load and
' reruns the query on Enter in the end-date box. Double-clicking the grid, or pressing BtnEditar,
' opens FormDestupado for the selected run. That dialog is filled from the grid row and from three
' queries keyed by the run folio. The class-level numeric fields are scratch values that each
' reader row overwrites.
Imports System.Data.SqlClient

Public Class FrmListadoMaduracion2

    Dim Ireciba As Integer = 0
    Dim Icorrida As Integer = 0
    Dim Ialmacen As Integer = 0


    ''' <summary>
    ''' These hold the run currently being read in consulta_Corridas and are overwritten on every
    ''' row, so afterwards they keep the values of the last run listed.
    ''' </summary>
    Dim DDesecho As Decimal = 0
    Dim Dbasura As Decimal = 0
    Dim Dtupo As Decimal = 0
    Dim Dmuestra As Decimal = 0
    Dim DVerde As Decimal = 0
    Dim DMaduroDev As Decimal = 0
    Dim DMaduroDevPlan As Decimal = 0
    Dim deshidrata As Decimal = 0
    Dim KgsTotalCorrida As Decimal = 0

    Dim DMaduro As Decimal = 0
    Dim KgsProcesados As Decimal = 0
    Dim lote As String = ""
    Dim Procesados As Decimal = 0
    Dim fecha As Date
    Dim fechaReciba As Date
    Dim Ibin As String = ""
    Dim PorcentRend As Decimal = 0
    Dim LibrasTotalCorrida As Decimal = 0
    Dim iESTATUS As Integer = 0


    ''' <summary>
    ''' Rebuilds the grid and adds every run in the date range in reader order. Values are placed by
    ''' position, so the column order from formato_Corridas and the ordinals read here must stay in
    ''' step.
    ''' </summary>
    Sub consulta_Corridas()

        Dim ProveedorAvocado As String = ""
        Dim Comisionista As Integer = 0
        Dim soloprocesado As Integer = 0

        ' Both masks must hold a complete date; partly filled mask text is reported. The day/month
        ' order follows the current culture.
        If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then
            MsgBox("Fecha no válida")
            Exit Sub
        End If
        Dim fechaI As Date = MaskFInicio.Text
        Dim fechaf As Date = MaskFfin.Text
        Dim Tipoproceso As String = ""

        ' Clearing the columns of the unbound grid also drops its rows, so each query replaces the
        ' listing instead of appending to it.
        formato_Corridas()

        Dim Conexion As New SqlConnection
        Conexion.ConnectionString = conection
        ' The connection is opened before Try, so a failed open has nothing to close. Closing the
        ' connection in Finally also ends the open reader.
        Conexion.Open()
        Try

        Dim consulta3 As New SqlCommand("SELECT * FROM Corrida_Lote WHERE Fecha_Corrida BETWEEN @FechaInicio AND @FechaFin", Conexion)
        ' Both dates are sent as yyyy/MM/dd text, and SQL Server converts that text for the
        ' comparison. BETWEEN includes both end dates.
        consulta3.Parameters.AddWithValue("@FechaInicio", Format(fechaI, "yyyy/MM/dd"))
        consulta3.Parameters.AddWithValue("@FechaFin", Format(fechaf, "yyyy/MM/dd"))
        Dim registro3 As SqlDataReader = consulta3.ExecuteReader
        ' Tracks the index of the row just added. This matches the grid index because the grid was
        ' emptied first and rows are appended in order.
        Dim ContadorAccesos As Integer = 0
        While registro3.Read

            ' Fields are read by ordinal from SELECT *, so this depends on the column order of
            ' Corrida_Lote. Grid column 14 gets ordinal 11 and column 15 gets ordinal 14.
            Icorrida = registro3.Item(1)
            iESTATUS = registro3.Item(13)
            fecha = registro3.Item(2)
            KgsProcesados = registro3.Item(3)
            DMaduro = registro3.Item(4)
            DDesecho = registro3.Item(5)
            Dbasura = registro3.Item(6)
            Dtupo = registro3.Item(18)
            DVerde = registro3.Item(7)
            DMaduroDev = registro3.Item(15)
            DMaduroDevPlan = registro3.Item(16)
            Dmuestra = registro3.Item(8)
            deshidrata = registro3.Item(9)
            PorcentRend = registro3.Item(10)
            KgsTotalCorrida = registro3.Item(12)
            LibrasTotalCorrida = registro3.Item(11)

            ' Ordinal 17 is tested for null and then read by name, so both refer to Tipo_Proceso.
            ' A null becomes "NA" in the ÁREA column.
            If registro3.IsDBNull(17) Then
                Tipoproceso = "NA"
            Else
                Tipoproceso = CStr(registro3.Item("Tipo_Proceso"))
            End If

            ' The 16 values fill the 16 columns in order. The folio is padded to four digits, so
            ' folio 7 shows as "0007", and the date is written day first.
            DatosRecibaAvo.Rows.Add(Format(fecha, "dd/MM/yyyy"), String.Format("{0:0000}", Icorrida), Tipoproceso, KgsProcesados, DMaduro, DDesecho, Dbasura, Dtupo, DVerde, DMaduroDev, DMaduroDevPlan, Dmuestra, deshidrata, PorcentRend, LibrasTotalCorrida, registro3.Item(14))

            If iESTATUS = 1 Then
                DatosRecibaAvo.Rows.Item(ContadorAccesos).DefaultCellStyle.BackColor = Color.LightGray
            End If

            ContadorAccesos += 1

        End While

        Finally
            Conexion.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Several columns share the names DESECHO and FECHA, so looking them up by name is ambiguous.
    ''' All later access in this form goes by index.
    ''' </summary>
    Private Sub formato_Corridas()


        DatosRecibaAvo.Columns.Clear()
        DatosRecibaAvo.Columns.Add("FECHA", "FECHA CORRIDA")
        DatosRecibaAvo.Columns.Add("FR", "FOLIO CORRIDA")
        DatosRecibaAvo.Columns.Add("AREA", "ÁREA")
        DatosRecibaAvo.Columns.Add("LOTE", "LBS LOTE")
        DatosRecibaAvo.Columns.Add("DESECHO", "LBS MADURO")
        DatosRecibaAvo.Columns.Add("DESECHO", "LBS DESECHO")
        DatosRecibaAvo.Columns.Add("DESECHO", "LBS BASURA")
        DatosRecibaAvo.Columns.Add("DESECHO", "LBS TUPO")
        DatosRecibaAvo.Columns.Add("DESECHO", "LBS VERDE")
        DatosRecibaAvo.Columns.Add("DESECHO", "L M DEV PRODUCCION")
        DatosRecibaAvo.Columns.Add("DESECHO", "L M DEV PLANEACION")
        DatosRecibaAvo.Columns.Add("DESECHO", "LBS MUESTRA")
        DatosRecibaAvo.Columns.Add("FECHA", "LBS DESHIDRATACION")
        DatosRecibaAvo.Columns.Add("DESECHO", "% DESHIDRATACION")
        DatosRecibaAvo.Columns.Add("DESECHO", "LBS TOT CORRIDA")
        DatosRecibaAvo.Columns.Add("DESECHO", "KGS TOT CORRIDA")

        DatosRecibaAvo.Columns(0).Width = 105
        DatosRecibaAvo.Columns(1).Width = 90
        DatosRecibaAvo.Columns(2).Width = 90
        DatosRecibaAvo.Columns(3).Width = 120

        DatosRecibaAvo.Columns(4).Width = 120
        DatosRecibaAvo.Columns(5).Width = 120
        DatosRecibaAvo.Columns(6).Width = 120
        DatosRecibaAvo.Columns(8).Width = 120
        DatosRecibaAvo.Columns(9).Width = 120

        DatosRecibaAvo.Columns(3).DefaultCellStyle.Font = New Font(DatosRecibaAvo.Font, FontStyle.Bold)
        DatosRecibaAvo.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosRecibaAvo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    ''' <summary>
    ''' The range starts on day 1 of the previous month and ends today. In month 5, for example, it
    ''' starts on day 1 of month 4. In January it starts on day 1 of January instead of crossing
    ''' into the previous year.
    ''' </summary>
    Private Sub FrmListadoMaduracion2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If Date.Now.Month > 1 Then
            Dim date1 As New Date(Date.Now.Year, Date.Now.Month - 1, 1)

            ' The masks are written day first, while consulta_Corridas reads them back through
            ' IsDate and the current culture.
            MaskFInicio.Text = Format(date1, "dd/MM/yyyy")
        Else
            Dim date1 As New Date(Date.Now.Year, Date.Now.Month, 1)
            MaskFInicio.Text = Format(date1, "dd/MM/yyyy")
        End If

        Dim Fechafin As New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        Dim SoloBin As String = Date.Now.ToLongDateString

        MaskFfin.Text = Format(Fechafin, "dd/MM/yyyy")
        consulta_Corridas()
    End Sub


    Private Sub DatosRecibaAvo_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosRecibaAvo.CellContentClick


    End Sub

    ''' <summary>
    ''' Handles both the grid double-click and BtnEditar. The RowCount guard keeps CurrentRow from
    ''' being read on an empty grid.
    ''' </summary>
    Private Sub DatosRecibaAvo_DoubleClick(sender As Object, e As EventArgs) Handles DatosRecibaAvo.DoubleClick, BtnEditar.Click

        Dim ContadorMaduracion As Integer = 0
        Dim FlagNum As String = ""
        Dim FlagNumTotalC As String = ""


        If DatosRecibaAvo.RowCount > 0 Then
            ' Load sets the next folio and rebuilds the grids, so the run is filled by a Load
            ' handler of its own, which runs after it inside ShowDialog. Disposed when closed, the
            ' next opening is a fresh form.
            AddHandler FormDestupado.Load, Sub()
            With FormDestupado
                ' Header labels are filled only while DatosLotes is empty, which is the case on a
                ' newly created dialog.
                If .DatosLotes.RowCount < 1 Then

                    Seleccion = "AGUACATES"
                    .FechaProceso.Text = DatosRecibaAvo.Item(0, DatosRecibaAvo.CurrentRow.Index).Value
                    ' The cell holds the padded text from consulta_Corridas, and a numeric format
                    ' leaves a string unchanged. For example, "0007" stays "0007", and that text
                    ' is the folio passed to all three queries.
                    folio = String.Format("{0:000}", DatosRecibaAvo.Item(1, DatosRecibaAvo.CurrentRow.Index).Value)
                    .LblFolio.Text = String.Format("{0:000}", DatosRecibaAvo.Item(1, DatosRecibaAvo.CurrentRow.Index).Value)

                    .Txtlote.Text = DatosRecibaAvo.Item(3, DatosRecibaAvo.CurrentRow.Index).Value
                    .LblKgsVerdes.Text = DatosRecibaAvo.Item(3, DatosRecibaAvo.CurrentRow.Index).Value
                    ' Cells hold the boxed Decimals added earlier, so "0.00" formats them with two
                    ' decimals, e.g. 12.5 becomes "12.50". Some labels get the raw cell text
                    ' instead.
                    .LblVerdesT.Text = Format(DatosRecibaAvo.Item(3, DatosRecibaAvo.CurrentRow.Index).Value, "0.00")
                    .LblDesechoT.Text = Format(DatosRecibaAvo.Item(5, DatosRecibaAvo.CurrentRow.Index).Value, "0.00")
                    .LblBasuraT.Text = Format(DatosRecibaAvo.Item(6, DatosRecibaAvo.CurrentRow.Index).Value, "0.00")
                    .LblDesechoTupoT.Text = Format(DatosRecibaAvo.Item(7, DatosRecibaAvo.CurrentRow.Index).Value, "0.00")

                    .LblFVerdeDevT.Text = Format(DatosRecibaAvo.Item(8, DatosRecibaAvo.CurrentRow.Index).Value, "0.00")
                    .LblFMaduraDevT.Text = Format(DatosRecibaAvo.Item(9, DatosRecibaAvo.CurrentRow.Index).Value, "0.00")
                    .LblFMaduraDevTPlaneacion.Text = Format(DatosRecibaAvo.Item(10, DatosRecibaAvo.CurrentRow.Index).Value, "0.00")

                    .LblMuestraT.Text = Format(DatosRecibaAvo.Item(11, DatosRecibaAvo.CurrentRow.Index).Value, "0.00")
                    .LblKgsDif.Text = DatosRecibaAvo.Item(12, DatosRecibaAvo.CurrentRow.Index).Value
                    .LblDifT.Text = Format(DatosRecibaAvo.Item(12, DatosRecibaAvo.CurrentRow.Index).Value, "0.00")
                    .LblPorcentajeDeshi.Text = DatosRecibaAvo.Item(13, DatosRecibaAvo.CurrentRow.Index).Value
                    .LblPorcentajeT.Text = Format(DatosRecibaAvo.Item(13, DatosRecibaAvo.CurrentRow.Index).Value, "0.00")
                    .LblKgsMaduros.Text = DatosRecibaAvo.Item(4, DatosRecibaAvo.CurrentRow.Index).Value
                    .LblMadurosT.Text = Format(DatosRecibaAvo.Item(4, DatosRecibaAvo.CurrentRow.Index).Value, "0.00")
                    .LbsTotalCorrida.Text = Format(DatosRecibaAvo.Item(14, DatosRecibaAvo.CurrentRow.Index).Value, "0.00")
                    FlagNum = DatosRecibaAvo.Item(14, DatosRecibaAvo.CurrentRow.Index).Value
                    .LblTFverde.Text = Format(DatosRecibaAvo.Item(15, DatosRecibaAvo.CurrentRow.Index).Value, "0.00")
                    FlagNumTotalC = DatosRecibaAvo.Item(15, DatosRecibaAvo.CurrentRow.Index).Value

                End If

                ' Three connections are opened and closed one after another, and each reader is
                ' read to the end before its connection closes.
                Dim conexionTP As New SqlConnection
                conexionTP.ConnectionString = conection
                conexionTP.Open()

                Dim consultaTP As New SqlCommand("SELECT Tipo_Proceso FROM Corrida_Lote where Folio_Corrida = @Folio", conexionTP)
                consultaTP.Parameters.AddWithValue("@Folio", folio)
                Dim registroTP As SqlDataReader = consultaTP.ExecuteReader

                ' PRODUCCION checks the production option and disables I+D, and I+D does the
                ' reverse. A null or any other value leaves both buttons as the dialog created
                ' them.
                While registroTP.Read

                    If registroTP.IsDBNull(0) Then

                    ElseIf registroTP.Item("Tipo_Proceso") = "PRODUCCION" Then
                        .RadioButtonProduccion.Checked = True
                        .RadioButtonID.Enabled = False

                    ElseIf registroTP.Item("tipo_Proceso") = "I+D" And registroTP.Item("Tipo_Proceso") IsNot DBNull.Value Then
                        .RadioButtonID.Checked = True
                        .RadioButtonProduccion.Enabled = False
                    End If

                End While

                conexionTP.Close()

                Dim conexion2 As New SqlConnection
                conexion2.ConnectionString = conection
                conexion2.Open()

                Dim consulta2 As New SqlCommand("SELECT * FROM Detalle_CorridaLote where Folio_Corrida = @Folio", conexion2)
                consulta2.Parameters.AddWithValue("@Folio", folio)
                Dim registro2 As SqlDataReader = consulta2.ExecuteReader

                ' Detail columns are added by position into DatosLotes, with ordinal 17 placed
                ' before 11 and ordinals 15 and 16 before 12. The dialog's grid column order must
                ' follow this sequence. Ireciba ends up holding the value from the last detail
                ' row.
                While registro2.Read

                    Ireciba = registro2.Item(2)

                    .DatosLotes.Rows.Add(registro2.Item(2), registro2.Item(3), registro2.Item(4), registro2.Item(5), registro2.Item(6), registro2.Item(7), registro2.Item(8), registro2.Item(9), registro2.Item(10), registro2.Item(17), registro2.Item(11), registro2.Item(15), registro2.Item(16), registro2.Item(12), registro2.Item(13), registro2.Item(14))

                End While

                conexion2.Close()

                Dim conexionD As New SqlConnection
                conexionD.ConnectionString = conection
                conexionD.Open()

                ' CONVERT style 8 gives hh:mi:ss, and CHAR(5) keeps only hours and minutes, so
                ' 14:35:20 becomes "14:35".
                Dim Consultaing As New SqlCommand("SELECT Bin, LbsVerdes, LbsMaduros, LbsDiferiencia, Porcentaje, LbsMuestra, Temperatura, CONVERT(CHAR(5), Hora_IniVaciado, 8)Hora_IniVaciado, CONVERT(CHAR(5), Hora_FinVaciado, 8)Hora_FinVaciado, Id_DetalleBinCorrida FROM Detalle_BinCorrida where Id_Corrida = @Folio", conexionD)
                Consultaing.Parameters.AddWithValue("@Folio", folio)
                Dim registroCons As SqlDataReader = Consultaing.ExecuteReader
                While registroCons.Read
                    .Datos_Maduracion.Rows.Add(registroCons.Item(0), registroCons.Item(1), registroCons.Item(2), registroCons.Item(3), registroCons.Item(4), registroCons.Item(5), registroCons.Item(6), registroCons.Item(7), registroCons.Item(8), registroCons.Item(9))

                End While
                conexionD.Close()

                ' Saving is turned off for a run opened from this list.
                .BtnGuardar.Enabled = False
            End With
            End Sub
            ' ShowDialog blocks until the dialog closes, so the Load handler added above runs
            ' inside this call, before the user sees the form.
            FormDestupado.ShowDialog()
            FormDestupado.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter in the end-date box reruns the query with the current range, without a button
    ''' press.
    ''' </summary>
    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        If e.KeyCode() = Keys.Return Then
            consulta_Corridas()
        End If
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the dialog without the Load handler used for editing, so it starts with no run filled
    ''' in and with BtnBuscarLote disabled. Disposing it afterwards means the next opening also
    ''' starts from a new instance.
    ''' </summary>
    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click

        FormDestupado.BtnBuscarLote.Enabled = False
        FormDestupado.ShowDialog()
        FormDestupado.Dispose()
    End Sub

    Private Sub BtnExcel_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub BtnImprimir_Click(sender As Object, e As EventArgs) Handles BtnImprimir.Click

    End Sub

    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub


End Class
