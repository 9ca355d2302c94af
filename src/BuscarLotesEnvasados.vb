' Lists production records whose Estatus_Paletizado is 'SIN PROCESAR' and whose production date
' falls in the range typed in the two date boxes, and lets the user open a listed record in
' FrmPalletsLote. On load the boxes get a default range and consulta_lotes runs; pressing Enter in
' MaskFfin runs it again. consulta_lotes rebuilds the grid columns through formato_lotes, then
' adds one row per record, turning the production date into a three-digit day of year with
' DevolverDiaJuliano. The double-click handler reads cells by column index, so it depends on the
' column order set in formato_lotes.
Imports System.Data.SqlClient
Public Class BuscarLotesEnvasados
    Public Sub consulta_lotes()
        Dim Da As Date
        Dim dia, juliano, Lote_aguacate As String
        dia = ""
        juliano = ""
        Lote_aguacate = ""
        Dim cont As Integer = 0
        Dim Folio_Errores As String = ""
        'Realizar consulta de lotes de acuerdo a un rango de fechas
        If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then
            MsgBox("Fecha no válida")
            Exit Sub
        End If
        ' FFin holds the start box and Ffin2 the end box. Both are formatted as yyyy/MM/dd for the
        ' inclusive BETWEEN in the query.
        Dim FFin As Date = MaskFInicio.Text
        Dim FInicio As String = ""
        Dim Ffin2 As Date = MaskFfin.Text
        'aplicar formato para el grid
        formato_lotes()
        'mandar a llamar la coneccion
        Using cn2 As New SqlConnection
        cn2.ConnectionString = conection
        'abrir la conexion 
        cn2.Open()
        'sql
        Using x_Sql3 As New SqlCommand("SELECT * FROM Produccion WHERE Estatus_Paletizado = '" & "SIN PROCESAR" & "' AND Fecha_Produccion BETWEEN '" & Format(FFin, "yyyy/MM/dd") & "' AND '" & Format(Ffin2, "yyyy/MM/dd") & "'", cn2)
        Using x_Data3 As SqlDataReader = x_Sql3.ExecuteReader
        While (x_Data3.Read)
            'enviar variables
            Da = Format(x_Data3(2), "dd/MM/yy")
            ' The day number counts from 1 January. For example, 5 February gives 31 + 5 = 36,
            ' which the padding below turns into "036".
            juliano = DevolverDiaJuliano(Da)
            ' Pads the number to three digits, so 1 becomes "001" and 36 becomes "036". Values
            ' from 100 to 366 are left as they are.
            If Len(juliano) = 1 Then
                juliano = "00" & juliano
            Else
                If Len(juliano) = 2 Then
                    juliano = "0" & juliano
                End If
            End If
            'mandar asignar en el Data gridview los datos obtenidos del select
            Datos_Lotes.Rows.Add(Format(x_Data3(2), "dd/MM/yy"), juliano, x_Data3(1), x_Data3(4), x_Data3(7), x_Data3("Tipo_Proceso"))
        End While
        End Using
        End Using
        'cerrar la coneccion
        cn2.Close()
        End Using
    End Sub
#Region "Metodos para el estilo del grid"
    Private Sub formato_lotes()
        ' In an unbound DataGridView, clearing the columns also removes all rows. Columns 0, 2 and
        ' 3 are later read by index in Datos_Lotes_DoubleClick.
        Datos_Lotes.Columns.Clear()
        Datos_Lotes.Columns.Add("FECHAI", "FECHA PROCESO")
        Datos_Lotes.Columns.Add("FECHAI", "JULIANO")
        Datos_Lotes.Columns.Add("LOTE", "FOLIO PROCESO")
        Datos_Lotes.Columns.Add("FECHA", "LOTE AGUACATE")
        Datos_Lotes.Columns.Add("FECHA", "LIBRAS ENVASADAS")
        Datos_Lotes.Columns.Add("AREA", "ÁREA")
        Datos_Lotes.Columns(0).Width = 100
        Datos_Lotes.Columns(1).Width = 100
        Datos_Lotes.Columns(2).Width = 100
        Datos_Lotes.Columns(3).Width = 120
        Datos_Lotes.Columns(4).Width = 120
        Datos_Lotes.Columns(5).Width = 120
        Datos_Lotes.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Lotes.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub
#End Region
    ''' <summary>
    ''' Counts whole days from 1 January of the same year and adds one, so 1 January is day 1 and 31
    ''' December of a leap year is day 366. The week arguments do not change a day count.
    ''' </summary>
    Public Function DevolverDiaJuliano(ByVal dtFecha As Date) As Integer
        Dim dtInicio As Date
        Dim dtFin As Date
        dtInicio = DateSerial(Year(dtFecha), 1, 1)
        dtFin = dtFecha
        'se suma uno para que el 1 de enero sea el dia 1
        Return DateDiff(DateInterval.Day, dtInicio, dtFin, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
    End Function
    Private Sub BuscarLotesEnvasados_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub BuscarLotesEnvasados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The default range starts on the first day of the previous month and ends today. In
        ' January it starts on 1 January, so the range never crosses into the previous year. For
        ' example, on 15 March the range is 01/03 of the prior month through today, i.e. 01/02 to
        ' 15/03.
        If Date.Now.Month > 1 Then
            Dim Fechaini As Date = New Date(Date.Now.Year, (Date.Now.Month - 1), 1)
            MaskFInicio.Text = Format(Fechaini, "dd/MM/yyyy")
        Else
            Dim Fechaini As Date = New Date(Date.Now.Year, Date.Now.Month, 1)
            MaskFInicio.Text = Format(Fechaini, "dd/MM/yyyy")
        End If
        Dim Fechafin As Date = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        MaskFfin.Text = Format(Fechafin, "dd/MM/yyyy")
        consulta_lotes()
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        If e.KeyCode = Keys.Enter Then
            consulta_lotes()
        End If
    End Sub

    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub

    Private Sub Datos_Lotes_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Lotes.CellContentClick

    End Sub

    Private Sub Datos_Lotes_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Lotes.DoubleClick
        ' Without a selected row, the indexed reads below would fail.
        If Datos_Lotes.CurrentRow Is Nothing Then Exit Sub
        'mandar los datos al formulario de pallets del lote
        With FrmPalletsLote
            'mandar datos a los controles del formulario
            .LblFolioProceso.Text = Datos_Lotes.Item(2, Datos_Lotes.CurrentRow.Index).Value
            ' CDate parses the dd/MM/yy text that consulta_lotes stored in column 0.
            .DTFecha.Value = CDate(Datos_Lotes.Item(0, Datos_Lotes.CurrentRow.Index).Value)
            .LblLote2.Text = Datos_Lotes.Item(3, Datos_Lotes.CurrentRow.Index).Value
            .ShowDialog()
        End With
    End Sub
End Class
