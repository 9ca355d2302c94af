Public Class FrmSeleccionarPedido
    Dim Num_Pedido, Fecha_Entrega As String

    Private Sub consulta_Pedido()
        ' DTP text is parsed with the current culture, matching the dd/MM/yyyy text set on load.
        Dim Fecha_IniComp As Date = CDate(DTPFechaInicio.Text)
        Dim Fecha_FinComp As Date = CDate(DTPFechaFin.Text)
        Dim entro As Integer = 0

        Call formato_pedido()

        'SI NO EXISTE REACTIVACION
        If FrmRequerimientoDeFruta.TxtFolioRequerimiento.Text = "-" Then
            Dim conPedido As New SqlClient.SqlConnection
            Dim comPedido As SqlClient.SqlCommand
            Dim lectorPedido As SqlClient.SqlDataReader

            'MUESTRA PEDIDOS NO ASIGNADOS
            conPedido.ConnectionString = conection
            conPedido.Open()
            comPedido = New SqlClient.SqlCommand(" SELECT * FROM Pedidos P " & _
                " inner join Catalogo_Clientes C on P.Id_Cliente = C.Id_Cliente " & _
                " where P.Fecha_Entrega between @FechaIni and @FechaFin " & _
                " order  by P.Id_Pedido ", conPedido)
            ' Dates are sent as yyyy/MM/dd text and compared with BETWEEN, so both the first and
            ' the last day are included.
            comPedido.Parameters.AddWithValue("@FechaIni", Format(Fecha_IniComp, "yyyy/MM/dd"))
            comPedido.Parameters.AddWithValue("@FechaFin", Format(Fecha_FinComp, "yyyy/MM/dd"))
            lectorPedido = comPedido.ExecuteReader

            While lectorPedido.Read
                ' The values must follow the column order set in formato_pedido: hidden Id, tick,
                ' order number, client, delivery date. The reader ordinals depend on the column
                ' order of SELECT * over Pedidos joined with Catalogo_Clientes, so adding a column
                ' to Pedidos shifts them.
                DGVListadoPedidos.Rows.Add(lectorPedido(0), False, lectorPedido(4), lectorPedido(10), Format(lectorPedido(3), "dd/MM/yyyy"))
            End While
            conPedido.Close()

        Else
            'Si existe reactivacion aqui se hace lo de apartar los pedidos

            'MUESTRA PEDIDO DE LA REACTIVACION SI EXISTE
            Dim conRequerimiento As New SqlClient.SqlConnection
            Dim comRequerimiento As SqlClient.SqlCommand
            Dim readerRequerimiento As SqlClient.SqlDataReader
            conRequerimiento.ConnectionString = conection
            conRequerimiento.Open()
            comRequerimiento = New SqlClient.SqlCommand(" select * from Requerimiento_Fruta " & _
                "WHERE Folio = @Folio ", conRequerimiento)
            comRequerimiento.Parameters.AddWithValue("@Folio", FrmRequerimientoDeFruta.TxtFolioRequerimiento.Text)
            readerRequerimiento = comRequerimiento.ExecuteReader

            While readerRequerimiento.Read
                'Dividir lso pedidos de la reactivacion ya que va separados por ","
                Dim sentence As String = readerRequerimiento(3)
                ' The list is split on commas and each part is trimmed, which also accepts the ",
                ' " separator written back at confirmation.
                Dim words As String() = sentence.Split(New Char() {","c})
                Dim conPedido As New SqlClient.SqlConnection
                Dim comPedido As SqlClient.SqlCommand
                Dim lectorPedido As SqlClient.SqlDataReader

                'Muestra los pedidos de la reactivacion
                For Each word In words
                    word = word.Trim
                    Dim conPedidoR As New SqlClient.SqlConnection
                    Dim comPedidoR As SqlClient.SqlCommand
                    Dim lectorPedidoR As SqlClient.SqlDataReader
                    conPedidoR.ConnectionString = conection
                    conPedidoR.Open()
                    comPedidoR = New SqlClient.SqlCommand(" SELECT * FROM Pedidos P " & _
                        " inner join Catalogo_Clientes C on P.Id_Cliente = C.Id_Cliente " & _
                        " where P.Num_Pedido = @NumPedido " & _
                        " order by P.Id_Pedido ", conPedidoR)
                    comPedidoR.Parameters.AddWithValue("@NumPedido", word)
                    lectorPedidoR = comPedidoR.ExecuteReader
                    While lectorPedidoR.Read
                        DGVListadoPedidos.Rows.Add(lectorPedidoR(0), False, lectorPedidoR(4), lectorPedidoR(10), Format(lectorPedidoR(3), "dd/MM/yyyy"))
                    End While
                    lectorPedidoR.Close()
                    conPedidoR.Close()
                Next

                'MUESTRA PEDIDOS NO ASIGNADOS
                conPedido.ConnectionString = conection
                conPedido.Open()
                comPedido = New SqlClient.SqlCommand(" SELECT * FROM Pedidos P " & _
                    " inner join Catalogo_Clientes C on P.Id_Cliente = C.Id_Cliente " & _
                    " where P.Fecha_Entrega between @FechaIni and @FechaFin " & _
                    " order by P.Id_Pedido ", conPedido)
                comPedido.Parameters.AddWithValue("@FechaIni", Format(Fecha_IniComp, "yyyy/MM/dd"))
                comPedido.Parameters.AddWithValue("@FechaFin", Format(Fecha_FinComp, "yyyy/MM/dd"))
                lectorPedido = comPedido.ExecuteReader

                ' A week order that is already in the grid from the requirement list is ticked
                ' rather than added again. Matching is on order number (cell 2).
                While lectorPedido.Read
                    Dim conteoRow As Integer
                    conteoRow = 0

                    conteoRow = DGVListadoPedidos.RowCount
                    Dim NumPedido2 As String = ""
                    conteoRow -= 1
                    For i = 0 To conteoRow

                        NumPedido2 = DGVListadoPedidos.Rows(i).Cells(2).Value

                        If lectorPedido(4) = NumPedido2 Then
                            entro = 1

                            'Comparacion entre pedidos en la reactivacion y pedidos no asignados
                            DGVListadoPedidos.Rows(i).Cells(1).Value = True

                        End If
                    Next

                    'Si no existe ningun pedido de la base de datos en pedidos del requerimiento
                    'Se carga el pedido de tal modo que puede ser asignado en la nueva reactivacion
                    If entro = 0 Then
                        DGVListadoPedidos.Rows.Add(lectorPedido(0), False, lectorPedido(4), lectorPedido(10), Format(lectorPedido(3), "dd/MM/yyyy"))
                    End If
                    ' The flag is reset for each order, so one match does not hide the orders read
                    ' after it.
                    entro = 0
                End While
                conPedido.Close()


                'SI EXISTE REACTIVACION SE MARCAN LOS PEDIDOS OCUPADOS POR LA REACTIVACION ACTUAL
                Dim conteoRow2 As Integer
                conteoRow2 = 0

                conteoRow2 = DGVListadoPedidos.RowCount
                Dim NumPedido As String = ""
                conteoRow2 -= 1
                ' Every row whose number is in this requirement's list ends up ticked, whichever
                ' query added it.
                For e = 0 To conteoRow2
                    For Each word In words
                        word = word.Trim
                        NumPedido = DGVListadoPedidos.Rows(e).Cells(2).Value

                        If word = NumPedido Then
                            DGVListadoPedidos.Rows(e).Cells(1).Value = True
                        End If
                    Next

                Next

            End While
            conRequerimiento.Close()


        End If

        ''APARTAR LOS PEDIDOS DE LA REACTIVACION
        Dim conReactivacionP As New SqlClient.SqlConnection
        Dim comReactivacionP As SqlClient.SqlCommand
        Dim lectorReactivacionP As SqlClient.SqlDataReader
        conReactivacionP.ConnectionString = conection
        conReactivacionP.Open()
        comReactivacionP = New SqlClient.SqlCommand(" select * from Requerimiento_Fruta where " & _
            " Folio <> @Folio ", conReactivacionP)
        comReactivacionP.Parameters.AddWithValue("@Folio", FrmRequerimientoDeFruta.TxtFolioRequerimiento.Text)
        lectorReactivacionP = comReactivacionP.ExecuteReader

        ' Any order listed by another requirement is removed from the grid, so it cannot be taken
        ' twice. This runs in both branches.
        While lectorReactivacionP.Read
            Dim sentence As String = lectorReactivacionP(3)
            Dim words As String() = sentence.Split(New Char() {","c})

            Dim conteoRow As Integer
            conteoRow = 0

            conteoRow = DGVListadoPedidos.RowCount
            Dim NumPedido2 As String = ""
            conteoRow -= 1

            For Each word In words
                word = word.Trim
                ' The bound is recomputed for each word because earlier words may already have
                ' removed rows.
                conteoRow = DGVListadoPedidos.RowCount - 1
                For i = 0 To conteoRow
                    NumPedido2 = DGVListadoPedidos.Rows(i).Cells(2).Value

                    If word = NumPedido2 Then
                        ' Removing a row shifts every later index down by one while the loop bound
                        ' stays fixed, so the loop must stop after the first match.
                        DGVListadoPedidos.Rows.RemoveAt(i)
                        Exit For
                    End If
                Next

            Next

        End While
        lectorReactivacionP.Close()
        conReactivacionP.Close()

    End Sub

    Private Sub formato_pedido()
        'FORMATO PARA MOSTRAR INFORMACION EN EL DGVListadoPedidos
        DGVListadoPedidos.Columns.Clear()                       'Borra todas las columnas
        DGVListadoPedidos.Columns.Add("CLAVE", "ID PEDIDO")
        Dim checkBoxPedidos As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
        DGVListadoPedidos.Columns.Add(checkBoxPedidos)
        DGVListadoPedidos.Columns.Add("NoPEDIDO", "NO. PEDIDO")
        DGVListadoPedidos.Columns.Add("CLIENTE", "CLIENTE")
        DGVListadoPedidos.Columns.Add("FECHA ENTREGA", "FECHA ENTREGA")
        'Se cambia el ancho de las columnas
        DGVListadoPedidos.Columns(1).Width = 40
        DGVListadoPedidos.Columns(2).Width = 180
        DGVListadoPedidos.Columns(3).Width = 302
        DGVListadoPedidos.Columns(4).Width = 120
        'Se oculta la columna 0 del DGV
        DGVListadoPedidos.Columns(0).Visible = False
        'Se impide la edicion de las columnas
        DGVListadoPedidos.Columns(2).ReadOnly = True
        DGVListadoPedidos.Columns(3).ReadOnly = True
        DGVListadoPedidos.Columns(4).ReadOnly = True
        'Se recorre el dgv para centrar las cabeceras y contenidos de la celdas
        For i = 0 To 4
            DGVListadoPedidos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter  'Se centran las cabeceras
            DGVListadoPedidos.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter    'Se centra la columna hija del DGV
        Next
    End Sub

    Private Sub FrmSeleccionarPedido_Load(sender As Object, e As EventArgs) Handles Me.Load      'Cuando carga el formulario
        'Asignar la semana actual a los selectores de fecha
        DTPFechaInicio.Text = Format(DateAdd("d", 1 - Weekday(Now, FirstDayOfWeek.Monday), Now), "dd/MM/yyyy")
        DTPFechaFin.Text = Format(DateAdd("d", 6 - Weekday(Now, FirstDayOfWeek.Monday), Now), "dd/MM/yyyy")
        'Cargar la informacion sobre los pedidos involucrados en la semana   

        Call consulta_Pedido()

        'Deseleccionamos todas las celdas del grid
        Me.DGVListadoPedidos.ClearSelection()

        'Obtenemos las coordenadas donde deberíamos situar nuestro CheckBox (encima de la cabecera de la columna que nos interesa)
        Dim headerLocation As Point = DGVListadoPedidos.GetCellDisplayRectangle(0, -1, True).Location
        'Colocamos nuestro CheckBox en las coordenadas obtenidas
        headerChk.Location = New Point(headerLocation.X + 55, headerLocation.Y + 10)
        'Establecemos el tamaño del CheckBox
        headerChk.Size = New Size(15, 15)
        'Establecemos el fondo blanco
        headerChk.BackColor = Color.White
        'Deseleccionamos el CheckBox para que no aparezca marcado (recuerda que en un principio ninguna fila del DataGridView está marcada)
        headerChk.Checked = False
        'Añadimos a la propiedad Click del CheckBox la llamada al evento Clic del CheckBox
        AddHandler headerChk.Click, AddressOf headerChk_Clicked
        'Y finalmente añadimos nuestro CheckBox dentro del DataGridView
        Me.DGVListadoPedidos.Controls.Add(headerChk)

    End Sub

    Private Sub headerChk_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        'Finalizamos la edición
        Me.DGVListadoPedidos.EndEdit()

        'Recorremos todas las filas del DataGridView
        For Each row As DataGridViewRow In Me.DGVListadoPedidos.Rows
            'Creamos un objeto que utilizaremos para modificar la fila de la iteración
            Dim celdaChk As DataGridViewCheckBoxCell = TryCast(row.Cells(1), DataGridViewCheckBoxCell)
            'Establecemos el valor de la celda del CheckBox con el valor del CheckBox situado en la cabecera
            celdaChk.Value = Me.headerChk.Checked
        Next
    End Sub
    Dim headerChk As New CheckBox

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        'Variables
        Dim i As Integer
        Dim RowActiva As String
        'Recorremos todas las filas (una por una) del DataGridView
        For Each row As DataGridViewRow In Me.DGVListadoPedidos.Rows
            Dim chkCell As DataGridViewCheckBoxCell = DirectCast(row.Cells(1), DataGridViewCheckBoxCell)
            ' On the first ticked row, all ticked rows are collected at once and the form closes.
            ' If no row is ticked, nothing is sent back and the form stays open.
            If chkCell.Value = True Then
                referencia = ""

                'Limpia la informacion para que no se duplique o almacene basura.
                Dim chkEliminar As DataGridViewCheckBoxCell = DirectCast(row.Cells(1), DataGridViewCheckBoxCell)
                'SE RECORRE EL GRID PRINCIPAL PARA AGREGAR VALORES AL TEXT PRINCIPAL
                Dim valueToDelete As String = ""
                Dim numeroP As String = ""
                For Each rowD As DataGridViewRow In Me.DGVListadoPedidos.Rows
                    Dim chkEliminar2 As DataGridViewCheckBoxCell = DirectCast(rowD.Cells(1), DataGridViewCheckBoxCell)
                    If chkEliminar2.Value IsNot Nothing Then        'Comparar términos nulos no se puede
                        If chkEliminar2.Value = True Then               'Si esta marcado true entra acá
                            referencia = referencia & "," & rowD.Cells(0).Value

                            numeroP = numeroP & ", " & rowD.Cells(2).Value
                        End If
                    End If
                Next
                ' The leading separator is stripped. This cannot fail, because the outer row was
                ' ticked, so each string has at least one entry. For example, ", A1, B2" becomes
                ' "A1, B2".
                referencia = referencia.Remove(0, 1)
                numeroP = numeroP.Remove(0, 2)
                FrmRequerimientoDeFruta.TxtNumeroPedido.Text = numeroP
                Me.Close()

            End If

        Next

    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    Private Sub DTPFechaInicio_CloseUp(sender As Object, e As EventArgs) Handles DTPFechaInicio.CloseUp
        ' The grid is only reloaded when the start date is not after the end date; otherwise the
        ' previous list stays.
        If DTPFechaInicio.Value > DTPFechaFin.Value Then
        Else
            Call consulta_Pedido()
        End If
    End Sub

    Private Sub DTPFechaFin_CloseUp(sender As Object, e As EventArgs) Handles DTPFechaFin.CloseUp
        If DTPFechaInicio.Value > DTPFechaFin.Value Then
        Else
            Call consulta_Pedido()
        End If
    End Sub
End Class
