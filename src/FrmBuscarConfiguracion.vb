' A route picker dialog: on load it fills the Datos_Rutas grid with every row of Rec_Rutas, and
' typing in TxtRuta refills it with routes whose name starts with the typed text. Double-clicking
' a row sends that route's name and key to FrmConfiguracionRutas. It then fills that form's
' Detalle_Ruta grid with the route's detail rows, each looked up by code against Rec_PuntosControl
' to add the control point name. formato_configuraciones rebuilds the grid columns before every
' fill. Each query opens its own connection from the shared conection string and closes it when
' done.
Imports System.Data.SqlClient
Public Class FrmBuscarConfiguracion

    Private Sub consultar_configuraciones()
        Call formato_configuraciones()
        Dim conexion As New SqlConnection
        conexion.ConnectionString = conection
        conexion.Open()
        'Se consulta
        Dim consultar_conf As SqlCommand = New SqlCommand("SELECT * FROM Rec_Rutas ", conexion)
        Dim leer_conf As SqlDataReader = consultar_conf.ExecuteReader()
        'Se cargan los datos
        While leer_conf.Read
            ' Column 0 holds the route key and column 1 its name; the double-click handler later
            ' reads them back in this order.
            Datos_Rutas.Rows.Add(leer_conf.Item(0), leer_conf.Item(1))
        End While
        leer_conf.Close()
        conexion.Close()
    End Sub

    Private Sub formato_configuraciones()
        ' Clearing the columns also removes every row, so each fill starts from an empty grid.
        Datos_Rutas.Columns.Clear()
        Datos_Rutas.Columns.Add("CLAVE", "CLAVE")
        Datos_Rutas.Columns.Add("NOMBRE RUTA", "NOMBRE RUTA")
        Datos_Rutas.Columns(0).Width = 50
        Datos_Rutas.Columns(1).Width = 220
        Datos_Rutas.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The key column is hidden but keeps its values, which the double-click handler reads.
        Datos_Rutas.Columns(0).Visible = False
    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAceptar.Click
        Me.Close()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    Private Sub Datos_Rutas_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Datos_Rutas.Click

    End Sub

    Private Sub TxtRuta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtRuta.KeyPress
        ' Enter is swallowed and replaced by a Tab, so focus moves to the next control.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim k As Short
        k = Asc(e.KeyChar)
        ' A result of 0 from LetrasNumeros rejects the key; any other value lets it through.
        k = LetrasNumeros(k)

        If k = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtRuta_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TxtRuta.TextChanged
        Dim conexion As New SqlConnection
        conexion.ConnectionString = conection
        conexion.Open()

        Dim Nombre_Ruta As String = TxtRuta.Text
        ' This is a prefix match: typing "Nor" finds any name starting with "Nor". An empty box
        ' becomes '%' and matches every route.
        Dim consultar As SqlCommand = New SqlCommand("SELECT COUNT(*) FROM Rec_Rutas WHERE Nombre_Ruta LIKE @Nombre_Ruta + '%'", conexion)
        consultar.Parameters.AddWithValue("@Nombre_Ruta", Nombre_Ruta)
        Dim resultados As Integer

        resultados = consultar.ExecuteScalar.ToString

        ' The grid is reset before the count check, so a search with no matches leaves it empty.
        Call formato_configuraciones()
        'Sino hay resultados, no busca
        If resultados <> 0 Then

            consultar = New SqlCommand("SELECT * FROM Rec_Rutas WHERE Nombre_Ruta LIKE @Nombre_Ruta + '%'", conexion)
            consultar.Parameters.AddWithValue("@Nombre_Ruta", Nombre_Ruta)
            Dim leer_conf As SqlDataReader = consultar.ExecuteReader()
            'Se cargan los datos
            While leer_conf.Read
                Datos_Rutas.Rows.Add(leer_conf.Item(0), leer_conf.Item(1).ToString)
            End While
            leer_conf.Close()
        End If
        conexion.Close()

    End Sub

    Private Sub Datos_Rutas_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Datos_Rutas.DoubleClick
        If Datos_Rutas.CurrentRow Is Nothing Then Exit Sub
        FrmConfiguracionRutas.TxtNombreRecorrido.Text = CStr(Datos_Rutas.Item(1, Datos_Rutas.CurrentRow.Index).Value)
        ' The key is kept as text in codigopresentacion and also converted to an integer for the
        ' detail query. CInt throws if the cell is not numeric.
        codigopresentacion = CStr(Datos_Rutas.Item(0, Datos_Rutas.CurrentRow.Index).Value)
        Dim ID As Integer = CInt(Datos_Rutas.Item(0, Datos_Rutas.CurrentRow.Index).Value)

        Dim conexion_detalle As New SqlConnection
        conexion_detalle.ConnectionString = conection
        conexion_detalle.Open()

        Dim BuscarDetalle As SqlCommand = New SqlCommand("SELECT * FROM Rec_DetalleRutas WHERE Id_Ruta = " & ID & "", conexion_detalle)
        Dim leerdetalle As SqlDataReader = BuscarDetalle.ExecuteReader()

        While leerdetalle.Read
            ' Column 3 of a detail row holds the control point code; columns 0, 4 and 6 are copied
            ' to the target grid.
            Dim CodigoPtoCtrl As String = leerdetalle(3).ToString
            Dim NombrePtoCtrl As String = ""

            ' A second connection is needed because leerdetalle still has a reader open on the
            ' first connection.
            Dim conex As New SqlConnection
            conex.ConnectionString = conection
            conex.Open()

            Dim consultar_punto As SqlCommand = New SqlCommand("SELECT * FROM Rec_PuntosControl WHERE Codigo = @Codigo ", conex)
            consultar_punto.Parameters.AddWithValue("@Codigo", CodigoPtoCtrl)
            Dim leer_punto As SqlDataReader = consultar_punto.ExecuteReader

            ' If several points share a code, the last name read wins; if none match, the name
            ' stays empty.
            While leer_punto.Read

                NombrePtoCtrl = leer_punto(2).ToString

            End While
            conex.Close()

            ' Rows are appended to whatever Detalle_Ruta already holds.
            FrmConfiguracionRutas.Detalle_Ruta.Rows.Add(leerdetalle(0), CodigoPtoCtrl, NombrePtoCtrl, leerdetalle(4).ToString, leerdetalle(6).ToString)

        End While

        leerdetalle.Close()
        conexion_detalle.Close()

    End Sub

    Private Sub FrmBuscarConfiguracion_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        consultar_configuraciones()

    End Sub

    Private Sub consultar_detalle()
        Dim conexion_detalle As New SqlConnection
        conexion_detalle.ConnectionString = conection
        conexion_detalle.Open()

        Dim conexion_punto As New SqlConnection
        conexion_punto.ConnectionString = conection
        conexion_punto.Open()

        ' The count query runs first, so a route with no detail rows skips both the reader and
        ' ClearSelection.
        Dim BuscarDetalle As SqlCommand = New SqlCommand("SELECT COUNT(*) FROM Rec_DetalleRutas WHERE Id_Ruta = " & IPUblicRuta & "", conexion_detalle)
        Dim BuscarRegistros As String
        Dim resultados As Integer


        BuscarRegistros = BuscarDetalle.ExecuteScalar.ToString
        resultados = BuscarRegistros

        'Sino hay resultados, no busca
        If resultados <> 0 Then
            BuscarDetalle = New SqlCommand("SELECT * FROM Rec_DetalleRutas WHERE Id_Ruta = " & IPUblicRuta & "", conexion_detalle)
            Dim leer_detalle_ruta As SqlDataReader = BuscarDetalle.ExecuteReader()

            While leer_detalle_ruta.Read
                Dim CodigoPtoCtrl As String = leer_detalle_ruta(3).ToString
                Dim NombrePtoCtrl As String = ""

                Dim BuscarPunto As SqlCommand
                ' One extra connection serves every point lookup, because each LeerPunto reader is
                ' closed before the next row.
                BuscarPunto = New SqlCommand("SELECT COUNT(*) FROM Rec_PuntosControl WHERE Codigo = @Codigo ", conexion_punto)
                BuscarPunto.Parameters.AddWithValue("@Codigo", CodigoPtoCtrl)
                BuscarRegistros = BuscarPunto.ExecuteScalar.ToString
                resultados = BuscarRegistros

                If resultados <> 0 Then

                    BuscarPunto = New SqlCommand("SELECT * FROM Rec_PuntosControl WHERE Codigo = @Codigo ", conexion_punto)
                    BuscarPunto.Parameters.AddWithValue("@Codigo", CodigoPtoCtrl)
                    Dim LeerPunto As SqlDataReader = BuscarPunto.ExecuteReader

                    While LeerPunto.Read
                        NombrePtoCtrl = LeerPunto(2).ToString

                    End While
                    LeerPunto.Close()
                End If

                FrmConfiguracionRutas.Detalle_Ruta.Rows.Add(leer_detalle_ruta(0), CodigoPtoCtrl, NombrePtoCtrl, leer_detalle_ruta(4).ToString, leer_detalle_ruta(6).ToString)

            End While
            leer_detalle_ruta.Close()
            ' Clearing the selection leaves no row highlighted in the filled grid.
            FrmConfiguracionRutas.Detalle_Ruta.ClearSelection()


        End If
        conexion_detalle.Close()
        conexion_punto.Close()
    End Sub

    Private Sub Datos_Rutas_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Rutas.CellContentClick

    End Sub
End Class
