' Builds and saves a packaging production run, and fills the form's material and ingredient grids
' from SQL Server. BtnFormula_Click and BtnPresentacion_Click open FrmBuscar just under their text
' boxes, then run follow-up lookups once it closes. BtnGuardar_Click inserts the Produccion row,
' calls actualiza_folio and enables the formula and presentation controls. distribucionmaterial,
' consultamateriales and consultaingredientes read header rows and then related detail tables,
' writing the results into DatosMateriales or DatosIngredientes by column index. State moves
' through shared variables such as codigopresentacion, referencia, Buscar and BusquedaProducto,
' and two handlers recompute the pound fields.
Imports System.Data.SqlClient


Partial Public Class FrmProduccionEnvasado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checked by BtnGuardar_Click: while it is Nothing, saving is refused; otherwise its Name
    ''' selects the Tipo_Proceso value.
    ''' </summary>
    Dim radioButtonSeleccionado As RadioButton

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Its coordinates are used to place FrmBuscar on screen; BtnGuardar_Click enables it after a
    ''' successful insert.
    ''' </summary>
    Friend WithEvents PanelPresentaciones As System.Windows.Forms.Panel
    Friend WithEvents LblLoteEnvasado As System.Windows.Forms.Label
    ''' <summary>
    ''' distribucionmaterial reads its text as a presentation code; consultamateriales reads it as a
    ''' numeric id and skips its query when the text is empty.
    ''' </summary>
    Friend WithEvents LblIdFormula As System.Windows.Forms.Label

    ''' <summary>
    ''' Fills DatosMateriales with the packaging materials a presentation needs for LblPzastotales
    ''' pieces. It reads the box and pallet counts from the presentation, then scales each "M.
    ''' ENVASADO" detail quantity by the rule named in that detail's base column.
    ''' </summary>
    Sub distribucionmaterial()

        Dim id As Integer = 0
        Dim producto As String = ""
        Dim cantidad As Decimal = 0.0
        Dim cantidadaguacate As Decimal = 0.0
        Dim cantidadmateriales As Decimal = 0.0
        Dim unidadmedida As String = ""
        Dim base_materiales As String = ""
        Dim idpres As Integer = 0
        Dim filas As Integer = 6
        Dim columnas As Integer = 1

        Dim pzaslibras As Decimal = 0.0
        Dim unitario As Decimal = 0.0
        Dim corta1 As String = ""
        Dim idcortafrom As Integer = 0

        Dim pzasfinal As Decimal = 0.0
        Dim pzas As Decimal = 0.0
        Dim idunidadmedida As Integer = 0
        Dim enepresentacion As Integer = 0

        Dim pzastotales As Decimal = 0.0
        Dim cajas As Integer = 0
        Dim pallets As Integer = 0

        Dim enepresentacionpalet As Integer = 0

        Dim cajaspallet As Integer = 0

        Dim pallet As Decimal = 0.0

        formato_materiales()

        ' codigopresentacion is shared with material_combo, so the last caller's code stays in it.
        codigopresentacion = LblIdFormula.Text
        pzastotales = CDec(LblPzastotales.Text)


        ' Each query gets its own connection, and closing the connection also ends its reader.
        Dim cmdSQL As New SqlConnection
        cmdSQL.ConnectionString = conection
        cmdSQL.Open()

        Dim comandosql As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion = @codigo", cmdSQL)
        comandosql.Parameters.AddWithValue("@codigo", codigopresentacion)
        Dim devuelveDatos As SqlDataReader = comandosql.ExecuteReader

        ' If several presentations share the code, the last row read supplies every value.
        While devuelveDatos.Read
            idpres = devuelveDatos.Item(0)
            cantidadaguacate = devuelveDatos.Item(5)
            idunidadmedida = devuelveDatos.Item(8)
            enepresentacion = devuelveDatos.Item(6)
            cajas = devuelveDatos.Item(2)
            pallets = devuelveDatos.Item(3)
        End While

        cmdSQL.Close()

        Dim cmdSQL2 As New SqlConnection
        cmdSQL2.ConnectionString = conection
        cmdSQL2.Open()

        ' The unit is looked up with the value from column 6 of the presentation row; the name
        ' read here is not used later in this method.
        Dim comandosql2 As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & enepresentacion & "", cmdSQL2)
        Dim devuelveDatos2 As SqlDataReader = comandosql2.ExecuteReader

        While devuelveDatos2.Read
            unidadmedida = devuelveDatos2.Item(1)

        End While

        cmdSQL2.Close()

        Dim cmdSQL3 As New SqlConnection
        cmdSQL3.ConnectionString = conection
        cmdSQL3.Open()

        ' Only detail rows whose Tipo_Material is M. ENVASADO are read, so the grid lists
        ' packaging materials only.
        Dim comandosql3 As New SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = " & idpres & " and Tipo_Material = '" & "M. ENVASADO" & "'", cmdSQL3)
        Dim devuelvedatos3 As SqlDataReader = comandosql3.ExecuteReader

        While devuelvedatos3.Read
            producto = devuelvedatos3.Item(3)
            cantidadmateriales = devuelvedatos3.Item(4)
            base_materiales = devuelvedatos3.Item(5)

            ' cajas and pallets must be nonzero, because Decimal division by zero throws. With 100
            ' pieces and 12 per box, 100/12 = 8.33 rounds up to 9, plus one gives 10.
            pzas = pzastotales / cajas

            pzas = Math.Ceiling(CDbl(pzas)) + 1

            ' Pallets from boxes, rounded up: 10 boxes at 4 per pallet gives 2.5, which becomes 3.
            pallet = pzas / pallets

            pallet = Math.Ceiling(CDbl(pallet))


            ' PALLET stores the box count itself. CAJA and PIEZA scale the per-unit quantity by
            ' total pieces, PALLETFIJO by pallets, and CAJAFIJO by boxes. PIEZAFIJO and any other
            ' text keep the detail's stored quantity.
            If base_materiales = "PALLET" Then
                cantidadmateriales = pzas

            ElseIf base_materiales = "CAJA" Then
                cantidadmateriales = pzastotales * cantidadmateriales


            ElseIf base_materiales = "PIEZA" Then
                cantidadmateriales = pzastotales * cantidadmateriales

            ElseIf base_materiales = "PALLETFIJO" Then
                cantidadmateriales = pallet * cantidadmateriales


            ElseIf base_materiales = "CAJAFIJO" Then
                cantidadmateriales = pzas * cantidadmateriales

            ElseIf base_materiales = "PIEZAFIJO" Then

            End If





            ' Only name and quantity are added, so the grid's other columns stay empty for these
            ' rows.
            DatosMateriales.Rows.Add(producto, cantidadmateriales)

        End While

        cmdSQL3.Close()

    End Sub

    ''' <summary>
    ''' Resolves TxtCodigo to a presentation id, then sets the shared Producto to column 2 of the
    ''' last detail row found. When nothing matches, Producto keeps its earlier value.
    ''' </summary>
    Private Sub material_combo()

        Dim id As Integer = 0

        formato_materiales()

        ' Overwrites the shared codigopresentacion that distribucionmaterial also sets.
        codigopresentacion = TxtCodigo.Text

        Dim cmdSQL As New SqlConnection
        cmdSQL.ConnectionString = conection
        cmdSQL.Open()

        Dim comandosql As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion = @codigo", cmdSQL)
        comandosql.Parameters.AddWithValue("@codigo", codigopresentacion)
        Dim devuelveDatos As SqlDataReader = comandosql.ExecuteReader

        While devuelveDatos.Read
            id = devuelveDatos.Item(0)
        End While

        cmdSQL.Close()

        Dim cmdSQL2 As New SqlConnection
        cmdSQL2.ConnectionString = conection
        cmdSQL2.Open()

        Dim comandosql2 As New SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = " & id & "", cmdSQL2)
        Dim devuelveDatos2 As SqlDataReader = comandosql2.ExecuteReader


        While devuelveDatos2.Read
            Producto = devuelveDatos2.Item(2)
        End While

        cmdSQL2.Close()

    End Sub

    Private Sub BtnAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim filtro As String = ""


    End Sub

    Private Sub BtnBuscarLoteAguacate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarLoteAguacate.Click
        ' The order list is refreshed first, so the lot dialog opens with current data.
        consulta_Pedidos()
        FrmListadoLotesAguacate.ShowDialog()
    End Sub


    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the reprocess lot list as a modal dialog.
        FrmLotesReproceso.ShowDialog()
    End Sub

    Private Sub TxtDesechoGeneral_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Enter is swallowed and turned into Tab to move to the next field. Each key is then passed to
    ''' NumerosDecimales, and a result of 0 discards the key.
    ''' </summary>
    Private Sub TxtDesechoGeneral_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyA As Short
        KeyA = Asc(e.KeyChar)
        KeyA = NumerosDecimales(KeyA)
        If KeyA = 0 Then
            e.Handled = True
        End If
    End Sub


    Private Sub TxtDesechoGeneral_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Inserts one Produccion row from the form's totals. After it succeeds, the save button is
    ''' turned off and the formula step is opened, so the same folio is not inserted twice from this
    ''' screen.
    ''' </summary>
    Private Sub BtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGuardar.Click

        If Not radioButtonSeleccionado Is Nothing Then


            Dim tipoProceso As String = ""

            ' Any other button name leaves tipoProceso empty, and it is saved that way.
            Select Case radioButtonSeleccionado.Name
                Case "RadioButtonProduccion"
                    tipoProceso = "PRODUCCION"
                Case "RadioButtonID"
                    tipoProceso = "I+D"
            End Select


            Dim cantidadrendimiento As Decimal = 0.0
            Dim rendimientosi As Decimal = 0.0
            Dim countRows As Decimal = 0.0
            Dim estiba As Decimal = 0.0
            Dim cajas As Decimal = 0.0
            Dim unitario As Decimal = 0.0
            Dim piezas As Decimal = 0.0
            Dim cantidadreal As Decimal = 0.0
            Dim preorden As Decimal = 0.0

            ' The date text is converted implicitly and fails if it does not parse as a date.
            Dim fechalote As Date = FechaLotificacion.Text

            Dim libras As Decimal = 0.0

            ' The label text is compared to 0 as a number, so an empty or non-numeric label throws
            ' here.
            If LblTotalLbs.Text > 0 Then
                ' Pounds to kilograms for FrutaMaduraKG, rounded to two places: 1000 lb * 0.4536
                ' gives 453.6.
                libras = Format(CDec(LblTotalLbs.Text) * 0.4536, "#.##")

            End If


            Dim cmdSQL As New SqlConnection
            cmdSQL.ConnectionString = conection

            cmdSQL.Open()
            Try
            ' Only the folio and avocado lot go in as parameters. The date is written as
            ' yyyy/MM/dd, the other figures are taken straight from the labels, and the three
            ' KG/LB waste columns start at 0 with status SIN PROCESAR.
            Dim comando As New SqlCommand("INSERT INTO Produccion(Folio_Produccion, Fecha_Produccion,  Id_Reciba, Lote_Aguacate, Desecho_ProduccionKG, FrutaMaduraKG, FrutaMaduraLB, Pulpa_UtilizadaLB, Aguacate_UtilizadoLB, Merma_AguacateKG, Merma_AguacateLB, RendimientoCIngredientes,  RendimientoSIngredientes, Estatus_Paletizado, Tipo_Proceso, Id_Pedido) " &
                                          "VALUES (@FolioProduccion, '" & Format(fechalote, "yyyy/MM/dd") & "'," & folio & ", @LoteAguacate, " & 0 & ", " & libras & ",  " & CDec(LblTotalLbs.Text) & ",  " & CDec(LblPulpaUTotal.Text) & ",  " & CDec(LblAguacateULB.Text) & ",  " & 0 & ",  " & 0 & ",  " & CDec(LblRenCIng.Text) & ", " & CDec(LblRendSIng.Text) & ", '" & "SIN PROCESAR" & "', '" & tipoProceso & "', " & IFolioPedido & ")", cmdSQL)
            comando.Parameters.AddWithValue("@FolioProduccion", LblFolio.Text)
            comando.Parameters.AddWithValue("@LoteAguacate", LblFoliodestupado.Text)

            comando.ExecuteNonQuery()

            Finally
                ' The connection closes even if the insert fails; the exception still propagates,
                ' so none of the steps below run.
                cmdSQL.Close()
            End Try

            actualiza_folio()

            ' Refreshes the daily batch list so the new run shows up there.
            FrmListadoBatchxDIa.consulta_lotes()

            BtnFormula.Enabled = True
            BtnFormula.Focus()

            BtnGuardar.Enabled = False

            PanelPresentaciones.Enabled = True


            TabControl1.Enabled = True

            MsgBox("Informacion guardada correctamente")
        Else
            MessageBox.Show("Selecciona el tipo de proceso y el número de pedido", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds DatosMateriales from saved material lots for the presentation in referenciaInteger.
    ''' Each lot gives one row holding product and quantity, its detail lots placed in pairs from
    ''' column 2, and its own id in column 6.
    ''' </summary>
    Sub consultamateriales()

        Dim id As Integer = 0

        Dim base_materiales As String = ""
        Dim idmateriales As Integer = 0
        Dim producto As String = ""
        Dim cantidad As Decimal = 0.0
        Dim reps As Decimal = 0.0
        Dim dv As Decimal = 0.0
        Dim ns As Decimal = 0.0

        Dim idcantidad As Integer = 0

        Dim idlotematerial As Integer = 0
        Dim contar As Integer = 0

        Dim filas As Integer = 2
        Dim columnas As Integer = 0

        Dim referencia_Produccion As String = ""

        Dim abv As String = ""

        Dim lote_material As String = ""

        formato_materiales()

        Dim promocion_venta As Decimal = 0.0

        Dim idreferencia As Integer = 0


        If DatosPresentaciones.RowCount > 0 And LblIdFormula.Text <> "" Then

            ' idreferencia comes from the grid's current row, which must exist whenever RowCount
            ' is above 0.
            idreferencia = DatosPresentaciones.Item(0, DatosPresentaciones.CurrentRow.Index).Value


            id = LblIdFormula.Text

            Dim cmdSQL6 As New SqlConnection
            cmdSQL6.ConnectionString = conection

            cmdSQL6.Open()
            ' The detail query inside the loop needs a second connection, because this reader
            ' keeps cmdSQL6 busy until the loop ends.
            Dim comando6 As New SqlCommand("SELECT * FROM Lotificacion_Materiales where Id_PresentacionPiezas = " & referenciaInteger & " ", cmdSQL6)
            Dim devuelve6 As SqlDataReader = comando6.ExecuteReader
            While devuelve6.Read
                idlotematerial = devuelve6.Item(0)
                idmateriales = devuelve6.Item(2)
                producto = devuelve6.Item(3)
                cantidad = devuelve6.Item(4)
                dv = devuelve6.Item(5)
                ns = devuelve6.Item(6)

                ' columnas restarts at 2 for each lot, so each lot's details begin in the same
                ' column.
                columnas = 2

                DatosMateriales.Rows.Add(producto, cantidad)

                ' A gray row marks a lot whose quantity equals its dv column.
                If cantidad = dv Then
                    ' contar matches the index of the row just added only if the grid was empty
                    ' before the loop.
                    DatosMateriales.Rows(contar).DefaultCellStyle.BackColor = Color.LightGray
                End If


                Dim cmdSQL7 As New SqlConnection
                cmdSQL7.ConnectionString = conection
                cmdSQL7.Open()

                Dim comando7 As New SqlCommand("SELECT * FROM Detalle_LotificacionMaterial where Id_LotificacionMaterial = " & idlotematerial & "", cmdSQL7)
                Dim devuelve7 As SqlDataReader = comando7.ExecuteReader

                ' Each detail row fills two cells: the first goes to columns 2–3, the second to
                ' 4–5. A third would write column 6, which the lot id below overwrites.
                While devuelve7.Read

                    DatosMateriales.Item(columnas, contar).Value = devuelve7.Item(3)
                    columnas = columnas + 1

                    DatosMateriales.Item(columnas, contar).Value = devuelve7.Item(4)
                    columnas = columnas + 1

                End While

                cmdSQL7.Close()

                ' DatosMateriales_CellDoubleClick reads this id back from column 6.
                DatosMateriales.Item(6, contar).Value = idlotematerial

                contar = contar + 1

            End While

            cmdSQL6.Close()

        End If


    End Sub

    'BUSQUEDA DE INGREDIENTES DE UNA FORMULA
    Sub consultaingredientes()

        Dim id As Integer = 0
        Dim ingrediente As String = ""
        Dim idingrediente As Integer = 0
        Dim producto As String = ""
        Dim cantidad As Decimal = 0.0
        Dim idlote As Integer = 0
        Dim dv As Decimal = 0.0
        Dim cantidadreal As Decimal = 0.0
        Dim reps As Decimal = 0.0

        Dim idcantidad As Integer = 0
        Dim num As Integer = 0

        Dim columnas As Integer = 3
        Dim contar As Integer = 0

        Dim msg As String = ""

        Dim pres As String = ""

        Dim lote_material As String = ""

        Dim lote_real As String = ""

        formato_Ingredientes()

        ' Rebuilds DatosIngredientes for the current row of DatosPresentaciones. Column 0 of that
        ' row is the mixer id that selects the INGREDIENTE lots, and column 2 is the formula id
        ' used to find each ingredient's repetitions.
        If DatosPresentaciones.RowCount > 0 Then

            ' IdMezcladora is shared, so other code that reads it sees this row's value after the
            ' call.
            IdMezcladora = DatosPresentaciones.Item(0, DatosPresentaciones.CurrentRow.Index).Value

            lote_real = LblLoteEnvasado.Text

            id = DatosPresentaciones.Item(2, DatosPresentaciones.CurrentRow.Index).Value

            Dim cmdSQL As New SqlConnection
            cmdSQL.ConnectionString = conection

            cmdSQL.Open()
            Dim comando As New SqlCommand("SELECT * FROM Lotificacion_Productos where Id_DetallePresentacionesProduccion = " & IdMezcladora & " and Tipo_Producto = '" & "INGREDIENTE" & "'", cmdSQL)
            Dim devuelve As SqlDataReader = comando.ExecuteReader
            While devuelve.Read
                idlote = devuelve.Item(0)
                idingrediente = devuelve.Item(2)
                cantidad = devuelve.Item(3)
                dv = devuelve.Item(4)
                cantidadreal = devuelve.Item(5)
                pres = devuelve.Item(10)

                columnas = 3

                ' Nested lookups use their own connections, because the outer reader keeps cmdSQL
                ' open.
                Dim cmdSQL2 As New SqlConnection
                cmdSQL2.ConnectionString = conection
                cmdSQL2.Open()

                Dim comando2 As New SqlCommand("SELECT * FROM Catalogo_Productos where ID_Producto = " & idingrediente & "", cmdSQL2)
                Dim devuelve2 As SqlDataReader = comando2.ExecuteReader

                ' producto and reps are not reset for each lot, so a missing catalog or formula
                ' row repeats the previous lot's values.
                While devuelve2.Read
                    producto = devuelve2.Item(1)
                End While

                cmdSQL2.Close()

                Dim cmdSQL4 As New SqlConnection
                cmdSQL4.ConnectionString = conection
                cmdSQL4.Open()

                Dim comando4 As New SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = " & id & " and Id_Producto = " & idingrediente & "", cmdSQL4)
                Dim devuelve4 As SqlDataReader = comando4.ExecuteReader
                While devuelve4.Read
                    reps = devuelve4.Item(3)
                End While

                cmdSQL4.Close()

                ' Columns 0–2 hold name, repetitions and lotted quantity; lot details start at
                ' column 3.
                DatosIngredientes.Rows.Add(producto, reps, cantidad)

                If cantidad = dv Then
                    DatosIngredientes.Rows(contar).DefaultCellStyle.BackColor = Color.LightGray
                End If

                ' A red row marks a lot whose column 10 is SI.
                If pres = "SI" Then
                    DatosIngredientes.Rows(contar).DefaultCellStyle.ForeColor = Color.Red
                End If


                Dim cmdSQL3 As New SqlConnection
                cmdSQL3.ConnectionString = conection
                cmdSQL3.Open()

                Dim comando3 As New SqlCommand("SELECT * FROM Detalle_LotificacionProductos where Id_LotificacionProducto = " & idlote & "", cmdSQL3)
                Dim devuelve3 As SqlDataReader = comando3.ExecuteReader

                ' Each detail row takes three cells: the first goes to columns 3–5, the second to
                ' 6–8, the third to 9–11. Column 12 is kept for the lot id.
                While devuelve3.Read

                    DatosIngredientes.Item(columnas, contar).Value = devuelve3.Item(3)
                    columnas = columnas + 1

                    DatosIngredientes.Item(columnas, contar).Value = devuelve3.Item(4)
                    columnas = columnas + 1

                    DatosIngredientes.Item(columnas, contar).Value = devuelve3.Item(10)
                    columnas = columnas + 1

                End While

                cmdSQL3.Close()

                DatosIngredientes.Item(12, contar).Value = idlote


                contar = contar + 1
            End While

            cmdSQL.Close()
        End If

    End Sub


    ''' <summary>
    ''' Opens FrmLotes for the material in the current row, not for the clicked cell's row. Quantity
    ''' comes from column 1, name from column 0, and the lot id that consultamateriales stored in
    ''' column 6.
    ''' </summary>
    Private Sub DatosMateriales_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DatosMateriales.CellDoubleClick

        ' Shared search flags are set before FrmLotes opens, so it can tell that it was opened for
        ' a batch's materials.
        BusquedaProducto = "BATCH"
        Buscar = "MATERIALES"

        FrmLotes.LblBatch.Text = Sbatch
        FrmLotes.TxtCantLibras.Text = DatosMateriales.Item(1, DatosMateriales.CurrentRow.Index).Value
        FrmLotes.LblProducto.Text = DatosMateriales.Item(0, DatosMateriales.CurrentRow.Index).Value
        FrmLotes.LblIdIngrediente.Text = DatosMateriales.Item(6, DatosMateriales.CurrentRow.Index).Value

        FrmLotes.ShowDialog()

    End Sub

    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Recomputes pounds packed, pounds used and waste. Empty fields are set to "0" first so the
    ''' conversions below don't fail; TxtlibrasBatch is not defaulted here.
    ''' </summary>
    Private Sub TxtReprocesoAdd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim libraspzas As Decimal = 0.0

        If TxtNPiezasenvasado.Text = "" Then
            TxtNPiezasenvasado.Text = "0"
        End If

        If TxtReprocesoRemove.Text = "" Then
            TxtReprocesoRemove.Text = "0"
        End If

        If TxtLibrasPiezas.Text = "" Then
            TxtLibrasPiezas.Text = "0"
        End If

        If TxtLibrasUtilizadas.Text = "" Then
            TxtLibrasUtilizadas.Text = "0"
        End If

        If LblMerma.Text = "" Then
            LblMerma.Text = "0"
        End If

        ' referencia picks the unit per piece; BtnPresentacion_Click also writes this shared
        ' variable. For 8 ounces and 10 pieces, 8/16 × 10 = 5 lb. Any other value leaves 0.
        If referencia = "LIBRAS" Then
            libraspzas = PublicLibras * TxtNPiezasenvasado.Text

        ElseIf referencia = "ONZAS" Then
            libraspzas = (PublicLibras / 16) * TxtNPiezasenvasado.Text

        End If

        ' "#.00" drops the leading zero, so 0.5 shows as ".50".
        TxtLibrasPiezas.Text = Format(libraspzas, "#.00")
        TxtLibrasUtilizadas.Text = Format(CDbl(libraspzas) + CDbl(TxtReprocesoRemove.Text), "#.00")

        ' Waste is batch pounds minus pounds used: 100 − (5 + 2) = 93.00.
        LblMerma.Text = Format(TxtlibrasBatch.Text - CDec(TxtLibrasUtilizadas.Text), "#.00")

    End Sub

    ''' <summary>
    ''' Opens the formula search, then loads the chosen formula's folio after the dialog closes.
    ''' </summary>
    Private Sub BtnFormula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFormula.Click

        Buscar = "FORMULA"

        BusquedaProducto = "FORMULA"

        FrmBuscar.Label9.Text = "Codigo Formula"

        ' PointToScreen turns panel coordinates into screen ones, placing the search form just
        ' under TxtFormula and 5 px to its left. A modal list keeps its place only with a Manual
        ' start (its FormClosing sets CenterParent).
        Dim point1 As System.Drawing.Point = PanelPresentaciones.PointToScreen(New Point(TxtFormula.Location.X - 5, TxtFormula.Location.Y + TxtFormula.Size.Height))
        FrmBuscar.StartPosition = FormStartPosition.Manual
        FrmBuscar.Location = point1
        FrmBuscar.ShowDialog()
        ' Disposing the default instance makes the next FrmBuscar reference build a new form, so
        ' this label and position don't carry over.
        FrmBuscar.Dispose()

        consulta_folioFormula()

    End Sub

    ''' <summary>
    ''' Opens the presentation search filtered by the formula in TxtFormula. After it closes,
    ''' consulta_formula runs before consulta_folioPresentacion.
    ''' </summary>
    Private Sub BtnPresentacion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPresentacion.Click
        Buscar = "PRESENTACIONESBATCH"

        BusquedaProducto = "BATCH"

        referencia = TxtFormula.Text

        FrmBuscar.Label9.Text = "Codigo Presentacion"

        ' The grid is set 10 px narrower and 38 px shorter than the form, leaving room for the
        ' border and caption.
        FrmBuscar.Datos_Busqueda.Size = New System.Drawing.Size(520, 192)
        FrmBuscar.Datos_Busqueda.RowHeadersVisible = False


        FrmBuscar.Size = New System.Drawing.Size(530, 230)

        Dim point1 As System.Drawing.Point = PanelPresentaciones.PointToScreen(New Point(TxtCodigo.Location.X - 5, TxtCodigo.Location.Y + TxtCodigo.Size.Height))
        FrmBuscar.StartPosition = FormStartPosition.Manual
        FrmBuscar.Location = point1
        FrmBuscar.ShowDialog()
        FrmBuscar.Dispose()

        consulta_formula()
        consulta_folioPresentacion()

    End Sub

    Private Sub TxtlibrasBatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtlibrasBatch.Click
        ' Selecting all text on click or focus lets new typing replace the old value; sender is
        ' late-bound to the text box.
        sender.SelectAll()
    End Sub

    Private Sub TxtlibrasBatch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtlibrasBatch.GotFocus
        sender.SelectAll()
    End Sub

    Private Sub TxtlibrasBatch_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtlibrasBatch.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyA As Short
        KeyA = Asc(e.KeyChar)
        KeyA = NumerosDecimales(KeyA)
        If KeyA = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same recomputation as TxtReprocesoAdd_TextChanged, but it also defaults TxtlibrasBatch to
    ''' "0" and copies porcentaje into PorcentajeAguacate.
    ''' </summary>
    Private Sub TxtlibrasBatch_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim libraspzas As Decimal = 0.0

        If TxtlibrasBatch.Text = "" Then
            TxtlibrasBatch.Text = "0"
        End If

        If TxtNPiezasenvasado.Text = "" Then
            TxtNPiezasenvasado.Text = "0"
        End If

        If TxtReprocesoRemove.Text = "" Then
            TxtReprocesoRemove.Text = "0"
        End If

        If TxtLibrasPiezas.Text = "" Then
            TxtLibrasPiezas.Text = "0"
        End If

        If TxtLibrasUtilizadas.Text = "" Then
            TxtLibrasUtilizadas.Text = "0"
        End If

        If LblMerma.Text = "" Then
            LblMerma.Text = "0"
        End If

        If referencia = "LIBRAS" Then
            libraspzas = PublicLibras * TxtNPiezasenvasado.Text

        ElseIf referencia = "ONZAS" Then
            libraspzas = (PublicLibras / 16) * TxtNPiezasenvasado.Text

        End If
        'LOTE AGUACATE

        PorcentajeAguacate = porcentaje


        TxtLibrasPiezas.Text = Format(libraspzas, "#.00")
        TxtLibrasUtilizadas.Text = Format(CDbl(libraspzas) + CDbl(TxtReprocesoRemove.Text), "#.00")

        LblMerma.Text = Format(TxtlibrasBatch.Text - CDec(TxtLibrasUtilizadas.Text), "#.00")

    End Sub

    ''' <summary>
    ''' Applies the same Enter-to-Tab and NumerosDecimales key filter to the reprocess field.
    ''' </summary>
    Private Sub TxtReprocesoRemove_KeyPress1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyA As Short
        KeyA = Asc(e.KeyChar)
        KeyA = NumerosDecimales(KeyA)
        If KeyA = 0 Then
            e.Handled = True
        End If
    End Sub

End Class
