' Records finished-product exits for one of four kinds, chosen by the shared BusquedaProducto
' string: leftover pieces, waste, reprocess and 100% pulp. On load the form sets its title and
' date from that kind, then calls consulta_Salidas. That call rebuilds the capture grid and reads
' the Folios table to show the next folio number in TxtFolio and Modulo.folio. actualiza_folio
' writes the number from TxtFolio back to the Folios column for the same kind, so the next load
' proposes one more. The catalog helpers fill IUnidadMedida, ICantidad and SUnidadMedida, and the
' unit lookup depends on the id left by the presentation lookup.
Imports System.Data.SqlClient
Partial Public Class SalidasPT
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BtnImprimir As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
    Friend WithEvents BtnNuevo As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnEditar As System.Windows.Forms.Button
    Friend WithEvents BtnEliminar As System.Windows.Forms.Button
    Friend WithEvents BtnBuscarProducto As System.Windows.Forms.Button
    Friend WithEvents TxtProducto As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Private WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Datos_CapturaSalida As System.Windows.Forms.DataGridView
    Friend WithEvents LblPresentacion As System.Windows.Forms.Label
    Private WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents BtnQuitar As System.Windows.Forms.Button
    Friend WithEvents BtnAgregar As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtConcepto As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtlote As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtLbsExistencia As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TxtLbsDes As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtPzasDes As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtPzasExistencia As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents FechaSalida As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents TxtFolio As System.Windows.Forms.TextBox
    Friend WithEvents CmbDestino As System.Windows.Forms.ComboBox
    Dim IUnidadMedida As Integer = 0
    ''' <summary>
    ''' Text from column 1 of the matching unit-of-measure row; it keeps its previous value when no
    ''' row matches.
    ''' </summary>
    Dim SUnidadMedida As String = ""

    ''' <summary>
    ''' Looks up the presentation whose code equals the TxtProducto text and reads columns by
    ''' position: column 6 into IUnidadMedida and column 5 into ICantidad. If several rows match,
    ''' the last one read wins. If none match, both values stay as they were.
    ''' </summary>
    Private Sub consulta_presentacion()
        ' Haciendo una conexión a nuestra BD ''''''''''''''''''''''
        Dim presentacion As New SqlConnection
        presentacion.ConnectionString = conection
        presentacion.Open()

        '''''' ejecutamos nuestra instruccion ''''''''''''''''''''''

        Dim cmd_presentacion As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @codigo", presentacion)
        ' The product code travels as a parameter, so its text is never spliced into the SQL
        ' string.
        cmd_presentacion.Parameters.AddWithValue("@codigo", TxtProducto.Text)
        Dim dr_presentacion As SqlDataReader
        'Leyendo cada registro de la base de datos ''''''''''''''''''''''
        dr_presentacion = cmd_presentacion.ExecuteReader

        While dr_presentacion.Read
            'capturando datos
            IUnidadMedida = dr_presentacion.Item(6)
            ICantidad = dr_presentacion.Item(5)

        End While
        presentacion.Close()
    End Sub

    ''' <summary>
    ''' Must run after consulta_presentacion, because it keys on IUnidadMedida; with the initial 0
    ''' it queries unit id 0.
    ''' </summary>
    Private Sub consulta_UnidadMedida()
        ' Haciendo una conexión a nuestra BD ''''''''''''''''''''''
        Dim unidadmedida As New SqlConnection
        unidadmedida.ConnectionString = conection
        unidadmedida.Open()

        '''''' ejecutamos nuestra instruccion ''''''''''''''''''''''

        Dim cmd_unidadmedida As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = @id", unidadmedida)
        cmd_unidadmedida.Parameters.AddWithValue("@id", IUnidadMedida)
        Dim dr_unidadmedida As SqlDataReader

        'Leyendo cada registro de la base de datos ''''''''''''''''''''''
        dr_unidadmedida = cmd_unidadmedida.ExecuteReader

        While dr_unidadmedida.Read
            'capturando datos
            SUnidadMedida = dr_unidadmedida.Item(1)

        End While
        unidadmedida.Close()
    End Sub


    ''' <summary>
    ''' Only the presentation label is cleared.
    ''' </summary>
    Private Sub limpiarcajascuerpo()

        LblPresentacion.Text = ""


    End Sub

    Private Sub limpiarcajasencabezado()


    End Sub
    ''' <summary>
    ''' Disables the body controls (presentation label, product search, add and remove buttons);
    ''' desbloquear_cuerpo re-enables exactly the same four.
    ''' </summary>
    Public Sub bloquear_cuerpo()

        LblPresentacion.Enabled = False
        BtnBuscarProducto.Enabled = False
        BtnAgregar.Enabled = False
        BtnQuitar.Enabled = False

    End Sub

    Public Sub desbloquear_cuerpo()

        LblPresentacion.Enabled = True
        BtnBuscarProducto.Enabled = True
        BtnAgregar.Enabled = True
        BtnQuitar.Enabled = True

    End Sub

    ''' <summary>
    ''' Header locking touches only the destination combo; desbloquear_encabezado reverses it.
    ''' </summary>
    Public Sub bloquear_encabezado()
        CmbDestino.Enabled = False
    End Sub
    Public Sub desbloquear_encabezado()
        CmbDestino.Enabled = True
    End Sub


    ''' <summary>
    ''' Rebuilds the grid first, then reads the Folios table and computes the next folio for the
    ''' current kind. Every row of Folios is read, so if the table holds more than one row, the last
    ''' row read decides the result. If BusquedaProducto matches none of the four kinds, the
    ''' connection opens and closes without changing TxtFolio.
    ''' </summary>
    Private Sub consulta_Salidas()
        formato_CapturaSalida()
        ' Haciendo una conexión a nuestra BD ''''''''''''''''''''''
        Dim folio As New SqlConnection
        folio.ConnectionString = conection
        folio.Open()


        ' Each kind reads its counter by column position: 15 for leftover pieces, 17 for waste, 18
        ' for reprocess and 19 for pulp. These positions must stay in step with the named columns
        ' written by actualiza_folio.
        If BusquedaProducto = "SALIDA PIEZAS SOBRANTES" Then

            '''''' ejecutamos nuestra instruccion ''''''''''''''''''''''

            Dim cmd_folio As New SqlCommand("SELECT * FROM Folios", folio)
            Dim dr_folio As SqlDataReader

            'Leyendo cada registro de la base de datos ''''''''''''''''''''''
            dr_folio = cmd_folio.ExecuteReader

            While dr_folio.Read
                'capturando datos

                Dim INumero As Integer
                Dim aumento As Integer

                ' The stored counter plus one becomes the proposed folio; for example, a stored 41
                ' gives 42.
                INumero = dr_folio.Item(15) + 1


                ' The format pads to four digits, so 42 shows as "0042"; a value above 9999, such
                ' as 12345, prints in full without truncation.
                TxtFolio.Text = String.Format("{0:0000}", INumero)


                ' aumento repeats the same computation, so Modulo.folio always receives the same
                ' string as TxtFolio.
                aumento = dr_folio.Item(15) + 1
                Modulo.folio = String.Format("{0:0000}", aumento)


            End While

        ElseIf BusquedaProducto = "SALIDA DESECHOPT" Then

            '''''' ejecutamos nuestra instruccion ''''''''''''''''''''''

            Dim cmd_folio As New SqlCommand("SELECT * FROM Folios", folio)
            Dim dr_folio As SqlDataReader

            'Leyendo cada registro de la base de datos ''''''''''''''''''''''
            dr_folio = cmd_folio.ExecuteReader

            While dr_folio.Read
                'capturando datos

                Dim INumero As Integer
                Dim aumento As Integer

                INumero = dr_folio.Item(17) + 1

                TxtFolio.Text = String.Format("{0:0000}", INumero)

                aumento = dr_folio.Item(17) + 1
                Modulo.folio = String.Format("{0:0000}", aumento)

            End While


        ElseIf BusquedaProducto = "SALIDA REPROCESO" Then

            '''''' ejecutamos nuestra instruccion ''''''''''''''''''''''

            Dim cmd_folio As New SqlCommand("SELECT * FROM Folios", folio)
            Dim dr_folio As SqlDataReader

            'Leyendo cada registro de la base de datos ''''''''''''''''''''''
            dr_folio = cmd_folio.ExecuteReader

            While dr_folio.Read
                'capturando datos

                Dim INumero As Integer
                Dim aumento As Integer

                INumero = dr_folio.Item(18) + 1

                TxtFolio.Text = String.Format("{0:0000}", INumero)

                aumento = dr_folio.Item(18) + 1
                Modulo.folio = String.Format("{0:0000}", aumento)

            End While

        ElseIf BusquedaProducto = "SALIDA PULPA 100%" Then

            '''''' ejecutamos nuestra instruccion ''''''''''''''''''''''

            Dim cmd_folio As New SqlCommand("SELECT * FROM Folios", folio)
            Dim dr_folio As SqlDataReader

            'Leyendo cada registro de la base de datos ''''''''''''''''''''''
            dr_folio = cmd_folio.ExecuteReader

            While dr_folio.Read
                'capturando datos

                Dim INumero As Integer
                Dim aumento As Integer

                INumero = dr_folio.Item(19) + 1

                TxtFolio.Text = String.Format("{0:0000}", INumero)

                aumento = dr_folio.Item(19) + 1
                Modulo.folio = String.Format("{0:0000}", aumento)
            End While
        End If

        folio.Close()


    End Sub

    ''' <summary>
    ''' Writes the folio shown in TxtFolio to the Folios column for the current kind. The UPDATE has
    ''' no WHERE clause, so every row of Folios receives the value. CInt turns "0042" into 42, so
    ''' the next consulta_Salidas proposes "0043". An empty or non-numeric TxtFolio makes CInt throw
    ''' before anything is written. If BusquedaProducto matches no kind, nothing is updated.
    ''' </summary>
    Public Sub actualiza_folio()
        If BusquedaProducto = "SALIDA PIEZAS SOBRANTES" Then

            Dim folio As New SqlConnection
            folio.ConnectionString = conection
            ' Leftover pieces map to Folio_SalidaPT, which pairs with the column read at position
            ' 15.
            Dim cmd_folio As New SqlCommand("UPDATE Folios SET Folio_SalidaPT = @folio", folio)
            cmd_folio.Parameters.AddWithValue("@folio", CInt(TxtFolio.Text))
            folio.Open()
            cmd_folio.ExecuteNonQuery()
            folio.Close()

        ElseIf BusquedaProducto = "SALIDA DESECHOPT" Then

            Dim folio As New SqlConnection
            folio.ConnectionString = conection
            ' Waste maps to Folio_SalidaPTDesecho, which pairs with the column read at position
            ' 17.
            Dim cmd_folio As New SqlCommand("UPDATE Folios SET Folio_SalidaPTDesecho = @folio", folio)
            cmd_folio.Parameters.AddWithValue("@folio", CInt(TxtFolio.Text))
            folio.Open()
            cmd_folio.ExecuteNonQuery()
            folio.Close()

        ElseIf BusquedaProducto = "SALIDA REPROCESO" Then

            Dim folio As New SqlConnection
            folio.ConnectionString = conection
            ' Reprocess maps to Folio_SalidaPTReproceso, which pairs with the column read at
            ' position 18.
            Dim cmd_folio As New SqlCommand("UPDATE Folios SET Folio_SalidaPTReproceso = @folio", folio)
            cmd_folio.Parameters.AddWithValue("@folio", CInt(TxtFolio.Text))
            folio.Open()
            cmd_folio.ExecuteNonQuery()
            folio.Close()

        ElseIf BusquedaProducto = "SALIDA PULPA 100%" Then

            Dim folio As New SqlConnection
            folio.ConnectionString = conection
            ' Pulp maps to Folio_SalidaPTPulpa, which pairs with the column read at position 19.
            Dim cmd_folio As New SqlCommand("UPDATE Folios SET Folio_SalidaPTPulpa = @folio", folio)
            cmd_folio.Parameters.AddWithValue("@folio", CInt(TxtFolio.Text))
            folio.Open()
            cmd_folio.ExecuteNonQuery()
            folio.Close()

        End If
    End Sub

    ''' <summary>
    ''' Clears and re-adds the six grid columns, so any rows already in the grid lose their columns.
    ''' Two columns share the name "CANTIDAD", so code must address columns by index rather than by
    ''' name.
    ''' </summary>
    Private Sub formato_CapturaSalida()
        Datos_CapturaSalida.Columns.Clear()

        ' Column 0 carries the existence id under the header Id_Existencia and is hidden below;
        ' the visible headers are formula, presentation, lot, pieces and pounds.
        Datos_CapturaSalida.Columns.Add("CADUCIDAD", "Id_Existencia")
        Datos_CapturaSalida.Columns.Add("SACO", "FORMULA")
        Datos_CapturaSalida.Columns.Add("DESCRIPCION", "PRESENTACION")
        Datos_CapturaSalida.Columns.Add("LOTE", "LOTE")
        Datos_CapturaSalida.Columns.Add("CANTIDAD", "PIEZAS")
        Datos_CapturaSalida.Columns.Add("CANTIDAD", "LIBRAS")

        Datos_CapturaSalida.Columns(5).Width = 120
        Datos_CapturaSalida.Columns(1).Width = 200
        Datos_CapturaSalida.Columns(2).Width = 200
        Datos_CapturaSalida.Columns(3).Width = 120
        Datos_CapturaSalida.Columns(4).Width = 120

        ' The id column stays in the row data but is not shown to the user.
        Datos_CapturaSalida.Columns(0).Visible = False
    End Sub

    ''' <summary>
    ''' Sets the title from the kind; an unrecognized kind leaves the title as it was.
    ''' </summary>
    Private Sub SalidasPT_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If BusquedaProducto = "SALIDA DESECHOPT" Then
            Label13.Text = "SALIDAS DE DESECHO PT"
        ElseIf BusquedaProducto = "SALIDA PIEZAS SOBRANTES" Then
            Label13.Text = "SALIDAS DE PIEZAS SOBRANTES"
        ElseIf BusquedaProducto = "SALIDA REPROCESO" Then
            Label13.Text = "SALIDAS DE REPROCESO"
        ElseIf BusquedaProducto = "SALIDA PULPA 100%" Then
            Label13.Text = "SALIDAS DE PULPA 100%"
        End If

        ' The date is set as a value, so no culture parsing is involved.
        FechaSalida.Value = Date.Today
        ' Must run before the next line, because it branches on BusquedaProducto while that still
        ' holds the exit kind.
        consulta_Salidas()

        ' From here on, BusquedaProducto holds the concept text. If that text is not one of the
        ' four kind strings, later calls to actualiza_folio match no branch and write nothing.
        BusquedaProducto = TxtConcepto.Text

        ' The form opens with saving available and product search off; desbloquear_cuerpo is what
        ' turns the search button back on.
        BtnGuardar.Enabled = True
        BtnBuscarProducto.Enabled = False

    End Sub


End Class
