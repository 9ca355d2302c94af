' Shows workers in a grid so the user can pick one, with the list narrowed by name or by
' department as text is typed into TxtConsulta. The op field selects which column the typed prefix
' is matched against, and Opcion1 and Opcion2 set it. Clicking a row copies its hidden key and
' name into shared selection variables and into Visitas_Actuales. Cancel clears those variables
' before closing, while Accept, double-click and cell-content click close the form and leave them
' as they are.
Imports System.Data.SqlClient
Public Class FrmConsultarTrabajador
    ''' <summary>
    ''' Search mode read by TxtConsulta_TextChanged: 1 matches Nombre, 2 matches Departamento, and
    ''' any other value makes typing do nothing.
    ''' </summary>
    Dim op As Integer = 1
    Private Sub formato_trabajadores()
        ' Removing every column also empties the grid, so each reload starts from zero rows.
        Datos_Trabajadores.Columns.Clear()
        Datos_Trabajadores.Columns.Add("CLAVE", "CLAVE")
        Datos_Trabajadores.Columns.Add("NOMBRE", "NOMBRE")
        Datos_Trabajadores.Columns.Add("DEPARTAMENTO", "DEPARTAMENTO")
        Datos_Trabajadores.Columns.Item(0).Width = 60
        Datos_Trabajadores.Columns.Item(1).Width = 250
        Datos_Trabajadores.Columns.Item(2).Width = 150
        Datos_Trabajadores.Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' CLAVE is kept hidden but stays in column 0, where Datos_Trabajadores_Click reads the
        ' selected worker's key.
        Datos_Trabajadores.Columns.Item(0).Visible = False

    End Sub
    Private Sub consultar_trabajadores()
        formato_trabajadores()
        Dim Conexion As New SqlConnection
        Conexion.ConnectionString = conection
        Conexion.Open()

        ' A second connection is needed because the worker reader keeps Conexion busy while each
        ' department lookup runs.
        Dim Conexion2 As New SqlConnection
        Conexion2.ConnectionString = conection
        Try
        Conexion2.Open()

        Dim comando As SqlCommand = New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores ", Conexion)
        Dim numFil As Integer = comando.ExecuteScalar().ToString()

        If numFil <> 0 Then
            comando = New SqlCommand("SELECT * FROM Catalogo_Trabajadores", Conexion)
            Dim rs As SqlDataReader = comando.ExecuteReader()
            While rs.Read
                ' Column 7 of the worker row is used as the department id. When no department
                ' matches it, DESCRIPCION stays empty; when several rows match, the last one read
                ' wins.
                Dim DEPARTAMENTO As Integer = rs.Item(7)
                Dim DESCRIPCION = ""
                Dim comando2 As SqlCommand = New SqlCommand("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Id_Departamento = " & DEPARTAMENTO & "", Conexion2)
                Dim numDepartamentos As Integer = comando2.ExecuteScalar()
                If numDepartamentos <> 0 Then
                    comando2 = New SqlCommand("SELECT * FROM Catalogo_Departamentos WHERE Id_Departamento = " & DEPARTAMENTO & "", Conexion2)
                    Dim rs2 As SqlDataReader = comando2.ExecuteReader()
                    While rs2.Read
                        DESCRIPCION = rs2.Item(1).ToString
                    End While
                    rs2.Close()
                End If
                Datos_Trabajadores.Rows.Add(New Object() {rs.Item(0), rs.Item(1).ToString, DESCRIPCION})
            End While
            rs.Close()
            Datos_Trabajadores.ClearSelection()
        End If
        Finally
        ' The Finally block closes both connections even if a query throws, but only once the code
        ' has reached the Try.
        Conexion.Close()
        Conexion2.Close()
        End Try
    End Sub
    Private Sub FrmConsultarTrabajador_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TxtConsulta.Focus()
        consultar_trabajadores()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        PbSeleccionTrabajador = False
        PbSeleccionTrabajadorUSR = False
        PbISelTRabajadorUSR = 0
        Me.Close()
    End Sub

    Private Sub TxtConsulta_TextChanged(sender As Object, e As EventArgs) Handles TxtConsulta.TextChanged
        If op = 1 Then
            formato_trabajadores()
            Dim Conexion As New SqlConnection
            Conexion.ConnectionString = conection
            Conexion.Open()
            Dim Var_Nombre As String = TxtConsulta.Text

            Dim comando As SqlCommand = New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Nombre like @Nombre", Conexion)
            ' The typed text is used as a prefix, so "Ju" becomes "Ju%" and matches "Juan" and
            ' "Julia". An empty box becomes "%" and matches every worker.
            comando.Parameters.AddWithValue("@Nombre", Var_Nombre & "%")
            Dim numFil As Integer = comando.ExecuteScalar().ToString()
            If numFil <> 0 Then

                comando = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Nombre like @Nombre", Conexion)
                comando.Parameters.AddWithValue("@Nombre", Var_Nombre & "%")
                Dim rs As SqlDataReader = comando.ExecuteReader()
                While rs.Read
                    ' In filtered results the department column comes straight from column 8 of
                    ' the worker row, without a lookup in Catalogo_Departamentos.
                    Datos_Trabajadores.Rows.Add(New Object() {rs.Item(0), rs.Item(1).ToString, rs.Item(8).ToString})
                End While
                rs.Close()
                Datos_Trabajadores.ClearSelection()
            Else
                ' When nothing matches, the full list is shown instead of an empty grid.
                consultar_trabajadores()

            End If
            Conexion.Close()
        ElseIf op = 2 Then
            formato_trabajadores()
            Dim Conexion As New SqlConnection
            Conexion.ConnectionString = conection
            Conexion.Open()
            Dim Var_Nombre As String = TxtConsulta.Text

            Dim comando As SqlCommand = New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Departamento like @Departamento", Conexion)
            comando.Parameters.AddWithValue("@Departamento", Var_Nombre & "%")
            Dim numFil As Integer = comando.ExecuteScalar().ToString()
            If numFil <> 0 Then

                comando = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Departamento like @Departamento", Conexion)
                comando.Parameters.AddWithValue("@Departamento", Var_Nombre & "%")
                Dim rs As SqlDataReader = comando.ExecuteReader()
                While rs.Read
                    Datos_Trabajadores.Rows.Add(New Object() {rs.Item(0), rs.Item(1).ToString, rs.Item(8).ToString})
                End While
                rs.Close()
                Datos_Trabajadores.ClearSelection()
            Else
                consultar_trabajadores()

            End If
            Conexion.Close()
        End If
    End Sub


    Private Sub Opcion1_Click(sender As Object, e As EventArgs) Handles Opcion1.Click
        ' op is set before the text is cleared, so the TextChanged event that clearing raises
        ' already filters by the new mode. That event only fires if the box held text.
        op = 1
        consultar_trabajadores()
        TxtConsulta.Text = ""
    End Sub

    Private Sub Opcion2_Click(sender As Object, e As EventArgs) Handles Opcion2.Click
        op = 2
        consultar_trabajadores()
        TxtConsulta.Text = ""
    End Sub

    Private Sub Datos_Trabajadores_Click(sender As Object, e As EventArgs) Handles Datos_Trabajadores.Click
        If Datos_Trabajadores.RowCount <> 0 Then
            ' The selected row's hidden key goes into both selection variables, and its name goes
            ' into the visits form's worker text box.
            PbISelTRabajador = Datos_Trabajadores.Item(0, Datos_Trabajadores.CurrentRow.Index).Value.ToString
            PbSeleccionTrabajador = True

            PbISelTRabajadorUSR = Datos_Trabajadores.Item(0, Datos_Trabajadores.CurrentRow.Index).Value.ToString
            Visitas_Actuales.TxtTrabajador.Text = Datos_Trabajadores.Item(1, Datos_Trabajadores.CurrentRow.Index).Value.ToString
            PbSeleccionTrabajadorUSR = True
        End If
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Closes without resetting anything, so whatever the last row click stored remains the
        ' selection.
        Me.Close()
    End Sub

    Private Sub Datos_Trabajadores_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Trabajadores.DoubleClick
        Me.Close()
    End Sub

    Private Sub Datos_Trabajadores_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Trabajadores.CellContentClick
        Me.Close()
    End Sub
End Class
