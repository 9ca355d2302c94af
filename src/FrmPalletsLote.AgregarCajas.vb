' Adds boxes to the pallet selected in the pallets grid, writing to SQL Server with a new
' connection for each statement. Two check boxes choose one of three paths. With only the box flag
' set, it adds one incomplete combined box. With only the mix flag set, it adds a mix box with
' zero weight and pieces. With neither set, it adds a complete entry for the typed number of
' boxes, with weight, packing time and piece totals. Each path sets class-level fields such as
' Ipallet, lote and piezasPorCaja, calls helpers such as consulta_NoCaja and
' INSERTAMATERIALINGREDIENTES, then refreshes the grids and restores the selected rows.
Imports System.Data.SqlClient

Partial Public Class FrmPalletsLote
    Inherits System.Windows.Forms.Form


    Private Sub BtnAgregarDetPal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAgregarDetPal.Click

        ' The outer check needs a formula label. Without it the user only gets the "select the
        ' code" message and nothing is written.
        If LblFormula.Text <> "" Then


            Dim temp As String = ""
            Dim Ininio, Ifin, Iresutado As Integer
            Dim SInicio, SFin As String
            SInicio = ""
            SFin = ""
            Dim Istr, Ifr As String
            Dim Iformula As Integer
            Dim icajas As Decimal
            Dim fechaEmpacado As Date = DDetFecha.Value
            Dim FechaCaducidad As Date = dtFCaducidad.Value
            Dim HInicioEM As Date = HinicioEmpacado.Value
            Dim Hfinempacado As Date = HoraFinEmpacado.Value
            Dim tiempoEmpacado As String
            Dim NoCaja As Integer

            ' Both the presentation code and the code label must be filled. Otherwise the "select
            ' the lot" message is shown and neither the branches nor the grid reload run.
            If Not Lblcodigopresentacion.Text = "" And Not LblCodigo.Text = "" Then

                ' The two flags are tested as exact pairs. If both are checked, no branch matches,
                ' nothing is inserted, and only the lot grid reload after the branches runs.
                If CheckCaja.Checked = True And CheckMix.Checked = False Then

                    ' Even though this path inserts a single box, it still needs at least one
                    ' pallet row and a non-empty box count.
                    If Datos_Pallets.RowCount > 0 And TxtCajasDescargar.Text <> "" Then


                        Ienvazado = LblIDEnvazado.Text
                        lote = LblBatch2.Text
                        codigopresentacion = Lblcodigopresentacion.Text

                        'CONSULTA PARA SABER EL No DE PIEZAS DEL PRODUCTO A PALETIZAR
                        Dim conx As New SqlConnection
                        ' Each While loop over a reader keeps the values of the last row it reads.
                        ' If no row matches, the shared fields keep whatever values they held from
                        ' an earlier click.
                        conx.ConnectionString = conection
                        conx.Open()
                        Dim consul As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @codigo", conx)
                        consul.Parameters.AddWithValue("@codigo", codigopresentacion)
                        Dim registro As SqlDataReader
                        registro = consul.ExecuteReader()
                        While registro.Read
                            ' The catalog columns are read by position: id, pieces per box, boxes
                            ' per pallet, the unit weight at index 5 and the unit id at index 6.
                            ' The code stays correct only while the table's column order stays the
                            ' same.
                            Ipresentacion = registro(0)
                            CajasPorPallet = registro(3)
                            piezasPorCaja = registro(2)
                            icajas = registro(5)
                            Iunidad = registro(6)

                        End While
                        conx.Close()

                        Dim conx1 As New SqlConnection
                        conx1.ConnectionString = conection
                        conx1.Open()
                        ' Ipresentacion comes from the catalog lookup just above, so this query
                        ' depends on that lookup running first.
                        Dim consul1 As New SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = " & Ipresentacion & " and Tipo_Material = 'M. PALETIZADO'", conx1)
                        Dim registro1 As SqlDataReader
                        registro1 = consul1.ExecuteReader()
                        While registro1.Read
                            Producto = registro1(3)

                        End While
                        conx1.Close()

                        'CONSULTA PARA SABER LA UNIDAD DE MEDIDA DEL PRODUCTO A PALETIZAR
                        consulta_UnidadMedida()
                        ' The value 0.0625 is one sixteenth, the ounce-to-pound factor. Here the
                        ' stored weight is a single unit, not multiplied by pieces: 12 ounces
                        ' gives 0.75 lb. For any other unit, ConvOzLibras keeps its previous
                        ' value.
                        If Sunidad = "ONZAS" Then
                            ConvOzLibras = icajas * 0.0625 * 1
                        ElseIf Sunidad = "LIBRAS" Then
                            ConvOzLibras = icajas * 1
                        End If

                        ' The pallet id is taken from the first column of the grid's current row.
                        Ipallet = Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value

                        'OBTENGO  No DE CAJA
                        Dim conx12 As New SqlConnection
                        conx12.ConnectionString = conection
                        conx12.Open()
                        ' COUNT returns 0 for a pallet with no boxes, so the next number starts at
                        ' 1. A pallet already holding 3 distinct box numbers gives 4.
                        Dim consul120 As New SqlCommand("SELECT count(distinct(No_Caja)) FROM Cajas_Pallet where Id_Pallet = " & Ipallet & "", conx12)
                        Dim Fcajas As Integer
                        Fcajas = consul120.ExecuteScalar()
                        NoCaja = Fcajas + 1
                        conx12.Close()

                        'INSERTO EN LA TABLA CAJAS_PALLET
                        consulta_NoCaja()
                        Ipallet = Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value
                        Dim cone As New SqlConnection
                        cone.ConnectionString = conection
                        cone.Open()
                        ' A combined box is stored with box number 1, packing time 0, temperature
                        ' 0, no pieces yet, state INCOMPLETO, combined flag SI and a combined
                        ' count of 1. Its required pieces are the per-box count from the catalog.
                        Dim consu1 As New SqlCommand("INSERT INTO Cajas_Pallet(No_Caja, Id_Pallet, Id_CodigoEnvasado, Fecha, Libras, Lote, Codigo_Presentacion, HoraIniEmpacado, HoraFinEmpacado, TiempoEmpacado, Fecha_Caducidad, Temperatura, Piezas_Requeridas, No_Piezas, Estado_Caja, Caja_Combinada, NoCajas_Combinadas) VALUES (" & 1 & "," & Ipallet & ",@codigo,@fecha,@libras,@lote,@presentacion,@horaini,@horafin, " & 0 & ",@caducidad," & 0 & "," & piezasPorCaja & "," & 0 & ", 'INCOMPLETO', 'SI'," & 1 & ")", cone)
                        consu1.Parameters.AddWithValue("@codigo", LblCodigo.Text)
                        ' Dates are sent as yyyy/MM/dd text and times as 24-hour HH:mm, so seconds
                        ' are not kept in the stored start and end times.
                        consu1.Parameters.AddWithValue("@fecha", Format(fechaEmpacado, "yyyy/MM/dd"))
                        consu1.Parameters.AddWithValue("@libras", ConvOzLibras)
                        consu1.Parameters.AddWithValue("@lote", lote)
                        consu1.Parameters.AddWithValue("@presentacion", codigopresentacion)
                        consu1.Parameters.AddWithValue("@horaini", Format(HInicioEM, "HH:mm"))
                        consu1.Parameters.AddWithValue("@horafin", Format(Hfinempacado, "HH:mm"))
                        consu1.Parameters.AddWithValue("@caducidad", Format(FechaCaducidad, "yyyy/MM/dd"))
                        consu1.ExecuteNonQuery()
                        cone.Close()

                        'INSERTO EN LA TABLA DE MATERIALES ING
                        INSERTAMATERIALINGREDIENTES()

                        'ACTULIZO QUE EL PALLET YA TIENE CAJAS COMBINADAS
                        Dim conPales As New SqlConnection
                        conPales.ConnectionString = conection
                        conPales.Open()
                        ' The pallet is flagged SI so the Pallets_Lote row records that it carries
                        ' combined boxes.
                        Dim conPa As New SqlCommand("UPDATE Pallets_Lote SET Cajas_Combinadas = 'SI' Where No_Pallet = " & Ipallet & "", conPales)
                        conPa.ExecuteNonQuery()
                        conPales.Close()


                        'ACTULIZO EL FOLIO DE LA CAJA
                        Dim conFolios As New SqlConnection
                        conFolios.ConnectionString = conection
                        conFolios.Open()
                        ' The statement has no WHERE clause, so it updates Folio_Caja on every row
                        ' of Folios.
                        Dim conFo As New SqlCommand("UPDATE Folios SET Folio_Caja = " & FolioCaja & "", conFolios)
                        conFo.ExecuteNonQuery()
                        conFolios.Close()

                        'PARA ASIGNA EL CONSECUTIVO DE LAS CAJAS
                        Dim conx32 As New SqlConnection
                        conx32.ConnectionString = conection
                        conx32.Open()
                        ' NoCajas is set only when no box carries this folio, and then it is set
                        ' to 0. A nonzero count leaves NoCajas unchanged.
                        Dim consul132 As New SqlCommand("SELECT count(*) FROM Cajas_Pallet where No_Caja = " & FolioCaja & "", conx32)
                        Dim NoPiezas As Integer
                        NoPiezas = consul132.ExecuteScalar()
                        If NoPiezas = 0 Then
                            NoCajas = NoPiezas
                        End If
                        conx32.Close()
                        ' Clearing the flag returns the form to the normal path for the next
                        ' click. cantidadcajas is set to one box to match the single box just
                        ' added.
                        CheckCaja.Checked = False
                        cantidadcajas = 1

                        actulizadatosBatch()


                        consulta_cajas()
                        formato_piezas()


                    End If
                ElseIf CheckCaja.Checked = False And CheckMix.Checked = True Then

                    If Datos_Pallets.RowCount > 0 And TxtCajasDescargar.Text <> "" Then

                        ' The mix path skips the catalog lookup. It fixes the presentation to MIX
                        ' and zeroes the weight and pieces per box, and those zeros flow into the
                        ' insert and the labels.
                        Ienvazado = LblIDEnvazado.Text
                        lote = LblBatch2.Text
                        codigopresentacion = "MIX"
                        ConvOzLibras = 0
                        piezasPorCaja = 0
                        Ipallet = Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value


                        'OBTENGO  No DE CAJA
                        Dim conx12 As New SqlConnection
                        conx12.ConnectionString = conection
                        conx12.Open()
                        ' This count is computed as in the combined path, but the insert below
                        ' takes its box number from the text box, not from it.
                        Dim consul120 As New SqlCommand("SELECT count(distinct(No_Caja)) FROM Cajas_Pallet where Id_Pallet = " & Ipallet & "", conx12)
                        Dim Fcajas As Integer
                        Fcajas = consul120.ExecuteScalar()
                        NoCaja = Fcajas + 1
                        conx12.Close()

                        'INSERTO EN LA TABLA CAJAS_PALLET
                        consulta_NoCaja()
                        Ipallet = Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value
                        Dim conn1 As New SqlConnection
                        conn1.ConnectionString = conection
                        conn1.Open()
                        ' The envasado id is converted with CInt, so non-numeric text in the code
                        ' label throws before anything is inserted. Mix boxes get flag MIX and a
                        ' combined count of 2.
                        Dim cons1 As New SqlCommand("INSERT INTO Cajas_Pallet(No_Caja, Id_Pallet, Id_CodigoEnvasado, Fecha, Libras, Lote, Codigo_Presentacion, HoraIniEmpacado, HoraFinEmpacado, TiempoEmpacado, Fecha_Caducidad, Temperatura, Piezas_Requeridas, No_Piezas, Estado_Caja, Caja_Combinada, NoCajas_Combinadas) VALUES (@nocaja," & Ipallet & "," & CInt(LblCodigo.Text) & ",@fecha,@libras,@lote,@presentacion,@horaini,@horafin, " & 0 & ",@caducidad," & 0 & "," & piezasPorCaja & "," & 0 & ", 'INCOMPLETO', 'MIX'," & 2 & ")", conn1)
                        ' The box number is passed as the raw text of the count box, and SQL
                        ' Server converts it on insert.
                        cons1.Parameters.AddWithValue("@nocaja", TxtCajasDescargar.Text)
                        cons1.Parameters.AddWithValue("@fecha", Format(fechaEmpacado, "yyyy/MM/dd"))
                        cons1.Parameters.AddWithValue("@libras", ConvOzLibras)
                        cons1.Parameters.AddWithValue("@lote", lote)
                        cons1.Parameters.AddWithValue("@presentacion", codigopresentacion)
                        cons1.Parameters.AddWithValue("@horaini", Format(HInicioEM, "HH:mm"))
                        cons1.Parameters.AddWithValue("@horafin", Format(Hfinempacado, "HH:mm"))
                        cons1.Parameters.AddWithValue("@caducidad", Format(FechaCaducidad, "yyyy/MM/dd"))
                        cons1.ExecuteNonQuery()
                        conn1.Close()


                        Dim conPales As New SqlConnection
                        conPales.ConnectionString = conection
                        conPales.Open()
                        ' The pallet is marked MIX instead of SI so the two kinds of extra boxes
                        ' can be told apart.
                        Dim conPa As New SqlCommand("UPDATE Pallets_Lote SET Cajas_Combinadas = 'MIX' Where No_Pallet = " & Ipallet & "", conPales)
                        conPa.ExecuteNonQuery()
                        conPales.Close()


                        Dim conFolios As New SqlConnection
                        conFolios.ConnectionString = conection
                        conFolios.Open()
                        Dim conFo As New SqlCommand("UPDATE Folios SET Folio_Caja = " & FolioCaja & "", conFolios)
                        conFo.ExecuteNonQuery()
                        conFolios.Close()

                        'PARA ASIGNA EL CONSECUTIVO DE LAS CAJAS
                        Dim conx32 As New SqlConnection
                        conx32.ConnectionString = conection
                        conx32.Open()
                        Dim consul132 As New SqlCommand("SELECT count(*) FROM Cajas_Pallet where No_Caja = " & FolioCaja & "", conx32)
                        Dim NoPiezas As Integer
                        NoPiezas = consul132.ExecuteScalar()
                        If NoPiezas = 0 Then
                            NoCajas = NoPiezas
                        End If

                        conx32.Close()
                        CheckMix.Checked = False
                        cantidadcajas = 1

                        actulizadatosBatch()
                        ' The labels show 0 pieces per box and 1 box per pallet, matching the
                        ' zeroed values just inserted.
                        LblPiezasxCaja.Text = piezasPorCaja
                        LblCajasxPallet.Text = 1

                        consulta_cajas()
                        formato_piezas()

                    End If
                ElseIf CheckCaja.Checked = False And CheckMix.Checked = False Then
                    ' In this path both fecha and Ifolio are declared but not read.
                    Dim fecha As Date = DTFechaPallet.Value
                    Dim Ifolio As Integer = 0

                    ' Here the formula label is checked again together with the pallet grid, and
                    ' the count text gets its own nested test.
                    If Datos_Pallets.RowCount > 0 And LblFormula.Text <> "" Then
                        If TxtCajasDescargar.Text <> "" Then

                            'CONSULTA PARA SABER EL NUMERO DE CAJAS SOLICITADAS
                            Ipallet = Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value
                            Dim cone2 As New SqlConnection
                            cone2.ConnectionString = conection
                            cone2.Open()
                            ' The new running box number is the distinct boxes already on the
                            ' pallet plus the number typed. For example, 3 existing plus 5 typed
                            ' gives 8. CInt throws on non-numeric text.
                            Dim consu2 As New SqlCommand("SELECT count(distinct(No_Caja)) FROM Cajas_Pallet where Id_Pallet = " & Ipallet & "", cone2)
                            Dim Fcajas As Integer
                            Fcajas = consu2.ExecuteScalar()
                            cone2.Close()
                            NoCaja = Fcajas + CInt(TxtCajasDescargar.Text)

                            Ienvazado = LblIDEnvazado.Text
                            lote = LblBatch2.Text
                            codigopresentacion = Lblcodigopresentacion.Text

                            'CONSULTA PARA SABER EL No DE PIEZAS DEL PRODUCTO A PALETIZAR
                            Ipallet = Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value
                            Dim conx As New SqlConnection
                            conx.ConnectionString = conection
                            conx.Open()
                            ' This repeats the catalog lookup of the combined path, so
                            ' piezasPorCaja and the unit weight reflect the current presentation
                            ' code.
                            Dim consul As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @codigo", conx)
                            consul.Parameters.AddWithValue("@codigo", codigopresentacion)
                            Dim registro As SqlDataReader
                            registro = consul.ExecuteReader()
                            While registro.Read
                                Ipresentacion = registro(0)
                                CajasPorPallet = registro(3)
                                piezasPorCaja = registro(2)
                                icajas = registro(5)
                                Iunidad = registro(6)


                            End While
                            conx.Close()

                            Dim conx1 As New SqlConnection
                            conx1.ConnectionString = conection
                            conx1.Open()
                            Dim consul1 As New SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = " & Ipresentacion & " and Tipo_Material = 'M. PALETIZADO'", conx1)
                            Dim registro1 As SqlDataReader
                            registro1 = consul1.ExecuteReader()
                            While registro1.Read
                                Producto = registro1(3)
                                ' The box requirement scales the per-presentation quantity at
                                ' index 4 by the boxes typed: 2 per box times 5 boxes gives 10.
                                ' Only the last matching row counts.
                                cantidadcajas = registro1(4) * CInt(TxtCajasDescargar.Text)

                            End While
                            conx1.Close()


                            'CONSULTA PARA SABER LA UNIDAD DE MEDIDA DEL PRODUCTO A PALETIZAR
                            consulta_UnidadMedida()
                            If Sunidad = "ONZAS" Then
                                ' For example, 12 oz per piece × 0.0625 × 5 boxes × 24 pieces per box gives 90 lb.
                                ConvOzLibras = icajas * 0.0625 * CInt(TxtCajasDescargar.Text) * piezasPorCaja
                            ElseIf Sunidad = "LIBRAS" Then
                                ' In pounds the unit weight is used without conversion: 0.5 lb
                                ' times 5 boxes times 24 pieces gives 60 lb.
                                ConvOzLibras = icajas * CInt(TxtCajasDescargar.Text) * piezasPorCaja
                            End If

                            'PARA OBTENER EL FOLIO DE LA CAJA
                            consulta_NoCaja()

                            'CONSULTA PARA SABER EL No DE  PIEZAS SE DESCARGARON
                            Dim PiezasCajas As Integer
                            ' For example, 5 boxes of 24 pieces gives 120. This goes into
                            ' No_Piezas, while Piezas_Requeridas receives the per-box count.
                            PiezasCajas = CInt(TxtCajasDescargar.Text) * piezasPorCaja

                            'OBTENER EL TIEMPO DE EMPACADO
                            Dim M1 As Date = HinicioEmpacado.Value.ToLongTimeString
                            Dim M2 As Date = HoraFinEmpacado.Value.ToLongTimeString
                            ' A finish earlier than the start is taken as crossing midnight. For
                            ' example, 23:50:00 to 00:05:00 becomes 15 minutes rather than a
                            ' negative span.
                            If M2 < M1 Then M2 = M2.AddDays(1)
                            Dim M As Integer = DateDiff(DateInterval.Hour, M1, M2)
                            Iresutado = DateDiff(DateInterval.Minute, M1, M2)
                            Dim Isecund As Integer = DateDiff(DateInterval.Second, M1, M2)
                            Isecund = Isecund Mod 60
                            ' The result is whole minutes, a dot, then the leftover seconds. For
                            ' example, 08:00:00 to 08:12:30 gives 12 minutes and 750 mod 60 = 30,
                            ' so "12.30". Seconds take two digits, so 5 seconds gives "12.05".
                            tiempoEmpacado = Iresutado & "." & Format(Isecund, "00")
                            Dim ESTADO As String = "NO"

                            'INSERTO EN LA TABLA CAJAS_PALLET
                            Dim cone As New SqlConnection
                            cone.ConnectionString = conection
                            cone.Open()
                            ' The box number column receives the count typed, not the running
                            ' number computed above. The packing time is concatenated as a numeric
                            ' literal such as 12.30. The row is written as COMPLETO with combined
                            ' flag NO and a count of 0.
                            Dim consu1 As New SqlCommand("INSERT INTO Cajas_Pallet(No_Caja, Id_Pallet, Id_CodigoEnvasado, Fecha, Libras, Lote, Codigo_Presentacion, HoraIniEmpacado, HoraFinEmpacado, TiempoEmpacado, Fecha_Caducidad, Temperatura, Piezas_Requeridas, No_Piezas, Estado_Caja, Caja_Combinada, NoCajas_Combinadas) VALUES (" & CInt(TxtCajasDescargar.Text) & "," & Ipallet & "," & CInt(LblCodigo.Text) & ",@fecha,@libras,@lote,@presentacion,@horaini,@horafin, " & tiempoEmpacado & ",@caducidad,@temperatura," & piezasPorCaja & "," & PiezasCajas & ", 'COMPLETO', '" & ESTADO & "'," & 0 & ")", cone)
                            consu1.Parameters.AddWithValue("@fecha", Format(fechaEmpacado, "yyyy/MM/dd"))
                            consu1.Parameters.AddWithValue("@libras", ConvOzLibras)
                            consu1.Parameters.AddWithValue("@lote", lote)
                            consu1.Parameters.AddWithValue("@presentacion", codigopresentacion)
                            consu1.Parameters.AddWithValue("@horaini", Format(HInicioEM, "HH:mm"))
                            consu1.Parameters.AddWithValue("@horafin", Format(Hfinempacado, "HH:mm"))
                            consu1.Parameters.AddWithValue("@caducidad", Format(FechaCaducidad, "yyyy/MM/dd"))
                            ' The temperature is sent as the text typed, with no conversion in
                            ' this code.
                            consu1.Parameters.AddWithValue("@temperatura", TxtTemperaturaEmpacado.Text)
                            consu1.ExecuteNonQuery()
                            cone.Close()

                            'PARA REGRESAR EL CONSECUTIVO DE LAS CAJAS
                            Dim conFolios11 As New SqlConnection
                            conFolios11.ConnectionString = conection
                            conFolios11.Open()
                            ' Unlike the combined and mix paths, which store FolioCaja itself,
                            ' this path stores one less than FolioCaja, again across every row of
                            ' Folios.
                            Dim conFolio1 As New SqlCommand("UPDATE Folios SET  Folio_Caja = " & FolioCaja - 1 & "", conFolios11)
                            conFolio1.ExecuteNonQuery()
                            conFolios11.Close()


                            'INSERTO EN LA TABLA DE MATERIALES ING
                            INSERTAMATERIALINGREDIENTES()

                            'CONSULTO LAS PIEZAS DESCARGADAS EN LA DETALLE ENVASADO POR ID_CODIGO
                            Dim segv As Integer = 0
                            Dim con11c As New SqlConnection
                            con11c.ConnectionString = conection
                            con11c.Open()
                            ' PiezasDescargadas takes the last matching row's packed pieces. If no
                            ' row matches, it keeps its earlier value.
                            Dim consul1c As New SqlCommand("SELECT * FROM Detalle_Envasado where Id_CodigoENvasado = @codigo", con11c)
                            consul1c.Parameters.AddWithValue("@codigo", LblCodigo.Text)
                            Dim Codigoenvasado As Integer
                            Dim registro1c As SqlDataReader
                            registro1c = consul1c.ExecuteReader()
                            While (registro1c.Read())
                                PiezasDescargadas = registro1c("Pzas_Empacadas")

                            End While
                            con11c.Close()

                            'OBTENEMOS EL TOTAL DE PIEZAS EMPACADAS
                            piezasPorDescargar = TxtCajasDescargar.Text * piezasPorCaja
                            piezasPorDescargar = PiezasDescargadas + piezasPorDescargar

                            'ACTULIZO EL CODIGO_ENVASADOPOR EL IDENVASADO
                            Dim conECAP11 As New SqlConnection
                            conECAP11.ConnectionString = conection
                            conECAP11.Open()
                            ' The new total overwrites Pzas_Empacadas rather than adding in SQL,
                            ' so the read above must come first.
                            Dim conn11 As New SqlCommand("UPDATE Detalle_Envasado SET Pzas_Empacadas = " & piezasPorDescargar & " where Id_CodigoENvasado = @codigo", conECAP11)
                            conn11.Parameters.AddWithValue("@codigo", LblCodigo.Text)
                            conn11.ExecuteNonQuery()
                            conECAP11.Close()

                            'CONSULTO LAS PIEZAS DESCARGADAS EN LA DETALLE ENVASADO POR ID_ENVASADO
                            Dim conn12 As New SqlConnection
                            conn12.ConnectionString = conection
                            conn12.Open()
                            ' All detail rows of the envasado are summed after the update above,
                            ' so the total includes the pieces just added. For example, rows of
                            ' 240 and 60 give 300.
                            Dim consul11 As New SqlCommand("SELECT * FROM Detalle_Envasado where Id_envasado = " & Ienvazado & "", conn12)

                            Dim registro11 As SqlDataReader
                            registro11 = consul11.ExecuteReader()
                            While (registro11.Read())

                                segv = registro11("Pzas_Empacadas") + segv
                            End While
                            conn12.Close()
                            'ACTULIZO LA TABLA ENVAZADOS PARA  EL TOTAL DE PIZAS DEL ENVASADO
                            Dim conEnv As New SqlConnection
                            conEnv.ConnectionString = conection
                            conEnv.Open()
                            ' The sum is written to the lot-level packed count for the same
                            ' envasado id.
                            Dim con1Env As New SqlCommand("UPDATE Envazado_Lotes SET Pzas_EmpacadasDescargadas = " & segv & " where Id_envasado = " & Ienvazado & "", conEnv)
                            con1Env.ExecuteNonQuery()
                            conEnv.Close()

                            ' The refresh calls come after every database write, so the grids and
                            ' batch figures show the new box and totals.
                            consulta_CodigosPresentacion()

                            'LLAMAMOS El PROCEDIMIENTO PARA ACTULIZAR LOS DATOS DEL BATCH
                            actulizadatosBatch()

                            'LLAMAMOS EL PROCEDIMIENTO PARA ACTULIZAR LOS DATOS EN EL GRID  DE CAJAS
                            consulta_cajas()
                            formato_piezas()
                        End If
                    End If

                End If
                ' This runs after whichever path ran, or none. The lots grid is reloaded and the
                ' row whose first column equals the envasado id is selected again, stopping at the
                ' first match.
                consulta_Lotes()
                For Each filas As DataGridViewRow In Datos_Lotes.Rows

                    If (LblIDEnvazado.Text = Datos_Lotes.Item(0, filas.Index).Value) Then

                        Datos_Lotes.Rows(filas.Index).Selected = True
                        Exit For
                    End If
                Next
                ' The presentation summary grid is searched the same way for the current code. If
                ' nothing matches, this loop selects no row.
                For Each filas1 As DataGridViewRow In Datos_ResumenPresentacion.Rows

                    If (LblCodigo.Text = Datos_ResumenPresentacion.Item(0, filas1.Index).Value) Then

                        Datos_ResumenPresentacion.Rows(filas1.Index).Selected = True
                        Exit For

                    End If

                Next
            Else
                MsgBox("Selecciona el lote a procesar", MsgBoxStyle.Information)
            End If
        Else
            MsgBox("Selecciona el codigo a procesar", MsgBoxStyle.Information)
        End If

    End Sub


End Class
