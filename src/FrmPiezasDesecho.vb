' Records scrap pieces and pounds for one production presentation, identified by the integer in
' LblID, and keeps the grid in step with the Piezas_DesechoProduccion table. On load, the grid
' columns are rebuilt, the PRODUCCION scrap rows are read back and totalled, and ComboMaterial is
' filled with active packaging products that match the presentation size. The add and remove
' buttons each change one table row and then call consulta_Desecho, so the grid always shows
' stored data rather than local edits. Typing a piece count recalculates pounds from PublicLibras
' and from the unit that consultapresentacion takes from the end of LblPresentacion.
Imports System.Data.SqlClient

Public Class FrmPiezasDesecho

    Private cantidad As Decimal = 0
    ''' <summary>
    ''' Unit id read by consulta_presentacion and used as the key in consulta_unidad.
    ''' </summary>
    Private Iunidad As Integer = 0
    ''' <summary>
    ''' Unit name that TxtCantidadProducto_TextChanged compares against "LIBRAS" and "ONZAS"; any
    ''' other value leaves the pounds box unchanged.
    ''' </summary>
    Private UninadMedida As String = ""
    Private LibrasT As Decimal = 0
    ''' <summary>
    ''' LibrasT and IPiezasT are running totals that consulta_Desecho resets and rebuilds from the
    ''' grid.
    ''' </summary>
    Private IPiezasT As Integer = 0
    Private foliobatch As String = ""

    Private Sub consulta_presentacion()
        Dim con As New SqlConnection
        con.ConnectionString = conection
        con.Open()
        Dim cmd_Consulta As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion = @codigo", con)
        cmd_Consulta.Parameters.AddWithValue("@codigo", LblCodigoEnvasado.Text)
        Dim Lector As SqlDataReader
        Lector = cmd_Consulta.ExecuteReader
        ' If several rows match, the last one read wins; if none match, cantidad and Iunidad keep
        ' their previous values.
        While Lector.Read
            cantidad = (Lector(5)) 'capacidad
            Iunidad = (Lector(6)) 'unidad 
        End While
        con.Close()
    End Sub
    Private Sub consulta_unidad()
        Dim con As New SqlConnection
        con.ConnectionString = conection
        con.Open()
        Dim cmd_Consulta As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_unidadMedida = " & CStr(Iunidad) & "", con)
        Dim lector As SqlDataReader
        lector = cmd_Consulta.ExecuteReader
        ' Takes the unit name from column ordinal 1; when no row matches, UninadMedida stays
        ' unchanged.
        While lector.Read
            UninadMedida = (lector(1))
        End While
        con.Close()
    End Sub

    Private Sub consulta_Desecho()
        ' Totals are zeroed first because the loop below adds to them, so repeated reloads would
        ' otherwise accumulate.
        IPiezasT = 0
        LibrasT = 0
        ' Clearing and re-adding the columns also removes every existing row, so the rows read
        ' below are not appended to stale ones.
        formato_desecho()
        Dim con As New SqlConnection
        con.ConnectionString = conection
        con.Open()
        ' CInt throws if LblID does not hold an integer. Only rows with origin PRODUCCION are
        ' shown, which is the origin the add handler writes.
        Dim ConsultaDesecho As New SqlCommand("SELECT * FROM Piezas_DesechoProduccion where Id_PresentacionProduccion = " & CInt(LblID.Text) & " AND OrigenDesecho = 'PRODUCCION'", con)
        Dim LectorDesecho As SqlDataReader
        LectorDesecho = ConsultaDesecho.ExecuteReader
        While LectorDesecho.Read
            ' Reader ordinals map to grid columns as 0→ID, 11→product, 4→pieces, 5→pounds,
            ' 12→reason; the button column at index 5 stays empty.
            DatosReproceso.Rows.Add(LectorDesecho(0), LectorDesecho(11), LectorDesecho(4), LectorDesecho(5), LectorDesecho(12)) 'MATERIALES
        End While
        con.Close()
        ' Sums pounds (column 3) and pieces (column 2); for example, rows of 2 pcs/1.5 lb and 3
        ' pcs/2.0 lb give totals of 5 and 3.5.
        For Each fila2 As DataGridViewRow In DatosReproceso.Rows
            LibrasT = DatosReproceso.Item(3, fila2.Index).Value + LibrasT
            IPiezasT = DatosReproceso.Item(2, fila2.Index).Value + IPiezasT
        Next
        LblLibrasT.Text = LibrasT
        LblPzasT.Text = IPiezasT

        ' After an add or remove this disables observations; on first load, the Load handler
        ' re-enables them afterwards.
        TxtObservaciones.Enabled = False
        GroupMATERIALES.Enabled = True
    End Sub

    Private Sub consultamaterial()
        Dim maxfolio As Integer = 0
        ComboMaterial.Items.Clear()
        ComboMaterial.SelectedIndex = -1

        ' "NA" lists bag products; any other label builds a size filter from its first two and
        ' last five characters.
        If LblPresentacion.Text <> "NA" Then
            Dim consultaUnidad As String = Microsoft.VisualBasic.Right(LblPresentacion.Text, 5)
            Dim consultaPresentaciont As String = Microsoft.VisualBasic.Left(LblPresentacion.Text, 2)


            ' For "16 ONZAS" the suffix is "ONZAS", giving "OZ", and the filter becomes "%16 OZ%";
            ' any other suffix maps to "LBS".
            If consultaUnidad = "ONZAS" Then
                consultaUnidad = "OZ"
            Else
                consultaUnidad = "LBS"
            End If

            'PRESENTACIONES
            Presentacion = Trim(consultaPresentaciont) & " " & consultaUnidad

            Dim cn9 As New SqlConnection
            cn9.ConnectionString = conection
            cn9.Open()

            Dim cmd_consulta9 As New SqlCommand("select * from Catalogo_Productos where Nombre_Producto LIKE @presentacion AND Calidad_Producto = 'M. ENVASADO' AND Estatus_Producto  = 'ACTIVO'", cn9)
            cmd_consulta9.Parameters.AddWithValue("@presentacion", "%" & Presentacion & "%")
            Dim lector9 As SqlDataReader
            lector9 = cmd_consulta9.ExecuteReader
            While lector9.Read

                ' Ordinal 1 is the product name that the add handler later looks up by exact name.
                ComboMaterial.Items.Add(lector9(1))

            End While
            cn9.Close()
        Else


            Dim cn9 As New SqlConnection
            cn9.ConnectionString = conection
            cn9.Open()

            Dim cmd_consulta9 As New SqlCommand("select * from Catalogo_Productos where Nombre_Producto LIKE '%Bolsa%' AND Calidad_Producto = 'M. ENVASADO' AND Estatus_Producto  = 'ACTIVO'", cn9)
            Dim lector9 As SqlDataReader
            lector9 = cmd_consulta9.ExecuteReader
            While lector9.Read

                ComboMaterial.Items.Add(lector9(1))

            End While
            cn9.Close()
        End If
    End Sub

    ''' <summary>
    ''' Grid layout is positional: the handlers read columns by index, so inserting or reordering
    ''' columns changes what they read. The duplicate "KGT" names are never used for lookup.
    ''' </summary>
    Public Sub formato_desecho()
        With DatosReproceso
            .Columns.Clear()
            Dim btn_Consultar As New DataGridViewButtonColumn With {
                .Name = "IMPRIMIR",
                .HeaderText = "IMPRIMIR"
        }

            .Columns.Add("KGT", "ID ")
            .Columns.Add("PRODUCTO", "PRODUCTO")
            .Columns.Add("LOTE", "PIEZAS")
            .Columns.Add("KGT", "LBS ")

            .Columns.Add("KG", "MOTIVO")

            ' The button column goes last, at index 5, after the five text columns.
            .Columns.Insert(5, btn_Consultar)


            .Columns(1).Width = 250
            .Columns(2).Width = 80
            .Columns(3).Width = 150
            ' The ID column is hidden but still holds the key that BtnQuitarFormula_Click deletes
            ' by.
            .Columns(0).Visible = False
            .Columns(5).Width = 150


            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True

        End With
    End Sub

    ''' <summary>
    ''' The grid is loaded before the material list; consulta_Desecho also calls formato_desecho
    ''' itself, so the first call here only sets the initial layout.
    ''' </summary>
    Private Sub FrmPiezasDesecho_Load(sender As Object, e As EventArgs) Handles Me.Load
        formato_desecho()
        consulta_Desecho()
        ComboMaterial.Items.Clear()
        TxtCantidadProducto.Text = ""
        TxtObservaciones.Enabled = True
        consultamaterial()
    End Sub

    Private Sub BtnAgregarPresentacion_Click(sender As Object, e As EventArgs) Handles BtnAgregarPresentacion.Click
        Dim ConstoKg As Decimal = 0
        Dim Importe As Integer = 0
        Dim FolioDespiece As Integer = 0
        Dim Productos As String = ""
        Dim CantidadProd As Decimal = 0.0
        Dim Fecha As Date
        Dim IdProductosDesecho As Integer = 0

        Dim PrecioKGProductos As Decimal = 0
        Dim FolioMatProductos As Decimal = 0
        Dim KilosTProductos As Decimal = 0

        Dim IdRegMermaP As Integer = 0
        Dim IdRegadoR As Integer = 0
        Dim LlibrasRp As Decimal = 0
        Dim PiezasRp As Decimal = 0

        ' Quantity and pounds are rejected only when their text is exactly "0", so values such as
        ' "0.0" pass; the TextChanged handler turns an emptied box into "0".
        If LblID.Text <> "" And ComboMaterial.Text <> "" And TxtCantidadProducto.Text <> "0" And TxtLibrasProducto.Text <> "0" And TxtObservaciones.Text <> "" Then
            'MATERIALES
            Dim cn6 As New SqlConnection
            cn6.ConnectionString = conection
            cn6.Open()
            Dim cmd_consulta6 As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_producto = @nombre", cn6)
            cmd_consulta6.Parameters.AddWithValue("@nombre", ComboMaterial.Text)
            Dim lector6 As SqlDataReader
            lector6 = cmd_consulta6.ExecuteReader
            ' Product id by exact name; the last match wins, and FolioDespiece stays 0 if there is
            ' no match.
            While lector6.Read
                FolioDespiece = lector6(0)
            End While
            cn6.Close()

            ' The date comes from a label on FrmProduccionEnvasado; its text must convert to a
            ' Date or this line throws.
            Fecha = FrmProduccionEnvasado.FechaLotificacion.Text

            Dim cn9 As New SqlConnection
            cn9.ConnectionString = conection
            ' The remaining pounds and pieces start equal to the entered pounds and pieces.
            Dim cmd_consulta9 As New SqlCommand("INSERT INTO Piezas_DesechoProduccion(Id_PresentacionProduccion, Lote, Piezas, Libras, OrigenDesecho,  LibrasRestantes, Fecha,  Piezas_Restantes, Id_Producto, Producto, Motivo) VALUES (@IdPresentacion, @Lote, @Piezas, @Libras, 'PRODUCCION', @LibrasRestantes, @Fecha, @PiezasRestantes, @IdProducto, @Producto, @Motivo)", cn9)
            cmd_consulta9.Parameters.AddWithValue("@IdPresentacion", CInt(LblID.Text))
            cmd_consulta9.Parameters.AddWithValue("@Lote", LblBtachEnvasado.Text)
            cmd_consulta9.Parameters.AddWithValue("@Piezas", CDec(TxtCantidadProducto.Text))
            cmd_consulta9.Parameters.AddWithValue("@Libras", CDec(TxtLibrasProducto.Text))
            cmd_consulta9.Parameters.AddWithValue("@LibrasRestantes", CDec(TxtLibrasProducto.Text))
            cmd_consulta9.Parameters.AddWithValue("@Fecha", Format(Fecha, "yyyy-MM-dd"))
            cmd_consulta9.Parameters.AddWithValue("@PiezasRestantes", CDec(TxtCantidadProducto.Text))
            cmd_consulta9.Parameters.AddWithValue("@IdProducto", FolioDespiece)
            cmd_consulta9.Parameters.AddWithValue("@Producto", ComboMaterial.Text)
            cmd_consulta9.Parameters.AddWithValue("@Motivo", TxtObservaciones.Text)
            cn9.Open()
            cmd_consulta9.ExecuteNonQuery()
            cn9.Close()

            Dim cn1 As New SqlConnection
            cn1.ConnectionString = conection
            cn1.Open()
            Dim cmd_consulta1 As New SqlCommand("SELECT Top 1 *  FROM Piezas_DesechoProduccion order by Id_Desecho DESC", cn1)
            Dim lector1 As SqlDataReader
            lector1 = cmd_consulta1.ExecuteReader
            While lector1.Read
                IdRegadoR = lector1(0) 'Folio return
            End While
            cn1.Close()


            ' Reloading shows the new row and recomputes the totals, because the inserted origin
            ' matches the load filter.
            consulta_Desecho()
            MsgBox("Informacion guardada correctamente")
        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub BtnQuitarFormula_Click(sender As Object, e As EventArgs) Handles BtnQuitarFormula.Click
        Dim ConstoKg As Decimal = 0
        Dim Costo As Decimal = 0
        Dim Importe As Integer = 0
        Dim Productos As String = ""
        Dim CantidadProd As Decimal = 0.0
        Dim IproductoSeleccionado As Integer = 0
        Dim Id_Reproceso As Integer = 0

        Dim PrecioKGProductos As Decimal = 0
        Dim FolioMatProductos As Decimal = 0
        Dim KilosTProductos As Decimal = 0

        Dim Cantidadp As Decimal = 0.0
        Dim FolioDespieceR As Integer = 0
        Dim Id_DespieceReproceso As Integer = 0
        Dim CantidadDespieceR As Decimal = 0.0


        ' Acts on the grid's current row and takes the key from hidden column 0.
        If DatosReproceso.RowCount > 0 Then
            Productos = DatosReproceso(1, DatosReproceso.CurrentRow.Index).Value
            Id_Reproceso = (DatosReproceso(0, DatosReproceso.CurrentRow.Index).Value)
            FolioDespieceR = CInt(LblID.Text)
            'MATERIALES
            Dim CnR As New SqlConnection
            CnR.ConnectionString = conection
            CnR.Open()
            Dim cmd_consultaR As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @nombre", CnR)
            cmd_consultaR.Parameters.AddWithValue("@nombre", Productos)
            Dim LectorR As SqlDataReader
            LectorR = cmd_consultaR.ExecuteReader
            While LectorR.Read
                ' Assigns the product id, looked up by name from column 1, to IProducto; the last
                ' match wins.
                IProducto = LectorR(0)
            End While
            CnR.Close()

            Dim Cn4 As New SqlConnection
            Cn4.ConnectionString = conection
            Cn4.Open()
            ' Deletes only the row with that Id_Desecho, then the reload below rebuilds the grid
            ' and totals.
            Dim CmdR As New SqlCommand("DELETE FROM Piezas_DesechoProduccion where id_Desecho = " & CStr(Id_Reproceso) & "", Cn4)
            CmdR.ExecuteNonQuery()
            Cn4.Close()

            consulta_Desecho()
            MsgBox("Informacion guardada correctamente")
        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If

    End Sub

    Private Sub TxtCantidadProducto_TextChanged(sender As Object, e As EventArgs) Handles TxtCantidadProducto.TextChanged
        ' Setting Text to "0" raises this handler again, and the second pass then runs the
        ' calculation with 0 pieces.
        If TxtCantidadProducto.Text = "" Then
            TxtCantidadProducto.Text = "0"
        End If
        If TxtLibrasProducto.Text = "" Then
            TxtLibrasProducto.Text = "0"
        End If
        Dim piezas As Decimal
        ' Non-numeric input exits here and leaves the pounds box as it was.
        If Not Decimal.TryParse(TxtCantidadProducto.Text, piezas) Then
            Exit Sub
        End If
        consultapresentacion()
        If UninadMedida = "LIBRAS" Then
            ' For "25 LIBRAS", PublicLibras is 25, so 3 pieces give 75 lb. For "16 ONZAS", 16/16 ×
            ' 3 gives 3 lb, because 16 oz make one pound.
            TxtLibrasProducto.Text = PublicLibras * piezas
        ElseIf UninadMedida = "ONZAS" Then
            TxtLibrasProducto.Text = (PublicLibras / 16) * piezas
        End If
    End Sub

    Private Sub consultapresentacion()
        Dim CPresentacion As Integer = 0
        If LblPresentacion.Text <> "" Then

            ' With code "NA" only the unit is set; PublicLibras keeps whatever value it already
            ' had.
            If LblCodigoEnvasado.Text = "NA" Then
                UninadMedida = "LIBRAS"
            Else
                ' Right 5 of "LIBRAS" is "IBRAS", which is why that suffix is the one compared
                ' below.
                Presentacion = Microsoft.VisualBasic.Right(LblPresentacion.Text, 5)
                PublicLibras = Microsoft.VisualBasic.Left(LblPresentacion.Text, 2)

                If Presentacion = "ONZAS" Then
                    UninadMedida = "ONZAS"
                ElseIf Presentacion = "IBRAS" Then
                    UninadMedida = "LIBRAS"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Has no body, so edits to the pounds box trigger nothing; that box is written by the quantity
    ''' handler.
    ''' </summary>
    Private Sub TxtLibrasProducto_TextChanged(sender As Object, e As EventArgs) Handles TxtLibrasProducto.TextChanged

    End Sub
End Class
