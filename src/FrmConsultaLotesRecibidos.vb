' Lets the user pick a reception (reciba) from those received between two typed dates and hands it
' to whichever form opened the picker. On load the range defaults to the first of the previous
' month through today, and the grid is filled at once; pressing Enter in the end date runs the
' query again. Each Reciba row in range gets its supplier name from Catalogo_Proveedores and
' becomes one grid row. Accepting, by button or double-click, reads the selected row and,
' depending on referencia, writes a summary into FrmPapeletas along with its pending bins, or into
' FrmReporteRecepcionYlavadoFruta, then closes.
Imports System.Data.SqlClient
Public Class FrmConsultaLotesRecibidos
    ''' <summary>
    ''' Per-row values from the Reciba reader; consulta_RecibaAvo overwrites them for each row, and
    ''' Aceptar reuses lote and fecha for the selected row.
    ''' </summary>
    Dim Ireciba As Integer = 0
    Dim IProveedor As Integer = 0
    Dim Ialmacen As Integer = 0
    Dim Korigen As Decimal = 0
    Dim Tproceso As Decimal = 0
    Dim devolucion As Decimal = 0
    Dim lote As String = ""
    Dim almacen As String = ""
    Dim producto As String = ""
    Dim SProveedor As String = ""
    Dim fecha As Date
    Dim Ibin As String = ""
    Dim pesada As Decimal = 0
    Dim diferencia As Decimal = 0
    Dim basura As Decimal = 0
    Dim Taprovechados As Decimal = 0


    Public Sub consulta_RecibaAvo()
        Dim Proveedor As String = ""
        Dim Idrecibas As Integer = 0
        ' Both masks are checked before anything else, so a half-typed date never reaches the Date
        ' conversions below and the current grid is left as it was.
        If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then
            MsgBox("Fecha no válida")
            Exit Sub
        End If
        ' Rebuilding the columns also empties the grid, so each query replaces the previous
        ' results instead of appending to them.
        formato_Reciba_avo()
        Dim cnR As New SqlConnection
        cnR.ConnectionString = conection
        ' The mask text is converted using the current culture. Incomplete or invalid dates are
        ' reported above, before any query runs.
        Dim IN1 As Date = MaskFInicio.Text
        Dim FN1 As Date = MaskFfin.Text
        cnR.Open()



        Dim comRecibaAvo As New SqlCommand("SELECT * FROM Reciba WHERE Fecha_Reciba_REC BETWEEN @inicio AND @fin", cnR)
        ' Both bounds are sent as yyyy/MM/dd text, and BETWEEN includes both ends, so receptions
        ' dated on the end day are listed.
        comRecibaAvo.Parameters.AddWithValue("@inicio", Format(IN1, "yyyy/MM/dd"))
        comRecibaAvo.Parameters.AddWithValue("@fin", Format(FN1, "yyyy/MM/dd"))
        Dim readerRecibaAvo As SqlDataReader = comRecibaAvo.ExecuteReader

        While readerRecibaAvo.Read
            Ireciba = readerRecibaAvo.Item(0)
            IProveedor = readerRecibaAvo.Item(1)
            lote = readerRecibaAvo.Item(2)
            fecha = readerRecibaAvo.Item(3)
            devolucion = readerRecibaAvo.Item(4)
            Tproceso = readerRecibaAvo.Item(5)
            ' Total used is the sum of columns 6 and 20; for example 120 and 30 give 150. Both raw
            ' values are also shown in their own grid columns.
            Taprovechados = CDec(readerRecibaAvo.Item(6)) + CDec(readerRecibaAvo.Item(20))

            ' A second connection is needed because readerRecibaAvo keeps cnR busy until its loop
            ' ends; without multiple active result sets, a second command on cnR would fail.
            Dim cnP As New SqlConnection
            cnP.ConnectionString = conection
            cnP.Open()
            Dim comP As New SqlCommand("SELECT * FROM Catalogo_Proveedores  WHERE Id_Proveedor = @proveedor", cnP)
            comP.Parameters.AddWithValue("@proveedor", IProveedor)
            Dim reader As SqlDataReader = comP.ExecuteReader

            While reader.Read
                SProveedor = reader.Item(1).ToString
            End While
            cnP.Close()
            ' Pads the id to four digits, so 27 becomes 0027; this padded text is what Aceptar
            ' later reads back from the grid.
            folio = String.Format("{0:0000}", Ireciba)
            ' Eight values fill the first eight columns in order: Tproceso under TOTAL ENTREGADOS,
            ' the sum under TOTAL APROVECHADOS, then columns 6 and 20. The ninth column is left
            ' blank.
            DatosRecibaAvo.Rows.Add(Format(fecha, "dd/MM/yyyy"), folio, lote, SProveedor, Tproceso, Taprovechados, readerRecibaAvo.Item(6), readerRecibaAvo.Item(20)) ' añade el registro al grid
        End While
        cnR.Close()
    End Sub

    Private Sub formato_Reciba_avo()

        DatosRecibaAvo.Columns.Clear()
        DatosRecibaAvo.Columns.Add("FECHA", "FECHA RECIBA")
        DatosRecibaAvo.Columns.Add("FR", "FOLIO RECIBA")
        DatosRecibaAvo.Columns.Add("LOTE", "No. LOTE")
        DatosRecibaAvo.Columns.Add("NOMBRE", "NOMBRE PROVEEDOR")
        DatosRecibaAvo.Columns.Add("CANTIDAD", "TOTAL ENTREGADOS")
        ' Several columns share the name CANTIDAD, so the code addresses grid columns by index
        ' rather than by name.
        DatosRecibaAvo.Columns.Add("CANTIDAD", "TOTAL APROVECHADOS")
        DatosRecibaAvo.Columns.Add("TOTAL", "MADURACION")
        DatosRecibaAvo.Columns.Add("CANTIDAD", "DIFERENCIA +/-")
        DatosRecibaAvo.Columns.Add("CANTIDAD", "MATERIA SECA (%)")

        DatosRecibaAvo.Columns(0).Width = 100
        DatosRecibaAvo.Columns(1).Width = 80
        DatosRecibaAvo.Columns(2).Width = 80
        DatosRecibaAvo.Columns(3).Width = 320
        DatosRecibaAvo.Columns(4).Width = 80
        DatosRecibaAvo.Columns(5).Width = 80
        DatosRecibaAvo.Columns(6).Width = 80

        DatosRecibaAvo.Columns(7).Width = 80
        DatosRecibaAvo.Columns(8).Width = 80

        DatosRecibaAvo.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosRecibaAvo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


    End Sub

    Private Sub FrmConsultaLotesRecibidos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    Private Sub FrmConsultaLotesRecibidos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Fecha2 As Date

        ' The default start is the first of the previous month. In January the current month is
        ' used instead, because Month - 1 would be 0 and the Date constructor would throw. For
        ' example, in March the range starts on the first of February.
        If Date.Now.Month > 1 Then
            Dim Fechaencontrada1 As New Date(Date.Now.Year, Date.Now.Month - 1, 1)
            MaskFInicio.Text = Format(Fechaencontrada1, "dd/MM/yyyy")
        Else
            Dim Fechaencontrada1 As New Date(Date.Now.Year, Date.Now.Month, 1)
            MaskFInicio.Text = Format(Fechaencontrada1, "dd/MM/yyyy")
        End If

        Fecha2 = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day) ' obtine la fecha de hoy'
        MaskFfin.Text = Format(Fecha2, "dd/MM/yyyy")

        ' Fills the grid immediately with the default range.
        consulta_RecibaAvo()
    End Sub

    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        If e.KeyCode = Keys.Enter Then
            consulta_RecibaAvo()
        End If
    End Sub

    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub


    Private Sub Aceptar()
        Dim proveedor As String = ""
        ' Nothing happens when the grid has no selected row, such as after a query that returned
        ' no receptions.
        If DatosRecibaAvo.CurrentRow Is Nothing Then Exit Sub
        ' referencia decides which calling form receives the selection.
        If referencia = "PAPELETAS" Then  '(2)
            fecha = DatosRecibaAvo.Item(0, DatosRecibaAvo.CurrentRow.Index).Value
            folio = DatosRecibaAvo.Item(1, DatosRecibaAvo.CurrentRow.Index).Value
            proveedor = DatosRecibaAvo.Item(3, DatosRecibaAvo.CurrentRow.Index).Value
            FrmPapeletas.TxtLote.Text = folio & "- " & fecha & "- " & proveedor
            FrmPapeletas.TxtLote.Enabled = False

            '----------------------CARGA LOS NUMERO DE BIN A CAPTURAR EN PROCESO DE LAVADO ----------------'

            Dim CnN As New SqlConnection
            CnN.ConnectionString = conection
            CnN.Open()
            ' Only bins whose Camara is 'NA' are offered; column 2 of each such row is added to
            ' FrmPapeletas.ComboBox1.
            Dim ComN As New SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso WHERE Id_Reciba  = @folio and Camara = 'NA'", CnN)
            ComN.Parameters.AddWithValue("@folio", CStr(folio))
            Dim ReaderN As SqlDataReader = ComN.ExecuteReader

            While ReaderN.Read
                FrmPapeletas.ComboBox1.Items.Add(ReaderN.Item(2))
            End While

            CnN.Close()
            '-----------------------------------------------------------------------------------------------'
        Else '(2)
            ' This branch identifies the reception by lot number instead of by folio.
            fecha = DatosRecibaAvo.Item(0, DatosRecibaAvo.CurrentRow.Index).Value
            folio = DatosRecibaAvo.Item(1, DatosRecibaAvo.CurrentRow.Index).Value
            lote = DatosRecibaAvo.Item(2, DatosRecibaAvo.CurrentRow.Index).Value
            proveedor = DatosRecibaAvo.Item(3, DatosRecibaAvo.CurrentRow.Index).Value
            FrmReporteRecepcionYlavadoFruta.TxtLote.Text = lote & "- " & fecha & "- " & proveedor '(1)
            FrmReporteRecepcionYlavadoFruta.TxtLote.Enabled = False
        End If '(1)
        ' Both branches close the picker once the target form has been filled.
        Me.Close()

    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        Aceptar()
    End Sub

    Private Sub DatosRecibaAvo_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosRecibaAvo.CellDoubleClick
        Aceptar()
    End Sub
End Class
