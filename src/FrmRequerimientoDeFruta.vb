' Maintains one fruit requirement in SQL Server: a header row in Requerimiento_Fruta, its detail
' rows (a formula plus a presentation) in Detalle_RequerimientoFruta, and each detail's box
' quantities in Caja_RequerimientoFruta. Each change is written straight to the database, and then
' ConsultarDetalle rebuilds the main grid from it. That pass recomputes pieces, pounds and
' kilograms per detail, saves those figures back and sums the header's fruit totals.
' CrearDisposicionFormula then turns the grid into one ingredient tab per formula, plus combined
' Ingredientes and Materiales tabs. Button states follow
' FrmListadoRequerimientoDeFruta.StatusForm, and the class-level calculation fields are shared by
' ConsultarDetalle and the two update methods, so the order of those calls matters.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel

Public Class FrmRequerimientoDeFruta

    ''' <summary>
    ''' Holds the last "quantity unit" text built while CmbPresentacion is filled.
    ''' </summary>
    Dim Presentacion As String = ""
    ''' <summary>
    ''' Shared scratch text: the last item built by LLenarComboDescripcion, then the selected item
    ''' that CmbDescripcion_SelectedIndexChanged splits.
    ''' </summary>
    Dim Descripcion As String = ""
    ''' <summary>
    ''' Box label from "#1" to "#15" built while CmbCaja is filled; ConsultarDetalle declares a
    ''' local with the same name, so its box reads never touch this field.
    ''' </summary>
    Dim NumeroCaja As String = ""
    ''' <summary>
    ''' Holds the MsgBox result.
    ''' </summary>
    Dim Confirmar As Integer = 0
    ''' <summary>
    ''' Detail id chosen by clicking a Formula or Presentacion cell, used as the key by
    ''' BtnAgregarCaja and BtnQuitarFormula. CellClick and CellEndEdit blank it first, and
    ''' ConsultarDetalle overwrites it with each box row's detail id. Declared Object so it can take
    ''' either a reader value or a string.
    ''' </summary>
    Dim Id_DetalleRequerimientoFruta As Object = ""
    ''' <summary>
    ''' Box id read from the hidden ID cell to the left of a clicked box cell and used by
    ''' BtnQuitarCaja; nothing resets it, so it keeps the last box clicked.
    ''' </summary>
    Dim Id_Caja As Object = ""

    ''' <summary>
    ''' Row index under the mouse at MouseDown (-1 off any row); it is the source row that MouseMove
    ''' drags and DragDrop removes.
    ''' </summary>
    Dim fromIndex As Integer

    ''' <summary>
    ''' Row index under the drop point, where the dragged row is reinserted.
    ''' </summary>
    Dim dragIndex As Integer
    ''' <summary>
    ''' Rectangle of the system drag size centred on the mouse-down point; a drag starts only once
    ''' the pointer leaves it, and it is Empty when the press was off a row.
    ''' </summary>
    Dim dragRect As Rectangle


    ''' <summary>
    ''' Keys of the detail and header that ConsultarDetalle is processing;
    ''' ActualizarDetalleRequerimientoFruta and ActualizarRequerimientoFruta use them in their WHERE
    ''' clauses, so they must be set before those calls.
    ''' </summary>
    Dim IdDetalle As String = ""
    Dim IdRequerimiento As String = ""


    ''' <summary>
    ''' Running sum of FrutaReqKg over all details during one ConsultarDetalle pass. Limpiar and the
    ''' end of that pass set it back to 0, so at any other time it is zero, including when
    ''' BtnGuardar inserts a new header.
    ''' </summary>
    Dim FrutaTotal As Decimal = 0
    Dim FrutaTotalVerde As Decimal = 0


    ''' <summary>
    ''' Sum of every box quantity of the current detail, EXTRA included. It is also written into the
    ''' TOTAL cell as each box is read.
    ''' </summary>
    Dim Total As Decimal = 0

    ''' <summary>
    ''' Per-detail results of ConsultarDetalle. Each one goes into its own grid column and into the
    ''' matching Detalle_RequerimientoFruta column. After each detail all of them are set back to
    ''' zero except Configuracion, which is simply overwritten by the next detail.
    ''' </summary>
    Dim Configuracion As Integer = 0
    ''' <summary>
    ''' PiezasRequeridas leaves out the EXTRA box and PiezasTotales counts every box; both are
    ''' multiplied by Configuracion.
    ''' </summary>
    Dim PiezasRequeridas As Integer = 0
    Dim PiezasTotales As Integer = 0
    Dim Ciclos As Decimal = 0
    Dim LibrasRequeridas As Decimal = 0
    Dim PorcentajeReproceso As Decimal = 0
    Dim LibrasReproceso As Decimal = 0
    Dim PorcentajeFruta As Decimal = 0
    Dim LibrasPulpa As Decimal = 0
    Dim LbPulpaR As Decimal = 0
    Dim KgPulpa As Decimal = 0
    Dim PorcentajeRendimiento As Decimal = 0
    Dim FrutaReqKg As Decimal = 0

    ''' <summary>
    ''' Orden value of the current detail, copied into the hidden ORDEN cell of its row.
    ''' </summary>
    Dim Orden As Integer = 0

    '-----------------------INICIALIZAR BOTONES Y VALORES---------------------------
    Private Sub Limpiar()

        ' Header inputs are reset only while a requirement is being created. In EDITAR the loaded
        ' folio, date, orders and total labels stay, while the body inputs and every calculation
        ' field are always cleared.
        If FrmListadoRequerimientoDeFruta.StatusForm = "NUEVO" Then
            TxtFolioRequerimiento.Text = "-"
            DTPFechaRequerimiento.Value = Today()
            TxtNumeroPedido.Text = ""
            LbFrutaTotal.Text = "0"
            LbFrutaVerde.Text = "0"
        End If

        LbIdFormula.Text = "0"
        TxtFormula.Text = ""
        LbIdPresentacion.Text = "0"
        CmbDescripcion.Items.Clear()
        CmbPresentacion.Items.Clear()
        CmbCaja.SelectedIndex = -1
        TxtCantidad.Text = "0"
        TxtMuestra.Text = "0"
        TxtExtra.Text = "0"

        FrutaTotal = 0
        FrutaTotalVerde = 0
        Total = 0
        Configuracion = 0
        PiezasRequeridas = 0
        PiezasTotales = 0
        Ciclos = 0
        LibrasRequeridas = 0
        PorcentajeReproceso = 0
        LibrasReproceso = 0
        PorcentajeFruta = 0
        LibrasPulpa = 0
        LbPulpaR = 0
        KgPulpa = 0
        PorcentajeRendimiento = 0
        FrutaReqKg = 0

        ' Reapplies the button states for the current StatusForm. As a result, after any save
        ' through Limpiar the box buttons are off again until a grid cell is clicked.
        BloquearEncabezado()
        BloquearCuerpo()

    End Sub

    'HABILITAR BOTONES Y DESHABILITAR BOTONES
    Private Sub BloquearEncabezado()

        ' A status other than NUEVO or EDITAR leaves every button as it is. In EDITAR,
        ' BtnBuscarPedidos is not set and keeps its previous state.
        If FrmListadoRequerimientoDeFruta.StatusForm = "NUEVO" Then

            BtnNuevo.Enabled = True
            BtnGuardar.Enabled = True
            BtnBuscarPedidos.Enabled = True
            BtnEditar.Enabled = False
            BtnEliminar.Enabled = False
            BtnExportar.Enabled = False

        ElseIf FrmListadoRequerimientoDeFruta.StatusForm = "EDITAR" Then

            BtnNuevo.Enabled = False
            BtnGuardar.Enabled = False
            BtnEditar.Enabled = True
            BtnEliminar.Enabled = True
            BtnExportar.Enabled = True

        End If

    End Sub

    Private Sub BloquearCuerpo()

        ' In NUEVO the body is locked: details are stored under the folio text, which still reads
        ' "-", so nothing can be attached until BtnGuardar creates the header.
        If FrmListadoRequerimientoDeFruta.StatusForm = "NUEVO" Then

            BtnBuscarFormula.Enabled = False
            CmbDescripcion.Enabled = False
            CmbPresentacion.Enabled = False
            CmbCaja.Enabled = False
            TxtCantidad.Enabled = False
            TxtMuestra.Enabled = False
            TxtExtra.Enabled = False
            BtnAgregarFormula.Enabled = False
            BtnQuitarFormula.Enabled = False
            BtnAgregarCaja.Enabled = False
            BtnQuitarCaja.Enabled = False
            BtnExportarDisposicionFormula.Enabled = False

        ElseIf FrmListadoRequerimientoDeFruta.StatusForm = "EDITAR" Then

            BtnBuscarFormula.Enabled = True
            CmbDescripcion.Enabled = True
            CmbPresentacion.Enabled = True
            CmbCaja.Enabled = True
            TxtCantidad.Enabled = True
            TxtMuestra.Enabled = True
            TxtExtra.Enabled = True
            BtnAgregarFormula.Enabled = True
            BtnQuitarFormula.Enabled = True
            ' Box buttons stay off even in EDITAR, because they need a detail or box id.
            ' DGVRequerimientoDeFruta_CellClick enables them once a formula, presentation or box
            ' cell is chosen.
            BtnAgregarCaja.Enabled = False
            BtnQuitarCaja.Enabled = False
            BtnExportarDisposicionFormula.Enabled = True

        End If

    End Sub


    '-----------------------CONSULTAS, LLENADO DE LISTADOS Y COMBOS----------------------
    'CONSULTAR FOLIO 
    Private Sub ConsultarFolio()

        ' Shows the next folio number by reading Folio_RequerimientoFruta from Folios and
        ' displaying it plus one. If several rows come back, the last one read wins. Any failure
        ' is swallowed and the text box keeps its value.
        Try
            Dim SqlConexion As New SqlConnection
            SqlConexion.ConnectionString = conection
            SqlConexion.Open()

            Dim sql As New SqlCommand(" select Folio_RequerimientoFruta from Folios ", SqlConexion)

            Dim leer As SqlDataReader
            leer = sql.ExecuteReader
            Do While leer.Read()

                TxtFolioRequerimiento.Text = leer(0) + 1

            Loop
        Catch ex As Exception

        End Try

    End Sub

    'LLENAR COMBO PRESENTACION
    Private Sub LLenarComboPresentacion()
        ' Fills CmbPresentacion with the quantity and unit pairs of the presentation whose id is
        ' in LbIdPresentacion. GROUP BY collapses repeated pairs, and the selection is left empty
        ' so the user must pick one. Errors are swallowed, leaving the combo empty.
        CmbPresentacion.Items.Clear()
        Try
            Dim SqlConexion As New SqlConnection
            SqlConexion.ConnectionString = conection
            SqlConexion.Open()

            Dim sql As New SqlCommand(" select CP.Cantidad,CU.Unidad_Medida from Catalogo_Presentaciones CP " & _
                                     " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida = CU.Id_UnidadMedida " & _
                                     " where CP.Id_Presentacion = @Id_Presentacion group by CP.Cantidad,CU.Unidad_Medida ", SqlConexion)
            sql.Parameters.AddWithValue("@Id_Presentacion", LbIdPresentacion.Text)
            Dim leer As SqlDataReader
            leer = sql.ExecuteReader
            Do While leer.Read()
                ' Builds the text saved later as the detail's Presentacion: quantity "8 " and unit
                ' "ONZAS" become "8 ONZAS", the exact form that ConsultarDetalle's Select Case
                ' matches to choose the cycle divisor.
                Presentacion = Trim(leer(0)) + " " + Trim(leer(1))
                CmbPresentacion.Items.Add(Presentacion)
                CmbPresentacion.SelectedIndex = -1
            Loop
        Catch ex As Exception

        End Try

    End Sub

    'LLENAR DETALLE
    Private Sub ConsultarDetalle()

        ' Fruit percentage of the current formula. It is not reset between details, so a formula
        ' with no Detalle_Formulas row above 50 keeps the previous detail's value, and the first
        ' detail then gets 0.
        Dim TotalIngrediente As Decimal

        Dim Id_Formula As String = ""
        Dim Formula As String = ""
        Dim Id_Presentacion As String = ""
        Dim Pres As String = ""
        Dim TipoCaja As String = ""
        Dim NumeroCaja As String = ""
        Dim CantidadCaja As String = ""
        Dim FormulaRepetida As String = ""

        ' Fila is the grid row of the current detail. Each detail adds exactly one row and Fila
        ' advances once per detail, so the two stay in step.
        Dim AumentoColumna As Integer
        Dim AumentoFila As Integer = 0
        Dim Col2 As Integer = 0
        Dim Fila As Integer = 0
        Dim Cajas As Integer = 0

        Try

            ' Rebuilding the columns also drops every row, so the grid is always refilled from the
            ' database and never patched in place.
            Call FormatoDetalle()

            Dim SqlConexion As New SqlConnection
            SqlConexion.ConnectionString = conection
            SqlConexion.Open()

            ' SELECT * over three joins is read by ordinal position below, so adding or removing a
            ' column in Detalle_RequerimientoFruta, Catalogo_Formulas or Catalogo_Presentaciones
            ' shifts every ordinal. ORDER BY Orden makes grid rows follow the saved order.
            Dim sql As New SqlCommand(" select * from Detalle_RequerimientoFruta DR " & _
                                      " INNER JOIN Catalogo_Formulas CF ON DR.Id_Formula = CF.Id_Formula " & _
                                      " INNER JOIN Catalogo_Presentaciones CP ON CP.Id_Presentacion = DR.Id_Presentacion " & _
                                      " WHERE DR.Id_RequerimientoFruta = @Id_RequerimientoFruta order by DR.Orden ASC ", SqlConexion)
            sql.Parameters.AddWithValue("@Id_RequerimientoFruta", TxtFolioRequerimiento.Text)

            Dim leer As SqlDataReader
            leer = sql.ExecuteReader

            Do While leer.Read()

                IdDetalle = leer(0)
                IdRequerimiento = leer(1)
                Id_Formula = leer(2)
                ' Ordinal 21 lies in Catalogo_Formulas and is shown as the formula name; it
                ' depends on the detail table's column count.
                Formula = leer(21)
                Id_Presentacion = leer(3)
                Pres = leer(4)
                ' Cajas (ordinal 31) becomes Configuracion and multiplies the piece counts. Col2
                ' (ordinal 34) multiplies the total pieces in the pounds formula.
                Cajas = leer(31)
                Col2 = leer(34)
                ' Both percentages are read from the stored detail, which is how edits saved by
                ' CellEndEdit come back into the calculation.
                PorcentajeReproceso = leer(11)
                PorcentajeRendimiento = leer(17)
                Orden = leer(19)

                ' The outer reader keeps SqlConexion busy, so each nested query opens its own
                ' connection; a connection can host only one open reader at a time unless multiple
                ' active result sets are enabled.
                Dim SqlConexion11 As New SqlConnection
                SqlConexion11.ConnectionString = conection
                SqlConexion11.Open()

                ' Only formula lines with Cantidad_Producto above 50 are read, and ordinal 3 of
                ' the last such row becomes TotalIngrediente.
                Dim sql11 As New SqlCommand(" select * from Detalle_Formulas where Id_Formula = @Id_Formula AND Cantidad_Producto >50 ", SqlConexion11)
                sql11.Parameters.AddWithValue("@Id_Formula", Id_Formula)

                Dim leer11 As SqlDataReader
                leer11 = sql11.ExecuteReader
                Do While leer11.Read()
                    TotalIngrediente = leer11(3)
                Loop

                ' Only the six identity cells are filled here. Box, total and calculation cells
                ' are then written by position into this same row, Fila.
                DGVRequerimientoDeFruta.Rows.Add(IdDetalle, IdRequerimiento, Id_Formula, Formula, Id_Presentacion, Pres)

                Dim SqlConexion2 As New SqlConnection
                SqlConexion2.ConnectionString = conection
                SqlConexion2.Open()

                Dim sql2 As New SqlCommand("select count(*) from Caja_RequerimientoFruta where Id_DetalleRequerimientoFruta = @Id_DetalleRequerimientoFruta ", SqlConexion2)
                sql2.Parameters.AddWithValue("@Id_DetalleRequerimientoFruta", IdDetalle)
                Dim ContadorCajas As Integer

                ' A detail with no boxes gets no box cells, and its pieces, pounds and fruit below come out as 0.
                ContadorCajas = sql2.ExecuteScalar()

                If ContadorCajas <> 0 Then


                    Dim SqlConexion12 As New SqlConnection
                    SqlConexion12.ConnectionString = conection
                    SqlConexion12.Open()

                    ' Box rows come back in whatever order the server returns them. Each row is
                    ' placed by matching its box label to a column header, not by its position.
                    Dim sql12 As New SqlCommand(" select * from Caja_RequerimientoFruta " & _
                                              " where Id_DetalleRequerimientoFruta = @Id_DetalleRequerimientoFruta ", SqlConexion12)
                    sql12.Parameters.AddWithValue("@Id_DetalleRequerimientoFruta", IdDetalle)

                    Dim leer12 As SqlDataReader
                    leer12 = sql12.ExecuteReader
                    Do While leer12.Read()

                        ' Ordinal 0 goes into the hidden column left of the box's quantity cell,
                        ' and CellClick later reads that cell as the box id.
                        TipoCaja = leer12(0)
                        ' Overwrites the form-level detail id, so after a reload it holds the last
                        ' box's detail id, not the user's selection. The match against IdDetalle
                        ' is always true here because of the WHERE clause.
                        Id_DetalleRequerimientoFruta = leer12(1)
                        NumeroCaja = leer12(2)
                        CantidadCaja = leer12(3)

                        ' Example: boxes #1 = 10, #2 = 12 and EXTRA = 3 give PiezasRequeridas 22
                        ' while Total reaches 25.
                        If NumeroCaja <> "EXTRA" Then
                            PiezasRequeridas = PiezasRequeridas + CantidadCaja
                        End If

                        ' Quantities are read as text and added to numeric fields; VB converts
                        ' them, so a non-numeric quantity throws and ends the load in the Catch.
                        Total = Total + CantidadCaja
                        FormulaRepetida = ""
                        AumentoColumna = 0
                        AumentoFila = 0

                        AumentoFila = DGVRequerimientoDeFruta.Rows.Count

                        ' Rows(Fila).DataGridView is the grid itself, so this walks all 55 columns
                        ' once per box row. It matches headers such as "#3", "MUESTRA" or "EXTRA"
                        ' exactly as CmbCaja stored them.
                        For Each c As DataGridViewColumn In DGVRequerimientoDeFruta.Rows(Fila).DataGridView.Columns

                            If c.HeaderText = NumeroCaja And IdDetalle = Id_DetalleRequerimientoFruta Then
                                FormulaRepetida = c.HeaderText
                                AumentoColumna = c.Index
                                ' FormatoDetalle lays every box out as an ID column followed by
                                ' its visible quantity column, so index - 1 is always the box's
                                ' hidden ID cell.
                                DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna - 1).Value = TipoCaja
                                DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna).Value = CantidadCaja

                            ElseIf c.HeaderText = "TOTAL" And IdDetalle = Id_DetalleRequerimientoFruta Then
                                FormulaRepetida = c.HeaderText
                                AumentoColumna = c.Index
                                ' The TOTAL cell is rewritten on every box with the running sum,
                                ' so after the last box it holds the detail's full total.
                                DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna).Value = Total
                            ElseIf c.HeaderText = "% RENDIMIENTO" And IdDetalle = Id_DetalleRequerimientoFruta Then
                                ' The percentage cell is skipped while walking the boxes; it is
                                ' written by position once the calculation is done.
                                Continue For

                            ElseIf c.HeaderText = "ORDEN" And IdDetalle = Id_DetalleRequerimientoFruta Then
                                FormulaRepetida = c.HeaderText
                                AumentoColumna = c.Index
                                ' ORDEN is refreshed for every box row. A detail with no boxes
                                ' never gets this cell filled.
                                DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna).Value = Orden
                            End If
                        Next

                    Loop

                    SqlConexion12.Close()
                End If

                    ' Continuing the example with Cajas = 12: PiezasRequeridas 22 × 12 = 264 and
                    ' PiezasTotales 25 × 12 = 300.
                    PiezasRequeridas = PiezasRequeridas * Cajas
                    PiezasTotales = Total * Cajas

                    ' Divisor chosen by the exact presentation text: 18 for "2 ONZAS", 12 for "8
                    ' ONZAS" and "15 ONZAS". Any other text leaves Ciclos at 0. With 300 pieces at
                    ' "8 ONZAS", Ciclos = 25.
                    Select Case Pres
                        Case "2 ONZAS"
                            Ciclos = PiezasTotales / 18
                        Case "8 ONZAS"
                            Ciclos = PiezasTotales / 12
                        Case "15 ONZAS"
                            Ciclos = PiezasTotales / 12

                    End Select

                    ' Worked chain with 300 pieces, Col2 = 8, reprocess 10 %, fruit 90 % and yield
                    ' 80 %: 300 × 8 / 16 = 150 lb, reprocess 15 lb, pulp 135 lb, remaining 120 lb,
                    ' 120 × 0.4536 = 54.432 kg, fruit 54.432 × 100 / 80 = 68.04 kg.
                    LibrasRequeridas = (PiezasTotales * Col2) / 16
                    LibrasReproceso = (LibrasRequeridas * PorcentajeReproceso) / 100
                    PorcentajeFruta = TotalIngrediente
                    LibrasPulpa = (LibrasRequeridas * PorcentajeFruta) / 100
                    LbPulpaR = LibrasPulpa - LibrasReproceso
                    KgPulpa = LbPulpaR * 0.4536

                    ' A yield of 0 is treated as 100 %, which avoids dividing by zero and makes
                    ' the fruit equal the pulp in kilograms. The 100 is then shown and saved back
                    ' as the detail's yield.
                    If PorcentajeRendimiento = 0 Then
                        PorcentajeRendimiento = 100
                        FrutaReqKg = (KgPulpa * 100) / PorcentajeRendimiento
                    Else
                        FrutaReqKg = (KgPulpa * 100) / PorcentajeRendimiento
                    End If

                    ' Configuracion is just the presentation's Cajas value; it is not reset,
                    ' because each detail overwrites it.
                    Configuracion = Cajas
                    FrutaTotal = FrutaTotal + FrutaReqKg
                    ' The green total is recomputed from the running total each time, always 5 %
                    ' above it; details of 68.04 and 31.96 kg give FrutaTotal 100 and
                    ' FrutaTotalVerde 105.
                    FrutaTotalVerde = FrutaTotal * 1.05

                    ' Base index for the results block. The offsets +1 to +13 land on columns 41
                    ' (CONFIGURACIÓN) through 53 (FRUTA REQUERIDA), so any column added before
                    ' them in FormatoDetalle breaks this mapping.
                    AumentoColumna = 40

                    DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna + 1).Value = Configuracion
                    DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna + 2).Value = PiezasRequeridas
                    DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna + 3).Value = PiezasTotales
                    DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna + 4).Value = Ciclos
                    DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna + 5).Value = LibrasRequeridas
                    DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna + 6).Value = PorcentajeReproceso
                    DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna + 7).Value = LibrasReproceso
                    DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna + 8).Value = PorcentajeFruta
                    DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna + 9).Value = LibrasPulpa
                    DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna + 10).Value = LbPulpaR
                    DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna + 11).Value = KgPulpa
                    DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna + 12).Value = PorcentajeRendimiento
                    DGVRequerimientoDeFruta.Rows(Fila).Cells(AumentoColumna + 13).Value = FrutaReqKg

                    ' Writes the recomputed figures back to this detail on every load.
                    Call ActualizarDetalleRequerimientoFruta()

                    ' Clears the per-detail figures so the next detail starts from zero;
                    ' FrutaTotal and FrutaTotalVerde keep accumulating.
                    Total = 0
                    PiezasRequeridas = 0
                    PiezasTotales = 0
                    Ciclos = 0
                    LibrasRequeridas = 0
                    PorcentajeReproceso = 0
                    LibrasReproceso = 0
                    PorcentajeFruta = 0
                    LibrasPulpa = 0
                    LbPulpaR = 0
                    KgPulpa = 0
                    PorcentajeRendimiento = 0
                    FrutaReqKg = 0

                    ' Moves to the next grid row, since the next detail is added as the next row.
                    Fila = Fila + 1

                ' The header row and the total labels are updated after each detail, so they end
                ' the pass holding the sum over all details. With no details they are not touched
                ' and the labels keep their previous text.
                Call ActualizarRequerimientoFruta()

            Loop

            ' The totals are zeroed once saved, so the labels keep the rounded values while the
            ' fields are ready for the next pass.
            SqlConexion.Close()
            FrutaTotal = 0
            FrutaTotalVerde = 0

        Catch ex As Exception
            ' The sums start from zero on the next reload too, and the failed load is shown.
            FrutaTotal = 0
            FrutaTotalVerde = 0
            MsgBox(ex.Message)
        End Try

        'COMPONENTES PARA LISTADO DEL SISTEMA
        FrmListadoRequerimientoDeFruta.ConsultarListadoRequerimientoDeFruta()
        ' This tail runs whether the load succeeded or failed: the listing form is refreshed, the
        ' automatic first-row selection is removed and the tabs are rebuilt.
        DGVRequerimientoDeFruta.ClearSelection()
        ' Has to run after the grid is filled, because the formula tabs read Id_Formula, LIBRAS
        ' REQUERIDAS and PIEZAS TOTALES straight from its cells.
        Call CrearDisposicionFormula()

    End Sub

    'FORMATEO DE DETALLE
    Private Sub FormatoDetalle()
        ' Col starts at 6, the first box ID column. The loop hides each ID column 6, 8, … 34 while
        ' its visible partner shows the quantity.
        Dim Col As Integer = 6
        With DGVRequerimientoDeFruta
            .Columns.Clear()

            .Columns.Add("Id_DetalleRequerimientoFruta", "ID DETALLE")
            .Columns.Add("Id_RequerimientoFruta", "ID REQUERIMIENTO")
            .Columns.Add("Id_Formula", "ID FORMULA")
            .Columns.Add("Formula", "FÓRMULA")
            .Columns.Add("Id_Presentacion", "ID PRESENTACION")
            .Columns.Add("Presentacion", "PRESENTACIÓN")

            ' Every pair shares the column names "ID_CAJA" and "CAJA". CellClick matches on those
            ' names, while ConsultarDetalle matches on the "#n" header text.
            For i = 1 To 15 Step 1
                .Columns.Add("ID_CAJA", "ID CAJA" + CStr(i) + "")
                .Columns.Add("CAJA", "#" + CStr(i) + "")
                .Columns(Col).Visible = False
                Col = Col + 2
            Next

            .Columns.Add("Id_Muestra", "ID MUESTRA")
            .Columns.Add("Muestra", "MUESTRA")

            .Columns.Add("Id_Extra", "ID EXTRA")
            .Columns.Add("Extra", "EXTRA")

            .Columns.Add("Total", "TOTAL")
            .Columns.Add("Piezas_Caja", "CONFIGURACIÓN")
            .Columns.Add("Piezas_Requeridas", "PIEZAS REQUERIDAS")
            .Columns.Add("Piezas_Totales", "PIEZAS TOTALES")

            .Columns.Add("Ciclos", "CICLOS")
            ' Number formats are set by fixed index (44 cycles, 45, 47, 49, 50, 51, 53), showing
            ' whole numbers. They depend on the exact order of the Columns.Add calls above.
            .Columns(44).DefaultCellStyle.Format = "0"

            .Columns.Add("Libras_Requeridas", "LIBRAS REQUERIDAS")
            .Columns(45).DefaultCellStyle.Format = "0"

            .Columns.Add("Reproceso_Producto", "REPROCESO PRODUCTO")
            .Columns.Add("Libras_Reproceso", "LIBRAS REPROCESO")
            .Columns(47).DefaultCellStyle.Format = "0"

            .Columns.Add("Fruta", "% FRUTA")

            .Columns.Add("Pulpa_Aguacate", "LIBRAS DE PULPA DE AGUACATE")
            .Columns(49).DefaultCellStyle.Format = "0"

            .Columns.Add("Pulpa_Resultante", "LIBRAS DE PULPA RESULTANTES")
            .Columns(50).DefaultCellStyle.Format = "0"

            .Columns.Add("Kg_Pulpa", "KG DE PULPA")
            .Columns(51).DefaultCellStyle.Format = "0"

            .Columns.Add("Rendimiento", "% RENDIMIENTO")

            .Columns.Add("Fruta_Requerida", "FRUTA REQUERIDA (kg)")
            .Columns(53).DefaultCellStyle.Format = "0"

            .Columns.Add("Orden", "ORDEN")

            ' Hides the detail, requirement, formula and presentation ids, the MUESTRA and EXTRA
            ' box ids (36, 38) and ORDEN (54); ids stay in the cells for the handlers to read.
            .Columns(0).Visible = False
            .Columns(1).Visible = False
            .Columns(2).Visible = False
            .Columns(4).Visible = False
            .Columns(36).Visible = False
            .Columns(38).Visible = False
            .Columns(54).Visible = False

            'Centrar y Bloquear Columnas
            For Col = 0 To 54
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(Col).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(Col).ReadOnly = True
            Next

            ' Only REPROCESO PRODUCTO (46) and % RENDIMIENTO (52) can be edited, and these are the
            ' two columns that CellEndEdit saves.
            .Columns(46).ReadOnly = False
            .Columns(52).ReadOnly = False

            'Congelar Columnas
            For Col = 0 To 5
                ' The six identity columns are frozen so the formula and presentation stay visible
                ' while scrolling across the box columns.
                .Columns(Col).Frozen = True
            Next

            For Col = 6 To 36
                ' Narrow width for the box columns 6 through 36, hidden ID columns and the MUESTRA
                ' ID included.
                .Columns(Col).Width = 42
            Next

        End With

    End Sub

    'ACTUALIZAR DETALLE
    Private Sub ActualizarDetalleRequerimientoFruta()

        ' Saves the current class-level figures to the detail keyed by IdDetalle. It must run
        ' before ConsultarDetalle zeroes them. It has no Try, so a database error goes to the
        ' caller's Catch.
        Dim SqlConexion As New SqlConnection
        SqlConexion.ConnectionString = conection
        SqlConexion.Open()

        Dim sql As New SqlCommand(" update Detalle_RequerimientoFruta " & _
                                  " set Total = @Total, Configuracion = @Configuracion,  Piezas_Requeridas = @Piezas_Requeridas, " & _
                                  " Piezas_Totales = @Piezas_Totales, Ciclos = @Ciclos,  Libras_Requeridas = @Libras_Requeridas, " & _
                                  " Porcentaje_Reproceso = @Porcentaje_Reproceso, Libras_Reproceso = @Libras_Reproceso, Porcentaje_Fruta = @Porcentaje_Fruta, " & _
                                  " Libras_Pulpa = @Libras_Pulpa, Lb_Pulpa_R = @Lb_Pulpa_R, Kg_Pulpa = @Kg_Pulpa,  " & _
                                  " Porcentaje_Rendimiento = @Porcentaje_Rendimiento, Fruta_Req_Kg = @Fruta_Req_Kg " & _
                                  " where Id_DetalleRequerimientoFruta = @Id_DetalleRequerimientoFruta ", SqlConexion)
        sql.Parameters.AddWithValue("@Total", Total)
        sql.Parameters.AddWithValue("@Configuracion", Configuracion)
        sql.Parameters.AddWithValue("@Piezas_Requeridas", PiezasRequeridas)
        sql.Parameters.AddWithValue("@Piezas_Totales", PiezasTotales)
        sql.Parameters.AddWithValue("@Ciclos", Ciclos)
        sql.Parameters.AddWithValue("@Libras_Requeridas", LibrasRequeridas)
        sql.Parameters.AddWithValue("@Porcentaje_Reproceso", PorcentajeReproceso)
        sql.Parameters.AddWithValue("@Libras_Reproceso", LibrasReproceso)
        sql.Parameters.AddWithValue("@Porcentaje_Fruta", PorcentajeFruta)
        sql.Parameters.AddWithValue("@Libras_Pulpa", LibrasPulpa)
        sql.Parameters.AddWithValue("@Lb_Pulpa_R", LbPulpaR)
        sql.Parameters.AddWithValue("@Kg_Pulpa", KgPulpa)
        sql.Parameters.AddWithValue("@Porcentaje_Rendimiento", PorcentajeRendimiento)
        sql.Parameters.AddWithValue("@Fruta_Req_Kg", FrutaReqKg)
        sql.Parameters.AddWithValue("@Id_DetalleRequerimientoFruta", IdDetalle)

        sql.ExecuteNonQuery()

        SqlConexion.Close()

    End Sub

    Private Sub ActualizarRequerimientoFruta()

        ' Saves the running fruit totals to the header keyed by IdRequerimiento, then shows them
        ' rounded to whole numbers. Math.Round rounds halves to even, so 68.5 shows 68 and 69.5
        ' shows 70.
        Dim SqlConexion As New SqlConnection
        SqlConexion.ConnectionString = conection
        SqlConexion.Open()

        Dim sql As New SqlCommand(" update Requerimiento_Fruta " & _
                                  " set Fruta_Total = @Fruta_Total, Fruta_Total_Verde = @Fruta_Total_Verde " & _
                                  " where Id_RequerimientoFruta = @Id_RequerimientoFruta ", SqlConexion)
        sql.Parameters.AddWithValue("@Fruta_Total", FrutaTotal)
        sql.Parameters.AddWithValue("@Fruta_Total_Verde", FrutaTotalVerde)
        sql.Parameters.AddWithValue("@Id_RequerimientoFruta", IdRequerimiento)

        sql.ExecuteNonQuery()

        SqlConexion.Close()

        LbFrutaTotal.Text = Math.Round(FrutaTotal, 0)
        LbFrutaVerde.Text = Math.Round(FrutaTotalVerde, 0)

    End Sub

    'LLENAR COMBO DESCRIPCION
    Private Sub LLenarComboDescripcion()

        ' Lists the presentations whose Id_Paquete equals the formula id in LbIdFormula. Each item
        ' joins two catalogue columns with an apostrophe separator. Errors are swallowed, leaving
        ' the combo empty.
        CmbDescripcion.Items.Clear()
        Try
            Dim SqlConexion As New SqlConnection
            SqlConexion.ConnectionString = conection
            SqlConexion.Open()

            Dim sql As New SqlCommand(" select * from Catalogo_Presentaciones CP " & _
                                     " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida = CU.Id_UnidadMedida " & _
                                     " where CP.Id_Paquete = @Id_Paquete ", SqlConexion)
            sql.Parameters.AddWithValue("@Id_Paquete", LbIdFormula.Text)

            Dim leer As SqlDataReader
            leer = sql.ExecuteReader
            Do While leer.Read()
                ' The part after the apostrophe is what CmbDescripcion_SelectedIndexChanged later
                ' looks up as Codigo_Presentacion.
                Descripcion = leer(1) & " ' " & leer(9)
                CmbDescripcion.Items.Add(Descripcion)
                CmbDescripcion.SelectedIndex = -1
            Loop

        Catch ex As Exception

        End Try

    End Sub

    Private Sub LLenarComboCaja()

        ' Box labels "#1" to "#15" match the quantity headers of the grid, so a saved NumCaja
        ' lands in its own column on reload.
        CmbCaja.Items.Clear()
        For i = 1 To 15 Step 1

            NumeroCaja = "#" + CStr(i)
            CmbCaja.Items.Add(NumeroCaja)

        Next

        ' "MUESTRA" and "EXTRA" match those two column headers too. "EXTRA" is the one label left
        ' out of the required pieces.
        CmbCaja.Items.Add("MUESTRA")
        CmbCaja.Items.Add("EXTRA")

        CmbCaja.SelectedIndex = -1

    End Sub

    '-----------------------LISTADO MAESTRO---------------------------
    'LOAD
    Private Sub FrmRequerimientoDeFruta_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Order matters: Limpiar sets the button states, the box combo is filled, and only then is
        ' the folio in the text box loaded and its tabs built.
        Call Limpiar()
        Call LLenarComboCaja()
        Call ConsultarDetalle()

    End Sub

    '-----------------------CRUD----------------------------------------
    'NUEVO
    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click

        ' Only resets inputs and fields. StatusForm is unchanged, and in EDITAR this button is
        ' disabled.
        Call Limpiar()

    End Sub

    'GUARDAR
    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click

        ' Saves only a requirement not yet stored, which is shown by the folio "-".
        If TxtFolioRequerimiento.Text = "-" Then
            ' The folio is "-" at this point, so that test always passes; in practice, the order
            ' numbers and the date text decide whether the header is saved.
            If TxtFolioRequerimiento.Text <> "" And DTPFechaRequerimiento.Text <> "" And TxtNumeroPedido.Text <> "" Then

                Dim SqlConexion11 As New SqlConnection
                SqlConexion11.ConnectionString = conection
                SqlConexion11.Open()

                ' INSERT and SELECT SCOPE_IDENTITY() run in one batch, so ExecuteScalar returns
                ' the new row's identity, which becomes the displayed folio.
                Dim sql11 As New SqlCommand(" insert into Requerimiento_Fruta " & _
                        "(Fecha,NumerosPedidos,Fruta_Total,Fruta_Total_Verde) " & _
                        " values  " & _
                        "(@Fecha,@NumerosPedidos,@Fruta_Total,@Fruta_Total_Verde) " & _
                        " SELECT SCOPE_IDENTITY() ", SqlConexion11)
                ' The date is sent as a "yyyy-MM-dd" string, not as a DateTime parameter.
                sql11.Parameters.AddWithValue("@Fecha", Format(DTPFechaRequerimiento.Value, "yyyy-MM-dd"))
                sql11.Parameters.AddWithValue("@NumerosPedidos", TxtNumeroPedido.Text)
                ' Both totals are zero here, since they are only non-zero during a
                ' ConsultarDetalle pass. The real values are written when details are loaded.
                sql11.Parameters.AddWithValue("@Fruta_Total", FrutaTotal)
                sql11.Parameters.AddWithValue("@Fruta_Total_Verde", FrutaTotalVerde)

                TxtFolioRequerimiento.Text = sql11.ExecuteScalar()
                MsgBox("Información Guardada", MsgBoxStyle.Information)
                SqlConexion11.Close()

                Dim SqlConexion12 As New SqlConnection
                SqlConexion12.ConnectionString = conection
                SqlConexion12.Open()

                ' Two statements in one batch: the new identity is stored as the latest folio in
                ' Folios, and it is copied into the new row's Folio. Editing and deleting key on
                ' Folio while details key on Id_RequerimientoFruta; the two agree only because of
                ' this step.
                Dim sql12 As New SqlCommand(" update Folios set Folio_RequerimientoFruta = @Folio " & _
                                            " update Requerimiento_Fruta set Folio = @Folio " & _
                                            " where Id_RequerimientoFruta = @Folio ", SqlConexion12)
                sql12.Parameters.AddWithValue("@Folio", TxtFolioRequerimiento.Text)

                sql12.ExecuteNonQuery()

                SqlConexion12.Close()

                ' Switching to EDITAR enables the body, so details can now be added under the new
                ' folio.
                FrmListadoRequerimientoDeFruta.StatusForm = "EDITAR"

                Call BloquearEncabezado()
                Call BloquearCuerpo()

                FrmListadoRequerimientoDeFruta.ConsultarListadoRequerimientoDeFruta()

            Else
                MessageBox.Show("Faltan datos por capturar", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

    End Sub

    'EDITAR
    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click

        ' After confirmation, only the date and order numbers are updated, keyed by Folio; the
        ' fruit totals are left to ConsultarDetalle.
        Confirmar = MsgBox("¿Desea editar la información de este folio?", MsgBoxStyle.OkCancel)

        If Confirmar = MsgBoxResult.Ok Then

            Dim SqlConexion12 As New SqlConnection
            SqlConexion12.ConnectionString = conection
            SqlConexion12.Open()

            Dim sql12 As New SqlCommand(" update Requerimiento_Fruta " & _
                                        " set Fecha = @Fecha,  NumerosPedidos = @NumerosPedidos " & _
                                        " where Folio = @Folio ", SqlConexion12)
            sql12.Parameters.AddWithValue("@Fecha", Format(DTPFechaRequerimiento.Value, "yyyy-MM-dd"))
            sql12.Parameters.AddWithValue("@NumerosPedidos", TxtNumeroPedido.Text)
            sql12.Parameters.AddWithValue("@Folio", TxtFolioRequerimiento.Text)

            sql12.ExecuteNonQuery()

            SqlConexion12.Close()

            FrmListadoRequerimientoDeFruta.ConsultarListadoRequerimientoDeFruta()

        End If

    End Sub

    'ELIMINAR
    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        ' The question is asked before the check, so when details exist the user still answers it
        ' and then sees the error. Deletion needs both no detail rows and OK.
        Confirmar = MsgBox("¿Desea eliminar este folio?", MsgBoxStyle.OkCancel)

        Dim SqlConexionCont As New SqlConnection

        SqlConexionCont.ConnectionString = conection
        SqlConexionCont.Open()

        Dim sqlCont As New SqlCommand("select count(*) from Detalle_RequerimientoFruta where id_RequerimientoFruta = @Id_RequerimientoFruta ", SqlConexionCont)
        sqlCont.Parameters.AddWithValue("@Id_RequerimientoFruta", Me.TxtFolioRequerimiento.Text)
        Dim contador As Integer

        contador = sqlCont.ExecuteScalar()

        ' Details are counted by Id_RequerimientoFruta using the folio text, which works because
        ' BtnGuardar made Folio equal to the identity.
        If contador = 0 Then
            If Confirmar = MsgBoxResult.Ok Then

                Dim SqlConexion As New SqlConnection
                SqlConexion.ConnectionString = conection
                SqlConexion.Open()

                Dim sql As New SqlCommand(" delete from Requerimiento_Fruta where Folio = @Folio ", SqlConexion)
                sql.Parameters.AddWithValue("@Folio", TxtFolioRequerimiento.Text)
                sql.ExecuteNonQuery()

                SqlConexion.Close()
                ' The form closes first, and the listing is then refreshed without the deleted
                ' folio.
                Me.Close()
                FrmListadoRequerimientoDeFruta.ConsultarListadoRequerimientoDeFruta()

            End If

        Else
            MessageBox.Show("Existe información relacionada a este folio", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    'EXPORTAR
    Private Sub BtnExportar_Click(sender As Object, e As EventArgs) Handles BtnExportar.Click
        ' Exports the main grid to a new Excel workbook and shows it when done. A running Excel is
        ' not reused.
        Dim App_Excel As New Excel.Application
        Dim libro As Excel.Workbook = App_Excel.Workbooks.Add
        Dim hoja As Excel.Worksheet = libro.Worksheets.Add
        ' Encabezado_SGCI_V2 fills the sheet heading; the folio goes in row 8 and the grid begins
        ' below it.
        Call Encabezado_SGCI_V2(hoja, "-", 2, "REQUERIMIENTO DE FRUTA", "-", "-", "-", "-", 1, 1, 64, 29)
        hoja.Cells(8, 2) = "FOLIO: " & TxtFolioRequerimiento.Text
        Dim Col As Integer = 2
        ' Only visible columns are exported, packed from column B. Headers go in row 9 and grid
        ' row i in sheet row i + 10, so the first grid row lands in row 10.
        For Each c As DataGridViewColumn In DGVRequerimientoDeFruta.Columns
            If c.Visible Then
                hoja.Cells(9, Col) = c.HeaderText
                For Each r As DataGridViewRow In DGVRequerimientoDeFruta.Rows
                    hoja.Cells(r.Index + 10, Col) = r.Cells(c.Index).Value
                Next
                Col += 1
            End If
        Next
        ' Excel becomes visible only after all cells are written.
        App_Excel.Visible = True
    End Sub

    'CERRAR FORMULARIO
    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    '-----------------------ENCABEZADO------------------------------
    'BOTON BUSCAR FORMULA
    Private Sub BtnBuscarFormula_Click(sender As Object, e As EventArgs) Handles BtnBuscarFormula.Click

        ' Clearing the text fires TxtFormula_TextChanged, which reloads the description combo
        ' before the search opens.
        TxtFormula.Text = ""

        ' These shared values are set before FrmBuscar opens, so it opens in formula-search mode
        ' for this form.
        Buscar = "FORMULASALIDAIMD"
        BusquedaProducto = "FORMULAREQUERIMIENTO"
        FrmBuscar.Width = 500
        FrmBuscar.Height = 500
        FrmBuscar.Datos_Busqueda.Width = 480
        FrmBuscar.Datos_Busqueda.Height = 450

        Dim ubicacion As Point
        ' The search window is placed at a point of this form converted to screen coordinates,
        ' just below the formula box.
        ubicacion = Me.PointToScreen(New Point(4, 139 + TxtFormula.Size.Height))
        FrmBuscar.StartPosition = FormStartPosition.Manual
        FrmBuscar.Location = ubicacion
        FrmBuscar.ShowDialog()
        ' Disposing the default instance makes VB create a fresh FrmBuscar the next time it is
        ' used.
        FrmBuscar.Dispose()

    End Sub

    'COMBO DESCRIPCION SELEECCIONADO
    Private Sub CmbDescripcion_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbDescripcion.SelectedIndexChanged

        ' Takes the text after the first apostrophe, looks up the presentation with that
        ' Codigo_Presentacion and puts its id in LbIdPresentacion, then refills the presentation
        ' combo even if the lookup failed.
        Try
            Descripcion = CmbDescripcion.Text

            ' IndexOf's result is kept as text and converted back in Caracter + 1. "ABC ' P8"
            ' gives 4, so the code is Substring(5) trimmed to "P8"; with no apostrophe -1 + 1 = 0
            ' takes the whole text.
            Dim Caracter As String = Descripcion.IndexOf("'")
            Dim Descripcion2 As String = Trim(Descripcion.Substring(Caracter + 1))

            Dim SqlConexion As New SqlConnection
            SqlConexion.ConnectionString = conection
            SqlConexion.Open()

            Dim sql As New SqlCommand(" select * from Catalogo_Presentaciones CP" & _
                                " inner join Catalogo_UnidadMedida CU on CP.Id_UnidadMedida = CU.Id_UnidadMedida " & _
                                " where CP.Codigo_Presentacion = @Codigo_Presentacion ", SqlConexion)
            sql.Parameters.AddWithValue("@Codigo_Presentacion", Descripcion2)

            Dim leer As SqlDataReader
            leer = sql.ExecuteReader
            Do While leer.Read()

                ' If several presentations share the code, the last one read sets the id.
                LbIdPresentacion.Text = leer(0)

            Loop
        Catch ex As Exception

        End Try

        Call LLenarComboPresentacion()

    End Sub

    'TXT FORMULA CUANDO CAMBIE EL TEXTO
    Private Sub TxtFormula_TextChanged(sender As Object, e As EventArgs) Handles TxtFormula.TextChanged

        ' Any change of the formula text, including clearing it, reloads the descriptions for the
        ' id in LbIdFormula.
        Call LLenarComboDescripcion()

    End Sub

    'BOTON BUSCAR PEDIDOS
    Private Sub BtnBuscarPedidos_Click(sender As Object, e As EventArgs) Handles BtnBuscarPedidos.Click

        ' Both statuses open the same order picker modally; any other status does nothing.
        If FrmListadoRequerimientoDeFruta.StatusForm = "NUEVO" Then
            FrmSeleccionarPedido.ShowDialog()

        ElseIf FrmListadoRequerimientoDeFruta.StatusForm = "EDITAR" Then
            FrmSeleccionarPedido.ShowDialog()

        End If

    End Sub


    '-----------------------CUERPO---------------------------
    'AGREGAR FORMULA
    Private Sub BtnAgregarFormula_Click(sender As Object, e As EventArgs) Handles BtnAgregarFormula.Click

        ' A detail needs a formula, a description and a presentation. Its id keys come from
        ' LbIdFormula and LbIdPresentacion, and it is saved under the folio text.
        If TxtFormula.Text <> "" And CmbDescripcion.Text <> "" And CmbPresentacion.Text <> "" Then

            Dim SqlConexion As New SqlConnection
            SqlConexion.ConnectionString = conection
            SqlConexion.Open()

            Dim sqlCont As New SqlCommand(" select count(*) from Detalle_RequerimientoFruta where id_RequerimientoFruta = @Id_RequerimientoFruta ", SqlConexion)
            sqlCont.Parameters.AddWithValue("@Id_RequerimientoFruta", Me.TxtFolioRequerimiento.Text)
            Dim contador As Integer

            contador = sqlCont.ExecuteScalar()

            ' The new detail goes last: with 3 details already saved, its Orden is 4.
            contador = contador + 1

            Dim Ord As Integer = 0
            Ord = contador

            Dim SqlConexion1 As New SqlConnection
            SqlConexion1.ConnectionString = conection
            SqlConexion1.Open()

            Dim sql1 As New SqlCommand(" insert into Detalle_RequerimientoFruta " & _
                                       "(Id_RequerimientoFruta,Id_Formula,Id_Presentacion,Presentacion,Total,Configuracion,Piezas_Requeridas, Piezas_Totales,Ciclos,Libras_Requeridas,Porcentaje_Reproceso,Libras_Reproceso,Porcentaje_Fruta,Libras_Pulpa,Lb_Pulpa_R,Kg_Pulpa, Porcentaje_Rendimiento,Fruta_Req_Kg,Orden) " & _
                                       " values  " & _
                                       "(@Id_RequerimientoFruta,@Id_Formula,@Id_Presentacion,@Presentacion, " & _
                                       " @Total,@Configuracion,@Piezas_Requeridas,@Piezas_Totales,@Ciclos,@Libras_Requeridas, " & _
                                       " @Porcentaje_Reproceso,@Libras_Reproceso,@Porcentaje_Fruta,@Libras_Pulpa,@Lb_Pulpa_R,@Kg_Pulpa, " & _
                                       " @Porcentaje_Rendimiento,@Fruta_Req_Kg,@Orden) ", SqlConexion1)
            sql1.Parameters.AddWithValue("@Id_RequerimientoFruta", TxtFolioRequerimiento.Text)
            sql1.Parameters.AddWithValue("@Id_Formula", LbIdFormula.Text)
            sql1.Parameters.AddWithValue("@Id_Presentacion", LbIdPresentacion.Text)
            sql1.Parameters.AddWithValue("@Presentacion", CmbPresentacion.Text)
            ' All calculation values are zero at this point, so the new detail is inserted blank;
            ' the reload right after computes and saves its figures.
            sql1.Parameters.AddWithValue("@Total", Total)
            sql1.Parameters.AddWithValue("@Configuracion", Configuracion)
            sql1.Parameters.AddWithValue("@Piezas_Requeridas", PiezasRequeridas)
            sql1.Parameters.AddWithValue("@Piezas_Totales", PiezasTotales)
            sql1.Parameters.AddWithValue("@Ciclos", Ciclos)
            sql1.Parameters.AddWithValue("@Libras_Requeridas", LibrasRequeridas)
            sql1.Parameters.AddWithValue("@Porcentaje_Reproceso", PorcentajeReproceso)
            sql1.Parameters.AddWithValue("@Libras_Reproceso", LibrasReproceso)
            sql1.Parameters.AddWithValue("@Porcentaje_Fruta", PorcentajeFruta)
            sql1.Parameters.AddWithValue("@Libras_Pulpa", LibrasPulpa)
            sql1.Parameters.AddWithValue("@Lb_Pulpa_R", LbPulpaR)
            sql1.Parameters.AddWithValue("@Kg_Pulpa", KgPulpa)
            sql1.Parameters.AddWithValue("@Porcentaje_Rendimiento", PorcentajeRendimiento)
            sql1.Parameters.AddWithValue("@Fruta_Req_Kg", FrutaReqKg)
            sql1.Parameters.AddWithValue("@Orden", Ord)

            sql1.ExecuteNonQuery()

            MsgBox("Información Guardada", MsgBoxStyle.Information)

            SqlConexion1.Close()

        End If

        ' Runs whether or not a detail was inserted, so the inputs are cleared and the grid
        ' reloaded in both cases.
        Call Limpiar()
        Call ConsultarDetalle()

    End Sub

    'QUITAR FORMULA
    Private Sub BtnQuitarFormula_Click(sender As Object, e As EventArgs) Handles BtnQuitarFormula.Click

        ' Removes the detail chosen by the last click on a Formula or Presentacion cell. The
        ' question is asked before the box check.
        Confirmar = MsgBox("¿Desea eliminar este registro?", MsgBoxStyle.OkCancel)

        Dim SqlConexionCont As New SqlConnection

        SqlConexionCont.ConnectionString = conection
        SqlConexionCont.Open()

        Dim sqlCont As New SqlCommand("select count(*) from Caja_RequerimientoFruta " & _
                                  " where Id_DetalleRequerimientoFruta = @Id_DetalleRequerimientoFruta ", SqlConexionCont)
        sqlCont.Parameters.AddWithValue("@Id_DetalleRequerimientoFruta", Id_DetalleRequerimientoFruta)
        Dim contador As Integer

        contador = sqlCont.ExecuteScalar()

        ' A detail can only be removed when it has no boxes, the user confirmed and a detail is
        ' selected; otherwise the box error is shown.
        If contador = 0 Then
            If Confirmar = MsgBoxResult.Ok And Id_DetalleRequerimientoFruta <> "" Then

                Dim SqlConexion As New SqlConnection
                SqlConexion.ConnectionString = conection
                SqlConexion.Open()

                Dim sql As New SqlCommand(" delete from Detalle_RequerimientoFruta where Id_DetalleRequerimientoFruta = @Id_DetalleRequerimientoFruta ", SqlConexion)
                sql.Parameters.AddWithValue("@Id_DetalleRequerimientoFruta", Id_DetalleRequerimientoFruta)
                sql.ExecuteNonQuery()

                SqlConexion.Close()
                ' The grid is reloaded first, so the renumbering below walks only the details that
                ' remain.
                Call ConsultarDetalle()

                Dim NumF As Integer
                Dim NumR As Integer

                Dim R As Integer = DGVRequerimientoDeFruta.RowCount
                R = R - 1

                ' Writes each row's 1-based position back as Orden, closing the gap left by the
                ' deleted detail: saved orders 1, 2, 4 become 1, 2, 3. Cells(0) holds the hidden
                ' detail id used as the key.
                For Fila = 0 To R Step 1

                    NumF = DGVRequerimientoDeFruta.Rows(Fila).Cells(0).Value
                    DGVRequerimientoDeFruta.Rows(Fila).HeaderCell.Value = CStr(Fila + 1)
                    NumR = DGVRequerimientoDeFruta.Rows(Fila).HeaderCell.Value

                    Dim SqlConexionActualizar As New SqlConnection
                    SqlConexionActualizar.ConnectionString = conection
                    SqlConexionActualizar.Open()

                    Dim sqlActualizar As New SqlCommand(" update Detalle_RequerimientoFruta " & _
                                              " set Orden = @Orden " & _
                                              " where Id_DetalleRequerimientoFruta = @Id_DetalleRequerimientoFruta ", SqlConexionActualizar)
                    sqlActualizar.Parameters.AddWithValue("@Orden", NumR)
                    sqlActualizar.Parameters.AddWithValue("@Id_DetalleRequerimientoFruta", NumF)

                    sqlActualizar.ExecuteNonQuery()

                    SqlConexionActualizar.Close()
                Next
            End If

        Else
            MessageBox.Show("Existen cajas relacionas con esta presentación", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If


    End Sub

    '-----------------------CAJAS--------------------------------------------
    'AGREGAR CAJA
    Private Sub BtnAgregarCaja_Click(sender As Object, e As EventArgs) Handles BtnAgregarCaja.Click

        ' A box needs a label, a quantity above zero and a selected detail; the text quantity is
        ' compared as a number.
        If CmbCaja.Text <> "" And TxtCantidad.Text > 0 And Id_DetalleRequerimientoFruta.ToString <> "" Then

            Dim SqlConexion As New SqlConnection
            SqlConexion.ConnectionString = conection
            SqlConexion.Open()

            Dim sql As New SqlCommand(" insert into Caja_RequerimientoFruta " & _
                                      "(Id_DetalleRequerimientoFruta,NumCaja,CantidadCaja) " & _
                                      " values  " & _
                                      "(@Id_DetalleRequerimientoFruta,@NumCaja,@CantidadCaja) ", SqlConexion)
            sql.Parameters.AddWithValue("@Id_DetalleRequerimientoFruta", Id_DetalleRequerimientoFruta)
            ' The label is stored exactly as shown, e.g. "#3", so it matches the grid header on
            ' reload. Saving the same label twice stores two rows: both count toward TOTAL, while
            ' the cell shows the one read last.
            sql.Parameters.AddWithValue("@NumCaja", CmbCaja.Text)
            sql.Parameters.AddWithValue("@CantidadCaja", TxtCantidad.Text)

            sql.ExecuteNonQuery()

            MsgBox("Información Guardada", MsgBoxStyle.Information)

            SqlConexion.Close()

            ' Limpiar runs before the reload, so the box buttons are switched off again until a
            ' cell is clicked.
            Call Limpiar()

            Call ConsultarDetalle()

        End If

    End Sub

    'QUITAR CAJA
    Private Sub BtnQuitarCaja_Click(sender As Object, e As EventArgs) Handles BtnQuitarCaja.Click

        ' Deletes the box whose id was taken from the hidden cell of the last clicked box cell,
        ' then clears and reloads.
        Confirmar = MsgBox("¿Desea eliminar este registro?", MsgBoxStyle.OkCancel)

        If Confirmar = MsgBoxResult.Ok And Id_Caja <> "" Then

            Dim SqlConexion As New SqlConnection
            SqlConexion.ConnectionString = conection
            SqlConexion.Open()

            Dim sql As New SqlCommand(" delete from Caja_RequerimientoFruta where Id_CajaRequerimientoFruta = @Id_CajaRequerimientoFruta ", SqlConexion)
            sql.Parameters.AddWithValue("@Id_CajaRequerimientoFruta", Id_Caja)
            sql.ExecuteNonQuery()

            SqlConexion.Close()

            Call Limpiar()

            Call ConsultarDetalle()

        End If

    End Sub

    '-----------------------GRID CAJAS--------------------------------------------
    Private Sub DGVRequerimientoDeFruta_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVRequerimientoDeFruta.CellClick

        ' Blanking the detail id first means formula removal and box creation only act on a detail
        ' picked by this click.
        Id_DetalleRequerimientoFruta = ""

        Try
            If e.RowIndex >= 0 Then

                Dim NombreColumna As String = ""
                Dim Id As Integer

                NombreColumna = DGVRequerimientoDeFruta.Columns(e.ColumnIndex).Name

                If NombreColumna = "Formula" Or NombreColumna = "Presentacion" Then
                    Id = e.RowIndex
                    ' Column 0 is the hidden detail id of the row.
                    Id_DetalleRequerimientoFruta = DGVRequerimientoDeFruta.Item(0, DGVRequerimientoDeFruta.CurrentRow.Index).Value.ToString
                    DGVRequerimientoDeFruta.Rows(Id).Selected = True

                    BtnAgregarCaja.Enabled = True
                    BtnQuitarCaja.Enabled = True

                ElseIf NombreColumna = "Orden" Then

                ElseIf NombreColumna = "CAJA" Or NombreColumna = "Muestra" Or NombreColumna = "Extra" Then

                    ' A box quantity cell: its ID is in the hidden column to the left. An empty
                    ' neighbour cell raises inside the Try, leaving Id_Caja and the buttons unchanged.
                    Dim CampoId As Integer = DGVRequerimientoDeFruta.Columns(e.ColumnIndex).Index
                    CampoId = CampoId - 1
                    Id_Caja = DGVRequerimientoDeFruta.Item(CampoId, DGVRequerimientoDeFruta.CurrentRow.Index).Value.ToString

                    BtnAgregarCaja.Enabled = True
                    BtnQuitarCaja.Enabled = True

                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    '-----------------------GRID DETALLE--------------------------------------------
    'AL CAMBIAR RENDIMIENTO
    Private Sub DGVRequerimientoDeFruta_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGVRequerimientoDeFruta.CellEndEdit

        ' Saves an edited yield or reprocess percentage for the row's detail, then reloads so
        ' every figure is recomputed from it.
        Id_DetalleRequerimientoFruta = ""

        Try
            If e.RowIndex >= 0 Then

                Dim NombreColumna As String = ""
                Dim IdPedido As Integer
                Dim Cant As Integer

                NombreColumna = DGVRequerimientoDeFruta.Columns(e.ColumnIndex).Name

                If NombreColumna = "Rendimiento" Then

                    IdPedido = e.RowIndex
                    Id_DetalleRequerimientoFruta = DGVRequerimientoDeFruta.Item(0, DGVRequerimientoDeFruta.CurrentRow.Index).Value.ToString
                    ' Cant is an Integer, so the typed value is rounded before saving (12.5
                    ' becomes 12). Text that is not a number throws inside the Try and nothing is
                    ' saved.
                    Cant = DGVRequerimientoDeFruta.Item(e.ColumnIndex, DGVRequerimientoDeFruta.CurrentRow.Index).Value.ToString

                    Dim SqlConexionPorcentaje As New SqlConnection
                    SqlConexionPorcentaje.ConnectionString = conection
                    SqlConexionPorcentaje.Open()

                    Dim sql As New SqlCommand(" UPDATE Detalle_RequerimientoFruta " & _
                                               "SET Porcentaje_Rendimiento = @Cant " & _
                                                " WHERE Id_DetalleRequerimientoFruta = @Id_DetalleRequerimientoFruta ", SqlConexionPorcentaje)
                    sql.Parameters.AddWithValue("@Cant", Cant)
                    sql.Parameters.AddWithValue("@Id_DetalleRequerimientoFruta", Id_DetalleRequerimientoFruta)

                    sql.ExecuteNonQuery()

                    ' The reload recomputes every row with the new percentage. It rebuilds the
                    ' columns, so it runs once the grid has finished moving off the edited cell
                    ' (Mono raises this event in the middle of that move).
                    BeginInvoke(New MethodInvoker(AddressOf ConsultarDetalle))

                ElseIf NombreColumna = "Reproceso_Producto" Then

                    IdPedido = e.RowIndex
                    Id_DetalleRequerimientoFruta = DGVRequerimientoDeFruta.Item(0, DGVRequerimientoDeFruta.CurrentRow.Index).Value.ToString
                    Cant = DGVRequerimientoDeFruta.Item(e.ColumnIndex, DGVRequerimientoDeFruta.CurrentRow.Index).Value.ToString

                    Dim SqlConexionPorcentaje As New SqlConnection
                    SqlConexionPorcentaje.ConnectionString = conection
                    SqlConexionPorcentaje.Open()

                    Dim sql As New SqlCommand(" UPDATE Detalle_RequerimientoFruta " & _
                                               "SET Porcentaje_Reproceso = @Cant " & _
                                                " WHERE Id_DetalleRequerimientoFruta = @Id_DetalleRequerimientoFruta ", SqlConexionPorcentaje)
                    sql.Parameters.AddWithValue("@Cant", Cant)
                    sql.Parameters.AddWithValue("@Id_DetalleRequerimientoFruta", Id_DetalleRequerimientoFruta)

                    sql.ExecuteNonQuery()

                    BeginInvoke(New MethodInvoker(AddressOf ConsultarDetalle))

                End If


            End If
        Catch ex As Exception

        End Try

    End Sub

    '-----------------------CREAR DISPOSICIÓN DE FÓRMULA TV--------------------------------------------
    Private Sub CrearDisposicionFormula()

        'LIMPIAR DISPOSICION DE FÓRMULA

        For Each tp As TabPage In TbRequerimientoFruta.TabPages.Cast(Of TabPage).ToList()
            Dim Contenidotb As String = ""
            Dim Indextb As String = ""
            Dim Text As String = ""

            Contenidotb = tp.Text
            Indextb = TbRequerimientoFruta.TabPages.IndexOf(tp)

            If Contenidotb = "Lista Maestra" Then
            Else
                ' Removes every generated tab and keeps only "Lista Maestra". Looping over a
                ' ToList copy lets pages be removed while iterating.
                TbRequerimientoFruta.TabPages.Remove(tp)
            End If
        Next

        'INGREDIENTES
        If FrmListadoRequerimientoDeFruta.StatusForm = "EDITAR" Then

            ' Tabs are rebuilt only in EDITAR: one per distinct formula of this folio, then
            ' Ingredientes, which merges them, then Materiales, built from the main grid's
            ' presentations. NumTabla tracks the page index, on the basis that Lista Maestra sits
            ' at index 0 and each formula adds one page.
            Dim IdFormula As String = ""
            Dim NumTabla As Integer = 0
            Dim NumF As Integer = 1
            Dim Tb As Boolean

            'INGREDIENTE
            Dim IdProducto As String = ""
            Dim EspecificacionProducto As String = ""
            Dim PorcentajeIngrediente As String = ""

            Dim LibrasIngrediente As Decimal = 0
            Dim CantidadProducto As Decimal = 0

            Dim unidad As String = ""
            Dim IdPresentacion As String = ""
            Dim Tipo As String = ""

            Dim LbTotal As Integer = 0
            Dim LbKg As Integer = 0
            Dim LbEnvases As Integer = 0
            Dim LbMat As Integer = 0

            Dim Pres As String = ""
            Dim Encabezado As String = ""

            Dim LbRequerimiento As Integer = 0
            Dim LbRequeridas As Integer = 0

            Dim LbReqTotal As Decimal = 0
            Dim CantidadRequerida As Decimal = 0
            Dim PorcentajeReqTotal As Decimal = 0
            Dim LibrasIngredienteTotal As Decimal = 0
            Dim CantidadRequeridaTotal As Decimal = 0

            'FÓRMULA  
            Dim SqlConexion As New SqlConnection
            SqlConexion.ConnectionString = conection
            SqlConexion.Open()

            ' GROUP BY gives each formula of the folio once, even when several presentations use
            ' it.
            Dim sql As New SqlCommand(" select DR.Id_Formula,CF.Nombre_Formula from Detalle_RequerimientoFruta DR " & _
                                      " INNER JOIN Catalogo_Formulas CF ON DR.Id_Formula = CF.Id_Formula " & _
                                      " INNER JOIN Catalogo_Presentaciones CP ON CP.Id_Presentacion = DR.Id_Presentacion " & _
                                      " WHERE DR.Id_RequerimientoFruta = @Id_RequerimientoFruta group by DR.Id_Formula,CF.Nombre_Formula", SqlConexion)
            sql.Parameters.AddWithValue("@Id_RequerimientoFruta", TxtFolioRequerimiento.Text)

            Dim leer As SqlDataReader
            leer = sql.ExecuteReader
            Do While leer.Read()

                Dim Formula As String = ""
                IdFormula = leer(0)
                Formula = leer(1)

                'PARA OBTENER EL NUM TABLA
                NumTabla = NumTabla + 1

                'PARA VALIDAR REPETICIÓN
                Dim TbText As String = ""
                Dim Tbs As Integer
                Tbs = TbRequerimientoFruta.TabCount
                Tbs = Tbs - 1

                ' Sets Tb when a tab with this formula's name already exists, so no second page is
                ' added for it.
                For a = 0 To Tbs Step 1
                    If TbRequerimientoFruta.TabPages(a).Text = Formula Then
                        Tb = True
                        Exit For
                    Else
                        Tb = False
                    End If
                Next

                If Tb = True Then

                ElseIf Tb = False Then

                    'PARA AGREGAR UNA NUEVA TABLA
                    TbRequerimientoFruta.TabPages.Add(Formula)

                End If

                Dim dgvs As New DataGridView
                ' The grid is named after the formula without spaces.
                TbText = Formula.Replace(" ", "")
                dgvs.Name = TbText

                dgvs.Width = 1300
                dgvs.Height = 379

                ' The page is fetched by NumTabla, not by name, so its grid is replaced with a
                ' fresh one on every rebuild.
                Formula = TbRequerimientoFruta.TabPages(NumTabla).Text

                Dim DGVTB1 As TabPage = TbRequerimientoFruta.TabPages(NumTabla)

                DGVTB1.Controls.Clear()
                DGVTB1.Controls.Add(dgvs)

                dgvs.Columns.Clear()

                With dgvs
                    .Width = 1300
                    .Height = 379

                    .Columns.Clear()
                    .Columns.Add("No", "NO.")
                    .Columns.Add("CodigoInterno", "CÓDIGO INTERNO")
                    .Columns.Add("Nombre_Producto", "INGREDIENTE")
                    .Columns.Add("Porc", "%")
                    .Columns.Add("LB", "LIBRAS")
                    .Columns.Add("LBReq", "LIB REQ")
                    .Columns(5).DefaultCellStyle.Format = "0.00000"
                    .Columns.Add("Unidad", "MEDIDA")

                    For Col1 = 0 To 6
                        .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .Columns(Col1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .Columns(Col1).ReadOnly = True
                    Next

                    .Columns(6).Visible = False

                    .AllowDrop = True
                    .AllowUserToAddRows = False
                    .AllowUserToDeleteRows = False
                    .AllowUserToOrderColumns = True
                    .AllowUserToResizeColumns = False
                    .AllowUserToResizeRows = False

                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

                End With

                ' Sums LIBRAS REQUERIDAS over every main-grid row of this formula: two rows for
                ' the same formula with 150 and 90 lb give CantidadRequerida 240.
                Dim MaxCantFila As Integer
                MaxCantFila = DGVRequerimientoDeFruta.RowCount
                MaxCantFila = MaxCantFila - 1

                For Fila = 0 To MaxCantFila Step 1

                    For Each c As DataGridViewColumn In DGVRequerimientoDeFruta.Rows(Fila).DataGridView.Columns

                        If c.HeaderText = "LIBRAS REQUERIDAS" Then

                            Encabezado = c.HeaderText
                            LbRequerimiento = c.Index

                            ' 45 - 43 = 2, the hidden Id_Formula column, read as the row's formula
                            ' id and compared with this formula.
                            LbRequeridas = DGVRequerimientoDeFruta.Rows(Fila).Cells(LbRequerimiento - 43).Value
                            LbReqTotal = DGVRequerimientoDeFruta.Rows(Fila).Cells(LbRequerimiento).Value

                            If LbRequeridas = IdFormula Then
                                CantidadRequerida = CantidadRequerida + LbReqTotal
                            End If

                        End If
                    Next
                Next

                Dim SqlConexion1 As New SqlConnection
                SqlConexion1.ConnectionString = conection
                SqlConexion1.Open()

                Dim sql1 As New SqlCommand(" select * from Catalogo_Formulas CF  " & _
                                           "inner join Detalle_Formulas DF ON CF.Id_Formula=DF.Id_Formula  " & _
                                           "inner join Catalogo_Productos CP ON CP.Id_Producto=DF.Id_Producto  " & _
                                           "inner join Catalogo_UnidadMedida CU ON CP.Id_UnidadMedida = CU.Id_UnidadMedida  " & _
                                           "where CF.Id_Formula = @Id_Formula order by CP.Nombre_Producto ", SqlConexion1)
                sql1.Parameters.AddWithValue("@Id_Formula", IdFormula)

                Dim leer1 As SqlDataReader
                leer1 = sql1.ExecuteReader
                Do While leer1.Read()

                    ' Product id, name, percentage and unit are read by ordinal position across
                    ' four joined tables.
                    IdProducto = leer1(21)
                    EspecificacionProducto = leer1(15)
                    PorcentajeIngrediente = leer1(12)

                    PorcentajeReqTotal = PorcentajeReqTotal + PorcentajeIngrediente
                    ' Each line's percentage is applied twice: to a fixed 500 and to the formula's
                    ' required pounds. At 30 % with 240 lb, LIBRAS is 150 and LIB REQ is 72.
                    LibrasIngrediente = PorcentajeIngrediente * 500 / 100
                    LibrasIngredienteTotal = LibrasIngredienteTotal + LibrasIngrediente

                    CantidadProducto = PorcentajeIngrediente * CantidadRequerida / 100
                    CantidadRequeridaTotal = CantidadRequeridaTotal + CantidadProducto

                    unidad = leer1(26)
                    ' Units of "LB" are stored as "KG" in the hidden unit column. The Ingredientes
                    ' tab multiplies LIB REQ by 0.4536 before showing it with this unit.
                    If unidad = "LB" Then
                        unidad = "KG"

                    End If

                    'Llenando el datagridview

                    dgvs.Rows.Add(NumF, IdProducto, EspecificacionProducto, PorcentajeIngrediente, LibrasIngrediente, CantidadProducto, unidad)

                    NumF = NumF + 1

                Loop

                SqlConexion1.Close()

                ' The TOTAL row has an empty product id, which the Ingredientes merge uses to skip
                ' it.
                dgvs.Rows.Add("", "", "TOTAL", PorcentajeReqTotal, LibrasIngredienteTotal, CantidadRequeridaTotal, "")

                ' Row numbering and the sums restart for the next formula's tab.
                NumF = 1
                CantidadRequerida = 0
                PorcentajeReqTotal = 0
                LibrasIngredienteTotal = 0
                CantidadRequeridaTotal = 0


            Loop

            SqlConexion.Close()

            'INGREDIENTES
            Dim NombreProducto As String = ""
            Dim CantidadIngrediente As Decimal = 0
            Dim LbTotalIng As Decimal = 0
            Dim LbKgReq As Decimal = 0
            Dim LbKgIng As Decimal = 0
            Dim mstrVal1 As Boolean = False
            Dim TLBTotal As Decimal = 0


            'TOTAL DE INGREDIENTES
            NumTabla = NumTabla + 1

            Dim dgvt As New DataGridView
            dgvt.Width = 1300
            dgvt.Height = 379

            ' The Ingredientes page is added right after the formula pages, at index NumTabla.
            TbRequerimientoFruta.TabPages.Add("Ingredientes")
            dgvt.Name = "Ingredientes"
            Me.Name = TbRequerimientoFruta.TabPages(NumTabla).Text

            Dim DGVTBT1 As TabPage = TbRequerimientoFruta.TabPages(NumTabla)
            DGVTBT1.Controls.Clear()
            DGVTBT1.Controls.Add(dgvt)

            dgvt.Columns.Clear()

            With dgvt
                .Width = 1300
                .Height = 379

                .Columns.Clear()
                .Columns.Add("CodigoInterno", "CÓDIGO")
                .Columns.Add("Nombre_Producto", "INGREDIENTE")
                .Columns.Add("Unidad_Medida", "U.M")
                .Columns.Add("Total", "TOTAL")

                .Columns(3).DefaultCellStyle.Format = "0.00"

                For Clm As Integer = 0 To 3

                    .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Columns(Clm).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Columns(Clm).ReadOnly = True

                Next

                .AllowDrop = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = True
                .AllowUserToResizeColumns = False
                .AllowUserToResizeRows = False

                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            End With

            'FILA VALOR 
            For Each tp As TabPage In TbRequerimientoFruta.TabPages
                Dim Contenidotb As String = ""
                Dim Indextb As String = ""
                Dim Text As String = ""

                Contenidotb = tp.Text
                Indextb = TbRequerimientoFruta.TabPages.IndexOf(tp)

                ' Walks every formula tab's grid and merges its rows into Ingredientes by product
                ' id. Lista Maestra and Ingredientes itself are skipped.
                If Contenidotb <> "Lista Maestra" And Contenidotb <> "Ingredientes" Then
                    For Each d As DataGridView In tp.Controls.OfType(Of DataGridView)()

                        Text = d.Name

                        'CANTIDAD DE FILAS CREADAS EN LA DISPOSICIÓN DE FÓRMULA
                        Dim TotalColumnas As Integer = d.RowCount
                        TotalColumnas = TotalColumnas - 1

                        For Fila = 0 To TotalColumnas Step 1

                            IdProducto = d.Rows(Fila).Cells(1).Value
                            NombreProducto = d.Rows(Fila).Cells(2).Value
                            CantidadIngrediente = d.Rows(Fila).Cells(5).Value
                            ' LIB REQ × 0.4536; 72 lb gives 32.6592.
                            LbKgReq = (CantidadIngrediente) * 0.4536

                            LbKgIng = LbKgReq

                            unidad = d.Rows(Fila).Cells(6).Value

                            If dgvt.RowCount > 0 Then

                                Dim contadort As Integer = dgvt.RowCount
                                contadort = contadort - 1

                                For f = 0 To contadort Step 1

                                    ' A product already listed gets this amount added to its
                                    ' TOTAL: 72 lb from one formula and 50 lb from another give
                                    ' 32.6592 + 22.68 = 55.3392.
                                    If IdProducto = dgvt.Rows(f).Cells(0).Value Then
                                        mstrVal1 = True
                                        LbTotalIng = dgvt.Rows(f).Cells(3).Value
                                        LbKgIng = LbKgReq + LbTotalIng
                                        dgvt.Rows(f).Cells(3).Value = LbKgIng
                                        TLBTotal = TLBTotal + LbKgReq
                                        Exit For
                                    Else
                                        mstrVal1 = False
                                    End If
                                Next
                            End If

                            ' New products are appended. Rows with an empty id, the formula TOTAL
                            ' rows, are left out.
                            If mstrVal1 = False And IdProducto <> "" Then
                                TLBTotal = TLBTotal + LbKgIng
                                dgvt.Rows.Add(IdProducto, NombreProducto, unidad, LbKgIng)
                            End If

                        Next

                    Next

                End If

            Next
            NumTabla = NumTabla + 1

            mstrVal1 = False
            ' The grand total row is added before sorting, so it is placed alphabetically by its
            ' "TOTAL" name cell, not kept last.
            dgvt.Rows.Add("", "TOTAL", "", TLBTotal)
            dgvt.Sort(dgvt.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
            TLBTotal = 0


            'MATERIALES
            Dim DGVm As New DataGridView

            DGVm.Width = 1300
            DGVm.Height = 379

            ' Materiales follows Ingredientes at the next page index.
            TbRequerimientoFruta.TabPages.Add("Materiales")
            DGVm.Name = "Materiales"
            Me.Name = TbRequerimientoFruta.TabPages(NumTabla).Text

            Dim DGVTm1 As TabPage = TbRequerimientoFruta.TabPages(NumTabla)
            DGVTm1.Controls.Clear()
            DGVTm1.Controls.Add(DGVm)

            DGVm.Columns.Clear()

            With DGVm
                .Width = 1300
                .Height = 379

                .Columns.Clear()
                .Columns.Add("CodigoInterno", "CÓDIGO")
                .Columns.Add("Nombre_Producto", "MATERIAL")


                .Columns.Add("Unidad_Medida", "U.M")
                .Columns.Add("Total", "TOTAL")
                .Columns.Add("Ajuste", "AJUSTE")

                For Clm As Integer = 0 To 4

                    .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Columns(Clm).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Columns(Clm).ReadOnly = True

                Next

                .AllowDrop = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = True
                .AllowUserToResizeColumns = False
                .AllowUserToResizeRows = False

                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            End With

            Dim FilasMateriales As Integer = DGVRequerimientoDeFruta.RowCount
            FilasMateriales = FilasMateriales - 1

            For Fila = 0 To FilasMateriales Step 1

                ' For each main-grid row, its presentation's packaging materials (Tipo_Material
                ' 'M. Envasado') are priced from the row's piece total.
                IdPresentacion = DGVRequerimientoDeFruta.Rows(Fila).Cells(4).Value
                Pres = DGVRequerimientoDeFruta.Rows(Fila).Cells(5).Value

                ' Column 43 is PIEZAS TOTALES; storing it in an Integer rounds it to a whole
                ' number.
                LbEnvases = DGVRequerimientoDeFruta.Rows(Fila).Cells(43).Value

                Dim SqlConexion2 As New SqlConnection
                SqlConexion2.ConnectionString = conection
                SqlConexion2.Open()

                Dim sql2 As New SqlCommand(" select * from Detalle_Presentaciones DP  " & _
                                           "INNER JOIN Catalogo_Productos CP ON DP.Id_Producto = CP.Id_Producto  " & _
                                           "INNER JOIN Catalogo_UnidadMedida CU ON CP.Id_UnidadMedida = CU.Id_UnidadMedida  " & _
                                           "where DP.Id_Presentacion = @Id_Presentacion and DP.Tipo_Material = 'M. Envasado'", SqlConexion2)
                sql2.Parameters.AddWithValue("@Id_Presentacion", IdPresentacion)

                Dim leer2 As SqlDataReader
                leer2 = sql2.ExecuteReader
                Do While leer2.Read()

                    IdProducto = leer2(14)
                    NombreProducto = leer2(8)

                    ' Materials whose name starts with "Film" are computed differently from all
                    ' other materials.
                    Tipo = Strings.Left(NombreProducto, 4)
                    unidad = leer2(19)

                    If Tipo = "Film" Then

                        ' AJUSTE adds 1.5 % and every result is kept in Integers. With 300 pieces,
                        ' AJUSTE is 304.5, stored as 304. A film at "8 ONZAS" gets TOTAL 300 ×
                        ' 0.93 / 12 = 23.25 → 23 and AJUSTE 304 × 0.93 / 12 = 23.56 → 24; any
                        ' other material gets 300 and 304.
                        LbMat = (LbEnvases * 1.5) / 100 + LbEnvases

                        If Pres = "2 ONZAS" Then

                            LbTotal = (LbEnvases * 0.93) / 18
                            LbKg = (LbMat * 0.93) / 18

                        Else

                            LbTotal = (LbEnvases * 0.93) / 12
                            LbKg = (LbMat * 0.93) / 12

                        End If

                    Else

                        LbMat = (LbEnvases * 1.5) / 100 + LbEnvases
                        LbTotal = LbEnvases * 1
                        LbKg = LbMat * 1

                    End If

                    ' A material already listed gets both TOTAL and AJUSTE added to it, so the
                    ' same material used by several presentations appears once.
                    If DGVm.RowCount > 0 Then
                        Dim contador As Integer = DGVm.RowCount
                        contador = contador - 1

                        For f = 0 To contador Step 1
                            If IdProducto = DGVm.Rows(f).Cells(0).Value Then

                                mstrVal1 = True
                                LbTotal = LbTotal + DGVm.Rows(f).Cells(3).Value
                                DGVm.Rows(f).Cells(3).Value = LbTotal
                                LbKg = LbKg + DGVm.Rows(f).Cells(4).Value
                                DGVm.Rows(f).Cells(4).Value = LbKg
                                Exit For
                            Else
                                mstrVal1 = False
                            End If
                        Next
                    End If

                    If mstrVal1 = False Then

                        DGVm.Rows.Add(IdProducto, NombreProducto, unidad, LbTotal, LbKg)

                    End If


                Loop

                SqlConexion2.Close()

            Next
            ' The materials are sorted by name once every presentation has been added.
            DGVm.Sort(DGVm.Columns(1), System.ComponentModel.ListSortDirection.Ascending)

        End If


    End Sub

    Private Sub FrmRequerimientoDeFruta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' Drops the generated tabs on close and keeps only "Lista Maestra", as
        ' CrearDisposicionFormula does before rebuilding.
        For Each tp As TabPage In TbRequerimientoFruta.TabPages.Cast(Of TabPage).ToList()
            Dim Contenidotb As String = ""
            Dim Indextb As String = ""
            Dim Text As String = ""

            Contenidotb = tp.Text
            Indextb = TbRequerimientoFruta.TabPages.IndexOf(tp)

            If Contenidotb = "Lista Maestra" Then
            Else
                TbRequerimientoFruta.TabPages.Remove(tp)
            End If
        Next

    End Sub

    Private Sub DGVRequerimientoDeFruta_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DGVRequerimientoDeFruta.CellFormatting
        ' Writes the 1-based position into the row header each time a cell is formatted, so the
        ' numbers follow reloads and drag reorders.
        DGVRequerimientoDeFruta.Rows(e.RowIndex).HeaderCell.Value = CStr(e.RowIndex + 1)
    End Sub


    '--------------------REORDENAR PRESENTACIONES-----------------------
    Private Sub DGVRequerimientoDeFruta_DragDrop(sender As Object, e As DragEventArgs) Handles DGVRequerimientoDeFruta.DragDrop
        ' Converts the screen drop point to grid coordinates to find the target row.
        Dim pt As Point = DGVRequerimientoDeFruta.PointToClient(New Point(e.X, e.Y))
        dragIndex = DGVRequerimientoDeFruta.HitTest(pt.X, pt.Y).RowIndex
        ' A drop below the last row, off any row, moves the row to the end.
        If dragIndex < 0 Then dragIndex = DGVRequerimientoDeFruta.RowCount - 1
        Dim Num As Integer
        Dim a As Integer

        If e.Effect = DragDropEffects.Move Then
            Dim rowToMove As DataGridViewRow = DirectCast(e.Data.GetData(GetType(DataGridViewRow)), DataGridViewRow)
            ' Removal happens before insertion, so with three rows, dragging index 0 onto index 2
            ' removes it and reinserts it at the end.
            DGVRequerimientoDeFruta.Rows.RemoveAt(fromIndex)
            DGVRequerimientoDeFruta.Rows.Insert(dragIndex, rowToMove)
        End If

        Dim R As Integer = DGVRequerimientoDeFruta.RowCount
        R = R - 1

        For Fila = 0 To R Step 1

            ' Every row's position is then saved as its Orden, keyed by the hidden detail id in
            ' Cells(0), so the next reload keeps the new order.
            Num = DGVRequerimientoDeFruta.Rows(Fila).Cells(0).Value
            DGVRequerimientoDeFruta.Rows(Fila).HeaderCell.Value = CStr(Fila + 1)
            a = DGVRequerimientoDeFruta.Rows(Fila).HeaderCell.Value

            Dim SqlConexion As New SqlConnection
            SqlConexion.ConnectionString = conection
            SqlConexion.Open()

            Dim sql As New SqlCommand(" update Detalle_RequerimientoFruta " & _
                                      " set Orden = @Orden " & _
                                      " where Id_DetalleRequerimientoFruta = @Id_DetalleRequerimientoFruta ", SqlConexion)
            sql.Parameters.AddWithValue("@Orden", a)
            sql.Parameters.AddWithValue("@Id_DetalleRequerimientoFruta", Num)

            sql.ExecuteNonQuery()

            SqlConexion.Close()
        Next

    End Sub

    Private Sub DGVRequerimientoDeFruta_DragOver(sender As Object, e As DragEventArgs) Handles DGVRequerimientoDeFruta.DragOver
        ' Always allows a move, so every drop over the grid takes the move path in DragDrop.
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub DGVRequerimientoDeFruta_MouseDown(sender As Object, e As MouseEventArgs) Handles DGVRequerimientoDeFruta.MouseDown
        ' Records the pressed row and a drag-size box around the press. Pressing off a row sets
        ' the box to Empty, so no drag can start.
        fromIndex = DGVRequerimientoDeFruta.HitTest(e.X, e.Y).RowIndex
        If fromIndex > -1 Then
            Dim dragSize As Size = SystemInformation.DragSize
            dragRect = New Rectangle(New Point(e.X - (dragSize.Width / 2), _
                                                 e.Y - (dragSize.Height / 2)), _
                                       dragSize)
        Else
            dragRect = Rectangle.Empty
        End If
    End Sub

    Private Sub DGVRequerimientoDeFruta_MouseMove(sender As Object, e As MouseEventArgs) Handles DGVRequerimientoDeFruta.MouseMove
        If ((e.Button And MouseButtons.Left) = MouseButtons.Left) Then
            ' A drag starts only with the left button held and the pointer outside the box, so a
            ' plain click or slight jitter never starts one.
            If (dragRect <> Rectangle.Empty _
             AndAlso Not dragRect.Contains(e.X, e.Y)) Then
                DGVRequerimientoDeFruta.DoDragDrop( _
                            DGVRequerimientoDeFruta.Rows(fromIndex), _
                            DragDropEffects.Move)
            End If
        End If
    End Sub

    '-----------------------EXPORTAR DISPOSICIÓN DE FÓRMULA--------------
    Private Sub BtnExportarDisposicionFormula_Click(sender As Object, e As EventArgs) Handles BtnExportarDisposicionFormula.Click
        ' Opens a new Excel workbook whose sheet gets the "DISPERSIÓN FÓRMULAS" heading and a page
        ' setup, then asks Excel to print.
        Dim Col1 As Integer = 6
        Dim Fila1 As Integer = 7

        'Crear un nuevo libro
        Dim App_Excel As Excel.Application
        Dim libro As Excel.Workbook
        Dim hoja As Excel.Worksheet

        App_Excel = New Excel.Application
        App_Excel.Visible = True
        ' The window is minimised and then maximised, and Interactive is off while the workbook
        ' and sheet are created so Excel raises no dialogs in the meantime.
        App_Excel.WindowState = Excel.XlWindowState.xlMinimized
        App_Excel.WindowState = Excel.XlWindowState.xlMaximized
        'Poner el cursor en modo wait (con el relojito) mientras el programa trabaja!
        App_Excel.Cursor = Excel.XlMousePointer.xlWait

        'Importante: Dse modo interactivo a falso. Si no, al abrir o cerrar libros
        '            nos saltan diálogos que nos entorpecen el normal funcionamiento.
        '            Además el programa va más rápido!
        App_Excel.Interactive = False

        'Creo un nuevo libro.
        'El nuevo libro creado se inserta en el primer lugar de la colección Workbooks y
        'Worksheets (1)
        libro = App_Excel.Workbooks.Add
        hoja = libro.Worksheets.Add

        Dim myWindow As Excel.Window
        For Each myWindow In App_Excel.Windows
            myWindow.Activate()
        Next

        'Cabecera
        Call Encabezado_SGCI_V2(hoja, "-", 2, "DISPERSIÓN FÓRMULAS", "-", "-", "-", "-", 1, 1, 64, 29)

        'Configuración de la hoja
        hoja.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlPortrait
        ' Portrait letter page with 1 cm side margins and 1.2 cm top and bottom margins, centred
        ' horizontally.
        hoja.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter

        'Switch de los márgenes
        hoja.PageSetup.LeftMargin = App_Excel.CentimetersToPoints(1) 'IZQUIERDO
        hoja.PageSetup.RightMargin = App_Excel.CentimetersToPoints(1) 'DERECHO
        hoja.PageSetup.TopMargin = App_Excel.CentimetersToPoints(1.2) 'SUPERIOR
        hoja.PageSetup.BottomMargin = App_Excel.CentimetersToPoints(1.2) 'INFERIOR

        hoja.PageSetup.CenterHorizontally = True
        'Zoom sobre la selección
        hoja.PageSetup.Zoom = False
        ' With Zoom off, FitToPagesWide = 1 and FitToPagesTall = False, Excel scales the sheet to
        ' one page wide and as many pages tall as it needs.
        hoja.PageSetup.FitToPagesTall = False
        hoja.PageSetup.FitToPagesWide = 1


        ' The normal cursor and interaction are restored before keystrokes are sent, so Excel can
        ' show the print dialog.
        App_Excel.Cursor = Excel.XlMousePointer.xlDefault
        App_Excel.Interactive = True
        App_Excel.WindowState = Excel.XlWindowState.xlMinimized
        App_Excel.WindowState = Excel.XlWindowState.xlMaximized

        'abrimos el cuandro de dialogo
        App_Excel.SendKeys("^p")
        ' Sends a Num Lock keystroke right after the Ctrl+P that opens Excel's print dialog.
        App_Excel.SendKeys("{NUMLOCK}")
    End Sub

    '=================================================================================================================================

End Class
