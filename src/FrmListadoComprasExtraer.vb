' Lists purchase documents of type 19 from the commercial database (conectionCOMERCIAL), leaving
' out the 'MATERIA PRIMA' concept, for the date range typed in two masked boxes. Rows whose Serie
' and Folio already exist in Compras in the other database (conection) are shaded grey. All
' handlers share the grid Resumen and read it by column position 0 to 7, so formato_grid fixes the
' layout the rest depends on. Button2 drops checked rows, and Button1 copies each remaining
' document's supplier, header, lines, units and stock layers, then requeries. Double-clicking a
' row loads that document's lines into FrmDetalleCompra and shows it modally.
Imports System.Data.SqlClient
Public Class FrmListadoComprasExtraer


    ''' <summary>
    ''' Rebuilds the grid, then fills one row per matching document, querying the destination
    ''' database once per row to decide the shading. Load, Enter in MaskFfin and the end of Button1
    ''' all call it.
    ''' </summary>
    Private Sub consulta_documentoscompra()
        formato_grid()
        ' Tracks the index of the row just added. It starts at 0 because formato_grid has just
        ' cleared the grid, and it rises once per reader row, so it stays equal to that row's
        ' index.
        Dim con As Integer = 0
        Dim FechaINI As Date
        Dim FechaFIN As Date
        ' If either box does not parse as a date in the current culture, the method returns with
        ' the freshly cleared grid and no rows.
        If Not Date.TryParse(MaskFInicio.Text, FechaINI) OrElse Not Date.TryParse(MaskFfin.Text, FechaFIN) Then Exit Sub
        Dim consulta As New SqlConnection
        consulta.ConnectionString = conectionCOMERCIAL
        ' The dates are written as yyyy-MM-dd literals and BETWEEN includes both ends, so equal
        ' start and end dates select that single day. The document type 19 and the excluded
        ' concept are fixed in the text.
        Dim cmd As New SqlCommand("select d.CIDDOCUMENTO, d.cfecha, CNOMBRECONCEPTO, d.CSERIEDOCUMENTO, d.cfolio,  d.crazonsocial,D.cneto  from admdocumentos D  inner join admConceptos C on D.CIDCONCEPTODOCUMENTO = c.CIDCONCEPTODOCUMENTO  where d.CIDDOCUMENTODE = " & 19 & " and cnombreconcepto <> 'MATERIA PRIMA' AND CFECHA between '" & Format(FechaINI, "yyyy-MM-dd") & "' and '" & Format(FechaFIN, "yyyy-MM-dd") & "'", consulta)
        consulta.Open()
        Dim rd As SqlDataReader = cmd.ExecuteReader()
        While (rd.Read())
            ' The date is shown as dd-MM-yyyy. Button1 parses it back with exactly that format, so
            ' both must change together.
            Resumen.Rows.Add(rd(0), Format(rd(1), "dd-MM-yyyy"), rd(2), rd(3), rd(4), rd(5), rd(6))

            ' A second connection to the destination database is opened for each document while
            ' the reader on the commercial connection stays open. It is closed before the next
            ' row.
            Dim mysql_consulta As New SqlConnection
            mysql_consulta.ConnectionString = conection
            mysql_consulta.Open()
            Dim comando_consulta_mysql As New SqlCommand("SELECT count(*) FROM Compras where Serie = @serie and folio = @folio", mysql_consulta)
            comando_consulta_mysql.Parameters.AddWithValue("@serie", Convert.ToString(rd(3)))
            comando_consulta_mysql.Parameters.AddWithValue("@folio", Convert.ToString(rd(4)))
            Dim existe_registro As Integer
            existe_registro = comando_consulta_mysql.ExecuteScalar()

            ' Only a count of exactly 1 shades the row. A count of 0, or of more than one, leaves
            ' the default colour.
            If existe_registro = 1 Then
                Resumen.Rows(con).DefaultCellStyle.BackColor = Color.LightGray
            End If
            mysql_consulta.Close()

            con += 1
        End While
        consulta.Close()

    End Sub

    ''' <summary>
    ''' Clears and recreates every column. Handlers address cells by index: 0 ID, 1 date, 2 concept,
    ''' 3 serie, 4 folio, 5 supplier, 6 total and 7 the QUITAR checkbox. The first two arguments of
    ''' Columns.Add are names and repeat, so only positions identify a column.
    ''' </summary>
    Private Sub formato_grid()
        Resumen.Columns.Clear()
        Dim QUITAR As New DataGridViewCheckBoxColumn
        QUITAR.Name = "QUITAR"
        QUITAR.HeaderText = "QUITAR"

        Resumen.Columns.Add("FECHA", "ID")
        Resumen.Columns.Add("FECHA", "FECHA")
        Resumen.Columns.Add("LOTE", "CONCEPTO")
        Resumen.Columns.Add("LOTE", "SERIE")
        Resumen.Columns.Add("HUERTO", "FOLIO")
        Resumen.Columns.Add("PRODUCTOR", "PROVEEDOR")
        Resumen.Columns.Add("PRECIO", "TOTAL")
        Resumen.Columns.Add(QUITAR)

        ' Column 0 (ID) gets no width here and keeps the grid default.
        Resumen.Columns(1).Width = 80
        Resumen.Columns(2).Width = 120
        Resumen.Columns(3).Width = 60
        Resumen.Columns(4).Width = 60
        Resumen.Columns(5).Width = 320
        Resumen.Columns(6).Width = 80
        Resumen.Columns(7).Width = 60
    End Sub

    ''' <summary>
    ''' The query runs at load with whatever text the masked boxes hold then. An unparsable date
    ''' leaves the grid empty until the user presses Enter in the end box.
    ''' </summary>
    Private Sub FrmListadoComprasExtraer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        formato_grid()
        consulta_documentoscompra()
    End Sub

    ''' <summary>
    ''' Pressing Enter in the end-date box reruns the whole query, clearing any rows removed with
    ''' Button2.
    ''' </summary>
    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        If e.KeyCode = Keys.Enter Then
            consulta_documentoscompra()
        End If
    End Sub

    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub

    ''' <summary>
    ''' Walks from the last row to the first so that RemoveAt does not shift rows not yet visited. A
    ''' row is removed only when its QUITAR cell (index 7) is checked. Removal only affects the
    ''' grid, so Button1 will not import those documents.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        For i As Integer = Resumen.Rows.Count - 1 To 0 Step -1
            If Resumen.Rows(i).Cells(7).Value = True Then
                If Convert.ToBoolean(Resumen.Rows(i).Cells(7).Value) = True Then
                    Resumen.Rows.RemoveAt(i)
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Imports every row left in the grid, one document at a time. It checks Compras first, so a
    ''' document already present, such as a grey row, is skipped entirely. Each step opens and
    ''' closes its own connection, and nothing is wrapped in a transaction.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Resumen.Rows.Count > 0 Then
            For Each registro As DataGridViewRow In Resumen.Rows
                Dim id As Integer
                id = Resumen.Item(0, registro.Index).Value
                Dim concepto As String
                concepto = Resumen.Item(2, registro.Index).Value
                Dim fecha As Date
                ' Reverses the dd-MM-yyyy display format from consulta_documentoscompra. A
                ' differently formatted cell makes ParseExact throw.
                fecha = Date.ParseExact(Convert.ToString(Resumen.Item(1, registro.Index).Value), "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)
                Dim serie As String
                serie = Resumen.Item(3, registro.Index).Value
                Dim folio As String
                folio = Resumen.Item(4, registro.Index).Value
                Dim proveedor As Object
                proveedor = Resumen.Item(5, registro.Index).Value
                Dim total As Object
                total = Resumen.Item(6, registro.Index).Value
                '------------------------------ESTE APARTADO INSERTA LOS DATOS DE LAS REMISIONES------------------------------------------
                Dim calcular_proveedor As Integer = 0
                Dim mysql_consulta As New SqlConnection
                mysql_consulta.ConnectionString = conection
                mysql_consulta.Open()
                ' Repeats the load-time existence test on Serie and Folio. The header and all its
                ' lines are written only when the count is 0.
                Dim comando_consulta_mysql As New SqlCommand("SELECT count(*) FROM Compras where Serie = @serie and folio = @folio", mysql_consulta)
                comando_consulta_mysql.Parameters.AddWithValue("@serie", serie)
                comando_consulta_mysql.Parameters.AddWithValue("@folio", folio)
                Dim existe_registro As Integer
                existe_registro = comando_consulta_mysql.ExecuteScalar()

                If existe_registro = 0 Then
                    Dim consulta As New SqlConnection
                    consulta.ConnectionString = conection
                    consulta.Open()

                    Dim cmd As New SqlCommand("SELECT count(*) FROM Catalogo_Proveedores where Nombre_Proveedor  = @proveedor ", consulta)
                    cmd.Parameters.AddWithValue("@proveedor", Convert.ToString(proveedor))
                    Dim existe_registro_Proveedor As Integer
                    existe_registro_Proveedor = cmd.ExecuteScalar()
                    ' An unknown supplier name is added with placeholder fiscal and address
                    ' values, and its Tipo_Proveedor is taken from the document's concept.
                    If existe_registro_Proveedor = 0 Then
                        cmd = New SqlCommand("INSERT INTO Catalogo_Proveedores(Nombre_Proveedor, RFC, Id_Fiscal, Tipo_Proveedor,Calle, Municipio, Estado, Codigo_Postal, Telefono, Email) VALUES (@proveedor,'XAXX-010101-000'," & 0 & ",@concepto,'NA','NA','NA', " & 0 & "," & 0 & ",'NA')", consulta)
                        cmd.Parameters.AddWithValue("@proveedor", Convert.ToString(proveedor))
                        cmd.Parameters.AddWithValue("@concepto", concepto)
                        cmd.ExecuteNonQuery()
                    End If

                    Dim cmd_proveedor As New SqlCommand("SELECT id_proveedor from catalogo_proveedores  where Nombre_Proveedor  = @proveedor", consulta)
                    cmd_proveedor.Parameters.AddWithValue("@proveedor", Convert.ToString(proveedor))
                    Dim rd_proveedor As SqlDataReader = cmd_proveedor.ExecuteReader()
                    ' When several suppliers share the name, the id read last wins. The value
                    ' stays 0 if none is found.
                    While (rd_proveedor.Read())
                        calcular_proveedor = rd_proveedor(0)
                    End While
                    ' Closing and reopening discards the still-open supplier reader, so the same
                    ' connection can run the next command.
                    consulta.Close()
                    consulta.Open()

                    ' Only the date and the looked-up supplier id are concatenated. The date uses
                    ' yyyy-MM-dd and the id comes from the catalog read above, while the total is
                    ' passed as a string parameter.
                    cmd = New SqlCommand("INSERT INTO Compras(Fecha, Tipo_Compra, Serie, Folio,Id_proveedor, Proveedor, Neto) VALUES ('" & Format(fecha, "yyyy-MM-dd") & "',@concepto,@serie,@folio," & calcular_proveedor & ",@proveedor,@total)", consulta)
                    cmd.Parameters.AddWithValue("@concepto", concepto)
                    cmd.Parameters.AddWithValue("@serie", serie)
                    cmd.Parameters.AddWithValue("@folio", folio)
                    cmd.Parameters.AddWithValue("@proveedor", Convert.ToString(proveedor))
                    cmd.Parameters.AddWithValue("@total", Convert.ToString(total))
                    cmd.ExecuteNonQuery()
                    consulta.Close()

                    Dim id_compra As Integer
                    Dim consulta_id As New SqlConnection
                    consulta_id.ConnectionString = conection
                    consulta_id.Open()
                    ' Takes the highest id_compra among the headers with this Serie and Folio as
                    ' the header just inserted.
                    Dim cmd_compra As New SqlCommand("SELECT max(id_compra) from compras where Serie = @serie and Folio = @folio", consulta_id)
                    cmd_compra.Parameters.AddWithValue("@serie", serie)
                    cmd_compra.Parameters.AddWithValue("@folio", folio)
                    Dim rd_compra As SqlDataReader = cmd_compra.ExecuteReader()
                    ' The header id written here is concatenated into every Detalle_Compra insert
                    ' and the max-id lookup below.
                    While (rd_compra.Read())
                        id_compra = rd_compra(0)
                    End While
                    consulta_id.Close()


                    '------------------------------ESTE APARTADO INSERTA LOS DATOS DE LAS PARTIDAS------------------------------------------
                    Dim mysql_consulta2 As New SqlConnection
                    mysql_consulta2.ConnectionString = conectionCOMERCIAL
                    ' Reads the source document's movement lines using the id from grid column 0.
                    ' Reader columns 1 to 11 feed the line, unit, product and stock-layer steps
                    ' inside the loop.
                    Dim comando_consulta_mysql2 As New SqlCommand("SELECT m.cidmovimiento, p.ccodigoproducto, p.CNOMBREPRODUCTO, m.CUNIDADES, u.CNOMBREUNIDAD, m.cprecio, m.CNETO, m.CIMPUESTO1, m.CTOTAL, m.ctextoextra1, m.ctextoextra2, m.cfechaextra  FROM admmovimientos M inner join admProductos P on M.CIDPRODUCTO = P.cidproducto  inner join admunidadesmedidapeso U on m.CIDUNIDAD = u.CIDUNIDAD where CIDDOCUMENTO = " & id & " ", mysql_consulta2)
                    mysql_consulta2.Open()
                    Dim rd2 As SqlDataReader = comando_consulta_mysql2.ExecuteReader()
                    While (rd2.Read())
                        ' consulta was closed after the header insert and is reopened for each
                        ' movement line. Both branches of the unit lookup close it again.
                        consulta.Open()
                        'APARTADO PARA CALCULAR LA UNIDAD DE MEDIDA Y SI EXISTE LAGUNA REMISIÓN SEMEJANTE
                        Dim calcular_unidad_medida As Integer
                        Dim cmd_consulta_unidadmedida As New SqlCommand("SELECT count(*) FROM Catalogo_UnidadMedida where Unidad_Medida  = @unidad ", consulta)
                        cmd_consulta_unidadmedida.Parameters.AddWithValue("@unidad", Convert.ToString(rd2(4)))
                        Dim existe_UnidadMedida As Integer
                        existe_UnidadMedida = cmd_consulta_unidadmedida.ExecuteScalar()
                        If existe_UnidadMedida = 0 Then
                            cmd_consulta_unidadmedida = New SqlCommand("INSERT INTO Catalogo_UnidadMedida(Unidad_Medida, Abreviacion_UnidadMedida) VALUES (@unidad,@abreviacion)", consulta)
                            cmd_consulta_unidadmedida.Parameters.AddWithValue("@unidad", Convert.ToString(rd2(4)))
                            ' The abbreviation is the first two characters of the unit name, so a
                            ' unit named PIEZA gets PI.
                            cmd_consulta_unidadmedida.Parameters.AddWithValue("@abreviacion", Mid(rd2(4), 1, 2))
                            cmd_consulta_unidadmedida.ExecuteNonQuery()
                            ' The id of a newly inserted unit is taken as the highest id in the
                            ' whole catalog.
                            Dim cmd_idUnidadMedida As New SqlCommand("SELECT max(id_unidadmedida) from Catalogo_UnidadMedida ", consulta)
                            Dim rd_idUnidadMedida As SqlDataReader = cmd_idUnidadMedida.ExecuteReader()
                            While (rd_idUnidadMedida.Read())
                                calcular_unidad_medida = rd_idUnidadMedida(0)
                            End While
                            consulta.Close()
                        Else
                            ' An existing unit's id is looked up by exact name. When names repeat,
                            ' the last row read is used.
                            Dim cmd_UnidadMedida As New SqlCommand("SELECT id_unidadmedida from Catalogo_UnidadMedida  where Unidad_Medida  = @unidad", consulta)
                            cmd_UnidadMedida.Parameters.AddWithValue("@unidad", Convert.ToString(rd2(4)))
                            Dim rd_UnidadMedida As SqlDataReader = cmd_UnidadMedida.ExecuteReader()
                            While (rd_UnidadMedida.Read())
                                calcular_unidad_medida = rd_UnidadMedida(0)
                            End While
                            consulta.Close()
                        End If


                        'Ahora se inserta las partidas
                        consulta.Open()
                        ' The header id and unit id are concatenated, while the other values are
                        ' parameters. Lot and location come from the movement's two extra text
                        ' fields, and the expiry date comes from its extra date.
                        Dim cmd_partidas As New SqlCommand("INSERT INTO Detalle_Compra(Id_Compra, Codigo_producto, Producto,Cantidad, Id_UnidadMedida, Precio,Neto, Impuesto, Total, Lote, Ubicacion, Fecha_Caducidad) VALUES (" & id_compra & ",@codigo,@producto,@cantidad," & calcular_unidad_medida & ",@precio,@neto, @impuesto,@total,@lote, @ubicacion,@caducidad )", consulta)
                        cmd_partidas.Parameters.AddWithValue("@codigo", Convert.ToString(rd2(1)))
                        cmd_partidas.Parameters.AddWithValue("@producto", Convert.ToString(rd2(2)))
                        cmd_partidas.Parameters.AddWithValue("@cantidad", rd2(3))
                        cmd_partidas.Parameters.AddWithValue("@precio", rd2(5))
                        cmd_partidas.Parameters.AddWithValue("@neto", rd2(6))
                        cmd_partidas.Parameters.AddWithValue("@impuesto", rd2(7))
                        cmd_partidas.Parameters.AddWithValue("@total", rd2(8))
                        cmd_partidas.Parameters.AddWithValue("@lote", Convert.ToString(rd2(9)))
                        cmd_partidas.Parameters.AddWithValue("@ubicacion", Convert.ToString(rd2(10)))
                        cmd_partidas.Parameters.AddWithValue("@caducidad", rd2(11))
                        cmd_partidas.ExecuteNonQuery()
                        consulta.Close()


                        '------------------------OBTENER MAXIMO ID DE DETALLE COMPRA--------------------------------------------
                        Dim consultaIddetalleCompras As New SqlConnection
                        consultaIddetalleCompras.ConnectionString = conection
                        consultaIddetalleCompras.Open()
                        Dim id_DetalleCompras As Integer = 0
                        ' The highest id_detallecompra of this purchase is taken as the line just
                        ' inserted. It ties the stock layer below to that line.
                        Dim cmd_maximoIdDetalle As New SqlCommand("SELECT Max(id_detallecompra) from Detalle_Compra where Id_Compra = " & id_compra, consultaIddetalleCompras)
                        Dim rd_maximoIdDetalle As SqlDataReader = cmd_maximoIdDetalle.ExecuteReader()
                        While (rd_maximoIdDetalle.Read())
                            id_DetalleCompras = rd_maximoIdDetalle(0)
                        End While
                        consultaIddetalleCompras.Close()

                        Dim consultaIdproducto As New SqlConnection
                        consultaIdproducto.ConnectionString = conection
                        consultaIdproducto.Open()
                        Dim id_Producto As Integer = 0
                        ' Matches the product by the movement's product code against
                        ' Codigointerno. When no product matches, id_Producto stays 0 and the
                        ' layer steps below work with id 0.
                        Dim cmd_Producto As New SqlCommand("SELECT id_producto from Catalogo_productos  where Codigointerno  = @codigo", consultaIdproducto)
                        cmd_Producto.Parameters.AddWithValue("@codigo", Convert.ToString(rd2(1)))
                        Dim rd_Producto As SqlDataReader = cmd_Producto.ExecuteReader()
                        While (rd_Producto.Read())
                            id_Producto = rd_Producto(0)
                        End While
                        consultaIdproducto.Close()

                        'APARTADO PARA INSERTAR EN EXISTENCIA
                        consultaIdproducto.Open()
                        ' A stock layer is identified by product, lot and the purchase date, not
                        ' by the purchase itself. Two purchases on the same day with the same
                        ' product and lot therefore share one layer.
                        Dim cmd_ExistenciaCapas As New SqlCommand("SELECT count(*) FROM Existencia_CapasProducto where id_producto   = " & id_Producto & " and Lote = @lote and fecha = '" & Format(fecha, "yyyy-MM-dd") & "'", consultaIdproducto)
                        cmd_ExistenciaCapas.Parameters.AddWithValue("@lote", Convert.ToString(rd2(9)))
                        Dim existe_Capas As Integer
                        existe_Capas = cmd_ExistenciaCapas.ExecuteScalar()
                        If existe_Capas = 0 Then
                            Dim id_almacen As Integer = 0
                            ' New layers always go to the warehouse named ALMACEN GENERAL. If that
                            ' name is absent, the id stays 0.
                            Dim cmd_almacen As New SqlCommand("SELECT id_almacen from Catalogo_Almacenes  where Nombre_Almacen  = 'ALMACEN GENERAL'", consultaIdproducto)
                            Dim rd_almacen As SqlDataReader = cmd_almacen.ExecuteReader()
                            While (rd_almacen.Read())
                                id_almacen = rd_almacen(0)
                            End While
                            consultaIdproducto.Close()
                            consultaIdproducto.Open()
                            ' A new layer is created with type 'E', stock equal to the line
                            ' quantity, cost equal to the unit price, distribution status 0, and a
                            ' link to the Detalle_Compra id found above.
                            cmd_ExistenciaCapas = New SqlCommand("INSERT INTO Existencia_CapasProducto(Id_Almacen, id_producto, Producto, Fecha, TipoCapa, Lote,  FechaCaducidad, Existencia, Costo, estatusdistribuir, id_detallecompra) VALUES (" & id_almacen & "," & id_Producto & ",@producto,'" & Format(fecha, "yyyy-MM-dd") & "','E',@lote,'" & Format(rd2(11), "yyyy-MM-dd") & "', @existencia,@costo," & 0 & ", " & id_DetalleCompras & ")", consultaIdproducto)
                            cmd_ExistenciaCapas.Parameters.AddWithValue("@producto", Convert.ToString(rd2(2)))
                            cmd_ExistenciaCapas.Parameters.AddWithValue("@lote", Convert.ToString(rd2(9)))
                            cmd_ExistenciaCapas.Parameters.AddWithValue("@existencia", rd2(3))
                            cmd_ExistenciaCapas.Parameters.AddWithValue("@costo", rd2(5))
                            cmd_ExistenciaCapas.ExecuteNonQuery()
                            consultaIdproducto.Close()


                        Else
                            Dim id_capa As Integer = 0
                            Dim Existencia_Actual As Decimal
                            Existencia_Actual = 0
                            ' For an existing layer, the new stock is the current stock plus this
                            ' line's quantity. For example, a layer holding 10 and a line of 4
                            ' gives 14. If several layers match, the last one read is updated.
                            Dim cmd_Capas As New SqlCommand("SELECT existencia, id_capa FROM Existencia_CapasProducto where id_producto   = " & id_Producto & " and Lote = @lote and fecha = '" & Format(fecha, "yyyy-MM-dd") & "'", consultaIdproducto)
                            cmd_Capas.Parameters.AddWithValue("@lote", Convert.ToString(rd2(9)))
                            Dim rd_Capas As SqlDataReader = cmd_Capas.ExecuteReader()
                            While (rd_Capas.Read())
                                Existencia_Actual = rd_Capas(0) + rd2(3)
                                id_capa = rd_Capas(1)
                            End While
                            consultaIdproducto.Close()
                            consultaIdproducto.Open()
                            ' Overwrites the stock with the precomputed sum instead of adding in
                            ' SQL, so it relies on the value read just before.
                            Dim cmd_ActualizarCapa As New SqlCommand("Update Existencia_CapasProducto set existencia  = " & Existencia_Actual & " where id_capa = " & id_capa & "", consultaIdproducto)
                            cmd_ActualizarCapa.ExecuteNonQuery()
                            consultaIdproducto.Close()
                        End If

                    End While
                    mysql_consulta2.Close()
                End If
                mysql_consulta.Close()
            Next
            ' Requerying redraws the grid, so the documents just imported now show grey and
            ' Button2 removals are undone.
            consulta_documentoscompra()
            MsgBox("Documentos cargados correctamente", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub Resumen_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub Resumen_DoubleClick(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Closes the form without importing anything.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Resumen_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles Resumen.CellContentClick

    End Sub

    ''' <summary>
    ''' Acts on the current row. The ID cell is passed as a parameter to read that document's
    ''' movement lines from the commercial database.
    ''' </summary>
    Private Sub Resumen_DoubleClick1(sender As Object, e As EventArgs) Handles Resumen.DoubleClick
        If Resumen.Rows.Count > 0 Then
            ' Resets the detail form's grid before rows are added, then copies the concept, date,
            ' serie, folio and supplier from grid columns 2, 1, 3, 4 and 5.
            FrmDetalleCompra.formato_grid()
            Dim id As Object
            id = Resumen.Item(0, Resumen.CurrentRow.Index).Value
            FrmDetalleCompra.TxtConcepto.Text = Resumen.Item(2, Resumen.CurrentRow.Index).Value
            FrmDetalleCompra.MaskFInicio.Text = Resumen.Item(1, Resumen.CurrentRow.Index).Value
            FrmDetalleCompra.TxtSerie.Text = Resumen.Item(3, Resumen.CurrentRow.Index).Value
            FrmDetalleCompra.TxtFolio.Text = Resumen.Item(4, Resumen.CurrentRow.Index).Value
            FrmDetalleCompra.TxtProveedor.Text = Resumen.Item(5, Resumen.CurrentRow.Index).Value
            Dim consulta As New SqlConnection
            consulta.ConnectionString = conectionCOMERCIAL
            Dim cmd As New SqlCommand("SELECT m.cidmovimiento, p.ccodigoproducto, p.CNOMBREPRODUCTO, m.CUNIDADES, u.CNOMBREUNIDAD, m.cprecio, m.CNETO, m.CIMPUESTO1, m.CTOTAL, m.ctextoextra1, m.ctextoextra2, m.cfechaextra       FROM admmovimientos M inner join admProductos P on M.CIDPRODUCTO = P.cidproducto  inner join admunidadesmedidapeso U on m.CIDUNIDAD = u.CIDUNIDAD where CIDDOCUMENTO = @id ", consulta)
            cmd.Parameters.AddWithValue("@id", id)
            consulta.Open()
            Dim rd As SqlDataReader = cmd.ExecuteReader()
            While (rd.Read())
                ' Copies the twelve movement columns in order and shows the extra date as
                ' dd-MM-yyyy.
                FrmDetalleCompra.Resumen.Rows.Add(rd(0), rd(1), rd(2), rd(3), rd(4), rd(5), rd(6), rd(7), rd(8), rd(9), rd(10), Format(rd(11), "dd-MM-yyyy"))
                ' Each line's quantity, neto, tax and total (reader columns 3, 6, 7 and 8) is
                ' combined with the current text of Label6, Label7, Label9 and Label11, one line
                ' after another.
                FrmDetalleCompra.Label6.Text = rd(3) + FrmDetalleCompra.Label6.Text
                FrmDetalleCompra.Label7.Text = rd(6) + FrmDetalleCompra.Label7.Text
                FrmDetalleCompra.Label9.Text = rd(7) + FrmDetalleCompra.Label9.Text
                FrmDetalleCompra.Label11.Text = rd(8) + FrmDetalleCompra.Label11.Text
            End While
            consulta.Close()
            ' Opens the default FrmDetalleCompra instance modally. This form waits until the user
            ' closes it.
            FrmDetalleCompra.ShowDialog()
        End If
    End Sub

End Class
