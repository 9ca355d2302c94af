''' <summary>
''' Shows stock for the product typed into one of two capture forms and hands the chosen row back to
''' that form. On Load, formato_lotes builds an eight-column grid and consulta_lotes fills it,
''' picking its query by the shared BusquedaProducto value. "CAPTURASALIDA2" gives a single totals
''' row for almacen 'PT', while "CAPTURASALIDA" gives one row per Existencias record with stock
''' above zero. A double-click on a cell, or on the text box the grid shows while editing, copies
''' that row into the calling form, enables or disables its entry controls by the stock value, and
''' closes this window. Both steps read BusquedaProducto, so it must be set before this form loads.
''' </summary>
Public Class FrmExistencias
    ''' <summary>
    ''' Product Id found by name in Catalogo_Productos; if the name matches no catalog row, it keeps
    ''' the value it had before.
    ''' </summary>
    Dim Iproducto As Integer = 0
    Dim Iexistencia As Integer = 0
    Dim ExistnciaKgpzas As Decimal = 0.0
    Dim producto As String = ""
    ''' <summary>
    ''' Declared WithEvents so the DoubleClick handler follows whichever editing text box was last
    ''' assigned in EditingControlShowing.
    ''' </summary>
    Private WithEvents cellTextBox As DataGridViewTextBoxEditingControl
    Dim LblsProceso As Decimal = 0.0
    Dim LblsProcesados As Decimal = 0.0
    ''' <summary>
    ''' The double-clicked row becomes the current row first: under Mono the cell left in edit mode
    ''' (EditOnEnter) keeps the current row from following the mouse until its edit is cancelled. A
    ''' double-click on a header acts on the selected row. The window closes afterwards in every mode.
    ''' </summary>
    Private Sub Datos_Lotes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Lotes.CellDoubleClick
        Datos_Lotes.CancelEdit()
        If e.RowIndex >= 0 Then Datos_Lotes.CurrentCell = Datos_Lotes.Item(0, e.RowIndex)
        If BusquedaProducto = "CAPTURASALIDA2" Then
            With FrmCapturaSalida2
                ' In this mode the grid holds only the totals row: column 2 is "NA", column 3 the
                ' summed CANTIDAD, column 4 the summed CANTIDADLBS.
                .TxtLote.Text = Datos_Lotes.Item(2, Datos_Lotes.CurrentRow.Index).Value
                .TxtExistencia.Text = Datos_Lotes.Item(3, Datos_Lotes.CurrentRow.Index).Value
                .TxtExistenciaLBS.Text = Datos_Lotes.Item(4, Datos_Lotes.CurrentRow.Index).Value
                ' The text is converted to a number for the comparison, so a total of zero or
                ' below disables quantity entry and shows the warning.
                If .TxtExistencia.Text > 0 Then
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
        ElseIf BusquedaProducto = "CAPTURASALIDA" Then
            With FrmCapturaSalida
                ' folio takes the ID column, which is the first field of the Existencias record.
                folio = Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value
                .TxtLote.Text = Datos_Lotes.Item(2, Datos_Lotes.CurrentRow.Index).Value
                ' The columns are read out of order. For a row added with reader fields
                ' (0,4,2,10,8,3,5,9), stock comes from column 5 (reader 3), kg/pieces from column
                ' 4 (reader 8) and saco from column 3 (reader 10).
                .TxtExistencia.Text = Datos_Lotes.Item(5, Datos_Lotes.CurrentRow.Index).Value
                .TxtKgsPzas.Text = Datos_Lotes.Item(4, Datos_Lotes.CurrentRow.Index).Value
                .TxtSaco.Text = Datos_Lotes.Item(3, Datos_Lotes.CurrentRow.Index).Value
                If .TxtExistencia.Text > 0 Then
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
        End If

        ' Reached in every case, including when BusquedaProducto matches neither mode and nothing
        ' is copied.
        Close()
    End Sub
    Private Sub formato_lotes()
        With Datos_Lotes

            ' Clearing the columns as well as the rows lets this run again. consulta_lotes calls
            ' it after Load already has, which empties the grid before the totals row is added.
            .Rows.Clear()
            .Columns.Clear()
            ' Several columns share a name, so the rest of the form addresses cells only by index.
            ' The order of these Add calls fixes the indexes the double-click reads.
            .Columns.Add("FECHA", "ID")
            .Columns.Add("FECHA", "FECHA LOTE")
            .Columns.Add("LOTE", "LOTE")
            .Columns.Add("LOTE", "No. SACO")
            .Columns.Add("LBLS", "EXISTENCIAS")
            .Columns.Add("LBLS", "EXISTENCIAS LIBRAS")
            .Columns.Add("FECHA", "FOLIO DOCUMENTO")
            .Columns.Add("FECHA", "DOCUMENTO")
            .Columns(0).Width = 80
            .Columns(1).Width = 90
            .Columns(2).Width = 90
            .Columns(3).Width = 90
            .Columns(4).Width = 90
            .Columns(5).Width = 90
            ' Column 7 keeps the grid's default width.
            .Columns(6).Width = 250
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub
    Private Sub consulta_lotes()
        Dim reader As SqlClient.SqlDataReader
        Dim cantidad As Decimal = 0.0
        Dim cantidadlbs As Decimal = 0.0
        Dim lbs As Decimal = 0.0
        Dim lote As String = ""
        Dim fecha As Date
        Dim almacen As String = ""
        Dim tmpsaco As Decimal = 0.0
        Dim tmpcantidad As Decimal = 0.0
        Dim tmpcantidadlbs As Decimal = 0.0
        Dim tmpsaco2 As Decimal = 0.0
        Dim pasando As Integer = 0
        If BusquedaProducto = "CAPTURASALIDA2" Then
            producto = FrmCapturaSalida2.TxtProducto.Text
            almacen = FrmCapturaSalida2.cmbalmacen.Text
            Call formato_lotes()
            Dim Cnconsulta_prod As New SqlClient.SqlConnection
            Cnconsulta_prod.ConnectionString = conection
            Cnconsulta_prod.Open()
            Dim Cmconsulta_prod As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", Cnconsulta_prod)
            Cmconsulta_prod.Parameters.AddWithValue("@producto", producto)
            Dim rreader As SqlClient.SqlDataReader = Cmconsulta_prod.ExecuteReader()
            ' If several catalog rows share the name, the last one read decides Iproducto.
            While rreader.Read()
                Iproducto = rreader(0)
            End While
            Cnconsulta_prod.Close()
            Dim Cnconsulta As New SqlClient.SqlConnection
            Cnconsulta.ConnectionString = conection
            Cnconsulta.Open()
            ' SUM without GROUP BY always returns exactly one row, so this mode shows one line,
            ' not one per lot.
            Dim Cmconsulta As New SqlClient.SqlCommand("SELECT  SUM(CANTIDAD), SUM(CANTIDADLBS) FROM Movimientos_Inventario   where Id_Producto  =  @idproducto  and almacen = 'PT'", Cnconsulta)
            Cmconsulta.Parameters.AddWithValue("@idproducto", Iproducto)
            reader = Cmconsulta.ExecuteReader()

            While reader.Read()
                ' A product with no PT movement sums to NULL: its stock is 0.
                tmpcantidad = If(IsDBNull(reader(0)), 0, reader(0))
                tmpsaco = If(IsDBNull(reader(1)), 0, reader(1))
                ' Only the first five columns are filled. Sums of 12 and 26.4 land in columns 3
                ' and 4, then in TxtExistencia and TxtExistenciaLBS.
                Datos_Lotes.Rows.Add("", "NA", "NA", tmpcantidad, tmpsaco)
            End While
            Cnconsulta.Close()
        ElseIf BusquedaProducto = "CAPTURASALIDA" Then
            ' Unlike the other branch, formato_lotes is not called here; the columns built during
            ' Load are used.
            producto = FrmCapturaSalida.TxtProducto.Text
            Dim Cnconsulta_prod As New SqlClient.SqlConnection
            Cnconsulta_prod.ConnectionString = conection
            Cnconsulta_prod.Open()
            Dim Cmconsulta_prod As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", Cnconsulta_prod)
            Cmconsulta_prod.Parameters.AddWithValue("@producto", producto)
            Dim rreader As SqlClient.SqlDataReader = Cmconsulta_prod.ExecuteReader()
            While rreader.Read()
                Iproducto = rreader(0)
            End While
            Cnconsulta_prod.Close()
            Dim Cnconsulta As New SqlClient.SqlConnection
            Cnconsulta.ConnectionString = conection
            Cnconsulta.Open()
            ' Concatenating the literal 0 yields "Existencia > 0", so lots with no stock are never
            ' listed.
            Dim Cmconsulta As New SqlClient.SqlCommand("SELECT * FROM Existencias   where Id_Producto  =  @idproducto  and Existencia > " & 0 & "", Cnconsulta)
            Cmconsulta.Parameters.AddWithValue("@idproducto", Iproducto)
            reader = Cmconsulta.ExecuteReader()
            While reader.Read()

                ' The date is formatted as yyyy-MM-dd text. The other fields go into the grid in
                ' the positional order that the double-click handler expects.
                Datos_Lotes.Rows.Add(reader(0), Format(reader(4), "yyyy-MM-dd"), reader(2), reader(10), reader(8), reader(3), reader(5), reader(9))

            End While
            Cnconsulta.Close()
        End If
    End Sub
    ''' <summary>
    ''' The columns must exist before consulta_lotes adds rows, hence this order.
    ''' </summary>
    Private Sub FrmExistencias_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call formato_lotes()
        Call consulta_lotes()
    End Sub

    ' The cell being edited (EditOnEnter) takes a double-click's second click: it picks its row too.
    Private Sub Datos_Lotes_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles Datos_Lotes.EditingControlShowing
        ' TryCast gives Nothing for editors that are not text boxes, which leaves no double-click
        ' handler attached.
        cellTextBox = TryCast(e.Control, DataGridViewTextBoxEditingControl)
    End Sub

    Private Sub cellTextBox_DoubleClick(sender As Object, e As EventArgs) Handles cellTextBox.DoubleClick
        ' The event arguments are built from the current cell, so the row index passed is that of
        ' the cell being edited.
        Datos_Lotes_CellDoubleClick(Datos_Lotes, New DataGridViewCellEventArgs(Datos_Lotes.CurrentCell.ColumnIndex, Datos_Lotes.CurrentCell.RowIndex))
    End Sub

    Private Sub Datos_Lotes_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Lotes.CellContentClick

    End Sub
End Class
