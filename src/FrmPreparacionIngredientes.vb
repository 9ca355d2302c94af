Imports System.Data.SqlClient
Public Class FrmPreparacionIngredientes
    ''' <summary>
    ''' Rebuilds the grid's columns from scratch, so it must run before any row is added; calling it
    ''' later would discard rows along with columns. Indexes fixed here (0 product, 1 lot, 2 to 13
    ''' the pound figures, 14 the tick box) are the ones the save and edit handlers read by number.
    ''' </summary>
    Private Sub formato_maduracion()
        With Datos_Combo
            Dim checkboxColumn As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
            Datos_Combo.Columns.Clear()
            Datos_Combo.Columns.Add("PRODUCTO", "PRODUCTO")
            Datos_Combo.Columns.Add("KG", "LOTE")
            Datos_Combo.Columns.Add("KG", "LIBRAS ORIGEN")
            Datos_Combo.Columns.Add("PROCESADAS", "LIBRAS RESTANTES")
            Datos_Combo.Columns.Add("KG", "LIBRAS INGRESADAS")
            Datos_Combo.Columns.Add("KG", "DEVOLUCION")
            Datos_Combo.Columns.Add("KG", "DESECHO")
            Datos_Combo.Columns.Add("KG", "MERMA")
            Datos_Combo.Columns.Add("KG", "TOTAL")
            Datos_Combo.Columns.Add("KG", "DEVOLUCION TOTAL")
            Datos_Combo.Columns.Add("KG", "DESECHO TOTAL")
            Datos_Combo.Columns.Add("KG", "MERMA TOTAL")
            Datos_Combo.Columns.Add("KG", "RENDIMIENTO")
            Datos_Combo.Columns.Add("KG", "TOTAL GENERAL")
            ' With fourteen text columns already at indexes 0 to 13, inserting at 14 puts the tick
            ' box last; the save routine reads cell 14 to decide which rows to write.
            .Columns.Insert(14, checkboxColumn)
            .Columns(0).Width = 220
            .Columns(1).Width = 150
            .Columns(2).Width = 80
            .Columns(3).Width = 80
            .Columns(4).Width = 80
            .Columns(5).Width = 80
            .Columns(6).Width = 80
            .Columns(7).Width = 80
            .Columns(8).Width = 80
            .Columns(9).Width = 80
            .Columns(10).Width = 80
            .Columns(11).Width = 80
            .Columns(12).Width = 80
            .Columns(13).Width = 80
            .Columns(14).Width = 60
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
            ' Blue and gray mark the figures the user only reads; red and green pick out the
            ' source pounds, remaining pounds, total and grand total.
            Datos_Combo.Columns(0).DefaultCellStyle.BackColor = Color.LightBlue
            Datos_Combo.Columns(1).DefaultCellStyle.BackColor = Color.LightBlue
            Datos_Combo.Columns(2).DefaultCellStyle.BackColor = Color.LightBlue
            Datos_Combo.Columns(2).DefaultCellStyle.ForeColor = Color.Red
            Datos_Combo.Columns(3).DefaultCellStyle.BackColor = Color.LightGray
            Datos_Combo.Columns(3).DefaultCellStyle.ForeColor = Color.Green
            Datos_Combo.Columns(8).DefaultCellStyle.BackColor = Color.LightBlue
            Datos_Combo.Columns(8).DefaultCellStyle.ForeColor = Color.Green
            Datos_Combo.Columns(9).DefaultCellStyle.BackColor = Color.LightGray
            Datos_Combo.Columns(10).DefaultCellStyle.BackColor = Color.LightGray
            Datos_Combo.Columns(11).DefaultCellStyle.BackColor = Color.LightGray
            Datos_Combo.Columns(11).DefaultCellStyle.BackColor = Color.LightGray
            Datos_Combo.Columns(12).DefaultCellStyle.BackColor = Color.LightGray
            Datos_Combo.Columns(13).DefaultCellStyle.BackColor = Color.LightBlue
            Datos_Combo.Columns(13).DefaultCellStyle.ForeColor = Color.Red

            ' Only columns 4 to 7 (entered pounds, return, waste, loss) and the tick box at 14
            ' stay editable; everything else is shown or calculated.
            Datos_Combo.Columns(0).ReadOnly = True
            Datos_Combo.Columns(1).ReadOnly = True
            Datos_Combo.Columns(2).ReadOnly = True
            Datos_Combo.Columns(3).ReadOnly = True
            Datos_Combo.Columns(8).ReadOnly = True
            Datos_Combo.Columns(9).ReadOnly = True
            Datos_Combo.Columns(10).ReadOnly = True
            Datos_Combo.Columns(11).ReadOnly = True
            Datos_Combo.Columns(12).ReadOnly = True
            Datos_Combo.Columns(13).ReadOnly = True


        End With
    End Sub

    ''' <summary>
    ''' Resets the date box to today and empties the grid rows while keeping the column layout built
    ''' by formato_maduracion.
    ''' </summary>
    Public Sub limpiacajas()
        DTFechaProceso.Text = DateTime.Now.ToString("dd/MM/yyyy")
        Datos_Combo.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Sets the process date to today in day/month/year form, which the save routine later parses
    ''' with CDate, then lays out the grid.
    ''' </summary>
    Private Sub FrmPreparacionIngredientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DTFechaProceso.Text = DateTime.Now.ToString("dd/MM/yyyy")
        formato_maduracion()
    End Sub

    Private Sub BtnBuscarProducto_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes every ticked row to the database, then closes the entry when none of its detail lines
    ''' remain open. If the grid has no rows, nothing is saved and the form stays open.
    ''' </summary>
    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        Dim numerocorrida As String = ""
        Dim j As Integer = 0
        Dim EnteroEst As Integer = 0
        Dim Total_Producido As Decimal = 0
        Dim Total_MateriaP As Decimal = 0
        Dim Total_Desecho As Decimal = 0
        Dim Total_Devolucion As Decimal = 0
        Dim Origen_gr As Decimal = 0
        Dim Procesadas_gr As Decimal = 0
        Dim IngresadasNv_gr As Decimal = 0
        Dim Merma_gr As Decimal = 0
        Dim RendimientoTot As Decimal = 0

        Dim settings As String = ""
        Dim dato As Integer = 0

        ' The process date is parsed once and reused as the entry date for every new stock row
        ' inserted below.
        Dim dtpFechaI As Date = CDate(DTFechaProceso.Text)
        Dim TotalItemsFruta As Decimal = 0

        If Datos_Combo.RowCount > 0 Then

            ' j advances in step with the loop, so Rows(j) and row refer to the same row.
            For Each row As DataGridViewRow In Datos_Combo.Rows

                TotalItemsFruta = 0
                EnteroEst = 0

                ' Rows whose box is not ticked are skipped entirely and leave the database
                ' untouched.
                If Datos_Combo.Rows(j).Cells(14).Value = True Then

                    Producto = Datos_Combo.Item(0, row.Index).Value
                    lote = Datos_Combo.Item(1, row.Index).Value
                    ' Remaining pounds minus pounds entered now; for example 50 remaining and 50
                    ' entered gives 0.
                    Procesadas_gr = Datos_Combo.Item(3, row.Index).Value - Datos_Combo.Item(4, row.Index).Value

                    ' A zero balance marks the detail line as finished (Estatus 1); any other
                    ' balance, including a negative one, keeps it at 0.
                    If Procesadas_gr = 0 Then
                        EnteroEst = 1
                    End If

                    IngresadasNv_gr = Datos_Combo.Item(2, row.Index).Value + Datos_Combo.Item(9, row.Index).Value
                    Total_Devolucion = Datos_Combo.Item(5, row.Index).Value + Datos_Combo.Item(9, row.Index).Value
                    Total_Desecho = Datos_Combo.Item(6, row.Index).Value + Datos_Combo.Item(10, row.Index).Value
                    Merma_gr = Datos_Combo.Item(7, row.Index).Value + Datos_Combo.Item(11, row.Index).Value
                    Total_Producido = Datos_Combo.Item(8, row.Index).Value + Datos_Combo.Item(13, row.Index).Value
                    TotalItemsFruta = Datos_Combo.Item(8, row.Index).Value
                    ' Yield as a percentage of the summed input; for example 90 produced over 100
                    ' gives 90. Decimal division throws when the divisor is zero.
                    RendimientoTot = (Total_Producido * 100) / IngresadasNv_gr

                    ' Resolves the product name to its id; if several catalog rows share the name,
                    ' the loop leaves the id of the last one read, and with no match IProducto
                    ' keeps whatever value it held before.
                    Dim cnx2 As New SqlConnection
                    cnx2.ConnectionString = conection
                    cnx2.Open()
                    Dim Resultado2 As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", cnx2)
                    Resultado2.Parameters.AddWithValue("@producto", If(Producto, ""))
                    Dim LeerDatos2 As SqlDataReader
                    LeerDatos2 = Resultado2.ExecuteReader
                    While LeerDatos2.Read
                        IProducto = CInt(LeerDatos2(0))
                    End While
                    cnx2.Close()

                    Dim array As New SqlConnection
                    array.ConnectionString = conection
                    array.Open()

                    ' The product id is joined into the SQL text while the lot goes in as a
                    ' parameter; the count decides between inserting a new stock row and adding to
                    ' an existing one.
                    Dim cmd As New SqlCommand("SELECT count(*) FROM Existencias where Id_producto = " & IProducto & " and Lote = @lote", array)
                    cmd.Parameters.AddWithValue("@lote", If(lote, ""))

                    Dim NumberOfRecords As Integer = cmd.ExecuteScalar()
                    If NumberOfRecords = 0 Then
                        ' A new stock row starts with the TOTAL column as its quantity, the folio
                        ' as its run id, and status and waste both set to 0.
                        cmd = New SqlCommand("INSERT INTO Existencias(Id_Producto, Lote , Existencia, FechaIngreso, Id_Corrida, Estatus, Desecho) " & _
                        "VALUES (" & IProducto & ", @lote, " & TotalItemsFruta & ", '" & Format(dtpFechaI, "yyyy/MM/dd") & "', @folio, " & 0 & ", " & 0 & ")", array)
                        cmd.Parameters.AddWithValue("@lote", If(lote, ""))
                        cmd.Parameters.AddWithValue("@folio", LblFolio.Text)
                        cmd.ExecuteNonQuery()
                    Else
                        ' All matching stock rows are read and their quantity column (index 3) is
                        ' added to this row's total, so 40 already in stock plus 90 produced is
                        ' stored as 130.
                        cmd = New SqlCommand("SELECT * FROM Existencias where Id_producto = " & IProducto & " and Lote = @lote", array)
                        cmd.Parameters.AddWithValue("@lote", If(lote, ""))
                        Dim rea As SqlDataReader = cmd.ExecuteReader

                        While rea.Read
                            TotalItemsFruta = rea(3) + TotalItemsFruta

                        End While
                        rea.Close()
                        ' The summed quantity is written to every row for that product and lot.
                        cmd = New SqlCommand("UPDATE Existencias SET Existencia = " & TotalItemsFruta & " where Id_producto = " & IProducto & " and Lote = @lote", array)
                        cmd.Parameters.AddWithValue("@lote", If(lote, ""))
                        cmd.ExecuteNonQuery()

                    End If
                    array.Close()

                    Dim cnx3 As New SqlConnection
                    cnx3.ConnectionString = conection
                    cnx3.Open()

                    ' Stores the new balance, return, waste, loss, yield, production total and
                    ' finished flag on the detail line for this product under the current folio.
                    Dim Resultado3 As New SqlCommand("UPDATE Detalle_Entradas SET Cantidad_Restante = " & Procesadas_gr & ", Devolucion = " & Total_Devolucion & ", Desecho = " & Total_Desecho & ", Merma = " & Merma_gr & ", Rendimiento_Tot = " & RendimientoTot & " , Total = " & Total_Producido & ", Estatus = " & EnteroEst & " where Id_Producto = " & IProducto & " and Id_Entrada = @folio", cnx3)
                    Resultado3.Parameters.AddWithValue("@folio", LblFolio.Text)
                    Resultado3.ExecuteNonQuery()
                    cnx3.Close()
                End If
                j += 1
            Next

            ' Runs after all rows are processed, so it sees every status written above.
            Dim conexion3 As New SqlConnection
            conexion3.ConnectionString = conection
            conexion3.Open()
            Dim cmd3 As New SqlCommand("SELECT count(*) FROM Detalle_Entradas where Id_entrada = @folio and Estatus = " & 0 & "", conexion3)
            cmd3.Parameters.AddWithValue("@folio", LblFolio.Text)
            Dim NumberOfRecords3 As Integer = cmd3.ExecuteScalar()
            ' Only when no detail line of the folio is still at status 0 does the whole entry get
            ' status 1.
            If NumberOfRecords3 = 0 Then

                Dim cnx4 As New SqlConnection
                cnx4.ConnectionString = conection
                cnx4.Open()

                Dim Resultado4 As New SqlCommand("UPDATE Entradas SET  Estatus = " & 1 & " where Id_Entrada = @folio", cnx4)
                Resultado4.Parameters.AddWithValue("@folio", LblFolio.Text)
                Resultado4.ExecuteNonQuery()
                cnx4.Close()
            End If

            ' The grid is cleared and the listing form refreshed before closing, so the list shows
            ' the updated statuses.
            limpiacajas()

            FrmListadoPIngredientes.consulta_Entradas()
            MsgBox("Informacion guardada")

            Me.Close()

        End If


    End Sub

    Private Sub Datos_Combo_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Combo.CellContentClick
    End Sub

    ''' <summary>
    ''' Recalculates TOTAL for the row being edited whenever a cell changes, including the cells
    ''' this handler writes itself.
    ''' </summary>
    Private Sub Datos_Combo_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Combo.CellValueChanged

        Dim Origen_gr As Decimal = 0
        Dim Procesadas_gr As Decimal = 0
        Dim Total_MermaD As Decimal = 0
        Dim Total_Desecho As Decimal = 0
        Dim procesadasDev As Decimal = 0
        Dim DevolucionMas As Decimal = 0
        Dim DesechoMas As Decimal = 0
        Dim Rendimiento As Decimal = 0
        Dim RendimientoTot As Decimal = 0
        Dim RendimientoItem As Decimal = 0
        Dim IngresadasNv_gr As Decimal = 0
        Dim Total_Producido As Decimal = 0
        Dim TotalItemsFruta As Decimal = 0
        Dim Merma_gr As Decimal = 0
        Dim Total_Devolucion As Decimal = 0
        Dim Total_Restante As Decimal = 0

        ' An emptied entry cell is turned back into "0"; that assignment raises this event again,
        ' and the second pass reads the zero.
        If Datos_Combo.Item(4, Datos_Combo.CurrentRow.Index).Value.ToString() <> "" Then
            Procesadas_gr = Datos_Combo.Item(4, Datos_Combo.CurrentRow.Index).Value
        Else
            Datos_Combo.Item(4, Datos_Combo.CurrentRow.Index).Value = "0"
        End If

        If Datos_Combo.Item(5, Datos_Combo.CurrentRow.Index).Value.ToString() <> "" Then
            DevolucionMas = Datos_Combo.Item(5, Datos_Combo.CurrentRow.Index).Value
        Else
            Datos_Combo.Item(5, Datos_Combo.CurrentRow.Index).Value = "0"
        End If
        If Datos_Combo.Item(6, Datos_Combo.CurrentRow.Index).Value.ToString() <> "" Then
            Total_Desecho = Datos_Combo.Item(6, Datos_Combo.CurrentRow.Index).Value
        Else
            Datos_Combo.Item(6, Datos_Combo.CurrentRow.Index).Value = "0"
        End If
        If Datos_Combo.Item(7, Datos_Combo.CurrentRow.Index).Value.ToString() <> "" Then
            Total_MermaD = Datos_Combo.Item(7, Datos_Combo.CurrentRow.Index).Value
        Else
            Datos_Combo.Item(7, Datos_Combo.CurrentRow.Index).Value = "0"
        End If

        ' Source pounds are read only in this line and take no part in the total computed below.
        Origen_gr = Datos_Combo.Item(2, Datos_Combo.CurrentRow.Index).Value.ToString()
        Procesadas_gr = Datos_Combo.Item(4, Datos_Combo.CurrentRow.Index).Value.ToString()

        ' Entered pounds minus return, waste and loss; for example 100 − 5 − 3 − 2 gives 90 in
        ' column 8.
        Total_Restante = (Procesadas_gr - DevolucionMas - Total_Desecho - Total_MermaD)

        ' Written only when it changes: Mono raises CellValueChanged again for an equal value
        ' (.NET does not), and this handler would call itself without end.
        If Not Object.Equals(Datos_Combo.Item(8, Datos_Combo.CurrentRow.Index).Value, Total_Restante) Then Datos_Combo.Item(8, Datos_Combo.CurrentRow.Index).Value = Total_Restante
    End Sub
End Class
