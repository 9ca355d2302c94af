' Holds the data access and screen logic of the manifest form, all talking to SQL Server through
' the shared connection string conection and a fresh connection per query. Loading the form or
' pressing Nuevo reads the next folio, unlocks the header, locks the pallet section and rebuilds
' the detail grid. Adding a pallet checks Detalle_Manifiesto for duplicates, inserts the row,
' marks the pallet ENVIADO and reloads the pick list. The shared IPallet value carries the
' selected pallet number from BtnAgregar_Click into the Estado_Envio updates, so it must be set
' before either update runs.
Imports System.Data.SqlClient

Partial Public Class FrmManifiestos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the stored folio plus one, padded to four digits: a stored 41 becomes 42 and appears
    ''' as "0042". Each row read overwrites the label, so with several rows the last one wins, and
    ''' with no rows the label keeps its old text.
    ''' </summary>
    Public Sub consulta_folio()

        Dim cone As New SqlConnection
        cone.ConnectionString = conection
        cone.Open()

        Dim cmd As New SqlCommand("SELECT folio_Manifiesto FROM Folios", cone)
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader
        Dim folio As Integer
        While dr.Read
            folio = dr(0) + 1
            LblFolio.Text = String.Format("{0:0000}", folio)
        End While
        cone.Close()
    End Sub

    ''' <summary>
    ''' Writes the displayed folio back as the current one, so the next consulta_folio call shows
    ''' one higher. If the column is numeric, "0042" is stored as 42 and the next call shows "0043".
    ''' </summary>
    Public Sub actualiza_folio()
        Dim cone As New SqlConnection
        cone.ConnectionString = conection
        cone.Open()
        Dim cmd As New SqlCommand("UPDATE Folios SET Folio_Manifiesto = @Folio", cone)
        cmd.Parameters.AddWithValue("@Folio", LblFolio.Text)
        cmd.ExecuteNonQuery()
        cone.Close()
    End Sub

    ''' <summary>
    ''' Marks the pallet whose number is in IPallet as sent, which removes it from the
    ''' consulta_Pallets query.
    ''' </summary>
    Public Sub actualiza_palletsEnviados()
        Dim cone As New SqlConnection
        cone.ConnectionString = conection
        cone.Open()
        Dim cmd As New SqlCommand("UPDATE Pallets_Lote SET Estado_Envio = 'ENVIADO' where No_Pallet = @Pallet", cone)
        cmd.Parameters.AddWithValue("@Pallet", IPallet)
        cmd.ExecuteNonQuery()
        cone.Close()
    End Sub

    ''' <summary>
    ''' Puts the pallet in IPallet back to SIN ENVIAR, so consulta_Pallets lists it again.
    ''' </summary>
    Public Sub actualiza_palletSinEnviar()
        Dim cone As New SqlConnection
        cone.ConnectionString = conection
        cone.Open()
        Dim cmd As New SqlCommand("UPDATE Pallets_Lote SET Estado_Envio = 'SIN ENVIAR' where No_Pallet = @Pallet", cone)
        cmd.Parameters.AddWithValue("@Pallet", IPallet)
        cmd.ExecuteNonQuery()
        cone.Close()
    End Sub

    ''' <summary>
    ''' Clearing the columns also drops every row, so this resets the grid for a new manifest.
    ''' Columns 0 to 5 become read-only and FOLIO is hidden. PEDIDO keeps the grid's default
    ''' editability.
    ''' </summary>
    Private Sub formato_manifiesto()
        Detalle_Manifiesto.Columns.Clear()
        Detalle_Manifiesto.Columns.Add("FOLIO", "FOLIO")
        Detalle_Manifiesto.Columns.Add("TAG", "TAG")
        Detalle_Manifiesto.Columns.Add("PALLET", "PALLET")
        Detalle_Manifiesto.Columns.Add("MARCA", "MARCA")
        Detalle_Manifiesto.Columns.Add("TEMPERATURA", "TEMPERATURA")
        Detalle_Manifiesto.Columns.Add("PESO TARIMA", "PESO TARIMA")
        Detalle_Manifiesto.Columns.Add("PEDIDO", "No. PEDIDO")

        Detalle_Manifiesto.Columns(0).Width = 70
        Detalle_Manifiesto.Columns(1).Width = 70
        Detalle_Manifiesto.Columns(2).Width = 80
        Detalle_Manifiesto.Columns(3).Width = 340
        Detalle_Manifiesto.Columns(4).Width = 100
        Detalle_Manifiesto.Columns(5).Width = 80
        Detalle_Manifiesto.Columns(6).Width = 90

        Detalle_Manifiesto.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Detalle_Manifiesto.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Detalle_Manifiesto.Columns(0).Visible = False
        Detalle_Manifiesto.Columns(0).ReadOnly = True
        Detalle_Manifiesto.Columns(1).ReadOnly = True
        Detalle_Manifiesto.Columns(2).ReadOnly = True
        Detalle_Manifiesto.Columns(3).ReadOnly = True
        Detalle_Manifiesto.Columns(4).ReadOnly = True
        Detalle_Manifiesto.Columns(5).ReadOnly = True
    End Sub

    ''' <summary>
    ''' Same start-up sequence as BtnNuevo_Click, minus the header clearing. The pallet section
    ''' stays locked until desbloquear_manifiesto runs.
    ''' </summary>
    Private Sub Manifiestos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        consulta_folio()
        desbloquear_encabezado()
        bloquear_manifiesto()
        formato_manifiesto()
        BtnGuardar.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets the shared Buscar and BusquedaProducto values that FrmBuscar reads, then opens it
    ''' modally just under TxtCliente. PointToScreen turns the textbox's form coordinates into
    ''' screen coordinates.
    ''' </summary>
    Private Sub BtnBuscarCliente_Click(sender As Object, e As EventArgs) Handles BtnBuscarCliente.Click
        Buscar = "CLIENTE"
        BusquedaProducto = "MANIFIESTOS"
        FrmBuscar.Label9.Text = "Codigo Cliente"
        Dim ubicacion As Point = PointToScreen(New Point(TxtCliente.Location.X - 5, TxtCliente.Location.Y + TxtCliente.Size.Height))
        FrmBuscar.StartPosition = FormStartPosition.Manual
        FrmBuscar.Location = ubicacion
        FrmBuscar.ShowDialog()
        ' Disposing the default instance means the next use of FrmBuscar gets a fresh form.
        FrmBuscar.Dispose()
    End Sub

    ''' <summary>
    ''' Same pattern as the client search, using the TRANSPORTISTA and MANIFIESTOS2 values and
    ''' anchoring the dialog under TxtTransportista.
    ''' </summary>
    Private Sub BtnBuscarTransportista_Click(sender As Object, e As EventArgs) Handles BtnBuscarTransportista.Click
        Buscar = "TRANSPORTISTA"
        BusquedaProducto = "MANIFIESTOS2"
        FrmBuscar.Label9.Text = "Codigo Transportista"
        Dim ubicacion As Point = PointToScreen(New Point(TxtTransportista.Location.X - 5, TxtTransportista.Location.Y + TxtTransportista.Size.Height))
        FrmBuscar.StartPosition = FormStartPosition.Manual
        FrmBuscar.Location = ubicacion
        FrmBuscar.ShowDialog()
        FrmBuscar.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the economic-number combo with the second column of each vehicle for
    ''' CodigoTransportista. Items are appended without clearing, and limpiar_encabezado is what
    ''' empties this list.
    ''' </summary>
    Public Sub consulta_Transporte()
        Dim cone As New SqlConnection
        cone.ConnectionString = conection
        cone.Open()
        Dim cmd As New SqlCommand("SELECT * FROM Catalogo_Transporte where Id_Transportista = @Transportista", cone)
        cmd.Parameters.AddWithValue("@Transportista", CStr(CodigoTransportista))
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader
        While dr.Read
            CmbNoEconomico.Items.Add(dr(1))
        End While
        cone.Close()
    End Sub

    ''' <summary>
    ''' Same lookup as consulta_Transporte, but against the driver catalogue, filling CmbChofer.
    ''' </summary>
    Public Sub consulta_Choferes()
        Dim cone As New SqlConnection
        cone.ConnectionString = conection
        cone.Open()
        Dim cmd As New SqlCommand("SELECT * FROM Catalogo_Choferes where Id_Transportista = @Transportista", cone)
        cmd.Parameters.AddWithValue("@Transportista", CStr(CodigoTransportista))
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader
        While dr.Read
            CmbChofer.Items.Add(dr(1))
        End While
        cone.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the pick list from pallets that are COMPLETO and still SIN ENVIAR. DISTINCT applies
    ''' to the whole selected row, not only No_Pallet.
    ''' </summary>
    Public Sub consulta_Pallets()
        CmbTAG.Items.Clear()
        Dim cone As New SqlConnection
        cone.ConnectionString = conection
        cone.Open()
        Dim cmd As New SqlCommand("SELECT DISTINCT(No_Pallet), NoPalletInterno, p.Num_Pedido  FROM Pallets_Lote PL inner join Pedidos P on P.Id_Pedido = PL.Id_Pedido where Estado_Pallet = 'COMPLETO' and Estado_Envio = 'SIN ENVIAR'", cone)
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader
        While dr.Read
            ' The pallet number is padded to five digits, so every item starts with a fixed-width
            ' prefix followed by " - ". BtnAgregar_Click relies on that layout when it slices
            ' CmbTAG.Text.
            CmbTAG.Items.Add(String.Format("{0:00000}", dr(0)) + " - " & dr(1) & "     - " & dr(2))
        End While
        cone.Close()
    End Sub

    ''' <summary>
    ''' Needs a selected pallet, a temperature and a weight; with any of them empty, nothing
    ''' happens.
    ''' </summary>
    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles Agregar_Pallet.Click
        Dim TAG As String = ""
        Dim Cantidad As Integer

        If CmbTAG.Text <> "" And TxtTemperaturaP.Text <> "" And TxtPesoTarima.Text <> "" Then
            ' Obtener el Id del pallet
            IPallet = Mid(CmbTAG.Text, 1, 5)
            ' Characters 6 to 8 are " - ", so position 9 starts the internal pallet value, cut to
            ' eight characters. For "00123 - AB12     - 7", IPallet is "00123" and TAG is "AB12"
            ' followed by four of the separator spaces.
            TAG = Mid(CmbTAG.Text, 9, 8)

            'SE VALIDA QUE NO SE AGREGUE EN DOBLE

            Dim conD As New SqlConnection
            conD.ConnectionString = conection
            conD.Open()

            Dim cmd1 As New SqlCommand("SELECT count(*) FROM Detalle_Manifiesto where Id_Pallet = @Pallet", conD)
            cmd1.Parameters.AddWithValue("@Pallet", IPallet)
            ' Counts Detalle_Manifiesto rows for this pallet across every manifest, so a pallet
            ' can appear in only one.
            Cantidad = cmd1.ExecuteScalar
            conD.Close()

            If Cantidad = 0 Then

                Using conE As New SqlConnection
                Dim CmdId As SqlCommand
                Dim IdPedido As String

                conE.ConnectionString = conection
                conE.Open()
                ' ISNULL turns a missing order id into the text NULL. If no pallet row matches,
                ' ExecuteScalar returns Nothing, and If(IdPedido, "") sends an empty string
                ' instead.
                CmdId = New SqlCommand("select isnull(Id_Pedido,'NULL') from Pallets_Lote where No_Pallet=@Pallet", conE)
                CmdId.Parameters.AddWithValue("@Pallet", CStr(IPallet))
                IdPedido = CStr(CmdId.ExecuteScalar)
                ' The manifest id is the folio currently shown in LblFolio. Saving it is up to
                ' actualiza_folio.
                Dim cmdI As New SqlCommand("INSERT INTO Detalle_Manifiesto(Id_Manifiesto, Id_Pallet, Temperatura, Marca, PesoTarima, PalletInterno, Id_Pedido) VALUES (@Manifiesto, @Pallet, @Temperatura, @Marca, @PesoTarima, @PalletInterno, @Pedido)", conE)
                cmdI.Parameters.AddWithValue("@Manifiesto", LblFolio.Text)
                cmdI.Parameters.AddWithValue("@Pallet", IPallet)
                cmdI.Parameters.AddWithValue("@Temperatura", TxtTemperaturaP.Text)
                cmdI.Parameters.AddWithValue("@Marca", TxtMarca.Text)
                cmdI.Parameters.AddWithValue("@PesoTarima", TxtPesoTarima.Text)
                cmdI.Parameters.AddWithValue("@PalletInterno", TAG)
                cmdI.Parameters.AddWithValue("@Pedido", If(IdPedido, ""))
                cmdI.ExecuteNonQuery()

                ' Looks up the readable order number only to show it in the grid. The insert above
                ' stores the internal order id.
                Dim cmdPedido As New SqlCommand("select isnull(Num_Pedido,'') from Pedidos where id_Pedido=@Pedido", conE)
                cmdPedido.Parameters.AddWithValue("@Pedido", If(IdPedido, ""))
                Dim Pedido As String
                Pedido = CStr(cmdPedido.ExecuteScalar)
                conE.Close()
                ' Values follow the column order from formato_manifiesto: FOLIO is left blank, the
                ' TAG column gets IPallet and the PALLET column gets the sliced TAG text.
                Detalle_Manifiesto.Rows.Add("", IPallet, TAG, TxtMarca.Text, TxtTemperaturaP.Text, TxtPesoTarima.Text, Pedido)
                End Using

                ' Relies on late-bound conversion: the text "3" plus 1 gives 4, which is written
                ' back as "4".
                LblNumPallets.Text = LblNumPallets.Text + 1
            End If
            ' Runs whether or not the pallet was inserted. Reloading the list afterwards drops the
            ' now-sent pallet from CmbTAG.
            actualiza_palletsEnviados()
            consulta_Pallets()

        End If
    End Sub

    ''' <summary>
    ''' Disables pallet entry. desbloquear_manifiesto re-enables exactly the same six controls.
    ''' </summary>
    Private Sub bloquear_manifiesto()
        CmbTAG.Enabled = False
        TxtTemperaturaP.Enabled = False
        Agregar_Pallet.Enabled = False
        Eliminar_Pallet.Enabled = False
        TxtMarca.Enabled = False
        TxtPesoTarima.Enabled = False
    End Sub


    Public Sub desbloquear_manifiesto()
        CmbTAG.Enabled = True
        TxtTemperaturaP.Enabled = True
        Agregar_Pallet.Enabled = True
        Eliminar_Pallet.Enabled = True
        TxtMarca.Enabled = True
        TxtPesoTarima.Enabled = True
    End Sub

    ''' <summary>
    ''' Disables every header field and both search buttons. desbloquear_encabezado is the exact
    ''' reverse.
    ''' </summary>
    Public Sub bloquear_encabezado()
        DTFechaEmb.Enabled = False
        TxtFactura.Enabled = False
        TxtTemperaturaCProgramada.Enabled = False
        TxtTermografo.Enabled = False
        TxtNoContenedor.Enabled = False
        TxtTransportista.Enabled = False
        BtnBuscarTransportista.Enabled = False
        CmbChofer.Enabled = False
        CmbNoEconomico.Enabled = False
        TxtCliente.Enabled = False
        BtnBuscarCliente.Enabled = False
        TxtUbicacionT.Enabled = False
        TxtCargaAlcanzada.Enabled = False
        TxtCPorte.Enabled = False
        TxtTempInical.Enabled = False
        TxtTempMedia.Enabled = False
        TxtTempFinal.Enabled = False
        TxtMarcaModelo.Enabled = False
        TxtCBAire.Enabled = False
        TxtPlacasTractor.Enabled = False
        TxtCapacidadCajas.Enabled = False
        CmbPais.Enabled = False
        TxtObservaciones.Enabled = False
        TxtPlacasContenedor.Enabled = False
        TxtNoCandado.Enabled = False
    End Sub

    Private Sub desbloquear_encabezado()
        DTFechaEmb.Enabled = True
        TxtFactura.Enabled = True
        TxtTemperaturaCProgramada.Enabled = True
        TxtTermografo.Enabled = True
        TxtNoContenedor.Enabled = True
        TxtTransportista.Enabled = True
        BtnBuscarTransportista.Enabled = True
        CmbChofer.Enabled = True
        CmbNoEconomico.Enabled = True
        TxtCliente.Enabled = True
        BtnBuscarCliente.Enabled = True
        TxtUbicacionT.Enabled = True
        TxtCargaAlcanzada.Enabled = True
        TxtCPorte.Enabled = True
        TxtTempInical.Enabled = True
        TxtTempMedia.Enabled = True
        TxtTempFinal.Enabled = True
        TxtMarcaModelo.Enabled = True
        TxtCBAire.Enabled = True
        TxtPlacasTractor.Enabled = True
        TxtCapacidadCajas.Enabled = True
        CmbPais.Enabled = True
        TxtObservaciones.Enabled = True
        TxtPlacasContenedor.Enabled = True
        TxtNoCandado.Enabled = True
    End Sub

    ''' <summary>
    ''' Resets the header for a new manifest. Emptying the driver and vehicle combos matters because
    ''' their lookups append without clearing.
    ''' </summary>
    Private Sub limpiar_encabezado()
        DTFechaEmb.Value = Today
        TxtFactura.Text = ""
        TxtTemperaturaCProgramada.Text = ""
        TxtTermografo.Text = ""
        TxtNoContenedor.Text = ""
        TxtTransportista.Text = ""
        TxtCliente.Text = ""
        TxtPlacasContenedor.Text = ""
        CmbChofer.Items.Clear()
        CmbChofer.Text = ""
        CmbNoEconomico.Items.Clear()
        CmbNoEconomico.Text = ""
        TxtUbicacionT.Text = ""
        TxtCargaAlcanzada.Text = ""
        TxtCPorte.Text = ""
        TxtTempInical.Text = ""
        TxtTempMedia.Text = ""
        TxtTempFinal.Text = ""
        TxtMarcaModelo.Text = ""
        TxtCBAire.Text = ""
        TxtPlacasTractor.Text = ""
        TxtCapacidadCajas.Text = ""
        ' If CmbPais is a drop-down list, Text can only take a value already in Items. Adding an
        ' empty item lets the text be cleared, and removing it afterwards leaves the list as it
        ' was.
        CmbPais.Items.Add("")
        CmbPais.Text = ""
        CmbPais.Items.Remove("")
        TxtObservaciones.Text = ""
        TxtNoCandado.Text = ""
    End Sub

    ''' <summary>
    ''' Repeats the load sequence and also clears the header. formato_manifiesto drops any pallets
    ''' already shown in the grid.
    ''' </summary>
    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click

        consulta_folio()
        desbloquear_encabezado()
        bloquear_manifiesto()
        formato_manifiesto()
        limpiar_encabezado()
        BtnGuardar.Enabled = True

    End Sub

    Private Sub TxtFactura_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFactura.KeyPress
        ' Enter is swallowed and replaced with Tab, moving focus to the next control. The same
        ' pattern is used in every KeyPress handler below.
        If e.KeyChar = Chr(13) Then e.Handled = True : SendKeys.Send("{TAB}")
        Dim keyascii As Int16 = Asc(e.KeyChar)
        ' A returned 0 rejects the key. Each handler differs only in which filter it calls.
        keyascii = LetrasNumeros(keyascii)
        If keyascii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Temperature programmed for the container, filtered through LetrasTelefono.
    ''' </summary>
    Private Sub TxtTemperatura_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTemperaturaCProgramada.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True : SendKeys.Send("{TAB}")
        Dim keyascii As Int16 = Asc(e.KeyChar)
        keyascii = LetrasTelefono(keyascii)
        If keyascii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtTermografo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTermografo.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True : SendKeys.Send("{TAB}")
        Dim keyascii As Int16 = Asc(e.KeyChar)
        keyascii = LetrasNumeros(keyascii)
        If keyascii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtNoContenedor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtNoContenedor.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True : SendKeys.Send("{TAB}")
        Dim keyascii As Int16 = Asc(e.KeyChar)
        keyascii = LetrasNumeros(keyascii)
        If keyascii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Transporter code field, filtered through SinCaracteres like the client and brand fields.
    ''' </summary>
    Private Sub TxtTransportista_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTransportista.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True : SendKeys.Send("{TAB}")
        Dim keyascii As Int16 = Asc(e.KeyChar)
        keyascii = SinCaracteres(keyascii)
        If keyascii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtCliente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCliente.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True : SendKeys.Send("{TAB}")
        Dim keyascii As Int16 = Asc(e.KeyChar)
        keyascii = SinCaracteres(keyascii)
        If keyascii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtMarca_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtMarca.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True : SendKeys.Send("{TAB}")
        Dim keyascii As Int16 = Asc(e.KeyChar)
        keyascii = SinCaracteres(keyascii)
        If keyascii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Pallet temperature uses NumerosTemperatura, a different filter from the header temperature
    ''' field.
    ''' </summary>
    Private Sub TxtTemperaturaP_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTemperaturaP.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True : SendKeys.Send("{TAB}")
        Dim keyascii As Int16 = Asc(e.KeyChar)
        keyascii = NumerosTemperatura(keyascii)
        If keyascii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without touching folio or pallet state.
    ''' </summary>
    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

End Class
