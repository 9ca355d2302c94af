' Loads and saves the data behind the form's ripening screen from SQL Server. It fills the
' ripening grid with a run's bins, sets a receipt's status from its pending bins, and builds the
' next ripening folio for a lot. It reads the next run folio and writes it back, and clears the
' header and body boxes. It sets up the columns of the three grids, and opens the lot search
' dialog under the lot box. Each query opens its own connection from the shared `conection` string
' and closes it before the method returns.
Option Explicit On

Imports System.Net.Mail
Imports System.Math
Partial Public Class FormDestupado
    Inherits System.Windows.Forms.Form

    Private WithEvents Label23 As System.Windows.Forms.Label
    Private WithEvents Label10 As System.Windows.Forms.Label

#Region "FninTrabajo sobre columnas Datos_Muestras"

    ''' <summary>
    ''' Adds one row to Datos_Maduracion for each Detalle_BinCorrida record of the run in LblFolio.
    ''' The values go in the same order as the ten columns built by formato_maduracion, ending with
    ''' the hidden ID. Rows already in the grid stay, so the grid must be cleared first to avoid
    ''' duplicates. CInt throws if LblFolio is not numeric.
    ''' </summary>
    Sub consulta_bincorrida()

        Dim conn6 As New SqlClient.SqlConnection
        conn6.ConnectionString = conection
        conn6.Open()
        ' CONVERT with style 8 gives hh:mi:ss, and CHAR(5) keeps only "hh:mi", so 14:37:52 comes
        ' back as "14:37".
        Dim cmd1021B As New SqlClient.SqlCommand("SELECT Bin, LbsVerdes, LbsMaduros, LbsDiferiencia, Porcentaje, LbsMuestra, Temperatura, " & " CONVERT(CHAR(5), Hora_IniVaciado, 8)Hora_IniVaciado, CONVERT(CHAR(5), Hora_FinVaciado, 8)Hora_FinVaciado, Id_DetalleBinCorrida FROM Detalle_BinCorrida " & "where Id_Corrida = @IdCorrida", conn6)
        cmd1021B.Parameters.AddWithValue("@IdCorrida", CInt(LblFolio.Text))

        Dim REDE1B As SqlClient.SqlDataReader = cmd1021B.ExecuteReader()

        Do While REDE1B.Read()

            Datos_Maduracion.Rows.Add(REDE1B("Bin"), REDE1B("LbsVerdes"), REDE1B("LbsMaduros"), REDE1B("LbsDiferiencia"), REDE1B("Porcentaje"), REDE1B("LbsMuestra"), REDE1B("Temperatura"), REDE1B("Hora_IniVaciado"), REDE1B("Hora_FinVaciado"), REDE1B("Id_DetalleBinCorrida"))
        Loop
        conn6.Close()

    End Sub
#End Region


#Region "Estatus Reciba"


    Sub consulta_EstatusReciba()

        ' Column 0 of the selected lot row is the hidden ID column set up in formato_Lotes, and it
        ' is used as Id_Reciba. DatosLotes.CurrentRow must not be Nothing.
        folio = DatosLotes.Item(0, DatosLotes.CurrentRow.Index).Value


        Dim conn6 As New SqlClient.SqlConnection
        conn6.ConnectionString = conection
        conn6.Open()
        Dim cmd1021B As New SqlClient.SqlCommand("SELECT count(*) FROM Detalle_RecibaBinsProceso " & "where Id_Reciba = @IdReciba and Estatus = " & 0 & "", conn6)
        cmd1021B.Parameters.AddWithValue("@IdReciba", folio)

        Dim EstatusCorrida As Integer = cmd1021B.ExecuteScalar
        conn6.Close()


        ' The receipt's status follows its pending bins. If no bin has Estatus 0, Reciba.Estatus
        ' becomes 1; if, for example, 3 are still at 0, it becomes 0.
        If EstatusCorrida = 0 Then

            Dim conn6B As New SqlClient.SqlConnection
            conn6B.ConnectionString = conection
            conn6B.Open()
            Dim cmd3B As New SqlClient.SqlCommand("UPDATE Reciba SET Estatus = " & 1 & " where Id_Reciba=@IdReciba", conn6B)
            cmd3B.Parameters.AddWithValue("@IdReciba", folio)
            cmd3B.ExecuteNonQuery()
            conn6B.Close()
        Else
            Dim conn6B As New SqlClient.SqlConnection
            conn6B.ConnectionString = conection
            conn6B.Open()
            Dim cmd3B As New SqlClient.SqlCommand("UPDATE Reciba SET Estatus = " & 0 & " where Id_Reciba=@IdReciba", conn6B)
            cmd3B.Parameters.AddWithValue("@IdReciba", folio)
            cmd3B.ExecuteNonQuery()
            conn6B.Close()
        End If

    End Sub
