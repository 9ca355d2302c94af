' Lets the user pick a control point from a grid and passes the choice back through shared
' variables. On load it fills the header labels from the Registro table, then lists the
' Rec_PuntosControl rows. Typing in the search box narrows the list to names that begin with the
' typed text. A grid click stores the hidden key in IPUblicPControl and sets PbSeleccionPCntrol.
' Cancel resets that flag before closing, while Accept and double-click close without changing
' either variable.
Imports System.Data.SqlClient
Public Class FrmBuscarRuta

    Private Sub consultar_rutas()
        Dim conn As New SqlConnection()
        conn.ConnectionString = conection
        conn.Open()
        Try
        Dim dr As SqlDataReader
        formato_pcontrol()
        Dim cmd As SqlCommand = New SqlCommand("SELECT COUNT(*) FROM Rec_PuntosControl", conn)
        ' The count lets the reader be skipped when the table is empty, leaving the grid with only
        ' the freshly built headers.
        Dim result As Integer = CInt((cmd.ExecuteScalar().ToString))
        If Not (result = 0) Then
            cmd = New SqlCommand("SELECT * FROM Rec_PuntosControl ", conn)
            dr = cmd.ExecuteReader()
            While dr.Read()
                Dim codigo As String = dr(1).ToString
                Dim nombre As String = dr(2).ToString
                ' Reads columns by position, so the table's first three columns must be key, code
                ' and name in that order.
                Datos_Rutas.Rows.Add(dr(0), codigo, nombre)
            End While
            dr.Close()
            Datos_Rutas.ClearSelection()
        End If
        Finally
            conn.Close()
        End Try
    End Sub
    Private Sub formato_pcontrol()
        Datos_Rutas.Columns.Clear()
        Datos_Rutas.Columns.Add("CLAVE", "CLAVE")
        Datos_Rutas.Columns.Add("CODIGO", "CODIGO")
        Datos_Rutas.Columns.Add("NOMBRE", "NOMBRE")
        Datos_Rutas.Columns(0).Width = 50
        Datos_Rutas.Columns(1).Width = 90
        Datos_Rutas.Columns(2).Width = 180
        Datos_Rutas.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Rutas.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' CLAVE is hidden from view but still holds the key that Datos_Rutas_Click reads from
        ' column 0.
        Datos_Rutas.Columns(0).Visible = False
    End Sub


    Private Sub FrmBuscarRuta_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        TxtUbicacion.Text = ""
        Dim conn As New SqlConnection()
        conn.ConnectionString = conection
        conn.Open()
        Try
        Dim dr As SqlDataReader
        Dim cmd As SqlCommand = New SqlCommand("SELECT COUNT(*) FROM Registro", conn)
        Dim result As Integer = CInt((cmd.ExecuteScalar().ToString))
        If Not (result = 0) Then
            cmd = New SqlCommand("SELECT * FROM Registro", conn)
            dr = cmd.ExecuteReader()
            While dr.Read()
                ' Each row read overwrites the labels, so with several Registro rows the last one
                ' read is what shows.
                LRazonSocial.Text = dr(1).ToString
                LRFCCli.Text = dr(2).ToString
            End While
            dr.Close()
        End If
        Finally
            conn.Close()
        End Try
        ' Runs after this connection is closed, because consultar_rutas opens its own.
        consultar_rutas()
        TxtUbicacion.Focus()
    End Sub

    Private Sub BtnAceptar_Click(sender As System.Object, e As System.EventArgs) Handles BtnAceptar.Click
        Me.Close()
    End Sub

    Private Sub BtnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancelar.Click
        ' Clearing the flag here means an earlier grid click does not count as a selection once
        ' the form is cancelled.
        PbSeleccionPCntrol = False
        Me.Close()
    End Sub

    Private Sub Datos_Rutas_Click(sender As Object, e As System.EventArgs) Handles Datos_Rutas.Click
        If Not Datos_Rutas.RowCount = 0 Then
            ' Clicking a row whose CLAVE is 7 sets IPUblicPControl to 7.
            IPUblicPControl = CInt(Datos_Rutas.Item(0, Datos_Rutas.CurrentRow.Index).Value.ToString)

            PbSeleccionPCntrol = True
        End If
    End Sub

    Private Sub TxtUbicacion_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtUbicacion.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            ' Enter is swallowed and replaced by a Tab, which moves focus to the next control.
            SendKeys.Send("{TAB}")
        End If
        Dim atm As Short = Asc(e.KeyChar) 'convirtiendo caracteres ANSI
        atm = LetrasNumeros(atm) 'Funcion para validar caracacteres solo Letras con espacios en blanco y numeros
        ' A zero result from LetrasNumeros marks the key as rejected, so it never reaches the box.
        If atm = Nothing Then e.Handled = True
    End Sub

    Private Sub TxtUbicacion_TextChanged(sender As Object, e As System.EventArgs) Handles TxtUbicacion.TextChanged
        Dim conn As New SqlConnection()
        conn.ConnectionString = conection
        conn.Open()
        Try
        Dim dr As SqlDataReader
        Dim nombre As String = TxtUbicacion.Text
        ' Prefix match: "Ce" finds "Centro" but not "Acceso". When nothing matches, the grid is
        ' not rebuilt and keeps the previous results.
        Dim cmd As SqlCommand = New SqlCommand("SELECT COUNT(*) FROM Rec_PuntosControl WHERE Nombre LIKE @nombre + '%'", conn)
        cmd.Parameters.AddWithValue("@nombre", nombre)
        Dim result As Integer = CInt((cmd.ExecuteScalar().ToString))
        If Not (result = 0) Then
            formato_pcontrol()
            cmd = New SqlCommand("SELECT * FROM Rec_PuntosControl WHERE Nombre LIKE @nombre + '%'", conn)
            cmd.Parameters.AddWithValue("@nombre", nombre)
            dr = cmd.ExecuteReader()
            While dr.Read()
                Dim codigo As String = dr(1).ToString
                Dim nombres As String = dr(2).ToString
                Datos_Rutas.Rows.Add(dr(0), codigo, nombres)
            End While
            dr.Close()
            Datos_Rutas.ClearSelection()
        End If
        Finally
            conn.Close()
        End Try
    End Sub


    ''' <summary>
    ''' A double-click raises Click first, so the selection has already been recorded when this
    ''' closes the form.
    ''' </summary>
    Private Sub Datos_Rutas_DoubleClick(sender As Object, e As System.EventArgs) Handles Datos_Rutas.DoubleClick
        Me.Close()
    End Sub


    Private Sub Datos_Rutas_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Rutas.CellContentClick

    End Sub

End Class
