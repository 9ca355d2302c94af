' Shows a popup list of database rows for other screens to pick from, then hands the chosen row
' back to them. Buscar selects the query in consultar and the column layout in formato_buscar.
' BusquedaProducto narrows some of those queries and decides in Aceptar which form controls and
' shared values receive the row. Load fills the full list; typing in TxtBuscar, the Shown event
' and the radio buttons replace it with a narrower one. Enter or a double-click runs Aceptar,
' which copies cells by column index, so each query's Rows.Add order must match its layout and
' what Aceptar reads.
Imports System.Data.SqlClient
Public Class FrmBuscar

    ''' <summary>
    ''' Formula id read from the production detail row that referenciaInteger names, then used as
    ''' Id_Paquete when listing presentations. It lives on the instance, so a lookup that finds no
    ''' row keeps the value of an earlier search, or 0 on a new instance.
    ''' </summary>
    Dim Iformula As Integer = 0
    ''' <summary>
    ''' Yield percentage taken from FrmLotesAguacateMezcladora.TxtRendimiento when the mixer-bin
    ''' list is built. The text is converted implicitly to Decimal, so a blank or non-numeric box
    ''' raises an InvalidCastException before any query runs.
    ''' </summary>
    Friend Drendimiento As Decimal = 0

    ''' <summary>
    ''' Builds the first list for the current Buscar value. Every branch follows one pattern: reset
    ''' the grid through formato_buscar, open a fresh SqlConnection on the shared connection string,
    ''' stream the rows with a SqlDataReader and add one grid row per record. Cell positions are
    ''' ordinals into the SELECT, so with SELECT * they follow the table's physical column order. A
    ''' Buscar value with no branch leaves the grid as the designer or an earlier call left it.
    ''' </summary>
    Private Sub consultar()

        ' Product lists share the four-column PRODUCTO layout and differ only in filter and order,
        ' chosen by BusquedaProducto. When BusquedaProducto matches none of the inner cases,
        ' formato_buscar is not reached either, so no columns are built.
        If Buscar = "PRODUCTO" Then

            If BusquedaProducto = "PAQUETES" Then

                ' formato_buscar comes first because clearing the grid's columns also drops its
                ' rows, so each list starts empty in the layout the cells below are added to.
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                ' Each query opens its own connection from the shared connection string and closes
                ' it after its loop. SqlClient pools connections by default, so this repeated open
                ' and close reuses the same physical connection.
                cn.Open()
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    ' Three values go into a four-column layout, so the trailing CÓDIGO INTERNO
                    ' cell stays empty for this list.
                    Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString)
                End While
                ' Closing the connection also closes the reader still attached to it, so the
                ' reader needs no separate Close here.
                cn.Close()

            ElseIf BusquedaProducto = "CAPTURAENTRADA" Or BusquedaProducto = "COMPRAS" Then
                Dim codigo As String = ""
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' Sorted by name, so the entry and purchase screens list products alphabetically.
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos  order by Nombre_Producto", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    ' The eighth catalog column fills CÓDIGO INTERNO. It is the same ordinal that
                    ' the typed search shows, so among first lists only these two callers see the
                    ' code column filled.
                    Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString, dr(7).ToString)
                End While
                cn.Close()

            ElseIf BusquedaProducto = "CAPTURASALIDA" Then
                Dim codigo As String = ""
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' Sorted by name and then by family, so products that share a name are grouped by
                ' family.
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos order by Nombre_Producto, Familia_Producto", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString)
                End While
                cn.Close()

            ElseIf BusquedaProducto = "CAPTURASALIDA2" Then
                Dim codigo As String = ""
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' Same columns as CAPTURASALIDA but with no ORDER BY, so rows arrive in whatever
                ' order the server returns them.
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString)
                End While
                cn.Close()

            ElseIf BusquedaProducto = "PRESENTACIONES" Then
                Dim codigo As String = ""
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' Only products of the 'EMPAQUE Y EMBALAJE' family are listed for this caller.
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos WHERE Familia_Producto = 'EMPAQUE Y EMBALAJE'", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString)
                End While
                cn.Close()

            ElseIf BusquedaProducto = "PROVEEDORES" Then
                Dim codigo As String = ""
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' Same alphabetical query as the report branch below; Aceptar copies the id and
                ' name into FrmProveedores.
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos order by Nombre_Producto", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString)
                End While
                cn.Close()

            ElseIf BusquedaProducto = "REPORTEKARDEX" Or BusquedaProducto = "REPORTEINVENTARIOACTUAL" Or BusquedaProducto = "REPORTEINVENTARIOGENERAL" Then
                Dim codigo As String = ""
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' The kardex and both inventory reports share one alphabetical list. Aceptar then
                ' decides which report form gets the name, and for two of them it also puts the id
                ' into IProducto.
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos order by Nombre_Producto", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString)
                End While
                cn.Close()
            ElseIf BusquedaProducto = "TRAZABILIDAD" Then
                Dim codigo As String = ""
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' Traceability offers only active ingredients. Aceptar treats the first column as
                ' the product id when it collects that product's lot numbers.
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos where Calidad_Producto = 'INGREDIENTES' and Estatus_Producto='ACTIVO' order by Nombre_Producto ", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString)
                End While
                cn.Close()
            ElseIf BusquedaProducto = "CONSULTASPRODUCCION" Then
                Dim codigo As String = ""
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' Same ingredient filter as traceability, but inactive products are included.
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos where Calidad_Producto = 'INGREDIENTES' order by Nombre_Producto ", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString)
                End While
                cn.Close()
            End If

        ElseIf Buscar = "PRODUCTODISTRIBUIR" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' DISTINCT applies to the whole select list, so a product appears once for each
            ' combination of ID_CAPA, lot and stock; the parentheses around Producto do not narrow
            ' it. Rows with estatusdistribuir 0 are listed here and rows with 1 in the next
            ' branch.
            Dim cdm As New SqlCommand("SELECT  distinct(Producto),ID_CAPA,  lote, EXISTENCIA FROM Existencia_CapasProducto where estatusdistribuir = " & 0 & "", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                ' ID_CAPA is moved to the first cell, ahead of the product name, because Aceptar's
                ' DISTRIBUIR branches read column 0 into referenciaInteger.
                Datos_Busqueda.Rows.Add(dr(1), dr(0).ToString, dr(2), dr(3))
            End While
            cn.Close()

        ElseIf Buscar = "PRODUCTODISTRIBUIR2" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' The second distribution list holds only rows already flagged with estatusdistribuir
            ' 1. For this one Aceptar's DISTRIBUIR2 also reloads the lots already distributed.
            Dim cdm As New SqlCommand("SELECT  distinct(Producto),ID_CAPA,  lote, EXISTENCIA FROM Existencia_CapasProducto where estatusdistribuir = " & 1 & "", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(1), dr(0).ToString, dr(2), dr(3))
            End While
            cn.Close()

        ElseIf Buscar = "PRESENTACIONESPRODUCCION" Then
            Dim codigo As String = ""
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Presentations of the production run held in folio. Table ordinals 0, 3, 6 and 7 land
            ' under ID, PRODUCTO, LOTE and LIBRAS, and Aceptar builds FrmConsultaBatch's lot text
            ' from the first three.
            Dim cdm As New SqlCommand("SELECT * FROM Detalle_PresentacionesProduccion WHERE Id_Produccion = " & folio & "", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0), dr(3).ToString, dr(6), dr(7))
            End While
            cn.Close()

        ElseIf Buscar = "PRESENTACIONESPRODUCCION2" Then
            Dim codigo As String = ""
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Names the three columns instead of using SELECT *, so the cell order follows this
            ' list rather than the table's layout.
            Dim cdm As New SqlCommand("SELECT Id_DetallePresentacionProduccion, Formula, No_Batch  FROM Detalle_PresentacionesProduccion WHERE Id_Produccion  = " & folio & "", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0), dr(1).ToString, dr(2))
            End While
            cn.Close()

        ElseIf Buscar = "PRESENTACIONESPRODUCCION3" Then
            Dim codigo As String = ""
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' DISTINCT collapses repeated id and formula pairs, giving one row for each formula
            ' used in the run.
            Dim cdm As New SqlCommand("SELECT DISTINCT ID_FORMULA, Formula  FROM Detalle_PresentacionesProduccion WHERE Id_Produccion  = " & folio & "", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0), dr(1).ToString)
            End While
            cn.Close()

        ElseIf Buscar = "PRESENTACIONESENVASADO" Then
            Dim codigo As String = ""
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Two steps. First the formula id of the detail row that referenciaInteger points at,
            ' then the distinct quantity and unit pairs of that formula's presentations. If
            ' several rows came back the last would win; with none, Iformula keeps its earlier
            ' value.
            Dim cdm As New SqlCommand("SELECT id_formula FROM Detalle_presentacionesproduccion Where Id_detallePresentacionProduccion = " & referenciaInteger & "", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Iformula = dr(0)
            End While
            cn.Close()
            Dim cn2 As New SqlConnection
            cn2.ConnectionString = conection
            cn2.Open()
            ' The second query runs on a second connection. Example: a detail row with id_formula
            ' 12 lists every distinct cantidad and Unidad_Medida of presentations whose Id_Paquete
            ' is 12, with unit names in descending order.
            Dim cdm2 As New SqlCommand("select distinct cantidad, cu.Unidad_Medida from Catalogo_Presentaciones CP inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida = cu.Id_UnidadMedida  where Id_Paquete = " & Iformula & " order by Unidad_Medida desc", cn2)
            Dim dr2 As SqlDataReader = cdm2.ExecuteReader
            While dr2.Read
                Datos_Busqueda.Rows.Add(dr2(0), dr2(1))
            End While
            cn2.Close()

        ElseIf Buscar = "INGREDIENTES" Then
            Dim codigo As String = ""
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Entry lines of folio that still have Estatus 0. Each line's product name needs its
            ' own query on a second connection, because the first connection stays busy with its
            ' open reader until the loop ends.
            Dim cdm As New SqlCommand("SELECT * FROM Detalle_Entradas Where Id_Entrada = " & folio & " and Estatus = " & 0 & "", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                'Aqui se buscara el nombre del producto apartir de su ID capturado
                IProducto = dr(1)
                Dim cn4 As New SqlConnection
                cn4.ConnectionString = conection
                cn4.Open()
                ' When no catalog row matches the line's product id, Producto keeps the name from
                ' the previous line, or from whatever set it before this search.
                Dim cdm4 As New SqlCommand("SELECT * FROM Catalogo_Productos Where Id_Producto = " & IProducto & "", cn4)
                Dim dr4 As SqlDataReader = cdm4.ExecuteReader
                While dr4.Read
                    Producto = dr4(1)
                End While
                cn4.Close()
                'Termina busqueda de nombre de producto
                Datos_Busqueda.Rows.Add(Producto, dr(2).ToString, dr(3).ToString)
            End While
            cn.Close()

        ElseIf Buscar = "ALMACEN" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Warehouses whose name starts with CAMARA are left out of this list.
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Almacenes WHERE Nombre_Almacen NOT LIKE 'CAMARA%'", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString)
            End While
            cn.Close()

        ElseIf Buscar = "PROVEEDOR" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Every provider is listed, and PROVEEDOR2 below drops two provider types. Typing
            ' re-filters only PROVEEDOR, not PROVEEDOR2.
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Proveedores", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString)
            End While
            cn.Close()

        ElseIf Buscar = "PROVEEDOR2" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Providers of type AGUACATE or TRANSPORTE are excluded. A NULL tipo_proveedor makes
            ' both comparisons unknown rather than true, so those providers are left out as well.
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Proveedores where tipo_proveedor <> 'AGUACATE' AND tipo_Proveedor <> 'TRANSPORTE'", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString)
            End While
            cn.Close()
        ElseIf Buscar = "RUTAS" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Routes for FrmConfiguracionRutas. Aceptar loads the chosen route's detail rows by
            ' the id in column 0.
            Dim cdm As New SqlCommand("SELECT * FROM Rec_Rutas ", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0), dr(1))
            End While
            ' The reader is closed before the connection here; in the other branches the reader
            ' closes along with its connection.
            dr.Close()
            cn.Close()

            'EMPIEZA ACTIVOS FIJOS
        ElseIf Buscar = "PROVEEDORACT" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Providers from the fixed-asset provider table. Aceptar hands them to the fixed-asset
            ' catalog as id text plus a selection flag.
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_ProveedoresActivos", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString)
            End While
            cn.Close()

        ElseIf Buscar = "CLIENTE" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Clients. Aceptar's PEDIDOS branch uses column 0 as Id_Cliente to fetch the RFC.
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Clientes", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString)
            End While
            cn.Close()

        ElseIf Buscar = "PRESENTACIONES" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' The tenth table column is shown under CODIGO, and Aceptar later looks that value up
            ' as Codigo_Presentacion. The second column is the description.
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Presentaciones", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(9).ToString, dr(1).ToString)
            End While
            cn.Close()

        ElseIf Buscar = "PRESENTACIONESBATCH" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Only presentations whose Id_Paquete equals referenciaInteger, the formula id that
            ' Aceptar's FORMULABATCH branch stores.
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Id_Paquete = " & referenciaInteger & "", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(9).ToString, dr(1).ToString)
            End While
            cn.Close()
        ElseIf Buscar = "FORMULA" Or Buscar = "FORMULASALIDAIMD" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' formato_buscar hides column 0, the id, but Aceptar still reads it into
            ' referenciaInteger. Table ordinals 1 and 3 fill FORMULA and CODIGO.
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Formulas", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(3).ToString)
            End While
            cn.Close()

        ElseIf Buscar = "FORMULAENVASADO" Then
            Dim codigo As String = ""
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' One row per production detail of the run in referenciaInteger. A nested query on
            ' another connection then adds a text listing that formula's active presentations.
            Dim cdm As New SqlCommand("SELECT    id_detallepresentacionproduccion , id_formula,formula, no_batch  FROM  Detalle_PresentacionesProduccion dpp where Id_Produccion  = " & referenciaInteger & "  ", cn)

            Dim dr As SqlDataReader = cdm.ExecuteReader


            Dim codigo2 As String
            While dr.Read
                ' Reset for each row, so one formula's presentations never carry over into the
                ' next.
                codigo2 = ""
                Dim cn2 As New SqlConnection
                cn2.ConnectionString = conection
                cn2.Open()
                Dim cdm2 As New SqlCommand("SELECT   distinct(presentacion)   FROM  catalogo_presentaciones  where Id_Paquete  = " & dr(1) & "  AND estatus = " & 1 & "", cn2)
                Dim dr2 As SqlDataReader = cdm2.ExecuteReader
                While dr2.Read
                    ' Each name is put in front of the text built so far, so the order is reversed
                    ' and a trailing separator remains. Example: names A then B give "B;    A;
                    ' ".
                    codigo2 = dr2(0) & ";    " & codigo2
                End While
                cn2.Close()

                ' Columns are detail id, formula id, formula, batch and the presentation text.
                ' Aceptar sends columns 2, 3 and 0 to FrmPalletsLote.
                Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString, dr(3).ToString, codigo2)
            End While
            cn.Close()

        ElseIf Buscar = "CODIGOENVASADO" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Same first step as PRESENTACIONESENVASADO: the formula id of the detail row that
            ' referenciaInteger names.
            Dim cdm As New SqlCommand("SELECT id_formula FROM Detalle_presentacionesproduccion Where Id_detallePresentacionProduccion = " & referenciaInteger & "", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Iformula = dr(0)
            End While

            cn.Close()

            Dim x As String = ""

            'Cambiamos referencia de la unidad de medida para mandar llamar a la consulta del presentaciones libras o kilos
            If x = "ONZAS" Then
                referencia = "ONZAS"
            ElseIf x = "IBRAS" Then
                referencia = "LIBRAS"
            End If
            'Inicia consulta para convertri el nombre de la unidad de medida en el id de la unidad de medida
            Dim iunidadmedida As Integer = 0
            Dim cn0 As New SqlConnection
            cn0.ConnectionString = conection
            cn0.Open()
            ' Turns the unit name held in referencia into its id; a Nothing referencia is sent as
            ' an empty string. With no matching unit, iunidadmedida stays 0 and the query below
            ' then finds no presentations.
            Dim cdm0 As New SqlCommand("SELECT id_unidadmedida FROM Catalogo_UnidadMedida where Unidad_Medida = @unidad ", cn0)
            cdm0.Parameters.AddWithValue("@unidad", If(referencia, ""))
            Dim dr0 As SqlDataReader = cdm0.ExecuteReader
            While dr0.Read
                iunidadmedida = dr0(0)
            End While
            cn0.Close()
            Dim cnpre As New SqlConnection
            cnpre.ConnectionString = conection
            cnpre.Open()
            ' Presentations of that formula whose quantity equals PublicLibras, in that unit.
            ' Example: PublicLibras 30 with referencia LIBRAS lists only the formula's
            ' presentations with cantidad 30 in the LIBRAS unit. Aceptar's BATCH and
            ' PRESENTACIONPALLET branches set both values.
            Dim cdmpre As New SqlCommand("SELECT * FROM Catalogo_Presentaciones  where Id_paquete = " & Iformula & " and cantidad = " & PublicLibras & " and id_unidadmedida = " & iunidadmedida & "", cnpre)
            Dim drpre As SqlDataReader = cdmpre.ExecuteReader
            While drpre.Read
                ' The cells are the row's first column, the code column (ordinal 9) and the
                ' description, matching the three CODIGOENVASADO headers.
                Datos_Busqueda.Rows.Add(drpre(0).ToString, drpre(9).ToString, drpre(1).ToString)
            End While
            cnpre.Close()

        ElseIf Buscar = "TRANSPORTISTA" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Carriers. The MANIFIESTOS2 pick stores column 0 in CodigoTransportista.
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Transportistas", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString)
            End While
            cn.Close()

        ElseIf Buscar = "LOTES" Then
            formato_buscar()

            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Receptions still at Estatus 0. Ordinals 0, 2 and 6 fill ID, LOTE and LBS, and
            ' Aceptar's LOTES branch reads all three.
            Dim cdm As New SqlCommand("SELECT * FROM Reciba where Estatus = " & 0 & " ", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0), dr(2), dr(6))
            End While
            cn.Close()

        ElseIf Buscar = "LOTESBATCH" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' The stock lots of the ingredient FrmBatch put in Producto, in the order Distribuir takes them.
            Dim cdm As New SqlCommand("SELECT E.Id_Existencia, E.Lote, E.Existencia FROM Existencias E inner join Catalogo_Productos CP on CP.Id_Producto = E.Id_Producto where CP.Nombre_Producto = @producto and E.Existencia > 0 order by E.Id_Corrida", cn)
            ' A Nothing Producto is sent as an empty string, which matches no product name, so the
            ' list comes out empty instead of raising an error.
            cdm.Parameters.AddWithValue("@producto", If(Producto, ""))
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                ' Existence id, lot and stock. Aceptar copies the lot and stock into FrmBatch.
                Datos_Busqueda.Rows.Add(dr(0), dr(1), dr(2))
            End While
            cn.Close()

        ElseIf Buscar = "EXISTENCIA" Then
            formato_buscar()
            Dim lote As String = ""
            'Obtenemos el ID del producto
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' The product id comes from a fixed product name. If several rows share that name the
            ' last one wins; if none match, IProducto keeps its earlier value.
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos Where Nombre_Producto = 'AGUACATE HASS'", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                IProducto = dr(0)
            End While
            cn.Close()

            'Buscamos el Lote disponible
            Dim cn3 As New SqlConnection
            cn3.ConnectionString = conection
            cn3.Open()
            ' Lots of that product with stock above zero. Each lot is checked against Reciba on a
            ' third connection while the outer reader stays open.
            Dim cdm3 As New SqlCommand("SELECT * FROM Existencias where id_Producto = " & IProducto & " and  Existencia > " & 0 & " ", cn3)
            Dim dr3 As SqlDataReader = cdm3.ExecuteReader
            While dr3.Read
                lote = dr3(2)
                Dim cn2 As New SqlConnection
                cn2.ConnectionString = conection
                cn2.Open()
                Dim cdm2 As New SqlCommand("SELECT * FROM Reciba where Lote_REC = @lote", cn2)
                cdm2.Parameters.AddWithValue("@lote", lote)
                Dim dr2 As SqlDataReader = cdm2.ExecuteReader
                While dr2.Read
                    ' One grid row per matching reception. A lot with no Reciba record is not
                    ' listed, and a lot with two records appears twice. Each row pairs the
                    ' reception id with the stock row's lot and quantity.
                    Datos_Busqueda.Rows.Add(dr2(0), dr3(2), dr3(3))
                End While
                cn2.Close()
            End While
            cn3.Close()

        ElseIf Buscar = "SALIDAPT" Then
            ' Four sources of leftover finished product, chosen by BusquedaProducto. Every query
            ' keeps only rows with more than 0.009 pounds left, so less than a hundredth of a
            ' pound counts as used up. The last cell names the source for reproceso and sobrantes
            ' and stays empty for desecho and pulpa.
            If BusquedaProducto = "SALIDA DESECHOPT" Then
                formato_buscar()
                Dim codigo As String = ""
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT pd.*,dpp.formula FROM Piezas_Desecho PD  inner join Envazado_Lotes EL on pd.id_envasado = el.Id_Envasado inner join Detalle_PresentacionesProduccion DPP  on dpp.Id_DetallePresentacionProduccion = el.Id_PresentacionProduccion  Where LibrasRestantes > " & (0.009) & " ", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    ' Index 14 is the appended dpp.formula only while Piezas_Desecho has exactly
                    ' fourteen columns, because pd.* comes first. The other ordinals also depend
                    ' on that table's column order. The Shown handler reads the same values by
                    ' name.
                    Datos_Busqueda.Rows.Add(dr(0), dr(14), dr(3), dr(2), dr(9), dr(7))
                End While
                cn.Close()
            ElseIf BusquedaProducto = "SALIDA REPROCESO" Then
                formato_buscar()
                Dim codigo As String = ""
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT R.*, dpp.Formula   FROM Reproceso R  INNER JOIN Detalle_PresentacionesProduccion  DPP ON DPP.Id_DetallePresentacionProduccion = R.Id_PresentacionProduccion  Where LibrasRestantes > " & (0.009) & " AND Tipo_Reproceso <> 'REPROCESO 2'", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    ' Same rule as above: dr(18) is the formula only while Reproceso keeps
                    ' eighteen columns ahead of it.
                    Datos_Busqueda.Rows.Add(dr(0), dr(18), dr(3), dr(2), dr(14), dr(11), "REPROCESO")
                End While
                cn.Close()
            ElseIf BusquedaProducto = "SALIDA PIEZAS SOBRANTES" Then
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("select pS.*, dpp.Formula from Piezas_Sobrantes PS inner join Envazado_Lotes EL on PS.Id_Envasado = EL.Id_Envasado inner join Detalle_PresentacionesProduccion DPP on DPP.Id_DetallePresentacionProduccion = el.Id_PresentacionProduccion Where ps.Libras_Sobrantes > " & (0.009) & "", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    ' Mixes a lookup by name with ordinals of Piezas_Sobrantes. SOBRANTE goes into
                    ' the untitled seventh column.
                    Datos_Busqueda.Rows.Add(dr(0), dr("Formula"), dr(2), dr(3), dr(7), dr(8), "SOBRANTE")
                End While
                cn.Close()
            ElseIf BusquedaProducto = "SALIDA PULPA 100%" Then
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT * FROM Reproceso_Pulpa Where Libras_Restantes > " & (0.009) & "", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    ' Pulp has no formula or presentation, so fixed texts fill those cells.
                    ' Ordinals 12, 5 and 4 fill lot, pieces and pounds.
                    Datos_Busqueda.Rows.Add(dr(0), "PULPA 100%", "NA", dr(12), dr(5), dr(4))
                End While
                cn.Close()

            End If

        ElseIf Buscar = "TRASPASOSPT" Then
            Dim codigo As String = ""
            formato_buscar()

            ' Transfer rows follow the type chosen on FrmTraspasosPT, read at the moment the list
            ' is built. A type other than these four leaves the columns built and the grid empty.
            ' All branches fill the same ten columns, and the last one is the type Aceptar turns
            ' into referencia.
            If FrmTraspasosPT.CmbTipoTraspaso.Text = "REPROCESO" Then
                Dim codigo2 As String = ""
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion  inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  Where LibrasRestantes > " & 0.009 & " and tipo_reproceso <> 'REPROCESO 2' order by Fecha,lote,r.Presentacion", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    codigo2 = dr(3)
                    Dim cn2 As New SqlConnection
                    cn2.ConnectionString = conection
                    cn2.Open()
                    ' Values are read by column name, so the order of the three-table join does
                    ' not matter. Columns 0 and 1 stay hidden but still reach Aceptar.
                    Datos_Busqueda.Rows.Add(dr("id_Reproceso"), dr("Id_presentacionproduccion"), dr("Formula"), dr("Lote"), dr("Presentacion"), dr("Piezas_Faltantes"), dr("LibrasRestantes"), dr("OrigenReproceso"), dr("Producto"), dr("Tipo_reproceso"))
                    cn2.Close()
                End While
                cn.Close()
            ElseIf FrmTraspasosPT.CmbTipoTraspaso.Text = "PIEZAS SOBRANTES" Then
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand(" select * from Piezas_Sobrantes PS inner join Envazado_Lotes  EL  on Ps.Id_Envasado  = EL.Id_Envasado inner join Detalle_PresentacionesProduccion  DPP on EL.Id_PresentacionProduccion  = DPP.Id_DetallePresentacionProduccion where ps.libras_sobrantes > " & 0.009 & "", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    ' Fixed texts fill the last three cells: origin PT, material as CHAROLA plus
                    ' the presentation, and type PZAS SOBRANTES. Example: presentation P gives
                    ' material "CHAROLA P".
                    Datos_Busqueda.Rows.Add(dr("Id_PiezasSobrantes"), dr("id_Envasado"), dr("Formula"), dr("Lote"), dr("Presentacion"), dr("Piezas_Sobrantes"), dr("libras_Sobrantes"), "PT", "CHAROLA " & dr("Presentacion"), "PZAS SOBRANTES")
                End While
                cn.Close()
            ElseIf FrmTraspasosPT.CmbTipoTraspaso.Text = "PULPA" Then
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT * FROM Reproceso_Pulpa Where Libras_Restantes > " & (0.009) & "", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    ' Ordinal 4 fills both ID RELAC. and LIBRAS, and the presentation is the text
                    ' NA.
                    Datos_Busqueda.Rows.Add(dr(0), dr(4), "PULPA 100%", dr(12), "NA", dr(5), dr(4), dr(6), dr(8), dr(10))
                End While
                cn.Close()
            ElseIf FrmTraspasosPT.CmbTipoTraspaso.Text = "REPROCESO 2" Then
                Dim codigo2 As String = ""
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' The complement of the REPROCESO branch: only rows whose tipo_reproceso is
                ' exactly 'REPROCESO 2'.
                Dim cdm As New SqlCommand("select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion  inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  Where LibrasRestantes > " & (0.009) & " and tipo_reproceso = 'REPROCESO 2'  order by Fecha,lote,r.Presentacion", cn)
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    codigo2 = dr(3)
                    Dim cn2 As New SqlConnection
                    cn2.ConnectionString = conection
                    cn2.Open()
                    Datos_Busqueda.Rows.Add(dr("id_Reproceso"), dr("Id_presentacionproduccion"), dr("Formula"), dr("Lote"), dr("Presentacion"), dr("Piezas_Faltantes"), dr("LibrasRestantes"), dr("OrigenReproceso"), dr("Producto"), dr("Tipo_reproceso"))
                    cn2.Close()
                End While
                cn.Close()
            End If
        ElseIf Buscar = "CAMBIAR_MATERIALES" Then
            formato_buscar()

            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Packaging materials with their unit name. The inner join drops any product whose
            ' unit id has no row in Catalogo_UnidadMedida.
            Dim cdm As New SqlCommand("select CP.Id_Producto,CP.Nombre_Producto,CUM.Unidad_Medida from catalogo_productos CP inner join Catalogo_UnidadMedida CUM on CP.Id_UnidadMedida=CUM.Id_UnidadMedida where Calidad_Producto='M. ENVASADO' order by CP.Nombre_Producto", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0), dr(1), dr(2))
            End While
            cn.Close()
        ElseIf Buscar = "LOTES_AGUACATE_BATCH" Then
            formato_buscar()

            Dim dLibras As Decimal = 0

            Dim dRestarLibras As Decimal = 0
            Dim iSelect As Integer = 0

            Drendimiento = FrmLotesAguacateMezcladora.TxtRendimiento.Text
            ' The run folio is read from FrmProduccionEnvasado's label. Text that is not an
            ' integer raises an InvalidCastException.
            Dim iFolioCorrida As Integer = FrmProduccionEnvasado.LblFoliodestupado.Text
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Bins of the run, each joined to its lot row and left-joined to any mixer records,
            ' earliest emptying first. ISNULL gives bins without mixer records Rendimiento 100,
            ' Libras 0 and IBin 0. The loop reads ordinals 0 to 6 and IBin at ordinal 9.
            Dim cdm As New SqlCommand(" select bc.Id_DetallebinCorrida,bc.bin, dc.id_detallecorridalote, dc.Lote, bc.LbsMaduros, bc.Hora_IniVaciado, bc.Hora_FinVaciado, isnull(l.rendimiento,'100') as 'Rendimiento',  isnull(L.libras,'0') as Libras, isnull(l.id_bin,'0') as IBin, isnull((bc.LbsMaduros*((100-rendimiento)/100)+ l.libras),'0')as lbsSR,  bc.lbsmaduros - (isnull((bc.LbsMaduros*((100-rendimiento)/100)+ l.libras),'0')) as 'Dif' from Detalle_BinCorrida BC  inner join Detalle_CorridaLote DC on DC.Id_Lote = bc.Id_Lote  and dc.Folio_Corrida = bc.Id_Corrida   left join LotesAguacateMezcladora L on BC.Id_DetalleBinCorrida  = l.Id_Bin  " & "  where bc.id_Corrida=" & iFolioCorrida & " order by bc.Hora_IniVaciado", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Dim dlotesR As Decimal = 0
                Dim cn3 As New SqlConnection

                'buscamos las piezas que han sido removidas del envasado hacia la mezcladora y hacemos la validacion
                cn3.ConnectionString = conection
                cn3.Open()
                ' Mixer pounds are turned back into ripe pounds by dividing by the yield. Example:
                ' records of 50 lb at 80 and 100 lb at 100 give 62.5 + 100 = 162.5. A record with
                ' Rendimiento 0 makes SQL Server raise a divide-by-zero error.
                Dim cdm3 As New SqlCommand(" select Libras,Rendimiento  , Libras * 100 / rendimiento from LotesAguacateMezcladora where id_bin = " & dr("IBin") & "", cn3)
                Dim dr3 As SqlDataReader = cdm3.ExecuteReader
                While dr3.Read
                    dlotesR = dr3(2) + dlotesR
                End While
                cn3.Close()
                ' Pounds still free in the bin. Example: 500 ripe pounds minus 162.5 leaves 337.5.
                dRestarLibras = dr(4) - dlotesR
                ' Bins with less than 20 pounds left are not offered.
                If dRestarLibras >= 20 Then
                    ' The "#.##" format keeps at most two decimals and drops trailing zeros, so
                    ' 337.5 shows as 337.5 and 300.00 as 300. IBin goes into the hidden last
                    ' column.
                    Datos_Busqueda.Rows.Add(dr(0), dr(1), dr(2), dr(3), Format(dRestarLibras, "#.##"), dr(5), dr(6), dr(9))
                End If


            End While
            cn.Close()
        End If

    End Sub

    ''' <summary>
    ''' Losing focus dismisses the popup; Aceptar and Escape close it too. It closes for every caller:
    ''' under Mono, hiding a list shown with ShowDialog ends the dialog but leaves its caller disabled.
    ''' </summary>
    Private Sub FrmBuscar_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        Me.Close()
    End Sub

    Private Sub FrmBuscar_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' StartPosition only applies when the form is next shown, so this setting matters for a
        ' later showing of the same instance.
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

    ''' <summary>
    ''' KeyPreview, set in the designer, gives the form every key first, so arrows and Enter act on
    ''' the grid while focus stays in the search box. Escape closes, as Deactivate and Aceptar do.
    ''' Setting e.Handled keeps the key from reaching the focused control.
    ''' </summary>
    Private Sub FrmBuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Down moves the current cell one row down, into the first visible column, because a
        ' hidden column such as a hidden ID cannot hold the current cell. On the last row the key
        ' is not marked handled and goes on to the focused control.
        If e.KeyCode = Keys.Down And Datos_Busqueda.RowCount > 0 Then
            Dim Cell As Integer = Datos_Busqueda.CurrentCell.RowIndex
            Dim Columna As Integer = 0
            If Cell < Datos_Busqueda.RowCount - 1 Then
                For Each column As DataGridViewColumn In Datos_Busqueda.Columns
                    If column.Visible Then
                        Columna = column.Index
                        Exit For
                    End If
                Next
                ' The old cell is deselected so that only the new row looks selected.
                Datos_Busqueda.Rows(Cell).Cells(Columna).Selected = False
                Datos_Busqueda.CurrentCell = Datos_Busqueda.Rows(Cell + 1).Cells(Columna)
                e.Handled = True
            End If
        End If
        If e.KeyCode = Keys.Up And Datos_Busqueda.RowCount > 0 Then
            Dim Cell As Integer = Datos_Busqueda.CurrentCell.RowIndex
            Dim Columna As Integer = 0
            ' Up stops at the first row, where the key is passed on unhandled.
            If Cell > 0 Then
                For Each column As DataGridViewColumn In Datos_Busqueda.Columns
                    If column.Visible Then
                        Columna = column.Index
                        Exit For
                    End If
                Next
                Datos_Busqueda.Rows(Cell).Cells(Columna).Selected = False
                Datos_Busqueda.CurrentCell = Datos_Busqueda.Rows(Cell - 1).Cells(Columna)
                e.Handled = True
            End If
        End If
        ' Enter selects the first visible cell of the current row, except on row 0, and then takes
        ' that row. Aceptar reads CurrentRow, so row 0 is still taken. Handled is set before
        ' Aceptar, so the key does not reach the search box or the grid.
        If e.KeyCode = Keys.Enter And Datos_Busqueda.RowCount > 0 Then
            Dim Cell As Integer = Datos_Busqueda.CurrentCell.RowIndex
            Dim Columna As Integer = 0
            If Cell > 0 Then
                For Each column As DataGridViewColumn In Datos_Busqueda.Columns
                    If column.Visible Then
                        Columna = column.Index
                        Exit For
                    End If
                Next
                Datos_Busqueda.Rows(Cell).Cells(Columna).Selected = True
            End If
            e.Handled = True
            Aceptar()
        End If
    End Sub

    Private Sub FrmBuscar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '*******Cambiar Descripcion de busqueda*********
        If Buscar = "TRASPASOSPT" Or Buscar = "SALIDAPT" Then
            ' The caption above the search box is chosen by Buscar, and the radio group is shown
            ' only for the transfer and finished-product exit lists.
            Label9.Text = "Lote de Reproceso"
            GroupTraspasos.Visible = True
        ElseIf Buscar = "PRODUCTO" Then
            Label9.Text = "Nombre o Código" & vbCr & "de Producto"
            GroupTraspasos.Visible = False
        Else
            Label9.Text = "Código Producto"
            GroupTraspasos.Visible = False
        End If
        ' Fills the unfiltered list once per Load. Later narrowing comes from
        ' TxtBuscar_TextChanged, Shown and the radio buttons. Showing starts in the search box, so
        ' Mono does not focus (and so check) the first radio button, which would replace this list.
        consultar()
        ActiveControl = TxtBuscar
    End Sub

    ''' <summary>
    ''' Rebuilds the grid's columns for Buscar: clear, hide row headers, add columns by name and
    ''' header, then set widths. Names repeat within a layout, which the grid allows, because every
    ''' other method addresses cells by index. A Buscar value with no branch leaves the columns
    ''' unchanged.
    ''' </summary>
    Private Sub formato_buscar()
        If Buscar = "PRODUCTO" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False ' ocultar numeracion de rows
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("PRODUCTO", "PRODUCTO")
            Datos_Busqueda.Columns.Add("FAMILA", "FAMILIA PRODUCTO")
            Datos_Busqueda.Columns.Add("CÓDIGO INTERNO", "CÓDIGO INTERNO")
            ' The narrowest a column may be (its MinimumWidth, 5): .NET raises a 0 to it, Mono throws.
            Datos_Busqueda.Columns(0).Width = 5
            Datos_Busqueda.Columns(1).Width = 240
            Datos_Busqueda.Columns(2).Width = 140
            Datos_Busqueda.Columns(3).Width = 100
            ' Only the product and distribution layouts resize the grid; the others keep its
            ' current size.
            Datos_Busqueda.Width = 510
            Datos_Busqueda.Height = 300
        ElseIf Buscar = "PRODUCTODISTRIBUIR" Or Buscar = "PRODUCTODISTRIBUIR2" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False ' ocultar numeracion de rows
            Datos_Busqueda.Columns.Add("ID", "ID CAPA")
            Datos_Busqueda.Columns.Add("PRODUCTO", "PRODUCTO")
            Datos_Busqueda.Columns.Add("FAMILA", "LOTE")
            Datos_Busqueda.Columns.Add("CÓDIGO INTERNO", "EXISTENCIA")
            Datos_Busqueda.Columns(0).Width = 5
            Datos_Busqueda.Columns(1).Width = 240
            Datos_Busqueda.Columns(2).Width = 140
            Datos_Busqueda.Columns(3).Width = 100
            Datos_Busqueda.Width = 510
            Datos_Busqueda.Height = 300
        ElseIf Buscar = "INGREDIENTES" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False ' ocultar numeracion de rows
            ' The product name comes first here, because the INGREDIENTES rows carry no id.
            Datos_Busqueda.Columns.Add("ID", "PRODUCTO")
            Datos_Busqueda.Columns.Add("ALMACEN", "CANTIDAD")
            Datos_Busqueda.Columns.Add("ALMACEN", "LOTE")
            Datos_Busqueda.Columns(0).Width = 240
            Datos_Busqueda.Columns(1).Width = 80
            Datos_Busqueda.Columns(2).Width = 80
        ElseIf Buscar = "RUTAS" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False ' ocultar numeracion de rows
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("ALMACEN", "RUTA")
            Datos_Busqueda.Columns(0).Width = 15
            Datos_Busqueda.Columns(1).Width = 80
        ElseIf Buscar = "ALMACEN" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False ' ocultar numeracion de rows
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("ALMACEN", "ALMACEN")
            Datos_Busqueda.Columns(0).Width = 80
            Datos_Busqueda.Columns(1).Width = 240
        ElseIf Buscar = "PROVEEDOR" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False ' ocultar numeracion de rows
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("PROVEEDOR", "PROVEEDOR")
            Datos_Busqueda.Columns(0).Width = 80
            Datos_Busqueda.Columns(1).Width = 240
        ElseIf Buscar = "PROVEEDOR2" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False ' ocultar numeracion de rows
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("PROVEEDOR", "PROVEEDOR")
            Datos_Busqueda.Columns(0).Width = 80
            Datos_Busqueda.Columns(1).Width = 240
        ElseIf Buscar = "PROVEEDORACT" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False ' ocultar numeracion de rows
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("PROVEEDOR", "PROVEEDOR")
            Datos_Busqueda.Columns(0).Width = 80
            Datos_Busqueda.Columns(1).Width = 240
        ElseIf Buscar = "CLIENTE" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False ' ocultar numeracion de rows
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("CLIENTE", "CLIENTE")
            Datos_Busqueda.Columns(0).Width = 80
            Datos_Busqueda.Columns(1).Width = 240
        ElseIf Buscar = "PRESENTACIONESBATCH" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False ' ocultar numeracion de rows
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("PRESENTACION", "PRESENTACION")
            Datos_Busqueda.Columns(0).Width = 180
            Datos_Busqueda.Columns(1).Width = 315
        ElseIf Buscar = "PRESENTACIONES" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False
            Datos_Busqueda.Columns.Add("ID", "CODIGO")
            Datos_Busqueda.Columns.Add("PRESENTACION", "PRESENTACION")
            Datos_Busqueda.Columns(0).Width = 130
            Datos_Busqueda.Columns(1).Width = 373
        ElseIf Buscar = "PRESENTACIONESENVASADO" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False
            Datos_Busqueda.Columns.Add("ID", "CANTIDAD")
            Datos_Busqueda.Columns.Add("PRESENTACION", "UNIDAD MEDIDA")
            Datos_Busqueda.Columns(0).Width = 130
            Datos_Busqueda.Columns(1).Width = 373
        ElseIf Buscar = "PRESENTACIONESPRODUCCION" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("PRESENTACION", "PRODUCTO")
            Datos_Busqueda.Columns.Add("PRESENTACION", "LOTE")
            Datos_Busqueda.Columns.Add("PRESENTACION", "LIBRAS")
            Datos_Busqueda.Columns(0).Width = 55
            Datos_Busqueda.Columns(1).Width = 200
            Datos_Busqueda.Columns(2).Width = 100
            Datos_Busqueda.Columns(3).Width = 100
        ElseIf Buscar = "PRESENTACIONESPRODUCCION2" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False
            Datos_Busqueda.Columns.Add("ID", "ID MEZC.")
            Datos_Busqueda.Columns.Add("ID", "FORMULA")
            Datos_Busqueda.Columns.Add("LOTE", "LOTE")
            Datos_Busqueda.Columns(0).Width = 55
            Datos_Busqueda.Columns(1).Width = 200
            Datos_Busqueda.Columns(2).Width = 100
        ElseIf Buscar = "PRESENTACIONESPRODUCCION3" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False
            Datos_Busqueda.Columns.Add("ID", "ID FORMULA")
            Datos_Busqueda.Columns.Add("ID", "FORMULA")
            Datos_Busqueda.Columns(0).Width = 55
            Datos_Busqueda.Columns(1).Width = 200
        ElseIf Buscar = "FORMULA" Or Buscar = "FORMULASALIDAIMD" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False ' ocultar numeracion de rows
            Datos_Busqueda.RowHeadersVisible = False
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("FORMULA", "FORMULA")
            Datos_Busqueda.Columns.Add("FORMULA", "CODIGO")
            ' Hidden, yet Aceptar still reads the id from it. Keyboard moves land on FORMULA, the
            ' first visible column.
            Datos_Busqueda.Columns(0).Visible = False
            Datos_Busqueda.Columns(1).Width = 240
            Datos_Busqueda.Columns(2).Width = 80

        ElseIf Buscar = "FORMULAENVASADO" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False
            Datos_Busqueda.Columns.Add("ID", "ID PRESENTACION")
            Datos_Busqueda.Columns.Add("FORMULA", "ID FORMULA")
            Datos_Busqueda.Columns.Add("FORMULA", "FORMULA")
            Datos_Busqueda.Columns.Add("FORMULA", "LOTE")
            Datos_Busqueda.Columns.Add("FORMULA", "PRESENTACIONES")
            ' Only the formula column and the presentation-list column get widths; the others keep
            ' the default.
            Datos_Busqueda.Columns(2).Width = 240
            Datos_Busqueda.Columns(4).Width = 550

        ElseIf Buscar = "CODIGOENVASADO" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False ' ocultar numeracion de rows
            Datos_Busqueda.RowHeadersVisible = False
            Datos_Busqueda.Columns.Add("ID", "ID PRESENTACION")
            Datos_Busqueda.Columns.Add("FORMULA", "CODIGO")
            Datos_Busqueda.Columns.Add("FORMULA", "DESCRIPCION")
            Datos_Busqueda.Columns(2).Width = 240
            Datos_Busqueda.Columns(1).Width = 80

        ElseIf Buscar = "TRANSPORTISTA" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False ' ocultar numeracion de rows
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("TRANSPORTISTA", "TRANSPORTISTA")
            Datos_Busqueda.Columns(0).Width = 80
            Datos_Busqueda.Columns(1).Width = 240

        ElseIf Buscar = "LOTES" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False
            ' The first column is named FECHA but titled ID, and it holds the reception id.
            Datos_Busqueda.Columns.Add("FECHA", "ID")
            Datos_Busqueda.Columns.Add("LOTE", "LOTE")
            Datos_Busqueda.Columns.Add("LOTE", "LBS")

            Datos_Busqueda.Columns(0).Width = 60
            Datos_Busqueda.Columns(1).Width = 120
        ElseIf Buscar = "EXISTENCIA" Or Buscar = "LOTESBATCH" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False
            Datos_Busqueda.Columns.Add("FECHA", "ID")
            Datos_Busqueda.Columns.Add("LOTE", "LOTE")
            Datos_Busqueda.Columns.Add("LOTE", "DISPONIBLE")
            Datos_Busqueda.Columns(0).Width = 60
            Datos_Busqueda.Columns(1).Width = 120
        ElseIf Buscar = "SALIDAPT" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("PRESENTACION", "FORMULA")
            Datos_Busqueda.Columns.Add("PRESENTACION", "PRESENTACION")
            Datos_Busqueda.Columns.Add("PRESENTACION", "LOTE")
            Datos_Busqueda.Columns.Add("PRESENTACION", "PIEZAS")
            Datos_Busqueda.Columns.Add("PRESENTACION", "LIBRAS")
            ' Untitled seventh column for the source tag: REPROCESO, SOBRANTE or empty.
            Datos_Busqueda.Columns.Add("PRESENTACION", "")
            Datos_Busqueda.Columns(0).Visible = False
            Datos_Busqueda.Columns(1).Width = 220
            Datos_Busqueda.Columns(2).Width = 110
            Datos_Busqueda.Columns(3).Width = 85
            Datos_Busqueda.Columns(4).Width = 100
            Datos_Busqueda.Columns(5).Width = 100
        ElseIf Buscar = "TRASPASOSPT" Then
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("PRESENTACION", "ID RELAC.")
            Datos_Busqueda.Columns.Add("PRESENTACION", "FORMULA")
            Datos_Busqueda.Columns.Add("PRESENTACION", "LOTE")
            Datos_Busqueda.Columns.Add("PRESENTACION", "PRESENTACION")
            Datos_Busqueda.Columns.Add("PRESENTACION", "PIEZAS")
            Datos_Busqueda.Columns.Add("PRESENTACION", "LIBRAS")
            Datos_Busqueda.Columns.Add("PRESENTACION", "ORIGEN")
            Datos_Busqueda.Columns.Add("MATERIAL", "MATERIAL")
            Datos_Busqueda.Columns.Add("MATERIAL", "TIPO")


            ' Both id columns are hidden, so keyboard moves land on FORMULA.
            Datos_Busqueda.Columns(0).Visible = False
            Datos_Busqueda.Columns(1).Visible = False
            Datos_Busqueda.Columns(2).Width = 200
            Datos_Busqueda.Columns(3).Width = 100
            Datos_Busqueda.Columns(4).Width = 130
            Datos_Busqueda.Columns(5).Width = 90
            Datos_Busqueda.Columns(6).Width = 90
            Datos_Busqueda.Columns(7).Width = 90
            Datos_Busqueda.Columns(8).Width = 200
            Datos_Busqueda.Columns(9).Width = 200

        ElseIf Buscar = "CAMBIAR_MATERIALES" Then
            ' Load sets Label9 before it calls consultar, so this caption replaces the one Load
            ' chose.
            Label9.Text = "Nombre Material"
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("PRESENTACION", "MATERIAL")
            Datos_Busqueda.Columns.Add("PRESENTACION", "UNIDAD")
            Datos_Busqueda.Columns(0).Visible = False
            Datos_Busqueda.Columns(1).Width = 450
            Datos_Busqueda.Columns(2).Width = 100
        ElseIf Buscar = "LOTES_AGUACATE_BATCH" Then
            Label9.Text = "Lotes Procesados"
            Datos_Busqueda.Columns.Clear()
            Datos_Busqueda.RowHeadersVisible = False
            Datos_Busqueda.Columns.Add("ID", "ID")
            Datos_Busqueda.Columns.Add("BIN", "BIN")
            Datos_Busqueda.Columns.Add("ILOTE", "ILOTE")
            Datos_Busqueda.Columns.Add("LOTE", "LOTE")
            Datos_Busqueda.Columns.Add("LBSMADURAS", "LBSMADURAS DISPONIBLE")
            Datos_Busqueda.Columns.Add("LOTE", "HORA INI LLENADO")
            Datos_Busqueda.Columns.Add("LBSMADURAS", "HORA FIN LLENADO")
            Datos_Busqueda.Columns.Add("LBSMADURAS", "ID_BIN")

            ' Three ids stay hidden: the bin detail id, the lot detail id and IBin. Aceptar reads
            ' all three.
            Datos_Busqueda.Columns(0).Visible = False
            Datos_Busqueda.Columns(1).Width = 120
            Datos_Busqueda.Columns(2).Visible = False
            Datos_Busqueda.Columns(3).Width = 120
            Datos_Busqueda.Columns(4).Width = 120
            Datos_Busqueda.Columns(5).Width = 120
            Datos_Busqueda.Columns(6).Width = 120
            Datos_Busqueda.Columns(7).Visible = False

        End If
    End Sub

    Private Sub Datos_Busqueda_DockChanged(sender As Object, e As EventArgs) Handles Datos_Busqueda.DockChanged

    End Sub

    ''' <summary>
    ''' A double-click anywhere on the grid takes the current row.
    ''' </summary>
    Private Sub Datos_Busqueda_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Busqueda.DoubleClick
        Aceptar()
    End Sub

    ''' <summary>
    ''' Hands the current row back to the form that opened the list, chosen by BusquedaProducto.
    ''' Each branch reads cells of CurrentRow by index, so a grid with no current row raises a
    ''' NullReferenceException. Values go to the target forms' controls and to shared values such as
    ''' referenciaInteger, Producto, folio, referencia and codigopresentacion. Several branches then
    ''' call a method on the target form after those values are set. A BusquedaProducto with no
    ''' branch only closes the list.
    ''' </summary>
    Private Sub Aceptar()
        If BusquedaProducto = "FORMULA" Then
            Dim codigo As Integer = 0
            Dim codigo2 As String = ""
            Dim banTTL As Decimal = 0
            Dim LbsTTLCHF As Decimal = 0
            Dim LbsTTLCHM As Decimal = 0
            ' The name goes to the formula box and the id to referenciaInteger, and both are set
            ' before consulta_folioFormula runs.
            FrmProduccionEnvasado.TxtFormula.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            referenciaInteger = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            FrmProduccionEnvasado.consulta_folioFormula()
        ElseIf BusquedaProducto = "FORMULA2" Then
            Dim codigo As Integer = 0
            Dim codigo2 As String = ""
            Dim banTTL As Decimal = 0
            Dim LbsTTLCHF As Decimal = 0
            Dim LbsTTLCHM As Decimal = 0
            FrmSalidaPorManifiesto.TxtFormula.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            referenciaInteger = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
        ElseIf BusquedaProducto = "FORMULAREQUERIMIENTO" Then
            ' The id goes first: TxtFormula_TextChanged fills the descriptions by LbIdFormula.
            FrmRequerimientoDeFruta.LbIdFormula.Text = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            FrmRequerimientoDeFruta.TxtFormula.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
        ElseIf BusquedaProducto = "FORMULABATCH" Then
            ' The formula id filters the PRESENTACIONESBATCH list by Id_Paquete.
            FrmBatch.TxtFormula.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            referenciaInteger = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
        ElseIf BusquedaProducto = "BATCH2" Then
            ' Code, description and codigopresentacion are all set before FrmBatch.consulta_folio
            ' runs.
            FrmBatch.TxtCodigo.Text = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            FrmBatch.TxtPresentacion.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            codigopresentacion = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            FrmBatch.consulta_folio()
        ElseIf BusquedaProducto = "FORMULA3" Then
            Dim codigo As Integer = 0
            Dim codigo2 As String = ""
            Dim banTTL As Decimal = 0
            Dim LbsTTLCHF As Decimal = 0
            Dim LbsTTLCHM As Decimal = 0
            FrmSalidaPorDesecho.TxtFormula.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            referenciaInteger = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
        ElseIf BusquedaProducto = "FORMULAPALETIZADO" Then
            Dim codigo As Integer = 0
            Dim codigo2 As String = ""
            Dim banTTL As Decimal = 0
            Dim LbsTTLCHF As Decimal = 0
            Dim LbsTTLCHM As Decimal = 0
            ' Only the formula id is kept; no control is filled.
            referenciaInteger = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
        ElseIf BusquedaProducto = "LOTES" Then
            ' Reception id into folio, lot into lote and the lot box, pounds into the total label.
            folio = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            lote = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            FormDestupado.Txtlote.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            FormDestupado.LblTotalLote.Text = Datos_Busqueda.Item(2, Datos_Busqueda.CurrentRow.Index).Value
        ElseIf BusquedaProducto = "LOTESBATCH" Then
            ' Lot and pounds go into the first empty lot/pounds pair (3/4, 5/6, 7/8) of FrmBatch's current row.
            Dim columna As Integer = 3
            ' A cell counts as empty when its value is Nothing or an empty string, because VB
            ' compares Nothing equal to "". Example: with pairs 3/4 and 5/6 filled, the loop stops
            ' at 7. The loop never passes 7, so when all three pairs are filled the 7/8 pair is
            ' overwritten.
            While columna < 7 AndAlso FrmBatch.Datos_Combo.Item(columna, FrmBatch.Datos_Combo.CurrentRow.Index).Value <> "" : columna += 2 : End While
            FrmBatch.Datos_Combo.Item(columna, FrmBatch.Datos_Combo.CurrentRow.Index).Value = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            FrmBatch.Datos_Combo.Item(columna + 1, FrmBatch.Datos_Combo.CurrentRow.Index).Value = Datos_Busqueda.Item(2, Datos_Busqueda.CurrentRow.Index).Value

            'Termina Modulo de Formulas
            'Inicia Modulo de Catalogo Productos / Ingredientes / Productos / MP
        ElseIf BusquedaProducto = "PAQUETES" Then
            FrmFormulas.TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            Dim ibusqueda As Integer = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            Dim IUnidadMedida As Integer = 0


            Dim cn2 As New SqlConnection
            cn2.ConnectionString = conection
            cn2.Open()
            Dim cdm2 As New SqlCommand("SELECT Id_UnidadMedida FROM Catalogo_Productos where Id_Producto = " & ibusqueda & "", cn2)
            Dim dr2 As SqlDataReader = cdm2.ExecuteReader
            While dr2.Read
                IUnidadMedida = dr2(0)
            End While
            cn2.Close()

        ElseIf BusquedaProducto = "PRESENTACIONES" Then


            ' The product name goes to the form. The product id then leads to a unit id and that
            ' unit's row, whose third column goes into LblUM. If the product is not found, the
            ' unit id stays 0 and LblUM changes only if some unit row has id 0.
            FrmPresentaciones.TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            Dim ibusqueda As Integer = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            Dim IUnidadMedida As Integer = 0


            Dim cn2 As New SqlConnection
            cn2.ConnectionString = conection
            cn2.Open()
            Dim cdm2 As New SqlCommand("SELECT Id_UnidadMedida FROM Catalogo_Productos where Id_Producto = " & ibusqueda & "", cn2)
            Dim dr2 As SqlDataReader = cdm2.ExecuteReader
            While dr2.Read
                IUnidadMedida = dr2(0)
            End While
            cn2.Close()
            Dim cn3 As New SqlConnection
            cn3.ConnectionString = conection
            cn3.Open()
            Dim cdm3 As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & IUnidadMedida & "", cn3)
            Dim dr3 As SqlDataReader = cdm3.ExecuteReader
            While dr3.Read
                FrmPresentaciones.LblUM.Text = dr3(2)
            End While
            cn3.Close()
            ' Termina consulta

        ElseIf BusquedaProducto = "RENDIMIENTOINGREDIENTES" Then

        ElseIf BusquedaProducto = "CAPTURAENTRADA" Then

            ' The name goes into the box and into Producto, and focus moves to the quantity box.
            ' The catalog row with that name then sets referencia from its third column, the one
            ' the product list shows under FAMILIA PRODUCTO. With duplicate names the last row
            ' wins; with none, referencia is unchanged.
            FrmCapturaEntrada.TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            FrmCapturaEntrada.TxtCantidad.Focus() : Producto = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", cn)
            cdm.Parameters.AddWithValue("@producto", If(Producto, ""))
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                referencia = dr(2)
            End While
            cn.Close()

        ElseIf BusquedaProducto = "REPORTEKARDEX" Then
            FrmKardex.TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            ' The kardex also gets the id in IProducto, while the general inventory below receives
            ' only the name.
            IProducto = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
        ElseIf BusquedaProducto = "REPORTEINVENTARIOACTUAL" Then
            FrmInventarioActual.TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            IProducto = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
        ElseIf BusquedaProducto = "REPORTEINVENTARIOGENERAL" Then
            FrmInventarioActualGeneral.TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value

            'Termina Modulo de Compras
        ElseIf BusquedaProducto = "PRESENTACIONESPRODUCCION" Then
            referenciaInteger = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            referencia = Datos_Busqueda.Item(2, Datos_Busqueda.CurrentRow.Index).Value
            Producto = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            ' Example: row id 15, product P and lot L give "15- P- L".
            FrmConsultaBatch.TxtLote.Text = referenciaInteger & "- " & Producto & "- " & referencia
        ElseIf BusquedaProducto = "PRESENTACIONESPRODUCCION2" Then
            referenciaInteger = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            Producto = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            FrmConsultaBatch.TxtLote.Text = referenciaInteger & "- " & Producto & "- " & Datos_Busqueda.Item(2, Datos_Busqueda.CurrentRow.Index).Value
        ElseIf BusquedaProducto = "PRESENTACIONESPRODUCCION3" Then
            referenciaInteger = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            Producto = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            ' Only the run detail id and the formula, as "id- formula".
            FrmConsultaBatch.TxtLote.Text = referenciaInteger & "- " & Producto & ""
        ElseIf BusquedaProducto = "CAPTURASALIDA" Then


            ' Lot, stock and quantity are cleared so that nothing from the previously chosen
            ' product stays, and the lot search is enabled for the new product.
            FrmCapturaSalida.TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            Producto = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            FrmCapturaSalida.TxtLote.Text = ""
            FrmCapturaSalida.TxtExistencia.Text = ""
            FrmCapturaSalida.TxtCantidad.Text = ""
            FrmCapturaSalida.BtnBuscarLote.Enabled = True

            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", cn)
            cdm.Parameters.AddWithValue("@producto", If(Producto, ""))
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                referencia = dr(2)
            End While
            cn.Close()

            ' Focus moves to the quantity only after referencia is set.
            FrmCapturaSalida.TxtCantidad.Focus()

        ElseIf BusquedaProducto = "CAPTURASALIDA2" Then

            ' Same steps as CAPTURASALIDA, aimed at FrmCapturaSalida2.
            Producto = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value

            FrmCapturaSalida2.TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            FrmCapturaSalida2.TxtLote.Text = ""
            FrmCapturaSalida2.TxtExistencia.Text = ""
            FrmCapturaSalida2.TxtCantidad.Text = ""
            FrmCapturaSalida2.BtnBuscarLote.Enabled = True

            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", cn)
            cdm.Parameters.AddWithValue("@producto", If(Producto, ""))
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                referencia = dr(2)
            End While
            cn.Close()

            FrmCapturaSalida2.TxtCantidad.Focus()

        ElseIf BusquedaProducto = "ALMACENENTRADA" Then


        ElseIf BusquedaProducto = "RECIBA" Then

            ' Column 0 is converted to an Integer provider id. The name shown on FrmReciba2 is
            ' re-read from the catalog before consulta_folioLote runs.
            Dim Proveedor As Integer = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Proveedores where Id_Proveedor = " & Proveedor & "", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                FrmReciba2.TxtProveedor.Text = dr(1)
            End While
            cn.Close()
            FrmReciba2.consulta_folioLote()

        ElseIf BusquedaProducto = "ORDENCOMPRA2" Then

        ElseIf BusquedaProducto = "PEDIDOS" Then
            ' The client name comes from the grid, and the RFC from the third column of the client
            ' row with that id.
            FrmPedidos.TxtCliente.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            Dim ProveedorCl As Integer = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Clientes where Id_Cliente = " & ProveedorCl & "", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                FrmPedidos.TxtRFC.Text = dr(2)
            End While
            cn.Close()
        ElseIf BusquedaProducto = "PEDIDOS2" Then
            FrmPedidos.TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            FrmPedidos.TxtCodigo.Text = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
        ElseIf BusquedaProducto = "MANIFIESTOS" Then
            FrmManifiestos.TxtCliente.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
        ElseIf BusquedaProducto = "MANIFIESTOS2" Then
            FrmManifiestos.TxtTransportista.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            ' CodigoTransportista is set before consulta_Choferes and consulta_Transporte run on
            ' FrmManifiestos.
            CodigoTransportista = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            FrmManifiestos.consulta_Choferes()
            FrmManifiestos.consulta_Transporte()
        ElseIf BusquedaProducto = "PRESENTACIONPALLET" Then
            Dim I_UnidadMedida As Integer = 0
            ' Goes from code to unit name. The presentation row gives the unit id (ordinal 6) and
            ' the quantity (ordinal 5, into PublicLibras); then the unit row's second column goes
            ' into referencia. These are the two values the CODIGOENVASADO list filters on.
            ' Example: quantity 30 with a unit named LIBRAS leaves PublicLibras 30 and referencia
            ' LIBRAS.
            codigopresentacion = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            'Mandar a llamar al cantidad presentacion
            Dim cn3 As New SqlConnection
            cn3.ConnectionString = conection
            cn3.Open()
            Dim cdm3 As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @codigo", cn3)
            cdm3.Parameters.AddWithValue("@codigo", If(codigopresentacion, ""))
            Dim dr3 As SqlDataReader = cdm3.ExecuteReader
            While dr3.Read
                I_UnidadMedida = dr3(6)
                PublicLibras = dr3(5)
            End While
            cn3.Close()
            'Consultamos Unidad de Medida apartir de ID de Unidad de medida
            Dim cn0 As New SqlConnection
            cn0.ConnectionString = conection
            cn0.Open()
            Dim cdm0 As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & I_UnidadMedida & "", cn0)
            Dim dr0 As SqlDataReader = cdm0.ExecuteReader
            While dr0.Read
                referencia = dr0(1)

            End While
            cn0.Close()

            'Aqui comienza el modulo de produccion de envasado
        ElseIf BusquedaProducto = "BATCH" Then

            Dim I_UnidadMedida As Integer = 0
            ' Same lookups as PRESENTACIONPALLET, plus the code and description on
            ' FrmProduccionEnvasado. consulta_folioPresentacion runs last, after PublicLibras and
            ' referencia are set.
            FrmProduccionEnvasado.LblPresentacion.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            FrmProduccionEnvasado.TxtCodigo.Text = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            codigopresentacion = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            'Mandar a llamar al cantidad presentacion
            Dim cn3 As New SqlConnection
            cn3.ConnectionString = conection
            cn3.Open()
            Dim cdm3 As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @codigo", cn3)
            cdm3.Parameters.AddWithValue("@codigo", If(codigopresentacion, ""))
            Dim dr3 As SqlDataReader = cdm3.ExecuteReader
            While dr3.Read
                I_UnidadMedida = dr3(6)
                PublicLibras = dr3(5)
            End While
            cn3.Close()
            'Consultamos Unidad de Medida apartir de ID de Unidad de medida
            Dim cn0 As New SqlConnection
            cn0.ConnectionString = conection
            cn0.Open()
            Dim cdm0 As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & I_UnidadMedida & "", cn0)
            Dim dr0 As SqlDataReader = cdm0.ExecuteReader
            While dr0.Read
                referencia = dr0(1)

            End While
            cn0.Close()



            FrmProduccionEnvasado.consulta_folioPresentacion()
        ElseIf BusquedaProducto = "SALIDAMANIFIESTO" Then


            ' The code goes to TxtCodigo and codigopresentacion, and the description to the label.
            FrmSalidaPorManifiesto.LblPresentacion.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            FrmSalidaPorManifiesto.TxtCodigo.Text = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            codigopresentacion = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
        ElseIf BusquedaProducto = "SALIDADESECHO" Then


            FrmSalidaPorDesecho.LblPresentacion.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            FrmSalidaPorDesecho.TxtCodigo.Text = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            codigopresentacion = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
        ElseIf BusquedaProducto = "RUTAS" Then
            ' The route name goes to the form and the route id to codigopresentacion. Each detail
            ' row of the route is then appended to Detalle_Ruta with its control point
            ' description. Rows already in Detalle_Ruta are not removed first.
            FrmConfiguracionRutas.TxtNombreRecorrido.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            codigopresentacion = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            Dim Iespecificas As Integer = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cdm As New SqlCommand("SELECT * FROM Rec_DetalleRutas WHERE Id_Ruta = " & Iespecificas & "", cn)
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Dim codigo As String = dr(3).ToString
                Dim descripcion As String = ""
                Dim cn5 As New SqlConnection
                cn5.ConnectionString = conection
                cn5.Open()
                ' A point code with no match leaves the description empty; with several matches
                ' the last one wins.
                Dim cdm5 As New SqlCommand("SELECT * FROM Rec_PuntosControl WHERE Codigo = @codigo ", cn5)
                cdm5.Parameters.AddWithValue("@codigo", codigo)
                Dim dr5 As SqlDataReader = cdm5.ExecuteReader
                While dr5.Read
                    descripcion = dr5(2).ToString
                End While
                cn5.Close()
                FrmConfiguracionRutas.Detalle_Ruta.Rows.Add(dr(0), codigo, descripcion, dr(4).ToString, dr(6).ToString)
            End While
            dr.Close()
            cn.Close()
        ElseIf BusquedaProducto = "ACTIVOFIJO" Then
            ' The provider id is stored as text, and PbSeleccionProveedorAct marks that a provider
            ' was chosen.
            PbIDProveedorAct = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value.ToString
            Catalogo_ActivoFijo.TxtProveedor.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value.ToString
            PbSeleccionProveedorAct = True

        ElseIf BusquedaProducto = "FORMULAENVASADO" Then

            ' limpia_cajas runs before the labels change and limpialotes after.
            FrmPalletsLote.limpia_cajas()
            FrmPalletsLote.LblFormula.Text = Datos_Busqueda.Item(2, Datos_Busqueda.CurrentRow.Index).Value
            FrmPalletsLote.LblBatch2.Text = Datos_Busqueda.Item(3, Datos_Busqueda.CurrentRow.Index).Value
            FrmPalletsLote.LblIDMezcladora.Text = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            FrmPalletsLote.limpialotes()


        ElseIf BusquedaProducto = "PROVEEDORES" Then
            ' Code from column 0 and name from column 1 go into FrmProveedores.
            FrmProveedores.TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            FrmProveedores.TxtCodigoProducto.Text = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value

        ElseIf BusquedaProducto = "COMPRAS" Then
            ' Same name-to-referencia lookup as CAPTURAENTRADA, for FrmCompraIngredientes.
            FrmCompraIngredientes.TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value : Producto = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", cn)
            cdm.Parameters.AddWithValue("@producto", If(Producto, ""))
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                referencia = dr(2)
            End While
            cn.Close()
            FrmCompraIngredientes.TxtCantidad.Focus()
        ElseIf BusquedaProducto = "DISTRIBUIR" Then
            ' Column 0 holds ID_CAPA from the distribution list and becomes referenciaInteger;
            ' product, lot and stock fill the form.
            referenciaInteger = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            FrmDistribuirLotes.TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            FrmDistribuirLotes.TxtLote.Text = Datos_Busqueda.Item(2, Datos_Busqueda.CurrentRow.Index).Value
            FrmDistribuirLotes.TxtTotal.Text = Datos_Busqueda.Item(3, Datos_Busqueda.CurrentRow.Index).Value
            FrmDistribuirLotes.TxtCantidad.Focus()
        ElseIf BusquedaProducto = "DISTRIBUIR2" Then
            referenciaInteger = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            FrmDistribuirLotes.TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            FrmDistribuirLotes.TxtLote.Text = Datos_Busqueda.Item(2, Datos_Busqueda.CurrentRow.Index).Value
            FrmDistribuirLotes.TxtTotal.Text = Datos_Busqueda.Item(3, Datos_Busqueda.CurrentRow.Index).Value
            FrmDistribuirLotes.TxtCantidad.Focus()
            ' Unlike DISTRIBUIR, this branch reloads the lots already distributed once the fields
            ' are set.
            FrmDistribuirLotes.consulta_lotesdistribuidos()

        ElseIf BusquedaProducto = "SALIDAXMANIFIESTO" Then
            FrmSalidaPorManifiesto.TxtCliente.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
            Dim ToCliente As Integer = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
        ElseIf BusquedaProducto = "SALIDA PIEZAS SOBRANTES" Or BusquedaProducto = "SALIDA DESECHOPT" Or BusquedaProducto = "SALIDA REPROCESO" Or BusquedaProducto = "SALIDA PULPA 100%" Then
            ' A row of the SALIDAPT layout: the id goes to folio, column 1 to TxtProducto and
            ' codigopresentacion, and presentation, lot, pieces and pounds fill the rest. Pounds
            ' and pieces go to both the stock boxes and the amount-to-exit boxes, so the default
            ' amount is everything left.
            With SalidasPT
                folio = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
                .TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value        '1 producto
                codigopresentacion = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value        '1 producto
                .LblPresentacion.Text = Datos_Busqueda.Item(2, Datos_Busqueda.CurrentRow.Index).Value       '2 presentacion
                .txtlote.Text = Datos_Busqueda.Item(3, Datos_Busqueda.CurrentRow.Index).Value 'Lote
                .TxtLbsExistencia.Text = Datos_Busqueda.Item(5, Datos_Busqueda.CurrentRow.Index).Value         '3 lbsExistencia
                .TxtPzasExistencia.Text = Datos_Busqueda.Item(4, Datos_Busqueda.CurrentRow.Index).Value 'Pzas Existencia
                .TxtLbsDes.Text = Datos_Busqueda.Item(5, Datos_Busqueda.CurrentRow.Index).Value
                .TxtPzasDes.Text = Datos_Busqueda.Item(4, Datos_Busqueda.CurrentRow.Index).Value


                Dim cn2 As New SqlConnection
                cn2.ConnectionString = conection
                cn2.Open()
                ' Column 1 is then looked up as a presentation code. On a match, LblPresentacion
                ' takes that row's description; otherwise it keeps the grid's presentation.
                Dim cdm2 As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @codigo", cn2)
                cdm2.Parameters.AddWithValue("@codigo", If(codigopresentacion, ""))
                Dim dr2 As SqlDataReader = cdm2.ExecuteReader
                While dr2.Read
                    .LblPresentacion.Text = dr2(1)
                End While
                cn2.Close()

                ' Focus lands on the pounds to exit.
                .TxtLbsDes.Focus()

            End With

        ElseIf BusquedaProducto = "TRASPASOSPT" Then
            ' Column map for the ten-column transfer layout: 2 formula, 3 lot, 4 presentation
            ' (also into Presentacion), 5 pieces, 6 pounds.
            With FrmTraspasosPT
                folio = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
                .TxtProducto.Text = Datos_Busqueda.Item(2, Datos_Busqueda.CurrentRow.Index).Value        '1 producto
                Presentacion = Datos_Busqueda.Item(4, Datos_Busqueda.CurrentRow.Index).Value        '1 producto
                .LblPresentacion.Text = Datos_Busqueda.Item(4, Datos_Busqueda.CurrentRow.Index).Value       '2 presentacion
                .txtlote.Text = Datos_Busqueda.Item(3, Datos_Busqueda.CurrentRow.Index).Value 'Lote
                .TxtLbsExistencia.Text = Datos_Busqueda.Item(6, Datos_Busqueda.CurrentRow.Index).Value         '3 lbsExistencia
                .TxtPzasExistencia.Text = Datos_Busqueda.Item(5, Datos_Busqueda.CurrentRow.Index).Value 'Pzas Existencia
                ' For REPROCESO 2, referencia comes from the combo. Other types take the TIPO
                ' column, which holds Tipo_reproceso, PZAS SOBRANTES, or ordinal 10 of the pulp
                ' row.
                If .CmbTipoTraspaso.Text = "REPROCESO 2" Then
                    referencia = "REPROCESO 2"
                Else
                    referencia = Datos_Busqueda.Item(9, Datos_Busqueda.CurrentRow.Index).Value
                End If
                .TxtLbsDes.Text = Datos_Busqueda.Item(6, Datos_Busqueda.CurrentRow.Index).Value
                .TxtPzasDes.Text = Datos_Busqueda.Item(5, Datos_Busqueda.CurrentRow.Index).Value


                .TxtLbsDes.Focus()

            End With
        ElseIf BusquedaProducto = "TRAZABILIDAD" Then
            ' Column 0 is the product id, and its lots are added to CmbLotes. The combo is not
            ' cleared first, so picking twice adds the lots again.
            With FrmTrazabilidadPorProducto
                folio = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
                .TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value        '1 producto
                ' AGUACATE HASS takes every distinct reception lot; any other product takes the
                ' distinct lots of its own entry lines.
                If .TxtProducto.Text <> "AGUACATE HASS" Then
                    Dim cn2 As New SqlConnection
                    cn2.ConnectionString = conection
                    cn2.Open()
                    Dim cdm2 As New SqlCommand("SELECT  distinct(Lote) FROM  Detalle_Entradas where Id_Producto = " & folio & "", cn2)
                    Dim dr2 As SqlDataReader = cdm2.ExecuteReader
                    While dr2.Read
                        .CmbLotes.Items.Add(dr2(0))
                    End While
                    cn2.Close()
                Else
                    Dim cn2 As New SqlConnection
                    cn2.ConnectionString = conection
                    cn2.Open()
                    Dim cdm2 As New SqlCommand("SELECT  distinct(Lote_REC) FROM  Reciba", cn2)
                    Dim dr2 As SqlDataReader = cdm2.ExecuteReader
                    While dr2.Read
                        .CmbLotes.Items.Add(dr2(0))
                    End While
                    cn2.Close()

                End If

            End With
        ElseIf BusquedaProducto = "CONSULTASPRODUCCION" Then
            With FrmConsultasProduccion
                folio = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
                ' The product id goes to folio and the name to the form, and focus goes to
                ' MaskFfin.
                .TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value       '1 producto
                .MaskFfin.Focus()

            End With
        ElseIf BusquedaProducto = "CAMBIAR_MATERIALES" Then
            With FrmCambiarMateriales
                .TxtProducto.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
                ' idProducto comes from the hidden column 0.
                .idProducto = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
            End With
        ElseIf BusquedaProducto = "LOTES_AGUACATE_BATCH" Then
            With FrmLotesAguacateMezcladora
                ' Bin ids, bin, lot and pounds go to FrmLotesAguacateMezcladora, and IIdBin comes
                ' from the hidden last column.
                .TxtBin.Text = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
                .IidDetalleBinCorrida = Datos_Busqueda.Item(0, Datos_Busqueda.CurrentRow.Index).Value
                .SBin = Datos_Busqueda.Item(1, Datos_Busqueda.CurrentRow.Index).Value
                .IidDetalleCorridaLote = Datos_Busqueda.Item(2, Datos_Busqueda.CurrentRow.Index).Value
                .SLote = Datos_Busqueda.Item(3, Datos_Busqueda.CurrentRow.Index).Value
                .IIdBin = Datos_Busqueda.Item(7, Datos_Busqueda.CurrentRow.Index).Value
                .TxtLbsmaduras.Text = Datos_Busqueda.Item(4, Datos_Busqueda.CurrentRow.Index).Value
                ' Usable pounds are the pounds times the yield percent, computed by implicit
                ' conversion of both texts. Example: 337.5 and 80 give 270.
                .TxtRendLibras.Text = .TxtLbsmaduras.Text * .TxtRendimiento.Text / 100

            End With
        End If
        ' The popup closes once a row is taken, as on Deactivate. The close waits until the grid's own
        ' double-click or key code has returned (Mono's goes on using the grid).
        BeginInvoke(New MethodInvoker(AddressOf Close))
    End Sub

    Private Sub Datos_Busqueda_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Busqueda.CellContentClick

    End Sub

    ''' <summary>
    ''' Re-runs a filtered query on each change of the search text for the Buscar values that
    ''' support typing; for any other Buscar, the text changes nothing. Each branch rebuilds the
    ''' layout first, so the results replace the list. The text is sent as a LIKE parameter, so a
    ''' typed %, _ or [ acts as a SQL Server wildcard.
    ''' </summary>
    Public Sub TxtBuscar_TextChanged(sender As Object, e As EventArgs) Handles TxtBuscar.TextChanged
        If Buscar = "PRODUCTO" Then
            formato_buscar()
            ' Numeric text is matched as a CodigoInterno prefix, and anything else is matched
            ' anywhere in the name. Example: 12 finds codes starting with 12, while an empty box
            ' is not numeric and lists every name. Typing searches the whole catalog, whatever
            ' BusquedaProducto narrowed the first list to.
            If Not IsNumeric(TxtBuscar.Text) Then

                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto Like @buscar", cn)
                cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString, dr(7).ToString)
                End While
                cn.Close()
            Else
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos where CodigoInterno Like @buscar", cn)
                cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString, dr(7).ToString)
                End While
                cn.Close()
            End If

        ElseIf Buscar = "PROVEEDOR" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Providers whose name contains the text anywhere.
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Proveedores where Nombre_Proveedor LIKE @buscar", cn)
            cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString)
            End While
            cn.Close()

        ElseIf Buscar = "PROVEEDORACT" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_ProveedoresActivos where Nombre_Proveedor LIKE @buscar", cn)
            cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString)
            End While
            cn.Close()

        ElseIf Buscar = "CLIENTE" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Clientes where Nombre_Cliente LIKE @buscar", cn)
            cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString)
            End While
            cn.Close()

        ElseIf Buscar = "PRESENTACIONES" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion LIKE @buscar", cn)
            cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(9).ToString, dr(1).ToString)
            End While
            cn.Close()
        ElseIf Buscar = "PRESENTACIONESBATCH" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Typing searches presentation codes across every formula; the Id_Paquete filter of
            ' the first list is not applied here.
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion LIKE @buscar", cn)
            cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(9).ToString, dr(1).ToString)
            End While
            cn.Close()

        ElseIf Buscar = "FORMULA" Or Buscar = "FORMULASALIDAIMD" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' Formulas whose name contains the text, with the id cell kept as the raw value.
            Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Formulas where Nombre_Formula LIKE @buscar", cn)
            cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0), dr(1).ToString, dr(3).ToString)
            End While
            cn.Close()

        ElseIf Buscar = "SALIDAPT" Then
            ' Exit lists filter by lot prefix: typing 24 keeps lots that start with 24.
            If BusquedaProducto = "SALIDA DESECHOPT" Then
                formato_buscar()
                Dim codigo As String = ""
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT pd.*,dpp.formula FROM Piezas_Desecho PD  inner join Envazado_Lotes EL on pd.id_envasado = el.Id_Envasado inner join Detalle_PresentacionesProduccion DPP  on dpp.Id_DetallePresentacionProduccion = el.Id_PresentacionProduccion  Where LibrasRestantes > " & (0.009) & " and Lote like @buscar ", cn)
                cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0), dr(14), dr(3), dr(2), dr(9), dr(7))
                End While
                cn.Close()
            ElseIf BusquedaProducto = "SALIDA REPROCESO" Then
                formato_buscar()
                Dim codigo As String = ""
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT R.*, dpp.Formula   FROM Reproceso R  INNER JOIN Detalle_PresentacionesProduccion  DPP ON DPP.Id_DetallePresentacionProduccion = R.Id_PresentacionProduccion  Where LibrasRestantes > " & (0.009) & " AND Tipo_Reproceso <> 'REPROCESO 2'  and Lote like @buscar", cn)
                cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0), dr(18), dr(3), dr(2), dr(14), dr(11), "REPROCESO")
                End While
                cn.Close()
            ElseIf BusquedaProducto = "SALIDA PIEZAS SOBRANTES" Then
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("select pS.*, dpp.Formula from Piezas_Sobrantes PS inner join Envazado_Lotes EL on PS.Id_Envasado = EL.Id_Envasado inner join Detalle_PresentacionesProduccion DPP on DPP.Id_DetallePresentacionProduccion = el.Id_PresentacionProduccion Where ps.Libras_Sobrantes > " & (0.009) & "  and Lote like @buscar", cn)
                cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0), dr("Formula"), dr(2), dr(3), dr(7), dr(8), "SOBRANTE")
                End While
                cn.Close()
            ElseIf BusquedaProducto = "SALIDA PULPA 100%" Then
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT * FROM Reproceso_Pulpa Where Libras_Restantes > '0' AND Lote like @buscar", cn)
                cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0), "PULPA 100%", "NA", dr(12), dr(5), dr(4))
                End While
                cn.Close()

            End If

        ElseIf Buscar = "TRASPASOSPT" Then
            Dim codigo As String = ""
            formato_buscar()
            ' Transfer lists keep their type from FrmTraspasosPT and add a lot-prefix filter on
            ' top.
            If FrmTraspasosPT.CmbTipoTraspaso.Text = "REPROCESO" Then
                Dim codigo2 As String = ""
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion  inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  Where LibrasRestantes > " & 0.009 & " and tipo_reproceso <> 'REPROCESO 2' AND Lote like @buscar order by Fecha,lote,r.Presentacion", cn)
                cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    codigo2 = dr(3)
                    Dim cn2 As New SqlConnection
                    cn2.ConnectionString = conection
                    cn2.Open()
                    Datos_Busqueda.Rows.Add(dr("id_Reproceso"), dr("Id_presentacionproduccion"), dr("Formula"), dr("Lote"), dr("Presentacion"), dr("Piezas_Faltantes"), dr("LibrasRestantes"), dr("OrigenReproceso"), dr("Producto"), dr("Tipo_reproceso"))
                    cn2.Close()
                End While
                cn.Close()
            ElseIf FrmTraspasosPT.CmbTipoTraspaso.Text = "PIEZAS SOBRANTES" Then
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand(" select * from Piezas_Sobrantes PS inner join Envazado_Lotes  EL  on Ps.Id_Envasado  = EL.Id_Envasado inner join Detalle_PresentacionesProduccion  DPP on EL.Id_PresentacionProduccion  = DPP.Id_DetallePresentacionProduccion where ps.libras_sobrantes > " & 0.009 & " AND Lote like @buscar", cn)
                cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr("Id_PiezasSobrantes"), dr("id_Envasado"), dr("Formula"), dr("Lote"), dr("Presentacion"), dr("Piezas_Sobrantes"), dr("libras_Sobrantes"), "PT", "CHAROLA " & dr("Presentacion"), "PZAS SOBRANTES")
                End While
                cn.Close()
            ElseIf FrmTraspasosPT.CmbTipoTraspaso.Text = "PULPA" Then
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT * FROM Reproceso_Pulpa Where Libras_Restantes > " & (0.009) & " AND Lote like @buscar", cn)
                cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0), dr(4), "PULPA 100%", dr(12), "NA", dr(5), dr(4), dr(6), dr(8), dr(10))
                End While
                cn.Close()
            ElseIf FrmTraspasosPT.CmbTipoTraspaso.Text = "REPROCESO 2" Then
                Dim codigo2 As String = ""
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion  inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  Where LibrasRestantes > " & (0.009) & " and tipo_reproceso = 'REPROCESO 2' AND Lote like @buscar order by Fecha,lote,r.Presentacion", cn)
                cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    codigo2 = dr(3)
                    Dim cn2 As New SqlConnection
                    cn2.ConnectionString = conection
                    cn2.Open()
                    Datos_Busqueda.Rows.Add(dr("id_Reproceso"), dr("Id_presentacionproduccion"), dr("Formula"), dr("Lote"), dr("Presentacion"), dr("Piezas_Faltantes"), dr("LibrasRestantes"), dr("OrigenReproceso"), dr("Producto"), dr("Tipo_reproceso"))
                    cn2.Close()
                End While
                cn.Close()
            End If

        ElseIf Buscar = "SALIDA PIEZAS SOBRANTES" Then
            formato_buscar()
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cdm As New SqlCommand("select pS.*, dpp.Formula from Piezas_Sobrantes PS inner join Envazado_Lotes EL on PS.Id_Envasado = EL.Id_Envasado inner join Detalle_PresentacionesProduccion DPP on DPP.Id_DetallePresentacionProduccion = el.Id_PresentacionProduccion Where ps.Libras_Sobrantes > " & (0.009) & "  and Lote like @buscar", cn)
            cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0), dr("Formula"), dr(2), dr(3), dr(7), dr(8), "SOBRANTE")
            End While
            cn.Close()
        ElseIf Buscar = "CAMBIAR_MATERIALES" Then
            ' Materials whose name contains the text, still limited to M. ENVASADO.
            formato_buscar()

            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cdm As New SqlCommand("select CP.Id_Producto,CP.Nombre_Producto,CUM.Unidad_Medida from catalogo_productos CP inner join Catalogo_UnidadMedida CUM on CP.Id_UnidadMedida=CUM.Id_UnidadMedida where Calidad_Producto='M. ENVASADO' and CP.Nombre_Producto like @buscar order by CP.Nombre_Producto", cn)
            cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0), dr(1), dr(2))
            End While
            cn.Close()
        ElseIf Buscar = "LOTES_AGUACATE_BATCH" Then
            formato_buscar()

            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' While typing, the run's bins are listed with their full LbsMaduros: no mixer records
            ' are subtracted and there is no 20-pound floor.
            Dim cdm As New SqlCommand(" select bc.Id_DetallebinCorrida,bc.bin, dc.id_detallecorridalote, dc.Lote, bc.LbsMaduros, bc.Hora_IniVaciado, bc.Hora_FinVaciado from Detalle_BinCorrida BC  inner join Detalle_CorridaLote DC on DC.Id_Lote = bc.Id_Lote  and dc.Folio_Corrida = bc.Id_Corrida   where bc.id_Corrida=@corrida and Lote like @buscar", cn)
            cdm.Parameters.AddWithValue("@corrida", FrmProduccionEnvasado.LblFoliodestupado.Text)
            cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
            Dim dr As SqlDataReader = cdm.ExecuteReader
            While dr.Read
                Datos_Busqueda.Rows.Add(dr(0), dr(1), dr(2), dr(3), dr(4), dr(5), dr(6))
            End While
            cn.Close()
        End If
    End Sub

    Private Sub Datos_Busqueda_KeyDown(sender As Object, e As KeyEventArgs) Handles Datos_Busqueda.KeyDown
        ' Enter pressed on the grid itself also takes the current row.
        If e.KeyCode = Keys.Enter Then : Aceptar() : End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking, so switching between radio buttons
    ''' runs two handlers. Each rebuilds the grid, so the last one to run decides what is shown.
    ''' Unlike the transfer-type list, any positive LibrasRestantes is shown here.
    ''' </summary>
    Private Sub RReprocesos_CheckedChanged(sender As Object, e As EventArgs) Handles RReprocesos.CheckedChanged
        Dim codigo As String = ""
        formato_buscar()
        Dim codigo2 As String = ""
        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim cdm As New SqlCommand("select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion  inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  Where LibrasRestantes > " & (0) & " and tipo_reproceso <> 'REPROCESO 2' order by Fecha,lote,r.Presentacion", cn)
        Dim dr As SqlDataReader = cdm.ExecuteReader
        While dr.Read
            codigo2 = dr(3)
            Dim cn2 As New SqlConnection
            cn2.ConnectionString = conection
            cn2.Open()
            Datos_Busqueda.Rows.Add(dr("id_Reproceso"), dr("Id_presentacionproduccion"), dr("Formula"), dr("Lote"), dr("Presentacion"), dr("Piezas_Faltantes"), dr("LibrasRestantes"), dr("OrigenReproceso"), dr("Producto"), dr("Tipo_reproceso"))
            cn2.Close()
        End While
        cn.Close()
    End Sub

    ''' <summary>
    ''' Leftover pieces with any positive pounds, in the ten-column transfer layout with the same
    ''' fixed texts as the PIEZAS SOBRANTES type.
    ''' </summary>
    Private Sub RSobrantes_CheckedChanged(sender As Object, e As EventArgs) Handles RSobrantes.CheckedChanged
        formato_buscar()
        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim cdm As New SqlCommand("select * from Piezas_Sobrantes PS inner join Envazado_Lotes   EL  on Ps.Id_Envasado  = EL.Id_Envasado  inner join Detalle_PresentacionesProduccion  DPP  on EL.Id_PresentacionProduccion  = DPP.Id_DetallePresentacionProduccion where ps.libras_sobrantes > " & (0) & "", cn)
        Dim dr As SqlDataReader = cdm.ExecuteReader
        While dr.Read
            Datos_Busqueda.Rows.Add(dr("Id_PiezasSobrantes"), dr("id_Envasado"), dr("Formula"), dr("Lote"), dr("Presentacion"), dr("Piezas_Sobrantes"), dr("libras_Sobrantes"), "PT", "CHAROLA " & dr("Presentacion"), "PZAS SOBRANTES")
        End While
        cn.Close()
    End Sub

    ''' <summary>
    ''' All pulp with pounds left, mapped the same way as the PULPA transfer type.
    ''' </summary>
    Private Sub RPulpa_CheckedChanged(sender As Object, e As EventArgs) Handles RPulpa.CheckedChanged
        formato_buscar()
        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim cdm As New SqlCommand("SELECT * FROM Reproceso_Pulpa Where Libras_Restantes > " & (0) & "", cn)
        Dim dr As SqlDataReader = cdm.ExecuteReader
        While dr.Read
            Datos_Busqueda.Rows.Add(dr(0), dr(4), "PULPA 100%", dr(12), "NA", dr(5), dr(4), dr(6), dr(8), dr(10))
        End While
        cn.Close()
    End Sub

    ''' <summary>
    ''' Shown follows each Load: Mono makes the window anew each time ShowDialog shows the list, and
    ''' a list that ShowDialog showed is not disposed on closing, so its search box may still hold
    ''' text; the full list from Load is then replaced by the filtered one. The branches repeat
    ''' TxtBuscar_TextChanged's queries.
    ''' </summary>
    Private Sub FrmBuscar_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' A blank search box keeps the unfiltered list from Load.
        If TxtBuscar.Text <> "" Then
            'Aqui se buscaran en tiempo real
            If Buscar = "PRODUCTO" Then
                formato_buscar()
                If Not IsNumeric(TxtBuscar.Text) Then

                    Dim cn As New SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto Like @buscar", cn)
                    cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
                    Dim dr As SqlDataReader = cdm.ExecuteReader
                    While dr.Read
                        Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString, dr(7).ToString)
                    End While
                    cn.Close()
                Else
                    Dim cn As New SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Productos where CodigoInterno Like @buscar", cn)
                    cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                    Dim dr As SqlDataReader = cdm.ExecuteReader
                    While dr.Read
                        Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString, dr(2).ToString, dr(7).ToString)
                    End While
                    cn.Close()
                End If

            ElseIf Buscar = "PROVEEDOR" Then
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Proveedores where Nombre_Proveedor LIKE @buscar", cn)
                cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString)
                End While
                cn.Close()
            ElseIf Buscar = "PROVEEDORACT" Then
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_ProveedoresActivos where Nombre_Proveedor LIKE @buscar", cn)
                cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString)
                End While
                cn.Close()

            ElseIf Buscar = "CLIENTE" Then
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Clientes where Nombre_Cliente LIKE @buscar", cn)
                cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0).ToString, dr(1).ToString)
                End While
                cn.Close()

            ElseIf Buscar = "PRESENTACIONES" Then
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion LIKE @buscar", cn)
                cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(9).ToString, dr(1).ToString)
                End While
                cn.Close()
            ElseIf Buscar = "PRESENTACIONESBATCH" Then
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion LIKE @buscar", cn)
                cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(9).ToString, dr(1).ToString)
                End While
                cn.Close()

            ElseIf Buscar = "FORMULA" Or Buscar = "FORMULASALIDAIMD" Then
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("SELECT * FROM Catalogo_Formulas where Nombre_Formula LIKE @buscar", cn)
                cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0), dr(1).ToString, dr(3).ToString)
                End While
                cn.Close()
            ElseIf Buscar = "SALIDAPT" Then
                If BusquedaProducto = "SALIDA DESECHOPT" Then
                    formato_buscar()
                    Dim codigo As String = ""
                    Dim cn As New SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cdm As New SqlCommand("SELECT pd.*,dpp.formula FROM Piezas_Desecho PD  inner join Envazado_Lotes EL on pd.id_envasado = el.Id_Envasado inner join Detalle_PresentacionesProduccion DPP  on dpp.Id_DetallePresentacionProduccion = el.Id_PresentacionProduccion  Where LibrasRestantes > " & (0.009) & " and Lote like @buscar ", cn)
                    cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                    Dim dr As SqlDataReader = cdm.ExecuteReader
                    While dr.Read
                        ' Read by column name, so this branch does not depend on how many columns
                        ' Piezas_Desecho has.
                        Datos_Busqueda.Rows.Add(dr("id_desecho"), dr("formula"), dr("presentacion"), dr("lote"), dr("piezas_restantes"), dr("librasrestantes"))
                    End While
                    cn.Close()
                ElseIf BusquedaProducto = "SALIDA REPROCESO" Then
                    formato_buscar()
                    Dim codigo As String = ""
                    Dim cn As New SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cdm As New SqlCommand("SELECT R.*, dpp.Formula   FROM Reproceso R  INNER JOIN Detalle_PresentacionesProduccion  DPP ON DPP.Id_DetallePresentacionProduccion = R.Id_PresentacionProduccion  Where LibrasRestantes > " & (0.009) & " AND Tipo_Reproceso <> 'REPROCESO 2'  and Lote like @buscar", cn)
                    cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                    Dim dr As SqlDataReader = cdm.ExecuteReader
                    While dr.Read
                        Datos_Busqueda.Rows.Add(dr(0), dr(18), dr(3), dr(2), dr(14), dr(11), "REPROCESO")
                    End While
                    cn.Close()
                ElseIf BusquedaProducto = "SALIDA PIEZAS SOBRANTES" Then
                    formato_buscar()
                    Dim codigo As String = ""
                    Dim cn As New SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cdm As New SqlCommand("select pS.*, dpp.Formula from Piezas_Sobrantes PS  inner join Envazado_Lotes EL on PS.Id_Envasado = EL.Id_Envasado  inner join Detalle_PresentacionesProduccion DPP on DPP.Id_DetallePresentacionProduccion = el.Id_PresentacionProduccion  Where ps.Libras_Sobrantes > " & (0.009) & " and Lote like @buscar ", cn)
                    cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                    Dim dr As SqlDataReader = cdm.ExecuteReader
                    While dr.Read
                        Datos_Busqueda.Rows.Add(dr(0), dr("Formula"), dr(2), dr(3), dr(7), dr(8), "SOBRANTE")
                    End While
                    cn.Close()
                ElseIf BusquedaProducto = "SALIDA PULPA 100%" Then
                    Dim cn As New SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cdm As New SqlCommand("SELECT * FROM Reproceso_Pulpa Where Libras_Restantes > " & (0.009) & " AND Lote like @buscar", cn)
                    cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                    Dim dr As SqlDataReader = cdm.ExecuteReader
                    While dr.Read
                        Datos_Busqueda.Rows.Add(dr(0), "PULPA 100%", "NA", dr(12), dr(5), dr(4))
                    End While
                    cn.Close()
                End If

            ElseIf Buscar = "TRASPASOSPT" Then
                Dim codigo As String = ""
                formato_buscar()
                If FrmTraspasosPT.CmbTipoTraspaso.Text = "REPROCESO" Then
                    Dim codigo2 As String = ""
                    Dim cn As New SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()
                    ' 0.009D is a Decimal literal; the threshold is the same as in the other
                    ' branches.
                    Dim cdm As New SqlCommand("select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion  inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  Where LibrasRestantes > " & 0.009D & " and tipo_reproceso <> 'REPROCESO 2' AND Lote like @buscar order by Fecha,lote,r.Presentacion", cn)
                    cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                    Dim dr As SqlDataReader = cdm.ExecuteReader
                    While dr.Read
                        codigo2 = dr(3)
                        Dim cn2 As New SqlConnection
                        cn2.ConnectionString = conection
                        cn2.Open()
                        Datos_Busqueda.Rows.Add(dr("id_Reproceso"), dr("Id_presentacionproduccion"), dr("Formula"), dr("Lote"), dr("Presentacion"), dr("Piezas_Faltantes"), dr("LibrasRestantes"), dr("OrigenReproceso"), dr("Producto"), dr("Tipo_reproceso"))
                        cn2.Close()
                    End While
                    cn.Close()
                ElseIf FrmTraspasosPT.CmbTipoTraspaso.Text = "PIEZAS SOBRANTES" Then
                    formato_buscar()
                    Dim cn As New SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cdm As New SqlCommand(" select * from Piezas_Sobrantes PS inner join Envazado_Lotes  EL  on Ps.Id_Envasado  = EL.Id_Envasado inner join Detalle_PresentacionesProduccion  DPP on EL.Id_PresentacionProduccion  = DPP.Id_DetallePresentacionProduccion where ps.libras_sobrantes > " & (0.009D) & " AND Lote like @buscar", cn)
                    cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                    Dim dr As SqlDataReader = cdm.ExecuteReader
                    While dr.Read
                        Datos_Busqueda.Rows.Add(dr("Id_PiezasSobrantes"), dr("id_Envasado"), dr("Formula"), dr("Lote"), dr("Presentacion"), dr("Piezas_Sobrantes"), dr("libras_Sobrantes"), "PT", "CHAROLA " & dr("Presentacion"), "PZAS SOBRANTES")
                    End While
                    cn.Close()
                ElseIf FrmTraspasosPT.CmbTipoTraspaso.Text = "PULPA" Then
                    Dim cn As New SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cdm As New SqlCommand("SELECT * FROM Reproceso_Pulpa Where Libras_Restantes > " & (0.009D) & " AND Lote like @buscar", cn)
                    cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                    Dim dr As SqlDataReader = cdm.ExecuteReader
                    While dr.Read
                        Datos_Busqueda.Rows.Add(dr(0), dr(4), "PULPA 100%", dr(12), "NA", dr(5), dr(4), dr(6), dr(8), dr(10))
                    End While
                    cn.Close()
                ElseIf FrmTraspasosPT.CmbTipoTraspaso.Text = "REPROCESO 2" Then
                    Dim codigo2 As String = ""
                    Dim cn As New SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()
                    Dim cdm As New SqlCommand("select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion  inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula  Where LibrasRestantes > " & (0.009D) & " and tipo_reproceso = 'REPROCESO 2' AND Lote like @buscar order by Fecha,lote,r.Presentacion", cn)
                    cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                    Dim dr As SqlDataReader = cdm.ExecuteReader
                    While dr.Read
                        codigo2 = dr(3)
                        Dim cn2 As New SqlConnection
                        cn2.ConnectionString = conection
                        cn2.Open()
                        Datos_Busqueda.Rows.Add(dr("id_Reproceso"), dr("Id_presentacionproduccion"), dr("Formula"), dr("Lote"), dr("Presentacion"), dr("Piezas_Faltantes"), dr("LibrasRestantes"), dr("OrigenReproceso"), dr("Producto"), dr("Tipo_reproceso"))
                        cn2.Close()
                    End While
                    cn.Close()
                End If

            ElseIf Buscar = "SALIDA PIEZAS SOBRANTES" Then
                formato_buscar()
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("select pS.*, dpp.Formula from Piezas_Sobrantes PS inner join Envazado_Lotes EL on PS.Id_Envasado = EL.Id_Envasado inner join Detalle_PresentacionesProduccion DPP on DPP.Id_DetallePresentacionProduccion = el.Id_PresentacionProduccion Where ps.Libras_Sobrantes > " & (0.009) & "  and Lote like @buscar", cn)
                cdm.Parameters.AddWithValue("@buscar", TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0), dr("Formula"), dr(2), dr(3), dr(7), dr(8), "SOBRANTE")
                End While
                cn.Close()
            ElseIf Buscar = "CAMBIAR_MATERIALES" Then
                formato_buscar()

                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cdm As New SqlCommand("select CP.Id_Producto,CP.Nombre_Producto,CUM.Unidad_Medida from catalogo_productos CP inner join Catalogo_UnidadMedida CUM on CP.Id_UnidadMedida=CUM.Id_UnidadMedida where Calidad_Producto='M. ENVASADO' and CP.Nombre_Producto like @buscar order by CP.Nombre_Producto", cn)
                cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0), dr(1), dr(2))
                End While
                cn.Close()
            ElseIf Buscar = "LOTES_AGUACATE_BATCH" Then
                formato_buscar()

                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' Same unadjusted bin list as the one TxtBuscar_TextChanged builds.
                Dim cdm As New SqlCommand(" select bc.Id_DetallebinCorrida,bc.bin, dc.id_detallecorridalote, dc.Lote, bc.LbsMaduros, bc.Hora_IniVaciado, bc.Hora_FinVaciado from Detalle_BinCorrida BC  inner join Detalle_CorridaLote DC on DC.Id_Lote = bc.Id_Lote  and dc.Folio_Corrida = bc.Id_Corrida   where bc.id_Corrida=@corrida and Lote like @buscar", cn)
                cdm.Parameters.AddWithValue("@corrida", FrmProduccionEnvasado.LblFoliodestupado.Text)
                cdm.Parameters.AddWithValue("@buscar", "%" & TxtBuscar.Text & "%")
                Dim dr As SqlDataReader = cdm.ExecuteReader
                While dr.Read
                    Datos_Busqueda.Rows.Add(dr(0), dr(1), dr(2), dr(3), dr(4), dr(5), dr(6))
                End While
                cn.Close()
            End If
        End If
    End Sub
End Class
