' Adds one packaging presentation to the open production: the button handler checks that the
' required fields are filled and that no detail row with the same formula, batch and production
' date exists, then inserts a Detalle_PresentacionesProduccion row and shows it in
' DatosPresentaciones. It then adds this batch's avocado and pulp to running totals held in
' labels, recomputes the yield percentages and writes them to the Produccion row. It also inserts
' one Lotificacion_Productos row per ingredient grid row, linked to the new detail id, and stores
' each lot id in grid column 12. The ingredient double-click handler later passes that column 12
' id to FrmLotes. The other handlers show the delete-ingredient button by row color, switch to the
' materials tab, and filter keys in the avocado adjustment box.
Imports System.Data.SqlClient
Partial Public Class FrmProduccionEnvasado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each step runs only after the previous one succeeds in order: duplicate check, detail
    ''' insert, totals update, then ingredient lots. The lots need the detail id that the insert
    ''' returns.
    ''' </summary>
    Private Sub BtnAgregarPresentacion_Click(sender As Object, e As EventArgs) Handles BtnAgregarPresentacion.Click
        Dim LibNec, LibProc, LibFalt, Prestemp As Decimal
        LibNec = 0
        LibProc = 0
        Dim NumeroPresentacion As Integer = 0
        Dim NombrePresentacion As String = ""
        Dim ProduciculaCantidad As Decimal = 0
        Dim Pro_Teminado As Integer = 0
        Dim Pro_Reproceso As Integer = 0
        Dim InsumIngTEM As Decimal = 0
        Dim InsumIngReb As Decimal = 0
        Dim InsumuTot As Decimal = 0
        Dim pasta As Integer = 0
        Dim AH2 As Integer = 0
        Dim UnidadProd As Decimal = 0
        Dim PzaProd As Decimal = 0
        Dim CajaProd As Decimal = 0
        Dim TLleno As String = ""
        Dim TLle As Integer = 0
        Dim Mezcladora As Integer = 0
        Dim Prod As Integer = 0
        Dim HrIni, HrFin As Date
        '*******************************hora llenado  y pesoneto *****************************
        Dim HrLloteI, HrLlenadoInicio, HrLlenadoFin As Date
        Dim THrLlenHrs, THrlleMins, TotalHrsllenado As Integer
        THrLlenHrs = 0
        THrlleMins = 0
        TotalHrsllenado = 0
        HrLloteI = FechaLotificacion.Text
        ' Turning the picker value into a long time string and back keeps only the time of day,
        ' placed on the current date. Start and end can then be compared without regard to the
        ' picker dates.
        HrLlenadoInicio = Dtinillenado.Value.ToLongTimeString
        HrLlenadoFin = DTFinllenado.Value.ToLongTimeString
        ' An end time earlier than the start means the fill ran past midnight. For example, 23:50
        ' to 00:10 becomes 00:10 the next day, a 20-minute fill rather than a negative one.
        If HrLlenadoFin < HrLlenadoInicio Then
            HrLlenadoFin = HrLlenadoFin.AddDays(1)
        End If
        ' These DateDiff calls give the whole hours, whole minutes and whole seconds of the full
        ' span. The minutes figure is not the leftover after the hours are taken out.
        THrLlenHrs = DateDiff(DateInterval.Hour, HrLlenadoInicio, HrLlenadoFin)
        THrlleMins = DateDiff(DateInterval.Minute, HrLlenadoInicio, HrLlenadoFin)
        Dim THrlleSegs As Integer = DateDiff(DateInterval.Second, HrLlenadoInicio, HrLlenadoFin)

        ' TotalHrsllenado starts at zero, so after this line it holds the fill time in seconds,
        ' not hours.
        TotalHrsllenado = TotalHrsllenado + THrlleSegs
        THrlleSegs = THrlleSegs Mod 60

        ' TLleno joins whole minutes and leftover seconds with a dot. For example, 10:00:00 to
        ' 10:02:05 gives 2 minutes and 125 seconds, so 125 Mod 60 = 5 and TLleno is "2.05". The
        ' same text goes into TiempoLlenado and the grid.
        TLleno = THrlleMins & "." & Format(THrlleSegs, "00")

        TLle = THrlleMins + TLle
        ' Splits the total seconds into hours, minutes and seconds. For example, 3725 seconds
        ' gives 1 hour, 3725 - 3600 = 125 so 2 minutes, and 3725 - 3720 = 5 seconds.
        Dim Horas2 As Integer = Math.Floor(TotalHrsllenado / 3600)
        Dim Minutos2 As Integer = Math.Floor((TotalHrsllenado - (Horas2 * 3600)) / 60)
        Dim Segundos2 As Integer = TotalHrsllenado - ((Horas2 * 3600) + (Minutos2 * 60))

        'aqui inicia el proceso
        If TxtFormula.Text <> "" And LblBatch.Text <> "" And TxtlibrasBatch.Text <> "" And TxtNPiezasenvasado.Text <> "" And CDbl(TLleno) > 0 And TxtTMezclado.Text <> "" And CmbTipoFruta.Text <> "" Then
            Dim valido As Boolean = False
            Dim conexion As New SqlConnection
            conexion.ConnectionString = conection
            conexion.Open()
            ' Counts detail rows with this formula, batch and production date; a count above zero
            ' marks the lot as a duplicate. The date is compared as a yyyy-MM-dd string built from
            ' the lotification date.
            Dim lectura As New SqlCommand("select count(id_detallePresentacionProduccion)Lotes from Detalle_PresentacionesProduccion where Id_Formula=" & referenciaInteger & " and No_Batch=@NoBatch and fecha_produccion =@FechaProduccion", conexion)
            lectura.Parameters.AddWithValue("@NoBatch", LblBatch.Text)
            lectura.Parameters.AddWithValue("@FechaProduccion", Format(HrLloteI, "yyyy-MM-dd"))
            Dim registro As SqlDataReader = lectura.ExecuteReader()
            While registro.Read()
                If registro.Item(0) > 0 Then
                    valido = True
                End If
            End While
            conexion.Close()
            If valido = False Then
                Dim IngrEnvas As Decimal
                IngrEnvas = CDec(TxtlibrasBatch.Text) + CDec(TxtAjusteAguacate.Text) + CDec(TxtPulpaConservacion.Text)
                Sbatch = LblBatch.Text
                codigopresentacion = TxtCodigo.Text
                Dim FechaProd As Date
                FechaProd = FechaLotificacion.Text
                Dim idpresentacion As Integer
                idpresentacion = referenciaInteger
                Dim conexion2 As New SqlClient.SqlConnection
                conexion2.ConnectionString = conection
                conexion2.Open()
                ' Reads the formula lines for products 1 and 1027. The loop keeps the fourth
                ' column of the last row read as PorcentajeAguacate. If no row matches, the
                ' earlier value stays.
                Dim lectura2 As New SqlClient.SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = " & referenciaInteger & " and Id_producto in (1, 1027) ", conexion2)
                Dim registro2 As SqlClient.SqlDataReader = lectura2.ExecuteReader()

                While registro2.Read()
                    PorcentajeAguacate = registro2.Item(3)
                End While
                conexion2.Close()
                Dim TipoFruta As Integer = 0
                ' Any fruit type text other than these two leaves TipoFruta at 0, the same as
                ' CONVENCIONAL.
                If CmbTipoFruta.Text = "CONVENCIONAL" Then
                    TipoFruta = 0
                ElseIf CmbTipoFruta.Text = "ORGÁNICO" Then
                    TipoFruta = 1
                End If
                Dim conexion9 As New SqlConnection
                conexion9.ConnectionString = conection
                conexion9.Open()
                ' The pulp column takes this batch's pulp, batch pounds plus adjustment, as
                ' computed further down. Packaging times, yields and the A1 to A3 columns are
                ' stored as zero or blank here.
                Dim registrar As New SqlCommand("INSERT INTO Detalle_PresentacionesProduccion(Id_Produccion, Id_Formula, Formula, Codigo_Presentacion,Presentacion,  No_Batch, Libras_Batch, Unidades_Producidas, ProductoAReprocesoLB, ProductoTerminadoLB, ReprocesoUtilizadoLB, Batch_Reproceso, Tipo_Fruta_Mezcladoras, PulpaObtenidaLB, IngredientesUtilizadosLB, ProductoTotalLB, Merma, Fecha_Produccion, Estatus, AjusteAguacate, PulpaReproceso,HoraIniEnvasado,HoraFinEnvasado,TiempoEnvasado, HoraInillenado, HoraFinllenado, TiempoLlenado, TiempoMezclado, A1lbs, A1Rev, A1T, A2lbs, A2Rev, A2T, A3lbs, A3Rev, A3T, NoMezcladora ) VALUES (" & CInt(LblFolio.Text) & ", " & idpresentacion & ",@Formula, @CodigoPresentacion,@Presentacion, @NoBatch," & CDec(TxtlibrasBatch.Text) & ", " & 0 & ", " & 0 & ", " & 0 & ", " & 0 & ", '', '" & TipoFruta & "', " & CDec(TxtlibrasBatch.Text) + CDec(TxtAjusteAguacate.Text) & "," & 0 & "," & 0 & ", " & 0 & ", '" & Format(FechaProd, "yyyy/MM/dd") & "', " & 0 & ", " & CDec(TxtAjusteAguacate.Text) & ", " & CDec(TxtPulpaConservacion.Text) & ",'00:00','00:00'," & 0 & ",'" & HrLlenadoInicio & "','" & HrLlenadoFin & "'," & TLleno & ",@TiempoMezclado,'','','','','','','','','',@NoMezcladora) SELECT SCOPE_IDENTITY()", conexion9)
                registrar.Parameters.AddWithValue("@Formula", TxtFormula.Text)
                registrar.Parameters.AddWithValue("@CodigoPresentacion", TxtCodigo.Text)
                registrar.Parameters.AddWithValue("@Presentacion", LblPresentacion.Text)
                registrar.Parameters.AddWithValue("@NoBatch", LblBatch.Text)
                registrar.Parameters.AddWithValue("@TiempoMezclado", CDec(TxtTMezclado.Text))
                registrar.Parameters.AddWithValue("@NoMezcladora", CmbNoMezcladora.Text)
                ' SCOPE_IDENTITY returns the id of the row just inserted. It links the ingredient
                ' lots below and is shown in LblIDMezcladora.
                Dim UltimaPresentacion As Integer = registrar.ExecuteScalar()
                conexion9.Close()
                ' Mezcladora keeps the new detail id.
                Mezcladora = UltimaPresentacion
                ' Values are positional and must follow the column order of DatosPresentaciones.
                ' The zeros and blanks mirror what the insert stored.
                DatosPresentaciones.Rows.Add(UltimaPresentacion, TxtFormula.Text, idpresentacion, LblBatch.Text, TxtlibrasBatch.Text, CDec(TxtPulpaConservacion.Text), TxtAjusteAguacate.Text, "0", "0", "0", "0", "0", "0", "", "", Dtinillenado.Text, DTFinllenado.Text, TLleno, "", "", "", TxtTMezclado.Text, CmbTipoFruta.Text)
                ' Selects a cell in the new last row so that the row just added is the highlighted
                ' one.
                DatosPresentaciones.Rows(DatosPresentaciones.Rows.Count - 1).Cells(1).Selected = True
                LblIDMezcladora.Text = UltimaPresentacion
                LblIdFormula.Text = TxtCodigo.Text
                LblFormulaEnvasado.Text = LblPresentacion.Text
                LblLoteEnvasado.Text = LblBatch.Text
                ' Lot pounds are batch pounds plus adjustment plus preservation pulp. For example,
                ' 1000 + 20 + 50 gives 1070.
                LblLibrasBatchEnvasado.Text = CDec(TxtlibrasBatch.Text) + CDec(TxtAjusteAguacate.Text) + CDec(TxtPulpaConservacion.Text) ' Lbs del lote

                'CONTRNOL DEL PORCENTAJE DE AGUACATE INGREDIENTES
                Dim LbInggre As Decimal = 0
                ' The avocado base counts batch pounds plus preservation pulp, and only when batch
                ' pounds are positive.
                If CDec(TxtlibrasBatch.Text) > 0 Then
                    LbInggre = LbInggre + (CDec(TxtlibrasBatch.Text) + CDec(TxtPulpaConservacion.Text))
                End If
                Dim PAgu As Decimal = 0
                If LbInggre > 0 Then
                    ' The formula percentage is applied to that base and rounded to two decimals
                    ' by formatting. For example, 1050 lb at 80 gives 840.
                    PAgu = PAgu + Format((LbInggre * PorcentajeAguacate) * 0.01, "0.##")
                End If

                ' This batch's avocado is batch pounds plus adjustment. DPulpaObtenida starts from
                ' that same amount before each value is added to its own label total.
                DAguacateMaduroUtilizado = CDec(TxtlibrasBatch.Text) + CDec(TxtAjusteAguacate.Text)
                DPulpaObtenida = DAguacateMaduroUtilizado
                ' LblAguacateULB and LblPulpaUTotal act as running totals for the production, so
                ' each added presentation increases them. For example, a label of 500 plus 1000 +
                ' 20 becomes 1520.
                DAguacateMaduroUtilizado = DAguacateMaduroUtilizado + CDec(LblAguacateULB.Text)
                LblAguacateULB.Text = DAguacateMaduroUtilizado
                DPulpaObtenida = DPulpaObtenida + CDec(LblPulpaUTotal.Text)
                LblPulpaUTotal.Text = DPulpaObtenida
                ' Yield is the running total over LblTotalLbs times 100. For example, 1520 / 2000
                ' gives 76. A zero total or zero amount shows "0" instead of dividing.
                If DAguacateMaduroUtilizado <> 0 And CDec(LblTotalLbs.Text) > 0 Then
                    LblRendSIng.Text = Format((DAguacateMaduroUtilizado / CDec(LblTotalLbs.Text)) * 100, "#.##")
                Else
                    LblRendSIng.Text = "0"
                End If
                If DPulpaObtenida <> 0 And CDec(LblTotalLbs.Text) > 0 Then
                    LblRenCIng.Text = Format((DPulpaObtenida / CDec(LblTotalLbs.Text)) * 100, "#.##")
                Else
                    LblRenCIng.Text = "0"
                End If
                Dim conexion5 As New SqlClient.SqlConnection
                conexion5.ConnectionString = conection
                conexion5.Open()
                ' Saves the running totals and both yields to the Produccion row for this folio.
                ' The yields are read back from the labels just set.
                Dim registrar5 As New SqlClient.SqlCommand("UPDATE Produccion SET  Aguacate_UtilizadoLB = " & DAguacateMaduroUtilizado & ", RendimientoSIngredientes = " & CDec(LblRendSIng.Text) & ", Pulpa_UtilizadaLB = " & DPulpaObtenida & ", RendimientoCIngredientes = " & CDec(LblRenCIng.Text) & " where Folio_Produccion = " & CInt(LblFolio.Text) & "", conexion5)
                registrar5.ExecuteNonQuery()
                conexion5.Close()
                Dim IdIngUtilizado As Integer
                ' distribucion runs before the loop reads DatosIngredientes.
                distribucion()
                ' Each ingredient row becomes one lot row. Its product id is found by matching the
                ' name in column 0 against Catalogo_Productos.
                For Each item As DataGridViewRow In DatosIngredientes.Rows
                    Dim IngredienteU As String = DatosIngredientes.Item(0, item.Index).Value
                    Dim conexion6 As New SqlConnection
                    conexion6.ConnectionString = conection
                    conexion6.Open()
                    Dim lectura6 As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @NombreProducto", conexion6)
                    lectura6.Parameters.AddWithValue("@NombreProducto", IngredienteU)
                    Dim registro6 As SqlDataReader = lectura6.ExecuteReader()
                    While registro6.Read()
                        ' Prod keeps the last matching id. It is declared outside the loop, so a
                        ' name with no match reuses the previous row's id, or 0 for the first row.
                        Prod = registro6.Item(0)
                    End While
                    conexion6.Close()
                    ' A new lot starts with needed pounds from column 2, nothing processed, and
                    ' the full amount still missing.
                    LibNec = DatosIngredientes.Item(2, item.Index).Value
                    LibProc = 0
                    LibFalt = DatosIngredientes.Item(2, item.Index).Value
                    Dim conexion7 As New SqlClient.SqlConnection
                    conexion7.ConnectionString = conection
                    conexion7.Open()
                    ' Links the lot to the production folio, the formula and the detail row just
                    ' inserted. Adjustment starts at 0 and AdicionCantidad at 'NO'.
                    Dim registrar7 As New SqlClient.SqlCommand("INSERT INTO Lotificacion_Productos(Id_Batch, Id_Producto, Libras_Necesarias, Libras_Proceso, Libras_Faltantes, Tipo_Producto, Producto, Id_Lotificacion, Id_Formula, AdicionCantidad, AjusteLbs, Id_DetallePresentacionesProduccion) VALUES(@IdBatch," & Prod & "," & LibNec & "," & LibProc & "," & LibFalt & ",'INGREDIENTE',@Producto," & LblFolio.Text & "," & idpresentacion & ", 'NO', " & 0 & ", " & UltimaPresentacion & ") SELECT SCOPE_IDENTITY()", conexion7)
                    registrar7.Parameters.AddWithValue("@IdBatch", Sbatch)
                    registrar7.Parameters.AddWithValue("@Producto", IngredienteU)
                    ' The lot id is the one SCOPE_IDENTITY returns for the row just inserted.
                    Dim idlotificacionproductos As Integer = registrar7.ExecuteScalar()
                    conexion7.Close()
                    ' Column 12 keeps the lot id; the ingredient double-click handler sends it to
                    ' FrmLotes.
                    DatosIngredientes.Item(12, item.Index).Value = idlotificacionproductos
                Next
                TabControl1.Enabled = True
                ' Refreshes the batch list form so the new lot appears there.
                FrmListadoBatchxDIa.consulta_lotes()

                MsgBox("Informacion guardada correctamente", MsgBoxStyle.OkOnly)
                BtnFormula.Focus()

                ' The form is cleared and the mixer status reloaded only after every insert has
                ' finished.
                limpiacajascuerpo()
                consulta_Estatus_Mezcladora()
            Else
                ' Nothing is written when the formula, batch and date already have a detail row.
                MessageBox.Show("El lote ya existe para esta presentación. Favor de verificar.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If
        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If
    End Sub
    'sale de este formete para editar los materiales
    Private Sub DatosPresentaciones_DoubleClick(sender As Object, e As EventArgs) Handles DatosPresentaciones.DoubleClick
        ' Clears the material labels and resets referenciaInteger to 0 before formato_materiales
        ' runs. It then switches to the second tab.
        Lblpiezasmateriales.Text = ""
        Lblpresentacionmateriales.Text = ""
        referenciaInteger = 0
        formato_materiales()
        TabControl1.SelectedIndex = 1
    End Sub

    Private Sub DatosIngredientes_SelectionChanged(sender As Object, e As EventArgs) Handles DatosIngredientes.SelectionChanged
        If DatosIngredientes.RowCount > 0 Then
            ' The delete button is offered only for rows whose text color is red. Every other row,
            ' or an empty grid, hides and disables it.
            If DatosIngredientes.Rows(DatosIngredientes.CurrentCell.RowIndex).DefaultCellStyle.ForeColor = Color.Red Then
                BtnEliminarIngrediente.Visible = True
                BtnEliminarIngrediente.Enabled = True
            Else
                BtnEliminarIngrediente.Visible = False
                BtnEliminarIngrediente.Enabled = False
            End If
        Else
            BtnEliminarIngrediente.Visible = False
            BtnEliminarIngrediente.Enabled = False
        End If
    End Sub
    Private Sub DatosIngredientes_CellDoubleClick1(sender As Object, e As DataGridViewCellEventArgs) Handles DatosIngredientes.CellDoubleClick
        ' These flags are set before FrmLotes opens so that it runs in batch-ingredient mode.
        BusquedaProducto = "BATCH"
        Buscar = "INGREDIENTES"
        ' Passes the ingredient name, pounds from column 2 and the lot id from column 12. It then
        ' opens FrmLotes modally, so this handler waits until that form closes.
        FrmLotes.LblProducto.Text = DatosIngredientes.Item(0, DatosIngredientes.CurrentRow.Index).Value
        FrmLotes.TxtCantLibras.Text = DatosIngredientes.Item(2, DatosIngredientes.CurrentRow.Index).Value
        FrmLotes.LblIdIngrediente.Text = DatosIngredientes.Item(12, DatosIngredientes.CurrentRow.Index).Value
        FrmLotes.LblBatch.Text = Sbatch
        FrmLotes.ShowDialog()
    End Sub

    Private Sub TxtAjusteAguacate_Click(sender As Object, e As EventArgs) Handles TxtAjusteAguacate.Click
        ' Selecting all text lets a click or focus followed by typing replace the whole value.
        sender.SelectAll()
    End Sub

    Private Sub TxtAjusteAguacate_GotFocus(sender As Object, e As EventArgs) Handles TxtAjusteAguacate.GotFocus
        sender.SelectAll()
    End Sub

    Private Sub TxtAjusteAguacate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtAjusteAguacate.KeyPress
        ' Enter is swallowed and replaced with a simulated Tab, which moves focus to the next
        ' control.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim parcial As Short
        parcial = Asc(e.KeyChar)
        ' NumerosDecimales receives the character code; a result of 0 marks the key as handled, so
        ' that character is discarded.
        parcial = NumerosDecimales(parcial)
        If parcial = 0 Then
            e.Handled = True
        End If
    End Sub

End Class
