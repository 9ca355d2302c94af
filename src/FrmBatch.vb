' Builds and manages production batches for one presentation. It creates a batch folio, fills a
' grid of ingredients from a formula and a capacity, and saves the batch header and its product
' rows. It then draws each product's pounds from stock lots, can undo that draw, and lists
' reprocess pounds. LblFolio.Text holds the batch id and the shared codigopresentacion holds the
' presentation; most statements filter on both. The usual order is Nuevo (folio), formula and
' presentation search, Button2 (distribucion), Guardar, then Distribuir, because distribution
' reads the Lotificacion_Productos rows that Guardar inserts. Every query opens a fresh
' SqlConnection from the shared connection string, so an open reader never shares a connection
' with the commands run inside its loop.
Imports System.Data.SqlClient

Public Class FrmBatch

    Public Sub consulta_Presentacion()
    End Sub

    ''' <summary>
    ''' Sets the batch header's Estatus from its product rows: 1 when every row for this batch and
    ''' presentation has equal values at ordinals 3 and 4, otherwise 0. BtnDistribuir,
    ''' BtnEliminarDist and the update code read those ordinals as the needed pounds and
    ''' Libras_Proceso. If there are no product rows, a stays 0 and the status becomes 1.
    ''' </summary>
    Public Sub consulta_lotificacion()
        Dim a As Integer = 0
        Dim cnn As New SqlClient.SqlConnection
        cnn.ConnectionString = conection
        cnn.Open()
        Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Lotificacion_Productos where Id_Batch = @batch and Id_presentacion = @presentacion ", cnn)
        cmd.Parameters.AddWithValue("@batch", LblFolio.Text)
        cmd.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
        Dim reader As SqlDataReader = cmd.ExecuteReader
        Do While reader.Read
            ' A single mismatched product is enough to set the flag. CDec makes the comparison
            ' numeric rather than a comparison of boxed objects.
            If CDec(reader.Item(3)) <> CDec(reader.Item(4)) Then
                a = 1
            End If
        Loop
        cnn.Close()

        ' The two branches differ only in the literal status written into the SQL text.
        If a = 0 Then

            Dim cnn1 As New SqlClient.SqlConnection
            cnn1.ConnectionString = conection
            cnn1.Open()
            Dim cmd1 As New SqlClient.SqlCommand("UPDATE Lotificacion SET Estatus= " & 1 & " where Id_Batch = @batch and Id_presentacion = @presentacion", cnn1)
            cmd1.Parameters.AddWithValue("@batch", LblFolio.Text)
            cmd1.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))

            Dim resultado As Integer
            resultado = cmd1.ExecuteNonQuery()
            cnn1.Close()
        Else

            Dim cnn1 As New SqlClient.SqlConnection
            cnn1.ConnectionString = conection
            cnn1.Open()
            Dim cmd1 As New SqlClient.SqlCommand("UPDATE Lotificacion SET Estatus= " & 0 & " where Id_Batch = @batch and Id_presentacion = @presentacion", cnn1)
            cmd1.Parameters.AddWithValue("@batch", LblFolio.Text)
            cmd1.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))

            Dim resultado As Integer
            resultado = cmd1.ExecuteNonQuery()
            cnn1.Close()
        End If

    End Sub

    ''' <summary>
    ''' Refills Datos_Reproceso with every Reproceso row that still has pounds, and converts those
    ''' pounds by the unit of measure of the matching presentation.
    ''' </summary>
    Public Sub consulta_reproceso()
        Dim conv2 As Decimal = 0
        Dim conv As Integer = 0
        Dim producto As String = ""
        Dim String3 As String = ""
        Dim cantidad As Decimal = 0


        ' The grid columns are rebuilt first, which starts the grid empty before rows are added.
        formato_reproceso()

        Dim cnn As New SqlClient.SqlConnection
        cnn.ConnectionString = conection
        cnn.Open()

        Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Reproceso where Libras > " & "0" & "", cnn)
        Dim Reader As SqlDataReader = cmd.ExecuteReader

        While Reader.Read
            ' Ordinal 2 of Reproceso is used as the presentation description to look up, and
            ' ordinal 3 is the pounds amount scaled below.
            producto = Reader(2)
            cantidad = 0


            Dim cnn1 As New SqlClient.SqlConnection
            cnn1.ConnectionString = conection
            cnn1.Open()

            ' Runs on its own connection because the outer Reproceso reader is still open on cnn.
            Dim cmd1 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones where Descripcion = @descripcion", cnn1)
            cmd1.Parameters.AddWithValue("@descripcion", If(producto, ""))
            Dim Reader1 As SqlDataReader = cmd1.ExecuteReader

            While Reader1.Read
                ' Ordinal 5 is the conversion factor and ordinal 6 is the unit-of-measure id,
                ' which is resolved to a name next.
                conv2 = Reader1(5)
                conv = Reader1(6)

                Dim cnn2 As New SqlClient.SqlConnection
                cnn2.ConnectionString = conection
                cnn2.Open()

                Dim cmd2 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = @unidad", cnn2)
                cmd2.Parameters.AddWithValue("@unidad", conv)
                Dim Reader2 As SqlDataReader = cmd2.ExecuteReader
                ' If no unit row matches, String3 keeps the name from the previous presentation,
                ' because it is not cleared inside the loop.
                While Reader2.Read
                    String3 = Reader2(1)
                End While

                cnn2.Close()

                ' Only the two unit names handled here produce a quantity. Any other unit, or a
                ' description with no catalog row, leaves cantidad at the 0 set for this row.
                If String3 = "LIBRAS" Then
                    cantidad = Reader(3) * conv2

                ElseIf String3 = "ONZAS" Then
                    ' Worked example: 10 stored pounds with factor 2 in the ounce case give 10 × 2
                    ' × 0.0625 = 1.25.
                    cantidad = Reader(3) * conv2 * 0.0625D
                End If

            End While

            cnn1.Close()


            ' Columns are batch (ordinal 1), presentation (ordinal 2) and the converted quantity,
            ' matching the three columns from formato_reproceso.
            Datos_Reproceso.Rows.Add(Reader(1), Reader(2), cantidad)

        End While


        cnn.Close()

    End Sub

    ''' <summary>
    ''' Builds the next batch folio for today and the current presentation. The folio is the last
    ''' digit of the year, the three-digit day of the year and a two-digit sequence, and it is
    ''' written into LblFolio.
    ''' </summary>
    Public Sub consulta_folio()
        Dim folio As String = ""
        Dim cadDia As String = ""
        Dim cadMes As String = ""
        Dim consecutivo As String = "01"
        Dim cadAno As String = ""
        Dim devol As Integer = 0
        Dim CadenaCompara As String = ""
        Dim ano As String = Date.Today.Year

        Dim cant_contado As Integer = 0
        Dim fecharecepcion As Date
        fecharecepcion = Date.Today

        Dim cnn As New SqlClient.SqlConnection
        cnn.ConnectionString = conection
        cnn.Open()

        ' Counts today's batches for this presentation. Zero means the sequence starts at 01.
        Dim cmd As New SqlClient.SqlCommand("SELECT count(*) FROM  Lotificacion where Fecha_Lotificacion = @fecha and Id_Presentacion = @presentacion", cnn)
        cmd.Parameters.AddWithValue("@fecha", Format(fecharecepcion, "yyyy/MM/dd"))
        cmd.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
        Dim resultado As Integer

        resultado = cmd.ExecuteScalar
        If resultado = 0 Then
            consecutivo = "01"
        Else
            Dim cnn1 As New SqlClient.SqlConnection
            cnn1.ConnectionString = conection
            cnn1.Open()

            ' The sequence is taken from the highest existing Id_Batch for the same day and
            ' presentation.
            Dim cmd1 As New SqlClient.SqlCommand("SELECT max(Id_Batch) FROM Lotificacion where Fecha_Lotificacion = @fecha and Id_Presentacion = @presentacion", cnn1)
            cmd1.Parameters.AddWithValue("@fecha", Format(fecharecepcion, "yyyy/MM/dd"))
            cmd1.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))


            Dim reader As SqlDataReader = cmd1.ExecuteReader
            While reader.Read
                CadenaCompara = reader(0)
            End While

            cnn1.Close()

            ' Characters 5 to 6 of the folio are the sequence. For example, "404502" gives "02",
            ' which becomes 3 and then "03". A sequence past 99 stays three characters long.
            consecutivo = Mid(CadenaCompara, 5, 2)
            consecutivo = CInt(consecutivo) + 1

            If Len(consecutivo) = 1 Then
                consecutivo = "0" & consecutivo
            End If

        End If

        cnn.Close()
        ' ano is the four-digit year as text, so character 4 is its last digit.
        cadMes = Mid(ano, 4, 1)
        cadDia = DevolverDiaJuliano(Now.Date)

        ' Pads the day of the year to three digits: 7 becomes "007" and 45 becomes "045".
        If Len(cadDia) = 1 Then
            cadDia = "00" & cadDia
        ElseIf Len(cadDia) = 2 Then
            cadDia = "0" & cadDia
        End If


        folio = cadMes & cadDia & consecutivo
        LblFolio.Text = folio

    End Sub

    ''' <summary>
    ''' Returns the day of the year, starting at 1: January 1 gives 0 + 1 = 1, and February 1 gives
    ''' 31 + 1 = 32. The week arguments do not affect a day interval.
    ''' </summary>
    Public Function DevolverDiaJuliano(ByVal dtFecha As Date) As Integer
        Dim dtInicio As Date = DateSerial(Year(dtFecha), 1, 1)
        Dim dtActual As Date = dtFecha

        Return CInt(DateDiff(DateInterval.Day, dtInicio, dtActual, FirstDayOfWeek.Sunday,
                    FirstWeekOfYear.Jan1)) + 1

    End Function

    ''' <summary>
    ''' The grid stays disabled on load; BtnGuardar enables it once the batch has been saved.
    ''' </summary>
    Private Sub FrmBatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        formato_lotes()
        formato_reproceso()
        Datos_Combo.Enabled = False
    End Sub

    ''' <summary>
    ''' Resets the inputs for a new batch. It also re-enables the formula search that distribucion
    ''' disables.
    ''' </summary>
    Private Sub limpiacajas()
        TxtFormula.Text = ""
        Datos_Combo.Rows.Clear()
        Datos_Combo.Enabled = False
        FechaLotificacion.Value = Date.Today
        Button1.Enabled = True

    End Sub

    ''' <summary>
    ''' Lot grid layout: product, percentage, needed pounds, then three lot/pounds pairs at columns
    ''' 3-4, 5-6 and 7-8. All code addresses these columns by index, so the repeated column names do
    ''' not matter.
    ''' </summary>
    Private Sub formato_lotes()
        With Datos_Combo
            .Columns.Clear()
            .Columns.Add("PRODUCTO", "PRODUCTO")
            .Columns.Add("PORCENTAJE", "PORCENTAJE")
            .Columns.Add("KG", "LBS NECESARIAS")
            .Columns.Add("LOTE", "LOTE 1")
            .Columns.Add("KGT", "LBS ")
            .Columns.Add("LOTE", "LOTE 2")
            .Columns.Add("KGT", "LBS ")
            .Columns.Add("LOTE", "LOTE 3")
            .Columns.Add("KGT", "LBS ")
            ' Only the first five columns get explicit widths and centered alignment.
            .Columns(0).Width = 250
            .Columns(1).Width = 100
            .Columns(2).Width = 100
            .Columns(3).Width = 100
            .Columns(4).Width = 100
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With
    End Sub

    ''' <summary>
    ''' Reprocess grid layout: batch, presentation code and pounds, addressed by index 0, 1 and 2 in
    ''' BtnQuitar.
    ''' </summary>
    Private Sub formato_reproceso()
        With Datos_Reproceso
            .Columns.Clear()
            .Columns.Add("PRODUCTO", "LOTE / BATCH")
            .Columns.Add("PORCENTAJE", "CODIGO PRESENTACION")
            .Columns.Add("KG", "LBS REPROCESO")
            .Columns(0).Width = 120
            .Columns(1).Width = 180
            .Columns(2).Width = 120
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With
    End Sub

    ''' <summary>
    ''' Sets the shared search mode values to the formula search before showing the search dialog
    ''' modally.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Buscar = "FORMULA"
        BusquedaProducto = "FORMULABATCH"
        FrmBuscar.Label9.Text = "Codigo Formula"
        FrmBuscar.ShowDialog()
    End Sub

    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub


    Private Sub TxtCapacidad_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCapacidad.KeyPress

        ' Enter is swallowed and sent on as Tab, so it moves focus to the next control instead of
        ' entering a character.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        ' NumerosDecimales filters the key code. A result of 0 makes the handler swallow the key.
        Dim keyascii As Short = CShort(Asc(e.KeyChar))
        keyascii = CShort(NumerosDecimales(keyascii))

        If keyascii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' An emptied capacity box falls back to 300.0000, so distribucion always has a value to parse
    ''' once focus has left the box.
    ''' </summary>
    Private Sub TxtCapacidad_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCapacidad.LostFocus
        If TxtCapacidad.Text = "" Then
            TxtCapacidad.Text = "300.0000"
        End If
    End Sub

    ''' <summary>
    ''' Order matters: fields and grid are cleared first, then the folio for today is computed.
    ''' Adding or removing reprocess stays disabled until the batch has been saved.
    ''' </summary>
    Private Sub BtnNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNuevo.Click
        limpiacajas()
        formato_lotes()
        consulta_folio()
        BtnGuardar.Enabled = True
        BtnAgregar.Enabled = False
        BtnQuitar.Enabled = False
        Datos_Combo.Enabled = False


    End Sub

    Private Sub Datos_Combo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        FrmLotes.ShowDialog()
    End Sub

    ''' <summary>
    ''' Saves the batch header and one Lotificacion_Productos row per grid row. This must happen
    ''' before BtnDistribuir, which only works on rows that exist in the database.
    ''' </summary>
    Private Sub BtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGuardar.Click
        Dim formula As Integer = 0
        Dim producto As String = ""
        Dim idproducto As Integer = 0
        Dim LibNeces As Decimal = 0
        Dim LibProc As Decimal = 0
        Dim LibFal As Decimal = 0
        ' The picker texts are converted back to Date and later written as "yyyy/MM/dd" strings.
        Dim fechalot As Date = FechaLotificacion.Text
        Dim fechacadu As Date = FechaCaducidad.Text
        Dim HORAinicio As String
        Dim HORAfin As String

        ' Requires at least one ingredient row and a presentation. Otherwise nothing is written
        ' and a warning is shown.
        If Datos_Combo.RowCount > 0 And TxtPresentacion.Text <> "" Then


            Dim cnn As New SqlClient.SqlConnection
            cnn.ConnectionString = conection
            cnn.Open()

            ' Resolves the formula name to its id (ordinal 0). If several rows match, the last one
            ' wins; if none match, 0 is used.
            Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Formulas where Nombre_Formula = @formula", cnn)
            cmd.Parameters.AddWithValue("@formula", TxtFormula.Text)
            Dim reader As SqlDataReader = cmd.ExecuteReader
            While reader.Read
                formula = reader(0)
            End While

            cnn.Close()
            HORAinicio = Format(DTHInicio.Value, "HH:mm:ss")
            HORAfin = Format(DTHFin.Value, "HH:mm:ss")

            Dim cnn2 As New SqlClient.SqlConnection
            cnn2.ConnectionString = conection
            cnn2.Open()
            ' The header starts with both status columns and Id_LotificacionProceso at 0.
            ' Cantidad_Batch is passed as the raw capacity text.
            Dim cmd2 As New SqlClient.SqlCommand("INSERT INTO Lotificacion(Id_Batch, Id_Paquete, Fecha_Lotificacion, Cantidad_Batch, Fecha_Caducidad, Estatus, Estatus_Pedido, Id_Presentacion, Hora_Inicio, Hora_Fin, Id_LotificacionProceso) VALUES (@batch, @paquete, @fechalot, @cantidad, @fechacadu, " & 0 & "," & 0 & ", @presentacion, @inicio, @fin, " & 0 & ")", cnn2)
            cmd2.Parameters.AddWithValue("@batch", LblFolio.Text)
            cmd2.Parameters.AddWithValue("@paquete", formula)
            cmd2.Parameters.AddWithValue("@fechalot", Format(fechalot, "yyyy/MM/dd"))
            cmd2.Parameters.AddWithValue("@cantidad", TxtCapacidad.Text)
            cmd2.Parameters.AddWithValue("@fechacadu", Format(fechacadu, "yyyy/MM/dd"))
            cmd2.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
            cmd2.Parameters.AddWithValue("@inicio", HORAinicio)
            cmd2.Parameters.AddWithValue("@fin", HORAfin)
            cmd2.ExecuteNonQuery()
            cnn2.Close()


            ' For each ingredient, the product name in column 0 is resolved to its id, then a
            ' product row is inserted under this batch and presentation.
            For Each row As DataGridViewRow In Datos_Combo.Rows
                producto = Datos_Combo.Item(0, row.Index).Value
                Dim cnn1 As New SqlClient.SqlConnection
                cnn1.ConnectionString = conection
                cnn1.Open()

                Dim cmd1 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", cnn1)
                cmd1.Parameters.AddWithValue("@producto", If(producto, ""))
                Dim reader1 As SqlDataReader = cmd1.ExecuteReader
                While reader1.Read
                    idproducto = reader1(0)
                End While

                cnn1.Close()
                ' Column 2 holds the "##0.00" text written by distribucion and is converted to
                ' Decimal. Columns 3 and 4 are still empty cells right after distribucion, and an
                ' empty (Nothing) cell converts to 0.
                LibNeces = Datos_Combo.Item(2, row.Index).Value
                LibProc = Datos_Combo.Item(3, row.Index).Value
                LibFal = Datos_Combo.Item(4, row.Index).Value

                Dim cnn3 As New SqlClient.SqlConnection
                cnn3.ConnectionString = conection
                cnn3.Open()

                Dim cmd3 As New SqlClient.SqlCommand("INSERT INTO Lotificacion_Productos(Id_Batch, Id_Producto, Libras_Necesarias, Libras_Proceso, Libras_Faltantes, Id_Presentacion) VALUES (@batch, @producto, @necesarias, @proceso, @faltantes, @presentacion)", cnn3)
                cmd3.Parameters.AddWithValue("@batch", LblFolio.Text)
                cmd3.Parameters.AddWithValue("@producto", idproducto)
                cmd3.Parameters.AddWithValue("@necesarias", LibNeces)
                cmd3.Parameters.AddWithValue("@proceso", LibProc)
                cmd3.Parameters.AddWithValue("@faltantes", LibFal)
                cmd3.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
                cmd3.ExecuteNonQuery()
                cnn3.Close()


            Next

            ' After saving, the header can no longer be saved again, and the grid and reprocess
            ' buttons become usable.
            BtnAgregar.Enabled = True
            BtnQuitar.Enabled = True
            BtnGuardar.Enabled = False
            Datos_Combo.Enabled = True
            FrmListadoLotes.consulta_lotes()
            MsgBox("Informacion guardada correctamente")
        Else
            MsgBox(" Falta Informacion, favor de verificar")
        End If


    End Sub

    Private Sub Datos_Combo_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Combo.CellDoubleClick
        ' FrmLotes' BATCH mode serves FrmProduccionEnvasado; the lot pick comes back through FrmBuscar.
        Buscar = "LOTESBATCH"
        BusquedaProducto = "LOTESBATCH"
        Producto = Datos_Combo.Item(0, e.RowIndex).Value
        FrmBuscar.ShowDialog()
    End Sub

    ''' <summary>
    ''' Draws stock for each ingredient still short of its need. Lots are taken from Existencias in
    ''' Id_Corrida order, and each draw is written to Detalle_LotificacionProductos, added to
    ''' Libras_Proceso and subtracted from the lot's stock. The grid shows each lot and its pounds
    ''' in the next lot/pounds pair.
    ''' </summary>
    Private Sub BtnDistribuir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDistribuir.Click
        Dim Id_corridacancelada As Integer = 0
        Dim contador As Integer = 0
        Dim numcolumna As Integer = 3
        Dim columnaCant As Integer = 0
        Dim producto As String = ""
        Dim lote As String = ""
        Dim libranec As Decimal = 0
        Dim libraexist As Decimal = 0
        Dim libranec2 As Decimal = 0
        Dim libranec3 As Decimal = 0

        ' contador is the grid row index and runs in step with the For Each.
        For Each row As DataGridViewRow In Datos_Combo.Rows

            ' Each row starts filling its lot pairs at column 3.
            numcolumna = 3

            ' libranec2 starts as the row's needed pounds and shrinks as whole lots are consumed.
            libranec2 = Datos_Combo.Item(2, contador).Value
            producto = Datos_Combo.Item(0, contador).Value

            ' Ingredient name to product id. columnaCant holds that id and is the key for every
            ' statement below.
            Dim cnn1 As New SqlClient.SqlConnection
            cnn1.ConnectionString = conection
            cnn1.Open()

            Dim cmd1 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", cnn1)
            cmd1.Parameters.AddWithValue("@producto", If(producto, ""))
            Dim reader1 As SqlDataReader = cmd1.ExecuteReader
            While reader1.Read
                columnaCant = reader1(0)
            End While
            cnn1.Close()

            Dim cnn11 As New SqlClient.SqlConnection
            cnn11.ConnectionString = conection
            cnn11.Open()

            Dim cmd11 As New SqlClient.SqlCommand("SELECT * FROM Lotificacion_Productos where Id_Producto = @producto and Id_Batch = @batch and Id_Presentacion = @presentacion", cnn11)
            cmd11.Parameters.AddWithValue("@producto", columnaCant)
            cmd11.Parameters.AddWithValue("@batch", LblFolio.Text)
            cmd11.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
            Dim reader11 As SqlDataReader = cmd11.ExecuteReader

            While reader11.Read

                ' Only a product whose in-process pounds (ordinal 4) are below its need (ordinal
                ' 3) draws stock. A product that is already covered is left untouched.
                If reader11(4) < reader11(3) Then
                    Dim cnn12 As New SqlClient.SqlConnection
                    cnn12.ConnectionString = conection
                    cnn12.Open()

                    ' Only lots with stock above zero are considered. Ordinal 2 is the lot,
                    ' ordinal 3 its stock, and ordinal 5 the run id used as an update key.
                    Dim cmd12 As New SqlClient.SqlCommand("SELECT * FROM Existencias where Id_Producto = @producto and Existencia > " & "0" & " order by Id_Corrida", cnn12)
                    cmd12.Parameters.AddWithValue("@producto", columnaCant)
                    Dim reader12 As SqlDataReader = cmd12.ExecuteReader
                    While reader12.Read
                        lote = reader12(2)
                        libraexist = reader12(3)
                        Id_corridacancelada = reader12(5)

                        ' When the remaining need is below the lot's stock, this lot finishes the
                        ' product. Otherwise the whole lot is consumed and the loop moves to the
                        ' next lot.
                        If libranec2 < libraexist Then

                            ' The jump to the second pair happens only when lot 1 was drawn by an
                            ' earlier press (stored Libras_Proceso; lots picked in the grid are not
                            ' drawn yet), and the pounds in column 4 are taken off the need.
                            If numcolumna = 3 AndAlso reader11(4) > 0 Then
                                numcolumna = 5
                                libranec2 = libranec2 - CDec(Datos_Combo.Item(numcolumna - 1, contador).Value)

                            End If

                            ' The lot and the pounds drawn go into the current pair, and
                            ' numcolumna advances by two.
                            Datos_Combo.Item(numcolumna, contador).Value = lote
                            numcolumna = numcolumna + 1
                            Datos_Combo.Item(numcolumna, contador).Value = libranec2
                            numcolumna = numcolumna + 1

                            ' Stock left in the lot after this draw. For example, a need of 40
                            ' from a lot of 80 leaves 40.
                            libranec3 = libraexist - libranec2

                            Dim cnn13 As New SqlClient.SqlConnection
                            cnn13.ConnectionString = conection
                            cnn13.Open()

                            Dim cmd13 As New SqlClient.SqlCommand("INSERT INTO Detalle_LotificacionProductos (Id_Batch, Id_Producto, Id_Lote, Libras_descargadas, Id_Presentacion) VALUES (@batch, @producto, @lote, @libras, @presentacion)", cnn13)
                            cmd13.Parameters.AddWithValue("@batch", LblFolio.Text)
                            cmd13.Parameters.AddWithValue("@producto", columnaCant)
                            cmd13.Parameters.AddWithValue("@lote", If(lote, ""))
                            cmd13.Parameters.AddWithValue("@libras", libranec2)
                            cmd13.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
                            cmd13.ExecuteNonQuery()
                            cnn13.Close()

                            Dim cnn14 As New SqlClient.SqlConnection
                            cnn14.ConnectionString = conection
                            cnn14.Open()

                            Dim cmd14 As New SqlClient.SqlCommand("SELECT * FROM Lotificacion_Productos  where Id_Producto = @producto and Id_Batch = @batch and Id_Presentacion =@presentacion", cnn14)
                            cmd14.Parameters.AddWithValue("@producto", columnaCant)
                            cmd14.Parameters.AddWithValue("@batch", LblFolio.Text)
                            cmd14.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
                            Dim reader14 As SqlDataReader = cmd14.ExecuteReader

                            ' Libras_Proceso is read back for each lot, so the new value includes
                            ' pounds already added for earlier lots in this same press.
                            While reader14.Read
                                libranec = reader14(4) + libranec2


                            End While
                            cnn14.Close()

                            Dim cnn15 As New SqlClient.SqlConnection
                            cnn15.ConnectionString = conection
                            cnn15.Open()

                            Dim cmd15 As New SqlClient.SqlCommand("UPDATE Lotificacion_Productos SET Libras_Proceso= @libras where id_producto = @producto and Id_Batch = @batch and Id_Presentacion = @presentacion", cnn15)
                            cmd15.Parameters.AddWithValue("@libras", libranec)
                            cmd15.Parameters.AddWithValue("@producto", columnaCant)
                            cmd15.Parameters.AddWithValue("@batch", LblFolio.Text)
                            cmd15.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
                            Dim resultado As Integer
                            resultado = cmd15.ExecuteNonQuery()
                            cnn15.Close()

                            Dim cnn16 As New SqlClient.SqlConnection
                            cnn16.ConnectionString = conection
                            cnn16.Open()

                            Dim cmd16 As New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = @existencia where id_producto = @producto and Lote = @lote", cnn16)
                            cmd16.Parameters.AddWithValue("@existencia", libranec3)
                            cmd16.Parameters.AddWithValue("@producto", columnaCant)
                            cmd16.Parameters.AddWithValue("@lote", If(lote, ""))
                            Dim resultado2 As Integer
                            resultado2 = cmd16.ExecuteNonQuery()
                            cnn16.Close()

                            ' Once the need is covered, the row is greyed and no further lots are
                            ' read for this product.
                            Datos_Combo.Rows.Item(contador).DefaultCellStyle.BackColor = Color.LightGray

                            Exit While

                        Else

                            ' The whole lot is consumed. For example, with a need of 100 and a lot
                            ' of 60, the pair gets the lot and 60, the need drops to 40, and the
                            ' lot's stock is set to 0.
                            Datos_Combo.Item(numcolumna, contador).Value = lote
                            numcolumna = numcolumna + 1
                            Datos_Combo.Item(numcolumna, contador).Value = libraexist
                            numcolumna = numcolumna + 1
                            libranec2 = libranec2 - libraexist 'validacion
                            libranec3 = 0

                            Dim cnn13 As New SqlClient.SqlConnection
                            cnn13.ConnectionString = conection
                            cnn13.Open()

                            Dim cmd13 As New SqlClient.SqlCommand("INSERT INTO Detalle_LotificacionProductos (Id_Batch, Id_Producto, Id_Lote, Libras_descargadas, Id_Presentacion) VALUES (@batch, @producto, @lote, @libras, @presentacion)", cnn13)
                            cmd13.Parameters.AddWithValue("@batch", LblFolio.Text)
                            cmd13.Parameters.AddWithValue("@producto", columnaCant)
                            cmd13.Parameters.AddWithValue("@lote", If(lote, ""))
                            cmd13.Parameters.AddWithValue("@libras", libraexist)
                            cmd13.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
                            cmd13.ExecuteNonQuery()
                            cnn13.Close()

                            Dim cnn14 As New SqlClient.SqlConnection
                            cnn14.ConnectionString = conection
                            cnn14.Open()

                            Dim cmd14 As New SqlClient.SqlCommand("SELECT * FROM Lotificacion_Productos  where Id_Producto = @producto and Id_Batch = @batch and Id_Presentacion = @presentacion", cnn14)
                            cmd14.Parameters.AddWithValue("@producto", columnaCant)
                            cmd14.Parameters.AddWithValue("@batch", LblFolio.Text)
                            cmd14.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
                            Dim reader14 As SqlDataReader = cmd14.ExecuteReader

                            While reader14.Read
                                libranec = reader14(4) + libraexist


                            End While
                            cnn14.Close()

                            Dim cnn15 As New SqlClient.SqlConnection
                            cnn15.ConnectionString = conection
                            cnn15.Open()

                            Dim cmd15 As New SqlClient.SqlCommand("UPDATE Lotificacion_Productos SET Libras_Proceso= @libras where id_producto = @producto and Id_Batch = @batch and Id_Presentacion = @presentacion", cnn15)
                            cmd15.Parameters.AddWithValue("@libras", libranec)
                            cmd15.Parameters.AddWithValue("@producto", columnaCant)
                            cmd15.Parameters.AddWithValue("@batch", LblFolio.Text)
                            cmd15.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
                            Dim resultado As Integer
                            resultado = cmd15.ExecuteNonQuery()
                            cnn15.Close()

                            ' For the one product named here, the stock row is zeroed by its run
                            ' id. Every other product is zeroed by product and lot.
                            If producto = "AGUACATE HASS" Then

                                Dim cnn16 As New SqlClient.SqlConnection
                                cnn16.ConnectionString = conection
                                cnn16.Open()

                                Dim cmd16 As New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = @existencia where id_Corrida = @corrida", cnn16)
                                cmd16.Parameters.AddWithValue("@existencia", libranec3)
                                cmd16.Parameters.AddWithValue("@corrida", Id_corridacancelada)
                                Dim resultado2 As Integer
                                resultado2 = cmd16.ExecuteNonQuery()
                                cnn16.Close()

                                Datos_Combo.Rows.Item(contador).DefaultCellStyle.BackColor = Color.LightGray

                            Else
                                Dim cnn16 As New SqlClient.SqlConnection
                                cnn16.ConnectionString = conection
                                cnn16.Open()

                                Dim cmd16 As New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = @existencia where id_producto = @producto and Lote = @lote", cnn16)
                                cmd16.Parameters.AddWithValue("@existencia", libranec3)
                                cmd16.Parameters.AddWithValue("@producto", columnaCant)
                                cmd16.Parameters.AddWithValue("@lote", If(lote, ""))
                                Dim resultado2 As Integer
                                resultado2 = cmd16.ExecuteNonQuery()
                                cnn16.Close()

                                Datos_Combo.Rows.Item(contador).DefaultCellStyle.BackColor = Color.LightGray

                            End If
                        End If
                    End While
                    cnn12.Close()
                End If

            End While

            cnn11.Close()
            contador = contador + 1
        Next

        ' Status is recomputed after all draws, then the batch list is refreshed.
        consulta_lotificacion()
        FrmListadoLotes.consulta_lotes()
    End Sub

    ''' <summary>
    ''' Sets the shared search mode values to the presentation search and resizes the dialog before
    ''' showing it modally.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Buscar = "PRESENTACIONESBATCH"
        BusquedaProducto = "BATCH2"

        FrmBuscar.Label9.Text = "Codigo Presentacion"
        FrmBuscar.Datos_Busqueda.Size = New Size(520, 192)
        FrmBuscar.Datos_Busqueda.RowHeadersVisible = False
        FrmBuscar.Size = New Size(530, 230)
        FrmBuscar.ShowDialog()


    End Sub

    ''' <summary>
    ''' Fills the lot grid with the formula's ingredients, each needing capacity × percentage / 100
    ''' pounds. Nothing happens while the capacity box is empty.
    ''' </summary>
    Private Sub distribucion()
        Dim formulas As Integer = 0
        Dim producto As String = ""
        Dim libNec As Decimal = 0
        Dim PorRel As Decimal = 0
        Dim CantBat As Decimal = 0
        Dim UnidadMedidaEx As String = ""
        Dim Id_formula As Integer = 0

        If TxtCapacidad.Text <> "" Then
            ' The grid is reset to its fresh nine-column layout before the new rows are added.
            formato_lotes()
            ' The capacity text is converted implicitly to Decimal, so text that is not a number
            ' throws here.
            CantBat = TxtCapacidad.Text

            Dim cnn As New SqlClient.SqlConnection
            cnn.ConnectionString = conection
            cnn.Open()

            Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Formulas where Nombre_Formula = @formula", cnn)
            cmd.Parameters.AddWithValue("@formula", TxtFormula.Text)
            Dim Reader As SqlDataReader = cmd.ExecuteReader()
            While Reader.Read
                Id_formula = Reader(0)
            End While
            cnn.Close()

            Dim cnn1 As New SqlClient.SqlConnection
            cnn1.ConnectionString = conection
            cnn1.Open()
            Dim cmd1 As New SqlClient.SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = @formula", cnn1)
            cmd1.Parameters.AddWithValue("@formula", Id_formula)
            Dim reader1 As SqlDataReader = cmd1.ExecuteReader

            ' Detalle_Formulas ordinal 1 is the product id and ordinal 3 is its percentage of the
            ' batch.
            While reader1.Read
                formulas = reader1(1)
                PorRel = reader1(3)
                ' Example: a capacity of 300 and 12.5 % give 37.5 pounds, shown as "37.50".
                libNec = CantBat * (PorRel / 100)

                Dim cnn2 As New SqlClient.SqlConnection
                cnn2.ConnectionString = conection
                cnn2.Open()
                Dim cmd2 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = @producto", cnn2)
                cmd2.Parameters.AddWithValue("@producto", formulas)
                Dim reader2 As SqlDataReader = cmd2.ExecuteReader
                While reader2.Read
                    producto = reader2(1)
                End While
                cnn2.Close()

                ' Only the first three columns are filled; the lot pairs stay empty for
                ' BtnDistribuir.
                Datos_Combo.Rows.Add(producto, PorRel & " % ", Format(libNec, "##0.00"))

            End While
            cnn1.Close()

            ' The formula search is locked once the ingredients are laid out; limpiacajas unlocks
            ' it again.
            Button1.Enabled = False


        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        distribucion()
    End Sub

    Private Sub BtnAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAgregar.Click
        FrmLotesReproceso.ShowDialog()
    End Sub

    ''' <summary>
    ''' Removes the selected reprocess line: its pounds go back to the Reproceso row of that batch,
    ''' and the link in Reproceso_Batch is deleted.
    ''' </summary>
    Private Sub BtnQuitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQuitar.Click

        Dim Batch As String = ""
        Dim Cod_Presentacion As String = ""
        Dim LBSreproceso As Decimal = 0
        Dim LBSactual As Decimal = 0
        Dim LBStotal As Decimal = 0

        If Datos_Reproceso.RowCount > 0 Then
            ' All values come from the current row. Column 2 is the pounds shown, column 0 the
            ' batch and column 1 the presentation code.
            LBSreproceso = Datos_Reproceso.Item(2, Datos_Reproceso.CurrentRow.Index).Value
            Batch = Datos_Reproceso.Item(0, Datos_Reproceso.CurrentRow.Index).Value
            Cod_Presentacion = Datos_Reproceso.Item(1, Datos_Reproceso.CurrentRow.Index).Value

            Dim cnn As New SqlClient.SqlConnection
            cnn.ConnectionString = conection
            cnn.Open()

            Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Reproceso where Id_Batch = @batch", cnn)
            cmd.Parameters.AddWithValue("@batch", If(Batch, ""))
            Dim reader As SqlDataReader = cmd.ExecuteReader

            ' Ordinal 4 is the stored pounds. If several rows match, the last one wins; if none
            ' match, 0 is used.
            While reader.Read
                LBSactual = reader(4)
            End While
            cnn.Close()
            ' Example: 15 pounds on the line plus 5 stored gives 20 written back.
            LBStotal = LBSreproceso + LBSactual
            Dim cnn1 As New SqlClient.SqlConnection
            cnn1.ConnectionString = conection
            cnn1.Open()

            Dim cmd1 As New SqlClient.SqlCommand("UPDATE Reproceso SET Libras = @libras where Id_Batch = @batch", cnn1)
            cmd1.Parameters.AddWithValue("@libras", LBStotal)
            cmd1.Parameters.AddWithValue("@batch", If(Batch, ""))

            Dim resultado As Integer

            resultado = cmd1.ExecuteNonQuery()
            cnn1.Close()


            Dim cnn2 As New SqlClient.SqlConnection
            cnn2.ConnectionString = conection
            cnn2.Open()

            Dim cmd2 As New SqlClient.SqlCommand("DELETE Reproceso_Batch where Id_BatchReprocesado = @batch and Codigo_PresentacionReprocesado = @presentacion", cnn2)
            cmd2.Parameters.AddWithValue("@batch", If(Batch, ""))
            cmd2.Parameters.AddWithValue("@presentacion", Cod_Presentacion)

            Dim resultado1 As Integer

            resultado1 = cmd2.ExecuteNonQuery()
            cnn2.Close()

            ' The grid row is removed only after both statements have run.
            Datos_Reproceso.Rows.Remove(Datos_Reproceso.CurrentRow)


        End If
    End Sub

    Private Sub BtnEntradas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEntradas.Click
        FrmCapturaEntrada.ShowDialog()
    End Sub

    Private Sub BtnSalidas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalidas.Click
        FrmCapturaSalida.ShowDialog()

    End Sub

    ''' <summary>
    ''' Undoes the lot distribution of this batch. For each lot in columns 3, 5 and 7 it removes
    ''' the detail row, lowers Libras_Proceso, returns the pounds drawn from that lot to its stock
    ''' and then rebuilds the grid.
    ''' </summary>
    Private Sub BtnEliminarDist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEliminarDist.Click
        Dim Id_corridacancelada As Integer = 0
        Dim contador As Integer = 0
        Dim numcolumna As Integer = 3
        Dim columnaCant As Integer = 0
        Dim producto As String = ""
        Dim lote As String = ""
        Dim libraexist As Decimal = 0
        Dim libranec As Decimal = 0
        Dim libranec2 As Decimal = 0
        Dim libranec3 As Decimal = 0
        Dim idlote As Decimal = 0

        Dim cnn6 As New SqlClient.SqlConnection
        cnn6.ConnectionString = conection
        cnn6.Open()

        Dim cmd6 As New SqlClient.SqlCommand("SELECT * FROM Lotificacion where Id_Batch = @batch and  Id_presentacion = @presentacion", cnn6)
        cmd6.Parameters.AddWithValue("@batch", LblFolio.Text)
        cmd6.Parameters.AddWithValue("@presentacion", TxtCodigo.Text)
        Dim reader6 As SqlDataReader = cmd6.ExecuteReader

        While reader6.Read
            ' Ordinal 7 of the header must be 0 for the undo to run; any other value shows the
            ' "has movements" message.
            contador = reader6(7)
        End While
        cnn6.Close()

        ' contador is 0 inside this branch, and from here on it is reused as the grid row index
        ' starting at the first row.
        If contador = 0 Then
            For Each row As DataGridViewRow In Datos_Combo.Rows
                libranec3 = Datos_Combo.Item(2, contador).Value
                producto = Datos_Combo.Item(0, contador).Value
                ' Assigning the shared presentation from TxtCodigo makes every statement below use
                ' the code shown on the form.
                codigopresentacion = TxtCodigo.Text


                'codigo producto 
                Dim cnn1 As New SqlClient.SqlConnection
                cnn1.ConnectionString = conection
                cnn1.Open()

                Dim cmd1 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", cnn1)
                cmd1.Parameters.AddWithValue("@producto", If(producto, ""))
                Dim reader1 As SqlDataReader = cmd1.ExecuteReader
                While reader1.Read
                    columnaCant = reader1(0)
                End While
                cnn1.Close()

                ' Walks the three lot columns of the row; numcolumna is reused as the loop
                ' variable.
                For Each numcolumna In {3, 5, 7}
                lote = Datos_Combo.Item(numcolumna, contador).Value
                ' An empty lot cell reads as Nothing, which equals "" in VB, so unused pairs are
                ' skipped.
                If lote = "" Then Continue For
                ' consultar libras proceso
                Dim cnn5 As New SqlClient.SqlConnection
                cnn5.ConnectionString = conection
                cnn5.Open()

                Dim cmd5 As New SqlClient.SqlCommand("SELECT * FROM Detalle_LotificacionProductos where Id_Producto = @producto and Id_Batch = @batch and Id_Presentacion = @presentacion and Id_Lote = @lote", cnn5)
                cmd5.Parameters.AddWithValue("@producto", columnaCant)
                cmd5.Parameters.AddWithValue("@batch", LblFolio.Text)
                cmd5.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
                cmd5.Parameters.AddWithValue("@lote", If(lote, ""))
                Dim reader5 As SqlDataReader = cmd5.ExecuteReader
                ' A lot with no detail row drew nothing, so nothing is given back for it.
                libranec2 = 0
                While reader5.Read
                    libranec2 = reader5(4)
                End While
                cnn5.Close()

                'consultar libras proceso menos la cantidad de la distribucion
                Dim cnn2 As New SqlClient.SqlConnection
                cnn2.ConnectionString = conection
                cnn2.Open()

                Dim cmd2 As New SqlClient.SqlCommand("SELECT * FROM Lotificacion_Productos where Id_Producto = @producto and Id_Batch = @batch and Id_Presentacion = @presentacion", cnn2)
                cmd2.Parameters.AddWithValue("@producto", columnaCant)
                cmd2.Parameters.AddWithValue("@batch", LblFolio.Text)
                cmd2.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
                Dim reader2 As SqlDataReader = cmd2.ExecuteReader
                While reader2.Read
                    libranec = reader2(4)
                End While
                cnn2.Close()

                ' Example: a Libras_Proceso of 100 and a lot that gave 40 leave 60.
                libranec = libranec - libranec2

                ' actualizacion de libras en proceso actuales
                Dim cnn14 As New SqlClient.SqlConnection
                cnn14.ConnectionString = conection
                cnn14.Open()

                Dim cmd14 As New SqlClient.SqlCommand("UPDATE Lotificacion_Productos SET Libras_Proceso = @libras where Id_Producto = @producto and Id_Batch = @batch and Id_Presentacion = @presentacion", cnn14)
                cmd14.Parameters.AddWithValue("@libras", libranec)
                cmd14.Parameters.AddWithValue("@producto", columnaCant)
                cmd14.Parameters.AddWithValue("@batch", LblFolio.Text)
                cmd14.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
                cmd14.ExecuteNonQuery()
                cnn14.Close()

                'elimina registro 
                Dim cnn15 As New SqlClient.SqlConnection
                cnn15.ConnectionString = conection
                cnn15.Open()

                Dim cmd15 As New SqlClient.SqlCommand("DELETE From  Detalle_LotificacionProductos where Id_Producto = @producto and Id_Batch = @batch and Id_Presentacion = @presentacion and Id_Lote = @lote", cnn15)
                cmd15.Parameters.AddWithValue("@producto", columnaCant)
                cmd15.Parameters.AddWithValue("@batch", LblFolio.Text)
                cmd15.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
                cmd15.Parameters.AddWithValue("@lote", If(lote, ""))
                cmd15.ExecuteNonQuery()
                cnn15.Close()

                'consultar existencia
                Dim cnn3 As New SqlClient.SqlConnection
                cnn3.ConnectionString = conection
                cnn3.Open()

                Dim cmd3 As New SqlClient.SqlCommand("SELECT * FROM Existencias where Id_Producto = @producto and Lote = @lote", cnn3)
                cmd3.Parameters.AddWithValue("@producto", columnaCant)
                cmd3.Parameters.AddWithValue("@lote", If(lote, ""))
                Dim reader3 As SqlDataReader = cmd3.ExecuteReader
                While reader3.Read
                    libraexist = reader3(3)
                End While
                cnn3.Close()

                ' The pounds the lot gave are added back, so a stock of 20 becomes 60 in that
                ' example.
                libraexist = libraexist + libranec2
                Dim cnn16 As New SqlClient.SqlConnection
                cnn16.ConnectionString = conection
                cnn16.Open()

                Dim cmd16 As New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = @existencia where Id_Producto = @producto and Lote = @lote", cnn16)
                cmd16.Parameters.AddWithValue("@existencia", libraexist)
                cmd16.Parameters.AddWithValue("@producto", columnaCant)
                cmd16.Parameters.AddWithValue("@lote", If(lote, ""))

                cmd16.ExecuteNonQuery()
                cnn16.Close()
                Next


                contador = contador + 1
            Next
            ' After the undo, the grid is rebuilt from the formula with empty lot pairs, and the
            ' header status is recomputed.
            distribucion()

            consulta_lotificacion()

            FrmListadoLotes.consulta_lotes()
        Else
            MsgBox("No es posible eliminar este registro por que el documento tiene movimientos, favor de verificar")
        End If
    End Sub


    ''' <summary>
    ''' Deletes the batch shown on the form after a confirmation. It only does so when the header
    ''' exists and its ordinal 6 is 0.
    ''' </summary>
    Private Sub BtnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEliminar.Click

        Dim contador As Integer = 0

        Dim idconteo As Integer = 0

        Dim cnn As New SqlClient.SqlConnection

        cnn.ConnectionString = conection

        cnn.Open()

        Dim cmd As New SqlClient.SqlCommand("SELECT count(*) FROM Lotificacion where Id_Batch = @batch and  Id_presentacion = @presentacion", cnn)
        cmd.Parameters.AddWithValue("@batch", LblFolio.Text)
        cmd.Parameters.AddWithValue("@presentacion", TxtCodigo.Text)

        contador = cmd.ExecuteScalar()

        ' A count of 0 means no saved header matches the folio and code on the form.
        If contador = 0 Then
            MsgBox("No se ha seleccionado registro para eliminar")
        Else
            Dim mboxResult As DialogResult = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)
            If mboxResult = Windows.Forms.DialogResult.OK Then

                Dim cnn1 As New SqlClient.SqlConnection

                cnn1.ConnectionString = conection

                cnn1.Open()

                Dim cmd1 As New SqlClient.SqlCommand("SELECT * FROM Lotificacion where Id_Batch = @batch and  Id_presentacion = @presentacion", cnn1)
                cmd1.Parameters.AddWithValue("@batch", LblFolio.Text)
                cmd1.Parameters.AddWithValue("@presentacion", TxtCodigo.Text)
                Dim reader1 As SqlDataReader = cmd1.ExecuteReader
                While reader1.Read
                    idconteo = reader1(6)
                End While
                cnn1.Close()

                ' Ordinal 6 of the header must be 0; any other value blocks the delete.
                If idconteo = 0 Then
                    cnn1.Close()

                    Dim cnn2 As New SqlClient.SqlConnection
                    cnn2.ConnectionString = conection
                    cnn2.Open()
                    ' Product rows are deleted before the header row they belong to.
                    Dim cmd2 As New SqlClient.SqlCommand("DELETE FROM lotificacion_productos where Id_Batch = @batch and  Id_presentacion = @presentacion", cnn2)
                    cmd2.Parameters.AddWithValue("@batch", LblFolio.Text)
                    cmd2.Parameters.AddWithValue("@presentacion", TxtCodigo.Text)
                    Dim resultado As Integer

                    resultado = cmd2.ExecuteNonQuery()

                    cnn2.Close()

                    Dim cnn3 As New SqlClient.SqlConnection
                    cnn3.ConnectionString = conection
                    cnn3.Open()
                    Dim cmd3 As New SqlClient.SqlCommand("DELETE FROM lotificacion where Id_Batch = @batch and  Id_presentacion = @presentacion", cnn3)
                    cmd3.Parameters.AddWithValue("@batch", LblFolio.Text)
                    cmd3.Parameters.AddWithValue("@presentacion", TxtCodigo.Text)
                    Dim resultado2 As Integer
                    resultado2 = cmd3.ExecuteNonQuery()
                    cnn3.Close()
                    MsgBox("Registro Eliminado")
                    ' A new folio is computed and the fields are cleared, leaving the form ready
                    ' for the next batch.
                    consulta_folio()
                    limpiacajas()
                    FrmListadoLotes.consulta_lotes()
                Else
                    MsgBox("No es posible eliminar este registro por que el documento tiene movimientos, favor de verificar")

                End If
            End If
        End If

    End Sub

    Private Sub BtnEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEditar.Click

    End Sub

    Private Sub Datos_Combo_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Combo.CellContentClick

    End Sub

    Private Sub DTHInicio_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTHInicio.ValueChanged

    End Sub
End Class
