' Lists production runs from Corrida_Lote whose Estatus is 0 and whose run date falls in a chosen
' range, and hands the selected run to FrmProduccionEnvasado for editing. On load the range runs
' from the first day of the previous month to today, and the query runs at once; pressing Enter in
' the end-date box runs it again. Choosing a row, by button or double-click, reads its folio from
' the grid's second column, copies that run's date and total into the other form, sets Seleccion
' to "EDITAR" and closes this form.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Public Class FrmListadoLotesAguacate
  Dim Ireciba As Integer = 0
  Dim IProveedor As Integer = 0
  Dim Ialmacen As Integer = 0
  Dim Korigen As Decimal = 0
  Dim Tproceso As Decimal = 0
  Dim desecho As Decimal = 0
  Dim lote As String = ""
  Dim almacen As String = ""
  Dim SProveedor As String = ""
  Dim fecha As Date
  Dim Ibin As String = ""
  Dim pesada As Decimal = 0
  Dim diferencia As Decimal = 0
  Dim Ientrada As Integer = 0
  Dim basura As Decimal = 0

  ''' <summary>
  ''' Fields are read by ordinal position, so the query depends on Corrida_Lote's column order. Each
  ''' row is added in the order of the eight columns that formato_Reciba_avo creates.
  ''' </summary>
  Public Sub consulta_RecibaAvo()
    Dim TProducto As String = ""
    Dim TCantidad As Integer = 0
    Dim PesoBruto As Decimal = 0
    Dim PesoDesecho As Decimal = 0
    Dim PesoNeto As Decimal = 0
    Dim PesoBasura As Decimal = 0
    ' Clearing the columns also removes every row, so each new query replaces the old results
    ' instead of adding to them.
    formato_Reciba_avo()
    Dim cn As New SqlClient.SqlConnection
    ' An incomplete or invalid masked date is reported before CDate reads it.
    If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then
      MsgBox("Fecha no válida")
      Exit Sub
    End If
    Dim FInicio As Date = CDate(MaskFInicio.Text)
    Dim FFin As Date = CDate(MaskFfin.Text)
    cn.ConnectionString = conection
    cn.Open()
    ' The dates are sent with .Date, so their time part is zero. BETWEEN includes both ends.
    Dim cm As New SqlClient.SqlCommand("SELECT * FROM Corrida_Lote WHERE Fecha_Corrida BETWEEN @FInicio AND @FFin and Estatus = " & 0 & "", cn)
    cm.Parameters.AddWithValue("@FInicio", FInicio.Date)
    cm.Parameters.AddWithValue("@FFin", FFin.Date)
    Dim dr As SqlDataReader
    dr = cm.ExecuteReader
    While dr.Read
      Ireciba = CInt(dr(1))
      fecha = CDate(dr(2))
      Tproceso = CDec(dr(12))
      PesoBruto = CDec(dr(5))
      PesoNeto = CDec(dr(6))
      PesoBasura = CDec(dr(7))
      PesoDesecho = CDec(dr(8))
      ' Padding and then parsing back leaves the number unchanged: 7 becomes "0007" and then 7
      ' again.
      folio = CInt(String.Format("{0:0000}", Ireciba))

      DatosRecibaAvo.Rows.Add(Format(fecha, "dd/MM/yyyy"), folio, Tproceso, PesoBruto, PesoNeto, PesoBasura, PesoDesecho, dr("Tipo_Proceso"))
    End While

    cn.Close()
  End Sub

  ''' <summary>
  ''' Eight columns addressed by index. The names CANTIDAD and TOTAL each appear twice, so a lookup
  ''' by name would not be unique. Column 1 holds the folio that Seleccionado_Folio reads.
  ''' </summary>
  Private Sub formato_Reciba_avo()
    'Se agregan las columnas a la tabla
    DatosRecibaAvo.Columns.Clear()
    DatosRecibaAvo.Columns.Add("FECHA", "FECHA ENTRADA")
    DatosRecibaAvo.Columns.Add("FR", "FOLIO CORRIDA")
    DatosRecibaAvo.Columns.Add("CANTIDAD", "LBS TOTAL")
    DatosRecibaAvo.Columns.Add("CANTIDAD", "LBS DESECHO")
    DatosRecibaAvo.Columns.Add("BASURA", "LBS BASURA")
    DatosRecibaAvo.Columns.Add("TOTAL", "LBS VERDE")
    DatosRecibaAvo.Columns.Add("TOTAL", "LBS MUESTRA")
    DatosRecibaAvo.Columns.Add("AREA", "ÁREA")

    'Aqui definimos el tamaño de cada columa
    DatosRecibaAvo.Columns(0).Width = 120
    DatosRecibaAvo.Columns(1).Width = 100
    DatosRecibaAvo.Columns(2).Width = 100
    DatosRecibaAvo.Columns(3).Width = 100
    DatosRecibaAvo.Columns(4).Width = 100
    DatosRecibaAvo.Columns(5).Width = 100
    DatosRecibaAvo.Columns(6).Width = 100
    DatosRecibaAvo.Columns(7).Width = 100
    'fuente cantidad de productos
    DatosRecibaAvo.Columns(2).DefaultCellStyle.Font = New Font(DatosRecibaAvo.Font, FontStyle.Bold)

    DatosRecibaAvo.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    DatosRecibaAvo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

  End Sub

  ''' <summary>
  ''' An alternate eight-column layout with a product name column. Date stays at index 0 and folio
  ''' at index 1, as in the run layout.
  ''' </summary>
  Private Sub formato_frescos()

    'Se agregan las columnas a la tabla
    DatosRecibaAvo.Columns.Clear()
    DatosRecibaAvo.Columns.Add("FECHA", "FECHA ENTRADA")
    DatosRecibaAvo.Columns.Add("FR", "FOLIO ENTRADA")
    DatosRecibaAvo.Columns.Add("LOTE", "No. LOTE")
    DatosRecibaAvo.Columns.Add("NOMBRE", "PRODUCTO")
    DatosRecibaAvo.Columns.Add("CANTIDAD", "KGS. NGRESADOS")
    DatosRecibaAvo.Columns.Add("CANTIDAD", "KGS. DESECHO")
    DatosRecibaAvo.Columns.Add("BASURA", "KGS. BASURA")
    DatosRecibaAvo.Columns.Add("TOTAL", "KGS TOT. DESTUPADO")


    'Aqui definimos el tamaño de cada columa
    DatosRecibaAvo.Columns(0).Width = 120
    DatosRecibaAvo.Columns(1).Width = 100
    DatosRecibaAvo.Columns(2).Width = 100
    DatosRecibaAvo.Columns(3).Width = 280
    DatosRecibaAvo.Columns(4).Width = 100
    DatosRecibaAvo.Columns(5).Width = 100
    DatosRecibaAvo.Columns(6).Width = 100
    DatosRecibaAvo.Columns(7).Width = 100
    'fuente cantidad de productos
    DatosRecibaAvo.Columns(2).DefaultCellStyle.Font = New Font(DatosRecibaAvo.Font, FontStyle.Bold)

    DatosRecibaAvo.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    DatosRecibaAvo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

  End Sub

  Private Sub FrmListadoLotesAguacate_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    ' In March the start is 1 February. In January, month minus one would be 0, which the Date
    ' constructor rejects, so the start stays at 1 January.
    If Date.Now.Month() > 1 Then
      Dim fecha As New Date(Date.Now.Year, Date.Now.Month() - 1, 1)
      MaskFInicio.Text = Format(fecha, "dd/MM/yyyy")
    Else
      Dim fecha As New Date(Date.Now.Year, Date.Now.Month(), 1)
      MaskFInicio.Text = Format(fecha, "dd/MM/yyyy")
    End If
    ' The end date is today with no time part, matching the .Date comparison in the query.
    Dim Fecha1 As New Date(Date.Now.Year, Date.Now.Month(), Date.Now.Day())
    Dim fecha2 As String
    fecha2 = Date.Now.ToLongDateString()
    MaskFfin.Text = Format(Fecha1, "dd/MM/yyyy")


    consulta_RecibaAvo()
  End Sub

  ''' <summary>
  ''' Enter in the end date re-runs the query with both boxes as they now stand.
  ''' </summary>
  Private Sub MaskFfin_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MaskFfin.KeyDown
    If e.KeyCode = Keys.Enter Then
      consulta_RecibaAvo()

    End If
  End Sub
  ''' <summary>
  ''' The target form is shown before it is filled. An empty grid leaves CurrentRow as Nothing, so
  ''' the exception message appears and the form is still closed.
  ''' </summary>
  Private Sub Seleccionado_Folio()
    Dim DiasCorrida As Integer = 0
    Try
      FrmProduccionEnvasado.Show()
      With FrmProduccionEnvasado
        ' "{0:000}" pads the cell's integer for the label, so 7 shows as "007", while folio keeps
        ' the plain number 7.
        folio = CInt(String.Format("{0:000}", DatosRecibaAvo.Item(1, DatosRecibaAvo.CurrentRow.Index).Value))
        .LblFoliodestupado.Text = String.Format("{0:000}", DatosRecibaAvo.Item(1, DatosRecibaAvo.CurrentRow.Index).Value)


        'Buscamos fecha del folio que esto seleccionando
        Dim cn As New SqlClient.SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim cm As New SqlClient.SqlCommand("SELECT * FROM Corrida_Lote where Folio_Corrida = @Folio", cn)
        cm.Parameters.AddWithValue("@Folio", folio)
        Dim dr As SqlDataReader
        dr = cm.ExecuteReader
        ' If several rows share the folio, the last one read sets the date and total.
        While dr.Read
          'Aqui consultamos los datos del folio
          .FechaProceso.Text = CStr(dr(2))

          .LblTotalLbs.Text = CStr(dr(11))
        End While
        cn.Close()

        'todos los campos los deja escribibles
        .BtnGuardar.Enabled = True
        .GroupEncabezado.Enabled = True
      End With

    Catch ex As Exception
      MessageBox.Show(ex.Message)
    End Try
    ' This runs even after an exception, because it sits outside the Try block.
    Seleccion = "EDITAR"
    Me.Close()

  End Sub

  ''' <summary>
  ''' Both buttons take the same path as a double-click on a row.
  ''' </summary>
  Private Sub BtnAceptar_Click(sender As System.Object, e As System.EventArgs) Handles BtnAceptar.Click, BtnEditar.Click
    Seleccionado_Folio()

  End Sub

  Private Sub DatosRecibaAvo_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DatosRecibaAvo.CellDoubleClick
    Seleccionado_Folio()

  End Sub

  ''' <summary>
  ''' Closes without a selection, leaving Seleccion unchanged.
  ''' </summary>
  Private Sub BtnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancelar.Click, BtnSalir.Click
    Me.Close()
  End Sub
End Class
