Imports System.Data.SqlClient

Public Class FrmLotesAguacateMezcladora
    ''' <summary>
    ''' Only the reset in BtnAgregar writes IidDetalleBinCorrida in this class, so a non-zero bin id
    ''' has to be placed here from outside before adding.
    ''' </summary>
    Public IidDetalleBinCorrida As Integer = 0
    Public SBin As String = ""
    Public IidDetalleCorridaLote As Integer = 0
    Public SLote As String = ""
    Public IIdBin As Integer = 0

    ''' <summary>
    ''' Lists the bins already recorded for the mixer batch selected on FrmProduccionEnvasado.
    ''' </summary>
    Sub consulta_lotes()
        ' The grid is cleared before reading, so a refresh after an insert shows each recorded bin
        ' once.
        Datos_Lotes.Rows.Clear()
        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        ' The inner join leaves out any recorded lot whose Id_Bin has no Detalle_BinCorrida row.
        Dim cm As New SqlCommand("SELECT L.Id_LoteAguacateMezcladora, BC.Bin, L.LoteUsado, L.Rendimiento, L.Libras FROM LotesAguacateMezcladora L inner join Detalle_BinCorrida BC on BC.Id_DetalleBinCorrida = L.Id_Bin WHERE L.id_DetallePresentacionProduccion = @Id", cn)
        ' The mixer id is read from a label on FrmProduccionEnvasado's default instance, so that
        ' form has to hold the id while this one is open.
        cm.Parameters.AddWithValue("@Id", FrmProduccionEnvasado.LblIDMezcladora.Text)
        Dim dr As SqlDataReader = cm.ExecuteReader
        While dr.Read
            Datos_Lotes.Rows.Add(dr(0), dr(1), dr(2), dr(3), dr(4))
        End While
        cn.Close()
    End Sub

    Private Sub FrmLotesAguacateMezcladora_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LblMezcladora.Text = FrmProduccionEnvasado.LblLoteEnvasado.Text
        consulta_lotes()
    End Sub

    Private Sub BtnBuscar_Click(sender As Object, e As EventArgs) Handles BtnBuscar.Click
        ' Both globals are set before FrmBuscar opens modally.
        Buscar = "LOTES_AGUACATE_BATCH"
        BusquedaProducto = "LOTES_AGUACATE_BATCH"
        FrmBuscar.ShowDialog()
    End Sub

    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        ' Or evaluates all three tests. IsNumeric and the CDec calls below both follow the current
        ' culture's decimal separator.
        If IidDetalleBinCorrida = 0 Or Not IsNumeric(TxtRendLibras.Text) Or Not IsNumeric(TxtRendimiento.Text) Then
            MsgBox("Informacion incompleta, favor de verificar")
            Exit Sub
        End If
        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim cm As New SqlCommand("INSERT INTO LotesAguacateMezcladora (id_DetallePresentacionProduccion, Id_Bin, Rendimiento, Libras, LoteUsado) VALUES (@Id, @Bin, @Rendimiento, @Libras, @Lote)", cn)
        cm.Parameters.AddWithValue("@Id", FrmProduccionEnvasado.LblIDMezcladora.Text)
        cm.Parameters.AddWithValue("@Bin", IidDetalleBinCorrida)
        cm.Parameters.AddWithValue("@Rendimiento", CDec(TxtRendimiento.Text))
        cm.Parameters.AddWithValue("@Libras", CDec(TxtRendLibras.Text))
        cm.Parameters.AddWithValue("@Lote", SLote)
        cm.ExecuteNonQuery()
        cn.Close()
        ' Only the bin id and three boxes are reset. TxtRendimiento and SLote keep their values
        ' for the next addition.
        IidDetalleBinCorrida = 0
        TxtBin.Text = ""
        TxtLbsmaduras.Text = ""
        TxtRendLibras.Text = ""
        consulta_lotes()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
