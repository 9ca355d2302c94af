''' <summary>
''' Builds a formula report in a new, visible Excel workbook through Office Interop when the accept
''' button is pressed, then tells the user it is finished. The click handler first draws a fixed
''' header block in B2:M7 with merged cells, borders, fonts and a logo picture. It then walks every
''' row of Catalogo_Formulas and writes a block for each formula: a header row, a data row, and a
''' detail table with one row per matching Detail_Formulas record. For each detail row it looks up
''' the product's name in Catalogo_Productos. A single row counter, Linea, is shared by all these
''' steps and only moves down, so each block starts below the previous one. The cancel button just
''' closes the form.
''' </summary>
Public Class FrmreporteFormulas
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Linea is the worksheet row being written; each block writes at Linea and then advances
        ' it. The start value is replaced by 10 before any data is written.
        Dim Linea As Integer = 6
        Dim IdFormula As Integer = 0
        Dim Numero As Integer = 0
        Dim Version As Integer = 1
        Dim Porcentaje As Integer = 0
        Dim Existencia As Decimal = 0.0
        Dim Entradas As Decimal = 0.0
        Dim Actualizar As Decimal = 0.0
        Dim hoja_de_excel As Microsoft.Office.Interop.Excel.Application
        Dim libro_de_trabajo As Microsoft.Office.Interop.Excel.Workbook
        Dim hoja_de_trabajo As Microsoft.Office.Interop.Excel.Worksheet

        Dim Formula As String = ""
        Dim vc_formula As String = ""
        Dim c_formula As String = ""
        Dim PorcProducto As Decimal = 0.0
        Dim CantidadFormula As Decimal = 0.0
        Dim pruductos As Integer = 0
        Dim idformulaP As Integer = 0
        Dim IdProducto As Integer = 0
        Dim porcentaje1 As Decimal = 0.0
        Dim CodigoProducto As Decimal = 0.0

        Dim Mermaf As Integer = 0
        Dim CodigoMF As Integer = 0
        Dim IMF As Integer = 0
        Dim PMF As Decimal = 0.0

        Dim Merma As String
        Dim PorcMF As Decimal = 0.0
        Dim PorcAP As Decimal = 0.0
        Dim n_a As String = CStr(0)
        'Aplicacion de Excel
        hoja_de_excel = New Microsoft.Office.Interop.Excel.Application
        ' Excel is shown before anything is written, so the user watches the sheet fill. The
        ' workbook is left open and is not saved or closed here.
        hoja_de_excel.Visible = True
        '------------------
        libro_de_trabajo = hoja_de_excel.Workbooks.Add
        'Agrega una hoja a nuestro libro de trabajo en Excel
        hoja_de_trabajo = libro_de_trabajo.Worksheets.Add
        'Le cambio el nombre a la hoja de trabajo
        hoja_de_trabajo.Name = "DISPERSION"
        ' The second assignment replaces the first, so the sheet ends up named "REPORTE".
        hoja_de_trabajo.Name = "REPORTE"
        'Primer bloque
        hoja_de_trabajo.Range("B2:C7").Merge()
        hoja_de_trabajo.Range("D2:M3").Merge()
        hoja_de_trabajo.Range("D2:M3").Interior.ColorIndex = 14
        hoja_de_trabajo.Range("D2:M3").Font.ColorIndex = 2
        hoja_de_trabajo.Range("D4:J5").Merge()
        hoja_de_trabajo.Range("K4:M5").Merge()
        hoja_de_trabajo.Range("D6:E6").Merge()
        hoja_de_trabajo.Range("F6:G6").Merge()
        hoja_de_trabajo.Range("H6:I6").Merge()
        hoja_de_trabajo.Range("J6:K6").Merge()
        hoja_de_trabajo.Range("L6:M6").Merge()
        hoja_de_trabajo.Range("D7:E7").Merge()
        hoja_de_trabajo.Range("F7:G7").Merge()
        hoja_de_trabajo.Range("H7:I7").Merge()
        hoja_de_trabajo.Range("J7:K7").Merge()
        hoja_de_trabajo.Range("L7:M7").Merge()
        'Bordes
        hoja_de_trabajo.Range(hoja_de_trabajo.Cells(2, 2), hoja_de_trabajo.Cells(7, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja_de_trabajo.Range(hoja_de_trabajo.Cells(2, 2), hoja_de_trabajo.Cells(7, 13)).WrapText = True
        'Defino fuente y color
        hoja_de_trabajo.Range("D2:M7").Font.Name = "Arial"
        hoja_de_trabajo.Range("D2:M3").Value = "EMPRESA EJEMPLO S.A."
        hoja_de_trabajo.Range("D2:M3").Font.Bold = True
        hoja_de_trabajo.Range("D2:M3").Font.Italic = True
        hoja_de_trabajo.Range("D2:M3").Font.Size = 20
        hoja_de_trabajo.Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja_de_trabajo.Range("D4:J5").Value = "Formulacion"
        hoja_de_trabajo.Range("D4:J5").Font.Size = 16
        hoja_de_trabajo.Range("D4:J5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja_de_trabajo.Range("K4:M5").Font.Name = "Arial Narrow"
        hoja_de_trabajo.Range("K4:M5").Value = "Pagina 1 de 1"
        hoja_de_trabajo.Range("K4:M5").Font.Size = 12
        hoja_de_trabajo.Range("K4:M5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja_de_trabajo.Range("D6:E6").Value = "Fecha de Emision:"
        hoja_de_trabajo.Range("D6:E6").Font.Size = 12
        hoja_de_trabajo.Range("D6:E6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja_de_trabajo.Range("F6:G6").Value = "Ultima Emision:"
        hoja_de_trabajo.Range("F6:G6").Font.Size = 12
        hoja_de_trabajo.Range("F6:G6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja_de_trabajo.Range("H6:I6").Value = "Núm. de Revisión:"
        hoja_de_trabajo.Range("H6:I6").Font.Size = 12
        hoja_de_trabajo.Range("H6:I6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja_de_trabajo.Range("J6:K6").Value = "PRODUCTO"
        hoja_de_trabajo.Range("J6:K6").Font.Size = 12
        hoja_de_trabajo.Range("J6:K6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja_de_trabajo.Range("L6:M6").Value = "Pagina:"
        hoja_de_trabajo.Range("L6:M6").Font.Size = 12
        hoja_de_trabajo.Range("L6:M6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja_de_trabajo.Range("D7:E7").Value = "27 JUN 2020"
        hoja_de_trabajo.Range("D7:E7").Font.Size = 12
        hoja_de_trabajo.Range("D7:E7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja_de_trabajo.Range("F7:G7").Value = "NA"
        hoja_de_trabajo.Range("F7:G7").Font.Size = 12
        hoja_de_trabajo.Range("F7:G7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja_de_trabajo.Range("H7:I7").Value = "00"
        hoja_de_trabajo.Range("H7:I7").Font.Size = 12
        hoja_de_trabajo.Range("H7:I7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja_de_trabajo.Range("J7:K7").Value = "Guacamole"
        hoja_de_trabajo.Range("J7:K7").Font.Size = 12
        hoja_de_trabajo.Range("J7:K7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja_de_trabajo.Range("L7:M7").Value = "Version: 01     "
        hoja_de_trabajo.Range("L7:M7").Font.Size = 12
        hoja_de_trabajo.Range("L7:M7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        ' The picture is embedded rather than linked (LinkToFile false, SaveWithDocument true), at
        ' left 70, top 25, width 100 and height 80 points. If the file at that path is missing,
        ' AddPicture throws, so no formula data is written.
        hoja_de_trabajo.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 70, 25, 100, 80)
        ' Formula blocks begin at row 10, which leaves row 8 and row 9 empty below the header.
        Linea = 10
        ' This outer connection keeps its reader open for the whole loop. Because of that, the
        ' detail and product queries each open their own connection, since a SqlConnection without
        ' multiple active result sets allows only one open reader.
        Using conex1 As New System.Data.SqlClient.SqlConnection
        ' conection is the shared connection string used by all three connections in this handler.
        conex1.ConnectionString = conection
        conex1.Open()
        Dim comandosql = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Formulas", conex1)
        Dim dr1 As SqlClient.SqlDataReader = comandosql.ExecuteReader
        While dr1.Read
            ' Columns are read by position, so the column order of SELECT * on Catalogo_Formulas
            ' must be id, then the value shown under FORMULA, a percentage, and the value shown
            ' under NUMERO FORMULA. IdFormula is also the key for the detail query below.
            IdFormula = dr1.Item(0)
            vc_formula = dr1.Item(1)
            Porcentaje = dr1.Item(2)
            c_formula = dr1.Item(3)
            hoja_de_trabajo.Cells(Linea, 1) = "CODIGO"
            hoja_de_trabajo.Cells(Linea, 1).Interior.ColorIndex = 43
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 1), hoja_de_trabajo.Cells(Linea, 2)).Merge()
            hoja_de_trabajo.Cells(Linea, 3) = "NUMERO FORMULA"
            hoja_de_trabajo.Cells(Linea, 3).interior.ColorIndex = 43
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 3), hoja_de_trabajo.Cells(Linea, 4)).Merge()
            hoja_de_trabajo.Cells(Linea, 5) = "FORMULA"
            hoja_de_trabajo.Cells(Linea, 5).interior.ColorIndex = 43
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 5), hoja_de_trabajo.Cells(Linea, 7)).Merge()
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 1), hoja_de_trabajo.Cells(Linea, 7)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 1), hoja_de_trabajo.Cells(Linea, 7)).WrapText = True
            ' Worked example for the first formula: headers on row 10, data on row 11, then Linea
            ' += 2 puts DETALLE FORMULA on row 13, the PRODUCTO/PORCENTAJE headers on row 14 and
            ' the first detail row on row 15.
            Linea = Linea + 1

            hoja_de_trabajo.Cells.Item(Linea, 1) = IdFormula
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 1), hoja_de_trabajo.Cells(Linea, 2)).Merge()
            hoja_de_trabajo.Cells.Item(Linea, 3) = c_formula
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 3), hoja_de_trabajo.Cells(Linea, 4)).Merge()
            hoja_de_trabajo.Cells.Item(Linea, 5) = vc_formula
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 5), hoja_de_trabajo.Cells(Linea, 7)).Merge()
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 1), hoja_de_trabajo.Cells(Linea, 7)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 1), hoja_de_trabajo.Cells(Linea, 7)).WrapText = True
            Linea = Linea + 2
            hoja_de_trabajo.Cells(Linea, 2) = "DETALLE FORMULA"
            hoja_de_trabajo.Cells(Linea, 2).interior.ColorIndex = 43
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 2), hoja_de_trabajo.Cells(Linea, 6)).Merge()
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 2), hoja_de_trabajo.Cells(Linea, 6)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            Linea = Linea + 1
            hoja_de_trabajo.Cells.Item(Linea, 2) = "PRODUCTO"
            hoja_de_trabajo.Cells(Linea, 2).Interior.ColorIndex = 43
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 2), hoja_de_trabajo.Cells(Linea, 4)).Merge()
            hoja_de_trabajo.Cells.Item(Linea, 5) = "PORCENTAJE"
            hoja_de_trabajo.Cells(Linea, 5).Interior.ColorIndex = 43
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 5), hoja_de_trabajo.Cells(Linea, 6)).Merge()
            ' Starting at Linea - 1 puts a single border around both the DETALLE FORMULA title row
            ' and the column-header row below it.
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea - 1, 2), hoja_de_trabajo.Cells(Linea, 6)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea - 1, 2), hoja_de_trabajo.Cells(Linea, 6)).WrapText = True
            Linea = Linea + 1
            Using conex2 As New System.Data.SqlClient.SqlConnection
            conex2.ConnectionString = conection
            conex2.Open()
            ' The formula id is passed as a parameter rather than joined into the SQL text. A
            ' formula with no detail rows still gets its two header rows and an empty table.
            Dim comandosql2 = New SqlClient.SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = @IdFormula", conex2)
            comandosql2.Parameters.AddWithValue("@IdFormula", IdFormula)
            Dim dr2 As SqlClient.SqlDataReader = comandosql2.ExecuteReader
            While dr2.Read
                ' Column 1 is the product id used for the name lookup, and column 3 is the value
                ' written under PORCENTAJE. Both are read by position.
                IProducto = dr2.Item(1)
                CantidadFormula = dr2.Item(3)
                ' A new connection is opened and closed for each detail row, just to fetch one
                ' product name.
                Using conex3 As New System.Data.SqlClient.SqlConnection
                conex3.ConnectionString = conection
                conex3.Open()
                Dim comandosql3 = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where id_Producto = @IdProducto", conex3)
                comandosql3.Parameters.AddWithValue("@IdProducto", IProducto)
                Dim DR3 As SqlClient.SqlDataReader = comandosql3.ExecuteReader
                ' If several products match, the last one read wins. With no matching row, the
                ' cell is left empty.
                Producto = Nothing
                While DR3.Read
                    Producto = DR3.Item(1)
                End While
                conex3.Close()
                End Using
                hoja_de_trabajo.Cells.Item(Linea, 2) = Producto
                hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 2), hoja_de_trabajo.Cells(Linea, 4)).Merge()
                ' The amount is written as a number, so Excel keeps it numeric in the PORCENTAJE
                ' column.
                hoja_de_trabajo.Cells.Item(Linea, 5) = CantidadFormula
                hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 5), hoja_de_trabajo.Cells(Linea, 6)).Merge()
                hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 2), hoja_de_trabajo.Cells(Linea, 6)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                hoja_de_trabajo.Range(hoja_de_trabajo.Cells(Linea, 2), hoja_de_trabajo.Cells(Linea, 6)).WrapText = True
                Linea = Linea + 1
            End While
            conex2.Close()
            End Using
            ' One blank row separates formula blocks. With two detail rows on rows 15 and 16,
            ' Linea reaches 17 and the next formula starts on row 18.
            Linea = Linea + 1
        End While
        conex1.Close()
        End Using
        '--------------------------------
        MsgBox("Reporte generado exitosamente")
    End Sub
    Private Sub FrmreporteFormulas_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Closes only this form. An Excel window already opened by a report stays open.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub
End Class
