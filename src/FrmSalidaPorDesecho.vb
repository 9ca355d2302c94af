Imports Excel = Microsoft.Office.Interop.Excel

Public Class FrmSalidaPorDesecho
    Dim Merma As Decimal = 0
    Dim Necesarios As Decimal = 0
    Dim NecesariosKgs As Decimal = 0
    Dim IReciba As Integer = 0
    Dim SPresentacion As String = ""
    Dim IPresentacion As Integer = 0
    Dim IPiezasxCaja As Integer = 0
    Dim ICajasxPallet As Integer = 0
    Dim Iformula As Integer = 0
    Dim Imaterial As Integer = 0
    Dim existenciakgs As Decimal = 0
    Dim ICantidad As Integer = 0
    Dim IUnidadMedida As Integer = 0
    Dim SUnidadMedida As String = ""
    Dim DRendimientoFVerde As Decimal = 0
    Dim DDiferienciaKG As Decimal = 0
    Dim DPorcentajeKG As Decimal = 0
    Dim DTotalKgs As Decimal = 0
    Dim SBolsaCharola As String = ""
    Dim STapa As String = ""
    Dim SFilm As String = ""

    Private Sub consulta_UnidadMedida()
        Dim cn As New SqlClient.SqlConnection
        cn.ConnectionString = conection
        cn.Open()

        Dim cmd = New SqlClient.SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & IUnidadMedida & "", cn)
        Dim dr = cmd.ExecuteReader
        While dr.Read()
            SUnidadMedida = dr(1)
        End While
        cn.Close()
    End Sub
    Private Sub consulta_presentaciones()

        Dim cn = New SqlClient.SqlConnection
        cn.ConnectionString = conection
        cn.Open()

        Dim cmd = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @Codigo", cn)
        cmd.Parameters.AddWithValue("@Codigo", TxtCodigo.Text)
        Dim dr = cmd.ExecuteReader
        While dr.Read()
            IPresentacion = dr(0)
            IPiezasxCaja = dr(2)
            ICajasxPallet = dr(3)
            ICantidad = dr(5)
            IUnidadMedida = dr(6)
        End While
        cn.Close()

    End Sub
    Private Sub limpiarcajascuerpo()
        TxtCodigo.Text = ""
        LblPresentacion.Text = ""
        TxtPiezas.Text = "0"
    End Sub
    Private Sub limpiarcajasencabezado()
        TxtFolio.Text = "0"
    End Sub
    Sub bloquear_cuerpo()
        TxtCodigo.Enabled = False
        LblPresentacion.Enabled = False
        TxtPiezas.Enabled = False
        BtnPresentacion.Enabled = False
        BtnFormula.Enabled = False
        BtnAgregarPresentacion.Enabled = False
        BtnQuitarPresentacion.Enabled = False
    End Sub
    Sub desbloquear_cuerpo()
        TxtCodigo.Enabled = True
        LblPresentacion.Enabled = True
        TxtPiezas.Enabled = True
        BtnPresentacion.Enabled = True
        BtnFormula.Enabled = True
        BtnAgregarPresentacion.Enabled = True
        BtnQuitarPresentacion.Enabled = True
    End Sub
    Sub bloquear_encabezado()
        TxtFolio.Enabled = False
        CmbTSalida.Enabled = False
        TxtObservaciones.Enabled = False
    End Sub
    Sub desbloquear_encabezado()
        TxtFolio.Enabled = True
        CmbTSalida.Enabled = True
        TxtObservaciones.Enabled = True

    End Sub
    Private Sub formato_Presentaciones() 'definir grid rendimiento
        With DatosPresentaciones
            .Columns.Clear()
            .Columns.Add("PRODUCTO", "CODIGO") ' 0
            .Columns.Add("PORCENTAJE", "PRESENTACION") ' 1
            .Columns.Add("PIEZAS", "LIBRAS / PIEZAS") ' 2
            .Columns.Add("KG", "PESO NETO EN LB") ' 3
            .Columns.Add("KG", "PESO NETO EN KG") ' 4
            .Columns.Add("PIEZAS", "BOLSA / CHAROLA") ' 5
            .Columns.Add("KG", "TAPA") ' 6
            .Columns.Add("KG", "FILM") ' 7
            .Columns(0).Width = 150
            .Columns(1).Width = 250
            .Columns(2).Width = 100
            .Columns(3).Width = 100
            .Columns(4).Width = 100
            .Columns(5).Width = 100
            .Columns(6).Width = 100
            .Columns(7).Width = 100
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With
    End Sub

    Private Sub FrmSalidaPorDesecho_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RLibras.Checked = True
        formato_Presentaciones()
    End Sub


    Private Sub BtnFormula_Click(sender As Object, e As EventArgs) Handles BtnFormula.Click
        'BUSCAR FORMULA
        Buscar = "FORMULA"
        BusquedaProducto = "FORMULA3"
        FrmBuscar.Label9.Text = "Codigo Formula"
        FrmBuscar.ShowDialog()
    End Sub

    Private Sub BtnPresentacion_Click(sender As Object, e As EventArgs) Handles BtnPresentacion.Click
        Buscar = "PRESENTACIONESBATCH"
        BusquedaProducto = "SALIDADESECHO"
        referencia = TxtFormula.Text
        FrmBuscar.Label9.Text = "Codigo Presentacion"
        FrmBuscar.Datos_Busqueda.Size = New Size(520, 192)
        FrmBuscar.Datos_Busqueda.RowHeadersVisible = False
        FrmBuscar.Size = New Size(530, 230)
        FrmBuscar.ShowDialog()
    End Sub

    Private Sub BtnAgregarPresentacion_Click(sender As Object, e As EventArgs) Handles BtnAgregarPresentacion.Click

        Dim PesoNetoLB As Decimal = 0
        Dim PesoNetoKG As Decimal = 0
        Dim TipoEmpaque As String = ""
        Dim Bolsas As Integer = 0
        Dim EUnidadMedida As Integer = 0
        Dim PiezasNecesarias As Decimal = 0
        Dim UniMedEmpaque As String = ""
        Dim Existencia As Decimal = 0
        Dim ExiLB As Decimal = 0
        Dim fecha_Ingreso As Date = FechaLotificacion.Text
        Dim Piezas As Integer = 0
        Dim Cantidad_Insumos As Decimal = 0
        Dim Cantidad_Insumos_KG As Decimal = 0

        If TxtCodigo.Text <> "" And TxtPiezas.Text <> "" And TxtLibras.Text <> "" Then

            Dim presentacion_Encabezado As String = TxtCodigo.Text 'OBTENER CODIGO DE PRESENTACION IRRADIADA
            Presentacion = LblPresentacion.Text 'OBTENER PRESENTACION IRRADIADA

            Call consulta_presentaciones()  'CONSULTAR CATALOGO DE PRESENTACIONES DE PRODUCTOS
            Call consulta_UnidadMedida()  'CONSULTAR UNIDAD DE MEDIDA

            If RPiezas.Checked = True Then
                Piezas = TxtPiezas.Text
                If SUnidadMedida = "LIBRAS" Then
                    PesoNetoLB = Format(ICantidad * Piezas, "#.0000")
                ElseIf SUnidadMedida = "ONZAS" Then
                    PesoNetoLB = Format((ICantidad / 16) * Piezas, "#.0000")
                End If
                Cantidad_Insumos_KG = PesoNetoLB
                PesoNetoKG = Format(((CDbl(Cantidad_Insumos_KG) * 0.4535)), "#.0000")
            ElseIf RLibras.Checked = True Then
                Piezas = TxtLibras.Text
                PesoNetoLB = TxtLibras.Text 'INGRESA DIRECTAMENTE EN LIBRAS 
                Cantidad_Insumos_KG = PesoNetoLB
                PesoNetoKG = Format(((CDbl(Cantidad_Insumos_KG) * 0.4535)), "#.0000")
            End If

            If ChkBolsaCharola.Checked = True Then
                SBolsaCharola = "SI"
            Else
                SBolsaCharola = "NO"
            End If

            If ChkTapa.Checked = True Then
                STapa = "SI"
            Else
                STapa = "NO"
            End If

            If ChkFilm.Checked = True Then
                SFilm = "SI"
            Else
                SFilm = "NO"
            End If

            Dim cn As New SqlClient.SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cmd = New SqlClient.SqlCommand("SELECT count(*) FROM Detalle_SalidaPorDesecho where Codigo_Presentacion = @Codigo and Folio = @Folio ", cn)
            cmd.Parameters.AddWithValue("@Codigo", TxtCodigo.Text)
            cmd.Parameters.AddWithValue("@Folio", TxtFolio.Text)
            Dim Valor As Integer = CInt(cmd.ExecuteScalar.ToString)

            If Valor = 0 Then

                '##################GUARDAR DETALLE  / LOTES / ENVASADO ################
                Dim cn6 As New SqlClient.SqlConnection
                cn6.ConnectionString = conection
                cn6.Open()
                Dim cmd6 As New SqlClient.SqlCommand("INSERT INTO Detalle_SalidaPorDesecho(Folio, Codigo_Presentacion, Presentacion,  Piezas, PesoNetoLB, PesoNetoKG, BolsaCharola, Tapa , Film ) VALUES (@Folio,@Codigo, @Presentacion, " & Piezas & "," & PesoNetoLB & "," & PesoNetoKG & ", '" & SBolsaCharola & "', '" & STapa & "', '" & SFilm & "')", cn6)
                cmd6.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                cmd6.Parameters.AddWithValue("@Codigo", TxtCodigo.Text)
                cmd6.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)

                cmd6.ExecuteNonQuery()
                cn6.Close()
                DatosPresentaciones.Rows.Add(presentacion_Encabezado, Presentacion, Piezas, PesoNetoLB, PesoNetoKG, SBolsaCharola, STapa, SFilm)
                PiezasNecesarias = Piezas

                Dim cn0 As New SqlClient.SqlConnection
                cn0.ConnectionString = conection
                cn0.Open()
                Dim cmd0 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @Codigo", cn0)
                cmd0.Parameters.AddWithValue("@Codigo", TxtCodigo.Text)
                Dim dr0 = cmd0.ExecuteReader
                While dr0.Read()
                    IPresentacion = dr0(0) 'OBTENER ID DE PRESENTACIONES
                    Bolsas = dr0(8)
                    EUnidadMedida = dr0(6)   'OBTENER ID DE UNIDA DE MEDIDA 
                    IPiezasxCaja = dr0(2) ' PIEZAS POR CAJA 
                    ICajasxPallet = dr0(3) ' CAJAS DE PALLET 
                    Dim cn2 As New SqlClient.SqlConnection  'OBTENER TIPO DE UNIDAD DE MEDIDA 
                    cn2.ConnectionString = conection
                    cn2.Open()
                    Dim cmd2 = New SqlClient.SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & EUnidadMedida & "", cn2)
                    Dim dr2 = cmd2.ExecuteReader 'EJECUTAR CONSULTA DE UNIDAD DE MEDIDA 
                    While dr2.Read() 'CARGAR DATOS DE LA CONSULTA
                        TipoEmpaque = dr2(1) 'GUARDAR VARIABLE DE UNIDAD DE MEDIDA 
                    End While
                    cn2.Close()

                    Dim cn1 As New SqlClient.SqlConnection
                    cn1.ConnectionString = conection
                    cn1.Open()
                    Dim cmd1 = New SqlClient.SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = " & IPresentacion & "", cn1)  'CONSULTAR COMPONENTES DE UNA PRESENTACION
                    Dim dr1 = cmd1.ExecuteReader
                    While dr1.Read()

                        IProducto = dr1(2)
                        Cantidad_Insumos = 0
                        UniMedEmpaque = dr1(5)

                        Dim cn3 As New SqlClient.SqlConnection 'CONSULTAR CATALOGO DE PRODUCTOS PARA DESCONTAR
                        cn3.ConnectionString = conection
                        cn3.Open()
                        Dim cmd3 = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " & IProducto & "", cn3)
                        Dim dr3 = cmd3.ExecuteReader
                        While dr3.Read()
                            Producto = dr3(1)
                        End While
                        cn3.Close()

                        If Producto <> "CAJA GUACAMOLE IFG" And Producto <> "CAJA GUACAMOLE 1" Then

                            '######################### DETECTAR  BOLSA Y CHAROLA #############################################
                            If SBolsaCharola = "SI" Then

                                If Producto = "CHAROLA CUADRADA DE 2 OZ" Or Producto = "CHAROLA CUADRADA DE 8 OZ" Or Producto = "CHAROLA BASE REDONDA DE 2 OZ" Or Producto = "CHAROLA BASE REDONDA DE 8 OZ" Or Producto = "CHAROLA BASE CUADRADA DE 16 OZ" Or Producto = "CHAROLA REDONDA DE 16 OZ" Or Producto = "CHAROLA BASE REDONDA 15 OZ" Or Producto = "BOLSA DE 1 LIBRA" Or Producto = "BOLSA DE 2 LB POUCH ZIPPER" Or Producto = "BOLSA DE 3 LB POUCH ZIPPER" Then

                                    Cantidad_Insumos = PiezasNecesarias   'ASIGNAR CANTIDAD DE LA BOLSA 

                                End If
                            End If
                            '################# FIN DETECTAR BOLSA Y CHAROLA ####################

                            '######################### DETECTAR  FILM #############################################
                            If SFilm = "SI" Then

                                If Producto = "FILM SELLANTE ABRE FACIL HPP 2.5X330" Then
                                    Cantidad_Insumos = CDbl(PiezasNecesarias) * 0.092
                                ElseIf Producto = "FILM SELLANTE ABRE FACIL HPP 2.5X300 TRANSPARENTE" Then
                                    Cantidad_Insumos = CDbl(PiezasNecesarias) * 0.0767
                                ElseIf Producto = "FILM SELLANTE ABRE FACIL HPP 2.5X225 MILD" Or Producto = "FILM SELLANTE ABRE FACIL HPP 2.5X225 SPICY" Or Producto = "FILM SELLANTE ABRE FACIL HPP 2.5X225 ORIGINAL" Or Producto = "FILM SELLANTE ABRE FACIL HPP 2.5X225 TRANSPARENTE" Then
                                    Cantidad_Insumos = CDbl(PiezasNecesarias) * 0.0515
                                End If

                            End If

                            '######################### DETECTAR  TAPA #############################################
                            If STapa = "SI" Then

                                If Producto = "TAPA PARA CHAROLA 8 ONZAS REDONDA" Then
                                    Cantidad_Insumos = PiezasNecesarias
                                End If
                            End If

                            If CDbl(Cantidad_Insumos) > 0.01 Then
                                Cantidad_Insumos = Format(Cantidad_Insumos, "#.0000")

                                Dim cn10 As New SqlClient.SqlConnection
                                cn10.ConnectionString = conection
                                cn10.Open()
                                Dim cmd10 As New SqlClient.SqlCommand("INSERT INTO Detalle_ProductosDesecho(Folio, Codigo_Presentacion, Id_Producto, Producto, Cantidad, Porcentaje, TProducto, CantidadKG, Lote) VALUES (@Folio,@Codigo," & IProducto & ", @Producto," & Cantidad_Insumos & "," & 0 & ", 'M. ENVASADO'," & Cantidad_Insumos & ", @Lote)", cn10)
                                cmd10.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                                cmd10.Parameters.AddWithValue("@Codigo", TxtCodigo.Text)
                                cmd10.Parameters.AddWithValue("@Producto", If(Producto, ""))
                                cmd10.Parameters.AddWithValue("@Lote", If(lote, ""))
                                cmd10.ExecuteNonQuery()

                                cn10.Close()

                                Cantidad_Insumos = Cantidad_Insumos * -1

                                'CONSULTAR CATALOGO DE MOVIMIENTOS DE INVENTARIO
                                Dim cn7 As New SqlClient.SqlConnection
                                cn7.ConnectionString = conection
                                cn7.Open()
                                Dim cmd7 As New SqlClient.SqlCommand("SELECT Existencia, ExistenciaLBS FROM Movimientos_Inventario where Id_Movimiento = (SELECT MAX(Id_movimiento) from Movimientos_Inventario where Id_Producto  =  " & IProducto & ")", cn7)
                                Dim dr7 = cmd7.ExecuteReader
                                While dr7.Read()
                                    Existencia = dr7(0) 'OBTENER ULTIMO MOVIMIENTO EN CANTIDADES 
                                End While
                                cn7.Close()

                                Existencia = (Existencia + Cantidad_Insumos)

                                Dim cn5 As New SqlClient.SqlConnection
                                cn5.ConnectionString = conection
                                cn5.Open()
                                Dim cmd5 As New SqlClient.SqlCommand("INSERT INTO Movimientos_Inventario(Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_operacion, Lote, Estatus, Almacen, Codigo_Presentacion) VALUES ('" & Format(fecha_Ingreso, "yyyy/MM/dd") & "',@Operacion," & CInt(TxtFolio.Text) & "," & IProducto & ",@Producto," & Cantidad_Insumos & ", " & Existencia & ", " & 0 & ", " & 0 & ", 'DESECHO', 'NA', 'ACTIVO','PRODUCCION', @Codigo)", cn5)
                                cmd5.Parameters.AddWithValue("@Operacion", CmbTSalida.Text)
                                cmd5.Parameters.AddWithValue("@Producto", If(Producto, ""))
                                cmd5.Parameters.AddWithValue("@Codigo", TxtCodigo.Text)
                                cmd5.ExecuteNonQuery()

                                If CmbTSalida.Text = "RECEPCION PT" Then
                                    Cantidad_Insumos = Cantidad_Insumos * -1
                                    Existencia = Existencia + Cantidad_Insumos
                                    cmd5 = New SqlClient.SqlCommand("INSERT INTO Movimientos_Inventario(Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_operacion, Lote, Estatus, Almacen, Codigo_Presentacion) VALUES ('" & Format(fecha_Ingreso, "yyyy/MM/dd") & "','ENTRADA'," & CInt(TxtFolio.Text) & "," & IProducto & ",@Producto," & Cantidad_Insumos & ", " & Existencia & ", " & 0 & ", " & 0 & ", 'DESECHO', 'NA', 'ACTIVO','PT', @Codigo)", cn5)
                                    cmd5.Parameters.AddWithValue("@Producto", If(Producto, ""))
                                    cmd5.Parameters.AddWithValue("@Codigo", TxtCodigo.Text)
                                    cmd5.ExecuteNonQuery()

                                End If
                                cn5.Close()

                            End If

                        End If

                    End While
                    cn1.Close()

                End While

                cn0.Close()
                '########### FIN INGRERESAR DATOS ###############ENVASADO##################

                '########### INGRESAR DATOS ###############BASE DE FORMULA##################
                Dim cn8da As New SqlClient.SqlConnection
                cn8da.ConnectionString = conection
                cn8da.Open()
                Dim cmd8da As SqlClient.SqlCommand 'CONSULTAR FORMULA SELECCIONADA 
                cmd8da = New SqlClient.SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = " & Bolsas & "", cn8da)
                Dim dr8da As SqlClient.SqlDataReader
                dr8da = cmd8da.ExecuteReader
                While dr8da.Read() 'CONSULTA DE LOS COMPONENTES Y EXISTENCIAS DE LA FORMULA 
                    Cantidad_Insumos = 0
                    Cantidad_Insumos_KG = 0
                    Existencia = 0
                    ExiLB = 0
                    Dim Porcentaje As Decimal = 0

                    'OBTNER PORCENTAJE REQUERIDO DEL INSUMO 
                    IProducto = dr8da(1)
                    Porcentaje = dr8da(3)

                    Dim cn10 As New SqlClient.SqlConnection             'OBTENER NOMBRE DEL INSUMO 
                    cn10.ConnectionString = conection
                    cn10.Open()
                    Dim cmd10 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " & IProducto & "", cn10)
                    Dim dr10 = cmd10.ExecuteReader

                    While dr10.Read()
                        Producto = dr10(1)
                    End While
                    cn10.Close()
                    'ASIGNAR MATERIA PRIMA MEZCLADO 
                    Cantidad_Insumos = ((Porcentaje / 100) * PesoNetoLB)

                    If CDbl(Cantidad_Insumos) > 0.000001 Then
                        Cantidad_Insumos = Format(((Porcentaje / 100) * PesoNetoLB), "#.0000")
                        Cantidad_Insumos_KG = Format(((Porcentaje / 100) * PesoNetoKG), "#.0000")
                    End If

                    Dim cn9 As New SqlClient.SqlConnection
                    cn9.ConnectionString = conection
                    cn9.Open()
                    Dim cmd9 As New SqlClient.SqlCommand("INSERT INTO Detalle_ProductosDesecho(Folio, Codigo_Presentacion, Id_Producto, Producto, Cantidad, Porcentaje, TProducto, CantidadKG, Lote) VALUES (@Folio,@Codigo," & IProducto & ", @Producto," & Cantidad_Insumos & "," & 0 & ", 'INGREDIENTES'," & Cantidad_Insumos_KG & ", @Lote)", cn9)
                    cmd9.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                    cmd9.Parameters.AddWithValue("@Codigo", TxtCodigo.Text)
                    cmd9.Parameters.AddWithValue("@Producto", If(Producto, ""))
                    cmd9.Parameters.AddWithValue("@Lote", If(lote, ""))
                    cmd9.ExecuteNonQuery()

                    cn9.Close()


                    Cantidad_Insumos = Cantidad_Insumos * -1
                    Cantidad_Insumos_KG = Cantidad_Insumos_KG * -1

                    'CONSULTAR CATALOGO DE MOVIMIENTOS DE INVENTARIO
                    Dim cn7As As New SqlClient.SqlConnection
                    cn7As.ConnectionString = conection
                    cn7As.Open()
                    Dim cmd7As As New SqlClient.SqlCommand("SELECT Existencia, ExistenciaLBS FROM Movimientos_Inventario where Id_Movimiento = (SELECT MAX(Id_movimiento) from Movimientos_Inventario where Id_Producto  =  " & IProducto & ")", cn7As)
                    Dim dr7As = cmd7As.ExecuteReader

                    While dr7As.Read()
                        Existencia = dr7As(0) 'OBTENER ULTIMO MOVIMIENTO EN CANTIDADES 
                        ExiLB = dr7As(1) 'OBTENER ULTIMO MOVIMIENTO EN CANTIDADES LIBRAS
                    End While

                    cn7As.Close()
                    ' #################### FIN CONSULTA MOVIMIENTOS DE INVENTRIO##################################

                    Existencia = Existencia + Cantidad_Insumos_KG 'DESCONTAR INGREDIENTES DEL INVENTARIO 
                    ExiLB = ExiLB + Cantidad_Insumos ' DESCONTAR EN LIBRAS

                    'INSERTAR MOVIMIENTO DE INVENTARIO
                    Dim cn5n As New SqlClient.SqlConnection
                    cn5n.ConnectionString = conection
                    cn5n.Open()
                    Dim cmd5n As New SqlClient.SqlCommand("INSERT INTO Movimientos_Inventario(Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_operacion, Lote, Estatus, Almacen, Codigo_Presentacion) VALUES ('" & Format(fecha_Ingreso, "yyyy/MM/dd") & "',@Operacion," & CInt(TxtFolio.Text) & "," & IProducto & ",@Producto," & Cantidad_Insumos_KG & ", " & Existencia & ", " & Cantidad_Insumos & ", " & ExiLB & ", 'DESECHO', 'NA', 'ACTIVO','PRODUCCION', @Codigo)", cn5n)
                    cmd5n.Parameters.AddWithValue("@Operacion", CmbTSalida.Text)
                    cmd5n.Parameters.AddWithValue("@Producto", If(Producto, ""))
                    cmd5n.Parameters.AddWithValue("@Codigo", TxtCodigo.Text)
                    cmd5n.ExecuteNonQuery()

                    If CmbTSalida.Text = "RECEPCION PT" Then

                        Cantidad_Insumos = Cantidad_Insumos * -1
                        Cantidad_Insumos_KG = Cantidad_Insumos_KG * -1
                        Existencia = Existencia + Cantidad_Insumos_KG
                        ExiLB = ExiLB + Cantidad_Insumos

                        cmd5n = New SqlClient.SqlCommand("INSERT INTO Movimientos_Inventario(Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_operacion, Lote, Estatus, Almacen, Codigo_Presentacion) VALUES ('" & Format(fecha_Ingreso, "yyyy/MM/dd") & "','ENTRADA'," & CInt(TxtFolio.Text) & "," & IProducto & ",@Producto," & Cantidad_Insumos_KG & ", " & Existencia & ", " & Cantidad_Insumos & ", " & ExiLB & ", 'DESECHO', 'NA', 'ACTIVO','PT', @Codigo)", cn5n)
                        cmd5n.Parameters.AddWithValue("@Producto", If(Producto, ""))
                        cmd5n.Parameters.AddWithValue("@Codigo", TxtCodigo.Text)
                        cmd5n.ExecuteNonQuery()

                    End If
                    cn5n.Close()

                End While

                cn8da.Close()
                '########### FIN INGRESAR DATOS ###############BASE DE FORMULA##################

                Call limpiarcajascuerpo()
            Else
                MsgBox("Este Producto ya esta en la lista", MsgBoxStyle.Information)

            End If
            cn.Close()
        Else

            MsgBox("Algunos campos estan vacios", MsgBoxStyle.Information)

        End If

    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        Dim TotalKG As Decimal = 0
        Dim Hecho As String = ""

        If TxtFolio.Text <> "" AndAlso TxtFolio.Text <> 0 AndAlso CmbTSalida.Text <> "" Then  ' VALIDAR SI EXISTEN DATOS DE ENCABEZADO

            Dim fechasalida As Date = FechaLotificacion.Text
            Dim cn As New SqlClient.SqlConnection 'VALIDAR FOLIO PARA INSERTAR
            Dim cmd As SqlClient.SqlCommand
            cn.ConnectionString = conection
            cn.Open()
            cmd = New SqlClient.SqlCommand("SELECT count(*) FROM SalidaPorDesecho where Folio = @Folio and Concepto_Salida = @Concepto", cn)
            cmd.Parameters.AddWithValue("@Folio", TxtFolio.Text)
            cmd.Parameters.AddWithValue("@Concepto", CmbTSalida.Text)
            Dim Valor As Integer
            Valor = cmd.ExecuteScalar

            If Valor = 0 Then 'GUARDAR DATOS DE ENCABEZADO

                Dim cn3 As New SqlClient.SqlConnection
                cn3.ConnectionString = conection
                cn3.Open()
                Dim cmd3 As New SqlClient.SqlCommand("INSERT INTO SalidaPorDesecho(Folio, Fecha, Observaciones, Concepto_Salida) VALUES (@Folio,'" & Format(fechasalida, "yyyy/MM/dd") & "',@Observaciones, @Concepto)", cn3)
                cmd3.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                cmd3.Parameters.AddWithValue("@Observaciones", TxtObservaciones.Text)
                cmd3.Parameters.AddWithValue("@Concepto", CmbTSalida.Text)
                cmd3.ExecuteNonQuery()
                cn3.Close()

                BtnGuardar.Enabled = False
                desbloquear_cuerpo()
                bloquear_encabezado()
                FrmListadoSalidaPorDesecho.consulta_Manifiesto()
            Else
                MsgBox("No Folio ya existe, favor de verificar", MsgBoxStyle.Critical)

            End If
        Else
            MsgBox(" Falta Informacion, favor de verificar")
        End If

    End Sub

    Private Sub PanelPresentaciones_Paint(sender As Object, e As PaintEventArgs) Handles PanelPresentaciones.Paint

    End Sub

    Private Sub BtnImprimir_Click(sender As Object, e As EventArgs) Handles BtnImprimir.Click

        Dim Renglon As Integer = 0
        Dim RenglonInicio As Integer = 0
        Dim RenglonFinal As Integer = 0
        Dim PesoNetoLB As Decimal = 0
        Dim PesoNetoKG As Decimal = 0
        Dim Cantidad_Insumos_KG As Decimal = 0
        Dim Cantidad_Insumos As Decimal = 0

        Dim oApp As Excel.Application
        Dim oWB As Excel.Workbook
        Dim ws As Excel.Worksheet
        Dim SPEquivalencia As String = ""

        Dim Piezas As Decimal = 0
        Dim Bolsas As Integer = 0
        Dim UniMedEmpaque As String = ""
        Dim EUnidadMedida As Integer = 0
        Dim PiezasxCaja As Integer = 0
        Dim CajasxPallet As Integer = 0


        '#################ABRIR TODO EXCEL #########################
        oApp = New Excel.Application
        oApp.Visible = True
        oWB = oApp.Workbooks.Add

        '##########CREAR NUEVA HOJA ##########################
        ws = oWB.Worksheets.Add
        ws.Name = "DISPERSION"
        ws.Name = "REPORTE"

        '##########################################VALIDA PARA FORMATO###########################################################################
        ws.Range("B2:C7").Merge()

        ws.Range("D2:M3").Merge()
        ws.Range("D2:M3").Interior.ColorIndex = 14
        ws.Range("D2:M3").Font.ColorIndex = 2

        ws.Range("D4:J5").Merge()

        ws.Range("K4:M5").Merge()

        ws.Range("D6:E6").Merge()
        ws.Range("F6:G6").Merge()
        ws.Range("H6:I6").Merge()
        ws.Range("J6:K6").Merge()
        ws.Range("L6:M6").Merge()

        ws.Range("D7:E7").Merge()
        ws.Range("F7:G7").Merge()
        ws.Range("H7:I7").Merge()
        ws.Range("J7:K7").Merge()
        ws.Range("L7:M7").Merge()

        ws.Range(ws.Cells(2, 2), ws.Cells(7, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        ws.Range(ws.Cells(2, 2), ws.Cells(7, 13)).WrapText = True

        ws.Range("D2:M7").Font.Name = "Arial"

        ws.Range("D2:M3").Value = "EMPRESA DE ALIMENTOS EJEMPLO SA DE CV"
        ws.Range("D2:M3").Font.Bold = True
        ws.Range("D2:M3").Font.Italic = True
        ws.Range("D2:M3").Font.Size = 20
        ws.Range("D2:M3").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ws.Range("D4:J5").Value = "Reporte de Ingredientes y Materiales Por Desecho"
        ws.Range("D4:J5").Font.Size = 16
        ws.Range("D4:J5").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ws.Range("K4:M5").Font.Name = "Arial Narrow"
        ws.Range("K4:M5").Value = "Av. Ejemplo No.100 Col. Centro C.P. 00000 Ciudad Ejemplo, Mex."
        ws.Range("K4:M5").Font.Size = 12
        ws.Range("K4:M5").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ws.Range("D6:E6").Value = "Fecha de Emision:"
        ws.Range("D6:E6").Font.Size = 12
        ws.Range("D6:E6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ws.Range("F6:G6").Value = "Ultima Emision:"
        ws.Range("F6:G6").Font.Size = 12
        ws.Range("F6:G6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ws.Range("H6:I6").Value = "Núm. de Revisión:"
        ws.Range("H6:I6").Font.Size = 12
        ws.Range("H6:I6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ws.Range("J6:K6").Value = "PRODUCTO"
        ws.Range("J6:K6").Font.Size = 12
        ws.Range("J6:K6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ws.Range("L6:M6").Value = "Pagina:"
        ws.Range("L6:M6").Font.Size = 12
        ws.Range("L6:M6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ws.Range("D7:E7").Value = "19 NOV 2019"
        ws.Range("D7:E7").Font.Size = 12
        ws.Range("D7:E7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ws.Range("F7:G7").Value = "NA"
        ws.Range("F7:G7").Font.Size = 12
        ws.Range("F7:G7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ws.Range("H7:I7").Value = "00"
        ws.Range("H7:I7").Font.Size = 12
        ws.Range("H7:I7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ws.Range("J7:K7").Value = "Guacamole"
        ws.Range("J7:K7").Font.Size = 12
        ws.Range("J7:K7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ws.Range("L7:M7").Value = "1 de 1"
        ws.Range("L7:M7").Font.Size = 12
        ws.Range("L7:M7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ws.Shapes.AddPicture("C:\WallsVillita\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 70, 25, 100, 80)

        Renglon = 10
        Dim cn8 As New SqlClient.SqlConnection '############## CONSULTAR DETALLE DE ENVASADO###################
        cn8.ConnectionString = conection
        cn8.Open()
        Dim cmd8 As New SqlClient.SqlCommand("SELECT * FROM Detalle_SalidaPorDesecho WHERE Folio = @Folio", cn8)
        cmd8.Parameters.AddWithValue("@Folio", TxtFolio.Text)
        Dim dr8 = cmd8.ExecuteReader
        While dr8.Read()
            SBolsaCharola = dr8(7)
            STapa = dr8(8)
            SFilm = dr8(9)
            '#####################DEFINIR ULTIMO RENGLON DEL ENCABEZADO 
            If RenglonFinal > Renglon Then
                Renglon = RenglonFinal
            End If

            ws.Cells(Renglon, 1) = "CODIGO"
            ws.Cells(Renglon, 1).Interior.ColorIndex = 43
            ws.Range(ws.Cells(Renglon, 1), ws.Cells(Renglon, 2)).Merge()
            ws.Cells(Renglon, 3) = "PRESENTACION"
            ws.Cells(Renglon, 3).interior.ColorIndex = 43
            ws.Range(ws.Cells(Renglon, 3), ws.Cells(Renglon, 5)).Merge()
            ws.Cells(Renglon, 6) = "PIEZAS / LIBRAS"
            ws.Cells(Renglon, 6).Interior.ColorIndex = 43
            ws.Range(ws.Cells(Renglon, 6), ws.Cells(Renglon, 7)).Merge()
            ws.Cells(Renglon, 8) = "PESO NETO LB"
            ws.Cells(Renglon, 8).Interior.ColorIndex = 43
            ws.Range(ws.Cells(Renglon, 8), ws.Cells(Renglon, 9)).Merge()
            ws.Cells(Renglon, 10) = "PESO NETO KG"
            ws.Cells(Renglon, 10).Interior.ColorIndex = 43
            ws.Range(ws.Cells(Renglon, 10), ws.Cells(Renglon, 11)).Merge()

            ws.Range(ws.Cells(Renglon, 1), ws.Cells(Renglon, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            ws.Range(ws.Cells(Renglon, 1), ws.Cells(Renglon, 13)).WrapText = True
            Renglon = (Renglon + 1)


            '############### NOMBRAR COLUMNAS DEL ENVASADO ##############################################
            ws.Cells.Item(Renglon, 1) = dr8(2)
            ws.Range(ws.Cells(Renglon, 1), ws.Cells(Renglon, 2)).Merge()

            ws.Cells.Item(Renglon, 3) = dr8(3)
            ws.Range(ws.Cells(Renglon, 3), ws.Cells(Renglon, 5)).Merge()

            ws.Cells.Item(Renglon, 6) = dr8(4)
            ws.Range(ws.Cells(Renglon, 6), ws.Cells(Renglon, 7)).Merge()

            ws.Cells.Item(Renglon, 8) = dr8(5)
            ws.Range(ws.Cells(Renglon, 1), ws.Cells(Renglon, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            ws.Range(ws.Cells(Renglon, 1), ws.Cells(Renglon, 13)).WrapText = True

            ws.Range(ws.Cells(Renglon, 8), ws.Cells(Renglon, 9)).Merge()

            ws.Cells.Item(Renglon, 10) = dr8(6)
            ws.Range(ws.Cells(Renglon, 10), ws.Cells(Renglon, 11)).Merge()

            ws.Range(ws.Cells(Renglon, 12), ws.Cells(Renglon, 13)).Merge()
            SPresentacion = dr8(2)
            Piezas = dr8(4)
            PesoNetoLB = dr8(5)
            PesoNetoKG = dr8(6)

            Renglon = (Renglon + 2)
            ws.Cells(Renglon, 2) = "INGREDIENTES"
            ws.Cells(Renglon, 2).interior.ColorIndex = 43
            ws.Range(ws.Cells(Renglon, 2), ws.Cells(Renglon, 7)).Merge()
            ws.Range(ws.Cells(Renglon, 2), ws.Cells(Renglon, 7)).HorizontalAlignment = Excel.Constants.xlCenter
            ws.Cells(Renglon, 9) = "MATERIALES ENVASADO"
            ws.Cells(Renglon, 9).interior.ColorIndex = 43
            ws.Range(ws.Cells(Renglon, 9), ws.Cells(Renglon, 12)).Merge()
            ws.Range(ws.Cells(Renglon, 9), ws.Cells(Renglon, 12)).HorizontalAlignment = Excel.Constants.xlCenter
            Renglon = (Renglon + 1)
            ws.Cells.Item(Renglon, 2) = "PRODUCTO"
            ws.Cells(Renglon, 2).Interior.ColorIndex = 43
            ws.Range(ws.Cells(Renglon, 2), ws.Cells(Renglon, 4)).Merge()
            ws.Cells.Item(Renglon, 5) = "%"
            ws.Cells(Renglon, 5).Interior.ColorIndex = 43
            ws.Cells.Item(Renglon, 6) = "LIBRAS"
            ws.Cells(Renglon, 6).Interior.ColorIndex = 43
            ws.Cells.Item(Renglon, 7) = "KILOS"
            ws.Cells(Renglon, 7).Interior.ColorIndex = 43

            ws.Range(ws.Cells((Renglon - 1), 2), ws.Cells(Renglon, 7)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            ws.Range(ws.Cells((Renglon - 1), 2), ws.Cells(Renglon, 7)).WrapText = True
            ws.Cells.Item(Renglon, 9) = "PRODUCTO"
            ws.Cells(Renglon, 9).Interior.ColorIndex = 43
            ws.Range(ws.Cells(Renglon, 9), ws.Cells(Renglon, 11)).Merge()
            ws.Cells.Item(Renglon, 12) = "CANTIDAD"
            ws.Cells(Renglon, 12).Interior.ColorIndex = 43
            ws.Range(ws.Cells((Renglon - 1), 9), ws.Cells(Renglon, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            ws.Range(ws.Cells((Renglon - 1), 9), ws.Cells(Renglon, 12)).WrapText = True
            Renglon = (Renglon + 1)
            RenglonInicio = Renglon

            '##################################INSERTAR PRESENTACIONES EN EL REPORTE RENGLONES 

            Dim cn1 As New SqlClient.SqlConnection
            cn1.ConnectionString = conection
            cn1.Open()
            Dim cmd1 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @Codigo", cn1)
            cmd1.Parameters.AddWithValue("@Codigo", SPresentacion)
            Dim dr1 = cmd1.ExecuteReader
            While dr1.Read()
                IPresentacion = dr1(0) 'OBTENER ID DE PRESENTACIONES
                Bolsas = dr1(8)
                EUnidadMedida = dr1(6) 'OBTENER ID DE UNIDA DE MEDIDA 
                PiezasxCaja = dr1(2) ' PIEZAS POR CAJA 
                CajasxPallet = dr1(3) ' CAJAS DE PALLET 

                '############## TIPO DE UNIDAD DE MEDIDA 
                'CONSULTA DE UNIDAD DE MEDIDA
                Dim cn2 As New SqlClient.SqlConnection
                cn2.ConnectionString = conection
                cn2.Open()
                Dim cmd2 = New SqlClient.SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & EUnidadMedida & "", cn2)
                Dim dr2 = cmd2.ExecuteReader
                While dr2.Read()
                    SPEquivalencia = dr2(1)
                End While
                cn2.Close()

                '##########################################################################################
                Dim cn4 As New SqlClient.SqlConnection ' CATALOGO DE DETALLE DE PRESENTACIONES
                cn4.ConnectionString = conection
                cn4.Open()
                Dim cmd4 = New SqlClient.SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = " & IPresentacion & "", cn4) 'CONSULTAR COMPONENTES DE UNA PRESENTACION
                Dim dr4 = cmd4.ExecuteReader
                While dr4.Read()

                    IProducto = dr4(2)
                    Cantidad_Insumos_KG = 0
                    UniMedEmpaque = dr4(5)

                    Dim cn5 As New SqlClient.SqlConnection 'CONSULTAR CATALOGO DE PRODUCTOS PARA DESCONTAR
                    cn5.ConnectionString = conection
                    cn5.Open()
                    Dim cmd5 = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " & IProducto & "", cn5)
                    Dim dr5 = cmd5.ExecuteReader
                    While dr5.Read()
                        Producto = dr5(1)
                    End While
                    cn5.Close()


                    If Producto <> "CAJA GUACAMOLE IFG" And Producto <> "CAJA GUACAMOLE 1" Then

                        ' DETECTAR  BOLSA Y CHAROLA 
                        If SBolsaCharola = "SI" Then

                            If Producto = "CHAROLA CUADRADA DE 2 OZ" Or Producto = "CHAROLA CUADRADA DE 8 OZ" Or Producto = "CHAROLA BASE REDONDA DE 2 OZ" Or Producto = "CHAROLA BASE REDONDA DE 8 OZ" Or Producto = "CHAROLA BASE CUADRADA DE 16 OZ" Or Producto = "CHAROLA BASE REDONDA 15 OZ" Or Producto = "CHAROLA REDONDA DE 16 OZ" Or Producto = "BOLSA DE 1 LIBRA" Or Producto = "BOLSA DE 2 LB POUCH ZIPPER" Or Producto = "BOLSA DE 3 LB POUCH ZIPPER" Then

                                Cantidad_Insumos_KG = Piezas   'ASIGNAR CANTIDAD DE LA BOLSA 

                            End If
                        End If
                        ' FIN DETECTAR BOLSA Y CHAROLA 

                        '######################### DETECTAR  FILM #############################################
                        If SFilm = "SI" Then

                            If Producto = "FILM SELLANTE ABRE FACIL HPP 2.5X330" Then
                                Cantidad_Insumos_KG = CDbl(Piezas) * 0.092
                            ElseIf Producto = "FILM SELLANTE ABRE FACIL HPP 2.5X300 TRANSPARENTE" Then
                                Cantidad_Insumos_KG = CDbl(Piezas) * 0.0767
                            ElseIf Producto = "FILM SELLANTE ABRE FACIL HPP 2.5X225 MILD" Or Producto = "FILM SELLANTE ABRE FACIL HPP 2.5X225 SPICY" Or Producto = "FILM SELLANTE ABRE FACIL HPP 2.5X225 ORIGINAL" Or Producto = "FILM SELLANTE ABRE FACIL HPP 2.5X225 TRANSPARENTE" Then
                                Cantidad_Insumos_KG = CDbl(Piezas) * 0.0515
                            End If

                        End If

                        '######################### DETECTAR  TAPA #############################################
                        If STapa = "SI" Then

                            If Producto = "TAPA PARA CHAROLA 8 ONZAS REDONDA" Then
                                Cantidad_Insumos_KG = Piezas
                            End If
                        End If

                        If CDbl(Cantidad_Insumos_KG) > 0.01 Then

                            Cantidad_Insumos_KG = Format(Cantidad_Insumos_KG, "#.00")

                            ws.Cells.Item(Renglon, 9) = Producto
                            ws.Cells.Item(Renglon, 12) = Cantidad_Insumos_KG
                            ws.Range(ws.Cells(Renglon, 9), ws.Cells(Renglon, 11)).Merge()
                            ws.Range(ws.Cells(Renglon, 9), ws.Cells(Renglon, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                            ws.Range(ws.Cells(Renglon, 9), ws.Cells(Renglon, 12)).WrapText = True
                            Renglon = (Renglon + 1)
                        End If
                    End If

                End While
                cn4.Close()

                Renglon = (Renglon + 2)
                RenglonFinal = Renglon
                Renglon = RenglonInicio
            End While

            cn1.Close()

            '##################################FIN DE REPORTE KILOGRAMOS Y LIBRAS###################


            '#################GRID BASE DE FORMULA ###############################################
            '########### INGRESAR DATOS ###############BASE DE FORMULA##################
            Dim cn0bf As New SqlClient.SqlConnection
            cn0bf.ConnectionString = conection
            cn0bf.Open()
            Dim cmd0bf As SqlClient.SqlCommand 'CONSULTAR FORMULA SELECCIONADA 
            cmd0bf = New SqlClient.SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = " & Bolsas & "", cn0bf)
            Dim dr0bf As SqlClient.SqlDataReader
            dr0bf = cmd0bf.ExecuteReader
            While dr0bf.Read() 'CONSULTA DE LOS COMPONENTES Y EXISTENCIAS DE LA FORMULA 
                Cantidad_Insumos = 0
                Cantidad_Insumos_KG = 0
                Dim Porcentaje As Decimal = 0

                'OBTNER PORCENTAJE REQUERIDO DEL INSUMO 
                IProducto = dr0bf(1)
                Porcentaje = dr0bf(3)

                Dim cn010 As New SqlClient.SqlConnection             'OBTENER NOMBRE DEL INSUMO 
                cn010.ConnectionString = conection
                cn010.Open()
                Dim cmd010 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " & IProducto & "", cn010)
                Dim dr010 = cmd010.ExecuteReader

                While dr010.Read()
                    Producto = dr010(1)
                End While

                cn010.Close()

                'ASIGNAR MATERIA PRIMA MEZCLADO 
                Cantidad_Insumos = (Porcentaje / 100) * PesoNetoLB

                If CDbl(Cantidad_Insumos) > 0.001 Then
                    Cantidad_Insumos = ((Porcentaje / 100) * PesoNetoLB) 'CALCULAR PORCENTAJE DE MATERIA PRIMA 
                    Cantidad_Insumos_KG = ((Porcentaje / 100) * PesoNetoKG) 'CALCULAR PORCENTAJE DE MATERIA PRIMA 
                End If

                '###########INSERTAR DATOS DETALLES DE ENVASADO ######################
                ws.Cells.Item(Renglon, 2) = Producto
                ws.Range(ws.Cells(Renglon, 2), ws.Cells(Renglon, 4)).Merge()
                ws.Cells.Item(Renglon, 5) = Porcentaje
                ws.Cells.Item(Renglon, 6) = Cantidad_Insumos
                ws.Cells.Item(Renglon, 7) = Cantidad_Insumos_KG
                ws.Range(ws.Cells(Renglon, 2), ws.Cells(Renglon, 4)).Merge()
                ws.Range(ws.Cells(Renglon, 2), ws.Cells(Renglon, 7)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                ws.Range(ws.Cells(Renglon, 2), ws.Cells(Renglon, 7)).WrapText = True

                Renglon = (Renglon + 1)

            End While

            cn0bf.Close()
            Renglon = (Renglon + 1)
        End While

        cn8.Close()

        '##########################################FIN GRID PRESENTACIONES #########################################################################
        Renglon = 11
        ws.Cells.Item(Renglon, 16) = "PRODUCTO"
        ws.Cells.Item(Renglon, 19) = "LIBRAS"
        ws.Cells.Item(Renglon, 20) = "KILOGRAMOS"
        ws.Cells.Item(Renglon, 21) = "TIPO PRODUCTO"

        ws.Cells.Item(Renglon, 16).Font.Bold = True
        ws.Cells.Item(Renglon, 19).Font.Bold = True
        ws.Cells.Item(Renglon, 20).Font.Bold = True
        ws.Cells.Item(Renglon, 21).Font.Bold = True

        Renglon = (Renglon + 1)
        '#########################GRID PRODUCTOS PARA DESECHO #########################################################################
        Dim cn100 As New SqlClient.SqlConnection
        cn100.ConnectionString = conection
        cn100.Open()
        Dim cmd100 As New SqlClient.SqlCommand("SELECT   producto, sum(Cantidad), sum(CantidadKG), Tproducto FROM Detalle_ProductosDesecho where Folio = @Folio GROUP BY Producto, Tproducto ", cn100)
        cmd100.Parameters.AddWithValue("@Folio", TxtFolio.Text)
        Dim dr100 = cmd100.ExecuteReader
        While dr100.Read
            ws.Cells.Item(Renglon, 16) = dr100(0)
            ws.Cells.Item(Renglon, 19) = dr100(1)
            ws.Cells.Item(Renglon, 20) = dr100(2)
            ws.Cells.Item(Renglon, 21) = dr100(3)
            Renglon = (Renglon + 1)
        End While
        cn100.Close()
        '#########################FIN GRID PRODUCTOS PARA DESECHO#########################################################################

        MsgBox("Reporte generado exitosamente")

    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        BtnGuardar.Enabled = True
        Call formato_Presentaciones()
        Call limpiarcajasencabezado()
        Call limpiarcajascuerpo()
        Call bloquear_cuerpo()
        Call desbloquear_encabezado()

    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()

    End Sub

    Private Sub BtnQuitarPresentacion_Click(sender As Object, e As EventArgs) Handles BtnQuitarPresentacion.Click
        Dim result As Integer
        If DatosPresentaciones.RowCount > 0 Then 'VALIDAR SI EL GRID DE CAJAS DE SALIDA ESTA VACIA
            'ELIMINAR CAJA DEL GRID DE SALIDAS
            result = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)
            If result = DialogResult.OK Then

                codigopresentacion = DatosPresentaciones.Item(0, DatosPresentaciones.CurrentRow.Index).Value

                Dim cn0 As New SqlClient.SqlConnection
                cn0.ConnectionString = conection
                cn0.Open()
                Dim cmd0 As New SqlClient.SqlCommand("DELETE FROM Detalle_SalidaPorDesecho where Folio = @Folio and codigo_Presentacion= @Codigo ", cn0)
                cmd0.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                cmd0.Parameters.AddWithValue("@Codigo", If(codigopresentacion, ""))
                cmd0.ExecuteNonQuery()
                cn0.Close()

                Dim cn4 As New SqlClient.SqlConnection
                cn4.ConnectionString = conection
                cn4.Open()
                Dim cmd4 As New SqlClient.SqlCommand("DELETE FROM Detalle_ProductosDesecho where Folio = @Folio and codigo_Presentacion= @Codigo ", cn4)
                cmd4.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                cmd4.Parameters.AddWithValue("@Codigo", If(codigopresentacion, ""))
                cmd4.ExecuteNonQuery()

                cmd4 = New SqlClient.SqlCommand("DELETE FROM Movimientos_Inventario where Referencia = @Folio and (Operacion = @Operacion or Operacion = 'ENTRADA' and @Operacion = 'RECEPCION PT') and codigo_Presentacion= @Codigo", cn4)
                cmd4.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                cmd4.Parameters.AddWithValue("@Operacion", CmbTSalida.Text)
                cmd4.Parameters.AddWithValue("@Codigo", If(codigopresentacion, ""))
                cmd4.ExecuteNonQuery()
                cn4.Close()

                DatosPresentaciones.Rows.Remove(DatosPresentaciones.CurrentRow) ' ELIMINAR POSICION ACTUAL DEL DATAGRID
                MsgBox("Registro eliminado")
            End If
        End If
    End Sub

    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        Dim Existe As Integer = 0

        Dim cn0 As New SqlClient.SqlConnection
        Dim cmd0 As SqlClient.SqlCommand
        cn0.ConnectionString = conection
        cn0.Open()
        cmd0 = New SqlClient.SqlCommand("SELECT count(*) FROM SalidaPorDesecho where Folio = @Folio and Concepto_Salida = @Concepto", cn0)
        cmd0.Parameters.AddWithValue("@Folio", TxtFolio.Text)
        cmd0.Parameters.AddWithValue("@Concepto", CmbTSalida.Text)
        Dim Valor As Integer
        Valor = cmd0.ExecuteScalar

        If Valor = 0 Then
            MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
        Else

            Dim result As Integer = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)
            If result = DialogResult.OK Then

                Dim cn5 As New SqlClient.SqlConnection
                cn5.ConnectionString = conection
                cn5.Open()
                Dim cmd5 As New SqlClient.SqlCommand("DELETE FROM SalidaPorDesecho where Folio = @Folio and Concepto_Salida = @Concepto", cn5)
                cmd5.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                cmd5.Parameters.AddWithValue("@Concepto", CmbTSalida.Text)
                cmd5.ExecuteNonQuery()

                ' The details carry no concept: this exit's are those its movements name, or all once no exit of the folio is left.
                cmd5 = New SqlClient.SqlCommand("DELETE FROM Detalle_SalidaPorDesecho where Folio = @Folio and (Codigo_Presentacion in (SELECT Codigo_Presentacion FROM Movimientos_Inventario where Referencia = @Folio and Tipo_operacion = 'DESECHO' and Operacion = @Concepto) or not exists (SELECT * FROM SalidaPorDesecho where Folio = @Folio))", cn5)
                cmd5.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                cmd5.Parameters.AddWithValue("@Concepto", CmbTSalida.Text)
                cmd5.ExecuteNonQuery()

                cmd5 = New SqlClient.SqlCommand("DELETE FROM Detalle_ProductosDesecho where Folio = @Folio and (Codigo_Presentacion in (SELECT Codigo_Presentacion FROM Movimientos_Inventario where Referencia = @Folio and Tipo_operacion = 'DESECHO' and Operacion = @Concepto) or not exists (SELECT * FROM SalidaPorDesecho where Folio = @Folio))", cn5)
                cmd5.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                cmd5.Parameters.AddWithValue("@Concepto", CmbTSalida.Text)
                cmd5.ExecuteNonQuery()

                cmd5 = New SqlClient.SqlCommand("DELETE FROM Movimientos_Inventario where Referencia = @Folio and Tipo_operacion = 'DESECHO' and (Operacion = @Concepto or Operacion = 'ENTRADA' and @Concepto = 'RECEPCION PT')", cn5)
                cmd5.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                cmd5.Parameters.AddWithValue("@Concepto", CmbTSalida.Text)
                cmd5.ExecuteNonQuery()

                cn5.Close()
                MsgBox("Registro Eliminado")
                Call limpiarcajascuerpo()
                Call limpiarcajasencabezado()
                Call bloquear_cuerpo()
                Call desbloquear_encabezado()
                formato_Presentaciones()

                BtnGuardar.Enabled = True

                FrmListadoSalidaPorDesecho.consulta_Manifiesto()
            End If
        End If
    End Sub

    Private Sub TxtFolio_KeyPress(sender As Object, e As KeyPressEventArgs)
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyAscii As Short = Asc(e.KeyChar)
        KeyAscii = LetrasNumeros(KeyAscii)
        If KeyAscii = 0 Then

            e.Handled = True
        End If
    End Sub

    Private Sub TxtPiezas_KeyPress(sender As Object, e As KeyPressEventArgs)
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyAscii As Short = Asc(e.KeyChar)
        KeyAscii = Numeros(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub Label7_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub RLibras_CheckedChanged(sender As Object, e As EventArgs) Handles RLibras.CheckedChanged
        TxtLibras.Enabled = True
        TxtPiezas.Enabled = False
        TxtPiezas.Text = "0"
        TxtLibras.Text = "0"
    End Sub

    Private Sub RPiezas_CheckedChanged(sender As Object, e As EventArgs) Handles RPiezas.CheckedChanged
        TxtLibras.Enabled = False
        TxtPiezas.Enabled = True
        TxtPiezas.Text = "0"
        TxtLibras.Text = "0"
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub TxtLibras_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtLibras.KeyPress
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyAscii As Short = Asc(e.KeyChar)
        KeyAscii = NumerosDecimales(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtLibras_TextChanged(sender As Object, e As EventArgs) Handles TxtLibras.TextChanged

    End Sub

    Private Sub TxtPiezas_KeyPress1(sender As Object, e As KeyPressEventArgs) Handles TxtPiezas.KeyPress
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyAscii As Short = Asc(e.KeyChar)
        KeyAscii = Numeros(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub TxtPiezas_TextChanged(sender As Object, e As EventArgs) Handles TxtPiezas.TextChanged

    End Sub

    Private Sub TxtObservaciones_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtObservaciones.KeyPress
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyAscii As Short = Asc(e.KeyChar)
        KeyAscii = LetrasCorreo(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub TxtObservaciones_TextChanged(sender As Object, e As EventArgs) Handles TxtObservaciones.TextChanged

    End Sub

    Private Sub TxtFolio_KeyPress1(sender As Object, e As KeyPressEventArgs) Handles TxtFolio.KeyPress
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyAscii As Short = Asc(e.KeyChar)
        KeyAscii = Numeros(KeyAscii)
        If KeyAscii = 0 Then

            e.Handled = True
        End If
    End Sub

    Private Sub TxtFolio_SystemColorsChanged(sender As Object, e As EventArgs) Handles TxtFolio.SystemColorsChanged

    End Sub

    Private Sub TxtFolio_TextChanged(sender As Object, e As EventArgs) Handles TxtFolio.TextChanged

    End Sub
End Class
