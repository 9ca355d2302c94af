' Builds a production report in a new, visible Excel workbook for the date range typed on the
' form, and closes the form on cancel. On accept, it writes a merged title block and row labels in
' column A. It then reads every Lotificacion row dated inside the range and fills one column per
' row, starting at column B, with a running number in row 6. While that reader stays open, a
' separate connection per row looks up the presentation name. Finally it writes and borders the
' labels of a second block in rows 15 to 25 of columns A and B.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Public Class FrmReportePorFecha

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click

        Dim fila As Integer = 6
        Dim columna As Integer = 1
        Dim HoraInicioLote As Decimal
        Dim HoraFinLote As Decimal
        Dim Datos As Microsoft.Office.Interop.Excel.Application 'indicamos que el valor que se encuentra en datos es una aplicacion de excel
        Dim libro As Microsoft.Office.Interop.Excel.Workbook 'indicamos que el valor que se encuentra en libro es un libro de excel
        Dim Pruebacadena As String = ""
        Dim HojaExcel As Microsoft.Office.Interop.Excel.Worksheet
        Dim IdNombreLote As Integer = Nothing
        Dim CodigoLote As Integer = Nothing
        Dim HoraInicioEmpaque As Decimal
        Dim HoraFinEmpaque As Decimal

        Dim HorasInicio As Decimal
        Dim HorasFin As Decimal
        Dim Horasinicio2 As Decimal
        Dim HorasFin2 As Decimal
        Dim PersonalCuartoProceso As Decimal
        Dim HoraInicioProceso As Decimal
        Dim HoraFinProceso As Decimal
        Dim LibrasPielMaquinados As Decimal
        Dim Totallibrasaelaboradas As Decimal
        Dim Libras1Libras2 As Decimal
        Dim Libras2trimming As Decimal


        Dim PolloPrecocinadoLotificado As Decimal

        Dim SobranteTambosRollosawa As Decimal
        Dim LibrasDesposteSokerIS As Decimal


        Dim TotalHorasEnProceso As Decimal
        Dim TotalHorasEnProduccion As Decimal
        Dim ProduccionLibrasHombre As Decimal
        Dim ProduccionLibrasSerable As Decimal
        Dim TotalLibrasTrimminning As Decimal
        Dim TotalLibrasDescartadasPiel As Decimal
        Dim DifImportante As Decimal

        Dim NumeroDeRecibo As Integer = Nothing
        Dim NumeroReciboPrecocinado As Integer = Nothing
        Dim NumeroReciboDescongelado As String = Nothing
        Dim Formula As String = Nothing
        Dim Presentacion As String = Nothing
        Dim NumeroLote As Integer = Nothing
        Dim Consecutivo As Integer = Nothing
        Dim Encontrado As Boolean = True
        Dim Libras As String = Nothing

        ' Both dates come from the text boxes through Visual Basic's implicit date conversion, so
        ' text that cannot be read as a date throws here, before Excel is started.
        Dim fechad As DateTime = Me.FechaInicio.Text
        Dim fechah As DateTime = Me.FechaFin.Text

        Dim reporte As Integer = 1
        ' Visible is set before anything is written, so the user watches the sheet fill and the
        ' Excel instance stays open after the method ends.
        Datos = New Microsoft.Office.Interop.Excel.Application
        Datos.Visible = True
        libro = Datos.Workbooks.Add
        ' Worksheets.Add inserts a new sheet into the new workbook, and the workbook's default
        ' sheets are kept beside it.
        HojaExcel = libro.Worksheets.Add



        'nombre de la hoja
        HojaExcel.Name = "REPORTE"

        Dim colu As Integer

        'encabezado excel

        HojaExcel.Range("B2:E2").Merge()
        HojaExcel.Range("B2:E2").Font.Name = "Arial"
        HojaExcel.Range("B2:E2").Value = "COMPAÑIA EJEMPLO S.A."
        HojaExcel.Range("B2:E2").Font.Size = 15
        HojaExcel.Range("B2:E2").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter 'Alineamos al centro

        'direccion
        HojaExcel.Range("B3:F3").Merge()
        HojaExcel.Range("B3:F3").Font.Name = "Arial"
        HojaExcel.Range("B3:F3").Value = "Avenida Ejemplo 100, Colonia Centro, CP 00000"
        HojaExcel.Range("B3:F3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter 'Alineamos al centro
        HojaExcel.Range("B3:F3").Font.Size = 12


        HojaExcel.Range("B4:F4").Merge()
        HojaExcel.Range("B4:F4").Font.Name = "Arial"
        ' The dates are joined through their default string form, so this title shows the full
        ' DateTime values as converted from the text boxes.
        HojaExcel.Range("B4:F4").Value = "Reporte de Produccion del: " & fechad & " al: " & fechah & ""
        HojaExcel.Range("B4:F4").Font.Size = 12
        HojaExcel.Range("B4:F4").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter 'Alineamos al centro


        colu = 1

        'colocacion de los encabezados en el excel
        HojaExcel.Cells(7, colu) = "Nombre del Producto"
        HojaExcel.Cells(8, colu) = "Cliente"
        HojaExcel.Cells(9, colu) = "Codigo Producto"

        HojaExcel.Cells(10, colu) = "Orde de Pedido(PO)"
        HojaExcel.Cells(11, colu) = "Piezas Producidas"
        HojaExcel.Cells(12, colu) = "Presentacion en Libras"
        HojaExcel.Cells(13, colu) = "Reproceso Utilizado en Lbs"
        HojaExcel.Columns(1).ColumnWidth = 30
        ' Row 6 has no label, but it is bordered with the label cells so column A lines up with
        ' the shaded number cells of the data columns.
        HojaExcel.Range(HojaExcel.Cells(6, colu), HojaExcel.Cells(13, colu)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        HojaExcel.Range(HojaExcel.Cells(6, colu), HojaExcel.Cells(13, colu)).Font.Bold = True
        ' Data columns start at column B. The loop below moves colu right by one per batch row,
        ' and the second block later resets it to 1.
        colu = colu + 1

        Dim CuentaNumeroCajas As Integer = 0

        Using cn3 As New SqlConnection
        cn3.ConnectionString = conection
        cn3.Open()

        ' BETWEEN includes both ends. The values are sent as text in a year/month/day pattern, so
        ' any time part of the typed dates is dropped before SQL Server converts the strings back.
        Dim comand_num_rotacion1 As New SqlCommand("SELECT * FROM Lotificacion WHERE  Fecha_Lotificacion BETWEEN @FechaDesde AND @FechaHasta", cn3)
        comand_num_rotacion1.Parameters.AddWithValue("@FechaDesde", Format((fechad), "yyyy/MM/dd"))
        comand_num_rotacion1.Parameters.AddWithValue("@FechaHasta", Format((fechah), "yyyy/MM/dd"))
        ' This reader stays open for the whole loop, which is why each lookup inside the loop
        ' opens its own connection instead of reusing cn3.
        Dim DatosNumeroCajas_rotacion1 As SqlDataReader = comand_num_rotacion1.ExecuteReader
        Dim cadena As String = ""

        Dim Id_Formula As Integer = Nothing
        Dim Nombre_de_Formula As String = ""
        Dim Id_Presentacion As Integer = Nothing
        Dim Nombre_Presentacion As String = ""
        Dim Codigo_DeProduccion As String = Nothing
        Dim Cliente As String = Nothing
        Dim Orden_De_Pedido As String = Nothing
        Dim cantidad_pedido As String = Nothing



        Dim contador As Integer = 1

        ' Each batch row fills exactly one column and bumps both colu and reporte, so column n+1
        ' holds batch number n. For example, the third row read lands in column D with 3 in row 6.
        ' An empty range leaves only the labels and headers.
        While DatosNumeroCajas_rotacion1.Read


            'esta consulta obtiene el nombre del pollo
            cadena = DatosNumeroCajas_rotacion1.Item(1)
            ' Columns are read by position from SELECT *, so the ordinals 2, 4, 8 and 12 depend on
            ' the table's column order. A NULL in column 2 fails the Integer conversion.
            Id_Formula = DatosNumeroCajas_rotacion1.Item(2)
            codigopresentacion = DatosNumeroCajas_rotacion1.Item(8)

            ' A second connection is needed because cn3 is still busy with the open outer reader.
            Using cn2 As New SqlConnection
            cn2.ConnectionString = conection
            cn2.Open()

            Dim comand_formula As New SqlCommand("SELECT * FROM Catalogo_Formulas WHERE Id_Formula = @IdFormula", cn2)
            comand_formula.Parameters.AddWithValue("@IdFormula", Id_Formula)
            Dim DatosFormulas_rotacion1 As SqlDataReader = comand_formula.ExecuteReader
            While DatosFormulas_rotacion1.Read
                Nombre_de_Formula = DatosFormulas_rotacion1.Item(1).ToString
            End While
            cn2.Close()
            End Using

            'esta consulta obtiene el nombre de la presentacion
            Using cn4 As New SqlConnection
            cn4.ConnectionString = conection
            cn4.Open()

            Dim comand_Presentacion As New SqlCommand("SELECT * FROM Catalogo_Presentaciones WHERE Codigo_Presentacion = @CodigoPresentacion", cn4)
            ' If() substitutes an empty string when the code is Nothing, so the parameter is
            ' always given a value.
            comand_Presentacion.Parameters.AddWithValue("@CodigoPresentacion", If(codigopresentacion, ""))
            Dim DatosPresentacion_rotacion1 As SqlDataReader = comand_Presentacion.ExecuteReader
            ' Last match wins, and with no match row 7 is left empty for this batch.
            Nombre_Presentacion = ""
            While DatosPresentacion_rotacion1.Read
                Nombre_Presentacion = DatosPresentacion_rotacion1.Item(1)
            End While
            cn4.Close()
            End Using

            ' Row numbers match the labels written in column A: 7 gets the looked-up presentation
            ' name, 9 repeats the code used for that lookup, 11 and 12 take Lotificacion columns
            ' 12 and 4, and rows 8, 10 and 13 get fixed text.
            HojaExcel.Cells(6, colu) = reporte
            HojaExcel.Cells(7, colu) = Nombre_Presentacion
            HojaExcel.Cells(8, colu) = "NA"
            HojaExcel.Cells(9, colu) = DatosNumeroCajas_rotacion1.Item(8)
            HojaExcel.Cells(10, colu) = "NA"
            HojaExcel.Cells(11, colu) = DatosNumeroCajas_rotacion1.Item(12)
            HojaExcel.Cells(12, colu) = DatosNumeroCajas_rotacion1.Item(4)
            HojaExcel.Cells(13, colu) = "0"

            ' Only the row 6 number cell of each data column is shaded. Borders and right
            ' alignment cover the whole column block from row 6 to row 13.
            HojaExcel.Range(HojaExcel.Cells(6, colu), HojaExcel.Cells(6, colu)).Interior.ColorIndex = 15
            HojaExcel.Range(HojaExcel.Cells(6, colu), HojaExcel.Cells(13, colu)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            'luego se asigna el estilo de las celdas
            HojaExcel.Range(HojaExcel.Cells(6, colu), HojaExcel.Cells(13, colu)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlRight
            ' Each data column is set to width 25, while the label column was set to 30 above.
            HojaExcel.Range(HojaExcel.Cells(6, colu), HojaExcel.Cells(13, colu)).ColumnWidth = 25
            colu = colu + 1
            reporte = reporte + 1

        End While
        ' Closing the connection also ends the open outer reader. The Using block disposes the
        ' connection either way.
        cn3.Close()
        End Using

        ' The second block goes back to column A, whatever number of batch columns the loop
        ' produced.
        colu = 1

        HojaExcel.Cells(15, colu) = "Persoanl en cuarto de Proceso"
        HojaExcel.Cells(16, colu) = "Hora Inicio Proceso"
        HojaExcel.Cells(17, colu) = "Hora Fin Proceso"
        HojaExcel.Cells(18, colu) = "Tiempo Extra"

        HojaExcel.Cells(20, colu) = "Total Libras elaboradas"
        HojaExcel.Cells(21, colu) = "Total Horas en Proceso"
        HojaExcel.Cells(22, colu) = "Produccion Libras Hombre / Hora"
        HojaExcel.Cells(23, colu) = "Produccion Libras / Hora"
        HojaExcel.Cells(24, colu) = "Total Horas en Comida"
        HojaExcel.Cells(25, colu) = "Tiempo Muerto"

        ' The two bordered ranges span columns A and B. The first covers rows 15 to 18, and the
        ' second starts at the empty row 19 and runs through row 25. Column B receives no values
        ' here.
        HojaExcel.Range(HojaExcel.Cells(15, colu), HojaExcel.Cells(18, colu + 1)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        HojaExcel.Range(HojaExcel.Cells(19, colu), HojaExcel.Cells(25, colu + 1)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        HojaExcel.Range(HojaExcel.Cells(15, colu), HojaExcel.Cells(18, colu + 1)).Font.Bold = True
        HojaExcel.Range(HojaExcel.Cells(19, colu), HojaExcel.Cells(25, colu + 1)).Font.Bold = True

    End Sub


    Private Sub FrmReportePorFecha_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub


    ''' <summary>
    ''' Closing the form returns control to the caller, and Exit Sub ends the handler right away.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
        Exit Sub
        Dim workSheetobject As Excel.Worksheet
        workSheetobject.Cells(2, 2).font.bold = True
        'place time data: 
        workSheetobject.Cells(2, 4) = Now
        workSheetobject.Cells(2, 4).font.bold = True

        workSheetobject.Range("A4:U4").Interior.ColorIndex = 37
        Dim cont As Long = 1
        'name column headings
        workSheetobject.Cells(5, 1) = "clave"
        workSheetobject.Cells(5, 2) = "Nombre"
        workSheetobject.Cells(5, 3) = "Paterno"
        workSheetobject.Cells(5, 4) = "Materno"
        workSheetobject.Cells(5, 5) = "calle"
        workSheetobject.Cells(5, 6) = "colonia"
        workSheetobject.Cells(5, 7) = "estado"
        workSheetobject.Cells(5, 8) = "delegación"
        workSheetobject.Cells(5, 9) = "c.p."
        workSheetobject.Cells(5, 10) = "teléfono"
        workSheetobject.Cells(5, 11) = "móvil"
        workSheetobject.Cells(5, 1).font.bold = True
        workSheetobject.Cells(5, 2).font.bold = True
        workSheetobject.Cells(5, 3).font.bold = True
        workSheetobject.Cells(5, 4).font.bold = True
        workSheetobject.Cells(5, 5).font.bold = True
        workSheetobject.Cells(5, 6).font.bold = True
        workSheetobject.Cells(5, 7).font.bold = True
        workSheetobject.Cells(5, 8).font.bold = True
        workSheetobject.Cells(5, 9).font.bold = True
        workSheetobject.Cells(5, 10).font.bold = True
        workSheetobject.Cells(5, 11).font.bold = True
        workSheetobject.Columns(1).ColumnWidth = 10
        workSheetobject.Columns(2).ColumnWidth = 30
        workSheetobject.Columns(3).ColumnWidth = 30
        workSheetobject.Columns(4).ColumnWidth = 30
        workSheetobject.Columns(5).ColumnWidth = 30
        workSheetobject.Columns(6).ColumnWidth = 30
        workSheetobject.Columns(7).ColumnWidth = 30
        workSheetobject.Columns(8).ColumnWidth = 30
        workSheetobject.Columns(9).ColumnWidth = 10
        workSheetobject.Columns(10).ColumnWidth = 30
        workSheetobject.Columns(11).ColumnWidth = 30

        Dim r = 5 + cont
    End Sub
End Class
