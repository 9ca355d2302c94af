' Lets the user pick a worker from department 18 in a grid, narrowing the list by name prefix
' while typing. Load fills the grid with every department 18 row, and each keystroke re-queries
' and rebuilds it. Clicking a row stores its hidden key in IPUblicSelVig and sets
' PbSeleccionSelVig, and those shared values remain after the form closes. Cancel clears the flag,
' while Accept and double-click close the form and keep whatever the last click stored.
Imports System.Data.SqlClient

Public Class FrmConsRecVigilante

    Private Sub consultar_vigilantes()

        Dim conec As New SqlConnection
        conec.ConnectionString = conection
        conec.Open()

        ' Rebuilding the columns also empties the grid, so rows from an earlier load are not
        ' repeated.
        formato_pcontrol()

        Dim cmd As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Departamento = 18", conec)

        'Si tiene resultados el Query
        Dim reg As Integer = cmd.ExecuteScalar.ToString

        If reg <> 0 Then

            cmd = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Id_Departamento = 18", conec)

            Dim reader As SqlDataReader = cmd.ExecuteReader
            Do While reader.Read
                Dim nom As String = reader(1).ToString

                ' Fields are taken by position: the first table column goes to the hidden CLAVE
                ' column and the second to VIGILANTE.
                Datos_Vigilantes.Rows.Add(reader(0), nom)
            Loop
            reader.Close()

            'Se quita la selcción en la tabla
            Datos_Vigilantes.ClearSelection()

        End If
        conec.Close()

    End Sub

    Private Sub formato_pcontrol()

        Datos_Vigilantes.Columns.Clear()
        Datos_Vigilantes.Columns.Add("CLAVE", "CLAVE")
        Datos_Vigilantes.Columns.Add("VIGILANTE", "VIGILANTE")

        Datos_Vigilantes.Columns(0).Width = 50
        Datos_Vigilantes.Columns(1).Width = 280

        Datos_Vigilantes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The key column is hidden but still holds the value that Datos_Vigilantes_Click reads
        ' with Item(0, ...).
        Datos_Vigilantes.Columns(0).Visible = False

    End Sub
    Private Sub FrmConsRecVigilante_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TxtNombre.Text = ""

        Dim conec As New SqlConnection
        conec.ConnectionString = conection
        conec.Open()

        Dim cmd As New SqlCommand("SELECT COUNT(*) FROM Registro", conec)

        'Si tiene resultados el Query
        Dim reg As Integer = cmd.ExecuteScalar.ToString

        If reg <> 0 Then

            cmd = New SqlCommand("SELECT * FROM Registro", conec)

            Dim reader As SqlDataReader = cmd.ExecuteReader

            Do While reader.Read
            Loop

            reader.Close()

        End If


        conec.Close()


        ' The grid is filled after the name box is emptied, so the list starts with all department
        ' 18 workers.
        consultar_vigilantes()
        TxtNombre.Focus()

    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        Me.Close()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        ' Only Cancel resets the flag; Accept leaves the key and flag from the last row clicked.
        PbSeleccionSelVig = False
        Me.Close()
    End Sub

    Private Sub TxtNombre_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtNombre.KeyPress
        ' Enter moves focus to the next control through a simulated Tab instead of reaching the
        ' text box.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim numeros As Short = Asc(e.KeyChar)

        numeros = LetrasNumeros(numeros)

        ' Any key for which LetrasNumeros returns 0 is discarded.
        If numeros = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtNombre_TextChanged(sender As Object, e As EventArgs) Handles TxtNombre.TextChanged

        Dim conec As New SqlConnection
        conec.ConnectionString = conection
        conec.Open()

        Dim cad As String = TxtNombre.Text

        ' The parameter with '%' gives a prefix match, so "JU" finds names starting with JU and
        ' empty text finds every department 18 row.
        Dim cmd As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Nombre LIKE @nombre + '%' AND Id_Departamento = 18", conec)
        cmd.Parameters.AddWithValue("@nombre", cad)

        'Si tiene resultados el Query
        Dim reg As Integer = cmd.ExecuteScalar.ToString


        ' With no match the grid is not rebuilt, so the previous rows stay on screen.
        If reg <> 0 Then

            formato_pcontrol()

            cmd = New SqlCommand("SELECT * FROM Catalogo_Trabajadores WHERE Nombre LIKE @nombre + '%' AND Id_Departamento = 18", conec)
            cmd.Parameters.AddWithValue("@nombre", cad)

            Dim reader As SqlDataReader = cmd.ExecuteReader
            Do While reader.Read

                Datos_Vigilantes.Rows.Add(reader(0), reader(1).ToString)
            Loop
            reader.Close()

            'Se quita la selcción en la tabla
            Datos_Vigilantes.ClearSelection()

        End If
        conec.Close()

    End Sub

    Private Sub Datos_Vigilantes_Click(sender As Object, e As EventArgs) Handles Datos_Vigilantes.Click

        If Datos_Vigilantes.RowCount <> 0 Then
            ' The key comes from the hidden first column of the current row, not from the visible
            ' name.
            IPUblicSelVig = Datos_Vigilantes.Item(0, Datos_Vigilantes.CurrentRow.Index).Value.ToString
            PbSeleccionSelVig = True
        End If

    End Sub

    Private Sub Datos_Vigilantes_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Vigilantes.DoubleClick

        ' The Click that comes before a double-click has already stored the row's key and set the
        ' flag.
        Me.Close()

    End Sub
End Class
