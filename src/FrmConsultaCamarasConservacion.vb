''' <summary>
''' A Windows form that moves pounds of pulp between conservation chambers (Camara_Conservacion) and
''' the current batch (Batch_Pulpa). The batch is identified by the code and batch labels. On load
''' it fills two grids: chambers with stock, and pulp already added to the batch. Adding inserts a
''' Batch_Pulpa row and subtracts the pounds from the chamber. Removing returns the pounds to each
''' chamber and deletes the batch rows. After either change both grids are rebuilt, the added pounds
''' are summed into LblLibrasT, and the sum is copied to FrmProduccionEnvasado.TxtPulpaConservacion.
''' </summary>
Public Class FrmConsultaCamarasConservacion
    Sub consulta_reprocesoAGREGADO()
        ' The grid is rebuilt before the reader opens, so rows from an earlier call never pile up.
        ' Reader columns 0, 1, 2 and 4 fill grid columns 0 to 3, so grid column 3 (LIBRAS) comes
        ' from reader column 4. The button handlers sum that column.
        formato_reprocesoAGREGADO()
        Dim getcncon As New SqlClient.SqlConnection
        getcncon.ConnectionString = conection
        getcncon.Open()
        Dim getocon As New SqlClient.SqlCommand("SELECT * FROM Batch_Pulpa where Codigo_Presentacion = @codigo and Id_Batch = @batch", getcncon)
        getocon.Parameters.AddWithValue("@codigo", LblCodigo.Text)
        getocon.Parameters.AddWithValue("@batch", LblBatch.Text)
        Dim getdrcon As SqlClient.SqlDataReader = getocon.ExecuteReader()
        Do While getdrcon.Read
            Datos_ReprocesoAgregado.Rows.Add(getdrcon(0), getdrcon(1), getdrcon(2), getdrcon(4))
        Loop
        getcncon.Close()
    End Sub

    Sub consulta_reproceso()
        ' Grid columns are filled from reader columns 0, 5, 1, 4 and 6 in that order.
        ' BtnAgregar_Click reads them back by grid index: 0 is the chamber id, 2 is the production
        ' id and 3 is the stock in pounds.
        formato_reproceso()
        Dim getcncon As New SqlClient.SqlConnection
        getcncon.ConnectionString = conection
        getcncon.Open()
        ' The concatenation gives the condition LibrasT > 0, so emptied chambers drop out of the
        ' list.
        Dim getocon As New SqlClient.SqlCommand("SELECT * FROM Camara_Conservacion where LibrasT > " & 0 & "", getcncon)
        Dim getdrcon As SqlClient.SqlDataReader = getocon.ExecuteReader()
        Do While getdrcon.Read
            Datos_Reproceso.Rows.Add(getdrcon(0), getdrcon(5), getdrcon(1), getdrcon(4), getdrcon(6))
        Loop
        getcncon.Close()
    End Sub
    Private Sub formato_reprocesoAGREGADO()
        With Datos_ReprocesoAgregado
            ' Clearing the columns also drops every row. This lets the query method refill from
            ' scratch on each call.
            .Columns.Clear()
            .Columns.Add("ID", "ID")
            .Columns.Add("PRODUCTO", "FOLIO CONSERVACION")
            .Columns.Add("PORCENTAJE", "FOLIO PRODUCCION ")
            .Columns.Add("KG", "LIBRAS")

            .Columns(0).Visible = False
            .Columns(3).Width = 90
            .Columns(1).Width = 90
            .Columns(2).Width = 90

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub
    Private Sub formato_reproceso()
        With Datos_Reproceso
            .Columns.Clear()
            .Columns.Add("ID", "ID")
            .Columns.Add("PRODUCTO", "LOTE")
            .Columns.Add("PORCENTAJE", "ID PRODUCCION")
            .Columns.Add("KG", "LIBRAS")
            ' Reusing the name KG for the fifth column still works because every later access goes
            ' by index, not by name.
            .Columns.Add("KG", "PRODUCTO")

            .Columns(3).Width = 90
            .Columns(1).Width = 90
            .Columns(2).Width = 90
            .Columns(4).Width = 160
            .Columns(0).Visible = False

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

    End Sub
    Private Sub FrmConsultaCamarasConservacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        consulta_reproceso()
        consulta_reprocesoAGREGADO()
    End Sub

    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        ' An empty chamber grid skips the whole add and shows the message instead.
        If Datos_Reproceso.RowCount > 0 Then
            Dim producto As String = ""
            Dim lote As String = ""
            Dim existencias As Decimal = 0
            Dim existencias2 As Decimal = 0
            Dim conservacion As Integer = 0
            Dim kgt As Decimal
            Dim idproduccion As Integer
            lote = LblBatch.Text
            ' All four values come from the selected chamber row, using the column order set by
            ' consulta_reproceso.
            idproduccion = Datos_Reproceso.Item(2, Datos_Reproceso.CurrentRow.Index).Value
            producto = Datos_Reproceso.Item(1, Datos_Reproceso.CurrentRow.Index).Value
            existencias = Datos_Reproceso.Item(3, Datos_Reproceso.CurrentRow.Index).Value
            conservacion = Datos_Reproceso.Item(0, Datos_Reproceso.CurrentRow.Index).Value
            ' The text is converted implicitly to Decimal, so non-numeric input raises an
            ' exception here, before any database work.
            kgt = txtcantidad.Text
            ' The amount must be above zero and no more than the chamber's stock. With 120 in
            ' stock, 150 or 0 is rejected with the message and nothing is written.
            If kgt > 0 AndAlso kgt <= existencias Then
                ' For example, 120 in stock minus 50 added leaves 70 in LibrasT.
                existencias2 = existencias - kgt
                Using inscncon As New SqlClient.SqlConnection
                inscncon.ConnectionString = conection
                inscncon.Open()
                ' The new row records which chamber the pounds came from (Id_Conservacion).
                ' BtnQuitar_Click later uses that link to give the pounds back.
                Dim inscom1 As New SqlClient.SqlCommand("INSERT INTO Batch_Pulpa (Id_Conservacion, Id_Batch, Codigo_Presentacion, Libras, Id_Produccion) VALUES (@conservacion, @lote, @codigo, @libras, @produccion)", inscncon)
                inscom1.Parameters.AddWithValue("@conservacion", conservacion)
                inscom1.Parameters.AddWithValue("@lote", lote)
                inscom1.Parameters.AddWithValue("@codigo", LblCodigo.Text)
                inscom1.Parameters.AddWithValue("@libras", kgt)
                inscom1.Parameters.AddWithValue("@produccion", idproduccion)
                Dim insdtcon As Integer = inscom1.ExecuteNonQuery()
                inscncon.Close()
                End Using

                ' The added grid is reloaded before summing so the total includes the row just
                ' inserted.
                consulta_reprocesoAGREGADO()

                Dim L As Decimal = 0.00
                ' Each row's LIBRAS cell is added up. For example, rows of 30 and 50 give L = 80.
                For Each row As DataGridViewRow In Datos_ReprocesoAgregado.Rows
                    L = Datos_ReprocesoAgregado.Item(3, row.Index).Value + L
                Next
                LblLibrasT.Text = L

                Dim incscon As New SqlClient.SqlConnection
                incscon.ConnectionString = conection
                incscon.Open()
                ' The subtraction happens inside the SQL, relative to the stored value, not from
                ' the existencias2 computed above.
                Dim incom As New SqlClient.SqlCommand("UPDATE Camara_COnservacion SET LibrasT  = LibrasT - @libras where Id_Conservacion = @conservacion", incscon)
                incom.Parameters.AddWithValue("@libras", kgt)
                incom.Parameters.AddWithValue("@conservacion", conservacion)
                Dim indt As Integer = incom.ExecuteNonQuery()
                incscon.Close()

                consulta_reproceso()

                ' The batch total is pushed into the production form's field, replacing what it
                ' showed before.
                FrmProduccionEnvasado.TxtPulpaConservacion.Text = L

                consulta_reproceso()
                consulta_reprocesoAGREGADO()
            Else
                MsgBox("La cantidad es mayor a la existencias, favor de verificar", MsgBoxStyle.Critical)
            End If
        Else
            MsgBox("No es posible agregar Reproceso de codigos diferente", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub BtnQuitar_Click(sender As Object, e As EventArgs) Handles BtnQuitar.Click
        ' A row must be selected in the added grid. Column 2 of that row is used as the Id_Batch
        ' value in the queries below.
        Dim cantidad As Decimal = Datos_ReprocesoAgregado.Item(3, Datos_ReprocesoAgregado.CurrentRow.Index).Value
        Dim lote As String = Datos_ReprocesoAgregado.Item(2, Datos_ReprocesoAgregado.CurrentRow.Index).Value
        Dim codigo As Integer = 0
        Dim existencias As Decimal = 0
        Dim nuevaex As Decimal = 0

        If cantidad > 0 Then
            Dim getcncon As New SqlClient.SqlConnection
            getcncon.ConnectionString = conection
            getcncon.Open()
            Dim getocon As New SqlClient.SqlCommand("SELECT * FROM Batch_Pulpa where Codigo_Presentacion = @codigo and Id_Batch = @batch", getcncon)
            ' Concatenating with an empty string turns codigopresentacion into text for the
            ' parameter.
            getocon.Parameters.AddWithValue("@codigo", codigopresentacion & "")
            getocon.Parameters.AddWithValue("@batch", lote)
            Dim getdrcon As SqlClient.SqlDataReader = getocon.ExecuteReader()
            ' Every Batch_Pulpa row with this code and batch is processed, not only the selected
            ' one. Column 1 is treated as the chamber id and column 4 as the pounds to return.
            Do While getdrcon.Read
                codigo = getdrcon(1)
                existencias = getdrcon(4)

                ' A second connection is opened because the outer reader still holds its own
                ' connection while it loops.
                Dim getcncon3 As New SqlClient.SqlConnection
                getcncon3.ConnectionString = conection
                getcncon3.Open()
                Dim getocon3 As New SqlClient.SqlCommand("SELECT * FROM Camara_Conservacion where Id_Conservacion = @conservacion", getcncon3)
                getocon3.Parameters.AddWithValue("@conservacion", codigo)
                Dim getdrcon3 As SqlClient.SqlDataReader = getocon3.ExecuteReader()
                Do While getdrcon3.Read
                    ' The chamber's current LibrasT (column 4) plus the returned pounds gives the
                    ' new stock. For example, 70 in the chamber plus 50 returned writes 120.
                    nuevaex = getdrcon3(4) + existencias
                Loop
                getcncon3.Close()

                Dim incscon As New SqlClient.SqlConnection
                incscon.ConnectionString = conection
                incscon.Open()
                ' Unlike the add path, this writes an absolute value computed in code rather than
                ' adjusting LibrasT inside the SQL.
                Dim incom As New SqlClient.SqlCommand("UPDATE Camara_Conservacion SET LibrasT = @libras where Id_Conservacion = @conservacion", incscon)
                incom.Parameters.AddWithValue("@libras", nuevaex)
                incom.Parameters.AddWithValue("@conservacion", codigo)
                Dim indt As Integer = incom.ExecuteNonQuery()
                incscon.Close()
            Loop
            getcncon.Close()

            Dim delcncon As New SqlClient.SqlConnection
            delcncon.ConnectionString = conection
            delcncon.Open()
            ' The delete runs only after every matching row has had its pounds returned, because
            ' the loop above reads those rows.
            Dim delocon As New SqlClient.SqlCommand("DELETE FROM Batch_Pulpa where Codigo_Presentacion = @codigo and Id_Batch = @batch", delcncon)
            delocon.Parameters.AddWithValue("@codigo", codigopresentacion & "")
            delocon.Parameters.AddWithValue("@batch", lote)
            Dim deldtcon As Integer = delocon.ExecuteNonQuery()
            delcncon.Close()
        End If

        ' Both grids reload even when the amount was zero or less and nothing was changed.
        consulta_reproceso()
        consulta_reprocesoAGREGADO()

        ' The remaining added pounds are summed again the same way as in BtnAgregar_Click. After a
        ' full removal the total is 0.
        Dim T As Decimal = 0.00
        For Each row As DataGridViewRow In Datos_ReprocesoAgregado.Rows
            T = Datos_ReprocesoAgregado.Item(3, row.Index).Value + T
        Next
        LblLibrasT.Text = T

        FrmProduccionEnvasado.TxtPulpaConservacion.Text = T
    End Sub
End Class
