Imports System.Data.SqlClient

''' <summary>
''' Screen for the Catalogo_Transportistas table and its two child tables, Catalogo_Choferes and
''' Catalogo_Transporte, which are tied to a company through Id_Transportista. Driver and truck
''' entry stays locked until a company row is clicked, because both inserts take their key from
''' PIDTransportista.
''' </summary>
Public Class FrmTransportistas

    Private Sub consulta_Transportistas() 'FUNCION PARA REALIZAR LAS CONSULTAS DEL CATALOGO
        formato_transportista()

        Dim conec1 As New SqlConnection

        conec1.ConnectionString = conection
        conec1.Open()

        Dim cmd1 As New SqlCommand("SELECT * FROM Catalogo_Transportistas", conec1)
        Dim ListaRegistros As SqlDataReader
        ListaRegistros = cmd1.ExecuteReader

        While (ListaRegistros.Read = True)
            ' LblFolio ends up showing the key of the last row read plus one, formatted to three
            ' digits. For example, key 7 shows "008" and key 1234 shows "1235". With an empty
            ' table the label keeps its previous text.
            Dim I As Integer = ListaRegistros.Item(0) + 1
            LblFolio.Text = String.Format("{0:000}", (I))
            ' Reader columns are copied by position into grid columns 0 to 9, and the mail into 11, as the
            ' table holds no second phone for TELEFONO 1. The order has to match formato_transportista.
            Datos_Transportistas.Rows.Add(ListaRegistros.Item(0).ToString, ListaRegistros.Item(1).ToString, ListaRegistros.Item(2).ToString, ListaRegistros.Item(3).ToString, ListaRegistros.Item(4).ToString, ListaRegistros.Item(5).ToString, ListaRegistros.Item(6).ToString, ListaRegistros.Item(7).ToString, ListaRegistros.Item(8).ToString, ListaRegistros.Item(9).ToString, "", ListaRegistros.Item(10).ToString)
        End While
        conec1.Close()

    End Sub

    Private Sub consulta_Choferes() 'FUNCION PARA REALIZAR LAS CONSULTAS DEL CATALOGO
        formato_chofer()

        Dim conec1 As New SqlConnection

        conec1.ConnectionString = conection
        conec1.Open()

        Dim cmd1 As New SqlCommand("SELECT * FROM Catalogo_Choferes where Id_Transportista = @IdTransportista", conec1)
        ' PIDTransportista must already hold the key of the selected company. Only the cell click
        ' on Datos_Transportistas sets it.
        cmd1.Parameters.AddWithValue("@IdTransportista", PIDTransportista)
        Dim ListaRegistros As SqlDataReader
        ListaRegistros = cmd1.ExecuteReader

        While (ListaRegistros.Read = True)
            Datos_Choferes.Rows.Add(ListaRegistros.Item(0).ToString, ListaRegistros.Item(1).ToString, ListaRegistros.Item(2).ToString, ListaRegistros.Item(3).ToString)
        End While
        conec1.Close()

    End Sub

    Private Sub consulta_Transporte() 'FUNCION PARA REALIZAR LAS CONSULTAS DEL CATALOGO
        formato_transportes()

        Dim conec1 As New SqlConnection

        conec1.ConnectionString = conection
        conec1.Open()

        Dim cmd1 As New SqlCommand("SELECT * FROM Catalogo_Transporte where Id_Transportista = @IdTransportista", conec1)
        cmd1.Parameters.AddWithValue("@IdTransportista", PIDTransportista)
        Dim ListaRegistros As SqlDataReader
        ListaRegistros = cmd1.ExecuteReader

        While (ListaRegistros.Read = True)
            ' After this loop LblFolio holds the last truck Clave plus one, so it no longer shows
            ' the company key.
            Dim I As Integer = ListaRegistros.Item(0) + 1
            LblFolio.Text = String.Format("{0:000}", (I))
            Datos_Transportes.Rows.Add(ListaRegistros.Item(0).ToString, ListaRegistros.Item(1).ToString, ListaRegistros.Item(2).ToString, ListaRegistros.Item(3).ToString)
        End While
        conec1.Close()

    End Sub

    ''' <summary>
    ''' Clearing the columns also removes every row, so calling this leaves the grid empty. BtnNuevo
    ''' and BtnGuardar use that to reset the grids.
    ''' </summary>
    Private Sub formato_transportista() 'FUNCION PARA DAR FORMATO A LAS COLUMAS DEL DATAGRID
        'BORRAR COLUMNAS PARA NO GENERAR DUPLICADOS 
        Datos_Transportistas.Columns.Clear()
        'AGREGAR COLUNMAS DEL DATAGRID
        Datos_Transportistas.Columns.Add("CLAVE", "CLAVE")
        Datos_Transportistas.Columns.Add("TRANSPORTISTA", "EMPRESA TRANSPORTISTA")
        Datos_Transportistas.Columns.Add("CONTACTO", "CONTACTO")
        Datos_Transportistas.Columns.Add("RFC", "RFC")
        Datos_Transportistas.Columns.Add("DOMICILIO", "DOMICILIO")
        Datos_Transportistas.Columns.Add("COLONIA", "COLONIA")
        Datos_Transportistas.Columns.Add("CIUDAD", "CIUDAD")
        Datos_Transportistas.Columns.Add("ESTADO", "ESTADO")
        Datos_Transportistas.Columns.Add("CP", "CP")
        Datos_Transportistas.Columns.Add("TELEFONO", "TELEFONO")
        Datos_Transportistas.Columns.Add("TELEFONO 1", "TELEFONO 1")
        Datos_Transportistas.Columns.Add("CORREO", "CORREO")
        'DAR FORMATO A COLOUMAS 
        Datos_Transportistas.Columns(0).Width = 80
        Datos_Transportistas.Columns(1).Width = 200
        Datos_Transportistas.Columns(2).Width = 250
        Datos_Transportistas.Columns(3).Width = 120
        Datos_Transportistas.Columns(4).Width = 140
        Datos_Transportistas.Columns(5).Width = 140
        Datos_Transportistas.Columns(6).Width = 140
        Datos_Transportistas.Columns(7).Width = 140
        Datos_Transportistas.Columns(8).Width = 100
        Datos_Transportistas.Columns(9).Width = 120
        Datos_Transportistas.Columns(10).Width = 120
        Datos_Transportistas.Columns(11).Width = 180


        Datos_Transportistas.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Transportistas.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Transportistas.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Transportistas.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Transportistas.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        ' Column 0 is hidden but still holds the key. The cell click reads it by index 0, so it
        ' must stay first.
        Datos_Transportistas.Columns(0).Visible = False
    End Sub

    Private Sub formato_chofer() 'FUNCION PARA DAR FORMATO A LAS COLUMAS DEL DATAGRID
        'BORRAR COLUMNAS PARA NO GENERAR DUPLICADOS 
        Datos_Choferes.Columns.Clear()
        'AGREGAR COLUNMAS DEL DATAGRID
        Datos_Choferes.Columns.Add("CLAVE", "CLAVE")
        Datos_Choferes.Columns.Add("CHOFER", "CHOFER")
        Datos_Choferes.Columns.Add("TELEFONO", "TELEFONO")
        Datos_Choferes.Columns.Add("TELEFONO1", "TELEFONO 1")

        'DAR FORMATO A COLOUMAS 
        Datos_Choferes.Columns(0).Width = 80
        Datos_Choferes.Columns(1).Width = 200
        Datos_Choferes.Columns(2).Width = 110
        Datos_Choferes.Columns(3).Width = 110

        Datos_Choferes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Choferes.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Choferes.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Column 0 keeps the driver key that Button2 reads for the delete. Hiding it does not
        ' remove the value.
        Datos_Choferes.Columns(0).Visible = False
    End Sub

    Private Sub formato_transportes() 'FUNCION PARA DAR FORMATO A LAS COLUMAS DEL DATAGRID
        'BORRAR COLUMNAS PARA NO GENERAR DUPLICADOS 
        Datos_Transportes.Columns.Clear()
        'AGREGAR COLUNMAS DEL DATAGRID
        Datos_Transportes.Columns.Add("CLAVE", "CLAVE")
        Datos_Transportes.Columns.Add("NOTRACTOR", "NO TRACTOR")
        Datos_Transportes.Columns.Add("TIPOCAMION", "TIPO CAMION")
        Datos_Transportes.Columns.Add("PLACAS", "PLACAS")
        'DAR FORMATO A COLOUMAS 
        Datos_Transportes.Columns(0).Width = 80
        Datos_Transportes.Columns(1).Width = 130
        Datos_Transportes.Columns(2).Width = 160
        Datos_Transportes.Columns(3).Width = 120

        ' This grid is never reloaded after a truck is added.
        Datos_Transportes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Transportes.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    End Sub

    Private Sub TxtEmpresa_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtEmpresa.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        ' The helper sees every key, Enter included. A zero result rejects the keystroke and any
        ' other value lets it through. The result is never written back into e.KeyChar.
        k = LetrasNumeros(k)

        ' This can only add a rejection. It never undoes the Handled flag set for Enter above.
        If k = 0 Then e.Handled = True


    End Sub

    Private Sub TxtContacto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtContacto.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = Letras(k)

        If k = 0 Then e.Handled = True
    End Sub

    Private Sub TxtRFC_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtRFC.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = LetrasRFC(k)

        If k = 0 Then e.Handled = True
    End Sub

    Private Sub TxtDomicilio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtDomicilio.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = LetrasDomicilio(k)

        If k = 0 Then e.Handled = True

    End Sub

    Private Sub TxtColonia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtColonia.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = LetrasNumeros(k)

        If k = 0 Then e.Handled = True
    End Sub

    Private Sub TxtCiudad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCiudad.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = LetrasNumeros(k)

        If k = 0 Then e.Handled = True

    End Sub

    Private Sub TxtCP_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCP.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = Numeros(k)

        If k = 0 Then e.Handled = True
    End Sub

    Private Sub TxtTelefono_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTelefono.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = LetrasTelefono(k)

        If k = 0 Then e.Handled = True
    End Sub

    Private Sub TxtTelefono1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTelefono1.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = LetrasTelefono(k)

        If k = 0 Then e.Handled = True
    End Sub

    Private Sub TxtCorreo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCorreo.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = LetrasCorreo(k)

        If k = 0 Then e.Handled = True
    End Sub

    Private Sub TxtChofer_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtChofer.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = Letras(k)

        If k = 0 Then e.Handled = True
    End Sub

    Private Sub TxtTelChofer_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTelChofer.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = LetrasTelefono(k)

        If k = 0 Then e.Handled = True
    End Sub

    Private Sub TxtTel1Chofer_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTel1Chofer.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = LetrasTelefono(k)

        If k = 0 Then e.Handled = True
    End Sub

    Private Sub TxtTractor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTractor.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = LetrasNumeros(k)

        If k = 0 Then e.Handled = True
    End Sub

    Private Sub TxtCamion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCamion.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = LetrasNumeros(k)

        If k = 0 Then e.Handled = True
    End Sub

    Private Sub TxtPlacas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtPlacas.KeyPress
        'Validaciones
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")   'Si apreta ENTER salta a la siguente caja de texto

        End If
        Dim k As Short
        k = Asc(e.KeyChar)
        k = LetrasRFC(k)

        If k = 0 Then e.Handled = True
    End Sub

    Private Sub FrmTransportistas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fills the company list first, then locks driver and truck entry because no company is
        ' selected yet. The last two calls create the column headers of the still-empty child
        ' grids.
        consulta_Transportistas()
        TxtEmpresa.Focus()
        bloquear()
        formato_chofer()
        formato_transportes()
    End Sub

    Private Sub limpiar()

        TxtEmpresa.Text = ""
        TxtContacto.Text = ""
        TxtRFC.Text = ""
        TxtDomicilio.Text = ""
        TxtColonia.Text = ""
        TxtCiudad.Text = ""
        ' CmbEstado is a DropDownList, so its Text can only be set to an existing item. Adding ""
        ' briefly lets the text go blank; removing it again leaves no state selected.
        CmbEstado.Items.Add("")
        CmbEstado.Text = ""
        CmbEstado.Items.Remove("")
        TxtCP.Text = ""
        TxtTelefono.Text = ""
        TxtTelefono1.Text = ""
        TxtCorreo.Text = ""

    End Sub

    ''' <summary>
    ''' Keeps driver and truck entry disabled while no company is selected. Otherwise their inserts
    ''' would use whatever PIDTransportista held before.
    ''' </summary>
    Private Sub bloquear()
        TxtChofer.Enabled = False
        TxtTelChofer.Enabled = False
        TxtTel1Chofer.Enabled = False
        BtnAgregarChoferes.Enabled = False
        TxtTractor.Enabled = False
        TxtCamion.Enabled = False
        TxtPlacas.Enabled = False
        AgregarTransporte.Enabled = False

    End Sub

    Private Sub desbloquear()
        TxtChofer.Enabled = True
        TxtTelChofer.Enabled = True
        TxtTel1Chofer.Enabled = True
        BtnAgregarChoferes.Enabled = True
        TxtTractor.Enabled = True
        TxtCamion.Enabled = True
        TxtPlacas.Enabled = True
        AgregarTransporte.Enabled = True

    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        TxtEmpresa.Focus()
        bloquear()
        formato_chofer()
        formato_transportes()
        ' This empties the company grid as well. Rows return only after the next save or reload.
        formato_transportista()
        limpiar()
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click


        ' Empresa, contacto, domicilio, ciudad and estado are required; the other fields may be
        ' blank. The message in the Else branch is shown whenever any required field is empty.
        If TxtEmpresa.Text <> "" And TxtContacto.Text <> "" And TxtDomicilio.Text <> "" And TxtCiudad.Text <> "" And CmbEstado.Text <> "" Then

            Dim AEmpresa As String = TxtEmpresa.Text
            Dim AContacto As String = TxtContacto.Text
            Dim ARFC As String = TxtRFC.Text
            Dim ADomicilio As String = TxtDomicilio.Text
            Dim AColonia As String = TxtColonia.Text
            Dim ACiudad As String = TxtCiudad.Text
            Dim AEstado As String = CmbEstado.Text
            Dim ACP As String = TxtCP.Text
            Dim ATel1 As String = TxtTelefono.Text
            Dim ATel2 As String = TxtTelefono1.Text
            Dim ACorreo As String = TxtCorreo.Text

            Dim conec1 As New SqlConnection

            conec1.ConnectionString = conection
            conec1.Open()



            ' The contact is stored in Nombre and the first phone in Telefono. No key is sent, so
            ' the new row's Clave only appears after the reload below.
            Dim cmd1 As New SqlCommand("INSERT INTO Catalogo_Transportistas (Empresa, Nombre, RFC, Domicilio, Colonia, Ciudad, Estado, CP, Telefono, Mail) VALUES (@Empresa, @Nombre, @RFC, @Domicilio, @Colonia, @Ciudad, @Estado, @CP, @Telefono, @Mail)", conec1)
            cmd1.Parameters.AddWithValue("@Empresa", AEmpresa)
            cmd1.Parameters.AddWithValue("@Nombre", AContacto)
            cmd1.Parameters.AddWithValue("@RFC", ARFC)
            cmd1.Parameters.AddWithValue("@Domicilio", ADomicilio)
            cmd1.Parameters.AddWithValue("@Colonia", AColonia)
            cmd1.Parameters.AddWithValue("@Ciudad", ACiudad)
            cmd1.Parameters.AddWithValue("@Estado", AEstado)
            cmd1.Parameters.AddWithValue("@CP", ACP)
            cmd1.Parameters.AddWithValue("@Telefono", ATel1)
            cmd1.Parameters.AddWithValue("@Mail", ACorreo)
            cmd1.ExecuteNonQuery()
            MsgBox("Registros Satisfactorio")
            conec1.Close()
            ' Order matters here. The form is cleared and the grid reloaded, which also advances
            ' LblFolio. Then the child grids are emptied and locked again, because no company is
            ' selected after a save.
            limpiar()
            consulta_Transportistas()
            TxtEmpresa.Focus()
            formato_chofer()
            formato_transportes()
            bloquear()
        Else
            MsgBox("Esta intentado duplicar un registro")
        End If

    End Sub

    Private Sub Datos_Transportistas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Transportistas.CellClick
        ' The same hidden key goes both to the label and to PIDTransportista. consulta_Transporte
        ' reads the label and consulta_Choferes reads PIDTransportista, so both must be set before
        ' the two queries at the end.
        LblFolio.Text = Datos_Transportistas.Item(0, Datos_Transportistas.CurrentRow.Index).Value.ToString

        PIDTransportista = Datos_Transportistas.Item(0, Datos_Transportistas.CurrentRow.Index).Value.ToString

        TxtEmpresa.Text = Datos_Transportistas.Item(1, Datos_Transportistas.CurrentRow.Index).Value.ToString
        TxtContacto.Text = Datos_Transportistas.Item(2, Datos_Transportistas.CurrentRow.Index).Value.ToString
        TxtRFC.Text = Datos_Transportistas.Item(3, Datos_Transportistas.CurrentRow.Index).Value.ToString
        TxtDomicilio.Text = Datos_Transportistas.Item(4, Datos_Transportistas.CurrentRow.Index).Value.ToString
        TxtColonia.Text = Datos_Transportistas.Item(5, Datos_Transportistas.CurrentRow.Index).Value.ToString
        TxtCiudad.Text = Datos_Transportistas.Item(6, Datos_Transportistas.CurrentRow.Index).Value.ToString
        CmbEstado.Text = Datos_Transportistas.Item(7, Datos_Transportistas.CurrentRow.Index).Value.ToString
        TxtCP.Text = Datos_Transportistas.Item(8, Datos_Transportistas.CurrentRow.Index).Value.ToString
        TxtTelefono.Text = Datos_Transportistas.Item(9, Datos_Transportistas.CurrentRow.Index).Value.ToString
        TxtTelefono1.Text = Datos_Transportistas.Item(10, Datos_Transportistas.CurrentRow.Index).Value.ToString
        TxtCorreo.Text = Datos_Transportistas.Item(11, Datos_Transportistas.CurrentRow.Index).Value.ToString

        ' Driver and truck entry is unlocked only after PIDTransportista holds the key of this
        ' row.
        desbloquear()
        consulta_Choferes()
        consulta_Transporte()
    End Sub

    Private Sub BtnAgregarChoferes_Click(sender As Object, e As EventArgs) Handles BtnAgregarChoferes.Click
        ' Only the driver name is required; empty phone fields are inserted as empty strings.
        If TxtChofer.Text <> "" Then

            Dim AChofer As String = TxtChofer.Text
            Dim ATel1 As String = TxtTelChofer.Text
            Dim ATel2 As String = TxtTel1Chofer.Text

            Dim conec1 As New SqlConnection

            conec1.ConnectionString = conection
            conec1.Open()

            Dim cmd1 As New SqlCommand("INSERT INTO Catalogo_Choferes (Nombre_Chofer, Telefono, Empresa_Chofer, Id_Transportista) VALUES (@Nombre_Chofer, @Telefono, @Empresa_Chofer, @Id_Transportista)", conec1)
            cmd1.Parameters.AddWithValue("@Nombre_Chofer", AChofer)
            cmd1.Parameters.AddWithValue("@Telefono", ATel1)
            ' The company name is copied as it stands in TxtEmpresa at insert time. Later edits to
            ' the company do not change it.
            cmd1.Parameters.AddWithValue("@Empresa_Chofer", TxtEmpresa.Text)
            cmd1.Parameters.AddWithValue("@Id_Transportista", PIDTransportista)
            cmd1.ExecuteNonQuery()
            conec1.Close()
            ' Reloading gives the new driver row its key in hidden column 0, which Button2 needs
            ' to delete it.
            consulta_Choferes()
            MsgBox("Registros Satisfactorio")
            TxtChofer.Focus()
        Else
            MsgBox("Necesita completar todos los campos para continuar con el registro")
        End If
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Close()
    End Sub

    Private Sub AgregarTransporte_Click(sender As Object, e As EventArgs) Handles AgregarTransporte.Click
        If TxtTractor.Text <> "" Then

            Dim conec1 As New SqlConnection

            conec1.ConnectionString = conection
            conec1.Open()

            Dim cmd1 As New SqlCommand("INSERT INTO Catalogo_Transporte(No_Tractor, Tipo_Camion, Placas_Tractor, Id_Transportista) VALUES (@No_Tractor, @Tipo_Camion, @Placas_Tractor, @Id_Transportista)", conec1)
            cmd1.Parameters.AddWithValue("@No_Tractor", TxtTractor.Text)
            cmd1.Parameters.AddWithValue("@Tipo_Camion", TxtCamion.Text)
            cmd1.Parameters.AddWithValue("@Placas_Tractor", TxtPlacas.Text)
            cmd1.Parameters.AddWithValue("@Id_Transportista", PIDTransportista)
            cmd1.ExecuteNonQuery()
            MsgBox("Registros Satisfactorio")
            conec1.Close()
            consulta_Transporte()
            TxtCamion.Focus()

        Else
            MsgBox("Necesita completar todos los campos para continuar con el registro")
        End If
    End Sub

    Private Sub Datos_Transportistas_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Transportistas.CellContentClick

    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim ID As Integer
        'INGRESAR EL VALOR DE CELDA 0 DE FILA SELECIONADA 
        If Datos_Choferes.CurrentRow IsNot Nothing Then ID = Datos_Choferes.Item(0, Datos_Choferes.CurrentRow.Index).Value

        Dim conec As New SqlConnection
        conec.ConnectionString = conection
        conec.Open()

        'BUSCAR SI EXISTE EL ID SELECCIONADO 
        Dim cmd1 As New SqlCommand("SELECT count(*) FROM Catalogo_Choferes  where Id_Chofer = @Id_Chofer", conec)
        cmd1.Parameters.AddWithValue("@Id_Chofer", ID)
        Dim resultado As Integer = cmd1.ExecuteScalar
        conec.Close()

        If resultado = 0 Then
            MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
        Else
            'SI EXISTE NO PREGUNTA SI DESEA ELIMINAR EL REGISTRO

            Dim resp As DialogResult
            ' MsgBox returns a MsgBoxResult. It equals DialogResult.OK because both use the value
            ' 1 for OK.
            resp = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)

            If resp = DialogResult.OK Then
                Dim conec1 As New SqlConnection

                conec1.ConnectionString = conection
                conec1.Open()

                cmd1 = New SqlCommand("DELETE FROM Catalogo_Choferes  where Id_Chofer = @Id_Chofer", conec1)
                cmd1.Parameters.AddWithValue("@Id_Chofer", ID)
                cmd1.ExecuteNonQuery()
                MsgBox("Registro Eliminado")
                conec1.Close()
                ' Reloads the grid so the deleted driver no longer shows and CurrentRow points at
                ' a row that still exists.
                consulta_Choferes()
            End If

        End If

    End Sub


    ''' <summary>
    ''' Deletes the selected truck, as Button2 deletes the selected driver.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Datos_Transportes.CurrentRow Is Nothing Then
            MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
        ElseIf MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel) = DialogResult.OK Then
            Dim conec1 As New SqlConnection
            conec1.ConnectionString = conection
            conec1.Open()
            Dim cmd1 As New SqlCommand("DELETE FROM Catalogo_Transporte where Id_Transporte = @Id", conec1)
            cmd1.Parameters.AddWithValue("@Id", Datos_Transportes.Item(0, Datos_Transportes.CurrentRow.Index).Value)
            cmd1.ExecuteNonQuery()
            conec1.Close()
            MsgBox("Registro Eliminado")
            Datos_Transportes.Rows.Remove(Datos_Transportes.CurrentRow)
        End If
    End Sub

End Class
