' Adds one extra line to the production record shown in FrmProduccionEnvasado. In "INGREDIENTES"
' mode it adds an ingredient row to Lotificacion_Productos, and in "MATERIALES" mode a packaging
' row to Lotificacion_Materiales, chosen by referencia. On load the combo box is cleared and
' filled from Catalogo_Productos for that mode. Picking an item fills the quantity from the parent
' form's piece count. The add button resolves the product id, inserts the row with 0 in process,
' reloads the parent form's list and closes.
Imports System.Data.SqlClient

Public Class FrmIngredientesAdicion

    ''' <summary>
    ''' Fills ComboBox1 with the second column (index 1) of each catalog row returned for the
    ''' current mode. With any other referencia the list stays empty and the quantity box stays
    ''' editable.
    ''' </summary>
    Private Sub consulta_ingredientes()
        TxtLbs.Enabled = True
        ' Ingredient mode only offers catalog rows named AGUA with quality INGREDIENTES, and the
        ' user types the pounds.
        If referencia = "INGREDIENTES" Then
            Dim conexionn As New SqlConnection
            conexionn.ConnectionString = conection
            conexionn.Open()
            Dim cmd = New SqlCommand("SELECT * FROM Catalogo_Productos Where Calidad_Producto = 'INGREDIENTES' and Nombre_Producto ='AGUA'", conexionn)
            Dim dr As SqlDataReader = cmd.ExecuteReader()
            While dr.Read = True
                ComboBox1.Items.Add(dr.Item(1))
            End While
            conexionn.Close()
        ElseIf referencia = "MATERIALES" Then
            ' Builds the size filter from the parent's presentation text, using the first two
            ' characters as the amount and the last five as the unit. "12 ONZAS" gives "12 OZ",
            ' and "10 LIBRAS" ends in "IBRAS" and gives "10 LB". Any other ending leaves just
            ' those five characters as the filter.
            Presentacion = FrmProduccionEnvasado.Lblpresentacionmateriales.Text
            PublicLibras = Microsoft.VisualBasic.Left(Presentacion, 2)
            Presentacion = Microsoft.VisualBasic.Right(Presentacion, 5)
            If Presentacion = "ONZAS" Then
                Presentacion = PublicLibras & " OZ"
            ElseIf Presentacion = "IBRAS" Then
                Presentacion = PublicLibras & " LB"
            End If
            Dim conexionn As New SqlConnection
            conexionn.ConnectionString = conection
            conexionn.Open()
            ' Lists packaging materials whose name contains the size filter, plus every name
            ' starting with FILM regardless of size.
            Dim cmd = New SqlCommand("SELECT * FROM Catalogo_Productos Where Calidad_Producto = 'M. ENVASADO' and (Nombre_Producto like '%' + @Presentacion + '%' OR Nombre_Producto like 'FILM%')", conexionn)
            cmd.Parameters.AddWithValue("@Presentacion", Presentacion)
            Dim dr As SqlDataReader = cmd.ExecuteReader()
            While dr.Read = True
                ComboBox1.Items.Add(dr.Item(1))
            End While
            conexionn.Close()

            ' This second pass adds the active bags, skipping names the first query already
            ' listed.
            Dim flagbolsas As String = 0
            Dim conexionn1 As New SqlConnection
            conexionn1.ConnectionString = conection
            conexionn1.Open()
            Dim cmd1 = New SqlCommand("select * from Catalogo_Productos where Nombre_Producto LIKE '%Bolsa%' AND Calidad_Producto = 'M. ENVASADO' AND Estatus_Producto  = 'ACTIVO'", conexionn1)
            Dim dr1 As SqlDataReader = cmd1.ExecuteReader()
            While dr1.Read = True
                flagbolsas = 1
                ' Sets flagbolsas to 1 when this bag name is not in the list yet and back to 0
                ' when it is, so a bag is only added once. With an empty list the loop never runs,
                ' flagbolsas stays 1 and the bag is added.
                For o = 0 To ComboBox1.Items.Count - 1 Step 1
                    Dim material As String
                    material = Convert.ToString(ComboBox1.Items.Item(o))
                    If material = dr1.Item(1) Then
                        flagbolsas = 0
                        Exit For
                    ElseIf material <> dr1.Item(1) And flagbolsas = 0 Then
                        flagbolsas = 1
                    End If
                Next
                If flagbolsas = 1 Then
                    ComboBox1.Items.Add(dr1.Item(1))
                End If
            End While
            conexionn1.Close()

            ' In materials mode the quantity is not typed. It is set by
            ' ComboBox1_SelectedIndexChanged, and that value is what the add button saves.
            TxtLbs.Enabled = False
        End If
    End Sub
    Private Sub FrmIngredientesAdicion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clearing first keeps the list to what this load returns and starts the quantity at 0.
        limpiacajas()
        consulta_ingredientes()
    End Sub
    Private Sub limpiacajas()
        TxtLbs.Text = "0"
        ComboBox1.Items.Clear()
    End Sub
    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        ' AndAlso lets the comparison with 0 run only on numeric text, so input such as "abc"
        ' fails the check instead of throwing. If any check fails, the click does nothing and
        ' shows no message.
        If ComboBox1.Text <> "" And TxtLbs.Text <> "" AndAlso IsNumeric(TxtLbs.Text) AndAlso TxtLbs.Text > 0 Then
            If referencia = "INGREDIENTES" Then
                ' Inserción de los datos solo el de Ingredientes
                Dim IdBatchlot As String
                ' The batch, formula and presentation-detail ids come from columns 3, 2 and 0 of
                ' the parent grid's current row. LblFolio must hold an integer or the conversion
                ' throws.
                IdBatchlot = FrmProduccionEnvasado.DatosPresentaciones.Item(3, FrmProduccionEnvasado.DatosPresentaciones.CurrentRow.Index).Value
                Dim IdproductoPP As Integer = 0
                codigopresentacion = ""
                Dim Idlotificacion As Integer = FrmProduccionEnvasado.LblFolio.Text
                Dim Idformula As String = FrmProduccionEnvasado.DatosPresentaciones.Item(2, FrmProduccionEnvasado.DatosPresentaciones.CurrentRow.Index).Value
                Dim IdPresentacion As String = FrmProduccionEnvasado.DatosPresentaciones.Item(0, FrmProduccionEnvasado.DatosPresentaciones.CurrentRow.Index).Value

                Dim conexionn As New SqlConnection
                conexionn.ConnectionString = conection
                conexionn.Open()
                Dim cmd = New SqlCommand("SELECT * FROM Catalogo_Productos Where Nombre_Producto = @Nombre_Producto", conexionn)
                cmd.Parameters.AddWithValue("@Nombre_Producto", ComboBox1.Text)
                Dim dr As SqlDataReader = cmd.ExecuteReader()
                ' If several catalog rows share the name, the last one read wins. If none match,
                ' IdproductoPP stays 0 and 0 is inserted.
                While dr.Read = True
                    IdproductoPP = dr.Item(0)
                End While
                conexionn.Close()

                Dim conexion As New SqlConnection
                conexion.ConnectionString = conection
                conexion.Open()
                ' Needed and missing pounds both start at the entered amount, with 0 in process.
                ' For 25 entered the row gets 25, 0 and 25, with AdicionCantidad 'NO' and
                ' AjusteLbs 0.
                Dim insert As New SqlCommand("INSERT INTO Lotificacion_Productos(Id_Batch, Id_Producto, Libras_Necesarias, Libras_Proceso, Libras_Faltantes, Tipo_Producto, Producto, Id_Lotificacion, Id_Formula, AdicionCantidad, AjusteLbs, Id_DetallePresentacionesProduccion) " +
                    "VALUES(@Id_Batch, @Id_Producto, @Libras, " + CStr(0) + ", @Libras, 'INGREDIENTE', @Producto, @Id_Lotificacion, @Id_Formula, 'NO', " + CStr(0) + ", @Id_DetallePresentacion)", conexion)
                insert.Parameters.AddWithValue("@Id_Batch", IdBatchlot)
                insert.Parameters.AddWithValue("@Id_Producto", IdproductoPP)
                insert.Parameters.AddWithValue("@Libras", CDec(TxtLbs.Text))
                insert.Parameters.AddWithValue("@Producto", ComboBox1.Text)
                insert.Parameters.AddWithValue("@Id_Lotificacion", Idlotificacion)
                insert.Parameters.AddWithValue("@Id_Formula", Idformula)
                insert.Parameters.AddWithValue("@Id_DetallePresentacion", IdPresentacion)
                insert.ExecuteNonQuery()
                conexion.Close()

                ' Reloads the parent's ingredient list so the new row appears there.
                FrmProduccionEnvasado.consultaingredientes()
                MsgBox("Registro agregado!!")


                Me.Close()
            ElseIf referencia = "MATERIALES" Then
                Dim LotEnvasado As String = FrmProduccionEnvasado.LblLoteEnvasado.Text
                Dim IdproductoPP As Integer = 0
                codigopresentacion = ""
                Dim Idlotificacion As Integer = FrmProduccionEnvasado.LblFolio.Text
                Dim Idformula As String = FrmProduccionEnvasado.LblIdFormula.Text
                ' LblIDMezcladora must hold an integer, and its value is only a fallback for the
                ' next lookup.
                Dim IdDetallePresentacion As Integer = FrmProduccionEnvasado.LblIDMezcladora.Text
                Dim Presentacion As String = FrmProduccionEnvasado.Lblpresentacionmateriales.Text

                Dim conexionPP As New SqlConnection
                conexionPP.ConnectionString = conection
                conexionPP.Open()
                ' Uses the full label text, since this local Presentacion hides the shortened
                ' filter built at load. With several matching rows the last wins. With none,
                ' IdDetallePresentacion keeps the label's value and that value is inserted.
                Dim cmdPP = New SqlCommand("SELECT id_detallepresentacionpiezas FROM Envazado_lotes where id_Presentacionproduccion = @IdPresentacionProduccion and Presentacion = @Presentacion", conexionPP)
                cmdPP.Parameters.AddWithValue("@IdPresentacionProduccion", IdDetallePresentacion)
                cmdPP.Parameters.AddWithValue("@Presentacion", Presentacion)
                Dim drPP As SqlDataReader = cmdPP.ExecuteReader()
                While drPP.Read = True
                    IdDetallePresentacion = drPP.Item(0)
                End While
                conexionPP.Close()

                Dim conexionn As New SqlConnection
                conexionn.ConnectionString = conection
                conexionn.Open()
                Dim cmd = New SqlCommand("SELECT * FROM Catalogo_Productos Where Nombre_Producto = @Nombre_Producto", conexionn)
                cmd.Parameters.AddWithValue("@Nombre_Producto", ComboBox1.Text)
                Dim dr As SqlDataReader = cmd.ExecuteReader()
                While dr.Read = True
                    ' As in the ingredient branch, the last match wins, and 0 is used when nothing
                    ' matches.
                    IdproductoPP = dr.Item(0)
                End While
                conexionn.Close()

                Dim conexion As New SqlConnection
                conexion.ConnectionString = conection
                conexion.Open()
                ' The material row starts with 0 in process and the whole amount still missing.
                Dim insert As New SqlCommand("INSERT INTO Lotificacion_Materiales(Lote, Id_Producto, Producto, Cantidad_Necesaria, Cantidad_Proceso, Cantidad_Faltante, Id_PresentacionPiezas) " +
                    "VALUES(@Lote, @Id_Producto, @Producto, @Cantidad_Necesaria, " + CStr(0) + ", @Cantidad_Faltante, @Id_PresentacionPiezas)", conexion)
                insert.Parameters.AddWithValue("@Lote", LotEnvasado)
                insert.Parameters.AddWithValue("@Id_Producto", IdproductoPP)
                insert.Parameters.AddWithValue("@Producto", ComboBox1.Text)
                ' Cantidad_Necesaria and Cantidad_Faltante both keep the decimals. For example,
                ' 12.5 is stored as 12.5 and 12.5.
                insert.Parameters.AddWithValue("@Cantidad_Necesaria", CDec(TxtLbs.Text))
                insert.Parameters.AddWithValue("@Cantidad_Faltante", CDec(TxtLbs.Text))
                insert.Parameters.AddWithValue("@Id_PresentacionPiezas", IdDetallePresentacion)
                insert.ExecuteNonQuery()
                conexion.Close()

                ' Reloads the parent's materials list.
                FrmProduccionEnvasado.consultamateriales()
                MsgBox("Registro agregado!!")
                Me.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Derives the quantity from the parent's piece count in Lblpiezasmateriales. It also runs in
    ''' ingredient mode, where a matching Detalle_Presentaciones row overwrites what the user typed.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

        Dim conexion As New SqlConnection
        conexion.ConnectionString = conection
        conexion.Open()
        Dim cmd = New SqlCommand("SELECT cantidad FROM Catalogo_Productos CP inner join Detalle_Presentaciones DP on CP.id_producto = DP.Id_producto Where CP.Nombre_Producto = @Nombre_Producto", conexion)
        cmd.Parameters.AddWithValue("@Nombre_Producto", ComboBox1.Text)
        ' The reader is only read in the final Else, and closing the connection at the end also
        ' closes it.
        Dim dr As SqlDataReader = cmd.ExecuteReader()

        ' The first four characters choose the rule and must match "Film", "Char" or "Bols"
        ' exactly as written.
        Dim Film As String = Microsoft.VisualBasic.Left(ComboBox1.Text, 4)
        Dim Pres As String = FrmProduccionEnvasado.Lblpresentacionmateriales.Text

        If Film = "Film" Then
            If Pres = "2 ONZAS" Then
                ' For 360 pieces, 360 × 0.93 = 334.8. That gives 18.6 for "2 ONZAS" (divided by
                ' 18) and 27.9 otherwise (divided by 12).
                TxtLbs.Text = (CInt(FrmProduccionEnvasado.Lblpiezasmateriales.Text) * 0.93) / 18
            Else
                TxtLbs.Text = (CInt(FrmProduccionEnvasado.Lblpiezasmateriales.Text) * 0.93) / 12
            End If

        ElseIf Film = "Char" Then
            ' Char and Bols items take one unit per piece, so 360 pieces gives 360.
            TxtLbs.Text = 1 * CInt(FrmProduccionEnvasado.Lblpiezasmateriales.Text)
        ElseIf Film = "Bols" Then
            TxtLbs.Text = 1 * CInt(FrmProduccionEnvasado.Lblpiezasmateriales.Text)
        Else

            ' Other items use cantidad times pieces, so a cantidad of 2 with 360 pieces gives 720.
            ' With several rows the last wins, and with none the box keeps its previous value.
            While dr.Read = True

                TxtLbs.Text = dr.Item(0) * CInt(FrmProduccionEnvasado.Lblpiezasmateriales.Text)
            End While
        End If
        conexion.Close()

    End Sub
End Class
