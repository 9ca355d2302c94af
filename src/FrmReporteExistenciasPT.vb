' Builds an Excel report of reprocess stock that still has pounds left. The accept handler starts
' a visible Excel instance and adds a sheet named REPORTE. It writes a merged, formatted title
' block in rows 2 to 7 and column headers in row 9. It then reads every Reproceso row whose
' LibrasRestantes is above zero and writes one bordered line per row from row 11 down, looking up
' each presentation name in CATALOGO_PRESENTACIONES on a second connection. The workbook is left
' open in Excel and this code never saves it.
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient

Public Class FrmReporteExistenciasPT
    ''' <summary>
    ''' Runs the whole report in one pass: title block, header row, then one line per query row.
    ''' Nothing is returned; the result is the open Excel window.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Current sheet row. It is set again to 9 for the header and then moved to 11 before data
        ' is written.
        Dim renglon As Integer = 9
        Dim num As Integer = 1
        Dim libras As Decimal = 0
        Dim librastotales As Decimal = 0
        Dim contrarecibo As Decimal = 0
        Dim librasprod As Decimal = 0
        Dim repo As Decimal = 0

        Dim app As Excel.Application
        Dim libro As Excel.Workbook
        Dim sheet As String = ""
        Dim hoja As Excel.Worksheet
        Dim idv As Integer = 0
        Dim yaguardo As Decimal = 0
        Dim yaoguardopiezas As Decimal = 0
        Dim desglose As Integer = 0
        Dim restasobrantes As Integer = 0
        Dim piezasrep As Decimal = 0
        Dim piezassob As Decimal = 0
        Dim piezasdesecho As Decimal = 0
        Dim contadorpiezas As Integer = 0
        Dim contadorpiezassob As Integer = 0
        Dim contadorpiezasdesecho As Integer = 0
        Dim desglose3 As Decimal = 0
        Dim prod As String
        Dim desglose4 As Decimal = 0
        Dim yaguardolibract As Integer = 0
        Dim noembarque As String = ""
        Dim presentacion As String = ""
        Dim ettipo As Integer = 0
        Dim contadortipo As Integer = 0
        Dim contratip As Integer = 1

        ' Excel stays visible so the user sees the sheet fill in and can save it. If Excel is not
        ' installed, creating the application fails before any sheet exists.
        app = New Excel.Application
        app.Visible = True

        libro = app.Workbooks.Add

        hoja = libro.Worksheets.Add()
        hoja.Name = "REPORTE"
        ' A2:B7 is merged but gets no value; the logo picture added later is placed over this
        ' area.
        hoja.Range("A2:B7").Merge()
        hoja.Range("C2:L3").Merge()
        hoja.Range("C2:L3").Interior.ColorIndex = 14
        hoja.Range("C2:L3").Font.ColorIndex = 2
        hoja.Range("C4:I5").Merge()
        hoja.Range("J4:L5").Merge()
        hoja.Range("C6:D6").Merge()
        hoja.Range("E6:F6").Merge()
        hoja.Range("G6:H6").Merge()
        hoja.Range("I6:J6").Merge()
        hoja.Range("K6:L6").Merge()
        hoja.Range("C7:D7").Merge()
        hoja.Range("E7:F7").Merge()
        hoja.Range("G7:H7").Merge()
        hoja.Range("I7:J7").Merge()
        hoja.Range("K7:L7").Merge()
        ' Borders and wrapping cover the whole title block A2:L7 at once, including the merged
        ' cells filled below.
        hoja.Range(hoja.Cells(2, 1), hoja.Cells(7, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(2, 1), hoja.Cells(7, 12)).WrapText = True

        hoja.Range("C2:L7").Font.Name = "Arial"
        hoja.Range("C2:L3").Value = "EMPRESA EJEMPLO ALIMENTOS"
        hoja.Range("C2:L3").Font.Bold = True
        hoja.Range("C2:L3").Font.Italic = True
        hoja.Range("C2:L3").Font.Size = 20
        hoja.Range("C2:L3").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("C4:I5").Value = "EXISTENCIAS PT"
        hoja.Range("C4:I5").Font.Size = 16
        hoja.Range("C4:I5").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("J4:L5").Font.Name = "Arial Narrow"
        hoja.Range("J4:L5").Value = "Calle Ejemplo No.100 Zona Centro C.P. 00000 Ciudad Ejemplo"
        hoja.Range("J4:L5").Font.Size = 12
        hoja.Range("J4:L5").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("C6:D6").Value = "Fecha de Emision:"
        hoja.Range("C6:D6").Font.Size = 12
        hoja.Range("C6:D6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("E6:F6").Value = "Ultima Emision:"
        hoja.Range("E6:F6").Font.Size = 12
        hoja.Range("E6:F6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("G6:H6").Value = "Núm. de Revisión:"
        hoja.Range("G6:H6").Font.Size = 12
        hoja.Range("G6:H6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("I6:J6").Value = "PRODUCTO"
        hoja.Range("I6:J6").Font.Size = 12
        hoja.Range("I6:J6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("K6:L6").Value = "Pagina:"
        hoja.Range("K6:L6").Font.Size = 12
        hoja.Range("K6:L6").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("C7:D7").Value = "08 OCT 2019"
        hoja.Range("C7:D7").Font.Size = 12
        hoja.Range("C7:D7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("E7:F7").Value = "06 JUL 2020"
        hoja.Range("E7:F7").Font.Size = 12
        hoja.Range("E7:F7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("G7:H7").Value = "01"
        hoja.Range("G7:H7").Font.Size = 12
        hoja.Range("G7:H7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("I7:J7").Value = "Guacamole"
        hoja.Range("I7:J7").Font.Size = 12
        hoja.Range("I7:J7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        hoja.Range("K7:L7").Value = "1 de 1"
        hoja.Range("K7:L7").Font.Size = 12
        hoja.Range("K7:L7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ' The picture is positioned in points (left 20, top 25, width 120, height 80), not
        ' anchored to a cell. If the file is missing at that path, the call fails and the data
        ' rows are never written.
        hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png",
        Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 20, 25, 120, 80)

        Dim contrarect As Integer = 1

        renglon = 9
        hoja.Cells(renglon, 1) = "Fecha Ingreso"
        hoja.Cells(renglon, 2) = "Nombre del Producto"
        ' The header merges (B–D name, E–F code, J–L material) match the merges applied to each
        ' data row, so values line up under their headings.
        hoja.Range(hoja.Cells(renglon, 2), hoja.Cells(renglon, 4)).Merge()
        hoja.Cells(renglon, 5) = "Codigo de Producto"
        hoja.Range(hoja.Cells(renglon, 5), hoja.Cells(renglon, 6)).Merge()
        hoja.Cells(renglon, 7) = "N° Lote"
        hoja.Cells(renglon, 8) = "N° Piezas"
        hoja.Cells(renglon, 9) = "Libras"
        hoja.Cells(renglon, 10) = "Material"
        hoja.Range(hoja.Cells(renglon, 10), hoja.Cells(renglon, 12)).Merge()

        hoja.Range(hoja.Cells(renglon, 1), hoja.Cells(renglon, 12)).Interior.ColorIndex = 15
        hoja.Range(hoja.Cells(renglon, 1), hoja.Cells(renglon, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(renglon, 1), hoja.Cells(renglon, 12)).WrapText = True
        hoja.Range(hoja.Cells(renglon, 1), hoja.Cells(renglon, 12)).HorizontalAlignment = Excel.Constants.xlCenter

        ' Data starts at 9 + 2 = 11, which leaves row 10 blank between the header and the first
        ' line.
        renglon = renglon + 2


        Dim ettipoprod As String = ""
        Dim idfactura As Integer = 0
        Dim ettipod As String = ""
        Dim ettipoprd As String = ""
        Dim ettipoprdo As String = ""
        Dim ettipoprdu As String = ""

        Dim conect As New SqlConnection()
        conect.ConnectionString = conection
        conect.Open()
        ' The concatenation builds the text "LibrasRestantes > 0", so only rows with pounds
        ' remaining are listed. With no such rows, the loop never runs and only the header
        ' appears.
        Dim consult As New SqlCommand("SELECT * FROM Reproceso WHERE LibrasRestantes > " & 0 & "", conect)
        Dim registro As SqlDataReader
        registro = consult.ExecuteReader()
        While registro.Read()
            ' Column positions are fixed: 12 date, 3 presentation code, 2 lot, 14 pieces, 11
            ' pounds, 9 material. A database null in the date, pieces or pounds column makes CDate
            ' or CDec throw and stops the report partway.
            Fecha = CDate(registro(12))
            codigopresentacion = registro(3)
            lote = registro(2)
            piezasrep = CDec(registro(14))
            repo = CDec(registro(11))
            idfactura = registro(8)
            ettipod = registro(9)
            ' A separate connection is opened for the lookup because the outer reader is still
            ' open on conect. It is opened and closed once per report line.
            Dim presentac As New SqlConnection
            presentac.ConnectionString = conection
            presentac.Open()
            Dim presenta As New SqlCommand("SELECT * FROM CATALOGO_PRESENTACIONES WHERE Codigo_Presentacion = @codigo", presentac)
            presenta.Parameters.AddWithValue("@codigo", codigopresentacion)
            Dim registprese As SqlDataReader
            registprese = presenta.ExecuteReader()
            ' The name is only overwritten when a catalog row matches, so a code with no match
            ' leaves it empty. If several match, the last one read wins.
            presentacion = ""
            While registprese.Read()
                presentacion = registprese(1)
            End While
            presentac.Close()

            ' Each line follows the header layout: date in A, name in B–D, code in E–F, lot in G,
            ' pieces in H, pounds in I, material in J–L.
            hoja.Cells(renglon, 1) = Fecha
            hoja.Cells(renglon, 2) = presentacion
            hoja.Range(hoja.Cells(renglon, 2), hoja.Cells(renglon, 4)).Merge()
            hoja.Cells(renglon, 5) = codigopresentacion
            hoja.Range(hoja.Cells(renglon, 5), hoja.Cells(renglon, 6)).Merge()
            ' The leading apostrophe makes Excel store the lot as text, so a lot such as 00123
            ' keeps its zeros instead of becoming the number 123.
            hoja.Cells(renglon, 7) = "'" & lote
            hoja.Cells(renglon, 8) = piezasrep
            hoja.Cells(renglon, 9) = repo
            hoja.Cells(renglon, 10) = ettipod
            hoja.Range(hoja.Cells(renglon, 10), hoja.Cells(renglon, 12)).Merge()
            hoja.Range(hoja.Cells(renglon, 1), hoja.Cells(renglon, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(renglon, 1), hoja.Cells(renglon, 12)).WrapText = True
            hoja.Range(hoja.Cells(renglon, 1), hoja.Cells(renglon, 12)).HorizontalAlignment = Excel.Constants.xlCenter
            ' Moves down one row per record, so rows stay consecutive with no gaps after the first
            ' data row.
            renglon = renglon + 1
        End While
        ' Closing the outer connection also ends its reader once the loop has run out of rows.
        conect.Close()

    End Sub

    ''' <summary>
    ''' Closes only the form. An Excel window opened by an earlier accept click stays open.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing runs on load; all work happens when the accept button is clicked.
    ''' </summary>
    Private Sub FrmReporteExistenciasPT_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
