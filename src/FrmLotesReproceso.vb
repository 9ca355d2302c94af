' Lets the user assign reprocess material to one production presentation, in one of two modes
' chosen by the shared referencia value when the form loads. The upper grid, Datos_Reproceso,
' lists sources that still have pounds left. In the first mode these are transfer detail lines
' dated FechaReproceso; in the second they are Reproceso rows of type REPROCESO 2. The lower grid,
' Datos_ReprocesoAgregado, lists what is already assigned to the presentation whose id is in
' LblID. Adding or removing an entry writes the batch table, moves pounds and pieces between
' source and assignment, recomputes and saves the presentation's totals and shrink, and refreshes
' both grids and FrmProduccionEnvasado.
Imports System.Data.SqlClient
Public Class FrmLotesReproceso
    ''' <summary>
    ''' Date used by consulta_reproceso to pick transfers. It is sent as yyyy-MM-dd text, so only
    ''' its day part matters, and it must be set before the form loads in the first mode.
    ''' </summary>
    Public FechaReproceso As DateTime
    ''' <summary>
    ''' Second-mode counterpart of consulta_reprocesoAGREGADO. It fills the added grid from
    ''' Reproceso2_Batch for the presentation id in LblID, taking reader columns 1, 4, 5, 6 and 8 in
    ''' that order. Grid column 3 is then summed as pounds and column 4 read as pieces by the add
    ''' and remove buttons.
    ''' </summary>
    Public Sub consulta_reprocesoAGREGADO2()
        Dim PORCENTAJERestante As Decimal = 0
        Dim IDPRESENTACION As Integer = 0
        Dim PRESENTACION As String = ""
        Dim PRODUCTO As String = ""
        Dim PORCENTAJERestanteSUMRESTA As Decimal = 0


        ' Rebuilding the columns first empties the grid, so the rows read below replace the
        ' previous list instead of adding to it.
        formato_reprocesoAGREGADO()
        Dim Miconexion As New SqlConnection
        Miconexion.ConnectionString = conection
        Dim sql As String

        Miconexion.Open()
        sql = "SELECT * FROM Reproceso2_Batch where Id_PresentacionProduccion = @IdPresentacion"
        Dim cmd As New SqlCommand(sql, Miconexion)
        ' CInt throws if LblID is empty or not a whole number, so LblID must already hold the
        ' presentation id.
        cmd.Parameters.AddWithValue("@IdPresentacion", CInt(LblID.Text))
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader()
        'mostramos los datos de la tabla
        While dr.Read()
            Datos_ReprocesoAgregado.Rows.Add(dr(1), dr(4), dr(5), dr(6), dr(8))
        End While
        Miconexion.Close()

    End Sub
    ''' <summary>
    ''' Second-mode source list: loads Reproceso rows of type REPROCESO 2 that still have pounds
    ''' left into Datos_Reproceso, resolving each row's presentation name from the presentation
    ''' catalog. Reader columns map in order to id 0, date 12, lot 2, code 3, the looked-up name,
    ''' pounds 11, pieces 14, origin 6 and material 9. This is the same 11/14 pair that BtnQuitar
    ''' restores in this mode.
    ''' </summary>
    Public Sub consulta_reproceso2()
        Dim PORCENTAJERestante As Decimal = 0
        Dim IDPRESENTACION As Integer = 0
        Dim PRESENTACION As String = ""
        Dim PRODUCTO As String = ""
        Dim PORCENTAJERestanteSUMRESTA As Decimal = 0
        Dim IDPRODUCTO As Integer = 0
        Dim CODIGO As String = ""
        Dim NOMBREPRODUCTO As String = ""


        formato_reproceso()
        Dim Miconexion As New SqlConnection
        Miconexion.ConnectionString = conection
        Dim sql As String

        Miconexion.Open()
        ' The zero is concatenated as literal text, giving librasRestantes > 0, so exhausted
        ' reprocess rows never appear and drop out on the next reload.
        sql = "SELECT * FROM Reproceso where librasRestantes > " & 0 & " and Tipo_Reproceso = 'REPROCESO 2' "
        Dim cmd As New SqlCommand(sql, Miconexion)
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader()
        'mostramos los datos de la tabla
        While dr.Read()
            CODIGO = dr(6)
            NOMBREPRODUCTO = dr(9)
            codigopresentacion = dr(3)
            ' A second connection is opened for the lookup because the outer reader keeps the
            ' first connection busy until it is closed.
            Dim Miconexion2 As New SqlConnection
            Miconexion2.ConnectionString = conection
            Dim sql2 As String
            Miconexion2.Open()
            sql2 = "SELECT * FROM Catalogo_Presentaciones where Codigo_presentacion = @Codigo"
            Dim cmd2 As New SqlCommand(sql2, Miconexion2)
            cmd2.Parameters.AddWithValue("@Codigo", codigopresentacion)
            Dim dr2 As SqlDataReader
            dr2 = cmd2.ExecuteReader()
            'mostramos los datos de la tabla
            While dr2.Read()
                PRESENTACION = dr2(1)
            End While
            Miconexion2.Close()
            Datos_Reproceso.Rows.Add(dr(0), Format(dr(12), "dd/MM/yyyy"), dr(2), dr(3), PRESENTACION, dr(11), dr(14), dr(6), dr(9))
        End While
        Miconexion.Close()

    End Sub
    ''' <summary>
    ''' Fills the added grid from Reproceso_Batch for the presentation in LblID. Reader columns
    ''' 0, 3, 4, 5 and 7 map in order onto the grid's five columns.
    ''' </summary>
    Public Sub consulta_reprocesoAGREGADO()
        Dim PORCENTAJERestante As Decimal = 0
        Dim IDPRESENTACION As Integer = 0
        Dim PRESENTACION As String = ""
        Dim PRODUCTO As String = ""
        Dim PORCENTAJERestanteSUMRESTA As Decimal = 0


        formato_reprocesoAGREGADO()
        Dim Miconexion As New SqlConnection
        Miconexion.ConnectionString = conection
        Dim sql As String

        Miconexion.Open()
        sql = "SELECT * FROM Reproceso_Batch where Id_PresentacionProduccion = @IdPresentacion"
        Dim cmd As New SqlCommand(sql, Miconexion)
        cmd.Parameters.AddWithValue("@IdPresentacion", CInt(LblID.Text))
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader()
        'mostramos los datos de la tabla
        While dr.Read()
            Datos_ReprocesoAgregado.Rows.Add(dr(0), dr(3), dr(4), dr(5), dr(7))
        End While
        Miconexion.Close()

    End Sub


    ''' <summary>
    ''' First-mode source list: loads transfer detail lines with pounds still missing whose transfer
    ''' is dated FechaReproceso, then labels each by its material type from column 11. REPROCESO
    ''' lines take origin code and material name from the Reproceso row whose id is in column 7.
    ''' PZAS SOBRANTES lines get origin PT and a product name found through Piezas_Sobrantes, the
    ''' presentation catalog and the product catalog. Lines of any other type are not shown.
    ''' </summary>
    Public Sub consulta_reproceso()
        Dim PORCENTAJERestante As Decimal = 0
        Dim IDPRESENTACION As Integer = 0
        Dim PRESENTACION As String = ""
        Dim PRODUCTO As String = ""
        Dim PORCENTAJERestanteSUMRESTA As Decimal = 0
        Dim IDPRODUCTO As Integer = 0
        Dim CODIGO As String = ""
        Dim NOMBREPRODUCTO As String = ""
        Dim TIPO As Integer = 0
        Dim IDTRASPASO As Integer = 0
        formato_reproceso()
        Dim FECHA As Date
        Dim Miconexion As New SqlConnection
        Miconexion.ConnectionString = conection
        Dim sql As String

        Miconexion.Open()
        sql = "SELECT DTpt.* FROM Detalle_TraspasosPT DTpt inner join traspasosPT Tpt on DTpt.id_traspaso=Tpt.folio where DTpt.LibrasFaltantes > " & 0 & " and Tpt.Fecha=@Fecha"
        Dim cmd As New SqlCommand(sql, Miconexion)
        ' The date goes in as yyyy-MM-dd text, so any time part of FechaReproceso is ignored and
        ' only the day is compared.
        cmd.Parameters.AddWithValue("@Fecha", Format(FechaReproceso, "yyyy-MM-dd"))
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader()
        'mostramos los datos de la tabla
        While dr.Read()
            ' Column 1 is the transfer folio. Column 7 is the id of the source record, read as a
            ' Reproceso id or a Piezas_Sobrantes id depending on the material type.
            IDTRASPASO = dr(1)
            TIPO = dr(7)
            Dim TIPOMATERIAL As String = dr(11)
            Dim Miconexion3 As New SqlConnection
            Miconexion3.ConnectionString = conection
            Dim sql3 As String

            Miconexion3.Open()
            sql3 = "SELECT Fecha FROM TraspasosPT where folio = @Folio"
            Dim cmd3 As New SqlCommand(sql3, Miconexion3)
            cmd3.Parameters.AddWithValue("@Folio", IDTRASPASO)
            Dim dr3 As SqlDataReader
            dr3 = cmd3.ExecuteReader()
            'mostramos los datos de la tabla
            While dr3.Read()
                FECHA = dr3(0)
            End While
            Miconexion3.Close()

            If TIPOMATERIAL = "REPROCESO" Then
                Dim Miconexion2 As New SqlConnection
                Miconexion2.ConnectionString = conection
                Dim sql2 As String
                Miconexion2.Open()
                sql2 = "SELECT * FROM Reproceso where Id_Reproceso = @IdReproceso"
                Dim cmd2 As New SqlCommand(sql2, Miconexion2)
                cmd2.Parameters.AddWithValue("@IdReproceso", TIPO)
                Dim dr2 As SqlDataReader
                dr2 = cmd2.ExecuteReader()
                'mostramos los datos de la tabla
                While dr2.Read()
                    CODIGO = dr2(6)
                    NOMBREPRODUCTO = dr2(9)

                    Datos_Reproceso.Rows.Add(dr.Item(0), Format(FECHA, "dd/MM/yyyy"), dr.Item(4), dr.Item(2), dr.Item(3), dr.Item(9), dr.Item(10), CODIGO, NOMBREPRODUCTO)
                End While
                Miconexion2.Close()


            ElseIf TIPOMATERIAL = "PZAS SOBRANTES" Then
                ' codigopresentacion is shared state. It is overwritten here with this line's
                ' presentation code and is later replaced by BtnAgregar with LblCodigo.
                codigopresentacion = dr.Item(2)
                Dim Miconexion2 As New SqlConnection
                Miconexion2.ConnectionString = conection
                Dim sql2 As String
                Miconexion2.Open()
                sql2 = "SELECT * FROM Piezas_Sobrantes where Id_PiezasSobrantes = @IdPiezas"
                Dim cmd2 As New SqlCommand(sql2, Miconexion2)
                cmd2.Parameters.AddWithValue("@IdPiezas", TIPO)
                Dim dr2 As SqlDataReader
                dr2 = cmd2.ExecuteReader()
                'mostramos los datos de la tabla
                While dr2.Read()
                    Dim miconexion4 As New SqlConnection
                    miconexion4.ConnectionString = conection
                    Dim sql4 As String
                    miconexion4.Open()
                    sql4 = "SELECT * FROM Catalogo_Presentaciones where Codigo_presentacion = @Codigo"
                    Dim cmd4 As New SqlCommand(sql4, miconexion4)
                    cmd4.Parameters.AddWithValue("@Codigo", codigopresentacion)
                    Dim dr4 As SqlDataReader
                    dr4 = cmd4.ExecuteReader()
                    'mostramos los datos de la tabla
                    While dr4.Read()
                        ' Column 4 of the presentation is the product id. If the code is not
                        ' found, IDPRODUCTO keeps the value from an earlier line.
                        IDPRODUCTO = dr4(4)
                    End While
                    miconexion4.Close()

                    Dim miconexion5 As New SqlConnection
                    miconexion5.ConnectionString = conection
                    Dim sql5 As String
                    miconexion5.Open()
                    sql5 = "SELECT * FROM Catalogo_Productos where Id_producto = @IdProducto"
                    Dim cmd5 As New SqlCommand(sql5, miconexion5)
                    cmd5.Parameters.AddWithValue("@IdProducto", IDPRODUCTO)
                    Dim dr5 As SqlDataReader
                    dr5 = cmd5.ExecuteReader()
                    'mostramos los datos de la tabla
                    While dr5.Read()
                        NOMBREPRODUCTO = dr5(1)
                    End While
                    miconexion5.Close()

                    ' Leftover pieces are shown with the fixed origin code PT instead of a
                    ' Reproceso code.
                    CODIGO = "PT"

                    Datos_Reproceso.Rows.Add(dr.Item(0), Format(FECHA, "dd/MM/yyyy"), dr.Item(4), dr.Item(2), dr.Item(3), dr.Item(9), dr.Item(10), CODIGO, NOMBREPRODUCTO)

                End While
                Miconexion2.Close()


            End If
        End While
        Miconexion.Close()

    End Sub
    ''' <summary>
    ''' Defines the added grid's five columns: hidden id, lot, presentation code, pounds and pieces.
    ''' Clearing the columns also discards the rows, which is why each reload calls this first. The
    ''' totals sum column 3 and BtnQuitar reads columns 0 to 4, so the order must stay as is.
    ''' </summary>
    Private Sub formato_reprocesoAGREGADO()
        With Datos_ReprocesoAgregado
            .Columns.Clear()
            .Columns.Add("ID", "ID")
            .Columns.Add("PRODUCTO", "LOTE")
            .Columns.Add("PORCENTAJE", "CODIGO PRESENTACION")
            .Columns.Add("KG", "LBS REPROCESO")
            .Columns.Add("KG", "PZAS REPROCESO")
            .Columns(0).Visible = False
            .Columns(1).Width = 90
            .Columns(2).Width = 90
            .Columns(3).Width = 90
            .RowHeadersVisible = False
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub
    ''' <summary>
    ''' Defines the nine source grid columns: 0 is the hidden id, 2 the lot, 3 the code, 5 pounds
    ''' and 6 pieces. BtnAgregar and the grid click handler read those indices, so inserting a
    ''' column would shift them.
    ''' </summary>
    Private Sub formato_reproceso()
        With Datos_Reproceso
            .Columns.Clear()
            .Columns.Add("ID", "ID")
            .Columns.Add("FECHA", "FECHA")
            .Columns.Add("PRODUCTO", "LOTE")
            .Columns.Add("PORCENTAJE", "CODIGO")
            .Columns.Add("PORCENTAJE", "PRESENTACION")
            .Columns.Add("KG", "LIBRAS")
            .Columns.Add("KG", "PIEZAS")
            .Columns.Add("KG", "ORIGEN")
            .Columns.Add("KG", "MATERIAL")
            .Columns(1).Width = 90
            .Columns(2).Width = 90
            .Columns(3).Width = 90
            .Columns(4).Width = 250
            .Columns(5).Width = 90
            .Columns(6).Width = 90
            .Columns(8).Width = 250
            .Columns(0).Visible = False
            .RowHeadersVisible = False
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With
    End Sub

    ''' <summary>
    ''' Chooses the mode from referencia: REPROCESO1 loads transfer lines and Reproceso_Batch, while
    ''' REPROCESO2 loads Reproceso rows and Reproceso2_Batch. Any other value leaves both grids
    ''' unloaded.
    ''' </summary>
    Private Sub FrmLotesReproceso_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If referencia = "REPROCESO1" Then
            consulta_reproceso()
            consulta_reprocesoAGREGADO()
        ElseIf referencia = "REPROCESO2" Then
            consulta_reproceso2()
            consulta_reprocesoAGREGADO2()
        End If
    End Sub

    ''' <summary>
    ''' Assigns part of the selected source row to the presentation. It checks the typed pounds and
    ''' pieces against what the row still holds and inserts a batch record. It then reloads the
    ''' added grid to total the pounds, saves the presentation's totals and shrink, lowers the
    ''' source's remaining amounts and reloads the source list.
    ''' </summary>
    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        If Datos_Reproceso.RowCount > 0 Then


            Dim RESTA As Decimal = 0
            Dim SUMLBS As Decimal = 0

            Dim BATCH As String = ""
            Dim CODIGOREPRO As String = ""
            Dim CODIGOBATCH As String = ""
            Dim IDBATCHREPROCESO As Integer = 0
            Dim LBSREPRO As Decimal = 0
            Dim RESTANTELBSREPRO As Decimal = 0
            Dim RESTANTEPZASREPRO As Decimal = 0
            Dim IDREPROCESODETALLE As Integer = 0
            Dim LBSREPROCESOLOTE As Decimal = 0
            Dim IDTRASPASO As Integer = 0
            Dim PZASREPRO As Integer = 0
            Dim PZASREPROCESOLOTE As Decimal = 0
            Dim SUMPZAS As Decimal = 0
            Dim RESTANTEPZASREPROCESO As Decimal = 0
            Dim ENVASADO As Integer = 0


            ' Both quantity boxes must be filled, otherwise the click does nothing and shows no
            ' message. CDec below throws on text that is not a number.
            If txtcantidad.Text <> "" And txtpzas.Text <> "" Then
                BATCH = LblBatch.Text
                ' All values come from the current row, so the selected row must be the source
                ' being used.
                CODIGOREPRO = Datos_Reproceso.Item(2, Datos_Reproceso.CurrentRow.Index).Value
                CODIGOBATCH = Datos_Reproceso.Item(3, Datos_Reproceso.CurrentRow.Index).Value
                LBSREPRO = Datos_Reproceso.Item(5, Datos_Reproceso.CurrentRow.Index).Value()
                PZASREPRO = Datos_Reproceso.Item(6, Datos_Reproceso.CurrentRow.Index).Value()
                IDREPROCESODETALLE = Datos_Reproceso.Item(0, Datos_Reproceso.CurrentRow.Index).Value()
                LBSREPROCESOLOTE = CDec(txtcantidad.Text)
                PZASREPROCESOLOTE = CDec(txtpzas.Text)
                ' LblCodigo supplies the presentation code written with the batch record.
                codigopresentacion = LblCodigo.Text


                ' Example: a row with 50 lb and 10 pieces accepts 20 lb and 4 pieces, leaving 30
                ' lb and 6 pieces. Entering 60 lb or 11 pieces is refused with the error message
                ' and nothing is written. Equal amounts are allowed and bring the source to zero.
                If LBSREPROCESOLOTE <= LBSREPRO And PZASREPROCESOLOTE <= PZASREPRO Then
                    RESTANTELBSREPRO = LBSREPRO - LBSREPROCESOLOTE
                    RESTANTEPZASREPROCESO = PZASREPRO - PZASREPROCESOLOTE
                    Dim miconexion6 As New SqlConnection
                    miconexion6.ConnectionString = conection
                    Dim sql6 As String
                    miconexion6.Open()
                    sql6 = "SELECT * FROM Catalogo_Presentaciones where Codigo_presentacion = @Codigo"
                    Dim cmd6 As New SqlCommand(sql6, miconexion6)
                    cmd6.Parameters.AddWithValue("@Codigo", CODIGOBATCH)
                    Dim dr6 As SqlDataReader
                    dr6 = cmd6.ExecuteReader()
                    'mostramos los datos de la tabla
                    While dr6.Read()
                        ENVASADO = dr6(8)
                    End While
                    miconexion6.Close()

                    Dim Miconexion2 As New SqlConnection
                    Miconexion2.ConnectionString = conection
                    Dim sql2 As String
                    Miconexion2.Open()
                    ' The product is found by its fixed catalog name, and its id is stored in the
                    ' shared IProducto.
                    sql2 = "SELECT * FROM Catalogo_Productos where Nombre_Producto = 'AGUACATE HASS'"
                    Dim cmd2 As New SqlCommand(sql2, Miconexion2)
                    Dim dr2 As SqlDataReader
                    dr2 = cmd2.ExecuteReader()
                    'mostramos los datos de la tabla
                    While dr2.Read()
                        IProducto = dr2(0)
                    End While
                    Miconexion2.Close()

                    Dim Miconexion5 As New SqlConnection
                    Miconexion5.ConnectionString = conection
                    Dim sql5 As String
                    Miconexion5.Open()
                    ' Finds the formula line for that product within the formula from ENVASADO;
                    ' the product id is passed as text.
                    sql5 = "SELECT * FROM Detalle_Formulas where Id_Formula = @IdFormula and Id_Producto = @IdProducto"
                    Dim cmd5 As New SqlCommand(sql5, Miconexion5)
                    cmd5.Parameters.AddWithValue("@IdFormula", ENVASADO)
                    cmd5.Parameters.AddWithValue("@IdProducto", CStr(IProducto))
                    Dim dr5 As SqlDataReader
                    dr5 = cmd5.ExecuteReader()
                    'mostramos los datos de la tabla
                    While dr5.Read()
                        PorcentajeAguacate = dr5(3)
                    End While
                    Miconexion5.Close()

                    Dim miconexion As New SqlConnection
                    miconexion.ConnectionString = conection
                    Dim sql As String
                    ' The target table follows the mode so that the added grid, which reads the
                    ' same table, shows the new entry. Pieces are converted with CInt, while
                    ' pounds keep their decimals.
                    sql = "INSERT INTO " & If(referencia = "REPROCESO2", "Reproceso2_Batch", "Reproceso_Batch") & " (Id_Reproceso, Id_Batch, Codigo_Presentacion, Id_BatchReprocesado, Codigo_PresentacionReprocesado, Libras, Id_PresentacionProduccion, Piezas) VALUES (@IdReproceso, @IdBatch, @CodigoPresentacion, @IdBatchReprocesado, @CodigoPresentacionReprocesado, @Libras, @IdPresentacionProduccion, @Piezas)"
                    miconexion.Open()
                    Dim cmd As New SqlCommand(sql, miconexion)
                    cmd.Parameters.AddWithValue("@IdReproceso", IDREPROCESODETALLE)
                    cmd.Parameters.AddWithValue("@IdBatch", BATCH)
                    cmd.Parameters.AddWithValue("@CodigoPresentacion", codigopresentacion)
                    cmd.Parameters.AddWithValue("@IdBatchReprocesado", CODIGOREPRO)
                    cmd.Parameters.AddWithValue("@CodigoPresentacionReprocesado", CODIGOBATCH)
                    cmd.Parameters.AddWithValue("@Libras", LBSREPROCESOLOTE)
                    cmd.Parameters.AddWithValue("@IdPresentacionProduccion", CInt(LblID.Text))
                    cmd.Parameters.AddWithValue("@Piezas", CInt(txtpzas.Text))
                    cmd.ExecuteNonQuery()
                    miconexion.Close()

                    ' The total is rebuilt from the reloaded grid rather than added to, so it
                    ' reflects exactly what Reproceso_Batch (Reproceso2_Batch in the second mode)
                    ' returns for this presentation. An empty grid gives 0.
                    If referencia = "REPROCESO2" Then consulta_reprocesoAGREGADO2() Else consulta_reprocesoAGREGADO()
                    Dim Totallbs As Decimal = 0
                    For Each r As DataGridViewRow In Me.Datos_ReprocesoAgregado.Rows
                        Totallbs = Datos_ReprocesoAgregado.Item(3, r.Index).Value + Totallbs
                    Next
                    TxtLibras.Text = Totallbs

                    ' The product total is pieces pounds minus LblLibrasT plus the reprocess
                    ' total, for example 100 - 10 + 25 = 115.00. Merma is packed batch pounds
                    ' minus that, for example 120 - 115 = 5.00. The #.00 format drops a leading
                    ' zero, so 0.5 shows as .50, which CDec still reads back.
                    TxtLibrasUtilizadas.Text = Format(CDbl(TxtLibrasPiezas.Text) - CDec(LblLibrasT.Text) + Totallbs, "#.00")
                    LblMerma.Text = Format(CDbl(LblLibrasBatchEnvasado.Text) - CDec(TxtLibrasUtilizadas.Text), "#.00")
                    Dim miconexion7 As New SqlConnection
                    miconexion7.ConnectionString = conection
                    Dim sql7 As String


                    miconexion7.Open()
                    ' Saves the three recomputed figures on the presentation row identified by
                    ' LblID. The values are parsed back from the displayed text, so they carry the
                    ' two-decimal rounding of the format.
                    sql7 = "UPDATE Detalle_PresentacionesProduccion SET ReprocesoUtilizadoLB  = @ReprocesoUtilizado, ProductoTotalLb = @ProductoTotal, Merma = @Merma where Id_DetallePresentacionProduccion = @IdPresentacion"
                    Dim cmd7 As New SqlCommand(sql7, miconexion7)
                    cmd7.Parameters.AddWithValue("@ReprocesoUtilizado", Totallbs)
                    cmd7.Parameters.AddWithValue("@ProductoTotal", CDec(TxtLibrasUtilizadas.Text))
                    cmd7.Parameters.AddWithValue("@Merma", CDec(LblMerma.Text))
                    cmd7.Parameters.AddWithValue("@IdPresentacion", CInt(LblID.Text))
                    cmd7.ExecuteNonQuery()

                    ' A second command runs on the same open connection. The table and key column
                    ' depend on the mode because the meaning of the grid's id column does.
                    sql7 = If(referencia = "REPROCESO2", "UPDATE Reproceso SET Piezas_Faltantes  = @PiezasFaltantes, LibrasRestantes  = @LibrasFaltantes where Id_Reproceso = @IdDetalleTraspaso", "UPDATE Detalle_TraspasosPT SET PiezasFaltantes  = @PiezasFaltantes, LibrasFaltantes  = @LibrasFaltantes where Id_DetalleTraspaso = @IdDetalleTraspaso")
                    cmd7 = New SqlCommand(sql7, miconexion7)
                    ' The remaining values were computed before the insert from the grid row, for
                    ' example 50 - 20 = 30 lb.
                    cmd7.Parameters.AddWithValue("@PiezasFaltantes", RESTANTEPZASREPROCESO)
                    cmd7.Parameters.AddWithValue("@LibrasFaltantes", RESTANTELBSREPRO)
                    ' IDREPROCESODETALLE comes from grid column 0, which is the transfer detail id
                    ' in consulta_reproceso's layout and the reprocess id in consulta_reproceso2's.
                    cmd7.Parameters.AddWithValue("@IdDetalleTraspaso", IDREPROCESODETALLE)
                    cmd7.ExecuteNonQuery()

                    miconexion7.Close()


                    ' Reloading drops lines that reached zero pounds, because the query keeps only
                    ' LibrasFaltantes (LibrasRestantes in the second mode) > 0.
                    If referencia = "REPROCESO2" Then consulta_reproceso2() Else consulta_reproceso()
                    ' Refreshes the production form's default instance so its presentation and
                    ' material lists show the new totals.
                    FrmProduccionEnvasado.consulta_presentaciones()
                    FrmProduccionEnvasado.consultamateriales()

                    MsgBox("Informacion guardada correctamente")


                Else
                    ' Shown when either amount exceeds what the selected row holds.
                    MsgBox("La cantidad es mayor a la existencias, favor de verificar", MsgBoxStyle.Critical)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reverses one addition. It returns the entry's pounds and pieces to its transfer line (its
    ''' reprocess in the second mode), deletes the batch row, then recomputes and saves the batch totals.
    ''' </summary>
    Private Sub BtnQuitar_Click(sender As Object, e As EventArgs) Handles BtnQuitar.Click
        If Datos_ReprocesoAgregado.RowCount > 0 Then

            Dim LBSREPROCESOANTES As Decimal = 0
            Dim LBSREPROCESONUEVO As Decimal = 0
            Dim LBSREPROCESOAGREGAR As Decimal = 0

            Dim BATCH As String = ""
            Dim CODIGOREPRO As String = ""
            Dim CODIGOBATCH As String = ""
            Dim IDBATCHREPROCESO As Integer = 0
            Dim LBSREPRO As Decimal = 0
            Dim RESTANTELBSREPRO As Decimal = 0
            Dim RESTANTEPZASREPRO As Decimal = 0
            Dim IDREPROCESODETALLE As Integer = 0
            Dim LBSREPROCESOLOTE As Decimal = 0
            Dim IDTRASPASO As Integer = 0
            Dim PZASREPRO As Integer = 0
            Dim PZASREPROCESOLOTE As Integer = 0
            Dim SUMPZAS As Decimal = 0
            Dim RESTANTEPZASREPROCESO As Decimal = 0


            BATCH = FrmBatch.LblFolio.Text
            CODIGOREPRO = Datos_ReprocesoAgregado.Item(1, Datos_ReprocesoAgregado.CurrentRow.Index).Value
            CODIGOBATCH = Datos_ReprocesoAgregado.Item(2, Datos_ReprocesoAgregado.CurrentRow.Index).Value
            LBSREPROCESOLOTE = CDec(Datos_ReprocesoAgregado.Item(3, Datos_ReprocesoAgregado.CurrentRow.Index).Value)
            ' Pieces go through CInt so the delete below compares a whole number with the stored
            ' Piezas.
            PZASREPROCESOLOTE = CInt(Datos_ReprocesoAgregado.Item(4, Datos_ReprocesoAgregado.CurrentRow.Index).Value)
            ' Column 0 of the added grid is used as the Detalle_TraspasosPT id (the Reproceso id in
            ' the second mode) for both the lookup and the update.
            IDBATCHREPROCESO = CInt(Datos_ReprocesoAgregado.Item(0, Datos_ReprocesoAgregado.CurrentRow.Index).Value)


            Dim miconexion2 As New SqlConnection
            miconexion2.ConnectionString = conection
            Dim sql2 As String
            miconexion2.Open()
            sql2 = If(referencia = "REPROCESO2", "SELECT * FROM Reproceso where Id_Reproceso = @IdDetalleTraspaso", "SELECT * FROM Detalle_traspasosPT where Id_DetalleTraspaso = @IdDetalleTraspaso")
            Dim cmd2 As New SqlCommand(sql2, miconexion2)
            cmd2.Parameters.AddWithValue("@IdDetalleTraspaso", IDBATCHREPROCESO)
            Dim dr2 As SqlDataReader
            dr2 = cmd2.ExecuteReader()
            'mostramos los datos de la tabla
            While dr2.Read()
                ' Adds the removed amount back onto what is stored now, for example 30 lb
                ' remaining plus a 20 lb entry gives 50 lb. Pounds and pieces are columns 9 and 10
                ' in Detalle_traspasosPT, and 11 and 14 in Reproceso. If no row matches, the
                ' update below changes nothing.
                LBSREPRO = dr2(If(referencia = "REPROCESO2", 11, 9)) + LBSREPROCESOLOTE
                RESTANTEPZASREPROCESO = dr2(If(referencia = "REPROCESO2", 14, 10)) + PZASREPROCESOLOTE

            End While
            miconexion2.Close()

            Dim miconexion As New SqlConnection
            miconexion.ConnectionString = conection
            Dim sql As String

            miconexion.Open()
            sql = If(referencia = "REPROCESO2", "UPDATE Reproceso SET Piezas_Faltantes = @PiezasFaltantes, LibrasRestantes = @LibrasFaltantes where Id_Reproceso = @IdDetalleTraspaso", "UPDATE  Detalle_traspasosPT SET PiezasFaltantes = @PiezasFaltantes,   LibrasFaltantes = @LibrasFaltantes  where Id_DetalleTraspaso = @IdDetalleTraspaso")
            Dim cmd3 As New SqlCommand(sql, miconexion)
            cmd3.Parameters.AddWithValue("@PiezasFaltantes", RESTANTEPZASREPROCESO)
            cmd3.Parameters.AddWithValue("@LibrasFaltantes", LBSREPRO)
            cmd3.Parameters.AddWithValue("@IdDetalleTraspaso", IDBATCHREPROCESO)
            cmd3.ExecuteNonQuery()
            miconexion.Close()


            Dim miconexion4 As New SqlConnection
            miconexion4.ConnectionString = conection
            Dim sql4 As String
            miconexion4.Open()
            ' All six values must match the selected entry. TOP (1) removes a single row even when
            ' several identical entries exist, so one click undoes one addition.
            sql4 = "DELETE TOP (1) FROM  " & If(referencia = "REPROCESO2", "Reproceso2_Batch", "Reproceso_Batch") & " WHERE Id_PresentacionProduccion = @IdPresentacion and Id_BatchReprocesado = @IdBatchReprocesado and Codigo_presentacionReprocesado = @CodigoReprocesado and Id_Reproceso = @IdReproceso and Libras = @Libras and Piezas = @Piezas"

            Dim cmd4 As New SqlCommand(sql4, miconexion4)
            cmd4.Parameters.AddWithValue("@IdPresentacion", CInt(LblID.Text))
            cmd4.Parameters.AddWithValue("@IdBatchReprocesado", CODIGOREPRO)
            cmd4.Parameters.AddWithValue("@CodigoReprocesado", CODIGOBATCH)
            cmd4.Parameters.AddWithValue("@IdReproceso", IDBATCHREPROCESO)
            cmd4.Parameters.AddWithValue("@Libras", LBSREPROCESOLOTE)
            cmd4.Parameters.AddWithValue("@Piezas", PZASREPROCESOLOTE)
            cmd4.ExecuteNonQuery()
            miconexion4.Close()

            ' Both grids are reloaded before summing, so the deleted entry is no longer counted
            ' and a source that had reached zero reappears.
            If referencia = "REPROCESO2" Then consulta_reproceso2() Else consulta_reproceso()
            If referencia = "REPROCESO2" Then consulta_reprocesoAGREGADO2() Else consulta_reprocesoAGREGADO()

            ' Same calculation as in BtnAgregar. With no entries left, the reprocess total is 0
            ' and the product total becomes TxtLibrasPiezas minus LblLibrasT.
            Dim Totallbs As Decimal = 0
            For Each r As DataGridViewRow In Me.Datos_ReprocesoAgregado.Rows
                Totallbs = Datos_ReprocesoAgregado.Item(3, r.Index).Value + Totallbs
            Next
            TxtLibras.Text = Totallbs
            TxtLibrasUtilizadas.Text = Format(CDbl(TxtLibrasPiezas.Text) - CDec(LblLibrasT.Text) + Totallbs, "#.00")
            LblMerma.Text = Format(CDbl(LblLibrasBatchEnvasado.Text) - CDec(TxtLibrasUtilizadas.Text), "#.00")
            Dim miconexion7 As New SqlConnection
            miconexion7.ConnectionString = conection
            Dim sql7 As String


            miconexion7.Open()
            sql7 = "UPDATE Detalle_PresentacionesProduccion SET ReprocesoUtilizadoLB  = @ReprocesoUtilizado, ProductoTotalLb = @ProductoTotal, Merma = @Merma where Id_DetallePresentacionProduccion = @IdPresentacion"
            Dim cmd7 As New SqlCommand(sql7, miconexion7)
            cmd7.Parameters.AddWithValue("@ReprocesoUtilizado", Totallbs)
            cmd7.Parameters.AddWithValue("@ProductoTotal", CDec(TxtLibrasUtilizadas.Text))
            cmd7.Parameters.AddWithValue("@Merma", CDec(LblMerma.Text))
            cmd7.Parameters.AddWithValue("@IdPresentacion", CInt(LblID.Text))
            cmd7.ExecuteNonQuery()
            miconexion7.Close()


            FrmProduccionEnvasado.consulta_presentaciones()
            FrmProduccionEnvasado.consultamateriales()

            MsgBox("Informacion guardada correctamente")


        End If
    End Sub

    Private Sub Datos_Reproceso_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Reproceso.CellContentClick

    End Sub

    ''' <summary>
    ''' Clicking a source row fills the quantity boxes with its full remaining pounds and pieces,
    ''' which BtnAgregar requires to be non-empty. The user can lower them before adding.
    ''' </summary>
    Private Sub Datos_Reproceso_Click(sender As Object, e As EventArgs) Handles Datos_Reproceso.Click
        If Datos_Reproceso.CurrentRow IsNot Nothing Then
            txtcantidad.Text = Datos_Reproceso.Item(5, Datos_Reproceso.CurrentRow.Index).Value
            txtpzas.Text = Datos_Reproceso.Item(6, Datos_Reproceso.CurrentRow.Index).Value
        End If
    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
