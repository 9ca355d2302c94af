' Handles the adjustments and materials side of the packaging production form: deleting ingredient
' adjustments and material rows, sending rework and waste through modal dialogs, and recalculating
' a presentation's loss when its pound adjustment is edited. Data passes to other forms by writing
' their controls and the shared variables Presentacion, referencia and referenciaInteger before
' ShowDialog is called, so those values must be set first. Deletions refuse rows that still have
' lots recorded, and they reload their grid afterwards. Clicking a Resumen_Piezas row selects the
' presentation that the waste action requires.
Imports System.Data.SqlClient

Partial Public Class FrmProduccionEnvasado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the selected ingredient adjustment only when column 3 of its row is empty, which the
    ''' refusal message ties to having no ingredient lots recorded. Column 12 carries the
    ''' Lotificacion_Productos key, and consultaingredientes reloads the grid afterwards.
    ''' </summary>
    Private Sub BtnEliminarIngrediente_Click(sender As System.Object, e As System.EventArgs) Handles BtnEliminarIngrediente.Click
        Dim resp As MsgBoxResult = MsgBox("¿Deseas eliminar el ajuste de ingrediente?", MsgBoxStyle.YesNo)
        If (resp = vbYes) Then
            If Me.DatosIngredientes(3, Me.DatosIngredientes.CurrentRow.Index).Value Is Nothing Then
                Dim cnn As New SqlClient.SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim cmd As New SqlClient.SqlCommand("delete from Lotificacion_Productos where id_LotificacionProductos = @id", cnn)
                cmd.Parameters.AddWithValue("@id", DatosIngredientes(12, DatosIngredientes.CurrentRow.Index).Value)
                cmd.ExecuteNonQuery()
                cnn.Close()
                MessageBox.Show("Se ha eliminado el ajuste.")
                consultaingredientes()
            Else
                MessageBox.Show("No se puede eliminar el ajuste. Elimine primero los lotes de ingrediente usados en el ajuste.")
            End If
        End If
    End Sub


    Private Sub TxtTMezclado_Click(sender As System.Object, e As System.EventArgs) Handles TxtTMezclado.Click
        sender.SelectAll()
    End Sub

    Private Sub TxtTMezclado_GotFocus(sender As System.Object, e As System.EventArgs) Handles TxtTMezclado.GotFocus
        sender.SelectAll()
    End Sub

    ''' <summary>
    ''' Putting 0 into an emptied box raises TextChanged once more, but the text is then "0", so the
    ''' handler stops there and the field does not stay blank.
    ''' </summary>
    Private Sub TxtAjusteAguacate_TextChanged(sender As Object, e As System.EventArgs) Handles TxtAjusteAguacate.TextChanged
        If TxtAjusteAguacate.Text = "" Then
            TxtAjusteAguacate.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Fills the blank only when focus leaves the box, so the user can clear it while typing.
    ''' </summary>
    Private Sub TxtTMezclado_LostFocus(sender As Object, e As System.EventArgs) Handles TxtTMezclado.LostFocus
        If TxtTMezclado.Text = "" Then
            TxtTMezclado.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Sends rework in two steps: FrmPresentacionReproceso supplies the target presentation, then
    ''' FrmMaterialReproceso is prefilled from this form's labels and is opened only if a
    ''' presentation was chosen.
    ''' </summary>
    Private Sub BtnEnvRepro1_Click(sender As System.Object, e As System.EventArgs) Handles BtnEnvRepro1.Click
        Dim resp As MsgBoxResult = MsgBox("¿Deseas enviar Reproceso?", MsgBoxStyle.YesNo)
        If (resp = vbYes) Then
            ' Cleared first so that closing the picker without pressing its button leaves it
            ' empty, and the material dialog is then skipped.
            Presentacion = ""
            ' Must be set before ShowDialog, because the picker's Load handler queries by this id.
            FrmPresentacionReproceso.lblid.Text = LblIDMezcladora.Text
            FrmPresentacionReproceso.ShowDialog()
            FrmMaterialReproceso.LblCodigoEnvasado.Text = Presentacion

            With FrmMaterialReproceso
                referencia = ""
                .LblID.Text = LblIDMezcladora.Text
                .LblPresentacion.Text = LblFormulaEnvasado.Text
                .LblBtachEnvasado.Text = LblLoteEnvasado.Text
                .LblLibrasBatchEnvasado.Text = LblLibrasBatchEnvasado.Text
                .TxtLibrasPiezas.Text = TxtLibrasPiezas.Text
                .LblLibrasEnviadasT.Text = TxtReprocesoRemove.Text
                .LblLbsAdicionadasR.Text = TxtReprocesoAgregado.Text
                .TxtLibrasUtilizadas.Text = TxtLibrasUtilizadas.Text
                .LblMerma.Text = LblMerma.Text
                .cmbTReproceso.Text = "REPROCESO ENV. A CAMARAS"
                .CmbCanasto.Enabled = True
            End With
            ' Disposing after the dialog closes means the next access to the FrmMaterialReproceso
            ' default instance builds a new form.
            If Presentacion <> "" Then
                FrmMaterialReproceso.ShowDialog()
                FrmMaterialReproceso.Dispose()
            End If
        End If

    End Sub

    Private Sub BtnLotesAguacate_Click(sender As System.Object, e As System.EventArgs) Handles BtnLotesAguacate.Click
        FrmLotesAguacateMezcladora.ShowDialog()
    End Sub

    Private Sub BtnEliminar_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub TxtNPiezasenvasado_Click(sender As System.Object, e As System.EventArgs) Handles TxtNPiezasenvasado.Click
        sender.SelectAll()
    End Sub

    Private Sub TxtNPiezasenvasado_GotFocus(sender As System.Object, e As System.EventArgs) Handles TxtNPiezasenvasado.GotFocus
        sender.SelectAll()
    End Sub

    ''' <summary>
    ''' SelectAll after inserting 0 lets the next keystroke replace the zero instead of appending to
    ''' it.
    ''' </summary>
    Private Sub TxtNPiezasenvasado_TextChanged(sender As Object, e As System.EventArgs) Handles TxtNPiezasenvasado.TextChanged
        If TxtNPiezasenvasado.Text = "" Then
            TxtNPiezasenvasado.Text = 0
            TxtNPiezasenvasado.SelectAll()
        End If
    End Sub

    Private Sub BtnagregarMateriales_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub DatosPresentaciones_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub DatosMateriales_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub DatosIngredientes_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub TabIngredientes_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub RectangleShape7_Click(sender As System.Object, e As System.EventArgs) Handles RectangleShape7.Click

    End Sub

    Private Sub GroupEncabezado_Enter(sender As System.Object, e As System.EventArgs) Handles GroupEncabezado.Enter

    End Sub

    ''' <summary>
    ''' Lblpresentacionmateriales is filled by clicking a Resumen_Piezas row, so a row must be
    ''' picked before waste can be sent.
    ''' </summary>
    Private Sub btnPzasDesecho_Click(sender As System.Object, e As System.EventArgs) Handles btnPzasDesecho.Click
        If (Lblpresentacionmateriales.Text <> "") Then
            Dim resp As MsgBoxResult = MsgBox("¿Deseas enviar piezas a desecho?", MsgBoxStyle.YesNo)
            If (resp = vbYes) Then
                With FrmPiezasDesecho
                    referencia = ""
                    .LblID.Text = LblIDMezcladora.Text
                    .LblPresentacion.Text = Lblpresentacionmateriales.Text
                    .LblBtachEnvasado.Text = LblLoteEnvasado.Text
                End With
                FrmPiezasDesecho.ShowDialog()
            End If
        Else
            MsgBox("Selecciona la presentacion a desechar")
        End If
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        Dim formula As String
        formula = LblFormulaEnvasado.Text
        ' referencia is shared state set before the modal dialog opens; the rework and waste
        ' buttons reset it to an empty string before opening their dialogs.
        referencia = "MATERIALES"
        FrmIngredientesAdicion.ShowDialog()
    End Sub

    ''' <summary>
    ''' Uses the same guard as the ingredient deletion: a row is deleted only when column 2 is
    ''' empty, using the Lotificacion_materiales key in column 6, and consultamateriales reloads the
    ''' grid.
    ''' </summary>
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        Dim resp As MsgBoxResult = MsgBox("¿Deseas eliminar este material?", MsgBoxStyle.YesNo)
        If (resp = vbYes) Then
            If Me.DatosMateriales(2, Me.DatosMateriales.CurrentRow.Index).Value Is Nothing Then
                Dim cnn As New SqlClient.SqlConnection
                cnn.ConnectionString = conection
                cnn.Open()
                Dim cmd As New SqlClient.SqlCommand("delete from Lotificacion_materiales where Id_LotificacionMateriales = @id", cnn)
                cmd.Parameters.AddWithValue("@id", DatosMateriales(6, DatosMateriales.CurrentRow.Index).Value)
                cmd.ExecuteNonQuery()
                cnn.Close()
                MessageBox.Show("Se ha eliminado el material.")
                consultamateriales()
            Else
                MessageBox.Show("No se puede eliminar el material. Elimine primero los lotes utilizados.")
            End If
        End If
    End Sub

    Private Sub Resumen_Piezas_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Resumen_Piezas.CellContentClick

    End Sub

    ''' <summary>
    ''' Copies the clicked row's presentation and piece count into the labels, then looks up its
    ''' Envazado_lotes record by production id and presentation.
    ''' </summary>
    Private Sub Resumen_Piezas_Click(sender As System.Object, e As System.EventArgs) Handles Resumen_Piezas.Click
        If Resumen_Piezas.RowCount > 0 Then
            ' Column 0 is kept only when the query below returns no row; otherwise each row read
            ' overwrites it and the last one wins.
            referenciaInteger = Resumen_Piezas(0, Resumen_Piezas.CurrentRow.Index).Value
            Lblpresentacionmateriales.Text = Resumen_Piezas(1, Resumen_Piezas.CurrentRow.Index).Value
            Lblpiezasmateriales.Text = Resumen_Piezas(2, Resumen_Piezas.CurrentRow.Index).Value
            Dim cnn As New SqlClient.SqlConnection
            cnn.ConnectionString = conection
            cnn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT id_detallepresentacionpiezas FROM Envazado_lotes where id_Presentacionproduccion = @id and Presentacion = @presentacion", cnn)
            cmd.Parameters.AddWithValue("@id", CInt(LblIDMezcladora.Text))
            cmd.Parameters.AddWithValue("@presentacion", Lblpresentacionmateriales.Text)
            Dim dr As SqlClient.SqlDataReader
            dr = cmd.ExecuteReader()
            While dr.Read()
                referenciaInteger = dr(0)
            End While
            cnn.Close()
            ' consultamateriales runs only after referenciaInteger has its final value.
            consultamateriales()
        End If
    End Sub

    Private Sub GroupBox4_Enter(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub LblBatch_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub TxtTMezclado_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub LblPzastotales_Click(sender As System.Object, e As System.EventArgs) Handles LblPzastotales.Click

    End Sub

    Private Sub Panel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs)

    End Sub

    ''' <summary>
    ''' Passes the batch folio to FrmAdicionReproceso2 through its LblBatch label before opening it
    ''' modally.
    ''' </summary>
    Private Sub Button5_Click_2(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        With FrmAdicionReproceso2
            .LblBatch.Text = LblFolio.Text
        End With

        FrmAdicionReproceso2.ShowDialog()
    End Sub

    Private Sub TabPresentaciones_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Recalculates a presentation's loss when an Ajuste(LB) cell is edited: it reads the stored
    ''' row, adds the typed pounds to field 7 and writes the typed value and the new loss back.
    ''' </summary>
    Private Sub DatosPresentaciones_CellEndEdit(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DatosPresentaciones.CellEndEdit
        Dim inicio As Integer = 0
        Dim Pcantidad As Integer = 0
        Dim IDdetallePresentaciones As Integer = 0
        Dim nuevacantidad As Integer = 0
        Dim librasnetas As Decimal = 0
        Dim Merma As Decimal = 0
        Dim total As Decimal = 0
        Dim ajuste As Decimal = 0

        Try
            ' RowIndex is -1 for the header row, which is ignored.
            If e.RowIndex >= 0 Then
                Dim head As String = ""
                head = DatosPresentaciones.Columns(e.ColumnIndex).HeaderText

                If (head = "Ajuste(LB)") Then
                    inicio = e.RowIndex
                    ' The record key comes from column 0 of the current row; its text is converted
                    ' to Integer, so a non-numeric key raises the error that the outer Catch
                    ' reports.
                    IDdetallePresentaciones = DatosPresentaciones(0, DatosPresentaciones.CurrentRow.Index).Value.ToString()
                    ' Pcantidad is an Integer, so typed pounds are rounded to even: 2.5 becomes 2
                    ' and 3.5 becomes 4. Non-numeric text throws, and the outer Catch reports the
                    ' error.
                    Pcantidad = DatosPresentaciones(e.ColumnIndex, DatosPresentaciones.CurrentRow.Index).Value.ToString()
                    Try

                        Using con As New SqlClient.SqlConnection
                        con.ConnectionString = conection
                        con.Open()

                        ' Fields are read by ordinal (7, 10, 9, 11), so reordering the table's
                        ' columns changes what is read without raising an error. If no row
                        ' matches, all four values stay 0 and the new loss equals the typed
                        ' pounds.
                        Dim comando As New SqlClient.SqlCommand(" select * from Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion = '" & IDdetallePresentaciones & "' ", con)
                        Dim registro As SqlClient.SqlDataReader
                        ' If this read fails, the Catch below reports the error and leaves without
                        ' running the update.
                        registro = comando.ExecuteReader

                        While registro.Read
                            ' nuevacantidad is an Integer, so a fractional value in field 7 is
                            ' rounded here.
                            nuevacantidad = registro(7)
                            total = registro(10)
                            librasnetas = registro(9)
                            Merma = registro(11)
                        End While
                        End Using
                    Catch ex As Exception
                        MessageBox.Show("No se pudo leer el detalle de la presentación: " & ex.Message)
                        Exit Sub
                    End Try

                    ' Worked example: field 7 = 100 and Pcantidad = 5 give 105; total 120 minus
                    ' net 20 plus loss 3 gives 103; the new loss is 105 - 103 = 2.
                    nuevacantidad = nuevacantidad + Pcantidad
                    total = total - librasnetas + Merma
                    ajuste = nuevacantidad - total

                    ' The update uses a second connection, opened after the read connection has
                    ' been disposed.
                    Using cnn As New SqlClient.SqlConnection
                    cnn.ConnectionString = conection
                    cnn.Open()

                    ' Only AjusteAguacate and Merma change; the stored total and net pounds are
                    ' left as they were read.
                    Dim cmd As New SqlClient.SqlCommand(" update Detalle_PresentacionesProduccion set AjusteAguacate = '" & Pcantidad & "', Merma = '" & ajuste & "'  where Id_DetallePresentacionProduccion = '" & IDdetallePresentaciones & "' ", cnn)
                    cmd.ExecuteNonQuery()
                    End Using
                    ' Reloads after the update so the displayed row shows the stored values.
                    consulta_presentaciones()
                    consulta_Estatus_Mezcladora()
                End If

            End If
        Catch ex As Exception
            MessageBox.Show("No se pudo guardar el ajuste: " & ex.Message)
        End Try
    End Sub


End Class
