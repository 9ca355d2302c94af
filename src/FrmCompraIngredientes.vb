Imports System.Data.SqlClient

''' <summary>
''' Ingredient purchase entry: the header goes to Entradas and the lines to Detalle_Entradas, as
''' FrmListadoEntradasSalidas lists them and opens them again.
''' </summary>
Public Class FrmCompraIngredientes
    ''' <summary>
    ''' Product id that BtnAgregar looks up by name just before it inserts the line.
    ''' </summary>
    Dim IProducto As Integer = 0

    Private Sub FrmCompraIngredientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clearing the columns also empties the rows; the six columns match the six values
        ' BtnAgregar adds per row.
        Datos_CapturaEntrada.Columns.Clear()
        Datos_CapturaEntrada.Columns.Add("PRODUCTO", "PRODUCTO")
        Datos_CapturaEntrada.Columns.Add("LOTE", "LOTE")
        Datos_CapturaEntrada.Columns.Add("BIN", "BIN")
        Datos_CapturaEntrada.Columns.Add("CANTIDAD", "CANTIDAD")
        Datos_CapturaEntrada.Columns.Add("KG", "CANTIDAD KG")
        Datos_CapturaEntrada.Columns.Add("FOLIO", "FOLIO")
        Datos_CapturaEntrada.Columns(0).Width = 250
        ' Every row keeps the entry's folio, but the column is hidden because all lines of one
        ' entry share it.
        Datos_CapturaEntrada.Columns(5).Visible = False
        ' The next folio and this week; an entry opened from the list gets its own after Show.
        FechaEntrada.Value = Date.Today
        ' Week number with weeks starting on Monday and, by DatePart's default, the week that
        ' holds January 1 counted as week 1.
        TxtSemana.Text = DatePart(DateInterval.WeekOfYear, Today, FirstDayOfWeek.Monday)
        Dim conn As New SqlConnection(conection)
        conn.Open()
        Dim command As New SqlCommand("SELECT ISNULL(MAX(Folio_Entrada), 0) + 1 FROM Entradas", conn)
        ' The next folio after the highest Folio_Entrada, or 1 for an empty table, padded to three
        ' digits so that 9 shows as "009".
        LblFolio.Text = String.Format("{0:000}", command.ExecuteScalar())
        conn.Close()
    End Sub

    ''' <summary>
    ''' Public, so other forms can switch the header and body controls; inside this form only
    ''' desbloquear_cuerpo is called, after the header is saved.
    ''' </summary>
    Public Sub desbloquear_encabezado()
        FechaEntrada.Enabled = True : TxtSemana.Enabled = True : cmbAlmacen.Enabled = True : CmbConcenpto.Enabled = True
    End Sub

    Public Sub desbloquear_cuerpo()
        BtnBuscarProducto.Enabled = True : TxtLote.Enabled = True : TxtBin.Enabled = True : TxtCantidad.Enabled = True : BtnAgregar.Enabled = True : BtnQuitar.Enabled = True
    End Sub

    ''' <summary>
    ''' Counterpart of desbloquear_cuerpo that disables the same six controls.
    ''' </summary>
    Public Sub bloquear_cuerpo()
        BtnBuscarProducto.Enabled = False : TxtLote.Enabled = False : TxtBin.Enabled = False : TxtCantidad.Enabled = False : BtnAgregar.Enabled = False : BtnQuitar.Enabled = False
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        ' The week must be numeric because CInt converts it for the insert; the date and folio are
        ' not checked.
        If TxtSemana.Text <> "" And cmbAlmacen.Text <> "" And CmbConcenpto.Text <> "" Then
            Dim conn As New SqlConnection(conection)
            conn.Open()
            Dim command As New SqlCommand("INSERT INTO Entradas(Folio_Entrada, Fecha, Concepto, Semana, Almacen) VALUES (@folio, @fecha, @concepto, @semana, @almacen)", conn)
            command.Parameters.AddWithValue("@folio", CInt(LblFolio.Text))
            command.Parameters.AddWithValue("@fecha", CDate(FechaEntrada.Text))
            command.Parameters.AddWithValue("@concepto", CmbConcenpto.Text)
            command.Parameters.AddWithValue("@semana", CInt(TxtSemana.Text))
            command.Parameters.AddWithValue("@almacen", cmbAlmacen.Text)
            command.ExecuteNonQuery()
            conn.Close()
            BtnGuardar.Enabled = False
            ' Lines are enabled only after the header exists, so each Detalle_Entradas row has an
            ' Entradas header with the same folio.
            desbloquear_cuerpo()
            ' Refreshes the entries listing so it shows the new header.
            FrmListadoEntradasSalidas.consulta_Entradas()
            MsgBox("Documento Creado", MsgBoxStyle.OkOnly)
        Else
            MsgBox("informacion incompleta, verifica todos los campos", MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub BtnBuscarProducto_Click(sender As Object, e As EventArgs) Handles BtnBuscarProducto.Click
        Buscar = "PRODUCTO"
        BusquedaProducto = "COMPRAS"
        FrmBuscar.ShowDialog()
    End Sub

    Private Sub TxtCantidad_TextChanged(sender As Object, e As EventArgs) Handles TxtCantidad.TextChanged
        ' As in FrmCapturaSalida: pounds to kilograms, pieces unchanged for packing materials.
        If referencia <> "EMPAQUE Y EMBALAJE" Then
            ' Example: 22.046 lb gives 10.00000 kg; Val turns an empty or non-numeric box into 0,
            ' which gives 0.00000.
            TxtCantidadkg.Text = Format(Val(TxtCantidad.Text) / 2.2046, "#0.00000")
        Else
            TxtCantidadkg.Text = TxtCantidad.Text
        End If
    End Sub

    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        ' Only product, quantity and lot are required, so the bin may be empty, and no stock
        ' figure is checked here.
        If TxtProducto.Text <> "" And TxtCantidad.Text <> "" And TxtLote.Text <> "" Then
            Dim conn As New SqlConnection(conection)
            conn.Open()
            Dim command As New SqlCommand("SELECT Id_Producto FROM Catalogo_Productos where Nombre_Producto = @producto", conn)
            command.Parameters.AddWithValue("@producto", TxtProducto.Text)
            ' When no name matches, ExecuteScalar returns Nothing, which becomes 0 in the Integer
            ' field.
            IProducto = command.ExecuteScalar()
            command = New SqlCommand("INSERT INTO Detalle_Entradas(Folio_Entrada, Id_Producto, Cantidad, CantidadKg, Lote, Bin) VALUES (@folio, @idproducto, @cantidad, @cantidadkg, @lote, @bin)", conn)
            command.Parameters.AddWithValue("@folio", CInt(LblFolio.Text))
            command.Parameters.AddWithValue("@idproducto", IProducto)
            command.Parameters.AddWithValue("@cantidad", CDec(TxtCantidad.Text))
            ' The kg value comes from the box that TxtCantidad_TextChanged filled, so it follows
            ' the quantity as last typed.
            command.Parameters.AddWithValue("@cantidadkg", CDec(TxtCantidadkg.Text))
            command.Parameters.AddWithValue("@lote", TxtLote.Text)
            command.Parameters.AddWithValue("@bin", TxtBin.Text)
            command.ExecuteNonQuery()
            conn.Close()
            Datos_CapturaEntrada.Rows.Add(TxtProducto.Text, TxtLote.Text, TxtBin.Text, CDec(TxtCantidad.Text), CDec(TxtCantidadkg.Text), CInt(LblFolio.Text))
            ' Clearing TxtCantidad raises TextChanged, which sets the kg box to 0.00000, or leaves
            ' it empty when referencia holds the packing value.
            TxtProducto.Text = "" : TxtLote.Text = "" : TxtBin.Text = "" : TxtCantidad.Text = ""
        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub BtnQuitar_Click(sender As Object, e As EventArgs) Handles BtnQuitar.Click
        If Datos_CapturaEntrada.CurrentRow IsNot Nothing Then
            Dim conn As New SqlConnection(conection)
            conn.Open()
            ' The product id is resolved inside the delete, and the match is on folio, lot and
            ' product but not bin, so lines that differ only in bin are removed together.
            Dim command As New SqlCommand("DELETE FROM Detalle_Entradas where Folio_Entrada = @folio and Lote = @lote and Id_Producto = (SELECT Id_Producto FROM Catalogo_Productos where Nombre_Producto = @producto)", conn)
            command.Parameters.AddWithValue("@folio", CInt(LblFolio.Text))
            command.Parameters.AddWithValue("@lote", Datos_CapturaEntrada.CurrentRow.Cells(1).Value)
            command.Parameters.AddWithValue("@producto", Datos_CapturaEntrada.CurrentRow.Cells(0).Value)
            command.ExecuteNonQuery()
            conn.Close()
            Datos_CapturaEntrada.Rows.Remove(Datos_CapturaEntrada.CurrentRow)
        End If
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
