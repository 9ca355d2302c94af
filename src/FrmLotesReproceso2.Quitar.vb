' Lets the user remove reprocess material already added to a production presentation, and filter
' the list of formulas that still have pounds left. Removing a row reads the selected grid row and
' adds its pounds and pieces back onto the source record, in one of four tables picked by the
' row's type text. It then deletes the link row and reloads the grids. Next it re-sums the added
' grid, recomputes used pounds and merma, copies them to FrmProduccionEnvasado and saves them to
' Detalle_PresentacionesProduccion. The formula filter depends on the shared referencia value, the
' checkbox and the date picker, and each database step opens its own connection from the shared
' conection string.
Partial Public Class FrmLotesReproceso2
    Inherits System.Windows.Forms.Form

    Friend WithEvents LblFolio As System.Windows.Forms.Label
    Friend WithEvents DTPFechaBusquedaFiltros As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Holds raw Formula values read from the database, cleared and refilled whenever
    ''' LLenarComboFormula runs with a known referencia.
    ''' </summary>
    Friend WithEvents CmbFormulaFiltros As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Checked adds a date condition to the formula queries; unchecked lists formulas of every
    ''' date.
    ''' </summary>
    Friend WithEvents ChkHabilitar As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Undoes one added reprocess row: pounds and pieces go back to the source record, the link row
    ''' is deleted, and the presentation's totals and merma are recomputed and saved.
    ''' </summary>
    Private Sub BtnQuitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQuitar.Click
        ' With an empty grid nothing happens, no message is shown, and no database call is made.
        If Datos_ReprocesoAgregado.RowCount > 0 Then

            Dim PiezasUtilizadas As Decimal = 0.0
            Dim LibrasUtilizadas As Decimal = 0.0
            Dim PiezasAgregadas As Decimal = 0
            Dim Piezasnecesarias As Decimal = 0.0
            Dim Agregado As Decimal = 0.0


            Dim folio As String = ""
            Dim folioProduccion As String = ""
            Dim TipoMovimiento As String = ""
            Dim Tipo_Producto_Sobrante As Integer = 0
            Dim Libras_SumadaAlsalirReproceso As Decimal = 0.0
            Dim NuevaLibras As Decimal = 0.0
            Dim Piezas_Sumadas_AlsalirReproceso As Integer = 0
            Dim NuevaPieazas As Integer = 0
            Dim Tipo_Reproceso As String
            Dim Id_Reproceso As Integer
            Dim Id_ReprocesoAgregado As Integer

            folioProduccion = FrmBatch.LblFolio.Text
            ' The added grid is read by column position: 0 is the link row id, 1 the source record
            ' id, 2 the folio, 3 pounds, 4 pieces and 5 the type text that picks the branch below.
            folio = Datos_ReprocesoAgregado.Item(2, Datos_ReprocesoAgregado.CurrentRow.Index).Value
            Libras_SumadaAlsalirReproceso = Datos_ReprocesoAgregado.Item(3, Datos_ReprocesoAgregado.CurrentRow.Index).Value
            Piezas_Sumadas_AlsalirReproceso = Datos_ReprocesoAgregado.Item(4, Datos_ReprocesoAgregado.CurrentRow.Index).Value

            ' This one id is used for the source record in every branch, though each branch
            ' matches it against a different key column.
            Id_Reproceso = CInt(Datos_ReprocesoAgregado.Item(1, Datos_ReprocesoAgregado.CurrentRow.Index).Value)

            Id_ReprocesoAgregado = CInt(Datos_ReprocesoAgregado.Item(0, Datos_ReprocesoAgregado.CurrentRow.Index).Value)
            Tipo_Reproceso = CType(Datos_ReprocesoAgregado.Item(5, Datos_ReprocesoAgregado.CurrentRow.Index).Value, String)

            ' The type text must match exactly. A row whose type matches none of the four branches
            ' changes no source table and deletes nothing, yet the totals below are still
            ' recomputed and saved.
            If Tipo_Reproceso = "REPROCESO 2" Then


                Dim conexion5 As System.Data.SqlClient.SqlConnection
                Dim comando5 As System.Data.SqlClient.SqlCommand
                conexion5 = New SqlClient.SqlConnection
                conexion5.ConnectionString = conection
                conexion5.Open()
                ' SELECT * is read by column position (11 and 14 below), so the result depends on
                ' the table's column order.
                comando5 = New SqlClient.SqlCommand("SELECT * FROM " & "Reproceso" & " where Id_Reproceso = @Id_Reproceso", conexion5)
                comando5.Parameters.AddWithValue("@Id_Reproceso", Id_Reproceso)

                Dim lector5 As SqlClient.SqlDataReader
                lector5 = comando5.ExecuteReader

                While lector5.Read()

                    ' Returns the removed quantity to the balance, e.g. 40 lb remaining plus 15 lb
                    ' on the removed row gives 55. If no record matches, both values stay 0, and
                    ' the UPDATE below matches no row either.
                    LibrasUtilizadas = lector5.Item(11) + Libras_SumadaAlsalirReproceso
                    PiezasAgregadas = lector5.Item(14) + Piezas_Sumadas_AlsalirReproceso


                End While
                conexion5.Close()


                Dim comando3 As SqlClient.SqlCommand
                Dim conexion3 As New SqlClient.SqlConnection
                conexion3.ConnectionString = conection
                conexion3.Open()
                ' Writing the larger balance back means LibrasRestantes > 0 again, so the formula
                ' can reappear in the REPROCESO2 list built by LLenarComboFormula.
                comando3 = New SqlClient.SqlCommand("UPDATE " & " Reproceso" & " SET Piezas_Faltantes = @Piezas_Faltantes" & ",  " & " LibrasRestantes = @LibrasRestantes" & "  where Id_Reproceso = @Id_Reproceso", conexion3)
                comando3.Parameters.AddWithValue("@Piezas_Faltantes", PiezasAgregadas)
                comando3.Parameters.AddWithValue("@LibrasRestantes", LibrasUtilizadas)
                comando3.Parameters.AddWithValue("@Id_Reproceso", Id_Reproceso)
                comando3.ExecuteNonQuery()
                conexion3.Close()


                Dim comando6 As SqlClient.SqlCommand
                Dim conexion6 As New SqlClient.SqlConnection
                conexion6.ConnectionString = conection
                conexion6.Open()
                ' The link row is deleted only after its quantity has been returned. These are
                ' separate commands with no shared transaction, so each one stands once executed.
                comando6 = New SqlClient.SqlCommand("DELETE FROM " & " Reproceso_Agregado" & " WHERE Id_ReprocesoAgregado = @Id_ReprocesoAgregado", conexion6)
                comando6.Parameters.AddWithValue("@Id_ReprocesoAgregado", Id_ReprocesoAgregado)
                comando6.ExecuteNonQuery()
                conexion6.Close()

                ' This branch reloads through consulta_reproceso2, while the other three branches
                ' use consulta_reproceso.
                consulta_reproceso2()

            ElseIf Tipo_Reproceso = "REPROCESO ENV. A CAMARAS" Then


                Dim conexion5 As System.Data.SqlClient.SqlConnection
                Dim comando5 As System.Data.SqlClient.SqlCommand
                conexion5 = New SqlClient.SqlConnection
                conexion5.ConnectionString = conection
                conexion5.Open()
                ' Material sent to cold rooms comes from Detalle_traspasosPT, one of the three
                ' tables the REPROCESO1 formula list reads.
                comando5 = New SqlClient.SqlCommand("SELECT * FROM " & "Detalle_traspasosPT" & " where Id_Detalletraspaso = @Id_Detalletraspaso", conexion5)
                comando5.Parameters.AddWithValue("@Id_Detalletraspaso", Id_Reproceso)

                Dim lector5 As SqlClient.SqlDataReader
                lector5 = comando5.ExecuteReader

                While lector5.Read()

                    ' Here the balance columns are at positions 9 and 10. Pounds returned plus the
                    ' existing balance, e.g. 12.5 + 7.5 = 20.
                    LibrasUtilizadas = lector5.Item(9) + Libras_SumadaAlsalirReproceso
                    PiezasAgregadas = lector5.Item(10) + Piezas_Sumadas_AlsalirReproceso


                End While
                conexion5.Close()


                Dim comando3 As SqlClient.SqlCommand
                Dim conexion3 As New SqlClient.SqlConnection
                conexion3.ConnectionString = conection
                conexion3.Open()
                ' Restoring Librasfaltantes above zero makes this record count again in the
                ' LibrasFaltantes > 0 filter of the formula list.
                comando3 = New SqlClient.SqlCommand("UPDATE " & " Detalle_traspasosPT" & " SET PiezasFaltantes = @PiezasFaltantes" & ",  " & " Librasfaltantes" & " = @Librasfaltantes" & "  where Id_Detalletraspaso = @Id_Detalletraspaso", conexion3)
                comando3.Parameters.AddWithValue("@PiezasFaltantes", PiezasAgregadas)
                comando3.Parameters.AddWithValue("@Librasfaltantes", LibrasUtilizadas)
                comando3.Parameters.AddWithValue("@Id_Detalletraspaso", Id_Reproceso)
                comando3.ExecuteNonQuery()
                conexion3.Close()


                Dim comando6 As SqlClient.SqlCommand
                Dim conexion6 As New SqlClient.SqlConnection
                conexion6.ConnectionString = conection
                conexion6.Open()
                ' Cold-room additions have their own link table and key column, separate from
                ' Reproceso_Agregado.
                comando6 = New SqlClient.SqlCommand("DELETE FROM " & " Reproceso_AgregadodeCamaras" & " WHERE Id_ReprocesoCamaraAgregado = @Id_ReprocesoCamaraAgregado", conexion6)
                comando6.Parameters.AddWithValue("@Id_ReprocesoCamaraAgregado", Id_ReprocesoAgregado)
                comando6.ExecuteNonQuery()
                conexion6.Close()

                consulta_reproceso()

            ElseIf Tipo_Reproceso = "PZAS SOBRANTES" Then

                Dim conexion5 As System.Data.SqlClient.SqlConnection
                Dim comando5 As System.Data.SqlClient.SqlCommand
                conexion5 = New SqlClient.SqlConnection
                conexion5.ConnectionString = conection
                conexion5.Open()
                ' Leftover pieces have their own detail table with the same 9/10 column positions
                ' as the other transfer tables.
                comando5 = New SqlClient.SqlCommand("SELECT * FROM " & "Detalle_TraspasosSobrantesPT" & " where Id_DetalletraspasoSobrantes = @Id_DetalletraspasoSobrantes", conexion5)
                comando5.Parameters.AddWithValue("@Id_DetalletraspasoSobrantes", Id_Reproceso)

                Dim lector5 As SqlClient.SqlDataReader
                lector5 = comando5.ExecuteReader

                While lector5.Read()

                    LibrasUtilizadas = lector5.Item(9) + Libras_SumadaAlsalirReproceso
                    PiezasAgregadas = lector5.Item(10) + Piezas_Sumadas_AlsalirReproceso


                End While
                conexion5.Close()


                Dim comando3 As SqlClient.SqlCommand
                Dim conexion3 As New SqlClient.SqlConnection
                conexion3.ConnectionString = conection
                conexion3.Open()
                ' Same restore rule as the other branches: the stored balance becomes old balance
                ' plus the removed row's pounds and pieces.
                comando3 = New SqlClient.SqlCommand("UPDATE " & " Detalle_TraspasosSobrantesPT" & " SET PiezasFaltantes = @PiezasFaltantes" & ",  " & " Librasfaltantes" & " = @Librasfaltantes" & "  where Id_DetalletraspasoSobrantes = @Id_DetalletraspasoSobrantes", conexion3)
                comando3.Parameters.AddWithValue("@PiezasFaltantes", PiezasAgregadas)
                comando3.Parameters.AddWithValue("@Librasfaltantes", LibrasUtilizadas)
                comando3.Parameters.AddWithValue("@Id_DetalletraspasoSobrantes", Id_Reproceso)
                comando3.ExecuteNonQuery()
                conexion3.Close()


                Dim comando6 As SqlClient.SqlCommand
                Dim conexion6 As New SqlClient.SqlConnection
                conexion6.ConnectionString = conection
                conexion6.Open()
                ' The link row for leftover pieces is keyed by Id_ReprocesoSobranteAgregado, using
                ' grid column 0.
                comando6 = New SqlClient.SqlCommand("DELETE FROM " & " Reproceso_AgregadoPzasSobrantes" & " WHERE Id_ReprocesoSobranteAgregado = @Id_ReprocesoSobranteAgregado", conexion6)
                comando6.Parameters.AddWithValue("@Id_ReprocesoSobranteAgregado", Id_ReprocesoAgregado)
                comando6.ExecuteNonQuery()
                conexion6.Close()

                consulta_reproceso()

            ElseIf Tipo_Reproceso = "PULPA ENV. A CAMARAS" Or Tipo_Reproceso = "PULPA" Then


                Dim conexion5 As System.Data.SqlClient.SqlConnection
                Dim comando5 As System.Data.SqlClient.SqlCommand
                conexion5 = New SqlClient.SqlConnection
                conexion5.ConnectionString = conection
                conexion5.Open()
                ' Both pulp type texts share this branch and the Detalle_traspasosPTPulpa table.
                comando5 = New SqlClient.SqlCommand("SELECT * FROM " & "Detalle_traspasosPTPulpa" & " where Id_DetalletraspasoPulpa = @Id_DetalletraspasoPulpa", conexion5)
                comando5.Parameters.AddWithValue("@Id_DetalletraspasoPulpa", Id_Reproceso)

                Dim lector5 As SqlClient.SqlDataReader
                lector5 = comando5.ExecuteReader

                While lector5.Read()

                    LibrasUtilizadas = lector5.Item(9) + Libras_SumadaAlsalirReproceso
                    PiezasAgregadas = lector5.Item(10) + Piezas_Sumadas_AlsalirReproceso


                End While
                conexion5.Close()


                Dim comando3 As SqlClient.SqlCommand
                Dim conexion3 As New SqlClient.SqlConnection
                conexion3.ConnectionString = conection
                conexion3.Open()
                ' Restores the pulp record's pending pieces and pounds with the sum computed in
                ' the read loop above.
                comando3 = New SqlClient.SqlCommand("UPDATE " & " Detalle_traspasosPTPulpa" & " SET PiezasFaltantes = @PiezasFaltantes" & ",  " & " Librasfaltantes" & " = @Librasfaltantes" & "  where Id_DetalletraspasoPulpa = @Id_DetalletraspasoPulpa", conexion3)
                comando3.Parameters.AddWithValue("@PiezasFaltantes", PiezasAgregadas)
                comando3.Parameters.AddWithValue("@Librasfaltantes", LibrasUtilizadas)
                comando3.Parameters.AddWithValue("@Id_DetalletraspasoPulpa", Id_Reproceso)
                comando3.ExecuteNonQuery()
                conexion3.Close()


                Dim comando6 As SqlClient.SqlCommand
                Dim conexion6 As New SqlClient.SqlConnection
                conexion6.ConnectionString = conection
                conexion6.Open()
                ' Pulp additions live in Reproceso_AgregadodePulpa, keyed by
                ' Id_ReprocesoPulpaAgregado.
                comando6 = New SqlClient.SqlCommand("DELETE FROM " & " Reproceso_AgregadodePulpa" & " WHERE Id_ReprocesoPulpaAgregado = @Id_ReprocesoPulpaAgregado", conexion6)
                comando6.Parameters.AddWithValue("@Id_ReprocesoPulpaAgregado", Id_ReprocesoAgregado)
                comando6.ExecuteNonQuery()
                conexion6.Close()

                consulta_reproceso()


            End If
            ' The added grid is reloaded before summing, so the total below no longer includes the
            ' removed row.
            consulta_reprocesoAGREGADO()

            Dim ToTAL As Decimal = 0
            ' Sums the pounds column (3) over the reloaded rows. An empty grid leaves ToTAL at 0.
            For Each row As DataGridViewRow In Datos_ReprocesoAgregado.Rows
                ToTAL = Datos_ReprocesoAgregado.Item(3, row.Index).Value + ToTAL

            Next
            TxtLibrasAgregadas.Text = ToTAL
            ' Used pounds = TxtLibrasPiezas − LblLibrasRemove + added reprocess, e.g. 500 − 20 +
            ' 55 = 535.00. The text operands go through implicit numeric conversion, so
            ' non-numeric text throws here.
            TxtLibrasUtilizadas.Text = Format(TxtLibrasPiezas.Text - CDec(LblLibrasRemove.Text) + ToTAL, "#.00")
            ' Merma = batch pounds − used pounds, e.g. 600 − 535 = 65.00. With the "#.00" format a
            ' zero result shows as ".00" with no leading digit.
            LblMerma.Text = Format(LblLibrasBatchEnvasado.Text - CDec(TxtLibrasUtilizadas.Text), "#.00")
            ' Copies the new figures to the default instance of FrmProduccionEnvasado so that form
            ' shows the same values without recomputing.
            My.Forms.FrmProduccionEnvasado.TxtReprocesoAgregado.Text = ToTAL
            My.Forms.FrmProduccionEnvasado.TxtLibrasUtilizadas.Text = TxtLibrasUtilizadas.Text
            My.Forms.FrmProduccionEnvasado.LblMerma.Text = LblMerma.Text

            Dim conexion As New SqlClient.SqlConnection
            conexion.ConnectionString = conection
            conexion.Open()
            Dim comando As SqlClient.SqlCommand
            ' Persists the recomputed reprocess pounds, total product pounds and merma for the
            ' presentation row whose id is in LblID.
            comando = New SqlClient.SqlCommand("UPDATE " & "Detalle_PresentacionesProduccion" & " SET ReprocesoUtilizadoLB  = @ReprocesoUtilizadoLB" & ", " & "ProductoTotalLb" & " = @ProductoTotalLb" & ", " & "Merma" & " = @Merma" & " where Id_DetallePresentacionProduccion = @Id_DetallePresentacionProduccion", conexion)
            comando.Parameters.AddWithValue("@ReprocesoUtilizadoLB", ToTAL)
            ' Values are parsed back from the formatted text, so the stored figures carry the
            ' two-decimal rounding shown on screen.
            comando.Parameters.AddWithValue("@ProductoTotalLb", CDec(TxtLibrasUtilizadas.Text))
            comando.Parameters.AddWithValue("@Merma", CDec(LblMerma.Text))
            comando.Parameters.AddWithValue("@Id_DetallePresentacionProduccion", CInt(LblID.Text))
            comando.ExecuteNonQuery()
            conexion.Close()

            ' The producing form reloads its materials only after the save, so it reads the
            ' updated Detalle_PresentacionesProduccion row.
            My.Forms.FrmProduccionEnvasado.consultamateriales()
            MsgBox("Informacion guardada correctamente")
        End If


    End Sub

    Private Sub Datos_Reproceso_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Reproceso.CellClick

    End Sub

    Private Sub Datos_Reproceso_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Reproceso.CellContentClick

    End Sub

    Private Sub Datos_Reproceso_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Datos_Reproceso.Click
        ' Copies the selected available reprocess row into the entry boxes; an empty grid is
        ' ignored.
        If Datos_Reproceso.RowCount > 0 Then

            ' Columns 5, 6 and 7 are read by position as quantity, pieces and reason, then focus
            ' moves to the reason box for editing.
            txtcantidad.Text = Datos_Reproceso.Item(5, Datos_Reproceso.CurrentRow.Index).Value
            txtpzas.Text = Datos_Reproceso.Item(6, Datos_Reproceso.CurrentRow.Index).Value
            Txtmotivo.Text = Datos_Reproceso.Item(7, Datos_Reproceso.CurrentRow.Index).Value
            Txtmotivo.Focus()

        End If
    End Sub

    Private Sub Label19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label19.Click

    End Sub

    ''' <summary>
    ''' Fills the formula list with formulas that still have pounds left. referencia picks the
    ''' source tables, and any other value leaves the list untouched. When ChkHabilitar is checked,
    ''' only the picked date is listed. Errors are shown to the user, and the list may be left
    ''' empty or partly filled.
    ''' </summary>
    Private Sub LLenarComboFormula()
        Dim Fecha As String = ""
        ' The fixed yyyy-MM-dd text is what gets compared with the Fecha columns, independent of
        ' the user's regional date format.
        Fecha = Format(DTPFechaBusquedaFiltros.Value, "yyyy-MM-dd")

        ' referencia is shared state set outside this method and must hold exactly "REPROCESO1" or
        ' "REPROCESO2" for a query to run.
        If referencia = "REPROCESO1" Then
            If ChkHabilitar.Checked = True Then
                Try
                    CmbFormulaFiltros.Items.Clear()
                    Dim conexion As New SqlClient.SqlConnection
                    conexion.ConnectionString = conection
                    conexion.Open()
                    Dim comando1 As SqlClient.SqlCommand
                    ' UNION merges the three source tables and drops duplicate formula names. Each
                    ' detail row joins its header on id_traspaso = folio, and only rows with
                    ' pending pounds count. The whole query is one line, so everything after "--"
                    ' is a SQL comment and is ignored.
                    comando1 = New SqlClient.SqlCommand(" SELECT distinct(Formula) FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio where DT.LibrasFaltantes > 0 and Fecha= @Fecha " &
                                                                 " union " &
                                                                 " SELECT distinct(Formula) FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio where DT.LibrasFaltantes >0 and Fecha= @Fecha " &
                                                                 " union " &
                                                                 " SELECT distinct(Formula) FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio where DT.LibrasFaltantes >0  and Fecha= @Fecha " &
                                                                 " --union " &
                                                                 " --SELECT distinct(Formula) FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio where DT.LibrasFaltantes >0 and Fecha= @Fecha ", conexion)
                    ' Here the parameter is the date string; only the date-filtered variants add
                    ' it.
                    comando1.Parameters.AddWithValue("@Fecha", Fecha)
                    Dim lector1 As SqlClient.SqlDataReader

                    lector1 = comando1.ExecuteReader
                    While lector1.Read = True
                        ' Items are added as the raw column value, so an item's text is whatever
                        ' the Formula column holds.
                        Me.CmbFormulaFiltros.Items.Add(lector1.Item("Formula"))
                    End While
                    conexion.Close()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Else
                Try
                    CmbFormulaFiltros.Items.Clear()
                    Dim conexion As New SqlClient.SqlConnection
                    conexion.ConnectionString = conection
                    conexion.Open()
                    Dim comando1 As SqlClient.SqlCommand
                    ' Same three-table union as above without the date condition, so formulas from
                    ' every date with pending pounds are listed.
                    comando1 = New SqlClient.SqlCommand(" SELECT distinct(Formula) FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio where DT.LibrasFaltantes > 0 " &
                                                                 " union " &
                                                                 " SELECT distinct(Formula) FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio where DT.LibrasFaltantes >0 " &
                                                                 " union " &
                                                                 " SELECT distinct(Formula) FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio where DT.LibrasFaltantes >0 " &
                                                                 " --union " &
                                                                 " --SELECT distinct(Formula) FROM Detalle_TraspasosPTReproceso2 DT inner join TraspasosReproceso2PT T on DT.id_traspaso=T.folio where DT.LibrasFaltantes >0", conexion)
                    Dim lector1 As SqlClient.SqlDataReader

                    lector1 = comando1.ExecuteReader
                    While lector1.Read = True
                        Me.CmbFormulaFiltros.Items.Add(lector1.Item("Formula"))
                    End While
                    conexion.Close()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        ElseIf referencia = "REPROCESO2" Then

            ' REPROCESO2 lists formulas from the Reproceso table instead of the transfer tables,
            ' matching the first branch of BtnQuitar_Click.
            If ChkHabilitar.Checked = True Then

                Try
                    CmbFormulaFiltros.Items.Clear()
                    Dim conexion As New SqlClient.SqlConnection
                    conexion.ConnectionString = conection
                    conexion.Open()
                    Dim comando1 As SqlClient.SqlCommand
                    ' A reprocess record counts only when it still has LibrasRestantes and its
                    ' type is 'REPROCESO 2'. The inner join to Catalogo_Formulas drops records
                    ' whose formula id has no catalog row, and the date filter uses R.Fecha.
                    comando1 = New SqlClient.SqlCommand(" select distinct(DPP.Formula) from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion  inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula   where LibrasRestantes > 0  and Tipo_Reproceso = 'REPROCESO 2' AND R.Fecha = @Fecha ", conexion)
                    comando1.Parameters.AddWithValue("@Fecha", Fecha)
                    Dim lector1 As SqlClient.SqlDataReader

                    lector1 = comando1.ExecuteReader
                    While lector1.Read = True
                        Me.CmbFormulaFiltros.Items.Add(lector1.Item("Formula"))
                    End While
                    conexion.Close()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Else

                If ChkHabilitar.Checked = False Then
                    Try
                        CmbFormulaFiltros.Items.Clear()
                        Dim conexion As New SqlClient.SqlConnection
                        conexion.ConnectionString = conection
                        conexion.Open()
                        Dim comando1 As SqlClient.SqlCommand
                        ' Same query as the dated variant without the R.Fecha condition.
                        comando1 = New SqlClient.SqlCommand(" select distinct(DPP.Formula) from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion  inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula   where LibrasRestantes > 0  and Tipo_Reproceso = 'REPROCESO 2' ", conexion)
                        Dim lector1 As SqlClient.SqlDataReader

                        lector1 = comando1.ExecuteReader
                        While lector1.Read = True
                            Me.CmbFormulaFiltros.Items.Add(lector1.Item("Formula"))
                        End While
                        conexion.Close()
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Each date change runs the formula query again, so the list always reflects the current date.
    ''' </summary>
    Private Sub DTPFechaBusquedaFiltros_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTPFechaBusquedaFiltros.ValueChanged
        LLenarComboFormula()
    End Sub

    ''' <summary>
    ''' Toggling the checkbox enables or disables the picker and refills the list.
    ''' </summary>
    Private Sub ChkHabilitar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkHabilitar.CheckedChanged
        If ChkHabilitar.Checked = True Then
            DTPFechaBusquedaFiltros.Enabled = True
        Else
            DTPFechaBusquedaFiltros.Enabled = False
        End If
        ' LLenarComboFormula reads ChkHabilitar.Checked rather than the picker's Enabled state, so
        ' the order of these two steps does not change which query runs.
        LLenarComboFormula()
    End Sub

End Class
