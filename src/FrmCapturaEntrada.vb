Imports System.Data.SqlClient

''' <summary>
''' Entry-document screen, the mirror of FrmCapturaSalida: the header goes to Entradas, each line to
''' Detalle_Entradas (and Detalle_EntradasDOS, which frmListadoEntradas reads back) with a new
''' Existencias lot and an inventory movement.
''' </summary>
Public Class FrmCapturaEntrada
    ''' <summary>
    ''' Id of the product on the line being added. BtnAgregar looks it up by name and then uses it
    ''' in every statement of that line.
    ''' </summary>
    Dim IProducto As Integer = 0

    ''' <summary>
    ''' Rebuilds the grid columns, works out the next folio and refills the supplier list, all on
    ''' one open connection.
    ''' </summary>
    Private Sub consulta_Entradas()
        ' Grid order: 0 product, 1 lot, 2 lb, 3 kg, 4 bag, as frmListadoEntradas adds its rows.
        Datos_CapturaEntrada.Columns.Clear()
        Datos_CapturaEntrada.Columns.Add("DESCRIPCION", "DESCRIPCION")
        Datos_CapturaEntrada.Columns.Add("LOTE", "LOTE")
        Datos_CapturaEntrada.Columns.Add("CANTIDAD", "CANTIDAD LB")
        Datos_CapturaEntrada.Columns.Add("CANTIDADKG", "CANTIDAD KG")
        Datos_CapturaEntrada.Columns.Add("SACO", "No. SACO")
        Datos_CapturaEntrada.Columns(0).Width = 280
        Dim conn As New SqlConnection(conection)
        conn.Open()
        ' The next folio is the highest existing one plus one, or 1 on an empty table. It is shown
        ' with at least three digits: 7 becomes "007", and CInt turns it back into 7 when the
        ' header and lines are saved.
        Dim command As New SqlCommand("SELECT ISNULL(MAX(Folio_Entrada), 0) + 1 FROM Entradas", conn)
        LblFolio.Text = String.Format("{0:000}", command.ExecuteScalar())
        ' The supplier's name and type go with the header: Preparación de Ingredientes lists the
        ' entries of 'INGREDIENTES FRESCOS' suppliers.
        command.CommandText = "SELECT Nombre_Proveedor FROM Catalogo_Proveedores order by Nombre_Proveedor"
        Dim dr As SqlDataReader = command.ExecuteReader()
        CmbProveedor.Items.Clear()
        While dr.Read
            CmbProveedor.Items.Add(dr(0))
        End While
        conn.Close()
    End Sub

    ''' <summary>
    ''' The header and body switches work in opposite pairs. Once the header is saved, its fields
    ''' lock and the line controls unlock.
    ''' </summary>
    Public Sub bloquear_encabezado()
        TxtConcepto.Enabled = False : FechaEntrada.Enabled = False : cmbalmacen.Enabled = False
    End Sub

    Public Sub desbloquear_encabezado()
        TxtConcepto.Enabled = True : FechaEntrada.Enabled = True : cmbalmacen.Enabled = True
    End Sub

    Public Sub bloquear_cuerpo()
        BtnBuscarProducto.Enabled = False : TxtLote.Enabled = False : TxtSaco.Enabled = False : TxtCantidad.Enabled = False : BtnAgregar.Enabled = False : BtnQuitar.Enabled = False
    End Sub

    Public Sub desbloquear_cuerpo()
        BtnBuscarProducto.Enabled = True : TxtLote.Enabled = True : TxtSaco.Enabled = True : TxtCantidad.Enabled = True : BtnAgregar.Enabled = True : BtnQuitar.Enabled = True
    End Sub

    Private Sub FrmCapturaEntrada_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The date is set before the grid and folio are loaded, and the search flag is set last.
        FechaEntrada.Value = Date.Today
        consulta_Entradas()
        BusquedaProducto = "CAPTURAENTRADA"
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub BtnBuscarProducto_Click(sender As Object, e As EventArgs) Handles BtnBuscarProducto.Click
        Buscar = "PRODUCTO"
        BusquedaProducto = "CAPTURAENTRADA"
        FrmBuscar.ShowDialog()
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        ' Only concept and warehouse are required. The supplier combo is not checked.
        If TxtConcepto.Text <> "" And cmbalmacen.Text <> "" Then
            Dim conn As New SqlConnection(conection)
            conn.Open()
            ' Estatus starts at 0. The supplier type comes from a subquery: MAX returns a single
            ' value even if the name appears more than once, and NULL if the name is not in the
            ' catalog.
            Dim command As New SqlCommand("INSERT INTO Entradas(Folio_Entrada, Fecha, Concepto, Almacen, Estatus, Proveedor, Tipo_Proveedor) VALUES (@folio, @fecha, @concepto, @almacen, 0, @proveedor, (SELECT MAX(Tipo_Proveedor) FROM Catalogo_Proveedores where Nombre_Proveedor = @proveedor))", conn)
            command.Parameters.AddWithValue("@proveedor", CmbProveedor.Text)
            ' The folio comes from the label filled at load, so the header and all its lines share
            ' it.
            command.Parameters.AddWithValue("@folio", CInt(LblFolio.Text))
            command.Parameters.AddWithValue("@fecha", FechaEntrada.Value.Date)
            command.Parameters.AddWithValue("@concepto", TxtConcepto.Text)
            command.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
            command.ExecuteNonQuery()
            conn.Close()
            ' Disabling the button keeps the header from being inserted twice. The entries list is
            ' then refreshed.
            BtnGuardar.Enabled = False
            bloquear_encabezado()
            desbloquear_cuerpo()
            frmListadoEntradas.consulta_Entradas()
            MsgBox("Documento Creado", MsgBoxStyle.OkOnly)
        Else
            MsgBox("informacion incompleta, verifica todos los campos", MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        ' Val reads only leading digits, so an empty or non-numeric quantity gives 0 and the line
        ' is refused.
        If TxtProducto.Text <> "" And Val(TxtCantidad.Text) > 0 And TxtLote.Text <> "" Then
            Dim conn As New SqlConnection(conection)
            conn.Open()
            Dim command As New SqlCommand("SELECT Id_Producto FROM Catalogo_Productos where Nombre_Producto = @producto", conn)
            command.Parameters.AddWithValue("@producto", TxtProducto.Text)
            IProducto = command.ExecuteScalar()
            ' Duplicates are judged by folio, product and lot together, so the same product with a
            ' different lot is accepted.
            command = New SqlCommand("SELECT count(*) FROM Detalle_Entradas where Folio_Entrada = @folio and Id_Producto = @idproducto and Lote = @lote", conn)
            command.Parameters.AddWithValue("@folio", CInt(LblFolio.Text))
            command.Parameters.AddWithValue("@idproducto", IProducto)
            command.Parameters.AddWithValue("@lote", TxtLote.Text)
            If command.ExecuteScalar() = 0 Then
                ' The kilograms come from TxtCantidadkg, which TxtCantidad_TextChanged keeps in
                ' step with the pounds.
                Dim lbs As Decimal = CDec(TxtCantidad.Text), kgs As Decimal = CDec(TxtCantidadkg.Text)
                ' Parameters pile up on this single command, so each later statement can use any
                ' value added before it. SCOPE_IDENTITY returns the id of the Existencias row
                ' inserted in this same batch.
                command.CommandText = "INSERT INTO Existencias(Id_Producto, Lote, Existencia, FechaIngreso, Id_Documento, Estatus, Desecho, ExistenciaKGS, Almacen, NoSaco) VALUES (@idproducto, @lote, @lbs, @fecha, @folio, 0, 0, @kgs, @almacen, @saco) SELECT SCOPE_IDENTITY()"
                command.Parameters.AddWithValue("@lbs", lbs)
                command.Parameters.AddWithValue("@kgs", kgs)
                command.Parameters.AddWithValue("@fecha", FechaEntrada.Value.Date)
                command.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                command.Parameters.AddWithValue("@saco", TxtSaco.Text)
                command.Parameters.AddWithValue("@producto", TxtProducto.Text)
                ' The new lot's id becomes @existencia and links the detail line to its lot.
                ' BtnQuitar later finds the lot through this link.
                command.Parameters.AddWithValue("@existencia", CInt(command.ExecuteScalar()))
                ' Cantidad, CantidadLbs and Cantidad_Restante all start at the pound amount.
                ' Id_Entrada is the header id of this folio.
                command.CommandText = "INSERT INTO Detalle_Entradas(Folio_Entrada, Id_Producto, Cantidad, CantidadKg, Lote, NoSaco, CantidadLbs, Id_Existencia, Cantidad_Restante, Id_Entrada) VALUES (@folio, @idproducto, @lbs, @kgs, @lote, @saco, @lbs, @existencia, @lbs, (SELECT MAX(Id_Entrada) FROM Entradas where Folio_Entrada = @folio))"
                command.ExecuteNonQuery()
                command.CommandText = "INSERT INTO Detalle_EntradasDOS(Folio_Entrada, Id_Producto, Cantidad, CantidadKg, Lote) VALUES (@folio, @idproducto, @lbs, @kgs, @lote)"
                command.ExecuteNonQuery()
                ' Running totals follow the product's latest movement in this warehouse, as in
                ' FrmCapturaSalida, with the amounts added instead of taken out.
                command.CommandText = "SELECT Existencia, ExistenciaLBS FROM Movimientos_Inventario where Id_Movimiento = (SELECT MAX(Id_movimiento) from Movimientos_Inventario where Id_Producto = @idproducto AND Almacen = @almacen)"
                ' With no earlier movement for the product in this warehouse, the reader returns
                ' no rows and both totals stay 0. For example, a previous 10 kg / 22.046 lb plus a
                ' 10 lb line (4.53597 kg) gives new totals of 14.53597 kg and 32.046 lb.
                Dim dr As SqlDataReader = command.ExecuteReader()
                Dim Existencia As Decimal = 0, Existencialbs As Decimal = 0
                While dr.Read
                    Existencia = dr(0)
                    Existencialbs = dr(1)
                End While
                dr.Close()
                ' Cantidad and Existencia hold kilograms, while CantidadLBS and ExistenciaLBS hold
                ' pounds.
                command.CommandText = "INSERT INTO Movimientos_Inventario(Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_operacion, Lote, Estatus, Almacen, NoSaco) VALUES (@fecha, 'ENTRADA', @folio, @idproducto, @producto, @kgs, @totalkgs, @lbs, @totallbs, 'ENTRADA DIRECTA', @lote, 'ACTIVO', @almacen, @saco)"
                command.Parameters.AddWithValue("@totalkgs", Existencia + kgs)
                command.Parameters.AddWithValue("@totallbs", Existencialbs + lbs)
                command.ExecuteNonQuery()
                ' Columns are filled in grid order. Clearing TxtCantidad fires its TextChanged
                ' handler, so the kilogram box resets as well.
                Datos_CapturaEntrada.Rows.Add(TxtProducto.Text, TxtLote.Text, lbs, kgs, TxtSaco.Text)
                TxtProducto.Text = "" : TxtLote.Text = "" : TxtSaco.Text = "" : TxtCantidad.Text = ""
            Else
                MsgBox("el producto ya esta en la lista", MsgBoxStyle.Critical)
            End If
            ' The connection closes on both the insert and the duplicate branch.
            conn.Close()
        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub BtnQuitar_Click(sender As Object, e As EventArgs) Handles BtnQuitar.Click
        ' With AndAlso, the confirmation only appears when a row is selected.
        If Datos_CapturaEntrada.CurrentRow IsNot Nothing AndAlso MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            ' The lot's stock goes down by the line's amount and the line, its copy and its movement go.
            Dim conn As New SqlConnection(conection)
            conn.Open()
            Dim command As New SqlCommand("SELECT Id_Producto FROM Catalogo_Productos where Nombre_Producto = @producto", conn)
            command.Parameters.AddWithValue("@producto", Datos_CapturaEntrada.CurrentRow.Cells(0).Value)
            ' The product id is looked up from the row's name and reused by all four statements
            ' below.
            command.Parameters.AddWithValue("@idproducto", command.ExecuteScalar())
            ' The lot is found through the detail line's Id_Existencia, so this update must run
            ' before that line is deleted. The row's pound and kilogram amounts are subtracted
            ' from the lot.
            command.CommandText = "UPDATE Existencias SET Existencia = Existencia - @lbs, ExistenciaKGS = ExistenciaKGS - @kgs where Id_Existencia = (SELECT MAX(Id_Existencia) FROM Detalle_Entradas where Folio_Entrada = @folio and Lote = @lote and Id_Producto = @idproducto)"
            command.Parameters.AddWithValue("@lbs", CDec(Datos_CapturaEntrada.CurrentRow.Cells(2).Value))
            command.Parameters.AddWithValue("@kgs", CDec(Datos_CapturaEntrada.CurrentRow.Cells(3).Value))
            command.Parameters.AddWithValue("@folio", CInt(LblFolio.Text))
            command.Parameters.AddWithValue("@lote", Datos_CapturaEntrada.CurrentRow.Cells(1).Value)
            command.ExecuteNonQuery()
            command.CommandText = "DELETE FROM Detalle_Entradas where Folio_Entrada = @folio and Lote = @lote and Id_Producto = @idproducto"
            command.ExecuteNonQuery()
            command.CommandText = "DELETE FROM Detalle_EntradasDOS where Folio_Entrada = @folio and Lote = @lote and Id_Producto = @idproducto"
            command.ExecuteNonQuery()
            ' The line's movement is found by folio, product and lot.
            command.CommandText = "DELETE FROM Movimientos_Inventario where Referencia = @folio and Operacion = 'ENTRADA' and Id_Producto = @idproducto and Lote = @lote"
            command.ExecuteNonQuery()
            conn.Close()
            ' The grid row is removed only after all the database changes.
            Datos_CapturaEntrada.Rows.Remove(Datos_CapturaEntrada.CurrentRow)
        End If
    End Sub

    Private Sub TxtCantidad_TextChanged(sender As Object, e As EventArgs) Handles TxtCantidad.TextChanged
        ' As in FrmCapturaSalida: pounds to kilograms, pieces unchanged for packing materials.
        If referencia <> "EMPAQUE Y EMBALAJE" Then
            TxtCantidadkg.Text = Format(Val(TxtCantidad.Text) / 2.2046, "#0.00000")
        Else
            TxtCantidadkg.Text = TxtCantidad.Text
        End If
    End Sub
End Class
