Imports System.Data.SqlClient
Public Class FrmConsultaDepartamento

    Private op As Integer = 1

    ''' <summary>
    ''' Clears and rebuilds the two grid columns on every load, so repeated calls never stack
    ''' duplicate columns; the key column stays hidden and only the department name shows.
    ''' </summary>
    Private Sub formato_DEPARTAMENTO()
        Datos_Trabajadores.Columns.Clear()
        Datos_Trabajadores.Columns.Add("CLAVE", "CLAVE")
        Datos_Trabajadores.Columns.Add("DEPARTAMENTO", "DEPARTAMENTO")
        Datos_Trabajadores.Columns(0).Width = 60
        Datos_Trabajadores.Columns(1).Width = 350

        Datos_Trabajadores.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Trabajadores.Columns(0).Visible = False

    End Sub

    ''' <summary>
    ''' Counts the departments first and reads the table only when the count is not zero, so an
    ''' empty table leaves the grid with headers and no rows.
    ''' </summary>
    Private Sub consultar()
        formato_DEPARTAMENTO() ' funcion para darle formato al grid y diseño 

        Dim con As New SqlClient.SqlConnection
        con.ConnectionString = conection
        con.Open()
        Dim cmm As New SqlClient.SqlCommand("SELECT COUNT(*) FROM Catalogo_Departamentos ", con)
        Dim conc As Integer = cmm.ExecuteScalar().ToString
        If conc <> 0 Then ' SI EL CONTADOR DE DEPARTAMENTOS ES DIFERENTE DE CERO ENTONCES LISTAR 
            Dim cont As Integer = 0
            cmm = New SqlCommand("SELECT * FROM Catalogo_Departamentos", con)  'consultar la tabla departamentos 
            Dim dR As SqlDataReader = cmm.ExecuteReader
            While dR.Read
                ' Values are taken by position, so the table's first column fills the key and its
                ' second fills the name.
                Datos_Trabajadores.Rows.Add(dR(0), dR(1).ToString)
            End While
            dR.Close()
            ' Clears the grid's default selection so no department looks chosen before the user
            ' clicks.
            Datos_Trabajadores.ClearSelection()
        End If

        con.Close()
    End Sub

    Private Sub FrmConsultaDepartamento_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        consultar() 'cargar los datos en el grid 
    End Sub

    Private Sub Datos_Trabajadores_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Trabajadores.CellContentClick

    End Sub

    ''' <summary>
    ''' A click copies the current row's hidden key into folio and its name into the department box
    ''' on Visitas_Actuales, then closes the form even when there are no rows.
    ''' </summary>
    Private Sub Datos_Trabajadores_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Datos_Trabajadores.Click
        If Datos_Trabajadores.RowCount <> 0 Then '------------verificar si no hay renglones vacios para llenar los campos automaticamente
            folio = Datos_Trabajadores.Item(0, Datos_Trabajadores.CurrentRow.Index).Value.ToString
            Visitas_Actuales.TxtDepartamento.Text = (Datos_Trabajadores.Item(1, Datos_Trabajadores.CurrentRow.Index).Value.ToString)
        End If
        Me.Close()
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Accept only closes the form; a department is chosen only by clicking the grid.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Me.Close()
    End Sub
End Class
