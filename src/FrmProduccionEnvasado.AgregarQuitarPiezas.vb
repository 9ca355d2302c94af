' Handles the packing step of a mixer batch. Packed entries (baskets) are added to and removed
' from Detalle_PresentacionesPiezas, and each change keeps the per-presentation summary in
' Envazado_lotes and the packing-material rows in Lotificacion_Materiales in step with it. After
' each change the totals are recomputed and written to Detalle_PresentacionesProduccion: pieces,
' pounds from pieces, pounds used (pieces pounds plus reprocess-removed pounds) and waste (batch
' pounds minus pounds used). Every query is keyed by the mixer id held in LblIDMezcladora. The
' other handlers copy this form's labels into other forms before showing them modally, often after
' setting the shared referencia string, or rewrite the packing times of the mixer.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Partial Public Class FrmProduccionEnvasado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the entry in the last row of Datos_PEnvasado, then rebuilds the grids and totals.
    ''' Nothing runs in a transaction, so an exception after the deletes leaves them committed and
    ''' only shows its message.
    ''' </summary>
    Private Sub btnremovepzas_Click(sender As Object, e As EventArgs) Handles btnremovepzas.Click
        Dim LT As Decimal = 0
        Dim Librastotales As Decimal = 0
        Dim MermaL As Decimal
        Dim sql As String = ""
        Dim LibrasT As Decimal = 0
        Dim Canastos_realizado As Integer = 0
        Dim cont As Integer = 0
        Dim Pzas_totales As Integer = 0
        Dim Pzasenviadas As Integer = 0
        Dim Libras As Decimal = 0
        Dim unidades As Decimal = 0
        Dim Tcanastos As Decimal = 0
        Dim FolioPI As Decimal = 0
        Dim PzasRemove As Integer = 0
        Dim Canasto2 As Integer = 0
        Dim i As Integer = 0
        Dim NuevasLibras As Decimal = 0
        Dim NuevasUnidades As Decimal = 0
        Dim TotalesLTotales As Decimal = 0
        ' An empty grid has no entry to remove, so nothing is deleted and an error message is
        ' shown.
        If Datos_PEnvasado.RowCount > 0 Then
            ' Grid columns used here are 0 for the entry id, 6 for its pieces and 3 for its
            ' presentation text. Presentacion is not declared in this method and is overwritten
            ' again below.
            FolioPI = Datos_PEnvasado(0, Me.Datos_PEnvasado.RowCount - 1).Value
            Pzasenviadas = Datos_PEnvasado(6, Me.Datos_PEnvasado.RowCount - 1).Value
            Presentacion = Datos_PEnvasado(3, Me.Datos_PEnvasado.RowCount - 1).Value
            Try
                Dim actualiza As New SqlClient.SqlConnection
                Dim comand As SqlClient.SqlCommand
                actualiza.ConnectionString = conection
                actualiza.Open()
                ' Dependent rows are deleted before the entry itself: materials, then the summary,
                ' then the detail row. Summary rows are keyed by the id of the first entry of
                ' their presentation (see Btnaddpiezas), so the second delete matches only when
                ' the removed entry is that first one. Otherwise the update below recalculates the
                ' remaining piece count.
                comand = New SqlClient.SqlCommand("DELETE FROM lotificacion_materiales where id_PresentacionPiezas = " & FolioPI & "", actualiza)
                comand.ExecuteNonQuery()
                comand = New SqlClient.SqlCommand("DELETE FROM Envazado_lotes where id_DetallePresentacionPiezas = " & FolioPI & "", actualiza)
                comand.ExecuteNonQuery()
                comand = New SqlClient.SqlCommand("DELETE FROM Detalle_PresentacionesPiezas where id_DetallePresentacionPiezas = " & FolioPI & "", actualiza)
                comand.ExecuteNonQuery()
                actualiza.Close()
                Dim ModificarR As New SqlClient.SqlConnection
                Dim CodigoRepetido As Integer
                ModificarR.ConnectionString = conection
                ModificarR.Open()
                ' Counts the entries of the same presentation still left in this mixer. When none
                ' remain, the summary update and the unit conversion further down are skipped. A
                ' Nothing presentation is sent as an empty string.
                Dim comand1 As New SqlClient.SqlCommand("SELECT count(*)FROM Detalle_PresentacionesPiezas where Id_PresentacionProduccion = " & CInt(LblIDMezcladora.Text) & " and Presentacion = @Presentacion", ModificarR)
                comand1.Parameters.AddWithValue("@Presentacion", If(Presentacion, ""))
                CodigoRepetido = comand1.ExecuteScalar()
                If CodigoRepetido <> 0 Then
                    comand1 = New SqlClient.SqlCommand("SELECT  sum( PiezasEnviadas)  FROM Detalle_PresentacionesPiezas  where id_Presentacionproduccion = " & CInt(LblIDMezcladora.Text) & " and Presentacion = @Presentacion", ModificarR)
                    comand1.Parameters.AddWithValue("@Presentacion", If(Presentacion, ""))
                    Dim DR1 As SqlClient.SqlDataReader = comand1.ExecuteReader
                    ' The sum query returns a single row, so Pzasenviadas ends as the pieces left
                    ' for the presentation. With remaining entries of 10 and 15 pieces it becomes
                    ' 25.
                    Do While DR1.Read
                        Pzasenviadas = DR1.Item(0)
                    Loop
                    ' The reader DR1 is still open on this connection, and a connection cannot run
                    ' a second command while a reader is open on it. Closing and reopening frees
                    ' it for the update.
                    ModificarR.Close()
                    ModificarR.Open()
                    Dim comandUp1 As New SqlCommand("UPDATE Envazado_Lotes SET Pzas_Envazadas  = " & Pzasenviadas & " where id_Presentacionproduccion = " & CInt(LblIDMezcladora.Text) & " and Presentacion = @Presentacion", ModificarR)
                    comandUp1.Parameters.AddWithValue("@Presentacion", If(Presentacion, ""))
                    comandUp1.ExecuteNonQuery()
                    ModificarR.Close()
                End If
                ' The grid is reloaded with every entry left in the mixer, of any presentation.
                    formato_prentacionesenvasado()
                    ' The grid is refilled row by row from the detail table while Pzasenviadast
                    ' keeps a running piece count.
                    Dim Pzasenviadast As Integer = 0
                    Dim Modificar As New SqlClient.SqlConnection
                    Modificar.ConnectionString = conection
                    Modificar.Open()
                    Dim comand0 As New SqlClient.SqlCommand("SELECT * FROM Detalle_PresentacionesPiezas where Id_PresentacionProduccion = " & CInt(LblIDMezcladora.Text) & "", Modificar)
                    Dim DR As SqlClient.SqlDataReader = comand0.ExecuteReader
                    Do While DR.Read
                        ' Grid column 8 receives table column 6, and the totals loop below sums it
                        ' as pounds. Column 6 receives table column 2, which is summed as pieces.
                        Datos_PEnvasado.Rows.Add(DR.Item(0), Format(DR.Item(5), "dd-MM-yyyy"), LblFormulaEnvasado.Text, DR.Item(4), LblLoteEnvasado.Text, LblLibrasBatchEnvasado.Text, DR.Item(2), DR.Item(3), DR.Item(6))
                        Pzasenviadast = DR.Item(2) + Pzasenviadast
                    Loop
                    Modificar.Close()
                If CodigoRepetido <> 0 Then
                    Presentacion = Datos_PEnvasado(3, Me.Datos_PEnvasado.RowCount - 1).Value
                    ' The presentation text must start with a two-character number. "16 ONZAS"
                    ' gives 16 and "ONZAS", while "10 LIBRAS" gives 10 and "IBRAS", which is why
                    ' the comparison uses "IBRAS". Text that does not convert throws into the
                    ' Catch after the deletes have already run.
                    PublicLibras = CType(Strings.Left(Presentacion, 2), Decimal)
                    Presentacion = Strings.Right(Presentacion, 5)
                    If Presentacion = "ONZAS" Then
                        referencia = "ONZAS"
                    ElseIf Presentacion = "IBRAS" Then
                        referencia = "LIBRAS"
                    End If

                    If referencia = "LIBRAS" Then

                        LibrasT = PublicLibras * Pzasenviadas
                    ElseIf referencia = "ONZAS" Then
                        ' Ounces are turned into pounds by dividing by 16. With 16 ONZAS and 10
                        ' pieces this gives 1 × 10 = 10 lb.
                        LibrasT = (PublicLibras / 16) * Pzasenviadas
                    End If
                End If
                ModificarR.Close()
                ' Restarts the pound total at zero. The value shown and saved is therefore only
                ' the sum of grid column 8 over the reloaded rows.
                LibrasT = 0
                For Each item As DataGridViewRow In Datos_PEnvasado.Rows
                    ' An empty grid leaves both totals at 0.
                    cont = Datos_PEnvasado.Item(6, item.Index).Value + cont
                    LibrasT = Datos_PEnvasado.Item(8, item.Index).Value + LibrasT
                Next
                LblPzastotales.Text = cont
                PorcentajeAguacate = porcentaje
                ' The "#.00" format drops a leading zero, so 0 is shown as ".00". CDec still reads
                ' that text back as 0 in the lines below.
                TxtLibrasPiezas.Text = Format(LibrasT, "#.00")
                ' Pounds used are the pounds in pieces plus the reprocess-removed pounds. For
                ' example, 120.50 + 4.50 gives 125.00.
                TxtLibrasUtilizadas.Text = Format(Convert.ToDouble(LibrasT) + (TxtReprocesoRemove.Text), "#.00")
                ' Waste is batch pounds minus pounds used. A 130 lb batch with 125.00 used gives
                ' 5.00, and the result is negative when more is used than the batch holds.
                LblMerma.Text = Format((LblLibrasBatchEnvasado.Text) - CDec(TxtLibrasUtilizadas.Text), "#.00")


                Dim actualizar As New SqlClient.SqlConnection
                actualizar.ConnectionString = conection
                actualizar.Open()
                ' Both ProductoTotalLb and ProductoTerminadoLb receive the pounds used. The row is
                ' matched by the mixer id.
                Dim command As New SqlClient.SqlCommand("UPDATE Detalle_PresentacionesProduccion SET Unidades_Producidas  = " & cont & ", PulpaObtenidaLB = " & CDec(TxtLibrasPiezas.Text) & ",ProductoTotalLb = " & CDec(TxtLibrasUtilizadas.Text) & " , ProductoTerminadoLb = " & CDec(TxtLibrasUtilizadas.Text) & ", Merma = " & CDec(LblMerma.Text) & " where Id_DetallePresentacionProduccion = " & CInt(LblIDMezcladora.Text) & "", actualizar)
                command.ExecuteNonQuery()

                formato_ResumentPiezas()
                Dim Resumen_DetaPiezaP As New SqlClient.SqlConnection
                Dim Resmen_SumapiezasP As Integer
                Resumen_DetaPiezaP.ConnectionString = conection
                Resumen_DetaPiezaP.Open()
                ' Counts the summary rows first, so the reader and the pound matching run only
                ' when at least one exists.
                Dim Resumen_datospieza As New SqlClient.SqlCommand("SELECT count(*)   FROM Envazado_lotes where Id_PresentacionProduccion = " & CInt(LblIDMezcladora.Text) & "", Resumen_DetaPiezaP)
                Resmen_SumapiezasP = Resumen_datospieza.ExecuteScalar()
                If Resmen_SumapiezasP <> 0 Then

                    Resumen_datospieza = New SqlCommand("SELECT id_envasado, Pzas_Envazadas,  Presentacion,  HoraIniEnvasado,HoraFinEnvasado,TiempoEnvasado FROM Envazado_lotes where Id_PresentacionProduccion = " & CInt(LblIDMezcladora.Text) & " order by Presentacion DESC", Resumen_DetaPiezaP)
                    Dim DR_REn As SqlClient.SqlDataReader = Resumen_datospieza.ExecuteReader

                    Do While DR_REn.Read

                        ' Column 3 is left blank here and filled below with the summed pounds of
                        ' the row's presentation.
                        Resumen_Piezas.Rows.Add(DR_REn.Item(0), DR_REn.Item(2), DR_REn.Item(1), "", DR_REn("HoraIniEnvasado"), DR_REn("HoraFinEnvasado"), DR_REn("TiempoEnvasado"))
                    Loop
                    DR_REn.Close()
                    Dim Resumen_DetaPiezaP2 As New SqlClient.SqlConnection
                    Resumen_DetaPiezaP2.ConnectionString = conection
                    Resumen_DetaPiezaP2.Open()

                    ' Sums are matched to summary rows by presentation.
                    Dim Resumen_datospieza2 As New SqlClient.SqlCommand("SELECT  Presentacion, sum(librasenviadas)  FROM Detalle_PresentacionesPiezas where Id_PresentacionProduccion = " & CInt(LblIDMezcladora.Text) & " group by Presentacion ORDER BY Presentacion DESC", Resumen_DetaPiezaP2)
                    Dim DR_REn2 As SqlClient.SqlDataReader = Resumen_datospieza2.ExecuteReader
                    Do While DR_REn2.Read
                        For Each filaRes As DataGridViewRow In Resumen_Piezas.Rows
                            ' Each summed presentation is written to every summary row whose
                            ' presentation text matches it. A summary row with no matching detail
                            ' entries keeps its blank value.
                            If Convert.ToString(filaRes.Cells(1).Value) = Convert.ToString(DR_REn2.Item(0)) Then filaRes.Cells(3).Value = DR_REn2.Item(1)
                        Next
                    Loop
                    Resumen_DetaPiezaP2.Close()
                End If
                Resumen_DetaPiezaP.Close()
                consultaingredientes()
                MsgBox("Informacion guardada correctamente")
                ' Clears the piece input and the material labels so the next entry starts empty.
                TxtNPiezasenvasado.Text = "0"
                Lblpresentacionmateriales.Text = ""
                Lblpiezasmateriales.Text = ""
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)

        End If
    End Sub

    ''' <summary>
    ''' Adds a packed entry (a basket) of the selected presentation to the mixer batch, with its
    ''' packing materials, then recalculates pieces, pounds used and waste as btnremovepzas does.
    ''' </summary>
    Private Sub Btnaddpiezas_Click(sender As Object, e As EventArgs) Handles Btnaddpiezas.Click
        ' Val gives 0 for text that is not numeric, so an empty or non-numeric piece count is
        ' rejected together with a missing mixer or presentation.
        If LblIDMezcladora.Text = "" Or CmbPresentacionPzas.Text = "" Or Val(TxtNPiezasenvasado.Text) <= 0 Then
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim IdMezcla As Integer = CInt(LblIDMezcladora.Text)
        Dim Pzas As Integer = CInt(TxtNPiezasenvasado.Text)
        Dim SPresentacion As String = CmbPresentacionPzas.Text
        Dim LibrasT As Decimal = 0
        ' Only a presentation ending in "IBRAS" is counted as pounds; any other text is treated as
        ' ounces. "10 LIBRAS" with 3 pieces gives 30 lb, and "16 ONZAS" with 3 pieces gives 3 lb.
        PublicLibras = CType(Strings.Left(SPresentacion, 2), Decimal)
        If Strings.Right(SPresentacion, 5) = "IBRAS" Then
            LibrasT = PublicLibras * Pzas
        Else
            LibrasT = (PublicLibras / 16) * Pzas
        End If
        ' Only the time of day is kept and parsed back, so both values fall on the same date. An
        ' end time earlier than the start, as when packing runs past midnight, gives a negative
        ' difference.
        Dim dTHIniciohora As DateTime = CDate(DTHInicio.Value.ToLongTimeString)
        Dim dTHFinhora As DateTime = CDate(DTHFin.Value.ToLongTimeString)
        Dim sDifSec As Integer = DateDiff(DateInterval.Second, dTHIniciohora, dTHFinhora)
        ' Builds minutes and leftover seconds as one number. 65 min 30 s gives Val("65.30") =
        ' 65.3.
        Dim sTotalMin As Decimal = Val(DateDiff(DateInterval.Minute, dTHIniciohora, dTHFinhora) & "." & Format(sDifSec Mod 60, "00"))
        Try
            Dim cn As New SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            ' The next basket number is the highest one in this mixer plus 1, so the first basket
            ' gets 1.
            Dim cm As New SqlCommand("SELECT isnull(max(No_Canasto),0) + 1 FROM Detalle_PresentacionesPiezas where Id_PresentacionProduccion = @Id", cn)
            cm.Parameters.AddWithValue("@Id", IdMezcla)
            Dim Canasto As Integer = cm.ExecuteScalar()
            ' SCOPE_IDENTITY returns the id of the row just inserted, which becomes IdPiezas.
            cm = New SqlCommand("INSERT INTO Detalle_PresentacionesPiezas (Id_PresentacionProduccion, PiezasEnviadas, No_Canasto, Presentacion, Fecha, LibrasEnviadas, HoraIniEnvasado, HoraFinEnvasado, TiempoEnvasado) VALUES (@Id, @Pzas, @Canasto, @Presentacion, @Fecha, @Libras, @HoraIni, @HoraFin, @Tiempo) SELECT SCOPE_IDENTITY()", cn)
            cm.Parameters.AddWithValue("@Id", IdMezcla)
            cm.Parameters.AddWithValue("@Pzas", Pzas)
            cm.Parameters.AddWithValue("@Canasto", Canasto)
            cm.Parameters.AddWithValue("@Presentacion", SPresentacion)
            cm.Parameters.AddWithValue("@Fecha", DTFechaEnvazado.Value.Date)
            cm.Parameters.AddWithValue("@Libras", LibrasT)
            ' The times are stored as CStr text of the DateTime, so their format follows the
            ' current culture.
            cm.Parameters.AddWithValue("@HoraIni", CStr(dTHIniciohora))
            cm.Parameters.AddWithValue("@HoraFin", CStr(dTHFinhora))
            cm.Parameters.AddWithValue("@Tiempo", sTotalMin)
            Dim IdPiezas As Integer = CInt(cm.ExecuteScalar())
            ' Envazado_lotes keeps one row per mixer and presentation, keyed by its first entry.
            cm = New SqlCommand("SELECT isnull(max(id_DetallePresentacionPiezas),0) FROM Envazado_lotes where Id_PresentacionProduccion = @Id and Presentacion = @Presentacion", cn)
            cm.Parameters.AddWithValue("@Id", IdMezcla)
            cm.Parameters.AddWithValue("@Presentacion", SPresentacion)
            ' A result of 0 means this mixer has no summary row for the presentation yet.
            Dim IdEnvasado As Integer = cm.ExecuteScalar()
            If IdEnvasado = 0 Then
                IdEnvasado = IdPiezas
                ' The first entry of a presentation creates its summary row. That row is keyed by
                ' this entry's id and starts with this entry's pieces and times.
                cm = New SqlCommand("INSERT INTO Envazado_lotes (Id_PresentacionProduccion, Presentacion, Pzas_Envazadas, HoraIniEnvasado, HoraFinEnvasado, TiempoEnvasado, id_DetallePresentacionPiezas, Id_Lote, Id_Lotificacion) VALUES (@Id, @Presentacion, @Pzas, @HoraIni, @HoraFin, @Tiempo, @IdPiezas, @Lote, @Folio)", cn)
            Else
                ' Later entries only recompute the summary's piece count as the sum over all
                ' entries of the presentation, so its times stay as first written.
                cm = New SqlCommand("UPDATE Envazado_lotes SET Pzas_Envazadas = (SELECT sum(PiezasEnviadas) FROM Detalle_PresentacionesPiezas where Id_PresentacionProduccion = @Id and Presentacion = @Presentacion) where Id_PresentacionProduccion = @Id and Presentacion = @Presentacion", cn)
            End If
            ' Both commands get the same parameter set, but the update uses only @Id and
            ' @Presentacion.
            cm.Parameters.AddWithValue("@Id", IdMezcla)
            cm.Parameters.AddWithValue("@Presentacion", SPresentacion)
            cm.Parameters.AddWithValue("@Pzas", Pzas)
            cm.Parameters.AddWithValue("@HoraIni", CStr(dTHIniciohora))
            cm.Parameters.AddWithValue("@HoraFin", CStr(dTHFinhora))
            cm.Parameters.AddWithValue("@Tiempo", sTotalMin)
            cm.Parameters.AddWithValue("@IdPiezas", IdPiezas)
            cm.Parameters.AddWithValue("@Lote", LblLoteEnvasado.Text)
            cm.Parameters.AddWithValue("@Folio", CInt(LblFolio.Text))
            cm.ExecuteNonQuery()
            ' Packing materials of the presentation for its pieces so far, from distribucionmaterial,
            ' which reads the presentation code from LblIdFormula and the pieces from LblPzastotales.
            cm = New SqlCommand("SELECT CP.Codigo_Presentacion FROM Catalogo_Presentaciones CP inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida = CU.Id_UnidadMedida where CP.Id_Paquete = @Formula and CP.Cantidad = @Cantidad and CU.Unidad_Medida = @Unidad", cn)
            cm.Parameters.AddWithValue("@Formula", CInt(LblIdFormula.Text))
            ' Val reads the leading number and Mid takes the text after the first space. "16
            ' ONZAS" is therefore looked up as quantity 16 and unit "ONZAS".
            cm.Parameters.AddWithValue("@Cantidad", Val(SPresentacion))
            cm.Parameters.AddWithValue("@Unidad", Mid(SPresentacion, InStr(SPresentacion, " ") + 1))
            Dim IdFormula As String = LblIdFormula.Text
            ' LblIdFormula is swapped for the presentation code, or "" when none matches, and
            ' restored after distribucionmaterial. An exception in between reaches the Catch
            ' without restoring it.
            LblIdFormula.Text = If(cm.ExecuteScalar(), "").ToString
            cm = New SqlCommand("SELECT sum(PiezasEnviadas) FROM Detalle_PresentacionesPiezas where Id_PresentacionProduccion = @Id and Presentacion = @Presentacion", cn)
            cm.Parameters.AddWithValue("@Id", IdMezcla)
            cm.Parameters.AddWithValue("@Presentacion", SPresentacion)
            ' LblPzastotales briefly holds the pieces of this presentation only; it is overwritten
            ' below with the mixer total.
            LblPzastotales.Text = cm.ExecuteScalar()
            distribucionmaterial()
            LblIdFormula.Text = IdFormula
            For Each item As DataGridViewRow In DatosMateriales.Rows
                ' Material quantities cover all pieces of the presentation so far, not just this
                ' basket. They are keyed by the summary id IdEnvasado, and the missing quantity is
                ' the needed quantity minus the quantity in process.
                cm = New SqlCommand("UPDATE Lotificacion_Materiales SET Cantidad_Necesaria = @Cantidad, Cantidad_Faltante = @Cantidad - Cantidad_Proceso where Id_PresentacionPiezas = @IdPiezas and Producto = @Producto", cn)
                cm.Parameters.AddWithValue("@Cantidad", CDec(item.Cells(1).Value))
                cm.Parameters.AddWithValue("@IdPiezas", IdEnvasado)
                cm.Parameters.AddWithValue("@Producto", item.Cells(0).Value)
                ' The update runs first and the insert follows only when no row matched, so each
                ' product appears at most once per summary id.
                If cm.ExecuteNonQuery() = 0 Then
                    ' The same command and its parameters are reused, with @Lote added. No row is
                    ' inserted when the product name is not in Catalogo_Productos.
                    cm.CommandText = "INSERT INTO Lotificacion_Materiales (Lote, Id_Producto, Producto, Cantidad_Necesaria, Cantidad_Proceso, Cantidad_Faltante, Id_PresentacionPiezas) SELECT @Lote, Id_Producto, Nombre_Producto, @Cantidad, 0, @Cantidad, @IdPiezas FROM Catalogo_Productos where Nombre_Producto = @Producto"
                    cm.Parameters.AddWithValue("@Lote", LblLoteEnvasado.Text)
                    cm.ExecuteNonQuery()
                End If
            Next
            ' Totals of the whole mixer, worked out as btnremovepzas does.
            cm = New SqlCommand("SELECT isnull(sum(PiezasEnviadas),0), isnull(sum(LibrasEnviadas),0) FROM Detalle_PresentacionesPiezas where Id_PresentacionProduccion = @Id", cn)
            cm.Parameters.AddWithValue("@Id", IdMezcla)
            Dim dr As SqlDataReader = cm.ExecuteReader
            dr.Read()
            LblPzastotales.Text = dr(0)
            TxtLibrasPiezas.Text = Format(dr(1), "#.00")
            dr.Close()
            ' Uses the same pounds-used and waste formulas as btnremovepzas; for example, pieces
            ' of 80.00 lb, 2.00 lb removed and a 90 lb batch give 82.00 used and 8.00 waste.
            TxtLibrasUtilizadas.Text = Format(CDec(TxtLibrasPiezas.Text) + CDec(TxtReprocesoRemove.Text), "#.00")
            LblMerma.Text = Format(CDec(LblLibrasBatchEnvasado.Text) - CDec(TxtLibrasUtilizadas.Text), "#.00")
            cm = New SqlCommand("UPDATE Detalle_PresentacionesProduccion SET Unidades_Producidas = " & CInt(LblPzastotales.Text) & ", PulpaObtenidaLB = " & CDec(TxtLibrasPiezas.Text) & ", ProductoTotalLb = " & CDec(TxtLibrasUtilizadas.Text) & ", ProductoTerminadoLb = " & CDec(TxtLibrasUtilizadas.Text) & ", Merma = " & CDec(LblMerma.Text) & " where Id_DetallePresentacionProduccion = " & IdMezcla & "", cn)
            cm.ExecuteNonQuery()
            cn.Close()
            actualiza_Presentaciones()
            MsgBox("Informacion guardada correctamente")
            TxtNPiezasenvasado.Text = "0"
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button1_Click_2(sender As Object, e As EventArgs) Handles Button1.Click
        consulta_presentaciones()
        TabControl1.SelectedIndex = 0
        actualiza_Presentaciones()
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs)

        TabControl1.SelectedIndex = 1
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim salcanastos As MsgBoxResult
        salcanastos = MsgBox("¿Deseas enviar pulpa a conservacion?", MsgBoxStyle.YesNo)
        If salcanastos = MsgBoxResult.Yes Then
            referencia = "PULPA"
            codigopresentacion = "NA"
            ' The conservation dialog gets zero pound values, a fixed reprocess type and a
            ' disabled basket selector. Disposing the default instance afterwards means the next
            ' use gets a fresh form.
            With (FrmMaterialReproceso)
                .LblID.Text = CInt(LblFolio.Text)
                .LblCodigoEnvasado.Text = "NA"
                .LblPresentacion.Text = "PULPA 100%"
                .LblBtachEnvasado.Text = "0"
                .LblLibrasBatchEnvasado.Text = "0"
                .TxtLibrasPiezas.Text = "0"
                .LblLibrasEnviadasT.Text = "0"
                .LblLbsAdicionadasR.Text = "0"
                .TxtLibrasUtilizadas.Text = "0"
                .LblMerma.Text = "0"
                .cmbTReproceso.Text = "PULPA ENV. A CAMARAS"
                .CmbCanasto.Enabled = False
            End With
            FrmMaterialReproceso.ShowDialog()
            FrmMaterialReproceso.Dispose()
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Runs only when both a presentation and a batch are shown; folio is a shared value set
        ' before the dialog opens.
        If LblPresentacion.Text <> "" And LblBatch.Text <> "" Then
            referencia = "PULPAREPROCESO"
            FrmLotesReproceso.LblCodigo.Text = TxtCodigo.Text
            FrmLotesReproceso.LblBatch.Text = LblBatch.Text
            folio = CInt(LblFolio.Text)
            FrmLotesReproceso.LblID.Text = CStr(folio)
            FrmLotesReproceso.ShowDialog()
        End If
    End Sub

    Private Sub Button2_Click_2(sender As Object, e As EventArgs) Handles Button2.Click
        If LblIDMezcladora.Text <> "" Then
            Dim sLosmxmas As Decimal = 0
            Dim sTotalMin As String = ""
            Dim iHoras As Integer = 0
            Dim iMinutos As Integer = 0
            Dim iSegundos As Integer = 0
            Dim dFecha As DateTime
            Dim iHorast As Integer = 0
            Dim iMinutost As Integer = 0
            Dim iSegundost As Integer = 0
            Dim actualizarh As MsgBoxResult
            ' The confirmation warns that every basket of this mixer gets the same start time, end
            ' time and duration.
            actualizarh = MsgBox("¿Deseas actualizar los tiempos de envasado, se actualizaran todos los canastos de esta mezcladora?", MsgBoxStyle.YesNo)
            If actualizarh = MsgBoxResult.Yes Then
                Dim dTHIniciohora As DateTime = CDate(DTHInicio.Value.ToLongTimeString)
                Dim dTHFinhora As DateTime = CDate(DTHFin.Value.ToLongTimeString)

                Dim sDifHoras As Integer = DateDiff(DateInterval.Hour, dTHIniciohora, dTHFinhora)
                Dim sDifMin As Integer = DateDiff(DateInterval.Minute, dTHIniciohora, dTHFinhora)
                Dim sDifSec As Integer = DateDiff(DateInterval.Second, dTHIniciohora, dTHFinhora)
                iSegundost = iSegundost + sDifSec
                sDifSec = sDifSec Mod 60
                ' TiempoEnvasado is written as minutes, a dot, then the leftover seconds, not as
                ' decimal minutes. 65 min 30 s gives 65.30, and 65 min 5 s gives 65.05.
                sTotalMin = sDifMin & "." & Format(sDifSec, "00")
                sLosmxmas = sDifMin + sLosmxmas
                iHorast = CInt(Math.Floor(iSegundost / 3600))
                iMinutost = CInt(Math.Floor((iSegundost - (iHorast * 3600)) / 60))
                sDifSec = iSegundost - ((iHorast * 3600) + (iMinutost * 60))
                Dim actualizar As New SqlClient.SqlConnection
                actualizar.ConnectionString = conection
                actualizar.Open()
                ' The times are embedded as text in the current culture's format, and only the
                ' detail entries are updated; Envazado_lotes keeps its own times.
                Dim command As New SqlClient.SqlCommand("UPDATE Detalle_presentacionespiezas SET HoraIniEnvasado = '" & dTHIniciohora & "', HoraFinEnvasado = '" & dTHFinhora & "',  TiempoEnvasado = " & sTotalMin & " where Id_PresentacionProduccion =" & CInt(LblIDMezcladora.Text) & "", actualizar)
                command.ExecuteNonQuery()
                actualizar.Close()
                actualiza_Presentaciones()
                MsgBox("Informacion actualizada!!", MsgBoxStyle.Information)
            End If
        Else
            MsgBox("Selecciona la presentacion para actualizar las horas", MsgBoxStyle.Critical)
        End If

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs)
        Dim LibrasNetas As Decimal = 0
        Dim codigomaterial As String = ""
        Dim [ReM] As Integer = 0
        Dim Reenv As Integer = 0
        Dim Restante As Integer = 0
        Dim iHr As Integer = 0
        Dim iMn As Integer = 0
        Dim iSg As Integer = 0
        Dim iHora As Integer = 0
        Dim iminuto As Integer = 0
        Dim iSegundo As Integer = 0
        Dim Folio As Integer = 0
        Dim TotalMinutos As Integer
        Folio = DatosPresentaciones(0, DatosPresentaciones.CurrentRow.Index).Value
        Dim dFecha As DateTime
        Dim dTHIniciohora As DateTime = CDate(DTHInicio.Value.ToLongTimeString)
        Dim dTHFinhora As DateTime = CDate(DTHFin.Value.ToLongTimeString)
        Dim sDifHoras As Integer = DateDiff(DateInterval.Hour, dTHIniciohora, dTHFinhora)
        Dim sDifMin As Integer = DateDiff(DateInterval.Minute, dTHIniciohora, dTHFinhora)
        Dim sDifSec As Integer = DateDiff(DateInterval.Second, dTHIniciohora, dTHFinhora)
        iSegundo = iSegundo + sDifSec
        sDifSec = sDifSec Mod 60
        codigomaterial = sDifMin & "." & sDifSec
        TotalMinutos = sDifMin + TotalMinutos
        iHora = CInt(Math.Floor(iSegundo / 3600))
        iminuto = CInt(Math.Floor((iSegundo - (iHora * 3600)) / 60))
        sDifSec = iSegundo - ((iHora * 3600) + (iminuto * 60))

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        FrmTiempoEnvasado.ShowDialog()

    End Sub

    Private Sub Button5_Click_1(sender As Object, e As EventArgs) Handles BtnAgregarIngrediente.Click
        ' Needs a current row in DatosPresentaciones; without one the read throws before the
        ' dialog opens.
        Dim ID As String = DatosPresentaciones(1, DatosPresentaciones.CurrentRow.Index).Value
        referencia = "INGREDIENTES"
        FrmIngredientesAdicion.ShowDialog()
    End Sub

    Private Sub BtnAdicionMateriales_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub BtnReproceso2_Click(sender As Object, e As EventArgs) Handles BtnReproceso2.Click
        Dim saldereproceso As MsgBoxResult
        saldereproceso = MsgBox("¿Deseas agregar Reproceso 2?", MsgBoxStyle.YesNo)
        If saldereproceso = MsgBoxResult.Yes Then
            referencia = "REPROCESO2"
            ' The pound figures on the reprocess form are copied from this form's current totals.
            ' This form is not disposed afterwards, unlike FrmMaterialReproceso.
            With FrmLotesReproceso2
                .LblID.Text = LblIDMezcladora.Text
                folio = CInt(LblFolio.Text)
                .LblBatch.Text = LblLoteEnvasado.Text
                .LblLibrasBatchEnvasado.Text = LblLibrasBatchEnvasado.Text
                .TxtLibrasPiezas.Text = Me.TxtLibrasPiezas.Text
                .LblLibrasRemove.Text = Me.TxtReprocesoRemove.Text
                .TxtLibrasAgregadas.Text = TxtReprocesoAgregado.Text
                .TxtLibrasUtilizadas.Text = (TxtLibrasUtilizadas.Text)
                .LblMerma.Text = (LblMerma.Text)

            End With


            FrmLotesReproceso2.ShowDialog()
        End If
    End Sub
    Private Sub RadioButtonProduccion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonProduccion.CheckedChanged
        ' sender is typed as Object, so Checked is read late-bound. The checked button is kept in
        ' radioButtonSeleccionado.
        If sender.checked = True Then
            radioButtonSeleccionado = sender
        End If
    End Sub

    Private Sub RadioButtonID_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonID.CheckedChanged
        If sender.checked = True Then
            radioButtonSeleccionado = sender
        End If
    End Sub
    Private Sub btnenvrepro2_Click(sender As Object, e As EventArgs) Handles btnenvrepro2.Click

        ' The presentation code comes from column 1 of the selected summary row. When the summary
        ' is empty, FrmPresentacionReproceso is shown first and the shared Presentacion value is
        ' used afterwards.
        If Resumen_Piezas.Rows.Count > 0 Then
            FrmMaterialReproceso.LblCodigoEnvasado.Text = Resumen_Piezas(1, Resumen_Piezas.CurrentRow.Index).Value
        Else
            FrmPresentacionReproceso.ShowDialog()
            FrmMaterialReproceso.LblCodigoEnvasado.Text = Presentacion
        End If

        With (FrmMaterialReproceso)
            ' referencia is cleared and the current batch totals are copied so the reprocess
            ' dialog starts from this mixer's figures.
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
            .cmbTReproceso.Text = "REPROCESO 2"
            .CmbCanasto.Enabled = False
        End With
        FrmMaterialReproceso.ShowDialog()
        FrmMaterialReproceso.Dispose()

    End Sub
    Private Sub btnPzasDesecho_Click_1(sender As Object, e As EventArgs)
        Dim saldecanastos As MsgBoxResult
        saldecanastos = MsgBox("¿Deseas enviar piezas a desecho?", MsgBoxStyle.YesNo)
        If saldecanastos = MsgBoxResult.Yes Then
            With (FrmPiezasDesecho)
                referencia = ""

                .LblID.Text = LblIDMezcladora.Text
                .LblCodigoEnvasado.Text = LblIdFormula.Text
                .LblPresentacion.Text = LblFormulaEnvasado.Text
                .LblBtachEnvasado.Text = LblLoteEnvasado.Text
            End With
            FrmPiezasDesecho.ShowDialog()
        End If
    End Sub

    Private Sub CmbPedido_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPedido.SelectedIndexChanged
        If CmbPedido().Text <> "" And CmbPedido.Text <> "NA" Then
            ' The first five characters give the order folio, and characters 9 to 21 give the
            ' order number. Text shorter than 9 characters leaves the number empty, so the folio
            ' is used for it as well. Empty or "NA" sets the folio to 0 and leaves sNumPedido as
            ' it was.
            IFolioPedido = Mid(CmbPedido.Text, 1, 5)
            sNumPedido = Mid(CmbPedido.Text, 9, 13)
            If sNumPedido = "" Then
                sNumPedido = IFolioPedido
            End If
        Else
            IFolioPedido = 0
        End If
    End Sub
End Class
