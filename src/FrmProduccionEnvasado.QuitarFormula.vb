' Manages the presentation grid of the packaging production form: deleting a packaged batch row,
' recalculating pounds and shrink when the piece or reprocess boxes change, and loading the
' selected row's details. Deletion first checks two traceability tables for linked rows. It then
' deletes the row's records and rewrites the production totals in one transaction, subtracting the
' batch's avocado share from the totals labels. Selecting a row copies grid columns into labels
' and fills the pieces grid, the summary grid and the presentation combo from the database, and
' ends with consultaingredientes. DatosPresentaciones cells are read by column index, so the
' grid's column order must stay fixed: 0 id, 1 formula name, 2 formula id, 3 batch lot, 4–6 pound
' components, 9–12 removed, added and used pounds and shrink.
Imports System.Data.SqlClient

Partial Public Class FrmProduccionEnvasado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the id of the selected presentation row; actualiza_Presentaciones reads it back with
    ''' CInt for every query it runs, so it must contain a whole number.
    ''' </summary>
    Friend WithEvents LblIDMezcladora As System.Windows.Forms.Label
    ''' <summary>
    ''' Shown in each pieces-grid row and passed to FrmCambiarMateriales as the product name.
    ''' </summary>
    Friend WithEvents LblFormulaEnvasado As System.Windows.Forms.Label

    ''' <summary>
    ''' Recalculates pounds in pieces, pounds used and shrink from the piece count, PublicLibras and
    ''' the reprocess pounds. Example: referencia "ONZAS", PublicLibras 8, 10 pieces gives 8/16*10 =
    ''' 5.00 lb in pieces; with 1.5 lb of reprocess the pounds used are 6.50, and a 20 lb batch
    ''' leaves 13.50 shrink.
    ''' </summary>
    Private Sub TxtReprocesoRemove_TextChanged(sender As Object, e As EventArgs)
        Dim Lbras As Decimal = 0
        ' Empty boxes are set to "0" first so the numeric conversions below never receive an empty
        ' string.
        If TxtNPiezasenvasado.Text = "" Then
            TxtNPiezasenvasado.Text = "0"
        End If
        If TxtReprocesoRemove.Text = "" Then
            TxtReprocesoRemove.Text = "0"
        End If
        If TxtLibrasPiezas.Text = "" Then
            TxtLibrasPiezas.Text = "0"
        End If
        If TxtLibrasUtilizadas.Text = "" Then
            TxtLibrasUtilizadas.Text = "0"
        End If
        If LblMerma.Text = "" Then
            LblMerma.Text = "0"
        End If
        ' With any other referencia (for example "REPROCESO1", set when the reprocess dialog
        ' opens), Lbras stays 0 and Format(0, "#.00") writes ".00".
        If referencia = "LIBRAS" Then
            ' The piece text is converted to a number implicitly, so text that is not numeric
            ' raises an exception here.
            Lbras = PublicLibras * TxtNPiezasenvasado.Text
        ElseIf referencia = "ONZAS" Then
            ' In the "ONZAS" case PublicLibras is divided by 16 before multiplying, which turns a
            ' per-piece weight in ounces into pounds.
            Lbras = (PublicLibras / 16) * TxtNPiezasenvasado.Text
        End If
        ' Copies the shared porcentaje into PorcentajeAguacate; the delete handler later
        ' overwrites it with the value read from Detalle_Formulas.
        PorcentajeAguacate = porcentaje
        TxtLibrasPiezas.Text = Format(Lbras, "#.00")

        TxtLibrasUtilizadas.Text = Format(Lbras + CDbl(TxtReprocesoRemove.Text), "#.00")

        ' Shrink is batch pounds minus pounds used, so it goes negative when more is used than the
        ' batch holds.
        LblMerma.Text = Format((CDbl(TxtlibrasBatch.Text) - CDec(TxtLibrasUtilizadas.Text)), "#.00")
    End Sub

    ''' <summary>
    ''' Enter is swallowed and turned into a TAB to move focus. Every key code, Enter included, goes
    ''' through Numeros, and a return of 0 discards the keystroke.
    ''' </summary>
    Private Sub TxtNPiezas_KeyPress1(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            Call SendKeys.Send("{TAB}")
        End If
        Dim Ascii As Short
        Ascii = Asc(e.KeyChar)
        Ascii = Numeros(Ascii)        'Solo numeros
        If Ascii = 0 Then e.Handled = True       'Descartar la pulsacion de teclas
    End Sub
    ''' <summary>
    ''' Uses the same arithmetic as TxtReprocesoRemove_TextChanged; a change to the formula in one
    ''' handler has to be copied to the other to keep the results consistent.
    ''' </summary>
    Private Sub TxtNPiezas_TextChanged(sender As Object, e As EventArgs)
        Dim Lbras As Decimal = 0
        If TxtNPiezasenvasado.Text = "" Then
            TxtNPiezasenvasado.Text = "0"
        End If
        If TxtReprocesoRemove.Text = "" Then
            TxtReprocesoRemove.Text = "0"
        End If
        If TxtLibrasPiezas.Text = "" Then
            TxtLibrasPiezas.Text = "0"
        End If
        If TxtLibrasUtilizadas.Text = "" Then
            TxtLibrasUtilizadas.Text = "0"
        End If
        If LblMerma.Text = "" Then
            LblMerma.Text = "0"
        End If
        If referencia = "LIBRAS" Then

            Lbras = PublicLibras * TxtNPiezasenvasado.Text
        ElseIf referencia = "ONZAS" Then
            Lbras = (PublicLibras / 16) * TxtNPiezasenvasado.Text
        End If
        PorcentajeAguacate = porcentaje
        TxtLibrasPiezas.Text = Format(Lbras, "#.00")

        TxtLibrasUtilizadas.Text = Format(Lbras + CDbl(TxtReprocesoRemove.Text), "#.00")

        LblMerma.Text = Format((CDbl(TxtlibrasBatch.Text) - CDec(TxtLibrasUtilizadas.Text)), "#.00")


    End Sub

    ''' <summary>
    ''' Deletes the selected presentation only when neither traceability check finds linked rows. It
    ''' then removes its records and subtracts its avocado pounds from the production totals, both
    ''' in the database and on the form's labels.
    ''' </summary>
    Private Sub BtnQuitarFormula_Click_1(sender As Object, e As EventArgs) Handles BtnQuitarFormula.Click

        Dim PulpaO As Decimal = 0
        Dim PulpaU As Decimal = 0
        Dim resultadoPERD As Integer = 0
        Dim FechaLote As Date
        Dim Refer As String = ""
        Dim SumaRP As Decimal = 0
        Dim TotalComsumo As Decimal = 0
        Dim MerAgr As Decimal = 0
        Dim PorMer As Decimal = 0
        Dim AguacateUtilizado As Decimal = 0
        Dim NuevoAguacateU As Decimal = 0
        Dim PulpaUtilizado As Decimal = 0
        Dim PulpaReal As Decimal = 0
        Dim FormulaMerma As String = ""
        Dim PorAguacate As Decimal = 0
        Dim Lotificacion As Integer = 0
        Dim Idformula As Integer = 0
        Dim LibBatch As Decimal = 0
        Dim LibEnvasadas As Decimal = 0
        Dim NPiezas As Integer = 0
        Dim Merma As Decimal = 0

        ' With an empty grid nothing happens; below, CurrentRow is used without a further check.
        If DatosPresentaciones.RowCount > 0 Then

            Dim respuesta As MsgBoxResult = MsgBox("¿Deseas eliminar este registro?", MsgBoxStyle.YesNo)
            If respuesta = MsgBoxResult.Yes Then 'VERIFICAMOS QUE EXISTA UN REGISTRO Y DESEE ELIMINAR 

                ' The shared totals are reset so values left from an earlier deletion are not
                ' subtracted again.
                DPulpaObtenida = 0
                DAguacateMaduroUtilizado = 0
                Lotificacion = DatosPresentaciones(0, DatosPresentaciones.CurrentRow.Index).Value 'VARIABLE DEL ID DEL ENVASADO DEL BATCH, ES DECIR LA MEZCLADORA SU ID
                Idformula = DatosPresentaciones(2, DatosPresentaciones.CurrentRow.Index).Value 'VARIABLE DEL ID DE LA FORMULA CON LA QUE SE TRABAJO
                FormulaMerma = DatosPresentaciones(3, DatosPresentaciones.CurrentRow.Index).Value 'VARIABLE DEL LOTE DEL BATCH
                MerAgr = DatosPresentaciones(5, DatosPresentaciones.CurrentRow.Index).Value
                ' Consumption is column 4 plus column 5, and the avocado percentage is applied to
                ' that sum. Column 6 (PorMer) is added later without the percentage. Example: 100
                ' + 10 = 110 at 40% gives 44, plus a column 6 value of 3 gives 47.
                TotalComsumo = DatosPresentaciones(4, DatosPresentaciones.CurrentRow.Index).Value + MerAgr
                PorMer = DatosPresentaciones(6, DatosPresentaciones.CurrentRow.Index).Value

                Dim ConPer As New SqlConnection 'CONEXIÓN PARA CONSULTAR SI SE EJECUTO ALGUNA ACCION DE REPROCESO A TRAVES DEL BATCH QUE SE QUIERE REALIZAR
                ConPer.ConnectionString = conection
                ConPer.Open()
                ' Counts Detalle_LotificacionProductos rows reached through the
                ' Lotificacion_Productos rows of this presentation; any count other than zero
                ' blocks the deletion.
                Dim SqlTc As New SqlCommand("SELECT count(*) FROM Detalle_LotificacionProductos where Id_LotificacionProducto in (SELECT Id_LotificacionProductos FROM Lotificacion_Productos where Id_DetallePresentacionesProduccion = " & Lotificacion & ")", ConPer)
                Dim rsTc As Integer
                rsTc = SqlTc.ExecuteScalar
                ConPer.Close()
                If rsTc = 0 Then
                    'TRAZABILIDAD VALIDA SI EN LA MEZCLADORA NO SE ENVASO NINGUN BATCH, SI SE ENVASO CON ALGUNO LOTE, NO SE PUEDE ELIMINAR
                    'RETURN LA VARIABLE rsTc 0 SI TODO ESTA DESCARCADO DEL BATCH Y PUEDE TRABAJAR SOBRE EL
                    'IN CASO DE QUE TENGA TRAZABILIDAD, QUIERE DECIR QUE SE AAGREGO UN LOTE O VARIOS A ESA PRESENTACION, Y QUIERE DECIR
                    'QUE No ES VALIDO ELIMINAR ESTA PRESENTACION

                    Dim ConPermed As New SqlConnection  'CONEXIÓN PARA VALIDAR SI SE EJECUTO ALGUNA ACCION DE MEDIDA SOBRE ESTE
                    ConPermed.ConnectionString = conection
                    ConPermed.Open()
                    ' Second check: any Reproceso_Agregado row for this presentation also blocks
                    ' the deletion.
                    Dim SqlTcMed As New SqlCommand("SELECT count(*) FROM Reproceso_Agregado where Id_presentacionproduccion = " & Lotificacion & "", ConPermed)
                    Dim rsTcmed As Integer
                    rsTcmed = SqlTcMed.ExecuteScalar
                    ConPermed.Close()
                    If rsTcmed = 0 Then
                        'RETORNA si no se ha ejecutado ninguna accion sobre este batch en medidas, es decir no se selecciono nada para agregar
                        'RETURN LA VARIABLE rsTcmed 0 SI TODO ESTA DESCARCADO DE LA MEDIDA LOTIFICACIONES, BD Reproceso_Agregado
                        'IN CASO DE QUE TENGA TRAZABILIDAD, QUIERE DECIR QUE SE AGREGO UN LOTE O VARIOS A ESA PRESENTACION, Y QUIERE DECIR
                        'QUE No ES VALIDO ELIMINAR ESTA PRESENTACION

                        Dim SbatchPro As Integer = 0 'INICIAMOS VARIABLES PARA SELECCIONAR LOS DATOS DEL LOTE EN LA BD DE LotificacionProductos 
                        Dim SbatchFormula As Decimal = 0
                        Dim SMerma As Decimal = 0
                        Dim cn As New SqlConnection  'EJECUTAMOS CONEXIÓN Y COMANDO DELETE PARA ELIMINAR UN REGISTRO 
                        Dim Tr As SqlTransaction = Nothing
                        ' The four totals labels are saved before they change so the Catch block
                        ' can restore them if the transaction is rolled back.
                        Dim PulpaPrev As String = LblPulpaUTotal.Text
                        Dim AguacatePrev As String = LblAguacateULB.Text
                        Dim RenCPrev As String = LblRenCIng.Text
                        Dim RenSPrev As String = LblRendSIng.Text
                        Try


                            cn.ConnectionString = conection
                            cn.Open()
                            Tr = cn.BeginTransaction()
                            ' The child rows in Lotificacion_Productos and
                            ' Detalle_PresentacionesPiezas are deleted before the parent
                            ' Detalle_PresentacionesProduccion row. The three deletes and the
                            ' Produccion update share one transaction, which the Catch rolls
                            ' back if any step fails.
                            Dim Sql As New SqlCommand("DELETE FROM Lotificacion_Productos WHERE Id_detallepresentacionesproduccion = " & Lotificacion & "", cn, Tr)
                            Sql.ExecuteNonQuery()
                            Sql = New SqlCommand("DELETE FROM Detalle_PresentacionesPiezas WHERE Id_PresentacionProduccion = " & Lotificacion & "", cn, Tr)
                            Sql.ExecuteNonQuery()
                            Sql = New SqlCommand("DELETE FROM Detalle_PresentacionesProduccion WHERE Id_DetallePresentacionProduccion = " & Lotificacion & "", cn, Tr)
                            Sql.ExecuteNonQuery()

                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            'Obtenemos la consulta para obtener el porcentaje de Aguacate de la formula
                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            Dim PorcentajeAguaC As New SqlConnection
                            PorcentajeAguaC.ConnectionString = conection
                            PorcentajeAguaC.Open()
                            ' Reads the formula's avocado percentage for product ids 1 and 1027 on
                            ' a separate connection. When several rows match, the last one read
                            ' wins. When none match, PorcentajeAguacate keeps whatever value it
                            ' already had.
                            Dim comandoPor As New SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = " & Idformula & " and Id_producto in (1, 1027) ", PorcentajeAguaC)
                            Dim readerPor As SqlDataReader
                            readerPor = comandoPor.ExecuteReader
                            While readerPor.Read
                                ' Column 3 of Detalle_Formulas is read by position as the
                                ' percentage.
                                PorcentajeAguacate = readerPor(3)
                            End While
                            PorcentajeAguaC.Close()
                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 
                            'REALIZAMOS CONSULTA DE SELECT PARA OBTENER EL PORCENTAJE Y REGRESAR LAS LIBRAS DE AGUACATE
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                            Dim AguacateMadUti As Decimal = 0

                            ' When consumption or percentage is zero or negative, AguacateMadUti
                            ' stays 0 and only the column 6 pounds are subtracted.
                            If TotalComsumo > 0 And PorcentajeAguacate > 0 Then
                                ' Format with "#.##" rounds to two decimals as text, and the text
                                ' is converted back to Decimal when it is added.
                                AguacateMadUti = AguacateMadUti + Format((TotalComsumo * PorcentajeAguacate) / 100, "#.##")
                            End If

                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            'REGRESAMOS LA PULPA UTILIZADA AL FINAL
                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            DAguacateMaduroUtilizado = AguacateMadUti + PorMer
                            ' Pulp obtained is set equal to avocado used, so both totals labels
                            ' drop by the same amount.
                            DPulpaObtenida = DAguacateMaduroUtilizado


                            'EJECUTAMOS CALCULOS PARA REALIZAR EL DESCUENTO DEL RESUMEN DE PIEZAS ENVASADAS
                            LblPulpaUTotal.Text = Format(CDec(LblPulpaUTotal.Text) - DPulpaObtenida, "0.##")
                            LblAguacateULB.Text = Format(CDec(LblAguacateULB.Text) - DAguacateMaduroUtilizado, "0.##")

                            ' The with-ingredients yield is the removed pounds divided by
                            ' LblTotalLbs, times 100. Example: 47 / 200 * 100 = 23.5. A zero on
                            ' either side sets "0" and avoids dividing by zero.
                            If DPulpaObtenida <> 0 And CDec(LblTotalLbs.Text) <> 0 Then
                                LblRenCIng.Text = Format(DPulpaObtenida / CDec(LblTotalLbs.Text) * 100, "#.##")
                            Else : LblRenCIng.Text = "0"
                            End If

                            ' The without-ingredients yield uses the same formula with
                            ' DAguacateMaduroUtilizado; both yields are equal because the two
                            ' amounts are set equal above.
                            If DAguacateMaduroUtilizado <> 0 And CDec(LblTotalLbs.Text) <> 0 Then
                                LblRendSIng.Text = Format(DAguacateMaduroUtilizado / CDec(LblTotalLbs.Text) * 100, "#.##")
                            Else : LblRendSIng.Text = "0"
                            End If

                            ' Writes the recalculated labels back to the Produccion row for the
                            ' current folio, inside the same transaction as the deletes, and sets
                            ' both shrink columns to 0.
                            Dim Cm As New SqlCommand("UPDATE Produccion" _
                                & " SET" _
                               & " Pulpa_UtilizadaLB = " & CDec(LblPulpaUTotal.Text) & "," _
                               & " Aguacate_UtilizadoLB = " & CDec(LblAguacateULB.Text) & "," _
                               & " Merma_AguacateKG = " & (0) & "," _
                               & " Merma_AguacateLB = " & (0) & "," _
                               & " RendimientoCIngredientes = " & CDec(LblRenCIng.Text) & ", " _
                                & "RendimientoSIngredientes = " & CDec(LblRendSIng.Text) & "" _
                               & " where Folio_Produccion = @Folio", cn, Tr)
                            Cm.Parameters.AddWithValue("@Folio", LblFolio.Text)
                            Cm.ExecuteNonQuery()
                            ' Nothing is made permanent until this commit; an exception on any
                            ' earlier statement leads to the rollback in the Catch block.
                            Tr.Commit()

                            ' The grid row is removed only after all database steps succeed. On
                            ' an exception before the commit it stays, and the totals labels are
                            ' put back.
                            DatosPresentaciones.Rows.Remove(DatosPresentaciones.CurrentRow)
                            ' After a successful commit the form is refreshed: the ingredient and
                            ' material grids are re-formatted, the tab control is enabled again,
                            ' the input boxes are cleared and the mixer status is queried again.
                            formato_Ingredientes()
                            formato_materiales()
                            TabControl1.Enabled = True
                            MsgBox("Registro eliminado correctamente", MsgBoxStyle.OkOnly)
                            BtnFormula.Focus()
                            Call limpiacajascuerpo()
                            consulta_Estatus_Mezcladora()

                        Catch ex As Exception
                            ' The rollback runs only when a transaction was started and is still
                            ' open; after Commit, Tr.Connection is Nothing. An exception in the
                            ' refresh steps after the commit therefore leaves the rows deleted and
                            ' the labels showing the new totals.
                            If Tr IsNot Nothing AndAlso Tr.Connection IsNot Nothing Then
                                Tr.Rollback()
                                LblPulpaUTotal.Text = PulpaPrev
                                LblAguacateULB.Text = AguacatePrev
                                LblRenCIng.Text = RenCPrev
                                LblRendSIng.Text = RenSPrev
                            End If
                            MsgBox(ex.Message)
                        Finally
                            ' The connection is closed on every path, including failures.
                            cn.Close()
                        End Try


                    Else 'retorna si no se ha ejecutado ninguna accion sobre este batch, es decir no se selecciono nada para agregar
                        ' Reached when Reproceso_Agregado has rows for this presentation.
                        MsgBox("No es posible eliminar este registro por que ya tiene movimientos de Reproceso", MsgBoxStyle.Critical)
                    End If
                Else
                    ' Reached when lot traceability rows exist for this presentation.
                    MsgBox("No es posible eliminar este registro por que ya tiene movimientos de Trazabilidad", MsgBoxStyle.Critical)
                End If
            End If
        End If  'Termina la validación de que exista dato para eliminar

    End Sub

