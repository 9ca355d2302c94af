' Records a returned amount of fruit against one lot of a processing run, then recomputes and
' stores the run's totals. The button handler checks the typed kilograms and converts them to
' pounds. For the chosen return type it asks for confirmation, inserts the return and a matching
' bin row, and copies FormDestupado's green, mature and dehydration figures into Reciba. It then
' writes this form's category boxes into the selected DatosLotes row and Detalle_CorridaLote,
' re-sums every grid row into FormDestupado's labels and Corrida_Lote, and may update Produccion.
' The steps share fields (Ireciba, folio, referenciaInteger, folioverde, foliomaduro, conection),
' and their order matters because the sums read the grid only after it has been written and
' reloaded.
Imports System.Data.SqlClient

Imports System.Drawing.Drawing2D


Partial Public Class FrmDescuentosDestupado
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' este boton se utiliza para el guardado de las devoluciones
    ''' se agregaron 3 tipos de devoluciones y todos los kg que se
    ''' descuenten se vuelven a sumar a la corrida, estos descuentos
    ''' ayudan mas que nada al reporte de la persona que se
    ''' encarga de comprar el producto y tambien de hacer el peso
    ''' real de todo lo que se recibe, cuando llega alguna devolucion 
    ''' en la produccion se separa alguna devolucion y se le pega una
    ''' etiqueta con la fecha de recepcion y el porque se descuenta, 
    ''' estas tarimas se agrupan y cuando es el viernes por lo 
    ''' regular se hacen las devoluciones, las cuales en el reporte 
    ''' no se suman a lo comprado.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Per-column sums over every DatosLotes row, filled by the loop near the end; they restart
        ' at zero on each click so earlier clicks are not counted twice.
        Dim totaldesecho As Decimal = 0
        Dim totalbasura As Decimal = 0
        Dim totaldesechotupo As Decimal = 0
        Dim totalfverde As Decimal = 0
        Dim totalfmadura As Decimal = 0
        Dim totalfmaduraplan As Decimal = 0
        Dim totalmuestra As Decimal = 0
        Dim totaltotal As Decimal = 0
        Dim totaltfverdeu As Decimal = 0
        Dim totallbstotales As Decimal = 0

        ' Run folio taken from FormDestupado; it keys the Detalle_CorridaLote, Corrida_Lote and
        ' bin rows written below.
        Dim folio As Integer = 0

        ' AndAlso stops at an empty label or an empty or non-numeric quantity before the text is
        ' compared to 0. Zero or a negative amount also skips the whole save.
        If LblTDevolucion.Text <> "" AndAlso Txtcantidaddev.Text <> "" AndAlso IsNumeric(Txtcantidaddev.Text) AndAlso Txtcantidaddev.Text > 0 Then
            With FormDestupado
                Dim Fecha As Date = .FechaProceso.Value

                ' The label text is converted implicitly to Integer, so a non-numeric folio label
                ' raises a conversion error before anything is saved.
                folio = .LblFolio.Text
                ' Ireciba is a shared field, so later methods that read it see this lot's id after
                ' the click.
                Ireciba = LblIdReciba.Text

                ' Kilograms to pounds: the figure is divided by 0.4536 and rounded to three
                ' decimals through a string. For example, 10 kg gives 22.0458… which becomes
                ' "22.046" and then 22.046; a result below 1 is formatted without a leading zero,
                ' such as ".551".
                Dim lbsdevdetalle As Decimal = Format(Txtcantidaddev.Text / 0.4536, "#.###")

                ' Only these three exact combo texts create records; any other text skips straight
                ' to the refresh and totals that follow the If block.
                If CmbTDevolucion.Text = "DEV. F. VERDE" Then
                    Dim result As DialogResult = MsgBox("Se generara un Bin de devolucion con " & lbsdevdetalle & " Libras, ¿Deseas Continuar?", MsgBoxStyle.YesNo)
                    If result = DialogResult.Yes Then

                        Dim conex6 As New SqlConnection
                        conex6.ConnectionString = conection
                        conex6.Open()
                        ' The same pound figure goes into CantidadLbs, while Cantidad keeps the
                        ' kilograms typed; referenciaInteger links the return to its
                        ' Detalle_CorridaLote row.
                        Dim command6 As New SqlCommand("INSERT INTO DevolucionDestupado(Lote, Tipo_Devolucion, Cantidad, Bin, Id_DetalleCorridaLote, CantidadLbs) VALUES (@Lote,@TipoDevolucion,@Cantidad,@Bin," & referenciaInteger & "," & lbsdevdetalle & ")", conex6)
                        command6.Parameters.AddWithValue("@Lote", LblLote.Text)
                        command6.Parameters.AddWithValue("@TipoDevolucion", CmbTDevolucion.Text)
                        command6.Parameters.AddWithValue("@Cantidad", CDec(Txtcantidaddev.Text))
                        ' The binary If turns a Nothing folio into an empty string, so the
                        ' parameter always has a value; this branch uses folioverde as the bin id.
                        command6.Parameters.AddWithValue("@Bin", If(folioverde, ""))
                        command6.ExecuteNonQuery()

                        ' Adds the return as a bin of the lot: Kgs_Bin receives the pound figure,
                        ' Camara is 'NA', every other quantity is 0, the date is FechaProceso
                        ' written as yyyy-MM-dd, and Id_DevolucionCorrida holds the run folio.
                        command6 = New SqlCommand("INSERT INTO Detalle_RecibaBinsProceso(Id_Reciba, Id_BinProceso, Kgs_Bin, Kgs_Maduros, Kgs_Deshidratacion, Porcen_Deshidratacion, Estatus, Estatus2, Camara, Desecho, Basura, Verdes, Muestra, TotalLibras, Fecha_CreacionBinDevolucion, Id_DevolucionCorrida) VALUES (" & Ireciba & ",@Bin," & lbsdevdetalle & ", " & 0 & "," & 0 & "," & 0 & "," & 0 & "," & 0 & ",'NA', " & 0 & "," & 0 & "," & 0 & "," & 0 & ", " & 0 & ", '" & Format(Fecha, "yyyy-MM-dd") & "', " & folio & ")", conex6)
                        command6.Parameters.AddWithValue("@Bin", If(folioverde, ""))
                        command6.ExecuteNonQuery()

                        conex6.Close()
                        ' Runs after the inserts and before Reciba is updated, so it sees the new
                        ' return and can change FormDestupado's labels before they are read.
                        consulta_Devoluciones()
                        Dim conex As New SqlConnection 'actualiza los kg de verde del formulario Formdestupado
                        conex.ConnectionString = conection
                        conex.Open()
                        ' Green and mature kilograms are parsed from the labels with CDec, so an
                        ' empty label throws here; the difference and percentage are passed as
                        ' label text for the server to convert.
                        Dim command As New SqlCommand("UPDATE Reciba SET  Kgs_VerdesProcesados_REC = " & CDec(.LblKgsVerdes.Text) & ", Kgs_Maduros_MAD = " & CDec(.LblKgsMaduros.Text) & ", Kgs_Deshidrata_MAD = @KgsDif, Porcen_Deshidra_MAD = @PorcenDeshi  where Id_Reciba=" & Ireciba & "", conex)
                        command.Parameters.AddWithValue("@KgsDif", .LblKgsDif.Text)
                        command.Parameters.AddWithValue("@PorcenDeshi", .LblPorcentajeDeshi.Text)
                        command.ExecuteNonQuery()
                        conex.Close()
                        MsgBox("se genero el Bin de Devolucion " & folioverde & "")
                    End If
                ElseIf CmbTDevolucion.Text = "DEV. F. M. PRODUCCION" Then
                    Dim result As DialogResult = MsgBox("Se generara un Bin de devolucion con  " & lbsdevdetalle & " Libras de fruta Madura por produccion, ¿Deseas Continuar?", MsgBoxStyle.YesNo)
                    If result = DialogResult.Yes Then

                        Dim conex6 As New SqlConnection
                        conex6.ConnectionString = conection
                        conex6.Open()
                        Dim command6 As New SqlCommand("INSERT INTO DevolucionDestupado(Lote, Tipo_Devolucion, Cantidad, Bin, Id_DetalleCorridaLote, CantidadLbs) VALUES (@Lote,@TipoDevolucion,@Cantidad,@Bin," & referenciaInteger & "," & lbsdevdetalle & ")", conex6)
                        command6.Parameters.AddWithValue("@Lote", LblLote.Text)
                        command6.Parameters.AddWithValue("@TipoDevolucion", CmbTDevolucion.Text)
                        command6.Parameters.AddWithValue("@Cantidad", CDec(Txtcantidaddev.Text))
                        command6.Parameters.AddWithValue("@Bin", If(foliomaduro, ""))
                        command6.ExecuteNonQuery()
                        command6 = New SqlCommand("INSERT INTO Detalle_RecibaBinsProceso(Id_Reciba, Id_BinProceso, Kgs_Bin, Kgs_Maduros, Kgs_Deshidratacion, Porcen_Deshidratacion, Estatus, Estatus2, Camara, Desecho, Basura, Verdes, Muestra, TotalLibras, Fecha_CreacionBinDevolucion, Id_DevolucionCorrida) VALUES (" & Ireciba & ",@Bin," & lbsdevdetalle & ", " & 0 & "," & 0 & "," & 0 & "," & 0 & "," & 0 & ",'NA', " & 0 & "," & 0 & "," & 0 & "," & 0 & ", " & 0 & ", '" & Format(Fecha, "yyyy-MM-dd") & "', " & folio & ")", conex6)
                        command6.Parameters.AddWithValue("@Bin", If(foliomaduro, ""))

                        command6.ExecuteNonQuery()
                        conex6.Close()
                        consulta_Devoluciones()

                        Dim conex As New SqlConnection 'actualiza los kg de verde del formulario Formdestupado
                        conex.ConnectionString = conection
                        conex.Open()
                        Dim command As New SqlCommand("UPDATE Reciba SET  Kgs_VerdesProcesados_REC = " & CDec(.LblKgsVerdes.Text) & ", Kgs_Maduros_MAD = " & CDec(.LblKgsMaduros.Text) & ", Kgs_Deshidrata_MAD = @KgsDif, Porcen_Deshidra_MAD = @PorcenDeshi  where Id_Reciba=" & Ireciba & "", conex)
                        command.Parameters.AddWithValue("@KgsDif", .LblKgsDif.Text)
                        command.Parameters.AddWithValue("@PorcenDeshi", .LblPorcentajeDeshi.Text)
                        command.ExecuteNonQuery()
                        conex.Close()
                        MsgBox("se genero el Bin de Devolucion " & foliomaduro & "")
                    End If
                ElseIf CmbTDevolucion.Text = "DEV. F. M. PLANEACION" Then
                    Dim result As DialogResult = MsgBox("Se generara un Bin de devolucion con  " & Format(Txtcantidaddev.Text / 0.4536, "#.###") & " Libras de fruta Madura por planeacion, ¿Deseas Continuar?", MsgBoxStyle.YesNo)
                    If result = DialogResult.Yes Then

                        Dim conex6 As New SqlConnection
                        conex6.ConnectionString = conection
                        conex6.Open()
                        Dim command6 As New SqlCommand("INSERT INTO DevolucionDestupado(Lote, Tipo_Devolucion, Cantidad, Bin, Id_DetalleCorridaLote,CantidadLbs) VALUES (@Lote,@TipoDevolucion,@Cantidad,@Bin," & referenciaInteger & "," & lbsdevdetalle & ")", conex6)
                        command6.Parameters.AddWithValue("@Lote", LblLote.Text)
                        command6.Parameters.AddWithValue("@TipoDevolucion", CmbTDevolucion.Text)
                        command6.Parameters.AddWithValue("@Cantidad", CDec(Txtcantidaddev.Text))
                        command6.Parameters.AddWithValue("@Bin", If(foliomaduro, ""))
                        command6.ExecuteNonQuery()

                        command6 = New SqlCommand("INSERT INTO Detalle_RecibaBinsProceso(Id_Reciba, Id_BinProceso, Kgs_Bin, Kgs_Maduros, Kgs_Deshidratacion, Porcen_Deshidratacion, Estatus, Estatus2, Camara, Desecho, Basura, Verdes, Muestra, TotalLibras, Fecha_CreacionBinDevolucion, Id_DevolucionCorrida) VALUES (" & Ireciba & ",@Bin," & lbsdevdetalle & ", " & 0 & "," & 0 & "," & 0 & "," & 0 & "," & 0 & ",'NA', " & 0 & "," & 0 & "," & 0 & "," & 0 & ", " & 0 & ", '" & Format(Fecha, "yyyy-MM-dd") & "', " & folio & ")", conex6)
                        command6.Parameters.AddWithValue("@Bin", If(foliomaduro, ""))
                        command6.ExecuteNonQuery()
                        conex6.Close()
                        consulta_Devoluciones()

                        Dim conex As New SqlConnection 'actualiza los kg de verde del formulario Formdestupado
                        conex.ConnectionString = conection
                        conex.Open()
                        Dim command As New SqlCommand("UPDATE Reciba SET  Kgs_VerdesProcesados_REC = " & CDec(.LblKgsVerdes.Text) & ", Kgs_Maduros_MAD = " & CDec(.LblKgsMaduros.Text) & ", Kgs_Deshidrata_MAD = @KgsDif, Porcen_Deshidra_MAD = @PorcenDeshi  where Id_Reciba=" & Ireciba & "", conex)
                        command.Parameters.AddWithValue("@KgsDif", .LblKgsDif.Text)
                        command.Parameters.AddWithValue("@PorcenDeshi", .LblPorcentajeDeshi.Text)
                        command.ExecuteNonQuery()
                        conex.Close()
                        MsgBox("se genero el Bin de Devolucion " & foliomaduro & "")
                    End If
                End If

                ' Reached even when the user answered No or the type matched nothing, so the grid
                ' and totals are always rewritten once validation passes.
                FormDestupado.consulta_EstatusReciba()
                ' Called before the text boxes are copied below, so whatever it leaves in them is
                ' what gets stored.
                actualiza_pesos()

                ' Columns 7 to 15 of the row picked by x receive, in order, desecho, basura,
                ' desecho tupo, green, production mature, planning mature, sample, lot total and
                ' total green U.
                .DatosLotes.Item(7, x).Value = TxtDesecho.Text
                .DatosLotes.Item(8, x).Value = TxtBasura.Text
                .DatosLotes.Item(9, x).Value = TxtDesechoTupo.Text
                .DatosLotes.Item(10, x).Value = TxtVerde.Text
                .DatosLotes.Item(11, x).Value = TxtDevFMProduccion.Text
                .DatosLotes.Item(12, x).Value = TxtDevFMPlaneacion.Text
                .DatosLotes.Item(13, x).Value = TxtMuestra.Text
                .DatosLotes.Item(14, x).Value = TxtTotal.Text
                .DatosLotes.Item(15, x).Value = TxtTFVerdeU.Text

                Dim conex2 As New SqlConnection
                conex2.ConnectionString = conection
                conex2.Open()

                ' Stores the same nine values as text parameters for the one Detalle_CorridaLote
                ' row that matches this lot id and run folio.
                Dim command2 As New SqlCommand("UPDATE Detalle_CorridaLote SET  LbsDesecho = @LbsDesecho, LbsBasura = @LbsBasura,LbsDesechoTupo = @LbsDesechoTupo, LbsFVerde = @LbsFVerde, LbsFMaduraDev = @LbsFMaduraDev, LbsFMaduraDevPlan = @LbsFMaduraDevPlan, LbsMuestra = @LbsMuestra, LbsTotalFVerdeU = @LbsTotalFVerdeU, LbsTotalLote = @LbsTotalLote where Id_Lote = " & Ireciba & " and Folio_Corrida = " & folio & "", conex2)
                command2.Parameters.AddWithValue("@LbsDesecho", TxtDesecho.Text)
                command2.Parameters.AddWithValue("@LbsBasura", TxtBasura.Text)
                command2.Parameters.AddWithValue("@LbsDesechoTupo", TxtDesechoTupo.Text)
                command2.Parameters.AddWithValue("@LbsFVerde", TxtVerde.Text)
                command2.Parameters.AddWithValue("@LbsFMaduraDev", TxtDevFMProduccion.Text)
                command2.Parameters.AddWithValue("@LbsFMaduraDevPlan", TxtDevFMPlaneacion.Text)
                command2.Parameters.AddWithValue("@LbsMuestra", TxtMuestra.Text)
                command2.Parameters.AddWithValue("@LbsTotalFVerdeU", TxtTFVerdeU.Text)
                command2.Parameters.AddWithValue("@LbsTotalLote", TxtTotal.Text)
                command2.ExecuteNonQuery()

                conex2.Close()

                ' Called after both writes and before the summing loop, so the totals are taken
                ' from the grid as it stands after this call.
                .consulta_corridalotes()

                Dim conn4 As New SqlConnection
                conn4.ConnectionString = conection
                conn4.Open()
                ' IProducto keeps the first column of the last matching row; if no row matches, it
                ' keeps its earlier value.
                Dim cmd4 As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = 'AGUACATE HASS'", conn4)
                Dim rd4 As SqlDataReader = cmd4.ExecuteReader
                While rd4.Read
                    IProducto = rd4(0)
                End While
                conn4.Close()


                Dim totallibrascorrida As Decimal = 0
                ' Each cell is added through late-bound conversion from Object to Decimal, so a
                ' cell whose text is not numeric stops the save at this point.
                For Each row As DataGridViewRow In .DatosLotes.Rows
                    totaldesecho += .DatosLotes.Item(7, row.Index).Value
                    totalbasura += .DatosLotes.Item(8, row.Index).Value
                    totaldesechotupo += .DatosLotes.Item(9, row.Index).Value
                    totalfverde += .DatosLotes.Item(10, row.Index).Value
                    totalfmadura += .DatosLotes.Item(11, row.Index).Value
                    totalfmaduraplan += .DatosLotes.Item(12, row.Index).Value
                    totalmuestra += .DatosLotes.Item(13, row.Index).Value


                    ' Column 14 is summed into the run's pound total; together with the column 15
                    ' green total it forms the last two columns of Corrida_Lote.
                    totallibrascorrida += .DatosLotes.Item(14, row.Index).Value
                    totaltfverdeu += .DatosLotes.Item(15, row.Index).Value

                Next

                ' "#.000" always shows three decimals but drops a leading zero: 12.3456 shows as
                ' "12.346", 0.5 as ".500" and 0 as ".000".
                .LblDesechoT.Text = Format(totaldesecho, "#.000")
                .LblBasuraT.Text = Format(totalbasura, "#.000")
                .LblDesechoTupoT.Text = Format(totaldesechotupo, "#.000")
                .LblFVerdeDevT.Text = Format(totalfverde, "#.000")
                .LblFMaduraDevT.Text = Format(totalfmadura, "#.000")
                .LblFMaduraDevTPlaneacion.Text = Format(totalfmaduraplan, "#.000")
                .LblMuestraT.Text = Format(totalmuestra, "#.000")


                .LbsTotalCorrida.Text = Format(totallibrascorrida, "#.000")
                .LblTFverde.Text = Format(totaltfverdeu, "#.000")
                ' Multiplies the mature label by 0.4536 and rounds to five decimals, for example
                ' 100 becomes 45.36000. The result is stored as KgsTotalCorrida and, when the
                ' check below passes, as FrutaMaduraKg.
                Dim kgs As Decimal = Format(CDec(.LblKgsMaduros.Text) * 0.4536, "#.00000")

                Dim conex5x As New SqlConnection
                conex5x.ConnectionString = conection
                conex5x.Open()
                ' The whole run's totals overwrite its Corrida_Lote row, keyed only by folio.
                Dim command5x As New SqlCommand("UPDATE Corrida_Lote SET   LbsDesechoT = " & totaldesecho & ", LbsBasuraT = " & totalbasura & ",LbsDesechoTupoT = " & totaldesechotupo & " ,LbsVerdeT = " & totalfverde & ", LbsMadurosDevT = " & totalfmadura & ", LbsMadurosDevTPlan = " & totalfmaduraplan & ", LbsMuestra = " & totalmuestra & ", LibrasTotalCorrida = " & totallibrascorrida & ", KgsTotalCorrida = " & kgs & ", LibrasTotalFverdeU = " & totaltfverdeu & " where Folio_Corrida =" & folio & "", conex5x)
                command5x.ExecuteNonQuery()
                conex5x.Close()

                Dim Validar As Integer = 0
                Dim conex4 As New SqlConnection
                conex4.ConnectionString = conection
                conex4.Open()
                ' Validar ends as the first column of the last Corrida_Lote row with this folio,
                ' or 0 if no row matches.
                Dim command4 As New SqlCommand("SELECT * FROM Corrida_Lote where Folio_Corrida =" & folio & "", conex4)
                Dim rs4 As SqlDataReader = command4.ExecuteReader
                While rs4.Read
                    Validar = rs4(0)
                End While
                conex4.Close()

                ' Produccion is written only when that value is exactly 1; it receives the
                ' kilograms from the mature label and the run's pound total.
                If Validar = 1 Then
                    Dim con4x As New SqlConnection 'actualiza la  Produccion
                    con4x.ConnectionString = conection
                    con4x.Open()
                    Dim cmd4x As New SqlCommand("UPDATE Produccion SET   FrutaMaduraKg = " & kgs & ", FrutaMaduraLB = " & totallibrascorrida & " where Id_Reciba =" & Ireciba & "", con4x)
                    cmd4x.ExecuteNonQuery()
                    con4x.Close()
                End If

                ' Refreshes the list form only after every write above has run.
                FrmListadoMaduracion2.consulta_Corridas()
            End With

            ' The boxes are cleared and success is reported whenever validation passed, including
            ' when the confirmation was declined.
            limpiacajas()
            MsgBox("Infomacion guardada correctamente", MsgBoxStyle.Information)

        End If


    End Sub

    ''' <summary>
    ''' Empty handler; typing in the quantity box does not recalculate anything until the button is
    ''' pressed.
    ''' </summary>
    Private Sub Txtcantidaddev_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txtcantidaddev.TextChanged
    End Sub

    ''' <summary>
    ''' Empty handler; a changed basura box only counts when the button copies it into the grid.
    ''' </summary>
    Private Sub TxtBasura_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtBasura.TextChanged
    End Sub

End Class