#End Region


#Region "limpiaencabezado y cajas"
    ''' <summary>
    ''' Resets the header totals and loss boxes to "0", with LblBin blank. limpiacajascuerpo instead
    ''' shows "-" in LblBin and "0.00" in LblVerdes.
    ''' </summary>
    Private Sub limpiaencabezado()
        LblBin.Text = ""
        LblVerdes.Text = "0"
        txtMaduros.Text = "0"

        LblDifT.Text = "0"
        LblPorcentajeT.Text = "0"
        LblFVerdeDevT.Text = "0"
        LblMadurosT.Text = "0"


        LblKgsMaduros.Text = "0"
        LblKgsVerdes.Text = "0"
        LblKgsDif.Text = "0"
        LblPorcentajeDeshi.Text = "0"

        TxtDif.Text = "0"
        TxtProcentajeDesh.Text = "0"

    End Sub

    Private Sub limpiacajascuerpo()
        LblBin.Text = "-"
        LblVerdes.Text = "0.00"
        txtMaduros.Text = "0"
        TxtFirmeza.Text = "0"
        TxtDif.Text = "0"
        TxtProcentajeDesh.Text = "0"
    End Sub
    ''' <summary>
    ''' Besides zeroing the totals, it rebuilds the bins grid through formato_BinsProceso, which
    ''' also sets LblTotalBinsLote back to "0", and it enables BtnGuardar.
    ''' </summary>
    Private Sub limpiacajas()
        LblMadurosT.Text = "0"
        LblBasuraT.Text = "0"
        LblDesechoT.Text = "0"
        TxtKgsOrigenFruta.Text = ""
        formato_BinsProceso()
        BtnGuardar.Enabled = True

    End Sub

    Public Sub bloquear_encabezado()
        BtnGuardar.Enabled = False
    End Sub
    Public Sub desbloquear_encabezado()
        BtnGuardar.Enabled = True
    End Sub
    Public Sub bloquear_cuerpo()
        BtnGuardar.Enabled = True
    End Sub
    Public Sub desbloquear_cuerpo()
        BtnGuardar.Enabled = False
    End Sub

#End Region



#Region "Folio de la producion"

    ''' <summary>
    ''' Builds the next ripening folio as lote &amp; "-R" &amp; n. It reads column 2 of each bin row
    ''' for the receipt whose Id_Reciba equals LblFolio. If lote is 8 characters, "LOTE0001-R1" has
    ''' "R" at position 10 and "1" at 11, so the result is "LOTE0001-R2". Everything from position 11
    ''' on is read as the number.
    ''' </summary>
    Private Sub consulta_folioverde()

        Dim vardato1 As Integer
        Dim vardato0 As String
        Dim GuardFolio As Integer = 1
        Dim contador As Integer = 0
        Dim folioVB As String = ""

        ' The label and textbox text is converted implicitly, so a non-numeric folio throws here.
        contador = LblFolio.Text
        lote = Txtlote.Text
        vardato1 = 0

        Dim conn6BINS As New SqlClient.SqlConnection
        conn6BINS.ConnectionString = conection
        conn6BINS.Open()
        Dim bins As New SqlClient.SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso " & "where Id_Reciba = @IdReciba", conn6BINS)
        bins.Parameters.AddWithValue("@IdReciba", contador)
        Dim rede1 As SqlClient.SqlDataReader = bins.ExecuteReader()
        ' Each bin row overwrites FolioVerde, so the last row read decides the result. If the
        ' receipt has no bins, FolioVerde keeps whatever value it held before.
        Do While rede1.Read()

            folioVB = rede1(2)
            vardato0 = Mid(folioVB, 10, 1)

            If vardato0 = "R" Then
                GuardFolio = Mid(folioVB, 11)
                GuardFolio = GuardFolio + 1
                FolioVerde = lote & "-R" & GuardFolio
                vardato1 = 1
            Else
                ' If the row has no "R" at position 10, GuardFolio still holds its last value: 1
                ' if no "R" row came before, otherwise the number after the earlier increment.
                FolioVerde = lote & "-R" & GuardFolio
            End If
        Loop

        conn6BINS.Close()

    End Sub
