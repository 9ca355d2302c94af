Imports System.Data.SqlClient

Partial Public Class FrmReciba2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on first show and again from BtnNuevo as a reset. It rebuilds both grids and the time
    ''' pickers, then fills LblFolio before calling consulta_folioLote, which reads LblFolio to find
    ''' the lot.
    ''' </summary>
    Private Sub FrmReciba2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With DatosReciba
            .Columns.Clear()
            .Columns.Add("TICKET", "No. TICKET")
            .Columns.Add("KG", "PESO (LBS)")
            .Columns.Add("ECONOMICO", "PLACAS")
            .Columns.Add("RESPONSABLE", "RESPONSABLE")
            ' Three columns share the name "KG", so only their headers tell them apart; code that
            ' reads these cells should use the column index.
            .Columns.Add("KG", "DESECHO")
            .Columns.Add("KG", "NO APTOS")
        End With
        With DatosBinsProceso
            .Columns.Clear()
            .Columns.Add("BIN", "No. BIN")
            .Columns.Add("KG", "PESO (LBS)")
            .Columns.Add("CAMARA", "CAMARA")
            .Columns.Add("TIPO", "TIPO FRUTA")
            .Columns.Add("CARACTERIZACION", "CARACTERIZACION")
            .Columns.Add("DCORTE", "DIAS CORTE")
            .Columns.Add("DFRIO", "DIAS FRIO")
            .Columns.Add("HINICIO", "HORA INICIO")
            .Columns.Add("HFIN", "HORA FIN")
            .Columns.Add("TIEMPO", "TIEMPO")
            .Columns.Add(New DataGridViewButtonColumn With {.Name = "IMPRIMIR", .HeaderText = "IMPRIMIR"})
        End With
        CmbCamara.Items.Clear()
        CmbCamara.Items.AddRange(New Object() {"CAMARA 1", "CAMARA 2", "CAMARA 3", "CAMARA 4"})
        For Each dtp As DateTimePicker In New DateTimePicker() {DTHInicio, DTHFin, DTHViajeInicio, DTHViajeFin}
            dtp.CustomFormat = "HH:mm"
            ' ShowUpDown replaces the drop-down calendar with a spin control, so the pickers edit
            ' only the shown hours and minutes.
            dtp.ShowUpDown = True
        Next
        control = False
        ' The next Id_Reciba; FrmListadoRecepcion.Aceptar overwrites it after Show for an existing lot.
        Dim cn As New SqlConnection(conection)
        cn.Open()
        ' MAX of the identity plus one, padded to four digits: a highest Id_Reciba of 41 shows
        ' "0042", and an empty table gives ISNULL 0 + 1, shown as "0001".
        LblFolio.Text = String.Format("{0:0000}", CInt(New SqlCommand("SELECT ISNULL(MAX(Id_Reciba),0) + 1 FROM Reciba", cn).ExecuteScalar))
        cn.Close()
        ' Must follow the folio assignment, since the lot lookup is keyed on LblFolio.
        consulta_folioLote()
    End Sub

    Private Sub FrmReciba2_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub

    Private Sub FrmReciba2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Chr(27) is the Escape key.
        If e.KeyChar = Chr(27) Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' The lot of the folio in LblFolio: the saved Lote_REC (without "ORG") when the reception
    ''' exists, else a new one: yyMMdd of the reception date and the day's consecutive.
    ''' </summary>
    Public Sub consulta_folioLote()
        Dim cn As New SqlConnection(conection)
        cn.Open()
        Dim cmd As New SqlCommand("SELECT Lote_REC FROM Reciba WHERE Id_Reciba = @IdReciba", cn)
        cmd.Parameters.AddWithValue("@IdReciba", CInt(LblFolio.Text))
        ' ExecuteScalar returns Nothing when no Reciba row has this folio, which is the
        ' unsaved-reception case handled below.
        Dim lote As Object = cmd.ExecuteScalar
        If lote Is Nothing Then
            cmd = New SqlCommand("SELECT count(*) FROM Reciba WHERE Fecha_Reciba_REC = @Fecha", cn)
            cmd.Parameters.AddWithValue("@Fecha", Format(FechaReciba.Value, "yyyy-MM-dd"))
            ' The suffix is the count of receptions on that date plus one, two digits wide: with
            ' three already saved that day the lot ends in "04".
            lote = Format(FechaReciba.Value, "yyMMdd") & Format(CInt(cmd.ExecuteScalar) + 1, "00")
        End If
        cn.Close()
        LblLote.Text = Replace(lote, "ORG", "")
        ' Resetting the organic box here means a new header is saved with Organico 0 unless the
        ' user checks it again.
        CheckCaja.Checked = False
    End Sub

    ''' <summary>
    ''' The header stays locked after a save so the same reception cannot be inserted twice.
    ''' </summary>
    Public Sub bloquear_encabezado()
        BtnGuardar.Enabled = False
        BtnBuscaProveedor.Enabled = False
    End Sub

    Public Sub desbloquear_encabezado()
        BtnGuardar.Enabled = True
        BtnBuscaProveedor.Enabled = True
    End Sub

    ''' <summary>
    ''' The body stays disabled until a header exists, since tickets, bins and trips need a saved
    ''' Id_Reciba.
    ''' </summary>
    Public Sub bloquear_cuerpo()
        GroupBox3.Enabled = False
        GroupBox1.Enabled = False
        GroupBox4.Enabled = False
    End Sub

    Public Sub desbloquear_cuerpo()
        GroupBox3.Enabled = True
        GroupBox1.Enabled = True
        GroupBox4.Enabled = True
    End Sub

    Private Sub BtnBuscaProveedor_Click(sender As Object, e As EventArgs) Handles BtnBuscaProveedor.Click
        ' These shared values are set before the modal search opens, so FrmBuscar can read them.
        ' Disposing the default instance afterwards makes the next access create a fresh form.
        Buscar = "PROVEEDOR"
        BusquedaProducto = "RECIBA"
        FrmBuscar.ShowDialog()
        FrmBuscar.Dispose()
    End Sub

    ''' <summary>
    ''' Saves the reception header (what BtnEditar updates, plus supplier, lot, tara and organic),
    ''' then opens the body for tickets, bins and trips.
    ''' </summary>
    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        ' Only the supplier name is required; every other field is saved as typed, including empty
        ' text.
        If TxtProveedor.Text = "" Then
            MsgBox("informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim Cnx As New SqlConnection(conection)
        Cnx.Open()
        ' The row is inserted via SELECT from the supplier catalog to resolve the name to
        ' Id_Proveedor. If no supplier matches, nothing is inserted, SCOPE_IDENTITY yields NULL
        ' and the CInt below throws. Duplicate names insert one row per match.
        Dim SQl = New SqlCommand("INSERT INTO Reciba(Id_Proveedor_REC, Lote_REC, Fecha_Reciba_REC, Fecha_Lavado, Lote_Proveedor, BICO, NoHuerto, MateriaSeca, Origenfruta, EstadoOrigen, Nofactura, Observaciones, Tara, Organico) SELECT Id_Proveedor, @Lote, @FechaReciba, @FechaLavado, @LoteProveedor, @BICO, @NoHuerto, @MateriaSeca, @Origenfruta, @EstadoOrigen, @Nofactura, @Observaciones, @Tara, @Organico FROM Catalogo_Proveedores WHERE Nombre_Proveedor = @Proveedor SELECT SCOPE_IDENTITY()", Cnx)
        SQl.Parameters.AddWithValue("@Lote", LblLote.Text)
        SQl.Parameters.AddWithValue("@FechaReciba", Format(FechaReciba.Value, "yyyy-MM-dd"))
        SQl.Parameters.AddWithValue("@FechaLavado", Format(Fechalavado.Value, "yyyy-MM-dd"))
        SQl.Parameters.AddWithValue("@LoteProveedor", Format(DTLoteProveedor.Value, "yyyy-MM-dd"))
        SQl.Parameters.AddWithValue("@BICO", TxtBICO.Text)
        SQl.Parameters.AddWithValue("@NoHuerto", TxtNoHuerto.Text)
        SQl.Parameters.AddWithValue("@MateriaSeca", TxtMSeca.Text)
        SQl.Parameters.AddWithValue("@Origenfruta", CmbOrigen.Text)
        SQl.Parameters.AddWithValue("@EstadoOrigen", CmbEstadoOrigen.Text)
        SQl.Parameters.AddWithValue("@Nofactura", TxtNoFactura.Text)
        SQl.Parameters.AddWithValue("@Observaciones", TxtObservaciones.Text)
        SQl.Parameters.AddWithValue("@Tara", TxtTara.Text)
        SQl.Parameters.AddWithValue("@Organico", If(CheckCaja.Checked, 1, 0))
        SQl.Parameters.AddWithValue("@Proveedor", TxtProveedor.Text)
        ' The form now shows the new identity, e.g. 57 becomes "0057", so later body inserts use
        ' the saved folio.
        LblFolio.Text = String.Format("{0:0000}", CInt(SQl.ExecuteScalar))
        Cnx.Close()
        bloquear_encabezado()
        desbloquear_cuerpo()
        ' Loads the trip grid for the folio just saved, before the reception list is refreshed.
        MostrarViajesReciba()
        FrmListadoRecepcion.consulta_RecibaAvo()
        MsgBox("Informacion Guardada", MsgBoxStyle.OkOnly)
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        ' Calling the Load handler recomputes the next folio and lot and clears the grid columns;
        ' the lines below reset the rest of the form.
        FrmReciba2_Load(sender, e)
        TxtProveedor.Text = ""
        For Each lbl As Label In New Label() {LblTotalLote, LblAprovechados, LblTotalProceso, LblKgsDif, LblRendimiento, lblDifTickets}
            lbl.Text = "0.00"
        Next
        For Each txt As TextBox In New TextBox() {TxtKgs, TxtKgsR, TxtPesoRecibidoKG, TxtDesechoKG, TxtNoAptosKG}
            txt.Text = "0"
        Next
        DatosViajesReciba.Rows.Clear()
        desbloquear_encabezado()
        bloquear_cuerpo()
        ' Seleccion is shared state read outside this form; it marks that a new reception is being
        ' captured.
        Seleccion = "NUEVO"
    End Sub

    ''' <summary>
    ''' Deletes the reception only while it has no tickets, as FormDestupado deletes a run only
    ''' while it has no lots.
    ''' </summary>
    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        If MsgBox("¿Eliminar este registro?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim cn As New SqlConnection(conection)
            cn.Open()
            Dim cmd As New SqlCommand("SELECT count(*) FROM Detalle_RecibaTicket WHERE Id_Reciba = @IdReciba", cn)
            cmd.Parameters.AddWithValue("@IdReciba", CInt(LblFolio.Text))
            ' Only rows in Detalle_RecibaTicket block deletion; the message text speaks of bins,
            ' but the count is of tickets.
            If CInt(cmd.ExecuteScalar) <> 0 Then
                MsgBox("No es posible eliminar un Lote si este contiene uno o mas Bins relacionados", MsgBoxStyle.Critical)
            Else
                cmd = New SqlCommand("DELETE FROM Reciba WHERE Id_Reciba = @IdReciba", cn)
                cmd.Parameters.AddWithValue("@IdReciba", CInt(LblFolio.Text))
                cmd.ExecuteNonQuery()
                ' The reception list is refreshed before this form closes, so the deleted folio
                ' disappears from it.
                FrmListadoRecepcion.consulta_RecibaAvo()
                MsgBox("Registro Eliminado correctamente", MsgBoxStyle.Information)
                Close()
            End If
            cn.Close()
        End If
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Close()
    End Sub

End Class
