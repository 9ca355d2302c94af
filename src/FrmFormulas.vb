' Manages a catalogue of mix formulas stored in SQL Server: it lists the Catalogo_Formulas rows,
' inserts, updates and deletes them, and edits each formula's component rows in Detalle_Formulas.
' Double-clicking a row in Datos_Paquetes loads that formula into the editors, sets LblFolio to
' its Id_Formula, and fills Datos_Combo with its components. The later component, delete and Excel
' actions all key on the number in LblFolio. Every reload through consulta_Paquetes resets
' LblFolio to the next unused id and clears the input boxes. Each query opens and closes its own
' SqlConnection, so nested lookups run on separate connections while an outer reader is still
' open. The class fields carry the last looked-up ids and names, plus the running component
' percentage, between handlers.
Imports System.Data.SqlClient


Public Class FrmFormulas
    ''' <summary>
    ''' Scratch unit id: each lookup against Catalogo_UnidadMedida or Catalogo_Productos overwrites
    ''' it, and it is then spliced into the SQL that follows, so its value is meaningful only right
    ''' after that lookup.
    ''' </summary>
    Dim IUnidad As Integer = 0
    ''' <summary>
    ''' Scratch product id set by name or detail lookups before the Detalle_Formulas insert, count
    ''' and delete that use it.
    ''' </summary>
    Dim IProducto As Integer = 0
    ''' <summary>
    ''' Last component quantity, product name and unit name read while rebuilding the grids; each
    ''' loop iteration overwrites them.
    ''' </summary>
    Dim cantidad As Decimal = 0
    Dim Producto As String = ""
    Dim Unidad As String = ""
    Dim array(10) As String
    ''' <summary>
    ''' Running total of Cantidad_Producto for the loaded formula. The double-click handler resets
    ''' and recomputes it, adding a component increases it, and removing one decreases it, so
    ''' lblPorcentaje stays in step without re-querying.
    ''' </summary>
    Dim porcentaje As Decimal = 0
    ''' <summary>
    ''' Rebuilds the component grid with two columns; clearing the columns also empties the grid, so
    ''' callers use it to reset the list before components are reloaded or after a save or delete.
    ''' </summary>
    Private Sub formato_ComponentesPaquete()
        Datos_Combo.Columns.Clear()
        ' Column 0 holds the component quantity and column 1 the product name; Button2_Click_1
        ' reads the product name back by index 1, so the order matters.
        Datos_Combo.Columns.Add("PORCENTJE", "PORCENTAJE")
        Datos_Combo.Columns.Add("DESCRIPCION", "DESCRIPCION PAQUETE")
        Datos_Combo.Columns(0).Width = 100
        Datos_Combo.Columns(1).Width = 260

        Datos_Combo.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    End Sub
    ''' <summary>
    ''' Rebuilds the nine-column formula list; consulta_Paquetes calls it before adding rows, so the
    ''' list is always refilled from scratch.
    ''' </summary>
    Private Sub formato_Paquetes()
        ' Because this runs inside every reload, each save, edit, delete or search also empties
        ' the input boxes.
        limpiarCajas()
        Datos_Paquetes.Columns.Clear()
        ' The column order here must match the Rows.Add call in consulta_Paquetes and the indexes
        ' 0 to 8 read back in Datos_Paquetes_CellDoubleClick.
        Datos_Paquetes.Columns.Add("FOLIO", "FOLIO")
        Datos_Paquetes.Columns.Add("CODIGO", "CODIGO INTERNO")
        Datos_Paquetes.Columns.Add("DESCRIPCION", "DESCRIPCION PAQUETE")
        Datos_Paquetes.Columns.Add("UNIDAD", "UNIDAD DE MEDIDA")
        Datos_Paquetes.Columns.Add("UNIDAD", "F. EMISION")
        Datos_Paquetes.Columns.Add("UNIDAD", "F. ACTUALIZACION")
        Datos_Paquetes.Columns.Add("UNIDAD", "LBS MEZCLADORA")
        Datos_Paquetes.Columns.Add("UNIDAD", "OBSERVACIONES")
        ' Column 8 holds the EstatusLiberacion value 0 or 1; the double-click handler reads it to
        ' set Checkformula.
        Datos_Paquetes.Columns.Add("UNIDAD", "LIBERADA")

        Datos_Paquetes.Columns(0).Width = 80
        Datos_Paquetes.Columns(1).Width = 110
        Datos_Paquetes.Columns(2).Width = 280
        Datos_Paquetes.Columns(3).Width = 150
        Datos_Paquetes.Columns(4).Width = 100
        Datos_Paquetes.Columns(5).Width = 100
        Datos_Paquetes.Columns(6).Width = 100
        Datos_Paquetes.Columns(7).Width = 150

        Datos_Paquetes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    End Sub

    ''' <summary>
    ''' Runs once when the form opens: fills the unit combo, loads the formula list, resets the
    ''' component grid, and leaves product search disabled until a formula is selected.
    ''' </summary>
    Private Sub FrmPaquetes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        'Modulo para mandar a llamar a la forma buscar
        BusquedaProducto = "PAQUETES"

        ' Cleared before consulta_Paquetes so the first load matches every formula.
        txtBusqueda.Text = ""

        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()

        ' The combo receives column 1 of each unit row, which is the display name; Guardar and
        ' Editar later map the selected text back to Id_UnidadMedida by that name.
        Dim cmd As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida", cn)
        Dim rd As SqlDataReader
        rd = cmd.ExecuteReader()

        While rd.Read()
            CmbUnidadMedida.Items.Add(rd(1))
        End While
        cn.Close()

        Call consulta_Paquetes()

        formato_ComponentesPaquete()

        ' Saving a new formula is allowed on start; the double-click handler disables it when an
        ' existing formula is loaded.
        BtnGuardar.Enabled = True
        BtnBuscarProducto.Enabled = False
    End Sub

    ''' <summary>
    ''' Reloads the formula list filtered by txtBusqueda and shows the next folio, which puts the
    ''' form back in new-formula mode.
    ''' </summary>
    Private Sub consulta_Paquetes()
        Dim secuencia As Integer = 0
        Dim fila As Integer = 0

        formato_Paquetes()
        'codigo para sacar el consecutivo y mostrarlo en la forma
        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()

        ' The folio shown is the highest Id plus one, a formula not yet saved, so Eliminar and
        ' Excel find nothing until a row is double-clicked.
        Dim cmdF As New SqlCommand("SELECT ISNULL(MAX(Id_Formula), 0) + 1 FROM Catalogo_Formulas", cn)
        LblFolio.Text = String.Format("{0:000}", cmdF.ExecuteScalar())
        ' Both LIKE patterns wrap the search text in %, so empty text matches every row with a
        ' non-null code or name. Released formulas (status 1) sort ahead of the others, then rows
        ' are ordered by internal code.
        Dim cmd As New SqlCommand("SELECT * FROM Catalogo_Formulas where Codigo_Interno LIKE '%' + @busqueda + '%' or Nombre_Formula LIKE '%' + @busqueda + '%' order by EstatusLiberacion desc, Codigo_Interno asc", cn)
        cmd.Parameters.AddWithValue("@busqueda", txtBusqueda.Text)
        Dim rd As SqlDataReader
        rd = cmd.ExecuteReader()

        While rd.Read()
            ' Column 2 is the unit id and column 8 the release status; both are needed before the
            ' row is added.
            IUnidad = rd(2)
            secuencia = rd(8)
            ' A separate connection is needed because rd still holds cn open, and a SqlConnection
            ' cannot run a second command while a reader is active on it.
            Dim cn1 As New SqlConnection
            cn1.ConnectionString = conection
            cn1.Open()

            Dim cmd1 As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & CStr(IUnidad) & "", cn1)
            Dim rd1 As SqlDataReader
            rd1 = cmd1.ExecuteReader()

            While rd1.Read()
                Unidad = rd1(1)
            End While

            cn1.Close()

            ' The values are mapped into grid order: Id, code (col 3), name (col 1), unit name,
            ' both dates as dd-MM-yyyy text, pounds (col 7), observations (col 4) and status.
            Datos_Paquetes.Rows.Add(rd(0).ToString, rd(3).ToString, rd(1).ToString, Unidad, Format(rd(5), "dd-MM-yyyy"), Format(rd(6), "dd-MM-yyyy"), rd(7), rd(4).ToString, secuencia)

            ' fila counts rows added since the grid was rebuilt, so it equals the new row's index;
            ' for example, the third formula read is row 2 and is painted gray if released.
            If secuencia = 1 Then
                Datos_Paquetes.Rows(fila).DefaultCellStyle.BackColor = Color.LightGray
            End If
            fila = fila + 1


        End While
        cn.Close()
    End Sub

    ''' <summary>
    ''' Adds a component only to the grid, without touching the database.
    ''' </summary>
    Private Sub BtnAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TxtProducto.Text <> "" And TxtCantidad.Text <> "" Then
            Datos_Combo.Rows.Add(TxtCantidad.Text, TxtProducto.Text)

        Else
            MsgBox("Informacion incompleta, favor de verificar", vbCritical)
        End If

    End Sub

    ''' <summary>
    ''' Removes the selected component row from the grid only; the RowCount check avoids removing
    ''' from an empty grid.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (Datos_Combo.RowCount > 0) Then
            Datos_Combo.Rows.Remove(Datos_Combo.CurrentRow)
        End If
    End Sub

    ''' <summary>
    ''' Resets the text editors and re-enables Guardar. TxtLbsMezcladora, the two date pickers and
    ''' Checkformula keep their current values.
    ''' </summary>
    Private Sub limpiarCajas()
        TxtDescripcion.Text = ""
        TxtProducto.Text = ""
        CmbUnidadMedida.Text = ""
        ' Setting Text alone leaves a selected item in place; SelectedIndex -1 clears the
        ' selection as well.
        CmbUnidadMedida.SelectedIndex = -1
        TxtCantidad.Text = ""
        TxtCodigo.Text = ""
        BtnGuardar.Enabled = True
        TxtObservaciones.Text = ""
    End Sub

    ''' <summary>
    ''' Returns to new-formula mode: clears components, reloads the list (which resets LblFolio to
    ''' the next id), hides the percentage display and disables product search.
    ''' </summary>
    Private Sub BtnNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNuevo.Click

        formato_ComponentesPaquete()
        Call consulta_Paquetes()

        Label6.Visible = False
        Label8.Visible = False
        lblPorcentaje.Visible = False

        BtnBuscarProducto.Enabled = False
    End Sub

    ''' <summary>
    ''' Moves focus on Enter and filters other keys through LetrasNumeros.
    ''' </summary>
    Private Sub TxtDescripcion_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter is swallowed and replaced by a Tab so that Enter advances to the next control.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If


        ' The helper returns 0 for characters it rejects; setting Handled drops the key. A key
        ' already marked handled by the Enter branch stays dropped whatever the helper returns.
        Dim ascii As Short = Asc(e.KeyChar)
        ascii = LetrasNumeros(ascii)
        If (ascii = 0) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TxtCantidad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If


        Dim ascii As Short = Asc(e.KeyChar)
        ascii = NumerosDecimales(ascii)
        If (ascii = 0) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Inserts a new formula header when description and unit are filled and the internal code is
    ''' not yet used.
    ''' </summary>
    Private Sub BtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGuardar.Click
        Dim secuencia As Integer = 0
        If TxtDescripcion.Text <> "" And CmbUnidadMedida.Text <> "" Then

            Dim match As Integer = 0
            Dim cn1 As New SqlConnection
            cn1.ConnectionString = conection
            cn1.Open()
            ' Uniqueness is checked on Codigo_Interno only. An empty code counts existing formulas
            ' with an empty code, so a second one is refused as a duplicate.
            Dim qry As New SqlCommand("SELECT count(*) FROM Catalogo_Formulas where  Codigo_Interno = @codigo", cn1)
            qry.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
            match = qry.ExecuteScalar()
            cn1.Close()

            If match = 0 Then

                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()

                ' Resolves the unit name chosen in the combo to its id; if several rows share the
                ' name, the last one read wins.
                Dim cmd As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Unidad_Medida = @unidad", cn)
                cmd.Parameters.AddWithValue("@unidad", CmbUnidadMedida.Text)
                Dim rd As SqlDataReader
                rd = cmd.ExecuteReader()

                While rd.Read()
                    IUnidad = rd(0)
                End While
                cn.Close()

                ' The picker text is converted to Date using the current culture, then written
                ' back as yyyy-MM-dd in the SQL.
                Dim freg As Date = FechaEmision.Text
                Dim freg1 As Date = FechaActualizacion.Text

                ' The check box becomes EstatusLiberacion: 1 when checked, 0 otherwise.
                If Checkformula.Checked = True Then
                    secuencia = 1
                Else
                    secuencia = 0

                End If
                Dim cn0 As New SqlConnection
                cn0.ConnectionString = conection
                cn0.Open()
                ' Id_Formula is not supplied here; the new row's id is left to the database and
                ' shown later through the MAX+1 folio.
                Dim qry0 As New SqlCommand("INSERT INTO Catalogo_Formulas(Nombre_Formula, Id_UnidadMedida, Codigo_Interno, Observaciones, FechaEmision, FechaActualizacion, LbsMezcladora, EstatusLiberacion) VALUES (@nombre," & IUnidad & ",@codigo, @observaciones, '" & Format(freg, "yyyy-MM-dd") & "',  '" & Format(freg1, "yyyy-MM-dd") & "', @lbs, " & secuencia & ")", cn0)
                qry0.Parameters.AddWithValue("@nombre", TxtDescripcion.Text)
                qry0.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
                qry0.Parameters.AddWithValue("@observaciones", TxtObservaciones.Text)
                qry0.Parameters.AddWithValue("@lbs", TxtLbsMezcladora.Text)
                qry0.ExecuteNonQuery()
                cn0.Close()

                ' Reloading here also shows the next folio for a further new formula.
                limpiarCajas()
                Call consulta_Paquetes()

            Else
                MsgBox("Esta Formula ya Existe", MsgBoxStyle.OkOnly)
            End If

        Else
            MsgBox("informacion incompleta, verifica todos los campos", MsgBoxStyle.OkOnly)
        End If


    End Sub
    ''' <summary>
    ''' Updates the formula whose id is in LblFolio, so a row must have been double-clicked first.
    ''' </summary>
    Private Sub BtnEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEditar.Click

        Dim secuencia As Integer = 0
        ' Only the update date is taken from the pickers; FechaEmision is not part of the UPDATE.
        Dim freg As Date = FechaActualizacion.Text

        ' Also requires at least one component row in the grid, so a formula with no components is
        ' refused as incomplete.
        If TxtDescripcion.Text <> "" And CmbUnidadMedida.Text <> "" And TxtCodigo.Text <> "" And Datos_Combo.RowCount > 0 Then

            Dim match As Integer = 0
            Dim cn1 As New SqlConnection
            cn1.ConnectionString = conection
            cn1.Open()
            ' Counts rows with this exact name and code. When neither was changed, the formula
            ' being edited matches itself, so the count is 1 and the user is asked to confirm.
            Dim qry As New SqlCommand("SELECT count(*) FROM Catalogo_Formulas where Nombre_Formula = @nombre and Codigo_Interno = @codigo", cn1)
            qry.Parameters.AddWithValue("@nombre", TxtDescripcion.Text)
            qry.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
            match = qry.ExecuteScalar()
            cn1.Close()

            If match = 1 Then

                If MsgBox("Ya existe un registro con la informacion deseada, ¡deseas continuar?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

                Dim vr As Boolean = True

                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()

                Dim cmd As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Unidad_Medida = @unidad", cn)
                cmd.Parameters.AddWithValue("@unidad", CmbUnidadMedida.Text)
                Dim rd As SqlDataReader
                rd = cmd.ExecuteReader()

                While rd.Read()
                    IUnidad = rd(0)
                End While
                cn.Close()

                If Checkformula.Checked = True Then
                    secuencia = 1
                Else
                    secuencia = 0

                End If

                'Codigo para actualizar los datos del paquete
                Dim cn0 As New SqlConnection
                cn0.ConnectionString = conection
                cn0.Open()

                ' Id_Formula is matched against the label text; a folio shown as "008" is
                ' converted by SQL Server to 8.
                Dim qry0 As New SqlCommand("UPDATE Catalogo_Formulas SET Codigo_Interno = @codigo, Nombre_Formula = @nombre, Id_UnidadMedida = " & IUnidad & ", Observaciones = @observaciones, FechaActualizacion = '" & Format(freg, "yyyy-MM-dd") & "', LbsMezcladora = @lbs, EstatusLiberacion = " & secuencia & " where Id_Formula = @folio", cn0)
                qry0.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
                qry0.Parameters.AddWithValue("@nombre", TxtDescripcion.Text)
                qry0.Parameters.AddWithValue("@observaciones", TxtObservaciones.Text)
                ' CDec throws on empty or non-numeric text, so the pounds box must hold a number
                ' before editing.
                qry0.Parameters.AddWithValue("@lbs", CDec(TxtLbsMezcladora.Text))
                qry0.Parameters.AddWithValue("@folio", LblFolio.Text)
                qry0.ExecuteNonQuery()
                cn0.Close()

            Else
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()

                Dim cmd As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Unidad_Medida = @unidad", cn)
                cmd.Parameters.AddWithValue("@unidad", CmbUnidadMedida.Text)
                Dim rd As SqlDataReader
                rd = cmd.ExecuteReader()

                While rd.Read()
                    IUnidad = rd(0)
                End While
                cn.Close()

                If Checkformula.Checked = True Then
                    secuencia = 1
                Else
                    secuencia = 0

                End If


                'Codigo para actualizar los datos del paquete
                Dim cn0 As New SqlConnection
                cn0.ConnectionString = conection
                cn0.Open()

                Dim qry0 As New SqlCommand("UPDATE Catalogo_Formulas SET Codigo_Interno = @codigo, Nombre_Formula = @nombre, Id_UnidadMedida = " & IUnidad & ", Observaciones = @observaciones, FechaActualizacion = '" & Format(freg, "yyyy-MM-dd") & "', LbsMezcladora = @lbs, EstatusLiberacion = " & secuencia & " where Id_Formula = @folio", cn0)
                qry0.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
                qry0.Parameters.AddWithValue("@nombre", TxtDescripcion.Text)
                qry0.Parameters.AddWithValue("@observaciones", TxtObservaciones.Text)
                qry0.Parameters.AddWithValue("@lbs", CDec(TxtLbsMezcladora.Text))
                qry0.Parameters.AddWithValue("@folio", LblFolio.Text)
                qry0.ExecuteNonQuery()
                cn0.Close()

            End If

            ' Reloading resets LblFolio to the next id, so another edit needs a fresh
            ' double-click.
            limpiarCajas()
            Call consulta_Paquetes()
            formato_ComponentesPaquete()

        Else

            MsgBox("informacion incompleta, verifica todos los campos", MsgBoxStyle.OkOnly)

        End If

    End Sub

    ''' <summary>
    ''' Deletes the formula whose id is in LblFolio together with all its components, after checking
    ''' that it exists and asking for confirmation.
    ''' </summary>
    Private Sub BtnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEliminar.Click

        Dim match As Integer = 0
        Dim cn1 As New SqlConnection
        cn1.ConnectionString = conection
        cn1.Open()
        ' After a reload, LblFolio holds the next unused id, so the count is 0 and nothing is
        ' deleted until a row has been double-clicked.
        Dim qry As New SqlCommand("SELECT count(*) FROM Catalogo_Formulas where Id_Formula = @folio", cn1)
        qry.Parameters.AddWithValue("@folio", LblFolio.Text)
        match = qry.ExecuteScalar()
        cn1.Close()


        If match = 0 Then

            MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)

        Else

            Dim result As New DialogResult
            ' MsgBox returns MsgBoxResult.Ok, which has the same value 1 as DialogResult.OK, so
            ' the comparison below works.
            result = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)

            If result = DialogResult.OK Then
                'Eliminar Detalles
                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' Component rows are deleted before the header so that no Detalle_Formulas rows
                ' remain pointing at a removed Id_Formula.
                qry = New SqlCommand("DELETE FROM Detalle_Formulas where Id_Formula= @folio ", cn)
                qry.Parameters.AddWithValue("@folio", LblFolio.Text)
                qry.ExecuteNonQuery()
                cn.Close()

                'Eliminar Paquete
                Dim cn1P As New SqlConnection
                cn1P.ConnectionString = conection
                cn1P.Open()
                Dim qryP As New SqlCommand("DELETE FROM Catalogo_Formulas where Id_Formula = @folio ", cn1P)
                qryP.Parameters.AddWithValue("@folio", LblFolio.Text)
                qryP.ExecuteNonQuery()
                cn1P.Close()

                MsgBox("Registro Eliminado", MsgBoxStyle.OkOnly)


                cn.Close()
                ' Clearing and reloading resets the folio and the grids so the deleted formula can
                ' no longer be targeted.
                limpiarCajas()
                Call consulta_Paquetes()
                formato_ComponentesPaquete()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Loads the clicked formula into the editors and rebuilds its component list and percentage
    ''' total from Detalle_Formulas.
    ''' </summary>
    Private Sub Datos_Paquetes_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Paquetes.CellDoubleClick

        formato_ComponentesPaquete()

        Dim secuencia As Integer = 0
        Dim folio As Integer = 0
        'Codigo para sacar el registro que se desea actualizar
        folio = CInt(Datos_Paquetes.Item(0, Datos_Paquetes.CurrentRow.Index).Value.ToString)
        LblFolio.Text = String.Format("{0:000}", folio)
        TxtCodigo.Text = Datos_Paquetes.Item(1, Datos_Paquetes.CurrentRow.Index).Value
        TxtDescripcion.Text = Datos_Paquetes.Item(2, Datos_Paquetes.CurrentRow.Index).Value
        CmbUnidadMedida.Text = Datos_Paquetes.Item(3, Datos_Paquetes.CurrentRow.Index).Value
        ' The dd-MM-yyyy text written by consulta_Paquetes is read as a date (Mono's picker Text
        ' takes only its own dd/MM/yyyy pattern).
        FechaEmision.Value = CDate(Datos_Paquetes.Item(4, Datos_Paquetes.CurrentRow.Index).Value)
        FechaActualizacion.Value = CDate(Datos_Paquetes.Item(5, Datos_Paquetes.CurrentRow.Index).Value)
        TxtLbsMezcladora.Text = Datos_Paquetes.Item(6, Datos_Paquetes.CurrentRow.Index).Value
        TxtObservaciones.Text = Datos_Paquetes.Item(7, Datos_Paquetes.CurrentRow.Index).Value
        ' Column 8 holds the 0/1 status added by consulta_Paquetes.
        secuencia = Datos_Paquetes.Item(8, Datos_Paquetes.CurrentRow.Index).Value

        ' Released formulas are shown in gray, matching their row color in the list.
        If secuencia = 1 Then
            Checkformula.Checked = True
            Checkformula.BackColor = Color.LightGray
            RectangleShape1.BackColor = Color.LightGray

        Else
            Checkformula.Checked = False
            Checkformula.BackColor = Color.White
            RectangleShape1.BackColor = Color.White
        End If

        ' The total is rebuilt from scratch for the newly selected formula.
        porcentaje = 0
        Dim cn2 As New SqlConnection
        cn2.ConnectionString = conection
        cn2.Open()

        Dim cmd2 As New SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = @folio", cn2)
        cmd2.Parameters.AddWithValue("@folio", LblFolio.Text)
        Dim rd2 As SqlDataReader
        rd2 = cmd2.ExecuteReader()

        While rd2.Read()

            ' Detail column 3 is the quantity and column 1 the product id; Cantidad_Producto is
            ' summed by name into the percentage.
            cantidad = rd2(3)
            IProducto = rd2(1)
            porcentaje += rd2("Cantidad_Producto")

            ' Opened separately because rd2 keeps cn2 busy while this lookup runs.
            Dim cn1 As New SqlConnection
            cn1.ConnectionString = conection
            cn1.Open()
            Dim cmd1 As New SqlCommand("SELECT * FROM Catalogo_Productos where ID_Producto = " & IProducto & "", cn1)
            Dim rd1 As SqlDataReader
            rd1 = cmd1.ExecuteReader()
            While rd1.Read()
                ' Column 1 of the product row is its name and column 4 its unit id, used in the
                ' next lookup.
                Producto = rd1(1)
                IUnidad = rd1(4)
            End While
            cn1.Close()

            Dim cn3 As New SqlConnection
            cn3.ConnectionString = conection
            cn3.Open()
            Dim cmd3 As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & IUnidad & "", cn3)
            Dim rd3 As SqlDataReader
            rd3 = cmd3.ExecuteReader()
            While rd3.Read()
                Unidad = rd3(1)
            End While
            cn3.Close()

            ' Only quantity and product name are shown, matching the two columns built by
            ' formato_ComponentesPaquete.
            Datos_Combo.Rows.Add(cantidad, Producto)

        End While

        cn2.Close()
        ' From here on components can be added, and Guardar stays off so the loaded formula is not
        ' inserted a second time; limpiarCajas turns it back on.
        BtnBuscarProducto.Enabled = True
        BtnGuardar.Enabled = False
        Label6.Visible = True
        Label8.Visible = True
        lblPorcentaje.Visible = True
        lblPorcentaje.Text = CStr(porcentaje) + "%"
        ' Black marks a complete formula and red any other total; for example, 60 + 40 shows
        ' "100%" in black, while 60 + 30 shows "90%" in red.
        If porcentaje = 100 Then
            lblPorcentaje.ForeColor = Color.Black
        Else
            lblPorcentaje.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Opens the shared search form in product mode and places it under the product box.
    ''' </summary>
    Private Sub BtnBuscarProducto_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarProducto.Click
        Buscar = "PRODUCTO"
        FrmBuscar.Show()
        Dim ubicacion As New Point
        ' The text box location is relative to GroupBox1, so PointToScreen turns it into screen
        ' coordinates. The popup starts 5 pixels left of the box and just under its bottom edge.
        ubicacion = GroupBox1.PointToScreen(New Point(TxtProducto.Location.X - 5, TxtProducto.Location.Y + TxtProducto.Size.Height))
        FrmBuscar.Location = ubicacion

    End Sub

    ''' <summary>
    ''' Adds a component to the loaded formula in both the database and the grid, refusing a product
    ''' that is already in it.
    ''' </summary>
    Private Sub BtnAgregar_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAgregar.Click
        If TxtProducto.Text <> "" And TxtCantidad.Text <> "" Then

            Dim cn3 As New SqlConnection
            cn3.ConnectionString = conection
            cn3.Open()
            ' The product is resolved by its exact name; if several rows share the name, the last
            ' id read is used.
            Dim cmd3 As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", cn3)
            cmd3.Parameters.AddWithValue("@producto", TxtProducto.Text)
            Dim rd3 As SqlDataReader
            rd3 = cmd3.ExecuteReader()
            While rd3.Read()
                IProducto = rd3(0)
            End While
            cn3.Close()

            'BUSCANDO DUPLICIDAD DE PRODUCTOS
            Dim match As Integer = 0
            Dim cn4 As New SqlConnection
            cn4.ConnectionString = conection
            cn4.Open()
            ' The duplicate check is scoped to the current folio, so the same product may appear
            ' in other formulas.
            Dim qry4 As New SqlCommand("SELECT count(*) FROM Detalle_Formulas where id_Formula = " & CInt(LblFolio.Text) & " and Id_Producto = " & IProducto & "", cn4)
            match = qry4.ExecuteScalar()
            cn4.Close()

            If match = 0 Then ' no encontramos duplicidad agregamos el producto

                Dim cn As New SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                ' The component is stored under the folio of the loaded formula, with the typed
                ' quantity as its percentage.
                Dim qry As New SqlCommand("INSERT INTO Detalle_Formulas(Id_Producto, Id_Formula, Cantidad_Producto) VALUES (" & IProducto & "," & CInt(LblFolio.Text) & ",@cantidad)", cn)
                qry.Parameters.AddWithValue("@cantidad", TxtCantidad.Text)
                qry.ExecuteNonQuery()
                cn.Close()

                Datos_Combo.Rows.Add(TxtCantidad.Text, TxtProducto.Text)


                ' The text is converted implicitly to Decimal; for example, 74.5 already present
                ' plus 25.5 typed gives 100, so the label turns black.
                porcentaje += TxtCantidad.Text
                lblPorcentaje.Text = CStr(porcentaje) + "%"

                If porcentaje = 100 Then
                    lblPorcentaje.ForeColor = Color.Black
                Else
                    lblPorcentaje.ForeColor = Color.Red
                End If

            Else  ' ya existe el registro en la BD en el Detalle d epaquetes

                MsgBox("El producto ya esta en la lista, favor de verificar", vbCritical)
            End If

        Else
            MsgBox("Informacion incompleta, favor de verificar", vbCritical)
        End If
    End Sub

    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Removes the selected component from the database and the grid after confirmation, and
    ''' subtracts its stored quantity from the running total.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Dim nombreProducto As String
            Dim modelo As String = ""

            If Datos_Combo.RowCount > 0 Then

                ' Column 1 of the component grid holds the product name, which is the only key the
                ' grid keeps.
                nombreProducto = Datos_Combo.Item(1, Datos_Combo.CurrentRow.Index).Value

                Dim cn3 As New SqlConnection
                cn3.ConnectionString = conection
                cn3.Open()
                Dim cmd3 As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", cn3)
                cmd3.Parameters.AddWithValue("@producto", nombreProducto)
                Dim rd3 As SqlDataReader
                rd3 = cmd3.ExecuteReader()
                While rd3.Read()
                    IProducto = rd3(0)
                End While
                cn3.Close()

                'RECUPERAR LA CANTIDAD DEL PRODUCTO SOLO PARA RESTAR A PORCENTAJE
                Dim cantidad As Integer
                Dim cn2 As New SqlConnection
                cn2.ConnectionString = conection
                cn2.Open()
                ' The quantity is read from the database rather than the grid, so the subtraction
                ' matches what was stored for this folio.
                Dim cmd2 As New SqlCommand("select * from Detalle_Formulas where id_Producto = " & IProducto & " and Id_Formula = @folio", cn2)
                cmd2.Parameters.AddWithValue("@folio", LblFolio.Text)
                Dim rd2 As SqlDataReader
                rd2 = cmd2.ExecuteReader()
                While rd2.Read()
                    porcentaje -= rd2("Cantidad_Producto")
                End While
                cn2.Close()
                'ELIMINAR EL CODIGO DE BARRA
                Dim cn0 As New SqlConnection
                cn0.ConnectionString = conection
                cn0.Open()

                ' Deletes every detail row of this product in the current formula.
                Dim qry0 As New SqlCommand("DELETE FROM Detalle_Formulas where Id_Producto = " & IProducto & " and Id_Formula = @folio", cn0)
                qry0.Parameters.AddWithValue("@folio", LblFolio.Text)
                qry0.ExecuteNonQuery()
                cn0.Close()

                ' The grid row is removed only after the database delete has run.
                Datos_Combo.Rows.Remove(Datos_Combo.CurrentRow)

                lblPorcentaje.Text = CStr(porcentaje) + "%"
                If porcentaje = 100 Then
                    lblPorcentaje.ForeColor = Color.Black
                Else
                    lblPorcentaje.ForeColor = Color.Red
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Enter moves focus; other keys are filtered through LetrasCorreo.
    ''' </summary>
    Private Sub TxtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCodigo.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If


        Dim ascii As Short = Asc(e.KeyChar)
        ascii = LetrasCorreo(ascii)
        If (ascii = 0) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtDescripcion_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDescripcion.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If


        Dim ascii As Short = Asc(e.KeyChar)
        ascii = LetrasCorreo(ascii)
        If (ascii = 0) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Selecting all on click and on focus makes typing replace the old quantity instead of
    ''' appending to it.
    ''' </summary>
    Private Sub TxtCantidad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCantidad.Click
        TxtCantidad.SelectAll()
    End Sub
    Private Sub TxtCantidad_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCantidad.GotFocus
        TxtCantidad.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves focus; other keys are filtered through NumerosDecimales so that only characters
    ''' it accepts reach the quantity box.
    ''' </summary>
    Private Sub TxtCantidad_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCantidad.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If


        Dim ascii As Short = Asc(e.KeyChar)
        ascii = NumerosDecimales(ascii)
        If (ascii = 0) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtDescripcion_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDescripcion.TextChanged

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Builds a one-page formulation sheet for the folio in LblFolio in a new, visible Excel
    ''' workbook through COM interop. It writes the header, the component table with pounds per
    ''' ingredient, totals, observations, dates and signature lines.
    ''' </summary>
    Private Sub BtnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExcel.Click

        Dim r As Integer = 6
        Dim cont As Integer = 0
        Dim posicion As Integer = 0
        Dim Lotes As Integer = 1

        Dim TotalB As Decimal = 0
        Dim TotalNeto As Decimal = 0
        Dim total As Decimal = 0
        Dim ventas As Decimal = 0

        'codigo para exportar a excel
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlLibro As Microsoft.Office.Interop.Excel.Workbook
        Dim mes As String = ""
        Dim xlHoja As Microsoft.Office.Interop.Excel.Worksheet
        Dim descripcion As String = ""
        Dim nombreFormula As String = ""
        Dim TotalPorcentaje As Decimal = 0
        Dim cantidad As Decimal = 0
        Dim idUnidad As Integer = 0
        Dim idFormula As Integer = 0
        Dim secuencia As Integer = 0
        Dim TotalLbs As Decimal = 0
        Dim subtotal As Decimal = 0
        Dim productos As Integer = 0
        Dim contador As Integer = 0
        Dim contador2 As Integer = 0
        Dim diferencia As Decimal = 0
        Dim medida As String
        Dim peso As Decimal = 0
        Dim precio As Decimal = 0
        Dim detalle As String = ""
        Dim codigoFormula As String = 0


        ' Creamos el libro de trabajo de Excel
        xlApp = New Microsoft.Office.Interop.Excel.Application
        ' The workbook is made visible at once, so the user watches it fill and it stays open
        ' after this method returns.
        xlApp.Visible = True
        xlLibro = xlApp.Workbooks.Add
        xlHoja = xlLibro.Worksheets.Add

        xlHoja.Name = "FORMULAS"


        ' The second assignment replaces the first, so the sheet ends up named REPORTE.
        xlHoja.Name = "REPORTE"

        ' HOJA FORMULA REPORTE
        xlHoja.Range("A2:B7").Merge()
        xlHoja.Range("C2:J3").Merge()
        xlHoja.Range("C2:J3").Interior.ColorIndex = 14
        xlHoja.Range("C2:J3").Font.ColorIndex = 2

        xlHoja.Range("C4:H7").Merge()
        xlHoja.Range("I4:J5").Merge()
        xlHoja.Range("I6:J7").Merge()
        xlHoja.Range(xlHoja.Cells(2, 2), xlHoja.Cells(4, 6)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDot
        xlHoja.Range(xlHoja.Cells(2, 2), xlHoja.Cells(7, 13)).WrapText = True

        xlHoja.Range("C2:J7").Font.Name = "Arial"

        xlHoja.Range("C2:J3").Value = "EMPRESA EJEMPLO S.A."
        xlHoja.Range("C2:J3").Font.Bold = True
        xlHoja.Range("C2:J3").Font.Italic = True
        xlHoja.Range("C2:J3").Font.Size = 20
        xlHoja.Range("C2:J3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        xlHoja.Range("C4:H5").Value = "Formulacion"
        xlHoja.Range("C4:H5").Font.Size = 16
        xlHoja.Range("C4:H5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter


        xlHoja.Range("I4:J5").Font.Name = "Arial Narrow"
        xlHoja.Range("I4:J5").Value = "Pagina 1 de 1"
        xlHoja.Range("I4:J5").Font.Size = 12
        xlHoja.Range("I4:J5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        xlHoja.Range("I7:J7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        xlHoja.Range("I6:J7").Value = "Version: 01     "
        xlHoja.Range("I7:J7").Font.Size = 12
        xlHoja.Range("I7:J7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        'ingresar el logo
        xlHoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 15, 25, 100, 80)

        ' The data section starts at row 10, below the header block.
        r = 10


        'variables para fechar
        Dim fegreso As DateTime
        Dim feactualizacion As DateTime

        Dim Lbsmezcladora As Decimal = 0

        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()

        ' Id_Formula is unique in practice, so this loop normally runs once; a folio with no row
        ' leaves only the header.
        Dim cmd As New SqlCommand("SELECT * FROM Catalogo_Formulas WHERE ID_FORMULA = " & CInt(LblFolio.Text) & "", cn)
        Dim rd As SqlDataReader
        rd = cmd.ExecuteReader()

        While rd.Read()

            ' Mapping by position: 0 id, 1 name, 2 unit, 3 code, 4 observations, 5 emission date,
            ' 6 update date, 7 mixer pounds.
            idFormula = rd(0)
            nombreFormula = rd(1)
            idUnidad = rd(2)
            codigoFormula = rd(3)
            Lbsmezcladora = rd(7)
            fegreso = rd(5)
            feactualizacion = rd(6)
            detalle = rd(4)

            ''''' encabezado del encargo '''''''''

            xlHoja.Cells(r, 1) = "N° Formula"
            xlHoja.Cells(r, 1).Interior.ColorIndex = 8
            xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r, 2)).Merge()

            xlHoja.Cells(r, 3) = codigoFormula
            xlHoja.Range(xlHoja.Cells(r, 3), xlHoja.Cells(r, 4)).Merge()
            xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r, 4)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r, 4)).WrapText = True

            xlHoja.Cells(r, 6) = "Nombre de Formula"
            xlHoja.Cells(r, 6).interior.ColorIndex = 8
            xlHoja.Range(xlHoja.Cells(r, 6), xlHoja.Cells(r, 7)).Merge()

            xlHoja.Cells(r, 8) = nombreFormula
            xlHoja.Range(xlHoja.Cells(r, 8), xlHoja.Cells(r, 10)).Merge()
            xlHoja.Range(xlHoja.Cells(r, 8), xlHoja.Cells(r, 10)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlHoja.Range(xlHoja.Cells(r, 8), xlHoja.Cells(r, 10)).WrapText = True

            r += 2

            xlHoja.Cells(r, 1) = "FORMULACION"
            xlHoja.Cells(r, 1).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            xlHoja.Cells(r, 1).interior.ColorIndex = 8


            xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r + 1, 10)).Merge()

            r += 2
            xlHoja.Cells.Item(r, 1) = "N°"
            xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r + 1, 1)).Merge()

            xlHoja.Cells.Item(r, 2) = "Ingrediente"
            xlHoja.Range(xlHoja.Cells(r, 2), xlHoja.Cells(r + 1, 6)).Merge()

            ' These captions are literal text; the per-row pounds below come from the formula's
            ' own LbsMezcladora value.
            xlHoja.Cells.Item(r, 7) = "% Porcentaje 100.00"
            xlHoja.Range(xlHoja.Cells(r, 7), xlHoja.Cells(r + 1, 8)).Merge()

            xlHoja.Cells.Item(r, 9) = "Cantidad en libras 500.00"
            xlHoja.Range(xlHoja.Cells(r, 9), xlHoja.Cells(r + 1, 10)).Merge()

            xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r + 1, 10)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r + 1, 10)).WrapText = True

            r += 2
            Dim x As Integer = 1
            Dim Lbs As Decimal = 0

            Dim cn2 As New SqlConnection
            cn2.ConnectionString = conection
            cn2.Open()

            ' Components are listed from the smallest percentage to the largest.
            Dim cmd2 As New SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = " & idFormula & " order by Cantidad_Producto", cn2) 'cotejar detalles
            Dim rd2 As SqlDataReader
            rd2 = cmd2.ExecuteReader()
            While rd2.Read()

                IProducto = rd2(1)
                cantidad = rd2(3)

                ' Pounds are the component's share of the mixer batch: 500 lbs with 12.5 gives 500
                ' * 12.5 / 100 = 62.5, formatted with "#.##" and converted back to Decimal.
                Lbs = Format((Lbsmezcladora * cantidad) / 100, "#.##")

                Dim cn3 As New SqlConnection
                cn3.ConnectionString = conection
                cn3.Open()

                ' Opened separately because rd2 keeps cn2 busy; column 1 of the product row is the
                ' name written to the sheet.
                Dim cmd3 As New SqlCommand("SELECT * FROM Catalogo_Productos where id_Producto = " & IProducto & "", cn3) 'cotejar prductos
                Dim rd3 As SqlDataReader
                rd3 = cmd3.ExecuteReader()
                While rd3.Read()
                    Producto = rd3(1)

                End While
                cn3.Close()

                ' x numbers the ingredients from 1, and r moves down one row per ingredient.
                xlHoja.Cells.Item(r, 1) = x
                xlHoja.Cells.Item(r, 2) = Producto
                xlHoja.Range(xlHoja.Cells(r, 2), xlHoja.Cells(r, 6)).Merge()
                xlHoja.Cells.Item(r, 7) = cantidad
                xlHoja.Range(xlHoja.Cells(r, 7), xlHoja.Cells(r, 8)).Merge()
                xlHoja.Cells.Item(r, 9) = Lbs
                xlHoja.Range(xlHoja.Cells(r, 9), xlHoja.Cells(r, 10)).Merge()

                xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r, 10)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r, 10)).WrapText = True

                x += 1
                r += 1
            End While
            cn2.Close()
            r += 1
            Dim sumPorcentaje As Decimal = 0

            Dim cn4 As New SqlConnection
            cn4.ConnectionString = conection
            cn4.Open()

            ' The percentage total is re-summed in SQL rather than accumulated in the loop above.
            Dim cmd4 As New SqlCommand("SELECT sum(cantidad_Producto) FROM Detalle_Formulas where Id_Formula = " & idFormula & "", cn4) 'cotejar detalles
            Dim rd4 As SqlDataReader
            rd4 = cmd4.ExecuteReader()
            While rd4.Read()

                ' SUM over no rows returns NULL: a formula without components totals 0.
                sumPorcentaje = If(IsDBNull(rd4(0)), 0, rd4(0))

            End While
            cn4.Close()

            xlHoja.Cells.Item(r, 2) = "TOTAL"
            xlHoja.Range(xlHoja.Cells(r, 2), xlHoja.Cells(r + 1, 6)).Merge()
            xlHoja.Cells.Item(r, 7) = sumPorcentaje 'Aqui se pone el total de los porcentajes de todos los ingredientes
            xlHoja.Range(xlHoja.Cells(r, 7), xlHoja.Cells(r + 1, 8)).Merge()
            ' The pounds total is the stored mixer capacity, not a sum of the rounded
            ' per-ingredient values.
            xlHoja.Cells.Item(r, 9) = Lbsmezcladora 'Aqui se pone el total de lbs de todos los ingredientes 
            xlHoja.Range(xlHoja.Cells(r, 9), xlHoja.Cells(r + 1, 10)).Merge()

            xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r + 1, 10)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r + 1, 10)).WrapText = True

            r += 2

            xlHoja.Cells(r, 1) = "Observaciones Generales"
            xlHoja.Cells(r, 1).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            xlHoja.Cells(r, 1).interior.ColorIndex = 8


            xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r + 1, 10)).Merge()

            r += 2
            ' Observations fill one merged row across columns 1 to 10 with wrapping on.
            xlHoja.Cells(r, 1) = Trim(detalle)
            xlHoja.Cells(r, 1).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r, 10)).Merge()
            xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r, 10)).WrapText = True

            r += 2


            xlHoja.Cells(r, 3) = " Nueva"
            xlHoja.Cells(r, 5) = "Modificada"
            xlHoja.Cells(r, 7) = "Fecha"
            xlHoja.Range(xlHoja.Cells(r, 7), xlHoja.Cells(r, 10)).Merge()

            r += 1
            xlHoja.Cells(r, 1) = "Formula:"
            xlHoja.Cells(r, 1).Interior.ColorIndex = 8
            xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r + 1, 1)).Merge()
            xlHoja.Range(xlHoja.Cells(r, 1), xlHoja.Cells(r + 1, 1)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlHoja.Range(xlHoja.Cells(r, 3), xlHoja.Cells(r + 1, 3)).Merge()
            xlHoja.Range(xlHoja.Cells(r, 3), xlHoja.Cells(r + 1, 3)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlHoja.Range(xlHoja.Cells(r, 5), xlHoja.Cells(r + 1, 5)).Merge()
            xlHoja.Range(xlHoja.Cells(r, 5), xlHoja.Cells(r + 1, 5)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            ' Equal emission and update dates mark the formula as new; any edit, which changes
            ' only the update date, marks it as modified.
            If feactualizacion = fegreso Then

                xlHoja.Cells(r, 3) = "X"
            Else

                xlHoja.Cells(r, 5) = "X"
            End If

            xlHoja.Cells(r, 7) = "Emision:"
            xlHoja.Range(xlHoja.Cells(r, 7), xlHoja.Cells(r, 8)).Merge()
            xlHoja.Cells(r, 7).interior.ColorIndex = 8
            xlHoja.Range(xlHoja.Cells(r, 7), xlHoja.Cells(r, 8)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            ' Dates are written as dd-MM-yyyy text, the same pattern used in the list grid.
            xlHoja.Cells(r, 9) = Format(fegreso, "dd-MM-yyyy")
            xlHoja.Range(xlHoja.Cells(r, 9), xlHoja.Cells(r, 10)).Merge() 'Formato de la fecha
            xlHoja.Range(xlHoja.Cells(r, 9), xlHoja.Cells(r, 10)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            r += 1
            xlHoja.Cells(r, 7) = "Actualizacion:"
            xlHoja.Range(xlHoja.Cells(r, 7), xlHoja.Cells(r, 8)).Merge()
            xlHoja.Cells(r, 7).interior.ColorIndex = 8
            xlHoja.Range(xlHoja.Cells(r, 7), xlHoja.Cells(r, 8)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlHoja.Cells(r, 9) = Format(feactualizacion, "dd-MM-yyyy")
            xlHoja.Range(xlHoja.Cells(r, 9), xlHoja.Cells(r, 10)).Merge()
            xlHoja.Range(xlHoja.Cells(r, 9), xlHoja.Cells(r, 10)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            r += 2

            xlHoja.Cells(r, 2) = "Realizo"
            xlHoja.Range(xlHoja.Cells(r, 2), xlHoja.Cells(r, 3)).Merge()
            xlHoja.Cells(r, 5) = "Reviso"
            xlHoja.Range(xlHoja.Cells(r, 5), xlHoja.Cells(r, 6)).Merge()
            xlHoja.Cells(r, 8) = "Autorizo"
            xlHoja.Range(xlHoja.Cells(r, 8), xlHoja.Cells(r, 9)).Merge()
            ' Blank merged cells with only a bottom border serve as signature lines under Realizo,
            ' Reviso and Autorizo.
            r += 2

            xlHoja.Range(xlHoja.Cells(r, 2), xlHoja.Cells(r, 3)).Merge()
            xlHoja.Range(xlHoja.Cells(r, 2), xlHoja.Cells(r, 3)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlHoja.Range(xlHoja.Cells(r, 5), xlHoja.Cells(r, 6)).Merge()
            xlHoja.Range(xlHoja.Cells(r, 5), xlHoja.Cells(r, 6)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlHoja.Range(xlHoja.Cells(r, 8), xlHoja.Cells(r, 9)).Merge()
            xlHoja.Range(xlHoja.Cells(r, 8), xlHoja.Cells(r, 9)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            r += 2

            xlHoja.Cells(r, 1) = "La informacion contenida en este documento es confidencial. Queda Prohibido su reproducción, uso o distribución para fines ajenos al previsto."


        End While
        cn.Close()
        ' The message appears after the loop even when no formula row was found.
        MsgBox("Reporte generado exitosamente", MsgBoxStyle.OkOnly)

    End Sub

    Private Sub Checkformula_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Checkformula.CheckedChanged

    End Sub


    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    ''' <summary>
    ''' Highlights the release check box in green while checked; the checked state is what Guardar
    ''' and Editar save as EstatusLiberacion.
    ''' </summary>
    Private Sub Checkformula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Checkformula.Click
        Dim secuencia As Integer = 0

        If Checkformula.Checked = True Then
            RectangleShape1.BackColor = Color.LightGreen
            Checkformula.BackColor = Color.LightGreen
        Else
            RectangleShape1.BackColor = Color.White
            Checkformula.BackColor = Color.White
        End If

    End Sub

    ''' <summary>
    ''' Enter in the search box reloads the list with the typed filter, which also resets the folio
    ''' and input boxes.
    ''' </summary>
    Private Sub txtBusqueda_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBusqueda.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call consulta_Paquetes()
        End If
    End Sub

    ''' <summary>
    ''' Reruns the filtered search, the same as pressing Enter in txtBusqueda.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox2.Click
        Call consulta_Paquetes()
    End Sub
End Class
