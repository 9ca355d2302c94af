Imports System.Drawing.Printing
Imports System.Data.SqlClient

Public Class FrmConsultaCorridasLote
    ''' <summary>
    ''' Form-level fields are scratch space for the row being read: consulta_Corridas overwrites
    ''' them for every reader row before adding it to the grid, and Aceptar reuses fecha for the
    ''' selected row.
    ''' </summary>
    Dim Ireciba As Integer = 0
    Dim Icorrida As Integer = 0
    Dim Ialmacen As Integer = 0
    Dim DDesecho As Decimal = 0
    Dim AREA As String = ""
    Dim Dbasura As Decimal = 0
    Dim DTupo As Decimal = 0
    Dim Dmuestra As Decimal = 0
    Dim DVerde As Decimal = 0
    Dim deshidrata As Decimal = 0
    Dim KgsTotalCorrida As Decimal = 0
    Dim DMaduro As Decimal = 0
    Dim KgsProcesados As Decimal = 0
    Dim lote As String = ""
    Dim Procesados As Decimal = 0
    Dim fecha As DateTime
    Dim fechaReciba As DateTime
    Dim Ibin As String = ""
    Dim PorcentRend As Decimal = 0
    Dim LibrasTotalCorrida As Decimal = 0


    ''' <summary>
    ''' Loads every Corrida_Lote row whose Fecha_Corrida falls in the typed range into
    ''' DatosRecibaAvo. It runs when the form loads and when Enter is pressed in the end date box.
    ''' </summary>
    Public Sub consulta_Corridas()
        Dim encontrado As String = ""
        Dim contador As Integer = 0

        ' CDate reads the masked text using the current culture. A date left incomplete is
        ' reported here, before the grid is touched.
        If Not IsDate(Me.MaskFInicio.Text) OrElse Not IsDate(Me.MaskFfin.Text) Then
            MsgBox("Fecha no válida")
            Exit Sub
        End If
        Dim FechaInicio As DateTime = CDate(Me.MaskFInicio.Text)
        Dim FechaFin As DateTime = CDate(Me.MaskFfin.Text)

        ' Runs before the query, so each search starts from a cleared grid with its fourteen
        ' columns ready for Rows.Add below, and results never pile up.
        formato_Corridas()
        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Try
        Dim cm As New SqlCommand("SELECT * FROM Corrida_Lote WHERE Fecha_Corrida BETWEEN @FechaInicio AND @FechaFin", cn)
        ' Both bounds are passed without their time of day, so BETWEEN covers midnight of the
        ' start day through midnight of the end day, inclusive at both ends.
        cm.Parameters.AddWithValue("@FechaInicio", FechaInicio.Date)
        cm.Parameters.AddWithValue("@FechaFin", FechaFin.Date)
        Dim dr As SqlDataReader = cm.ExecuteReader
        While dr.Read
            ' Reader columns are read by ordinal, not by name, so the grid depends on the table's
            ' column order. Ordinal 17 fills the AREA column and ordinal 18 fills TUPO, even
            ' though these are the third and eighth grid columns.
            Icorrida = dr.Item(1)
            AREA = dr.Item(17)
            fecha = dr.Item(2)
            KgsProcesados = dr.Item(3)
            DMaduro = dr.Item(4)
            DDesecho = dr.Item(5)
            Dbasura = dr.Item(6)
            DTupo = dr.Item(18)
            DVerde = dr.Item(7)
            Dmuestra = dr.Item(8)
            deshidrata = dr.Item(9)
            PorcentRend = dr.Item(10)
            KgsTotalCorrida = dr.Item(12)
            ' Ordinal 11 goes into LBS TOT CORRIDA and ordinal 12 into KGS TOT CORRIDA, the last
            ' two grid columns.
            LibrasTotalCorrida = dr.Item(11)
            ' The folio is zero-padded to four digits, so corrida 27 shows as 0027. The array must
            ' keep the same fourteen-item order as the columns built in formato_Corridas.
            Me.DatosRecibaAvo.Rows.Add(New Object() {Format(fecha, "dd/MM/yyyy"), String.Format("{0:0000}", Icorrida), AREA, KgsProcesados, DMaduro, DDesecho, Dbasura, DTupo, DVerde, Dmuestra, deshidrata, PorcentRend, LibrasTotalCorrida, KgsTotalCorrida})
        End While
        Finally
        ' The Finally closes the connection even when the query or a value conversion throws.
        cn.Close()
        End Try
    End Sub

    Private Sub formato_Corridas()
        'Esta funcion configura o limpia el dgv 
        'Limpiamos antes de que se llene con los distintos datos de los bins
        DatosRecibaAvo.Columns.Clear()
        'Pasamos el nombre de las columnas y el titulo a mostrar en el DataGridView
        DatosRecibaAvo.Columns.Add("FECHA", "FECHA CORRIDA")
        DatosRecibaAvo.Columns.Add("FR", "FOLIO CORRIDA")
        DatosRecibaAvo.Columns.Add("AREA", "AREA")
        DatosRecibaAvo.Columns.Add("LOTE", "LBS LOTE")
        DatosRecibaAvo.Columns.Add("DESECHO", "LBS MADURO")
        DatosRecibaAvo.Columns.Add("DESECHO", "LBS DESECHO")
        DatosRecibaAvo.Columns.Add("DESECHO", "LBS BASURA")
        DatosRecibaAvo.Columns.Add("DESECHO", "LBS TUPO")
        DatosRecibaAvo.Columns.Add("DESECHO", "LBS VERDE")
        DatosRecibaAvo.Columns.Add("DESECHO", "LBS MUESTRA")
        DatosRecibaAvo.Columns.Add("FECHA", "LBS DESHIDRATACION")
        DatosRecibaAvo.Columns.Add("DESECHO", "% DESHIDRATACION")
        DatosRecibaAvo.Columns.Add("DESECHO", "LBS TOT CORRIDA")
        DatosRecibaAvo.Columns.Add("DESECHO", "KGS TOT CORRIDA")

        'Asignamos un ancho para mostrar en las columnas de nuetro DataGridView
        DatosRecibaAvo.Columns(0).Width = 120
        DatosRecibaAvo.Columns(1).Width = 120
        DatosRecibaAvo.Columns(2).Width = 120
        DatosRecibaAvo.Columns(3).Width = 120
        DatosRecibaAvo.Columns(4).Width = 120
        DatosRecibaAvo.Columns(5).Width = 120
        DatosRecibaAvo.Columns(6).Width = 120
        DatosRecibaAvo.Columns(7).Width = 120
        DatosRecibaAvo.Columns(8).Width = 120
        ' Only the first nine columns get the fixed width of 120, while the remaining five keep
        ' the grid default. Only AREA is drawn in bold.
        DatosRecibaAvo.Columns(2).DefaultCellStyle.Font = New Font(DatosRecibaAvo.Font, FontStyle.Bold)

        'Alineamos las columnas deceada de nuestro DataGridView
        DatosRecibaAvo.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosRecibaAvo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    ''' <summary>
    ''' Seeds the date range and runs the first search. The start is the first day of the previous
    ''' month, or the first of the current month in January, and the end is today. For example, on
    ''' 15/03 the range is 01/02 to 15/03.
    ''' </summary>
    Private Sub FrmConsultaCorridasLote_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim diaActual As DateTime
        If DateTime.Now.Month > 1 Then
            Dim fechaNlContado As New DateTime(DateTime.Now.Year, DateTime.Now.Month - 1, 1)
            Me.MaskFInicio.Text = Format(fechaNlContado, "dd/MM/yyyy")
        Else
            Dim fechaNlContado As New DateTime(DateTime.Now.Year, DateTime.Now.Month, 1)
            Me.MaskFInicio.Text = Format(fechaNlContado, "dd/MM/yyyy")
        End If
        ' Building a new DateTime from year, month and day drops the time of day.
        diaActual = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day)
        Dim fecha_actual As String = DateTime.Now.ToLongDateString
        Me.MaskFfin.Text = Format(diaActual, "dd/MM/yyyy")
        consulta_Corridas()

    End Sub

    ''' <summary>
    ''' Double-clicking any cell accepts the current row, just like the Aceptar button.
    ''' </summary>
    Private Sub DatosRecibaAvo_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosRecibaAvo.CellDoubleClick
        Aceptar()
    End Sub

    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        If e.KeyCode = Keys.Enter Then
            consulta_Corridas()
        End If
    End Sub

    ''' <summary>
    ''' Hands the selected run to FrmReporteDestupado. Folio, date and pounds from grid columns 1, 0
    ''' and 3 are joined into TxtLote, which is then locked before this form closes. With no current
    ''' row nothing happens and the form stays open.
    ''' </summary>
    Private Sub Aceptar()
        Dim Lbs As Decimal
        Lbs = 0
        If DatosRecibaAvo.CurrentRow Is Nothing Then Exit Sub
        fecha = DatosRecibaAvo(0, DatosRecibaAvo.CurrentRow.Index).Value
        folio = DatosRecibaAvo(1, DatosRecibaAvo.CurrentRow.Index).Value
        Lbs = DatosRecibaAvo(3, DatosRecibaAvo.CurrentRow.Index).Value

        FrmReporteDestupado.TxtLote.Text = folio & "- " & fecha & "- " & Lbs

        FrmReporteDestupado.TxtLote.Enabled = False
        Me.Close()


    End Sub
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        Aceptar()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Escape closes the form without passing a run back, the same as Cancelar and Salir.
    ''' </summary>
    Private Sub FrmConsultaCorridasLote_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub
End Class
