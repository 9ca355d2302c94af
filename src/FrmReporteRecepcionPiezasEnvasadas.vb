' Builds a one-day report of received packaged pieces as a new Excel workbook through COM interop,
' then opens Excel's print dialog over it. The Accept handler takes the date from the picker and
' queries SQL Server twice: once for the organic flag and once for that day's packaging records.
' It writes the records under a fixed header and legend. A single row counter, fila, carries the
' layout from the legend through the data table to the observations and signature block, so each
' later section's row depends on how many records came back. Cancel just closes the form.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class FrmReporteRecepcionPiezasEnvasadas


    Private Sub FrmReporteRecepcionPiezasEnvasadas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Defaults the report to the current day; every query below filters on this picker's date.
        DTPFechaInicio.Value = Today
    End Sub

    ''' <summary>
    ''' Runs the whole report in one pass: Excel setup, header, the date and organic row, the column
    ''' titles, one row per packaging record, then the observations and signature block. The date
    ''' goes to SQL as a "yyyy/MM/dd" string.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        Dim CB As New SqlClient.SqlConnection
        CB.ConnectionString = conection
        ' CB stays open to the end and carries the count and the main listing; the listing's
        ' reader stays open for the whole loop below.
        CB.Open()
        ' The body text starts at row 9, below the block written by Encabezado_SGCI.
        Dim fila As Integer = 9
        Dim objX As Excel.Application
        Dim objL As Excel.Workbook
        Dim objH As Excel.Worksheet
        Dim Color As Color = Color.FromArgb(0, 197, 224, 179)
        Dim muestras As Integer
        Dim prezurizadas As Integer
        Dim total As Integer
        Dim termino As Integer
        Dim codigo As String
        Dim presentaciones As String = ""
        objX = New Excel.Application
        objX.Visible = True
        objX.WindowState = Excel.XlWindowState.xlMinimized
        objX.WindowState = Excel.XlWindowState.xlMaximized
        objX.Cursor = Excel.XlMousePointer.xlWait
        ' The wait cursor and Interactive = False keep the user out of Excel while cells are
        ' written; both are reset just before the print dialog opens.
        objX.Interactive = False

        objL = objX.Workbooks.Add
        objH = objL.Worksheets.Add

        ' Activates each Excel window in turn, so the last one activated ends up in front.
        For Each objW As Excel.Window In objX.Windows
            objW.Activate()
        Next

        Encabezado_SGCI(objH, "RECEPCIÓN DE PIEZAS ENVASADAS", 2, "RECEPCIÓN PIEZAS ENVASADAS",
                              "400", "08 Octubre 2019", "04", "Producto Terminado", 1, 1, 65, 30)

        objH.Cells(fila, 2) = "El llenado se realizará diariamente siempre que se tenga recepción de producto el cual puede ser: producto terminado, reproceso, muestras de I&D o"
        objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).Merge()
        objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

        objH.Cells(fila + 1, 2) = "pruebas de mantenimiento, deberás colocar la palabra orgánico o convencional según sea el caso de la fruta procesada"
        objH.Range(objH.Cells(fila + 1, 2), objH.Cells(fila + 1, 13)).Merge()
        objH.Range(objH.Cells(fila + 1, 2), objH.Cells(fila + 1, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

        '----- Información 
        fila = fila + 3
        ' fila is 12 here: the legend took rows 9 and 10, and row 11 stays blank.
        objH.Cells(fila, 2) = "Fecha"
        objH.Cells(fila, 2).Interior.Color = Color
        objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 3)).Merge()

        objH.Cells(fila, 4) = Format(DTPFechaInicio.Value, "dd-MMMM-yyyy")
        objH.Range("D:E").EntireColumn.AutoFit()
        objH.Range(objH.Cells(fila, 4), objH.Cells(fila, 5)).Merge()

        objH.Cells(fila, 6) = "Tipo de Producto"
        objH.Cells(fila, 6).Interior.Color = Color
        objH.Range(objH.Cells(fila, 6), objH.Cells(fila, 9)).Merge()

        ' A separate connection runs this lookup, so CB stays free for the count and the listing
        ' below.
        Dim CBOrganico As New SqlClient.SqlConnection
        CBOrganico.ConnectionString = conection
        CBOrganico.Open()
        Dim comando As New SqlClient.SqlCommand("select R.Organico from Reciba as R inner join Detalle_CorridaLote as DCL on R.id_reciba=id_lote inner join Corrida_Lote as CL on CL.Folio_Corrida=DCL.Folio_Corrida inner join Produccion as P on P.Lote_Aguacate=CL.Folio_Corrida inner join Detalle_PresentacionesProduccion as DTP on P.Folio_Produccion=DTP.Id_Produccion inner join Envazado_Lotes AS ENV ON ENV.Id_PresentacionProduccion  = DTP.Id_DetallePresentacionProduccion inner join Detalle_Envasado AS DTE ON ENV.Id_Envasado= DTE.Id_Envasado WHERE DTP.Fecha_Produccion=@fecha group by R.Organico", CBOrganico)
        comando.Parameters.AddWithValue("@fecha", Format(DTPFechaInicio.Value, "yyyy/MM/dd"))
        Dim lector As SqlClient.SqlDataReader
        lector = comando.ExecuteReader
        Dim org As Integer
        ' Only the last row read is kept in org, because the query groups by R.Organico and may
        ' return more than one value.
        While lector.Read
            org = lector(0)
        End While
        lector.Close()
        CBOrganico.Close()
        ' If the query returns no rows, org keeps its default of 0, so the sheet shows
        ' "Convencional".
        If org = 0 Then
            objH.Cells(fila, 10) = "Convencional"
        Else
            objH.Cells(fila, 10) = "Organico"
        End If

        objH.Range(objH.Cells(fila, 10), objH.Cells(fila, 13)).Merge()

        'Tipo de Producto-Empaque-
        objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).WrapText = True

        fila = fila + 1
        objH.Cells(fila, 2) = "Producto"
        objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 3)).Merge()

        objH.Cells(fila, 4) = "Código/ID"
        objH.Cells(fila, 5) = "Presentación"
        objH.Range("E:E").EntireColumn.AutoFit()
        objH.Cells(fila, 6) = "Lote"
        objH.Range(objH.Cells(fila, 6), objH.Cells(fila, 7)).Merge()

        objH.Cells(fila, 8) = "Piezas Recibidas"
        objH.Cells(fila, 9) = "Piezas Verificadas"
        objH.Cells(fila, 10) = "Muestras"
        objH.Cells(fila, 11) = "Diferencia"
        objH.Cells(fila, 12) = "Realizó"
        objH.Cells(fila, 13) = "Enterado"
        objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).Interior.Color = Color
        objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
        objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).WrapText = True

        fila = fila + 1
        ' iterador keeps the first data row (14 with this layout), so the Realizó and Enterado
        ' columns can be merged over all data rows after the loop.
        Dim iterador As Integer = fila
        Dim comando3 As New SqlClient.SqlCommand("SELECT COUNT(*) FROM Envazado_Lotes AS ENV INNER JOIN Detalle_PresentacionesProduccion AS DTP ON ENV.Id_PresentacionProduccion  = DTP.Id_DetallePresentacionProduccion INNER JOIN Detalle_Envasado AS DTE ON ENV.Id_Envasado= DTE.Id_Envasado where Fecha_Produccion = @fecha GROUP BY ENV.Id_Envasado,DTE.Id_Envasado,DTP.Formula,ENV.Presentacion,ENV.Id_Lote, ENV.pzas_envazadas,ENV.Pzas_Prezurizadas,ENV.Muestras   order by ENV.id_envasado", CB)
        comando3.Parameters.AddWithValue("@fecha", Format(DTPFechaInicio.Value, "yyyy/MM/dd"))
        ' ExecuteScalar returns the first column of the first row; with no matching rows it
        ' returns Nothing, which CInt turns into 0.
        Dim cantidadEnv As Integer = CInt(CInt(comando3.ExecuteScalar()).ToString())
        Dim comando2 As SqlClient.SqlCommand
        Dim lectorDTE As SqlClient.SqlDataReader
        Dim lectorEnva As SqlClient.SqlDataReader
        ' With a zero count the table body is skipped, and the jump lands just before the
        ' observations block, so no data rows or column merges are written.
        If cantidadEnv <> 0 Then
            comando2 = New SqlClient.SqlCommand("SELECT ENV.Id_Envasado,DTP.Formula,ENV.Presentacion,ENV.Id_Lote,ENV.pzas_envazadas,ENV.Pzas_Prezurizadas,ENV.Muestras FROM Envazado_Lotes AS ENV INNER JOIN Detalle_PresentacionesProduccion AS DTP ON ENV.Id_PresentacionProduccion  = DTP.Id_DetallePresentacionProduccion INNER JOIN Detalle_Envasado AS DTE ON ENV.Id_Envasado= DTE.Id_Envasado where Fecha_Produccion = @fecha GROUP BY ENV.Id_Envasado,DTE.Id_Envasado,DTP.Formula,ENV.Presentacion,ENV.Id_Lote, ENV.pzas_envazadas,ENV.Pzas_Prezurizadas,ENV.Muestras   order by ENV.id_envasado", CB)
            comando2.Parameters.AddWithValue("@fecha", Format(DTPFechaInicio.Value, "yyyy/MM/dd"))
            lectorEnva = comando2.ExecuteReader
        Else
            GoTo aqui
        End If

        While lectorEnva.Read
            ' Each record gets its own connection for the detail query, because CB still has
            ' lectorEnva open and a SqlConnection cannot run a second command while a reader is
            ' open on it.
            Dim CB2 As New SqlClient.SqlConnection
            CB2.ConnectionString = conection
            CB2.Open()
            Dim DTE As New SqlClient.SqlCommand("SELECT * FROM Detalle_Envasado where Id_Envasado= @idEnvasado ", CB2)
            DTE.Parameters.AddWithValue("@idEnvasado", lectorEnva(0).ToString())
            lectorDTE = DTE.ExecuteReader
            While lectorDTE.Read
                codigo = lectorDTE(3).ToString()
                ' Joins column 3 of every Detalle_Envasado row for this record, each one preceded
                ' by " ' ". Two detail rows give " ' " + first + " ' " + second.
                presentaciones = presentaciones & " ' " & codigo
            End While
            lectorDTE.Close()
            CB2.Close()


            objH.Cells(fila, 2) = lectorEnva(1).ToString()
            objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 3)).Merge()
            objH.Range("B:C").EntireColumn.AutoFit()


            objH.Cells(fila, 4) = presentaciones
            objH.Range("D:D").EntireColumn.AutoFit()
            objH.Cells(fila, 5) = lectorEnva(2).ToString()
            objH.Cells(fila, 6) = lectorEnva(3).ToString()
            objH.Range(objH.Cells(fila, 6), objH.Cells(fila, 7)).Merge()

            objH.Cells(fila, 8) = lectorEnva(4).ToString()
            objH.Cells(fila, 9) = lectorEnva(5).ToString()
            objH.Cells(fila, 10) = lectorEnva(6).ToString()

            ' muestras holds pzas_envazadas, not the Muestras column. A NULL turns into an empty
            ' string, which Val reads as 0.
            muestras = Val(lectorEnva(4).ToString())
            prezurizadas = Val(lectorEnva(5).ToString())
            ' Diferencia is pieces packed minus pieces pressurized: 100 and 97 give 3. Column 10
            ' shows Muestras, but that column plays no part in this calculation.
            total = muestras - prezurizadas
            objH.Cells(fila, 11) = total
            objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).WrapText = True
            fila = fila + 1
            ' Clears the code list so the next record's cell starts empty.
            presentaciones = ""
        End While

        lectorEnva.Close()
        termino = fila - 1
        ' Example: three records fill rows 14 to 16, so termino is 16 and L14:L16 and M14:M16 each
        ' become one merged signature cell.
        objH.Range(objH.Cells(iterador, 12), objH.Cells(termino, 12)).Merge()
        objH.Range(objH.Cells(iterador, 13), objH.Cells(termino, 13)).Merge()
