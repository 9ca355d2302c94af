' Lets the user take part of an available reprocess source and add it to one packaging production
' line, whose id is in LblID. On load, referencia picks what fills Datos_Reproceso: transfer
' detail rows with pounds still outstanding (consulta_reproceso) or 'REPROCESO 2' rows from
' Reproceso (consulta_reproceso2). Datos_ReprocesoAgregado then lists what this line has already
' received from four added tables. BtnAgregar_Click checks the entered amounts against the
' selected source row and inserts an added record into the table picked by the reason text. It
' then recomputes added pounds, used pounds and Merma, saves them on the line and in
' FrmProduccionEnvasado, subtracts the amounts from the source row and reloads the grids. Each
' query opens its own connection from conection and closes it after reading or writing.
Imports System.Data.SqlClient

Partial Public Class FrmLotesReproceso2
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtpzas As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Holds the Id_DetallePresentacionProduccion of the production line; every filter, insert and
    ''' update here converts its text to Integer, so non-numeric text throws before any SQL runs.
    ''' </summary>
    Friend WithEvents LblID As System.Windows.Forms.Label
    Friend WithEvents TxtLibrasAgregadas As System.Windows.Forms.Label
    ''' <summary>
    ''' LblLibrasBatchEnvasado, TxtLibrasPiezas and LblLibrasRemove are read only as numbers in the
    ''' used-pounds and Merma formulas of BtnAgregar_Click, so each must hold numeric text when that
    ''' button is pressed.
    ''' </summary>
    Friend WithEvents LblLibrasBatchEnvasado As System.Windows.Forms.Label
    Friend WithEvents LblMerma As System.Windows.Forms.Label
    Friend WithEvents TxtLibrasUtilizadas As System.Windows.Forms.Label
    Friend WithEvents TxtLibrasPiezas As System.Windows.Forms.Label
    Friend WithEvents LblLibrasRemove As System.Windows.Forms.Label
    Friend WithEvents txtcantidad As System.Windows.Forms.TextBox
    Friend WithEvents Datos_ReprocesoAgregado As System.Windows.Forms.DataGridView
    Friend WithEvents Datos_Reproceso As System.Windows.Forms.DataGridView
    Friend WithEvents Txtmotivo As System.Windows.Forms.TextBox
    Friend WithEvents LblLibras As System.Windows.Forms.Label
    Friend WithEvents LblPzas As System.Windows.Forms.Label

    ''' <summary>
    ''' Rebuilds the added grid from four tables (Reproceso_Agregado, cameras, pulp, leftover
    ''' pieces), each filtered to the current line, and adds their pieces and pounds into LblPzas
    ''' and LblLibras. All four queries return the same six columns in the same order, so rows from
    ''' every source share the grid's layout.
    ''' </summary>
    Public Sub consulta_reprocesoAGREGADO()
        Dim subtotal As Decimal = 0
        Dim id As Integer = 0
        Dim codigo As String = ""
        Dim especie As String = ""
        Dim PesoTotal As Decimal = 0
        Dim cantidad As Integer = 0

        ' Clearing the columns also drops the existing rows, so each call replaces the grid's
        ' contents instead of appending to them.
        formato_reprocesoAGREGADO()

        Dim cn As New System.Data.SqlClient.SqlConnection
        cn.ConnectionString = conection
        cn.Open()

        Dim Command As New SqlClient.SqlCommand("SELECT ra.Id_ReprocesoAgregado, ra.Id_Reproceso, r.lote, RA.Libras, ra.Piezas,  R.Tipo_Reproceso   " & _
                                           " FROM Reproceso_Agregado RA inner join Reproceso R on Ra.Id_Reproceso = r.Id_Reproceso " & _
                                                                     " where RA.Id_PresentacionProduccion = " & CInt(LblID.Text) & "", cn)

        Dim lectura As SqlClient.SqlDataReader = Command.ExecuteReader

        While lectura.Read = True
            ' Values go in by position: 0 own id, 1 source id, 2 lot, 3 pounds, 4 pieces, 5 type;
            ' BtnAgregar_Click sums index 3 as the added pounds.
            Datos_ReprocesoAgregado.Rows.Add(lectura(0), lectura(1), lectura(2), lectura(3), lectura(4), lectura(5))

            ' A NULL in Piezas or Libras cannot be added to the running totals and throws here.
            cantidad += lectura(4)
            PesoTotal += lectura(3)

        End While

        cn.Close()


        Dim cn13 As New System.Data.SqlClient.SqlConnection
        cn13.ConnectionString = conection
        cn13.Open()
        ' Camera rows take the lot from Detalle_TraspasosPT through id_detalletraspaso, and their
        ' type column comes from origenreproceso instead of Tipo_Reproceso.
        Dim Command13 As New SqlClient.SqlCommand("SELECT r.Id_ReprocesoCamaraAgregado, r.Id_detalletraspaso, DT.lote, r.Libras, r.Piezas,  r.origenreproceso     FROM Reproceso_AgregadodeCamaras R inner join Detalle_TraspasosPT  DT on R.id_detalletraspaso  = DT.id_detalletraspaso " & _
                                               " where R.Id_PresentacionProduccion = " & CInt(LblID.Text) & "", cn13)
        Dim lectura13 As SqlClient.SqlDataReader = Command13.ExecuteReader
        While lectura13.Read = True
            Datos_ReprocesoAgregado.Rows.Add(lectura13(0), lectura13(1), lectura13(2), lectura13(3), lectura13(4), lectura13(5))

            cantidad += lectura13(4)
            PesoTotal += lectura13(3)
        End While
        cn13.Close()

        Dim cn14 As New System.Data.SqlClient.SqlConnection
        cn14.ConnectionString = conection
        cn14.Open()
        ' Pulp rows join on Id_DetalleTraspasoPulpa, the same key the pulp branch of
        ' BtnAgregar_Click uses when it subtracts stock.
        Dim Command14 As New SqlClient.SqlCommand("SELECT r.Id_ReprocesoPulpaAgregado, r.Id_detalletraspaso, DT.lote, r.Libras, r.Piezas,  r.origenreproceso     FROM Reproceso_AgregadodePulpa R inner join Detalle_TraspasosPTPulpa  DT on R.id_detalletraspaso  = DT.Id_DetalleTraspasoPulpa " & _
                                               " where R.Id_PresentacionProduccion = " & CInt(LblID.Text) & "", cn14)
        Dim lectura14 As SqlClient.SqlDataReader = Command14.ExecuteReader
        While lectura14.Read = True
            Datos_ReprocesoAgregado.Rows.Add(lectura14(0), lectura14(1), lectura14(2), lectura14(3), lectura14(4), lectura14(5))

            cantidad += lectura14(4)
            PesoTotal += lectura14(3)
        End While
        cn14.Close()


        Dim cn15 As New System.Data.SqlClient.SqlConnection
        cn15.ConnectionString = conection
        cn15.Open()
        ' Leftover-piece rows join on Id_DetalleTraspasoSobrantes, matching the key of the
        ' leftover-piece update in BtnAgregar_Click.
        Dim Command15 As New SqlClient.SqlCommand("SELECT r.Id_ReprocesoSobranteAgregado, r.Id_detalletraspaso, DT.lote, r.Libras, r.Piezas,  r.origenreproceso     FROM Reproceso_AgregadoPzasSobrantes R inner join Detalle_TraspasosSobrantesPT  DT on R.id_detalletraspaso  = DT.Id_DetalleTraspasoSobrantes " & _
                                               " where R.Id_PresentacionProduccion = " & CInt(LblID.Text) & "", cn15)
        Dim lectura15 As SqlClient.SqlDataReader = Command15.ExecuteReader
        While lectura15.Read = True
            Datos_ReprocesoAgregado.Rows.Add(lectura15(0), lectura15(1), lectura15(2), lectura15(3), lectura15(4), lectura15(5))

            cantidad += lectura15(4)
            PesoTotal += lectura15(3)
        End While
        cn15.Close()

        ' Totals cover all four sources; for example rows of 10.5 lb with 3 pieces and 4 lb with 2
        ' pieces show 5 pieces and 14.5 pounds. With no rows both labels show 0.
        LblPzas.Text = cantidad
        LblLibras.Text = PesoTotal

    End Sub

    ''' <summary>
    ''' Lists transfer detail rows that still have pounds outstanding, from three families
    ''' (finished-product, pulp and leftover pieces), each joined to its header by id_traspaso =
    ''' folio. The result replaces whatever the available grid held before.
    ''' </summary>
    Public Sub consulta_reproceso()
        Dim subtotal As Decimal = 0
        Dim id As Integer = 0
        Dim codigo As String = ""
        Dim especie As String = ""
        Dim PesoTotal As Decimal = 0
        Dim cantidad As Integer = 0
        Dim lote As String = ""
        Dim formula As String = ""
        Dim tam As Integer = 0
        Dim id_reproceso As Integer = 0

        formato_reproceso()

        Dim Input As String

        Dim cn13 As New System.Data.SqlClient.SqlConnection
        cn13.ConnectionString = conection
        cn13.Open()
        ' SELECT * is read by ordinal, so the shown positions depend on the column order of the
        ' detail table followed by the header table; a column added to either table shifts them.
        Dim Command13 As New SqlClient.SqlCommand("SELECT * FROM Detalle_TraspasosPT DT inner join traspasosPT T on DT.id_traspaso=T.folio " & _
                                               "where DT.LibrasFaltantes > " & 0 & "", cn13)
        Dim lectura13 As SqlClient.SqlDataReader = Command13.ExecuteReader
        While lectura13.Read = True
            id_reproceso = lectura13(0)
            ' id_reproceso and cantidad are overwritten on each row, so after the loop they hold
            ' the last row read.
            cantidad = lectura13(7)
            Input = lectura13(11)
            ' Position 14 falls in the header part of the join and must convert to a date,
            ' otherwise this row throws; it is shown as dd/MM/yyyy.
            Dim Fecha As DateTime = lectura13(14)
            ' Position 0, the detail id, becomes the grid's ID, which BtnAgregar_Click uses as the
            ' key of the matching detail table. Positions 9 and 10 fill the pounds and pieces
            ' columns it checks as the available amounts.
            Datos_Reproceso.Rows.Add(lectura13(0), Format(Fecha, "dd/MM/yyyy"), lectura13(4), lectura13(2), lectura13(3), _
                                     lectura13(9), lectura13(10), Input)
        End While
        cn13.Close()

        Dim cn15 As New System.Data.SqlClient.SqlConnection
        cn15.ConnectionString = conection
        cn15.Open()
        ' Same column positions as the finished-product query, so the pulp detail and header
        ' tables must share that layout for the grid to line up.
        Dim Command15 As New SqlClient.SqlCommand("SELECT * FROM Detalle_TraspasosPTPulpa DT inner join traspasosPulpaPT T on DT.id_traspaso=T.folio " & _
                                               "where DT.LibrasFaltantes > " & 0 & "", cn15)
        Dim lectura15 As SqlClient.SqlDataReader = Command15.ExecuteReader
        While lectura15.Read = True
            id_reproceso = lectura15(0)
            cantidad = lectura15(7)
            Input = lectura15(11)
            Dim Fecha As DateTime = lectura15(14)
            Datos_Reproceso.Rows.Add(lectura15(0), Format(Fecha, "dd/MM/yyyy"), lectura15(4), lectura15(2), lectura15(3), _
                                     lectura15(9), lectura15(10), Input)
        End While
        cn15.Close()

        Dim cn16 As New System.Data.SqlClient.SqlConnection
        cn16.ConnectionString = conection
        cn16.Open()
        ' Leftover-piece transfers use the same position mapping, so their rows appear under the
        ' same headings as the other two families.
        Dim Command16 As New SqlClient.SqlCommand("SELECT * FROM Detalle_TraspasosSobrantesPT DT inner join TraspasosSobrantesPT T on DT.id_traspaso=T.folio " & _
                                               "where DT.LibrasFaltantes > " & 0 & "", cn16)
        Dim lectura16 As SqlClient.SqlDataReader = Command16.ExecuteReader
        While lectura16.Read = True
            id_reproceso = lectura16(0)
            cantidad = lectura16(7)
            Input = lectura16(11)
            Dim Fecha As DateTime = lectura16(14)
            Datos_Reproceso.Rows.Add(lectura16(0), Format(Fecha, "dd/MM/yyyy"), lectura16(4), lectura16(2), lectura16(3), _
                                     lectura16(9), lectura16(10), Input)
        End While
        cn16.Close()

    End Sub

    ''' <summary>
    ''' Lists Reproceso rows of type 'REPROCESO 2' with pounds remaining, joined to their production
    ''' line and formula. It fills the same eight-column grid as consulta_reproceso, with the type
    ''' column fixed to "REPROCESO 2".
    ''' </summary>
    Public Sub consulta_reproceso2()
        Dim subtotal As Decimal = 0
        Dim id As Integer = 0
        Dim codigo As String = ""
        Dim especie As String = ""
        Dim PesoTotal As Decimal = 0
        Dim cantidad As Integer = 0
        Dim lote As String = ""
        Dim formula As String = ""

        formato_reproceso()

        Dim cn As New System.Data.SqlClient.SqlConnection
        cn.ConnectionString = conection
        cn.Open()

        ' Both joins widen the SELECT * row, so positions such as 11, 12 and 14 come from the
        ' joined tables and depend on their column order.
        Dim Command As New SqlClient.SqlCommand("select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion " & _
                                                "inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula " & _
                                           " where LibrasRestantes > " & 0 & " and Tipo_Reproceso = 'REPROCESO 2'", cn)

        Dim lectura As SqlClient.SqlDataReader = Command.ExecuteReader
        While lectura.Read = True
            lote = lectura(6)
            formula = lectura(9)
            ' The formula is read by column name, not by position, so it holds up if columns are
            ' reordered; the other values are still read by position.
            Datos_Reproceso.Rows.Add(lectura(0), Format(lectura(12), "dd/MM/yyyy"), lectura(2), lectura("formula"), lectura(3), _
                                     lectura(11), lectura(14), "REPROCESO 2")

        End While
        cn.Close()
    End Sub


    ''' <summary>
    ''' Defines the six columns of the added grid. Several columns share a name ("ID", "KG"), so
    ''' code addresses them only by index, and that order must match the Rows.Add calls in
    ''' consulta_reprocesoAGREGADO.
    ''' </summary>
    Private Sub formato_reprocesoAGREGADO()
        With Datos_ReprocesoAgregado
            .Columns.Clear()

            .Columns.Add("ID", "ID")
            .Columns.Add("ID", "ID REPROCESO")
            .Columns.Add("PRODUCTO", "LOTE")
            .Columns.Add("KG", "LBS REPROCESO")
            .Columns.Add("KG", "PZAS REPROCESO")
            .Columns.Add("KG", "TIPO")

            .Columns(0).Visible = True
            .RowHeadersVisible = False
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With
    End Sub


    ''' <summary>
    ''' Defines the eight columns of the available grid. BtnAgregar_Click reads index 0 as the
    ''' source id, 5 as available pounds and 6 as available pieces, so reordering these breaks that
    ''' method.
    ''' </summary>
    Private Sub formato_reproceso()
        With Datos_Reproceso
            .Columns.Clear()

            .Columns.Add("ID", "ID")
            .Columns.Add("FECHA", "FECHA")
            .Columns.Add("PRODUCTO", "LOTE")
            .Columns.Add("PORCENTAJE", "FORMULA")
            .Columns.Add("PORCENTAJE", "PRESENTACION ")
            .Columns.Add("KG", "LBS REPROCESO")
            .Columns.Add("KG", "PZAS REPROCESO")
            .Columns.Add("KG", "TIPO")

            ' Fixed widths per index, from the narrow ID column to the wider lot and type columns.
            .Columns(0).Width = 50
            .Columns(1).Width = 80
            .Columns(2).Width = 200
            .Columns(3).Width = 100
            .Columns(4).Width = 100
            .Columns(5).Width = 100
            .Columns(6).Width = 90
            .Columns(7).Width = 200

            .RowHeadersVisible = False

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub

    ''' <summary>
    ''' referencia decides which list is offered: "REPROCESO1" shows transfer details and
    ''' "REPROCESO2" shows Reproceso rows. Both cases then load the added grid. Any other value
    ''' leaves both grids without columns or rows.
    ''' </summary>
    Private Sub FrmLotesReproceso2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If referencia = "REPROCESO1" Then
            LLenarComboFormula()
            consulta_reproceso()
            consulta_reprocesoAGREGADO()
        ElseIf referencia = "REPROCESO2" Then
            LLenarComboFormula()
            consulta_reproceso2()
            consulta_reprocesoAGREGADO()
        End If
    End Sub

    ''' <summary>
    ''' Adds the entered pounds and pieces from the selected available row to the current line.
    ''' Nothing happens when the list is empty or any of the three text boxes is blank.
    ''' </summary>
    Private Sub BtnAgregar_Click(sender As System.Object, e As System.EventArgs) Handles BtnAgregar.Click
        If Datos_Reproceso.RowCount > 0 Then
            Dim PesoTotal As Decimal = 0
            Dim cantidad As Decimal = 0
            Dim lba As String = ""
            Dim Sexo As String = ""
            Dim Id_Detalle As String = ""
            Dim Id_Trazabilidad As Integer = 0
            Dim Libras As Decimal = 0
            Dim LibrasRestantes As Decimal = 0
            Dim PiezasRestantes As Decimal = 0
            Dim IdPiezasReproceso As Integer = 0
            Dim LibrasRepAtendidas As Decimal = 0
            Dim IdReproceso As Integer = 0
            Dim PiezasReproceso As Integer = 0
            Dim LibrasRestantesReproceso As Decimal = 0

            ' Implicit conversion of the label text; non-numeric text throws before any database
            ' work.
            Dim Id_DetallePresentacion As Integer = LblID.Text

            If txtcantidad.Text <> "" And txtpzas.Text <> "" And Txtmotivo.Text <> "" Then

                ' All three values come from the row under the cursor, not from a row matched by
                ' id, so the selection at click time decides the source.
                Libras = Datos_Reproceso(5, Datos_Reproceso.CurrentRow.Index).Value

                PiezasReproceso = Datos_Reproceso(6, Datos_Reproceso.CurrentRow.Index).Value

                IdReproceso = Datos_Reproceso(0, Datos_Reproceso.CurrentRow.Index).Value

                Dim LibrasBandeja As Decimal
                Dim PiezasBandeja As Decimal

                ' The pounds text converts to Decimal and the pieces text goes through CInt, which
                ' rounds half to even: "2.5" becomes 2 and "3.5" becomes 4.
                LibrasBandeja = txtcantidad.Text
                PiezasBandeja = CInt(txtpzas.Text)


                'Calculo de las piezas restantes
                If LibrasBandeja <= Libras And PiezasBandeja <= PiezasReproceso Then

                    ' Equal amounts pass the check and leave the source at zero. For example, a
                    ' row with 20 lb and 8 pieces and an entry of 12.5 lb and 3 pieces leaves 7.5
                    ' lb and 5 pieces. An entry of 21 lb goes to the error message instead.
                    LibrasRestantes = Libras - LibrasBandeja

                    PiezasRestantes = PiezasReproceso - PiezasBandeja


                    Dim cn12 As New System.Data.SqlClient.SqlConnection
                    cn12.ConnectionString = conection
                    cn12.Open()

                    ' Scans the product catalogue for one fixed product name and keeps the first
                    ' column of the last matching row in IProducto; with no match IProducto keeps
                    ' its previous value.
                    Dim Command12 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = 'AGUACATE HASS'", cn12)
                    Dim lectura12 As SqlClient.SqlDataReader = Command12.ExecuteReader
                    While lectura12.Read = True
                        IProducto = lectura12(0)
                    End While
                    cn12.Close()


                    ' The reason text picks the target table. It must match one of the four
                    ' strings exactly (pulp also as "PULPA", as FrmTraspasosPT writes it). Any
                    ' other text inserts nothing and leaves stock unchanged, but the batch totals
                    ' below are still recalculated and saved.
                    If Txtmotivo.Text = "REPROCESO 2" Then
                        ' Reproceso_Agregado is keyed by Id_Reproceso, while the three other
                        ' targets store the same grid ID as Id_DetalleTraspaso. The reason text is
                        ' also saved as OrigenReproceso.
                        Dim cn20 As New System.Data.SqlClient.SqlConnection
                        cn20.ConnectionString = conection
                        cn20.Open()

                        Dim Insertar As New SqlClient.SqlCommand("INSERT INTO Reproceso_Agregado(Id_Reproceso, id_PresentacionProduccion, Libras,  Piezas, OrigenReproceso)" & _
                                                                 " VALUES (" & IdReproceso & "," & Id_DetallePresentacion & ", " & LibrasBandeja & _
                                                                 ", " & CInt(txtpzas.Text) & ",'" & Txtmotivo.Text & "')", cn20)
                        Insertar.ExecuteNonQuery()

                        cn20.Close()
                    ElseIf Txtmotivo.Text = "PULPA ENV. A CAMARAS" Or Txtmotivo.Text = "PULPA" Then
                        Dim cn14 As New System.Data.SqlClient.SqlConnection
                        cn14.ConnectionString = conection
                        cn14.Open()

                        Dim Insertar14 As New SqlClient.SqlCommand("INSERT INTO Reproceso_AgregadodePulpa(Id_Detalletraspaso, id_PresentacionProduccion, Libras,  Piezas, OrigenReproceso)" & _
                                                                 " VALUES (" & IdReproceso & "," & Id_DetallePresentacion & ", " & LibrasBandeja & _
                                                                 ", " & CInt(txtpzas.Text) & ",'" & Txtmotivo.Text & "')", cn14)
                        Insertar14.ExecuteNonQuery()

                        cn14.Close()
                    ElseIf Txtmotivo.Text = "REPROCESO ENV. A CAMARAS" Then
                        Dim cn13 As New System.Data.SqlClient.SqlConnection
                        cn13.ConnectionString = conection
                        cn13.Open()

                        Dim Insertar13 As New SqlClient.SqlCommand("INSERT INTO Reproceso_AgregadodeCamaras(Id_DetalleTraspaso, id_PresentacionProduccion, Libras,  Piezas, OrigenReproceso)" & _
                                                                 " VALUES (" & IdReproceso & "," & Id_DetallePresentacion & ", " & LibrasBandeja & _
                                                                 ", " & CInt(txtpzas.Text) & ",'" & Txtmotivo.Text & "')", cn13)
                        Insertar13.ExecuteNonQuery()

                        cn13.Close()
                    ElseIf Txtmotivo.Text = "PZAS SOBRANTES" Then
                        Dim cn15 As New System.Data.SqlClient.SqlConnection
                        cn15.ConnectionString = conection
                        cn15.Open()

                        Dim Insertar15 As New SqlClient.SqlCommand("INSERT INTO Reproceso_AgregadoPzasSobrantes(Id_DetalleTraspaso, id_PresentacionProduccion, Libras,  Piezas, OrigenReproceso)" & _
                                                                 " VALUES (" & IdReproceso & "," & Id_DetallePresentacion & ", " & LibrasBandeja & _
                                                                 ", " & CInt(txtpzas.Text) & ",'" & Txtmotivo.Text & "')", cn15)
                        Insertar15.ExecuteNonQuery()

                        cn15.Close()
                    End If

                    ' Reloading first puts the new record in the added grid, so the sum below
                    ' includes the pounds just inserted.
                    consulta_reprocesoAGREGADO()

                    Dim PesoTotal2 As Decimal = 0

                    ' Sums column 3 over every source row, which is the same total
                    ' consulta_reprocesoAGREGADO put in LblLibras.
                    For Each registro As DataGridViewRow In Datos_ReprocesoAgregado.Rows
                        PesoTotal2 += Datos_ReprocesoAgregado.Item(3, registro.Index).Value
                    Next

                    TxtLibrasAgregadas.Text = PesoTotal2

                    ' Used pounds = TxtLibrasPiezas - LblLibrasRemove + added pounds; for example
                    ' 100 - 5 + 12.5 gives "107.50". The "#.00" pattern drops a leading zero, so
                    ' 0.5 shows as ".50", which CDec still reads back.
                    TxtLibrasUtilizadas.Text = Format((TxtLibrasPiezas.Text) - CDec(LblLibrasRemove.Text) + PesoTotal2, "#.00")

                    ' Merma = LblLibrasBatchEnvasado - used pounds; for example 110 - 107.5 gives
                    ' "2.50", and a larger used value gives a negative Merma.
                    LblMerma.Text = Format((LblLibrasBatchEnvasado.Text) - CDec(TxtLibrasUtilizadas.Text), "#.00")

                    Dim cn As New System.Data.SqlClient.SqlConnection
                    cn.ConnectionString = conection
                    cn.Open()

                    ' Copies the new figures into FrmProduccionEnvasado so it matches the row
                    ' saved below without re-reading it.
                    FrmProduccionEnvasado.TxtReprocesoAgregado.Text = PesoTotal2
                    FrmProduccionEnvasado.TxtLibrasUtilizadas.Text = TxtLibrasUtilizadas.Text
                    FrmProduccionEnvasado.LblMerma.Text = LblMerma.Text


                    ' Saves added pounds, used pounds and Merma on the line's
                    ' Detalle_PresentacionesProduccion row, using the text just formatted.
                    Dim Actualizar As New SqlClient.SqlCommand("UPDATE Detalle_PresentacionesProduccion " & _
                                                               "SET ReprocesoUtilizadoLB  = " & PesoTotal2 & ", " & _
                                                               "ProductoTotalLb = " & CDec(TxtLibrasUtilizadas.Text) & ", " & _
                                                               "Merma = " & CDec(LblMerma.Text) & _
                                                               " where Id_DetallePresentacionProduccion = " & CInt(LblID.Text) & "", cn)
                    Actualizar.ExecuteNonQuery()

                    If Txtmotivo.Text = "REPROCESO 2" Then
                        ' The added pounds and pieces are subtracted in SQL from the values
                        ' stored now.
                        Actualizar = New SqlClient.SqlCommand("UPDATE Reproceso " & _
                                                              "SET Piezas_Faltantes  = Piezas_Faltantes - " & PiezasBandeja & ", " & _
                                                              "LibrasRestantes  = LibrasRestantes - " & LibrasBandeja & _
                                                              " where Id_Reproceso = " & IdReproceso & "", cn)
                        Actualizar.ExecuteNonQuery()
                        cn.Close()

                        consulta_reproceso2()
                    ElseIf Txtmotivo.Text = "PULPA ENV. A CAMARAS" Or Txtmotivo.Text = "PULPA" Then
                        ' Pulp stock is keyed by Id_DetalleTraspasoPulpa; once LibrasFaltantes
                        ' reaches zero, the > 0 filter in consulta_reproceso no longer lists the
                        ' row.
                        Actualizar = New SqlClient.SqlCommand("UPDATE Detalle_TraspasosPTPulpa " & _
                                                              "SET PiezasFaltantes  = PiezasFaltantes - " & PiezasBandeja & ", " & _
                                                              "LibrasFaltantes  = LibrasFaltantes - " & LibrasBandeja & _
                                                              " where Id_DetalleTraspasoPulpa = " & IdReproceso & "", cn)
                        Actualizar.ExecuteNonQuery()
                        cn.Close()

                        ' Reloads the transfer-detail list whatever referencia chose on load, so
                        ' the grid now shows the family this reason updates.
                        consulta_reproceso()
                    ElseIf Txtmotivo.Text = "REPROCESO ENV. A CAMARAS" Then
                        ' Finished-product transfers are keyed by Id_Detalletraspaso with the same
                        ' subtract-from-stored-value update.
                        Actualizar = New SqlClient.SqlCommand("UPDATE Detalle_TraspasosPT " & _
                                                              "SET PiezasFaltantes  = PiezasFaltantes - " & PiezasBandeja & ", " & _
                                                              "LibrasFaltantes  = LibrasFaltantes - " & LibrasBandeja & _
                                                              " where Id_Detalletraspaso = " & IdReproceso & "", cn)
                        Actualizar.ExecuteNonQuery()
                        cn.Close()

                        consulta_reproceso()
                    ElseIf Txtmotivo.Text = "PZAS SOBRANTES" Then
                        ' Leftover-piece transfers are keyed by Id_DetalleTraspasoSobrantes.
                        Actualizar = New SqlClient.SqlCommand("UPDATE Detalle_TraspasosSobrantesPT " & _
                                                              "SET PiezasFaltantes  = PiezasFaltantes - " & PiezasBandeja & ", " & _
                                                              "LibrasFaltantes  = LibrasFaltantes - " & LibrasBandeja & _
                                                              " where Id_DetalleTraspasoSobrantes = " & IdReproceso & "", cn)
                        Actualizar.ExecuteNonQuery()
                        cn.Close()

                        consulta_reproceso()
                    Else
                        ' With an unmatched reason only the line totals were saved, and the
                        ' available list is not reloaded.
                        cn.Close()
                    End If

                    ' Clearing the inputs makes a second click fail the non-empty check, so the
                    ' same amounts are not added twice by accident.
                    txtcantidad.Text = ""
                    txtpzas.Text = ""
                    Txtmotivo.Text = ""

                    ' consultamateriales runs on FrmProduccionEnvasado after all writes, so that
                    ' form reloads after the saved changes.
                    FrmProduccionEnvasado.consultamateriales()

                    MsgBox("Informacion guardada correctamente")

                Else
                    ' Shown when either the pounds or the pieces exceed the selected row's
                    ' available amount; nothing is written in that case.
                    MsgBox("La cantidad es mayor a la existencias, favor de verificar", MsgBoxStyle.Critical)

                End If
            End If
        End If
    End Sub
End Class
