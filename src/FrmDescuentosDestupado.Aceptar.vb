' Edits the deduction figures, in pounds, for the lot selected in FormDestupado's grid, then saves
' them and rebuilds the run totals. On load, blank boxes are set to "0", the lot total and
' green-fruit total are derived, and each pound figure is shown in kilograms at 0.4536 kg per
' pound. Accepting copies the boxes into the grid's current row, updates Detalle_CorridaLote,
' reloads the grid, sums every row into the run labels, and writes those sums to Corrida_Lote.
' When the run record's first column is 1, Produccion is updated for the lot as well. Both Load
' and Aceptar read the grid's CurrentRow, so it must not change while this form is open.
Imports System.Data.SqlClient
Partial Public Class FrmDescuentosDestupado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The steps run in a fixed order: save this lot, reload the grid, sum all rows, save the run
    ''' totals, then update Produccion if the run record allows it. An exception in any database
    ''' step leaves this handler before the success message, so the form stays open.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click


        ' Running totals over all grid rows. Each one starts at zero for every click.
        Dim DesechoT = CDec(0)
        Dim BasuraT = CDec(0)
        Dim FverdeDevT = CDec(0)
        Dim FMaduraDevT = CDec(0)
        Dim FMaduraDevTPlan = CDec(0)
        Dim TotalAnterior = CDec(0)
        Dim Actualfverdeu = CDec(0)
        Dim Actualtotal = CDec(0)
        Dim muestraT = CDec(0)
        Dim Kgs = CDec(0)


        With FormDestupado

            Dim FechaE As Date
            Dim Folio As Integer = 0
            FechaE = .FechaProceso.Value
            ' Implicit conversion from the label text; a non-numeric folio throws here, before
            ' anything is written.
            Folio = .LblFolio.Text

            ' Column 0 of the current row is the lot key used for both Detalle_CorridaLote and
            ' Produccion.
            Ireciba = .DatosLotes.Item(0, .DatosLotes.CurrentRow.Index).Value

            ' The box texts go into the grid first, so the row shows the new values even before
            ' the reload below.
            .DatosLotes.Item(7, .DatosLotes.CurrentRow.Index).Value = TxtDesecho.Text
            .DatosLotes.Item(8, .DatosLotes.CurrentRow.Index).Value = TxtBasura.Text
            .DatosLotes.Item(10, .DatosLotes.CurrentRow.Index).Value = TxtVerde.Text
            .DatosLotes.Item(11, .DatosLotes.CurrentRow.Index).Value = TxtDevFMProduccion.Text
            .DatosLotes.Item(12, .DatosLotes.CurrentRow.Index).Value = TxtDevFMPlaneacion.Text
            .DatosLotes.Item(13, .DatosLotes.CurrentRow.Index).Value = TxtMuestra.Text
            .DatosLotes.Item(14, .DatosLotes.CurrentRow.Index).Value = TxtTotal.Text
            .DatosLotes.Item(15, .DatosLotes.CurrentRow.Index).Value = TxtTFVerdeU.Text

            Dim conexion = New SqlConnection

            conexion.ConnectionString = conection

            conexion.Open()

            Try
            ' Keyed by both lot and run folio. Values are passed as the box strings, and SQL
            ' Server converts them to the column types.
            Dim comando As SqlCommand = New SqlCommand("UPDATE Detalle_CorridaLote SET  LbsDesecho = @LbsDesecho, LbsBasura = @LbsBasura" _
                                                       + ", LbsFVerde = @LbsFVerde, LbsFMaduraDev = @LbsFMaduraDev, LbsFMaduraDevPlan = @LbsFMaduraDevPlan, LbsMuestra = @LbsMuestra" _
                                                       + ", LbsTotalFVerdeU = @LbsTotalFVerdeU, LbsTotalLote = @LbsTotalLote" + _
                                                      " where Id_Lote = @Id_Lote and Folio_Corrida = @Folio_Corrida", conexion)
            comando.Parameters.AddWithValue("@LbsDesecho", TxtDesecho.Text)
            comando.Parameters.AddWithValue("@LbsBasura", TxtBasura.Text)
            comando.Parameters.AddWithValue("@LbsFVerde", TxtVerde.Text)
            comando.Parameters.AddWithValue("@LbsFMaduraDev", TxtDevFMProduccion.Text)
            comando.Parameters.AddWithValue("@LbsFMaduraDevPlan", TxtDevFMPlaneacion.Text)
            comando.Parameters.AddWithValue("@LbsMuestra", TxtMuestra.Text)
            comando.Parameters.AddWithValue("@LbsTotalFVerdeU", TxtTFVerdeU.Text)
            comando.Parameters.AddWithValue("@LbsTotalLote", TxtTotal.Text)
            comando.Parameters.AddWithValue("@Id_Lote", Ireciba)
            comando.Parameters.AddWithValue("@Folio_Corrida", Folio)
            ' The affected-row count is ignored, so a lot/folio pair with no matching row changes
            ' nothing and raises no error.
            comando.ExecuteNonQuery()

            Finally
                ' Closes the connection even when the update throws; the exception still
                ' propagates, and every later step is skipped.
                conexion.Close()
            End Try

            ' Reloads the grid from the database so the sums below use the saved values and not
            ' only the edited row.
            .consulta_corridalotes()

            'ACTUALIZAR KILOS EN PRODUCCION

            Dim conection2 = New SqlConnection

            conection2.ConnectionString = conection

            conection2.Open()

            ' The loop keeps the first column of the last matching row; if nothing matches,
            ' IProducto keeps whatever value it had before.
            Dim seleccionar2 = New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = 'AGUACATE HASS'", conection2)
            Dim leer2 = seleccionar2.ExecuteReader

            While leer2.Read
                IProducto = leer2(0)
            End While

            conection2.Close()


            'OBTENER LIBRAS 

            For Each R As DataGridViewRow In .DatosLotes.Rows

                ' Each cell value is added to the running total with late binding, so cell strings
                ' such as "12.5" are converted to numbers as they are added.
                DesechoT = .DatosLotes.Item(7, R.Index).Value + DesechoT
                BasuraT = .DatosLotes.Item(8, R.Index).Value + BasuraT
                FverdeDevT = .DatosLotes.Item(10, R.Index).Value + FverdeDevT
                FMaduraDevT = .DatosLotes.Item(11, R.Index).Value + FMaduraDevT
                FMaduraDevTPlan = .DatosLotes.Item(12, R.Index).Value + FMaduraDevTPlan
                muestraT = .DatosLotes.Item(13, R.Index).Value + muestraT
                TotalAnterior = .DatosLotes.Item(14, R.Index).Value + TotalAnterior
                Actualfverdeu = .DatosLotes.Item(15, R.Index).Value + Actualfverdeu
            Next

            ' "#.00" drops the leading zero: 0 shows as ".00", and 1234.5 shows as "1234.50".
            .LblDesechoT.Text = Format(DesechoT, "#.00")
            .LblBasuraT.Text = Format(BasuraT, "#.00")
            .LblFVerdeDevT.Text = Format(FverdeDevT, "#.00")
            .LblFMaduraDevT.Text = Format(FMaduraDevT, "#.00")
            .LblFMaduraDevTPlaneacion.Text = Format(FMaduraDevTPlan, "#.00")
            .LblMuestraT.Text = Format(muestraT, "#.00")

            .LbsTotalCorrida.Text = Format(TotalAnterior, "#.00")
            .LblTFverde.Text = Format(Actualfverdeu, "#.00")


            'ACTUALIZAR CORRIDA LOTE

            Dim FolioCorrida As Integer

            ' Same label as Folio above, read again as the key for the run-level update.
            FolioCorrida = .LblFolio.Text

            ' Converted from the mature-pounds label, not from the summed total. Example: 2205 ×
            ' 0.4536 = 1000.188, which is formatted to "1000.18800" and then converted back to
            ' Decimal.
            Kgs = Format(CDec(.LblKgsMaduros.Text) * 0.4536, "#.00000")

            Dim conection3 = New SqlConnection

            conection3.ConnectionString = conection

            conection3.Open()

            ' Keyed only by run folio, so one row per run receives the totals summed across all of
            ' its lots.
            Dim cmd3 As SqlCommand = New SqlCommand("UPDATE Corrida_Lote SET   LbsDesechoT = @LbsDesechoT, LbsBasuraT = @LbsBasuraT" _
                                             + ", LbsVerdeT = @LbsVerdeT, LbsMadurosDevT = @LbsMadurosDevT, LbsMadurosDevTPlan = @LbsMadurosDevTPlan, LbsMuestra = @LbsMuestra" _
                                             + ", LibrasTotalCorrida = @LibrasTotalCorrida, KgsTotalCorrida = @KgsTotalCorrida, LibrasTotalFverdeU = @LibrasTotalFverdeU" +
                                             " where Folio_Corrida = @Folio_Corrida", conection3)
            cmd3.Parameters.AddWithValue("@LbsDesechoT", DesechoT)
            cmd3.Parameters.AddWithValue("@LbsBasuraT", BasuraT)
            cmd3.Parameters.AddWithValue("@LbsVerdeT", FverdeDevT)
            cmd3.Parameters.AddWithValue("@LbsMadurosDevT", FMaduraDevT)
            cmd3.Parameters.AddWithValue("@LbsMadurosDevTPlan", FMaduraDevTPlan)
            cmd3.Parameters.AddWithValue("@LbsMuestra", muestraT)
            cmd3.Parameters.AddWithValue("@LibrasTotalCorrida", TotalAnterior)
            cmd3.Parameters.AddWithValue("@KgsTotalCorrida", Kgs)
            cmd3.Parameters.AddWithValue("@LibrasTotalFverdeU", Actualfverdeu)
            cmd3.Parameters.AddWithValue("@Folio_Corrida", FolioCorrida)
            cmd3.ExecuteNonQuery()

            conection3.Close()


            ' Stays 0 when no Corrida_Lote row exists for the folio, which makes the check below
            ' skip Produccion.
            Dim iCorrida As Integer = 0

            Dim conexion12 = New SqlConnection

            conexion12.ConnectionString = conection

            conexion12.Open()

            Dim comando12 As SqlCommand = New SqlCommand("SELECT * FROM Corrida_Lote where Folio_Corrida = @Folio_Corrida", conexion12)
            comando12.Parameters.AddWithValue("@Folio_Corrida", FolioCorrida)
            Dim leer12 As SqlDataReader = comando12.ExecuteReader()

            While leer12.Read
                iCorrida = leer12(0)
            End While

            conexion12.Close()

            ' Produccion is touched only when that first column equals exactly 1; any other value
            ' skips the update.
            If iCorrida = 1 Then

                Dim conexion5 = New SqlConnection

                conexion5.ConnectionString = conection

                conexion5.Open()

                Dim cmd As SqlCommand = New SqlCommand("UPDATE Produccion SET   FrutaMaduraKg = @FrutaMaduraKg" _
                                                    + ", FrutaMaduraLB = @FrutaMaduraLB" +
                                                    " where Id_Reciba = @Id_Reciba", conexion5)
                ' These are run-wide figures (the converted kilograms and the summed lot totals),
                ' written against the current lot's Id_Reciba.
                cmd.Parameters.AddWithValue("@FrutaMaduraKg", Kgs)
                cmd.Parameters.AddWithValue("@FrutaMaduraLB", TotalAnterior)
                cmd.Parameters.AddWithValue("@Id_Reciba", Ireciba)
                cmd.ExecuteNonQuery()

                conexion5.Close()

            End If

            'MODIFICAR LAS CONSULTA GENERALES 

            FrmListadoMaduracion2.consulta_Corridas()

        End With

        ' Shown only when no exception escaped the saves above. The form then closes.
        MsgBox("Infomacion guardada correctamente", MsgBoxStyle.Information)
        Me.Close()

    End Sub

    Private Sub TxtMuestraKG_Click(sender As Object, e As EventArgs) Handles TxtMuestraKG.Click
        ' Selects all text so that typing replaces the current value. The call is late-bound
        ' through the Object sender.
        sender.SelectAll()
    End Sub
    Private Sub TxtMuestraKG_GotFocus(sender As Object, e As EventArgs) Handles TxtMuestraKG.GotFocus
        sender.SelectAll()
    End Sub
    ''' <summary>
    ''' Enter is swallowed and turned into Tab to move focus. Every key is then passed to
    ''' NumerosDecimales, and a return of 0 rejects the key; Handled stays True for Enter whatever
    ''' that call returns.
    ''' </summary>
    Private Sub TxtMuestraKG_KeyPress1(sender As Object, e As KeyPressEventArgs) Handles TxtMuestraKG.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim codi As Short
        codi = Asc(e.KeyChar)
        codi = NumerosDecimales(codi)
        If codi = 0 Then e.Handled = True
    End Sub
    Private Sub TxtMuestraKG_TextChanged_1(sender As Object, e As EventArgs) Handles TxtMuestraKG.TextChanged
    End Sub
    Private Sub TxtDevFMProduccionKG_Click(sender As Object, e As EventArgs) Handles TxtDevFMProduccionKG.Click
        sender.SelectAll()
    End Sub
    Private Sub TxtDevFMProduccionKG_GotFocus(sender As Object, e As EventArgs) Handles TxtDevFMProduccionKG.GotFocus
        sender.SelectAll()
    End Sub
    Private Sub TxtDevFMProduccionKG_TextChanged(sender As Object, e As EventArgs) Handles TxtDevFMProduccionKG.TextChanged
    End Sub

    Private Sub TxtDevFMPlaneacionKG_Click(sender As Object, e As EventArgs) Handles TxtDevFMPlaneacionKG.Click
        sender.SelectAll()
    End Sub
    Private Sub TxtDevFMPlaneacionKG_GotFocus(sender As Object, e As EventArgs) Handles TxtDevFMPlaneacionKG.GotFocus
        sender.SelectAll()
    End Sub
    Private Sub TxtDevFMPlaneacionKG_TextChanged(sender As Object, e As EventArgs) Handles TxtDevFMPlaneacionKG.TextChanged
    End Sub

    ''' <summary>
    ''' The form's KeyDown sees keys pressed inside child controls only when KeyPreview is enabled.
    ''' </summary>
    Private Sub FrmDescuentosDestupado_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Setting SelectedIndex to -1 raises each combo's SelectedIndexChanged with empty text, which
    ''' matches no branch in those handlers.
    ''' </summary>
    Private Sub limpiacajas()

        CmbTDesecho.SelectedIndex = -1
        CmbTDevolucion.SelectedIndex = -1
        TxtCantDesecho.Text = ""
        Txtcantidaddev.Text = ""
        LblTDevolucion.Text = "-"

    End Sub
    ''' <summary>
    ''' control is True while Load fills the boxes and False once everything is set. The current row
    ''' index is read before anything else.
    ''' </summary>
    Private Sub FrmDescuentosDestupado_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        x = FormDestupado.DatosLotes.CurrentRow.Index
        limpiacajas()
        consulta_Desechos()
        consulta_Devoluciones()
        control = True
        ' Blank boxes become "0" so the CDec and CDbl conversions below do not fail on empty text.
        If TxtVerdeSum.Text = "" Then
            TxtVerdeSum.Text = "0"
        End If
        If TxtMaduro.Text = "" Then
            TxtMaduro.Text = "0"
        End If
        If TxtMuestra.Text = "" Then
            TxtMuestra.Text = "0"
        End If
        If txtDif.Text = "" Then
            txtDif.Text = "0"
        End If
        If TxtDesecho.Text = "" Then
            TxtDesecho.Text = "0"
        End If
        If TxtBasura.Text = "" Then
            TxtBasura.Text = "0"
        End If
        If TxtDesechoTupo.Text = "" Then
            TxtDesechoTupo.Text = "0"
        End If
        If TxtVerde.Text = "" Then
            TxtVerde.Text = "0"
        End If
        If TxtDevFMProduccion.Text = "" Then
            TxtDevFMProduccion.Text = "0"
        End If
        If TxtDevFMPlaneacion.Text = "" Then
            TxtDevFMPlaneacion.Text = "0"

        End If
        If TxtTFVerdeU.Text = "" Then
            TxtTFVerdeU.Text = "0"
        End If
        If TxtMuestra.Text = "" Then
            TxtMuestra.Text = "0"

        End If

        ' If any box holds non-numeric text, the error is swallowed and both TxtTotal and
        ' TxtTFVerdeU keep their previous text.
        Try


            ' Lot total is mature minus every deduction. Example: 1000 − 20 desecho − 5 basura −
            ' 10 desecho tupo − 50 verde − 15 prod − 0 plan − 2 muestra = 898. "0.####" shows at
            ' most four decimals and no trailing zeros.
            TxtTotal.Text = Format(CDec(TxtMaduro.Text) - CDec(TxtDesecho.Text) - CDec(TxtBasura.Text) - CDec(TxtDesechoTupo.Text) - CDec(TxtVerde.Text) - CDec(TxtDevFMProduccion.Text) - CDec(TxtDevFMPlaneacion.Text) - CDec(TxtMuestra.Text), "0.####")
            ' Uses the total just computed and replaces any loaded value. Example: 898 + 20 + 5 +
            ' 10 + 2 + dif 3 = 938. Verde and both devolutions are not added back.
            TxtTFVerdeU.Text = Format(CDec(TxtTotal.Text) + CDec(TxtDesecho.Text) + CDec(TxtBasura.Text) + CDec(TxtDesechoTupo.Text) + CDec(TxtMuestra.Text) + CDec(txtDif.Text), "0.####")
        Catch ex As Exception

        End Try

        ' These conversions sit outside the Try, so non-numeric text here throws out of Load.
        ' Example: 898 lb × 0.4536 = 407.3328 kg.
        TxtVerdeSumKG.Text = Format(CDbl(TxtVerdeSum.Text) * 0.4536, "0.####")
        TxtMaduroKG.Text = Format(CDbl(TxtMaduro.Text) * 0.4536, "0.####")
        txtDifKG.Text = Format(CDbl(txtDif.Text) * 0.4536, "0.####")
        TxtDesechoKG.Text = Format(CDbl(TxtDesecho.Text) * 0.4536, "0.####")
        TxtBasuraKG.Text = Format(CDbl(TxtBasura.Text) * 0.4536, "0.####")
        TxtDesechoTupoKG.Text = Format(CDbl(TxtDesechoTupo.Text) * 0.4536, "0.####")
        TxtVerdeKG.Text = Format(CDbl(TxtVerde.Text) * 0.4536, "0.####")
        TxtDevFMProduccionKG.Text = Format(CDbl(TxtDevFMProduccion.Text) * 0.4536, "0.####")
        TxtDevFMPlaneacionKG.Text = Format(CDbl(TxtDevFMPlaneacion.Text) * 0.4536, "0.####")
        TxtMuestraKG.Text = Format(CDbl(TxtMuestra.Text) * 0.4536, "0.####")
        TxtTotalKG.Text = Format(CDbl(TxtTotal.Text) * 0.4536, "0.####")
        TxtTFVerdeUKG.Text = Format(CDbl(TxtTFVerdeU.Text) * 0.4536, "0.####")

        ' Reset only after every box has been filled, so it stays True if a conversion above
        ' throws.
        control = False

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbTDesecho.SelectedIndexChanged

        If CmbTDesecho.Text = "D. DESTUPADO" Then

        Else
            If CmbTDesecho.Text = "D. PRUDUCCION" Then

            End If

        End If


    End Sub

    ''' <summary>
    ''' Each devolution type runs its own lookup and shows the result in LblTDevolucion. Both
    ''' mature-fruit options display foliomaduro, filled by their respective lookup, and any other
    ''' text leaves the label unchanged ("-" after limpiacajas).
    ''' </summary>
    Private Sub CmbTDevolucion_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbTDevolucion.SelectedIndexChanged

        If CmbTDevolucion.Text = "DEV. F. VERDE" Then

            consulta_folioverde()
            LblTDevolucion.Text = folioverde

        Else

            If CmbTDevolucion.Text = "DEV. F. M. PRODUCCION" Then

                consulta_folioMaduro()
                LblTDevolucion.Text = foliomaduro

            Else

                If CmbTDevolucion.Text = "DEV. F. M. PLANEACION" Then

                    consulta_folioMaduroPlaneacion()
                    LblTDevolucion.Text = foliomaduro

                End If

            End If

        End If
    End Sub

End Class
