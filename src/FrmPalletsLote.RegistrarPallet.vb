' Loads and maintains the pallet and lot grids of this form from SQL Server, and registers new
' pallets. consulta_Pallets lists pallets still INCOMPLETO, consulta_PalletsCompletos lists
' COMPLETO pallets not yet sent, and consulta_Lotes lists the packaging lots of the current
' production presentation. BtnRegistrarPallet_Click writes a pallet, its Material_Pallet header
' and one Detalle_MaterialPallet row under the same FolioPallet number, then refreshes the
' incomplete grid. consultapallet_completo promotes the selected pallet to COMPLETO once its boxes
' are all present and full. Form-level values such as conection, FolioPallet, IFormula,
' referencia, Ipallet and CajasPorPallet carry state between these methods.
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class FrmPalletsLote
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds Datos_Pallets with one row per INCOMPLETO pallet, then shows the total count in
    ''' LblPallets. While the outer reader is open it keeps SQL_PALLETS busy, so each per-pallet
    ''' lookup opens its own connection inside the loop.
    ''' </summary>
    Public Sub consulta_Pallets()

        Dim ID, cajas, IPos As Integer
        Dim Presentacion, formula As String
        Dim Fecha_Produccion As Date = Nothing
        Dim Num_Pedido As String = ""
        Dim NoPalletInterno As String = ""
        Dim Estado_Pallet As String = ""
        IPos = 0
        formato_Pallets()

        ID = 0
        cajas = 0
        Presentacion = ""

        Using SQL_PALLETS As SqlConnection = New SqlConnection
        SQL_PALLETS.ConnectionString = conection

        SQL_PALLETS.Open()
        Dim COM_PALLETS As New SqlCommand("SELECT * FROM Pallets_Lote where Estado_Pallet = 'INCOMPLETO'", SQL_PALLETS)
        Dim DATA_PALLETS As SqlDataReader = COM_PALLETS.ExecuteReader

        While DATA_PALLETS.Read
            cajas = 0
            Num_Pedido = ""
            ' The query is SELECT *, so ordinals 1, 2, 6, 7 and 9 depend on the column order of
            ' Pallets_Lote; adding or reordering table columns shifts what these lines read.
            ID = DATA_PALLETS(1)
            Fecha_Produccion = DATA_PALLETS(2)
            Presentacion = ""
            formula = DATA_PALLETS(6)
            Presentacion = DATA_PALLETS(7)
            ' IIf evaluates both branches, which works here because reading a NULL column returns
            ' DBNull rather than throwing; a NULL internal pallet number becomes an empty string.
            NoPalletInterno = IIf(IsDBNull(DATA_PALLETS(9)) = True, "", DATA_PALLETS(9))
            Using SQL_CAJAS As SqlConnection = New SqlConnection
            SQL_CAJAS.ConnectionString = conection

            SQL_CAJAS.Open()
            ' Counts the distinct lots boxed on this pallet; cajas is reset to 0 at the top of
            ' each loop pass, so counts do not carry over between pallets.
            Dim COM_CAJAS_COUNT As New SqlCommand("SELECT distinct(lote) LOTE FROM Piezas_Cajas   WHERE Id_Pallet = '" & ID & "'", SQL_CAJAS)
            Dim DATA_CAJAS As SqlDataReader = COM_CAJAS_COUNT.ExecuteReader
            While DATA_CAJAS.Read
                cajas = cajas + 1
            End While

            SQL_CAJAS.Close()
            End Using

            Using SQL_PRESENTACION As SqlConnection = New SqlConnection
            SQL_PRESENTACION.ConnectionString = conection

            SQL_PRESENTACION.Open()
            Dim COM_PRESENTACION As New SqlCommand("SELECT distinct(Codigo_Presentacion) LOTE FROM Piezas_Cajas   WHERE Id_Pallet = '" & ID & "'", SQL_PRESENTACION)
            Dim DATA_PRESENTACION As SqlDataReader = COM_PRESENTACION.ExecuteReader
            While DATA_PRESENTACION.Read

            End While

            SQL_PRESENTACION.Close()
            End Using

            Using SQL As SqlConnection = New SqlConnection
            SQL.ConnectionString = conection

            SQL.Open()
            ' Id_Pedido is read by name from the outer reader. If no order matches, Num_Pedido
            ' keeps the empty string set at the start of the pass; if several match, the last one
            ' read wins.
            Dim COM_Pedido As New SqlCommand("select * from Pedidos where id_pedido='" & DATA_PALLETS("Id_Pedido") & "'", SQL)
            Dim DR_Pedido As SqlDataReader = COM_Pedido.ExecuteReader

            While DR_Pedido.Read
                Num_Pedido = DR_Pedido("Num_Pedido")
            End While

            SQL.Close()
            End Using

            ' Values are added positionally, so their order must match the grid columns: pallet
            ' number, formula, date as yyyy/MM/dd, order number, internal pallet number.
            Datos_Pallets.Rows.Add(DATA_PALLETS(1), formula, Format(Fecha_Produccion, "yyyy/MM/dd"), Num_Pedido, NoPalletInterno)


        End While

        SQL_PALLETS.Close()
        End Using
        ' The count comes from a separate query, so it can differ from the rows shown if pallets
        ' change between the two reads; the integer is converted to text on assignment to the
        ' label.
        Dim SQL_COUNT_PALLETS As New SqlConnection
        SQL_COUNT_PALLETS.ConnectionString = conection
        SQL_COUNT_PALLETS.Open()
        Dim COM_COUNT_PALLETS As New SqlCommand("SELECT COUNT(No_Pallet) FROM Pallets_Lote  WHERE Estado_Pallet = 'INCOMPLETO'", SQL_COUNT_PALLETS)
        Dim PALLETS_COUNT As Integer = COM_COUNT_PALLETS.ExecuteScalar
        SQL_COUNT_PALLETS.Close()
        LblPallets.Text = PALLETS_COUNT
    End Sub

    ''' <summary>
    ''' Fills Datos_PalletsTerminados with pallets that are COMPLETO and still SIN ENVIAR. The order
    ''' number is resolved inside the same query by a subquery wrapped in isnull, so a pallet with
    ''' no matching order shows an empty string and no second connection is needed.
    ''' </summary>
    Public Sub consulta_PalletsCompletos()
        Dim ID, cajas, IPos As Integer
        Dim Presentacion, Prefijo, Num_Pedido, No_Pallet_Interno As String
        Dim Fecha_Produccion As Date
        IPos = 0
        formato_PalletsCompletos()
        ID = 0
        cajas = 0
        Presentacion = ""
        Prefijo = ""
        Fecha_Produccion = Nothing
        No_Pallet_Interno = ""
        Dim SQL_PALLETS As SqlConnection = New SqlConnection
        SQL_PALLETS.ConnectionString = conection

        SQL_PALLETS.Open()
        Dim COM_PALLETS As New SqlCommand("SELECT PL.No_Pallet, PL.fecha_Pallet, PL.NoPalletInterno, PL.formula, " & _
         "isnull((select Num_Pedido from Pedidos P where P.Id_Pedido = PL.Id_Pedido),'' )Num_Pedido " &
         "FROM Pallets_Lote PL where Estado_Pallet = 'COMPLETO' and Estado_Envio = 'SIN ENVIAR'", SQL_PALLETS)
        Dim DATA_PALLETS As SqlDataReader = COM_PALLETS.ExecuteReader

        While DATA_PALLETS.Read
            ID = DATA_PALLETS(0)
            Fecha_Produccion = DATA_PALLETS(1)
            ' ToString turns a NULL internal number (DBNull) into an empty string instead of
            ' failing the assignment.
            No_Pallet_Interno = DATA_PALLETS(2).ToString()
            Presentacion = DATA_PALLETS(3)

            Num_Pedido = DATA_PALLETS(4)

            ' This grid shows dates as yyyy-MM-dd with dashes, while the incomplete-pallet grid
            ' uses slashes.
            Datos_PalletsTerminados.Rows.Add(ID, No_Pallet_Interno, Format(Fecha_Produccion, "yyyy-MM-dd"), Presentacion, Num_Pedido)
        End While

        SQL_PALLETS.Close()
    End Sub

    ''' <summary>
    ''' Lists the lots of the production presentation whose id is in LblIDMezcladora, but only when
    ''' LblFolioProceso has text; CInt throws if the id label is not numeric.
    ''' </summary>
    Public Sub consulta_Lotes()
        Dim Existencia As Integer
        Dim Presentacion, OrigenPiezas As String
        Dim Fecha_Produccion As Date
        Dim Cantidad As Decimal = 0
        Dim Miembros As Integer = 0
        Dim Minimo As String = ""
        OrigenPiezas = ""

        formato_Lotes()
        If LblFolioProceso.Text <> "" Then
            Dim SQL_LOTES As SqlConnection = New SqlConnection
            SQL_LOTES.ConnectionString = conection

            SQL_LOTES.Open()
            Dim COM_LOTES As New SqlCommand("SELECT Id_envasado, EL.presentacion, OrigenPiezas, fecha_produccion, pzas_envazadas, " & _
                                            "Pzas_Prezurizadas,  PzasIQFT, Reproceso,  Desecho, Muestras, Pzas_EmpacadasDescargadas, Pzas_Sobrantes  " & _
                                            "FROM Envazado_Lotes EL inner join Detalle_PresentacionesProduccion  DPP on EL.Id_PresentacionProduccion  = " & _
                                            "DPP.Id_DetallePresentacionProduccion  where Id_PresentacionProduccion = " & CInt(LblIDMezcladora.Text) & _
                                            " order by id_envasado", SQL_LOTES)
            Dim DATA_LOTES As SqlDataReader = COM_LOTES.ExecuteReader
            While DATA_LOTES.Read
                OrigenPiezas = DATA_LOTES(2).ToString
                ' Existencia is Pzas_Prezurizadas minus Reproceso, Desecho, Muestras,
                ' Pzas_EmpacadasDescargadas and Pzas_Sobrantes; PzasIQFT is not subtracted. For
                ' example, 100 - 5 - 3 - 2 - 60 - 10 gives 20.
                Existencia = DATA_LOTES(5) - DATA_LOTES(7) - DATA_LOTES(8) - DATA_LOTES(9) - DATA_LOTES(10) - DATA_LOTES(11)
                ' Columns 2 and 3 (OrigenPiezas and fecha_produccion) are read but not placed in
                ' the grid; the grid gets id, presentation, the piece columns and the computed
                ' Existencia.
                Datos_Lotes.Rows.Add(DATA_LOTES(0), DATA_LOTES(1), DATA_LOTES(4), DATA_LOTES(5), DATA_LOTES(6), DATA_LOTES(7),
                                    DATA_LOTES(8), DATA_LOTES(9), DATA_LOTES(10), DATA_LOTES(11), Existencia)
            End While
            SQL_LOTES.Close()
        End If

    End Sub


    ''' <summary>
    ''' Registers a new pallet, but only when a formula is loaded and a pallet type (CmbTarimas) is
    ''' chosen; otherwise it only shows a message. The three inserts all use FolioPallet as the
    ''' pallet number, so it must not change between them.
    ''' </summary>
    Private Sub BtnRegistrarPallet_Click(sender As Object, e As EventArgs) Handles BtnRegistrarPallet.Click

        If LblFormula.Text <> "" Then
            Dim Opallet, oformula, MidInsertado, IdMaterialPallet, i, IdProducto, NumPedido, IdProductoPallet As Integer
            Dim Fecha As Date = Nothing
            Dim producto As String = ""
            ' The picker text is converted to a Date using the current culture's date format.
            Fecha = DTFechaPallet.Text
            Opallet = 0
            oformula = 0
            producto = ""

            Dim SQLINSERTPallet As SqlConnection
            Dim COMINSERTPallet As SqlCommand

            Dim SQLINSERTMaterial_Pallet As SqlConnection
            Dim COMINSERTMaterial_Pallet As SqlCommand

            Dim SQLINSERTDetalleMaterial_Pallet As SqlConnection
            Dim COMINSERDetallettMaterial_Pallet As SqlCommand

            MidInsertado = 0
            IdMaterialPallet = 0
            i = 0
            NumPedido = 0
            IdProductoPallet = 0
            If CmbTarimas.Text <> "" Then
                ' Runs before any insert; every insert below takes the pallet number from
                ' FolioPallet.
                consulta_NoPallet()

                'TODO LO QUE ES EL PRIMER INSERT FUNCIONA
                SQLINSERTPallet = New SqlConnection
                SQLINSERTPallet.ConnectionString = conection
                SQLINSERTPallet.Open()

                ' The new pallet starts as INCOMPLETO, SIN ENVIAR, with Cajas_Combinadas NO and an
                ' empty Formula. Id_Pedido comes from a subquery on the chosen order number: no
                ' match stores NULL, and more than one match makes SQL Server reject the insert.
                COMINSERTPallet = New SqlCommand("INSERT INTO Pallets_Lote(No_Pallet, Fecha_Pallet, Estado_Pallet, Estado_Envio, Cajas_Combinadas,NoPalletInterno, Formula, Id_Pedido, Tarima) VALUES (" & FolioPallet & ",'" & Format(Fecha, "yyyy/MM/dd") & "','INCOMPLETO','SIN ENVIAR','" & "NO" & "',@NoPalletInterno, '',(select id_Pedido from Pedidos where Num_Pedido=@NumPedido), @Tarima)", SQLINSERTPallet)
                COMINSERTPallet.Parameters.AddWithValue("@NoPalletInterno", TxtNoPalletInt.Text)
                COMINSERTPallet.Parameters.AddWithValue("@NumPedido", CmbPedido.Text)
                COMINSERTPallet.Parameters.AddWithValue("@Tarima", CmbTarimas.Text)
                COMINSERTPallet.ExecuteNonQuery()
                ' The three inserts run on separate connections with no shared transaction, so if
                ' a later one fails, the rows already written stay.
                SQLINSERTPallet.Close()
                'OBTENER ID DEL MAXIMO ID DEL PALLET 

                SQLINSERTMaterial_Pallet = New SqlConnection
                SQLINSERTMaterial_Pallet.ConnectionString = conection
                SQLINSERTMaterial_Pallet.Open()

                ' The insert and SELECT SCOPE_IDENTITY() run as one batch, so the returned id is
                ' the identity generated by this insert. The numeric result is converted to
                ' Integer on assignment.
                COMINSERTMaterial_Pallet = New SqlCommand("INSERT INTO Material_Pallet(Fecha, Id_Pallet) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "'," & FolioPallet & ") SELECT SCOPE_IDENTITY()", SQLINSERTMaterial_Pallet)
                MidInsertado = COMINSERTMaterial_Pallet.ExecuteScalar()
                SQLINSERTMaterial_Pallet.Close()

                Dim SQLmaterial_Pallet As SqlConnection = New SqlConnection
                SQLmaterial_Pallet.ConnectionString = conection
                SQLmaterial_Pallet.Open()

                ' MidInsertado holds the Id_MaterialPallet of the row just inserted, and the detail
                ' row below links to it.
                Dim Commaterial_Pallet As New SqlCommand("SELECT Id_MaterialPallet FROM Material_Pallet WHERE Id_MaterialPallet = @Id_MaterialPallet", SQLmaterial_Pallet)
                Commaterial_Pallet.Parameters.AddWithValue("@Id_MaterialPallet", MidInsertado)
                Dim Datomaterial_Pallet As SqlDataReader = Commaterial_Pallet.ExecuteReader
                While Datomaterial_Pallet.Read
                    MidInsertado = Datomaterial_Pallet.Item(0)
                End While
                SQLmaterial_Pallet.Close()


                'Buscar el Id del producto del Material Empaquetado

                Dim SQLConsultaProdPallet As SqlConnection = New SqlConnection
                SQLConsultaProdPallet.ConnectionString = conection
                SQLConsultaProdPallet.Open()
                ' The product is matched by its name equal to the chosen pallet type; if several
                ' rows match, the first column of the last one read is kept.
                Dim ComConsultaProdPallet As New SqlCommand("SELECT * FROM Catalogo_productos where  Nombre_Producto = @NombreProducto ", SQLConsultaProdPallet)
                ComConsultaProdPallet.Parameters.AddWithValue("@NombreProducto", CmbTarimas.Text)
                Dim DataConsultaProdPallet As SqlDataReader = ComConsultaProdPallet.ExecuteReader
                While DataConsultaProdPallet.Read
                    IProducto = DataConsultaProdPallet(0)
                End While
                SQLConsultaProdPallet.Close()

                'TODO LO QUE ES EL INSERT

                SQLINSERTDetalleMaterial_Pallet = New SqlConnection
                SQLINSERTDetalleMaterial_Pallet.ConnectionString = conection
                SQLINSERTDetalleMaterial_Pallet.Open()

                ' Links the detail row to the Material_Pallet id and the pallet number, recording
                ' one unit (Cantidad 1) of the pallet-type product.
                COMINSERDetallettMaterial_Pallet = New SqlCommand("INSERT INTO Detalle_MaterialPallet(Id_MaterialPallet, Id_Producto, Producto, Cantidad, Id_Pallet) VALUES (" & MidInsertado & "," & IProducto & ",@Producto," & 1 & ", " & FolioPallet & ")", SQLINSERTDetalleMaterial_Pallet)
                COMINSERDetallettMaterial_Pallet.Parameters.AddWithValue("@Producto", CmbTarimas.Text)
                COMINSERDetallettMaterial_Pallet.ExecuteNonQuery()
                SQLINSERTDetalleMaterial_Pallet.Close()

                ' Called only after all three inserts have used the current FolioPallet.
                actualiza_foliopalet()

                Dim SQLVerificarPallet As SqlConnection = New SqlConnection
                SQLVerificarPallet.ConnectionString = conection
                SQLVerificarPallet.Open()
                Dim ComVerificarPallet As New SqlCommand("SELECT count(*) FROM Pallets_Lote where No_Pallet = " & FolioPallet & "", SQLVerificarPallet)
                Dim verificarPallet As Integer = ComVerificarPallet.ExecuteScalar
                If verificarPallet = 0 Then
                    i = verificarPallet
                End If
                SQLVerificarPallet.Close()

                ' Reloads the incomplete grid so the pallet just written, stored as INCOMPLETO,
                ' appears in it.
                consulta_Pallets()

            Else
                MsgBox("Elige el tipo de tarima a utilizar", MsgBoxStyle.Information)
            End If

        Else
            MsgBox("Selecciona el lote a procesar", MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Looks up the formula of the envasado row whose id is referenciaInteger and stores it in the
    ''' form-level IFormula, then queries the presentations of that package. If no row matches,
    ''' IFormula keeps whatever value it had before.
    ''' </summary>
    Public Sub consulta_presentaciones()
        CmbCodigoProducto.Items.Clear()
        Dim SQL_FORMULAS As SqlConnection = New SqlConnection
        SQL_FORMULAS.ConnectionString = conection

        SQL_FORMULAS.Open()
        Dim com_formulas As New SqlCommand("SELECT id_formula FROM envazado_lotes Where id_envasado = " & referenciaInteger & "", SQL_FORMULAS)
        Dim dr_formulas As SqlDataReader = com_formulas.ExecuteReader

        While dr_formulas.Read
            IFormula = dr_formulas(0)
        End While
        SQL_FORMULAS.Close()
        Dim SQL_PROD As SqlConnection = New SqlConnection
        SQL_PROD.ConnectionString = conection

        SQL_PROD.Open()
        Dim com_Prod As New SqlCommand("select distinct cantidad, cu.Unidad_Medida from Catalogo_Presentaciones CP inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida = cu.Id_UnidadMedida  where Id_Paquete = " & IFormula & " order by Unidad_Medida desc", SQL_PROD)
        Dim dr_Prod As SqlDataReader = com_Prod.ExecuteReader

        While dr_Prod.Read

        End While
        SQL_PROD.Close()
    End Sub

    ''' <summary>
    ''' Fills CmbCodigoProducto with the active presentations that match the current formula and the
    ''' unit of measure named at the end of LblPresentacion.
    ''' </summary>
    Public Sub Llenar_comboscodigoproducto()
        CmbCodigoProducto.Items.Clear()
        Dim IPresentacionProduccion As Integer = CInt(LblIDMezcladora.Text)

        Dim SQL_FORMULAS As SqlConnection = New SqlConnection
        SQL_FORMULAS.ConnectionString = conection

        SQL_FORMULAS.Open()
        Dim com_formulas As New SqlCommand("SELECT id_formula FROM Detalle_presentacionesproduccion Where Id_detallePresentacionProduccion = " & IPresentacionProduccion & "", SQL_FORMULAS)
        Dim dr_formulas As SqlDataReader = com_formulas.ExecuteReader

        While dr_formulas.Read
            ' Sets the shared IFormula that the presentation query below filters on; when there
            ' are several rows, the last one read wins.
            IFormula = dr_formulas(0)
        End While
        SQL_FORMULAS.Close()
        'Recuperar Presentacion y ya obtiene libras

        Dim Presentacion As String = ""
        ' Takes the last five characters of the label. "16 ONZAS" gives "ONZAS", but "16 LIBRAS"
        ' gives "IBRAS", which is why the comparison below tests for IBRAS and maps it to LIBRAS.
        Presentacion = Microsoft.VisualBasic.Right(LblPresentacion.Text, 5)
        ' The first two characters of the label, for example "16" from "16 LIBRAS".
        PublicLibras = Microsoft.VisualBasic.Left(LblPresentacion.Text, 2)

        ' If the suffix is neither ONZAS nor IBRAS, referencia keeps its earlier value and the
        ' unit lookup uses that.
        If Presentacion = "ONZAS" Then
            referencia = "ONZAS"
        ElseIf Presentacion = "IBRAS" Then
            referencia = "LIBRAS"
        End If

        Dim Iumedida As Integer = 0

        Dim SQL_MEDIDA As SqlConnection = New SqlConnection
        SQL_MEDIDA.ConnectionString = conection

        SQL_MEDIDA.Open()
        Dim com_Medida As New SqlCommand("SELECT id_unidadmedida FROM Catalogo_UnidadMedida where Unidad_Medida = @UnidadMedida ", SQL_MEDIDA)
        ' Appending "" turns a Nothing referencia into an empty string, so the parameter always
        ' gets a value.
        com_Medida.Parameters.AddWithValue("@UnidadMedida", referencia & "")
        Dim dr_Medida As SqlDataReader = com_Medida.ExecuteReader

        While dr_Medida.Read
            Iumedida = dr_Medida(0)
        End While
        SQL_MEDIDA.Close()

        'Obtener la formula

        Dim SQL_PROD As SqlConnection = New SqlConnection
        SQL_PROD.ConnectionString = conection

        SQL_PROD.Open()
        ' Only presentations with estatus = 1 for this package and unit are offered; if no unit
        ' matched, Iumedida stays 0.
        Dim com_Prod As New SqlCommand("SELECT * FROM Catalogo_Presentaciones  where Id_paquete = " & IFormula & " and id_unidadmedida = " & Iumedida & " and estatus = 1 ", SQL_PROD)
        Dim dr_Prod As SqlDataReader = com_Prod.ExecuteReader

        While dr_Prod.Read
            ' Each item combines column 0, padded with the "00##" pattern, with columns 9 and 1
            ' separated by dashes.
            CmbCodigoProducto.Items.Add(Format(dr_Prod(0), "00##") + " - " + dr_Prod(9).ToString + "    -    " & dr_Prod(1))
        End While
        SQL_PROD.Close()
    End Sub

    ''' <summary>
    ''' Marks the selected incomplete pallet as COMPLETO when its box count equals CajasPorPallet
    ''' and none of its boxes is INCOMPLETO, then refreshes the box, piece and completed-pallet
    ''' grids.
    ''' </summary>
    Public Sub consultapallet_completo()
        If Datos_Pallets.RowCount > 0 Then
            ' The pallet number is taken from column 0 of the current grid row and stored in the
            ' form-level Ipallet.
            Ipallet = Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value

            Dim SQL_CajasCount As SqlConnection = New SqlConnection
            SQL_CajasCount.ConnectionString = conection

            SQL_CajasCount.Open()
            Dim COM_CajasCount As New SqlCommand("SELECT count(distinct(No_Caja)) FROM Cajas_Pallet where Id_Pallet = " & Ipallet & "", SQL_CajasCount)
            Dim Pcajas As Integer = COM_CajasCount.ExecuteScalar
            SQL_CajasCount.Close()

            ' Only an exact match with CajasPorPallet continues; with fewer or more distinct boxes
            ' the method ends without a message.
            If Pcajas = CajasPorPallet Then

                Dim SQL_Cajas_INCOMPLETAS As SqlConnection = New SqlConnection
                SQL_Cajas_INCOMPLETAS.ConnectionString = conection

                SQL_Cajas_INCOMPLETAS.Open()
                Dim COM_Cajas_INCOMPLETAS As New SqlCommand("SELECT count(*) FROM Cajas_Pallet where Estado_Caja = 'INCOMPLETO' and Id_Pallet = " & Ipallet & "", SQL_Cajas_INCOMPLETAS)
                Dim cajas_incompletas As Integer = COM_Cajas_INCOMPLETAS.ExecuteScalar
                SQL_Cajas_INCOMPLETAS.Close()

                ' Even with the right number of boxes, any box still INCOMPLETO blocks the update
                ' and shows a warning instead.
                If cajas_incompletas = 0 Then
                    Dim SQL_ACTUALIZAPALLET As SqlConnection = New SqlConnection
                    SQL_ACTUALIZAPALLET.ConnectionString = conection
                    SQL_ACTUALIZAPALLET.Open()

                    Dim COM_ACTUALIZAPALLET As New SqlCommand("UPDATE Pallets_Lote SET Estado_Pallet = 'COMPLETO' where No_Pallet = " & Ipallet & "", SQL_ACTUALIZAPALLET)
                    COM_ACTUALIZAPALLET.ExecuteNonQuery()


                    SQL_ACTUALIZAPALLET.Close()
                    MsgBox("PALLET COMPLETO", MsgBoxStyle.OkOnly, Nothing)
                    If Datos_Pallets.RowCount > 0 Then
                        consulta_cajas()
                    Else
                        formato_Cajas()
                    End If

                    If Datos_Cajas.RowCount > 0 Then
                        consulta_piezas()
                    Else
                        formato_piezas()
                    End If
                    ' Reloads the completed list so this pallet appears there while its
                    ' Estado_Envio is still SIN ENVIAR.
                    consulta_PalletsCompletos()
                Else
                    MsgBox("EXISTEN CAJAS INCOMPLETAS, FAVOR DE VERIFICAR", MsgBoxStyle.OkOnly, Nothing)
                End If

            End If

        End If

    End Sub

End Class