#End Region


#Region "Folio de producción para las corridas"

    Sub consulta_corrida()

        Dim FolioProduccion As Integer

        Dim conn6 As New SqlClient.SqlConnection
        conn6.ConnectionString = conection
        conn6.Open()
        ' Every row of Folios is read, so the last row decides LblFolio. The value is taken from
        ' the column at index 10.
        Dim cmd1021B As New SqlClient.SqlCommand("SELECT * FROM Folios", conn6)
        Dim REDE1B As SqlClient.SqlDataReader = cmd1021B.ExecuteReader()

        Do While REDE1B.Read()
            ' The stored counter is incremented and padded to four digits, so 41 becomes 42 and
            ' shows as "0042". Nothing is saved here; actualiza_folio writes the label back later.
            FolioProduccion = REDE1B(10) + 1

            LblFolio.Text = String.Format("{0:0000}", FolioProduccion)
        Loop
        REDE1B.Close()
        conn6.Close()

    End Sub
#End Region

#Region "Actualiza folio de producción"
    Public Sub actualiza_folio()

        Dim conn5 As New SqlClient.SqlConnection
        conn5.ConnectionString = conection
        conn5.Open()
        ' The UPDATE has no WHERE clause, so every row in Folios gets the label's text. This is
        ' the value consulta_corrida shows and later reads back as the last used folio.
        Dim cmd3 As New SqlClient.SqlCommand("UPDATE Folios SET Folio_Corrida= @FolioCorrida", conn5)
        cmd3.Parameters.AddWithValue("@FolioCorrida", LblFolio.Text)
        cmd3.ExecuteNonQuery()
        conn5.Close()

    End Sub

#End Region


#Region "Trabajo sobre las Columnas del Grid"

    ''' <summary>
    ''' The column order here must match the Rows.Add call in consulta_bincorrida. Columns share
    ''' names like "KG", so code has to use column indexes.
    ''' </summary>
    Private Sub formato_maduracion()

        With Datos_Maduracion

            .Columns.Clear()
            .Columns.Add("PRODUCTO", "BIN")
            .Columns.Add("KG", "PESO F. VERDE (LBS)")
            .Columns.Add("KG", "PESO F. MADURA (LBS)")
            .Columns.Add("KG", "PERDIDA PESO (LBS)")
            .Columns.Add("KG", "PERDIDA PESO (%")
            .Columns.Add("KG", "FIRMEZA")
            .Columns.Add("KG", "TEMP(°C)")
            .Columns.Add("KG", "HORA INICIO")
            .Columns.Add("KG", "HORA FIN")
            .Columns.Add("ID", "ID")

            .Columns(0).Width = 100
            .Columns(1).Width = 100
            .Columns(2).Width = 100
            .Columns(3).Width = 100
            .Columns(4).Width = 100
            .Columns(5).Width = 100
            .Columns(6).Width = 80
            .Columns(7).Width = 100
            .Columns(8).Width = 100
            ' The ID column stays hidden but still holds Id_DetalleBinCorrida for each row.
            .Columns(9).Visible = False

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'Alineo las cabeceras
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'Alineo todo el grid
            .RowHeadersVisible = False
            .Columns(0).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(1).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
        End With

    End Sub

    Private Sub formato_BinsProceso()

        With DatosBinsProceso


            ' The button column is built before the existing columns are cleared. It is then
            ' inserted at index 4, which is valid only after the four text columns are added.
            Dim btnImprimir As New DataGridViewButtonColumn With {
            .Name = "IMPRIMIR",
            .HeaderText = "IMPRIMIR"}

            .Columns.Clear()

            .Columns.Add("PRODUCTO", "No. BIN")
            .Columns.Add("P2", "PESO F VERDE (LBS)")
            .Columns.Add("PRODUCTO", "CAMARA")
            .Columns.Add("PRODUCTO", "IdBin")

            'Insertar la columna del boton
            .Columns.Insert(4, btnImprimir)

            .Columns(0).Width = 100
            .Columns(1).Width = 100
            .Columns(2).Width = 170
            .Columns(4).Width = 70

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'Alineo las cabeceras
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'Alineo todo el grid
            .RowHeadersVisible = False

            ' LblTotalBinsLote goes back to "0" each time the grid is rebuilt, so the bin count
            ' starts again with an empty grid.
            LblTotalBinsLote.Text = "0"

        End With


    End Sub
    Private Sub formato_Lotes()

        With DatosLotes

            .Columns.Clear()
            .Columns.Add("ID", "ID")
            .Columns.Add("PRODUCTO", "LOTE")
            .Columns.Add("P2", "TOTAL DEL LOTE (LBS)")
            .Columns.Add("KG", "Σ F. VERDE (LBS)")
            .Columns.Add("KG", "Σ F. MADURA (LBS)")
            .Columns.Add("KG", "Σ PERDIDA PESO (LBS)")
            .Columns.Add("KG", "% PERDIDA PESO (%)")
            .Columns.Add("KG", "DESECHO DESTUPADO (LBS)")
            .Columns.Add("KG", "DESECHO PRODUCCION (LBS)")
            .Columns.Add("KG", "DESECHO TUPO (LBS)")
            .Columns.Add("KG", "DEV. F. VERDE (LBS)")
            .Columns.Add("KG", "DEV. F. MAD. PRODUCCION")
            .Columns.Add("KG", "DEV. F. MAD. PLANEACION")
            .Columns.Add("KG", "DESECHO CALIDAD (LBS)")
            .Columns.Add("KG", "F. MADURA UTILIZADA (LBS)")
            .Columns.Add("KG", "F. VERDE UTILIZADA (LBS)")

            ' Hidden, the ID column stays readable as column 0 (a width of 0 is below MinimumWidth and throws).
            .Columns(0).Visible = False
            .Columns(1).Width = 95
            .Columns(2).Width = 105
            .Columns(3).Width = 85
            .Columns(4).Width = 85
            .Columns(5).Width = 85
            .Columns(6).Width = 85
            .Columns(7).Width = 85
            .Columns(8).Width = 85
            .Columns(9).Width = 85
            .Columns(10).Width = 85
            .Columns(11).Width = 85
            .Columns(12).Width = 85
            .Columns(13).Width = 85
            .Columns(14).Width = 85

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'Alineo las cabeceras
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'Alineo todo el grid
            .RowHeadersVisible = False
            .Columns(0).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(1).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(2).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True

        End With


    End Sub

