Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
''' <summary>
''' Screen for one shipping manifest keyed by invoice number. The header is saved first. Each added
''' presentation then writes its detail row, packaging and ingredient details, and inventory
''' outflows right away, not on save.
''' </summary>
Public Class FrmSalidaPorManifiesto
    Dim Merma As Decimal = 0
    Dim IReciba As Integer = 0
    Dim SPresentacion As String = ""
    Dim IPresentacion As Integer = 0
    Dim IPiezasxCaja As Integer = 0
    Dim ICajasxPallet As Integer = 0
    Dim Iformula As Integer = 0
    Dim Imaterial As Integer = 0
    Dim ICantidad As Integer = 0
    Dim IUnidadMedida As Integer = 0
    Dim SUnidadMedida As String = ""
    Dim DRendimientoFVerde As Decimal = 0
    Dim Cantidad As Decimal = 0
    Dim CantidadLBS As Decimal = 0
    Dim Existencia As Decimal = 0
    Dim ExistenciaLBS As Decimal = 0
    Dim DDiferienciaKG As Decimal = 0
    Dim DPorcentajeKG As Decimal = 0
    Dim DTotalKgs As Decimal = 0
    ''' <summary>
    ''' Loads the unit name from column 1 for IUnidadMedida. With no match, SUnidadMedida keeps its
    ''' previous value.
    ''' </summary>
    Private Sub consulta_UnidadMedida()
        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim comando As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & IUnidadMedida & "", cn)
        Dim dr As SqlDataReader = comando.ExecuteReader
        While dr.Read()
            Me.SUnidadMedida = dr.Item(1)
        End While
        cn.Close()
    End Sub
    ''' <summary>
    ''' Fills IPresentacion, IPiezasxCaja, ICajasxPallet, ICantidad and IUnidadMedida from columns
    ''' 0, 2, 3, 5 and 6 of the presentation whose code is in TxtCodigo. With several matches the
    ''' last one wins; with none the fields keep their old values.
    ''' </summary>
    Private Sub consulta_presentaciones()
        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim comando As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @codigo", cn)
        comando.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
        Dim dr As SqlDataReader = comando.ExecuteReader
        While dr.Read()
            Me.IPresentacion = dr.Item(0)
            Me.IPiezasxCaja = dr.Item(2)
            Me.ICajasxPallet = dr.Item(3)
            Me.ICantidad = dr.Item(5)
            Me.IUnidadMedida = dr.Item(6)
        End While
        cn.Close()
    End Sub
    Private Sub limpiarcajascuerpo()
        TxtCodigo.Text = ""
        LblPresentacion.Text = ""
        TxtCajas.Text = "0"
    End Sub
    Private Sub limpiarcajasencabezado()
        TxtFolio.Text = "0"
        TxtNPallets.Text = "0"
        TxtNPedido.Text = "0"
        TxtCliente.Text = ""
    End Sub
    ''' <summary>
    ''' Body controls are enabled only after the header is saved; Nuevo and Eliminar lock them
    ''' again.
    ''' </summary>
    Sub bloquear_cuerpo()
        TxtCodigo.Enabled = False
        LblPresentacion.Enabled = False
        TxtCajas.Enabled = False
        BtnPresentacion.Enabled = False
        BtnFormula.Enabled = False
        BtnAgregarPresentacion.Enabled = False
        BtnQuitarPresentacion.Enabled = False
    End Sub
    Sub desbloquear_cuerpo()
        TxtCodigo.Enabled = True
        LblPresentacion.Enabled = True
        TxtCajas.Enabled = True
        BtnPresentacion.Enabled = True
        BtnFormula.Enabled = True
        BtnAgregarPresentacion.Enabled = True
        BtnQuitarPresentacion.Enabled = True

    End Sub
    Sub bloquear_encabezado()
        TxtFolio.Enabled = False
        TxtNPallets.Enabled = False
        TxtNPedido.Enabled = False
        BtnBuscaCliente.Enabled = False
        TxtCliente.Enabled = False
    End Sub
    ''' <summary>
    ''' TxtCliente stays disabled; the client is filled through the search button.
    ''' </summary>
    Sub desbloquear_encabezado()
        TxtFolio.Enabled = True
        TxtNPallets.Enabled = True
        TxtNPedido.Enabled = True
        BtnBuscaCliente.Enabled = True
    End Sub
    ''' <summary>
    ''' Columns are addressed by index. The order must match Rows.Add in BtnAgregarPresentacion and
    ''' the code read from column 0 on removal. Clearing the columns also drops all rows.
    ''' </summary>
    Private Sub formato_Presentaciones()
        With Me.DatosPresentaciones

            .Columns.Clear()
            .Columns.Add("PRODUCTO", "CODIGO")
            .Columns.Add("PORCENTAJE", "PRESENTACION")
            .Columns.Add("PRODUCTO", "CAJAS")
            .Columns.Add("PIEZAS", "PIEZAS")
            .Columns.Add("KG", "PESO NETO EN LB")
            .Columns.Add("KG", "PESO NETO EN KG")

            .Columns(0).Width = 150
            .Columns(1).Width = 250
            .Columns(2).Width = 100
            .Columns(3).Width = 100
            .Columns(4).Width = 100
            .Columns(5).Width = 100

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub

    Private Sub FrmSalidaPorManifiesto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        formato_Presentaciones()
    End Sub

    ''' <summary>
    ''' The shared search values are set before ShowDialog, which blocks until FrmBuscar closes.
    ''' </summary>
    Private Sub BtnFormula_Click(sender As Object, e As EventArgs) Handles BtnFormula.Click
        Buscar = "FORMULA"
        BusquedaProducto = "FORMULA2"
        FrmBuscar.Label9.Text = "Codigo Formula"
        FrmBuscar.ShowDialog()
    End Sub
    ''' <summary>
    ''' The shared search values, including the formula text in referencia, are set before
    ''' ShowDialog, which blocks until FrmBuscar closes.
    ''' </summary>
    Private Sub BtnPresentacion_Click(sender As Object, e As EventArgs) Handles BtnPresentacion.Click
        Buscar = "PRESENTACIONESBATCH"
        BusquedaProducto = "SALIDAMANIFIESTO"
        referencia = TxtFormula.Text
        FrmBuscar.Label9.Text = "Codigo Presentacion"
        FrmBuscar.Datos_Busqueda.Size = New Size(520, 192)
        FrmBuscar.Datos_Busqueda.RowHeadersVisible = False
        FrmBuscar.Size = New Size(530, 230)
        FrmBuscar.ShowDialog()
    End Sub

    Private Sub BtnAgregarPresentacion_Click(sender As Object, e As EventArgs) Handles BtnAgregarPresentacion.Click
        Dim cantidadLB As Decimal = 0
        Dim idetalle As Integer = 6
        Dim Sigiuiente As Integer = 0
        Dim Iingredientes As Integer = 1
        Dim Pxproducto As Decimal = 0
        Dim Dstockproducto As Decimal = 0
        Dim Dstockproductolbs As Decimal = 0
        Dim Dpxproducto As Decimal = 0
        Dim sunidadpresentacion As String = ""
        Dim IformulaPresentacion As Integer = 0
        Dim DRendimiento As Decimal = 0
        Dim Porcentaje As Decimal = 0
        Dim dcantidadking As Decimal = 0
        Dim dcantidadxkg As Decimal = 0
        Dim iformulapiezas As Integer = 0
        Dim icantidadxcaja As Integer = 0
        Dim DLBRestantes As Decimal = 0
        Dim DCajasRestantes As Decimal = 0
        Dim iunidadmedida2 As Integer = 0
        Dim DPalletsRestantes As Decimal = 0
        Dim dcantidadxpallet2 As Decimal = 0
        Dim dcantidadxcajas As Decimal = 0
        Dim dcantidadxpiezas As Decimal = 0
        ' Parsed from the picker text with the current culture.
        Dim Dfecha As Date = FechaLotificacion.Text
        Dim ICajas As Integer = 0
        Dim IPiezas As Integer = 0
        Dim DCantidadTotalKG As Decimal = 0
        Dim DCantidadTotalLB As Decimal = 0


        ' AndAlso stops before the numeric comparison when the box text is empty; the comparison
        ' converts the text to a number.
        If TxtCodigo.Text <> "" AndAlso TxtCajas.Text <> "" AndAlso TxtCajas.Text > 0 Then
            Dim CodigoPresentacion As String = TxtCodigo.Text
            Presentacion = LblPresentacion.Text
            ' CInt rounds a decimal box count to the nearest integer, halves to even.
            ICajas = CInt(TxtCajas.Text)

            consulta_presentaciones()
            ' Must run after consulta_presentaciones, which sets IUnidadMedida. Run earlier, it
            ' would look up the unit of the previous presentation.
            consulta_UnidadMedida()


            ' Example: 10 boxes with IPiezasxCaja 12 give 120 pieces; in LIBRAS with ICantidad 2
            ' that is 240 lb.
            IPiezas = ICajas * IPiezasxCaja

            ' Only LIBRAS and ONZAS are converted. Any other unit leaves cantidadLB at 0, so the
            ' row weight, the kilo weight and every ingredient amount come out as 0.
            If SUnidadMedida = "LIBRAS" Then
                cantidadLB = Format((ICantidad * IPiezas), "#.000000")
            ElseIf SUnidadMedida = "ONZAS" Then
                ' 16 ounces per pound: ICantidad 8 with 120 pieces gives 8 / 16 * 120 = 60 lb.
                cantidadLB = Format((ICantidad / 16 * IPiezas), "#.000000")
            End If
            DCantidadTotalLB = cantidadLB
            ' Converts pounds to kilograms with factor 0.4535, so 240 lb gives 108.84 kg. Format
            ' rounds to six decimals and returns a string, which is converted back to Decimal.
            DCantidadTotalKG = Format(CDbl(DCantidadTotalLB) * 0.4535, "#.000000")
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cmd As New SqlCommand("SELECT count(*) FROM Detalle_SalidaPorManifiesto where Codigo_Presentacion = @codigo and No_Factura = @factura ", cn)
            cmd.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
            cmd.Parameters.AddWithValue("@factura", TxtFolio.Text)
            Dim idprod As Integer
            idprod = CInt(cmd.ExecuteScalar.ToString)
            ' A presentation can be added only once per invoice; the count matches both code and
            ' invoice.
            If idprod = 0 Then
                Dim cn2 As New SqlConnection
                cn2.ConnectionString = conection
                cn2.Open()
                Dim cm2 As New SqlCommand("INSERT INTO Detalle_SalidaPorManifiesto(No_Factura, Codigo_Presentacion, Presentacion, Cajas, Piezas, PesoNetoLB, PesoNetoKG) VALUES (@factura, @codigo, @presentacion, @cajas, @piezas, @pesolb, @pesokg)", cn2)
                cm2.Parameters.AddWithValue("@factura", TxtFolio.Text)
                cm2.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
                cm2.Parameters.AddWithValue("@presentacion", LblPresentacion.Text)
                cm2.Parameters.AddWithValue("@cajas", CInt(TxtCajas.Text))
                cm2.Parameters.AddWithValue("@piezas", IPiezas)
                cm2.Parameters.AddWithValue("@pesolb", DCantidadTotalLB)
                cm2.Parameters.AddWithValue("@pesokg", DCantidadTotalKG)
                cm2.ExecuteNonQuery()
                cn2.Close()
                DatosPresentaciones.Rows.Add(CodigoPresentacion, Presentacion, TxtCajas.Text, IPiezas, DCantidadTotalLB, DCantidadTotalKG)

                '---------------------------INGRDIENTES Y MATERIALES DE ENVASADO-----------------------------------------

                DPalletsRestantes = TxtNPallets.Text
                ' DLBRestantes holds the piece count, not a weight.
                DCajasRestantes = TxtCajas.Text
                DLBRestantes = IPiezas
                '-----------------------seleccionar id de presentacion ------------------
                Dim cnx1 As New SqlConnection
                cnx1.ConnectionString = conection
                cnx1.Open()
                Dim comando1 As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @codigo", cnx1)
                comando1.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
                Dim dr1 As SqlDataReader = comando1.ExecuteReader
                While dr1.Read()
                    IPresentacion = dr1.Item(0)
                    dcantidadxpiezas = dr1.Item(5)
                    IformulaPresentacion = dr1.Item(8)
                    iformulapiezas = dr1.Item(6)
                    IPiezasxCaja = dr1.Item(2)
                    ICajasxPallet = dr1.Item(3)
                    '-------seleccionar unidad de medida de presentacion------
                    Dim cna As New SqlConnection()
                    cna.ConnectionString = conection
                    cna.Open()
                    Dim comandoa As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & iformulapiezas & "", cna)
                    Dim dra As SqlDataReader = comandoa.ExecuteReader
                    While dra.Read()
                        sunidadpresentacion = dra.Item(1)
                    End While
                    cna.Close()
                    '-------------------------------
                    Dim cn3 As New SqlConnection()
                    cn3.ConnectionString = conection
                    cn3.Open()
                    Dim comando2 As New SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = " & IPresentacion & "", cn3)
                    Dim dr2 As SqlDataReader = comando2.ExecuteReader

                    While dr2.Read()

                        IProducto = dr2.Item(2)
                        dcantidadxpiezas = dr2.Item(4)
                        Dstockproducto = 0
                        Dim estatus As String = dr2.Item(5)


                        '-------------------------produucto-----------------------
                        Dim cn4 As New SqlConnection()
                        cn4.ConnectionString = conection
                        cn4.Open()
                        Dim comando3 As New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " & IProducto & "", cn4)
                        Dim dr4 As SqlDataReader = comando3.ExecuteReader
                        While dr4.Read()
                            Producto = dr4.Item(1)
                        End While
                        cn4.Close()
                        '------------------------------------------------------
                        If estatus = "PALLET" Then
                            ' PALLET quantities are multiplied by the header pallet count and CAJA
                            ' quantities by this row's boxes. PIEZA takes the piece total as is.
                            ' Any other status keeps the catalog quantity unchanged.
                            dcantidadxpiezas = dcantidadxpiezas * DPalletsRestantes
                        ElseIf estatus = "CAJA" Then
                            dcantidadxpiezas = dcantidadxpiezas * DCajasRestantes
                        ElseIf estatus = "PIEZA" Then
                            dcantidadxpiezas = DLBRestantes
                        End If


                        ' Only amounts above 0.01 are rounded to six decimals; smaller ones are
                        ' stored as computed.
                        If CDbl(dcantidadxpiezas) > 0.01 Then
                            dcantidadxpiezas = Format(dcantidadxpiezas, "#.000000")
                        End If

                        '-------------------------insert detalle productos -----------------
                        Dim cn5 As New SqlConnection
                        cn5.ConnectionString = conection
                        cn5.Open()
                        Dim cm5 As New SqlCommand("INSERT INTO Detalle_ProductosManifiesto(No_Factura, Codigo_Presentacion, Id_Producto, Producto, Cantidad, Porcentaje, TProducto, CantidadKG, Lote) VALUES (@factura, @codigo, @idproducto, @producto, @cantidad, 0, 'M. ENVASADO', 0, @lote)", cn5)
                        cm5.Parameters.AddWithValue("@factura", TxtFolio.Text)
                        cm5.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
                        cm5.Parameters.AddWithValue("@idproducto", IProducto)
                        cm5.Parameters.AddWithValue("@producto", If(Producto, ""))
                        cm5.Parameters.AddWithValue("@cantidad", dcantidadxpiezas)
                        cm5.Parameters.AddWithValue("@lote", If(lote, ""))
                        cm5.ExecuteNonQuery()
                        cn5.Close()


                        ' The detail row keeps the amount positive; it is negated here so the
                        ' inventory movement is an outflow.
                        dcantidadxpiezas = dcantidadxpiezas * -1

                        '--------------- obtener stock de inventario -------------------------
                        Dim cn6 As New SqlConnection
                        cn6.ConnectionString = conection
                        cn6.Open()
                        ' The running balance is the Existencia of the product's highest
                        ' Id_Movimiento. With no prior movement it stays at the 0 set above, and
                        ' the new balance goes negative.
                        Dim cmd4 As New SqlCommand("SELECT Existencia, ExistenciaLBS FROM Movimientos_Inventario where Id_Movimiento = (SELECT MAX(Id_movimiento) from Movimientos_Inventario where Id_Producto  =  " & IProducto & ")", cn6)
                        Dim dr6 As SqlDataReader = cmd4.ExecuteReader
                        While dr6.Read()

                            Dstockproducto = dr6.Item(0)

                        End While
                        cn6.Close()
                        '-----------
                        Dstockproducto = Dstockproducto + dcantidadxpiezas

                        Dim cn7 As New SqlConnection()
                        cn7.ConnectionString = conection
                        cn7.Open()
                        ' Packaging movements carry units only, so the pound columns are written
                        ' as 0. Referencia takes the invoice as an integer, so the invoice text
                        ' must parse as one.
                        Dim comando7 As New SqlCommand("INSERT INTO Movimientos_Inventario(Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_operacion, Lote, Estatus, Almacen, Codigo_Presentacion) VALUES (@fecha,'SALIDAMANIFIESTO', @referencia, @idproducto, @producto, @cantidad, @existencia, 0, 0, 'SALIDAXMANIFIESTO','NA','ACTIVO','PT', @codigo)", cn7)
                        comando7.Parameters.AddWithValue("@fecha", Format(Dfecha, "yyyy/MM/dd"))
                        comando7.Parameters.AddWithValue("@referencia", CInt(TxtFolio.Text))
                        comando7.Parameters.AddWithValue("@idproducto", IProducto)
                        comando7.Parameters.AddWithValue("@producto", If(Producto, ""))
                        comando7.Parameters.AddWithValue("@cantidad", dcantidadxpiezas)
                        comando7.Parameters.AddWithValue("@existencia", Dstockproducto)
                        comando7.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
                        comando7.ExecuteNonQuery()
                        cn7.Close()
                    End While
                    cn3.Close()
                End While
                cnx1.Close()

                '------------------------------seleccionar la formula----------------------------------
                Dim cn8 As New SqlConnection
                cn8.ConnectionString = conection
                cn8.Open()
                Dim comando8 As New SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = " & IformulaPresentacion & "", cn8)
                Dim dr8 As SqlDataReader = comando8.ExecuteReader
                While dr8.Read()

                    Pxproducto = 0
                    Dpxproducto = 0
                    Dstockproducto = 0
                    Dstockproductolbs = 0

                    IProducto = dr8.Item(1)
                    Porcentaje = dr8.Item(3)
                    '--------------------------detectar produto en la formula---------------
                    Dim cnx4 As New SqlConnection
                    cnx4.ConnectionString = conection
                    cnx4.Open()
                    Dim comando4 As New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " & IProducto & "", cnx4)
                    Dim drCP As SqlDataReader = comando4.ExecuteReader
                    While drCP.Read()

                        Producto = drCP.Item(1)

                    End While
                    cnx4.Close()

                    '--------------------------------------------------------------------------
                    '----------calcular la cantidad del producto con base en el porcentaje de la formula -------
                    Pxproducto = ((Porcentaje / 100) * DCantidadTotalLB)
                    ' Kilos are computed only above 0.01 lb. At or below that, the kilo amount
                    ' stays 0 from the reset above while the pound amount is kept.
                    If CDbl(Pxproducto) > 0.01 Then
                        Pxproducto = Format(((Porcentaje / 100) * DCantidadTotalLB), "#.000000")
                        Dpxproducto = Format(((Porcentaje / 100) * DCantidadTotalKG), "#.000000")
                    End If

                    Dim cn9 As New SqlConnection
                    cn9.ConnectionString = conection
                    cn9.Open()
                    Dim cm9 As New SqlCommand("INSERT INTO Detalle_ProductosManifiesto(No_Factura, Codigo_Presentacion, Id_Producto, Producto, Cantidad, Porcentaje, TProducto, CantidadKG, Lote) VALUES (@factura, @codigo, @idproducto, @producto, @cantidad, @porcentaje, 'INGREDIENTES', @cantidadkg, @lote)", cn9)
                    cm9.Parameters.AddWithValue("@factura", TxtFolio.Text)
                    cm9.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
                    cm9.Parameters.AddWithValue("@idproducto", IProducto)
                    cm9.Parameters.AddWithValue("@producto", If(Producto, ""))
                    cm9.Parameters.AddWithValue("@cantidad", Pxproducto)
                    cm9.Parameters.AddWithValue("@porcentaje", Porcentaje)
                    cm9.Parameters.AddWithValue("@cantidadkg", Dpxproducto)
                    cm9.Parameters.AddWithValue("@lote", If(lote, ""))
                    cm9.ExecuteNonQuery()
                    cn9.Close()

                    Pxproducto = Format(Pxproducto * -1, "#.000000")

                    Dpxproducto = Format(Dpxproducto * -1, "#.000000")

                    '----------------calcular la existencia-------------------
                    '--------------- obtener stock de inventario -------------------------
                    Dim cnS3 As New SqlConnection
                    cnS3.ConnectionString = conection
                    cnS3.Open()
                    Dim cmds3 As New SqlCommand("SELECT Existencia, ExistenciaLBS FROM Movimientos_Inventario where Id_Movimiento = (SELECT MAX(Id_movimiento) from Movimientos_Inventario where Id_Producto  =  " & IProducto & ")", cnS3)
                    Dim drS3 As SqlDataReader = cmds3.ExecuteReader
                    While drS3.Read()

                        Dstockproducto = drS3.Item(0)
                        Dstockproductolbs = drS3.Item(1)

                    End While
                    cnS3.Close()
                    '-------------------------------------------------------------

                    Dstockproducto = (Dstockproducto + Dpxproducto)
                    Dstockproductolbs = (Dstockproductolbs + Pxproducto)

                    '------------------------------------------------------
                    Dim cnS2 As New SqlConnection
                    cnS2.ConnectionString = conection
                    cnS2.Open()
                    ' Here Cantidad and Existencia hold kilos, while CantidadLBS and ExistenciaLBS
                    ' hold pounds.
                    Dim cmdS2 As New SqlCommand("INSERT INTO Movimientos_Inventario(Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_operacion, Lote, Estatus, Almacen, Codigo_Presentacion) VALUES (@fecha,'SALIDAMANIFIESTO', @referencia, @idproducto, @producto, @cantidad, @existencia, @cantidadlbs, @existencialbs, 'SALIDAXMANIFIESTO', 'NA','ACTIVO','PT', @codigo)", cnS2)
                    cmdS2.Parameters.AddWithValue("@fecha", Format(Dfecha, "yyyy/MM/dd"))
                    cmdS2.Parameters.AddWithValue("@referencia", CInt(TxtFolio.Text))
                    cmdS2.Parameters.AddWithValue("@idproducto", IProducto)
                    cmdS2.Parameters.AddWithValue("@producto", If(Producto, ""))
                    cmdS2.Parameters.AddWithValue("@cantidad", Dpxproducto)
                    cmdS2.Parameters.AddWithValue("@existencia", Dstockproducto)
                    cmdS2.Parameters.AddWithValue("@cantidadlbs", Pxproducto)
                    cmdS2.Parameters.AddWithValue("@existencialbs", Dstockproductolbs)
                    cmdS2.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
                    cmdS2.ExecuteNonQuery()
                    cnS2.Close()
                End While
                cn8.Close()
                ' Clears only the body inputs; the header and grid stay for the next presentation.
                limpiarcajascuerpo()
            Else
                MsgBox("Este Producto ya esta en la lista", MsgBoxStyle.Information)
            End If
            ' cn serves only the duplicate count and stays open through all the inserts above.
            cn.Close()
        Else
            MsgBox("Algunos campos estan vacios", MsgBoxStyle.Information)
        End If
    End Sub
    ''' <summary>
    ''' Saves the manifest header once per invoice and adds the per-pallet materials. It then locks
    ''' the header and unlocks the body so presentations can be added against this invoice.
    ''' </summary>
    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        Dim Pallets As Decimal = 0
        Dim Codigo As String = ""
        ' The invoice must be non-empty and not "0", a client must be chosen, and the pallet count
        ' must be non-zero. The last test converts the text to a number.
        If TxtFolio.Text <> "" AndAlso TxtNPallets.Text <> "" AndAlso TxtNPallets.Text <> "" AndAlso TxtFolio.Text <> "0" AndAlso TxtCliente.Text <> "" AndAlso TxtNPallets.Text <> 0 Then
            Dim Dfecha As Date = FechaLotificacion.Text
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()

            Dim cmd As New SqlCommand("SELECT count(*) FROM SalidaPorManifiesto where No_factura = @factura", cn)
            cmd.Parameters.AddWithValue("@factura", TxtFolio.Text)
            Dim folio As Integer
            folio = cmd.ExecuteScalar
            cn.Close()
            ' An existing invoice is refused, so the header and its pallet materials are inserted
            ' only once.
            If folio = 0 Then
                Dim cn3 As New SqlConnection
                cn3.ConnectionString = conection
                cn3.Open()
                Dim cmd3 As New SqlCommand("INSERT INTO SalidaPorManifiesto(No_Factura, Fecha, No_Pedido, No_pallets, Cliente) VALUES (@factura, @fecha, @pedido, @pallets, @cliente)", cn3)
                cmd3.Parameters.AddWithValue("@factura", TxtFolio.Text)
                cmd3.Parameters.AddWithValue("@fecha", Format(Dfecha, "yyyy/MM/dd"))
                cmd3.Parameters.AddWithValue("@pedido", TxtNPedido.Text)
                cmd3.Parameters.AddWithValue("@pallets", TxtNPallets.Text)
                cmd3.Parameters.AddWithValue("@cliente", TxtCliente.Text)
                cmd3.ExecuteNonQuery()
                cn3.Close()
                '-------------------------------------------------------------inserta materiales ------------------------------------------------------
                Dim cn1 As New SqlConnection
                cn1.ConnectionString = conection
                cn1.Open()
                ' Every row of CantidadporPallet is applied to each manifest: column 1 is the
                ' product name, column 2 the quantity, and column 3 is stored as TProducto.
                Dim cmd2 As New SqlCommand("SELECT * FROM CantidadporPallet", cn1)
                Dim dr As SqlDataReader = cmd2.ExecuteReader
                While dr.Read()

                    Producto = dr.Item(1)
                    Pallets = dr.Item(2)
                    Codigo = dr.Item(3)

                    Dim cn2 As New SqlConnection
                    cn2.ConnectionString = conection
                    cn2.Open()
                    Dim cmd1 As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", cn2)
                    cmd1.Parameters.AddWithValue("@producto", If(Producto, ""))
                    Dim dr1 As SqlDataReader = cmd1.ExecuteReader
                    While dr1.Read()

                        ' If no catalog product matches the name, IProducto keeps its previous
                        ' value.
                        IProducto = dr1.Item(0)

                    End While
                    cn2.Close()
                    ' These two products count once per manifest; every other material is per
                    ' pallet. Example: 4 per pallet with 10 pallets gives 40.
                    If Producto <> "TERMOGRAFO" And Producto <> "CANDADO PARA CONTENEDOR" Then

                        Pallets = Pallets * CInt(TxtNPallets.Text)

                    End If

                    Dim cn4 As New SqlConnection
                    cn4.ConnectionString = conection
                    cn4.Open()
                    ' TxtCodigo is cleared by Nuevo, so these rows are keyed by the invoice alone.
                    ' Removing a presentation leaves them; deleting the manifest removes them. No
                    ' inventory movement is written for them here.
                    Dim cmd4 As New SqlCommand("INSERT INTO Detalle_ProductosManifiesto(No_Factura, Codigo_Presentacion, Id_Producto, Producto, Cantidad, Porcentaje, TProducto) VALUES (@factura, @codigo, @idproducto, @producto, @cantidad, 0, @tproducto)", cn4)
                    cmd4.Parameters.AddWithValue("@factura", TxtFolio.Text)
                    cmd4.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
                    cmd4.Parameters.AddWithValue("@idproducto", IProducto)
                    cmd4.Parameters.AddWithValue("@producto", If(Producto, ""))
                    cmd4.Parameters.AddWithValue("@cantidad", Pallets)
                    cmd4.Parameters.AddWithValue("@tproducto", If(Codigo, ""))
                    cmd4.ExecuteNonQuery()
                    cn4.Close()
                End While
                cn1.Close()
                BtnGuardar.Enabled = False
                desbloquear_cuerpo()
                bloquear_encabezado()
                ' Refreshes the list form's default instance so the new manifest appears there.
                FrmListadoSalidaPorManifiesto.consulta_Manifiesto()


            Else
                MsgBox("No factura ya existe, favor de verificar", MsgBoxStyle.Critical)
            End If
        Else
            MsgBox(" Falta Informacion, favor de verificar")
        End If

    End Sub
    Private Sub PanelPresentaciones_Paint(sender As Object, e As PaintEventArgs) Handles PanelPresentaciones.Paint

    End Sub
    ''' <summary>
    ''' Builds an Excel sheet for the invoice in TxtFolio from the saved rows. It has a fixed
    ''' heading in B2:M7, one block per presentation from row 10, and a per-product total table in
    ''' columns P to U. Excel is left open and visible, and nothing is saved.
    ''' </summary>
    Private Sub BtnImprimir_Click(sender As Object, e As EventArgs) Handles BtnImprimir.Click
        Dim idetalle As Integer = 6
        Dim Sigiuiente As Integer = 0
        Dim Iingredientes As Integer = 1
        Dim DCantidad As Decimal = 0
        Dim DCantidadTotal As Decimal = 0
        Dim DCantidadKG As Decimal = 0
        Dim DCantidadTotalKG As Decimal = 0
        Dim ObjetoExcel As Excel.Application
        Dim libro As Excel.Workbook
        Dim unidadmedida As String = ""
        Dim hoja As Excel.Worksheet
        Dim IformulaPresentacion As Integer = 0
        Dim DRendimiento As Decimal = 0
        Dim Porcentaje As Decimal = 0
        Dim dcantidadingxpaquete As Decimal = 0
        Dim dcantidadking As Decimal = 0
        Dim icantidadxpallet As Integer = 0
        Dim icantidadxcaja As Integer = 0
        Dim dcantidadxkg As Decimal = 0
        Dim dcantidadxkglb As Decimal = 0
        Dim iunidadmedida2 As Integer = 0
        Dim spresentacion2 As String = ""
        Dim dcantidadxpallet2 As Decimal = 0
        Dim dcantidadxcajas As Decimal = 0
        Dim iformulapiezas As Integer = 0
        Dim dcantidadxpiezas As Decimal = 0
        Dim sunidadpresentacion As String = ""
        Dim dcantidadxcajaskg As Decimal = 0
        Dim icajas As Integer = 0
        Dim inpiezas As Integer = 0
        ObjetoExcel = New Excel.Application()
        ObjetoExcel.Visible = True
        libro = ObjetoExcel.Workbooks.Add
        hoja = CType(libro.Worksheets.Add(), Excel.Worksheet)
        hoja.Name = "DISPERSION"
        ' Only the last name assigned stays on the sheet.
        hoja.Name = "REPORTE"

        hoja.Range("B2:C7").Merge()
        hoja.Range("D2:M3").Merge()
        hoja.Range("D2:M3").Interior.ColorIndex = 14
        hoja.Range("D2:M3").Font.ColorIndex = 2
        hoja.Range("D4:J5").Merge()
        hoja.Range("K4:M5").Merge()
        hoja.Range("D6:E6").Merge()
        hoja.Range("F6:G6").Merge()
        hoja.Range("H6:I6").Merge()
        hoja.Range("J6:K6").Merge()
        hoja.Range("L6:M6").Merge()
        hoja.Range("D7:E7").Merge()
        hoja.Range("F7:G7").Merge()
        hoja.Range("H7:I7").Merge()
        hoja.Range("J7:K7").Merge()
        hoja.Range("L7:M7").Merge()
        hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).WrapText = True
        hoja.Range("D2:M7").Font.Name = "Arial"
        hoja.Range("D2:M3").Value = "EMPRESA EJEMPLO S.A."
        hoja.Range("D2:M3").Font.Bold = True
        hoja.Range("D2:M3").Font.Italic = True
        hoja.Range("D2:M3").Font.Size = 20
        hoja.Range("D2:M3").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("D4:J5").Value = "Reporte de Ingredientes y Materiales por Manifiesto"
        hoja.Range("D4:J5").Font.Size = 16
        hoja.Range("D4:J5").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("K4:M5").Font.Name = "Arial Narrow"
        hoja.Range("K4:M5").Value = "Av. Principal No.100 Col. Centro C.P. 00000 Ciudad Modelo, Edo. Mex."
        hoja.Range("K4:M5").Font.Size = 12
        hoja.Range("K4:M5").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("D6:E6").Value = "Fecha de Emision:"
        hoja.Range("D6:E6").Font.Size = 12
        hoja.Range("D6:E6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("F6:G6").Value = "Ultima Emision:"
        hoja.Range("F6:G6").Font.Size = 12
        hoja.Range("F6:G6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("H6:I6").Value = "Núm. de Revisión:"
        hoja.Range("H6:I6").Font.Size = 12
        hoja.Range("H6:I6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("J6:K6").Value = "PRODUCTO"
        hoja.Range("J6:K6").Font.Size = 12
        hoja.Range("J6:K6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("L6:M6").Value = "Pagina:"
        hoja.Range("L6:M6").Font.Size = 12
        hoja.Range("L6:M6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("D7:E7").Value = "19 NOV 2019"
        hoja.Range("D7:E7").Font.Size = 12
        hoja.Range("D7:E7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("F7:G7").Value = "NA"
        hoja.Range("F7:G7").Font.Size = 12
        hoja.Range("F7:G7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("H7:I7").Value = "00"
        hoja.Range("H7:I7").Font.Size = 12
        hoja.Range("H7:I7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("J7:K7").Value = "Guacamole"
        hoja.Range("J7:K7").Font.Size = 12
        hoja.Range("J7:K7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("L7:M7").Value = "1 de 1"
        hoja.Range("L7:M7").Font.Size = 12
        hoja.Range("L7:M7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, CType(70, Single), CType(25, Single), CType(100, Single), CType(80, Single))
        idetalle = 10


        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim comando As New SqlCommand("SELECT * FROM Detalle_SalidaPorManifiesto WHERE No_Factura = @factura", cn)
        comando.Parameters.AddWithValue("@factura", TxtFolio.Text)
        Dim dr As SqlDataReader = comando.ExecuteReader

        While dr.Read()

            ' Each presentation block starts below whichever side finished lower last time:
            ' Sigiuiente for the packaging list, idetalle for the ingredient list.
            If Sigiuiente > idetalle Then
                idetalle = Sigiuiente
            End If

            hoja.Cells(idetalle, 1) = "CODIGO"
            hoja.Cells(idetalle, 1).interior.ColorIndex = 43
            hoja.Range(hoja.Cells(idetalle, 1), hoja.Cells(idetalle, 2)).Merge()

            hoja.Cells(idetalle, 3) = "PRESENTACION"
            hoja.Cells(idetalle, 3).interior.ColorIndex = 43
            hoja.Range(hoja.Cells(idetalle, 3), hoja.Cells(idetalle, 5)).Merge()

            hoja.Cells(idetalle, 6) = "CAJAS"
            hoja.Cells(idetalle, 6).interior.ColorIndex = 43
            hoja.Range(hoja.Cells(idetalle, 6), hoja.Cells(idetalle, 7)).Merge()

            hoja.Cells(idetalle, 8) = "PIEZAS"
            hoja.Cells(idetalle, 8).interior.ColorIndex = 43
            hoja.Range(hoja.Cells(idetalle, 8), hoja.Cells(idetalle, 9)).Merge()

            hoja.Cells(idetalle, 10) = "PESO NETO LB"
            hoja.Cells(idetalle, 10).interior.ColorIndex = 43
            hoja.Range(hoja.Cells(idetalle, 10), hoja.Cells(idetalle, 11)).Merge()

            hoja.Cells(idetalle, 12) = "PESO NETO KG"
            hoja.Cells(idetalle, 12).interior.ColorIndex = 43
            hoja.Range(hoja.Cells(idetalle, 12), hoja.Cells(idetalle, 13)).Merge()

            hoja.Range(hoja.Cells(idetalle, 1), hoja.Cells(idetalle, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(idetalle, 1), hoja.Cells(idetalle, 13)).WrapText = True

            idetalle = idetalle + 1

            hoja.Cells(idetalle, 1) = dr.Item(2)
            hoja.Range(hoja.Cells(idetalle, 1), hoja.Cells(idetalle, 2)).Merge()

            hoja.Cells(idetalle, 3) = dr.Item(3)
            hoja.Range(hoja.Cells(idetalle, 3), hoja.Cells(idetalle, 5)).Merge()

            hoja.Cells(idetalle, 6) = dr.Item(4)
            hoja.Range(hoja.Cells(idetalle, 6), hoja.Cells(idetalle, 7)).Merge()

            hoja.Cells(idetalle, 8) = dr.Item(5)
            hoja.Range(hoja.Cells(idetalle, 1), hoja.Cells(idetalle, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(idetalle, 1), hoja.Cells(idetalle, 13)).WrapText = True
            hoja.Range(hoja.Cells(idetalle, 8), hoja.Cells(idetalle, 9)).Merge()

            hoja.Cells(idetalle, 10) = dr.Item(6)
            hoja.Range(hoja.Cells(idetalle, 10), hoja.Cells(idetalle, 11)).Merge()

            hoja.Cells(idetalle, 12) = dr.Item(7)
            hoja.Range(hoja.Cells(idetalle, 12), hoja.Cells(idetalle, 13)).Merge()


            ' The code from the stored detail row is looked up again to get its packaging and
            ' formula.
            SPresentacion = dr.Item(2)
            ' Pallets come from the form, not from the stored header, so the form must show this
            ' manifest's pallet count.
            Dim Cantidadpallets As Decimal = TxtNPallets.Text
            Dim CantidadCajas As Decimal = dr.Item(4)
            Dim CantidadPiezas As Decimal = dr.Item(5)
            Dim DCantidadLibras As Decimal = dr.Item(6)
            Dim DCantidadKilos As Decimal = dr.Item(7)

            '-----------------------------------agregar materiales ------------------------
            idetalle = idetalle + 2
            hoja.Cells(idetalle, 2) = "INGREDIENTES"
            hoja.Cells(idetalle, 2).interior.ColorIndex = 43
            hoja.Range(hoja.Cells(idetalle, 2), hoja.Cells(idetalle, 7)).Merge()
            hoja.Range(hoja.Cells(idetalle, 2), hoja.Cells(idetalle, 7)).HorizontalAlignment = Excel.Constants.xlCenter

            hoja.Cells(idetalle, 9) = "MATERIALES ENVASADO"
            hoja.Cells(idetalle, 9).interior.ColorIndex = 43
            hoja.Range(hoja.Cells(idetalle, 9), hoja.Cells(idetalle, 12)).Merge()
            hoja.Range(hoja.Cells(idetalle, 9), hoja.Cells(idetalle, 12)).HorizontalAlignment = Excel.Constants.xlCenter
            idetalle = idetalle + 1

            hoja.Cells(idetalle, 2) = "PRODUCTO"
            hoja.Cells(idetalle, 2).Interior.ColorIndex = 43
            hoja.Range(hoja.Cells(idetalle, 2), hoja.Cells(idetalle, 4)).Merge()
            hoja.Cells(idetalle, 5) = "%"
            hoja.Cells(idetalle, 5).Interior.ColorIndex = 43
            hoja.Cells(idetalle, 6) = "LIBRAS"
            hoja.Cells(idetalle, 6).Interior.ColorIndex = 43
            hoja.Cells(idetalle, 7) = "KILOS"
            hoja.Cells(idetalle, 7).Interior.ColorIndex = 43
            hoja.Range(hoja.Cells(idetalle - 1, 2), hoja.Cells(idetalle, 7)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(idetalle - 1, 2), hoja.Cells(idetalle, 7)).WrapText = True

            hoja.Cells(idetalle, 9) = "PRODUCTO"
            hoja.Cells(idetalle, 9).Interior.ColorIndex = 43
            hoja.Range(hoja.Cells(idetalle, 9), hoja.Cells(idetalle, 11)).Merge()
            hoja.Cells(idetalle, 12) = "CANTIDAD"
            hoja.Cells(idetalle, 12).Interior.ColorIndex = 43
            hoja.Range(hoja.Cells(idetalle - 1, 9), hoja.Cells(idetalle, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(idetalle - 1, 9), hoja.Cells(idetalle, 12)).WrapText = True
            idetalle = idetalle + 1
            Iingredientes = idetalle

            '---------------------consultar materiales de envasado de la presentacion ------------------------
            Dim cn2 As New SqlConnection
            cn2.ConnectionString = conection
            cn2.Open()
            Dim comando2 As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @codigo", cn2)
            comando2.Parameters.AddWithValue("@codigo", If(SPresentacion, ""))
            Dim dr2 As SqlDataReader = comando2.ExecuteReader

            While dr2.Read()
                IPresentacion = dr2.Item(0)
                ICantidad = dr2.Item(5)
                IformulaPresentacion = dr2.Item(8)
                iformulapiezas = dr2.Item(6)
                icantidadxpallet = dr2.Item(2)
                icantidadxcaja = dr2.Item(3)
                '-------seleccionar unidad de medida de presentacion------
                Dim cna As New SqlConnection()
                cna.ConnectionString = conection
                cna.Open()
                Dim comandoa As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & iformulapiezas & "", cna)
                Dim dra As SqlDataReader = comandoa.ExecuteReader
                While dra.Read()
                    unidadmedida = dra.Item(1)
                End While
                cna.Close()

                Dim cn3 As New SqlConnection()
                cn3.ConnectionString = conection
                cn3.Open()
                Dim comando3 As New SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = " & IPresentacion & "", cn3)
                Dim dr3 As SqlDataReader = comando3.ExecuteReader

                While dr3.Read()

                    IProducto = dr3.Item(2)
                    dcantidadxpiezas = dr3.Item(4)
                    Dim estatus As String = dr3.Item(5)

                    '-------------------------produucto-----------------------
                    Dim cn4 As New SqlConnection()
                    cn4.ConnectionString = conection
                    cn4.Open()
                    Dim comando4 As New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " & IProducto & "", cn4)
                    Dim dr4 As SqlDataReader = comando4.ExecuteReader
                    While dr4.Read()
                        Producto = dr4.Item(1)
                    End While
                    cn4.Close()
                    '------------------------------------------------------


                    If estatus = "PALLET" Then
                        dcantidadxpiezas = dcantidadxpiezas * Cantidadpallets
                    ElseIf estatus = "CAJA" Then
                        ' CAJA quantities are the per-box amount times the row's boxes, as
                        ' stored and deducted when the presentation was added.
                        dcantidadxpiezas = dcantidadxpiezas * CantidadCajas
                    ElseIf estatus = "PIEZA" Then
                        dcantidadxpiezas = CantidadPiezas
                    End If

                    hoja.Cells(idetalle, 9) = Producto
                    hoja.Cells(idetalle, 12) = dcantidadxpiezas
                    hoja.Range(hoja.Cells(idetalle, 9), hoja.Cells(idetalle, 11)).Merge()
                    hoja.Range(hoja.Cells(idetalle, 9), hoja.Cells(idetalle, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    hoja.Range(hoja.Cells(idetalle, 9), hoja.Cells(idetalle, 12)).WrapText = True
                    idetalle = idetalle + 1

                End While
                cn3.Close()
                idetalle = idetalle + 2
                ' Sigiuiente keeps the row two below the last packaging line. The next block
                ' starts there if the packaging side ran lower than the ingredient side.
                Sigiuiente = idetalle
                idetalle = Iingredientes
            End While
            cn2.Close()

            '------------------------consultar ingredientes de la formula----------------------
            Dim cn5 As New SqlConnection()
            cn5.ConnectionString = conection
            cn5.Open()
            Dim comando5 As New SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = " & IformulaPresentacion & "", cn5)
            Dim dr5 As SqlDataReader = comando5.ExecuteReader
            While dr5.Read()
                IProducto = dr5.Item(1)
                Porcentaje = dr5.Item(3)
                Dim cn4 As New SqlConnection()
                cn4.ConnectionString = conection
                cn4.Open()
                Dim comando4 As New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " & IProducto & "", cn4)
                Dim dr4 As SqlDataReader = comando4.ExecuteReader
                While dr4.Read()
                    Producto = dr4.Item(1)
                End While
                cn4.Close()
                ' Ingredient amounts are recomputed from the stored net weights. Kilos are updated
                ' only above 0.001 lb.
                DCantidad = (Porcentaje / 100) * DCantidadLibras
                If CDbl(DCantidad) > 0.001 Then
                    DCantidad = ((Porcentaje / 100) * DCantidadLibras)
                    DCantidadKG = (Porcentaje / 100) * DCantidadKilos
                End If

                hoja.Cells(idetalle, 2) = Producto
                hoja.Range(hoja.Cells(idetalle, 2), hoja.Cells(idetalle, 4)).Merge()
                hoja.Cells(idetalle, 5) = Porcentaje
                hoja.Cells(idetalle, 6) = DCantidad
                hoja.Cells(idetalle, 7) = DCantidadKG
                hoja.Range(hoja.Cells(idetalle, 2), hoja.Cells(idetalle, 4)).Merge()
                hoja.Range(hoja.Cells(idetalle, 2), hoja.Cells(idetalle, 7)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                hoja.Range(hoja.Cells(idetalle, 2), hoja.Cells(idetalle, 7)).WrapText = True
                idetalle = idetalle + 1
            End While
            cn5.Close()
            ' Leaves one blank row before the next presentation block.
            idetalle = idetalle + 1
        End While
        cn.Close()

        ' The totals table starts at row 11, to the right of the blocks, which end at column M.
        idetalle = 11
        hoja.Cells(idetalle, 16) = "PRODUCTO"
        hoja.Cells(idetalle, 19) = "LIBRAS"
        hoja.Cells(idetalle, 20) = "KILOGRAMOS"
        hoja.Cells(idetalle, 21) = "TIPO PRODUCTO"
        hoja.Cells(idetalle, 16).Font.Bold = True
        hoja.Cells(idetalle, 19).Font.Bold = True
        hoja.Cells(idetalle, 20).Font.Bold = True
        idetalle = idetalle + 1

        Dim cn11 As New SqlConnection
        cn11.ConnectionString = conection
        cn11.Open()
        ' Sums per product and type over every detail product of the invoice, including pallet
        ' materials and packaging.
        Dim cmd13 As New SqlCommand("SELECT   producto, sum(Cantidad), sum(CantidadKG), Tproducto FROM Detalle_ProductosManifiesto where No_Factura = @factura GROUP BY Producto, Tproducto ", cn11)
        cmd13.Parameters.AddWithValue("@factura", TxtFolio.Text)
        Dim dr13 As SqlDataReader = cmd13.ExecuteReader

        While dr13.Read()

            hoja.Cells(idetalle, 16) = dr13.Item(0)
            hoja.Cells(idetalle, 19) = dr13.Item(1)
            hoja.Cells(idetalle, 20) = dr13.Item(2)
            hoja.Cells(idetalle, 21) = dr13.Item(3)
            idetalle = idetalle + 1

        End While
        cn11.Close()

        MsgBox("Reporte generado exitosamente")
    End Sub


    ''' <summary>
    ''' The shared search values are set before ShowDialog, which blocks until FrmBuscar closes.
    ''' </summary>
    Private Sub BtnBuscaCliente_Click(sender As Object, e As EventArgs) Handles BtnBuscaCliente.Click
        Buscar = "CLIENTE"
        BusquedaProducto = "SALIDAXMANIFIESTO"
        FrmBuscar.Label9.Text = "Codigo Cliente"
        FrmBuscar.ShowDialog()
    End Sub

    ''' <summary>
    ''' Starts a new manifest with the header open and the body locked until Guardar.
    ''' </summary>
    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        BtnGuardar.Enabled = True
        formato_Presentaciones()
        limpiarcajasencabezado()
        limpiarcajascuerpo()
        bloquear_cuerpo()
        desbloquear_encabezado()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub BtnQuitarPresentacion_Click(sender As Object, e As EventArgs) Handles BtnQuitarPresentacion.Click
        If DatosPresentaciones.RowCount > 0 Then
            Dim resp As DialogResult
            resp = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)
            If resp = DialogResult.OK Then
                ' Column 0 holds the presentation code, as laid out in formato_Presentaciones.
                codigopresentacion = DatosPresentaciones.Item(0, DatosPresentaciones.CurrentRow.Index).Value
                '-------------------------------------quitar los datos almacenes de los inventarios --------------------------------

                Dim cn3 As New SqlConnection
                cn3.ConnectionString = conection
                cn3.Open()
                Dim cmd3 As New SqlCommand("SELECT  * FROM Detalle_ProductosManifiesto where No_Factura = @factura and Codigo_Presentacion = @codigo", cn3)
                cmd3.Parameters.AddWithValue("@factura", TxtFolio.Text)
                cmd3.Parameters.AddWithValue("@codigo", If(codigopresentacion, ""))
                Dim dr3 As SqlDataReader = cmd3.ExecuteReader

                While dr3.Read()

                    IProducto = dr3.Item(3)
                    Cantidad = dr3.Item(8)
                    CantidadLBS = dr3.Item(5)
                    lote = dr3.Item(9)

                End While
                cn3.Close()


                Dim cn4 As New SqlConnection
                cn4.ConnectionString = conection
                cn4.Open()
                ' Product details and SALIDAMANIFIESTO movements for this invoice and code are
                ' deleted before the presentation row itself.
                Dim com As New SqlCommand("DELETE FROM Detalle_ProductosManifiesto where No_Factura = @factura and codigo_Presentacion= @codigo ", cn4)
                com.Parameters.AddWithValue("@factura", TxtFolio.Text)
                com.Parameters.AddWithValue("@codigo", If(codigopresentacion, ""))
                com.ExecuteNonQuery()
                com = New SqlCommand("DELETE FROM Movimientos_Inventario where Referencia = @factura and Operacion = 'SALIDAMANIFIESTO' and codigo_Presentacion= @codigo", cn4)
                com.Parameters.AddWithValue("@factura", TxtFolio.Text)
                com.Parameters.AddWithValue("@codigo", If(codigopresentacion, ""))
                com.ExecuteNonQuery()
                cn4.Close()

                '-------------------------------------------------------------------------------------------------------------------

                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim com3 As New SqlCommand("DELETE FROM Detalle_SalidaPorManifiesto where No_Factura = @factura and codigo_Presentacion= @codigo ", cn)
                com3.Parameters.AddWithValue("@factura", TxtFolio.Text)
                com3.Parameters.AddWithValue("@codigo", If(codigopresentacion, ""))
                com3.ExecuteNonQuery()
                cn.Close()
                ' The grid row is removed only after the deletes, so a failing delete leaves it
                ' visible.
                DatosPresentaciones.Rows.Remove(DatosPresentaciones.CurrentRow)
                MsgBox("Registro eliminado")
            End If
        End If
    End Sub

    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        Dim idelete As Integer = 0
        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim cmd As New SqlCommand("SELECT count(*) FROM SalidaPorManifiesto where No_factura = @factura", cn)
        cmd.Parameters.AddWithValue("@factura", TxtFolio.Text)
        Dim folio As Integer
        folio = cmd.ExecuteScalar
        ' Nothing is deleted unless a header with this invoice exists.
        If folio = 0 Then
            MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
        Else
            Dim resp As DialogResult
            resp = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)

            If resp = DialogResult.OK Then

                Dim cn3 As New SqlConnection
                cn3.ConnectionString = conection
                cn3.Open()
                ' Removes every row tied to the invoice: product details, presentation details,
                ' the header, then its SALIDAMANIFIESTO movements.
                Dim cm3 As New SqlCommand("DELETE FROM Detalle_ProductosManifiesto where No_factura = @factura ", cn3)
                cm3.Parameters.AddWithValue("@factura", TxtFolio.Text)
                cm3.ExecuteNonQuery()
                cm3 = New SqlCommand("DELETE FROM Detalle_SalidaPorManifiesto where No_factura = @factura ", cn3)
                cm3.Parameters.AddWithValue("@factura", TxtFolio.Text)
                cm3.ExecuteNonQuery()
                cm3 = New SqlCommand("DELETE FROM SalidaPorManifiesto where No_Factura = @factura ", cn3)
                cm3.Parameters.AddWithValue("@factura", TxtFolio.Text)
                cm3.ExecuteNonQuery()
                cm3 = New SqlCommand("DELETE FROM Movimientos_Inventario where Referencia = @factura and Operacion = 'SALIDAMANIFIESTO'", cn3)
                cm3.Parameters.AddWithValue("@factura", TxtFolio.Text)
                cm3.ExecuteNonQuery()
                cn3.Close()
                MsgBox("Registro Eliminado")
                limpiarcajascuerpo()
                limpiarcajasencabezado()
                bloquear_cuerpo()
                desbloquear_encabezado()
                formato_Presentaciones()
                BtnGuardar.Enabled = True
                FrmListadoSalidaPorManifiesto.consulta_Manifiesto()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus like Tab; a zero from LetrasNumeros rejects the key.
    ''' </summary>
    Private Sub TxtFolio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFolio.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim campo As Short = Asc(e.KeyChar)
        campo = LetrasNumeros(campo)
        If campo = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus like Tab; a zero from Numeros rejects the key.
    ''' </summary>
    Private Sub TxtNPedido_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtNPedido.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim campo As Short = Asc(e.KeyChar)
        campo = Numeros(campo)
        If campo = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus like Tab; a zero from Numeros rejects the key.
    ''' </summary>
    Private Sub TxtNPallets_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtNPallets.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim campo As Short = Asc(e.KeyChar)
        campo = Numeros(campo)
        If campo = 0 Then
            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus like Tab; a zero from NumerosDecimales rejects the key.
    ''' </summary>
    Private Sub TxtCajas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCajas.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim campo As Short = Asc(e.KeyChar)
        campo = NumerosDecimales(campo)
        If campo = 0 Then
            e.Handled = True

        End If
    End Sub

    Private Sub TxtCajas_TextChanged(sender As Object, e As EventArgs) Handles TxtCajas.TextChanged

    End Sub

End Class
