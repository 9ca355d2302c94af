' Lists stock receipts (Entradas) in a grid and opens the receipt capture form, either empty or
' filled with a chosen receipt. On load the form calls consulta_Entradas, which calls
' formato_Entradas to rebuild the grid's three columns and then adds one row per receipt in the
' current month. Double-clicking a row, or pressing the edit button, reads that row's date, folio
' and concept and loads the receipt's detail lines, with product names, into the capture form
' before it shows. Both the edit and new paths show the capture form modally and dispose it
' afterwards.
Imports System.Data.SqlClient
Public Class frmListadoEntradas

    Private Ireciba As Integer = 0, IProveedor As Integer = 0, Ialmacen As Integer = 0
    Private Korigen As Decimal = 0, Tproceso As Decimal = 0, desecho As Decimal = 0, lote As String = "", almacen As String = ""
    Private producto As String = "", Concepto As String = "", SProveedor As String = "", cantidadkg As Decimal = 0
    Private fecha As Date, Ibin As String = ""
    Private pesada As Decimal = 0, diferencia As Decimal = 0

    ''' <summary>
    ''' The range is always the current calendar month: the first day plus one month minus one day,
    ''' so a March start gives 31 March. Both date boxes are overwritten with that range, whatever
    ''' they held before.
    ''' </summary>
    Public Sub consulta_Entradas()
        Dim titulo As String = "", i As Integer = 0
        Dim inicio As New Date(Year(DateTime.Now), Month(DateTime.Now), 1)
        Dim Fin As Date = inicio.AddMonths(1).AddDays(-1)
        Dim Hoy As String
        Hoy = Date.Now.ToLongDateString
        MaskFInicio.Text = Format(inicio, "dd/MM/yyyy")
        MaskFfin.Text = Format(Fin, "dd/MM/yyyy")
        formato_Entradas()
        Dim conectar As New SqlClient.SqlConnection
        conectar.ConnectionString = conection
        conectar.Open()
        ' Rows come back in folio order, and their fields are read by position, so the table is
        ' assumed to hold the folio at 1, the date at 2 and the concept at 3.
        Dim cmd As New SqlCommand("SELECT * FROM Entradas WHERE Fecha BETWEEN @inicio AND @fin order by Folio_Entrada", conectar)
        ' Both bounds are sent as yyyy/MM/dd text, which leaves SQL Server to convert them for the
        ' comparison.
        cmd.Parameters.AddWithValue("@inicio", Format(inicio, "yyyy/MM/dd"))
        cmd.Parameters.AddWithValue("@fin", Format(Fin, "yyyy/MM/dd"))
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader

        While dr.Read()
            i = dr(1)
            Concepto = dr(3)
            fecha = dr(2)
            DatosCombo.Rows.Add(Format(fecha, "dd/MM/yyyy"), i, Concepto)
        End While
        conectar.Close()
    End Sub
    ''' <summary>
    ''' The column order here must match the Rows.Add call in consulta_Entradas and the cell indexes
    ''' 0, 1 and 2 that the edit handler reads.
    ''' </summary>
    Private Sub formato_Entradas()
        DatosCombo.Columns.Clear()
        DatosCombo.Columns.Add("FECHA", "FECHA ENTRADA")
        DatosCombo.Columns.Add("ENTRADA", "FOLIO ENTRADA")
        DatosCombo.Columns.Add("CON", "CONCEPTO")
        DatosCombo.Columns(0).Width = 120
        DatosCombo.Columns(1).Width = 120
        DatosCombo.Columns(2).Width = 300
        DatosCombo.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosCombo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    ''' <summary>
    ''' Puts the first of last month through today in the date boxes, but consulta_Entradas then
    ''' replaces both with the current month before it queries.
    ''' </summary>
    Private Sub frmListadoEntradas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim mesAnterior As Date = DateTime.Now.AddMonths(-1)
        Dim inicio As New Date(Year(mesAnterior), Month(mesAnterior), 1)
        Dim Fin As Date = New Date(Year(DateTime.Now), Month(DateTime.Now), DateAndTime.Day(DateTime.Now))
        Dim Hoy As String
        Hoy = Date.Now.ToLongDateString
        MaskFInicio.Text = Format(inicio, "dd/MM/yyyy")
        MaskFfin.Text = Format(Fin, "dd/MM/yyyy")
        consulta_Entradas()
    End Sub

    Private Sub DatosCombo_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DatosCombo.CellContentClick

    End Sub

    ''' <summary>
    ''' Handles both a grid double-click and the edit button, and either way it acts on DatosCombo's
    ''' current row.
    ''' </summary>
    Private Sub DatosCombo_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatosCombo.DoubleClick, BtnEditar.Click

        If EstaAbierto(FrmCapturaEntrada) = False Then
            ' Set before ShowDialog, so it already holds "EDITAR" when the capture form's Load
            ' runs.
            Seleccion = "EDITAR"
            Dim Ienteros As Integer = 0, FechaSel As String = "", producto As Integer = 0, Nombre As String = "", entro As Decimal = 0
            With FrmCapturaEntrada
                ' Its Load sets today's date, the next folio and an empty grid, so the entry is filled in after it.
                AddHandler .Load, Sub()
                .FechaEntrada.Text = DatosCombo.Item(0, DatosCombo.CurrentRow.Index).Value
                ' Pads the folio to three digits, so 7 becomes "007", and that text is also the
                ' parameter for the detail query below.
                .LblFolio.Text = String.Format("{0:000}", DatosCombo.Item(1, DatosCombo.CurrentRow.Index).Value)
                .TxtConcepto.Text = DatosCombo.Item(2, DatosCombo.CurrentRow.Index).Value
                Dim conectar As New SqlClient.SqlConnection
                conectar.ConnectionString = conection
                conectar.Open()
                Dim cmd As New SqlCommand("SELECT * FROM Detalle_Entradas where Folio_Entrada = @folio", conectar)
                cmd.Parameters.AddWithValue("@folio", .LblFolio.Text)
                Dim dr As SqlDataReader
                dr = cmd.ExecuteReader
                ' Each detail row supplies the product id, the quantity entered, the kilograms and
                ' the lot by position. cantidadkg and lote are class fields, overwritten on each
                ' row.
                While dr.Read()
                    producto = dr(2)
                    entro = dr(3)
                    cantidadkg = dr(4)
                    lote = dr(5)
                    ' The name lookup opens its own connection because the outer reader still
                    ' holds conectar open.
                    Dim conectar1 As New SqlClient.SqlConnection
                    conectar1.ConnectionString = conection
                    conectar1.Open()
                    Dim cmd2 As New SqlCommand("SELECT * FROM Catalogo_Productos where id_Producto = @producto", conectar1)
                    cmd2.Parameters.AddWithValue("@producto", producto)
                    Dim dr2 As SqlDataReader
                    dr2 = cmd2.ExecuteReader
                    While dr2.Read()
                        ' If the catalogue returns several rows for the id, the last one read
                        ' supplies the name.
                        Nombre = dr2(1)
                    End While
                    conectar1.Close()
                    .Datos_CapturaEntrada.Rows.Add(Nombre, lote, entro, cantidadkg)
                End While
                conectar.Close()
                ' An existing receipt opens with Guardar disabled while both the header and the
                ' body are unlocked.
                .BtnGuardar.Enabled = False
                .desbloquear_cuerpo()
                .desbloquear_encabezado()
                End Sub
                .ShowDialog()
                ' Disposing ends this default instance, so the next edit attaches its Load handler
                ' to a fresh form rather than adding a second one to the old form.
                .Dispose()
            End With
        End If
    End Sub

    ''' <summary>
    ''' A new receipt starts with only the header editable. The closed form is disposed, so each opening
    ''' starts from a fresh one.
    ''' </summary>
    Private Sub BtnNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNuevo.Click
        FrmCapturaEntrada.desbloquear_encabezado()
        FrmCapturaEntrada.bloquear_cuerpo()
        FrmCapturaEntrada.ShowDialog()
        FrmCapturaEntrada.Dispose()
    End Sub

    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub MaskFfin_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub

    Private Sub BtnImprimir_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Panel4_Paint(sender As Object, e As PaintEventArgs) Handles Panel4.Paint

    End Sub
End Class
