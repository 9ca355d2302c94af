' Shows and edits three sets of pound, revolution and time values for the production presentation
' row currently selected in FrmProduccionEnvasado's grid. On load it reads that row from
' Detalle_PresentacionesProduccion into nine text boxes, ticks each set's checkbox when its pounds
' value is not empty, then enables each set's boxes to match its checkbox. Accept writes all nine
' boxes back to the same row and closes the form. However the form closes, the parent form
' refreshes its mixer status.
Imports System.Data.SqlClient

Public Class FrmTiempoEnvasado
    ''' <summary>
    ''' Id of the selected detail row. It is set during load and reused as the key of the update, so
    ''' consulta_informacion must run before Accept.
    ''' </summary>
    Dim IPresentacion As Integer

    Private Sub consulta_informacion()
        Dim pos As Integer = 0

        ' Takes column 0 of the grid's current row as the id, so a row must be current when the
        ' form opens.
        IPresentacion = CInt(FrmProduccionEnvasado.DatosPresentaciones(0, FrmProduccionEnvasado.DatosPresentaciones.CurrentRow.Index).Value)

        'Consulta de la informacion original
        Using cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim cms As New SqlCommand("SELECT * FROM Detalle_PresentacionesProduccion where Id_DetallePresentacionProduccion = @Id", cn)
        cms.Parameters.AddWithValue("@Id", IPresentacion)
        Dim dr As SqlDataReader
        dr = cms.ExecuteReader()
        While dr.Read
            ' Reads columns 29 to 37 by position, three per set in the order pounds, revolutions,
            ' time. A change to the table's column order would shift these values.
            txtlb1.Text = dr(29)
            txtrev1.Text = dr(30)
            txtT1.Text = dr(31)
            txtlb2.Text = dr(32)
            txtrev2.Text = dr(33)
            txtT2.Text = dr(34)
            txtlb3.Text = dr(35)
            txtrev3.Text = dr(36)
            Txtt3.Text = dr(37)

            'Corrige los checks
            If dr(29) <> "" Then
                CheckBox1.Checked = True
            Else
                CheckBox1.Checked = False
            End If

            'Corrige los checks
            If dr(32) <> "" Then
                CheckBox2.Checked = True
            Else
                CheckBox2.Checked = False
            End If

            If dr(35) <> "" Then
                CheckBox3.Checked = True
            Else
                CheckBox3.Checked = False
            End If
        End While
        End Using
    End Sub

    ''' <summary>
    ''' Makes each trio of boxes editable only while its checkbox is ticked. It is called after load
    ''' and on every checkbox change.
    ''' </summary>
    Private Sub consulta_checks()
        If CheckBox1.Checked = True Then
            txtlb1.Enabled = True
            txtrev1.Enabled = True
            txtT1.Enabled = True
        Else
            txtlb1.Enabled = False
            txtrev1.Enabled = False
            txtT1.Enabled = False
        End If

        If CheckBox2.Checked = True Then
            txtlb2.Enabled = True
            txtrev2.Enabled = True
            txtT2.Enabled = True
        Else
            txtlb2.Enabled = False
            txtrev2.Enabled = False
            txtT2.Enabled = False
        End If

        If CheckBox3.Checked = True Then
            txtlb3.Enabled = True
            txtrev3.Enabled = True
            Txtt3.Enabled = True
        Else
            txtlb3.Enabled = False
            txtrev3.Enabled = False
            Txtt3.Enabled = False
        End If

    End Sub

    Private Sub BtnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    Private Sub BtnAceptar_Click(sender As System.Object, e As System.EventArgs) Handles BtnAceptar.Click
        Using cn As New SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        ' Sends every box's text, including the text in disabled boxes, so unticking a set does
        ' not clear its stored values.
        Dim cms As New SqlCommand("UPDATE Detalle_PresentacionesProduccion SET A1lbs = @A1lbs, A1Rev = @A1Rev,  A1T = @A1T,  A2lbs = @A2lbs, A2Rev = @A2Rev,  A2T = @A2T, A3lbs = @A3lbs, A3Rev = @A3Rev,  A3T = @A3T where Id_DetallePresentacionProduccion = @Id", cn)
        cms.Parameters.AddWithValue("@A1lbs", txtlb1.Text)
        cms.Parameters.AddWithValue("@A1Rev", txtrev1.Text)
        cms.Parameters.AddWithValue("@A1T", txtT1.Text)
        cms.Parameters.AddWithValue("@A2lbs", txtlb2.Text)
        cms.Parameters.AddWithValue("@A2Rev", txtrev2.Text)
        cms.Parameters.AddWithValue("@A2T", txtT2.Text)
        cms.Parameters.AddWithValue("@A3lbs", txtlb3.Text)
        cms.Parameters.AddWithValue("@A3Rev", txtrev3.Text)
        cms.Parameters.AddWithValue("@A3T", Txtt3.Text)
        cms.Parameters.AddWithValue("@Id", IPresentacion)
        cms.ExecuteNonQuery()
        End Using
        ' Shown only when the update does not throw.
        MsgBox("INFORMACION ACTUALIZADA CORRECTAMENTE", vbInformation)
        Me.Close()
    End Sub

    Private Sub FrmTiempoEnvasado_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs after Cancel, after Accept and when the window is closed directly.
        FrmProduccionEnvasado.consulta_Estatus_Mezcladora()
    End Sub

    Private Sub FrmTiempoEnvasado_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        consulta_informacion()
        ' Called explicitly because a checkbox that stays unticked raises no CheckedChanged, and
        ' its boxes would otherwise stay enabled.
        consulta_checks()
    End Sub

    Private Sub Label19_Click(sender As System.Object, e As System.EventArgs) Handles Label19.Click

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged
        consulta_checks()
        ' Focus moves to the set's pounds box whether the change enabled or disabled it.
        txtlb1.Focus()
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox2.CheckedChanged
        consulta_checks()
        txtlb2.Focus()
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox3.CheckedChanged
        consulta_checks()
        txtlb3.Focus()
    End Sub
End Class
