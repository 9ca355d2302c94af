' Loads lookup lists into two combo boxes, sets the time pickers to show hours and minutes,
' defines the column layouts of the production, pH, salt, chunk and Baader grids, and fills the
' production grid from a stored procedure. Each formato_ method rebuilds its grid's columns from
' nothing and sets every DataPropertyName to the column's Name, so a DataTable with matching
' column names binds onto those columns. SeedProduccionData relies on this by running
' formato_Presentaciones before it assigns its table. It then colours rows by how NoRegistro and
' Relacion link them and by the Incumplimiento flag. The database calls read the class-level
' values conection, idProduccion and idDetalleProduccion.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Partial Public Class LAB_FisicoQuimico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both combos are filled from the database before the pickers are formatted, so a failed
    ''' connection or query raises out of Load and the picker setup below does not run.
    ''' </summary>
    Private Sub LAB_FisicoQuimico_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        llenarMateriaSeca()
        llenarPresentaciones()

        ' CustomFormat only takes effect while Format is Custom, so these lines give effect to the
        ' "HH:mm" strings below; HH is the 24-hour clock, so a quarter past two in the afternoon
        ' shows as 14:15.
        dtpFin.Format = DateTimePickerFormat.Custom
        dtpInicio.Format = DateTimePickerFormat.Custom
        dtpHora.Format = DateTimePickerFormat.Custom


        dtpFin.CustomFormat = "HH:mm"
        dtpHora.CustomFormat = "HH:mm"
        dtpInicio.CustomFormat = "HH:mm"

        txtFirmeza.Focus()
    End Sub
    ''' <summary>
    ''' The user sees each MateriaSeca value, and SelectedValue returns the Aceite value from the
    ''' same row, so picking a dry-matter entry yields its oil figure.
    ''' </summary>
    Sub llenarMateriaSeca()
        Using cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim cmd As New SqlClient.SqlCommand("
            SELECT MateriaSeca , Aceite FROM LAB_AceiteMateriaSeca
        ", cn)
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        Dim dt As New DataTable()
        da.Fill(dt)

        cmbMSeca.DataSource = dt
        cmbMSeca.DisplayMember = "MateriaSeca"
        cmbMSeca.ValueMember = "Aceite"
        ' Binding a DataSource normally selects the first row; setting -1 clears that, so nothing
        ' is chosen until the user picks.
        cmbMSeca.SelectedIndex = -1
        cn.Close()
        End Using

    End Sub

    Sub llenarPresentaciones()
        Using cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        ' In SQL Server, ORDER BY Descripcion sorts by the combined alias, not the raw column; a
        ' NULL description or code makes the whole display text NULL under the default
        ' null-concatenation setting.
        Dim cmd As New SqlClient.SqlCommand("
            SELECT Id_Presentacion, Descripcion + ' : ' + Codigo_Presentacion AS Descripcion FROM Catalogo_Presentaciones ORDER BY Descripcion
        ", cn)
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        Dim dt As New DataTable()
        da.Fill(dt)

        cmbPresentacion.DataSource = dt
        cmbPresentacion.DisplayMember = "Descripcion"
        cmbPresentacion.ValueMember = "Id_Presentacion"
        cmbPresentacion.SelectedIndex = -1
        ' Sets the prompt text only after the selection is cleared, so SelectedValue stays Nothing
        ' while the prompt shows.
        cmbPresentacion.Text = "Seleccionar Presentacion..."
        cn.Close()
        End Using

    End Sub

    ''' <summary>
    ''' Columns.Clear lets this run on every reload without stacking duplicate columns; the names
    ''' added here must match the result columns of LAB_GetDetalleProduccion, or that data lands in
    ''' extra columns.
    ''' </summary>
    Sub formato_Presentaciones()
        With DatosProduccion

            .Columns.Clear()
            .Columns.Add("IdDetalleProduccion", "Id")
            .Columns.Add("NoRegistro", "NoRegistro")
            .Columns.Add("Relacion", "Relacion")
            .Columns.Add("Presentacion", "Presentacion")
            .Columns.Add("IdPresentacion", "IdPresentacion")
            .Columns.Add("Lote", "Lote")
            .Columns.Add("Mezcladora", "Mezcladora")
            .Columns.Add("HoraInicioFQ", "Hora Inicio")
            .Columns.Add("Ph", "PH")
            .Columns.Add("Sal", "Sal")
            .Columns.Add("Trozo", "Trozo")
            .Columns.Add("Viscosidad", "Viscosidad")
            .Columns.Add("MateriaSeca", "Materia Seca")
            .Columns.Add("Aceite", "Aceite")
            .Columns.Add("Apariencia", "Apariencia")
            .Columns.Add("Olor", "Olor")
            .Columns.Add("Sabor", "Sabor")
            .Columns.Add("Textura", "Textura")
            .Columns.Add("Tupo", "Tupo")
            .Columns.Add("Cascara", "Cascara")
            .Columns.Add("Semilla", "Semilla")
            .Columns.Add("HoraFinFQ", "Hora Fin")
            .Columns.Add("TiempoTotal", "Tiempo Total")
            .Columns.Add("Ajustado", "Ajuste")
            .Columns.Add("Observaciones", "Observaciones")
            .Columns.Add("Incumplimiento", "Incumplimiento")
        End With

        ' DisplayIndex changes only the on-screen order; code still finds cells by Name. The three
        ' columns hidden below get no display index here.
        DatosProduccion.Columns("NoRegistro").DisplayIndex = 0
        DatosProduccion.Columns("Relacion").DisplayIndex = 1
        DatosProduccion.Columns("Presentacion").DisplayIndex = 2
        DatosProduccion.Columns("Lote").DisplayIndex = 3
        DatosProduccion.Columns("Mezcladora").DisplayIndex = 4
        DatosProduccion.Columns("HoraInicioFQ").DisplayIndex = 5
        DatosProduccion.Columns("Ph").DisplayIndex = 6
        DatosProduccion.Columns("Sal").DisplayIndex = 7
        DatosProduccion.Columns("Trozo").DisplayIndex = 8
        DatosProduccion.Columns("Viscosidad").DisplayIndex = 9
        DatosProduccion.Columns("MateriaSeca").DisplayIndex = 10
        DatosProduccion.Columns("Aceite").DisplayIndex = 11
        DatosProduccion.Columns("Apariencia").DisplayIndex = 12
        DatosProduccion.Columns("Olor").DisplayIndex = 13
        DatosProduccion.Columns("Sabor").DisplayIndex = 14
        DatosProduccion.Columns("Textura").DisplayIndex = 15
        DatosProduccion.Columns("Tupo").DisplayIndex = 16
        DatosProduccion.Columns("Cascara").DisplayIndex = 17
        DatosProduccion.Columns("Semilla").DisplayIndex = 18
        DatosProduccion.Columns("HoraFinFQ").DisplayIndex = 19
        DatosProduccion.Columns("TiempoTotal").DisplayIndex = 20
        DatosProduccion.Columns("Ajustado").DisplayIndex = 21
        DatosProduccion.Columns("Observaciones").DisplayIndex = 22

        DatosProduccion.Columns("Presentacion").Width = 300
        DatosProduccion.Columns("NoRegistro").Width = 40
        DatosProduccion.Columns("Mezcladora").Width = 40
        DatosProduccion.Columns("Lote").Width = 60
        DatosProduccion.Columns("HoraInicioFQ").Width = 60
        DatosProduccion.Columns("Ph").Width = 60
        DatosProduccion.Columns("Sal").Width = 60
        DatosProduccion.Columns("Trozo").Width = 60
        DatosProduccion.Columns("Viscosidad").Width = 60
        DatosProduccion.Columns("MateriaSeca").Width = 60
        DatosProduccion.Columns("Aceite").Width = 60
        DatosProduccion.Columns("Apariencia").Width = 60
        DatosProduccion.Columns("Olor").Width = 60
        DatosProduccion.Columns("Sabor").Width = 60
        DatosProduccion.Columns("Textura").Width = 60
        DatosProduccion.Columns("Tupo").Width = 60
        DatosProduccion.Columns("Cascara").Width = 60
        DatosProduccion.Columns("Semilla").Width = 60
        DatosProduccion.Columns("HoraFinFQ").Width = 60
        DatosProduccion.Columns("TiempoTotal").Width = 60
        DatosProduccion.Columns("Ajustado").Width = 60
        DatosProduccion.Columns("Observaciones").Width = 250
        DatosProduccion.Columns("IdDetalleProduccion").Width = 50
        DatosProduccion.Columns("Relacion").Width = 50

        ' Hidden columns still hold data: SeedProduccionData reads Incumplimiento for colouring
        ' and IdDetalleProduccion to find the row to select.
        DatosProduccion.Columns("IdPresentacion").Visible = False
        DatosProduccion.Columns("Incumplimiento").Visible = False
        DatosProduccion.Columns("IdDetalleProduccion").Visible = False
        DatosProduccion.RowHeadersVisible = False


        ' Adjust Columns' properties
        For Each column As DataGridViewColumn In DatosProduccion.Columns
            ' When DataSource is assigned, each table column fills the grid column with the same
            ' DataPropertyName; with automatic column generation on, a table column with no match
            ' is added as a new column.
            column.DataPropertyName = column.Name ' If binding to a DataTable
        Next


        '' Prevent user from sorting by clicking on Column Header
        For Each column As DataGridViewColumn In DatosProduccion.Columns
            ' With Programmatic mode, a header click does not sort, so rows keep the order the
            ' stored procedure returned.
            column.SortMode = DataGridViewColumnSortMode.Programmatic
        Next


    End Sub

    ''' <summary>
    ''' Only NoAjuste and Valor are shown, at 82 px each; IdRegistro and Tipo are kept as hidden
    ''' data columns. The salt and chunk grids below use the same layout with a different Valor
    ''' header.
    ''' </summary>
    Sub formato_ph()
        With dgvPh

            .Columns.Clear()
            .Columns.Add("IdRegistro", "IdRegistro")
            .Columns.Add("NoAjuste", "Ajuste")
            .Columns.Add("Valor", "PH")
            .Columns.Add("Tipo", "Tipo")
        End With

        dgvPh.Columns("NoAjuste").Width = 82
        dgvPh.Columns("Valor").Width = 82
        dgvPh.Columns("Tipo").Visible = False
        dgvPh.Columns("IdRegistro").Visible = False
        dgvPh.RowHeadersVisible = False

        ' Adjust Columns' properties
        For Each column As DataGridViewColumn In dgvPh.Columns
            column.DataPropertyName = column.Name ' If binding to a DataTable
        Next

    End Sub

    ''' <summary>
    ''' Same four-column layout as the pH grid; only the Valor header differs.
    ''' </summary>
    Sub formato_sal()
        With dgvSal

            .Columns.Clear()
            .Columns.Add("IdRegistro", "IdRegistro")
            .Columns.Add("NoAjuste", "Ajuste")
            .Columns.Add("Valor", "SAL")
            .Columns.Add("Tipo", "Tipo")
        End With

        dgvSal.Columns("NoAjuste").Width = 82
        dgvSal.Columns("Valor").Width = 82
        dgvSal.Columns("Tipo").Visible = False
        dgvSal.Columns("IdRegistro").Visible = False
        dgvSal.RowHeadersVisible = False

        ' Adjust Columns' properties
        For Each column As DataGridViewColumn In dgvSal.Columns
            column.DataPropertyName = column.Name ' If binding to a DataTable
        Next

    End Sub

    ''' <summary>
    ''' Same layout again, with TROZO as the Valor header.
    ''' </summary>
    Sub formato_trozo()
        With dgvTrozo
            .Columns.Clear()
            .Columns.Add("IdRegistro", "IdRegistro")
            .Columns.Add("NoAjuste", "Ajuste")
            .Columns.Add("Valor", "TROZO")
            .Columns.Add("Tipo", "Tipo")

        End With

        dgvTrozo.Columns("NoAjuste").Width = 82
        dgvTrozo.Columns("Valor").Width = 82
        dgvTrozo.Columns("IdRegistro").Visible = False
        dgvTrozo.Columns("Tipo").Visible = False

        dgvTrozo.RowHeadersVisible = False

        ' Adjust Columns' properties
        For Each column As DataGridViewColumn In dgvTrozo.Columns
            column.DataPropertyName = column.Name ' If binding to a DataTable

        Next

    End Sub

    ''' <summary>
    ''' Each row holds a Hora and two sets of pH, temperature, dry-matter and intrinsic-matter
    ''' readings; the loop gives every column a width of 52 px, including the hidden IdBaader.
    ''' </summary>
    Sub formato_Baader()
        With dgvBaader

            .Columns.Clear()
            .Columns.Add("IdBaader", "IdBaader")
            .Columns.Add("Hora", "Hora")
            .Columns.Add("Ph1", "PH-1")
            .Columns.Add("Temperatura1", "Temp.-1")
            .Columns.Add("MateriaSeca1", "M.Seca-1")
            .Columns.Add("MateriaIntrinseca1", "M.Intr.-1")
            .Columns.Add("Ph2", "PH-2")
            .Columns.Add("Temperatura2", "Temp.-2")
            .Columns.Add("MateriaSeca2", "M.Seca-2")
            .Columns.Add("MateriaIntrinseca2", "M.Intr.-2")

        End With

        dgvBaader.Columns("IdBaader").Visible = False
        dgvBaader.RowHeadersVisible = False


        For Each column As DataGridViewColumn In dgvBaader.Columns
            column.DataPropertyName = column.Name ' If binding to a DataTable
            column.Width = 52
        Next
    End Sub

    Public Sub SeedProduccionData()


        ' Must come before the DataSource assignment so the named columns, with their
        ' DataPropertyName set, exist when the table binds.
        formato_Presentaciones()

        Using cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim cmd As New SqlCommand("LAB_GetDetalleProduccion", cn)
        cmd.CommandType = CommandType.StoredProcedure
        ' AddWithValue takes the SQL parameter type from the runtime type of idProduccion.
        cmd.Parameters.AddWithValue("@idProduccion", idProduccion)

        Dim adaptador As New SqlDataAdapter(cmd)
        Dim tabla As New DataTable()
        adaptador.Fill(tabla)

        DatosProduccion.DataSource = tabla

        ' Counts the table's rows, so the grid's blank new-entry row, if shown, is not included.
        lblTotalRows.Text = tabla.Rows.Count.ToString()

        cn.Close()
        End Using

        ' Every row is compared with every row, including itself, so 40 rows give 1,600 Relacion
        ' checks.
        For Each row As DataGridViewRow In DatosProduccion.Rows
            ' Cell values are converted with ConvertirAEntero so NoRegistro, Relacion and
            ' Incumplimiento can be compared as integers.
            Dim noRegistro As Integer = ConvertirAEntero(row.Cells("NoRegistro").Value)
            Dim incumplimiento As Integer = ConvertirAEntero(row.Cells("Incumplimiento").Value)

            For Each rowRelacion As DataGridViewRow In DatosProduccion.Rows

                Dim relacion As Integer = ConvertirAEntero(rowRelacion.Cells("Relacion").Value)

                If noRegistro = relacion Then

                    ' Both the row and the row that points to it through Relacion turn yellow,
                    ' unless the pointing row is non-compliant. A
                    ' row whose own Relacion equals its own NoRegistro also matches itself here.
                    row.DefaultCellStyle.BackColor = Color.LightYellow
                    If ConvertirAEntero(rowRelacion.Cells("Incumplimiento").Value) <> 1 Then
                        rowRelacion.DefaultCellStyle.BackColor = Color.LightYellow
                    End If

                End If

            Next

            ' The Nothing check keeps ToString from being called on an empty cell; the cell's text
            ' form is then compared with idDetalleProduccion.
            If row.Cells("IdDetalleProduccion").Value IsNot Nothing Then


                If (row.Cells("IdDetalleProduccion").Value.ToString()) = idDetalleProduccion Then
                    row.Selected = True
                    ' CurrentCell is set to NoRegistro because the row's own Id column is hidden,
                    ' and the grid does not accept a hidden cell as current.
                    DatosProduccion.CurrentCell = row.Cells("NoRegistro")
                End If

            End If

            ' Pink is applied after this row's yellow pass, so a non-compliant row shows pink.
            ' A later row does not repaint it yellow in its own inner loop. For example, if
            ' row 5 is pink with Relacion 2 and row 7 has NoRegistro 2, row 5 stays pink.
            If (incumplimiento = 1) Then
                row.DefaultCellStyle.BackColor = Color.LightPink
            End If
        Next row

    End Sub


End Class
