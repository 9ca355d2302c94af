Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
''' <summary>
''' Reporte de ingredientes y materiales utilizados en muestras (Calidad): las piezas de muestra
''' (Piezas_Muestra) del periodo, por fecha, lote y presentacion, en una hoja de Excel "CALIDAD".
''' </summary>
Public Class FrmMaterialIngredienteCalidad

    ''' <summary>
    ''' Both pickers start at today, so pressing Aceptar without changing them reports a single day.
    ''' </summary>
    Private Sub FrmMaterialIngredienteCalidad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DTPFechaInicio.Value = Today
        DTPFechaFin.Value = Today
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Comparing only the Date parts ignores any time of day on the pickers, so equal days pass
        ' and only a start on a later calendar day is refused, before Excel is started.
        If DTPFechaInicio.Value.Date > DTPFechaFin.Value.Date Then
            MsgBox("La fecha inicial no puede ser mayor a la fecha final", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim xlApp As New Excel.Application()
        Dim xlLibro As Excel.Workbook = xlApp.Workbooks.Add()
        Dim xlHoja As Excel.Worksheet = xlLibro.Worksheets(1)
        xlHoja.Name = "CALIDAD"
        xlHoja.Cells(1, 1).Value = "INGREDIENTES Y MATERIALES UTILIZADOS (MUESTRAS) DEL " & Format(DTPFechaInicio.Value, "dd/MM/yyyy") & " AL " & Format(DTPFechaFin.Value, "dd/MM/yyyy")
        Dim titulos() As String = {"FECHA", "LOTE", "PRESENTACION", "PIEZAS", "LIBRAS", "PARA"}
        For c As Integer = 0 To 5
            xlHoja.Cells(3, c + 1).Value = titulos(c)
        Next
        ' Data starts on row 4, under the title on row 1 and the headings on row 3. fila moves
        ' down one row per record read.
        Dim fila As Integer = 4
        Dim cn As New SqlConnection(conection)
        cn.Open()
        Dim cdm As New SqlCommand("SELECT Fecha, Lote, Presentacion, Piezas, Libras, Para FROM Piezas_Muestra WHERE Fecha BETWEEN @FechaInicio AND @FechaFin ORDER BY Fecha, Lote", cn)
        cdm.Parameters.AddWithValue("@FechaInicio", DTPFechaInicio.Value.Date)
        ' Both bounds are passed as midnight DateTime values and BETWEEN includes them, so a Fecha
        ' holding a time later than midnight on the end day falls outside the range.
        cdm.Parameters.AddWithValue("@FechaFin", DTPFechaFin.Value.Date)
        Dim dr As SqlDataReader = cdm.ExecuteReader
        While dr.Read
            ' Column A gets the date as dd/MM/yyyy text. The loop below writes the other five
            ' fields as their ToString text in B through F.
            xlHoja.Cells(fila, 1).Value = Format(dr(0), "dd/MM/yyyy")
            For c As Integer = 1 To 5
                xlHoja.Cells(fila, c + 1).Value = dr(c).ToString
            Next
            fila += 1
        End While
        cn.Close()
        xlApp.Visible = True
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub
End Class
