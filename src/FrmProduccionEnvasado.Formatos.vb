' Builds the column layouts of the packaging-production form's grids, resets and enables or
' disables its input boxes, and reads SQL Server both to flag incomplete presentation rows and to
' compute ingredient pounds. On load, the four time pickers become hour:minute spinners, the
' presentations and piece-summary grids get their columns, and consulta_folioproduccion runs. Each
' formato_ routine clears and rebuilds its grid, and the code that reads or colors a grid uses the
' column positions set there. For example, consulta_Estatus_Mezcladora uses cells 0 and 1 and
' columns 9 and 10 of DatosPresentaciones. Each query opens its own connection from the shared
' conection string.
Imports System.Data.SqlClient
Partial Public Class FrmProduccionEnvasado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events; the numeric text boxes among
    ''' them are converted with CDec or CType in distribucion, so they must hold numbers, which
    ''' limpiacajascuerpo resets to "0".
    ''' </summary>
    Friend WithEvents DatosMateriales As System.Windows.Forms.DataGridView
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents TxtlibrasBatch As System.Windows.Forms.TextBox
    Friend WithEvents LblPresentacion As System.Windows.Forms.Label
    Friend WithEvents TxtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents BtnFormula As System.Windows.Forms.Button
    Friend WithEvents DatosIngredientes As System.Windows.Forms.DataGridView
    Friend WithEvents TxtNPiezasenvasado As System.Windows.Forms.TextBox
    Friend WithEvents TxtAjusteAguacate As System.Windows.Forms.TextBox
    Friend WithEvents Datos_PEnvasado As System.Windows.Forms.DataGridView
    Friend WithEvents TxtPulpaConservacion As System.Windows.Forms.TextBox
    Friend WithEvents TxtTMezclado As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Flags the presentation rows of the current folio (LblFolio) that still need work. One query
    ''' returns, per detail row, six 0/1 flags, and each result row is matched to grid rows by the
    ''' ID in cell 0. Colors are only ever set, never cleared, so a flagged row or column stays red
    ''' until formato_Presentaciones rebuilds the grid.
    ''' </summary>
    Sub consulta_Estatus_Mezcladora()
        Dim conexionMezcladora As New SqlConnection

        conexionMezcladora.ConnectionString = conection

        ' Open is outside the Try, so the Finally that closes the connection only runs once the
        ' connection has opened.
        conexionMezcladora.Open()
        Try
        Dim Comando As New SqlCommand
        ' TiemposAdicion is 1 only when both A1lbs and A1Rev are non-empty; Envasado and
        ' LotesAguacate are 1 when pieces were sent or any avocado lot is linked; Ingredientes is
        ' 0 only when needed and missing pounds are both positive; AdicionRepro1 is 0 when
        ' transfers dated on the production date still lack pounds; AdicionRepro2 is 0 when
        ' 'REPROCESO 2' stock of that date has pounds left. The left joins can repeat rows, which
        ' inflates sums, but each flag only tests whether a sum is above zero.
        Comando = New SqlCommand("declare @Folio int =@FolioProduccion" &
            " select DPP.id_DetallePresentacionProduccion,CASE WHEN A1lbs <>'' and A1Rev<>'' then 1 else 0 end as TiemposAdicion ," &
            " CASE WHEN SUM(DPPza.PiezasEnviadas)>0 THEN 1 ELSE 0 END AS Envasado, " &
            " CASE WHEN SUM(LAM.id_DetallePresentacionProduccion)>0 THEN 1 ELSE 0 END AS LotesAguacate, " &
            " CASE WHEN SUM(LP.Libras_Necesarias)>0 and SUM(LP.Libras_Faltantes)>0 THEN 0 ELSE 1 END AS Ingredientes, " &
            " CASE WHEN SUM(DTpt.librasFaltantes)>0 THEN 0 ELSE 1 END AS AdicionRepro1, " &
            " CASE WHEN (select SUM(LibrasRestantes)librasRepro  from Reproceso where Tipo_Reproceso='REPROCESO 2'  and Reproceso.Fecha=(select Fecha_Produccion from Produccion where Produccion.Folio_Produccion=@Folio) ) >0 " &
            " THEN 0 ELSE 1 END AS AdicionRepro2" &
            " from  Detalle_PresentacionesProduccion DPP " &
            " left join Detalle_PresentacionesPiezas DPPza" &
            " on DPPza.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion" &
            " left join LotesAguacateMezcladora LAM on DPP.Id_DetallePresentacionProduccion=LAM.id_DetallePresentacionProduccion " &
            " left join Lotificacion_Productos LP on LP.Id_DetallePresentacionesProduccion = DPP.Id_DetallePresentacionProduccion" &
            " left join (select TraspasosPT.Fecha,SUM(Detalle_TraspasosPT.LibrasFaltantes)librasFaltantes " &
            " from TraspasosPT" &
            " inner join Detalle_TraspasosPT on TraspasosPT.Folio=Detalle_TraspasosPT.Id_Traspaso " &
            " WHERE TraspasosPT.Fecha=(select Fecha_Produccion from Produccion where Produccion.Folio_Produccion=@Folio) " &
            " group by TraspasosPT.Fecha)DTpt" &
            " on DTpt.Fecha=DPP.Fecha_Produccion" &
            " where DPP.id_produccion = @folio" &
            " group by DPP.Id_DetallePresentacionProduccion, DPP.A1lbs, DPP.A1Rev", conexionMezcladora)
        ' The text is assigned to the int variable @Folio inside the batch, so the label must hold
        ' text that the server can convert to an integer.
        Comando.Parameters.AddWithValue("@FolioProduccion", LblFolio.Text)
        Dim lector3 As SqlDataReader
        lector3 = Comando.ExecuteReader
        While lector3.Read()

            For Each fila As DataGridViewRow In DatosPresentaciones.Rows

                ' VB's And/Or evaluate both sides. A row whose A1lbs is '120' but A1Rev is empty
                ' gets TiemposAdicion 0, so its formula cell turns red even if every other flag is
                ' 1.
                If fila.Cells(0).Value = lector3.Item("id_DetallePresentacionProduccion") And (lector3.Item("TiemposAdicion") = 0 Or lector3.Item("Envasado") = 0 Or lector3.Item("LotesAguacate") = 0 Or lector3.Item("Ingredientes") = 0) Then
                    fila.Cells(1).Style.ForeColor = Color.Red
                    fila.DefaultCellStyle.SelectionBackColor = Color.Red
                End If

                ' This tints a whole column, not a row: once any matched detail row has pending
                ' pounds, every row's "Repro Utilizado(LB)" cell (column 10) turns IndianRed.
                If fila.Cells(0).Value = lector3.Item("id_DetallePresentacionProduccion") And lector3.Item("AdicionRepro1") = 0 Then
                    DatosPresentaciones.Columns(10).DefaultCellStyle.BackColor = Color.IndianRed
                    DatosPresentaciones.Columns(10).HeaderCell.Style.ForeColor = Color.Red
                End If

                ' Same column-wide tint for "Repro Enviado(LB)" (column 9), driven by leftover
                ' 'REPROCESO 2' pounds for the production date.
                If fila.Cells(0).Value = lector3.Item("id_DetallePresentacionProduccion") And lector3.Item("AdicionRepro2") = 0 Then
                    DatosPresentaciones.Columns(9).DefaultCellStyle.BackColor = Color.IndianRed
                    DatosPresentaciones.Columns(9).HeaderCell.Style.ForeColor = Color.Red
                End If
            Next
        End While

        Finally
            conexionMezcladora.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the day of the year. For 1 February, DateDiff gives 31, so the result is 32; 31
    ''' December gives 365, or 366 in a leap year.
    ''' </summary>
    Function DevolverDiaJuliano(ByVal dtFecha As Date) As Integer

        'Con la función DateSerial devolvemos el primer día del año en curso
        Dim dtPrimerDia As Date = DateSerial(Year(dtFecha), 1, 1)
        'Con la función DateDiff obtenemos los días de diferencia entre las dos fechas
        '1 se lo sumamos para obtener el día juliano
        Return DateDiff(DateInterval.Day, dtPrimerDia, dtFecha) + 1
    End Function
    ''' <summary>
    ''' Resets the batch-entry boxes. Numeric boxes get "0" rather than empty text, so the CDec and
    ''' CType conversions in distribucion do not fail on a cleared form. Setting CmbTipoFruta to
    ''' index 0 requires the combo to have at least one item, while -1 leaves CmbNoMezcladora with
    ''' no selection.
    ''' </summary>
    Private Sub limpiacajascuerpo()
        CmbNoMezcladora.SelectedIndex = -1
        CmbTipoFruta.SelectedIndex = 0
        TxtCodigo.Text = ""
        TxtFormula.Text = ""
        TxtNPiezasenvasado.Text = "0"
        LblBatch.Text = ""
        TxtLibrasPiezas.Text = "0"
        LblPresentacion.Text = ""
        TxtlibrasBatch.Text = "0"
        TxtReprocesoRemove.Text = "0"
        TxtTMezclado.Text = "0"
        TxtLibrasUtilizadas.Text = "0"
        TxtAjusteAguacate.Text = "0"
        TxtPulpaConservacion.Text = "0"
    End Sub
    ''' <summary>
    ''' Clears the header: the formula name and a lotification date of today.
    ''' </summary>
    Private Sub limpiacajasencabezado()
        TxtFormula.Text = ""
        FechaLotificacion.Value = Today

    End Sub
    ''' <summary>
    ''' Disables saving and the header inputs. The lock/unlock pair is not mirrored: this routine
    ''' disables TxtCodigo but leaves BtnFormula and TxtNPiezasenvasado alone, while
    ''' desbloquear_encabezado enables BtnFormula and TxtNPiezasenvasado but not TxtCodigo.
    ''' </summary>
    Sub bloquear_encabezadp()
        'Cuerpo  
        Me.BtnGuardar.Enabled = False
        'Encabezado  
        Me.FechaLotificacion.Enabled = False
        Me.TxtFormula.Enabled = False
        Me.TxtCodigo.Enabled = False
    End Sub
    Sub desbloquear_encabezado()
        Me.BtnGuardar.Enabled = True
        'Encabezado 
        Me.FechaLotificacion.Enabled = True
        Me.TxtFormula.Enabled = True
        Me.BtnFormula.Enabled = True
        Me.TxtNPiezasenvasado.Enabled = True
    End Sub

    ''' <summary>
    ''' Toggles only TxtCodigo, which is the same box bloquear_encabezadp disables, so either
    ''' routine locks the presentation code.
    ''' </summary>
    Sub bloquear_presentaciones()
        Me.TxtCodigo.Enabled = False
    End Sub
    Sub desbloquear_presentaciones()
        Me.TxtCodigo.Enabled = True
    End Sub

    Sub bloquear_mezcladora()
    End Sub
    Sub desbloquear_mezcladora()
    End Sub

    Sub bloquear_materiales()
    End Sub
    Sub desbloquear_materiales()
    End Sub

    Sub bloquear_ingredientes()
    End Sub

    ''' <summary>
    ''' Rebuilds the ingredient grid with 13 columns: product, percentage, pounds needed, then three
    ''' groups of lot/pounds/sack number, and a hidden ID at position 12. Several columns share the
    ''' names "LOTE" and "KGT", so a name lookup reaches only one of them; only the column positions
    ''' tell them apart.
    ''' </summary>
    Sub formato_Ingredientes()
        With DatosIngredientes
            .Columns.Clear()
            .Columns.Add("PRODUCTO", "PRODUCTO")
            .Columns.Add("PORCENTAJE", "PORCENTAJE")
            .Columns.Add("KG", "LBS NECESARIAS")
            .Columns.Add("LOTE", "LOTE 1")
            .Columns.Add("KGT", "LBS ")
            .Columns.Add("KGT", "No SACO ")
            .Columns.Add("LOTE", "LOTE 2")
            .Columns.Add("KGT", "LBS ")
            .Columns.Add("KGT", "No SACO")
            .Columns.Add("LOTE", "LOTE 3")
            .Columns.Add("KGT", "LBS ")
            .Columns.Add("KGT", "No SACO ")
            .Columns.Add("ID", "ID")
            .Columns(0).Width = 250
            .Columns(1).Width = 80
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
            ' The ID column stays in the row data but is hidden from the user.
            .Columns(12).Visible = False
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(0).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(1).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(2).DefaultCellStyle.BackColor = Color.LightGray
            ' Columns 0 to 5 are read-only, which locks the first lot group (LOTE 1, LBS, No SACO)
            ' as well as the computed columns; lots 2 and 3 stay editable.
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the materials grid: material, needed quantity, two lot/quantity pairs, a hidden
    ''' material id at 6, and a button column last. Columns are removed one at a time from position
    ''' 0 until none remain.
    ''' </summary>
    Sub formato_materiales()
        'limpia la tabla y de formato 
        With DatosMateriales
            Do While .Columns.Count <> 0
                .Columns.RemoveAt(0)
            Loop
            'BOTON CAMBIO MATERIAL

            Dim btnercambiar As New DataGridViewButtonColumn With {
                .Name = "CHANGE MATERIAL",
                .HeaderText = "CAMBIAR MATERIAL"
            }

            .Columns.Add("PRODUCTO", "MATERIAL")
            .Columns.Add("PORCENTAJE", "CANT. NECESARIA")
            .Columns.Add("LOTE", "LOTE 1")
            .Columns.Add("KGT", "CANT.")
            .Columns.Add("LOTE", "LOTE 2")
            .Columns.Add("KGT", "CANT.")
            .Columns.Add("KGT", "Id material")
            ' After seven Add calls, position 7 is the end, so the button becomes the last column
            ' at index 7.
            .Columns.Insert(7, btnercambiar)
            .Columns(0).Width = 250
            .Columns(1).Width = 80
            .Columns(2).Width = 80
            .Columns(3).Width = 80
            .Columns(4).Width = 80
            .Columns(5).Width = 80
            .Columns(6).Visible = False
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' All seven text columns are read-only, so the button column is the only one the user
            ' can act on.
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
            .Columns(6).ReadOnly = True
        End With
    End Sub

    ''' <summary>
    ''' Builds the piece summary: ID, presentation, pieces and pounds are shown, while the start,
    ''' end and accumulated-time columns (4 to 6) exist but are hidden.
    ''' </summary>
    Private Sub formato_ResumentPiezas()
        With Resumen_Piezas
            .Columns.Clear()
            .Columns.Add("PRESENTACION", "ID")
            .Columns.Add("PRESENTACION", "PRESENTACION")
            .Columns.Add("No_PIEZAS", "No. PIEZAS")
            .Columns.Add("LIBRAS", "LIBRAS")
            .Columns.Add("No_PIEZAS", "H. INI. ENVASADO")
            .Columns.Add("LIBRAS", "H. FIN. ENVASADO")
            .Columns.Add("No_PIEZAS", "TIEMPO ACUM.")

            .Columns(0).Width = 70
            .Columns(1).Width = 120
            .Columns(2).Width = 80
            .Columns(3).Width = 80
            .Columns(4).Visible = False
            .Columns(5).Visible = False
            .Columns(6).Visible = False

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With
    End Sub
    ''' <summary>
    ''' Builds the packaging-lot grid with 12 columns. The ID is kept at a width of 5 so it is
    ''' nearly invisible, lot pounds (5) are hidden, and columns 0 to 4 and 6 are read-only, which
    ''' leaves basket number, packed pounds and the three time columns (7 to 11) editable.
    ''' </summary>
    Sub formato_prentacionesenvasado()
        With Datos_PEnvasado
            .Columns.Clear()

            .Columns.Add("iD", "ID")
            .Columns.Add("FECHA", "FECHA ENVAZADO")
            .Columns.Add("iD", "FORMULA")
            .Columns.Add("PORCENTAJE", "PRESENTACIÓN")
            .Columns.Add("PRODUCTO", "No. LOTE")
            .Columns.Add("PRODUCTO", "LOTE (LB)")
            .Columns.Add("KG", "PIEZAS ENVIADAS")
            .Columns.Add("KG", "# CANASTO")
            .Columns.Add("KG", "LIBRAS ENVAZADAS")
            .Columns.Add("No_PIEZAS", "H. INI. ENVASADO")
            .Columns.Add("LIBRAS", "H. FIN. ENVASADO")
            .Columns.Add("No_PIEZAS", "TIEMPO ACUM.")

            .Columns(0).Width = 5


            .Columns(1).Width = 80
            .Columns(2).Width = 180
            .Columns(3).Width = 125
            .Columns(4).Width = 100
            .Columns(5).Width = 120
            .Columns(6).Width = 80
            .Columns(7).Width = 50
            .Columns(8).Width = 70
            .Columns(9).Width = 70
            .Columns(10).Width = 70
            .Columns(11).Width = 70

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns(0).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(1).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(2).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(3).DefaultCellStyle.BackColor = Color.LightGray
            ' Color coding: the presentation is blue on gray, the lot number is green, and pieces
            ' sent are red on light green.
            .Columns(3).DefaultCellStyle.ForeColor = Color.Blue
            .Columns(4).DefaultCellStyle.ForeColor = Color.Green
            .Columns(6).DefaultCellStyle.ForeColor = Color.Red
            .Columns(6).DefaultCellStyle.BackColor = Color.LightGreen

            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).Visible = False
            .Columns(6).ReadOnly = True

        End With
    End Sub
    ''' <summary>
    ''' Builds the 23-column presentations grid that consulta_Estatus_Mezcladora colors by position:
    ''' 0 ID, 1 formula, 2 code (hidden), 3 lot, 4 to 6 mixer, reprocess-pulp and adjustment pounds,
    ''' 7 and 8 packed pieces and pounds, 9 and 10 reprocess sent and used, 11 total pulp, 12
    ''' difference, 13 mixer number, 14 the add-reprocess button, 15 to 21 fill, packing and mixing
    ''' times, 22 fruit type.
    ''' </summary>
    Sub formato_Presentaciones()
        With DatosPresentaciones
            Dim btnAddRepro As New DataGridViewButtonColumn With {
                .Name = "ADDREPROCESO",
                .HeaderText = "AGREGAR REPRO"
            }
            .Columns.Clear()

            .Columns.Add("iD", "ID")
            .Columns.Add("PORCENTAJE", "Formula")
            .Columns.Add("PRODUCTO", "Codigo")
            .Columns.Add("PRODUCTO", "Lote")
            .Columns.Add("PRODUCTO", "Mezcladora (LB)")
            .Columns.Add("PRODUCTO", "Pulpa Reproceso(LB)")
            .Columns.Add("PRODUCTO", "Ajuste(LB)")

            .Columns.Add("KG", "Piezas Envasadas")
            .Columns.Add("KG", "Libras Envasadas")
            .Columns.Add("KG", "Repro Enviado(LB)")
            .Columns.Add("KG", "Repro Utilizado(LB)")
            .Columns.Add("KG", "Pulpta Total(LB)")
            .Columns.Add("KG", "Diferencia(LB)")
            .Columns.Add("MEZCLADORA", "No. Mezcladora")

            ' Fourteen columns exist at this point, so the button lands at the end at index 14,
            ' and the time columns added next start at 15.
            .Columns.Insert(14, btnAddRepro)
            .Columns.Add("KG", "Hora Ini Llenado")
            .Columns.Add("KG", "Hora Fin Llenado")
            .Columns.Add("KG", "Tiempo Llenado (M)")
            .Columns.Add("KG", "Hora Ini Envasado")
            .Columns.Add("KG", "Hora Fin Envasado")
            .Columns.Add("KG", "Tiempo Envasado(M)")
            .Columns.Add("KG", "Tiempo Mezclado(M)")
            .Columns.Add("TIPOFRUTA", "Tipo Fruta")

            .Columns(0).Width = 60
            .Columns(1).Width = 300

            .Columns(2).Visible = False
            .Columns(3).Width = 100
            .Columns(4).Width = 80
            .Columns(5).Visible = True
            .Columns(6).Width = 80
            .Columns(7).Width = 80
            .Columns(8).Width = 80
            .Columns(9).Width = 80
            .Columns(10).Width = 80
            .Columns(11).Width = 80

            .Columns(12).Width = 60
            .Columns(13).Width = 60
            .Columns(14).Width = 60
            .Columns(15).Width = 60
            .Columns(16).Width = 60
            .Columns(17).Width = 60
            ' Columns 18 to 20 are the packing start, packing end and packing time, kept for data
            ' but hidden.
            .Columns(18).Visible = False
            .Columns(19).Visible = False
            .Columns(20).Visible = False

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(0).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(1).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(2).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(3).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(3).DefaultCellStyle.ForeColor = Color.Blue
            .Columns(4).DefaultCellStyle.ForeColor = Color.Green
            .Columns(5).DefaultCellStyle.ForeColor = Color.Green
            .Columns(6).DefaultCellStyle.ForeColor = Color.Green
            .Columns(7).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(8).DefaultCellStyle.BackColor = Color.LightGray

            .Columns(11).DefaultCellStyle.ForeColor = Color.Blue
            .Columns(11).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(12).DefaultCellStyle.ForeColor = Color.Red
            .Columns(12).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(13).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(13).DefaultCellStyle.ForeColor = Color.Black
            .Columns(14).DefaultCellStyle.ForeColor = Color.Crimson


            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
            ' Among the first nine columns, only the adjustment pounds (6) are editable; columns 9
            ' onward get no ReadOnly setting here.
            .Columns(6).ReadOnly = False
            .Columns(7).ReadOnly = True
            .Columns(8).ReadOnly = True

        End With
    End Sub

    Private Sub FrmProduccionEnvasado_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub

    Private Sub FrmProduccionEnvasado_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        CmbTipoFruta.SelectedIndex = 0

        DTHInicio.CustomFormat = 8
        DTHFin.CustomFormat = 8

        ' CustomFormat only takes effect when the picker's Format is Custom; "HH:mm" shows a
        ' 24-hour time, and ShowUpDown replaces the calendar drop-down with a spinner.
        DTHInicio.CustomFormat = "HH:mm"
        DTHFin.CustomFormat = "HH:mm"

        DTHInicio.ShowUpDown = True
        DTHFin.ShowUpDown = True

        Dtinillenado.CustomFormat = 8
        DTFinllenado.CustomFormat = 8

        Dtinillenado.CustomFormat = "HH:mm"
        DTFinllenado.CustomFormat = "HH:mm"

        Dtinillenado.ShowUpDown = True
        DTFinllenado.ShowUpDown = True

        ' The presentations and summary grids have their columns before consulta_folioproduccion
        ' runs; the ingredient grid is built later by distribucion.
        Call formato_Presentaciones()
        Call formato_ResumentPiezas()
        Call consulta_folioproduccion()
    End Sub

    ''' <summary>
    ''' Fills DatosIngredientes with each non-avocado ingredient of the named formula and its pounds
    ''' for this batch. It reads the presentation by code, then its unit name, then the formula id
    ''' by name, and then, for each formula detail row, the product name. Each quantity is the batch
    ''' pounds times the detail row's percentage. Nothing happens when TxtNPiezasenvasado is empty.
    ''' </summary>
    Sub distribucion()
        Dim Id_producto As Integer = 0
        Dim Nombre_Producto As String = ""
        Dim CantIngrediente As Decimal = 0.0

        Dim IdUMedidaPresentacion As Integer = 0
        Dim Unidad_Medida As String = ""
        Dim CantidadPresentaciones As Decimal = 0.0
        Dim LibrasBatch As Decimal = 0.0
        Dim NombreFormula As String = ""
        Dim EtapaResta As Decimal = 0.0

        Dim Id_Formula As Integer = 0
        If TxtNPiezasenvasado.Text <> "" Then
            Call formato_Ingredientes()
            ' The check only rejects empty text: a value such as "abc" raises an
            ' InvalidCastException, and "2.5" is rounded to an integer.
            CantidadPresentaciones = CType(TxtNPiezasenvasado.Text, Integer)

            NombreFormula = TxtFormula.Text


            Dim conexionPresentaciones As New SqlConnection

            conexionPresentaciones.ConnectionString = conection

            conexionPresentaciones.Open()
            Dim Comando As New SqlCommand
            Comando = New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @Codigo", conexionPresentaciones)
            Comando.Parameters.AddWithValue("@Codigo", TxtCodigo.Text)
            Dim lector1 As SqlDataReader
            lector1 = Comando.ExecuteReader
            ' Columns are read by position from SELECT *, so they depend on the table's column
            ' order. If several rows match, the last one wins; if none match, the unit id stays 0.
            While lector1.Read()
                IdUMedidaPresentacion = lector1.Item(6)
                LibrasBatch = lector1.Item(5)
            End While
            conexionPresentaciones.Close()


            Dim conexionUmedida As New SqlConnection

            conexionUmedida.ConnectionString = conection

            conexionUmedida.Open()
            Dim Comando1 As New SqlCommand
            ' The unit id is an Integer, so concatenating it yields a plain number in the SQL.
            ' With an id of 0, Unidad_Medida stays "" unless a row with that id exists.
            Comando1 = New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " + CStr(IdUMedidaPresentacion) + "", conexionUmedida)
            Dim lector2 As SqlDataReader
            lector2 = Comando1.ExecuteReader
            While lector2.Read()
                Unidad_Medida = lector2.Item(1)
            End While
            conexionUmedida.Close()

            ' The pounds read from Catalogo_Presentaciones are replaced here, so every ingredient
            ' amount depends only on these two boxes. For example, 400 batch pounds plus 50 pulp
            ' pounds gives 450.
            LibrasBatch = CDec(TxtlibrasBatch.Text) + CDec(TxtPulpaConservacion.Text)
            'CONSULTAR ID DE FORMULA 

            Dim conexionidFormula As New SqlConnection

            conexionidFormula.ConnectionString = conection

            conexionidFormula.Open()
            Dim comandoIdFormula As New SqlCommand
            ' If several formulas share the name, the last row read sets the id; with no match,
            ' the id stays 0.
            comandoIdFormula = New SqlCommand("SELECT * FROM Catalogo_Formulas where Nombre_Formula = @NombreFormula", conexionidFormula)
            comandoIdFormula.Parameters.AddWithValue("@NombreFormula", NombreFormula)
            Dim readerIdFormula As SqlDataReader
            readerIdFormula = comandoIdFormula.ExecuteReader
            While readerIdFormula.Read()
                Id_Formula = readerIdFormula.Item(0)
            End While
            conexionidFormula.Close()

            Dim conexion2 As New SqlConnection

            conexion2.ConnectionString = conection

            conexion2.Open()
            Dim Comando2 As New SqlCommand
            Comando2 = New SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = " + CStr(Id_Formula) + "", conexion2)
            Dim lector As SqlDataReader
            lector = Comando2.ExecuteReader
            ' Each ingredient's product name is read on a separate connection, because this reader
            ' keeps conexion2 busy until the loop ends.
            While lector.Read()
                Id_producto = lector.Item(1)
                EtapaResta = lector.Item(3)
                ' Column 3 holds a percentage, so with 450 pounds and 2.5 the ingredient needs 450
                ' × 0.025 = 11.25 pounds.
                CantIngrediente = LibrasBatch * (EtapaResta / 100)
                Dim conexion3 As New SqlConnection

                conexion3.ConnectionString = conection

                conexion3.Open()
                Dim Comando3 As New SqlCommand
                Comando3 = New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " + CStr(Id_producto) + "", conexion3)
                Dim lector4 As SqlDataReader
                lector4 = Comando3.ExecuteReader
                While lector4.Read()
                    ' If no product matches the id, Nombre_Producto keeps the previous
                    ' ingredient's name.
                    Nombre_Producto = lector4.Item(1)
                End While
                conexion3.Close()
                ' Avocado is left out of the grid only in these two exact spellings; any other
                ' casing is listed like a normal ingredient.
                If Nombre_Producto <> "AGUACATE HASS" And Nombre_Producto <> "Aguacate Hass" Then
                    ' Only product, percentage and needed pounds are filled; "##0.00" shows two
                    ' decimals, so 0.5 appears as "0.50", and the lot columns are left empty for
                    ' entry.
                    DatosIngredientes.Rows.Add(Nombre_Producto, EtapaResta, Format(CantIngrediente, "##0.00"))
                End If


            End While
            conexion2.Close()
        End If

    End Sub

End Class
