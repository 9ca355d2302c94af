' Lists delivery orders or shipping manifests in a grid for a date range and hands the user's
' choice back to FrmReporteManifiesto.TxtLote. Reporte selects the mode. "FACTURACION" builds a
' checkbox list of orders through consulta_Pedido and formato_pedido; any other value builds a
' manifest list through consulta_Manifiesto and formato_manifiesto. Each query first rebuilds the
' grid's columns and then adds rows in that same column order. aceptar reads cells by index, so
' the column layout and the row layout have to stay in step.
Imports System.Data.SqlClient


Public Class FrmListadoManifiestoReporte
    ''' <summary>
    ''' Header checkbox, added to the grid only in order mode, that ticks or clears column 1 of
    ''' every row at once.
    ''' </summary>
    Private headerChk As New CheckBox
    Public Sub consulta_Pedido()
        ' The masked text is converted using the current culture. With an incomplete date the
        ' grid is left as it was.
        Dim finicio As Date
        Dim ffin As Date
        ' Both dates must parse before formato_pedido runs, because the grid is cleared only after
        ' this check.
        If Not Date.TryParse(MaskFInicio.Text, finicio) OrElse Not Date.TryParse(MaskFfin.Text, ffin) Then Exit Sub
        formato_pedido()
        Dim conx As New SqlClient.SqlConnection
        conx.ConnectionString = conection
        conx.Open()
        Try
        ' Delivery dates are filtered inclusively on both ends.
        Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Pedidos " & _
        "WHERE Fecha_Entrega BETWEEN @finicio AND @ffin order by Id_Pedido", conx)
        cmd.Parameters.AddWithValue("@finicio", Format(finicio, "yyyy/MM/dd"))
        cmd.Parameters.AddWithValue("@ffin", Format(ffin, "yyyy/MM/dd"))
        Dim lector As SqlClient.SqlDataReader = cmd.ExecuteReader
        Do While lector.Read
            ' Column 1 of the order row holds the client id; the client name is looked up with a
            ' second connection, because the first connection is still busy with the open reader.
            Dim cliente As Integer = lector(1)
            Dim nombreCliente As String = ""
            Dim conx2 As New SqlClient.SqlConnection
            conx2.ConnectionString = conection
            conx2.Open()
            Dim cmd2 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Clientes WHERE Id_Cliente = @cliente", conx2)
            cmd2.Parameters.AddWithValue("@cliente", cliente)
            Dim lector2 As SqlClient.SqlDataReader = cmd2.ExecuteReader
            While lector2.Read
                ' If no client matches, the name stays an empty string. If several match, the last
                ' one wins.
                nombreCliente = lector2(1)
            End While
            conx2.Close()
            ' The values follow formato_pedido's order: hidden id, unchecked box, order number
            ' from column 4, client name, and delivery date from column 3 as dd/MM/yyyy.
            Datos_Manifiesto.Rows.Add(lector(0), _
                                    False, _
                                    lector(4), _
                                    nombreCliente, _
                                    Format(lector(3), "dd/MM/yyyy"))
        Loop
        Finally
            conx.Close()
        End Try
    End Sub
    Private Sub formato_pedido()
        ' Index layout that aceptar and headerChk_Clicked depend on: 0 hidden id, 1 checkbox, 2
        ' order number, 3 client, 4 delivery date.
        Datos_Manifiesto.Columns.Clear()
        Datos_Manifiesto.Columns.Add("CLAVE", "ID PEDIDO")
        Dim chkCol As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
        Datos_Manifiesto.Columns.Add(chkCol)
        Datos_Manifiesto.Columns.Add("NoPEDIDO", "NO. PEDIDO")
        Datos_Manifiesto.Columns.Add("CLIENTE", "CLIENTE")
        Datos_Manifiesto.Columns.Add("FECHA ENTREGA", "FECHA ENTREGA")
        Datos_Manifiesto.Columns(1).Width = 40
        Datos_Manifiesto.Columns(2).Width = 180
        Datos_Manifiesto.Columns(3).Width = 302
        Datos_Manifiesto.Columns(4).Width = 120
        Datos_Manifiesto.Columns(0).Visible = False
        Datos_Manifiesto.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Label2.Text = "LISTADO DE PEDIDOS"
        ' Centres the title inside Panel4. For example, a panel 800 wide and a label 200 wide give
        ' an X of 400 - 100 = 300.
        Label2.Location = New System.Drawing.Point((Panel4.Size.Width / 2) - (Label2.Size.Width / 2), Label2.Location.Y)
    End Sub
    Public Sub consulta_Manifiesto()
        Dim finicio As Date
        Dim ffin As Date
        ' With an invalid date, the previous grid and columns stay as they were.
        If Not Date.TryParse(MaskFInicio.Text, finicio) OrElse Not Date.TryParse(MaskFfin.Text, ffin) Then Exit Sub
        formato_manifiesto()
        Dim conx As New SqlClient.SqlConnection
        conx.ConnectionString = conection
        conx.Open()

        ' FOR XML PATH joins each distinct order number followed by ", ". LEN ignores the trailing
        ' space, so LEFT(...,LEN-1) trims "101, 102, " to "101, 102". A lone ", " comes from a
        ' null order number, and a NULL list comes from no detail rows. Both fall to the else
        ' branch, which uses the manifest's own No_Pedido, or "-" when that is empty. A missing
        ' arrival date becomes 1900-01-01, so it displays as 01/01/1900.
        Dim cmd As New SqlClient.SqlCommand("with cte as( SELECT Id_Manifiesto, Fecha_Embarque, Transportista, Factura, Cliente, " &
        "isnull(Fecha_Llegada,'1900-01-01')Fecha_Llegada, " &
        "stuff((select distinct concat(p.Num_Pedido,', ') from Detalle_Manifiesto dm left join Pedidos p on dm.Id_Pedido=p.Id_Pedido where dm.Id_Manifiesto=m.Id_Manifiesto for XML PATH('')),1,0,'')Pedidos FROM Manifiestos M " &
        "WHERE Fecha_Embarque BETWEEN @finicio AND @ffin) " &
        "select id_manifiesto,Fecha_Embarque,Transportista,Factura,Cliente,Fecha_Llegada, " &
        "case when Pedidos<>', ' then left(Pedidos,len(Pedidos)-1) else (select isnull(No_Pedido,'-') from Manifiestos ma where ma.Id_Manifiesto=cte.Id_Manifiesto)end as Pedidos " &
        "from cte " &
        "ORDER BY Fecha_Embarque", conx)
        cmd.Parameters.AddWithValue("@finicio", Format(finicio, "yyyy/MM/dd"))
        cmd.Parameters.AddWithValue("@ffin", Format(ffin, "yyyy/MM/dd"))
        Dim lector As SqlClient.SqlDataReader = cmd.ExecuteReader
        Do While lector.Read
            ' Fecha_Llegada goes before Factura here to match formato_manifiesto's column order,
            ' not the order of the SELECT.
            Datos_Manifiesto.Rows.Add(lector("Id_Manifiesto"),
                                        Format(lector("Fecha_Embarque"), "dd/MM/yyyy"),
                                        lector("Transportista"),
                                        Format((lector("Fecha_Llegada")), "dd/MM/yyyy"),
                                        lector("Factura"),
                                        lector("Cliente"),
                                        lector("Pedidos"))
        Loop
        conx.Close()
    End Sub
    Private Sub formato_manifiesto()
        Datos_Manifiesto.Columns.Clear()

        Datos_Manifiesto.Columns.Add("FOLIO", "FOLIO MANIFIESTO")
        Datos_Manifiesto.Columns.Add("F EMBARQUE", "FECHA EMBARQUE")
        Datos_Manifiesto.Columns.Add("TRANSPORTISTA", "TRANSPORTISTA")
        Datos_Manifiesto.Columns.Add("F LLEGADA", "FECHA LLEGADA")
        Datos_Manifiesto.Columns.Add("FACTURA", "FACTURA")
        Datos_Manifiesto.Columns.Add("CLIENTE", "CLIENTE")
        Datos_Manifiesto.Columns.Add("PEDIDOS", "PEDIDOS")

        ' PEDIDOS is sized to its content, while the other columns have fixed widths.
        Datos_Manifiesto.Columns(0).Width = 77
        Datos_Manifiesto.Columns(1).Width = 80
        Datos_Manifiesto.Columns(2).Width = 260
        Datos_Manifiesto.Columns(3).Width = 80
        Datos_Manifiesto.Columns(4).Width = 78
        Datos_Manifiesto.Columns(5).Width = 160
        Datos_Manifiesto.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

        Datos_Manifiesto.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Manifiesto.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Label2.Text = "LISTADO DE MANIFIESTOS"
        Label2.Location = New System.Drawing.Point((Panel4.Size.Width / 2) - (Label2.Size.Width / 2), Label2.Location.Y)
    End Sub

    Private Sub FrmListadoManifiestoReporte_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Outside billing, the range runs from the first day of the previous month to today. In
        ' January the start is 1 January of the current year, so it never crosses into the prior
        ' year.
        If Not Reporte = "FACTURACION" Then
            If Date.Now.Month > 1 Then
                Dim proxima As New Date(Date.Now.Year, Date.Now.Month - 1, 1)
                MaskFInicio.Text = Format(proxima, "dd/MM/yyyy")
            Else
                Dim proxima2 As New Date(Date.Now.Year, Date.Now.Month, 1)
                MaskFInicio.Text = Format(proxima2, "dd/MM/yyyy")
            End If
            Dim proxima1 As New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)
            Dim hoy As String = Date.Now.ToLongDateString
            MaskFfin.Text = Format(proxima1, "dd/MM/yyyy")
        Else
            ' With Monday as the first day of the week, Weekday returns 1 to 7. On a Wednesday (3)
            ' the start is 1-3 = -2 days, which is Monday, and the end is 6-3 = +3 days, which is
            ' Saturday.
            Dim proxima As Date = DateAdd("d", 1 - Weekday(Now, FirstDayOfWeek.Monday), Now)
            MaskFInicio.Text = Format(proxima, "dd/MM/yyyy")
            Dim proxima1 As Date = DateAdd("d", 6 - Weekday(Now, FirstDayOfWeek.Monday), Now)
            MaskFfin.Text = Format(proxima1, "dd/MM/yyyy")
        End If
        If Reporte = "FACTURACION" Then
            consulta_Pedido()
            Datos_Manifiesto.ClearSelection()
            ' The header checkbox is placed relative to the header rectangle of column 0, offset
            ' by 55 and 10 pixels.
            Dim rect As Rectangle = Datos_Manifiesto.GetCellDisplayRectangle(0, -1, True)
            Dim columHeaderCell As Point = rect.Location

            headerChk.Location = New Point(columHeaderCell.X + 55, columHeaderCell.Y + 10)
            headerChk.Size = New Size(15, 15)
            headerChk.BackColor = Color.White
            AddHandler headerChk.Click, AddressOf headerChk_Clicked
            Datos_Manifiesto.Controls.Add(headerChk)
        Else
            consulta_Manifiesto()
            Datos_Manifiesto.ClearSelection()
            ' Removes the header checkbox in manifest mode so it is not left over the grid.
            Datos_Manifiesto.Controls.Remove(headerChk)
        End If

    End Sub

    Private Sub headerChk_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        ' Commits any checkbox edit in progress first, so the edit does not overwrite the values
        ' set below.
        Datos_Manifiesto.EndEdit()
        For Each row As DataGridViewRow In Datos_Manifiesto.Rows
            ' For each row set cell value based on header checkbox value
            Dim checkbx As DataGridViewCheckBoxCell = TryCast(row.Cells(1), DataGridViewCheckBoxCell)
            checkbx.Value = headerChk.Checked
        Next
    End Sub

    Private Sub Panel4_Paint(sender As Object, e As PaintEventArgs) Handles Panel4.Paint

    End Sub
    Private Sub aceptar()

        If Reporte = "FACTURACION" Then
            ' Resets referencia so ids from an earlier selection do not carry over.
            referencia = ""
            Dim DireccionMasLargo As String = ""
            For Each row As DataGridViewRow In Datos_Manifiesto.Rows
                Dim chk As DataGridViewCheckBoxCell = DirectCast(row.Cells(1), DataGridViewCheckBoxCell)
                If Not chk.Value Is Nothing Then
                    If chk.Value = True Then
                        ' Adds each ticked row's hidden id to referencia, and the first
                        ' space-separated word of its order number to the text shown. For example,
                        ' ids 5 and 9 with order numbers "A12 X" and "B7" give "5,9" and "A12,
                        ' B7".
                        referencia &= "," & row.Cells(0).Value
                        Dim Da() As String = Split(row.Cells(2).Value, " ")
                        DireccionMasLargo += ", " + Da(0)

                    End If
                End If
            Next
            ' The leading "," and ", " are stripped only when something was ticked; with no rows
            ' ticked, both strings stay empty.
            If referencia.Length > 0 Then
                referencia = referencia.Remove(0, 1)
                DireccionMasLargo = DireccionMasLargo.Remove(0, 2)
            End If
            FrmReporteManifiesto.TxtLote.Text = DireccionMasLargo
        ElseIf Reporte = "MANIFIESTOCARGA" Then
            ' Manifest modes need a current row. Without one, the method returns and the form
            ' stays open.
            If Datos_Manifiesto.CurrentRow Is Nothing Then Return
            Fecha = Datos_Manifiesto(1, Datos_Manifiesto.CurrentRow.Index).Value
            folio = Datos_Manifiesto(0, Datos_Manifiesto.CurrentRow.Index).Value
            ' Column 1 holds the shipping date already formatted as text, so the lot text reads
            ' like "folio - dd/MM/yyyy".
            FrmReporteManifiesto.TxtLote.Text = folio & " - " & Fecha
        Else
            If Datos_Manifiesto.CurrentRow Is Nothing Then Return
            Fecha = Datos_Manifiesto(1, Datos_Manifiesto.CurrentRow.Index).Value
            folio = Datos_Manifiesto(0, Datos_Manifiesto.CurrentRow.Index).Value
            FrmReporteManifiesto.TxtLote.Text = folio & " - " & Fecha
        End If
        ' Disables the lot box and closes the form for every mode that reaches this point.
        FrmReporteManifiesto.TxtLote.Enabled = False
        Me.Close()
    End Sub
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        aceptar()
    End Sub

    Private Sub FrmListadoManifiestoReporte_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A double-click accepts the same way the Accept button does.
    ''' </summary>
    Private Sub Datos_Manifiesto_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Manifiesto.DoubleClick
        aceptar()
    End Sub

    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        ' Enter in the end-date box reruns the query for the current mode with the edited range.
        If e.KeyCode = Keys.Enter Then
            If Reporte = "FACTURACION" Then
                consulta_Pedido()
            Else
                consulta_Manifiesto()
            End If
        End If
    End Sub

    Private Sub Datos_Manifiesto_KeyDown(sender As Object, e As KeyEventArgs) Handles Datos_Manifiesto.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' Marks F2 as handled so the grid does not act on that key.
            e.Handled = True
        End If
    End Sub

    Private Sub Datos_Manifiesto_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Manifiesto.CellContentClick

    End Sub
End Class
