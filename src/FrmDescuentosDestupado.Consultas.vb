' Loads the waste and return records of one lot detail, sums them by category into kilogram and
' pound text boxes, and builds the next folio strings for a lot from its existing bin-process
' records. Each consulta method opens its own SqlConnection from the shared conection string and
' reads rows with a parameterized query. The consulta methods for waste and returns call their
' formato method first, so the grid has the right columns before rows are added. The folio methods
' first look up Ireciba from LblLote.Text and then use it in a second query, storing the results
' in the shared fields foliomaduro and folioverde. actualiza_pesos recomputes every pound box and
' both totals from the kilogram boxes whenever control is False.
Imports System.Data.SqlClient
Partial Public Class FrmDescuentosDestupado
    Inherits System.Windows.Forms.Form

#Region "consultas"
    ''' <summary>
    ''' Fills Datos_Desechos with the waste rows whose Id_DetalleCorridaLote equals
    ''' referenciaInteger, and totals their quantities into four categories.
    ''' </summary>
    Private Sub consulta_Desechos()
        Dim cantDesecho, cantBasura, cantCalidad, cantTupo As Decimal
        cantDesecho = 0
        cantBasura = 0
        cantCalidad = 0
        cantTupo = 0
        ' Rebuilds the grid columns first, so Rows.Add below gets exactly three columns to fill.
        formato_Desechos()
        Dim dr As SqlDataReader
        Dim conMaster As New SqlConnection
        conMaster.ConnectionString = conection
        conMaster.Open()
        Dim command As New SqlCommand("SELECT * FROM DesechoDestupado where Id_DetalleCorridaLote = @id", conMaster)
        command.Parameters.AddWithValue("@id", referenciaInteger)
        dr = command.ExecuteReader
        Do While dr.Read()

            ' Adds columns 0, 2 and 3 of the record as ID, type and quantity, and skips column 1.
            Datos_Desechos.Rows.Add(dr(0), dr(2), dr(3))

            ' The type text must match exactly. A row whose type fits none of these branches still
            ' shows in the grid but adds to no total.
            If dr(2) = "D. DESTUPADO" Then
                cantDesecho += dr(3)
            ElseIf dr(2) = "D. PRODUCCION" Or dr(2) = "D. FRUTA VERDE" Or dr(2) = "D. FRUTA MANCHADA" Then
                cantBasura += dr(3)
            ElseIf dr(2) = "D. CALIDAD" Then
                cantCalidad += dr(3)
            ElseIf dr(2) = "D. TUPO" Then
                cantTupo += dr(3)
            End If
        Loop
        conMaster.Close()
        ' Each KG box gets the raw decimal sum. Its pound box gets that sum divided by 0.4536,
        ' because 1 lb is about 0.4536 kg, formatted to at most four decimals. For example, 10 kg
        ' gives 22.0459.
        TxtDesechoKG.Text = cantDesecho
        TxtDesecho.Text = Format(Convert.ToDouble(cantDesecho) / 0.4536, "0.####")
        TxtBasuraKG.Text = cantBasura
        TxtBasura.Text = Format(Convert.ToDouble(cantBasura) / 0.4536, "0.####")
        TxtMuestraKG.Text = cantCalidad
        TxtMuestra.Text = Format(Convert.ToDouble(cantCalidad) / 0.4536, "0.####")
        TxtDesechoTupoKG.Text = cantTupo
        TxtDesechoTupo.Text = Format(Convert.ToDouble(cantTupo) / 0.4536, "0.####")

    End Sub
    ''' <summary>
    ''' Does the same job as consulta_Desechos for the return rows of referenciaInteger, with three
    ''' return categories.
    ''' </summary>
    Private Sub consulta_Devoluciones()
        Dim cantverde, cantfmproduccion, cantfmplaneacion As Decimal
        cantverde = 0
        cantfmproduccion = 0
        cantfmplaneacion = 0
        formato_Devoluciones()
        Dim dr As SqlDataReader
        Dim conMaster As New SqlConnection
        conMaster.ConnectionString = conection
        conMaster.Open()
        Dim command As New SqlCommand("SELECT * FROM DevolucionDestupado where Id_DetalleCorridaLote = @id", conMaster)
        command.Parameters.AddWithValue("@id", referenciaInteger)
        dr = command.ExecuteReader
        Do While dr.Read()
            ' Return rows carry a fourth value, which fills the BIN column that
            ' formato_Devoluciones adds.
            Datos_Devoluciones.Rows.Add(dr(0), dr(2), dr(3), dr(4))
            ' Exact-text matches again. Any other return type is listed in the grid but not
            ' totaled.
            If dr(2) = "DEV. F. VERDE" Then
                cantverde += dr(3)
            ElseIf dr(2) = "DEV. F. M. PRODUCCION" Then
                cantfmproduccion += dr(3)
            ElseIf dr(2) = "DEV. F. M. PLANEACION" Then
                cantfmplaneacion += dr(3)
            End If
        Loop
        conMaster.Close()
        ' The same kilogram-to-pound division and formatting as for the waste totals.
        TxtVerdeKG.Text = cantverde
        TxtVerde.Text = Format(Convert.ToDouble(cantverde) / 0.4536, "0.####")
        TxtDevFMProduccionKG.Text = cantfmproduccion
        TxtDevFMProduccion.Text = Format(Convert.ToDouble(cantfmproduccion) / 0.4536, "0.####")
        TxtDevFMPlaneacionKG.Text = cantfmplaneacion
        TxtDevFMPlaneacion.Text = Format(Convert.ToDouble(cantfmplaneacion) / 0.4536, "0.####")
    End Sub


    ''' <summary>
    ''' Sets foliomaduro to the lot followed by "-DPL" and a number taken from the folio text of the
    ''' lot's bin-process rows.
    ''' </summary>
    Private Sub consulta_folioMaduroPlaneacion()


        Dim i As Integer
        Dim letra As String
        i = 1
        Dim fuente As String = ""


        ' Buscando el folio xd

        Dim dr As SqlDataReader
        Dim conMaster As New SqlConnection
        conMaster.ConnectionString = conection
        conMaster.Open()
        ' If several reciba ids match the lot, the loop keeps the last one read. If none match,
        ' Ireciba keeps whatever value it held before.
        Dim command As New SqlCommand("SELECT DISTINCT(R.ID_RECIBA) FROM Detalle_RecibaBinsProceso DR inner join Reciba R  on R.Id_Reciba = DR.Id_Reciba  where  Lote_REC  = @lote", conMaster)
        command.Parameters.AddWithValue("@lote", LblLote.Text)
        dr = command.ExecuteReader
        Do While dr.Read()
            Ireciba = dr(0)
        Loop
        conMaster.Close()
        ' Keeps the lot text in the shared lote field, which is the prefix of the built folio.
        lote = LblLote.Text
        Dim bus As Integer
        bus = 0

        Dim conMas As New SqlConnection
        conMas.ConnectionString = conection
        conMas.Open()
        ' Reads every bin-process row of that reciba. The folio text is in column 2.
        Dim comma As New SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso where Id_Reciba = @id", conMas)
        comma.Parameters.AddWithValue("@id", Ireciba)
        Dim drr As SqlDataReader
        drr = comma.ExecuteReader
        Do While drr.Read()
        fuente = drr(2)

        ' Characters 10 to 12 of column 2 hold the folio type, and the characters from 13 on hold
        ' its number. If they read "2", the new folio ends in "-DPL3".
        letra = Mid(fuente, 10, 3)

            ' The loop runs once per row and overwrites foliomaduro each time, so only the last
            ' row read decides the result. The value of i carries over from row to row.
            If letra = "DPL" Then

                ' ultimos caracteres del folio
                ' entrando al ultimo digito
                i = Mid(fuente, 13)
                ' The suffix text is converted to Integer when assigned. A suffix that isn't
                ' numeric raises an InvalidCastException here.
                i = i + 1

                foliomaduro = lote & "-DPL" & i

                bus = 1

            Else
                ' If no earlier row matched, i is still 1, so the folio ends in "-DPL1". If an
                ' earlier row did match, its incremented number is reused.
                foliomaduro = lote & "-DPL" & i

            End If
        Loop

        conMas.Close()
    End Sub
    ''' <summary>
    ''' Works like consulta_folioMaduroPlaneacion but looks for "DPR" at characters 10 to 12, and
    ''' builds lote &amp; "-DPR" &amp; number into foliomaduro.
    ''' </summary>
    Private Sub consulta_folioMaduro()


        Dim i As Integer
        Dim letra As String
        i = 1
        Dim fuente As String = ""


        ' Buscando el folio xd

        Dim dr As SqlDataReader
        Dim conMaster As New SqlConnection
        conMaster.ConnectionString = conection
        conMaster.Open()
        Dim command As New SqlCommand("SELECT DISTINCT(R.ID_RECIBA) FROM Detalle_RecibaBinsProceso DR inner join Reciba R  on R.Id_Reciba = DR.Id_Reciba  where  Lote_REC  = @lote", conMaster)
        command.Parameters.AddWithValue("@lote", LblLote.Text)
        dr = command.ExecuteReader
        Do While dr.Read()
            Ireciba = dr(0)
        Loop
        conMaster.Close()
        lote = LblLote.Text

        Dim bus As Integer
        bus = 0

        Dim conMas As New SqlConnection
        conMas.ConnectionString = conection
        conMas.Open()
        ' Reads the same rows by reciba id. The folio text is again taken from column 2.
        Dim comma As New SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso   where  ID_RECIBA  = @id", conMas)
        comma.Parameters.AddWithValue("@id", Ireciba)
        Dim drr As SqlDataReader
        drr = comma.ExecuteReader
        Do While drr.Read()
            fuente = drr(2)

        ' Characters 10 to 12 hold the type, and the number starts at character 13. A suffix of
        ' "7" makes the folio end in "-DPR8".
        letra = Mid(fuente, 10, 3)

            If letra = "DPR" Then

                ' ultimos caracteres del folio
                ' entrando al ultimo digito
                i = Mid(fuente, 13)
                i = i + 1

                foliomaduro = lote & "-DPR" & i

                bus = 1

            Else
                foliomaduro = lote & "-DPR" & i

            End If
        Loop

        conMas.Close()

    End Sub
    ''' <summary>
    ''' Builds folioverde in the same way, but the "DV" type is two letters long, so every position
    ''' is one less than in the DPL and DPR variants.
    ''' </summary>
    Private Sub consulta_folioverde()


        Dim i As Integer
        Dim letra As String
        i = 1
        Dim fuente As String = ""


        ' Buscando el folio xd

        Dim dr As SqlDataReader
        Dim conMaster As New SqlConnection
        conMaster.ConnectionString = conection
        conMaster.Open()
        Dim command As New SqlCommand("SELECT DISTINCT(R.ID_RECIBA) FROM Detalle_RecibaBinsProceso DR inner join Reciba R  on R.Id_Reciba = DR.Id_Reciba  where  Lote_REC  = @lote", conMaster)
        command.Parameters.AddWithValue("@lote", LblLote.Text)
        dr = command.ExecuteReader
        Do While dr.Read()
            Ireciba = dr(0)
        Loop
        conMaster.Close()
        lote = LblLote.Text
        Dim bus As Integer
        bus = 0

        Dim conMas As New SqlConnection
        conMas.ConnectionString = conection
        conMas.Open()
        Dim comma As New SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso where Id_Reciba = @id", conMas)
        comma.Parameters.AddWithValue("@id", Ireciba)
        Dim drr As SqlDataReader
        drr = comma.ExecuteReader
        Do While drr.Read()
            fuente = drr(2)

        ' Characters 10 and 11 hold the type, and the number starts at character 12. For example,
        ' a suffix of "4" gives lote & "-DV5". Only the last row read sets folioverde.
        letra = Mid(fuente, 10, 2)

            If letra = "DV" Then


                ' ultimos caracteres del folio
                ' entrando al ultimo digito
                i = Mid(fuente, 12)
                i = i + 1

                folioverde = lote & "-DV" & i

                bus = 1

            Else
                folioverde = lote & "-DV" & i
            End If
        Loop

        conMas.Close()
    End Sub
