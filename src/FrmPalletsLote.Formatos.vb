' Loads form data from SQL Server and builds the column layouts of the batch-packing grids. The
' query methods each open their own SqlConnection from the shared `conection` string and close it
' when done. Their results go into combo boxes, text boxes and shared fields (FolioPallet,
' FolioCaja, Sunidad, UMedida, Cantidad, EstatusGuardar) that other members of the class read. The
' pallet counter is meant to be read with consulta_NoPallet or consulta_RegresarPallet before
' actualiza_foliopalet writes FolioPallet back. The formato_ methods only clear and re-add grid
' columns, so any rows already in a grid are discarded.
Imports System.Data.SqlClient

Partial Public Class FrmPalletsLote
    Inherits System.Windows.Forms.Form

#Region "CONSULTAS"

    ''' <summary>
    ''' Appends the second column of every catalog product whose name contains TARIMA to CmbTarimas.
    ''' The combo is not cleared first, so calling this twice lists each pallet twice.
    ''' </summary>
    Private Sub CONSULTA_TARIMAS()
        Dim cnn As New SqlConnection
        cnn.ConnectionString = conection
        cnn.Open()

        Dim cmd As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_producto LIKE '%TARIMA%'", cnn)
        Dim sdr As SqlDataReader = cmd.ExecuteReader
        While sdr.Read
            ' Ordinal 1 depends on the column order returned by SELECT *, so reordering the
            ' table's columns changes what is listed.
            CmbTarimas.Items.Add(sdr(1))
        End While
        cnn.Close()
    End Sub

    Sub CONSULTA_FORMULAS()

    End Sub
    ''' <summary>
    ''' Fills CmbPedido with incomplete orders placed after the first day of the previous month,
    ''' sorted by order number, appending to any existing items.
    ''' </summary>
    Private Sub CONSULTA_PEDIDOS()

        ' PEDIDOS

        Dim FechaLimite As Date
        Dim inicio As String
        Dim TERMINO As String
        Dim fecha As String

        ' The start date is day 1 of the previous month. In May (5) that gives April (4). In
        ' January, month - 1 would be 0, which the Date constructor rejects, so it uses month 1 +
        ' 11 = 12 of the previous year instead.
        If Date.Now.Month > 1 Then
            FechaLimite = New Date(Date.Now.Year, Date.Now.Month - 1, 1)
            inicio = Format(FechaLimite, "yyyy-MM-dd")
        Else
            FechaLimite = New Date(Date.Now.Year - 1, Date.Now.Month + 11, 1)
            inicio = Format(FechaLimite, "yyyy-MM-dd")
        End If

        FechaLimite = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        fecha = Date.Now.ToLongDateString


        FechaLimite = FechaLimite.AddDays(14)
        TERMINO = Format(FechaLimite, "yyyy-MM-dd")

        Dim cnn As New SqlConnection
        cnn.ConnectionString = conection
        cnn.Open()

        ' The start date is passed as a yyyy-MM-dd string. Because the comparison is a strict >, a
        ' Fecha_Pedido exactly equal to that value is not listed.
        Dim cmd As New SqlCommand("SELECT * FROM Pedidos where estatus='INCOMPLETO' and Fecha_Pedido > @inicio order by Num_Pedido", cnn)
        cmd.Parameters.AddWithValue("@inicio", inicio)

        Dim sdr As SqlDataReader = cmd.ExecuteReader
        While sdr.Read
            CmbPedido.Items.Add(sdr("Num_Pedido"))
        End While

        cnn.Close()


    End Sub

