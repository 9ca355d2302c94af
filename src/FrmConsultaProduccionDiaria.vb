' Lets the user pick a production record within a date range and passes its date and folio to the
' report form named by Reporte. On load the range is preset and the Produccion table is queried at
' once, and Enter in the end-date box runs the query again. The grid columns are rebuilt before
' each query. AceptarClick reads back only the first two columns, date and folio, so the query
' loop and the selection code must agree on that column order. Accept or a double-click closes the
' form whenever a row is current.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class FrmConsultaProduccionDiaria

    Public Sub consulta_lotes()


        Dim folio As String = ""
        Dim Lote As String = ""
        Dim Area As Integer = 0
        Dim Factura As String = ""

        ' The masked text is converted using the current culture's date order; an incomplete or
        ' invalid entry is reported and stops here, before any query runs. Load fills both boxes as dd/MM/yyyy.
        If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then
            MsgBox("Fecha no válida")
            Exit Sub
        End If
        ' Both conversions follow the same current-culture rules as the IsDate check above, so
        ' they run only on text that check accepted.
        Dim Finicio As Date = MaskFInicio.Text
        Dim fecha_cadena As String = ""

        Dim Ffin As Date = MaskFfin.Text

        ' Rebuilding the columns also removes any rows, so a repeated query replaces the grid
        ' contents instead of appending to them.
        formato_lotes()

        Dim conex_lot As SqlConnection
        conex_lot = New SqlConnection()
        conex_lot.ConnectionString = conection
        conex_lot.Open()
        Try
        ' The dates are sent as yyyy/MM/dd text parameters and SQL Server converts them. BETWEEN
        ' includes both ends, so a record dated exactly on the end date is returned.
        Dim comand_lot As SqlCommand = New SqlCommand("SELECT * FROM Produccion WHERE Fecha_Produccion BETWEEN @inicio AND @fin", conex_lot)
        comand_lot.Parameters.AddWithValue("@inicio", Format(Finicio, "yyyy/MM/dd"))
        comand_lot.Parameters.AddWithValue("@fin", Format(Ffin, "yyyy/MM/dd"))
        Dim lead_lot As SqlDataReader = comand_lot.ExecuteReader

        Do While lead_lot.Read

            ' The five values fill the five grid columns in order. Field 2 becomes date text with
            ' a two-digit year, and field 1 becomes the folio that AceptarClick reads back. Fields
            ' 4 and 7 and Tipo_Proceso follow.
            Datos_Lotes.Rows.Add(Format(lead_lot.Item(2), "dd/MM/yy"), lead_lot.Item(1), lead_lot.Item(4), lead_lot.Item(7), lead_lot.Item("Tipo_Proceso"))

        Loop

        Finally
            ' Runs even when the reader throws, so the connection is closed after a failed read.
            conex_lot.Close()
        End Try

    End Sub
    Private Sub FrmConsultaProduccionDiaria_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The start date is the first day of the previous month. For example, month 3 gives day 1
        ' of month 2. In month 1 there is no earlier month in the same year, so the start falls
        ' back to day 1 of month 1.
        If Now.Month > 1 Then
            Dim month_pasado As Date = New Date(Now.Year, Now.Month - 1, 1)

            Dim mescadena = Format(month_pasado, "dd/MM/yyyy")

            Me.MaskFInicio.Text = mescadena
        Else
            Dim mes_actual As Date = New Date(Now.Year, Now.Month, 1)

            Dim meshoy = Format(mes_actual, "dd/MM/yyyy")

            Me.MaskFInicio.Text = meshoy
        End If

        ' The end date is today with no time part, so the default range runs from that start
        ' through today.
        Dim Fin_mes As Date = New Date(Now.Year, Now.Month, Now.Day)

        Dim finmes = Format(Fin_mes, "dd/MM/yyyy")

        Me.MaskFfin.Text = finmes

        ' Queries right away, so the form opens with the default range already listed.
        consulta_lotes()

    End Sub
    Private Sub formato_lotes()
        Datos_Lotes.Columns.Clear()
        Datos_Lotes.Columns.Add("FECHAI", "FECHA PRODUCCION")
        Datos_Lotes.Columns.Add("LOTE", "FOLIO PRODUCCION")
        Datos_Lotes.Columns.Add("FECHA", "FOLIO CORRIDA")
        Datos_Lotes.Columns.Add("FECHA", "FRUTA MADURA LIBRAS")
        Datos_Lotes.Columns.Add("AREA", "ÁREA")
        ' Only the first three columns get fixed widths. The last two keep the grid's default
        ' width.
        Datos_Lotes.Columns(0).Width = 100

        Datos_Lotes.Columns(1).Width = 120

        Datos_Lotes.Columns(2).Width = 120

        Datos_Lotes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    End Sub
    Private Sub AceptarClick()
        ' These fields are reset on every call, before the row check and whatever Reporte holds,
        ' so they are cleared even when another report is the target.
        ReporteLlenadoMezcladoras.TxtLote.Text = ""
        ReporteLlenadoMezcladoras.TextBox1.Text = ""
        ReporteLlenadoMezcladoras.ComboBox1.Text = ""
        ReporteLlenadoMezcladoras.ComboBox1.Items.Clear()
        ReporteLlenadoMezcladoras.ComboBox1.SelectedIndex = -1

        ' With no current row the method returns without closing, which leaves the user on this
        ' form.
        If Datos_Lotes.CurrentRow Is Nothing Then
            Exit Sub
        End If

        ' Each branch takes the date from grid column 0 and the folio from column 1. Only the
        ' PRODUCTOENVASADO branch then starts a further query on its target form.
        If (Reporte = "PRODUCTOENVASADO") Then
            FrmReporteProductoEnvasado.TxtLote.Text = ""
            FrmReporteProductoEnvasado.TextBox1.Text = ""
            FrmReporteProductoEnvasado.ComboBox1.Text = ""
            FrmReporteProductoEnvasado.ComboBox1.Items.Clear()
            FrmReporteProductoEnvasado.ComboBox1.SelectedIndex = -1

            ' CDate parses the dd/MM/yy text written by consulta_lotes back into a Date under the
            ' current culture.
            Fecha = CDate(Datos_Lotes(0, Datos_Lotes.CurrentRow.Index).Value)
            folio = Datos_Lotes(1, Datos_Lotes.CurrentRow.Index).Value

            ' Folio comes before the date here and in the PREPARACIONINGREDIENTES branch.
            ' LLENADOMEZCLADORA puts the date first, and the ingredients reports get the date
            ' alone.
            FrmReporteProductoEnvasado.TxtLote.Text = folio & "- " & Fecha
            FrmReporteProductoEnvasado.TxtLote.Enabled = False
            FrmReporteProductoEnvasado.ComboBox1.Enabled = True

            FrmReporteProductoEnvasado.consulta_batch()
        ElseIf (Reporte = "LLENADOMEZCLADORA") Then
            Dim numeroBatch As Decimal = 0

            Fecha = CDate(Datos_Lotes(0, Datos_Lotes.CurrentRow.Index).Value)
            folio = Datos_Lotes(1, Datos_Lotes.CurrentRow.Index).Value

            ReporteLlenadoMezcladoras.TxtLote.Text = Fecha & "  -  " & folio
            ReporteLlenadoMezcladoras.TxtLote.Enabled = False
            ReporteLlenadoMezcladoras.ComboBox1.Enabled = False
        ElseIf (Reporte = "PREPARACIONINGREDIENTES") Then
            Fecha = CDate(Datos_Lotes(0, Datos_Lotes.CurrentRow.Index).Value)
            folio = Datos_Lotes(1, Datos_Lotes.CurrentRow.Index).Value

            ReporteLlenadoMezcladoras.TxtLote.Text = folio & "- " & Fecha
            ReporteLlenadoMezcladoras.TxtLote.Enabled = False
        ElseIf (Reporte = "INGREDIENTESPRODUCCIONXDIA" Or Reporte = "BIT 71") Then
            Fecha = CDate(Datos_Lotes(0, Datos_Lotes.CurrentRow.Index).Value)
            folio = Datos_Lotes(1, Datos_Lotes.CurrentRow.Index).Value

            FrmReporteMaterialesIngredientes.TxtLote.Text = Fecha
            FrmReporteMaterialesIngredientes.TxtLote.Enabled = False
        End If
        ' The form closes whenever a row is current, even if Reporte matches no branch.
        Me.Close()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    Private Sub FrmConsultaProduccionDiaria_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    Private Sub MaskFInicio_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFInicio.MaskInputRejected

    End Sub

    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        ' Enter in the end-date box reruns the search with the dates as typed.
        If (e.KeyCode = Keys.Enter) Then
            consulta_lotes()
        End If
    End Sub

    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        AceptarClick()
    End Sub

    Private Sub Datos_Lotes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Lotes.CellDoubleClick
        ' Double-clicking a cell accepts the current row in the same way as the Accept button.
        AceptarClick()
    End Sub

    Private Sub Datos_Lotes_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Lotes.CellContentClick

    End Sub
End Class