#Region "VALIDACIONES CAMPOS DE TEXTO MENU INGREDIENTES"


    ''' <summary>
    ''' Enter moves focus like a TAB; every other key passes through LetrasNumeros, and a return of
    ''' 0 discards it.
    ''' </summary>
    Private Sub LblBatch_KeyPress1(sender As Object, e As KeyPressEventArgs) Handles LblBatch.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            Call SendKeys.Send("{TAB}")
        End If
        Dim Ascii As Short
        Ascii = Asc(e.KeyChar)
        Ascii = LetrasNumeros(Ascii)
        If Ascii = 0 Then e.Handled = True       'Descartar la pulsacion de teclas
    End Sub

    
#End Region

    ''' <summary>
    ''' Opens the material change dialog only when the "CHANGE MATERIAL" column is clicked and cell
    ''' 2 of that row is empty; once cell 2 has a value, the change is refused.
    ''' </summary>
    Private Sub DatosMateriales_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosMateriales.CellClick

        If DatosMateriales.Columns(e.ColumnIndex).Name = "CHANGE MATERIAL" Then
            If DatosMateriales.Rows(e.RowIndex).Cells(2).Value Is Nothing Then

                Dim respuesta As MsgBoxResult = MsgBox("¿Deseas cambiar el material a utilizar?", MsgBoxStyle.YesNo)
                If respuesta = MsgBoxResult.Yes Then
                    ' The default instance of FrmCambiarMateriales receives the lot, the product
                    ' and the material from column 0 before it opens as a modal dialog.
                    With FrmCambiarMateriales
                        .LblLote.Text = LblLoteEnvasado.Text
                        .LblProducto.Text = LblFormulaEnvasado.Text
                        .LblMaterial.Text = DatosMateriales(0, e.RowIndex).Value
                    End With
                    FrmCambiarMateriales.ShowDialog()
                End If
            Else
                MessageBox.Show("No es posible cambiar el material si ya hay lotes asignados. Elimina primero los lotes", "Error",
                                 MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If



    End Sub


    ''' <summary>
    ''' Clicking the ADDREPROCESO column opens FrmLotesReproceso2 for the current row, after setting
    ''' the shared referencia and folio. Because referencia becomes "REPROCESO1", the pound
    ''' calculations in the text-changed handlers return 0 until referencia is set again.
    ''' </summary>
    Private Sub DatosPresentaciones_CellClick1(sender As Object, e As DataGridViewCellEventArgs) Handles DatosPresentaciones.CellClick

        If DatosPresentaciones.Columns(e.ColumnIndex).Name = "ADDREPROCESO" Then
            Dim respuesta As MsgBoxResult = MsgBox("¿Deseas agregar Reproceso?", MsgBoxStyle.YesNo)
            If respuesta = MsgBoxResult.Yes Then
                With FrmLotesReproceso2
                    referencia = "REPROCESO1"
                    ' Values are taken from CurrentRow, not from e.RowIndex, so they belong to
                    ' whichever row is current when the click is handled.
                    .LblID.Text = DatosPresentaciones(0, DatosPresentaciones.CurrentRow.Index).Value
                    folio = LblFolio.Text
                    .LblCodigo.Text = DatosPresentaciones(2, DatosPresentaciones.CurrentRow.Index).Value
                    .LblBatch.Text = DatosPresentaciones(3, DatosPresentaciones.CurrentRow.Index).Value
                    ' Batch pounds are the sum of columns 4, 5 and 6; for example 100 + 10 + 3 =
                    ' 113.
                    .LblLibrasBatchEnvasado.Text = CDec(DatosPresentaciones(4, DatosPresentaciones.CurrentRow.Index).Value) + CDec(DatosPresentaciones(5, DatosPresentaciones.CurrentRow.Index).Value) + CDec(DatosPresentaciones(6, DatosPresentaciones.CurrentRow.Index).Value)
                    .TxtLibrasPiezas.Text = DatosPresentaciones(8, DatosPresentaciones.CurrentRow.Index).Value
                    .LblLibrasRemove.Text = DatosPresentaciones(9, DatosPresentaciones.CurrentRow.Index).Value
                    .TxtLibrasAgregadas.Text = DatosPresentaciones(10, DatosPresentaciones.CurrentRow.Index).Value
                    .TxtLibrasUtilizadas.Text = DatosPresentaciones(11, DatosPresentaciones.CurrentRow.Index).Value
                    .LblMerma.Text = DatosPresentaciones(12, DatosPresentaciones.CurrentRow.Index).Value
                End With

                FrmLotesReproceso2.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every click on the grid reloads the details of the current row.
    ''' </summary>
    Private Sub DatosPresentaciones_Click1(sender As Object, e As EventArgs) Handles DatosPresentaciones.Click
        actualiza_Presentaciones()
    End Sub

    ''' <summary>
    ''' Loads the selected presentation: it copies grid values into labels and fills the pieces
    ''' grid, the summary grid and the presentation combo from the database. Sbatch is set and
    ''' consultaingredientes is called last.
    ''' </summary>
    Private Sub actualiza_Presentaciones()
        If DatosPresentaciones.RowCount > 0 Then
            Dim pzasdisponibles As Integer = 0
            formato_prentacionesenvasado()
            formato_ResumentPiezas()
            ' The combo is cleared first so that repeated clicks do not pile up duplicate entries.
            CmbPresentacionPzas.Items.Clear()
            LblIDMezcladora.Text = DatosPresentaciones(0, DatosPresentaciones.CurrentRow.Index).Value
            LblIdFormula.Text = DatosPresentaciones(2, DatosPresentaciones.CurrentRow.Index).Value
            LblFormulaEnvasado.Text = DatosPresentaciones(1, DatosPresentaciones.CurrentRow.Index).Value
            LblLoteEnvasado.Text = DatosPresentaciones(3, DatosPresentaciones.CurrentRow.Index).Value
            ' Uses the same three-column sum as the reprocess dialog, so both show the same batch
            ' pounds.
            LblLibrasBatchEnvasado.Text = CDec(DatosPresentaciones(4, DatosPresentaciones.CurrentRow.Index).Value) + CDec(DatosPresentaciones(5, DatosPresentaciones.CurrentRow.Index).Value) + CDec(DatosPresentaciones(6, DatosPresentaciones.CurrentRow.Index).Value)
            TxtReprocesoAgregado.Text = DatosPresentaciones(10, DatosPresentaciones.CurrentRow.Index).Value
            TxtReprocesoRemove.Text = DatosPresentaciones(9, DatosPresentaciones.CurrentRow.Index).Value
            TxtLibrasUtilizadas.Text = DatosPresentaciones(11, DatosPresentaciones.CurrentRow.Index).Value
            LblMerma.Text = DatosPresentaciones(12, DatosPresentaciones.CurrentRow.Index).Value
            Dim EnvsadoP As New SqlConnection
            EnvsadoP.ConnectionString = conection
            EnvsadoP.Open()
            ' Each Detalle_PresentacionesPiezas row becomes a pieces-grid row; column 5 is shown
            ' as a dd-MM-yyyy date, and the formula, lot and batch pounds come from the labels
            ' just set.
            Dim EnvasadoPiezas As New SqlCommand("SELECT * FROM Detalle_PresentacionesPiezas where Id_PresentacionProduccion = " & CInt(LblIDMezcladora.Text) & "", EnvsadoP)
            Dim readerEnvasadoP As SqlDataReader
            readerEnvasadoP = EnvasadoPiezas.ExecuteReader
            While readerEnvasadoP.Read
                Datos_PEnvasado.Rows.Add(readerEnvasadoP(0), Format(readerEnvasadoP(5), "dd-MM-yyyy"), LblFormulaEnvasado.Text,
                                         readerEnvasadoP(4), LblLoteEnvasado.Text, LblLibrasBatchEnvasado.Text, readerEnvasadoP(2), readerEnvasadoP(3),
                                         readerEnvasadoP(6), readerEnvasadoP(7), readerEnvasadoP(8), readerEnvasadoP(9))
                pzasdisponibles = pzasdisponibles + readerEnvasadoP(2)
            End While
            readerEnvasadoP.Close()
            EnvsadoP.Close()

            Dim Mostrar As New SqlConnection
            Mostrar.ConnectionString = conection
            Mostrar.Open()
            ' The summary is filled only when Envazado_lotes has rows for this presentation.
            Dim MostrarEnvasadoMaquina As New SqlCommand("SELECT count(*)   FROM Envazado_lotes where Id_PresentacionProduccion = " & CInt(LblIDMezcladora.Text) & "", Mostrar)
            Dim total As Integer
            total = MostrarEnvasadoMaquina.ExecuteScalar
            If total <> 0 Then
                MostrarEnvasadoMaquina = New SqlCommand("SELECT id_envasado, Pzas_Envazadas,  Presentacion,  HoraIniEnvasado,HoraFinEnvasado,TiempoEnvasado FROM Envazado_lotes where Id_PresentacionProduccion = " & CInt(LblIDMezcladora.Text) & " order by Presentacion DESC", Mostrar)
                Dim Mostrar_readerEM As SqlDataReader
                Mostrar_readerEM = MostrarEnvasadoMaquina.ExecuteReader()
                While Mostrar_readerEM.Read()
                    ' The fourth cell starts empty and is filled below with the pounds sent for
                    ' that presentation.
                    Resumen_Piezas.Rows.Add(Mostrar_readerEM(0), Mostrar_readerEM(2), Mostrar_readerEM(1), "")
                End While
                Mostrar_readerEM.Close()
                'PROCESO DE CONSULTA PARA CONSULTAR E IMPRIMIR LAS PIEZAS RESTANTES POR PRESENTAICON DE PRODUCCION
                Dim Mostraru As New SqlConnection
                Mostraru.ConnectionString = conection
                Mostraru.Open()

                'almacenamos en la variable total1 todas las pzas restantes
                Dim Mostrar_PiezaUt As New SqlCommand("SELECT  Presentacion, sum(librasenviadas)  FROM Detalle_PresentacionesPiezas where Id_PresentacionProduccion = " & CInt(LblIDMezcladora.Text) & " group by Presentacion ORDER BY Presentacion DESC", Mostraru)
                Dim readerUtilizados As SqlDataReader
                readerUtilizados = Mostrar_PiezaUt.ExecuteReader()
                While readerUtilizados.Read()
                    For Each filaRes As DataGridViewRow In Resumen_Piezas.Rows
                        If Convert.ToString(filaRes.Cells(1).Value) = Convert.ToString(readerUtilizados(0)) Then filaRes.Cells(3).Value = readerUtilizados(1)
                    Next
                End While
                Mostraru.Close()

            End If
            Mostrar.Close()


            Dim inPr1 As New SqlConnection
            inPr1.ConnectionString = conection
            inPr1.Open()
            ' Lists each distinct quantity and unit pair for the formula id, written as "quantity
            ' unit", ordered by unit name descending.
            Dim cmdPr1 As New SqlCommand("select distinct cantidad, cu.Unidad_Medida from Catalogo_Presentaciones CP inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida = cu.Id_UnidadMedida  where Id_Paquete = " & CInt(LblIdFormula.Text) & " order by Unidad_Medida desc", inPr1)
            Dim lastreaderNN1 As SqlDataReader
            lastreaderNN1 = cmdPr1.ExecuteReader

            While lastreaderNN1.Read
                Me.CmbPresentacionPzas.Items.Add(lastreaderNN1(0) & " " & lastreaderNN1(1))
            End While
            inPr1.Close()

            Dim inPr As New SqlConnection
            inPr.ConnectionString = conection
            inPr.Open()
            ' Reads the stored presentation row by column position (10 pounds in pieces, 16 pounds
            ' used, 17 shrink, 8 total pieces). It overwrites the used pounds and shrink copied
            ' from the grid above.
            Dim cmdPr As New SqlCommand("SELECT * FROM Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion = " & CInt(LblIDMezcladora.Text) & "", inPr)
            Dim lastreaderNN As SqlDataReader
            lastreaderNN = cmdPr.ExecuteReader
            While lastreaderNN.Read
                Me.TxtLibrasPiezas.Text = lastreaderNN(10)
                Me.TxtLibrasUtilizadas.Text = lastreaderNN(16)
                Me.LblMerma.Text = lastreaderNN(17)
                Me.LblPzastotales.Text = lastreaderNN(8)
            End While
            inPr.Close()

            ' Sbatch has to hold the lot before consultaingredientes runs.
            Sbatch = DatosPresentaciones(3, DatosPresentaciones.CurrentRow.Index).Value
            consultaingredientes()
        End If 'valida si hay datos en el grid de datospresentaciones

    End Sub

End Class