#End Region
    ''' <summary>
    ''' Rebuilds the 11 lot-balance columns of Datos_Lotes. Nine of them share the name PZAS, so
    ''' code reaching them must use the index, not the name. Widths and colors below are set by
    ''' index in add order: 0 = ID, 1 = presentation, 2 = received, through 10 = difference.
    ''' </summary>
    Private Sub formato_Lotes()

        With Datos_Lotes
            .Columns.Clear()
            .Columns.Clear()
            .Columns.Add("ID", "ID")
            .Columns.Add("CODIGO", "PRESENTACION")
            .Columns.Add("PZAS", "PZAS RECIBIDAS")
            .Columns.Add("PZAS", "PZAS PRESURIZADAS")
            .Columns.Add("PZAS", "PZAS IQF")
            .Columns.Add("PZAS", "PZAS REPROCESO")
            .Columns.Add("PZAS", "PZAS DESECHO")
            .Columns.Add("PZAS", "PZAS MUESTRA")
            .Columns.Add("PZAS", "PZAS EMPACADAS")
            .Columns.Add("PZAS", "PZAS SOBRANTES")
            .Columns.Add("PZAS", "PZAS DIFERIENCIA")


            .Columns(0).Width = 60
            .Columns(1).Width = 180
            .Columns(2).Width = 120
            .Columns(3).Width = 120
            .Columns(4).Width = 120
            .Columns(5).Width = 120
            .Columns(6).Width = 120
            .Columns(7).Width = 120
            .Columns(8).Width = 120
            .Columns(9).Width = 120
            .Columns(10).Width = 120


            .Columns(0).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(1).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(2).DefaultCellStyle.BackColor = Color.LightGray

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub

    ''' <summary>
    ''' Runs only when the lots grid has rows and LblIDEnvazado holds an ID, where "-" means none.
    ''' It first derives sample pounds from the presentation label. It then loads the packing
    ''' record's stored totals into the text boxes and enables saving according to that record's
    ''' status.
    ''' </summary>
    Public Sub actulizadatosBatch()
        If (Datos_Lotes.RowCount > 0 And LblIDEnvazado.Text <> "-") Then
            Ienvazado = LblIDEnvazado.Text

            Dim medidapresentacion As String = ""

            ' The last five characters of the label choose the unit: "ONZAS", or "IBRAS" as the
            ' tail of "LIBRAS". The first two characters become Cantidad, so only a two-character
            ' amount is read whole. Any other unit leaves the sample pounds untouched.
            medidapresentacion = Strings.Right(LblPresentacion.Text, 5)
            Cantidad = Strings.Left(LblPresentacion.Text, 2)
            If medidapresentacion = "ONZAS" Then
                UMedida = "ONZAS"
                Dim librasmuestras As Decimal
                ' Ounces are turned into pounds by dividing by 16. For "12 ONZAS" with 3 sample
                ' pieces: 12 / 16 * 3 = 2.25 lb. For "10 LIBRAS" with 3 pieces, the LIBRAS branch
                ' below gives 10 * 3 = 30 lb.
                librasmuestras = (Cantidad / 16) * CDec(TxtPzasMuestra2.Text)
                TxtLibrasMuestra2.Text = librasmuestras
            ElseIf medidapresentacion = "IBRAS" Then
                UMedida = "LIBRAS"
                Dim librasmuestras As Decimal
                librasmuestras = Cantidad * CDec(TxtPzasMuestra2.Text)
                TxtLibrasMuestra2.Text = librasmuestras
            End If

            Dim cnn As New SqlConnection
            cnn.ConnectionString = conection
            cnn.Open()
            Try
            ' Fields are read by ordinal position in Envazado_Lotes. If several rows match, the
            ' last row read wins. If none match, the controls and EstatusGuardar keep their
            ' previous values.
            Dim cmd As New SqlCommand("SELECT * FROM Envazado_Lotes where Id_Envasado = @id", cnn)
            cmd.Parameters.AddWithValue("@id", Ienvazado)
            Dim sdr As SqlDataReader = cmd.ExecuteReader
            While sdr.Read
                TxtPzasPresurizadas.Text = sdr(11)
                TxtLbsPresurizadas.Text = sdr(8)

                txtDesechoPresurizado.Text = sdr(24)
                TxtLbsDesechoPresurizado.Text = sdr(25)

                TxtReprocesoPresurizado.Text = sdr(26)
                TxtLbsreprocesoPresurizado.Text = sdr(27)

                LblPzasEmpacadas.Text = sdr(20)

                TxtPzasDesecho.Text = sdr(9)
                TxtLibrasDesecho.Text = sdr(10)
                TxtReprocesoT.Text = sdr(12)
                TxtLibrasReprocesoT.Text = sdr(13)

                Dim piezas As Object = sdr(6)
                Dim libras As Object = sdr(7)

                ' A stored sample piece count of zero falls back to 3 pieces.
                If piezas Is Nothing OrElse piezas = 0 Then
                    TxtPzasMuestra.Text = "3"
                Else
                    TxtPzasMuestra.Text = piezas.ToString
                End If
                ' When no sample pounds are stored, they are recomputed from the sample pieces
                ' with the same unit rule used above. The rule uses TxtPzasMuestra here rather
                ' than TxtPzasMuestra2.
                If libras Is Nothing OrElse libras = 0 Then
                    If medidapresentacion = "ONZAS" Then
                        UMedida = "ONZAS"
                        Dim librasmuestras As Decimal
                        librasmuestras = (Cantidad / 16) * CDec(TxtPzasMuestra.Text)
                        TxtLibrasMuestra.Text = librasmuestras
                    ElseIf medidapresentacion = "IBRAS" Then
                        UMedida = "LIBRAS"
                        Dim librasmuestras As Decimal
                        librasmuestras = Cantidad * CDec(TxtPzasMuestra.Text)
                        TxtLibrasMuestra.Text = librasmuestras
                    End If
                Else
                    TxtLibrasMuestra.Text = libras.ToString
                End If

                EstatusGuardar = sdr(22)
            End While

            Finally
                ' Closing in Finally keeps the connection from staying open when a conversion
                ' fails partway through the reader.
                cnn.Close()
            End Try
            ' Save stays enabled only while the record's column 22 status is 0. Any other value
            ' disables it.
            If EstatusGuardar = 0 Then
                BtnGuardar.Enabled = True

            Else
                BtnGuardar.Enabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Enables the four yield containers together; bloquear_contenedores below disables the same
    ''' four.
    ''' </summary>
    Sub desbloquear_contenedores()
        CtnRend1.Enabled = True
        CtnRend2.Enabled = True
        CtnRend3.Enabled = True
        CtnRend4.Enabled = True
    End Sub

    Sub bloquear_contenedores()
        CtnRend1.Enabled = False
        CtnRend2.Enabled = False
        CtnRend3.Enabled = False
        CtnRend4.Enabled = False
    End Sub

    ''' <summary>
    ''' The UPDATE has no WHERE clause, so every row of Folios receives the current FolioPallet.
    ''' </summary>
    Private Sub actualiza_foliopalet()
        Dim cnn As New SqlConnection
        cnn.ConnectionString = conection
        cnn.Open()

        Dim cmd As New SqlCommand("UPDATE Folios SET Folio_Pallet = @folio", cnn)
        cmd.Parameters.AddWithValue("@folio", FolioPallet)
        cmd.ExecuteNonQuery()

        cnn.Close()
    End Sub

    ''' <summary>
    ''' Puts the name (column 1) of unit Iunidad into Sunidad. If no row matches, Sunidad keeps its
    ''' previous value.
    ''' </summary>
    Private Sub consulta_UnidadMedida()
        Dim cnn As New SqlConnection
        cnn.ConnectionString = conection
        cnn.Open()
        Dim cmd As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = @unidad", cnn)
        cmd.Parameters.AddWithValue("@unidad", Iunidad)
        Dim sdr As SqlDataReader = cmd.ExecuteReader

        While sdr.Read
            Sunidad = sdr(1)
        End While
        cnn.Close()
    End Sub

    ''' <summary>
    ''' Sets FolioCaja to the box counter stored in column 7 of Folios plus one. If Folios has
    ''' several rows, the last row read decides.
    ''' </summary>
    Sub consulta_NoCaja()
        Dim cnn As New SqlConnection
        cnn.ConnectionString = conection
        cnn.Open()
        Dim cmd As New SqlCommand("SELECT * FROM Folios", cnn)
        Dim sdr As SqlDataReader = cmd.ExecuteReader

        While sdr.Read
            FolioCaja = sdr(7) + 1
        End While
        cnn.Close()
    End Sub

    ''' <summary>
    ''' Same pattern as consulta_NoCaja but for pallets, reading column 6: a stored counter of 57
    ''' yields FolioPallet = 58.
    ''' </summary>
    Sub consulta_NoPallet()
        Dim cnn As New SqlConnection
        cnn.ConnectionString = conection
        cnn.Open()
        Dim cmd As New SqlCommand("SELECT * FROM Folios", cnn)
        Dim sdr As SqlDataReader = cmd.ExecuteReader

        While sdr.Read
            FolioPallet = sdr(6) + 1
        End While
        cnn.Close()
    End Sub


    ''' <summary>
    ''' Sets FolioPallet to the highest pallet number already in Pallets_Lote, without adding one.
    ''' ISNULL makes an empty table give 0. If the highest pallet is 57, this gives 57, whereas
    ''' consulta_NoPallet with a counter of 57 gives 58.
    ''' </summary>
    Sub consulta_RegresarPallet()
        Dim cnn As New SqlConnection
        cnn.ConnectionString = conection
        cnn.Open()
        Dim cmd As New SqlCommand("SELECT ISNULL(MAX(No_Pallet), 0) FROM Pallets_Lote", cnn)
        Dim sdr As SqlDataReader = cmd.ExecuteReader

        While sdr.Read
            FolioPallet = sdr(0)

        End While
        cnn.Close()
    End Sub

#Region "Resumen de presentaciones"

    ''' <summary>
    ''' Builds the presentation summary grid. Columns 1 (presentation) and 5 (pieces per box) stay
    ''' in the grid for code to read, but are hidden from view. Several columns share the name
    ''' CODIGO or PZAS, so they are reached by index.
    ''' </summary>
    Private Sub formato_ResumenPresentaciones()
        Dim elim As New DataGridViewButtonColumn
        Dim reg As New DataGridViewButtonColumn
        elim.Name = "D"
        reg.Name = "R"

        With Datos_ResumenPresentacion
            .Columns.Clear()
            .Columns.Clear()
            .Columns.Add("ID", "ID")
            .Columns.Add("CODIGO", "PRESENTACION")
            .Columns.Add("CODIGO", "CODIGO PRODUCTO")
            .Columns.Add("CODIGO", "DESCRIPCION")
            .Columns.Add("PRODUCTO", "No. LOTE")
            .Columns.Add("PZAS", "PZAS X CAJA")
            .Columns.Add("PZAS", "PZAS EMPACADAS")


            .Columns(0).Width = 50
            .Columns(1).Visible = False
            .Columns(2).Width = 150
            .Columns(3).Width = 270
            .Columns(4).Width = 95
            .Columns(5).Visible = False

            .Columns(0).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(1).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(2).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(3).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(4).DefaultCellStyle.BackColor = Color.LightGray

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub

