' Part of a form that filters and exports worker access reports. Choosing report option 3 sets the
' report mode, runs the access query and switches the filter inputs from department to worker. Two
' buttons open lookup dialogs modally, one for workers and one for departments. Another button
' copies the access grid into a new Excel worksheet. The remaining handlers are wired to controls
' but contain no code.
Partial Public Class Visitas_Actuales
    Inherits System.Windows.Forms.Form

    Private Sub BtnRptes_Click(sender As Object, e As EventArgs) Handles BtnRptes.Click
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    End Sub
    Private Sub TbVisPendientes_Click(sender As Object, e As EventArgs) Handles TbVisPendientes.Click

    End Sub
    Private Sub Datos_Visitas_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Visitas.CellContentClick

    End Sub
    Private Sub TbVisReportes_Click(sender As Object, e As EventArgs) Handles TbVisReportes.Click
    End Sub
    Private Sub TbVisAcceso_Click(sender As Object, e As EventArgs) Handles TbVisAcceso.Click
    End Sub
    Private Sub Acceso_Trabajadores_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Acceso_Trabajadores.CellContentClick
    End Sub

    Private Sub BtnConsTrabajador_Click(sender As Object, e As EventArgs) Handles BtnConsTrabajador.Click
        ' ShowDialog blocks until the worker lookup closes. Disposing the default instance
        ' afterwards makes My.Forms build a fresh dialog on the next click instead of reusing the
        ' closed one.
        My.Forms.FrmConsultarTrabajador.ShowDialog()
        My.Forms.FrmConsultarTrabajador.Dispose()
    End Sub
    Private Sub OpReporte3_CheckedChanged(sender As Object, e As EventArgs) Handles OpReporte3.CheckedChanged
    End Sub
    Private Sub OpReporte2_CheckedChanged(sender As Object, e As EventArgs) Handles OpReporte2.CheckedChanged
    End Sub
    Private Sub OpReporte3_Click(sender As Object, e As EventArgs) Handles OpReporte3.Click
        ' The report mode is stored in oprpt before consultar_repaccesos is called, so the query
        ' runs with mode 3 already set.
        oprpt = 3
        consultar_repaccesos()
        ' Mode 3 filters by worker. Both text boxes are cleared, the worker input and its lookup
        ' button are enabled, and the department input and button are disabled so a leftover
        ' department value cannot carry over.
        TxtTrabajador.Enabled = True
        TxtTrabajador.Text = ""
        TxtDepartamento.Text = ""
        BtnConsTrabajador.Enabled = True
        BtnConsDepartamento.Enabled = False
        TxtDepartamento.Enabled = False
    End Sub
    Private Sub OpReporte1_CheckedChanged(sender As Object, e As EventArgs) Handles OpReporte1.CheckedChanged
    End Sub


    Private Sub BtnConsDepartamento_Click(sender As Object, e As EventArgs) Handles BtnConsDepartamento.Click
        ' The department lookup also opens modally, so this handler waits until the dialog closes.
        My.Forms.FrmConsultaDepartamento.ShowDialog()
    End Sub
    Private Sub Contenedor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Contenedor.SelectedIndexChanged
    End Sub
    Private Sub LFecha2_Click(sender As Object, e As EventArgs) Handles LFecha2.Click
    End Sub
    Private Sub Datos_Reporte_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Reporte.CellContentClick
    End Sub

    Private Sub RectangleShape3_Click(sender As Object, e As EventArgs) Handles RectangleShape3.Click
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim cnt As Integer = 1
        Dim c As Integer = 0

        ' Starts a new Excel instance through COM interop and makes it visible, so the user sees
        ' the sheet fill in and can save it.
        Dim App As New Microsoft.Office.Interop.Excel.Application
        Dim Libros_Trabajo As Microsoft.Office.Interop.Excel.Workbook
        Dim Hoja_trabajo As Microsoft.Office.Interop.Excel.Worksheet

        App.Visible = True


        Libros_Trabajo = App.Workbooks.Add
        ' A sheet is added to the new workbook and renamed ACCESO to hold the export.
        Hoja_trabajo = Libros_Trabajo.Worksheets.Add
        Hoja_trabajo.Name = "ACCESO"


        Dim NoC As Integer = Acceso_Trabajadores.ColumnCount
        Dim nof As Integer = Acceso_Trabajadores.RowCount

        ' Grid columns 1 to 6 (the ones the rows below copy) name sheet columns 1 to 6 in row 1.
        For i As Integer = 1 To 6
            Hoja_trabajo.Cells.Item(1, i) = Acceso_Trabajadores.Columns(i).Name
        Next
        ' Row 1 holds the headers, so grid row r-1 is written to sheet row r+1. For example, grid
        ' row 0 goes to sheet row 2. Grid cell 0 is never copied.
        For r As Integer = 1 To nof
            Hoja_trabajo.Cells.Item(r + 1, 1) = Acceso_Trabajadores.Rows(r - 1).Cells(1).Value
            Hoja_trabajo.Cells.Item(r + 1, 2) = Acceso_Trabajadores.Rows(r - 1).Cells(2).Value
            Hoja_trabajo.Cells.Item(r + 1, 3) = Acceso_Trabajadores.Rows(r - 1).Cells(3).Value
            Hoja_trabajo.Cells.Item(r + 1, 4) = Acceso_Trabajadores.Rows(r - 1).Cells(4).Value
            Hoja_trabajo.Cells.Item(r + 1, 5) = Acceso_Trabajadores.Rows(r - 1).Cells(5).Value
            Hoja_trabajo.Cells.Item(r + 1, 6) = Acceso_Trabajadores.Rows(r - 1).Cells(6).Value
        Next
    End Sub

    Private Sub LFecha_Click(sender As Object, e As EventArgs) Handles LFecha.Click

    End Sub
End Class
