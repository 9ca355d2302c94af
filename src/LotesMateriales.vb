' Shows every formula whose name matches the search text, along with its presentations and four
' material lot codes, and lets the user edit the lot columns and save every row in one call.
' Loading the form, typing in the search box or clicking the picture box reruns the query. Each
' query rebuilds the grid columns and then binds a fresh DataTable. Saving reads Id_Formula from
' each grid row, so the hidden id column built by formato_Presentanciones must stay in place.
Imports System.Data.SqlClient

Public Class LotesMateriales

    Dim Iunidad As Integer = 0
    Dim SUnidastext As String = ""

    Private Sub consulta_Presentaciones()
        Dim search As String = TxtBuscar.Text

        ' An empty search text makes the SQL test @search = '' true, so every formula is returned.
        If String.IsNullOrEmpty(search) Then
            search = ""
        End If

        ' With AutoGenerateColumns off, only the columns defined there are shown, and they map to
        ' the result fields by DataPropertyName.
        formato_Presentanciones()

        ' The presentations are joined as ", 500, 1000" and STUFF strips the first two characters,
        ' leaving "500, 1000". This is NULL for a formula without presentations. Each lot field
        ' comes from a single presentation row of the formula.
        Dim sql As String = "
            SELECT 
                Id_Formula,
                Nombre_Formula,
                Codigo_Interno,
                Presentaciones = STUFF((
                            SELECT DISTINCT ', ' + CONVERT(VARCHAR, presentacion)
                            FROM Catalogo_Presentaciones  P
                            WHERE P.Id_Paquete = F.Id_Formula
                            FOR XML PATH(''), TYPE
                        ).value('.', 'NVARCHAR(MAX)'), 1, 2, ''),   
                (SELECT TOP 1 LoteTapa FROM Catalogo_Presentaciones WHERE Id_Paquete = F.Id_Formula) AS LoteTapa,
                (SELECT TOP 1 LoteFajilla FROM Catalogo_Presentaciones WHERE Id_Paquete = F.Id_Formula) AS LoteFajilla,
                (SELECT TOP 1 LoteEtiquetaLateral FROM Catalogo_Presentaciones WHERE Id_Paquete = F.Id_Formula) AS LoteEtiquetaLateral,
                (SELECT TOP 1 LoteEtiquetaTapa FROM Catalogo_Presentaciones WHERE Id_Paquete = F.Id_Formula) AS LoteEtiquetaTapa

            FROM Catalogo_Formulas F
            WHERE 
                (@search = '' OR
                Nombre_Formula LIKE '%' + @search + '%')
                
                



            "


        Dim con As New SqlConnection
        Dim dt As New DataTable

        con.ConnectionString = conection
        Using con
            con.Open()
            Using cmd As New SqlCommand(sql, con)
                ' The LIKE wraps the value in wildcards, so "ab" matches any name that contains
                ' "ab".
                cmd.Parameters.AddWithValue("@search", search)
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        End Using

        ' Rebinding replaces the table, so lot edits not yet saved are lost whenever the query
        ' runs again.
        Datos_Presentacion.DataSource = dt

    End Sub

    Private Sub formato_Presentanciones()

        With Datos_Presentacion
            .AutoGenerateColumns = False
            .Columns.Clear()

            .Columns.Add(New DataGridViewTextBoxColumn() With {.Name = "Id_Formula", .HeaderText = "Id", .DataPropertyName = "Id_Formula", .ReadOnly = True, .Visible = False})
            .Columns.Add(New DataGridViewTextBoxColumn() With {.Name = "Nombre_Formula", .HeaderText = "Fórmula", .DataPropertyName = "Nombre_Formula", .ReadOnly = True, .Width = 250})
            .Columns.Add(New DataGridViewTextBoxColumn() With {.Name = "Codigo_Interno", .HeaderText = "Código", .DataPropertyName = "Codigo_Interno", .ReadOnly = True, .Width = 70})
            .Columns.Add(New DataGridViewTextBoxColumn() With {.Name = "Presentaciones", .HeaderText = "Presentaciones", .DataPropertyName = "Presentaciones", .ReadOnly = True, .Width = 200})
            ' The four lot columns are the only ones not marked ReadOnly, so they are the only
            ' ones the user can edit.
            .Columns.Add(New DataGridViewTextBoxColumn() With {.Name = "LoteTapa", .HeaderText = "Lote Tapa", .DataPropertyName = "LoteTapa"})
            .Columns.Add(New DataGridViewTextBoxColumn() With {.Name = "LoteFajilla", .HeaderText = "Lote Fajilla", .DataPropertyName = "LoteFajilla"})
            .Columns.Add(New DataGridViewTextBoxColumn() With {.Name = "LoteEtiquetaLateral", .HeaderText = "Lote Etiqueta Lateral", .DataPropertyName = "LoteEtiquetaLateral"})
            .Columns.Add(New DataGridViewTextBoxColumn() With {.Name = "LoteEtiquetaTapa", .HeaderText = "Lote Etiqueta Tapa", .DataPropertyName = "LoteEtiquetaTapa"})
        End With

        Datos_Presentacion.Columns("Id_Formula").Visible = False 'Columna oculta, solo para identificar la fila que corresponde a las presentaciones
        ' The light background marks the editable lot columns.
        Datos_Presentacion.Columns("LoteTapa").DefaultCellStyle.BackColor = Color.AliceBlue
        Datos_Presentacion.Columns("LoteFajilla").DefaultCellStyle.BackColor = Color.AliceBlue
        Datos_Presentacion.Columns("LoteEtiquetaLateral").DefaultCellStyle.BackColor = Color.AliceBlue
        Datos_Presentacion.Columns("LoteEtiquetaTapa").DefaultCellStyle.BackColor = Color.AliceBlue

    End Sub

    Private Sub LotesMateriales_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        consulta_Presentaciones()
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click

        Try
            Dim dt As New DataTable()
            ' The columns are sent in this order and with these types as the structured parameter
            ' typed dbo.TT_LotesFormulas.
            dt.Columns.Add("Id_Formula", GetType(Integer))
            dt.Columns.Add("LoteTapa", GetType(String))
            dt.Columns.Add("LoteFajilla", GetType(String))
            dt.Columns.Add("LoteEtiquetaLateral", GetType(String))
            dt.Columns.Add("LoteEtiquetaTapa", GetType(String))

            For Each row As DataGridViewRow In Datos_Presentacion.Rows
                ' The grid's placeholder row for new entries is skipped, so it is not sent as a
                ' record.
                If row.IsNewRow Then Continue For
                ' A cell holding Nothing becomes DBNull. A DBNull value that came from the query
                ' passes through unchanged.
                dt.Rows.Add(
                    Convert.ToInt32(row.Cells("Id_Formula").Value),
                    If(row.Cells("LoteTapa").Value, DBNull.Value),
                    If(row.Cells("LoteFajilla").Value, DBNull.Value),
                    If(row.Cells("LoteEtiquetaLateral").Value, DBNull.Value),
                    If(row.Cells("LoteEtiquetaTapa").Value, DBNull.Value)
                )
            Next

            Dim con As New SqlConnection
            con.ConnectionString = conection
            Using con
                con.Open()
                ' Every row in the grid, edited or not, goes to the procedure in a single
                ' table-valued parameter.
                Using cmd As New SqlCommand("SP_GuardarLotesFormulas", con)
                    cmd.CommandType = CommandType.StoredProcedure
                    Dim p1 As SqlParameter = cmd.Parameters.AddWithValue("@Tabla", dt)
                    p1.SqlDbType = SqlDbType.Structured
                    p1.TypeName = "dbo.TT_LotesFormulas" ' Tipo de tabla definida en la base de datos
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            MessageBox.Show("Los datos se guardaron correctamente.", "Guardar", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Any error while building the table or saving lands here, and then the success
            ' message is not shown.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Each keystroke runs a new database query and discards any unsaved edits.
    ''' </summary>
    Private Sub TxtBuscar_TextChanged(sender As Object, e As EventArgs) Handles TxtBuscar.TextChanged
        consulta_Presentaciones()
    End Sub

    ''' <summary>
    ''' Clicking the picture runs the same query again with the current search text.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        consulta_Presentaciones()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

End Class
