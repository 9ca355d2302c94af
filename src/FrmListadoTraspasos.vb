''' <summary>
''' Lists PT transfers for a date range and opens one for editing or starts a new one. The shared
''' referencia value picks which of four header tables is read on refresh and which detail table is
''' read on edit, and it also sets the title on load. Load fills the date range and calls
''' consulta_Traspasos, which rebuilds the grid columns through formato_Salidas before adding one
''' row per transfer; pressing Enter in the end date box runs it again. Double-clicking a row opens
''' FrmTraspasosPT modally, filled with that transfer's header and detail rows, and the New button
''' opens the same form with its type preset.
''' </summary>
Public Class FrmListadoTraspasos

    Dim Ireciba As Integer = 0
    Dim IProveedor As Integer = 0
    Dim Ialmacen As Integer = 0
    Dim Korigen As Decimal = 0
    Dim Tproceso As Decimal = 0
    Dim desecho As Decimal = 0
    ''' <summary>
    ''' fecha and observaciones are overwritten for each row read in consulta_Traspasos, and lote
    ''' for each detail row read on double-click; they keep only the last value read.
    ''' </summary>
    Dim lote As String = ""
    Dim observaciones As String = ""
    Dim producto As String = ""
    Dim SProveedor As String = ""
    Dim fecha As DateTime
    Dim Ibin As String = ""
    Dim pesada As Decimal = 0
    Dim diferencia As Decimal = 0
    Public Sub consulta_Traspasos()
        ' FrmTraspasosPT refreshes this list after each change; opened from Traspasos a I+D, this
        ' list was never opened and has no dates to list by.
        If Not IsHandleCreated Then Exit Sub

        Dim caja As String
        caja = ""
        Dim folio As Integer
        folio = 0
        ' An incomplete or impossible date leaves the list as it is.
        If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then Exit Sub
        'Limpiamos el datagrid

        formato_Salidas()

        'Capturamos las fechas y realizamos la consulta filtrada por fechas

        Dim fechaini As Date
        Dim fechafin As Date

        'Campturamos las fechas
        fechaini = MaskFInicio.Text
        ' Both dates convert from the mask text using the current culture, so the text must read
        ' as dd/MM/yyyy, as the load step fills it.
        fechafin = MaskFfin.Text

        'Creamos la conexion con la base de datos

        'FILTRAMOS LA CONSULTA POR EL TIPO DE TRASPASO EN EL MENÚ
        If referencia = "REPROCESO" Or referencia = "REPROCESO ENV. A CAMARAS" Then
            ' Each of the four branches reads a different table, but all give the grid the same
            ' five values. If referencia matches none of the groups, the grid keeps its new
            ' headers and gets no rows.
            Dim conexion As New SqlClient.SqlConnection
            conexion.ConnectionString = conection

            Try
            conexion.Open()
            ' BETWEEN includes both ends, so transfers dated on the start or end day are listed.
            ' The dates are sent as yyyy/MM/dd text rather than in the dd/MM/yyyy form of the
            ' boxes.
            Dim consulta As New SqlClient.SqlCommand("SELECT * FROM TraspasosPT WHERE Fecha BETWEEN '" & Format(fechaini, "yyyy/MM/dd") & "' AND '" & _
                                                     Format(fechafin, "yyyy/MM/dd") & "'", conexion)
            Dim lector As SqlClient.SqlDataReader
            lector = consulta.ExecuteReader
            While lector.Read = True
                ' The table is read by position: column 1 is the folio, 2 the date, 3 the concept
                ' and 4 the observations. The conversions to Integer and Date fail on a null
                ' value.
                folio = lector.Item(1)
                caja = lector.Item(3)
                fecha = lector.Item(2)
                observaciones = lector.Item(4)
                ' The values go in the column order set by formato_Salidas: hidden ID, date
                ' reformatted as dd/MM/yyyy, folio, concept and observations.
                Datos_Salidas.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), folio, caja, observaciones)
            End While
            Finally
                conexion.Close()
            End Try
        ElseIf referencia = "PULPA" Or referencia = "PULPA ENV. A CAMARAS" Then


            Dim conexion As New SqlClient.SqlConnection
            conexion.ConnectionString = conection

            conexion.Open()
            Dim consulta As New SqlClient.SqlCommand("SELECT * FROM TraspasosPulpaPT WHERE Fecha BETWEEN '" & Format(fechaini, "yyyy/MM/dd") & "' AND '" & _
                                                     Format(fechafin, "yyyy/MM/dd") & "'", conexion)
            Dim lector As SqlClient.SqlDataReader
            lector = consulta.ExecuteReader
            While lector.Read = True
                folio = lector.Item(1)
                caja = lector.Item(3)
                fecha = lector.Item(2)
                observaciones = lector.Item(4)
                Datos_Salidas.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), folio, caja, observaciones)
            End While
            conexion.Close()
        ElseIf referencia = "PIEZAS SOBRANTES" Or referencia = "PZAS SOBRANTES" Then


            Dim conexion As New SqlClient.SqlConnection
            conexion.ConnectionString = conection

            conexion.Open()
            Dim consulta As New SqlClient.SqlCommand("SELECT * FROM TraspasosSobrantesPT WHERE Fecha BETWEEN '" & Format(fechaini, "yyyy/MM/dd") & "' AND '" & _
                                                     Format(fechafin, "yyyy/MM/dd") & "'", conexion)
            Dim lector As SqlClient.SqlDataReader
            lector = consulta.ExecuteReader
            While lector.Read = True
                folio = lector.Item(1)
                caja = lector.Item(3)
                fecha = lector.Item(2)
                observaciones = lector.Item(4)
                Datos_Salidas.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), folio, caja, observaciones)
            End While
            conexion.Close()
        ElseIf referencia = "REPROCESO 2" Then
            Dim conexion As New SqlClient.SqlConnection
            conexion.ConnectionString = conection

            conexion.Open()
            Dim consulta As New SqlClient.SqlCommand("SELECT * FROM TraspasosReproceso2PT WHERE Fecha BETWEEN '" & Format(fechaini, "yyyy/MM/dd") & "' AND '" & _
                                                     Format(fechafin, "yyyy/MM/dd") & "'", conexion)
            Dim lector As SqlClient.SqlDataReader
            lector = consulta.ExecuteReader
            While lector.Read = True
                folio = lector.Item(1)
                caja = lector.Item(3)
                fecha = lector.Item(2)
                observaciones = lector.Item(4)
                Datos_Salidas.Rows.Add(lector.Item(0), Format(fecha, "dd/MM/yyyy"), folio, caja, observaciones)
            End While
            conexion.Close()
        End If

    End Sub
    ''' <summary>
    ''' Clearing the columns also drops every row, so each call starts the grid empty before a query
    ''' refills it.
    ''' </summary>
    Private Sub formato_Salidas()
        'Limpiamos el grid
        Datos_Salidas.Columns.Clear()

        'Definimos las columnas del Grid 

        Datos_Salidas.Columns.Add("ID", "ID")
        Datos_Salidas.Columns.Add("FECHA", "FECHA TRASPASO")
        Datos_Salidas.Columns.Add("SALIDA", "FOLIO TRASPASO")
        Datos_Salidas.Columns.Add("CON", "CONCEPTO")
        Datos_Salidas.Columns.Add("ALMACEN", "OBSERVACIONES")


        ' The ID stays in the hidden first column so that it is kept with the row without being
        ' shown.
        Datos_Salidas.Columns(0).Visible = False
        Datos_Salidas.Columns(1).Width = 120
        Datos_Salidas.Columns(2).Width = 120
        Datos_Salidas.Columns(3).Width = 120
        Datos_Salidas.Columns(4).Width = 350
        Datos_Salidas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Salidas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    End Sub
    Private Sub FrmListadoTraspasos_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        'Titulo
        'FILTRAMOS LA CONSULTA POR EL TIPO DE TRASPASO EN EL MENÚ
        If referencia = "REPROCESO" Or referencia = "REPROCESO ENV. A CAMARAS" Then
            Label2.Text = "LISTADO DE TRASPASOS PT A PRODUCCION - REPROCESO 1"
        ElseIf referencia = "REPROCESO 2" Then
            Label2.Text = "LISTADO DE TRASPASOS PT A PRODUCCION - REPROCESO 2"
        ElseIf referencia = "PULPA" Or referencia = "PULPA ENV. A CAMARAS" Then
            Label2.Text = "LISTADO DE TRASPASOS PT A PRODUCCION - PULPA 100%"
        ElseIf referencia = "PIEZAS SOBRANTES" Or referencia = "PZAS SOBRANTES" Then
            Label2.Text = "LISTADO DE TRASPASOS PT A PRODUCCION - PIEZAS SOBRANTES"

        End If


        'Fecha inicial sera el primer dia del mes anterior
        If Date.Now.Month > 1 Then
            ' The start is the first day of the previous month. On 15 March the range is 01/03 of
            ' February to 15/03, that is 01/02 to 15/03. In January, Month - 1 would be 0, which
            ' New Date rejects, so the start becomes 1 January of the current year.
            Dim Fechainicio As Date = New Date(Date.Now.Year, Date.Now.Month - 1, 1)
            MaskFInicio.Text = Format(Fechainicio, "dd/MM/yyyy")
        Else
            Dim Fechainicio As Date = New Date(Date.Now.Year, Date.Now.Month, 1)
            MaskFInicio.Text = Format(Fechainicio, "dd/MM/yyyy")
        End If


        'Fecha final sera el dia de hoy
        Dim Fechafin As Date = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        Dim fechaenletras As String = Date.Now.ToLongDateString
        ' The end is today with no time part, written in the same dd/MM/yyyy form that
        ' consulta_Traspasos reads back.
        MaskFfin.Text = Format(Fechafin, "dd/MM/yyyy")

        ' The handle already exists during Load, so this first call is not stopped by the
        ' IsHandleCreated check.
        consulta_Traspasos()

    End Sub

    Private Sub Datos_Salidas_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Salidas.CellContentClick

    End Sub

    Private Sub Datos_Salidas_CellErrorTextChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Salidas.CellErrorTextChanged

    End Sub

    Private Sub Datos_Salidas_DoubleClick(sender As Object, e As System.EventArgs) Handles Datos_Salidas.DoubleClick
        ' Double-clicking an empty grid leaves CurrentRow as Nothing, so nothing opens.
        If Datos_Salidas.CurrentRow Is Nothing Then
            Exit Sub
        End If
        Dim folio As Integer = 0
        ' The shared Seleccion flag becomes "EDITAR" even when the capture grid already has rows
        ' and no form is opened.
        Seleccion = "EDITAR"
        'DECLARAMOS VARIABLES PARA EL GRID DE COMPRAR
        Dim ID As Integer = 0
        Dim componente As String = ""
        Dim idverdura As Integer = 0
        Dim codigoverdura As String = ""
        Dim Kilogramos As Decimal = 0
        Dim Cantidad As Decimal = 0
        Dim fecha_caducidad As Date
        Dim id_comprado As Integer = 0
        Dim id_salidas As Integer = 0
        Dim codigo As String = ""

        Dim datosfrmTra As FrmTraspasosPT

        ' FrmTraspasosPT here is the project's default instance. Changes made through datosfrmTra
        ' are therefore seen by any other code that uses FrmTraspasosPT.
        datosfrmTra = FrmTraspasosPT

        ' The form is opened only when its capture grid has no rows. If rows are already there,
        ' the double-click does nothing beyond setting Seleccion.
        If datosfrmTra.Datos_CapturaSalida.RowCount < 1 Then
            ' The form opens modally, and its Load, run by ShowDialog, clears the boxes, formats
            ' the grid and sets a new folio, today's date and the new-transfer buttons; the row is
            ' loaded by a Load handler added here, which runs after that.
            AddHandler datosfrmTra.Load, Sub()
                ' The handler reads CurrentRow when Load runs. ShowDialog is modal, so the
                ' selected row cannot change before then.
                datosfrmTra.FechaSalida.Text = Datos_Salidas.Item(1, Datos_Salidas.CurrentRow.Index).Value
                datosfrmTra.TxtFolio.Text = String.Format("{0:000}", Datos_Salidas.Item(2, Datos_Salidas.CurrentRow.Index).Value)
                ' The folio is padded as text and then stored back as an Integer. Folio 7 shows as
                ' "007" in TxtFolio, while folio holds 7, so the detail query uses Id_Traspaso =
                ' 7.
                folio = String.Format("{0:000}", Datos_Salidas.Item(2, Datos_Salidas.CurrentRow.Index).Value)
                datosfrmTra.CmbTipoTraspaso.Text = Datos_Salidas.Item(3, Datos_Salidas.CurrentRow.Index).Value
                datosfrmTra.TxtObservaciones.Text = Datos_Salidas.Item(4, Datos_Salidas.CurrentRow.Index).Value
                ' The shared referencia takes the clicked row's concept. It picks the detail table
                ' below, and it stays changed for later refreshes and for the New button.
                referencia = Datos_Salidas.Item(3, Datos_Salidas.CurrentRow.Index).Value

                'LLENAMOS EL GRID CON LOS DETALLES DE PT
                If referencia = "REPROCESO" Or referencia = "REPROCESO ENV. A CAMARAS" Then


                    Dim conexioncb As New SqlClient.SqlConnection
                    conexioncb.ConnectionString = conection
                    Try
                    conexioncb.Open()
                    ' The detail rows are matched to the header through Id_Traspaso, using the
                    ' folio, not the hidden ID.
                    Dim consultacb As New SqlClient.SqlCommand("SELECT * FROM Detalle_TraspasosPT where Id_Traspaso = " & folio & "", conexioncb)
                    Dim lectorcb As SqlClient.SqlDataReader
                    lectorcb = consultacb.ExecuteReader
                    While lectorcb.Read = True

                        id_comprado = lectorcb.Item(0)
                        id_salidas = lectorcb.Item(7)
                        codigopresentacion = lectorcb.Item(2)
                        Presentacion = lectorcb.Item(3)
                        lote = lectorcb.Item(4)
                        Kilogramos = lectorcb.Item(5)
                        Cantidad = lectorcb.Item(6)

                        ' Each detail row is added in this order: column 7, code, presentation,
                        ' lot, kilograms, quantity, column 11 and column 0. The indexes rely on
                        ' the column order of the table, because the query selects every column.
                        datosfrmTra.Datos_CapturaSalida.Rows.Add(id_salidas, codigopresentacion, Presentacion, lote, Kilogramos,
                                                                    Cantidad, lectorcb.Item(11), lectorcb.Item(0))
                    End While
                    Finally
                        conexioncb.Close()
                    End Try
                ElseIf referencia = "PULPA" Or referencia = "PULPA ENV. A CAMARAS" Then

                    Dim conexioncb As New SqlClient.SqlConnection
                    conexioncb.ConnectionString = conection
                    conexioncb.Open()
                    ' The pulpa details come from their own table, but they are read by the same
                    ' positions as the other three groups.
                    Dim consultacb As New SqlClient.SqlCommand("SELECT * FROM Detalle_TraspasosPTPulpa where Id_Traspaso = " & folio & "", conexioncb)
                    Dim lectorcb As SqlClient.SqlDataReader
                    lectorcb = consultacb.ExecuteReader
                    While lectorcb.Read = True

                        id_comprado = lectorcb.Item(0)
                        id_salidas = lectorcb.Item(7)
                        codigopresentacion = lectorcb.Item(2)
                        Presentacion = lectorcb.Item(3)
                        lote = lectorcb.Item(4)
                        Kilogramos = lectorcb.Item(5)
                        Cantidad = lectorcb.Item(6)
                        datosfrmTra.Datos_CapturaSalida.Rows.Add(id_salidas, codigopresentacion, Presentacion, lote, Kilogramos,
                                                                    Cantidad, lectorcb.Item(11), lectorcb.Item(0))
                    End While
                    conexioncb.Close()

                ElseIf referencia = "PIEZAS SOBRANTES" Or referencia = "PZAS SOBRANTES" Then


                    Dim conexioncb As New SqlClient.SqlConnection
                    conexioncb.ConnectionString = conection
                    conexioncb.Open()
                    ' The sobrantes group reads its own detail table with the same layout.
                    Dim consultacb As New SqlClient.SqlCommand("SELECT * FROM Detalle_TraspasosSobrantesPT where Id_Traspaso = " & folio & "", conexioncb)
                    Dim lectorcb As SqlClient.SqlDataReader
                    lectorcb = consultacb.ExecuteReader
                    While lectorcb.Read = True

                        id_comprado = lectorcb.Item(0)
                        id_salidas = lectorcb.Item(7)
                        codigopresentacion = lectorcb.Item(2)
                        Presentacion = lectorcb.Item(3)
                        lote = lectorcb.Item(4)
                        Kilogramos = lectorcb.Item(5)
                        Cantidad = lectorcb.Item(6)
                        datosfrmTra.Datos_CapturaSalida.Rows.Add(id_salidas, codigopresentacion, Presentacion, lote, Kilogramos,
                                                                    Cantidad, lectorcb.Item(11), lectorcb.Item(0))
                    End While
                    conexioncb.Close()
                ElseIf referencia = "REPROCESO 2" Then

                    Dim conexioncb As New SqlClient.SqlConnection
                    conexioncb.ConnectionString = conection
                    conexioncb.Open()
                    ' REPROCESO 2 has its own detail table, read by the same positions.
                    Dim consultacb As New SqlClient.SqlCommand("SELECT * FROM Detalle_TraspasosPTReproceso2 where Id_Traspaso = " & folio & "", conexioncb)
                    Dim lectorcb As SqlClient.SqlDataReader
                    lectorcb = consultacb.ExecuteReader
                    While lectorcb.Read = True

                        id_comprado = lectorcb.Item(0)
                        id_salidas = lectorcb.Item(7)
                        codigopresentacion = lectorcb.Item(2)
                        Presentacion = lectorcb.Item(3)
                        lote = lectorcb.Item(4)
                        Kilogramos = lectorcb.Item(5)
                        Cantidad = lectorcb.Item(6)
                        datosfrmTra.Datos_CapturaSalida.Rows.Add(id_salidas, codigopresentacion, Presentacion, lote, Kilogramos,
                                                                    Cantidad, lectorcb.Item(11), lectorcb.Item(0))
                    End While
                    conexioncb.Close()
                End If
                ' In editing mode saving is turned off and the transfer type cannot be changed,
                ' while adding, removing and searching for products stay available.
                datosfrmTra.BtnGuardar.Enabled = False
                datosfrmTra.BtnBuscarProducto.Enabled = True
                datosfrmTra.BtnQuitar.Enabled = True
                datosfrmTra.BtnAgregar.Enabled = True
                datosfrmTra.CmbTipoTraspaso.Enabled = False
            End Sub
            datosfrmTra.ShowDialog()
            ' The next opening gets a fresh form, as it did when this one was modeless.
            datosfrmTra.Dispose()
        End If
        ' Only the local reference is cleared here. Any default instance is released by Dispose
        ' inside the branch above.
        datosfrmTra = Nothing
    End Sub

    Private Sub BtnSalir_Click(sender As System.Object, e As System.EventArgs) Handles BtnSalir.Click
        Me.Close()

    End Sub

    Private Sub BtnNuevo_Click(sender As System.Object, e As System.EventArgs) Handles BtnNuevo.Click
        'PASAMOS LA VARIABLE GLOBAL REFERENCIA AL FORM DE TRASPASOS PT
        If referencia = "REPROCESO" Or referencia = "REPROCESO ENV. A CAMARAS" Then
            ' The menu variants map to the four type values of the combo box. For example, "PULPA
            ' ENV. A CAMARAS" becomes "PULPA", and a value outside the four groups leaves the
            ' combo as it is.
            FrmTraspasosPT.CmbTipoTraspaso.Text = "REPROCESO"
        ElseIf referencia = "PULPA" Or referencia = "PULPA ENV. A CAMARAS" Then
            FrmTraspasosPT.CmbTipoTraspaso.Text = "PULPA"
        ElseIf referencia = "PIEZAS SOBRANTES" Or referencia = "PZAS SOBRANTES" Then
            FrmTraspasosPT.CmbTipoTraspaso.Text = "PIEZAS SOBRANTES"
        ElseIf referencia = "REPROCESO 2" Then
            FrmTraspasosPT.CmbTipoTraspaso.Text = "REPROCESO 2"
        End If

        ' The form is shown modally and disposed once it closes, so the next use of FrmTraspasosPT
        ' gets a new instance.
        FrmTraspasosPT.ShowDialog()
        FrmTraspasosPT.Dispose()
    End Sub

    Private Sub MaskFfin_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles MaskFfin.KeyDown
        ' Only the end date box has this handler. After editing the start date, the list is
        ' refreshed by pressing Enter in the end date box.
        If e.KeyCode = Keys.Enter Then
            consulta_Traspasos()
        End If
    End Sub

    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub
End Class
