''' <summary>
''' Lists the stock lots of one product in the Datos_Lotes grid and acts on the selected lot. It can
''' draw pounds into a production batch, undo draws, change required pounds, or move pounds to
''' waste, scrap, returns, I+D or the lab. consulta_lotes fills the eight columns that formato_lotes
''' builds, and every action reads the selected row by position. The global mode strings
''' BusquedaProducto and Buscar choose where the product name comes from and whether
''' FrmProduccionEnvasado's ingredient grid or material grid applies; that form's grids and labels
''' are read and written directly. Actions that change stock reload this grid or the parent's lists,
''' then close the form.
''' </summary>
Public Class FrmLotes
    ''' <summary>
    ''' Warehouse filter that consulta_lotes splices into its stock query. It is set at the start of
    ''' every call from FrmProduccionEnvasado's I+D radio button, so a value left from an earlier
    ''' call never reaches the query.
    ''' </summary>
    Dim almacen As String = ""
    ''' <summary>
    ''' Catalog id of the product, taken from the last matching Catalogo_Productos row. When no row
    ''' matches, it keeps its previous value. BtnDevoluciones_Click passes it on to FrmTraspasos.
    ''' </summary>
    Dim Iproducto As Integer = 0
    ''' <summary>
    ''' Product name that consulta_lotes resolves from the BusquedaProducto mode.
    ''' BtnDistribuir_Click overwrites it with the parent grid's ingredient or material name.
    ''' BtnAjustar_Click and BtnDevoluciones_Click use whatever value it holds at that moment.
    ''' </summary>
    Dim producto As String = ""
    ''' <summary>
    ''' The handlers that move pounds declare locals with this name and with LblsProcesados, so
    ''' those locals hide these fields and the fields keep their initial 0.
    ''' </summary>
    Dim LblsProceso As Decimal = 0
    ''' <summary>
    ''' Running avocado-used and pulp totals. BtnDistribuir_Click adds drawn pounds to
    ''' FrmProduccionEnvasado's labels through these fields, and BtnEliminar_Click subtracts them;
    ''' both then write the result to the Produccion row.
    ''' </summary>
    Dim DAguacateMaduroUtilizado As Decimal = 0
    Dim DPulpaObtenida As Decimal = 0
    ''' <summary>
    ''' Sack of the lot being read or acted on. It is shared across methods, and each row read in
    ''' consulta_lotes overwrites it, so after a reload it holds the last row's sack.
    ''' </summary>
    Dim Saco As String = ""
    Dim LblsProcesados As Decimal = 0

    ''' <summary>
    ''' Editor of the cell being edited. EditingControlShowing reassigns it each time an edit
    ''' starts. Because it is declared WithEvents, the KeyDown, KeyPress and KeyUp handlers move to
    ''' the new control and leave the old one.
    ''' </summary>
    Private WithEvents cellTextBox As DataGridViewTextBoxEditingControl

    Private Sub cellTextBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cellTextBox.KeyDown

    End Sub

    ''' <summary>
    ''' Filters keys typed into a grid cell so the text stays a signed decimal number. Digits and
    ''' control keys pass. A sign is allowed only first, and only one decimal separator is allowed,
    ''' in the current culture's form. Any other key is dropped by setting e.Handled.
    ''' </summary>
    Private Sub cellTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cellTextBox.KeyPress

        Dim isFirstInput As Boolean
        Dim isMinusInput As Boolean
        Dim isDecSepInput As Boolean

        ' The sender is the editing control, which derives from TextBox. If the cast fails, the
        ' key is rejected outright.
        Dim txtBox As TextBox = TryCast(sender, TextBox)

        If txtBox Is Nothing Then
            e.Handled = True
            Return
        End If

        Dim isValid As Boolean
        Dim decSep As String = Nothing

        Select Case e.KeyChar
            Case ","c, "."c
                ' Reemplaza el separador de decimales con el separador que indica la configuración regional
                decSep = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
                e.KeyChar = decSep(0)
                ' True when the box is empty, fully selected, or holds only a sign. Example: with
                ' text '-' and the '.' key under a comma culture, the code sends '0' and then ',',
                ' so the box ends up as '-0,'. The original key is dropped so the separator is not
                ' inserted twice.
                If (txtBox.TextLength = 0 OrElse txtBox.SelectionLength = txtBox.TextLength) OrElse (txtBox.TextLength = 1 AndAlso (txtBox.Text.Contains("-"c) OrElse txtBox.Text.Contains("+"c))) Then
                    ' El caracter es un separador de decimales como primer caracter,
                    ' o es segundo caracter si el primer caracter es un signo o selecciona todo el texto
                    ' Reemplaza la entrada con el caracter "0" seguido del separador de decimales

                    ' Envía la cadena "0<dec sep>" así la validación es correcta con cualquier formato regional que sea
                    System.Windows.Forms.SendKeys.Send("{0}")
                    ' The braces make SendKeys type the characters literally. Both keys come back
                    ' through this handler: the '0' passes as a digit, and the separator then
                    ' passes because the text no longer starts empty and holds no separator yet.
                    System.Windows.Forms.SendKeys.Send("{" & decSep & "}")
                    e.Handled = True
                    Return
                End If
                ' decSep is only set in this case. The duplicate-separator check further down
                ' depends on it.
                isDecSepInput = True
                isValid = True
            ' '+' and '-' are treated alike and both go through the single-sign check.
            Case "+"c, "-"c
                ' Detecta signos
                isMinusInput = True
                isValid = True
            Case Else
                ' Detect non-printable character (e.g. Backspace, Delete, Ctrl+C, Ctrl+V, ...)
                Dim isNonPrintableCharacter As Boolean = Char.IsControl(e.KeyChar)

                ' Comprueba si es un dígito
                Dim isDigit As Boolean = Char.IsDigit(e.KeyChar)

                If isDigit OrElse isNonPrintableCharacter Then
                    isValid = True
                Else
                    e.Handled = True
                    Return
                End If
        End Select

        ' When all text is selected, the old text is removed first. The sign and separator checks
        ' then look at an empty box. Example: with '12,5' selected and '-' typed, the text is
        ' cleared and the sign is accepted at position 0. An empty box also meets the condition,
        ' and clearing it changes nothing.
        If isValid And txtBox.SelectionLength = txtBox.TextLength Then
            ' Elimina todo cuando todo es seleccionado
            txtBox.Text = String.Empty
        End If

        ' Don't allow any character but '-' at the first position
        If isMinusInput Then
            ' A sign is kept only at caret position 0, and only if neither sign is already
            ' present. Example: '12' with the caret at 0 accepts '-' and gives '-12'. The same key
            ' with the caret at 2 is dropped, and a second '-' is always dropped.
            If txtBox.SelectionStart <> 0 OrElse (txtBox.Text.IndexOf("-"c) >= 0 OrElse txtBox.Text.IndexOf("+"c) >= 0) Then
                e.Handled = True
            End If
            Return
        End If

        ' Assure that there is not more than one decimal separator
        If isDecSepInput Then
            ' Example: '3,5' rejects another ','. The Return ends the handler, so no later check
            ' runs for a separator.
            If txtBox.Text.IndexOf(decSep) >= 0 Then
                e.Handled = True
            End If
            Return
        End If

    End Sub

    Private Sub cellTextBox_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cellTextBox.KeyUp

    End Sub

    ''' <summary>
    ''' In CAPTURASALIDA mode a double-click hands the selected lot back to FrmCapturaSalida and
    ''' closes this form. In BATCH mode it does nothing. Columns 3 and 5 are read by position, and
    ''' both branches of consulta_lotes place the lot and the stock there.
    ''' </summary>
    Private Sub Datos_Lotes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Lotes.CellDoubleClick

        ' BusquedaProducto is the same global mode string that consulta_lotes reads to choose the
        ' product. Values other than the two named ones do nothing here.
        If BusquedaProducto = "CAPTURASALIDA" Then

            With FrmCapturaSalida

                .TxtLote.Text = Datos_Lotes.Item(3, Datos_Lotes.CurrentRow.Index).Value
                .TxtExistencia.Text = Datos_Lotes.Item(5, Datos_Lotes.CurrentRow.Index).Value

                ' CDbl parses the stock text in the current culture. Zero or negative stock
                ' disables quantity entry and both buttons. Example: with stock 0 the message
                ' appears, yet FrmCapturaSalida still shows the lot and the 0 stock.
                If CDbl(.TxtExistencia.Text) > 0 Then
                    .TxtCantidad.Enabled = True
                    .BtnAgregar.Enabled = True
                    .BtnQuitar.Enabled = True
                Else
                    .TxtCantidad.Enabled = False
                    .BtnAgregar.Enabled = False
                    .BtnQuitar.Enabled = False
                    MsgBox("No hay existencia de este producto, favor de verificar")
                End If
            End With
            ' The form closes in both the in-stock and the no-stock case.
            Me.Close()
        ElseIf BusquedaProducto = "BATCH" Then

        End If
    End Sub

    ''' <summary>
    ''' Runs each time a cell enters edit mode, not once per form.
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles Datos_Lotes.EditingControlShowing

        'Agregar el controlador del evento KeyPress
        cellTextBox = TryCast(e.Control, DataGridViewTextBoxEditingControl)

        ' The style applies to the editing control only: bold 10-point white text on blue, while
        ' the other cells keep their look.
        With e.CellStyle
            .Font = New Font(e.CellStyle.Font.FontFamily, 10, FontStyle.Bold)
            .BackColor = Color.FromArgb(0, 122, 205)
            .ForeColor = Color.White
        End With


        ' Columns 0 to 2 hold the existence id, the lot date and the entry detail id, which the
        ' actions use as keys. They are locked here, on every edit, because formato_lotes rebuilds
        ' the columns on each reload and a lock set once at load would be lost.
        Datos_Lotes.Columns(0).ReadOnly = True
        Datos_Lotes.Columns(1).ReadOnly = True
        Datos_Lotes.Columns(2).ReadOnly = True

    End Sub
    ''' <summary>
    ''' Rebuilds the lot listing from the database, totals the listed stock into LblDisponibles, and
    ''' sets LblNecesarias to the pounds still needed for the parent's current ingredient or
    ''' material. Load calls it, and so does every handler that moves stock before it closes.
    ''' </summary>
    Private Sub consulta_lotes()

        Dim IDExistencia As Integer = 0
        Dim lotificarProductos As Decimal = 0
        Dim IngredientesLabProceso As Decimal = 0
        Dim IngredientesFaltan As Decimal = 0
        Dim Lote As String = ""
        Dim fechaLote As Date
        Dim cantLbs As Decimal = 0
        Dim lote_existente As String = ""
        Dim IdDocumento As String = ""
        Dim TotalDisponible As Decimal = 0
        Dim unavez As Integer = 0
        Dim IdExistencia2 As Integer = 0
        Dim fechasalida As String = ""
        Dim Salida As Integer = 0


        ' BusquedaProducto decides where the product name comes from. With any other mode value,
        ' producto keeps what an earlier call or BtnDistribuir_Click left in it.
        If BusquedaProducto = "CAPTURASALIDA" Then

            producto = FrmCapturaSalida.TxtProducto.Text

        ElseIf BusquedaProducto = "BATCH" Then

            producto = LblProducto.Text

        ElseIf BusquedaProducto = "BATCHPORPIEZA" Then

            producto = "AGUACATE HASS"

        End If

        ' The parent form's radio button is read even in CAPTURASALIDA mode, so the warehouse
        ' choice always comes from FrmProduccionEnvasado.
        If FrmProduccionEnvasado.RadioButtonID.Checked = True Then

            almacen = "I+D"

        Else

            ' The value is placed between quotes in the query. The filter then reads (almacen =
            ' 'PRODUCCION' or almacen='PRODUCCIÓN'), so lots under either spelling are listed.
            almacen = "PRODUCCION' or almacen='PRODUCCIÓN"

        End If

        ' Clears and re-creates the columns before any rows are added, so repeated calls from the
        ' action handlers do not stack rows.
        formato_lotes()

        Dim conx As New SqlClient.SqlConnection
        Dim cmx As SqlClient.SqlCommand
        Dim registrox As SqlClient.SqlDataReader
        conx.ConnectionString = conection
        conx.Open()

        cmx = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", conx)
        cmx.Parameters.AddWithValue("@producto", If(producto, ""))
        registrox = cmx.ExecuteReader

        ' If several catalog rows share the name, the last one read wins. With no match, Iproducto
        ' stays at whatever it held before.
        While registrox.Read
            Iproducto = registrox.Item(0)
        End While

        conx.Close()

        ' Avocado lots come from a single intake document, the one named by LblFoliodestupado, and
        ' are listed whether or not stock remains. Other products list only lots with stock above
        ' 0 in the chosen warehouse.
        If producto = "AGUACATE HASS" Then

            ' The label text is converted to Integer implicitly, which throws if it is not
            ' numeric.
            Dim IdIngreso As Integer = FrmProduccionEnvasado.LblFoliodestupado.Text

            Dim con As New SqlClient.SqlConnection
            Dim cm As SqlClient.SqlCommand
            Dim registro As SqlClient.SqlDataReader
            con.ConnectionString = conection
            con.Open()
            cm = New SqlClient.SqlCommand("SELECT * FROM Existencias where Id_Producto = " & Iproducto & " and Id_Documento = " & IdIngreso & "", con)
            registro = cm.ExecuteReader

            While registro.Read
                Lote = registro.Item(2)
                cantLbs = registro.Item(3)
                Saco = registro.Item(10)

                ' LblCantLote shows the quantity of the first row read. unavez then stays 1 for
                ' the rest of the call, and the other branch uses the same rule.
                If unavez = 0 Then
                    LblCantLote.Text = cantLbs
                    unavez = 1
                End If

                fechaLote = registro.Item(4)

                Dim IdDetalleAguacate As Integer = 0
                Dim conxA As New SqlClient.SqlConnection
                Dim cmxA As SqlClient.SqlCommand
                Dim registroA As SqlClient.SqlDataReader
                conxA.ConnectionString = conection
                conxA.Open()
                ' Uses its own connection because the outer reader still holds con.
                ' IdDetalleAguacate is declared inside the loop, so it starts at 0 for each lot
                ' and stays 0 when the lot has no entry detail.
                cmxA = New SqlClient.SqlCommand("SELECT Id_detalleentrada FROM detalle_Entradas where id_existencia = " & registro.Item(0) & "", conxA)
                registroA = cmxA.ExecuteReader
                While registroA.Read
                    IdDetalleAguacate = registroA.Item(0)
                End While
                conxA.Close()

                ' Seven values fill the first seven columns in the same order as the other
                ' listing: entry detail id in column 2, lot in 3, sack in 4, quantity in 5 and
                ' warehouse in 6.
                Datos_Lotes.Rows.Add(registro.Item(0), Format(fechaLote, "dd/MM/yyyy"), IdDetalleAguacate, Lote, Saco, cantLbs, registro.Item(9))

            End While

            con.Close()
            ' Sums column 5 over every row. Example: rows of 40, 25.5 and 10 show 75.5 in
            ' LblDisponibles.
            For Each Row As DataGridViewRow In Datos_Lotes.Rows
                TotalDisponible += Datos_Lotes.Item(5, Row.Index).Value

            Next Row

            LblDisponibles.Text = TotalDisponible

        Else

            Dim IdDetalleEntrada As Integer = 0

            Dim conexion As New SqlClient.SqlConnection
            Dim comando As SqlClient.SqlCommand
            Dim registrox18 As SqlClient.SqlDataReader
            conexion.ConnectionString = conection
            conexion.Open()
            ' Ordered by FechaIngreso, so the oldest lots are listed first. The Existencia > 0
            ' filter hides lots that are used up.
            comando = New SqlClient.SqlCommand("SELECT * FROM Existencias where Id_Producto = " & Iproducto & " and Existencia > " & 0 & " And (almacen = '" & almacen & "') order by FechaIngreso", conexion)
            registrox18 = comando.ExecuteReader

            While registrox18.Read

                IDExistencia = registrox18.Item(0)
                lote_existente = registrox18.Item(2)
                Salida = registrox18.Item(5)
                cantLbs = registrox18.Item(3)
                Saco = registrox18.Item(10)

                If unavez = 0 Then
                    LblCantLote.Text = cantLbs
                    unavez = 1
                End If

                fechaLote = registrox18.Item(4)

                ' Column 5 of the existence row decides how its entry detail is found. Non-zero
                ' goes straight to the entry that created the lot. Zero goes through the
                ' TraspasosImD transfer that produced it.
                If Salida <> 0 Then

                    Dim conx1 As New SqlClient.SqlConnection
                    Dim cmx1 As SqlClient.SqlCommand
                    Dim registrox1 As SqlClient.SqlDataReader
                    conx1.ConnectionString = conection
                    conx1.Open()

                    ' Joins the entry detail with its entry to get the detail id, the entry's
                    ' Concepto and the entry's warehouse. The last joined row wins. The warehouse
                    ' overwrites the almacen field, which does not affect the stock query because
                    ' that query was built before the loop.
                    cmx1 = New SqlClient.SqlCommand("SELECT dE.Id_detalleentrada, e.Concepto, e.almacen FROM detalle_Entradas  DE inner join Entradas E on E.Id_Entrada  = DE.id_entrada  where id_existencia = " & IDExistencia & "", conx1)
                    registrox1 = cmx1.ExecuteReader

                    While registrox1.Read
                        IdDetalleEntrada = registrox1.Item(0)
                        IdDocumento = registrox1.Item(1)
                        almacen = registrox1.Item(2)
                    End While

                    conx1.Close()

                    ' Column 6 takes the entry's warehouse and column 7, shown under SUBALMACEN,
                    ' takes the entry's Concepto.
                    Datos_Lotes.Rows.Add(registrox18.Item(0), Format(fechaLote, "dd/MM/yyyy"), IdDetalleEntrada, lote_existente, Saco, cantLbs, almacen, IdDocumento)
                ElseIf Salida = 0 Then
                    ' The lot's own date is matched against Fecha_Salida because
                    ' BtnRendiemineto_Click dates the new I+D existence on the same day it writes
                    ' the transfer. A lot from a given day therefore matches only transfers from
                    ' that day with the same lot, sack, product name and product id.
                    fechasalida = Format(fechaLote, "yyyy-MM-dd")
                    Dim detalleentrada2 As Integer = 0

                    Dim conx2 As New SqlClient.SqlConnection
                    Dim cmx2 As SqlClient.SqlCommand
                    Dim registrox2 As SqlClient.SqlDataReader
                    conx2.ConnectionString = conection
                    conx2.Open()

                    cmx2 = New SqlClient.SqlCommand("SELECT * FROM TraspasosImD WHERE Fecha_Salida= '" & fechasalida & "' AND Lote= @lote   AND Saco=@saco AND Producto=@producto AND Id_Producto='" & Iproducto & "' ", conx2)
                    cmx2.Parameters.AddWithValue("@lote", If(lote_existente, ""))
                    cmx2.Parameters.AddWithValue("@saco", If(Saco, ""))
                    cmx2.Parameters.AddWithValue("@producto", If(producto, ""))
                    registrox2 = cmx2.ExecuteReader

                    While registrox2.Read
                        ' Column 7 of the transfer is read as the existence the pounds came from.
                        ' The nested lookups then follow that existence to its entry detail and
                        ' Concepto, so the listed detail id belongs to the source lot.
                        IdExistencia2 = registrox2.Item(7)

                        ' Reset for each transfer read, so a source existence with no entry detail
                        ' yields 0 and an empty document.
                        IdDetalleEntrada = 0

                        IdDocumento = ""

                        Dim conx3 As New SqlClient.SqlConnection
                        Dim cmx3 As SqlClient.SqlCommand
                        Dim registrox3 As SqlClient.SqlDataReader
                        conx3.ConnectionString = conection
                        conx3.Open()

                        cmx3 = New SqlClient.SqlCommand("SELECT * FROM Existencias where Id_Existencia='" & IdExistencia2 & "' ", conx3)
                        registrox3 = cmx3.ExecuteReader

                        While registrox3.Read
                            IdExistencia2 = registrox3.Item(0)

                            Dim conx4 As New SqlClient.SqlConnection
                            Dim cmx4 As SqlClient.SqlCommand
                            Dim registrox4 As SqlClient.SqlDataReader
                            conx4.ConnectionString = conection
                            conx4.Open()

                            cmx4 = New SqlClient.SqlCommand("SELECT dE.Id_detalleentrada, e.Concepto, e.almacen FROM detalle_Entradas  DE inner join Entradas E on E.Id_Entrada  = DE.id_entrada  where id_existencia = " & IdExistencia2 & "", conx4)
                            registrox4 = cmx4.ExecuteReader

                            While registrox4.Read
                                IdDetalleEntrada = registrox4.Item(0)

                                IdDocumento = registrox4.Item(1)
                            End While

                            conx4.Close()

                        End While

                        conx3.Close()

                    End While

                    conx2.Close()

                    ' Unlike the other branch, column 6 here takes the existence's own warehouse
                    ' (its column 9) rather than the entry's warehouse.
                    Datos_Lotes.Rows.Add(registrox18.Item(0), Format(fechaLote, "dd/MM/yyyy"), IdDetalleEntrada, lote_existente, Saco, cantLbs, registrox18.Item(9), IdDocumento)
                End If

            End While

            conexion.Close()

            For Each Row As DataGridViewRow In Datos_Lotes.Rows
                TotalDisponible += Datos_Lotes.Item(5, Row.Index).Value

            Next Row

            LblDisponibles.Text = TotalDisponible

        End If

        ' Buscar picks which parent grid supplies the amounts. Its current row has to be the
        ' ingredient or material this form was opened for.
        If Buscar = "INGREDIENTES" Then

            lotificarProductos = FrmProduccionEnvasado.DatosIngredientes.Item(2, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value
            IngredientesLabProceso = FrmProduccionEnvasado.DatosIngredientes.Item(4, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value
            IngredientesFaltan = FrmProduccionEnvasado.DatosIngredientes.Item(7, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value


        Else

            lotificarProductos = FrmProduccionEnvasado.DatosMateriales.Item(1, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value
            IngredientesLabProceso = FrmProduccionEnvasado.DatosMateriales.Item(3, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value
            IngredientesFaltan = FrmProduccionEnvasado.DatosMateriales.Item(5, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value

        End If

        ' Pounds still needed are the required amount minus both lot slots already filled. Example
        ' for ingredients: column 2 = 100, column 4 = 30, column 7 = 20 gives 50. For materials,
        ' the columns are 1, 3 and 5. BtnDistribuir_Click refuses any draw above this figure.
        LblNecesarias.Text = lotificarProductos - IngredientesLabProceso - IngredientesFaltan

        ' Drawing is enabled only when at least one lot is listed.
        If Datos_Lotes.RowCount > 0 Then
            TxtCantLibras.Enabled = True
            BtnDistribuir.Enabled = True
        Else
            TxtCantLibras.Enabled = False
            BtnDistribuir.Enabled = False
        End If

    End Sub

    Private Sub FrmLotes_Activated(sender As Object, e As EventArgs) Handles Me.Activated


    End Sub

    Private Sub FrmLotes_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

    End Sub

    ''' <summary>
    ''' Resets the grid to bare headers as the form closes.
    ''' </summary>
    Private Sub FrmLotes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        formato_lotes()
    End Sub

    ''' <summary>
    ''' The grid has to have its columns before consulta_lotes adds rows. consulta_lotes also calls
    ''' formato_lotes itself.
    ''' </summary>
    Private Sub FrmLotes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        formato_lotes()
        consulta_lotes()
    End Sub
    ''' <summary>
    ''' Builds the eight columns that every other method reads by position. Columns 3 and 4 share
    ''' the name LOTE, and columns 6 and 7 share ALM. Only ID is read by name (in
    ''' BtnDevoluciones_Click); everything else goes by index.
    ''' </summary>
    Private Sub formato_lotes()
        With Datos_Lotes

            ' Mono's grid cannot end the edit that EditOnEnter opens, so it keeps the current
            ' cell and fails to clear the columns under it; the edit is dropped first.
            .CancelEdit()
            .CurrentCell = Nothing
            .Columns.Clear()
            ' Order matters: 0 existence id, 1 lot date, 2 entry detail id, 3 lot, 4 sack, 5
            ' stock, 6 warehouse, 7 subwarehouse or document.
            .Columns.Add("ID", "ID")
            .Columns.Add("FECHA", "FECHA LOTE")
            .Columns.Add("SEMANA", "SEMANA")
            .Columns.Add("LOTE", "LOTE")
            .Columns.Add("LOTE", "No. SACO")
            .Columns.Add("LBLS", "EXISTENCIA")
            .Columns.Add("ALM", "ALMACEN")
            .Columns.Add("ALM", "SUBALMACEN")
            .Columns(0).Width = 80
            .Columns(1).Width = 80
            ' At 5 pixels wide, the entry detail id under SEMANA is kept in the row but is hardly
            ' visible. BtnDistribuir_Click still requires it to be non-zero.
            .Columns(2).Width = 5
            .Columns(3).Width = 100
            .Columns(4).Width = 80
            .Columns(5).Width = 80
            .Columns(6).Width = 200
            .Columns(7).Width = 200
            ' The stock column is tinted green.
            .Columns(5).DefaultCellStyle.BackColor = Color.LightGreen
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With
    End Sub

    Private Sub Datos_Lotes_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Lotes.CellContentClick

    End Sub

    ''' <summary>
    ''' Draws the pounds in TxtCantLibras from the selected lot into the parent's current batch. It
    ''' lowers the lot's stock and raises the in-process pounds of the ingredient or material. It
    ''' also records a negative inventory movement and a lot detail row that BtnEliminar_Click later
    ''' uses to undo the draw, then refreshes FrmProduccionEnvasado.
    ''' </summary>
    Private Sub BtnDistribuir_Click(sender As Object, e As EventArgs) Handles BtnDistribuir.Click

        Dim batch As String = ""
        Dim req1 As String = ""
        Dim req2 As Decimal = 0
        Dim idproducto As Integer = 0
        Dim diferencia As Decimal = 0
        Dim idexistencia As Integer = 0
        Dim folio As Integer = 0
        Dim presentacion As String = ""
        Dim cantLibras As Decimal = 0
        Dim ingreso As Integer = 0
        Dim saldaxexcl As Integer
        Dim kls As Decimal
        Dim kls_Invent As Decimal
        Dim lbs_Invent As Decimal
        Dim NExistencia As Decimal
        Dim MermaLbs As Decimal
        Dim MermaKgs As Decimal
        Dim LbsInventario As Decimal = 0
        Dim KgsInventario As Decimal = 0
        Dim almacen_min As String = ""
        Dim subalmacen_min As String = ""
        Dim idmovimiento As Integer = 0
        Dim IdProvedor As Integer = 0

        Dim lote21 As String = ""
        Dim lote22 As String = ""
        Dim FechaLote As Date
        Dim idexistencia2 As Integer = 0
        Dim dato As Integer = 0
        Dim Salida As Integer = 0

        ' The amount must be positive and the lot must have a non-zero entry detail id in column
        ' 2. The text is compared with 0 as a number, so non-numeric text throws. If this check
        ' fails, nothing happens and the form stays open.
        If TxtCantLibras.Text <> "" AndAlso TxtCantLibras.Text > 0 AndAlso CDec(Datos_Lotes.Item(2, Datos_Lotes.CurrentRow.Index).Value) <> 0 Then
            ' The amount may not exceed LblNecesarias. Example: with 50 needed, typing 60 skips
            ' all the work, and the form then closes at the end without a message.
            If CDec(TxtCantLibras.Text) <= CDec(LblNecesarias.Text) Then

                ingreso = FrmProduccionEnvasado.LblFolio.Text

                ' Id of the presentation detail selected in the parent. It keys the formula lookup
                ' and the Lotificacion_Productos lookup, and it becomes the movement's Referencia
                ' for ingredients.
                saldaxexcl = CInt(FrmProduccionEnvasado.DatosPresentaciones.Item(0, FrmProduccionEnvasado.DatosPresentaciones.CurrentRow.Index).Value)

                batch = LblBatch.Text     '******Codigo para la requisicion******


                ' Values such as '12' or '12.0' pass through CDec before CInt, so a numeric cell
                ' of any type turns into the whole id.
                idexistencia = CInt(CDec(Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value))
                FechaLote = Datos_Lotes.Item(1, Datos_Lotes.CurrentRow.Index).Value
                idexistencia2 = CInt(CDec(Datos_Lotes.Item(2, Datos_Lotes.CurrentRow.Index).Value))
                Dim Fecha As Date = Date.Today

                lote = Datos_Lotes.Item(3, Datos_Lotes.CurrentRow.Index).Value
                Saco = Datos_Lotes.Item(4, Datos_Lotes.CurrentRow.Index).Value
                ' Remaining stock after the draw. Example: stock 50 with a draw of 12 leaves 38.
                diferencia = CDec(Datos_Lotes.Item(5, Datos_Lotes.CurrentRow.Index).Value) - CDec(TxtCantLibras.Text)

                NExistencia = CDec(Datos_Lotes.Item(5, Datos_Lotes.CurrentRow.Index).Value)
                ' Avocado rows fill only seven columns, so column 7 is empty for them and
                ' subalmacen_min ends up Nothing. The If(...,"") on the parameter then sends an
                ' empty string.
                almacen_min = Datos_Lotes.Item(6, Datos_Lotes.CurrentRow.Index).Value
                subalmacen_min = Datos_Lotes.Item(7, Datos_Lotes.CurrentRow.Index).Value

                ' producto is replaced by the parent row's name, which the catalog lookup and both
                ' inserts then use.
                If Buscar = "INGREDIENTES" Then

                    producto = FrmProduccionEnvasado.DatosIngredientes.Item(0, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value

                ElseIf Buscar = "MATERIALES" Then

                    producto = FrmProduccionEnvasado.DatosMateriales.Item(0, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value

                End If


                ' Second check, against the selected row's stock. If it fails, only the message is
                ' shown.
                If CDbl(NExistencia) >= CDbl(TxtCantLibras.Text) Then
                    Dim conx As New SqlClient.SqlConnection
                    Dim cmx As SqlClient.SqlCommand
                    Dim registrox As SqlClient.SqlDataReader
                    conx.ConnectionString = conection
                    conx.Open()

                    cmx = New SqlClient.SqlCommand("SELECT  * FROM Catalogo_Productos where Nombre_Producto = @producto", conx)
                    cmx.Parameters.AddWithValue("@producto", If(producto, ""))
                    registrox = cmx.ExecuteReader

                    While registrox.Read
                        idproducto = registrox.Item(0)

                    End While

                    conx.Close()

                    ' lote21 goes into the detail row. lote, read earlier from the same cell, goes
                    ' into the movement.
                    lote21 = Datos_Lotes.Item(3, Datos_Lotes.CurrentRow.Index).Value 'Para el Traspaso 
                    Saco = Datos_Lotes.Item(4, Datos_Lotes.CurrentRow.Index).Value
                    KgsInventario = CDec(Datos_Lotes.Item(5, Datos_Lotes.CurrentRow.Index).Value)

                    If Buscar = "INGREDIENTES" Then

                        ' For avocado, the drawn pounds count toward both the avocado-used total
                        ' and the pulp total, and both yields are recalculated.
                        If producto = "AGUACATE HASS" Then
                            ' Example: labels at 200 and 180 with a draw of 50 become 250 and 230.
                            DAguacateMaduroUtilizado = TxtCantLibras.Text
                            DPulpaObtenida = TxtCantLibras.Text

                            With FrmProduccionEnvasado
                                DAguacateMaduroUtilizado = DAguacateMaduroUtilizado + CDec(.LblAguacateULB.Text)
                                .LblAguacateULB.Text = Format(DAguacateMaduroUtilizado, "#.00")
                                DPulpaObtenida = DPulpaObtenida + CDec(.LblPulpaUTotal.Text)
                                .LblPulpaUTotal.Text = Format(DPulpaObtenida, "#.00")
                                ' Yields are percentages of LblTotalLbs. They show 0 when the
                                ' amount is 0 or the total is not positive. Example: 250 over 1000
                                ' gives 25.
                                If DAguacateMaduroUtilizado <> 0 And CDec(.LblTotalLbs.Text) > 0 Then
                                    .LblRendSIng.Text = Format(DAguacateMaduroUtilizado / CDec(.LblTotalLbs.Text) * 100, "#.##")
                                Else
                                    .LblRendSIng.Text = "0"
                                End If

                                If DPulpaObtenida <> 0 And CDec(.LblTotalLbs.Text) > 0 Then
                                    .LblRenCIng.Text = Format(DPulpaObtenida / CDec(.LblTotalLbs.Text) * 100, "#.##")
                                Else
                                    .LblRenCIng.Text = "0"
                                End If

                                Dim con2 As New SqlClient.SqlConnection
                                Dim cm2 As SqlClient.SqlCommand
                                con2.ConnectionString = conection
                                con2.Open()
                                ' The Produccion row for the current folio is written from the
                                ' label values just formatted, so the stored figures match the
                                ' displayed ones.
                                cm2 = New SqlClient.SqlCommand("UPDATE Produccion SET  Aguacate_UtilizadoLB = " & DAguacateMaduroUtilizado & ", RendimientoSIngredientes = " & CDec(.LblRendSIng.Text) & ", Pulpa_UtilizadaLB = " & CDec(.LblPulpaUTotal.Text) & ", RendimientoCIngredientes = " & CDec(.LblRenCIng.Text) & " where Folio_Produccion = " & CInt(.LblFolio.Text) & "", con2)
                                cm2.ExecuteNonQuery()
                                con2.Close()
                            End With

                        Else
                            ' Other ingredients change only the pulp total and its yield. Example:
                            ' pulp label 180, draw 20, total 1000 gives 200 and 20.
                            Dim operacion1 As Double = 0
                            Dim operacion2 As Double = 0
                            Dim Ingreso_Prod As Double = 0

                            DPulpaObtenida = TxtCantLibras.Text

                            With FrmProduccionEnvasado
                                operacion1 = CDbl(.LblPulpaUTotal.Text)
                                operacion2 = CDbl(.LblTotalLbs.Text)
                                DPulpaObtenida = CDbl(DPulpaObtenida) + operacion1
                                ' operacion1 now holds the total rounded to two decimals, and that
                                ' is what is stored as Pulpa_UtilizadaLB.
                                operacion1 = CDbl(Format(DPulpaObtenida, "#.00"))
                                If DPulpaObtenida <> 0 And operacion2 <> 0 Then

                                    Ingreso_Prod = CDbl(Format((DPulpaObtenida / operacion2) * 100, ""))

                                Else

                                    Ingreso_Prod = CDbl("0")

                                End If
                                .LblRenCIng.Text = Ingreso_Prod

                                Dim con2 As New SqlClient.SqlConnection
                                Dim cm2 As SqlClient.SqlCommand
                                con2.ConnectionString = conection
                                con2.Open()
                                cm2 = New SqlClient.SqlCommand("UPDATE Produccion SET Pulpa_UtilizadaLB = " & operacion1 & ", RendimientoCIngredientes = " & Ingreso_Prod & " where Folio_Produccion = " & CInt(.LblFolio.Text) & "", con2)
                                cm2.ExecuteNonQuery()
                                con2.Close()
                            End With

                        End If

                        Dim conx1 As New SqlClient.SqlConnection
                        Dim cmx1 As SqlClient.SqlCommand
                        Dim registrox1 As SqlClient.SqlDataReader
                        conx1.ConnectionString = conection
                        conx1.Open()

                        ' folio becomes the formula id of the presentation detail. It is stored as
                        ' Id_Formula in the detail row below.
                        cmx1 = New SqlClient.SqlCommand("SELECT id_formula FROM detalle_presentacionesproduccion where Id_detallepresentacionproduccion = " & saldaxexcl & "", conx1)
                        registrox1 = cmx1.ExecuteReader

                        While registrox1.Read
                            folio = registrox1.Item(0)
                        End While

                        conx1.Close()

                        Dim con1 As New SqlClient.SqlConnection
                        Dim cm1 As SqlClient.SqlCommand
                        Dim registro1 As SqlClient.SqlDataReader
                        con1.ConnectionString = conection
                        con1.Open()
                        ' Example: needed (column 3) 100, in process (column 4) 30 and a draw of
                        ' 20 give LbsInventario 50 and req2 50. If no row matches, both keep their
                        ' initial 0.
                        cm1 = New SqlClient.SqlCommand("SELECT * FROM Lotificacion_Productos  where Id_Producto = " & idproducto & " and Id_detallepresentacionesproduccion = " & saldaxexcl & "", con1)
                        registro1 = cm1.ExecuteReader
                        While registro1.Read
                            LbsInventario = CDec(registro1.Item(4) + CDec(TxtCantLibras.Text))
                            req2 = CDec(registro1.Item(3) - LbsInventario)      '******Codigo para la requisicion******
                        End While

                        con1.Close()


                        Dim con4 As New SqlClient.SqlConnection
                        Dim cm4 As SqlClient.SqlCommand
                        con4.ConnectionString = conection
                        con4.Open()
                        ' The row written is the one whose id is shown in LblIdIngrediente.
                        cm4 = New SqlClient.SqlCommand("UPDATE Lotificacion_Productos SET Libras_Proceso= " & LbsInventario & ", Libras_Faltantes = " & req2 & " where id_LotificacionProductos = " & CInt(LblIdIngrediente.Text) & "", con4)
                        cm4.ExecuteNonQuery()
                        con4.Close()
                        ' Each ingredient row has two lot slots: columns 3-5 (batch, pounds, sack)
                        ' and columns 6-8. The first draw fills the first slot, and every later
                        ' draw writes the second, replacing what it held. consulta_lotes subtracts
                        ' columns 4 and 7 from the need. BtnEliminar_Click checks columns 3 and 6
                        ' to know which slots to undo.
                        If FrmProduccionEnvasado.DatosIngredientes.Item(3, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value = "" Then
                            FrmProduccionEnvasado.DatosIngredientes.Item(3, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value = batch
                            FrmProduccionEnvasado.DatosIngredientes.Item(4, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value = CDec(TxtCantLibras.Text)
                            FrmProduccionEnvasado.DatosIngredientes.Item(5, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value = Saco
                        Else
                            FrmProduccionEnvasado.DatosIngredientes.Item(6, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value = batch
                            FrmProduccionEnvasado.DatosIngredientes.Item(7, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value = CDec(TxtCantLibras.Text)
                            FrmProduccionEnvasado.DatosIngredientes.Item(8, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value = Saco
                        End If


                        ' 0.4536 converts pounds to kilograms. Example: 38 lb gives 17.2368 kg.
                        kls = CDec(diferencia * 0.4536)

                        Dim conx4x As New SqlClient.SqlConnection
                        Dim cmx4x As SqlClient.SqlCommand
                        conx4x.ConnectionString = conection
                        conx4x.Open()

                        cmx4x = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & diferencia & ", existenciakgs = " & kls & " where id_existencia =" & idexistencia & "", conx4x)
                        cmx4x.ExecuteNonQuery()
                        conx4x.Close()

                        ' Both amounts are rounded to six decimals. Example: a 20 lb draw gives
                        ' 9.072 kg.
                        LbsInventario = CDec(Format(CDec(TxtCantLibras.Text), "#.000000"))
                        KgsInventario = CDec(Format(CDbl(LbsInventario) * 0.4536, "#.000000"))

                        ' The movement records the draw as negative amounts: -20 lb and -9.072 kg
                        ' in the example.
                        lbs_Invent = CDec(Format(LbsInventario * (-1), "#.000000"))
                        kls_Invent = CDec(Format(KgsInventario * (-1), "#.000000"))


                        ' Adding the negatives back brings both running figures to 0. The insert
                        ' stores the literal 0 in Existencia and ExistenciaLBS.
                        KgsInventario = KgsInventario + kls_Invent
                        LbsInventario = LbsInventario + lbs_Invent


                        Dim conxMov As New SqlClient.SqlConnection
                        Dim cmxMov As SqlClient.SqlCommand
                        conxMov.ConnectionString = conection
                        conxMov.Open()
                        ' Written as SALIDAPRODUCCION with status ACTIVO, with Referencia set to
                        ' the presentation detail id. BtnEliminar_Click later marks this movement
                        ' CANCELADO through the id stored in the detail row.
                        cmxMov = New SqlClient.SqlCommand("INSERT INTO Movimientos_Inventario(Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_Operacion, Lote, Estatus, Almacen, Subalmacen, NoSaco) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "','SALIDAPRODUCCION'," & saldaxexcl & "," & idproducto & ",@producto," & kls_Invent & ", " & 0 & ", " & lbs_Invent & ", " & 0 & ", 'SALIDAXMEXCLADORA', @lote ,'ACTIVO',@almacen, @subalmacen, @saco) SELECT SCOPE_IDENTITY()", conxMov)
                        cmxMov.Parameters.AddWithValue("@producto", If(producto, ""))
                        cmxMov.Parameters.AddWithValue("@lote", If(lote, ""))
                        cmxMov.Parameters.AddWithValue("@almacen", If(almacen_min, ""))
                        cmxMov.Parameters.AddWithValue("@subalmacen", If(subalmacen_min, ""))
                        cmxMov.Parameters.AddWithValue("@saco", If(Saco, ""))

                        Dim regsMV As SqlClient.SqlDataReader
                        ' The movement id linked below is the identity generated by this same
                        ' insert.
                        regsMV = cmxMov.ExecuteReader
                        While regsMV.Read
                            idmovimiento = regsMV.Item(0)
                        End While
                        conxMov.Close()

                        Dim conx2 As New SqlClient.SqlConnection
                        Dim cmx4 As SqlClient.SqlCommand
                        conx2.ConnectionString = conection
                        conx2.Open()

                        ' The detail row ties together batch, lot, sack, pounds, existence,
                        ' movement and entry detail. BtnEliminar_Click finds it by product, batch,
                        ' lot and sack, reads its columns 9 and 12 as the existence to credit and
                        ' the movement to cancel, and then deletes it.
                        cmx4 = New SqlClient.SqlCommand("INSERT INTO Detalle_LotificacionProductos(Id_Batch, Id_Producto, Id_Lote, Libras_descargadas, Id_Presentacion, Producto, Id_Lotificacion, Id_Formula, Id_Existencia, NoSaco, Id_LotificacionProducto, id_movimientoinventario, id_detalleentrada) VALUES (@batch, " & idproducto & ",@lote," & CDec(TxtCantLibras.Text) & ", @presentacion, @producto, " & ingreso & ", " & folio & ", " & idexistencia & ", @saco, " & CInt(LblIdIngrediente.Text) & ", " & idmovimiento & ", " & idexistencia2 & ")", conx2)
                        cmx4.Parameters.AddWithValue("@batch", If(batch, ""))
                        cmx4.Parameters.AddWithValue("@lote", If(lote21, ""))
                        ' In this file, codigopresentacion is assigned only by BtnEliminar_Click,
                        ' from column 2 of DatosPresentaciones.
                        cmx4.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
                        cmx4.Parameters.AddWithValue("@producto", If(producto, ""))
                        cmx4.Parameters.AddWithValue("@saco", If(Saco, ""))
                        cmx4.ExecuteNonQuery()


                        ' Reloads the parent's ingredient list and mixer status so the new slot
                        ' values and pounds are shown.
                        FrmProduccionEnvasado.consultaingredientes()
                        FrmProduccionEnvasado.consulta_Estatus_Mezcladora()

                    ElseIf Buscar = "MATERIALES" Then

                        ' Materials keep their in-process and needed amounts in Item(5) and
                        ' Item(4) of Lotificacion_Materiales. The same formula as for ingredients
                        ' applies.
                        Dim con5 As New SqlClient.SqlConnection
                        Dim cm5 As SqlClient.SqlCommand
                        Dim registro5 As SqlClient.SqlDataReader
                        con5.ConnectionString = conection
                        con5.Open()
                        ' Example: needed (Item 4) 40, in process (Item 5) 10 and a draw of 5 give
                        ' 15 in process and 25 missing. The same LblIdIngrediente text keys both
                        ' the read and the update.
                        cm5 = New SqlClient.SqlCommand("SELECT * FROM Lotificacion_Materiales  where Id_lotificacionMateriales = @id", con5)
                        cm5.Parameters.AddWithValue("@id", LblIdIngrediente.Text)
                        registro5 = cm5.ExecuteReader

                        While registro5.Read
                            LbsInventario = CDec(registro5.Item(5) + CDec(TxtCantLibras.Text))
                            req2 = CDec(registro5.Item(4) - LbsInventario)      '***** Codigo para la requisicion*****

                        End While

                        con5.Close()

                        Dim con3 As New SqlClient.SqlConnection
                        Dim cm3 As SqlClient.SqlCommand
                        con3.ConnectionString = conection
                        con3.Open()
                        cm3 = New SqlClient.SqlCommand("UPDATE Lotificacion_Materiales SET Cantidad_Proceso= " & LbsInventario & ", Cantidad_Faltante = " & req2 & " where Id_lotificacionMateriales = @id", con3)
                        cm3.Parameters.AddWithValue("@id", LblIdIngrediente.Text)
                        cm3.ExecuteNonQuery()
                        con3.Close()
                        ' Material rows have two slots without a sack column: columns 2-3 (batch,
                        ' amount) and columns 4-5. The first draw fills the first slot, and later
                        ' draws overwrite the second.
                        If FrmProduccionEnvasado.DatosMateriales.Item(2, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value = "" Then
                            FrmProduccionEnvasado.DatosMateriales.Item(2, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value = batch
                            FrmProduccionEnvasado.DatosMateriales.Item(3, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value = CDec(TxtCantLibras.Text)
                        Else
                            FrmProduccionEnvasado.DatosMateriales.Item(4, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value = batch
                            FrmProduccionEnvasado.DatosMateriales.Item(5, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value = CDec(TxtCantLibras.Text)
                        End If
                        Dim con4x As New SqlClient.SqlConnection
                        Dim cm4x As SqlClient.SqlCommand
                        con4x.ConnectionString = conection
                        con4x.Open()
                        ' Both stock columns receive the same remaining figure, with no
                        ' pound-to-kilogram conversion. BtnEliminar_Click restores material stock
                        ' the same way.
                        cm4x = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & diferencia & ", existenciakgs = " & diferencia & " where id_existencia =" & idexistencia & "", con4x)
                        cm4x.ExecuteNonQuery()
                        con4x.Close()

                        LbsInventario = CDec(Format(CDec(TxtCantLibras.Text), "#.000000"))
                        KgsInventario = CDec(Format(CDbl(LbsInventario) * 0.4536, "#.000000"))

                        lbs_Invent = CDec(Format(LbsInventario * (-1), "#.000000"))

                        KgsInventario = KgsInventario + kls_Invent
                        LbsInventario = LbsInventario + lbs_Invent

                        Dim conxMov As New SqlClient.SqlConnection
                        Dim cmxMov As SqlClient.SqlCommand
                        conxMov.ConnectionString = conection
                        conxMov.Open()
                        ' For materials, Referencia is the existence id, Tipo_Operacion holds the
                        ' presentation code, and no subwarehouse or sack is recorded.
                        cmxMov = New SqlClient.SqlCommand("INSERT INTO Movimientos_Inventario(Fecha_Movimiento, Operacion, Referencia, Id_Producto, Producto, Cantidad, Existencia, CantidadLBS, ExistenciaLBS, Tipo_Operacion, Lote, Estatus, Almacen ) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "','SALIDAPRODUCCION'," & idexistencia & "," & idproducto & ",@producto," & lbs_Invent & ", " & 0 & ", " & lbs_Invent & ", " & 0 & ", @presentacion, @lote,'ACTIVO',@almacen) SELECT SCOPE_IDENTITY()", conxMov)
                        cmxMov.Parameters.AddWithValue("@producto", If(producto, ""))
                        cmxMov.Parameters.AddWithValue("@presentacion", If(codigopresentacion, ""))
                        cmxMov.Parameters.AddWithValue("@lote", If(lote, ""))
                        cmxMov.Parameters.AddWithValue("@almacen", If(almacen_min, ""))

                        Dim regsMV As SqlClient.SqlDataReader
                        regsMV = cmxMov.ExecuteReader
                        While regsMV.Read
                            idmovimiento = regsMV.Item(0)
                        End While
                        conxMov.Close()


                        Dim conx4 As New SqlClient.SqlConnection
                        Dim cmx4 As SqlClient.SqlCommand
                        conx4.ConnectionString = conection
                        conx4.Open()
                        ' Link row for materials, without the presentation column.
                        ' BtnEliminar_Click matches these rows by Id_LotificacionMaterial and lot.
                        cmx4 = New SqlClient.SqlCommand("INSERT INTO Detalle_LotificacionMaterial(Id_Batch, Id_Producto, Id_Lote, Libras_descargadas,  Producto, Id_Lotificacion, Id_Formula, Id_Existencia, NoSaco, Id_LotificacionMaterial, id_movimientoinventario, id_Detalleentrada) VALUES (@batch, " & idproducto & ",@lote," & CDec(TxtCantLibras.Text) & ",  @producto, " & ingreso & ", " & folio & ", " & idexistencia & ", @saco, " & CInt(LblIdIngrediente.Text) & ", " & idmovimiento & "," & idexistencia2 & ")", conx4)
                        cmx4.Parameters.AddWithValue("@batch", If(batch, ""))
                        cmx4.Parameters.AddWithValue("@lote", If(lote21, ""))
                        cmx4.Parameters.AddWithValue("@producto", If(producto, ""))
                        cmx4.Parameters.AddWithValue("@saco", If(Saco, ""))
                        cmx4.ExecuteNonQuery()

                        ' Reloads the parent's material list and mixer status.
                        FrmProduccionEnvasado.consultamateriales()
                        FrmProduccionEnvasado.consulta_Estatus_Mezcladora()

                    End If



                Else

                    ' The stock check failed, so nothing has been written.
                    MsgBox("No hay suficiente existencia de este lote, favor de cambiar a otro lote", MsgBoxStyle.Critical)

                End If

            End If

            ' Runs after any path inside the first check, including an amount above the need, so
            ' the form closes even when nothing was drawn.
            Me.Close()
        End If

    End Sub

    Private Sub TxtCantLibras_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCantLibras.KeyPress
        ' Enter is swallowed and becomes Tab, which moves focus to the next control.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")  'Mover el enfoque al siguiente Control
        End If

        ' NumerosDecimales receives the key's character code and returns 0 for keys to reject. For
        ' Enter, e.Handled is already True whatever it returns.
        Dim decimales As Short = Asc(e.KeyChar) 'Permite Decimales Positivos
        decimales = NumerosDecimales(decimales)

        If decimales = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub TxtCantLibras_TextChanged(sender As Object, e As EventArgs) Handles TxtCantLibras.TextChanged

    End Sub

    ''' <summary>
    ''' Moves pounds from the selected lot to production waste. It records a MermaProduccion row,
    ''' logs the move in Historial_Traspasos with destination MERMA, lowers the lot's stock, reloads
    ''' the grid and closes. batch holds the lot from column 3.
    ''' </summary>
    Private Sub BtnDesecho_Click(sender As Object, e As EventArgs) Handles BtnMermaProduccion.Click
        Dim idproducto As Integer = 0
        Dim diferencia As Decimal = 0
        Dim producto As String = ""
        Dim presentacion As String = ""
        Dim cantLibras As Decimal = 0
        Dim Fecha As Date = Today
        Dim lbs_Invent As Decimal = 0
        Dim kls_Invent As Decimal = 0
        Dim FechaSalx As String
        Dim LbsTraspasadas As Decimal = 0
        Dim kls As Decimal = 0
        Dim existencia As Integer = Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value
        ' This local and LblsProcesados hide the form fields with the same names.
        Dim LblsProceso As Decimal = Datos_Lotes.Item(5, Datos_Lotes.CurrentRow.Index).Value
        Dim batch As String = Datos_Lotes.Item(3, Datos_Lotes.CurrentRow.Index).Value
        Saco = Datos_Lotes.Item(4, Datos_Lotes.CurrentRow.Index).Value
        Dim LblsProcesados As Decimal = 0
        Dim resultado_Libras_Transpasadas As Decimal  ' Declaración de la variable

        ' Cancel or an empty entry returns an empty string and exits with the form still open.
        ' Text that does not parse shows a message and also exits.
        Dim Libras_Traspasadas = InputBox("Escribe la Cantidad...", , "0")

        If Not Libras_Traspasadas = "" Then

            If Decimal.TryParse(Libras_Traspasadas, resultado_Libras_Transpasadas) Then
            Else
                ' Si la conversión no fue exitosa, muestra un mensaje de error
                MessageBox.Show("Debes escribir un número válido.")
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        ' Convierte la entrada a un número decimal
        Dim traspasolbs As Decimal  ' Declaración de la variable

        If Not Decimal.TryParse(CStr(resultado_Libras_Transpasadas), traspasolbs) Then
            MsgBox("error")
        Else

            ' Amounts from 0 up to the lot's stock are accepted. Example: stock 80 with 15 gives
            ' 65 lb remaining, or 29.484 kg. An amount of 90 is refused with a message.
            If resultado_Libras_Transpasadas >= 0 And LblsProceso >= resultado_Libras_Transpasadas Then

                LblsProcesados = CDec(LblsProceso - resultado_Libras_Transpasadas)

                Dim conx As New SqlClient.SqlConnection
                Dim cmx As SqlClient.SqlCommand
                Dim registrox As SqlClient.SqlDataReader
                conx.ConnectionString = conection
                conx.Open()

                cmx = New SqlClient.SqlCommand("SELECT  * FROM Catalogo_Productos where Nombre_Producto = @producto", conx)
                ' The product id is looked up by LblProducto's text, not by the producto field.
                cmx.Parameters.AddWithValue("@producto", LblProducto.Text)
                registrox = cmx.ExecuteReader

                While registrox.Read
                    idproducto = registrox.Item(0)

                End While

                conx.Close()

                Dim con As New SqlClient.SqlConnection
                Dim cm As SqlClient.SqlCommand
                con.ConnectionString = conection
                con.Open()
                ' SELECT SCOPE_IDENTITY() in the same batch returns the new waste row's id through
                ' ExecuteScalar. That id becomes Id_Traspaso in the history row.
                cm = New SqlClient.SqlCommand("INSERT INTO MermaProduccion(Fecha_Salida, Id_Producto, Producto, Lote, Saco, Libras, IExistencia, Folio_Produccion) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "'," & idproducto & ", @producto, @lote, @saco, " & resultado_Libras_Transpasadas & ", " & existencia & ", @folio) SELECT SCOPE_IDENTITY()", con)
                cm.Parameters.AddWithValue("@producto", LblProducto.Text)
                cm.Parameters.AddWithValue("@lote", If(batch, ""))
                cm.Parameters.AddWithValue("@saco", If(Saco, ""))
                cm.Parameters.AddWithValue("@folio", FrmProduccionEnvasado.LblFolio.Text)
                Dim transpasoid As Integer = cm.ExecuteScalar()
                con.Close()

                con.Open()
                ' The history entry records the source existence, the pounds, origin EXISTENCIA
                ' and destination MERMA.
                cm = New SqlClient.SqlCommand("INSERT INTO Historial_Traspasos(Fecha_Traspaso, Id_Existencia, Libras, Origen, Destino, Concepto, Id_Traspaso) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "'," & existencia & ", " & resultado_Libras_Transpasadas & ", 'EXISTENCIA', 'MERMA', 'TRASPASO', " & transpasoid & ")", con)
                cm.ExecuteNonQuery()
                con.Close()

                Dim kgtraspasadas As Decimal = CDec(Format(CDbl(resultado_Libras_Transpasadas) * 0.4536, "#.000"))
                Dim KgsDisponibles As Decimal = CDec(LblsProcesados * 0.4536)

                Dim con2 As New SqlClient.SqlConnection
                Dim cm2 As SqlClient.SqlCommand
                con2.ConnectionString = conection
                con2.Open()
                ' The new stock comes from the grid's column 5 minus the amount, so the stored
                ' value is what the grid showed less the waste.
                cm2 = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & LblsProcesados & ", ExistenciaKGS = " & KgsDisponibles & " where id_Existencia = " & existencia & "", con2)
                cm2.ExecuteNonQuery()
                con2.Close()

                ' Reloads the listing before the message. The form still closes right after.
                consulta_lotes()
                MsgBox("Proceso realizado con exito", MsgBoxStyle.Information)

            Else
                MsgBox("Existencia insuficiente, favor de verificar", MsgBoxStyle.YesNoCancel)
            End If

        End If
        ' Reached after success, after a refusal and after the parse-error branch. Only the two
        ' early Exit Sub paths keep the form open.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Scans every Folios row and leaves folio at one more than column 9 of the last row read. If
    ''' there are no rows, folio is unchanged.
    ''' </summary>
    Private Sub consulta_Salidas()
        Dim con As New SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim registros As SqlClient.SqlDataReader
        con.ConnectionString = conection
        con.Open()
        cm = New SqlClient.SqlCommand("SELECT * FROM Folios", con)
        registros = cm.ExecuteReader
        While registros.Read
            folio = registros.Item(9) + 1
        End While

    End Sub
    ''' <summary>
    ''' Changes the required pounds for the current ingredient. A value above the current one adds a
    ''' new Lotificacion_Productos row for the batch, while an equal or lower value updates the
    ''' existing row. AjusteLbs stores new minus old in both cases.
    ''' </summary>
    Private Sub BtnAjustar_Click(sender As Object, e As EventArgs) Handles BtnAjustar.Click

        ' req is treated as the current requirement, so TxtCantLibras has to hold that figure when
        ' the button is pressed.
        Dim req As Decimal = TxtCantLibras.Text
        Dim reactivar As Decimal = 0
        Dim valorx As String = ""
        Dim Valor1 As String = ""
        Dim val As Object
        ' The label's text is converted to Integer implicitly, which throws if it is not numeric.
        Dim IDngrediente As Integer = LblIdIngrediente.Text
        Dim batch As String = FrmProduccionEnvasado.DatosPresentaciones.Item(3, FrmProduccionEnvasado.DatosPresentaciones.CurrentRow.Index).Value
        Dim saldaxexcl As Integer = FrmProduccionEnvasado.DatosPresentaciones.Item(0, FrmProduccionEnvasado.DatosPresentaciones.CurrentRow.Index).Value

        ' Cancel on this confirmation shows only the incomplete-information message.
        Dim resp As DialogResult = MsgBox("¿Deseas modificar las lbs Requeridas de este Producto?", MsgBoxStyle.OkCancel)

        If resp = DialogResult.OK Then

            ' An empty result, including Cancel, shows a message and leaves the form open.
            valorx = InputBox("Escribe la Cantidad...", , 0)

            If String.IsNullOrEmpty(valorx) Then
                MessageBox.Show("Verifica la informacion")
            Else

                Dim convalob As Decimal

                ' convalob is the parsed new requirement, and it is what both statements store as
                ' Libras_Necesarias.
                If Not Decimal.TryParse(valorx, convalob) Then
                    MsgBox("error")
                Else

                    Dim conx As New SqlClient.SqlConnection
                    Dim cmx As SqlClient.SqlCommand
                    Dim registrox As SqlClient.SqlDataReader
                    conx.ConnectionString = conection
                    conx.Open()

                    cmx = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", conx)
                    cmx.Parameters.AddWithValue("@producto", LblProducto.Text)
                    registrox = cmx.ExecuteReader

                    While registrox.Read
                        Iproducto = registrox.Item(0)
                    End While

                    conx.Close()

                    Dim con1 As New SqlClient.SqlConnection
                    Dim cm1 As SqlClient.SqlCommand
                    Dim registro1 As SqlClient.SqlDataReader
                    con1.ConnectionString = conection
                    con1.Open()
                    cm1 = New SqlClient.SqlCommand("SELECT * FROM Detalle_presentacionesproduccion where Id_detallepresentacionproduccion = " & saldaxexcl & "", con1)
                    registro1 = cm1.ExecuteReader
                    While registro1.Read
                        ' Column 2 of the presentation detail is read as the formula and stored as
                        ' Id_Formula in the new row.
                        Valor1 = registro1.Item(2)
                    End While

                    con1.Close()

                    ' Example: req 40 and new 55 give a new row with 55 needed, 0 in process, 55
                    ' missing, AjusteLbs 15 and AdicionCantidad 'SI'. New 30 updates the existing
                    ' row to 30 needed with AjusteLbs -10.
                    If CDbl(valorx) > CDec(req) Then
                        reactivar = CDec(CDbl(valorx) - req)

                        val = 0

                        Dim con As New SqlClient.SqlConnection
                        Dim cm As SqlClient.SqlCommand
                        con.ConnectionString = conection
                        con.Open()
                        cm = New SqlClient.SqlCommand("INSERT INTO Lotificacion_Productos(Id_Batch, Id_Producto, Libras_Necesarias, Libras_Proceso, Libras_Faltantes, Tipo_producto, Producto, Id_Lotificacion, Id_Formula, AdicionCantidad, AjusteLbs, id_detallepresentacionesproduccion ) VALUES(@batch," & Iproducto & ",@valor," & val & ",@valor,'INGREDIENTE',@producto,@folio,@formula, 'SI', " & reactivar & ", " & saldaxexcl & ")", con)
                        cm.Parameters.AddWithValue("@batch", If(batch, ""))
                        cm.Parameters.AddWithValue("@valor", convalob)
                        ' producto is the field that consulta_lotes or an earlier draw set.
                        cm.Parameters.AddWithValue("@producto", If(producto, ""))
                        cm.Parameters.AddWithValue("@folio", FrmProduccionEnvasado.LblFolio.Text)
                        cm.Parameters.AddWithValue("@formula", If(Valor1, ""))
                        cm.ExecuteNonQuery()
                        con.Close()

                    Else
                        reactivar = CDec(CDbl(valorx) - req)

                        Dim con As New SqlClient.SqlConnection
                        Dim cm As SqlClient.SqlCommand
                        con.ConnectionString = conection
                        con.Open()
                        cm = New SqlClient.SqlCommand("UPDATE Lotificacion_Productos SET Libras_Necesarias = @valor, AdicionCantidad = 'SI', AjusteLbs = " & reactivar & " where Id_lotificacionproductos = " & IDngrediente & "", con)
                        cm.Parameters.AddWithValue("@valor", convalob)
                        cm.ExecuteNonQuery()
                        con.Close()
                        ' Me.Close does not end the method, so the parent refresh below still
                        ' runs.
                        Me.Close()
                    End If

                    ' Both branches refresh the parent so the changed requirement shows there.
                    FrmProduccionEnvasado.consultaingredientes()
                    FrmProduccionEnvasado.consulta_Estatus_Mezcladora()

                    Me.Close()

                End If

            End If

        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.OkOnly)

        End If

    End Sub

    ''' <summary>
    ''' Undoes the draws recorded for the parent's current ingredient or material row. It resets the
    ''' in-process amount, returns the drawn pounds to each source existence, cancels the inventory
    ''' movements, and deletes the lot detail rows that BtnDistribuir_Click wrote. It refuses when
    ''' column 19 of the presentation detail is non-zero.
    ''' </summary>
    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click


        Dim saldaxexcl As Integer = 0
        Dim datos As Integer = 0
        Dim IdProduccion As Integer = 0
        Dim pre As Integer = 3
        Dim idproducto As Integer = 0
        Dim producto As String = ""
        Dim lote11 As String = ""
        Dim lote12 As String = ""
        Dim batch As String = ""
        Dim Saco As String = ""
        Dim Saco12 As String = ""
        Dim folio As Integer = 0
        Dim lbsvalidacion As Decimal = 0
        Dim valorx As Decimal = 0
        Dim lbsInventario As Decimal = 0
        Dim kgsvalidacion As Decimal = 0
        Dim kgsinventario As Decimal = 0
        Dim lbs_NvoInventario As Decimal = 0
        Dim kgs_NvoInventario As Decimal = 0
        Dim lbs_Necesarias As Decimal = 0
        Dim inventario As Integer = 0
        Dim nvainventario As Decimal = 0
        Dim val As Integer = 0
        Dim val0 As Integer = 0
        Dim idexistenciasalida As Integer = 0
        Dim idMovimientos As Integer = 0

        Dim resp As DialogResult = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)

        If resp = DialogResult.OK Then

            saldaxexcl = FrmProduccionEnvasado.DatosPresentaciones.Item(0, FrmProduccionEnvasado.DatosPresentaciones.CurrentRow.Index).Value
            val0 = LblIdIngrediente.Text
            batch = FrmProduccionEnvasado.DatosPresentaciones.Item(3, FrmProduccionEnvasado.DatosPresentaciones.CurrentRow.Index).Value
            ' Also sets codigopresentacion, which BtnDistribuir_Click reads for the presentation
            ' code.
            codigopresentacion = FrmProduccionEnvasado.DatosPresentaciones.Item(2, FrmProduccionEnvasado.DatosPresentaciones.CurrentRow.Index).Value

            Dim conx As New SqlClient.SqlConnection
            Dim cmx As SqlClient.SqlCommand
            Dim registrox As SqlClient.SqlDataReader
            conx.ConnectionString = conection
            conx.Open()

            cmx = New SqlClient.SqlCommand("SELECT * FROM Detalle_PresentacionesProduccion where id_detallepresentacionproduccion = " & saldaxexcl & "", conx)
            registrox = cmx.ExecuteReader

            While registrox.Read
                ' Column 19 of the presentation detail is the gate. Only 0 allows the deletion;
                ' otherwise the closing message says the document has movements. With no matching
                ' row, datos stays 0.
                datos = registrox.Item(19)
            End While

            conx.Close()

            If datos = 0 Then

                producto = LblProducto.Text

                Dim conxPro As New SqlClient.SqlConnection
                Dim comPro As SqlClient.SqlCommand
                Dim datos_Pro As SqlClient.SqlDataReader
                conxPro.ConnectionString = conection
                conxPro.Open()

                comPro = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", conxPro)
                comPro.Parameters.AddWithValue("@producto", producto)
                datos_Pro = comPro.ExecuteReader

                While datos_Pro.Read
                    idproducto = datos_Pro.Item(0)
                End While

                conxPro.Close()

                nvainventario = CDec(LblNecesarias.Text)

                If Buscar = "INGREDIENTES" Then

                    ' Two-slot case, where both lots were drawn. Lote11 and valorx belong to the
                    ' first slot (columns 3-4), and Lote12 and lbsvalidacion to the second
                    ' (columns 6-7).
                    If FrmProduccionEnvasado.DatosIngredientes.Item(3, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value <> "" And FrmProduccionEnvasado.DatosIngredientes.Item(6, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value <> "" Then

                        Lote12 = FrmProduccionEnvasado.DatosIngredientes.Item(6, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value
                        Lote11 = FrmProduccionEnvasado.DatosIngredientes.Item(3, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value
                        lbsvalidacion = FrmProduccionEnvasado.DatosIngredientes.Item(7, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value
                        valorx = FrmProduccionEnvasado.DatosIngredientes.Item(4, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value
                        Saco12 = FrmProduccionEnvasado.DatosIngredientes.Item(8, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value
                        Saco = FrmProduccionEnvasado.DatosIngredientes.Item(5, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value
                        ' Example: a first slot of 30 lb and a second of 20 lb give 50.
                        lbsInventario = CDec(lbsvalidacion + valorx)

                        Dim conx1 As New SqlClient.SqlConnection
                        Dim cmx1 As SqlClient.SqlCommand
                        conx1.ConnectionString = conection
                        conx1.Open()
                        ' In-process pounds go to val, which is 0, and missing pounds are set to
                        ' the sum of both slots. val0 is the LblIdIngrediente id, compared as a
                        ' quoted value.
                        cmx1 = New SqlClient.SqlCommand("UPDATE Lotificacion_Productos SET Libras_Proceso = " & val & ", libras_Faltantes = " & lbsInventario & " where Id_Producto = " & idproducto & " and id_lotificacionproductos = '" & val0 & "'", conx1)
                        cmx1.ExecuteNonQuery()
                        conx1.Close()

                        Dim eliminar1 As New SqlClient.SqlConnection
                        Dim ingresar1 As SqlClient.SqlCommand
                        Dim leer1 As SqlClient.SqlDataReader
                        eliminar1.ConnectionString = conection
                        eliminar1.Open()
                        ' Finds the detail rows of the second lot by product, batch, lot and sack.
                        ' Columns 0, 9 and 12 are read as the detail id, the existence id and the
                        ' movement id.
                        ingresar1 = New SqlClient.SqlCommand("select *  From  Detalle_LotificacionProductos where Id_Producto = " & idproducto & " and Id_Batch = @batch  and Id_Lote = @lote and NoSaco = @saco", eliminar1)
                        ingresar1.Parameters.AddWithValue("@batch", If(batch, ""))
                        ingresar1.Parameters.AddWithValue("@lote", If(Lote12, ""))
                        ingresar1.Parameters.AddWithValue("@saco", If(Saco12, ""))
                        leer1 = ingresar1.ExecuteReader
                        While (leer1.Read()) = True

                            datos = leer1.Item(0)
                            inventario = leer1.Item(9)
                            idMovimientos = leer1.Item(12)
                            Dim conxEx As New SqlClient.SqlConnection
                            Dim comm As SqlClient.SqlCommand
                            Dim readr As SqlClient.SqlDataReader
                            conxEx.ConnectionString = conection
                            conxEx.Open()

                            comm = New SqlClient.SqlCommand("SELECT * FROM Existencias where Id_Existencia = " & inventario & "", conxEx)
                            readr = comm.ExecuteReader

                            While readr.Read
                                ' Column 3 of the existence is its current stock in pounds.
                                lbs_Necesarias = readr.Item(3)
                            End While

                            conxEx.Close()

                            ' Each matching detail row returns the second slot's pounds to its
                            ' existence. Example: stock 38 plus 20 gives 58 lb, or 26.31 kg after
                            ' rounding to two decimals.
                            lbs_Necesarias = lbs_Necesarias + lbsvalidacion
                            kgs_NvoInventario = Format(lbs_Necesarias * 0.4536D, "#.00")

                            Dim connx99 As New SqlClient.SqlConnection
                            Dim comm99 As SqlClient.SqlCommand
                            connx99.ConnectionString = conection
                            connx99.Open()
                            comm99 = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & lbs_Necesarias & ", ExistenciaKgs = " & kgs_NvoInventario & " where Id_Existencia = " & inventario & "", connx99)
                            comm99.ExecuteNonQuery()

                            ' The movement is cancelled rather than deleted, so it stays with
                            ' status CANCELADO.
                            comm99 = New SqlClient.SqlCommand("UPDATE  Movimientos_Inventario SET Estatus = 'CANCELADO' where Id_movimiento = " & idMovimientos & "", connx99)
                            comm99.ExecuteNonQuery()

                            connx99.Close()

                            Dim elimin As New SqlClient.SqlConnection
                            Dim ingresar11 As SqlClient.SqlCommand
                            elimin.ConnectionString = conection
                            elimin.Open()
                            ' Deletes only this detail row, by its own id.
                            ingresar11 = New SqlClient.SqlCommand("DELETE From  Detalle_LotificacionProductos where Id_detallelotificacionproductos = " & datos & "", elimin)
                            ingresar11.ExecuteNonQuery()

                            elimin.Close()
                        End While


                        eliminar1.Close()


                        Dim eliminar2 As New SqlClient.SqlConnection
                        Dim ingresar2 As SqlClient.SqlCommand
                        Dim leer2 As SqlClient.SqlDataReader
                        eliminar2.ConnectionString = conection
                        eliminar2.Open()
                        ' Same loop for the first lot, using the first slot's sack and pounds.
                        ingresar2 = New SqlClient.SqlCommand("select *  From  Detalle_LotificacionProductos where Id_Producto = " & idproducto & " and Id_Batch = @batch  and Id_Lote = @lote and NoSaco = @saco", eliminar2)
                        ingresar2.Parameters.AddWithValue("@batch", If(batch, ""))
                        ingresar2.Parameters.AddWithValue("@lote", If(Lote11, ""))
                        ingresar2.Parameters.AddWithValue("@saco", If(Saco, ""))
                        leer2 = ingresar2.ExecuteReader
                        While (leer2.Read()) = True

                            datos = leer2.Item(0)
                            inventario = leer2.Item(9)
                            idMovimientos = leer2.Item(12)
                            Dim conxEx As New SqlClient.SqlConnection
                            Dim comm As SqlClient.SqlCommand
                            Dim readr As SqlClient.SqlDataReader
                            conxEx.ConnectionString = conection
                            conxEx.Open()

                            comm = New SqlClient.SqlCommand("SELECT * FROM Existencias where Id_Existencia = " & inventario & "", conxEx)
                            readr = comm.ExecuteReader

                            While readr.Read
                                lbs_Necesarias = readr.Item(3)
                            End While

                            conxEx.Close()

                            ' Example: stock 12 plus the 30 of the first slot gives 42 lb.
                            lbs_Necesarias = lbs_Necesarias + valorx
                            kgs_NvoInventario = Format(lbs_Necesarias * 0.4536D, "#.00")

                            Dim connx99 As New SqlClient.SqlConnection
                            Dim comm99 As SqlClient.SqlCommand
                            connx99.ConnectionString = conection
                            connx99.Open()
                            comm99 = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & lbs_Necesarias & ", ExistenciaKgs = " & kgs_NvoInventario & " where Id_Existencia = " & inventario & "", connx99)
                            comm99.ExecuteNonQuery()

                            comm99 = New SqlClient.SqlCommand("UPDATE  Movimientos_Inventario SET Estatus = 'CANCELADO' where Id_movimiento = " & idMovimientos & "", connx99)
                            comm99.ExecuteNonQuery()

                            connx99.Close()

                            Dim elimin As New SqlClient.SqlConnection
                            Dim ingresar22 As SqlClient.SqlCommand
                            elimin.ConnectionString = conection
                            elimin.Open()
                            ingresar22 = New SqlClient.SqlCommand("DELETE From  Detalle_LotificacionProductos  where Id_detallelotificacionproductos = " & datos & "", elimin)
                            ingresar22.ExecuteNonQuery()

                            elimin.Close()
                        End While

                        eliminar2.Close()

                        ' producto is LblProducto's text here. The sum of both slots comes off
                        ' both avocado totals. Example: totals 250 and 230 with slots of 30 and 20
                        ' become 200 and 180, which over 1000 lb gives yields of 20 and 18.
                        If producto = "AGUACATE HASS" Then
                            DAguacateMaduroUtilizado = lbsInventario
                            DPulpaObtenida = lbsInventario

                            With FrmProduccionEnvasado
                                DAguacateMaduroUtilizado = CDec(.LblAguacateULB.Text) - DAguacateMaduroUtilizado
                                .LblAguacateULB.Text = Format(DAguacateMaduroUtilizado, "#.00")
                                DPulpaObtenida = CDec(.LblPulpaUTotal.Text) - DPulpaObtenida
                                .LblPulpaUTotal.Text = Format(DPulpaObtenida, "#.00")

                                If DAguacateMaduroUtilizado <> 0 And CDec(.LblTotalLbs.Text) > 0 Then
                                    .LblRendSIng.Text = Format(DAguacateMaduroUtilizado / CDec(.LblTotalLbs.Text) * 100, "#.##")
                                Else

                                    .LblRendSIng.Text = "0"
                                End If

                                If DPulpaObtenida <> 0 And CDec(.LblTotalLbs.Text) > 0 Then
                                    .LblRenCIng.Text = Format(DPulpaObtenida / CDec(.LblTotalLbs.Text) * 100, "#.##")

                                Else
                                    .LblRenCIng.Text = "0"
                                End If

                                Dim con2 As New SqlClient.SqlConnection
                                Dim cm2 As SqlClient.SqlCommand
                                con2.ConnectionString = conection
                                con2.Open()
                                ' The Produccion row is rewritten from the labels just updated, as
                                ' in BtnDistribuir_Click.
                                cm2 = New SqlClient.SqlCommand("UPDATE Produccion SET  Aguacate_UtilizadoLB = " & DAguacateMaduroUtilizado & ", RendimientoSIngredientes = " & CDec(.LblRendSIng.Text) & ", Pulpa_UtilizadaLB = " & CDec(.LblPulpaUTotal.Text) & ", RendimientoCIngredientes = " & CDec(.LblRenCIng.Text) & " where Folio_Produccion = " & CInt(.LblFolio.Text) & "", con2)
                                cm2.ExecuteNonQuery()
                                con2.Close()
                            End With

                        Else

                        End If

                    ElseIf FrmProduccionEnvasado.DatosIngredientes.Item(3, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value <> "" And FrmProduccionEnvasado.DatosIngredientes.Item(6, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value = "" Then

                        ' Single-slot case: only columns 3-5 hold a draw.
                        Lote11 = FrmProduccionEnvasado.DatosIngredientes.Item(3, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value
                        lbsvalidacion = FrmProduccionEnvasado.DatosIngredientes.Item(4, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value
                        Saco = FrmProduccionEnvasado.DatosIngredientes.Item(5, FrmProduccionEnvasado.DatosIngredientes.CurrentRow.Index).Value

                        lbsInventario = lbsvalidacion

                        Dim conx1 As New SqlClient.SqlConnection
                        Dim cmx1 As SqlClient.SqlCommand
                        conx1.ConnectionString = conection
                        conx1.Open()
                        ' Here the missing pounds are increased by the slot amount instead of
                        ' being set. Example: 50 missing and a slot of 30 give 80.
                        cmx1 = New SqlClient.SqlCommand("UPDATE Lotificacion_Productos SET Libras_Proceso = " & val & ", libras_Faltantes = libras_Faltantes + " & lbsInventario & " where Id_lotificacionproductos = " & CInt(LblIdIngrediente.Text) & "", conx1)
                        cmx1.ExecuteNonQuery()
                        conx1.Close()

                        Dim eliminar1 As New SqlClient.SqlConnection
                        Dim ingresar1 As SqlClient.SqlCommand
                        Dim leer1 As SqlClient.SqlDataReader
                        eliminar1.ConnectionString = conection
                        eliminar1.Open()
                        ingresar1 = New SqlClient.SqlCommand("select *  From  Detalle_LotificacionProductos where Id_Producto = " & idproducto & " and Id_Batch = @batch  and Id_Lote = @lote and NoSaco = @saco", eliminar1)
                        ingresar1.Parameters.AddWithValue("@batch", If(batch, ""))
                        ingresar1.Parameters.AddWithValue("@lote", If(Lote11, ""))
                        ingresar1.Parameters.AddWithValue("@saco", If(Saco, ""))
                        leer1 = ingresar1.ExecuteReader
                        ' Only the ids from the last matching detail row are kept, so one
                        ' existence is credited and one detail row is deleted below.
                        While leer1.Read() = True
                            datos = leer1.Item(0)
                            inventario = leer1.Item(9)

                            idMovimientos = leer1.Item(12)

                        End While

                        eliminar1.Close()

                        Dim conxEx As New SqlClient.SqlConnection
                        Dim comm As SqlClient.SqlCommand
                        Dim readr As SqlClient.SqlDataReader
                        conxEx.ConnectionString = conection
                        conxEx.Open()

                        comm = New SqlClient.SqlCommand("SELECT * FROM Existencias where Id_Existencia = " & inventario & "", conxEx)
                        readr = comm.ExecuteReader

                        While readr.Read
                            lbs_Necesarias = readr.Item(3)
                        End While

                        conxEx.Close()

                        ' Example: stock 40 plus a slot of 25 gives 65 lb, or 29.48 kg.
                        lbs_Necesarias = lbs_Necesarias + lbsvalidacion
                        kgs_NvoInventario = Format(lbs_Necesarias * 0.4536D, "#.00")

                        Dim connx99 As New SqlClient.SqlConnection
                        Dim comm99 As SqlClient.SqlCommand
                        connx99.ConnectionString = conection
                        connx99.Open()
                        comm99 = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & lbs_Necesarias & ", ExistenciaKgs = " & kgs_NvoInventario & " where Id_Existencia = " & inventario & "", connx99)
                        comm99.ExecuteNonQuery()

                        comm99 = New SqlClient.SqlCommand("UPDATE  Movimientos_Inventario SET Estatus = 'CANCELADO' where Id_movimiento = " & idMovimientos & "", connx99)
                        comm99.ExecuteNonQuery()

                        connx99.Close()


                        Dim elimin As New SqlClient.SqlConnection
                        Dim ingresar2 As SqlClient.SqlCommand
                        elimin.ConnectionString = conection
                        elimin.Open()
                        ' Deletes the detail row found above, by its id.
                        ingresar2 = New SqlClient.SqlCommand("DELETE From  Detalle_LotificacionProductos  where  Id_detallelotificacionproductos = " & datos & "", elimin)
                        ingresar2.ExecuteNonQuery()

                        elimin.Close()

                        ' Same avocado reversal as the two-slot case, but with the single slot's
                        ' pounds.
                        If producto = "AGUACATE HASS" Then
                            DAguacateMaduroUtilizado = lbsInventario
                            DPulpaObtenida = lbsInventario

                            With FrmProduccionEnvasado
                                DAguacateMaduroUtilizado = CDec(.LblAguacateULB.Text) - DAguacateMaduroUtilizado
                                .LblAguacateULB.Text = Format(DAguacateMaduroUtilizado, "#.00")
                                DPulpaObtenida = CDec(.LblPulpaUTotal.Text) - DPulpaObtenida
                                .LblPulpaUTotal.Text = Format(DPulpaObtenida, "#.00")

                                If DAguacateMaduroUtilizado <> 0 And CDec(.LblTotalLbs.Text) > 0 Then
                                    .LblRendSIng.Text = Format(DAguacateMaduroUtilizado / CDec(.LblTotalLbs.Text) * 100, "#.##")
                                Else

                                    .LblRendSIng.Text = "0"
                                End If

                                If DPulpaObtenida <> 0 And CDec(.LblTotalLbs.Text) > 0 Then
                                    .LblRenCIng.Text = Format(DPulpaObtenida / CDec(.LblTotalLbs.Text) * 100, "#.##")

                                Else
                                    .LblRenCIng.Text = "0"
                                End If

                                Dim con2 As New SqlClient.SqlConnection
                                Dim cm2 As SqlClient.SqlCommand
                                con2.ConnectionString = conection
                                con2.Open()
                                cm2 = New SqlClient.SqlCommand("UPDATE Produccion SET  Aguacate_UtilizadoLB = " & DAguacateMaduroUtilizado & ", RendimientoSIngredientes = " & CDec(.LblRendSIng.Text) & ", Pulpa_UtilizadaLB = " & CDec(.LblPulpaUTotal.Text) & ", RendimientoCIngredientes = " & CDec(.LblRenCIng.Text) & " where Folio_Produccion = " & CInt(.LblFolio.Text) & "", con2)
                                cm2.ExecuteNonQuery()
                                con2.Close()
                            End With


                        Else

                        End If


                    End If

                    ' Reloads the parent's ingredient list and mixer status after the undo.
                    FrmProduccionEnvasado.consultaingredientes()
                    FrmProduccionEnvasado.consulta_Estatus_Mezcladora()

                    MsgBox("Registro eliminado correctamente", MsgBoxStyle.Information)

                ElseIf Buscar = "MATERIALES" Then
                    ' Column 6 of the material row is the Id_LotificacionMaterial that keys the
                    ' detail lookups and deletes.
                    Dim idMat11 As Integer = FrmProduccionEnvasado.DatosMateriales.Item(6, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value

                    ' Two-slot case for materials: columns 2-3 hold the first lot and amount, and
                    ' columns 4-5 the second.
                    If FrmProduccionEnvasado.DatosMateriales.Item(2, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value <> "" And FrmProduccionEnvasado.DatosMateriales.Item(4, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value <> "" Then

                        Lote12 = FrmProduccionEnvasado.DatosMateriales.Item(4, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value
                        Lote11 = FrmProduccionEnvasado.DatosMateriales.Item(2, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value
                        lbsvalidacion = FrmProduccionEnvasado.DatosMateriales.Item(5, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value
                        valorx = FrmProduccionEnvasado.DatosMateriales.Item(3, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value

                        lbsInventario = CDec(lbsvalidacion + valorx)

                        Dim conx1 As New SqlClient.SqlConnection
                        Dim cmx1 As SqlClient.SqlCommand
                        conx1.ConnectionString = conection
                        conx1.Open()
                        ' Cantidad_Proceso goes to 0 and Cantidad_Faltante is set to the sum of
                        ' both slots. Example: 8 and 4 give 12.
                        cmx1 = New SqlClient.SqlCommand("UPDATE Lotificacion_Materiales SET Cantidad_Proceso = " & val & ", Cantidad_Faltante = " & lbsInventario & " where Id_lotificacionMateriales = " & CInt(LblIdIngrediente.Text) & "", conx1)
                        cmx1.ExecuteNonQuery()
                        conx1.Close()

                        Dim eliminar2 As New SqlClient.SqlConnection
                        Dim ingresar2 As SqlClient.SqlCommand
                        Dim leer2 As SqlClient.SqlDataReader
                        eliminar2.ConnectionString = conection
                        eliminar2.Open()
                        ' Reads the second lot's detail rows for this material.
                        ingresar2 = New SqlClient.SqlCommand("select *  From  Detalle_LotificacionMaterial where  Id_LotificacionMaterial = " & idMat11 & " and Id_Lote = @lote", eliminar2)
                        ingresar2.Parameters.AddWithValue("@lote", If(Lote12, ""))
                        leer2 = ingresar2.ExecuteReader
                        While leer2.Read() = True
                            inventario = leer2.Item(9)
                            idMovimientos = leer2.Item(12)

                            Dim conxEx As New SqlClient.SqlConnection
                            Dim comm As SqlClient.SqlCommand
                            Dim readr As SqlClient.SqlDataReader
                            conxEx.ConnectionString = conection
                            conxEx.Open()

                            comm = New SqlClient.SqlCommand("SELECT * FROM Existencias where Id_Existencia = " & inventario & "", conxEx)
                            readr = comm.ExecuteReader

                            While readr.Read
                                lbs_Necesarias = readr.Item(3)
                            End While

                            conxEx.Close()

                            lbs_Necesarias = lbs_Necesarias + lbsvalidacion
                            ' The kilogram column receives the same figure as pounds, matching
                            ' what BtnDistribuir_Click writes for materials.
                            kgs_NvoInventario = lbs_Necesarias

                            Dim connx99 As New SqlClient.SqlConnection
                            Dim comm99 As SqlClient.SqlCommand
                            connx99.ConnectionString = conection
                            connx99.Open()
                            comm99 = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & lbs_Necesarias & ", ExistenciaKgs = " & kgs_NvoInventario & " where Id_Existencia = " & inventario & "", connx99)
                            comm99.ExecuteNonQuery()

                            comm99 = New SqlClient.SqlCommand("UPDATE  Movimientos_Inventario SET Estatus = 'CANCELADO' where Id_movimiento = " & idMovimientos & "", connx99)
                            comm99.ExecuteNonQuery()

                            connx99.Close()

                            Dim elimin As New SqlClient.SqlConnection
                            Dim ingresar23 As SqlClient.SqlCommand
                            elimin.ConnectionString = conection
                            elimin.Open()
                            ' This delete removes every detail row for this material and lot at
                            ' once.
                            ingresar23 = New SqlClient.SqlCommand("DELETE From  Detalle_LotificacionMaterial where  Id_LotificacionMaterial = " & idMat11 & " and Id_Lote = @lote", elimin)
                            ingresar23.Parameters.AddWithValue("@lote", If(Lote12, ""))
                            ingresar23.ExecuteNonQuery()

                            elimin.Close()
                        End While


                        eliminar2.Close()

                        Dim eliminar22 As New SqlClient.SqlConnection
                        Dim ingresar22 As SqlClient.SqlCommand
                        Dim leer22 As SqlClient.SqlDataReader
                        eliminar22.ConnectionString = conection
                        eliminar22.Open()
                        ' Same loop for the first lot, returning the first slot's amount.
                        ingresar22 = New SqlClient.SqlCommand("select *  From  Detalle_LotificacionMaterial where  Id_LotificacionMaterial = " & idMat11 & " and Id_Lote = @lote", eliminar22)
                        ingresar22.Parameters.AddWithValue("@lote", If(Lote11, ""))
                        leer22 = ingresar22.ExecuteReader
                        While leer22.Read() = True

                            inventario = leer22.Item(9)
                            idMovimientos = leer22.Item(12)

                            Dim conxEx As New SqlClient.SqlConnection
                            Dim comm As SqlClient.SqlCommand
                            Dim readr As SqlClient.SqlDataReader
                            conxEx.ConnectionString = conection
                            conxEx.Open()

                            comm = New SqlClient.SqlCommand("SELECT * FROM Existencias where Id_Existencia = " & inventario & "", conxEx)
                            readr = comm.ExecuteReader

                            While readr.Read
                                lbs_Necesarias = readr.Item(3)
                            End While

                            conxEx.Close()

                            ' Example: stock 6 plus a first slot of 8 gives 14.
                            lbs_Necesarias = lbs_Necesarias + valorx
                            kgs_NvoInventario = lbs_Necesarias

                            Dim connx99 As New SqlClient.SqlConnection
                            Dim comm99 As SqlClient.SqlCommand
                            connx99.ConnectionString = conection
                            connx99.Open()
                            comm99 = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & lbs_Necesarias & ", ExistenciaKgs = " & kgs_NvoInventario & " where Id_Existencia = " & inventario & "", connx99)
                            comm99.ExecuteNonQuery()

                            comm99 = New SqlClient.SqlCommand("UPDATE  Movimientos_Inventario SET Estatus = 'CANCELADO' where Id_movimiento = " & idMovimientos & "", connx99)
                            comm99.ExecuteNonQuery()

                            connx99.Close()

                            Dim elimin As New SqlClient.SqlConnection
                            Dim ingresar44 As SqlClient.SqlCommand
                            elimin.ConnectionString = conection
                            elimin.Open()
                            ingresar44 = New SqlClient.SqlCommand("DELETE From  Detalle_LotificacionMaterial where  Id_LotificacionMaterial = " & idMat11 & " and Id_Lote = @lote", elimin)
                            ingresar44.Parameters.AddWithValue("@lote", If(Lote11, ""))
                            ingresar44.ExecuteNonQuery()
                            elimin.Close()

                        End While

                        eliminar22.Close()


                    ElseIf FrmProduccionEnvasado.DatosMateriales.Item(2, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value <> "" And FrmProduccionEnvasado.DatosMateriales.Item(4, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value = "" Then


                        ' Single-slot case for materials: only columns 2-3 hold a draw.
                        Lote11 = FrmProduccionEnvasado.DatosMateriales.Item(2, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value
                        lbsvalidacion = FrmProduccionEnvasado.DatosMateriales.Item(3, FrmProduccionEnvasado.DatosMateriales.CurrentRow.Index).Value
                        lbsInventario = lbsvalidacion

                        Dim conx1 As New SqlClient.SqlConnection
                        Dim cmx1 As SqlClient.SqlCommand
                        conx1.ConnectionString = conection
                        conx1.Open()
                        ' Cantidad_Faltante is set to the slot amount, not added to it.
                        cmx1 = New SqlClient.SqlCommand("UPDATE Lotificacion_Materiales SET Cantidad_Proceso = " & val & ", Cantidad_Faltante = " & lbsInventario & " where Id_lotificacionmateriales = " & CInt(LblIdIngrediente.Text) & "", conx1)
                        cmx1.ExecuteNonQuery()
                        conx1.Close()

                        Dim eliminar1 As New SqlClient.SqlConnection
                        Dim ingresar1 As SqlClient.SqlCommand
                        Dim leer1 As SqlClient.SqlDataReader
                        eliminar1.ConnectionString = conection
                        eliminar1.Open()


                        ingresar1 = New SqlClient.SqlCommand("select *  From  Detalle_LotificacionMaterial where  Id_LotificacionMaterial = " & CInt(LblIdIngrediente.Text) & " and Id_Lote = @lote", eliminar1)
                        ingresar1.Parameters.AddWithValue("@lote", If(Lote11, ""))
                        leer1 = ingresar1.ExecuteReader
                        ' Only the existence and movement of the last matching row are kept.
                        While leer1.Read() = True

                            inventario = leer1.Item(9)
                            idMovimientos = leer1.Item(12)

                        End While

                        eliminar1.Close()


                        Dim conxEx As New SqlClient.SqlConnection
                        Dim comm As SqlClient.SqlCommand
                        Dim readr As SqlClient.SqlDataReader
                        conxEx.ConnectionString = conection
                        conxEx.Open()

                        comm = New SqlClient.SqlCommand("SELECT * FROM Existencias where Id_Existencia = " & inventario & "", conxEx)
                        readr = comm.ExecuteReader

                        While readr.Read
                            lbs_Necesarias = readr.Item(3)
                        End While

                        conxEx.Close()


                        ' Example: stock 10 plus a slot of 3 gives 13, written to both columns.
                        lbs_Necesarias = lbs_Necesarias + lbsvalidacion
                        kgs_NvoInventario = lbs_Necesarias

                        Dim connx99 As New SqlClient.SqlConnection
                        Dim comm99 As SqlClient.SqlCommand
                        connx99.ConnectionString = conection
                        connx99.Open()
                        comm99 = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & lbs_Necesarias & ", ExistenciaKgs = " & kgs_NvoInventario & " where Id_Existencia = " & inventario & "", connx99)
                        comm99.ExecuteNonQuery()

                        comm99 = New SqlClient.SqlCommand("UPDATE  Movimientos_Inventario SET Estatus = 'CANCELADO' where Id_movimiento = " & idMovimientos & "", connx99)
                        comm99.ExecuteNonQuery()

                        connx99.Close()

                        Dim elimin As New SqlClient.SqlConnection
                        Dim ingresar2 As SqlClient.SqlCommand
                        elimin.ConnectionString = conection
                        elimin.Open()
                        ingresar2 = New SqlClient.SqlCommand("DELETE From  Detalle_LotificacionMaterial where  Id_LotificacionMaterial = " & idMat11 & "  and Id_Lote = @lote", elimin)
                        ingresar2.Parameters.AddWithValue("@lote", If(Lote11, ""))
                        ingresar2.ExecuteNonQuery()

                        elimin.Close()
                    End If

                    ' Reloads the parent's material list and mixer status.
                    FrmProduccionEnvasado.consultamateriales()
                    FrmProduccionEnvasado.consulta_Estatus_Mezcladora()

                    MsgBox("Registro eliminado correctamente", MsgBoxStyle.Information)

                End If

            Else

                ' Nothing has been changed when this message shows.
                MsgBox("No es posible eliminar este registro por que el documento tiene movimientos, favor de verificar", MsgBoxStyle.OkOnly)

            End If

            ' Closes after both outcomes. Cancel on the confirmation leaves the form open.
            Me.Close()

        End If
    End Sub
    ''' <summary>
    ''' Works the same way as BtnDesecho_Click, but the pounds go to DesechoProduccion and the
    ''' history row's destination is DESECHO.
    ''' </summary>
    Private Sub BtnDesechoProduccion_Click(sender As Object, e As EventArgs) Handles BtnDesechoProduccion.Click
        Dim idproducto As Integer = 0
        Dim diferencia As Decimal = 0
        Dim producto As String = ""
        Dim presentacion As String = ""
        Dim cantLibras As Decimal = 0
        Dim Fecha As Date = Today
        Dim lbs_Invent As Decimal = 0
        Dim kls_Invent As Decimal = 0
        Dim FechaSalx As String
        Dim LbsTraspasadas As Decimal = 0
        Dim kls As Decimal = 0
        Dim existencia As Integer = Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value
        Dim LblsProceso As Decimal = Datos_Lotes.Item(5, Datos_Lotes.CurrentRow.Index).Value
        Dim batch As String = Datos_Lotes.Item(3, Datos_Lotes.CurrentRow.Index).Value
        Saco = Datos_Lotes.Item(4, Datos_Lotes.CurrentRow.Index).Value
        Dim LblsProcesados As Decimal = 0
        Dim resultado_Libras_Transpasadas As Decimal  ' Declaración de la variable

        ' Cancel or empty input exits with the form still open.
        Dim Libras_Traspasadas = InputBox("Escribe la Cantidad...", , "0")

        If Not Libras_Traspasadas = "" Then

            If Decimal.TryParse(Libras_Traspasadas, resultado_Libras_Transpasadas) Then
            Else
                ' Si la conversión no fue exitosa, muestra un mensaje de error
                MessageBox.Show("Debes escribir un número válido.")
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        ' Convierte la entrada a un número decimal
        Dim traspasolbs As Decimal  ' Declaración de la variable

        If Not Decimal.TryParse(CStr(resultado_Libras_Transpasadas), traspasolbs) Then
            MsgBox("error")
        Else
            ' Example: stock 80 with 30 gives 50 lb remaining, or 22.68 kg. Negative amounts or
            ' amounts above the stock are refused.
            If resultado_Libras_Transpasadas >= 0 And LblsProceso >= resultado_Libras_Transpasadas Then

                LblsProcesados = CDec(LblsProceso - resultado_Libras_Transpasadas)

                Dim conx As New SqlClient.SqlConnection
                Dim cmx As SqlClient.SqlCommand
                Dim registrox As SqlClient.SqlDataReader
                conx.ConnectionString = conection
                conx.Open()

                cmx = New SqlClient.SqlCommand("SELECT  * FROM Catalogo_Productos where Nombre_Producto = @producto", conx)
                cmx.Parameters.AddWithValue("@producto", LblProducto.Text)
                registrox = cmx.ExecuteReader

                While registrox.Read
                    idproducto = registrox.Item(0)

                End While

                conx.Close()

                Dim con As New SqlClient.SqlConnection
                Dim cm As SqlClient.SqlCommand
                con.ConnectionString = conection
                con.Open()
                ' SCOPE_IDENTITY returns the new scrap row's id, which links the history entry
                ' below.
                cm = New SqlClient.SqlCommand("INSERT INTO DesechoProduccion(Fecha_Salida, Id_Producto, Producto, Lote, Saco, Libras, IExistencia, Folio_Produccion) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "'," & idproducto & ", @producto, @lote, @saco, " & resultado_Libras_Transpasadas & ", " & existencia & ", @folio) SELECT SCOPE_IDENTITY()", con)
                cm.Parameters.AddWithValue("@producto", LblProducto.Text)
                cm.Parameters.AddWithValue("@lote", If(batch, ""))
                cm.Parameters.AddWithValue("@saco", If(Saco, ""))
                cm.Parameters.AddWithValue("@folio", FrmProduccionEnvasado.LblFolio.Text)
                Dim transpasoid As Integer = cm.ExecuteScalar()
                con.Close()

                con.Open()
                ' Records the move from EXISTENCIA to DESECHO for the source existence.
                cm = New SqlClient.SqlCommand("INSERT INTO Historial_Traspasos(Fecha_Traspaso, Id_Existencia, Libras, Origen, Destino, Concepto, Id_Traspaso) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "'," & existencia & ", " & resultado_Libras_Transpasadas & ", 'EXISTENCIA', 'DESECHO', 'TRASPASO', " & transpasoid & ")", con)
                cm.ExecuteNonQuery()
                con.Close()

                Dim kgtraspasadas As Decimal = CDec(Format(CDbl(resultado_Libras_Transpasadas) * 0.4536, "#.000"))
                Dim KgsDisponibles As Decimal = CDec(LblsProcesados * 0.4536)

                Dim con2 As New SqlClient.SqlConnection
                Dim cm2 As SqlClient.SqlCommand
                con2.ConnectionString = conection
                con2.Open()
                ' The source stock becomes the grid's stock minus the amount, in pounds and
                ' kilograms.
                cm2 = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & LblsProcesados & ", ExistenciaKGS = " & KgsDisponibles & " where id_Existencia = " & existencia & "", con2)
                cm2.ExecuteNonQuery()
                con2.Close()

                consulta_lotes()
                MsgBox("Proceso realizado con exito", MsgBoxStyle.Information)

            Else
                MsgBox("Existencia insuficiente, favor de verificar", MsgBoxStyle.YesNoCancel)
            End If

        End If
        ' Closes after success, refusal or a parse error.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Transfers pounds from a production lot into the I+D warehouse. It lowers the source stock,
    ''' creates or tops up an I+D existence dated today with the same lot and sack, and writes
    ''' TraspasosImD and Historial_Traspasos rows. consulta_lotes reads the TraspasosImD row to show
    ''' the source's entry detail for the I+D lot.
    ''' </summary>
    Private Sub BtnRendiemineto_Click(sender As Object, e As EventArgs) Handles BtnRendiemineto.Click
        Dim idproducto As Integer = 0
        Dim diferencia As Decimal = 0
        Dim producto As String = ""
        Dim presentacion As String = ""
        Dim cantLibras As Decimal = 0
        Dim Fecha As Date = Today
        Dim lbs_Invent As Decimal = 0
        Dim kls_Invent As Decimal = 0
        Dim FechaSalx As String
        Dim LbsTraspasadas As Decimal = 0
        Dim kls As Decimal = 0


        Dim Concepto_op As String = ""
        Dim almacen1 As String = ""
        Dim subalmacen1 As String = ""
        Dim existe As Integer = 0

        Dim existencia As Integer = Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value
        Dim LblsProceso As Decimal = Datos_Lotes.Item(5, Datos_Lotes.CurrentRow.Index).Value
        Dim batch As String = Datos_Lotes.Item(3, Datos_Lotes.CurrentRow.Index).Value
        Saco = Datos_Lotes.Item(4, Datos_Lotes.CurrentRow.Index).Value
        ' Column 6 holds the lot's warehouse, as placed by consulta_lotes.
        Concepto_op = Datos_Lotes.Item(6, Datos_Lotes.CurrentRow.Index).Value
        Dim sumar As Decimal = 0
        Dim LblsProcesados As Decimal = 0
        Dim DisponibleI_D As Decimal = 0
        Dim resultado_Libras_Transpasadas As Decimal  ' Declaración de la variable

        Dim Libras_Traspasadas = InputBox("Escribe la Cantidad...", , "0")

        If Not Libras_Traspasadas = "" Then

            If Decimal.TryParse(Libras_Traspasadas, resultado_Libras_Transpasadas) Then
            Else
                ' Si la conversión no fue exitosa, muestra un mensaje de error
                MessageBox.Show("Debes escribir un número válido.")
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        ' Convierte la entrada a un número decimal
        Dim traspasolbs As Decimal  ' Declaración de la variable

        If Not Decimal.TryParse(CStr(resultado_Libras_Transpasadas), traspasolbs) Then
            MsgBox("error")
        Else

            ' Only lots whose column 6 reads 'PRODUCCIÓN', with the accent, are accepted. Any
            ' other warehouse, including the unaccented spelling, gets the insufficient-stock
            ' message.
            If resultado_Libras_Transpasadas >= 0 And LblsProceso >= resultado_Libras_Transpasadas And Concepto_op = "PRODUCCIÓN" Then

                LblsProcesados = CDec(LblsProceso - resultado_Libras_Transpasadas)

                Dim conx As New SqlClient.SqlConnection
                Dim cmx As SqlClient.SqlCommand
                Dim registrox As SqlClient.SqlDataReader
                conx.ConnectionString = conection
                conx.Open()

                cmx = New SqlClient.SqlCommand("SELECT  * FROM Catalogo_Productos where Nombre_Producto = @producto", conx)
                cmx.Parameters.AddWithValue("@producto", LblProducto.Text)
                registrox = cmx.ExecuteReader

                While registrox.Read
                    idproducto = registrox.Item(0)

                End While

                conx.Close()

                Dim kgtraspasadas As Decimal = CDec(Format(CDbl(resultado_Libras_Transpasadas) * 0.4536, "#.000"))
                Dim KgsDisponibles As Decimal = CDec(LblsProcesados * 0.4536)

                Dim conxProduc As New SqlClient.SqlConnection
                conxProduc.ConnectionString = conection
                conxProduc.Open()

                Dim cmProduccion As New SqlClient.SqlCommand

                Dim cm2C As New SqlClient.SqlConnection
                cm2C.ConnectionString = conection
                cm2C.Open()

                ' Counts today's transfers of the same product, lot and sack. This decides between
                ' creating a new I+D existence and adding to the one created earlier today.
                Dim comando2 As New SqlClient.SqlCommand("SELECT count(*) FROM TraspasosImD where Fecha_Salida = '" & Format(Fecha, "yyyy/MM/dd") & "' and  Id_Producto = " & idproducto & " and Lote = @lote and Saco = @saco", cm2C)
                comando2.Parameters.AddWithValue("@lote", If(batch, ""))
                comando2.Parameters.AddWithValue("@saco", If(Saco, ""))
                Dim resultadoComando As Integer = comando2.ExecuteScalar()
                cm2C.Close()

                ' First transfer today: a new existence is created, and conxProduc is closed right
                ' after the insert.
                If resultadoComando = 0 Then

                    cmProduccion = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & LblsProcesados & ", ExistenciaKGS = " & KgsDisponibles & " where id_Existencia = " & existencia & "", conxProduc)
                    cmProduccion.ExecuteNonQuery()

                    ' The new existence is dated today, with document, status and waste set to 0.
                    ' SCOPE_IDENTITY returns its id as valorex, which the history stores as
                    ' Existencia_Generada.
                    cmProduccion = New SqlClient.SqlCommand("INSERT INTO Existencias(Id_Producto, Lote , Existencia, FechaIngreso, Id_Documento, Estatus, Desecho, ExistenciaKGS, Almacen, NoSaco) VALUES (" & idproducto & ",@lote, " & resultado_Libras_Transpasadas & ", '" & Format(Fecha, "yyyy/MM/dd") & "', " & 0 & ", " & 0 & ", " & 0 & ", " & kgtraspasadas & ",'I+D', @saco)
                        SELECT SCOPE_IDENTITY()", conxProduc)
                    cmProduccion.Parameters.AddWithValue("@lote", If(batch, ""))
                    cmProduccion.Parameters.AddWithValue("@saco", If(Saco, ""))
                    Dim valorex As Integer = cmProduccion.ExecuteScalar()

                    conxProduc.Close()
                    Dim conx1 As New SqlClient.SqlConnection
                    Dim cmx1 As SqlClient.SqlCommand
                    conx1.ConnectionString = conection
                    conx1.Open()

                    ' The transfer row records the source existence and the pounds. consulta_lotes
                    ' matches it by date, lot, sack and product.
                    cmx1 = New SqlClient.SqlCommand("INSERT INTO TraspasosImD(Fecha_Salida, Id_Producto, Producto, Lote, Saco, Libras, IExistencia) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "'," & idproducto & ", @producto, @lote, @saco, " & resultado_Libras_Transpasadas & ", " & existencia & ") SELECT SCOPE_IDENTITY()", conx1)
                    cmx1.Parameters.AddWithValue("@producto", LblProducto.Text)
                    cmx1.Parameters.AddWithValue("@lote", If(batch, ""))
                    cmx1.Parameters.AddWithValue("@saco", If(Saco, ""))
                    Dim transpasoid As Integer = cmx1.ExecuteScalar()
                    conx1.Close()

                    conx1.Open()
                    ' The history entry links the source existence, the generated one and the
                    ' transfer.
                    cmx1 = New SqlClient.SqlCommand("INSERT INTO Historial_Traspasos(Fecha_Traspaso, Id_Existencia, Libras, Origen, Destino, Concepto, Existencia_Generada, Id_Traspaso) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "'," & existencia & ", " & resultado_Libras_Transpasadas & ", 'EXISTENCIA', 'I+D', 'TRASPASO'," & valorex & ", " & transpasoid & " )", conx1)
                    cmx1.ExecuteNonQuery()
                    conx1.Close()

                    MsgBox("Proceso realizado con exito", MsgBoxStyle.Information)

                Else

                    ' Answering No closes conxProduc and changes nothing.
                    If MsgBox("el producto ya esta en la lista, ¿Deseas agregarlo, se actualizaran las existencias?", vbYesNo) = vbYes Then

                        cmProduccion = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & LblsProcesados & ", ExistenciaKGS = " & KgsDisponibles & " where id_Existencia = " & existencia & "", conxProduc)
                        cmProduccion.ExecuteNonQuery()

                        ' Obtener el existente en el almacé
                        Dim cmA3 As New SqlClient.SqlConnection
                        cmA3.ConnectionString = conection
                        cmA3.Open()

                        ' Finds the I+D existence created today for the same lot and sack. The
                        ' last match wins, and existe stays 0 when there is none.
                        Dim comandoId As New SqlClient.SqlCommand("SELECT * from Existencias  where  Id_Producto = " & idproducto & " and Lote = @lote and NoSaco = @saco and Almacen = 'I+D' and FechaIngreso = '" & Format(Fecha, "yyyy/MM/dd") & "' ", cmA3)
                        comandoId.Parameters.AddWithValue("@lote", If(batch, ""))
                        comandoId.Parameters.AddWithValue("@saco", If(Saco, ""))
                        Dim readmerma As SqlClient.SqlDataReader = comandoId.ExecuteReader

                        While readmerma.Read()

                            existe = readmerma.Item(0)
                            DisponibleI_D = readmerma.Item(3)
                            KgsDisponibles = readmerma.Item(8)
                        End While

                        cmA3.Close()

                        ' Example: 10 lb already in I+D plus 5 gives 15 lb and 6.804 kg, both
                        ' rounded to three decimals.
                        Dim diponible31 As Decimal = CDec(Format(resultado_Libras_Transpasadas + DisponibleI_D, "#.###"))
                        Dim disponible32 As Decimal = CDec(Format(diponible31 * 0.4536, "#.###"))

                        cmProduccion = New SqlClient.SqlCommand("UPDATE Existencias  SET Existencia = " & diponible31 & ", ExistenciaKGS = " & disponible32 & "  where Id_Existencia = " & existe & "", conxProduc)
                        cmProduccion.ExecuteNonQuery()
                        conxProduc.Close()

                        Dim conx1 As New SqlClient.SqlConnection
                        Dim cmx1 As SqlClient.SqlCommand
                        conx1.ConnectionString = conection
                        conx1.Open()

                        cmx1 = New SqlClient.SqlCommand("INSERT INTO TraspasosImD(Fecha_Salida, Id_Producto, Producto, Lote, Saco, Libras, IExistencia) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "'," & idproducto & ", @producto, @lote, @saco, " & resultado_Libras_Transpasadas & ", " & existencia & ") SELECT SCOPE_IDENTITY()", conx1)
                        cmx1.Parameters.AddWithValue("@producto", LblProducto.Text)
                        cmx1.Parameters.AddWithValue("@lote", If(batch, ""))
                        cmx1.Parameters.AddWithValue("@saco", If(Saco, ""))
                        Dim transpasoid As Integer = cmx1.ExecuteScalar()

                        conx1.Close()

                        conx1.Open()
                        ' This history entry points at the existing I+D existence instead of a new
                        ' one.
                        cmx1 = New SqlClient.SqlCommand("INSERT INTO Historial_Traspasos(Fecha_Traspaso, Id_Existencia, Libras, Origen, Destino, Concepto, Id_Traspaso, Existencia_Generada) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "'," & existencia & ", " & resultado_Libras_Transpasadas & ", 'EXISTENCIA', 'I+D', 'TRASPASO', " & transpasoid & ", " & existe & ")", conx1)
                        cmx1.ExecuteNonQuery()
                        conx1.Close()

                        MsgBox("Proceso realizado con exito", MsgBoxStyle.Information)

                    Else
                        conxProduc.Close()
                    End If
                End If

                ' Reloads the listing whether the user added to the existence or declined.
                consulta_lotes()

            Else
                MsgBox("Existencia insuficiente, favor de verificar", MsgBoxStyle.YesNoCancel)
            End If

        End If

        ' Closes after every path except the two early Exit Sub exits.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens FrmTraspasos for the selected row's existence id, read from the column named ID,
    ''' passing the product id and name. The grid reloads only when that dialog returns OK.
    ''' </summary>
    Private Sub BtnDevoluciones_Click(sender As Object, e As EventArgs) Handles BtnDevoluciones.Click
        ' SelectedRows counts whole selected rows, so a selected single cell does not qualify.
        If Datos_Lotes.SelectedRows.Count > 0 Then
            Dim fila As DataGridViewRow = Datos_Lotes.SelectedRows(0)
            Dim id As Integer = CInt(fila.Cells("ID").Value)
            ' Iproducto and producto are the values from the last consulta_lotes run.
            Dim frmDetalles As New FrmTraspasos(Iproducto, id, producto)
            Dim resultado As DialogResult = frmDetalles.ShowDialog()
            If resultado = DialogResult.OK Then
                consulta_lotes()
            End If
        Else
            MsgBox("Seleccione una fila", MsgBoxStyle.OkOnly)
        End If
    End Sub
    ''' <summary>
    ''' Records a return. It inserts a DevolucionesProduccion row with the amount, then lowers the
    ''' lot's stock by that amount. Unlike the waste handlers, it writes no Historial_Traspasos row.
    ''' </summary>
    Private Sub Devoluciones()
        Dim idproducto As Integer = 0
        Dim diferencia As Decimal = 0
        Dim producto As String = ""
        Dim presentacion As String = ""
        Dim cantLibras As Decimal = 0
        Dim Fecha As Date = Today
        Dim lbs_Invent As Decimal = 0
        Dim kls_Invent As Decimal = 0
        Dim FechaSalx As String
        Dim LbsTraspasadas As Decimal = 0
        Dim kls As Decimal = 0
        Dim existencia As Integer = Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value
        Dim LblsProceso As Decimal = Datos_Lotes.Item(5, Datos_Lotes.CurrentRow.Index).Value
        Dim batch As String = Datos_Lotes.Item(3, Datos_Lotes.CurrentRow.Index).Value
        Saco = Datos_Lotes.Item(4, Datos_Lotes.CurrentRow.Index).Value
        Dim LblsProcesados As Decimal = 0
        Dim resultado_Libras_Transpasadas As Decimal  ' Declaración de la variable


        Dim Libras_Traspasadas = InputBox("Escribe la Cantidad...", , "0")

        If Not Libras_Traspasadas = "" Then

            If Decimal.TryParse(Libras_Traspasadas, resultado_Libras_Transpasadas) Then
            Else
                ' Si la conversión no fue exitosa, muestra un mensaje de error
                MessageBox.Show("Debes escribir un número válido.")
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        ' Convierte la entrada a un número decimal
        Dim traspasolbs As Decimal  ' Declaración de la variable

        If Not Decimal.TryParse(CStr(resultado_Libras_Transpasadas), traspasolbs) Then
            MsgBox("error")
        Else

            ' Example: stock 40 with a return of 10 leaves 30 lb, or 13.608 kg.
            If resultado_Libras_Transpasadas >= 0 And LblsProceso >= resultado_Libras_Transpasadas Then

                LblsProcesados = CDec(LblsProceso - resultado_Libras_Transpasadas)

                Dim conx As New SqlClient.SqlConnection
                Dim cmx As SqlClient.SqlCommand
                Dim registrox As SqlClient.SqlDataReader
                conx.ConnectionString = conection
                conx.Open()

                cmx = New SqlClient.SqlCommand("SELECT  * FROM Catalogo_Productos where Nombre_Producto = @producto", conx)
                cmx.Parameters.AddWithValue("@producto", LblProducto.Text)
                registrox = cmx.ExecuteReader

                While registrox.Read
                    idproducto = registrox.Item(0)

                End While

                conx.Close()

                Dim con As New SqlClient.SqlConnection
                Dim cm As SqlClient.SqlCommand
                con.ConnectionString = conection
                con.Open()
                ' No identity is read back, since nothing links to the new row.
                cm = New SqlClient.SqlCommand("INSERT INTO DevolucionesProduccion(Fecha_Devolucion, Id_Producto, Producto, Lote, Saco, Libras, IExistencia) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "'," & idproducto & ", @producto, @lote, @saco, " & resultado_Libras_Transpasadas & ", " & existencia & ")", con)
                cm.Parameters.AddWithValue("@producto", LblProducto.Text)
                cm.Parameters.AddWithValue("@lote", If(batch, ""))
                cm.Parameters.AddWithValue("@saco", If(Saco, ""))
                cm.ExecuteNonQuery()
                con.Close()

                Dim kgtraspasadas As Decimal = CDec(Format(CDbl(resultado_Libras_Transpasadas) * 0.4536, "#.000"))
                Dim KgsDisponibles As Decimal = CDec(LblsProcesados * 0.4536)

                Dim con2 As New SqlClient.SqlConnection
                Dim cm2 As SqlClient.SqlCommand
                con2.ConnectionString = conection
                con2.Open()
                ' The source stock becomes the grid's stock minus the returned pounds.
                cm2 = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & LblsProcesados & ", ExistenciaKGS = " & KgsDisponibles & " where id_Existencia = " & existencia & "", con2)
                cm2.ExecuteNonQuery()
                con2.Close()

                consulta_lotes()
                MsgBox("Proceso realizado con exito", MsgBoxStyle.Information)

            Else
                MsgBox("Existencia insuficiente, favor de verificar", MsgBoxStyle.YesNoCancel)
            End If

        End If
        ' Closes after success, refusal or a parse error.
        Me.Close()

    End Sub

    ''' <summary>
    ''' The same transfer as BtnRendiemineto_Click, but using TraspasosLAB and the LABORATORIO
    ''' warehouse.
    ''' </summary>
    Private Sub BtnRendimientoLab_Click(sender As Object, e As EventArgs) Handles BtnRendimientoLab.Click
        Dim idproducto As Integer = 0
        Dim diferencia As Decimal = 0
        Dim producto As String = ""
        Dim presentacion As String = ""
        Dim cantLibras As Decimal = 0
        Dim Fecha As Date = Today
        Dim lbs_Invent As Decimal = 0
        Dim kls_Invent As Decimal = 0
        Dim FechaSalx As String
        Dim LbsTraspasadas As Decimal = 0
        Dim kls As Decimal = 0


        Dim Concepto_op As String = ""
        Dim almacen1 As String = ""
        Dim subalmacen1 As String = ""
        Dim existe As Integer = 0

        Dim existencia As Integer = Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value
        Dim LblsProceso As Decimal = Datos_Lotes.Item(5, Datos_Lotes.CurrentRow.Index).Value
        Dim batch As String = Datos_Lotes.Item(3, Datos_Lotes.CurrentRow.Index).Value
        Saco = Datos_Lotes.Item(4, Datos_Lotes.CurrentRow.Index).Value
        ' Column 6 must read 'PRODUCCIÓN' for the transfer to go ahead.
        Concepto_op = Datos_Lotes.Item(6, Datos_Lotes.CurrentRow.Index).Value
        Dim sumar As Decimal = 0
        Dim LblsProcesados As Decimal = 0
        Dim DisponibleI_D As Decimal = 0
        Dim resultado_Libras_Transpasadas As Decimal  ' Declaración de la variable

        Dim Libras_Traspasadas = InputBox("Escribe la Cantidad...", , "0")

        If Not Libras_Traspasadas = "" Then

            If Decimal.TryParse(Libras_Traspasadas, resultado_Libras_Transpasadas) Then
            Else
                ' Si la conversión no fue exitosa, muestra un mensaje de error
                MessageBox.Show("Debes escribir un número válido.")
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        ' Convierte la entrada a un número decimal
        Dim traspasolbs As Decimal  ' Declaración de la variable

        If Not Decimal.TryParse(CStr(resultado_Libras_Transpasadas), traspasolbs) Then
            MsgBox("error")
        Else

            ' Same checks as for I+D: a non-negative amount no larger than the stock, and only
            ' from the accented PRODUCCIÓN warehouse.
            If resultado_Libras_Transpasadas >= 0 And LblsProceso >= resultado_Libras_Transpasadas And Concepto_op = "PRODUCCIÓN" Then

                LblsProcesados = CDec(LblsProceso - resultado_Libras_Transpasadas)

                Dim conx As New SqlClient.SqlConnection
                Dim cmx As SqlClient.SqlCommand
                Dim registrox As SqlClient.SqlDataReader
                conx.ConnectionString = conection
                conx.Open()

                cmx = New SqlClient.SqlCommand("SELECT  * FROM Catalogo_Productos where Nombre_Producto = @producto", conx)
                cmx.Parameters.AddWithValue("@producto", LblProducto.Text)
                registrox = cmx.ExecuteReader

                While registrox.Read
                    idproducto = registrox.Item(0)

                End While

                conx.Close()

                Dim kgtraspasadas As Decimal = CDec(Format(CDbl(resultado_Libras_Transpasadas) * 0.4536, "#.000"))
                Dim KgsDisponibles As Decimal = CDec(LblsProcesados * 0.4536)

                Dim conxProduc As New SqlClient.SqlConnection
                conxProduc.ConnectionString = conection
                conxProduc.Open()

                Dim cmProduccion As New SqlClient.SqlCommand

                Dim cm2C As New SqlClient.SqlConnection
                cm2C.ConnectionString = conection
                cm2C.Open()

                ' Counts today's lab transfers of the same product, lot and sack to choose between
                ' a new lab existence and topping up today's existing one.
                Dim comando2 As New SqlClient.SqlCommand("SELECT count(*) FROM TraspasosLAB where Fecha_Salida = '" & Format(Fecha, "yyyy/MM/dd") & "' and  Id_Producto = " & idproducto & " and Lote = @lote and Saco = @saco", cm2C)
                comando2.Parameters.AddWithValue("@lote", If(batch, ""))
                comando2.Parameters.AddWithValue("@saco", If(Saco, ""))
                Dim resultadoComando As Integer = comando2.ExecuteScalar()
                cm2C.Close()

                If resultadoComando = 0 Then

                    cmProduccion = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & LblsProcesados & ", ExistenciaKGS = " & KgsDisponibles & " where id_Existencia = " & existencia & "", conxProduc)
                    cmProduccion.ExecuteNonQuery()

                    ' The new lab existence is dated today. SCOPE_IDENTITY returns its id for
                    ' Existencia_Generada.
                    cmProduccion = New SqlClient.SqlCommand("INSERT INTO Existencias(Id_Producto, Lote , Existencia, FechaIngreso, Id_Documento, Estatus, Desecho, ExistenciaKGS, Almacen, NoSaco) VALUES (" & idproducto & ",@lote, " & resultado_Libras_Transpasadas & ", '" & Format(Fecha, "yyyy/MM/dd") & "', " & 0 & ", " & 0 & ", " & 0 & ", " & kgtraspasadas & ",'LABORATORIO', @saco) SELECT SCOPE_IDENTITY()", conxProduc)
                    cmProduccion.Parameters.AddWithValue("@lote", If(batch, ""))
                    cmProduccion.Parameters.AddWithValue("@saco", If(Saco, ""))

                    Dim valorex As Integer = cmProduccion.ExecuteScalar()

                    conxProduc.Close()
                    Dim conx1 As New SqlClient.SqlConnection
                    Dim cmx1 As SqlClient.SqlCommand
                    conx1.ConnectionString = conection
                    conx1.Open()

                    cmx1 = New SqlClient.SqlCommand("INSERT INTO TraspasosLAB(Fecha_Salida, Id_Producto, Producto, Lote, Saco, Libras, IExistencia) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "'," & idproducto & ", @producto, @lote, @saco, " & resultado_Libras_Transpasadas & ", " & existencia & ") SELECT SCOPE_IDENTITY()", conx1)
                    cmx1.Parameters.AddWithValue("@producto", LblProducto.Text)
                    cmx1.Parameters.AddWithValue("@lote", If(batch, ""))
                    cmx1.Parameters.AddWithValue("@saco", If(Saco, ""))
                    Dim transpasoid As Integer = cmx1.ExecuteScalar()
                    conx1.Close()

                    conx1.Open()
                    ' The history records origin EXISTENCIA and destination LABORATORIO for the
                    ' new existence.
                    cmx1 = New SqlClient.SqlCommand("INSERT INTO Historial_Traspasos(Fecha_Traspaso, Id_Existencia, Libras, Origen, Destino, Concepto, Existencia_Generada, Id_Traspaso) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "'," & existencia & ", " & resultado_Libras_Transpasadas & ", 'EXISTENCIA', 'LABORATORIO', 'TRASPASO', " & valorex & ", " & transpasoid & ")", conx1)
                    cmx1.ExecuteNonQuery()
                    conx1.Close()

                    MsgBox("Proceso realizado con exito", MsgBoxStyle.Information)

                Else

                    ' Answering No closes conxProduc and changes nothing.
                    If MsgBox("el producto ya esta en la lista, ¿Deseas agregarlo, se actualizaran las existencias?", vbYesNo) = vbYes Then

                        cmProduccion = New SqlClient.SqlCommand("UPDATE Existencias SET Existencia = " & LblsProcesados & ", ExistenciaKGS = " & KgsDisponibles & " where id_Existencia = " & existencia & "", conxProduc)
                        cmProduccion.ExecuteNonQuery()

                        ' Obtener el existente en el almacé
                        Dim cmA3 As New SqlClient.SqlConnection
                        cmA3.ConnectionString = conection
                        cmA3.Open()

                        ' Finds today's LABORATORIO existence for the same lot and sack. The last
                        ' match wins.
                        Dim comandoId As New SqlClient.SqlCommand("SELECT * from Existencias  where  Id_Producto = " & idproducto & " and Lote = @lote and NoSaco = @saco and Almacen = 'LABORATORIO' and FechaIngreso = '" & Format(Fecha, "yyyy/MM/dd") & "' ", cmA3)
                        comandoId.Parameters.AddWithValue("@lote", If(batch, ""))
                        comandoId.Parameters.AddWithValue("@saco", If(Saco, ""))
                        Dim readmerma As SqlClient.SqlDataReader = comandoId.ExecuteReader

                        While readmerma.Read()

                            existe = readmerma.Item(0)
                            DisponibleI_D = readmerma.Item(3)
                            KgsDisponibles = readmerma.Item(8)
                        End While

                        cmA3.Close()

                        ' Example: 7 lb already in the lab plus 3 gives 10 lb and 4.536 kg, both
                        ' rounded to three decimals.
                        Dim diponible31 As Decimal = CDec(Format(resultado_Libras_Transpasadas + DisponibleI_D, "#.###"))
                        Dim disponible32 As Decimal = CDec(Format(diponible31 * 0.4536, "#.###"))

                        cmProduccion = New SqlClient.SqlCommand("UPDATE Existencias  SET Existencia = " & diponible31 & ", ExistenciaKGS = " & disponible32 & "  where Id_Existencia = " & existe & "", conxProduc)
                        cmProduccion.ExecuteNonQuery()
                        conxProduc.Close()

                        Dim conx1 As New SqlClient.SqlConnection
                        Dim cmx1 As SqlClient.SqlCommand
                        conx1.ConnectionString = conection
                        conx1.Open()

                        cmx1 = New SqlClient.SqlCommand("INSERT INTO TraspasosLAB(Fecha_Salida, Id_Producto, Producto, Lote, Saco, Libras, IExistencia) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "'," & idproducto & ", @producto, @lote, @saco, " & resultado_Libras_Transpasadas & ", " & existencia & ") SELECT SCOPE_IDENTITY()", conx1)
                        cmx1.Parameters.AddWithValue("@producto", LblProducto.Text)
                        cmx1.Parameters.AddWithValue("@lote", If(batch, ""))
                        cmx1.Parameters.AddWithValue("@saco", If(Saco, ""))
                        Dim transpasoid As Integer = cmx1.ExecuteScalar()

                        conx1.Close()

                        conx1.Open()
                        ' This history entry points at the existing lab existence.
                        cmx1 = New SqlClient.SqlCommand("INSERT INTO Historial_Traspasos(Fecha_Traspaso, Id_Existencia, Libras, Origen, Destino, Concepto, Id_Traspaso, Existencia_Generada) VALUES ('" & Format(Fecha, "yyyy/MM/dd") & "'," & existencia & ", " & resultado_Libras_Transpasadas & ", 'EXISTENCIA', 'LABORATORIO', 'TRASPASO', " & transpasoid & ", " & existe & ")", conx1)
                        cmx1.ExecuteNonQuery()
                        conx1.Close()

                        MsgBox("Proceso realizado con exito", MsgBoxStyle.Information)

                    Else
                        conxProduc.Close()
                    End If
                End If

                consulta_lotes()

            Else
                MsgBox("Existencia insuficiente, favor de verificar", MsgBoxStyle.YesNoCancel)
            End If

        End If

        ' Closes after every path except the two early Exit Sub exits.
        Me.Close()

    End Sub
End Class
