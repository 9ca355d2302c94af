' Lists production runs whose production date falls in a range typed into two masked boxes, and
' opens a chosen run, locked, on the FrmProduccionEnvasado screen. Load proposes a range and
' queries at once, and pressing Enter in the end-date box queries again. Each query rebuilds the
' grid's columns through formato_lotes and then adds one row per Produccion record. The
' double-click handler reads cells back by those column positions. It hooks the other screen's
' Load to fill its labels, presentation grid and process type before showing it modally.
Imports System.Data.SqlClient
Public Class FrmListadoBatchxDIa
    Dim fechaInicio As Date
    Dim dfechafin As Date

    ''' <summary>
    ''' Checks the range, rebuilds the grid and fills it from Produccion; the previous rows go away
    ''' because clearing the columns empties the grid.
    ''' </summary>
    Sub consulta_lotes()
        Dim fecha_coste As String = ""
        Dim costo As String = ""
        Dim folio As Integer = 0
        Dim IdPedido As String = ""
        Dim fechaInicioX, dfechafinX As Date


        ' Turning the masked text into a Date uses the current culture. An incomplete or invalid
        ' date is reported, before the grid is touched.
        If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then
            MsgBox("Fecha no válida")
            Exit Sub
        End If
        fechaInicioX = MaskFInicio.Text
        dfechafinX = MaskFfin.Text
        Dim fechal As String = ""
        Dim fecha_prod As Date
        Dim Fecha_Juliano As String = ""


        formato_lotes()

        Dim sqlcnn As New SqlConnection
        sqlcnn.ConnectionString = conection
        sqlcnn.Open()
        ' BETWEEN includes both ends, so runs dated on the start day and on the end day are both
        ' listed.
        Dim cmd As New SqlCommand("SELECT * FROM Produccion WHERE  Fecha_Produccion BETWEEN @FechaInicio AND @FechaFin", sqlcnn)
        ' The dates go to the query as text in year/month/day order, not in the day/month order
        ' the masks use.
        cmd.Parameters.AddWithValue("@FechaInicio", Format(fechaInicioX, "yyyy/MM/dd"))
        cmd.Parameters.AddWithValue("@FechaFin", Format(dfechafinX, "yyyy/MM/dd"))
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader

        While dr.Read()
            fecha_prod = Format(dr(2), "dd/MM/yy")
            Fecha_Juliano = DevolverDiaJuliano(fecha_prod)
            ' The day of the year is padded to three digits: day 5 becomes "005", day 36 (5
            ' February) becomes "036", and days 100 to 366 are kept as they are.
            If Len(Fecha_Juliano) = 1 Then
                Fecha_Juliano = "00" & Fecha_Juliano
            ElseIf Len(Fecha_Juliano) = 2 Then
                Fecha_Juliano = "0" & Fecha_Juliano
            End If


            ' Ten values, one per column from formato_lotes and in the same order: the formatted
            ' date, the padded day of the year, then record fields 1, 3, 7, 8, 9, 12, 13 and 15.
            Datos_Lotes.Rows.Add(Format(dr(2), "dd/MM/yy"), Fecha_Juliano, dr(1), dr(3), dr(7), dr(8), dr(9), dr(12), dr(13), dr(15))

        End While
        sqlcnn.Close()

    End Sub
    ''' <summary>
    ''' Counts 1 January as day 1: DateDiff gives the whole days since 1 January and one is added,
    ''' so 1 January gives 1 and 1 March of a leap year gives 31 + 29 + 1 = 61.
    ''' </summary>
    Public Function DevolverDiaJuliano(ByVal dtFecha As Date) As Integer
        Dim dtFechaInicial As Date
        Dim dtFechaFinal As Date
        Dim iNumeroDeDias As Integer

        dtFechaInicial = DateSerial(Year(dtFecha), 1, 1)
        dtFechaFinal = dtFecha

        iNumeroDeDias = DateDiff(DateInterval.Day, dtFechaInicial, dtFechaFinal) + 1

        DevolverDiaJuliano = iNumeroDeDias
    End Function
    ''' <summary>
    ''' Ten columns whose order has to match the values added in consulta_lotes and the indexes read
    ''' in the double-click handler.
    ''' </summary>
    Private Sub formato_lotes()
        Datos_Lotes.Columns.Clear()
        Datos_Lotes.Columns.Add("FECHAI", "FECHA PRODUCCION")
        Datos_Lotes.Columns.Add("FECHAI", "JULIANO")
        Datos_Lotes.Columns.Add("LOTE", "FOLIO PRODUCCION")
        Datos_Lotes.Columns.Add("LOTE", "FOLIO CORRIDA")
        Datos_Lotes.Columns.Add("FECHA", "FRUTA MADURA LBS")
        Datos_Lotes.Columns.Add("FECHA", "PULPA UTILIZADA LBS")
        Datos_Lotes.Columns.Add("FECHA", "FRUTA MADURA UTILIZADA LBS")
        Datos_Lotes.Columns.Add("FECHA", "RENDIMIENTO CON INGREDIENTES")
        Datos_Lotes.Columns.Add("FECHA", "RENDIMIENTO SIN INGREDIENTES")
        Datos_Lotes.Columns.Add("AREA", "AREA")

        ' Only the first eight columns get a fixed width of 100 and centred cells; the last two
        ' keep the grid defaults.
        Datos_Lotes.Columns(0).Width = 100
        Datos_Lotes.Columns(1).Width = 100
        Datos_Lotes.Columns(2).Width = 100
        Datos_Lotes.Columns(3).Width = 100
        Datos_Lotes.Columns(4).Width = 100
        Datos_Lotes.Columns(5).Width = 100
        Datos_Lotes.Columns(6).Width = 100
        Datos_Lotes.Columns(7).Width = 100

        Datos_Lotes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    End Sub

    Private Sub FrmListadoBatchxDIa_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub

    ''' <summary>
    ''' Proposes a range from the first day of the previous month to today, then lists it straight
    ''' away.
    ''' </summary>
    Private Sub FrmListadoLotes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim inicio, fin As Date

        ' In January the previous month would be month 0, which New Date rejects, so the range
        ' starts on 1 January of the current year instead.
        If Date.Now.Month > 1 Then
            inicio = New Date(Date.Now.Year, Date.Now.Month - 1, 1)
            ' Written as dd/MM/yyyy so the text fills the masked box.
            MaskFInicio.Text = Format(inicio, "dd/MM/yyyy")
        Else
            inicio = New Date(Date.Now.Year, Date.Now.Month, 1)
            MaskFInicio.Text = Format(inicio, "dd/MM/yyyy")
        End If

        fin = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)

        MaskFfin.Text = Format(fin, "dd/MM/yyyy")
        consulta_lotes()
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        ' A new run starts with the tabs, presentations panel, header and save button disabled;
        ' only the lot search button is enabled.
        FrmProduccionEnvasado.TabControl1.Enabled = False
        FrmProduccionEnvasado.PanelPresentaciones.Enabled = False
        FrmProduccionEnvasado.BtnGuardar.Enabled = False
        FrmProduccionEnvasado.BtnBuscarLoteAguacate.Enabled = True
        FrmProduccionEnvasado.GroupEncabezado.Enabled = False
        ' Modal, as this listing is; disposed once closed, so the next run opens on a fresh screen.
        FrmProduccionEnvasado.ShowDialog()
        FrmProduccionEnvasado.Dispose()

    End Sub

    Private Sub Datos_Lotes_ColumnDividerDoubleClick(sender As Object, e As DataGridViewColumnDividerDoubleClickEventArgs) Handles Datos_Lotes.ColumnDividerDoubleClick

    End Sub

    Private Sub Datos_Lotes_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Lotes.DoubleClick
        Dim PrecioTotal, costocaja, Pneto, costoprom, PreC As Decimal
        PrecioTotal = 0

        Dim Idprod As Integer = 0
        Dim PreCompra, totallbs, litros, LbsPedidoB, LbsUtilizadas, FrutaCo As Decimal
        Dim LbsPedido As String = ""
        Dim BJ As String = ""
        Dim IdProduccionR As Integer = 0
        Dim SubT, TLbs As Decimal
        SubT = 0
        TLbs = 0
        With FrmProduccionEnvasado
            ' The screen opens modally and is disposed once closed, so its grid is still empty
            ' here. CurrentRow is Nothing when the list has no rows.
            If .DatosPresentaciones.RowCount < 1 AndAlso Datos_Lotes.CurrentRow IsNot Nothing Then
                ' The screen's Load lays out its grids and proposes a new folio, so the run is
                ' filled in once it has run.
                AddHandler .Load, Sub()

                ' Column 0 holds the date as dd/MM/yy text, which CDate turns back into a Date
                ' under the current culture; both date pickers get it and are locked.
                .FechaLotificacion.Value = CDate(Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value)
                .FechaLotificacion.Enabled = False
                .FechaProceso.Value = CDate(Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value)
                .FechaProceso.Enabled = False
                ' Column 2 is the production folio. It is shown as a label and also keys both
                ' queries below: as Id_Produccion for the presentations and as Folio_Produccion
                ' for the process type.
                .LblFolio.Text = String.Format("{0:000}", (Datos_Lotes.Item(2, Datos_Lotes.CurrentRow.Index).Value))
                Idprod = Datos_Lotes.Item(2, Datos_Lotes.CurrentRow.Index).Value
                .LblFoliodestupado.Text = Datos_Lotes.Item(3, Datos_Lotes.CurrentRow.Index).Value
                .LblTotalLbs.Text = Datos_Lotes.Item(4, Datos_Lotes.CurrentRow.Index).Value
                ' Column 6 goes to LblAguacateULB and column 5 to LblPulpaUTotal, the reverse of
                ' their grid order.
                .LblAguacateULB.Text = Datos_Lotes.Item(6, Datos_Lotes.CurrentRow.Index).Value
                .LblPulpaUTotal.Text = Datos_Lotes.Item(5, Datos_Lotes.CurrentRow.Index).Value

                .LblRenCIng.Text = Datos_Lotes.Item(7, Datos_Lotes.CurrentRow.Index).Value
                .LblRendSIng.Text = Datos_Lotes.Item(8, Datos_Lotes.CurrentRow.Index).Value


                Dim sqlcnn As New SqlConnection
                sqlcnn.ConnectionString = conection
                sqlcnn.Open()
                ' The Finally closes the connection, and with it the reader, even when reading or
                ' adding a row fails.
                Try
                Dim cmd As New SqlCommand("SELECT * FROM Detalle_PresentacionesProduccion where Id_Produccion = @IdProduccion", sqlcnn)
                cmd.Parameters.AddWithValue("@IdProduccion", Idprod)
                Dim dr As SqlDataReader
                dr = cmd.ExecuteReader

                While dr.Read()
                    IdProduccionR = CInt(dr(2))
                    LbsPedido = dr(3)

                    ' Fields 25, 26, 22 and 23 are read as dates, and only their time of day is
                    ' shown, in 24-hour HH:mm form.
                    Dim DyHR As Date = dr(25)
                    Dim DyHRF As Date = dr(26)
                    Dim DyHR_MIN As Date = dr(22)
                    Dim DyHR_MINF As Date = dr(23)
                    Dim TFM As String = ""

                    ' A null mixer fruit type leaves the text empty. 0 shows CONVENCIONAL and 1
                    ' shows ORGÁNICO. Any other value also leaves the text empty.
                    If IsDBNull(dr("Tipo_Fruta_Mezcladoras")) Then

                    ElseIf dr("Tipo_Fruta_Mezcladoras") = 0 Then
                        TFM = "CONVENCIONAL"
                    ElseIf dr("Tipo_Fruta_Mezcladoras") = 1 Then
                        TFM = "ORGÁNICO"
                    End If

                    ' Rows.Add takes the values by position, so this list has to follow the column
                    ' order of DatosPresentaciones; the empty string fills one column that is left
                    ' blank.
                    .DatosPresentaciones.Rows.Add(dr(0), dr(3), dr(2), dr(6), dr(7), dr(21), dr(20), dr(8), dr(10), dr(9), dr(11), dr(16), dr(17), dr("NoMezcladora"), "", Format(DyHR, "HH:mm"), Format(DyHRF, "HH:mm"), dr(27), Format(DyHR_MIN, "HH:mm"), Format(DyHR_MINF, "HH:mm"), dr(24), dr(28), TFM)
                End While
                Finally
                    sqlcnn.Close()
                End Try

                .consulta_Estatus_Mezcladora()


                Dim sqlcnn2 As New SqlConnection
                sqlcnn2.ConnectionString = conection
                sqlcnn2.Open()
                ' The left join still returns the run when it has no matching order, so its
                ' process type can be read either way.
                Dim cmd2 As New SqlCommand("SELECT P.Tipo_Proceso, Num_Pedido, Pd.Id_Pedido, P.Id_Pedido as Id_PedidoPro FROM Produccion P left join Pedidos Pd on P.Id_Pedido=Pd.Id_Pedido  where Folio_Produccion = @FolioProduccion", sqlcnn2)
                cmd2.Parameters.AddWithValue("@FolioProduccion", Idprod)
                Dim dr2 As SqlDataReader
                dr2 = cmd2.ExecuteReader

                While dr2.Read()
                    ' With no process type neither option is checked; if several rows match, the
                    ' last one read decides which option stays checked.
                    If dr2.IsDBNull(0) Then

                    ElseIf dr2("Tipo_Proceso") = "PRODUCCION" Then
                        .RadioButtonProduccion.Checked = True
                    ElseIf dr2("tipo_Proceso") = "I+D" And Not dr2("Tipo_Proceso") Is DBNull.Value Then
                        .RadioButtonID.Checked = True
                    End If
                End While
                sqlcnn2.Close()

                ' The process type can no longer be changed and the loaded run can't be saved from
                ' the screen.
                .RadioButtonID.Enabled = False
                .RadioButtonProduccion.Enabled = False
                .BtnGuardar.Enabled = False
                End Sub
                .ShowDialog()
                ' Disposing resets the default instance, so the next double-click gets a new
                ' screen and its Load handler is attached only once.
                .Dispose()
            End If
        End With
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown

        If e.KeyValue = Keys.Enter Then
            ' Enter in the end-date box lists the runs again for whatever range the two boxes now
            ' hold.
            consulta_lotes()
        End If
    End Sub

    Private Sub Datos_Lotes_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Lotes.CellContentClick

    End Sub
End Class