#End Region
    Sub formato_materiales()

    End Sub

#Region "DESARMADO"


#Region "REPROCESO"
    ''' <summary>
    ''' Each detail grid below follows the same layout. Column 0 holds a hidden ID, column 1 (date)
    ''' is shaded orange, and both headers and cells are centered with no row headers. Column names
    ''' repeat (TAG, FECHA), so the cells are addressed by index.
    ''' </summary>
    Private Sub formato_Reprocesos()

        With Datos_Reproceso
            .Columns.Clear()
            .Columns.Add("TAG", "ID")
            .Columns.Add("FECHA", "FECHA")
            .Columns.Add("FECHA", "PIEZAS")
            .Columns.Add("FECHA", "LIBRAS")
            .Columns.Add("TAG", "TIPO")
            .Columns.Add("TAG", "ORIGEN")


            .Columns(0).Visible = False

            .Columns(1).DefaultCellStyle.BackColor = Color.Orange

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub
#End Region

#Region "SOBRANTES"
    ''' <summary>
    ''' Leftovers grid with only the base four columns: ID, date, pieces and pounds.
    ''' </summary>
    Private Sub formato_Sobrantes()

        With Datos_Sobrntes
            .Columns.Clear()
            .Columns.Add("TAG", "ID")
            .Columns.Add("FECHA", "FECHA")
            .Columns.Add("FECHA", "PIEZAS")
            .Columns.Add("FECHA", "LIBRAS")


            .Columns(0).Visible = False

            .Columns(1).DefaultCellStyle.BackColor = Color.Orange

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub
#End Region

