' Lets the user pick an active provider from a grid filled from Catalogo_ProveedoresActivos. The
' choice is handed back through the shared PbIDProveedorAct and PbSeleccionProveedorAct values and
' the provider box of Catalogo_ActivoFijo. The field op sets the filter mode: 1 matches the start
' of Razon_Social and 2 the start of Contacto. It also decides which characters the search box
' accepts. Every reload first goes through formato_proveedores, which rebuilds the grid's columns
' before rows are added, and selection reads the id from the hidden first column.
Imports System.Data.SqlClient
Public Class Consultar_ProveedorActivos
    Dim conexion As New EnlaceDatos
    ''' <summary>
    ''' Filter mode is 1 (the default, by company name) or 2 (by contact); with any other value the
    ''' key and text handlers do nothing.
    ''' </summary>
    Dim op As Integer = 1
    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' Cancelling marks that no provider was chosen before the form closes.
        PbSeleccionProveedorAct = False
        Me.Close()
    End Sub

    Private Sub Opcion1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opcion1.Click
        ' Switching mode reloads the full list and clears the search box; if the box held text,
        ' clearing it raises TextChanged, which reloads the full list once more.
        op = 1
        consultar_todos()
        Me.TxtConsulta.Text = ""
        Me.TxtConsulta.Focus()

    End Sub
    Private Sub formato_proveedores()
        ' Clearing the columns also drops every existing row, so each caller starts from an empty
        ' grid. Column 0 holds the id and is hidden, yet selection reads it, so it must stay
        ' first.
        Datos_Proveedores.Columns.Clear()
        Datos_Proveedores.Columns.Add("CLAVE", "CLAVE")
        Datos_Proveedores.Columns.Add("EMPRESA", "EMPRESA")
        Datos_Proveedores.Columns.Add("CONTACTO", "CONTACTO")
        Datos_Proveedores.Columns(0).Width = 70
        Datos_Proveedores.Columns(1).Width = 425
        Datos_Proveedores.Columns(2).Width = 300
        Datos_Proveedores.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Proveedores.Columns(0).Visible = False
    End Sub
    Private Sub consultar_todos()
        formato_proveedores()
        Dim cn As New Data.SqlClient.SqlConnection
        cn.ConnectionString = conection
        cn.Open()

        Dim cm As New Data.SqlClient.SqlCommand("SELECT * FROM Catalogo_ProveedoresActivos", cn)
        Dim dr As Data.SqlClient.SqlDataReader

        dr = cm.ExecuteReader
        While dr.Read
            ' Only the first two fields of each record are placed, into CLAVE and EMPRESA; the
            ' contact cell stays empty on a full reload.
            Datos_Proveedores.Rows.Add(dr(0).ToString, dr(1).ToString)
        End While
        cn.Close()
    End Sub

    Private Sub ConsultarProveedor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        consultar_todos()
        TxtConsulta.Focus()
    End Sub

    Private Sub Opcion2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opcion2.Click
        op = 2
        consultar_todos()
        Me.TxtConsulta.Text = ""
        Me.TxtConsulta.Focus()
    End Sub

    Private Sub TxtConsulta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtConsulta.KeyPress
        If op = 1 Then
            ' Enter is swallowed and sent on as a Tab, so focus moves to the next control instead
            ' of typing a character.
            If e.KeyChar = Chr(13) Then
                e.Handled = True
                System.Windows.Forms.SendKeys.Send("{TAB}")
            End If
            Dim letras As Int16 = Asc(e.KeyChar)
            ' A result of 0 from LetrasNumeros rejects the key; mode 2 uses Modulo.Letras the same
            ' way to restrict input.
            letras = LetrasNumeros(letras)
            If letras = 0 Then
                e.Handled = True
            End If
        ElseIf op = 2 Then
            If e.KeyChar = Chr(13) Then
                e.Handled = True
                System.Windows.Forms.SendKeys.Send("{TAB}")
            End If
            Dim letras As Int16 = Asc(e.KeyChar)
            letras = Modulo.Letras(letras)
            If letras = 0 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TxtConsulta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtConsulta.TextChanged
        If TxtConsulta.Text <> "" Then
            If op = 1 Then
                formato_proveedores()
                Dim cProveedorActivo = From cons In conexion.Catalogo_ProveedoresActivos Where cons.Razon_Social.StartsWith(TxtConsulta.Text) Select cons.Id_ProveedorAct
                ' Matches are counted first, and with none the full list is shown instead of an
                ' empty grid. For example, typing "Z" when no company name starts with Z leaves
                ' every provider visible.
                If cProveedorActivo.Count <> 0 Then
                    Dim MostrarProveedorAct = From cons In conexion.Catalogo_ProveedoresActivos Where cons.Razon_Social.StartsWith(TxtConsulta.Text) Select cons
                    For Each p As Catalogo_ProveedoresActivos In MostrarProveedorAct
                        Datos_Proveedores.Rows.Add(p.Id_ProveedorAct, p.Razon_Social, p.Contacto)
                    Next
                    Datos_Proveedores.ClearSelection()
                Else
                    consultar_todos()
                End If

            ElseIf op = 2 Then
                formato_proveedores()
                Dim cProveedorActivo = From cons In conexion.Catalogo_ProveedoresActivos Where cons.Contacto.StartsWith(TxtConsulta.Text) Select cons.Id_ProveedorAct
                If cProveedorActivo.Count <> 0 Then
                    Dim MostrarProveedorAct = From cons In conexion.Catalogo_ProveedoresActivos Where cons.Contacto.StartsWith(TxtConsulta.Text) Select cons
                    For Each p As Catalogo_ProveedoresActivos In MostrarProveedorAct
                        Datos_Proveedores.Rows.Add(p.Id_ProveedorAct, p.Razon_Social, p.Contacto)
                    Next
                    Datos_Proveedores.ClearSelection()
                Else
                    consultar_todos()
                End If
            End If
        Else
            ' An empty box shows every provider, whatever the mode.
            consultar_todos()
        End If
    End Sub

    Private Sub Datos_Proveedores_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Datos_Proveedores.Click

    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        ' With no current row the form just closes, and PbSeleccionProveedorAct keeps whatever
        ' value it had before.
        If Datos_Proveedores.CurrentRow IsNot Nothing Then
            Datos_Proveedores_DoubleClick(sender, e)
        Else
            Me.Close()
        End If
    End Sub

    Private Sub Datos_Proveedores_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Datos_Proveedores.DoubleClick
        If Datos_Proveedores.CurrentRow Is Nothing Then
            Exit Sub
        End If
        ' The hidden column 0 text is parsed back into the integer id.
        PbIDProveedorAct = CInt(Datos_Proveedores(0, Datos_Proveedores.CurrentRow.Index).Value.ToString)
        PbSeleccionProveedorAct = True
        Dim cn As New Data.SqlClient.SqlConnection
        cn.ConnectionString = conection
        cn.Open()

        ' The record is read again by its id, and its second field is copied into the provider box
        ' of Catalogo_ActivoFijo; if several rows came back, the last one read would win.
        Dim cm As New Data.SqlClient.SqlCommand("SELECT * FROM Catalogo_ProveedoresActivos where Id_ProveedorAct = " & PbIDProveedorAct & "", cn)
        Dim dr As Data.SqlClient.SqlDataReader

        dr = cm.ExecuteReader
        While dr.Read
            Catalogo_ActivoFijo.TxtProveedor.Text = dr(1).ToString
        End While
        cn.Close()
        Me.Close()
    End Sub

    Private Sub Datos_Proveedores_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Proveedores.CellContentClick

    End Sub

End Class