#End Region

#Region "formatos"

    ''' <summary>
    ''' Clears and recreates the four return columns. Clearing the columns also removes any rows
    ''' left from an earlier load. The column order must match the four values passed to Rows.Add in
    ''' consulta_Devoluciones.
    ''' </summary>
    Private Sub formato_Devoluciones()
        With Datos_Devoluciones
            .Columns.Clear()
            .Columns.Add("ID", "ID")
            .Columns.Add("", "TIPO DEVOLUCIONES")
            .Columns.Add("PRODUCTO", "CANTIDAD")
            .Columns.Add("PRODUCTO", "BIN")

            .Columns(0).Width = 60
            .Columns(1).Width = 150
            .Columns(2).Width = 80
            .Columns(3).Width = 170


            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub

    ''' <summary>
    ''' Clears and recreates the three waste columns, in the order consulta_Desechos adds its
    ''' values.
    ''' </summary>
    Private Sub formato_Desechos()
        With Datos_Desechos
            .Columns.Clear()
            .Columns.Add("ID", "ID")
            .Columns.Add("", "TIPO DESECHO")
            .Columns.Add("PRODUCTO", "CANTIDAD")
            .Columns(0).Width = 80
            .Columns(1).Width = 150
            .Columns(2).Width = 100
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
        End With
    End Sub

#End Region

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Selecting all the text on click or focus lets a typed value replace the old one instead of
    ''' being appended to it.
    ''' </summary>
    Private Sub TxtDesechoKG_Click(sender As Object, e As EventArgs) Handles TxtDesechoKG.Click
        sender.SelectAll()
    End Sub
    Private Sub TxtDesechoKG_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TxtDesechoKG.GotFocus
        'seleccionar getfocuse
        sender.selectAll()
    End Sub
    ''' <summary>
    ''' Enter is suppressed and turned into a Tab, so pressing it moves focus to the next control.
    ''' </summary>
    Private Sub TxtDesechoKG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDesechoKG.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True ' evitar que se mande a llamar al msgbox <enter>
            'enviar datos
            SendKeys.Send("{TAB}")
        End If
        ' NumerosDecimales filters the key. When it returns 0, the key is dropped and never
        ' reaches the box.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        KeyAscii = NumerosDecimales(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Recomputes the net kilograms, the total for the green destination and every pound box. It
    ''' does nothing while the shared control flag is True.
    ''' </summary>
    Private Sub actualiza_pesos()
        If control = False Then

            ' Empty boxes are set to "0" first, so the CDec conversions below don't fail on blank
            ' text.
            If TxtMaduroKG.Text = "" Then
                TxtMaduroKG.Text = "0"
                TxtMaduroKG.SelectAll()
            End If
            If TxtMuestraKG.Text = "" Then
                TxtMuestraKG.Text = "0"
                TxtMuestraKG.SelectAll()
            End If
            If txtDifKG.Text = "" Then
                txtDifKG.Text = "0"
                txtDifKG.SelectAll()
            End If
            If TxtDesechoKG.Text = "" Then
                TxtDesechoKG.Text = "0"
                TxtDesechoKG.SelectAll()
            End If
            If TxtBasuraKG.Text = "" Then
                TxtBasuraKG.Text = "0"
                TxtBasuraKG.SelectAll()
            End If
            If TxtDesechoTupoKG.Text = "" Then
                TxtDesechoTupoKG.Text = "0"
                TxtDesechoTupoKG.SelectAll()
            End If
            If TxtVerdeKG.Text = "" Then
                TxtVerdeKG.Text = "0"
                TxtVerdeKG.SelectAll()
            End If
            'txt de devoluciones
            If TxtDevFMProduccionKG.Text = "" Then
                TxtDevFMProduccionKG.Text = "0"
                TxtDevFMProduccionKG.SelectAll()
            End If
            If TxtDevFMPlaneacionKG.Text = "" Then
                TxtDevFMPlaneacionKG.Text = "0"
                TxtDevFMPlaneacionKG.SelectAll()
            End If
            If TxtTFVerdeUKG.Text = "" Then
                TxtTFVerdeUKG.Text = "0"
                TxtTFVerdeUKG.SelectAll()
            End If
            If TxtMuestraKG.Text = "" Then
                TxtMuestraKG.Text = "0"
                TxtMuestraKG.SelectAll()
            End If

            ' The net total is the ripe weight minus waste, trash, tube waste, green returns, both
            ' FM returns and samples. For example, 100 − 5 − 3 − 2 − 4 − 1 − 1 − 0.5 gives 83.5.
            Try

                ' Realizar calculos basados en KG
                TxtTotalKG.Text = Format((CDec(TxtMaduroKG.Text) - CDec(TxtDesechoKG.Text) - CDec(TxtBasuraKG.Text) - CDec(TxtDesechoTupoKG.Text) - CDec(TxtVerdeKG.Text) - CDec(TxtDevFMProduccionKG.Text) - CDec(TxtDevFMPlaneacionKG.Text) - CDec(TxtMuestraKG.Text)), "0.####")
                ' This must run after TxtTotalKG is written, because it reads that box. It adds
                ' the waste, trash, tube waste, samples and difference back in. Continuing the
                ' example with a difference of 0: 83.5 + 5 + 3 + 2 + 0.5 = 94, which equals the
                ' ripe weight minus the green and FM returns.
                TxtTFVerdeUKG.Text = Format((CDec(TxtTotalKG.Text) + CDec(TxtDesechoKG.Text) + CDec(TxtBasuraKG.Text) + CDec(TxtDesechoTupoKG.Text) + CDec(TxtMuestraKG.Text) + CDec(txtDifKG.Text)), "0.####")


                ' Realizar calculos basados en libras
                TxtMaduro.Text = Format((Convert.ToDouble(CDec(TxtMaduroKG.Text)) * 2.2046), "0.####")
                ' The pound boxes are recomputed here by multiplying by 2.2046, which overwrites
                ' the values the query methods got by dividing by 0.4536. For 10 kg this gives
                ' 22.046 instead of 22.0459.
                txtDif.Text = Format((Convert.ToDouble(CDec(txtDifKG.Text)) * 2.2046), "0.####")
                TxtDesecho.Text = Format((Convert.ToDouble(CDec(TxtDesechoKG.Text)) * 2.2046), "0.####")
                TxtBasura.Text = Format((Convert.ToDouble(CDec(TxtBasuraKG.Text)) * 2.2046), "0.####")
                TxtDesechoTupo.Text = Format((Convert.ToDouble(CDec(TxtDesechoTupoKG.Text)) * 2.2046), "0.####")
                TxtVerde.Text = Format((Convert.ToDouble(CDec(TxtVerdeKG.Text)) * 2.2046), "0.####")
                TxtDevFMProduccion.Text = Format((Convert.ToDouble(CDec(TxtDevFMProduccionKG.Text)) * 2.2046), "0.####")
                TxtDevFMPlaneacion.Text = Format((Convert.ToDouble(CDec(TxtDevFMPlaneacionKG.Text)) * 2.2046), "0.####")
                TxtMuestra.Text = Format((Convert.ToDouble(CDec(TxtMuestraKG.Text)) * 2.2046), "0.####")
                TxtTotal.Text = Format((Convert.ToDouble(CDec(TxtTotalKG.Text)) * 2.2046), "0.####")
                TxtTFVerdeU.Text = Format((Convert.ToDouble(CDec(TxtTFVerdeUKG.Text)) * 2.2046), "0.####")

            Catch ex As Exception
                ' Any text that CDec can't convert ends up here. Boxes written before the failing
                ' conversion keep their new values.
                MessageBox.Show("Verifica la cantidad introducida.")
            End Try
        End If


    End Sub
    Private Sub TxtDesechoKG_TextChanged(sender As Object, e As EventArgs) Handles TxtDesechoKG.TextChanged

    End Sub

    ''' <summary>
    ''' Same select-all behaviour as the desecho box, for the trash kilograms.
    ''' </summary>
    Private Sub TxtBasuraKG_Click(sender As Object, e As EventArgs) Handles TxtBasuraKG.Click
        sender.selectAll()
    End Sub
    Private Sub TxtBasuraKG_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TxtBasuraKG.GotFocus
        'seleccionar getfocuse
        sender.SelectAll()
    End Sub
    ''' <summary>
    ''' Same Enter-to-Tab and digit filtering as the desecho box.
    ''' </summary>
    Private Sub TxtBasuraKG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBasuraKG.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True ' evitar que se mande a llamar al msgbox <enter>
            'enviar datos
            SendKeys.Send("{TAB}")
        End If
        Dim KeyAscii As Short = Asc(e.KeyChar)
        KeyAscii = NumerosDecimales(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub TxtBasuraKG_TextChanged(sender As Object, e As EventArgs) Handles TxtBasuraKG.TextChanged

    End Sub
    ''' <summary>
    ''' Same select-all behaviour for the green-return kilograms.
    ''' </summary>
    Private Sub TxtVerdeKG_Click(sender As Object, e As EventArgs) Handles TxtVerdeKG.Click
        sender.SelectAll()
    End Sub
    Private Sub TxtVerdeKG_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TxtVerdeKG.GotFocus
        'seleccionar getfocuse
        sender.SelectAll()
    End Sub
    ''' <summary>
    ''' Same Enter-to-Tab and digit filtering for the green-return kilograms.
    ''' </summary>
    Private Sub TxtVerdeKG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtVerdeKG.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True ' evitar que se mande a llamar al msgbox <enter>
            'enviar datos
            SendKeys.Send("{TAB}")
        End If
        Dim KeyAscii As Short = Asc(e.KeyChar)
        KeyAscii = NumerosDecimales(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub TxtVerdeKG_TextChanged(sender As Object, e As EventArgs) Handles TxtVerdeKG.TextChanged

    End Sub
    Private Sub TxtTFVerdeUKG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTFVerdeUKG.KeyPress

    End Sub

    Private Sub TxtTFVerdeUKG_TextChanged(sender As Object, e As EventArgs) Handles TxtTFVerdeUKG.TextChanged

    End Sub
End Class