#Region "MUESTRAS"

    ''' <summary>
    ''' Samples grid, which adds a PARA column after pieces and pounds.
    ''' </summary>
    Private Sub formato_Muestras()

        With Datos_Muestra
            .Columns.Clear()
            .Columns.Add("TAG", "ID")
            .Columns.Add("FECHA", "FECHA")
            .Columns.Add("FECHA", "PIEZAS")
            .Columns.Add("FECHA", "LIBRAS")
            .Columns.Add("TAG", "PARA")


            .Columns(0).Visible = False

            .Columns(1).DefaultCellStyle.BackColor = Color.Orange

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub

#End Region

#Region "DESECHO"
    ''' <summary>
    ''' Waste grid, which adds the entry temperature as column 4.
    ''' </summary>
    Private Sub formato_Desecho()

        With Datos_Desecho
            .Columns.Clear()
            .Columns.Add("TAG", "ID")
            .Columns.Add("FECHA", "FECHA")
            .Columns.Add("FECHA", "PIEZAS")
            .Columns.Add("FECHA", "LIBRAS")
            .Columns.Add("TAG", "TEMP AL ING")

            .Columns(0).Visible = False

            .Columns(1).DefaultCellStyle.BackColor = Color.Orange

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub
#End Region

#Region "IQF"
    ''' <summary>
    ''' IQF grid with 11 columns. After pieces and pounds it adds three temperatures, three times
    ''' and an accumulated time.
    ''' </summary>
    Private Sub formato_IQF()

        With Datos_IQF
            .Columns.Clear()
            .Columns.Add("TAG", "ID")
            .Columns.Add("FECHA", "FECHA")
            .Columns.Add("FECHA", "PIEZAS")
            .Columns.Add("FECHA", "LIBRAS")
            .Columns.Add("TAG", "TEMP AL ING")
            .Columns.Add("FECHA", "TEMP")
            .Columns.Add("FECHA", "TEMP AL SAL")
            .Columns.Add("FECHA", "H AL INI")
            .Columns.Add("FECHA", "H AL TERM")
            .Columns.Add("FECHA", "H AL SALIR")
            .Columns.Add("FECHA", "T ACUM")

            .Columns(0).Visible = False

            .Columns(1).DefaultCellStyle.BackColor = Color.Orange

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub
#End Region

