Imports System.Data.SqlClient
Public Class FrmListadoTraspasosProduccion
    Dim Ireciba As Integer = 0
    Dim IProveedor As Integer = 0
    Dim Ialmacen As Integer = 0
    Dim Korigen As Decimal = 0
    Dim Tproceso As Decimal = 0
    Dim desecho As Decimal = 0
    Dim lote As String = ""
    Dim observaciones As String = ""
    Dim producto As String = ""
    Dim SProveedor As String = ""
    Dim fecha As Date
    Dim Ibin As String = ""
    Dim pesada As Decimal = 0
    Dim diferencia As Decimal = 0

    Public Sub consulta_Traspasos()

        Dim ID As String = ""
        Dim Salidas_anterior As Integer = 0

        '------------------------- LLAMADA A SUBRUTINA PARA CONFIGURAR DATAGRID VIEW -------------
        formato_Salidas()

        Dim fechainicio As Date
        Dim fechafin As Date

        ' The masked text converts to Date with the current culture, so an incomplete or invalid
        ' date leaves the list empty and no query runs.
        If Not IsDate(MaskFInicio.Text) OrElse Not IsDate(MaskFfin.Text) Then Exit Sub
        fechainicio = MaskFInicio.Text
        fechafin = MaskFfin.Text


        Dim conexion As New SqlConnection
        conexion.ConnectionString = conection
        conexion.Open()

        Dim consulta As New SqlCommand("SELECT * FROM TraspasosPT WHERE Fecha BETWEEN @FechaInicio AND @FechaFin", conexion)
        ' Both ends are sent as "yyyy/MM/dd" strings and SQL Server converts them; BETWEEN
        ' includes both the start and the end date.
        consulta.Parameters.AddWithValue("@FechaInicio", Format(fechainicio, "yyyy/MM/dd"))
        consulta.Parameters.AddWithValue("@FechaFin", Format(fechafin, "yyyy/MM/dd"))

        Dim lector As SqlDataReader = consulta.ExecuteReader

        Do While lector.Read = True

            ' Fields are read by position from SELECT *, so the column order of TraspasosPT must
            ' stay as it is.
            Salidas_anterior = lector(1)

            ID = lector(3)

            fecha = lector(2)
            observaciones = lector(4)

            ' The double-click handler reads grid column 1 as the date, column 2 as the folio and
            ' column 3 as the observations, so this order must match it.
            Datos_Traspasos.Rows.Add(lector(1), Format(fecha, "dd/MM/yyyy"), Salidas_anterior, observaciones)

        Loop
        conexion.Close()

    End Sub

    Private Sub formato_Salidas()

        ' Removing all columns also empties the rows, so each reload starts from an empty grid
        ' instead of appending.
        Datos_Traspasos.Columns.Clear()
        Datos_Traspasos.Columns.Add("ID", "ID")
        Datos_Traspasos.Columns.Add("FECHA", "FECHA TRASPASO")
        Datos_Traspasos.Columns.Add("SALIDA", "FOLIO TRASPASO")
        Datos_Traspasos.Columns.Add("ALMACEN", "OBSERVACIONES")

        Datos_Traspasos.Columns.Item(0).Visible = False 'id salida
        Datos_Traspasos.Columns.Item(1).Width = 120 'fecha
        Datos_Traspasos.Columns.Item(2).Width = 120 'salida
        Datos_Traspasos.Columns.Item(3).Width = 350
        Datos_Traspasos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Traspasos.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    Private Sub FrmListadoTraspasosProduccion_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' ------------------------------------------DESPLEGANDO FECHAS DE CONSULTA  ----------------------------------
        If Date.Now.Month > 1 Then

            ' In January, Month - 1 would be 0, which New Date rejects, so the range starts on the
            ' first of the current month instead. In March it starts on 01/02.
            Dim fechaInicio As Date = New Date(Date.Now.Year, Date.Now.Month - 1, 1)

            MaskFInicio.Text = Format(fechaInicio, "dd/MM/yyyy")

        Else

            Dim fechaInicio As Date = New Date(Date.Now.Year, Date.Now.Month, 1)

            MaskFInicio.Text = Format(fechaInicio, "dd/MM/yyyy")

        End If

        ' Built from year, month and day only, so the end date has no time part.
        Dim fechaFin As Date = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        Dim fechaL As String = Date.Now.ToLongDateString

        MaskFfin.Text = Format(fechaFin, "dd/MM/yyyy")

        '----------------------------------- LLAMANDO A LA CONSULTA PARA VER CONTENIDO DEL DATAGRID --------------
        consulta_Traspasos()

    End Sub

    Private Sub Datos_Traspasos_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Traspasos.DoubleClick
        ' CurrentRow is Nothing when the list is empty, for example after an incomplete date.
        If Datos_Traspasos.CurrentRow Is Nothing Then Exit Sub

        Dim ID As Integer = 0

        Seleccion = "EDITAR"

        Dim ID2 As Integer = 0
        Dim SucursalO As String = ""
        Dim ID3 As Integer = 0
        Dim SucursalD As String = ""
        Dim K_Salidas As Decimal = 0.0
        Dim Tproceso As Decimal = 0.0
        Dim FechaTraspaso As Date
        Dim FolioEntrada As Integer = 0
        Dim FolioSalida As Integer = 0
        Dim ObservacionesTraspaso As String = ""


        ' ---------------------------------------- LLAMADA AL FORMULARIO DE TRASPASOS CON GAURDADO AUTOMATICO SIN DATOS O SIN GUARDAR -------------------

        Dim FrmT As FrmTraspasosPT = FrmTraspasosPT

        If FrmT.Datos_CapturaSalida.RowCount < 1 Then

            ' SI no hay registros se muestra el formulario, evita duplicados al dar doble click en grid sin actualizar
            ' The form opens modally, and its Load, run by ShowDialog, clears the boxes, formats the
            ' grid and sets a new folio, today's date and the new-transfer buttons; the row is
            ' loaded by a Load handler added here, which runs after that.
            AddHandler FrmT.Load, Sub()

                '--------------------------------------------- ASGINANDO DATOS DE DATAGRID LISTADO A FORMULARIO TRASPASOS ------


                FrmT.FechaSalida.Text = Datos_Traspasos.Item(1, Datos_Traspasos.CurrentRow.Index).Value

                ' The folio is padded to three digits, so 7 shows as "007"; ID is an Integer, so
                ' the same text converts back to 7 for the query.
                FrmT.TxtFolio.Text = String.Format("{0:000}", Datos_Traspasos.Item(2, Datos_Traspasos.CurrentRow.Index).Value)

                ID = String.Format("{0:000}", Datos_Traspasos.Item(2, Datos_Traspasos.CurrentRow.Index).Value)

                FrmT.TxtObservaciones.Text = Datos_Traspasos.Item(3, Datos_Traspasos.CurrentRow.Index).Value
                FrmT.CmbTipoTraspaso.Text = "REPROCESO"
                referencia = "REPROCESO"

                '------------------------ CARGANDO PRODUCTOS DE LA FACTURA -------------------------------------

                Dim conexion As New SqlConnection
                conexion.ConnectionString = conection
                conexion.Open()

                Dim consulta As New SqlCommand("SELECT * FROM Detalle_TraspasosPT where Id_Traspaso = @IdTraspaso", conexion)
                consulta.Parameters.AddWithValue("@IdTraspaso", ID)
                Dim lector2 As SqlDataReader = consulta.ExecuteReader

                Do While lector2.Read = True

                    FolioEntrada = lector2(0)
                    FolioSalida = lector2(7)
                    codigopresentacion = lector2(2)
                    Presentacion = lector2(3)
                    lote = lector2(4)
                    K_Salidas = lector2(5)
                    Tproceso = lector2(6)
                    ' Detail fields are taken by position, and this value order must follow the
                    ' column order of Datos_CapturaSalida.
                    FrmT.Datos_CapturaSalida.Rows.Add(FolioSalida, codigopresentacion, Presentacion, lote, K_Salidas, Tproceso, lector2(11), lector2(0))

                Loop
                conexion.Close()

                FrmT.BtnGuardar.Enabled = False
                FrmT.BtnBuscarProducto.Enabled = True
                FrmT.BtnQuitar.Enabled = True
                FrmT.BtnAgregar.Enabled = True

            End Sub
            FrmT.ShowDialog()
            ' The next opening gets a fresh form, as it did when this one was modeless.
            FrmT.Dispose()

        End If
        FrmT = Nothing
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click

        referencia = "REPROCESO"
        FrmTraspasosPT.CmbTipoTraspaso.Text = "REPROCESO"
        FrmTraspasosPT.ShowDialog()
        FrmTraspasosPT.Dispose()

    End Sub

    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        ' Only Enter in the end date reloads the list; changing the start date alone does not.
        If e.KeyCode() = Keys.Enter Then
            '------------------------------------ LLAMANDO A LA CONSULTA PARA VER CONTENIDO DEL DATAGRID DE TRASPSS ---------
            consulta_Traspasos()
        End If
    End Sub

    Private Sub MaskFfin_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MaskFfin.MaskInputRejected

    End Sub

End Class
