Imports System.Data.SqlClient

Public Class FrmListadoSalidas2

    ' SELECCIONAR REGISTROS EN LA TABLA SALIDAS
    Public Sub consulta_Salidas()
        ' Declaracion de variable
        Dim folio As String = ""
        Dim Fol As Integer = 0
        ' LLAMAR A METODO FORMATO
        formato_Salidas()
        ' SE ALMACENA LAS FECHAS INICIAL Y FINAL PARA DETERMINAR DEL INTERVALO DE TIEMPO A BUSCAR
        Dim Fecha1 As Date
        ' Both dates come from the mask text, converted with the current culture; unless both are
        ' complete day/month/year dates the list stays empty.
        Dim Fecha2 As Date
        If Not Date.TryParse(MaskFInicio.Text, Fecha1) OrElse Not Date.TryParse(MaskFfin.Text, Fecha2) Then Exit Sub
        ' CREAR UNA CONEXION A LA BASE DE DATOS
        Using cnn As New SqlClient.SqlConnection
        cnn.ConnectionString = conection
        ' ABRIR CONEXION
        cnn.Open()
        ' CAMPOS A SELECCIONAR DE LA TABLA SALIDAS COMO TAMBIEN EL INTERVALO DE TIEMPO
        Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Salidas_DOS WHERE Fecha BETWEEN '" & Format(Fecha1, "yyyy/MM/dd") & "' AND '" & Format(Fecha2, "yyyy/MM/dd") & "'", cnn)
        ' ALMACENAMIENTO DE CAMPOS SELECCIONADOS A VARIABLES
        Dim reader As SqlClient.SqlDataReader
        reader = cmd.ExecuteReader
        ' INICIO DEL WHILE QUE DETERMINA LA CANTIDAD DE INFORMACION QUE SE DEBE INSERTAR EN EL GRID
        While reader.Read
            ' ALMACENAR CAMPOS DE LA TABLA SALIDAS
            Fol = reader(1)
            ' Ordinals follow the column order of Salidas_DOS because of SELECT *: 1 is the issue
            ' number, 2 the date, 3 the concept, 5 the warehouse.
            folio = reader(3)
            ' fecha and almacen are form-level fields, overwritten on every row.
            fecha = reader(2)
            almacen = reader(5)
            ' INSERTAR CAMPOS OBTENIDOS DE LA TABLA AL GRID
            DatosCombo.Rows.Add(Format(fecha, "dd/MM/yyyy"), Fol, folio, almacen)
        End While
        ' CERRAR CONEXION
        cnn.Close()
        End Using
    End Sub


    ' DAR FORMATO AL GRID DEL LISTADO DE SALIDAS
    Private Sub formato_Salidas()
        ' LIMPIA LAS COLUMNAS DEL GRID
        DatosCombo.Columns.Clear()
        ' LLENA COLUMNAS 
        DatosCombo.Columns.Add("FECHA", "FECHA SALIDA")
        ' Rows.Add in consulta_Salidas and the indices 0 to 3 read on double-click depend on this
        ' column order. Columns are rebuilt on every query, which also drops the old rows.
        DatosCombo.Columns.Add("SALIDA", "FOLIO SALIDA")
        DatosCombo.Columns.Add("CON", "CONCEPTO")
        DatosCombo.Columns.Add("ALMACEN", "ALMACEN")
        ' INICIA TAMAÑO Y FORMATO A COLUMNAS DEL GRID
        DatosCombo.Columns.Item(0).Width = 120
        DatosCombo.Columns.Item(1).Width = 120
        DatosCombo.Columns.Item(2).Width = 300
        DatosCombo.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosCombo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    ' DETERMINAR CAMPOS DE FECHA EN UNA BUSQUEDA ESPECIFICA
    Private Sub FrmListadoSalidas2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' VARIABLES DE TIPO DATE EN DONDE SE ALMACENA LA FECHA INICIAL Y FINAL DE PLANTILLA DE BUSQUEDA
        Dim dateBegin As New Date(Date.Now.AddMonths(-1).Year, Date.Now.AddMonths(-1).Month, 1)
        Dim dateEnd As New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        ' UTILIZA LAS FECHAS CAPTURADAS PERO LO CONVIERTE EN COMPLETO, MES EN LETRA, DIA EN LETRA, MESN NUMERICO, DIA NUMERICO
        Dim FechasLetra As String = Date.Now.ToLongDateString
        ' ASIGNACION DE LAS FECHAS A LAS MASKF
        MaskFInicio.Text = Format(dateBegin, "dd/MM/yyyy")
        MaskFfin.Text = Format(dateEnd, "dd/MM/yyyy")
        ' LLAMAR AL METODO
        consulta_Salidas()
    End Sub

    ' BOTON NUEVO SALIDA PARA LLENAR NUEVAMENTE
    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        ' MOSTRAR FORMA EN DONDE SE VA HACER UNA NUEVA SALIDA
        FrmCapturaSalida2.BtnGuardar.Enabled = True
        FrmCapturaSalida2.BtnAgregar.Enabled = False
        FrmCapturaSalida2.BtnQuitar.Enabled = False
        FrmCapturaSalida2.ShowDialog()
        FrmCapturaSalida2.Dispose()
    End Sub

    ' ACCION DEL DATAGRID 
    Private Sub DatosCombo_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DatosCombo.CellContentClick

    End Sub

    ' ACCIONES PARA EDITAR UNA SALIDA EXISTENTE
    Private Sub DatosCombo_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosCombo.CellDoubleClick
        ' CICLO PARA BUSCAR INFORMACION DE SALIDAS Y SE GUARDA YA SEA PARA ACTUALIZAR
        If e.RowIndex < 0 Then Exit Sub
        If EstaAbierto(FrmCapturaSalida2) = False Then
            Seleccion = "EDITAR"
            Dim ID As Integer = 0
            Dim folio As String = ""
            Dim id_producto As Integer = 0
            Dim descrip As String = ""
            Dim cantidad As Decimal = 0
            Dim desecho As Decimal = 0
            Dim Fila = FrmCapturaSalida2
            ' CONST ROW COUNT
            If Fila.Datos_CapturaSalida.RowCount < 1 Then
                ' Its Load sets today's date, the next folio and empty columns, so the exit is filled in
                ' after it.
                AddHandler Fila.Load, Sub()
                ' SE VALIDA QUE LA CUENTA DE CARGA SEA MENOS QUE 1 PARA QUE SOLO SE EJECUTE UNA VEZ
                If Fila.Datos_CapturaSalida.RowCount < 1 Then
                    ' CONTADOR PARA LLENAR EL DATAGRID DE LA FORMA CON LA INFORMACION DE SALIDAS
                    ' CONSTR CON VALORES DE DETALLE COMBOS
                    Fila.FechaSalida.Text = DatosCombo.Item(0, e.RowIndex).Value
                    ' The number is padded to three digits, e.g. 7 becomes "007", and CInt turns
                    ' it back into 7 for the query parameter.
                    Fila.LblFolio.Text = String.Format("{0:000}", DatosCombo.Item(1, e.RowIndex).Value)
                    Fila.CmbTSalida.Text = DatosCombo.Item(2, e.RowIndex).Value
                    Fila.cmbalmacen.Text = DatosCombo.Item(3, e.RowIndex).Value
                    Using cnn1 As New SqlClient.SqlConnection
                    cnn1.ConnectionString = conection
                    cnn1.Open()
                    ' VALIDAR FOLIO DEL CAMPO DE FOLIO DE SALIDA
                    Dim cmd1 As New SqlClient.SqlCommand("SELECT * FROM Detalle_SalidasDOS where Folio_Salida = @folio", cnn1)
                    cmd1.Parameters.AddWithValue("@folio", CInt(Fila.LblFolio.Text))
                    Dim reader1 As SqlClient.SqlDataReader
                    reader1 = cmd1.ExecuteReader
                    ' LOP
                    While reader1.Read
                        ' VARIABLES DE DETALLE DE ACUERDO CON EL NUMERO DE FOLIO
                        id_producto = reader1(2)
                        cantidad = reader1(3)
                        desecho = reader1(4)
                        lote = reader1(5)
                        ' A separate connection is opened because reader1 is still open on cnn1,
                        ' and that connection cannot run a second command meanwhile.
                        Using cnnProd As New SqlClient.SqlConnection
                        cnnProd.ConnectionString = conection
                        cnnProd.Open()
                        ' SQL QUE BUSCAR ELEMENTOS DE LA TABLA DE PRODUCTOS BASE ESTO CON CONDICION DE EL ID EN UNA TABLA DE DETALLE
                        Dim commandprod As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where id_Producto = " & id_producto & "", cnnProd)
                        Dim readerProd As SqlClient.SqlDataReader
                        readerProd = commandprod.ExecuteReader
                        ' LOP
                        While readerProd.Read
                            descrip = readerProd(1)
                        End While
                        'CIERRA CONEXION
                        cnnProd.Close()
                        End Using
                        ' VARIABLES PARA INSERTAR INFORMACION A GRID DE DETALLE
                        Fila.Datos_CapturaSalida.Rows.Add(descrip, lote, cantidad, desecho)
                    End While
                    ' se cierra la conexion
                    cnn1.Close()
                    End Using
                    ' In edit mode Save is off and the concept and warehouse stay locked to the
                    ' loaded issue. Only line changes are allowed.
                    Fila.BtnGuardar.Enabled = False
                    Fila.BtnBuscarProducto.Enabled = True
                    Fila.BtnQuitar.Enabled = True
                    Fila.BtnAgregar.Enabled = True
                    Fila.CmbTSalida.Enabled = False
                    Fila.cmbalmacen.Enabled = False
                End If
                End Sub
                Fila.ShowDialog()
                Fila.Dispose()
            End If

        End If

    End Sub
    Dim Ireciba As Integer = 0
    Dim IProveedor As Integer = 0
    Dim Ialmacen As Integer = 0
    Dim Korigen As Decimal = 0
    Dim Tproceso As Decimal = 0
    Dim desecho As Decimal = 0
    Dim lote As String = ""
    Dim almacen As String = ""
    Dim producto As String = ""
    Dim SProveedor As String = ""
    Dim fecha As Date
    Dim Ibin As String = ""
    Dim pesada As Decimal = 0
    Dim diferencia As Decimal = 0

    ' ACCIONES PARA BUSQUEDA DE SALIDAS
    Private Sub MaskFfin_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskFfin.KeyDown
        ' SE PRESIONA ENTER PARA QUE AL CLIC CAMBIE POR IENV RETURN
        If e.KeyCode = Keys.Enter Then
            ' The search reruns only on Enter in the end date. The start date field has no such
            ' handler.
            consulta_Salidas()
        End If
    End Sub
    ' EVENTO PARA SALIR DE LA FORMA
    ' Editar opens the selected exit, as a double-click on its row does.
    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        DatosCombo_CellDoubleClick(sender, New DataGridViewCellEventArgs(0, If(DatosCombo.CurrentRow Is Nothing, -1, DatosCombo.CurrentRow.Index)))
    End Sub
    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
