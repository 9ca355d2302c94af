' Records how much packaging material and formula ingredient a pallet uses, and resets and
' initializes the pallet-and-lot form. The pallet id comes from the selected row of Datos_Pallets
' and leads to its Material_Pallet id. The presentation code leads to a Catalogo_Presentaciones
' row, then to its unit, its Detalle_Presentaciones materials and its Detalle_Formulas
' ingredients, and each of these becomes a Detalle_MaterialPallet row. The work passes through
' form-level fields (Ipallet, Ipresentacion, Cantidad, Sunidad, IProducto, Producto and others),
' which keep their values from one loop pass or call to the next. Load and limpialotes set control
' formats and grid layouts before the consulta_ routines fill them.
Imports System.Data.SqlClient

Imports System.Drawing.Text

Imports System.Drawing.Printing

Imports System.Data.OleDb
Imports System.Data.Odbc

Imports System.IO.Ports


Partial Public Class FrmPalletsLote
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes negative Detalle_MaterialPallet rows for one box of the presentation selected in
    ''' Datos_Cajas, on the pallet selected in Datos_Pallets. The box count is fixed at 1 rather
    ''' than read from the form, and every amount is negated before it is inserted.
    ''' </summary>
    Private Sub INSERTAMATERIALNEGATIVO()
        Dim Salir As Boolean = False

        'MODULO DE OPERACIONES
        Dim IdMaterial As Integer = 0
        Dim TProductoInsert As String = ""
        Dim Catidad As Decimal = 0.0
        Dim Cantidad2 As Decimal = 0.0
        Dim CantidadKG As Decimal = 0
        Dim CantidadIngrediente As Decimal = 0
        Dim CantidadKGIngrediente As Decimal = 0

        Dim PorcientoIngrediente As Decimal = 0.0
        Dim Cajas As Integer = 0
        Dim Piezas As Integer = 0

        Dim TotalPiezas As Integer = 0
        Dim CajasEmpacar As Decimal = 0
        Dim PiezasEmpacar As Decimal = 0

        Dim TotalGeneradoXpresentacion As Decimal = 0
        Dim TotalGeneradoKG As Decimal = 0

        Dim CantidadPiezas As Decimal = 0.0
        Dim CantidadKGPiezas As Decimal = 0.0
        Dim CantidadKGPresentacion As Decimal = 0.0


        Dim PiezasCaja As Integer = 0
        Dim CajasPallet As Integer = 0
        Dim PiezasPallet As Decimal = 0
        Dim Unidad As String

        ' CajasEmpacar and CajasDesechoL are fixed at 1, so PALLET and CAJA quantities are taken
        ' as they stand and PIEZA quantities are multiplied only by the pieces per box.
        CajasEmpacar = 1
        Dim CajasDesechoL As Decimal = 1
        PiezasEmpacar = 0

        ' CurrentRow is Nothing when the grid has no selected row, and this line then throws a
        ' NullReferenceException. Column 0 holds the pallet id, and both inserts below reuse it
        ' through the form field Ipallet.
        Ipallet = Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value

        ' Column 2 of the selected box row is the presentation code that is looked up in
        ' Catalogo_Presentaciones below.
        codigopresentacion = Datos_Cajas.Item(2, Datos_Cajas.CurrentRow.Index).Value

        'DETECTAMOS QUIEN ES EL IDMATERIAL
        'OBTENEMOS LOS DATOS DEL ID DEL MATERIAL EN ESE NUMERO DE PALLET
        Dim conexionMaterial As New SqlConnection
        conexionMaterial.ConnectionString = conection
        conexionMaterial.Open()
        ' Every matching row is read and only the last one's column 0 is kept. If no row matches,
        ' IdMaterial stays 0 and the inserts still run with that 0.
        Dim SqlSelectMaterial As New SqlCommand("SELECT * FROM Material_Pallet where Id_pallet = @Id_pallet", conexionMaterial)
        SqlSelectMaterial.Parameters.AddWithValue("@Id_pallet", Ipallet)
        Dim leerMaterial As SqlDataReader = SqlSelectMaterial.ExecuteReader
        While leerMaterial.Read()
            IdMaterial = leerMaterial(0)
        End While
        conexionMaterial.Close()

        Using conexionProduct As New SqlConnection
        conexionProduct.ConnectionString = conection
        conexionProduct.Open()
        Dim leerProduct As SqlCommand = New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @Codigo_Presentacion", conexionProduct)
        ' If() turns a Nothing code into an empty string, so the parameter always carries a value.
        ' An empty code simply matches no presentation.
        leerProduct.Parameters.AddWithValue("@Codigo_Presentacion", If(codigopresentacion, ""))
        Dim SqlLeeProduct As SqlDataReader = leerProduct.ExecuteReader

        ' Each matching presentation row runs the whole unit, material and formula pipeline.
        ' Columns are read by position from SELECT *, so the inserts depend on the table's column
        ' order.
        While SqlLeeProduct.Read()

            Ipresentacion = SqlLeeProduct(0)
            Cantidad = SqlLeeProduct(5)
            IFormula = SqlLeeProduct(8)
            Iunidad = SqlLeeProduct(6)
            IPiezasxCaja = SqlLeeProduct(2)
            ICajasxPallet = SqlLeeProduct(3)
            ' A connection that still has an open data reader can't run a second command unless
            ' MARS is enabled, so each nested lookup opens its own connection.
            Using ConexionUnidad As New SqlConnection
            ConexionUnidad.ConnectionString = conection
            ConexionUnidad.Open()
            Dim SqlUnidad As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = @Id_UnidadMedida", ConexionUnidad)
            SqlUnidad.Parameters.AddWithValue("@Id_UnidadMedida", Iunidad)
            Dim RowUnidad As SqlDataReader = SqlUnidad.ExecuteReader
            ' If no unit row matches, Sunidad keeps whatever value an earlier call or pass left in
            ' it.
            While RowUnidad.Read
                Sunidad = RowUnidad(1)
            End While
            ConexionUnidad.Close()
            End Using


            ' Units other than LIBRAS and ONZAS leave CantidadKGPresentacion as it was: 0 on the
            ' first row, or the previous row's value.
            If Sunidad = "LIBRAS" Then

                ' Format returns text rounded to two decimals, which is then converted back to
                ' Decimal. For example, 2.5 LIBRAS × 12 pieces gives "30.00", stored as 30.
                CantidadKGPresentacion = Format(Cantidad * IPiezasxCaja, "#.00")
            ElseIf Sunidad = "ONZAS" Then
                ' ONZAS is divided by 16 before it is multiplied by the pieces. For example, 8
                ' ONZAS × 12 pieces gives 0.5 × 12 = 6.00.
                Dim tmp As Decimal = (CDec(Cantidad / 16) * IPiezasxCaja)
                CantidadKGPresentacion = Format(tmp, "#.00")
            End If


            ' With CajasDesechoL = 1 this keeps the per-box figure: 30 × 1 = 30.00.
            TotalGeneradoKG = CantidadKGPresentacion * CajasDesechoL
            TotalGeneradoKG = Format(TotalGeneradoKG, "#.00")

            ' For example, 30 × 0.4536 = 13.608, which rounds to 13.61. Only the ingredient
            ' CantidadKG values use this figure.
            TotalGeneradoXpresentacion = TotalGeneradoKG * 0.4536
            TotalGeneradoXpresentacion = Format(TotalGeneradoXpresentacion, "#.00")

            'OBTENER EL PRODUCTO DE LA PRESENTACION
            Using Conexion As New SqlConnection
            Conexion.ConnectionString = conection
            Conexion.Open()
            ' Only detail rows whose Tipo_Material is 'M. PALETIZADO' are inserted here.
            ' Ingredients come from the formula query further down.
            Dim select_Product As New SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = @Id_Presentacion AND Tipo_Material = 'M. PALETIZADO'", Conexion)
            select_Product.Parameters.AddWithValue("@Id_Presentacion", Ipresentacion)
            Dim R_Product As SqlDataReader = select_Product.ExecuteReader

            While R_Product.Read

                IProducto = R_Product(2)
                ' This overwrites the form field Cantidad. The presentation's own quantity has
                ' already been used above, so the field now holds this material's quantity.
                Cantidad = R_Product(4)
                TProductoInsert = R_Product(5)
                Using Conexioningrediente As New SqlConnection
                Conexioningrediente.ConnectionString = conection
                Conexioningrediente.Open()
                Dim Select_ingrediente As New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = @Id_Producto", Conexioningrediente)
                Select_ingrediente.Parameters.AddWithValue("@Id_Producto", IProducto)
                Dim R_ingrediente As SqlDataReader = Select_ingrediente.ExecuteReader
                ' If the product id is not in the catalog, Producto keeps the previous product's
                ' name, and that name is inserted.
                While R_ingrediente.Read
                    Producto = R_ingrediente(1)
                End While
                Conexioningrediente.Close()
                End Using

                ' A TProducto other than PALLET, CAJA or PIEZA keeps its raw quantity unscaled.
                If TProductoInsert = "PALLET" Then
                    Cantidad = Cantidad * CajasEmpacar
                ElseIf TProductoInsert = "CAJA" Then
                    Cantidad = Cantidad * CajasDesechoL
                ElseIf TProductoInsert = "PIEZA" Then
                    ' PIEZA quantities are per piece, so they are multiplied by the pieces per
                    ' box and the boxes reversed.
                    Cantidad = (Cantidad * IPiezasxCaja) * CajasDesechoL
                End If


                ' Negates the quantity and rounds it. For example, a PIEZA quantity of 0.02 × 12
                ' pieces × 1 box = 0.24 is stored as -0.24.
                Cantidad = Format(Cantidad * -1, "#.00")

                Dim TotalIngredienteKG = Cantidad
                Using Conexioningrediente2 As New SqlConnection
                Conexioningrediente2.ConnectionString = conection
                Conexioningrediente2.Open()
                ' @Cantidad fills both Cantidad and CantidadKG, so material rows store the same
                ' negative figure twice, with Porcentaje 0.
                Dim InsertIng2 As New SqlCommand("INSERT INTO Detalle_MaterialPallet(Id_MaterialPallet, Id_Producto, Producto, Cantidad,Porcentaje, TProducto, CantidadKG, Id_pallet) VALUES (@Id_MaterialPallet, @Id_Producto, @Producto, @Cantidad, 0, 'M. PALETIZADO', @Cantidad, @Id_pallet)", Conexioningrediente2)
                InsertIng2.Parameters.AddWithValue("@Id_MaterialPallet", IdMaterial)
                InsertIng2.Parameters.AddWithValue("@Id_Producto", IProducto)
                InsertIng2.Parameters.AddWithValue("@Producto", If(Producto, ""))
                InsertIng2.Parameters.AddWithValue("@Cantidad", Cantidad)
                InsertIng2.Parameters.AddWithValue("@Id_pallet", Ipallet)

                InsertIng2.ExecuteNonQuery()
                Conexioningrediente2.Close()
                End Using

            End While
            Conexion.Close()
            End Using


            Using Conexion1 As New SqlConnection
            Conexion1.ConnectionString = conection
            Conexion1.Open()
            ' Each ingredient line of the presentation's formula gives one INGREDIENTES row. Its
            ' share is a percentage of the totals computed above.
            Dim Select_Formula As New SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = @Id_Formula", Conexion1)
            Select_Formula.Parameters.AddWithValue("@Id_Formula", IFormula)
            Dim R_Formula As SqlDataReader = Select_Formula.ExecuteReader

            While R_Formula.Read

                IProducto = R_Formula(1)
                PorcientoIngrediente = R_Formula(3)
                Using Conexioningrediente3 As New SqlConnection
                Conexioningrediente3.ConnectionString = conection
                Conexioningrediente3.Open()
                Dim Select_ingrediente3 As New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = @Id_Producto", Conexioningrediente3)
                Select_ingrediente3.Parameters.AddWithValue("@Id_Producto", IProducto)
                Dim R_ingrediente3 As SqlDataReader = Select_ingrediente3.ExecuteReader
                While R_ingrediente3.Read
                    Producto = R_ingrediente3(1)
                End While
                Conexioningrediente3.Close()
                End Using

                ' For example, 40% of TotalGeneradoKG 30 gives 12.00. With 13.61 the CantidadKG is
                ' 5.444, which becomes 5.44; both are then stored negated as -12.00 and -5.44.
                CantidadIngrediente = (PorcientoIngrediente / 100) * TotalGeneradoKG
                ' Amounts of 0.01 or less skip the rounding. Both values are then negated
                ' unrounded in the Else branch.
                If CantidadIngrediente > 0.01 Then
                    CantidadIngrediente = Format((PorcientoIngrediente / 100) * TotalGeneradoKG, "#.00")
                    CantidadKGIngrediente = Format((PorcientoIngrediente / 100) * TotalGeneradoXpresentacion, "#.00")
                    CantidadIngrediente = Format(CantidadIngrediente * -1, "#.00")
                    CantidadKGIngrediente = Format(CantidadKGIngrediente * -1, "#.00")

                Else
                    CantidadIngrediente = CantidadIngrediente * -1
                    CantidadKGIngrediente = ((PorcientoIngrediente / 100) * TotalGeneradoXpresentacion) * -1
                End If

                Using Conexioningrediente2 As New SqlConnection
                Conexioningrediente2.ConnectionString = conection
                Conexioningrediente2.Open()
                ' Cantidad holds the share of TotalGeneradoKG, and CantidadKG holds the share of
                ' TotalGeneradoXpresentacion. The percentage is stored unchanged.
                Dim InsertIng2 As New SqlCommand("INSERT INTO Detalle_MaterialPallet(Id_MaterialPallet, Id_Producto, Producto, Cantidad,Porcentaje, TProducto, CantidadKG, Id_Pallet) VALUES (@Id_MaterialPallet, @Id_Producto, @Producto, @Cantidad, @Porcentaje, 'INGREDIENTES', @CantidadKG, @Id_Pallet)", Conexioningrediente2)
                InsertIng2.Parameters.AddWithValue("@Id_MaterialPallet", IdMaterial)
                InsertIng2.Parameters.AddWithValue("@Id_Producto", IProducto)
                InsertIng2.Parameters.AddWithValue("@Producto", If(Producto, ""))
                InsertIng2.Parameters.AddWithValue("@Cantidad", CantidadIngrediente)
                InsertIng2.Parameters.AddWithValue("@Porcentaje", PorcientoIngrediente)
                InsertIng2.Parameters.AddWithValue("@CantidadKG", CantidadKGIngrediente)
                InsertIng2.Parameters.AddWithValue("@Id_Pallet", Ipallet)
                InsertIng2.ExecuteNonQuery()
                Conexioningrediente2.Close()
                End Using

            End While
            Conexion1.Close()
            End Using

        End While
        conexionProduct.Close()
        End Using

    End Sub
    ''' <summary>
    ''' Writes positive Detalle_MaterialPallet rows for the boxes typed into TxtCajasDescargar. The
    ''' presentation is taken from LblFormula, and every material line of the presentation is
    ''' inserted, not only the 'M. PALETIZADO' ones.
    ''' </summary>
    Private Sub INSERTAMATERIALINGREDIENTES()
        Dim Salir As Boolean = False


        'MODULO DE OPERACIONES
        Dim IdMaterial As Integer = 0
        Dim TProductoInsert As String = ""
        Dim Catidad As Decimal = 0.0
        Dim Cantidad2 As Decimal = 0.0
        Dim CantidadKG As Decimal = 0
        Dim CantidadIngrediente As Decimal = 0
        Dim CantidadKGIngrediente As Decimal = 0

        Dim PorcientoIngrediente As Decimal = 0.0
        Dim Cajas As Integer = 0
        Dim Piezas As Integer = 0

        Dim TotalPiezas As Integer = 0
        Dim CajasEmpacar As Decimal = 0
        Dim PiezasEmpacar As Decimal = 0

        Dim TotalGeneradoXpresentacion As Decimal = 0
        Dim TotalGeneradoKG As Decimal = 0

        Dim CantidadPiezas As Decimal = 0.0
        Dim CantidadKGPiezas As Decimal = 0.0
        Dim CantidadKGPresentacion As Decimal = 0.0


        Dim PiezasCaja As Integer = 0
        Dim CajasPallet As Integer = 0
        Dim PiezasPallet As Decimal = 0
        Dim Unidad As String

        CajasEmpacar = 1
        ' The text is converted to Decimal implicitly, so empty or non-numeric text throws an
        ' InvalidCastException before anything is written.
        Dim CajasDesechoL As Decimal = TxtCajasDescargar.Text
        PiezasEmpacar = TxtPiezasDescargar.Text

        Ipallet = Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value

        'DETECTAMOS QUIEN ES EL IDMATERIAL
        'OBTENEMOS LOS DATOS DEL ID DEL MATERIAL EN ESE NUMERO DE PALLET
        Dim conexionMaterial As New SqlConnection
        conexionMaterial.ConnectionString = conection
        conexionMaterial.Open()
        Dim SqlSelectMaterial As New SqlCommand("SELECT * FROM Material_Pallet where Id_pallet = @Id_pallet", conexionMaterial)
        SqlSelectMaterial.Parameters.AddWithValue("@Id_pallet", Ipallet)
        Dim leerMaterial As SqlDataReader = SqlSelectMaterial.ExecuteReader
        While leerMaterial.Read()
            IdMaterial = leerMaterial(0)
        End While
        conexionMaterial.Close()

        Using conexionProduct As New SqlConnection
        conexionProduct.ConnectionString = conection
        conexionProduct.Open()
        Dim leerProduct As SqlCommand = New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @Codigo_Presentacion", conexionProduct)
        ' LblFormula.Text supplies the presentation code here, where the negative variant reads it
        ' from the Datos_Cajas grid.
        leerProduct.Parameters.AddWithValue("@Codigo_Presentacion", LblFormula.Text)
        Dim SqlLeeProduct As SqlDataReader = leerProduct.ExecuteReader


        While SqlLeeProduct.Read()

            Ipresentacion = SqlLeeProduct(0)
            Cantidad = SqlLeeProduct(5)
            IFormula = SqlLeeProduct(8)
            Iunidad = SqlLeeProduct(6)
            IPiezasxCaja = SqlLeeProduct(2)
            ICajasxPallet = SqlLeeProduct(3)
            Using ConexionUnidad As New SqlConnection
            ConexionUnidad.ConnectionString = conection
            ConexionUnidad.Open()
            Dim SqlUnidad As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = @Id_UnidadMedida", ConexionUnidad)
            SqlUnidad.Parameters.AddWithValue("@Id_UnidadMedida", Iunidad)
            Dim RowUnidad As SqlDataReader = SqlUnidad.ExecuteReader
            While RowUnidad.Read
                Sunidad = RowUnidad(1)
            End While
            ConexionUnidad.Close()
            End Using


            If Sunidad = "LIBRAS" Then

                CantidadKGPresentacion = Format(Cantidad * IPiezasxCaja, "#.00")
            ElseIf Sunidad = "ONZAS" Then
                Dim tmp As Decimal = (CDec(Cantidad / 16) * IPiezasxCaja)
                CantidadKGPresentacion = Format(tmp, "#.00")
            End If


            TotalGeneradoKG = CantidadKGPresentacion * CajasDesechoL
            TotalGeneradoKG = Format(TotalGeneradoKG, "#.00")

            TotalGeneradoXpresentacion = TotalGeneradoKG * 0.4536
            TotalGeneradoXpresentacion = Format(TotalGeneradoXpresentacion, "#.00")

            'OBTENER EL PRODUCTO DE LA PRESENTACION
            Using Conexion As New SqlConnection
            Conexion.ConnectionString = conection
            Conexion.Open()
            ' There is no Tipo_Material filter here, so every detail row of the presentation is
            ' read, and each is inserted below labelled 'M. PALETIZADO'.
            Dim select_Product As New SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = @Id_Presentacion", Conexion)
            select_Product.Parameters.AddWithValue("@Id_Presentacion", Ipresentacion)
            Dim R_Product As SqlDataReader = select_Product.ExecuteReader

            While R_Product.Read

                IProducto = R_Product(2)
                Cantidad = R_Product(4)
                TProductoInsert = R_Product(5)
                Using Conexioningrediente As New SqlConnection
                Conexioningrediente.ConnectionString = conection
                Conexioningrediente.Open()
                Dim Select_ingrediente As New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = @Id_Producto", Conexioningrediente)
                Select_ingrediente.Parameters.AddWithValue("@Id_Producto", IProducto)
                Dim R_ingrediente As SqlDataReader = Select_ingrediente.ExecuteReader
                While R_ingrediente.Read
                    Producto = R_ingrediente(1)
                End While
                Conexioningrediente.Close()
                End Using

                If TProductoInsert = "PALLET" Then
                    Cantidad = Cantidad * CajasEmpacar
                ElseIf TProductoInsert = "CAJA" Then
                    ' With 5 boxes typed in, a CAJA quantity of 1 becomes 5, and a PIEZA quantity
                    ' of 0.02 with 12 pieces per box becomes 1.20.
                    Cantidad = Cantidad * CajasDesechoL
                ElseIf TProductoInsert = "PIEZA" Then
                    Cantidad = (Cantidad * IPiezasxCaja) * CajasDesechoL
                End If

                ' Quantities of 0.01 or less are stored without rounding. No value is negated in
                ' this method.
                If Cantidad > 0.01 Then
                    Cantidad = Format(Cantidad, "#.00")
                End If

                Dim TotalIngredienteKG = Cantidad
                Using Conexioningrediente2 As New SqlConnection
                Conexioningrediente2.ConnectionString = conection
                Conexioningrediente2.Open()
                Dim InsertIng2 As New SqlCommand("INSERT INTO Detalle_MaterialPallet(Id_MaterialPallet, Id_Producto, Producto, Cantidad,Porcentaje, TProducto, CantidadKG, Id_Pallet) VALUES (@Id_MaterialPallet, @Id_Producto, @Producto, @Cantidad, 0, 'M. PALETIZADO', @Cantidad, @Id_Pallet)", Conexioningrediente2)
                InsertIng2.Parameters.AddWithValue("@Id_MaterialPallet", IdMaterial)
                InsertIng2.Parameters.AddWithValue("@Id_Producto", IProducto)
                InsertIng2.Parameters.AddWithValue("@Producto", If(Producto, ""))
                InsertIng2.Parameters.AddWithValue("@Cantidad", Cantidad)
                InsertIng2.Parameters.AddWithValue("@Id_Pallet", Ipallet)

                InsertIng2.ExecuteNonQuery()
                Conexioningrediente2.Close()
                End Using

            End While
            Conexion.Close()
            End Using


            Using Conexion1 As New SqlConnection
            Conexion1.ConnectionString = conection
            Conexion1.Open()
            Dim Select_Formula As New SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = @Id_Formula", Conexion1)
            Select_Formula.Parameters.AddWithValue("@Id_Formula", IFormula)
            Dim R_Formula As SqlDataReader = Select_Formula.ExecuteReader

            While R_Formula.Read

                IProducto = R_Formula(1)
                PorcientoIngrediente = R_Formula(3)
                Using Conexioningrediente3 As New SqlConnection
                Conexioningrediente3.ConnectionString = conection
                Conexioningrediente3.Open()
                Dim Select_ingrediente3 As New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = @Id_Producto", Conexioningrediente3)
                Select_ingrediente3.Parameters.AddWithValue("@Id_Producto", IProducto)
                Dim R_ingrediente3 As SqlDataReader = Select_ingrediente3.ExecuteReader
                While R_ingrediente3.Read
                    Producto = R_ingrediente3(1)
                End While
                Conexioningrediente3.Close()
                End Using

                ' With 5 boxes, LIBRAS 2.5 × 12 gives 30 per box, so TotalGeneradoKG = 150 and
                ' TotalGeneradoXpresentacion = 68.04. A 40% ingredient is then stored as 60.00 and
                ' 27.22.
                CantidadIngrediente = (PorcientoIngrediente / 100) * TotalGeneradoKG
                ' Amounts of 0.01 or less are inserted unrounded, with their own unrounded
                ' CantidadKGIngrediente.
                If CantidadIngrediente > 0.01 Then
                    CantidadIngrediente = Format((PorcientoIngrediente / 100) * TotalGeneradoKG, "#.00")
                    CantidadKGIngrediente = Format((PorcientoIngrediente / 100) * TotalGeneradoXpresentacion, "#.00")
                Else
                    CantidadKGIngrediente = (PorcientoIngrediente / 100) * TotalGeneradoXpresentacion
                End If

                Using Conexioningrediente2 As New SqlConnection
                Conexioningrediente2.ConnectionString = conection
                Conexioningrediente2.Open()
                Dim InsertIng2 As New SqlCommand("INSERT INTO Detalle_MaterialPallet(Id_MaterialPallet, Id_Producto, Producto, Cantidad,Porcentaje, TProducto, CantidadKG, Id_Pallet) VALUES (@Id_MaterialPallet, @Id_Producto, @Producto, @Cantidad, @Porcentaje, 'INGREDIENTES', @CantidadKG, @Id_Pallet)", Conexioningrediente2)
                InsertIng2.Parameters.AddWithValue("@Id_MaterialPallet", IdMaterial)
                InsertIng2.Parameters.AddWithValue("@Id_Producto", IProducto)
                InsertIng2.Parameters.AddWithValue("@Producto", If(Producto, ""))
                InsertIng2.Parameters.AddWithValue("@Cantidad", CantidadIngrediente)
                InsertIng2.Parameters.AddWithValue("@Porcentaje", PorcientoIngrediente)
                InsertIng2.Parameters.AddWithValue("@CantidadKG", CantidadKGIngrediente)
                InsertIng2.Parameters.AddWithValue("@Id_Pallet", Ipallet)
                InsertIng2.ExecuteNonQuery()
                Conexioningrediente2.Close()
                End Using

            End While
            Conexion1.Close()
            End Using

        End While
        conexionProduct.Close()
        End Using

    End Sub
    ''' <summary>
    ''' Clears the batch, presentation and box labels and zeroes the quantity boxes. The sample
    ''' piece counts are set to 3 and 1 rather than 0.
    ''' </summary>
    Public Sub limpia_cajas()

        LblBatch2.Text = ""
        LblPresentacion.Text = ""
        LblCodigo.Text = ""

        LblIDEnvazado.Text = "0"
        LblIDMezcladora.Text = "0"

        LblFormula.Text = ""
        LblPiezasxCaja.Text = "0"
        LblPzasEmpacadas.Text = "0"
        LblPzasDif.Text = "0"
        LblCajasEmpacadas.Text = "0"
        LblCajasxPallet.Text = "0"
        TxtPzasPresurizadas.Text = "0"
        TxtLbsPresurizadas.Text = "0"
        txtDesechoPresurizado.Text = "0"
        TxtLbsDesechoPresurizado.Text = "0"
        TxtReprocesoPresurizado.Text = "0"
        TxtLbsreprocesoPresurizado.Text = "0"
        TxtPzasDesecho.Text = "0"
        TxtLibrasDesecho.Text = "0"
        TxtLibrasReprocesoT.Text = "0"
        TxtReprocesoT.Text = "0"
        ' These two are the only fields reset to non-zero defaults.
        TxtPzasMuestra.Text = "3"
        TxtPzasMuestra2.Text = "1"
        TxtLibrasMuestra.Text = "0"
        TxtLibrasMuestra2.Text = "0"

    End Sub
    ''' <summary>
    ''' Resets the same fields as limpia_cajas except LblBatch2, the LblID labels, LblFormula,
    ''' TxtPzasMuestra2 and TxtLibrasMuestra2, which are left as they are. TxtPzasMuestra goes to
    ''' "0" here instead of "3".
    ''' </summary>
    Private Sub limpia_cajas_codigoproducto()

        LblPresentacion.Text = ""
        LblCodigo.Text = ""

        LblPiezasxCaja.Text = "0"
        LblPzasEmpacadas.Text = "0"
        LblPzasDif.Text = "0"
        LblCajasEmpacadas.Text = "0"
        LblCajasxPallet.Text = "0"
        TxtPzasPresurizadas.Text = "0"
        TxtLbsPresurizadas.Text = "0"
        txtDesechoPresurizado.Text = "0"
        TxtLbsDesechoPresurizado.Text = "0"
        TxtReprocesoPresurizado.Text = "0"
        TxtLbsreprocesoPresurizado.Text = "0"
        TxtPzasDesecho.Text = "0"
        TxtLibrasDesecho.Text = "0"
        TxtLibrasReprocesoT.Text = "0"
        TxtReprocesoT.Text = "0"
        TxtPzasMuestra.Text = "0"

        TxtLibrasMuestra.Text = "0"


    End Sub
    ''' <summary>
    ''' Runs each time the form gains focus, so the pallet and order lists are reloaded after the
    ''' user returns from another window.
    ''' </summary>
    Private Sub FrmPalletsLote_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        CmbTarimas.Items.Clear()
        CONSULTA_TARIMAS()
        CmbPedido.Items.Clear()
        CONSULTA_PEDIDOS()
    End Sub
    ''' <summary>
    ''' Puts the lot view back to its starting state. It sets the time pickers, clears the lot
    ''' labels, reloads the combos and grids, and selects the first tab.
    ''' </summary>
    Public Sub limpialotes()
        ' The integer 8 is converted to the string "8" and then replaced by "HH:mm" a few lines
        ' down, so only "HH:mm" remains.
        DTHInicio.CustomFormat = 8
        DTHTerminoIng.CustomFormat = 8
        DTSecInicio.CustomFormat = 8
        DTSecFin.CustomFormat = 8
        DTHSalida.CustomFormat = 8

        DTHInicio.CustomFormat = "HH:mm"
        DTHTerminoIng.CustomFormat = "HH:mm"
        DTSecInicio.CustomFormat = "HH:mm"
        DTSecFin.CustomFormat = "HH:mm"
        DTHSalida.CustomFormat = "HH:mm"
        ' ShowUpDown replaces the calendar drop-down with a spin control, which suits the
        ' hour-and-minute format.
        DTHInicio.ShowUpDown = True
        DTHSalida.ShowUpDown = True
        DTHTerminoIng.ShowUpDown = True
        DTSecInicio.ShowUpDown = True
        DTSecFin.ShowUpDown = True

        HinicioEmpacado.CustomFormat = 8
        HoraFinEmpacado.CustomFormat = 8

        HinicioEmpacado.CustomFormat = "HH:mm"
        HoraFinEmpacado.CustomFormat = "HH:mm"
        HinicioEmpacado.ShowUpDown = True
        HoraFinEmpacado.ShowUpDown = True

        Lblcodigopresentacion.Text = ""
        LblLote.Text = ""
        LblDescripcion.Text = ""
        CmbTarimas.Items.Clear()
        CONSULTA_TARIMAS()
        CmbPedido.Items.Clear()
        CONSULTA_PEDIDOS()

        ' Unlike Load, this routine does not run formato_Lotes, formato_Pallets, formato_Cajas or
        ' formato_piezas, so it relies on Load having set those layouts first.
        formato_ResumenPresentaciones()
        formato_Sobrantes()
        formato_Presurizado()
        formato_IQF()
        formato_EmpSecundario()
        formato_Desecho()
        formato_Muestras()
        formato_Reprocesos()
        formato_CajasPalletsCompletos()
        formato_PalletsCompletos()

        ' consulta_Lotes is called here but not in Load, so the lot grid is only filled by this
        ' routine.
        consulta_Lotes()
        consulta_Pallets()
        consulta_PalletsCompletos()
        desbloquear_contenedores()

        Tabcontrol.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Sets the time pickers and default combo selections, clears the box fields, formats every
    ''' grid and then loads the pallet grids.
    ''' </summary>
    Private Sub FrmPalletsLote_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DTHInicio.CustomFormat = 8
        DTHTerminoIng.CustomFormat = 8
        DTSecInicio.CustomFormat = 8
        DTSecFin.CustomFormat = 8
        DTHSalida.CustomFormat = 8

        DTHInicio.CustomFormat = "HH:mm"
        DTHTerminoIng.CustomFormat = "HH:mm"
        DTSecInicio.CustomFormat = "HH:mm"
        DTSecFin.CustomFormat = "HH:mm"
        DTHSalida.CustomFormat = "HH:mm"
        DTHInicio.ShowUpDown = True
        DTHSalida.ShowUpDown = True
        DTHTerminoIng.ShowUpDown = True
        DTSecInicio.ShowUpDown = True
        DTSecFin.ShowUpDown = True

        HinicioEmpacado.CustomFormat = 8
        HoraFinEmpacado.CustomFormat = 8

        HinicioEmpacado.CustomFormat = "HH:mm"
        HoraFinEmpacado.CustomFormat = "HH:mm"
        HinicioEmpacado.ShowUpDown = True
        HoraFinEmpacado.ShowUpDown = True

        ' Each index must exist in its combo's items, or SelectedIndex throws an
        ' ArgumentOutOfRangeException. CmbMotivoRepro needs at least 7 items for index 6.
        CmbOrigenMuestra.SelectedIndex = 1
        CmbTReproceso.SelectedIndex = 0
        CmbOrigenreproceso.SelectedIndex = 1
        CmbOrigenDesecho.SelectedIndex = 0
        CmbMotivoRepro.SelectedIndex = 6
        CmbOrigenMuestra2.SelectedIndex = 0


        ' The box fields are cleared before the combos and grids load, so they start at their
        ' defaults, including the sample counts 3 and 1.
        limpia_cajas()
        CmbTarimas.Items.Clear()
        CONSULTA_TARIMAS()
        CmbPedido.Items.Clear()
        CONSULTA_PEDIDOS()

        ' Every grid gets its formato_ layout before any consulta_ routine runs, so the layouts
        ' are in place before any rows are loaded.
        formato_Lotes()
        formato_ResumenPresentaciones()
        formato_Sobrantes()
        formato_Presurizado()
        formato_IQF()
        formato_EmpSecundario()
        formato_Desecho()
        formato_Muestras()
        formato_Reprocesos()
        formato_Pallets()
        formato_Cajas()
        formato_piezas()
        formato_CajasPalletsCompletos()
        formato_PalletsCompletos()

        consulta_Pallets()
        consulta_PalletsCompletos()
        desbloquear_contenedores()

        Tabcontrol.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' After two confirmation prompts, a Yes to the second reloads the selected lot's batch data
    ''' and its presurizado, IQF, empaque secundario, desecho, muestras and reprocesos sections.
    ''' </summary>
    Private Sub Datos_Lotes_CellClick(sender As Object, e As DataGridViewCellEventArgs)

        Dim answer4 As MsgBoxResult = MsgBox("¿Deseas imprimir papeleta de DESECHO?", MsgBoxStyle.YesNo)

        If answer4 = MsgBoxResult.Yes Then
        End If

        If (answer4 = MsgBoxResult.Yes) Then
        End If


        Dim answer5 As MsgBoxResult = MsgBox("¡Quieres procesar el lote seleccionado?", MsgBoxStyle.YesNo)
        If answer5 = MsgBoxResult.Yes Then
            ' limpia_cajas runs first, so a section that loads nothing shows its reset values
            ' rather than the previous lot's values.
            limpia_cajas()
            actulizadatosBatch()
            consulta_presurizado()
            consulta_IQF()
            consulta_EmpaqueSecundario()
            consulta_Desecho()
            consulta_Muestras()
            consulta_reprocesos()
        Else
            Exit Sub
        End If

    End Sub
    Private Sub Datos_Lotes_Click(sender As Object, e As EventArgs)


    End Sub


End Class
