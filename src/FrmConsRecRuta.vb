' Shows the routes of Rec_Rutas in the Datos_Rutas grid and lets the user pick one, handing the
' choice back through IPUblicSelRuta and PbSeleccionSelRuta. Load fills the grid with every route.
' Each change to TxtUbicacion queries again by name prefix and rebuilds the grid through
' formato_pcontrol. Clicking a row stores its hidden key and sets the flag. Cancelar clears the
' flag, while Aceptar and double-click close and keep what the last click stored.
Imports System.Data.SqlClient
Public Class FrmConsRecRuta
    Private Sub consultar_rutas()
        Dim NumRegistros As Integer
        Dim Dt As SqlDataReader ' defino un dataread “Dt” para leer las consultas de datos a SQL.
        Dim CmdDt As SqlCommand
        Dim cnDt As New SqlConnection()
        cnDt.ConnectionString = conection
        cnDt.Open()

        formato_pcontrol()

        CmdDt = New SqlCommand("SELECT COUNT(*) FROM Rec_Rutas", cnDt)
        NumRegistros = CInt(CmdDt.ExecuteScalar().ToString)

        ' A nonzero count converts to True, so the reader is opened only when the table has rows.
        If NumRegistros Then

            CmdDt = New SqlCommand("SELECT * FROM Rec_Rutas ", cnDt)
            Dt = CmdDt.ExecuteReader()

            While Dt.Read()
                ' The first column of each row goes into the hidden CLAVE column and the second,
                ' as text, into NOMBRE RUTA.
                Datos_Rutas.Rows.Add(Dt(0), Dt(1).ToString())
            End While

            Dt.Close()
            Datos_Rutas.ClearSelection()
        End If
        cnDt.Close()
    End Sub

    Private Sub formato_pcontrol()
        Datos_Rutas.Columns.Clear()
        Datos_Rutas.Columns.Add("CLAVE", "CLAVE")
        Datos_Rutas.Columns.Add("NOMBRE RUTA", "NOMBRE RUTA")
        Datos_Rutas.Columns(0).Width = 50
        Datos_Rutas.Columns(1).Width = 280
        Datos_Rutas.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' The key stays in the hidden column, where Datos_Rutas_Click reads it back.
        Datos_Rutas.Columns(0).Visible = False
    End Sub

    Private Sub FrmConsRecRuta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TxtUbicacion.Text = ""

        Dim NumRegistros As Integer
        Dim Dt As SqlDataReader ' defino un dataread “Dt” para leer las consultas de datos a SQL.
        Dim CmdDt As SqlCommand
        Dim cnDt As New SqlConnection()
        cnDt.ConnectionString = conection
        cnDt.Open()

        CmdDt = New SqlCommand("SELECT COUNT(*) FROM Registro", cnDt)
        NumRegistros = CInt(CmdDt.ExecuteScalar().ToString)

        If NumRegistros Then

            CmdDt = New SqlCommand("SELECT * FROM Registro", cnDt)
            Dt = CmdDt.ExecuteReader()

            While Dt.Read()

            End While

            Dt.Close()
        End If
        cnDt.Close()

        consultar_rutas()

        TxtUbicacion.Focus()
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        Me.Close()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        ' Clearing the flag tells the caller no route was chosen, even if a row was clicked
        ' before.
        PbSeleccionSelRuta = False
        Me.Close()
    End Sub

    Private Sub Datos_Rutas_Click(sender As Object, e As EventArgs) Handles Datos_Rutas.Click
        If Datos_Rutas.RowCount = 0 Then
        Else
            ' Reads the hidden key of the current row, so clicking a row whose CLAVE is 7 sets
            ' IPUblicSelRuta to 7.
            IPUblicSelRuta = CInt(Datos_Rutas.Item(0, Datos_Rutas.CurrentRow.Index).Value.ToString())
            PbSeleccionSelRuta = True
        End If
    End Sub

    Private Sub TxtUbicacion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtUbicacion.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            ' Enter is swallowed and replaced by a Tab, so focus moves on instead of the key
            ' reaching the box.
            SendKeys.Send("{TAB}")
        End If

        Dim Tecla As Short
        Tecla = CShort(Asc(e.KeyChar))

        Tecla = CShort(LetrasNumeros(Tecla))

        ' A result of 0 from LetrasNumeros marks the key as rejected, and Handled keeps it out of
        ' the text.
        If Tecla = 0 Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub TxtUbicacion_TextChanged(sender As Object, e As EventArgs) Handles TxtUbicacion.TextChanged
        Dim NumRegistros As Integer
        Dim Dt As SqlDataReader ' defino un dataread “Dt” para leer las consultas de datos a SQL.
        Dim CmdDt As SqlCommand
        Dim cnDt As New SqlConnection()

        cnDt.ConnectionString = conection
        cnDt.Open()

        Dim Cta As String

        Cta = TxtUbicacion.Text

        ' Prefix match on the route name: typing "SA" finds "SAN JUAN" but not "CASA", and empty
        ' text matches every non-null name. The text is passed as a parameter, not spliced into
        ' the SQL.
        CmdDt = New SqlCommand("SELECT COUNT(*) FROM Rec_Rutas WHERE Nombre_Ruta LIKE @Cta + '%'", cnDt)
        CmdDt.Parameters.AddWithValue("@Cta", Cta)
        NumRegistros = CInt(CmdDt.ExecuteScalar().ToString)
        ' Clearing the columns also drops every row, so the grid is rebuilt from scratch on each
        ' text change, and stays empty when no route matches.
        formato_pcontrol()
        If NumRegistros Then
            CmdDt = New SqlCommand("SELECT * FROM Rec_Rutas WHERE Nombre_Ruta LIKE @Cta + '%'", cnDt)
            CmdDt.Parameters.AddWithValue("@Cta", Cta)
            Dt = CmdDt.ExecuteReader()

            While Dt.Read()
                Datos_Rutas.Rows.Add(Dt(0), Dt(1).ToString())
            End While

            Dt.Close()
            Datos_Rutas.ClearSelection()
        End If
        cnDt.Close()
    End Sub

    Private Sub Datos_Rutas_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Rutas.DoubleClick
        ' The Click that comes before a double-click has already stored the route, so closing is
        ' enough.
        Me.Close()
    End Sub
End Class
