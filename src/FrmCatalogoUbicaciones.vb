' Keeps a catalog of control points in the Rec_PuntosControl table, edited through a code box, a
' name box and a grid. consultar_puntos rebuilds the grid with formato_pcontrol and fills it from
' the table. Clicking a row copies its code and name into the boxes and its Id into PID_Detalle
' and ISelPunto. Save inserts a row, while Modify and Delete act on the remembered Id. Each
' successful change clears the boxes and reloads the grid, which also forgets the selection. Codes
' stay unique because matching rows are counted before each insert or update.
Imports System.Data.SqlClient
Public Class FrmCatalogoUbicaciones
    Dim selecciondetalle As Boolean = False


    ''' <summary>
    ''' PID_Detalle and ISelPunto both receive the clicked row's Id. PID_Detalle picks the row to
    ''' update or delete, and ISelPunto is compared with the row that already owns a code.
    ''' </summary>
    Dim PID_Detalle As Integer = 0
    Dim ISelPunto As Integer = 0
    ''' <summary>
    ''' Enter is swallowed and turned into a simulated Tab, so focus moves to the next control. Any
    ''' key whose code Texto maps to 0 is then discarded.
    ''' </summary>
    Private Sub TxtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCodigo.KeyPress
        Dim k As Int16
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        k = Asc(e.KeyChar)
        k = Texto(k)
        If k = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same key rules as the code box: Enter moves focus on, and keys rejected by Texto
    ''' are dropped.
    ''' </summary>
    Private Sub TxtNombre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNombre.KeyPress
        Dim k As Int16
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        k = Asc(e.KeyChar)
        k = Texto(k)
        If k = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub FrmCatalogoUbicaciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim conection As New SqlClient.SqlConnection
        conection.ConnectionString = Modulo.conection
        conection.Open()
        Dim consult As New SqlClient.SqlCommand("SELECT COUNT(*) FROM Registro ", conection)
        Dim count As Integer = consult.ExecuteScalar.ToString
        If count <> 0 Then
            consult = New SqlClient.SqlCommand("SELECT * FROM Registro", conection)
            Dim read As SqlDataReader = consult.ExecuteReader
            While read.Read
            End While
            read.Close()
        End If
        conection.Close()

        ' The grid is rebuilt here and rebuilt again inside consultar_puntos, so both calls leave
        ' the same empty columns before loading.
        formato_pcontrol()
        consultar_puntos()


    End Sub

    Private Sub formato_pcontrol()


        ' Clearing the columns of an unbound DataGridView also removes every row, so each reload
        ' starts from an empty grid and rows are not duplicated.
        Datos_PControl.Columns.Clear()

        Datos_PControl.Columns.Add("CLAVE", "CLAVE")
        Datos_PControl.Columns.Add("CODIGO", "CODIGO")
        Datos_PControl.Columns.Add("PUNTO CONTROL", "PUNTO DE CONTROL")

        Datos_PControl.Columns(0).Width = 60
        Datos_PControl.Columns(1).Width = 110
        Datos_PControl.Columns(2).Width = 450

        Datos_PControl.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_PControl.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' The hidden column 0 holds the table's first column, the Id, which the click handler
        ' reads back for Modify and Delete.
        Datos_PControl.Columns(0).Visible = False


    End Sub


    Private Sub Datos_PControl_Click(sender As Object, e As EventArgs) Handles Datos_PControl.Click
        ' The guard skips clicks when the grid has no rows, since there is no current row to read.
        If (Datos_PControl.RowCount <> 0) Then
            TxtCodigo.Text = Datos_PControl.Item(1, Datos_PControl.CurrentRow.Index).Value.ToString()
            TxtNombre.Text = Datos_PControl.Item(2, Datos_PControl.CurrentRow.Index).Value.ToString()
            selecciondetalle = True
            ' The cell text is converted implicitly to Integer, so column 0 must hold a numeric
            ' Id.
            PID_Detalle = Datos_PControl.Item(0, Datos_PControl.CurrentRow.Index).Value.ToString()
            ISelPunto = Datos_PControl.Item(0, Datos_PControl.CurrentRow.Index).Value.ToString()
        End If
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        If (TxtCodigo.Text <> "" And TxtNombre.Text <> "") Then

            Dim con As New SqlConnection
            con.ConnectionString = Modulo.conection
            con.Open()

            Dim codigo As String = TxtCodigo.Text
            Dim Puntocontrol As String = TxtNombre.Text


            ' A code already present in any row blocks the insert. For example, saving "A1" when
            ' "A1" exists gives a count of 1 and only shows the message.
            Dim cstring As New SqlCommand("SELECT COUNT(*) FROM Rec_PuntosControl WHERE Codigo = @codigo ", con)
            cstring.Parameters.AddWithValue("@codigo", codigo)
            Dim count As Integer = cstring.ExecuteScalar()

            If (count = 0) Then
                cstring = New SqlCommand("INSERT INTO Rec_PuntosControl (Codigo, Nombre) VALUES (@codigo, @nombre)", con)
                cstring.Parameters.AddWithValue("@codigo", codigo)
                cstring.Parameters.AddWithValue("@nombre", Puntocontrol)
                cstring.ExecuteNonQuery()
                ' The boxes are cleared before the reload, and the reload also resets the
                ' remembered selection.
                limpiar()
                consultar_puntos()
            Else
                MsgBox("Ya existe un punto de control con el mismo codigo")
            End If
            con.Close()


        Else : MsgBox("Necesita completar todos los campos para continuar con el registro")
        End If
    End Sub

    Private Sub limpiar()
        TxtCodigo.Text = ""
        TxtNombre.Text = ""
        TxtCodigo.Focus()
    End Sub

    Private Sub BtnModificar_Click(sender As Object, e As EventArgs) Handles BtnModificar.Click
        Dim con As New SqlConnection
        con.ConnectionString = Modulo.conection
        con.Open()
        ' A second connection is opened because updates must run while a reader is still open on
        ' con, and a single connection cannot run another command during that time.
        Dim con2 As New SqlConnection
        con2.ConnectionString = Modulo.conection
        con2.Open()

        ' PID_Detalle keeps the Id of the row clicked since the grid was last loaded. Before any
        ' click it is 0, and nothing is modified unless a row with that Id exists.
        Dim consulta As New SqlCommand("SELECT COUNT(*) FROM Rec_PuntosControl WHERE Id_PuntoControl = " & PID_Detalle & " ", con)
        Dim count As Integer = consulta.ExecuteScalar.ToString
        If (count <> 0) Then

            ' The MsgBoxResult converted to text is "Yes" only when the Yes button is pressed.
            Dim resp As String = MsgBox("¿Esta seguro de modificar el registro seleccionado del catalogo de puntos de control?", MsgBoxStyle.YesNo).ToString
            If (resp = "Yes") Then
                If (TxtCodigo.Text <> "" And TxtNombre.Text <> "") Then
                    Dim codigo = TxtCodigo.Text
                    Dim puntocontrol = TxtNombre.Text

                    ' The number of rows already using the new code chooses the branch. 0 means
                    ' the code is free, 1 means it may belong to the selected row itself, and
                    ' anything higher is refused.
                    consulta = New SqlCommand("SELECT COUNT(*) FROM Rec_PuntosControl WHERE Codigo = @codigo", con)
                    consulta.Parameters.AddWithValue("@codigo", codigo)
                    Dim contador As Integer = consulta.ExecuteScalar.ToString

                    If (contador = 0) Then
                        ' Code and name are written in two separate updates, both filtered by the
                        ' remembered Id.
                        consulta = New SqlCommand("UPDATE Rec_PuntosControl SET Codigo = @codigo WHERE Id_PuntoControl = " & PID_Detalle & "", con)
                        consulta.Parameters.AddWithValue("@codigo", codigo)
                        consulta.ExecuteNonQuery()

                        consulta = New SqlCommand("UPDATE Rec_PuntosControl SET Nombre = @nombre WHERE Id_PuntoControl = " & PID_Detalle & "", con)
                        consulta.Parameters.AddWithValue("@nombre", puntocontrol)
                        consulta.ExecuteNonQuery()

                        limpiar()
                        consultar_puntos()

                    ElseIf (contador = 1) Then

                        ' For example, a user selects Id 7 with code "A1" and changes only the
                        ' name. The one row with "A1" has first column 7, which equals ISelPunto,
                        ' so the update runs. If "A1" belonged to Id 9 instead, only the duplicate
                        ' message appears.
                        consulta = New SqlCommand("SELECT * FROM Rec_PuntosControl WHERE Codigo = @codigo", con)
                        consulta.Parameters.AddWithValue("@codigo", codigo)
                        Dim consultaleer As SqlDataReader = consulta.ExecuteReader
                        While (consultaleer.Read)
                            If (consultaleer(0) = ISelPunto) Then
                                ' This uses con2 because con is busy with the open reader.
                                consulta = New SqlCommand("UPDATE Rec_PuntosControl SET Codigo = @codigo WHERE Id_PuntoControl = " & PID_Detalle & "", con2)
                                consulta.Parameters.AddWithValue("@codigo", codigo)
                                consulta.ExecuteNonQuery()

                                consulta = New SqlCommand("UPDATE Rec_PuntosControl SET Nombre = @nombre WHERE Id_PuntoControl = " & PID_Detalle & "", con2)
                                consulta.Parameters.AddWithValue("@nombre", puntocontrol)
                                consulta.ExecuteNonQuery()

                                limpiar()
                                consultar_puntos()
                            Else
                                MsgBox("Esta intentado duplicar un registro")
                            End If
                        End While

                        consultaleer.Close()
                    Else
                        MsgBox("Esta intentado duplicar un registro")
                    End If
                Else
                    MsgBox("Necesita completar todos los campos para modificar el registro")
                End If


            End If

        End If
        con.Close()
        con2.Close()


    End Sub

    ''' <summary>
    ''' Reloads the whole table into the grid and resets all selection state. After any reload,
    ''' Modify and Delete need a fresh row click.
    ''' </summary>
    Private Sub consultar_puntos()
        Dim conection As New SqlClient.SqlConnection
        conection.ConnectionString = Modulo.conection
        conection.Open()

        formato_pcontrol()
        selecciondetalle = False
        PID_Detalle = 0
        ISelPunto = 0

        Dim consult As New SqlClient.SqlCommand("SELECT COUNT(*) FROM Rec_PuntosControl ", conection)
        ' When the table is empty, the grid stays with its columns and no rows.
        Dim count As Integer = consult.ExecuteScalar.ToString
        If (count <> 0) Then
            consult = New SqlClient.SqlCommand("SELECT * FROM Rec_PuntosControl ", conection)
            Dim lectureProduct As SqlDataReader = consult.ExecuteReader
            While lectureProduct.Read
                ' The first column is added as read, and the other two are added as text.
                Datos_PControl.Rows.Add(lectureProduct(0), lectureProduct(1).ToString, lectureProduct(2).ToString)
            End While

            lectureProduct.Close()
            ' The selection is cleared so no row looks chosen until the user clicks one.
            Datos_PControl.ClearSelection()

        End If
        conection.Close()

    End Sub

    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        ' Both boxes must be filled, but the row that is deleted is chosen by PID_Detalle, not by
        ' the box contents.
        If (TxtCodigo.Text <> "" And TxtNombre.Text <> "") Then

            Dim val = MsgBox("¿Esta seguro de eliminar el punto de control del catalogo?", MsgBoxStyle.YesNo).ToString
            If (val = "Yes") Then
                Dim con As New SqlConnection
                con.ConnectionString = Modulo.conection
                con.Open()

                Dim codigo = TxtCodigo.Text
                Dim puntocontrol = TxtNombre.Text

                Dim consult As New SqlCommand("SELECT COUNT(*) FROM Rec_PuntosControl WHERE Id_PuntoControl = " & PID_Detalle & "", con)
                Dim count As Integer = consult.ExecuteScalar.ToString
                ' With no clicked row PID_Detalle is 0. The count is then checked first, and the
                ' DELETE runs only if a row with that Id exists.
                If (count <> 0) Then
                    consult = New SqlCommand("DELETE FROM Rec_PuntosControl WHERE Id_PuntoControl = " & PID_Detalle & "", con)
                    consult.ExecuteNonQuery()
                End If
                ' The reload happens whether or not a row was deleted, and it resets PID_Detalle
                ' to 0.
                consultar_puntos()
                limpiar()

                con.Close()
            End If

        Else
            MsgBox("Necesita seleccionar un producto de la factura para poderlo eliminar")
        End If
    End Sub

    ''' <summary>
    ''' Starts a new entry by reloading the grid, which forgets any selected Id, and then clearing
    ''' the boxes.
    ''' </summary>
    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        consultar_puntos()
        limpiar()
    End Sub
End Class