#End Region


    ''' <summary>
    ''' DatePicker formats are set before the grids. consulta_corrida runs next and fills LblFolio
    ''' with the next run folio before the lot and ripening grids are built.
    ''' </summary>
    Private Sub FormDestupado_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        DTHInicio.CustomFormat = 8
        DTHFin.CustomFormat = 8

        ' The "HH:mm" format replaces the earlier assignment. With ShowUpDown, the pickers edit a
        ' time of day with a spin control instead of a calendar.
        DTHInicio.CustomFormat = "HH:mm"
        DTHFin.CustomFormat = "HH:mm"

        DTHInicio.ShowUpDown = True
        DTHFin.ShowUpDown = True

        formato_BinsProceso()
        consulta_corrida()
        formato_Lotes()
        formato_maduracion()
        BtnGuardar.Enabled = True
        control = False


    End Sub

#Region ""

    Private Sub GroupBox4_Enter(sender As Object, e As EventArgs) Handles GroupBox4.Enter

    End Sub

    Private Sub BtnBuscarLote_Click(sender As Object, e As EventArgs) Handles BtnBuscarLote.Click


        ' These flags are set before the dialog opens, so FrmBuscar can use them to know it is
        ' searching lots.
        Buscar = "LOTES"
        BusquedaProducto = "LOTES"

        Dim p As New Point
        ' Txtlote's location is taken relative to GroupBox3 and converted to screen coordinates.
        ' The dialog opens 5 pixels to the left of the textbox and just below its bottom edge.
        p = Me.GroupBox3.PointToScreen(New Point With {
                                       .X = Txtlote.Location.X - 5,
                                       .Y = Txtlote.Location.Y + Txtlote.Size.Height})

        FrmBuscar.StartPosition = FormStartPosition.Manual
        FrmBuscar.Location = p
        ' ShowDialog blocks until the search form closes, and the form is disposed right after.
        FrmBuscar.ShowDialog()
        FrmBuscar.Dispose()

    End Sub

#End Region


End Class
