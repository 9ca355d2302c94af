' Captures finished-product transfers: on load the form picks its title from the shared referencia
' value, clears its input boxes, rebuilds the grid columns and fills in the next folio from the
' Folios table. Product lookup sets shared search values and opens FrmBuscar modally under
' TxtProducto. consulta_presentacion stores DCantidad and IUnidadMedida, and consulta_UnidadMedida
' filters on IUnidadMedida, so the presentation query must run before the unit query. The lock and
' unlock helpers switch the body controls or the header observations box together.
Imports System.Data.SqlClient

Partial Public Class FrmTraspasosPT
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtPzasExistencia As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtPzasDes As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtlote As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtLbsExistencia As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TxtLbsDes As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Datos_CapturaSalida As System.Windows.Forms.DataGridView
    Friend WithEvents LblPresentacion As System.Windows.Forms.Label
    Private WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents BtnQuitar As System.Windows.Forms.Button
    Friend WithEvents BtnAgregar As System.Windows.Forms.Button
    Friend WithEvents BtnBuscarProducto As System.Windows.Forms.Button
    Friend WithEvents TxtProducto As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BtnImprimir As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
    Friend WithEvents BtnNuevo As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnEditar As System.Windows.Forms.Button
    Friend WithEvents BtnEliminar As System.Windows.Forms.Button
    Friend WithEvents CmbTipoTraspaso As System.Windows.Forms.ComboBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents FechaSalida As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents TxtFolio As System.Windows.Forms.TextBox

    'VARIABLES DE LA PRESENTACION'
    Dim DCantidad As Decimal
    ''' <summary>
    ''' Filled from column 6 of the presentation row and used as the filter key in
    ''' consulta_UnidadMedida; it is 0 until a presentation has been read.
    ''' </summary>
    Dim IUnidadMedida As Integer
    Dim SUnidadMedida As String
    'FIN VARIABLES'


    'INCIO CODIGO PARA BUSCAR EL CODIGO DE LA PRESENTACION 
    Private Sub consulta_presentacion()
        ' Looks up the presentation whose code equals TxtProducto's text, passed as a parameter.
        ' If several rows match, the last row read wins; if none match, DCantidad and
        ' IUnidadMedida keep their earlier values.
        Dim conn As New System.Data.SqlClient.SqlConnection()
        conn.ConnectionString = conection

        conn.Open() ' abrimos la conexión.
        Dim sql As String = "SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @Codigo"
        Dim comando As New SqlCommand(sql, conn)
        comando.Parameters.AddWithValue("@Codigo", TxtProducto.Text)
        Dim dr As SqlDataReader = comando.ExecuteReader()

        While dr.Read()

            ' Columns are read by position under SELECT *, so a change to the table's column order
            ' shifts these values, and a NULL in either column makes the conversion throw.
            IUnidadMedida = dr(6)

            DCantidad = dr(5)

        End While
        conn.Close()
    End Sub

    Private Sub consulta_UnidadMedida()
        Dim conn As New System.Data.SqlClient.SqlConnection()
        conn.ConnectionString = conection

        conn.Open() ' abrimos la conexión.
        ' IUnidadMedida is an Integer, so only digits go into the SQL text; with no presentation
        ' read yet, the filter is Id_UnidadMedida = 0.
        Dim sql As String = "SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & IUnidadMedida & ""
        Dim comando As New SqlCommand(sql, conn)
        Dim dr As SqlDataReader = comando.ExecuteReader()

        While dr.Read()
            ' Takes the second column of the matching row; with no match, SUnidadMedida keeps its
            ' earlier value.
            SUnidadMedida = dr(1)
        End While
        conn.Close()
    End Sub


    Private Sub limpiarcajascuerpo()
        LblPresentacion.Text = ""
    End Sub

    Private Sub limpiarcajasencabezado()

    End Sub

    ''' <summary>
    ''' Disables the presentation label and the add, remove and product-search buttons as one group;
    ''' desbloquear_cuerpo re-enables exactly the same four.
    ''' </summary>
    Public Sub bloquear_cuerpo()
        LblPresentacion.Enabled = False

        BtnAgregar.Enabled = False
        BtnQuitar.Enabled = False
        BtnBuscarProducto.Enabled = False
    End Sub
    Public Sub desbloquear_cuerpo()
        LblPresentacion.Enabled = True

        BtnAgregar.Enabled = True
        BtnQuitar.Enabled = True
        BtnBuscarProducto.Enabled = True
    End Sub
    Public Sub bloquear_encabezado()
        TxtObservaciones.Enabled = False

    End Sub
    Public Sub desbloquear_encabezado()
        TxtObservaciones.Enabled = True

    End Sub
    ''' <summary>
    ''' Resets the grid, then reads every Folios row, and each row overwrites the folio, so the last
    ''' row read decides it. Example: column 16 holds 41, so i = 42 and TxtFolio shows "0042". The
    ''' format pads to at least four digits and does not cut longer numbers (12345 stays "12345").
    ''' With an empty table, TxtFolio and folio keep their earlier values.
    ''' </summary>
    Private Sub consulta_traspasos()
        formato_CapturaSalida()
        Dim conn As New System.Data.SqlClient.SqlConnection()
        conn.ConnectionString = conection

        conn.Open() ' abrimos la conexión.

        'SE SELECCIONA TODO DE LA TABLA FOLIOS PARA TRAER EL ULTIMO REGISTRO
        Dim i, i2 As Integer

        Dim sql As String = "SELECT * FROM Folios"
        Dim comando As New SqlCommand(sql, conn)
        Dim dr As SqlDataReader = comando.ExecuteReader()
        While dr.Read()

            i = dr(16) + 1
            TxtFolio.Text = String.Format("{0:0000}", i)
            i2 = dr(16) + 1
            folio = String.Format("{0:0000}", i2)
        End While
        dr.Close()
        conn.Close()

    End Sub
    ''' <summary>
    ''' Clearing first keeps repeated calls from stacking duplicate columns. Several internal names
    ''' repeat ("CANTIDAD", "TIPO") while their headers differ, so columns are addressed by index 0
    ''' to 7 in the order added. Column 5 ends up 100 wide because the later assignment wins.
    ''' </summary>
    Private Sub formato_CapturaSalida()
        'ORDEN DE LOS DATOS
        Datos_CapturaSalida.Columns.Clear()

        'CUERPO DE RECIBO DE GANADO
        Datos_CapturaSalida.Columns.Add("CADUCIDAD", "Id")
        Datos_CapturaSalida.Columns.Add("SACO", "FORMULA")
        Datos_CapturaSalida.Columns.Add("DESCRIPCION", "PRESENTACION")
        Datos_CapturaSalida.Columns.Add("LOTE", "LOTE")
        Datos_CapturaSalida.Columns.Add("CANTIDAD", "PIEZAS")
        Datos_CapturaSalida.Columns.Add("CANTIDAD", "LIBRAS")
        Datos_CapturaSalida.Columns.Add("TIPO", "TIPO")
        Datos_CapturaSalida.Columns.Add("TIPO", "Id_DetalleTraspaso")

        Datos_CapturaSalida.Columns(5).Width = 120
        Datos_CapturaSalida.Columns(1).Width = 200
        Datos_CapturaSalida.Columns(2).Width = 140
        Datos_CapturaSalida.Columns(3).Width = 120
        Datos_CapturaSalida.Columns(4).Width = 100
        Datos_CapturaSalida.Columns(5).Width = 100
        Datos_CapturaSalida.Columns(6).Width = 200

        Datos_CapturaSalida.Columns(0).Visible = True
        Datos_CapturaSalida.Columns(7).Visible = True
    End Sub

    ''' <summary>
    ''' A referencia value that matches none of the branches leaves Label13 with its designer text.
    ''' </summary>
    Private Sub FrmTraspasosPT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'INSERTAR EL TITULOR QUE CAMBIA DEPENDIENDO LO SELECCIONADO
        If referencia = "REPROCESO" Or referencia = "REPROCESO ENV. A CAMARAS" Then
            Label13.Text = "TRASPASOS DE REPROCESO 1"
        ElseIf referencia = "REPROCESO 2" Then
            Label13.Text = "TRASPASOS DE REPROCESO 2"
        ElseIf referencia = "PULPA" Or referencia = "PULPA ENV. A CAMARAS" Then
            Label13.Text = "TRASPASOS DE PULPA 100%"
        ElseIf referencia = "PIEZAS SOBRANTES" Or referencia = "PZAS SOBRANTES" Then
            Label13.Text = "TRASPASOS DE PIEZAS SOBRANTES"
        End If
        'INICIAR EL DATETIMEPICKER4
        FechaSalida.Text = DateTime.Now.ToString("dd/MM/yyyy")

        'BUSCAR EL FOLIO DEL TRASPASO CUANDO SALE EL FORMULARIO 
        limpiacajas()
        ' Runs after limpiacajas, which does not touch TxtFolio, so the folio read here is what
        ' stays on screen.
        consulta_traspasos()

        'Buscador
        BusquedaProducto = CmbTipoTraspaso.Text

        'BOTONES 
        BtnGuardar.Enabled = True

        'BLOQUEAR PRODUCTO
        BtnBuscarProducto.Enabled = False
        ' The combo is disabled after its text has been copied into BusquedaProducto, so the
        ' transfer type cannot change on this form; the product-search button also starts disabled
        ' until desbloquear_cuerpo runs.
        CmbTipoTraspaso.Enabled = False

    End Sub


    ''' <summary>
    ''' Overwrites BusquedaProducto, which Load had set from the combo, with "TRASPASOSPT", together
    ''' with Buscar and BusquedaFormulario, before FrmBuscar is shown.
    ''' </summary>
    Private Sub BtnBuscarProducto_Click(sender As Object, e As EventArgs) Handles BtnBuscarProducto.Click
        Buscar = "TRASPASOSPT"
        BusquedaProducto = "TRASPASOSPT"
        BusquedaFormulario = "TraspasosPT"
        'BUSCAR PRODUCTO
        FrmBuscar.Width = 1150
        FrmBuscar.Height = 625
        FrmBuscar.Datos_Busqueda.Width = 1140
        FrmBuscar.Datos_Busqueda.Height = 580

        ' The search window opens just below TxtProducto, shifted 5 pixels left. PointToScreen
        ' turns this form's coordinates into screen coordinates. A modal list keeps its place only
        ' with a Manual start (its FormClosing sets CenterParent).
        Dim p As Point = Me.PointToScreen(New Point(TxtProducto.Location.X - 5, TxtProducto.Location.Y + TxtProducto.Size.Height))
        FrmBuscar.StartPosition = FormStartPosition.Manual
        FrmBuscar.Location = p
        ' Blocks until FrmBuscar closes, so any code placed after this call runs only once the
        ' search is done.
        FrmBuscar.ShowDialog()
    End Sub

    ''' <summary>
    ''' Clears the product, presentation, lot, stock, pieces, pounds and observations fields; the
    ''' folio, date and grid are left as they are.
    ''' </summary>
    Private Sub limpiacajas()
        TxtProducto.Text = ""
        LblPresentacion.Text = ""
        TxtLbsExistencia.Text = ""
        txtlote.Text = ""
        TxtPzasExistencia.Text = ""
        TxtPzasDes.Text = ""
        TxtLbsDes.Text = ""
        TxtObservaciones.Text = ""
    End Sub

End Class
