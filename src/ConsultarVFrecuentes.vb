' Lets the user browse the frequent-visitor catalogue (Catalogo_Visitas) in a grid, filter it by a
' company or visitor-name prefix, pick a row, and record a new visit for that person in
' Visitas_Empaque. Loading and every search change rebuild the grid with formato_vfrecuentes and
' refill it over a fresh SqlConnection. Clicking a row stores its hidden key in PbISelVFrecuente,
' and the accept paths read that key back, copy the catalogue row into an insert, and close the
' form. The field op decides which column the search box filters.
Imports System.Data.SqlClient

Public Class ConsultarVFrecuentes
    Private conexion As New EnlaceDatos
    ''' <summary>
    ''' Search mode: 1 filters on Empresa, 2 on Nombre_Visitante; any other value makes the
    ''' TextChanged handler do nothing.
    ''' </summary>
    Dim op As Integer = 1

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Rebuilds the six grid columns from scratch; clearing the columns of this unbound grid also
    ''' drops its rows, so each refill starts from an empty grid.
    ''' </summary>
    Private Sub formato_vfrecuentes()
        Detalle_VFrecuentes.Columns.Clear()
        Detalle_VFrecuentes.Columns.Add("CLAVE", "CLAVE")
        Detalle_VFrecuentes.Columns.Add("EMPRESA", "EMPRESA")
        Detalle_VFrecuentes.Columns.Add("VISITANTE", "VISITANTE")
        Detalle_VFrecuentes.Columns.Add("TELEFONO", "TELEFONO")
        Detalle_VFrecuentes.Columns.Add("IDENTIFICACION", "IDENTIFICACION")
        ' The column order must match reader columns 0 to 5, because every fill adds cells by
        ' position.
        Detalle_VFrecuentes.Columns.Add("No IDENTIFICACION", "No IDENTIFICACION")

        Detalle_VFrecuentes.Columns(0).Width = 60
        Detalle_VFrecuentes.Columns(1).Width = 120
        Detalle_VFrecuentes.Columns(2).Width = 250
        Detalle_VFrecuentes.Columns(3).Width = 90
        Detalle_VFrecuentes.Columns(4).Width = 100
        Detalle_VFrecuentes.Columns(5).Width = 140

        Detalle_VFrecuentes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Detalle_VFrecuentes.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Column 0 keeps the catalogue key hidden; Detalle_VFrecuentes_Click reads it back by
        ' index 0.
        Detalle_VFrecuentes.Columns(0).Visible = False
    End Sub

    ''' <summary>
    ''' Loads every catalogue row into the grid; it opens its own connection, so it can also be
    ''' called while another connection is open.
    ''' </summary>
    Private Sub consultar_vfrecuentes()
        formato_vfrecuentes()
        Dim Cn As New SqlConnection
        Cn.ConnectionString = conection
        Cn.Open()
        Dim cm As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Visitas ", Cn)
        Dim count As Integer
        ' ExecuteScalar returns the count as an object; ToString makes it text and the assignment
        ' converts it back to an Integer, so "0" becomes 0.
        count = cm.ExecuteScalar().ToString
        If count <> 0 Then
            Dim i As Integer = 0
            cm = New SqlCommand("SELECT * FROM Catalogo_Visitas", Cn)
            Dim dr As SqlDataReader
            dr = cm.ExecuteReader()
            While dr.Read()
                ' dr(0) goes in as is for the hidden key, while the visible cells are converted to
                ' strings, so a NULL shows as empty text.
                Detalle_VFrecuentes.Rows.Add(dr(0), dr(1).ToString, dr(2).ToString, dr(3).ToString, dr(4).ToString, dr(5).ToString)
            End While
            dr.Close()
            Detalle_VFrecuentes.ClearSelection()
        End If
        Cn.Close()
    End Sub

    ''' <summary>
    ''' Double-clicking the form background runs the same insert as BtnAceptar_Click after a Yes/No
    ''' prompt, then closes the form whatever the answer.
    ''' </summary>
    Private Sub ConsultarVFrecuentes_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        Dim Cn As New SqlConnection
        Cn.ConnectionString = conection
        Cn.Open()
        ' A second connection is needed because Cn stays busy with the open reader while the
        ' insert runs.
        Dim Cn1 As New SqlConnection
        Cn1.ConnectionString = conection
        Cn1.Open()
        ' MsgBox returns a MsgBoxResult whose ToString is "Yes" or "No", which is why the text is
        ' compared.
        Dim RESP As String = MsgBox("¿Esta seguro de eliminar la compra con todos sus movimientos?", MsgBoxStyle.YesNo).ToString
        If RESP = "Yes" Then
            Dim cmd As SqlCommand
            ' Uses the key saved by the last grid click; if it matches no row, the loop body never
            ' runs and nothing is inserted.
            cmd = New SqlCommand("SELECT * FROM Catalogo_Visitas WHERE Id_VisitaFrecuente = @Id ", Cn)
            cmd.Parameters.AddWithValue("@Id", PbISelVFrecuente)
            Dim dr As SqlDataReader
            dr = cmd.ExecuteReader()
            While dr.Read()
                Dim Nombre As String = dr(2).ToString
                Dim Empresa As String = dr(1).ToString
                Dim Telefono As String = dr(3).ToString
                Dim Fecha As Date = Today
                Dim hora As Date = TimeOfDay
                Dim Id_Trabajador As Integer = dr(7)
                Dim Identificacion As String = dr(4).ToString + " " + dr(5).ToString
                Dim Placas_Visita As String = dr(8).ToString

                ' The new visit starts with Status 0, placeholder Entrada and Salida of '00:00',
                ' no companions, a fixed Motivo, and the visitor's name reused as Chofer.
                Dim VisitaE As New SqlCommand("INSERT INTO Visitas_Empaque (Nombre, Empresa, Telefono, Fecha, Hora, Motivo, Id_Trabajador, Identificacion, Status, Entrada, Salida, Acompanantes, Placas, Chofer) VALUES (@Nombre, @Empresa, @Telefono, @Fecha, @Hora, 'SUPERVISION DE PROCESOS', @Id_Trabajador, @Identificacion, 0, '00:00', '00:00', 0, @Placas, @Nombre)", Cn1)
                VisitaE.Parameters.AddWithValue("@Nombre", Nombre)
                VisitaE.Parameters.AddWithValue("@Empresa", Empresa)
                VisitaE.Parameters.AddWithValue("@Telefono", Telefono)
                ' Date and time are sent as formatted text rather than Date values; a time of
                ' 14:07 is sent as "14:07".
                VisitaE.Parameters.AddWithValue("@Fecha", Format(Fecha, "dd/MM/yyyy"))
                VisitaE.Parameters.AddWithValue("@Hora", Format(hora, "HH:mm"))
                VisitaE.Parameters.AddWithValue("@Id_Trabajador", Id_Trabajador)
                VisitaE.Parameters.AddWithValue("@Identificacion", Identificacion)
                VisitaE.Parameters.AddWithValue("@Placas", Placas_Visita)
                VisitaE.ExecuteNonQuery()
            End While
            dr.Close()
        End If
        Cn.Close()
        Cn1.Close()
        Me.Close()
    End Sub

    Private Sub ConsultarVFrecuentes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TxtConsulta.Focus()
        consultar_vfrecuentes()
    End Sub


    ''' <summary>
    ''' Refilters on every keystroke using a prefix match; empty text gives LIKE '%', which matches
    ''' every row.
    ''' </summary>
    Private Sub TxtConsulta_TextChanged(sender As Object, e As EventArgs) Handles TxtConsulta.TextChanged
        If op = 1 Then
            formato_vfrecuentes()
            Dim Cn As New SqlConnection
            Cn.ConnectionString = conection
            Cn.Open()
            Dim Empresa_B As String = TxtConsulta.Text
            Dim cm As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Visitas WHERE Empresa like @Busqueda + '%'", Cn)
            cm.Parameters.AddWithValue("@Busqueda", Empresa_B)
            Dim count As Integer
            ' The count is fetched before the rows so that a search with no match can fall back to
            ' the full list instead of leaving the grid empty.
            count = cm.ExecuteScalar().ToString
            If count <> 0 Then
                cm = New SqlCommand("SELECT * FROM Catalogo_Visitas WHERE Empresa like @Busqueda + '%'", Cn)
                cm.Parameters.AddWithValue("@Busqueda", Empresa_B)
                Dim dr As SqlDataReader
                dr = cm.ExecuteReader()
                While dr.Read()
                    Detalle_VFrecuentes.Rows.Add(dr(0), dr(1).ToString, dr(2).ToString, dr(3).ToString, dr(4).ToString, dr(5).ToString)
                End While
                dr.Close()
                Detalle_VFrecuentes.ClearSelection()
            Else
                ' With no match, the unfiltered catalogue is shown again, so the grid is never
                ' left blank by a search.
                consultar_vfrecuentes()
            End If
            Cn.Close()
        ElseIf op = 2 Then
            formato_vfrecuentes()
            Dim Cn As New SqlConnection
            Cn.ConnectionString = conection
            Cn.Open()
            Dim Visitante_B As String = TxtConsulta.Text
            Dim cm As New SqlCommand("SELECT COUNT(*) FROM Catalogo_Visitas WHERE Nombre_Visitante like @Busqueda + '%'", Cn)
            cm.Parameters.AddWithValue("@Busqueda", Visitante_B)
            Dim count As Integer
            count = cm.ExecuteScalar().ToString
            If count <> 0 Then
                cm = New SqlCommand("SELECT * FROM Catalogo_Visitas WHERE Nombre_Visitante like @Busqueda + '%'", Cn)
                cm.Parameters.AddWithValue("@Busqueda", Visitante_B)
                Dim dr As SqlDataReader
                dr = cm.ExecuteReader()
                While dr.Read()
                    Detalle_VFrecuentes.Rows.Add(dr(0), dr(1).ToString, dr(2).ToString, dr(3).ToString, dr(4).ToString, dr(5).ToString)
                End While
                dr.Close()
                Detalle_VFrecuentes.ClearSelection()
            Else
                consultar_vfrecuentes()
            End If
            Cn.Close()
        End If

    End Sub


    Private Sub Detalle_VFrecuentes_Click(sender As Object, e As EventArgs) Handles Detalle_VFrecuentes.Click
        ' The guard skips clicks when there is no current row; CInt fails if the hidden key cell
        ' holds a value that cannot be converted.
        If Detalle_VFrecuentes.CurrentRow IsNot Nothing Then PbISelVFrecuente = CInt(Detalle_VFrecuentes.Item(0, Detalle_VFrecuentes.CurrentRow.Index).Value)
    End Sub

    ''' <summary>
    ''' Confirms, then copies the selected catalogue row into Visitas_Empaque, and closes the form
    ''' even if the user answers No.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        Dim Cn As New SqlConnection
        Cn.ConnectionString = conection
        Cn.Open()
        Dim Cn1 As New SqlConnection
        Cn1.ConnectionString = conection
        Cn1.Open()
        Dim RESP As String = MsgBox("¿Esta seguro de agregar la visita de la persona seleccionada al sistema?", MsgBoxStyle.YesNo).ToString
        If RESP = "Yes" Then
            Dim cmd As SqlCommand
            cmd = New SqlCommand("SELECT * FROM Catalogo_Visitas WHERE Id_VisitaFrecuente = @Id ", Cn)
            cmd.Parameters.AddWithValue("@Id", PbISelVFrecuente)
            Dim dr As SqlDataReader
            dr = cmd.ExecuteReader()
            ' One insert runs for each row returned for the key, so the number of visits added
            ' equals the number of catalogue rows that match.
            While dr.Read()

                Dim Nombre As String = dr(2).ToString
                Dim Empresa As String = dr(1).ToString
                Dim Telefono As String = dr(3).ToString
                Dim Fecha As Date = Today
                Dim hora As Date = TimeOfDay
                ' Columns 7 and 8 are not shown in the grid; they are read here only for the
                ' insert, and an implicit conversion turns dr(7) into an Integer.
                Dim Id_Trabajador As Integer = dr(7)
                ' Identification type and number are joined with one space, so "A" and "123"
                ' become "A 123".
                Dim Identificacion As String = dr(4).ToString + " " + dr(5).ToString
                Dim Placas_Visita As String = dr(8).ToString

                ' The column list puts Chofer before Placas, but the VALUES list follows the same
                ' order, so Chofer still receives the name and Placas the plates.
                Dim VisitaE As New SqlCommand("INSERT INTO Visitas_Empaque (Nombre, Empresa, Telefono, Fecha, Hora, Motivo, Id_Trabajador, Identificacion, Status, Entrada, Salida, Acompanantes, Chofer, Placas) VALUES (@Nombre, @Empresa, @Telefono, @Fecha, @Hora, 'SUPERVISION DE PROCESOS', @Id_Trabajador, @Identificacion, 0, '00:00', '00:00', 0, @Nombre, @Placas)", Cn1)
                VisitaE.Parameters.AddWithValue("@Nombre", Nombre)
                VisitaE.Parameters.AddWithValue("@Empresa", Empresa)
                VisitaE.Parameters.AddWithValue("@Telefono", Telefono)
                VisitaE.Parameters.AddWithValue("@Fecha", Format(Fecha, "dd/MM/yyyy"))
                VisitaE.Parameters.AddWithValue("@Hora", Format(hora, "HH:mm"))
                VisitaE.Parameters.AddWithValue("@Id_Trabajador", Id_Trabajador)
                VisitaE.Parameters.AddWithValue("@Identificacion", Identificacion)
                VisitaE.Parameters.AddWithValue("@Placas", Placas_Visita)
                VisitaE.ExecuteNonQuery()
            End While
            dr.Close()
        End If

        Cn.Close()
        Cn1.Close()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Accepts the clicked visitor as Aceptar does, once the grid's own double-click is over: Mono's
    ''' grid still uses itself after this event, and Aceptar closes the form (which is then disposed).
    ''' </summary>
    Private Sub Detalle_VFrecuentes_DoubleClick(sender As Object, e As EventArgs) Handles Detalle_VFrecuentes.DoubleClick
        BeginInvoke(New MethodInvoker(AddressOf BtnAceptar.PerformClick))
    End Sub

    ''' <summary>
    ''' Sets the mode before clearing the text, so the TextChanged handler that the clear triggers
    ''' already filters by company; if the text is already empty, no TextChanged fires and only the
    ''' full reload applies.
    ''' </summary>
    Private Sub Opcion1_Click(sender As Object, e As EventArgs) Handles Opcion1.Click
        op = 1
        consultar_vfrecuentes()
        TxtConsulta.Text = ""
    End Sub

    ''' <summary>
    ''' Same as Opcion1_Click, switching the search to visitor name.
    ''' </summary>
    Private Sub Opcion2_Click(sender As Object, e As EventArgs) Handles Opcion2.Click
        op = 2
        consultar_vfrecuentes()
        TxtConsulta.Text = ""
    End Sub
End Class
