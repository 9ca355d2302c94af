' Prints a finished-product register in one of three modes chosen by Reporte: packing (EMPACADO),
' product entered into IQF (PRODUCTOIQF) or secondary packing (SECUNDARIO). Load sets the title
' and which controls are usable for the mode. A production day is chosen through
' FrmListadoProductoTerminado, and consulta_batch fills ComboBox1 with that day's presentation
' codes. Picking a code shows its description and, in packing mode, the day's total pounds for it.
' Accepting queries the mode's table for the day, or for a date range in secondary mode, writes
' the rows into a new Excel sheet and sends Ctrl+P.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel


Partial Public Class FrmReporteProductoTerminado
    Inherits System.Windows.Forms.Form

    Friend WithEvents BtnConsMaterial As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtLote As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ChkHabilitar As System.Windows.Forms.CheckBox
    Friend WithEvents DTPFechaInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPFechaFin As System.Windows.Forms.DateTimePicker

    Private Sub FrmReporteProductoTerminado_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing the mode on close means the next opening needs Reporte set again; with an empty
        ' Reporte, Load matches no branch and keeps the default labels.
        Reporte = ""
    End Sub

    Private Sub limpiacajas()
        TxtLote.Text = ""
        ComboBox1.Text = ""
        ComboBox1.Items.Clear()
        ' With the selection and text cleared, BtnAceptar adds no code filter until a code is
        ' chosen again.
        ComboBox1.SelectedIndex = -1
        TextBox1.Text = ""
        DTPFechaInicio.Value = Today
        DTPFechaFin.Value = Today
        ' Unchecking fires ChkHabilitar_CheckedChanged only if the box was checked; that handler
        ' re-enables the single-day controls.
        ChkHabilitar.Checked = False


    End Sub


    Private Sub FrmReporteProductoTerminado_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        limpiacajas()


        If Reporte = "PRODUCTOIQF" Then
            Label19.Text = "Registro de Producto Ingresado a IQF"
            ' Centers the title in the panel. For example, an 800-wide panel and a 300-wide label
            ' give x = 400 - 150 = 250; the Double result is converted to Integer for the Point.
            Label19.Location = New Point((Panel2.Size.Width / 2) - (Label19.Size.Width / 2), Label19.Location.Y)
            Label3.Text = "MEZCLADORA"
            ' This mode, like EMPACADO, allows only the single-day path, so the range checkbox and
            ' both pickers stay disabled.
            ChkHabilitar.Enabled = False
            DTPFechaFin.Enabled = False
            DTPFechaInicio.Enabled = False
        ElseIf Reporte = "EMPACADO" Then
            Label19.Text = "Registro de Empacado"
            Label19.Location = New Point((Panel2.Size.Width / 2) - (Label19.Size.Width / 2), Label19.Location.Y)
            Label3.Text = "FECHA - PRESENTACIÓN - LIBRAS"
            ChkHabilitar.Enabled = False
            DTPFechaFin.Enabled = False
            DTPFechaInicio.Enabled = False

        ElseIf Reporte = "SECUNDARIO" Then
            Label19.Text = "Registro de Empaque Secundario"
            Label19.Location = New Point((Panel2.Size.Width / 2) - (Label19.Size.Width / 2), Label19.Location.Y)
            Label3.Text = "FECHA - PRESENTACIÓN - LIBRAS"
            ' Only SECUNDARIO can switch to a date range.
            ChkHabilitar.Enabled = True
            DTPFechaFin.Enabled = False
            DTPFechaInicio.Enabled = False
            TxtLote.Enabled = True
            BtnConsMaterial.Enabled = True

        End If

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim cmd As New SqlCommand("SELECT Descripcion FROM Catalogo_Presentaciones where Codigo_Presentacion = @codigo", cn)
        ' TextBox1 is written only when a presentation row matches the selected code.
        cmd.Parameters.AddWithValue("@codigo", ComboBox1.Text)
        Dim dr As SqlDataReader = cmd.ExecuteReader

        While dr.Read
            TextBox1.Text = dr.Item(0).ToString
        End While
        cn.Close()

        ' In packing mode, TxtLote is rewritten as day - code - summed pounds from Cajas_Pallet
        ' for that code and day; for example, three boxes of 20 pounds show 60 at the end.
        If Reporte = "EMPACADO" Then
            cn.Open()
            Dim cmd1 As New SqlCommand("SELECT fecha,Codigo_Presentacion, sum(Libras)Libras from Cajas_Pallet where fecha is not null AND Codigo_presentacion= @codigo AND fecha = @fecha group by fecha, Codigo_Presentacion order by fecha", cn)
            cmd1.Parameters.AddWithValue("@codigo", ComboBox1.Text)
            ' The same day that consulta_batch used is sent as yyyy/MM/dd text.
            cmd1.Parameters.AddWithValue("@fecha", Format(fecha, "yyyy/MM/dd"))
            Dim dr1 As SqlDataReader = cmd1.ExecuteReader
            While dr1.Read
                TxtLote.Text = Format(dr1.Item(0), "dd/MM/yy") & " - " & dr1.Item(1) & " - " & dr1.Item(2)

            End While
            cn.Close()
        End If

    End Sub

    Private Sub ChkHabilitar_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkHabilitar.CheckedChanged

        ' Range mode: the date pickers replace the day and code selection, so BtnConsMaterial,
        ' TxtLote and ComboBox1 are disabled; unchecking restores them.
        If ChkHabilitar.Checked = True Then

            DTPFechaFin.Enabled = True
            DTPFechaInicio.Enabled = True
            TxtLote.Enabled = False
            BtnConsMaterial.Enabled = False
            ComboBox1.Enabled = False


        ElseIf ChkHabilitar.Checked = False Then
            ComboBox1.Enabled = True

            DTPFechaFin.Enabled = False
            DTPFechaInicio.Enabled = False
            TxtLote.Enabled = True
            BtnConsMaterial.Enabled = True

        End If
    End Sub


    Private Sub BtnLimpiar_Click(sender As System.Object, e As System.EventArgs) Handles BtnLimpiar.Click
        limpiacajas()
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint

    End Sub
    ''' <summary>
    ''' Fills ComboBox1 with each presentation code of the day picked in FrmListadoProductoTerminado.
    ''' </summary>
    Public Sub consulta_batch()
        ' Clearing first keeps codes from an earlier day from piling up.
        ComboBox1.Items.Clear()
        Dim conect As New SqlConnection
        conect.ConnectionString = conection
        conect.Open()
        ' Cajas_Pallet is the default for EMPACADO and any other mode. The IQF query joins
        ' Detalle_Envasado because the presentation code is read from that table.
        Dim sql As String = "SELECT distinct(Codigo_Presentacion) FROM Cajas_Pallet where fecha = @fecha"
        If Reporte = "SECUNDARIO" Then
            sql = "SELECT distinct(Codigo_Presentacion) FROM Piezas_EmpSecundario where Fecha = @fecha"
        ElseIf Reporte = "PRODUCTOIQF" Then
            sql = "SELECT distinct(DE.Codigo_Presentacion) FROM Piezas_IQF PI inner join Detalle_Envasado DE on DE.Id_Envasado = PI.Id_Envasado where PI.Fecha = @fecha"
        End If
        Dim tabla As New SqlCommand(sql, conect)
        tabla.Parameters.AddWithValue("@fecha", Format(Fecha, "yyyy/MM/dd"))
        Dim reader As SqlDataReader = tabla.ExecuteReader
        Do While reader.Read
            ComboBox1.Items.Add(reader(0))
        Loop
        conect.Close()
    End Sub

    Private Sub BtnConsMaterial_Click(sender As Object, e As EventArgs) Handles BtnConsMaterial.Click
        FrmListadoProductoTerminado.ShowDialog()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the register of the mode (empacado, IQF or empaque secundario) for the chosen day, or
    ''' for the date range in SECUNDARIO, and for the chosen code if any, then opens the print dialog.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' A day must have been picked, which fills TxtLote, unless range mode is on.
        If TxtLote.Text = "" And ChkHabilitar.Checked = False Then
            MessageBox.Show("Selecciona primero una fecha de producción", "Falta información", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim titulo As String = "Registro de Empacado", codigoReg As String = "VFF-PRT-REG-005"
        ' These defaults describe the packing register; the other modes replace the title, code
        ' and query. Every query selects the date first, which the writing loop relies on.
        Dim sql As String = "SELECT Fecha, No_Caja, Lote, Codigo_Presentacion, HoraIniEmpacado, HoraFinEmpacado, TiempoEmpacado, Temperatura, Fecha_Caducidad, No_Piezas, Libras FROM Cajas_Pallet"
        If Reporte = "PRODUCTOIQF" Then
            titulo = "Registro de Producto Ingresado a IQF" : codigoReg = "401"
            sql = "SELECT PI.Fecha, PI.Formula, PI.Lote, DE.Codigo_Presentacion, PI.Piezas, PI.Libras, PI.TempAlIngresar, PI.Temp, PI.TempAlSalir, PI.HoraInicio, PI.HoraTermino, PI.HoraSalida, PI.TiempoAcum FROM Piezas_IQF PI inner join Detalle_Envasado DE on DE.Id_Envasado = PI.Id_Envasado"
        ElseIf Reporte = "SECUNDARIO" Then
            titulo = "Registro de Empaque Secundario" : codigoReg = "VFF-PRT-REG-008"
            sql = "SELECT Fecha, Codigo_Presentacion, Lote, PzasEtiquetadas, Pzastapadas, PzasEnfajilladas, HoraInicio, HoraFin, TiempoAcum, Temperatura, Libras FROM Piezas_EmpSecundario"
        End If
        ' In IQF mode the PI. and DE. prefixes name which of the joined tables each filtered
        ' column comes from.
        sql = sql & " where " & If(Reporte = "PRODUCTOIQF", "PI.", "") & "Fecha between @FechaInicio and @FechaFin"
        ' The code filter is added only when ComboBox1 has text. In range mode the combo is
        ' disabled, but any text left in it still filters.
        If ComboBox1.Text <> "" Then sql = sql & " and " & If(Reporte = "PRODUCTOIQF", "DE.", "") & "Codigo_Presentacion = @codigo"

        Dim objetoExcel As New Excel.Application
        objetoExcel.Visible = True
        ' Excel is shown but locked against user input while cells are written, and it is unlocked
        ' again before printing.
        objetoExcel.Interactive = False
        Dim libro As Excel.Workbook = objetoExcel.Workbooks.Add
        Dim hoja As Excel.Worksheet = libro.Worksheets.Add
        ' Encabezado_SGCI_V2 writes the sheet header above the data, which starts at row 9.
        Encabezado_SGCI_V2(hoja, "PRODUCTO TERMINADO", 1, titulo, codigoReg, "19/11/2019", "29/12/2025", "01", 1, 1, 65, 30)

        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim cmd As New SqlCommand(sql, cn)
        ' In range mode the pickers give the bounds; otherwise both bounds are the picked day, so
        ' BETWEEN matches that day only.
        cmd.Parameters.AddWithValue("@FechaInicio", Format(If(ChkHabilitar.Checked, DTPFechaInicio.Value, Fecha), "yyyy/MM/dd"))
        cmd.Parameters.AddWithValue("@FechaFin", Format(If(ChkHabilitar.Checked, DTPFechaFin.Value, Fecha), "yyyy/MM/dd"))
        ' @codigo is added even when the query has no code filter; SQL Server ignores a parameter
        ' the text does not use.
        cmd.Parameters.AddWithValue("@codigo", ComboBox1.Text)
        Dim dr As SqlDataReader = cmd.ExecuteReader
        Dim fila As Integer = 9, columnas As Integer = dr.FieldCount
        For i As Integer = 0 To columnas - 1
            ' Row 9 holds the uppercased column names from the reader, so the headers follow
            ' whichever query was chosen.
            hoja.Cells(fila, i + 1) = dr.GetName(i).ToUpper
        Next
        hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, columnas)).Font.Bold = True
        While dr.Read
            fila += 1
            ' Column 1 holds the date in every mode and is written as dd/MM/yyyy; other fields are
            ' written as text.
            hoja.Cells(fila, 1) = Format(dr.Item(0), "dd/MM/yyyy")
            For i As Integer = 1 To columnas - 1
                hoja.Cells(fila, i + 1) = dr.Item(i).ToString
            Next
        End While
        cn.Close()
        ' Borders cover the header row through the last data row; when no rows come back, only the
        ' header row is bordered.
        hoja.Range(hoja.Cells(9, 1), hoja.Cells(fila, columnas)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        ' Signature lines sit three blank rows below the last row.
        hoja.Cells(fila + 4, 2) = "Realizó: _____________________________"
        hoja.Cells(fila + 4, 7) = "Revisó: _____________________________"
        hoja.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
        objetoExcel.Interactive = True
        ' SendKeys with ^p sends Ctrl+P to the visible Excel window, which opens its print dialog.
        objetoExcel.SendKeys("^p")
    End Sub
End Class
