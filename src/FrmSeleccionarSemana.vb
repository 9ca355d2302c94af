Imports System.Data.SqlClient


Public Class FrmSeleccionarSemana
    Private Sub formato_periodos() 'muestro el formato de transformaciones
        Dim Origen As DataGridView = Datos_Peridoos
        With Origen 'Limpio y Casteo los campos en mi tabla
            .Columns.Clear()

            .Columns.Add("CLAVE", "ID")
            .Columns.Add("SEMANA", "SEMANA")
            .Columns.Add("FECHA INICIAL", "FECHA INICIAL")
            .Columns.Add("FECHA FINAL", "FECHA FINAL")
            Datos_Peridoos.Columns(0).Visible = False
            Datos_Peridoos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            Datos_Peridoos.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Peridoos.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Peridoos.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Datos_Peridoos.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With
        Origen = Nothing

    End Sub
    Private Sub Consultarsemanas()

        ComboBox2.Items.Clear()
        Dim conec As New SqlConnection 'CONEXION CON EL SERVER
        conec.ConnectionString = conectionAGROBI 'CADENA DE CONECCION enlace a nuestro Modulo
        conec.Open()
        Dim myCommand As New SqlCommand("select distinct(isnull(year(Fecha_Inicio2),'0')) from Dim_Periodos  where year(Fecha_Inicio2) >= 2023", conec)
        Dim myReader As SqlDataReader
        myReader = myCommand.ExecuteReader()
        While myReader.Read()
            ComboBox2.Items.Add(myReader.Item(0))
        End While
        conec.Close()
    End Sub


    Private Sub BtnSeleccionar_Click(sender As System.Object, e As System.EventArgs) Handles BtnSeleccionar.Click
        ' The choice is already recorded by the row click; this only closes the form.
        Me.Close()

    End Sub
    Private Sub BntCerrar_Click(sender As System.Object, e As System.EventArgs) Handles BntCerrar.Click
        Me.Close()
    End Sub
    Private Sub FrmSeleccionarSemana_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Consultarsemanas()
        ' Stays False if the form is closed without clicking a row.
        SeleccionSemana = False
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.Text <> "" Then
            Dim Fecha As DateTime = DateTime.Now
            Dim Semana As Integer = 0
            Dim AnioSemana As Integer = 0
            Dim contadorArreglo As Integer = 0
            ' Clearing the columns also drops the previous year's rows, so the grid is rebuilt on
            ' each year change.
            formato_periodos()
            Dim conec0 As New SqlConnection 'CONEXION CON EL SERVER
            conec0.ConnectionString = conectionAGROBI 'CADENA DE CONECCION enlace a nuestro Modulo
            conec0.Open()
            ' Finds the week and year of the period that contains today, inclusive at both ends. If no
            ' period matches, Semana stays 0 and no row is greyed; if several match, the last one
            ' read wins.
            Dim myCommand0 As New SqlCommand("select semanaLD, year(Fecha_Inicio2) from Dim_Periodos  where Fecha_Inicio2 <= '" + Format(Fecha, "yyyy-MM-dd") + "' and Fecha_fin2 >= '" + Format(Fecha, "yyyy-MM-dd") + "'", conec0)
            Dim myReader0 As SqlDataReader
            myReader0 = myCommand0.ExecuteReader()
            While myReader0.Read()
                Semana = CInt(myReader0.Item(0))
                AnioSemana = CInt(myReader0.Item(1))
            End While
            conec0.Close()

            Dim conec As New SqlConnection 'CONEXION CON EL SERVER
            conec.ConnectionString = conectionAGROBI 'CADENA DE CONECCION enlace a nuestro Modulo
            conec.Open()
            Dim myCommand As New SqlCommand("select * from Dim_Periodos  where year(Fecha_Inicio2) = @Ejercicio", conec)
            myCommand.Parameters.AddWithValue("@Ejercicio", ComboBox2.Text)
            Dim myReader As SqlDataReader
            myReader = myCommand.ExecuteReader()
            While myReader.Read()

                ' Item 0 is the key kept in the hidden column, item 7 the week number, items 5 and
                ' 6 the start and end dates.
                Datos_Peridoos.Rows.Add(myReader.Item(0), myReader.Item(7), Format(myReader.Item(5), "dd-MM-yyyy"), Format(myReader.Item(6), "dd-MM-yyyy"))
                ' Rows of an earlier year, or of the current year with a week number below the
                ' current week, are greyed as already past.
                If Semana > 0 AndAlso (AnioSemana > CInt(ComboBox2.Text) OrElse (AnioSemana = CInt(ComboBox2.Text) AndAlso Semana > myReader.Item(7))) Then
                    ' contadorArreglo is the index of the row just added, because the grid starts
                    ' empty and rows are added in read order.
                    Datos_Peridoos.Rows(contadorArreglo).DefaultCellStyle.BackColor = Color.LightGray
                End If
                contadorArreglo = contadorArreglo + 1
            End While
            conec.Close()
        End If

    End Sub

    Private Sub Datos_Peridoos_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Peridoos.CellContentClick

    End Sub


    Private Sub Datos_Peridoos_Click(sender As Object, e As System.EventArgs) Handles Datos_Peridoos.Click
        ' There are no rows until a year is chosen.
        If (Datos_Peridoos.RowCount <> 0) Then 'si hay algun elemento
            SeleccionSemana = True
            PbId = CInt(Datos_Peridoos(0, Datos_Peridoos.CurrentRow.Index).Value.ToString)
            PBIPeriodo = CInt(ComboBox2.Text)
            PBISemana = CInt(Datos_Peridoos(1, Datos_Peridoos.CurrentRow.Index).Value.ToString)
        End If
    End Sub
End Class
