''' <summary>
''' Builds an Excel report of product presentations through Office interop, reading
''' Catalogo_Presentaciones and Detalle_Presentaciones over SqlClient. The Load handler fills
''' CmbPresentacion with presentation codes and CmbFormula with formula names, and the three radio
''' buttons enable the combo that their mode reads. BtnAceptar opens a visible Excel workbook and
''' draws a fixed title block in B2:M7. From row 10 down it writes one block per selected
''' presentation, each followed by its detail lines. Opcion1 selects every presentation,
''' RadioButton1 the one whose code is in CmbPresentacion, and Opcion2 those linked to the formula
''' named in CmbFormula; the row counter fila carries the layout position from block to block.
''' </summary>
Public Class FrmReportePresentaciones
    ''' <summary>
    ''' Adds column 9 of every presentation, the same value later written under CODIGO, to
    ''' CmbPresentacion in codigo_presentacion order; RadioButton1 mode looks rows up by this text.
    ''' Items are appended, not replaced, so a second call would list every code twice.
    ''' </summary>
    Private Sub consulta_presentaciones()
        Dim Conexion As New SqlClient.SqlConnection
        Conexion.ConnectionString = conection
        Conexion.Open()
        Dim Comando As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones order by codigo_presentacion", Conexion)
        Dim lector As SqlClient.SqlDataReader
        lector = Comando.ExecuteReader
        Do While lector.Read()
            CmbPresentacion.Items.Add(lector(9))
        Loop
        Conexion.Close()
    End Sub
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        Dim fila As Integer = 6
        Dim filaproducto As Integer = 0
        Dim filamateriales As Integer = 0
        Dim idsubdetalle As Integer = 1
        Dim totalpresentacion As Decimal = 0
        Dim totalproducto As Decimal = 0
        Dim costototalmateriales As Decimal = 0
        Dim costomaterial As Decimal = 0
        Dim ExcelApp As Microsoft.Office.Interop.Excel.Application
        Dim Libro As Microsoft.Office.Interop.Excel.Workbook
        Dim dataproductos As String = ""
        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet
        Dim dataproducto As String = ""
        Dim idproducto As Integer = 0
        Dim costorealizado As Decimal = 0
        Dim costopresentacion As Decimal = 0
        Dim registros As Integer = 0
        Dim unidades As Integer = 0
        Dim costoactual As Integer = 0
        Dim cantidadmaterial As Decimal = 0
        Dim precio As Decimal = 0
        Dim piezascaja As Integer = 0
        Dim cajaspallet As Integer = 0
        Dim codigoprod As Integer = 0
        Dim preciounitario As Decimal = 0
        Dim unidad As String
        Dim cantidadproducto As Decimal = 0
        Dim preciototal As Decimal = 0
        'Abre el libro de Excel con plantilla
        ExcelApp = New Microsoft.Office.Interop.Excel.Application
        ' Excel is shown before any cell is written, so the user watches the sheet fill; this code
        ' does not save the workbook, so the report exists only in that open Excel window.
        ExcelApp.Visible = True
        Libro = ExcelApp.Workbooks.Add
        ' Worksheets.Add inserts a new sheet into the new workbook and returns it; every later
        ' write goes through hoja.
        hoja = Libro.Worksheets.Add
        hoja.Name = "DISPERSION"
        hoja.Name = "REPORTE"
        ' The merges lay out the title block: B2:C7 holds no text, D2:M3 holds the company line,
        ' D4:J5 the report title, K4:M5 the address, and rows 6 and 7 form five two-column
        ' caption/value pairs from D to M.
        hoja.Range("B2:C7").Merge()
        hoja.Range("D2:M3").Merge()
        hoja.Range("D2:M3").Interior.ColorIndex = 14
        hoja.Range("D2:M3").Font.ColorIndex = 2
        hoja.Range("D4:J5").Merge()
        hoja.Range("K4:M5").Merge()
        hoja.Range("D6:E6").Merge()
        hoja.Range("F6:G6").Merge()
        hoja.Range("H6:I6").Merge()
        hoja.Range("J6:K6").Merge()
        hoja.Range("L6:M6").Merge()
        hoja.Range("D7:E7").Merge()
        hoja.Range("F7:G7").Merge()
        hoja.Range("H7:I7").Merge()
        hoja.Range("J7:K7").Merge()
        hoja.Range("L7:M7").Merge()

        ' Cells(2, 2) to Cells(7, 13) is B2:M7, so borders and wrapping cover the whole title
        ' block, including the empty B2:C7 area.
        hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).WrapText = True
        hoja.Range("D2:M7").Font.Name = "Arial"
        hoja.Range("D2:M3").Value = "COMPAÑIA EJEMPLO SA"
        hoja.Range("D2:M3").Font.Bold = True
        hoja.Range("D2:M3").Font.Italic = True
        hoja.Range("D2:M3").Font.Size = 20
        hoja.Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("D4:J5").Value = "Reporte de Presentaciones"
        hoja.Range("D4:J5").Font.Size = 16
        hoja.Range("D4:J5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("K4:M5").Font.Name = "Arial Narrow"
        hoja.Range("K4:M5").Value = "Av. Ejemplo 100, Colonia Centro, CP 00000, Ciudad Ejemplo"
        hoja.Range("K4:M5").Font.Size = 12
        hoja.Range("K4:M5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        ' Row 6 holds captions and row 7 the matching values directly beneath them, pair by pair
        ' in D:E, F:G, H:I, J:K and L:M.
        hoja.Range("D6:E6").Value = "Fecha de Emision:"
        hoja.Range("D6:E6").Font.Size = 12
        hoja.Range("D6:E6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("F6:G6").Value = "Ultima Emision:"
        hoja.Range("F6:G6").Font.Size = 12
        hoja.Range("F6:G6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("H6:I6").Value = "Núm. de Revisión:"
        hoja.Range("H6:I6").Font.Size = 12
        hoja.Range("H6:I6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("J6:K6").Value = "PRODUCTO"
        hoja.Range("J6:K6").Font.Size = 12
        hoja.Range("J6:K6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("L6:M6").Value = "Pagina:"
        hoja.Range("L6:M6").Font.Size = 12
        hoja.Range("L6:M6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("D7:E7").Value = "27 JUN 2020"
        hoja.Range("D7:E7").Font.Size = 12
        hoja.Range("D7:E7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("F7:G7").Value = "NA"
        hoja.Range("F7:G7").Font.Size = 12
        hoja.Range("F7:G7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("H7:I7").Value = "00"
        hoja.Range("H7:I7").Font.Size = 12
        hoja.Range("H7:I7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("J7:K7").Value = "Guacamole"
        hoja.Range("J7:K7").Font.Size = 12
        hoja.Range("J7:K7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        hoja.Range("L7:M7").Value = "1 de 1"
        hoja.Range("L7:M7").Font.Size = 12
        hoja.Range("L7:M7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        ' The picture is embedded rather than linked (LinkToFile false, SaveWithDocument true),
        ' placed 70 points from the left and 25 from the top, and sized 100 by 80 points.
        hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 70, 25, 100, 80)
        ' Data starts at row 10, leaving rows 8 and 9 blank under the title block; from here on
        ' fila only grows.
        fila = 10
        ' Opcion1 reports every presentation, while RadioButton1 and Opcion2 share the second
        ' branch; with no option checked, the sheet keeps only the title block and no message is
        ' shown.
        If Opcion1.Checked = True Then
            Dim Conexion As New SqlClient.SqlConnection
            Conexion.ConnectionString = conection
            Conexion.Open()
            ' There is no ORDER BY, so blocks appear in whatever order the server returns the
            ' rows.
            Dim Comando As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones", Conexion)
            Dim lector As SqlClient.SqlDataReader
            ' The Finally closes Conexion even if writing a block throws; there is no Catch, so
            ' the exception still leaves the handler and the success message is skipped.
            Try
            lector = Comando.ExecuteReader
            Do While lector.Read()
                ' Only idproducto, taken from column 0, is read again, as the key of the detail
                ' query. Presentacion and codigopresentacion are not locals, so they keep the last
                ' row's values after the loop.
                idproducto = lector(0)
                Presentacion = lector(1)
                piezascaja = lector(2)
                cajaspallet = lector(3)
                unidades = lector(8)
                codigopresentacion = lector(9)
                registros = lector(6)
                cantidadproducto = lector(5)
                ' With fila = 10, the captions land in row 10 and the values in 11, row 12 stays
                ' blank, the detail title goes in 13, the detail headers in 14 and the first
                ' detail line in 15.
                hoja.Cells(fila, 1) = "CODIGO"
                hoja.Cells(fila, 1).Interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 2)).Merge()
                hoja.Cells(fila, 3) = "PRESENTACION"
                hoja.Cells(fila, 3).interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()
                hoja.Cells(fila, 6) = "PIEZAS POR CAJA"
                hoja.Cells(fila, 6).Interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 7)).Merge()
                hoja.Cells(fila, 8) = "CAJAS POR PALLET"
                hoja.Cells(fila, 8).Interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 8), hoja.Cells(fila, 9)).Merge()
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 9)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 9)).WrapText = True
                fila += 1
                ' Values use the same column spans as the captions above; column 9 is the code
                ' that also fills CmbPresentacion.
                hoja.Cells.Item(fila, 1) = lector(9)
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 2)).Merge()
                hoja.Cells.Item(fila, 3) = lector(1)
                hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()
                hoja.Cells.Item(fila, 6) = lector(2)
                hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 7)).Merge()
                hoja.Cells.Item(fila, 8) = lector(3)
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 9)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 9)).WrapText = True
                fila = fila + 2
                hoja.Cells(fila, 2) = "DETALLE PRESENTACION"
                hoja.Cells(fila, 2).interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 7)).Merge()
                hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 7)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                fila += 1
                hoja.Cells.Item(fila, 2) = "PRODUCTO"
                hoja.Cells.Item(fila, 2).Interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 4)).Merge()
                hoja.Cells.Item(fila, 5) = "CANTIDAD"
                hoja.Cells.Item(fila, 5).Interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 5), hoja.Cells(fila, 6)).Merge()
                hoja.Cells.Item(fila, 7) = "MATERIAL POR"
                hoja.Cells.Item(fila, 7).Interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 7), hoja.Cells(fila, 8)).Merge()
                hoja.Cells.Item(fila, 9) = "TIPO MATERIAL"
                hoja.Cells.Item(fila, 9).Interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 9), hoja.Cells(fila, 10)).Merge()
                ' fila - 1 reaches back to the title row, so one call borders both the title and
                ' the header row across B:J.
                hoja.Range(hoja.Cells(fila - 1, 2), hoja.Cells(fila, 10)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                hoja.Range(hoja.Cells(fila - 1, 2), hoja.Cells(fila, 10)).WrapText = True
                fila = fila + 1
                filaproducto = fila
                ' A second connection is opened because lector still holds Conexion, and a
                ' SqlConnection allows only one open data reader at a time unless multiple active
                ' result sets are enabled in its connection string.
                Dim ConexionD As New SqlClient.SqlConnection
                ConexionD.ConnectionString = conection
                ConexionD.Open()
                ' The filter is idproducto, column 0 of the current presentation row, so each
                ' block lists only that presentation's lines.
                Dim ComandoD As New SqlClient.SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = " & idproducto & "", ConexionD)
                Dim lectorD As SqlClient.SqlDataReader
                Try
                lectorD = ComandoD.ExecuteReader
                Do While lectorD.Read()
                    ' Overwriting idproducto with the detail row's column 0 does not change which
                    ' details the next block fetches, because the outer loop reloads it from
                    ' lector(0) before building the next query.
                    idproducto = lectorD(0)
                    Producto = lectorD(3)
                    cantidadproducto = lectorD(4)
                    unidad = lectorD(5)
                    ' Column 6 may be NULL, and assigning DBNull.Value to a String throws; an
                    ' empty string leaves the TIPO MATERIAL cell blank instead.
                    If Not IsDBNull(lectorD(6)) Then
                        dataproducto = lectorD(6)
                    Else
                        dataproducto = ""
                    End If
                    hoja.Cells.Item(fila, 2) = Producto
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 4)).Merge()
                    hoja.Cells.Item(fila, 5) = cantidadproducto
                    hoja.Range(hoja.Cells(fila, 5), hoja.Cells(fila, 6)).Merge()
                    hoja.Cells.Item(fila, 7) = unidad
                    hoja.Range(hoja.Cells(fila, 7), hoja.Cells(fila, 8)).Merge()
                    hoja.Cells.Item(fila, 9) = dataproducto
                    hoja.Range(hoja.Cells(fila, 9), hoja.Cells(fila, 10)).Merge()
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 10)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 10)).WrapText = True
                    ' Each detail line takes one row; a presentation with no details leaves fila
                    ' on its first detail row.
                    fila = fila + 1
                Loop
                Finally
                    ConexionD.Close()
                End Try

                ' One blank row separates blocks: with detail lines in rows 15 and 16, fila is 17
                ' after the inner loop and the next captions start at 18; with no details, they
                ' start at 16.
                fila = fila + 1
            Loop
            Finally
                Conexion.Close()
            End Try

            ' Shown after the loop whether or not any presentation was found.
            MsgBox("Reporte generado exitosamente")

        ElseIf RadioButton1.Checked = True Or Opcion2.Checked = True Then
            ' The combo text is the code looked up in RadioButton1 mode; the loop below overwrites
            ' codigopresentacion with each returned row's code.
            codigopresentacion = CmbPresentacion.Text
            Dim Conexion As New SqlClient.SqlConnection
            Conexion.ConnectionString = conection
            Conexion.Open()
            ' The code goes in as a parameter and is matched exactly against codigo_Presentacion;
            ' text that matches no row yields no blocks, but the success message still appears.
            Dim Comando As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones where codigo_Presentacion = @codigo", Conexion)
            Comando.Parameters.AddWithValue("@codigo", codigopresentacion)
            ' Por Formula: the presentations whose formula (Id_Paquete) is the one chosen in CmbFormula.
            If Opcion2.Checked = True Then
                ' Comando is replaced, not amended, so in Opcion2 mode the @codigo command is
                ' discarded and only the formula filter applies; a name matching several
                ' Catalogo_Formulas rows pulls in the presentations of all of them.
                Comando = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones where Id_Paquete IN (SELECT Id_Formula FROM Catalogo_Formulas where Nombre_Formula = @formula)", Conexion)
                Comando.Parameters.AddWithValue("@formula", CmbFormula.Text)
            End If
            Dim lector As SqlClient.SqlDataReader
            lector = Comando.ExecuteReader
            ' The block layout below matches the Opcion1 branch row for row, except that the
            ' DETALLE PRESENTACION title spans B:J here, so a layout change must be made in both
            ' places.
            Do While lector.Read()
                idproducto = lector(0)
                Presentacion = lector(1)
                piezascaja = lector(2)
                cajaspallet = lector(3)
                unidades = lector(8)
                codigopresentacion = lector(9)
                registros = lector(6)
                cantidadproducto = lector(5)
                hoja.Cells(fila, 1) = "CODIGO"
                hoja.Cells(fila, 1).Interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 2)).Merge()
                hoja.Cells(fila, 3) = "PRESENTACION"
                hoja.Cells(fila, 3).interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()
                hoja.Cells(fila, 6) = "PIEZAS POR CAJA"
                hoja.Cells(fila, 6).Interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 7)).Merge()
                hoja.Cells(fila, 8) = "CAJAS POR PALLET"
                hoja.Cells(fila, 8).Interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 8), hoja.Cells(fila, 9)).Merge()
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 9)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 9)).WrapText = True
                fila += 1
                hoja.Cells.Item(fila, 1) = lector(9)
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 2)).Merge()
                hoja.Cells.Item(fila, 3) = lector(1)
                hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 5)).Merge()
                hoja.Cells.Item(fila, 6) = lector(2)
                hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila, 7)).Merge()
                hoja.Cells.Item(fila, 8) = lector(3)
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 9)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 9)).WrapText = True
                fila = fila + 2
                hoja.Cells(fila, 2) = "DETALLE PRESENTACION"
                hoja.Cells(fila, 2).interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 10)).Merge()
                hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 10)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                fila += 1
                hoja.Cells.Item(fila, 2) = "PRODUCTO"
                hoja.Cells.Item(fila, 2).Interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 4)).Merge()
                hoja.Cells.Item(fila, 5) = "CANTIDAD"
                hoja.Cells.Item(fila, 5).Interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 5), hoja.Cells(fila, 6)).Merge()
                hoja.Cells.Item(fila, 7) = "MATERIAL POR"
                hoja.Cells.Item(fila, 7).Interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 7), hoja.Cells(fila, 8)).Merge()
                hoja.Cells.Item(fila, 9) = "TIPO MATERIAL"
                hoja.Cells.Item(fila, 9).Interior.ColorIndex = 43
                hoja.Range(hoja.Cells(fila, 9), hoja.Cells(fila, 10)).Merge()
                hoja.Range(hoja.Cells(fila - 1, 2), hoja.Cells(fila, 10)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                hoja.Range(hoja.Cells(fila - 1, 2), hoja.Cells(fila, 10)).WrapText = True
                fila += 1
                filaproducto = fila
                ' A separate connection is needed for the same reason as in the first branch:
                ' lector keeps Conexion busy.
                Dim ConexionD As New SqlClient.SqlConnection
                ConexionD.ConnectionString = conection
                ConexionD.Open()
                Dim ComandoD As New SqlClient.SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = " & idproducto & "", ConexionD)
                Dim lectorD As SqlClient.SqlDataReader
                lectorD = ComandoD.ExecuteReader
                Do While lectorD.Read()
                    idproducto = lectorD(0)
                    Producto = lectorD(3)
                    cantidadproducto = lectorD(4)
                    unidad = lectorD(5)
                    If Not IsDBNull(lectorD(6)) Then
                        dataproducto = lectorD(6)
                    Else
                        dataproducto = ""
                    End If
                    hoja.Cells.Item(fila, 2) = Producto
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 4)).Merge()
                    hoja.Cells.Item(fila, 5) = cantidadproducto
                    hoja.Range(hoja.Cells(fila, 5), hoja.Cells(fila, 6)).Merge()
                    hoja.Cells.Item(fila, 7) = unidad
                    hoja.Range(hoja.Cells(fila, 7), hoja.Cells(fila, 8)).Merge()
                    hoja.Cells.Item(fila, 9) = dataproducto
                    hoja.Range(hoja.Cells(fila, 9), hoja.Cells(fila, 10)).Merge()
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 10)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila, 10)).WrapText = True
                    fila = fila + 1
                Loop
                ConexionD.Close()

                ' This leaves the same one-row gap between blocks as the first branch.
                fila = fila + 1
            Loop
            Conexion.Close()

            MsgBox("Reporte generado exitosamente")
        End If
    End Sub

    ''' <summary>
    ''' Fills both combos before the user picks a mode: presentation codes come through
    ''' consulta_presentaciones, then formula names in alphabetical order, which Opcion2 matches by
    ''' Nombre_Formula.
    ''' </summary>
    Private Sub FrmReportePresentaciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        consulta_presentaciones()
        Dim Conexion As New SqlClient.SqlConnection(conection)
        Conexion.Open()
        Dim lector As SqlClient.SqlDataReader = New SqlClient.SqlCommand("SELECT Nombre_Formula FROM Catalogo_Formulas order by Nombre_Formula", Conexion).ExecuteReader
        Do While lector.Read()
            CmbFormula.Items.Add(lector(0))
        Loop
        Conexion.Close()
    End Sub

    ''' <summary>
    ''' Opcion1 needs no input, so both combos are disabled.
    ''' </summary>
    Private Sub Opcion1_CheckedChanged(sender As Object, e As EventArgs) Handles Opcion1.CheckedChanged
        CmbFormula.Enabled = False
        CmbPresentacion.Enabled = False
    End Sub

    ''' <summary>
    ''' Only CmbFormula feeds the Opcion2 query.
    ''' </summary>
    Private Sub Opcion2_CheckedChanged(sender As Object, e As EventArgs) Handles Opcion2.CheckedChanged
        CmbFormula.Enabled = True
        CmbPresentacion.Enabled = False
    End Sub

    ''' <summary>
    ''' Only CmbPresentacion feeds the RadioButton1 query.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        CmbFormula.Enabled = False
        CmbPresentacion.Enabled = True
    End Sub
    ''' <summary>
    ''' Closes the form without touching any Excel window that BtnAceptar has already opened.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub
End Class
