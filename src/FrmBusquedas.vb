Imports System.Data.SqlClient
Imports System.Data.SqlClient.SqlConnection
Imports System.Data.SqlClient.SqlDataReader
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
''' <summary>
''' Search form for salidas and traspasos of finished product. Choosing a type enables the lote, a
''' lote loads the products, and a product loads the presentations. Search fills DGVBusqueda, and
''' export writes matching rows to a new Excel sheet.
''' </summary>
Public Class FrmBusquedas
    ''' <summary>
    ''' Starts from the cleared state, with focus on CmbTipo, the only filter enabled at first.
    ''' </summary>
    Private Sub FrmBusquedas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Limpiar also removes every grid column, so the grid has no columns until the first
        ' search, when FormatoBusqueda builds them. Setting CmbTipo.SelectedIndex to -1 inside
        ' Limpiar can raise CmbTipo_SelectedIndexChanged, and Limpiar then disables TxtLote again,
        ' so the form opens with only the type combo usable whichever way the event fires.
        Limpiar()
        CmbTipo.Focus()
    End Sub

    ''' <summary>
    ''' Fills CmbProducto with the products of the chosen type whose lote starts with TxtLote. It
    ''' runs on every change to TxtLote, so each keystroke makes one database round trip. The list
    ''' is always cleared first and stays empty until both a type and a lote are given.
    ''' </summary>
    Private Sub LLenarComboProducto()
        ' The list is cleared at the start, so each keystroke in TxtLote replaces the entries
        ' instead of adding to them. If the lote matches nothing, or CmbTipo.Text is not one of
        ' the three literals tested below, the combo is left empty.
        CmbProducto.Items.Clear()
        ' VB's And evaluates both comparisons, which costs nothing here because both are plain
        ' string tests. An empty lote never reaches the database, because LIKE '%' would match
        ' every lote.
        If TxtLote.Text <> "" And CmbTipo.Text <> "" Then
            ' The three branches differ only in which detail tables they read and in which column,
            ' Producto or Formula, fills the list. Adding a new type means adding a branch here,
            ' in LlenarComboPresentacion, in BuscarSalidasTraspasos and in BtnExportar_Click.
            If CmbTipo.Text = "Salidas" Then
                ' Any error from the connection or the query ends in the Catch below, which shows
                ' its message, leaving the list as filled so far.
                Try
                    ' conection is the connection string used by every query in this form, so the
                    ' product list, the presentations, the grid and the export all read from the
                    ' same database.
                    Dim cnn As New SqlConnection
                    cnn.ConnectionString = conection
                    cnn.Open()
                    ' UNION drops repeats, so a product found in more than one table or lote shows
                    ' once. @lote appears three times but is a single parameter.
                    Dim com As New SqlCommand(" select distinct(Producto) from Detalle_SalidaPTDesecho where Lote like @lote " & _
                " union " & _
                " select distinct(Producto) from Detalle_SalidaPTReproceso where Lote like @lote " & _
                " union " & _
                " select distinct(Producto) from Detalle_SalidaPTPulpa where Lote like @lote ", cnn)
                    ' The lote is a prefix match. Typing L23 gives the pattern L23%, which matches
                    ' L23, L230 and L23-A but not AL23. A % or _ typed by the user also acts as a
                    ' LIKE wildcard.
                    com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                    ' ExecuteReader streams the rows, and the loop below adds each one to the
                    ' combo as it arrives. This union has no ORDER BY, so the query does not fix
                    ' the order of the products; only the combined branch further down sorts its
                    ' list.
                    Dim readerComandos As SqlDataReader = com.ExecuteReader
                    While readerComandos.Read
                        ' The reader looks the column up by the name that the first select of the
                        ' union gives it. Renaming or aliasing the column in that first select
                        ' means changing this string too. Each item is added as the raw database
                        ' value.
                        CmbProducto.Items.Add(readerComandos.Item("Producto"))
                    End While
                    ' Closing the connection also ends the reader that is still open on it. On the
                    ' normal path this is where the connection is released for this branch.
                    cnn.Close()
                Catch ex As Exception
                    ' The user sees only the exception text. The method then returns with whatever
                    ' entries were added before the error, and the combo stays enabled, because
                    ' TxtLote_TextChanged enabled it before calling here.
                    MsgBox(ex.Message)
                End Try
            ElseIf CmbTipo.Text = "Traspasos" Then
                Try
                    ' Using disposes the connection when the block exits, also when the query
                    ' throws, so the Catch below runs after the connection has already been
                    ' released.
                    Using cnn As New SqlConnection
                    cnn.ConnectionString = conection
                    cnn.Open()
                    ' Transfer detail tables are searched by Formula. It fills the same combo, and
                    ' later queries compare the chosen text with Formula.
                    Dim com As New SqlCommand(" select distinct(Formula) from Detalle_TraspasosPT where Lote like @lote " & _
                    " union " & _
                    " select distinct(Formula) from Detalle_TraspasosPTPulpa where Lote like @lote " & _
                    " union " & _
                    " select distinct(Formula) from Detalle_TraspasosPTReproceso2 where Lote like @lote ", cnn)
                    ' This uses the same prefix rule as the salidas branch. The typed lote plus %
                    ' is one parameter shared by all three selects.
                    com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                    Dim readerComandos As SqlDataReader = com.ExecuteReader
                    While readerComandos.Read
                        ' The entries added here are Formula values. For this type,
                        ' LlenarComboPresentacion and BuscarSalidasTraspasos test Formula =
                        ' @producto, so the chosen item is compared against the same column it
                        ' came from.
                        CmbProducto.Items.Add(readerComandos.Item("Formula"))
                    End While
                    cnn.Close()
                    End Using
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            ElseIf CmbTipo.Text = "Salidas/Traspasos" Then
                Try
                    ' This branch unions the three salidas tables and the three transfer tables.
                    ' One combo can therefore hold product names from salidas next to formula
                    ' values from transfers, and a text found in both families is listed once.
                    Using cnn As New SqlConnection
                    cnn.ConnectionString = conection
                    cnn.Open()
                    ' Each select aliases its column as X, so one name covers both Producto and
                    ' Formula. The reader and ORDER BY both use that name, which a union takes
                    ' from its first select.
                    Dim com As New SqlCommand(" select distinct(Producto) AS X from Detalle_SalidaPTDesecho where Lote like @lote " & _
                    " union " & _
                    " select distinct(Producto) AS X from Detalle_SalidaPTReproceso where Lote like @lote " & _
                    " union " & _
                    " select distinct(Producto) AS X from Detalle_SalidaPTPulpa where Lote like @lote " & _
                    " union " & _
                    " select distinct(Formula) AS X from Detalle_TraspasosPT where Lote like @lote " & _
                    " union " & _
                    " select distinct(Formula) AS X from Detalle_TraspasosPTPulpa where Lote like @lote " & _
                    " union " & _
                    " select distinct(Formula) AS X from Detalle_TraspasosPTReproceso2 where Lote like @lote " & _
                    " order by X ", cnn)
                    com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                    Dim readerComandos As SqlDataReader = com.ExecuteReader
                    While readerComandos.Read
                        ' X is the alias from the first select. With ORDER BY X the list is sorted
                        ' by that value, so entries read from different tables come out in one
                        ' sequence. For example, texts B, A and C coming from three tables are
                        ' listed as A, B, C.
                        CmbProducto.Items.Add(readerComandos.Item("X"))
                    End While
                    cnn.Close()
                    End Using
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills CmbPresentacion for the chosen type, lote prefix and exact product, in descending text
    ''' order. The list stays empty if any of the three is missing.
    ''' </summary>
    Private Sub LlenarComboPresentacion()
        ' Clearing first means that a new product choice never mixes its presentations with those
        ' of the previous product.
        CmbPresentacion.Items.Clear()
        ' The product must be chosen too. CmbProducto_SelectedIndexChanged calls this method on
        ' every index change, and when CmbProducto.Text is blank at that moment the list simply
        ' stays empty.
        If TxtLote.Text <> "" And CmbTipo.Text <> "" And CmbProducto.Text <> "" Then
            If CmbTipo.Text = "Salidas" Then
                Try
                    Using cnn As New SqlConnection
                    cnn.ConnectionString = conection
                    cnn.Open()
                    ' @lote keeps the prefix match used for the product list. A presentation is
                    ' therefore offered if it occurs for this product in any lote that starts with
                    ' the typed text, not just in one lote. For example, typing L2 with data in
                    ' lotes L21 and L22 lists presentations from both.
                    Dim com As New SqlCommand(" select distinct(Presentacion)  from Detalle_SalidaPTDesecho where Lote like @lote and Producto = @producto " & _
                    " union " & _
                    " select distinct(Presentacion) from Detalle_SalidaPTReproceso where Lote like @lote and Producto = @producto " & _
                    " union " & _
                    " select distinct(Presentacion) from Detalle_SalidaPTPulpa where Lote like @lote and Producto = @producto " & _
                    " order by Presentacion desc ", cnn)
                    com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                    ' @producto is an exact match against the chosen item. That item came from a
                    ' query with the same type and lote prefix, so at least one row matched when
                    ' the product list was built, unless the data has changed since then.
                    com.Parameters.AddWithValue("@producto", CmbProducto.Text)
                    Dim readerComandos As SqlDataReader = com.ExecuteReader
                    While readerComandos.Read
                        CmbPresentacion.Items.Add(readerComandos.Item("Presentacion"))
                    End While
                    cnn.Close()
                    End Using
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            ElseIf CmbTipo.Text = "Traspasos" Then
                Try
                    Using cnn As New SqlConnection
                    cnn.ConnectionString = conection
                    cnn.Open()
                    ' The chosen product text is compared with Formula here, since the transfer
                    ' tables are searched by that column.
                    Dim com As New SqlCommand(" select distinct(Presentacion) from Detalle_TraspasosPT where Lote like @lote and Formula = @producto " & _
                    " union " & _
                    " select distinct(Presentacion) from Detalle_TraspasosPTPulpa where Lote like @lote and Formula = @producto " & _
                    " union " & _
                    " select distinct(Presentacion) from Detalle_TraspasosPTReproceso2 where Lote like @lote and Formula = @producto " & _
                    " order by Presentacion desc ", cnn)
                    com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                    ' Here too the chosen item is matched exactly, and the lote is still a prefix.
                    ' In all three branches the same three pieces of state decide the result:
                    ' CmbTipo, TxtLote and CmbProducto.
                    com.Parameters.AddWithValue("@producto", CmbProducto.Text)
                    Dim readerComandos As SqlDataReader = com.ExecuteReader
                    While readerComandos.Read
                        CmbPresentacion.Items.Add(readerComandos.Item("Presentacion"))
                    End While
                    cnn.Close()
                    End Using
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            ElseIf CmbTipo.Text = "Salidas/Traspasos" Then
                Try
                    Try
                        Using cnn As New SqlConnection
                        cnn.ConnectionString = conection
                        cnn.Open()
                        ' Six selects share one ORDER BY, so presentations from both families are
                        ' sorted together, and a presentation present in both salidas and
                        ' transfers appears once.
                        Dim com As New SqlCommand(" select distinct(Presentacion) from Detalle_SalidaPTDesecho where Lote like @lote and Producto = @producto " & _
                        " union " & _
                        " select distinct(Presentacion) from Detalle_SalidaPTReproceso where Lote like @lote and Producto = @producto " & _
                        " union " & _
                        " select distinct(Presentacion) from Detalle_SalidaPTPulpa where Lote like @lote and Producto = @producto " & _
                        " union " & _
                        " select distinct(Presentacion) from Detalle_TraspasosPT where Lote like @lote and Formula = @producto " & _
                        " union " & _
                        " select distinct(Presentacion) from Detalle_TraspasosPTPulpa where Lote like @lote and Formula = @producto " & _
                        " union " & _
                        " select distinct(Presentacion) from Detalle_TraspasosPTReproceso2 where Lote like @lote and Formula = @producto " & _
                        " order by Presentacion desc ", cnn)
                        com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                        ' Each named parameter is declared once even though it appears six times
                        ' in the SQL text, and SQL Server binds every occurrence to the same
                        ' value.
                        com.Parameters.AddWithValue("@producto", CmbProducto.Text)
                        Dim readerComandos As SqlDataReader = com.ExecuteReader
                        While readerComandos.Read
                            CmbPresentacion.Items.Add(readerComandos.Item("Presentacion"))
                        End While
                        cnn.Close()
                        End Using
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Puts the screen back to its starting state: no type, empty lists and lote, and only CmbTipo
    ''' usable. Removing the grid columns also removes every row.
    ''' </summary>
    Private Sub Limpiar()
        ' If clearing the selection raises CmbTipo_SelectedIndexChanged, that handler enables
        ' TxtLote again. The disabling steps below run after it, so they must stay after this line
        ' or TxtLote stays editable with no type chosen.
        CmbTipo.SelectedIndex = -1
        ' With no items there can be no selected item, so the Text of each DropDownList combo
        ' becomes empty. That is what the empty-field tests in BuscarSalidasTraspasos and
        ' BtnExportar_Click check.
        CmbProducto.Items.Clear()
        CmbPresentacion.Items.Clear()
        ' If TxtLote held text, Clear raises TxtLote_TextChanged, and its empty branch clears both
        ' lists and disables both combos. The lines below set the same state, so the result is the
        ' same whether or not the event fired.
        TxtLote.Clear()

        ' Both combos are disabled here as well as in TxtLote_TextChanged, because that handler
        ' does not run when TxtLote was already empty.
        CmbProducto.Enabled = False
        CmbPresentacion.Enabled = False
        TxtLote.Enabled = False

        ' Removing the columns, not only the rows, means nothing can be added to the grid until
        ' FormatoBusqueda runs again. Every search branch calls it before its first Rows.Add.
        DGVBusqueda.Columns.Clear()
    End Sub

    ''' <summary>
    ''' Runs on every text change, including the Clear calls in Limpiar and
    ''' CmbTipo_SelectedIndexChanged, where the empty branch runs. Presentations are cleared before
    ''' the products reload because they depend on the product.
    ''' </summary>
    Private Sub TxtLote_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtLote.TextChanged
        ' Every non-empty change takes this branch, including each typed character and each
        ' deletion that leaves some text. So the product list is rebuilt each time, and any
        ' earlier product choice is dropped.
        If TxtLote.Text <> "" Then
            ' The combo is enabled before the query runs, so it stays usable even when no product
            ' matches; it is then enabled but empty.
            CmbProducto.Enabled = True
            ' The presentations are cleared but not disabled here. The combo keeps the enabled
            ' state that the last product change gave it, with an empty list until a product is
            ' chosen again.
            CmbPresentacion.Items.Clear()
            LLenarComboProducto()
        Else
            ' An empty lote means no product can be looked up, so both lists are emptied and
            ' locked. Limpiar and CmbTipo_SelectedIndexChanged depend on this branch after they
            ' call TxtLote.Clear.
            CmbProducto.Items.Clear()
            CmbPresentacion.Items.Clear()
            CmbProducto.Enabled = False
            CmbPresentacion.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Presentation is enabled on any index change. If the product text is blank,
    ''' LlenarComboPresentacion leaves the list empty. With DropDownList style, Text is the chosen
    ''' item, so it is one of the values read from the database.
    ''' </summary>
    Private Sub CmbProducto_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbProducto.SelectedIndexChanged
        ' Enabling the combo before the fill lets the user open it as soon as a product is chosen,
        ' even when the presentation query returns nothing.
        CmbPresentacion.Enabled = True
        LlenarComboPresentacion()
    End Sub

    Private Sub BtnBuscar_Click(sender As System.Object, e As System.EventArgs) Handles BtnBuscar.Click
        ' Only the grid is refreshed here. BtnExportar_Click runs its own queries and never reads
        ' DGVBusqueda.
        BuscarSalidasTraspasos()
    End Sub

    Private Sub BtnLimpiar_Click(sender As System.Object, e As System.EventArgs) Handles BtnLimpiar.Click
        ' The same reset as on load: all filters are emptied, only CmbTipo is left usable, and the
        ' grid loses its columns and rows.
        Limpiar()
    End Sub

    ''' <summary>
    ''' A new type invalidates the lote, the lists and the results, so all of them are reset. The
    ''' user must type the lote again, which reloads the products for the new type.
    ''' </summary>
    Private Sub CmbTipo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbTipo.SelectedIndexChanged
        ' TxtLote becomes editable only once a type exists, because every product lookup in
        ' LLenarComboProducto depends on the type.
        TxtLote.Enabled = True
        CmbProducto.Items.Clear()
        CmbPresentacion.Items.Clear()
        ' If the lote held text, Clear raises TxtLote_TextChanged, whose empty branch repeats the
        ' clearing and disabling done around it. The two lines below cover the case where the lote
        ' was already empty and no event fires.
        TxtLote.Clear()
        CmbProducto.Enabled = False
        CmbPresentacion.Enabled = False
        ' The old results belong to the previous type, so the grid is emptied. The next search
        ' rebuilds the columns through FormatoBusqueda.
        DGVBusqueda.Columns.Clear()
    End Sub

    ''' <summary>
    ''' Rebuilt on every search, so earlier results are dropped. The column order must match the
    ''' argument order of DGVBusqueda.Rows.Add. The widths add up to 75 + 300 + 4 × 100 + 175 = 950
    ''' pixels, inside the 1020-pixel grid.
    ''' </summary>
    Private Sub FormatoBusqueda()
        'Formato de las columnas del DataGrid
        DGVBusqueda.Columns.Clear()
        ' Columns.Add takes the column name first and the header text second; here both are the
        ' same. The name is the key for lookups by name, and the header is the text the user sees.
        DGVBusqueda.Columns.Add("FECHA", "FECHA")
        DGVBusqueda.Columns.Add("PRODUCTO", "PRODUCTO")
        DGVBusqueda.Columns.Add("PRESENTACION", "PRESENTACION")
        DGVBusqueda.Columns.Add("LOTE", "LOTE")
        DGVBusqueda.Columns.Add("PIEZAS", "PIEZAS")
        DGVBusqueda.Columns.Add("LIBRAS", "LIBRAS")
        DGVBusqueda.Columns.Add("TIPO", "TIPO")
        ' Widths are set by index, so they follow the order of the Add calls above: index 0 is
        ' FECHA, 1 is PRODUCTO, and so on up to 6, TIPO. Reordering the Add lines without
        ' reordering these would put the widths on the wrong columns.
        DGVBusqueda.Columns(0).Width = 75
        DGVBusqueda.Columns(1).Width = 300
        DGVBusqueda.Columns(2).Width = 100
        DGVBusqueda.Columns(3).Width = 100
        DGVBusqueda.Columns(4).Width = 100
        DGVBusqueda.Columns(5).Width = 100
        DGVBusqueda.Columns(6).Width = 175
    End Sub

    ''' <summary>
    ''' The filters narrow in order: lote prefix, then exact product, then exact presentation. With
    ''' only a type chosen, every row of that type is listed. Any other mix of filled and empty
    ''' fields, or no type at all, leaves the grid as it was.
    ''' </summary>
    Private Sub BuscarSalidasTraspasos()
        ' One set of variables serves every branch and every row. Each row overwrites all seven
        ' before Rows.Add, so no value carries over from one row to the next.
        Dim FechaSalida As Date
        Dim Producto, Presentacion, Lote, Piezas, Libras, Tipo As String
        Producto = ""
        Presentacion = ""
        Lote = ""
        Piezas = ""
        Libras = ""
        Tipo = ""

        ' These literals must match the CmbTipo items set in the designer exactly, or no branch
        ' runs.
        If CmbTipo.Text = "Salidas" Then
            'Salidas
            If TxtLote.Text = "" And CmbProducto.Text = "" And CmbPresentacion.Text = "" Then

                ' FormatoBusqueda runs before the connection opens. If connecting or querying
                ' fails, the grid is left emptied with its headers and no rows, and the previous
                ' results are already gone.
                FormatoBusqueda()

                ' Using releases the connection when the block exits, also when a row conversion
                ' throws, but the exception itself still leaves this method.
                Using cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                ' UNION, not UNION ALL, merges the three result sets and drops repeats. Two detail
                ' lines with the same date, product, presentation, lote, pieces, pounds and type
                ' therefore show as one row. ORDER BY applies to the whole union, and TipoSalida
                ' is named by the first select.
                Dim com As New SqlCommand(" select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTDesecho as SD " + _
                "  inner join Detalle_SalidaPTDesecho as DSD " + _
                "  ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTReproceso as SR " + _
                "   inner join Detalle_SalidaPTReproceso as DSR " + _
                "  ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTPulpa as SP " + _
                "    inner join Detalle_SalidaPTPulpa as DSP " + _
                "  ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa " + _
                "   ORDER BY TipoSalida ", cnn)

                ' The reader is closed at its End Using, before cnn.Close runs on the connection
                ' it belongs to.
                Using readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    ' Values are read by position, so every select list must keep the order fecha,
                    ' product, presentation, lote, pieces, pounds, type. The date is turned into
                    ' text and converted back into a Date, so that conversion follows the current
                    ' culture. A NULL in any of the seven columns raises a conversion error here,
                    ' and this method has no handler for it.
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    ' Piezas and Libras are stored as text. A numeric database value is turned
                    ' into a string with the current culture, so 12.5 becomes "12,5" on a machine
                    ' whose decimal separator is a comma. The grid shows that text as it is.
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    ' Column 6 is TipoSalida, the value the union is sorted by, so all rows with
                    ' the same type text come out next to each other, whichever of the three
                    ' tables they came from.
                    Tipo = readerComandos(6)
                    ' In "dd/MM/yyyy" the slash is the culture's date separator, not a literal, so
                    ' the grid shows whatever separator the machine uses. Day and month are always
                    ' two digits. The argument order must match the columns built in
                    ' FormatoBusqueda.
                    DGVBusqueda.Rows.Add(Format(FechaSalida, "dd/MM/yyyy"), Producto, Presentacion, Lote, Piezas, Libras, Tipo)
                End While
                End Using
                ' Both this Close and the dispose at End Using release the connection; the dispose
                ' finds it already closed.
                cnn.Close()
                End Using
            ElseIf TxtLote.Text <> "" And CmbProducto.Text = "" And CmbPresentacion.Text = "" Then

                ' This is the lote-only search. It reads the same three salidas tables, limited to
                ' lotes that start with the typed text.
                FormatoBusqueda()

                ' This branch opens the connection directly, without Using. The cnn.Close at its
                ' end runs only if every step before it succeeds.
                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                ' Lote, Producto and Presentacion are written without a table alias, so each must
                ' exist in only one of the two joined tables. SQL Server rejects an unqualified
                ' column name that is found in both.
                Dim com As New SqlCommand(" select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTDesecho as SD " + _
                "  inner join Detalle_SalidaPTDesecho as DSD " + _
                "  ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho where Lote like @lote " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTReproceso as SR " + _
                "   inner join Detalle_SalidaPTReproceso as DSR " + _
                "  ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso where Lote like @lote " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTPulpa as SP " + _
                "    inner join Detalle_SalidaPTPulpa as DSP " + _
                "  ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa where Lote like @lote " + _
                " ORDER BY TipoSalida ", cnn)
                ' The WHERE is repeated in each select because a WHERE filters only the select it
                ' belongs to. Leaving it off one select would bring that table's rows in
                ' unfiltered.
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")

                ' The reader is not closed on its own; cnn.Close at the end of the branch closes
                ' it together with the connection.
                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    ' The grid uses the same date format in every branch, so a date reads the same
                    ' whichever filter produced it.
                    DGVBusqueda.Rows.Add(Format(FechaSalida, "dd/MM/yyyy"), Producto, Presentacion, Lote, Piezas, Libras, Tipo)
                End While
                cnn.Close()
            ElseIf TxtLote.Text <> "" And CmbProducto.Text <> "" And CmbPresentacion.Text = "" Then

                ' Lote plus product: a row must match the lote prefix and equal the chosen product
                ' exactly.
                FormatoBusqueda()

                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTDesecho as SD " + _
                "  inner join Detalle_SalidaPTDesecho as DSD " + _
                "  ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho where Lote like @lote and Producto = @producto " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTReproceso as SR " + _
                "   inner join Detalle_SalidaPTReproceso as DSR " + _
                "  ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso where Lote like @lote and Producto = @producto " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTPulpa as SP " + _
                "    inner join Detalle_SalidaPTPulpa as DSP " + _
                "  ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa where Lote like @lote and Producto = @producto " + _
                " ORDER BY TipoSalida ", cnn)
                ' Any new filter has to go into all three selects here, and into the matching
                ' query in BtnExportar_Click.
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                ' The product comes from CmbProducto.Text, which holds an item that
                ' LLenarComboProducto read from these same three tables for the same type and
                ' lote.
                com.Parameters.AddWithValue("@producto", CmbProducto.Text)

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    DGVBusqueda.Rows.Add(Format(FechaSalida, "dd/MM/yyyy"), Producto, Presentacion, Lote, Piezas, Libras, Tipo)
                End While
                cnn.Close()
            ElseIf TxtLote.Text <> "" And CmbProducto.Text <> "" And CmbPresentacion.Text <> "" Then

                ' All three filters apply: an exact product and an exact presentation within the
                ' lote prefix. The presentation text comes from LlenarComboPresentacion.
                FormatoBusqueda()

                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTDesecho as SD " + _
                "  inner join Detalle_SalidaPTDesecho as DSD " + _
                "  ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho where Lote like @lote and Producto = @producto and Presentacion = @presentacion " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTReproceso as SR " + _
                "   inner join Detalle_SalidaPTReproceso as DSR " + _
                "  ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso where Lote like @lote and Producto = @producto and Presentacion = @presentacion " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTPulpa as SP " + _
                "    inner join Detalle_SalidaPTPulpa as DSP " + _
                "  ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa where Lote like @lote and Producto = @producto and Presentacion = @presentacion " + _
                " ORDER BY TipoSalida ", cnn)
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                com.Parameters.AddWithValue("@producto", CmbProducto.Text)
                ' Example: lote L23, product P and presentation K give the pattern L23% plus two
                ' exact values. A row with lote L231, product P and presentation K is listed; a
                ' row with lote L24 is not.
                com.Parameters.AddWithValue("@presentacion", CmbPresentacion.Text)

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    DGVBusqueda.Rows.Add(Format(FechaSalida, "dd/MM/yyyy"), Producto, Presentacion, Lote, Piezas, Libras, Tipo)
                End While
                cnn.Close()
            End If
        ElseIf CmbTipo.Text = "Traspasos" Then
            'Traspasos
            If TxtLote.Text = "" And CmbProducto.Text = "" And CmbPresentacion.Text = "" Then

                ' Transfers use their own header and detail tables. Each header is joined to its
                ' details by its Folio, which the detail rows hold in Id_Traspaso.
                FormatoBusqueda()

                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select Fecha,Formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosPT as T " + _
                " inner join Detalle_TraspasosPT as DT  " + _
                " ON T.Folio=DT.Id_Traspaso  " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosPulpaPT as TP " + _
                " inner join Detalle_TraspasosPTPulpa as DTP " + _
                " ON TP.Folio=DTP.Id_Traspaso " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosReproceso2PT as TR2 " + _
                " inner join Detalle_TraspasosPTReproceso2 as DTR2 " + _
                " ON TR2.Folio=DTR2.Id_Traspaso " + _
                " ORDER BY Tipo /*Tipo_Traspaso*/ ", cnn)

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    ' For transfers this variable holds the Formula value, which the grid shows
                    ' under PRODUCTO.
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    DGVBusqueda.Rows.Add(Format(FechaSalida, "dd/MM/yyyy"), Producto, Presentacion, Lote, Piezas, Libras, Tipo)
                End While
                ' Closing the connection also ends the reader this branch left open.
                cnn.Close()
            ElseIf TxtLote.Text <> "" And CmbProducto.Text = "" And CmbPresentacion.Text = "" Then

                ' This is the lote-only transfer search. The same prefix pattern applies to each
                ' of the three transfer selects.
                FormatoBusqueda()

                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select Fecha,Formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosPT as T " + _
                " inner join Detalle_TraspasosPT as DT  " + _
                " ON T.Folio=DT.Id_Traspaso where Lote like @lote " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosPulpaPT as TP " + _
                " inner join Detalle_TraspasosPTPulpa as DTP " + _
                " ON TP.Folio=DTP.Id_Traspaso where Lote like @lote " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosReproceso2PT as TR2 " + _
                " inner join Detalle_TraspasosPTReproceso2 as DTR2 " + _
                " ON TR2.Folio=DTR2.Id_Traspaso where Lote like @lote " + _
                " ORDER BY Tipo /*Tipo_Traspaso*/ ", cnn)
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    DGVBusqueda.Rows.Add(Format(FechaSalida, "dd/MM/yyyy"), Producto, Presentacion, Lote, Piezas, Libras, Tipo)
                End While
                cnn.Close()
            ElseIf TxtLote.Text <> "" And CmbProducto.Text <> "" And CmbPresentacion.Text = "" Then

                ' Lote plus product for transfers: the chosen item is compared with Formula in
                ' each select, matching the column that LLenarComboProducto read for this type.
                FormatoBusqueda()

                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select Fecha,Formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosPT as T " + _
                " inner join Detalle_TraspasosPT as DT  " + _
                " ON T.Folio=DT.Id_Traspaso where Lote like @lote and Formula = @producto " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosPulpaPT as TP " + _
                " inner join Detalle_TraspasosPTPulpa as DTP " + _
                " ON TP.Folio=DTP.Id_Traspaso where Lote like @lote and Formula = @producto " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosReproceso2PT as TR2 " + _
                " inner join Detalle_TraspasosPTReproceso2 as DTR2 " + _
                " ON TR2.Folio=DTR2.Id_Traspaso where Lote like @lote and Formula = @producto " + _
                " ORDER BY Tipo /*Tipo_Traspaso*/ ", cnn)
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                com.Parameters.AddWithValue("@producto", CmbProducto.Text)

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    DGVBusqueda.Rows.Add(Format(FechaSalida, "dd/MM/yyyy"), Producto, Presentacion, Lote, Piezas, Libras, Tipo)
                End While
                cnn.Close()
            ElseIf TxtLote.Text <> "" And CmbProducto.Text <> "" And CmbPresentacion.Text <> "" Then

                ' All three filters for transfers. The presentation list for this type came from
                ' the same three transfer detail tables.
                FormatoBusqueda()

                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select Fecha,Formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosPT as T " + _
                " inner join Detalle_TraspasosPT as DT  " + _
                " ON T.Folio=DT.Id_Traspaso where Lote like @lote and Formula = @producto and Presentacion = @presentacion " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosPulpaPT as TP " + _
                " inner join Detalle_TraspasosPTPulpa as DTP " + _
                " ON TP.Folio=DTP.Id_Traspaso where Lote like @lote and Formula = @producto and Presentacion = @presentacion " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosReproceso2PT as TR2 " + _
                " inner join Detalle_TraspasosPTReproceso2 as DTR2 " + _
                " ON TR2.Folio=DTR2.Id_Traspaso where Lote like @lote and Formula = @producto and Presentacion = @presentacion " + _
                " ORDER BY Tipo /*Tipo_Traspaso*/ ", cnn)
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                com.Parameters.AddWithValue("@producto", CmbProducto.Text)
                com.Parameters.AddWithValue("@presentacion", CmbPresentacion.Text)

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    DGVBusqueda.Rows.Add(Format(FechaSalida, "dd/MM/yyyy"), Producto, Presentacion, Lote, Piezas, Libras, Tipo)
                End While
                cnn.Close()
            End If
        ElseIf CmbTipo.Text = "Salidas/Traspasos" Then
            'Salidas/Traspasos
            If TxtLote.Text = "" And CmbProducto.Text = "" And CmbPresentacion.Text = "" Then

                ' This is the combined search with no lote: every detail row of all six tables,
                ' joined to its header, in one result.
                FormatoBusqueda()

                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                ' In this six-way union the first select names the columns, so ORDER BY TIPO sorts
                ' on its alias. Salidas and transfers come out mixed, ordered by the type text.
                ' Every select must give seven columns of compatible types in the same order,
                ' because the reader reads them by position.
                Dim com As New SqlCommand(" select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTDesecho as SD " + _
                "  inner join Detalle_SalidaPTDesecho as DSD " + _
                "  ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTReproceso as SR " + _
                "   inner join Detalle_SalidaPTReproceso as DSR " + _
                "  ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso " + _
                "  union " + _
                "  select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTPulpa as SP " + _
                "   inner join Detalle_SalidaPTPulpa as DSP " + _
                "  ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa " + _
                "  union " + _
                "  select Fecha,Formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosPT as T " + _
                " inner join Detalle_TraspasosPT as DT  " + _
                " ON T.Folio=DT.Id_Traspaso  " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosPulpaPT as TP " + _
                " inner join Detalle_TraspasosPTPulpa as DTP " + _
                " ON TP.Folio=DTP.Id_Traspaso  " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosReproceso2PT as TR2 " + _
                " inner join Detalle_TraspasosPTReproceso2 as DTR2 " + _
                " ON TR2.Folio=DTR2.Id_Traspaso  " + _
                " ORDER BY TIPO ", cnn)

                ' Rows from salidas and from transfers arrive mixed together, in the order of the
                ' TIPO alias, and go into the same seven grid columns.
                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    ' Here Tipo holds TipoSalida for salidas rows and Tipo for transfer rows,
                    ' since both arrive under the alias TIPO.
                    Tipo = readerComandos(6)
                    DGVBusqueda.Rows.Add(Format(FechaSalida, "dd/MM/yyyy"), Producto, Presentacion, Lote, Piezas, Libras, Tipo)
                End While
                cnn.Close()
            ElseIf TxtLote.Text <> "" And CmbProducto.Text = "" And CmbPresentacion.Text = "" Then

                ' The lote-only combined search. Each of the six selects carries its own WHERE on
                ' the lote.
                FormatoBusqueda()

                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTDesecho as SD " + _
                "  inner join Detalle_SalidaPTDesecho as DSD " + _
                "  ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho where Lote like @lote " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTReproceso as SR " + _
                "   inner join Detalle_SalidaPTReproceso as DSR " + _
                "  ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso where Lote like @lote " + _
                "  union " + _
                "   select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTPulpa as SP " + _
                "    inner join Detalle_SalidaPTPulpa as DSP " + _
                "  ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa where Lote like @lote " + _
                "  union " + _
                "   select Fecha,Formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosPT as T " + _
                " inner join Detalle_TraspasosPT as DT  " + _
                " ON T.Folio=DT.Id_Traspaso where Lote like @lote " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosPulpaPT as TP " + _
                " inner join Detalle_TraspasosPTPulpa as DTP " + _
                " ON TP.Folio=DTP.Id_Traspaso where Lote like @lote " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosReproceso2PT as TR2 " + _
                " inner join Detalle_TraspasosPTReproceso2 as DTR2 " + _
                " ON TR2.Folio=DTR2.Id_Traspaso where Lote like @lote " + _
                " ORDER BY TIPO ", cnn)
                ' One @lote parameter serves all six selects.
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    DGVBusqueda.Rows.Add(Format(FechaSalida, "dd/MM/yyyy"), Producto, Presentacion, Lote, Piezas, Libras, Tipo)
                End While
                cnn.Close()
            ElseIf TxtLote.Text <> "" And CmbProducto.Text <> "" And CmbPresentacion.Text = "" Then

                ' Lote plus product across both families. The chosen item may be a product name
                ' from salidas or a formula from transfers.
                FormatoBusqueda()

                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                ' In the combined search the same @producto value is compared with Producto in the
                ' salidas selects and with Formula in the transfer selects.
                Dim com As New SqlCommand(" select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTDesecho as SD " + _
                "  inner join Detalle_SalidaPTDesecho as DSD " + _
                "  ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho where Lote like @lote and Producto = @producto " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTReproceso as SR " + _
                "   inner join Detalle_SalidaPTReproceso as DSR " + _
                "  ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso where Lote like @lote and Producto = @producto " + _
                "  union " + _
                "   select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTPulpa as SP " + _
                "    inner join Detalle_SalidaPTPulpa as DSP " + _
                "  ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa where Lote like @lote and Producto = @producto " + _
                "  union " + _
                "   select Fecha,Formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosPT as T" + _
                " inner join Detalle_TraspasosPT as DT  " + _
                " ON T.Folio=DT.Id_Traspaso where Lote like @lote and Formula = @producto " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosPulpaPT as TP " + _
                " inner join Detalle_TraspasosPTPulpa as DTP " + _
                " ON TP.Folio=DTP.Id_Traspaso where Lote like @lote and Formula = @producto " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosReproceso2PT as TR2 " + _
                " inner join Detalle_TraspasosPTReproceso2 as DTR2 " + _
                " ON TR2.Folio=DTR2.Id_Traspaso where Lote like @lote and Formula = @producto " + _
                " ORDER BY TIPO ", cnn)
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                com.Parameters.AddWithValue("@producto", CmbProducto.Text)

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    DGVBusqueda.Rows.Add(Format(FechaSalida, "dd/MM/yyyy"), Producto, Presentacion, Lote, Piezas, Libras, Tipo)
                End While
                cnn.Close()
            ElseIf TxtLote.Text <> "" And CmbProducto.Text <> "" And CmbPresentacion.Text <> "" Then

                ' All three filters across both families. A row appears only if its own table's
                ' row meets every condition.
                FormatoBusqueda()

                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTDesecho as SD " + _
                "  inner join Detalle_SalidaPTDesecho as DSD " + _
                "  ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho where Lote like @lote and Producto = @producto and Presentacion = @presentacion " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTReproceso as SR " + _
                "   inner join Detalle_SalidaPTReproceso as DSR " + _
                "  ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso where Lote like @lote and Producto = @producto and Presentacion = @presentacion " + _
                "  union " + _
                "   select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTPulpa as SP " + _
                "    inner join Detalle_SalidaPTPulpa as DSP " + _
                "  ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa where Lote like @lote and Producto = @producto and Presentacion = @presentacion " + _
                "  union " + _
                "   select Fecha,Formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosPT as T" + _
                " inner join Detalle_TraspasosPT as DT  " + _
                " ON T.Folio=DT.Id_Traspaso where Lote like @lote and Formula = @producto and Presentacion = @presentacion " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosPulpaPT as TP " + _
                " inner join Detalle_TraspasosPTPulpa as DTP " + _
                " ON TP.Folio=DTP.Id_Traspaso where Lote like @lote and Formula = @producto and Presentacion = @presentacion " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosReproceso2PT as TR2 " + _
                " inner join Detalle_TraspasosPTReproceso2 as DTR2 " + _
                " ON TR2.Folio=DTR2.Id_Traspaso where Lote like @lote and Formula = @producto and Presentacion = @presentacion " + _
                " ORDER BY TIPO ", cnn)
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                com.Parameters.AddWithValue("@producto", CmbProducto.Text)
                ' The same three parameters feed the six selects, so the presentation must match
                ' exactly in whichever table the row comes from.
                com.Parameters.AddWithValue("@presentacion", CmbPresentacion.Text)

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    DGVBusqueda.Rows.Add(Format(FechaSalida, "dd/MM/yyyy"), Producto, Presentacion, Lote, Piezas, Libras, Tipo)
                End While
                cnn.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The export runs its own queries from the current filter controls instead of copying
    ''' DGVBusqueda. So the sheet can differ from the grid if the filters or the data changed after
    ''' the last search. Its queries must stay in step with those in BuscarSalidasTraspasos. There
    ''' is no branch for an empty TxtLote, so in that case the sheet holds only the header row.
    ''' </summary>
    Private Sub BtnExportar_Click(sender As System.Object, e As System.EventArgs) Handles BtnExportar.Click
        ' The table header goes on row 9 and data starts on row 10. Each result adds one row, so n
        ' results fill rows 10 to 9 + n.
        Dim fila As Integer = 9

        ' CellThreeColor fills the header row from B to M.
        Dim CellThreeColor As Color = Color.FromArgb(0, 197, 224, 179) 'Color del Formato del Encabezado.
        Dim CellFourColor As Color = Color.FromArgb(0, 191, 191, 191) 'Color del Formato del Encabezado.

        ' These are the same scratch variables as in BuscarSalidasTraspasos, overwritten for every
        ' row written to the sheet.
        Dim FechaSalida As Date
        Dim Producto, Presentacion, Lote, Piezas, Libras, Tipo As String
        Producto = ""
        Presentacion = ""
        Lote = ""
        Piezas = ""
        Libras = ""
        Tipo = ""

        ' Excel is shown at once, with a wait cursor and no user input while the sheet is filled,
        ' so cells cannot be edited mid-export.
        Dim ExcelApp As New Excel.Application
        ' Excel is made visible before anything is written, so the user watches the sheet fill.
        ' Minimizing and then maximizing leaves the window maximized.
        ExcelApp.Visible = True
        ExcelApp.WindowState = XlWindowState.xlMinimized
        ExcelApp.WindowState = XlWindowState.xlMaximized
        ExcelApp.Cursor = XlMousePointer.xlWait
        ExcelApp.Interactive = False
        ' The Finally block restores the cursor and input whatever happens. There is no Catch, so
        ' an exception from a query or a cell write still leaves this handler after Finally runs,
        ' and Excel stays open with whatever was written so far.
        Try

        Dim libro As Excel.Workbook
        Dim hoja As Excel.Worksheet

        ' Workbooks.Add creates a new workbook each time, so every export opens a new book instead
        ' of writing into an earlier one.
        libro = ExcelApp.Workbooks.Add
        ' All writing goes to hoja, a sheet added to the new workbook next to its default sheets.
        hoja = libro.Worksheets.Add

        ' Activating each window in turn leaves the last one in the Windows collection active.
        For Each win As Microsoft.Office.Interop.Excel.Window In ExcelApp.Windows
            win.Activate()
        Next

        ' Encabezado_SGCI receives hoja along with title texts and numbers. It runs before any
        ' table cell is written; the table itself starts at row 9, the value held in fila.
        Encabezado_SGCI(hoja, "BÚSQUEDA", 2, "BÚSQUEDA SALIDAS/TRASPASOS DE PRODUCTO", "-", "-", "-", "Producto Terminado", 1, 1, 65, 30)
        ' Cells takes a row and a column number: column 2 is B, and so on up to 13, which is M.
        ' The header puts the date in B, the product in C to E, the presentation in F to H, the
        ' lote in I, pieces in J, pounds in K and the type in L to M.
        hoja.Cells(fila, 2) = "FECHA SALIDA"
        hoja.Cells(fila, 3) = "PRODUCTO"
        ' The header's merged blocks match the blocks that each data row merges below, so every
        ' value sits under its own header.
        hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()
        hoja.Cells(fila, 6) = "PRESENTACIÓN"
        hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 8)).Merge()
        hoja.Cells(fila, 9) = "LOTE"
        hoja.Cells(fila, 10) = "PIEZAS"
        hoja.Cells(fila, 11) = "LIBRAS"
        ' The header reads TIPO SALIDA for every type, including transfers, where the value below
        ' it is the transfer's Tipo.
        hoja.Cells(fila, 12) = "TIPO SALIDA"
        hoja.Range(hoja.Cells(fila, 12), hoja.Cells(fila, 13)).Merge()
        ' Every formatting call here covers columns B to M of the header row only. The data rows
        ' get their own alignment and borders inside the loops.
        hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Interior.Color = CellThreeColor
        hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).HorizontalAlignment = XlHAlign.xlHAlignCenter
        ' xlHAlignCenter shares its value with xlVAlignCenter, which is why this line centres the
        ' header text vertically.
        hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).VerticalAlignment = XlHAlign.xlHAlignCenter
        hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
        ' WrapText lets header text break onto more lines within its cell instead of running past
        ' it.
        hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).WrapText = True

        ' fila now points to row 10, the first data row. Each loop below writes a row at fila and
        ' then adds 1.
        fila += 1

        ' The type literals and filter tests repeat those in BuscarSalidasTraspasos, so both
        ' methods read the same controls the same way, apart from the empty-lote case.
        If CmbTipo.Text = "Salidas" Then 'Consulta a la tabla Salidas
            If TxtLote.Text <> "" And CmbProducto.Text = "" And CmbPresentacion.Text = "" Then
                Using cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTDesecho as SD " + _
                "  inner join Detalle_SalidaPTDesecho as DSD " + _
                "  ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho where Lote like @lote " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTReproceso as SR " + _
                "   inner join Detalle_SalidaPTReproceso as DSR " + _
                "  ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso where Lote like @lote " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTPulpa as SP " + _
                "    inner join Detalle_SalidaPTPulpa as DSP " + _
                "  ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa where Lote like @lote " + _
                " ORDER BY TipoSalida ", cnn)
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")

                ' The reader closes at its End Using, before cnn.Close runs on the connection.
                Using readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    ' Here the hyphen is a literal, so the sheet always separates day, month and
                    ' year with hyphens, unlike the grid.
                    hoja.Cells(fila, 2) = Format(FechaSalida, "dd-MM-yyyy")
                    hoja.Cells(fila, 3) = Producto
                    ' Each row is merged on its own, matching the header. Excel keeps the value of
                    ' the leftmost cell of a merge, which is where it was just written.
                    hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()
                    hoja.Cells(fila, 6) = Presentacion
                    hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 8)).Merge()
                    ' The lote, pieces and pounds each go into a single cell, I, J and K, which
                    ' are not merged.
                    hoja.Cells(fila, 9) = Lote
                    hoja.Cells(fila, 10) = Piezas
                    hoja.Cells(fila, 11) = Libras
                    hoja.Cells(fila, 12) = Tipo
                    hoja.Range(hoja.Cells(fila, 12), hoja.Cells(fila, 13)).Merge()
                    ' Alignment and borders are applied to B to M of each row, the same range as
                    ' the header, so the table's grid ends at column M.
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).HorizontalAlignment = XlHAlign.xlHAlignCenter
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    ' After n rows, fila equals 10 + n, the first empty row. For example, three
                    ' results fill rows 10, 11 and 12 and leave fila at 13.
                    fila += 1
                End While
                End Using
                ' Both this Close and the dispose at End Using release the connection; the dispose
                ' finds it already closed.
                cnn.Close()
                End Using
            ElseIf TxtLote.Text <> "" And CmbProducto.Text <> "" And CmbPresentacion.Text = "" Then
                ' This export branch opens the connection without Using, like the grid's matching
                ' branch. Its cnn.Close runs only when every row is written.
                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTDesecho as SD " + _
                "  inner join Detalle_SalidaPTDesecho as DSD " + _
                "  ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho where Lote like @lote and Producto = @producto " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTReproceso as SR " + _
                "   inner join Detalle_SalidaPTReproceso as DSR " + _
                "  ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso where Lote like @lote and Producto = @producto " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTPulpa as SP " + _
                "    inner join Detalle_SalidaPTPulpa as DSP " + _
                "  ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa where Lote like @lote and Producto = @producto " + _
                " ORDER BY TipoSalida ", cnn)
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                com.Parameters.AddWithValue("@producto", CmbProducto.Text)

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    hoja.Cells(fila, 2) = Format(FechaSalida, "dd-MM-yyyy")
                    hoja.Cells(fila, 3) = Producto
                    hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()
                    hoja.Cells(fila, 6) = Presentacion
                    hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 8)).Merge()
                    hoja.Cells(fila, 9) = Lote
                    hoja.Cells(fila, 10) = Piezas
                    hoja.Cells(fila, 11) = Libras
                    hoja.Cells(fila, 12) = Tipo
                    hoja.Range(hoja.Cells(fila, 12), hoja.Cells(fila, 13)).Merge()
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).HorizontalAlignment = XlHAlign.xlHAlignCenter
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    fila += 1
                End While
                ' Closing the connection also ends the reader left open in this branch.
                cnn.Close()
            ElseIf TxtLote.Text <> "" And CmbProducto.Text <> "" And CmbPresentacion.Text <> "" Then
                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTDesecho as SD " + _
                "  inner join Detalle_SalidaPTDesecho as DSD " + _
                "  ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho where Lote like @lote and Producto = @producto and Presentacion = @presentacion " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTReproceso as SR " + _
                "   inner join Detalle_SalidaPTReproceso as DSR " + _
                "  ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso where Lote like @lote and Producto = @producto and Presentacion = @presentacion " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida from SalidaPTPulpa as SP " + _
                "    inner join Detalle_SalidaPTPulpa as DSP " + _
                "  ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa where Lote like @lote and Producto = @producto and Presentacion = @presentacion " + _
                " ORDER BY TipoSalida ", cnn)
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                com.Parameters.AddWithValue("@producto", CmbProducto.Text)
                com.Parameters.AddWithValue("@presentacion", CmbPresentacion.Text)

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    hoja.Cells(fila, 2) = Format(FechaSalida, "dd-MM-yyyy")
                    hoja.Cells(fila, 3) = Producto
                    hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()
                    hoja.Cells(fila, 6) = Presentacion
                    hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 8)).Merge()
                    hoja.Cells(fila, 9) = Lote
                    hoja.Cells(fila, 10) = Piezas
                    hoja.Cells(fila, 11) = Libras
                    hoja.Cells(fila, 12) = Tipo
                    hoja.Range(hoja.Cells(fila, 12), hoja.Cells(fila, 13)).Merge()
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).HorizontalAlignment = XlHAlign.xlHAlignCenter
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    fila += 1
                End While
                cnn.Close()
            End If
        ElseIf CmbTipo.Text = "Traspasos" Then 'Consulta a la tabla Traspasos
            If TxtLote.Text <> "" And CmbProducto.Text = "" And CmbPresentacion.Text = "" Then
                ' The transfer export uses the same queries as the grid's transfer branches, with
                ' one parameter for every occurrence of each name.
                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select Fecha,Formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosPT as T " + _
                " inner join Detalle_TraspasosPT as DT  " + _
                " ON T.Folio=DT.Id_Traspaso where Lote like @lote " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosPulpaPT as TP " + _
                " inner join Detalle_TraspasosPTPulpa as DTP " + _
                " ON TP.Folio=DTP.Id_Traspaso where Lote like @lote " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosReproceso2PT as TR2 " + _
                " inner join Detalle_TraspasosPTReproceso2 as DTR2 " + _
                " ON TR2.Folio=DTR2.Id_Traspaso where Lote like @lote " + _
                " ORDER BY Tipo /*Tipo_Traspaso*/ ", cnn)
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    ' For transfers the Formula value is written in the PRODUCTO block, C to E.
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    hoja.Cells(fila, 2) = Format(FechaSalida, "dd-MM-yyyy")
                    hoja.Cells(fila, 3) = Producto
                    hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()
                    hoja.Cells(fila, 6) = Presentacion
                    hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 8)).Merge()
                    hoja.Cells(fila, 9) = Lote
                    hoja.Cells(fila, 10) = Piezas
                    hoja.Cells(fila, 11) = Libras
                    hoja.Cells(fila, 12) = Tipo
                    hoja.Range(hoja.Cells(fila, 12), hoja.Cells(fila, 13)).Merge()
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).HorizontalAlignment = XlHAlign.xlHAlignCenter
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    fila += 1
                End While
                cnn.Close()
            ElseIf TxtLote.Text <> "" And CmbProducto.Text <> "" And CmbPresentacion.Text = "" Then
                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select Fecha,Formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosPT as T " + _
                " inner join Detalle_TraspasosPT as DT  " + _
                " ON T.Folio=DT.Id_Traspaso where Lote like @lote and Formula = @producto " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosPulpaPT as TP " + _
                " inner join Detalle_TraspasosPTPulpa as DTP " + _
                " ON TP.Folio=DTP.Id_Traspaso where Lote like @lote and Formula = @producto " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosReproceso2PT as TR2 " + _
                " inner join Detalle_TraspasosPTReproceso2 as DTR2 " + _
                " ON TR2.Folio=DTR2.Id_Traspaso where Lote like @lote and Formula = @producto " + _
                " ORDER BY Tipo /*Tipo_Traspaso*/ ", cnn)
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                com.Parameters.AddWithValue("@producto", CmbProducto.Text)

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    hoja.Cells(fila, 2) = Format(FechaSalida, "dd-MM-yyyy")
                    hoja.Cells(fila, 3) = Producto
                    hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()
                    hoja.Cells(fila, 6) = Presentacion
                    hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 8)).Merge()
                    hoja.Cells(fila, 9) = Lote
                    hoja.Cells(fila, 10) = Piezas
                    hoja.Cells(fila, 11) = Libras
                    hoja.Cells(fila, 12) = Tipo
                    hoja.Range(hoja.Cells(fila, 12), hoja.Cells(fila, 13)).Merge()
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).HorizontalAlignment = XlHAlign.xlHAlignCenter
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    fila += 1
                End While
                cnn.Close()
            ElseIf TxtLote.Text <> "" And CmbProducto.Text <> "" And CmbPresentacion.Text <> "" Then
                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select Fecha,Formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosPT as T " + _
                " inner join Detalle_TraspasosPT as DT  " + _
                " ON T.Folio=DT.Id_Traspaso where Lote like @lote and Formula = @producto and Presentacion = @presentacion " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosPulpaPT as TP " + _
                " inner join Detalle_TraspasosPTPulpa as DTP " + _
                " ON TP.Folio=DTP.Id_Traspaso where Lote like @lote and Formula = @producto and Presentacion = @presentacion " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ from TraspasosReproceso2PT as TR2 " + _
                " inner join Detalle_TraspasosPTReproceso2 as DTR2 " + _
                " ON TR2.Folio=DTR2.Id_Traspaso where Lote like @lote and Formula = @producto and Presentacion = @presentacion " + _
                " ORDER BY Tipo /*Tipo_Traspaso*/ ", cnn)
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                com.Parameters.AddWithValue("@producto", CmbProducto.Text)
                com.Parameters.AddWithValue("@presentacion", CmbPresentacion.Text)

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    hoja.Cells(fila, 2) = Format(FechaSalida, "dd-MM-yyyy")
                    hoja.Cells(fila, 3) = Producto
                    hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()
                    hoja.Cells(fila, 6) = Presentacion
                    hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 8)).Merge()
                    hoja.Cells(fila, 9) = Lote
                    hoja.Cells(fila, 10) = Piezas
                    hoja.Cells(fila, 11) = Libras
                    hoja.Cells(fila, 12) = Tipo
                    hoja.Range(hoja.Cells(fila, 12), hoja.Cells(fila, 13)).Merge()
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).HorizontalAlignment = XlHAlign.xlHAlignCenter
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    fila += 1
                End While
                cnn.Close()
            End If
        ElseIf CmbTipo.Text = "Salidas/Traspasos" Then 'Consulta a la tabla Salidas/Traspasos
            If TxtLote.Text <> "" And CmbProducto.Text = "" And CmbPresentacion.Text = "" Then
                ' The combined export reads all six tables. Salidas rows and transfer rows land
                ' mixed on the sheet, in TIPO order.
                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTDesecho as SD " + _
                "  inner join Detalle_SalidaPTDesecho as DSD " + _
                "  ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho where Lote like @lote " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTReproceso as SR " + _
                "   inner join Detalle_SalidaPTReproceso as DSR " + _
                "  ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso where Lote like @lote " + _
                "  union " + _
                "   select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTPulpa as SP " + _
                "    inner join Detalle_SalidaPTPulpa as DSP " + _
                "  ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa where Lote like @lote " + _
                "  union " + _
                "   select Fecha,Formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosPT as T " + _
                " inner join Detalle_TraspasosPT as DT  " + _
                " ON T.Folio=DT.Id_Traspaso where Lote like @lote " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosPulpaPT as TP " + _
                " inner join Detalle_TraspasosPTPulpa as DTP " + _
                " ON TP.Folio=DTP.Id_Traspaso where Lote like @lote " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosReproceso2PT as TR2 " + _
                " inner join Detalle_TraspasosPTReproceso2 as DTR2 " + _
                " ON TR2.Folio=DTR2.Id_Traspaso where Lote like @lote " + _
                " ORDER BY TIPO ", cnn)
                ' A single @lote parameter feeds all six selects.
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    hoja.Cells(fila, 2) = Format(FechaSalida, "dd-MM-yyyy")
                    hoja.Cells(fila, 3) = Producto
                    hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()
                    hoja.Cells(fila, 6) = Presentacion
                    hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 8)).Merge()
                    hoja.Cells(fila, 9) = Lote
                    hoja.Cells(fila, 10) = Piezas
                    hoja.Cells(fila, 11) = Libras
                    hoja.Cells(fila, 12) = Tipo
                    hoja.Range(hoja.Cells(fila, 12), hoja.Cells(fila, 13)).Merge()
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).HorizontalAlignment = XlHAlign.xlHAlignCenter
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    fila += 1
                End While
                cnn.Close()
            ElseIf TxtLote.Text <> "" And CmbProducto.Text <> "" And CmbPresentacion.Text = "" Then
                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTDesecho as SD " + _
                "  inner join Detalle_SalidaPTDesecho as DSD " + _
                "  ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho where Lote like @lote and Producto = @producto " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTReproceso as SR " + _
                "   inner join Detalle_SalidaPTReproceso as DSR " + _
                "  ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso where Lote like @lote and Producto = @producto " + _
                "  union " + _
                "   select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTPulpa as SP " + _
                "    inner join Detalle_SalidaPTPulpa as DSP " + _
                "  ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa where Lote like @lote and Producto = @producto " + _
                "  union " + _
                "   select Fecha,Formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosPT as T" + _
                " inner join Detalle_TraspasosPT as DT  " + _
                " ON T.Folio=DT.Id_Traspaso where Lote like @lote and Formula = @producto " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosPulpaPT as TP " + _
                " inner join Detalle_TraspasosPTPulpa as DTP " + _
                " ON TP.Folio=DTP.Id_Traspaso where Lote like @lote and Formula = @producto " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosReproceso2PT as TR2 " + _
                " inner join Detalle_TraspasosPTReproceso2 as DTR2 " + _
                " ON TR2.Folio=DTR2.Id_Traspaso where Lote like @lote and Formula = @producto " + _
                " ORDER BY TIPO ", cnn)
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                ' @producto is compared with Producto in the salidas selects and with Formula in
                ' the transfer selects, as in the grid's combined search.
                com.Parameters.AddWithValue("@producto", CmbProducto.Text)

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    hoja.Cells(fila, 2) = Format(FechaSalida, "dd-MM-yyyy")
                    hoja.Cells(fila, 3) = Producto
                    hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()
                    hoja.Cells(fila, 6) = Presentacion
                    hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 8)).Merge()
                    hoja.Cells(fila, 9) = Lote
                    hoja.Cells(fila, 10) = Piezas
                    hoja.Cells(fila, 11) = Libras
                    hoja.Cells(fila, 12) = Tipo
                    hoja.Range(hoja.Cells(fila, 12), hoja.Cells(fila, 13)).Merge()
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).HorizontalAlignment = XlHAlign.xlHAlignCenter
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    fila += 1
                End While
                cnn.Close()
            ElseIf TxtLote.Text <> "" And CmbProducto.Text <> "" And CmbPresentacion.Text <> "" Then
                Dim cnn As New SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim com As New SqlCommand(" select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTDesecho as SD " + _
                "  inner join Detalle_SalidaPTDesecho as DSD " + _
                "  ON SD.Id_SalidaPTDesecho=DSD.Id_SalidaPTDesecho where Lote like @lote and Producto = @producto and Presentacion = @presentacion " + _
                "  union " + _
                " select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTReproceso as SR " + _
                "   inner join Detalle_SalidaPTReproceso as DSR " + _
                "  ON SR.Id_SalidaPTReproceso=DSR.Id_SalidaPTReproceso where Lote like @lote and Producto = @producto and Presentacion = @presentacion " + _
                "  union " + _
                "   select fecha,Producto,Presentacion,Lote,Piezas,Libras,TipoSalida as TIPO from SalidaPTPulpa as SP " + _
                "    inner join Detalle_SalidaPTPulpa as DSP " + _
                "  ON SP.Id_SalidaPTPulpa=DSP.Id_SalidaPTPulpa where Lote like @lote and Producto = @producto and Presentacion = @presentacion " + _
                "  union " + _
                "   select Fecha,Formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosPT as T" + _
                " inner join Detalle_TraspasosPT as DT  " + _
                " ON T.Folio=DT.Id_Traspaso where Lote like @lote and Formula = @producto and Presentacion = @presentacion " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosPulpaPT as TP " + _
                " inner join Detalle_TraspasosPTPulpa as DTP " + _
                " ON TP.Folio=DTP.Id_Traspaso where Lote like @lote and Formula = @producto and Presentacion = @presentacion " + _
                " union " + _
                " select Fecha,formula,Presentacion,Lote,Piezas,Libras,Tipo /*Tipo_Traspaso*/ as TIPO from TraspasosReproceso2PT as TR2 " + _
                " inner join Detalle_TraspasosPTReproceso2 as DTR2 " + _
                " ON TR2.Folio=DTR2.Id_Traspaso where Lote like @lote and Formula = @producto and Presentacion = @presentacion " + _
                " ORDER BY TIPO ", cnn)
                com.Parameters.AddWithValue("@lote", TxtLote.Text & "%")
                com.Parameters.AddWithValue("@producto", CmbProducto.Text)
                com.Parameters.AddWithValue("@presentacion", CmbPresentacion.Text)

                Dim readerComandos As SqlDataReader = com.ExecuteReader
                While readerComandos.Read
                    FechaSalida = readerComandos(0).ToString
                    Producto = readerComandos(1)
                    Presentacion = readerComandos(2)
                    Lote = readerComandos(3)
                    Piezas = readerComandos(4)
                    Libras = readerComandos(5)
                    Tipo = readerComandos(6)
                    hoja.Cells(fila, 2) = Format(FechaSalida, "dd-MM-yyyy")
                    hoja.Cells(fila, 3) = Producto
                    hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()
                    hoja.Cells(fila, 6) = Presentacion
                    hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 8)).Merge()
                    hoja.Cells(fila, 9) = Lote
                    hoja.Cells(fila, 10) = Piezas
                    hoja.Cells(fila, 11) = Libras
                    hoja.Cells(fila, 12) = Tipo
                    hoja.Range(hoja.Cells(fila, 12), hoja.Cells(fila, 13)).Merge()
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).HorizontalAlignment = XlHAlign.xlHAlignCenter
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 13)).Borders.LineStyle = XlLineStyle.xlContinuous
                    fila += 1
                End While
                cnn.Close()
            End If
        End If

        ' The product block is 3 × 17.5 = 52.5 characters wide, presentation 3 × 12.5 = 37.5, and
        ' type 2 × 16 = 32. The other columns keep Excel's default width.
        hoja.Range("C:E").ColumnWidth = 17.5
        hoja.Range("F:H").ColumnWidth = 12.5
        hoja.Range("L:M").ColumnWidth = 16

        'Formato de Pagina del Libro
        hoja.PageSetup.Orientation = XlPageOrientation.xlPortrait
        ' At about 28.35 points per centimetre, 0.64 cm is about 18.1 pt on the left, 1.4 cm about
        ' 39.7 pt on the right and 1.5 cm about 42.5 pt at the bottom. The top margin keeps
        ' Excel's default.
        hoja.PageSetup.LeftMargin = ExcelApp.CentimetersToPoints(0.64)
        hoja.PageSetup.RightMargin = ExcelApp.CentimetersToPoints(1.4)
        hoja.PageSetup.BottomMargin = ExcelApp.CentimetersToPoints(1.5)
        ' Excel honours FitToPagesWide and FitToPagesTall only while Zoom is False, so this line
        ' must stay with them. FitToPagesTall = False leaves the number of pages in height free,
        ' while FitToPagesWide = 1 fits columns B to M onto one page width.
        hoja.PageSetup.Zoom = False
        hoja.PageSetup.FitToPagesTall = False
        hoja.PageSetup.FitToPagesWide = 1

        ' Cursor and input are given back before the keystrokes are sent, since a non-interactive
        ' Excel does not take keyboard input. "^p" is Ctrl+P in SendKeys notation and goes to
        ' whichever Excel window has focus.
        ExcelApp.Cursor = XlMousePointer.xlDefault
        ExcelApp.Interactive = True

        'Aplicar formato de página desde codigo
        ExcelApp.SendKeys("^p")
        ' {NUMLOCK} is SendKeys notation for the Num Lock key. It is queued right after Ctrl+P and
        ' goes to whichever window has focus when it is processed.
        ExcelApp.SendKeys("{NUMLOCK}")
        Finally
        ' The Finally block repeats these two settings so they also hold when an exception skipped
        ' the lines above. On the normal path they run a second time with the same values.
        ExcelApp.Cursor = XlMousePointer.xlDefault
        ExcelApp.Interactive = True
        End Try
    End Sub
End Class
