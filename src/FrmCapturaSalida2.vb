Imports System.Data.SqlClient

''' <summary>
''' Direct-exit document (Salida Directa): the header goes to Salidas_DOS and the lines to
''' Detalle_SalidasDOS, as FrmListadoSalidas2 reads them back; each line also leaves its
''' movement in Movimientos_Inventario, whose sums FrmExistencias shows as stock.
''' </summary>
Public Class FrmCapturaSalida2
    ''' <summary>
    ''' Product id that BtnAgregar and BtnQuitar look up by name at the start of each click; neither
    ''' reads the value left by an earlier click.
    ''' </summary>
    Dim IProducto As Integer = 0

    Private Sub FrmCapturaSalida2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clearing the columns also drops any rows, so each Load starts an empty line grid whose
        ' four columns match the four values BtnAgregar adds per row.
        Datos_CapturaSalida.Columns.Clear()
        Datos_CapturaSalida.Columns.Add("DESCRIPCION", "DESCRIPCION")
        Datos_CapturaSalida.Columns.Add("LOTE", "LOTE")
        Datos_CapturaSalida.Columns.Add("CANTIDAD", "CANTIDAD")
        Datos_CapturaSalida.Columns.Add("DESECHO", "DESECHO")
        Datos_CapturaSalida.Columns(0).Width = 280
        ' The next folio; when an exit is opened from the list, the list writes its own after this Load.
        FechaSalida.Value = Date.Today
        Dim conn As New SqlConnection(conection)
        conn.Open()
        ' ISNULL makes an empty table give folio 1; otherwise it is the highest folio plus one, so
        ' 41 gives 42, shown as "042" by the 000 format, while folios of four or more digits show
        ' unpadded.
        Dim command As New SqlCommand("SELECT ISNULL(MAX(Folio), 0) + 1 FROM Salidas_DOS", conn)
        LblFolio.Text = String.Format("{0:000}", command.ExecuteScalar())
        conn.Close()
        ' Both search buttons set BusquedaProducto to this value again before they open their
        ' dialogs.
        BusquedaProducto = "CAPTURASALIDA2"
        BtnBuscarLote.Enabled = False
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        ' Only the exit type and warehouse are checked; the date picker always holds a value and
        ' the folio comes from Load.
        If CmbTSalida.Text <> "" And cmbalmacen.Text <> "" Then
            Dim conn As New SqlConnection(conection)
            conn.Open()
            Dim command As New SqlCommand("INSERT INTO Salidas_DOS(Folio, Fecha, Concepto, Almacen) VALUES (@folio, @fecha, @concepto, @almacen)", conn)
            ' CInt turns the padded label back into a number, so "042" is stored as 42, the same
            ' folio that BtnAgregar and BtnQuitar use later.
            command.Parameters.AddWithValue("@folio", CInt(LblFolio.Text))
            command.Parameters.AddWithValue("@fecha", CDate(FechaSalida.Text))
            command.Parameters.AddWithValue("@concepto", CmbTSalida.Text)
            command.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
            command.ExecuteNonQuery()
            conn.Close()
            ' Disabling Guardar stops a second header insert under the same folio, and enabling
            ' product search lets lines be added only once their header exists.
            BtnGuardar.Enabled = False
            BtnBuscarProducto.Enabled = True
            ' Refreshes the exit listing so the new header shows there.
            FrmListadoSalidas2.consulta_Salidas()
            MsgBox("Documento Creado", MsgBoxStyle.OkOnly)
        Else
            MsgBox("informacion incompleta, verifica todos los campos", MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub BtnBuscarProducto_Click(sender As Object, e As EventArgs) Handles BtnBuscarProducto.Click
        Buscar = "PRODUCTO"
        BusquedaProducto = "CAPTURASALIDA2"
        FrmBuscar.ShowDialog()
    End Sub

    Private Sub BtnBuscarLote_Click(sender As Object, e As EventArgs) Handles BtnBuscarLote.Click
        BusquedaProducto = "CAPTURASALIDA2"
        FrmExistencias.ShowDialog()
    End Sub

    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        If TxtProducto.Text <> "" And TxtCantidad.Text <> "" And TxtLote.Text <> "" Then
            ' Stock check in kg: a quantity equal to the stock passes and leaves 0. CDec needs
            ' TxtExistencia to hold a number.
            If CDec(TxtCantidad.Text) <= CDec(TxtExistencia.Text) Then
                Dim conn As New SqlConnection(conection)
                conn.Open()
                Dim command As New SqlCommand("SELECT Id_Producto FROM Catalogo_Productos where Nombre_Producto = @producto", conn)
                command.Parameters.AddWithValue("@producto", TxtProducto.Text)
                ' When no name matches, ExecuteScalar returns Nothing, which VB converts to 0 for
                ' the Integer field.
                IProducto = command.ExecuteScalar()
                ' Cantidad is in kg, as the stock shown; pounds at 2.2046 lb per kg.
                Dim cantidad As Decimal = CDec(TxtCantidad.Text)
                ' For example, 12.5 kg × 2.2046 = 27.5575, rounded to 27.558 lb.
                Dim cantidadlbs As Decimal = Math.Round(cantidad * 2.2046D, 3)
                ' Desecho is written as 0 here, matching the 0 placed in the grid's DESECHO
                ' column.
                command = New SqlCommand("INSERT INTO Detalle_SalidasDOS(Folio_Salida, Id_Producto, Cantidad, Desecho, Lote) VALUES (@folio, @idproducto, @cantidad, 0, @lote)", conn)
                command.Parameters.AddWithValue("@folio", CInt(LblFolio.Text))
                command.Parameters.AddWithValue("@idproducto", IProducto)
                command.Parameters.AddWithValue("@cantidad", cantidad)
                command.Parameters.AddWithValue("@lote", TxtLote.Text)
                command.ExecuteNonQuery()
                ' Operacion 'SALIDA DIRECTA' together with Referencia set to the folio are the
                ' values BtnQuitar matches to remove this movement.
                command = New SqlCommand("INSERT INTO Movimientos_Inventario(Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_operacion, Lote, Estatus, Almacen) VALUES (@fecha, 'SALIDA DIRECTA', @folio, @idproducto, @producto, @cantidad, @existencia, @cantidadlbs, @existencialbs, @tipo, @lote, 'ACTIVO', @almacen)", conn)
                command.Parameters.AddWithValue("@fecha", CDate(FechaSalida.Text))
                command.Parameters.AddWithValue("@folio", CInt(LblFolio.Text))
                command.Parameters.AddWithValue("@idproducto", IProducto)
                command.Parameters.AddWithValue("@producto", TxtProducto.Text)
                ' Quantities are stored as negative outflows, and Existencia is the stock left
                ' afterwards: with 50 kg on hand and 10 kg out, Cantidad is -10 and Existencia is
                ' 40.
                command.Parameters.AddWithValue("@cantidad", -cantidad)
                command.Parameters.AddWithValue("@existencia", CDec(TxtExistencia.Text) - cantidad)
                command.Parameters.AddWithValue("@cantidadlbs", -cantidadlbs)
                ' Val yields 0 for an empty or non-numeric pounds box, and the remaining pounds
                ' are then just the negative pounds removed.
                command.Parameters.AddWithValue("@existencialbs", CDec(Val(TxtExistenciaLBS.Text)) - cantidadlbs)
                command.Parameters.AddWithValue("@tipo", CmbTSalida.Text)
                command.Parameters.AddWithValue("@lote", TxtLote.Text)
                command.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                command.ExecuteNonQuery()
                conn.Close()
                Datos_CapturaSalida.Rows.Add(TxtProducto.Text, TxtLote.Text, cantidad, 0)
                ' Clearing the product, lot and stock boxes means a new product and lot must be
                ' chosen before the next line.
                TxtProducto.Text = "" : TxtLote.Text = "" : TxtExistencia.Text = "" : TxtExistenciaLBS.Text = "" : TxtCantidad.Text = ""
            Else
                MsgBox("La cantidad que intentas eliminar es mayor a la existencia, favor de verificar", MsgBoxStyle.Critical)
            End If
        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub BtnQuitar_Click(sender As Object, e As EventArgs) Handles BtnQuitar.Click
        If Datos_CapturaSalida.CurrentRow IsNot Nothing Then
            Dim conn As New SqlConnection(conection)
            conn.Open()
            Dim command As New SqlCommand("SELECT Id_Producto FROM Catalogo_Productos where Nombre_Producto = @producto", conn)
            ' The grid's first two cells hold the product name and lot, as BtnAgregar added them.
            command.Parameters.AddWithValue("@producto", Datos_CapturaSalida.CurrentRow.Cells(0).Value)
            IProducto = command.ExecuteScalar()
            ' Both deletes match on folio, product and lot rather than on one line, so every
            ' detail and movement row with those three values is removed, while the grid loses
            ' only the current row.
            For Each sql As String In {"DELETE FROM Detalle_SalidasDOS where Folio_Salida = @folio and Id_Producto = @idproducto and Lote = @lote",
                                       "DELETE FROM Movimientos_Inventario where Referencia = @folio and Operacion = 'SALIDA DIRECTA' and Id_Producto = @idproducto and Lote = @lote"}
                command = New SqlCommand(sql, conn)
                command.Parameters.AddWithValue("@folio", CInt(LblFolio.Text))
                command.Parameters.AddWithValue("@idproducto", IProducto)
                command.Parameters.AddWithValue("@lote", Datos_CapturaSalida.CurrentRow.Cells(1).Value)
                command.ExecuteNonQuery()
            Next
            conn.Close()
            ' The grid row is removed only after both deletes have run.
            Datos_CapturaSalida.Rows.Remove(Datos_CapturaSalida.CurrentRow)
        End If
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
