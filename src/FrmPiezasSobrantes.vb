Imports System.Data.SqlClient
''' <summary>
''' Lists rows of Piezas_Sobrantes that still have pounds left, like DesechoPT and ReprocesoPT.
''' </summary>
Public Class FrmPiezasSobrantes
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Fills a read-only grid with the Piezas_Sobrantes rows whose pounds left are above zero,
    ''' reading them once when the form loads.
    ''' </summary>
    Friend WithEvents Datos_Grid As New System.Windows.Forms.DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False}

    Public Sub New()
        Me.Text = "Piezas sobrantes"
        Me.ClientSize = New System.Drawing.Size(700, 400)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Controls.Add(Datos_Grid)
    End Sub

    Private Sub FrmPiezasSobrantes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Datos_Grid.Columns.Clear()
        For Each t As String In New String() {"ID", "PRESENTACION", "LOTE", "FECHA", "PZAS SOBRANTES", "LBS SOBRANTES"}
            Datos_Grid.Columns.Add(t, t)
        Next
        ' The id stays in each row but is hidden from view.
        Datos_Grid.Columns(0).Visible = False
        Dim cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim cmd As New SqlCommand("SELECT * FROM Piezas_Sobrantes where Libras_Sobrantes > 0", cn)
        Dim dr As SqlDataReader = cmd.ExecuteReader
        While dr.Read
            ' Reader fields are read by position. Fields 0, 2, 3 and 4 fill id, presentation, lot
            ' and date, and fields 7 and 8 fill pieces and pounds left, so the grid depends on the
            ' table's column order.
            Datos_Grid.Rows.Add(dr(0), dr(2), dr(3), dr(4), dr(7), dr(8))
        End While
        cn.Close()
    End Sub
End Class
