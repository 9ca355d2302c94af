Imports System.Data.SqlClient

''' <summary>
''' Exit-document screen: header save, adding and removing lines by lot and bag, and deleting empty
''' documents. The fields below carry values between handlers.
''' </summary>
Public Class FrmCapturaSalida
    Dim Producto As String = ""
    Dim cantidad As Decimal = 0
    Dim cantidadlbs As Decimal = 0
    Dim IProducto As Integer = 0
    Dim IAlmacen As Integer = 0
    Dim Existencia As Decimal = 0
    Dim Existenciakgs As Decimal = 0
    Dim Existencialbs As Decimal = 0
    Private Sub consulta_Salidas()
        Dim folio As Integer
        'formato a la grid
        formato_CapturaSalida()
        'aqui empieza el formato para el folio
        Dim conn As New SqlConnection()
        conn.ConnectionString = conection
        conn.Open()

        Dim command As New SqlCommand("SELECT * FROM Folios", conn)
        Dim dr As SqlDataReader = command.ExecuteReader()

        Do While dr.Read
            ' Column 9 of Folios is read by position, so the table's column order matters. Each
            ' row overwrites the label and the last row wins. A stored 41 shows as 0042.
            folio = dr.Item(9) + 1
            LblFolio.Text = String.Format("{0:0000}", folio)
            Dim folio2 As Integer = dr.Item(9) + 1
            Modulo.folio = String.Format("{0:0000}", folio2)
        Loop
    End Sub
    Private Sub formato_CapturaSalida()
        ' BtnQuitar reads columns by index (0 product, 1 lot, 2 bag, 3 lb, 5 stock id), so the
        ' order must stay. Two columns share the name CANTIDAD, so a lookup by name is ambiguous.
        Datos_CapturaSalida.Columns.Clear()
        Datos_CapturaSalida.Columns.Add("DESCRIPCION", "DESCRIPCION")
        Datos_CapturaSalida.Columns.Add("LOTE", "LOTE")
        Datos_CapturaSalida.Columns.Add("SACO", "No. SACO")
        Datos_CapturaSalida.Columns.Add("CANTIDAD", "CANTIDAD LB")
        Datos_CapturaSalida.Columns.Add("CANTIDAD", "CANTIDAD KG")
        Datos_CapturaSalida.Columns.Add("CADUCIDAD", "Id_Existencia")
        Datos_CapturaSalida.Columns(0).Width = 280
        Datos_CapturaSalida.Columns(1).Width = 120
        Datos_CapturaSalida.Columns(2).Width = 120
        Datos_CapturaSalida.Columns(3).Width = 120
        Datos_CapturaSalida.Columns(4).Width = 120
        Datos_CapturaSalida.Columns(5).Visible = False
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub FrmCapturaSalida_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This date text is parsed back with the current culture in BtnGuardar and BtnAgregar.
        FechaSalida.Value = Date.Today

        consulta_Salidas()
        BusquedaProducto = "CAPTURASALIDA"
        BtnGuardar.Enabled = True
        BtnBuscarLote.Enabled = False
        BtnBuscarProducto.Enabled = False
    End Sub

    Private Sub BtnBuscarAlmacen_Click(sender As Object, e As EventArgs)
        Buscar = "ALMACEN"
        BusquedaProducto = "ALMACENSALIDA"
        FrmBuscar.ShowDialog()
    End Sub

    Private Sub BtnBuscarProducto_Click(sender As Object, e As EventArgs) Handles BtnBuscarProducto.Click
        Buscar = "PRODUCTO"
        BusquedaProducto = "CAPTURASALIDA"
        FrmBuscar.Width = 570
        FrmBuscar.Height = 560
        FrmBuscar.Datos_Busqueda.Width = 500
        FrmBuscar.ShowDialog()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles BtnBuscarLote.Click
        BusquedaProducto = "CAPTURASALIDA"
        FrmExistencias.ShowDialog()
    End Sub
    Private Sub limpiacajas()
        TxtConcepto.Text = "SALIDA DE ALMACEN"
        TxtCantidad.Text = ""
        TxtProducto.Text = ""
        TxtExistencia.Text = ""
        TxtLote.Text = ""
    End Sub
    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        consulta_Salidas()
        limpiacajas()
        Seleccion = "NUEVO"
        BtnAgregar.Enabled = False
        BtnQuitar.Enabled = False
        BtnGuardar.Enabled = True
        BtnBuscarLote.Enabled = False
        BtnBuscarProducto.Enabled = False
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        If TxtConcepto.Text <> "" And cmbalmacen.Text <> "" Then
            Dim fechae As Date
            ' The picker text is converted to Date under the current culture.
            fechae = FechaSalida.Text

            Dim conn As New SqlConnection()
            conn.ConnectionString = conection
            conn.Open()

            ' Id_Salida takes the folio shown, Estatus starts at 0, and the date goes in as
            ' yyyy/MM/dd.
            Dim command As New SqlCommand("INSERT INTO Salidas(Id_Salida, Concepto, Fecha, Estatus, Almacen) VALUES ('" + LblFolio.Text + "',@concepto, '" & Format(fechae, "yyyy/MM/dd") & "'," & 0 & ", @almacen)", conn)
            command.Parameters.AddWithValue("@concepto", TxtConcepto.Text)
            command.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
            command.ExecuteNonQuery()
            conn.Close()

            Dim conp As New SqlConnection()
            conp.ConnectionString = conection
            conp.Open()
            ' The header insert and this counter update use separate connections and no
            ' transaction. If this update fails, the Salidas row stays and the counter keeps its
            ' old value.
            Dim comandos As New SqlCommand("UPDATE Folios SET Folio_Salidas = " + LblFolio.Text + "", conp)
            comandos.ExecuteNonQuery()
            conp.Close()

            ' Product search opens only after the header is saved, since detail lines key on its
            ' folio.
            BtnBuscarProducto.Enabled = Me.Enabled
            BtnBuscarLote.Enabled = False
            BtnGuardar.Enabled = False
            FrmListadoSalidas.consulta_Salidas()
            MsgBox("Documento Creado", MsgBoxStyle.OkOnly)
        Else
            MsgBox("informacion incompleta, verifica todos los campos", MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        If TxtProducto.Text <> "" And TxtCantidad.Text <> "" And TxtLote.Text <> "" Then
            ' Only the pounds amount is checked against stock. TxtExistencia must hold a number or
            ' CDec throws.
            If CDec(TxtCantidad.Text) <= CDec(TxtExistencia.Text) Then
                Dim conn As New SqlConnection()
                conn.ConnectionString = conection
                conn.Open()
                Dim sql As String = "SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto"
                Dim command As New SqlCommand(sql, conn)
                command.Parameters.AddWithValue("@producto", TxtProducto.Text)
                Dim dr As SqlDataReader = command.ExecuteReader()
                While dr.Read
                    ' IProducto is a field, so when no catalog row matches it keeps the id from
                    ' the previous lookup.
                    IProducto = dr.Item(0)
                End While
                conn.Close()

                Dim cona As New SqlConnection()
                cona.ConnectionString = conection
                cona.Open()

                ' A product and lot may appear only once per document, whatever the bag number.
                Dim squ As String = "SELECT count(*) FROM Detalle_Salidas where Id_Salida = " + LblFolio.Text + " and Id_Producto = " + CStr(IProducto) + " and Lote = @lote"
                Dim comando As New SqlCommand(squ, cona)
                comando.Parameters.AddWithValue("@lote", TxtLote.Text)
                Dim numero As Integer = comando.ExecuteScalar()

                If numero = 0 Then
                    Dim connp As New SqlConnection()
                    connp.ConnectionString = conection
                    connp.Open()
                    ' Modulo.folio is stored as Id_Existencia, and the same value goes into hidden
                    ' grid column 5 so BtnQuitar can return stock to that Existencias row.
                    Dim commandp As New SqlCommand("INSERT INTO Detalle_Salidas(Id_Salida, Id_Producto, CantidadLbs, Lote, Estatus, CantidadKGPzas, Id_Existencia, NoSaco) VALUES (" + LblFolio.Text + "," + CStr(IProducto) + ",@cantidad,@lote," & 0 & ", " + CStr(CDec(TxtCantidadkg.Text)) + ", " + CStr(Modulo.folio) + ", @saco)", connp)
                    commandp.Parameters.AddWithValue("@cantidad", TxtCantidad.Text)
                    commandp.Parameters.AddWithValue("@lote", TxtLote.Text)
                    commandp.Parameters.AddWithValue("@saco", TxtSaco.Text)
                    commandp.ExecuteNonQuery()
                    Datos_CapturaSalida.Rows.Add(TxtProducto.Text, TxtLote.Text, TxtSaco.Text, Format(CDec(TxtCantidad.Text), "#0.###"), Format(CDec(TxtCantidadkg.Text), "#0.###"), Modulo.folio)

                    ' Lot stock is the on-screen figure minus the amount, not a fresh read, so
                    ' 12.5 minus 2.25 gives 10.250. The #.000 text is converted back to Decimal.
                    Existencia = Format(CDec(TxtExistencia.Text) - CDec(TxtCantidad.Text), "#.000")
                    Existenciakgs = Format(CDec(TxtKgsPzas.Text) - CDec(TxtCantidadkg.Text), "#.000")

                    Dim cor As New SqlConnection()
                    cor.ConnectionString = conection
                    cor.Open()
                    squ = "UPDATE Existencias SET Existencia = " + CStr(Existencia) + ", existenciaKGS = " + CStr(Existenciakgs) + " where Id_Existencia = " + CStr(Modulo.folio) + ""
                    comando = New SqlCommand(squ, cor)
                    comando.ExecuteNonQuery()
                    cor.Close()

                    Dim conx As New SqlConnection()
                    conx.ConnectionString = conection
                    conx.Open()
                    Dim commandi As New SqlCommand("SELECT Existencia, ExistenciaLBS FROM Movimientos_Inventario where Id_Movimiento = (SELECT MAX(Id_movimiento) from Movimientos_Inventario where Id_Producto  =  " + CStr(IProducto) + " AND Almacen = @almacen)", conx)
                    commandi.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                    Dim dre As SqlDataReader = commandi.ExecuteReader()

                    Dim fechae As Date
                    While dre.Read
                        Existencia = dre(0)
                        Existencialbs = dre(1)
                    End While
                    cantidad = CDec(TxtCantidadkg.Text) * -1
                    cantidadlbs = CDec(TxtCantidad.Text) * -1
                    fechae = FechaSalida.Text
                    conx.Close()

                    ' Running totals come from the latest movement for this product and warehouse
                    ' plus the negated amounts. For example, a last ExistenciaLBS of 500 with 20
                    ' lb taken out gives 480. When no earlier movement exists Existencia keeps the
                    ' lot figure computed above.
                    Existencia = CDec(Existencia + cantidad)

                    Existencialbs = CDec(Existencialbs + cantidadlbs)
                    ' CInt drops the zero padding, so Referencia holds 42 for folio 0042.
                    commandp = New SqlCommand("INSERT INTO Movimientos_Inventario(Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_operacion, Lote, Estatus, Almacen) VALUES ('" & Format(fechae, "yyyy/MM/dd") & "','" + "SALIDA POR MERMA" + "'," + CStr(CInt(LblFolio.Text)) + "," + CStr(IProducto) + ",@producto," + CStr(cantidad) + ", " + CStr(Existencia) + ", " + CStr(cantidadlbs) + ", " + CStr(Existencialbs) + ", '" + "SALIDA DIRECTA" + "', @lote, '" + "ACTIVO" + "',@almacen)", connp)
                    commandp.Parameters.AddWithValue("@producto", TxtProducto.Text)
                    commandp.Parameters.AddWithValue("@lote", TxtLote.Text)
                    commandp.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                    commandp.ExecuteNonQuery()

                    ' connp stays open from the detail insert so the movement insert can reuse it,
                    ' and it is closed only here.
                    connp.Close()
                    limpiacajas()
                Else
                    MsgBox("el producto ya esta en la lista", MsgBoxStyle.Critical)
                End If
            Else
                MsgBox("La cantidad que intentas eliminar es mayor a la existencia, favor de verificar", MsgBoxStyle.Critical)
            End If
        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        Dim cantidad As Integer = 0
        Dim folio As Integer = 0

        Dim cona As New SqlConnection()
        cona.ConnectionString = conection
        cona.Open()

        Dim squ As String = "SELECT count(*) FROM Salidas where Id_Salida = " + LblFolio.Text + ""
        Dim comando As New SqlCommand(squ, cona)
        Dim numero As Integer = comando.ExecuteScalar()

        If numero = 0 Then
            MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
        Else
            Dim resultado As DialogResult = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)
            If resultado = DialogResult.OK Then
                Dim conx As New SqlConnection()
                conx.ConnectionString = conection
                conx.Open()

                Dim sql As String = "SELECT count(*) FROM Detalle_Salidas where Id_Salida  = " + LblFolio.Text + ""
                Dim commi As New SqlCommand(sql, conx)
                Dim cantidades As Integer = commi.ExecuteScalar()

                ' Only documents without detail lines can be deleted, so no stock has to be
                ' restored here.
                If cantidades = 0 Then
                    conx.Close()
                    Dim conx2 As New SqlConnection()
                    conx2.ConnectionString = conection
                    conx2.Open()
                    Dim sqly As String = "DELETE FROM Salidas where Id_Salida = " + LblFolio.Text + " "
                    Dim commande As New SqlCommand(sqly, conx2)
                    commande.ExecuteNonQuery()
                    conx2.Close()

                    Dim conp As New SqlConnection()
                    conp.ConnectionString = conection
                    conp.Open()

                    Dim sqlp As String = "SELECT count(*) FROM Salidas"
                    Dim commandp As New SqlCommand(sqlp, conp)
                    Dim contadorp As Integer = commandp.ExecuteScalar()

                    If contadorp > 0 Then

                        Dim conse As New SqlConnection()
                        conse.ConnectionString = conection
                        conse.Open()

                        ' Folio_Salidas is rewound to the highest remaining Id_Salida, so with 41
                        ' left the next folio shown is 0042 again. With no documents left it
                        ' becomes 0 and the next is 0001. The count check above keeps MAX from
                        ' returning null here.
                        Dim sqlse As String = "SELECT MAX(Id_Salida) FROM Salidas"
                        Dim commandse As New SqlCommand(sqlse, conse)
                        Dim dr As SqlDataReader = commandse.ExecuteReader()
                        While dr.Read
                            folio = dr.Item(0)
                        End While

                        ' LblFolio.Text is converted to a number for this compare, so 0042 equals
                        ' 42.
                        If folio = LblFolio.Text Then
                            folio = folio - 1
                        End If
                        conse.Close()
                    Else
                        folio = 0
                    End If

                    Dim cons As New SqlConnection()
                    cons.ConnectionString = conection
                    cons.Open()
                    Dim sqls As String = "UPDATE Folios SET Folio_Salidas = " + CStr(folio) + ""
                    Dim commans As New SqlCommand(sqls, cons)
                    commans.ExecuteNonQuery()

                    cons.Close()

                    MsgBox("Registro Eliminado", MsgBoxStyle.OkOnly)
                    limpiacajas()
                    consulta_Salidas()
                    FrmListadoSalidas.consulta_Salidas()
                Else
                    MsgBox("No es posible eliminar este registro por que el documento tiene movimientos, favor de verificar", MsgBoxStyle.OkOnly)
                End If
            End If
        End If
    End Sub


    Private Sub BtnQuitar_Click(sender As Object, e As EventArgs) Handles BtnQuitar.Click
        Dim resultados As MsgBoxResult = MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel)
        Dim noSaco As String = ""
        If resultados = MsgBoxResult.Ok Then
            Dim nproducto As String
            Dim lote As String = ""
            Dim IdExistencia As Integer = 0

            If Datos_CapturaSalida.RowCount > 0 Then
                ' Cells are read by index, matching the column order set in formato_CapturaSalida.
                nproducto = Datos_CapturaSalida.Item(0, Datos_CapturaSalida.CurrentRow.Index).Value
                lote = Datos_CapturaSalida.Item(1, Datos_CapturaSalida.CurrentRow.Index).Value
                noSaco = Datos_CapturaSalida.Item(2, Datos_CapturaSalida.CurrentRow.Index).Value
                IdExistencia = Datos_CapturaSalida.Item(5, Datos_CapturaSalida.CurrentRow.Index).Value


                Dim conn As New SqlConnection()
                conn.ConnectionString = conection
                conn.Open()
                Dim sql As String = "SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto"
                Dim command As New SqlCommand(sql, conn)
                command.Parameters.AddWithValue("@producto", nproducto)
                Dim dr As SqlDataReader = command.ExecuteReader()
                While dr.Read
                    IProducto = dr.Item(0)
                End While
                conn.Close()

                'obtenemos la cantidad de las salidas para regresarlo a la tabla de existencias
                Dim cons As New SqlConnection()
                cons.ConnectionString = conection
                cons.Open()
                Dim sqls As String = "SELECT * FROM Existencias where Id_Existencia = " + CStr(IdExistencia) + ""
                Dim comando As New SqlCommand(sqls, cons)
                Dim duplica As SqlDataReader = comando.ExecuteReader()

                While duplica.Read
                    ' Item(3) of Existencias is read by position and treated as pounds. If no row
                    ' matches, Existencia keeps its previous value.
                    Existencia = duplica.Item(3)
                End While
                cons.Close()

                Existencia = Existencia + CDec(Datos_CapturaSalida.Item(3, Datos_CapturaSalida.CurrentRow.Index).Value)
                ' Kilograms are recomputed from the restored pounds at 0.4536 rather than adding
                ' back the kilogram column, so 100 lb gives 45.36.
                Existenciakgs = Format((Convert.ToDouble(Existencia) * 0.4536), "#.00")

                Dim conp As New SqlConnection()
                conp.ConnectionString = conection
                conp.Open()
                Dim commans As New SqlCommand("UPDATE Existencias SET Existencia = " + CStr(Existencia) + ", existenciaKGS = " + CStr(Existenciakgs) + " where Id_Existencia = " + CStr(IdExistencia) + "", conp)
                commans.ExecuteNonQuery()
                conp.Close()

                Dim comp As New SqlConnection()
                comp.ConnectionString = conection
                comp.Open()
                ' The bag number is part of the match, so only this bag's detail row is removed.
                Dim commansr As New SqlCommand("DELETE FROM Detalle_Salidas where Id_Producto = " + CStr(IProducto) + " and  Lote = @lote and NoSaco = @saco and Id_Salida = " + LblFolio.Text + "", comp)
                commansr.Parameters.AddWithValue("@lote", lote)
                commansr.Parameters.AddWithValue("@saco", noSaco)
                commansr.ExecuteNonQuery()

                commansr = New SqlCommand("DELETE FROM Movimientos_Inventario where Referencia = " + LblFolio.Text + " and Operacion = '" + "SALIDA POR MERMA" + "' and Id_Producto = " + CStr(IProducto) + " and Lote = @lote", comp)
                commansr.Parameters.AddWithValue("@lote", lote)
                commansr.ExecuteNonQuery()

                comp.Close()

                Datos_CapturaSalida.Rows.Remove(Datos_CapturaSalida.CurrentRow)
            End If
        End If
    End Sub

    Private Sub TxtCantidad_TextChanged(sender As Object, e As EventArgs) Handles TxtCantidad.TextChanged
        If TxtCantidad.Text = "" Then
            ' Putting back 0 keeps the CDec below from failing on an empty box, and this
            ' assignment fires the event once more. Because limpiacajas clearing the box leaves 0,
            ' the non-empty check in BtnAgregar does not stop a zero amount.
            TxtCantidad.Text = "0"
        End If
        If referencia <> "EMPAQUE Y EMBALAJE" Then
            ' Pounds become kilograms at 2.2046 lb per kg, so 10 lb gives 4.53597. When referencia
            ' is EMPAQUE Y EMBALAJE the amount is pieces and is copied unchanged.
            TxtCantidadkg.Text = Format(CDec(TxtCantidad.Text) / 2.2046D, "#.00000")
        Else
            TxtCantidadkg.Text = TxtCantidad.Text
        End If
    End Sub

    Private Sub TxtLote_TextChanged(sender As Object, e As EventArgs) Handles TxtLote.TextChanged

    End Sub
End Class
