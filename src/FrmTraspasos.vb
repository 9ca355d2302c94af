' Lists the transfer records for one product and stock entry within a date range, and lets the
' user reverse a chosen one. The constructor stores the ids and name that the load uses as
' filters. Loading, changing the type combo or pressing search all refill the grid through one
' stored procedure, and each refill rebuilds the columns. Clicking a row's return button reads
' that row's hidden cells, calls a second procedure and closes the form with OK on success.
Imports System.Data.SqlClient

Public Class FrmTraspasos
    ''' <summary>
    ''' Set only by the constructor; the listing procedure uses both ids as filters.
    ''' </summary>
    Private idProducto As Integer
    Private idExistencia As Integer
    Private nombreProducto As String
    Sub New(id As Integer, IExistencia As Integer, producto As String)
        MyBase.New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        idProducto = id
        idExistencia = IExistencia
        nombreProducto = producto
    End Sub

    Private Sub FrmTraspasos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' If this changes the index, SelectedIndexChanged triggers a load before the start date
        ' below is set, so the final call is the one that uses the adjusted range.
        cmbTraspasos.SelectedIndex = 0
        lbProducto.Text = nombreProducto
        ' Whatever the current year Y is, the range opens on January 1 of Y; the end date keeps
        ' its existing value.
        Dim fecha As New DateTime(Now.Year, 1, 1)
        dtpInicial.Value = fecha
        cargarTraspasos()
    End Sub

    Private Sub cargarTraspasos()
        Try
            ' Unbinding before clearing drops both the generated columns and the previously added
            ' button column, so repeated reloads do not stack extra return buttons.
            dgvTraspasos.DataSource = Nothing
            dgvTraspasos.Rows.Clear()
            dgvTraspasos.Columns.Clear()
            Dim tipo As String = cmbTraspasos.Text
            Dim dataConnection As SqlConnection = New SqlConnection()
            ' The connection is never opened here; SqlDataAdapter.Fill opens a closed connection
            ' and closes it again afterwards.
            dataConnection.ConnectionString = conection

            Using cmd As SqlCommand = New SqlCommand("sp_GetTraspasos", dataConnection)
                cmd.CommandType = CommandType.StoredProcedure

                cmd.Parameters.AddWithValue("@idProducto", idProducto)
                cmd.Parameters.AddWithValue("@idExistencia", idExistencia)
                cmd.Parameters.AddWithValue("@dateStart", dtpInicial.Value)
                cmd.Parameters.AddWithValue("@dateEnd", dtpFinal.Value)
                cmd.Parameters.AddWithValue("@tipo", tipo)

                Dim sqlAdapter As New SqlDataAdapter(cmd)
                Dim dt As New DataTable
                sqlAdapter.Fill(dt)
                ' On an empty result the grid stays with no columns, and formatting is skipped
                ' because it looks up columns by name.
                If dt.Rows.Count > 0 Then
                    dgvTraspasos.DataSource = dt
                    formato_traspasos()
                End If

            End Using

        Catch ex As Exception
            MessageBox.Show("Error al insertar datos: " & ex.Message)
        End Try
    End Sub

    Private Sub formato_traspasos()
        dgvTraspasos.ReadOnly = True
        ' Hidden cells still hold values, so the click handler can read the transfer id, stock id
        ' and type from them.
        dgvTraspasos.Columns(0).Visible = False
        dgvTraspasos.Columns("Id_Producto").Visible = False
        dgvTraspasos.Columns("IExistencia").Visible = False
        dgvTraspasos.Columns("Tipo").Visible = False

        ' In Fill mode the weights are relative; for example, Producto at 90 against Lote at 30
        ' comes out three times as wide.
        dgvTraspasos.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgvTraspasos.Columns(1).FillWeight = 50
        dgvTraspasos.Columns("Producto").FillWeight = 90
        dgvTraspasos.Columns("Lote").FillWeight = 30
        dgvTraspasos.Columns("Saco").FillWeight = 30
        dgvTraspasos.Columns("Libras").FillWeight = 30

        Dim boton_dev As New DataGridViewButtonColumn()
        boton_dev.DataPropertyName = "ID"
        boton_dev.HeaderText = "Devolver"
        boton_dev.Name = "btnDevolver"
        boton_dev.Text = "Devolver"
        ' Every button shows the fixed text rather than the row's ID value.
        boton_dev.UseColumnTextForButtonValue = True
        dgvTraspasos.Columns.Add(boton_dev)

        ' The button is appended after the data columns, so which column index 9 points to depends
        ' on how many columns the procedure returned.
        dgvTraspasos.Columns(9).FillWeight = 30

    End Sub

    Private Sub cmbTraspasos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTraspasos.SelectedIndexChanged
        cargarTraspasos()
    End Sub

    Private Sub dgvTraspasos_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTraspasos.CellContentClick
        ' Clicks on headers report index -1 and are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim nombre As String = dgvTraspasos.Columns(e.ColumnIndex).Name
        If nombre.Equals("btnDevolver") Then
            Dim fila As DataGridViewRow

            Dim res As DialogResult = MessageBox.Show("¿Esta seguro de devolver este traspaso?: ", "Confirmar", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)

            If res = DialogResult.OK Then

                fila = CType(sender, DataGridView).Rows(e.RowIndex)

                Dim idTraspaso As Integer = CType(fila.Cells(0).Value, Integer)
                Dim tipoTraspaso As String = fila.Cells("Tipo").Value.ToString()
                Dim libras As Decimal = fila.Cells("Libras").Value
                ' This local shadows the field, so the reversal uses the stock id stored on the
                ' row rather than the form's own id.
                Dim idExistencia As Integer = CType(fila.Cells("IExistencia").Value, Integer)

                devolver(idTraspaso, libras, idExistencia, tipoTraspaso)
            Else
                Exit Sub
            End If
        End If
    End Sub

    Private Sub devolver(ByVal idTraspaso As Integer, ByVal libras As Decimal, ByVal idExistencia As Integer, ByVal tipoTraspaso As String)
        Try
            Using dataConnection As SqlConnection = New SqlConnection()
            dataConnection.ConnectionString = conection
            dataConnection.Open()
            Using cmd As SqlCommand = New SqlCommand("sp_DevolucionTraspaso", dataConnection)
                Dim flag As Boolean = False
                Dim sqlMenssage As String = ""

                cmd.CommandType = CommandType.StoredProcedure
                cmd.Parameters.AddWithValue("@idTraspaso", idTraspaso)
                cmd.Parameters.AddWithValue("@libras", libras)
                cmd.Parameters.AddWithValue("@idExistencia", idExistencia)
                cmd.Parameters.AddWithValue("@tipo", tipoTraspaso)

                ' The procedure is read as returning a Result flag and a SqlMessage in its first
                ' row; if it returns no row, nothing is shown and the form stays open.
                Using dr As SqlDataReader = cmd.ExecuteReader
                    If dr.Read Then
                        flag = Convert.ToBoolean(dr.Item("Result"))
                        sqlMenssage = dr.Item("SqlMessage").ToString()
                        If flag Then
                            MessageBox.Show("Acción Completa", "Guardado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' Setting DialogResult lets a caller that opened the form modally
                            ' detect that a reversal succeeded.
                            DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()
                        Else
                            MessageBox.Show("Ocurrió un error: " & sqlMenssage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' Leaving here still disposes the reader, command and connection
                            ' through their Using blocks.
                            Exit Sub
                        End If
                    End If
                End Using
            End Using
            dataConnection.Close()
            End Using

        Catch ex As Exception
            MessageBox.Show("Error al insertar datos: " & ex.Message)
        End Try
    End Sub

    Private Sub BtnBuscarProducto_Click(sender As Object, e As EventArgs) Handles BtnBuscarProducto.Click
        ' Refreshes the list with the currently selected dates and type.
        cargarTraspasos()
    End Sub
End Class
