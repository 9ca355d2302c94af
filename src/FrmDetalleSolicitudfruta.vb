' Shows the detail lines of one fruit projection, identified by the global referenciaInteger, and
' lets the user add or remove lines through stored procedures. On load the grid is rebuilt from
' the projection tables on conectionAGROBI, each line's state name is looked up in
' Catalogo_Estados on conection, and the origin combo is filled from that same catalog. Adding
' turns the chosen origin name back into a state id before calling the insert procedure. After
' every insert or delete, this grid reloads and FrmSolicitudFruta is told to refresh its own list.
Imports System.Data.SqlClient
Public Class FrmDetalleSolicitudfruta
    ''' <summary>
    ''' Shared between consulta_detalle and the add button, so IdEstado keeps whichever value was
    ''' assigned last by either of them.
    ''' </summary>
    Dim NombreEstado As String = ""
    Dim IdEstado As Integer = 0
    ''' <summary>
    ''' Rebuilds the grid from scratch. Clearing the columns in formato_distribucion also removes
    ''' every row, so repeated calls after an insert or delete never duplicate lines.
    ''' </summary>
    Private Sub consulta_detalle()
        formato_distribucion()

        Dim cn1 As New SqlConnection
        Dim cm1 As SqlCommand
        Dim dr1 As SqlDataReader
        cn1.ConnectionString = conectionAGROBI
        cn1.Open() 'Abre conexion
        cm1 = New SqlCommand("SELECT f.Fecha FROM Fact_ProyeccionFruta FP inner join dim_fecha F on fp.Id_Tiempo = f.Id_Tiempo where  Id_FactProyeccionFruta =" & referenciaInteger & "", cn1)
        dr1 = cm1.ExecuteReader

        ' Shows the date of the projection header. If several rows come back, the last one wins;
        ' if none do, MaskFInicio keeps whatever text it already had.
        While dr1.Read()
            Me.MaskFInicio.Text = Format(dr1.Item(0), "dd-MM-yyyy")
        End While
        cn1.Close() ''Cierra conexion

        Dim cn2 As New SqlConnection
        Dim cm2 As SqlCommand
        Dim dr2 As SqlDataReader
        cn2.ConnectionString = conectionAGROBI
        cn2.Open() 'Abre conexion
        cm2 = New SqlCommand("SELECT * FROM Dim_DetalleProyeccionfruta where id_factproyeccion=" & referenciaInteger & "", cn2)
        dr2 = cm2.ExecuteReader

        While dr2.Read()
            ' Reset for each detail row so one line's state name cannot carry over to the next.
            NombreEstado = ""
            Try
                ' Column 5 of the detail row holds the state id, which is resolved to a name
                ' through a separate connection opened for every row.
                IdEstado = CInt(dr2.Item(5))
                Dim cn As New SqlConnection
                Dim cm As SqlCommand
                Dim dr As SqlDataReader
                cn.ConnectionString = conection
                cn.Open() 'Abre conexion
                cm = New SqlCommand("select * from Catalogo_Estados where Id_Estado = '" & IdEstado & "' ", cn)
                dr = cm.ExecuteReader()
                While dr.Read()
                    ' If this lookup fails or finds nothing, NombreEstado stays empty and the row
                    ' is still added with it.
                    NombreEstado = CStr(dr.Item(1))
                End While
                cn.Close()
            Catch ex As Exception

            End Try
            ' Grid column 0 gets the detail key that the delete button reads back. Reader column 1
            ' is skipped and the global referenciaDate is shown in its place. Reader columns 2–4
            ' fill fruit type, price and tonnes.
            Me.DatosPedidos.Rows.Add(dr2.Item(0), Format(referenciaDate, "dd-MM-yyyy"), dr2.Item(2), dr2.Item(3), dr2.Item(4), NombreEstado)
        End While
        cn2.Close() ''Cierra conexion

    End Sub

    ''' <summary>
    ''' Defines the six grid columns in the order consulta_detalle adds its values. Every later
    ''' access goes by position, so the column names play no part.
    ''' </summary>
    Private Sub formato_distribucion()
        DatosPedidos.Columns.Clear()

        DatosPedidos.Columns.Add("CLAVE", "CLAVE")
        DatosPedidos.Columns.Add("FECHA", "FECHA")
        DatosPedidos.Columns.Add("FECHA", "TIPO FRUTA")
        DatosPedidos.Columns.Add("PRECIO MAXIMO", "PRECIO")
        DatosPedidos.Columns.Add("PRECIO MAXIMO", "TONELADAS")
        DatosPedidos.Columns.Add("ORIGEN", "ORIGEN")

        DatosPedidos.Columns(0).Width = 65
        DatosPedidos.Columns(1).Width = 120
        DatosPedidos.Columns(2).Width = 120
        DatosPedidos.Columns(3).Width = 120
        DatosPedidos.Columns(4).Width = 120
        DatosPedidos.Columns(5).Width = 120

        DatosPedidos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DatosPedidos.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The key column stays hidden but still holds the value the delete button reads.
        DatosPedidos.Columns(0).Visible = False
        DatosPedidos.Columns(1).ReadOnly = True
    End Sub

    ''' <summary>
    ''' The grid is filled before the origin combo. Any failure in the combo fill is swallowed,
    ''' leaving the combo empty.
    ''' </summary>
    Private Sub FrmDetalleSolicitudfruta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        consulta_detalle()
        LLenarComboOrigen()
    End Sub


    Private Sub LLenarComboOrigen()
        CmbOrigen.Items.Clear()
        Try
            Dim cn1 As New SqlConnection
            Dim cm1 As SqlCommand
            Dim dr1 As SqlDataReader
            cn1.ConnectionString = conection
            cn1.Open() 'Abre conexion
            cm1 = New SqlCommand("select * from Catalogo_Estados", cn1)
            dr1 = cm1.ExecuteReader
            While dr1.Read()
                ' Items are stored by name only, so the add button has to look the id up again
                ' from the selected text.
                CmbOrigen.Items.Add(dr1.Item("Nombre_Estado"))
            End While
            cn1.Close() ''Cierra conexion

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resets only the four input controls; the grid is left unchanged.
    ''' </summary>
    Private Sub Limpiar()
        CmbTfruta.SelectedIndex = -1
        txtPrecio.Clear()
        Txttoneladas.Clear()
        CmbOrigen.SelectedIndex = -1
    End Sub

    Private Sub DatosPedidos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosPedidos.CellClick

    End Sub

    Private Sub DatosPedidos_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DatosPedidos.CellContentClick

    End Sub

    Private Sub DatosPedidos_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DatosPedidos.RowsAdded
    End Sub

    Private Sub BtnAgregarPresentacion_Click(sender As Object, e As EventArgs) Handles BtnAgregarPresentacion.Click
        ' All four inputs must be non-empty. If any is blank, nothing is sent, but Limpiar below
        ' still clears the fields.
        If CmbTfruta.Text <> "" And txtPrecio.Text <> "" And Txttoneladas.Text <> "" And CmbOrigen.Text <> "" Then
            Try
                ' Convert.ToDecimal parses with the current culture. Text it cannot read throws,
                ' which ends in the error message box, and the inputs are still cleared
                ' afterwards.
                Dim precio As Decimal = Convert.ToDecimal(txtPrecio.Text)
                Dim toneladas As Decimal = Convert.ToDecimal(Txttoneladas.Text)
                Dim tipo As String = CmbTfruta.Text

                Dim cn1 As New SqlConnection
                Dim cm1 As SqlCommand
                Dim dr1 As SqlDataReader
                cn1.ConnectionString = conection
                cn1.Open() 'Abre conexion
                cm1 = New SqlCommand("select * from Catalogo_Estados where Nombre_Estado = @nombreEstado ", cn1)
                cm1.Parameters.AddWithValue("@nombreEstado", CmbOrigen.Text)
                dr1 = cm1.ExecuteReader()
                While dr1.Read()
                    ' The last matching row sets the id. If the name matches nothing, IdEstado
                    ' keeps its previous value from an earlier lookup or from the last detail row
                    ' loaded.
                    IdEstado = CInt(dr1.Item(0))
                End While
                cn1.Close()

                Dim cn As New SqlConnection
                Dim cmd As SqlCommand
                cn.ConnectionString = conectionAGROBI
                cn.Open() 'Abre conexion
                cmd = New SqlCommand("Fact_InsertDetalleProyeccion", cn)
                cmd.CommandType = CommandType.StoredProcedure

                cmd.Parameters.AddWithValue("@idProyeccion", referenciaInteger)
                cmd.Parameters.AddWithValue("@precio", precio)
                cmd.Parameters.AddWithValue("@toneladas", toneladas)
                cmd.Parameters.AddWithValue("@tipoFruta", tipo)
                cmd.Parameters.AddWithValue("@idEstado", IdEstado)

                ' The procedure answers with a single row carrying Resultado and Mensaje. Only a
                ' Resultado of 0 is shown to the user; any other value passes silently.
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    If dr.Read() Then
                        Dim resultado As Integer = CInt(dr("Resultado"))
                        Dim mensaje As String = dr("Mensaje").ToString()
                        If resultado = 0 Then
                            MessageBox.Show("Resultado: " & resultado & vbCrLf & "Mensaje: " & mensaje)
                        End If
                    End If
                End Using
                cn.Close()
                ' Reloads this grid and then the parent form's list so both show the new line.
                consulta_detalle()
                FrmSolicitudFruta.consultar_proyeccion()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        ' Runs on success, on error and on blank input alike.
        Limpiar()
    End Sub

    Private Sub txtPrecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPrecio.KeyPress
        ' Enter is swallowed and replaced by a Tab, which moves focus to the next control.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim key As Short = CShort(Asc(e.KeyChar))
        ' NumerosDecimales returns 0 for any key it rejects, and that key is then marked handled
        ' so it never reaches the box.
        key = CShort(NumerosDecimales(key))
        If key = 0 Then e.Handled = True
    End Sub

    Private Sub txtPrecio_TextChanged(sender As Object, e As EventArgs) Handles txtPrecio.TextChanged

    End Sub

    Private Sub Txttoneladas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txttoneladas.KeyPress
        ' Same Enter-to-Tab handling and key filter as the price box.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim key As Short = CShort(Asc(e.KeyChar))
        key = CShort(NumerosDecimales(key))
        If key = 0 Then e.Handled = True
    End Sub

    Private Sub Txttoneladas_TextChanged(sender As Object, e As EventArgs) Handles Txttoneladas.TextChanged

    End Sub

    Private Sub BtnQuitarFormula_Click(sender As Object, e As EventArgs) Handles BtnQuitarFormula.Click
        ' Nothing happens unless the user confirms and the grid has at least one row.
        If MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            If DatosPedidos.RowCount > 0 Then ''Esto valida que el grid tenga filas.
                Try
                    ' Reads the detail key from hidden column 0 of the current row, which is
                    ' reader column 0 of the detail table.
                    Dim idDetalle As Object = DatosPedidos.Item(0, DatosPedidos.CurrentRow.Index).Value
                    Dim cn As New SqlConnection
                    Dim cmd As SqlCommand
                    cn.ConnectionString = conectionAGROBI
                    cn.Open() 'Abre conexion
                    cmd = New SqlCommand("Fact_DeleteDetalleProyeccion", cn)
                    cmd.CommandType = CommandType.StoredProcedure

                    cmd.Parameters.AddWithValue("@idDetalle", idDetalle)

                    ' Gets the same Resultado/Mensaje reply as the insert, and only a 0 result is
                    ' shown.
                    Using dr As SqlDataReader = cmd.ExecuteReader()
                        If dr.Read() Then
                            Dim resultado As Integer = CInt(dr("Resultado"))
                            Dim mensaje As String = dr("Mensaje").ToString()
                            If resultado = 0 Then
                                MessageBox.Show("Resultado: " & resultado & vbCrLf & "Mensaje: " & mensaje)
                            End If
                        End If
                    End Using
                    cn.Close()
                    ' Refreshes this grid and the parent list after the delete.
                    consulta_detalle()
                    FrmSolicitudFruta.consultar_proyeccion()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub FrmDetalleSolicitudfruta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clears the inputs as the form closes, so they start empty if this same instance is shown
        ' again.
        Limpiar()
    End Sub
End Class
