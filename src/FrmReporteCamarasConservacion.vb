' Builds an Excel sheet listing stock still held in conservation chambers, drawn from three SQL
' queries. Clicking Button1 opens a visible Excel instance, draws a merged and bordered title
' block in rows 2–7 with a picture, and writes a table header at row 9. It then appends one row
' per record from reprocessing sent to chambers, then leftover pieces, then pulp reprocessing, in
' that order. The single counter Fila is shared by all three sections, so each section's rows
' follow the previous one with no gap. Each query opens its own connection from the shared
' conection string and closes it in a Finally block.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Public Class FrmReporteCamarasConservacion

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Row 9 holds the header, and data starts at 10. For example, two reprocessing rows fill
        ' 10 and 11, so leftover pieces start at row 12.
        Dim Fila As Integer = 9
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlLibro As Microsoft.Office.Interop.Excel.Workbook
        Dim xlHoja1 As Microsoft.Office.Interop.Excel.Worksheet
        xlApp = New Microsoft.Office.Interop.Excel.Application
        ' Excel is shown while the cells are filled, and the workbook is left open for the user;
        ' it is never saved or closed here.
        xlApp.Visible = True
        xlLibro = xlApp.Workbooks.Add

        xlHoja1 = xlLibro.Worksheets.Add
        xlHoja1.Name = "Camara Conservacion"

        xlHoja1.Range("B2:C7").Merge()
        xlHoja1.Range("D2:M3").Merge()
        xlHoja1.Range("D4:M7").Merge()
        ' Cells(2,2) to Cells(7,13) is B2:M7, the whole title block including the empty B2:C7 box.
        xlHoja1.Range(xlHoja1.Cells(2, 2), xlHoja1.Cells(7, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja1.Range(xlHoja1.Cells(2, 2), xlHoja1.Cells(7, 13)).WrapText = True
        xlHoja1.Range("D2:M7").Font.Name = "Arial"

        xlHoja1.Range("D2:M3").Value = "ALIMENTOS EJEMPLO S.A."
        xlHoja1.Range("D2:M3").Interior.ColorIndex = 14
        xlHoja1.Range("D2:M3").Font.ColorIndex = 2
        xlHoja1.Range("D2:M3").Font.Bold = True
        xlHoja1.Range("D2:M3").Font.Italic = True
        xlHoja1.Range("D2:M3").Font.Size = 20
        xlHoja1.Range("D2:M3").Cells.HorizontalAlignment = Excel.Constants.xlCenter
        xlHoja1.Range("D2:M3").Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        '*****************************************************
        xlHoja1.Range("D4:M7").Value = "Existencia actual en camaras de conservacion"
        xlHoja1.Range("D4:M7").Font.Size = 18
        xlHoja1.Range("D4:M7").Cells.HorizontalAlignment = Excel.Constants.xlCenter
        xlHoja1.Range("D4:M7").Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        'imagen
        xlHoja1.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png",
        Microsoft.Office.Core.MsoTriState.msoFalse,
        Microsoft.Office.Core.MsoTriState.msoCTrue,
        Left:=70, Top:=25, Width:=100, Height:=80)
        '*****************************************************


        ''''''''''''''''encabezado tabla
        xlHoja1.Cells(Fila, 1) = "Fecha ingreso"
        xlHoja1.Cells(Fila, 2) = "Origen"
        xlHoja1.Cells(Fila, 3) = "Codigo Formula"
        xlHoja1.Cells(Fila, 4) = "Formula"
        ' The Formula header spans D:E and Material spans J:L, so the header covers columns 1 to
        ' 12, which is the range bordered below.
        xlHoja1.Range(xlHoja1.Cells(Fila, 4), xlHoja1.Cells(Fila, 5)).Merge()
        xlHoja1.Cells(Fila, 6) = "Presentacion"
        xlHoja1.Cells(Fila, 7) = "Lote / Folio"
        xlHoja1.Cells(Fila, 8) = "Libras"
        xlHoja1.Cells(Fila, 9) = "Piezas"
        xlHoja1.Cells(Fila, 10) = "Material Utilizado"
        xlHoja1.Range(xlHoja1.Cells(Fila, 10), xlHoja1.Cells(Fila, 12)).Merge()
        xlHoja1.Range(xlHoja1.Cells(Fila, 1), xlHoja1.Cells(Fila, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja1.Range(xlHoja1.Cells(Fila, 1), xlHoja1.Cells(Fila, 12)).WrapText = True
        Fila += 1

        ''''''''termina encabezado
        Dim con As New SqlConnection
        con.ConnectionString = conection
        con.Open()
        Try
        ' Only reprocessing rows with pounds remaining above zero and of the sent-to-chambers type
        ' are kept. The fields are read by name from select *, so if a column is renamed the read
        ' fails at run time.
        Dim consulta As New SqlCommand("select * from reproceso R inner join Detalle_PresentacionesProduccion  DPP  on R.Id_PresentacionProduccion = DPP.Id_DetallePresentacionProduccion inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula where librasrestantes > " & 0 & "  and tipo_Reproceso = 'REPROCESO ENV. A CAMARAS'", con)
        Dim dr As SqlDataReader
        dr = consulta.ExecuteReader
        While dr.Read
            ' The date is written as the reader returns it, while the leftover section formats its
            ' date first.
            xlHoja1.Cells(Fila, 1) = dr("Fecha")
            xlHoja1.Cells(Fila, 2) = "REPROCESO ENV. A CAMARAS"
            xlHoja1.Cells(Fila, 3) = dr("Codigo_Interno")
            xlHoja1.Cells(Fila, 4) = dr("Formula")
            xlHoja1.Range(xlHoja1.Cells(Fila, 4), xlHoja1.Cells(Fila, 5)).Merge()
            xlHoja1.Cells(Fila, 6) = dr("Presentacion")
            ' The leading apostrophe makes Excel keep the lot as text, so leading zeros survive
            ' and the value is not turned into a number.
            xlHoja1.Cells(Fila, 7) = "'" & dr("Lote")
            xlHoja1.Cells(Fila, 8) = dr("LibrasRestantes")
            xlHoja1.Cells(Fila, 9) = dr("Piezas_Faltantes")
            ' Data rows fill only column 10 here; the J:L merge is applied only to the header.
            xlHoja1.Cells(Fila, 10) = dr("Producto")
            Fila += 1
        End While
        Finally
        ' The connection is closed even if the query or an Excel write throws. The exception still
        ' propagates, so the later sections do not run.
        con.Close()
        End Try
        '***************************************************************************************
        '*************************************************************************************
        Dim var = 0
        Dim conulta0 As New SqlConnection
        conulta0.ConnectionString = conection
        conulta0.Open()
        Try
        ' Leftover pieces reach presentation and formula through the packaging lot. Only rows with
        ' leftover pounds above zero are listed, and column 10 is left blank for them.
        Dim Consulta11 As New SqlCommand("select * from Piezas_Sobrantes PS inner join Envazado_Lotes   EL  on Ps.Id_Envasado  = EL.Id_Envasado  inner join Detalle_PresentacionesProduccion  DPP on EL.Id_PresentacionProduccion  = DPP.Id_DetallePresentacionProduccion inner join Catalogo_Formulas CF on CF.Id_Formula = DPP.Id_Formula where ps.libras_sobrantes > " & 0 & "" & "", conulta0)
        Dim Leer2 As SqlDataReader
        Dim contador As Integer
        Leer2 = Consulta11.ExecuteReader
        Dim fechap As Date
        While Leer2.Read
            contador = 0
            var = Leer2("Id_envasado")
            fechap = Leer2("fecha")
            Presentacion = Leer2("Presentacion")
            ' Format returns a string in year/month/day order, which is then written to the cell.
            xlHoja1.Cells(Fila, 1) = Format(fechap, "yyyy/MM/dd")
            xlHoja1.Cells(Fila, 2) = "PZAS SOBRANTES"
            xlHoja1.Cells(Fila, 3) = Leer2("Codigo_Interno")
            xlHoja1.Cells(Fila, 4) = Leer2("Formula")
            xlHoja1.Range(xlHoja1.Cells(Fila, 4), xlHoja1.Cells(Fila, 5)).Merge()
            xlHoja1.Cells(Fila, 6) = Leer2("Presentacion")
            xlHoja1.Cells(Fila, 7) = "'" & Leer2("Lote")
            xlHoja1.Cells(Fila, 8) = Leer2("Libras_Sobrantes")
            xlHoja1.Cells(Fila, 9) = Leer2("Piezas_Sobrantes")
            Fila += 1
        End While
        Finally
        conulta0.Close()
        End Try

        '****************************************************************************
        '*********************************************************************
        Dim cone As New SqlConnection
        cone.ConnectionString = conection
        cone.Open()
        Try
        ' Pulp rows carry no formula or presentation, so fixed values fill those columns and the
        ' production id is written as the lot.
        Dim Consult As New SqlCommand("select * from reproceso_Pulpa a where libras_restantes > " & 0 & "" & "", cone)
        Dim Leer As SqlDataReader
        Leer = Consult.ExecuteReader
        While Leer.Read
            xlHoja1.Cells(Fila, 1) = Leer("Fecha")
            xlHoja1.Cells(Fila, 2) = "PULPA ENV. A CAMARAS"
            xlHoja1.Cells(Fila, 3) = "NA"
            xlHoja1.Cells(Fila, 4) = "PULPA 100%"
            xlHoja1.Range(xlHoja1.Cells(Fila, 4), xlHoja1.Cells(Fila, 5)).Merge()
            xlHoja1.Cells(Fila, 6) = "NA"
            xlHoja1.Cells(Fila, 7) = "'" & Leer("Id_Produccion")
            xlHoja1.Cells(Fila, 8) = Leer("Libras_Restantes")
            xlHoja1.Cells(Fila, 9) = Leer("Piezas_Restantes")
            xlHoja1.Cells(Fila, 10) = Leer("Producto")

            Fila += 1
        End While
        Finally
        cone.Close()
        End Try
    End Sub

    Private Sub FrmReporteCamarasConservacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        ' Only the form is closed; an Excel instance opened by the report stays open.
        Me.Close()
    End Sub
End Class
