' Loads, numbers and lists production data for a packaging form. Every method opens its own
' SqlConnection from the shared conection string. Results go into form controls or shared fields
' (Iformula, formula, IProducto, porcentaje, foliobatch) rather than return values.
' consulta_presentaciones fills the presentation grid for the folio in LblFolio.
' consulta_folioproduccion proposes the next folio, and actualiza_folio stores whatever LblFolio
' then holds, so the read must come first. The two batch methods build a six-character code: the
' year digit, a three-digit day of year from DevolverDiaJuliano, and a two-digit daily sequence.
Partial Public Class FrmProduccionEnvasado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives the batch code built by consulta_folioFormula and consulta_folioPresentacion.
    ''' </summary>
    Friend WithEvents LblBatch As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Filled row by row in consulta_presentaciones, so its column order must match the 22 values
    ''' passed to Rows.Add.
    ''' </summary>
    Friend WithEvents DatosPresentaciones As System.Windows.Forms.DataGridView
    Friend WithEvents TxtFormula As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Lblpiezasmateriales As System.Windows.Forms.Label
    Friend WithEvents Lblpresentacionmateriales As System.Windows.Forms.Label
    Friend WithEvents GroupEncabezado As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonID As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonProduccion As System.Windows.Forms.RadioButton
    Private WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents LblPulpaUTotal As System.Windows.Forms.Label
    Private WithEvents Label39 As System.Windows.Forms.Label
    Private WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents LblAguacateULB As System.Windows.Forms.Label
    Friend WithEvents LblRendSIng As System.Windows.Forms.Label
    Private WithEvents Label77 As System.Windows.Forms.Label
    Private WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents LblRenCIng As System.Windows.Forms.Label
    Private WithEvents Label45 As System.Windows.Forms.Label
    Private WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents LblFoliodestupado As System.Windows.Forms.Label
    Friend WithEvents FechaProceso As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblTotalLbs As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents DTHInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTHFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Private WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Private WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents CmbTipoFruta As System.Windows.Forms.ComboBox

    Sub consulta_presentaciones()



        ' The database is queried only when the grid already has rows; an empty grid is just
        ' formatted.
        If DatosPresentaciones.RowCount > 0 Then
            Dim idproduccion As Integer = 0
            ' LblFolio text is converted to Integer implicitly, so "0012" becomes 12 and
            ' non-numeric text throws an InvalidCastException.
            idproduccion = LblFolio.Text
            LblFoliodestupado.Text = LblFoliodestupado.Text
            Call formato_Presentaciones()
            Dim conn As New SqlClient.SqlConnection
            conn.ConnectionString = conection
            conn.Open()
            Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM Detalle_PresentacionesProduccion where Id_Produccion = @idproduccion", conn)
            cmd.Parameters.AddWithValue("@idproduccion", idproduccion)
            Dim dr As SqlClient.SqlDataReader
            dr = cmd.ExecuteReader()
            ' Columns are read mostly by ordinal position, so the code depends on the column order
            ' of Detalle_PresentacionesProduccion. Iformula and formula end up holding the values
            ' of the last row read.
            While dr.Read()

                Iformula = dr(2)

                Dim Finicio As Date
                Dim Ffin As Date

                Dim InicioBano As Date
                Dim FinBano As Date


                formula = dr(3)
                ' A NULL in column 25, 26, 22 or 23 fails the conversion to Date and throws.
                Finicio = dr(25)
                Ffin = dr(26)

                InicioBano = dr(22)
                FinBano = dr(23)


                ' Times are shown as 24-hour HH:mm, for example 14:05. Column 14 of the grid is
                ' filled with an empty string, and NoMezcladora is the only column read by name.
                DatosPresentaciones.Rows.Add(dr(0), dr(3), dr(2), dr(6), dr(7), dr(21), dr(20), dr(8), dr(10), dr(9), dr(11), dr(16), dr(17), dr("NoMezcladora"), "", Format(Finicio, "HH:mm"), Format(Ffin, "HH:mm"), dr(27), Format(InicioBano, "HH:mm"), Format(FinBano, "HH:mm"), dr(24), dr(28))

            End While
            conn.Close()

            ' Ingredients and mixer status are loaded only on this branch, after the grid rows
            ' exist.
            Call consultaingredientes()
            Call consulta_Estatus_Mezcladora()
        Else
            Call formato_Presentaciones()
        End If
    End Sub

    ''' <summary>
    ''' Three chained lookups. The formula id comes from its name in TxtFormula, the product id from
    ''' the fixed name 'AGUACATE HASS', and porcentaje from column 3 of Detalle_Formulas for that
    ''' pair. When a lookup returns no row, its shared field keeps its previous value. When it
    ''' returns several rows, the last one wins.
    ''' </summary>
    Private Sub consulta_formula()
        'OBTIENE PORCENTAJE de base 
        Dim conn As New SqlClient.SqlConnection
        conn.ConnectionString = conection
        conn.Open()
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Formulas where Nombre_Formula = @formula", conn)
        cmd.Parameters.AddWithValue("@formula", TxtFormula.Text)
        Dim dr As SqlClient.SqlDataReader
        dr = cmd.ExecuteReader()
        While dr.Read()

            Iformula = dr(0)

        End While
        conn.Close()


        Dim conn1 As New SqlClient.SqlConnection
        conn1.ConnectionString = conection
        conn1.Open()
        Dim cmd1 As SqlClient.SqlCommand
        cmd1 = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = 'AGUACATE HASS'", conn1)
        Dim dr1 As SqlClient.SqlDataReader
        dr1 = cmd1.ExecuteReader()
        While dr1.Read()

            IProducto = dr1(0)

        End While
        conn1.Close()


        Dim conn2 As New SqlClient.SqlConnection
        conn2.ConnectionString = conection
        conn2.Open()
        Dim cmd2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = @idformula and Id_producto = @idproducto", conn2)
        ' Depends on Iformula and IProducto set by the two preceding queries, so the order of the
        ' three blocks matters.
        cmd2.Parameters.AddWithValue("@idformula", Iformula)
        cmd2.Parameters.AddWithValue("@idproducto", IProducto)

        Dim dr2 As SqlClient.SqlDataReader
        dr2 = cmd2.ExecuteReader()
        While dr2.Read()

            porcentaje = dr2(3)
        End While

        conn2.Close()


    End Sub

    ''' <summary>
    ''' The next folio is column 11 of Folios plus one, padded to four digits; a stored 11 shows as
    ''' "0012". With several rows the last one decides, and with none LblFolio is left unchanged.
    ''' </summary>
    Sub consulta_folioproduccion()
        Dim conn As New SqlClient.SqlConnection
        conn.ConnectionString = conection
        conn.Open()
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM Folios", conn)
        Dim dr As SqlClient.SqlDataReader
        dr = cmd.ExecuteReader()
        Dim Ifolio As Integer
        While dr.Read()
            Ifolio = dr(11) + 1

            LblFolio.Text = String.Format("{0:0000}", Ifolio)
        End While
        dr.Close()
        conn.Close()


    End Sub

    Sub actualiza_folio()

        Dim conn As New SqlClient.SqlConnection
        conn.ConnectionString = conection
        conn.Open()

        ' There is no WHERE clause, so every row of Folios receives the folio text currently in
        ' LblFolio.
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE Folios SET Folio_LotificacionProceso = @folio", conn)
        cmd.Parameters.AddWithValue("@folio", LblFolio.Text)

        cmd.ExecuteNonQuery()


        conn.Close()


    End Sub

    ''' <summary>
    ''' Builds the batch code for the formula in referenciaInteger on the FechaLotificacion date. If
    ''' that date and formula have no rows yet, the sequence starts at "01". Otherwise it continues
    ''' from the highest stored No_Batch.
    ''' </summary>
    Sub consulta_folioFormula()
        Dim Anio As String = ""
        Dim DiaJuliano As String = ""
        Dim NumBatch As String = "01"

        Dim folioUltimo As String = ""
        Dim losiguientefolio As Integer = 0
        Dim mifolio As String = ""
        Dim aniovigente As String = Date.Today.Year
        Dim sigfolio As Integer = 0

        Dim rowcount As Integer = 0
        Dim Fecha As Date = FechaLotificacion.Text


        Dim conn1 As New SqlClient.SqlConnection
        conn1.ConnectionString = conection
        conn1.Open()

        Dim cmd1 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT count(*) FROM  Detalle_PresentacionesProduccion where Fecha_Produccion = @fecha and Id_formula = @idformula", conn1)
        ' The date is sent as text formatted yyyy/MM/dd, not as a Date parameter.
        cmd1.Parameters.AddWithValue("@fecha", Format(Fecha, "yyyy/MM/dd"))
        cmd1.Parameters.AddWithValue("@idformula", referenciaInteger)
        rowcount = cmd1.ExecuteScalar()
        If rowcount = 0 Then
            NumBatch = "01"
        Else
            Dim conn2 As New SqlClient.SqlConnection
            conn2.ConnectionString = conection
            conn2.Open()
            Dim cmd2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT max(No_Batch) FROM  Detalle_PresentacionesProduccion where Fecha_Produccion = @fecha  and Id_formula = @idformula", conn1)
            cmd2.Parameters.AddWithValue("@fecha", Format(Fecha, "yyy/MM/dd"))
            cmd2.Parameters.AddWithValue("@idformula", referenciaInteger)
            Dim dr2 As SqlClient.SqlDataReader
            dr2 = cmd2.ExecuteReader()
            While dr2.Read()
                folioUltimo = dr2(0)

            End While
            conn2.Close()

            ' Characters 5–6 of the stored batch are its sequence. A last batch of "504503" gives
            ' "03", which becomes 4 and then "04". A sequence of 99 becomes "100", three
            ' characters with no padding.
            NumBatch = Mid(folioUltimo, 5, 2)
            NumBatch = CInt(NumBatch) + 1
            If Len(NumBatch) = 1 Then
                NumBatch = "0" + NumBatch


            End If
        End If


        conn1.Close()

        ' The year digit is the fourth character of today's four-digit year, not of Fecha's year.
        Anio = Mid(aniovigente, 4, 1)
        ' The day of year is left-padded to three digits: 7 becomes "007" and 45 becomes "045".
        DiaJuliano = DevolverDiaJuliano(Fecha)
        If Len(DiaJuliano) = 1 Then
            DiaJuliano = "00" + DiaJuliano
        ElseIf Len(DiaJuliano) = 2 Then
            DiaJuliano = "0" + DiaJuliano
        End If

        ' For example, year digit "5", day "045" and sequence "02" give "504502".
        foliobatch = Anio & DiaJuliano & NumBatch
        LblBatch.Text = foliobatch
    End Sub

    ''' <summary>
    ''' Same scheme as consulta_folioFormula. Existing batches are counted per presentation code in
    ''' codigopresentacion instead of per formula, so each presentation has its own daily sequence.
    ''' </summary>
    Sub consulta_folioPresentacion()
        Dim Anio As String = ""
        Dim DiaJuliano As String = ""
        Dim NumBatch As String = "01"

        Dim folioUltimo As String = ""
        Dim losiguientefolio As Integer = 0
        Dim mifolio As String = ""
        Dim aniovigente As String = Date.Today.Year
        Dim sigfolio As Integer = 0

        Dim rowcount As Integer = 0
        Dim Fecha As Date = FechaLotificacion.Text


        Dim conn1 As New SqlClient.SqlConnection
        conn1.ConnectionString = conection
        conn1.Open()

        Dim cmd1 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT count(*) FROM  Detalle_PresentacionesProduccion where Fecha_Produccion = @fecha and Codigo_Presentacion = @codigo", conn1)
        cmd1.Parameters.AddWithValue("@fecha", Format(Fecha, "yyyy/MM/dd"))
        cmd1.Parameters.AddWithValue("@codigo", codigopresentacion)
        rowcount = cmd1.ExecuteScalar()
        If rowcount = 0 Then
            NumBatch = "01"
        Else
            Dim conn2 As New SqlClient.SqlConnection
            conn2.ConnectionString = conection
            conn2.Open()
            Dim cmd2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT max(No_Batch) FROM  Detalle_PresentacionesProduccion where Fecha_Produccion = @fecha and Codigo_Presentacion = @codigo", conn1)
            cmd2.Parameters.AddWithValue("@fecha", Format(Fecha, "yyy/MM/dd"))
            cmd2.Parameters.AddWithValue("@codigo", codigopresentacion)
            Dim dr2 As SqlClient.SqlDataReader
            dr2 = cmd2.ExecuteReader()
            While dr2.Read()
                folioUltimo = dr2(0)

            End While
            conn2.Close()

            ' Same extraction as in consulta_folioFormula: positions 5–6 of the highest No_Batch,
            ' incremented and padded to two digits.
            NumBatch = Mid(folioUltimo, 5, 2)
            NumBatch = CInt(NumBatch) + 1
            If Len(NumBatch) = 1 Then
                NumBatch = "0" + NumBatch


            End If
        End If


        conn1.Close()

        ' As before, the year digit comes from today's date, not from Fecha.
        Anio = Mid(aniovigente, 4, 1)
        DiaJuliano = DevolverDiaJuliano(Fecha)
        If Len(DiaJuliano) = 1 Then
            DiaJuliano = "00" + DiaJuliano
        ElseIf Len(DiaJuliano) = 2 Then
            DiaJuliano = "0" + DiaJuliano
        End If

        foliobatch = Anio & DiaJuliano & NumBatch
        LblBatch.Text = foliobatch
    End Sub


    ''' <summary>
    ''' Rebuilds the order list with "NA" first. Each order follows as its Id padded to five digits,
    ''' " - ", then its number; Id 42 with number P-7 shows as "00042 - P-7".
    ''' </summary>
    Sub consulta_Pedidos()
        Me.CmbPedido.Items.Clear()
        Me.CmbPedido.Items.Add("NA")
        Dim conn As New SqlClient.SqlConnection
        conn.ConnectionString = conection
        conn.Open()
        ' Everything after -- is an SQL comment, so only orders whose Estatus is exactly
        ' INCOMPLETO are listed and rows with a NULL Estatus are left out.
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT Num_Pedido, Id_Pedido  FROM Pedidos where Estatus = 'INCOMPLETO' --or Estatus is null", conn)
        Dim dr As SqlClient.SqlDataReader
        dr = cmd.ExecuteReader()
        While dr.Read()


            Me.CmbPedido.Items.Add(String.Format("{0:00000}", dr(1)) & " - " & dr(0))
        End While
        conn.Close()

    End Sub

End Class