aqui:
        ' Leaves two blank rows. After three records fila was 17, so "Observaciones:" lands on row
        ' 20 with ruled lines beneath it. With no records it lands on row 17.
        fila = fila + 3

        objH.Cells(fila, 2) = "Observaciones:"
        objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle =
                Excel.XlLineStyle.xlContinuous

        objH.Range(objH.Cells(fila + 1, 2), objH.Cells(fila + 1, 13)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle =
                Excel.XlLineStyle.xlContinuous
        objH.Range(objH.Cells(fila + 2, 2), objH.Cells(fila + 1, 13)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle =
                Excel.XlLineStyle.xlContinuous

        ' Skips to the row that carries the three signature lines, with their labels on the row
        ' after it.
        fila = fila + 4

        objH.Range(objH.Cells(fila, 3), objH.Cells(fila, 5)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle =
                Excel.XlLineStyle.xlContinuous
        objH.Range(objH.Cells(fila, 7), objH.Cells(fila, 9)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle =
                Excel.XlLineStyle.xlContinuous
        objH.Range(objH.Cells(fila, 11), objH.Cells(fila, 13)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle =
                Excel.XlLineStyle.xlContinuous


        fila = fila + 1
        objH.Cells(fila, 3) = "Realizó"
        objH.Range(objH.Cells(fila, 3), objH.Cells(fila, 5)).Merge()
        objH.Cells(fila, 7) = "Recibió"
        objH.Range(objH.Cells(fila, 7), objH.Cells(fila, 9)).Merge()
        objH.Cells(fila, 11) = "Reviso"
        objH.Range(objH.Cells(fila, 11), objH.Cells(fila, 13)).Merge()

        objH.Range(objH.Cells(fila, 2), objH.Cells(fila, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter


        objH.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape

        objH.PageSetup.LeftMargin = objX.CentimetersToPoints(1.5)
        objH.PageSetup.RightMargin = objX.CentimetersToPoints(1.3)
        objH.PageSetup.BottomMargin = objX.CentimetersToPoints(1.5)

        ' Zoom must be False for the FitToPages settings to apply. The output fits one page wide,
        ' with no limit on height.
        objH.PageSetup.Zoom = False
        objH.PageSetup.FitToPagesTall = False
        objH.PageSetup.FitToPagesWide = 1


        objX.Cursor = Excel.XlMousePointer.xlDefault
        objX.Interactive = True
        ' Sends Ctrl+P to Excel to open its print dialog on the finished sheet.
        objX.SendKeys("^p")
        objX.SendKeys("{NUMLOCK}")
        objX.Cursor = Excel.XlMousePointer.xlDefault
        objX.Interactive = True
        ' Closes CB only here, after all data has been read; the Excel instance is left open for
        ' the user.
        CB.Close()


    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

End Class