#Region "EMPAQUE SECUNDARIO"
    ''' <summary>
    ''' Secondary packing grid, which counts labelled, capped and banded pieces separately before
    ''' pounds, temperature and times.
    ''' </summary>
    Private Sub formato_EmpSecundario()

        With Datos_Secundario
            .Columns.Clear()
            .Columns.Add("TAG", "ID")
            .Columns.Add("FECHA", "FECHA")
            .Columns.Add("FECHA", "PZAS. ETIQ.")
            .Columns.Add("FECHA", "PZAS. TAPADAS.")
            .Columns.Add("TAG", "PZAS. ENFAJILLADAS.")
            .Columns.Add("TAG", "LIBRAS")
            .Columns.Add("FECHA", "TEMP")
            .Columns.Add("FECHA", "H AL INI")
            .Columns.Add("FECHA", "H AL TERM")
            .Columns.Add("FECHA", "T ACUM")


            .Columns(0).Visible = False

            .Columns(1).DefaultCellStyle.BackColor = Color.Orange

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub
#End Region

#Region "PRESURIZADO"
    ''' <summary>
    ''' Pressurized grid: the base four columns plus an observations column at index 4.
    ''' </summary>
    Private Sub formato_Presurizado()

        With Datos_Presurizado
            .Columns.Clear()
            .Columns.Add("TAG", "ID")
            .Columns.Add("FECHA", "FECHA")
            .Columns.Add("FECHA", "PIEZAS")
            .Columns.Add("FECHA", "LIBRAS")
            .Columns.Add("FECHA", "OBSERV.")


            .Columns(0).Visible = False

            .Columns(1).DefaultCellStyle.BackColor = Color.Orange

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub
#End Region

#End Region

End Class
