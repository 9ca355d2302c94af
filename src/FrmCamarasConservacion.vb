Imports System.Data.SqlClient

Public Class FrmCamarasConservacion
    Dim Iconservaion As Integer = 0
    Dim FolioBatch As String = ""
    Private Sub consulta_conservacion()
        'PRIMER CONSULTA PARA VER SI YA SE TIENE UN REGISTROS
        Using cn22 As New SqlConnection
        cn22.ConnectionString = conection
        cn22.Open()
        Dim cmd22ID As New SqlCommand("SELECT count(*) FROM Reproceso where Id_PresentacionProduccion = @folio", cn22)
        cmd22ID.Parameters.AddWithValue("@folio", folio)
        Dim NoReg As Integer = CInt(cmd22ID.ExecuteScalar)

        ' With no Reproceso record, only the observations are editable. Materials stay disabled
        ' until Guardar creates the header.
        If NoReg = 0 Then
            BtnGuardar.Enabled = True
            TxtObservaciones.Enabled = True
            GroupMATERIALES.Enabled = False
            TxtObservaciones.Text = ""
            Call limpiacajas()
        Else
            'SEGUNDA -SI EXISTE UN REGISTRO SE DEBE CARGAR LA INFORMACION 
            Using cn22C As New SqlConnection
            cn22C.ConnectionString = conection
            cn22C.Open()
            Dim cmd222 As New SqlCommand("SELECT * FROM Reproceso where Id_PresentacionProduccion = @folio", cn22C)
            cmd222.Parameters.AddWithValue("@folio", folio)
            Dim dr222 As SqlDataReader = cmd222.ExecuteReader()
            While dr222.Read()
                ' If several rows match, the last one wins.
                Iconservaion = dr222(0)
                TxtObservaciones.Text = dr222("Observaciones") & ""
            End While
            End Using

            'TercERA -AHORA SE DEBE CONSULTAR LOS DATOS GUARDADOS PARA TODOS LAS PRESENTACIONES AGREGADAS SE USARA EL FOLIO PARA LA BUSQUEDA
            Using cn222 As New SqlConnection
            cn222.ConnectionString = conection
            cn222.Open()
            Dim cmd6 As New SqlCommand("SELECT * FROM Detalle_Reproceso where Id_PresentacionProduccion = @folio", cn222)
            cmd6.Parameters.AddWithValue("@folio", folio)
            Dim dr6 As SqlDataReader = cmd6.ExecuteReader()
            While (dr6.Read())
                ' The Producto, Cantidad and libras columns of the detail row fill the grid's
                ' PRODUCTO, CANTIDAD and LBS columns, in that order.
                DatosReproceso.Rows.Add(dr6("Producto"), dr6("Cantidad"), dr6("libras")) 'seleccionamos los datos
            End While
            End Using

            ' When a record exists, the header is locked so Guardar cannot insert it a second
            ' time.
            BtnGuardar.Enabled = False
            TxtObservaciones.Enabled = False
            GroupMATERIALES.Enabled = True
        End If

        End Using
    End Sub

    Sub consulta_folio()
        Dim caux As String = ""
        Dim DiaJ As String = ""
        Dim Cons As String = "01"
        Dim BatchF As String = ""
        Dim NoBatch As Integer = 0
        Dim BatchAux As String = ""
        ' This is today's four-digit year as text; the lot takes its year digit from the production
        ' date below instead.
        Dim anio As String = Date.Today.Year
        Dim HorainicioP As Integer = 0
        ' The production date is taken from the text of the packaging form. Converting text that
        ' is not a date throws InvalidCastException.
        Dim Fechaproceso As Date = FrmProduccionEnvasado.FechaLotificacion.Text


        Dim cn13 As New SqlConnection
        cn13.ConnectionString = conection
        cn13.Open()
        Dim cmd13 As New SqlCommand("SELECT count(*) FROM  Detalle_PresentacionesProduccion where Fecha_Produccion = @fecha and Codigo_Presentacion = @codigo", cn13)
        cmd13.Parameters.AddWithValue("@fecha", Format(Fechaproceso, "yyyy/MM/dd"))
        cmd13.Parameters.AddWithValue("@codigo", codigopresentacion & "")
        Dim NoReg As Integer = CInt(cmd13.ExecuteScalar)
        ' If no batch exists for this date and presentation code, the sequence starts at 01.
        If NoReg = 0 Then
            'EN CASO DE QUE NO EXISTA UN REGISTRO CON EL MISMO NUMERO

            Cons = "01"

        Else
            '' obtenemos el ultimo numero de registro dependiendo del tipo de producto
            Dim cn18 As New SqlConnection
            cn18.ConnectionString = conection
            cn18.Open()
            Dim cmd18 As New SqlCommand("SELECT max(No_Batch) FROM  Detalle_PresentacionesProduccion where Fecha_Produccion = @fecha and Codigo_Presentacion = @codigo", cn13)
            cmd18.Parameters.AddWithValue("@fecha", Format(Fechaproceso, "yyy/MM/dd"))
            cmd18.Parameters.AddWithValue("@codigo", codigopresentacion & "")
            Dim dr18 As SqlDataReader = cmd18.ExecuteReader()
            While dr18.Read()
                BatchAux = dr18(0)
            End While
            cn18.Close()
            ' Characters 5 and 6 of the highest stored batch are read as the daily sequence,
            ' matching the layout built below (1 year digit, 3 day digits, 2 sequence digits). For
            ' example, "403207" gives "07", and the next lot gets "08".
            Cons = Mid(BatchAux, 5, 2)
            Cons = CInt(Cons) + 1
            ' The sequence is padded to two digits: 9 + 1 gives "10" with no padding. From 99
            ' onward it grows to three digits and the lot to seven characters.
            If Len(Cons) = 1 Then
                Cons = "0" + Cons
            End If
        End If
        cn13.Close()

        'ahora para evaluar el caso del año de dos o un digito
        BatchF = Mid(CStr(Fechaproceso.Year), 4, 1)

        'AHORA SI EVALUAMOS EL NUMERO MEDIANTE EL DIA JULIANO
        DiaJ = DevolverDiaJuliano(Fechaproceso.Date)
        ' The day of year is always three digits: 5 becomes "005" and 45 becomes "045".
        If Len(DiaJ) = 1 Then
            DiaJ = "00" + DiaJ
        Else
            If Len(DiaJ) = 2 Then
                DiaJ = "0" + DiaJ
            End If
        End If
        'AÑO+DIA JULIANO+CONSECUTIVO
        FolioBatch = BatchF + "" + DiaJ + "" + Cons
        ' Example: 1 Feb 2024 with no earlier batch gives "4" + "032" + "01" = "403201".
        txtlote.Text = FolioBatch
    End Sub
    ''' <summary>
    ''' Day of year counting 1 January as 1. For example, 1 March 2024 gives 31 + 29 + 1 = 61, and
    ''' 31 December gives 365, or 366 in a leap year.
    ''' </summary>
    Public Function DevolverDiaJuliano(ByVal dtFecha As DateTime) As Integer
        Dim dtInicial As DateTime = DateSerial(Year(dtFecha), 1, 1) 'Debe ser la fecha del 1ro de Enero del AÑo

        DevolverDiaJuliano = DateDiff(DateInterval.Day, dtInicial, dtFecha) + 1
    End Function

    Sub formato_reproceso()
        With DatosReproceso
            ' Clearing the columns also removes every row.
            .Columns.Clear() 'LIMPIAMOS TODO EL GRID
            .Columns.Add("PRODUCTO", "PRODUCTO")
            .Columns.Add("LOTE", "CANTIDAD")
            .Columns.Add("KGT", "LBS ")

            .Columns(0).Width = 250
            .Columns(1).Width = 80
            .Columns(2).Width = 80

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
        End With
    End Sub
    Private Sub FrmCamarasConservacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid columns must exist before consulta_conservacion adds rows to it.
        Call formato_reproceso()
        Call consulta_conservacion()
        TxtCantidadProducto.Text = ""
        Call consulta_folio()
    End Sub
    Private Sub limpiacajas()
        TxtCantidadProducto.Text = ""
        TxtLibrasProducto.Text = ""
        ComboMaterial.Text = ""
    End Sub
    Private Sub TxtObservaciones_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        Dim SumLibras As Decimal = 0
        Dim Libraf As Decimal = 0
        Dim LibraF1 As Decimal = 0
        Dim Precioproducto As Decimal = 0
        Dim Preciocalculado As Decimal = 0
        Dim LibrasAux As Decimal = 0
        Dim PiezasAux As Decimal = 0
        ' The Reproceso header is saved with LibrasTotal 0 and code 'NA'. The real total is
        ' written later, as each material line is added.
        If TxtObservaciones.Text <> "" Then
            Dim Proceso As Date = FrmProduccionEnvasado.FechaLotificacion.Text

            Dim cn18 As New SqlConnection
            cn18.ConnectionString = conection
            cn18.Open()
            Dim cmd18 As New SqlCommand("INSERT INTO Reproceso(Id_PresentacionProduccion, No_Batch, Codigo_Presentacion, LibrasTotal,  Observaciones, OrigenReproceso)" & _
                                        " VALUES (@folio, @lote, 'NA'," & 0 & ", @observaciones, 'SOBRANTE PRODUCCION')", cn18)
            cmd18.Parameters.AddWithValue("@folio", folio)
            cmd18.Parameters.AddWithValue("@lote", txtlote.Text)
            cmd18.Parameters.AddWithValue("@observaciones", TxtObservaciones.Text)
            cmd18.ExecuteNonQuery()
            cn18.Close()

            ' Unlocking the materials only after a successful insert gives the lines below a
            ' Reproceso row to attach to.
            GroupMATERIALES.Enabled = True
            BtnGuardar.Enabled = False
            TxtObservaciones.Enabled = False
            MsgBox("Informacion guardada correctamente")
        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub BtnAgregarPresentacion_Click(sender As Object, e As EventArgs) Handles BtnAgregarPresentacion.Click
        Dim SumLibras As Decimal = 0
        Dim Libraf As Decimal = 0
        Dim NoPiezas As Integer = 0
        Dim FechaAux As Date
        Dim LoteAux As String = ""
        Dim LibraF1 As Decimal = 0
        Dim IdLinea As Integer = 0
        Dim Precioproducto As Decimal = 0
        Dim Preciocalculado As Decimal = 0
        Dim LibrasAux As Decimal = 0
        Dim Consecutivo As Integer = 0
        Dim PiezasAux As Decimal = 0
        Dim LibrasProducto As Decimal = 0
        ' This rejects a blank material and any quantity left blank or at the literal "0".
        If ComboMaterial.Text <> "" And TxtCantidadProducto.Text <> "0" And TxtLibrasProducto.Text <> "0" And TxtCantidadProducto.Text <> "" And TxtLibrasProducto.Text <> "" Then
            Dim Idreproceso As Integer = 0
            'PRIMERO DETERMINAMOS EL ID DEL REPROCESO QUE CORRESPONDE A LA TANDA O COCION QUE ESTAMOS TRABAJANDO
            Dim cn13b As New SqlConnection
            cn13b.ConnectionString = conection
            cn13b.Open()
            Dim cmd16 As New SqlCommand("SELECT * FROM Reproceso where Id_PresentacionProduccion = @folio", cn13b)
            cmd16.Parameters.AddWithValue("@folio", folio)
            Dim dr16EX As SqlDataReader = cmd16.ExecuteReader()
            ' If several rows match, the last Reproceso id is kept. It stays 0 when none exists.
            While dr16EX.Read()
                Idreproceso = dr16EX(0)
            End While
            cn13b.Close()

            'IDPRODUCTO
            Dim idprod As Integer = 0
            'AHORA DETERMINAMOS EL ID DEL PRODUCTO SELECCIONADO
            Dim cn15 As New SqlConnection
            cn15.ConnectionString = conection
            cn15.Open()
            Dim cmd15 As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_producto = @producto", cn15)
            cmd15.Parameters.AddWithValue("@producto", ComboMaterial.Text)
            Dim dr15 As SqlDataReader = cmd15.ExecuteReader()
            ' The product is matched by exact name, including any trailing spaces in the list
            ' items. The id stays 0 if nothing matches.
            While dr15.Read()
                idprod = dr15(0)
            End While
            cn15.Close()

            'AHORA PROCEDEMOS CON EL GUARDADO DE LA INFORMACION
            Dim cn18 As New SqlConnection
            cn18.ConnectionString = conection
            cn18.Open()
            Dim cmd18 As New SqlCommand("INSERT INTO Detalle_Reproceso(Id_reproceso, Id_Producto, Producto, Cantidad, libras,  Id_PresentacionProduccion)" & _
                                        " VALUES (" & Idreproceso & ", " & idprod & ", @producto, @cantidad, @libras, @folio)", cn18)
            cmd18.Parameters.AddWithValue("@producto", ComboMaterial.Text)
            cmd18.Parameters.AddWithValue("@cantidad", TxtCantidadProducto.Text)
            cmd18.Parameters.AddWithValue("@libras", TxtLibrasProducto.Text)
            cmd18.Parameters.AddWithValue("@folio", folio)
            cmd18.ExecuteNonQuery()
            cn18.Close()
            'aqui concluye el guardado de la informacion

            'SE AGREGAN AL GRID EL TIPO DE PRODUCTO SELECCIONADO
            DatosReproceso.Rows.Add(ComboMaterial.Text, TxtCantidadProducto.Text, TxtLibrasProducto.Text)
            ' The total is recomputed from every grid row, including rows loaded on opening. For
            ' example, 25 + 3 gives 28. A non-numeric pounds cell throws here.
            For Each row As DataGridViewRow In DatosReproceso.Rows
                SumLibras = DatosReproceso.Item(2, row.Index).Value + SumLibras
            Next
            LblLibrasT.Text = SumLibras


            '' APLICAMOS UN UPDATE A LAS LIBRAS ACUMULADAS PARA EL TOTAL
            Dim cn20A As New SqlConnection
            cn20A.ConnectionString = conection
            cn20A.Open()
            ' This overwrites the stored total instead of adding to it, so the grid must hold
            ' every line for this folio.
            Dim cmd20A As New SqlCommand("UPDATE Reproceso SET LibrasTotal  = @libras where Id_PresentacionProduccion = @folio", cn20A)
            cmd20A.Parameters.AddWithValue("@libras", SumLibras)
            cmd20A.Parameters.AddWithValue("@folio", folio)
            cmd20A.ExecuteNonQuery()
            cn20A.Close()


            MsgBox("Informacion guardada correctamente")
        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles txtlote.TextChanged

    End Sub
End Class
