''' <summary>
''' Records material sent to reprocess from one packing production run, identified by LblID and by
''' the date and codes on FrmProduccionEnvasado. Load builds the grid columns, loads the baskets and
''' the entries already saved for the chosen reprocess type, and fills the material list from the
''' run's presentation code. Adding an entry inserts it into Reproceso or Reproceso_Pulpa and keeps
''' the new id in hidden grid column 4, which removal and printing later read back. Unless
''' referencia is "PULPA", each add or remove re-totals grid columns 2 and 1 and pushes used pounds
''' and Merma to the parent form and to Detalle_PresentacionesProduccion.
''' </summary>
Public Class FrmMaterialReproceso
    'VARIABLES GENERALES--------------------------------------------------
    Dim cantidad As Decimal = 0
    ''' <summary>
    ''' Unit id taken from column index 6 of the presentation catalog row; consulta_unidad uses it
    ''' as its lookup key, so consulta_presentacion has to run before it.
    ''' </summary>
    Dim Iunidad As Integer = 0
    ''' <summary>
    ''' Unit name that TxtCantidadProducto_TextChanged branches on. consultapresentacion sets it to
    ''' "LIBRAS" or "ONZAS"; any other value leaves the pounds box as it is.
    ''' </summary>
    Dim UninadMedida As String = ""
    ''' <summary>
    ''' Sum of grid column 2 (pounds) over every row. It is rebuilt from zero on load and after each
    ''' add, never adjusted by a single entry's weight.
    ''' </summary>
    Dim LibrasT As Decimal = 0
    ''' <summary>
    ''' Sum of grid column 1 (pieces), rebuilt the same way and at the same moments as LibrasT.
    ''' </summary>
    Dim IPiezasT As Integer = 0
    ''' <summary>
    ''' Batch folio built by consulta_folio: one year digit, three day-of-year digits and a
    ''' two-digit sequence.
    ''' </summary>
    Dim foliobatch As String = ""
    '---------------------------------------------------------------------
    Private Sub consulta_presentacion()

        ' Looks up the presentation whose code is in LblCodigoEnvasado and keeps column indexes 5
        ' and 6 of that row in cantidad and Iunidad. If several rows match, the last one read
        ' wins; if none match, both fields keep their previous values.
        Dim cnn11 As New SqlClient.SqlConnection
        cnn11.ConnectionString = conection
        cnn11.Open()
        Dim sql11 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion = @codigo", cnn11)
        sql11.Parameters.AddWithValue("@codigo", LblCodigoEnvasado.Text)
        Dim lectura11 As SqlClient.SqlDataReader
        lectura11 = sql11.ExecuteReader

        While lectura11.Read
            cantidad = lectura11(5)
            Iunidad = lectura11(6)
        End While
        cnn11.Close()

    End Sub
    ''' <summary>
    ''' Reads the unit name (column index 1) for the id in Iunidad. The result is only meaningful
    ''' after consulta_presentacion has set that id; with no matching row, UninadMedida keeps its
    ''' previous value.
    ''' </summary>
    Private Sub consulta_unidad()
        'CONSULTA DE LAS UNIDADES DE MEDIDA-------------------------------------------                        
        Dim cnn13 As New SqlClient.SqlConnection
        cnn13.ConnectionString = conection
        cnn13.Open()
        Dim sql13 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_unidadMedida = @unidad", cnn13)
        sql13.Parameters.AddWithValue("@unidad", Iunidad)
        Dim lectura13 As SqlClient.SqlDataReader
        lectura13 = sql13.ExecuteReader

        While lectura13.Read
            UninadMedida = lectura13(1)
        End While
        cnn13.Close()
    End Sub
    ''' <summary>
    ''' Builds the batch folio for the parent's lot date and shows it in LblBtachEnvasado, which
    ''' every insert later stores as the lot. Load calls it only when referencia is "PULPA"; in any
    ''' other case the label keeps the text it already had. It depends on the shared
    ''' codigopresentacion, which ComboMaterial_SelectedIndexChanged and the print routine also
    ''' write.
    ''' </summary>
    Public Sub consulta_folio()
        Dim YearLogistica As String = ""
        Dim ultimo As String = ""
        Dim SecuenciaLotePro As String = "01"
        Dim aux As String = ""
        Dim semana As Integer = 0
        Dim ultimop As String = ""
        ' Year of the lot date as text. Mid(Year, 4, 1) further down keeps only its fourth
        ' character, which is the last digit of a four-digit year.
        Dim Year As String = FrmProduccionEnvasado.FechaLotificacion.Value.Year
        Dim inveces As Integer = 0
        Dim fechafinal As Date = FrmProduccionEnvasado.FechaLotificacion.Text
        Dim cnn5 As New SqlClient.SqlConnection
        cnn5.ConnectionString = conection
        cnn5.Open()
        ' Counts the rows already produced for this date and codigopresentacion. A count of zero
        ' means this is the first batch of the day, so the sequence stays at "01".
        Dim sql As New SqlClient.SqlCommand("SELECT count(*) FROM  Detalle_PresentacionesProduccion where Fecha_Produccion = @fecha and Codigo_Presentacion = @codigo", cnn5)
        sql.Parameters.AddWithValue("@fecha", Format(fechafinal, "yyyy/MM/dd"))
        sql.Parameters.AddWithValue("@codigo", codigopresentacion)
        Dim icont As Integer = sql.ExecuteScalar
        If icont = 0 Then
            SecuenciaLotePro = "01"
        Else

            Dim cnn6 As New SqlClient.SqlConnection
            cnn6.ConnectionString = conection
            cnn6.Open()
            ' Takes the highest No_Batch for the same date and code. In the layout built below
            ' (one year digit, three day digits, two sequence digits), characters 5 and 6 are the
            ' sequence.
            Dim sql1 As New SqlClient.SqlCommand("SELECT max(No_Batch) FROM  Detalle_PresentacionesProduccion where Fecha_Produccion = @fecha and Codigo_Presentacion = @codigo", cnn5)
            sql1.Parameters.AddWithValue("@fecha", Format(fechafinal, "yyy/MM/dd"))
            sql1.Parameters.AddWithValue("@codigo", codigopresentacion)
            Dim lectura1 As SqlClient.SqlDataReader
            lectura1 = sql1.ExecuteReader
            While lectura1.Read
                ultimop = lectura1(0)
            End While
            cnn6.Close()
            ' Example: if the highest batch is "403201", Mid gives "01", CInt adds one to get 2,
            ' and the padding turns "2" into "02". A sequence of "09" becomes "10" with no
            ' padding. From 99 the sequence becomes "100", three digits, and the folio grows to
            ' seven characters.
            SecuenciaLotePro = Mid(ultimop, 5, 2)
            SecuenciaLotePro = CInt(SecuenciaLotePro) + 1
            If Len(SecuenciaLotePro) = 1 Then
                SecuenciaLotePro = "0" + SecuenciaLotePro
            End If
        End If
        cnn5.Close()

        ' The last digit of the year is the only part of the year the folio carries.
        YearLogistica = Mid(Year, 4, 1)


        'DIAS DEL AÑO
        ultimo = DevolverDiaJuliano(FrmProduccionEnvasado.FechaLotificacion.Text)

        ' Pads the day of year to three digits so the folio keeps a fixed width: day 5 becomes
        ' "005", day 45 becomes "045", and day 200 is left unchanged.
        If Len(ultimo) = 1 Then
            ultimo = "00" & ultimo

        ElseIf Len(ultimo) = 2 Then
            ultimo = "0" & ultimo
        End If

        ' Example: year digit "4", day "032" and sequence "02" give "403202", the value the next
        ' call will read back as the highest batch.
        foliobatch = YearLogistica & ultimo & SecuenciaLotePro
        LblBtachEnvasado.Text = foliobatch


    End Sub
    ''' <summary>
    ''' Returns the day of the year, counting 1 January as 1. It takes the number of whole days
    ''' between 1 January of the same year and the given date, then adds one. A date 31 days after 1
    ''' January returns 32, and the last day of a leap year returns 366. The week arguments have no
    ''' effect on a Day interval.
    ''' </summary>
    Public Function DevolverDiaJuliano(ByVal dtFecha As Date) As Integer
        'Declarar variables internas
        Dim dtFecha1 As Date
        Dim dtFecha2 As Date
        Dim inDias As Integer

        'Calcular el primer dia del año en curso
        dtFecha1 = DateSerial(Year(dtFecha), 1, 1)
        'Establecer el segundo valor
        dtFecha2 = dtFecha
        'Calcular la diferencia existente entre ambas fechas
        inDias = DateDiff(DateInterval.Day, dtFecha1, dtFecha2, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

        'Devolver el numero obtenido
        Return inDias
    End Function
    ''' <summary>
    ''' Refills the basket list and adds grid rows for the run in LblID and the type in
    ''' cmbTReproceso, then re-totals. It only adds rows, so it relies on a freshly formatted grid,
    ''' as Load provides. LblID must hold an integer, or CInt throws.
    ''' </summary>
    Private Sub consulta_reproceso()


        Dim numCanasto As Integer = 0

        Dim cnn16 As New SqlClient.SqlConnection
        cnn16.ConnectionString = conection
        cnn16.Open()
        ' The basket combo is emptied, its text cleared and its selection removed before
        ' refilling, so baskets from a previous run or type are not left behind.
        CmbCanasto.Items.Clear()
        CmbCanasto.ResetText()
        CmbCanasto.SelectedIndex = -1
        ' Every basket number recorded for the run's pieces becomes a choice; if the table holds
        ' the same basket number more than once, it appears more than once.
        Dim sql16 As New SqlClient.SqlCommand("SELECT No_Canasto FROM Detalle_PresentacionesPiezas where id_PresentacionProduccion = @id ", cnn16)
        sql16.Parameters.AddWithValue("@id", CInt(LblID.Text))
        Dim lectura16 As SqlClient.SqlDataReader
        lectura16 = sql16.ExecuteReader
        While lectura16.Read

            CmbCanasto.Items.Add(lectura16(0))

        End While
        cnn16.Close()

        ' Each type reads its own table or filter and maps the table's columns into grid order:
        ' product, pieces, pounds, motivo, id, type, and a basket only for this first type. An
        ' unknown type loads no rows.
        If cmbTReproceso.Text = "REPROCESO ENV. A CAMARAS" Then

            Dim cnn4 As New SqlClient.SqlConnection
            cnn4.ConnectionString = conection
            cnn4.Open()

            Dim sql4 As New SqlClient.SqlCommand("SELECT * FROM Reproceso where Id_PresentacionProduccion = @id AND OrigenReproceso = 'PRODUCCION' and tipo_reproceso = 'REPROCESO ENV. A CAMARAS'", cnn4)
            sql4.Parameters.AddWithValue("@id", CInt(LblID.Text))
            Dim lectura4 As SqlClient.SqlDataReader
            lectura4 = sql4.ExecuteReader

            While lectura4.Read
                ' Column indexes 9, 7, 4, 5, 0 and 13 of Reproceso fill grid columns 0 to 5. Index
                ' 0 is the row id that removal and printing later use to find the entry.
                DatosReproceso.Rows.Add(lectura4(9), lectura4(7), lectura4(4), lectura4(5), lectura4(0), lectura4(13), lectura4("No_Canasto"))
            End While
            cnn4.Close()
        ElseIf cmbTReproceso.Text = "PULPA ENV. A CAMARAS" Then

            Dim cnn13 As New SqlClient.SqlConnection
            cnn13.ConnectionString = conection
            cnn13.Open()
            ' No type filter is used for pulp: every PRODUCCION row of Reproceso_Pulpa for the run
            ' is shown.
            Dim sql13 As New SqlClient.SqlCommand("SELECT * FROM Reproceso_Pulpa where Id_Produccion = @id AND Origen = 'PRODUCCION'", cnn13)
            sql13.Parameters.AddWithValue("@id", CInt(LblID.Text))
            Dim lectura13 As SqlClient.SqlDataReader
            lectura13 = sql13.ExecuteReader

            While lectura13.Read
                ' Reproceso_Pulpa has its own column layout, so different indexes (8, 2, 1, 11, 0,
                ' 10) feed the same grid positions. No basket value is given, so that cell stays
                ' empty.
                DatosReproceso.Rows.Add(lectura13(8), lectura13(2), lectura13(1), lectura13(11), lectura13(0), lectura13(10))
            End While
            cnn13.Close()


        ElseIf cmbTReproceso.Text = "REPROCESO 2" Then

            Dim cnn20 As New SqlClient.SqlConnection
            cnn20.ConnectionString = conection
            cnn20.Open()
            ' Same table as the first type, filtered to "REPROCESO 2"; rows are added without a
            ' basket.
            Dim sql20 As New SqlClient.SqlCommand("SELECT * FROM Reproceso where Id_PresentacionProduccion = @id AND OrigenReproceso = 'PRODUCCION' and tipo_reproceso = 'REPROCESO 2'", cnn20)
            sql20.Parameters.AddWithValue("@id", CInt(LblID.Text))
            Dim lectura20 As SqlClient.SqlDataReader
            lectura20 = sql20.ExecuteReader

            While lectura20.Read
                DatosReproceso.Rows.Add(lectura20(9), lectura20(7), lectura20(4), lectura20(5), lectura20(0), lectura20(13))
            End While
            cnn20.Close()


        End If

        ' Totals are skipped for the pulp reference, and in that case the labels keep their
        ' previous text. Example: rows with 12.5 and 7.5 pounds and 10 and 6 pieces give 20 pounds
        ' and 16 pieces.
        IPiezasT = 0
        LibrasT = 0
        If referencia <> "PULPA" Then
            For Each row As DataGridViewRow In DatosReproceso.Rows
                LibrasT = LibrasT + DatosReproceso.Item(2, row.Index).Value
                IPiezasT = IPiezasT + DatosReproceso.Item(1, row.Index).Value
            Next
            LblLibrasEnviadasT.Text = LibrasT
            LblPzasT.Text = IPiezasT
        End If
        ' After loading, the motivo is locked and the materials group is opened, the same state
        ' BtnGuardar_Click leaves behind. Load re-enables the motivo right after this call.
        CmbMotivoRepro.Enabled = False
        GroupMATERIALES.Enabled = True
    End Sub
    ''' <summary>
    ''' Fills ComboMaterial with active "M. ENVASADO" catalog products whose names contain the
    ''' presentation size, followed by products whose names contain "Bolsa". As a side effect it
    ''' sets the shared Presentacion to the composed search text.
    ''' </summary>
    Private Sub consultamaterial()
        Dim iprecio As Integer = 0

        ComboMaterial.Items.Clear()
        ComboMaterial.SelectedIndex = -1

        If LblCodigoEnvasado.Text <> "NA" Then
            Dim other As String
            Dim tokens1 As String
            ' The last five characters decide the unit word and the first two give the size. A
            ' code such as "16 ONZAS" searches for "16 OZ", and any code that does not end in
            ' "ONZAS" searches for "<size> LBS".
            other = Microsoft.VisualBasic.Strings.Right(LblCodigoEnvasado.Text, 5)
            tokens1 = Microsoft.VisualBasic.Strings.Left(LblCodigoEnvasado.Text, 2)
            If other = "ONZAS" Then
                other = "OZ"
            Else
                other = "LBS"
            End If

            ' Trim removes the trailing space of a one-digit size: "8 ONZAS" gives "8 " from Left,
            ' which becomes "8 OZ".
            Presentacion = Trim(tokens1) + " " + other

            Dim cnn7 As New SqlClient.SqlConnection
            cnn7.ConnectionString = conection
            cnn7.Open()
            Dim sql As New SqlClient.SqlCommand("select * from Catalogo_Productos where Nombre_Producto LIKE @presentacion AND Calidad_Producto = 'M. ENVASADO' AND Estatus_Producto  = 'ACTIVO'", cnn7)
            sql.Parameters.AddWithValue("@presentacion", "%" & Presentacion & "%")
            Dim lectura As SqlClient.SqlDataReader
            lectura = sql.ExecuteReader

            While lectura.Read
                ComboMaterial.Items.Add(lectura(1))
            End While
            cnn7.Close()


            Dim cnn6 As New SqlClient.SqlConnection
            cnn6.ConnectionString = conection
            cnn6.Open()
            ' Bag products are added after the sized ones whatever the presentation, so a product
            ' whose name matches both searches appears twice in the list.
            Dim sql1 As New SqlClient.SqlCommand("select * from Catalogo_Productos where Nombre_Producto LIKE '%" & "Bolsa" & "%' AND Calidad_Producto = 'M. ENVASADO' AND Estatus_Producto  = 'ACTIVO'", cnn6)
            Dim lectura1 As SqlClient.SqlDataReader
            lectura1 = sql1.ExecuteReader
            While lectura1.Read
                ComboMaterial.Items.Add(lectura1(1))
            End While
            cnn6.Close()
        Else
            ' With code "NA" there is no size to match, so only bag products are offered.
            Dim cnn6 As New SqlClient.SqlConnection
            cnn6.ConnectionString = conection
            cnn6.Open()
            Dim sql As New SqlClient.SqlCommand("select * from Catalogo_Productos where Nombre_Producto LIKE '%" & "Bolsa" & "%' AND Calidad_Producto = 'M. ENVASADO' AND Estatus_Producto  = 'ACTIVO'", cnn6)
            Dim lectura As SqlClient.SqlDataReader
            lectura = sql.ExecuteReader
            While lectura.Read
                ComboMaterial.Items.Add(lectura(1))
            End While
            cnn6.Close()
        End If

    End Sub
    ''' <summary>
    ''' Derives the unit and the size used by the pounds calculation from LblCodigoEnvasado. An
    ''' empty code leaves UninadMedida unchanged. "NA" means pounds but does not set PublicLibras,
    ''' so the earlier size stays in effect.
    ''' </summary>
    Private Sub consultapresentacion()
        Dim iprecio As Integer = 0
        If LblCodigoEnvasado.Text <> "" Then
            If LblCodigoEnvasado.Text = "NA" Then
                UninadMedida = "LIBRAS"

            Else

                ' The right five characters of a code ending in "LIBRAS" are "IBRAS", which is why
                ' that literal is compared below. The first two characters go to PublicLibras as
                ' the size. This overwrites the Presentacion text that consultamaterial composed.
                ' A code ending in anything else leaves UninadMedida as it was.
                Presentacion = Microsoft.VisualBasic.Strings.Right(LblCodigoEnvasado.Text, 5)
                PublicLibras = Microsoft.VisualBasic.Strings.Left(LblCodigoEnvasado.Text, 2)

                If Presentacion = "ONZAS" Then
                    UninadMedida = "ONZAS"

                ElseIf Presentacion = "IBRAS" Then
                    UninadMedida = "LIBRAS"

                End If

            End If

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the grid columns in the fixed order that every other method indexes by position: 0
    ''' product, 1 pieces, 2 pounds, 3 motivo, 4 hidden id, 5 type, 6 basket, 7 print button.
    ''' Clearing first lets Load call it each time without duplicating columns.
    ''' </summary>
    Sub formato_reproceso()

        With DatosReproceso

            ' Borra las columnas y filas
            .Columns.Clear()
            Dim BtnColumnn As New DataGridViewButtonColumn()

            BtnColumnn.Name = "IMPRIMIR"
            BtnColumnn.HeaderText = "IMPRIMIR"

            ' Se Agregan las columnas al DataGridView
            .Columns.Add("PRODUCTO", "PRODUCTO")
            .Columns.Add("LOTE", "PIEZAS")
            .Columns.Add("KGT", "LBS ")
            .Columns.Add("KGT", "MOTIVO")
            .Columns.Add("KGT", "ID ")
            .Columns.Add("KGT", "T. REPROCESO")
            .Columns.Add("CANASTO", "NO. CANASTO")

            ' Inserting at index 7 places the button after the seven text columns.
            ' DatosReproceso_CellClick finds this column by its name "IMPRIMIR", not by its
            ' position.
            .Columns.Insert(7, BtnColumnn)

            .Columns(0).Width = 250
            .Columns(1).Width = 80
            .Columns(2).Width = 80
            .Columns(3).Width = 150
            ' The id is hidden but must stay at index 4: removal, printing and every add path read
            ' or write it there.
            .Columns(4).Visible = False
            .Columns(5).Width = 150

            ' The basket column is shown only for "REPROCESO ENV. A CAMARAS" when the run's
            ' presentation is not "PULPA 100%". The type must therefore be set before this method
            ' runs.
            If cmbTReproceso.Text = "REPROCESO ENV. A CAMARAS" And LblPresentacion.Text <> "PULPA 100%" Then
                .Columns(6).Width = 69
                .Columns(6).Visible = True

            Else
                .Columns(6).Visible = False
            End If

            .Columns(7).Width = 60

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            ' Product, pieces and pounds are read-only because the totals and the stored figures
            ' are computed from these cells.
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True

        End With
    End Sub

    ''' <summary>
    ''' Clearing cmbTReproceso leaves no type selected, so on any later Load only the pulp reference
    ''' sets a type before the grid is formatted.
    ''' </summary>
    Private Sub FrmMaterialReproceso_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        DatosReproceso.Columns(6).Visible = False
        cmbTReproceso.Text = ""
    End Sub

    ''' <summary>
    ''' Order matters here. For the pulp reference, the folio and type are set first, because
    ''' formato_reproceso reads the type to show the basket column and consulta_reproceso reads it
    ''' to pick the table. The columns must exist before consulta_reproceso adds rows.
    ''' </summary>
    Private Sub FrmMaterialReproceso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        If referencia = "PULPA" Then
            consulta_folio()
            cmbTReproceso.Text = "PULPA ENV. A CAMARAS"

        End If
        formato_reproceso()

        CmbCanasto.Items.Clear()

        consulta_reproceso()
        ComboMaterial.Items.Clear()


        TxtCantidadProducto.Text = ""
        ' Re-enables the motivo after consulta_reproceso disabled it, so a motivo can be chosen
        ' for new entries.
        CmbMotivoRepro.Enabled = True

        ' consultamaterial and consulta_presentacion both read LblCodigoEnvasado, so that label
        ' must already hold the run's code when the form loads.
        consultamaterial()

        consulta_presentacion()

    End Sub

    ''' <summary>
    ''' Adds the chosen material and quantity to FrmProduccionEnvasado.DatosMateriales, merging the
    ''' quantity into existing rows for the same product, then closes this form. Incomplete input
    ''' shows a message and keeps the form open.
    ''' </summary>
    Private Sub BtnAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ex As Integer = 0
        Dim CAnterior As Decimal = 0
        If TxtCantidadProducto.Text <> 0 And ComboMaterial.Text <> "" And TxtCantidadProducto.Text <> "" And CmbMotivoRepro.Text <> "" Then
            ' Every row whose column 0 equals the chosen product gets the quantity added: 5
            ' already there plus 3 entered gives 8. CInt rounds the entered text to a whole
            ' number.
            For Each row As DataGridViewRow In FrmProduccionEnvasado.DatosMateriales.Rows
                Producto = FrmProduccionEnvasado.DatosMateriales.Item(0, row.Index).Value
                CAnterior = FrmProduccionEnvasado.DatosMateriales.Item(1, row.Index).Value
                If Producto = ComboMaterial.Text Then
                    FrmProduccionEnvasado.DatosMateriales.Item(1, row.Index).Value = CInt(TxtCantidadProducto.Text) + CAnterior
                    ex = 1
                End If
            Next

            ' ex is still 0 only when no row matched, and in that case a new row is added with the
            ' quantity as text.
            If ex = 0 Then
                FrmProduccionEnvasado.DatosMateriales.Rows.Add(ComboMaterial.Text, TxtCantidadProducto.Text)
            End If

            Me.Close()
        Else
            MsgBox("Informacion incompleta, favor de verificar")
        End If
    End Sub
    ''' <summary>
    ''' Choosing a material copies the parent's TxtCodigo into the shared codigopresentacion, which
    ''' consulta_folio uses as its lookup code, and enables the quantity box.
    ''' </summary>
    Private Sub ComboMaterial_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iprecio As Integer = 0
        Dim pres As String = ""
        Dim iprecio1 As Integer = 0
        Dim cantidad As Decimal = 0
        Dim cantidad1 As Decimal = 0

        codigopresentacion = FrmProduccionEnvasado.TxtCodigo.Text
        TxtCantidadProducto.Enabled = True

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves a Reproceso row with only the run id, batch, presentation code and motivo, LibrasTotal
    ''' fixed at 0 and origin PRODUCCION. It then locks the motivo and opens the materials group. An
    ''' empty motivo stops the save with a critical message.
    ''' </summary>
    Private Sub BtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim canterior As Decimal = 0
        Dim nuevacant As Decimal = 0
        Dim lbsDescargadas As Decimal = 0
        Dim PzasDescargadas As Decimal = 0
        Dim LibrasAsignadasInventario As Decimal = 0
        Dim LibrasAsignadasRepro As Decimal = 0
        Dim lbsDescargadasInv As Decimal = 0
        If CmbMotivoRepro.Text <> "" Then


            Dim cnn6 As New SqlClient.SqlConnection
            cnn6.ConnectionString = conection
            cnn6.Open()
            ' LibrasTotal is concatenated into the statement as the literal 0; every other value
            ' is passed as a parameter.
            Dim sql1 As New SqlClient.SqlCommand("INSERT INTO Reproceso(Id_PresentacionProduccion, No_Batch,  Codigo_Presentacion, LibrasTotal, Observaciones, OrigenReproceso) VALUES (@id, @batch, @codigo, " & 0 & ", @motivo, 'PRODUCCION')", cnn6)
            sql1.Parameters.AddWithValue("@id", LblID.Text)
            sql1.Parameters.AddWithValue("@batch", LblBtachEnvasado.Text)
            sql1.Parameters.AddWithValue("@codigo", LblCodigoEnvasado.Text)
            sql1.Parameters.AddWithValue("@motivo", CmbMotivoRepro.Text)
            sql1.ExecuteNonQuery()
            cnn6.Close()
            GroupMATERIALES.Enabled = True
            CmbMotivoRepro.Enabled = False
            MsgBox("Informacion guardada correctamente")

        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If
    End Sub
    ''' <summary>
    ''' Saves one entry of the selected type, shows it in the grid with its new id and, outside the
    ''' pulp reference, re-totals the grid and stores the run's reprocess pounds, used pounds and
    ''' Merma.
    ''' </summary>
    Private Sub BtnAgregarPresentacion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAgregarPresentacion.Click

        Dim fortot As Decimal = 0
        Dim ivecesp As Integer = 0

        Dim dia As DateTime
        Dim fecha As String = ""

        Dim cantidadT As Decimal = 0

        Dim fecha1 As DateTime
        Dim iproducto As Integer = 0

        Dim libras As Decimal = 0
        Dim txtpzasgen As Decimal = 0
        Dim LibrasMerma As Decimal = 0
        Dim idreproceso As Integer = 0
        Dim vecesnuevas As Integer = 0
        Dim LibrasRestantes As Decimal = 0
        Dim LibrasDescargdas As Decimal = 0

        ' Every field must be filled. The quantity and pounds boxes are compared with "0", which
        ' TxtCantidadProducto_TextChanged writes into them when they are emptied.
        If cmbTReproceso.Text <> "" And LblID.Text <> "" And ComboMaterial.Text <> "" And TxtCantidadProducto.Text <> "0" And TxtLibrasProducto.Text <> "0" And CmbMotivoRepro.Text <> "" Then
            If cmbTReproceso.Text = "REPROCESO ENV. A CAMARAS" Then
                Dim cnn7 As New SqlClient.SqlConnection
                cnn7.ConnectionString = conection
                cnn7.Open()

                ' The product id is the first column of the catalog row with this exact name. If
                ' several rows match, the last one wins; if none match, 0 is saved.
                Dim sql7 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_producto = @producto", cnn7)
                sql7.Parameters.AddWithValue("@producto", ComboMaterial.Text)
                Dim lectura7 As SqlClient.SqlDataReader
                lectura7 = sql7.ExecuteReader

                While lectura7.Read
                    iproducto = lectura7(0)
                End While
                cnn7.Close()

                ' The entry date is the parent's lot date, stored as yyyy-MM-dd text.
                fecha1 = FrmProduccionEnvasado.FechaLotificacion.Text
                Dim cnn5 As New SqlClient.SqlConnection
                cnn5.ConnectionString = conection
                cnn5.Open()


                ' LibrasRestantes starts equal to LibrasTotal and Piezas_Faltantes equal to
                ' Piezas, while LibrasDescargadas is written as 0.
                Dim sql3 As New SqlClient.SqlCommand("INSERT INTO Reproceso(Id_PresentacionProduccion, Lote,  Presentacion, LibrasTotal, Observaciones, OrigenReproceso, Piezas, Id_Producto, Producto, LibrasDescargadas, LibrasRestantes, Fecha, Tipo_Reproceso, Piezas_Faltantes, No_Canasto) VALUES (@id, @lote, @presentacion, @libras, @motivo, 'PRODUCCION', @piezas, @idproducto, @producto, " & 0 & ", @librasrestantes, @fecha, @tipo, @piezasfaltantes, @canasto) SELECT SCOPE_IDENTITY()", cnn5)
                sql3.Parameters.AddWithValue("@id", LblID.Text)
                sql3.Parameters.AddWithValue("@lote", LblBtachEnvasado.Text)
                sql3.Parameters.AddWithValue("@presentacion", LblCodigoEnvasado.Text)
                sql3.Parameters.AddWithValue("@libras", CDec(TxtLibrasProducto.Text))
                sql3.Parameters.AddWithValue("@motivo", CmbMotivoRepro.Text)
                sql3.Parameters.AddWithValue("@piezas", CInt(TxtCantidadProducto.Text))
                sql3.Parameters.AddWithValue("@idproducto", iproducto)
                sql3.Parameters.AddWithValue("@producto", ComboMaterial.Text)
                sql3.Parameters.AddWithValue("@librasrestantes", CDec(TxtLibrasProducto.Text))
                sql3.Parameters.AddWithValue("@fecha", Format(fecha1, "yyyy-MM-dd"))
                sql3.Parameters.AddWithValue("@tipo", cmbTReproceso.Text)
                sql3.Parameters.AddWithValue("@piezasfaltantes", CInt(TxtCantidadProducto.Text))
                sql3.Parameters.AddWithValue("@canasto", CmbCanasto.Text)
                ' SCOPE_IDENTITY returns the id of the row just inserted; that id goes into hidden
                ' grid column 4 and is what the remove button deletes by.
                idreproceso = sql3.ExecuteScalar()
                cnn5.Close()

                ' The values must follow formato_reproceso's column order. The basket comes from
                ' CmbCanasto and may be empty.
                DatosReproceso.Rows.Add(ComboMaterial.Text, TxtCantidadProducto.Text, TxtLibrasProducto.Text, CmbMotivoRepro.Text, idreproceso, cmbTReproceso.Text, CmbCanasto.Text)
                LibrasT = 0
                IPiezasT = 0
                If referencia <> "PULPA" Then
                    ' The totals are re-summed over every grid row, loaded ones included, so
                    ' LibrasT is the run's whole reprocess weight rather than this entry's.
                    For Each row As DataGridViewRow In DatosReproceso.Rows
                        LibrasT = LibrasT + DatosReproceso.Item(2, row.Index).Value
                        IPiezasT = IPiezasT + DatosReproceso.Item(1, row.Index).Value
                    Next
                    LblLibrasEnviadasT.Text = LibrasT
                    LblPzasT.Text = IPiezasT
                    ' Used pounds = pounds in pieces − pounds sent to reprocess + pounds added
                    ' back; Merma = batch pounds − used pounds. Example: 500 − 20 + 5 = 485.00,
                    ' and a 520-pound batch gives 35.00. The "#.00" format drops a leading zero,
                    ' so 0.5 shows as ".50".
                    TxtLibrasUtilizadas.Text = Format(CDbl(TxtLibrasPiezas.Text) - CDec(LblLibrasEnviadasT.Text) + CDec(LblLbsAdicionadasR.Text), "#.00")
                    LblMerma.Text = Format(CDbl(LblLibrasBatchEnvasado.Text) - CDec(TxtLibrasUtilizadas.Text), "#.00")
                    ' The parent form receives the same figures that are stored in the run row
                    ' next.
                    FrmProduccionEnvasado.TxtReprocesoRemove.Text = LibrasT
                    FrmProduccionEnvasado.TxtLibrasUtilizadas.Text = TxtLibrasUtilizadas.Text
                    FrmProduccionEnvasado.LblMerma.Text = LblMerma.Text
                    Dim cnn15255 As New SqlClient.SqlConnection
                    cnn15255.ConnectionString = conection
                    cnn15255.Open()
                    ' Stores the three figures on the run row. The update reads the label text
                    ' just computed, so the stored values match what is on screen.
                    Dim sql15255 As New SqlClient.SqlCommand("UPDATE Detalle_PresentacionesProduccion SET ProductoAReprocesoLB  = @librasT, ProductoTotalLb = @totalLb, Merma = @merma where Id_DetallePresentacionProduccion = @id", cnn15255)
                    sql15255.Parameters.AddWithValue("@librasT", LibrasT)
                    sql15255.Parameters.AddWithValue("@totalLb", CDec(TxtLibrasUtilizadas.Text))
                    sql15255.Parameters.AddWithValue("@merma", CDec(LblMerma.Text))
                    sql15255.Parameters.AddWithValue("@id", CInt(LblID.Text))
                    sql15255.ExecuteNonQuery()
                    cnn15255.Close()
                End If

            ElseIf cmbTReproceso.Text = "REPROCESO 2" Then

                ' Same steps as the first type, except that no basket is saved or shown.
                Dim cnn7111 As New SqlClient.SqlConnection
                cnn7111.ConnectionString = conection
                cnn7111.Open()

                Dim sql7111 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_producto = @producto", cnn7111)
                sql7111.Parameters.AddWithValue("@producto", ComboMaterial.Text)
                Dim lectura7111 As SqlClient.SqlDataReader
                lectura7111 = sql7111.ExecuteReader

                While lectura7111.Read
                    iproducto = lectura7111(0)
                End While
                cnn7111.Close()

                fecha1 = FrmProduccionEnvasado.FechaLotificacion.Text
                Dim cnn51222 As New SqlClient.SqlConnection
                cnn51222.ConnectionString = conection
                cnn51222.Open()

                ' Same columns as the first type's insert, without No_Canasto.
                Dim sql4 As New SqlClient.SqlCommand("INSERT INTO Reproceso(Id_PresentacionProduccion, Lote,  Presentacion, LibrasTotal, Observaciones, OrigenReproceso, Piezas, Id_Producto, Producto, LibrasDescargadas, LibrasRestantes, Fecha, Tipo_Reproceso, Piezas_Faltantes) VALUES (@id, @lote, @presentacion, @libras, @motivo, 'PRODUCCION', @piezas, @idproducto, @producto, " & 0 & ", @librasrestantes, @fecha, @tipo, @piezasfaltantes) SELECT SCOPE_IDENTITY()", cnn51222)
                sql4.Parameters.AddWithValue("@id", LblID.Text)
                sql4.Parameters.AddWithValue("@lote", LblBtachEnvasado.Text)
                sql4.Parameters.AddWithValue("@presentacion", LblCodigoEnvasado.Text)
                sql4.Parameters.AddWithValue("@libras", CDec(TxtLibrasProducto.Text))
                sql4.Parameters.AddWithValue("@motivo", CmbMotivoRepro.Text)
                sql4.Parameters.AddWithValue("@piezas", CInt(TxtCantidadProducto.Text))
                sql4.Parameters.AddWithValue("@idproducto", iproducto)
                sql4.Parameters.AddWithValue("@producto", ComboMaterial.Text)
                sql4.Parameters.AddWithValue("@librasrestantes", CDec(TxtLibrasProducto.Text))
                sql4.Parameters.AddWithValue("@fecha", Format(fecha1, "yyyy-MM-dd"))
                sql4.Parameters.AddWithValue("@tipo", cmbTReproceso.Text)
                sql4.Parameters.AddWithValue("@piezasfaltantes", CInt(TxtCantidadProducto.Text))
                idreproceso = sql4.ExecuteScalar()
                cnn51222.Close()
                DatosReproceso.Rows.Add(ComboMaterial.Text, TxtCantidadProducto.Text, TxtLibrasProducto.Text, CmbMotivoRepro.Text, idreproceso, cmbTReproceso.Text)
                LibrasT = 0
                IPiezasT = 0
                If referencia <> "PULPA" Then
                    For Each row As DataGridViewRow In DatosReproceso.Rows
                        LibrasT = LibrasT + DatosReproceso.Item(2, row.Index).Value
                        IPiezasT = IPiezasT + DatosReproceso.Item(1, row.Index).Value
                    Next
                    LblLibrasEnviadasT.Text = LibrasT
                    LblPzasT.Text = IPiezasT
                    TxtLibrasUtilizadas.Text = Format(CDbl(TxtLibrasPiezas.Text) - CDec(LblLibrasEnviadasT.Text) + CDec(LblLbsAdicionadasR.Text), "#.00")
                    LblMerma.Text = Format(CDbl(LblLibrasBatchEnvasado.Text) - CDec(TxtLibrasUtilizadas.Text), "#.00")
                    FrmProduccionEnvasado.TxtReprocesoRemove.Text = LibrasT
                    FrmProduccionEnvasado.TxtLibrasUtilizadas.Text = TxtLibrasUtilizadas.Text
                    FrmProduccionEnvasado.LblMerma.Text = LblMerma.Text
                    Dim cnn15222 As New SqlClient.SqlConnection
                    cnn15222.ConnectionString = conection
                    cnn15222.Open()
                    Dim sql152q22 As New SqlClient.SqlCommand("UPDATE Detalle_PresentacionesProduccion SET ProductoAReprocesoLB  = @librasT, ProductoTotalLb = @totalLb, Merma = @merma where Id_DetallePresentacionProduccion = @id", cnn15222)
                    sql152q22.Parameters.AddWithValue("@librasT", LibrasT)
                    sql152q22.Parameters.AddWithValue("@totalLb", CDec(TxtLibrasUtilizadas.Text))
                    sql152q22.Parameters.AddWithValue("@merma", CDec(LblMerma.Text))
                    sql152q22.Parameters.AddWithValue("@id", CInt(LblID.Text))
                    sql152q22.ExecuteNonQuery()
                    cnn15222.Close()
                End If
            ElseIf cmbTReproceso.Text = "PULPA ENV. A CAMARAS" Then

                ' Pulp entries go to Reproceso_Pulpa under that table's own column names.
                ' Remaining pounds and remaining pieces both start equal to the amounts entered.
                Dim cnn7 As New SqlClient.SqlConnection
                cnn7.ConnectionString = conection
                cnn7.Open()

                Dim sql7 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_producto = @producto", cnn7)
                sql7.Parameters.AddWithValue("@producto", ComboMaterial.Text)
                Dim lectura7 As SqlClient.SqlDataReader
                lectura7 = sql7.ExecuteReader

                While lectura7.Read
                    iproducto = lectura7(0)
                End While
                cnn7.Close()

                fecha1 = FrmProduccionEnvasado.FechaLotificacion.Text
                Dim cnn5 As New SqlClient.SqlConnection
                cnn5.ConnectionString = conection
                cnn5.Open()


                ' The lot saved with a pulp entry is LblBtachEnvasado, the folio consulta_folio
                ' builds when the pulp reference loads.
                Dim sql3 As New SqlClient.SqlCommand("INSERT INTO Reproceso_Pulpa(Libras, Piezas,  Id_Produccion, Libras_Restantes, Piezas_Restantes, Origen, Id_producto, Producto, Fecha, Tipo_Reproceso, Motivo, Lote) VALUES (@libras, @piezas, @id, @librasrestantes, @piezasrestantes, 'PRODUCCION', @idproducto, @producto, @fecha, @tipo, @motivo, @lote) SELECT SCOPE_IDENTITY()", cnn5)
                sql3.Parameters.AddWithValue("@libras", CDec(TxtLibrasProducto.Text))
                sql3.Parameters.AddWithValue("@piezas", CInt(TxtCantidadProducto.Text))
                sql3.Parameters.AddWithValue("@id", LblID.Text)
                sql3.Parameters.AddWithValue("@librasrestantes", CDec(TxtLibrasProducto.Text))
                sql3.Parameters.AddWithValue("@piezasrestantes", CInt(TxtCantidadProducto.Text))
                sql3.Parameters.AddWithValue("@idproducto", iproducto)
                sql3.Parameters.AddWithValue("@producto", ComboMaterial.Text)
                sql3.Parameters.AddWithValue("@fecha", Format(fecha1, "yyyy-MM-dd"))
                sql3.Parameters.AddWithValue("@tipo", cmbTReproceso.Text)
                sql3.Parameters.AddWithValue("@motivo", CmbMotivoRepro.Text)
                sql3.Parameters.AddWithValue("@lote", LblBtachEnvasado.Text)
                idreproceso = sql3.ExecuteScalar()
                cnn5.Close()
                DatosReproceso.Rows.Add(ComboMaterial.Text, TxtCantidadProducto.Text, TxtLibrasProducto.Text, CmbMotivoRepro.Text, idreproceso, cmbTReproceso.Text)
                LibrasT = 0
                IPiezasT = 0
                ' Labels and the parent form are updated here as in the other types. Unlike those
                ' branches, this one then reloads the parent's presentation and material lists.
                If referencia <> "PULPA" Then
                    For Each row As DataGridViewRow In DatosReproceso.Rows
                        LibrasT = LibrasT + DatosReproceso.Item(2, row.Index).Value
                        IPiezasT = IPiezasT + DatosReproceso.Item(1, row.Index).Value
                    Next
                    LblLibrasEnviadasT.Text = LibrasT
                    LblPzasT.Text = IPiezasT
                    TxtLibrasUtilizadas.Text = Format(CDbl(TxtLibrasPiezas.Text) - CDec(LblLibrasEnviadasT.Text) + CDec(LblLbsAdicionadasR.Text), "#.00")
                    LblMerma.Text = Format(CDbl(LblLibrasBatchEnvasado.Text) - CDec(TxtLibrasUtilizadas.Text), "#.00")
                    FrmProduccionEnvasado.TxtReprocesoRemove.Text = LibrasT
                    FrmProduccionEnvasado.TxtLibrasUtilizadas.Text = TxtLibrasUtilizadas.Text
                    FrmProduccionEnvasado.LblMerma.Text = LblMerma.Text
                End If

                ' Reloads the parent's presentations and materials so they reflect the new pulp
                ' entry.
                FrmProduccionEnvasado.consulta_presentaciones()
                FrmProduccionEnvasado.consultamateriales()
            End If
            MsgBox("Informacion guardada correctamente")
        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the grid's current entry by the id in hidden column 4, from the table its type
    ''' column points to, and removes the row. Reproceso deletions re-total and write back as adding
    ''' does, while pulp deletions only remove the row.
    ''' </summary>
    Private Sub BtnQuitarFormula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQuitarFormula.Click
        Dim LbsEnviadasReproceso As Decimal = 0
        Dim LibrasTotales As Decimal = 0
        Dim idPres As Integer = 0
        Dim NomProducto As String = ""
        Dim PiezasProducto As Decimal = 0
        Dim PiezasTotales As Integer = 0
        Dim IdPresentacion As Integer = 0
        Dim librasQuitadas As Decimal = 0
        Dim NumBatch As String = ""
        Dim LibrasMerma As Decimal = 0
        Dim LibrasUtilizadas As Decimal = 0
        Dim IdReprocesoQuitar As Integer = 0
        Dim IdReprocesoPulpaQuitar As Integer = 0
        Dim PiezasMas As Decimal = 0
        Dim PiezasMenos As Decimal = 0
        ' An empty grid is refused before anything is read. Inside the Try, any exception, such as
        ' no current row or a non-numeric LblID, is shown in a message box.
        If DatosReproceso.RowCount > 0 Then
            Try

                NomProducto = DatosReproceso(0, DatosReproceso.CurrentRow.Index).Value
                IdReprocesoQuitar = DatosReproceso(4, DatosReproceso.CurrentRow.Index).Value
                ' NumBatch holds grid column 5, the reprocess type, and that value picks the table
                ' the entry is deleted from.
                NumBatch = DatosReproceso(5, DatosReproceso.CurrentRow.Index).Value
                IdPresentacion = LblID.Text
                Dim cnn5 As New SqlClient.SqlConnection
                cnn5.ConnectionString = conection
                cnn5.Open()

                Dim sql5 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", cnn5)
                sql5.Parameters.AddWithValue("@producto", NomProducto)
                Dim lectura5 As SqlClient.SqlDataReader
                lectura5 = sql5.ExecuteReader

                While lectura5.Read
                    IProducto = lectura5(0)
                End While
                cnn5.Close()

                If NumBatch = "PULPA ENV. A CAMARAS" Then

                    Dim cnn6 As New SqlClient.SqlConnection
                    cnn6.ConnectionString = conection
                    cnn6.Open()
                    ' Pulp ids come from Reproceso_Pulpa, so they are deleted there. The totals
                    ' and the parent lists are not recomputed on this path.
                    Dim sql6 As New SqlClient.SqlCommand("DELETE FROM Reproceso_Pulpa where id_pulpareproceso = @id", cnn6)
                    sql6.Parameters.AddWithValue("@id", IdReprocesoQuitar)
                    sql6.ExecuteNonQuery()
                    cnn6.Close()
                    DatosReproceso.Rows.Remove(DatosReproceso.CurrentRow)

                Else
                    Dim cnn6 As New SqlClient.SqlConnection
                    cnn6.ConnectionString = conection
                    cnn6.Open()
                    Dim sql6 As New SqlClient.SqlCommand("DELETE FROM Reproceso where id_reproceso = @id", cnn6)
                    sql6.Parameters.AddWithValue("@id", IdReprocesoQuitar)
                    sql6.ExecuteNonQuery()
                    cnn6.Close()
                    DatosReproceso.Rows.Remove(DatosReproceso.CurrentRow)
                    ' Totals are rebuilt into locals from the remaining rows. The labels, parent
                    ' form and run row are then updated with the same formulas used when adding.
                    LibrasTotales = 0
                    PiezasTotales = 0
                    If referencia <> "PULPA" Then
                        For Each row As DataGridViewRow In DatosReproceso.Rows
                            LibrasTotales = LibrasTotales + DatosReproceso.Item(2, row.Index).Value
                            PiezasTotales = PiezasTotales + DatosReproceso.Item(1, row.Index).Value
                        Next
                        LblLibrasEnviadasT.Text = LibrasTotales
                        LblPzasT.Text = PiezasTotales
                        TxtLibrasUtilizadas.Text = Format(CDbl(TxtLibrasPiezas.Text) - CDec(LblLibrasEnviadasT.Text) + CDec(LblLbsAdicionadasR.Text), "#.00")
                        LblMerma.Text = Format(CDbl(LblLibrasBatchEnvasado.Text) - CDec(TxtLibrasUtilizadas.Text), "#.00")
                        FrmProduccionEnvasado.TxtReprocesoRemove.Text = LibrasTotales
                        FrmProduccionEnvasado.TxtLibrasUtilizadas.Text = TxtLibrasUtilizadas.Text
                        FrmProduccionEnvasado.LblMerma.Text = LblMerma.Text
                        Dim cnn15 As New SqlClient.SqlConnection
                        cnn15.ConnectionString = conection
                        cnn15.Open()
                        Dim sql15 As New SqlClient.SqlCommand("UPDATE Detalle_PresentacionesProduccion SET ProductoAReprocesoLB  = @librasT, ProductoTotalLb = @totalLb, Merma = @merma where Id_DetallePresentacionProduccion = @id", cnn15)
                        sql15.Parameters.AddWithValue("@librasT", LibrasTotales)
                        sql15.Parameters.AddWithValue("@totalLb", CDec(TxtLibrasUtilizadas.Text))
                        sql15.Parameters.AddWithValue("@merma", CDec(LblMerma.Text))
                        sql15.Parameters.AddWithValue("@id", CInt(LblID.Text))
                        sql15.ExecuteNonQuery()
                        cnn15.Close()
                    End If

                    ' The parent lists are reloaded after any Reproceso deletion, including under
                    ' the pulp reference.
                    FrmProduccionEnvasado.consulta_presentaciones()
                    FrmProduccionEnvasado.consultamateriales()

                End If
                MsgBox("Informacion guardada correctamente")
            Catch ex As Exception
                ' Database and conversion errors end up here; the rows already deleted stay
                ' deleted.
                MsgBox(ex.Message)
            End Try



        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If


    End Sub

    ''' <summary>
    ''' Enter is swallowed and replaced by a Tab so focus moves to the next field. Every key is then
    ''' passed to Numeros and rejected when that function returns 0.
    ''' </summary>
    Private Sub TxtCantidadProducto_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCantidadProducto.KeyPress

        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim codigoTecla As Short = Asc(e.KeyChar)

        codigoTecla = Numeros(codigoTecla)
        If codigoTecla = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same handling as the quantity box, but each key is checked with NumerosDecimales, so
    ''' whatever decimal characters it accepts can be typed into the pounds.
    ''' </summary>
    Private Sub TxtLibrasProducto_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtLibrasProducto.KeyPress

        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim codigoTecla As Short = Asc(e.KeyChar)

        codigoTecla = NumerosDecimales(codigoTecla)
        If codigoTecla = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens a visible new Excel workbook and fills a sheet named "IDENTIFICACION DEVOLUCION" for
    ''' the grid's current entry. The sheet shows product, date, lot, presentation and pieces in
    ''' three bordered bands of three rows each, plus an empty ENTREGO box. The workbook is left
    ''' open and unsaved.
    ''' </summary>
    Private Sub imprimir_reprocesoenviado()

        Dim fila As Integer = 9
        Dim ini As Integer = 1
        Dim i As Integer = 0
        Dim V As Integer = 0
        Dim LibrasAduales As Decimal = 0
        Dim LibrasNuevo As Decimal = 0
        Dim MermaAducalho As Decimal = 0
        Dim MermaA As Decimal = 0
        Dim MermaPor As Decimal = 0
        Dim MedidaA As String = ""
        Dim MedidaESt As String = ""
        Dim ii As Integer = 0
        Dim unidad As String = ""
        Dim Kilos As Integer = 0
        Dim librasdif As Decimal = 0
        Dim librasPieza As Decimal = 0
        Dim TLibrasG As Decimal = 0
        Dim ivecesp As Integer = 0
        Dim vecesdesc As Integer = 0
        Dim ivecesmalos As Integer = 0
        Dim StrPresentacionmala As String = ""
        Dim ipresentacionesbolsa As String = "0"
        Dim ipresentacionesbolsaOZ As String = "0"
        Dim BolsasChicas As Integer = 0
        Dim BolsasGrandes As Integer = 0
        Dim strPresenChicas As String = ""
        Dim strPresenGrandes As String = ""
        Dim BolsasChicasOz As Integer = 0
        Dim BolsasGrandesOZ As Integer = 0
        Dim JavaFecha As String = ""
        Dim PositionJava As Integer = 0
        Dim PresentacionNueva As String = ""
        Dim EtiquetaCaja As String = ""
        Dim fecha1 As DateTime
        Dim CodigoVaciado As String = ""
        Dim vecesproductoproduccion As Integer = 0


        Dim LibrasEnviadasRep As Decimal = 0
        Dim textocanl As String = ""
        Dim textocanm As String = ""
        Dim textocanp As String = ""
        Dim PiezasM As Integer = 0
        Dim PiezasP As Integer = 0
        Dim PiezasL As Integer = 0
        Dim LotePiezaM As String = ""
        Dim LotePiezaP As String = ""
        Dim LotePiezaMGet As String = ""
        Dim LotePiezaPget As String = ""
        Dim LotePiezaL As String = ""
        Producto = ""

        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlBooK As Microsoft.Office.Interop.Excel.Workbook

        ' Setting Visible to True before filling the sheet shows the workbook as it is written.
        xlApp = New Microsoft.Office.Interop.Excel.Application
        xlApp.Visible = True
        xlBooK = xlApp.Workbooks.Add

        Dim aPag As Microsoft.Office.Interop.Excel.Worksheet
        aPag = xlBooK.Worksheets.Add()

        aPag.Name = "IDENTIFICACION DEVOLUCION"

        Dim F As Integer = 1
        Dim presentacionFF As String = ""
        Dim codigopresentacionFF As String = ""
        Dim productoreproFF As String = ""

        Dim CnnIngresoFF As New SqlClient.SqlConnection
        CnnIngresoFF.ConnectionString = conection
        CnnIngresoFF.Open()
        Dim SqlIngresoFF As New SqlClient.SqlCommand("SELECT * FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = @id", CnnIngresoFF)
        SqlIngresoFF.Parameters.AddWithValue("@id", CInt(LblID.Text))
        Dim LecturaIngresoFF As SqlClient.SqlDataReader
        LecturaIngresoFF = SqlIngresoFF.ExecuteReader
        While LecturaIngresoFF.Read
            ' Product and lot on the sheet come from the production detail row, but for a pulp
            ' entry (below); column 4 of that row also overwrites codigopresentacion.
            productoreproFF = LecturaIngresoFF(3)
            codigopresentacion = LecturaIngresoFF(4)
            codigopresentacionFF = LecturaIngresoFF(6)
        End While
        CnnIngresoFF.Close()

        ' The printed date is the parent's lot date, not the date stored with the entry.
        Dim FechaLogisticaF As Date = FrmProduccionEnvasado.FechaLotificacion.Value
        Dim NumeroTotalCajasF As Decimal = 0
        Dim cnn As New SqlClient.SqlConnection
        cnn.ConnectionString = conection
        cnn.Open()

        ' The clicked row's id (hidden column 4) reads its own entry. Pulp entries are in
        ' Reproceso_Pulpa, read with their columns in Reproceso's places and "NA" for the
        ' presentation they have not.
        Dim pulpa As Boolean = DatosReproceso.CurrentRow?.Cells(5).Value = "PULPA ENV. A CAMARAS"
        Dim sql As New SqlClient.SqlCommand(If(pulpa, "SELECT Id_PulpaReproceso, Id_Produccion, Lote, 'NA', Libras, Motivo, Origen, Piezas FROM Reproceso_Pulpa WHERE Id_PulpaReproceso = @id", "SELECT * FROM Reproceso WHERE Id_Reproceso = @id"), cnn)
        sql.Parameters.AddWithValue("@id", CInt(DatosReproceso.CurrentRow?.Cells(4).Value))
        Dim lectura As SqlClient.SqlDataReader
        lectura = sql.ExecuteReader

        While lectura.Read
            ' In both queries, index 7 holds the pieces printed under N° PIEZAS and index 3 the
            ' presentation, which for pulp is the literal 'NA'.
            NumeroTotalCajasF = lectura(7)
            MermaAducalho = lectura(4)
            presentacionFF = lectura(3)
            ' Pulp belongs to the run, not to a batch: the product is the pulp and the lot its own.
            If pulpa Then productoreproFF = LblPresentacion.Text : codigopresentacionFF = lectura(2)
        End While

        cnn.Close()

        ' The layout starts at row 2, and each band is three rows high, so F takes the values 2, 5
        ' and 8.
        F = F + 1

        Dim ProductoF As Integer = F


        ' Columns 1–3 hold a label, 4–6 its value, 7–9 a second label and 10–12 that label's
        ' value, each merged down the band's three rows.
        aPag.Cells(F, 1) = "NOMBRE PRODUCTO"
        aPag.Cells(F, 1).interior.ColorIndex = 43


        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F + 2, 3)).Merge()

        aPag.Cells(F, 4) = productoreproFF


        aPag.Range(aPag.Cells(F, 4), aPag.Cells(F, 6)).Font.Size = 20

        aPag.Range(aPag.Cells(F, 4), aPag.Cells(F, 6)).Font.Bold = True

        aPag.Range(aPag.Cells(F, 4), aPag.Cells(F, 6)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        aPag.Range(aPag.Cells(F, 4), aPag.Cells(F + 2, 6)).Merge()

        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F + 2, 6)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F + 2, 6)).WrapText = True


        aPag.Cells(F, 7) = "FECHA"
        aPag.Cells(F, 7).interior.ColorIndex = 43

        aPag.Range(aPag.Cells(F, 7), aPag.Cells(F + 2, 9)).Merge()

        aPag.Cells(F, 10) = FechaLogisticaF

        aPag.Range(aPag.Cells(F, 10), aPag.Cells(F, 12)).Font.Bold = True

        aPag.Range(aPag.Cells(F, 11), aPag.Cells(F, 12)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        aPag.Range(aPag.Cells(F, 10), aPag.Cells(F + 2, 12)).Merge()

        aPag.Range(aPag.Cells(F, 10), aPag.Cells(F + 2, 12)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

        aPag.Range(aPag.Cells(F, 10), aPag.Cells(F + 2, 12)).WrapText = True

        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F + 2, 12)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F, 12)).Font.Size = 16


        F = F + 3
        aPag.Cells(F, 1) = "LOTE"
        aPag.Cells(F, 1).interior.ColorIndex = 43

        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F + 2, 3)).Merge()

        ' The leading apostrophe makes Excel keep the lot as text, preserving leading zeros
        ' instead of reading it as a number.
        aPag.Cells(F, 4) = "'" & codigopresentacionFF

        aPag.Range(aPag.Cells(F, 4), aPag.Cells(F, 6)).Font.Size = 20

        aPag.Range(aPag.Cells(F, 4), aPag.Cells(F, 6)).Font.Bold = True
        aPag.Range(aPag.Cells(F, 4), aPag.Cells(F, 6)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        aPag.Range(aPag.Cells(F, 4), aPag.Cells(F + 2, 6)).Merge()
        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F + 2, 6)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F + 2, 6)).WrapText = True
        aPag.Cells(F, 7) = "PRESENTACION"
        aPag.Cells(F, 7).interior.ColorIndex = 43

        aPag.Range(aPag.Cells(F, 7), aPag.Cells(F + 2, 9)).Merge()

        aPag.Cells(F, 10) = presentacionFF


        aPag.Range(aPag.Cells(F, 10), aPag.Cells(F, 12)).Font.Size = 20

        aPag.Range(aPag.Cells(F, 10), aPag.Cells(F, 12)).Font.Bold = True
        aPag.Range(aPag.Cells(F, 11), aPag.Cells(F, 12)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        aPag.Range(aPag.Cells(F, 10), aPag.Cells(F + 2, 12)).Merge()

        aPag.Range(aPag.Cells(F, 10), aPag.Cells(F + 2, 12)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

        aPag.Range(aPag.Cells(F, 10), aPag.Cells(F + 2, 12)).WrapText = True

        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F + 2, 12)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F, 12)).Font.Size = 16

        F = F + 3
        aPag.Cells(F, 1) = "N° PIEZAS"
        aPag.Cells(F, 1).interior.ColorIndex = 43

        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F + 2, 3)).Merge()

        aPag.Cells(F, 4) = NumeroTotalCajasF
        aPag.Range(aPag.Cells(F, 4), aPag.Cells(F, 6)).Font.Size = 20

        aPag.Range(aPag.Cells(F, 4), aPag.Cells(F, 6)).Font.Bold = True

        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F, 6)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        aPag.Range(aPag.Cells(F, 4), aPag.Cells(F + 2, 6)).Merge()

        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F + 2, 6)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F + 2, 6)).WrapText = True

        ' The ENTREGO value cells are merged and bordered but left empty.
        aPag.Cells(F, 7) = "ENTREGO:"
        aPag.Cells(F, 7).interior.ColorIndex = 43

        aPag.Range(aPag.Cells(F, 7), aPag.Cells(F + 2, 9)).Merge()
        aPag.Range(aPag.Cells(F, 10), aPag.Cells(F + 2, 12)).Merge()

        aPag.Range(aPag.Cells(F, 10), aPag.Cells(F + 2, 12)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

        aPag.Range(aPag.Cells(F, 10), aPag.Cells(F + 2, 12)).WrapText = True

        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F + 2, 12)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        aPag.Range(aPag.Cells(F, 1), aPag.Cells(F, 12)).Font.Size = 16

    End Sub
    Private Sub DatosReproceso_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DatosReproceso.CellClick

        ' Only clicks in the column named "IMPRIMIR" ask for confirmation. The printed entry is
        ' read from DatosReproceso.CurrentRow, not from e.RowIndex.
        If DatosReproceso.Columns(e.ColumnIndex).Name = "IMPRIMIR" Then

            Dim msgtr As MsgBoxResult


            msgtr = MsgBox("¿Deseas imprimir papeleta de reproceso?", MsgBoxStyle.YesNo)

            If msgtr = MsgBoxResult.Yes Then

                imprimir_reprocesoenviado()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Keeps both boxes non-empty and recomputes the pounds whenever the quantity changes. Writing
    ''' "0" into the quantity raises this handler once more; that second call finds text and carries
    ''' on.
    ''' </summary>
    Private Sub TxtCantidadProducto_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCantidadProducto.TextChanged
        If TxtCantidadProducto.Text = "" Then
            TxtCantidadProducto.Text = "0"
        End If
        If TxtLibrasProducto.Text = "" Then
            TxtLibrasProducto.Text = "0"
        End If
        ' The unit and the size are derived again on every change, so they always follow the
        ' current LblCodigoEnvasado.
        consultapresentacion()

        ' PublicLibras is the size from the code's first two characters. For pounds, size 5 and 4
        ' pieces give 20. For ounces, size 12 and 10 pieces give 12 / 16 × 10 = 7.5 pounds. With
        ' "NA" the unit is LIBRAS, but the size is whatever PublicLibras last held.
        If UninadMedida = "LIBRAS" Then
            TxtLibrasProducto.Text = PublicLibras * CDec(TxtCantidadProducto.Text)
        ElseIf UninadMedida = "ONZAS" Then
            TxtLibrasProducto.Text = (PublicLibras / 16) * CDec(TxtCantidadProducto.Text)
        End If

    End Sub
End Class
